Option Strict Off
Option Explicit On

'''<summary>
'''The shared part of the TableAdapters below. Each adapter reads the saved query of its own
'''name (SELECT * FROM v_List_Block for v_List_BlockTableAdapter) through its Connection, whose
'''ConnectionString the forms set before calling Fill.
'''</summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public MustInherit Class SavedQueryTableAdapter
    Inherits Global.System.ComponentModel.Component
    
    Private ReadOnly _queryName As String
    
    Private _connection As Global.System.Data.OleDb.OleDbConnection
    
    Private _clearBeforeFill As Boolean
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Sub New(ByVal queryName As String)
        MyBase.New
        Me._queryName = queryName
        Me.ClearBeforeFill = true
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Property Connection() As Global.System.Data.OleDb.OleDbConnection
        Get
            If (Me._connection Is Nothing) Then
                Me._connection = New Global.System.Data.OleDb.OleDbConnection()
            End If
            Return Me._connection
        End Get
        Set
            Me._connection = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Property ClearBeforeFill() As Boolean
        Get
            Return Me._clearBeforeFill
        End Get
        Set
            Me._clearBeforeFill = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Function FillFromQuery(ByVal dataTable As Global.System.Data.DataTable) As Integer
        Return Me.FillWith(dataTable, Me.SelectCommand())
    End Function
    
    '''<summary>
    '''For the queries that pad plant numbers with String(VARZEROES,"0"): the callers pass
    '''gobjSettings.PlantNumberDigits.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Function FillFromQuery(ByVal dataTable As Global.System.Data.DataTable, ByVal VARZEROES As Integer) As Integer
        Dim command As Global.System.Data.OleDb.OleDbCommand = Me.SelectCommand()
        command.Parameters.AddWithValue("VARZEROES", VARZEROES)
        Return Me.FillWith(dataTable, command)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function SelectCommand() As Global.System.Data.OleDb.OleDbCommand
        Return New Global.System.Data.OleDb.OleDbCommand("SELECT * FROM " & Me._queryName, Me.Connection)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function FillWith(ByVal dataTable As Global.System.Data.DataTable, ByVal command As Global.System.Data.OleDb.OleDbCommand) As Integer
        Dim adapter As Global.System.Data.OleDb.OleDbDataAdapter = New Global.System.Data.OleDb.OleDbDataAdapter(command)
        If (Me.ClearBeforeFill = true) Then
            dataTable.Clear
        End If
        Return adapter.Fill(dataTable)
    End Function
End Class

Namespace ListsTableAdapters
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_List_BlockTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_List_Block")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Lists.v_List_BlockDataTable) As Integer
            Return Me.FillFromQuery(dataTable)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_List_BlocksForDeletionTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_List_BlocksForDeletion")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Lists.v_List_BlocksForDeletionDataTable) As Integer
            Return Me.FillFromQuery(dataTable)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_List_ClimateZoneTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_List_ClimateZone")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Lists.v_List_ClimateZoneDataTable) As Integer
            Return Me.FillFromQuery(dataTable)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_List_CollectionsTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_List_Collections")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Lists.v_List_CollectionsDataTable) As Integer
            Return Me.FillFromQuery(dataTable)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_List_CommonNamesTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_List_CommonNames")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Lists.v_List_CommonNamesDataTable) As Integer
            Return Me.FillFromQuery(dataTable)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_List_GeneraTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_List_Genera")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Lists.v_List_GeneraDataTable) As Integer
            Return Me.FillFromQuery(dataTable)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_List_InspectionTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_List_Inspection")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Lists.v_List_InspectionDataTable, ByVal VARZEROES As Integer) As Integer
            Return Me.FillFromQuery(dataTable, VARZEROES)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_List_InspectionLatestOnlyTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_List_InspectionLatestOnly")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Lists.v_List_InspectionLatestOnlyDataTable, ByVal VARZEROES As Integer) As Integer
            Return Me.FillFromQuery(dataTable, VARZEROES)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_List_InspectionTypeTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_List_InspectionType")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Lists.v_List_InspectionTypeDataTable) As Integer
            Return Me.FillFromQuery(dataTable)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_List_InspectionWithCollectionsTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_List_InspectionWithCollections")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Lists.v_List_InspectionWithCollectionsDataTable, ByVal VARZEROES As Integer) As Integer
            Return Me.FillFromQuery(dataTable, VARZEROES)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_List_InspectionWithCollectionsLatestOnlyTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_List_InspectionWithCollectionsLatestOnly")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Lists.v_List_InspectionWithCollectionsLatestOnlyDataTable, ByVal VARZEROES As Integer) As Integer
            Return Me.FillFromQuery(dataTable, VARZEROES)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_List_PlantTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_List_Plant")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Lists.v_List_PlantDataTable, ByVal VARZEROES As Integer) As Integer
            Return Me.FillFromQuery(dataTable, VARZEROES)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_List_PlantWithCollectionsTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_List_PlantWithCollections")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Lists.v_List_PlantWithCollectionsDataTable, ByVal VARZEROES As Integer) As Integer
            Return Me.FillFromQuery(dataTable, VARZEROES)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_List_RequiredWorkTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_List_RequiredWork")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Lists.v_List_RequiredWorkDataTable) As Integer
            Return Me.FillFromQuery(dataTable)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_List_RiskAcceptabilityTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_List_RiskAcceptability")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Lists.v_List_RiskAcceptabilityDataTable) As Integer
            Return Me.FillFromQuery(dataTable)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_List_RiskAssessmentTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_List_RiskAssessment")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Lists.v_List_RiskAssessmentDataTable, ByVal VARZEROES As Integer) As Integer
            Return Me.FillFromQuery(dataTable, VARZEROES)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_List_ScheduleTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_List_Schedule")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Lists.v_List_ScheduleDataTable, ByVal VARZEROES As Integer) As Integer
            Return Me.FillFromQuery(dataTable, VARZEROES)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_List_SoilTypeTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_List_SoilType")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Lists.v_List_SoilTypeDataTable) As Integer
            Return Me.FillFromQuery(dataTable)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_List_StaffTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_List_Staff")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Lists.v_List_StaffDataTable) As Integer
            Return Me.FillFromQuery(dataTable)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_List_VegetationRegionTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_List_VegetationRegion")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Lists.v_List_VegetationRegionDataTable) As Integer
            Return Me.FillFromQuery(dataTable)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_List_ZoningTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_List_Zoning")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Lists.v_List_ZoningDataTable) As Integer
            Return Me.FillFromQuery(dataTable)
        End Function
    End Class
End Namespace

Namespace CombosTableAdapters
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_Combo_AgeClassTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_Combo_AgeClass")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Combos.v_Combo_AgeClassDataTable) As Integer
            Return Me.FillFromQuery(dataTable)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_Combo_BlockTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_Combo_Block")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Combos.v_Combo_BlockDataTable) As Integer
            Return Me.FillFromQuery(dataTable)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_Combo_CollectionTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_Combo_Collection")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Combos.v_Combo_CollectionDataTable) As Integer
            Return Me.FillFromQuery(dataTable)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_Combo_ConditionTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_Combo_Condition")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Combos.v_Combo_ConditionDataTable) As Integer
            Return Me.FillFromQuery(dataTable)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_Combo_FamilyTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_Combo_Family")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Combos.v_Combo_FamilyDataTable) As Integer
            Return Me.FillFromQuery(dataTable)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_Combo_GeneraTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_Combo_Genera")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Combos.v_Combo_GeneraDataTable) As Integer
            Return Me.FillFromQuery(dataTable)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_Combo_InspectionTypeTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_Combo_InspectionType")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Combos.v_Combo_InspectionTypeDataTable) As Integer
            Return Me.FillFromQuery(dataTable)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_Combo_PlantStatusTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_Combo_PlantStatus")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Combos.v_Combo_PlantStatusDataTable) As Integer
            Return Me.FillFromQuery(dataTable)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_Combo_RiskAcceptabilityTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_Combo_RiskAcceptability")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Combos.v_Combo_RiskAcceptabilityDataTable) As Integer
            Return Me.FillFromQuery(dataTable)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_Combo_TimeframeTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_Combo_Timeframe")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Combos.v_Combo_TimeframeDataTable) As Integer
            Return Me.FillFromQuery(dataTable)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_Combo_ZoningTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_Combo_Zoning")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Combos.v_Combo_ZoningDataTable) As Integer
            Return Me.FillFromQuery(dataTable)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_List_SourceRefTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_List_SourceRef")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Combos.v_List_SourceRefDataTable) As Integer
            Return Me.FillFromQuery(dataTable)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_List_SpeciesTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_List_Species")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Combos.v_List_SpeciesDataTable) As Integer
            Return Me.FillFromQuery(dataTable)
        End Function
    End Class
End Namespace

Namespace SummaryTableAdapters
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_Summary_BotanicalNameTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_Summary_BotanicalName")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Summary.v_Summary_BotanicalNameDataTable) As Integer
            Return Me.FillFromQuery(dataTable)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_Summary_FamilyTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_Summary_Family")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Summary.v_Summary_FamilyDataTable) As Integer
            Return Me.FillFromQuery(dataTable)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_Summary_GenusTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_Summary_Genus")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Summary.v_Summary_GenusDataTable) As Integer
            Return Me.FillFromQuery(dataTable)
        End Function
    End Class
    
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class v_Summary_SpeciesTableAdapter
        Inherits Global.ArboretumDB.SavedQueryTableAdapter
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New("v_Summary_Species")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function Fill(ByVal dataTable As Global.ArboretumDB.Summary.v_Summary_SpeciesDataTable) As Integer
            Return Me.FillFromQuery(dataTable)
        End Function
    End Class
End Namespace
