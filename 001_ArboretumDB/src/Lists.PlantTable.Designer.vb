Partial Public Class Lists
    Inherits Global.System.Data.DataSet
    
    Partial Public Class v_List_PlantDataTable
        Inherits Global.System.Data.TypedTableBase(Of v_List_PlantRow)
        
        Private columnbl_Code As Global.System.Data.DataColumn
        
        Private columnbl_Name As Global.System.Data.DataColumn
        
        Private columnpc_CollectionID As Global.System.Data.DataColumn
        
        Private columnBotanicalName As Global.System.Data.DataColumn
        
        Private columnPlant_Ref As Global.System.Data.DataColumn
        
        Private columnPlant_Ref_Sorted As Global.System.Data.DataColumn
        
        Private columnge_GenusName As Global.System.Data.DataColumn
        
        Private columnfa_Name As Global.System.Data.DataColumn
        
        Private columnge_FamilyID As Global.System.Data.DataColumn
        
        Private columnfa_Classification As Global.System.Data.DataColumn
        
        Private columnpi_picture As Global.System.Data.DataColumn
        
        Private columnpi_caption As Global.System.Data.DataColumn
        
        Private columnPicCount As Global.System.Data.DataColumn
        
        Private columnpl_ID As Global.System.Data.DataColumn
        
        Private columnpl_BlockID As Global.System.Data.DataColumn
        
        Private columnpl_PlantCode As Global.System.Data.DataColumn
        
        Private columnpl_PlantSubCode As Global.System.Data.DataColumn
        
        Private columnpl_Species As Global.System.Data.DataColumn
        
        Private columnpl_SubSpecies As Global.System.Data.DataColumn
        
        Private columnpl_Cultivar As Global.System.Data.DataColumn
        
        Private columnpl_CountryOfOrigin As Global.System.Data.DataColumn
        
        Private columnpl_GPS As Global.System.Data.DataColumn
        
        Private columnpl_GenusID As Global.System.Data.DataColumn
        
        Private columnpl_AccessionRef As Global.System.Data.DataColumn
        
        Private columnpl_Authority As Global.System.Data.DataColumn
        
        Private columnpl_SourceRef As Global.System.Data.DataColumn
        
        Private columnpl_BGIAccessionNumber As Global.System.Data.DataColumn
        
        Private columnpl_CommonName As Global.System.Data.DataColumn
        
        Private columnpl_PlantStatusID As Global.System.Data.DataColumn
        
        Private columnpl_WhereCollected As Global.System.Data.DataColumn
        
        Private columnpl_AltitudeFound As Global.System.Data.DataColumn
        
        Private columnin_Date As Global.System.Data.DataColumn
        
        Private columndead As Global.System.Data.DataColumn
        
        Private columnlabel As Global.System.Data.DataColumn
        
        Private columnac_Name As Global.System.Data.DataColumn
        
        Private columnco_Name As Global.System.Data.DataColumn
        
        Private columnin_LifeExpectancy As Global.System.Data.DataColumn
        
        Private columnin_AgeClassID As Global.System.Data.DataColumn
        
        Private columnin_ConditionID As Global.System.Data.DataColumn
        
        Private columntf_Description As Global.System.Data.DataColumn
        
        Private columnin_Height As Global.System.Data.DataColumn
        
        Private columnin_Girth As Global.System.Data.DataColumn
        
        Private columnin_HasRequiredWork As Global.System.Data.DataColumn
        
        Private columnRW As Global.System.Data.DataColumn
        
        Private columnin_Category As Global.System.Data.DataColumn
        
        Private columnin_Diameter As Global.System.Data.DataColumn
        
        Private columnMultiStemmed As Global.System.Data.DataColumn
        
        Private columnin_HeightOfCrownClearance As Global.System.Data.DataColumn
        
        Private columnin_CrownSpreadSouth As Global.System.Data.DataColumn
        
        Private columnin_CrownSpreadWest As Global.System.Data.DataColumn
        
        Private columnin_ID As Global.System.Data.DataColumn
        
        Private columnco_DisplayOrder As Global.System.Data.DataColumn
        
        Private columnac_DisplayOrder As Global.System.Data.DataColumn
        
        Private columntf_DisplayOrder As Global.System.Data.DataColumn
        
        Private columnInspectionType As Global.System.Data.DataColumn
        
        Private columnRiskAcceptability As Global.System.Data.DataColumn
        
        Private columnZoning As Global.System.Data.DataColumn
        
        Private columnin_LastRiskInspection As Global.System.Data.DataColumn
        
        Private columnin_RiskInspectedBy As Global.System.Data.DataColumn
        
        Private columnps_Description As Global.System.Data.DataColumn
        
        Private columnpl_ClimateZoneID As Global.System.Data.DataColumn
        
        Private columncz_name As Global.System.Data.DataColumn
        
        Private columnvr_name As Global.System.Data.DataColumn
        
        Private columnso_name As Global.System.Data.DataColumn
        
        Private columnpl_VegetationRegionID As Global.System.Data.DataColumn
        
        Private columnpl_SoilTypeID As Global.System.Data.DataColumn
        
        Private columnin_CrownSpreadNorth As Global.System.Data.DataColumn
        
        Private columnin_CrownSpreadEast As Global.System.Data.DataColumn
        
        Private columnin_WorkComment As Global.System.Data.DataColumn
        
        Private columnHasNotes As Global.System.Data.DataColumn
        
        Private columnpl_StockPlants As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property pl_StockPlantsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpl_StockPlants
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As v_List_PlantRow
            Get
                Return CType(Me.Rows(index),v_List_PlantRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event v_List_PlantRowChanging As v_List_PlantRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event v_List_PlantRowChanged As v_List_PlantRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event v_List_PlantRowDeleting As v_List_PlantRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event v_List_PlantRowDeleted As v_List_PlantRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Overloads Sub Addv_List_PlantRow(ByVal row As v_List_PlantRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Overloads Function Addv_List_PlantRow( _
                    ByVal bl_Code As String,  _
                    ByVal bl_Name As String,  _
                    ByVal pc_CollectionID As Integer,  _
                    ByVal BotanicalName As String,  _
                    ByVal Plant_Ref As String,  _
                    ByVal Plant_Ref_Sorted As String,  _
                    ByVal ge_GenusName As String,  _
                    ByVal fa_Name As String,  _
                    ByVal ge_FamilyID As Integer,  _
                    ByVal fa_Classification As String,  _
                    ByVal pi_picture As String,  _
                    ByVal pi_caption As String,  _
                    ByVal PicCount As Integer,  _
                    ByVal pl_BlockID As Integer,  _
                    ByVal pl_PlantCode As Integer,  _
                    ByVal pl_PlantSubCode As String,  _
                    ByVal pl_Species As String,  _
                    ByVal pl_SubSpecies As String,  _
                    ByVal pl_Cultivar As String,  _
                    ByVal pl_CountryOfOrigin As String,  _
                    ByVal pl_GPS As String,  _
                    ByVal pl_GenusID As Integer,  _
                    ByVal pl_AccessionRef As String,  _
                    ByVal pl_Authority As String,  _
                    ByVal pl_SourceRef As String,  _
                    ByVal pl_BGIAccessionNumber As String,  _
                    ByVal pl_CommonName As String,  _
                    ByVal pl_PlantStatusID As Integer,  _
                    ByVal pl_WhereCollected As String,  _
                    ByVal pl_AltitudeFound As String,  _
                    ByVal in_Date As Date,  _
                    ByVal dead As String,  _
                    ByVal label As String,  _
                    ByVal ac_Name As String,  _
                    ByVal co_Name As String,  _
                    ByVal in_LifeExpectancy As Integer,  _
                    ByVal in_AgeClassID As Integer,  _
                    ByVal in_ConditionID As Integer,  _
                    ByVal tf_Description As String,  _
                    ByVal in_Height As Decimal,  _
                    ByVal in_Girth As Decimal,  _
                    ByVal in_HasRequiredWork As Boolean,  _
                    ByVal RW As String,  _
                    ByVal in_Category As String,  _
                    ByVal in_Diameter As Decimal,  _
                    ByVal MultiStemmed As String,  _
                    ByVal in_HeightOfCrownClearance As Decimal,  _
                    ByVal in_CrownSpreadSouth As Decimal,  _
                    ByVal in_CrownSpreadWest As Decimal,  _
                    ByVal co_DisplayOrder As Integer,  _
                    ByVal ac_DisplayOrder As Integer,  _
                    ByVal tf_DisplayOrder As Integer,  _
                    ByVal InspectionType As String,  _
                    ByVal RiskAcceptability As String,  _
                    ByVal Zoning As String,  _
                    ByVal in_LastRiskInspection As Date,  _
                    ByVal in_RiskInspectedBy As String,  _
                    ByVal ps_Description As String,  _
                    ByVal pl_ClimateZoneID As Integer,  _
                    ByVal cz_name As String,  _
                    ByVal vr_name As String,  _
                    ByVal so_name As String,  _
                    ByVal pl_VegetationRegionID As Integer,  _
                    ByVal pl_SoilTypeID As Integer,  _
                    ByVal in_CrownSpreadNorth As Decimal,  _
                    ByVal in_CrownSpreadEast As Decimal,  _
                    ByVal in_WorkComment As String,  _
                    ByVal HasNotes As String,  _
                    ByVal pl_StockPlants As String) As v_List_PlantRow
            Dim rowv_List_PlantRow As v_List_PlantRow = CType(Me.NewRow,v_List_PlantRow)
            Dim columnValuesArray() As Object = New Object() {bl_Code, bl_Name, pc_CollectionID, BotanicalName, Plant_Ref, Plant_Ref_Sorted, ge_GenusName, fa_Name, ge_FamilyID, fa_Classification, pi_picture, pi_caption, PicCount, Nothing, pl_BlockID, pl_PlantCode, pl_PlantSubCode, pl_Species, pl_SubSpecies, pl_Cultivar, pl_CountryOfOrigin, pl_GPS, pl_GenusID, pl_AccessionRef, pl_Authority, pl_SourceRef, pl_BGIAccessionNumber, pl_CommonName, pl_PlantStatusID, pl_WhereCollected, pl_AltitudeFound, in_Date, dead, label, ac_Name, co_Name, in_LifeExpectancy, in_AgeClassID, in_ConditionID, tf_Description, in_Height, in_Girth, in_HasRequiredWork, RW, in_Category, in_Diameter, MultiStemmed, in_HeightOfCrownClearance, in_CrownSpreadSouth, in_CrownSpreadWest, Nothing, co_DisplayOrder, ac_DisplayOrder, tf_DisplayOrder, InspectionType, RiskAcceptability, Zoning, in_LastRiskInspection, in_RiskInspectedBy, ps_Description, pl_ClimateZoneID, cz_name, vr_name, so_name, pl_VegetationRegionID, pl_SoilTypeID, in_CrownSpreadNorth, in_CrownSpreadEast, in_WorkComment, HasNotes, pl_StockPlants}
            rowv_List_PlantRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowv_List_PlantRow)
            Return rowv_List_PlantRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As v_List_PlantDataTable = CType(MyBase.Clone,v_List_PlantDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New v_List_PlantDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnbl_Code = MyBase.Columns("bl_Code")
            Me.columnbl_Name = MyBase.Columns("bl_Name")
            Me.columnpc_CollectionID = MyBase.Columns("pc_CollectionID")
            Me.columnBotanicalName = MyBase.Columns("BotanicalName")
            Me.columnPlant_Ref = MyBase.Columns("Plant_Ref")
            Me.columnPlant_Ref_Sorted = MyBase.Columns("Plant_Ref_Sorted")
            Me.columnge_GenusName = MyBase.Columns("ge_GenusName")
            Me.columnfa_Name = MyBase.Columns("fa_Name")
            Me.columnge_FamilyID = MyBase.Columns("ge_FamilyID")
            Me.columnfa_Classification = MyBase.Columns("fa_Classification")
            Me.columnpi_picture = MyBase.Columns("pi_picture")
            Me.columnpi_caption = MyBase.Columns("pi_caption")
            Me.columnPicCount = MyBase.Columns("PicCount")
            Me.columnpl_ID = MyBase.Columns("pl_ID")
            Me.columnpl_BlockID = MyBase.Columns("pl_BlockID")
            Me.columnpl_PlantCode = MyBase.Columns("pl_PlantCode")
            Me.columnpl_PlantSubCode = MyBase.Columns("pl_PlantSubCode")
            Me.columnpl_Species = MyBase.Columns("pl_Species")
            Me.columnpl_SubSpecies = MyBase.Columns("pl_SubSpecies")
            Me.columnpl_Cultivar = MyBase.Columns("pl_Cultivar")
            Me.columnpl_CountryOfOrigin = MyBase.Columns("pl_CountryOfOrigin")
            Me.columnpl_GPS = MyBase.Columns("pl_GPS")
            Me.columnpl_GenusID = MyBase.Columns("pl_GenusID")
            Me.columnpl_AccessionRef = MyBase.Columns("pl_AccessionRef")
            Me.columnpl_Authority = MyBase.Columns("pl_Authority")
            Me.columnpl_SourceRef = MyBase.Columns("pl_SourceRef")
            Me.columnpl_BGIAccessionNumber = MyBase.Columns("pl_BGIAccessionNumber")
            Me.columnpl_CommonName = MyBase.Columns("pl_CommonName")
            Me.columnpl_PlantStatusID = MyBase.Columns("pl_PlantStatusID")
            Me.columnpl_WhereCollected = MyBase.Columns("pl_WhereCollected")
            Me.columnpl_AltitudeFound = MyBase.Columns("pl_AltitudeFound")
            Me.columnin_Date = MyBase.Columns("in_Date")
            Me.columndead = MyBase.Columns("dead")
            Me.columnlabel = MyBase.Columns("label")
            Me.columnac_Name = MyBase.Columns("ac_Name")
            Me.columnco_Name = MyBase.Columns("co_Name")
            Me.columnin_LifeExpectancy = MyBase.Columns("in_LifeExpectancy")
            Me.columnin_AgeClassID = MyBase.Columns("in_AgeClassID")
            Me.columnin_ConditionID = MyBase.Columns("in_ConditionID")
            Me.columntf_Description = MyBase.Columns("tf_Description")
            Me.columnin_Height = MyBase.Columns("in_Height")
            Me.columnin_Girth = MyBase.Columns("in_Girth")
            Me.columnin_HasRequiredWork = MyBase.Columns("in_HasRequiredWork")
            Me.columnRW = MyBase.Columns("RW")
            Me.columnin_Category = MyBase.Columns("in_Category")
            Me.columnin_Diameter = MyBase.Columns("in_Diameter")
            Me.columnMultiStemmed = MyBase.Columns("MultiStemmed")
            Me.columnin_HeightOfCrownClearance = MyBase.Columns("in_HeightOfCrownClearance")
            Me.columnin_CrownSpreadSouth = MyBase.Columns("in_CrownSpreadSouth")
            Me.columnin_CrownSpreadWest = MyBase.Columns("in_CrownSpreadWest")
            Me.columnin_ID = MyBase.Columns("in_ID")
            Me.columnco_DisplayOrder = MyBase.Columns("co_DisplayOrder")
            Me.columnac_DisplayOrder = MyBase.Columns("ac_DisplayOrder")
            Me.columntf_DisplayOrder = MyBase.Columns("tf_DisplayOrder")
            Me.columnInspectionType = MyBase.Columns("InspectionType")
            Me.columnRiskAcceptability = MyBase.Columns("RiskAcceptability")
            Me.columnZoning = MyBase.Columns("Zoning")
            Me.columnin_LastRiskInspection = MyBase.Columns("in_LastRiskInspection")
            Me.columnin_RiskInspectedBy = MyBase.Columns("in_RiskInspectedBy")
            Me.columnps_Description = MyBase.Columns("ps_Description")
            Me.columnpl_ClimateZoneID = MyBase.Columns("pl_ClimateZoneID")
            Me.columncz_name = MyBase.Columns("cz_name")
            Me.columnvr_name = MyBase.Columns("vr_name")
            Me.columnso_name = MyBase.Columns("so_name")
            Me.columnpl_VegetationRegionID = MyBase.Columns("pl_VegetationRegionID")
            Me.columnpl_SoilTypeID = MyBase.Columns("pl_SoilTypeID")
            Me.columnin_CrownSpreadNorth = MyBase.Columns("in_CrownSpreadNorth")
            Me.columnin_CrownSpreadEast = MyBase.Columns("in_CrownSpreadEast")
            Me.columnin_WorkComment = MyBase.Columns("in_WorkComment")
            Me.columnHasNotes = MyBase.Columns("HasNotes")
            Me.columnpl_StockPlants = MyBase.Columns("pl_StockPlants")
        End Sub
        
    End Class
    
End Class
