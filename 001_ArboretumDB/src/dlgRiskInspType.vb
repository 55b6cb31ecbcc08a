' Provides a modal dialog that adds, edits or deletes one row of v_List_InspectionType through
' OleDb. ShowMe stores the mode and row ID before showing the form. Load then fills the boxes for
' edit or delete and sets the captions. cmdAction_Click runs ValidateRecord and then AddRecord,
' EditRecord or DeleteRecord. Each of those runs its write and the v_Update_Timestamp procedure in
' one transaction. Callers must open the form through ShowMe so that _dlgStatus and _intID are set
' before Load reads them.
Imports System.Data.OleDb
Imports System.Text


Public Class dlgRiskInspType

#Region "Variable Declarations"

  ''' <summary>
  ''' Mode chosen by the caller; Load, cmdAction_Click and ValidateRecord all branch on it.
  ''' </summary>
  Private _dlgStatus As DialogFormStatus
  ''' <summary>
  ''' Key of the row being edited or deleted; after a successful add it is overwritten with the new
  ''' identity value.
  ''' </summary>
  Private _intID As Integer

#End Region

#Region "ShowMe Function"

  ''' <summary>
  ''' The fields are set before ShowDialog because Load fires inside ShowDialog and reads them. If
  ''' an exception is caught, the function returns its default value, DialogResult.None.
  ''' </summary>
  Friend Function ShowMe(ByVal DialogStatus As DialogFormStatus, ByVal ID As Integer) As System.Windows.Forms.DialogResult

    Try

      _dlgStatus = DialogStatus
      _intID = ID

      ShowMe = Me.ShowDialog()

    Catch ex As Exception
      ProcessError(ex, Me.Name, "ShowMe")
    End Try

  End Function

  Private Sub dlgRiskInspType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    Dim cnDB As New OleDbConnection(gstrConnectionString)

    Try

      Me.Icon = My.Resources.arboicon

      cnDB.Open()

      ' Add mode skips the read, so the boxes keep whatever values the designer gave them.
      If _dlgStatus = DialogFormStatus.DialogFormDelete _
        Or _dlgStatus = DialogFormStatus.DialogFormEdit Then

        Dim drR As OleDbDataReader
        Dim strSQL As String
        strSQL = "SELECT * FROM v_List_InspectionType where it_ID = " & _intID.ToString
        Dim cmdTemp As New OleDbCommand(strSQL, cnDB)
        drR = cmdTemp.ExecuteReader()
        drR.Read()

        txtCode.Text = drR.Item("it_Code").ToString
        txtDescription.Text = drR.Item("it_Description").ToString


        drR.Close()

      End If

      ' In delete mode the editable group is disabled, so the user can only confirm or cancel the
      ' loaded values.
      If _dlgStatus = DialogFormStatus.DialogFormDelete Then

        Me.GroupBox4.Enabled = False
        Me.Text = "Delete a Risk Inspection Type"
        Me.cmdAction.Text = "Delete"
        Me.cmdAction.Focus()

      ElseIf _dlgStatus = DialogFormStatus.DialogFormAdd Then

        Me.Text = "Add a Risk Inspection Type"
        Me.cmdAction.Text = "Save"
        Me.txtDescription.Focus()

      ElseIf _dlgStatus = DialogFormStatus.DialogFormEdit Then

        Me.Text = "Edit a Risk Inspection Type"
        Me.cmdAction.Text = "Save"
        Me.txtDescription.Focus()

      End If

      ' This runs after the boxes are filled. ValidateRecord and EditRecord later compare each
      ' box's Text against its Tag to detect changes.
      FillTagsInFrame(GroupBox4)

    Catch ex As Exception
      ProcessError(ex, Me.Name, "ShowMe")
    Finally
      ' The reader is closed in the Try block; this closes the connection whether or not loading
      ' failed.
      If Not cnDB.State = ConnectionState.Closed Then cnDB.Close()
    End Try

  End Sub

#End Region

#Region "Event Procedures"

  Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

    Try
      DialogResult = DialogResult.Cancel
      Me.Close()
    Catch ex As Exception
      ProcessError(ex, Me.Name, "cmdCancel_Click")
    End Try

  End Sub

  ''' <summary>
  ''' Every mode validates first. A failed validation exits without closing, so the dialog stays
  ''' open for correction. A failed write still closes the dialog, with DialogResult set to Cancel.
  ''' </summary>
  Private Sub cmdAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAction.Click

    Dim blnRecordOK As Boolean

    Try

      Select Case _dlgStatus

        Case DialogFormStatus.DialogFormAdd

          blnRecordOK = ValidateRecord()

          If blnRecordOK Then
            blnRecordOK = AddRecord()
          Else
            Exit Sub
          End If

        Case DialogFormStatus.DialogFormDelete

          blnRecordOK = ValidateRecord()

          If blnRecordOK Then
            blnRecordOK = DeleteRecord()
          Else
            Exit Sub
          End If

        Case DialogFormStatus.DialogFormEdit

          blnRecordOK = ValidateRecord()
          If blnRecordOK Then
            blnRecordOK = EditRecord()
          Else
            Exit Sub
          End If

      End Select

      If blnRecordOK Then
        DialogResult = DialogResult.OK
      Else
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
      End If

      Me.Close()

    Catch ex As Exception
      ProcessError(ex, Me.Name, "cmdAction_Click")
    End Try

  End Sub

#End Region

#Region "Data Functions"

  ''' <summary>
  ''' Trims the boxes first, so the checks below see trimmed text. For delete, only the confirmation
  ''' and usage check apply. For add and edit, the Code is normalised to an integer string, for
  ''' example " 007" becomes "7", and "7.6" passes IsNumeric and becomes "8".
  ''' </summary>
  Private Function ValidateRecord() As Boolean

    Try

      TrimTextBoxesInFrame(Me.GroupBox4)

      If _dlgStatus = DialogFormStatus.DialogFormDelete Then
        If Not ValidateDelete() Then Return False
        Return True
      End If

      If IsNumeric(txtCode.Text) Then
        txtCode.Text = CInt(txtCode.Text).ToString
      Else
        MessageBox.Show("The Code must be numeric.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        txtCode.Focus()
        My.Application.DoEvents()
        Return False
      End If

      If txtDescription.Text.Length = 0 Then

        MessageBox.Show("You must enter a Inspection Type Description.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        txtDescription.Focus()
        My.Application.DoEvents()
        Return False

      End If

      ' When editing with an unchanged description, the uniqueness check is skipped, because the
      ' row's own description would count once and block the save.
      Dim blnCheckUnique As Boolean = True

      If _dlgStatus = DialogFormStatus.DialogFormEdit AndAlso
        txtDescription.Text = txtDescription.Tag.ToString Then
        blnCheckUnique = False
      End If

      ' Any non-zero count blocks the save, including the -1 that CheckForUniqueID returns on
      ' error.
      If blnCheckUnique AndAlso Not CheckForUniqueID(txtDescription.Text) = 0 Then
        MessageBox.Show("The Inspection Type is already in use.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        txtDescription.Focus()
        My.Application.DoEvents()
        Return False
      End If

      Return True

    Catch ex As Exception
      ProcessError(ex, Me.Name, "ValidateRecord")
      Return False
    End Try

  End Function

  ''' <summary>
  ''' Returns True only when the user answers Yes and no inspection references this type. Answering
  ''' No, finding references, or an exception all return False, which makes cmdAction_Click leave
  ''' the dialog open.
  ''' </summary>
  Private Function ValidateDelete() As Boolean

    Dim cnTemp As New OleDbConnection(gstrConnectionString)

    Try

      If MessageBox.Show("Are you sure you want to delete this Inspection Type?", My.Application.Info.Description, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then

        ' Counts inspections whose in_InspectionTypeID equals the key loaded for this dialog.
        Dim strSQL As String = "Select count(*) as cnt from v_Table_Inspections where in_InspectionTypeID = " & _intID.ToString & " "

        cnTemp.Open()

        Dim myCommand As New OleDbCommand(strSQL, cnTemp)
        Dim drTemp As OleDbDataReader

        drTemp = myCommand.ExecuteReader()
        drTemp.Read()

        Dim intTemp As Integer = CInt(drTemp.Item("cnt"))

        drTemp.Close()

        If intTemp > 0 Then
          MessageBox.Show("This Inspection Type is used in one or more inspections. Please change or delete these inspections before deleting this Zoning. ", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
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
      If cnTemp.State <> ConnectionState.Closed Then cnTemp.Close()
    End Try

  End Function

  ''' <summary>
  ''' Returns how many rows have exactly this description, or -1 if the query fails. OleDb binds the
  ''' ? placeholder by position, so the parameter name is not used for matching.
  ''' </summary>
  Private Function CheckForUniqueID(ByVal Text As String) As Integer

    Dim cnTemp As New OleDbConnection(gstrConnectionString)

    Try

      Dim strSQL As String = "Select count(*) as cnt from v_List_InspectionType where it_Description = ? "

      cnTemp.Open()

      Dim myCommand As New OleDbCommand(strSQL, cnTemp)
      myCommand.Parameters.AddWithValue("@it_Description", Text)
      Dim drTemp As OleDbDataReader

      drTemp = myCommand.ExecuteReader()
      drTemp.Read()

      CheckForUniqueID = CInt(drTemp.Item("cnt"))
      drTemp.Close()

    Catch ex As Exception
      ProcessError(ex, Me.Name, "CheckForUniqueID")
      Return -1
    Finally
      If cnTemp.State <> ConnectionState.Closed Then cnTemp.Close()
    End Try

  End Function

  ''' <summary>
  ''' The first Try only builds the SQL and opens the transaction; a failure there closes the
  ''' connection, zeroes gintNewID and returns False. The Code goes into the SQL as a literal, and
  ''' ValidateRecord has already reduced it to an integer string; the description is passed as a
  ''' parameter.
  ''' </summary>
  Private Function AddRecord() As Boolean

    Dim cnTemp As New OleDbConnection(gstrConnectionString)
    Dim trTemp As OleDbTransaction
    Dim strSQL As String

    Try

      Dim sbdTemp As New StringBuilder

      sbdTemp.Append("INSERT INTO v_List_InspectionType ( it_Code, it_Description")
      sbdTemp.Append(") VALUES (")
      sbdTemp.Append(txtCode.Text & ", ")
      sbdTemp.Append("? ")
      sbdTemp.Append(")")

      strSQL = sbdTemp.ToString

      cnTemp.Open()
      trTemp = cnTemp.BeginTransaction()

    Catch ex As Exception
      ProcessError(ex, Me.Name, "AddRecord")
      If cnTemp.State <> ConnectionState.Closed Then cnTemp.Close()
      gintNewID = 0
      Return False
    End Try

    Try

      ' The insert, the identity query and the timestamp call share one connection and
      ' transaction. SELECT @@IDENTITY therefore reports the key generated on this same
      ' connection.
      Dim cmdSave As New OleDbCommand(strSQL, cnTemp, trTemp)
      cmdSave.Parameters.AddWithValue("@it_Description", txtDescription.Text)
      Dim drTemp As OleDbDataReader

      cmdSave.ExecuteNonQuery()

      ' now find the ID of the just added record:
      Dim cmdGetMax As New OleDbCommand("SELECT @@IDENTITY", cnTemp, trTemp)
      drTemp = cmdGetMax.ExecuteReader()
      drTemp.Read()
      _intID = CInt(drTemp.Item(0))
      drTemp.Close()

      strSQL = "exec v_Update_Timestamp"
      Dim cmdUpdateTimestamp As New OleDbCommand(strSQL, cnTemp, trTemp)
      cmdUpdateTimestamp.ExecuteNonQuery()

      trTemp.Commit()

      ' gintNewID is published only after the commit succeeds, so callers never receive the key of
      ' a rolled-back row.
      gintNewID = _intID
      Return True

    Catch ex As Exception
      ProcessError(ex, Me.Name, "AddRecord")
      ' Rolls back the insert and the timestamp update together.
      trTemp.Rollback()
      gintNewID = 0
      Return False
    Finally
      If cnTemp.State <> ConnectionState.Closed Then cnTemp.Close()
    End Try

  End Function

  ''' <summary>
  ''' Builds a SET clause from only the boxes whose Text differs from their Tag.
  ''' </summary>
  Private Function EditRecord() As Boolean

    Dim cnTemp As New OleDbConnection(gstrConnectionString)
    Dim trTemp As OleDbTransaction
    Dim strSQL As String
    Dim strDescription As String = Nothing

    Try

      Dim sbdTemp As New StringBuilder

      sbdTemp.Append("UPDATE v_List_InspectionType SET ")
      ' Remembers the length of the bare prefix, so the code can later tell whether any column was
      ' appended.
      Dim intLength As Integer = sbdTemp.ToString.Length


      With txtCode
        If Not .Text = .Tag.ToString Then
          sbdTemp.Append("it_Code = " & QA(.Text) & ", ")
        End If
      End With


      With txtDescription
        If Not .Text = .Tag.ToString Then
          sbdTemp.Append("it_Description = ?, ")
          strDescription = .Text
        End If
      End With


      strSQL = sbdTemp.ToString

      ' With no changes, the SQL is emptied. A transaction is still opened and committed, and True
      ' is returned without touching the timestamp. Otherwise the trailing ", " is cut and the key
      ' is appended, for example "UPDATE v_List_InspectionType SET it_Description = ? WHERE it_ID
      ' = 12".
      If strSQL.Length = intLength Then
        strSQL = ""
      Else
        strSQL = strSQL.Substring(0, strSQL.Length - 2)
        strSQL = strSQL & " WHERE it_ID = " & _intID.ToString

      End If

      cnTemp.Open()
      trTemp = cnTemp.BeginTransaction()

    Catch ex As Exception
      ProcessError(ex, Me.Name, "EditRecord")
      If cnTemp.State <> ConnectionState.Closed Then cnTemp.Close()
      Return False
    End Try


    Try

      If strSQL.Length > 0 Then
        Dim cmdSave As New OleDbCommand(strSQL, cnTemp, trTemp)
        ' The parameter is added only when the ? placeholder was appended, so the placeholder and
        ' parameter counts always match.
        If strDescription IsNot Nothing Then cmdSave.Parameters.AddWithValue("@it_Description", strDescription)
        cmdSave.ExecuteNonQuery()

        strSQL = "exec v_Update_Timestamp"
        Dim cmdUpdateTimestamp As New OleDbCommand(strSQL, cnTemp, trTemp)
        cmdUpdateTimestamp.ExecuteNonQuery()
      End If

      trTemp.Commit()

      Return True

    Catch ex As Exception
      ProcessError(ex, Me.Name, "EditRecord")
      trTemp.Rollback()
      Return False
    Finally
      If cnTemp.State <> ConnectionState.Closed Then cnTemp.Close()
    End Try

  End Function

  ''' <summary>
  ''' Deletes by key and updates the timestamp in one transaction. ValidateDelete has already
  ''' confirmed, on its own connection, that no inspection referenced this type.
  ''' </summary>
  Private Function DeleteRecord() As Boolean

    Dim cnTemp As New OleDbConnection(gstrConnectionString)
    Dim trTemp As OleDbTransaction

    Try
      cnTemp.Open()
      trTemp = cnTemp.BeginTransaction()
    Catch ex As Exception
      ProcessError(ex, Me.Name, "DeleteRecord")
      If cnTemp.State <> ConnectionState.Closed Then cnTemp.Close()
      Return False
    End Try

    Try

      Dim cmdDelete As New OleDbCommand("delete from v_List_InspectionType where it_ID = " & _intID.ToString, cnTemp, trTemp)
      cmdDelete.ExecuteNonQuery()

      Dim strSQL2 As String = "exec v_Update_Timestamp"
      Dim cmdUpdateTimestamp As New OleDbCommand(strSQL2, cnTemp, trTemp)
      cmdUpdateTimestamp.ExecuteNonQuery()

      trTemp.Commit()
      Return True

    Catch ex As Exception
      ProcessError(ex, Me.Name, "DeleteRecord")
      ' Rolls back the delete and the timestamp update together, so neither is applied.
      trTemp.Rollback()
      Return False
    Finally
      If cnTemp.State <> ConnectionState.Closed Then cnTemp.Close()
    End Try

  End Function

#End Region

End Class
