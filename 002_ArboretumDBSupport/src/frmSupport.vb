' A support window for a Jet (.mdb) database whose path comes from the "ArboretumDB" registry
' settings, offering an error-log viewer, compact/repair, zip backup and zip restore. Each action
' disables the buttons and sets the wait cursor, and re-enables both in a Finally block, so early
' Exit Sub paths also restore the form. EnableButtons calls isReadOnly on the configured database,
' so backup and restore stay off when that file cannot be written. Restore calls GetLastUpdated on
' the backup and on the current database to decide whether to warn before overwriting.
Imports JRO
Imports System.Data
Imports System.Data.OleDb
Imports ICSharpCode.SharpZipLib.Zip

Public Class frmSupport

    ''' <summary>
    ''' Sets all five buttons to Value, then forces Backup and Restore off when the configured
    ''' database exists but isReadOnly reports it unwritable. Because of that check, every
    ''' EnableButtons call, even EnableButtons(False), opens a connection to the database when the
    ''' file exists.
    ''' </summary>
    Private Sub EnableButtons(ByVal Value As Boolean)

        cmdViewErrors.Enabled = Value
        cmdRepairDatabase.Enabled = Value
        cmdBackup.Enabled = Value
        cmdRestore.Enabled = Value
        cmdClose.Enabled = Value

        Dim DatabasePath As String = GetSetting("ArboretumDB", "Settings", "Database", "")
        ' The FileExists test comes first, so a missing or empty setting skips the connection
        ' attempt and leaves the buttons as Value set them.
        If My.Computer.FileSystem.FileExists(DatabasePath) AndAlso isReadOnly(DatabasePath) Then
            cmdBackup.Enabled = False
            cmdRestore.Enabled = False
        End If


    End Sub

    Private Sub frmSupport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Icon = My.Resources.arbosupporticon
        EnableButtons(True)
    End Sub

    ''' <summary>
    ''' frmReadLog is shown modally, so the buttons stay disabled until that dialog closes.
    ''' </summary>
    Private Sub cmdViewErrors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdViewErrors.Click
        UseWaitCursor = True
        EnableButtons(False)
        frmReadLog.ShowDialog()
        EnableButtons(True)
        UseWaitCursor = False
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Close()
    End Sub

    Private Sub cmdRepairDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRepairDatabase.Click

        Try
            EnableButtons(False)
            UseWaitCursor = True

            ' Cancelling here exits inside the Try, and the Finally block still clears the wait
            ' cursor and re-enables the buttons.
            If MessageBox.Show("Please ensure nobody is using the ArboretumDB program before continuing." & vbNewLine & vbNewLine & _
                               "OK to Continue?", _
                               "Repair Database", _
                               MessageBoxButtons.OKCancel, MessageBoxIcon.Question, _
                               MessageBoxDefaultButton.Button1) <> DialogResult.OK Then
                MessageBox.Show("Repair Cancelled", Me.Text, _
                                MessageBoxButtons.OK, MessageBoxIcon.Asterisk, _
                                MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            dlgOpenDatabase.Filter = "ArboretumDB Database (*.mdb)|*.mdb"
            dlgOpenDatabase.Title = "Select ArboretumDB Database"
            ' With no stored path the dialog opens in My Documents; otherwise it opens on the
            ' stored file's folder with that file preselected.
            Dim DatabasePath As String = GetSetting("ArboretumDB", "Settings", "Database", "")
            If DatabasePath.Length = 0 Then
                dlgOpenDatabase.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            Else
                dlgOpenDatabase.InitialDirectory = My.Computer.FileSystem.GetFileInfo(DatabasePath).DirectoryName
                dlgOpenDatabase.FileName = My.Computer.FileSystem.GetFileInfo(DatabasePath).Name
            End If

            If dlgOpenDatabase.ShowDialog() = DialogResult.Cancel Then
                MessageBox.Show("Repair Cancelled", Me.Text, _
                                MessageBoxButtons.OK, MessageBoxIcon.Asterisk, _
                                MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            DatabasePath = dlgOpenDatabase.FileName

            ' A read-only result can mean the file attribute is set, the file cannot be opened, or
            ' a test write failed. Repair stops here because the original file must be deleted and
            ' replaced.
            If isReadOnly(DatabasePath) Then
                MessageBox.Show("Repair Cancelled: Unable to Repair as the Databse is Read-Only.", Me.Text, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, _
                                MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            ' Jet's CompactDatabase will not write over an existing destination, so any leftover
            ' temp copy from an earlier run is deleted first. "Engine Type=5" asks for the Jet 4.0
            ' file format in the compacted copy.
            Dim TempDB As String = My.Computer.FileSystem.SpecialDirectories.Temp.ToString & "\ArboretumDB_Temp.mdb"
            If My.Computer.FileSystem.FileExists(TempDB) Then My.Computer.FileSystem.DeleteFile(TempDB)
            Dim sourceConn As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DatabasePath
            Dim destConn As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TempDB & ";Jet OLEDB:Engine Type=5"
            Dim engine As JetEngine = New JetEngine()
            engine.CompactDatabase(sourceConn, destConn)
            ' The original is deleted only after compaction has succeeded. If CompactDatabase
            ' throws, the original is left as it was and the Catch block shows the error.
            My.Computer.FileSystem.DeleteFile(DatabasePath)
            My.Computer.FileSystem.CopyFile(TempDB, DatabasePath)
            My.Computer.FileSystem.DeleteFile(TempDB)
            MessageBox.Show("Database Repair is complete", "Repair Database", _
                            MessageBoxButtons.OK, MessageBoxIcon.Asterisk, _
                            MessageBoxDefaultButton.Button1)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            UseWaitCursor = False
            EnableButtons(True)
        End Try

    End Sub

    Private Sub cmdBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBackup.Click
        Try
            EnableButtons(False)
            UseWaitCursor = True

            ' Backup always uses the configured database path, not a chosen file, so the user is
            ' sent to the main program when that path is missing.
            Dim DatabasePath As String = GetSetting("ArboretumDB", "Settings", "Database", "")
            If Not My.Computer.FileSystem.FileExists(DatabasePath) Then
                MessageBox.Show("The location of the ArboretumDB database can't be found. " & _
                                vbNewLine & _
                                "Please use the main Arboretumdb program to select your database." & vbNewLine & _
                                "Then rerun the backup process.", "ArboretumDB Backup", _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            Dim BackupFileName As String = ""
            SaveFileDialog.Title = "Save Database Backup"
            SaveFileDialog.Filter = "Zip File (*.zip)|*.zip"
            SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
            ' The default archive name is derived from the database name; for example "trees.mdb"
            ' becomes "Backup_trees.zip". The Replace call is case-sensitive, so "TREES.MDB" gets
            ' no ".zip" extension.
            SaveFileDialog.FileName = "Backup_" & My.Computer.FileSystem.GetFileInfo(DatabasePath).Name.Replace(".mdb", ".zip")

            If SaveFileDialog.ShowDialog() = DialogResult.Cancel Then Exit Sub
            BackupFileName = SaveFileDialog.FileName
            ' Any existing file at the chosen path is removed before ZipFile.Create writes a new
            ' archive there.
            If My.Computer.FileSystem.FileExists(BackupFileName) Then
                My.Computer.FileSystem.DeleteFile(BackupFileName)
            End If

            Dim BackupFile As ZipFile = ZipFile.Create(BackupFileName)
            ' The inner Finally closes the archive even when CommitUpdate fails, and the exception
            ' then reaches the outer Catch.
            Try
                BackupFile.BeginUpdate()
                ' The name transform strips the database's folder, so "C:\Data\trees.mdb" is
                ' stored as just "trees.mdb". Restore depends on this, because it only looks for
                ' .mdb files at the top level of the extracted folder.
                BackupFile.NameTransform = New ZipNameTransform(My.Computer.FileSystem.GetFileInfo(DatabasePath).DirectoryName)
                BackupFile.Add(DatabasePath)
                BackupFile.CommitUpdate()
            Finally
                BackupFile.Close()
            End Try

            UseWaitCursor = False

            MessageBox.Show("Backup written to" & vbNewLine & BackupFileName, My.Application.Info.Description, _
                            MessageBoxButtons.OK, MessageBoxIcon.Asterisk, _
                            MessageBoxDefaultButton.Button1)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            UseWaitCursor = False
            EnableButtons(True)
        End Try

    End Sub

    Private Sub cmdRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRestore.Click

        Try
            UseWaitCursor = True
            EnableButtons(False)

            If MessageBox.Show("Please ensure nobody is using the ArboretumDB program before continuing." & vbNewLine & vbNewLine & _
                               "OK to Continue?", _
                               "Restore Database", _
                               MessageBoxButtons.OKCancel, MessageBoxIcon.Question, _
                               MessageBoxDefaultButton.Button1) <> DialogResult.OK Then
                MessageBox.Show("Restore Cancelled", Me.Text, _
                                MessageBoxButtons.OK, MessageBoxIcon.Asterisk, _
                                MessageBoxDefaultButton.Button1)
                Exit Sub
            End If


            ' Restore goes in this order: confirm, pick the zip, find the target folder, extract
            ' to temp, compare timestamps, then move the file into place.
            OpenBackup.Filter = "ArboretumDB Backup (*.zip)|*.zip"
            OpenBackup.Title = "Select ArboretumDB Backup"
            Dim BackupFileName As String = ""
            OpenBackup.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
            OpenBackup.FileName = ""

            If OpenBackup.ShowDialog() = DialogResult.Cancel Then
                MessageBox.Show("Restore Cancelled", Me.Text, _
                                MessageBoxButtons.OK, MessageBoxIcon.Asterisk, _
                                MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            BackupFileName = OpenBackup.FileName

            Dim DatabasePath As String = GetSetting("ArboretumDB", "Settings", "Database", "")
            Dim RestorePath As String = ""
            ' The target folder is the configured database's folder when that folder still exists.
            ' If there is no setting or the folder is gone, RestorePath stays empty and the user
            ' picks a folder instead.
            If DatabasePath <> "" Then
                RestorePath = My.Computer.FileSystem.GetFileInfo(DatabasePath).DirectoryName
                If Not My.Computer.FileSystem.DirectoryExists(RestorePath) Then
                    RestorePath = ""
                Else
                    RestorePath = My.Computer.FileSystem.GetFileInfo(DatabasePath).DirectoryName
                End If
            Else
                RestorePath = ""
            End If

            If RestorePath = "" Then
                FolderBrowserDialog1.SelectedPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments()
                If FolderBrowserDialog1.ShowDialog() = DialogResult.Cancel Then
                    MessageBox.Show("Restore Cancelled", Me.Text, _
                                    MessageBoxButtons.OK, MessageBoxIcon.Asterisk, _
                                    MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                RestorePath = FolderBrowserDialog1.SelectedPath

            End If

            Dim TempPath As String = My.Computer.FileSystem.SpecialDirectories.Temp

            ' The extraction folder is cleared first so files left by an earlier run are not
            ' counted in the .mdb search below.
            If My.Computer.FileSystem.DirectoryExists(TempPath & "\arboretumdb") Then
                My.Computer.FileSystem.DeleteDirectory(TempPath & "\arboretumdb", FileIO.DeleteDirectoryOption.DeleteAllContents)
            End If

            Dim FC As New ICSharpCode.SharpZipLib.Zip.FastZip
            FC.ExtractZip(BackupFileName, TempPath & "\arboretumdb", "")

            Dim databaseFiles As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
            databaseFiles = My.Computer.FileSystem.GetFiles(TempPath & "\arboretumdb", FileIO.SearchOption.SearchTopLevelOnly, "*.mdb")
            ' The restore stops unless exactly one .mdb sits at the top level of the archive,
            ' whether there are none or several.
            If databaseFiles.Count <> 1 Then
                MessageBox.Show("too many databases in the zip file")
                Exit Sub
            End If

            Dim BackupDatabase As String = databaseFiles(0)
            Dim ConnectionString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & BackupDatabase
            ' GetLastUpdated returns Nothing, which is Date.MinValue, on any failure. If no
            ' database with that name exists in RestorePath, the current date is MinValue, the
            ' comparison below is false, and the restore goes ahead without a prompt.
            Dim BackupLastUpdated As Date = GetLastUpdated(ConnectionString)
            ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & RestorePath & "\" & _
                My.Computer.FileSystem.GetName(BackupDatabase)
            Dim RestoreLastUpdated As Date = GetLastUpdated(ConnectionString)
            ' A prompt is shown only when the current copy is strictly newer. For example, current
            ' 10-Mar-2020 14:00:00 against backup 01-Mar-2020 09:00:00 triggers the warning, and
            ' Button2 (No) is the default answer.
            If RestoreLastUpdated > BackupLastUpdated Then
                Dim msg As String = "Database has been updated since the backup was made." & vbNewLine & vbNewLine
                msg = msg & "Current database last updated: " & RestoreLastUpdated.ToString("dd-MMM-yyyy HH:mm:ss") & vbNewLine
                ' Comparing with Nothing tests for Date.MinValue, the value GetLastUpdated returns
                ' when the backup's timestamp could not be read.
                If BackupLastUpdated = Nothing Then
                    msg = msg & "Backup database last updated: *** Unknown ***" & vbNewLine
                Else
                    msg = msg & "Backup database last updated: " & BackupLastUpdated.ToString("dd-MMM-yyyy HH:mm:ss") & vbNewLine
                End If
                msg = msg & "Are you sure you want to restore this Backup?"
                If MessageBox.Show(msg, "Restore Database", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    ' The file keeps the name it has in the archive and overwrites any same-named
                    ' file in RestorePath. If that name differs from the configured database's
                    ' name, the configured file is left untouched beside it.
                    My.Computer.FileSystem.MoveFile(BackupDatabase, RestorePath & "\" & My.Computer.FileSystem.GetName(BackupDatabase), True)
                    MessageBox.Show("Database Restore is complete", "Restore Database", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Asterisk, _
                                    MessageBoxDefaultButton.Button1)
                Else
                    MessageBox.Show("Database Restore has ben cancelled", "Restore Database", _
                    MessageBoxButtons.OK, MessageBoxIcon.Asterisk, _
                    MessageBoxDefaultButton.Button1)
                End If
            Else
                My.Computer.FileSystem.MoveFile(BackupDatabase, RestorePath & "\" & My.Computer.FileSystem.GetName(BackupDatabase), True)
                MessageBox.Show("Database Restore is complete", "Restore Database", _
                MessageBoxButtons.OK, MessageBoxIcon.Asterisk, _
                MessageBoxDefaultButton.Button1)
            End If

            ' The temp folder is removed only on paths that reach this line. Paths that exit
            ' earlier leave it for the clean-up at the start of the next restore.
            My.Computer.FileSystem.DeleteDirectory(TempPath & "\arboretumdb", FileIO.DeleteDirectoryOption.DeleteAllContents)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            UseWaitCursor = False
            EnableButtons(True)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True when the file's read-only attribute is set, when a Jet connection cannot be
    ''' opened, or when a test UPDATE fails. Any failure at all, including a missing tblSettings
    ''' table, counts as read-only.
    ''' </summary>
    Private Function isReadOnly(ByVal db As String) As Boolean
        If My.Computer.FileSystem.GetFileInfo(db).IsReadOnly Then
            Return True
        End If
        Dim cs As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & db
        Dim dbConnection As New OleDbConnection(cs)
        ' The statement sets a column to its own value, so it changes no data, but Jet still
        ' rejects it when the file cannot be written.
        Dim sql As String = "UPDATE tblSettings SET se_RegisteredUser = se_RegisteredUser where se_ID=-1 "
        Try
            dbConnection.Open()
        Catch ex As Exception
            ' The connection is closed before returning when Open failed partway.
            If dbConnection.State <> Data.ConnectionState.Closed Then dbConnection.Close()
            Return True
        End Try
        Try
            Dim newCmd As New OleDbCommand(sql, dbConnection)
            newCmd.ExecuteNonQuery()
            Return False
        Catch ex As Exception
            Return True
        Finally
            If dbConnection.State <> Data.ConnectionState.Closed Then dbConnection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Reads ts_LastUpdated from the tblTimestamp row with ts_id=1, using the connection string the
    ''' caller passes in. It returns Nothing (Date.MinValue) on any exception: a missing file or
    ''' table, no matching row (indexing after a failed Read throws), or a value CDate cannot parse.
    ''' </summary>
    Public Function GetLastUpdated(ByVal cs As String) As Date
        Dim dbConnection As New OleDbConnection(cs)
        Dim dbCommand As OleDbCommand
        Dim dbRecordset As OleDbDataReader

        Dim lastupdated As DateTime

        Try
            dbConnection.Open()
            dbCommand = New OleDbCommand("Select ts_LastUpdated from tblTimestamp where ts_id=1 ", dbConnection)
            dbRecordset = dbCommand.ExecuteReader()
            dbRecordset.Read()
            ' The value is converted through its string form with CDate, so the parse follows the
            ' current culture's date format.
            lastupdated = CDate(dbRecordset("ts_LastUpdated").ToString)
            dbRecordset.Close()
            Return lastupdated
        Catch ex As Exception
            Return Nothing
        Finally
            ' The connection is closed on both the success and failure paths.
            If dbConnection.State <> Data.ConnectionState.Closed Then dbConnection.Close()

        End Try

    End Function


End Class
