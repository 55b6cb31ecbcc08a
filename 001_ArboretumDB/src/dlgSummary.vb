''' <summary>
''' View > Summary Information > Arboretum Summary. The summary itself is written with the
''' summary jobs.
''' </summary>
Public Class dlgSummary
    Inherits System.Windows.Forms.Form

End Class
