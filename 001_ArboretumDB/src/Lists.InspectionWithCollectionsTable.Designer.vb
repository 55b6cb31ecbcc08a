Option Strict Off
Option Explicit On

Partial Public Class Lists
    Inherits Global.System.Data.DataSet
    
    Partial Public Class v_List_InspectionWithCollectionsDataTable
        Inherits Global.System.Data.TypedTableBase(Of v_List_InspectionWithCollectionsRow)
        
        Private columnpc_CollectionID As Global.System.Data.DataColumn
        
        Private columnin_ID As Global.System.Data.DataColumn
        
        Private columnin_PlantID As Global.System.Data.DataColumn
        
        Private columnbl_Code As Global.System.Data.DataColumn
        
        Private columnbl_Name As Global.System.Data.DataColumn
        
        Private columnfa_Name As Global.System.Data.DataColumn
        
        Private columnge_GenusName As Global.System.Data.DataColumn
        
        Private columnpl_Species As Global.System.Data.DataColumn
        
        Private columnpl_SubSpecies As Global.System.Data.DataColumn
        
        Private columnpl_Cultivar As Global.System.Data.DataColumn
        
        Private columnpl_CommonName As Global.System.Data.DataColumn
        
        Private columnin_Date As Global.System.Data.DataColumn
        
        Private columndead As Global.System.Data.DataColumn
        
        Private columnlabel As Global.System.Data.DataColumn
        
        Private columnac_Name As Global.System.Data.DataColumn
        
        Private columnco_Name As Global.System.Data.DataColumn
        
        Private columnin_LifeExpectancy As Global.System.Data.DataColumn
        
        Private columnin_Height As Global.System.Data.DataColumn
        
        Private columnin_Girth As Global.System.Data.DataColumn
        
        Private columnin_Diameter As Global.System.Data.DataColumn
        
        Private columnMultiStemmed As Global.System.Data.DataColumn
        
        Private columnin_CrownSpreadNorth As Global.System.Data.DataColumn
        
        Private columnin_CrownSpreadEast As Global.System.Data.DataColumn
        
        Private columnin_CrownSpreadWest As Global.System.Data.DataColumn
        
        Private columnin_CrownSpreadSouth As Global.System.Data.DataColumn
        
        Private columntf_Description As Global.System.Data.DataColumn
        
        Private columnBotanicalName As Global.System.Data.DataColumn
        
        Private columnPlant_Ref As Global.System.Data.DataColumn
        
        Private columnPlant_Ref_Sorted As Global.System.Data.DataColumn
        
        Private columnpl_BlockID As Global.System.Data.DataColumn
        
        Private columnpl_GenusID As Global.System.Data.DataColumn
        
        Private columnge_FamilyID As Global.System.Data.DataColumn
        
        Private columnin_AgeClassID As Global.System.Data.DataColumn
        
        Private columnin_ConditionID As Global.System.Data.DataColumn
        
        Private columnpl_PlantCode As Global.System.Data.DataColumn
        
        Private columnpl_PlantSubCode As Global.System.Data.DataColumn
        
        Private columnin_TimeframeID As Global.System.Data.DataColumn
        
        Private columnin_HasRequiredWork As Global.System.Data.DataColumn
        
        Private columnRW As Global.System.Data.DataColumn
        
        Private columnin_HeightOfCrownClearance As Global.System.Data.DataColumn
        
        Private columnin_Category As Global.System.Data.DataColumn
        
        Private columnpl_GPS As Global.System.Data.DataColumn
        
        Private columnco_DisplayOrder As Global.System.Data.DataColumn
        
        Private columnac_DisplayOrder As Global.System.Data.DataColumn
        
        Private columntf_DisplayOrder As Global.System.Data.DataColumn
        
        Private columnin_LastRiskInspection As Global.System.Data.DataColumn
        
        Private columnInspectionType As Global.System.Data.DataColumn
        
        Private columnRiskAcceptability As Global.System.Data.DataColumn
        
        Private columnZoning As Global.System.Data.DataColumn
        
        Private columnin_InspectionTypeID As Global.System.Data.DataColumn
        
        Private columnin_RiskAcceptabilityID As Global.System.Data.DataColumn
        
        Private columnin_ZoningID As Global.System.Data.DataColumn
        
        Private columnin_RiskInspectedBy As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event v_List_InspectionWithCollectionsRowChanged As v_List_InspectionWithCollectionsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event v_List_InspectionWithCollectionsRowDeleting As v_List_InspectionWithCollectionsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event v_List_InspectionWithCollectionsRowDeleted As v_List_InspectionWithCollectionsRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Overloads Sub Addv_List_InspectionWithCollectionsRow(ByVal row As v_List_InspectionWithCollectionsRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Overloads Function Addv_List_InspectionWithCollectionsRow( _
                    ByVal pc_CollectionID As Integer,  _
                    ByVal in_PlantID As Integer,  _
                    ByVal bl_Code As String,  _
                    ByVal bl_Name As String,  _
                    ByVal fa_Name As String,  _
                    ByVal ge_GenusName As String,  _
                    ByVal pl_Species As String,  _
                    ByVal pl_SubSpecies As String,  _
                    ByVal pl_Cultivar As String,  _
                    ByVal pl_CommonName As String,  _
                    ByVal in_Date As Date,  _
                    ByVal dead As String,  _
                    ByVal label As String,  _
                    ByVal ac_Name As String,  _
                    ByVal co_Name As String,  _
                    ByVal in_LifeExpectancy As Integer,  _
                    ByVal in_Height As Decimal,  _
                    ByVal in_Girth As Decimal,  _
                    ByVal in_Diameter As Decimal,  _
                    ByVal MultiStemmed As String,  _
                    ByVal in_CrownSpreadNorth As Decimal,  _
                    ByVal in_CrownSpreadEast As Decimal,  _
                    ByVal in_CrownSpreadWest As Decimal,  _
                    ByVal in_CrownSpreadSouth As Decimal,  _
                    ByVal tf_Description As String,  _
                    ByVal BotanicalName As String,  _
                    ByVal Plant_Ref As String,  _
                    ByVal Plant_Ref_Sorted As String,  _
                    ByVal pl_BlockID As Integer,  _
                    ByVal pl_GenusID As Integer,  _
                    ByVal ge_FamilyID As Integer,  _
                    ByVal in_AgeClassID As Integer,  _
                    ByVal in_ConditionID As Integer,  _
                    ByVal pl_PlantCode As Integer,  _
                    ByVal pl_PlantSubCode As String,  _
                    ByVal in_TimeframeID As Integer,  _
                    ByVal in_HasRequiredWork As Boolean,  _
                    ByVal RW As String,  _
                    ByVal in_HeightOfCrownClearance As Decimal,  _
                    ByVal in_Category As String,  _
                    ByVal pl_GPS As String,  _
                    ByVal co_DisplayOrder As Integer,  _
                    ByVal ac_DisplayOrder As Integer,  _
                    ByVal tf_DisplayOrder As Integer,  _
                    ByVal in_LastRiskInspection As Date,  _
                    ByVal InspectionType As String,  _
                    ByVal RiskAcceptability As String,  _
                    ByVal Zoning As String,  _
                    ByVal in_InspectionTypeID As Integer,  _
                    ByVal in_RiskAcceptabilityID As Integer,  _
                    ByVal in_ZoningID As Integer,  _
                    ByVal in_RiskInspectedBy As String) As v_List_InspectionWithCollectionsRow
            Dim rowv_List_InspectionWithCollectionsRow As v_List_InspectionWithCollectionsRow = CType(Me.NewRow,v_List_InspectionWithCollectionsRow)
            Dim columnValuesArray() As Object = New Object() {pc_CollectionID, Nothing, in_PlantID, bl_Code, bl_Name, fa_Name, ge_GenusName, pl_Species, pl_SubSpecies, pl_Cultivar, pl_CommonName, in_Date, dead, label, ac_Name, co_Name, in_LifeExpectancy, in_Height, in_Girth, in_Diameter, MultiStemmed, in_CrownSpreadNorth, in_CrownSpreadEast, in_CrownSpreadWest, in_CrownSpreadSouth, tf_Description, BotanicalName, Plant_Ref, Plant_Ref_Sorted, pl_BlockID, pl_GenusID, ge_FamilyID, in_AgeClassID, in_ConditionID, pl_PlantCode, pl_PlantSubCode, in_TimeframeID, in_HasRequiredWork, RW, in_HeightOfCrownClearance, in_Category, pl_GPS, co_DisplayOrder, ac_DisplayOrder, tf_DisplayOrder, in_LastRiskInspection, InspectionType, RiskAcceptability, Zoning, in_InspectionTypeID, in_RiskAcceptabilityID, in_ZoningID, in_RiskInspectedBy}
            rowv_List_InspectionWithCollectionsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowv_List_InspectionWithCollectionsRow)
            Return rowv_List_InspectionWithCollectionsRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As v_List_InspectionWithCollectionsDataTable = CType(MyBase.Clone,v_List_InspectionWithCollectionsDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New v_List_InspectionWithCollectionsDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnpc_CollectionID = MyBase.Columns("pc_CollectionID")
            Me.columnin_ID = MyBase.Columns("in_ID")
            Me.columnin_PlantID = MyBase.Columns("in_PlantID")
            Me.columnbl_Code = MyBase.Columns("bl_Code")
            Me.columnbl_Name = MyBase.Columns("bl_Name")
            Me.columnfa_Name = MyBase.Columns("fa_Name")
            Me.columnge_GenusName = MyBase.Columns("ge_GenusName")
            Me.columnpl_Species = MyBase.Columns("pl_Species")
            Me.columnpl_SubSpecies = MyBase.Columns("pl_SubSpecies")
            Me.columnpl_Cultivar = MyBase.Columns("pl_Cultivar")
            Me.columnpl_CommonName = MyBase.Columns("pl_CommonName")
            Me.columnin_Date = MyBase.Columns("in_Date")
            Me.columndead = MyBase.Columns("dead")
            Me.columnlabel = MyBase.Columns("label")
            Me.columnac_Name = MyBase.Columns("ac_Name")
            Me.columnco_Name = MyBase.Columns("co_Name")
            Me.columnin_LifeExpectancy = MyBase.Columns("in_LifeExpectancy")
            Me.columnin_Height = MyBase.Columns("in_Height")
            Me.columnin_Girth = MyBase.Columns("in_Girth")
            Me.columnin_Diameter = MyBase.Columns("in_Diameter")
            Me.columnMultiStemmed = MyBase.Columns("MultiStemmed")
            Me.columnin_CrownSpreadNorth = MyBase.Columns("in_CrownSpreadNorth")
            Me.columnin_CrownSpreadEast = MyBase.Columns("in_CrownSpreadEast")
            Me.columnin_CrownSpreadWest = MyBase.Columns("in_CrownSpreadWest")
            Me.columnin_CrownSpreadSouth = MyBase.Columns("in_CrownSpreadSouth")
            Me.columntf_Description = MyBase.Columns("tf_Description")
            Me.columnBotanicalName = MyBase.Columns("BotanicalName")
            Me.columnPlant_Ref = MyBase.Columns("Plant_Ref")
            Me.columnPlant_Ref_Sorted = MyBase.Columns("Plant_Ref_Sorted")
            Me.columnpl_BlockID = MyBase.Columns("pl_BlockID")
            Me.columnpl_GenusID = MyBase.Columns("pl_GenusID")
            Me.columnge_FamilyID = MyBase.Columns("ge_FamilyID")
            Me.columnin_AgeClassID = MyBase.Columns("in_AgeClassID")
            Me.columnin_ConditionID = MyBase.Columns("in_ConditionID")
            Me.columnpl_PlantCode = MyBase.Columns("pl_PlantCode")
            Me.columnpl_PlantSubCode = MyBase.Columns("pl_PlantSubCode")
            Me.columnin_TimeframeID = MyBase.Columns("in_TimeframeID")
            Me.columnin_HasRequiredWork = MyBase.Columns("in_HasRequiredWork")
            Me.columnRW = MyBase.Columns("RW")
            Me.columnin_HeightOfCrownClearance = MyBase.Columns("in_HeightOfCrownClearance")
            Me.columnin_Category = MyBase.Columns("in_Category")
            Me.columnpl_GPS = MyBase.Columns("pl_GPS")
            Me.columnco_DisplayOrder = MyBase.Columns("co_DisplayOrder")
            Me.columnac_DisplayOrder = MyBase.Columns("ac_DisplayOrder")
            Me.columntf_DisplayOrder = MyBase.Columns("tf_DisplayOrder")
            Me.columnin_LastRiskInspection = MyBase.Columns("in_LastRiskInspection")
            Me.columnInspectionType = MyBase.Columns("InspectionType")
            Me.columnRiskAcceptability = MyBase.Columns("RiskAcceptability")
            Me.columnZoning = MyBase.Columns("Zoning")
            Me.columnin_InspectionTypeID = MyBase.Columns("in_InspectionTypeID")
            Me.columnin_RiskAcceptabilityID = MyBase.Columns("in_RiskAcceptabilityID")
            Me.columnin_ZoningID = MyBase.Columns("in_ZoningID")
            Me.columnin_RiskInspectedBy = MyBase.Columns("in_RiskInspectedBy")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Private Sub InitClass()
            Me.columnpc_CollectionID = New Global.System.Data.DataColumn("pc_CollectionID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpc_CollectionID)
            Me.columnin_ID = New Global.System.Data.DataColumn("in_ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_ID)
            Me.columnin_PlantID = New Global.System.Data.DataColumn("in_PlantID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_PlantID)
            Me.columnbl_Code = New Global.System.Data.DataColumn("bl_Code", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbl_Code)
            Me.columnbl_Name = New Global.System.Data.DataColumn("bl_Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbl_Name)
            Me.columnfa_Name = New Global.System.Data.DataColumn("fa_Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnfa_Name)
            Me.columnge_GenusName = New Global.System.Data.DataColumn("ge_GenusName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnge_GenusName)
            Me.columnpl_Species = New Global.System.Data.DataColumn("pl_Species", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_Species)
            Me.columnpl_SubSpecies = New Global.System.Data.DataColumn("pl_SubSpecies", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_SubSpecies)
            Me.columnpl_Cultivar = New Global.System.Data.DataColumn("pl_Cultivar", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_Cultivar)
            Me.columnpl_CommonName = New Global.System.Data.DataColumn("pl_CommonName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_CommonName)
            Me.columnin_Date = New Global.System.Data.DataColumn("in_Date", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_Date)
            Me.columndead = New Global.System.Data.DataColumn("dead", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndead)
            Me.columnlabel = New Global.System.Data.DataColumn("label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlabel)
            Me.columnac_Name = New Global.System.Data.DataColumn("ac_Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnac_Name)
            Me.columnco_Name = New Global.System.Data.DataColumn("co_Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnco_Name)
            Me.columnin_LifeExpectancy = New Global.System.Data.DataColumn("in_LifeExpectancy", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_LifeExpectancy)
            Me.columnin_Height = New Global.System.Data.DataColumn("in_Height", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_Height)
            Me.columnin_Girth = New Global.System.Data.DataColumn("in_Girth", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_Girth)
            Me.columnin_Diameter = New Global.System.Data.DataColumn("in_Diameter", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_Diameter)
            Me.columnMultiStemmed = New Global.System.Data.DataColumn("MultiStemmed", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMultiStemmed)
            Me.columnin_CrownSpreadNorth = New Global.System.Data.DataColumn("in_CrownSpreadNorth", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_CrownSpreadNorth)
            Me.columnin_CrownSpreadEast = New Global.System.Data.DataColumn("in_CrownSpreadEast", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_CrownSpreadEast)
            Me.columnin_CrownSpreadWest = New Global.System.Data.DataColumn("in_CrownSpreadWest", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_CrownSpreadWest)
            Me.columnin_CrownSpreadSouth = New Global.System.Data.DataColumn("in_CrownSpreadSouth", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_CrownSpreadSouth)
            Me.columntf_Description = New Global.System.Data.DataColumn("tf_Description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntf_Description)
            Me.columnBotanicalName = New Global.System.Data.DataColumn("BotanicalName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBotanicalName)
            Me.columnPlant_Ref = New Global.System.Data.DataColumn("Plant_Ref", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPlant_Ref)
            Me.columnPlant_Ref_Sorted = New Global.System.Data.DataColumn("Plant_Ref_Sorted", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPlant_Ref_Sorted)
            Me.columnpl_BlockID = New Global.System.Data.DataColumn("pl_BlockID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_BlockID)
            Me.columnpl_GenusID = New Global.System.Data.DataColumn("pl_GenusID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_GenusID)
            Me.columnge_FamilyID = New Global.System.Data.DataColumn("ge_FamilyID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnge_FamilyID)
            Me.columnin_AgeClassID = New Global.System.Data.DataColumn("in_AgeClassID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_AgeClassID)
            Me.columnin_ConditionID = New Global.System.Data.DataColumn("in_ConditionID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_ConditionID)
            Me.columnpl_PlantCode = New Global.System.Data.DataColumn("pl_PlantCode", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_PlantCode)
            Me.columnpl_PlantSubCode = New Global.System.Data.DataColumn("pl_PlantSubCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_PlantSubCode)
            Me.columnin_TimeframeID = New Global.System.Data.DataColumn("in_TimeframeID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_TimeframeID)
            Me.columnin_HasRequiredWork = New Global.System.Data.DataColumn("in_HasRequiredWork", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_HasRequiredWork)
            Me.columnRW = New Global.System.Data.DataColumn("RW", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRW)
            Me.columnin_HeightOfCrownClearance = New Global.System.Data.DataColumn("in_HeightOfCrownClearance", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_HeightOfCrownClearance)
            Me.columnin_Category = New Global.System.Data.DataColumn("in_Category", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_Category)
            Me.columnpl_GPS = New Global.System.Data.DataColumn("pl_GPS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_GPS)
            Me.columnco_DisplayOrder = New Global.System.Data.DataColumn("co_DisplayOrder", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnco_DisplayOrder)
            Me.columnac_DisplayOrder = New Global.System.Data.DataColumn("ac_DisplayOrder", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnac_DisplayOrder)
            Me.columntf_DisplayOrder = New Global.System.Data.DataColumn("tf_DisplayOrder", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntf_DisplayOrder)
            Me.columnin_LastRiskInspection = New Global.System.Data.DataColumn("in_LastRiskInspection", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_LastRiskInspection)
            Me.columnInspectionType = New Global.System.Data.DataColumn("InspectionType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInspectionType)
            Me.columnRiskAcceptability = New Global.System.Data.DataColumn("RiskAcceptability", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRiskAcceptability)
            Me.columnZoning = New Global.System.Data.DataColumn("Zoning", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZoning)
            Me.columnin_InspectionTypeID = New Global.System.Data.DataColumn("in_InspectionTypeID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_InspectionTypeID)
            Me.columnin_RiskAcceptabilityID = New Global.System.Data.DataColumn("in_RiskAcceptabilityID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_RiskAcceptabilityID)
            Me.columnin_ZoningID = New Global.System.Data.DataColumn("in_ZoningID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_ZoningID)
            Me.columnin_RiskInspectedBy = New Global.System.Data.DataColumn("in_RiskInspectedBy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_RiskInspectedBy)
            Me.columnin_ID.AutoIncrement = true
            Me.columnin_ID.AutoIncrementSeed = -1
            Me.columnin_ID.AutoIncrementStep = -1
            Me.columnbl_Code.MaxLength = 16
            Me.columnbl_Name.MaxLength = 255
            Me.columnfa_Name.MaxLength = 50
            Me.columnge_GenusName.MaxLength = 50
            Me.columnpl_Species.MaxLength = 50
            Me.columnpl_SubSpecies.MaxLength = 50
            Me.columnpl_Cultivar.MaxLength = 50
            Me.columnpl_CommonName.MaxLength = 100
            Me.columndead.ReadOnly = true
            Me.columndead.MaxLength = 255
            Me.columnlabel.ReadOnly = true
            Me.columnlabel.MaxLength = 255
            Me.columnac_Name.MaxLength = 16
            Me.columnco_Name.MaxLength = 16
            Me.columnMultiStemmed.ReadOnly = true
            Me.columnMultiStemmed.MaxLength = 255
            Me.columntf_Description.MaxLength = 16
            Me.columnBotanicalName.ReadOnly = true
            Me.columnBotanicalName.MaxLength = 255
            Me.columnPlant_Ref.ReadOnly = true
            Me.columnPlant_Ref.MaxLength = 255
            Me.columnPlant_Ref_Sorted.ReadOnly = true
            Me.columnPlant_Ref_Sorted.MaxLength = 255
            Me.columnpl_PlantSubCode.MaxLength = 12
            Me.columnRW.ReadOnly = true
            Me.columnRW.MaxLength = 255
            Me.columnin_Category.MaxLength = 2
            Me.columnpl_GPS.MaxLength = 50
            Me.columnInspectionType.ReadOnly = true
            Me.columnInspectionType.MaxLength = 255
            Me.columnRiskAcceptability.ReadOnly = true
            Me.columnRiskAcceptability.MaxLength = 255
            Me.columnZoning.ReadOnly = true
            Me.columnZoning.MaxLength = 255
            Me.columnin_RiskInspectedBy.MaxLength = 50
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Function Newv_List_InspectionWithCollectionsRow() As v_List_InspectionWithCollectionsRow
            Return CType(Me.NewRow,v_List_InspectionWithCollectionsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New v_List_InspectionWithCollectionsRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(v_List_InspectionWithCollectionsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.v_List_InspectionWithCollectionsRowChangedEvent) Is Nothing) Then
                RaiseEvent v_List_InspectionWithCollectionsRowChanged(Me, New v_List_InspectionWithCollectionsRowChangeEvent(CType(e.Row,v_List_InspectionWithCollectionsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.v_List_InspectionWithCollectionsRowChangingEvent) Is Nothing) Then
                RaiseEvent v_List_InspectionWithCollectionsRowChanging(Me, New v_List_InspectionWithCollectionsRowChangeEvent(CType(e.Row,v_List_InspectionWithCollectionsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.v_List_InspectionWithCollectionsRowDeletedEvent) Is Nothing) Then
                RaiseEvent v_List_InspectionWithCollectionsRowDeleted(Me, New v_List_InspectionWithCollectionsRowChangeEvent(CType(e.Row,v_List_InspectionWithCollectionsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.v_List_InspectionWithCollectionsRowDeletingEvent) Is Nothing) Then
                RaiseEvent v_List_InspectionWithCollectionsRowDeleting(Me, New v_List_InspectionWithCollectionsRowChangeEvent(CType(e.Row,v_List_InspectionWithCollectionsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Sub Removev_List_InspectionWithCollectionsRow(ByVal row As v_List_InspectionWithCollectionsRow)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
End Class
