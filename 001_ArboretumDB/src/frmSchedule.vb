' Runs the work-schedule window. The user picks a block, plant code, sub-code, staff member and
' whether to include completed work, and doFind turns these into a filter over the filled schedule
' view. The grid then shows the matches, with a tick column whose state lives in the store
' dictionary, keyed by ws_ID. Ticked rows feed SaveSchedule and ReallocateStaff, which update
' every ticked record in one OleDb transaction and then rerun doFind, clearing the ticks. The
' shown rows can also be written out as CSV or an xlsx workbook, as an HTML page for printing, or
' as a workbook handed to an external mapping program, while SetStatus alone enables and disables
' the controls around these steps.
Imports System.Data.OleDb
Imports OfficeOpenXml
Imports System.IO

Public Class frmSchedule

    ''' <summary>
    ''' Holds the state last passed to SetStatus. cmdExport copies it before locking the form so
    ''' that it can put the form back exactly as it found it.
    ''' </summary>
    Dim _ListFormStatus As ListFormStatus
    ''' <summary>
    ''' Holds the last filter built by doFind, with its leading " and " already removed. An empty
    ''' string means the whole filled schedule view is shown.
    ''' </summary>
    Private _Filter As String = ""


    Private _blnFindingCollection As Boolean = False
    ''' <summary>
    ''' Column index that cmdReset scrolls the grid back to. Index 4 holds the botanical name, the
    ''' first column after the two plant-code columns.
    ''' </summary>
    Private _intFirstColumn As Integer = 4

    Private repTitle As String
    Private repHeadings As System.Text.StringBuilder
    Private repHeadingLines As Integer
    Private repBody As System.Text.StringBuilder
    Private SkipPrintDialog As Boolean
    ''' <summary>
    ''' Raised by any column-header click and cleared by the next content click in the tick column.
    ''' That click then leaves the tick unchanged.
    ''' </summary>
    Private blnSorting As Boolean = False
    ''' <summary>
    ''' Tick state for the virtual Selected column, mapping ws_ID to 1 for ticked or 0 for unticked.
    ''' ClearGrid empties it, so every new search, and every refresh after a save or reallocation,
    ''' starts with nothing ticked.
    ''' </summary>
    Dim store As New Dictionary(Of Integer, Integer)
    ''' <summary>
    ''' Applies one of three states. Initial leaves the search criteria and Add usable but turns off
    ''' the grid and all output actions. List turns everything on. Locked turns everything off so
    ''' nothing can be pressed while a search or export runs.
    ''' </summary>
    Private Sub SetStatus(ByVal Status As ListFormStatus)
        Try
            Me._ListFormStatus = Status
            Select Case Status
                Case ListFormStatus.ListFormInitial
                    Me.lblPlant.Enabled = True
                    Me.lblCode.Enabled = True
                    Me.lblSubCode.Enabled = True
                    Me.txtPlantCode.Enabled = True
                    Me.txtPlantSubCode.Enabled = True
                    Me.lblBlock.Enabled = True
                    Me.lblStaff.Enabled = True
                    Me.cboBlock.Enabled = True
                    Me.cboStaff.Enabled = True
                    Me.cmdReset.Enabled = True
                    Me.cmdFind.Enabled = True

                    Me.cmdToggle.Enabled = False
                    Me.cboStaff.Enabled = True
                    Me.dtpDate.Enabled = False
                    Me.cmdSave.Enabled = False
                    Me.lblDate.Enabled = False
                    Me.lblStaff.Enabled = True
                    Me.cmdAdd.Enabled = True
                    Me.cmdExport.Enabled = False
                    Me.cmdMap.Enabled = False
                    Me.cmdPrint.Enabled = False
                    Me.grdData.Enabled = False


                Case ListFormStatus.ListFormList

                    Me.lblPlant.Enabled = True
                    Me.lblCode.Enabled = True
                    Me.lblSubCode.Enabled = True
                    Me.txtPlantCode.Enabled = True
                    Me.txtPlantSubCode.Enabled = True
                    Me.lblBlock.Enabled = True
                    Me.lblStaff.Enabled = True
                    Me.cboBlock.Enabled = True
                    Me.cboStaff.Enabled = True
                    Me.cmdReset.Enabled = True
                    Me.cmdFind.Enabled = True

                    Me.cmdToggle.Enabled = True
                    Me.cboStaff.Enabled = True
                    Me.dtpDate.Enabled = True
                    Me.cmdSave.Enabled = True
                    Me.lblDate.Enabled = True
                    Me.lblStaff.Enabled = True
                    Me.cmdAdd.Enabled = True
                    Me.cmdExport.Enabled = True
                    Me.cmdMap.Enabled = True
                    Me.cmdPrint.Enabled = True
                    Me.grdData.Enabled = True


                Case ListFormStatus.ListFormLocked
                    Me.lblPlant.Enabled = False
                    Me.lblCode.Enabled = False
                    Me.lblSubCode.Enabled = False
                    Me.txtPlantCode.Enabled = False
                    Me.txtPlantSubCode.Enabled = False
                    Me.lblBlock.Enabled = False
                    Me.lblStaff.Enabled = False
                    Me.cboBlock.Enabled = False
                    Me.cboStaff.Enabled = False
                    Me.cmdReset.Enabled = False
                    Me.cmdFind.Enabled = False


                    Me.cmdToggle.Enabled = False
                    Me.cboStaff.Enabled = False
                    Me.dtpDate.Enabled = False
                    Me.cmdSave.Enabled = False
                    Me.lblDate.Enabled = False
                    Me.lblStaff.Enabled = False
                    Me.cmdAdd.Enabled = False
                    Me.cmdExport.Enabled = False
                    Me.cmdMap.Enabled = False
                    Me.cmdPrint.Enabled = False
                    Me.grdData.Enabled = False

            End Select

            ' A read-only database overrides whichever state was chosen above. It removes Add, the
            ' view and update frames and the tick column, so no row can be marked complete or
            ' reallocated.
            If gblnDBReadOnly Then
                Me.cmdAdd.Enabled = False
                Me.fraView.Enabled = False
                Me.fraUpdate.Enabled = False
                Me.grdData.Columns("Selected").Visible = False
            End If


            ' Lets the enable and disable changes repaint before the long step that usually
            ' follows on the same UI thread.
            My.Application.DoEvents()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "SetStatus")
        End Try
    End Sub

    ''' <summary>
    ''' Refills the schedule table from the database and then narrows it in memory through the
    ''' binding source's filter. The grid and the count label therefore always reflect the filter
    ''' passed in.
    ''' </summary>
    Private Sub PopulateGrid(ByVal Filter As String)
        Try

            ' The status text is painted before the Fill, because the Fill blocks the UI thread
            ' until the query returns.
            lblRecords.Text = "Searching..."
            lblRecords.Refresh()
            My.Application.DoEvents()

            ' PlantNumberDigits is passed as the query's parameter, so the plant-code text in the
            ' result follows the configured digit count.
            Me.V_List_ScheduleTableAdapter.Fill(Me.Lists.v_List_Schedule, gobjSettings.PlantNumberDigits)

            Me.VListScheduleBindingSource.Filter = Filter
            Me.grdData.Refresh()
            ' The header arrow is set by hand here and in the header-click handler, so it is reset
            ' on column 1 after each refill.
            Me.grdData.Columns(1).HeaderCell.SortGlyphDirection = SortOrder.Ascending
            Dim intMatchs As Integer = Me.grdData.RowCount
            Dim strMessage As String = ""
            ' Chooses singular or plural wording: 1 row gives "1 Plant Found", while 0 or 12 rows
            ' give "0 Plants Found" or "12 Plants Found".
            If intMatchs = 1 Then
                strMessage = "1 Plant Found"
            Else
                strMessage = intMatchs.ToString & " Plants Found"
            End If

            Me.lblRecords.Text = strMessage
            Me.lblRecords.Refresh()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "PopulateGrid")
        End Try
    End Sub
    ''' <summary>
    ''' Empties the visible grid without touching the database. It does this by filtering the
    ''' in-memory table to ws_ID=0 rather than refilling it.
    ''' </summary>
    Private Sub ClearGrid()
        Try
            ' The filled table stays in memory, and the next PopulateGrid replaces both the data
            ' and this filter.
            Me.VListScheduleBindingSource.Filter = "ws_ID=0"
            grdData.Refresh()
            Me.grdData.Columns(1).HeaderCell.SortGlyphDirection = SortOrder.Ascending
            Me.lblRecords.Text = ""
            Me.lblRecords.Refresh()

            ' Ticks are keyed by ws_ID rather than by row. Without this clear, a later search
            ' would show old ticks on the same records and would save or reallocate them again.
            Me.store.Clear()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "ClearGrid")
        End Try
    End Sub

    ''' <summary>
    ''' The schedule adapter is only given its connection here; it is not filled, so the grid stays
    ''' empty until the first doFind.
    ''' </summary>
    Private Sub frmPlants_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            Me.Icon = My.Resources.arboicon
            Me.pnlSidebar.BackgroundImage = My.Resources.Sidebar

            If gobjSettings.RegisteredLevel = 0 Then
                lblUnregistered.Visible = True
            End If

            ' Only one of the two plant-code columns is shown. Column 2 holds the zero-padded code
            ' and column 3 the plain one, and the export, print and map output pick the same
            ' column from the same setting.
            If gobjSettings.ShowPlantNumberWithleadingZeroes = True Then
                Me.grdData.Columns(2).Visible = True
                Me.grdData.Columns(3).Visible = False
            Else
                Me.grdData.Columns(2).Visible = False
                Me.grdData.Columns(3).Visible = True
            End If


            lblRecords.Text = ""
            ' The wait cursor stays on until the Shown event clears it, which happens after the
            ' list loads below have finished.
            Me.UseWaitCursor = True
            My.Application.DoEvents()

            ' Each adapter must get the runtime connection string before its first Fill. The
            ' schedule adapter is filled later, by PopulateGrid.
            Me.V_List_ScheduleTableAdapter.Connection.ConnectionString = gstrConnectionString
            Me.V_Combo_BlockTableAdapter.Connection.ConnectionString = gstrConnectionString
            Me.V_List_StaffTableAdapter.Connection.ConnectionString = gstrConnectionString

            ' Staff and block lists are loaded once, at form load. doFind does not reload them, so
            ' later changes to staff or blocks appear only when the form is reopened.
            Me.V_List_StaffTableAdapter.Fill(Me.Lists.v_List_Staff)
            Me.V_Combo_BlockTableAdapter.Fill(Me.Combos.v_Combo_Block)

            ' All combos start with no selection, so doFind adds no block or staff clause until
            ' the user picks an item.
            ClearComboBox(Me.cboBlock)
            ClearComboBox(Me.cboStaff)
            ClearComboBox(Me.cboWho2)
            SetStatus(ListFormStatus.ListFormInitial)
            Me.grdData.Columns(1).HeaderCell.SortGlyphDirection = SortOrder.Ascending
            ' The completion date offered for saving defaults to today.
            Me.dtpDate.Value = Date.Now

        Catch ex As Exception
            ProcessError(ex, Me.Name, "frmPlants_Load")
        End Try

    End Sub


    ''' <summary>
    ''' Builds the filter by appending each criterion as " and clause", then refills the grid. In
    ''' Finally it picks List state if any rows matched and Initial state otherwise, so the form
    ''' does not stay Locked even when an error is raised midway.
    ''' </summary>
    Friend Sub doFind()
        Try
            SetStatus(ListFormStatus.ListFormLocked)
            ' Trimming comes first, so a field holding only spaces counts as empty in the length
            ' checks below.
            TrimTextBoxesInFrame(fraSelect)
            ClearGrid()
            grdData.Refresh()

            _Filter = ""
            ' cboBlock_Validating blanks any text that is not an exact item, so non-empty text
            ' here means SelectedValue belongs to a listed block.
            If Me.cboBlock.Text.Length > 0 Then
                _Filter &= " and ws_BlockID=" & Me.cboBlock.SelectedValue.ToString
            End If
            If txtPlantCode.Text.Length > 0 Then
                ' Normalizes the plant code. "042" becomes 42, and then, with leading zeros on and
                ' PlantNumberDigits of 4, "0042". Non-numeric input is cleared and adds no clause,
                ' and the box shows the normalized text afterwards.
                If IsNumeric(txtPlantCode.Text) Then
                    txtPlantCode.Text = CInt(txtPlantCode.Text).ToString
                    If gobjSettings.ShowPlantNumberWithleadingZeroes = True Then
                        Me.txtPlantCode.Text = LPad(CInt(txtPlantCode.Text).ToString, gobjSettings.PlantNumberDigits, "0")
                    Else
                        Me.txtPlantCode.Text = CInt(txtPlantCode.Text).ToString
                    End If
                    _Filter &= " and ws_PlantCode=" & Me.txtPlantCode.Text
                Else
                    Me.txtPlantCode.Text = ""
                End If
            End If
            If Me.txtPlantSubCode.Text.Length > 0 Then
                ' The sub-code goes into the filter as a quoted string literal, so single quotes
                ' are doubled: A'1 becomes 'A''1'.
                _Filter &= " and ws_PlantSubCode='" & Me.txtPlantSubCode.Text.Replace("'", "''") & "'"
            End If

            If cboStaff.Text.Length > 0 Then
                _Filter &= " and ws_Staff_ID=" & Me.cboStaff.SelectedValue.ToString
            End If

            ' Unless completed work is wanted, rows that already have a completion date are left
            ' out of the search.
            If Not chkCompletedWork.Checked Then
                _Filter &= " and ws_date_complete is null"
            End If

            ' Every clause begins with " and ", which is five characters, so cutting the first
            ' five leaves a valid expression. For example, " and ws_BlockID=7 and ws_date_complete
            ' is null" becomes "ws_BlockID=7 and ws_date_complete is null".
            If _Filter.Length > 0 Then
                _Filter = _Filter.Substring(5, _Filter.Length - 5)
            End If

            PopulateGrid(_Filter)
            ' SetStatus in Finally runs after these lines. It sets the controls inside the frames
            ' again and, on a read-only database, disables the view and update frames once more.
            grdData.Enabled = True
            fraSelect.Enabled = True
            fraView.Enabled = True
            fraUpdate.Enabled = True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "doFind")
        Finally
            ' The row count after filtering decides the final state. When nothing matched, focus
            ' goes back to Find so the user can change the criteria.
            If grdData.RowCount > 0 Then
                SetStatus(ListFormStatus.ListFormList)
                grdData.Focus()
                Me.grdData.Columns(1).HeaderCell.SortGlyphDirection = SortOrder.Ascending
                grdData.Refresh()
            Else
                SetStatus(ListFormStatus.ListFormInitial)
                cmdFind.Focus()
            End If
        End Try
    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Try
            doFind()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdFind_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Scrolls only while rows remain, and does so before ClearGrid removes them.
    ''' </summary>
    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        Try
            If grdData.RowCount > 0 Then
                If _intFirstColumn > 0 Then
                    grdData.FirstDisplayedScrollingColumnIndex = _intFirstColumn
                End If
            End If
            ClearComboBox(Me.cboBlock)
            Me.txtPlantCode.Text = ""
            Me.txtPlantSubCode.Text = ""
            ClearComboBox(Me.cboStaff)
            ' Unchecking restores the default of hiding completed work on the next search.
            Me.chkCompletedWork.Checked = False
            ClearGrid()
            _Filter = ""
            SetStatus(ListFormStatus.ListFormInitial)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdReset_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Builds tooltips from other columns. Work (column 5) shows column 12 with each ", " turned
    ''' into a line break, so "Prune, Stake" shows on two lines. Both plant-code columns show column
    ''' 20, the block, and the botanical name (column 4) shows column 19, the common name.
    ''' </summary>
    Private Sub grdData_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles grdData.CellFormatting
        Try
            If Not e.Value Is Nothing Then
                If e.ColumnIndex = 5 Then
                    grdData.Rows(e.RowIndex).Cells(e.ColumnIndex).ToolTipText = grdData.Rows(e.RowIndex).Cells(12).Value.ToString.Replace(", ", vbCrLf)
                ElseIf e.ColumnIndex = 2 Or e.ColumnIndex = 3 Then
                    grdData.Rows(e.RowIndex).Cells(e.ColumnIndex).ToolTipText = grdData.Rows(e.RowIndex).Cells(20).Value.ToString
                ElseIf e.ColumnIndex = 4 Then
                    grdData.Rows(e.RowIndex).Cells(e.ColumnIndex).ToolTipText = grdData.Rows(e.RowIndex).Cells(19).Value.ToString
                End If
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_CellFormatting")
        End Try
    End Sub
    ''' <summary>
    ''' Both plant-code columns sort by column 2, the zero-padded code, so they order rows the same
    ''' way whichever one is visible. The clicked column's arrow decides the direction: an ascending
    ''' arrow gives a descending sort, and anything else gives an ascending one.
    ''' </summary>
    Private Sub grdData_ColumnHeaderMouseClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdData.ColumnHeaderMouseClick

        Try
            ' The flag is raised for every header, not only columns 2 and 3. See
            ' grdData_CellContentClick for how it is consumed.
            blnSorting = True

            If e.ColumnIndex = 2 Or e.ColumnIndex = 3 Then
                If grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Ascending Then
                    grdData.Sort(grdData.Columns(2), System.ComponentModel.ListSortDirection.Descending)
                    grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Descending
                Else
                    grdData.Sort(grdData.Columns(2), System.ComponentModel.ListSortDirection.Ascending)
                    grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Ascending
                End If
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_ColumnHeaderMouseClick")
        End Try

    End Sub
    ''' <summary>
    ''' Any key closes the drop-down list, so typed text goes into the box itself and is then
    ''' checked by Validating.
    ''' </summary>
    Private Sub cboStaff_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles cboStaff.KeyDown
        If Me.cboStaff.DroppedDown Then
            Me.cboStaff.DroppedDown = False
        End If
    End Sub
    ''' <summary>
    ''' Free text that is not exactly an item is cleared. doFind can therefore rely on non-empty
    ''' text having a matching SelectedValue.
    ''' </summary>
    Private Sub cboStaff_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cboStaff.Validating
        Try
            With cboStaff
                If .FindStringExact(.Text) = ListBox.NoMatches Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboStaff_Validating")
        End Try
    End Sub
    ''' <summary>
    ''' Same drop-down closing as cboStaff_KeyDown, for the block combo.
    ''' </summary>
    Private Sub cboBlock_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles cboBlock.KeyDown
        If Me.cboBlock.DroppedDown Then
            Me.cboBlock.DroppedDown = False
        End If

    End Sub
    ''' <summary>
    ''' Same exact-match rule as cboStaff_Validating, so doFind's block clause always gets a
    ''' SelectedValue.
    ''' </summary>
    Private Sub cboBlock_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cboBlock.Validating
        Try
            With cboBlock
                If .FindStringExact(.Text) = ListBox.NoMatches Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboBlock_Validating")
        End Try
    End Sub
    ''' <summary>
    ''' Clears the wait cursor switched on in Load, once the form has finished loading and is on
    ''' screen.
    ''' </summary>
    Private Sub frmPlants_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        Me.UseWaitCursor = False
    End Sub


    ''' <summary>
    ''' Flips the tick in column 0 between 1 and 0. In virtual mode that assignment reaches
    ''' CellValuePushed, which records it in store against the row's ws_ID.
    ''' </summary>
    Private Sub grdData_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdData.CellContentClick
        Try


            ' The tick column is already hidden in read-only mode by SetStatus. This guard also
            ' stops any click in it from changing store.
            If gblnDBReadOnly = True Then
                Exit Sub
            End If

            If grdData.CurrentCell.ColumnIndex = 0 Then

                ' The first tick-column click after any header click only clears the flag and
                ' leaves the tick unchanged.
                If blnSorting Then
                    blnSorting = False
                Else
                    ' CBool reads the Boolean handed out by CellValueNeeded as the current tick. A
                    ' row not yet in store reads as False, so its first click writes 1.
                    If CBool(grdData.CurrentCell.Value) Then
                        grdData.CurrentCell.Value = 0
                    Else
                        grdData.CurrentCell.Value = 1
                    End If

                End If

            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_CellContentClick")
        End Try


    End Sub

    ''' <summary>
    ''' Selected is the only unbound column, so in virtual mode the grid asks here for its value.
    ''' The tick is looked up by the row's ws_ID rather than its index, so ticks stay with their
    ''' records when rows are re-sorted. A row missing from store shows unticked. The stored 1 or 0
    ''' is handed over as a Boolean, the only value Mono draws as a tick.
    ''' </summary>
    Private Sub grdData_CellValueNeeded(sender As Object, e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles grdData.CellValueNeeded

        Try

            If Me.store.ContainsKey(CInt(grdData.Rows(e.RowIndex).Cells("ws_ID").Value)) Then
                e.Value = CBool(Me.store.Item(CInt(grdData.Rows(e.RowIndex).Cells("ws_ID").Value)))

            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_CellValueNeeded")
        End Try
    End Sub

    ''' <summary>
    ''' Records the edited tick against the row's ws_ID: the first edit adds an entry and later
    ''' edits overwrite it, so each record has one entry. If a Boolean True arrives, CInt stores -1,
    ''' which CBool in CellValueNeeded still reads as ticked.
    ''' </summary>
    Private Sub grdData_CellValuePushed(sender As Object, e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles grdData.CellValuePushed
        Try

            If Me.store.ContainsKey(CInt(grdData.Rows(e.RowIndex).Cells("ws_ID").Value)) Then
                Me.store.Item(CInt(grdData.Rows(e.RowIndex).Cells("ws_ID").Value)) = CInt(e.Value)
            Else
                Me.store.Add(CInt(grdData.Rows(e.RowIndex).Cells("ws_ID").Value), CInt(e.Value))

            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_CellValuePushed")
        End Try
    End Sub
    ''' <summary>
    ''' Ticks every row in the current grid, whether already ticked or not. Each assignment goes
    ''' through CellValuePushed into store, so all shown records are then marked for saving or
    ''' reallocation.
    ''' </summary>
    Private Sub cmdToggle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdToggle.Click

        Try

            For i As Integer = 0 To grdData.Rows.Count - 1
                Me.grdData.Rows(i).Cells(0).Value = 1
            Next

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdToggle_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Counts rows whose tick reads True by going through the same cell values that the save and
    ''' reallocate loops read. The result is the number shown in their confirmations, and a result
    ''' of 0 stops both actions.
    ''' </summary>
    Private Function CountSelected() As Integer
        Try

            Dim intSelected As Integer = 0
            For i As Integer = 0 To Me.grdData.Rows.Count - 1
                If CBool(Me.grdData.Rows(i).Cells(0).Value) Then
                    intSelected += 1
                End If
            Next


            CountSelected = intSelected

        Catch ex As Exception
            ProcessError(ex, Me.Name, "CountSelected")
        End Try

    End Function

    ''' <summary>
    ''' Marks every ticked row complete in one transaction, with each row getting its own UPDATE.
    ''' OleDb binds the ? markers by position, so the two AddWithValue calls must stay in the order
    ''' the markers appear. Commit runs only after the timestamp procedure has also succeeded.
    ''' </summary>
    Private Sub SaveSchedule()
        Using objConnection As New OleDbConnection(gstrConnectionString)
            Dim objCommand As OleDbCommand = New OleDbCommand
            Dim objTransaction As OleDbTransaction
            Dim strSQL As String = ""
            Try

                objConnection.Open()
                objTransaction = objConnection.BeginTransaction
                objCommand.Connection = objConnection
                objCommand.Transaction = objTransaction

                For i As Integer = 0 To grdData.Rows.Count - 1
                    If CBool(grdData.Rows(i).Cells(0).Value) Then
                        strSQL = "Update v_Table_WorkSchedule set " & _
                                    "ws_date_complete = ?" & _
                                    " where ws_ID = ? "
                        objCommand.CommandText = strSQL
                        objCommand.Parameters.Clear()
                        ' Stores the date part only: a picker value of 14:30 on a given day is
                        ' saved as midnight of that day.
                        objCommand.Parameters.AddWithValue("@date_complete", CDate(dtpDate.Value.ToString).Date)
                        objCommand.Parameters.AddWithValue("@ws_id", CInt(grdData.Rows(i).Cells("ws_id").Value))
                        objCommand.ExecuteNonQuery()
                    End If
                Next

                ' Runs in the same transaction as the updates, so the timestamp change and the
                ' completion dates are committed together.
                strSQL = "exec v_Update_Timestamp"
                objCommand.CommandText = strSQL
                objCommand.Parameters.Clear()
                objCommand.ExecuteNonQuery()

                objTransaction.Commit()

            Catch ex As Exception
                ProcessError(ex, Me.Name, "SaveSchedule")
            End Try
        End Using
    End Sub


    ''' <summary>
    ''' Requires at least one tick and a Yes to the confirmation. Afterwards doFind refills the grid
    ''' and clears store, so completed rows drop out of view unless completed work is being shown.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Dim intCount As Integer = CountSelected()

        If intCount = 0 Then
            MessageBox.Show("You must select at least one plant.", My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            grdData.Focus()
            Exit Sub
        End If

        If MessageBox.Show("You are about to set the work on " & intCount.ToString & " plants as complete." & vbCrLf & "Are you sure?", _
                        "Schedule", _
                        MessageBoxButtons.YesNo, _
                        MessageBoxIcon.Question, _
                        MessageBoxDefaultButton.Button1 _
                        ) = Windows.Forms.DialogResult.Yes Then

            Me.SaveSchedule()
            doFind()
        End If

    End Sub

    ''' <summary>
    ''' Builds the whole file as quoted, comma-separated text in memory, then writes it either
    ''' directly as delimited text or through a workbook, depending on the chosen file name.
    ''' </summary>
    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click

        ' The form is locked during export. This saved state is restored in Finally, whether the
        ' export ends normally, is cancelled or raises an error.
        Dim intReset As ListFormStatus = _ListFormStatus

        Try
            mdiMain.SaveFileDialog.Filter = "Microsoft Office Excel Workbook (*.xlsx)|*.xlsx|CSV (Comma delimited) (*.csv)|*.csv"
            mdiMain.SaveFileDialog.Title = "Export File to"
            mdiMain.SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            mdiMain.SaveFileDialog.FileName = "WorkSchedule"

            If mdiMain.SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            Me.UseWaitCursor = True
            Dim fileName As String = ""

            fileName = mdiMain.SaveFileDialog.FileName
            ' An existing file with the chosen name is deleted before anything is written to it.
            If My.Computer.FileSystem.FileExists(fileName) Then
                My.Computer.FileSystem.DeleteFile(fileName)
            End If
            SetStatus(ListFormStatus.ListFormLocked)


            Dim strExport As System.Text.StringBuilder = New System.Text.StringBuilder
            Dim intRow As Integer
            Dim intField As Integer


            ' The first heading, Who, matches grid column 1. The remaining headings come from
            ' columns 3 to 11, giving ten headings in total to match the ten values written for
            ' each row.
            strExport.Append("""Who"",")

            For intField = 3 To 11
                If grdData.Columns(intField).HeaderText = "GPS" Then
                    strExport.Append("""" & grdData.Columns(intField).HeaderText & """,")


                Else
                    strExport.Append("""" & grdData.Columns(intField).HeaderText & """,")
                End If
            Next
            strExport.Append(vbNewLine)
            ' Every value is quoted with any inner quotes doubled, so 6" pot becomes "6"" pot".
            ' Each value is followed by a comma, so every line ends with a trailing comma.
            For intRow = 0 To grdData.Rows.Count - 1
                strExport.Append("""" & grdData.Rows(intRow).Cells(1).Value.ToString.Replace("""", """""") & """,")
                ' The plant code comes from whichever of columns 2 or 3 is visible under the
                ' load-time setting, while the heading always uses column 3's header text.
                If gobjSettings.ShowPlantNumberWithleadingZeroes = True Then
                    strExport.Append("""" & grdData.Rows(intRow).Cells(2).Value.ToString.Replace("""", """""") & """,")
                Else
                    strExport.Append("""" & grdData.Rows(intRow).Cells(3).Value.ToString.Replace("""", """""") & """,")
                End If
                ' Columns 4 to 11 add eight values after Who and the plant code.
                For intField = 4 To 11
                    If grdData.Columns(intField).HeaderText = "GPS" Then
                        strExport.Append("""" & grdData.Rows(intRow).Cells(intField).Value.ToString.Replace("""", """""") & """,")


                    ElseIf grdData.Columns(intField).HeaderText = "Date" And grdData.Rows(intRow).Cells(intField).Value.ToString.Length > 0 Then

                        ' Non-empty Date and Complete values are rewritten in the current
                        ' culture's short date pattern "d". Empty ones fall through to the last
                        ' branch and export as "".
                        strExport.Append("""" & CDate(grdData.Rows(intRow).Cells(intField).Value).ToString("d") & """,")


                    ElseIf grdData.Columns(intField).HeaderText = "Complete" And grdData.Rows(intRow).Cells(intField).Value.ToString.Length > 0 Then

                        strExport.Append("""" & CDate(grdData.Rows(intRow).Cells(intField).Value).ToString("d") & """,")

                    Else
                        strExport.Append("""" & grdData.Rows(intRow).Cells(intField).Value.ToString.Replace("""", """""") & """,")
                    End If
                Next
                strExport.Append(vbNewLine)
            Next


            ' Any name not ending in "xlsx" is written as delimited text. The workbook
            ' is built by parsing the same text back, so the delimiter, qualifier and line ending
            ' below must match the ones used to build it.
            If fileName.EndsWith("xlsx", StringComparison.OrdinalIgnoreCase) Then
                ' Overwrites any existing workbook, because the package below creates its single
                ' sheet from nothing.
                Dim myWF As FileInfo = New FileInfo(fileName)
                If myWF.Exists Then
                    myWF.Delete()
                End If
                Using myWorksheetPackage As ExcelPackage = New ExcelPackage(myWF)
                ' The sheet is named from the registered-user filename setting, which also fills
                ' the workbook's Company property below.
                Dim myWorkSheet As ExcelWorksheet = myWorksheetPackage.Workbook.Worksheets.Add(gobjSettings.RegisteredUserFilename)
                Dim myTextFormat As ExcelTextFormat = New ExcelTextFormat
                myTextFormat.Delimiter = ","c
                myTextFormat.TextQualifier = Chr(34)
                myTextFormat.EOL = vbNewLine
                myWorkSheet.Cells("A1").LoadFromText(strExport.ToString, myTextFormat)
                ' AutoFitColumns(0) sizes each column to its content with a minimum width of 0.
                myWorkSheet.Cells.AutoFitColumns(0)
                myWorksheetPackage.Workbook.Properties.Title = "Schedule"
                myWorksheetPackage.Workbook.Properties.Author = "ArboretumDB"
                myWorksheetPackage.Workbook.Properties.Comments = ""
                myWorksheetPackage.Workbook.Properties.Company = gobjSettings.RegisteredUserFilename

                myWorksheetPackage.Save()
                End Using
            Else

                ' Encoding.GetEncoding(0) is the system's default ANSI code page on the .NET
                ' Framework, so the CSV text follows the machine's regional settings.
                Dim objFileStream As System.IO.FileStream = New FileStream( _
                                                                fileName, _
                                                                System.IO.FileMode.Create, _
                                                                System.IO.FileAccess.Write)

                Dim objStreamWriter As System.IO.StreamWriter = New System.IO.StreamWriter( _
                                                                objFileStream, _
                                                                System.Text.Encoding.GetEncoding(0))


                objStreamWriter.Write(strExport.ToString)
                objStreamWriter.Close()
            End If
            MessageBox.Show("Export Complete", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdExport_Click")
        Finally
            SetStatus(intReset)
            Me.UseWaitCursor = False
        End Try


    End Sub

    ''' <summary>
    ''' Runs its checks in order: live mode, the registry key, its Path value, the executable in
    ''' that folder, and the configured map file. Each failed check shows a message, returns the
    ''' form to List state and drops the wait cursor before leaving. MapLink runs only when every
    ''' check passes.
    ''' </summary>
    Private Sub cmdMap_Click(sender As Object, e As System.EventArgs) Handles cmdMap.Click


        If gblnIsLive Then
            MessageBox.Show("Mapping function is not available when running the Live Sample ArboretumDB from CD.", _
                            "ArboretumDB Live", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Information, _
                            MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Dim ML_Folder As String = ""
        SetStatus(ListFormStatus.ListFormLocked)
        Me.UseWaitCursor = True


        Try

            ' The key is opened read-only from the local-machine hive. Using disposes it on each
            ' early Exit Sub below as well as on the normal path.
            Using objRegKey As Microsoft.Win32.RegistryKey = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\BelleRen\PT-MapLink", False)

            If IsNothing(objRegKey) Then
                MessageBox.Show("This option is only available if PT-MapLink is installed on your computer." & vbNewLine & _
                                "Please see www.belleren.co.uk", _
                                My.Application.Info.Description, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Information, _
                                MessageBoxDefaultButton.Button1)
                SetStatus(ListFormStatus.ListFormList)
                Me.UseWaitCursor = False
                Exit Sub

            End If
            If IsNothing(objRegKey.GetValue("Path")) Then
                MessageBox.Show("This option is only available if PT-MapLink is installed on your computer." & vbNewLine & _
                                "Please see www.belleren.co.uk", _
                                My.Application.Info.Description, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Information, _
                                MessageBoxDefaultButton.Button1)
                SetStatus(ListFormStatus.ListFormList)
                Me.UseWaitCursor = False
                Exit Sub
            End If

            ML_Folder = objRegKey.GetValue("Path").ToString

            ' Path is joined to the file name with no separator, so the stored Path must already
            ' end with one.
            If Not My.Computer.FileSystem.FileExists(ML_Folder & "PT-MapLink.exe") Then
                MessageBox.Show("This option is only available if PT-MapLink is installed on your computer." & vbNewLine & _
                                "Please see www.belleren.co.uk", _
                                My.Application.Info.Description, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Information, _
                                MessageBoxDefaultButton.Button1)
                SetStatus(ListFormStatus.ListFormList)
                Me.UseWaitCursor = False
                Exit Sub
            End If

            If gobjSettings.MapFile = "" Then
                MessageBox.Show("Before using the Map Link you need to select the Map " & _
                                "that you want to use." & vbNewLine & "Please go to the Settings " & _
                                "Screen and select the Map", _
                                My.Application.Info.Description, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Warning, _
                                MessageBoxDefaultButton.Button1)
                SetStatus(ListFormStatus.ListFormList)
                Me.UseWaitCursor = False
                Exit Sub
            Else

                If Not My.Computer.FileSystem.FileExists(gobjSettings.MapFile) Then
                    MessageBox.Show("The Map file in your settings can't be found." & vbNewLine & _
                                    "Please go to the Settings Screen and select the Map", _
                                    My.Application.Info.Description, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Warning, _
                                    MessageBoxDefaultButton.Button1)
                    SetStatus(ListFormStatus.ListFormList)
                    Me.UseWaitCursor = False
                    Exit Sub
                End If


            End If

            End Using

            MapLink(ML_Folder)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdMap_Click")
        End Try

    End Sub

    ''' <summary>
    ''' First asks SetMapLinksWS to set up the link from the configured map, the temp workbook path
    ''' and the program folder. Only when that returns True does it write the workbook and start the
    ''' program, and both stages put the form back in List state on failure.
    ''' </summary>
    Private Sub MapLink(ByVal ML_Folder As String)

        Dim ML_Filename As String
        Try
            ' Uses a fixed name in the temp folder. An earlier copy is deleted so the workbook
            ' below starts empty.
            ML_Filename = My.Computer.FileSystem.SpecialDirectories.Temp.ToString & "\ArboretumDBWSLink.xlsx"
            If My.Computer.FileSystem.FileExists(ML_Filename) Then
                My.Computer.FileSystem.DeleteFile(ML_Filename)
            End If

            If Not SetMapLinksWS(gobjSettings.MapFile, ML_Filename, ML_Folder) Then

                MessageBox.Show("Creating Maplink or DataLink failed", _
                                My.Application.Info.Description, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Warning, _
                                MessageBoxDefaultButton.Button1)
                SetStatus(ListFormStatus.ListFormList)
                Me.UseWaitCursor = False
                Exit Sub
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "MapLink")
            SetStatus(ListFormStatus.ListFormList)
            Me.UseWaitCursor = False
            Exit Sub
        End Try


        Try
            Dim strExport As System.Text.StringBuilder = New System.Text.StringBuilder

            ' Writes fourteen headings, matching the fourteen values written for each exported
            ' row. The line ends with a trailing comma, like the rows.
            strExport.Append("""LinkID"",""Plant Ref"",""Block"",""Botanical Name"",""Common Name"",""Height"",""Age Class"",""Required Work"",""Work Comment"",""Who"",""Date Scheduled"",""GPS"",""Eastings"",""Northings"",")
            strExport.Append(vbNewLine)

            For intRow As Integer = 0 To grdData.Rows.Count - 1
                ' Only rows with something in the GPS column (column 11) are exported. LinkID is
                ' the row's index in the grid as currently sorted, so it identifies rows only
                ' within this one export.
                If grdData.Rows(intRow).Cells(11).Value.ToString.Length > 0 Then
                    ' Only export to MapLink entries with an OS

                    'LinkID,plant ref,Botanical Name,common name,height,age class,Codes,who,scheduled
                    strExport.Append("""" & intRow.ToString & """,")


                    If gobjSettings.ShowPlantNumberWithleadingZeroes = True Then
                        strExport.Append("""" & grdData.Rows(intRow).Cells(2).Value.ToString.Replace("""", """""") & """,")
                    Else
                        strExport.Append("""" & grdData.Rows(intRow).Cells(3).Value.ToString.Replace("""", """""") & """,")
                    End If

                    ' Text fields have quotes doubled and line breaks turned into spaces, because
                    ' the same line ending separates rows when the text is loaded into the
                    ' worksheet.
                    strExport.Append("""" & grdData.Rows(intRow).Cells(20).Value.ToString.Replace("""", """""").Replace(vbNewLine, " ") & """,")

                    strExport.Append("""" & grdData.Rows(intRow).Cells(4).Value.ToString.Replace("""", """""").Replace(vbNewLine, " ") & """,")

                    strExport.Append("""" & grdData.Rows(intRow).Cells(19).Value.ToString.Replace("""", """""").Replace(vbNewLine, " ") & """,")

                    strExport.Append("""" & grdData.Rows(intRow).Cells(7).Value.ToString.Replace("""", """""").Replace(vbNewLine, " ") & """,")

                    strExport.Append("""" & grdData.Rows(intRow).Cells(8).Value.ToString.Replace("""", """""").Replace(vbNewLine, " ") & """,")

                    strExport.Append("""" & grdData.Rows(intRow).Cells(5).Value.ToString.Replace("""", """""").Replace(vbNewLine, " ") & """,")

                    strExport.Append("""" & grdData.Rows(intRow).Cells(6).Value.ToString.Replace("""", """""").Replace(vbNewLine, " ") & """,")

                    strExport.Append("""" & grdData.Rows(intRow).Cells(1).Value.ToString.Replace("""", """""").Replace(vbNewLine, " ") & """,")

                    ' The scheduled date keeps its text form with any "00:00:00" removed, so a
                    ' midnight time does not appear after the date.
                    strExport.Append("""" & grdData.Rows(intRow).Cells(9).Value.ToString.Replace("00:00:00", "") & """,")

                    Dim strOSGridRef As String = grdData.Rows(intRow).Cells(11).Value.ToString

                    strExport.Append("""" & grdData.Rows(intRow).Cells(11).Value.ToString.Replace("""", """""") & """,")

                    ' A GPS value of only spaces passes the length test above but fails this
                    ' trimmed one, so that row is still exported but with empty Eastings and
                    ' Northings.
                    If strOSGridRef.Trim.Length > 0 Then
                        ' A fresh objOSGB for each row parses the grid reference and supplies
                        ' Easting and Northing, so no value carries over from an earlier row.
                        Dim objOSGB As New clsOSGB
                        objOSGB.loadOSGridRef(strOSGridRef)
                        strExport.Append("""" & objOSGB.Easting & """,")
                        strExport.Append("""" & objOSGB.Northing & """,")
                    Else
                        strExport.Append(""""",")
                        strExport.Append(""""",")
                    End If

                    strExport.Append(vbNewLine)

                End If
            Next


            'write to file
            Dim strData As String = strExport.ToString
            Dim myWSData As New System.IO.FileInfo(ML_Filename)
            ' The workbook is created at the same temp path that was passed to SetMapLinksWS.
            Using myExcelpackage As New ExcelPackage(myWSData)
            ' Add a new worksheet to the empty workbook
            Dim myWorkSheet As ExcelWorksheet = myExcelpackage.Workbook.Worksheets.Add("MapLink")
            Dim myTextFormat As ExcelTextFormat = New ExcelTextFormat
            myTextFormat.Delimiter = ","c
            myTextFormat.TextQualifier = Chr(34)
            myTextFormat.EOL = vbNewLine
            myWorkSheet.Cells("A1").LoadFromText(strData, myTextFormat)
            myWorkSheet.Cells.AutoFitColumns(0)
            myExcelpackage.Workbook.Properties.Title = "MapLink"
            myExcelpackage.Workbook.Properties.Author = "ArboretumDB"
            myExcelpackage.Save()
            End Using

            ' Starts the program from the folder read from the registry, passing the quoted title
            ' as its single argument.
            Process.Start(ML_Folder & "PT-MapLink.exe", """ArboretumDB Work Schedule Link""")

        Catch ex As Exception
            ProcessError(ex, Me.Name, "MapLink")
        Finally
            ' Also runs on success, so the form always returns to List state with a normal cursor.
            SetStatus(ListFormStatus.ListFormList)
            Me.UseWaitCursor = False
        End Try


    End Sub

    ''' <summary>
    ''' Opens the add-work dialog modally. Only an OK result reruns doFind with the current
    ''' criteria, which shows new work and also clears any ticks.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click

        Try

            Dim objAddWork As dlgAddWork = New dlgAddWork
            If objAddWork.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.doFind()
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdAdd_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Builds an HTML page from the grid rows in their current display order. It writes the page to
    ''' a fixed file in My Documents, replacing any earlier one, and opens it with the system's
    ''' default handler for .html files.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As Object, e As System.EventArgs) Handles cmdPrint.Click

        Try

            Dim intRow As Integer = 0
            Dim objHTML As New Text.StringBuilder

            With objHTML

                'Create Page Start and output header
                .Append(gobjSettings.html_top("Work Schedule"))

                'Start table and Heardings
                .AppendLine("       <table>")
                .AppendLine("           <thead>")
                .AppendLine("               <tr>")
                ' Each heading stacks several fields with line breaks, matching the groups that
                ' each row's cells stack below.
                .AppendLine("                   <th><b>Plant<br/>GPS<br/>Date</b></th>")
                .AppendLine("                   <th><b>Botanical Name<br/>Common Name</br>Who</b></th>")
                .AppendLine("                   <th><b>Height<br/>Age Class</b></th>")
                .AppendLine("                   <th><b>Work<br/>&nbsp;<br/>Comment</b></th>")
                .AppendLine("                   <th><b>Completed</b></th>")
                .AppendLine("               </tr>")
                .AppendLine("           </thead>")


                'Add rows to the table
                For intRow = 0 To Me.grdData.Rows.Count - 1

                    .AppendLine("           <tr>")
                    'PlantRef, GPS, Scheduled
                    If gobjSettings.ShowPlantNumberWithleadingZeroes = True Then
                        ' Every text value is HtmlEncoded first, so characters such as & or < in
                        ' names print literally. The &nbsp; entities added afterwards are not
                        ' themselves encoded.
                        .Append("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(intRow).Cells(2).Value.ToString) & "<br/>")
                    Else
                        .Append("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(intRow).Cells(3).Value.ToString) & "<br/>")

                    End If

                    ' Spaces become &nbsp; so each value stays on one line in its cell.
                    .Append("               " & System.Net.WebUtility.HtmlEncode(grdData.Rows(intRow).Cells(11).Value.ToString).Replace(" ", "&nbsp;") & "<br/>")
                    ' The scheduled date in column 9 is always parsed with CDate and shown in the
                    ' short date pattern. The completed date in column 10 is handled this way only
                    ' when it is non-empty.
                    .AppendLine("               " & CDate(grdData.Rows(intRow).Cells(9).Value.ToString).ToString("d") & "</td>")

                    'Botanical Name, Common Name, Who
                    .Append("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(intRow).Cells(4).Value.ToString).Replace(" ", "&nbsp;") & "<br/>")
                    .Append("               " & System.Net.WebUtility.HtmlEncode(grdData.Rows(intRow).Cells(19).Value.ToString).Replace(" ", "&nbsp;") & "<br/>")
                    .AppendLine("               " & System.Net.WebUtility.HtmlEncode(grdData.Rows(intRow).Cells(1).Value.ToString) & "</td>")


                    'Height, age class
                    .Append("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(intRow).Cells(7).Value.ToString).Replace(" ", "&nbsp;") & "<br/>")
                    .AppendLine("               " & System.Net.WebUtility.HtmlEncode(grdData.Rows(intRow).Cells(8).Value.ToString) & "</td>")

                    'work, comments
                    .Append("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(intRow).Cells(5).Value.ToString).Replace(" ", "&nbsp;") & "<br/>&nbsp;<br/>")
                    ' Work and comment are separated by a blank line, which matches the Work,
                    ' blank, Comment layout of the heading.
                    .AppendLine("               " & System.Net.WebUtility.HtmlEncode(grdData.Rows(intRow).Cells(6).Value.ToString) & "</td>")

                    'Completed
                    If grdData.Rows(intRow).Cells(10).Value.ToString.Length > 0 Then
                        ' Rows without a completion date get an empty cell, which keeps every row
                        ' at five cells.
                        .AppendLine("               <td valign=""top"">" & CDate(grdData.Rows(intRow).Cells(10).Value.ToString).ToString("d") & "</td>")
                    Else
                        .AppendLine("               <td valign=""top""></td>")

                    End If

                    .AppendLine("           </tr>")

                Next

                'end html
                .AppendLine("       </table>")
                ' The printed date uses the current culture's short date format.
                .AppendLine("       <p>Printed: " & Now.ToShortDateString & "</p>")
                ' These closing tags end the document whose opening part came from html_top at the
                ' start of the page.
                .AppendLine("   </body>")
                .AppendLine("</html>")


            End With



            'save and open html file in browser
            Dim strFilename As String = ""
            With My.Computer.FileSystem
                strFilename = .SpecialDirectories.MyDocuments & "\ArboretumDB.html"
                ' WriteAllText with append set to False replaces any earlier page at this path.
                .WriteAllText(strFilename, objHTML.ToString, False)
            End With
            ' Opens the saved file with whatever program is registered for .html.
            System.Diagnostics.Process.Start(strFilename)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdPrint_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Needs a target staff member, at least one tick and a Yes to the confirmation. It then
    ''' updates the records, clears cboWho2 so the next reallocation needs a fresh choice, and
    ''' reruns doFind, which also clears the ticks.
    ''' </summary>
    Private Sub cmdReallocate_Click(sender As Object, e As System.EventArgs) Handles cmdReallocate.Click

        If cboWho2.Text = "" Then
            MessageBox.Show("You must select someone to reallocate the work to.", My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            cboWho2.Focus()
            Exit Sub
        End If

        Dim intCount As Integer = CountSelected()

        If intCount = 0 Then
            MessageBox.Show("You must select at least one plant.", My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            grdData.Focus()
            Exit Sub
        End If

        If MessageBox.Show("You are about to reallocate the work on " & intCount.ToString & " plants to " & cboWho2.Text & "." & vbCrLf & "Are you sure?", _
                        "Schedule", _
                        MessageBoxButtons.YesNo, _
                        MessageBoxIcon.Question, _
                        MessageBoxDefaultButton.Button1 _
                        ) = Windows.Forms.DialogResult.Yes Then

            Me.ReallocateStaff()
            ClearComboBox(Me.cboWho2)
            Me.doFind()
        End If

    End Sub

    ''' <summary>
    ''' Follows the same single-transaction pattern as SaveSchedule, setting ws_staff_id on every
    ''' ticked row. Parameters are bound by position, so the staff value must be added before the
    ''' ws_ID.
    ''' </summary>
    Private Sub ReallocateStaff()
        Using objConnection As New OleDbConnection(gstrConnectionString)
            Dim objCommand As OleDbCommand = New OleDbCommand
            Dim objTransaction As OleDbTransaction
            Dim strSQL As String = ""
            Try

                objConnection.Open()
                objTransaction = objConnection.BeginTransaction
                objCommand.Connection = objConnection
                objCommand.Transaction = objTransaction

                For i As Integer = 0 To grdData.Rows.Count - 1
                    If CBool(grdData.Rows(i).Cells(0).Value) Then
                        strSQL = "Update v_Table_WorkSchedule set " & _
                                    "ws_staff_id = ?" & _
                                    " where ws_ID = ? "
                        objCommand.CommandText = strSQL
                        objCommand.Parameters.Clear()
                        ' SelectedValue is passed as it is. The non-empty check in
                        ' cmdReallocate_Click, together with cboWho2_Validating, means it belongs
                        ' to a listed item.
                        objCommand.Parameters.AddWithValue("@staff_id", cboWho2.SelectedValue)
                        objCommand.Parameters.AddWithValue("@ws_id", CInt(grdData.Rows(i).Cells("ws_id").Value))
                        objCommand.ExecuteNonQuery()
                    End If
                Next
                strSQL = "exec v_Update_Timestamp"
                objCommand.CommandText = strSQL
                objCommand.Parameters.Clear()
                objCommand.ExecuteNonQuery()
                objTransaction.Commit()

            Catch ex As Exception
                ProcessError(ex, Me.Name, "ReallocateStaff")
            End Try
        End Using
    End Sub

    Private Sub cboStaff_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboStaff.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Same drop-down closing as the other combos, so typed text reaches Validating.
    ''' </summary>
    Private Sub cboWho2_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles cboWho2.KeyDown
        If Me.cboWho2.DroppedDown Then
            Me.cboWho2.DroppedDown = False
        End If
    End Sub
    ''' <summary>
    ''' Blanks non-matching text, so cmdReallocate_Click's empty-text check also catches names that
    ''' are not on the list.
    ''' </summary>
    Private Sub cboWho2_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cboWho2.Validating
        Try
            With cboWho2
                If .FindStringExact(.Text) = ListBox.NoMatches Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboWho2_Validating")
        End Try
    End Sub
End Class
