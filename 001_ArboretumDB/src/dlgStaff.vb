' Adds, edits or deletes one staff row through OLE DB, in a modal dialog whose mode and row ID are
' set by ShowMe. Load reads the existing row for Edit and Delete and sets the captions.
' cmdAction_Click runs ValidateRecord, then AddRecord, EditRecord or DeleteRecord, and returns OK
' only when that write succeeds. Each write opens its own connection and transaction, runs its
' statement plus the v_Update_Timestamp procedure, and then commits, or rolls back on error.
' Validation and EditRecord compare each text box's Text with its Tag, so the Tag must hold the
' value shown when the dialog opened.
Imports System.Data.OleDb
Imports System.Text

Public Class dlgStaff

    ''' <summary>
    ''' Mode chosen by ShowMe; Load, cmdAction_Click and ValidateRecord all branch on it.
    ''' </summary>
    Private _dlgStatus As DialogFormStatus
    ''' <summary>
    ''' Key of the staff row for Edit and Delete; in Add mode AddRecord overwrites it with the new
    ''' identity value.
    ''' </summary>
    Private _intID As Integer

    ''' <summary>
    ''' Both fields are set before ShowDialog because the Load handler runs inside ShowDialog and
    ''' reads them. If an exception is caught, the function ends without a Return, so the caller
    ''' gets DialogResult.None.
    ''' </summary>
    Friend Function ShowMe(ByVal DialogStatus As DialogFormStatus, ByVal ID As Integer) As DialogResult
        Try
            _dlgStatus = DialogStatus
            _intID = ID
            Return Me.ShowDialog()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")
        End Try
    End Function

    Private Sub dlgStaff_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Dim cnLoad As New OleDbConnection(gstrConnectionString)
        Dim rs As OleDbDataReader
        Dim da As OleDbCommand
        Dim strSQL As String

        Try
            Me.Icon = My.Resources.arboicon
            cnLoad.Open()

            'Load values from database
            If _dlgStatus = DialogFormStatus.DialogFormDelete Or _dlgStatus = DialogFormStatus.DialogFormEdit Then
                ' _intID is an Integer, so the concatenated text holds only digits.
                strSQL = "SELECT * FROM v_List_Staff where st_ID = " & _intID.ToString
                da = New OleDbCommand(strSQL, cnLoad)
                rs = da.ExecuteReader()
                ' The result of Read is not checked; if no row has this ID, reading the columns
                ' throws and the Catch below handles it.
                rs.Read()
                txtName.Text = rs("st_Name").ToString
                txtDescription.Text = rs("st_Description").ToString
                rs.Close()
            End If

            'Field Initialisation on screen
            If _dlgStatus = DialogFormStatus.DialogFormDelete Then
                ' Disabling the group makes the fields read-only, so a delete shows the record
                ' without letting it be changed.
                GroupBox4.Enabled = False
                Me.Text = "Delete Staff"
                cmdAction.Text = "Delete"
                cmdAction.Focus()
            ElseIf _dlgStatus = DialogFormStatus.DialogFormAdd Then
                Me.Text = "Add Staff"
                cmdAction.Text = "Save"
                txtName.Focus()
            ElseIf _dlgStatus = DialogFormStatus.DialogFormEdit Then
                Me.Text = "Edit Staff"
                cmdAction.Text = "Save"
                txtName.Focus()
            End If

            ' Runs after the text boxes hold their loaded values, in every mode.
            FillTagsInFrame(GroupBox4)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")
        Finally
            'Tidy up
            If cnLoad.State <> ConnectionState.Closed Then
                cnLoad.Close()
            End If
        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancel.Click
        Try
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdCancel_Click")
        End Try
    End Sub

    ''' <summary>
    ''' A failed validation uses Exit Sub, so the dialog stays open for correction. A failed write
    ''' still closes the dialog, with Cancel.
    ''' </summary>
    Private Sub cmdAction_Click(sender As System.Object, e As System.EventArgs) Handles cmdAction.Click
        Dim success As Boolean
        Try
            'Add routine------------------------------------------
            If _dlgStatus = DialogFormStatus.DialogFormAdd Then
                success = ValidateRecord()
                If success = True Then
                    success = AddRecord()
                Else
                    Exit Sub
                End If

                'Delete Section------------------------------------------
            ElseIf _dlgStatus = DialogFormStatus.DialogFormDelete Then
                success = ValidateRecord()
                If success = True Then
                    success = DeleteRecord()
                Else
                    Exit Sub
                End If

                'Edit Section------------------------------------------
            ElseIf _dlgStatus = DialogFormStatus.DialogFormEdit Then
                success = ValidateRecord()
                If success = True Then
                    success = EditRecord()
                Else
                    Exit Sub
                End If
            End If

            'Complete Section------------------------------------------
            If success = True Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            End If
            Me.Close()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdAction_Click")
        End Try
    End Sub

    Private Function ValidateRecord() As Boolean
        Try
            ' Trimming comes first so the empty check and the name comparisons see trimmed text;
            ' for example, a name of three spaces becomes empty and is rejected.
            TrimTextBoxesInFrame(GroupBox4)
            If _dlgStatus = DialogFormStatus.DialogFormDelete Then
                If ValidateDelete() = False Then
                    Return False
                End If
            Else
                'Validate the data entered

                'Check entered name
                If txtName.Text.Length = 0 Then
                    MessageBox.Show("You must enter a Name.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    txtName.Focus()
                    My.Application.DoEvents()
                    Return False
                End If

                ' In Edit mode an unchanged name skips the check, because the row's own name would
                ' count as 1 and block every save.
                Dim DoCheck As Boolean = True
                If _dlgStatus = DialogFormStatus.DialogFormEdit Then
                    If txtName.Text = txtName.Tag.ToString Then
                        DoCheck = False
                    End If
                End If

                If DoCheck = True Then
                    ' CheckForUniqueID returns -1 on error. That is also non-zero, so a failed
                    ' lookup is reported as the name being in use.
                    If CheckForUniqueID(txtName.Text) <> 0 Then
                        MessageBox.Show("The Name is already in use.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        txtName.Focus()
                        My.Application.DoEvents()
                        Return False
                    End If
                End If

            End If

            Return True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "ValidateRecord")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Asks for confirmation, then refuses the delete if any work schedule row refers to this staff
    ''' ID. It returns True only for Yes with a count of 0.
    ''' </summary>
    Private Function ValidateDelete() As Boolean
        Dim cn As New OleDbConnection(gstrConnectionString)
        Dim cm As OleDbCommand
        Dim rs As OleDbDataReader
        Dim strSQL As String
        Dim intCount As Integer

        Try
            'Ask user if they are sure
            If MessageBox.Show("Are you sure you want to delete this Staff?", My.Application.Info.Description, _
               MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then

                strSQL = "Select count(*) as cnt from v_Table_WorkSchedule where ws_Staff_ID = " & _intID.ToString & " "
                cn.Open()
                cm = New OleDbCommand(strSQL, cn)
                rs = cm.ExecuteReader()
                rs.Read()
                intCount = CInt(rs("cnt"))
                rs.Close()

                If intCount > 0 Then
                    MessageBox.Show("This Staff has recorded Work in the Schedule and so can't be deleted. ", _
                    My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    cmdCancel.Focus()
                    My.Application.DoEvents()
                    Return False
                Else
                    Return True
                End If

            Else
                ' Answering No returns False, so cmdAction_Click exits and the dialog stays open.
                Return False
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "ValidateDelete")
            Return False
        Finally
            If cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Returns how many staff rows have exactly this name, or -1 if the query fails.
    ''' </summary>
    Private Function CheckForUniqueID(ByVal Name As String) As Integer
        Dim cn As New OleDbConnection(gstrConnectionString)
        Dim cm As OleDbCommand
        Dim rs As OleDbDataReader
        Dim strSQL As String
        Dim intCount As Integer

        Try
            strSQL = "Select count(*) as cnt from v_List_Staff where st_Name = ? "
            cn.Open()
            cm = New OleDbCommand(strSQL, cn)
            ' OLE DB binds the ? placeholders by position, so the parameter name has no effect on
            ' binding.
            cm.Parameters.AddWithValue("@st_Name", Name)
            rs = cm.ExecuteReader()
            rs.Read()
            intCount = CInt(rs("cnt"))
            rs.Close()
            ' There is no Finally here, so the success path closes the connection itself.
            cn.Close()
            Return intCount
        Catch ex As Exception
            ProcessError(ex, Me.Name, "CheckForUniqueID")
            If cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' The first Try only builds the SQL and opens the transaction; if it fails there is nothing to
    ''' roll back. The second Try does the work inside the transaction. gintNewID holds the new key
    ''' only after a commit and is 0 on any failure.
    ''' </summary>
    Private Function AddRecord() As Boolean
        Dim cn As New OleDbConnection(gstrConnectionString)
        Dim ct As OleDbTransaction
        Dim strSQL As String
        Dim cm As OleDbCommand

        Try
            'Build insert string
            Dim sbInsert As New StringBuilder
            sbInsert.Append("INSERT INTO v_List_Staff ( st_Name, st_Description")
            sbInsert.Append(") VALUES (")
            sbInsert.Append("?, ")
            sbInsert.Append("? ")
            sbInsert.Append(")")

            strSQL = sbInsert.ToString
            cn.Open()
            ct = cn.BeginTransaction()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "AddRecord")
            If cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
            gintNewID = 0
            Return False
        End Try

        Try
            cm = New OleDbCommand(strSQL, cn, ct)
            ' These must be added in the same order as the two ? placeholders: name, then
            ' description.
            cm.Parameters.AddWithValue("@st_Name", txtName.Text)
            cm.Parameters.AddWithValue("@st_Description", txtDescription.Text)
            cm.ExecuteNonQuery()

            'Get the new ID
            Dim cm2 As New OleDbCommand("SELECT @@IDENTITY", cn, ct)
            Dim rs As OleDbDataReader = cm2.ExecuteReader()
            rs.Read()
            _intID = CInt(rs(0))
            rs.Close()

            'Update the Timestamps
            strSQL = "exec v_Update_Timestamp"
            cm = New OleDbCommand(strSQL, cn, ct)
            cm.ExecuteNonQuery()

            'Commit
            ct.Commit()
            gintNewID = _intID
            Return True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "AddRecord")
            ' The transaction is always set here, because a failure in the first Try has already
            ' returned.
            ct.Rollback()
            gintNewID = 0
            Return False
        Finally
            If cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Puts only the changed columns into the UPDATE, with their values in lstValues in the same
    ''' order. For example, if only the description changed, the SQL becomes UPDATE v_List_Staff SET
    ''' st_Description = ? WHERE st_ID = 7, with one value.
    ''' </summary>
    Private Function EditRecord() As Boolean
        Dim cn As New OleDbConnection(gstrConnectionString)
        Dim ct As OleDbTransaction
        Dim strSQL As String
        Dim sbUpdate As StringBuilder
        Dim strUpdateString As String
        Dim intLenBefore As Integer
        Dim lstValues As New List(Of String)

        Try
            'Build update string using a string builder
            sbUpdate = New StringBuilder
            sbUpdate.Append("UPDATE v_List_Staff SET ")
            ' This length is the baseline: if nothing is appended, the string stays this long.
            intLenBefore = sbUpdate.ToString.Length

            With txtName
                If .Text <> .Tag.ToString Then
                    sbUpdate.Append("st_Name = ?, ")
                    lstValues.Add(.Text)
                End If
            End With

            With txtDescription
                If .Text <> .Tag.ToString Then
                    sbUpdate.Append("st_Description = ?, ")
                    lstValues.Add(.Text)
                End If
            End With

            strUpdateString = sbUpdate.ToString

            ' With no changes the SQL is emptied, but the transaction is still opened and
            ' committed with no statements, so the method returns True and the dialog closes with
            ' OK. Otherwise the last two characters, the trailing comma and space, are cut off.
            If strUpdateString.Length = intLenBefore Then
                'No change to record, don't update
                strUpdateString = ""
            Else
                '   Remove the last , from the update string
                strUpdateString = strUpdateString.Substring(0, strUpdateString.Length - 2)
                strUpdateString = strUpdateString & " WHERE st_ID = " & _intID.ToString
            End If

            cn.Open()
            ct = cn.BeginTransaction()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
            If cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
            Return False
        End Try

        Try

            If strUpdateString.Length > 0 Then
                'Update Table
                strSQL = strUpdateString
                Dim cm As New OleDbCommand(strSQL, cn, ct)
                For Each strValue As String In lstValues
                    ' The names come out as @p0, @p1 and so on. Binding is by position, so
                    ' lstValues must stay in the order the SET clauses were appended.
                    cm.Parameters.AddWithValue("@p" & cm.Parameters.Count.ToString, strValue)
                Next
                cm.ExecuteNonQuery()

                strSQL = "exec v_Update_Timestamp"
                cm = New OleDbCommand(strSQL, cn, ct)
                cm.ExecuteNonQuery()

            End If

            'Commit
            ct.Commit()
            Return True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
            ct.Rollback()
            Return False
        Finally
            If cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Contains no schedule check of its own; in this dialog it runs only after ValidateDelete has
    ''' passed.
    ''' </summary>
    Private Function DeleteRecord() As Boolean
        Dim cn As New OleDbConnection(gstrConnectionString)
        Dim ct As OleDbTransaction
        Dim strSQL As String
        Dim cm As OleDbCommand

        Try
            cn.Open()
            ct = cn.BeginTransaction()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "DeleteRecord")
            If cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
            Return False
        End Try

        Try
            'Delete record
            strSQL = "delete from v_List_Staff where st_ID = " & _intID.ToString
            cm = New OleDbCommand(strSQL, cn, ct)
            cm.ExecuteNonQuery()

            'Update the Timestamps
            strSQL = "exec v_Update_Timestamp"
            cm = New OleDbCommand(strSQL, cn, ct)
            cm.ExecuteNonQuery()

            'Commit
            ct.Commit()
            Return True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "DeleteRecord")
            ' The rollback also undoes the delete if the timestamp procedure failed after it.
            ct.Rollback()
            Return False
        Finally
            If cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
        End Try
    End Function
End Class
