' Lists genera in a grid, optionally filtered by family, and lets the user add, edit or delete a
' genus through the dlgGenera dialog, export the visible rows to xlsx or CSV, or print them as an
' HTML page. The table adapter fills the shared Lists dataset, and the grid shows it through
' VListGeneraBindingSource, whose Filter carries the family selection held in _Filter. After any
' dialog returns OK, the handlers reapply _Filter, refill through PopulateGrid and then search the
' grid to make the affected row current. SetStatus is called around each operation to enable or
' lock the buttons and grid, and it also disables the update frame when the database is read-only.
Option Explicit On

Imports System.ComponentModel
Imports OfficeOpenXml
Imports System.IO
Imports System.Text

Public Class frmGenera

#Region "Private Variables"
    ''' <summary>
    ''' Filter from the last Find, either empty or ge_FamilyID=&lt;id&gt;. It is reapplied after
    ''' each add, edit and delete so that the refreshed grid keeps the same family selection. Reset
    ''' clears it.
    ''' </summary>
    Private _Filter As String = ""
    Private _ListFormStatus As modGlobal.ListFormStatus

    Private repTitle As String
    Private repHeadings As System.Text.StringBuilder
    Private repHeadingLines As Integer
    Private repBody As System.Text.StringBuilder
    Private SkipPrintDialog As Boolean
#End Region

    Private Sub SetStatus(ByVal Status As modGlobal.ListFormStatus)
        '------------------------------------------------------------------------------------------
        'Purpose: Determine which form, report or toolbar available options are available.
        '
        'Inputs : Status - The current status of the form.
        'Outputs: None
        '------------------------------------------------------------------------------------------
        Try

            _ListFormStatus = Status

            ' Initial allows a new search or an add but disables the grid and the row-level
            ' buttons, because there may be no row to act on. List enables everything. Locked
            ' disables everything while a search or export runs. Any other status changes no
            ' control.
            Select Case Status

                Case modGlobal.ListFormStatus.ListFormInitial
                    cmdReset.Enabled = True
                    cmdFind.Enabled = True
                    cmdExport.Enabled = False
                    cmdEdit.Enabled = False
                    cmdAdd.Enabled = True
                    cmdDelete.Enabled = False
                    grdData.Enabled = False
                Case modGlobal.ListFormStatus.ListFormList
                    cmdReset.Enabled = True
                    cmdFind.Enabled = True
                    cmdExport.Enabled = True
                    cmdEdit.Enabled = True
                    cmdAdd.Enabled = True
                    cmdDelete.Enabled = True
                    grdData.Enabled = True
                Case modGlobal.ListFormStatus.ListFormLocked
                    cmdReset.Enabled = False
                    cmdFind.Enabled = False
                    cmdExport.Enabled = False
                    cmdEdit.Enabled = False
                    cmdAdd.Enabled = False
                    cmdDelete.Enabled = False
                    grdData.Enabled = False
                Case Else
            End Select

            ' This check comes after the Select so that a read-only database disables the whole
            ' update frame, whatever status was applied above.
            If gblnDBReadOnly Then
                fraUpdate.Enabled = False
            End If

        Catch ex As Exception
            Call modGlobal.ProcessError(ex, Me.Name, "SetStatus")
        End Try
    End Sub

    ''' <summary>
    ''' Refills the genera table from the database and sorts the grid by Genus. The binding source
    ''' filter is left as it is, so the row count shown in lblRecords covers only the rows that pass
    ''' the current filter.
    ''' </summary>
    Private Sub PopulateGrid()
        Dim lngRows As Integer
        Dim strRecords As String
        Try

            ' The label refresh and DoEvents let "Searching..." paint before the Fill call blocks
            ' the UI thread.
            lblRecords.Text = "Searching..."
            lblRecords.Refresh()
            My.Application.DoEvents()

            V_List_GeneraTableAdapter.Fill(Me.Lists.v_List_Genera)

            grdData.Refresh()

            ' Sort order
            grdData.Sort(grdData.Columns("Genus"), ListSortDirection.Ascending)
            grdData.Columns("Genus").HeaderCell.SortGlyphDirection = SortOrder.Ascending

            lngRows = grdData.RowCount

            strRecords = ""

            'Get the stats.
            If lngRows = 1 Then
                ' For example, 1 row gives "1 Genus Found", 0 rows give "0 Genera Found" and 12
                ' rows give "12 Genera Found".
                strRecords = "1 Genus Found"
            Else
                strRecords = lngRows.ToString & " Genera Found"
            End If

            lblRecords.Text = strRecords
            lblRecords.Refresh()

        Catch ex As Exception
            Call modGlobal.ProcessError(ex, Me.Name, "PopulateGrid")
        End Try
    End Sub

    ''' <summary>
    ''' Empties the view through the binding source filter rather than removing rows from the
    ''' dataset. A later filter assignment therefore brings rows back without a refill.
    ''' </summary>
    Private Sub ClearGrid()
        Try

            ' Clear the screen.
            VListGeneraBindingSource.Filter = "ge_ID=0"

            grdData.Refresh()

            lblRecords.Text = ""
            lblRecords.Refresh()

        Catch ex As Exception
            Call modGlobal.ProcessError(ex, Me.Name, "ClearGrid")
        End Try
    End Sub

    Private Sub frmGenera_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Me.Icon = My.Resources.arboicon
            pnlSidebar.BackgroundImage = My.Resources.Sidebar

            If gobjSettings.RegisteredLevel = 0 Then
                lblUnregistered.Text = gstrUnregisteredLabel
                lblUnregistered.Visible = True
            End If

            lblRecords.Text = ""
            ' Both adapters must point at the global connection string before their Fill calls
            ' below.
            V_List_GeneraTableAdapter.Connection.ConnectionString = gstrConnectionString
            V_Combo_FamilyTableAdapter.Connection.ConnectionString = gstrConnectionString

            V_Combo_FamilyTableAdapter.Fill(Combos.v_Combo_Family)
            ' The genera are filled here and again by PopulateGrid, which also sorts and counts
            ' them.
            V_List_GeneraTableAdapter.Fill(Lists.v_List_Genera)

            ' Leaves no family preselected after the bound list loads, so the first Find is
            ' unfiltered.
            ' (ClearComboBox: under Mono the first family's name stays in the box after the fill)
            ClearComboBox(cboFamily)
            PopulateGrid()

            SetStatus(modGlobal.ListFormStatus.ListFormList)

        Catch ex As Exception
            Call modGlobal.ProcessError(ex, Me.Name, "frmGenera_Load")
        End Try
    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Try

            ' Locks the form while searching. The Finally block then sets List when rows were
            ' found and Initial otherwise, and this happens even if the search threw.
            SetStatus(modGlobal.ListFormStatus.ListFormLocked)
            ClearGrid()

            ' Text rather than SelectedValue decides whether to filter. The Validating handler
            ' blanks Text whenever it matches no family, so non-empty Text has a matching selected
            ' item. For example, a family with ID 7 gives the filter "ge_FamilyID=7".
            If cboFamily.Text.Length > 0 Then
                _Filter = "ge_FamilyID=" & cboFamily.SelectedValue.ToString
            Else
                _Filter = ""
            End If

            VListGeneraBindingSource.Filter = _Filter

            grdData.Refresh()
            PopulateGrid()

            ' These re-enable the frames after the lock. For a read-only database, the SetStatus
            ' call in Finally disables fraUpdate again.
            grdData.Enabled = True
            fraSelect.Enabled = True
            fraView.Enabled = True
            fraUpdate.Enabled = True

        Catch ex As Exception
            Call modGlobal.ProcessError(ex, Me.Name, "cmdFind_Click")

        Finally
            If grdData.RowCount > 0 Then
                SetStatus(modGlobal.ListFormStatus.ListFormList)
                grdData.Focus()
                ' Marks column 1, which the printout treats as Genus, as ascending to match the
                ' sort applied in PopulateGrid.
                grdData.Columns(1).HeaderCell.SortGlyphDirection = SortOrder.Ascending
                grdData.Refresh()
            Else
                SetStatus(modGlobal.ListFormStatus.ListFormInitial)
                cmdFind.Focus()
            End If
        End Try
    End Sub

    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        Try

            ' Clearing _Filter means a later add refresh shows all genera rather than the previous
            ' family's.
            _Filter = ""
            ClearGrid()
            ClearComboBox(cboFamily)
            SetStatus(modGlobal.ListFormStatus.ListFormInitial)

        Catch ex As Exception
            Call modGlobal.ProcessError(ex, Me.Name, "cmdReset_Click")
        End Try
    End Sub

    Private Sub grdData_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdData.CellMouseDoubleClick
        Try

            ' RowIndex -1 is the header row, so header double-clicks are ignored. The ID is taken
            ' from the selected row, not from e.RowIndex.
            If e.RowIndex > -1 And Not gblnDBReadOnly Then
                ' A valid row has been double-clicked. Show the edit form.
                Call EditRecord(grdData.SelectedRows(0).Cells("ID").Value)
            End If

        Catch ex As Exception
            Call modGlobal.ProcessError(ex, Me.Name, "grdData_CellMouseDoubleClick")
        End Try
    End Sub

    Private Sub grdData_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdData.ColumnHeaderMouseClick
        Try

            Dim strDirection As String

            ' Ascending or descending, for custom sorting.
            strDirection = grdData.Columns(e.ColumnIndex).HeaderText

        Catch ex As Exception
            Call modGlobal.ProcessError(ex, Me.Name, "grdData_ColumnHeaderMouseClick")
        End Try
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Try

            Call EditRecord(grdData.SelectedRows(0).Cells("ID").Value)

        Catch ex As Exception
            Call modGlobal.ProcessError(ex, Me.Name, "cmdEdit_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Opens dlgGenera in edit mode for ID. Only an OK result triggers a refresh, using the same
    ''' _Filter so the grid keeps its family selection. In either case the grid regains focus, and
    ''' the row with ID becomes current if it is still listed.
    ''' </summary>
    Private Sub EditRecord(ByVal ID As Integer)
        Try

            Dim dlgBox As New dlgGenera

            If dlgBox.ShowMe(DialogFormStatus.DialogFormEdit, ID) = Windows.Forms.DialogResult.OK Then
                ClearGrid()
                VListGeneraBindingSource.Filter = _Filter
                grdData.Refresh()
                PopulateGrid()
            End If

            ' Need to re-focus the grid as the dialog form was on "top".
            grdData.Focus()

            ' Need to re-locate the record in the grid.
            Dim i As Integer

            ' The row is found by a linear ID search because the refill and sort may have moved
            ' it. Assigning a cell in that row makes it the current row.
            For i = 0 To grdData.Rows.Count - 1
                If CInt(grdData.Rows(i).Cells("ID").Value) = ID Then
                    grdData.CurrentCell = grdData.Rows(i).Cells(1)
                    Exit For
                End If
            Next

        Catch ex As Exception
            Call modGlobal.ProcessError(ex, Me.Name, "EditRecord")
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try

            Dim i As Integer

            ' The row index is captured before the dialog opens because the refill below rebuilds
            ' the rows. It is then used to pick the row to select after the delete.
            i = grdData.CurrentCell.RowIndex

            Dim dlgBox As New dlgGenera

            ' ShowMe receives the ID of the current row. On any result other than OK, the grid is
            ' only refocused.
            If dlgBox.ShowMe(DialogFormStatus.DialogFormDelete, grdData.CurrentRow.Cells("ID").Value) = Windows.Forms.DialogResult.OK Then
                ClearGrid()
                VListGeneraBindingSource.Filter = _Filter
                grdData.Refresh()
                PopulateGrid()

                If grdData.Rows.Count > 0 Then
                    ' i is the row index from before the delete. If i is at or below the new last
                    ' index, the row that moved up into that position is selected. If i is past the
                    ' end, the new last row is selected. For example, with 5 rows, deleting index 4
                    ' leaves 4 rows and selects row 3.
                    If i <= grdData.Rows.Count - 1 Then
                        grdData.CurrentCell = grdData.Rows(i).Cells(1)
                    ElseIf i >= grdData.Rows.Count Then
                        grdData.CurrentCell = grdData.Rows(grdData.Rows.Count - 1).Cells(1)
                    End If
                End If
            Else
                grdData.Focus()
            End If

        Catch ex As Exception
            Call modGlobal.ProcessError(ex, Me.Name, "cmdDelete_Click")
        End Try
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Try

            ' A new record is opened with ID 0. The added record's ID is afterwards read from
            ' gintNewID, which the loop below compares against each row's ID.
            Dim ID As Integer = 0

            Dim dlgBox As New dlgGenera

            If dlgBox.ShowMe(DialogFormStatus.DialogFormAdd, ID) = Windows.Forms.DialogResult.OK Then
                ClearGrid()
                VListGeneraBindingSource.Filter = _Filter
                grdData.Refresh()
                PopulateGrid()
                ' Both branches choose the status from the row count: List when rows exist,
                ' otherwise Initial. Edit and Delete are therefore enabled only when there is a
                ' row to act on.
                SetStatus(If(grdData.RowCount > 0, modGlobal.ListFormStatus.ListFormList, modGlobal.ListFormStatus.ListFormInitial))
            Else
                SetStatus(If(grdData.RowCount > 0, modGlobal.ListFormStatus.ListFormList, modGlobal.ListFormStatus.ListFormInitial))
            End If

            ' Need to re-focus the grid as the dialog form was on "top".
            grdData.Focus()

            ' Need to re-locate the record in the grid.
            Dim i As Integer

            ' The search for gintNewID runs after OK and after cancel alike, so on cancel it looks
            ' for whatever value gintNewID already holds.
            For i = 0 To grdData.Rows.Count - 1
                If CInt(grdData.Rows(i).Cells("ID").Value) = gintNewID Then
                    grdData.CurrentCell = grdData.Rows(i).Cells(1)
                    Exit For
                End If
            Next

        Catch ex As Exception
            Call modGlobal.ProcessError(ex, Me.Name, "cmdAdd_Click")
        End Try
    End Sub

    Private Sub grdData_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grdData.KeyPress
        Try

            ' Space on a selected row opens the same edit dialog as a double-click, unless the
            ' database is read-only.
            If e.KeyChar = " " AndAlso grdData.SelectedRows.Count > 0 And Not gblnDBReadOnly Then
                Call EditRecord(grdData.SelectedRows(0).Cells("ID").Value)
            End If

        Catch ex As Exception
            Call modGlobal.ProcessError(ex, Me.Name, "grdData_KeyPress")
        End Try
    End Sub

    Private Sub cboFamily_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboFamily.KeyDown
        ' This keydown handles the special situation where the down-arrow key is pressed
        ' while an item is selected in the dropdown list. In this case,
        ' SelectedIndexChanged isn't raised, but the control loses focus
        ' which causes the ComboBox's Validating event to be raised.
        If cboFamily.DroppedDown Then
            cboFamily.DroppedDown = False
        End If
    End Sub

    Private Sub cboFamily_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboFamily.Validating
        Try

            With cboFamily

                ' Typed text is accepted only if it exactly equals a list entry; FindStringExact
                ' ignores case. Anything else clears both Text and the selection, so cmdFind sees
                ' empty Text and searches without a filter.
                Dim intIndex As Integer = .FindStringExact(.Text)
                If intIndex = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                Else
                    ' Setting SelectedIndex makes SelectedValue the family ID that cmdFind puts
                    ' into the filter, and replaces the typed text with the entry's own casing.
                    .SelectedIndex = intIndex
                End If

            End With

        Catch ex As Exception
            Call modGlobal.ProcessError(ex, Me.Name, "cboFamily_Validating")
        End Try
    End Sub

    Private Sub cmdExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        Try

            Dim lngRow As Integer
            Dim lngCol As Integer
            Dim strFile As String = ""

            ' Get the document name and location from the user.
            mdiMain.SaveFileDialog.Filter = "Microsoft Office Excel Workbook (*.xlsx)|*.xlsx|CSV (Comma delimited) (*.csv)|*.csv"
            mdiMain.SaveFileDialog.Title = "Export File to"
            mdiMain.SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            mdiMain.SaveFileDialog.FileName = "Genera"

            ' Finally still runs on this Exit Sub, so cancelling the dialog also sets the List
            ' status and resets the cursor.
            If mdiMain.SaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub

            Me.UseWaitCursor = True

            strFile = mdiMain.SaveFileDialog.FileName

            ' Any existing file is removed before writing, so both output branches start with no
            ' file at that path.
            If My.Computer.FileSystem.FileExists(strFile) Then
                My.Computer.FileSystem.DeleteFile(strFile)
            End If

            SetStatus(modGlobal.ListFormStatus.ListFormLocked)

            ' Both formats are built from the same comma-delimited text. It has a header line of
            ' the visible column titles, followed by one line per grid row, each ending in
            ' vbNewLine.
            Dim sb As New System.Text.StringBuilder

            With grdData

                ' Add the headers.
                For lngCol = 0 To .ColumnCount - 1
                    If .Columns(lngCol).Visible Then
                        sb.Append("""" & .Columns(lngCol).HeaderText & """,")
                    End If
                Next

                sb.Append(vbNewLine)

                ' Add the rows.
                For lngRow = 0 To .Rows.Count - 1
                    For lngCol = 0 To .ColumnCount - 1

                        If .Columns(lngCol).Visible Then
                            ' Each visible cell is quoted, with inner quotes doubled and a comma
                            ' appended. For example, the value Acer "x" becomes "Acer ""x""",
                            sb.Append("""" & .Rows(lngRow).Cells(lngCol).Value.ToString().Replace("""", """""") & """,")
                        End If

                    Next

                    sb.Append(vbNewLine)
                Next
            End With

            ' Anything not ending in xlsx is written as CSV.
            If strFile.EndsWith("xlsx", StringComparison.OrdinalIgnoreCase) Then


                ' The workbook is filled by parsing the text back with a comma delimiter and a
                ' double-quote qualifier. Quoted commas and doubled quotes therefore end up inside
                ' single cells.
                Dim fi As New FileInfo(strFile)
                If fi.Exists Then fi.Delete()

                Using ep As New ExcelPackage(fi)
                ' The sheet is named after the registered user filename setting, which is also
                ' written below as the workbook's Company property.
                Dim ws As ExcelWorksheet = ep.Workbook.Worksheets.Add(gobjSettings.RegisteredUserFilename)

                Dim ef As New ExcelTextFormat
                ef.Delimiter = ","c
                ef.TextQualifier = ControlChars.Quote
                ' vbCrLf here matches the vbNewLine used above to end each line, so LoadFromText
                ' splits the text into rows correctly.
                ef.EOL = vbCrLf


                ws.Cells("A1").LoadFromText(sb.ToString, ef)
                ' Sizes every used column to its content, with 0 as the minimum width.
                ws.Cells.AutoFitColumns(0)


                ep.Workbook.Properties.Title = "Genera"
                ep.Workbook.Properties.Author = "ArboretumDB"
                ep.Workbook.Properties.Comments = ""
                ep.Workbook.Properties.Company = gobjSettings.RegisteredUserFilename
                ep.Save()
                End Using

            Else

                Dim objStream As New FileStream(strFile, FileMode.Create, FileAccess.Write)
                ' Encoding.GetEncoding(0) writes the CSV in the platform's default encoding.
                Dim objWriter As New StreamWriter(objStream, System.Text.Encoding.GetEncoding(0))

                objWriter.Write(sb.ToString)
                objWriter.Close()

            End If

            MessageBox.Show("Export Complete", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        Catch ex As Exception
            Call modGlobal.ProcessError(ex, Me.Name, "cmdExport_Click")
        Finally
            ' Runs after success, failure or cancel, so the form never stays locked from the
            ' SetStatus call above.
            Call SetStatus(modGlobal.ListFormStatus.ListFormList)
            Me.UseWaitCursor = False
            My.Application.DoEvents()
        End Try
    End Sub

    ''' <summary>
    ''' Builds an HTML page listing genus and family from grid columns 1 and 2. It writes the page
    ''' to ArboretumDB.html in My Documents, replacing any earlier copy, and opens it with
    ''' Process.Start, so printing is left to the program that opens the page.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Try

            'Print the report.

            Dim rowcount As Integer = 0
            Dim strHTML As New System.Text.StringBuilder

            With strHTML
                ' Beginning of the html document.
                .Append(gobjSettings.html_top("Genera"))
                .AppendLine("       <table>")
                ' The headers.
                .AppendLine("           <thead>")
                .AppendLine("               <tr>")
                .AppendLine("                   <th><b>Genus</b></th>")
                .AppendLine("                   <th><b>Family</b></th>")
                .AppendLine("               </tr>")
                .AppendLine("           </thead>")

                ' The data.
                For rowcount = 0 To grdData.Rows.Count - 1
                    .AppendLine("           <tr>")
                    ' Values are HTML-encoded so that names containing < or & display literally.
                    ' The trailing &nbsp; keeps empty cells from collapsing in the table.
                    .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(rowcount).Cells(1).Value.ToString) & "&nbsp;</td>")
                    .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(rowcount).Cells(2).Value.ToString) & "&nbsp;</td>")
                    .AppendLine("           </tr>")
                Next
                ' The last line of the table.
                .AppendLine("       </table>")

                ' Adding the end of the html file.
                .AppendLine("       <p>Printed: " & Now.ToShortDateString & "</p>")
                .AppendLine("   </body>")
                .AppendLine("</html>")
            End With

            Dim strFile As String = ""

            'Write the page and open it.
            With My.Computer.FileSystem
                strFile = .SpecialDirectories.MyDocuments & "\ArboretumDB.html"
                ' False overwrites the file rather than appending, so each print shows only the
                ' current grid.
                .WriteAllText(strFile, strHTML.ToString, False)
            End With
            Call Process.Start(strFile)

        Catch ex As Exception
            Call modGlobal.ProcessError(ex, Me.Name, "cmdPrint_Click")
        End Try
    End Sub

End Class
