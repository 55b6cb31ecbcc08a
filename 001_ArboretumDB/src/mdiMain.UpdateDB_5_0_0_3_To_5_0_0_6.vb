' Upgrades a plant and inspection Jet database file in place, one schema step per method. Each
' method opens its own OleDb connection to the given file, starts one transaction and runs a fixed
' series of statements through commands bound to it. It adds the new text columns first, then
' drops and recreates the saved queries that read them, putting each query after the ones it
' selects from. Last it writes the new version into se_DBVersion, runs v_Update_Timestamp and
' commits. Any exception goes to ProcessError with the form and method name, the transaction is
' rolled back and False is returned. Neither method checks the stored version before it runs.
Partial Public Class mdiMain
    Inherits Form

    ''' <summary>
    ''' Adds Height and AgeClass to the temporary required-work table and to the work schedule. It
    ''' rebuilds the three saved queries that expose them and fills the schedule columns for jobs
    ''' not yet completed. It returns True only when every statement ran and the transaction
    ''' committed.
    ''' </summary>
    Public Function UpdateDB_5_0_0_3(ByVal DBFilename As String) As Boolean
        ' DBFilename is appended as the Data Source of the Jet 4.0 OLE DB provider, so the path
        ' must point at the database file itself.
        Dim conn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DBFilename)
        ' Declared outside both Try blocks so the second block can commit or roll back the
        ' transaction that the first block started.
        Dim objTrans As OleDb.OleDbTransaction

        ' Opening and starting the transaction are kept in their own Try, so a file that cannot be
        ' opened returns False before any statement is sent.
        Try
            conn.Open()
            objTrans = conn.BeginTransaction

        Catch ex As Exception
            ProcessError(ex, Me.Name, "UpdateDB_5_0_0_3")

            ' Open can succeed while BeginTransaction fails, which leaves the connection open, so
            ' it is closed here before returning.
            If conn.State <> ConnectionState.Closed Then
                conn.Close()
            End If

            Return False

        End Try


        ' commit our alterations
        Try

            Dim strSql As String

            'Add the Height and AgeClass fields to tblTempWR
            strSql = "ALTER TABLE tblTempWR ADD COLUMN [Height] Text(16);"
            ' Every command is created with objTrans because ADO.NET refuses to execute a command
            ' without the matching transaction while the connection has one pending. An ALTER on a
            ' column that already exists throws, so running this step twice fails here and returns
            ' False.
            Dim cmdHeight As New OleDb.OleDbCommand(strSql, conn, objTrans)
            cmdHeight.ExecuteNonQuery()
            strSql = "ALTER TABLE tblTempWR ADD COLUMN [AgeClass] Text(16);"
            cmdHeight = New OleDb.OleDbCommand(strSql, conn, objTrans)
            cmdHeight.ExecuteNonQuery()

            'Add the Height and AgeClass fields to tblWorkSchedule
            strSql = "ALTER TABLE tblWorkSchedule ADD COLUMN ws_Height Text(16);"
            cmdHeight = New OleDb.OleDbCommand(strSql, conn, objTrans)
            cmdHeight.ExecuteNonQuery()
            strSql = "ALTER TABLE tblWorkSchedule ADD COLUMN ws_AgeClass Text(16);"
            cmdHeight = New OleDb.OleDbCommand(strSql, conn, objTrans)
            cmdHeight.ExecuteNonQuery()

            'Update v_list_TempWR procedure
            strSql = "Drop table v_list_TempWR;"
            ' Each saved query is dropped and then recreated under the same name, so callers keep
            ' using the name while the column list changes.
            cmdHeight = New OleDb.OleDbCommand(strSql, conn, objTrans)
            cmdHeight.ExecuteNonQuery()
            strSql = "CREATE PROCEDURE v_list_TempWR AS "
            strSql &= "SELECT tblTempWR.Plant_Ref, tblTempWR.BotanicalName, tblTempWR.rw_Codes, tblTempWR.rw_Descriptions, "
            strSql &= "tblTempWR.tf_Description, tblTempWR.in_Date, tblTempWR.pl_GPS, tblTempWR.in_ID, "
            strSql &= "tblTempWR.tf_DisplayOrder, tblTempWR.Plant_Ref_Sorted, tblTempWR.pl_BlockID, "
            strSql &= "tblTempWR.pl_PlantCode, tblTempWR.pl_PlantSubCode, tblTempWR.pl_ID, tblTempWR.CommonName, "
            ' Height and AgeClass can be listed here only because the ALTER statements above
            ' already added them in this transaction.
            strSql &= "tblTempWR.BlockName, tblTempWR.BlockCode, tblTempWR.Height, tblTempWR.AgeClass "
            strSql &= "FROM tblTempWR "
            strSql &= "ORDER BY tblTempWR.Plant_Ref_Sorted;"
            cmdHeight = New OleDb.OleDbCommand(strSql, conn, objTrans)
            cmdHeight.ExecuteNonQuery()

            'Update v_list_Schedule procedure
            strSql = "Drop table v_list_Schedule;"
            cmdHeight = New OleDb.OleDbCommand(strSql, conn, objTrans)
            cmdHeight.ExecuteNonQuery()
            strSql = "CREATE PROCEDURE v_list_Schedule AS "
            strSql &= "SELECT tblStaff.st_name, tblWorkSchedule.ws_staff_id, "
            ' Builds the display reference from block code and plant code, adding the sub code
            ' only when it is not empty. For example, block A, code 12 and sub code "" give "A -
            ' 12", while sub code "b" gives "A - 12/b".
            strSql &= "IIf(tblWorkSchedule.ws_PlantSubCode="""",tblWorkSchedule.ws_BlockCode+"" - ""+Format(tblWorkSchedule.ws_PlantCode),tblWorkSchedule.ws_BlockCode+"" - ""+Format(tblWorkSchedule.ws_PlantCode)+""/""+tblWorkSchedule.ws_PlantSubCode) AS ws_plant, "
            strSql &= "tblWorkSchedule.ws_botanical_name, tblWorkSchedule.ws_codes, tblWorkSchedule.ws_text, "
            strSql &= "tblWorkSchedule.ws_date_allocated, tblWorkSchedule.ws_date_complete, tblWorkSchedule.ws_GPS, "
            ' Same reference, but the plant code is zero-padded to VARZEROES digits so that text
            ' ordering follows numeric ordering. With a width of 4, code 7 becomes "0007" and
            ' sorts before "0012", where the unpadded "7" would sort after "12".
            strSql &= "IIf(tblWorkSchedule.ws_PlantSubCode="""",tblWorkSchedule.ws_BlockCode+"" - ""+Format(tblWorkSchedule.ws_PlantCode,String(VARZEROES,""0"")),tblWorkSchedule.ws_BlockCode+"" - ""+Format(tblWorkSchedule.ws_PlantCode,String(VARZEROES,""0""))+""/""+tblWorkSchedule.ws_PlantSubCode) AS ws_plant_ref_sorted, "
            strSql &= "tblWorkSchedule.ws_BlockID, tblWorkSchedule.ws_PlantCode, tblWorkSchedule.ws_PlantSubCode, "
            strSql &= "tblWorkSchedule.ws_id, tblWorkSchedule.ws_plant_id, tblWorkSchedule.ws_CommonName, "
            strSql &= "tblWorkSchedule.ws_BlockCode, tblWorkSchedule.ws_BlockName, tblWorkSchedule.ws_Height, "
            strSql &= "tblWorkSchedule.ws_AgeClass "
            ' LEFT JOIN keeps schedule rows whose staff id matches no staff member; st_name is
            ' then Null and those rows sort together.
            strSql &= "FROM tblWorkSchedule LEFT JOIN tblStaff ON tblWorkSchedule.ws_staff_id = tblStaff.st_id "
            strSql &= "ORDER BY tblStaff.st_name, tblWorkSchedule.ws_plant_ref_sorted;"
            cmdHeight = New OleDb.OleDbCommand(strSql, conn, objTrans)
            cmdHeight.ExecuteNonQuery()

            'Update v_Get_PlantsForWork
            strSql = "Drop table v_Get_PlantsForWork;"
            cmdHeight = New OleDb.OleDbCommand(strSql, conn, objTrans)
            cmdHeight.ExecuteNonQuery()
            strSql = "CREATE PROCEDURE v_Get_PlantsForWork AS "
            ' DISTINCT collapses the rows produced when one inspection has several unallocated
            ' required-work entries, so each plant appears once per distinct combination of the
            ' listed columns.
            strSql &= "SELECT DISTINCT v_List_Plant.Plant_Ref, v_List_Plant.BotanicalName, v_List_Plant.tf_Description, "
            strSql &= "v_List_Plant.in_Date, v_List_Plant.pl_GPS, v_List_Plant.in_ID, v_List_Plant.tf_DisplayOrder, "
            strSql &= "v_List_Plant.Plant_Ref_Sorted, v_List_Plant.pl_BlockID, v_List_Plant.pl_PlantCode, "
            strSql &= "v_List_Plant.pl_PlantSubCode, v_List_Plant.pl_id, v_List_Plant.pl_CommonName, "
            ' in_Height and ac_Name come from v_List_Plant, so this query depends on v_List_Plant
            ' already exposing them.
            strSql &= "v_List_Plant.bl_Name, v_List_Plant.bl_Code, v_List_Plant.in_Height, v_List_Plant.ac_Name "
            strSql &= "FROM tblRequiredWork "
            strSql &= "INNER JOIN (v_List_Plant INNER JOIN tblInspectionRequiredWork "
            strSql &= "ON v_List_Plant.in_ID = tblInspectionRequiredWork.iw_InspectionID) "
            strSql &= "ON tblRequiredWork.rw_ID = tblInspectionRequiredWork.iw_RequiredWorkID "
            ' Only required work not yet allocated to the schedule is listed; allocated entries
            ' drop out.
            strSql &= "WHERE (((tblInspectionRequiredWork.iw_allocated)=False));"
            cmdHeight = New OleDb.OleDbCommand(strSql, conn, objTrans)
            cmdHeight.ExecuteNonQuery()

            'Update the Height and AgeClass if date_complete is NULL
            strSql = "UPDATE tblWorkSchedule "
            ' Backfills the new schedule columns from inspection data. The INNER JOIN to
            ' tblAgeClass means an inspection with no matching age class updates nothing for that
            ' plant.
            strSql &= "INNER JOIN (tblInspections "
            strSql &= "INNER JOIN tblAgeClass ON tblInspections.in_AgeClassID = tblAgeClass.ac_id) "
            ' The join matches on plant id alone, so every inspection of the plant joins to the
            ' schedule row; no inspection date is used to choose among them.
            strSql &= "ON tblWorkSchedule.ws_plant_id = tblInspections.in_PlantID "
            strSql &= "SET tblWorkSchedule.ws_Height = [tblInspections].[in_Height], "
            strSql &= "tblWorkSchedule.ws_AgeClass = [tblAgeClass].[ac_Name] "
            ' Completed jobs are skipped, so their new Height and AgeClass columns stay empty
            ' after the upgrade.
            strSql &= "WHERE tblWorkSchedule.ws_date_complete Is Null;"
            Dim cmdUpdateWS As New OleDb.OleDbCommand(strSql, conn, objTrans)
            cmdUpdateWS.ExecuteNonQuery()

            'Update the Database version
            strSql = "Update v_Table_Settings Set se_DBVersion = " & Chr(34) & "5.0.0.3" & Chr(34) & ";"
            ' Chr(34) puts the version in double quotes, which Jet SQL accepts as a string
            ' literal. The version is written inside the same transaction, so it is stored only if
            ' every schema change above also commits.
            Dim cmdUpdate As New OleDb.OleDbCommand(strSql, conn, objTrans)
            cmdUpdate.ExecuteNonQuery()

            'update the inspection  timestamp
            strSql = "exec v_Update_Timestamp;"
            ' Runs the saved query v_Update_Timestamp on the same connection and transaction as
            ' the rest of the upgrade.
            Dim cmd As New OleDb.OleDbCommand(strSql, conn, objTrans)
            cmd.ExecuteNonQuery()

            ' Commit comes after the last statement, so the database receives either the whole
            ' step or, on any exception before this point, a rollback.
            objTrans.Commit()

            ' Returning from inside Try still runs the Finally block, so the connection is closed
            ' on success as well.
            Return True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "UpdateDB_5_0_0_3")
            ' Rollback discards the pending transaction before False is returned; the error has
            ' already been reported to ProcessError.
            objTrans.Rollback()
            Return False

        Finally
            ' Runs on both the success and the failure path, closing the connection whatever the
            ' outcome.
            If conn.State <> ConnectionState.Closed Then
                conn.Close()
            End If

        End Try

    End Function

    ''' <summary>
    ''' Adds an 80-character work comment to inspections, the temporary required-work table and the
    ''' work schedule. It then rebuilds every saved query that should carry it, each after the
    ''' queries it reads from. It follows the same open, transact, commit or roll back pattern as
    ''' UpdateDB_5_0_0_3.
    ''' </summary>
    Public Function UpdateDB_5_0_0_6(ByVal DBFilename As String) As Boolean
        Dim conn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DBFilename)
        Dim objTrans As OleDb.OleDbTransaction

        Try
            conn.Open()
            objTrans = conn.BeginTransaction

        Catch ex As Exception
            ProcessError(ex, Me.Name, "UpdateDB_5_0_0_6")

            If conn.State <> ConnectionState.Closed Then
                conn.Close()
            End If

            Return False

        End Try


        ' commit our alterations
        Try

            Dim strSql As String

            'Add the WorkComment field to tblInspections
            strSql = "ALTER TABLE tblInspections ADD COLUMN [in_WorkComment] Text(80);"
            ' Text(80) caps the column at 80 characters.
            Dim cmdWC As New OleDb.OleDbCommand(strSql, conn, objTrans)
            cmdWC.ExecuteNonQuery()

            'Add the WorkComment field to tblTempWR
            strSql = "ALTER TABLE tblTempWR ADD COLUMN [WorkComment] Text(80);"
            cmdWC = New OleDb.OleDbCommand(strSql, conn, objTrans)
            cmdWC.ExecuteNonQuery()

            'Add the WorkComment field to tblWorkSchedule
            strSql = "ALTER TABLE tblWorkSchedule ADD COLUMN ws_WorkComment Text(80);"
            cmdWC = New OleDb.OleDbCommand(strSql, conn, objTrans)
            cmdWC.ExecuteNonQuery()

            'Update v_List_InspectionsForPlant procedure
            strSql = "Drop table v_List_InspectionsForPlant;"
            ' v_List_InspectionsForPlant is rebuilt first because v_List_Plant, recreated further
            ' down, selects in_WorkComment and HasNotes from it.
            cmdWC = New OleDb.OleDbCommand(strSql, conn, objTrans)
            cmdWC.ExecuteNonQuery()
            strSql = "CREATE PROCEDURE v_List_InspectionsForPlant AS "
            ' Access IIf turns the Yes/No flags into display text. A True in_Dead gives "Dead" and
            ' False gives an empty string, and the label, required-work and multi-stem flags
            ' follow the same pattern.
            strSql &= "SELECT tblInspections.in_PlantID, tblInspections.in_Date, IIf([tblInspections].[in_Dead],""Dead"","""") AS dead, "
            strSql &= "IIf([tblInspections].[in_Label],""Labelled"","""") AS label, "
            ' HasNotes is empty for both Null and empty notes and "Yes" otherwise. The outer Is
            ' Null test handles Null before the inner comparison is reached.
            strSql &= "IIf([tblInspections].[in_Notes] is Null, """", IIf([tblInspections].[in_Notes]="""", """", ""Yes"")) AS HasNotes, "
            strSql &= "tblAgeClass.ac_Name, tblCondition.co_Name, tblInspections.in_LifeExpectancy, "
            strSql &= "tblInspections.in_AgeClassID, tblInspections.in_ConditionID, tblTimeframe.tf_Description, "
            strSql &= "tblInspections.in_Height, tblInspections.in_Girth, tblInspections.in_HasRequiredWork, "
            strSql &= "IIf([tblInspections].[in_HasRequiredWork],""Yes"","""") AS RW, tblInspections.in_Category, "
            strSql &= "tblInspections.in_Diameter, IIf([tblInspections].[in_MultiStemmed],""M/S"","""") AS MultiStemmed, "
            strSql &= "tblInspections.in_HeightOfCrownClearance, tblInspections.in_CrownSpreadNorth, "
            strSql &= "tblInspections.in_CrownSpreadEast, tblInspections.in_CrownSpreadSouth, "
            strSql &= "tblInspections.in_CrownSpreadWest, tblInspections.in_Notes, tblInspections.in_ID, "
            strSql &= "tblCondition.co_DisplayOrder, tblAgeClass.ac_DisplayOrder, "
            ' The lookup columns come from LEFT JOINs, so a missing inspection type gives an empty
            ' string rather than Null. Otherwise the result is code plus " - " plus description,
            ' for example "2 - Visual". CStr converts the code so + joins it as text.
            strSql &= "tblTimeframe.tf_DisplayOrder, IIf([it_code] Is Null,'',CStr([it_code])+' - '+[it_description]) AS InspectionType, "
            strSql &= "IIf([ra_code] Is Null,'',[ra_code]+' - '+[ra_description]) AS RiskAcceptability, "
            strSql &= "IIf([zo_code] Is Null,'',CStr([zo_code])+' - '+[zo_description]) AS Zoning, "
            strSql &= "tblInspections.in_LastRiskInspection, tblInspections.in_RiskInspectedBy, tblInspections.in_WorkComment "
            ' RIGHT JOINs toward tblInspections keep inspections that lack a condition, age class
            ' or timeframe; those lookup columns are Null.
            strSql &= "FROM (((tblCondition RIGHT JOIN (tblAgeClass RIGHT JOIN (tblTimeframe RIGHT JOIN "
            strSql &= "(v_Utility_LatestInspectionDateForPlant INNER JOIN tblInspections "
            strSql &= "ON (v_Utility_LatestInspectionDateForPlant.in_PlantID = tblInspections.in_PlantID) "
            ' Joining on both plant id and date keeps only the inspection whose date equals the
            ' plant's latest inspection date. Two inspections sharing that latest date would both
            ' appear.
            strSql &= "AND (v_Utility_LatestInspectionDateForPlant.LatestInspectionDate = tblInspections.in_Date)) "
            strSql &= "ON tblTimeframe.tf_ID = tblInspections.in_TimeframeID) "
            strSql &= "ON tblAgeClass.ac_id = tblInspections.in_AgeClassID) "
            strSql &= "ON tblCondition.co_id = tblInspections.in_ConditionID) "
            strSql &= "LEFT JOIN tblZoning ON tblInspections.in_ZoningID = tblZoning.zo_id) "
            strSql &= "LEFT JOIN tblRiskAcceptability ON tblInspections.in_RiskAcceptabilityID = tblRiskAcceptability.ra_id) "
            strSql &= "LEFT JOIN tblInspectionType ON tblInspections.in_InspectionTypeID = tblInspectionType.it_id; "
            cmdWC = New OleDb.OleDbCommand(strSql, conn, objTrans)
            cmdWC.ExecuteNonQuery()

            'Update the v_List_Inspection procedure
            strSql = "Drop table v_List_Inspection;"
            ' v_List_Inspection is rebuilt before v_List_InspectionWithCollections because the
            ' latter selects in_WorkComment from it.
            cmdWC = New OleDb.OleDbCommand(strSql, conn, objTrans)
            cmdWC.ExecuteNonQuery()
            strSql = "CREATE PROCEDURE v_List_Inspection AS "
            strSql &= "SELECT tblInspections.in_ID, tblInspections.in_PlantID, tblBlocks.bl_Code, tblBlocks.bl_Name, "
            strSql &= "tblFamily.fa_Name, tblGenera.ge_GenusName, tblPlants.pl_Species, tblPlants.pl_SubSpecies, "
            strSql &= "tblPlants.pl_Cultivar, tblPlants.pl_CommonName, tblInspections.in_Date, "
            strSql &= "IIf([tblInspections].[in_Dead],""Dead"","""") AS dead, IIf([tblInspections].[in_Label],""Labelled"","""") AS label, "
            strSql &= "tblAgeClass.ac_Name, tblCondition.co_Name, tblInspections.in_LifeExpectancy, tblInspections.in_Height, "
            strSql &= "tblInspections.in_Girth, tblInspections.in_Diameter, "
            strSql &= "IIf([tblInspections].[in_MultiStemmed],""M/S"","""") AS MultiStemmed, "
            strSql &= "tblInspections.in_CrownSpreadNorth, tblInspections.in_CrownSpreadEast, tblInspections.in_CrownSpreadWest, "
            strSql &= "tblInspections.in_CrownSpreadSouth, tblTimeframe.tf_Description, "
            ' Joins genus, species, subspecies and a quoted cultivar, then trims the ends. Genus
            ' Acer, species palmatum, empty subspecies and empty cultivar give "Acer palmatum "
            ' before Trim and "Acer palmatum" after. With Access +, a Null part makes the whole
            ' expression Null.
            strSql &= "Trim(tblGenera.ge_GenusName+"" ""+tblPlants.pl_Species+"" ""+tblPlants.pl_Subspecies+IIf(tblPlants.pl_Cultivar="""","""","" '""+tblPlants.pl_Cultivar+""'"")) AS BotanicalName, "
            ' Plant_Ref and Plant_Ref_Sorted use the same block, code and sub-code rules as the
            ' schedule query, with the sorted form zero-padded to VARZEROES digits.
            strSql &= "IIf(tblPlants.pl_PlantSubCode="""",tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode),tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode)+""/""+tblPlants.pl_PlantSubCode) AS Plant_Ref, "
            strSql &= "IIf(tblPlants.pl_PlantSubCode="""",tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode,String(VARZEROES,""0"")),tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode,String(VARZEROES,""0""))+""/""+tblPlants.pl_PlantSubCode) AS Plant_Ref_Sorted, "
            strSql &= "tblPlants.pl_BlockID, tblPlants.pl_GenusID, tblGenera.ge_FamilyID, "
            strSql &= "tblInspections.in_AgeClassID, tblInspections.in_ConditionID, tblPlants.pl_PlantCode, "
            ' pc_CollectionID is the constant 0 here; v_List_InspectionWithCollections supplies
            ' the real collection id from tblPlantCollections.
            strSql &= "tblPlants.pl_PlantSubCode, tblInspections.in_TimeframeID, 0 AS pc_CollectionID, "
            strSql &= "tblInspections.in_HasRequiredWork, IIf([tblInspections].[in_HasRequiredWork],""Yes"","""") AS RW, "
            strSql &= "tblInspections.in_HeightOfCrownClearance, tblInspections.in_Category, tblPlants.pl_GPS, "
            strSql &= "tblCondition.co_DisplayOrder, tblAgeClass.ac_DisplayOrder, tblTimeframe.tf_DisplayOrder, "
            strSql &= "tblInspections.in_ZoningID, tblInspections.in_InspectionTypeID, tblInspections.in_RiskAcceptabilityID, "
            strSql &= "tblInspections.in_LastRiskInspection, "
            ' These three labels use " -  " with two spaces, whereas v_List_InspectionsForPlant
            ' uses a single space, so the two queries produce differently spaced text.
            strSql &= "IIf([it_code] Is Null,'',CStr([it_code])+' -  '+[it_description]) AS InspectionType, "
            strSql &= "IIf([ra_code] Is Null,'',[ra_code]+' -  '+[ra_description]) AS RiskAcceptability, "
            strSql &= "IIf([zo_code] Is Null,'',CStr([zo_code])+' -  '+[zo_description]) AS Zoning, "
            strSql &= "tblInspections.in_RiskInspectedBy, "
            strSql &= "tblInspections.in_Notes, tblInspections.in_WorkComment "
            strSql &= "FROM tblFamily RIGHT JOIN (tblBlocks INNER JOIN ((((tblCondition RIGHT JOIN "
            strSql &= "(tblAgeClass RIGHT JOIN (tblTimeframe RIGHT JOIN ((tblGenera RIGHT JOIN tblPlants "
            strSql &= "ON tblGenera.ge_ID = tblPlants.pl_GenusID) INNER JOIN tblInspections "
            strSql &= "ON tblPlants.pl_ID = tblInspections.in_PlantID) "
            strSql &= "ON tblTimeframe.tf_ID = tblInspections.in_TimeframeID) "
            strSql &= "ON tblAgeClass.ac_ID = tblInspections.in_AgeClassID) "
            strSql &= "ON tblCondition.co_ID = tblInspections.in_ConditionID) LEFT JOIN tblInspectionType "
            strSql &= "ON tblInspections.in_InspectionTypeID = tblInspectionType.it_id) "
            strSql &= "LEFT JOIN tblRiskAcceptability ON tblInspections.in_RiskAcceptabilityID = tblRiskAcceptability.ra_id) "
            strSql &= "LEFT JOIN tblZoning ON tblInspections.in_ZoningID = tblZoning.zo_id) "
            strSql &= "ON tblBlocks.bl_ID = tblPlants.pl_BlockID) ON tblFamily.fa_ID = tblGenera.ge_FamilyID; "
            cmdWC = New OleDb.OleDbCommand(strSql, conn, objTrans)
            cmdWC.ExecuteNonQuery()

            'Update the v_List_InspectionWithCollections procedure
            strSql = "Drop table v_List_InspectionWithCollections;"
            cmdWC = New OleDb.OleDbCommand(strSql, conn, objTrans)
            cmdWC.ExecuteNonQuery()
            strSql = "CREATE PROCEDURE v_List_InspectionWithCollections AS "
            strSql &= "SELECT tblPlantCollections.pc_CollectionID, v_List_Inspection.in_ID, "
            strSql &= "v_List_Inspection.in_PlantID, v_List_Inspection.bl_Code, v_List_Inspection.bl_Name, "
            strSql &= "v_List_Inspection.fa_Name, v_List_Inspection.ge_GenusName, v_List_Inspection.pl_Species, "
            strSql &= "v_List_Inspection.pl_SubSpecies, v_List_Inspection.pl_Cultivar, v_List_Inspection.pl_CommonName, "
            strSql &= "v_List_Inspection.in_Date, v_List_Inspection.dead, v_List_Inspection.label, "
            strSql &= "v_List_Inspection.ac_Name, v_List_Inspection.co_Name, v_List_Inspection.in_LifeExpectancy, "
            strSql &= "v_List_Inspection.in_Height, v_List_Inspection.in_Girth, v_List_Inspection.in_Diameter, "
            strSql &= "v_List_Inspection.MultiStemmed, v_List_Inspection.in_CrownSpreadNorth, "
            strSql &= "v_List_Inspection.in_CrownSpreadEast, v_List_Inspection.in_CrownSpreadWest, "
            strSql &= "v_List_Inspection.in_CrownSpreadSouth, v_List_Inspection.tf_Description, "
            strSql &= "v_List_Inspection.BotanicalName, v_List_Inspection.Plant_Ref, "
            strSql &= "v_List_Inspection.Plant_Ref_Sorted, v_List_Inspection.pl_BlockID, "
            strSql &= "v_List_Inspection.pl_GenusID, v_List_Inspection.ge_FamilyID, v_List_Inspection.in_AgeClassID, "
            strSql &= "v_List_Inspection.in_ConditionID, v_List_Inspection.pl_PlantCode, "
            strSql &= "v_List_Inspection.pl_PlantSubCode, v_List_Inspection.in_TimeframeID, "
            strSql &= "v_List_Inspection.in_HasRequiredWork, v_List_Inspection.RW, "
            strSql &= "v_List_Inspection.in_HeightOfCrownClearance, v_List_Inspection.in_Category, "
            strSql &= "v_List_Inspection.pl_GPS, v_List_Inspection.co_DisplayOrder, v_List_Inspection.ac_DisplayOrder, "
            strSql &= "v_List_Inspection.tf_DisplayOrder, v_List_Inspection.in_LastRiskInspection, "
            strSql &= "v_List_Inspection.InspectionType, v_List_Inspection.RiskAcceptability, "
            strSql &= "v_List_Inspection.Zoning, v_List_Inspection.in_InspectionTypeID, "
            strSql &= "v_List_Inspection.in_RiskAcceptabilityID, v_List_Inspection.in_ZoningID, "
            strSql &= "v_List_Inspection.in_RiskInspectedBy, v_List_Inspection.in_WorkComment "
            ' The INNER JOIN returns one row per collection membership. A plant in two collections
            ' appears twice, and a plant in no collection not at all.
            strSql &= "FROM v_List_Inspection INNER JOIN tblPlantCollections "
            strSql &= "ON v_List_Inspection.in_PlantID = tblPlantCollections.pc_PlantID "
            strSql &= "ORDER BY v_List_Inspection.Plant_Ref_Sorted; "
            cmdWC = New OleDb.OleDbCommand(strSql, conn, objTrans)
            cmdWC.ExecuteNonQuery()

            'Drop & update the v_List_Schedule procedure
            strSql = "Drop table v_List_Schedule;"
            cmdWC = New OleDb.OleDbCommand(strSql, conn, objTrans)
            cmdWC.ExecuteNonQuery()
            strSql = "CREATE PROCEDURE v_List_Schedule AS "
            strSql &= "SELECT tblStaff.st_name, tblWorkSchedule.ws_staff_id, "
            ' Chr(34) produces the same double-quoted SQL text that the doubled "" produces in
            ' UpdateDB_5_0_0_3, so the expressions match that earlier definition.
            strSql &= "IIf(tblWorkSchedule.ws_PlantSubCode=" & Chr(34) & Chr(34) & ",tblWorkSchedule.ws_BlockCode+" & Chr(34) & " - " & Chr(34) & "+Format(tblWorkSchedule.ws_PlantCode),tblWorkSchedule.ws_BlockCode+" & Chr(34) & " - " & Chr(34) & "+Format(tblWorkSchedule.ws_PlantCode)+" & Chr(34) & "/" & Chr(34) & "+tblWorkSchedule.ws_PlantSubCode) AS ws_plant, "
            strSql &= "tblWorkSchedule.ws_botanical_name, tblWorkSchedule.ws_codes, tblWorkSchedule.ws_text, "
            strSql &= "tblWorkSchedule.ws_date_allocated, tblWorkSchedule.ws_date_complete, tblWorkSchedule.ws_GPS, "
            strSql &= "IIf(tblWorkSchedule.ws_PlantSubCode=" & Chr(34) & Chr(34) & ",tblWorkSchedule.ws_BlockCode+" & Chr(34) & " - " & Chr(34) & "+Format(tblWorkSchedule.ws_PlantCode,String(VARZEROES," & Chr(34) & "0" & Chr(34) & ")),tblWorkSchedule.ws_BlockCode+" & Chr(34) & " - " & Chr(34) & "+Format(tblWorkSchedule.ws_PlantCode,String(VARZEROES," & Chr(34) & "0" & Chr(34) & "))+" & Chr(34) & "/" & Chr(34) & "+tblWorkSchedule.ws_PlantSubCode) AS ws_plant_ref_sorted, "
            strSql &= "tblWorkSchedule.ws_BlockID, tblWorkSchedule.ws_PlantCode, tblWorkSchedule.ws_PlantSubCode, "
            strSql &= "tblWorkSchedule.ws_id, tblWorkSchedule.ws_plant_id, tblWorkSchedule.ws_CommonName, "
            strSql &= "tblWorkSchedule.ws_BlockCode, tblWorkSchedule.ws_BlockName, tblWorkSchedule.ws_Height, "
            ' ws_WorkComment is appended after ws_AgeClass, so columns added in the earlier step
            ' keep their positions.
            strSql &= "tblWorkSchedule.ws_AgeClass, tblWorkSchedule.ws_WorkComment "
            strSql &= "FROM tblWorkSchedule LEFT JOIN tblStaff ON tblWorkSchedule.ws_staff_id = tblStaff.st_id "
            strSql &= "ORDER BY tblStaff.st_name, tblWorkSchedule.ws_plant_ref_sorted;"
            cmdWC = New OleDb.OleDbCommand(strSql, conn, objTrans)
            cmdWC.ExecuteNonQuery()

            'Drop & update the v_list_TempWR procedure
            strSql = "Drop table v_list_TempWR;"
            cmdWC = New OleDb.OleDbCommand(strSql, conn, objTrans)
            cmdWC.ExecuteNonQuery()
            strSql = "CREATE PROCEDURE v_list_TempWR AS "
            strSql &= "SELECT tblTempWR.Plant_Ref, tblTempWR.BotanicalName, tblTempWR.rw_Codes, tblTempWR.rw_Descriptions, "
            strSql &= "tblTempWR.tf_Description, tblTempWR.in_Date, tblTempWR.pl_GPS, tblTempWR.in_ID, "
            strSql &= "tblTempWR.tf_DisplayOrder, tblTempWR.Plant_Ref_Sorted, tblTempWR.pl_BlockID, "
            strSql &= "tblTempWR.pl_PlantCode, tblTempWR.pl_PlantSubCode, tblTempWR.pl_ID, tblTempWR.CommonName, "
            strSql &= "tblTempWR.BlockName, tblTempWR.BlockCode, tblTempWR.Height, tblTempWR.AgeClass, tblTempWR.WorkComment "
            strSql &= "FROM tblTempWR "
            strSql &= "ORDER BY tblTempWR.Plant_Ref_Sorted;"
            cmdWC = New OleDb.OleDbCommand(strSql, conn, objTrans)
            cmdWC.ExecuteNonQuery()

            'Drop & update the v_List_Plant procedure
            strSql = "Drop table v_List_Plant;"
            ' v_List_Plant must be rebuilt after v_List_InspectionsForPlant, which it reads, and
            ' before v_Get_PlantsForWork, which reads it.
            cmdWC = New OleDb.OleDbCommand(strSql, conn, objTrans)
            cmdWC.ExecuteNonQuery()
            strSql = "CREATE PROCEDURE v_List_Plant AS "
            strSql &= "SELECT tblBlocks.bl_Code, tblBlocks.bl_Name, 0 AS pc_CollectionID, "
            strSql &= "Trim(tblGenera.ge_GenusName+"" ""+tblPlants.pl_Species+"" ""+tblPlants.pl_Subspecies+IIf(tblPlants.pl_Cultivar="""","""","" '""+tblPlants.pl_Cultivar+""'"")) AS BotanicalName, "
            strSql &= "IIf(tblPlants.pl_PlantSubCode="""",tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode),tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode)+""/""+tblPlants.pl_PlantSubCode) AS Plant_Ref, "
            strSql &= "IIf(tblPlants.pl_PlantSubCode="""",tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode,String(VARZEROES,""0"")),tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode,String(VARZEROES,""0""))+""/""+tblPlants.pl_PlantSubCode) AS Plant_Ref_Sorted, "
            strSql &= "v_List_Genera.ge_GenusName, v_List_Genera.fa_Name, v_List_Genera.ge_FamilyID, "
            strSql &= "v_List_Genera.fa_Classification, v_Utility_PrimaryPicture.pi_picture, "
            strSql &= "v_Utility_PrimaryPicture.pi_caption, v_Utility_PicCount.PicCount, tblPlants.pl_ID, "
            strSql &= "tblPlants.pl_BlockID, tblPlants.pl_PlantCode, tblPlants.pl_PlantSubCode, "
            strSql &= "tblPlants.pl_Species, tblPlants.pl_SubSpecies, tblPlants.pl_Cultivar, "
            strSql &= "tblPlants.pl_CountryOfOrigin, tblPlants.pl_GPS, tblPlants.pl_GenusID, "
            strSql &= "tblPlants.pl_AccessionRef, tblPlants.pl_Authority, tblPlants.pl_SourceRef, "
            strSql &= "tblPlants.pl_BGIAccessionNumber, tblPlants.pl_CommonName, "
            strSql &= "tblPlants.pl_PlantStatusID, tblPlants.pl_WhereCollected, "
            strSql &= "tblPlants.pl_AltitudeFound, v_List_InspectionsForPlant.in_Date, "
            strSql &= "v_List_InspectionsForPlant.dead, v_List_InspectionsForPlant.label, "
            strSql &= "v_List_InspectionsForPlant.ac_Name, v_List_InspectionsForPlant.co_Name, "
            strSql &= "v_List_InspectionsForPlant.in_LifeExpectancy, v_List_InspectionsForPlant.in_AgeClassID, "
            strSql &= "v_List_InspectionsForPlant.in_ConditionID, v_List_InspectionsForPlant.tf_Description, "
            strSql &= "v_List_InspectionsForPlant.in_Height, v_List_InspectionsForPlant.in_Girth, "
            strSql &= "v_List_InspectionsForPlant.in_HasRequiredWork, v_List_InspectionsForPlant.RW, "
            strSql &= "v_List_InspectionsForPlant.in_Category, "
            strSql &= "v_List_InspectionsForPlant.in_Diameter, v_List_InspectionsForPlant.MultiStemmed, "
            strSql &= "v_List_InspectionsForPlant.in_HeightOfCrownClearance, "
            strSql &= "v_List_InspectionsForPlant.in_CrownSpreadSouth, v_List_InspectionsForPlant.in_CrownSpreadWest, "
            strSql &= "v_List_InspectionsForPlant.in_ID, v_List_InspectionsForPlant.co_DisplayOrder, "
            strSql &= "v_List_InspectionsForPlant.ac_DisplayOrder, v_List_InspectionsForPlant.tf_DisplayOrder, "
            strSql &= "v_List_InspectionsForPlant.InspectionType, v_List_InspectionsForPlant.RiskAcceptability, "
            strSql &= "v_List_InspectionsForPlant.Zoning, v_List_InspectionsForPlant.in_LastRiskInspection, "
            strSql &= "v_List_InspectionsForPlant.in_RiskInspectedBy, tblPlantStatus.ps_Description, "
            strSql &= "tblPlants.pl_ClimateZoneID, tblClimateZone.cz_name, "
            strSql &= "tblVegetationRegion.vr_name, tblSoilType.so_name, tblPlants.pl_VegetationRegionID, "
            strSql &= "tblPlants.pl_SoilTypeID, v_List_InspectionsForPlant.in_CrownSpreadNorth, "
            strSql &= "v_List_InspectionsForPlant.in_CrownSpreadEast, v_List_InspectionsForPlant.in_WorkComment, "
            strSql &= "v_List_InspectionsForPlant.HasNotes "
            strSql &= "FROM tblBlocks INNER JOIN ((tblVegetationRegion RIGHT JOIN (tblClimateZone "
            ' LEFT JOIN keeps plants with no inspection; their inspection columns, including
            ' in_WorkComment and HasNotes, are Null.
            strSql &= "RIGHT JOIN ((((tblPlantStatus RIGHT JOIN (tblPlants LEFT JOIN v_List_InspectionsForPlant "
            strSql &= "ON tblPlants.pl_ID = v_List_InspectionsForPlant.in_PlantID) "
            strSql &= "ON tblPlantStatus.ps_ID = tblPlants.pl_PlantStatusID) "
            strSql &= "LEFT JOIN v_List_Genera ON tblPlants.pl_GenusID = v_List_Genera.ge_ID) "
            strSql &= "LEFT JOIN v_Utility_PrimaryPicture ON tblPlants.pl_ID = v_Utility_PrimaryPicture.pi_plant_id) "
            strSql &= "LEFT JOIN v_Utility_PicCount ON tblPlants.pl_ID = v_Utility_PicCount.pi_plant_id) "
            strSql &= "ON tblClimateZone.cz_id = tblPlants.pl_ClimateZoneID) "
            strSql &= "ON tblVegetationRegion.vr_id = tblPlants.pl_VegetationRegionID) "
            strSql &= "LEFT JOIN tblSoilType ON tblPlants.pl_SoilTypeID = tblSoilType.so_id) "
            ' The outer INNER JOIN to tblBlocks drops any plant whose block id matches no block.
            strSql &= "ON tblBlocks.bl_ID = tblPlants.pl_BlockID; "
            cmdWC = New OleDb.OleDbCommand(strSql, conn, objTrans)
            cmdWC.ExecuteNonQuery()

            'Drop & update the v_Get_PlantsForWork procedure
            strSql = "Drop table v_Get_PlantsForWork;"
            ' Rebuilt last because it selects in_WorkComment from the v_List_Plant definition
            ' recreated just above.
            cmdWC = New OleDb.OleDbCommand(strSql, conn, objTrans)
            cmdWC.ExecuteNonQuery()
            strSql = "CREATE PROCEDURE v_Get_PlantsForWork AS "
            strSql &= "SELECT DISTINCT v_List_Plant.Plant_Ref, v_List_Plant.BotanicalName, v_List_Plant.tf_Description, "
            strSql &= "v_List_Plant.in_Date, v_List_Plant.pl_GPS, v_List_Plant.in_ID, v_List_Plant.tf_DisplayOrder, "
            strSql &= "v_List_Plant.Plant_Ref_Sorted, v_List_Plant.pl_BlockID, v_List_Plant.pl_PlantCode, "
            strSql &= "v_List_Plant.pl_PlantSubCode, v_List_Plant.pl_id, v_List_Plant.pl_CommonName, "
            strSql &= "v_List_Plant.bl_Name, v_List_Plant.bl_Code, v_List_Plant.in_Height, v_List_Plant.ac_Name, v_List_Plant.in_WorkComment "
            strSql &= "FROM tblRequiredWork "
            strSql &= "INNER JOIN (v_List_Plant INNER JOIN tblInspectionRequiredWork "
            ' v_List_Plant.in_ID is the plant's latest inspection, so only required work attached
            ' to that inspection is considered.
            strSql &= "ON v_List_Plant.in_ID = tblInspectionRequiredWork.iw_InspectionID) "
            strSql &= "ON tblRequiredWork.rw_ID = tblInspectionRequiredWork.iw_RequiredWorkID "
            strSql &= "WHERE (((tblInspectionRequiredWork.iw_allocated)=False));"
            cmdWC = New OleDb.OleDbCommand(strSql, conn, objTrans)
            cmdWC.ExecuteNonQuery()

            'Update the Database version
            strSql = "Update v_Table_Settings Set se_DBVersion = " & Chr(34) & "5.0.0.6" & Chr(34) & ";"
            Dim cmdUpdate As New OleDb.OleDbCommand(strSql, conn, objTrans)
            cmdUpdate.ExecuteNonQuery()

            'update the inspection  timestamp
            strSql = "exec v_Update_Timestamp;"
            Dim cmd As New OleDb.OleDbCommand(strSql, conn, objTrans)
            cmd.ExecuteNonQuery()

            ' Committing here makes all the column additions, query rebuilds and the version stamp
            ' take effect together.
            objTrans.Commit()

            Return True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "UpdateDB_5_0_0_6")
            ' On any failure from the first ALTER onward, the error is reported and the
            ' transaction rolled back before False is returned.
            objTrans.Rollback()
            Return False

        Finally
            ' Closes the connection after commit, after rollback, or after a return from either
            ' block.
            If conn.State <> ConnectionState.Closed Then
                conn.Close()
            End If

        End Try

    End Function

End Class
