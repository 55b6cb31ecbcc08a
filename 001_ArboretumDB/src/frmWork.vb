Imports System.Data.OleDb

''' <summary>
''' View > Work Schedule > Plants Requiring Work. Lists the plants whose latest inspection has
''' required work not yet allocated (v_Get_PlantsForWork), one row per plant with the codes and
''' descriptions of that work, and allocates the ticked plants to a member of staff on a date: a
''' work schedule row for each plant, and its inspection's work marked allocated. Each search
''' rebuilds tblTempWR, which the list reads through v_List_TempWR.
''' </summary>
Public Class frmWork

    ''' <summary>
    ''' The rows of v_List_TempWR from the last search, with a Selected column of its own for the
    ''' ticks.
    ''' </summary>
    Private _Work As DataTable

    Private Sub SetStatus(ByVal Status As ListFormStatus)
        Try
            ' Searching is possible unless locked; selecting and allocating only with a list.
            fraSelect.Enabled = (Status <> ListFormStatus.ListFormLocked)
            fraView.Enabled = (Status = ListFormStatus.ListFormList)
            fraUpdate.Enabled = (Status = ListFormStatus.ListFormList)
            grdData.Enabled = (Status = ListFormStatus.ListFormList)
            My.Application.DoEvents()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "SetStatus")
        End Try
    End Sub

    Private Sub frmWork_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Icon = My.Resources.arboicon
            Me.pnlSidebar.BackgroundImage = My.Resources.Sidebar
            If gobjSettings.RegisteredLevel = 0 Then
                lblUnregistered.Visible = True
            End If

            ' Exactly one of the two plant ref columns is shown, as in the other lists.
            Me.Plant_Ref_Sorted.Visible = gobjSettings.ShowPlantNumberWithleadingZeroes
            Me.Plant_Ref.Visible = Not gobjSettings.ShowPlantNumberWithleadingZeroes

            Me.V_List_StaffTableAdapter.Connection.ConnectionString = gstrConnectionString
            Me.V_Combo_BlockTableAdapter.Connection.ConnectionString = gstrConnectionString
            Me.V_List_StaffTableAdapter.Fill(Me.Lists.v_List_Staff)
            Me.V_Combo_BlockTableAdapter.Fill(Me.Combos.v_Combo_Block)
            ClearComboBox(Me.cboBlock)
            ClearComboBox(Me.cboStaff)
            Me.dtpDate.Value = Date.Today

            ' The list's columns come from v_List_TempWR; the rows left from the last search stay
            ' hidden until Find rebuilds them.
            _Work = New DataTable
            FillWork()
            ' Added after the fill; every row a later fill adds starts unticked.
            _Work.Columns.Add(New DataColumn("Selected", GetType(Boolean)) With {.DefaultValue = False})
            Me.VListTempWRBindingSource.DataSource = _Work
            Me.grdData.DataSource = Me.VListTempWRBindingSource
            ClearGrid()
            SetStatus(ListFormStatus.ListFormInitial)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "frmWork_Load")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the work list and shows the rows matching the block and plant fields.
    ''' </summary>
    Friend Sub doFind()
        Try
            SetStatus(ListFormStatus.ListFormLocked)
            TrimTextBoxesInFrame(fraSelect)
            lblRecords.Text = "Searching..."
            lblRecords.Refresh()

            ' The same client-side filter as the Work Schedule window; every clause starts with
            ' " and ", cut from the first one.
            Dim strFilter As String = ""
            If Me.cboBlock.Text.Length > 0 Then
                strFilter &= " and pl_BlockID=" & Me.cboBlock.SelectedValue.ToString
            End If
            If txtPlantCode.Text.Length > 0 Then
                If IsNumeric(txtPlantCode.Text) Then
                    If gobjSettings.ShowPlantNumberWithleadingZeroes = True Then
                        Me.txtPlantCode.Text = LPad(CInt(txtPlantCode.Text).ToString, gobjSettings.PlantNumberDigits, "0")
                    Else
                        Me.txtPlantCode.Text = CInt(txtPlantCode.Text).ToString
                    End If
                    strFilter &= " and pl_PlantCode=" & CInt(txtPlantCode.Text).ToString
                Else
                    Me.txtPlantCode.Text = ""
                End If
            End If
            If Me.txtPlantSubCode.Text.Length > 0 Then
                strFilter &= " and pl_PlantSubCode='" & Me.txtPlantSubCode.Text.Replace("'", "''") & "'"
            End If
            If strFilter.Length > 0 Then
                strFilter = strFilter.Substring(5)
            End If

            BuildWorkList()
            _Work.Clear()
            FillWork()
            Me.VListTempWRBindingSource.Filter = strFilter

            If grdData.RowCount = 1 Then
                lblRecords.Text = "1 Plant Found"
            Else
                lblRecords.Text = grdData.RowCount.ToString & " Plants Found"
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "doFind")
        Finally
            If grdData.RowCount > 0 Then
                SetStatus(ListFormStatus.ListFormList)
                grdData.Focus()
            Else
                SetStatus(ListFormStatus.ListFormInitial)
                cmdFind.Focus()
            End If
        End Try
    End Sub

    Private Sub FillWork()
        Using objConnection As New OleDbConnection(gstrConnectionString)
            Dim objAdapter As New OleDbDataAdapter(New OleDbCommand("select * from v_List_TempWR", objConnection))
            objAdapter.Fill(_Work)
        End Using
    End Sub

    ''' <summary>
    ''' Shows no rows, on the rule that no inspection has an in_ID of 0.
    ''' </summary>
    Private Sub ClearGrid()
        Me.VListTempWRBindingSource.Filter = "in_ID=0"
        lblRecords.Text = ""
    End Sub

    ''' <summary>
    ''' Refills tblTempWR in one transaction: a row per plant from v_Get_PlantsForWork, with the
    ''' codes (joined by spaces) and descriptions (joined by ", ") of its inspection's unallocated
    ''' work from v_Get_RequiredWorkForInspection.
    ''' </summary>
    Private Sub BuildWorkList()
        Using objConnection As New OleDbConnection(gstrConnectionString)
            objConnection.Open()
            Dim objTransaction As OleDbTransaction = objConnection.BeginTransaction
            Try
                Dim objCommand As New OleDbCommand("exec v_Get_PlantsForWork", objConnection, objTransaction)
                objCommand.Parameters.AddWithValue("VARZEROES", gobjSettings.PlantNumberDigits)
                Dim objPlants As New DataTable
                Dim objAdapter As New OleDbDataAdapter(objCommand)
                objAdapter.Fill(objPlants)

                objCommand = New OleDbCommand("delete from v_Table_TempWR", objConnection, objTransaction)
                objCommand.ExecuteNonQuery()

                For Each objPlant As DataRow In objPlants.Rows
                    Dim strCodes As String = ""
                    Dim strDescriptions As String = ""
                    ' The query reads v_List_InspectionLatestOnly, which pads plant numbers to
                    ' VARZEROES digits.
                    objCommand = New OleDbCommand("exec v_Get_RequiredWorkForInspection", objConnection, objTransaction)
                    objCommand.Parameters.AddWithValue("VARZEROES", gobjSettings.PlantNumberDigits)
                    objCommand.Parameters.AddWithValue("INSPID", CInt(objPlant("in_ID")))
                    Dim objReader As OleDbDataReader = objCommand.ExecuteReader
                    Do While objReader.Read
                        If Not CBool(objReader("iw_allocated")) Then
                            strCodes &= objReader("rw_Code").ToString & " "
                            strDescriptions &= objReader("rw_Description").ToString & ", "
                        End If
                    Loop
                    objReader.Close()
                    ' v_Get_PlantsForWork lists a plant only when some of its work is unallocated,
                    ' so both lists hold at least one item.
                    strCodes = strCodes.Trim
                    strDescriptions = strDescriptions.Substring(0, strDescriptions.Length - 2)

                    objCommand = New OleDbCommand("INSERT INTO v_Table_TempWR ([Plant_Ref], [BotanicalName], [rw_Codes], " & _
                        "[rw_Descriptions], [tf_Description], [in_Date], [pl_GPS], [in_ID], [tf_DisplayOrder], [Plant_Ref_Sorted], " & _
                        "[pl_BlockID], [pl_PlantCode], [pl_PlantSubCode], [pl_ID], [CommonName], [BlockName], [BlockCode], " & _
                        "[Height], [AgeClass], [WorkComment]) VALUES(?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", _
                        objConnection, objTransaction)
                    With objCommand.Parameters
                        .AddWithValue("Plant_Ref", objPlant("Plant_Ref"))
                        .AddWithValue("BotanicalName", objPlant("BotanicalName"))
                        .AddWithValue("rw_Codes", strCodes)
                        .AddWithValue("rw_Descriptions", strDescriptions)
                        .AddWithValue("tf_Description", objPlant("tf_Description"))
                        .AddWithValue("in_Date", objPlant("in_Date"))
                        .AddWithValue("pl_GPS", objPlant("pl_GPS"))
                        .AddWithValue("in_ID", objPlant("in_ID"))
                        .AddWithValue("tf_DisplayOrder", objPlant("tf_DisplayOrder"))
                        .AddWithValue("Plant_Ref_Sorted", objPlant("Plant_Ref_Sorted"))
                        .AddWithValue("pl_BlockID", objPlant("pl_BlockID"))
                        .AddWithValue("pl_PlantCode", objPlant("pl_PlantCode"))
                        .AddWithValue("pl_PlantSubCode", objPlant("pl_PlantSubCode"))
                        .AddWithValue("pl_ID", objPlant("pl_id"))
                        .AddWithValue("CommonName", objPlant("pl_CommonName"))
                        .AddWithValue("BlockName", objPlant("bl_Name"))
                        .AddWithValue("BlockCode", objPlant("bl_Code"))
                        ' Height is text in tblTempWR and tblWorkSchedule, as dlgAddWork writes it.
                        .AddWithValue("Height", objPlant("in_Height").ToString)
                        .AddWithValue("AgeClass", objPlant("ac_Name"))
                        .AddWithValue("WorkComment", objPlant("in_WorkComment"))
                    End With
                    objCommand.ExecuteNonQuery()
                Next

                objTransaction.Commit()

            Catch ex As Exception
                objTransaction.Rollback()
                Throw
            End Try
        End Using
    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        doFind()
    End Sub

    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        Try
            ClearComboBox(Me.cboBlock)
            Me.txtPlantCode.Text = ""
            Me.txtPlantSubCode.Text = ""
            ClearGrid()
            SetStatus(ListFormStatus.ListFormInitial)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdReset_Click")
        End Try
    End Sub

    ''' <summary>
    ''' The grid is read-only, so a click on a Selected cell flips the tick in the row itself.
    ''' </summary>
    Private Sub grdData_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdData.CellContentClick
        Try
            If e.RowIndex >= 0 AndAlso e.ColumnIndex = Me.Selected.Index Then
                Dim objRow As DataRow = CType(grdData.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
                objRow("Selected") = Not CBool(objRow("Selected"))
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_CellContentClick")
        End Try
    End Sub

    Private Sub cmdToggle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdToggle.Click
        Try
            ' Only the rows shown; this never unticks.
            For Each objRow As DataRowView In Me.VListTempWRBindingSource
                objRow.Row("Selected") = True
            Next
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdToggle_Click")
        End Try
    End Sub

    ''' <summary>
    ''' The ticked rows among those shown.
    ''' </summary>
    Private Function SelectedRows() As List(Of DataRow)
        Dim objRows As New List(Of DataRow)
        For Each objRow As DataRowView In Me.VListTempWRBindingSource
            If CBool(objRow("Selected")) Then objRows.Add(objRow.Row)
        Next
        Return objRows
    End Function

    Private Sub cmdAllocate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAllocate.Click
        Try
            If cboStaff.Text = "" Then
                MessageBox.Show("You must select someone to allocate the work to.", My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                cboStaff.Focus()
                Exit Sub
            End If

            Dim objRows As List(Of DataRow) = SelectedRows()
            If objRows.Count = 0 Then
                MessageBox.Show("You must select at least one plant.", My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                grdData.Focus()
                Exit Sub
            End If

            If MessageBox.Show("You are about to allocate the work on " & objRows.Count.ToString & " plants to " & cboStaff.Text & "." & vbCrLf & "Are you sure?", _
                            "Plants Requiring Work", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                AllocateWork(objRows)
                ' Allocated plants drop out of the list on the re-read.
                doFind()
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdAllocate_Click")
        End Try
    End Sub

    ''' <summary>
    ''' In one transaction: a tblWorkSchedule row for each plant, built as dlgAddWork builds one,
    ''' its inspection's required work marked allocated, then the timestamp.
    ''' </summary>
    Private Sub AllocateWork(ByVal Rows As List(Of DataRow))
        Using objConnection As New OleDbConnection(gstrConnectionString)
            Dim objTransaction As OleDbTransaction = Nothing
            Try
                objConnection.Open()
                objTransaction = objConnection.BeginTransaction
                Dim objCommand As OleDbCommand

                For Each objRow As DataRow In Rows
                    objCommand = New OleDbCommand("INSERT INTO v_Table_WorkSchedule ([ws_staff_id], [ws_plant], [ws_botanical_name], " & _
                        "[ws_codes], [ws_text], [ws_date_allocated], [ws_GPS], [ws_plant_ref_sorted], [ws_BlockID], [ws_PlantCode], " & _
                        "[ws_PlantSubCode], [ws_plant_id], [ws_CommonName], [ws_BlockName], [ws_BlockCode], [ws_Height], [ws_AgeClass], " & _
                        "[ws_WorkComment]) VALUES(?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", objConnection, objTransaction)
                    With objCommand.Parameters
                        .AddWithValue("ws_staff_id", CInt(cboStaff.SelectedValue))
                        .AddWithValue("ws_plant", objRow("Plant_Ref"))
                        .AddWithValue("ws_botanical_name", objRow("BotanicalName"))
                        .AddWithValue("ws_codes", objRow("rw_Codes"))
                        .AddWithValue("ws_text", objRow("rw_Descriptions"))
                        ' Only the date part is written.
                        .AddWithValue("ws_date_allocated", dtpDate.Value.Date)
                        .AddWithValue("ws_GPS", objRow("pl_GPS"))
                        .AddWithValue("ws_plant_ref_sorted", objRow("Plant_Ref_Sorted"))
                        .AddWithValue("ws_BlockID", objRow("pl_BlockID"))
                        .AddWithValue("ws_PlantCode", objRow("pl_PlantCode"))
                        .AddWithValue("ws_PlantSubCode", objRow("pl_PlantSubCode"))
                        .AddWithValue("ws_plant_id", objRow("pl_ID"))
                        .AddWithValue("ws_CommonName", objRow("CommonName"))
                        .AddWithValue("ws_BlockName", objRow("BlockName"))
                        .AddWithValue("ws_BlockCode", objRow("BlockCode"))
                        .AddWithValue("ws_Height", objRow("Height"))
                        .AddWithValue("ws_AgeClass", objRow("AgeClass"))
                        .AddWithValue("ws_WorkComment", objRow("WorkComment"))
                    End With
                    objCommand.ExecuteNonQuery()

                    objCommand = New OleDbCommand("UPDATE v_Table_InspectionRequiredWork SET iw_allocated = True WHERE iw_InspectionID = ?", objConnection, objTransaction)
                    objCommand.Parameters.AddWithValue("iw_InspectionID", CInt(objRow("in_ID")))
                    objCommand.ExecuteNonQuery()
                Next

                objCommand = New OleDbCommand("exec v_Update_Timestamp", objConnection, objTransaction)
                objCommand.ExecuteNonQuery()
                objTransaction.Commit()

            Catch ex As Exception
                ProcessError(ex, Me.Name, "AllocateWork")
                If objTransaction IsNot Nothing Then objTransaction.Rollback()
            End Try
        End Using
    End Sub

    Private Sub cbo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboBlock.Validating, cboStaff.Validating
        ' Text matching no item is cleared, so a non-empty Text always has a SelectedValue.
        With CType(sender, ComboBox)
            If .FindStringExact(.Text) = ListBox.NoMatches Then
                .Text = ""
                .SelectedItem = Nothing
            End If
        End With
    End Sub

End Class
