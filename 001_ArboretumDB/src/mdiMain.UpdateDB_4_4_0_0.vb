Partial Public Class mdiMain
    Inherits System.Windows.Forms.Form

#Region " UpdateDB code "
#Region " UpdateDB_4_4_0_0 "
    ''' <summary>
    ''' Returns True only after every statement below has run and the transaction has committed.
    ''' False means either the file could not be opened or some statement failed and the work was
    ''' rolled back. DBFilename is concatenated into the connection string as given, so it must be a
    ''' path the Jet 4.0 provider can open.
    ''' </summary>
    Public Function UpdateDB_4_4_0_0(ByVal DBFilename As String) As Boolean
        ' update the ArboretumDB database to a new version
        Dim db_con As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DBFilename)
        ' Assigned only inside the first Try. The second Try is reached only when that Try
        ' succeeded, so its Catch always has a started transaction to roll back.
        Dim db_trans As System.Data.OleDb.OleDbTransaction

        Try
            ' Opening and beginning the transaction sit in their own Try, so a failure here is
            ' reported without attempting a rollback of a transaction that never began.
            db_con.Open()
            db_trans = db_con.BeginTransaction()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "UpdateDB_4_4_0_0")
            ' ensure database is closed before returning
            If Not db_con.State = ConnectionState.Closed Then db_con.Close()
            Return False
        End Try

        Try
            ' sSQL is reused for every statement. Each statement gets its own OleDbCommand bound
            ' to both db_con and db_trans, which ADO.NET requires for any command run while a
            ' transaction is pending on the connection.
            Dim sSQL As String

            'add new tables for lookups
            sSQL = "CREATE TABLE tblInspectionType ( "
            ' COUNTER is Jet's auto-incrementing type, so it_id is assigned by the database and
            ' the INSERTs below list only the code and description.
            sSQL &= "it_id COUNTER Primary Key, "
            sSQL &= "it_code Integer, "
            sSQL &= "it_description Text (50)) "
            Dim db_cmd0 As New System.Data.OleDb.OleDbCommand(sSQL, db_con, db_trans)
            db_cmd0.ExecuteNonQuery()

            sSQL = "CREATE TABLE tblRiskAcceptability ( "
            sSQL &= "ra_id COUNTER Primary Key, "
            ' ra_code is text rather than a number because the seeded codes are the letters A to
            ' D. qryRiskAcceptability sorts by this text.
            sSQL &= "ra_code Text(5), "
            sSQL &= "ra_description Text (50)) "
            Dim db_cmd00 As New System.Data.OleDb.OleDbCommand(sSQL, db_con, db_trans)
            db_cmd00.ExecuteNonQuery()

            sSQL = "CREATE TABLE tblZoning ( "
            sSQL &= "zo_id COUNTER Primary Key, "
            sSQL &= "zo_code Integer, "
            sSQL &= "zo_description Text (50)) "
            Dim db_cmd000 As New System.Data.OleDb.OleDbCommand(sSQL, db_con, db_trans)
            db_cmd000.ExecuteNonQuery()

            ' add new values to the lookup tables
            sSQL = "INSERT INTO tblInspectionType (it_code,it_description) VALUES (1,'Detailed inspection') "
            ' The codes 1 to 3 set the display order used by qryInspectionTypes. The
            ' counter-assigned it_id is the value the rebuilt queries join to
            ' tblInspections.in_InspectionTypeID.
            Dim db_cmd1 As New System.Data.OleDb.OleDbCommand(sSQL, db_con, db_trans)
            db_cmd1.ExecuteNonQuery()

            sSQL = "INSERT INTO tblInspectionType (it_code,it_description) VALUES (2,'Formal inspection') "
            Dim db_cmd2 As New System.Data.OleDb.OleDbCommand(sSQL, db_con, db_trans)
            db_cmd2.ExecuteNonQuery()

            sSQL = "INSERT INTO tblInspectionType (it_code,it_description) VALUES (3,'Informal observation') "
            Dim db_cmd3 As New System.Data.OleDb.OleDbCommand(sSQL, db_con, db_trans)
            db_cmd3.ExecuteNonQuery()

            sSQL = "INSERT INTO tblRiskAcceptability (ra_code,ra_description) VALUES ('A','Immediate risk to public safety') "
            ' Four risk categories, A to D, are seeded. Their ra_id values are what
            ' in_RiskAcceptabilityID is joined against.
            Dim db_cmd4 As New System.Data.OleDb.OleDbCommand(sSQL, db_con, db_trans)
            db_cmd4.ExecuteNonQuery()

            sSQL = "INSERT INTO tblRiskAcceptability (ra_code,ra_description) VALUES ('B','Non immediate risk') "
            Dim db_cmd5 As New System.Data.OleDb.OleDbCommand(sSQL, db_con, db_trans)
            db_cmd5.ExecuteNonQuery()

            sSQL = "INSERT INTO tblRiskAcceptability (ra_code,ra_description) VALUES ('C','Risk not requiring swift response') "
            Dim db_cmd6 As New System.Data.OleDb.OleDbCommand(sSQL, db_con, db_trans)
            db_cmd6.ExecuteNonQuery()

            sSQL = "INSERT INTO tblRiskAcceptability (ra_code,ra_description) VALUES ('D','Special trees') "
            Dim db_cmd7 As New System.Data.OleDb.OleDbCommand(sSQL, db_con, db_trans)
            db_cmd7.ExecuteNonQuery()

            sSQL = "INSERT INTO tblZoning (zo_code,zo_description) VALUES (1,'High risk zone') "
            ' Zoning codes 1 to 3 are seeded here. Their zo_id values are what in_ZoningID is
            ' joined against.
            Dim db_cmd8 As New System.Data.OleDb.OleDbCommand(sSQL, db_con, db_trans)
            db_cmd8.ExecuteNonQuery()

            sSQL = "INSERT INTO tblZoning (zo_code,zo_description) VALUES (2,'Low public use area') "
            Dim db_cmd9 As New System.Data.OleDb.OleDbCommand(sSQL, db_con, db_trans)
            db_cmd9.ExecuteNonQuery()

            sSQL = "INSERT INTO tblZoning (zo_code,zo_description) VALUES (3,'Minimal risk area') "
            Dim db_cmd10 As New System.Data.OleDb.OleDbCommand(sSQL, db_con, db_trans)
            db_cmd10.ExecuteNonQuery()

            ' alter the tblInspections table to add new columns
            sSQL = "ALTER TABLE tblInspections ADD COLUMN in_InspectionTypeID Integer;"
            Dim db_cmd11 As New System.Data.OleDb.OleDbCommand(sSQL, db_con, db_trans)
            ' No default is given, so inspection rows that already exist get Null in each added
            ' column. The rebuilt queries use LEFT JOINs and Is Null checks so those rows still
            ' appear, with empty descriptions.
            db_cmd11.ExecuteNonQuery()

            sSQL = "ALTER TABLE tblInspections ADD COLUMN in_RiskAcceptabilityID Integer;"
            Dim db_cmd12 As New System.Data.OleDb.OleDbCommand(sSQL, db_con, db_trans)
            db_cmd12.ExecuteNonQuery()

            sSQL = "ALTER TABLE tblInspections ADD COLUMN in_ZoningID Integer;"
            Dim db_cmd13 As New System.Data.OleDb.OleDbCommand(sSQL, db_con, db_trans)
            db_cmd13.ExecuteNonQuery()

            sSQL = "ALTER TABLE tblInspections ADD COLUMN in_LastRiskInspection Date NULL;"
            ' qryRiskAssessment keeps only rows where this column is Not Null, so only inspections
            ' with a risk inspection date reach that query.
            Dim db_cmd14 As New System.Data.OleDb.OleDbCommand(sSQL, db_con, db_trans)
            db_cmd14.ExecuteNonQuery()

            ' add the new database queries
            sSQL = "CREATE PROCEDURE qryInspectionTypes AS "
            ' CStr turns the Integer code into text so + concatenates. For example, it_code 1 with
            ' 'Detailed inspection' yields '1 - Detailed inspection', and rows are ordered by the
            ' numeric code.
            sSQL &= "SELECT tblInspectionType.it_id, CStr([it_code])+' - '+[it_description] AS InspectionType "
            sSQL &= "FROM tblInspectionType "
            sSQL &= "ORDER BY tblInspectionType.it_code; "
            Dim db_cmd15 As New System.Data.OleDb.OleDbCommand(sSQL, db_con, db_trans)
            db_cmd15.ExecuteNonQuery()

            sSQL = "CREATE PROCEDURE qryRiskAcceptability AS "
            ' ra_code is already text, so no CStr is needed. For example, 'A' yields 'A -
            ' Immediate risk to public safety', and ordering by ra_code gives A, B, C, D.
            sSQL &= "SELECT tblRiskAcceptability.ra_id, [ra_code]+' - '+[ra_description] AS RiskAcceptability "
            sSQL &= "FROM tblRiskAcceptability "
            sSQL &= "ORDER BY tblRiskAcceptability.ra_code; "
            Dim db_cmd16 As New System.Data.OleDb.OleDbCommand(sSQL, db_con, db_trans)
            db_cmd16.ExecuteNonQuery()

            sSQL = "CREATE PROCEDURE qryZoning AS "
            ' The separator here has two spaces after the dash, so code 1 shows as '1 -  High risk
            ' zone'. The same two-space form is used for the Zoning column in the rebuilt list
            ' queries.
            sSQL &= "SELECT tblZoning.zo_id, CStr([zo_code])+' -  '+[zo_description] AS Zoning "
            sSQL &= "FROM tblZoning "
            sSQL &= "ORDER BY tblZoning.zo_code; "
            Dim db_cmd17 As New System.Data.OleDb.OleDbCommand(sSQL, db_con, db_trans)
            db_cmd17.ExecuteNonQuery()

            ' change the definition of the query because it uses qryInspectionList
            sSQL = "CREATE PROCEDURE qryRiskAssessment AS "
            ' Joins each inspection to its plant's latest inspection date on both plant id and
            ' date. Only the most recent inspection per plant is returned, though two inspections
            ' on that same date would both appear. It selects columns such as in_ZoningID and
            ' InspectionType, which only the redefined qryInspectionList, created further down in
            ' this transaction, supplies.
            sSQL &= "SELECT qryInspectionList.in_ID, qryInspectionList.in_PlantID, qryInspectionList.bl_Code, "
            sSQL &= "qryInspectionList.bl_Name, qryInspectionList.BotanicalName, qryInspectionList.Plant_Ref, "
            sSQL &= "qryInspectionList.Plant_Ref_Sorted, qryInspectionList.in_ZoningID, qryInspectionList.in_InspectionTypeID, "
            sSQL &= "qryInspectionList.in_RiskAcceptabilityID, qryInspectionList.in_LastRiskInspection, "
            sSQL &= "qryInspectionList.InspectionType, qryInspectionList.RiskAcceptability, qryInspectionList.Zoning, "
            sSQL &= "qryInspectionList.pl_PlantCode, qryInspectionList.pl_PlantSubCode, qryInspectionList.pl_BlockID, qryInspectionList.pl_GPS "
            sSQL &= "FROM qryInspectionList INNER JOIN qryLatestInspectionDateForPlant ON "
            sSQL &= "(qryInspectionList.in_PlantID = qryLatestInspectionDateForPlant.in_PlantID) AND "
            sSQL &= "(qryInspectionList.in_Date = qryLatestInspectionDateForPlant.LatestInspectionDate) "
            sSQL &= "WHERE (((qryInspectionList.in_LastRiskInspection) Is Not Null)); "
            Dim db_cmd18 As New System.Data.OleDb.OleDbCommand(sSQL, db_con, db_trans)
            db_cmd18.ExecuteNonQuery()

            ' must drop the original query before creating a new one otherwise the application will crash
            sSQL = "Drop table qryInspectionList;"
            ' Each Drop is followed by a CREATE PROCEDURE of the same name. qryRiskAssessment and
            ' qryInspectionListWithCollections select from qryInspectionList by that name.
            Dim db_cmd19 As New System.Data.OleDb.OleDbCommand(sSQL, db_con, db_trans)
            db_cmd19.ExecuteNonQuery()

            ' Rebuilds the inspection list with the four new tblInspections columns and three
            ' display columns. For example, Plant_Ref for block code 'N', plant code 7 and an
            ' empty sub code is 'N - 7'. With sub code 'a' it is 'N - 7/a'.
            sSQL = "CREATE PROCEDURE qryInspectionList AS "
            sSQL &= "SELECT tblInspections.in_ID, tblInspections.in_PlantID, tblBlocks.bl_Code, tblBlocks.bl_Name, "
            sSQL &= "tblFamily.fa_Name, tblGenera.ge_GenusName, tblPlants.pl_Species, tblPlants.pl_SubSpecies, "
            sSQL &= "tblPlants.pl_Cultivar, tblPlants.pl_CommonName, tblInspections.in_Date, "
            ' The doubled quotes inside the VB string reach Jet as single double-quote characters.
            ' Each IIf therefore yields a label such as "Dead" when the flag is true and an empty
            ' string otherwise.
            sSQL &= "IIf([tblInspections].[in_Dead],""Dead"","""") AS dead, IIf([tblInspections].[in_Label],""Labelled"","""") AS label, "
            sSQL &= "tblAgeClass.ac_Name, tblCondition.co_Name, tblInspections.in_LifeExpectancy, tblInspections.in_Height, "
            sSQL &= "tblInspections.in_Girth, tblInspections.in_Diameter, IIf([tblInspections].[in_MultiStemmed],""M/S"","""") AS MultiStemmed, "
            sSQL &= "tblInspections.in_CrownSpreadNorth, tblInspections.in_CrownSpreadEast, tblInspections.in_CrownSpreadWest, "
            sSQL &= "tblInspections.in_CrownSpreadSouth, tblTimeframe.tf_Description, "
            ' BotanicalName joins genus, species and sub-species with spaces and adds a non-empty
            ' cultivar in single quotes. For example, genus 'Acer', species 'rubrum', empty
            ' sub-species and empty cultivar build 'Acer rubrum ', and Trim strips the trailing
            ' space to give 'Acer rubrum'.
            sSQL &= "Trim(tblGenera.ge_GenusName+"" ""+tblPlants.pl_Species+"" ""+tblPlants.pl_Subspecies+IIf(tblPlants.pl_Cultivar="""","""","" '""+tblPlants.pl_Cultivar+""'"")) AS BotanicalName, "
            sSQL &= "IIf(tblPlants.pl_PlantSubCode="""",tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode),tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode)+""/""+tblPlants.pl_PlantSubCode) AS Plant_Ref, "
            ' Plant_Ref_Sorted formats the plant code with a run of zeros built by
            ' String(VARZEROES,"0"). The padding brings codes to a common width, so sorting this
            ' text follows numeric order. VARZEROES is inside the SQL literal and reaches Jet as
            ' written.
            sSQL &= "IIf(tblPlants.pl_PlantSubCode="""",tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode,String(VARZEROES,""0"")),tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode,String(VARZEROES,""0""))+""/""+tblPlants.pl_PlantSubCode) AS Plant_Ref_Sorted, "
            sSQL &= "tblPlants.pl_BlockID, tblPlants.pl_GenusID, tblGenera.ge_FamilyID, tblInspections.in_AgeClassID, "
            sSQL &= "tblInspections.in_ConditionID, tblPlants.pl_PlantCode, tblPlants.pl_PlantSubCode, "
            ' A constant 0 pc_CollectionID gives this unfiltered list a pc_CollectionID column,
            ' which the collection variant fills from tblPlantCollections instead.
            sSQL &= "tblInspections.in_TimeframeID, 0 AS pc_CollectionID, tblInspections.in_HasRequiredWork, "
            sSQL &= "IIf([tblInspections].[in_HasRequiredWork],""Yes"","""") AS RW, "
            sSQL &= "tblInspections.in_HeightOfCrownClearance, tblInspections.in_Category, tblPlants.pl_GPS, "
            sSQL &= "tblCondition.co_DisplayOrder, tblAgeClass.ac_DisplayOrder, tblTimeframe.tf_DisplayOrder, "
            sSQL &= "tblInspections.in_ZoningID, tblInspections.in_InspectionTypeID, tblInspections.in_RiskAcceptabilityID, "
            ' The LEFT JOINs leave it_code, ra_code and zo_code Null for inspections without the
            ' new IDs, which includes every row that existed before this upgrade. The IIf turns
            ' those into empty strings rather than Null descriptions.
            sSQL &= "tblInspections.in_LastRiskInspection, IIf([it_code] Is Null,'',CStr([it_code])+' -  '+[it_description]) AS InspectionType, "
            sSQL &= "IIf([ra_code] Is Null,'',[ra_code]+' -  '+[ra_description]) AS RiskAcceptability, IIf([zo_code] Is Null,'',CStr([zo_code])+' -  '+[zo_description]) AS Zoning "
            ' Condition, age class and timeframe are RIGHT JOINed, so inspections lacking them are
            ' kept. Family is RIGHT JOINed as well. Blocks are INNER JOINed, so a plant whose
            ' pl_BlockID matches no block drops out of the list.
            sSQL &= "FROM tblFamily RIGHT JOIN (tblBlocks INNER JOIN ((((tblCondition RIGHT JOIN "
            sSQL &= "(tblAgeClass RIGHT JOIN (tblTimeframe RIGHT JOIN ((tblGenera RIGHT JOIN tblPlants ON tblGenera.ge_ID = tblPlants.pl_GenusID) "
            sSQL &= "INNER JOIN tblInspections ON tblPlants.pl_ID = tblInspections.in_PlantID) ON tblTimeframe.tf_ID = tblInspections.in_TimeframeID) "
            sSQL &= "ON tblAgeClass.ac_ID = tblInspections.in_AgeClassID) ON tblCondition.co_ID = tblInspections.in_ConditionID) "
            sSQL &= "LEFT JOIN tblInspectionType ON tblInspections.in_InspectionTypeID = tblInspectionType.it_id) LEFT JOIN "
            sSQL &= "tblRiskAcceptability ON tblInspections.in_RiskAcceptabilityID = tblRiskAcceptability.ra_id) LEFT JOIN "
            sSQL &= "tblZoning ON tblInspections.in_ZoningID = tblZoning.zo_id) ON tblBlocks.bl_ID = tblPlants.pl_BlockID) "
            sSQL &= "ON tblFamily.fa_ID = tblGenera.ge_FamilyID; "
            Dim db_cmd20 As New System.Data.OleDb.OleDbCommand(sSQL, db_con, db_trans)
            db_cmd20.ExecuteNonQuery()

            ' must drop the original query before creating a new one otherwise the application will crash
            sSQL = "Drop table qryInspectionListWithCollections;"
            Dim db_cmda10 As New System.Data.OleDb.OleDbCommand(sSQL, db_con, db_trans)
            db_cmda10.ExecuteNonQuery()

            ' Has the same columns as qryInspectionList, but with the real pc_CollectionID. The
            ' INNER JOIN gives one row per collection a plant belongs to and none for plants in no
            ' collection, ordered by Plant_Ref_Sorted.
            sSQL = "CREATE PROCEDURE qryInspectionListWithCollections AS "
            sSQL &= "SELECT tblPlantCollections.pc_CollectionID, qryInspectionList.in_ID, qryInspectionList.in_PlantID, "
            sSQL &= "qryInspectionList.bl_Code, qryInspectionList.bl_Name, qryInspectionList.fa_Name, "
            sSQL &= "qryInspectionList.ge_GenusName, qryInspectionList.pl_Species, qryInspectionList.pl_SubSpecies, "
            sSQL &= "qryInspectionList.pl_Cultivar, qryInspectionList.pl_CommonName, qryInspectionList.in_Date, "
            sSQL &= "qryInspectionList.dead, qryInspectionList.label, qryInspectionList.ac_Name, qryInspectionList.co_Name, "
            sSQL &= "qryInspectionList.in_LifeExpectancy, qryInspectionList.in_Height, qryInspectionList.in_Girth, "
            sSQL &= "qryInspectionList.in_Diameter, qryInspectionList.MultiStemmed, qryInspectionList.in_CrownSpreadNorth, "
            sSQL &= "qryInspectionList.in_CrownSpreadEast, qryInspectionList.in_CrownSpreadWest, "
            sSQL &= "qryInspectionList.in_CrownSpreadSouth, qryInspectionList.tf_Description, qryInspectionList.BotanicalName, "
            sSQL &= "qryInspectionList.Plant_Ref, qryInspectionList.Plant_Ref_Sorted, qryInspectionList.pl_BlockID, "
            sSQL &= "qryInspectionList.pl_GenusID, qryInspectionList.ge_FamilyID, qryInspectionList.in_AgeClassID, "
            sSQL &= "qryInspectionList.in_ConditionID, qryInspectionList.pl_PlantCode, qryInspectionList.pl_PlantSubCode, "
            sSQL &= "qryInspectionList.in_TimeframeID, qryInspectionList.in_HasRequiredWork, qryInspectionList.RW, "
            sSQL &= "qryInspectionList.in_HeightOfCrownClearance, qryInspectionList.in_Category, qryInspectionList.pl_GPS, "
            sSQL &= "qryInspectionList.co_DisplayOrder, qryInspectionList.ac_DisplayOrder, qryInspectionList.tf_DisplayOrder, "
            sSQL &= "qryInspectionList.in_LastRiskInspection, qryInspectionList.InspectionType, qryInspectionList.RiskAcceptability, "
            sSQL &= "qryInspectionList.Zoning, qryInspectionList.in_InspectionTypeID, qryInspectionList.in_RiskAcceptabilityID, qryInspectionList.in_ZoningID "
            sSQL &= "FROM qryInspectionList INNER JOIN tblPlantCollections ON qryInspectionList.in_PlantID = tblPlantCollections.pc_PlantID "
            sSQL &= "ORDER BY qryInspectionList.Plant_Ref_Sorted; "
            Dim db_cmda11 As New System.Data.OleDb.OleDbCommand(sSQL, db_con, db_trans)
            db_cmda11.ExecuteNonQuery()

            ' must drop the original query before creating a new one otherwise the application will crash
            sSQL = "Drop table qryInspectionsForPlantList;"
            Dim db_cmda As New System.Data.OleDb.OleDbCommand(sSQL, db_con, db_trans)
            db_cmda.ExecuteNonQuery()

            ' This per-plant summary is rebuilt before both plant lists below. Those lists select
            ' qryInspectionsForPlantList.*, so they pick up its new InspectionType,
            ' RiskAcceptability, Zoning and in_LastRiskInspection columns.
            sSQL = "CREATE PROCEDURE qryInspectionsForPlantList AS "
            sSQL = sSQL & "SELECT tblInspections.in_PlantID, tblInspections.in_Date, IIf([tblInspections].[in_Dead],""Dead"","""") AS dead, "
            sSQL = sSQL & "IIf([tblInspections].[in_Label],""Labelled"","""") AS label, tblAgeClass.ac_Name, tblCondition.co_Name, "
            sSQL = sSQL & "tblInspections.in_LifeExpectancy, tblInspections.in_AgeClassID, tblInspections.in_ConditionID, "
            sSQL = sSQL & "tblTimeframe.tf_Description, tblInspections.in_Height, tblInspections.in_Girth, tblInspections.in_HasRequiredWork, "
            sSQL = sSQL & "IIf([tblInspections].[in_HasRequiredWork],""Yes"","""") AS RW, tblInspections.in_Category, tblInspections.in_Diameter, "
            sSQL = sSQL & "IIf([tblInspections].[in_MultiStemmed],""M/S"","""") AS MultiStemmed, tblInspections.in_HeightOfCrownClearance, "
            sSQL = sSQL & "tblInspections.in_CrownSpreadNorth, tblInspections.in_CrownSpreadEast, tblInspections.in_CrownSpreadSouth, "
            sSQL = sSQL & "tblInspections.in_CrownSpreadWest, tblInspections.in_Notes, tblInspections.in_ID, tblCondition.co_DisplayOrder, tblAgeClass.ac_DisplayOrder, "
            sSQL = sSQL & "tblTimeframe.tf_DisplayOrder, IIf([it_code] Is Null,'',CStr([it_code])+' -  '+[it_description]) AS InspectionType, "
            sSQL = sSQL & "IIf([ra_code] Is Null,'',[ra_code]+' -  '+[ra_description]) AS RiskAcceptability, IIf([zo_code] Is Null,'',CStr([zo_code])+' -  '+[zo_description]) AS Zoning, "
            sSQL = sSQL & "tblInspections.in_LastRiskInspection "
            sSQL = sSQL & "FROM (((tblCondition RIGHT JOIN (tblAgeClass RIGHT JOIN (tblTimeframe RIGHT JOIN "
            ' Joining on plant id and LatestInspectionDate limits rows to each plant's most recent
            ' inspection. The three lookups are then LEFT JOINed, so missing IDs still leave the
            ' row in place.
            sSQL = sSQL & "(qryLatestInspectionDateForPlant INNER JOIN tblInspections ON "
            sSQL = sSQL & "(qryLatestInspectionDateForPlant.in_PlantID = tblInspections.in_PlantID) AND "
            sSQL = sSQL & "(qryLatestInspectionDateForPlant.LatestInspectionDate = tblInspections.in_Date)) "
            sSQL = sSQL & "ON tblTimeframe.tf_ID = tblInspections.in_TimeframeID) ON tblAgeClass.ac_ID = tblInspections.in_AgeClassID) ON "
            sSQL = sSQL & "tblCondition.co_ID = tblInspections.in_ConditionID) LEFT JOIN tblZoning ON tblInspections.in_ZoningID = tblZoning.zo_id) "
            sSQL = sSQL & "LEFT JOIN tblRiskAcceptability ON tblInspections.in_RiskAcceptabilityID = tblRiskAcceptability.ra_id) LEFT JOIN tblInspectionType "
            sSQL = sSQL & "ON tblInspections.in_InspectionTypeID = tblInspectionType.it_id; "
            Dim db_cmd22 As New System.Data.OleDb.OleDbCommand(sSQL, db_con, db_trans)
            db_cmd22.ExecuteNonQuery()

            ' must drop the original query before creating a new one otherwise the application will crash
            sSQL = "Drop table qryPlantList;"
            Dim db_cmdb As New System.Data.OleDb.OleDbCommand(sSQL, db_con, db_trans)
            db_cmdb.ExecuteNonQuery()

            sSQL = "CREATE PROCEDURE qryPlantList AS "
            ' The tblPlants LEFT JOIN to the inspection summary keeps plants that have never been
            ' inspected, with Null inspection columns. The constant 0 stands in for the collection
            ' id, as in qryInspectionList.
            sSQL = sSQL & "SELECT tblBlocks.bl_Code, tblBlocks.bl_Name, tblPlants.*, qryInspectionsForPlantList.*, 0 AS pc_CollectionID, "
            sSQL = sSQL & "Trim(tblGenera.ge_GenusName+"" ""+tblPlants.pl_Species+"" ""+tblPlants.pl_Subspecies+IIf(tblPlants.pl_Cultivar="""","""","" '""+tblPlants.pl_Cultivar+""'"")) AS BotanicalName, "
            sSQL = sSQL & "IIf(tblPlants.pl_PlantSubCode="""",tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode),tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode)+""/""+tblPlants.pl_PlantSubCode) AS Plant_Ref, "
            sSQL = sSQL & "IIf(tblPlants.pl_PlantSubCode="""",tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode,String(VARZEROES,""0"")),tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode,String(VARZEROES,""0""))+""/""+tblPlants.pl_PlantSubCode) AS Plant_Ref_Sorted, "
            sSQL = sSQL & "tblPlantStatus.ps_Description, qryGenera.ge_GenusName, qryGenera.fa_Name, qryGenera.ge_FamilyID, qryGenera.fa_Classification, "
            sSQL = sSQL & "qryPrimaryPicture.pi_picture, qryPrimaryPicture.pi_caption "
            sSQL = sSQL & "FROM tblBlocks INNER JOIN (((tblPlantStatus RIGHT JOIN (tblPlants "
            sSQL = sSQL & "LEFT JOIN qryInspectionsForPlantList ON tblPlants.pl_ID = qryInspectionsForPlantList.in_PlantID) "
            sSQL = sSQL & "ON tblPlantStatus.ps_ID = tblPlants.pl_PlantStatusID) LEFT JOIN qryGenera ON tblPlants.pl_GenusID = qryGenera.ge_ID) "
            sSQL = sSQL & "LEFT JOIN qryPrimaryPicture ON tblPlants.pl_ID = qryPrimaryPicture.pi_plant_id) ON tblBlocks.bl_ID = tblPlants.pl_BlockID; "
            Dim db_cmd24 As New System.Data.OleDb.OleDbCommand(sSQL, db_con, db_trans)
            db_cmd24.ExecuteNonQuery()

            ' must drop the original query before creating a new one otherwise the application will crash
            sSQL = "Drop table qryPlantListWithCollections;"
            Dim db_cmd24a As New System.Data.OleDb.OleDbCommand(sSQL, db_con, db_trans)
            db_cmd24a.ExecuteNonQuery()

            sSQL = "CREATE PROCEDURE qryPlantListWithCollections AS "
            sSQL = sSQL & "SELECT tblBlocks.bl_Code, tblBlocks.bl_Name, tblPlants.*, qryInspectionsForPlantList.*, tblPlantCollections.pc_CollectionID, "
            sSQL = sSQL & "Trim(tblGenera.ge_GenusName+"" ""+tblPlants.pl_Species+"" ""+tblPlants.pl_Subspecies+IIf(tblPlants.pl_Cultivar="""","""","" '""+tblPlants.pl_Cultivar+""'"")) AS BotanicalName, "
            ' Plant_Ref here is built differently from qryPlantList. The sub code follows a space,
            ' and Trim drops that space when the sub code is empty, so plant 7 in block 'N' gives
            ' 'N - 7' or 'N - 7 a'.
            sSQL = sSQL & "Trim(tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode)+"" ""+tblPlants.pl_PlantSubCode) AS Plant_Ref, "
            sSQL = sSQL & "IIf(tblPlants.pl_PlantSubCode="""",tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode,String(VARZEROES,""0"")),tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode,String(VARZEROES,""0""))+""/""+tblPlants.pl_PlantSubCode) AS Plant_Ref_Sorted, "
            sSQL = sSQL & "tblPlantStatus.ps_Description, qryGenera.ge_GenusName, qryGenera.fa_Name, qryGenera.ge_FamilyID, "
            sSQL = sSQL & "qryGenera.fa_Classification, qryPrimaryPicture.pi_picture, qryPrimaryPicture.pi_caption "
            sSQL = sSQL & "FROM tblBlocks INNER JOIN ((tblPlantStatus RIGHT JOIN (((tblPlants LEFT JOIN qryInspectionsForPlantList "
            ' The INNER JOIN to tblPlantCollections limits this list to plants in at least one
            ' collection. A plant is repeated once for each collection it belongs to.
            sSQL = sSQL & "ON tblPlants.pl_ID = qryInspectionsForPlantList.in_PlantID) INNER JOIN tblPlantCollections "
            sSQL = sSQL & "ON tblPlants.pl_ID = tblPlantCollections.pc_PlantID) LEFT JOIN qryGenera ON tblPlants.pl_GenusID = qryGenera.ge_ID) "
            sSQL = sSQL & "ON tblPlantStatus.ps_ID = tblPlants.pl_PlantStatusID) LEFT JOIN qryPrimaryPicture ON tblPlants.pl_ID = qryPrimaryPicture.pi_plant_id) "
            sSQL = sSQL & "ON tblBlocks.bl_ID = tblPlants.pl_BlockID; "
            Dim db_cmd25 As New System.Data.OleDb.OleDbCommand(sSQL, db_con, db_trans)
            db_cmd25.ExecuteNonQuery()

            ' finally, update the version number
            sSQL = "Update tblSettings Set se_DBVersion = '4.4.0.0';"
            Dim db_cmda4 As New System.Data.OleDb.OleDbCommand(sSQL, db_con, db_trans)
            db_cmda4.ExecuteNonQuery()

            ' update timestamp for the database
            sSQL = "UPDATE tblTimestamp SET ts_LastUpdated = '" & Now.ToString("dd-MMM-yyyy HH:mm:ss") & "' WHERE ts_id=1 "
            ' The timestamp is day, abbreviated month name from the current culture, four-digit
            ' year and 24-hour time, embedded as a quoted literal. Only the row with ts_id 1 is
            ' touched. If that row is absent, nothing changes and no error is raised.
            Dim db_cmda2 As New System.Data.OleDb.OleDbCommand(sSQL, db_con, db_trans)
            db_cmda2.ExecuteNonQuery()

            'commit changes
            db_trans.Commit()

            ' A Return inside Try still runs Finally, so the connection is closed after the
            ' commit.
            Return True

        Catch ex As Exception
            ' The error is reported before the rollback. If Rollback itself throws, that exception
            ' leaves the function after Finally has closed the connection.
            ProcessError(ex, Me.Name, "UpdateDB_4_4_0_0")
            db_trans.Rollback()
            Return False

        Finally
            ' Runs on the success, failure and rollback paths alike. The state check skips Close
            ' when the connection is already closed.
            If Not db_con.State = ConnectionState.Closed Then db_con.Close()
        End Try

    End Function
#End Region

#End Region

End Class
