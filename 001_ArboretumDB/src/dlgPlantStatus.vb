' Provides a modal dialog that adds, edits or deletes one plant status row through OLE DB, using
' the mode and row ID passed to ShowMe. Load reads the existing row for edit or delete, then sets
' the caption and button to match the mode. The action button runs ValidateRecord and then one of
' AddRecord, EditRecord or DeleteRecord. Each write opens its own connection and transaction, runs
' the timestamp procedure in that same transaction, and commits. The caller learns the outcome
' from the DialogResult and, after an add, from modGlobal.gintNewID.
Imports System.Data.OleDb
Imports System.Text

Public Class dlgPlantStatus
    ''' <summary>
    ''' Mode chosen by the caller. It decides which fields load, which validation runs and which
    ''' write happens.
    ''' </summary>
    Private _dlgStatus As modGlobal.DialogFormStatus
    ''' <summary>
    ''' Row key of the plant status being edited or deleted. After a successful add it holds the new
    ''' identity value instead.
    ''' </summary>
    Private _intID As Integer

#Region "Initialize"

    ''' <summary>
    ''' Stores the mode and ID before ShowDialog because the Load handler reads both fields. If an
    ''' error occurs before the dialog returns, dr keeps its default value, which is None.
    ''' </summary>
    Friend Function ShowMe(ByVal DialogStatus As modGlobal.DialogFormStatus, ByVal ID As Integer) As DialogResult
        Dim dr As DialogResult
        Try
            _dlgStatus = DialogStatus
            _intID = ID
            dr = Me.ShowDialog()
            Return (dr)
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "ShowMe")
            Return (dr)
        End Try
    End Function

    Private Sub dlgPlantStatus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim cnn As OleDbConnection = New OleDbConnection(modGlobal.gstrConnectionString)


        Try

            Me.Icon = My.Resources.arboicon

            cnn.Open()

            ' Only edit and delete modes have an existing row. Add mode leaves the controls at
            ' their designer defaults.
            If _dlgStatus = modGlobal.DialogFormStatus.DialogFormDelete Or _dlgStatus = modGlobal.DialogFormStatus.DialogFormEdit Then
                Dim rsd As OleDbDataReader
                Dim strSQL As String = "SELECT * FROM v_Combo_PlantStatus where ps_ID = " & _intID.ToString
                Dim cmd As OleDbCommand = New OleDbCommand(strSQL, cnn)
                rsd = cmd.ExecuteReader()
                ' The result of Read is not checked. If no row matches the ID, the Item calls
                ' below raise and the catch handles them.
                rsd.Read()
                Me.txtName.Text = rsd.Item("ps_Description").ToString
                ' The stored value is read as text and then converted, so a "True" or "False"
                ' string becomes the checkbox state.
                Me.chkAllowStatus.Checked = CBool(rsd.Item("ps_AllowInspections").ToString)
                Me.chkKeepGPS.Checked = CBool(rsd.Item("ps_KeepGPS").ToString)
                rsd.Close()
            End If

            ' Delete mode disables the whole group so the loaded values can be viewed but not
            ' changed; only the action and cancel buttons stay usable.
            If _dlgStatus = modGlobal.DialogFormStatus.DialogFormDelete Then 'must be first if the object is disabled
                Me.GroupBox4.Enabled = False
                Me.Text = "Delete a Plant Status"
                Me.cmdAction.Text = "Delete"
                Me.cmdAction.Focus()
            ElseIf _dlgStatus = modGlobal.DialogFormStatus.DialogFormAdd Then
                Me.Text = "Add a Plant Status"
                Me.cmdAction.Text = "Save"
                Me.txtName.Focus()
            ElseIf _dlgStatus = modGlobal.DialogFormStatus.DialogFormEdit Then
                Me.Text = "Edit a Plant Status"
                Me.cmdAction.Text = "Save"
                Me.txtName.Focus()
            End If

            ' Runs after the row values are loaded. EditRecord and ValidateRecord later compare
            ' each control with its Tag to detect changes.
            modGlobal.FillTagsInFrame(Me.GroupBox4)

        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "ShowMe")
        Finally
            ' State is used as a Boolean here. Closed is zero, so the connection is closed only
            ' when it is not already in the Closed state.
            If cnn.State Then
                cnn.Close()
            End If
        End Try


    End Sub

#End Region

#Region "Record Status Functions"

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Try
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "cmdCancel_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Every mode validates first. A validation failure exits without closing, so the user can
    ''' correct the input or cancel. A failed write still closes the dialog, but with DialogResult
    ''' Cancel.
    ''' </summary>
    Private Sub cmdAction_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAction.Click
        Try
            Dim blnSuccess As Boolean

            Select Case _dlgStatus
                Case DialogFormStatus.DialogFormAdd
                    blnSuccess = ValidateRecord()
                    If blnSuccess Then
                        blnSuccess = AddRecord()
                    Else
                        Exit Sub
                    End If
                Case DialogFormStatus.DialogFormDelete
                    blnSuccess = ValidateRecord()
                    If blnSuccess Then
                        blnSuccess = DeleteRecord()
                    Else
                        Exit Sub
                    End If
                Case DialogFormStatus.DialogFormEdit
                    blnSuccess = ValidateRecord()
                    If blnSuccess Then
                        blnSuccess = EditRecord()
                    Else
                        Exit Sub
                    End If

            End Select

            If blnSuccess Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            End If

            Me.Close()
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "cmdAction_Click")
        End Try
    End Sub

    Private Function ValidateRecord() As Boolean
        Try
            ' Trimming happens before the checks, so a description of only spaces counts as empty.
            modGlobal.TrimTextBoxesInFrame(Me.GroupBox4)
            If _dlgStatus = modGlobal.DialogFormStatus.DialogFormDelete Then
                If Not ValidateDelete() Then
                    Return (False)
                End If
            Else

                If Me.txtName.Text.Length = 0 Then
                    MessageBox.Show("You must enter a Plant Status Description.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Me.txtName.Focus()
                    My.Application.DoEvents()
                    Return (False)
                End If
                ' In edit mode, an unchanged description would always match its own row. The
                ' uniqueness query is skipped in that case so the record can still be saved.
                Dim blnMustCheckForUniqueID As Boolean = True
                If _dlgStatus = modGlobal.DialogFormStatus.DialogFormEdit Then
                    If txtName.Text = txtName.Tag.ToString Then
                        blnMustCheckForUniqueID = False
                    End If
                End If
                If blnMustCheckForUniqueID Then
                    ' The Integer count is treated as a Boolean here. Any nonzero value, including
                    ' the -1 returned on error, blocks the save.
                    If CheckForUniqueID(Me.txtName.Text) Then
                        MessageBox.Show("This Plant Status is already in use.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        Me.txtName.Focus()
                        My.Application.DoEvents()
                        Return (False)
                    End If
                End If
            End If


            Return (True)
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "ValidateRecord")
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' Asks for confirmation, then counts plants that reference this status. It returns True only
    ''' when the user answers Yes and the count is zero. Answering No keeps the dialog open, because
    ''' cmdAction_Click exits on False.
    ''' </summary>
    Private Function ValidateDelete() As Boolean
        Dim rsd As OleDbDataReader
        Dim cnn As OleDbConnection = New OleDbConnection(modGlobal.gstrConnectionString)
        Try
            If MessageBox.Show("Are you sure you want to delete this Plant Status?", My.Application.Info.Description, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                ' The ID is concatenated as an integer string. The count query therefore needs no
                ' parameters.
                Dim strSQL As String = "Select count(*) as cnt from v_Table_Plants where pl_PlantStatusID = " & _intID.ToString & " "
                cnn.Open()
                Dim cmd As OleDbCommand = New OleDbCommand(strSQL, cnn)
                rsd = cmd.ExecuteReader
                rsd.Read()
                ' A count query returns exactly one row, so a single Read is enough.
                Dim intCount As Integer = CInt(rsd.Item("cnt"))
                rsd.Close()
                If intCount > 0 Then
                    MessageBox.Show("This Plant Status is used in one or more Plants. Please change or delete these plants before deleting this Plant Status. ", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Me.cmdCancel.Focus()
                    My.Application.DoEvents()
                    Return (False)
                End If
                Return (True)
            Else
                Return (False)
            End If
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "ValidateDelete")
            Return (False)
        Finally
            If cnn.State Then
                cnn.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Returns how many rows already use the given description, or -1 if the query fails. The text
    ''' is passed as a positional parameter that fills the single "?" placeholder.
    ''' </summary>
    Private Function CheckForUniqueID(ByVal Text As String) As Integer
        Dim rsd As OleDbDataReader
        Dim cnn As OleDbConnection = New OleDbConnection(modGlobal.gstrConnectionString)
        Try
            Dim strSQL As String = "Select count(*) as cnt from v_Combo_PlantStatus where ps_Description = ? "
            cnn.Open()
            Dim cmd As OleDbCommand = New OleDbCommand(strSQL, cnn)
            cmd.Parameters.AddWithValue("@ps_Description", Text)
            rsd = cmd.ExecuteReader
            rsd.Read()
            Dim intCount As Integer = CInt(rsd.Item("cnt"))
            rsd.Close()
            cnn.Close()
            Return intCount
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "CheckForUniqueID")
            If cnn.State Then
                cnn.Close()
            End If
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Builds the INSERT and opens a transaction in the first Try. The second Try runs the
    ''' statements, so Rollback is only reached once a transaction exists. On any failure, gintNewID
    ''' is reset to 0 and False is returned.
    ''' </summary>
    Private Function AddRecord() As Boolean
        Dim cnn As OleDbConnection = New OleDbConnection(modGlobal.gstrConnectionString)
        Dim cmd As OleDbCommand
        Dim trn As OleDbTransaction
        Dim strSQL As String
        Try
            Dim sBuild As StringBuilder = New StringBuilder

            sBuild.Append("INSERT INTO v_Combo_PlantStatus ")
            sBuild.Append("( ")
            sBuild.Append("ps_Description, ")
            sBuild.Append("ps_AllowInspections, ")
            sBuild.Append("ps_KeepGPS")
            sBuild.Append(") VALUES (")

            sBuild.Append("?, ")
            ' Inserts True for ps_AllowInspections no matter what the checkbox shows. Only the
            ' description and KeepGPS come from the form.
            sBuild.Append("True, ")
            ' Concatenating a Boolean yields its text, so the literal True or False goes straight
            ' into the SQL. For example, a checked box produces "?, True, True )".
            sBuild.Append(chkKeepGPS.Checked & " ")

            sBuild.Append(")")

            strSQL = sBuild.ToString
            cnn.Open()
            trn = cnn.BeginTransaction

        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "AddRecord")
            If cnn.State Then
                cnn.Close()
            End If
            modGlobal.gintNewID = 0
            Return (False)
        End Try

        Try
            cmd = New OleDbCommand(strSQL, cnn, trn)
            cmd.Parameters.AddWithValue("@ps_Description", txtName.Text)
            cmd.ExecuteNonQuery()

            ' @@IDENTITY is read on the same connection and transaction right after the insert, so
            ' it returns the key that insert generated.
            Dim cmdID As New OleDbCommand("SELECT @@IDENTITY", cnn, trn)
            Dim rsd As OleDbDataReader = cmdID.ExecuteReader
            rsd.Read()
            _intID = CInt(rsd.Item(0))
            rsd.Close()

            ' The timestamp procedure runs inside the same transaction, so it commits or rolls
            ' back together with the insert.
            strSQL = "exec v_Update_Timestamp"
            cmd = New OleDbCommand(strSQL, cnn, trn)
            cmd.ExecuteNonQuery()

            trn.Commit()

            ' Set only after Commit succeeds, so callers never see the ID of a rolled-back row.
            modGlobal.gintNewID = _intID

            Return (True)
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "AddRecord")
            trn.Rollback()
            modGlobal.gintNewID = 0
            Return (False)
        Finally
            If cnn.State Then
                cnn.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Builds an UPDATE containing only the fields whose current value differs from the control's
    ''' Tag. If nothing changed, no statement runs and the method still returns True.
    ''' </summary>
    Private Function EditRecord() As Boolean
        Dim cnn As OleDbConnection = New OleDbConnection(modGlobal.gstrConnectionString)
        Dim cmd As OleDbCommand
        Dim trn As OleDbTransaction
        Dim strSQL As String
        Dim strDescription As String = Nothing
        Try
            Dim sBuild As StringBuilder = New StringBuilder
            sBuild.Append("UPDATE v_Combo_PlantStatus SET ")

            ' Records the length of the fixed prefix. If the length is the same after the checks,
            ' no SET clause was added.
            Dim intBase As Integer = sBuild.ToString.Length

            With Me.txtName
                If .Text <> .Tag.ToString Then
                    ' Remembering the new text also tells the second Try whether the statement has
                    ' a "?" that needs a parameter.
                    strDescription = .Text
                    sBuild.Append("ps_Description = ?, ")
                End If
            End With
            With Me.chkKeepGPS
                ' Both sides are compared as strings, so the Tag must hold "True" or "False" text
                ' for an unchanged box to compare equal.
                If .Checked.ToString <> .Tag.ToString Then
                    sBuild.Append("ps_KeepGPS = " & .Checked & ", ")
                End If
            End With

            strSQL = sBuild.ToString

            If strSQL.Length = intBase Then
                strSQL = ""
            Else
                ' Removes the trailing ", " left by the last SET clause. For example, if only
                ' KeepGPS changed to checked on ID 7, the SQL becomes "UPDATE v_Combo_PlantStatus
                ' SET ps_KeepGPS = True WHERE ps_ID = 7".
                strSQL = strSQL.Substring(0, strSQL.Length - 2)
                strSQL = strSQL & " WHERE ps_ID = " & _intID.ToString

            End If
            cnn.Open()
            trn = cnn.BeginTransaction
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "EditRecord")
            If cnn.State Then
                cnn.Close()
            End If
            Return (False)
        End Try
        Try
            ' With no changes, the empty transaction is committed and the timestamp procedure is
            ' not run.
            If strSQL.Length > 0 Then
                cmd = New OleDbCommand(strSQL, cnn, trn)
                If strDescription IsNot Nothing Then
                    cmd.Parameters.AddWithValue("@ps_Description", strDescription)
                End If
                cmd.ExecuteNonQuery()

                strSQL = "exec v_Update_Timestamp"
                cmd = New OleDbCommand(strSQL, cnn, trn)
                cmd.ExecuteNonQuery()

            End If
            trn.Commit()
            Return (True)
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "EditRecord")
            trn.Rollback()
            Return (False)
        Finally
            If cnn.State Then
                cnn.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Deletion assumes ValidateDelete has already confirmed that no plant references this status.
    ''' The delete and the timestamp procedure run in one transaction and are rolled back together
    ''' if either fails.
    ''' </summary>
    Private Function DeleteRecord() As Boolean
        Dim cnn As OleDbConnection = New OleDbConnection(modGlobal.gstrConnectionString)
        Dim cmd As OleDbCommand
        Dim trn As OleDbTransaction
        Dim strSQL As String
        Try
            cnn.Open()
            trn = cnn.BeginTransaction
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "DeleteRecord")
            If cnn.State Then
                cnn.Close()
            End If
            Return (False)
        End Try
        Try
            strSQL = "delete from v_Combo_PlantStatus where ps_ID = " & _intID.ToString
            cmd = New OleDbCommand(strSQL, cnn, trn)
            cmd.ExecuteNonQuery()

            strSQL = "exec v_Update_Timestamp"
            cmd = New OleDbCommand(strSQL, cnn, trn)
            cmd.ExecuteNonQuery()

            trn.Commit()
            Return (True)
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "DeleteRecord")
            trn.Rollback()
            Return (False)
        Finally
            If cnn.State Then
                cnn.Close()
            End If
        End Try
    End Function

#End Region


End Class
