' Lets the user pick plants, optionally filtered by block, tick them in the grid, and turn each
' ticked plant into a row of an observations export sheet. doFind filters the plant list and
' PopulateGrid loads it. Ticks are kept in the store dictionary, keyed by pl_ID, through the
' grid's value-pushed and value-needed events. cmdContinue_Click appends one quoted
' comma-separated line per ticked plant to sb, using the chosen date and observation text.
' cmdSave_Click adds a header line and writes everything in sb to either an .xlsx workbook or a
' CSV file.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports GeoUK.Coordinates
Imports OfficeOpenXml.Table

Public Class frmObservations

    ''' <summary>
    ''' Last state passed to SetStatus. Only SetStatus assigns it in this form.
    ''' </summary>
    Private _ListFormStatus As ListFormStatus
    Private _Filter As String = ""
    Private _blnFindingCollection As Boolean = False
    ''' <summary>
    ''' Grid column index that doFind and cmdReset_Click scroll to first when the grid has rows. A
    ''' value of 0 or less turns that scrolling off.
    ''' </summary>
    Private _intFirstColumn As Integer = 4

    Private repTitle As String
    Private repHeadings As StringBuilder
    Private repHeadingLines As Integer
    Private repBody As StringBuilder
    Private SkipPrintDialog As Boolean

    ''' <summary>
    ''' Switches the form between three states. Initial enables the search controls but disables the
    ''' grid, List enables both, and Locked disables both while a search or save runs.
    ''' </summary>
    Private Sub SetStatus(ByVal Status As ListFormStatus)
        Try
            Me._ListFormStatus = Status

            Select Case Status
                Case ListFormStatus.ListFormInitial

                    Me.lblBlock.Enabled = True
                    Me.cboBlock.Enabled = True
                    Me.cmdReset.Enabled = True
                    Me.cmdFind.Enabled = True

                    Me.grdData.Enabled = False

                Case ListFormStatus.ListFormList

                    Me.lblBlock.Enabled = True
                    Me.cboBlock.Enabled = True
                    Me.cmdReset.Enabled = True
                    Me.cmdFind.Enabled = True

                    Me.grdData.Enabled = True

                Case ListFormStatus.ListFormLocked

                    Me.lblBlock.Enabled = False
                    Me.cboBlock.Enabled = False
                    Me.cmdReset.Enabled = False
                    Me.cmdFind.Enabled = False

                    Me.grdData.Enabled = False

            End Select

            ' Lets the enable and disable changes repaint before any long database or file work
            ' that follows.
            Application.DoEvents()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "SetStatus")
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the whole plant view from the database, then narrows it with the filter on the
    ''' binding source. An empty filter shows every plant. The count reflects the filtered grid, so
    ''' three matching rows show "3 Plants Found" and one shows "1 Plant Found".
    ''' </summary>
    Private Sub PopulateGrid(Filter As String)
        Try
            Me.lblRecords.Text = "Searching..."
            Me.lblRecords.Refresh()

            Application.DoEvents()

            ' The adapter query takes the configured plant number digit count as its parameter.
            Me.V_List_PlantTableAdapter.Fill(Me.Lists.v_List_Plant, gobjSettings.PlantNumberDigits)

            Me.VListPlantBindingSource.Filter = Filter
            Me.grdData.Refresh()

            ' Sorts on the hidden Plant_Ref_Sorted column, but puts the glyph on the visible
            ' Plant_Ref column, so the header shows the sort order the user expects.
            Me.grdData.Sort(Me.grdData.Columns("Plant_Ref_Sorted"), ListSortDirection.Ascending)
            Me.grdData.Columns("Plant_Ref").HeaderCell.SortGlyphDirection = SortOrder.Ascending

            Dim intPlants As Integer = Me.grdData.RowCount
            Dim strMessage As String = ""

            If intPlants = 1 Then
                strMessage = "1 Plant Found"
            Else
                strMessage = intPlants.ToString & " Plants Found"
            End If

            Me.lblRecords.Text = strMessage
            Me.lblRecords.Refresh()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "PopulateGrid")
        End Try
    End Sub

    ''' <summary>
    ''' Empties the visible list by filtering on pl_ID=0 instead of clearing the table. It also
    ''' drops every stored tick. Lines already appended to sb by Continue are kept.
    ''' </summary>
    Private Sub ClearGrid()
        Try
            Me.VListPlantBindingSource.Filter = "pl_ID=0"

            Me.grdData.Refresh()

            Me.grdData.Sort(Me.grdData.Columns("Plant_Ref_Sorted"), ListSortDirection.Ascending)
            Me.grdData.Columns("Plant_Ref").HeaderCell.SortGlyphDirection = SortOrder.Ascending

            Me.lblRecords.Text = ""
            Me.lblRecords.Refresh()
            ' Ticks are keyed by pl_ID, so clearing them here keeps ticks from a previous search
            ' from reappearing on the same plants after the next one.
            Me.store.Clear()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "ClearGrid")
        End Try
    End Sub

    Private Sub frmPlants_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Icon = My.Resources.arboicon
            Me.pnlSidebar.BackgroundImage = My.Resources.Sidebar

            If gobjSettings.RegisteredLevel = 0 Then
                Me.lblUnregistered.Visible = True
            End If

            ' Columns 1 and 2 hold the plant number with and without leading zeroes. Only one is
            ' shown, and doFind and cmdContinue_Click read whichever one this setting selects.
            If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                Me.grdData.Columns(1).Visible = True
                Me.grdData.Columns(2).Visible = False
            Else
                Me.grdData.Columns(1).Visible = False
                Me.grdData.Columns(2).Visible = True
            End If

            Me.lblRecords.Text = ""

            Me.UseWaitCursor = True

            Application.DoEvents()

            ' Both adapters need the application connection string before the first Fill. The
            ' block combo is filled here, and the plant list is filled on each search.
            Me.V_List_PlantTableAdapter.Connection.ConnectionString = gstrConnectionString
            Me.V_Combo_BlockTableAdapter.Connection.ConnectionString = gstrConnectionString

            Me.V_Combo_BlockTableAdapter.Fill(Me.Combos.v_Combo_Block)

            Me.dtpDate.Value = DateTime.Now
            ' Starts with no block chosen, so a Find with nothing selected lists every plant.
            Me.cboBlock.SelectedIndex = -1

            Me.SetStatus(ListFormStatus.ListFormInitial)
            Me.grdData.Columns("Plant_Ref").HeaderCell.SortGlyphDirection = SortOrder.Ascending
        Catch ex As Exception
            ProcessError(ex, Me.Name, "frmPlants_Load")
        End Try
    End Sub

    ''' <summary>
    ''' Builds a filter from the block choice, reloads the grid, and then sets the form state from
    ''' the number of rows found.
    ''' </summary>
    Friend Sub doFind()

        Try
            Me.SetStatus(ListFormStatus.ListFormLocked)
            Me._Filter = ""

            ' Each clause starts with " and ", so more clauses can be chained the same way.
            If Me.cboBlock.Text.Length > 0 Then Me._Filter &= " and pl_BlockID=" & Me.cboBlock.SelectedValue.ToString

            Me.ClearGrid()
            Me.grdData.Refresh()

            ' Removes the leading " and " (five characters). For example, " and pl_BlockID=7"
            ' becomes "pl_BlockID=7". An empty filter stays empty and matches all plants.
            If Me._Filter.Length > 0 Then Me._Filter = Me._Filter.Substring(5, Me._Filter.Length - 5)

            Me.PopulateGrid(Me._Filter)

            Me.grdData.Enabled = True
            Me.fraSelect.Enabled = True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "doFind")
        Finally
            ' Runs even after an error. With rows, the grid gets focus and is scrolled to its
            ' first row and to _intFirstColumn. With no rows, focus returns to Find.
            If Me.grdData.RowCount > 0 Then

                Me.grdData.Focus()
                Me.grdData.Columns(1).HeaderCell.SortGlyphDirection = SortOrder.Ascending

                If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                    ' Anchors the view on row 0 of whichever plant number column is visible, since
                    ' the hidden one cannot be a displayed cell.
                    Me.grdData.FirstDisplayedCell = Me.grdData(1, 0)
                Else
                    Me.grdData.FirstDisplayedCell = Me.grdData(2, 0)
                End If

                If Me._intFirstColumn > 0 Then
                    Me.grdData.FirstDisplayedScrollingColumnIndex = _intFirstColumn
                End If

                Me.grdData.Refresh()

                Me.SetStatus(ListFormStatus.ListFormList)
            Else
                Me.SetStatus(ListFormStatus.ListFormInitial)
                Me.cmdFind.Focus()
            End If
        End Try
    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Try
            Me.doFind()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdFind_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Scrolls back to the start column, deselects the block and empties the grid. It leaves sb
    ''' alone, so plants already added by Continue are still exported by Save.
    ''' </summary>
    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        Try
            If Me.grdData.RowCount > 0 Then
                If Me._intFirstColumn > 0 Then
                    Me.grdData.FirstDisplayedScrollingColumnIndex = _intFirstColumn
                End If
            End If

            Me.cboBlock.SelectedIndex = -1

            Me.ClearGrid()
            Me._Filter = ""

            Me.SetStatus(ListFormStatus.ListFormInitial)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdReset_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Set by any header click. grdData_CellContentClick clears it on its next column 0 click
    ''' instead of toggling that tick once.
    ''' </summary>
    Private blnSorting As Boolean = False

    ''' <summary>
    ''' Sorting for two kinds of column is handled here. Both plant number columns sort on column 1,
    ''' and Age Class sorts on the hidden ac_DisplayOrder column instead of its text. Clicking again
    ''' flips the direction, based on the clicked header's current glyph.
    ''' </summary>
    Private Sub grdData_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) _
        Handles grdData.ColumnHeaderMouseClick
        Try
            blnSorting = True

            Dim strColumnName As String = Me.grdData.Columns(e.ColumnIndex).HeaderText

            If e.ColumnIndex = 1 Or e.ColumnIndex = 2 Then

                If Me.grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Ascending Then
                    Me.grdData.Sort(Me.grdData.Columns(1), ListSortDirection.Descending)
                    Me.grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Descending
                Else
                    Me.grdData.Sort(Me.grdData.Columns(1), ListSortDirection.Ascending)
                    Me.grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Ascending
                End If
            ElseIf strColumnName = "Age Class" Then

                If Me.grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Ascending Then
                    Me.grdData.Sort(Me.grdData.Columns("ac_DisplayOrder"), ListSortDirection.Descending)
                    Me.grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Descending
                Else
                    Me.grdData.Sort(Me.grdData.Columns("ac_DisplayOrder"), ListSortDirection.Ascending)
                    Me.grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Ascending
                End If
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_ColumnHeaderMouseClick")
        End Try
    End Sub

    ''' <summary>
    ''' Closes the open dropdown when any key is pressed, so typed text edits the box instead of the
    ''' list.
    ''' </summary>
    Private Sub cboBlock_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboBlock.KeyDown
        If Me.cboBlock.DroppedDown Then
            Me.cboBlock.DroppedDown = False
        End If
    End Sub

    ''' <summary>
    ''' Clears the box and its selection when the text does not exactly match a block. doFind then
    ''' sees empty text and applies no block filter.
    ''' </summary>
    Private Sub cboBlock_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles cboBlock.Validating
        Try
            With Me.cboBlock
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboBlock_Validating")
        End Try
    End Sub

    Private Sub frmPlants_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Me.UseWaitCursor = False
    End Sub

    ''' <summary>
    ''' Toggles the tick in column 0 between 1 and 0. The grid then raises CellValuePushed, which
    ''' records the new value in store.
    ''' </summary>
    Private Sub grdData_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdData.CellContentClick
        Try
            If Me.grdData.CurrentCell.ColumnIndex = 0 Then

                If Me.blnSorting Then
                    Me.blnSorting = False
                ElseIf CBool(grdData.CurrentCell.Value) Then
                    Me.grdData.CurrentCell.Value = 0
                Else
                    Me.grdData.CurrentCell.Value = 1
                End If
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_CellContentClick")
        End Try
    End Sub

    ''' <summary>
    ''' Saves the pushed tick value under the row's pl_ID, replacing an existing entry or adding a
    ''' new one. This way the tick follows the plant, not the row position, through sorts and
    ''' reloads.
    ''' </summary>
    Private Sub grdData_CellValuePushed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles grdData.CellValuePushed
        Try
            If Me.store.ContainsKey(grdData.Rows(e.RowIndex).Cells("pl_ID").Value) Then
                Me.store(grdData.Rows(e.RowIndex).Cells("pl_ID").Value) = e.Value
            Else
                Me.store.Add(grdData.Rows(e.RowIndex).Cells("pl_ID").Value, e.Value)
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_CellValuePushed")
        End Try
    End Sub

    ''' <summary>
    ''' Counts the rows whose column 0 value converts to True.
    ''' </summary>
    Private Function CountSelected() As Integer
        Dim intCount As Integer = 0

        For intPtr As Integer = 0 To Me.grdData.Rows.Count - 1
            If CBool(Me.grdData.Rows(intPtr).Cells(0).Value) Then
                intCount += 1
            End If
        Next

        Return intCount
    End Function

    ''' <summary>
    ''' Tick values keyed by pl_ID. 1 means ticked and 0 means unticked.
    ''' </summary>
    Private store As New Dictionary(Of Integer, Integer)
    ''' <summary>
    ''' Returns the stored tick for the row's plant as a Boolean, the only value Mono draws as a
    ''' tick. Rows with no entry are left unset, and CBool reads that as False (unticked).
    ''' </summary>
    Private Sub grdData_CellValueNeeded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles grdData.CellValueNeeded
        Try
            If Me.store.ContainsKey(grdData.Rows(e.RowIndex).Cells("pl_ID").Value) Then
                e.Value = CBool(Me.store(grdData.Rows(e.RowIndex).Cells("pl_ID").Value))
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_CellValueNeeded")
        End Try
    End Sub

    Private sb As New StringBuilder


    ''' <summary>
    ''' Adds one export line for each ticked row, then unticks every row. Nothing in this form
    ''' clears sb, so clicking again after re-ticking a plant adds it a second time.
    ''' </summary>
    Private Sub cmdContinue_Click(sender As Object, e As EventArgs) Handles cmdContinue.Click
        Dim intCount As Integer = 0

        For intRow As Integer = 0 To Me.grdData.Rows.Count - 1
            With Me.grdData.Rows(intRow)
                If CBool(.Cells(0).Value) Then
                    ' Text fields are wrapped in quotes, and embedded quotes are doubled. For
                    ' example, A"1 is written as "A""1".
                    If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                        sb.Append("""" & .Cells(1).Value.ToString.Replace(ControlChars.Quote, ControlChars.Quote & ControlChars.Quote) & """,")
                    Else
                        sb.Append("""" & .Cells(2).Value.ToString.Replace(ControlChars.Quote, ControlChars.Quote & ControlChars.Quote) & """,")
                    End If
                    sb.Append("""" & .Cells(3).Value.ToString.Replace(ControlChars.Quote, ControlChars.Quote & ControlChars.Quote) & """,")
                    sb.Append("""" & .Cells(4).Value.ToString.Replace(ControlChars.Quote, ControlChars.Quote & ControlChars.Quote) & """,")
                    ' Column 5 (Height in the header) is written without quotes, so it loads as a
                    ' bare value.
                    sb.Append(.Cells(5).Value.ToString & ",")
                    sb.Append("""" & .Cells(6).Value.ToString.Replace(ControlChars.Quote, ControlChars.Quote & ControlChars.Quote) & """,")

                    ' The date and observation come from the form controls, so every plant added
                    ' in one click shares them.
                    sb.Append("""" & dtpDate.Value.ToString("dd-MMM-yyyy") & """,")
                    ' vbCrLf rather than AppendLine, whose line end is the platform's: the .xlsx load
                    ' below splits rows on vbCrLf.
                    sb.Append("""" & txtObservation.Text.Trim.Replace(ControlChars.Quote, ControlChars.Quote & ControlChars.Quote) & """" & vbCrLf)

                    intCount += 1
                End If
                ' Setting the value pushes 0 into store through CellValuePushed, so no tick
                ' survives the next paint.
                .Cells(0).Value = 0
            End With
        Next

        ' The message reports only the plants added by this click, not the total now held in sb.
        MessageBox.Show(intCount.ToString & " plants have been added to the list, when finished click the Save Button to generate a Spreadsheet")
    End Sub

    ''' <summary>
    ''' Writes the header plus every line collected in sb to the chosen file, and locks the form
    ''' while writing.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim filename As String = ""

        mdiMain.SaveFileDialog.Filter = "Microsoft Office Excel Workbook (*.xlsx)|*.xlsx|CSV (Comma delimited) (*.csv)|*.csv"
        mdiMain.SaveFileDialog.Title = "Export File to"
        mdiMain.SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        mdiMain.SaveFileDialog.FileName = "Observations"

        If mdiMain.SaveFileDialog.ShowDialog <> DialogResult.Cancel Then
            filename = mdiMain.SaveFileDialog.FileName

            ' The existing file is deleted first, so a CSV or a workbook is always written from
            ' scratch and never appended to an old file.
            If My.Computer.FileSystem.FileExists(filename) Then My.Computer.FileSystem.DeleteFile(filename)
            SetStatus(ListFormStatus.ListFormLocked)

            ' The header has seven quoted columns in the same order that cmdContinue_Click appends
            ' fields.
            Dim strData As String = """Plant Ref"",""BotanicalName"",""Age Class"",""Height"",""GPS"",""Date"",""Observation""" & vbCrLf & sb.ToString()

            ' Only a name ending in "xlsx" becomes a workbook. Any other name is written
            ' as CSV.
            If filename.EndsWith("xlsx", StringComparison.OrdinalIgnoreCase) Then
                Dim fi As New FileInfo(filename)

                ' Create the file using the FileInfo object
                If fi.Exists Then

                    fi.Delete()
                End If

                ' Parses the CSV text back into cells starting at A1. The delimiter, quote
                ' character and line end here must match what cmdContinue_Click writes, or rows
                ' and fields will split wrongly.
                Using package As New OfficeOpenXml.ExcelPackage(fi)
                ' The worksheet is named from the registered user setting.
                Dim ws = package.Workbook.Worksheets.Add(gobjSettings.RegisteredUserFilename)

                Dim tf As New OfficeOpenXml.ExcelTextFormat
                tf.Delimiter = ","c
                tf.TextQualifier = """"c
                tf.EOL = vbCrLf
                ws.Cells("A1").LoadFromText(strData, tf)
                ' Sizes each column to fit its content, with a minimum width of 0.
                ws.Cells.AutoFitColumns(0)
                package.Workbook.Properties.Title = "Observations"
                package.Workbook.Properties.Author = "ArboretumDB"
                package.Workbook.Properties.Comments = ""
                package.Workbook.Properties.Company = gobjSettings.RegisteredUserFilename
                package.Save()
                End Using

            Else

                ' Plain CSV output. Encoding 0 is the system's default code page.
                Dim fs As New FileStream(filename, FileMode.Create, FileAccess.Write)
                Dim sw As New StreamWriter(fs, System.Text.Encoding.GetEncoding(0))

                sw.Write(strData)
                sw.Close()
            End If

            ' Unlocks to List if the grid still shows plants, or to Initial if it does not.
            SetStatus(If(Me.grdData.RowCount > 0, ListFormStatus.ListFormList, ListFormStatus.ListFormInitial))

            MessageBox.Show("Export of Observations Complete", My.Application.Info.Description,
                    MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End If
    End Sub
End Class
