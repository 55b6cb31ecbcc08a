' Lists vegetation regions in a grid and lets the user find, reset, add, edit, delete, export and
' print them. PopulateGrid fills the dataset through the table adapter and sorts the grid.
' ClearGrid only hides rows with a binding-source filter, so every refresh path clears the filter
' before repopulating. Add, edit and delete go through the dlgVegetationRegion dialog's ShowMe; on
' OK the list is reloaded and the current cell is moved to a sensible row. SetStatus keeps the
' buttons in line with what the grid shows, and every routine except the Shown handler passes
' exceptions to ProcessError with the form and routine names instead of letting them escape.
Imports System.Text

Public Class frmVegetationRegions
    ''' <summary>
    ''' Holds the last state passed to SetStatus, which is the only code here that writes it.
    ''' </summary>
    Dim _ListFormStatus As ListFormStatus

    Private repTitle As String
    Private repHeadings As StringBuilder
    Private repHeadingLines As Integer
    Private repBody As StringBuilder
    Private SkipPrintDialog As Boolean

#Region "Form Display Routines"

    ''' <summary>
    ''' Applies one of three states: Initial allows only reset, find and add; List enables
    ''' everything; Locked disables every command and the grid while a long operation runs. Callers
    ''' pick Initial or List from grdData.RowCount, so the buttons that need a selected row are only
    ''' enabled when rows exist.
    ''' </summary>
    Private Sub SetStatus(ByVal Status As ListFormStatus)

        Try

            'Set the form status
            _ListFormStatus = Status

            'Enable or disable command buttons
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


            ' Runs after the Select so a read-only database overrides whatever the chosen state
            ' enabled. It only ever disables the frame, so any code that enables fraUpdate must
            ' call SetStatus again afterwards to reapply this rule.
            If gblnDBReadOnly Then
                fraUpdate.Enabled = False
            End If


        Catch ex As Exception
            ProcessError(ex, Me.Name, "SetStatus")
        End Try

    End Sub

    ''' <summary>
    ''' Loads every vegetation region, sorts by column 1 and reports the count. RowCount counts only
    ''' rows that pass the binding-source filter, so callers remove ClearGrid's filter first or the
    ''' count would read zero.
    ''' </summary>
    Private Sub PopulateGrid()

        Try

            Dim strText As String
            Dim intRecords As Integer

            lblRecords.Text = "Searching..."
            lblRecords.Refresh()

            ' Lets the "Searching..." text paint before Fill blocks the UI thread.
            My.Application.DoEvents()

            Me.V_List_VegetationRegionTableAdapter.Fill(Me.Lists.v_List_VegetationRegion)
            grdData.Refresh()
            ' Sorting resets the glyph, so the ascending arrow is set again on the next line.
            grdData.Sort(grdData.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
            grdData.Columns(1).HeaderCell.SortGlyphDirection = SortOrder.Ascending

            'Populate findings label with details
            intRecords = grdData.RowCount
            strText = ""
            ' Chooses singular or plural wording, so 1 row gives "1 Vegetation Region Found" and 0
            ' rows gives "0 Vegetation Regions Found".
            If intRecords = 1 Then
                strText = "1 Vegetation Region Found"
            Else
                strText = intRecords.ToString & " Vegetation Regions Found"
            End If
            lblRecords.Text = strText
            lblRecords.Refresh()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "PopulateGrid")
        End Try

    End Sub

    Private Sub ClearGrid()
        Try

            ' Empties the visible list without touching the loaded data; only rows whose vr_ID is
            ' 0 would still show.
            VListVegetationRegionBindingSource.Filter = "vr_ID=0"
            grdData.Refresh()
            lblRecords.Text = ""
            lblRecords.Refresh()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "ClearGrid")
        End Try

    End Sub

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Runs before Shown, so the connection string is in place before PopulateGrid's first Fill.
    ''' </summary>
    Private Sub frmVegetationRegions_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try

            Me.Icon = My.Resources.arboicon
            Me.pnlSidebar.BackgroundImage = My.Resources.Sidebar

            ' Get default settings
            If gobjSettings.RegisteredLevel = RegistrationLevel.Unregistered Then
                Me.lblUnregistered.Visible = True
            End If

            Me.lblRecords.Text = ""

            'Copy global DB settings to here
            Me.V_List_VegetationRegionTableAdapter.Connection.ConnectionString = gstrConnectionString

        Catch ex As Exception
            ProcessError(ex, Me.Name, "frmVegetationRegions_Load")
        End Try

    End Sub

    ''' <summary>
    ''' Loads the list when the form first appears and picks List or Initial by whether any rows
    ''' came back, focusing the grid or the Find button.
    ''' </summary>
    Private Sub frmVegetationRegions_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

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

    ''' <summary>
    ''' Locks the form, drops any filter and reloads from the database.
    ''' </summary>
    Private Sub cmdFind_Click(sender As Object, e As EventArgs) Handles cmdFind.Click

        Try

            SetStatus(ListFormStatus.ListFormLocked)

            ClearGrid()

            VListVegetationRegionBindingSource.Filter = ""
            grdData.Refresh()

            PopulateGrid()

            ' These frames are enabled unconditionally here; the SetStatus call in the Finally
            ' block then reapplies the read-only rule to fraUpdate.
            grdData.Enabled = True
            fraSelect.Enabled = True
            fraView.Enabled = True
            fraUpdate.Enabled = True


        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdFind_Click")
        Finally
            ' Finally runs whether or not the reload failed, so the form never stays Locked; an
            ' empty result falls back to Initial.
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

    ''' <summary>
    ''' Rows are only hidden by ClearGrid's filter, and the next Find reloads them.
    ''' </summary>
    Private Sub cmdReset_Click(sender As Object, e As EventArgs) Handles cmdReset.Click

        Try

            ClearGrid()
            SetStatus(ListFormStatus.ListFormInitial)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdReset_Click")
        End Try

    End Sub

    Private Sub grdData_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grdData.CellMouseDoubleClick

        Try

            ' Check double click is on a row
            If e.RowIndex > -1 Then
                ' Reads the ID from the first selected row rather than from e.RowIndex; with no
                ' selection, SelectedRows(0) throws and the error goes to ProcessError.
                EditRecord(grdData.SelectedRows(0).Cells("ID").Value)
            End If


        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_CellMouseDoubleClick")
        End Try

    End Sub

    Private Sub grdData_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grdData.ColumnHeaderMouseClick

        Try

            Dim strHeader As String

            strHeader = grdData.Columns(e.ColumnIndex).HeaderText

        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_ColumnHeaderMouseClick")
        End Try

    End Sub

#End Region

#Region "Commmand Button Events"

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click

        Try

            ' The cell value is converted implicitly to EditRecord's Integer parameter.
            EditRecord(grdData.SelectedRows(0).Cells("ID").Value)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdEdit_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Opens the edit dialog for one record and reloads the list only when the dialog returns OK.
    ''' The search that follows runs on both outcomes. For example, for ID 7 held at row 3 after
    ''' sorting, it sets CurrentCell to Rows(3).Cells(1); if no row matches, the current cell is
    ''' left as it was.
    ''' </summary>
    Private Sub EditRecord(ByVal ID As Integer)

        Try

            Dim dlgVegetationRegionform As New dlgVegetationRegion

            ' Open edit dialog
            If dlgVegetationRegionform.ShowMe(DialogFormStatus.DialogFormEdit, ID) = Windows.Forms.DialogResult.OK Then
                ClearGrid()
                VListVegetationRegionBindingSource.Filter = ""
                grdData.Refresh()
                PopulateGrid()
            End If

            ' Move to the record just edited (cell 1 -- the description -- because they're sorted by name string)
            grdData.Focus()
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

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click

        Try

            Dim intCurrentRow As Integer

            ' The row index is taken before the reload so the cursor can return to the same
            ' position afterwards.
            intCurrentRow = grdData.CurrentCell.RowIndex

            Dim dlgVegetationRegionform As New dlgVegetationRegion

            ' Unlike edit, this uses the current row rather than the first selected row.
            If dlgVegetationRegionform.ShowMe(DialogFormStatus.DialogFormDelete, grdData.CurrentRow.Cells("ID").Value) = Windows.Forms.DialogResult.OK Then
                ClearGrid()
                VListVegetationRegionBindingSource.Filter = ""
                grdData.Refresh()
                PopulateGrid()

                ' Move to following (or preceding) record
                If grdData.Rows.Count > 0 Then
                    ' After a delete, the same index holds the record that followed the deleted
                    ' one. For example, deleting row 2 of 5 lands on the old row 3, now at index
                    ' 2. Deleting the last row (index 4) leaves 4 rows, so 4 >= 4 and the cursor
                    ' goes to row 3.
                    If intCurrentRow <= grdData.Rows.Count - 1 Then
                        grdData.CurrentCell = grdData.Rows(intCurrentRow).Cells(1)
                    ElseIf intCurrentRow >= grdData.Rows.Count Then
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
    ''' Passes ID 0 to open the dialog in add mode, then reloads on OK.
    ''' </summary>
    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click

        Try

            Dim intID As Integer

            intID = 0

            Dim dlgVegetationRegionform As New dlgVegetationRegion

            If dlgVegetationRegionform.ShowMe(DialogFormStatus.DialogFormAdd, intID) = Windows.Forms.DialogResult.OK Then
                ClearGrid()
                VListVegetationRegionBindingSource.Filter = ""
                grdData.Refresh()
                PopulateGrid()
                If grdData.RowCount > 0 Then SetStatus(ListFormStatus.ListFormList)
            Else
                ' On cancel the buttons are reset to the state that matches the rows shown.
                SetStatus(If(grdData.RowCount > 0, ListFormStatus.ListFormList, ListFormStatus.ListFormInitial))
            End If

            ' Position the main grid on the new record
            grdData.Focus()
            ' Runs whether the dialog was accepted or cancelled, looking for the row whose ID
            ' equals the global gintNewID, whatever value it currently holds.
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

    ''' <summary>
    ''' Space bar acts like a double-click. The SelectedRows count check avoids indexing an empty
    ''' selection.
    ''' </summary>
    Private Sub grdData_KeyPress(sender As Object, e As KeyPressEventArgs) Handles grdData.KeyPress

        Try

            ' Check for space bar
            If e.KeyChar = " "c Then
                If grdData.SelectedRows.Count > 0 Then
                    EditRecord(grdData.SelectedRows(0).Cells("ID").Value)
                End If
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_KeyPress")
        End Try

    End Sub

    ''' <summary>
    ''' Builds comma-separated text from the visible columns, with every field quoted and followed
    ''' by a comma, so each line ends in a trailing comma. That text is then written either as a
    ''' workbook or as a plain file.
    ''' </summary>
    Private Sub cmdExport_Click(sender As Object, e As EventArgs) Handles cmdExport.Click

        Try

            Dim intRows As Integer
            Dim intCols As Integer
            Dim strFilename As String = ""

            mdiMain.SaveFileDialog.Filter = "Microsoft Office Excel Workbook (*.xlsx)|*.xlsx|CSV (Comma delimited) (*.csv)|*.csv"
            mdiMain.SaveFileDialog.Title = "Export File to"
            mdiMain.SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            mdiMain.SaveFileDialog.FileName = "Vegetation Regions"

            ' Exit Sub inside the Try still runs the Finally block, so cancelling here also sets
            ' the List status and clears the wait cursor.
            If mdiMain.SaveFileDialog.ShowDialog() = DialogResult.Cancel Then Exit Sub

            Me.UseWaitCursor = True
            strFilename = mdiMain.SaveFileDialog.FileName

            If My.Computer.FileSystem.FileExists(strFilename) Then
                My.Computer.FileSystem.DeleteFile(strFilename)
            End If

            SetStatus(ListFormStatus.ListFormLocked)

            Dim myString As New System.Text.StringBuilder

            ' Add headings to output
            For intCols = 0 To grdData.ColumnCount - 1
                If grdData.Columns(intCols).Visible = True Then
                    myString.Append(Chr(34) & grdData.Columns(intCols).HeaderText & Chr(34) & ",")
                End If
            Next
            myString.Append(vbNewLine)

            For intRows = 0 To grdData.Rows.Count - 1
                For intCols = 0 To grdData.ColumnCount - 1
                    If grdData.Columns(intCols).Visible = True Then
                        ' Embedded quotes are doubled inside field values but not in headings. For
                        ' example, the value He said "hi" is written as "He said ""hi""",.
                        myString.Append(Chr(34) & grdData.Rows(intRows).Cells(intCols).Value.ToString.Replace(ControlChars.Quote, ControlChars.Quote & ControlChars.Quote) & ControlChars.Quote & ",")
                    End If
                Next
                myString.Append(vbNewLine)
            Next

            ' The test ignores case, so a name ending ".XLSX" is also written as xlsx.
            If strFilename.EndsWith("xlsx", StringComparison.OrdinalIgnoreCase) Then
                ' Save as XLSX
                Dim strmChanges As New System.IO.FileInfo(strFilename)
                If strmChanges.Exists Then strmChanges.Delete()

                Using pkg As New OfficeOpenXml.ExcelPackage(strmChanges)

                ' Add a new worksheet to the empty workbook
                Dim wks = pkg.Workbook.Worksheets.Add(gobjSettings.RegisteredUserFilename)
                Dim format As New OfficeOpenXml.ExcelTextFormat
                format.Delimiter = CType(",", Char)
                format.TextQualifier = CType("""", Char)
                ' The delimiter, qualifier and line ending match the ones used to build the text
                ' above, so LoadFromText splits it back into the same rows and columns.
                format.EOL = vbNewLine

                ' Add all the text to cell A1.
                wks.Cells("A1").LoadFromText(myString.ToString, format)

                ' Resize all the columns to display everything.
                wks.Cells.AutoFitColumns(0)

                ' Set properties
                pkg.Workbook.Properties.Title = "Vegetation Regions"
                pkg.Workbook.Properties.Author = "ArboretumDB"
                pkg.Workbook.Properties.Comments = ""
                pkg.Workbook.Properties.Company = gobjSettings.RegisteredUserFilename

                ' Save the workbook to the file.
                pkg.Save()
                End Using
            Else
                ' FileMode.Create creates the file or truncates an existing one; closing the
                ' StreamWriter also closes this FileStream.
                Dim BinaryStream As New System.IO.FileStream(strFilename, System.IO.FileMode.Create, System.IO.FileAccess.Write)
                Dim objStream As New System.IO.StreamWriter(BinaryStream, System.Text.Encoding.GetEncoding(0))

                objStream.Write(myString.ToString)
                objStream.Close()

            End If

            MessageBox.Show("Export Complete", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)


        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdExport_Click")
        Finally
            ' Sets List unconditionally, on success, failure or cancel, even if the grid holds no
            ' rows.
            SetStatus(ListFormStatus.ListFormList)
            Me.UseWaitCursor = False
        End Try

    End Sub

    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click

        'Writes the list to an HTML file and opens it in the browser for printing

        Try

            Dim i As Integer = 0
            Dim strOutput As New System.Text.StringBuilder

            With strOutput
                ' The page heading comes from gobjSettings.html_top; the table below adds one
                ' header cell and one row per grid row.
                .Append(gobjSettings.html_top("Vegetation Regions"))
                .AppendLine("       <table>")
                ' field headings
                .AppendLine("           <thead>")
                .AppendLine("               <tr>")
                .AppendLine("                   <th><b>Vegetation Regions</b></th>")
                .AppendLine("               </tr>")
                .AppendLine("           </thead>")
                ' data here
                For i = 0 To grdData.Rows.Count - 1
                    .AppendLine("           <tr>")
                    ' Column 1 is the name. The trailing &nbsp; keeps an empty name from
                    ' collapsing the cell.
                    .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(i).Cells(1).Value.ToString) & "&nbsp;</td>")
                    .AppendLine("           </tr>")
                Next
                .AppendLine("       </table>")
                .AppendLine("       <p>Printed: " & Now.ToShortDateString & "</p>")
                .AppendLine("   </body>")
                .AppendLine("</html>")
            End With

            Dim strFilename As String = ""
            With My.Computer.FileSystem
                strFilename = .SpecialDirectories.MyDocuments & "\ArboretumDB.html"
                ' Append is False, so each print overwrites the same ArboretumDB.html in Documents
                ' before it is opened with the default handler for .html files.
                .WriteAllText(strFilename, strOutput.ToString, False)
                System.Diagnostics.Process.Start(strFilename)
            End With

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdPrint_Click")
        End Try

    End Sub

#End Region

End Class
