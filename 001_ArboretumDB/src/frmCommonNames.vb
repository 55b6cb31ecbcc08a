''' <summary>
''' Lists common names in a grid that can be filtered by family or by part of the name, and passes
''' add, edit and delete to dlgCommonName before reloading the list. SetStatus sets the buttons for
''' one of three states. Each search or dialog result then goes through ClearGrid, reapplies the
''' saved _Filter to the binding source and calls PopulateGrid, which refills the table and reports
''' the row count. The saved _Filter is what keeps the same subset showing after a record changes.
''' The grid can be exported to CSV, or to an xlsx sheet built from that same CSV text, or printed
''' by writing an HTML page and opening it.
''' </summary>
Public Class frmCommonNames

    '===============================================================
    '== This List form does not allow filtering of Dead records
    '== So all joins must be to the TCommon Name table
    '== rather than v_BaseTables_Common that excludes Dead
    '===============================================================

    Dim _Filter As String = ""
    ''' <summary>
    ''' Holds the form state last set by SetStatus; _Filter, declared above, keeps the last
    ''' criterion built by Find so that reloads after add, edit or delete show the same subset.
    ''' </summary>
    Dim _ListFormStatus As ListFormStatus

    Dim repTitle As String
    Dim repHeadings As System.Text.StringBuilder
    Dim repHeadingLines As Integer
    Dim repBody As System.Text.StringBuilder
    Dim SkipPrintDialog As Boolean

    ''' <summary>
    ''' Each of the three states sets all six buttons and the grid, so the state passed in fully
    ''' decides them; read-only users then lose the whole update frame whatever the state, and
    ''' because this runs last, any caller that re-enabled fraUpdate is overridden on the next call
    ''' here.
    ''' </summary>
    Private Sub SetStatus(ByVal Status As ListFormStatus)
        Try
            Me._ListFormStatus = Status
            Select Case Status
                Case ListFormStatus.ListFormInitial
                    Me.cmdReset.Enabled = True
                    Me.cmdFind.Enabled = True
                    Me.cmdExport.Enabled = False
                    Me.cmdEdit.Enabled = False
                    Me.cmdAdd.Enabled = True
                    Me.cmdDelete.Enabled = False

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
            'Disable for ReadOnly Users
            If gblnDBReadOnly Then
                Me.fraUpdate.Enabled = False
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "SetStatus")
        End Try
    End Sub

    ''' <summary>
    ''' Refills the whole table from the database; the binding source keeps its Filter and Sort, so
    ''' the grid's RowCount is the filtered count shown in the label.
    ''' </summary>
    Private Sub PopulateGrid()
        Try
            ' Refresh and DoEvents paint "Searching..." before the fill blocks the UI thread.
            Me.lblRecords.Text = "Searching..."
            Me.lblRecords.Refresh()
            My.Application.DoEvents()

            ' Sort is set again so that every refill keeps family, genus, species order.
            Me.VListCommonNamesBindingSource.Sort = "fa_Name,ge_GenusName,cn_Species"
            Me.V_List_CommonNamesTableAdapter.Fill(Me.Lists.v_List_CommonNames)
            Me.grdData.Refresh()

            Dim lngRecords As Integer
            Dim strReport As String

            lngRecords = Me.grdData.RowCount
            strReport = ""

            ' Example: one row gives "1 Common Name Found", no rows give "0 Common Names Found",
            ' and twelve give "12 Common Names Found".
            If lngRecords = 1 Then
                strReport = "1 Common Name Found"
            Else
                strReport = lngRecords.ToString & " Common Names Found"
            End If
            Me.lblRecords.Text = strReport
            Me.lblRecords.Refresh()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "PopulateGrid")
        End Try
    End Sub

    Private Sub ClearGrid()
        Try
            ' Hides the loaded rows by filtering on an ID of 0 rather than emptying the table;
            ' callers restore _Filter afterwards, before PopulateGrid.
            Me.VListCommonNamesBindingSource.Filter = "cn_ID=0"
            Me.grdData.Refresh()
            Me.lblRecords.Text = ""
            Me.lblRecords.Refresh()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "ClearGrid")
        End Try
    End Sub

    Private Sub frmCommonNames_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Me.Icon = My.Resources.arboicon
            Me.pnlSidebar.BackgroundImage = My.Resources.Sidebar
            If gobjSettings.RegisteredLevel = 0 Then
                Me.lblUnregistered.Text = gstrUnregisteredLabel
                Me.lblUnregistered.Visible = True
            End If

            Me.lblRecords.Text = ""

            'Set DataSource to CurrentProject Database
            Me.VListCommonNamesBindingSource.Sort = "fa_Name,ge_GenusName,cn_Species"

            ' Both connections must point at the current database before any Fill below runs.
            Me.V_List_CommonNamesTableAdapter.Connection.ConnectionString = gstrConnectionString
            Me.V_Combo_FamilyTableAdapter.Connection.ConnectionString = gstrConnectionString

            ' Mono drops the designer's DataMember (set while CombosBindingSource had no data source yet)
            Me.VComboFamilyBindingSource.DataMember = "v_Combo_Family"
            Me.V_Combo_FamilyTableAdapter.Fill(Me.Combos.v_Combo_Family)
            ' Without this the bound combo shows the first family, and Find would filter by it.
            ' (ClearComboBox: under Mono the first family's name stays in the box after the fill)
            ClearComboBox(cboFamily)

            ' No filter has been set yet, so the first load lists every common name and then moves
            ' to List state.
            Me.PopulateGrid()

            'Set Status = List View
            Call SetStatus(ListFormStatus.ListFormList)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "frmCommonNames_Load")
        End Try
    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Try
            'Set Status = Locked
            Call SetStatus(ListFormStatus.ListFormLocked)

            'Clear Grid
            Call ClearGrid()

            ' The trimmed text is written back to the box so the filter and the user see the same
            ' value.
            Me.txtCommonName.Text = Me.txtCommonName.Text.Trim

            ' Family takes precedence over the name: when a family is chosen the name box is
            ' emptied and only ge_FamilyID is filtered; cboFamily_Validating has already emptied
            ' any text that is not in the list.
            If cboFamily.Text.Length > 0 Then
                _Filter = "ge_FamilyID=" & Me.cboFamily.SelectedValue.ToString
                Me.txtCommonName.Text = ""
            Else
                If Me.txtCommonName.Text.Length > 0 Then
                    ' Example: typing devil's gives cn_CommonName Like '%devil''s%', doubling the
                    ' quote so the filter expression parses, and matching the text anywhere in the
                    ' name.
                    _Filter = "cn_CommonName Like '%" & Me.txtCommonName.Text.Replace("'", "''") & "%'"
                Else
                    ' With no criterion at all the filter is empty, which lists every record.
                    _Filter = ""
                End If
            End If
            Me.VListCommonNamesBindingSource.Filter = _Filter

            Me.grdData.Refresh()

            Me.PopulateGrid()
            Me.grdData.Enabled = True

            ' fraUpdate is re-enabled here, but the SetStatus call in Finally disables it again
            ' for read-only users.
            Me.fraSelect.Enabled = True
            Me.fraView.Enabled = True
            Me.fraUpdate.Enabled = True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdFind_Click")

        Finally
            ' Runs after success or after an error, so the state always follows the row count:
            ' rows give List state with the ascending glyph on column 1, and no rows give Initial
            ' state with focus back on Find.
            If Me.grdData.RowCount > 0 Then
                'Set Status = List View
                Call SetStatus(ListFormStatus.ListFormList)

                Me.grdData.Focus()
                ' Only the glyph is set here; the actual ordering comes from the binding source
                ' Sort.
                Me.grdData.Columns(1).HeaderCell.SortGlyphDirection = SortOrder.Ascending
                Me.grdData.Refresh()
            Else
                'Set Status = Find Form
                Call SetStatus(ListFormStatus.ListFormInitial)

                'Set Focus to FindButton
                Me.cmdFind.Focus()
            End If
        End Try
    End Sub

    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        Try
            ' With _Filter cleared, reloads after an add show all records until Find is run again.
            _Filter = ""
            Me.ClearGrid()
            ClearComboBox(cboFamily)
            Call SetStatus(ListFormStatus.ListFormInitial)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdReset_Click")
        End Try
    End Sub

    Private Sub grdData_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdData.CellMouseDoubleClick
        Try
            ' RowIndex -1 is the header row, so header double-clicks open nothing, and neither do
            ' read-only users; the ID is read from the selected row, not from the clicked cell.
            If e.RowIndex > -1 And Not gblnDBReadOnly Then
                EditRecord(Me.grdData.SelectedRows(0).Cells("ID").Value)
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_CellMouseDoubleClick")
        End Try
    End Sub

    Private Sub grdData_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdData.ColumnHeaderMouseClick
        Try
            Dim strMsg As String = Me.grdData.Columns(e.ColumnIndex).HeaderText

        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_ColumnHeaderMouseClick")
        End Try
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Try
            ' Edits the first selected row; the Edit button is only enabled in List state.
            EditRecord(Me.grdData.SelectedRows(0).Cells("ID").Value)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdEdit_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the dialog in edit mode for ID. On OK the list is reloaded through ClearGrid, the
    ''' saved filter and PopulateGrid, and in either case the row with that ID is made current again
    ''' so the user keeps their place.
    ''' </summary>
    Private Sub EditRecord(ByVal ID As Integer)
        Try

            Dim objEdit As New dlgCommonName
            If objEdit.ShowMe(DialogFormStatus.DialogFormEdit, ID, 0, 0, "") = Windows.Forms.DialogResult.OK Then
                'Refresh Data in Grid
                Me.ClearGrid()
                Me.VListCommonNamesBindingSource.Filter = _Filter
                Me.grdData.Refresh()
                Me.PopulateGrid()
            End If

            'Set Focus to Grid
            Me.grdData.Focus()

            'Loop through Grid find record to leave highlighted.
            Dim X As Integer
            ' Scans the reloaded rows in order; if the edit moved the record outside the filter,
            ' no row matches and the current cell stays where the reload left it.
            For X = 0 To Me.grdData.Rows.Count - 1
                If CType(Me.grdData.Rows(X).Cells("ID").Value, Integer) = ID Then
                    Me.grdData.CurrentCell = Me.grdData.Rows(X).Cells(1)
                    Exit For
                End If
            Next X

        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
        End Try

    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            Dim intRecord As Integer
            ' The row index is taken before the delete because the reload discards the current
            ' cell.
            intRecord = Me.grdData.CurrentCell.RowIndex

            Dim objDelete As New dlgCommonName
            If objDelete.ShowMe(DialogFormStatus.DialogFormDelete, Me.grdData.CurrentRow.Cells("ID").Value, 0, 0, "") = Windows.Forms.DialogResult.OK Then
                'Record was deleted
                'Refresh Data in Grid
                Call ClearGrid()
                Me.VListCommonNamesBindingSource.Filter = _Filter
                Me.grdData.Refresh()
                Call PopulateGrid()

                'Set Focus to Record After the Deleted record
                If Me.grdData.Rows.Count > 0 Then
                    If intRecord <= Me.grdData.Rows.Count - 1 Then
                        Me.grdData.CurrentCell = Me.grdData.Rows(intRecord).Cells(1)
                    ElseIf intRecord >= Me.grdData.Rows.Count Then
                        Me.grdData.CurrentCell = Me.grdData.Rows(Me.grdData.Rows.Count - 1).Cells(1)
                    End If
                End If

            Else
                'Record was Not deleted
                'Set Focus to Grid
                Me.grdData.Focus()
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdDelete_Click")
        End Try
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim objAdd As dlgCommonName
        Dim X As Integer

        Try
            Dim ID As Integer = 0
            objAdd = New dlgCommonName
            ' ID starts at 0 because there is no record yet.
            If objAdd.ShowMe(DialogFormStatus.DialogFormAdd, ID, 0, 0, "") = Windows.Forms.DialogResult.OK Then
                'Record was added, refresh data in grid
                Call ClearGrid()
                Me.VListCommonNamesBindingSource.Filter = _Filter
                Me.grdData.Refresh()
                Call PopulateGrid()
                ' Both outcomes recompute the state from the row count, so an add into an empty
                ' list in Initial state switches to List if the new record passes the saved
                ' filter.
                Call SetStatus(If(grdData.RowCount > 0, ListFormStatus.ListFormList, ListFormStatus.ListFormInitial))
            Else
                'Record was Not added
                Call SetStatus(If(grdData.RowCount > 0, ListFormStatus.ListFormList, ListFormStatus.ListFormInitial))
            End If

            'Set Focus to Grid
            Me.grdData.Focus()

            'Loop through Grid find record to leave highlighted.
            For X = 0 To Me.grdData.Rows.Count - 1
                ' The new record is found by comparing each row's ID with the global gintNewID; if
                ' no row matches, nothing is highlighted.
                If CType(Me.grdData.Rows(X).Cells("ID").Value, Integer) = gintNewID Then
                    Me.grdData.CurrentCell = Me.grdData.Rows(X).Cells(1)
                    Exit For
                End If
            Next X

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdAdd_Click")
        End Try
    End Sub

    Private Sub grdData_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grdData.KeyPress
        Try
            ' Space acts like a double-click and edits the first selected row, unless the database
            ' is read-only.
            If e.KeyChar = " " Then
                If Me.grdData.SelectedRows.Count > 0 And Not gblnDBReadOnly Then
                    EditRecord(Me.grdData.SelectedRows(0).Cells("ID").Value)
                End If
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_KeyPress")
        End Try
    End Sub

    Private Sub cboFamily_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboFamily.KeyDown
        ' Any key press closes an open drop-down list.
        If cboFamily.DroppedDown Then
            cboFamily.DroppedDown = False
        End If
    End Sub

    Private Sub cboFamily_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboFamily.Validating
        'Make sure that the combobox does not have text that is not in list
        Try
            With cboFamily
                ' Text that equals no item is cleared along with the selection, so Find sees an
                ' empty box rather than reading SelectedValue for unmatched typed text.
                Dim intIndex As Integer = .FindStringExact(.Text)
                If intIndex = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing 'reset the selcted item to nothing
                End If
            End With
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboFamily_Validating")
        End Try
    End Sub

    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        Try
            Dim strMsg As String = ""

            ' The extension of the chosen file name, not the filter index, decides the format
            ' below.
            mdiMain.SaveFileDialog.Filter = "Microsoft Office Excel Workbook (*.xlsx)|*.xlsx|CSV (Comma delimited) (*.csv)|*.csv"
            mdiMain.SaveFileDialog.Title = "Export File to"
            mdiMain.SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            mdiMain.SaveFileDialog.FileName = "Common Names"
            ' Cancelling exits at once, but the Finally block still runs, setting List state and
            ' clearing the wait cursor.
            If mdiMain.SaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            Else
                Me.UseWaitCursor = True
                strMsg = mdiMain.SaveFileDialog.FileName

                If My.Computer.FileSystem.FileExists(strMsg) Then
                    My.Computer.FileSystem.DeleteFile(strMsg)
                End If
            End If

            ' The form is locked while the export runs; Finally restores List state whatever the
            ' row count.
            Call SetStatus(ListFormStatus.ListFormLocked)

            Dim strRecord As New System.Text.StringBuilder
            Dim X As Integer
            Dim Y As Integer

            'Write Headings
            For Y = 0 To Me.grdData.ColumnCount - 1
                If Me.grdData.Columns(Y).Visible Then
                    strRecord.Append("""" & Me.grdData.Columns(Y).HeaderText & """,")
                End If
            Next Y
            strRecord.Append(vbCrLf)

            'Write Rows of Records
            Dim strCellText As String = ""
            For X = 0 To Me.grdData.Rows.Count - 1
                For Y = 0 To Me.grdData.ColumnCount - 1
                    If Me.grdData.Columns(Y).Visible Then
                        ' Example: a value He said "hi" becomes "He said ""hi""", since CSV needs
                        ' doubled quotes inside a quoted field; every field, including the last in
                        ' a row, ends with a comma.
                        strCellText = Me.grdData.Rows(X).Cells(Y).Value.ToString.Replace("""", """""") 'replace " with ""
                        strRecord.Append("""" & strCellText & """,")
                    End If
                Next Y
                strRecord.Append(vbCrLf)
            Next X

            ' Any other name is written as CSV.
            If strMsg.EndsWith("xlsx", StringComparison.OrdinalIgnoreCase) Then
                Dim msw As New System.IO.FileInfo(strMsg)
                If msw.Exists Then
                    msw.Delete()
                End If
                ' The xlsx path parses the CSV text just built, so the delimiter, qualifier and
                ' line ending set below must match those used to build strRecord.
                Using objXL As New OfficeOpenXml.ExcelPackage(msw)
                Dim objXLSheet As OfficeOpenXml.ExcelWorksheet
                Dim eText As OfficeOpenXml.ExcelTextFormat

                ' The sheet name comes from the RegisteredUserFilename setting, which also fills
                ' the Company property below.
                objXLSheet = objXL.Workbook.Worksheets.Add(gobjSettings.RegisteredUserFilename)

                eText = New OfficeOpenXml.ExcelTextFormat
                eText.Delimiter = ","c
                eText.TextQualifier = """"c
                eText.EOL = vbCrLf

                objXLSheet.Cells("A1").LoadFromText(strRecord.ToString, eText)
                ' AutoFitColumns(0) sizes each column to its content with a minimum width of 0.
                objXLSheet.Cells.AutoFitColumns(0)

                objXL.Workbook.Properties.Title = "Common Names"
                objXL.Workbook.Properties.Author = "ArboretumDB"
                objXL.Workbook.Properties.Comments = ""
                objXL.Workbook.Properties.Company = gobjSettings.RegisteredUserFilename
                objXL.Save()
                End Using
            Else
                'Open File
                Dim msw As New System.IO.FileStream(strMsg, System.IO.FileMode.Create, System.IO.FileAccess.Write)
                ' Writes the CSV text unchanged, encoded with Encoding.GetEncoding(0).
                Dim objStream As New System.IO.StreamWriter(msw, System.Text.Encoding.GetEncoding(0))
                'Write to Stream and Close
                objStream.Write(strRecord.ToString)
                ' Closing the writer also closes the FileStream beneath it.
                objStream.Close()
            End If
            ' Shown only when no exception occurred; errors go to ProcessError instead.
            MessageBox.Show("Export Complete", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)


        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdExport_Click")
        Finally
            Call SetStatus(ListFormStatus.ListFormList)
            Me.UseWaitCursor = False
            My.Application.DoEvents()
        End Try
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Try
            Dim X As Integer = 0
            'To Print we build a basic html file and open it in the browser for the User to select Print
            Dim strHTML As New System.Text.StringBuilder
            With strHTML
                ' html_top supplies the start of the page with the title; this method appends the
                ' closing body and html tags at the end.
                .Append(gobjSettings.html_top("Common Names"))

                .AppendLine("       <table>")
                .AppendLine("           <thead>")
                .AppendLine("               <tr>")
                .AppendLine("                   <th><b>Family</b></th>")
                .AppendLine("                   <th><b>Genus</b></th>")
                .AppendLine("                   <th><b>Species</b></th>")
                .AppendLine("                   <th><b>Common Name</b></th>")
                .AppendLine("               </tr>")
                .AppendLine("           </thead>")

                'Report Body
                For X = 0 To Me.grdData.Rows.Count - 1
                    '=================================================
                    '== Build One Record
                    '=================================================
                    .AppendLine("           <tr>")
                    ' Cells 1 to 4 are Family, Genus, Species and Common Name in designer order.
                    ' The &nbsp; keeps empty cells from collapsing.
                    .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(Me.grdData.Rows(X).Cells(1).Value.ToString) & "&nbsp;</td>")
                    .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(Me.grdData.Rows(X).Cells(2).Value.ToString) & "&nbsp;</td>")
                    .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(Me.grdData.Rows(X).Cells(3).Value.ToString) & "&nbsp;</td>")
                    .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(Me.grdData.Rows(X).Cells(4).Value.ToString) & "&nbsp;</td>")
                    .AppendLine("           </tr>")
                Next X

                'End of Report
                .AppendLine("       </table>")

                ' The print date uses the short date format of the current culture.
                .AppendLine("       <p>" & "Printed: " & Now.ToShortDateString & "</p>")
                .AppendLine("   </body>")
                .AppendLine("</html>")
            End With

            Dim strFile As String = ""
            With My.Computer.FileSystem
                ' The file has a fixed name in My Documents and is overwritten on each print,
                ' because append is False.
                strFile = .SpecialDirectories.MyDocuments & "\ArboretumDB.html"
                .WriteAllText(strFile, strHTML.ToString, False)
                ' Process.Start opens the file with its associated program, from which the user
                ' prints.
                System.Diagnostics.Process.Start(strFile)
            End With

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdPrint_Click")
        End Try
    End Sub

End Class
