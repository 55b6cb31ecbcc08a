' A modal dialog that adds, edits or deletes one common-name row through OLE DB. The caller passes
' a mode, a record ID and an optional family, genus and species to ShowMe. Load fills the family
' and genus lookups, then either reads the existing row or applies the preselection. The action
' button runs ValidateRecord and then one of AddRecord, EditRecord or DeleteRecord, chosen by the
' mode, and sets DialogResult to OK only when that call returns True. Each write opens its own
' connection and runs the change and the v_Update_Timestamp procedure in one transaction.
Imports System.Data.OleDb
Imports System.Text

Public Class dlgCommonName
    ''' <summary>
    ''' Mode chosen by ShowMe before the form is shown; Load, cmdAction_Click and ValidateRecord all
    ''' branch on it.
    ''' </summary>
    Private _dlgStatus As DialogFormStatus
    ''' <summary>
    ''' Row key used by Load, EditRecord and DeleteRecord; after a successful add it holds the new
    ''' identity value.
    ''' </summary>
    Private _intID As Integer
    Private _intFamilyID As Integer
    Private _intGenusID As Integer
    Private _strSpecies As String

    ''' <summary>
    ''' The arguments are stored before ShowDialog so that the Load handler can read them. If an
    ''' exception is caught, nothing is assigned to the return value, so the function returns the
    ''' enum's default, DialogResult.None.
    ''' </summary>
    Friend Function ShowMe(ByVal DialogStatus As DialogFormStatus, ByVal ID As Integer, ByVal FamilyID As Integer, ByVal GenusID As Integer, ByVal Species As String) As System.Windows.Forms.DialogResult
        ' Display the Dialog;  return the dialog result when closed
        ' use this function to set the message and dialog status
        Try
            _dlgStatus = DialogStatus
            _intID = ID
            _intFamilyID = FamilyID
            _intGenusID = GenusID
            _strSpecies = Species
            ShowMe = Me.ShowDialog()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")
        End Try
    End Function

    Private Sub dlgCommonName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' if Edit or Delete, set the controls accordingly
        Dim oConn As New OleDbConnection(gstrConnectionString)
        Try
            Me.Icon = My.Resources.arboicon
            ' The table adapters are pointed at the runtime connection string before Fill, so the
            ' lookups read the same database as the rest of the dialog.
            Me.V_Combo_GeneraTableAdapter.Connection.ConnectionString = gstrConnectionString
            Me.V_Combo_FamilyTableAdapter.Connection.ConnectionString = gstrConnectionString
            V_Combo_GeneraTableAdapter.Fill(Me.Combos.v_Combo_Genera)
            V_Combo_FamilyTableAdapter.Fill(Me.Combos.v_Combo_Family)
            oConn.Open()

            ' Edit and Delete both read the current row by _intID from the list view, which also
            ' carries the family and genus IDs in its ge_ columns.
            If _dlgStatus = DialogFormStatus.DialogFormDelete Or _dlgStatus = DialogFormStatus.DialogFormEdit Then
                Dim drData As OleDbDataReader
                Dim strSQL As String
                ' we need to prepopulate the controls with the current data
                strSQL = "SELECT * FROM v_List_CommonNames where cn_ID = " & _intID.ToString
                Dim cmdData As New OleDbCommand(strSQL, oConn)
                drData = cmdData.ExecuteReader()
                drData.Read()
                ' A null family or genus leaves that combo cleared instead of passing DBNull to
                ' CInt.
                If IsDBNull(drData("ge_FamilyID")) Then
                    ClearComboBox(cboFamily)
                Else
                    ' The family must be set before the genus: cboFamily_SelectedIndexChanged
                    ' filters the genus list and clears cboGenus, so a genus set first would be
                    ' wiped.
                    cboFamily.SelectedValue = CInt(drData("ge_FamilyID"))
                End If
                If IsDBNull(drData("ge_ID")) Then
                    ClearComboBox(cboGenus)
                Else
                    cboGenus.SelectedValue = CInt(drData("ge_ID"))
                End If
                txtSpecies.Text = drData("cn_Species").ToString
                txtCommonName.Text = drData("cn_CommonName").ToString
                drData.Close()
            Else
                'This is an add with selected Taxon
                If _intFamilyID = 0 Then
                    ClearComboBox(cboFamily)
                    ClearComboBox(cboGenus)
                    txtSpecies.Text = ""
                    txtCommonName.Text = ""
                Else
                    ' The same order as in the edit path applies, family before genus, because the
                    ' family change clears the genus.
                    cboFamily.SelectedValue = _intFamilyID
                    cboGenus.SelectedValue = _intGenusID
                    txtSpecies.Text = _strSpecies
                    txtCommonName.Text = ""
                End If
            End If
            ' Set Dialog Caption
            If _dlgStatus = DialogFormStatus.DialogFormDelete Then
                ' In Delete mode the input group is disabled, so the user sees the record but
                ' cannot change it.
                GroupBox2.Enabled = False
                Me.Text = "Delete a Common Name"
                cmdAction.Text = "Delete"
                cmdAction.Focus()
            ElseIf _dlgStatus = DialogFormStatus.DialogFormAdd Then
                Me.Text = "Add a Common Name"
                cmdAction.Text = "Save"
                cboFamily.Focus()
            ElseIf _dlgStatus = DialogFormStatus.DialogFormEdit Then
                Me.Text = "Edit a Common Name"
                cmdAction.Text = "Save"
                cboFamily.Focus()
            End If
            ' This runs after the controls are populated. EditRecord later compares each control's
            ' Text with its Tag to decide which columns to write.
            FillTagsInFrame(GroupBox2)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")
        Finally
            ' State is a ConnectionState; Closed is zero, so any nonzero state counts as true and
            ' the connection is closed.
            If oConn.State Then
                oConn.Close()
            End If
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Try
            ' user clicked cancel or close
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdCancel_Click")
        End Try
    End Sub

    Private Sub cmdAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAction.Click
        Dim blnGoodToGo As Boolean
        Try
            ' In every mode validation comes first. A failed check exits without touching
            ' DialogResult, so the dialog stays open for correction.
            Select Case _dlgStatus
                Case DialogFormStatus.DialogFormAdd
                    ' validate record for new
                    blnGoodToGo = ValidateRecord()
                    If blnGoodToGo Then blnGoodToGo = AddRecord() Else Exit Sub
                Case DialogFormStatus.DialogFormDelete
                    ' validate record for delete
                    blnGoodToGo = ValidateRecord()
                    If blnGoodToGo Then blnGoodToGo = DeleteRecord() Else Exit Sub
                Case DialogFormStatus.DialogFormEdit
                    ' do validation, if bad exit; if good, update
                    blnGoodToGo = ValidateRecord()
                    If blnGoodToGo Then blnGoodToGo = EditRecord() Else Exit Sub
            End Select
            ' if we made it to here without exiting sub, then it worked!
            If blnGoodToGo Then
                '   ****************************************************
                '   The following statement tells the Calling Form that 
                '   the edit, delete or add was successful...
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdAction_Click")
        End Try
    End Sub

    Private Function ValidateRecord() As Boolean
        ' validate the contents of screen here
        Try
            TrimTextBoxesInFrame(GroupBox2)
            If _dlgStatus = DialogFormStatus.DialogFormDelete Then
                ' Delete skips the field checks; only the user's confirmation decides.
                If ValidateDelete() = False Then GoTo ExitValidation Else GoTo OkToContinue
            End If
            ' SelectedValue is Nothing once a combo has been cleared, either by its Validating
            ' handler or by a family change.
            If cboFamily.SelectedValue Is Nothing Then
                MessageBox.Show("A Family must be selected.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                cboFamily.Focus()
                ' DoEvents lets the pending focus change be processed before False is returned.
                My.Application.DoEvents()
                Return False
            End If
            If cboGenus.SelectedValue Is Nothing Then
                MessageBox.Show("A Genus must be selected.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                cboGenus.Focus()
                My.Application.DoEvents()
                Return False
            End If
            If txtSpecies.Text.Length = 0 Then
                MessageBox.Show("You must enter a Species.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                txtSpecies.Focus()
                My.Application.DoEvents()
                Return False
            End If
            If txtCommonName.Text.Length = 0 Then
                MessageBox.Show("You must enter a Common Name.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                txtCommonName.Focus()
                My.Application.DoEvents()
                Return False
            End If
' These labels are reached only from the delete branch; every field check returns directly.
OkToContinue:
            Return True
ExitValidation:
            Return False

        Catch ex As Exception
            ProcessError(ex, Me.Name, "ValidateRecord")
            Return False
        End Try

    End Function

    Private Function ValidateDelete() As Boolean
        Try
            ' Yes is the default button, so pressing Enter confirms the delete.
            If MessageBox.Show("Are you sure you want to delete this Common Name?", _
                                    My.Application.Info.Description, MessageBoxButtons.YesNo, _
                                    MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = _
                                    System.Windows.Forms.DialogResult.Yes Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "ValidateDelete")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' There are two Try blocks. The first builds the SQL and opens the connection and transaction,
    ''' and its failures have no transaction to roll back. The second runs inside the transaction.
    ''' Every failure sets gintNewID to 0.
    ''' </summary>
    Private Function AddRecord() As Boolean
        Dim strSQL As String
        Dim cn As New OleDbConnection(gstrConnectionString)
        Dim transaction As OleDbTransaction
        Try
            Dim sb As New StringBuilder
            sb.Append("INSERT INTO v_Table_CommonNames ( cm_GenusID, cn_Species, cn_CommonName ")
            sb.Append(") VALUES (")
            ' The genus ID is written into the statement as a literal, while species and common
            ' name go in as positional ? parameters.
            sb.Append(cboGenus.SelectedValue.ToString & ", ")
            sb.Append("?, ")
            sb.Append("? ")
            sb.Append(")")
            strSQL = sb.ToString
            cn.Open()
            transaction = cn.BeginTransaction()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "AddRecord")
            If cn.State Then cn.Close()
            gintNewID = 0
            Return False
        End Try
        Try
            ' ************** GET YOUR NEW ID USING @@IDENTITY
            Dim cmdCreate As New OleDbCommand(strSQL, cn, transaction)
            ' OLE DB ignores parameter names and binds by position, so these two calls must stay
            ' in the same order as the ? marks.
            cmdCreate.Parameters.AddWithValue("?", txtSpecies.Text)
            cmdCreate.Parameters.AddWithValue("?", txtCommonName.Text)
            cmdCreate.ExecuteNonQuery()
            ' @@IDENTITY is read on the same connection and transaction, right after the insert
            ' and before the timestamp call, so it returns the identity that this insert
            ' generated.
            Dim cmdGetID As New OleDbCommand("SELECT @@IDENTITY", cn, transaction)
            Dim dr As OleDbDataReader = cmdGetID.ExecuteReader()
            dr.Read()
            _intID = dr(0)
            dr.Close()
            ' The timestamp procedure runs inside the same transaction, so it commits or rolls
            ' back together with the insert.
            strSQL = "exec v_Update_Timestamp"
            cmdCreate = New OleDbCommand(strSQL, cn, transaction)
            cmdCreate.ExecuteNonQuery()
            transaction.Commit()
            ' gintNewID is published only after the commit has succeeded.
            gintNewID = _intID
            Return True
        Catch ex As Exception
            ProcessError(ex, Me.Name, "AddRecord")
            transaction.Rollback()
            gintNewID = 0
            Return False
        Finally
            If cn.State Then cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Builds a SET clause only for the controls whose Text differs from their Tag, so unchanged
    ''' columns are not written.
    ''' </summary>
    Private Function EditRecord() As Boolean
        Dim strSQL As String
        Dim cn As New OleDbConnection(gstrConnectionString)
        Dim transaction As OleDbTransaction
        Dim lstParams As New List(Of Object)

        Try
            Dim sb As New StringBuilder
            sb.Append("UPDATE v_Table_CommonNames SET ")
            ' The length of the bare "UPDATE ... SET " prefix is recorded so the code can later
            ' tell whether any column was added.
            Dim minLength As Integer = sb.ToString.Length

            With cboGenus
                ' The genus check compares the displayed name, but a change writes the genus ID
                ' from SelectedValue.
                If .Text <> .Tag.ToString Then
                    sb.Append("cm_GenusID = " & .SelectedValue.ToString & ", ")
                End If
            End With

            With txtSpecies
                If .Text <> .Tag.ToString Then
                    sb.Append("cn_Species = ?, ")
                    ' Parameter values are added in the same order as their ? marks, which keeps
                    ' the positional binding correct.
                    lstParams.Add(.Text)
                End If
            End With

            With txtCommonName
                If .Text <> .Tag.ToString Then
                    sb.Append("cn_CommonName = ?, ")
                    lstParams.Add(.Text)
                End If
            End With

            strSQL = sb.ToString
            ' Example: if only the common name changed, the text ends in "cn_CommonName = ?, ";
            ' the trailing ", " (2 characters) is cut and " WHERE cn_ID = 42" is appended. If
            ' nothing changed, the length still equals minLength and the SQL becomes empty.
            If strSQL.Length = minLength Then
                strSQL = ""
            Else
                strSQL = strSQL.Substring(0, strSQL.Length - 2)
                strSQL &= " WHERE cn_ID = " & _intID.ToString
            End If
            cn.Open()
            transaction = cn.BeginTransaction()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
            If cn.State Then cn.Close()
            Return False
        End Try
        Try
            ' With no changes, neither the update nor the timestamp call runs. The empty
            ' transaction is still committed and True is returned, so the dialog closes with OK.
            If strSQL.Length > 0 Then
                Dim cmdCreate As New OleDbCommand(strSQL, cn, transaction)
                For Each objValue As Object In lstParams
                    cmdCreate.Parameters.AddWithValue("?", objValue)
                Next
                cmdCreate.ExecuteNonQuery()
                strSQL = "exec v_Update_Timestamp"
                cmdCreate = New OleDbCommand(strSQL, cn, transaction)
                cmdCreate.ExecuteNonQuery()
            End If
            transaction.Commit()
            Return True
        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
            transaction.Rollback()
            Return False
        Finally
            If cn.State Then cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Deletes the row by _intID and calls the timestamp procedure in one transaction; a failure
    ''' rolls back both.
    ''' </summary>
    Private Function DeleteRecord() As Boolean
        Dim strSQL As String
        Dim cn As New OleDbConnection(gstrConnectionString)
        Dim transaction As OleDbTransaction
        Try
            cn.Open()
            transaction = cn.BeginTransaction()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "DeleteRecord")
            If cn.State Then cn.Close()
            Return False
        End Try
        Try
            strSQL = "delete from v_Table_CommonNames where cn_ID = " & _intID.ToString
            Dim cmdCreate As New OleDbCommand(strSQL, cn, transaction)
            cmdCreate.ExecuteNonQuery()
            strSQL = "exec v_Update_Timestamp"
            cmdCreate = New OleDbCommand(strSQL, cn, transaction)
            cmdCreate.ExecuteNonQuery()
            transaction.Commit()
            Return True
        Catch ex As Exception
            ProcessError(ex, Me.Name, "DeleteRecord")
            transaction.Rollback()
            Return False
        Finally
            If cn.State Then cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Any key, not only Escape, closes the drop-down list if it is open.
    ''' </summary>
    Private Sub cboFamily_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboFamily.KeyDown
        ' we need to simulate the clicking behavior of the Escape Key to clear
        If cboFamily.DroppedDown Then cboFamily.DroppedDown = False
    End Sub

    Private Sub cboFamily_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboFamily.Validating
        ' check to see if matching value was entered...if not, clear!
        ' this combo box is sorted by name, not ID (value member)!!
        Try
            With cboFamily
                ' FindStringExact returns -1 when the typed text matches no list item exactly,
                ' ignoring case. Clearing both Text and SelectedItem leaves SelectedValue Nothing,
                ' so ValidateRecord reports a missing family.
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboFamily_Validating")
        End Try
    End Sub

    Private Sub cboFamily_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFamily.SelectedIndexChanged
        ' a new family was selected, so filter the genera boxes
        Try
            Dim strID As String
            ' A cleared family produces the filter "ge_FamilyID=0" instead of keeping the previous
            ' family's genera.
            If IsNothing(cboFamily.SelectedItem) Then
                strID = "0"
            Else
                strID = cboFamily.SelectedValue.ToString
            End If
            VComboGeneraBindingSource.Filter = "ge_FamilyID=" & strID
            ' The genus is cleared on every family change, so a genus from another family cannot
            ' stay selected.
            ClearComboBox(cboGenus)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboFamily_SelectedIndexChanged")
        End Try
    End Sub

    Private Sub cboGenus_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboGenus.Validating
        ' check to see if matching value was entered...if not, clear!
        ' this combo box is sorted by name, not ID (value member)!!
        Try
            With cboGenus
                ' Same rule as for the family: free text that matches no genus in the filtered
                ' list is cleared, and ValidateRecord then asks for a genus.
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboGenus_Validating")
        End Try
    End Sub

End Class
