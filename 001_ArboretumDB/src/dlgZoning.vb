''' <summary>
''' A modal dialog that adds, edits or deletes one row of v_List_Zoning, chosen by the mode and ID
''' that ShowMe stores in two fields. On load it reads the row for edit or delete and sets captions
''' by mode. The action button then runs ValidateRecord and, if that passes, one of AddRecord,
''' EditRecord or DeleteRecord, and closes with OK or Cancel. Each database step opens its own
''' connection from gstrConnectionString and closes it in Finally. Each write runs in a transaction
''' together with the v_Update_Timestamp procedure. A successful add also leaves the new key in
''' gintNewID for the caller.
''' </summary>
Public Class dlgZoning
    ''' <summary>
    ''' The mode set by ShowMe before the form loads; it selects which load, validation and save
    ''' path runs.
    ''' </summary>
    Private _dlgStatus As modGlobal.DialogFormStatus
    ''' <summary>
    ''' The key of the zoning row for edit or delete; AddRecord overwrites it with the key of the
    ''' new row.
    ''' </summary>
    Private _intID As Integer

    ''' <summary>
    ''' The fields are set before ShowDialog because the Load handler runs inside ShowDialog and
    ''' reads them. If an exception is caught, the function ends with no Return and so yields the
    ''' default DialogResult, None.
    ''' </summary>
    Friend Function ShowMe(ByVal DialogStatus As modGlobal.DialogFormStatus, ByVal ID As Integer) As DialogResult
        Try
            _dlgStatus = DialogStatus
            _intID = ID
            Return MyBase.ShowDialog()         ' call the form's default show method
        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")
        End Try
    End Function

    ''' <summary>
    ''' Fills the text boxes from the row matching _intID for edit or delete, then sets the caption
    ''' and button text by mode. FillTagsInFrame runs after the boxes are filled; ValidateRecord and
    ''' EditRecord later compare each box's Text with its Tag.
    ''' </summary>
    Private Sub dlgZoning_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim cn As New OleDb.OleDbConnection(gstrConnectionString)

        Try
            Me.Icon = My.Resources.arboicon
            cn.Open()

            If _dlgStatus = DialogFormStatus.DialogFormDelete Or
                _dlgStatus = DialogFormStatus.DialogFormEdit Then
                Dim rsT As OleDb.OleDbDataReader
                Dim strSQL As String
                strSQL = "SELECT * FROM v_List_Zoning where zo_ID = " &
                    _intID.ToString

                Dim cmd As New OleDb.OleDbCommand(strSQL, cn)
                rsT = cmd.ExecuteReader()
                rsT.Read()

                Me.txtCode.Text = rsT("zo_Code").ToString
                Me.txtDescription.Text = rsT("zo_Description").ToString

                rsT.Close()
            End If
            If _dlgStatus = DialogFormStatus.DialogFormDelete Then
                ' Disabling the group box leaves the loaded values visible but not editable during
                ' a delete.
                Me.GroupBox4.Enabled = False
                Me.Text = "Delete a Risk Zoning"
                Me.cmdAction.Text = "Delete"
                Me.cmdAction.Focus()

            ElseIf _dlgStatus = DialogFormStatus.DialogFormAdd Then
                Me.Text = "Add a Risk Zoning"
                Me.cmdAction.Text = "Save"
                Me.txtDescription.Focus()

            ElseIf _dlgStatus = DialogFormStatus.DialogFormEdit Then
                Me.Text = "Edit a Risk Zoning"
                Me.cmdAction.Text = "Save"
                Me.txtDescription.Focus()
            End If

            FillTagsInFrame(Me.GroupBox4)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")
        Finally
            ' ConnectionState.Closed is 0, so this test is False for a connection that never
            ' opened and only an open one is closed.
            If cn.State Then
                cn.Close()
            End If

        End Try

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        Try
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdCancel_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Every mode runs ValidateRecord first. A failed validation exits without closing, so the user
    ''' can correct the input or cancel. A save that fails after validation still closes the dialog,
    ''' but with Cancel.
    ''' </summary>
    Private Sub cmdAction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAction.Click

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
                Me.DialogResult = DialogResult.OK
            Else
                Me.DialogResult = DialogResult.Cancel
            End If
            Me.Close()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdAction_Click")
        End Try

    End Sub

    ''' <summary>
    ''' For a delete, only ValidateDelete's confirmation and usage check apply. Otherwise the code
    ''' must be numeric, the description non-empty and, where it is checked, not already present in
    ''' v_List_Zoning.
    ''' </summary>
    Private Function ValidateRecord() As Boolean

        Try
            TrimTextBoxesInFrame(Me.GroupBox4)

            ' Do we have a delete
            If _dlgStatus = DialogFormStatus.DialogFormDelete Then
                If ValidateDelete() Then
                    Return True
                Else
                    Return False
                End If
            End If

            ' CInt rewrites the text in canonical form before saving, e.g. "07" becomes "7", and
            ' "7.6", which IsNumeric accepts, is rounded to "8".
            If IsNumeric(Me.txtCode.Text) Then
                Me.txtCode.Text = CInt(txtCode.Text).ToString
            Else
                MessageBox.Show("The Code must be numeric.", My.Application.Info.Description,
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Me.txtCode.Focus()
                ' Pending window messages, such as the focus change, are processed before
                ' returning False.
                My.Application.DoEvents()
                Return False
            End If

            If Me.txtDescription.Text.Length = 0 Then
                MessageBox.Show("You must enter a Zoning Description.", My.Application.Info.Description,
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Me.txtDescription.Focus()
                My.Application.DoEvents()
                Return False
            End If

            ' On an add the description is always checked for duplicates. On an edit it is checked
            ' only when it differs from the Tag, so an unchanged description isn't rejected for
            ' matching its own row.
            Dim blnCheckDesc As Boolean
            blnCheckDesc = True

            ' If it's an Edit, check to see whether the Description has changed
            If _dlgStatus = DialogFormStatus.DialogFormEdit Then
                If Me.txtDescription.Text = txtDescription.Tag.ToString Then
                    blnCheckDesc = False
                Else
                    blnCheckDesc = True
                End If
            End If

            If blnCheckDesc Then
                ' CheckForUniqueID returns the count of matching rows, or -1 on error, so both a
                ' duplicate and a failed query block the save.
                If CheckForUniqueID(Me.txtDescription.Text) <> 0 Then
                    MessageBox.Show("The Zoning is already in use.", My.Application.Info.Description,
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Me.txtDescription.Focus()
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
    ''' Asks for confirmation, then counts inspections whose in_ZoningID equals this ID. It returns
    ''' True only for Yes with a count of 0. Answering No returns False, so cmdAction_Click exits
    ''' and the dialog stays open.
    ''' </summary>
    Private Function ValidateDelete() As Boolean

        Dim strSQL As String
        Dim rsT As OleDb.OleDbDataReader
        Dim cn As New OleDb.OleDbConnection(gstrConnectionString)

        Try
            ' Confirm the delete
            If MessageBox.Show("Are you sure you want to delete this Zoning?", My.Application.Info.Description,
                MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then

                ' Check the inspection file ...
                strSQL = "Select count(*) as cnt from v_Table_Inspections " &
                    "where in_ZoningID = " & _intID.ToString & " "
                Dim iCount As Integer

                cn.Open()
                Dim cmd As New OleDb.OleDbCommand(strSQL, cn)

                rsT = cmd.ExecuteReader
                rsT.Read()
                ' The count arrives as an Object column named cnt and is converted with CInt for
                ' the comparison below.
                iCount = CInt(rsT("cnt"))
                rsT.Close()


                If iCount > 0 Then
                    MessageBox.Show("This Zoning is used in one or more inspections. " &
                        "Please change or delete these inspections before deleting this Zoning. ", My.Application.Info.Description,
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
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
            If cn.State Then
                cn.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' Returns the number of v_List_Zoning rows whose zo_Description equals Text, or -1 if the
    ''' query fails. The text goes in as a parameter, not into the SQL string.
    ''' </summary>
    Private Function CheckForUniqueID(Text As String) As Integer

        Dim strSQL As String
        Dim rsT As OleDb.OleDbDataReader
        Dim cn As New OleDb.OleDbConnection(gstrConnectionString)

        Try
            strSQL = "Select count(*) as cnt from v_List_Zoning " &
                "where zo_Description = ? "
            cn.Open()
            Dim cmd As New OleDb.OleDbCommand(strSQL, cn)
            ' OleDb binds ? placeholders by position, so the name given here plays no part in
            ' matching.
            cmd.Parameters.AddWithValue("?", Text)

            rsT = cmd.ExecuteReader
            rsT.Read()
            Return CInt(rsT("cnt"))

        Catch ex As Exception
            ProcessError(ex, Me.Name, "CheckForUniqueID")
            If cn.State Then cn.Close()
            Return -1
        Finally
            If cn.State Then cn.Close()
        End Try

    End Function

    ''' <summary>
    ''' The first Try only builds the INSERT and opens the connection and transaction; a failure
    ''' there returns False before any transaction exists. The second Try inserts code and
    ''' description, reads the new key and runs v_Update_Timestamp, then commits. gintNewID is set
    ''' to 0 on every failure path.
    ''' </summary>
    Private Function AddRecord() As Boolean

        Dim cn As New OleDb.OleDbConnection(gstrConnectionString)
        Dim tx As OleDb.OleDbTransaction
        Dim strSQL As String

        Try
            ' Build the INSERT command for the Zoning list
            Dim sb As New System.Text.StringBuilder
            sb.Append("INSERT INTO v_List_Zoning ( zo_Code, zo_Description")
            sb.Append(") VALUES (")
            sb.Append("?, ")
            sb.Append("? ")

            sb.Append(")")
            strSQL = sb.ToString
            cn.Open()

            tx = cn.BeginTransaction()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "AddRecord")
            If cn.State Then
                cn.Close()
            End If
            gintNewID = 0
            Return False
        End Try

        ' Execute the INSERT command
        Try
            Dim cmd As New OleDb.OleDbCommand(strSQL, cn, tx)
            ' Parameters are added in the order of the ? placeholders: code first, then
            ' description. ValidateRecord has already checked that the code text is numeric.
            cmd.Parameters.AddWithValue("?", CInt(txtCode.Text))
            cmd.Parameters.AddWithValue("?", Me.txtDescription.Text)
            cmd.ExecuteNonQuery()

            ' Retrieve the new Zoning ID
            Dim cmdNew As New OleDb.OleDbCommand("SELECT @@IDENTITY", cn, tx)
            Dim rsTemp As OleDb.OleDbDataReader
            rsTemp = cmdNew.ExecuteReader()
            rsTemp.Read()
            ' _intID now holds the new key, and it is copied to gintNewID only after the commit
            ' succeeds.
            _intID = CType(rsTemp(0), Integer)
            rsTemp.Close()

            ' Update the timestamp
            strSQL = "exec v_Update_Timestamp"
            cmd = New OleDb.OleDbCommand(strSQL, cn, tx)
            cmd.ExecuteNonQuery()

            ' Commit the database changes
            tx.Commit()

            ' Set NewEntryID for return to the calling form
            gintNewID = _intID

            Return True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "AddRecord")
            ' Rolling back removes the inserted row too, so the insert and the timestamp update
            ' succeed or fail together.
            tx.Rollback()
            gintNewID = 0
            Return False
        Finally
            If cn.State Then
                cn.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' Builds an UPDATE that sets only fields whose Text differs from Tag, adding each value to
    ''' lstValues in the same order as its placeholder. E.g. with only the description changed and
    ''' _intID 5, the SQL is "UPDATE v_List_Zoning SET zo_Description = ? WHERE zo_ID = 5" with one
    ''' parameter. If nothing changed, the SQL is empty, neither the update nor the timestamp runs,
    ''' and the empty transaction commits and returns True.
    ''' </summary>
    Private Function EditRecord() As Boolean

        Dim cn As New OleDb.OleDbConnection(gstrConnectionString)
        Dim tx As OleDb.OleDbTransaction
        Dim strSQL As String
        Dim s As String
        Dim lstValues As New List(Of Object)

        Try
            ' Build an UPDATE command to save any edited fields
            Dim sb As New System.Text.StringBuilder
            sb.Append("UPDATE v_List_Zoning SET ")
            ' This is the length of the fixed prefix; if the string is still this long after the
            ' checks, no field was appended.
            Dim orglen = sb.ToString.Length

            With Me.txtCode
                If .Text <> .Tag.ToString Then
                    sb.Append("zo_Code = ?, ")
                    lstValues.Add(CInt(.Text))
                End If
            End With

            With Me.txtDescription
                If .Text <> .Tag.ToString Then
                    sb.Append("zo_Description = ?, ")
                    lstValues.Add(.Text)
                End If
            End With

            strSQL = sb.ToString

            ' Strip off the last comma
            If strSQL.Length = orglen Then
                strSQL = ""
            Else
                ' Drops the trailing ", " left by the last appended assignment before the WHERE
                ' clause is added.
                strSQL = strSQL.Substring(0, strSQL.Length - 2)

                s = " WHERE zo_ID = " & _intID.ToString
                strSQL = strSQL & s

            End If

            ' Open the database
            cn.Open()
            tx = cn.BeginTransaction()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
            If cn.State Then
                cn.Close()
            End If
            Return False
        End Try

        ' Execute the Update command
        Try
            If strSQL.Length > 0 Then

                Dim cmd As New OleDb.OleDbCommand(strSQL, cn, tx)
                ' Values are bound in list order, which matches the order of the placeholders in
                ' the SET clause.
                For Each objValue As Object In lstValues
                    cmd.Parameters.AddWithValue("?", objValue)
                Next
                cmd.ExecuteNonQuery()

                ' Update the timestamp
                strSQL = "exec v_Update_Timestamp"
                cmd = New OleDb.OleDbCommand(strSQL, cn, tx)
                cmd.ExecuteNonQuery()

            End If

            ' Commit the database changes
            tx.Commit()

            Return True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
            tx.Rollback()
            Return False
        Finally
            If cn.State Then
                cn.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' Deletes the row for _intID and runs v_Update_Timestamp in one transaction, rolling both back
    ''' if either fails. ValidateDelete has already checked that no inspection refers to this
    ''' zoning.
    ''' </summary>
    Private Function DeleteRecord() As Boolean
        ' Delete the Zoning
        Dim cn As New OleDb.OleDbConnection(gstrConnectionString)
        Dim tx As OleDb.OleDbTransaction
        Dim strSQL As String

        Try
            ' Open the Arboretum database
            cn.Open()
            tx = cn.BeginTransaction()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "DeleteRecord")
            If cn.State Then
                cn.Close()
            End If
            Return False
        End Try

        Try
            ' Create a DELETE command for the Zoning list
            strSQL = "delete from v_List_Zoning where zo_ID = " & _intID.ToString
            Dim cmd As New OleDb.OleDbCommand(strSQL, cn, tx)
            cmd.ExecuteNonQuery()

            ' Update the timestamp
            strSQL = "exec v_Update_Timestamp"
            cmd = New OleDb.OleDbCommand(strSQL, cn, tx)
            cmd.ExecuteNonQuery()

            ' Commit the database changes
            tx.Commit()

            Return True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "DeleteRecord")
            tx.Rollback()
            Return False
        Finally
            If cn.State Then
                cn.Close()
            End If
        End Try

    End Function

End Class
