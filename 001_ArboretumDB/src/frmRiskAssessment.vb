''' <summary>
''' Lets the user search risk-inspection records by block, zoning, inspection type, risk
''' acceptability and inspector name, then open, print, export or map the plants that match. The
''' load handler fills the four lookup combos, and SetStatus switches controls between three states:
''' Initial for entering criteria, List once there are results, and Locked while work runs. doFind
''' builds a filter string into _Filter. PopulateGrid applies that filter to a freshly filled table,
''' and ShowInspection reuses it to refresh the list after an edit. Print, export and map read
''' straight from grdData's rows by column position, so their output follows the current filter and
''' sort order and depends on the designer's column order.
''' </summary>
Public Class frmRiskAssessment

    ''' <summary>
    ''' Holds the state last set by SetStatus. cmdSelectDetails_Click and cmdExport_Click copy it
    ''' before locking the form so they can put the form back the way it was.
    ''' </summary>
    Private _ListFormStatus As modGlobal.ListFormStatus
    ''' <summary>
    ''' Holds the filter built by the last doFind, without its leading " and ". ShowInspection
    ''' refills the grid with it after an edit. An empty value means no criteria, and every row is
    ''' shown.
    ''' </summary>
    Private _Filter As String = ""
    ''' <summary>
    ''' Passed to FirstDisplayedScrollingColumnIndex after a search or reset. A value of 0 or less
    ''' skips that scroll.
    ''' </summary>
    Private _intFirstColumn As Integer = 3                  '3 columns (Ref & part of ref) are locked and can always be seen
    Private repTitle As String
    Private repHeadings As System.Text.StringBuilder
    Private repHeadingLines As Integer
    Private repBody As System.Text.StringBuilder
    Private SkipPrintDialog As Boolean

    ''' <summary>
    ''' Enables or disables every criteria control, button and the grid for one of three states.
    ''' Initial allows entering criteria and searching but keeps the grid and the result actions
    ''' off. List turns everything on. Locked turns everything off while a search, export or map run
    ''' is busy. A status that matches no Case only updates the stored field.
    ''' </summary>
    Private Sub SetStatus(ByVal Status As modGlobal.ListFormStatus)

        Try

            _ListFormStatus = Status

            Select Case Status
                Case modGlobal.ListFormStatus.ListFormInitial
                    lblInspBy.Enabled = True
                    txtInspBy.Enabled = True
                    lblZoning.Enabled = True
                    lblInspType.Enabled = True
                    lblAcceptability.Enabled = True
                    lblBlock.Enabled = True
                    cboBlock.Enabled = True
                    cboZoning.Enabled = True
                    cboInspectionType.Enabled = True
                    cboRiskAcceptability.Enabled = True
                    cmdReset.Enabled = True
                    cmdFind.Enabled = True
                    cmdInspections.Enabled = False
                    cmdPrint.Enabled = False
                    cmdExport.Enabled = False
                    cmdMap.Enabled = False
                    grdData.Enabled = False

                Case modGlobal.ListFormStatus.ListFormList
                    lblInspBy.Enabled = True
                    txtInspBy.Enabled = True
                    lblZoning.Enabled = True
                    lblInspType.Enabled = True
                    lblAcceptability.Enabled = True
                    lblBlock.Enabled = True
                    cboBlock.Enabled = True
                    cboZoning.Enabled = True
                    cboInspectionType.Enabled = True
                    cboRiskAcceptability.Enabled = True
                    cmdReset.Enabled = True
                    cmdFind.Enabled = True
                    cmdInspections.Enabled = True
                    cmdPrint.Enabled = True
                    cmdExport.Enabled = True
                    cmdMap.Enabled = True
                    grdData.Enabled = True

                Case modGlobal.ListFormStatus.ListFormLocked
                    lblInspBy.Enabled = False
                    txtInspBy.Enabled = False
                    lblZoning.Enabled = False
                    lblInspType.Enabled = False
                    lblAcceptability.Enabled = False
                    lblBlock.Enabled = False
                    cboBlock.Enabled = False
                    cboZoning.Enabled = False
                    cboInspectionType.Enabled = False
                    cboRiskAcceptability.Enabled = False
                    cmdReset.Enabled = False
                    cmdFind.Enabled = False
                    cmdInspections.Enabled = False
                    cmdPrint.Enabled = False
                    cmdExport.Enabled = False
                    cmdMap.Enabled = False
                    grdData.Enabled = False

            End Select
            ' DoEvents lets the new enabled states repaint before the caller starts work that may
            ' hold the UI thread.
            My.Application.DoEvents()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "SetStatus")
        End Try

    End Sub
    ''' <summary>
    ''' Refills the whole list from the database, passing only the plant-number digit setting to the
    ''' query, then narrows it on the client through the binding source's Filter. The search
    ''' criteria therefore never become part of the database query.
    ''' </summary>
    Private Sub PopulateGrid(ByVal Filter As String)
        Try
            ' The label is set and painted before the Fill, because the Fill blocks the UI thread
            ' and the text would otherwise not appear until it finished.
            lblRecords.Text = "Searching..."
            lblRecords.Refresh()
            My.Application.DoEvents()
            Me.V_List_RiskAssessmentTableAdapter.Fill(Me.Lists.v_List_RiskAssessment, gobjSettings.PlantNumberDigits)
            VListRiskAssessmentBindingSource.Filter = Filter
            grdData.Refresh()
            ' Ordering comes from Plant_Ref_Sorted, while the glyph is drawn on Plant_Ref, so the
            ' visible reference column shows the arrow.
            grdData.Sort(grdData.Columns.Item("Plant_Ref_Sorted"), System.ComponentModel.ListSortDirection.Ascending)
            grdData.Columns.Item("Plant_Ref").HeaderCell.SortGlyphDirection = SortOrder.Ascending
            ' Counts the filtered grid rows: 1 gives "1 Plant Found", 0 gives "0 Plants Found" and
            ' 25 gives "25 Plants Found".
            Dim tPlants As Integer = grdData.RowCount
            Dim tStatus As String = ""
            If tPlants = 1 Then
                tStatus = "1 Plant Found"
            Else
                tStatus = CStr(tPlants) & " Plants Found"
            End If
            lblRecords.Text = tStatus
            lblRecords.Refresh()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "PopulateGrid")
        End Try
    End Sub
    ''' <summary>
    ''' Hides the rows by filtering on in_ID=0, which matches only a row whose in_ID is 0, while
    ''' leaving the filled table in place. The same sort and glyph as PopulateGrid are reapplied so
    ''' the empty grid looks the same.
    ''' </summary>
    Private Sub ClearGrid()
        Try
            VListRiskAssessmentBindingSource.Filter = "in_ID=0"
            grdData.Refresh()
            grdData.Sort(grdData.Columns.Item("Plant_Ref_Sorted"), System.ComponentModel.ListSortDirection.Ascending)
            grdData.Columns.Item("Plant_Ref").HeaderCell.SortGlyphDirection = SortOrder.Ascending
            lblRecords.Text = ""
            lblRecords.Refresh()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "ClearGrid")
        End Try
    End Sub

    ''' <summary>
    ''' Sets icon and sidebar, chooses which plant reference column to show, and points every table
    ''' adapter at gstrConnectionString before any Fill runs. It then fills the four combo tables,
    ''' clears their selection and puts the form in Initial state.
    ''' </summary>
    Private Sub frmRiskAssessment_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Icon = My.Resources.arboicon
            pnlSidebar.BackgroundImage = My.Resources.Sidebar

            ' A RegisteredLevel of 0 shows the unregistered banner; any other level leaves the
            ' label as the designer set it.
            If gobjSettings.RegisteredLevel = 0 Then
                lblUnregistered.Text = gstrUnregisteredLabel
                lblUnregistered.Visible = True
            End If

            ' Columns 1 and 2 hold the two forms of the plant reference, and exactly one is shown.
            ' Print, export, map and doFind's scroll all pick column 1 or 2 from this same
            ' setting.
            If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                grdData.Columns(1).Visible = True
                grdData.Columns(2).Visible = False
            Else
                grdData.Columns(1).Visible = False
                grdData.Columns(2).Visible = True
            End If

            lblRecords.Text = ""

            ' The wait cursor stays on until the Shown handler clears it, so it covers the combo
            ' fills below and the first paint.
            Me.UseWaitCursor = True
            My.Application.DoEvents()
            V_List_RiskAssessmentTableAdapter.Connection.ConnectionString = gstrConnectionString
            V_Combo_InspectionTypeTableAdapter.Connection.ConnectionString = gstrConnectionString
            V_Combo_RiskAcceptabilityTableAdapter.Connection.ConnectionString = gstrConnectionString
            V_Combo_ZoningTableAdapter.Connection.ConnectionString = gstrConnectionString
            V_Combo_BlockTableAdapter.Connection.ConnectionString = gstrConnectionString

            V_Combo_InspectionTypeTableAdapter.Fill(Me.Combos.v_Combo_InspectionType)
            V_Combo_RiskAcceptabilityTableAdapter.Fill(Me.Combos.v_Combo_RiskAcceptability)
            V_Combo_ZoningTableAdapter.Fill(Me.Combos.v_Combo_Zoning)
            V_Combo_BlockTableAdapter.Fill(Me.Combos.v_Combo_Block)

            ' Clearing comes after the Fills so the newly bound combos start with no criterion
            ' chosen.
            ClearComboBox(cboBlock)
            ClearComboBox(cboZoning)
            ClearComboBox(cboInspectionType)
            ClearComboBox(cboRiskAcceptability)

            SetColumns()
            SetStatus(modGlobal.ListFormStatus.ListFormInitial)
            grdData.Columns.Item("Plant_Ref").HeaderCell.SortGlyphDirection = SortOrder.Ascending
        Catch ex As Exception
            ProcessError(ex, Me.Name, "frmRiskAssessment_Load")
        End Try

    End Sub
    ''' <summary>
    ''' Locks the form and builds the filter from each non-empty criterion. It then empties and
    ''' refills the grid. In Finally it picks List or Initial state by whether any row matched, so
    ''' the form is unlocked even when the search throws.
    ''' </summary>
    Friend Sub doFind()
        Try
            SetStatus(modGlobal.ListFormStatus.ListFormLocked)
            ' Trimming first means a criterion made only of spaces counts as empty in the
            ' Text.Length tests below.
            TrimTextBoxesInFrame(Me.fraSelect)

            _Filter = ""

            ' Each criterion is appended as " and <condition>" so any mix can be combined; the
            ' first " and " is cut off later. Example: block 4 and zoning 2 give " and
            ' pl_BlockID=4 and in_ZoningID=2". The Validating handlers blank any text that isn't a
            ' list item, so SelectedValue is set whenever Text is not empty.
            If cboBlock.Text.Length > 0 Then
                _Filter = _Filter & " and pl_BlockID=" & cboBlock.SelectedValue.ToString
            End If
            If cboZoning.Text.Length > 0 Then
                _Filter = _Filter & " and in_ZoningID=" & cboZoning.SelectedValue.ToString
            End If
            If cboInspectionType.Text.Length > 0 Then
                _Filter = _Filter & " and in_InspectionTypeID=" & cboInspectionType.SelectedValue.ToString
            End If
            If cboRiskAcceptability.Text.Length > 0 Then
                _Filter = _Filter & " and in_RiskAcceptabilityID=" & cboRiskAcceptability.SelectedValue.ToString
            End If

            If txtInspBy.Text.Length > 0 Then
                ' Single quotes in the name are doubled so the Like literal stays well formed, and
                ' % on both sides matches the text anywhere. For example, a'b becomes
                ' in_RiskInspectedBy Like '%a''b%'.
                _Filter = _Filter & " and in_RiskInspectedBy Like '" & "%" & txtInspBy.Text.Replace("'", "''") & "%" & "'"
            End If

            ClearGrid()
            grdData.Refresh()
            ' Substring(5) removes the five characters of the first " and ", turning the example
            ' above into "pl_BlockID=4 and in_ZoningID=2". With no criteria the filter stays empty
            ' and PopulateGrid lists every row.
            If _Filter.Length > 0 Then
                _Filter = _Filter.Substring(5, _Filter.Length - 5)
            End If
            PopulateGrid(_Filter)

            ' SetStatus never touches the frames, so they are re-enabled here directly.
            grdData.Enabled = True
            fraSelect.Enabled = True
            fraView.Enabled = True
            fraUpdate.Enabled = True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "doFind")
        Finally
            ' Finally runs after success and after ProcessError alike. If there are rows, the grid
            ' gets focus and scrolls to the first row in the visible reference column, then past
            ' the locked columns. If there are none, the form returns to Initial with focus on
            ' Find.
            If grdData.RowCount > 0 Then
                SetStatus(modGlobal.ListFormStatus.ListFormList)
                grdData.Focus()
                grdData.Columns.Item(1).HeaderCell.SortGlyphDirection = SortOrder.Ascending
                If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                    ' The visible reference column is chosen because only a cell in a shown column
                    ' can be made the first displayed cell.
                    grdData.FirstDisplayedCell = grdData.Item(1, 0)
                Else
                    grdData.FirstDisplayedCell = grdData.Item(2, 0)
                End If
                If _intFirstColumn > 0 Then
                    grdData.FirstDisplayedScrollingColumnIndex = _intFirstColumn
                End If
                grdData.Refresh()
            Else
                SetStatus(modGlobal.ListFormStatus.ListFormInitial)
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

    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        Try
            doReset()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdReset_Click")
        End Try
    End Sub
    ''' <summary>
    ''' Scrolls back to the first scrolling column while rows still exist, then clears every
    ''' criterion and the inspector text. It hides all rows, forgets the filter and returns to
    ''' Initial. The scroll is done first because ClearGrid leaves no rows to scroll.
    ''' </summary>
    Friend Sub doReset()
        Try
            If grdData.RowCount > 0 Then
                If _intFirstColumn > 0 Then

                    grdData.FirstDisplayedScrollingColumnIndex = _intFirstColumn
                End If
            End If

            ClearComboBox(cboBlock)
            ClearComboBox(cboZoning)
            ClearComboBox(cboInspectionType)
            ClearComboBox(cboRiskAcceptability)
            txtInspBy.Text = ""

            ClearGrid()
            _Filter = ""
            SetStatus(modGlobal.ListFormStatus.ListFormInitial)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "doReset")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the inspection for the first selected row, which may differ from the row of the
    ''' clicked cell. RowIndex -1 is the header row and is ignored.
    ''' </summary>
    Private Sub grdData_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdData.CellMouseDoubleClick

        Try
            If e.RowIndex > -1 Then
                Dim tDataRow As System.Windows.Forms.DataGridViewRow = grdData.SelectedRows.Item(0)
                ShowInspection(CInt(tDataRow.Cells("in_ID").Value), CInt(tDataRow.Cells("in_PlantID").Value))
                tDataRow = Nothing
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_CellMouseDoubleClick")
        End Try
    End Sub
    ''' <summary>
    ''' Both plant reference columns sort by Plant_Ref_Sorted and toggle on the clicked column's
    ''' glyph: Ascending becomes Descending, and anything else, including no glyph, becomes
    ''' Ascending. Clicks on other columns are not handled here.
    ''' </summary>
    Private Sub grdData_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdData.ColumnHeaderMouseClick
        Try
            Dim tColumn As String = grdData.Columns(e.ColumnIndex).HeaderText

            If e.ColumnIndex = 1 Or e.ColumnIndex = 2 Then
                If grdData.Columns.Item(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Ascending Then
                    grdData.Sort(grdData.Columns.Item("Plant_Ref_Sorted"), System.ComponentModel.ListSortDirection.Descending)
                    grdData.Columns.Item(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Descending
                Else
                    grdData.Sort(grdData.Columns.Item("Plant_Ref_Sorted"), System.ComponentModel.ListSortDirection.Ascending)
                    grdData.Columns.Item(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Ascending
                End If
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_ColumnHeaderMouseClick")
        End Try
    End Sub

    ''' <summary>
    ''' Locks the form while the column chooser is open and restores the saved state in Finally, so
    ''' an error also leaves the form as it was. SetColumns runs only when the dialog returns OK.
    ''' </summary>
    Private Sub cmdSelectDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim restorestatus As ListFormStatus = _ListFormStatus
        Try
            SetStatus(modGlobal.ListFormStatus.ListFormLocked)
            Dim dlgcols As New dlgColumns()
            Dim dlgres As DialogResult = dlgcols.ShowMe("PlantList", "Details to list for Plants", grdData)
            If dlgres = DialogResult.OK Then
                SetColumns()
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdSelectDetails_Click")
        Finally
            SetStatus(restorestatus)
        End Try
    End Sub
    Private Sub SetColumns()
    End Sub
    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub EditRecord(ByVal ID As Integer, ByVal Dead As String)
    End Sub

    ''' <summary>
    ''' Uses CurrentRow, the row holding the current cell, and reads the same in_ID and in_PlantID
    ''' cells as the double-click handler.
    ''' </summary>
    Private Sub cmdInspections_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInspections.Click
        Try

            Dim tDataRow As System.Windows.Forms.DataGridViewRow = grdData.CurrentRow


            ShowInspection(CInt(tDataRow.Cells("in_ID").Value), CInt(tDataRow.Cells("in_PlantID").Value))

            tDataRow = Nothing
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdInspections_Click")
        End Try
    End Sub
    ''' <summary>
    ''' Brings forward any open child named frmInspections, then opens the inspection dialog. The
    ''' dialog is read-only when gblnDBReadOnly is set and editable otherwise. An OK result refills
    ''' the grid with the saved _Filter. Afterwards the current cell moves to the first row for the
    ''' same plant, and the state is set from the row count.
    ''' </summary>
    Private Sub ShowInspection(ByVal InspID As Integer, ByVal PlantID As Integer)
        For Each F As Form In Me.ParentForm.MdiChildren
            If F.Name = "frmInspections" Then F.Focus()
        Next

        Dim d As dlgInspection = New dlgInspection
        Dim formstatus As DialogFormStatus = DialogFormStatus.DialogFormEdit
        If gblnDBReadOnly Then formstatus = DialogFormStatus.DialogFormReadOnly
        Dim dlgres As DialogResult = d.ShowMe(formstatus, InspID, PlantID, 0, 0, "", False)
        If dlgres = Windows.Forms.DialogResult.OK Then
            ClearGrid()
            grdData.Refresh()
            PopulateGrid(_Filter)
        End If
        grdData.Focus()

        ' The loop stops at the first row whose in_PlantID matches. If the plant no longer appears
        ' in the filtered list, this loop moves no cell.
        For row As Integer = 0 To grdData.Rows.Count - 1
            If CInt(grdData.Rows(row).Cells("in_PlantID").Value) = PlantID Then
                If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                    grdData.CurrentCell = grdData.Rows(row).Cells("Plant_Ref_Sorted")
                Else
                    grdData.CurrentCell = grdData.Rows(row).Cells("Plant_Ref")
                End If
                Exit For
            End If
        Next
        ' Rows.Count is 0 when the refreshed filter matches nothing after an edit, which returns
        ' the form to Initial.
        If grdData.Rows.Count = 0 Then
            SetStatus(modGlobal.ListFormStatus.ListFormInitial)
            cmdFind.Focus()
        Else
            SetStatus(modGlobal.ListFormStatus.ListFormList)
        End If
    End Sub
    ''' <summary>
    ''' frmAlreadyOpen starts True and is set False when an open child named frmInspections is found
    ''' and focused. Only while it stays True is a new maximized frmInspections created under
    ''' mdiMain, given the plant through InitialPlant and shown.
    ''' </summary>
    Private Sub ShowInspections(ByVal BlockID As Integer, ByVal PlantCode As Integer, ByVal PlantSubCode As String)
        Try
            Const strFormName As String = "frmInspections"
            Dim frmAlreadyOpen As Boolean = True
            For Each F As Form In Me.ParentForm.MdiChildren
                If F.Name = strFormName Then
                    frmAlreadyOpen = False
                    F.Focus()
                End If
            Next
            If frmAlreadyOpen = True Then
                My.Application.DoEvents()
                Dim frmNew As frmInspections = New frmInspections()
                frmNew.MdiParent = mdiMain
                frmNew.InitialPlant(BlockID, PlantCode, PlantSubCode)

                My.Application.DoEvents()
                frmNew.WindowState = FormWindowState.Maximized
                frmNew.Show()
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowInspections")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the listed rows as an HTML table to ArboretumDB.html in My Documents, replacing any
    ''' earlier file, then asks the shell to open it with its default program. html_top supplies the
    ''' start of the page; the closing body and html tags are added here.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Try
            Dim iCount As Integer = 0
            Dim c As New Text.StringBuilder
            Dim sPath As String

            With c
                .Append(gobjSettings.html_top("Risk Assessment"))
                .AppendLine("       <table>")
                .AppendLine("           <thead>")
                .AppendLine("               <tr>")
                .AppendLine("                   <th><b>Plant Ref</b></th>")
                .AppendLine("                   <th><b>Zoning</b></th>")
                .AppendLine("                   <th><b>Risk Acceptability</b></th>")
                .AppendLine("                   <th><b>Inspection Type</b></th>")
                .AppendLine("                   <th><b>Date</b></th>")
                .AppendLine("                   <th><b>Inspected By</b></th>")
                .AppendLine("               </tr>")
                .AppendLine("           </thead>")

                'table rows here
                For iCount = 0 To grdData.Rows.Count - 1
                    ' One table row is written per grid row, in the grid's current sort order and
                    ' filter.
                    .AppendLine("           <tr>")
                    ' Column 1 or 2 is printed as the reference, matching the column the load
                    ' handler made visible.
                    If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                        ' Cell indexes 3 to 7 follow designer order: Zoning, Risk Acceptability,
                        ' Inspection Type, Last Risk Inspection, Inspected By. &nbsp; keeps empty
                        ' cells from collapsing.
                        .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(iCount).Cells(1).Value.ToString) & "&nbsp;</td>")
                    Else
                        .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(iCount).Cells(2).Value.ToString) & "&nbsp;</td>")
                    End If
                    .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(iCount).Cells(3).Value.ToString) & "&nbsp;</td>")
                    .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(iCount).Cells(4).Value.ToString) & "&nbsp;</td>")
                    .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(iCount).Cells(5).Value.ToString) & "&nbsp;</td>")
                    ' The date cell is converted with CDate and written in the current culture's
                    ' short date form ("d"). Unlike the text cells it is not HTML-encoded.
                    .AppendLine("               <td valign=""top"">" & CDate(grdData.Rows(iCount).Cells(6).Value).ToString("d") & "&nbsp;</td>")
                    .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(iCount).Cells(7).Value.ToString) & "&nbsp;</td>")
                    .AppendLine("           </tr>")
                Next iCount
                .AppendLine("       </table>")

                ' The footer records today's date in the local short date form.
                .AppendLine("       <p>Printed: " & Now.ToShortDateString & "</p>")
                .AppendLine("   </body>")
                .AppendLine("</html>")
            End With

            sPath = ""
            With My.Computer.FileSystem
                sPath = .SpecialDirectories.MyDocuments & "\ArboretumDB.html"
                .WriteAllText(sPath, c.ToString, False)
                System.Diagnostics.Process.Start(sPath)
            End With
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdPrint_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Builds one comma-separated, double-quoted text from the grid. It then saves that text as an
    ''' .xlsx worksheet through OfficeOpenXml or as a plain .csv, choosing only by the chosen file
    ''' name's extension.
    ''' </summary>
    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        Dim RestoreStatus As ListFormStatus = _ListFormStatus
        Try
            Dim iCount As Integer
            Dim iColCount As Integer
            Dim sPath As String = ""
            mdiMain.SaveFileDialog.Filter = "Microsoft Office Excel Workbook (*.xlsx)|*.xlsx|CSV (Comma delimited) (*.csv)|*.csv"
            mdiMain.SaveFileDialog.Title = "Export File to"
            mdiMain.SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            mdiMain.SaveFileDialog.FileName = "RiskAssessment"

            ' Cancel leaves through Exit Sub, but Finally still runs and restores the unchanged
            ' status and cursor.
            If mdiMain.SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub

            Me.UseWaitCursor = True
            sPath = mdiMain.SaveFileDialog.FileName

            If My.Computer.FileSystem.FileExists(sPath) Then
                My.Computer.FileSystem.DeleteFile(sPath)
            End If

            SetStatus(modGlobal.ListFormStatus.ListFormLocked)

            Dim sline As New System.Text.StringBuilder
            ' The first heading always comes from column 1, whichever reference column is visible,
            ' while the data rows below use column 1 or 2 by the setting.
            sline.Append("""" & grdData.Columns.Item(1).HeaderText & """" & ",")

            ' Columns from index 3 up to ColumnCount - 4 are exported, leaving out the last three.
            ' With 14 grid columns, for example, indexes 3 to 10 are written. The same bounds are
            ' used for the data rows so headings and values line up.
            For iColCount = 3 To grdData.ColumnCount - 4
                Dim s As String = ""
                s = "~" & grdData.Columns.Item(iColCount).HeaderText & "~"
                ' A column headed GPS gets two extra headings when GPSForPTMapper is on, matching
                ' the two extra values each data row adds for it.
                If grdData.Columns.Item(iColCount).HeaderText = "GPS" Then
                    sline.Append("""" & grdData.Columns.Item(iColCount).HeaderText & """" & ",")
                    If gobjSettings.GPSForPTMapper = True Then
                        sline.Append("""" & "Eastings" & """" & ",")
                        sline.Append("""" & "Northings" & """" & ",")
                    End If
                Else
                    sline.Append("""" & grdData.Columns.Item(iColCount).HeaderText & """" & ",")
                End If
            Next iColCount
            ' vbNewLine ends each record, and the ExcelTextFormat below uses the same EOL to split
            ' records.
            sline.Append(vbNewLine)

            For iCount = 0 To grdData.Rows.Count - 1
                If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                    ' Embedded double quotes are doubled, the CSV escape, so a value 12"A is
                    ' written as "12""A".
                    sline.Append("""" & grdData.Rows(iCount).Cells(1).Value.ToString.Replace("""", """""") & """" & ",")
                Else
                    sline.Append("""" & grdData.Rows(iCount).Cells(2).Value.ToString.Replace("""", """""") & """" & ",")
                End If

                For iColCount = 3 To grdData.ColumnCount - 4
                    Dim s As String = ""
                    s = "~" & grdData.Columns.Item(iColCount).HeaderText & "~"
                    If grdData.Columns.Item(iColCount).HeaderText = "GPS" Then
                        sline.Append("""" & grdData.Rows(iCount).Cells(iColCount).Value.ToString.Replace("""", """""") & """" & ",")
                        Dim strGPS As String = grdData.Rows(iCount).Cells(iColCount).Value.ToString
                        If gobjSettings.GPSForPTMapper = True Then
                            ' A blank or all-space GPS value writes two empty quoted fields so
                            ' every row keeps as many fields as the heading line.
                            If strGPS.Trim.Length > 0 Then
                                ' A new clsOSGB is loaded from the row's GPS text, and its Easting
                                ' and Northing are written as two quoted fields.
                                Dim OSGB As clsOSGB = New clsOSGB
                                OSGB.loadOSGridRef(strGPS)
                                sline.Append("""" & OSGB.Easting & """" & ",")
                                sline.Append("""" & OSGB.Northing & """" & ",")
                            Else
                                sline.Append("""" & "" & """" & ",")
                                sline.Append("""" & "" & """" & ",")
                            End If
                        End If
                    ElseIf grdData.Columns.Item(iColCount).HeaderText = "Date" And (grdData.Rows(iCount).Cells(iColCount).Value.ToString.Length) > 0 Then
                        sline.Append("""" & CDate(grdData.Rows(iCount).Cells(iColCount).Value).ToString("d") & """" & ",")
                    Else
                        ' Line breaks inside a value become spaces so the value can't split its
                        ' record across two lines.
                        sline.Append("""" & grdData.Rows(iCount).Cells(iColCount).Value.ToString.Replace("""", """""").Replace(vbNewLine, " ") & """" & ",")
                    End If
                Next iColCount
                sline.Append(vbNewLine)
            Next iCount

            If sPath.EndsWith("xlsx", StringComparison.OrdinalIgnoreCase) Then
                Dim ExcelFile As New System.IO.FileInfo(sPath)
                If (ExcelFile.Exists) Then ExcelFile.Delete()
                Using ep As New OfficeOpenXml.ExcelPackage(ExcelFile)
                ' The sheet is named from RegisteredUserFilename. The text is parsed with the same
                ' comma delimiter, double-quote qualifier and line ending used to build it, so
                ' each quoted field lands in its own cell.
                Dim sheet As OfficeOpenXml.ExcelWorksheet = ep.Workbook.Worksheets.Add(gobjSettings.RegisteredUserFilename)
                Dim format As New OfficeOpenXml.ExcelTextFormat()
                format.Delimiter = ","c
                format.TextQualifier = """"c
                format.EOL = vbNewLine
                sheet.Cells("A1").LoadFromText(sline.ToString, format)
                ' AutoFitColumns(0) sizes every column to its content with a minimum width of 0.
                sheet.Cells.AutoFitColumns(0)
                ep.Workbook.Properties.Title = "Risk Assessment"
                ep.Workbook.Properties.Author = "ArboretumDB"
                ep.Workbook.Properties.Comments = ""
                ep.Workbook.Properties.Company = gobjSettings.RegisteredUserFilename
                ep.Save()
                End Using
            Else
                Dim z As New System.IO.FileStream(sPath, IO.FileMode.Create, IO.FileAccess.Write)
                ' Encoding.GetEncoding(0) requests the platform's default encoding for the .csv
                ' text.
                Dim z1 As New System.IO.StreamWriter(z, System.Text.Encoding.GetEncoding(0))
                z1.Write(sline.ToString)
                ' Closing the writer also closes the FileStream underneath it.
                z1.Close()
            End If
            MessageBox.Show("Export Complete", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdExport_Click")
        Finally
            ' Puts back the status saved on entry and clears the wait cursor whether the export
            ' finished, failed or was cancelled.
            SetStatus(RestoreStatus)
            Me.UseWaitCursor = False
            My.Application.DoEvents()
        End Try

    End Sub

    ''' <summary>
    ''' Space on the grid passes the first selected row's ID and Dead cell values to EditRecord.
    ''' </summary>
    Private Sub grdData_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grdData.KeyPress

        Try
            If CStr(e.KeyChar) = " " Then
                If grdData.SelectedRows.Count > 0 Then
                    EditRecord(CInt(grdData.SelectedRows(0).Cells("ID").Value), grdData.SelectedRows(0).Cells("Dead").Value.ToString)
                End If

            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_KeyPress")
        End Try
    End Sub

    ''' <summary>
    ''' Any key pressed while the list is open closes it; the other criteria combos repeat this
    ''' handler.
    ''' </summary>
    Private Sub cboZoning_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboZoning.KeyDown
        If cboZoning.DroppedDown = True Then
            cboZoning.DroppedDown = False
        End If
    End Sub
    ''' <summary>
    ''' Text that doesn't exactly match a list item is cleared along with the selection. This way
    ''' doFind, which tests Text.Length before reading SelectedValue, never gets typed text without
    ''' a matching value.
    ''' </summary>
    Private Sub cboZoning_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboZoning.Validating
        Try
            With cboZoning
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboZoning_Validating")
        End Try
    End Sub
    Private Sub cboInspectionType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboInspectionType.KeyDown
        If cboInspectionType.DroppedDown = True Then
            cboInspectionType.DroppedDown = False
        End If
    End Sub
    ''' <summary>
    ''' Same exact-match rule as the zoning combo, for inspection type.
    ''' </summary>
    Private Sub cboInspectionType_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboInspectionType.Validating
        Try
            With cboInspectionType
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboInspectionType_Validating")
        End Try
    End Sub
    Private Sub cboRiskAcceptability_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboRiskAcceptability.KeyDown
        If cboRiskAcceptability.DroppedDown = True Then
            cboRiskAcceptability.DroppedDown = False
        End If
    End Sub
    ''' <summary>
    ''' Same exact-match rule as the zoning combo, for risk acceptability.
    ''' </summary>
    Private Sub cboRiskAcceptability_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboRiskAcceptability.Validating
        Try
            With cboRiskAcceptability
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboRiskAcceptability_Validating")
        End Try
    End Sub

    ''' <summary>
    ''' Clears the wait cursor that the load handler turned on, once the form is first shown.
    ''' </summary>
    Private Sub frmRiskAssessment_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Try
            Me.UseWaitCursor = False
        Catch ex As Exception
            ProcessError(ex, Me.Name, "frmRiskAssessment_Shown")
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing beyond a message when gblnIsLive is set. Otherwise it checks, in order, for the
    ''' mapping program's registry key, its executable in the registered folder, and a map file that
    ''' is configured and exists, and only then calls MapLink. Each failed check shows a message and
    ''' leaves through Exit Sub.
    ''' </summary>
    Private Sub cmdMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMap.Click
        If gblnIsLive Then
            MessageBox.Show("Mapping function is not available when running the Live Sample ArboretumDB from CD.", "ArboretumDB Live", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        Dim ML_Folder As String = ""
        Dim regKey As Microsoft.Win32.RegistryKey = Nothing
        ' Locking happens before the Try, so the unlock in Finally covers every Exit Sub and error
        ' below.
        SetStatus(modGlobal.ListFormStatus.ListFormLocked)
        Me.UseWaitCursor = True
        Try
            regKey = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\BelleRen\PT-MapLink", False)
            If IsNothing(regKey) Then
                MessageBox.Show("This option is only available if PT-MapLink is installed on your computer." & vbCrLf & "Please see www.belleren.co.uk", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            ' The folder value is joined straight to the executable name, so it must end with a
            ' path separator for the FileExists test to pass.
            ML_Folder = regKey.GetValue("Path").ToString
            If Not My.Computer.FileSystem.FileExists(ML_Folder & "PT-MapLink.exe") Then
                MessageBox.Show("This option is only available if PT-MapLink is installed on your computer." & vbCrLf & "Please see www.belleren.co.uk", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            If gobjSettings.MapFile = "" Then
                MessageBox.Show("Before using the Map Link you need to select the Map that you want to use." & vbCrLf & "Please go to the User Settings Screen and select the Map", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            If Not My.Computer.FileSystem.FileExists(gobjSettings.MapFile) Then
                MessageBox.Show("The Map file in your settings can't be found." & vbCrLf & "Please go to the Settings Screen and select the Map", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            MapLink(ML_Folder)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdMap_Click")
        Finally
            ' The registry key is closed here so every exit path releases it, including the early
            ' Exit Subs.
            If regKey IsNot Nothing Then regKey.Close()
            ' List is set rather than a saved status, since the Map button is enabled only in List
            ' state.
            SetStatus(modGlobal.ListFormStatus.ListFormList)
            Me.UseWaitCursor = False
            My.Application.DoEvents()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes any old temp workbook and calls SetMapLinksRA with the map file, the workbook path
    ''' and the program folder; a False result or an exception stops here. It then writes the rows
    ''' that have a value in cell 10 to a MapLink sheet in that workbook and starts the mapping
    ''' executable.
    ''' </summary>
    Private Sub MapLink(ByVal ML_Folder As String)
        Dim ExcelName As String
        Try
            ExcelName = My.Computer.FileSystem.SpecialDirectories.Temp.ToString & "\ArboretumDBRALink.xlsx"
            If My.Computer.FileSystem.FileExists(ExcelName) Then My.Computer.FileSystem.DeleteFile(ExcelName)
            If Not SetMapLinksRA(gobjSettings.MapFile, ExcelName, ML_Folder) Then
                MessageBox.Show("Creating Maplink or DataLink failed", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        Catch ex As Exception
            ' On a setup failure the status and cursor are reset here before returning.
            ' cmdMap_Click's Finally then resets them again.
            ProcessError(ex, Me.Name, "MapLink")
            SetStatus(modGlobal.ListFormStatus.ListFormList)
            Me.UseWaitCursor = False
            My.Application.DoEvents()
            Exit Sub
        End Try

        Try
            Dim sline As New System.Text.StringBuilder
            ' The twelve headings are LinkID, the plant reference, the eight grid columns 3 to 10,
            ' and the two values derived from GPS, in the order each row writes them.
            sline.Append("""" & "LinkID" & """" & ",")
            sline.Append("""" & "Plant Ref" & """" & ",")
            sline.Append("""" & "Zoning" & """" & ",")
            sline.Append("""" & "Risk Acceptability" & """" & ",")
            sline.Append("""" & "Inspection Type" & """" & ",")
            sline.Append("""" & "Last Risk Inspection" & """" & ",")
            sline.Append("""" & "Inspected By" & """" & ",")
            sline.Append("""" & "Botanical Name" & """" & ",")
            sline.Append("""" & "Block" & """" & ",")
            sline.Append("""" & "GPS" & """" & ",")
            sline.Append("""" & "Eastings" & """" & ",")
            sline.Append("""" & "Northings" & """" & ",")
            sline.Append(vbCrLf)
            For iCount As Integer = 0 To grdData.Rows.Count - 1
                ' Only rows with a non-empty cell 10 are written, and LinkID is the grid row
                ' index, so IDs can skip numbers. If rows 0 and 2 have a value and row 1 does not,
                ' the LinkIDs are 0 and 2.
                If grdData.Rows(iCount).Cells(10).Value.ToString.Length > 0 Then
                    sline.Append("""" & iCount.ToString & """" & ",")
                    If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                        sline.Append("""" & grdData.Rows(iCount).Cells(1).Value.ToString.Replace("""", """""") & """" & ",")
                    Else
                        sline.Append("""" & grdData.Rows(iCount).Cells(2).Value.ToString.Replace("""", """""") & """" & ",")
                    End If
                    For iColCount As Integer = 3 To 10
                        ' Column 10 writes its text plus Easting and Northing from clsOSGB. A
                        ' value of only spaces passes the Length test above, but Trim here makes
                        ' it write two empty fields instead.
                        If iColCount = 10 Then
                            Dim strGPS As String = grdData.Rows(iCount).Cells(iColCount).Value.ToString
                            sline.Append("""" & grdData.Rows(iCount).Cells(iColCount).Value.ToString.Replace("""", """""") & """" & ",")
                            If strGPS.Trim.Length > 0 Then
                                Dim OSGB As clsOSGB = New clsOSGB
                                OSGB.loadOSGridRef(strGPS)
                                sline.Append("""" & OSGB.Easting & """" & ",")
                                sline.Append("""" & OSGB.Northing & """" & ",")
                            Else
                                sline.Append("""" & "" & """" & ",")
                                sline.Append("""" & "" & """" & ",")
                            End If
                        ElseIf iColCount = 6 And (grdData.Rows(iCount).Cells(iColCount).Value.ToString.Length) > 0 Then
                            sline.Append("""" & CDate(grdData.Rows(iCount).Cells(iColCount).Value).ToString("d") & """" & ",")
                        Else
                            sline.Append("""" & grdData.Rows(iCount).Cells(iColCount).Value.ToString.Replace("""", """""").Replace(vbNewLine, " ") & """" & ",")
                        End If
                    Next iColCount
                    sline.Append(vbNewLine)
                End If
            Next iCount
            Dim ML As String = sline.ToString
            ' The file at this path was deleted before SetMapLinksRA ran, so the package starts a
            ' new workbook there.
            Dim ExcelFile As New System.IO.FileInfo(ExcelName)
            Using ep As New OfficeOpenXml.ExcelPackage(ExcelFile)
            Dim sheet As OfficeOpenXml.ExcelWorksheet = ep.Workbook.Worksheets.Add("MapLink")
            Dim format As New OfficeOpenXml.ExcelTextFormat()
            format.Delimiter = ","c
            format.TextQualifier = """"c
            format.EOL = vbNewLine
            sheet.Cells("A1").LoadFromText(ML, format)
            sheet.Cells.AutoFitColumns(0)
            ep.Workbook.Properties.Title = "MapLink"
            ep.Workbook.Properties.Author = "ArboretumDB"
            ep.Save()
            End Using
            ' The link name is wrapped in double quotes so the executable receives it as a single
            ' argument despite its spaces.
            System.Diagnostics.Process.Start(ML_Folder & "PT-MapLink.exe", """" & "ArboretumDB Risk Assessment Link" & """")
        Catch ex As Exception
            ProcessError(ex, Me.Name, "MapLink")
        End Try
    End Sub


    Private Sub cboBlock_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtPlantCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub cboExtraValue_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub cboExtras_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Follows the same flag pattern as ShowInspections. An open child named frmPlants is focused;
    ''' otherwise a new maximized frmPlants is created under mdiMain and shown.
    ''' </summary>
    Private Sub cmdPlant_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Const strFormName As String = "frmPlants"
            Dim frmAlreadyOpen As Boolean = True
            For Each F As Form In Me.ParentForm.MdiChildren
                If F.Name = strFormName Then
                    frmAlreadyOpen = False
                    F.Focus()
                End If
            Next
            If frmAlreadyOpen = True Then
                My.Application.DoEvents()
                Dim frmNew As frmPlants = New frmPlants()
                frmNew.MdiParent = mdiMain

                Dim tDataRow As System.Windows.Forms.DataGridViewRow = grdData.CurrentRow

                My.Application.DoEvents()
                frmNew.WindowState = FormWindowState.Maximized
                frmNew.Show()
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdPlant_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Closes an open block list on any key, as the other criteria combos do.
    ''' </summary>
    Private Sub cboBlock_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboBlock.KeyDown
        If cboBlock.DroppedDown = True Then
            cboBlock.DroppedDown = False
        End If
    End Sub

    Private Sub cboBlock_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBlock.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Same exact-match rule as the zoning combo, for block.
    ''' </summary>
    Private Sub cboBlock_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboBlock.Validating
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

    Private Sub grdData_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdData.CellContentClick

    End Sub
End Class
