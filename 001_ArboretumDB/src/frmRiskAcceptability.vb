''' <summary>
''' Lists risk acceptability records in a grid, lets the user find, add, edit and delete them
''' through dlgRiskAcceptability, and exports or prints the list. PopulateGrid fills the typed
''' dataset through the table adapter, and ClearGrid hides rows with a binding source filter rather
''' than discarding them, so every reload first resets Filter to "" and then calls PopulateGrid.
''' SetStatus is the single place that switches the buttons and grid between the initial, list and
''' locked states, and most actions lock the form before they work and choose a final state
''' afterwards. Edit, delete and add all reload the whole list after the dialog returns OK and then
''' reselect a row, because reloading and re-sorting can move row positions. The global
''' gblnDBReadOnly flag blocks editing both in SetStatus and in the double-click and Space handlers.
''' </summary>
Public Class frmRiskAcceptability
    ''' <summary>
    ''' Records the most recent state passed to SetStatus; it is assigned there before the buttons
    ''' change.
    ''' </summary>
    Private _ListFormStatus As ListFormStatus

    ''' <summary>
    ''' Set status
    ''' </summary>
    ''' <param name="Status"></param>
    ''' <remarks></remarks>
    Private Sub SetStatus(ByVal Status As ListFormStatus)

        ' Sets Enabled on the buttons and the grid for the requested state, then applies the
        ' read-only override, so a caller only needs to pick a state and never sets these controls
        ' one by one.
        Try  ' enable disabled ProcessError when starting development

            _ListFormStatus = Status
            ' Initial leaves only Reset, Find and Add usable because there is no row to export,
            ' edit or delete. List enables everything, and Locked disables every button and the
            ' grid while a long action is running.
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

            ' Runs after the Select Case so that a read-only database disables the whole update
            ' frame whatever state was chosen, overriding the Add, Edit and Delete settings above.
            If gblnDBReadOnly = True Then
                fraUpdate.Enabled = False
            End If

        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "SetStatus")
        End Try

    End Sub

    ''' <summary>
    ''' Populate Grid
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PopulateGrid()

        Try  ' enable disabled ProcessError when starting development
            lblRecords.Text = "Searching..."
            lblRecords.Refresh()
            ' DoEvents lets the "Searching..." text paint before Fill blocks the UI thread. It
            ' also processes queued clicks, which is why callers such as Find lock the form before
            ' calling here.
            My.Application.DoEvents()

            ' Fill reloads v_List_RiskAcceptability from the database into the Lists dataset. The
            ' grid shows it through the binding source, so any Filter left on that source still
            ' applies to the new rows.
            V_List_RiskAcceptabilityTableAdapter.Fill(Lists.v_List_RiskAcceptability)
            grdData.Refresh()

            ' Re-sorts by the Code column after every fill and sets the header glyph to ascending,
            ' so the grid and its arrow agree on the order.
            grdData.Sort(grdData.Columns.Item("Code"), System.ComponentModel.ListSortDirection.Ascending)
            grdData.Columns.Item("Code").HeaderCell.SortGlyphDirection = System.Windows.Forms.SortOrder.Ascending

            ' Display number of records in database
            Dim lngRecords As Integer
            ' RowCount counts only the rows visible through the binding source. For example 1
            ' gives "1 Risk Acceptability Found", while 0 or 12 take the plural form, such as "0
            ' Risk Acceptabilities Found".
            lngRecords = grdData.RowCount

            Dim strMsg As String
            strMsg = ""
            If lngRecords = 1 Then
                strMsg = "1 Risk Acceptability Found"
            Else
                strMsg = lngRecords.ToString & " Risk Acceptabilities Found"
            End If

            lblRecords.Text = strMsg
            lblRecords.Refresh()

        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "PopulateGrid")
        End Try

    End Sub

    ''' <summary>
    ''' Clear grid
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearGrid()

        Try  ' enable disabled ProcessError when starting development
            ' Empties the grid by narrowing the binding source to ra_ID=0 rather than clearing the
            ' dataset. The filter stays in place until a caller sets it back to "", which Find,
            ' EditRecord, cmdDelete_Click and cmdAdd_Click each do before PopulateGrid.
            VListRiskAcceptabilityBindingSource.Filter = "ra_ID=0"
            grdData.Refresh()
            lblRecords.Text = ""
            lblRecords.Refresh()

        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "ClearGrid")
        End Try

    End Sub

    ''' <summary>
    ''' Form Load
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmRiskAcceptability_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Try  ' enable disabled ProcessError when starting development
            Me.Icon = My.Resources.arboicon
            ' Resize background images
            pnlSidebar.BackgroundImage = My.Resources.Sidebar

            ' Check for unregistered version
            If gobjSettings.RegisteredLevel = 0 Then
                ' Show unregistered label
                lblUnregistered.Text = gstrUnregisteredLabel
                lblUnregistered.Visible = True
            End If

            lblRecords.Text = ""

            ' The adapter's connection string must be set before PopulateGrid, because Fill opens
            ' the connection with it.
            V_List_RiskAcceptabilityTableAdapter.Connection.ConnectionString = gstrConnectionString

            ' Loads the list before setting the List state, so the form opens showing all records
            ' with every button enabled.
            PopulateGrid()
            SetStatus(ListFormStatus.ListFormList)

        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "frmRiskAcceptability_Load")
        End Try

    End Sub

    ''' <summary>
    ''' Find button click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click

        Try  ' enable disabled ProcessError when starting development
            ' Locking first disables Find and the other buttons, so a click processed by the
            ' DoEvents inside PopulateGrid cannot start a second action halfway through this one.
            SetStatus(ListFormStatus.ListFormLocked)
            ClearGrid()
            ' Removes the ra_ID=0 filter that ClearGrid has just applied. Without this line
            ' PopulateGrid would fill the table, but the grid would still show nothing.
            VListRiskAcceptabilityBindingSource.Filter = ""
            grdData.Refresh()
            PopulateGrid()
            ' Re-enables the grid and the three frames that the Locked state or the read-only
            ' override may have turned off. The Finally block below then decides the final button
            ' state.
            grdData.Enabled = True
            fraSelect.Enabled = True
            fraView.Enabled = True
            fraUpdate.Enabled = True
        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "cmdFind_Click")
        Finally
            ' The Finally block runs even when loading failed, so the form is never left locked.
            ' It returns to List when rows exist and to Initial when the grid is empty.
            If grdData.RowCount > 0 Then
                ' Update status first as it disables grdData
                SetStatus(ListFormStatus.ListFormList)
                grdData.Focus()
                ' Marks column index 1 as sorted ascending after SetStatus, because SetStatus
                ' re-enables the grid and the glyph is set again here.
                grdData.Columns.Item(1).HeaderCell.SortGlyphDirection = System.Windows.Forms.SortOrder.Ascending
                grdData.Refresh()
            Else ' no rows
                SetStatus(ListFormStatus.ListFormInitial)
                cmdFind.Focus()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Reset button click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click

        Try  ' enable disabled ProcessError when starting development
            ClearGrid()
            ' Leaves the data loaded but hidden by ClearGrid's filter. The Initial state then
            ' disables the grid together with Export, Edit and Delete.
            SetStatus(ListFormStatus.ListFormInitial)

        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "cmdReset_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Double click to edit selected record
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub grdData_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdData.CellMouseDoubleClick

        Try  ' enable disabled ProcessError when starting development
            ' A RowIndex of -1 is the column header row, so double-clicking a header does nothing.
            ' The record opened is the first selected row, looked up through its ID column.
            If e.RowIndex > -1 And gblnDBReadOnly = False Then EditRecord(CInt(grdData.SelectedRows(0).Cells("ID").Value))

        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "grdData_CellMouseDoubleClick")
        End Try

    End Sub

    ''' <summary>
    ''' Select column to change sort order
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub grdData_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdData.ColumnHeaderMouseClick
        Dim strColumn As String

        Try  ' enable disabled ProcessError when starting development
            strColumn = grdData.Columns(e.ColumnIndex).HeaderText

        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "grdData_ColumnHeaderMouseClick")
        End Try

    End Sub

    ''' <summary>
    ''' Edit button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click

        Try  ' enable disabled ProcessError when starting development
            ' Edits the first selected row. The ID cell is converted with CInt before it is passed
            ' to the dialog.
            EditRecord(CInt(grdData.SelectedRows(0).Cells("ID").Value))
        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "cmdEdit_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Open dialog to edit record
    ''' </summary>
    ''' <param name="ID"></param>
    ''' <remarks></remarks>
    Private Sub EditRecord(ByVal ID As Integer)

        Try  ' enable disabled ProcessError when starting development
            Dim i As Integer

            Dim frm As dlgRiskAcceptability
            frm = New dlgRiskAcceptability

            Dim intAnswer As DialogResult
            ' The same dialog class serves add, edit and delete; the mode argument and the record
            ' ID tell it what to do.
            intAnswer = frm.ShowMe(DialogFormStatus.DialogFormEdit, ID)    'get ID of record to edit

            ' Only an OK result reloads the list, so cancelling the dialog leaves the grid as it
            ' was.
            If intAnswer = DialogResult.OK Then

                ClearGrid()
                VListRiskAcceptabilityBindingSource.Filter = ""
                grdData.Refresh()
                PopulateGrid()
            End If

            grdData.Focus()
            ' Finds the edited record again by its ID, because a changed Code can move it to a new
            ' position after the reload and sort. Setting CurrentCell to column 1 selects that row
            ' and scrolls it into view.
            For i = 0 To grdData.Rows.Count - 1
                If CInt(grdData.Rows.Item(i).Cells("ID").Value) = ID Then
                    grdData.CurrentCell = grdData.Rows.Item(i).Cells(1)
                    Exit For
                End If
            Next

        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "EditRecord")
        End Try

    End Sub

    ''' <summary>
    ''' Delete record
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click

        Try

            Dim i As Integer
            ' The row index is saved before the dialog opens, because the reload that follows a
            ' delete resets the current cell.
            i = grdData.CurrentCell.RowIndex

            Dim frm As dlgRiskAcceptability
            frm = New dlgRiskAcceptability

            Dim intAnswer As DialogResult
            ' Unlike edit, delete takes its ID from CurrentRow, which is the row holding the
            ' current cell.
            intAnswer = frm.ShowMe(DialogFormStatus.DialogFormDelete, CInt(grdData.CurrentRow.Cells("ID").Value))    'get ID of record to delete

            If intAnswer = DialogResult.OK Then
                ClearGrid()
                VListRiskAcceptabilityBindingSource.Filter = ""
                grdData.Refresh()
                PopulateGrid()

                ' Keeps the cursor near the deleted record. For example, deleting row 2 of 6
                ' leaves rows 0 to 4, so row 2 (the old next row) is selected. Deleting row 5 of 6
                ' leaves rows 0 to 4, so the last row, 4, is selected. Nothing is selected when no
                ' rows remain.
                If grdData.Rows.Count > 0 Then
                    If i <= grdData.Rows.Count - 1 Then
                        grdData.CurrentCell = grdData.Rows.Item(i).Cells(1)
                    ElseIf i >= grdData.Rows.Count Then
                        grdData.CurrentCell = grdData.Rows.Item(grdData.Rows.Count - 1).Cells(1)
                    End If
                End If

            Else
                grdData.Focus()
            End If

        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "cmdDelete_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Add button click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click

        Try  ' enable disabled ProcessError when starting development
            Dim intAnswer As DialogResult
            Dim i As Integer
            Dim intID As Integer
            intID = 0

            Dim frm As dlgRiskAcceptability
            frm = New dlgRiskAcceptability
            ' ID 0 is passed in Add mode because no record exists yet.
            intAnswer = frm.ShowMe(DialogFormStatus.DialogFormAdd, intID)

            ' On OK the list reloads and switches to the List state. On cancel or failure the
            ' state is chosen by row count, so an empty grid stays in Initial.
            If intAnswer = DialogResult.OK Then
                ClearGrid()
                VListRiskAcceptabilityBindingSource.Filter = ""
                grdData.Refresh()
                PopulateGrid()
                SetStatus(ListFormStatus.ListFormList)
            Else
                ' Add failed
                SetStatus(If(grdData.RowCount > 0, ListFormStatus.ListFormList, ListFormStatus.ListFormInitial))
            End If

            grdData.Focus()
            For i = 0 To grdData.Rows.Count - 1
                ' Selects the new record by matching the global gintNewID, which this form only
                ' reads. If no row has that ID, the current cell is left unchanged.
                If CInt(grdData.Rows.Item(i).Cells("ID").Value) = gintNewID Then
                    grdData.CurrentCell = grdData.Rows.Item(i).Cells(1)
                    Exit For
                End If
            Next


        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "cmdAdd_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Handles Space key
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub grdData_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grdData.KeyPress

        Try  ' enable disabled ProcessError when starting development
            ' Space acts like a double-click on the selected row, but only when a row is selected
            ' and the database is writable.
            If e.KeyChar = " " AndAlso (grdData.SelectedRows.Count > 0 And gblnDBReadOnly = False) Then
                EditRecord(CInt(grdData.SelectedRows(0).Cells("ID").Value))
            End If

        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "grdData_KeyPress")
        End Try

    End Sub

    ''' <summary>
    ''' Export button click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdExport_Click(sender As Object, e As EventArgs) Handles cmdExport.Click
        Dim iRow As Integer
        Dim iCol As Integer
        Dim strFilename As String = ""
        Dim strMsg As String
        Dim sw As System.IO.StreamWriter

        Try  ' enable disabled ProcessError when starting development
            ' The file type the user picks only changes the extension; the save step below checks
            ' the extension to choose between xlsx and CSV.
            mdiMain.SaveFileDialog.Filter = "Microsoft Office Excel Workbook (*.xlsx)|*.xlsx|CSV (Comma delimited) (*.csv)|*.csv"
            mdiMain.SaveFileDialog.Title = "Export File to"
            mdiMain.SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            mdiMain.SaveFileDialog.FileName = "Risk Acceptability"

            Dim UserAnswer As DialogResult = mdiMain.SaveFileDialog.ShowDialog()

            ' Exit Sub inside Try still runs the Finally block, so cancelling the dialog also sets
            ' the List state and clears the wait cursor.
            If UserAnswer = System.Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            Me.UseWaitCursor = True
            strFilename = mdiMain.SaveFileDialog.FileName

            ' Removes any existing file before the export starts, so the xlsx path never opens an
            ' old workbook and the CSV path always writes a new file.
            If My.Computer.FileSystem.FileExists(strFilename) Then
                My.Computer.FileSystem.DeleteFile(strFilename)
            End If

            ' Locked stops other button actions while the grid is being read and the file is
            ' written. Finally always returns the form to List, whether the export succeeded or
            ' failed.
            SetStatus(ListFormStatus.ListFormLocked)

            ' Create string
            Dim sb As New System.Text.StringBuilder

            ' First row holds column names, escaped with "
            For iCol = 0 To grdData.ColumnCount - 1 Step 1

                If grdData.Columns(iCol).Visible = True Then
                    ' Only visible columns are written, so hidden columns such as the ID stay out
                    ' of the export. Each header is wrapped in double quotes and followed by a
                    ' comma.
                    sb.Append("""" & grdData.Columns(iCol).HeaderText & """" & ",")
                End If
            Next iCol

            sb.Append(vbNewLine)

            ' Do each row
            For iRow = 0 To grdData.Rows.Count - 1 Step 1

                ' but go across each column
                For iCol = 0 To grdData.ColumnCount - 1 Step 1
                    If grdData.Columns(iCol).Visible = True Then
                        ' Embedded quotes are doubled, CSV style. For example, the value Tree "A"
                        ' is written as "Tree ""A""", so the text can be split on commas again
                        ' without breaking fields.
                        sb.Append("""" & grdData.Rows(iRow).Cells(iCol).Value.ToString.Replace("""", """""") & """" & ",")
                    End If
                Next iCol
                sb.Append(vbNewLine)

            Next iRow

            ' Save
            If strFilename.EndsWith("xlsx", StringComparison.OrdinalIgnoreCase) Then
                ' make xlsx file
                Dim fi As New System.IO.FileInfo(strFilename)
                ' A FileInfo is needed by ExcelPackage. The second existence check covers a file
                ' created between the delete above and this point.
                If fi.Exists Then
                    fi.Delete()
                End If
                Using p As New OfficeOpenXml.ExcelPackage(fi)

                ' add worksheet
                Dim ws As OfficeOpenXml.ExcelWorksheet
                ' The worksheet is named after gobjSettings.RegisteredUserFilename, which is also
                ' used below as the Company property.
                ws = p.Workbook.Worksheets.Add(gobjSettings.RegisteredUserFilename)

                ' load cells from CSV file
                Dim tf As New OfficeOpenXml.ExcelTextFormat
                ' These settings match how the text was built, with comma delimiters, double-quote
                ' qualifiers and vbNewLine line ends. This lets LoadFromText split the same string
                ' back into cells starting at A1.
                tf.Delimiter = ","c ' comma delim
                tf.TextQualifier = """"c ' quote
                tf.EOL = vbNewLine

                ws.Cells("A1").LoadFromText(sb.ToString, tf)

                ' make column widths "auto"
                ws.Cells.AutoFitColumns(0)

                ' set properties
                p.Workbook.Properties.Title = "Risk Acceptability"
                p.Workbook.Properties.Author = "ArboretumDB"
                p.Workbook.Properties.Comments = ""
                p.Workbook.Properties.Company = gobjSettings.RegisteredUserFilename

                ' save
                p.Save()
                End Using
            Else ' CSV
                'output stringbuilder contents to file
                Dim fs As New System.IO.FileStream(strFilename, System.IO.FileMode.Create, System.IO.FileAccess.Write)
                ' GetEncoding(0) gives the system's default ANSI code page on .NET Framework, so
                ' the CSV is written in that encoding rather than UTF-8.
                sw = New System.IO.StreamWriter(fs, System.Text.Encoding.GetEncoding(0))
                sw.Write(sb.ToString)
                sw.Close()
            End If

            strMsg = "Export Complete"
            MessageBox.Show(strMsg, My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "cmdExport_Click")
        Finally
            ' Runs after success, failure and cancel alike. It unlocks the buttons, removes the
            ' wait cursor and processes any pending repaint.
            SetStatus(ListFormStatus.ListFormList)
            Me.UseWaitCursor = False
            My.Application.DoEvents()
        End Try

    End Sub

    ''' <summary>
    ''' Print button click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        Dim i As Integer = 0

        Try

            ' Create string
            Dim sb As New System.Text.StringBuilder

            ' Create html string
            With sb

                ' html_top supplies the start of the page. The closing body and html tags appended
                ' at the end expect it to have opened both.
                .Append(gobjSettings.html_top("Risk Acceptability"))
                .AppendLine("       <table>")
                .AppendLine("           <thead>")
                .AppendLine("               <tr>")
                .AppendLine("                   <th><b>Code</b></th>")
                .AppendLine("                   <th><b>Description</b></th>")
                .AppendLine("               </tr>")
                .AppendLine("           </thead>")

                For i = 0 To grdData.Rows.Count - 1
                    .AppendLine("           <tr>")
                    ' Cells 1 and 2 are Code and Description. The trailing &nbsp; keeps a cell
                    ' with an empty value from collapsing in the table.
                    .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(i).Cells.Item(1).Value.ToString) & "&nbsp;</td>")
                    ' Each value is HTML-encoded so that characters such as < or & in a code or
                    ' description display as text and do not become markup.
                    .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(i).Cells.Item(2).Value.ToString) & "&nbsp;</td>")
                    .AppendLine("           </tr>")
                Next

                .AppendLine("       </table>")
                ' The footer stamps the print date in the short date format of the current
                ' culture.
                .AppendLine("       <p>Printed: " & Now.ToShortDateString & "</p>")
                .AppendLine("   </body>")
                .AppendLine("</html>")

            End With

            Dim strPath As String = ""

            With My.Computer.FileSystem
                ' Always writes to the same file in My Documents, and the False argument
                ' overwrites it rather than appending, so each print replaces the previous page.
                strPath = .SpecialDirectories.MyDocuments & "\ArboretumDB.html"
                .WriteAllText(strPath, sb.ToString, False)
            End With
            ' Process.Start opens the file with the program set up for .html files, usually the
            ' default browser, from which the user prints.
            System.Diagnostics.Process.Start(strPath)


        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "cmdPrint_Click")
        End Try

    End Sub

End Class
