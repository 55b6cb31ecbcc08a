Public Class dlgPicture

    'Form Variables
    Private _dlgStatus As DialogFormStatus  'Holds state of dialog - Delete, Add or Modify

    ''' <summary>
    ''' The caller must set gstrPictureCaption, gstrPictureFile and gblnPicturePrimary before
    ''' calling and reads them back after OK. If an exception is caught, the return value is never
    ''' assigned and the caller gets DialogResult.None.
    ''' </summary>
    Friend Function ShowMe(ByVal DialogStatus As DialogFormStatus) As DialogResult
        Try
            'Store the pass variables
            _dlgStatus = DialogStatus

            'Show the form modally and store the result for further processing
            ShowMe = Me.ShowDialog()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")
        End Try
    End Function

    Private Sub dlgPicture_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Icon = My.Resources.arboicon()

            'Show the current caption and file name
            txtCaption.Text = gstrPictureCaption
            txtName.Text = gstrPictureFile

            'Check if this picture is a primary picture
            chkPrimary.Checked = gblnPicturePrimary

            ' The Delete branch disables the whole picture group, so the caption, file and primary
            ' flag stay exactly as loaded from the globals and are written back unchanged.
            If _dlgStatus = DialogFormStatus.DialogFormDelete Then
                'Delete an existing picture
                GroupBox4.Enabled = False
                Me.Text = "Delete a Picture"
                cmdAction.Text = "Delete"
                cmdAction.Focus()
            ElseIf _dlgStatus = DialogFormStatus.DialogFormAdd Then
                'Add a new picture
                Me.Text = "Add a Picture"
                cmdAction.Text = "Save"
                txtCaption.Focus()
            ElseIf _dlgStatus = 0 Then
                'Editing a existing picture
                Me.Text = "Edit a Picture"
                cmdAction.Text = "Save"
                txtCaption.Focus()
            End If

            'fill TAGs in form with resource string (translation)
            FillTagsInFrame(GroupBox4)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        'Set the return value to Cancel
        Try
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdCancel_Click")
        End Try
    End Sub

    Private Sub cmdAction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAction.Click
        Dim blnRetVal As Boolean

        Try
            'Perform the requested action Add/Edit/Delete
            Select Case _dlgStatus
                ' A failed validation exits without setting DialogResult or closing, so the dialog
                ' stays open for correction.
                Case DialogFormStatus.DialogFormAdd : blnRetVal = ValidateRecord() : If blnRetVal = True Then blnRetVal = AddRecord() Else Exit Sub
                Case DialogFormStatus.DialogFormDelete : blnRetVal = ValidateRecord() : If blnRetVal = True Then blnRetVal = DeleteRecord() Else Exit Sub
                Case DialogFormStatus.DialogFormEdit : blnRetVal = ValidateRecord() : If blnRetVal = True Then blnRetVal = EditRecord() Else Exit Sub
            End Select

            'Set the return value
            If blnRetVal = True Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            End If

            'Exit the form
            Me.Close()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdAction_Click")
        End Try
    End Sub

    ''' <summary>
    ''' This runs before AddRecord, EditRecord and DeleteRecord copy the text boxes, so any change
    ''' it makes to them reaches the globals.
    ''' </summary>
    Private Function ValidateRecord() As Boolean
        'Check that the record is valid
        Try
            'validate txtbox input to trim them
            TrimTextBoxesInFrame(GroupBox4)

            'No validation rules so return success
            ValidateRecord = True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "ValidateRecord")
            ValidateRecord = False
        End Try

    End Function

    ''' <summary>
    ''' Add, Edit and Delete all copy the same three values, and only the returned DialogResult
    ''' tells the caller which action was confirmed.
    ''' </summary>
    Private Function AddRecord() As Boolean
        'Add the current record
        Try
            'Set the global variables
            gstrPictureCaption = txtCaption.Text
            gstrPictureFile = txtName.Text
            gblnPicturePrimary = chkPrimary.Checked

            'Return true to indicate success
            AddRecord = True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "AddRecord")
            AddRecord = False
        End Try
    End Function

    Private Function EditRecord() As Boolean
        'Save the current record
        Try
            'Set the global variables
            gstrPictureCaption = txtCaption.Text
            gstrPictureFile = txtName.Text
            gblnPicturePrimary = chkPrimary.Checked

            'Return true to indicate success
            EditRecord = True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
            EditRecord = False
        End Try
    End Function

    Private Function DeleteRecord() As Boolean
        Try
            'Set the global variables
            gstrPictureCaption = txtCaption.Text
            gstrPictureFile = txtName.Text
            gblnPicturePrimary = chkPrimary.Checked

            'Return true to indicate success
            DeleteRecord = True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "DeleteRecord")
            DeleteRecord = False
        End Try
    End Function

    Private Sub cmdSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelect.Click
        'Need to use the file dialog to select the picture file
        Dim strDirectory As String
        Try
            'set current file
            strDirectory = txtName.Text.Trim

            'reference to file dialog
            With OpenFileDialog
                'if no file set, look to default picture folder in settings
                If strDirectory = "" Then
                    .InitialDirectory = gobjSettings.DefaultPictureFolder
                    .FileName = ""
                Else
                    ' GetFileInfo does not require the file to exist, so a stale path still opens
                    ' in its old folder. A malformed path throws, and the picker is not shown.
                    .InitialDirectory = My.Computer.FileSystem.GetFileInfo(strDirectory).DirectoryName
                    .FileName = My.Computer.FileSystem.GetFileInfo(strDirectory).Name
                End If

                'Test if file selected
                If .ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub

                'set file
                txtName.Text = ((.FileName))
            End With

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdSelect_Click")
        End Try
    End Sub

End Class
