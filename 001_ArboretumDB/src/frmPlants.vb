' Declares the fields of a Windows Forms form: forty-six data grid text box columns, one accession
' text box with its label, and four private state fields. Friend members can be reached from
' anywhere in the same assembly. Declaring them WithEvents lets Handles clauses in this partial
' class attach to them. Assigning a new instance to such a field moves any attached handlers onto
' that instance.
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPlants
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Uses the container interface from the System.ComponentModel namespace imported above. It
    ''' stays Nothing until code assigns it, so any use must allow for Nothing.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every column from here to in_ID is a DataGridViewTextBoxColumn, including in_Date, Dead,
    ''' HasNotes and PicCount, so their cells are shown and edited as plain text. The column
    ''' prefixes are kept exactly as declared.
    ''' </summary>
    Friend WithEvents pl_CommonName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pl_AccessionRef As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pl_CountryOfOrigin As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pl_BGIAccessionNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pl_Authority As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pl_SourceRef As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pl_StockPlants As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ps_Description As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pl_WhereCollected As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pl_AltitudeFound As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents so_name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cz_name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents vr_name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents in_Date As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Dead As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents label As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ac_Name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents co_Name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents in_LifeExpectancy As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents in_Category As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents in_Height As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents in_Girth As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents in_Diameter As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MultiStemmed As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents in_CrownSpreadNorth As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents in_CrownSpreadEast As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents in_CrownSpreadSouth As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents in_CrownSpreadWest As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents in_HeightOfCrownClearance As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HasNotes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RW As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tf_Description As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WorkComment As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Zoning As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RiskAcceptability As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents InspectionType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents in_LastRiskInspection As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents in_RiskInspectedBy As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GPS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pi_picture As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pi_caption As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PicCount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents co_DisplayOrder As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ac_DisplayOrder As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tf_DisplayOrder As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents in_ID As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' These two controls are separate from the grid columns. Like the columns, both are WithEvents
    ''' Friend fields, so their events can be handled with Handles clauses.
    ''' </summary>
    Friend WithEvents txtAccession As System.Windows.Forms.TextBox
    Friend WithEvents lblAccession As System.Windows.Forms.Label

    ''' <summary>
    ''' The type comes from modGlobal.ListFormStatus. Being Private, it can only be read or changed
    ''' inside this partial class.
    ''' </summary>
    Private _ListFormStatus As modGlobal.ListFormStatus
    ''' <summary>
    ''' A String field starts as Nothing rather than holding text, so code that reads it before any
    ''' assignment must allow for Nothing.
    ''' </summary>
    Private _Filter As String
    ''' <summary>
    ''' Starts False until set.
    ''' </summary>
    Private _blnFindingCollection As Boolean
    ''' <summary>
    ''' Starts at 0 until assigned.
    ''' </summary>
    Private _intFirstColumn As Integer

End Class
