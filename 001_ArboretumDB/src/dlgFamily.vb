''' <summary>
''' A modal dialog for adding, editing or deleting one family record, whose mode and record ID are
''' set by ShowMe before the form loads. The Load handler reads the existing row for edit or delete,
''' fills the name box and classification option, and sets the caption and action button.
''' cmdAction_Click first runs ValidateRecord, which routes deletes to ValidateDelete and checks
''' names with CheckForUniqueID, and only then calls AddRecord, EditRecord or DeleteRecord. Each
''' write opens its own connection and runs inside a transaction together with the timestamp
''' procedure, and the dialog result tells the caller whether the write succeeded.
''' </summary>
Public Class dlgFamily
    ''' <summary>
    ''' Mode chosen by the caller; the Load handler, the action button and validation all branch on
    ''' it.
    ''' </summary>
    Private _dlgStatus As DialogFormStatus
    ''' <summary>
    ''' Key of the record being edited or deleted; AddRecord overwrites it with the newly generated
    ''' key.
    ''' </summary>
    Private _intID As Integer

    ''' <summary>
    ''' Both fields must be stored before ShowDialog, because the Load handler reads them as soon as
    ''' the form opens. If an exception occurs, the local DialogResult still holds its default,
    ''' DialogResult.None.
    ''' </summary>
    Friend Function ShowMe(ByVal DialogStatus As DialogFormStatus, ByVal ID As Integer) As System.Windows.Forms.DialogResult
        Dim DialogResult As System.Windows.Forms.DialogResult
        Try
            _dlgStatus = DialogStatus
            _intID = ID
            DialogResult = Me.ShowDialog()
            Return DialogResult
        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "ShowMe")
            Return DialogResult
        End Try
    End Function
    ''' <summary>
    ''' One connection serves the read, and the Finally block closes it whether or not loading
    ''' succeeds.
    ''' </summary>
    Private Sub dlgFamily_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'PURPOSE: Load form
        Dim objConnection As New System.Data.OleDb.OleDbConnection(gstrConnectionString)
        Try
            Me.Icon = My.Resources.arboicon
            objConnection.Open()
            ' Only edit and delete have an existing row to show, so add starts with blank
            ' controls.
            If Me._dlgStatus = DialogFormStatus.DialogFormDelete Or Me._dlgStatus = DialogFormStatus.DialogFormEdit Then
                'fill in data
                Dim strSQL As String
                strSQL = "SELECT * FROM v_Combo_Family where fa_ID = " & Me._intID.ToString & ""
                Dim objCommand As New System.Data.OleDb.OleDbCommand(strSQL, objConnection)
                Dim rsData As System.Data.OleDb.OleDbDataReader = objCommand.ExecuteReader
                rsData.Read()
                Me.txtName.Text = rsData("fa_Name").ToString
                ' The stored text must match one of these two strings exactly, or neither option
                ' button is checked. AddRecord and EditRecord write back the same two strings.
                Select Case rsData("fa_Classification").ToString
                    Case "Angiosperms (Broadleaved)"
                        Me.optBroadleaved.Checked = True
                    Case "Gymnosperms (Conifers)"
                        Me.optConifers.Checked = True
                End Select


                rsData.Close()
            End If
            ' Delete shows the loaded values but disables the frame, so the user confirms rather
            ' than edits.
            If Me._dlgStatus = DialogFormStatus.DialogFormDelete Then
                'set up for delete
                Me.GroupBox4.Enabled = False
                Me.Text = "Delete a Family"
                Me.cmdAction.Text = "Delete"
                Me.cmdAction.Focus()

            ElseIf Me._dlgStatus = DialogFormStatus.DialogFormAdd Then
                'configure frm for add
                Me.Text = "Add a Family"
                Me.cmdAction.Text = "Save"
                Me.txtName.Focus()
            ElseIf Me._dlgStatus = DialogFormStatus.DialogFormEdit Then
                'configure frm for edit
                Me.Text = "Edit a Family"
                Me.cmdAction.Text = "Save"
                Me.txtName.Focus()

            End If

            ' This runs after the fields are filled. ValidateRecord and EditRecord later read each
            ' control's Tag as the value to compare against.
            FillTagsInFrame(Me.GroupBox4)
        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "ShowMe")
        Finally
            If objConnection.State <> ConnectionState.Closed Then
                objConnection.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Setting DialogResult before Close is what the caller's ShowMe receives as Cancel.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Try
            'quit without action

            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()

        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "cmdCancel_Click")
        End Try
    End Sub
    ''' <summary>
    ''' A validation failure leaves the dialog open so the user can correct it or cancel. A failed
    ''' write still closes it, with Cancel.
    ''' </summary>
    Private Sub cmdAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAction.Click
        Dim blnOK As Boolean
        Try
            ' All three modes follow the same pattern: validate, then perform the matching write.
            Select Case Me._dlgStatus
                Case DialogFormStatus.DialogFormAdd
                    blnOK = Me.ValidateRecord()
                    If blnOK Then
                        blnOK = Me.AddRecord()
                    Else
                        Exit Sub
                    End If
                Case DialogFormStatus.DialogFormDelete
                    blnOK = Me.ValidateRecord()
                    If blnOK Then
                        blnOK = Me.DeleteRecord()
                    Else
                        Exit Sub
                    End If
                Case DialogFormStatus.DialogFormEdit
                    blnOK = Me.ValidateRecord()
                    If blnOK Then
                        blnOK = Me.EditRecord()
                    Else
                        Exit Sub
                    End If
            End Select


            ' OK is returned only when the write itself reported success.
            If blnOK Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            End If

            Me.Close()

        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "cmdAction_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Returns False after showing a message and moving focus to the control at fault. A False
    ''' result keeps cmdAction_Click from writing anything.
    ''' </summary>
    Private Function ValidateRecord() As Boolean
        Try
            'remove all leading/trailing white space
            TrimTextBoxesInFrame(Me.GroupBox4)
            ' Deletes skip the name checks entirely, because the name cannot be changed in delete
            ' mode.
            If Me._dlgStatus = DialogFormStatus.DialogFormDelete Then
                Return Me.ValidateDelete()
            Else

                'name must be present
                If Me.txtName.Text.Length = 0 Then
                    MessageBox.Show("You must enter a Family Name.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Me.txtName.Focus()
                    My.Application.DoEvents()
                    Return False
                End If
                'name must be unique, only warn of a clash on edit if the user is changing the name
                Dim blnCheckName As Boolean = True
                ' The edit check compares against the Tag value loaded with the record. If the
                ' name is unchanged, the existing row would count itself: CheckForUniqueID would
                ' return 1 and falsely report a clash.
                If Me._dlgStatus = DialogFormStatus.DialogFormEdit AndAlso Me.txtName.Text = Me.txtName.Tag.ToString Then
                    blnCheckName = False
                End If
                ' Any nonzero count blocks the save, including the -1 that CheckForUniqueID
                ' returns when its query fails. In that case the user sees the "already in use"
                ' message.
                If blnCheckName AndAlso Me.CheckForUniqueID(Me.txtName.Text) <> 0 Then
                    MessageBox.Show("The Family Name is already in use.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Me.txtName.Focus()
                    My.Application.DoEvents()
                    Return False
                End If

            End If
            Return True
        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "ValidateRecord")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Asks for confirmation before any database work. Answering No returns False, which
    ''' cmdAction_Click treats like a failed validation, so the dialog stays open.
    ''' </summary>
    Private Function ValidateDelete() As Boolean
        'see if ok to delete
        Dim objConnection As New System.Data.OleDb.OleDbConnection(gstrConnectionString)
        'do we have genera - if so, cannot delete
        Try
            If MessageBox.Show("Are you sure you want to delete this Family?", My.Application.Info.Description, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                Dim intCount As Integer
                Dim strSQL As String
                ' Counts genera that point at this family through ge_FamilyID. A family that still
                ' has genera cannot be deleted here.
                strSQL = "Select count(*) as cnt from v_Combo_Genera where ge_FamilyID = " & Me._intID.ToString & " "
                objConnection.Open()
                Dim objCommand As New System.Data.OleDb.OleDbCommand(strSQL, objConnection)
                Dim rsData As System.Data.OleDb.OleDbDataReader = objCommand.ExecuteReader
                rsData.Read()
                intCount = CInt(rsData("cnt"))
                rsData.Close()
                If intCount > 0 Then
                    MessageBox.Show("This Family has Genera. Please move or delete these genera before deleting this Family. ", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Me.cmdCancel.Focus()
                    My.Application.DoEvents()
                    Return False
                End If

                Return True

            Else
                Return False
            End If
        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "ValidateDelete")
            Return False
        Finally
            If objConnection.State <> ConnectionState.Closed Then
                objConnection.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' Returns the number of families with exactly this name: 0 means the name is free. It returns
    ''' -1 if the query throws.
    ''' </summary>
    Private Function CheckForUniqueID(ByVal FamilyName As String) As Integer
        Dim objConnection As New System.Data.OleDb.OleDbConnection(gstrConnectionString)
        Try
            Dim intCount As Integer
            Dim strSQL As String
            ' The name goes in as a parameter rather than being joined into the text. OleDb binds
            ' "?" markers by position, so the parameter name is not used for matching.
            strSQL = "Select count(*) as cnt from v_Combo_Family where fa_Name = ? "
            objConnection.Open()
            Dim objCommand As New System.Data.OleDb.OleDbCommand(strSQL, objConnection)
            objCommand.Parameters.AddWithValue("@fa_Name", FamilyName)
            Dim rsData As System.Data.OleDb.OleDbDataReader = objCommand.ExecuteReader
            rsData.Read()
            intCount = CInt(rsData("cnt"))
            rsData.Close()
            Return intCount
        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "CheckForUniqueID")
            Return -1
        Finally
            If objConnection.State <> ConnectionState.Closed Then
                objConnection.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Builds the command first, then opens the connection and transaction. Setup failures return
    ''' before the second Try, so that block always has an open transaction to use.
    ''' </summary>
    Private Function AddRecord() As Boolean
        Dim objConnection As New System.Data.OleDb.OleDbConnection(gstrConnectionString)
        Dim objTransaction As System.Data.OleDb.OleDbTransaction
        Dim strSQL As String
        Dim classification As String = ""
        Try
            ' If neither option is checked, the classification is saved as an empty string.
            If Me.optBroadleaved.Checked Then
                classification = "Angiosperms (Broadleaved)"
            ElseIf Me.optConifers.Checked Then
                classification = "Gymnosperms (Conifers)"
            End If
            Dim sb As New System.Text.StringBuilder
            sb.Append("INSERT INTO v_Combo_Family ( fa_Name," & _
                      " fa_Classification")
            sb.Append(") VALUES (")
            sb.Append("?, ")
            sb.Append("? ")
            sb.Append(")")
            strSQL = sb.ToString
            objConnection.Open()
            objTransaction = objConnection.BeginTransaction

        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "AddRecord")
            If objConnection.State <> ConnectionState.Closed Then
                objConnection.Close()
            End If
            ' The global new-record key is reset on every failure path, so a caller never sees a
            ' stale key after a failed add.
            gintNewID = 0
            Return False
        End Try
        Try
            Dim objCommand As New System.Data.OleDb.OleDbCommand(strSQL, objConnection, objTransaction)
            objCommand.Parameters.AddWithValue("@fa_Name", Me.txtName.Text)
            objCommand.Parameters.AddWithValue("@fa_Classification", classification)
            ' The two parameters must be added in the same order as the two "?" markers in the
            ' INSERT.
            objCommand.ExecuteNonQuery()

            'get the ID for this record
            objCommand = New System.Data.OleDb.OleDbCommand("SELECT @@IDENTITY", objConnection, objTransaction)
            Dim rs As System.Data.OleDb.OleDbDataReader = objCommand.ExecuteReader
            rs.Read()
            Me._intID = CInt(rs.Item(0))
            rs.Close()

            'update diary timestamp
            strSQL = "exec v_Update_Timestamp"
            objCommand = New System.Data.OleDb.OleDbCommand(strSQL, objConnection, objTransaction)
            objCommand.ExecuteNonQuery()


            'successful addition of record
            objTransaction.Commit()
            ' Published only after the commit, so the caller gets a key for a row that is actually
            ' saved.
            gintNewID = Me._intID
            Return True
        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "AddRecord")
            objTransaction.Rollback()
            gintNewID = 0
            Return False
        Finally
            If objConnection.State <> ConnectionState.Closed Then
                objConnection.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' Updates only the columns whose displayed value differs from the Tag loaded with the record.
    ''' A save with no changes commits an empty transaction and still returns True.
    ''' </summary>
    Private Function EditRecord() As Boolean
        'Purpose: edit an existing record
        Dim objConnection As New System.Data.OleDb.OleDbConnection(gstrConnectionString)
        Dim objTransaction As System.Data.OleDb.OleDbTransaction
        Dim strSQL As String
        Dim lstValues As New List(Of String)
        Try
            Dim sb As New System.Text.StringBuilder
            Dim intPart As Integer
            Dim classification As String = ""
            sb.Append("UPDATE v_Combo_Family SET ")
            ' Length of the bare "UPDATE … SET " prefix. Comparing against it later shows whether
            ' any column was added.
            intPart = sb.ToString.Length

            With Me.txtName
                ' Each changed column adds "col = ?, " and pushes its value onto lstValues. The
                ' list order therefore matches the placeholder order.
                If .Text <> .Tag.ToString Then
                    sb.Append("fa_Name = ?, ")
                    lstValues.Add(.Text)
                End If
            End With
            ' Both option Tags are compared, so switching from one classification to the other is
            ' detected whichever button changed.
            If Me.optBroadleaved.Checked <> CBool(Me.optBroadleaved.Tag) Or Me.optConifers.Checked <> CBool(Me.optConifers.Tag) Then
                'saved value and the displayed value differ
                If Me.optBroadleaved.Checked Then
                    classification = "Angiosperms (Broadleaved)"
                ElseIf Me.optConifers.Checked Then
                    classification = "Gymnosperms (Conifers)"
                End If
                sb.Append("fa_Classification = ?, ")
                lstValues.Add(classification)

            End If


            strSQL = sb.ToString
            ' Example: only the name changed, so the text ends "fa_Name = ?, ". Cutting two
            ' characters removes the trailing ", ", and the WHERE clause for _intID, say 7, gives
            ' "UPDATE v_Combo_Family SET fa_Name = ? WHERE fa_ID = 7".
            If strSQL.Length = intPart Then
                strSQL = ""
            Else
                strSQL = strSQL.Substring(0, strSQL.Length - 2)
                strSQL = strSQL & " WHERE fa_ID = " & Me._intID.ToString
            End If
            objConnection.Open()
            objTransaction = objConnection.BeginTransaction
        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "EditRecord")
            If objConnection.State <> ConnectionState.Closed Then
                objConnection.Close()
            End If
            Return False
        End Try
        Try
            ' An empty statement means nothing changed, so neither the update nor the timestamp
            ' runs.
            If strSQL.Length > 0 Then
                Dim objCommand As New System.Data.OleDb.OleDbCommand(strSQL, objConnection, objTransaction)
                For Each strValue As String In lstValues
                    ' Values are bound positionally in list order, which is why every parameter
                    ' can share the name "?".
                    objCommand.Parameters.AddWithValue("?", strValue)
                Next
                objCommand.ExecuteNonQuery()

                'update diary timestamp
                strSQL = "exec v_Update_Timestamp"
                objCommand = New System.Data.OleDb.OleDbCommand(strSQL, objConnection, objTransaction)
                objCommand.ExecuteNonQuery()
            End If


            objTransaction.Commit()
            Return True
        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "EditRecord")
            objTransaction.Rollback()
            Return False
        Finally
            If objConnection.State <> ConnectionState.Closed Then
                objConnection.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Uses the same two-stage pattern as AddRecord: the connection and transaction are opened
    ''' first, then the delete and the timestamp run in one transaction.
    ''' </summary>
    Private Function DeleteRecord() As Boolean

        Dim objConnection As New System.Data.OleDb.OleDbConnection(gstrConnectionString)
        Dim objTransaction As System.Data.OleDb.OleDbTransaction

        Try

            objConnection.Open()
            objTransaction = objConnection.BeginTransaction

        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "DeleteRecord")
            If objConnection.State <> ConnectionState.Closed Then
                objConnection.Close()
            End If
            Return False
        End Try

        Try
            Dim strSQL As String
            strSQL = "delete from v_Combo_Family where fa_ID = " & Me._intID.ToString
            Dim objCommand As New System.Data.OleDb.OleDbCommand(strSQL, objConnection, objTransaction)
            ' The affected-row count is not checked, so a delete that matches no row still commits
            ' and returns True.
            Dim iRet As Integer = objCommand.ExecuteNonQuery()


            'update diary timestamp
            strSQL = "exec v_Update_Timestamp"
            objCommand = New System.Data.OleDb.OleDbCommand(strSQL, objConnection, objTransaction)
            objCommand.ExecuteNonQuery()

            ' The commit happens only after both the delete and the timestamp call succeed. Any
            ' exception rolls back both.
            objTransaction.Commit()
            Return True
        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "DeleteRecord")
            objTransaction.Rollback()
            Return False
        Finally
            If objConnection.State <> ConnectionState.Closed Then
                objConnection.Close()
            End If
        End Try
    End Function
End Class
