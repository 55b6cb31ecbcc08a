''' <summary>
''' Lists age classes in a grid and drives adding, editing, deleting, exporting and printing them.
''' PopulateGrid refills the typed dataset through the table adapter and sorts by DisplayOrder.
''' ClearGrid hides rows through the binding source filter, so the find, add, edit and delete paths
''' set that filter back to empty before they repopulate. SetStatus enables the buttons and grid for
''' the initial, list and locked states, and it runs after find, reset, add and export so that the
''' global read-only flag can switch the update frame back off. Add, edit and delete open
''' dlgAgeClass in the matching mode and reload the list only when it returns OK.
''' </summary>
Public Class frmAgeClass
    ''' <summary>
    ''' Holds the state last passed to SetStatus.
    ''' </summary>
    Private _ListFormStatus As ListFormStatus

    ''' <summary>
    ''' Sets the controls for each state. Initial allows only reset, find and add, with the grid
    ''' off. List enables everything. Locked disables every button and the grid while a find or
    ''' export runs. cmdPrint is not touched here, so it keeps whatever state it already had.
    ''' </summary>
    Private Sub SetStatus(ByVal Status As ListFormStatus)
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

            'Disable Edit, Delete and Add if read only
            If gblnDBReadOnly = True Then
                ' This runs after the Select so that read-only wins over every state; cmdFind
                ' re-enables fraUpdate directly and relies on its later SetStatus call to turn it
                ' off again here.
                fraUpdate.Enabled = False
            End If
        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "SetStatus")
        End Try
    End Sub

    Private Sub PopulateGrid()
        Try
            Dim i As Integer
            Dim strResults As String

            Me.lblRecords.Text = "Searching..."
            Me.lblRecords.Refresh()
            ' DoEvents lets the "Searching..." text repaint before Fill blocks the UI thread.
            My.Application.DoEvents()

            ' Any Filter still set on VComboAgeClassBindingSource is not cleared here, so callers
            ' that want every row set it to an empty string first.
            Me.V_Combo_AgeClassTableAdapter.Fill(Me.Combos.v_Combo_AgeClass)

            Me.grdData.Refresh()

            'Sort
            grdData.Sort(grdData.Columns("DisplayOrder"), System.ComponentModel.ListSortDirection.Ascending)
            grdData.Columns("DisplayOrder").HeaderCell.SortGlyphDirection = SortOrder.Ascending

            'Display number of records found in label
            i = grdData.RowCount
            strResults = ""
            ' The row count after filtering and sorting drives the label: 1 gives "1 Age Class
            ' Found", while 0 or 12 give "0 Age Classes Found" or "12 Age Classes Found".
            If i = 1 Then
                strResults = "1 Age Class Found"
            Else
                strResults = i.ToString & " Age Classes Found"
            End If
            Me.lblRecords.Text = strResults
            Me.lblRecords.Refresh()
        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "PopulateGrid")
        End Try

    End Sub

    ''' <summary>
    ''' Empties the visible list without reloading data: the filter keeps only rows whose ac_ID is
    ''' 0, and the record label is blanked. The filter stays in force until a caller sets it back to
    ''' an empty string.
    ''' </summary>
    Private Sub ClearGrid()
        Try
            'display no records until filtered
            VComboAgeClassBindingSource.Filter = "ac_ID=0"

            grdData.Refresh()
            Me.lblRecords.Text = ""
            Me.lblRecords.Refresh()
        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "ClearGrid")
        End Try

    End Sub

    ''' <summary>
    ''' The adapter's connection string is set from the global before PopulateGrid, whose Fill uses
    ''' it; the form then opens in the List state.
    ''' </summary>
    Private Sub frmAgeClass_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            'Image
            Me.Icon = My.Resources.arboicon
            Me.pnlSidebar.BackgroundImage = My.Resources.Sidebar

            'Unregistered version label
            If gobjSettings.RegisteredLevel = 0 Then
                ' A RegisteredLevel of 0 shows the unregistered label; any other level leaves it
                ' as it is.
                Me.lblUnregistered.Text = modGlobal.gstrUnregisteredLabel
                Me.lblUnregistered.Visible = True
            End If

            'clear records
            lblRecords.Text = ""

            'Prepare combo
            Me.V_Combo_AgeClassTableAdapter.Connection.ConnectionString = gstrConnectionString

            'Populate grid
            Call PopulateGrid()

            'Set default status
            Call SetStatus(ListFormStatus.ListFormList)
        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "frmAgeClass_Load")
        End Try
    End Sub

    ''' <summary>
    ''' Locks the form, clears and then unfilters the list, and reloads it. The Finally block picks
    ''' the final state from the row count, so even after an error a non-empty grid returns to List
    ''' and an empty one goes to Initial with focus on Find.
    ''' </summary>
    Private Sub cmdFind_Click(sender As Object, e As EventArgs) Handles cmdFind.Click
        Try
            'Lock user controls
            Call SetStatus(ListFormStatus.ListFormLocked)

            'remove existing data
            Call ClearGrid()

            'display all records
            VComboAgeClassBindingSource.Filter = ""
            grdData.Refresh()

            'populate
            Call PopulateGrid()

            'enable user controls
            grdData.Enabled = True
            ' These frames are enabled directly; the SetStatus call in Finally then reapplies the
            ' read-only rule to fraUpdate.
            fraSelect.Enabled = True
            fraView.Enabled = True
            fraUpdate.Enabled = True

        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "cmdFind_Click")
        Finally
            'enable userr controls
            If grdData.RowCount > 0 Then
                Call SetStatus(ListFormStatus.ListFormList)
                grdData.Focus()
                ' Column index 1 is marked ascending here, while PopulateGrid marks the
                ' DisplayOrder column by name.
                grdData.Columns(1).HeaderCell.SortGlyphDirection = SortOrder.Ascending
                grdData.Refresh()
            Else
                Call SetStatus(ListFormStatus.ListFormInitial)
                cmdFind.Focus()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Leaves the dataset loaded but filtered to ac_ID 0, with the grid disabled by the Initial
    ''' state; Find lifts the filter again.
    ''' </summary>
    Private Sub cmdReset_Click(sender As Object, e As EventArgs) Handles cmdReset.Click
        Try
            Call ClearGrid()

            'Set default status
            Call SetStatus(ListFormStatus.ListFormInitial)
        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "cmdReset_Click")
        End Try
    End Sub

    Private Sub grdData_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grdData.CellMouseDoubleClick
        'Double Click to edit
        Try
            ' RowIndex is -1 for the header row, so header double-clicks are ignored. The ID comes
            ' from the first selected row, not from e.RowIndex, and with no selection
            ' SelectedRows(0) throws into ProcessError. And evaluates both operands, unlike
            ' AndAlso.
            If e.RowIndex > -1 And gblnDBReadOnly = False Then
                Call EditRecord(CInt(Me.grdData.SelectedRows(0).Cells("ID").Value))
            End If
        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "grdData_CellMouseDoubleClick")
        End Try
    End Sub

    Private Sub grdData_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grdData.ColumnHeaderMouseClick
        Try
            Dim strColName As String

            'column header clicked
            strColName = grdData.Columns(e.ColumnIndex).HeaderText
        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "grdData_ColumnHeaderMouseClick")
        End Try
    End Sub


    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            Call EditRecord(CInt(Me.grdData.SelectedRows(0).Cells("ID").Value))
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdEdit_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the dialog in edit mode for ID and reloads the whole list only on OK. The reselect
    ''' loop runs in both cases, scanning for a row whose ID cell matches and making column 1 of
    ''' that row current; if no row matches, the current cell is left as it is.
    ''' </summary>
    Private Sub EditRecord(ID As Integer)
        Try
            Dim dlgAgeClassEdit As New dlgAgeClass
            Dim elem As Integer

            If dlgAgeClassEdit.ShowMe(DialogFormStatus.DialogFormEdit, ID) = Windows.Forms.DialogResult.OK Then
                Call ClearGrid()
                VComboAgeClassBindingSource.Filter = ""
                grdData.Refresh()

                Call PopulateGrid()
            End If

            'focus back to original or new record
            grdData.Focus()
            For elem = 0 To grdData.Rows.Count - 1 Step 1
                If CInt(grdData.Rows(elem).Cells("ID").Value) = ID Then
                    grdData.CurrentCell = grdData.Rows(elem).Cells(1)
                    Exit For
                End If
            Next elem

        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the dialog in delete mode for the current row; on OK it reloads and puts the cursor
    ''' back at the same index, so the record that moved up is selected.
    ''' </summary>
    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Try
            Dim elem As Integer

            'needed for return to original position when cancel or abort
            elem = grdData.CurrentCell.RowIndex

            Dim dlgAgeClassDelete As New dlgAgeClass

            If dlgAgeClassDelete.ShowMe(DialogFormStatus.DialogFormDelete, CInt(Me.grdData.CurrentRow.Cells("ID").Value)) = Windows.Forms.DialogResult.OK Then
                Call ClearGrid()
                VComboAgeClassBindingSource.Filter = ""
                grdData.Refresh()
                Call PopulateGrid()

                'focus back to original or previous record
                If grdData.Rows.Count > 0 Then
                    ' With 5 rows and row 4 deleted, 4 rows remain; elem 4 is not <= 3, so the
                    ' last row, index 3, is selected. Deleting row 2 of 5 keeps index 2, which now
                    ' holds the record that followed.
                    If elem <= (grdData.Rows.Count - 1) Then
                        grdData.CurrentCell = grdData.Rows(elem).Cells(1)
                    ElseIf elem >= grdData.Rows.Count Then
                        grdData.CurrentCell = grdData.Rows(grdData.Rows.Count - 1).Cells(1)
                    End If
                End If
            Else
                ' On cancel only focus returns, because the current cell was never changed.
                grdData.Focus()
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdDelete_Click")
        End Try

    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        Try
            Dim dlgAgeClassAdd As New dlgAgeClass
            Dim elem As Integer

            ' Add mode passes ID 0. On OK the list reloads and goes to List; on cancel the state
            ' depends on whether any rows are shown.
            If dlgAgeClassAdd.ShowMe(DialogFormStatus.DialogFormAdd, 0) = Windows.Forms.DialogResult.OK Then
                Call ClearGrid()
                VComboAgeClassBindingSource.Filter = ""
                grdData.Refresh()
                Call PopulateGrid()
                Call SetStatus(ListFormStatus.ListFormList)

            Else
                Call SetStatus(If(grdData.RowCount > 0, ListFormStatus.ListFormList, ListFormStatus.ListFormInitial))

            End If

            'focus back to new record
            grdData.Focus()
            For elem = 0 To grdData.Rows.Count - 1 Step 1
                ' Rows are matched against the global gintNewID, not a value returned by ShowMe;
                ' when none matches, the current cell stays where the reload left it.
                If CInt(grdData.Rows(elem).Cells("ID").Value) = gintNewID Then
                    grdData.CurrentCell = grdData.Rows(elem).Cells(1)
                    Exit For
                End If
            Next elem

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdAdd_Click")
        End Try
    End Sub

    Private Sub grdData_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles grdData.KeyPress
        Try
            ' Space on a selected row opens it for editing, the keyboard counterpart of the
            ' double-click, and it is likewise skipped when the database is read-only.
            If e.KeyChar = " " Then
                If Me.grdData.SelectedRows.Count > 0 And gblnDBReadOnly = False Then
                    Call EditRecord(CInt(Me.grdData.SelectedRows(0).Cells("ID").Value))
                End If
            End If
        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "grdData_KeyPress")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the visible columns of every grid row as comma-separated text, then saves it as a
    ''' workbook or as raw CSV depending on the chosen name. Cancelling exits early, but Finally
    ''' still runs, so the form is set to List and the wait cursor is cleared either way.
    ''' </summary>
    Private Sub cmdExport_Click(sender As Object, e As EventArgs) Handles cmdExport.Click
        Try
            Dim intCol As Integer
            Dim intRow As Integer
            Dim strOutput As String = ""

            'Get export filename and location
            mdiMain.SaveFileDialog.Filter = "Microsoft Office Excel Workbook (*.xlsx)|*.xlsx|CSV (Comma delimited) (*.csv)|*.csv"
            mdiMain.SaveFileDialog.Title = "Export File to"
            mdiMain.SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            mdiMain.SaveFileDialog.FileName = "Age Class"
            If mdiMain.SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
            Me.UseWaitCursor = True
            strOutput = mdiMain.SaveFileDialog.FileName
            ' Any existing file at the chosen path is deleted before anything is written.
            If My.Computer.FileSystem.FileExists(strOutput) Then My.Computer.FileSystem.DeleteFile(strOutput)

            'Disable buttons
            Call SetStatus(ListFormStatus.ListFormLocked)

            'Header
            Dim objText As New System.Text.StringBuilder

            For intCol = 0 To grdData.ColumnCount - 1
                If grdData.Columns.Item(intCol).Visible = True Then
                    ' Each header is wrapped in quotes and followed by a comma, so every line ends
                    ' with a trailing comma; header text is not escaped.
                    objText.Append("""" & grdData.Columns.Item(intCol).HeaderText & """,")
                End If
            Next

            objText.Append(vbNewLine)

            'Data
            For intRow = 0 To grdData.Rows.Count - 1
                For intCol = 0 To grdData.ColumnCount - 1
                    If grdData.Columns.Item(intCol).Visible = True Then
                        ' Values are quoted with embedded quotes doubled, so a cell holding 5" oak
                        ' becomes "5"" oak", followed by a comma. Hidden columns are skipped in
                        ' both header and data, so the two stay aligned.
                        objText.Append("""" & grdData.Rows(intRow).Cells(intCol).Value.ToString.Replace("""", """""") & """,")
                    End If
                Next
                objText.Append(vbNewLine)
            Next

            ' Only an xlsx ending takes the Excel branch; anything else is written as CSV.
            If strOutput.EndsWith("xlsx", StringComparison.OrdinalIgnoreCase) Then
                'Save file as excel
                Dim fiExport As New System.IO.FileInfo(strOutput)
                If fiExport.Exists Then fiExport.Delete()
                Using pck As New OfficeOpenXml.ExcelPackage(fiExport)
                ' The sheet is named after the RegisteredUserFilename setting, which also becomes
                ' the workbook's Company property.
                Dim ws As OfficeOpenXml.ExcelWorksheet = pck.Workbook.Worksheets.Add(gobjSettings.RegisteredUserFilename)
                Dim objTextFormat As New OfficeOpenXml.ExcelTextFormat
                objTextFormat.Delimiter = ","c
                objTextFormat.TextQualifier = """"c
                objTextFormat.EOL = vbNewLine
                ' The same quoted text is parsed back into cells, with the comma delimiter, quote
                ' qualifier and vbNewLine line end matching how objText was built.
                ws.Cells("A1").LoadFromText(objText.ToString, objTextFormat)
                ' Sizes every used column to fit its content.
                ws.Cells.AutoFitColumns(0)

                'add the document properties
                pck.Workbook.Properties.Title = "Age Class"
                pck.Workbook.Properties.Author = "ArboretumDB"
                pck.Workbook.Properties.Comments = ""
                pck.Workbook.Properties.Company = gobjSettings.RegisteredUserFilename

                pck.Save()
                End Using
            Else
                'save file as CSV
                Dim objStream As New System.IO.FileStream(strOutput, IO.FileMode.Create, IO.FileAccess.Write)
                ' GetEncoding(0) picks the default encoding; closing the writer flushes the text
                ' and releases the stream.
                Dim objFile As New System.IO.StreamWriter(objStream, System.Text.Encoding.GetEncoding(0))
                objFile.Write(objText.ToString)
                objFile.Close()
            End If

            MessageBox.Show("Export Complete", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "cmdExport_Click")
        Finally
            Call SetStatus(ListFormStatus.ListFormList)
            Me.UseWaitCursor = False
            My.Application.DoEvents()
        End Try
    End Sub

    ''' <summary>
    ''' Builds an HTML page of the grid rows, writes it to ArboretumDB.html in the user's Documents
    ''' folder, and opens it through the shell's file association.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        Try
            Dim elem As Integer = 0

            Dim objText As New System.Text.StringBuilder
            With objText
                'header
                .Append(gobjSettings.html_top("Age Class"))

                ' The page opening comes from html_top; the closing body and html tags are
                ' appended after the table.
                .AppendLine("       <table>")

                .AppendLine("           <thead>")
                .AppendLine("               <tr>")
                ' The header labels are fixed text and must follow the order of cells 1 and 2 as
                ' written for each row.
                .AppendLine("                   <th><b>Display Order</b></th>")
                .AppendLine("                   <th><b>Description</b></th>")
                .AppendLine("               </tr>")
                .AppendLine("           </thead>")

                'data
                For elem = 0 To grdData.Rows.Count - 1
                    .AppendLine("           <tr>")
                    ' Cells 1 and 2 are Display Order and Age Class. The trailing &nbsp; keeps
                    ' empty cells drawn in the table.
                    .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(elem).Cells(1).Value.ToString) & "&nbsp;</td>")
                    .AppendLine("               <td valign=""top"">" & System.Net.WebUtility.HtmlEncode(grdData.Rows(elem).Cells(2).Value.ToString) & "&nbsp;</td>")
                    .AppendLine("           </tr>")
                Next

                .AppendLine("       </table>")
                ' ToShortDateString formats the date with the current culture's short date
                ' pattern.
                .AppendLine("       <p>Printed: " & Now.ToShortDateString & "</p>")
                .AppendLine("   </body>")
                .AppendLine("</html>")
            End With

            Dim strTempFileName As String = ""
            With My.Computer.FileSystem
                ' The fixed name means each print replaces the previous file, and passing False to
                ' WriteAllText overwrites rather than appends.
                strTempFileName = .SpecialDirectories.MyDocuments & "\ArboretumDB.html"
                .WriteAllText(strTempFileName, objText.ToString, False)
                System.Diagnostics.Process.Start(strTempFileName)
            End With

        Catch ex As Exception
            Call ProcessError(ex, Me.Name, "cmdPrint_Click")
        End Try
    End Sub

End Class
