' Upgrades an Access-style database file through four schema versions, one function per version.
' Each function opens its own OleDb connection to the given file using the provider in modGlobal
' and starts a transaction. It then runs a fixed sequence of DDL and data statements, writes the
' new version into tblSettings.se_DBVersion, commits and returns True. On any exception it reports
' through modGlobal.ProcessError, rolls back and returns False, and the Finally block closes the
' connection either way. Each step relies on the schema the earlier steps leave behind, such as
' the saved queries it drops and recreates, and the functions never call one another.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports GeoUK.Ellipsoids
Imports GeoUK.Coordinates

Partial Public Class mdiMain
    Inherits System.Windows.Forms.Form

    Public Function UpdateDB_4_1_0_12(ByVal DBFilename As String) As Boolean
        ' The connection is local to this call and is never shared between upgrade steps, so each
        ' version runs and commits independently.
        Dim cn As New OleDbConnection("Provider=" & modGlobal.gstrProvider & ";Data Source=" & DBFilename)
        Dim trans As OleDbTransaction
        ' Opening and beginning the transaction have their own Try so that a failure here returns
        ' False before any statement runs; trans is only assigned once Open succeeds, so the later
        ' Rollback always has a live transaction.
        Try
            cn.Open()
            trans = cn.BeginTransaction  'start transaction
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "UpdateDB_4_1_0_12")
            If cn.State <> ConnectionState.Closed Then cn.Close()
            Return False
        End Try
        Try
            Dim strSQL As String
            ' Every command is bound to both cn and trans. The first one that throws jumps
            ' straight to the Catch, and the statements after it, including the version stamp,
            ' never run.
            strSQL = "ALTER TABLE tblSettings ADD COLUMN se_ShowPlantNumberWithleadingZeroes YesNo;"
            Call New OleDbCommand(strSQL, cn, trans).ExecuteNonQuery()
            strSQL = "ALTER TABLE tblPlants ADD COLUMN pl_OldName text(250) NULL;"
            Call New OleDbCommand(strSQL, cn, trans).ExecuteNonQuery()
            strSQL = "ALTER TABLE tblPlantStatus ADD COLUMN ps_KeepGPS YesNo;"
            Call New OleDbCommand(strSQL, cn, trans).ExecuteNonQuery()
            ' The version stamp comes last so se_DBVersion only changes once every earlier
            ' statement has succeeded; with no WHERE clause, every tblSettings row receives it.
            strSQL = "Update tblSettings Set se_DBVersion = '4.1.0.12';"
            Call New OleDbCommand(strSQL, cn, trans).ExecuteNonQuery()
            trans.Commit()
            Return True
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "UpdateDB_4_1_0_12")
            ' ProcessError reports the failure before the rollback, and the False result is this
            ' function's only other signal that the step did not complete.
            trans.Rollback()
            Return False
        Finally
            ' Finally also runs after both Return statements above, so the connection is closed on
            ' success and on failure.
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Function

    Public Function UpdateDB_4_2_0_0(ByVal DBFilename As String) As Boolean
        Dim cn As New OleDbConnection("Provider=" & modGlobal.gstrProvider & ";Data Source=" & DBFilename)
        Dim trans As OleDbTransaction
        Try
            cn.Open()
            trans = cn.BeginTransaction  'start transaction
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "UpdateDB_4_2_0_0")
            If cn.State <> ConnectionState.Closed Then cn.Close()
            Return False
        End Try
        Try
            Dim strSQL As String
            'change qryPlantList to change plant ref to display minimum length e.g. 1 rather than with leading zeroes
            strSQL = "Drop table qryPlantList;"
            ' The existing saved query is removed so that CREATE PROCEDURE below can reuse its
            ' name; if qryPlantList does not exist, this statement throws and the whole step rolls
            ' back.
            Call New OleDbCommand(strSQL, cn, trans).ExecuteNonQuery()
            strSQL = "CREATE PROCEDURE qryPlantList AS "
            ' The constant 0 AS pc_CollectionID gives this query the same column that
            ' qryPlantListWithCollections fills from tblPlantCollections.
            strSQL = strSQL & "SELECT tblBlocks.bl_Code, tblBlocks.bl_Name, tblPlants.*, qryInspectionsForPlantList.*, 0 AS pc_CollectionID, "
            ' BotanicalName joins genus, species and subspecies with spaces and appends the
            ' cultivar in single quotes only when it is not empty. For example, Acer, palmatum,
            ' dissectum and an empty cultivar give "Acer palmatum dissectum"; Trim only strips the
            ' ends.
            strSQL = strSQL & "Trim(tblGenera.ge_GenusName+" & Chr(34) & " " & Chr(34) & "+tblPlants.pl_Species+" & Chr(34) & " " & Chr(34) & "+tblPlants.pl_Subspecies+IIf(tblPlants.pl_Cultivar=" & Chr(34) & Chr(34) & "," & Chr(34) & Chr(34) & "," & Chr(34) & " '" & Chr(34) & "+tblPlants.pl_Cultivar+" & Chr(34) & "'" & Chr(34) & ")) AS BotanicalName, "
            ' Plant_Ref uses Format without a mask, so the code has no padding. Block code A with
            ' plant code 12 gives "A - 12", and with subcode b gives "A - 12/b".
            strSQL = strSQL & "IIf(tblPlants.pl_PlantSubCode=" & Chr(34) & Chr(34) & ",tblBlocks.bl_Code+" & Chr(34) & " - " & Chr(34) & "+Format(tblPlants.pl_PlantCode),tblBlocks.bl_Code+" & Chr(34) & " - " & Chr(34) & "+Format(tblPlants.pl_PlantCode)+" & Chr(34) & "/" & Chr(34) & "+tblPlants.pl_PlantSubCode) AS Plant_Ref, "
            ' Plant_Ref_Sorted pads the plant code to five digits with the "00000" mask, so "A -
            ' 12" becomes "A - 00012". Text ordering then matches numeric ordering within a block.
            strSQL = strSQL & "IIf(tblPlants.pl_PlantSubCode=" & Chr(34) & Chr(34) & ",tblBlocks.bl_Code+" & Chr(34) & " - " & Chr(34) & "+Format(tblPlants.pl_PlantCode,""00000""),tblBlocks.bl_Code+" & Chr(34) & " - " & Chr(34) & "+Format(tblPlants.pl_PlantCode,""00000"")+" & Chr(34) & "/" & Chr(34) & "+tblPlants.pl_PlantSubCode) AS Plant_Ref_Sorted, "
            strSQL = strSQL & "tblPlantStatus.ps_Description, qryGenera.ge_GenusName, qryGenera.fa_Name, qryGenera.ge_FamilyID, qryGenera.fa_Classification "
            ' The INNER JOIN on tblBlocks drops plants whose pl_BlockID matches no block. The LEFT
            ' JOINs keep plants with no inspection summary or genus row. The RIGHT JOIN from
            ' tblPlantStatus keeps plants whose status id matches nothing.
            strSQL = strSQL & "FROM tblBlocks INNER JOIN ((tblPlantStatus RIGHT JOIN (tblPlants LEFT JOIN qryInspectionsForPlantList ON tblPlants.pl_ID = qryInspectionsForPlantList.in_PlantID) ON tblPlantStatus.ps_ID = tblPlants.pl_PlantStatusID) LEFT JOIN qryGenera ON tblPlants.pl_GenusID = qryGenera.ge_ID) ON tblBlocks.bl_ID = tblPlants.pl_BlockID; "
            Call New OleDbCommand(strSQL, cn, trans).ExecuteNonQuery()
            'remove map file and add default picture folder
            strSQL = "ALTER TABLE tblSettings DROP COLUMN se_MapFile;"
            Call New OleDbCommand(strSQL, cn, trans).ExecuteNonQuery()
            ' The new column is NOT NULL with an empty-string default, so readers of
            ' se_DefaultPictureFolder can expect text rather than Null.
            strSQL = "ALTER TABLE tblSettings ADD COLUMN se_DefaultPictureFolder text(255) NOT NULL default '';"
            Call New OleDbCommand(strSQL, cn, trans).ExecuteNonQuery()
            strSQL = "Update tblSettings Set se_DBVersion = '4.2.0.0';"
            Call New OleDbCommand(strSQL, cn, trans).ExecuteNonQuery()
            trans.Commit()
            Return True
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "UpdateDB_4_2_0_0")
            trans.Rollback()
            Return False
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Function

    Public Function UpdateDB_4_2_0_1(ByVal DBFilename As String) As Boolean
        Dim cn As New OleDbConnection("Provider=" & modGlobal.gstrProvider & ";Data Source=" & DBFilename)
        Dim trans As OleDbTransaction
        Try
            cn.Open()
            trans = cn.BeginTransaction  'start transaction
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "UpdateDB_4_2_0_1")
            If cn.State <> ConnectionState.Closed Then cn.Close()
            Return False
        End Try
        Try
            Dim strSQL As String
            'change procedures to cater for custom plant reference number padding
            strSQL = "Drop table qryPlantList;"
            Call New OleDbCommand(strSQL, cn, trans).ExecuteNonQuery()
            strSQL = "CREATE PROCEDURE qryPlantList AS "
            strSQL = strSQL & "SELECT tblBlocks.bl_Code, tblBlocks.bl_Name, tblPlants.*, qryInspectionsForPlantList.*, 0 AS pc_CollectionID, "
            strSQL = strSQL & "Trim(tblGenera.ge_GenusName+" & Chr(34) & " " & Chr(34) & "+tblPlants.pl_Species+" & Chr(34) & " " & Chr(34) & "+tblPlants.pl_Subspecies+IIf(tblPlants.pl_Cultivar=" & Chr(34) & Chr(34) & "," & Chr(34) & Chr(34) & "," & Chr(34) & " '" & Chr(34) & "+tblPlants.pl_Cultivar+" & Chr(34) & "'" & Chr(34) & ")) AS BotanicalName, "
            strSQL = strSQL & "IIf(tblPlants.pl_PlantSubCode=" & Chr(34) & Chr(34) & ",tblBlocks.bl_Code+" & Chr(34) & " - " & Chr(34) & "+Format(tblPlants.pl_PlantCode),tblBlocks.bl_Code+" & Chr(34) & " - " & Chr(34) & "+Format(tblPlants.pl_PlantCode)+" & Chr(34) & "/" & Chr(34) & "+tblPlants.pl_PlantSubCode) AS Plant_Ref, "
            ' VARZEROES matches no column in the joined tables, so the query expects it as a value
            ' at run time; String(VARZEROES, "0") builds the mask. For example, VARZEROES 3 turns
            ' block A, code 7 into "A - 007" and VARZEROES 5 into "A - 00007".
            strSQL = strSQL & "IIf(tblPlants.pl_PlantSubCode=" & Chr(34) & Chr(34) & ",tblBlocks.bl_Code+" & Chr(34) & " - " & Chr(34) & "+Format(tblPlants.pl_PlantCode,String(VARZEROES, " & Chr(34) & "0" & Chr(34) & ")),tblBlocks.bl_Code+" & Chr(34) & " - " & Chr(34) & "+Format(tblPlants.pl_PlantCode,String(VARZEROES, " & Chr(34) & "0" & Chr(34) & "))+" & Chr(34) & "/" & Chr(34) & "+tblPlants.pl_PlantSubCode) AS Plant_Ref_Sorted, "
            strSQL = strSQL & "tblPlantStatus.ps_Description, qryGenera.ge_GenusName, qryGenera.fa_Name, qryGenera.ge_FamilyID, qryGenera.fa_Classification "
            strSQL = strSQL & "FROM tblBlocks INNER JOIN ((tblPlantStatus RIGHT JOIN (tblPlants LEFT JOIN qryInspectionsForPlantList ON tblPlants.pl_ID = qryInspectionsForPlantList.in_PlantID) ON tblPlantStatus.ps_ID = tblPlants.pl_PlantStatusID) LEFT JOIN qryGenera ON tblPlants.pl_GenusID = qryGenera.ge_ID) ON tblBlocks.bl_ID = tblPlants.pl_BlockID; "
            Call New OleDbCommand(strSQL, cn, trans).ExecuteNonQuery()
            strSQL = "Drop table qryPlantListWithCollections;"
            ' The collections variant is dropped and recreated in the same transaction, so both
            ' list queries share the new padding rule or neither does.
            Call New OleDbCommand(strSQL, cn, trans).ExecuteNonQuery()
            strSQL = "CREATE PROCEDURE qryPlantListWithCollections AS "
            ' Here pc_CollectionID comes from tblPlantCollections, unlike the constant 0 in
            ' qryPlantList.
            strSQL = strSQL & "SELECT tblBlocks.bl_Code, tblBlocks.bl_Name, tblPlants.*, qryInspectionsForPlantList.*, tblPlantCollections.pc_CollectionID, "
            strSQL = strSQL & "Trim(tblGenera.ge_GenusName+" & Chr(34) & " " & Chr(34) & "+tblPlants.pl_Species+" & Chr(34) & " " & Chr(34) & "+tblPlants.pl_Subspecies+IIf(tblPlants.pl_Cultivar=" & Chr(34) & Chr(34) & "," & Chr(34) & Chr(34) & "," & Chr(34) & " '" & Chr(34) & "+tblPlants.pl_Cultivar+" & Chr(34) & "'" & Chr(34) & ")) AS BotanicalName, "
            ' This Plant_Ref separates the subcode with a space instead of "/" and relies on Trim.
            ' Code 12 with subcode b gives "A - 12 b", and with an empty subcode the trailing
            ' space is trimmed to "A - 12".
            strSQL = strSQL & "Trim(tblBlocks.bl_Code+" & Chr(34) & " - " & Chr(34) & "+Format(tblPlants.pl_PlantCode)+" & Chr(34) & " " & Chr(34) & "+tblPlants.pl_PlantSubCode) AS Plant_Ref, "
            strSQL = strSQL & "IIf(tblPlants.pl_PlantSubCode=" & Chr(34) & Chr(34) & ",tblBlocks.bl_Code+" & Chr(34) & " - " & Chr(34) & "+Format(tblPlants.pl_PlantCode,String(VARZEROES, " & Chr(34) & "0" & Chr(34) & ")),tblBlocks.bl_Code+" & Chr(34) & " - " & Chr(34) & "+Format(tblPlants.pl_PlantCode,String(VARZEROES, " & Chr(34) & "0" & Chr(34) & "))+" & Chr(34) & "/" & Chr(34) & "+tblPlants.pl_PlantSubCode) AS Plant_Ref_Sorted, "
            strSQL = strSQL & "tblPlantStatus.ps_Description, qryGenera.ge_GenusName, qryGenera.fa_Name, qryGenera.ge_FamilyID, qryGenera.fa_Classification "
            ' The INNER JOIN to tblPlantCollections keeps only plants that belong to a collection
            ' and yields one row per membership. A plant in two collections therefore appears
            ' twice.
            strSQL = strSQL & "FROM tblBlocks INNER JOIN (tblPlantStatus RIGHT JOIN (((tblPlants LEFT JOIN qryInspectionsForPlantList ON tblPlants.pl_ID = qryInspectionsForPlantList.in_PlantID) INNER JOIN tblPlantCollections ON tblPlants.pl_ID = tblPlantCollections.pc_PlantID) LEFT JOIN qryGenera ON tblPlants.pl_GenusID = qryGenera.ge_ID) ON tblPlantStatus.ps_ID = tblPlants.pl_PlantStatusID) ON tblBlocks.bl_ID = tblPlants.pl_BlockID; "
            Call New OleDbCommand(strSQL, cn, trans).ExecuteNonQuery()
            strSQL = "Drop table qryInspectionList;"
            ' qryInspectionList is recreated so that its Plant_Ref_Sorted also follows the
            ' VARZEROES padding.
            Call New OleDbCommand(strSQL, cn, trans).ExecuteNonQuery()
            strSQL = "CREATE PROCEDURE qryInspectionList AS "
            strSQL = strSQL & "SELECT tblInspections.in_ID, tblInspections.in_PlantID, tblBlocks.bl_Code, tblBlocks.bl_Name, tblFamily.fa_Name, tblGenera.ge_GenusName, "
            strSQL = strSQL & "tblPlants.pl_Species, tblPlants.pl_SubSpecies, tblPlants.pl_Cultivar, tblPlants.pl_CommonName, tblInspections.in_Date, "
            ' Yes/No flags are turned into display text such as "Dead" or "Labelled" and an empty
            ' string otherwise, so list columns show words instead of booleans.
            strSQL = strSQL & "IIf([tblInspections].[in_Dead]," & Chr(34) & "Dead" & Chr(34) & "," & Chr(34) & Chr(34) & ") AS dead, IIf([tblInspections].[in_Label]," & Chr(34) & "Labelled" & Chr(34) & "," & Chr(34) & Chr(34) & ") AS label, "
            strSQL = strSQL & "tblAgeClass.ac_Name, tblCondition.co_Name, tblInspections.in_LifeExpectancy, tblInspections.in_Height, tblInspections.in_Girth, "
            strSQL = strSQL & "tblInspections.in_Diameter, IIf([tblInspections].[in_MultiStemmed]," & Chr(34) & "M/S" & Chr(34) & "," & Chr(34) & Chr(34) & ") AS MultiStemmed, tblInspections.in_CrownSpreadNorth, "
            strSQL = strSQL & "tblInspections.in_CrownSpreadEast, tblInspections.in_CrownSpreadWest, tblInspections.in_CrownSpreadSouth, tblTimeframe.tf_Description, "
            strSQL = strSQL & "Trim(tblGenera.ge_GenusName+" & Chr(34) & " " & Chr(34) & "+tblPlants.pl_Species+" & Chr(34) & " " & Chr(34) & "+tblPlants.pl_Subspecies+IIf(tblPlants.pl_Cultivar=" & Chr(34) & Chr(34) & "," & Chr(34) & Chr(34) & "," & Chr(34) & " '" & Chr(34) & "+tblPlants.pl_Cultivar+" & Chr(34) & "'" & Chr(34) & ")) AS BotanicalName, "
            strSQL = strSQL & "IIf(tblPlants.pl_PlantSubCode=" & Chr(34) & Chr(34) & ",tblBlocks.bl_Code+" & Chr(34) & " - " & Chr(34) & "+Format(tblPlants.pl_PlantCode),tblBlocks.bl_Code+" & Chr(34) & " - " & Chr(34) & "+Format(tblPlants.pl_PlantCode)+" & Chr(34) & "/" & Chr(34) & "+tblPlants.pl_PlantSubCode) AS Plant_Ref, "
            strSQL = strSQL & "IIf(tblPlants.pl_PlantSubCode=" & Chr(34) & Chr(34) & ",tblBlocks.bl_Code+" & Chr(34) & " - " & Chr(34) & "+Format(tblPlants.pl_PlantCode,String(VARZEROES, " & Chr(34) & "0" & Chr(34) & ")),tblBlocks.bl_Code+" & Chr(34) & " - " & Chr(34) & "+Format(tblPlants.pl_PlantCode,String(VARZEROES, " & Chr(34) & "0" & Chr(34) & "))+" & Chr(34) & "/" & Chr(34) & "+tblPlants.pl_PlantSubCode) AS Plant_Ref_Sorted, "
            ' The raw id and code columns are kept beside the display columns so callers can
            ' filter on them. 0 AS pc_CollectionID keeps the column set in line with the plant
            ' list queries.
            strSQL = strSQL & "tblPlants.pl_BlockID, tblPlants.pl_GenusID, tblGenera.ge_FamilyID, tblInspections.in_AgeClassID, tblInspections.in_ConditionID, tblPlants.pl_PlantCode, tblPlants.pl_PlantSubCode, tblInspections.in_TimeframeID, 0 AS pc_CollectionID, tblInspections.in_HasRequiredWork, "
            ' The DisplayOrder columns of condition, age class and timeframe are exposed so
            ' results can be ordered by those lookup tables rather than by name.
            strSQL = strSQL & "IIf([tblInspections].[in_HasRequiredWork]," & Chr(34) & "Yes" & Chr(34) & "," & Chr(34) & Chr(34) & ") AS RW, tblInspections.in_HeightOfCrownClearance, tblInspections.in_Category, tblPlants.pl_GPS, tblCondition.co_DisplayOrder, tblAgeClass.ac_DisplayOrder, tblTimeframe.tf_DisplayOrder "
            ' The INNER JOIN to tblInspections gives one row per inspection, and the INNER JOIN to
            ' tblBlocks drops plants with no matching block. The RIGHT JOINs keep inspections
            ' whose condition, age class, timeframe or genus has no matching row.
            strSQL = strSQL & "FROM tblFamily RIGHT JOIN (tblBlocks INNER JOIN (tblCondition RIGHT JOIN (tblAgeClass RIGHT JOIN (tblTimeframe RIGHT JOIN ((tblGenera RIGHT JOIN tblPlants ON tblGenera.ge_ID = tblPlants.pl_GenusID) INNER JOIN tblInspections ON tblPlants.pl_ID = tblInspections.in_PlantID) ON tblTimeframe.tf_ID = tblInspections.in_TimeframeID) ON tblAgeClass.ac_ID = tblInspections.in_AgeClassID) ON tblCondition.co_ID = tblInspections.in_ConditionID) ON tblBlocks.bl_ID = tblPlants.pl_BlockID) ON tblFamily.fa_ID = tblGenera.ge_FamilyID; "
            Call New OleDbCommand(strSQL, cn, trans).ExecuteNonQuery()
            strSQL = "Drop table qrySchedule;"
            Call New OleDbCommand(strSQL, cn, trans).ExecuteNonQuery()
            ' qrySchedule builds its plant references from block and plant codes stored on the
            ' tblWorkSchedule row itself and does not join tblPlants.
            strSQL = "CREATE PROCEDURE qrySchedule AS "
            strSQL = strSQL & "SELECT tblStaff.st_name, tblWorkSchedule.ws_staff_id, "
            strSQL = strSQL & "IIf(tblWorkSchedule.ws_PlantSubCode=" & Chr(34) & Chr(34) & ",tblWorkSchedule.ws_BlockCode+" & Chr(34) & " - " & Chr(34) & "+Format(tblWorkSchedule.ws_PlantCode),tblWorkSchedule.ws_BlockCode+" & Chr(34) & " - " & Chr(34) & "+Format(tblWorkSchedule.ws_PlantCode)+" & Chr(34) & "/" & Chr(34) & "+tblWorkSchedule.ws_PlantSubCode) AS ws_plant, "
            strSQL = strSQL & "tblWorkSchedule.ws_botanical_name, tblWorkSchedule.ws_codes, tblWorkSchedule.ws_text, tblWorkSchedule.ws_date_allocated, tblWorkSchedule.ws_date_complete, tblWorkSchedule.ws_GPS, "
            ' ws_plant_ref_sorted follows the same VARZEROES padding as the plant queries, e.g.
            ' block code B, plant code 42 and VARZEROES 4 give "B - 0042".
            strSQL = strSQL & "IIf(tblWorkSchedule.ws_PlantSubCode=" & Chr(34) & Chr(34) & ",tblWorkSchedule.ws_BlockCode+" & Chr(34) & " - " & Chr(34) & "+Format(tblWorkSchedule.ws_PlantCode,String(VARZEROES," & Chr(34) & "0" & Chr(34) & ")),tblWorkSchedule.ws_BlockCode+" & Chr(34) & " - " & Chr(34) & "+Format(tblWorkSchedule.ws_PlantCode,String(VARZEROES," & Chr(34) & "0" & Chr(34) & "))+" & Chr(34) & "/" & Chr(34) & "+tblWorkSchedule.ws_PlantSubCode) AS ws_plant_ref_sorted, "
            strSQL = strSQL & "tblWorkSchedule.ws_BlockID, tblWorkSchedule.ws_PlantCode, tblWorkSchedule.ws_PlantSubCode, tblWorkSchedule.ws_id, tblWorkSchedule.ws_plant_id, tblWorkSchedule.ws_CommonName, tblWorkSchedule.ws_BlockCode, tblWorkSchedule.ws_BlockName "
            ' The LEFT JOIN keeps schedule rows whose ws_staff_id matches no staff member; st_name
            ' is then Null for those rows.
            strSQL = strSQL & "FROM tblWorkSchedule LEFT JOIN tblStaff ON tblWorkSchedule.ws_staff_id = tblStaff.st_id "
            strSQL = strSQL & "ORDER BY tblStaff.st_name, tblWorkSchedule.ws_plant_ref_sorted; "
            Call New OleDbCommand(strSQL, cn, trans).ExecuteNonQuery()
            ' The column is added after all four queries are recreated and is given no value in
            ' this step.
            strSQL = "ALTER TABLE tblSettings ADD COLUMN se_PlantNumberDigits integer;"
            Call New OleDbCommand(strSQL, cn, trans).ExecuteNonQuery()
            strSQL = "Update tblSettings Set se_DBVersion = '4.2.0.1';"
            Call New OleDbCommand(strSQL, cn, trans).ExecuteNonQuery()
            trans.Commit()
            Return True
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "UpdateDB_4_2_0_1")
            trans.Rollback()
            Return False
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Function

    Public Function UpdateDB_4_3_0_0(ByVal DBFilename As String) As Boolean
        Dim cn As New OleDbConnection("Provider=" & modGlobal.gstrProvider & ";Data Source=" & DBFilename)
        Dim trans As OleDbTransaction
        Try
            cn.Open()
            trans = cn.BeginTransaction  'start transaction
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "UpdateDB_4_3_0_0")
            If cn.State <> ConnectionState.Closed Then cn.Close()
            Return False
        End Try
        Try
            Dim strSQL As String

            'create timestamp table
            strSQL = "CREATE TABLE tblTimestamp ( "
            ' COUNTER makes ts_id an auto-numbered primary key, so the INSERT below supplies only
            ' ts_LastUpdated.
            strSQL = strSQL & "ts_id COUNTER Primary Key, "
            strSQL = strSQL & "ts_LastUpdated Date) "
            Call New OleDbCommand(strSQL, cn, trans).ExecuteNonQuery()
            ''insert in to timestamp table
            strSQL = "INSERT INTO tblTimestamp (ts_LastUpdated) "
            ' The current local time is written as a quoted literal in day, abbreviated month
            ' name, year and 24-hour time form. The month text comes from the current culture's
            ' DateTimeFormat.
            strSQL = strSQL & "VALUES ('" & Now.ToString("dd-MMM-yyyy HH:mm:ss") & "') "
            Call New OleDbCommand(strSQL, cn, trans).ExecuteNonQuery()

            'add parentage field to plants table
            strSQL = "ALTER TABLE tblPlants ADD COLUMN pl_Parentage text(250) NULL;"
            Call New OleDbCommand(strSQL, cn, trans).ExecuteNonQuery()

            'create table to handle pictures
            strSQL = "CREATE TABLE tblPictures ( "
            ' Each picture row links to a plant through pi_plant_id, has its own caption and file
            ' text, and carries a YESNO flag marking it as the plant's primary picture.
            strSQL = strSQL & "pi_id COUNTER Primary Key, "
            strSQL = strSQL & "pi_plant_id Integer, "
            strSQL = strSQL & "pi_caption Text (250), "
            strSQL = strSQL & "pi_picture Text (250), "
            strSQL = strSQL & "pi_primary YESNO) "
            Call New OleDbCommand(strSQL, cn, trans).ExecuteNonQuery()

            'add procedure for selecting primary picture
            strSQL = "CREATE PROCEDURE qryPrimaryPicture AS "
            strSQL = strSQL & "SELECT tblPictures.pi_plant_id, tblPictures.pi_caption, tblPictures.pi_picture "
            ' -1 is how the database stores a true Yes/No value, so this keeps only rows flagged
            ' as primary.
            strSQL = strSQL & "FROM tblPictures WHERE tblPictures.pi_primary" & "=-1;"
            Call New OleDbCommand(strSQL, cn, trans).ExecuteNonQuery()

            'add primary picture to qryPlantlist proc
            strSQL = "Drop table qryPlantList;"
            ' qryPlantList is recreated only after tblPictures and qryPrimaryPicture exist,
            ' because the new definition joins qryPrimaryPicture; the reverse order would make
            ' CREATE PROCEDURE refer to a missing object.
            Call New OleDbCommand(strSQL, cn, trans).ExecuteNonQuery()
            strSQL = "CREATE PROCEDURE qryPlantList AS "
            strSQL = strSQL & "SELECT tblBlocks.bl_Code, tblBlocks.bl_Name, tblPlants.*, qryInspectionsForPlantList.*, 0 AS pc_CollectionID, "
            strSQL = strSQL & "Trim(tblGenera.ge_GenusName+" & Chr(34) & " " & Chr(34) & "+tblPlants.pl_Species+" & Chr(34) & " " & Chr(34) & "+tblPlants.pl_Subspecies+IIf(tblPlants.pl_Cultivar=" & Chr(34) & Chr(34) & "," & Chr(34) & Chr(34) & "," & Chr(34) & " '" & Chr(34) & "+tblPlants.pl_Cultivar+" & Chr(34) & "'" & Chr(34) & ")) AS BotanicalName, "
            strSQL = strSQL & "IIf(tblPlants.pl_PlantSubCode=" & Chr(34) & Chr(34) & ",tblBlocks.bl_Code+" & Chr(34) & " - " & Chr(34) & "+Format(tblPlants.pl_PlantCode),tblBlocks.bl_Code+" & Chr(34) & " - " & Chr(34) & "+Format(tblPlants.pl_PlantCode)+" & Chr(34) & "/" & Chr(34) & "+tblPlants.pl_PlantSubCode) AS Plant_Ref, "
            strSQL = strSQL & "IIf(tblPlants.pl_PlantSubCode=" & Chr(34) & Chr(34) & ",tblBlocks.bl_Code+" & Chr(34) & " - " & Chr(34) & "+Format(tblPlants.pl_PlantCode,String(VARZEROES," & Chr(34) & "0" & Chr(34) & ")),tblBlocks.bl_Code+" & Chr(34) & " - " & Chr(34) & "+Format(tblPlants.pl_PlantCode,String(VARZEROES," & Chr(34) & "0" & Chr(34) & "))+" & Chr(34) & "/" & Chr(34) & "+tblPlants.pl_PlantSubCode) AS Plant_Ref_Sorted, "
            strSQL = strSQL & "tblPlantStatus.ps_Description, qryGenera.ge_GenusName, qryGenera.fa_Name, qryGenera.ge_FamilyID, qryGenera.fa_Classification, qryPrimaryPicture.pi_picture, qryPrimaryPicture.pi_caption "
            ' The LEFT JOIN to qryPrimaryPicture keeps plants without a primary picture, with
            ' pi_picture and pi_caption Null. A plant with two primary rows would appear twice.
            strSQL = strSQL & "FROM tblBlocks INNER JOIN (((tblPlantStatus RIGHT JOIN (tblPlants LEFT JOIN qryInspectionsForPlantList ON tblPlants.pl_ID = qryInspectionsForPlantList.in_PlantID) ON tblPlantStatus.ps_ID = tblPlants.pl_PlantStatusID) LEFT JOIN qryGenera ON tblPlants.pl_GenusID = qryGenera.ge_ID) LEFT JOIN qryPrimaryPicture ON tblPlants.pl_ID = qryPrimaryPicture.pi_plant_id) ON tblBlocks.bl_ID = tblPlants.pl_BlockID; "
            Call New OleDbCommand(strSQL, cn, trans).ExecuteNonQuery()
            strSQL = "Drop table qryPlantListWithCollections;"
            Call New OleDbCommand(strSQL, cn, trans).ExecuteNonQuery()
            strSQL = "CREATE PROCEDURE qryPlantListWithCollections AS "
            strSQL = strSQL & "SELECT tblBlocks.bl_Code, tblBlocks.bl_Name, tblPlants.*, qryInspectionsForPlantList.*, tblPlantCollections.pc_CollectionID, "
            strSQL = strSQL & "Trim(tblGenera.ge_GenusName+" & Chr(34) & " " & Chr(34) & "+tblPlants.pl_Species+" & Chr(34) & " " & Chr(34) & "+tblPlants.pl_Subspecies+IIf(tblPlants.pl_Cultivar=" & Chr(34) & Chr(34) & "," & Chr(34) & Chr(34) & "," & Chr(34) & " '" & Chr(34) & "+tblPlants.pl_Cultivar+" & Chr(34) & "'" & Chr(34) & ")) AS BotanicalName, "
            strSQL = strSQL & "Trim(tblBlocks.bl_Code+" & Chr(34) & " - " & Chr(34) & "+Format(tblPlants.pl_PlantCode)+" & Chr(34) & " " & Chr(34) & "+tblPlants.pl_PlantSubCode) AS Plant_Ref, "
            strSQL = strSQL & "IIf(tblPlants.pl_PlantSubCode=" & Chr(34) & Chr(34) & ",tblBlocks.bl_Code+" & Chr(34) & " - " & Chr(34) & "+Format(tblPlants.pl_PlantCode,String(VARZEROES," & Chr(34) & "0" & Chr(34) & ")),tblBlocks.bl_Code+" & Chr(34) & " - " & Chr(34) & "+Format(tblPlants.pl_PlantCode,String(VARZEROES," & Chr(34) & "0" & Chr(34) & "))+" & Chr(34) & "/" & Chr(34) & "+tblPlants.pl_PlantSubCode) AS Plant_Ref_Sorted, "
            strSQL = strSQL & "tblPlantStatus.ps_Description, qryGenera.ge_GenusName, qryGenera.fa_Name, qryGenera.ge_FamilyID, qryGenera.fa_Classification, qryPrimaryPicture.pi_picture, qryPrimaryPicture.pi_caption "
            ' Same primary-picture LEFT JOIN as qryPlantList, applied outside the collection
            ' joins, so each collection membership row gets the plant's primary picture.
            strSQL = strSQL & "FROM tblBlocks INNER JOIN ((tblPlantStatus RIGHT JOIN (((tblPlants LEFT JOIN qryInspectionsForPlantList ON tblPlants.pl_ID = qryInspectionsForPlantList.in_PlantID) INNER JOIN tblPlantCollections ON tblPlants.pl_ID = tblPlantCollections.pc_PlantID) LEFT JOIN qryGenera ON tblPlants.pl_GenusID = qryGenera.ge_ID) ON tblPlantStatus.ps_ID = tblPlants.pl_PlantStatusID) LEFT JOIN qryPrimaryPicture ON tblPlants.pl_ID = qryPrimaryPicture.pi_plant_id) ON tblBlocks.bl_ID = tblPlants.pl_BlockID; "
            Call New OleDbCommand(strSQL, cn, trans).ExecuteNonQuery()

            ''copy any pictures over from the plant table 
            strSQL = "INSERT INTO tblPictures (pi_plant_id, pi_caption,pi_picture,pi_primary) "
            ' Each plant with a non-empty pl_picture gets one tblPictures row with an empty
            ' caption and pi_primary set from the literal 1. Plants with an empty pl_picture get
            ' no row.
            strSQL = strSQL & "SELECT pl_id, '' as caption, pl_picture, 1 as prim  "
            strSQL = strSQL & "FROM tblPlants where pl_picture <> ''"
            Call New OleDbCommand(strSQL, cn, trans).ExecuteNonQuery()

            ' The version is stamped only after the picture copy, so a failed copy leaves the file
            ' at its earlier version once the rollback runs.
            strSQL = "Update tblSettings Set se_DBVersion = '4.3.0.0';"
            Call New OleDbCommand(strSQL, cn, trans).ExecuteNonQuery()
            trans.Commit()
            Return True
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "UpdateDB_4_3_0_0")
            trans.Rollback()
            Return False
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Function

End Class
