' Schedules work for one existing plant. On load it fills the staff and block lists and keeps the
' work section and the action button disabled. The select button turns block, plant code and
' sub-code into a plant ID, shows that plant's details and the required-work codes, then locks the
' selection fields and enables the rest. The action button validates the entry, then writes one
' work schedule row and runs a timestamp call in a single transaction. The dialog closes with OK
' only when that transaction commits.
Imports System.Text
Imports System.ComponentModel
Imports System.Data.OleDb

Public Class dlgAddWork

#Region "Class Variables"

    ''' <summary>
    ''' Set by cmdSelect_Click from the pl_ID lookup and written as ws_plant_id by AddRecord; it
    ''' stays zero until a plant has been selected.
    ''' </summary>
    Private _intPlantID As Integer

#End Region


#Region "Form Handlers & Routines"

    ''' <summary>
    ''' Points both table adapters at the shared connection string before filling them. Only the
    ''' block, plant code and select controls are usable until cmdSelect_Click finds a plant.
    ''' </summary>
    Private Sub dlgAddWork_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        Try

            Me.Icon = My.Resources.arboicon
            V_List_StaffTableAdapter.Connection.ConnectionString = gstrConnectionString
            V_Combo_BlockTableAdapter.Connection.ConnectionString = gstrConnectionString
            V_List_StaffTableAdapter.Fill(Lists.v_List_Staff)
            V_Combo_BlockTableAdapter.Fill(Combos.v_Combo_Block)

            lblBotanicalName.Text = ""
            lblCommonName.Text = ""
            lblGPS.Text = ""

            ClearComboBox(cboBlock)
            ClearComboBox(cboStaff)
            dtpDate.Value = Date.Now

            GroupBox2.Enabled = False
            GroupBox3.Enabled = False
            cmdAction.Enabled = False

        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")

        End Try

    End Sub

    ''' <summary>
    ''' Called only after a plant ID has been found. It fills the plant labels from the plant view
    ''' and rebuilds the required-work lists, all on one connection that the Finally block closes.
    ''' </summary>
    Private Sub LoadPlantAndInspectionDetails(ByVal PlantID As Integer)

        Dim CN As New OleDbConnection(gstrConnectionString)

        Try

            Dim strQuery As String
            Dim CMD As OleDbCommand
            Dim DR As OleDbDataReader

            CN.Open()

            strQuery = ""

            strQuery = "select * from v_List_Plant where pl_ID =" & PlantID.ToString
            CMD = New OleDbCommand(strQuery, CN)
            Dim VARZEROES As OleDbParameter = New OleDbParameter("VARZEROES", OleDbType.Integer, 4)
            VARZEROES.Value = gobjSettings.PlantNumberDigits
            CMD.Parameters.Add(VARZEROES)
            DR = CMD.ExecuteReader
            ' Only the first row is read. If there is no row, reading a column throws, the Catch
            ' block takes over, and the labels keep their old text.
            DR.Read()

            lblGPS.Text = DR("pl_GPS").ToString
            lblBotanicalName.Text = DR("BotanicalName").ToString
            lblCommonName.Text = DR("pl_CommonName").ToString
            ' Height and age class are kept in labels so that AddRecord can copy them into the
            ' work schedule row.
            lblHeight.Text = DR("in_Height").ToString
            lblAgeClass.Text = DR("ac_Name").ToString

            DR.Close()

            ' ORDER BY 2 sorts on RW, the combined code-and-description column. The Selected
            ' column is not read.
            strQuery = "SELECT 0 AS Selected, rw_code+"" - ""+rw_Description as RW, rw_Description,rw_Code FROM v_List_RequiredWork " & _
                " ORDER BY 2 "
            CMD = New OleDbCommand(strQuery, CN)
            DR = CMD.ExecuteReader

            Dim bChecked As Boolean = True

            ' The three list boxes are filled together, so the same index names the same work item
            ' in each. AddRecord relies on this when it reads codes and descriptions at the index
            ' checked in clbRequiredWork.
            clbRequiredWork.Items.Clear()
            clbRequiredWorkCodes.Items.Clear()
            clbRequiredWorkDescriptions.Items.Clear()

            While DR.Read()

                ' Every item starts unchecked, so the user must tick at least one before
                ' ValidateRecord will pass.
                bChecked = False

                clbRequiredWork.Items.Add(DR("RW"), bChecked)
                clbRequiredWorkCodes.Items.Add(DR("rw_code"), bChecked)
                clbRequiredWorkDescriptions.Items.Add(DR("rw_description"), bChecked)

            End While

            ' The formatted string is converted back to a Date, which sets the picker to today at
            ' midnight.
            dtpDate.Value = Now.ToString("dd-MMM-yyyy 00:00:00")

            FillTagsInFrame(GroupBox1)
            FillTagsInFrame(GroupBox2)
            FillTagsInFrame(GroupBox3)

        Catch ex As Exception

            ProcessError(ex, Me.Name, "LoadPlantAndInspectionDetails")

        Finally

            If CN.State <> ConnectionState.Closed Then CN.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Sets DialogResult to Cancel before closing; no record is written.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancel.Click

        Try

            DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdCancel_Click")

        End Try

    End Sub

    ''' <summary>
    ''' AddRecord runs only after ValidateRecord passes. The dialog closes with OK only when the
    ''' insert commits; otherwise it stays open for correction.
    ''' </summary>
    Private Sub cmdAction_Click(sender As System.Object, e As System.EventArgs) Handles cmdAction.Click

        Try

            If ValidateRecord() Then
                If AddRecord() Then
                    DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdAction_Click")

        End Try

    End Sub

    ''' <summary>
    ''' Stops at the first failed check, shows a warning, moves focus and returns False. An
    ''' exception is passed to ProcessError and also gives False.
    ''' </summary>
    Private Function ValidateRecord() As Boolean

        Try

            TrimTextBoxesInFrame(GroupBox1)
            TrimTextBoxesInFrame(GroupBox2)

            ' A plant count of zero for the block, code and sub-code stops the save. These
            ' controls are locked after selection, so they still hold the values the plant ID came
            ' from.
            If CheckForPlant(CInt(cboBlock.SelectedValue.ToString), CInt(txtPlantCode.Text), txtPlantSubCode.Text) = 0 Then
                MessageBox.Show("There is no Plant for these details.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                txtPlantCode.Focus()
                My.Application.DoEvents()
                Return False
            End If

            ' cboStaff_Validating clears any text that matches no list entry. An empty Text here
            ' therefore covers both no choice and an unknown name.
            If cboStaff.Text.Length = 0 Then
                MessageBox.Show("You need to allocate this work to someone.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                cboStaff.Focus()
                My.Application.DoEvents()
                Return False
            End If

            Dim n As Integer = 0

            ' At least one work code must be ticked. This also keeps AddRecord from trimming an
            ' empty description string.
            For i As Integer = 0 To clbRequiredWork.Items.Count - 1
                If clbRequiredWork.GetItemChecked(i) Then
                    n = n + 1
                End If
            Next

            If n = 0 Then
                MessageBox.Show("There are no Work Codes selected.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                clbRequiredWork.Focus()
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
    ''' Runs v_Check_PlantUnique with block ID, plant code and sub-code as positional parameters. It
    ''' returns the cnt column of the first row, or -1 when anything throws.
    ''' </summary>
    Private Function CheckForPlant(ByVal BlockID As Integer, ByVal PlantCode As Integer, ByVal PlantSubCode As String) As Integer

        Dim strQuery As String
        Dim CMD As OleDbCommand
        Dim CN As New OleDbConnection(gstrConnectionString)
        Dim DR As OleDbDataReader

        Try
            strQuery = "exec v_Check_PlantUnique"

            CN.Open()
            CMD = New OleDbCommand(strQuery, CN)

            Dim INTBLOCKID As OleDbParameter = New OleDbParameter("BLOCKID", OleDbType.Integer, 4)
            INTBLOCKID.Value = BlockID
            Dim INTPLANTCODE As OleDbParameter = New OleDbParameter("PLANTCODE", OleDbType.Integer, 4)
            INTPLANTCODE.Value = PlantCode
            Dim VARPLANTSUBCODE As OleDbParameter = New OleDbParameter("PLANTSUBCODE", OleDbType.VarChar, 8)
            VARPLANTSUBCODE.Value = PlantSubCode

            CMD.Parameters.Add(INTBLOCKID)
            CMD.Parameters.Add(INTPLANTCODE)
            CMD.Parameters.Add(VARPLANTSUBCODE)

            DR = CMD.ExecuteReader
            DR.Read()

            Return CInt(DR("cnt"))

        Catch ex As Exception

            ProcessError(ex, Me.Name, "CheckForUniqueID")

            Return -1

        Finally
            If CN.State <> ConnectionState.Closed Then CN.Close()

        End Try

    End Function

    ''' <summary>
    ''' Inserts the work schedule row and then runs v_Update_Timestamp on one connection and
    ''' transaction. Both commit together, or both are rolled back on an exception.
    ''' </summary>
    Private Function AddRecord() As Boolean

        Dim strSQL As String
        Dim CN As New OleDbConnection(gstrConnectionString)
        Dim TR As OleDbTransaction

        ' Opening the connection and beginning the transaction have their own Try, so TR is always
        ' assigned before the second block can call Rollback on it.
        Try
            CN.Open()
            TR = CN.BeginTransaction()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "AddRecord")
            If CN.State <> ConnectionState.Closed Then CN.Close()
            Return False

        End Try

        Try
            Dim cmdLookUp As OleDbCommand
            Dim drLookUp As OleDbDataReader

            Dim strBLCode As String = ""
            Dim strBLName As String = ""
            Dim strReqdWork As String = ""
            Dim strReqdWorkDescs As String = ""
            Dim strPlantRef As String = ""
            Dim strPlantSort As String = ""

            ' Block code and name are read inside the transaction to build the plant references
            ' and to store with the row.
            cmdLookUp = New OleDbCommand("select * from v_List_Block where bl_ID = ? ", _
                CN, TR)
            cmdLookUp.Parameters.AddWithValue("BLOCKID", CInt(cboBlock.SelectedValue.ToString))
            drLookUp = cmdLookUp.ExecuteReader
            drLookUp.Read()
            strBLCode = drLookUp("bl_Code").ToString
            strBLName = drLookUp("bl_Name").ToString
            drLookUp.Close()

            ' Readable reference: block code A, plant code text 12 and sub-code b give "A - 12/b".
            ' Without a sub-code the slash part is left off.
            strPlantRef = strBLCode & " - " & txtPlantCode.Text

            If txtPlantSubCode.Text.Length > 0 Then strPlantRef = strPlantRef & "/" & txtPlantSubCode.Text

            Dim strHeight As String = lblHeight.Text
            Dim strAgeClass As String = lblAgeClass.Text

            ' Each checked item adds its code plus a space and its description plus a comma and
            ' space. For example, codes X and Y with descriptions D1 and D2 give "X Y " and "D1,
            ' D2, ".
            For i As Integer = 0 To clbRequiredWork.Items.Count - 1
                If clbRequiredWork.GetItemChecked(i) Then
                    strReqdWork = strReqdWork & clbRequiredWorkCodes.GetItemText(clbRequiredWorkCodes.Items(i)) & " "
                    strReqdWorkDescs = strReqdWorkDescs & clbRequiredWorkDescriptions.GetItemText(clbRequiredWorkDescriptions.Items(i)) & ", "
                End If
            Next i

            ' Trim drops the last space and Substring drops the final ", ", giving "X Y" and "D1,
            ' D2".
            strReqdWork = strReqdWork.Trim()
            strReqdWorkDescs = strReqdWorkDescs.Substring(0, strReqdWorkDescs.Length - 2)

            ' The sort key pads the plant code to five digits whatever the display setting, so 12
            ' gives "A - 00012". Codes of up to five digits then sort as text in numeric order.
            strPlantSort = strBLCode & " - " & CInt(txtPlantCode.Text).ToString("00000")

            If txtPlantSubCode.Text.Length > 0 Then strPlantSort = strPlantSort & "/" & txtPlantSubCode.Text

            Dim strSQLAppend As New StringBuilder

            strSQLAppend.Append("INSERT INTO v_Table_WorkSchedule ([ws_staff_id], [ws_plant], [ws_botanical_name], ")
            strSQLAppend.Append("[ws_codes], [ws_text], [ws_date_allocated],  [ws_GPS], [ws_plant_ref_sorted], ")
            strSQLAppend.Append("[ws_BlockID], [ws_PlantCode], [ws_PlantSubCode], [ws_plant_id], [ws_CommonName], ")
            strSQLAppend.Append("[ws_BlockName], [ws_BlockCode], [ws_Height],[ws_AgeClass], [ws_WorkComment]) VALUES(")
            strSQLAppend.Append("?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?) ")

            strSQL = strSQLAppend.ToString

            ' OLE DB placeholders are positional, so the AddWithValue calls must stay in the same
            ' order as the column list above. The parameter names play no part in matching.
            Dim cmdAddWork As New OleDbCommand(strSQL, CN, TR)
            With cmdAddWork.Parameters
                .AddWithValue("ws_staff_id", CInt(cboStaff.SelectedValue.ToString))
                .AddWithValue("ws_plant", strPlantRef)
                .AddWithValue("ws_botanical_name", lblBotanicalName.Text)
                .AddWithValue("ws_codes", strReqdWork)
                .AddWithValue("ws_text", strReqdWorkDescs)
                ' The allocation date is stored as a day-month-year string, without the time.
                .AddWithValue("ws_date_allocated", CDate(dtpDate.Value.ToString).ToString("dd-MMM-yyyy"))
                .AddWithValue("ws_GPS", lblGPS.Text)
                .AddWithValue("ws_plant_ref_sorted", strPlantSort)
                .AddWithValue("ws_BlockID", CInt(cboBlock.SelectedValue.ToString))
                .AddWithValue("ws_PlantCode", CInt(txtPlantCode.Text))
                .AddWithValue("ws_PlantSubCode", txtPlantSubCode.Text)
                .AddWithValue("ws_plant_id", _intPlantID)
                .AddWithValue("ws_CommonName", lblCommonName.Text)
                .AddWithValue("ws_BlockName", strBLName)
                .AddWithValue("ws_BlockCode", strBLCode)
                .AddWithValue("ws_Height", strHeight)
                .AddWithValue("ws_AgeClass", strAgeClass)
                .AddWithValue("ws_WorkComment", txtWorkComment.Text)
            End With
            cmdAddWork.ExecuteNonQuery()

            ' Runs in the same transaction as the insert, so a failure here also undoes the new
            ' row.
            strSQL = "exec v_Update_Timestamp"

            Dim cmdTimeStamp As New OleDbCommand(strSQL, CN, TR)
            cmdTimeStamp.ExecuteNonQuery()

            TR.Commit()

            Return True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "AddRecord")
            TR.Rollback()
            Return False

        Finally
            If CN.State <> ConnectionState.Closed Then CN.Close()

        End Try

    End Function

    ''' <summary>
    ''' Turns the entered block, plant code and sub-code into a plant ID and loads its details. It
    ''' then locks the selection controls and enables the work section and the action button, so the
    ''' plant cannot change between lookup and save.
    ''' </summary>
    Private Sub cmdSelect_Click(sender As System.Object, e As System.EventArgs) Handles cmdSelect.Click

        Dim CN As New OleDbConnection(gstrConnectionString)

        Try
            Dim strSQL As String
            Dim cmdLookUp As OleDbCommand
            Dim drLookUp As OleDbDataReader

            Dim intBlockID As Integer
            Dim intPlantCode As Integer
            Dim strPlantSubCode As String

            txtPlantCode.Text = txtPlantCode.Text.Trim()
            txtPlantSubCode.Text = txtPlantSubCode.Text.Trim()

            ' cboBlock_Validating empties text that matches no block, so a zero length means no
            ' valid block was chosen.
            If cboBlock.Text.Length > 0 Then
                intBlockID = CInt(cboBlock.SelectedValue.ToString)
            Else
                intBlockID = 0
                MessageBox.Show("Please select a Block", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                cboBlock.Focus()
                Exit Sub
            End If

            If IsNumeric(txtPlantCode.Text) Then
                intPlantCode = CInt(txtPlantCode.Text)
            Else
                intPlantCode = 0
                MessageBox.Show("Please enter an existing PlantCode", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                cboBlock.Focus()
                Exit Sub
            End If

            strPlantSubCode = txtPlantSubCode.Text

            ' Block ID and plant code are integers placed straight into the text; the free-text
            ' sub-code is passed as a parameter.
            strSQL = "Select pl_ID from v_Table_Plants where pl_BlockID = " & intBlockID.ToString() & _
                " and pl_PlantCode = " & intPlantCode.ToString() & _
                " and pl_PlantSubCode = ? "

            CN.Open()
            cmdLookUp = New OleDbCommand(strSQL, CN)
            cmdLookUp.Parameters.Add(New OleDbParameter("PLANTSUBCODE", OleDbType.VarChar, 8)).Value = strPlantSubCode
            drLookUp = cmdLookUp.ExecuteReader

            ' Only the first matching row is used. If none matches, the user is warned and the
            ' selection controls stay editable.
            If drLookUp.Read() Then
                _intPlantID = CInt(drLookUp("pl_ID"))
                drLookUp.Close()

            Else
                drLookUp.Close()
                MessageBox.Show("There is no plant with these details", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                txtPlantCode.Focus()
                Exit Sub

            End If

            LoadPlantAndInspectionDetails(_intPlantID)

            GroupBox2.Enabled = True
            GroupBox3.Enabled = True

            cboBlock.Enabled = False
            txtPlantCode.Enabled = False
            txtPlantSubCode.Enabled = False
            cmdSelect.Enabled = False
            cmdAction.Enabled = True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdSelect_Click")

        Finally
            If CN.State <> ConnectionState.Closed Then CN.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Tidies the plant code when focus leaves the box. "  7 " becomes "00007" when leading zeroes
    ''' are set, otherwise "7". Non-numeric text beeps, is selected and cancels the focus change;
    ''' empty text is allowed.
    ''' </summary>
    Private Sub txtPlantCode_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtPlantCode.Validating

        Try
            With txtPlantCode
                .Text = .Text.Trim
                If .Text <> "" Then
                    If IsNumeric(.Text) Then
                        If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                            .Text = CInt(.Text).ToString("00000")
                        Else
                            .Text = CInt(.Text).ToString
                        End If
                    Else
                        Beep()
                        .SelectAll()

                        e.Cancel = True
                    End If
                End If
            End With

        Catch ex As Exception
            ProcessError(ex, Me.Name, "txtPlantCode_Validating")
        End Try

    End Sub

    ''' <summary>
    ''' Text that exactly matches no block entry is cleared along with the selection, so later
    ''' checks see an empty Text.
    ''' </summary>
    Private Sub cboBlock_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cboBlock.Validating

        Try
            With cboBlock
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboBlock_Validating")
        End Try

    End Sub

    ''' <summary>
    ''' Applies the same rule as cboBlock_Validating to the staff list, which ValidateRecord and
    ''' AddRecord read.
    ''' </summary>
    Private Sub cboStaff_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cboStaff.Validating

        Try
            With cboStaff
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboStaff_Validating")
        End Try

    End Sub

#End Region

    Private Sub txtPlantCode_TextChanged(sender As Object, e As EventArgs) Handles txtPlantCode.TextChanged

    End Sub


End Class
