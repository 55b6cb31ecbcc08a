' Handles start-up of the main MDI form and keeps the database schema current. When the form is
' first shown, a live.mdb beside the executable is used if present; otherwise the path saved in
' the registry settings is used, and the recent-database menu is filled when there is none.
' UpdateIfRequired splits a dotted four-part database version and compares it with the running
' program's version. It refuses databases that are newer than the program or older than 4.1, and
' otherwise runs the upgrade functions in ascending version order. Each upgrade function opens its
' own OleDb connection and transaction, applies its schema changes and then writes its version
' number into tblSettings.
Imports System.Drawing.Text
Imports System.Data.OleDb
Imports System.IO
Imports System.ComponentModel
Imports Microsoft.Win32 ' For registry access
Imports ICSharpCode.SharpZipLib.Zip

Partial Public Class mdiMain
    Inherits System.Windows.Forms.Form

#Region " FILE MENU "
    ''' <summary>
    ''' Runs when the form is first displayed. The live.mdb check comes first, so a file beside the
    ''' executable always wins over a saved registry path. The Finally block runs even after an
    ''' error: it re-enables the form, clears the wait cursor and closes the splash before any
    ''' read-only notice, so those dialogs never appear behind the splash.
    ''' </summary>
    Private Sub mdiMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            tsslStatus.Text = ""

            ' See if database is specified as an application setting
            Dim strLiveDB As String = My.Application.Info.DirectoryPath & "\live.mdb"
            ' gblnIsLive is only ever set to True here and is never cleared in this method, so the
            ' Live notice in Finally depends on this branch alone.
            If My.Computer.FileSystem.FileExists(strLiveDB) Then
                gblnIsLive = True
                tsslStatus.Text = """Live"" Demo Database."
            Else
                ' GetSetting reads ArboretumDB\Settings\Database from the VB application registry
                ' area; the "" default is what sends a first-time user into the no-database branch
                ' below.
                strLiveDB = GetSetting("ArboretumDB", "Settings", "Database", "")
            End If

            ' Load GIS Data into Grid and Map
            If strLiveDB.Length > 0 Then
                ' Both sources, live.mdb and the registry path, end in this single LoadDB call; a
                ' non-empty registry path is passed on as it stands.
                LoadDB(strLiveDB)

            Else
                ' This is the first time the user has used the program
                ' No database registered.
                tsslName.Text = "..."
                ' With no database there is nothing to name in the status bar, so the strip shows
                ' a placeholder and an explicit "No Database Loaded" message instead.
                tsslStatus.Text = "No Database Loaded"
                tsslStatus.Visible = True

                ' load the recent databases
                LoadRecentDatabases()

                ' Cleared so the Finally block does not show the read-only reminder when no
                ' database is open.
                gblnDBReadOnly = False
                MessageBox.Show("No database has been selected." & vbCrLf & vbCrLf & "From the File Menu, either Select an existing database, a Recent Database or Create a new one", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

                ' Menus are enabled here so the user can reach the Select, Recent and Create
                ' commands that the message box above points to.
                SetMenus(True, True)

            End If

        Catch ex As Exception
            ' The error is reported with the form and method name. Control then continues into
            ' Finally, so the form is still re-enabled after a failure.
            ProcessError(ex, Me.Name, "mdiMain_Shown")
        Finally
            Me.Enabled = True
            Me.UseWaitCursor = False

            CloseSplash()
            ' Live mode takes precedence, so at most one of the two notices appears. A live
            ' database gets the CD message even if gblnDBReadOnly is also set.
            If gblnIsLive Then
                MessageBox.Show("Information: You are running the Arbortetum in Live mode." & vbCrLf & "The database is being run from the CD and is Read Only." & vbCrLf & "You will not be able to make any changes.", My.Application.Info.ProductName & ": " & gobjSettings.RegisteredUser, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            ElseIf gblnDBReadOnly Then
                MessageBox.Show("Reminder: This database is Read Only." & vbCrLf & "You will not be able to make any changes.", My.Application.Info.ProductName & ": " & gobjSettings.RegisteredUser, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If

            ' The pocket GIS type is read on every show, including after an error, and falls back
            ' to "Android" when the registry value is absent.
            gstrGPISType = GetSetting("ArboretumDB", "Settings", "PocketGISType", "Android")
            ' Lets pending paint and dialog-close messages be processed before the handler
            ' returns.
            My.Application.DoEvents()
        End Try
    End Sub
    ''' <summary>
    ''' Fills the eight recent-database menu items from gobjRecentFiles using indices 1 to 8. Each
    ''' caption is its position number plus the stored path. An item is enabled only when its slot
    ''' holds a non-empty string; for example, an empty slot 3 gives the caption "3 " and a disabled
    ''' item. An exception part way through leaves the later items unchanged and is reported through
    ''' ProcessError.
    ''' </summary>
    Private Sub LoadRecentDatabases()
        Try
            mnuRecent1.Text = "1 " & gobjRecentFiles.Item(1).ToString()
            mnuRecent1.Enabled = (gobjRecentFiles.Item(1).ToString.Length > 0)
            mnuRecent2.Text = "2 " & gobjRecentFiles.Item(2).ToString()
            mnuRecent2.Enabled = (gobjRecentFiles.Item(2).ToString.Length > 0)
            mnuRecent3.Text = "3 " & gobjRecentFiles.Item(3).ToString()
            mnuRecent3.Enabled = (gobjRecentFiles.Item(3).ToString.Length > 0)
            mnuRecent4.Text = "4 " & gobjRecentFiles.Item(4).ToString()
            mnuRecent4.Enabled = (gobjRecentFiles.Item(4).ToString.Length > 0)
            mnuRecent5.Text = "5 " & gobjRecentFiles.Item(5).ToString()
            mnuRecent5.Enabled = (gobjRecentFiles.Item(5).ToString.Length > 0)
            mnuRecent6.Text = "6 " & gobjRecentFiles.Item(6).ToString()
            mnuRecent6.Enabled = (gobjRecentFiles.Item(6).ToString.Length > 0)
            mnuRecent7.Text = "7 " & gobjRecentFiles.Item(7).ToString()
            mnuRecent7.Enabled = (gobjRecentFiles.Item(7).ToString.Length > 0)
            mnuRecent8.Text = "8 " & gobjRecentFiles.Item(8).ToString()
            mnuRecent8.Enabled = (gobjRecentFiles.Item(8).ToString.Length > 0)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "LoadRecentDatabases")
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the database can be used, either as it stands or after every needed
    ''' upgrade succeeded. It returns False when the database is newer than the program, below 4.1,
    ''' or read-only with upgrades pending, or when the user cancels, an upgrade fails or an
    ''' exception occurs. DBVersion is split on "." into parts read as Major.Minor.Build.Revision. A
    ''' version with fewer than four parts is treated as too old, and a non-numeric part makes CInt
    ''' throw, which ends in the Catch with False.
    ''' </summary>
    Private Function UpdateIfRequired(ByVal DBFilename As String, ByVal DBVersion As String) As Boolean
        Try
            ' User has accessed the ArboretumDB datbase that is out of date
            Dim strVer() As String = DBVersion.Split(".")

            ' Each step flag means the database is below that step's version, so that step's
            ' upgrade must run. All flags are computed before any upgrade starts. bDB_V190 is the
            ' floor check and has no upgrade of its own.
            Dim bDB_V190 As Boolean = False
            Dim bDB_V4104 As Boolean = False
            Dim bDB_V4105 As Boolean = False
            Dim bDB_V41012 As Boolean = False
            Dim bDB_V420 As Boolean = False
            Dim bDB_V421 As Boolean = False
            Dim bDB_V430 As Boolean = False
            Dim bDB_V440 As Boolean = False
            Dim bDB_V4404 As Boolean = False
            Dim bDB_V4406 As Boolean = False
            Dim bDB_V450 As Boolean = False
            Dim bDB_V500 As Boolean = False
            Dim bDB_V5003 As Boolean = False
            Dim bDB_V5006 As Boolean = False
            Dim bDB_V5007 As Boolean = False
            Dim bDB_V5009 As Boolean = False
            Dim bDB_V50011 As Boolean = False
            Dim bDB_V50015 As Boolean = False
            Dim bDBNewer As Boolean = False
            Dim bDBOK As Boolean = False

            Dim xVersion As Version = My.Application.Info.Version
            ' Detirmine if the database implements functionality beyond the version of the current program 
            If strVer.GetUpperBound(0) < 3 Then
                bDBNewer = False
            Else
                If xVersion.Major < CInt(strVer(0)) Then
                    bDBNewer = True
                ElseIf xVersion.Major = CInt(strVer(0)) And xVersion.Minor < CInt(strVer(1)) Then
                    bDBNewer = True
                ElseIf xVersion.Major = CInt(strVer(0)) And xVersion.Minor = CInt(strVer(1)) And xVersion.Build < CInt(strVer(2)) Then
                    bDBNewer = True
                ElseIf xVersion.Major = CInt(strVer(0)) And xVersion.Minor = CInt(strVer(1)) And xVersion.Build = CInt(strVer(2)) And xVersion.Revision < CInt(strVer(3)) Then
                    bDBNewer = True
                End If
            End If

            ' The splash is closed before each refusal dialog so the message is not hidden behind
            ' it.
            xVersion = Nothing
            If bDBNewer Then
                CloseSplash()
                MessageBox.Show("This database requires a newer version of the ArboretumDB program than the one you are using. To use this database you must first upgrade your ArboretumDB Program." & vbCrLf & vbCrLf & "The database is expecting at least version " & DBVersion & " of the ArboretumDB Program.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Return False
            End If

            If strVer.GetUpperBound(0) < 3 Then
                bDB_V190 = True
            ElseIf CInt(strVer(0)) < 4 Then
                bDB_V190 = True
            ElseIf CInt(strVer(0)) = 4 And CInt(strVer(1)) < 1 Then
                bDB_V190 = True
            ElseIf CInt(strVer(1)) = 1 And CInt(strVer(3)) < 0 Then
                bDB_V190 = True
            End If
            If bDB_V190 = True Then
                CloseSplash()
                MessageBox.Show("This database is too old to be automatically updated." & vbCrLf & vbCrLf & DBFilename & vbCrLf & vbCrLf & "Please contact ArboretumDB Support for help.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Return False
            End If

            If strVer.GetUpperBound(0) < 3 Then
                bDB_V4104 = True
            ElseIf CInt(strVer(0)) < 4 Then
                bDB_V4104 = True
            ElseIf CInt(strVer(0)) = 4 And CInt(strVer(1)) < 1 Then
                bDB_V4104 = True
            ElseIf CInt(strVer(1)) = 1 And CInt(strVer(3)) < 4 Then
                bDB_V4104 = True
            End If

            If strVer.GetUpperBound(0) < 3 Then
                bDB_V4105 = True
            ElseIf CInt(strVer(0)) < 4 Then
                bDB_V4105 = True
            ElseIf CInt(strVer(0)) = 4 And CInt(strVer(1)) < 1 Then
                bDB_V4105 = True
            ElseIf CInt(strVer(1)) = 1 And CInt(strVer(3)) < 5 Then
                bDB_V4105 = True
            End If

            If strVer.GetUpperBound(0) < 3 Then
                bDB_V41012 = True
            ElseIf CInt(strVer(0)) < 4 Then
                bDB_V41012 = True
            ElseIf CInt(strVer(0)) = 4 And CInt(strVer(1)) < 1 Then
                bDB_V41012 = True
            ElseIf CInt(strVer(1)) = 1 And CInt(strVer(3)) < 12 Then
                bDB_V41012 = True
            End If

            If strVer.GetUpperBound(0) < 3 Then
                bDB_V420 = True
            ElseIf CInt(strVer(0)) < 4 Then
                bDB_V420 = True
            ElseIf CInt(strVer(0)) = 4 And CInt(strVer(1)) < 2 Then
                bDB_V420 = True
            ElseIf CInt(strVer(1)) = 2 And CInt(strVer(3)) < 0 Then
                bDB_V420 = True
            End If

            If strVer.GetUpperBound(0) < 3 Then
                bDB_V421 = True
            ElseIf CInt(strVer(0)) < 4 Then
                bDB_V421 = True
            ElseIf CInt(strVer(0)) = 4 And CInt(strVer(1)) < 2 Then
                bDB_V421 = True
            ElseIf CInt(strVer(1)) = 2 And CInt(strVer(3)) < 1 Then
                bDB_V421 = True
            End If

            If strVer.GetUpperBound(0) < 3 Then
                bDB_V430 = True
            ElseIf CInt(strVer(0)) < 4 Then
                bDB_V430 = True
            ElseIf CInt(strVer(0)) = 4 And CInt(strVer(1)) < 3 Then
                bDB_V430 = True
            ElseIf CInt(strVer(1)) = 3 And CInt(strVer(3)) < 0 Then
                bDB_V430 = True
            End If

            If strVer.GetUpperBound(0) < 3 Then
                bDB_V440 = True
            ElseIf CInt(strVer(0)) < 4 Then
                bDB_V440 = True
            ElseIf CInt(strVer(0)) = 4 And CInt(strVer(1)) < 4 Then
                bDB_V440 = True
            ElseIf CInt(strVer(1)) = 4 And CInt(strVer(3)) < 0 Then
                bDB_V440 = True
            End If

            If strVer.GetUpperBound(0) < 3 Then
                bDB_V4404 = True
            ElseIf CInt(strVer(0)) < 4 Then
                bDB_V4404 = True
            ElseIf CInt(strVer(0)) = 4 And CInt(strVer(1)) < 4 Then
                bDB_V4404 = True
            ElseIf CInt(strVer(1)) = 4 And CInt(strVer(3)) < 4 Then
                bDB_V4404 = True
            End If

            If strVer.GetUpperBound(0) < 3 Then
                bDB_V4406 = True
            ElseIf CInt(strVer(0)) < 4 Then
                bDB_V4406 = True
            ElseIf CInt(strVer(0)) = 4 And CInt(strVer(1)) < 4 Then
                bDB_V4406 = True
            ElseIf CInt(strVer(1)) = 4 And CInt(strVer(3)) < 6 Then
                bDB_V4406 = True
            End If

            If strVer.GetUpperBound(0) < 3 Then
                bDB_V450 = True
            ElseIf CInt(strVer(0)) < 4 Then
                bDB_V450 = True
            ElseIf CInt(strVer(0)) = 4 And CInt(strVer(1)) < 5 Then
                bDB_V450 = True
            ElseIf CInt(strVer(1)) = 5 And CInt(strVer(3)) < 0 Then
                bDB_V450 = True
            End If

            If strVer.GetUpperBound(0) < 3 Then
                bDB_V500 = True
            ElseIf CInt(strVer(0)) < 5 Then
                bDB_V500 = True
            End If

            If strVer.GetUpperBound(0) < 3 Then
                bDB_V5003 = True
            ElseIf CInt(strVer(0)) < 5 Then
                bDB_V5003 = True
            ElseIf CInt(strVer(0)) = 5 And CInt(strVer(1)) < 0 Then
                bDB_V5003 = True
            ElseIf CInt(strVer(1)) = 0 And CInt(strVer(3)) < 3 Then
                bDB_V5003 = True
            End If

            If strVer.GetUpperBound(0) < 3 Then
                bDB_V5006 = True
            ElseIf CInt(strVer(0)) < 5 Then
                bDB_V5006 = True
            ElseIf CInt(strVer(0)) = 5 And CInt(strVer(1)) < 0 Then
                bDB_V5006 = True
            ElseIf CInt(strVer(1)) = 0 And CInt(strVer(3)) < 6 Then
                bDB_V5006 = True
            End If

            If strVer.GetUpperBound(0) < 3 Then
                bDB_V5007 = True
            ElseIf CInt(strVer(0)) < 5 Then
                bDB_V5007 = True
            ElseIf CInt(strVer(0)) = 5 And CInt(strVer(1)) < 0 Then
                bDB_V5007 = True
            ElseIf CInt(strVer(1)) = 0 And CInt(strVer(3)) < 7 Then
                bDB_V5007 = True
            End If

            If strVer.GetUpperBound(0) < 3 Then
                bDB_V5009 = True
            ElseIf CInt(strVer(0)) < 5 Then
                bDB_V5009 = True
            ElseIf CInt(strVer(0)) = 5 And CInt(strVer(1)) < 0 Then
                bDB_V5009 = True
            ElseIf CInt(strVer(1)) = 0 And CInt(strVer(3)) < 9 Then
                bDB_V5009 = True
            End If

            If strVer.GetUpperBound(0) < 3 Then
                bDB_V50011 = True
            ElseIf CInt(strVer(0)) < 5 Then
                bDB_V50011 = True
            ElseIf CInt(strVer(0)) = 5 And CInt(strVer(1)) < 0 Then
                bDB_V50011 = True
            ElseIf CInt(strVer(1)) = 0 And CInt(strVer(3)) < 11 Then
                bDB_V50011 = True
            End If

            If strVer.GetUpperBound(0) < 3 Then
                bDB_V50015 = True
            ElseIf CInt(strVer(0)) < 5 Then
                bDB_V50015 = True
            ElseIf CInt(strVer(0)) = 5 And CInt(strVer(1)) < 0 Then
                bDB_V50015 = True
            ElseIf CInt(strVer(1)) = 0 And CInt(strVer(3)) < 15 Then
                bDB_V50015 = True
            End If

            ' bDBOK starts True and is carried through the chain below. A step runs only when its
            ' flag is set and every earlier attempted step returned True, so the first failure
            ' skips all later steps.
            bDBOK = True
            If bDB_V4104 = True Or bDB_V4105 = True Or bDB_V41012 = True Or bDB_V420 = True Or bDB_V421 = True Or bDB_V430 = True Or bDB_V440 = True Or bDB_V4404 = True Or bDB_V4406 = True Or bDB_V450 = True Or bDB_V500 = True Or bDB_V5003 = True Or bDB_V5006 = True Or bDB_V5007 = True Or bDB_V5009 = True Or bDB_V50011 = True Or bDB_V50015 = True Then
                CloseSplash()
                ' The read-only check happens only when some step is pending, so a read-only
                ' database that is already current still opens.
                If isReadOnly(DBFilename) Then
                    MessageBox.Show("The Database must be updated before it can be used. You are currently viewing a Read-Only Database and so it can't be updated. Please contact the person who manages your database to update it.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Return False
                Else
                    ' Cancel leads to the Else branch, which returns False without opening the
                    ' file for writing.
                    If MessageBox.Show("The database needs updating, please ensure nobody else is using the ArboretumDB before continuing.", My.Application.Info.Description, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.OK Then
                        ' Steps run in ascending version order. Each commits its own transaction,
                        ' so steps that finished before a failure stay applied and se_DBVersion
                        ' holds the last successful step's number; a later call then resumes from
                        ' there.
                        If bDB_V4104 And bDBOK Then bDBOK = UpdateDB_4_1_0_4(DBFilename)
                        If bDB_V4105 And bDBOK Then bDBOK = UpdateDB_4_1_0_5(DBFilename)
                        If bDB_V41012 And bDBOK Then bDBOK = UpdateDB_4_1_0_12(DBFilename)
                        If bDB_V420 And bDBOK Then bDBOK = UpdateDB_4_2_0_0(DBFilename)
                        If bDB_V421 And bDBOK Then bDBOK = UpdateDB_4_2_0_1(DBFilename)
                        If bDB_V430 And bDBOK Then bDBOK = UpdateDB_4_3_0_0(DBFilename)
                        If bDB_V440 And bDBOK Then bDBOK = UpdateDB_4_4_0_0(DBFilename)
                        If bDB_V4404 And bDBOK Then bDBOK = UpdateDB_4_4_0_4(DBFilename)
                        If bDB_V4406 And bDBOK Then bDBOK = UpdateDB_4_4_0_6(DBFilename)
                        If bDB_V450 And bDBOK Then bDBOK = UpdateDB_4_5_0_0(DBFilename)
                        If bDB_V500 And bDBOK Then bDBOK = UpdateDB_5_0_0_0(DBFilename)
                        If bDB_V5003 And bDBOK Then bDBOK = UpdateDB_5_0_0_3(DBFilename)
                        If bDB_V5006 And bDBOK Then bDBOK = UpdateDB_5_0_0_6(DBFilename)
                        If bDB_V5007 And bDBOK Then bDBOK = UpdateDB_5_0_0_7(DBFilename)
                        If bDB_V5009 And bDBOK Then bDBOK = UpdateDB_5_0_0_9(DBFilename)
                        If bDB_V50011 And bDBOK Then bDBOK = UpdateDB_5_0_0_11(DBFilename)
                        If bDB_V50015 And bDBOK Then bDBOK = UpdateDB_5_0_0_15(DBFilename)
                    Else
                        MessageBox.Show("The Database must be updated before it can be used.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        Return False
                    End If

                    ' The overall result depends only on whether the whole chain kept bDBOK True.
                    If bDBOK Then
                        MessageBox.Show("Database has been sucessfully updated.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Else
                        MessageBox.Show("Database updated has failed.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        Return False
                    End If
                End If
            End If
            ' Reached when no step was needed, or when every needed step succeeded.
            Return True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "UpdateIfRequired")
            Return False
        End Try
    End Function

#Region " Upgrade Database from Version "

    ''' <summary>
    ''' Adds the nullable 50-character text columns se_PGISSchema and se_PGISCoordinates to
    ''' tblSettings and stamps version 4.1.0.4. Opening the connection and beginning the transaction
    ''' sit in their own Try. If either fails, the function closes the connection and returns False
    ''' without calling Rollback on a transaction that was never created.
    ''' </summary>
    Public Function UpdateDB_4_1_0_4(ByVal DBFilename As String) As Boolean
        ' Upgrades database to version 4.1.0.4
        Dim cnnUpdate As OleDbConnection = New OleDbConnection("Provider=" & gstrProvider & ";Data Source=" & DBFilename)
        ' Assigned only inside the first Try; the second block is reached only when that
        ' assignment succeeded.
        Dim trnUpdate As OleDbTransaction

        Try
            cnnUpdate.Open()
            trnUpdate = cnnUpdate.BeginTransaction
        Catch ex As Exception
            ProcessError(ex, Me.Name, "UpdateDB_4_1_0_4")
            If cnnUpdate.State <> ConnectionState.Closed Then
                cnnUpdate.Close()
            End If
            Return False
        End Try

        Try
            Dim strSQL As String

            ' Any command that throws, for example because the column already exists, sends
            ' control to the Catch, which rolls back this step's transaction.
            strSQL = "ALTER TABLE tblSettings ADD COLUMN se_PGISSchema text(50) NULL;"
            Dim cmdTemp As OleDbCommand = New OleDbCommand(strSQL, cnnUpdate, trnUpdate)
            cmdTemp.ExecuteNonQuery()

            strSQL = "ALTER TABLE tblSettings ADD COLUMN se_PGISCoordinates text(50) NULL;"
            cmdTemp = New OleDbCommand(strSQL, cnnUpdate, trnUpdate)
            cmdTemp.ExecuteNonQuery()

            ' update db version
            strSQL = "Update tblSettings Set se_DBVersion = '4.1.0.4';"
            ' This UPDATE has no WHERE clause, so every tblSettings row gets the new version. It
            ' runs last, so an error in any earlier command means the version is never written.
            cmdTemp = New OleDbCommand(strSQL, cnnUpdate, trnUpdate)
            cmdTemp.ExecuteNonQuery()

            ' Commit Transaction
            trnUpdate.Commit()
            ' The Finally below still closes the connection after this Return.
            Return True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "UpdateDB_4_1_0_4")
            ' Rolls back this step's uncommitted commands. The connection is closed in Finally on
            ' every path.
            trnUpdate.Rollback()
            Return False
        Finally
            If cnnUpdate.State <> ConnectionState.Closed Then
                cnnUpdate.Close()
            End If
        End Try

    End Function
    Public Function UpdateDB_4_1_0_5(ByVal DBFilename As String) As Boolean
        ' Upgrades database to version 4.1.0.5
        Dim cnnUpdate As OleDbConnection = New OleDbConnection("Provider=" & gstrProvider & ";Data Source=" & DBFilename)
        Dim trnUpdate As OleDbTransaction

        Try
            cnnUpdate.Open()
            trnUpdate = cnnUpdate.BeginTransaction
        Catch ex As Exception
            ProcessError(ex, Me.Name, "UpdateDB_4_1_0_5")
            If cnnUpdate.State <> ConnectionState.Closed Then
                cnnUpdate.Close()
            End If
            Return False

        End Try

        Try
            Dim strSQL As String

            strSQL = "ALTER TABLE tblPlants ADD COLUMN pl_SourceCost Integer;"
            Dim cmdTemp As OleDbCommand = New OleDbCommand(strSQL, cnnUpdate, trnUpdate)
            cmdTemp.ExecuteNonQuery()

            strSQL = "ALTER TABLE tblInspectionRequiredWork ADD COLUMN iw_allocated YESNO;"
            cmdTemp = New OleDbCommand(strSQL, cnnUpdate, trnUpdate)
            cmdTemp.ExecuteNonQuery()

            ' COUNTER is Jet's auto-increment type. st_id is the value that ws_staff_id is joined
            ' to in qrySchedule below, although no foreign key is declared.
            strSQL = "CREATE TABLE tblStaff ( "
            strSQL += "st_id COUNTER Primary Key, "
            strSQL += "st_name Text (50), "
            strSQL += "st_description Text (250)) "
            cmdTemp = New OleDbCommand(strSQL, cnnUpdate, trnUpdate)
            cmdTemp.ExecuteNonQuery()

            ' tblTempWR has no key. It holds most of the plant, block and work-code columns that
            ' tblWorkSchedule keeps under ws_ names.
            strSQL = "CREATE TABLE tblTempWR ( "
            strSQL += "Plant_Ref Text (255), "
            strSQL += "BotanicalName Text (255), "
            strSQL += "rw_Codes Memo, "
            strSQL += "rw_Descriptions Memo, "
            strSQL += "tf_Description Text (16), "
            strSQL += "in_Date Date, "
            strSQL += "pl_GPS Text (50), "
            strSQL += "in_ID Integer, "
            strSQL += "tf_DisplayOrder Integer, "
            strSQL += "Plant_Ref_Sorted Text (255), "
            strSQL += "pl_BlockID Integer, "
            strSQL += "pl_PlantCode Integer, "
            strSQL += "pl_PlantSubCode Text (5), "
            strSQL += "pl_ID Integer, "
            strSQL += "CommonName Text (250), "
            strSQL += "BlockName Text (250), "
            strSQL += "BlockCode Text (16)) "
            cmdTemp = New OleDbCommand(strSQL, cnnUpdate, trnUpdate)
            cmdTemp.ExecuteNonQuery()

            ' ws_id is an auto-increment key, and ws_staff_id holds a tblStaff st_id value.
            strSQL = "CREATE TABLE tblWorkSchedule ( "
            strSQL += "ws_id COUNTER Primary Key, "
            strSQL += "ws_staff_id Integer, "
            strSQL += "ws_plant Text (250), "
            strSQL += "ws_botanical_name Text (250), "
            strSQL += "ws_codes Memo, "
            strSQL += "ws_text Memo, "
            strSQL += "ws_date_allocated Date, "
            strSQL += "ws_date_complete Date, "
            strSQL += "ws_GPS Text (50), "
            strSQL += "ws_plant_ref_sorted Text (50), "
            strSQL += "ws_BlockID Integer, "
            strSQL += "ws_PlantCode Integer, "
            strSQL += "ws_PlantSubCode Text (5), "
            strSQL += "ws_plant_id Integer, "
            strSQL += "ws_CommonName Text (250), "
            strSQL += "ws_BlockName Text (250), "
            strSQL += "ws_BlockCode Text (16)) "
            cmdTemp = New OleDbCommand(strSQL, cnnUpdate, trnUpdate)
            cmdTemp.ExecuteNonQuery()

            ' In Jet SQL, CREATE PROCEDURE saves a named query. It must come after both tables are
            ' created because it references them. The LEFT JOIN keeps schedule rows whose
            ' ws_staff_id has no matching staff row; st_name is null for those rows.
            strSQL = "CREATE PROCEDURE qrySchedule AS "
            strSQL += "SELECT tblStaff.st_name, tblWorkSchedule.ws_staff_id, tblWorkSchedule.ws_plant, tblWorkSchedule.ws_botanical_name, tblWorkSchedule.ws_codes, tblWorkSchedule.ws_text, tblWorkSchedule.ws_date_allocated, tblWorkSchedule.ws_date_complete, tblWorkSchedule.ws_GPS, tblWorkSchedule.ws_plant_ref_sorted, tblWorkSchedule.ws_BlockID, tblWorkSchedule.ws_PlantCode, tblWorkSchedule.ws_PlantSubCode, tblWorkSchedule.ws_id, tblWorkSchedule.ws_plant_id, tblWorkSchedule.ws_CommonName, tblWorkSchedule.ws_BlockName "
            strSQL += "FROM tblWorkSchedule LEFT JOIN tblStaff ON tblWorkSchedule.ws_staff_id = tblStaff.st_id "
            strSQL += "ORDER BY tblStaff.st_name, tblWorkSchedule.ws_plant; "
            cmdTemp = New OleDbCommand(strSQL, cnnUpdate, trnUpdate)
            cmdTemp.ExecuteNonQuery()

            ' update db version
            strSQL = "Update tblSettings Set se_DBVersion = '4.1.0.5';"
            ' Written last, as in the other steps, so the version only advances once every command
            ' above has succeeded.
            cmdTemp = New OleDbCommand(strSQL, cnnUpdate, trnUpdate)
            cmdTemp.ExecuteNonQuery()

            ' Commit Transaction
            trnUpdate.Commit()
            Return True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "UpdateDB_4_1_0_5")
            ' Rolls back this step's uncommitted commands, and the False result stops the rest of
            ' the chain in UpdateIfRequired.
            trnUpdate.Rollback()
            Return False
        Finally
            ' Closes the connection on every path, including after a successful Return.
            If cnnUpdate.State <> ConnectionState.Closed Then
                cnnUpdate.Close()
            End If
        End Try

    End Function
#End Region

#End Region

End Class
