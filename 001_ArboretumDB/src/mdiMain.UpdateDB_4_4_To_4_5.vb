#Region " Imports "
Imports System.Data.OleDb

Imports System.Windows.Forms
#End Region

Partial Public Class mdiMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds the in_RiskInspectedBy column and rebuilds qryInspectionList and qryRiskAssessment to
    ''' return it. It then replaces the primary keys of tblAgeClass and tblCondition with new
    ''' COUNTER (AutoNumber) keys and remaps the matching tblInspections foreign keys. Returns True
    ''' only when every statement ran and the transaction committed.
    ''' </summary>
    Public Function UpdateDB_4_4_0_4(ByVal DBFilename As String) As Boolean
        Dim SQL As String
        ' The connection is closed in the first Catch if setup fails, and otherwise in the Finally
        ' of the second Try.
        Dim dbConnection As New OleDbConnection("Provider=" & gstrProvider & ";Data Source=" & DBFilename)
        Dim objTrans As OleDbTransaction

        ' Opening the connection and starting the transaction get their own Try, because objTrans
        ' is not assigned yet here and there is nothing to roll back.
        Try
            dbConnection.Open()
            objTrans = dbConnection.BeginTransaction()
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "UpdateDB_4_4_0_4")
            If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
            Return False
        End Try

        Try
            ' The column is added before the two queries that select it are recreated below.
            SQL = "ALTER TABLE tblInspections ADD COLUMN in_RiskInspectedBy Text(50);"
            ' Every command gets objTrans. ADO.NET rejects a command on a connection with a
            ' pending transaction unless that transaction is set on the command.
            Dim Command As New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            '----- update qryInspectionList ---
            SQL = "Drop table qryInspectionList;"
            ' The stored query of this name is dropped first so the CREATE PROCEDURE with the same
            ' name below can succeed.
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            ' One row per inspection, joined to its plant, block, genus and family and to the
            ' lookup tables. The outer joins keep inspections whose lookup IDs find no match.
            ' Plant_Ref gives "A - 7" for block code A, plant code 7 and an empty subcode, and "A
            ' - 7/b" when the subcode is "b". Plant_Ref_Sorted zero-pads the plant code to
            ' VARZEROES digits, so with VARZEROES at 4 it gives "A - 0007". InspectionType,
            ' RiskAcceptability and Zoning return an empty string when the left-joined lookup row
            ' is missing.
            SQL = "CREATE PROCEDURE qryInspectionList AS "
            SQL = SQL & "SELECT tblInspections.in_ID, tblInspections.in_PlantID, tblBlocks.bl_Code, tblBlocks.bl_Name, "
            SQL = SQL & "tblFamily.fa_Name, tblGenera.ge_GenusName, tblPlants.pl_Species, tblPlants.pl_SubSpecies, "
            SQL = SQL & "tblPlants.pl_Cultivar, tblPlants.pl_CommonName, tblInspections.in_Date, "
            SQL = SQL & "IIf([tblInspections].[in_Dead],""Dead"","""") AS dead, IIf([tblInspections].[in_Label],""Labelled"","""") AS label, "
            SQL = SQL & "tblAgeClass.ac_Name, tblCondition.co_Name, tblInspections.in_LifeExpectancy, tblInspections.in_Height, "
            SQL = SQL & "tblInspections.in_Girth, tblInspections.in_Diameter, IIf([tblInspections].[in_MultiStemmed],""M/S"","""") AS MultiStemmed, "
            SQL = SQL & "tblInspections.in_CrownSpreadNorth, tblInspections.in_CrownSpreadEast, tblInspections.in_CrownSpreadWest, "
            SQL = SQL & "tblInspections.in_CrownSpreadSouth, tblTimeframe.tf_Description, "
            ' Trim removes the trailing space left by an empty subspecies. For example, "Acer"+"
            ' "+"rubrum"+" "+"" with no cultivar becomes "Acer rubrum". A cultivar is appended in
            ' single quotes.
            SQL = SQL & "Trim(tblGenera.ge_GenusName+"" ""+tblPlants.pl_Species+"" ""+tblPlants.pl_Subspecies+IIf(tblPlants.pl_Cultivar="""","""","" '""+tblPlants.pl_Cultivar+""'"")) AS BotanicalName, "
            SQL = SQL & "IIf(tblPlants.pl_PlantSubCode="""",tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode),tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode)+""/""+tblPlants.pl_PlantSubCode) AS Plant_Ref, "
            SQL = SQL & "IIf(tblPlants.pl_PlantSubCode="""",tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode,String(VARZEROES,""0"")),tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode,String(VARZEROES,""0""))+""/""+tblPlants.pl_PlantSubCode) AS Plant_Ref_Sorted, "
            SQL = SQL & "tblPlants.pl_BlockID, tblPlants.pl_GenusID, tblGenera.ge_FamilyID, tblInspections.in_AgeClassID, "
            SQL = SQL & "tblInspections.in_ConditionID, tblPlants.pl_PlantCode, tblPlants.pl_PlantSubCode, "
            ' Every row gets a constant 0 in pc_CollectionID.
            SQL = SQL & "tblInspections.in_TimeframeID, 0 AS pc_CollectionID, tblInspections.in_HasRequiredWork, "
            SQL = SQL & "IIf([tblInspections].[in_HasRequiredWork],""Yes"","""") AS RW, "
            SQL = SQL & "tblInspections.in_HeightOfCrownClearance, tblInspections.in_Category, tblPlants.pl_GPS, "
            SQL = SQL & "tblCondition.co_DisplayOrder, tblAgeClass.ac_DisplayOrder, tblTimeframe.tf_DisplayOrder, "
            SQL = SQL & "tblInspections.in_ZoningID, tblInspections.in_InspectionTypeID, tblInspections.in_RiskAcceptabilityID, "
            SQL = SQL & "tblInspections.in_LastRiskInspection, IIf([it_code] Is Null,'',CStr([it_code])+' -  '+[it_description]) AS InspectionType, "
            SQL = SQL & "IIf([ra_code] Is Null,'',[ra_code]+' -  '+[ra_description]) AS RiskAcceptability, IIf([zo_code] Is Null,'',CStr([zo_code])+' -  '+[zo_description]) AS Zoning, in_RiskInspectedBy "
            SQL = SQL & "FROM tblFamily RIGHT JOIN (tblBlocks INNER JOIN ((((tblCondition RIGHT JOIN "
            SQL = SQL & "(tblAgeClass RIGHT JOIN (tblTimeframe RIGHT JOIN ((tblGenera RIGHT JOIN tblPlants ON tblGenera.ge_ID = tblPlants.pl_GenusID) "
            SQL = SQL & "INNER JOIN tblInspections ON tblPlants.pl_ID = tblInspections.in_PlantID) ON tblTimeframe.tf_ID = tblInspections.in_TimeframeID) "
            SQL = SQL & "ON tblAgeClass.ac_ID = tblInspections.in_AgeClassID) ON tblCondition.co_ID = tblInspections.in_ConditionID) "
            SQL = SQL & "LEFT JOIN tblInspectionType ON tblInspections.in_InspectionTypeID = tblInspectionType.it_id) LEFT JOIN "
            SQL = SQL & "tblRiskAcceptability ON tblInspections.in_RiskAcceptabilityID = tblRiskAcceptability.ra_id) LEFT JOIN "
            SQL = SQL & "tblZoning ON tblInspections.in_ZoningID = tblZoning.zo_id) ON tblBlocks.bl_ID = tblPlants.pl_BlockID) "
            SQL = SQL & "ON tblFamily.fa_ID = tblGenera.ge_FamilyID; "
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()


            '---- update query qryRiskAssessment 
            SQL = "Drop table qryRiskAssessment;"
            ' qryRiskAssessment is dropped and recreated after qryInspectionList, because it
            ' selects columns from that query, including the new in_RiskInspectedBy.
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            ' Keeps only inspections whose in_Date equals the plant's LatestInspectionDate from
            ' qryLatestInspectionDateForPlant and whose in_LastRiskInspection is set. Two
            ' inspections of one plant on the same latest date both appear.
            SQL = "CREATE PROCEDURE qryRiskAssessment AS "
            SQL = SQL & "SELECT qryInspectionList.in_ID, qryInspectionList.in_PlantID, qryInspectionList.bl_Code, "
            SQL = SQL & "qryInspectionList.bl_Name, qryInspectionList.BotanicalName, qryInspectionList.Plant_Ref, "
            SQL = SQL & "qryInspectionList.Plant_Ref_Sorted, qryInspectionList.in_ZoningID, qryInspectionList.in_InspectionTypeID, "
            SQL = SQL & "qryInspectionList.in_RiskAcceptabilityID, qryInspectionList.in_LastRiskInspection, "
            SQL = SQL & "qryInspectionList.InspectionType, qryInspectionList.RiskAcceptability, qryInspectionList.Zoning, in_RiskInspectedBy, "
            SQL = SQL & "qryInspectionList.pl_PlantCode, qryInspectionList.pl_PlantSubCode, qryInspectionList.pl_BlockID, qryInspectionList.pl_GPS "
            SQL = SQL & "FROM qryInspectionList INNER JOIN qryLatestInspectionDateForPlant ON "
            SQL = SQL & "(qryInspectionList.in_PlantID = qryLatestInspectionDateForPlant.in_PlantID) AND "
            SQL = SQL & "(qryInspectionList.in_Date = qryLatestInspectionDateForPlant.LatestInspectionDate) "
            SQL = SQL & "WHERE (((qryInspectionList.in_LastRiskInspection) Is Not Null)); "
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            ' The key is renumbered in six steps. First the old ac_id values are copied into a
            ' temporary acid column. Next the relationship from tblInspections and the indexes on
            ' ac_id are dropped, since they hold the column. Then ac_id is dropped, re-added as a
            ' COUNTER primary key, and tblInspections is remapped through acid. This order is
            ' required: the remap must run while acid still holds the old numbers.
            SQL = "ALTER TABLE tblAgeClass ADD COLUMN acid INTEGER"
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            SQL = "update tblAgeClass set acid = ac_id"
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            ' The constraint has to go before the indexes and column it depends on can be dropped.
            SQL = "alter table tblinspections drop constraint tblAgeClasstblInspections"
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            SQL = "DROP INDEX AgeClassID ON tblAgeClass"
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            SQL = "DROP INDEX PrimaryKey ON tblAgeClass"
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            SQL = "alter table tblAgeClass drop column ac_id"
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            ' Adding a COUNTER column gives every existing row a new generated number, which need
            ' not equal its old ac_id.
            SQL = "ALTER TABLE tblAgeClass ADD COLUMN ac_id COUNTER Primary Key"
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            ' Each inspection is matched on its old key and moved to the new one. For example, if
            ' an old ac_id of 5 is now ac_id 2, inspections with in_AgeClassID 5 join on acid 5
            ' and become 2. Inspections whose in_AgeClassID matches no acid keep their value.
            SQL = "UPDATE tblInspections INNER JOIN tblAgeClass ON tblInspections.in_AgeClassID = tblAgeClass.acid SET tblInspections.in_AgeClassID = [tblAgeClass].[ac_id]"
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            SQL = "ALTER TABLE tblAgeClass DROP COLUMN acid INTEGER"
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()


            ' tblCondition goes through the same sequence as tblAgeClass: copy co_id to coid, drop
            ' the relationship and indexes, recreate co_id as a COUNTER primary key, remap
            ' in_ConditionID, then drop coid.
            SQL = "ALTER TABLE tblCondition ADD COLUMN coid INTEGER"
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            SQL = "update tblCondition set coid = co_id"
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            SQL = "alter table tblinspections drop constraint tblConditiontblInspections"
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            SQL = "DROP INDEX ConditionID ON tblCondition"
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            SQL = "DROP INDEX PrimaryKey ON tblCondition"
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            SQL = "alter table tblCondition drop column co_id"
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            SQL = "ALTER TABLE tblCondition ADD COLUMN co_id COUNTER Primary Key"
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            ' This must run before coid is dropped, because coid is the only link from the old
            ' condition numbers to the new co_id values.
            SQL = "UPDATE tblInspections INNER JOIN tblCondition ON tblInspections.in_ConditionID = tblCondition.coid SET tblInspections.in_ConditionID = [tblCondition].[co_id]"
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            SQL = "ALTER TABLE tblCondition DROP COLUMN coid INTEGER"
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()


            ' The version is written last inside the transaction, so it is only committed together
            ' with the schema changes above.
            SQL = "Update tblSettings Set se_DBVersion = '4.4.0.4';"
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            'Update last updated datetime
            SQL = "UPDATE tblTimestamp SET ts_LastUpdated = '" & Now.ToString("dd-MMM-yyyy HH:mm:ss") & "' WHERE ts_id=1 "
            ' The current local time is written as text with an abbreviated month name and a
            ' 24-hour clock. Only the row with ts_id=1 is changed.
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            ' Nothing is committed until every statement has succeeded. An exception in any
            ' statement jumps to the Catch and rolls back the whole step.
            objTrans.Commit()
            Return True
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "UpdateDB_4_4_0_4")
            ' objTrans is always assigned by this point, because the first Try returns before
            ' reaching here if BeginTransaction fails.
            objTrans.Rollback()
            Return False
        Finally
            ' Finally runs after both Return statements, so the connection is closed whether the
            ' step succeeds or fails.
            If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
        End Try

    End Function

    ''' <summary>
    ''' Recreates qryZoning, qryInspectionsForPlantList and qryInspectionListWithCollections so the
    ''' inspection queries return in_RiskInspectedBy and the risk columns. It also recodes
    ''' inspection category R as U. It uses the same transaction and error handling as
    ''' UpdateDB_4_4_0_4.
    ''' </summary>
    Public Function UpdateDB_4_4_0_6(ByVal DBFilename As String) As Boolean
        Dim SQL As String
        Dim dbConnection As New OleDbConnection("Provider=" & gstrProvider & ";Data Source=" & DBFilename)
        Dim objTrans As OleDbTransaction

        Try
            dbConnection.Open()
            objTrans = dbConnection.BeginTransaction()
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "UpdateDB_4_4_0_6")
            If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
            Return False
        End Try

        Try

            SQL = "Drop table qryZoning;"
            Dim Command As New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            SQL = "CREATE PROCEDURE qryZoning AS "
            ' Lists each zone as "code - description", with the code converted by CStr, ordered by
            ' zo_code.
            SQL = SQL & "SELECT tblZoning.zo_id, CStr([zo_code])+' - '+[zo_description] AS Zoning FROM tblZoning ORDER BY tblZoning.zo_code; "
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()


            SQL = "Drop table qryInspectionsForPlantList;"
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            ' Returns only each plant's latest inspection or inspections, joined on both plant ID
            ' and LatestInspectionDate. It joins tblAgeClass and tblCondition on ac_id and co_id,
            ' which in databases upgraded by UpdateDB_4_4_0_4 are the renumbered COUNTER keys.
            ' Missing lookups still leave the inspection row in place, because of the RIGHT and
            ' LEFT joins.
            SQL = "CREATE PROCEDURE qryInspectionsForPlantList AS "
            SQL = SQL & "SELECT tblInspections.in_PlantID, tblInspections.in_Date, IIf([tblInspections].[in_Dead],""Dead"","""") AS dead, "
            SQL = SQL & "IIf([tblInspections].[in_Label],""Labelled"","""") AS label, tblAgeClass.ac_Name, tblCondition.co_Name, "
            SQL = SQL & "tblInspections.in_LifeExpectancy, tblInspections.in_AgeClassID, tblInspections.in_ConditionID,  "
            SQL = SQL & "tblTimeframe.tf_Description, tblInspections.in_Height, tblInspections.in_Girth, tblInspections.in_HasRequiredWork, "
            SQL = SQL & "IIf([tblInspections].[in_HasRequiredWork],""Yes"","""") AS RW, tblInspections.in_Category, tblInspections.in_Diameter, "
            SQL = SQL & "IIf([tblInspections].[in_MultiStemmed],""M/S"","""") AS MultiStemmed, tblInspections.in_HeightOfCrownClearance,  "
            SQL = SQL & "tblInspections.in_CrownSpreadNorth, tblInspections.in_CrownSpreadEast, tblInspections.in_CrownSpreadSouth,  "
            SQL = SQL & "tblInspections.in_CrownSpreadWest, tblInspections.in_Notes, tblInspections.in_ID, tblCondition.co_DisplayOrder,  "
            SQL = SQL & "tblAgeClass.ac_DisplayOrder, tblTimeframe.tf_DisplayOrder, IIf([it_code] Is Null,'',CStr([it_code])+' - '+[it_description]) AS InspectionType, "
            SQL = SQL & "IIf([ra_code] Is Null,'',[ra_code]+' - '+[ra_description]) AS RiskAcceptability,  "
            SQL = SQL & "IIf([zo_code] Is Null,'',CStr([zo_code])+' - '+[zo_description]) AS Zoning, tblInspections.in_LastRiskInspection, tblInspections.in_RiskInspectedBy "
            SQL = SQL & "FROM (((tblCondition RIGHT JOIN (tblAgeClass RIGHT JOIN (tblTimeframe RIGHT JOIN (qryLatestInspectionDateForPlant INNER JOIN tblInspections ON "
            SQL = SQL & "(qryLatestInspectionDateForPlant.in_PlantID = tblInspections.in_PlantID) AND  "
            SQL = SQL & "(qryLatestInspectionDateForPlant.LatestInspectionDate = tblInspections.in_Date)) ON  "
            SQL = SQL & "tblTimeframe.tf_ID = tblInspections.in_TimeframeID) ON  "
            SQL = SQL & "tblAgeClass.ac_id = tblInspections.in_AgeClassID) ON  "
            SQL = SQL & "tblCondition.co_id = tblInspections.in_ConditionID) LEFT JOIN tblZoning ON  "
            SQL = SQL & "tblInspections.in_ZoningID = tblZoning.zo_id) LEFT JOIN tblRiskAcceptability  "
            SQL = SQL & "ON tblInspections.in_RiskAcceptabilityID = tblRiskAcceptability.ra_id) LEFT JOIN tblInspectionType  "
            SQL = SQL & "ON tblInspections.in_InspectionTypeID = tblInspectionType.it_id; "
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            SQL = "Drop table qryInspectionListWithCollections;"
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            ' The inner join to tblPlantCollections returns one row per inspection for each
            ' collection the plant belongs to, and drops plants in no collection. Rows are ordered
            ' by the zero-padded Plant_Ref_Sorted, so plant codes sort numerically within a block.
            SQL = "CREATE PROCEDURE qryInspectionListWithCollections AS "
            SQL = SQL & "SELECT tblPlantCollections.pc_CollectionID, qryInspectionList.in_ID, qryInspectionList.in_PlantID,  "
            SQL = SQL & "qryInspectionList.bl_Code, qryInspectionList.bl_Name, qryInspectionList.fa_Name,  "
            SQL = SQL & "qryInspectionList.ge_GenusName, qryInspectionList.pl_Species, qryInspectionList.pl_SubSpecies,  "
            SQL = SQL & "qryInspectionList.pl_Cultivar, qryInspectionList.pl_CommonName, qryInspectionList.in_Date,  "
            SQL = SQL & "qryInspectionList.dead, qryInspectionList.label, qryInspectionList.ac_Name, qryInspectionList.co_Name,  "
            SQL = SQL & "qryInspectionList.in_LifeExpectancy, qryInspectionList.in_Height, qryInspectionList.in_Girth,  "
            SQL = SQL & "qryInspectionList.in_Diameter, qryInspectionList.MultiStemmed, qryInspectionList.in_CrownSpreadNorth,  "
            SQL = SQL & "qryInspectionList.in_CrownSpreadEast, qryInspectionList.in_CrownSpreadWest,  "
            SQL = SQL & "qryInspectionList.in_CrownSpreadSouth, qryInspectionList.tf_Description, qryInspectionList.BotanicalName,  "
            SQL = SQL & "qryInspectionList.Plant_Ref, qryInspectionList.Plant_Ref_Sorted, qryInspectionList.pl_BlockID,  "
            SQL = SQL & "qryInspectionList.pl_GenusID, qryInspectionList.ge_FamilyID, qryInspectionList.in_AgeClassID,  "
            SQL = SQL & "qryInspectionList.in_ConditionID, qryInspectionList.pl_PlantCode, qryInspectionList.pl_PlantSubCode,  "
            SQL = SQL & "qryInspectionList.in_TimeframeID, qryInspectionList.in_HasRequiredWork, qryInspectionList.RW,  "
            SQL = SQL & "qryInspectionList.in_HeightOfCrownClearance, qryInspectionList.in_Category, qryInspectionList.pl_GPS,  "
            SQL = SQL & "qryInspectionList.co_DisplayOrder, qryInspectionList.ac_DisplayOrder, qryInspectionList.tf_DisplayOrder, "
            SQL = SQL & "qryInspectionList.in_LastRiskInspection, qryInspectionList.InspectionType, qryInspectionList.RiskAcceptability,  "
            SQL = SQL & "qryInspectionList.Zoning, qryInspectionList.in_InspectionTypeID, qryInspectionList.in_RiskAcceptabilityID,  "
            SQL = SQL & "qryInspectionList.in_ZoningID, qryInspectionList.in_RiskInspectedBy "
            SQL = SQL & "FROM qryInspectionList INNER JOIN tblPlantCollections ON qryInspectionList.in_PlantID = tblPlantCollections.pc_PlantID "
            SQL = SQL & "ORDER BY qryInspectionList.Plant_Ref_Sorted; "
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            ' Existing inspections with category R are moved to U. Other categories are left as
            ' they are.
            SQL = "Update tblInspections Set in_Category = 'U' where in_Category = 'R';"
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            SQL = "Update tblSettings Set se_DBVersion = '4.4.0.6';"
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            'Update last updated datetime
            SQL = "UPDATE tblTimestamp SET ts_LastUpdated = '" & Now.ToString("dd-MMM-yyyy HH:mm:ss") & "' WHERE ts_id=1 "
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            objTrans.Commit()
            Return True
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "UpdateDB_4_4_0_6")
            objTrans.Rollback()
            Return False
        Finally
            If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Adds qryPicCount and rebuilds qryPlantList and qryPlantListWithCollections to return each
    ''' plant's picture count. It then maps the single-letter inspection categories A, B and C to
    ''' A1, B3 and C2. It uses the same transaction and error handling as the other steps.
    ''' </summary>
    Public Function UpdateDB_4_5_0_0(ByVal DBFilename As String) As Boolean
        Dim SQL As String
        Dim dbConnection As New OleDbConnection("Provider=" & gstrProvider & ";Data Source=" & DBFilename)
        Dim objTrans As OleDbTransaction

        Try
            dbConnection.Open()
            objTrans = dbConnection.BeginTransaction()
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "UpdateDB_4_5_0_0")
            If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
            Return False
        End Try

        Try

            'Create query qryPicCount
            SQL = "CREATE PROCEDURE qryPicCount AS "
            ' Plants with no pictures get no row here, so the LEFT JOIN in the plant lists below
            ' leaves their PicCount Null.
            SQL = SQL & "SELECT pi_plant_id, Count(pi_id) AS PicCount FROM tblPictures GROUP BY pi_plant_id;"
            Dim Command As New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            'update qryPlantList 
            SQL = "Drop table qryPlantList;"
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            ' One row per plant in a block, with its latest inspection from
            ' qryInspectionsForPlantList. The plant's status, genus data, primary picture and
            ' picture count are added through outer joins, so plants missing any of these are
            ' still listed. The constant 0 pc_CollectionID matches the column that the collections
            ' version returns.
            SQL = "CREATE PROCEDURE qryPlantList AS "
            SQL = SQL & "SELECT tblBlocks.bl_Code, tblBlocks.bl_Name, tblPlants.*, qryInspectionsForPlantList.*, 0 AS pc_CollectionID, "
            SQL = SQL & "Trim(tblGenera.ge_GenusName+"" ""+tblPlants.pl_Species+"" ""+tblPlants.pl_Subspecies+IIf(tblPlants.pl_Cultivar="""","""","" '""+tblPlants.pl_Cultivar+""'"")) AS BotanicalName, "
            SQL = SQL & "IIf(tblPlants.pl_PlantSubCode="""",tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode),tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode)+""/""+tblPlants.pl_PlantSubCode) AS Plant_Ref, "
            SQL = SQL & "IIf(tblPlants.pl_PlantSubCode="""",tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode,String(VARZEROES,""0"")),tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode,String(VARZEROES,""0""))+""/""+tblPlants.pl_PlantSubCode) AS Plant_Ref_Sorted, "
            SQL = SQL & "tblPlantStatus.ps_Description, qryGenera.ge_GenusName, qryGenera.fa_Name, qryGenera.ge_FamilyID, qryGenera.fa_Classification, qryPrimaryPicture.pi_picture, qryPrimaryPicture.pi_caption, qryPicCount.PicCount "
            SQL = SQL & "FROM tblBlocks "
            SQL = SQL & "INNER JOIN ((((tblPlantStatus RIGHT JOIN (tblPlants LEFT JOIN qryInspectionsForPlantList ON tblPlants.pl_ID = qryInspectionsForPlantList.in_PlantID) ON tblPlantStatus.ps_ID = tblPlants.pl_PlantStatusID) LEFT JOIN qryGenera ON tblPlants.pl_GenusID = qryGenera.ge_ID) LEFT JOIN qryPrimaryPicture ON tblPlants.pl_ID = qryPrimaryPicture.pi_plant_id) LEFT JOIN qryPicCount ON tblPlants.pl_ID = qryPicCount.pi_plant_id) ON tblBlocks.bl_ID = tblPlants.pl_BlockID; "
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            'update qryPlantListWithCollections 
            SQL = "Drop table qryPlantListWithCollections;"
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            ' Uses the same columns as qryPlantList, but an inner join to tblPlantCollections
            ' keeps only plants in a collection and repeats a plant once per collection.
            SQL = "CREATE PROCEDURE qryPlantListWithCollections AS "
            SQL = SQL & "SELECT tblBlocks.bl_Code, tblBlocks.bl_Name, tblPlants.*, qryInspectionsForPlantList.*, tblPlantCollections.pc_CollectionID, "
            SQL = SQL & "Trim(tblGenera.ge_GenusName+"" ""+tblPlants.pl_Species+"" ""+tblPlants.pl_Subspecies+IIf(tblPlants.pl_Cultivar="""","""","" '""+tblPlants.pl_Cultivar+""'"")) AS BotanicalName, "
            ' Unlike qryPlantList, Plant_Ref here joins the subcode with a space, not a slash.
            ' Block A, code 7 and subcode "b" give "A - 7 b". Trim removes the trailing space when
            ' the subcode is empty, giving "A - 7".
            SQL = SQL & "Trim(tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode)+"" ""+tblPlants.pl_PlantSubCode) AS Plant_Ref, "
            SQL = SQL & "IIf(tblPlants.pl_PlantSubCode="""",tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode,String(VARZEROES,""0"")),tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode,String(VARZEROES,""0""))+""/""+tblPlants.pl_PlantSubCode) AS Plant_Ref_Sorted, "
            SQL = SQL & "tblPlantStatus.ps_Description, qryGenera.ge_GenusName, qryGenera.fa_Name, qryGenera.ge_FamilyID, qryGenera.fa_Classification, qryPrimaryPicture.pi_picture, qryPrimaryPicture.pi_caption, qryPicCount.PicCount "
            SQL = SQL & "FROM tblBlocks "
            SQL = SQL & "INNER JOIN (((tblPlantStatus RIGHT JOIN (((tblPlants LEFT JOIN qryInspectionsForPlantList ON tblPlants.pl_ID = qryInspectionsForPlantList.in_PlantID) INNER JOIN tblPlantCollections ON tblPlants.pl_ID = tblPlantCollections.pc_PlantID) LEFT JOIN qryGenera ON tblPlants.pl_GenusID = qryGenera.ge_ID) ON tblPlantStatus.ps_ID = tblPlants.pl_PlantStatusID) LEFT JOIN qryPrimaryPicture ON tblPlants.pl_ID = qryPrimaryPicture.pi_plant_id) LEFT JOIN qryPicCount ON tblPlants.pl_ID = qryPicCount.pi_plant_id) ON tblBlocks.bl_ID = tblPlants.pl_BlockID; "
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            ' Each old letter is mapped to one new code. Because every WHERE matches an exact
            ' single letter, a value already rewritten, such as A1, is not matched again by the
            ' later statements.
            SQL = "UPDATE tblInspections SET in_Category = ""A1"" WHERE in_Category=""A"";"
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()
            SQL = "UPDATE tblInspections SET in_Category = ""B3"" WHERE in_Category=""B"";"
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()
            SQL = "UPDATE tblInspections SET in_Category = ""C2"" WHERE in_Category=""C"";"
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()


            ' From this step on, string literals are written in double quotes, which the Jet SQL
            ' dialect accepts the same as single quotes.
            SQL = "Update tblSettings Set se_DBVersion = ""4.5.0.0"";"
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            'Update last updated datetime
            SQL = "UPDATE tblTimestamp SET ts_LastUpdated = """ & Now.ToString("dd-MMM-yyyy HH:mm:ss") & """ WHERE ts_id=1 "
            ' Same timestamp update as the earlier steps, with the value quoted in double quotes.
            Command = New OleDb.OleDbCommand(SQL, dbConnection, objTrans)
            Command.ExecuteNonQuery()

            objTrans.Commit()
            Return True
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "UpdateDB_4_5_0_0")
            objTrans.Rollback()
            Return False
        Finally
            If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
        End Try
    End Function


End Class
