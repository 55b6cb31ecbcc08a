' A modal dialog adds, edits or deletes one Required Work record (a code and a description)
' through OleDb on gstrConnectionString. Callers go through ShowMe, which stores the mode and
' record ID in fields before showing the form. Load reads those fields to fill and label the form.
' The action button runs ValidateRecord and then AddRecord, EditRecord or DeleteRecord for the
' same mode. Each database method opens its own connection, and each write runs with a call to
' v_Update_Timestamp inside one transaction, so both commit or roll back together. The dialog
' result tells the caller whether the change was saved, and after an add the new key is left in
' gintNewID.
Imports System.Data.OleDb
Public Class dlgRequiredWork

    ''' <summary>
    ''' Mode chosen by the caller. Load, cmdAction_Click and ValidateRecord all branch on it, so it
    ''' must be set before the form is shown.
    ''' </summary>
    Dim _dlgStatus As DialogFormStatus
    ''' <summary>
    ''' Key of the record to edit or delete. It is not read in add mode, where AddRecord overwrites
    ''' it with the identity of the inserted row.
    ''' </summary>
    Dim _intID As Integer

    ''' <summary>
    ''' Both fields are assigned before ShowDialog because ShowDialog raises Load, which depends on
    ''' them. The result is OK only when cmdAction_Click completed the write. If an exception is
    ''' caught, the function returns its unassigned value, DialogResult.None.
    ''' </summary>
    Friend Function ShowMe(ByVal DialogStatus As DialogFormStatus, ByVal ID As Integer) As DialogResult

        Try

            _dlgStatus = DialogStatus
            _intID = ID
            ShowMe = Me.ShowDialog()

        Catch ex As Exception

            ProcessError(ex, Me.Name, "ShowMe")

        End Try

    End Function

    ''' <summary>
    ''' For edit and delete, loads the stored code and description; then sets the caption, button
    ''' text and focus for the mode. The connection is opened in every mode but only queried for
    ''' edit and delete, and Finally closes it even after an error.
    ''' </summary>
    Private Sub dlgRequiredWork_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim objConnection As New OleDbConnection(gstrConnectionString)

        Try

            Me.Icon = My.Resources.arboicon
            objConnection.Open()

            If _dlgStatus = DialogFormStatus.DialogFormDelete Or _dlgStatus = DialogFormStatus.DialogFormEdit Then

                Dim reader As OleDbDataReader
                Dim strSQL = "SELECT * FROM v_List_RequiredWork where rw_ID = " & _intID.ToString
                Dim cmd As New OleDbCommand(strSQL, objConnection)

                reader = cmd.ExecuteReader()

                reader.Read()

                ' ToString turns a DBNull field into an empty string, so a null column shows as a
                ' blank box.
                txtCode.Text = reader("rw_Code").ToString()
                txtDescription.Text = reader("rw_Description").ToString()

                reader.Close()

            End If

            If _dlgStatus = DialogFormStatus.DialogFormDelete Then

                ' With the group disabled the fields cannot be changed, so the user can only
                ' confirm or cancel the delete.
                GroupBox4.Enabled = False
                Me.Text = "Delete a Required Work Record"
                cmdAction.Text = "Delete"
                cmdAction.Focus()

            ElseIf _dlgStatus = DialogFormStatus.DialogFormAdd Then

                Me.Text = "Add a Required Work Record"
                cmdAction.Text = "Save"
                txtDescription.Focus()

            ElseIf _dlgStatus = DialogFormStatus.DialogFormEdit Then

                Me.Text = "Edit a Required Work Record"
                cmdAction.Text = "Save"
                txtDescription.Focus()

            End If

            ' This runs after the boxes are filled. ValidateRecord and EditRecord later compare
            ' each box's Text with its Tag to decide what the user changed.
            FillTagsInFrame(GroupBox4)

        Catch ex As Exception

            ProcessError(ex, Me.Name, "ShowMe")

        Finally
            'Cleanup

            If objConnection.State <> ConnectionState.Closed Then
                objConnection.Close()
            End If

        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click

        Try

            Me.DialogResult = DialogResult.Cancel
            Me.Close()

        Catch ex As Exception

            ProcessError(ex, Me.Name, "cmdCancel_Click")

        End Try

    End Sub

    ''' <summary>
    ''' A validation failure exits here and leaves the dialog open with focus on the field at fault,
    ''' so the user can correct it. Once a write has been attempted, the dialog closes with OK on
    ''' success or Cancel on failure.
    ''' </summary>
    Private Sub cmdAction_Click(sender As Object, e As EventArgs) Handles cmdAction.Click
        Dim blnRet As Boolean

        Try

            Select Case _dlgStatus

                Case DialogFormStatus.DialogFormAdd

                    blnRet = ValidateRecord()

                    If blnRet = True Then

                        blnRet = AddRecord()

                    Else

                        Exit Sub

                    End If

                Case DialogFormStatus.DialogFormDelete

                    blnRet = ValidateRecord()

                    If blnRet = True Then

                        blnRet = DeleteRecord()

                    Else

                        Exit Sub

                    End If

                Case DialogFormStatus.DialogFormEdit

                    blnRet = ValidateRecord()

                    If blnRet = True Then

                        blnRet = EditRecord()

                    Else

                        Exit Sub

                    End If

            End Select

            If blnRet = True Then

                Me.DialogResult = DialogResult.OK

            Else

                Me.DialogResult = DialogResult.Cancel

            End If

            Me.Close()

        Catch ex As Exception

            ProcessError(ex, Me.Name, "cmdAction_Click")

        End Try
    End Sub

    ''' <summary>
    ''' In delete mode only the confirmation and the usage check apply. For add and edit, both
    ''' fields must be non-empty and unique. Each failure shows a message, moves focus and returns
    ''' False, and a caught exception also returns False.
    ''' </summary>
    Private Function ValidateRecord() As Boolean

        Try

            TrimTextBoxesInFrame(GroupBox4)

            If _dlgStatus = DialogFormStatus.DialogFormDelete Then

                If ValidateDelete() = False Then Return False

            Else

                If txtCode.Text.Length = 0 Then
                    MessageBox.Show("You must enter a Required Work Code.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    txtCode.Focus()
                    My.Application.DoEvents()
                    Return False
                End If

                If txtDescription.Text.Length = 0 Then
                    MessageBox.Show("You must enter a Required Work Description.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    txtDescription.Focus()
                    My.Application.DoEvents()
                    Return False
                End If

                ' In edit mode a flag is cleared when the value still equals its Tag. Without
                ' this, the record's own row would be counted and an unchanged value would be
                ' rejected as a duplicate. In add mode both flags stay True, so both checks always
                ' run.
                Dim blnCheckID_D As Boolean = True
                Dim blnCheckID_C As Boolean = True

                If _dlgStatus = DialogFormStatus.DialogFormEdit Then
                    If txtCode.Text = txtCode.Tag.ToString Then
                        blnCheckID_C = False
                    End If

                End If

                If blnCheckID_C = True Then
                    ' Any nonzero count blocks the save. That includes the -1 returned after a
                    ' lookup error, so a failed lookup is handled like a duplicate.
                    If CheckForUniqueID_Code(txtCode.Text) <> 0 Then
                        MessageBox.Show("The Required Work is already in use.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        txtCode.Focus()
                        My.Application.DoEvents()
                        Return False
                    End If
                End If

                If _dlgStatus = DialogFormStatus.DialogFormEdit Then
                    If txtDescription.Text = txtDescription.Tag.ToString Then
                        blnCheckID_D = False
                    End If
                End If

                If blnCheckID_D = True Then
                    If CheckForUniqueID_Description(txtDescription.Text) <> 0 Then
                        MessageBox.Show("The Required Work is already in use.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        txtDescription.Focus()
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
    ''' Asks for confirmation first. Answering No returns False, which leaves the dialog open. On
    ''' Yes it counts the inspection rows that reference this record and refuses while any exist;
    ''' for example, a count of 2 returns False and moves focus to Cancel.
    ''' </summary>
    Private Function ValidateDelete() As Boolean

        Dim objConnection As New OleDbConnection(gstrConnectionString)
        Dim strSQL As String
        Dim reader As OleDbDataReader
        Dim cnt As Integer

        Try

            If MessageBox.Show("Are you sure you want to delete this Required Work?", My.Application.Info.Description, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then

                strSQL = "Select count(*) as cnt from v_Table_InspectionRequiredWork where iw_RequiredWorkID = " & _intID.ToString & " "

                objConnection.Open()

                Dim cmd As New OleDbCommand(strSQL, objConnection)

                reader = cmd.ExecuteReader()

                reader.Read()

                cnt = CInt(reader("cnt"))

                reader.Close()
                objConnection.Close()

                If cnt > 0 Then
                    MessageBox.Show("This Required Word record is used in one or more inspections. Please change or delete these inspections before deleting this Required Work Record. ", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    cmdCancel.Focus()
                    My.Application.DoEvents()
                    Return False
                End If

                Return True

            Else

                Return False

            End If

        Catch ex As Exception

            ProcessError(ex, Me.Name, "ValidateDelete")
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Returns how many rows already have this exact description: 0 means it is free, and -1 means
    ''' an error occurred. OleDb binds the ? marker by position, so the parameter name given here
    ''' does not affect the match.
    ''' </summary>
    Private Function CheckForUniqueID_Description(Text As String) As Integer

        Dim objConnection As New OleDbConnection(gstrConnectionString)
        Dim strSQL As String
        Dim reader As OleDbDataReader
        Dim cnt As Integer


        Try

            strSQL = "Select count(*) as cnt from v_List_RequiredWork where rw_Description = ? "

            objConnection.Open()

            Dim cmd As New OleDbCommand(strSQL, objConnection)
            cmd.Parameters.AddWithValue("@rw_Description", Text)

            reader = cmd.ExecuteReader()

            reader.Read()

            cnt = CInt(reader("cnt"))

            reader.Close()
            objConnection.Close()

            Return cnt

        Catch ex As Exception

            ProcessError(ex, Me.Name, "CheckForUniqueID_Description")
            If objConnection.State <> ConnectionState.Closed Then objConnection.Close()
            Return -1

        End Try

    End Function

    ''' <summary>
    ''' Same lookup as CheckForUniqueID_Description but on rw_Code, with the same 0, count or -1
    ''' results.
    ''' </summary>
    Private Function CheckForUniqueID_Code(Text As String) As Integer

        Dim objConnection As New OleDbConnection(gstrConnectionString)
        Dim strSQL As String
        Dim reader As OleDbDataReader
        Dim cnt As Integer

        Try

            strSQL = "Select count(*) as cnt from v_List_RequiredWork where rw_Code = ? "

            objConnection.Open()

            Dim cmd As New OleDbCommand(strSQL, objConnection)
            cmd.Parameters.AddWithValue("@rw_Code", Text)

            reader = cmd.ExecuteReader()

            reader.Read()

            cnt = CInt(reader("cnt"))

            reader.Close()
            objConnection.Close()

            Return cnt

        Catch ex As Exception

            ProcessError(ex, Me.Name, "CheckForUniqueID_Code")
            If objConnection.State <> ConnectionState.Closed Then objConnection.Close()
            Return -1

        End Try

    End Function


    ''' <summary>
    ''' Uses two Try blocks. The first builds the statement and opens the connection and
    ''' transaction; if it fails, it only closes the connection and returns. Only the second block
    ''' has a transaction to roll back. gintNewID is 0 after any failure and holds the new key only
    ''' after the commit.
    ''' </summary>
    Private Function AddRecord() As Boolean
        Dim objConnection As New OleDbConnection(gstrConnectionString)
        Dim objTrans As OleDbTransaction
        Dim strSQL As String

        Try

            Dim sb As New Text.StringBuilder

            sb.Append("INSERT INTO v_List_RequiredWork ( rw_Code, rw_Description")
            sb.Append(") VALUES (")
            sb.Append("?, ")
            sb.Append("? ")
            sb.Append(")")

            strSQL = sb.ToString

            objConnection.Open()
            objTrans = objConnection.BeginTransaction

        Catch ex As Exception

            ProcessError(ex, Me.Name, "AddRecord")
            If objConnection.State <> ConnectionState.Closed Then objConnection.Close()
            gintNewID = 0
            Return False

        End Try

        Try

            Dim cmdInsert As New OleDbCommand(strSQL, objConnection, objTrans)
            ' These parameters must be added in the column order of the INSERT list, because the ?
            ' markers are filled by position.
            cmdInsert.Parameters.AddWithValue("@rw_Code", txtCode.Text)
            cmdInsert.Parameters.AddWithValue("@rw_Description", txtDescription.Text)
            cmdInsert.ExecuteNonQuery()

            ' Runs on the same connection and transaction right after the insert, so @@IDENTITY
            ' reports the key generated by that insert.
            Dim cmdGetID As New OleDbCommand("SELECT @@IDENTITY", objConnection, objTrans)
            Dim reader As OleDbDataReader = cmdGetID.ExecuteReader()

            reader.Read()

            _intID = CInt(reader.Item(0))

            reader.Close()

            ' Runs inside the transaction, so a failure here also rolls back the insert.
            strSQL = "exec v_Update_Timestamp"
            Dim cmdUpdateTimestamp As New OleDbCommand(strSQL, objConnection, objTrans)
            cmdUpdateTimestamp.ExecuteNonQuery()

            objTrans.Commit()

            gintNewID = _intID

            Return True

        Catch ex As Exception

            ProcessError(ex, Me.Name, "AddRecord")
            objTrans.Rollback()
            gintNewID = 0
            Return False

        Finally
            'Cleanup

            If objConnection.State <> ConnectionState.Closed Then
                objConnection.Close()
            End If

        End Try

    End Function

    ''' <summary>
    ''' Builds an UPDATE only for fields whose Text differs from their Tag. For example, if only the
    ''' description changed on record 7, the builder holds "UPDATE v_List_RequiredWork SET
    ''' rw_Description = ?, ". The last two characters are then cut and " WHERE rw_ID = 7" is added,
    ''' with one value in lstValues.
    ''' </summary>
    Private Function EditRecord() As Boolean
        Dim objConnection As New OleDbConnection(gstrConnectionString)
        Dim objTrans As OleDbTransaction
        Dim strSQL As String
        Dim intCurSQLLength As Integer
        Dim lstValues As New List(Of String)

        Try

            Dim sb As New Text.StringBuilder

            sb.Append("UPDATE v_List_RequiredWork SET ")

            ' Length of the bare prefix, used below to detect that no column was appended.
            intCurSQLLength = sb.ToString.Length

            With txtCode
                If .Text <> .Tag.ToString Then
                    sb.Append("rw_Code = ?, ")
                    lstValues.Add(.Text)
                End If
            End With

            With txtDescription
                If .Text <> .Tag.ToString Then
                    sb.Append("rw_Description = ?, ")
                    lstValues.Add(.Text)
                End If
            End With

            strSQL = sb.ToString

            ' Equal length means no field changed. The empty string makes the second block skip
            ' both the update and the timestamp call, while it still commits and returns True.
            If strSQL.Length = intCurSQLLength Then
                strSQL = ""
            Else
                strSQL = strSQL.Substring(0, strSQL.Length - 2)
                strSQL = strSQL & " WHERE rw_ID = " & _intID.ToString
            End If

            objConnection.Open()
            objTrans = objConnection.BeginTransaction

        Catch ex As Exception

            ProcessError(ex, Me.Name, "EditRecord")
            If objConnection.State <> ConnectionState.Closed Then objConnection.Close()
            Return False

        End Try

        Try

            If strSQL.Length > 0 Then
                Dim cmdUpdate As New OleDbCommand(strSQL, objConnection, objTrans)
                ' Values are added in the order their ? markers were appended, which positional
                ' binding requires.
                For Each strValue As String In lstValues
                    cmdUpdate.Parameters.AddWithValue("?", strValue)
                Next
                cmdUpdate.ExecuteNonQuery()

                ' Called only when an update ran, and inside the same transaction as it.
                strSQL = "exec v_Update_Timestamp"
                Dim cmdUpdateTimestamp As New OleDbCommand(strSQL, objConnection, objTrans)
                cmdUpdateTimestamp.ExecuteNonQuery()

            End If

            objTrans.Commit()

            Return True

        Catch ex As Exception

            ProcessError(ex, Me.Name, "EditRecord")
            objTrans.Rollback()
            Return False

        Finally
            'Cleanup

            If objConnection.State <> ConnectionState.Closed Then
                objConnection.Close()
            End If

        End Try

    End Function

    ''' <summary>
    ''' Removes the row for _intID and calls the timestamp procedure in one transaction.
    ''' ValidateDelete has already confirmed with the user and checked inspection usage. As in
    ''' AddRecord, a failure while opening only closes and returns False, and a rollback happens
    ''' only in the second block.
    ''' </summary>
    Private Function DeleteRecord() As Boolean
        Dim objConnection As New OleDbConnection(gstrConnectionString)
        Dim objTrans As OleDbTransaction

        Try

            objConnection.Open()
            objTrans = objConnection.BeginTransaction

        Catch ex As Exception

            ProcessError(ex, Me.Name, "DeleteRecord")
            If objConnection.State <> ConnectionState.Closed Then objConnection.Close()
            Return False

        End Try

        Try

            Dim strSQL = "delete from v_List_RequiredWork where rw_ID = " & _intID.ToString
            Dim cmdDelete As New OleDbCommand(strSQL, objConnection, objTrans)
            cmdDelete.ExecuteNonQuery()

            strSQL = "exec v_Update_Timestamp"
            Dim cmdUpdateTimestamp As New OleDbCommand(strSQL, objConnection, objTrans)
            cmdUpdateTimestamp.ExecuteNonQuery()

            objTrans.Commit()

            Return True

        Catch ex As Exception

            ProcessError(ex, Me.Name, "DeleteRecord")
            objTrans.Rollback()
            Return False

        Finally
            'Cleanup

            If objConnection.State <> ConnectionState.Closed Then
                objConnection.Close()
            End If

        End Try

    End Function


End Class
