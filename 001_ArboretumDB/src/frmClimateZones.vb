''' <summary>
''' Lists climate zones in a grid and lets the user search, reset, add, edit, delete, export and
''' print them. Load points the table adapter at the global connection string. Shown then fills the
''' grid through PopulateGrid. Each change made through dlgClimateZone is followed by the same
''' reload sequence: ClearGrid, remove the filter, PopulateGrid, then reselect a row. SetStatus sets
''' which buttons are enabled (initial, list or locked). Every handler passes exceptions to
''' ProcessError rather than letting them leave the form.
''' </summary>
Public Class frmClimateZones

    ''' <summary>
    ''' Holds the last state passed to SetStatus.
    ''' </summary>
    Private _ListFormStatus As ListFormStatus
    Dim repTitle As String
    Dim repHeadings As Text.StringBuilder
    Dim repHeadingLines As Integer
    Dim repBody As Text.StringBuilder
    Dim SkipPrintDialog As Boolean

#Region "Form Subroutines"
    ''' <summary>
    ''' Sets Enabled on each button and on the grid for one of three states. Locked turns everything
    ''' off while a load or export runs. Initial allows only Reset, Find and Add, because there are
    ''' no rows to act on.
    ''' </summary>
    Private Sub SetStatus(ByVal Status As ListFormStatus)
        Try
            _ListFormStatus = Status

            Select Case Status
                Case ListFormStatus.ListFormInitial
                    Me.cmdReset.Enabled = True
                    Me.cmdFind.Enabled = True
                    Me.cmdExport.Enabled = False
                    Me.cmdPrint.Enabled = False
                    Me.cmdEdit.Enabled = False
                    Me.cmdAdd.Enabled = True
                    Me.cmdDelete.Enabled = False
                    Me.grdData.Enabled = False
                Case ListFormStatus.ListFormList
                    Me.cmdReset.Enabled = True
                    Me.cmdFind.Enabled = True
                    Me.cmdExport.Enabled = True
                    Me.cmdPrint.Enabled = True
                    Me.cmdEdit.Enabled = True
                    Me.cmdAdd.Enabled = True
                    Me.cmdDelete.Enabled = True
                    Me.grdData.Enabled = True
                Case ListFormStatus.ListFormLocked
                    Me.cmdReset.Enabled = False
                    Me.cmdFind.Enabled = False
                    Me.cmdExport.Enabled = False
                    Me.cmdPrint.Enabled = False
                    Me.cmdEdit.Enabled = False
                    Me.cmdAdd.Enabled = False
                    Me.cmdDelete.Enabled = False
                    Me.grdData.Enabled = False
            End Select

            'to Accomodate View Only User
            If gblnDBReadOnly = True Then Me.fraUpdate.Enabled = False

        Catch ex As Exception
            ProcessError(ex, Me.Name, "SetStatus")
        End Try
    End Sub

    Private Sub PopulateGrid()
        Try
            ' The label is repainted and pending messages are processed before Fill, so
            ' "Searching..." appears while the query holds the UI thread.
            Me.lblRecords.Text = "Searching..."
            Me.lblRecords.Refresh()

            My.Application.DoEvents()

            ' Reloads the whole table. Which rows show also depends on the binding source filter,
            ' so callers clear it first.
            Me.V_List_ClimateZoneTableAdapter.Fill(Me.Lists.v_List_ClimateZone)

            Me.grdData.Refresh()
            ' Column 1 is the column that is displayed and sorted. The print code also reads
            ' column 1 as the climate zone name.
            Me.grdData.Sort(grdData.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
            Me.grdData.Columns(1).HeaderCell.SortGlyphDirection = SortOrder.Ascending

            ' The count uses the grid's visible rows, after filtering. For example, 1 gives "1
            ' Climate Zone Found" and 0 gives "0 Climate Zones Found".
            Dim RecordCount As Integer = Me.grdData.RowCount
            Dim RecTxt As String = ""
            If RecordCount = 1 Then
                RecTxt = "1 Climate Zone Found"
            Else
                RecTxt = RecordCount.ToString & " Climate Zones Found"
            End If

            Me.lblRecords.Text = RecTxt
            Me.lblRecords.Refresh()


        Catch ex As Exception
            ProcessError(ex, Me.Name, "PopulateGrid")
        End Try
    End Sub

    Private Sub ClearGrid()
        Try

            ' Empties the view by filtering the binding source, not by clearing the data table.
            ' The grid shows only rows whose cz_ID is 0 until a caller sets Filter back to "".
            Me.VListClimateZoneBindingSource.Filter = "cz_ID=0"
            Me.grdData.Refresh()

            Me.lblRecords.Text = ""
            Me.lblRecords.Refresh()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "ClearGrid")
        End Try
    End Sub
#End Region

#Region "Form Event Handlers"
    Private Sub frmClimateZones_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Me.Icon = My.Resources.arboicon
            Me.pnlSidebar.BackgroundImage = My.Resources.Sidebar
            If gobjSettings.RegisteredLevel = 0 Then Me.lblUnregistered.Visible = True
            Me.lblRecords.Text = ""

            ' The connection string must be set here, before Shown calls Fill. Otherwise the
            ' adapter would query with the connection it was designed with.
            Me.V_List_ClimateZoneTableAdapter.Connection.ConnectionString = gstrConnectionString

        Catch ex As Exception
            ProcessError(ex, Me.Name, "frmClimateZones_Load")
        End Try
    End Sub


    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Try
            ' The form is locked while data loads. The Finally block unlocks it and picks the
            ' state from the row count, even if loading failed.
            SetStatus(ListFormStatus.ListFormLocked)
            Me.ClearGrid()
            Me.VListClimateZoneBindingSource.Filter = ""
            Me.grdData.Refresh()
            Me.PopulateGrid()

            Me.grdData.Enabled = True
            Me.fraSelect.Enabled = True
            Me.fraView.Enabled = True
            ' This enables fraUpdate unconditionally, but SetStatus in the Finally block disables
            ' it again for read-only users.
            Me.fraUpdate.Enabled = True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdFind_Click")
        Finally
            If Me.grdData.RowCount > 0 Then
                SetStatus(ListFormStatus.ListFormList)
                Me.grdData.Focus()

                Me.grdData.Columns(1).HeaderCell.SortGlyphDirection = SortOrder.Ascending
                Me.grdData.Refresh()
            Else
                SetStatus(ListFormStatus.ListFormInitial)
                Me.cmdFind.Focus()
            End If
        End Try
    End Sub

    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        Try
            Me.ClearGrid()
            ' Returns to the initial state. Export, Print, Edit and Delete stay disabled until
            ' Find loads rows again.
            SetStatus(ListFormStatus.ListFormInitial)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdReset_Click")
        End Try
    End Sub

    Private Sub grdData_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdData.CellMouseDoubleClick
        Try
            ' A double-click on the column header reports RowIndex -1, so it does not open the
            ' editor.
            If e.RowIndex > -1 Then
                ' Edits the first selected row, not necessarily the row that was double-clicked.
                Me.EditRecord(CInt(Me.grdData.SelectedRows(0).Cells("ID").Value))
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_CellMouseDoubleClick")
        End Try
    End Sub

    Private Sub grdData_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdData.ColumnHeaderMouseClick
        Try
            Dim tmpColumn As String = grdData.Columns(e.ColumnIndex).HeaderText

        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_ColumnHeaderMouseClick")
        End Try
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Try
            ' Uses the first selected row. If nothing is selected, indexing SelectedRows throws
            ' and ProcessError handles it.
            Me.EditRecord(CInt(Me.grdData.SelectedRows(0).Cells("ID").Value))
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdEdit_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the editor for one record and reloads the grid only when the dialog returns OK.
    ''' Whatever the result, it then moves the current cell back to the record with this ID.
    ''' </summary>
    Private Sub EditRecord(ByVal ID As Integer)
        Try
            Dim dlgClimateZone As New dlgClimateZone
            Dim ret As DialogResult

            ret = dlgClimateZone.ShowMe(DialogFormStatus.DialogFormEdit, ID)

            If ret = Windows.Forms.DialogResult.OK Then
                Me.ClearGrid()
                Me.VListClimateZoneBindingSource.Filter = ""
                Me.grdData.Refresh()

                Me.PopulateGrid()
            End If

            Me.grdData.Focus()
            ' Sorting can change a record's position, so the row is found by ID, not by index. For
            ' example, an edited record with ID 7 is selected wherever it ends up. If no row
            ' matches, the current cell does not change.
            For i As Integer = 0 To Me.grdData.Rows.Count - 1
                If CInt(Me.grdData.Rows(i).Cells("ID").Value) = ID Then
                    Me.grdData.CurrentCell = Me.grdData.Rows(i).Cells(1)
                    Exit For
                End If
            Next
        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' The row position is captured before the reload so the selection can stay near where
            ' the deleted record was.
            Dim rowIdx As Integer = Me.grdData.CurrentCell.RowIndex
            Dim dlgClimateZone As New dlgClimateZone
            Dim ret As DialogResult

            ret = dlgClimateZone.ShowMe(DialogFormStatus.DialogFormDelete, CInt(Me.grdData.CurrentRow.Cells("ID").Value))
            If ret = Windows.Forms.DialogResult.OK Then
                Me.ClearGrid()
                Me.VListClimateZoneBindingSource.Filter = ""
                Me.grdData.Refresh()
                Me.PopulateGrid()

                If Me.grdData.Rows.Count > 0 Then
                    ' For example, with 5 rows, deleting the row at index 4 leaves 4 rows. Index 4
                    ' is then out of range, so the last row (index 3) is selected. Deleting the
                    ' row at index 1 selects the new row at index 1.
                    If rowIdx < Me.grdData.Rows.Count Then
                        Me.grdData.CurrentCell = Me.grdData.Rows(rowIdx).Cells(1)
                    ElseIf rowIdx >= Me.grdData.Rows.Count Then
                        Me.grdData.CurrentCell = Me.grdData.Rows(Me.grdData.Rows.Count - 1).Cells(1)
                    End If
                End If
            Else
                Me.grdData.Focus()
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdDelete_Click")
        End Try
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Try
            Dim lngID As Integer = 0
            Dim dlgClimateZone As New dlgClimateZone
            Dim ret As DialogResult

            ' Add mode is passed ID 0.
            ret = dlgClimateZone.ShowMe(DialogFormStatus.DialogFormAdd, lngID)

            If ret = Windows.Forms.DialogResult.OK Then
                Me.ClearGrid()
                Me.VListClimateZoneBindingSource.Filter = ""
                Me.grdData.Refresh()

                Me.PopulateGrid()
                ' After an OK add, the list state is set only when rows exist; otherwise the state
                ' set earlier stays.
                If Me.grdData.RowCount > 0 Then SetStatus(ListFormStatus.ListFormList)
            Else
                ' After a cancel, the state still follows the row count, so Add from an empty
                ' initial form leaves it in the initial state.
                SetStatus(If(grdData.RowCount > 0, ListFormStatus.ListFormList, ListFormStatus.ListFormInitial))
            End If

            Me.grdData.Focus()
            For i As Integer = 0 To Me.grdData.Rows.Count - 1
                ' Selects the row whose ID equals the global gintNewID. If no row matches, the
                ' current cell stays where the reload left it.
                If CInt(Me.grdData.Rows(i).Cells("ID").Value) = gintNewID Then
                    Me.grdData.CurrentCell = Me.grdData.Rows(i).Cells(1)
                    Exit For
                End If
            Next
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdAdd_Click")
        End Try
    End Sub

    Private Sub grdData_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grdData.KeyPress
        Try

            ' The space bar acts like a double-click and opens the editor for the first selected
            ' row.
            If CStr(e.KeyChar) = " " Then
                If Me.grdData.SelectedRows.Count > 0 Then
                    Me.EditRecord(CInt(Me.grdData.SelectedRows(0).Cells("ID").Value))
                End If
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_KeyPress")
        End Try
    End Sub

    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        Try
            Dim FileName As String = ""

            mdiMain.SaveFileDialog.Filter = "Microsoft Office Excel Workbook (*.xlsx)|*.xlsx|CSV (Comma delimited) (*.csv)|*.csv"
            mdiMain.SaveFileDialog.Title = "Export File to"
            mdiMain.SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            mdiMain.SaveFileDialog.FileName = "Climate Zones"

            ' Exit Sub still runs the Finally block, so cancelling this dialog also sets the list
            ' state and clears the wait cursor.
            If mdiMain.SaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub

            Me.UseWaitCursor = True

            FileName = mdiMain.SaveFileDialog.FileName
            ' An existing file is deleted before writing, so an old export is never partly kept.
            If My.Computer.FileSystem.FileExists(FileName) Then
                My.Computer.FileSystem.DeleteFile(FileName)
            End If

            SetStatus(ListFormStatus.ListFormLocked)

            ' One comma-separated text is built for both formats. It has a heading line and then
            ' one line per grid row, with only visible columns included.
            Dim strRecord As New System.Text.StringBuilder

            'Headings
            For intCol As Integer = 0 To Me.grdData.ColumnCount - 1
                ' Every field is wrapped in double quotes and followed by a comma.
                If Me.grdData.Columns(intCol).Visible Then strRecord.Append("""" & Me.grdData.Columns(intCol).HeaderText & """,")
            Next
            strRecord.Append(vbNewLine)

            'Data
            For intRow As Integer = 0 To Me.grdData.Rows.Count - 1
                For intCol As Integer = 0 To Me.grdData.ColumnCount - 1
                    ' Double quotes inside a value are doubled. For example, a value "Zone "A"" is
                    ' written as """Zone ""A""""",. Each value is converted with ToString.
                    If Me.grdData.Columns(intCol).Visible Then strRecord.Append("""" & Me.grdData.Rows(intRow).Cells(intCol).Value.ToString.Replace("""", """""") & """,")
                Next
                strRecord.Append(vbNewLine)
            Next

            ' For .xlsx, EPPlus parses the same CSV text into cells starting at A1. It uses the
            ' comma as delimiter and the double quote as text qualifier, so both formats get
            ' identical content.
            If FileName.EndsWith("xlsx", StringComparison.OrdinalIgnoreCase) Then
                Dim fi As New IO.FileInfo(FileName)
                If fi.Exists Then fi.Delete()
                Using pck As New OfficeOpenXml.ExcelPackage(fi)

                ' The worksheet is named after the registered user filename setting.
                Dim ws As OfficeOpenXml.ExcelWorksheet = pck.Workbook.Worksheets.Add(gobjSettings.RegisteredUserFilename)

                Dim tf As New OfficeOpenXml.ExcelTextFormat
                tf.Delimiter = ","c
                tf.TextQualifier = ControlChars.Quote
                tf.EOL = vbNewLine
                ws.Cells("A1").LoadFromText(strRecord.ToString, tf)

                ' Sizes every column to its content.
                ws.Cells.AutoFitColumns(0)

                pck.Workbook.Properties.Title = "Climate Zones"
                pck.Workbook.Properties.Author = "ArboretumDB"
                pck.Workbook.Properties.Comments = ""
                pck.Workbook.Properties.Company = gobjSettings.RegisteredUserFilename
                pck.Save()
                End Using

            Else
                'Write to file
                Dim objFileStream As New IO.FileStream(FileName, System.IO.FileMode.Create, System.IO.FileAccess.Write)
                ' Any other extension is written as raw text. GetEncoding(0) requests the default
                ' encoding.
                Dim objStreamWriter As New IO.StreamWriter(objFileStream, System.Text.Encoding.GetEncoding(0))

                objStreamWriter.Write(strRecord.ToString)

                objStreamWriter.Close()
            End If


            MessageBox.Show("Export Complete", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdExport_Click")
        Finally
            SetStatus(ListFormStatus.ListFormList)
            Me.UseWaitCursor = False
        End Try
    End Sub

    ''' <summary>
    ''' Builds an HTML page with one table row per grid row, writes it to ArboretumDB.html in My
    ''' Documents, and opens that file with the program associated with it. No print dialog is shown
    ''' here.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Try
            Dim i As Integer = 0
            Dim strBuilder As New System.Text.StringBuilder

            With strBuilder
                ' html_top supplies the opening of the page. This method closes the body and html
                ' tags itself.
                .Append(gobjSettings.html_top("Climate Zones"))

                .AppendLine("       <table>")

                'Headings
                .AppendLine("           <thead>")
                .AppendLine("               <tr>")
                .AppendLine("                   <th><b>Climate Zone</b></th>")
                .AppendLine("               </tr>")
                .AppendLine("           </thead>")


                'Body
                For i = 0 To Me.grdData.Rows.Count - 1
                    .AppendLine("           <tr>")
                    ' The "&nbsp;" keeps a cell with an empty name from collapsing.
                    .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(Me.grdData.Rows(i).Cells(1).Value.ToString) & "&nbsp;</td>")
                    .AppendLine("           </tr>")
                Next
                .AppendLine("       </table>")
                .AppendLine("       <p>Printed: " & Now.ToShortDateString & "</p>")
                .AppendLine("   </body>")
                .AppendLine("</html>")
            End With

            Dim FileName As String = ""
            With My.Computer.FileSystem
                FileName = .SpecialDirectories.MyDocuments & "\ArboretumDB.html"
                ' The last argument False overwrites the file, so each print replaces the previous
                ' page.
                .WriteAllText(FileName, strBuilder.ToString, False)
            End With

            Process.Start(FileName)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdPrint_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Loads the grid the first time the form is shown, after Load has set the connection string.
    ''' It then picks the list or initial state in the same way as the Finally block in
    ''' cmdFind_Click.
    ''' </summary>
    Private Sub frmClimateZones_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.PopulateGrid()

        If Me.grdData.RowCount > 0 Then
            SetStatus(ListFormStatus.ListFormList)
            Me.grdData.Focus()

            Me.grdData.Columns(1).HeaderCell.SortGlyphDirection = SortOrder.Ascending
            Me.grdData.Refresh()
        Else
            SetStatus(ListFormStatus.ListFormInitial)
            Me.cmdFind.Focus()
        End If
    End Sub
#End Region


End Class
