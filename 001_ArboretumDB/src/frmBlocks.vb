' Shows the block list in a grid and lets the user find, add, edit, delete, export and print
' blocks. Each data change goes through the modal dlgBlock, and on OK the grid is reloaded with
' ClearGrid, then clearing the binding filter, then PopulateGrid. SetStatus keeps the buttons in
' line with one of three states, stored in _ListFormStatus. Load sets the adapter's connection
' string before the first fill. Export and print read the rows as the grid currently shows them,
' so they follow its sort order.
Option Explicit On

Imports System.Text
Imports System.IO

Public Class frmBlocks

    ''' <summary>
    ''' Holds the state most recently applied by SetStatus.
    ''' </summary>
    Private _ListFormStatus As ListFormStatus

    ''' <summary>
    ''' Turns the buttons and grid on or off as a group for the chosen state; a status value with no
    ''' matching Case leaves every control as it was.
    ''' </summary>
    Private Sub SetStatus(ByVal Status As ListFormStatus)

        Try

            _ListFormStatus = Status

            Select Case Status

                Case ListFormStatus.ListFormInitial
                    cmdReset.Enabled = True
                    cmdFind.Enabled = True
                    cmdExport.Enabled = False
                    cmdPrint.Enabled = False
                    cmdEdit.Enabled = False
                    cmdAdd.Enabled = True
                    cmdDelete.Enabled = False
                    grdData.Enabled = False

                Case ListFormStatus.ListFormList
                    cmdReset.Enabled = True
                    cmdFind.Enabled = True
                    cmdExport.Enabled = True
                    cmdPrint.Enabled = True
                    cmdEdit.Enabled = True
                    cmdAdd.Enabled = True
                    cmdDelete.Enabled = True
                    grdData.Enabled = True

                Case ListFormStatus.ListFormLocked
                    cmdReset.Enabled = False
                    cmdFind.Enabled = False
                    cmdExport.Enabled = False
                    cmdPrint.Enabled = False
                    cmdEdit.Enabled = False
                    cmdAdd.Enabled = False
                    cmdDelete.Enabled = False
                    grdData.Enabled = False

            End Select

            ' Runs after the Select so that a read-only database keeps the update frame disabled
            ' whatever state was just applied.
            If gblnDBReadOnly Then fraUpdate.Enabled = False

        Catch ex As Exception
            ProcessError(ex, Name, "SetStatus")
        End Try

    End Sub

    Private Sub PopulateGrid()

        Try

            ' DoEvents lets the label repaint before Fill blocks the UI thread while the query
            ' runs.
            lblRecords.Text = "Searching..."
            lblRecords.Refresh()
            My.Application.DoEvents()

            V_List_BlockTableAdapter.Fill(Lists.v_List_Block)

            grdData.Refresh()
            ' Sorts on column 1 and sets the arrow to match, so a reload always shows ascending
            ' order whatever sort the user last clicked.
            grdData.Sort(grdData.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
            grdData.Columns(1).HeaderCell.SortGlyphDirection = System.Windows.Forms.SortOrder.Ascending

            ' For example, 1 row gives "1 Block Found", while 0 rows gives "0 Blocks Found".
            Dim rowcount As Integer = grdData.RowCount
            Dim strText As String = ""
            If rowcount = 1 Then
                strText = "1 Block Found"
            Else
                strText = rowcount.ToString & " Blocks Found"
            End If

            lblRecords.Text = strText
            lblRecords.Refresh()

        Catch ex As Exception
            ProcessError(ex, Name, "PopulateGrid")
        End Try

    End Sub

    Private Sub ClearGrid()

        Try

            ' Narrows the bound view to rows whose bl_ID is 0 instead of clearing the table.
            ' Callers that want every row back must reset Filter to an empty string afterwards.
            VListBlockBindingSource.Filter = "bl_ID=0"
            grdData.Refresh()

            lblRecords.Text = ""
            lblRecords.Refresh()

        Catch ex As Exception
            ProcessError(ex, Name, "ClearGrid")
        End Try

    End Sub

    Private Sub frmBlocks_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Try

            Me.Icon = My.Resources.arboicon
            pnlSidebar.BackgroundImage = My.Resources.Sidebar

            ' A registered level of 0 shows the unregistered banner; other levels leave it hidden.
            If gobjSettings.RegisteredLevel = 0 Then
                lblUnregistered.Text = gstrUnregisteredLabel
                lblUnregistered.Visible = True
            End If

            lblRecords.Text = ""

            ' Must come before PopulateGrid, because Fill opens the adapter's connection with this
            ' string.
            V_List_BlockTableAdapter.Connection.ConnectionString = gstrConnectionString

            PopulateGrid()

            'Set Initial Form Status 
            SetStatus(ListFormStatus.ListFormList)

        Catch ex As Exception
            ProcessError(ex, Name, "frmBlocks_Load")
        End Try

    End Sub

    Private Sub cmdFind_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdFind.Click

        Try

            ' Locks every control while the reload runs, so the user can't fire a second command
            ' mid-query.
            SetStatus(ListFormStatus.ListFormLocked)

            ClearGrid()
            VListBlockBindingSource.Filter = ""
            grdData.Refresh()

            PopulateGrid()

            grdData.Enabled = True
            fraSelect.Enabled = True
            fraView.Enabled = True
            fraUpdate.Enabled = True

        Catch ex As Exception
            ProcessError(ex, Name, "cmdFind_Click")
        Finally

            ' The Finally block runs even after ProcessError has handled a failure. An empty or
            ' failed load falls back to the Initial state with focus on Find, and a list with rows
            ' goes to the List state.
            If grdData.RowCount > 0 Then
                SetStatus(ListFormStatus.ListFormList)
                grdData.Focus()
                grdData.Columns(1).HeaderCell.SortGlyphDirection = System.Windows.Forms.SortOrder.Ascending
                grdData.Refresh()
            Else
                SetStatus(ListFormStatus.ListFormInitial)
                cmdFind.Focus()
            End If

        End Try

    End Sub

    Private Sub cmdReset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdReset.Click

        Try
            ClearGrid()
            SetStatus(ListFormStatus.ListFormInitial)
        Catch ex As Exception
            ProcessError(ex, Name, "cmdReset_Click")
        End Try

    End Sub

    Private Sub grdData_CellMouseDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles grdData.CellMouseDoubleClick

        Try
            ' A RowIndex of -1 is the header row, so header double-clicks are ignored. The ID
            ' comes from the first selected row, not necessarily the clicked cell.
            If e.RowIndex > -1 And Not gblnDBReadOnly Then
                EditRecord(CInt(grdData.SelectedRows(0).Cells("ID").Value))
            End If
        Catch ex As Exception
            ProcessError(ex, Name, "grdData_CellMouseDoubleClick")
        End Try

    End Sub

    Private Sub grdData_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles grdData.ColumnHeaderMouseClick

        Try
            Dim colHeader As String = grdData.Columns(e.ColumnIndex).HeaderText

        Catch ex As Exception
            ProcessError(ex, Name, "grdData_ColumnHeaderMouseClick")
        End Try

    End Sub

    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdEdit.Click

        Try
            ' Raises an exception when no row is selected; ProcessError then handles it.
            EditRecord(CInt(grdData.SelectedRows(0).Cells("ID").Value))

        Catch ex As Exception
            ProcessError(ex, Name, "cmdEdit_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Opens the edit dialog for one block and reloads the grid only if the dialog returns OK.
    ''' Either way, it then moves the current cell back to the row with the same ID.
    ''' </summary>
    Private Sub EditRecord(ByVal ID As Integer)

        Try
            Dim dlgControl As New dlgBlock
            Dim strStatus As DialogResult = dlgControl.ShowMe(DialogFormStatus.DialogFormEdit, ID)

            If strStatus = System.Windows.Forms.DialogResult.OK Then
                ClearGrid()
                VListBlockBindingSource.Filter = ""
                grdData.Refresh()
                PopulateGrid()
            End If

            grdData.Focus()

            'Locate record back on list
            For intIdx As Integer = 0 To grdData.Rows.Count - 1
                If CInt(grdData.Rows(intIdx).Cells("ID").Value) = ID Then
                    ' Setting CurrentCell also selects that row, so a later Edit or Delete acts on
                    ' it.
                    grdData.CurrentCell = grdData.Rows(intIdx).Cells(1)
                    Exit For
                End If
            Next

        Catch ex As Exception
            ProcessError(ex, Name, "EditRecord")
        End Try

    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDelete.Click

        Try
            ' The position is taken before the reload, because PopulateGrid rebuilds the rows and
            ' resets the current cell.
            Dim currIndex As Integer = grdData.CurrentCell.RowIndex
            Dim dlgControl As New dlgBlock

            If dlgControl.ShowMe(DialogFormStatus.DialogFormDelete, CInt(grdData.CurrentRow.Cells("ID").Value)) = System.Windows.Forms.DialogResult.OK Then
                ClearGrid()
                VListBlockBindingSource.Filter = ""
                grdData.Refresh()
                PopulateGrid()

                'Locate current record on list
                If grdData.Rows.Count > 0 Then
                    ' Example: delete index 2 of 5 rows, leaving 4. Since 2 < 4, row 2 is
                    ' selected, which is the former row 3. Delete index 4 of 5: since 4 >= 4, the
                    ' last row (3) is selected.
                    If currIndex < grdData.Rows.Count Then
                        grdData.CurrentCell = grdData.Rows(currIndex).Cells(1)
                    ElseIf currIndex >= grdData.Rows.Count Then
                        grdData.CurrentCell = grdData.Rows(grdData.Rows.Count - 1).Cells(1)
                    End If
                End If
            Else
                grdData.Focus()
            End If

        Catch ex As Exception
            ProcessError(ex, Name, "cmdDelete_Click")
        End Try

    End Sub

    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAdd.Click

        Try

            ' Add mode starts with ID 0, since the record doesn't exist yet.
            Dim ID As Integer = 0
            Dim dlgControl As New dlgBlock
            Dim strStatus As DialogResult = dlgControl.ShowMe(DialogFormStatus.DialogFormAdd, ID)

            If strStatus = System.Windows.Forms.DialogResult.OK Then
                ClearGrid()
                VListBlockBindingSource.Filter = ""
                grdData.Refresh()
                PopulateGrid()
                ' An add can leave the grid empty only if the reload fails, so row count, not the
                ' dialog result, picks the state. The cancel branch uses the same rule.
                SetStatus(If(grdData.RowCount > 0, ListFormStatus.ListFormList, ListFormStatus.ListFormInitial))
            Else
                'User cancelled Edit
                SetStatus(If(grdData.RowCount > 0, ListFormStatus.ListFormList, ListFormStatus.ListFormInitial))
            End If

            grdData.Focus()

            'Locate record back on list
            For intIdx As Integer = 0 To grdData.Rows.Count - 1
                ' The search uses the global gintNewID, not the local ID, which stays 0 here. So
                ' the row found is whatever ID that global holds after the dialog closes.
                If CInt(grdData.Rows(intIdx).Cells("ID").Value) = gintNewID Then
                    grdData.CurrentCell = grdData.Rows(intIdx).Cells(1)
                    Exit For
                End If
            Next

        Catch ex As Exception
            ProcessError(ex, Name, "cmdAdd_Click")
        End Try

    End Sub

    Private Sub grdData_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grdData.KeyPress

        Try
            ' The space bar acts as a keyboard shortcut for double-click: it edits the first
            ' selected row, but only if a row is selected and the database is writable.
            If e.KeyChar = " " Then
                If grdData.SelectedRows.Count > 0 And Not gblnDBReadOnly Then
                    EditRecord(CInt(grdData.SelectedRows(0).Cells("ID").Value))
                End If
            End If

        Catch ex As Exception
            ProcessError(ex, Name, "grdData_KeyPress")
        End Try

    End Sub

    Private Sub cmdExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdExport.Click

        'Export File Data
        Try

            Dim intRow As Integer
            Dim intCol As Integer

            Dim strFilename As String = ""

            mdiMain.SaveFileDialog.Filter = "Microsoft Office Excel Workbook (*.xlsx)|*.xlsx|CSV (Comma delimited) (*.csv)|*.csv"
            mdiMain.SaveFileDialog.Title = "Export File to"
            mdiMain.SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            mdiMain.SaveFileDialog.FileName = "Blocks"
            Dim DialogResult As Windows.Forms.DialogResult = mdiMain.SaveFileDialog.ShowDialog()
            ' Exit Sub inside Try still runs the Finally below, so a cancel also sets the List
            ' state and clears the wait cursor.
            If DialogResult = Windows.Forms.DialogResult.Cancel Then Exit Sub

            'Set Cursor
            UseWaitCursor = True

            'Process File
            strFilename = mdiMain.SaveFileDialog.FileName
            ' Any existing file is removed before writing, so the export replaces the file rather
            ' than adding to it.
            If My.Computer.FileSystem.FileExists(strFilename) Then My.Computer.FileSystem.DeleteFile(strFilename)

            'Set Status
            SetStatus(ListFormStatus.ListFormLocked)

            'Create String Builder
            Dim objString As New StringBuilder

            'Add Headers
            For intCol = 0 To grdData.ColumnCount - 1
                If grdData.Columns(intCol).Visible Then
                    objString.Append("""" & grdData.Columns(intCol).HeaderText & """" & ",")
                End If
            Next
            objString.Append(vbNewLine)

            'Add Data
            For intRow = 0 To grdData.Rows.Count - 1
                For intCol = 0 To grdData.ColumnCount - 1
                    If grdData.Columns(intCol).Visible Then
                        ' Embedded quotes are doubled, so the CSV text stays parseable. For
                        ' example, 12" Oak becomes "12"" Oak",.
                        objString.Append("""" & grdData.Rows(intRow).Cells(intCol).Value.ToString.Replace("""", """""") & """" & ",")
                    End If
                Next
                objString.Append(vbNewLine)
            Next

            'Save File
            If strFilename.EndsWith("xlsx", StringComparison.OrdinalIgnoreCase) Then

                'Need to create Excel File
                Dim objFile As New FileInfo(strFilename)
                If objFile.Exists Then
                    objFile.Delete()
                End If
                Using objPackage As OfficeOpenXml.ExcelPackage = New OfficeOpenXml.ExcelPackage(objFile)
                Dim objSheet As OfficeOpenXml.ExcelWorksheet = objPackage.Workbook.Worksheets.Add(gobjSettings.RegisteredUserFilename)
                Dim objFormat As New OfficeOpenXml.ExcelTextFormat

                'Load Data Into Sheet
                objFormat.Delimiter = Chr(44)
                objFormat.TextQualifier = Chr(34)
                objFormat.EOL = vbCrLf
                objSheet.Cells("A1").LoadFromText(objString.ToString, objFormat)

                'Format Cells
                objSheet.Cells.AutoFitColumns(0)

                'Set Properties
                objPackage.Workbook.Properties.Title = "Blocks"
                objPackage.Workbook.Properties.Author = "ArboretumDB"
                objPackage.Workbook.Properties.Comments = ""
                objPackage.Workbook.Properties.Company = gobjSettings.RegisteredUserFilename
                objPackage.Save()
                End Using

            Else

                Dim objFileStream As New FileStream(strFilename, FileMode.Create, FileAccess.Write)
                ' Code page 0 selects the system default encoding, not UTF-8, for the CSV file.
                Dim objStreamWriter As New StreamWriter(objFileStream, System.Text.Encoding.GetEncoding(0))
                objStreamWriter.Write(objString.ToString)
                objStreamWriter.Close()

            End If

            'Display Save Message
            MessageBox.Show("Export Complete", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        Catch ex As System.Exception
            ProcessError(ex, Name, "cmdExport_Click")
        Finally
            'Reset Status
            SetStatus(ListFormStatus.ListFormList)

            UseWaitCursor = False
            My.Application.DoEvents()
        End Try

    End Sub

    Private Sub cmdPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPrint.Click

        Try

            Dim intRow As Integer = 0
            Dim strFilename As String

            Dim objStringBuilder As New StringBuilder

            With objStringBuilder

                'Write Heading
                .Append(gobjSettings.html_top("Blocks"))

                .AppendLine("       <table>")
                .AppendLine("           <thead>")
                .AppendLine("               <tr>")
                .AppendLine("                   <th><b>Block</b></th>")
                .AppendLine("                   <th><b>Description</b></th>")
                .AppendLine("               </tr>")
                .AppendLine("           </thead>")

                'Write Rows
                For intRow = 0 To grdData.Rows.Count - 1
                    .AppendLine("           <tr>")
                    ' Cells 1 and 2 are Code and Name. The trailing &nbsp; keeps empty cells
                    ' drawn.
                    .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(intRow).Cells(1).Value.ToString) & "&nbsp;</td>")
                    .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(intRow).Cells(2).Value.ToString) & "&nbsp;</td>")
                    .AppendLine("           </tr>")
                Next

                .AppendLine("       </table>")

                .AppendLine("       <p>Printed: " & Now().ToShortDateString & "</p>")
                .AppendLine("   </body>")
                .AppendLine("</html>")

            End With

            strFilename = ""
            With My.Computer.FileSystem
                ' Always writes to the same file in My Documents and overwrites it (append is
                ' False), so each print replaces the last one.
                strFilename = .SpecialDirectories.MyDocuments & "\ArboretumDB.html"
                .WriteAllText(strFilename, objStringBuilder.ToString, False)
            End With

            ' Opens the file with whatever program the shell has registered for .html; the user
            ' prints from there.
            Process.Start(strFilename)

        Catch ex As Exception
            ProcessError(ex, Name, "cmdPrint_Click")
        End Try

    End Sub

End Class
