' Lists zoning records in a grid and lets the user find, add, edit, delete, export and print them.
' PopulateGrid fills the grid's table from the database and sorts it by Code, and ClearGrid
' empties the view with a binding-source filter; each action that changes data clears the filter
' and repopulates afterwards. SetStatus switches the buttons and grid between an initial, a list
' and a locked state, and records the state in _ListFormStatus. Add, edit and delete go through
' the dlgZoning dialog, and the list refreshes only when the dialog returns OK. Export and print
' read values straight from the grid rows.
Imports System.Text

Public Class frmZoning

    ''' <summary>
    ''' The state most recently passed to SetStatus; nothing in this form reads it back.
    ''' </summary>
    Private _ListFormStatus As ListFormStatus

    ''' <summary>
    ''' Enables the buttons and grid for one state: Initial allows only reset, find and add; List
    ''' enables everything; Locked disables everything. A read-only database then disables fraUpdate
    ''' whatever the state.
    ''' </summary>
    Private Sub SetStatus(ByVal Status As ListFormStatus)
        Try
            _ListFormStatus = Status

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
            End Select

            ' This check runs after the Select, so the read-only rule takes precedence over every
            ' state.
            If gblnDBReadOnly Then
                fraUpdate.Enabled = False
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "SetStatus")
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the zoning view from the database, sorts it and shows the count. The connection
    ''' string must already be set (see frmZoning_Load).
    ''' </summary>
    Private Sub PopulateGrid()
        Dim strMsg As String = ""

        Try
            lblRecords.Text = "Searching..."
            lblRecords.Refresh()
            ' Lets "Searching..." paint before Fill blocks the UI thread.
            My.Application.DoEvents()
            Me.V_List_ZoningTableAdapter.Fill(Me.Lists.v_List_Zoning)
            grdData.Refresh()
            ' Fill does not sort the data, so the grid is sorted by Code here and the header glyph
            ' is set to match.
            grdData.Sort(grdData.Columns("Code"), System.ComponentModel.ListSortDirection.Ascending)
            grdData.Columns("Code").HeaderCell.SortGlyphDirection = System.Windows.Forms.SortOrder.Ascending
            ' RowCount 1 gives "1 Zoning Found"; 0 or 5 give "0 Zonings Found" or "5 Zonings
            ' Found".
            Select Case grdData.RowCount
                Case 1
                    strMsg = "1 Zoning Found"
                Case Else
                    strMsg = grdData.RowCount.ToString & " Zonings Found"
            End Select
            lblRecords.Text = strMsg
            lblRecords.Refresh()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "PopulateGrid")
        End Try

    End Sub

    Private Sub ClearGrid()
        Try
            ' Keeps only rows whose zo_ID is 0, which empties the view unless such a row exists.
            ' Callers clear this filter again before repopulating.
            VListZoningBindingSource.Filter = "zo_ID=0"
            grdData.Refresh()
            lblRecords.Text = ""
            lblRecords.Refresh()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "ClearGrid")
        End Try
    End Sub

    Private Sub frmZoning_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Icon = My.Resources.arboicon
            Me.pnlSidebar.BackgroundImage = My.Resources.Sidebar
            If gobjSettings.RegisteredLevel = 0 Then
                lblUnregistered.Text = gstrUnregisteredLabel
                lblUnregistered.Visible = True
            End If
            lblRecords.Text = ""
            ' The adapter's connection string must be set before PopulateGrid calls Fill.
            Me.V_List_ZoningTableAdapter.Connection.ConnectionString = gstrConnectionString
            Call PopulateGrid()
            Call SetStatus(ListFormStatus.ListFormList)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "frmZoning_Load")
        End Try
    End Sub

    ''' <summary>
    ''' Locks the form while it clears the grid and reloads it. Finally then picks the state from
    ''' the row count, even if the reload threw an error.
    ''' </summary>
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Try
            SetStatus(ListFormStatus.ListFormLocked)

            ClearGrid()

            ' Removes the zo_ID=0 filter left by ClearGrid so the reloaded rows become visible.
            VListZoningBindingSource.Filter = ""
            grdData.Refresh()
            Call PopulateGrid()

            grdData.Enabled = True
            fraSelect.Enabled = True
            fraView.Enabled = True
            fraUpdate.Enabled = True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdFind_Click")
        Finally
            ' With rows, the list state is used and focus goes to the grid; with none, the initial
            ' state is used and focus returns to Find.
            If grdData.RowCount > 0 Then
                SetStatus(ListFormStatus.ListFormList)
                grdData.Focus()
                grdData.Columns(1).HeaderCell.SortGlyphDirection = Windows.Forms.SortOrder.Ascending
                grdData.Refresh()
            Else
                SetStatus(ListFormStatus.ListFormInitial)
                cmdFind.Focus()
            End If
        End Try
    End Sub

    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        Try
            Call ClearGrid()
            Call SetStatus(ListFormStatus.ListFormInitial)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdReset_Click")
        End Try
    End Sub

    Private Sub grdData_CellMouseDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdData.CellMouseDoubleClick
        Try
            ' A RowIndex of -1 is the header row, so double-clicking a header does not open the
            ' editor. Editing is also blocked when the database is read-only.
            If e.RowIndex > -1 And gblnDBReadOnly = False Then
                EditRecord(CInt(grdData.SelectedRows(0).Cells("ID").Value))
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_CellMouseDoubleClick")
        End Try
    End Sub

    Private Sub grdData_ColumnHeaderMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdData.ColumnHeaderMouseClick
        Try
            Dim strHeader As String = grdData.Columns(e.ColumnIndex).HeaderText
        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_ColumnHeaderMouseClick")
        End Try
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Try
            Call EditRecord(CInt(grdData.SelectedRows(0).Cells("ID").Value))
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdEdit_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the edit dialog for ID and reloads the list only on OK. It then moves the current cell
    ''' to the row with that ID, so the edited record stays selected after the re-sort. If no row
    ''' matches, the selection is left alone.
    ''' </summary>
    Private Sub EditRecord(ByVal ID As Integer)
        Try
            Dim objDLG As New dlgZoning

            If objDLG.ShowMe(DialogFormStatus.DialogFormEdit, ID) = Windows.Forms.DialogResult.OK Then
                ClearGrid()
                VListZoningBindingSource.Filter = ""
                grdData.Refresh()
                Call PopulateGrid()
            End If

            grdData.Focus()

            For intRow = 0 To grdData.Rows.Count - 1
                If CInt(grdData.Rows(intRow).Cells("ID").Value) = ID Then
                    ' Column 1 is used for the current cell, which is the column the print routine
                    ' labels Code.
                    grdData.CurrentCell = grdData.Rows(intRow).Cells(1)
                    Exit For
                End If
            Next
        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
        End Try
    End Sub

    ''' <summary>
    ''' Remembers the current row index before deleting, so the selection lands near the same place
    ''' afterwards.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            Dim intIndex As Integer = grdData.CurrentCell.RowIndex

            Dim objDLG As New dlgZoning

            If objDLG.ShowMe(DialogFormStatus.DialogFormDelete, CInt(grdData.CurrentRow.Cells("ID").Value)) = Windows.Forms.DialogResult.OK Then
                ClearGrid()
                VListZoningBindingSource.Filter = ""
                grdData.Refresh()
                Call PopulateGrid()

                ' With rows 0–9 and index 4 remembered, deleting leaves rows 0–8 and row 4 is
                ' reselected. If the last of rows 0–4 is deleted, index 4 is past the end and row
                ' 3 (the new last row) is selected instead.
                If grdData.Rows.Count > 0 Then
                    If intIndex <= (grdData.Rows.Count - 1) Then
                        grdData.CurrentCell = grdData.Rows(intIndex).Cells(1)
                    ElseIf intIndex >= grdData.Rows.Count Then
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

    ''' <summary>
    ''' Opens the dialog in add mode with an ID of 0. Afterwards it selects the row whose ID equals
    ''' the global gintNewID; if none matches, the current cell does not change.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Try
            Dim objDLG As New dlgZoning

            Dim intID As Integer = 0

            If objDLG.ShowMe(DialogFormStatus.DialogFormAdd, intID) = Windows.Forms.DialogResult.OK Then
                ClearGrid()
                VListZoningBindingSource.Filter = ""
                grdData.Refresh()
                Call PopulateGrid()
                Call SetStatus(ListFormStatus.ListFormList)
            Else
                ' A cancelled add leaves the list as it was and sets the status from the row count.
                Call SetStatus(If(grdData.RowCount > 0, ListFormStatus.ListFormList, ListFormStatus.ListFormInitial))
            End If

            grdData.Focus()

            For intRow = 0 To grdData.Rows.Count - 1
                If CInt(grdData.Rows(intRow).Cells("ID").Value) = gintNewID Then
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
            ' Pressing space on a selected row opens it for editing, like a double-click, unless
            ' the database is read-only.
            If e.KeyChar = " " Then
                If grdData.SelectedRows.Count > 0 And gblnDBReadOnly = False Then
                    EditRecord(CInt(grdData.SelectedRows(0).Cells("ID").Value))
                End If
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_KeyPress")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the visible grid columns to a file as comma-separated text. For an .xlsx name, that
    ''' same text is loaded into a worksheet; any other name is written as plain text.
    ''' </summary>
    Private Sub cmdExport_Click(sender As Object, e As EventArgs) Handles cmdExport.Click
        Try
            Dim strFile As String = ""
            With mdiMain.SaveFileDialog
                .Filter = "Microsoft Office Excel Workbook (*.xlsx)|*.xlsx|CSV (Comma delimited) (*.csv)|*.csv"
                .Title = "Export File to"
                .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                .FileName = "Zoning"
                ' Exit Sub from inside Try still runs Finally, so cancelling also sets the list
                ' state and restores the cursor.
                If .ShowDialog = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
                Me.UseWaitCursor = True
                strFile = mdiMain.SaveFileDialog.FileName
            End With

            Dim intRow As Integer
            Dim intCol As Integer

            If My.Computer.FileSystem.FileExists(strFile) Then
                My.Computer.FileSystem.DeleteFile(strFile)
            End If

            Call SetStatus(ListFormStatus.ListFormLocked)

            Dim strData As New StringBuilder

            For intCol = 0 To grdData.ColumnCount - 1
                If grdData.Columns(intCol).Visible Then
                    ' Each header and value is wrapped in quotes and followed by a comma,
                    ' including the last field on the line.
                    strData.Append("""" & grdData.Columns(intCol).HeaderText & """,")
                End If
            Next
            strData.Append(vbNewLine)

            For intRow = 0 To grdData.Rows.Count - 1
                For intCol = 0 To grdData.ColumnCount - 1
                    If grdData.Columns(intCol).Visible Then
                        ' Embedded quotes are doubled, so He said "hi" becomes "He said ""hi""",
                        ' in the output.
                        strData.Append("""" & grdData.Rows(intRow).Cells(intCol).Value.ToString.Replace("""", """""") & """,")
                    End If
                Next
                strData.Append(vbNewLine)
            Next

            ' The extension test ignores case, so .XLSX also takes the workbook path.
            If strFile.EndsWith("xlsx", StringComparison.OrdinalIgnoreCase) Then
                Dim fi As New System.IO.FileInfo(strFile)
                If fi.Exists Then
                    fi.Delete()
                End If
                ' The worksheet is named after gobjSettings.RegisteredUserFilename. LoadFromText
                ' splits the text using the same comma, quote and line ending used to build it.
                Using objExcel As New OfficeOpenXml.ExcelPackage(fi)
                Dim objWorksheet As OfficeOpenXml.ExcelWorksheet = objExcel.Workbook.Worksheets.Add(gobjSettings.RegisteredUserFilename)
                Dim objTextFormat As New OfficeOpenXml.ExcelTextFormat
                objTextFormat.Delimiter = ","c
                objTextFormat.TextQualifier = """"c
                objTextFormat.EOL = vbNewLine
                Call objWorksheet.Cells("A1").LoadFromText(strData.ToString, objTextFormat)
                ' Sizes every column to fit its contents after loading.
                Call objWorksheet.Cells.AutoFitColumns(0)
                With objExcel.Workbook.Properties
                    .Title = "Zoning"
                    .Author = "ArboretumDB"
                    .Comments = ""
                    .Company = gobjSettings.RegisteredUserFilename
                End With
                Call objExcel.Save()
                End Using
            Else
                Dim fs As New System.IO.FileStream(strFile, System.IO.FileMode.Create, IO.FileAccess.Write)
                ' GetEncoding(0) asks for the platform's default encoding rather than UTF-8.
                Dim sw As New System.IO.StreamWriter(fs, System.Text.Encoding.GetEncoding(0))
                sw.Write(strData.ToString)
                sw.Close()
            End If

            MessageBox.Show("Export Complete", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdExport_Click")
        Finally
            ' The list state is restored after success, an error or a cancel alike.
            Call SetStatus(ListFormStatus.ListFormList)
            Me.UseWaitCursor = False
            My.Application.DoEvents()
        End Try
    End Sub

    ''' <summary>
    ''' Builds an HTML table of the Code and Description columns (grid cells 1 and 2) and writes it
    ''' to ArboretumDB.html in My Documents, replacing any earlier copy. It then starts that file
    ''' with Process.Start.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrint.Click
        Try
            Dim intRow As Integer = 0
            Dim strResults As New StringBuilder
            With strResults
                ' html_top supplies the start of the page; the closing body and html tags appended
                ' below rely on it opening them.
                .Append(gobjSettings.html_top("Zoning"))
                .AppendLine("       <table>")
                .AppendLine("           <thead>")
                .AppendLine("               <tr>")
                .AppendLine("                   <th><b>Code</b></th>")
                .AppendLine("                   <th><b>Description</b></th>")
                .AppendLine("               </tr>")
                .AppendLine("           </thead>")
                For intRow = 0 To grdData.Rows.Count - 1
                    .AppendLine("           <tr>")
                    ' Cell text is HTML-encoded so characters such as < or & appear as text. The
                    ' trailing &nbsp; keeps empty cells from collapsing.
                    .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(intRow).Cells(1).Value.ToString) & "&nbsp;</td>")
                    .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(intRow).Cells(2).Value.ToString) & "&nbsp;</td>")
                    .AppendLine("           </tr>")
                Next
                .AppendLine("       </table>")
                .AppendLine("       <p>Printed: " & Now.ToShortDateString & "</p>")
                .AppendLine("   </body>")
                .AppendLine("</html>")
            End With
            Dim strOutpath As String = ""
            With My.Computer.FileSystem
                strOutpath = .SpecialDirectories.MyDocuments & "\ArboretumDB.html"
                .WriteAllText(strOutpath, strResults.ToString, False)
            End With
            System.Diagnostics.Process.Start(strOutpath)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdPrint_Click")
        End Try
    End Sub

End Class
