' Handles the button, key and combo-box events of the inspection list form: editing, deleting and
' adding inspections through dlgInspection, and writing the grid's rows out as an HTML page or as
' an xlsx or CSV file. After a dialog returns OK, the grid is reloaded with the form's current
' _Filter, and the open frmPlants MDI child, if there is one, runs doFind so both lists stay in
' step. The list status moves through SetStatus: it is locked while a modal column picker or
' export runs and set again afterwards. The selection is restored by scanning for a remembered ID
' or row index. Print and export build their output the same way: column 2's header, then the
' plant number from column 2 or 3 depending on ShowPlantNumberWithleadingZeroes, then each column
' from index 4 whose header appears as ~Header~ in a settings string.
Partial Public Class frmInspections
    Inherits System.Windows.Forms.Form

    Private Sub cmdEdit_Click(sender As System.Object, e As System.EventArgs) Handles cmdEdit.Click

        Try

            ' Takes the first selected row's ID and in_PlantID cells, which convert implicitly to
            ' EditRecord's Integer parameters. If no row is selected, SelectedRows(0) throws and
            ' ProcessError reports the exception.
            EditRecord(grdData.SelectedRows(0).Cells("ID").Value, _
                       grdData.SelectedRows(0).Cells("in_PlantID").Value)

        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "cmdEdit_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Opens the inspection dialog for one record, then reloads the grid and reselects that record.
    ''' The zeros, empty string and False passed to ShowMe fill the block, plant code and sub-code
    ''' slots, which only cmdAdd sets.
    ''' </summary>
    Private Sub EditRecord(ByVal ID As Integer, ByVal PlantID As Integer)

        Try

            Dim dlgSI As New dlgInspection()
            Dim mode As DialogFormStatus
            Dim result As System.Windows.Forms.DialogResult

            mode = DialogFormStatus.DialogFormEdit

            ' A read-only database downgrades the dialog to read-only, so the same path also
            ' serves for viewing.
            If gblnDBReadOnly Then
                mode = DialogFormStatus.DialogFormReadOnly
            End If


            result = dlgSI.ShowMe(mode, ID, PlantID, 0, 0, "", False)

            ' Only an OK result triggers a reload; on Cancel the grid is left exactly as it was.
            If result = Windows.Forms.DialogResult.OK Then
                ClearGrid()
                grdData.Refresh()
                PopulateGrid(_Filter)

                'Find the parent window
                For Each child In Me.ParentForm.MdiChildren
                    If child.Name = "frmPlants" Then
                        DirectCast(child, frmPlants).doFind()
                        Exit For
                    End If
                Next
            End If

            grdData.Focus()


            ' Rows are matched on the ID cell because the reload can change row order. If the ID
            ' is no longer listed, the current cell stays wherever PopulateGrid left it.
            For I = 0 To grdData.Rows.Count - 1
                If CInt(grdData.Rows(I).Cells("ID").Value) = ID Then
                    ' Column 2 holds the plant number shown with leading zeroes and column 3 the
                    ' plain one, so whichever the setting shows becomes the current cell.
                    If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                        grdData.CurrentCell = grdData.Rows(I).Cells(2)
                    Else
                        grdData.CurrentCell = grdData.Rows(I).Cells(3)
                    End If
                    Exit For
                End If
            Next

            ' An empty grid returns the form to its initial state and puts focus on Find;
            ' otherwise the form stays in list mode.
            If grdData.Rows.Count = 0 Then
                SetStatus(modGlobal.ListFormStatus.ListFormInitial)
                cmdFind.Focus()
            Else
                SetStatus(modGlobal.ListFormStatus.ListFormList)
            End If


        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
        End Try

    End Sub

    Private Sub cmdDelete_Click(sender As System.Object, e As System.EventArgs) Handles cmdDelete.Click

        Try

            Dim currentrow As Integer
            ' The row position is saved before the dialog so that, after the reload, the cursor
            ' can go back to roughly the same place.
            currentrow = grdData.CurrentCell.RowIndex
            Dim dlgSI As New dlgInspection()
            Dim result As System.Windows.Forms.DialogResult
            ' The delete dialog gets the selected row's ID and plant ID; it shows the record and
            ' carries out the delete when it returns OK.
            result = dlgSI.ShowMe(DialogFormStatus.DialogFormDelete, _
                                       grdData.SelectedRows(0).Cells("ID").Value, _
                                       grdData.SelectedRows(0).Cells("in_PlantID").Value, _
                                       0, 0, "", False)

            If result = Windows.Forms.DialogResult.OK Then
                ClearGrid()
                grdData.Refresh()
                PopulateGrid(_Filter)

                'Find the parent window
                For Each child In Me.ParentForm.MdiChildren
                    If child.Name = "frmPlants" Then
                        DirectCast(child, frmPlants).doFind()
                        Exit For
                    End If
                Next

                ' After a delete the saved index may fall past the end. For example, with the
                ' cursor on row 5 and 5 rows left (indices 0 to 4), 5 >= 5 selects row 4; with 10
                ' rows left, row 5 itself is selected.
                If grdData.Rows.Count > 0 Then
                    If currentrow <= grdData.Rows.Count - 1 Then
                        If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                            grdData.CurrentCell = grdData.Rows(currentrow).Cells(2)
                        Else
                            grdData.CurrentCell = grdData.Rows(currentrow).Cells(3)
                        End If
                    ElseIf currentrow >= grdData.Rows.Count Then
                        If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                            grdData.CurrentCell = grdData.Rows(grdData.Rows.Count - 1).Cells(2)
                        Else
                            grdData.CurrentCell = grdData.Rows(grdData.Rows.Count - 1).Cells(3)
                        End If
                    End If
                    SetStatus(modGlobal.ListFormStatus.ListFormList)
                Else
                    SetStatus(modGlobal.ListFormStatus.ListFormInitial)
                    cmdFind.Focus()
                End If
            Else
                ' On cancel nothing is reloaded and the grid just gets focus back.
                grdData.Focus()
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdDelete_Click")
        End Try

    End Sub

    Private Sub cmdAdd_Click(sender As System.Object, e As System.EventArgs) Handles cmdAdd.Click

        Try

            Dim intID As Integer = 0
            Dim intPlantID As Integer = 0
            Dim intBlock As Integer = 0
            Dim intPlantCode As Integer = 0
            Dim strPlantSubCode As String = ""

            ' With a selected row, the new inspection is tied to that row's plant. Otherwise the
            ' plant is identified from the filter's block, plant code and sub-code boxes, and
            ' plant ID 0 signals that case to the dialog.
            If grdData.SelectedRows.Count > 0 Then
                intPlantID = grdData.SelectedRows(0).Cells("in_PlantID").Value
            Else
                intPlantID = 0
                If cboBlock.Text.Length > 0 Then
                    ' SelectedValue and the plant code text are converted implicitly to Integer.
                    ' Non-numeric text in txtPlantCode raises a cast exception that ProcessError
                    ' reports.
                    intBlock = cboBlock.SelectedValue.ToString
                End If
                If txtPlantCode.Text.Length > 0 Then
                    intPlantCode = txtPlantCode.Text
                End If
                If txtPlantSubCode.Text.Length > 0 Then
                    strPlantSubCode = txtPlantSubCode.Text
                End If
            End If

            Dim dlgSI As New dlgInspection()
            Dim result As System.Windows.Forms.DialogResult
            ' intID stays 0 in add mode because the record does not exist yet.
            result = dlgSI.ShowMe(DialogFormStatus.DialogFormAdd, intID, intPlantID, intBlock, intPlantCode, strPlantSubCode, False)

            If result = Windows.Forms.DialogResult.OK Then
                ClearGrid()
                grdData.Refresh()
                PopulateGrid(_Filter)

                'Find the parent window
                For Each child In Me.ParentForm.MdiChildren
                    If child.Name = "frmPlants" Then
                        DirectCast(child, frmPlants).doFind()
                        Exit For
                    End If
                Next

            Else
                ' This status is overwritten by the row-count check further down, which runs on
                ' both paths.
                SetStatus(modGlobal.ListFormStatus.ListFormList)
            End If

            grdData.Focus()

            For I = 0 To grdData.Rows.Count - 1
                ' gintNewID is compared with each row's ID, so the added inspection is selected
                ' only if that global holds its ID after the dialog. Otherwise the current cell is
                ' not moved.
                If CInt(grdData.Rows(I).Cells("ID").Value) = gintNewID Then
                    If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                        grdData.CurrentCell = grdData.Rows(I).Cells(2)
                    Else
                        grdData.CurrentCell = grdData.Rows(I).Cells(3)
                    End If
                    Exit For
                End If
            Next

            If grdData.Rows.Count = 0 Then
                SetStatus(modGlobal.ListFormStatus.ListFormInitial)
                cmdFind.Focus()
            Else
                SetStatus(modGlobal.ListFormStatus.ListFormList)
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdAdd_Click")
        End Try

    End Sub

    Private Sub cmdPrint_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrint.Click

        ' The current status is kept so the Finally block can put it back after the column dialog
        ' has locked the form.
        Dim binState As modGlobal.ListFormStatus
        binState = _ListFormStatus
        Try
            SetStatus(modGlobal.ListFormStatus.ListFormLocked)
            Dim frmCol As New dlgColumns()
            Dim result As System.Windows.Forms.DialogResult


            ' The column picker receives the key InspectionWebpage, a title and the grid itself.
            ' Its choice matters only through gobjSettings.InspectionWebpageColumns, which the
            ' second block reads after the dialog closes.
            result = frmCol.ShowMe("InspectionWebpage", _
                                   "Inspections for Print", _
                                   grdData)

            ' Return inside the Try still runs the Finally, so a cancelled picker restores the
            ' saved status before the method exits.
            If result <> Windows.Forms.DialogResult.OK Then
                Return
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdPrint_Click")
        Finally
            SetStatus(binState)
        End Try

        Try
            ' The selected headers are stored as one string of tilde-wrapped names. For example,
            ' "~Insp Date~~Height~" selects Insp Date and Height; the tildes stop "~Height~" from
            ' matching inside "~Height of CC~".
            Dim WebpageColumns As String = gobjSettings.InspectionWebpageColumns
            Dim rowindex As Integer = 0
            Dim colindex As Integer = 0
            Dim FindString As String = ""
            Dim sb As New System.Text.StringBuilder

            With sb
                ' Only closing body and html tags are written below, so the document's opening
                ' markup is whatever html_top returns.
                .Append(gobjSettings.html_top("Inspections"))
                .AppendLine("       <table>")
                .AppendLine("           <thead>")
                .AppendLine("               <tr>")
                ' The first header cell always uses column 2's header text, even when the values
                ' beneath it come from column 3.
                .AppendLine("                   <th><b>" & Me.grdData.Columns(2).HeaderText & "</b></th>")
                ' Columns 0 to 3 are never offered as extra columns; the loop starts at index 4.
                For colindex = 4 To grdData.ColumnCount - 1 Step 1
                    FindString = "~" & Me.grdData.Columns(colindex).HeaderText & "~"
                    If WebpageColumns.Contains(FindString) Then
                        .AppendLine("                   <th><b>" & Me.grdData.Columns(colindex).HeaderText & "</b></th>")
                    End If
                Next
                .AppendLine("               </tr>")
                .AppendLine("           </thead>")

                For rowindex = 0 To grdData.Rows.Count - 1 Step 1
                    .AppendLine("           <tr>")
                    If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                        ' Free text is HTML-encoded so that characters such as < or & in plant
                        ' numbers or notes cannot break the table markup.
                        .AppendLine("               <td>" & System.Net.WebUtility.HtmlEncode(Me.grdData.Rows(rowindex).Cells(2).Value.ToString) & "</td>")
                    Else
                        .AppendLine("               <td>" & System.Net.WebUtility.HtmlEncode(Me.grdData.Rows(rowindex).Cells(3).Value.ToString) & "</td>")
                    End If
                    For colindex = 4 To grdData.ColumnCount - 1 Step 1
                        FindString = "~" & Me.grdData.Columns(colindex).HeaderText & "~"
                        If WebpageColumns.Contains(FindString) Then
                            ' Recognised headers with a non-empty value are formatted: dates with
                            ' the culture's short date pattern "d", measurements with the decimal
                            ' mask for their kind. An empty value falls through to the Else branch
                            ' and gives an empty cell.
                            If Me.grdData.Columns(colindex).HeaderText = "Insp Date" And Me.grdData.Rows(rowindex).Cells(colindex).Value.ToString.Length > 0 Then
                                .AppendLine("               <td>" & CDate(Me.grdData.Rows(rowindex).Cells(colindex).Value).ToString("d") & "</td>")
                            ElseIf Me.grdData.Columns(colindex).HeaderText = "Height" And Me.grdData.Rows(rowindex).Cells(colindex).Value.ToString.Length > 0 Then
                                .AppendLine("               <td>" & CDec(Me.grdData.Rows(rowindex).Cells(colindex).Value).ToString(gobjSettings.HeightDecimalPlacesMask) & "</td>")
                            ElseIf Me.grdData.Columns(colindex).HeaderText = "Girth" And Me.grdData.Rows(rowindex).Cells(colindex).Value.ToString.Length > 0 Then
                                .AppendLine("               <td>" & CDec(Me.grdData.Rows(rowindex).Cells(colindex).Value).ToString(gobjSettings.GirthDecimalPlacesMask) & "</td>")
                            ElseIf Me.grdData.Columns(colindex).HeaderText = "Diameter" And Me.grdData.Rows(rowindex).Cells(colindex).Value.ToString.Length > 0 Then
                                .AppendLine("               <td>" & CDec(Me.grdData.Rows(rowindex).Cells(colindex).Value).ToString(gobjSettings.DiameterDecimalPlacesMask) & "</td>")
                            ElseIf Me.grdData.Columns(colindex).HeaderText = "Height of CC" And Me.grdData.Rows(rowindex).Cells(colindex).Value.ToString.Length > 0 Then
                                .AppendLine("               <td>" & CDec(Me.grdData.Rows(rowindex).Cells(colindex).Value).ToString(gobjSettings.CrownDecimalPlacesMask) & "</td>")
                            ElseIf Me.grdData.Columns(colindex).HeaderText.Contains("Crown") And Me.grdData.Rows(rowindex).Cells(colindex).Value.ToString.Length > 0 Then
                                .AppendLine("               <td>" & CDec(Me.grdData.Rows(rowindex).Cells(colindex).Value).ToString(gobjSettings.CrownDecimalPlacesMask) & "</td>")
                            Else
                                .AppendLine("               <td>" & System.Net.WebUtility.HtmlEncode(Me.grdData.Rows(rowindex).Cells(colindex).Value.ToString) & "</td>")
                            End If
                        End If
                    Next
                    .AppendLine("           </tr>")
                Next
                .AppendLine("       </table>")
                .AppendLine("       <p>Printed: " & Now.ToShortDateString & "</p>")
                .AppendLine("   </body>")
                .AppendLine("</html>")
            End With

            Dim strFilePath As String = ""
            With My.Computer.FileSystem
                ' The page always goes to the same file in My Documents and overwrites it (append
                ' is False). Process.Start then opens it with the program registered for .html
                ' files.
                strFilePath = .SpecialDirectories.MyDocuments & "\ArboretumDB.html"
                .WriteAllText(strFilePath, sb.ToString, False)
            End With
            Process.Start(strFilePath)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdPrint_Click")
        End Try

    End Sub

    Private Sub cmdExport_Click(sender As System.Object, e As System.EventArgs) Handles cmdExport.Click

        Dim binState As modGlobal.ListFormStatus
        binState = _ListFormStatus
        Try
            SetStatus(modGlobal.ListFormStatus.ListFormLocked)
            Dim frmCol As New dlgColumns()
            Dim result As System.Windows.Forms.DialogResult


            ' The list export uses its own column key, InspectionList, and reads
            ' gobjSettings.InspectionColumns, so its column choice is kept apart from the print
            ' page's.
            result = frmCol.ShowMe("InspectionList", _
                                   "Inspections for List", _
                                   grdData)

            If result <> Windows.Forms.DialogResult.OK Then
                Return
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdPrint_Click")
        Finally
            SetStatus(binState)
        End Try

        Try
            Dim ListColumns As String = gobjSettings.InspectionColumns
            Dim rowindex As Integer = 0
            Dim colindex As Integer = 0
            Dim FindString As String = ""
            Dim strFilePath As String = ""

            ' Filter index 1 is xlsx and 2 is CSV, but the format is chosen later from the file
            ' name's ending, not from the filter index.
            mdiMain.SaveFileDialog.Filter = "Microsoft Office Excel Workbook (*.xlsx)|*.xlsx|" & _
                                            "CSV (Comma delimited) (*.csv)|*.csv"
            mdiMain.SaveFileDialog.Title = "Export File to"
            mdiMain.SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            mdiMain.SaveFileDialog.FileName = "Inspections"

            ' Return here still passes through the Finally below, which sets list status and
            ' clears the wait cursor.
            If mdiMain.SaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Return
            End If

            Me.UseWaitCursor = True


            strFilePath = mdiMain.SaveFileDialog.FileName

            ' Any existing file at the chosen path is removed before anything is built or written.
            If My.Computer.FileSystem.FileExists(strFilePath) = True Then
                My.Computer.FileSystem.DeleteFile(strFilePath)
            End If

            SetStatus(modGlobal.ListFormStatus.ListFormLocked)

            ' The data is first built as comma-separated text in which every field is quoted and
            ' followed by a comma, so each line ends with a comma. The CSV branch writes this text
            ' as it is, and the xlsx branch parses it into cells.
            Dim sb As New System.Text.StringBuilder
            With sb
                '----------------------------------------------------------------------------------------------------
                ' Column Headers
                '----------------------------------------------------------------------------------------------------
                .Append("""" & grdData.Columns(2).HeaderText & """,")
                For colindex = 4 To grdData.ColumnCount - 1 Step 1
                    FindString = "~" & grdData.Columns(colindex).HeaderText & "~"
                    If ListColumns.Contains(FindString) Then
                        .Append("""" & grdData.Columns(colindex).HeaderText & """,")
                    End If
                Next
                .Append(vbNewLine)
                '----------------------------------------------------------------------------------------------------
                ' Data Rows
                '----------------------------------------------------------------------------------------------------
                For rowindex = 0 To grdData.Rows.Count - 1 Step 1
                    If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                        ' Embedded quotes are doubled, so a value a"b is written as "a""b" and the
                        ' quote qualifier still splits fields correctly.
                        .Append("""" & Me.grdData.Rows(rowindex).Cells(2).Value.ToString.Replace("""", """""") & """,")
                    Else
                        .Append("""" & Me.grdData.Rows(rowindex).Cells(3).Value.ToString.Replace("""", """""") & """,")
                    End If
                    For colindex = 4 To grdData.ColumnCount - 1 Step 1
                        FindString = "~" & grdData.Columns(colindex).HeaderText & "~"
                        If ListColumns.Contains(FindString) Then
                            If Me.grdData.Columns(colindex).HeaderText = "Insp Date" And Me.grdData.Rows(rowindex).Cells(colindex).Value.ToString.Length > 0 Then
                                .Append("""" & CDate(Me.grdData.Rows(rowindex).Cells(colindex).Value).ToString("d") & """,")
                            ElseIf Me.grdData.Columns(colindex).HeaderText = "Height" And Me.grdData.Rows(rowindex).Cells(colindex).Value.ToString.Length > 0 Then
                                .Append("""" & CDec(Me.grdData.Rows(rowindex).Cells(colindex).Value).ToString(gobjSettings.HeightDecimalPlacesMask) & """,")
                            ElseIf Me.grdData.Columns(colindex).HeaderText = "Girth" And Me.grdData.Rows(rowindex).Cells(colindex).Value.ToString.Length > 0 Then
                                .Append("""" & CDec(Me.grdData.Rows(rowindex).Cells(colindex).Value).ToString(gobjSettings.GirthDecimalPlacesMask) & """,")
                            ElseIf Me.grdData.Columns(colindex).HeaderText = "Diameter" And Me.grdData.Rows(rowindex).Cells(colindex).Value.ToString.Length > 0 Then
                                .Append("""" & CDec(Me.grdData.Rows(rowindex).Cells(colindex).Value).ToString(gobjSettings.DiameterDecimalPlacesMask) & """,")
                            ElseIf Me.grdData.Columns(colindex).HeaderText = "Height of CC" And Me.grdData.Rows(rowindex).Cells(colindex).Value.ToString.Length > 0 Then
                                .Append("""" & CDec(Me.grdData.Rows(rowindex).Cells(colindex).Value).ToString(gobjSettings.CrownDecimalPlacesMask) & """,")
                            ElseIf Me.grdData.Columns(colindex).HeaderText.Contains("Crown") And Me.grdData.Rows(rowindex).Cells(colindex).Value.ToString.Length > 0 Then
                                .Append("""" & CDec(Me.grdData.Rows(rowindex).Cells(colindex).Value).ToString(gobjSettings.CrownDecimalPlacesMask) & """,")
                            Else
                                ' Line breaks inside free text become spaces so that each grid row
                                ' stays on one line of output, since vbNewLine is also the record
                                ' separator.
                                .Append("""" & Me.grdData.Rows(rowindex).Cells(colindex).Value.ToString.Replace("""", """""").Replace(vbNewLine, " ") & """,")
                            End If
                        End If
                    Next
                    .Append(vbNewLine)
                Next
            End With

            ' Any name ending in xlsx, in any letter case (for example Report.XLSX), produces a
            ' workbook; every other name is written as CSV text.
            If strFilePath.EndsWith("xlsx", StringComparison.OrdinalIgnoreCase) Then
                '----------------------------------------------------------------------------------------------------
                ' Excel xlxs
                '----------------------------------------------------------------------------------------------------
                Dim fileInfo As System.IO.FileInfo = New System.IO.FileInfo(strFilePath)
                If fileInfo.Exists Then
                    fileInfo.Delete()
                End If
                '----------------------------------------------------------------------------------------------------
                ' Document
                '----------------------------------------------------------------------------------------------------
                Using excelpackage As OfficeOpenXml.ExcelPackage = New OfficeOpenXml.ExcelPackage(fileInfo)
                '----------------------------------------------------------------------------------------------------
                ' Add Sheet
                '----------------------------------------------------------------------------------------------------
                Dim excelsheet As OfficeOpenXml.ExcelWorksheet = excelpackage.Workbook.Worksheets.Add(gobjSettings.RegisteredUserFilename)
                '----------------------------------------------------------------------------------------------------
                ' Parse from string
                '----------------------------------------------------------------------------------------------------
                Dim excelfmt As OfficeOpenXml.ExcelTextFormat = New OfficeOpenXml.ExcelTextFormat()
                excelfmt.Delimiter = ","c
                excelfmt.TextQualifier = """"c
                excelfmt.EOL = vbNewLine
                ' LoadFromText splits the text on commas, treats double quotes as the field
                ' qualifier and vbNewLine as the row end, so the quoting applied above decides how
                ' the cells come out. AutoFitColumns(0) then sizes each column to its content.
                excelsheet.Cells("A1").LoadFromText(sb.ToString(), excelfmt)
                excelsheet.Cells.AutoFitColumns(0)
                '----------------------------------------------------------------------------------------------------
                ' Header Properites
                '----------------------------------------------------------------------------------------------------
                excelpackage.Workbook.Properties.Title = "Inspections"
                excelpackage.Workbook.Properties.Author = "ArboretumDB"
                excelpackage.Workbook.Properties.Comments = ""
                excelpackage.Workbook.Properties.Company = gobjSettings.RegisteredUserFilename
                '----------------------------------------------------------------------------------------------------
                ' Commit
                '----------------------------------------------------------------------------------------------------
                excelpackage.Save()
                End Using
            Else
                '----------------------------------------------------------------------------------------------------
                ' CSV
                '----------------------------------------------------------------------------------------------------
                Dim fileStream As System.IO.FileStream = New System.IO.FileStream(strFilePath, System.IO.FileMode.Create, System.IO.FileAccess.Write)
                ' The text is written with the encoding returned by Encoding.GetEncoding(0).
                ' Closing the writer flushes it and closes the underlying file stream.
                Dim sw As System.IO.StreamWriter = New System.IO.StreamWriter(fileStream, System.Text.Encoding.GetEncoding(0))
                sw.Write(sb.ToString())
                sw.Close()
            End If

            MessageBox.Show("Export Complete", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdExport_Click")
        Finally
            ' After an export, whether it succeeded, failed or was cancelled, the form always ends
            ' in list status rather than the status saved earlier. DoEvents lets the cursor change
            ' take effect at once.
            SetStatus(modGlobal.ListFormStatus.ListFormList)
            Me.UseWaitCursor = False
            My.Application.DoEvents()
        End Try

    End Sub

    Private Sub grdData_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles grdData.KeyPress


        Try

            ' Space on the grid opens the selected record the same way the Edit button does, but
            ' only when a row is actually selected.
            If e.KeyChar = " " Then
                If grdData.SelectedRows.Count > 0 Then
                    EditRecord(grdData.SelectedRows(0).Cells("ID").Value, _
                               grdData.SelectedRows(0).Cells("in_PlantID").Value)
                End If
            End If

        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "grdData_KeyPress")
        End Try


    End Sub

    Private Sub cboFamily_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboFamily.KeyDown

        ' Any key pressed while the list is open closes it first.
        If Me.cboFamily.DroppedDown Then
            Me.cboFamily.DroppedDown = False
        End If

    End Sub

    Private Sub cboFamily_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboFamily.Validating

        Try
            With Me.cboFamily
                ' FindStringExact ignores letter case. Text that matches no item exactly, such as
                ' "Ace" when the list holds "Acer", is cleared along with the selection, so the
                ' filter never holds free text. Validation is not cancelled, so focus still moves
                ' on.
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "cboFamily_Validating")
        End Try

    End Sub

    Private Sub cboBlock_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboBlock.KeyDown

        If Me.cboBlock.DroppedDown Then
            Me.cboBlock.DroppedDown = False
        End If

    End Sub

    Private Sub cboBlock_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboBlock.Validating

        Try
            With Me.cboBlock
                ' Same rule for blocks. cmdAdd reads SelectedValue only when Text is non-empty,
                ' and this handler keeps those two in agreement.
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "cboBlock_Validating")
        End Try

    End Sub

    Private Sub cboGenus_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboGenus.KeyDown

        If Me.cboGenus.DroppedDown Then
            Me.cboGenus.DroppedDown = False
        End If

    End Sub

    Private Sub cboGenus_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboGenus.Validating

        Try
            With Me.cboGenus
                ' A genus name is kept only when it exactly matches a list entry; anything else
                ' leaves the box empty.
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "cboGenus_Validating")
        End Try

    End Sub

    Private Sub cboLabelled_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboLabelled.KeyDown

        If Me.cboLabelled.DroppedDown Then
            Me.cboLabelled.DroppedDown = False
        End If

    End Sub

    Private Sub cboLabelled_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboLabelled.Validating

        Try
            With Me.cboLabelled
                ' The labelled filter is likewise limited to its listed values.
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "cboLabelled_Validating")
        End Try

    End Sub

    Private Sub cboTimeframe_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboTimeframe.KeyDown

        If Me.cboTimeframe.DroppedDown Then
            Me.cboTimeframe.DroppedDown = False
        End If

    End Sub

    Private Sub cboTimeframe_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboTimeframe.Validating

        Try
            With Me.cboTimeframe
                ' A timeframe typed by hand must equal a list entry, or it is discarded.
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "cboTimeframe_Validating")
        End Try

    End Sub

    Private Sub cboWork_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboWork.KeyDown

        If Me.cboWork.DroppedDown Then
            Me.cboWork.DroppedDown = False
        End If

    End Sub

    Private Sub cboWork_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboWork.MouseUp

        Try
            With Me.cboWork
                ' For the work box the exact-match check runs when the mouse button is released
                ' over the control, not when focus leaves it.
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "cboWork_Validating")
        End Try

    End Sub

    Private Sub cboCollection_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboCollection.KeyDown

        If Me.cboCollection.DroppedDown Then
            Me.cboCollection.DroppedDown = False
        End If

    End Sub

    Private Sub cboCollection_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboCollection.Validating

        Try
            With Me.cboCollection
                ' Collection text is held to the listed collections in the same way.
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "cboCollection_Validating")
        End Try

    End Sub

    Private Sub cboAgeClass_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboAgeClass.KeyDown

        If Me.cboAgeClass.DroppedDown Then
            Me.cboAgeClass.DroppedDown = False
        End If

    End Sub

    Private Sub cboAgeClass_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboAgeClass.Validating

        Try
            With Me.cboAgeClass
                ' Age class values not in the list are cleared before they can reach the filter.
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With
        Catch ex As Exception
            modGlobal.ProcessError(ex, Me.Name, "cboAgeClass_Validating")
        End Try

    End Sub

    Private Sub cboCondition_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboCondition.KeyDown

        ' Closes the condition list on a key press, like the other filter boxes.
        If Me.cboCondition.DroppedDown Then
            Me.cboCondition.DroppedDown = False
        End If

    End Sub

End Class
