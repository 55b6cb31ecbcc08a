''' <summary>
''' Modal dialog that adds, edits or deletes one row of v_List_RiskAcceptability, a code and
''' description pair, chosen by the mode and record ID handed to ShowMe. ShowMe stores both in
''' fields before showing the form. Load reads them to fill the text boxes for edit or delete and to
''' set the title and action button, then tags the controls. Clicking the action button runs
''' ValidateRecord and then the matching AddRecord, EditRecord or DeleteRecord, and the dialog
''' closes with OK only when that write commits. Each database method opens its own OleDb connection
''' from gstrConnectionString, and each write also runs v_Update_Timestamp in the same transaction.
''' </summary>
Public Class dlgRiskAcceptability

    ''' <summary>
    ''' Mode passed to ShowMe; Load, the action button and validation all branch on it.
    ''' </summary>
    Private _dlgStatus As DialogFormStatus
    ''' <summary>
    ''' Record key for edit and delete; AddRecord overwrites it with the new identity after an
    ''' insert.
    ''' </summary>
    Private _intID As Integer

    Friend Function ShowMe(ByVal DialogStatus As DialogFormStatus, ByVal ID As Integer) As DialogResult

        Try
            Me._dlgStatus = DialogStatus
            Me._intID = ID
            ' Fields are set before ShowDialog because the Load handler, which runs inside
            ' ShowDialog, reads them.
            ShowMe = MyBase.ShowDialog()
            Exit Function

        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "ShowMe")
            ' Nothing converts to DialogResult.None, the enum's zero value, so the caller sees
            ' neither OK nor Cancel after an error.
            ShowMe = Nothing
            Exit Function
        End Try

    End Function

    Private Sub dlgRiskAcceptability_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim cnn As New OleDb.OleDbConnection(gstrConnectionString)

        Try

            Me.Icon = My.Resources.arboicon
            cnn.Open()

            ' Add mode skips this block, so its text boxes start empty.
            If Me._dlgStatus = DialogFormStatus.DialogFormDelete Or Me._dlgStatus = DialogFormStatus.DialogFormEdit Then
                ' populate controls based on selected record

                Dim sdrRecord As OleDb.OleDbDataReader
                Dim strSQL As String
                Dim cmd As OleDb.OleDbCommand

                ' get selected record
                strSQL = "SELECT * FROM v_List_RiskAcceptability where ra_ID = " & _
                            Me._intID.ToString

                cmd = New OleDb.OleDbCommand(strSQL, cnn)
                sdrRecord = cmd.ExecuteReader
                ' If no row matches the ID, Read returns False and the field reads below throw;
                ' the Catch reports it, and the title and button text are then left unset.
                sdrRecord.Read()

                Me.txtCode.Text = sdrRecord("ra_Code").ToString
                Me.txtDescription.Text = sdrRecord("ra_Description").ToString

                sdrRecord.Close()

            End If

            If Me._dlgStatus = DialogFormStatus.DialogFormDelete Then

                ' Disabling the group makes the loaded values read-only while the user confirms
                ' the delete.
                Me.GroupBox4.Enabled = False
                ' delete
                Me.Text = "Delete a Risk Acceptability"
                Me.cmdAction.Text = "Delete"
                Me.cmdAction.Focus()

            ElseIf Me._dlgStatus = DialogFormStatus.DialogFormAdd Then
                ' add
                Me.Text = "Add a Risk Acceptability"
                Me.cmdAction.Text = "Save"
                Me.txtDescription.Focus()

            ElseIf Me._dlgStatus = DialogFormStatus.DialogFormEdit Then
                ' edit
                Me.Text = "Edit a Risk Acceptability"
                Me.cmdAction.Text = "Save"
                Me.txtDescription.Focus()

            End If

            ' Called after the text boxes are filled; ValidateRecord and EditRecord later compare
            ' each box's Text with its Tag to decide what changed.
            Call FillTagsInFrame(Me.GroupBox4)

        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "ShowMe")
        Finally
            ' ConnectionState.Closed is zero, so the implicit Boolean conversion is True for any
            ' state other than closed.
            If cnn.State Then cnn.Close()
        End Try

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        Try
            Me.DialogResult = DialogResult.Cancel
            Me.Close()

        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "cmdCancel_Click")
        End Try

    End Sub

    Private Sub cmdAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAction.Click

        Dim blnAns As Boolean

        Try
            ' perform action based on status
            Select Case Me._dlgStatus
                ' Each branch returns without closing when validation fails, leaving the dialog
                ' open so the user can correct input, or after declining a delete confirmation.
                Case DialogFormStatus.DialogFormAdd
                    blnAns = Me.ValidateRecord
                    If blnAns Then
                        blnAns = Me.AddRecord()
                    Else
                        Exit Sub
                    End If
                Case DialogFormStatus.DialogFormDelete
                    blnAns = Me.ValidateRecord
                    If blnAns Then
                        blnAns = Me.DeleteRecord()
                    Else
                        Exit Sub
                    End If
                Case DialogFormStatus.DialogFormEdit
                    blnAns = Me.ValidateRecord
                    If blnAns Then
                        blnAns = Me.EditRecord()
                    Else
                        Exit Sub
                    End If
            End Select

            ' A failed write still closes the dialog, but with Cancel, so only OK signals a
            ' completed change.
            If blnAns Then
                Me.DialogResult = DialogResult.OK
            Else
                Me.DialogResult = DialogResult.Cancel
            End If
            Me.Close()

        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "cmdAction_Click")
        End Try


    End Sub

    Private Function ValidateRecord() As Boolean

        Try

            ' Trimming first makes whitespace-only entries count as empty in the length checks
            ' below.
            Call TrimTextBoxesInFrame(Me.GroupBox4)

            ' Delete mode skips the field checks and only asks for confirmation and checks for
            ' referencing inspections.
            If Me._dlgStatus = DialogFormStatus.DialogFormDelete Then
                If Not ValidateDelete() Then
                    ValidateRecord = False
                    Exit Function
                End If
            Else
                If Me.txtCode.Text.Length = 0 Then
                    Call MessageBox.Show("You must enter a Code.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Call Me.txtCode.Focus()
                    ' DoEvents lets the pending focus change be processed before the validation
                    ' returns.
                    Call My.Application.DoEvents()
                    ValidateRecord = False
                    Exit Function
                End If

                If Me.txtDescription.Text.Length = 0 Then
                    Call MessageBox.Show("You must enter a Risk Acceptability Description.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Call Me.txtDescription.Focus()
                    Call My.Application.DoEvents()
                    ValidateRecord = False
                    Exit Function
                End If

                ' In edit mode an unchanged description skips the duplicate check, so the record
                ' does not collide with its own row; e.g. editing only the code of a row whose
                ' description stays Low never queries for Low.
                Dim blnCheck As Boolean = True
                ' check name if changed or if add
                If Me._dlgStatus = DialogFormStatus.DialogFormEdit Then
                    If Me.txtDescription.Text = Me.txtDescription.Tag.ToString Then
                        blnCheck = False
                    End If
                End If

                If blnCheck Then
                    ' The Integer count is used as a Boolean: 0 passes, while any other value,
                    ' including the -1 returned on error, shows the duplicate message.
                    If Me.CheckForUniqueID(Me.txtDescription.Text) Then
                        Call MessageBox.Show("The RiskAcceptability is already in use.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        Call Me.txtDescription.Focus()
                        Call My.Application.DoEvents()
                        ValidateRecord = False
                        Exit Function
                    End If
                End If

            End If

            ValidateRecord = True

        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "ValidateRecord")
            ValidateRecord = False
            Exit Function
        End Try


    End Function

    Private Function ValidateDelete() As Boolean

        Dim cnn As New OleDb.OleDbConnection(gstrConnectionString)

        Try

            ' Answering No returns False without touching the database, which the click handler
            ' treats like a failed validation.
            If MessageBox.Show("Are you sure you want to delete this Risk Acceptability?", My.Application.Info.Description, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                Dim strSQL As String
                Dim sdrRecord As OleDb.OleDbDataReader
                Dim cmd As OleDb.OleDbCommand
                Dim intCnt As Integer

                ' see if instance in inspection
                strSQL = "Select count(*) as cnt from v_Table_Inspections " & _
                         "where in_RiskAcceptabilityID = " & Me._intID.ToString & " "

                cnn.Open()
                cmd = New OleDb.OleDbCommand(strSQL, cnn)
                sdrRecord = cmd.ExecuteReader()
                sdrRecord.Read()
                ' Counts inspections whose in_RiskAcceptabilityID points at this record; any
                ' nonzero count blocks the delete.
                intCnt = CType(sdrRecord("cnt"), Integer)

                sdrRecord.Close()
                If intCnt > 0 Then
                    Call MessageBox.Show("This Risk Acceptability is used in one or more inspections. " & _
                                         "Please change or delete these inspections before deleting this Zoning. ", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Call Me.cmdCancel.Focus()
                    Call My.Application.DoEvents()
                    ValidateDelete = False
                    Exit Function
                End If

                ValidateDelete = True

            Else
                ValidateDelete = False
            End If

        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "ValidateDelete")
            ValidateDelete = False
            Exit Function
        Finally
            If cnn.State Then cnn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Returns the number of rows with exactly this description, or -1 if the query fails; the text
    ''' is bound as a parameter rather than joined into the SQL.
    ''' </summary>
    Private Function CheckForUniqueID(ByVal Text As String) As Integer

        Dim cnn As New OleDb.OleDbConnection(gstrConnectionString)

        Try

            Dim strSQL As String
            Dim sdrRecord As OleDb.OleDbDataReader
            Dim cmd As OleDb.OleDbCommand
            Dim intCnt As Integer

            strSQL = "Select count(*) as cnt from v_List_RiskAcceptability " & _
                        "where ra_Description = ? "

            cnn.Open()
            cmd = New OleDb.OleDbCommand(strSQL, cnn)
            cmd.Parameters.AddWithValue("@Description", Text)
            sdrRecord = cmd.ExecuteReader()
            sdrRecord.Read()
            intCnt = CType(sdrRecord("cnt"), Integer)
            sdrRecord.Close()
            cnn.Close()

            CheckForUniqueID = intCnt

        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "CheckForUniqueID")
            If cnn.State Then cnn.Close()
            CheckForUniqueID = -1
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' Inserts the code and description, reads the new key and runs the timestamp procedure in one
    ''' transaction, setting gintNewID and returning True only after the commit.
    ''' </summary>
    Private Function AddRecord() As Boolean
        ' add new record

        Dim cnn As New OleDb.OleDbConnection(gstrConnectionString)
        Dim tran As OleDb.OleDbTransaction
        Dim strCmd As String

        Try
            Dim sb As New System.Text.StringBuilder
            With sb
                .Append("INSERT INTO v_List_RiskAcceptability " & _
                        "( ra_Code, ra_Description")
                .Append(") VALUES (")
                .Append("?, ")
                .Append("? ")
                .Append(")")
            End With
            strCmd = sb.ToString

            ' Opening the connection and transaction in a separate Try means the second block's
            ' Rollback only runs once tran exists.
            cnn.Open()
            tran = cnn.BeginTransaction()

        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "AddRecord")
            If cnn.State Then cnn.Close()
            gintNewID = 0
            AddRecord = False
            Exit Function
        End Try

        Try
            ' run Command
            Dim sdrRecord As OleDb.OleDbDataReader
            Dim cmd As OleDb.OleDbCommand
            Dim cmdT As OleDb.OleDbCommand

            cmdT = New OleDb.OleDbCommand(strCmd, cnn, tran)
            ' OleDb binds ? placeholders by position, so parameters must be added in column order;
            ' their names play no part in matching.
            cmdT.Parameters.AddWithValue("@Code", Me.txtCode.Text)
            cmdT.Parameters.AddWithValue("@Description", Me.txtDescription.Text)
            cmdT.ExecuteNonQuery()

            ' @@IDENTITY is read on the same connection and transaction, so it returns the key
            ' generated by the insert just run.
            cmd = New OleDb.OleDbCommand("SELECT @@IDENTITY", cnn, tran)
            sdrRecord = cmd.ExecuteReader
            sdrRecord.Read()
            Me._intID = CInt(sdrRecord(0))
            sdrRecord.Close()

            ' Running the timestamp procedure inside the transaction makes it commit or roll back
            ' together with the insert.
            strCmd = "exec v_Update_Timestamp"
            cmdT = New OleDb.OleDbCommand(strCmd, cnn, tran)
            cmdT.ExecuteNonQuery()

            tran.Commit()

            gintNewID = Me._intID

            AddRecord = True

        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "AddRecord")
            tran.Rollback()
            ' gintNewID is reset to 0 on both failure paths so an ID from an earlier add is not
            ' left behind.
            gintNewID = 0
            AddRecord = False
            Exit Function
        Finally
            If cnn.State Then cnn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Builds an UPDATE with only the columns whose Text differs from their Tag, collecting the
    ''' values in lstValues in the same order as their placeholders.
    ''' </summary>
    Private Function EditRecord() As Boolean

        Dim cnn As New OleDb.OleDbConnection(gstrConnectionString)
        Dim tran As OleDb.OleDbTransaction
        Dim strCmd As String
        Dim lstValues As New List(Of String)

        Try
            Dim sb As New System.Text.StringBuilder
            Dim intLength As Integer

            With sb
                .Append("UPDATE v_List_RiskAcceptability SET ")
                ' The length of the bare prefix lets the code tell afterwards whether any column
                ' was appended.
                intLength = .ToString.Length
                With Me.txtCode
                    If .Text <> .Tag.ToString Then
                        sb.Append("ra_Code = ?, ")
                        lstValues.Add(.Text)
                    End If
                End With

                With Me.txtDescription
                    If .Text <> .Tag.ToString Then
                        sb.Append("ra_Description = ?, ")
                        lstValues.Add(.Text)
                    End If
                End With

                strCmd = .ToString
                If strCmd.Length = intLength Then
                    strCmd = ""
                Else
                    ' Drops the trailing comma and space; e.g. with only the description changed,
                    ' SET ra_Description = ?, becomes SET ra_Description = ? and then gets WHERE
                    ' ra_ID = 7 for ID 7.
                    strCmd = strCmd.Substring(0, strCmd.Length - 2)
                    strCmd = strCmd & " WHERE ra_ID = " & Me._intID.ToString
                End If

                cnn.Open()
                tran = cnn.BeginTransaction()

            End With

        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "EditRecord")
            If cnn.State Then cnn.Close()
            EditRecord = False
            Exit Function
        End Try

        Try
            ' When nothing changed the command is empty, so neither the update nor the timestamp
            ' runs, yet the empty transaction is committed and True is returned.
            If strCmd.Length > 0 Then
                Dim cmd As OleDb.OleDbCommand

                cmd = New OleDb.OleDbCommand(strCmd, cnn, tran)
                For intIndex As Integer = 0 To lstValues.Count - 1
                    ' Parameter names are only labels; the loop order matches the order in which
                    ' the SET clauses were appended.
                    cmd.Parameters.AddWithValue("@p" & intIndex.ToString, lstValues(intIndex))
                Next
                cmd.ExecuteNonQuery()

                strCmd = "exec v_Update_Timestamp"
                cmd = New OleDb.OleDbCommand(strCmd, cnn, tran)
                cmd.ExecuteNonQuery()

            End If

            tran.Commit()
            EditRecord = True

        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "EditRecord")
            tran.Rollback()
            EditRecord = False
            Exit Function
        Finally
            If cnn.State Then cnn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Deletes the row by ID and runs the timestamp procedure in one transaction; ValidateDelete
    ''' has already refused records used by inspections.
    ''' </summary>
    Private Function DeleteRecord() As Boolean

        Dim cnn As New OleDb.OleDbConnection(gstrConnectionString)
        Dim tran As OleDb.OleDbTransaction
        Dim strCmd As String

        Try

            cnn.Open()
            tran = cnn.BeginTransaction()

        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "DeleteRecord")
            If cnn.State Then cnn.Close()
            DeleteRecord = False
            Exit Function
        End Try

        Try
            Dim cmd As OleDb.OleDbCommand

            strCmd = "delete from v_List_RiskAcceptability where ra_ID = " & _
                Me._intID.ToString
            cmd = New OleDb.OleDbCommand(strCmd, cnn, tran)
            cmd.ExecuteNonQuery()
            strCmd = "exec v_Update_Timestamp"
            cmd = New OleDb.OleDbCommand(strCmd, cnn, tran)
            cmd.ExecuteNonQuery()

            tran.Commit()
            DeleteRecord = True

        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "DeleteRecord")
            ' rollback transaction
            tran.Rollback()
            ' Rollback also undoes the delete when the timestamp procedure fails after it.
            DeleteRecord = False
            Exit Function
        Finally
            If cnn.State Then cnn.Close()
        End Try

    End Function

End Class
