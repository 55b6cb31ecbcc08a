Imports System.Text
Imports System.IO

Public Class frmRiskInspType
    Private _ListFormStatus As ListFormStatus

    Private Sub SetStatus(ByVal Status As ListFormStatus)
        'Purpose: Set which form elements are enabled depending
        '             on whether a record exists, or is required
        Try
            'Track the current state of the form
            _ListFormStatus = Status

            Select Case Status
                Case ListFormStatus.ListFormInitial
                    'Set Search buttons
                    cmdReset.Enabled = True
                    cmdFind.Enabled = True
                    'Set Export buttons
                    cmdExport.Enabled = False
                    'Set View/Update Buttons
                    cmdEdit.Enabled = False
                    cmdAdd.Enabled = True
                    cmdDelete.Enabled = False
                    'Set Grid status
                    grdData.Enabled = False

                Case ListFormStatus.ListFormList
                    'Set Search buttons
                    cmdReset.Enabled = True
                    cmdFind.Enabled = True
                    'Set Export buttons
                    cmdExport.Enabled = True
                    'Set View/Update Buttons
                    cmdEdit.Enabled = True
                    cmdAdd.Enabled = True
                    cmdDelete.Enabled = True
                    'Set Grid status
                    grdData.Enabled = True

                Case ListFormStatus.ListFormLocked
                    'Set Search buttons
                    cmdReset.Enabled = False
                    cmdFind.Enabled = False
                    'Set Export buttons
                    cmdExport.Enabled = False
                    'Set View/Update Buttons
                    cmdEdit.Enabled = False
                    cmdAdd.Enabled = False
                    cmdDelete.Enabled = False
                    'Set Grid status
                    grdData.Enabled = False

            End Select

            ' Nothing in this method sets fraUpdate back to True. cmdFind_Click re-enables it and
            ' then calls SetStatus, so this check must stay after the Select Case to win over it.
            If gblnDBReadOnly Then
                'Disable any controls that update the database
                fraUpdate.Enabled = False
            End If


        Catch ex As Exception
            ProcessError(ex, Me.Name, "SetStatus")
        End Try
    End Sub

    ''' <summary>
    ''' RowCount counts only the rows that pass the current filter. With ClearBeforeFill set in the
    ''' designer, Fill replaces the table rather than appending to it. The sort looks the column up
    ''' by its grid name "Code", not by the data property it_code.
    ''' </summary>
    Private Sub PopulateGrid()
        'Purpose: Fill the datagrid with any records that match the filter
        Try
            Dim lngCount As Integer
            Dim strResults As String

            'Set record count
            lblRecords.Text = "Searching..."
            ' Refresh and DoEvents let "Searching..." paint before the blocking Fill. DoEvents
            ' also runs any queued clicks, which is why callers lock the form first.
            lblRecords.Refresh()
            My.Application.DoEvents()

            'Fill dataset
            V_List_InspectionTypeTableAdapter.Fill(Lists.v_List_InspectionType)

            'Update the grid
            grdData.Refresh()

            'Apply default sort order
            grdData.Sort(grdData.Columns("Code"), System.ComponentModel.ListSortDirection.Ascending)
            grdData.Columns("Code").HeaderCell.SortGlyphDirection = SortOrder.Ascending

            'Update the record count display
            lngCount = grdData.RowCount
            strResults = ""
            ' For example, 1 gives "1 Inspection Type Found" and 0 gives "0 Inspection Types
            ' Found".
            If lngCount = 1 Then
                strResults = "1 Inspection Type Found"
            Else
                strResults = lngCount.ToString & " Inspection Types Found"
            End If
            lblRecords.Text = strResults
            lblRecords.Refresh()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "PopulateGrid")
        End Try
    End Sub

    ''' <summary>
    ''' Hides rows with a binding-source filter instead of emptying Lists.v_List_InspectionType. The
    ''' filter stays until a caller sets it back to "", so every caller must clear it before calling
    ''' PopulateGrid, or the refilled rows stay hidden and the count shows 0.
    ''' </summary>
    Private Sub ClearGrid()
        'Purpose: Remove all records from the grid
        Try
            'Set filter to no records
            VListInspectionTypeBindingSource.Filter = "it_ID=0"

            'Update grid display
            grdData.Refresh()
            lblRecords.Text = ""
            lblRecords.Refresh()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "ClearGrid")
        End Try
    End Sub

    ''' <summary>
    ''' The connection string must be set before the first Fill. Unlike cmdFind, Load sets the List
    ''' status even when no rows are found.
    ''' </summary>
    Private Sub frmRiskInspType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'Set form icon
            Me.Icon = My.Resources.arboicon
            pnlSidebar.BackgroundImage = My.Resources.Sidebar

            'Set Registration status
            If gobjSettings.RegisteredLevel = 0 Then
                lblUnregistered.Text = gstrUnregisteredLabel
                lblUnregistered.Visible = True
            End If

            'Clear Record count
            lblRecords.Text = ""
            'Initialise database connection
            V_List_InspectionTypeTableAdapter.Connection.ConnectionString = gstrConnectionString
            'Fill list to the grid
            PopulateGrid()

            'Explicitly set display status
            SetStatus(ListFormStatus.ListFormList)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "frmRiskInspType_Load")
        End Try
    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Try
            ' Locked before the refill so no button can be used while PopulateGrid runs DoEvents.
            SetStatus(ListFormStatus.ListFormLocked)

            'Empty the grid
            ClearGrid()

            'Remove the filter, all records which meet 
            'join requirements will be shown.
            'NB: The code which populates the combo on the lookup
            'form now uses the v_List_InspectionType view, which
            'applies additional criteria.
            VListInspectionTypeBindingSource.Filter = ""
            grdData.Refresh()
            'Fill list to the grid
            PopulateGrid()

            grdData.Enabled = True
            fraSelect.Enabled = True
            fraView.Enabled = True
            ' When gblnDBReadOnly is set, the SetStatus call in the Finally block disables
            ' fraUpdate again, so this line only lasts for writable databases.
            fraUpdate.Enabled = True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdFind_Click")
        Finally
            ' Finally also runs after ProcessError, so the status always follows the rows actually
            ' shown. With zero rows the form falls back to Initial, where Edit and Delete are off
            ' because they read a selected or current row.
            If grdData.RowCount > 0 Then
                SetStatus(ListFormStatus.ListFormList)

                'Set the focus on the data grid
                grdData.Focus()

                'Explicitly set the initial sort order of the data grid
                grdData.Columns.Item(1).HeaderCell.SortGlyphDirection = SortOrder.Ascending
                'Make sure grid displays selected cell
                grdData.Refresh()
            Else
                SetStatus(ListFormStatus.ListFormInitial)
                'Set the focus on the find button
                cmdFind.Focus()
            End If
        End Try

    End Sub

    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        Try
            'Empty the grid
            ClearGrid()

            'Explicitly set display status
            SetStatus(ListFormStatus.ListFormInitial)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdReset_Click")
        End Try
    End Sub

    Private Sub grdData_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdData.CellMouseDoubleClick
        Try
            ' RowIndex -1 is the header row. The edit uses SelectedRows(0); with FullRowSelect and
            ' MultiSelect off, that is the row just clicked.
            If e.RowIndex > -1 And Not gblnDBReadOnly Then
                EditRecord(CInt(grdData.SelectedRows(0).Cells("ID").Value))
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_CellMouseDoubleClick")
        End Try
    End Sub

    Private Sub grdData_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdData.ColumnHeaderMouseClick
        'Purpose: Sort the grid in Ascending/Descending order
        Dim strColumn As String
        Try
            'Save the column name to focus on
            strColumn = grdData.Columns.Item(e.ColumnIndex).HeaderText

        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_ColumnHeaderMouseClick")
        End Try
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Try
            EditRecord(CInt(grdData.SelectedRows(0).Cells("ID").Value))
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdEdit_Click")
        End Try

    End Sub
    ''' <summary>
    ''' Reloads only when the dialog returns OK. It reselects the row with this ID whether or not a
    ''' reload happened; if no row matches, the current cell is left as it was.
    ''' </summary>
    Private Sub EditRecord(ByVal ID As Integer)
        Dim i As Integer
        Dim frmDetail As dlgRiskInspType
        Try
            frmDetail = New dlgRiskInspType

            If frmDetail.ShowMe(DialogFormStatus.DialogFormEdit, ID) = Windows.Forms.DialogResult.OK Then
                ClearGrid()

                'Remove the filter, all records which meet 
                'join requirements will be shown.
                'NB: The code which populates the combo on the lookup
                'form now uses the v_List_InspectionType view, which
                'applies additional criteria.
                VListInspectionTypeBindingSource.Filter = ""
                grdData.Refresh()

                'Fill list to the grid
                PopulateGrid()
            End If

            ' Make sure return to edited/added row
            grdData.Focus()
            For i = 0 To grdData.Rows.Count - 1
                If CInt(grdData.Rows.Item(i).Cells("ID").Value) = ID Then
                    ' Cells(1) rather than Cells(0), because column 0 is the hidden ID column and
                    ' a hidden cell cannot become the current cell.
                    grdData.CurrentCell = grdData.Rows.Item(i).Cells(1)
                    Exit For
                End If
            Next
        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        ' Saved before the dialog because the refill replaces every row. Afterwards the same index
        ' points at the row that followed the deleted one.
        Dim intCurrentRow As Integer
        Try

            'Save the current selected cell
            intCurrentRow = grdData.CurrentCell.RowIndex

            Dim frmDetail As dlgRiskInspType
            frmDetail = New dlgRiskInspType

            If frmDetail.ShowMe(DialogFormStatus.DialogFormDelete, CInt(grdData.CurrentRow.Cells("ID").Value)) = Windows.Forms.DialogResult.OK Then
                ClearGrid()

                'Remove the filter, all records which meet 
                'join requirements will be shown.
                'NB: The code which populates the combo on the lookup
                'form now uses the v_List_InspectionType view, which
                'applies additional criteria.
                VListInspectionTypeBindingSource.Filter = ""
                grdData.Refresh()

                'Fill list to the grid
                PopulateGrid()

                'Make sure the previously selected item is in view
                'Set the focus on the previous row
                If grdData.Rows.Count > 0 Then
                    'Check if we were not on the last row
                    If intCurrentRow < grdData.Rows.Count Then
                        ' For example, with 5 rows and index 2 deleted, 4 rows remain and index 2
                        ' now holds the old row 3. If the last row (index 4) was deleted, the next
                        ' branch selects the new last row, index 3.
                        grdData.CurrentCell = grdData.Rows.Item(intCurrentRow).Cells(1)

                    ElseIf intCurrentRow >= grdData.Rows.Count Then
                        'Make sure that focus returns to the last row
                        grdData.CurrentCell = grdData.Rows.Item(grdData.Rows.Count - 1).Cells(1)
                    End If
                End If

            Else
                'If the user cancels the action
                'Make sure the grid has the focus
                grdData.Focus()
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdDelete_Click")
        End Try

    End Sub

    ''' <summary>
    ''' ID 0 requests a new record. The row reselected afterwards is the one whose ID equals
    ''' gintNewID, not intNewID, which stays 0 here.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim intNewID As Integer
        Dim frmDetail As dlgRiskInspType
        Dim i As Integer

        Try
            'Set ID of 0 for new record initialisation
            intNewID = 0

            frmDetail = New dlgRiskInspType

            If frmDetail.ShowMe(DialogFormStatus.DialogFormAdd, intNewID) = Windows.Forms.DialogResult.OK Then
                ClearGrid()

                'Remove the filter, all records which meet 
                'join requirements will be shown.
                'NB: The code which populates the combo on the lookup
                'form now uses the v_List_InspectionType view, which
                'applies additional criteria.
                VListInspectionTypeBindingSource.Filter = ""
                grdData.Refresh()

                'Fill list to the grid
                PopulateGrid()
                SetStatus(ListFormStatus.ListFormList)
            Else
                SetStatus(If(grdData.RowCount > 0, ListFormStatus.ListFormList, ListFormStatus.ListFormInitial))
            End If

            ' Make sure return to edited/added row
            grdData.Focus()
            For i = 0 To grdData.Rows.Count - 1
                If CInt(grdData.Rows.Item(i).Cells("ID").Value) = gintNewID Then
                    grdData.CurrentCell = grdData.Rows.Item(i).Cells(1)
                    Exit For
                End If
            Next
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdAdd_Click")
        End Try

    End Sub

    Private Sub grdData_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grdData.KeyPress
        Try
            'Allow users to tab to grid and then initiate dialog form by pressing the spacebar
            If CStr(e.KeyChar) = " " Then
                ' The grid stays enabled in read-only mode, so the read-only check is repeated
                ' here as in the double-click handler.
                If grdData.SelectedRows.Count > 0 And Not gblnDBReadOnly Then
                    EditRecord(CInt(grdData.SelectedRows(0).Cells("ID").Value))
                End If
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_KeyPress")
        End Try
    End Sub

    ''' <summary>
    ''' Builds one quoted, comma-separated text and then either loads it into a worksheet or writes
    ''' it out as it stands. Each field is followed by a comma, including the last, and embedded
    ''' quotes are doubled: Big "Oak" becomes "Big ""Oak""".
    ''' </summary>
    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        '*************************************************************************************************
        'Updated version of Export routine - will add in extra filters as new options become available
        'NB Need to update routine as more filters extend criterias
        'NB Ensure that column headings remain in line with returned datasets as new columns are added to 
        '    the grid display on the list forms.

        Dim s As StringBuilder
        Dim lngLoop As Integer
        Dim intColumn As Integer
        Dim fs As FileStream = Nothing
        Dim w As StreamWriter = Nothing
        Dim strFilename As String


        Try

            'Initialise filename
            strFilename = ""

            'Get filename to export to
            'Reinstated xlsx file extension - files saved from Excel have xlsx extension, not xls
            mdiMain.SaveFileDialog.Filter = "Microsoft Office Excel Workbook (*.xlsx)|*.xlsx|CSV (Comma delimited) (*.csv)|*.csv"
            mdiMain.SaveFileDialog.Title = "Export File to"
            mdiMain.SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            mdiMain.SaveFileDialog.FileName = "Inspection Type"

            'Show the save dialog
            If mdiMain.SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                ' Exit Sub inside Try still runs Finally, so cancelling also sets the List status
                ' and clears the wait cursor.
                Exit Sub
            Else
                'Start wait cursor...
                Me.UseWaitCursor = True
                'Get filename from dialog
                strFilename = mdiMain.SaveFileDialog.FileName
            End If

            'Overwrite any existing file
            If My.Computer.FileSystem.FileExists(strFilename) Then
                ' Any existing file is deleted before the export starts, so its old content is
                ' gone even if the export then fails.
                My.Computer.FileSystem.DeleteFile(strFilename)
            End If
 
            'Initialse status
            SetStatus(ListFormStatus.ListFormLocked)

            'Set up new stringbuilder object for the export data
            s = New StringBuilder

            'Loop through the exported columns
            For intColumn = 0 To (grdData.ColumnCount - 1)
                ' Header and data loops must apply the same Visible test so that headings line up
                ' with values. The hidden ID column is left out of both.
                If grdData.Columns(intColumn).Visible Then
                    'Write column header text in quotes followed by comma
                    s.Append(Chr(34) & grdData.Columns(intColumn).HeaderText & Chr(34) & ",")
                End If
            Next
            'Add newline/carriage return to string content
            s.Append(vbNewLine)

            'Loop through filtered list
            For lngLoop = 0 To (grdData.Rows.Count - 1)
                'Loop through exported fields
                For intColumn = 0 To (grdData.ColumnCount - 1)
                    If grdData.Columns(intColumn).Visible Then
                        'Export field content
                        s.Append(Chr(34) & grdData.Rows(lngLoop).Cells(intColumn).Value.ToString.Replace(Chr(34), Chr(34) & Chr(34)) & Chr(34) & ",")
                    End If
                Next

                'Add newline/carriage return to string content
                s.Append(vbNewLine)
            Next

            If strFilename.EndsWith("xlsx", StringComparison.OrdinalIgnoreCase) Then
                'Export to Excel
                'Requires reference to EPPlus to manipulate spreadsheet, using Package object
                Dim fi As New FileInfo(strFilename)
                If (fi.Exists) Then
                    fi.Delete()
                End If
                Using pck As New OfficeOpenXml.ExcelPackage(fi)
                Dim ws As OfficeOpenXml.ExcelWorksheet = pck.Workbook.Worksheets.Add(gobjSettings.RegisteredUserFilename)
                Dim format As New OfficeOpenXml.ExcelTextFormat
                format.Delimiter = ","c
                format.TextQualifier = """"c
                ' Must match the vbNewLine used to end each row above, or LoadFromText will not
                ' split the text into rows.
                format.EOL = vbCrLf
                ws.Cells("A1").LoadFromText(s.ToString, format)
                ' Fits columns to their content with no minimum width.
                ws.Cells.AutoFitColumns(0)

                pck.Workbook.Properties.Title = "Risk Inspection Types"
                pck.Workbook.Properties.Author = "ArboretumDB"
                pck.Workbook.Properties.Comments = ""
                pck.Workbook.Properties.Company = gobjSettings.RegisteredUserFilename

                pck.Save()
                End Using
            Else
                'Export to CSV
                fs = New FileStream(strFilename, FileMode.Create, FileAccess.Write)
                ' Encoding.Default is the system ANSI code page; characters outside it are not
                ' written as typed.
                w = New StreamWriter(fs, System.Text.Encoding.Default)
                w.Write(s.ToString)
                'Close output stream
                w.Close()
            End If

            MessageBox.Show("Export Complete", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        Catch ex As Exception
            ' Finally still runs after this, restoring the List status and the cursor.
            ProcessError(ex, Me.Name, "cmdExport_Click")
            Exit Sub
        Finally
            'Make sure any output stream is closed
            If w IsNot Nothing Then w.Close()
            If fs IsNot Nothing Then fs.Close()

            'Make sure we remove the wait cursor
            SetStatus(ListFormStatus.ListFormList)

            'Turn off cursor hourglass
            Me.UseWaitCursor = False
            My.Application.DoEvents()
        End Try

    End Sub

    ''' <summary>
    ''' Writes to the fixed file ArboretumDB.html in My Documents, replacing it on each run, then
    ''' opens it with the default handler. Cells(1) and Cells(2) are Code and Description by
    ''' position, so the designer's column order must stay as it is.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        'Purpose: Export displayed records to HTML for printing
        '********************************************
        'Updated copy of export routine - removed filtering to simplify

        Dim i As Integer
        Dim s As StringBuilder

        Try
            i = 0

            'Set up new stringbuilder object for the export data
            s = New StringBuilder

            'Write HTML document header and Title
            With s
                ' The output of html_top must open html and body, since both are closed below.
                .Append(gobjSettings.html_top("Risk Inspection Type"))

                'Define table
                .AppendLine("       <table>")
                'Write column header text 
                .AppendLine("           <thead>")
                .AppendLine("               <tr>")
                .AppendLine("                   <th><b>Code</b></th>")
                .AppendLine("                   <th><b>Description</b></th>")
                .AppendLine("               </tr>")
                .AppendLine("           </thead>")

                'Loop through filtered list
                For i = 0 To grdData.Rows.Count - 1
                    'Wrap each row in tablewrite name details
                    .AppendLine("           <tr>")
                    ' The trailing &nbsp; keeps an empty value from leaving a collapsed cell.
                    .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(i).Cells(1).Value.ToString) & "&nbsp;</td>")
                    .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(i).Cells(2).Value.ToString) & "&nbsp;</td>")
                    .AppendLine("           </tr>")
                Next

                .AppendLine("       </table>")
                ' The short date format follows the current culture.
                .AppendLine("       <p>Printed: " & Now.ToShortDateString & "</p>")
                .AppendLine("   </body>")
                .AppendLine("</html>")
            End With

            'Write to file
            Dim filename As String = ""
            With My.Computer.FileSystem
                filename = .SpecialDirectories.MyDocuments & "\ArboretumDB.html"
                .WriteAllText(filename, s.ToString, False)
            End With

            'Show in browser
            System.Diagnostics.Process.Start(filename)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdPrint_Click")
            Exit Sub
        End Try
    End Sub

End Class
