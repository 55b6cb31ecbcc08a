''' <summary>
''' Lets the user view and change the map display options and the map file path held in the shared
''' gobjSettings object. On load, the form refreshes gobjSettings through GetSettings and copies
''' each value into a control. It then disables the map frames when the external map program's
''' registry key, its Path value or its executable is missing. OK copies the controls back into
''' gobjSettings and, only when gblnIsLive is False, writes each value to the application's registry
''' settings. Callers open the form through ShowMe, which stores the status before showing it
''' modally.
''' </summary>
Public Class dlgUserSettings
    Private dlgStatus As modGlobal.DialogFormStatus

    ''' <summary>
    ''' Returns the result set by the OK or Cancel handler; if ShowDialog throws, the error goes to
    ''' ProcessError and the function returns the default DialogResult value, None.
    ''' </summary>
    Friend Function ShowMe(ByVal DialogStatus As modGlobal.DialogFormStatus) As System.Windows.Forms.DialogResult
        Try
            dlgStatus = DialogStatus
            Return Me.ShowDialog
        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")
        End Try
    End Function
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            ' The sizes are converted before the settings object is updated. If a size list
            ' has no selection, CInt on its empty text throws, the dialog stays open, and no
            ' field is changed.
            Dim intMapCharSize As Integer = CInt(cboMapCharSize.Text)
            Dim intIDSize As Integer = CInt(cboIDSize.Text)
            With gobjSettings
                .MapFile = txtFilename.Text
                .MapChar = cboMapChar.Text
                .MapCharSize = intMapCharSize
                ' ToArgb packs alpha and RGB into one Integer, which Load turns back into a colour
                ' with Color.FromArgb.
                .MapCharColour = picColour.BackColor.ToArgb
                .MapShowIDs = chkDisplayPlantIDs.Checked
                .MapIDSize = intIDSize
                .MapShowRequiredWorkIDs = chkDisplayRequiredWorkCodes.Checked
                .MapUseSecondaryID = chkUseSecondaryID.Checked
                .ShowTimeframeSummary = chkShowTimeframeSummary.Checked
                ' An empty map character is replaced by a colon before saving, the same default
                ' Load applies, so an empty character is never stored.
                If .MapChar = "" Then .MapChar = ":"
                ' When gblnIsLive is True only the in-memory settings object changes and nothing
                ' is written to the registry.
                If gblnIsLive = False Then
                    ' Only the map file key includes RegisteredUserFilename, so each registered
                    ' user keeps a separate path; for a filename "abc" the key is "MapFile (abc)".
                    ' The other settings share fixed key names.
                    SaveSetting("ArboretumDB", "Settings", "MapFile (" & .RegisteredUserFilename & ")", .MapFile)
                    SaveSetting("ArboretumDB", "Settings", "MapChar", .MapChar)
                    ' Numbers and Booleans are stored as their ToString text, for example 12
                    ' becomes "12" and True becomes "True".
                    SaveSetting("ArboretumDB", "Settings", "MapCharSize", .MapCharSize.ToString)
                    SaveSetting("ArboretumDB", "Settings", "MapCharColour", .MapCharColour.ToString)
                    SaveSetting("ArboretumDB", "Settings", "MapShowIDs", .MapShowIDs.ToString)
                    SaveSetting("ArboretumDB", "Settings", "MapIDSize", .MapIDSize.ToString)
                    SaveSetting("ArboretumDB", "Settings", "MapShowRequiredWorkIDs", .MapShowRequiredWorkIDs.ToString)
                    SaveSetting("ArboretumDB", "Settings", "MapUseSecondaryID", .MapUseSecondaryID.ToString)
                    SaveSetting("ArboretumDB", "Settings", "ShowTimeframeSummary", .ShowTimeframeSummary.ToString)
                End If
            End With
            ' This is reached only if both size conversions and every registry write succeeded.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "OK_Button_Click")
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            ' Cancel leaves gobjSettings as it was, so any edits made in the controls are
            ' discarded.
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "Cancel_Button_Click")
        End Try

    End Sub

    Private Sub dlgUserSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strpath As String
        Dim regMAKey As Microsoft.Win32.RegistryKey = Nothing
        Try
            Me.Icon = My.Resources.arboicon
            With gobjSettings
                ' The settings are reloaded before any control is filled, so every control below
                ' reads from the same refreshed object.
                .GetSettings()
                fraMap.Text = "PT-MapLink Map file ( " & .RegisteredUser & " )"
                txtFilename.Text = .MapFile
                ' Moving the caret to the end keeps the file name visible when the path is longer
                ' than the box.
                txtFilename.SelectionStart = txtFilename.Text.Length()
                If .MapChar = "" Then .MapChar = ":"
                cboMapChar.Text = .MapChar
                cboMapCharSize.Text = .MapCharSize.ToString
                picColour.BackColor = Color.FromArgb(.MapCharColour)
                picColour.Refresh()
                chkDisplayPlantIDs.Checked = .MapShowIDs
                chkUseSecondaryID.Checked = .MapUseSecondaryID
                cboIDSize.Text = .MapIDSize.ToString
                chkDisplayRequiredWorkCodes.Checked = .MapShowRequiredWorkIDs
                chkShowTimeframeSummary.Checked = .ShowTimeframeSummary
            End With
            strpath = ""
            ' The key is opened read-only and is Nothing when it does not exist.
            regMAKey = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\BelleRen\PT-MapLink", False)
            ' There are three outcomes. With no key, both frames are disabled. With a key but no
            ' Path value, only the map file frame is disabled and the global options stay usable.
            ' With a Path whose executable is missing, both frames are disabled.
            If IsNothing(regMAKey) Then
                fraMapOptions.Text = "PT-MapLink Global Options - Only available if PT-Maplink is installed."
                fraMapOptions.Enabled = False
                cboMapChar.SelectedIndex = -1
                fraMap.Text = "PT-MapLink Map file - Only available if PT-Maplink is installed."
                fraMap.Enabled = False
            ElseIf IsNothing(regMAKey.GetValue("Path")) Then
                fraMap.Text = "PT-MapLink Map file - Only available if PT-Maplink is installed."
                fraMap.Enabled = False
            Else

                strpath = regMAKey.GetValue("Path").ToString
                ' The path is joined straight to the executable name, so the stored Path must end
                ' with a separator; "C:\Maps\" gives "C:\Maps\" followed by the executable name.
                If My.Computer.FileSystem.FileExists(strpath & "PT-MapLink.exe") = False Then
                    fraMapOptions.Text = "PT-MapLink Options - Only available if PT-Maplink is installed."
                    fraMapOptions.Enabled = False
                    cboMapChar.SelectedIndex = -1
                    fraMap.Text = "PT-MapLink Map file - Only available if PT-Maplink is installed."
                    fraMap.Enabled = False
                End If
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "dlgUserSettings_Load")
        Finally
            ' The key is closed here whether the checks finished or threw.
            If Not IsNothing(regMAKey) Then regMAKey.Close()
        End Try
    End Sub

    Private Sub cmdSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelect.Click
        Dim strDirectory, strFile As String
        Dim regMAKey As Microsoft.Win32.RegistryKey = Nothing
        Try
            ' This repeats the installation check from Load, so the file picker is refused with a
            ' message when the program is absent.
            regMAKey = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\BelleRen\PT-MapLink", False)
            If IsNothing(regMAKey) Then
                MessageBox.Show("This option is only available if PT-MapLink is installed on your computer." _
                    & vbNewLine & "Please see www.belleren.example", _
                    My.Application.Info.Description, MessageBoxButtons.OK, _
                    MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            ElseIf My.Computer.FileSystem.FileExists(regMAKey.GetValue("Path").ToString & "PT-MapLink.exe") = False Then
                MessageBox.Show("This option is only available if PT-MapLink is installed on your computer." _
                    & vbNewLine & "Please see www.belleren.example", _
                    My.Application.Info.Description, MessageBoxButtons.OK, _
                    MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            With dlgSelectMapFile
                strFile = txtFilename.Text.Trim
                ' An empty box starts the picker in My Documents. Otherwise the path is split, so
                ' "C:\Maps\site.map" opens in "C:\Maps" with "site.map" preselected.
                If strFile = "" Then
                    strDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                Else
                    strDirectory = My.Computer.FileSystem.GetFileInfo(strFile).DirectoryName
                    strFile = My.Computer.FileSystem.GetFileInfo(strFile).Name
                End If
                .InitialDirectory = strDirectory
                .FileName = strFile
                ' A cancelled picker leaves the current file name unchanged.
                If .ShowDialog = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                Else
                    txtFilename.Text = .FileName
                    txtFilename.SelectionStart = txtFilename.Text.Length()
                End If
            End With
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdSelect_Click")
        Finally
            If Not IsNothing(regMAKey) Then regMAKey.Close()
        End Try
    End Sub

    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        ' Only the text box is cleared; gobjSettings.MapFile changes only when OK is pressed.
        txtFilename.Text = ""
    End Sub

    Private Sub cmdSelectColour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectColour.Click
        ' The dialog is seeded with the current colour. If the user cancels, its Color keeps the
        ' seeded value, so copying it back leaves the swatch unchanged.
        ColorDialog1.Color = picColour.BackColor
        ColorDialog1.ShowDialog()
        picColour.BackColor = ColorDialog1.Color
    End Sub

    Private Sub fraDisplayOptions_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fraDisplayOptions.Enter

    End Sub
End Class
