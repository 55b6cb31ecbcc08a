Option Strict Off
Option Explicit On

'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true)>  _
Partial Public Class Lists
    Inherits Global.System.Data.DataSet
    
    Private tablev_List_Block As v_List_BlockDataTable
    
    Private tablev_List_BlocksForDeletion As v_List_BlocksForDeletionDataTable
    
    Private tablev_List_ClimateZone As v_List_ClimateZoneDataTable
    
    Private tablev_List_Collections As v_List_CollectionsDataTable
    
    Private tablev_List_CommonNames As v_List_CommonNamesDataTable
    
    Private tablev_List_Genera As v_List_GeneraDataTable
    
    Private tablev_List_Inspection As v_List_InspectionDataTable
    
    Private tablev_List_InspectionLatestOnly As v_List_InspectionLatestOnlyDataTable
    
    Private tablev_List_InspectionType As v_List_InspectionTypeDataTable
    
    Private tablev_List_InspectionWithCollections As v_List_InspectionWithCollectionsDataTable
    
    Private tablev_List_InspectionWithCollectionsLatestOnly As v_List_InspectionWithCollectionsLatestOnlyDataTable
    
    Private tablev_List_Plant As v_List_PlantDataTable
    
    Private tablev_List_PlantWithCollections As v_List_PlantWithCollectionsDataTable
    
    Private tablev_List_RequiredWork As v_List_RequiredWorkDataTable
    
    Private tablev_List_RiskAcceptability As v_List_RiskAcceptabilityDataTable
    
    Private tablev_List_RiskAssessment As v_List_RiskAssessmentDataTable
    
    Private tablev_List_Schedule As v_List_ScheduleDataTable
    
    Private tablev_List_SoilType As v_List_SoilTypeDataTable
    
    Private tablev_List_Staff As v_List_StaffDataTable
    
    Private tablev_List_VegetationRegion As v_List_VegetationRegionDataTable
    
    Private tablev_List_Zoning As v_List_ZoningDataTable
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property v_List_Block() As v_List_BlockDataTable
        Get
            Return Me.tablev_List_Block
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property v_List_BlocksForDeletion() As v_List_BlocksForDeletionDataTable
        Get
            Return Me.tablev_List_BlocksForDeletion
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property v_List_ClimateZone() As v_List_ClimateZoneDataTable
        Get
            Return Me.tablev_List_ClimateZone
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property v_List_Collections() As v_List_CollectionsDataTable
        Get
            Return Me.tablev_List_Collections
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property v_List_CommonNames() As v_List_CommonNamesDataTable
        Get
            Return Me.tablev_List_CommonNames
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property v_List_Genera() As v_List_GeneraDataTable
        Get
            Return Me.tablev_List_Genera
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property v_List_Inspection() As v_List_InspectionDataTable
        Get
            Return Me.tablev_List_Inspection
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property v_List_InspectionLatestOnly() As v_List_InspectionLatestOnlyDataTable
        Get
            Return Me.tablev_List_InspectionLatestOnly
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property v_List_InspectionType() As v_List_InspectionTypeDataTable
        Get
            Return Me.tablev_List_InspectionType
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property v_List_InspectionWithCollections() As v_List_InspectionWithCollectionsDataTable
        Get
            Return Me.tablev_List_InspectionWithCollections
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property v_List_InspectionWithCollectionsLatestOnly() As v_List_InspectionWithCollectionsLatestOnlyDataTable
        Get
            Return Me.tablev_List_InspectionWithCollectionsLatestOnly
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property v_List_Plant() As v_List_PlantDataTable
        Get
            Return Me.tablev_List_Plant
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property v_List_PlantWithCollections() As v_List_PlantWithCollectionsDataTable
        Get
            Return Me.tablev_List_PlantWithCollections
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property v_List_RequiredWork() As v_List_RequiredWorkDataTable
        Get
            Return Me.tablev_List_RequiredWork
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property v_List_RiskAcceptability() As v_List_RiskAcceptabilityDataTable
        Get
            Return Me.tablev_List_RiskAcceptability
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property v_List_RiskAssessment() As v_List_RiskAssessmentDataTable
        Get
            Return Me.tablev_List_RiskAssessment
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property v_List_Schedule() As v_List_ScheduleDataTable
        Get
            Return Me.tablev_List_Schedule
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property v_List_SoilType() As v_List_SoilTypeDataTable
        Get
            Return Me.tablev_List_SoilType
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property v_List_Staff() As v_List_StaffDataTable
        Get
            Return Me.tablev_List_Staff
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property v_List_VegetationRegion() As v_List_VegetationRegionDataTable
        Get
            Return Me.tablev_List_VegetationRegion
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property v_List_Zoning() As v_List_ZoningDataTable
        Get
            Return Me.tablev_List_Zoning
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.BrowsableAttribute(true),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "Lists"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/Lists.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tablev_List_Block = New v_List_BlockDataTable()
        MyBase.Tables.Add(Me.tablev_List_Block)
        Me.tablev_List_BlocksForDeletion = New v_List_BlocksForDeletionDataTable()
        MyBase.Tables.Add(Me.tablev_List_BlocksForDeletion)
        Me.tablev_List_ClimateZone = New v_List_ClimateZoneDataTable()
        MyBase.Tables.Add(Me.tablev_List_ClimateZone)
        Me.tablev_List_Collections = New v_List_CollectionsDataTable()
        MyBase.Tables.Add(Me.tablev_List_Collections)
        Me.tablev_List_CommonNames = New v_List_CommonNamesDataTable()
        MyBase.Tables.Add(Me.tablev_List_CommonNames)
        Me.tablev_List_Genera = New v_List_GeneraDataTable()
        MyBase.Tables.Add(Me.tablev_List_Genera)
        Me.tablev_List_Inspection = New v_List_InspectionDataTable()
        MyBase.Tables.Add(Me.tablev_List_Inspection)
        Me.tablev_List_InspectionLatestOnly = New v_List_InspectionLatestOnlyDataTable()
        MyBase.Tables.Add(Me.tablev_List_InspectionLatestOnly)
        Me.tablev_List_InspectionType = New v_List_InspectionTypeDataTable()
        MyBase.Tables.Add(Me.tablev_List_InspectionType)
        Me.tablev_List_InspectionWithCollections = New v_List_InspectionWithCollectionsDataTable()
        MyBase.Tables.Add(Me.tablev_List_InspectionWithCollections)
        Me.tablev_List_InspectionWithCollectionsLatestOnly = New v_List_InspectionWithCollectionsLatestOnlyDataTable()
        MyBase.Tables.Add(Me.tablev_List_InspectionWithCollectionsLatestOnly)
        Me.tablev_List_Plant = New v_List_PlantDataTable()
        MyBase.Tables.Add(Me.tablev_List_Plant)
        Me.tablev_List_PlantWithCollections = New v_List_PlantWithCollectionsDataTable()
        MyBase.Tables.Add(Me.tablev_List_PlantWithCollections)
        Me.tablev_List_RequiredWork = New v_List_RequiredWorkDataTable()
        MyBase.Tables.Add(Me.tablev_List_RequiredWork)
        Me.tablev_List_RiskAcceptability = New v_List_RiskAcceptabilityDataTable()
        MyBase.Tables.Add(Me.tablev_List_RiskAcceptability)
        Me.tablev_List_RiskAssessment = New v_List_RiskAssessmentDataTable()
        MyBase.Tables.Add(Me.tablev_List_RiskAssessment)
        Me.tablev_List_Schedule = New v_List_ScheduleDataTable()
        MyBase.Tables.Add(Me.tablev_List_Schedule)
        Me.tablev_List_SoilType = New v_List_SoilTypeDataTable()
        MyBase.Tables.Add(Me.tablev_List_SoilType)
        Me.tablev_List_Staff = New v_List_StaffDataTable()
        MyBase.Tables.Add(Me.tablev_List_Staff)
        Me.tablev_List_VegetationRegion = New v_List_VegetationRegionDataTable()
        MyBase.Tables.Add(Me.tablev_List_VegetationRegion)
        Me.tablev_List_Zoning = New v_List_ZoningDataTable()
        MyBase.Tables.Add(Me.tablev_List_Zoning)
    End Sub
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Public Delegate Sub v_List_ClimateZoneRowChangeEventHandler(ByVal sender As Object, ByVal e As v_List_ClimateZoneRowChangeEvent)
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Public Delegate Sub v_List_CommonNamesRowChangeEventHandler(ByVal sender As Object, ByVal e As v_List_CommonNamesRowChangeEvent)
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Public Delegate Sub v_List_InspectionRowChangeEventHandler(ByVal sender As Object, ByVal e As v_List_InspectionRowChangeEvent)
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Public Delegate Sub v_List_InspectionLatestOnlyRowChangeEventHandler(ByVal sender As Object, ByVal e As v_List_InspectionLatestOnlyRowChangeEvent)
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Public Delegate Sub v_List_InspectionWithCollectionsRowChangeEventHandler(ByVal sender As Object, ByVal e As v_List_InspectionWithCollectionsRowChangeEvent)
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Public Delegate Sub v_List_InspectionWithCollectionsLatestOnlyRowChangeEventHandler(ByVal sender As Object, ByVal e As v_List_InspectionWithCollectionsLatestOnlyRowChangeEvent)
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Public Delegate Sub v_List_PlantRowChangeEventHandler(ByVal sender As Object, ByVal e As v_List_PlantRowChangeEvent)
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Public Delegate Sub v_List_PlantWithCollectionsRowChangeEventHandler(ByVal sender As Object, ByVal e As v_List_PlantWithCollectionsRowChangeEvent)
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Public Delegate Sub v_List_ScheduleRowChangeEventHandler(ByVal sender As Object, ByVal e As v_List_ScheduleRowChangeEvent)
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Public Delegate Sub v_List_SoilTypeRowChangeEventHandler(ByVal sender As Object, ByVal e As v_List_SoilTypeRowChangeEvent)
    
End Class
