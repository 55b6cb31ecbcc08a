Imports System.Text
Imports System.Resources.ResXResourceSet
Imports System.Data.SqlClient
Imports GeoUK.Coordinates
Imports ArboretumDB.modGlobal.DialogFormStatus

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class dlgPlant
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region "Variables and Properties"
    Private _dlgStatus As DialogFormStatus
    Private _intID As Integer
    Private _NowtToDo As Boolean
    Private _intPlantStatus As Integer
    Private _CopyPlantID As Integer
    Private _CopyInspectionID As Integer
    Private _Parent As frmPlants
    Private _Dead As Boolean

    Private _PicturesChanged As Boolean = False

#End Region

#Region "Printing - Report"

    '*****************************************************************************************************
    '***********************************REPORT************************************************************
    '*****************************************************************************************************
    Private repTitle As String     'Report heading
    ''' <summary>
    ''' These StringBuilders are Nothing until something creates them, so they must be created
    ''' before the report text is appended.
    ''' </summary>
    Private repHeadings As StringBuilder  'the column names
    Private repHeadingLines As Integer  'the no of rows of column headings
    Private repBody As StringBuilder    'Each line of data.
    Private SkipPrintDialog As Boolean    'True if the print dialog popup is to be skipped
    ''' <summary>
    ''' This flag is True from construction and stays True until code in this class sets it
    ''' otherwise.
    ''' </summary>
    Private _isLoading As Boolean = True
#End Region

    ''' <summary>
    ''' Every WithEvents control field stays Nothing until InitializeComponent runs. Any code that
    ''' touches a control must come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The guard skips disposal when components was never created. Components are disposed only
        ' on an explicit Dispose, not from the finalizer, because during finalization those
        ' objects may already have been collected.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This call runs whether or not the components were disposed, so the form always releases
        ' its window handle and child controls.
        MyBase.Dispose(disposing)
    End Sub

End Class
