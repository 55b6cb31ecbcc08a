' Lists plant collections in a grid and lets the user find, add, edit, delete, export and print
' them. PopulateGrid fills the grid from a table adapter over the collections list view. ClearGrid
' filters the binding source to cl_ID=0, and every reload after a dialog runs clear, reset the
' filter to empty, then populate, in that order. SetStatus keeps the form's one piece of state,
' the list status, and enables or disables the buttons and grid to match. Add, edit and delete
' open a dlgCollection dialog, reload only when it returns OK, and then try to put the current
' cell back on the affected row.
Imports System.Text

Public Class frmCollections
    'Form level Variable for the current status of this List form
    Private _ListFormStatus As ListFormStatus

    ''' <summary>
    ''' Initial allows only reset, find and add; List enables every button and the grid; Locked
    ''' disables all of them while a reload or export runs. A status value outside these three
    ''' changes only the field and the read-only check.
    ''' </summary>
    Private Sub SetStatus(ByVal Status As ListFormStatus)
        Try
            'Define statuses
            _ListFormStatus = Status
            Select Case Status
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
                Case ListFormStatus.ListFormLocked
                    cmdReset.Enabled = False
                    cmdFind.Enabled = False
                    cmdExport.Enabled = False
                    cmdEdit.Enabled = False
                    cmdAdd.Enabled = False
                    cmdDelete.Enabled = False
                    grdData.Enabled = False
            End Select
            ' This runs after the Select, so a read-only database keeps the update frame disabled
            ' whatever the status.
            If gblnDBReadOnly = True Then
                fraUpdate.Enabled = False
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "SetStatus")
        End Try
    End Sub

    ''' <summary>
    ''' On failure ProcessError is called and the label can be left showing "Searching...", since
    ''' the count is only written at the end.
    ''' </summary>
    Private Sub PopulateGrid()
        Try
            lblRecords.Text = "Searching..."
            ' Refreshing the label, then letting pending events run, lets the message paint before
            ' the fill blocks the UI thread.
            lblRecords.Refresh()

            'Request that windows process any events in its queue so that the screen can refresh
            My.Application.DoEvents()

            'Populate the grid
            Me.V_List_CollectionsTableAdapter.Fill(Me.Lists.v_List_Collections)
            grdData.Refresh()

            'Sort the grid on it's first column
            grdData.Sort(grdData.Columns("PlantCollections"), System.ComponentModel.ListSortDirection.Ascending)
            ' The glyph is set explicitly so the header arrow shows the ascending order applied
            ' above.
            grdData.Columns("PlantCollections").HeaderCell.SortGlyphDirection = SortOrder.Ascending

            'Display the status line
            Dim intRows As Integer = grdData.RowCount
            Dim strMessage As String = ""
            ' Only exactly one row gets the singular wording; zero rows gives "0 Collections
            ' Found".
            If intRows = 1 Then
                strMessage = "1 Collection Found"
            Else
                strMessage = intRows.ToString & " Collections Found"
            End If
            lblRecords.Text = strMessage
            lblRecords.Refresh()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "PopulateGrid")
        End Try
    End Sub

    ''' <summary>
    ''' The grid is emptied by a binding-source filter rather than by clearing the table. The filter
    ''' stays in force through a later Fill, so callers set it back to an empty string before
    ''' PopulateGrid.
    ''' </summary>
    Private Sub ClearGrid()
        Try
            Me.VListCollectionsBindingSource.Filter = "cl_ID=0"
            grdData.Refresh()

            lblRecords.Text = ""
            lblRecords.Refresh()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "ClearGrid")
        End Try
    End Sub

    Private Sub frmCollections_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Icon = My.Resources.arboicon
            Me.pnlSidebar.BackgroundImage = My.Resources.Sidebar
            'Define mode
            If gobjSettings.RegisteredLevel = 0 Then
                lblUnregistered.Text = gstrUnregisteredLabel
                lblUnregistered.Visible = True
            End If
            lblRecords.Text = ""

            ' The connection string must be set before the first fill, because PopulateGrid uses
            ' this adapter's connection.
            Me.V_List_CollectionsTableAdapter.Connection.ConnectionString = gstrConnectionString
            PopulateGrid()
            ' The grid is filled on load, so the form opens straight into List status rather than
            ' Initial.
            SetStatus(ListFormStatus.ListFormList)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "frmCollections_Load")
        End Try
    End Sub

    ''' <summary>
    ''' Locks the form, clears and reloads every row, and lets the Finally block choose the final
    ''' status from the row count. That choice is made even when the reload throws: with rows the
    ''' form goes to List with focus on the grid, and with none it goes to Initial with focus back
    ''' on Find.
    ''' </summary>
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Try
            'Display all records here. Later code will check for search criteria
            SetStatus(ListFormStatus.ListFormLocked)
            ClearGrid()
            ' Without this the cl_ID=0 filter set by ClearGrid would still apply to the reloaded
            ' rows.
            Me.VListCollectionsBindingSource.Filter = ""
            grdData.Refresh()
            PopulateGrid()
            grdData.Enabled = True
            fraSelect.Enabled = True
            fraView.Enabled = True
            ' The update frame is enabled here even for a read-only database, but SetStatus in the
            ' Finally block disables it again.
            fraUpdate.Enabled = True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdFind_Click")
        Finally
            If grdData.RowCount > 0 Then
                SetStatus(ListFormStatus.ListFormList)
                grdData.Focus()
                'Force the sort as it doesn't always happen 
                grdData.Columns(1).HeaderCell.SortGlyphDirection = SortOrder.Ascending
                grdData.Refresh()
            Else
                SetStatus(ListFormStatus.ListFormInitial)
                cmdFind.Focus()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Clears the grid and returns to Initial, which turns off edit, delete and export until the
    ''' next find.
    ''' </summary>
    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        Try
            ClearGrid()
            SetStatus(ListFormStatus.ListFormInitial)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdReset_Click")
        End Try
    End Sub

    Private Sub grdData_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdData.CellMouseDoubleClick
        Try
            ' Header cells report a RowIndex of -1 and are ignored. The ID is read from the first
            ' selected row rather than from e.RowIndex.
            If e.RowIndex > -1 And gblnDBReadOnly = False Then
                'Get the ID of the clicked item
                Dim intID As Integer = grdData.SelectedRows(0).Cells("ID").Value
                'Allow the user to edit the collection
                EditRecord(intID)
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_CellMouseDoubleClick")
        End Try
    End Sub

    Private Sub grdData_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdData.ColumnHeaderMouseClick
        Try
            ' Every header text falls through to Case Else, so the grid's own sorting is left to
            ' handle the click.
            Select Case grdData.Columns(e.ColumnIndex).HeaderText

                Case Else
                    ' Do nothing
            End Select
        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_ColumnHeaderMouseClick")
        End Try
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Try
            'Get the ID of the clicked item
            Dim intID As Integer = grdData.SelectedRows(0).Cells("ID").Value
            EditRecord(intID)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdEdit_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the dialog in edit mode for the given ID and reloads only on OK. It then scans the
    ''' rows for the same ID and makes column 1 of that row the current cell. If the ID is no longer
    ''' listed, the loop ends without moving the cursor.
    ''' </summary>
    Private Sub EditRecord(ByVal ID As Integer)
        Try
            'Create the dialogue
            Dim dlgTemp As New dlgCollection
            Dim res As DialogResult = dlgTemp.ShowMe(DialogFormStatus.DialogFormEdit, ID)

            'Refresh the list
            If res = Windows.Forms.DialogResult.OK Then
                ClearGrid()
                Me.VListCollectionsBindingSource.Filter = ""
                grdData.Refresh()
                PopulateGrid()
            End If
            grdData.Focus()

            'Restore current record focus
            For intRow As Integer = 0 To grdData.Rows.Count - 1
                ' CurrentCell is set rather than a row selection, so the grid also scrolls to the
                ' record.
                If CInt(grdData.Rows(intRow).Cells("ID").Value) = ID Then
                    'change the datagridview 'CurrentCell' to a cell of the required row
                    grdData.CurrentCell = grdData.Rows(intRow).Cells(1)
                    Exit For
                End If
            Next

        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
        End Try
    End Sub

    ''' <summary>
    ''' The row index is captured before the dialog so that, after a delete and reload, the cursor
    ''' can land where the record used to be.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            'Get the current record postion to use when record has been deleted
            Dim intCurrentRowIndex As Integer = grdData.CurrentCell.RowIndex

            'Get the ID of the current row
            Dim intID As Integer = grdData.CurrentRow.Cells("ID").Value

            'Create the dialogue
            Dim dlgTemp As New dlgCollection
            Dim res As DialogResult = dlgTemp.ShowMe(DialogFormStatus.DialogFormDelete, intID)
            If res = Windows.Forms.DialogResult.OK Then
                'Record has been deleted
                ClearGrid()
                Me.VListCollectionsBindingSource.Filter = ""
                grdData.Refresh()
                PopulateGrid()
                If grdData.Rows.Count > 0 Then
                    ' With 5 rows, deleting index 2 leaves 4 rows and index 2 is still valid, so
                    ' the cursor sits on the record that followed. Deleting index 4, the last row,
                    ' leaves indexes 0 to 3, so the ElseIf moves the cursor to index 3. If no rows
                    ' remain, no cell is set.
                    If intCurrentRowIndex <= grdData.Rows.Count - 1 Then
                        'change the datagridview 'CurrentCell' to a cell of the required row
                        grdData.CurrentCell = grdData.Rows(intCurrentRowIndex).Cells(1)
                    ElseIf intCurrentRowIndex >= grdData.Rows.Count Then
                        'Last row in table has been deleted
                        grdData.CurrentCell = grdData.Rows(grdData.Rows.Count - 1).Cells(1)
                    End If
                End If
            Else
                ' On cancel the grid is not reloaded, so the current row is unchanged.
                grdData.Focus()
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdDelete_Click")
        End Try
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Try
            ' An ID of 0 is passed for add mode.
            Dim ID As Integer = 0
            'Create the dialogue
            Dim dlgTemp As New dlgCollection
            Dim res As DialogResult = dlgTemp.ShowMe(DialogFormStatus.DialogFormAdd, ID)
            If res = Windows.Forms.DialogResult.OK Then
                ClearGrid()
                Me.VListCollectionsBindingSource.Filter = ""
                grdData.Refresh()
                PopulateGrid()
                SetStatus(ListFormStatus.ListFormList)
            Else
                ' On cancel no reload happens, and the status follows whether the grid already
                ' holds rows.
                SetStatus(If(grdData.RowCount > 0, ListFormStatus.ListFormList, ListFormStatus.ListFormInitial))
            End If

            grdData.Focus()
            'Restore current record focus
            For intRow As Integer = 0 To grdData.Rows.Count - 1
                ' The row to make current is the one whose ID matches the global gintNewID. If
                ' none matches, the cursor stays where the grid put it.
                If CInt(grdData.Rows(intRow).Cells("ID").Value) = gintNewID Then
                    'change the datagridview 'CurrentCell' to a cell of the required row
                    grdData.CurrentCell = grdData.Rows(intRow).Cells(1)
                    Exit For
                End If
            Next

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdAdd_Click")
        End Try
    End Sub

    Private Sub grdData_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grdData.KeyPress
        Try
            'Key with a blank char (space) to edit a cell
            If e.KeyChar = " " Then
                If grdData.SelectedRows.Count > 0 And gblnDBReadOnly = False Then
                    'Get the ID of the clicked item
                    Dim intID As Integer = grdData.SelectedRows(0).Cells("ID").Value
                    'Allow the user to edit Collection
                    EditRecord(intID)
                End If
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_KeyPress")
        End Try
    End Sub

    ''' <summary>
    ''' Builds quoted, comma-separated text from the visible column headers and from columns 1 and 2
    ''' of every row. For .xlsx names that text is loaded into a new worksheet; for any other name
    ''' it is written to disk as is.
    ''' </summary>
    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        Try
            Dim strFilename As String = ""

            'get the output file name
            With mdiMain.SaveFileDialog
                .Filter = "Microsoft Office Excel Workbook (*.xlsx)|*.xlsx|CSV (Comma delimited) (*.csv)|*.csv"
                .Title = "Export File to"
                .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                .FileName = "Collections"

                ' Exit Sub inside the Try still runs the Finally block, so a cancel also sets List
                ' status and clears the wait cursor.
                If .ShowDialog() = DialogResult.Cancel Then Exit Sub
                Me.UseWaitCursor = True
                strFilename = .FileName
            End With

            ' An existing file is deleted first so that both the xlsx and csv branches start from
            ' no file.
            If My.Computer.FileSystem.FileExists(strFilename) Then
                My.Computer.FileSystem.DeleteFile(strFilename)
            End If

            ' set status to locked while saving
            SetStatus(ListFormStatus.ListFormLocked)

            'export the data
            Dim intRow As Integer
            Dim intColumn As Integer
            Dim strData As New System.Text.StringBuilder
            'column headings
            For intColumn = 0 To grdData.ColumnCount - 1
                If grdData.Columns(intColumn).Visible = True Then
                    ' Each header is wrapped in double quotes and followed by a comma, so every
                    ' line, header or data, ends with a trailing comma.
                    strData.Append(Chr(34) & grdData.Columns(intColumn).HeaderText & Chr(34) & ",")
                End If
            Next
            strData.Append(vbNewLine)

            'data rows
            For intRow = 0 To grdData.Rows.Count - 1
                ' Embedded double quotes are doubled and line breaks become spaces, keeping one
                ' record per line. For example, a value of He said "x" becomes "He said ""x""",.
                strData.Append(Chr(34) & grdData.Rows(intRow).Cells(1).Value.ToString.Replace(Chr(34), Chr(34) & Chr(34)).Replace(vbNewLine, " ") & Chr(34) & ",")
                strData.Append(Chr(34) & grdData.Rows(intRow).Cells(2).Value.ToString.Replace(Chr(34), Chr(34) & Chr(34)).Replace(vbNewLine, " ") & Chr(34) & ",")
                strData.Append(vbNewLine)
            Next

            ' The suffix check ignores case, so every name not ending in xlsx, including .csv,
            ' goes to the plain-text branch.
            If strFilename.EndsWith("xlsx", StringComparison.OrdinalIgnoreCase) Then
                'export to Excel format
                Dim fi As New IO.FileInfo(strFilename)
                If fi.Exists Then
                    fi.Delete()
                End If
                Using pck As New OfficeOpenXml.ExcelPackage(fi)
                Dim ws As OfficeOpenXml.ExcelWorksheet
                ' The worksheet is named from the RegisteredUserFilename setting.
                ws = pck.Workbook.Worksheets.Add(gobjSettings.RegisteredUserFilename)
                ' The delimiter, qualifier and end-of-line match exactly how strData was built, so
                ' LoadFromText splits the text back into the same cells.
                Dim format As New OfficeOpenXml.ExcelTextFormat
                format.Delimiter = ","c
                format.TextQualifier = Chr(34)
                format.EOL = vbNewLine
                ws.Cells("A1").LoadFromText(strData.ToString, format)
                ' AutoFitColumns with a minimum width of 0 sizes each column to its content.
                ws.Cells.AutoFitColumns(0)

                'add the properties
                pck.Workbook.Properties.Title = "Collections"
                pck.Workbook.Properties.Author = "ArboretumDB"
                pck.Workbook.Properties.Comments = ""
                pck.Workbook.Properties.Company = gobjSettings.RegisteredUserFilename
                pck.Save()
                End Using
            Else
                'CSV export
                Dim FileOutput As New IO.FileStream(strFilename, IO.FileMode.Create, System.IO.FileAccess.Write)
                ' Encoding.GetEncoding(0) selects the system's default code page. Closing the
                ' writer also closes the underlying FileStream.
                Dim Writer As New System.IO.StreamWriter(FileOutput, System.Text.Encoding.GetEncoding(0))
                Writer.Write(strData.ToString)
                Writer.Close()
            End If

            MessageBox.Show("Export Complete", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdExport_Click")
        Finally
            ' Runs after success, error or cancel, putting the form back in List status and
            ' restoring the normal cursor.
            SetStatus(ListFormStatus.ListFormList)
            Me.UseWaitCursor = False
            My.Application.DoEvents()
        End Try
    End Sub

    ''' <summary>
    ''' Builds an HTML page from the html_top header plus a two-column table of columns 1 and 2,
    ''' with every value HTML-encoded. The page is written over a fixed file in the Documents folder
    ''' and opened with the shell's default handler for .html files.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Try
            'export the data
            Dim intRow As Integer = 0
            Dim strFilename As String
            'Create the output
            Dim strData As New StringBuilder()
            With strData
                .Append(gobjSettings.html_top("Collections"))
                .AppendLine("       <table>")
                .AppendLine("           <thead>")
                .AppendLine("               <tr>")
                .AppendLine("                   <th><b>Name</b></th>")
                .AppendLine("                   <th><b>Description</b></th>")
                .AppendLine("               </tr>")
                .AppendLine("           </thead>")

                'data rows
                For intRow = 0 To grdData.Rows.Count - 1
                    'append the data from each row
                    .AppendLine("           <tr>")
                    ' The &nbsp; keeps a cell with an empty value drawn with its border and
                    ' height.
                    .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(intRow).Cells(1).Value.ToString) & "&nbsp;</td>")
                    .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(intRow).Cells(2).Value.ToString) & "&nbsp;</td>")
                    .AppendLine("           </tr>")
                Next

                .AppendLine("       </table>")
                ' The footer carries the date of printing in the short date format of the current
                ' culture.
                .AppendLine("       <p>Printed: " & Now.ToShortDateString & "</p>")
                .AppendLine("   </body>")
                .AppendLine("</html>")
            End With

            'Set Output file name
            strFilename = ""
            With My.Computer.FileSystem
                strFilename = .SpecialDirectories.MyDocuments & "\ArboretumDB.html"
                ' Passing False for append overwrites the previous print file on each run.
                .WriteAllText(strFilename, strData.ToString, False)
            End With

            'View the print file
            Process.Start(strFilename)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdPrint_Click")
        End Try
    End Sub

End Class
