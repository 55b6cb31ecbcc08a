Imports System.ComponentModel
Imports System.Text
Imports System.Data.SqlClient
Imports System.Windows.Forms.DataGridViewColumnHeaderCell
Imports System.IO
Imports System.Data.SqlTypes
Imports OfficeOpenXml

''' <summary>
''' Lists the v_Combo_Timeframe view. Button and grid availability comes from SetStatus, and each
''' change goes through dlgTimeframe before the grid is reloaded.
''' </summary>
Public Class frmTimeframe
    Private _ListFormStatus As ListFormStatus

#Region "Private Methods"

    Private Sub SetStatus(ByVal Status As ListFormStatus)
        '----------------------------------------------------------------------------------------------------------
        'SUMMARY: This sub sets the user interface to the correct state for the user status

        Try
            _ListFormStatus = Status
            Select Case Status
                Case ListFormStatus.ListFormInitial
                    Me.cmdReset.Enabled = True
                    Me.cmdFind.Enabled = True
                    Me.cmdExport.Enabled = False
                    Me.cmdEdit.Enabled = False
                    Me.cmdAdd.Enabled = True
                    Me.cmdDelete.Enabled = False
                    ' The Initial state keeps Add available so an entry can be created while the
                    ' grid is empty.
                    Me.grdData.Enabled = False
                Case ListFormStatus.ListFormList
                    Me.cmdReset.Enabled = True
                    Me.cmdFind.Enabled = True
                    Me.cmdExport.Enabled = True
                    Me.cmdEdit.Enabled = True
                    Me.cmdAdd.Enabled = True
                    Me.cmdDelete.Enabled = True
                    Me.grdData.Enabled = True
                Case ListFormStatus.ListFormLocked
                    Me.cmdReset.Enabled = False
                    Me.cmdFind.Enabled = False
                    Me.cmdExport.Enabled = False
                    Me.cmdEdit.Enabled = False
                    Me.cmdAdd.Enabled = False
                    Me.cmdDelete.Enabled = False
                    Me.grdData.Enabled = False
            End Select

            'Set any read-only status that changed
            If gblnDBReadOnly Then
                ' Disabling the group box overrides the Add, Edit and Delete settings above, and
                ' nothing in this sub enables it again.
                Me.fraUpdate.Enabled = False
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "SetStatus")
        Finally

        End Try
    End Sub

    Private Sub PopulateGrid()
        '----------------------------------------------------------------------------------------------------------
        'SUMMARY: This procedure will populate the grid with the values from the display view
        '
        'PARAMETERS:    none
        '
        'NOTES:         none
        Try
            ' DoEvents lets the label paint before Fill blocks the UI thread.
            Me.lblRecords.Text = "Searching..."
            Me.lblRecords.Refresh()
            My.Application.DoEvents()

            'Get all the records from the view
            Me.V_Combo_TimeframeTableAdapter.Fill(Me.Combos.v_Combo_Timeframe)
            ' The designer sets ClearBeforeFill, so Fill replaces the table rows instead of
            ' appending to them.
            Me.grdData.Refresh()

            'Sort the grid to display order ascending
            Me.grdData.Sort(Me.grdData.Columns("DisplayOrder"), ListSortDirection.Ascending)
            Me.grdData.Columns("DisplayOrder").HeaderCell.SortGlyphDirection = SortOrder.Ascending

            'Display the number of records
            Dim intRecords As Integer = Me.grdData.RowCount
            Dim strRecordText As String = ""
            If intRecords = 1 Then
                strRecordText = "1 Timeframe Found"
            Else
                strRecordText = intRecords.ToString & " Timeframes Found"
            End If
            Me.lblRecords.Text = strRecordText
            Me.lblRecords.Refresh()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "PopulateGrid")
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Empties the grid and clears the record count label.
    ''' </summary>
    Private Sub ClearGrid()
        '----------------------------------------------------------------------------------------------------------
        'SUMMARY: This function will clear the display grid
        '
        'PARAMETERS:    none
        '
        'NOTES:         none
        Try
            'Filter the DataSource to clear the grid
            Me.VComboTimeframeBindingSource.Filter = "tf_ID=0"
            ' The filter hides rows without discarding the loaded table and stays in place until a
            ' caller sets it back to empty. PopulateGrid does not reset it, so every caller clears
            ' it before reloading.
            Me.grdData.Refresh()
            Me.lblRecords.Text = ""
            Me.lblRecords.Refresh()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "ClearGrid")
        Finally

        End Try
    End Sub

#End Region

#Region "Form Methods"
    Private Sub frmTimeframe_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '----------------------------------------------------------------------------------------------------------
        'SUMMARY: This sub performs all the startup processing for the form
        '           Fills the grid and sets the status to list
        '
        'PARAMETERS:    sender, e  
        '
        'NOTES:         none
        Try
            'Set the form icon
            Me.Icon = My.Resources.arboicon

            'Set the sidebar background image
            Me.pnlSidebar.BackgroundImage = My.Resources.Sidebar

            'If unregistered then show label
            If gobjSettings.RegisteredLevel = 0 Then
                ' A registered level of 0 shows the unregistered label.
                Me.lblUnregistered.Text = gstrUnregisteredLabel
                Me.lblUnregistered.Visible = True
            End If

            'Set all other defaults
            Me.lblRecords.Text = ""

            'Refresh the grid with the connection string
            Me.V_Combo_TimeframeTableAdapter.Connection.ConnectionString = gstrConnectionString
            ' This must follow the connection string assignment. No filter has been set yet, so
            ' all rows are shown on first load.
            PopulateGrid()

            'Set the current status to List
            SetStatus(ListFormStatus.ListFormList)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "frmTimeframe_Load")
        Finally

        End Try
    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        '----------------------------------------------------------------------------------------------------------
        'SUMMARY: This sub reloads all Timeframes
        '
        'PARAMETERS:    sender, e  
        '
        'NOTES:         none
        Try
            'Set the current status to be locked - ready to search
            SetStatus(ListFormStatus.ListFormLocked)

            ' ClearGrid blanks the count label, which PopulateGrid then rewrites.
            ClearGrid()

            'Clear the filter on the DataSource
            Me.VComboTimeframeBindingSource.Filter = ""
            Me.grdData.Refresh()

            'Populate the grid from the query
            PopulateGrid()

            'Set status of form
            Me.grdData.Enabled = True
            Me.fraSelect.Enabled = True
            Me.fraView.Enabled = True
            ' These groups are enabled even on a read-only database, but the Finally block then
            ' calls SetStatus, which disables fraUpdate again, so that call must stay after this
            ' one.
            Me.fraUpdate.Enabled = True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdFind_Click")
        Finally
            'Set the status of the form to be List, no matter what - so that form is editable
            If Me.grdData.RowCount > 0 Then
                SetStatus(ListFormStatus.ListFormList)
                Me.grdData.Focus()
                ' Index 1 is the Display Order column, because index 0 is the hidden ID.
                Me.grdData.Columns(1).HeaderCell.SortGlyphDirection = SortOrder.Ascending
                Me.grdData.Refresh()
            Else
                SetStatus(ListFormStatus.ListFormInitial)
                ' With no rows, the Initial state disables Edit, Delete, Export and the grid, so
                ' focus goes back to Find.
                Me.cmdFind.Focus()

            End If
        End Try
    End Sub

    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        '----------------------------------------------------------------------------------------------------------
        'SUMMARY: This sub clears the grid and allows user to start again
        '
        'PARAMETERS:    sender, e 
        '
        'NOTES:         none
        Try
            'Reset the grid
            ClearGrid()

            'Set the current status to initial
            SetStatus(ListFormStatus.ListFormInitial)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdReset_Click")
        Finally

        End Try
    End Sub

    Private Sub grdData_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdData.CellMouseDoubleClick
        '----------------------------------------------------------------------------------------------------------
        'SUMMARY: Edit the data if the action is over a valid record
        '
        'PARAMETERS:    sender, e 
        '
        'NOTES:         none
        Try
            ' Row index -1 is the column header row. The ID is read from the selected row, not
            ' from e.RowIndex.
            If e.RowIndex > -1 And Not gblnDBReadOnly Then
                'Yes, record selected - which Timeframe?
                EditRecord(CInt(Me.grdData.SelectedRows(0).Cells("ID").Value))
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_CellMouseDoubleClick")
        Finally

        End Try
    End Sub

    Private Sub grdData_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdData.ColumnHeaderMouseClick
        '----------------------------------------------------------------------------------------------------------
        'SUMMARY: Read the header text of the selected column
        '
        'PARAMETERS:    sender, e
        '
        'NOTES:         none
        Try
            Dim strSort As String = Me.grdData.Columns(e.ColumnIndex).HeaderText

        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_ColumnHeaderMouseClick")
        Finally

        End Try
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        '----------------------------------------------------------------------------------------------------------
        'SUMMARY: Edit the highlighted timeframe
        '
        'PARAMETERS:    sender, e 
        '
        'NOTES:         none
        Try
            'Edit the highlighted timeframe
            EditRecord(CInt(Me.grdData.SelectedRows(0).Cells("ID").Value))

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdEdit_Click")
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' The row is reselected by ID after the dialog closes, whether or not the reload ran.
    ''' </summary>
    Private Sub EditRecord(ByVal ID As Integer)
        '----------------------------------------------------------------------------------------------------------
        'SUMMARY:   Show the editor for the requested timeframe
        '
        'PARAMETERS:  ID
        '
        'NOTES:         none
        Try
            'Declare variables
            Dim dlg As New dlgTimeframe()
            Dim i As Integer

            'Send this to the dialog form for display
            If dlg.ShowMe(DialogFormStatus.DialogFormEdit, ID) = Windows.Forms.DialogResult.OK Then
                Call ClearGrid()
                'Clear the filter on the DataSource
                Me.VComboTimeframeBindingSource.Filter = ""
                Me.grdData.Refresh()

                'Feedback the dialog changes into the grid
                Call PopulateGrid()
            End If

            'Set focus to the grid
            Me.grdData.Focus()

            'Set focus on current record and display
            For i = 0 To Me.grdData.Rows.Count - 1
                If CInt(Me.grdData.Rows(i).Cells("ID").Value) = ID Then
                    ' Column 0 holds the hidden ID, and a hidden cell cannot become the current
                    ' cell, so the visible Display Order cell at index 1 is used.
                    Me.grdData.CurrentCell = Me.grdData.Rows(i).Cells(1)
                    Exit For 'If we find it, we obviously don't need to keep looking.
                End If
            Next

        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
        Finally

        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        '----------------------------------------------------------------------------------------------------------
        'SUMMARY: Delete the highlighted timeframe
        '
        'PARAMETERS:    sender, e 
        '
        'NOTES:         none
        Try
            'Declare variables
            Dim intIndex As Integer = Me.grdData.CurrentCell.RowIndex()
            Dim dlg As New dlgTimeframe()

            'Send this to the dialog form for display
            If dlg.ShowMe(DialogFormStatus.DialogFormDelete, CInt(Me.grdData.CurrentRow.Cells("ID").Value)) = Windows.Forms.DialogResult.OK Then
                Call ClearGrid()
                'Clear the filter on the DataSource
                Me.VComboTimeframeBindingSource.Filter = ""
                Me.grdData.Refresh()

                'Feedback the dialog changes into the grid
                Call PopulateGrid()

                'Tidy the selection
                If Me.grdData.Rows.Count > 0 Then
                    ' The index is taken before the reload because the reload resets the current
                    ' cell. For example, with five rows, deleting row 2 leaves four rows and
                    ' selects the new row 2, which was row 3; deleting row 4 selects row 3, the
                    ' new last row.
                    If intIndex < Me.grdData.Rows.Count Then
                        'Select the record after - index will be the same as before as the records move up
                        Me.grdData.CurrentCell = Me.grdData.Rows(intIndex).Cells(1)
                    ElseIf intIndex >= Me.grdData.Rows.Count Then
                        'Record was the last record on the grid
                        'Select the record before (which will be at count -1)
                        Me.grdData.CurrentCell = Me.grdData.Rows(Me.grdData.Rows.Count - 1).Cells(1)
                    End If
                End If
            Else
                'Cancelled delete - set focus back to grid
                Me.grdData.Focus()
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdDelete_Click")
        Finally

        End Try
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        '----------------------------------------------------------------------------------------------------------
        'SUMMARY: Add a new timeframe
        '
        'PARAMETERS:    sender, e 
        '
        'NOTES:         none
        Try
            'Declare variables
            Dim intTaxa_ID As Integer = Nothing
            Dim dlg As New dlgTimeframe()
            Dim i As Integer

            'Send this to the dialog form for display
            If dlg.ShowMe(DialogFormStatus.DialogFormAdd, intTaxa_ID) = Windows.Forms.DialogResult.OK Then
                Call ClearGrid()
                'Clear the filter on the DataSource
                Me.VComboTimeframeBindingSource.Filter = ""
                Me.grdData.Refresh()

                'Feedback the dialog changes into the grid
                Call PopulateGrid()
                Call SetStatus(ListFormStatus.ListFormList)
            Else
                ' A cancelled add returns the form to the state that matches the rows shown.
                Call SetStatus(If(grdData.RowCount > 0, ListFormStatus.ListFormList, ListFormStatus.ListFormInitial))
            End If

            'Set focus to the grid
            Me.grdData.Focus()

            'Set focus on the new record and display
            For i = 0 To Me.grdData.Rows.Count - 1
                ' Selects the row whose ID equals gintNewID; if none matches, the selection is
                ' left as it is.
                If CInt(Me.grdData.Rows(i).Cells("ID").Value) = gintNewID Then
                    Me.grdData.CurrentCell = Me.grdData.Rows(i).Cells(1)
                    Exit For 'If we find it, we obviously don't need to keep looking.
                End If
            Next

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdAdd_Click")
        Finally

        End Try
    End Sub

    Private Sub grdData_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grdData.KeyPress
        '----------------------------------------------------------------------------------------------------------
        'SUMMARY: Trap for a space bar key press and use as a secondary double-click for table entry
        '
        'PARAMETERS:    sender, e 
        '
        'NOTES:         none
        Try
            If e.KeyChar = " " Then
                ' This uses the same read-only guard as a double-click, so the space key cannot
                ' open the editor on a read-only database.
                If Me.grdData.SelectedRows.Count > 0 And Not gblnDBReadOnly Then
                    EditRecord(CInt(Me.grdData.SelectedRows(0).Cells("ID").Value))
                End If
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_KeyPress")
        Finally

        End Try
    End Sub
#End Region

#Region "Import / Export"

    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        '----------------------------------------------------------------------------------------------------------
        'SUMMARY:   Export out search results
        '
        'PARAMETERS:    sender, e  
        '
        'NOTES:         none
        Try
            Dim intRow As Integer, intColumn As Integer
            Dim strFilename As String = ""

            'Get the location of the output file
            With mdiMain.SaveFileDialog
                .Filter = "Microsoft Office Excel Workbook (*.xlsx)" _
                        & "|*.xlsx|CSV (Comma delimited) (*.csv)|*.csv"
                .Title = "Export File to"
                .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                .FileName = "Timeframe"
            End With

            ' Exit Sub inside the Try still runs the Finally block, so cancelling the dialog also
            ' puts the form into the List state and clears the wait cursor.
            If mdiMain.SaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            Else
                'Lock up user while we work
                Me.UseWaitCursor = True
                strFilename = mdiMain.SaveFileDialog.FileName
                If My.Computer.FileSystem.FileExists(strFilename) Then
                    ' Any existing file is removed before writing, so a failed export leaves no
                    ' old copy behind.
                    My.Computer.FileSystem.DeleteFile(strFilename)
                End If
            End If

            'Set status so that user cannot do anything while exporting
            SetStatus(ListFormStatus.ListFormLocked)

            'Create a new string builder to work from
            Dim csv_file_content As New StringBuilder

            'Assemble the columns from the grid (not the dataset itself)
            For intColumn = 0 To grdData.ColumnCount - 1
                ' The hidden ID column is skipped, so exports hold only Display Order and
                ' Timeframe.
                If grdData.Columns(intColumn).Visible Then
                    csv_file_content.Append("""" & grdData.Columns(intColumn).HeaderText & """,")
                End If
            Next

            'Add line feed on end of record
            csv_file_content.Append(vbCrLf)

            'Now assemble the data one line at a time
            For intRow = 0 To grdData.Rows.Count - 1

                'Add the Cells
                For intColumn = 0 To grdData.ColumnCount - 1
                    If grdData.Columns(intColumn).Visible Then
                        ' Each value is quoted, embedded quotes are doubled and every field ends
                        ' with a comma. The value a"b is written as "a""b", and each line ends
                        ' with a trailing comma.
                        csv_file_content.Append("""" & grdData.Rows(intRow).Cells(intColumn).Value.ToString.Replace("""", """""") & """,")
                    End If
                Next

                'Add line feed on end of record
                csv_file_content.Append(vbCrLf)
            Next

            'Save the file according to the type
            If strFilename.EndsWith("xlsx", StringComparison.OrdinalIgnoreCase) Then
                Dim fi As New FileInfo(strFilename)
                If fi.Exists Then
                    fi.Delete()
                End If
                Using pck As New ExcelPackage(fi)
                ' The worksheet takes its name from RegisteredUserFilename.
                Dim ws As ExcelWorksheet = pck.Workbook.Worksheets.Add(gobjSettings.RegisteredUserFilename)
                Dim txtF As New ExcelTextFormat()
                txtF.Delimiter = ","c
                txtF.TextQualifier = """"c
                txtF.EOL = vbCrLf
                ' The workbook is loaded from the same CSV text with the same delimiter, qualifier
                ' and line ending, so both formats share one quoting rule.
                ws.Cells("A1").LoadFromText(csv_file_content.ToString, txtF)
                ws.Cells.AutoFitColumns(0)
                pck.Workbook.Properties.Title = "Timeframes"
                pck.Workbook.Properties.Author = "ArboretumDB"
                pck.Workbook.Properties.Comments = ""
                pck.Workbook.Properties.Company = gobjSettings.RegisteredUserFilename
                pck.Save()
                End Using
            Else
                Dim objFilestream As New FileStream(strFilename, FileMode.Create, FileAccess.Write)
                ' GetEncoding(0) gives the system default ANSI code page on .NET Framework, so
                ' characters outside that code page are not kept.
                Dim objstreamwriter As New StreamWriter(objFilestream, System.Text.Encoding.GetEncoding(0))
                objstreamwriter.Write(csv_file_content.ToString)
                objstreamwriter.Close()
            End If

            MessageBox.Show("Export Complete", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdExport_Click")
        Finally
            ' The Finally block always sets the List state, even if the grid was cleared or empty
            ' before the export.
            SetStatus(ListFormStatus.ListFormList)
            Me.UseWaitCursor = False
            My.Application.DoEvents()
        End Try
    End Sub
#End Region

#Region "Print function"

    ''' <summary>
    ''' This writes the grid to a fixed HTML file in My Documents, overwriting it each time, and
    ''' opens the file with the default handler for .html files.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        '----------------------------------------------------------------------------------------------------------
        'SUMMARY: Print the timeframe grid
        '
        'PARAMETERS: sender, e
        '
        'NOTES: none
        Try
            'Declare variables
            Dim i As Integer = 0
            Dim strHTMLDoc As New StringBuilder

            'Write out HTML
            With strHTMLDoc
                .Append(gobjSettings.html_top("Timeframe"))
                .AppendLine("       <table>")
                .AppendLine("           <thead>")
                .AppendLine("               <tr>")
                .AppendLine("                   <th><b>Display Order</b></th>")
                .AppendLine("                   <th><b>Timeframe</b></th>")
                .AppendLine("               </tr>")
                .AppendLine("           </thead>")

                For i = 0 To Me.grdData.Rows.Count - 1
                    .AppendLine("           <tr>")
                    ' The &nbsp; keeps an empty value from collapsing its table cell.
                    .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(Me.grdData.Rows(i).Cells(1).Value.ToString) & "&nbsp;</td>")
                    .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(Me.grdData.Rows(i).Cells(2).Value.ToString) & "&nbsp;</td>")
                    .AppendLine("           </tr>")
                Next

                ' Close the table
                .AppendLine("       </table>")
                ' The date uses the current culture's short date format.
                .AppendLine("       <p>" & "Printed: " & DateAndTime.Now.ToShortDateString & "</p>")
                ' These closing tags require html_top to leave body and html open.
                .AppendLine("   </body>")
                .AppendLine("</html>")
            End With

            'Set the HTML temp file for printing.
            Dim strFile As String = ""
            With My.Computer.FileSystem
                strFile = .SpecialDirectories.MyDocuments & "\" & "ArboretumDB.html"
                .WriteAllText(strFile, strHTMLDoc.ToString, False)
            End With

            'Display the html page
            System.Diagnostics.Process.Start(strFile)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdPrint_Click")
        Finally

        End Try
    End Sub

#End Region

End Class
