' A modal dialog that adds, edits or deletes one age class record in v_Combo_AgeClass through OLE
' DB. The caller passes a mode and record ID to ShowMe, and the Load handler reads the existing
' row for edit or delete and sets the caption and button. The action button runs ValidateRecord,
' which checks for a numeric display order and a non-empty, unused name, or for deletes asks for
' confirmation and finds no referencing inspections. AddRecord, EditRecord or DeleteRecord then
' writes the change on its own connection, inside a transaction that also runs v_Update_Timestamp.
' The result becomes the dialog's OK or Cancel.
Imports System
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Text
Imports System.Data.OleDb

Public Class dlgAgeClass

#Region " Variables used "
    ''' <summary>
    ''' Mode chosen by the caller in ShowMe; Load, cmdAction_Click and ValidateRecord all branch on
    ''' it.
    ''' </summary>
    Private _dlgStatus As DialogFormStatus
    ''' <summary>
    ''' Key of the record being edited or deleted; AddRecord overwrites it with the identity of the
    ''' newly inserted row.
    ''' </summary>
    Private _intID As Integer
#End Region

#Region " Properties "
#End Region

#Region " Methods "

    ''' <summary>
    ''' Both fields are set before ShowDialog because the Load handler runs inside that call and
    ''' reads them. On an exception the error is reported and the function returns the default
    ''' DialogResult, None.
    ''' </summary>
    Friend Function ShowMe(ByVal DialogStatus As DialogFormStatus, ByVal ID As Integer) As System.Windows.Forms.DialogResult

        Try

            Me._dlgStatus = DialogStatus
            Me._intID = ID
            Return MyBase.ShowDialog()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")
            Exit Function
        End Try

    End Function


#End Region

#Region " Form Event Routines "
    ''' <summary>
    ''' Runs when ShowDialog first displays the form.
    ''' </summary>
    Private Sub dlgAgeClass_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim SDR As System.Data.OleDb.OleDbDataReader
        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim strSQL As String
        Dim cnn As OleDbConnection
        cnn = New OleDbConnection(gstrConnectionString)


        Try
            Me.Icon = My.Resources.arboicon

            cnn.Open()

            ' Only edit and delete have an existing row to show, so add mode skips the query.
            If Me._dlgStatus = DialogFormStatus.DialogFormDelete Or Me._dlgStatus = DialogFormStatus.DialogFormEdit Then
                strSQL = "SELECT * FROM v_Combo_AgeClass where ac_ID = " & Me._intID.ToString
                cmd = New System.Data.OleDb.OleDbCommand(strSQL, cnn)
                SDR = cmd.ExecuteReader

                ' The result of Read is not checked, so the ID is expected to match a row; if none
                ' matches, reading the columns raises an exception that goes to ProcessError.
                Call SDR.Read()

                Me.txtDisplayOrder.Text = SDR("ac_DisplayOrder").ToString
                Me.txtName.Text = SDR("ac_Name").ToString

                Call SDR.Close()
            End If


            ' In delete mode the GroupBox4 frame is disabled so the shown values cannot be
            ' changed, and focus goes to the action button.
            If Me._dlgStatus = DialogFormStatus.DialogFormDelete Then
                'delete
                Me.GroupBox4.Enabled = False
                Me.Text = "Delete an Age Class"
                Me.cmdAction.Text = "Delete"
                Me.cmdAction.Focus()
            ElseIf Me._dlgStatus = DialogFormStatus.DialogFormAdd Then
                'add new
                Me.Text = "Add an Age Class"
                Me.cmdAction.Text = "Save"
                Me.txtName.Focus()
            ElseIf Me._dlgStatus = DialogFormStatus.DialogFormEdit Then
                'edit
                Me.Text = "Edit an Age Class"
                Me.cmdAction.Text = "Save"
                Me.txtName.Focus()
            End If

            ' Runs after the boxes are filled from the database; EditRecord and ValidateRecord
            ' later compare each box's Text with its Tag to decide what changed.
            Call FillTagsInFrame(Me.GroupBox4)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")
            Exit Sub
        Finally
            ' Closes the connection on both success and failure.
            If Not cnn.State = ConnectionState.Closed Then cnn.Close()
        End Try
    End Sub


    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Try
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdCancel_Click")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' A failed validation exits without closing, so the user can correct the input and retry.
    ''' Otherwise the dialog closes with OK when the write succeeded and Cancel when it failed.
    ''' </summary>
    Private Sub cmdAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAction.Click
        Dim blnResult As Boolean

        Try

            Select Case Me._dlgStatus
                Case DialogFormStatus.DialogFormAdd
                    blnResult = ValidateRecord()
                    If blnResult Then
                        blnResult = Me.AddRecord()
                    Else
                        Exit Sub
                    End If

                Case DialogFormStatus.DialogFormDelete
                    blnResult = ValidateRecord()
                    If blnResult Then
                        blnResult = Me.DeleteRecord()
                    Else
                        Exit Sub
                    End If

                Case DialogFormStatus.DialogFormEdit
                    blnResult = ValidateRecord()
                    If blnResult Then
                        blnResult = Me.EditRecord()
                    Else
                        Exit Sub
                    End If
            End Select

            'everything worked 
            If blnResult = True Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            End If
            Me.Close()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdAction_Click")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the current mode's checks pass; each failing check shows a warning,
    ''' moves focus to the offending box and returns False.
    ''' </summary>
    Private Function ValidateRecord() As Boolean

        Try

            ' Applied before any check, so the values checked here are the same ones the write
            ' methods later save.
            Call TrimTextBoxesInFrame(Me.GroupBox4)

            If Me._dlgStatus = DialogFormStatus.DialogFormDelete Then
                'validate the delete
                If Not Me.ValidateDelete() Then
                    Return False
                End If
            Else
                'do checks for add or edit 
                If IsNumeric(Me.txtDisplayOrder.Text) Then
                    ' Rewrites the box with the integer form, so the text later placed into SQL is
                    ' a plain integer; for example "05" becomes "5" and "3.7" becomes "4".
                    Me.txtDisplayOrder.Text = CInt(Me.txtDisplayOrder.Text).ToString
                Else
                    MessageBox.Show("The Display Order must be numeric.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Me.txtDisplayOrder.Focus()
                    ' DoEvents lets the focus change be processed before returning.
                    My.Application.DoEvents()
                    Return False
                End If

                If Me.txtName.Text.Length = 0 Then
                    MessageBox.Show("You must enter an Age Class Name.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Me.txtName.Focus()
                    My.Application.DoEvents()
                    Return False
                End If


                ' In edit mode an unchanged name is the row's own name and would match itself, so
                ' the uniqueness check is skipped. For example, keeping the name "Mature" while
                ' editing would count 1 and be rejected without this.
                Dim blnCheck As Boolean = True
                If Me._dlgStatus = DialogFormStatus.DialogFormEdit Then
                    If Me.txtName.Text = Me.txtName.Tag.ToString Then
                        blnCheck = False
                    End If
                End If

                'Does this ID exist in the database (If needed)
                If blnCheck Then
                    ' The Integer count converts to Boolean, so any nonzero count means the name
                    ' is taken.
                    If Me.CheckForUniqueID(Me.txtName.Text) Then
                        MessageBox.Show("The Age Class Name is already in use.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        Me.txtName.Focus()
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
    ''' Asks for confirmation first. Only after Yes does it query the database, and it returns True
    ''' only when no row in v_Table_Inspections references this age class ID.
    ''' </summary>
    Private Function ValidateDelete() As Boolean
        Dim cnn As OleDbConnection
        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim SDR As System.Data.OleDb.OleDbDataReader
        Dim str As String
        Dim intcnt As Integer
        cnn = New OleDbConnection(gstrConnectionString)

        Try

            If MessageBox.Show("Are you sure you want to delete this Age Class?", My.Application.Info.Description, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then

                'we need to check if this age class is being used anywhere first.
                str = "Select count(*) as cnt from v_Table_Inspections where in_AgeClassID = " & Me._intID.ToString & " "
                cnn.Open()
                cmd = New System.Data.OleDb.OleDbCommand(str, cnn)
                SDR = cmd.ExecuteReader

                SDR.Read()
                ' count(*) returns exactly one row, so a single Read is enough.
                intcnt = CInt(SDR("cnt"))
                SDR.Close()

                ' Blocks the delete rather than removing dependent inspections, and sends focus to
                ' Cancel.
                If intcnt > 0 Then
                    MessageBox.Show("This Age Class is used in one or more inspections. Please change or delete these inspections before deleting this Age Class. ", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Me.cmdCancel.Focus()
                    My.Application.DoEvents()
                    Return False
                Else
                    Return True
                End If
            Else
                Return False
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "ValidateDelete")
            Return False
        Finally
            If Not cnn.State = ConnectionState.Closed Then cnn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns the number of rows already named Text, or -1 after an error.
    ''' </summary>
    Private Function CheckForUniqueID(ByVal Text As String) As Integer
        Dim cnn As OleDb.OleDbConnection
        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim SDR As System.Data.OleDb.OleDbDataReader
        Dim str As String
        cnn = New OleDbConnection(gstrConnectionString)

        Try

            'check if this combo has already been used 
            str = "Select count(*) as cnt from v_Combo_AgeClass where ac_Name = ? "
            cnn.Open()
            cmd = New System.Data.OleDb.OleDbCommand(str, cnn)
            ' OLE DB binds ? placeholders by position, so the "@ac_Name" name is not used for
            ' matching; the value fills the single ?.
            cmd.Parameters.AddWithValue("@ac_Name", Text)
            SDR = cmd.ExecuteReader

            Call SDR.Read()
            Dim intCnt As Integer = CInt(SDR("cnt"))
            Call SDR.Close()
            cnn.Close()
            Return intCnt

        Catch ex As Exception
            ProcessError(ex, Me.Name, "CheckForUniqueID")
            If Not cnn.State = ConnectionState.Closed Then cnn.Close()
            Return -1
        End Try


    End Function

    ''' <summary>
    ''' Inserts the new row, captures its identity into _intID and gintNewID, and refreshes the
    ''' timestamp, all in one transaction. On any failure gintNewID is reset to 0 and False is
    ''' returned.
    ''' </summary>
    Private Function AddRecord() As Boolean
        Dim trnADO As System.Data.OleDb.OleDbTransaction
        Dim cnn As OleDbConnection
        Dim cmdInsert As System.Data.OleDb.OleDbCommand
        Dim sbSQL As StringBuilder
        Dim strSQL As String

        Dim cmdID As OleDb.OleDbCommand
        Dim SDRID As OleDb.OleDbDataReader

        cnn = New OleDbConnection(gstrConnectionString)

        Try

            ' Build Insert Query 
            sbSQL = New StringBuilder()
            ' Display order is concatenated as the integer text produced by ValidateRecord, while
            ' the name goes through a parameter. For example, order 5 gives "INSERT INTO
            ' v_Combo_AgeClass ( ac_DisplayOrder, ac_Name) VALUES (5, ? )", with the name bound to
            ' ?.
            sbSQL.Append("INSERT INTO v_Combo_AgeClass ( ac_DisplayOrder, ac_Name")
            sbSQL.Append(") VALUES (")
            sbSQL.Append(Me.txtDisplayOrder.Text & ", ")
            sbSQL.Append("? ")
            sbSQL.Append(")")

            strSQL = sbSQL.ToString

            ' Setup has its own Try because if opening or starting the transaction fails there is
            ' nothing to roll back, so that path only closes the connection.
            cnn.Open()

            ' Start a local transaction
            trnADO = cnn.BeginTransaction

        Catch ex As Exception
            ProcessError(ex, Me.Name, "AddRecord")
            If Not cnn.State = ConnectionState.Closed Then cnn.Close()
            gintNewID = 0
            Return False
        End Try


        ' From here every command is enlisted in trnADO, so a failure in the insert, the identity
        ' read or the timestamp call rolls back all of them.
        Try

            cmdInsert = New OleDb.OleDbCommand(strSQL, cnn, trnADO)
            cmdInsert.Parameters.AddWithValue("@ac_Name", Me.txtName.Text)
            Call cmdInsert.ExecuteNonQuery()

            ' @@IDENTITY is read on the same connection and transaction right after the insert,
            ' which ties the value to that insert.
            cmdID = New OleDb.OleDbCommand("SELECT @@IDENTITY", cnn, trnADO)
            SDRID = cmdID.ExecuteReader
            Call SDRID.Read()
            Me._intID = CInt(SDRID(0))

            Call SDRID.Close()

            ' v_Update_Timestamp runs after every successful add, edit or delete, inside the same
            ' transaction as the change.
            strSQL = "exec v_Update_Timestamp"
            cmdInsert = New OleDb.OleDbCommand(strSQL, cnn, trnADO)
            Call cmdInsert.ExecuteNonQuery()

            ' Commit the changes and clean up
            trnADO.Commit()
            ' Set only after Commit succeeds, so callers see a nonzero ID only for a committed
            ' row.
            gintNewID = Me._intID
            Return True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "AddRecord")
            trnADO.Rollback()
            gintNewID = 0
            Return False
        Finally
            If Not cnn.State = ConnectionState.Closed Then cnn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Builds an UPDATE containing only the columns whose Text differs from Tag. When nothing
    ''' differs, it commits an empty transaction and returns True without calling the timestamp
    ''' procedure.
    ''' </summary>
    Private Function EditRecord() As Boolean
        Dim trnADO As System.Data.OleDb.OleDbTransaction
        Dim cnn As OleDbConnection
        Dim cmdUpdate As System.Data.OleDb.OleDbCommand
        Dim sbSQL As StringBuilder

        Dim strSQL As String
        Dim intStrLen As Integer
        Dim blnNameChanged As Boolean = False

        cnn = New OleDbConnection(gstrConnectionString)

        Try

            ' Build Update Query 
            sbSQL = New StringBuilder()
            sbSQL.Append("UPDATE v_Combo_AgeClass SET ")
            ' Length of the bare prefix, 28 characters, used below to tell whether any column was
            ' appended.
            intStrLen = sbSQL.ToString.Length

            With Me.txtDisplayOrder
                ' Display order is written through QA while the name is bound as a parameter;
                ' blnNameChanged records whether a ? was added.
                If .Text <> .Tag.ToString Then
                    sbSQL.Append("ac_DisplayOrder = " & QA(.Text) & ", ")
                End If
            End With

            With Me.txtName
                If .Text <> .Tag.ToString Then
                    sbSQL.Append("ac_Name = ?, ")
                    blnNameChanged = True
                End If
            End With

            strSQL = sbSQL.ToString

            ' Equal length means no column was appended, so strSQL becomes empty and the update
            ' and timestamp call are skipped.
            If strSQL.Length = intStrLen Then
                'everything was the same 
                'no changes
                strSQL = ""
            Else
                ' Drops the trailing ", " after the last column. For example, if only the name
                ' changed on ID 7, "UPDATE v_Combo_AgeClass SET ac_Name = ?, " becomes "UPDATE
                ' v_Combo_AgeClass SET ac_Name = ? WHERE ac_ID = 7".
                strSQL = strSQL.Substring(0, strSQL.Length - 2)
                strSQL &= " WHERE ac_ID = " & Me._intID.ToString
            End If

            cnn.Open()

            ' Start a local transaction
            trnADO = cnn.BeginTransaction

        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
            If Not cnn.State = ConnectionState.Closed Then cnn.Close()
            Return False
        End Try

        Try

            If strSQL.Length > 0 Then
                cmdUpdate = New OleDb.OleDbCommand(strSQL, cnn, trnADO)
                ' The parameter is added only when the ? placeholder is in the SQL, keeping the
                ' placeholder and parameter counts equal.
                If blnNameChanged Then cmdUpdate.Parameters.AddWithValue("@ac_Name", Me.txtName.Text)
                Call cmdUpdate.ExecuteNonQuery()

                strSQL = "exec v_Update_Timestamp"
                cmdUpdate = New OleDb.OleDbCommand(strSQL, cnn, trnADO)
                Call cmdUpdate.ExecuteNonQuery()
            End If

            ' Commit the changes and clean up
            trnADO.Commit()
            Return True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
            trnADO.Rollback()
            Return False
        Finally
            If Not cnn.State = ConnectionState.Closed Then cnn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Removes the row for _intID and refreshes the timestamp in one transaction; the check that no
    ''' inspection still uses the row happens earlier in ValidateDelete.
    ''' </summary>
    Private Function DeleteRecord() As Boolean
        Dim trnADO As OleDb.OleDbTransaction
        Dim cnn As OleDbConnection
        Dim cmdDelete As OleDb.OleDbCommand
        Dim strSQL As String

        cnn = New OleDbConnection(gstrConnectionString)

        Try

            cnn.Open()

            ' Start a local transaction
            trnADO = cnn.BeginTransaction

        Catch ex As Exception
            ProcessError(ex, Me.Name, "DeleteRecord")
            If Not cnn.State = ConnectionState.Closed Then cnn.Close()
            Return False
        End Try


        Try

            ' The ID comes from the caller's ShowMe argument, not from the form's text boxes.
            strSQL = "delete from v_Combo_AgeClass where ac_ID = " & Me._intID.ToString
            cmdDelete = New OleDb.OleDbCommand(strSQL, cnn, trnADO)
            Call cmdDelete.ExecuteNonQuery()

            strSQL = "exec v_Update_Timestamp"
            cmdDelete = New OleDb.OleDbCommand(strSQL, cnn, trnADO)
            Call cmdDelete.ExecuteNonQuery()

            ' Commit the changes and clean up
            trnADO.Commit()
            Return True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "DeleteRecord")
            ' Rollback discards the delete if the timestamp call fails, so the two statements
            ' succeed or fail together.
            trnADO.Rollback()
            Return False
        Finally
            If Not cnn.State = ConnectionState.Closed Then cnn.Close()
        End Try

    End Function

#End Region

End Class
