''' <summary>
''' A modal dialog that adds, edits or deletes one soil type row, chosen by the mode and ID that
''' ShowMe stores before the form is shown. For edit and delete, Load reads the current name and
''' FillTagsInFrame stores the original values in the group box's tags. ValidateRecord and
''' EditRecord later compare the text against those tags. The action button runs ValidateRecord,
''' then AddRecord, EditRecord or DeleteRecord, and closes with OK on success or Cancel otherwise.
''' Each database step opens and closes its own connection, and each write runs v_Update_Timestamp
''' in the same transaction, so the row change and the timestamp commit or roll back together.
''' </summary>
Public Class dlgSoilType

    ''' <summary>
    ''' The mode that Load, cmdAction_Click and ValidateRecord branch on, so it must be set before
    ''' ShowDialog runs.
    ''' </summary>
    Private _dlgStatus As modGlobal.DialogFormStatus
    ''' <summary>
    ''' Key of the row being edited or deleted; AddRecord overwrites it with the identity of the
    ''' newly inserted row.
    ''' </summary>
    Private _intID As Integer

    ''' <summary>
    ''' Both fields are assigned before ShowDialog because the Load handler reads them. If an
    ''' exception is caught, the function falls through and returns DialogResult.None.
    ''' </summary>
    Friend Function ShowMe(ByVal DialogStatus As modGlobal.DialogFormStatus, ByVal ID As Integer) As DialogResult
        Try
            _dlgStatus = DialogStatus
            _intID = ID
            Return Me.ShowDialog()
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "ShowMe")
        End Try
    End Function

    Private Sub dlgSoilType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim conOpen As New OleDb.OleDbConnection(modGlobal.gstrConnectionString)
        Try
            Me.Icon = My.Resources.arboicon
            conOpen.Open()

            ' Only edit and delete need existing data; in add mode the name box starts empty.
            If _dlgStatus = modGlobal.DialogFormStatus.DialogFormDelete _
                Or _dlgStatus = modGlobal.DialogFormStatus.DialogFormEdit Then
                'Get data and display
                Dim strSQL = "SELECT * FROM v_List_SoilType where so_ID = " & _intID.ToString
                Dim drdSystem As OleDb.OleDbDataReader
                Dim cmdSearch As OleDb.OleDbCommand
                cmdSearch = New OleDb.OleDbCommand(strSQL, conOpen)
                drdSystem = cmdSearch.ExecuteReader
                ' The lookup is by key, so only the first row is read and only so_Name is
                ' displayed.
                drdSystem.Read()
                Me.txtName.Text = drdSystem("so_Name").ToString()
                drdSystem.Close()
            End If

            If _dlgStatus = modGlobal.DialogFormStatus.DialogFormDelete Then
                ' Delete a record
                Me.GroupBox4.Enabled = False
                Me.Text = "Delete Soil Type"
                Me.cmdAction.Text = "Delete"
                cmdAction.Focus()
            ElseIf _dlgStatus = modGlobal.DialogFormStatus.DialogFormAdd Then
                Me.Text = "Add Soil Type"
                Me.cmdAction.Text = "Save"
                txtName.Focus()
            ElseIf _dlgStatus = modGlobal.DialogFormStatus.DialogFormEdit Then
                Me.Text = "Edit Soil Type"
                Me.cmdAction.Text = "Save"
                txtName.Focus()
            End If

            'Save Original Values in Tags
            modGlobal.FillTagsInFrame(GroupBox4)

        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "ShowMe")
        Finally
            ' The connection is closed whether or not the read succeeded; the form still opens
            ' after a reported error.
            If conOpen.State <> ConnectionState.Closed Then conOpen.Close()
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Try
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "cmdCancel_Click")
        End Try
    End Sub

    Private Sub cmdAction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAction.Click
        Dim blnOK As Boolean
        Try
            ' Every mode validates first. A failed validation exits without closing, so the dialog
            ' stays open for correction. A mode matching no case leaves blnOK False and the dialog
            ' closes with Cancel.
            Select Case _dlgStatus

                Case modGlobal.DialogFormStatus.DialogFormAdd
                    blnOK = ValidateRecord()
                    If blnOK Then
                        blnOK = AddRecord()
                    Else
                        Exit Sub
                    End If

                Case modGlobal.DialogFormStatus.DialogFormDelete
                    blnOK = ValidateRecord()
                    If blnOK Then
                        blnOK = DeleteRecord()
                    Else
                        Exit Sub
                    End If

                Case modGlobal.DialogFormStatus.DialogFormEdit
                    blnOK = ValidateRecord()
                    If blnOK Then
                        blnOK = EditRecord()
                    Else
                        Exit Sub
                    End If

            End Select

            ' A failed write closes the dialog with Cancel, the same result the Cancel button
            ' gives.
            If blnOK Then
                Me.DialogResult = DialogResult.OK
            Else
                Me.DialogResult = DialogResult.Cancel
            End If
            Me.Close()

        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "cmdAction_Click")
        End Try
    End Sub

    Private Function ValidateRecord() As Boolean
        Try
            ' Trimming happens before any check, so a name made only of spaces becomes empty and
            ' fails the length test. The trimmed text is also what gets compared and saved.
            modGlobal.TrimTextBoxesInFrame(GroupBox4)

            ' Delete skips the name checks because the field is disabled; only the confirmation
            ' and the usage check apply.
            If _dlgStatus = modGlobal.DialogFormStatus.DialogFormDelete Then
                If ValidateDelete() = False Then
                    Return False
                Else
                    Return True
                End If
            End If

            If txtName.Text.Length = 0 Then
                MessageBox.Show("You must enter a Name.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                txtName.Focus()
                ' DoEvents lets the focus change be processed before control returns to the click
                ' handler.
                My.Application.DoEvents()
                Return False
            End If

            Dim blnChkUniqueName As Boolean = True
            ' When an edited name still equals the value stored in its Tag at load time, the
            ' uniqueness query is skipped. Otherwise the row's own name would count as a
            ' duplicate: saving "Clay" unchanged would find a count of 1 and be rejected.
            If _dlgStatus = modGlobal.DialogFormStatus.DialogFormEdit Then
                If txtName.Text = txtName.Tag.ToString Then
                    blnChkUniqueName = False
                End If
            End If

            If blnChkUniqueName = True Then
                ' Any non-zero result blocks the save. This includes -1 from a failed lookup,
                ' which also shows the "already in use" message after ProcessError has reported
                ' the error.
                Select Case CheckForUniqueID(txtName.Text)
                    Case 0
                    Case Else
                        MessageBox.Show("The Name is already in use.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        txtName.Focus()
                        My.Application.DoEvents()
                        Return False
                End Select
            End If

            Return True
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "ValidateRecord")
            Return False
        End Try
    End Function

    Private Function ValidateDelete() As Boolean

        Dim conOpen As New OleDb.OleDbConnection(modGlobal.gstrConnectionString)

        Try
            ' The confirmation comes first. Answering No returns False, so cmdAction_Click exits
            ' and the dialog stays open.
            If MessageBox.Show("Are you sure you want to delete this Soil Type?", My.Application.Info.Description, _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.Yes Then
                Return False
            End If
            
            ' Counts the plants that reference this soil type; any count above zero blocks the
            ' deletion.
            Dim strSQL As String = "Select count(*) as cnt from v_Table_Plants where pl_SoilTypeID = " & _intID.ToString & " "

            conOpen.Open()
            Dim drdSystem As OleDb.OleDbDataReader
            Dim command As OleDb.OleDbCommand
            command = New OleDb.OleDbCommand(strSQL, conOpen)
            drdSystem = command.ExecuteReader
            drdSystem.Read()
            Dim intCount As Integer = drdSystem.Item("cnt")
            drdSystem.Close()

            If intCount > 0 Then
                MessageBox.Show("This Soil Type is used for a plant and so can't be deleted. ", My.Application.Info.Description, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                cmdCancel.Focus()
                My.Application.DoEvents()
                Return False
            End If

            Return True

        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "ValidateDelete")
            Return False
        Finally
            If conOpen.State <> ConnectionState.Closed Then conOpen.Close()
        End Try

    End Function

    ''' <summary>
    ''' Returns the raw count of matching names: 0 when the name is free, 1 or more when it is
    ''' taken, and -1 after an error that ProcessError reported.
    ''' </summary>
    Private Function CheckForUniqueID(ByVal Name As String) As Integer
        ' returns 1 if record found, 0 if not found, -1 if error

        Dim conOpen As New OleDb.OleDbConnection(modGlobal.gstrConnectionString)
        Try
            Dim strSQL As String = "Select count(*) as cnt from v_List_SoilType where so_Name = ? "
            conOpen.Open()
            Dim drdSystem As OleDb.OleDbDataReader
            Dim command As OleDb.OleDbCommand
            command = New OleDb.OleDbCommand(strSQL, conOpen)
            ' OleDb binds parameters by their position against the ? markers, so the "@so_Name"
            ' label does not affect matching.
            command.Parameters.AddWithValue("@so_Name", Name)
            drdSystem = command.ExecuteReader
            drdSystem.Read()
            Dim intCount As Integer = drdSystem.Item("cnt")
            drdSystem.Close()
            Return intCount
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "CheckForUniqueID")
            Return -1
        Finally
            If conOpen.State <> ConnectionState.Closed Then conOpen.Close()
        End Try
    End Function

    ''' <summary>
    ''' The first Try builds the INSERT and opens a transaction. The second runs the insert, the
    ''' identity read and the timestamp update inside that transaction. gintNewID ends as the new
    ''' key on success and 0 on any failure.
    ''' </summary>
    Private Function AddRecord() As Boolean
        'Returns true if success.
        Dim conOpen As New OleDb.OleDbConnection(modGlobal.gstrConnectionString)
        Dim trySCN As OleDb.OleDbTransaction
        Dim strSQL As String

        Try
            Dim sbdSQL As New System.Text.StringBuilder()
            sbdSQL.Append("INSERT INTO v_List_SoilType ( so_Name")
            sbdSQL.Append(") VALUES (")
            sbdSQL.Append("? ")
            sbdSQL.Append(")")
            strSQL = sbdSQL.ToString

            conOpen.Open()
            ' A failure before this point means no transaction exists, so the first Catch closes
            ' the connection itself instead of rolling back.
            trySCN = conOpen.BeginTransaction

        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "AddRecord")
            If conOpen.State <> ConnectionState.Closed Then conOpen.Close()
            modGlobal.gintNewID = 0
            Return False
        End Try

        Try
            Dim cmdInsert As New OleDb.OleDbCommand(strSQL, conOpen, trySCN)
            cmdInsert.Parameters.AddWithValue("@so_Name", txtName.Text)
            cmdInsert.ExecuteNonQuery()           ' Execute and start transaction

            Dim cmd As OleDb.OleDbCommand
            Dim drd As OleDb.OleDbDataReader

            ' Reading @@IDENTITY on the same connection and transaction, right after the insert,
            ' returns the key generated by that insert.
            cmd = New OleDb.OleDbCommand("SELECT @@IDENTITY", conOpen, trySCN)
            drd = cmd.ExecuteReader
            drd.Read()
            _intID = drd(0)               'Returns the new ID
            drd.Close()

            ' Running this inside the transaction means the timestamp and the new row are
            ' committed together or not at all.
            strSQL = "exec v_Update_Timestamp"
            cmdInsert = New OleDb.OleDbCommand(strSQL, conOpen, trySCN)
            cmdInsert.ExecuteNonQuery()

            trySCN.Commit()
            ' This is set only after Commit, so callers see a non-zero new ID only for a row that
            ' was actually saved.
            modGlobal.gintNewID = _intID
            Return True

        Catch ex As Exception
            'if there was an error, don't sign off date update and don't save record
            modGlobal.ProcessError(ex, Me.Name, "AddRecord")
            trySCN.Rollback()
            modGlobal.gintNewID = 0
            Return False
        Finally
            If conOpen.State <> ConnectionState.Closed Then conOpen.Close()
        End Try

    End Function

    ''' <summary>
    ''' Builds an UPDATE that contains only the columns whose text differs from the Tag stored at
    ''' load time.
    ''' </summary>
    Private Function EditRecord() As Boolean
        'Returns true if success.

        Dim conOpen As New OleDb.OleDbConnection(modGlobal.gstrConnectionString)
        Dim trySCN As OleDb.OleDbTransaction
        Dim strSQL As String

        Try

            Dim sbdSQL As New System.Text.StringBuilder
            sbdSQL.Append("UPDATE v_List_SoilType SET ")

            ' If initial SQL length is unchanged at end, no changes were made
            Dim intInitialLength As Integer = sbdSQL.ToString.Length

            With txtName
                If .Text <> .Tag.ToString Then
                    sbdSQL.Append("so_Name = ?, ")
                End If
            End With

            strSQL = sbdSQL.ToString()
            ' The base string "UPDATE v_List_SoilType SET " is 27 characters long. A changed name
            ' appends "so_Name = ?, ", giving 40 characters. Cutting the last 2 characters removes
            ' the ", " before WHERE is added. An unchanged name leaves the length at 27, and the
            ' SQL becomes empty.
            If strSQL.Length = intInitialLength Then
                strSQL = ""
            Else
                strSQL = strSQL.Substring(0, strSQL.Length - 2)    ' strip last comma
                strSQL = strSQL & " WHERE so_ID = " & _intID.ToString
            End If

            conOpen.Open()
            trySCN = conOpen.BeginTransaction
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "EditRecord")
            If conOpen.State <> ConnectionState.Closed Then conOpen.Close()
            Return False
        End Try

        Try
            ' Empty SQL means nothing changed. The transaction is then committed with no
            ' statements, the timestamp is not touched, and the function still returns True.
            If strSQL.Length > 0 Then
                Dim cmdSave As New OleDb.OleDbCommand(strSQL, conOpen, trySCN)
                ' so_Name is the only column that can appear in the statement, so this single
                ' parameter always fills its one ? marker.
                cmdSave.Parameters.AddWithValue("@so_Name", txtName.Text)
                cmdSave.ExecuteNonQuery()           'change data

                strSQL = "exec v_Update_Timestamp"
                Dim cmdInsert As New OleDb.OleDbCommand(strSQL, conOpen, trySCN)
                cmdInsert.ExecuteNonQuery()
            End If

            trySCN.Commit()
            Return True

        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "EditRecord")
            trySCN.Rollback()
            Return False
        Finally
            If conOpen.State <> ConnectionState.Closed Then conOpen.Close()
        End Try

    End Function

    ''' <summary>
    ''' The delete and the timestamp update share one transaction. The plant usage check ran
    ''' earlier, in ValidateDelete on a separate connection.
    ''' </summary>
    Private Function DeleteRecord() As Boolean
        'Returns true if success.

        Dim conOpen As New OleDb.OleDbConnection(modGlobal.gstrConnectionString)
        Dim trySCN As OleDb.OleDbTransaction
        Dim strSQL As String

        Try
            conOpen.Open()
            trySCN = conOpen.BeginTransaction
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "DeleteRecord")
            If conOpen.State <> ConnectionState.Closed Then conOpen.Close()
            Return False
        End Try

        Try
            strSQL = "delete from v_List_SoilType where so_ID = " & _intID.ToString
            Dim cmdDel As New OleDb.OleDbCommand(strSQL, conOpen, trySCN)
            cmdDel.ExecuteNonQuery()           ' delete

            strSQL = "exec v_Update_Timestamp"
            Dim cmdInsert As New OleDb.OleDbCommand(strSQL, conOpen, trySCN)
            cmdInsert.ExecuteNonQuery()

            trySCN.Commit()
            Return True

        Catch ex As Exception
            ' If there was an error, don't sign off date update and don't delete.
            modGlobal.ProcessError(ex, Me.Name, "DeleteRecord")
            ' Rolling back undoes the delete as well if the timestamp procedure fails, so neither
            ' change is kept.
            trySCN.Rollback()
            Return False
        Finally
            If conOpen.State <> ConnectionState.Closed Then conOpen.Close()
        End Try

    End Function


End Class
