Imports System.Data.OleDb

Partial Public Class mdiMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only after every statement has run and the transaction has been committed.
    ''' Returns False if the connection or transaction cannot be started, or if any later statement
    ''' throws; in both cases the error is first passed to ProcessError with the form's Name and
    ''' this method's name.
    ''' </summary>
    Public Function UpdateDB_5_0_0_0(ByVal DBFilename As String) As Boolean
        ' The provider comes from gstrProvider and the data source is the file path passed in, so
        ' the same method can upgrade any database file the caller names.
        Dim cnn As OleDb.OleDbConnection = New OleDbConnection("Provider=" & gstrProvider & ";Data Source=" & DBFilename)
        ' Left unassigned here; it is set only inside the first Try, and that block returns on
        ' failure, so the second Try always runs with a live transaction.
        Dim txn As OleDbTransaction
        ' Opening the connection and starting the transaction are kept apart from the schema work
        ' so that a failure here needs no rollback, only a close.
        Try
            cnn.Open()
            txn = cnn.BeginTransaction
        Catch ex As Exception
            ' Reports the failure before the connection is closed; at this point nothing has been
            ' changed in the file.
            ProcessError(ex, Name, "UpdateDB_5_0_0_0")
            ' If Open succeeded but BeginTransaction threw, the connection is still open and must
            ' be closed here, because this Try has no Finally.
            If cnn.State <> ConnectionState.Closed Then cnn.Close()
            Return False
        End Try
        ' Every command below is built with both cnn and txn. With OleDb, a command on a
        ' connection that has a pending local transaction must carry that transaction, or
        ' ExecuteNonQuery throws.
        Try
            Dim strSQL As String
            ' Holds the names of the saved queries from the previous schema that the v_ queries
            ' below replace; slots 0 to 22 are filled and read.
            Dim varSQLQueries(23) As String
            varSQLQueries(0) = "qryBlockSummary"
            varSQLQueries(1) = "qryCollectionSummary"
            varSQLQueries(2) = "qryCommonNames"
            varSQLQueries(3) = "qryGenera"
            varSQLQueries(4) = "qryInspectionList"
            varSQLQueries(5) = "qryInspectionListLatestOnly"
            varSQLQueries(6) = "qryInspectionListWithCollections"
            varSQLQueries(7) = "qryInspectionListWithCollectionsLatestOnly"
            varSQLQueries(8) = "qryInspectionsForPlantList"
            varSQLQueries(9) = "qryInspectionTypes"
            varSQLQueries(10) = "qryLatestInspectionDateForPlant"
            varSQLQueries(11) = "qryMaxPlantCode"
            varSQLQueries(12) = "qryPicCount"
            varSQLQueries(13) = "qryPlantList"
            varSQLQueries(14) = "qryPlantListWithCollections"
            varSQLQueries(15) = "qryPrimaryPicture"
            varSQLQueries(16) = "qryRiskAcceptability"
            varSQLQueries(17) = "qryRiskAssessment"
            varSQLQueries(18) = "qrySchedule"
            varSQLQueries(19) = "qrySpecies"
            varSQLQueries(20) = "qrySpeciesSummary"
            varSQLQueries(21) = "qryStatusSummary"
            varSQLQueries(22) = "qryZoning"

            ' Drops all 23 old queries in index order with DROP TABLE. If any name is not present
            ' or cannot be dropped, ExecuteNonQuery throws, the Catch rolls the whole upgrade
            ' back, and the file is left unchanged.
            For lngLoop As Integer = 0 To 22
                strSQL = "Drop table " & varSQLQueries(lngLoop) & ";"
                ' A new command object is made for each statement; each one shares cnn and txn, so
                ' all drops commit or roll back together with the rest of the upgrade.
                Dim CmdNewDB As New OleDbCommand(strSQL, cnn, txn)
                CmdNewDB.ExecuteNonQuery()
            Next

            ' COUNTER is Jet's autonumber type, so cz_id is filled in by the database and only
            ' cz_name is supplied on insert.
            strSQL = "CREATE TABLE tblClimateZone ( "
            strSQL &= "cz_id COUNTER Primary Key, "
            strSQL &= "cz_name Text (50)) "
            Dim CmdNewDB12 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB12.ExecuteNonQuery()

            ' On the newly created table the counter assigns ids in insert order starting at 1, so
            ' the three zones get ids 1, 2 and 3 in the order written here. Lists shown to the
            ' user come from v_List_ClimateZone, which sorts by name rather than by id.
            strSQL = "INSERT INTO tblClimateZone (cz_name) VALUES ('G1 Low latitude') "
            Dim CmdNewDB5 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB5.ExecuteNonQuery()
            strSQL = "INSERT INTO tblClimateZone (cz_name) VALUES ('G11 Mid latitude') "
            Dim CmdNewDB6 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB6.ExecuteNonQuery()
            strSQL = "INSERT INTO tblClimateZone (cz_name) VALUES ('G111 High latitude') "
            Dim CmdNewDB7 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB7.ExecuteNonQuery()

            ' Same layout as tblClimateZone: an autonumber key and a 50-character name, referenced
            ' later from tblPlants.pl_SoilTypeID.
            strSQL = "CREATE TABLE tblSoilType ( "
            strSQL &= "so_id COUNTER Primary Key, "
            strSQL &= "so_name Text (50)) "
            Dim CmdNewDB14 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB14.ExecuteNonQuery()

            ' Six soil types are inserted in alphabetical order, so on the new table Chalk gets
            ' so_id 1 and Silt gets so_id 6.
            strSQL = "INSERT INTO tblSoilType (so_name) VALUES ('Chalk') "
            Dim CmdNewDB1 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB1.ExecuteNonQuery()
            strSQL = "INSERT INTO tblSoilType (so_name) VALUES ('Clay') "
            Dim CmdNewDB2 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB2.ExecuteNonQuery()
            strSQL = "INSERT INTO tblSoilType (so_name) VALUES ('Loam') "
            Dim CmdNewDB3 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB3.ExecuteNonQuery()
            strSQL = "INSERT INTO tblSoilType (so_name) VALUES ('Peat') "
            Dim CmdNewDB4 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB4.ExecuteNonQuery()
            strSQL = "INSERT INTO tblSoilType (so_name) VALUES ('Sand') "
            Dim CmdNewDB70 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB70.ExecuteNonQuery()
            strSQL = "INSERT INTO tblSoilType (so_name) VALUES ('Silt') "
            Dim CmdNewDB71 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB71.ExecuteNonQuery()

            ' Third lookup table with the same autonumber-plus-name layout, referenced from
            ' tblPlants.pl_VegetationRegionID.
            strSQL = "CREATE TABLE tblVegetationRegion ( "
            strSQL &= "vr_id COUNTER Primary Key, "
            strSQL &= "vr_name Text (50)) "
            Dim CmdNewDB13 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB13.ExecuteNonQuery()

            ' Four regions are inserted; unlike the soil types they are not in alphabetical order,
            ' so their ids (Forest 1 through Desert 4) do not match the name order that
            ' v_List_VegetationRegion returns.
            strSQL = "INSERT INTO tblVegetationRegion (vr_name) VALUES ('Forest') "
            Dim CmdNewDB8 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB8.ExecuteNonQuery()
            strSQL = "INSERT INTO tblVegetationRegion (vr_name) VALUES ('Grassland') "
            Dim CmdNewDB9 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB9.ExecuteNonQuery()
            strSQL = "INSERT INTO tblVegetationRegion (vr_name) VALUES ('Tundra') "
            Dim CmdNewDB10 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB10.ExecuteNonQuery()
            strSQL = "INSERT INTO tblVegetationRegion (vr_name) VALUES ('Desert') "
            Dim CmdNewDB11 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB11.ExecuteNonQuery()

            ' Changes the declared width of the existing block code column to 16 characters; the
            ' block code feeds every Plant_Ref string built below.
            strSQL = "ALTER TABLE tblBlocks ALTER COLUMN bl_code Text(16) "
            Dim CmdNewDB15 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB15.ExecuteNonQuery()

            ' Resizes the collection name column to 100 characters in place; its data and key stay
            ' the same.
            strSQL = "ALTER TABLE tblCollections ALTER COLUMN cl_name Text(100) "
            Dim CmdNewDB21 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB21.ExecuteNonQuery()

            ' Adds six columns to tblPlants. On rows that already exist they start out Null, which
            ' is why the plant views below reach the lookup tables through outer joins rather than
            ' inner joins.
            strSQL = "ALTER TABLE tblPlants ADD COLUMN pl_WhereCollected Text(100)"
            Dim CmdNewDB16 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB16.ExecuteNonQuery()
            strSQL = "ALTER TABLE tblPlants ADD COLUMN pl_AltitudeFound Text(50)"
            Dim CmdNewDB17 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB17.ExecuteNonQuery()
            strSQL = "ALTER TABLE tblPlants ADD COLUMN pl_EnvironmentNotes Memo"
            Dim CmdNewDB18 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB18.ExecuteNonQuery()
            ' Jet's Integer in DDL is a long integer, the same size as the COUNTER keys these
            ' columns point at (cz_id, vr_id, so_id). No foreign-key constraint is declared, so
            ' the link exists only through the joins in the views.
            strSQL = "ALTER TABLE tblPlants ADD COLUMN pl_ClimateZoneID Integer"
            Dim CmdNewDB19 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB19.ExecuteNonQuery()
            strSQL = "ALTER TABLE tblPlants ADD COLUMN pl_VegetationRegionID Integer"
            Dim CmdNewDB22 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB22.ExecuteNonQuery()
            strSQL = "ALTER TABLE tblPlants ADD COLUMN pl_SoilTypeID Integer"
            Dim CmdNewDB20 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB20.ExecuteNonQuery()

            ' In Jet, CREATE PROCEDURE with a single SELECT saves a named query that later SQL can
            ' use like a table. This one lists each distinct block id that at least one plant
            ' uses.
            strSQL = "CREATE PROCEDURE v_Utility_BlocksInUse AS "
            strSQL &= "SELECT DISTINCT tblPlants.pl_BlockID FROM tblPlants; "
            Dim CmdNewDB23 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB23.ExecuteNonQuery()

            ' Gives one row per plant with the greatest inspection date. Several views join back
            ' to tblInspections on both plant id and this date to keep only each plant's latest
            ' inspection.
            strSQL = "CREATE PROCEDURE v_Utility_LatestInspectionDateForPlant AS "
            strSQL &= "SELECT in_PlantID, MAX(in_Date) AS LatestInspectionDate FROM tblInspections GROUP BY in_PlantID; "
            Dim CmdNewDB28 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB28.ExecuteNonQuery()

            ' Counts picture rows per plant. Plants with no pictures have no row here, so the
            ' outer joins that use this view give PicCount Null for them, not 0.
            strSQL = "CREATE PROCEDURE v_Utility_PicCount AS "
            strSQL &= "SELECT tblPictures.pi_plant_id, Count(tblPictures.pi_id) AS PicCount FROM tblPictures GROUP BY tblPictures.pi_plant_id; "
            Dim CmdNewDB24 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB24.ExecuteNonQuery()

            ' Returns the caption and image of pictures flagged primary. If a plant has more than
            ' one primary picture, each one appears, and each produces a separate row in the plant
            ' views that join this query.
            strSQL = "CREATE PROCEDURE v_Utility_PrimaryPicture AS "
            strSQL &= "SELECT tblPictures.pi_plant_id, tblPictures.pi_caption, tblPictures.pi_picture "
            strSQL &= "FROM tblPictures WHERE (((tblPictures.pi_primary)=True)); "
            Dim CmdNewDB25 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB25.ExecuteNonQuery()

            ' Lists inspections that have at least one required-work row with iw_allocated False.
            ' An inspection with three such rows appears three times.
            strSQL = "CREATE PROCEDURE v_Utility_WorkUnallocated AS "
            strSQL &= "SELECT tblInspections.in_ID, tblInspections.in_Date, tblInspectionRequiredWork.iw_allocated FROM tblInspections "
            strSQL &= "INNER JOIN tblInspectionRequiredWork ON tblInspections.in_ID = tblInspectionRequiredWork.iw_InspectionID "
            strSQL &= "WHERE (((tblInspectionRequiredWork.iw_allocated)=False)); "
            Dim CmdNewDB26 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB26.ExecuteNonQuery()

            ' One row per inspection that falls on its plant's latest inspection date. If two
            ' inspections of the same plant share that date, both pass the join, so the plant gets
            ' two rows.
            strSQL = "CREATE PROCEDURE v_List_InspectionsForPlant AS "
            ' Inside a VB string literal, "" stands for one quote character, so the SQL reads
            ' IIf([in_Dead],"Dead","") and the column holds either Dead or an empty string. The
            ' summary views test dead="" against this column.
            strSQL &= "SELECT tblInspections.in_PlantID, tblInspections.in_Date, IIf([tblInspections].[in_Dead],""Dead"","""") AS dead, "
            strSQL &= "IIf([tblInspections].[in_Label],""Labelled"","""") AS label, tblAgeClass.ac_Name, tblCondition.co_Name, "
            strSQL &= "tblInspections.in_LifeExpectancy, tblInspections.in_AgeClassID, tblInspections.in_ConditionID, tblTimeframe.tf_Description, "
            strSQL &= "tblInspections.in_Height, tblInspections.in_Girth, tblInspections.in_HasRequiredWork, IIf([tblInspections].[in_HasRequiredWork],""Yes"","""") AS RW, "
            strSQL &= "tblInspections.in_Category, tblInspections.in_Diameter, IIf([tblInspections].[in_MultiStemmed],""M/S"","""") AS MultiStemmed, "
            strSQL &= "tblInspections.in_HeightOfCrownClearance, tblInspections.in_CrownSpreadNorth, tblInspections.in_CrownSpreadEast, tblInspections.in_CrownSpreadSouth, "
            strSQL &= "tblInspections.in_CrownSpreadWest, tblInspections.in_Notes, tblInspections.in_ID, tblCondition.co_DisplayOrder, "
            strSQL &= "tblAgeClass.ac_DisplayOrder, tblTimeframe.tf_DisplayOrder, "
            ' Builds display text only when a lookup row matched, e.g. it_code 2 with description
            ' Visual gives "2 - Visual". With no inspection type, the left join leaves it_code
            ' Null and the column is an empty string instead of Null.
            strSQL &= "IIf([it_code] Is Null,'',CStr([it_code])+' - '+[it_description]) AS InspectionType, "
            strSQL &= "IIf([ra_code] Is Null,'',[ra_code]+' - '+[ra_description]) AS RiskAcceptability, "
            strSQL &= "IIf([zo_code] Is Null,'',CStr([zo_code])+' - '+[zo_description]) AS Zoning, "
            ' The nested RIGHT JOINs keep every latest inspection even when its condition, age
            ' class or timeframe id matches nothing; those lookup columns are then Null. The
            ' trailing LEFT JOINs do the same for zoning, risk acceptability and inspection type.
            strSQL &= "tblInspections.in_LastRiskInspection, tblInspections.in_RiskInspectedBy FROM (((tblCondition RIGHT JOIN (tblAgeClass RIGHT JOIN "
            strSQL &= "(tblTimeframe RIGHT JOIN (v_Utility_LatestInspectionDateForPlant "
            strSQL &= "INNER JOIN tblInspections ON (v_Utility_LatestInspectionDateForPlant.in_PlantID = tblInspections.in_PlantID) "
            strSQL &= "AND (v_Utility_LatestInspectionDateForPlant.LatestInspectionDate = tblInspections.in_Date)) "
            strSQL &= "ON tblTimeframe.tf_ID = tblInspections.in_TimeframeID) ON tblAgeClass.ac_id = tblInspections.in_AgeClassID) "
            strSQL &= "ON tblCondition.co_id = tblInspections.in_ConditionID) LEFT JOIN tblZoning ON tblInspections.in_ZoningID = tblZoning.zo_id) "
            strSQL &= "LEFT JOIN tblRiskAcceptability ON tblInspections.in_RiskAcceptabilityID = tblRiskAcceptability.ra_id) "
            strSQL &= "LEFT JOIN tblInspectionType ON tblInspections.in_InspectionTypeID = tblInspectionType.it_id; "
            Dim CmdNewDB27 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB27.ExecuteNonQuery()

            ' Lists every inspection, not just the latest, together with its plant, block, genus
            ' and family details. Later views filter this one down to the latest inspections or
            ' expand it by collection.
            strSQL = "CREATE PROCEDURE v_List_Inspection AS "
            strSQL &= "SELECT tblInspections.in_ID, tblInspections.in_PlantID, tblBlocks.bl_Code, tblBlocks.bl_Name, tblFamily.fa_Name, tblGenera.ge_GenusName, tblPlants.pl_Species, "
            strSQL &= "tblPlants.pl_SubSpecies, tblPlants.pl_Cultivar, tblPlants.pl_CommonName, tblInspections.in_Date, IIf([tblInspections].[in_Dead],""Dead"","""") AS dead, "
            strSQL &= "IIf([tblInspections].[in_Label],""Labelled"","""") AS label, tblAgeClass.ac_Name, tblCondition.co_Name, tblInspections.in_LifeExpectancy, tblInspections.in_Height, tblInspections.in_Girth, "
            strSQL &= "tblInspections.in_Diameter, IIf([tblInspections].[in_MultiStemmed],""M/S"","""") AS MultiStemmed, tblInspections.in_CrownSpreadNorth, tblInspections.in_CrownSpreadEast, tblInspections.in_CrownSpreadWest, "
            strSQL &= "tblInspections.in_CrownSpreadSouth, tblTimeframe.tf_Description, Trim(tblGenera.ge_GenusName+"" ""+tblPlants.pl_Species+"" ""+tblPlants.pl_Subspecies+IIf(tblPlants.pl_Cultivar="""","""","" '""+tblPlants.pl_Cultivar+""'"")) AS BotanicalName, "
            ' Readable plant reference: block code, " - ", plant code, and "/" plus the sub-code
            ' when there is one. Block A, code 7: "A - 7"; with sub-code b: "A - 7/b".
            strSQL &= "IIf(tblPlants.pl_PlantSubCode="""",tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode),tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode)+""/""+tblPlants.pl_PlantSubCode) AS Plant_Ref, "
            ' VARZEROES is not a column, so Jet treats it as a parameter the caller supplies.
            ' String(VARZEROES,"0") builds a format mask; with VARZEROES 4, code 7 becomes "A -
            ' 0007", so text sorting matches numeric order: "A - 0010" sorts after "A - 0007",
            ' whereas "A - 10" would sort before "A - 7".
            strSQL &= "IIf(tblPlants.pl_PlantSubCode="""",tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode,String(VARZEROES,""0"")),tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode,String(VARZEROES,""0""))+""/""+tblPlants.pl_PlantSubCode) AS Plant_Ref_Sorted, "
            strSQL &= "tblPlants.pl_BlockID, tblPlants.pl_GenusID, tblGenera.ge_FamilyID, tblInspections.in_AgeClassID, tblInspections.in_ConditionID, tblPlants.pl_PlantCode, tblPlants.pl_PlantSubCode, "
            ' A constant 0 collection id gives this view the same pc_CollectionID column as the
            ' collection-based variant, so callers can read either result set the same way.
            strSQL &= "tblInspections.in_TimeframeID, 0 AS pc_CollectionID, tblInspections.in_HasRequiredWork, IIf([tblInspections].[in_HasRequiredWork],""Yes"","""") AS RW, "
            strSQL &= "tblInspections.in_HeightOfCrownClearance, tblInspections.in_Category, "
            strSQL &= "tblPlants.pl_GPS, tblCondition.co_DisplayOrder, tblAgeClass.ac_DisplayOrder, tblTimeframe.tf_DisplayOrder, "
            strSQL &= "tblInspections.in_ZoningID, tblInspections.in_InspectionTypeID, tblInspections.in_RiskAcceptabilityID, tblInspections.in_LastRiskInspection, "
            ' The separator here is ' -  ' with two spaces, so type 2 Visual shows as "2 -
            ' Visual" here but as "2 - Visual" in v_List_InspectionsForPlant and the combo views.
            strSQL &= "IIf([it_code] Is Null,'',CStr([it_code])+' -  '+[it_description]) AS InspectionType, "
            strSQL &= "IIf([ra_code] Is Null,'',[ra_code]+' -  '+[ra_description]) AS RiskAcceptability, "
            strSQL &= "IIf([zo_code] Is Null,'',CStr([zo_code])+' -  '+[zo_description]) AS Zoning, "
            strSQL &= "tblInspections.in_RiskInspectedBy, tblInspections.in_Notes FROM "
            ' tblBlocks and tblInspections are joined with INNER joins, so an inspection appears
            ' only if its plant has a matching block. Family, genus and the lookup tables are
            ' outer-joined and may be Null.
            strSQL &= "tblFamily RIGHT JOIN (tblBlocks INNER JOIN ((((tblCondition RIGHT JOIN (tblAgeClass RIGHT JOIN (tblTimeframe RIGHT JOIN ((tblGenera "
            strSQL &= "RIGHT JOIN tblPlants ON tblGenera.ge_ID = tblPlants.pl_GenusID) INNER JOIN tblInspections ON tblPlants.pl_ID = "
            strSQL &= "tblInspections.in_PlantID) ON tblTimeframe.tf_ID = tblInspections.in_TimeframeID) ON tblAgeClass.ac_ID = "
            strSQL &= "tblInspections.in_AgeClassID) ON tblCondition.co_ID = tblInspections.in_ConditionID) LEFT JOIN tblInspectionType "
            strSQL &= "ON tblInspections.in_InspectionTypeID = tblInspectionType.it_id) LEFT JOIN tblRiskAcceptability "
            strSQL &= "ON tblInspections.in_RiskAcceptabilityID = tblRiskAcceptability.ra_id) LEFT JOIN tblZoning "
            strSQL &= "ON tblInspections.in_ZoningID = tblZoning.zo_id) ON tblBlocks.bl_ID = tblPlants.pl_BlockID) ON tblFamily.fa_ID = tblGenera.ge_FamilyID; "
            Dim CmdNewDB37 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB37.ExecuteNonQuery()

            ' Keeps rows of v_List_Inspection whose date equals the plant's latest inspection
            ' date. It selects from the two views created above, which appear earlier in this
            ' method; the creation order throughout keeps each base query ahead of the queries
            ' built on it.
            strSQL = "CREATE PROCEDURE v_List_InspectionLatestOnly AS "
            strSQL &= "SELECT v_List_Inspection.* "
            strSQL &= "FROM v_List_Inspection INNER JOIN v_Utility_LatestInspectionDateForPlant "
            strSQL &= "ON (v_List_Inspection.in_PlantID = v_Utility_LatestInspectionDateForPlant.in_PlantID) AND (v_List_Inspection.in_Date = v_Utility_LatestInspectionDateForPlant.LatestInspectionDate); "
            Dim CmdNewDB38 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB38.ExecuteNonQuery()

            ' Joins v_List_Inspection to plant-collection memberships, so an inspection of a plant
            ' in two collections yields two rows, each with its own pc_CollectionID. Plants in no
            ' collection are left out.
            strSQL = "CREATE PROCEDURE v_List_InspectionWithCollections AS "
            strSQL &= "SELECT tblPlantCollections.pc_CollectionID, v_List_Inspection.in_ID, v_List_Inspection.in_PlantID, v_List_Inspection.bl_Code, v_List_Inspection.bl_Name, "
            strSQL &= "v_List_Inspection.fa_Name, v_List_Inspection.ge_GenusName, v_List_Inspection.pl_Species, v_List_Inspection.pl_SubSpecies, "
            strSQL &= "v_List_Inspection.pl_Cultivar, v_List_Inspection.pl_CommonName, v_List_Inspection.in_Date, v_List_Inspection.dead, "
            strSQL &= "v_List_Inspection.label, v_List_Inspection.ac_Name, v_List_Inspection.co_Name, v_List_Inspection.in_LifeExpectancy, "
            strSQL &= "v_List_Inspection.in_Height, v_List_Inspection.in_Girth, v_List_Inspection.in_Diameter, v_List_Inspection.MultiStemmed, "
            strSQL &= "v_List_Inspection.in_CrownSpreadNorth, v_List_Inspection.in_CrownSpreadEast, v_List_Inspection.in_CrownSpreadWest, "
            strSQL &= "v_List_Inspection.in_CrownSpreadSouth, v_List_Inspection.tf_Description, v_List_Inspection.BotanicalName, "
            strSQL &= "v_List_Inspection.Plant_Ref, v_List_Inspection.Plant_Ref_Sorted, v_List_Inspection.pl_BlockID, v_List_Inspection.pl_GenusID, "
            strSQL &= "v_List_Inspection.ge_FamilyID, v_List_Inspection.in_AgeClassID, v_List_Inspection.in_ConditionID, v_List_Inspection.pl_PlantCode, "
            strSQL &= "v_List_Inspection.pl_PlantSubCode, v_List_Inspection.in_TimeframeID, v_List_Inspection.in_HasRequiredWork, v_List_Inspection.RW, "
            strSQL &= "v_List_Inspection.in_HeightOfCrownClearance, v_List_Inspection.in_Category, v_List_Inspection.pl_GPS, v_List_Inspection.co_DisplayOrder, "
            strSQL &= "v_List_Inspection.ac_DisplayOrder, v_List_Inspection.tf_DisplayOrder, v_List_Inspection.in_LastRiskInspection, "
            strSQL &= "v_List_Inspection.InspectionType, v_List_Inspection.RiskAcceptability, v_List_Inspection.Zoning, v_List_Inspection.in_InspectionTypeID, "
            strSQL &= "v_List_Inspection.in_RiskAcceptabilityID, v_List_Inspection.in_ZoningID, v_List_Inspection.in_RiskInspectedBy "
            strSQL &= "FROM v_List_Inspection INNER JOIN tblPlantCollections ON v_List_Inspection.in_PlantID = tblPlantCollections.pc_PlantID "
            ' Sorting on Plant_Ref_Sorted orders rows by block code, then by the zero-padded plant
            ' code; the padding width is set by the VARZEROES value given at run time.
            strSQL &= "ORDER BY v_List_Inspection.Plant_Ref_Sorted; "
            Dim CmdNewDB29 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB29.ExecuteNonQuery()

            ' Applies the same latest-date filter as v_List_InspectionLatestOnly, but to the
            ' collection-expanded list, so membership duplicates remain, one per collection.
            strSQL = "CREATE PROCEDURE v_List_InspectionWithCollectionsLatestOnly AS "
            strSQL &= "SELECT v_List_InspectionWithCollections.* "
            strSQL &= "FROM v_List_InspectionWithCollections INNER JOIN v_Utility_LatestInspectionDateForPlant "
            strSQL &= "ON (v_List_InspectionWithCollections.in_PlantID = v_Utility_LatestInspectionDateForPlant.in_PlantID) AND (v_List_InspectionWithCollections.in_Date = v_Utility_LatestInspectionDateForPlant.LatestInspectionDate); "
            Dim CmdNewDB30 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB30.ExecuteNonQuery()

            ' Restricts latest inspections to those with a last-risk-inspection value, and carries
            ' only the plant reference, risk, zoning and type columns.
            strSQL = "CREATE PROCEDURE v_List_RiskAssessment AS "
            strSQL &= "SELECT v_List_InspectionLatestOnly.in_ID, v_List_InspectionLatestOnly.in_PlantID, v_List_InspectionLatestOnly.bl_Code, v_List_InspectionLatestOnly.bl_Name, "
            strSQL &= "v_List_InspectionLatestOnly.BotanicalName, v_List_InspectionLatestOnly.Plant_Ref, v_List_InspectionLatestOnly.Plant_Ref_Sorted, v_List_InspectionLatestOnly.in_ZoningID, "
            strSQL &= "v_List_InspectionLatestOnly.in_InspectionTypeID, v_List_InspectionLatestOnly.in_RiskAcceptabilityID, v_List_InspectionLatestOnly.in_LastRiskInspection, v_List_InspectionLatestOnly.InspectionType, "
            strSQL &= "v_List_InspectionLatestOnly.RiskAcceptability, v_List_InspectionLatestOnly.Zoning, v_List_InspectionLatestOnly.in_RiskInspectedBy, v_List_InspectionLatestOnly.pl_PlantCode, "
            strSQL &= "v_List_InspectionLatestOnly.pl_PlantSubCode, v_List_InspectionLatestOnly.pl_BlockID, v_List_InspectionLatestOnly.pl_GPS "
            strSQL &= "FROM v_List_InspectionLatestOnly WHERE (((v_List_InspectionLatestOnly.in_LastRiskInspection) Is Not Null)); "
            Dim CmdNewDB33 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB33.ExecuteNonQuery()

            ' Returns every required-work item with Selected set to 1 if it is linked to
            ' inspection INSPID and 0 if not. The second branch excludes the linked ids, so each
            ' item appears once. Example: with items A, B, C and only B linked, the result is A 0,
            ' B 1, C 0, ordered by the RW text.
            strSQL = "CREATE PROCEDURE v_List_RWForInspection AS "
            strSQL &= "SELECT 1 AS Selected, tblRequiredWork.rw_code+' - '+tblRequiredWork.rw_Description as RW, tblRequiredWork.rw_ID "
            strSQL &= "FROM tblRequiredWork LEFT JOIN tblInspectionRequiredWork ON tblRequiredWork.rw_ID = tblInspectionRequiredWork.iw_RequiredWorkID  "
            ' INSPID is not a column name, so Jet prompts for it as a parameter. The same name is
            ' used in both branches, so a single value serves both.
            strSQL &= "WHERE tblInspectionRequiredWork.iw_InspectionID=INSPID "
            strSQL &= "UNION SELECT distinct 0 as Selected,  tblRequiredWork.rw_code+' - '+tblRequiredWork.rw_Description as RW, tblRequiredWork.rw_ID  "
            strSQL &= "FROM tblRequiredWork  where rw_ID not in ( "
            strSQL &= "SELECT tblRequiredWork.rw_ID  "
            strSQL &= "FROM tblRequiredWork LEFT JOIN tblInspectionRequiredWork ON tblRequiredWork.rw_ID = tblInspectionRequiredWork.iw_RequiredWorkID  "
            strSQL &= "WHERE tblInspectionRequiredWork.iw_InspectionID=INSPID) ORDER BY RW; "
            Dim CmdNewDB42 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB42.ExecuteNonQuery()

            ' Builds the same two plant-reference forms as v_List_Inspection, but from the block
            ' code and plant codes stored on the schedule row itself. The LEFT JOIN keeps schedule
            ' rows that have no staff member assigned, with st_name Null.
            strSQL = "CREATE PROCEDURE v_List_Schedule AS "
            strSQL &= "SELECT tblStaff.st_name, tblWorkSchedule.ws_staff_id, IIf(tblWorkSchedule.ws_PlantSubCode="""",tblWorkSchedule.ws_BlockCode+"" - ""+Format(tblWorkSchedule.ws_PlantCode),tblWorkSchedule.ws_BlockCode+"" - ""+Format(tblWorkSchedule.ws_PlantCode)+""/""+tblWorkSchedule.ws_PlantSubCode) AS ws_plant, "
            strSQL &= "tblWorkSchedule.ws_botanical_name, tblWorkSchedule.ws_codes, tblWorkSchedule.ws_text, tblWorkSchedule.ws_date_allocated, "
            strSQL &= "tblWorkSchedule.ws_date_complete, tblWorkSchedule.ws_GPS, IIf(tblWorkSchedule.ws_PlantSubCode="""",tblWorkSchedule.ws_BlockCode+"" - ""+Format(tblWorkSchedule.ws_PlantCode,String(VARZEROES,""0"")),tblWorkSchedule.ws_BlockCode+"" - ""+Format(tblWorkSchedule.ws_PlantCode,String(VARZEROES,""0""))+""/""+tblWorkSchedule.ws_PlantSubCode) AS ws_plant_ref_sorted, "
            strSQL &= "tblWorkSchedule.ws_BlockID, tblWorkSchedule.ws_PlantCode, tblWorkSchedule.ws_PlantSubCode, tblWorkSchedule.ws_id, "
            strSQL &= "tblWorkSchedule.ws_plant_id, tblWorkSchedule.ws_CommonName, tblWorkSchedule.ws_BlockCode, tblWorkSchedule.ws_BlockName "
            strSQL &= "FROM tblWorkSchedule LEFT JOIN tblStaff ON tblWorkSchedule.ws_staff_id = tblStaff.st_id ORDER BY tblStaff.st_name, tblWorkSchedule.ws_plant_ref_sorted; "
            Dim CmdNewDB72 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB72.ExecuteNonQuery()

            ' Gives each block as "code - name", e.g. "A - Arboretum North", plus the separate
            ' columns, ordered by code.
            strSQL = "CREATE PROCEDURE v_List_Block AS "
            strSQL &= "SELECT bl_ID, bl_Code + ' - ' + bl_Name AS Block, bl_Code, bl_Name FROM tblBlocks ORDER BY bl_Code; "
            Dim CmdNewDB73 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB73.ExecuteNonQuery()

            ' The INNER JOIN means only blocks that hold at least one plant appear, each with its
            ' plant count; a block with no plants has no row.
            strSQL = "CREATE PROCEDURE v_List_BlocksForDeletion AS "
            strSQL &= "SELECT COUNT(*) AS PlantCount, tblBlocks.bl_ID, tblBlocks.bl_Code, tblBlocks.bl_Name "
            strSQL &= "FROM tblBlocks INNER JOIN tblPlants ON tblBlocks.bl_ID = tblPlants.pl_BlockID "
            strSQL &= "GROUP BY tblBlocks.bl_ID, tblBlocks.bl_Code, tblBlocks.bl_Name ORDER BY tblBlocks.bl_Code; "
            Dim CmdNewDB74 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB74.ExecuteNonQuery()

            ' Lookup lists for the new tables are sorted by name, so their order does not depend
            ' on the ids assigned at insert.
            strSQL = "CREATE PROCEDURE v_List_ClimateZone AS "
            strSQL &= "SELECT tblClimateZone.cz_id, tblClimateZone.cz_name FROM tblClimateZone ORDER BY tblClimateZone.cz_name; "
            Dim CmdNewDB75 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB75.ExecuteNonQuery()

            strSQL = "CREATE PROCEDURE v_List_Collections AS "
            strSQL &= "SELECT tblCollections.cl_ID, tblCollections.cl_Name, tblCollections.cl_Description FROM tblCollections ORDER BY tblCollections.cl_Name; "
            Dim CmdNewDB76 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB76.ExecuteNonQuery()

            ' Joins common names to their genus and family. The genus link uses cm_GenusID on
            ' tblCommonNames, while the other columns use the cn_ prefix.
            strSQL = "CREATE PROCEDURE v_List_CommonNames AS "
            strSQL &= "SELECT tblCommonNames.cn_CommonName, tblGenera.ge_GenusName, tblCommonNames.cn_Species, "
            strSQL &= "tblGenera.ge_ID, tblGenera.ge_FamilyID, tblCommonNames.cn_ID, tblFamily.fa_Name "
            strSQL &= "FROM tblFamily INNER JOIN (tblCommonNames INNER JOIN tblGenera ON tblCommonNames.cm_GenusID = tblGenera.ge_ID) "
            strSQL &= "ON tblFamily.fa_ID = tblGenera.ge_FamilyID ORDER BY tblCommonNames.cn_CommonName; "
            Dim CmdNewDB77 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB77.ExecuteNonQuery()

            ' INNER joins mean a genus whose family id matches no family is left out here, and
            ' therefore also from every plant view that outer-joins this one, where its genus and
            ' family columns come back Null.
            strSQL = "CREATE PROCEDURE v_List_Genera AS "
            strSQL &= "SELECT tblGenera.ge_ID, tblGenera.ge_GenusName, tblGenera.ge_FamilyID, tblFamily.fa_Name, tblFamily.fa_Classification FROM tblFamily "
            strSQL &= "INNER JOIN tblGenera ON tblFamily.fa_ID = tblGenera.ge_FamilyID; "
            Dim CmdNewDB78 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB78.ExecuteNonQuery()

            ' Views of the form SELECT table.* return every column and row of one table, so
            ' callers can read and update through a saved query name instead of the table name.
            strSQL = "CREATE PROCEDURE v_List_InspectionType AS "
            strSQL &= "SELECT tblInspectionType.* FROM tblInspectionType; "
            Dim CmdNewDB79 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB79.ExecuteNonQuery()

            strSQL = "CREATE PROCEDURE v_List_RequiredWork AS "
            strSQL &= "SELECT tblRequiredWork.* FROM tblRequiredWork; "
            Dim CmdNewDB40 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB40.ExecuteNonQuery()

            strSQL = "CREATE PROCEDURE v_List_RiskAcceptability AS "
            strSQL &= "SELECT tblRiskAcceptability.* FROM tblRiskAcceptability; "
            Dim CmdNewDB39 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB39.ExecuteNonQuery()

            strSQL = "CREATE PROCEDURE v_List_SoilType AS "
            strSQL &= "SELECT tblSoilType.so_id, tblSoilType.so_name FROM tblSoilType ORDER BY tblSoilType.so_name; "
            Dim CmdNewDB80 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB80.ExecuteNonQuery()

            ' Distinct non-Null source references in sorted order. An empty string is not Null, so
            ' it can still appear as one entry.
            strSQL = "CREATE PROCEDURE v_List_SourceRef AS "
            strSQL &= "SELECT DISTINCT pl_SourceRef FROM tblPlants WHERE pl_sourceref is not null ORDER BY pl_sourceref; "
            Dim CmdNewDB81 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB81.ExecuteNonQuery()

            ' Unlike v_List_SourceRef this has no Null filter, so a Null species appears as one
            ' row of its own.
            strSQL = "CREATE PROCEDURE v_List_Species AS "
            strSQL &= "SELECT DISTINCT pl_Species FROM tblPlants ORDER BY pl_Species; "
            Dim CmdNewDB82 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB82.ExecuteNonQuery()

            strSQL = "CREATE PROCEDURE v_List_Staff AS "
            strSQL &= "SELECT tblStaff.* FROM tblStaff; "
            Dim CmdNewDB83 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB83.ExecuteNonQuery()

            ' Reads the work-report columns held in tblTempWR, sorted by the stored
            ' Plant_Ref_Sorted text.
            strSQL = "CREATE PROCEDURE v_List_TempWR AS "
            strSQL &= "SELECT Plant_Ref, BotanicalName, rw_Codes, rw_Descriptions, tf_Description, in_Date, pl_GPS, in_ID, tf_DisplayOrder, Plant_Ref_Sorted, "
            strSQL &= "pl_BlockID, pl_PlantCode, pl_PlantSubCode, pl_ID, CommonName, BlockName, BlockCode FROM tblTempWR ORDER BY Plant_Ref_Sorted; "
            Dim CmdNewDB84 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB84.ExecuteNonQuery()

            strSQL = "CREATE PROCEDURE v_List_VegetationRegion AS "
            strSQL &= "SELECT tblVegetationRegion.vr_id, tblVegetationRegion.vr_name FROM tblVegetationRegion ORDER BY tblVegetationRegion.vr_name; "
            Dim CmdNewDB85 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB85.ExecuteNonQuery()

            strSQL = "CREATE PROCEDURE v_List_Zoning AS "
            strSQL &= "SELECT tblZoning.* FROM tblZoning; "
            Dim CmdNewDB86 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB86.ExecuteNonQuery()

            'v_List_Plant
            strSQL = "CREATE PROCEDURE v_List_Plant AS "
            ' In Jet SQL, + propagates Null, so a Null species or subspecies makes BotanicalName
            ' Null, whereas an empty string does not. Genus Quercus, species robur, empty
            ' subspecies and cultivar gives "Quercus robur " and Trim returns "Quercus robur".
            strSQL &= "SELECT tblBlocks.bl_Code, tblBlocks.bl_Name, 0 AS pc_CollectionID, Trim(tblGenera.ge_GenusName+"" ""+tblPlants.pl_Species+"" ""+tblPlants.pl_Subspecies+IIf(tblPlants.pl_Cultivar="""","""","" '""+tblPlants.pl_Cultivar+""'"")) AS BotanicalName, "
            strSQL &= "IIf(tblPlants.pl_PlantSubCode="""",tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode),tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode)+""/""+tblPlants.pl_PlantSubCode) AS Plant_Ref, "
            strSQL &= "IIf(tblPlants.pl_PlantSubCode="""",tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode,String(VARZEROES,""0"")),tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode,String(VARZEROES,""0""))+""/""+tblPlants.pl_PlantSubCode) AS Plant_Ref_Sorted, "
            strSQL &= "v_List_Genera.ge_GenusName, v_List_Genera.fa_Name, v_List_Genera.ge_FamilyID, v_List_Genera.fa_Classification, v_Utility_PrimaryPicture.pi_picture, v_Utility_PrimaryPicture.pi_caption, "
            strSQL &= "v_Utility_PicCount.PicCount, tblPlants.pl_ID, tblPlants.pl_BlockID, tblPlants.pl_PlantCode, tblPlants.pl_PlantSubCode, tblPlants.pl_Species, tblPlants.pl_SubSpecies, "
            strSQL &= "tblPlants.pl_Cultivar, tblPlants.pl_CountryOfOrigin, tblPlants.pl_GPS, tblPlants.pl_GenusID, tblPlants.pl_AccessionRef, tblPlants.pl_Authority, tblPlants.pl_SourceRef, tblPlants.pl_BGIAccessionNumber, "
            strSQL &= "tblPlants.pl_CommonName, tblPlants.pl_PlantStatusID, tblPlants.pl_WhereCollected, tblPlants.pl_AltitudeFound, v_List_InspectionsForPlant.in_Date, v_List_InspectionsForPlant.dead, v_List_InspectionsForPlant.label, v_List_InspectionsForPlant.ac_Name, "
            strSQL &= "v_List_InspectionsForPlant.co_Name, v_List_InspectionsForPlant.in_LifeExpectancy, v_List_InspectionsForPlant.in_AgeClassID, v_List_InspectionsForPlant.in_ConditionID, v_List_InspectionsForPlant.tf_Description, "
            strSQL &= "v_List_InspectionsForPlant.in_Height, v_List_InspectionsForPlant.in_Girth, v_List_InspectionsForPlant.in_HasRequiredWork, v_List_InspectionsForPlant.RW, "
            strSQL &= "v_List_InspectionsForPlant.in_Category, v_List_InspectionsForPlant.in_Diameter, v_List_InspectionsForPlant.MultiStemmed, v_List_InspectionsForPlant.in_HeightOfCrownClearance, v_List_InspectionsForPlant.in_CrownSpreadSouth, "
            strSQL &= "v_List_InspectionsForPlant.in_CrownSpreadWest, v_List_InspectionsForPlant.in_ID, v_List_InspectionsForPlant.co_DisplayOrder, v_List_InspectionsForPlant.ac_DisplayOrder, v_List_InspectionsForPlant.tf_DisplayOrder, v_List_InspectionsForPlant.InspectionType, "
            strSQL &= "v_List_InspectionsForPlant.RiskAcceptability, v_List_InspectionsForPlant.Zoning, v_List_InspectionsForPlant.in_LastRiskInspection, v_List_InspectionsForPlant.in_RiskInspectedBy, "
            strSQL &= "tblPlantStatus.ps_Description, tblPlants.pl_ClimateZoneID, tblClimateZone.cz_name, tblVegetationRegion.vr_name, tblSoilType.so_name, tblPlants.pl_VegetationRegionID, tblPlants.pl_SoilTypeID, v_List_InspectionsForPlant.in_CrownSpreadNorth, v_List_InspectionsForPlant.in_CrownSpreadEast "
            ' Block is an INNER join, so every plant must have a block. Status, climate zone,
            ' vegetation region, soil type, genus and pictures are outer joins, so the six newly
            ' added columns, which are Null on existing rows, do not drop any plant.
            strSQL &= "FROM tblBlocks INNER JOIN ((tblVegetationRegion RIGHT JOIN (tblClimateZone RIGHT JOIN ((((tblPlantStatus RIGHT JOIN (tblPlants LEFT JOIN v_List_InspectionsForPlant ON tblPlants.pl_ID "
            strSQL &= "= v_List_InspectionsForPlant.in_PlantID) ON tblPlantStatus.ps_ID = tblPlants.pl_PlantStatusID) LEFT JOIN v_List_Genera ON tblPlants.pl_GenusID = v_List_Genera.ge_ID) "
            strSQL &= "LEFT JOIN v_Utility_PrimaryPicture ON tblPlants.pl_ID = v_Utility_PrimaryPicture.pi_plant_id) LEFT JOIN v_Utility_PicCount ON tblPlants.pl_ID = "
            strSQL &= "v_Utility_PicCount.pi_plant_id) ON tblClimateZone.cz_id = tblPlants.pl_ClimateZoneID) ON tblVegetationRegion.vr_id = tblPlants.pl_VegetationRegionID) "
            strSQL &= "LEFT JOIN tblSoilType ON tblPlants.pl_SoilTypeID = tblSoilType.so_id) ON tblBlocks.bl_ID = tblPlants.pl_BlockID; "
            Dim CmdNewDB87 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB87.ExecuteNonQuery()

            ' Same sources as v_List_Plant, plus an INNER join to tblPlantCollections, so a plant
            ' appears once per collection it belongs to and not at all if it belongs to none.
            strSQL = "CREATE PROCEDURE v_List_PlantWithCollections AS "
            ' Plant_Ref here is built with Trim and a space before the sub-code, so block A, code
            ' 7, sub-code b gives "A - 7 b" rather than "A - 7/b". Plant_Ref_Sorted uses the same
            ' slash form as the other views.
            strSQL &= "SELECT tblBlocks.bl_Code, tblBlocks.bl_Name, tblPlants.*, v_List_InspectionsForPlant.*, tblPlantCollections.pc_CollectionID, Trim(tblGenera.ge_GenusName+"" ""+tblPlants.pl_Species+"" ""+tblPlants.pl_Subspecies+IIf(tblPlants.pl_Cultivar="""","""","" '""+tblPlants.pl_Cultivar+""'"")) AS BotanicalName, Trim(tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode)+"" ""+tblPlants.pl_PlantSubCode) AS Plant_Ref, "
            strSQL &= "IIf(tblPlants.pl_PlantSubCode="""",tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode,String(VARZEROES,""0"")),tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode,String(VARZEROES,""0""))+""/""+tblPlants.pl_PlantSubCode) AS Plant_Ref_Sorted, tblPlantStatus.ps_Description, v_List_Genera.ge_GenusName, "
            strSQL &= "v_List_Genera.fa_Name, v_List_Genera.ge_FamilyID, v_List_Genera.fa_Classification, v_Utility_PrimaryPicture.pi_picture, v_Utility_PrimaryPicture.pi_caption, v_Utility_PicCount.PicCount, "
            strSQL &= "tblClimateZone.cz_name, tblVegetationRegion.vr_name, tblSoilType.so_name FROM tblSoilType RIGHT JOIN (tblBlocks INNER JOIN (tblVegetationRegion RIGHT JOIN (tblClimateZone RIGHT JOIN (((tblPlantStatus "
            strSQL &= "RIGHT JOIN (((tblPlants LEFT JOIN v_List_InspectionsForPlant ON tblPlants.pl_ID = v_List_InspectionsForPlant.in_PlantID) INNER JOIN tblPlantCollections ON tblPlants.pl_ID = tblPlantCollections.pc_PlantID) "
            strSQL &= "LEFT JOIN v_List_Genera ON tblPlants.pl_GenusID = v_List_Genera.ge_ID) ON tblPlantStatus.ps_ID = tblPlants.pl_PlantStatusID) LEFT JOIN v_Utility_PrimaryPicture ON tblPlants.pl_ID = v_Utility_PrimaryPicture.pi_plant_id) "
            strSQL &= "LEFT JOIN v_Utility_PicCount ON tblPlants.pl_ID = v_Utility_PicCount.pi_plant_id) ON tblClimateZone.cz_id = tblPlants.pl_ClimateZoneID) ON tblVegetationRegion.vr_id = tblPlants.pl_VegetationRegionID) "
            strSQL &= "ON tblBlocks.bl_ID = tblPlants.pl_BlockID) ON tblSoilType.so_id = tblPlants.pl_SoilTypeID; "
            Dim CmdNewDB36 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB36.ExecuteNonQuery()

            ' Same joins as v_List_Plant, with the inspection notes, plant description and plant
            ' notes added to the selected columns.
            strSQL = "CREATE PROCEDURE v_pGIS_Plant AS "
            strSQL &= "SELECT tblBlocks.bl_Code, tblBlocks.bl_Name, 0 AS pc_CollectionID, Trim(tblGenera.ge_GenusName+"" ""+tblPlants.pl_Species+"" ""+tblPlants.pl_Subspecies+IIf(tblPlants.pl_Cultivar="""","""","" '""+tblPlants.pl_Cultivar+""'"")) AS BotanicalName, "
            strSQL &= "IIf(tblPlants.pl_PlantSubCode="""",tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode),tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode)+""/""+tblPlants.pl_PlantSubCode) AS Plant_Ref, "
            strSQL &= "IIf(tblPlants.pl_PlantSubCode="""",tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode,String(VARZEROES,""0"")),tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode,String(VARZEROES,""0""))+""/""+tblPlants.pl_PlantSubCode) AS Plant_Ref_Sorted, "
            strSQL &= "v_List_Genera.ge_GenusName, v_List_Genera.fa_Name, v_List_Genera.ge_FamilyID, v_List_Genera.fa_Classification, v_Utility_PrimaryPicture.pi_picture, v_Utility_PrimaryPicture.pi_caption, "
            strSQL &= "v_Utility_PicCount.PicCount, tblPlants.pl_ID, tblPlants.pl_BlockID, tblPlants.pl_PlantCode, tblPlants.pl_PlantSubCode, tblPlants.pl_Species, tblPlants.pl_SubSpecies, "
            strSQL &= "tblPlants.pl_Cultivar, tblPlants.pl_CountryOfOrigin, tblPlants.pl_GPS, tblPlants.pl_GenusID, tblPlants.pl_AccessionRef, tblPlants.pl_Authority, tblPlants.pl_SourceRef, tblPlants.pl_BGIAccessionNumber, "
            strSQL &= "tblPlants.pl_CommonName, tblPlants.pl_PlantStatusID, tblPlants.pl_WhereCollected, tblPlants.pl_AltitudeFound, v_List_InspectionsForPlant.in_Date, v_List_InspectionsForPlant.dead, v_List_InspectionsForPlant.label, v_List_InspectionsForPlant.ac_Name, "
            strSQL &= "v_List_InspectionsForPlant.co_Name, v_List_InspectionsForPlant.in_LifeExpectancy, v_List_InspectionsForPlant.in_AgeClassID, v_List_InspectionsForPlant.in_ConditionID, v_List_InspectionsForPlant.tf_Description, "
            strSQL &= "v_List_InspectionsForPlant.in_Height, v_List_InspectionsForPlant.in_Girth, v_List_InspectionsForPlant.in_HasRequiredWork, v_List_InspectionsForPlant.RW, "
            strSQL &= "v_List_InspectionsForPlant.in_Category, v_List_InspectionsForPlant.in_Diameter, v_List_InspectionsForPlant.MultiStemmed, v_List_InspectionsForPlant.in_HeightOfCrownClearance, v_List_InspectionsForPlant.in_CrownSpreadSouth, "
            strSQL &= "v_List_InspectionsForPlant.in_CrownSpreadWest, v_List_InspectionsForPlant.in_ID, v_List_InspectionsForPlant.co_DisplayOrder, v_List_InspectionsForPlant.ac_DisplayOrder, v_List_InspectionsForPlant.tf_DisplayOrder, v_List_InspectionsForPlant.InspectionType, "
            strSQL &= "v_List_InspectionsForPlant.RiskAcceptability, v_List_InspectionsForPlant.Zoning, v_List_InspectionsForPlant.in_LastRiskInspection, v_List_InspectionsForPlant.in_RiskInspectedBy, "
            strSQL &= "tblPlantStatus.ps_Description, tblPlants.pl_ClimateZoneID, tblClimateZone.cz_name, tblVegetationRegion.vr_name, tblSoilType.so_name, tblPlants.pl_VegetationRegionID, tblPlants.pl_SoilTypeID, v_List_InspectionsForPlant.in_Notes, "
            strSQL &= "tblPlants.pl_Description, tblPlants.pl_Notes, v_List_InspectionsForPlant.in_CrownSpreadNorth, v_List_InspectionsForPlant.in_CrownSpreadEast "
            strSQL &= "FROM tblBlocks INNER JOIN ((tblVegetationRegion RIGHT JOIN (tblClimateZone RIGHT JOIN ((((tblPlantStatus RIGHT JOIN (tblPlants LEFT JOIN v_List_InspectionsForPlant ON tblPlants.pl_ID "
            strSQL &= "= v_List_InspectionsForPlant.in_PlantID) ON tblPlantStatus.ps_ID = tblPlants.pl_PlantStatusID) LEFT JOIN v_List_Genera ON tblPlants.pl_GenusID = v_List_Genera.ge_ID) "
            strSQL &= "LEFT JOIN v_Utility_PrimaryPicture ON tblPlants.pl_ID = v_Utility_PrimaryPicture.pi_plant_id) LEFT JOIN v_Utility_PicCount ON tblPlants.pl_ID = "
            strSQL &= "v_Utility_PicCount.pi_plant_id) ON tblClimateZone.cz_id = tblPlants.pl_ClimateZoneID) ON tblVegetationRegion.vr_id = tblPlants.pl_VegetationRegionID) "
            strSQL &= "LEFT JOIN tblSoilType ON tblPlants.pl_SoilTypeID = tblSoilType.so_id) ON tblBlocks.bl_ID = tblPlants.pl_BlockID; "
            Dim CmdNewDB88 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB88.ExecuteNonQuery()

            ' The collection-expanded counterpart of v_pGIS_Plant, with one row per
            ' plant-collection membership; its join nesting differs from
            ' v_List_PlantWithCollections, but it uses the same inner and outer joins.
            strSQL = "CREATE PROCEDURE v_pGIS_PlantWithCollections AS "
            strSQL &= "SELECT tblBlocks.bl_Code, tblBlocks.bl_Name, tblPlants.*, v_List_InspectionsForPlant.*, tblPlantCollections.pc_CollectionID, Trim(tblGenera.ge_GenusName+"" ""+tblPlants.pl_Species+"" ""+tblPlants.pl_Subspecies+IIf(tblPlants.pl_Cultivar="""","""","" '""+tblPlants.pl_Cultivar+""'"")) AS BotanicalName, Trim(tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode)+"" ""+tblPlants.pl_PlantSubCode) AS Plant_Ref, "
            strSQL &= "IIf(tblPlants.pl_PlantSubCode="""",tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode,String(VARZEROES,""0"")),tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode,String(VARZEROES,""0""))+""/""+tblPlants.pl_PlantSubCode) AS Plant_Ref_Sorted, tblPlantStatus.ps_Description, "
            strSQL &= "v_List_Genera.ge_GenusName, v_List_Genera.fa_Name, v_List_Genera.ge_FamilyID, v_List_Genera.fa_Classification, v_Utility_PrimaryPicture.pi_picture, v_Utility_PrimaryPicture.pi_caption, "
            strSQL &= "v_Utility_PicCount.PicCount, tblClimateZone.cz_name, tblVegetationRegion.vr_name, tblSoilType.so_name FROM tblBlocks INNER JOIN (tblSoilType RIGHT JOIN (tblVegetationRegion RIGHT JOIN (tblClimateZone RIGHT JOIN (((tblPlantStatus "
            strSQL &= "RIGHT JOIN (((tblPlants LEFT JOIN v_List_InspectionsForPlant ON tblPlants.pl_ID = v_List_InspectionsForPlant.in_PlantID) INNER JOIN tblPlantCollections ON tblPlants.pl_ID = tblPlantCollections.pc_PlantID) "
            strSQL &= "LEFT JOIN v_List_Genera ON tblPlants.pl_GenusID "
            strSQL &= "= v_List_Genera.ge_ID) ON tblPlantStatus.ps_ID = tblPlants.pl_PlantStatusID) LEFT JOIN v_Utility_PrimaryPicture ON tblPlants.pl_ID = v_Utility_PrimaryPicture.pi_plant_id) "
            strSQL &= "LEFT JOIN v_Utility_PicCount ON tblPlants.pl_ID = v_Utility_PicCount.pi_plant_id) ON tblClimateZone.cz_id = tblPlants.pl_ClimateZoneID) ON tblVegetationRegion.vr_id = tblPlants.pl_VegetationRegionID) "
            strSQL &= "ON tblSoilType.so_id = tblPlants.pl_SoilTypeID) ON tblBlocks.bl_ID = tblPlants.pl_BlockID; "
            Dim CmdNewDB89 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB89.ExecuteNonQuery()

            ' Counts plants that already use a given block, plant code and sub-code. A result of 0
            ' means the combination is free; BLOCKID, PLANTCODE and PLANTSUBCODE are parameters.
            strSQL = "CREATE PROCEDURE v_Check_PlantUnique AS "
            strSQL &= "SELECT Count(*) AS cnt FROM tblPlants "
            strSQL &= "WHERE (((tblPlants.[pl_BlockID])=[BLOCKID]) AND ((tblPlants.[pl_PlantCode])=[PLANTCODE]) AND ((tblPlants.[pl_PlantSubCode])=[PLANTSUBCODE])); "
            Dim CmdNewDB90 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB90.ExecuteNonQuery()

            ' Returns the highest plant code in block BLOCKID. For a block with no plants, Max
            ' over no rows gives Null rather than 0.
            strSQL = "CREATE PROCEDURE v_Get_MaxPlantCodeForBlock AS "
            strSQL &= "SELECT max(pl_PlantCode) AS maxPlantCode FROM tblPlants WHERE pl_BlockID = BLOCKID; "
            Dim CmdNewDB91 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB91.ExecuteNonQuery()

            ' Fetches one plant by PLANTID with its status, family and botanical name. RIGHT JOINs
            ' keep the plant row even when its status, genus or family is missing.
            strSQL = "CREATE PROCEDURE v_Get_Plant AS "
            strSQL &= "SELECT tblPlants.*, tblPlantStatus.ps_Description, tblPlantStatus.ps_AllowInspections, tblGenera.ge_FamilyID, tblFamily.fa_Name, "
            strSQL &= "Trim(tblGenera.ge_GenusName+"" ""+tblPlants.pl_Species+"" ""+tblPlants.pl_Subspecies+IIf(tblPlants.pl_Cultivar="""","""","" '""+tblPlants.pl_Cultivar+""'"")) AS BotanicalName "
            strSQL &= "FROM tblFamily RIGHT JOIN (tblGenera RIGHT JOIN (tblPlantStatus RIGHT JOIN tblPlants ON tblPlantStatus.ps_ID = tblPlants.pl_PlantStatusID) "
            strSQL &= "ON tblGenera.ge_ID = tblPlants.pl_GenusID) ON tblFamily.fa_ID = tblGenera.ge_FamilyID WHERE (((tblPlants.pl_ID)=[PLANTID])); "
            Dim CmdNewDB92 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB92.ExecuteNonQuery()

            ' The first branch gives 1 for each collection the plant belongs to; the second lists
            ' every collection with 0. A member collection therefore appears twice, and sorting by
            ' name and then Selected DESC puts its 1 row first. Example: plant in Oaks only gives
            ' Maples 0, Oaks 1, Oaks 0.
            strSQL = "CREATE PROCEDURE v_Get_PlantCollections AS "
            strSQL &= "SELECT 1 AS Selected, tblCollections.cl_Name, tblCollections.cl_ID  "
            strSQL &= "FROM tblCollections LEFT JOIN tblPlantCollections ON tblCollections.cl_ID = tblPlantCollections.pc_CollectionID  "
            strSQL &= "WHERE tblPlantCollections.pc_PlantID = PLANTID  "
            strSQL &= "UNION  "
            strSQL &= "SELECT 0 as Selected,  tblCollections.cl_Name, tblCollections.cl_ID FROM tblCollections  "
            strSQL &= "ORDER BY tblCollections.cl_Name ASC, Selected DESC; "
            Dim CmdNewDB93 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB93.ExecuteNonQuery()

            ' Returns all picture rows for PLANTID, primary or not.
            strSQL = "CREATE PROCEDURE v_Get_PlantPictures AS "
            strSQL &= "SELECT * FROM tblPictures WHERE (((tblPictures.[pi_plant_ID])=[PLANTID])); "
            Dim CmdNewDB94 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB94.ExecuteNonQuery()

            ' Lists plants whose latest inspection has required work not yet allocated. DISTINCT
            ' collapses the rows produced by several unallocated items on one inspection; three
            ' such items still give one row.
            strSQL = "CREATE PROCEDURE v_Get_PlantsForWork AS "
            strSQL &= "SELECT DISTINCT v_List_Plant.Plant_Ref, v_List_Plant.BotanicalName, v_List_Plant.tf_Description, v_List_Plant.in_Date, v_List_Plant.pl_GPS, "
            strSQL &= "v_List_Plant.in_ID, v_List_Plant.tf_DisplayOrder, v_List_Plant.Plant_Ref_Sorted, v_List_Plant.pl_BlockID, v_List_Plant.pl_PlantCode, "
            strSQL &= "v_List_Plant.pl_PlantSubCode, v_List_Plant.pl_id, v_List_Plant.pl_CommonName, v_List_Plant.bl_Name, v_List_Plant.bl_Code "
            strSQL &= "FROM tblRequiredWork INNER JOIN (v_List_Plant INNER JOIN tblInspectionRequiredWork ON v_List_Plant.in_ID = "
            strSQL &= "tblInspectionRequiredWork.iw_InspectionID) ON tblRequiredWork.rw_ID = tblInspectionRequiredWork.iw_RequiredWorkID "
            strSQL &= "WHERE (((tblInspectionRequiredWork.iw_allocated)=False)); "
            Dim CmdNewDB34 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB34.ExecuteNonQuery()

            ' The inspection id is matched through v_List_InspectionLatestOnly, so only an
            ' inspection that is its plant's latest returns work rows. Passing the id of an older
            ' inspection gives an empty result.
            strSQL = "CREATE PROCEDURE v_Get_RequiredWorkForInspection AS "
            strSQL &= "SELECT tblRequiredWork.rw_Code, tblRequiredWork.rw_Description, tblInspectionRequiredWork.iw_allocated "
            strSQL &= "FROM tblRequiredWork INNER JOIN (v_List_InspectionLatestOnly INNER JOIN tblInspectionRequiredWork ON "
            strSQL &= "v_List_InspectionLatestOnly.in_ID = tblInspectionRequiredWork.iw_InspectionID) ON tblRequiredWork.rw_ID = "
            strSQL &= "tblInspectionRequiredWork.iw_RequiredWorkID WHERE (((v_List_InspectionLatestOnly.in_ID)=[INSPID])) ORDER BY tblRequiredWork.rw_Code; "
            Dim CmdNewDB35 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB35.ExecuteNonQuery()

            ' Matches required work directly on tblInspectionRequiredWork, so unlike the query
            ' above it returns items for any inspection id, latest or not.
            strSQL = "CREATE PROCEDURE v_Get_RequiredWorkForPlant AS "
            strSQL &= "SELECT tblRequiredWork.rw_Code, tblRequiredWork.rw_Description FROM tblRequiredWork INNER JOIN tblInspectionRequiredWork "
            strSQL &= "ON tblRequiredWork.rw_ID = tblInspectionRequiredWork.iw_RequiredWorkID WHERE (((tblInspectionRequiredWork.iw_InspectionID)=[INSPID])); "
            Dim CmdNewDB41 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB41.ExecuteNonQuery()

            ' Counts plants per genus, species, subspecies and cultivar, keeping only rows where
            ' the latest inspection's dead column equals the empty string. A plant with no
            ' inspection has dead Null after the left join, and Null = "" is not true, so that
            ' plant is not counted.
            strSQL = "CREATE PROCEDURE v_Summary_BGCI AS "
            strSQL &= "SELECT tblGenera.ge_GenusName, tblPlants.pl_Species, tblPlants.pl_SubSpecies, tblPlants.pl_Cultivar, Count(tblPlants.pl_ID) AS CountOfpl_ID "
            strSQL &= "FROM (tblGenera INNER JOIN tblPlants ON tblGenera.ge_ID = tblPlants.pl_GenusID) LEFT JOIN v_List_InspectionLatestOnly ON "
            strSQL &= "tblPlants.pl_ID = v_List_InspectionLatestOnly.in_PlantID WHERE (((v_List_InspectionLatestOnly.dead)="""")) "
            strSQL &= "GROUP BY tblGenera.ge_GenusName, tblPlants.pl_Species, tblPlants.pl_SubSpecies, tblPlants.pl_Cultivar; "
            Dim CmdNewDB32 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB32.ExecuteNonQuery()

            ' Counts latest inspections flagged as having required work, grouped and sorted by
            ' timeframe description.
            strSQL = "CREATE PROCEDURE v_Summary_Timeframe AS "
            strSQL &= "SELECT v_List_InspectionLatestOnly.tf_Description, Count(v_List_InspectionLatestOnly.in_ID) AS cnt "
            strSQL &= "FROM v_List_InspectionLatestOnly WHERE (((v_List_InspectionLatestOnly.in_HasRequiredWork)=True)) "
            strSQL &= "GROUP BY v_List_InspectionLatestOnly.tf_Description ORDER BY v_List_InspectionLatestOnly.tf_Description; "
            Dim CmdNewDB31 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB31.ExecuteNonQuery()

            ' Sets the last-updated time on the row with ts_id 1 only. If that row is missing, the
            ' update affects no rows and does not raise an error.
            strSQL = "CREATE PROCEDURE v_Update_Timestamp AS "
            strSQL &= "UPDATE tblTimestamp SET tblTimestamp.ts_LastUpdated = Now() WHERE [tblTimestamp].[ts_id]=1; "
            Dim CmdNewDB43 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB43.ExecuteNonQuery()

            ' Combo sources are sorted by DisplayOrder where the table has one, so the order in
            ' the list is set in the data, not by name.
            strSQL = "CREATE PROCEDURE v_Combo_AgeClass AS "
            strSQL &= "SELECT tblAgeClass.ac_id, tblAgeClass.ac_Name, tblAgeClass.ac_DisplayOrder FROM tblAgeClass ORDER BY tblAgeClass.ac_DisplayOrder; "
            Dim CmdNewDB44 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB44.ExecuteNonQuery()

            strSQL = "CREATE PROCEDURE v_Combo_Block AS "
            strSQL &= "SELECT tblBlocks.bl_ID, tblBlocks.bl_Code + ' - ' + tblBlocks.bl_Name AS block FROM tblBlocks ORDER BY tblBlocks.bl_Code; "
            Dim CmdNewDB45 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB45.ExecuteNonQuery()

            strSQL = "CREATE PROCEDURE v_Combo_Collection AS "
            strSQL &= "SELECT tblCollections.cl_ID, tblCollections.cl_Name FROM tblCollections ORDER BY tblCollections.cl_Name; "
            Dim CmdNewDB46 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB46.ExecuteNonQuery()

            strSQL = "CREATE PROCEDURE v_Combo_Condition AS "
            strSQL &= "SELECT tblCondition.co_id, tblCondition.co_Name, tblCondition.co_DisplayOrder FROM tblCondition ORDER BY tblCondition.co_DisplayOrder; "
            Dim CmdNewDB47 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB47.ExecuteNonQuery()

            strSQL = "CREATE PROCEDURE v_Combo_Family AS "
            strSQL &= "SELECT tblFamily.fa_ID, tblFamily.fa_Name, tblFamily.fa_Classification FROM tblFamily ORDER BY tblFamily.fa_Name; "
            Dim CmdNewDB48 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB48.ExecuteNonQuery()

            strSQL = "CREATE PROCEDURE v_Combo_Genera AS "
            strSQL &= "SELECT tblGenera.ge_ID, tblGenera.ge_GenusName, tblGenera.ge_FamilyID FROM tblGenera ORDER BY tblGenera.ge_GenusName; "
            Dim CmdNewDB49 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB49.ExecuteNonQuery()

            ' Joins code and description into one display column, e.g. code 3 with Full gives "3 -
            ' Full", and sorts by the code itself rather than the joined text.
            strSQL = "CREATE PROCEDURE v_Combo_InspectionType AS "
            strSQL &= "SELECT tblInspectionType.it_id, CStr([it_code])+' - '+[it_description] AS InspectionType "
            strSQL &= "FROM tblInspectionType ORDER BY tblInspectionType.it_code; "
            Dim CmdNewDB50 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB50.ExecuteNonQuery()

            strSQL = "CREATE PROCEDURE v_Combo_PlantStatus AS "
            strSQL &= "SELECT tblPlantStatus.ps_ID, tblPlantStatus.ps_Description, tblPlantStatus.ps_AllowInspections, tblPlantStatus.ps_KeepGPS "
            strSQL &= "FROM tblPlantStatus ORDER BY tblPlantStatus.ps_Description; "
            Dim CmdNewDB51 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB51.ExecuteNonQuery()

            strSQL = "CREATE PROCEDURE v_Combo_RiskAcceptability AS "
            strSQL &= "SELECT tblRiskAcceptability.ra_id, [ra_code]+' - '+[ra_description] AS RiskAcceptability "
            strSQL &= "FROM tblRiskAcceptability ORDER BY tblRiskAcceptability.ra_code; "
            Dim CmdNewDB52 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB52.ExecuteNonQuery()

            strSQL = "CREATE PROCEDURE v_Combo_Timeframe AS "
            strSQL &= "SELECT tblTimeframe.tf_ID, tblTimeframe.tf_Description, tblTimeframe.tf_DisplayOrder "
            strSQL &= "FROM tblTimeframe ORDER BY tblTimeframe.tf_DisplayOrder; "
            Dim CmdNewDB53 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB53.ExecuteNonQuery()

            strSQL = "CREATE PROCEDURE v_Combo_Zoning AS "
            strSQL &= "SELECT tblZoning.zo_id, CStr([zo_code])+' - '+[zo_description] AS Zoning FROM tblZoning ORDER BY tblZoning.zo_code; "
            Dim CmdNewDB54 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB54.ExecuteNonQuery()

            ' Counts every plant row, whatever its status or inspections.
            strSQL = "CREATE PROCEDURE v_Get_PlantCount AS "
            strSQL &= "SELECT Count(*) AS cnt FROM tblPlants; "
            Dim CmdNewDB55 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB55.ExecuteNonQuery()

            strSQL = "CREATE PROCEDURE v_Get_TimeStamp AS "
            strSQL &= "SELECT tblTimestamp.ts_LastUpdated FROM tblTimestamp; "
            Dim CmdNewDB56 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB56.ExecuteNonQuery()

            ' Uses the same botanical-name expression as the list views and the same dead=""
            ' filter as v_Summary_BGCI, but bases it on all latest-date inspection rows from
            ' v_List_InspectionsForPlant.
            strSQL = "CREATE PROCEDURE v_Summary_BotanicalName AS "
            strSQL &= "SELECT Trim(v_List_Genera.ge_GenusName+"" ""+tblPlants.pl_Species+"" ""+tblPlants.pl_Subspecies+IIf(tblPlants.pl_Cultivar="""","""","" '""+tblPlants.pl_Cultivar+""'"")) AS Name, Count(tblPlants.pl_ID) AS CountOfpl_ID "
            strSQL &= "FROM (tblPlants INNER JOIN v_List_Genera ON tblPlants.pl_GenusID = v_List_Genera.ge_ID) LEFT JOIN v_List_InspectionsForPlant ON "
            strSQL &= "tblPlants.pl_ID = v_List_InspectionsForPlant.in_PlantID WHERE (((v_List_InspectionsForPlant.dead)="""")) GROUP BY v_List_Genera.ge_GenusName, "
            strSQL &= "tblPlants.pl_Species, tblPlants.pl_SubSpecies, tblPlants.pl_Cultivar ORDER BY v_List_Genera.ge_GenusName, tblPlants.pl_Species, tblPlants.pl_SubSpecies, tblPlants.pl_Cultivar; "
            Dim CmdNewDB95 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB95.ExecuteNonQuery()

            ' The LEFT JOIN plus Count of a column gives 0 for collections with no plants, because
            ' Count skips Null values.
            strSQL = "CREATE PROCEDURE v_Summary_Collection AS "
            strSQL &= "SELECT tblCollections.cl_Name, Count(tblPlantCollections.pc_PlantID) AS cnt FROM tblCollections LEFT JOIN "
            strSQL &= "tblPlantCollections ON tblCollections.cl_ID = tblPlantCollections.pc_CollectionID GROUP BY tblCollections.cl_Name ORDER BY tblCollections.cl_Name; "
            Dim CmdNewDB96 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB96.ExecuteNonQuery()

            ' Family, genus and species summaries share one pattern: plants joined to genus, then
            ' filtered on the latest inspection not being marked dead, then grouped by the name
            ' level being counted.
            strSQL = "CREATE PROCEDURE v_Summary_Family AS "
            strSQL &= "SELECT v_List_Genera.fa_Name AS Name, Count(tblPlants.pl_ID) AS CountOfpl_ID FROM (tblPlants INNER JOIN v_List_Genera ON "
            strSQL &= "tblPlants.pl_GenusID = v_List_Genera.ge_ID) LEFT JOIN v_List_InspectionsForPlant ON tblPlants.pl_ID = v_List_InspectionsForPlant.in_PlantID "
            strSQL &= "WHERE (((v_List_InspectionsForPlant.dead)="""")) GROUP BY v_List_Genera.fa_Name ORDER BY v_List_Genera.fa_Name; "
            Dim CmdNewDB57 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB57.ExecuteNonQuery()

            strSQL = "CREATE PROCEDURE v_Summary_Genus AS "
            strSQL &= "SELECT v_List_Genera.ge_GenusName AS Name, Count(tblPlants.pl_ID) AS CountOfpl_ID FROM (tblPlants INNER JOIN v_List_Genera ON "
            strSQL &= "tblPlants.pl_GenusID = v_List_Genera.ge_ID) LEFT JOIN v_List_InspectionsForPlant ON tblPlants.pl_ID = v_List_InspectionsForPlant.in_PlantID "
            strSQL &= "WHERE (((v_List_InspectionsForPlant.dead)="""")) GROUP BY v_List_Genera.ge_GenusName ORDER BY v_List_Genera.ge_GenusName; "
            Dim CmdNewDB57a As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB57a.ExecuteNonQuery()

            ' The Name is built as genus + " " + species, so a Null species makes Name Null and
            ' those plants are grouped under one Null name.
            strSQL = "CREATE PROCEDURE v_Summary_Species AS "
            strSQL &= "SELECT v_List_Genera.ge_GenusName + "" "" + tblPlants.pl_Species AS Name, Count(tblPlants.pl_ID) AS CountOfpl_ID FROM "
            strSQL &= "(tblPlants INNER JOIN v_List_Genera ON tblPlants.pl_GenusID "
            strSQL &= "= v_List_Genera.ge_ID) LEFT JOIN v_List_InspectionsForPlant ON tblPlants.pl_ID = v_List_InspectionsForPlant.in_PlantID "
            strSQL &= "WHERE (((v_List_InspectionsForPlant.dead)="""")) GROUP BY v_List_Genera.ge_GenusName, tblPlants.pl_Species ORDER BY v_List_Genera.ge_GenusName, tblPlants.pl_Species; "
            Dim CmdNewDB58 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB58.ExecuteNonQuery()

            ' The LEFT JOIN from status keeps statuses with no plants, which show a PlantCount of
            ' 0.
            strSQL = "CREATE PROCEDURE v_Summary_Status AS "
            strSQL &= "SELECT tblPlantStatus.ps_Description, Count(tblPlants.pl_ID) AS PlantCount FROM tblPlantStatus LEFT JOIN "
            strSQL &= "tblPlants ON tblPlantStatus.ps_ID = tblPlants.pl_PlantStatusID GROUP BY tblPlantStatus.ps_Description ORDER BY tblPlantStatus.ps_Description; "
            Dim CmdNewDB59 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB59.ExecuteNonQuery()

            ' Pass-through views over single tables; v_Table_Settings must exist before the
            ' version update below, which writes through it.
            strSQL = "CREATE PROCEDURE v_Table_Collections AS "
            strSQL &= "SELECT tblCollections.* FROM tblCollections; "
            Dim CmdNewDB60 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB60.ExecuteNonQuery()

            strSQL = "CREATE PROCEDURE v_Table_CommonNames AS "
            strSQL &= "SELECT tblCommonNames.* FROM tblCommonNames; "
            Dim CmdNewDB61 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB61.ExecuteNonQuery()

            strSQL = "CREATE PROCEDURE v_Table_InspectionRequiredWork AS "
            strSQL &= "SELECT tblInspectionRequiredWork.* FROM tblInspectionRequiredWork; "
            Dim CmdNewDB62 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB62.ExecuteNonQuery()

            strSQL = "CREATE PROCEDURE v_Table_Inspections AS "
            strSQL &= "SELECT tblInspections.* FROM tblInspections; "
            Dim CmdNewDB63 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB63.ExecuteNonQuery()

            strSQL = "CREATE PROCEDURE v_Table_Pictures AS "
            strSQL &= "SELECT tblPictures.* FROM tblPictures; "
            Dim CmdNewDB64 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB64.ExecuteNonQuery()

            strSQL = "CREATE PROCEDURE v_Table_PlantCollections AS "
            strSQL &= "SELECT tblPlantCollections.* FROM tblPlantCollections; "
            Dim CmdNewDB65 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB65.ExecuteNonQuery()

            strSQL = "CREATE PROCEDURE v_Table_Plants AS "
            strSQL &= "SELECT tblPlants.* FROM tblPlants; "
            Dim CmdNewDB66 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB66.ExecuteNonQuery()

            strSQL = "CREATE PROCEDURE v_Table_Settings AS "
            strSQL &= "SELECT tblSettings.* FROM tblSettings; "
            Dim CmdNewDB67 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB67.ExecuteNonQuery()

            strSQL = "CREATE PROCEDURE v_Table_TempWR AS "
            strSQL &= "SELECT tblTempWR.* FROM tblTempWR; "
            Dim CmdNewDB68 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB68.ExecuteNonQuery()

            strSQL = "CREATE PROCEDURE v_Table_WorkSchedule AS "
            strSQL &= "SELECT tblWorkSchedule.* FROM tblWorkSchedule; "
            Dim CmdNewDB69 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB69.ExecuteNonQuery()

            ' No WHERE clause, so every row of tblSettings gets se_DBVersion 5.0.0.0. It runs
            ' inside the same transaction, so the version changes only if the whole upgrade
            ' commits.
            strSQL = "Update v_Table_Settings Set se_DBVersion = ""5.0.0.0"";"
            Dim CmdNewDB97 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB97.ExecuteNonQuery()

            ' Runs the saved update created above through the same transaction, so the time stamp
            ' and the schema changes are committed together.
            strSQL = "exec v_Update_Timestamp;"
            Dim CmdNewDB98 As New OleDbCommand(strSQL, cnn, txn)
            CmdNewDB98.ExecuteNonQuery()
            ' Commit is reached only after every statement above succeeded; Return True still runs
            ' the Finally block, which closes the connection.
            txn.Commit()
            Return True
        Catch ex As Exception
            ' Any failure in the upgrade ends up here, whichever statement raised it; the error is
            ' reported before the rollback.
            ProcessError(ex, Name, "UpdateDB_5_0_0_0")
            ' Undoes every drop, create, insert, alter and update made above in this transaction,
            ' so the file is left in its earlier state.
            txn.Rollback()
            Return False
        Finally
            ' Runs after both the success and the failure paths, so the file is not held open
            ' after the method returns.
            If cnn.State <> ConnectionState.Closed Then cnn.Close()
        End Try

    End Function

End Class
