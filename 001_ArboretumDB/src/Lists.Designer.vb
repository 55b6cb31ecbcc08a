Option Strict Off
Option Explicit On

Partial Public Class Lists
    Inherits Global.System.Data.DataSet
    
    Partial Public Class v_List_PlantWithCollectionsDataTable
        Inherits Global.System.Data.TypedTableBase(Of v_List_PlantWithCollectionsRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Private Sub InitClass()
            Me.columnbl_Code = New Global.System.Data.DataColumn("bl_Code", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbl_Code)
            Me.columnbl_Name = New Global.System.Data.DataColumn("bl_Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbl_Name)
            Me.columnpl_ID = New Global.System.Data.DataColumn("pl_ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_ID)
            Me.columnpl_BlockID = New Global.System.Data.DataColumn("pl_BlockID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_BlockID)
            Me.columnpl_PlantCode = New Global.System.Data.DataColumn("pl_PlantCode", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_PlantCode)
            Me.columnpl_PlantSubCode = New Global.System.Data.DataColumn("pl_PlantSubCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_PlantSubCode)
            Me.columnpl_Species = New Global.System.Data.DataColumn("pl_Species", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_Species)
            Me.columnpl_SubSpecies = New Global.System.Data.DataColumn("pl_SubSpecies", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_SubSpecies)
            Me.columnpl_Cultivar = New Global.System.Data.DataColumn("pl_Cultivar", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_Cultivar)
            Me.columnpl_Parentage = New Global.System.Data.DataColumn("pl_Parentage", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_Parentage)
            Me.columnpl_CountryOfOrigin = New Global.System.Data.DataColumn("pl_CountryOfOrigin", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_CountryOfOrigin)
            Me.columnpl_GPS = New Global.System.Data.DataColumn("pl_GPS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_GPS)
            Me.columnpl_GenusID = New Global.System.Data.DataColumn("pl_GenusID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_GenusID)
            Me.columnpl_StockPlants = New Global.System.Data.DataColumn("pl_StockPlants", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_StockPlants)
            Me.columnpl_Propagation = New Global.System.Data.DataColumn("pl_Propagation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_Propagation)
            Me.columnpl_AccessionRef = New Global.System.Data.DataColumn("pl_AccessionRef", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_AccessionRef)
            Me.columnpl_Description = New Global.System.Data.DataColumn("pl_Description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_Description)
            Me.columnpl_Authority = New Global.System.Data.DataColumn("pl_Authority", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_Authority)
            Me.columnpl_SourceRef = New Global.System.Data.DataColumn("pl_SourceRef", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_SourceRef)
            Me.columnpl_BGIAccessionNumber = New Global.System.Data.DataColumn("pl_BGIAccessionNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_BGIAccessionNumber)
            Me.columnpl_Notes = New Global.System.Data.DataColumn("pl_Notes", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_Notes)
            Me.columnpl_CommonName = New Global.System.Data.DataColumn("pl_CommonName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_CommonName)
            Me.columnpl_PlantStatusID = New Global.System.Data.DataColumn("pl_PlantStatusID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_PlantStatusID)
            Me.columnpl_Picture = New Global.System.Data.DataColumn("pl_Picture", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_Picture)
            Me.columnpl_SourceCost = New Global.System.Data.DataColumn("pl_SourceCost", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_SourceCost)
            Me.columnpl_OldName = New Global.System.Data.DataColumn("pl_OldName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_OldName)
            Me.columnin_PlantID = New Global.System.Data.DataColumn("in_PlantID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_PlantID)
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
            Me.columnin_AgeClassID = New Global.System.Data.DataColumn("in_AgeClassID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_AgeClassID)
            Me.columnin_ConditionID = New Global.System.Data.DataColumn("in_ConditionID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_ConditionID)
            Me.columntf_Description = New Global.System.Data.DataColumn("tf_Description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntf_Description)
            Me.columnin_Height = New Global.System.Data.DataColumn("in_Height", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_Height)
            Me.columnin_Girth = New Global.System.Data.DataColumn("in_Girth", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_Girth)
            Me.columnin_HasRequiredWork = New Global.System.Data.DataColumn("in_HasRequiredWork", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_HasRequiredWork)
            Me.columnRW = New Global.System.Data.DataColumn("RW", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRW)
            Me.columnin_Category = New Global.System.Data.DataColumn("in_Category", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_Category)
            Me.columnin_Diameter = New Global.System.Data.DataColumn("in_Diameter", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_Diameter)
            Me.columnMultiStemmed = New Global.System.Data.DataColumn("MultiStemmed", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMultiStemmed)
            Me.columnin_HeightOfCrownClearance = New Global.System.Data.DataColumn("in_HeightOfCrownClearance", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_HeightOfCrownClearance)
            Me.columnin_CrownSpreadNorth = New Global.System.Data.DataColumn("in_CrownSpreadNorth", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_CrownSpreadNorth)
            Me.columnin_CrownSpreadEast = New Global.System.Data.DataColumn("in_CrownSpreadEast", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_CrownSpreadEast)
            Me.columnin_CrownSpreadSouth = New Global.System.Data.DataColumn("in_CrownSpreadSouth", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_CrownSpreadSouth)
            Me.columnin_CrownSpreadWest = New Global.System.Data.DataColumn("in_CrownSpreadWest", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_CrownSpreadWest)
            Me.columnin_Notes = New Global.System.Data.DataColumn("in_Notes", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_Notes)
            Me.columnin_ID = New Global.System.Data.DataColumn("in_ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_ID)
            Me.columnco_DisplayOrder = New Global.System.Data.DataColumn("co_DisplayOrder", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnco_DisplayOrder)
            Me.columnac_DisplayOrder = New Global.System.Data.DataColumn("ac_DisplayOrder", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnac_DisplayOrder)
            Me.columntf_DisplayOrder = New Global.System.Data.DataColumn("tf_DisplayOrder", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntf_DisplayOrder)
            Me.columnInspectionType = New Global.System.Data.DataColumn("InspectionType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInspectionType)
            Me.columnRiskAcceptability = New Global.System.Data.DataColumn("RiskAcceptability", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRiskAcceptability)
            Me.columnZoning = New Global.System.Data.DataColumn("Zoning", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZoning)
            Me.columnin_LastRiskInspection = New Global.System.Data.DataColumn("in_LastRiskInspection", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_LastRiskInspection)
            Me.columnin_RiskInspectedBy = New Global.System.Data.DataColumn("in_RiskInspectedBy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_RiskInspectedBy)
            Me.columnpc_CollectionID = New Global.System.Data.DataColumn("pc_CollectionID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpc_CollectionID)
            Me.columnBotanicalName = New Global.System.Data.DataColumn("BotanicalName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBotanicalName)
            Me.columnPlant_Ref = New Global.System.Data.DataColumn("Plant_Ref", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPlant_Ref)
            Me.columnPlant_Ref_Sorted = New Global.System.Data.DataColumn("Plant_Ref_Sorted", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPlant_Ref_Sorted)
            Me.columnps_Description = New Global.System.Data.DataColumn("ps_Description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnps_Description)
            Me.columnge_GenusName = New Global.System.Data.DataColumn("ge_GenusName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnge_GenusName)
            Me.columnfa_Name = New Global.System.Data.DataColumn("fa_Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnfa_Name)
            Me.columnge_FamilyID = New Global.System.Data.DataColumn("ge_FamilyID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnge_FamilyID)
            Me.columnfa_Classification = New Global.System.Data.DataColumn("fa_Classification", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnfa_Classification)
            Me.columnpi_picture = New Global.System.Data.DataColumn("pi_picture", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpi_picture)
            Me.columnpi_caption = New Global.System.Data.DataColumn("pi_caption", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpi_caption)
            Me.columnPicCount = New Global.System.Data.DataColumn("PicCount", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPicCount)
            Me.columnpl_WhereCollected = New Global.System.Data.DataColumn("pl_WhereCollected", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_WhereCollected)
            Me.columnpl_AltitudeFound = New Global.System.Data.DataColumn("pl_AltitudeFound", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_AltitudeFound)
            Me.columnpl_SoilType = New Global.System.Data.DataColumn("pl_SoilType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_SoilType)
            Me.columnpl_ClimateZone = New Global.System.Data.DataColumn("pl_ClimateZone", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_ClimateZone)
            Me.columnpl_EnvironmentNotes = New Global.System.Data.DataColumn("pl_EnvironmentNotes", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_EnvironmentNotes)
            Me.columnpl_ClimateZoneID = New Global.System.Data.DataColumn("pl_ClimateZoneID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_ClimateZoneID)
            Me.columnpl_VegetationRegion = New Global.System.Data.DataColumn("pl_VegetationRegion", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_VegetationRegion)
            Me.columnpl_VegetationRegionID = New Global.System.Data.DataColumn("pl_VegetationRegionID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_VegetationRegionID)
            Me.columncz_name = New Global.System.Data.DataColumn("cz_name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncz_name)
            Me.columnvr_name = New Global.System.Data.DataColumn("vr_name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnvr_name)
            Me.columnpl_SoilTypeID = New Global.System.Data.DataColumn("pl_SoilTypeID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpl_SoilTypeID)
            Me.columnin_WorkComment = New Global.System.Data.DataColumn("in_WorkComment", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnin_WorkComment)
            Me.columnso_name = New Global.System.Data.DataColumn("so_name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnso_name)
            Me.columnHasNotes = New Global.System.Data.DataColumn("HasNotes", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHasNotes)
            Me.columnbl_Code.MaxLength = 16
            Me.columnbl_Name.MaxLength = 255
            Me.columnpl_ID.AutoIncrement = true
            Me.columnpl_ID.AutoIncrementSeed = -1
            Me.columnpl_ID.AutoIncrementStep = -1
            Me.columnpl_PlantSubCode.MaxLength = 12
            Me.columnpl_Species.MaxLength = 50
            Me.columnpl_SubSpecies.MaxLength = 50
            Me.columnpl_Cultivar.MaxLength = 50
            Me.columnpl_Parentage.MaxLength = 250
            Me.columnpl_CountryOfOrigin.MaxLength = 50
            Me.columnpl_GPS.MaxLength = 50
            Me.columnpl_StockPlants.MaxLength = 50
            Me.columnpl_Propagation.MaxLength = 50
            Me.columnpl_AccessionRef.MaxLength = 50
            Me.columnpl_Description.MaxLength = 250
            Me.columnpl_Authority.MaxLength = 50
            Me.columnpl_SourceRef.MaxLength = 50
            Me.columnpl_BGIAccessionNumber.MaxLength = 50
            Me.columnpl_Notes.MaxLength = 536870910
            Me.columnpl_CommonName.MaxLength = 100
            Me.columnpl_Picture.MaxLength = 255
            Me.columnpl_OldName.MaxLength = 250
            Me.columndead.ReadOnly = true
            Me.columndead.MaxLength = 536870910
            Me.columnlabel.ReadOnly = true
            Me.columnlabel.MaxLength = 536870910
            Me.columnac_Name.MaxLength = 16
            Me.columnco_Name.MaxLength = 16
            Me.columntf_Description.MaxLength = 16
            Me.columnRW.ReadOnly = true
            Me.columnRW.MaxLength = 536870910
            Me.columnin_Category.MaxLength = 2
            Me.columnMultiStemmed.ReadOnly = true
            Me.columnMultiStemmed.MaxLength = 536870910
            Me.columnin_Notes.MaxLength = 536870910
            Me.columnin_ID.AutoIncrement = true
            Me.columnin_ID.AutoIncrementSeed = -1
            Me.columnin_ID.AutoIncrementStep = -1
            Me.columnInspectionType.ReadOnly = true
            Me.columnInspectionType.MaxLength = 536870910
            Me.columnRiskAcceptability.ReadOnly = true
            Me.columnRiskAcceptability.MaxLength = 536870910
            Me.columnZoning.ReadOnly = true
            Me.columnZoning.MaxLength = 536870910
            Me.columnin_RiskInspectedBy.MaxLength = 50
            Me.columnBotanicalName.ReadOnly = true
            Me.columnBotanicalName.MaxLength = 536870910
            Me.columnPlant_Ref.ReadOnly = true
            Me.columnPlant_Ref.MaxLength = 536870910
            Me.columnPlant_Ref_Sorted.ReadOnly = true
            Me.columnPlant_Ref_Sorted.MaxLength = 536870910
            Me.columnps_Description.MaxLength = 16
            Me.columnge_GenusName.MaxLength = 50
            Me.columnfa_Name.MaxLength = 50
            Me.columnfa_Classification.MaxLength = 50
            Me.columnpi_picture.MaxLength = 250
            Me.columnpi_caption.MaxLength = 250
            Me.columnpl_WhereCollected.MaxLength = 100
            Me.columnpl_AltitudeFound.MaxLength = 50
            Me.columnpl_SoilType.MaxLength = 50
            Me.columnpl_ClimateZone.MaxLength = 50
            Me.columnpl_EnvironmentNotes.MaxLength = 536870910
            Me.columncz_name.MaxLength = 50
            Me.columnvr_name.MaxLength = 50
            Me.columnin_WorkComment.MaxLength = 80
            Me.columnso_name.MaxLength = 50
            Me.columnHasNotes.ReadOnly = true
            Me.columnHasNotes.MaxLength = 255
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Function Newv_List_PlantWithCollectionsRow() As v_List_PlantWithCollectionsRow
            Return CType(Me.NewRow,v_List_PlantWithCollectionsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New v_List_PlantWithCollectionsRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(v_List_PlantWithCollectionsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.v_List_PlantWithCollectionsRowChangedEvent) Is Nothing) Then
                RaiseEvent v_List_PlantWithCollectionsRowChanged(Me, New v_List_PlantWithCollectionsRowChangeEvent(CType(e.Row,v_List_PlantWithCollectionsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.v_List_PlantWithCollectionsRowChangingEvent) Is Nothing) Then
                RaiseEvent v_List_PlantWithCollectionsRowChanging(Me, New v_List_PlantWithCollectionsRowChangeEvent(CType(e.Row,v_List_PlantWithCollectionsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.v_List_PlantWithCollectionsRowDeletedEvent) Is Nothing) Then
                RaiseEvent v_List_PlantWithCollectionsRowDeleted(Me, New v_List_PlantWithCollectionsRowChangeEvent(CType(e.Row,v_List_PlantWithCollectionsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.v_List_PlantWithCollectionsRowDeletingEvent) Is Nothing) Then
                RaiseEvent v_List_PlantWithCollectionsRowDeleting(Me, New v_List_PlantWithCollectionsRowChangeEvent(CType(e.Row,v_List_PlantWithCollectionsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Sub Removev_List_PlantWithCollectionsRow(ByVal row As v_List_PlantWithCollectionsRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As Lists = New Lists()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "v_List_PlantWithCollectionsDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class v_List_CommonNamesDataTable
        Inherits Global.System.Data.TypedTableBase(Of v_List_CommonNamesRow)
        
        Private columncn_CommonName As Global.System.Data.DataColumn
        
        Private columnge_GenusName As Global.System.Data.DataColumn
        
        Private columncn_Species As Global.System.Data.DataColumn
        
        Private columnge_ID As Global.System.Data.DataColumn
        
        Private columnge_FamilyID As Global.System.Data.DataColumn
        
        Private columncn_ID As Global.System.Data.DataColumn
        
        Private columnfa_Name As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "v_List_CommonNames"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property cn_CommonNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncn_CommonName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property ge_GenusNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnge_GenusName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property cn_SpeciesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncn_Species
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property ge_IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnge_ID
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event v_List_CommonNamesRowChanging As v_List_CommonNamesRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event v_List_CommonNamesRowChanged As v_List_CommonNamesRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event v_List_CommonNamesRowDeleting As v_List_CommonNamesRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event v_List_CommonNamesRowDeleted As v_List_CommonNamesRowChangeEventHandler
        
    End Class
    
End Class
