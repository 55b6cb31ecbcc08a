''' <summary>
''' Shows and saves the registered arboretum name and key, then updates the main window's status bar
''' when the stored key gives a registration level above zero. ShowMe opens the dialog modally. Load
''' fills the text boxes from the global settings and records the frame's state. OK first validates
''' the key against the name, then saves only if the frame has changed. Closing with a Cancel result
''' asks before discarding edits.
''' </summary>
Public Class dlgSettingsReg
    Private dlgStatus As DialogFormStatus

    Friend Function ShowMe(ByVal DialogStatus As DialogFormStatus) As DialogResult
        Try
            dlgStatus = DialogStatus
            ShowMe = Me.ShowDialog()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")
        End Try
    End Function

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim bOK As Boolean
        Try
            ' If validation fails, bOK keeps its default of False, so the dialog stays open; a
            ' failed save also leaves it open.
            If ValidateRecord() Then
                bOK = EditRecord()
            End If
            If bOK Then
                DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "OK_Button_Click")
        End Try
    End Sub

    Private Function ValidateRecord() As Boolean
        '   returns True if record is valid
        '           False if not
        Dim nLevel As Long
        Dim nMaintLevel As Integer
        Try
            TrimTextBoxesInFrame(fraRegistrationDetails)
            ' Only a KeyWrong result rejects the entry; any other result from ValidateKey lets the
            ' record pass, and the two level values it is given are not used afterwards.
            If gobjSettings.ValidateKey(txtRegisteredKey.Text, txtArboretumName.Text, nLevel, nMaintLevel) = XRegisterReult.KeyWrong Then
                MessageBox.Show("The Registered Key is incorrect for this Arboretum Name.", My.Application.Info.ProductName & ": Registration Details", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                txtRegisteredKey.Focus()
                Return False
            End If
            Return True
        Catch ex As Exception
            ProcessError(ex, Me.Name, "ValidateRecord")
            Return False
        End Try
    End Function

    Private Function EditRecord() As Boolean
        '   returns True if the edit has been successful
        '           False if not
        Dim objSettings As clsSettings
        Try
            'if no changes to data have been made, return now
            If Not ChangedTagsInFrame(fraRegistrationDetails) Then
                Return True
            End If
            objSettings = gobjSettings
            With objSettings
                .RegisteredUser = txtArboretumName.Text
                .RegisteredKey = txtRegisteredKey.Text
                .SaveRegistrationSettings()
                My.Application.DoEvents()
                ' Settings are reloaded after saving so that RegisteredLevel reflects the key just
                ' stored; a level of zero or below leaves the main window unchanged but still
                ' returns True.
                .GetSettings()
                If .RegisteredLevel > 0 Then
                    .DatabaseStatus = DBStatus.OKRegistered
                    mdiMain.tsslName.Text = .RegisteredUser
                    mdiMain.tsslStatus.Text = ""
                    mdiMain.tsslStatus.Visible = False
                    mdiMain.mnuRemoveBlock.Enabled = True
                End If
                My.Application.DoEvents()
            End With
            objSettings = Nothing
            Return True
        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
            Return False
        End Try
    End Function

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "Cancel_Button_Click")
        End Try
    End Sub

    Private Sub dlgSettingsReg_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' Only a close with a Cancel result asks about unsaved edits; an OK close after a save
            ' passes straight through. Answering Cancel to the prompt sets e.Cancel, which keeps
            ' the dialog open with the edits intact.
            If DialogResult = DialogResult.Cancel Then
                If ChangedTagsInFrame(fraRegistrationDetails) Then
                    If MessageBox.Show("Properties have been changed! Are you sure you want to discard the changes?", My.Application.Info.Description, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Cancel Then
                        e.Cancel = True
                    End If
                End If
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "dlgSettingsReg_FormClosing")
        End Try
    End Sub

    Private Sub dlgSettingsReg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Icon = My.Resources.arboicon
            With gobjSettings
                .GetSettings()
                txtArboretumName.Text = .RegisteredUser
                txtRegisteredKey.Text = .RegisteredKey
            End With
            ' Runs after the boxes are filled, so the frame's later change checks are made against
            ' the values loaded here.
            FillTagsInFrame(fraRegistrationDetails)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "dlgSettingsReg_Load")
        End Try
    End Sub

End Class
