Option Explicit On

''' <summary>
''' List form for the condition values. Button and grid availability is driven only through
''' SetStatus.
''' </summary>
Public Class frmCondition
    'Form level variables
    Private _ListFormStatus As ListFormStatus 'Current Status of the form

#Region "Private Methods"
    ''' <summary>
    ''' Applies one of three list states. The read-only check runs after the Select so it overrides
    ''' whatever the chosen state enabled.
    ''' </summary>
    Private Sub SetStatus(ByVal Status As ListFormStatus)
        'Purpose: Sets the field status
        Try
            'set the variable
            _ListFormStatus = Status

            'Set the Form status information and commands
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

            'Disable the update group box if database is read only
            If gblnDBReadOnly Then
                ' Disabling the group box disables Add, Edit and Delete together, whatever their
                ' own Enabled values are.
                fraUpdate.Enabled = False
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "SetStatus")
        End Try
    End Sub

    Private Sub PopulateGrid()
        'Purpose: Populates the data grid view
        Try
            'Show user we are searching
            lblRecords.Text = "Searching..."
            lblRecords.Refresh()
            ' Lets the "Searching..." text paint before Fill blocks the UI thread.
            My.Application.DoEvents()

            'Populate the grid
            Me.V_Combo_ConditionTableAdapter.Fill(Me.Combos.v_Combo_Condition)
            grdData.Refresh()

            'sort the grid
            grdData.Sort(grdData.Columns.Item("DisplayOrder"), System.ComponentModel.ListSortDirection.Ascending)
            ' The glyph is set explicitly so the header shows the ascending arrow after a
            ' programmatic sort.
            grdData.Columns("DisplayOrder").HeaderCell.SortGlyphDirection = SortOrder.Ascending

            'Display the record count
            Dim cntrows As Integer = grdData.RowCount
            Dim strSearchText As String = ""
            ' Singular wording only for exactly one row. Zero rows gives "0 Conditions Found".
            If cntrows = 1 Then
                strSearchText = "1 Condition Found"
            Else
                strSearchText = cntrows.ToString & " Conditions Found"
            End If
            lblRecords.Text = strSearchText
            lblRecords.Refresh()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "PopulateGrid")
        End Try
    End Sub

    ''' <summary>
    ''' Empties the view by filtering on co_ID=0 rather than clearing the table. Callers must set
    ''' Filter back to "" before PopulateGrid, or the refilled rows stay hidden.
    ''' </summary>
    Private Sub ClearGrid()
        'Purpose: Clears the data grid view
        Try
            'clear the grid
            VComboConditionBindingSource.Filter = "co_ID=0"
            grdData.Refresh()

            'Clear the record count
            lblRecords.Text = ""
            lblRecords.Refresh()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "ClearGrid")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the edit dialog for the given ID and refills the grid only on OK. The row with that ID
    ''' is reselected either way.
    ''' </summary>
    Private Sub EditRecord(ByVal ID As Integer)
        'Purpose: Edits the selected record
        Try
            'declare local variables
            Dim frm As New dlgCondition
            Dim strResult As DialogResult
            Dim rowIndex As Integer

            'display the dialog
            strResult = frm.ShowMe(DialogFormStatus.DialogFormEdit, ID)

            'Refresh the grid
            If strResult = Windows.Forms.DialogResult.OK Then
                ClearGrid()
                ' Required after ClearGrid, otherwise the co_ID=0 filter still applies to the
                ' fresh data.
                VComboConditionBindingSource.Filter = ""
                grdData.Refresh()
                PopulateGrid()
            End If

            'select the added/updated record
            grdData.Focus()
            For rowIndex = 0 To grdData.Rows.Count - 1
                If CType(grdData.Rows(rowIndex).Cells("ID").Value, Integer) = ID Then
                    ' Column 0 (ID) is hidden, and CurrentCell must be a visible cell, so column 1
                    ' is used.
                    grdData.CurrentCell = grdData.Rows(rowIndex).Cells(1)
                    Exit For
                End If
            Next

        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
        End Try
    End Sub
#End Region

#Region "Event Methods"
    ''' <summary>
    ''' The connection string must be set before PopulateGrid, because Fill opens that connection.
    ''' </summary>
    Private Sub frmCondition_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'Perform control initialization when loading the form.
        Try
            'set the Icon
            Me.Icon = My.Resources.arboicon
            pnlSidebar.BackgroundImage = My.Resources.Sidebar

            ' For the unregistered version of the software set the label
            If gobjSettings.RegisteredLevel = 0 Then
                lblUnregistered.Text = gstrUnregisteredLabel
                lblUnregistered.Visible = True
            End If

            'Clear the record count
            lblRecords.Text = ""

            'Set the Select Command Connection String 
            Me.V_Combo_ConditionTableAdapter.Connection.ConnectionString = gstrConnectionString

            'populate the grid
            PopulateGrid()

            'Set the form status
            SetStatus(ListFormStatus.ListFormList)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "frmCondition_Load")
        End Try
    End Sub

    ''' <summary>
    ''' Locks all commands while the grid is refilled. The Finally block picks the resulting state
    ''' from the row count, even if the refill failed.
    ''' </summary>
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        'Purpose: Find the record requested by the user
        Try
            'Set the form status
            SetStatus(ListFormStatus.ListFormLocked)
            ClearGrid()

            'display the condition information
            VComboConditionBindingSource.Filter = ""
            grdData.Refresh()

            'populate the grid
            PopulateGrid()

            'Enable the grids
            grdData.Enabled = True
            fraSelect.Enabled = True
            fraView.Enabled = True
            fraUpdate.Enabled = True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdFind_Click")
        Finally
            ' With no rows the form goes to the initial state, which disables the grid, Edit,
            ' Delete and Export.
            If grdData.RowCount > 0 Then
                'enable the command buttons
                SetStatus(ListFormStatus.ListFormList)

                'Focus on the grid
                grdData.Focus()

                'Sort the grid
                grdData.Columns(1).HeaderCell.SortGlyphDirection = SortOrder.Ascending
                grdData.Refresh()
            Else
                'Set Initial state
                SetStatus(ListFormStatus.ListFormInitial)

                'Focus on the Find button
                cmdFind.Focus()
            End If
        End Try
    End Sub

    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        'Purpose: reset the data
        Try
            'Clear the grid
            ClearGrid()

            'Set the status information
            SetStatus(ListFormStatus.ListFormInitial)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdReset_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Row index -1 is the column header, so header double-clicks are ignored. With FullRowSelect
    ''' and no MultiSelect, the clicked row is the single selected row.
    ''' </summary>
    Private Sub grdData_CellMouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdData.CellMouseDoubleClick
        'Purpose: Edit the double clicked element
        Try
            If e.RowIndex > -1 And Not gblnDBReadOnly Then
                'Edit the record
                EditRecord(CType(grdData.SelectedRows(0).Cells("ID").Value, Integer))
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_CellMouseDoubleClick")
        End Try
    End Sub

    Private Sub grdData_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdData.ColumnHeaderMouseClick
        'Purpose: sorts the grid
        Try
            'remember the current text
            Dim strPreviousText As String

            strPreviousText = grdData.Columns(e.ColumnIndex).HeaderText

        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_ColumnHeaderMouseClick")
        End Try
    End Sub

    ''' <summary>
    ''' Needs a selected row. SelectedRows(0) on an empty selection raises an error, which
    ''' ProcessError handles.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        'Purpose: Edits the selected record
        Try
            'edit the record
            EditRecord(CType(grdData.SelectedRows(0).Cells("ID").Value, Integer))
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdEdit_Click")
        End Try
    End Sub

    ''' <summary>
    ''' The row position is taken before the refill so the selection stays in place. The next row
    ''' moves into the deleted row's index. Example: 5 rows, delete index 4, leaving 4 rows, so
    ''' index 3 is selected.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        'Purpose: Deletes the selected record
        Try
            'declare local variables
            Dim rowIndex As Integer

            'get the current cell position (delete row, unless at end of grid)
            rowIndex = grdData.CurrentCell.RowIndex

            Dim frm As New dlgCondition
            Dim strResult As DialogResult

            'display the dialog
            strResult = frm.ShowMe(DialogFormStatus.DialogFormDelete, CType(grdData.CurrentRow.Cells("ID").Value, Integer))

            'Refresh the grid
            If strResult = Windows.Forms.DialogResult.OK Then
                ClearGrid()
                VComboConditionBindingSource.Filter = ""
                grdData.Refresh()
                PopulateGrid()

                'select next row
                If grdData.Rows.Count > 0 Then
                    ' The deleted row was not the last one, so the same index now holds the
                    ' following record.
                    If rowIndex <= grdData.Rows.Count - 1 Then
                        'select the next record
                        grdData.CurrentCell = grdData.Rows(rowIndex).Cells(1)
                    Else
                        ' The deleted row was the last one, so the new last row is selected.
                        If rowIndex >= grdData.Rows.Count Then
                            'select the last record in the list
                            grdData.CurrentCell = grdData.Rows(grdData.Rows.Count - 1).Cells(1)
                        End If
                    End If
                End If
            Else
                'setting focus to the grid retains row color
                grdData.Focus()
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdDelete_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Starts the add dialog with ID 0. The new row is then located by gintNewID, because the local
    ''' ID stays 0.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        'Purpose: Adds a new record
        Try
            'declare local variables
            Dim frm As New dlgCondition
            Dim strResult As DialogResult
            Dim ID As Integer = 0
            Dim rowIndex As Integer

            'display the dialog
            strResult = frm.ShowMe(DialogFormStatus.DialogFormAdd, ID)

            'Refresh the grid
            If strResult = Windows.Forms.DialogResult.OK Then
                ClearGrid()
                VComboConditionBindingSource.Filter = ""
                grdData.Refresh()
                PopulateGrid()
                SetStatus(ListFormStatus.ListFormList)
            Else
                ' On cancel the grid is not refilled; the state follows the rows shown.
                SetStatus(If(grdData.RowCount > 0, ListFormStatus.ListFormList, ListFormStatus.ListFormInitial))
            End If

            'select the added/updated record
            grdData.Focus()
            For rowIndex = 0 To grdData.Rows.Count - 1
                If CType(grdData.Rows(rowIndex).Cells("ID").Value, Integer) = gintNewID Then
                    grdData.CurrentCell = grdData.Rows(rowIndex).Cells(1)
                    Exit For
                End If
            Next

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdAdd_Click")
        End Try
    End Sub

    Private Sub grdData_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grdData.KeyPress
        'Purpose: implements "drill down" behavior when user presses the space bar
        Try
            ' The space bar opens the selected row, like a double-click, unless the database is
            ' read-only.
            If CStr(e.KeyChar) = " " Then
                If grdData.SelectedRows.Count > 0 And Not gblnDBReadOnly Then
                    EditRecord(CType(grdData.SelectedRows(0).Cells("ID").Value, Integer))
                End If
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_KeyPress")
        End Try
    End Sub

    ''' <summary>
    ''' Builds one quoted CSV text from the visible grid columns. The .xlsx branch parses that same
    ''' text back through LoadFromText, so the delimiter, quote and line end must match on both
    ''' sides.
    ''' </summary>
    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        'Purpose: Exports the data to a file
        Try
            Dim strName As String
            Dim strLine As String = ""
            Dim rowindex As Integer
            Dim colindex As Integer
            Dim strReportName As String = ""
            mdiMain.SaveFileDialog.Filter = "Microsoft Office Excel Workbook (*.xlsx)|*.xlsx|CSV (Comma delimited) (*.csv)|*.csv"
            mdiMain.SaveFileDialog.Title = "Export File to"
            mdiMain.SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            mdiMain.SaveFileDialog.FileName = "Condition"
            'Show user the save File Dialog
            If mdiMain.SaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                'Canceled by user
                Exit Sub
            End If

            'show the wait cursor
            Me.UseWaitCursor = True

            'Set the report name
            strReportName = mdiMain.SaveFileDialog.FileName

            'Delete the report first if it exists
            If My.Computer.FileSystem.FileExists(strReportName) Then
                ' Deletes any existing file first. A failure here is raised before any content is
                ' built.
                My.Computer.FileSystem.DeleteFile(strReportName)
            End If

            'Set the form status
            SetStatus(ListFormStatus.ListFormLocked)

            'Need to use StringBuilder because the concatenation operator 
            'slows down processing when the result becomes very large (>10,000 char)
            Dim strText As New System.Text.StringBuilder

            'Use column information for the header
            For colindex = 0 To grdData.ColumnCount - 1
                ' The hidden ID column is skipped. The header loop and the row loop must use the
                ' same Visible test so the fields line up.
                If grdData.Columns(colindex).Visible Then
                    'add the column header
                    strText.Append(ControlChars.Quote & grdData.Columns(colindex).HeaderText & ControlChars.Quote & ",")
                End If
            Next
            strText.Append(ControlChars.NewLine) 'write headers

            'Step through data from the grid
            For rowindex = 0 To grdData.Rows.Count - 1
                'Save the data from this row
                For colindex = 0 To grdData.ColumnCount - 1
                    ' Each field is quoted and embedded quotes are doubled, so ab"c is written as
                    ' "ab""c". Every field, including the last, is followed by a comma.
                    If grdData.Columns(colindex).Visible Then
                        'add the cell data
                        'double quote all items (so if there are commas in the data they don't break the fields), and double embedded quotes
                        strText.Append(ControlChars.Quote & grdData.Rows(rowindex).Cells(colindex).Value.ToString().Replace("""", """""") & ControlChars.Quote & ",")
                    End If
                Next
                strText.Append(ControlChars.NewLine)
            Next

            ' Any other file name is written as CSV text.
            If strReportName.EndsWith("xlsx", StringComparison.OrdinalIgnoreCase) Then
                ' create a file
                Dim excelFile As New IO.FileInfo(strReportName)
                If excelFile.Exists Then
                    excelFile.Delete()
                End If
                Using excelPkg As New OfficeOpenXml.ExcelPackage(excelFile)
                ' The worksheet is named after gobjSettings.RegisteredUserFilename.
                Dim wksheet As OfficeOpenXml.ExcelWorksheet = excelPkg.Workbook.Worksheets.Add(gobjSettings.RegisteredUserFilename)

                ' define the import options so we can control what format Excel uses to import the data.
                Dim format As New OfficeOpenXml.ExcelTextFormat
                format.Delimiter = ","c
                format.TextQualifier = ControlChars.Quote
                ' Must match the ControlChars.NewLine used when the text was built, which is also
                ' CR LF.
                format.EOL = vbCrLf
                wksheet.Cells("A1").LoadFromText(strText.ToString, format)

                ' use the built-in autofit function to set the column widths.
                wksheet.Cells.AutoFitColumns(0)

                '****************************************
                ' set some other properties of the workbook.
                excelPkg.Workbook.Properties.Title = "Conditions"
                excelPkg.Workbook.Properties.Author = "ArboretumDB"
                excelPkg.Workbook.Properties.Comments = ""
                excelPkg.Workbook.Properties.Company = gobjSettings.RegisteredUserFilename
                '****************************************

                excelPkg.Save()
                End Using

            Else
                ' create a FileStream object for the new document and a StreamWriter to write to it
                Dim fs As New IO.FileStream(strReportName, IO.FileMode.Create, IO.FileAccess.Write)
                ' Encoding 0 is the system default ANSI code page, not UTF-8.
                Dim sw As New IO.StreamWriter(fs, System.Text.Encoding.GetEncoding(0))

                sw.Write(strText.ToString) 'Note: strText is a stringbuilder object not a string
                ' Closing the writer flushes it and also closes the underlying FileStream.
                sw.Close()
            End If

            'Display the output
            MessageBox.Show("Export Complete", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdExport_Click")
        Finally
            'return to list status
            SetStatus(ListFormStatus.ListFormList)

            'Reset the cursor
            Me.UseWaitCursor = False
            ' Finally also runs after Exit Sub on a cancelled dialog, so the list state is
            ' restored on every path.
            My.Application.DoEvents()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the visible rows as an HTML table to a fixed file in My Documents and opens it with
    ''' the default handler. Each print overwrites the previous file.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrint.Click
        'Purpose: Prints the current Condition data
        Try
            '********************************************************************************************
            'local variables
            'the index for interating through our output table
            Dim iCounter As Integer = 0
            'the string that will hold our report
            Dim strReport As New System.Text.StringBuilder
            'the filenames for the report
            Dim strReportFile As String
            '********************************************************************************************

            'Create the HTML output (long format)
            With strReport
                'HTML header and build the title
                .Append(gobjSettings.html_top("Condition"))
                '*****************************************************************************************
                'Build the table
                .AppendLine("       <table>")

                '   Build the header columns
                .AppendLine("           <thead>")
                .AppendLine("               <tr>")
                .AppendLine("                   <th><b>Display Order</b></th>")
                .AppendLine("                   <th><b>Description</b></th>")
                .AppendLine("               </tr>")
                .AppendLine("           </thead>")

                '   Add each data row
                For iCounter = 0 To grdData.Rows.Count - 1
                    .AppendLine("           <tr>")
                    ' Cells 1 and 2 are Display Order and Condition, in the column order the
                    ' designer sets. The appended &nbsp; keeps empty cells from collapsing.
                    .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(iCounter).Cells(1).Value.ToString) & "&nbsp;</td>")
                    .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(iCounter).Cells(2).Value.ToString) & "&nbsp;</td>")
                    .AppendLine("           </tr>")
                Next
                .AppendLine("       </table>")

                'Build the footer
                .AppendLine("       <p>Printed: " & Now.ToShortDateString & "</p>")
                'end the HTML file
                .AppendLine("   </body>")
                .AppendLine("</html>")
                '*****************************************************************************************

            End With

            'Save the file to disk
            strReportFile = ""
            With My.Computer.FileSystem
                ' The same file name is used every time, and WriteAllText with False replaces its
                ' contents.
                strReportFile = .SpecialDirectories.MyDocuments & "\ArboretumDB.html"
                .WriteAllText(strReportFile, strReport.ToString, False)
            End With

            'Open the file in the default browser
            System.Diagnostics.Process.Start(strReportFile)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdPrint_Click")
        End Try
    End Sub

#End Region

End Class
