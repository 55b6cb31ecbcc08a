' Modal dialog that adds, edits or deletes one row of v_Combo_Condition, which holds a display
' order and a unique name. The caller sets the mode and record ID through ShowMe. Load then reads
' the existing row for edit or delete and sets the captions, and cmdAction_Click runs
' ValidateRecord before the matching AddRecord, EditRecord or DeleteRecord. Each write runs in its
' own OleDb transaction together with the v_Update_Timestamp procedure, and the dialog result
' reports whether it committed. The mode and ID are kept in fields that every handler reads, and a
' new row's key is also published in gintNewID.
Imports System.Data.OleDb
Imports System.Text

Public Class dlgCondition
    ''' <summary>
    ''' Mode chosen by the caller in ShowMe; Load, cmdAction_Click, ValidateRecord and the
    ''' uniqueness check all branch on it.
    ''' </summary>
    Private _dlgStatus As DialogFormStatus
    ''' <summary>
    ''' Key of the row being edited or deleted. AddRecord overwrites it with the identity of the row
    ''' it inserts.
    ''' </summary>
    Private _intID As Integer

    ''' <summary>
    ''' Use this instead of calling ShowDialog directly, because Load reads _dlgStatus and _intID,
    ''' which are set only here. On an exception it returns Nothing, which for the DialogResult enum
    ''' is DialogResult.None.
    ''' </summary>
    Friend Function ShowMe(ByVal DialogStatus As DialogFormStatus, ByVal ID As Integer) As System.Windows.Forms.DialogResult
        Try
            _dlgStatus = DialogStatus
            _intID = ID
            Return MyBase.ShowDialog()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")
            Return Nothing
        End Try
    End Function


    Private Sub dlgCondition_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oConn As New OleDbConnection(gstrConnectionString)

        Try
            Me.Icon = My.Resources.arboicon
            oConn.Open()

            'Load form
            If _dlgStatus = DialogFormStatus.DialogFormDelete Or _dlgStatus = DialogFormStatus.DialogFormEdit Then
                ' Only edit and delete show an existing row; add starts with empty boxes. The row
                ' is looked up by the key passed to ShowMe.
                Dim oReader As OleDbDataReader
                Dim sSQL As String = "SELECT * FROM v_Combo_Condition where co_ID = " & _intID.ToString
                Dim oCmd As New OleDbCommand(sSQL, oConn)
                oReader = oCmd.ExecuteReader
                oReader.Read()

                txtDisplayOrder.Text = oReader.Item("co_DisplayOrder").ToString
                txtName.Text = oReader.Item("co_Name").ToString
                oReader.Close()
            End If


            'Preset controls based on dialog status.
            If _dlgStatus = DialogFormStatus.DialogFormDelete Then
                ' Disabling the group box makes the fields read-only, so a delete shows the record
                ' but cannot change it.
                GroupBox4.Enabled = False
                Me.Text = "Delete a Condition"
                cmdAction.Text = "Delete"
                cmdAction.Focus()

            ElseIf _dlgStatus = DialogFormStatus.DialogFormAdd Then
                Me.Text = "Add a Condition"
                cmdAction.Text = "Save"
                txtName.Focus()
            ElseIf _dlgStatus = DialogFormStatus.DialogFormEdit Then
                Me.Text = "Edit a Condition"
                cmdAction.Text = "Save"
                txtName.Focus()
            End If

            ' Runs after the boxes hold the loaded values. ValidateRecord and EditRecord later
            ' compare each box's Text with its Tag to detect what the user changed.
            FillTagsInFrame(GroupBox4)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")
        Finally
            ' State is a ConnectionState value. Closed is zero, so any other state converts to
            ' True and the connection is closed.
            If oConn.State Then oConn.Close()
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Try
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdCancel_Click")
        End Try
    End Sub

    Private Sub cmdAction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAction.Click
        Dim blnCompletedOK As Boolean

        Try

            ' A failed validation exits without setting DialogResult, so the dialog stays open for
            ' the user to correct the input. Otherwise the result is OK only when the write
            ' committed, and Cancel when it returned False.
            Select Case _dlgStatus
                Case DialogFormStatus.DialogFormAdd
                    If ValidateRecord() Then
                        blnCompletedOK = AddRecord()
                    Else
                        Exit Sub
                    End If

                Case DialogFormStatus.DialogFormDelete
                    If ValidateRecord() Then
                        blnCompletedOK = DeleteRecord()
                    Else
                        Exit Sub
                    End If


                Case DialogFormStatus.DialogFormEdit
                    If ValidateRecord() Then
                        blnCompletedOK = EditRecord()
                    Else
                        Exit Sub
                    End If
            End Select
            If blnCompletedOK Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            End If

            Me.Close()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdAction_Click")
        End Try
    End Sub


    Private Function ValidateRecord() As Boolean
        Dim blnCheck As Boolean
        Try

            'Remove all extra spaces.
            TrimTextBoxesInFrame(GroupBox4)

            ' Delete skips the field checks and instead asks for confirmation and checks whether
            ' the Condition is in use.
            If _dlgStatus = DialogFormStatus.DialogFormDelete Then
                If ValidateDelete() = False Then
                    Return False
                End If
            Else

                ' The value is rewritten through CInt, which normalises it and rounds fractions to
                ' the nearest integer with ties to even: "007" becomes "7", "3.6" becomes "4" and
                ' "2.5" becomes "2". AddRecord inserts this text directly into its SQL.
                If IsNumeric(txtDisplayOrder.Text) Then
                    txtDisplayOrder.Text = CInt(txtDisplayOrder.Text).ToString
                Else
                        MessageBox.Show("The Display Order must be numeric.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        txtDisplayOrder.Focus()
                        My.Application.DoEvents()
                        Return False
                    End If

                If txtName.Text.Length = 0 Then
                        MessageBox.Show("You must enter a Condition Name.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        txtName.Focus()
                        My.Application.DoEvents()
                        Return False
                    End If

                    ' In edit mode an unchanged name would match its own row, so the uniqueness
                    ' check only runs when the name differs from the Tag value.
                    blnCheck = True
                    If _dlgStatus = DialogFormStatus.DialogFormEdit Then
                        If txtName.Text = txtName.Tag.ToString Then blnCheck = False
                    End If
                    If blnCheck Then
                        ' CheckForUniqueID returns a count, which converts to True when nonzero.
                        ' Its error value of -1 also counts as True, so a failed lookup blocks the
                        ' save as well.
                        If CheckForUniqueID(txtName.Text) Then
                            MessageBox.Show("The Condition Name is already in use.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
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

    ''' <summary>
    ''' Returns True only when the user answers Yes and no inspection references this Condition. A
    ''' No answer or any error returns False, which keeps the dialog open.
    ''' </summary>
    Private Function ValidateDelete() As Boolean
        Dim oReader As OleDbDataReader
        Dim intValue As Integer
        Dim oConn As New OleDbConnection(gstrConnectionString)
        Dim oRV As DialogResult

        Try

            oRV = MessageBox.Show("Are you sure you want to delete this Condition?", My.Application.Info.Description, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If oRV = Windows.Forms.DialogResult.Yes Then

                ' Counts rows in v_Table_Inspections that point at this Condition. For example, a
                ' count of 2 blocks the delete and moves focus to Cancel.
                Dim sSQL As String = "Select count(*) as cnt from v_Table_Inspections where in_ConditionID = " & _intID.ToString & " "

                oConn.Open()
                Dim oCmd As New OleDbCommand(sSQL, oConn)
                oReader = oCmd.ExecuteReader
                oReader.Read()
                intValue = oReader.Item("cnt")
                oReader.Close()
                If intValue > 0 Then
                    MessageBox.Show("This Condition is used in one or more inspections. Please change or delete these inspections before deleting this Condition. ", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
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
        Finally
            If oConn.State Then oConn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns the number of v_Combo_Condition rows whose name equals Text, or -1 when the query
    ''' fails. Despite the Integer result, ValidateRecord tests it as a Boolean.
    ''' </summary>
    Private Function CheckForUniqueID(ByVal Text As String) As Integer
        Dim oReader As OleDbDataReader
        Dim oConn As New OleDbConnection(gstrConnectionString)
        Dim intValue As Integer
        Dim sSQL As String

        Try
            ' OleDb binds parameters by position to each ?, so the name given to AddWithValue is
            ' only a label.
            sSQL = "Select count(*) as cnt from v_Combo_Condition where co_Name = ? "
            oConn.Open()
            Dim oCmd As New OleDbCommand(sSQL, oConn)
            oCmd.Parameters.AddWithValue("@co_Name", Text)
            oReader = oCmd.ExecuteReader
            oReader.Read()
            intValue = oReader.Item("cnt")
            oReader.Close()
            oConn.Close()

            Return intValue

        Catch ex As Exception
            ProcessError(ex, Me.Name, "CheckForUniqueID")
            If oConn.State <> 0 Then oConn.Close()
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' Inserts a new row in two phases. The first Try builds the SQL and opens the connection and
    ''' transaction, and a failure there has nothing to roll back. The second runs the statements
    ''' inside the transaction. On success the new key is stored in _intID and gintNewID; on any
    ''' failure gintNewID is set to 0.
    ''' </summary>
    Private Function AddRecord() As Boolean
        Dim oConn As New OleDbConnection(gstrConnectionString)
        Dim oTrans As OleDbTransaction
        Dim oBuilder As StringBuilder

        Dim sSQL As String
        Try
            oBuilder = New StringBuilder
            oBuilder.Append("INSERT INTO v_Combo_Condition ( co_DisplayOrder, co_Name")
            oBuilder.Append(") VALUES (")
            ' The display order is inlined as text, already reduced to an integer string by
            ' ValidateRecord; only the name goes through a parameter.
            oBuilder.Append(txtDisplayOrder.Text & ", ")
            oBuilder.Append("? ")
            oBuilder.Append(")")
            sSQL = oBuilder.ToString

            oConn.Open()
            oTrans = oConn.BeginTransaction
        Catch ex As Exception
            ProcessError(ex, Me.Name, "AddRecord")
            If oConn.State Then oConn.Close()
            gintNewID = 0
            Return False
        End Try

        Try
            Dim oCmd As New OleDbCommand(sSQL, oConn, oTrans)
            oCmd.Parameters.AddWithValue("@co_Name", txtName.Text)
            oCmd.ExecuteNonQuery()

            Dim oReader As OleDbDataReader
            ' Runs on the same connection and transaction as the insert, so @@IDENTITY returns the
            ' key that insert just generated.
            Dim oCmdX As New OleDbCommand("SELECT @@IDENTITY", oConn, oTrans)
            oReader = oCmdX.ExecuteReader
            oReader.Read()
            _intID = oReader(0)
            oReader.Close()

            ' The timestamp procedure runs in the same transaction, so it commits or rolls back
            ' together with the insert.
            sSQL = "exec v_Update_Timestamp"
            oCmd = New OleDbCommand(sSQL, oConn, oTrans)
            oCmd.ExecuteNonQuery()
            oTrans.Commit()
            gintNewID = _intID
            Return True
        Catch ex As Exception
            ProcessError(ex, Me.Name, "AddRecord")
            oTrans.Rollback()
            gintNewID = 0
            Return False
        Finally
            If oConn.State Then oConn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Builds an UPDATE that lists only the columns whose Text differs from their Tag. lngLen holds
    ''' the length of the bare prefix, so a form with no changes can be detected.
    ''' </summary>
    Private Function EditRecord() As Boolean
        Dim oConn As New OleDbConnection(gstrConnectionString)
        Dim oTrans As OleDbTransaction
        Dim oBuilder As StringBuilder
        Dim sSQL As String
        Dim lngLen As Long
        Dim txt As TextBox
        Dim blnNameChanged As Boolean

        Try
            oBuilder = New StringBuilder
            oBuilder.Append("UPDATE v_Combo_Condition SET ")
            lngLen = oBuilder.ToString.Length

            txt = txtDisplayOrder
            With txt
                If .Text <> .Tag.ToString Then
                    oBuilder.Append("co_DisplayOrder = " & QA(.Text) & ", ")
                End If
            End With
            txt = Nothing

            txt = txtName
            With txt
                If .Text <> .Tag.ToString Then
                    oBuilder.Append("co_Name = ?, ")
                    blnNameChanged = True
                End If
            End With
            txt = Nothing

            sSQL = oBuilder.ToString
            ' A length equal to the prefix means nothing was appended, so no statement is run.
            ' Otherwise the trailing ", " is dropped: with only the name changed and _intID 5, the
            ' result is UPDATE v_Combo_Condition SET co_Name = ? WHERE co_ID = 5.
            If sSQL.Length = lngLen Then
                sSQL = ""
            Else
                sSQL = sSQL.Substring(0, sSQL.Length - 2)  'Chop off last comma
                sSQL &= " WHERE co_ID = " & _intID.ToString
            End If

            oConn.Open()
            oTrans = oConn.BeginTransaction
        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
            If oConn.State Then oConn.Close()
            Return False
        End Try


        Try
            ' With nothing changed, the empty transaction is still committed and the method
            ' returns True, but v_Update_Timestamp is skipped.
            If sSQL.Length > 0 Then
                Dim oCmd As New OleDbCommand(sSQL, oConn, oTrans)
                ' The single ? exists only when the name changed, so the parameter is added under
                ' the same condition.
                If blnNameChanged Then oCmd.Parameters.AddWithValue("@co_Name", txtName.Text)
                oCmd.ExecuteNonQuery()

                sSQL = "exec v_Update_Timestamp"
                oCmd = New OleDbCommand(sSQL, oConn, oTrans)
                oCmd.ExecuteNonQuery()
            End If

            oTrans.Commit()
            Return True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
            oTrans.Rollback()
            Return False
        Finally
            If oConn.State Then oConn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Follows the same two-phase pattern as AddRecord. A failure while opening returns False
    ''' without a rollback, while a failure of the delete or the timestamp call rolls both back.
    ''' ValidateDelete has already confirmed that no inspection refers to _intID.
    ''' </summary>
    Private Function DeleteRecord() As Boolean
        Dim oConn As New OleDbConnection(gstrConnectionString)
        Dim oTrans As OleDbTransaction
        Try
            oConn.Open()
            oTrans = oConn.BeginTransaction
        Catch ex As Exception
            ProcessError(ex, Me.Name, "DeleteRecord")
            If oConn.State Then oConn.Close()
            Return False
        End Try

        Try
            Dim oCmd As New OleDbCommand("delete from v_Combo_Condition where co_ID = " & _intID.ToString, oConn, oTrans)
            oCmd.ExecuteNonQuery()

            Dim sSQL As String = "exec v_Update_Timestamp"
            oCmd = New OleDbCommand(sSQL, oConn, oTrans)
            oCmd.ExecuteNonQuery()

            oTrans.Commit()
            Return True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "DeleteRecord")
            oTrans.Rollback()
            Return False
        Finally
            If oConn.State Then oConn.Close()
        End Try

    End Function
End Class
