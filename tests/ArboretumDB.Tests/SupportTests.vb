Imports System.Reflection
Imports ICSharpCode.SharpZipLib.Zip

''' <summary>
''' The support program's jobs (frmSupport, frmReadLog) on a database that ArboretumDB made and set as its last
''' database (the "Database" setting the support program reads): the error log ArboretumDB writes
''' (MONO_EVENTLOG_TYPE, set by run.sh), repair, backup and restore.
''' </summary>
Public Class SupportTests

    ''' <summary>Starts ArboretumDBSupport as its own start does (My.Application's OnCreateMainForm).</summary>
    Private Shared Function StartSupport() As ArboretumDB_Support.frmSupport
        ' CreateMainForm is given a new MyApplication and its result is cast back to frmSupport,
        ' so the support program starts through its own application object. Show runs the form's
        ' load, and the 300 ms pump lets the messages it queued be handled before a test reads its
        ' buttons.
        Dim frm As ArboretumDB_Support.frmSupport = CType(Program.CreateMainForm(New ArboretumDB_Support.My.MyApplication), ArboretumDB_Support.frmSupport)
        frm.Show()
        Ui.Pump(300)
        Return frm
    End Function

    ''' <summary>A new database made by ArboretumDB, which sets it as its last database (the "Database" setting), holding three staff rows.</summary>
    Private Shared Function NewDatabase() As String
        ' Only making the database goes through ArboretumDB's window, which is then closed. The
        ' three staff rows are written straight to the file afterwards with a parameterised
        ' insert, giving the count of 3 that repair and restore check against.
        Dim main As ArboretumDB.mdiMain = Program.Start()
        Dim path As String = Program.NewDatabase(main)
        main.Close()
        For Each name As String In {"Ann", "Bob", "Cy"}
            Program.Exec(path, "INSERT INTO tblStaff (st_name) VALUES (?)", name)
        Next
        Return path
    End Function

    ''' <summary>
    ''' ArboretumDB makes a database, which then goes; View > Plants reports the error through
    ''' ProcessError. Returns the database path the entry names.
    ''' </summary>
    Private Shared Function ReportError(ByVal main As ArboretumDB.mdiMain) As String
        Dim path As String = Program.NewDatabase(main)
        ' The new database is deleted at once, so the next Plants window that loads finds no file
        ' and raises the error the support log should later list.
        IO.File.Delete(path)
        ' The Plants window already open as a child of main is closed first, and the pump lets the
        ' close finish, so the menu click below opens a fresh window whose load meets the missing
        ' file.
        Program.Child(Of ArboretumDB.frmPlants)(main).Close()
        Ui.Pump(200)
        main.mnuView_Plants.PerformClick()
        Ui.Pump(300)
        ' The box shown by the error report is read through Ui.Messages. Its text names the
        ' failing method, which proves the error went through the reporting path before any log is
        ' read.
        Assert.Contains(Ui.Messages, Function(m) m.Contains("frmPlants.frmPlants_Load"))
        Return path
    End Function

    ''' <summary>
    ''' Runs click, which opens a modal dialog of type T; once the dialog shows, runs body on it and
    ''' closes it.
    ''' </summary>
    Private Shared Sub InDialog(Of T As Form)(ByVal click As Action, ByVal body As Action(Of T))
        ' failure carries an exception out of the timer handler; thrown there, it would land in
        ' the dialog's message loop instead of the test. shown records whether the dialog was ever
        ' found.
        Dim failure As Exception = Nothing, shown As Boolean = False
        Dim timer As New Timer With {.Interval = 100}
        ' The timer is armed before click because click only returns once the modal dialog closes.
        ' Its ticks keep running inside the dialog's own message loop, which is where the dialog
        ' is found and driven.
        AddHandler timer.Tick, Sub()
                                   Dim dialog As T = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) f.Visible)
                                   If dialog Is Nothing Then Return
                                   ' Stopped before body runs, so a slow body, or one that opens
                                   ' further boxes, cannot get a second tick that finds the same
                                   ' dialog.
                                   timer.Stop()
                                   shown = True
                                   Try
                                       body(dialog)
                                   Catch ex As Exception
                                       failure = ex
                                   End Try
                                   ' Closing the dialog ends the modal call inside click and lets
                                   ' it return; this runs even when body failed.
                                   dialog.Close()
                               End Sub
        timer.Start()
        click()
        timer.Dispose()
        ' The error is rethrown only after click has returned, with the original as the inner
        ' exception. The assert after it fails a test whose click returned without ever showing a
        ' T.
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
        Assert.True(shown)
    End Sub

    Private Shared Function Rows(ByVal log As ArboretumDB_Support.frmReadLog, ByVal text As String) As List(Of ListViewItem)
        ' SubItems(3) is the fourth column, Description, going by the header order the first test
        ' asserts. Rows are matched on a substring of that text, so a path picks every entry whose
        ' message names it.
        Return log.ListView1.Items.Cast(Of ListViewItem).Where(Function(i) i.SubItems(3).Text.Contains(text)).ToList
    End Function

    <Fact>
    Public Sub ViewErrors_ListsTheErrorArboretumDBReported_FindReloads()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Program.Start()
                   Dim path As String = ReportError(main)
                   Dim support As ArboretumDB_Support.frmSupport = StartSupport()
                   InDialog(Of ArboretumDB_Support.frmReadLog)(
                       Sub() support.cmdViewErrors.PerformClick(),
                       Sub(log)
                           ' The entry is matched on the message the missing file produced, with
                           ' the exact path ReportError returned, so exactly one row must carry
                           ' it.
                           Dim listed As List(Of ListViewItem) = Rows(log, "Could not find file '" & path & "'")
                           Assert.Single(listed)
                           Assert.Equal({"Timestamp", "Program", "Type", "Description"}, log.ListView1.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text))
                           Assert.Equal("ArboretumDB", listed(0).SubItems(1).Text)
                           Assert.Equal("Error", listed(0).SubItems(2).Text)
                           ' ArboretumDB reports the same error again while the log is open: it opens another
                           ' Plants window as View > Plants does (the menu is off here, as Mono disables
                           ' every other window of the process while the log is modal)
                           Ui.Messages.Clear()
                           Call New ArboretumDB.frmPlants With {.MdiParent = main}.Show()
                           Ui.Pump(300)
                           Assert.Contains(Ui.Messages, Function(m) m.Contains("frmPlants.frmPlants_Load"))
                           ' Still one row: the open log does not pick up entries written after it
                           ' loaded. Only Find re-reads the log, and after that both reports are
                           ' listed.
                           Assert.Single(Rows(log, path))
                           log.cmdFind.PerformClick()
                           Assert.Equal(2, Rows(log, path).Count)
                       End Sub)
                   ' Once the modal log has closed, View Errors is usable again, and Close hides
                   ' the support window.
                   Assert.True(support.cmdViewErrors.Enabled)
                   support.cmdClose.PerformClick()
                   Assert.False(support.Visible)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ErrorLog_Export_WritesTheListedEntries()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Program.Start()
                   Dim path As String = ReportError(main)
                   main.Close()
                   Dim support As ArboretumDB_Support.frmSupport = StartSupport()
                   Dim export As String = Program.NewPath("ArboretumDB_LOG.txt")
                   InDialog(Of ArboretumDB_Support.frmReadLog)(
                       Sub() support.cmdViewErrors.PerformClick(),
                       Sub(log)
                           ' Queued inside the body, just before Export, so Ui's answerer types
                           ' this path into the save dialog that Export opens. The answerer's
                           ' timer ticks inside that nested modal loop.
                           Ui.FileAnswers.Enqueue(export)
                           log.cmdExport.PerformClick()
                       End Sub)
                   ' The confirmation names only the file, not the folder of the export path.
                   Assert.Contains(Ui.Messages, Function(m) m.Contains("A file has been created called: ArboretumDB_LOG.txt"))
                   Dim text As String = IO.File.ReadAllText(export)
                   ' In the export, each entry's program, type and description sit on separate
                   ' lines, and the description starts with the exception's type name.
                   Assert.Contains("ArboretumDB" & vbNewLine & "Error" & vbNewLine & "System.Data.OleDb.OleDbException", text)
                   Assert.Contains("Could not find file '" & path & "'", text)
                   support.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ErrorLog_DoubleClick_ShowsTheEntry()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Program.Start()
                   Dim path As String = ReportError(main)
                   main.Close()
                   Dim support As ArboretumDB_Support.frmSupport = StartSupport()
                   ' Cleared so that the single message left after the dialog closes is the one
                   ' the double-click shows.
                   Ui.Messages.Clear()
                   Dim time As String = ""
                   InDialog(Of ArboretumDB_Support.frmReadLog)(
                       Sub() support.cmdViewErrors.PerformClick(),
                       Sub(log)
                           Dim row As ListViewItem = Rows(log, path).Single
                           ' row.Text is the first column, the timestamp, which the shown text
                           ' must start with.
                           time = row.Text
                           row.Selected = True
                           ' OnDoubleClick is protected on Control, so it is reached by reflection
                           ' to raise DoubleClick as a real double-click would. The row is
                           ' selected first so the handler has an item to show.
                           GetType(Control).GetMethod("OnDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(log.ListView1, {EventArgs.Empty})
                       End Sub)
                   Dim shown As String = Assert.Single(Ui.Messages)
                   ' The shown text puts the timestamp and program on one line, then the type,
                   ' then the description, with each part separated by a blank line (two CRLFs).
                   Assert.StartsWith(time & " ArboretumDB" & vbCrLf & vbCrLf & "Error" & vbCrLf & vbCrLf & "System.Data.OleDb.OleDbException", shown)
                   Assert.Contains("Could not find file '" & path & "'", shown)
                   support.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub Backup_WritesAZipHoldingTheDatabase()
        Ui.Run(Sub()
                   Dim path As String = NewDatabase()
                   Dim support As ArboretumDB_Support.frmSupport = StartSupport()
                   Dim zip As String = Program.NewPath("Backup_Empty.zip")
                   ' Queued before the click, so the save dialog that Backup opens is answered
                   ' with this zip path.
                   Ui.FileAnswers.Enqueue(zip)
                   support.cmdBackup.PerformClick()
                   Assert.Contains("Backup written to" & vbNewLine & zip, Ui.Messages)
                   Using file As New ZipFile(zip)
                       ' The zip must hold exactly one entry, named after the database file. Its
                       ' unpacked bytes must equal the database file byte for byte.
                       Dim entry As ZipEntry = Assert.Single(file.Cast(Of ZipEntry))
                       Assert.Equal("Empty.mdb", entry.Name)
                       Using stored As IO.Stream = file.GetInputStream(entry), copy As New IO.MemoryStream
                           stored.CopyTo(copy)
                           Assert.Equal(IO.File.ReadAllBytes(path), copy.ToArray)
                       End Using
                   End Using
                   support.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub Restore_AsksWhenTheDatabaseIsNewer_PutsBackTheBackupRows()
        Ui.Run(Sub()
                   Dim path As String = NewDatabase()
                   Dim support As ArboretumDB_Support.frmSupport = StartSupport()
                   Dim zip As String = Program.NewPath("Backup_Empty.zip")
                   Ui.FileAnswers.Enqueue(zip)
                   support.cmdBackup.PerformClick()
                   ' the database changes after the backup, a second later
                   Ui.Pump(1100)
                   ' Only one staff row is kept, against the backup's three. The
                   ' v_Update_Timestamp query is run after it so that the database counts as
                   ' changed after the backup.
                   Program.Exec(path, "DELETE FROM tblStaff WHERE st_name <> ?", "Ann")
                   Program.Exec(path, "exec v_Update_Timestamp")

                   ' OK to continue, the zip, No to the question, OK
                   Ui.Messages.Clear()
                   Ui.Answers.Enqueue(DialogResult.OK)
                   Ui.Answers.Enqueue(DialogResult.No)
                   Ui.FileAnswers.Enqueue(zip)
                   support.cmdRestore.PerformClick()
                   Assert.Contains(Ui.Messages, Function(m) m.StartsWith("Database has been updated since the backup was made."))
                   Assert.Contains("Database Restore has ben cancelled", Ui.Messages)
                   ' Cancelling leaves the database as it was, still holding the one remaining
                   ' row.
                   Assert.Equal(1, Program.Scalar(path, "SELECT Count(*) FROM tblStaff"))

                   Ui.Messages.Clear()
                   ' The same order of boxes, now answering Yes to the question, so the backup's
                   ' copy replaces the current file and its three staff rows come back.
                   Ui.Answers.Enqueue(DialogResult.OK)
                   Ui.Answers.Enqueue(DialogResult.Yes)
                   Ui.FileAnswers.Enqueue(zip)
                   support.cmdRestore.PerformClick()
                   Assert.Contains("Database Restore is complete", Ui.Messages)
                   Assert.Equal(3, Program.Scalar(path, "SELECT Count(*) FROM tblStaff"))
                   support.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub Repair_CompactsTheChosenDatabase_KeepsTheRows()
        Ui.Run(Sub()
                   Dim path As String = NewDatabase()
                   Dim support As ArboretumDB_Support.frmSupport = StartSupport()
                   ' The size is taken before the repair; compacting the freshly written database
                   ' must leave the file smaller.
                   Dim before As Long = New IO.FileInfo(path).Length
                   ' The repair's open dialog is answered with the database's own path, so the
                   ' file being repaired is the last database itself.
                   Ui.FileAnswers.Enqueue(path)
                   support.cmdRepairDatabase.PerformClick()
                   Assert.Contains("Database Repair is complete", Ui.Messages)
                   Assert.Equal(3, Program.Scalar(path, "SELECT Count(*) FROM tblStaff"))
                   ' tblSettings is still readable after the compact and holds the expected
                   ' se_DBVersion.
                   Assert.Equal("5.0.0.15", Program.Scalar(path, "SELECT se_DBVersion FROM tblSettings"))
                   Assert.True(New IO.FileInfo(path).Length < before)
                   ' No file named ArboretumDB_Temp.mdb may be left in the system temp folder once
                   ' the repair is complete.
                   Assert.False(IO.File.Exists(IO.Path.Combine(IO.Path.GetTempPath, "ArboretumDB_Temp.mdb")))
                   support.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ReadOnlyDatabase_BackupAndRestoreOff_RepairRefused()
        Ui.Run(Sub()
                   Dim path As String = NewDatabase()
                   ' Set before the support program starts, so the buttons it enables at start see
                   ' the read-only file.
                   IO.File.SetAttributes(path, IO.FileAttributes.ReadOnly)
                   Dim support As ArboretumDB_Support.frmSupport = StartSupport()
                   Assert.False(support.cmdBackup.Enabled)
                   Assert.False(support.cmdRestore.Enabled)
                   Assert.True(support.cmdRepairDatabase.Enabled)
                   ' The last-write time is captured before the attempt; an unchanged time proves
                   ' the refused repair wrote nothing to the file.
                   Dim written As Date = IO.File.GetLastWriteTime(path)
                   Ui.FileAnswers.Enqueue(path)
                   support.cmdRepairDatabase.PerformClick()
                   Assert.Contains("Repair Cancelled: Unable to Repair as the Databse is Read-Only.", Ui.Messages)
                   Assert.Equal(written, IO.File.GetLastWriteTime(path))
                   ' Backup stays off after the refused repair as well as before it.
                   Assert.False(support.cmdBackup.Enabled)
                   support.Close()
                   ' the last database stays writable for the tests that follow
                   IO.File.SetAttributes(path, IO.FileAttributes.Normal)
               End Sub)
    End Sub

End Class
