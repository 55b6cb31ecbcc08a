Public Class dlgClimateZone
    Dim _dlgStatus As DialogFormStatus
    Dim _intID As Integer

    Friend Function ShowMe(ByVal DialogStatus As DialogFormStatus, ByVal ID As Integer) As DialogResult

        Dim dlgRes As DialogResult

        Try

            ' These fields must be set before ShowDialog, because the Load handler reads them to
            ' choose the mode and the record.
            _dlgStatus = DialogStatus
            _intID = ID

            dlgRes = Me.ShowDialog()

            Return dlgRes

        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")
            ' If an error occurs, dlgRes is never assigned, so DialogResult.None is returned.
            Return dlgRes
        End Try
    End Function

    Private Sub dlgClimateZone_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim cnDB As New OleDb.OleDbConnection(gstrConnectionString)
        Dim cmDB As OleDb.OleDbCommand
        Dim rs As OleDb.OleDbDataReader
        Dim strSQL As String

        Try

            Me.Icon = My.Resources.arboicon

            cnDB.Open()

            If _dlgStatus = DialogFormStatus.DialogFormDelete Or _dlgStatus = DialogFormStatus.DialogFormEdit Then
                'Get the database record 
                strSQL = "SELECT * FROM v_List_ClimateZone where cz_ID = " & _intID.ToString
                cmDB = New OleDb.OleDbCommand(strSQL, cnDB)
                rs = cmDB.ExecuteReader
                rs.Read()
                'Fill the controls on the screen with the information from the query.
                txtName.Text = rs("cz_Name").ToString
                rs.Close()
            End If

            If _dlgStatus = DialogFormStatus.DialogFormDelete Then
                ' Disabling the group stops the name being edited in delete mode; the delete path
                ' of ValidateRecord never checks the name.
                GroupBox4.Enabled = False
                Me.Text = "Delete Climate Zone"
                cmdAction.Text = "Delete"
                cmdAction.Focus()
            ElseIf _dlgStatus = DialogFormStatus.DialogFormAdd Then
                Me.Text = "Add Climate Zone"
                cmdAction.Text = "Save"
                txtName.Focus()
            ElseIf _dlgStatus = DialogFormStatus.DialogFormEdit Then
                Me.Text = "Edit Climate Zone"
                cmdAction.Text = "Save"
                txtName.Focus()
            End If

            ' Runs after txtName is filled. ValidateRecord and EditRecord compare txtName.Text
            ' with its Tag to detect whether the name was changed.
            FillTagsInFrame(GroupBox4)

            Exit Sub

        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")
            Exit Sub
        Finally
            'Tidy up.
            If cnDB.State Then
                cnDB.Close()
            End If

        End Try

    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        '----------------------------------------------------------------------
        ' When the user clicks cancel just close the dialog, 
        ' make sure you set the dialogResult to Cancel so the calling  
        ' procedure knows what action the user took.
        '----------------------------------------------------------------------

        Try

            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()

            Exit Sub

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdCancel_Click")
            Exit Sub
        End Try

    End Sub
    Private Sub cmdAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAction.Click

        '----------------------------------------------------------------------
        ' When the user clicks the action button call the appropriate function.
        '----------------------------------------------------------------------

        Dim blnReturn As Boolean

        Try
            ' First validate the data on the screen.
            Select Case _dlgStatus
                Case DialogFormStatus.DialogFormAdd
                    blnReturn = ValidateRecord()
                    If blnReturn Then
                        blnReturn = AddRecord()
                    Else
                        ' A failed validation leaves the dialog open so the user can correct the
                        ' entry or cancel.
                        Exit Sub
                    End If
                Case DialogFormStatus.DialogFormDelete
                    blnReturn = ValidateRecord()
                    If blnReturn Then
                        blnReturn = DeleteRecord()
                    Else
                        Exit Sub
                    End If
                Case DialogFormStatus.DialogFormEdit
                    blnReturn = ValidateRecord()
                    If blnReturn Then
                        blnReturn = EditRecord()
                    Else
                        Exit Sub
                    End If


            End Select

            ' The processing worked so set the diaglog result and close the form.
            If blnReturn Then
                ' A failed Add, Edit or Delete still closes the dialog, returning Cancel.
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                ' There was a problem with the processing so set the dialog result to cancel.
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            End If

            Me.Close()
            Exit Sub

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdAction_Click")
            Exit Sub
        End Try

    End Sub
    Private Function ValidateRecord() As Boolean

        Try
            ' Make sure there are no leading or training spaces in the
            ' text boxes
            TrimTextBoxesInFrame(GroupBox4)

            If _dlgStatus = DialogFormStatus.DialogFormDelete Then
                ' Stop here for the delete form.
                If ValidateDelete() = False Then Return False

            Else
                ' If this is an add or an edit then do the full validation.
                ' Check the required text fields are not empty.
                With txtName
                    If .Text.Length.Equals(0) Then
                        MessageBox.Show("You must enter a Name.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        txtName.Focus()
                        My.Application.DoEvents()
                        Return False
                    End If
                End With


                ' Check that the name is not blank or already in use
                Dim blnUnique As Boolean = True

                ' Only need to check if unique if you are changing the name or adding a new one.
                If _dlgStatus = DialogFormStatus.DialogFormEdit Then
                    With txtName
                        ' On an edit, an unchanged name skips the uniqueness check, because the
                        ' record's own row would otherwise count as a duplicate.
                        If .Text = .Tag.ToString Then
                            ' This field hasn't changed so do not bother with checking if the contents are unique.
                            blnUnique = False
                        End If
                    End With
                End If

                If blnUnique Then
                    ' CheckForUniqueID returns -1 on error, which is also non-zero, so a failed
                    ' lookup blocks the save with the "in use" message.
                    If (CheckForUniqueID(txtName.Text) <> 0) Then
                        ' The name is already in use and so display a warning message.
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
    Private Function ValidateDelete() As Boolean
        Dim cnDB As New OleDb.OleDbConnection(gstrConnectionString)
        Dim cmDB As OleDb.OleDbCommand
        Dim rs As OleDb.OleDbDataReader
        Dim strSQL As String
        Dim intCnt As Integer

        Try


            If MessageBox.Show("Are you sure you want to delete this Climate Zone?", My.Application.Info.Description, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                ' Let them delete the contact so check it is not used anywhere else.

                ' Plants
                strSQL = "Select count(*) as cnt from v_Table_Plants where pl_ClimateZoneID = " & _intID.ToString & " "
                cnDB.Open()
                cmDB = New OleDb.OleDbCommand(strSQL, cnDB)
                rs = cmDB.ExecuteReader
                rs.Read()
                intCnt = CInt(rs("cnt"))
                rs.Close()

                ' Any count above zero blocks the delete.
                If intCnt > 0 Then
                    MessageBox.Show("This Climate Zone is used for a plant and so can't be deleted. ", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    cmdCancel.Focus()
                    My.Application.DoEvents()
                    Return False
                End If

                Return True
            Else
                ' Answering No returns False, so cmdAction_Click exits and the dialog stays open.
                Return False
            End If


        Catch ex As Exception
            ProcessError(ex, Me.Name, "ValidateDelete")
            Return False
        Finally
            ' Tidy up.
            If cnDB.State Then
                cnDB.Close()
            End If
        End Try

    End Function
    ''' <summary>
    ''' Returns the number of climate zones that already have this name, or -1 on error. Callers
    ''' treat any non-zero value as "in use".
    ''' </summary>
    Private Function CheckForUniqueID(ByVal Name As String) As Integer

        Dim cnDB As New OleDb.OleDbConnection(gstrConnectionString)
        Dim cmDB As OleDb.OleDbCommand
        Dim rs As OleDb.OleDbDataReader
        Dim strSQL As String
        Dim intCnt As Integer

        Try

            'Check to see if there is already a Climatw Zone with this Name.
            strSQL = "Select count(*) as cnt from v_List_ClimateZone where cz_Name = ? "
            cnDB.Open()
            cmDB = New OleDb.OleDbCommand(strSQL, cnDB)
            cmDB.Parameters.AddWithValue("cz_Name", Name)
            rs = cmDB.ExecuteReader
            rs.Read()
            intCnt = CInt(rs("cnt"))
            rs.Close()
            cnDB.Close()

            Return intCnt


        Catch ex As Exception
            ProcessError(ex, Me.Name, "CheckForUniqueID")
            If cnDB.State Then cnDB.Close()
            Return -1
        End Try

    End Function
    Private Function AddRecord() As Boolean

        Dim cnDB As New OleDb.OleDbConnection(gstrConnectionString)
        Dim trsDB As OleDb.OleDbTransaction
        Dim cmDB As OleDb.OleDbCommand
        Dim strSQL As String

        Try

            ' TRANSACTION # 1
            ' Get the insert SQL.
            Dim sql As New System.Text.StringBuilder
            sql.Append("INSERT INTO v_List_ClimateZone ( cz_Name")
            sql.Append(") VALUES (")
            sql.Append("? ")
            sql.Append(")")
            strSQL = sql.ToString
            cnDB.Open()
            ' trsDB is only assigned when the connection opens; if that fails, the first Catch
            ' returns, so the Rollback in the second Catch always has a transaction.
            trsDB = cnDB.BeginTransaction

        Catch ex As Exception
            ProcessError(ex, Me.Name, "AddRecord")
            If cnDB.State Then
                cnDB.Close()
            End If
            gintNewID = 0
            Return False

        End Try

        Try

            ' Execute the statement.
            cmDB = New OleDb.OleDbCommand(strSQL, cnDB, trsDB)
            cmDB.Parameters.AddWithValue("cz_Name", txtName.Text)
            cmDB.ExecuteNonQuery()

            ' Get the record number of the newly added record.
            cmDB = New OleDb.OleDbCommand("SELECT @@IDENTITY", cnDB, trsDB)
            Dim dr As OleDb.OleDbDataReader
            dr = cmDB.ExecuteReader
            dr.Read()
            _intID = CType(dr.Item(0), Integer)
            dr.Close()

            ' Update the timestamp
            strSQL = "exec v_Update_Timestamp"
            cmDB = New OleDb.OleDbCommand(strSQL, cnDB, trsDB)
            cmDB.ExecuteNonQuery()

            ' All done so commit the transaction.
            trsDB.Commit()
            ' Set this so that the calling form will know the id of the newly added record.
            gintNewID = _intID

            Return True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "AddRecord")
            trsDB.Rollback()
            gintNewID = 0
            Return False

        Finally
            ' Tidy up.
            If cnDB.State Then
                cnDB.Close()
            End If

        End Try

    End Function
    Private Function EditRecord() As Boolean

        Dim cnDB As New OleDb.OleDbConnection(gstrConnectionString)
        Dim trsDB As OleDb.OleDbTransaction
        Dim cmDB As OleDb.OleDbCommand
        Dim strSQL As String
        Dim intPos As Integer

        Try
            'TRANSACTION # 1
            Dim sql As New System.Text.StringBuilder
            sql.Append("UPDATE v_List_ClimateZone SET ")
            intPos = sql.ToString.Length

            With txtName
                ' Only update data that has changed.
                If .Text <> .Tag.ToString Then
                    sql.Append("cz_Name = ?, ")
                End If
            End With

            strSQL = sql.ToString

            ' If the name is unchanged, nothing follows SET, so the length still equals intPos and
            ' the statement is cleared; the transaction then commits with no writes and the method
            ' returns True.
            If strSQL.Length = intPos Then
                strSQL = ""
            Else
                ' Drops the trailing ", " (2 characters) left by the last appended column, e.g.
                ' "UPDATE v_List_ClimateZone SET cz_Name = ?, " becomes "UPDATE v_List_ClimateZone
                ' SET cz_Name = ?".
                strSQL = strSQL.Substring(0, (strSQL.Length - 2))
                strSQL = strSQL & " WHERE cz_ID = " & _intID.ToString
            End If

            cnDB.Open()
            trsDB = cnDB.BeginTransaction

        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
            If cnDB.State Then
                cnDB.Close()
            End If
            Return False

        End Try


        Try
            If strSQL.Length > 0 Then

                ' Update the record.
                cmDB = New OleDb.OleDbCommand(strSQL, cnDB, trsDB)
                ' OleDb parameters bind by position to the ? marks, so this single parameter is
                ' added only when cz_Name is in the SET list. Any further columns need their
                ' parameters added in the same order as their placeholders.
                cmDB.Parameters.AddWithValue("cz_Name", txtName.Text)
                cmDB.ExecuteNonQuery()


                'Update the timestamp on all records if nessisary (ie. if anything has changed)
                strSQL = "exec v_Update_Timestamp"
                cmDB = New OleDb.OleDbCommand(strSQL, cnDB, trsDB)
                cmDB.ExecuteNonQuery()

            End If

            ' All done so commit the transaction.
            trsDB.Commit()

            Return True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
            trsDB.Rollback()
            Return False

        Finally
            ' Tidy up.
            If cnDB.State Then
                cnDB.Close()
            End If
        End Try

    End Function
    Private Function DeleteRecord() As Boolean

        Dim cnDB As New OleDb.OleDbConnection(gstrConnectionString)
        Dim trsDB As OleDb.OleDbTransaction
        Dim cmDB As OleDb.OleDbCommand
        Dim strSQL As String


        Try

            ' TRANSACTION # 1
            cnDB.Open()
            trsDB = cnDB.BeginTransaction

        Catch ex As Exception
            ProcessError(ex, Me.Name, "DeleteRecord")
            If cnDB.State Then
                cnDB.Close()
            End If
            Return False
        End Try

        Try
            ' Firstly delete the main (unique to this dialog) table 
            strSQL = "delete from v_List_ClimateZone where cz_ID = " & _intID.ToString
            cmDB = New OleDb.OleDbCommand(strSQL, cnDB, trsDB)
            cmDB.ExecuteNonQuery()


            'Update the timestamp
            strSQL = "exec v_Update_Timestamp"
            cmDB = New OleDb.OleDbCommand(strSQL, cnDB, trsDB)
            cmDB.ExecuteNonQuery()

            trsDB.Commit()

            Return True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "DeleteRecord")
            trsDB.Rollback()
            Return False
        Finally
            If cnDB.State Then
                cnDB.Close()
            End If
        End Try

    End Function
End Class
