' Shows the required-work list in a grid and lets the user refill, clear, add, edit, delete,
' export and print its records. Every refill follows the same order: ClearGrid hides the rows, the
' binding-source filter is reset to empty, and PopulateGrid refills the data table through the
' table adapter, sorts it and updates the count label. SetStatus then enables the buttons to match
' what is shown. Add, edit and delete go through dlgRequiredWork.ShowMe, and the list is reloaded
' only when that call returns OK. Export and print both read the rows already loaded in the grid
' rather than querying the database again.
Imports System.Text

Public Class frmRequiredWork

    Dim repTitle As String
    Dim repHeadings As StringBuilder
    Dim repHeadingLines As Integer
    Dim repBody As StringBuilder
    Dim SkipPrintDialog As Boolean

    ''' <summary>
    ''' Holds the last status passed to SetStatus.
    ''' </summary>
    Private _ListFormStatus As ListFormStatus

    ''' <summary>
    ''' Enables or disables the buttons and the grid for one of three states, and every handler
    ''' calls it after changing what the grid holds.
    ''' </summary>
    Private Sub SetStatus(ByVal Status As ListFormStatus)

        Try
            'set the property
            _ListFormStatus = Status

            'set the buttons according to status
            Select Case Status
                ' The initial state shows no rows, so only reset, find and add are enabled, and
                ' the grid itself is disabled.
                Case ListFormStatus.ListFormInitial
                    cmdReset.Enabled = True
                    cmdFind.Enabled = True
                    cmdExport.Enabled = False
                    cmdEdit.Enabled = False
                    cmdAdd.Enabled = True
                    cmdDelete.Enabled = False
                    grdData.Enabled = False
                Case ListFormStatus.ListFormList
                    cmdReset.Enabled = True
                    cmdFind.Enabled = True
                    cmdExport.Enabled = True
                    cmdEdit.Enabled = True
                    cmdAdd.Enabled = True
                    cmdDelete.Enabled = True
                    grdData.Enabled = True
                ' The locked state disables every button and the grid while a refill or an export
                ' is running.
                Case ListFormStatus.ListFormLocked
                    cmdReset.Enabled = False
                    cmdFind.Enabled = False
                    cmdExport.Enabled = False
                    cmdEdit.Enabled = False
                    cmdAdd.Enabled = False
                    cmdDelete.Enabled = False
                    grdData.Enabled = False
            End Select
            'check if this is a read only db
            If gblnDBReadOnly Then
                ' This runs after the Select Case, so a read-only database disables the update
                ' frame whatever status was chosen.
                fraUpdate.Enabled = False
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "SetStatus")
        End Try
    End Sub

    ''' <summary>
    ''' Refills the data table that the grid is bound to, sorts it ascending by RWCode and writes
    ''' the row count to lblRecords.
    ''' </summary>
    Private Sub PopulateGrid()

        Dim intCount As Integer
        Dim strAns As String

        Try
            'update the records box
            lblRecords.Text = "Searching..."
            lblRecords.Refresh()
            Application.DoEvents()
            'fill the data table
            V_List_RequiredWorkTableAdapter.Fill(Lists.v_List_RequiredWork)

            'refresh the data grid
            grdData.Refresh()

            'sort the records in ascending sequence
            grdData.Sort(grdData.Columns("RWCode"), System.ComponentModel.ListSortDirection.Ascending)
            grdData.Columns("RWCode").HeaderCell.SortGlyphDirection = SortOrder.Ascending

            'reset the label
            intCount = grdData.RowCount
            strAns = ""
            ' The count is the grid's RowCount after the fill, so 1 gives "1 Record Found", 0
            ' gives "0 Records Found" and 7 gives "7 Records Found".
            If intCount = 1 Then
                strAns = "1 Record Found"
            Else
                strAns = intCount.ToString + " Records Found"
            End If
            lblRecords.Text = strAns
            lblRecords.Refresh()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "PopulateGrid")
        End Try

    End Sub


    ''' <summary>
    ''' Hides rows through the binding-source filter and leaves the data table filled, so callers
    ''' must set Filter back to "" before PopulateGrid or the refilled rows stay hidden.
    ''' </summary>
    Private Sub ClearGrid()
        'resets the grid records to empty
        Try
            'filter out all records
            VListRequiredWorkBindingSource.Filter = "rw_ID=0"
            grdData.Refresh()

            lblRecords.Text = ""
            lblRecords.Refresh()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "ClearGrid")
        End Try
    End Sub

    ''' <summary>
    ''' The connection string must be assigned to the adapter before PopulateGrid, because the fill
    ''' uses that connection.
    ''' </summary>
    Private Sub frmRequiredWork_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            Me.Icon = My.Resources.arboicon
            pnlSidebar.BackgroundImage = My.Resources.Sidebar
            ' A RegisteredLevel of 0 shows the unregistered label text on this form.
            If gobjSettings.RegisteredLevel = 0 Then
                lblUnregistered.Text = gstrUnregisteredLabel
                lblUnregistered.Visible = True
            End If
            'reset the records box
            lblRecords.Text = ""
            V_List_RequiredWorkTableAdapter.Connection.ConnectionString = gstrConnectionString
            PopulateGrid()
            'set the status
            SetStatus(ListFormStatus.ListFormList)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "frmRequiredWork_Load")
        End Try

    End Sub

    ''' <summary>
    ''' Locks the form, clears and refills the grid, and lets the Finally block choose the final
    ''' status from the row count, so the form is unlocked even when the refill fails.
    ''' </summary>
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        'repopulates the grid with the selected records

        Try
            'set the status (this disables all)
            SetStatus(ListFormStatus.ListFormLocked)

            'clear the grid records
            ClearGrid()

            'clear the filter
            VListRequiredWorkBindingSource.Filter = ""
            grdData.Refresh()

            'populate the grid
            PopulateGrid()

            'spacial formatting
            grdData.Enabled = True
            ' Locked status disables these frames, so they are enabled again here before the final
            ' status is set.
            fraSelect.Enabled = True
            fraView.Enabled = True
            fraUpdate.Enabled = True

        Catch ex As Exception
            'process the error
            ProcessError(ex, Me.Name, "cmdFind_Click")

        Finally
            'set the button status accordingly
            If grdData.RowCount > 0 Then
                ' Rows were found, so the list state enables edit, delete and export, and the
                ' glyph is set on column 1.
                SetStatus(ListFormStatus.ListFormList)
                grdData.Focus()
                grdData.Columns(1).HeaderCell.SortGlyphDirection = SortOrder.Ascending
                grdData.Refresh()
            Else
                ' With an empty grid, edit and delete would have no row to act on, so the form
                ' returns to the initial state and focus goes to Find.
                SetStatus(ListFormStatus.ListFormInitial)
                cmdFind.Focus()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Hides all rows and returns the buttons to the initial state without reloading data.
    ''' </summary>
    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click

        Try
            'clear the grid, set the status
            ClearGrid()
            SetStatus(ListFormStatus.ListFormInitial)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdReset_Click")
        End Try

    End Sub

    ''' <summary>
    ''' A RowIndex of -1 is the column header row, so that row and a read-only database are both
    ''' ignored. The ID is taken from the first selected row, not from e.RowIndex.
    ''' </summary>
    Private Sub grdData_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdData.CellMouseDoubleClick

        Try
            'if row >-1 then edit the current record
            If e.RowIndex > -1 And Not gblnDBReadOnly Then
                EditRecord(CInt(grdData.SelectedRows(0).Cells("ID").Value))
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_CellMouseDoubleClick")
        End Try

    End Sub

    Private Sub grdData_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdData.ColumnHeaderMouseClick

        Dim strColumn As String

        Try
            strColumn = grdData.Columns(e.ColumnIndex).HeaderText

        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_ColumnHeaderMouseClick")

        End Try

    End Sub

    ''' <summary>
    ''' Opens the edit dialog for the first selected row, and fails into ProcessError if no row is
    ''' selected.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        'edits the current record
        Try
            EditRecord(CInt(grdData.SelectedRows(0).Cells("ID").Value))
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdEdit_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the dialog in edit mode and reloads the grid only when it returns OK. The
    ''' repositioning loop runs on both OK and cancel.
    ''' </summary>
    Private Sub EditRecord(ByVal ID As Integer)
        'edits/views the specified record
        'if returns OK then refresh and reposition on record that has been edited

        Try
            Dim dlg As New dlgRequiredWork

            If dlg.ShowMe(DialogFormStatus.DialogFormEdit, ID) = Windows.Forms.DialogResult.OK Then
                'clear the grid records
                ClearGrid()
                VListRequiredWorkBindingSource.Filter = ""
                grdData.Refresh()
                PopulateGrid()
            End If

            'reposition on record that has been edited
            grdData.Focus()
            ' Searches the rows for the matching ID and makes column 1 of that row current. If no
            ' row has that ID, the current cell is left unchanged.
            For i As Integer = 0 To grdData.Rows.Count - 1
                If CInt(grdData.Rows(i).Cells("ID").Value) = ID Then
                    grdData.CurrentCell = grdData.Rows(i).Cells(1)
                    Exit For
                End If
            Next

        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
        End Try

    End Sub

    ''' <summary>
    ''' The current row index is remembered before the delete dialog opens, so that after the reload
    ''' the same position can be selected again.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        'deletes the current record
        'if returns OK then refresh and reposition on logical record

        Dim i As Integer

        Try
            i = grdData.CurrentCell.RowIndex
            Dim dlg As New dlgRequiredWork
            If dlg.ShowMe(DialogFormStatus.DialogFormDelete, CInt(grdData.CurrentRow.Cells("ID").Value)) = Windows.Forms.DialogResult.OK Then
                'clear the grid records
                ClearGrid()
                VListRequiredWorkBindingSource.Filter = ""
                grdData.Refresh()
                PopulateGrid()

                'reposition on logical record if it exists (ie not at the end of the list)
                If grdData.Rows.Count > 0 Then
                    ' After a delete, the next record moves up into the old index. For example,
                    ' with 5 rows, deleting row 2 selects the row that was row 3. Deleting row 4
                    ' leaves 4 rows, so i=4 is past the end and row 3 is selected instead.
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
            'process the error
            ProcessError(ex, Me.Name, "cmdDelete_Click")

        End Try

    End Sub

    ''' <summary>
    ''' Opens the dialog in add mode with an ID of 0, reloads the grid on OK, and then tries to
    ''' select the row whose ID equals gintNewID.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        'adds a new record
        'if returns OK then refresh the list and set the current record to the one added

        Try
            Dim lngID As Integer = 0
            Dim dlg As New dlgRequiredWork

            'add a new record
            If dlg.ShowMe(DialogFormStatus.DialogFormAdd, lngID) = Windows.Forms.DialogResult.OK Then
                'clear the grid records
                ClearGrid()

                'set the selection buttons so that find is displayed and populate grid
                VListRequiredWorkBindingSource.Filter = ""
                grdData.Refresh()
                PopulateGrid()
                SetStatus(ListFormStatus.ListFormList)
            Else
                ' The cancel path restores the status that matches the rows shown. The loop below
                ' still tries to reposition.
                SetStatus(If(grdData.RowCount > 0, ListFormStatus.ListFormList, ListFormStatus.ListFormInitial))
            End If

            'reposition on record that has been added
            grdData.Focus()
            For i As Integer = 0 To grdData.Rows.Count - 1
                ' The row selected after an add is found by comparing each ID with gintNewID, so
                ' the selection depends on the value that global holds when this loop runs.
                If CInt(grdData.Rows(i).Cells("ID").Value) = gintNewID Then
                    grdData.CurrentCell = grdData.Rows(i).Cells(1)
                    Exit For
                End If
            Next

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdAdd_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Pressing the space bar opens the first selected row for editing, but only when a row is
    ''' selected and the database is not read-only.
    ''' </summary>
    Private Sub grdData_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grdData.KeyPress
        'space bar edits the selected record
        Try
            If e.KeyChar = " " Then
                'add to watch for only one selected record
                If grdData.SelectedRows.Count > 0 And Not gblnDBReadOnly Then EditRecord(CInt(grdData.SelectedRows(0).Cells("ID").Value))
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_KeyPress")
        End Try

    End Sub

    ''' <summary>
    ''' Builds quoted, comma-separated text from the visible grid columns, then writes it either as
    ''' an xlsx workbook or as the text file itself, depending on the chosen extension.
    ''' </summary>
    Private Sub cmdExport_Click(sender As System.Object, e As System.EventArgs) Handles cmdExport.Click

        'exports the data
        Try

            Dim i As Integer
            Dim j As Integer
            Dim strReportFile As String = ""

            'load dialog
            mdiMain.SaveFileDialog.Filter = "Microsoft Office Excel Workbook (*.xlsx)|*.xlsx|CSV (Comma delimited) (*.csv)|*.csv"
            mdiMain.SaveFileDialog.Title = "Export File to"
            mdiMain.SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            mdiMain.SaveFileDialog.FileName = "Required Work"
            ' Exit Sub inside Try still runs the Finally block, so cancelling here also sets the
            ' list status and clears the wait cursor.
            If mdiMain.SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            Me.UseWaitCursor = True
            strReportFile = mdiMain.SaveFileDialog.FileName
            ' Any existing file at the chosen path is deleted before writing starts.
            If My.Computer.FileSystem.FileExists(strReportFile) Then My.Computer.FileSystem.DeleteFile(strReportFile)
            'set the form status
            SetStatus(ListFormStatus.ListFormLocked)

            'create the report file
            Dim strOutput As New StringBuilder

            'populate the headings
            For j = 0 To grdData.ColumnCount - 1
                If grdData.Columns(j).Visible Then
                    ' Each visible heading is wrapped in quotes and followed by a comma, so every
                    ' line ends with a trailing comma. For example, Code and Description give
                    ' "Code","Description", followed by CRLF.
                    strOutput.Append(Chr(34) & grdData.Columns(j).HeaderText & Chr(34) & Chr(44))
                End If
            Next
            strOutput.Append(vbCrLf)

            'cycle through the rows and output the records
            For i = 0 To grdData.Rows.Count - 1
                'output fields
                For j = 0 To grdData.ColumnCount - 1
                    If grdData.Columns(j).Visible Then
                        ' Embedded quotes are doubled so the text qualifier still parses, so a
                        ' value of a "b" becomes "a ""b""",.
                        strOutput.Append(Chr(34) & grdData.Rows(i).Cells(j).Value.ToString.Replace(Chr(34), Chr(34) & Chr(34)) & Chr(34) & Chr(44))
                    End If
                Next

                strOutput.Append(vbCrLf)
            Next

            ' The extension test ignores case, so a name ending in .XLSX takes the Excel
            ' branch.
            If strReportFile.EndsWith("xlsx", StringComparison.OrdinalIgnoreCase) Then
                ' The Excel branch parses the CSV text built above back into cells from A1, using
                ' the same delimiter, qualifier and line ending that were used to build it, so
                ' both output formats come from one string.
                Dim fi As New System.IO.FileInfo(strReportFile)
                If fi.Exists Then fi.Delete()
                Using xlp As OfficeOpenXml.ExcelPackage = New OfficeOpenXml.ExcelPackage(fi)
                ' The worksheet name and the Company property are both taken from
                ' gobjSettings.RegisteredUserFilename.
                Dim xls As OfficeOpenXml.ExcelWorksheet = xlp.Workbook.Worksheets.Add(gobjSettings.RegisteredUserFilename)
                Dim fmt As New OfficeOpenXml.ExcelTextFormat
                fmt.Delimiter = ","c
                fmt.TextQualifier = Chr(34)
                fmt.EOL = vbCrLf
                xls.Cells("A1").LoadFromText(strOutput.ToString, fmt)
                xls.Cells.AutoFitColumns(0)
                xlp.Workbook.Properties.Title = "Required Work"
                xlp.Workbook.Properties.Author = "ArboretumDB"
                xlp.Workbook.Properties.Comments = ""
                xlp.Workbook.Properties.Company = gobjSettings.RegisteredUserFilename
                xlp.Save()
                End Using
            Else
                'write to output file
                Dim objFileStream As New System.IO.FileStream(strReportFile, System.IO.FileMode.Create, System.IO.FileAccess.Write)
                ' Encoding.GetEncoding(0) returns the system default code page on .NET Framework,
                ' and closing the writer also closes the underlying file stream.
                Dim objStreamWriter As New System.IO.StreamWriter(objFileStream, System.Text.Encoding.GetEncoding(0))
                objStreamWriter.Write(strOutput.ToString)
                objStreamWriter.Close()
            End If

            MessageBox.Show("Export Complete", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdExport_Click")
        Finally
            'reset the form status and exit
            SetStatus(ListFormStatus.ListFormList)
            ' The Finally block sets the list status on every path, including cancel and error,
            ' whatever the row count is.
            Me.UseWaitCursor = False
            Application.DoEvents()

        End Try

    End Sub

    ''' <summary>
    ''' Builds an HTML table of grid columns 1 and 2 for every loaded row, saves it to a fixed file
    ''' in MyDocuments and opens it through the shell.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrint.Click

        Try

            Dim i As Integer = 0
            Dim html As New StringBuilder

            With html
                ' html_top supplies the start of the page, and the body and html tags closed below
                ' assume it opened them.
                .Append(gobjSettings.html_top("Work Codes"))
                .AppendLine("       <table>")
                .AppendLine("           <thead>")
                .AppendLine("               <tr>")
                .AppendLine("                   <th><b>Code</b></th>")
                .AppendLine("                   <th><b>Description</b></th>")
                .AppendLine("               </tr>")
                .AppendLine("           </thead>")
                For i = 0 To grdData.Rows.Count - 1
                    .AppendLine("           <tr>")
                    ' Cell values are HTML-encoded so characters such as < and & display as text,
                    ' and &nbsp; keeps empty cells visible in the table.
                    .AppendLine("               <td valign=" & Chr(34) & "top" & Chr(34) & ">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(i).Cells(1).Value.ToString) & "&nbsp;</td>")
                    .AppendLine("               <td valign=" & Chr(34) & "top" & Chr(34) & ">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(i).Cells(2).Value.ToString) & "&nbsp;</td>")
                    .AppendLine("           </tr>")
                Next
                .AppendLine("       </table>")
                .AppendLine("       <p>Printed: " & Now.ToShortDateString & "</p>")
                .AppendLine("   </body>")
                .AppendLine("</html>")
            End With

            Dim strTEMP As String = ""
            With My.Computer.FileSystem
                strTEMP = .SpecialDirectories.MyDocuments & "\ArboretumDB.html"
                ' The False argument means the file is overwritten on each print rather than
                ' appended to.
                .WriteAllText(strTEMP, html.ToString, False)
            End With
            ' Process.Start opens the saved file with whatever program is associated with .html
            ' files.
            Process.Start(strTEMP)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdPrint_Click")
        End Try

    End Sub

End Class
