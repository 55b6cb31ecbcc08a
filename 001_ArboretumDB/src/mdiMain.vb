' Implements the main MDI parent window: its menu handlers, its startup, and a check that
' classifies a database file before use. The menu handlers exit the application, arrange child
' windows or show the About dialog, and each one passes any exception to ProcessError with the
' form name and its own handler name. On load the window shows the splash screen, sets the wait
' cursor and disables itself and its menus until a database is loaded. CheckDB opens a file
' through OLE DB with the shared provider string, reads its settings row, checks its registration
' key and plant count, and maps the result to a DBStatus value.
Imports System.Drawing
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System.Data
Imports ArboretumDB.CalendarMonths
Imports ArboretumDB.modGlobal
Imports System.Runtime.InteropServices
Imports ArboretumDB.mdiMain
Partial Public Class mdiMain
    Inherits System.Windows.Forms.Form

#Region "Main Menu Handlers"
    ''' <summary>
    ''' Application.Exit closes every open form, including the MDI children, before the message loop
    ''' ends.
    ''' </summary>
    Private Sub mnuFile_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_Exit.Click
        Try
            Application.Exit()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "mnuFile_Exit_Click")
        End Try
    End Sub


    ''' <summary>
    ''' The layout handlers below pass an MdiLayout value to LayoutMdi, which affects only the child
    ''' windows of this form.
    ''' </summary>
    Private Sub CascadeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CascadeToolStripMenuItem.Click
        Try
            Me.LayoutMdi(MdiLayout.Cascade)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "CascadeToolStripMenuItem_Click")
        End Try
    End Sub


    Private Sub TileVerticleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TileVerticalToolStripMenuItem.Click
        Try
            Me.LayoutMdi(MdiLayout.TileVertical)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "TileVerticleToolStripMenuItem_Click")
        End Try
    End Sub

    Private Sub TileHorizontalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TileHorizontalToolStripMenuItem.Click
        Try
            Me.LayoutMdi(MdiLayout.TileHorizontal)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "TileHorizontalToolStripMenuItem_Click")
        End Try
    End Sub

    Private Sub ArrangeIconsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ArrangeIconsToolStripMenuItem.Click
        Try
            Me.LayoutMdi(MdiLayout.ArrangeIcons)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "ArrangeIconsToolStripMenuItem_Click")
        End Try
    End Sub


    Private Sub mnuHelp_About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp_About.Click
        Try
            ' DoEvents lets pending paint messages run before the modal dialog blocks this thread.
            My.Application.DoEvents()
            dlgAbout.ShowDialog()
            ' The reference is cleared only once ShowDialog returns, after the dialog has closed.
            dlgAbout = Nothing
        Catch ex As Exception
            ProcessError(ex, Me.Name, "mnuHelp_About_Click")
        End Try
    End Sub


#End Region

#Region "Load"


    Private Sub mdiMain_Load(ByVal sender As System.Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ' The splash closes here only on failure; on success it stays open after Load ends.
            Splash.ShowMe(Me)
            Me.Icon = My.Resources.arboicon

            ' wait cursor
            UseWaitCursor = True

            ' set the database label
            tsslName.Text = "..."

            'disable all controls until a database is loaded
            Call SetMenus(False, True)
            ' Disabling the whole form blocks all input, including the menus, until it is enabled
            ' again.
            Me.Enabled = False

            ' Lets the splash, icon and status label paint before Load returns.
            My.Application.DoEvents()
        Catch ex As Exception
            CloseSplash()
            ProcessError(ex, Me.Name, "mdiMain_Load")
        End Try
    End Sub

#End Region

#Region "Check database state"

    ''' <summary>
    ''' DBVersion is set only when the settings row is read; every early return leaves it as the
    ''' caller passed it.
    ''' </summary>
    Private Function CheckDB(ByVal DBFilename As String, ByRef DBVersion As String) As DBStatus
        Dim adoConnection As New OleDbConnection("Provider=" & gstrProvider & ";Data Source=" & DBFilename)
        Dim adoDataReader As OleDbDataReader

        Try
            ' A missing file returns before any connection is opened.
            If Not My.Computer.FileSystem.FileExists(DBFilename) Then
                Return DBStatus.FileNotFound
            End If

            'open the database & check the GUID is present in the Settings table
            adoConnection.Open()

            'get registration status
            Try
                ' Reads the view first; if that fails, the same columns are read from the table
                ' below.
                Dim adoCMD As New OleDbCommand("Select se_GUID,se_RegisteredUser, se_RegisteredKey, se_DBVersion from v_Table_Settings", adoConnection)
                adoDataReader = adoCMD.ExecuteReader
            Catch ex As Exception
                Dim adoCMD As New OleDbCommand("Select se_GUID,se_RegisteredUser, se_RegisteredKey, se_DBVersion from tblSettings", adoConnection)
                adoDataReader = adoCMD.ExecuteReader
            End Try
            Dim strGUID As String, strUser As String, strKey As String

            ' The return value of Read is ignored, so an empty settings table throws on the field
            ' access and returns InvalidFile.
            adoDataReader.Read()
            'get the database GUID 
            strGUID = adoDataReader!se_GUID.ToString
            strUser = adoDataReader!se_RegisteredUser.ToString
            strKey = adoDataReader!se_RegisteredKey.ToString
            DBVersion = adoDataReader!se_DBVersion.ToString
            adoDataReader.Close()

            ' Any other GUID, including an empty one, returns NotAnArboDB.
            If strGUID = "d9917974-807f-433b-8255-989355e7c824" Then
                'this is an Arboretum DB
                'determine if this is a 'new' database by counting the number of plants

                Dim cnt As Integer
                Try
                    ' Runs the stored count first, then falls back to counting tblPlants directly;
                    ' both return a column named cnt.
                    Dim adoCMD As New OleDbCommand("exec v_Get_PlantCount", adoConnection)
                    adoDataReader = adoCMD.ExecuteReader
                Catch ex As Exception
                    Dim adoCMD As New OleDbCommand("Select count(*) as cnt from tblPlants", adoConnection)
                    adoDataReader = adoCMD.ExecuteReader
                End Try
                adoDataReader.Read()
                cnt = CInt(adoDataReader("cnt").ToString)
                adoDataReader.Close()

                Dim intDateRegistered As Long = 0
                Dim intQuota As Integer = 0

                'validate the key
                Select Case gobjSettings.ValidateKey(strKey, strUser, intDateRegistered, intQuota)
                    ' A zero result means registered, whatever the plant count.
                    Case 0
                        'the database is registered
                        Return DBStatus.OKRegistered
                    Case Else
                        'database is not registered

                        'Check if the database is a 'sample' database or a 'new' database
                        If cnt >= 2000 And cnt <= 2500 Then
                            Return DBStatus.SampleUnRegistered
                        ElseIf cnt <= 50 Then
                            Return DBStatus.NewUnRegistered
                        Else
                            'neither a sample nor a new database & not properly registered
                            'must be locked!
                            Return DBStatus.Locked
                        End If

                End Select

            Else
                'not an Arboretum Database
                Return DBStatus.NotAnArboDB
            End If

        Catch ex As Exception
            'This exception means that the table 'tblSettings' cannot be found & is not
            'an Arboretum vs 5 database
            Return DBStatus.InvalidFile
        Finally
            ' Runs on every return path, including the early ones, so the connection never stays
            ' open after this function.
            If Not (adoConnection.State = Data.ConnectionState.Closed) Then adoConnection.Close()
        End Try

    End Function
#End Region

End Class
