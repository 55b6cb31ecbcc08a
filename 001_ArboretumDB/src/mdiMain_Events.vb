' Runs the main window's menu commands for an ArboretumDB database. These commands open editor
' forms that allow only one copy at a time, create a new database from a bundled zipped template,
' test whether a database file can be written, and turn menus on or off to match the database
' state. Most editor commands first close every child form through CloseAllChildForms, then create
' the requested form maximised inside this MDI window. The two creation commands unzip an .mdb
' from a .dat archive into the temp folder, move it to the path the user chose and pass it to
' LoadDB. SetMenus reads the shared flags gobjSettings.DatabaseStatus, gblnDBReadOnly and
' gblnIsLive, and most handlers pass any exception to ProcessError together with the form name and
' a routine name.
Imports System.Data.OleDb
Imports ICSharpCode.SharpZipLib.Zip

Partial Public Class mdiMain
    Inherits System.Windows.Forms.Form

#Region " Database - Menu Items "

    ''' <summary>
    ''' Opens the required-work editor as a maximised child of this window, after closing all other
    ''' children; an error anywhere in the sequence goes to ProcessError instead of escaping the
    ''' click event.
    ''' </summary>
    Private Sub mnuProperties_RequiredWork_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProperties_RequiredWork.Click

        Try
            ' Processes pending window messages, so the menu closes and the screen repaints before
            ' the child forms are closed.
            My.Application.DoEvents()

            CloseAllChildForms()

            ' blnAllowed stays True unless an open child already has this form's name. Every child
            ' was just closed, so a match here is a form that stayed open through the close, for
            ' example one that cancelled its closing. That form is focused and no second copy is
            ' created.
            Dim blnAllowed As Boolean = True
            Dim objForm As Form
            For Each objForm In Me.MdiChildren
                If objForm.Name = "frmRequiredWork" Then
                    blnAllowed = False
                    objForm.Focus()
                End If
            Next objForm

            If blnAllowed Then

                My.Application.DoEvents()

                Dim fmReq As New frmRequiredWork
                ' Setting MdiParent before Show makes the form open inside this window rather than
                ' as a separate top-level window.
                fmReq.MdiParent = Me
                'Show
                My.Application.DoEvents()

                ' The form is maximised before Show, so it first appears already filling the MDI
                ' client area.
                fmReq.WindowState = FormWindowState.Maximized
                fmReq.Show()
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "mnuProperties_RequiredWork_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same close, check and open sequence as the required-work command, here for
    ''' frmTimeframe.
    ''' </summary>
    Private Sub mnuProperties_WorkTimeframe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProperties_WorkTimeframe.Click

        Try
            My.Application.DoEvents()

            CloseAllChildForms()

            Dim blnAllowed As Boolean = True
            Dim objForm As Form
            For Each objForm In Me.MdiChildren
                If objForm.Name = "frmTimeframe" Then
                    blnAllowed = False
                    objForm.Focus()
                End If
            Next objForm

            If blnAllowed Then

                My.Application.DoEvents()

                Dim fmReq As New frmTimeframe
                fmReq.MdiParent = Me
                'Show
                My.Application.DoEvents()

                fmReq.WindowState = FormWindowState.Maximized
                fmReq.Show()
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "mnuProperties_WorkTimeframe_Click")
        End Try
    End Sub

    Private Sub mnuFile_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_Close.Click
        Try
            ' Only the active child is closed. The length check skips the call when no child forms
            ' are open.
            If (MdiChildren.Length > 0) Then
                Me.ActiveMdiChild.Close()
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "mnuFile_Close_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same close, check and open sequence, here for frmPlantStatus.
    ''' </summary>
    Private Sub mnuProperties_PlantStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProperties_PlantStatus.Click

        Try
            My.Application.DoEvents()

            CloseAllChildForms()

            Dim blnAllowed As Boolean = True
            Dim objForm As Form
            For Each objForm In Me.MdiChildren
                If objForm.Name = "frmPlantStatus" Then
                    blnAllowed = False
                    objForm.Focus()
                End If
            Next objForm

            If blnAllowed Then

                My.Application.DoEvents()

                Dim fmReq As New frmPlantStatus
                fmReq.MdiParent = Me
                'Show
                My.Application.DoEvents()

                fmReq.WindowState = FormWindowState.Maximized
                fmReq.Show()
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "mnuProperties_PlantStatus_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Builds a new empty database. The steps are: confirm with the user, choose a target path,
    ''' unzip the template into temp, replace any file at the target, move the template there, then
    ''' load it as the current database.
    ''' </summary>
    Private Sub mnuFile_EmptyDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_EmptyDatabase.Click

        Try
            My.Application.DoEvents()

            CloseAllChildForms()

            ' MessageBox.Show returns a DialogResult, which shares its numbers with MsgBoxResult
            ' (Yes is 6, No is 7), so the implicit conversion keeps the Yes test correct. Any
            ' answer other than Yes ends the command before the file dialog appears.
            Dim result As MsgBoxResult = MessageBox.Show("Please note. When creating a new, empty database, you will need to enter your registration details before you can add more than 50 Plants." & vbCrLf & vbCrLf & "Do you want to continue?", My.Application.Info.Description, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If result <> MsgBoxResult.Yes Then
                Exit Sub
            End If

            'get filename to save...
            dlgSaveDatabase.Filter = "ArboretumDB Database (*.mdb)|*.mdb"
            dlgSaveDatabase.Title = "Create New ArboretumDB Database"

            ' GetSetting reads the last-used database path from the VB program-settings area of
            ' the registry, with an empty string as the default. When a path is stored, its folder
            ' seeds the save dialog; otherwise My Documents is used. Both branches suggest the
            ' same file name.
            Dim strPath As String = GetSetting("ArboretumDB", "Settings", "Database", "")
            If strPath.Length = 0 Then
                dlgSaveDatabase.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                dlgSaveDatabase.FileName = "ArboretumDB.mdb"
            Else
                dlgSaveDatabase.InitialDirectory = My.Computer.FileSystem.GetFileInfo(strPath).DirectoryName
                dlgSaveDatabase.FileName = "ArboretumDB.mdb"
            End If

            ' The dialog result goes through the same shared numbering, where Cancel is 2. Cancel
            ' is the only outcome that stops the command.
            result = dlgSaveDatabase.ShowDialog
            If result = MsgBoxResult.Cancel Then
                Exit Sub
            End If

            ' The wait cursor is set before the file work and cleared both at the end and in the
            ' Catch, so a failure does not leave the busy cursor showing.
            Me.UseWaitCursor = True
            My.Application.DoEvents()

            strPath = dlgSaveDatabase.FileName

            Dim strTemp As String = My.Computer.FileSystem.SpecialDirectories.Temp.ToString
            ' A leftover Empty.mdb from an earlier run is removed first, so the extraction below
            ' writes a fresh template.
            If My.Computer.FileSystem.FileExists(strTemp & "\Empty.mdb") Then
                My.Computer.FileSystem.DeleteFile(strTemp & "\Empty.mdb")
            End If

            Dim ZipHandler As New FastZip
            ' FastZip unpacks the Empty.dat archive that sits beside the executable into the temp
            ' folder. The move below expects the archive to produce Empty.mdb directly in that
            ' folder.
            ZipHandler.ExtractZip(My.Application.Info.DirectoryPath & "\Empty.dat", strTemp & "\", "")

            ' MoveFile is called without the overwrite flag and throws if the destination already
            ' exists. A file the user chose to replace in the save dialog is therefore deleted
            ' first.
            If My.Computer.FileSystem.FileExists(strPath) Then
                My.Computer.FileSystem.DeleteFile(strPath)
            End If

            ' Moving, rather than copying, leaves no Empty.mdb in temp, so the next run extracts
            ' again.
            My.Computer.FileSystem.MoveFile(strTemp & "\Empty.mdb", strPath)

            'reload database
            Call LoadDB(strPath)

            ' The cursor is restored only after LoadDB returns, so the wait cursor covers opening
            ' the new file as well.
            Me.UseWaitCursor = False
            My.Application.DoEvents()

        Catch ex As Exception
            Me.UseWaitCursor = False
            ProcessError(ex, Me.Name, "mnuFile_EmptyDatabase_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Does the same work as the empty-database command, but uses Sample.dat and Sample.mdb,
    ''' suggests a different file name and shows no confirmation prompt first.
    ''' </summary>
    Private Sub mnuFile_SampleDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_SampleDatabase.Click

        Try
            My.Application.DoEvents()

            CloseAllChildForms()

            'get filename to save...
            dlgSaveDatabase.Filter = "ArboretumDB Database (*.mdb)|*.mdb"
            dlgSaveDatabase.Title = "Create New ArboretumDB Database"

            Dim strPath As String = GetSetting("ArboretumDB", "Settings", "Database", "")
            If strPath.Length = 0 Then
                dlgSaveDatabase.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                dlgSaveDatabase.FileName = "ArboretumDB_Sample.mdb"
            Else
                dlgSaveDatabase.InitialDirectory = My.Computer.FileSystem.GetFileInfo(strPath).DirectoryName
                dlgSaveDatabase.FileName = "ArboretumDB_Sample.mdb"
            End If

            Dim result As MsgBoxResult = dlgSaveDatabase.ShowDialog
            If result = MsgBoxResult.Cancel Then
                Exit Sub
            End If

            Me.UseWaitCursor = True
            My.Application.DoEvents()

            strPath = dlgSaveDatabase.FileName

            Dim strTemp As String = My.Computer.FileSystem.SpecialDirectories.Temp.ToString
            ' Clears any stale Sample.mdb in temp for the same reason as the empty-template step:
            ' the extraction must yield a fresh copy.
            If My.Computer.FileSystem.FileExists(strTemp & "\Sample.mdb") Then
                My.Computer.FileSystem.DeleteFile(strTemp & "\Sample.mdb")
            End If
            My.Application.DoEvents()

            Dim ZipHandler As New FastZip
            ZipHandler.ExtractZip(My.Application.Info.DirectoryPath & "\Sample.dat", strTemp & "\", "")

            ' As in the empty-database command, the chosen target is deleted first because
            ' MoveFile will not overwrite an existing file.
            If My.Computer.FileSystem.FileExists(strPath) Then
                My.Computer.FileSystem.DeleteFile(strPath)
            End If

            My.Computer.FileSystem.MoveFile(strTemp & "\Sample.mdb", strPath)

            'reload database
            Call LoadDB(strPath)

            Me.UseWaitCursor = False
            My.Application.DoEvents()

        Catch ex As Exception
            Me.UseWaitCursor = False
            ProcessError(ex, Me.Name, "mnuFile_NewDatabase_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Returns True when the database at path db cannot be written. There are three ways to get
    ''' True: the file has the read-only attribute, a connection cannot be opened, or a harmless
    ''' UPDATE is refused. It returns False only when that UPDATE succeeds.
    ''' </summary>
    Private Function isReadOnly(ByVal db As String) As Boolean
        Dim conn As New OleDbConnection("Provider=" & gstrProvider & ";Data Source=" & db)
        Dim strSql As String
        Try
            ' A read-only file attribute settles the answer without opening a connection.
            If My.Computer.FileSystem.GetFileInfo(db).IsReadOnly Then
                Return True
            End If

            conn.Open()
        Catch ex As Exception
            ' If the connection cannot be opened, the error is reported and the database is
            ' treated as read-only. A database that could not be reached therefore never yields
            ' False.
            Call ProcessError(ex, Me.Name, "isReadOnly")
            ' ConnectionState.Closed is 0, so this test closes the connection in any other state.
            If conn.State Then conn.Close()
            Return True
        End Try

        Try
            ' The inner Try chooses the settings table for the write probe. If the count query
            ' against v_Table_Settings runs, the probe targets that table; any error from it
            ' switches the probe to tblSettings.
            Try
                Dim action As New OleDbCommand("Select count(*) from v_Table_Settings", conn)
                Dim adp As OleDbDataReader
                adp = action.ExecuteReader
                ' The reader is closed before the UPDATE runs, because an OleDb connection serving
                ' an open reader cannot execute another command.
                adp.Close()
                ' The UPDATE sets se_RegisteredUser to its own value and filters on se_ID=-1, so
                ' column values stay as they are. It only tests whether the provider accepts a
                ' write to this file.
                strSql = "UPDATE v_Table_Settings SET se_RegisteredUser = se_RegisteredUser where se_ID=-1 "
            Catch ex As Exception
                strSql = "UPDATE tblSettings SET se_RegisteredUser = se_RegisteredUser where se_ID=-1 "
            End Try

            Dim actTest As New OleDbCommand(strSql, conn)
            ' A write refused by the file system or the database raises an exception here, and the
            ' outer Catch turns it into True.
            actTest.ExecuteNonQuery()

            Return False

        Catch ex As Exception
            Return True
        Finally
            ' Finally runs after either Return, so the connection is closed on both outcomes.
            If conn.State Then conn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Value turns the four top-level menus on or off. NoDB, when True, keeps the database-specific
    ''' items off even when Value is True. Later blocks then apply registration, read-only and
    ''' live-mode limits on top.
    ''' </summary>
    Private Sub SetMenus(ByVal Value As Boolean, ByVal NoDB As Boolean)

        Try
            ' SET MAIN MENUS
            Me.mnuFile.Enabled = Value
            Me.mnuView.Enabled = Value
            Me.mnuWindows.Enabled = Value
            Me.mnuHelp.Enabled = Value

            ' With Boolean operands, And gives the same result as AndAlso; both flags are simply
            ' evaluated.
            If Value And Not NoDB Then
                ' SET DB SPECIFIC MENUS
                Me.mnuView_Plants.Enabled = True
                Me.mnuView_Inspections.Enabled = True
                Me.mnuView_RiskAssessment.Enabled = True
                Me.mnuView_ArboretumSummary.Enabled = True
                Me.mnuView_PlantSummary.Enabled = True
                Me.mnuView_BGCIPlantData.Enabled = True
                Me.mnuView_TimeframeSummary.Enabled = True
                Me.mnuViewGPSCheck.Enabled = True
                Me.mnuView_Properties.Enabled = True
                Me.mnuView_Settings.Enabled = True
                Me.mnuViewMaintenance.Enabled = True
                Me.mnuSettingsDatabase.Enabled = True
                Me.mnuSettingsUser.Enabled = True
                Me.mnuSettingsReg.Enabled = True
            Else
                Me.mnuView_Inspections.Enabled = False
                Me.mnuView_Plants.Enabled = False
                Me.mnuView_RiskAssessment.Enabled = False
                Me.mnuView_ArboretumSummary.Enabled = False
                Me.mnuView_PlantSummary.Enabled = False
                Me.mnuView_BGCIPlantData.Enabled = False
                Me.mnuView_TimeframeSummary.Enabled = False
                Me.mnuViewGPSCheck.Enabled = False
                Me.mnuView_Properties.Enabled = False
                Me.mnuView_Settings.Enabled = False
                Me.mnuViewMaintenance.Enabled = False
                Me.mnuSettingsDatabase.Enabled = False
                Me.mnuSettingsUser.Enabled = False
                Me.mnuSettingsReg.Enabled = False

            End If
            'disable sections if DB Level is Not Correct...
            If Not CBool(gobjSettings.DatabaseStatus = DBStatus.OKRegistered) Then
                Me.mnuRemoveBlock.Enabled = False
                Me.mnuExportForWebsite.Enabled = False
            Else
                Me.mnuRemoveBlock.Enabled = True
                Me.mnuExportForWebsite.Enabled = True
            End If

            ' The read-only and live blocks come last and only ever disable items, so they
            ' override anything enabled above. For example, with a registered database opened
            ' read-only, the status check first enables mnuRemoveBlock and this block then
            ' disables it.
            If CBool(gblnDBReadOnly) Then
                ' SET DB SPECIFIC MENUS
                Me.mnuViewMaintenance.Enabled = False
                Me.mnuRemoveBlock.Enabled = False
                Me.mnuExportForWebsite.Enabled = False
                Me.mnuWorkScheduleMaintenance.Enabled = False
                Me.mnuSettingsDatabase.Enabled = False
                Me.mnuSettingsReg.Enabled = False
            End If
            ' When gblnIsLive is set, this block turns off the maintenance items and also the
            ' items that switch databases (new, select, recent), the settings view, and the user
            ' and registration settings.
            If CBool(gblnIsLive) Then
                ' SET DB SPECIFIC MENUS
                Me.mnuViewMaintenance.Enabled = False
                Me.mnuRemoveBlock.Enabled = False
                Me.mnuExportForWebsite.Enabled = False
                Me.mnuWorkScheduleMaintenance.Enabled = False
                Me.mnuFile_NewDatabase.Enabled = False
                Me.mnuFile_SelectDatabase.Enabled = False
                Me.mnuFile_Recent.Enabled = False
                Me.mnuView_Settings.Enabled = False
                Me.mnuSettingsUser.Enabled = False
                Me.mnuSettingsReg.Enabled = False
            End If


        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "SetMenus")
        End Try

    End Sub

    ''' <summary>
    ''' Closes every child form, then shows the block-deletion dialog modally with this window as
    ''' owner.
    ''' </summary>
    Private Sub mnuRemoveBlock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemoveBlock.Click

        Try
            My.Application.DoEvents()

            CloseAllChildForms()

            Dim dlg As New dlgDeleteBlock
            dlg.ShowDialog(Me)

        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "mnuRemoveBlock_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same close, check and open sequence, here for frmCommonNames.
    ''' </summary>
    Private Sub mnuProperties_CommonNames_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProperties_CommonNames.Click
        Try
            My.Application.DoEvents()

            CloseAllChildForms()

            Dim blnAllowed As Boolean = True
            Dim objForm As Form
            For Each objForm In Me.MdiChildren
                If objForm.Name = "frmCommonNames" Then
                    blnAllowed = False
                    objForm.Focus()
                End If
            Next objForm

            If blnAllowed Then

                My.Application.DoEvents()

                Dim fmReq As New frmCommonNames
                fmReq.MdiParent = Me
                'Show
                My.Application.DoEvents()

                fmReq.WindowState = FormWindowState.Maximized
                fmReq.Show()
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "mnuProperties_CommonNames_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Shows the plant summary dialog modally over any open child forms; unlike most commands here,
    ''' it closes none of them first.
    ''' </summary>
    Private Sub mnuView_PlantSummary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuView_PlantSummary.Click

        Try
            My.Application.DoEvents()

            Dim dlg As New dlgPlantSummary
            dlg.ShowDialog(Me)

        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "mnuView_PlantSummary_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Child forms are closed before the database settings dialog opens through its ShowMe routine
    ''' in edit mode.
    ''' </summary>
    Private Sub mnuSettingsDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettingsDatabase.Click

        Try
            My.Application.DoEvents()

            CloseAllChildForms()

            Dim dlg As New dlgSettings
            dlg.ShowMe(DialogFormStatus.DialogFormEdit)

            My.Application.DoEvents()

        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "mnuSettingsDatabase_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same sequence as the database settings command, here using dlgUserSettings.
    ''' </summary>
    Private Sub mnuSettingsUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettingsUser.Click

        Try
            My.Application.DoEvents()

            CloseAllChildForms()

            Dim dlg As New dlgUserSettings
            dlg.ShowMe(DialogFormStatus.DialogFormEdit)

            My.Application.DoEvents()

        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "mnuSettingsUser_Click")
        End Try

    End Sub

    Private Sub mnuRecent1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecent1.Click

        Try
            ' Each recent-database item loads the entry at its own fixed position in
            ' gobjRecentFiles; this item uses position 1. Any error from the lookup or from LoadDB
            ' goes to ProcessError.
            Call LoadDB(CType(gobjRecentFiles.Item(1), String))
        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "mnuRecent1_Click")
        End Try

    End Sub

    Private Sub mnuRecent2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecent2.Click

        Try
            Call LoadDB(CType(gobjRecentFiles.Item(2), String))
        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "mnuRecent2_Click")
        End Try

    End Sub

    Private Sub mnuRecent3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecent3.Click

        Try
            Call LoadDB(CType(gobjRecentFiles.Item(3), String))
        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "mnuRecent3_Click")
        End Try

    End Sub

    Private Sub mnuRecent4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecent4.Click

        Try
            Call LoadDB(CType(gobjRecentFiles.Item(4), String))
        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "mnuRecent4_Click")
        End Try

    End Sub

    Private Sub ClearRecentDatabasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearRecentDatabasToolStripMenuItem.Click
        Try
            ' The stored recent list is cleared first, then LoadRecentDatabases rebuilds the
            ' recent menu items so they match the emptied list.
            gobjRecentFiles.ClearAllRecentDB()

            Call LoadRecentDatabases()

        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "ClearRecentDatabasToolStripMenuItem_Click")
        End Try
    End Sub
    ''' <summary>
    ''' Also handles the Close All menu item; its missing event arguments are allowed by relaxed
    ''' delegate binding in Visual Basic. There is no Try block, so an exception thrown while a
    ''' child closes passes to the caller. The handlers in this file that call it catch such an
    ''' exception in their own Try.
    ''' </summary>
    Private Sub CloseAllChildForms() Handles CloseAllToolStripMenuItem.Click

        My.Application.DoEvents()

        Dim objForm As Form

        'CLOSE ALL CHILD FORMS...
        For Each objForm In Me.MdiChildren
            ' Close raises the child's closing events, which can cancel the close; a cancelled
            ' child remains in MdiChildren.
            objForm.Close()
        Next objForm

    End Sub

    ''' <summary>
    ''' Child forms are closed before the registration dialog opens through ShowMe in edit mode.
    ''' </summary>
    Private Sub mnuSettingsReg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettingsReg.Click

        Try
            My.Application.DoEvents()

            CloseAllChildForms()

            Dim dlg As New dlgSettingsReg
            dlg.ShowMe(DialogFormStatus.DialogFormEdit)

            My.Application.DoEvents()

        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "mnuSettingsReg_Click")
        End Try

    End Sub

#End Region

#Region " Help Items "

    Private Sub mnuHelp_Manual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp_Manual.Click
        Try
            My.Application.DoEvents()

            Dim strPath As String

            ' In live mode the manual lives in a Manual folder beside the application's own
            ' folder. For example, with the executable in X\Bin, the live path is
            ' X\Manual\ArboretumDB_Manual.pdf. Otherwise the manual sits next to the executable.
            If gblnIsLive Then
                strPath = My.Application.Info.DirectoryPath
                strPath = My.Computer.FileSystem.GetParentPath(strPath)
                strPath = strPath & "\Manual\ArboretumDB_Manual.pdf"
            Else
                strPath = My.Application.Info.DirectoryPath & "\ArboretumDB_Manual.pdf"
            End If

            ' Process.Start on a document path opens it with the program registered for .pdf
            ' files. An exception, such as a missing file or no registered viewer, goes to
            ' ProcessError.
            System.Diagnostics.Process.Start(strPath)


        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "mnuHelp_Manual_Click")
        End Try
    End Sub

#End Region

#Region " Risk Assessment "

    ''' <summary>
    ''' Unlike the property editors, this command does not close other children first. The instance
    ''' check can therefore find an already open frmRiskAssessment and focus it instead of opening a
    ''' second copy.
    ''' </summary>
    Private Sub mnuView_RiskAssessment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuView_RiskAssessment.Click
        Try
            Dim blnAllowed As Boolean = True
            Dim objForm As Form
            For Each objForm In Me.MdiChildren
                If objForm.Name = "frmRiskAssessment" Then
                    blnAllowed = False
                    objForm.Focus()
                End If
            Next objForm

            If blnAllowed Then

                My.Application.DoEvents()

                Dim fmReq As New frmRiskAssessment
                fmReq.MdiParent = Me
                'Show
                My.Application.DoEvents()

                fmReq.WindowState = FormWindowState.Maximized
                fmReq.Show()
            End If

        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "mnuView_RiskAssessment_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same close, check and open sequence, here for frmZoning.
    ''' </summary>
    Private Sub mnuProperties_Zoning_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProperties_Zoning.Click
        Try
            My.Application.DoEvents()

            CloseAllChildForms()

            Dim blnAllowed As Boolean = True
            Dim objForm As Form
            For Each objForm In Me.MdiChildren
                If objForm.Name = "frmZoning" Then
                    blnAllowed = False
                    objForm.Focus()
                End If
            Next objForm

            If blnAllowed Then

                My.Application.DoEvents()

                Dim fmReq As New frmZoning
                fmReq.MdiParent = Me
                'Show
                My.Application.DoEvents()

                fmReq.WindowState = FormWindowState.Maximized
                fmReq.Show()
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "mnuProperties_Zoning_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same close, check and open sequence, here for frmRiskInspType.
    ''' </summary>
    Private Sub mnuProperties_InspectionType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProperties_InspectionType.Click
        Try
            My.Application.DoEvents()

            CloseAllChildForms()

            Dim blnAllowed As Boolean = True
            Dim objForm As Form
            For Each objForm In Me.MdiChildren
                If objForm.Name = "frmRiskInspType" Then
                    blnAllowed = False
                    objForm.Focus()
                End If
            Next objForm

            If blnAllowed Then

                My.Application.DoEvents()

                Dim fmReq As New frmRiskInspType
                fmReq.MdiParent = Me
                'Show
                My.Application.DoEvents()

                fmReq.WindowState = FormWindowState.Maximized
                fmReq.Show()
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "mnuProperties_Zoning_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same close, check and open sequence, here for frmRiskAcceptability.
    ''' </summary>
    Private Sub mnuProperties_RiskAcceptability_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProperties_RiskAcceptability.Click
        Try
            My.Application.DoEvents()

            CloseAllChildForms()

            Dim blnAllowed As Boolean = True
            Dim objForm As Form
            For Each objForm In Me.MdiChildren
                If objForm.Name = "frmRiskAcceptability" Then
                    blnAllowed = False
                    objForm.Focus()
                End If
            Next objForm

            If blnAllowed Then

                My.Application.DoEvents()

                Dim fmReq As New frmRiskAcceptability
                fmReq.MdiParent = Me
                'Show
                My.Application.DoEvents()

                fmReq.WindowState = FormWindowState.Maximized
                fmReq.Show()
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "mnuProperties_RiskAcceptability_Click")
        End Try

    End Sub


#End Region

#Region " Recent DBs"

    Private Sub mnuRecent5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecent5.Click

        Try
            ' Recent items 5 to 8 work like items 1 to 4, each reading its own fixed position
            ' (here 5) in gobjRecentFiles before calling LoadDB.
            Call LoadDB(CType(gobjRecentFiles.Item(5), String))
        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "mnuRecent5_Click")
        End Try
    End Sub

    Private Sub mnuRecent6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecent6.Click

        Try
            Call LoadDB(CType(gobjRecentFiles.Item(6), String))
        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "mnuRecent6_Click")
        End Try
    End Sub

    Private Sub mnuRecent7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecent7.Click

        Try
            Call LoadDB(CType(gobjRecentFiles.Item(7), String))
        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "mnuRecent7_Click")
        End Try
    End Sub

    Private Sub mnuRecent8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecent8.Click

        Try
            Call LoadDB(CType(gobjRecentFiles.Item(8), String))
        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "mnuRecent8_Click")
        End Try
    End Sub

#End Region

End Class
