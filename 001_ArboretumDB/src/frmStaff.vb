' Staff list screen: it loads a staff view into a grid through a table adapter and binding source,
' and lets the user search, reset, add, edit or delete records through dlgStaff, export the
' visible grid to .xlsx or .csv, and print it as HTML. SetStatus is the single switch for which
' buttons work, and each action moves between its three states. After a dialog returns OK, the
' handlers clear the grid, remove the filter, refill it and then reselect a row by its ID column.
' Load must set the connection string before Shown first fills the grid. Each handler passes
' errors to ProcessError instead of letting them escape.
Imports ArboretumDB.modGlobal
Imports ArboretumDB.Lists
Imports ArboretumDB.ListsTableAdapters
Imports OfficeOpenXml

Public Class frmStaff
    ''' <summary>
    ''' Records the last state given to SetStatus.
    ''' </summary>
    Dim _ListFormStatus As ListFormStatus

    'Report global variables
    Dim repTitle As String
    Dim repHeadings As System.Text.StringBuilder
    Dim repHeadingLines As Integer
    Dim repBody As System.Text.StringBuilder
    Dim SkipPrintDialog As Boolean

    ''' <summary>
    ''' Maps a state to enabled controls. Initial leaves only Reset, Find and Add usable because
    ''' there are no rows to act on. List enables everything. Locked disables everything while long
    ''' work runs.
    ''' </summary>
    Private Sub SetStatus(ByVal Status As ListFormStatus)
        Try
            _ListFormStatus = Status
            Select Case Status
                Case modGlobal.ListFormStatus.ListFormInitial
                    cmdReset.Enabled = True 'Have to be able to reset it
                    cmdFind.Enabled = True  'Can still do search
                    cmdExport.Enabled = False
                    cmdPrint.Enabled = False
                    cmdEdit.Enabled = False
                    cmdAdd.Enabled = True  'Still able to add new items
                    cmdDelete.Enabled = False
                    grdData.Enabled = False
                Case modGlobal.ListFormStatus.ListFormList
                    cmdReset.Enabled = True 'Have to be able to reset
                    cmdFind.Enabled = True
                    cmdExport.Enabled = True
                    cmdPrint.Enabled = True
                    cmdEdit.Enabled = True
                    cmdAdd.Enabled = True
                    cmdDelete.Enabled = True
                    grdData.Enabled = True
                Case modGlobal.ListFormStatus.ListFormLocked
                    cmdReset.Enabled = False
                    cmdFind.Enabled = False
                    cmdExport.Enabled = False
                    cmdPrint.Enabled = False
                    cmdEdit.Enabled = False
                    cmdAdd.Enabled = False
                    cmdDelete.Enabled = False
                    grdData.Enabled = False
            End Select
            ' This runs after the Select, so on a read-only database it disables the whole update
            ' frame whatever state was chosen.
            If gblnDBReadOnly = True Then fraUpdate.Enabled = False
        Catch ex As Exception
            ProcessError(ex, Me.Name, "SetStatus")
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the whole staff view into the dataset and reports the count. Callers must clear the
    ''' binding source filter first, because RowCount only counts rows the filter lets through.
    ''' </summary>
    Private Sub PopulateGrid()
        Try
            lblRecords.Text = "Searching..."
            lblRecords.Refresh()
            ' Pumps pending messages so "Searching..." is painted before Fill blocks the UI
            ' thread.
            My.Application.DoEvents()

            V_List_StaffTableAdapter.Fill(Lists.v_List_Staff)
            grdData.Refresh()
            ' Sorts on column 1 and sets the header arrow to match the ascending order.
            grdData.Sort(grdData.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
            grdData.Columns(1).HeaderCell.SortGlyphDirection = SortOrder.Ascending
            ' For example, 1 row gives "1 Staff Found", and 0 or 12 rows give "0 Staff Found" or
            ' "12 Staff Found".
            Dim intRecords As Integer = grdData.RowCount
            Dim strTmp As String = ""
            If intRecords = 1 Then
                strTmp = "1 Staff Found"
            Else
                strTmp = intRecords.ToString & " Staff Found"
            End If
            lblRecords.Text = strTmp
            lblRecords.Refresh()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "PopulateGrid")
        End Try
    End Sub

    Private Sub ClearGrid()
        Try
            ' Empties the view with a filter that shows only rows whose st_ID is 0, rather than
            ' removing rows from the dataset. Any code that reloads afterwards must reset Filter
            ' to "" or the new rows stay hidden.
            VListStaffBindingSource.Filter = "st_ID=0"
            grdData.Refresh()
            lblRecords.Text = ""
            lblRecords.Refresh()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "ClearGrid")
        End Try
    End Sub

    ''' <summary>
    ''' Points the table adapter at gstrConnectionString before any Fill runs; the first Fill
    ''' happens in frmStaff_Shown, after this.
    ''' </summary>
    Private Sub frmStaff_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.Icon = My.Resources.arboicon
            pnlSidebar.BackgroundImage = My.Resources.Sidebar
            ' A RegisteredLevel of 0 reveals the unregistered notice.
            If gobjSettings.RegisteredLevel = 0 Then lblUnregistered.Visible = True
            lblRecords.Text = ""
            V_List_StaffTableAdapter.Connection.ConnectionString = gstrConnectionString

        Catch ex As Exception
            ProcessError(ex, Me.Name, "frmStaff_Load")
        End Try
    End Sub

    Private Sub cmdFind_Click(sender As Object, e As EventArgs) Handles cmdFind.Click
        Try
            ' Locks every button while the reload runs so no second action can start halfway
            ' through.
            SetStatus(ListFormStatus.ListFormLocked)
            ClearGrid()
            VListStaffBindingSource.Filter = ""
            grdData.Refresh()
            PopulateGrid()

            grdData.Enabled = True
            fraSelect.Enabled = True
            fraView.Enabled = True
            fraUpdate.Enabled = True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdFind_Click")
        Finally
            ' This runs even when the reload failed. An empty grid returns to Initial so Edit,
            ' Delete, Export and Print stay off with no row to act on.
            If grdData.RowCount > 0 Then
                SetStatus(ListFormStatus.ListFormList)
                grdData.Focus()
                grdData.Columns(1).HeaderCell.SortGlyphDirection = SortOrder.Ascending
                grdData.Refresh()
            Else
                SetStatus(ListFormStatus.ListFormInitial)
                Me.cmdFind.Focus()
            End If
        End Try
    End Sub

    Private Sub cmdReset_Click(sender As Object, e As EventArgs) Handles cmdReset.Click
        Try
            ClearGrid()
            SetStatus(ListFormStatus.ListFormInitial)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdReset_Click")
        End Try
    End Sub

    Private Sub grdData_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grdData.CellMouseDoubleClick
        Try
            ' A RowIndex of -1 means the header was double-clicked, so nothing opens. The ID is
            ' read from the first selected row.
            If e.RowIndex > -1 Then
                EditRecord(CInt(grdData.SelectedRows(0).Cells("ID").Value))
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_CellMouseDoubleClick")
        End Try
    End Sub

    Private Sub grdData_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grdData.ColumnHeaderMouseClick
        Try
            Dim strColName As String = grdData.Columns(e.ColumnIndex).HeaderText

        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_ColumnHeaderMouseClick")
        End Try

    End Sub

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            ' With no selected row, SelectedRows(0) throws and the error goes to ProcessError.
            EditRecord(CInt(grdData.SelectedRows(0).Cells("ID").Value))
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdEdit_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the staff dialog in edit mode and reloads only when it returns OK. The search below
    ''' runs either way, putting the current cell back on the row with the same ID; if that ID is no
    ''' longer listed, the selection is left as the reload set it.
    ''' </summary>
    Private Sub EditRecord(ByVal ID As Integer)
        Try
            Dim dlgStaff As New dlgStaff
            Dim intPosition As Integer

            If dlgStaff.ShowMe(DialogFormStatus.DialogFormEdit, ID) = Windows.Forms.DialogResult.OK Then
                ClearGrid()
                VListStaffBindingSource.Filter = ""
                grdData.Refresh()
                PopulateGrid()
            End If
            grdData.Focus()
            For intPosition = 0 To grdData.Rows.Count - 1
                If CInt(grdData.Rows(intPosition).Cells("ID").Value) = ID Then
                    grdData.CurrentCell = grdData.Rows(intPosition).Cells(1)
                    Exit For
                End If
            Next

        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
        End Try
    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Try
            ' Captured before the reload so the cursor can return to the same position. For
            ' example, with 5 rows, deleting index 2 selects the row that moved into index 2,
            ' while deleting index 4 leaves 4 rows, so 4 >= 4 selects index 3.
            Dim intRowIndex As Integer = grdData.CurrentCell.RowIndex
            Dim dlgStaff As New dlgStaff

            If dlgStaff.ShowMe(DialogFormStatus.DialogFormDelete, CInt(grdData.CurrentRow.Cells("ID").Value)) = Windows.Forms.DialogResult.OK Then
                ClearGrid()
                VListStaffBindingSource.Filter = ""
                grdData.Refresh()
                PopulateGrid()

                ' Skipped when the last record was deleted, because there is no row left to
                ' select.
                If grdData.Rows.Count > 0 Then
                    If intRowIndex < grdData.Rows.Count Then
                        grdData.CurrentCell = grdData.Rows(intRowIndex).Cells(1)
                    ElseIf intRowIndex >= grdData.Rows.Count Then
                        grdData.CurrentCell = grdData.Rows(grdData.Rows.Count - 1).Cells(1)
                    End If
                End If
            Else
                grdData.Focus()
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdDelete_Click")
        End Try
    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        Try
            Dim intPosition As Integer
            ' An ID of 0 is passed in add mode. The row to select afterwards is matched against
            ' gintNewID, not this value.
            Dim ID As Integer = 0
            Dim dlgStaff As New dlgStaff

            If dlgStaff.ShowMe(DialogFormStatus.DialogFormAdd, ID) = Windows.Forms.DialogResult.OK Then
                ClearGrid()
                VListStaffBindingSource.Filter = ""
                grdData.Refresh()
                PopulateGrid()
                SetStatus(ListFormStatus.ListFormList)
            Else
                ' On Cancel the state follows whether any rows are listed, so an empty list stays
                ' in Initial.
                SetStatus(If(grdData.RowCount > 0, ListFormStatus.ListFormList, ListFormStatus.ListFormInitial))
            End If

            grdData.Focus()
            'Find the new record
            For intPosition = 0 To grdData.Rows.Count - 1
                ' If the dialog was cancelled, gintNewID keeps its earlier value, so this may
                ' reselect a record added before.
                If CInt(grdData.Rows(intPosition).Cells("ID").Value) = gintNewID Then
                    grdData.CurrentCell = grdData.Rows(intPosition).Cells(1)
                    Exit For
                End If
            Next

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdAdd_Click")
        End Try
    End Sub

    Private Sub grdData_KeyPress(sender As Object, e As KeyPressEventArgs) Handles grdData.KeyPress
        Try
            ' Space opens the selected row for editing, the keyboard version of a double-click.
            If CStr(e.KeyChar) = " " AndAlso grdData.SelectedRows.Count > 0 Then
                EditRecord(CInt(grdData.SelectedRows(0).Cells("ID").Value))
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_KeyPress")
        End Try
    End Sub

    Private Sub cmdExport_Click(sender As Object, e As EventArgs) Handles cmdExport.Click
        Try
            Dim intPosition As Integer
            Dim intColumn As Integer
            Dim strFilename As String = ""

            ' Uses the main window's shared SaveFileDialog, which is reset here each time.
            With mdiMain.SaveFileDialog
                .Filter = "Microsoft Office Excel Workbook (*.xlsx)|*.xlsx|CSV (Comma delimited) (*.csv)|*.csv"
                .Title = "Export File to"
                .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                .FileName = "Staff"
                ' Exit Sub inside Try still runs the Finally block, so a cancelled dialog also
                ' returns the form to List and clears the wait cursor.
                If .ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
            End With
            Me.UseWaitCursor = True
            strFilename = mdiMain.SaveFileDialog.FileName
            ' Any existing file is deleted first, so the export always starts from an empty file.
            If My.Computer.FileSystem.FileExists(strFilename) Then My.Computer.FileSystem.DeleteFile(strFilename)
            SetStatus(ListFormStatus.ListFormLocked)

            Dim strData As New System.Text.StringBuilder
            'Only export the visible columns
            For intColumn = 0 To grdData.ColumnCount - 1
                If grdData.Columns(intColumn).Visible = True Then
                    strData.Append(Chr(34) & grdData.Columns(intColumn).HeaderText & Chr(34) & ",")
                End If
            Next
            strData.Append(vbNewLine)
            For intPosition = 0 To grdData.Rows.Count - 1
                For intColumn = 0 To grdData.ColumnCount - 1
                    If grdData.Columns(intColumn).Visible = True Then
                        ' Each value is wrapped in double quotes and its inner quotes are doubled,
                        ' so He said "hi" becomes "He said ""hi""".
                        strData.Append(Chr(34) & grdData.Rows(intPosition).Cells(intColumn).Value.ToString.Replace(Chr(34), Chr(34) & Chr(34)) & Chr(34) & ",")
                    End If
                Next
                strData.Append(vbNewLine)
            Next

            ' For .xlsx, the same CSV text is parsed by EPPlus into a sheet named after
            ' RegisteredUserFilename. Any other extension gets the CSV text written as it is.
            If strFilename.EndsWith("xlsx", StringComparison.OrdinalIgnoreCase) Then
                Dim xlFile As New IO.FileInfo(strFilename)
                If xlFile.Exists Then
                    xlFile.Delete()
                End If
                Using pkg As New OfficeOpenXml.ExcelPackage(xlFile)
                Dim ws As ExcelWorksheet = pkg.Workbook.Worksheets.Add(gobjSettings.RegisteredUserFilename)
                Dim textFormat As New ExcelTextFormat()
                textFormat.Delimiter = ","c
                textFormat.TextQualifier = Chr(34)
                textFormat.EOL = vbNewLine          'Have to set this as we've used vbnewline in the string builder. Otherwise the text gets all bunched up
                ' The delimiter and text qualifier match how the text was built above, so quoted
                ' commas stay inside a single cell.
                ws.Cells("A1").LoadFromText(strData.ToString, textFormat)

                ' Sizes each column to its longest content, with 0 as the minimum width.
                ws.Cells.AutoFitColumns(0)
                pkg.Workbook.Properties.Title = "Staff"
                pkg.Workbook.Properties.Author = "ArboretumDB"
                pkg.Workbook.Properties.Comments = ""
                pkg.Workbook.Properties.Company = gobjSettings.RegisteredUserFilename
                pkg.Save()
                End Using

            Else
                Using ioStream As New IO.FileStream(strFilename, IO.FileMode.Create, IO.FileAccess.Write)
                ' Encoding.GetEncoding(0) picks the system's default code page rather than UTF-8.
                Using FileUTFWriter As New IO.StreamWriter(ioStream, System.Text.Encoding.GetEncoding(0))
                FileUTFWriter.Write(strData.ToString)
                FileUTFWriter.Close()
                End Using
                End Using
            End If
            MessageBox.Show("Export Complete", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdExport_Click")
        Finally
            ' Returns to List after success or failure, since the export was started from a listed
            ' grid.
            SetStatus(ListFormStatus.ListFormList)
            Me.UseWaitCursor = False
        End Try
    End Sub

    ''' <summary>
    ''' Builds an HTML table of grid columns 1 and 2 under the headings Name and Description, then
    ''' opens it with the default handler for .html files. html_top supplies the page head, and this
    ''' code closes the body and html tags itself.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        Try
            Dim intPosition As Integer = 0
            Dim strReport As New System.Text.StringBuilder
            Dim strFilename As String = ""
            With strReport
                .Append(gobjSettings.html_top("Staff"))
                .AppendLine("       <table>")
                .AppendLine("           <thead>")
                .AppendLine("               <tr>")
                .AppendLine("                   <th><b>Name</b></th>")
                .AppendLine("                   <th><b>Description</b></th>")
                .AppendLine("               </tr>")
                .AppendLine("           </thead>")
                For intPosition = 0 To grdData.Rows.Count - 1
                    .AppendLine("           <tr>")
                    ' The trailing &nbsp; keeps an empty cell from collapsing in the report.
                    .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(intPosition).Cells(1).Value.ToString) & "&nbsp;</td>")
                    .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(intPosition).Cells(2).Value.ToString) & "&nbsp;</td>")
                    .AppendLine("           </tr>")
                Next
                .AppendLine("       </table>")
                .AppendLine("       <p>Printed: " & Now.ToShortDateString & "</p>")
                .AppendLine("   </body>")
                .AppendLine("</html>")
            End With
            ' A fixed file in My Documents is overwritten on each print (append is False), so only
            ' the latest report is kept there.
            strFilename = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\ArboretumDB.html"
            My.Computer.FileSystem.WriteAllText(strFilename, strReport.ToString, False)
            Process.Start(strFilename)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdPrint_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the grid on first display and sets the state with the same row-count test that cmdFind
    ''' uses in its Finally block. PopulateGrid catches its own errors, so an empty or failed load
    ''' ends in Initial.
    ''' </summary>
    Private Sub frmStaff_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        PopulateGrid()
        If grdData.RowCount > 0 Then
            SetStatus(ListFormStatus.ListFormList)
            grdData.Focus()
            grdData.Columns(1).HeaderCell.SortGlyphDirection = SortOrder.Ascending
            grdData.Refresh()
        Else
            SetStatus(ListFormStatus.ListFormInitial)
            Me.cmdFind.Focus()
        End If
    End Sub

End Class
