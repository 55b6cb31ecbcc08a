Option Explicit On
''' <summary>
''' Dialog that adds, edits or deletes one genus. Which of the three it does is set through ShowMe
''' before the form loads. It closes with OK only when the database change succeeded.
''' </summary>
Public Class dlgGenera

    'local variables to hold property values
    Private _dlgStatus As DialogFormStatus
    ''' <summary>
    ''' For Edit and Delete this is the genus to load and change. After a successful Add it holds
    ''' the new identity value.
    ''' </summary>
    Private _intID As Integer

    ''' <summary>
    ''' If showing the dialog throws, the default result, DialogResult.None, is returned.
    ''' </summary>
    Friend Function ShowMe(ByVal DialogStatus As DialogFormStatus, ByVal ID As Integer) As System.Windows.Forms.DialogResult
        Try
            'Set property values
            _dlgStatus = DialogStatus
            _intID = ID

            'Display myself
            ShowMe = Me.ShowDialog()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")
        End Try
    End Function

    Private Sub dlgGenera_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cn As New OleDb.OleDbConnection(gstrConnectionString)
        Try
            Me.Icon = My.Resources.arboicon
            ' The adapter is pointed at the global connection string before Fill, so the family
            ' list comes from the same database as the genus queries.
            Me.V_Combo_FamilyTableAdapter.Connection.ConnectionString = gstrConnectionString
            Me.V_Combo_FamilyTableAdapter.Fill(Me.Combos.v_Combo_Family)

            'Load current genus data
            cn.Open()
            ' Only Edit and Delete read an existing row. Add starts with no family selected,
            ' because a bound combo selects its first row after Fill.
            If (_dlgStatus = DialogFormStatus.DialogFormDelete Or _dlgStatus = DialogFormStatus.DialogFormEdit) Then
                Dim strSQL As String
                Dim dbcom As OleDb.OleDbCommand
                Dim dbread As OleDb.OleDbDataReader

                strSQL = "SELECT * FROM v_Combo_Genera where ge_ID = " & _intID.ToString
                dbcom = New OleDb.OleDbCommand(strSQL, cn)
                dbread = dbcom.ExecuteReader

                dbread.Read()

                'Assign values to textboxes and comboboxes
                If IsDBNull(dbread("ge_FamilyID")) Then
                    cboFamily.SelectedItem = Nothing
                Else
                    cboFamily.SelectedValue = CInt(dbread("ge_FamilyID"))
                End If

                txtGenus.Text = dbread("ge_GenusName").ToString

                dbread.Close()
            Else
                ClearComboBox(cboFamily)
            End If


            ' Delete shows the record with its fields disabled, so the only choices are Delete or
            ' Cancel.
            If (_dlgStatus = DialogFormStatus.DialogFormDelete) Then
                'Set Caption
                GroupBox2.Enabled = False
                Me.Text = "Delete a Genus"
                cmdAction.Text = "Delete"
                cmdAction.Focus()
            ElseIf (_dlgStatus = DialogFormStatus.DialogFormAdd) Then
                'Set Caption
                Me.Text = "Add a Genus"
                cmdAction.Text = "Save"
                cboFamily.Focus()
            ElseIf (_dlgStatus = DialogFormStatus.DialogFormEdit) Then
                'Set Caption
                Me.Text = "Edit a Genus"
                cmdAction.Text = "Save"
                cboFamily.Focus()
            End If

            ' This must run after the fields are loaded. ValidateRecord and EditRecord compare
            ' each control's Text with its Tag to tell what the user changed.
            FillTagsInFrame(GroupBox2)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Try
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdCancel_Click")
        End Try
    End Sub

    ''' <summary>
    ''' If validation fails, Exit Sub leaves the dialog open. If the add, edit or delete fails,
    ''' blnOK is False and the dialog also stays open.
    ''' </summary>
    Private Sub cmdAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAction.Click
        Dim blnOK As Boolean
        Try
            Select Case _dlgStatus
                Case DialogFormStatus.DialogFormAdd
                    blnOK = ValidateRecord()
                    If blnOK Then
                        blnOK = AddRecord()
                    Else
                        Exit Sub
                    End If

                Case DialogFormStatus.DialogFormDelete
                    blnOK = ValidateRecord()
                    If blnOK Then
                        blnOK = DeleteRecord()
                    Else
                        Exit Sub
                    End If

                Case DialogFormStatus.DialogFormEdit
                    blnOK = ValidateRecord()
                    If blnOK Then
                        blnOK = EditRecord()
                    Else
                        Exit Sub
                    End If

            End Select
            If blnOK Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdAction_Click")
        End Try
    End Sub

    Private Function ValidateRecord() As Boolean
        Try
            TrimTextBoxesInFrame(GroupBox2)

            ' Deletion skips the family and name checks. It needs only the confirmation and the
            ' plant count.
            If _dlgStatus = DialogFormStatus.DialogFormDelete Then
                If Not ValidateDelete() Then Return False
            Else
                ' SelectedValue is Nothing when the typed text matched no family, because
                ' cboFamily_Validating clears such text.
                If cboFamily.SelectedValue Is Nothing Then
                    MessageBox.Show("A Family must be selected.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    cboFamily.Focus()
                    My.Application.DoEvents()
                    Return False
                End If

                If txtGenus.Text.Length = 0 Then
                    MessageBox.Show("You must enter a Genus.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    txtGenus.Focus()
                    My.Application.DoEvents()
                    Return False
                End If

                Dim blnCheckUnique As Boolean = True
                ' An unchanged name is not checked. Otherwise the row being edited would count
                ' itself and always fail the check.
                If _dlgStatus = DialogFormStatus.DialogFormEdit Then
                    If txtGenus.Text = txtGenus.Tag.ToString Then
                        blnCheckUnique = False
                    End If
                End If
                If blnCheckUnique Then
                    ' Any nonzero result blocks the save. A failed query returns -1, so it is also
                    ' reported as "already in use".
                    If CheckForUniqueID(txtGenus.Text) <> 0 Then
                        MessageBox.Show("The Genus is already in use.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        txtGenus.Focus()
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
        'Check to make sure Genus has no Plants before delete
        Dim cn As New OleDb.OleDbConnection(gstrConnectionString)
        Dim strSQL As String
        Dim dbcom As OleDb.OleDbCommand
        Dim dbread As OleDb.OleDbDataReader
        Dim lngPlantCount As Integer

        Try
            ' Answering No returns False, and the dialog stays open.
            If MessageBox.Show("Are you sure you want to delete this Genus?", My.Application.Info.Description, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                'Check for Plants
                strSQL = "Select count(*) as cnt from v_Table_Plants where pl_GenusID = " & _intID.ToString & " "
                cn.Open()
                dbcom = New OleDb.OleDbCommand(strSQL, cn)
                dbread = dbcom.ExecuteReader
                dbread.Read()
                lngPlantCount = CInt(dbread("cnt"))
                dbread.Close()

                ' A genus with one or more plants is never deleted.
                If lngPlantCount > 0 Then
                    MessageBox.Show("This Genus has Plants. Please delete these plants before deleting this Genus. ", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    cmdCancel.Focus()
                    My.Application.DoEvents()
                    Return False
                End If
            Else
                Return False
            End If

            Return True
        Catch ex As Exception
            ProcessError(ex, Me.Name, "ValidateDelete")
            Return False
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Function

    Private Function CheckForUniqueID(ByVal Genus As String) As Integer
        Dim cn As New OleDb.OleDbConnection(gstrConnectionString)
        Dim strSQL As String
        Dim dbcom As OleDb.OleDbCommand
        Dim dbread As OleDb.OleDbDataReader

        Try
            ' The name is passed as an OleDb positional parameter. The name "@GenusName" is
            ' ignored, so only the order of the ? placeholders matters.
            strSQL = "Select count(*) as cnt from v_Combo_Genera where ge_GenusName= ? "
            cn.Open()
            dbcom = New OleDb.OleDbCommand(strSQL, cn)
            dbcom.Parameters.AddWithValue("@GenusName", Genus)
            dbread = dbcom.ExecuteReader
            dbread.Read()

            CheckForUniqueID = CInt(dbread("cnt"))
            dbread.Close()
            cn.Close()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "CheckForUniqueID")
            If cn.State <> ConnectionState.Closed Then cn.Close()
            Return -1
        End Try
    End Function

    Private Function AddRecord() As Boolean
        Dim cn As New OleDb.OleDbConnection(gstrConnectionString)
        Dim tran As OleDb.OleDbTransaction
        Dim strSQL As String

        ' Building the SQL and opening the connection are kept apart from the execution step. A
        ' failure here has no transaction to roll back.
        Try
            Dim strInsert As New Text.StringBuilder
            strInsert.Append("INSERT INTO v_Combo_Genera ( ge_GenusName, ge_FamilyID ")

            strInsert.Append(") VALUES (")
            strInsert.Append("?, ")
            strInsert.Append(cboFamily.SelectedValue.ToString & " ")

            strInsert.Append(")")

            strSQL = strInsert.ToString

            cn.Open()
            tran = cn.BeginTransaction

        Catch ex As Exception
            ProcessError(ex, Me.Name, "AddRecord")
            If cn.State <> ConnectionState.Closed Then cn.Close()
            gintNewID = 0
            Return False
        End Try

        Try
            Dim dbcom As OleDb.OleDbCommand = New OleDb.OleDbCommand(strSQL, cn, tran)
            dbcom.Parameters.AddWithValue("@GenusName", txtGenus.Text)
            dbcom.ExecuteNonQuery()

            'Get new ID
            dbcom = New OleDb.OleDbCommand("SELECT @@IDENTITY", cn, tran)
            Dim dbread As OleDb.OleDbDataReader = dbcom.ExecuteReader
            dbread.Read()
            _intID = CInt(dbread.Item(0))
            dbread.Close()

            'Update Timestamp table
            strSQL = "exec v_Update_Timestamp"
            dbcom = New OleDb.OleDbCommand(strSQL, cn, tran)
            dbcom.ExecuteNonQuery()

            'Commit the transaction
            tran.Commit()

            'Share the new ID 
            gintNewID = _intID

            Return True
        Catch ex As Exception
            ProcessError(ex, Me.Name, "AddRecord")
            tran.Rollback()
            gintNewID = 0
            Return False
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Function

    Private Function EditRecord() As Boolean
        'Update data in the table
        Dim cn As New OleDb.OleDbConnection(gstrConnectionString)
        Dim strSQL As String
        Dim tran As OleDb.OleDbTransaction
        Dim blnGenusChanged As Boolean = False

        Try
            Dim strUpdate As New Text.StringBuilder
            strUpdate.Append("UPDATE v_Combo_Genera SET ")

            ' This length is 26, for "UPDATE v_Combo_Genera SET ". If the text is still 26 long
            ' after the checks, no column changed.
            Dim intUpdateBefore As Integer = strUpdate.ToString.Length

            With txtGenus
                ' Only changed columns are written. This keeps the number of ? placeholders equal
                ' to the number of parameters added in the step that runs the command.
                If .Text <> .Tag.ToString Then
                    strUpdate.Append("ge_GenusName = ?, ")
                    blnGenusChanged = True
                End If
            End With

            With cboFamily
                ' A change of family is detected by its display text, but the value written is the
                ' fa_ID from SelectedValue.
                If .Text <> .Tag.ToString Then strUpdate.Append("ge_FamilyID = " & .SelectedValue.ToString & ", ")
            End With

            strSQL = strUpdate.ToString

            ' If nothing changed, no UPDATE or timestamp call is run. The empty transaction is
            ' still committed, and the edit counts as a success.
            If strSQL.Length = intUpdateBefore Then
                strSQL = ""
            Else
                'Remove ", " from last entry
                strSQL = strSQL.Substring(0, strSQL.Length - 2)
                strSQL = strSQL & " WHERE ge_ID = " & _intID.ToString
            End If

            cn.Open()
            tran = cn.BeginTransaction

        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
            If cn.State <> ConnectionState.Closed Then cn.Close()
            Return False
        End Try

        Try
            'Update record
            If strSQL.Length > 0 Then
                Dim dbcom As OleDb.OleDbCommand = New OleDb.OleDbCommand(strSQL, cn, tran)
                ' The one ? placeholder belongs to the genus name. The family ID is part of the
                ' SQL text, so it needs no parameter.
                If blnGenusChanged Then dbcom.Parameters.AddWithValue("@GenusName", txtGenus.Text)
                dbcom.ExecuteNonQuery()

                'Update Timestamp table
                strSQL = "exec v_Update_Timestamp"
                dbcom = New OleDb.OleDbCommand(strSQL, cn, tran)
                dbcom.ExecuteNonQuery()
            End If

            tran.Commit()

            Return True
        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
            tran.Rollback()
            Return False
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Function

    Private Function DeleteRecord() As Boolean
        'Delete record from the table
        Dim cn As New OleDb.OleDbConnection(gstrConnectionString)
        Dim tran As OleDb.OleDbTransaction

        Try
            cn.Open()
            tran = cn.BeginTransaction
        Catch ex As Exception
            ProcessError(ex, Me.Name, "DeleteRecord")
            If cn.State <> ConnectionState.Closed Then cn.Close()
            Return False
        End Try

        Try
            'delete from Genera table
            Dim dbcom As OleDb.OleDbCommand = New OleDb.OleDbCommand("delete from v_Combo_Genera where ge_ID = " & _intID.ToString, cn, tran)
            dbcom.ExecuteNonQuery()

            'Update Timestamp table
            Dim strSQL As String
            strSQL = "exec v_Update_Timestamp"
            dbcom = New OleDb.OleDbCommand(strSQL, cn, tran)
            dbcom.ExecuteNonQuery()

            'Commit the transaction
            tran.Commit()

            Return True
        Catch ex As Exception
            ProcessError(ex, Me.Name, "DeleteRecord")
            tran.Rollback()
            Return False
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Function

    Private Sub cboFamily_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboFamily.KeyDown
        If cboFamily.DroppedDown Then cboFamily.DroppedDown = False
    End Sub

    Private Sub cboFamily_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboFamily.Validating
        Try
            With cboFamily
                ' Text that matches no list entry exactly is cleared. This leaves no selected
                ' value, so ValidateRecord rejects it.
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboFamily_Validating")
        End Try
    End Sub
End Class
