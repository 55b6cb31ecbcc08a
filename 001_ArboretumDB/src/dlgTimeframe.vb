' Shows a modal dialog that adds, edits or deletes one timeframe row (display order and
' description) in v_Combo_Timeframe through OLE DB. The caller sets the mode and record ID through
' ShowMe. The Load handler then reads the existing row for edit or delete and sets the caption and
' button text. The action button runs ValidateRecord and then one of AddRecord, EditRecord or
' DeleteRecord. Each database method opens its own connection, and every write that runs is
' followed by exec v_Update_Timestamp in the same transaction. The dialog result tells the caller
' whether the write succeeded, and a successful add also leaves the new key in gintNewID.
Imports System.Data.OleDb
Imports System.Text

Public Class dlgTimeframe
    ''' <summary>
    ''' Mode chosen by the caller; Load, cmdAction_Click and ValidateRecord all branch on it.
    ''' </summary>
    Private _dlgStatus As DialogFormStatus
    ''' <summary>
    ''' Key of the row being edited or deleted; AddRecord overwrites it with the newly generated
    ''' key.
    ''' </summary>
    Private _intID As Integer



    ''' <summary>
    ''' Both fields must be stored before ShowDialog, because the Load handler reads them while the
    ''' dialog opens. If an exception is caught, the function ends without a Return, so the caller
    ''' gets the default DialogResult.None.
    ''' </summary>
    Friend Function ShowMe(ByVal DialogStatus As DialogFormStatus, ByVal ID As Integer) As DialogResult

        Try
            'What type of dialog is being shown ?
            _dlgStatus = DialogStatus
            _intID = ID

            'Indicate whether the form was canceled or not
            Return ShowDialog()


        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")
        End Try

    End Function

    ''' <summary>
    ''' Runs once as ShowDialog opens the form, after ShowMe has set the mode and ID.
    ''' </summary>
    Private Sub dlgTimeframe_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim cnn As New OleDbConnection(gstrConnectionString)
        Dim drTimeframes As OleDb.OleDbDataReader
        Dim strSQL As String
        Dim cmd As OleDbCommand

        Try
            'Work out window caption, button text based on DialogStatus
            ' and fill in the data fields if necessary
            Me.Icon = My.Resources.arboicon

            cnn.Open()

            'populate if just editing or deleting
            If _dlgStatus = DialogFormStatus.DialogFormDelete Or _
                        _dlgStatus = DialogFormStatus.DialogFormEdit Then

                ' Add mode skips this read, so the text boxes start empty.
                strSQL = "SELECT * FROM v_Combo_Timeframe where tf_ID = " & _intID.ToString
                cmd = New OleDbCommand(strSQL, cnn)
                drTimeframes = cmd.ExecuteReader()
                drTimeframes.Read()
                txtDisplayOrder.Text = drTimeframes.Item("tf_DisplayOrder").ToString
                txtName.Text = drTimeframes.Item("tf_Description").ToString
                drTimeframes.Close()

            End If

            ' Delete disables the whole input group, so the loaded values are shown but can't be
            ' changed before confirming.
            If _dlgStatus = DialogFormStatus.DialogFormDelete Then
                ' For delete don't allow editing and change form, button texts
                GroupBox4.Enabled = False
                Me.Text = "Delete a Timeframe"
                cmdAction.Text = "Delete"
                cmdAction.Focus()
            ElseIf _dlgStatus = DialogFormStatus.DialogFormAdd Then
                Me.Text = "Add a Timeframe"
                cmdAction.Text = "Save"
                txtName.Focus()
            ElseIf _dlgStatus = DialogFormStatus.DialogFormEdit Then
                Me.Text = "Edit a Timeframe"
                cmdAction.Text = "Save"
                txtName.Focus()
            End If

            ' Runs after the boxes are filled, so in edit mode the Tag values that EditRecord and
            ' ValidateRecord compare against are set after the loaded data.
            FillTagsInFrame(GroupBox4)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")
        Finally
            If cnn.State <> ConnectionState.Closed Then
                cnn.Close()
            End If
        End Try

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        Try
            'Do not save the changes which were made
            DialogResult = DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdCancel_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Validation failure exits without closing, so the user can correct the entry. A failed
    ''' database write still closes the dialog, but with Cancel.
    ''' </summary>
    Private Sub cmdAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAction.Click

        Dim bolOK As Boolean

        Try
            Select Case _dlgStatus
                Case DialogFormStatus.DialogFormAdd
                    'Validate the entries and save if appropriate

                    If ValidateRecord() Then
                        bolOK = AddRecord()
                    Else
                        Exit Sub
                    End If
                Case DialogFormStatus.DialogFormDelete
                    'Delete requested
                    bolOK = ValidateRecord()

                    If bolOK Then
                        bolOK = DeleteRecord()
                    Else
                        Exit Sub
                    End If

                Case DialogFormStatus.DialogFormEdit
                    'Edit requested
                    bolOK = ValidateRecord()

                    If bolOK Then
                        bolOK = EditRecord()
                    Else
                        Exit Sub
                    End If
            End Select

            ' Only the result of the write decides OK versus Cancel; the caller should refresh its
            ' data only on OK.
            If bolOK Then
                DialogResult = DialogResult.OK
            Else
                DialogResult = DialogResult.Cancel
            End If

            Me.Close()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdAction_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Trims the inputs first so the later length, numeric and uniqueness tests see the stored form
    ''' of each value.
    ''' </summary>
    Private Function ValidateRecord() As Boolean

        Dim bolAdd As Boolean

        Try

            TrimTextBoxesInFrame(GroupBox4)

            ' Delete skips the field checks, because the fields are read-only; only the
            ' confirmation and usage test apply.
            If _dlgStatus = DialogFormStatus.DialogFormDelete Then
                Return ValidateDelete()
            End If


            ' IsNumeric accepts decimals and CInt then rounds them. For example "3.6" becomes "4"
            ' and "007" becomes "7", so the box holds exactly the integer text later placed in the
            ' SQL.
            If IsNumeric(txtDisplayOrder.Text) Then
                txtDisplayOrder.Text = CInt(txtDisplayOrder.Text).ToString
            Else
                MessageBox.Show("The Display Order must be numeric.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                txtDisplayOrder.Focus()
                My.Application.DoEvents()
                Return False
            End If


            'Tests common to all situations go in here:

            If txtName.Text.Length = 0 Then
                MessageBox.Show("You must enter a Timeframe Description.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                txtName.Focus()
                My.Application.DoEvents()
                Return False
            End If

            'ID is unique if adding
            bolAdd = True
            ' An edit that keeps the original description skips the uniqueness query; otherwise
            ' the row would match itself and always fail.
            If _dlgStatus = DialogFormStatus.DialogFormEdit Then
                If txtName.Text = txtName.Tag.ToString Then
                    'Not changed
                    bolAdd = False
                End If
            End If

            ' CheckForUniqueID returns a count. Zero passes; any nonzero value, including the -1
            ' returned on a query error, shows the in-use message and blocks the save.
            If bolAdd Then
                'Count of records with this txtID
                If CheckForUniqueID(txtName.Text) Then
                    MessageBox.Show("The Timeframe is already in use.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Me.txtName.Focus()
                    My.Application.DoEvents()
                    Return False
                End If
            End If

            Return True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "ValidateRecord")
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Asks for confirmation first, so declining returns False without touching the database.
    ''' cmdAction_Click then exits and leaves the dialog open.
    ''' </summary>
    Private Function ValidateDelete() As Boolean
        'Additional tests for a delete
        Dim cnn As New OleDbConnection(gstrConnectionString)
        Dim drInspections As OleDbDataReader
        Dim intCount As Integer
        Dim strSQL As String
        Dim cmd As OleDbCommand

        Try
            If MessageBox.Show("Are you sure you want to delete this Timeframe?", My.Application.Info.Description, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then

                'Can't delete it if it's used in one or more inspections
                strSQL = "Select count(*) as cnt from v_Table_Inspections where in_TimeframeID = " & _intID.ToString & " "
                cnn.Open()
                cmd = New OleDbCommand(strSQL, cnn)
                drInspections = cmd.ExecuteReader()
                drInspections.Read()
                ' count(*) always yields one row, so a single Read is enough to get the number of
                ' inspections referencing this timeframe.
                intCount = CInt(drInspections.Item("cnt"))
                drInspections.Close()

                ' A timeframe still referenced by any inspection can't be removed; focus moves to
                ' Cancel as the likely next step.
                If intCount > 0 Then
                    MessageBox.Show("This Timeframe is used in one or more inspections. Please change or delete these inspections before deleting this Timeframe. ", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Me.cmdCancel.Focus()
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
        Finally
            If cnn.State <> ConnectionState.Closed Then
                cnn.Close()
            End If
        End Try

    End Function


    ''' <summary>
    ''' The name says unique, but the function returns how many rows already have this exact
    ''' description, passed as a positional ? parameter.
    ''' </summary>
    Private Function CheckForUniqueID(ByVal Text As String) As Integer

        Dim cnn As New OleDbConnection(gstrConnectionString)
        Dim drTimeframe As OleDbDataReader
        Dim strSQL As String
        Dim cmd As OleDbCommand

        Try
            'Return count of records found with this Text
            strSQL = "Select count(*) as cnt from v_Combo_Timeframe where tf_Description = ? "
            cnn.Open()
            cmd = New OleDbCommand(strSQL, cnn)
            cmd.Parameters.AddWithValue("@Description", Text)
            drTimeframe = cmd.ExecuteReader()
            drTimeframe.Read()
            Dim intCount As Integer = CInt(drTimeframe.Item("cnt"))
            drTimeframe.Close()
            cnn.Close()
            Return intCount
        Catch ex As Exception
            ProcessError(ex, Me.Name, "CheckForUniqueID")
            If cnn.State <> ConnectionState.Closed Then
                cnn.Close()
            End If
            Return -1
        End Try

    End Function


    ''' <summary>
    ''' Split into two Try blocks so the transaction exists before the second block can roll it
    ''' back. Failure in either block sets gintNewID to 0 and returns False.
    ''' </summary>
    Private Function AddRecord() As Boolean

        Dim cnn As New OleDbConnection(gstrConnectionString)
        Dim trn As OleDbTransaction
        Dim strSQL As String
        Dim sb As New StringBuilder

        Try
            ' Display order is appended as a literal, which relies on ValidateRecord having
            ' normalized it to an integer. The description goes through the ? parameter.
            sb.Append("INSERT INTO v_Combo_Timeframe ( tf_DisplayOrder, tf_Description")
            sb.Append(") VALUES (")
            sb.Append(txtDisplayOrder.Text & ", ")
            sb.Append("? ")
            sb.Append(")")
            strSQL = sb.ToString

            cnn.Open()
            trn = cnn.BeginTransaction()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "AddRecord")
            If cnn.State <> ConnectionState.Closed Then
                cnn.Close()
            End If
            gintNewID = 0
            Return False
        End Try

        Try
            Dim cmdInsert As New OleDbCommand(strSQL, cnn, trn)
            cmdInsert.Parameters.AddWithValue("@Description", txtName.Text)
            cmdInsert.ExecuteNonQuery()

            ' Runs on the same connection and transaction as the insert, so @@IDENTITY returns the
            ' key generated by that insert.
            Dim cmd As New OleDbCommand("SELECT @@IDENTITY", cnn, trn)
            Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
            dr.Read()
            _intID = CInt(dr(0))
            dr.Close()

            ' Runs inside the same transaction, so the timestamp update and the insert commit or
            ' roll back together.
            strSQL = "exec v_Update_Timestamp"
            Call New OleDbCommand(strSQL, cnn, trn).ExecuteNonQuery()

            ' gintNewID is set only after a successful commit, letting the caller select the new
            ' row.
            trn.Commit()
            gintNewID = _intID

            'Return success
            Return True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "AddRecord")
            trn.Rollback()
            gintNewID = 0
            Return False
        Finally
            If cnn.State <> ConnectionState.Closed Then
                cnn.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' Builds an UPDATE containing only the fields whose text differs from the box's Tag. Like
    ''' AddRecord, it prepares in one Try and writes in a second, so the rollback has a transaction.
    ''' </summary>
    Private Function EditRecord() As Boolean

        'Edit record in database
        Dim cnn As New OleDbConnection(gstrConnectionString)
        Dim trn As OleDbTransaction
        Dim strSQL As String
        Dim sb As New StringBuilder
        Dim intLen As Integer
        Dim bolDescription As Boolean


        Try
            sb.Append("UPDATE v_Combo_Timeframe SET ")

            ' Length of the bare "UPDATE ... SET " prefix, used afterwards to detect that no field
            ' was appended.
            intLen = sb.ToString.Length

            With txtDisplayOrder
                ' Display order is inlined through QA, while the description uses the ?
                ' placeholder. Only one parameter is ever added, so the placeholder order can't
                ' mismatch.
                If Not .Text = .Tag.ToString Then
                    sb.Append("tf_DisplayOrder = " & QA(.Text) & ", ")
                End If
            End With


            With txtName
                If Not .Text = .Tag.ToString Then
                    sb.Append("tf_Description = ?, ")
                    bolDescription = True
                End If
            End With

            'Check if there are any changes
            strSQL = sb.ToString

            ' With no changed fields the SQL stays empty. The transaction is still opened and
            ' committed with nothing executed, and the method reports success.
            If strSQL.Length = intLen Then
                'No changes !
                strSQL = ""
            Else
                ' Drops the trailing ", " left by the last appended field. For example "... SET
                ' tf_Description = ?, " with ID 7 becomes "... SET tf_Description = ? WHERE tf_ID
                ' = 7".
                strSQL = strSQL.Substring(0, strSQL.Length - 2) & " WHERE tf_ID = " & _intID.ToString
            End If

            cnn.Open()
            trn = cnn.BeginTransaction()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
            If cnn.State <> ConnectionState.Closed Then
                cnn.Close()
            End If
            Return False
        End Try

        Try
            ' The timestamp procedure runs only when an update was actually issued.
            If strSQL.Length > 0 Then
                Dim cmdUpdate As New OleDbCommand(strSQL, cnn, trn)
                If bolDescription Then
                    cmdUpdate.Parameters.AddWithValue("@Description", txtName.Text)
                End If
                cmdUpdate.ExecuteNonQuery()

                strSQL = "exec v_Update_Timestamp"
                Call New OleDbCommand(strSQL, cnn, trn).ExecuteNonQuery()

            End If

            trn.Commit()

            'Return success
            Return True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
            trn.Rollback()
            Return False
        Finally
            If cnn.State <> ConnectionState.Closed Then
                cnn.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' Relies on ValidateDelete having confirmed that no inspection uses this ID. The delete and
    ''' the timestamp update share one transaction.
    ''' </summary>
    Private Function DeleteRecord() As Boolean

        'Delete record in database
        Dim cnn As New OleDbConnection(gstrConnectionString)
        Dim trn As OleDbTransaction
        Dim strSQL As String

        Try
            cnn.Open()
            trn = cnn.BeginTransaction()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "DeleteRecord")
            If cnn.State <> ConnectionState.Closed Then
                cnn.Close()
            End If
            Return False
        End Try

        Try
            ' Removes the single row keyed by the ID passed to ShowMe.
            strSQL = "delete from v_Combo_Timeframe where tf_ID = " & _intID.ToString
            Call New OleDbCommand(strSQL, cnn, trn).ExecuteNonQuery()

            ' A failure here rolls back the delete as well, so the row survives if the timestamp
            ' can't be updated.
            strSQL = "exec v_Update_Timestamp"
            Call New OleDbCommand(strSQL, cnn, trn).ExecuteNonQuery()

            trn.Commit()

            'Return success
            Return True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "DeleteRecord")
            trn.Rollback()
            Return False
        Finally
            If cnn.State <> ConnectionState.Closed Then
                cnn.Close()
            End If
        End Try

    End Function


End Class
