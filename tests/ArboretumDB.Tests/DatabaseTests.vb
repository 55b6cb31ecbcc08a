Imports System.Reflection

''' <summary>
''' File menu jobs: new databases from Empty.dat and Sample.dat, upgraded by the program's own chain;
''' Select Database on a valid, an invalid and a read-only file; a recent file that has gone; the
''' recent list; Close and Exit; the last database and live.mdb at the next start.
''' </summary>
Public Class DatabaseTests

    ''' <summary>mdiMain.CheckDB: the status and version it reads from a file.</summary>
    Private Shared Function CheckDB(ByVal main As ArboretumDB.mdiMain, ByVal path As String, ByRef version As String) As ArboretumDB.modGlobal.DBStatus
        ' CheckDB is private, so it is reached through reflection; its second argument is ByRef,
        ' and Invoke writes the value the method leaves there back into this array, which is why
        ' the array is kept in a variable.
        Dim args As Object() = {path, ""}
        ' GetMethod finds the private instance method by name only; if the method is renamed, it
        ' returns Nothing and the Invoke call fails with a NullReferenceException.
        Dim status As Object = GetType(ArboretumDB.mdiMain).GetMethod("CheckDB", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(main, args)
        ' The version is read from args after Invoke, because Invoke copies ByRef results back
        ' into args(1) and never into a local.
        version = CStr(args(1))
        Return CType(status, ArboretumDB.modGlobal.DBStatus)
    End Function

    ''' <summary>File > Select Database with the given file.</summary>
    Private Shared Sub SelectDatabase(ByVal main As ArboretumDB.mdiMain, ByVal path As String)
        ' The path is queued before the click, so it is already waiting when the menu item asks
        ' for a file.
        Ui.FileAnswers.Enqueue(path)
        main.mnuFile_SelectDatabase.PerformClick()
        ' Pump gives the form time to finish opening the database before the caller asserts on its
        ' windows and messages.
        Ui.Pump(300)
    End Sub

    <Fact>
    Public Sub NewEmptyDatabase_IsUpgradedAndOpensInPlants()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Program.Start()
                   Dim template As String = Program.NewPath("Empty.mdb")
                   ' FastZip unpacks the Empty.dat archive into the folder of the template path,
                   ' with an empty file filter; CheckDB below then reads the template file from
                   ' that path, so the test relies on the archive holding Empty.mdb.
                   Call New ICSharpCode.SharpZipLib.Zip.FastZip().ExtractZip(IO.Path.Combine(My.Application.Info.DirectoryPath, "Empty.dat"), IO.Path.GetDirectoryName(template), "")
                   Dim version As String = ""
                   Assert.Equal(ArboretumDB.modGlobal.DBStatus.NewUnRegistered, CheckDB(main, template, version))
                   Assert.Equal("4.1.0.0", version)

                   Dim path As String = Program.NewDatabase(main)
                   Assert.Equal(ArboretumDB.modGlobal.DBStatus.NewUnRegistered, CheckDB(main, path, version))
                   Assert.Equal("5.0.0.15", version)
                   Assert.NotNull(Program.Child(Of ArboretumDB.frmPlants)(main))
                   Assert.Equal("Unregistered Database", main.tsslStatus.Text)
                   ' Each test closes the main form, so the next Program.Start begins from a
                   ' closed window.
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub SelectingAnOldDatabase_UpgradeRenumbersAgeClassesAndConditions_KeepingEachInspectionsNames()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Program.Start()
                   ' an Empty.dat file as it was made, at the oldest layout, holding one inspection (Early
                   ' mature, Fair: ac_id 30, co_id 20 before the renumbering)
                   Dim path As String = Program.NewPath("Empty.mdb")
                   ' The template is left at its oldest layout and is not passed through
                   ' NewDatabase, so selecting it below is the first time the upgrade runs on it.
                   Call New ICSharpCode.SharpZipLib.Zip.FastZip().ExtractZip(IO.Path.Combine(My.Application.Info.DirectoryPath, "Empty.dat"), IO.Path.GetDirectoryName(path), "")
                   Program.Exec(path, "INSERT INTO tblBlocks (bl_ID, bl_Code, bl_Name) VALUES (?, ?, ?)", 1, "A", "Entrance Lawn")
                   Program.Exec(path, "INSERT INTO tblPlants (pl_ID, pl_BlockID, pl_PlantCode, pl_PlantSubCode) VALUES (?, ?, ?, ?)", 1, 1, 1, "")
                   ' The inspection points at age class 30 and condition 20 under the old
                   ' numbering; the upgrade has to rewrite these foreign keys together with the
                   ' lookup tables.
                   Program.Exec(path, "INSERT INTO tblInspections (in_PlantID, in_Date, in_AgeClassID, in_ConditionID) VALUES (?, ?, ?, ?)", 1, #6/1/2023#, 30, 20)

                   SelectDatabase(main, path)
                   ' The message text is compared exactly as the program writes it, including its
                   ' spelling.
                   Assert.Contains(Ui.Messages, Function(m) m.StartsWith("Database has been sucessfully updated."))
                   ' The join only yields the original names if in_AgeClassID and in_ConditionID
                   ' were mapped to the new keys; if only the lookup tables had been renumbered,
                   ' the row would join to other names or to none.
                   Assert.Equal("Early mature|Fair", Program.Scalar(path, "SELECT ac_Name + '|' + co_Name FROM (tblInspections INNER JOIN tblAgeClass ON in_AgeClassID = ac_id) INNER JOIN tblCondition ON in_ConditionID = co_id"))
                   ' the keys are 1, 2, 3 ... in display order
                   Assert.Equal(0, CInt(Program.Scalar(path, "SELECT count(*) FROM tblAgeClass WHERE ac_id <> ac_DisplayOrder")))
                   ' With a three-row table, for example, a zero count means the ids are 1, 2 and
                   ' 3 and match the display orders 1, 2 and 3.
                   Assert.Equal(0, CInt(Program.Scalar(path, "SELECT count(*) FROM tblCondition WHERE co_id <> co_DisplayOrder")))
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub NewSampleDatabase_ListsItsPlants()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Program.Start()
                   Dim path As String = Program.NewDatabase(main, sample:=True)
                   Assert.Equal(ArboretumDB.modGlobal.DBStatus.SampleUnRegistered, ArboretumDB.modGlobal.gobjSettings.DatabaseStatus)
                   Dim plants As ArboretumDB.frmPlants = Program.Child(Of ArboretumDB.frmPlants)(main)
                   plants.cmdFind.PerformClick()
                   Ui.Pump(300)
                   ' A range is used rather than an exact count, so the assert tolerates small
                   ' changes to the sample content.
                   Assert.InRange(plants.grdData.Rows.Count, 2000, 2500)

                   ' the latest inspections of blocks A to C carry a risk assessment, their plants a grid reference
                   main.mnuView_RiskAssessment.PerformClick()
                   Ui.Pump(300)
                   Dim risk As ArboretumDB.frmRiskAssessment = Program.Child(Of ArboretumDB.frmRiskAssessment)(main)
                   risk.cmdFind.PerformClick()
                   Ui.Pump(300)
                   Assert.True(risk.grdData.Rows.Count > 100)
                   ' Distinct and OrderBy make the comparison independent of the grid's row order
                   ' and of the number of inspections in each block.
                   Assert.Equal({"Conifer Walk", "Entrance Lawn", "Long Border"}, Program.Column(risk.grdData, "bl_Name").Distinct.OrderBy(Function(n) n).ToArray)
                   Assert.All(Program.Column(risk.grdData, "pl_GPS"), Sub(g) Assert.StartsWith("SU ", g))
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub SelectDatabase_OpensAValidFile_RefusesAnInvalidOne_AndOpensAReadOnlyOneReadOnly()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Program.Start()
                   Dim path As String = Program.NewDatabase(main)
                   main.mnuFile_Close.PerformClick()
                   ' After File > Close, no Plants child window is left.
                   Assert.Null(Program.Child(Of ArboretumDB.frmPlants)(main))

                   SelectDatabase(main, path)
                   Assert.NotNull(Program.Child(Of ArboretumDB.frmPlants)(main))
                   ' A writable file opens with the read-only indicator hidden; this is the
                   ' baseline for the read-only case further down.
                   Assert.False(main.tssReadOnly.Visible)

                   Dim invalid As String = Program.NewPath("NotArboretum.mdb")
                   ' The file has an .mdb name but holds plain text, so it has to be refused on
                   ' its content and not on its extension.
                   IO.File.WriteAllText(invalid, "not a database")
                   SelectDatabase(main, invalid)
                   Assert.Contains(Ui.Messages, Function(m) m.Contains("This is not a valid ArboretumDB database."))
                   ' After the refusal, no Plants window is open, so the database that was open
                   ' before is not shown again.
                   Assert.Null(Program.Child(Of ArboretumDB.frmPlants)(main))

                   IO.File.SetAttributes(path, IO.FileAttributes.ReadOnly)
                   SelectDatabase(main, path)
                   Assert.True(main.tssReadOnly.Visible)
                   ' The attribute is cleared again so the file can still be written or deleted
                   ' later.
                   IO.File.SetAttributes(path, IO.FileAttributes.Normal)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub RecentDatabases_OpenMoveAndClear_AndAMissingFileIsDropped()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Program.Start()
                   ' The recent list is kept in the registry through GetSetting and SaveSetting,
                   ' so it is cleared first to stop entries from earlier runs from shifting the
                   ' slots.
                   main.ClearRecentDatabasToolStripMenuItem.PerformClick()
                   Dim first As String = Program.NewDatabase(main)
                   Dim second As String = Program.NewDatabase(main)
                   ' The most recently created database takes slot 1, and each caption is its slot
                   ' number, a space and the full path.
                   Assert.Equal("1 " & second, main.mnuRecent1.Text)
                   Assert.Equal("2 " & first, main.mnuRecent2.Text)

                   main.mnuRecent2.PerformClick()
                   Ui.Pump(300)
                   Assert.Equal("1 " & first, main.mnuRecent1.Text)
                   ' Opening a database from the recent list also records it as the database to
                   ' open at the next start.
                   Assert.Equal(first, GetSetting("ArboretumDB", "Settings", "Database", ""))

                   IO.File.Delete(second)
                   ' After the previous step, slot 2 holds the second database, whose file has
                   ' just been deleted.
                   main.mnuRecent2.PerformClick()
                   Ui.Pump(300)
                   Assert.Contains(Ui.Messages, Function(m) m.Contains("This ArboretumDB database no longer exists."))
                   ' The missing file's registry entry is emptied as well as being reported.
                   Assert.Equal("", GetSetting("ArboretumDB", "Recent", "2", ""))

                   main.ClearRecentDatabasToolStripMenuItem.PerformClick()
                   Assert.Equal("", GetSetting("ArboretumDB", "Recent", "1", ""))
                   ' With no entries left, the first recent item is disabled.
                   Assert.False(main.mnuRecent1.Enabled)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub TheLastDatabaseOpensAtTheNextStart_AndExitCloses()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Program.Start()
                   Dim path As String = Program.NewDatabase(main)
                   main.mnuFile_Exit.PerformClick()
                   Ui.Pump(300)
                   ' Exit hides the main form instead of leaving it shown.
                   Assert.False(main.Visible)

                   ' A fresh start opens, from the saved Database setting, the last database that
                   ' was open.
                   main = Program.Start()
                   Assert.NotNull(Program.Child(Of ArboretumDB.frmPlants)(main))
                   Assert.Equal(path, GetSetting("ArboretumDB", "Settings", "Database", ""))
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ALiveDatabaseBesideTheProgram_OpensReadOnlyInLiveMode()
        ' The path is built outside Ui.Run, so the Finally block below can always reach it.
        Dim live As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "live.mdb")
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Program.Start()
                   ' The new database is copied beside the program under the name live.mdb,
                   ' replacing any earlier copy; the next start is the one expected to detect it.
                   IO.File.Copy(Program.NewDatabase(main), live, True)
                   main.Close()
                   ' The Try/Finally removes live.mdb and resets the shared flag even when an
                   ' assert fails, so later tests in the same process do not start in live mode.
                   Try
                       main = Program.Start()
                       Assert.True(ArboretumDB.modGlobal.gblnIsLive)
                       Assert.True(main.tssReadOnly.Visible)
                       Assert.Equal("Live Sample Database", main.tsslStatus.Text)
                       Assert.Contains(Ui.Messages, Function(m) m.Contains("Live mode"))
                       main.Close()
                   Finally
                       IO.File.Delete(live)
                       ' gblnIsLive is a shared global, so it keeps its value after this main form
                       ' closes and has to be reset by hand.
                       ArboretumDB.modGlobal.gblnIsLive = False
                   End Try
               End Sub)
    End Sub

End Class
