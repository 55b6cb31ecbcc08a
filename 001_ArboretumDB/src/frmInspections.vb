' Windows Forms partial class for an inspections form that holds its list status, a filter string,
' two search flags, a first-column index and starting block and plant values, and releases its
' component container when disposed.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmInspections
    Inherits System.Windows.Forms.Form

#Region " Class ModuleLevel Variables"

    Private _ListFormStatus As modGlobal.ListFormStatus
    ''' <summary>
    ''' The filter starts as an empty string rather than Nothing.
    ''' </summary>
    Private _Filter As String = ""

    Private _blnFindingCollection As Boolean = False
    Private _blnFindingAllInspections As Boolean = False

    Private _intFirstColumn As Integer = 4

    ''' <summary>
    ''' The starting block, plant code and sub-code default to zero and an empty string until
    ''' something assigns them.
    ''' </summary>
    Private _intInitialBlockID As Integer = 0
    Private _intInitialPlantCode As Integer = 0
    Private _strInitialPlantSubCode As String = ""

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are disposed only on an explicit dispose, and only if the container was
        ' created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in every case, so the form's own resources are released even without
        ' a container.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents co_DisplayOrder As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ac_DisplayOrder As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tf_DisplayOrder As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tblPlantCollections_pc_CollectionID As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
