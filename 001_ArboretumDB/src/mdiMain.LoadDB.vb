' Upgrades an Access database file to specific schema versions, opens MDI child forms from the
' menus, and loads a chosen database into the main window. Each UpdateDB_ function opens its own
' Jet OLE DB connection to the file and runs its changes, a version stamp and the
' v_Update_Timestamp query in one transaction. It returns True after commit, or False after
' rollback or a failed open, and the connection is closed on every path. LoadDB checks the file,
' passes it to UpdateIfRequired, then publishes it through the shared globals
' gstrConnectionString, gblnDBReadOnly and gobjSettings before opening the Plants form. The menu
' handlers keep one maximized child per form name, and the Properties handlers close all children
' first.
Option Strict On
Option Explicit On

Partial Public Class mdiMain
    Inherits System.Windows.Forms.Form

#Region "DBUpdate from 5.0.0.6 to 5.0.0.7"

    ''' <summary>
    ''' Resets climate zone, vegetation region and soil type to 0 for plants that still hold exactly
    ''' the combination 1, 4 and 1 and have no collection place or environment notes. Returns True
    ''' only when all three statements commit.
    ''' </summary>
    Function UpdateDB_5_0_0_7(DBFilename As String) As Boolean


        Dim conn As OleDb.OleDbConnection
        Dim strSQL As String
        Dim dbtrans As OleDb.OleDbTransaction

        ' The provider is fixed to Jet 4.0 here, whereas LoadDB builds its connection string from
        ' gstrProvider.
        conn = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + DBFilename)
        Try
            conn.Open()
            ' If Open or BeginTransaction throws, the catch below returns before the second Try,
            ' so dbtrans is never used while unassigned.
            dbtrans = conn.BeginTransaction
        Catch ex As Exception
            ProcessError(ex, Me.Name, "UpdateDB_5_0_0_7")
            If conn.State <> ConnectionState.Closed Then conn.Close()
            Return False
        End Try
        Try
            'new concordance revisions
            strSQL = "UPDATE tblPlants SET pl_ClimateZoneID = 0, pl_VegetationRegionID = 0, pl_SoilTypeID = 0 WHERE pl_WhereCollected="""" AND pl_EnvironmentNotes="""" AND pl_ClimateZoneID=1 AND pl_VegetationRegionID=4 AND pl_SoilTypeID=1;"
            ' The command must be given dbtrans because ADO.NET refuses to run a command on a
            ' connection with a pending transaction unless it is enlisted in that transaction.
            Call New OleDb.OleDbCommand(strSQL, conn, dbtrans).ExecuteNonQuery()
            ' The version is written in the same transaction as the data change. A failure
            ' therefore leaves the stored version unchanged, and the same update applies again
            ' next time.
            strSQL = "Update v_Table_Settings Set se_DBVersion = ""5.0.0.7"";"
            Call New OleDb.OleDbCommand(strSQL, conn, dbtrans).ExecuteNonQuery()
            ' Runs the saved query v_Update_Timestamp as the last step, so it commits or rolls
            ' back with everything before it.
            strSQL = "exec v_Update_Timestamp;"
            Call New OleDb.OleDbCommand(strSQL, conn, dbtrans).ExecuteNonQuery()
            ' The Finally block still runs after this Return and closes the connection.
            dbtrans.Commit()
            Return True
        Catch ex As Exception
            ProcessError(ex, Me.Name, "UpdateDB_5_0_0_7")
            ' Undoes any statement in this update that has already run, including the version
            ' stamp when the timestamp step fails.
            dbtrans.Rollback()
            Return False
        Finally
            ' Runs on the success and failure paths alike, after their Return values are set.
            If conn.State <> ConnectionState.Closed Then conn.Close()
        End Try


    End Function
#End Region
#Region "DBUpdate from 5.0.0.8 to 5.0.0.9"

    ''' <summary>
    ''' Replaces the saved query v_List_Plant with a new definition. It returns False and rolls back
    ''' if the drop or the create fails, for example when no object by that name exists to drop.
    ''' </summary>
    Function UpdateDB_5_0_0_9(DBFilename As String) As Boolean


        Dim conn As OleDb.OleDbConnection
        Dim strSQL As String
        Dim dbtrans As OleDb.OleDbTransaction

        conn = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + DBFilename)
        Try
            conn.Open()
            dbtrans = conn.BeginTransaction
        Catch ex As Exception
            ProcessError(ex, Me.Name, "UpdateDB_5_0_0_9")
            If conn.State <> ConnectionState.Closed Then conn.Close()
            Return False
        End Try
        Try
            ' The old object is removed first because the CREATE PROCEDURE below would fail if the
            ' name were still in use.
            strSQL = "Drop table v_List_Plant;"
            Call New OleDb.OleDbCommand(strSQL, conn, dbtrans).ExecuteNonQuery()
            strSQL = "CREATE PROCEDURE v_List_Plant AS "
            ' BotanicalName joins genus, species, subspecies and a quoted cultivar, then trims the
            ' ends. Genus Acer, species palmatum, with subspecies and cultivar empty, gives "Acer
            ' palmatum". Plant_Ref gives block B2, code 15, sub code a as "B2 - 15/a", and "B2 -
            ' 15" when the sub code is empty. Plant_Ref_Sorted pads the code to VARZEROES zeros,
            ' so with 4 it gives "B2 - 0015/a". Text then sorts in numeric order. pc_CollectionID
            ' is always 0 in this query.
            strSQL = strSQL & "SELECT tblBlocks.bl_Code, tblBlocks.bl_Name, 0 AS pc_CollectionID, Trim(tblGenera.ge_GenusName+"" ""+tblPlants.pl_Species+"" ""+tblPlants.pl_Subspecies+IIf(tblPlants.pl_Cultivar="""","""","" '""+tblPlants.pl_Cultivar+""'"")) AS BotanicalName, IIf(tblPlants.pl_PlantSubCode="""",tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode),tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode)+""/""+tblPlants.pl_PlantSubCode) AS Plant_Ref, IIf(tblPlants.pl_PlantSubCode="""",tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode,String(VARZEROES,""0"")),tblBlocks.bl_Code+"" - ""+Format(tblPlants.pl_PlantCode,String(VARZEROES,""0""))+""/""+tblPlants.pl_PlantSubCode) AS Plant_Ref_Sorted, v_List_Genera.ge_GenusName, v_List_Genera.fa_Name, v_List_Genera.ge_FamilyID, v_List_Genera.fa_Classification, v_Utility_PrimaryPicture.pi_picture, v_Utility_PrimaryPicture.pi_caption, v_Utility_PicCount.PicCount, tblPlants.pl_ID, tblPlants.pl_BlockID, tblPlants.pl_PlantCode, tblPlants.pl_PlantSubCode, tblPlants.pl_Species, tblPlants.pl_SubSpecies, tblPlants.pl_Cultivar, tblPlants.pl_CountryOfOrigin, tblPlants.pl_GPS, tblPlants.pl_GenusID, tblPlants.pl_AccessionRef, tblPlants.pl_Authority, tblPlants.pl_SourceRef, tblPlants.pl_BGIAccessionNumber, tblPlants.pl_StockPlants, tblPlants.pl_CommonName, tblPlants.pl_PlantStatusID, tblPlants.pl_WhereCollected, tblPlants.pl_AltitudeFound, v_List_InspectionsForPlant.in_Date, v_List_InspectionsForPlant.dead, v_List_InspectionsForPlant.label, v_List_InspectionsForPlant.ac_Name, v_List_InspectionsForPlant.co_Name, v_List_InspectionsForPlant.in_LifeExpectancy, v_List_InspectionsForPlant.in_AgeClassID, v_List_InspectionsForPlant.in_ConditionID, v_List_InspectionsForPlant.tf_Description, v_List_InspectionsForPlant.in_Height, v_List_InspectionsForPlant.in_Girth, v_List_InspectionsForPlant.in_HasRequiredWork, v_List_InspectionsForPlant.RW, v_List_InspectionsForPlant.in_Category, v_List_InspectionsForPlant.in_Diameter, v_List_InspectionsForPlant.MultiStemmed, v_List_InspectionsForPlant.in_HeightOfCrownClearance, v_List_InspectionsForPlant.in_CrownSpreadSouth, v_List_InspectionsForPlant.in_CrownSpreadWest, v_List_InspectionsForPlant.in_ID, v_List_InspectionsForPlant.co_DisplayOrder, v_List_InspectionsForPlant.ac_DisplayOrder, v_List_InspectionsForPlant.tf_DisplayOrder, v_List_InspectionsForPlant.InspectionType, v_List_InspectionsForPlant.RiskAcceptability, v_List_InspectionsForPlant.Zoning, v_List_InspectionsForPlant.in_LastRiskInspection, v_List_InspectionsForPlant.in_RiskInspectedBy, tblPlantStatus.ps_Description, tblPlants.pl_ClimateZoneID, tblClimateZone.cz_name, tblVegetationRegion.vr_name, tblSoilType.so_name, tblPlants.pl_VegetationRegionID, tblPlants.pl_SoilTypeID, v_List_InspectionsForPlant.in_CrownSpreadNorth, v_List_InspectionsForPlant.in_CrownSpreadEast, v_List_InspectionsForPlant.in_WorkComment, v_List_InspectionsForPlant.HasNotes "
            ' tblPlants is the centre of the joins. Inspections, genera, pictures, picture counts
            ' and soil types are left-joined, and status, climate zone and vegetation region are
            ' right-joined toward the plants, so plants without these still appear. The outer
            ' INNER JOIN keeps only plants whose pl_BlockID matches a block.
            strSQL = strSQL & "FROM tblBlocks INNER JOIN ((tblVegetationRegion RIGHT JOIN (tblClimateZone RIGHT JOIN ((((tblPlantStatus RIGHT JOIN (tblPlants LEFT JOIN v_List_InspectionsForPlant ON tblPlants.pl_ID = v_List_InspectionsForPlant.in_PlantID) ON tblPlantStatus.ps_ID = tblPlants.pl_PlantStatusID) LEFT JOIN v_List_Genera ON tblPlants.pl_GenusID = v_List_Genera.ge_ID) LEFT JOIN v_Utility_PrimaryPicture ON tblPlants.pl_ID = v_Utility_PrimaryPicture.pi_plant_id) LEFT JOIN v_Utility_PicCount ON tblPlants.pl_ID = v_Utility_PicCount.pi_plant_id) ON tblClimateZone.cz_id = tblPlants.pl_ClimateZoneID) ON tblVegetationRegion.vr_id = tblPlants.pl_VegetationRegionID) LEFT JOIN tblSoilType ON tblPlants.pl_SoilTypeID = tblSoilType.so_id) ON tblBlocks.bl_ID = tblPlants.pl_BlockID; "
            Call New OleDb.OleDbCommand(strSQL, conn, dbtrans).ExecuteNonQuery()
            strSQL = "Update v_Table_Settings Set se_DBVersion = ""5.0.0.9"";"
            Call New OleDb.OleDbCommand(strSQL, conn, dbtrans).ExecuteNonQuery()
            strSQL = "exec v_Update_Timestamp;"
            Call New OleDb.OleDbCommand(strSQL, conn, dbtrans).ExecuteNonQuery()
            dbtrans.Commit()
            Return True
        Catch ex As Exception
            ProcessError(ex, Me.Name, "UpdateDB_5_0_0_9")
            dbtrans.Rollback()
            Return False
        Finally
            If conn.State <> ConnectionState.Closed Then conn.Close()
        End Try


    End Function
#End Region
#Region "DBUpdate from 5.0.0.10 to 5.0.0.11"

    ''' <summary>
    ''' Adds the saved query v_Utility_PlantsInCollection. It rolls back and returns False if CREATE
    ''' fails, for example because the name already exists.
    ''' </summary>
    Function UpdateDB_5_0_0_11(DBFilename As String) As Boolean


        Dim conn As OleDb.OleDbConnection
        Dim strSQL As String
        Dim dbtrans As OleDb.OleDbTransaction

        conn = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + DBFilename)
        Try
            conn.Open()
            dbtrans = conn.BeginTransaction
        Catch ex As Exception
            ProcessError(ex, Me.Name, "UpdateDB_5_0_0_11")
            If conn.State <> ConnectionState.Closed Then conn.Close()
            Return False
        End Try
        Try
            strSQL = "CREATE PROCEDURE v_Utility_PlantsInCollection AS "
            ' Returns the plant IDs linked to one collection. The bracketed cpid is a value the
            ' caller supplies when the query runs.
            strSQL = strSQL & "SELECT tblPlantCollections.pc_PlantID FROM tblPlantCollections WHERE (((tblPlantCollections.pc_CollectionID)=[cpid])); "
            Call New OleDb.OleDbCommand(strSQL, conn, dbtrans).ExecuteNonQuery()
            strSQL = "Update v_Table_Settings Set se_DBVersion = ""5.0.0.11"";"
            Call New OleDb.OleDbCommand(strSQL, conn, dbtrans).ExecuteNonQuery()
            strSQL = "exec v_Update_Timestamp;"
            Call New OleDb.OleDbCommand(strSQL, conn, dbtrans).ExecuteNonQuery()
            dbtrans.Commit()
            Return True
        Catch ex As Exception
            ProcessError(ex, Me.Name, "UpdateDB_5_0_0_11")
            dbtrans.Rollback()
            Return False
        Finally
            If conn.State <> ConnectionState.Closed Then conn.Close()
        End Try


    End Function
#End Region
#Region "DBUpdate from 5.0.0.14 to 5.0.0.15"

    ''' <summary>
    ''' Changes pl_PlantSubCode to a text column of length 12. The version stamp after it commits
    ''' only if the ALTER succeeds.
    ''' </summary>
    Function UpdateDB_5_0_0_15(DBFilename As String) As Boolean


        Dim conn As OleDb.OleDbConnection
        Dim strSQL As String
        Dim dbtrans As OleDb.OleDbTransaction

        conn = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + DBFilename)
        Try
            conn.Open()
            dbtrans = conn.BeginTransaction
        Catch ex As Exception
            ProcessError(ex, Me.Name, "UpdateDB_5_0_0_15")
            If conn.State <> ConnectionState.Closed Then conn.Close()
            Return False
        End Try
        Try
            strSQL = "ALTER TABLE tblPlants ALTER COLUMN pl_PlantSubCode Text(12) "
            Call New OleDb.OleDbCommand(strSQL, conn, dbtrans).ExecuteNonQuery()
            strSQL = "Update v_Table_Settings Set se_DBVersion = ""5.0.0.15"";"
            Call New OleDb.OleDbCommand(strSQL, conn, dbtrans).ExecuteNonQuery()
            strSQL = "exec v_Update_Timestamp;"
            Call New OleDb.OleDbCommand(strSQL, conn, dbtrans).ExecuteNonQuery()
            dbtrans.Commit()
            Return True
        Catch ex As Exception
            ProcessError(ex, Me.Name, "UpdateDB_5_0_0_15")
            dbtrans.Rollback()
            Return False
        Finally
            If conn.State <> ConnectionState.Closed Then conn.Close()
        End Try


    End Function
#End Region

    ''' <summary>
    ''' Focuses an open Plants child if there is one, otherwise creates a new maximized one. Unlike
    ''' the Properties handlers, it leaves the other children open.
    ''' </summary>
    Private Sub mnuView_Plants_Click(sender As Object, e As EventArgs) Handles mnuView_Plants.Click
        Try
            'open the Plants form
            Dim frm As Form, blnOpenForm As Boolean = True
            Dim objPlants As frmPlants

            ' Matches on Form.Name, so the child form must keep the name frmPlants for the
            ' duplicate check to work. The loop does not stop at the first match.
            For Each frm In Me.MdiChildren
                If frm.Name = "frmPlants" Then
                    blnOpenForm = False
                    frm.Focus()
                End If
            Next frm

            If blnOpenForm Then
                My.Application.DoEvents()
                objPlants = New frmPlants
                ' MdiParent is set before Show so the form opens inside the main window rather
                ' than as a separate top-level window.
                objPlants.MdiParent = Me
                My.Application.DoEvents() 'allow form to be unloaded
                objPlants.WindowState = System.Windows.Forms.FormWindowState.Maximized
                objPlants.Show()
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "mnuView_Plants_Click")
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same single-instance pattern as the Plants handler, keyed on the form name
    ''' frmInspections.
    ''' </summary>
    Private Sub mnuView_Inspections_Click(sender As Object, e As EventArgs) Handles mnuView_Inspections.Click
        Try
            'open the Inspections form
            Dim frm As Form, blnOpenForm As Boolean = True
            Dim objInspections As frmInspections

            For Each frm In Me.MdiChildren
                If frm.Name = "frmInspections" Then
                    blnOpenForm = False
                    frm.Focus()
                End If
            Next frm

            If blnOpenForm Then
                My.Application.DoEvents()
                objInspections = New frmInspections
                objInspections.MdiParent = Me
                My.Application.DoEvents() 'allow form to be unloaded
                objInspections.WindowState = System.Windows.Forms.FormWindowState.Maximized
                objInspections.Show()
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "mnuView_Inspections_Click")
        End Try
    End Sub
    ''' <summary>
    ''' Shows a new summary dialog modally each time, with the main form as owner. No
    ''' single-instance check is needed because ShowDialog blocks the menu.
    ''' </summary>
    Private Sub mnuView_ArboretumSummary_Click(sender As Object, e As EventArgs) Handles mnuView_ArboretumSummary.Click
        Try
            My.Application.DoEvents()
            Dim objDialog As New dlgSummary
            objDialog.ShowDialog(Me)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "mnuView_ArboretumSummary_Click")
        End Try
    End Sub
    ''' <summary>
    ''' Closes every child form before the file dialog opens, so even a cancelled choice leaves no
    ''' children open. The menus and status are only reset if a file is loaded.
    ''' </summary>
    Private Sub mnuFile_SelectDatabase_Click(sender As Object, e As EventArgs) Handles mnuFile_SelectDatabase.Click

        Try
            Dim strDBFilename As String

            My.Application.DoEvents()

            CloseAllChildForms()

            dlgOpenDatabase.Filter = "ArboretumDB Database (*.mdb)|*.mdb"
            dlgOpenDatabase.Title = "Select ArboretumDB Database"
            ' Reads the last database path that LoadDB saved through SaveSetting. The default is
            ' an empty string.
            strDBFilename = GetSetting(appname:="ArboretumDB", section:="Settings", key:="Database", default:="")
            If strDBFilename.Length = 0 Then
                dlgOpenDatabase.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            Else
                ' FileInfo does not require the file to exist, so a saved path to a deleted file
                ' still supplies a starting folder and name.
                dlgOpenDatabase.InitialDirectory = My.Computer.FileSystem.GetFileInfo(strDBFilename).DirectoryName
                dlgOpenDatabase.FileName = My.Computer.FileSystem.GetFileInfo(strDBFilename).Name
            End If

            ' Cancel exits before the wait cursor is set, so nothing needs to be restored here.
            If dlgOpenDatabase.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            ' LoadDB clears the wait cursor in its Finally block. The Catch here only clears it
            ' when something throws before LoadDB takes over.
            Me.UseWaitCursor = True
            My.Application.DoEvents()

            strDBFilename = dlgOpenDatabase.FileName
            LoadDB(strDBFilename)

        Catch ex As Exception
            Me.UseWaitCursor = False
            ProcessError(ex, Me.Name, "mnuFile_SelectDatabase_Click")
        End Try
    End Sub
    ''' <summary>
    ''' Runs the load in a fixed order: close children, check the file, upgrade it, then publish the
    ''' connection string and settings. After that it applies the registration, live-sample and
    ''' read-only state, and opens the Plants form. Each early exit still reaches the Finally block,
    ''' which restores the cursor and recent-file list.
    ''' </summary>
    Private Sub LoadDB(DBFilename As String)
        Try
            ' The same strCurrentDBVersion variable is passed to CheckDB and then to
            ' UpdateIfRequired.
            Dim intDBStatus As DBStatus, strCurrentDBVersion As String = ""

            CloseAllChildForms()
            My.Application.DoEvents()

            ' Menus stay disabled while loading. Failure paths restore them with SetMenus(True,
            ' True), and a normal load uses SetMenus(True, False).
            SetMenus(False, False)
            tsslName.Text = ("...")
            tsslStatus.Text = ""
            tsslStatus.Visible = False
            tssReadOnly.Visible = False

            intDBStatus = CheckDB(DBFilename, strCurrentDBVersion)

            ' A missing or invalid file is also dropped from the recent-database list, so the list
            ' stops offering it.
            If intDBStatus = DBStatus.FileNotFound Then
                tsslStatus.Text = "No Database Loaded"
                tsslStatus.Visible = True
                CloseSplash()
                MessageBox.Show("This ArboretumDB database no longer exists.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                gobjRecentFiles.RemoveRecentDB(DBFilename)
                SetMenus(True, True)
                Exit Sub
            ElseIf intDBStatus = DBStatus.InvalidFile Or intDBStatus = DBStatus.NotAnArboDB Then
                tsslStatus.Text = "No Database Loaded"
                tsslStatus.Visible = True
                CloseSplash()
                MessageBox.Show("This is not a valid ArboretumDB database.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                gobjRecentFiles.RemoveRecentDB(DBFilename)
                SetMenus(True, True)
                Exit Sub
            End If

            ' A failed upgrade stops the load before gstrConnectionString changes, so it still
            ' holds its earlier value.
            If Not UpdateIfRequired(DBFilename, strCurrentDBVersion) Then
                tsslStatus.Text = "No Database Loaded"
                tsslStatus.Visible = True
                SetMenus(True, True)
                Exit Sub
            End If

            ' The global connection string is set only after the file has passed the check and
            ' upgrade, and it uses gstrProvider rather than the fixed Jet provider of the update
            ' functions.
            gstrConnectionString = "Provider=" + gstrProvider + ";Data Source=" + DBFilename

            ' The live sample is neither saved as the last database nor added to the recent list.
            If Not gblnIsLive Then
                SaveSetting("ArboretumDB", "Settings", "Database", DBFilename)
                gobjRecentFiles.RecentDBLoaded(DBFilename)
            End If

            ' Settings are read only after gstrConnectionString points at the new file.
            gobjSettings.GetSettings()
            gobjSettings.DatabaseStatus = CType(intDBStatus, DBStatus)

            tsslName.Text = gobjSettings.RegisteredUser

            ' Both unregistered states share one label. The live-sample branch below overwrites it
            ' when gblnIsLive is set.
            If intDBStatus = DBStatus.NewUnRegistered Or intDBStatus = DBStatus.SampleUnRegistered Then
                gstrUnregisteredLabel = "Unregistered Database"
            End If

            If gblnIsLive Then
                gstrUnregisteredLabel = "Live Sample Database"
                tsslStatus.Text = "Live Sample Database"
            Else
                tsslStatus.Text = gobjSettings.ProgramStatusText
            End If
            ' The status label shows only when it has text, which happens when ProgramStatusText
            ' is empty outside live mode.
            If tsslStatus.Text.Length > 0 Then
                tsslStatus.Visible = True
            Else
                tsslStatus.Visible = False
            End If

            ' The live sample is always treated as read-only, whatever the file's own state.
            gblnDBReadOnly = isReadOnly(DBFilename)
            If gblnIsLive Then gblnDBReadOnly = True

            tssReadOnly.Visible = gblnDBReadOnly

            ' A locked database is not shown. The user is sent to the registration dialog, and the
            ' whole load reruns only if a registration level above 0 results.
            If gobjSettings.DatabaseStatus = DBStatus.Locked Then

                tsslStatus.Text = ""
                tsslName.Text = "..."

                gblnDBReadOnly = False

                CloseSplash()
                MessageBox.Show("This database must be registered before it can be viewed.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                SetMenus(True, True)

                'open the registration dialog
                Dim objDialog As New dlgSettingsReg
                objDialog.ShowMe(DialogFormStatus.DialogFormEdit)

                'load DB again to register it
                If gobjSettings.RegisteredLevel > 0 Then
                    ' The recursive call repeats every step from CloseAllChildForms onward using
                    ' the new registration settings.
                    LoadDB(DBFilename)
                Else
                    tsslStatus.Text = "No Database Loaded"
                    tsslStatus.Visible = True
                    SetMenus(True, True)
                    Exit Sub
                End If

                My.Application.DoEvents()

            Else
                SetMenus(True, False)
            End If

            ' gblnIsStartup is set before the optional summary dialog and the Plants form are
            ' created.
            gblnIsStartup = True
            ' The summary's Show Plants / Show Inspections buttons take effect in frmPlants_Shown.
            If gobjSettings.ShowTimeframeSummary Then
                Dim objSummary As New dlgTimeframeSummary
                objSummary.ShowDialog(Me)
            End If
            'open the Plants form
            Dim objPlants As New frmPlants
            objPlants.MdiParent = Me
            My.Application.DoEvents() 'allow form to be unloaded
            objPlants.WindowState = System.Windows.Forms.FormWindowState.Maximized
            objPlants.Show()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "LoadDB")
        Finally
            ' Runs after every Exit Sub as well, so the wait cursor is always cleared and the
            ' recent-file menu is reloaded except in live mode.
            If Not gblnIsLive Then LoadRecentDatabases()
            Me.UseWaitCursor = False
            My.Application.DoEvents()
        End Try
    End Sub
    ''' <summary>
    ''' Closes all children before the search, so the loop below finds frmBlocks only if closing
    ''' left it open. Otherwise a fresh maximized Blocks form opens alone.
    ''' </summary>
    Private Sub mnuProperties_Blocks_Click(sender As Object, e As EventArgs) Handles mnuProperties_Blocks.Click
        Try
            'open the Blocks form
            Dim frm As Form, blnOpenForm As Boolean = True
            Dim objBlocks As frmBlocks

            My.Application.DoEvents()
            CloseAllChildForms()

            For Each frm In Me.MdiChildren
                If frm.Name = "frmBlocks" Then
                    blnOpenForm = False
                    frm.Focus()
                End If
            Next frm

            If blnOpenForm Then
                My.Application.DoEvents()
                objBlocks = New frmBlocks
                objBlocks.MdiParent = Me
                My.Application.DoEvents() 'allow form to be unloaded
                objBlocks.WindowState = System.Windows.Forms.FormWindowState.Maximized
                objBlocks.Show()
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "mnuProperties_Blocks_Click")
        End Try
    End Sub
    ''' <summary>
    ''' Follows the Blocks pattern: close all children, then focus a remaining frmCollections or
    ''' open a new one.
    ''' </summary>
    Private Sub mnuProperties_Collections_Click(sender As Object, e As EventArgs) Handles mnuProperties_Collections.Click
        Try
            'open the Collection form
            Dim frm As Form, blnOpenForm As Boolean = True
            Dim objCollections As frmCollections

            My.Application.DoEvents()
            CloseAllChildForms()

            For Each frm In Me.MdiChildren
                If frm.Name = "frmCollections" Then
                    blnOpenForm = False
                    frm.Focus()
                End If
            Next frm

            If blnOpenForm Then
                My.Application.DoEvents()
                objCollections = New frmCollections
                objCollections.MdiParent = Me
                My.Application.DoEvents() 'allow form to be unloaded
                objCollections.WindowState = System.Windows.Forms.FormWindowState.Maximized
                objCollections.Show()
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "mnuProperties_Collections_Click")
        End Try
    End Sub
    ''' <summary>
    ''' Follows the Blocks pattern for frmFamily, so opening it closes any other open child.
    ''' </summary>
    Private Sub mnuProperties_Family_Click(sender As Object, e As EventArgs) Handles mnuProperties_Family.Click
        Try
            'open the Family form
            Dim frm As Form, blnOpenForm As Boolean = True
            Dim objFamily As frmFamily

            My.Application.DoEvents()
            CloseAllChildForms()

            For Each frm In Me.MdiChildren
                If frm.Name = "frmFamily" Then
                    blnOpenForm = False
                    frm.Focus()
                End If
            Next frm

            If blnOpenForm Then
                My.Application.DoEvents()
                objFamily = New frmFamily
                objFamily.MdiParent = Me
                My.Application.DoEvents() 'allow form to be unloaded
                objFamily.WindowState = System.Windows.Forms.FormWindowState.Maximized
                objFamily.Show()
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "mnuProperties_Family_Click")
        End Try
    End Sub
    ''' <summary>
    ''' Follows the Blocks pattern for frmGenera.
    ''' </summary>
    Private Sub mnuProperties_Genera_Click(sender As Object, e As EventArgs) Handles mnuProperties_Genera.Click
        Try
            'open the Genera form
            Dim frm As Form, blnOpenForm As Boolean = True
            Dim objGenera As frmGenera

            My.Application.DoEvents()
            CloseAllChildForms()

            For Each frm In Me.MdiChildren
                If frm.Name = "frmGenera" Then
                    blnOpenForm = False
                    frm.Focus()
                End If
            Next frm

            If blnOpenForm Then
                My.Application.DoEvents()
                objGenera = New frmGenera
                objGenera.MdiParent = Me
                My.Application.DoEvents() 'allow form to be unloaded
                objGenera.WindowState = System.Windows.Forms.FormWindowState.Maximized
                objGenera.Show()
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "mnuProperties_Genera_Click")
        End Try
    End Sub
    ''' <summary>
    ''' Follows the Blocks pattern for frmAgeClass.
    ''' </summary>
    Private Sub mnuProperties_AgeClass_Click(sender As Object, e As EventArgs) Handles mnuProperties_AgeClass.Click
        Try
            'open the AgeClass form
            Dim frm As Form, blnOpenForm As Boolean = True
            Dim objAgeClass As frmAgeClass

            My.Application.DoEvents()
            CloseAllChildForms()

            For Each frm In Me.MdiChildren
                If frm.Name = "frmAgeClass" Then
                    blnOpenForm = False
                    frm.Focus()
                End If
            Next frm

            If blnOpenForm Then
                My.Application.DoEvents()
                objAgeClass = New frmAgeClass
                objAgeClass.MdiParent = Me
                My.Application.DoEvents() 'allow form to be unloaded
                objAgeClass.WindowState = System.Windows.Forms.FormWindowState.Maximized
                objAgeClass.Show()
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "mnuProperties_AgeClass_Click")
        End Try

    End Sub
    ''' <summary>
    ''' Follows the Blocks pattern for frmCondition, keyed on that form name.
    ''' </summary>
    Private Sub mnuProperties_Condition_Click(sender As Object, e As EventArgs) Handles mnuProperties_Condition.Click
        Try
            'open the Condition form
            Dim frm As Form, blnOpenForm As Boolean = True
            Dim objCondition As frmCondition

            My.Application.DoEvents()
            CloseAllChildForms()

            For Each frm In Me.MdiChildren
                If frm.Name = "frmCondition" Then
                    blnOpenForm = False
                    frm.Focus()
                End If
            Next frm

            If blnOpenForm Then
                My.Application.DoEvents()
                objCondition = New frmCondition
                objCondition.MdiParent = Me
                My.Application.DoEvents() 'allow form to be unloaded
                objCondition.WindowState = System.Windows.Forms.FormWindowState.Maximized
                objCondition.Show()
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "mnuProperties_Condition_Click")
        End Try

    End Sub
End Class
