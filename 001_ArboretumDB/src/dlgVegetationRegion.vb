' Adds, edits or deletes one vegetation region row in v_List_VegetationRegion through OleDb. A
' caller opens the dialog with ShowMe, which stores the mode and ID before showing it modally. The
' Load handler then reads the existing name for Edit and Delete and sets the captions. The action
' button runs ValidateRecord and then the add, edit or delete routine for the mode, closing with
' OK on success. Each database routine opens its own connection, and each write runs in a
' transaction together with v_Update_Timestamp, so the row change and the timestamp commit or roll
' back as one.
Option Strict On
Imports System.Data
Imports System.Data.OleDb
Public Class dlgVegetationRegion

    Private _dlgStatus As DialogFormStatus          'caller either is adding a new item or editing an existing one
    ''' <summary>
    ''' Set by ShowMe before Load runs; for Add it is ignored on entry and then overwritten by
    ''' AddRecord with the identity of the inserted row.
    ''' </summary>
    Private _intID As Integer                       'Vegetation Region ID in Edit or Delete mode

  ''' <summary>
  ''' Both fields must be assigned before ShowDialog, because the Load handler reads them when the
  ''' form is shown; the returned DialogResult is whatever cmdAction_Click or cmdCancel_Click set.
  ''' </summary>
  Friend Function ShowMe(ByVal DialogStatus As DialogFormStatus, ByVal ID As Integer) As System.Windows.Forms.DialogResult
    Try
      _dlgStatus = DialogStatus
      _intID = ID
      Return Me.ShowDialog
    Catch ex As Exception
      Call ProcessError(ex, Me.Name, "ShowMe")
      ' Nothing converted to the DialogResult enum is its zero value, DialogResult.None, so a
      ' caller that checks only for OK treats this as not saved.
      Return CType(Nothing, System.Windows.Forms.DialogResult)
    End Try
  End Function

    Private Sub dlgVegetationRegion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' One connection per call, closed in Finally whether loading succeeds or not.
        Dim myConnection As OleDbConnection = New OleDbConnection(gstrConnectionString)

        Try
            Me.Icon = My.Resources.arboicon

            myConnection.Open()

            ' For edit and delete populate from the database 
            If _dlgStatus = DialogFormStatus.DialogFormDelete Or _dlgStatus = DialogFormStatus.DialogFormEdit Then
                Dim sql As String
                Dim dr As OleDbDataReader

                ' The row is looked up by the ID passed to ShowMe; only vr_Name is copied to the
                ' form.
                sql = "SELECT * FROM v_List_VegetationRegion where vr_ID = " & _intID.ToString
                Dim cmd As OleDbCommand = New OleDbCommand(sql, myConnection)
                dr = cmd.ExecuteReader()
                dr.Read()

                txtName.Text = dr("vr_Name").ToString
                dr.Close()

            End If

            ' button updates dependning on action - ie Add, Edit or Delete
            If _dlgStatus = DialogFormStatus.DialogFormDelete Then
                ' Disabling the group box keeps the name read-only in Delete mode, so the user can
                ' only confirm or cancel.
                GroupBox4.Enabled = False
                Me.Text = "Delete Vegetation Region"
                cmdAction.Text = "Delete"
                cmdAction.Focus()

            ElseIf _dlgStatus = DialogFormStatus.DialogFormAdd Then
                Me.Text = "Add Vegetation Region"
                cmdAction.Text = "Save"
                txtName.Focus()

            ElseIf _dlgStatus = DialogFormStatus.DialogFormEdit Then
                Me.Text = "Edit Vegetation Region"
                cmdAction.Text = "Save"
                txtName.Focus()

            End If
            ' Called after txtName has been filled from the database; ValidateRecord and
            ' EditRecord later compare txtName.Text with txtName.Tag to detect whether the name
            ' was changed.
            Call FillTagsInFrame(GroupBox4)

        Catch ex As Exception

            Call ProcessError(ex, Me.Name, "ShowMe")

        Finally

            If myConnection.State <> ConnectionState.Closed Then
                myConnection.Close()
            End If

        End Try

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Try
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "cmdCancel_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Each mode validates first and returns early on failure, leaving the dialog open so the user
    ''' can correct the name or cancel.
    ''' </summary>
    Private Sub cmdAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAction.Click
        Dim blnFlag As Boolean

        Try
            Select Case _dlgStatus
                Case DialogFormStatus.DialogFormAdd
                    blnFlag = ValidateRecord()
                    If blnFlag = True Then
                        blnFlag = AddRecord()
                    Else
                        Exit Sub
                    End If

                Case DialogFormStatus.DialogFormDelete
                    blnFlag = ValidateRecord()
                    If blnFlag = True Then
                        blnFlag = DeleteRecord()
                    Else
                        Exit Sub
                    End If
                Case DialogFormStatus.DialogFormEdit
                    blnFlag = ValidateRecord()
                    If blnFlag = True Then
                        blnFlag = EditRecord()
                    Else
                        Exit Sub
                    End If
            End Select

            ' close form after successful action
            If blnFlag = True Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            End If

            Me.Close()


        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "cmdAction_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the current mode may proceed. Delete defers entirely to ValidateDelete,
    ''' while Add and Edit require a non-empty, unique name after trimming.
    ''' </summary>
    Private Function ValidateRecord() As Boolean
        Dim blnValid As Boolean

        Try
            ' Trimming first means a name of only spaces becomes empty and fails the length check
            ' below, and a name that differs only by surrounding spaces matches the stored name.
            Call TrimTextBoxesInFrame(Me.GroupBox4)
            If _dlgStatus = DialogFormStatus.DialogFormDelete Then
                blnValid = ValidateDelete()
                ' leave and don't validate the record in delete mode
                If blnValid = False Then
                    Return False
                End If
            Else

                If txtName.Text.Length = 0 Then
                    ' name must be included
                    MessageBox.Show("You must enter a Name.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    txtName.Focus()
                    My.Application.DoEvents()
                    Return False
                End If

                Dim flgCheckForDupe As Boolean = True

                ' Name must be unique on add or if name is changed
                If _dlgStatus = DialogFormStatus.DialogFormEdit Then
                    ' If the user edits the name and then types the original back, Text equals Tag
                    ' again and no duplicate check runs, so the row does not collide with itself.
                    If txtName.Text = txtName.Tag.ToString Then
                        ' no change in Name so don't bother to check for duplicate
                        flgCheckForDupe = False
                    End If
                End If

                ' the name has changed or is an Add so check that the new name is unique
                If flgCheckForDupe Then
                    ' Any non-zero result blocks saving; this includes the -1 that
                    ' CheckForUniqueID returns on an error, which therefore also shows the
                    ' "already in use" message.
                    If CheckForUniqueID(txtName.Text) <> 0 Then
                        'there is already a vegetation region with this Name
                        MessageBox.Show("The Name is already in use.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        txtName.Focus()
                        My.Application.DoEvents()
                        Return False
                    End If
                End If

            End If

            Return True
        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "ValidateRecord")
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Asks the user to confirm, then counts plants that reference this region; deletion is allowed
    ''' only after a Yes answer and a count of zero.
    ''' </summary>
    Private Function ValidateDelete() As Boolean
        Dim myConnection As OleDbConnection = New OleDbConnection(gstrConnectionString)
        Dim sql As String

        Try
            ' Button1 is Yes, so pressing Enter confirms the delete.
            If MessageBox.Show("Are you sure you want to delete this Vegetation Region?", My.Application.Info.Description, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                ' now check for plants
                Dim dr As OleDbDataReader
                Dim intCnt As Integer

                ' The count query always returns one row, so dr.Read followed by reading cnt finds
                ' a value even when no plant matches.
                sql = "Select count(*) as cnt from v_Table_Plants where pl_VegetationRegionID = " & Me._intID.ToString & " "
                myConnection.Open()
                Dim command As OleDbCommand = New OleDbCommand(sql, myConnection)
                dr = command.ExecuteReader()
                dr.Read()
                intCnt = CInt(dr("cnt"))
                dr.Close()
                If intCnt > 0 Then
                    MessageBox.Show("This Vegetation Region is used for a plant and so can't be deleted. ", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Me.cmdCancel.Focus()
                    My.Application.DoEvents()
                    Return False
                End If

                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "ValidateDelete")
            Return False
        Finally
            If myConnection.State <> ConnectionState.Closed Then myConnection.Close()
        End Try
    End Function
    ''' <summary>
    ''' Returns how many regions already carry the given name, or -1 if the query fails.
    ''' </summary>
    Private Function CheckForUniqueID(ByVal Name As String) As Integer
        Dim myConnection As OleDbConnection = New OleDbConnection(gstrConnectionString)
        Dim sql As String

        Try
            Dim cnt As Integer

            ' OleDb matches "?" placeholders by position, not by name, so the name given to
            ' AddWithValue below is only a label.
            sql = "Select count(*) as cnt from v_List_VegetationRegion where vr_Name = ? "

            myConnection.Open()
            Dim command As OleDbCommand = New OleDbCommand(sql, myConnection)
            command.Parameters.AddWithValue("@vr_Name", Name)
            Dim dr As OleDbDataReader
            dr = command.ExecuteReader()
            dr.Read()

            cnt = CInt(dr("cnt"))
            dr.Close()
            myConnection.Close()

            Return cnt

        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "CheckForUniqueID")
            If myConnection.State <> ConnectionState.Closed Then myConnection.Close()
            Return -1

        End Try
    End Function

    ''' <summary>
    ''' On success it stores the new identity in both _intID and gintNewID; on any failure it sets
    ''' gintNewID to 0 and returns False.
    ''' </summary>
    Private Function AddRecord() As Boolean
        Dim myConnection As OleDbConnection = New OleDbConnection(gstrConnectionString)
        Dim myTransaction As OleDbTransaction
        Dim sql As String
        Dim strBuild As System.Text.StringBuilder

        ' The first Try block covers only building the SQL and opening the connection and
        ' transaction; a failure here has no transaction to roll back, so it just closes the
        ' connection.
        Try


            strBuild = New System.Text.StringBuilder()

            ' For example, this builds "INSERT INTO v_List_VegetationRegion ( vr_Name) VALUES (?
            ' )", one column and one positional parameter.
            strBuild.Append("INSERT INTO v_List_VegetationRegion ( vr_Name")
            ' the above line must match what is below
            strBuild.Append(") VALUES (")
            strBuild.Append("? ")
            strBuild.Append(")")
            sql = strBuild.ToString
            myConnection.Open()
            myTransaction = myConnection.BeginTransaction()
        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "AddRecord")
            If myConnection.State <> ConnectionState.Closed Then myConnection.Close()
            gintNewID = 0
            Return False
        End Try

        Try
            'now setup and run a command to insert the new row 
            Dim commandInsert As OleDbCommand = New OleDbCommand(sql, myConnection, myTransaction)
            commandInsert.Parameters.AddWithValue("@vr_Name", txtName.Text)
            commandInsert.ExecuteNonQuery()

            ' Runs on the same connection and transaction right after the insert, so @@IDENTITY
            ' returns the key generated by that insert.
            Dim commandID As OleDbCommand = New OleDbCommand("SELECT @@IDENTITY", myConnection, myTransaction)
            Dim dr As OleDbDataReader = commandID.ExecuteReader
            dr.Read()
            Me._intID = CInt(dr(0))
            dr.Close()

            ' now update timestamp
            sql = "exec v_Update_Timestamp"
            Dim cmdTimeStamp As OleDbCommand = New OleDbCommand(sql, myConnection, myTransaction)
            cmdTimeStamp.ExecuteNonQuery()

            myTransaction.Commit()

            ' Published only after Commit, so the caller never sees an ID for a row that was
            ' rolled back.
            gintNewID = Me._intID

            Return True

        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "AddRecord")
            ' Attempt to roll back the transaction. 
            myTransaction.Rollback()
            gintNewID = 0
            Return False
        Finally
            If myConnection.State <> ConnectionState.Closed Then myConnection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Builds an UPDATE containing only the columns whose text differs from its Tag; with no change
    ''' it still opens and commits an empty transaction and returns True.
    ''' </summary>
    Private Function EditRecord() As Boolean
        Dim myConnection As OleDbConnection = New OleDbConnection(gstrConnectionString)
        Dim myTransaction As OleDbTransaction
        Dim sql As String
        Dim strBuild As System.Text.StringBuilder

        Try
            ' process Table 'v_List_VegetationRegion'

            strBuild = New System.Text.StringBuilder()
            strBuild.Append("UPDATE v_List_VegetationRegion SET ")

            ' get length of StringBuilder - will check later to see if any fields have been added
            Dim intLength As Integer
            ' The length before any column is appended; if the length is unchanged after the
            ' checks, nothing was modified.
            intLength = strBuild.ToString.Length

            ' for each text box compare current values to the value set in the load routine (Tag property)
            ' if different then include in SQL Statement

            With txtName
                If .Text <> .Tag.ToString Then
                    strBuild.Append("vr_Name = ?, ")
                End If
            End With

            sql = strBuild.ToString

            If sql.Length = intLength Then
                ' no changes 
                sql = ""
            Else
                'remove trailing comma
                sql = sql.Substring(0, sql.Length - 2)
                ' add where clause
                sql = sql & " WHERE vr_ID = " & Me._intID.ToString
            End If

            myConnection.Open()
            myTransaction = myConnection.BeginTransaction()
        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "EditRecord")
            If myConnection.State <> ConnectionState.Closed Then myConnection.Close()
            Return False
        End Try

        Try
            'process update on vegetation region
            ' Only run commands if there is SQL to run
            If sql.Length > 0 Then
                'now setup and run a command to Update the row with the new values
                Dim command As OleDbCommand = New OleDbCommand(sql, myConnection, myTransaction)
                ' The parameter is added without checking which columns are in the SQL; this works
                ' because vr_Name is the only column that can be updated, so it always matches the
                ' single "?".
                command.Parameters.AddWithValue("@vr_Name", txtName.Text)
                command.ExecuteNonQuery()
                ' now update timestamp
                sql = "exec v_Update_Timestamp"
                Dim cmdTimeStamp As OleDbCommand = New OleDbCommand(sql, myConnection, myTransaction)
                cmdTimeStamp.ExecuteNonQuery()
            End If

            ' With no changes, the commit covers no commands, so the timestamp is left untouched.
            myTransaction.Commit()

            Return True

        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "EditRecord")
            'Attempt to roll back the transaction. 
            myTransaction.Rollback()
            Return False
        Finally
            If myConnection.State <> ConnectionState.Closed Then myConnection.Close()
        End Try
    End Function


    ''' <summary>
    ''' Assumes ValidateDelete has already confirmed with the user and found no plants linked to
    ''' this region.
    ''' </summary>
    Private Function DeleteRecord() As Boolean
        Dim myConnection As OleDbConnection = New OleDbConnection(gstrConnectionString)
        Dim myTransaction As OleDbTransaction
        Dim sql As String

        Try

            myConnection.Open()
            myTransaction = myConnection.BeginTransaction()
        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "DeleteRecord")
            If myConnection.State <> ConnectionState.Closed Then myConnection.Close()
            Return False
        End Try

        Try

            ' Deletes by the ID given to ShowMe.
            sql = "delete from v_List_VegetationRegion where vr_ID = " & Me._intID.ToString

            'now setup and run a command to delete the row 
            Dim command As OleDbCommand = New OleDbCommand(sql, myConnection, myTransaction)
            command.ExecuteNonQuery()


            ' now update timestamp
            sql = "exec v_Update_Timestamp"
            Dim cmdTimeStamp As OleDbCommand = New OleDbCommand(sql, myConnection, myTransaction)
            cmdTimeStamp.ExecuteNonQuery()

            myTransaction.Commit()

            Return True

        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "DeleteRecord")
            myTransaction.Rollback()
            Return False
        Finally
            If myConnection.State <> ConnectionState.Closed Then myConnection.Close()
        End Try

    End Function


End Class
