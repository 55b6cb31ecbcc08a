''' <summary>
''' View > Work Schedule > Plants Requiring Work. The list of plants whose work is not yet
''' allocated is written with the work schedule jobs.
''' </summary>
Public Class frmWork
    Inherits System.Windows.Forms.Form

End Class
