''' <summary>
''' Modal dialog for editing the program's settings, held in the shared gobjSettings object,
''' including PocketGIS coordinates and schema, measurement decimal places and plant-number display.
''' On Load it fills the controls from gobjSettings and then calls FillTagsInFrame on each frame. OK
''' runs ValidateRecord and then EditRecord, and closes only if both succeed. EditRecord saves only
''' when ChangedTagsInFrame reports a change in one of the four frames. FormClosing asks before
''' discarding changes on Cancel, and also closes the dlgUKGrid window that the Show Grid button
''' opens as a modeless owned window.
''' </summary>
Public Class dlgSettings

    Dim dlgStatus As DialogFormStatus

    ''' <summary>
    ''' Stores the status and shows the form modally; if an exception is reported, the function
    ''' falls through and returns the default DialogResult.None.
    ''' </summary>
    Friend Function ShowMe(ByVal DialogStatus As DialogFormStatus) As System.Windows.Forms.DialogResult
        Try
            dlgStatus = DialogStatus
            Dim ans As DialogResult
            ans = Me.ShowDialog
            Return ans
        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")
        End Try
    End Function

    ''' <summary>
    ''' Res stays False when validation fails, so EditRecord is skipped and the dialog stays open
    ''' with focus on the faulty box.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            Dim Res As Boolean
            If ValidateRecord() Then Res = EditRecord()
            If Res Then
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "OK_Button_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Returns False after showing a message and focusing the offending textbox at the first
    ''' problem it finds. Returns True when every check passes or a field is empty.
    ''' </summary>
    Private Function ValidateRecord() As Boolean
        Try

            ' Trimming comes first, so leading or trailing spaces never fail the checks below.
            TrimTextBoxesInFrame(fraRegisteredOptions)
            TrimTextBoxesInFrame(fraPocketGIS)

            ' remove any unforeseen spaces between entries (helps us find empty bits to remove)
            txtPGISCoordinates.Text = txtPGISCoordinates.Text.Replace(" ", "")
            ' An empty coordinate box is accepted without further checks.
            If txtPGISCoordinates.Text.Length > 0 Then

                'split data around the commas
                Dim CornerData() As String
                ' "100,200,300," splits into four parts with an empty last part. That passes the
                ' count check but fails IsNumeric, while "1,2,,3,4" gives five parts and fails the
                ' count.
                CornerData = txtPGISCoordinates.Text.Split(",")

                'are there four parts?
                If CornerData.Length <> 4 Then
                    MessageBox.Show("There must be four whole numbers separated by commas.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    txtPGISCoordinates.Focus()
                    My.Application.DoEvents()
                    Return False
                End If

                ' The order is bottom-left easting and northing, then top-right easting and
                ' northing.
                If IsNumeric(CornerData(0)) And IsNumeric(CornerData(1)) And IsNumeric(CornerData(2)) And IsNumeric(CornerData(3)) Then
                    'are the coordinates are within the UK grid 
                    Dim clsOSGB As New clsOSGB
                    ' A corner counts as outside the grid when GridRef_OS comes back empty after
                    ' loading that pair.
                    clsOSGB.loadEastingsAndNorthings(CornerData(0), CornerData(1))
                    If clsOSGB.GridRef_OS = "" Then
                        MessageBox.Show("The first two coordinates (Bottom Left)" & vbNewLine & CornerData(0) & "," & CornerData(1) & " fall outside the UK Grid", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        txtPGISCoordinates.Focus()
                        My.Application.DoEvents()
                        Return False
                    Else
                        ' The same clsOSGB instance is reloaded with the top-right pair, so
                        ' GridRef_OS now reflects only the second corner.
                        clsOSGB.loadEastingsAndNorthings(CornerData(2), CornerData(3))
                        If clsOSGB.GridRef_OS = "" Then
                            MessageBox.Show("The last two coordinates (Top Right)" & vbNewLine & CornerData(2) & "," & CornerData(3) & " fall outside the UK Grid", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            txtPGISCoordinates.Focus()
                            My.Application.DoEvents()
                            Return False
                        End If
                    End If
                Else
                    MessageBox.Show("There must be four whole numbers separated by commas.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    txtPGISCoordinates.Focus()
                    My.Application.DoEvents()
                    Return False
                End If

            End If

            If txtPGISSchema.Text.Length > 0 Then
                'check that it contains only alphanumeric, hyphen, underscore and space chars
                Dim str = "abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789-_ "
                ' Checks each character against the allowed set one at a time. For "my schema!"
                ' the loop stops at "!".
                For i As Integer = 0 To txtPGISSchema.Text.Length - 1
                    If Not str.Contains(txtPGISSchema.Text.Substring(i, 1)) Then
                        MessageBox.Show("The Schema must only contain numbers, letters, hyphen, underscore and space.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        txtPGISSchema.Focus()
                        My.Application.DoEvents()
                        Return False
                    End If
                Next
            End If

            Return True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "ValidateRecord")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies the control values into gobjSettings, saves them and reloads them. Returns True also
    ''' when nothing changed, so OK still closes the dialog.
    ''' </summary>
    Private Function EditRecord() As Boolean
        Try

            ' If none of the four frames reports a change, nothing is written.
            If Not ChangedTagsInFrame(fraRegisteredOptions) And Not ChangedTagsInFrame(fraMeasurementPrecision) And Not ChangedTagsInFrame(fraPocketGIS) And Not ChangedTagsInFrame(fraDisplayOptions) Then
                Return True
            End If

            With gobjSettings

                ' The report tag line is kept only for a registered level above zero; otherwise it
                ' is cleared.
                If .RegisteredLevel > 0 Then .ReportTagLine = txtReportTagLine.Text Else .ReportTagLine = ""

                .HeightDecimalPlaces = cboHeight.Text
                .CrownDecimalPlaces = cboCrown.Text
                .GirthDecimalPlaces = cboGirth.Text
                .DiameterDecimalPlaces = cboDiameter.Text

                .ShowPlantNumberWithleadingZeroes = chkShowPlantNumberWithleadingZeroes.Checked

                ' Always set to True, whatever was stored before.
                .GPSForPTMapper = True

                .PocketGISSchema = txtPGISSchema.Text
                .PocketGISCoordinates = txtPGISCoordinates.Text

                .DefaultPictureFolder = txtDefaultPictureFolder.Text

                .ShowPlantNumberWithleadingZeroes = chkShowPlantNumberWithleadingZeroes.Checked
                ' If no length option is checked, PlantNumberDigits keeps its previous value.
                If optPlantNumberLength3.Checked Then
                    .PlantNumberDigits = 3
                ElseIf optPlantNumberLength4.Checked Then
                    .PlantNumberDigits = 4
                ElseIf optPlantNumberLength5.Checked Then
                    .PlantNumberDigits = 5
                End If

                ' An empty MapChar is given ":" before saving.
                If .MapChar = "" Then .MapChar = ":"

                ' GetSettings runs after SaveSettings, so gobjSettings holds the values as
                ' reloaded after the save.
                .SaveSettings()
                My.Application.DoEvents()

                .GetSettings()

                ' The database status is only raised to OKRegistered here, never lowered.
                If .RegisteredLevel > 0 Then
                    gobjSettings.DatabaseStatus = DBStatus.OKRegistered
                End If

                My.Application.DoEvents()

            End With

            Return True

        Catch ex As Exception

            ProcessError(ex, Me.Name, "EditRecord")
            Return False

        End Try
    End Function

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "Cancel_Button_Click")
        End Try
    End Sub

    Private Sub dlgSettings_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' The discard prompt appears only when DialogResult is Cancel, which a modal form also
            ' gets when closed by its close box. Only fraRegisteredOptions is checked for changes.
            If Me.DialogResult = Windows.Forms.DialogResult.Cancel Then
                If ChangedTagsInFrame(fraRegisteredOptions) Then
                    If MessageBox.Show("Properties have been changed! Are you sure you want to discard the changes?", My.Application.Info.Description, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Cancel Then
                        ' Setting e.Cancel keeps the dialog open with its edits intact.
                        e.Cancel = True
                    End If
                End If
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "dlgSettings_FormClosing")
        End Try
        ' This block is separate, so the grid window is closed whenever the close goes ahead, even
        ' if the prompt block failed. Any error here is ignored.
        Try
            If Not e.Cancel Then dlgUKGrid.Close()
        Catch e2 As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Settings are fetched fresh before the controls are filled, so the dialog shows the current
    ''' values.
    ''' </summary>
    Private Sub dlgSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Icon = My.Resources.arboicon

            With gobjSettings
                .GetSettings()

                txtReportTagLine.Text = .ReportTagLine
                txtDefaultPictureFolder.Text = .DefaultPictureFolder
                cboHeight.Text = .HeightDecimalPlaces.ToString
                cboCrown.Text = .CrownDecimalPlaces.ToString
                cboGirth.Text = .GirthDecimalPlaces.ToString
                cboDiameter.Text = .DiameterDecimalPlaces.ToString

                chkShowPlantNumberWithleadingZeroes.Checked = .ShowPlantNumberWithleadingZeroes
                ' A PlantNumberDigits value other than 3, 4 or 5 leaves no length option checked.
                Select Case .PlantNumberDigits
                    Case 3 : optPlantNumberLength3.Checked = True
                    Case 4 : optPlantNumberLength4.Checked = True
                    Case 5 : optPlantNumberLength5.Checked = True
                End Select

                ' This mirrors the checkbox handler: without leading zeroes the length options are
                ' disabled and 5 is selected.
                If .ShowPlantNumberWithleadingZeroes = False Then
                    optPlantNumberLength3.Enabled = False
                    optPlantNumberLength4.Enabled = False
                    optPlantNumberLength5.Enabled = False
                    optPlantNumberLength5.Checked = True
                End If

                If .RegisteredLevel > 0 Then
                    fraRegisteredOptions.Enabled = True
                Else
                    fraRegisteredOptions.Enabled = False
                End If

                txtPGISSchema.Text = .PocketGISSchema
                txtPGISCoordinates.Text = .PocketGISCoordinates


            End With

            ' Runs only after every control has been filled. EditRecord and FormClosing later call
            ' ChangedTagsInFrame on these same frames.
            FillTagsInFrame(fraRegisteredOptions)
            FillTagsInFrame(fraMeasurementPrecision)
            FillTagsInFrame(fraPocketGIS)
            FillTagsInFrame(fraDisplayOptions)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "dlgSettings_Load")
        End Try
    End Sub

    Private Sub cmdFolderSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFolderSelect.Click
        Try
            With FBDPictures
                ' The browser opens at the current folder, and cancelling leaves the textbox
                ' unchanged.
                .SelectedPath = txtDefaultPictureFolder.Text
                If .ShowDialog(Me) <> Windows.Forms.DialogResult.Cancel Then
                    txtDefaultPictureFolder.Text = .SelectedPath
                End If
            End With

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdFolderSelect_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the length options in step with the leading-zeroes checkbox. Unchecking it forces 5
    ''' digits, which EditRecord then saves.
    ''' </summary>
    Private Sub chkShowPlantNumberWithleadingZeroes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowPlantNumberWithleadingZeroes.CheckedChanged
        If chkShowPlantNumberWithleadingZeroes.Checked Then
            optPlantNumberLength3.Enabled = True
            optPlantNumberLength4.Enabled = True
            optPlantNumberLength5.Enabled = True
        Else
            optPlantNumberLength3.Enabled = False
            optPlantNumberLength4.Enabled = False
            optPlantNumberLength5.Enabled = False
            optPlantNumberLength5.Checked = True
        End If
    End Sub

    Private Sub cmdShowGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdShowGrid.Click
        Try
            ' The grid is shown as a modeless window owned by this dialog and is closed in
            ' FormClosing. Errors from showing it are ignored.
            dlgUKGrid.Show(Me)
        Catch e2 As Exception

        End Try
    End Sub
End Class
