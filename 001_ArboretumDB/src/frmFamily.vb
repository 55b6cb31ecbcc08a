''' <summary>
''' Lists plant families in a grid and lets the user find, add, edit, delete, export and print them.
''' Changes go through the dlgFamily dialog. When it returns OK, the form clears the binding-source
''' filter, refills the table adapter through PopulateGrid and then tries to put the current cell
''' back on the affected record. SetStatus switches the command buttons between the initial, list
''' and locked states. Errors caught in the handlers go to ProcessError with the form name and
''' procedure name.
''' </summary>
Public Class frmFamily
    ' NB frmFamily_Load is the main startup procedure for this form. 
    Private _ListFormStatus As ListFormStatus
    ''' <summary>
    ''' Initial allows only Reset, Find and Add with the grid disabled. List enables every button
    ''' and the grid. Locked disables them all so nothing else can start while a refill or export is
    ''' running.
    ''' </summary>
    Private Sub SetStatus(ByVal Status As ListFormStatus)
        Try
            _ListFormStatus = Status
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
            ' This runs after whichever state was chosen, so a read-only database keeps fraUpdate
            ' disabled in every state. SetStatus never re-enables fraUpdate; cmdFind_Click does
            ' that directly.
            If gblnDBReadOnly Then
                fraUpdate.Enabled = False
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "SetStatus")
        End Try
    End Sub
    Private Sub PopulateGrid()
        ' This loads the ADO.Net Dataset with the records requested by the user 
        Try
            ' Setting the label, refreshing it and calling DoEvents lets "Searching..." paint
            ' before Fill blocks the UI thread.
            lblRecords.Text = "Searching..."
            lblRecords.Refresh()
            Application.DoEvents()

            ' Fill reloads the whole v_Combo_Family table. Callers reset
            ' VComboFamilyBindingSource.Filter to an empty string first, so the rows left hidden
            ' by ClearGrid come back before they are counted.
            Me.v_Combo_FamilyTableAdapter.Fill(Me.Combos.v_Combo_Family)
            grdData.Refresh()
            ' The grid is re-sorted on FamilyName after every fill, and the header glyph is set to
            ' show that order.
            grdData.Sort(grdData.Columns("FamilyName"), System.ComponentModel.ListSortDirection.Ascending)
            grdData.Columns("FamilyName").HeaderCell.SortGlyphDirection = SortOrder.Ascending

            Dim intRecords As Integer = grdData.RowCount
            Dim strOutput As String = ""

            ' For example, one row gives "1 Family Found", no rows give "0 Families Found" and 12
            ' rows give "12 Families Found".
            If intRecords = 1 Then
                strOutput = "1 Family Found"
            Else
                strOutput = intRecords.ToString & " Families Found"
            End If

            lblRecords.Text = strOutput
            lblRecords.Refresh()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "PopulateGrid")
        End Try
    End Sub
    Private Sub ClearGrid()
        Try
            ' Instead of emptying the dataset, this filters the binding source to fa_ID=0, so only
            ' rows with that ID stay visible. Callers undo it by setting Filter to an empty string
            ' before PopulateGrid.
            VComboFamilyBindingSource.Filter = "fa_ID=0"
            grdData.Refresh()
            lblRecords.Text = ""
            lblRecords.Refresh()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "ClearGrid")
        End Try
    End Sub
    Private Sub frmFamily_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Icon = My.Resources.arboicon
            pnlSidebar.BackgroundImage = My.Resources.Sidebar
            If gobjSettings.RegisteredLevel = RegistrationLevel.Unregistered Then
                lblUnregistered.Text = gstrUnregisteredLabel
                lblUnregistered.Visible = True
            End If
            lblRecords.Text = ""
            ' The connection string must be set before PopulateGrid, because the fill on the next
            ' line uses this adapter.
            V_Combo_FamilyTableAdapter.Connection.ConnectionString = gstrConnectionString
            PopulateGrid()
            ' Load always ends in the list state, even when no rows came back; cmdFind_Click
            ' instead picks the state from the row count.
            SetStatus(ListFormStatus.ListFormList)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "frmFamily_Load")
        End Try
    End Sub
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Try
            ' Buttons stay locked while the grid is emptied and refilled, so a second click cannot
            ' start another search.
            SetStatus(ListFormStatus.ListFormLocked)
            ClearGrid()
            VComboFamilyBindingSource.Filter = ""
            grdData.Refresh()
            PopulateGrid()
            ' These four controls are re-enabled directly, bypassing SetStatus, so fraUpdate comes
            ' back on even after SetStatus disabled it for a read-only database.
            grdData.Enabled = True
            fraSelect.Enabled = True
            fraView.Enabled = True
            fraUpdate.Enabled = True
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdFind_Click")
        Finally
            ' Finally runs even if the refill failed. With no rows the form drops to the initial
            ' state, which keeps Edit, Delete and Export off, since those read a selected or
            ' current row.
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
        ' Called when the user clicks cmdReset. We clear the grid and reset the form. 
        Try
            ClearGrid()
            SetStatus(ListFormStatus.ListFormInitial)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdReset_Click")
        End Try

    End Sub
    Private Sub grdData_CellMouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdData.CellMouseDoubleClick
        Try
            ' RowIndex -1 means the click was on the column header, so it is ignored. The record
            ' opened is the first selected row, not necessarily the clicked cell.
            If e.RowIndex > -1 And Not gblnDBReadOnly Then
                ' Double click to edit for mouse fanciers. 
                EditRecord(grdData.SelectedRows(0).Cells("ID").Value)
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_CellMouseDoubleClick")
        End Try
    End Sub
    Private Sub grdData_ColumnHeaderMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdData.ColumnHeaderMouseClick
        ' Called when any column heading is clicked. 
        Try
            Dim strSortColumn As String = grdData.Columns.Item(e.ColumnIndex).HeaderText

        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_ColumnHeaderMouseClick")
        End Try
    End Sub
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Try
            ' If no row is selected, SelectedRows(0) throws and ProcessError reports it.
            EditRecord(grdData.SelectedRows(0).Cells("ID").Value)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdEdit_Click")
        End Try
    End Sub
    ''' <summary>
    ''' Opens dlgFamily in edit mode for the given ID, and rebuilds the grid only when the dialog
    ''' returns OK. In either case it then looks for the same ID so the cursor returns to the edited
    ''' record.
    ''' </summary>
    Private Sub EditRecord(ByVal ID As Integer)
        Try
            Dim dlg As New dlgFamily
            If dlg.ShowMe(DialogFormStatus.DialogFormEdit, ID) = DialogResult.OK Then
                ClearGrid()
                VComboFamilyBindingSource.Filter = ""
                grdData.Refresh()
                PopulateGrid()
            End If
            grdData.Focus()
            ' Look for the ID and set it to current if possible... 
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
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' The row index is captured before the dialog and refill, so the cursor can return to
            ' the same position afterwards.
            Dim intInitialRow As Integer = grdData.CurrentCell.RowIndex
            Dim dlg As New dlgFamily
            If dlg.ShowMe(DialogFormStatus.DialogFormDelete, CInt(grdData.CurrentRow.Cells("ID").Value)) = DialogResult.OK Then
                ClearGrid()
                VComboFamilyBindingSource.Filter = ""
                grdData.Refresh()
                PopulateGrid()
                ' For example, deleting the last of five rows (index 4) leaves four rows, so index
                ' 4 is out of range and the cursor moves to index 3. Deleting index 1 of five
                ' keeps index 1, which now holds the record that followed.
                If grdData.Rows.Count > 0 Then
                    If intInitialRow < grdData.Rows.Count Then
                        grdData.CurrentCell = grdData.Rows(intInitialRow).Cells(1)
                    ElseIf intInitialRow >= grdData.Rows.Count Then
                        grdData.CurrentCell = grdData.Rows(grdData.Rows.Count - 1).Cells(1)
                    End If
                End If
            Else
                ' After a cancelled delete nothing is reloaded; focus simply returns to the grid.
                grdData.Focus()
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdDelete_Click")
        End Try
    End Sub
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Try
            ' ID 0 is passed in add mode, so the dialog has no existing record to load.
            Dim ID As Integer = 0
            Dim dlg As New dlgFamily
            If dlg.ShowMe(DialogFormStatus.DialogFormAdd, ID) = DialogResult.OK Then
                ClearGrid()
                VComboFamilyBindingSource.Filter = ""
                grdData.Refresh()
                PopulateGrid()
                SetStatus(ListFormStatus.ListFormList)
            Else
                ' A cancelled add puts the buttons back to the state that matches the rows shown.
                SetStatus(If(grdData.RowCount > 0, ListFormStatus.ListFormList, ListFormStatus.ListFormInitial))
            End If
            grdData.Focus()
            ' Selects the row whose ID equals the global gintNewID. This form only reads that
            ' value, and it is looked for after a cancelled add as well.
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
            ' The space bar opens the first selected row for editing, like a double click, unless
            ' the database is read-only.
            If e.KeyChar = " " Then
                If grdData.SelectedRows.Count > 0 And Not gblnDBReadOnly Then
                    EditRecord(grdData.SelectedRows(0).Cells("ID").Value)
                End If
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_KeyPress")
        End Try
    End Sub

    Private Sub lblRecords_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRecords.Click

    End Sub

    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        Try
            Dim strFilename As String = ""
            mdiMain.SaveFileDialog.Filter = "Microsoft Office Excel Workbook (*.xlsx)|*.xlsx|CSV (Comma delimited) (*.csv)|*.csv"
            mdiMain.SaveFileDialog.Title = "Export File to"
            mdiMain.SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            mdiMain.SaveFileDialog.FileName = "Family"
            ' Exit Sub here still passes through Finally, so a cancelled save also leaves the form
            ' in the list state with the normal cursor.
            If mdiMain.SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            Me.UseWaitCursor = True
            strFilename = mdiMain.SaveFileDialog.FileName()
            ' Any existing file of that name is removed before anything is written.
            If My.Computer.FileSystem.FileExists(strFilename) Then
                My.Computer.FileSystem.DeleteFile(strFilename)
            End If
            SetStatus(ListFormStatus.ListFormLocked)

            Dim strOutput As New System.Text.StringBuilder
            ' Each visible header is wrapped in double quotes and followed by a comma. Hidden
            ' columns are skipped in both the header and the data rows so the fields line up.
            For i = 0 To grdData.ColumnCount - 1
                If grdData.Columns(i).Visible Then
                    strOutput.Append("""" & grdData.Columns(i).HeaderText & """,")
                End If
            Next
            strOutput.Append(vbNewLine)
            For row = 0 To grdData.Rows.Count - 1
                For col As Integer = 0 To grdData.ColumnCount - 1
                    If grdData.Columns(col).Visible Then
                        ' Embedded quotes are doubled, so a value Big "Oak" is written as "Big
                        ' ""Oak""", followed by a comma.
                        strOutput.Append("""" & grdData.Rows(row).Cells(col).Value.ToString.Replace("""", """""") & """,")
                    End If
                Next
                strOutput.Append(vbNewLine)
            Next

            ' Only a name ending in "xlsx" is written as a workbook. Any other name is written as
            ' CSV text.
            If strFilename.EndsWith("xlsx", StringComparison.OrdinalIgnoreCase) Then
                ' For a workbook, the same quoted text is parsed back into cells by EPPlus, so the
                ' CSV and xlsx outputs share one builder.
                Dim f As New System.IO.FileInfo(strFilename)
                If f.Exists Then
                    f.Delete()
                End If
                Using p As New OfficeOpenXml.ExcelPackage(f)
                ' The worksheet is named from RegisteredUserFilename, and that value is also
                ' stored as the workbook's company property.
                Dim ws As OfficeOpenXml.ExcelWorksheet = p.Workbook.Worksheets.Add(gobjSettings.RegisteredUserFilename)
                Dim tf As New OfficeOpenXml.ExcelTextFormat
                ' These settings must match how strOutput was built (comma delimiter, double-quote
                ' qualifier, vbNewLine line ends) so that LoadFromText splits the fields back
                ' correctly starting at A1.
                tf.Delimiter = ","c
                tf.TextQualifier = """"c
                tf.EOL = vbNewLine

                ws.Cells("A1").LoadFromText(strOutput.ToString, tf)
                ' Columns are auto-fitted after loading, so each width follows its longest cell.
                ws.Cells.AutoFitColumns(0)

                p.Workbook.Properties.Title = "Family"
                p.Workbook.Properties.Author = "ArboretumDB"
                p.Workbook.Properties.Comments = ""
                p.Workbook.Properties.Company = gobjSettings.RegisteredUserFilename
                p.Save()
                End Using
            Else
                ' FileMode.Create creates the file or truncates an existing one.
                Dim file As New System.IO.FileStream(strFilename, IO.FileMode.Create, IO.FileAccess.Write)
                ' Code page 0 selects the system default encoding for the CSV text.
                Dim sw As New System.IO.StreamWriter(file, System.Text.Encoding.GetEncoding(0))
                sw.Write(strOutput.ToString)
                ' Closing the writer flushes the text and also closes the underlying FileStream.
                sw.Close()
            End If

            MessageBox.Show("Export Complete", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdExport_Click")
        Finally
            SetStatus(ListFormStatus.ListFormList)
            Me.UseWaitCursor = False
            Application.DoEvents()
        End Try
    End Sub

    ''' <summary>
    ''' Builds an HTML table from grid columns 1 and 2, writes it to ArboretumDB.html in My
    ''' Documents and opens that file with its associated program.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Try
            Dim i As Integer = 0
            Dim strFilePath As String
            Dim strOutput As New System.Text.StringBuilder
            With strOutput
                .Append(gobjSettings.html_top("Family"))
                .AppendLine("       <table>")
                .AppendLine("           <thead>")
                .AppendLine("               <tr>")
                .AppendLine("                   <th><b>Family</b></th>")
                .AppendLine("                   <th><b>Classification</b></th>")
                .AppendLine("               </tr>")
                .AppendLine("           </thead>")
                For i = 0 To grdData.Rows.Count - 1
                    .AppendLine("           <tr>")
                    ' HtmlEncode keeps names containing < or & from breaking the markup, and the
                    ' trailing &nbsp; keeps empty cells from collapsing.
                    .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(i).Cells(1).Value.ToString) & "&nbsp;</td>")
                    .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(i).Cells(2).Value.ToString) & "&nbsp;</td>")
                    .AppendLine("           </tr>")
                Next
                .AppendLine("       </table>")
                .AppendLine("       <p>Printed: " & Now.ToShortDateString & "</p>")
                .AppendLine("   </body>")
                .AppendLine("</html>")
            End With

            strFilePath = ""
            With My.Computer.FileSystem
                strFilePath = .SpecialDirectories.MyDocuments & "\ArboretumDB.html"
                ' Passing False overwrites the previous ArboretumDB.html instead of appending to
                ' it.
                .WriteAllText(strFilePath, strOutput.ToString, False)
            End With
            System.Diagnostics.Process.Start(strFilePath)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdPrint_Click")
        End Try
    End Sub
End Class
