''' <summary>
''' Lists plant status records in a grid and lets the user find, add, edit, delete, export and print
''' them. The table adapter fills the Combos dataset, and the grid shows it through a binding source
''' whose Filter is set by ClearGrid and cleared by the handlers before each reload. Every add, edit
''' or delete goes through dlgPlantStatus; when it returns OK, the grid is cleared, refilled and the
''' cursor moved back to a sensible row. SetStatus records the current ListFormStatus and enables
''' the buttons to match, while Find and Export lock the form during their work and restore a state
''' in their Finally blocks. Each routine passes exceptions to ProcessError with the form and
''' routine name instead of rethrowing them.
''' </summary>
Public Class frmPlantStatus

    ' **************************************************************
    '
    '   Name:       frmPlantStatus
    '   Purpose:    Form for Listing Plant Status table
    '   Date:       26/04/2016
    '
    ' **************************************************************

    ' *********************************************************
    ' Class Property Variables
    ' *********************************************************

    Private _ListFormStatus As ListFormStatus

    ' *******************************************************
    ' Private Subroutine to Set Command Button Status
    ' *******************************************************

    Private Sub SetStatus(ByVal Status As ListFormStatus)

        ' Stores the requested state first, so _ListFormStatus reflects the last call even if
        ' enabling a control throws.
        Try
            _ListFormStatus = Status
            ' Initial allows only Reset, Find and Add, List enables every button and the grid, and
            ' Locked disables them all while a long operation runs.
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

            ' This check runs after the state switch, so read-only mode overrides every state. It
            ' only ever disables fraUpdate; callers that enable it again must call SetStatus
            ' afterwards.
            If gblnDBReadOnly Then
                fraUpdate.Enabled = False
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "SetStatus")
        End Try

    End Sub

    ' *******************************************************
    ' SQL Populate the Grid
    ' *******************************************************

    Private Sub PopulateGrid()

        Dim strFilter As String
        Dim intRowCount As Integer

        Try

            ' Refresh and DoEvents let the label repaint before the blocking Fill call that
            ' follows.
            lblRecords.Text = "Searching..."
            lblRecords.Refresh()
            My.Application.DoEvents()

            ' Reloads the view from the database on each call, so edits made in the dialog appear
            ' after a repopulate.
            V_Combo_PlantStatusTableAdapter.Fill(Combos.v_Combo_PlantStatus)
            grdData.Refresh()

            ' Sorts by the PlantStatus column and sets its glyph to match, because a programmatic
            ' sort does not show an arrow by itself.
            grdData.Sort(grdData.Columns("PlantStatus"), System.ComponentModel.ListSortDirection.Ascending)
            grdData.Columns("PlantStatus").HeaderCell.SortGlyphDirection = SortOrder.Ascending
            ' RowCount is read after the sort and reflects the binding source's current Filter, so
            ' callers clear the filter before calling this.
            intRowCount = grdData.RowCount
            strFilter = ""

            ' Display Record Count
            If intRowCount = 1 Then
                ' Both branches give the same wording; for example 1 gives "1 Plant Status Found"
                ' and 0 gives "0 Plant Status Found".
                strFilter = "1 Plant Status Found"
            Else
                strFilter = intRowCount.ToString & " Plant Status Found"
            End If
            lblRecords.Text = strFilter
            lblRecords.Refresh()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "PopulateGrid")
        End Try

    End Sub

    ' *******************************************************
    ' Clear the Grid
    ' *******************************************************

    Private Sub ClearGrid()

        Try
            ' Keeps the loaded data but limits the view to rows whose ps_ID equals 0. Find and the
            ' dialog handlers set the filter back to empty before repopulating.
            VComboPlantStatusBindingSource.Filter = "ps_ID=0"
            grdData.Refresh()
            lblRecords.Text = ""
            lblRecords.Refresh()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "ClearGrid")
        End Try

    End Sub

    ' *******************************************************
    ' Form Load Function
    ' *******************************************************

    Private Sub frmPlantStatus_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try

            ' The icon, sidebar image and unregistered label are cosmetic and are set before any
            ' data access.
            Me.Icon = My.Resources.arboicon
            pnlSidebar.BackgroundImage = My.Resources.Sidebar

            ' Display Unregistered Label if necessary
            If gobjSettings.RegisteredLevel = 0 Then
                lblUnregistered.Text = gstrUnregisteredLabel
                lblUnregistered.Visible = True
            End If

            ' Reset Controls
            lblRecords.Text = ""

            ' Load the table
            V_Combo_PlantStatusTableAdapter.Connection.ConnectionString = gstrConnectionString
            ' The connection string must be assigned before this first Fill, or the adapter would
            ' use its design-time connection.
            V_Combo_PlantStatusTableAdapter.Fill(Combos.v_Combo_PlantStatus)

            ' Populate Grid
            PopulateGrid()

            ' Set Command Button Status
            SetStatus(ListFormStatus.ListFormList)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "frmPlantStatus_Load")
        End Try

    End Sub

    ' *******************************************************
    ' Find Button Click Function
    ' *******************************************************

    Private Sub cmdFind_Click(sender As Object, e As EventArgs) Handles cmdFind.Click

        ' Locks the buttons while the search runs, so a second click cannot start another fill.
        Try

            ' Set Command Button Status
            SetStatus(ListFormStatus.ListFormLocked)

            ' Clear the Grid
            ClearGrid()

            ' Populate Grid
            VComboPlantStatusBindingSource.Filter = ""
            ' Clearing the filter undoes the one ClearGrid just set; without it, PopulateGrid
            ' would count only the filtered rows.
            grdData.Refresh()
            PopulateGrid()

            ' Enables the grid and frames directly. The Finally block then calls SetStatus again,
            ' which disables fraUpdate once more in read-only mode.
            grdData.Enabled = True
            fraSelect.Enabled = True
            fraView.Enabled = True
            fraUpdate.Enabled = True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdFind_Click")
        Finally
            ' Set Command Button Status
            If grdData.RowCount > 0 Then
                SetStatus(ListFormStatus.ListFormList)
                grdData.Focus()
                grdData.Columns(1).HeaderCell.SortGlyphDirection = SortOrder.Ascending
                grdData.Refresh()
            Else
                SetStatus(ListFormStatus.ListFormInitial)
                cmdFind.Focus()
            End If

        End Try

    End Sub

    ' *******************************************************
    ' Reset Button Click Function
    ' *******************************************************

    Private Sub cmdReset_Click(sender As Object, e As EventArgs) Handles cmdReset.Click

        ' Reset only hides the rows through the filter and goes back to the Initial button state.
        ' The data stays loaded.
        Try

            ' Clear the Grid
            ClearGrid()

            ' Set Command Button Status
            SetStatus(ListFormStatus.ListFormInitial)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdReset_Click")
        End Try

    End Sub

    ' *******************************************************
    ' Grid Double Click Function
    ' *******************************************************

    Private Sub grdData_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grdData.CellMouseDoubleClick

        Dim intID As Integer

        Try

            ' RowIndex is -1 for the header row, so double-clicking a header does nothing.
            ' Read-only databases also skip editing. The ID is read from the first selected row.
            If e.RowIndex > -1 And gblnDBReadOnly = False Then
                intID = CInt(grdData.SelectedRows(0).Cells("ID").Value)
                EditRecord(intID)
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_CellMouseDoubleClick")
        End Try

    End Sub

    ' *******************************************************
    ' Grid Column Header Mouse Click Function - Set Sort Order
    ' *******************************************************

    Private Sub grdData_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grdData.ColumnHeaderMouseClick

        Dim strColumn As String

        Try

            ' Reads the clicked header's text. Sorting itself is left to the grid's own header
            ' handling.
            strColumn = grdData.Columns(e.ColumnIndex).HeaderText

        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_ColumnHeaderMouseClick")
        End Try

    End Sub

    ' *******************************************************
    ' View / Edit Button Click Function
    ' *******************************************************

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click

        Try
            ' Opens the editor for the first selected row's ID, which matches the keyboard and
            ' double-click paths.
            EditRecord(CInt(grdData.SelectedRows(0).Cells("ID").Value))
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdEdit_Click")
        End Try

    End Sub

    ' *******************************************************
    ' Edit Record
    ' *******************************************************

    Private Sub EditRecord(ID As Integer)

        Dim intRow As Integer

        Try

            ' Open Plant Status Edit Form
            Dim dlg As New dlgPlantStatus()
            ' The grid is rebuilt only when the dialog returns OK. On cancel the existing rows
            ' stay as they are.
            If dlg.ShowMe(DialogFormStatus.DialogFormEdit, ID) = Windows.Forms.DialogResult.OK Then

                ' Clear the Grid
                ClearGrid()

                ' Populate Grid
                VComboPlantStatusBindingSource.Filter = ""
                grdData.Refresh()
                PopulateGrid()

            End If

            ' Set Focus on Grid
            grdData.Focus()

            ' Position Grid Cursor on correct Row
            For intRow = 0 To grdData.Rows.Count - 1
                If CInt(grdData.Rows(intRow).Cells("ID").Value) = ID Then
                    grdData.CurrentCell = grdData.Rows(intRow).Cells(1)
                    Exit For
                End If

            Next
        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
        End Try

    End Sub

    ' *******************************************************
    ' Delete Button Click Function
    ' *******************************************************

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click

        Dim intRow As Integer
        Dim intID As Integer

        Try

            ' Save Row Number
            intRow = grdData.CurrentCell.RowIndex
            intID = CInt(grdData.CurrentRow.Cells("ID").Value)

            ' Open Plant Status Edit Form
            Dim dlg As New dlgPlantStatus()
            ' The same dialog is opened in delete mode. The grid is reloaded only if it reports
            ' OK.
            If dlg.ShowMe(DialogFormStatus.DialogFormDelete, intID) = Windows.Forms.DialogResult.OK Then

                ' Clear the Grid
                ClearGrid()

                ' Populate Grid
                VComboPlantStatusBindingSource.Filter = ""
                grdData.Refresh()
                PopulateGrid()

                ' With 5 rows and row 2 deleted, index 2 still exists and is selected. If the last
                ' row (index 4) is deleted, only 4 rows remain, so index 3 is selected instead.
                If grdData.Rows.Count > 0 Then
                    If intRow < grdData.Rows.Count Then
                        grdData.CurrentCell = grdData.Rows(intRow).Cells(1)
                    ElseIf intRow >= grdData.Rows.Count Then
                        grdData.CurrentCell = grdData.Rows(grdData.Rows.Count - 1).Cells(1)
                    End If
                End If

            Else
                ' Set Focus on Grid
                grdData.Focus()

            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdDelete_Click")
        End Try

    End Sub

    ' *******************************************************
    ' Add Button Click Function
    ' *******************************************************

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click

        Dim intRow As Integer
        Dim intID As Integer

        Try

            ' An ID of 0 is passed for a new record, so the dialog has no existing row to load.
            intID = 0
            Dim dlg As New dlgPlantStatus()
            If dlg.ShowMe(DialogFormStatus.DialogFormAdd, intID) = Windows.Forms.DialogResult.OK Then

                ' Clear the Grid
                ClearGrid()

                ' Populate Grid
                VComboPlantStatusBindingSource.Filter = ""
                grdData.Refresh()
                PopulateGrid()
                SetStatus(ListFormStatus.ListFormList)
            Else
                ' On cancel the state follows the current row count, so an empty grid returns to
                ' Initial rather than enabling Edit and Delete.
                SetStatus(If(grdData.RowCount > 0, ListFormStatus.ListFormList, ListFormStatus.ListFormInitial))
            End If

            ' Set Focus on Grid
            grdData.Focus()

            ' Position Grid Cursor on correct Row
            For intRow = 0 To grdData.Rows.Count - 1
                ' Searches for gintNewID, a shared value, because intID stays 0 here. The cursor
                ' moves to the matching row when one is found.
                If CInt(grdData.Rows(intRow).Cells("ID").Value) = gintNewID Then
                    grdData.CurrentCell = grdData.Rows(intRow).Cells(1)
                    Exit For
                End If
            Next

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdAdd_Click")
        End Try

    End Sub

    ' *******************************************************
    ' Grid Key Press Function
    ' *******************************************************

    Private Sub grdData_KeyPress(sender As Object, e As KeyPressEventArgs) Handles grdData.KeyPress

        Try

            ' The space bar acts as a keyboard version of double-click. It opens the first
            ' selected row only when a row is selected and the database is writable.
            If e.KeyChar = " " Then
                If grdData.SelectedRows.Count > 0 And gblnDBReadOnly = False Then
                    EditRecord(CInt(grdData.SelectedRows(0).Cells("ID").Value))
                End If
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_KeyPress")
        End Try

    End Sub

    ' *******************************************************
    ' Export Button Click Function
    ' *******************************************************

    Private Sub cmdExport_Click(sender As Object, e As EventArgs) Handles cmdExport.Click

        Dim intColumn As Integer
        Dim intRow As Integer
        Dim strFile As String = ""
        Dim sb As System.Text.StringBuilder

        Try

            ' Setup the SaveFileDialog
            With mdiMain.SaveFileDialog
                ' Filter index 1 is xlsx and index 2 is csv. The format is later chosen from the
                ' file name's extension, not from the filter index.
                .Filter = "Microsoft Office Excel Workbook (*.xlsx)|*.xlsx|CSV (Comma delimited) (*.csv)|*.csv"
                .Title = "Export File to"
                .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                .FileName = "Plant Status"
            End With

            ' Cancel clicked
            If mdiMain.SaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                ' Exit Sub inside the Try still runs the Finally block, so a cancel also sets the
                ' List state and clears the wait cursor.
                Exit Sub
            End If

            ' Set Cursor to Wait
            Me.UseWaitCursor = True

            ' Retrieve the Filename
            strFile = mdiMain.SaveFileDialog.FileName

            ' Delete the File
            If My.Computer.FileSystem.FileExists(strFile) = True Then
                ' Any existing file is removed first, so both writers below start from an empty
                ' file.
                My.Computer.FileSystem.DeleteFile(strFile)
            End If

            ' Set ListForm Status
            SetStatus(ListFormStatus.ListFormLocked)

            ' Build string of column names
            sb = New System.Text.StringBuilder

            ' Add column names
            For intColumn = 0 To grdData.ColumnCount - 1
                If grdData.Columns(intColumn).Visible = True Then
                    ' Only visible columns are exported. Each header is quoted and followed by a
                    ' comma, so every line ends with a trailing comma.
                    sb.Append("""" & grdData.Columns(intColumn).HeaderText & """,")
                End If
            Next
            sb.Append(vbCrLf)

            'Add values to export
            For intRow = 0 To grdData.Rows.Count - 1
                For intColumn = 0 To grdData.ColumnCount - 1
                    If grdData.Columns(intColumn).Visible = True Then
                        ' Embedded quotes are doubled to follow CSV quoting. For example, the
                        ' value Dead "old" becomes "Dead ""old""", in the output.
                        sb.Append("""" & grdData.Rows(intRow).Cells(intColumn).Value.ToString.Replace("""", """""") & """,")
                    End If
                Next
                sb.Append(vbCrLf)
            Next

            ' Write the file
            If strFile.EndsWith("xlsx", StringComparison.OrdinalIgnoreCase) Then

                ' EPPlus Write XLSX File
                Dim fi As New System.IO.FileInfo(strFile)
                If fi.Exists Then
                    fi.Delete()
                End If
                ' The package writes to the FileInfo path on Save and is disposed by the Using
                ' block.
                Using pck As New OfficeOpenXml.ExcelPackage(fi)
                ' The sheet name and the Company property both come from
                ' gobjSettings.RegisteredUserFilename.
                Dim ws As OfficeOpenXml.ExcelWorksheet = pck.Workbook.Worksheets.Add(gobjSettings.RegisteredUserFilename)
                Dim format As New OfficeOpenXml.ExcelTextFormat()
                format.Delimiter = ","c
                format.TextQualifier = """"c
                format.EOL = vbCrLf
                ' The xlsx sheet is built by parsing the same CSV text. The delimiter, qualifier
                ' and line ending here match how sb was built, so quoted commas stay inside a
                ' single cell.
                ws.Cells("A1").LoadFromText(sb.ToString, format)
                ' AutoFitColumns(0) sizes every used column to its content, with 0 as the minimum
                ' width.
                ws.Cells.AutoFitColumns(0)
                pck.Workbook.Properties.Title = "Plant Status"
                pck.Workbook.Properties.Author = "ArboretumDB"
                pck.Workbook.Properties.Comments = ""
                pck.Workbook.Properties.Company = gobjSettings.RegisteredUserFilename
                pck.Save()
                End Using

            Else

                ' Write CSV File
                Dim fs As New System.IO.FileStream(strFile, IO.FileMode.Create, IO.FileAccess.Write)
                ' GetEncoding(0) requests the default code page rather than UTF-8. Closing the
                ' writer flushes the text and closes the underlying FileStream.
                Dim sw As New System.IO.StreamWriter(fs, System.Text.Encoding.GetEncoding(0))
                sw.Write(sb.ToString)
                sw.Close()

            End If

            ' Inform User
            MessageBox.Show("Export Complete", My.Application.Info.Description, _
            MessageBoxButtons.OK, MessageBoxIcon.Information, _
            MessageBoxDefaultButton.Button1)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdExport_Click")
        Finally

            ' Set ListForm Status
            SetStatus(ListFormStatus.ListFormList)

            ' Reset Cursor
            Me.UseWaitCursor = False
            ' The Finally block always unlocks the form and restores the cursor, whether the
            ' export finished, was cancelled or failed.
            My.Application.DoEvents()
        End Try

    End Sub

    ' *******************************************************
    ' Print Button Click Function
    ' *******************************************************

    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click

        Dim intRow As Integer = 0
        Dim sb As New System.Text.StringBuilder
        Dim strFile As String

        Try

            With sb
                ' gobjSettings.html_top supplies the page head and the opening body. This routine
                ' closes the body and html tags at the end.
                .Append(gobjSettings.html_top("Plant Status"))
                .AppendLine("       <table>")
                .AppendLine("           <thead>")
                .AppendLine("               <tr>")
                .AppendLine("                   <th><b>Status</b></th>")
                .AppendLine("                   <th><b>Keep GPS</b></th>")
                .AppendLine("               </tr>")
                .AppendLine("           </thead>")

                ' Create Body of HTML File
                For intRow = 0 To grdData.Rows.Count - 1
                    .AppendLine("           <tr>")
                    ' Cells 1 and 3 are Status and Keep GPS by column position. Reordering the
                    ' grid columns changes what is printed. The &nbsp; keeps empty cells drawn.
                    .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(intRow).Cells(1).Value.ToString) & "&nbsp;</td>")
                    ' Each value is HTML-encoded, so characters such as < or & in a status show as
                    ' text instead of markup.
                    .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(intRow).Cells(3).Value.ToString) & "&nbsp;</td>")
                    .AppendLine("           </tr>")
                Next

                .AppendLine("       </table>")
                ' The printed date uses the current culture's short date format.
                .AppendLine("       <p>Printed: " & Now().ToShortDateString & "</p>")
                .AppendLine("   </body>")
                .AppendLine("</html>")

            End With

            ' Write the HTML File
            strFile = ""
            With My.Computer.FileSystem
                ' Each print overwrites the same file in My Documents, because the append argument
                ' is False.
                strFile = .SpecialDirectories.MyDocuments & "\ArboretumDB.html"
                .WriteAllText(strFile, sb.ToString, False)
                ' Process.Start opens the file with the program associated with .html files, and
                ' printing is then done from that program.
                System.Diagnostics.Process.Start(strFile)
            End With

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdPrint_Click")
        End Try

    End Sub

End Class
