Imports System.Data.OleDb

''' <summary>A sample database made by the program itself (File > New Database > Sample), shared by JetTests.</summary>
Public Class SampleDatabase
    Public ReadOnly Path As String
    Public ReadOnly Template As String

    Public Sub New()
        Template = Program.NewPath("Sample.mdb")
        Call New ICSharpCode.SharpZipLib.Zip.FastZip().ExtractZip(IO.Path.Combine(My.Application.Info.DirectoryPath, "Sample.dat"), IO.Path.GetDirectoryName(Template), "")
        Dim made As String = Nothing
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Program.Start()
                   made = Program.NewDatabase(main, sample:=True)
                   main.Close()
               End Sub)
        Path = made
    End Sub
End Class

''' <summary>
''' The Jet stand-in runs the program's own statements as Jet does: saved queries with implicit and
''' nested parameters, writes through saved queries and @@IDENTITY, Yes/No and dates, case-insensitive
''' compares, the key renumbering of UpdateDB_4_4_0_4, and the errors the code falls back on.
''' </summary>
Public Class JetTests
    Implements IClassFixture(Of SampleDatabase)

    Private ReadOnly _db As SampleDatabase

    Public Sub New(ByVal db As SampleDatabase)
        _db = db
    End Sub

    Private Function Open(Optional ByVal path As String = Nothing) As OleDbConnection
        Dim cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & If(path, _db.Path))
        cn.Open()
        Return cn
    End Function

    Private Shared Function Rows(ByVal cmd As OleDbCommand) As List(Of Object())
        Dim list As New List(Of Object())
        Using dr As OleDbDataReader = cmd.ExecuteReader
            Do While dr.Read
                Dim values(dr.FieldCount - 1) As Object
                dr.GetValues(values)
                list.Add(values)
            Loop
        End Using
        Return list
    End Function

    <Fact>
    Public Sub SavedQuery_TakesVarzeroesThroughANestedQuery()
        ' the typed adapter fills v_List_Plant with PlantNumberDigits, as frmPlants does
        Dim table As New ArboretumDB.Lists.v_List_PlantDataTable
        Dim adapter As New ArboretumDB.ListsTableAdapters.v_List_PlantTableAdapter
        adapter.Connection.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _db.Path
        adapter.Fill(table, 4)
        Assert.InRange(table.Rows.Count, 2000, 2500)
        Dim row As DataRow = table.Rows(0)
        Assert.Matches("^\S+ - \d{4}", row("Plant_Ref_Sorted").ToString)

        ' v_List_InspectionLatestOnly reads VARZEROES only through v_List_Inspection (dlgPlant.2.vb)
        Using cn As OleDbConnection = Open()
            Dim cmd As New OleDbCommand("SELECT in_ID, Plant_Ref_Sorted FROM v_List_InspectionLatestOnly", cn)
            cmd.Parameters.Add(New OleDbParameter("VARZEROES", OleDbType.Integer, 4)).Value = 3
            Dim latest As List(Of Object()) = Rows(cmd)
            Assert.NotEmpty(latest)
            Assert.All(latest, Sub(r) Assert.Matches("^\S+ - \d{3}", r(1).ToString))
        End Using
    End Sub

    <Fact>
    Public Sub InsertThroughASavedQuery_GivesItsIdentity_AndNamesCompareIgnoringCase()
        Using cn As OleDbConnection = Open()
            Dim trn As OleDbTransaction = cn.BeginTransaction
            Dim cmd As New OleDbCommand("INSERT INTO v_List_Block ( bl_Code, bl_Name) VALUES (?, ? )", cn, trn)
            cmd.Parameters.AddWithValue("bl_Code", "zq")
            cmd.Parameters.AddWithValue("bl_Name", "Jet test block")
            cmd.ExecuteNonQuery()
            Dim dr As OleDbDataReader = New OleDbCommand("SELECT @@IDENTITY", cn, trn).ExecuteReader
            dr.Read()
            Dim id As Integer = dr(0)
            dr.Close()
            Call New OleDbCommand("exec v_Update_Timestamp", cn, trn).ExecuteNonQuery()
            trn.Commit()

            Dim check As New OleDbCommand("SELECT bl_Name FROM tblBlocks WHERE bl_ID = " & id, cn)
            Assert.Equal("Jet test block", Rows(check)(0)(0))
            ' dlgBlock's duplicate check
            Dim unique As New OleDbCommand("Select count(*) as cnt from v_List_Block where bl_Code = ? ", cn)
            unique.Parameters.AddWithValue("bl_Code", "ZQ")
            Assert.Equal(1, CInt(Rows(unique)(0)(0)))
        End Using
    End Sub

    <Fact>
    Public Sub YesNo_IsNeverNull_AndReadsBackAsBoolean()
        Using cn As OleDbConnection = Open()
            ' dlgPlantStatus writes the Booleans as literals
            Dim cmd As New OleDbCommand("INSERT INTO v_Combo_PlantStatus ( ps_Description, ps_AllowInspections, ps_KeepGPS) VALUES (?, True, False )", cn)
            cmd.Parameters.AddWithValue("ps_Description", "Jet test status")
            cmd.ExecuteNonQuery()
            Dim status As Object() = Rows(New OleDbCommand("SELECT ps_AllowInspections, ps_KeepGPS FROM v_Combo_PlantStatus WHERE ps_Description = 'jet TEST status'", cn))(0)
            Assert.True(CBool(status(0).ToString))
            Assert.False(CBool(status(1).ToString))

            ' dlgInspection leaves iw_allocated out; the work list reads it as False
            Dim inspection As Integer = CInt(Rows(New OleDbCommand("SELECT Max(in_ID) FROM v_Table_Inspections", cn))(0)(0))
            Call New OleDbCommand("INSERT INTO v_Table_InspectionRequiredWork (iw_InspectionID, iw_RequiredWorkID) VALUES (" & inspection & ", 999)", cn).ExecuteNonQuery()
            Assert.Equal(1, CInt(Rows(New OleDbCommand("SELECT count(*) as cnt FROM tblInspectionRequiredWork WHERE iw_RequiredWorkID = 999 AND iw_allocated = False", cn))(0)(0)))
        End Using
    End Sub

    <Fact>
    Public Sub Dates_WrittenInTheCodesForms_CompareAsDates()
        Using cn As OleDbConnection = Open()
            Dim plant As Integer = CInt(Rows(New OleDbCommand("SELECT Max(pl_ID) FROM tblPlants", cn))(0)(0))
            ' dlgInspection: a dd-MMM-yyyy literal in the current culture
            For Each day As Date In {New Date(2023, 12, 31), New Date(2024, 1, 5)}
                Call New OleDbCommand("INSERT INTO v_Table_Inspections ( in_PlantID, in_Date, in_Dead, in_Label) VALUES (" & plant & ", '" & day.ToString("dd-MMM-yyyy") & "', False, False)", cn).ExecuteNonQuery()
            Next
            Dim latest As Object = Rows(New OleDbCommand("SELECT MAX(in_Date) AS LatestInspectionDate FROM tblInspections WHERE in_PlantID = " & plant, cn))(0)(0)
            Assert.Equal(New Date(2024, 1, 5), CDate(latest.ToString))
            ' CheckForExistingInspection's #date# form
            Dim same As New OleDbCommand("SELECT count(*) as cnt FROM v_Table_Inspections WHERE in_PlantID = " & plant & " and in_Date = #" & New Date(2023, 12, 31).ToString("dd-MMM-yyyy") & "# ", cn)
            Assert.Equal(1, CInt(Rows(same)(0)(0)))
            ' dlgMaintenance's Date parameter
            Dim before As New OleDbCommand("SELECT count(*) as cnt FROM v_Table_Inspections WHERE in_PlantID = " & plant & " AND in_Date <= ?", cn)
            before.Parameters.Add("@in_Date", OleDbType.Date).Value = New Date(2024, 1, 1)
            Assert.Equal(1, CInt(Rows(before)(0)(0)))
        End Using
    End Sub

    <Fact>
    Public Sub UpgradeRenumbersAgeClassAndConditionKeys_KeepingEachInspectionsNames()
        Dim sql As String = "SELECT tblInspections.in_ID, tblAgeClass.ac_Name, tblCondition.co_Name FROM (tblInspections INNER JOIN tblAgeClass ON tblInspections.in_AgeClassID = tblAgeClass.ac_id) INNER JOIN tblCondition ON tblInspections.in_ConditionID = tblCondition.co_id ORDER BY tblInspections.in_ID"
        Dim before As List(Of Object())
        Using cn As OleDbConnection = Open(_db.Template)
            before = Rows(New OleDbCommand(sql, cn))
        End Using
        Using cn As OleDbConnection = Open()
            Dim after As List(Of Object()) = Rows(New OleDbCommand(sql, cn))
            Assert.NotEmpty(before)
            Assert.Equal(before.Select(Function(r) String.Join("|", r)), after.Take(before.Count).Select(Function(r) String.Join("|", r)))
            Dim ids As List(Of Object()) = Rows(New OleDbCommand("SELECT ac_id FROM tblAgeClass ORDER BY ac_id", cn))
            Assert.Equal(Enumerable.Range(1, ids.Count), ids.Select(Function(r) CInt(r(0))))
        End Using
    End Sub

    <Fact>
    Public Sub AMissingSavedQueryThrows_AndAReadOnlyFileRefusesTheProbe()
        Using cn As OleDbConnection = Open()
            Assert.Throws(Of OleDbException)(Sub() Call New OleDbCommand("exec v_No_Such_Query", cn).ExecuteReader())
        End Using
        Dim copy As String = Program.NewPath("ReadOnly.mdb")
        IO.File.Copy(_db.Path, copy)
        IO.File.SetAttributes(copy, IO.FileAttributes.ReadOnly)
        Using cn As OleDbConnection = Open(copy)
            Assert.Throws(Of OleDbException)(Sub() Call New OleDbCommand("UPDATE v_Table_Settings SET se_RegisteredUser = se_RegisteredUser where se_ID=-1 ", cn).ExecuteNonQuery())
        End Using
        IO.File.SetAttributes(copy, IO.FileAttributes.Normal)
    End Sub

End Class
