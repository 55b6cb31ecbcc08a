' Add, edit and delete dialog for one Collection record in the v_Table_Collections view, with the
' mode and record ID passed in through ShowMe before the form shows. Load reads the existing name
' and description for edit and delete, and sets the caption and action button for the mode. The
' action button runs ValidateRecord and then AddRecord, EditRecord or DeleteRecord, all chosen by
' the same stored mode. Each write runs in one transaction that also calls v_Update_Timestamp. The
' outcome reaches the caller as the dialog result, and for adds also through gintNewID.
Imports System.Data.OleDb

Public Class dlgCollection

    ''' <summary>
    ''' Mode chosen by the caller, read by Load, cmdAction_Click and ValidateRecord to pick the
    ''' behaviour.
    ''' </summary>
    Dim _dlgStatus As DialogFormStatus          ' Status flag
    ''' <summary>
    ''' Key of the record being edited or deleted; AddRecord overwrites it with the new identity
    ''' value.
    ''' </summary>
    Dim _intID As Integer

    ''' <summary>
    ''' Both fields must be set before ShowDialog, because the Load event fires inside that call and
    ''' reads them.
    ''' </summary>
    Friend Function ShowMe(ByVal DialogStatus As modGlobal.DialogFormStatus, ByVal ID As Integer) As DialogResult
        Try
            ' Set the form status field.
            _dlgStatus = DialogStatus
            _intID = ID
            ' Show the form.
            Return MyBase.ShowDialog()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")
        End Try
    End Function


    Private Sub dlgCollection_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim cn As New OleDbConnection(gstrConnectionString)
        Try
            Me.Icon = My.Resources.arboicon
            cn.Open()
            If _dlgStatus = DialogFormStatus.DialogFormDelete Then
                lblWarning.Visible = True
            End If
            ' Only edit and delete have an existing row to show, so add mode starts with empty
            ' text boxes.
            If _dlgStatus = DialogFormStatus.DialogFormDelete Or _dlgStatus = DialogFormStatus.DialogFormEdit Then
                Dim rds As OleDbDataReader
                Dim strSQL As String = "SELECT * FROM v_Table_Collections where cl_ID = ?"
                Dim cmd As New OleDbCommand(strSQL, cn)
                ' OleDb binds parameters by position, so the name given here is only a label for
                ' the single "?".
                cmd.Parameters.AddWithValue("@cl_ID", _intID)
                rds = cmd.ExecuteReader
                rds.Read()
                ' Get the Name and Description
                txtName.Text = rds.Item("cl_Name").ToString
                txtDescription.Text = rds.Item("cl_Description").ToString
                rds.Close()
            End If
            If _dlgStatus = DialogFormStatus.DialogFormDelete Then
                ' Disabling the frame makes the fields read-only in delete mode, so the user
                ' confirms against what was loaded.
                GroupBox4.Enabled = False
                Me.Text = "Delete a Collection"
                cmdAction.Text = "Delete"
                cmdAction.Focus()
            ElseIf _dlgStatus = DialogFormStatus.DialogFormAdd Then
                Me.Text = "Add a Collection"
                cmdAction.Text = "Save"
                txtName.Focus()
            ElseIf _dlgStatus = DialogFormStatus.DialogFormEdit Then
                Me.Text = "Edit a Collection"
                cmdAction.Text = "Save"
                txtName.Focus()
            End If
            ' Runs after the fields are filled, so the frame's tags are set from the loaded text.
            ' The edit checks later compare each Text with its Tag.
            FillTagsInFrame(GroupBox4)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")
        Finally
            ' ConnectionState converts to True for any non-closed state, so the connection is
            ' closed only if it was opened.
            If cn.State Then
                cn.Close()
            End If
        End Try
    End Sub


    Private Sub cmdCancel_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancel.Click
        Try
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdCancel_Click")
        End Try
    End Sub

    Private Sub cmdAction_Click(sender As Object, e As EventArgs) Handles cmdAction.Click
        Dim ok As Boolean
        Try
            ' Code for validating all of the fields
            Select Case _dlgStatus
                Case DialogFormStatus.DialogFormAdd
                    ok = ValidateRecord()
                    If ok Then
                        ok = AddRecord()
                    Else
                        Exit Sub
                    End If
                Case DialogFormStatus.DialogFormDelete
                    ok = ValidateRecord()
                    If ok Then
                        ok = DeleteRecord()
                    Else
                        Exit Sub
                    End If
                Case DialogFormStatus.DialogFormEdit
                    ok = ValidateRecord()
                    If ok Then
                        ok = EditRecord()
                    Else
                        Exit Sub
                    End If
            End Select
            ' A failed write also closes the dialog, but with Cancel, so the caller can tell it
            ' apart from success.
            If ok Then
                '  flag that we succeeded
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else ' error message sent from validate record
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            End If
            Me.Close()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdAction_Click")
        End Try
    End Sub

    Private Function ValidateRecord() As Boolean
        Try
            ' Trimming comes first so that a name made only of spaces fails the length check
            ' below.
            TrimTextBoxesInFrame(GroupBox4)
            If _dlgStatus = DialogFormStatus.DialogFormDelete Then
                If Not ValidateDelete() Then
                    Return False
                End If
            Else
                If txtName.Text.Length = 0 Then
                    MessageBox.Show("You must enter a Collection Name.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    txtName.Focus()
                    My.Application.DoEvents()
                    Return False
                End If
                ' In add mode this stays True, so every new name is checked against the table.
                Dim _changedID As Boolean = True
                If _dlgStatus = DialogFormStatus.DialogFormEdit Then
                    ' An unchanged name in edit mode skips the lookup; otherwise the record's own
                    ' name would be counted as a clash.
                    If txtName.Text = txtName.Tag.ToString Then
                        _changedID = False
                    End If
                End If
                If _changedID Then
                    ' The returned Integer is used as a Boolean, so any nonzero count, meaning an
                    ' existing row with this name, blocks the save.
                    If CheckForUniqueID(txtName.Text) Then
                        MessageBox.Show("The Collection Name is already in use.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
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

    Private Function ValidateDelete() As Boolean
        Try
            ' The Yes/No prompt is the only check in delete mode, and No returns False so the
            ' dialog stays open.
            Dim _answer As DialogResult = MessageBox.Show("Are you sure you want to delete this Collection?", _
                                            My.Application.Info.Description, _
                                            MessageBoxButtons.YesNo, _
                                            MessageBoxIcon.Question, _
                                            MessageBoxDefaultButton.Button1)
            If _answer = Windows.Forms.DialogResult.Yes Then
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
    ''' Returns how many rows already carry this name, not a Boolean, and returns -1 when the query
    ''' fails.
    ''' </summary>
    Private Function CheckForUniqueID(ByVal CollectionName As String) As Integer
        Dim cn As New OleDbConnection(gstrConnectionString)
        Try
            Dim rds As OleDbDataReader
            Dim strSQL As String = "Select count(*) as cnt from v_Table_Collections where cl_Name = ? "
            cn.Open()
            Dim cmd As New OleDbCommand(strSQL, cn)
            cmd.Parameters.AddWithValue("@cl_Name", CollectionName)
            rds = cmd.ExecuteReader
            rds.Read()
            Dim intCount As Integer = rds.Item("cnt")
            rds.Close()
            cn.Close()
            Return intCount
        Catch ex As Exception
            ProcessError(ex, Me.Name, "CheckForUniqueID")
            If cn.State Then
                cn.Close()
            End If
            Return -1
        End Try
    End Function


    Private Function AddRecord() As Boolean
        Dim cn As New OleDbConnection(gstrConnectionString)
        Dim trans As OleDbTransaction
        Dim strSQL As String
        ' Opening the connection and starting the transaction are kept in their own Try, so the
        ' second block's Rollback always has a transaction to use.
        Try
            Dim sb As New System.Text.StringBuilder
            sb.Append("INSERT INTO v_Table_Collections ( cl_Name, cl_Description")
            sb.Append(") VALUES (")
            sb.Append("?, ")
            sb.Append("? ")
            sb.Append(")")
            strSQL = sb.ToString
            cn.Open()
            trans = cn.BeginTransaction()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "AddRecord")
            If cn.State Then
                cn.Close()
            End If
            gintNewID = 0
            Return False
        End Try

        Try
            Dim cmd As New OleDbCommand(strSQL, cn, trans)
            cmd.Parameters.AddWithValue("@cl_Name", txtName.Text)
            cmd.Parameters.AddWithValue("@cl_Description", txtDescription.Text)
            cmd.ExecuteNonQuery()
            ' Runs on the same connection and transaction as the insert, so @@IDENTITY returns the
            ' key just created for cl_ID.
            Dim cmd1 As New OleDbCommand("SELECT @@IDENTITY", cn, trans)
            Dim rdo As OleDbDataReader
            rdo = cmd1.ExecuteReader
            rdo.Read()
            _intID = rdo.Item(0)
            rdo.Close()

            ' Change the Timestamp of the Arboretum
            strSQL = "exec v_Update_Timestamp"
            Dim cmd2 As New OleDbCommand(strSQL, cn, trans)
            cmd2.ExecuteNonQuery()
            trans.Commit()
            ' The global is set only after the commit; every failure path sets it to 0 instead.
            gintNewID = _intID
            Return True
        Catch ex As Exception
            ProcessError(ex, Me.Name, "AddRecord")
            trans.Rollback()
            gintNewID = 0
            Return False

        Finally
            If cn.State Then
                cn.Close()
            End If
        End Try

    End Function

    Private Function EditRecord() As Boolean
        Dim cn As New OleDbConnection(gstrConnectionString)
        Dim trans As OleDbTransaction
        Dim strSQL As String
        Dim values As New List(Of Object)

        Try
            Dim sb As New System.Text.StringBuilder
            sb.Append("UPDATE v_Table_Collections SET ")
            ' Length of the statement before any SET clause. If the length is unchanged after the
            ' checks, nothing was edited.
            Dim len1 As Integer = sb.ToString.Length
            With txtName
                If .Text <> .Tag.ToString Then
                    sb.Append("cl_Name = ?, ")
                    values.Add(.Text)
                End If
            End With
            With txtDescription
                If .Text <> .Tag.ToString Then
                    sb.Append("cl_Description = ?, ")
                    values.Add(.Text)
                End If
            End With
            strSQL = sb.ToString
            'size of string determines if change was made in any fields
            If strSQL.Length = len1 Then
                ' An empty statement makes the second block skip all commands and commit an empty
                ' transaction. The result is still True, so an edit with no changes reports OK.
                strSQL = ""
            Else
                strSQL = strSQL.Substring(0, strSQL.Length - 2)
                strSQL = strSQL & " WHERE cl_ID = ?"
                values.Add(_intID)
            End If

            cn.Open()
            trans = cn.BeginTransaction()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
            If cn.State Then
                cn.Close()
            End If
            Return False
        End Try

        Try
            If strSQL.Length > 0 Then
                Dim cmd As New OleDbCommand(strSQL, cn, trans)
                For i As Integer = 0 To values.Count - 1
                    ' The parameter names are arbitrary. Only the order of values has to match the
                    ' order of the "?" marks built above.
                    cmd.Parameters.AddWithValue("@p" & i.ToString, values(i))
                Next
                cmd.ExecuteNonQuery()
                'Change the Timestamp of the Arboretum
                strSQL = "exec v_Update_Timestamp"
                Dim cmd2 As New OleDbCommand(strSQL, cn, trans)
                cmd2.ExecuteNonQuery()
            End If
            trans.Commit()
            Return True
        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
            trans.Rollback()
            Return False
        Finally
            If cn.State Then
                cn.Close()
            End If
        End Try
    End Function

    Private Function DeleteRecord() As Boolean
        ' Using disposes the connection on every exit, so no Finally is needed here, unlike in
        ' AddRecord and EditRecord.
        Using cn As New OleDbConnection(gstrConnectionString)
            Try
                cn.Open()
                Dim trans As OleDbTransaction = cn.BeginTransaction()
                Dim cmd As New OleDb.OleDbCommand With {.Connection = cn, .Transaction = trans}
                ' This one parameter serves both DELETE statements, since each has a single "?"
                ' bound to the collection ID.
                cmd.Parameters.AddWithValue("@ID", _intID)

                ' The plant links that point at this collection are removed first, before the
                ' collection row itself.
                cmd.CommandText = "delete from v_Table_PlantCollections where pc_CollectionID = ?"
                cmd.ExecuteNonQuery()

                cmd.CommandText = "delete from v_Table_Collections where cl_ID = ?"
                cmd.ExecuteNonQuery()

                ' Change the timestamp
                cmd.Parameters.Clear()
                cmd.CommandText = "exec v_Update_Timestamp"
                cmd.ExecuteNonQuery()

                trans.Commit()
                Return True
            Catch ex As Exception
                ProcessError(ex, Me.Name, "DeleteRecord")
                Return False
            End Try
        End Using
    End Function

End Class
