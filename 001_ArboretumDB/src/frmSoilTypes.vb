' Lists every soil type in a sortable grid and lets the user add, edit or delete one through
' dlgSoilType, export the visible columns as CSV or an Excel workbook, or print the names as an
' HTML page. Most handlers lock the form through SetStatus, do their work, and then call SetStatus
' again with a state chosen by whether the grid holds rows, so data buttons are only enabled when
' there is data to act on. After a dialog returns OK, ClearGrid empties the grid, the filter is
' cleared, and PopulateGrid refills it from the table adapter; the affected row is then made
' current again. The adapter's connection string is set in Load, before the Shown handler runs the
' first fill.
Imports System.IO
Imports System.Text
Imports OfficeOpenXml

Public Class frmSoilTypes

    ''' <summary>
    ''' Last state passed to SetStatus; the handlers here choose the next state from row counts
    ''' rather than reading this back.
    ''' </summary>
    Dim _ListFormStatus As ListFormStatus

    Dim repTitle As String
    Dim repHeadings As StringBuilder
    Dim repHeadingLines As Integer
    Dim repBody As StringBuilder
    Dim SkipPrintDialog As Boolean

    ''' <summary>
    ''' Enables the buttons and grid for one of three states: Initial allows only Find, Reset and
    ''' Add; List enables everything; Locked disables everything while work is in progress.
    ''' </summary>
    Private Sub SetStatus(ByVal Status As ListFormStatus)

        Try
            _ListFormStatus = Status

            Select Case Status
                Case modGlobal.ListFormStatus.ListFormInitial
                    cmdReset.Enabled = True
                    cmdFind.Enabled = True
                    cmdExport.Enabled = False
                    cmdPrint.Enabled = False
                    cmdEdit.Enabled = False
                    cmdAdd.Enabled = True
                    cmdDelete.Enabled = False
                    grdData.Enabled = False
                Case modGlobal.ListFormStatus.ListFormList
                    cmdReset.Enabled = True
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

            ' The read-only check comes after the state switch, so it disables the whole update
            ' frame in every state, including after cmdFind has just re-enabled fraUpdate.
            If gblnDBReadOnly Then fraUpdate.Enabled = False

        Catch ex As Exception
            ProcessError(ex, Me.Name, "SetStatus")
        End Try

    End Sub

    Private Sub PopulateGrid()

        Try
            ' DoEvents lets the label repaint before Fill blocks the UI thread while the query
            ' runs.
            lblRecords.Text = "Searching..."
            lblRecords.Refresh()
            My.Application.DoEvents()

            Me.V_List_SoilTypeTableAdapter.Fill(Me.Lists.v_List_SoilType)

            grdData.Refresh()
            ' Sorting on column 1 ascending gives the same order after every refill, and the
            ' header glyph is set to match that sort.
            grdData.Sort(grdData.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
            grdData.Columns(1).HeaderCell.SortGlyphDirection = SortOrder.Ascending

            ' The singular text is used only for exactly one row, so an empty result reads "0 Soil
            ' Types Found".
            Dim Count As Integer = grdData.RowCount
            Dim Message As String = ""
            If Count = 1 Then
                Message = "1 Soil Type Found"
            Else
                Message = Count.ToString & " Soil Types Found"
            End If
            lblRecords.Text = Message
            lblRecords.Refresh()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "PopulateGrid")
        End Try

    End Sub

    Private Sub ClearGrid()

        Try
            ' Filtering on so_ID=0 hides the loaded rows without refetching them; callers that
            ' want data again reset Filter to an empty string before PopulateGrid.
            VListSoilTypeBindingSource.Filter = "so_ID=0"

            grdData.Refresh()
            lblRecords.Text = ""
            lblRecords.Refresh()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "ClearGrid")
        End Try

    End Sub

    Private Sub frmSoilTypes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Me.Icon = My.Resources.arboicon

            pnlSidebar.BackgroundImage = My.Resources.Sidebar
            If gobjSettings.RegisteredLevel = RegistrationLevel.Unregistered Then lblUnregistered.Visible = True

            lblRecords.Text = ""
            ' This must be set before the first Fill, which happens in the Shown handler after
            ' Load has completed.
            V_List_SoilTypeTableAdapter.Connection.ConnectionString = gstrConnectionString

        Catch ex As Exception
            ProcessError(ex, Me.Name, "frmSoilTypes_Load")
        End Try

    End Sub

    Private Sub cmdFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFind.Click

        Try
            ' The form stays locked during the search, so no second click or edit can start while
            ' the grid is being refilled.
            SetStatus(ListFormStatus.ListFormLocked)

            ClearGrid()

            VListSoilTypeBindingSource.Filter = ""
            grdData.Refresh()

            PopulateGrid()

            grdData.Enabled = True
            fraSelect.Enabled = True
            fraView.Enabled = True
            fraUpdate.Enabled = True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdFind_Click")
        Finally

            ' This runs in Finally, so the form leaves the Locked state even when the search
            ' failed; with no rows only Find, Reset and Add stay usable, and focus returns to
            ' Find.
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
            ' RowIndex is -1 when the header is double-clicked, and that case is ignored.
            If e.RowIndex > -1 Then
                EditRecord(grdData.SelectedRows(0).Cells("ID").Value)
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_CellMouseDoubleClick")
        End Try

    End Sub

    Private Sub grdData_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdData.ColumnHeaderMouseClick

        Try
            Dim strSortColumn As String = grdData.Columns(e.ColumnIndex).HeaderText
        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_ColumnHeaderMouseClick")
        End Try

    End Sub

    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEdit.Click

        Try
            EditRecord(grdData.SelectedRows(0).Cells("ID").Value)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdEdit_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Opens the dialog in edit mode; only an OK result refreshes the grid, but the row with this
    ''' ID is reselected either way, and setting CurrentCell scrolls that row into view.
    ''' </summary>
    Private Sub EditRecord(ByVal ID As Integer)

        Try
            Dim frmDialog As New dlgSoilType
            If frmDialog.ShowMe(DialogFormStatus.DialogFormEdit, ID) = DialogResult.OK Then
                ClearGrid()
                VListSoilTypeBindingSource.Filter = ""
                grdData.Refresh()

                PopulateGrid()
            End If

            ' Find and display the changed record
            grdData.Focus()
            ' Linear search over the sorted rows; if the ID is no longer present, nothing is
            ' selected.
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

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click

        Try
            ' Get the Row Index and the ID of the Current Row
            Dim indx As Integer = grdData.CurrentCell.RowIndex
            ' The row position is captured before the refill so the selection can be restored near
            ' the same place afterwards.
            Dim id As Integer = CInt(grdData.CurrentRow.Cells("ID").Value)

            Dim frmDialog As New dlgSoilType
            If frmDialog.ShowMe(DialogFormStatus.DialogFormDelete, id) = DialogResult.OK Then
                ClearGrid()
                VListSoilTypeBindingSource.Filter = ""
                grdData.Refresh()
                PopulateGrid()

                ' For example, deleting row 2 of 5 leaves 4 rows, and row 2 (the record that
                ' followed) is selected; deleting row 4 of 5 leaves indx 4 with only 4 rows, so
                ' the last row, index 3, is selected instead.
                If grdData.Rows.Count > 0 Then
                    ' if its not the last row in the grid then just move up 1
                    If indx <= grdData.Rows.Count - 1 Then
                        grdData.CurrentCell = grdData.Rows(indx).Cells(1)
                    Else
                        If indx >= grdData.Rows.Count Then
                            grdData.CurrentCell = grdData.Rows(grdData.Rows.Count - 1).Cells(1)
                        End If
                    End If
                End If

            Else
                grdData.Focus()
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdDelete_Click")
        End Try

    End Sub

    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd.Click

        Try
            ' Add mode starts with ID 0; afterwards the new record is found through gintNewID, not
            ' through this variable.
            Dim id As Integer = 0
            Dim frmDialog As New dlgSoilType
            If frmDialog.ShowMe(DialogFormStatus.DialogFormAdd, id) = DialogResult.OK Then
                ClearGrid()
                VListSoilTypeBindingSource.Filter = ""
                grdData.Refresh()
                PopulateGrid()
                SetStatus(ListFormStatus.ListFormList)
            Else
                ' Cancelling an add leaves the grid as it was, but it still restores the status
                ' and enabled buttons that match what the grid holds.
                SetStatus(If(grdData.RowCount > 0, ListFormStatus.ListFormList, ListFormStatus.ListFormInitial))
            End If

            ' Find and display the new record
            grdData.Focus()
            ' Compares each row's ID with the global gintNewID and makes the matching row current,
            ' which also scrolls it into view.
            For i As Integer = 0 To grdData.Rows.Count - 1
                If CInt(grdData.Rows(i).Cells("ID").Value) = gintNewID Then
                    grdData.CurrentCell = grdData.Rows(i).Cells(1)
                    Exit For
                End If
            Next
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdAdd_Click")
        End Try

    End Sub

    Private Sub grdData_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grdData.KeyPress

        Try
            ' Pressing Space opens the editor for the selected row, just as a double-click does.
            If e.KeyChar = " " Then
                If grdData.SelectedRows.Count > 0 Then
                    EditRecord(grdData.SelectedRows(0).Cells("ID").Value)
                End If
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_KeyPress")
        End Try

    End Sub

    Private Sub cmdExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExport.Click

        Try
            Dim filename As String = ""
            ' Uses the main window's shared SaveFileDialog; cancelling leaves before any file is
            ' touched.
            With mdiMain.SaveFileDialog
                .Filter = "Microsoft Office Excel Workbook (*.xlsx)|*.xlsx|CSV (Comma delimited) (*.csv)|*.csv"
                .Title = "Export File to"
                .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                .FileName = "Soil Types"
                If .ShowDialog() = DialogResult.Cancel Then Exit Sub
                Me.UseWaitCursor = True
                filename = .FileName
                ' Any existing file at the chosen path is removed before writing.
                If My.Computer.FileSystem.FileExists(filename) Then
                    My.Computer.FileSystem.DeleteFile(filename)
                End If
            End With

            SetStatus(ListFormStatus.ListFormLocked)

            ' The grid is always written to CSV text first, and the Excel branch parses that same
            ' text back into cells.
            Dim sb As New StringBuilder

            ' Output Column Headings
            For j As Integer = 0 To grdData.ColumnCount - 1
                If grdData.Columns(j).Visible Then
                    ' Hidden columns are skipped; every heading and value is wrapped in double
                    ' quotes and followed by a comma, so each line ends with a trailing comma.
                    sb.Append(Chr(34) & grdData.Columns(j).HeaderText & Chr(34) & ",")
                End If
            Next
            sb.Append(vbNewLine)

            For i As Integer = 0 To grdData.Rows.Count - 1
                For j As Integer = 0 To grdData.ColumnCount - 1
                    If grdData.Columns(j).Visible Then
                        ' Embedded quotes are doubled so the field survives CSV parsing: a name
                        ' such as Loam "fine" is written as "Loam ""fine""".
                        sb.Append(Chr(34) & grdData.Rows(i).Cells(j).Value.ToString.Replace(Chr(34), Chr(34) & Chr(34)) & Chr(34) & ",")
                    End If
                Next
                sb.Append(vbNewLine)
            Next

            ' The extension picked in the dialog decides the format; any name not ending in xlsx,
            ' in any letter case, is written as CSV.
            If filename.EndsWith("xlsx", StringComparison.OrdinalIgnoreCase) Then
                Dim xlFile As New FileInfo(filename)
                If xlFile.Exists Then xlFile.Delete()

                Using package As New ExcelPackage(xlFile)

                ' The worksheet is named after the registered user filename setting, which is also
                ' stored as the workbook's Company property.
                Dim worksheet As ExcelWorksheet = package.Workbook.Worksheets.Add(gobjSettings.RegisteredUserFilename)

                ' The delimiter, qualifier and line ending here match exactly how sb was built, so
                ' LoadFromText splits it back into the same rows and columns.
                Dim format As New ExcelTextFormat()
                format.Delimiter = ","c
                format.TextQualifier = Chr(34)
                format.EOL = vbNewLine
                worksheet.Cells("A1").LoadFromText(sb.ToString, format)

                ' Sizes every column to fit its content.
                worksheet.Cells.AutoFitColumns(0)
                package.Workbook.Properties.Title = "Soil Types"
                package.Workbook.Properties.Author = "ArboretumDB"
                package.Workbook.Properties.Comments = ""
                package.Workbook.Properties.Company = gobjSettings.RegisteredUserFilename

                package.Save()
                End Using

            Else
                Dim fs As New FileStream(filename, FileMode.Create, FileAccess.Write)
                ' Encoding code page 0 writes the text in the system's default ANSI code page
                ' rather than UTF-8; closing the StreamWriter also closes the FileStream beneath
                ' it.
                Dim sw As New StreamWriter(fs, System.Text.Encoding.GetEncoding(0))
                sw.Write(sb.ToString)
                sw.Close()
            End If

            MessageBox.Show("Export Complete", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdExport_Click")
        Finally
            ' The Finally returns the form to the List state and clears the wait cursor whether
            ' the export completed or failed.
            SetStatus(ListFormStatus.ListFormList)
            Me.UseWaitCursor = False
        End Try

    End Sub

    ''' <summary>
    ''' Builds an HTML page listing the name column of every grid row, saves it to a fixed file in
    ''' My Documents, and opens it with the system's default handler for .html files, from which the
    ''' user prints.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrint.Click

        Try
            Dim rowIndex As Integer = 0
            Dim sb As New StringBuilder
            With sb
                .Append(gobjSettings.html_top("Soil Types"))
                .AppendLine("       <table>")
                .AppendLine("           <thead>")
                .AppendLine("               <tr>")
                .AppendLine("                   <th><b>Soil Types</b></th>")
                .AppendLine("               </tr>")
                .AppendLine("           </thead>")

                ' Generate the detail
                For rowIndex = 0 To grdData.Rows.Count - 1
                    .AppendLine("           <tr>")
                    ' Column 1 holds the soil type name. The &nbsp; keeps a cell with an empty
                    ' name from collapsing.
                    .AppendLine("               <td valign=" & Chr(34) & "top" & Chr(34) & ">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(rowIndex).Cells(1).Value.ToString) & "&nbsp;" & "</td>")
                    .AppendLine("           </tr>")
                Next

                .AppendLine("       </table>")
                ' The date uses the current culture's short date format.
                .AppendLine("       <p>Printed: " & Now.ToShortDateString & "</p>")
                .AppendLine("   </body>")
                .AppendLine("</html>")
            End With

            Dim FileName As String = ""
            With My.Computer.FileSystem
                FileName = .SpecialDirectories.MyDocuments & "\ArboretumDB.html"
                ' Passing False for append overwrites the page left by any earlier print.
                .WriteAllText(FileName, sb.ToString, False)
            End With

            ' Starting a process on a file path opens it in the application associated with .html
            ' files.
            Diagnostics.Process.Start(FileName)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdPrint_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Runs the first fill once the form is visible, then uses the same row-count check as cmdFind
    ''' to choose between the List and Initial states.
    ''' </summary>
    Private Sub frmSoilTypes_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        PopulateGrid()

        If grdData.RowCount > 0 Then
            SetStatus(ListFormStatus.ListFormList)
            grdData.Focus()
            grdData.Columns(1).HeaderCell.SortGlyphDirection = SortOrder.Ascending
            grdData.Refresh()
        Else
            SetStatus(ListFormStatus.ListFormInitial)
            cmdFind.Focus()
        End If

    End Sub

End Class
