' Provides a modal dialog that adds, edits or deletes one Block row in v_List_Block through OLE
' DB, with the mode and record ID set by ShowMe before the form loads. Load fills the text boxes
' for edit and delete. cmdAction_Click runs ValidateRecord and then one of AddRecord, EditRecord
' or DeleteRecord, and closes with OK only when that write succeeds. Each write opens its own
' connection and runs the change and the v_Update_Timestamp call in one transaction. The text box
' Tag values give the baseline that edit mode compares against to find changed fields.
Imports System.Data.OleDb
Imports System.Text

Public Class dlgBlock

    ''' <summary>
    ''' Chosen mode; set before ShowDialog so that Load, validation and the action button all follow
    ''' the same branch.
    ''' </summary>
    Private _dlgStatus As DialogFormStatus
    ''' <summary>
    ''' Primary key of the Block being edited or deleted; AddRecord overwrites it with the new
    ''' identity.
    ''' </summary>
    Private _intID As Integer

    ''' <summary>
    ''' Both fields must be stored before ShowDialog, because Load reads them as soon as the form
    ''' appears. If an exception is caught, the function returns the default DialogResult.None.
    ''' </summary>
    Friend Function ShowMe(ByVal DialogStatus As DialogFormStatus, ByVal ID As Integer) As DialogResult

        Try
            _dlgStatus = DialogStatus
            _intID = ID
            ShowMe = ShowDialog()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")

        End Try

    End Function

    ''' <summary>
    ''' For edit and delete, loads the existing Code and Name from the database. For add, the boxes
    ''' stay empty.
    ''' </summary>
    Private Sub dlgBlock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim cnn As New OleDbConnection(gstrConnectionString)

        Try
            Me.Icon = My.Resources.arboicon
            cnn.Open()

            ' If no row matches _intID, Read returns False and reading the fields throws, which
            ' the Catch below handles.
            If _dlgStatus = DialogFormStatus.DialogFormDelete Or _dlgStatus = DialogFormStatus.DialogFormEdit Then
                Dim drBlock As OleDbDataReader
                Dim strSQL As String = "SELECT * FROM v_List_Block where bl_ID = " & _intID.ToString
                Dim cmd As New OleDbCommand(strSQL, cnn)
                drBlock = cmd.ExecuteReader

                drBlock.Read()

                txtCode.Text = drBlock("bl_Code").ToString
                txtName.Text = drBlock("bl_Name").ToString

                drBlock.Close()

            End If

            If _dlgStatus = DialogFormStatus.DialogFormDelete Then
                ' Disabling the frame leaves the loaded values visible but read-only, so delete
                ' mode only confirms.
                GroupBox4.Enabled = False
                Me.Text = "Delete a Block"
                cmdAction.Text = "Delete"
                cmdAction.Focus()
            ElseIf _dlgStatus = DialogFormStatus.DialogFormAdd Then
                Me.Text = "Add a Block"
                cmdAction.Text = "Save"
                txtCode.Focus()
            ElseIf _dlgStatus = DialogFormStatus.DialogFormEdit Then
                Me.Text = "Edit a Block"
                cmdAction.Text = "Save"

                txtCode.Focus()
            End If

            ' Runs after the boxes are filled, because ValidateRecord and EditRecord later compare
            ' each box's Text with its Tag.
            FillTagsInFrame(GroupBox4)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")

        Finally
            ' ConnectionState.Closed is zero, so any other state converts to True and the
            ' connection is closed.
            If cnn.State Then cnn.Close()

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
    ''' A failed validation exits without setting DialogResult, so the dialog stays open for
    ''' correction. After validation passes, the dialog closes with OK only if the write returned
    ''' True, otherwise with Cancel.
    ''' </summary>
    Private Sub cmdAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAction.Click

        Dim bolReturn As Boolean

        Try

            Select Case _dlgStatus
                Case DialogFormStatus.DialogFormAdd
                    bolReturn = ValidateRecord()
                    If bolReturn = True Then
                        bolReturn = AddRecord()
                    Else
                        Exit Sub
                    End If

                Case DialogFormStatus.DialogFormDelete
                    bolReturn = ValidateRecord()
                    If bolReturn = True Then
                        bolReturn = DeleteRecord()
                    Else
                        Exit Sub
                    End If

                Case DialogFormStatus.DialogFormEdit
                    bolReturn = ValidateRecord()
                    If bolReturn = True Then
                        bolReturn = EditRecord()
                    Else
                        Exit Sub
                    End If

            End Select

            If bolReturn = True Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            End If

            Me.Close()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdAction_Click")

        End Try

    End Sub

    ''' <summary>
    ''' Delete mode only needs the confirmation and plant check. Add and edit need both fields
    ''' filled and a code no other row uses.
    ''' </summary>
    Private Function ValidateRecord() As Boolean

        Try

            ' Runs before any length check, so the checks and the saved values use the processed
            ' box contents.
            Call TrimTextBoxesInFrame(GroupBox4)

            If _dlgStatus = DialogFormStatus.DialogFormDelete Then
                'Delete Mode
                If ValidateDelete() Then
                    ValidateRecord = True
                    Exit Function
                Else
                    ValidateRecord = False
                    Exit Function
                End If
            End If


            If txtCode.Text.Length = 0 Then
                MessageBox.Show("You must enter a Block Code.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                txtCode.Focus()
                My.Application.DoEvents()
                ValidateRecord = False
                Exit Function
            End If

            If txtName.Text.Length = 0 Then
                MessageBox.Show("You must enter a Block Name.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                txtName.Focus()
                My.Application.DoEvents()
                ValidateRecord = False
                Exit Function
            End If

            'doing this bit of logic so if form is in edit mode then uniqueID test is skipped in case user did not change existing code and so does not need to be checked again
            Dim bolCheckForUniqueID As Boolean = True

            ' In edit mode, an unchanged code is the record's own, so the lookup would find that
            ' row and wrongly report a duplicate.
            If _dlgStatus = DialogFormStatus.DialogFormEdit Then
                'Editing mode
                If txtCode.Text = txtCode.Tag.ToString Then
                    'Dont check for duplicates
                    bolCheckForUniqueID = False

                End If
            End If

            If bolCheckForUniqueID = True Then
                'Checking for unique code
                If Me.CheckForUniqueID(txtCode.Text) Then
                    MessageBox.Show("The Block Code is already in use.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    txtCode.Focus()
                    My.Application.DoEvents()
                    ValidateRecord = False
                    Exit Function
                End If
            End If

            ValidateRecord = True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "ValidateRecord")
            ValidateRecord = False
        End Try

    End Function

    ''' <summary>
    ''' Asks for confirmation first; answering No returns False, so the dialog stays open. After a
    ''' Yes, the delete is refused while any row in v_Table_Plants still has pl_BlockID equal to
    ''' this block.
    ''' </summary>
    Private Function ValidateDelete() As Boolean
        'check for plants
        Dim cnn As New OleDbConnection(gstrConnectionString)

        Try

            If MessageBox.Show("Are you sure you want to delete this Block?", My.Application.Info.Description, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then

                Dim strSQL As String = "Select count(*) as cnt from v_Table_Plants where pl_BlockID = " & _intID.ToString & " "

                cnn.Open()
                Dim cmdPlants As New OleDbCommand(strSQL, cnn)
                Dim drPlants As OleDbDataReader = cmdPlants.ExecuteReader

                drPlants.Read()
                ' For example, a count of 3 plants in this block gives intRef 3, shows the warning
                ' and returns False.
                Dim intRef As Integer = drPlants("cnt")
                drPlants.Close()
                If intRef > 0 Then
                    MessageBox.Show("This Block has Plants. Please move or delete these plants before deleting this block. ", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    cmdCancel.Focus()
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
            If cnn.State Then cnn.Close()

        End Try

    End Function

    ''' <summary>
    ''' Returns how many rows already use BlockCode, for example 0 when it is free. It returns -1 if
    ''' the query fails.
    ''' </summary>
    Private Function CheckForUniqueID(ByVal BlockCode As String) As Integer

        Dim cnn As New OleDbConnection(gstrConnectionString)

        Try

            ' The code goes in through a positional ? parameter, so its text is never put into the
            ' SQL string.
            Dim strSQL As String = "Select count(*) as cnt from v_List_Block where bl_Code = ? "

            cnn.Open()
            Dim cmd As New OleDbCommand(strSQL, cnn)
            cmd.Parameters.AddWithValue("bl_Code", BlockCode)
            Dim dr As OleDbDataReader = cmd.ExecuteReader

            dr.Read()
            Dim intRef As Integer = dr("cnt")
            dr.Close()

            Return intRef

        Catch ex As Exception
            ProcessError(ex, Me.Name, "CheckForUniqueID")
            Return -1

        Finally
            If cnn.State Then cnn.Close()

        End Try

    End Function

    ''' <summary>
    ''' Prepares the SQL and opens the transaction in a first Try. The insert, identity read and
    ''' timestamp call then run in a second Try that can roll back. On success gintNewID holds the
    ''' new key; on any failure it is set to 0.
    ''' </summary>
    Private Function AddRecord() As Boolean

        'build insert statement for master table
        'execute the insert
        'get the new id
        'update timestamps
        'if we get this far then commit transaction

        Dim cnn As New OleDbConnection(gstrConnectionString)
        Dim trn As OleDbTransaction
        Dim cmd As OleDbCommand
        Dim strSQL As String

        Try
            'Building Insert
            Dim strInsert As New StringBuilder
            strInsert.Append("INSERT INTO v_List_Block ( bl_Code, bl_Name")
            strInsert.Append(") VALUES (")

            strInsert.Append("?, ")
            strInsert.Append("? ")
            strInsert.Append(")")

            strSQL = strInsert.ToString()

            cnn.Open()
            trn = cnn.BeginTransaction()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "AddRecord")
            If cnn.State Then cnn.Close()
            gintNewID = 0
            Return False
        End Try

        Try

            'Executing Insert
            cmd = New OleDbCommand(strSQL, cnn, trn)
            cmd.Parameters.AddWithValue("bl_Code", txtCode.Text)
            cmd.Parameters.AddWithValue("bl_Name", txtName.Text)
            ' Both parameters are bound by position, so their order must match the column order in
            ' the INSERT list.
            cmd.ExecuteNonQuery()

            'getting new ID
            cmd = New OleDbCommand("SELECT @@IDENTITY", cnn, trn)
            Dim dr As OleDbDataReader = cmd.ExecuteReader

            dr.Read()
            _intID = dr(0)

            dr.Close()

            ' update timesatmp trigger
            strSQL = "exec v_Update_Timestamp"
            cmd = New OleDbCommand(strSQL, cnn, trn)
            cmd.ExecuteNonQuery()

            ' The commit comes after the timestamp call, so the new row and the timestamp update
            ' are saved together or not at all.
            trn.Commit()

            gintNewID = _intID

            Return True
        Catch ex As Exception
            ProcessError(ex, Me.Name, "AddRecord")
            trn.Rollback()
            gintNewID = 0
            Return False

        Finally
            If cnn.State Then cnn.Close()

        End Try


    End Function

    ''' <summary>
    ''' Builds an UPDATE holding only the columns whose Text differs from its Tag, so unchanged
    ''' values are not rewritten. If nothing changed, no statement runs: an empty transaction is
    ''' committed and True is returned.
    ''' </summary>
    Private Function EditRecord() As Boolean

        'build update statement for master table
        'execute the updates
        'update timestamps
        'if we get this far then commit transaction
        Dim cnn As New OleDbConnection(gstrConnectionString)
        Dim trn As OleDbTransaction
        Dim cmd As OleDbCommand
        Dim strSQL As String
        Dim lstValues As New List(Of String)

        Try

            Dim strUpdate As New StringBuilder
            strUpdate.Append("UPDATE v_List_Block SET ")
            'Testing length of string builder at this point so can work out if a value has been appended
            'as when end-ing query if end is ", " then know there is at least one condition where condition needs the comma to be chopped and any additional conditions return empty condition so trim works on them
            'so need to compare length of strupdate at end with length at this point - if they are the same can return empty and if not can chop comma
            Dim intTest As Integer = strUpdate.ToString.Length

            With txtCode
                If .Text <> .Tag.ToString Then
                    strUpdate.Append("bl_Code = ?, ")
                    ' lstValues must be filled in the same order the ? markers are appended,
                    ' because OLE DB binds parameters by position.
                    lstValues.Add(.Text)
                End If
            End With
            With txtName
                If .Text <> .Tag.ToString Then
                    strUpdate.Append("bl_Name = ?, ")
                    lstValues.Add(.Text)
                End If
            End With

            strSQL = strUpdate.ToString

            If strSQL.Length = intTest Then
                strSQL = ""
            Else
                ' Removes the trailing ", ". For example, changing only the name gives "UPDATE
                ' v_List_Block SET bl_Name = ? WHERE bl_ID = 7" when _intID is 7.
                strSQL = strSQL.Substring(0, strSQL.Length - 2)
                strSQL = strSQL & " WHERE bl_ID = " & _intID.ToString
            End If

            cnn.Open()
            trn = cnn.BeginTransaction()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
            If cnn.State Then cnn.Close()
            Return False
        End Try

        Try

            If strSQL.Length > 0 Then
                cmd = New OleDbCommand(strSQL, cnn, trn)
                For Each strValue As String In lstValues
                    ' The names p0, p1 only need to differ from each other; the value order
                    ' decides which ? each value fills.
                    cmd.Parameters.AddWithValue("p" & cmd.Parameters.Count.ToString, strValue)
                Next
                cmd.ExecuteNonQuery()

                ' update timesatmp trigger
                strSQL = "exec v_Update_Timestamp"
                cmd = New OleDbCommand(strSQL, cnn, trn)
                cmd.ExecuteNonQuery()
            End If

            trn.Commit()

            Return True
        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
            trn.Rollback()
            Return False

        Finally
            If cnn.State Then cnn.Close()

        End Try

    End Function

    ''' <summary>
    ''' Deletes the row by _intID, then calls v_Update_Timestamp in the same transaction.
    ''' ValidateDelete has already confirmed that no plants reference the block.
    ''' </summary>
    Private Function DeleteRecord() As Boolean

        'build delete statement for master table
        'execute delete on on master - this should cascade to related tables if set up correctly
        'update timestamps
        'if we get this far then commit transaction
        Dim cnn As New OleDbConnection(gstrConnectionString)
        Dim trn As OleDbTransaction
        Dim cmd As OleDbCommand
        Dim strSQL As String

        Try
            cnn.Open()
            trn = cnn.BeginTransaction()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "DeleteRecord")
            If cnn.State Then cnn.Close()
            Return False
        End Try

        Try

            'Executing delete
            cmd = New OleDbCommand("delete from v_List_Block where bl_ID = " & _intID.ToString, cnn, trn)
            cmd.ExecuteNonQuery()

            ' update timesatmp trigger
            strSQL = "exec v_Update_Timestamp"
            cmd = New OleDbCommand(strSQL, cnn, trn)
            cmd.ExecuteNonQuery()

            ' If either statement throws, the Catch rolls back, so the row and the timestamp
            ' change together.
            trn.Commit()
            Return True
        Catch ex As Exception
            ProcessError(ex, Me.Name, "DeleteRecord")
            trn.Rollback()
            Return False
        Finally
            If cnn.State Then cnn.Close()

        End Try

    End Function
End Class
