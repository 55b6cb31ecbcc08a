' Handles the button, keyboard and combo-box events of the plant list form. Add, delete and
' inspection actions open modal dialogs. When a dialog returns OK, the grid is rebuilt with
' ClearGrid and PopulateGrid using the stored _Filter, a row is reselected, an open frmInspections
' window is told to re-run its search, and the list status is reset through SetStatus. Print and
' export first lock the form while dlgColumns collects the column choice, then restore the saved
' status and walk the grid rows to write an HTML page, a CSV file or an xlsx workbook. The six
' filter combos share one pattern: the dropdown closes on a key press, and any text that is not an
' exact list item is cleared.
Imports System.IO
Imports System.Text

Imports OfficeOpenXml

Partial Public Class frmPlants
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes the plant in the current grid row through dlgPlant in delete mode. It then reloads
    ''' the grid and moves the cursor to the record nearest the deleted one. If the grid is left
    ''' empty, the form returns to its initial state with focus on the Find button.
    ''' </summary>
    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click

        'Planting Espacement etc should be automatically deleted by the database engine due to cascade.

        Try

            Dim intCurrentRow As Integer
            Dim intCount As Integer

            'The limit on records that can be deleted is reversed from that for adding.
            'if the user does register then the database is no longer intiallised in unregistered mode so the main restrictions are lifted.
            'if ever the sample database reaches more than 2000 records then deletion is no longer restricted
            If gobjSettings.RegisteredLevel = 0 Then
                intCount = GetPlantCount()
                ' Only unregistered users are limited, and only while the total is in the band 51
                ' to 2000. For example, a count of 50 or 2001 allows the delete, while a count of
                ' 51 or 2000 shows the message and stops.
                If intCount > 50 And intCount <= 2000 Then
                    MessageBox.Show("You can't delete any more records from this sample database until you have entered your Registration Details in the View Settings Menu.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
            End If

            ' The row index is captured before the dialog opens, because the grid is cleared and
            ' repopulated afterwards and the current cell is lost.
            intCurrentRow = grdData.CurrentCell.RowIndex

            'delete the record
            Dim dlgPlant As dlgPlant = New dlgPlant
            With dlgPlant
                ' The ID cell of the current row is passed as the record key. Any result other
                ' than OK leaves the grid untouched and only returns focus to it.
                If .ShowMe(DialogFormStatus.DialogFormDelete, CInt(grdData.CurrentRow.Cells("ID").Value), Me, False) = Windows.Forms.DialogResult.OK Then
                    ClearGrid()
                    grdData.Refresh()
                    PopulateGrid(_Filter)

                    ' The old index now points at the record that followed the deleted one. If it
                    ' runs past the end, the last row is used instead. For example, deleting row
                    ' index 9 of 10 rows leaves 9 rows, so index 9 is out of range and row 8 is
                    ' selected.
                    If grdData.Rows.Count > 0 Then
                        'it would be nice to put the focus back in the nearest available record
                        If intCurrentRow <= grdData.Rows.Count - 1 Then
                            ' The leading-zero setting chooses between column 1 and column 5 as
                            ' the cursor cell. Print and export make the same choice for their
                            ' first output column.
                            If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                                grdData.CurrentCell = grdData.Rows(intCurrentRow).Cells(1)
                            Else
                                grdData.CurrentCell = grdData.Rows(intCurrentRow).Cells(5)
                            End If
                        ElseIf intCurrentRow >= grdData.Rows.Count Then
                            If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                                grdData.CurrentCell = grdData.Rows(grdData.Rows.Count - 1).Cells(1)
                            Else
                                grdData.CurrentCell = grdData.Rows(grdData.Rows.Count - 1).Cells(5)
                            End If
                        End If
                        SetStatus(modGlobal.ListFormStatus.ListFormList)
                    Else
                        SetStatus(modGlobal.ListFormStatus.ListFormInitial)
                        cmdFind.Focus()
                    End If

                    'refresh any open inspction forms that are affected by the change.
                    For Each objform As Form In Me.ParentForm.MdiChildren
                        ' Only the first open inspections child is refreshed, because the loop
                        ' exits as soon as one is found. If none is open, nothing happens.
                        If objform.Name = "frmInspections" Then
                            CType(objform, frmInspections).doFind()
                            Exit For
                        End If
                    Next
                Else
                    grdData.Focus()
                End If

            End With

        Catch ex As Exception

            ProcessError(ex, Me.Name, "cmdDelete_Click")

        End Try

    End Sub

    ''' <summary>
    ''' Adds a plant through dlgPlant in add mode, reloads the grid on OK, and refreshes any open
    ''' inspections list. It then tries to put the cursor on the new record. Registration limits are
    ''' checked before the dialog opens.
    ''' </summary>
    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click

        Try

            Dim intCount As Integer

            Dim intRow As Integer = 0

            'the limits are on the number of record that can be added to a database which has already got lots of records in it
            '1 to 50 where added and held in the Unprotected database should remain addable.  Anything beond that needs registration.
            'once a database has acquired 2000 records, records can be added again up to 2500.

            If gobjSettings.RegisteredLevel = 0 Then
                intCount = GetPlantCount()
                ' VB evaluates And before Or, so the test reads count < 50 Or (2000 <= count <
                ' 2500). For example, 49 and 2000 are allowed, while 50, 1999 and 2500 show the
                ' message.
                If Not (intCount < 50 Or intCount >= 2000 And intCount < 2500) Then
                    MessageBox.Show("You can't add any more records from to this database until you have entered your Registration Details in the View Settings Menu.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
            End If

            'add the new record

            Dim dlgPlant As dlgPlant = New dlgPlant

            ' intRow is still 0 here and is passed as the record key, since add mode has no
            ' existing record.
            If dlgPlant.ShowMe(DialogFormStatus.DialogFormAdd, intRow, Me, False) = Windows.Forms.DialogResult.OK Then
                ClearGrid()
                grdData.Refresh()
                PopulateGrid(_Filter)

                'refresh any open inspection forms that are affected by the change.
                For Each objform As Form In Me.ParentForm.MdiChildren
                    If objform.Name = "frmInspections" Then
                        CType(objform, frmInspections).doFind()
                        Exit For
                    End If
                Next

            End If

            ' The search for gintNewID runs whether or not the dialog returned OK. If no row has
            ' that ID, the current cell is left where PopulateGrid put it.
            grdData.Focus()
            For lngCount As Integer = 0 To grdData.Rows.Count - 1
                If CInt(grdData.Rows(lngCount).Cells("ID").Value) = gintNewID Then
                    If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                        grdData.CurrentCell = grdData.Rows(lngCount).Cells(1)
                    Else
                        grdData.CurrentCell = grdData.Rows(lngCount).Cells(5)
                    End If
                    Exit For
                End If
            Next

            ' The status follows the rebuilt grid. With no rows, the form drops back to its
            ' initial state and focus goes to Find.
            If grdData.Rows.Count = 0 Then
                SetStatus(ListFormStatus.ListFormInitial)
                cmdFind.Focus()
            Else
                SetStatus(ListFormStatus.ListFormList)
            End If

        Catch ex As Exception

            ProcessError(ex, Me.Name, "cmdAdd_Click")

        End Try

    End Sub

    ''' <summary>
    ''' Opens the latest inspection of the selected plant in dlgInspection. The dialog opens in edit
    ''' mode, or in read-only mode when the database is read-only. On OK the grid is reloaded and
    ''' the same plant is reselected.
    ''' </summary>
    Private Sub cmdInspections_Click(sender As Object, e As EventArgs) Handles cmdInspections.Click

        Try


            'inspection form
            For Each objform As Form In Me.ParentForm.MdiChildren
                ' Every open inspections child is focused, since this loop has no Exit For. This
                ' happens before the plant is checked for an inspection.
                If objform.Name = "frmInspections" Then
                    objform.Focus()
                End If
            Next

            ' SelectedRows(0) needs at least one selected row. If none is selected, the exception
            ' goes to ProcessError.
            Dim lngID As Integer = CInt(grdData.SelectedRows(0).Cells("ID").Value)

            Dim lngInspectionID As Integer = 0
            ' A plant without an inspection has DBNull in in_ID, which is mapped to 0 so the check
            ' below can stop with a message.
            If IsDBNull(grdData.SelectedRows(0).Cells("in_ID").Value) Then
                lngInspectionID = 0
            Else
                lngInspectionID = CInt(grdData.SelectedRows(0).Cells("in_ID").Value)
            End If


            'dlgInspection.vb does make allowance for the inspection not to exist however here we want to force the user to create an inspection first.
            If lngInspectionID = 0 Then
                'no inspection
                MessageBox.Show("There is no inspection for this plant")
                Exit Sub

            End If

            Dim dlgInspection As dlgInspection = New dlgInspection()
            Dim intMode As DialogFormStatus

            intMode = DialogFormStatus.DialogFormEdit
            ' The database read-only flag overrides edit mode, so the dialog can still open for
            ' viewing.
            If gblnDBReadOnly Then
                intMode = DialogFormStatus.DialogFormReadOnly
            End If

            If dlgInspection.ShowMe(intMode, lngInspectionID, lngID, 0, 0, "", False) = Windows.Forms.DialogResult.OK Then
                ClearGrid()
                grdData.Refresh()
                PopulateGrid(_Filter)
            End If

            grdData.Focus()

            'set the focus back to the plant that was selected
            'if it is no longer displayed the current cell is left as it is
            For lngCount As Integer = 0 To grdData.Rows.Count - 1
                ' Rows are matched by plant ID rather than by index, because the reload may
                ' reorder or filter rows. Here the plant reference cell is addressed by column
                ' name instead of by position.
                If CInt(grdData.Rows(lngCount).Cells("ID").Value) = lngID Then
                    If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                        grdData.CurrentCell = grdData.Rows(lngCount).Cells("Plant_Ref_Sorted")
                    Else
                        grdData.CurrentCell = grdData.Rows(lngCount).Cells("Plant_Ref")
                    End If
                    Exit For
                End If
            Next

            ' The same empty-grid rule as in add and delete decides between the initial and list
            ' status.
            If grdData.Rows.Count = 0 Then
                SetStatus(ListFormStatus.ListFormInitial)
                cmdFind.Focus()
            Else
                SetStatus(ListFormStatus.ListFormList)
            End If

        Catch ex As Exception

            ProcessError(ex, Me.Name, "cmdInspections_Click")

        End Try

    End Sub

    ''' <summary>
    ''' Builds an HTML table of the grid in two phases. First the form is locked while dlgColumns
    ''' saves the chosen columns. Then the page is written from gobjSettings.PlantWebpageColumns and
    ''' opened with the program registered for .html files.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click

        ' The status is saved before locking, so that Finally can restore whatever state the list
        ' was in.
        Dim intStoreCurrentStatus As ListFormStatus = _ListFormStatus

        Try
            SetStatus(ListFormStatus.ListFormLocked)

            'get the columns required
            Dim dlgColumns As dlgColumns = New dlgColumns
            ' An Exit Sub inside this Try still runs the Finally block, so a cancelled column
            ' dialog also unlocks the form.
            If dlgColumns.ShowMe("PlantWebpage", "Plants for Print", grdData) <> DialogResult.OK Then 'the column order shoudl be the order of the resultant report
                Exit Sub
            End If

        Catch ex As Exception

            ProcessError(ex, Me.Name, "cmdPrint_Click")
            Exit Sub

        Finally

            'Set status to edit
            SetStatus(intStoreCurrentStatus)

        End Try

        ' This second Try starts only after the status has been restored. Errors while building or
        ' opening the page are reported separately.
        Try

            Dim intColumn As Integer = 0
            Dim intRow As Integer = 0

            'create the html document
            Dim strColumns As String = gobjSettings.PlantWebpageColumns
            Dim strColumn As String = ""
            Dim strText = New StringBuilder

            With strText
                .Append(gobjSettings.html_top("Plants"))
                .AppendLine("       <table>")
                .AppendLine("           <thead>")
                .AppendLine("               <tr>")
                .AppendLine("                   <th><b>" & grdData.Columns(1).HeaderText & "</b></th>")
                ' Columns 0 to 5 are never offered. Only the plant reference from column 1 or 5 is
                ' written, followed by the chosen columns from index 6 onwards.
                For intColumn = 6 To grdData.ColumnCount - 1
                    strColumn = "~" & grdData.Columns(intColumn).HeaderText & "~"
                    If strColumns.Contains(strColumn) Then
                        .AppendLine("                   <th><b>" & grdData.Columns(intColumn).HeaderText & "</b></th>")
                    End If
                Next
                .AppendLine("               </tr>")
                .AppendLine("           </thead>")

                For intRow = 0 To grdData.Rows.Count - 1
                    .AppendLine("           <tr>")
                    ' The first cell of each row comes from the same column that the leading-zero
                    ' setting selects for the cursor.
                    If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                        .AppendLine("               <td>" & System.Net.WebUtility.HtmlEncode(grdData.Rows(intRow).Cells(1).Value.ToString) & "</td>")
                    Else
                        .AppendLine("               <td>" & System.Net.WebUtility.HtmlEncode(grdData.Rows(intRow).Cells(5).Value.ToString) & "</td>")
                    End If
                    For intColumn = 6 To grdData.ColumnCount - 1
                        strColumn = "~" & grdData.Columns(intColumn).HeaderText & "~"
                        If strColumns.Contains(strColumn) Then
                            ' The empty-text test comes before CDate or CDec, because a blank cell
                            ' converts to an empty string and would fail to convert. Blank cells
                            ' fall through to the plain branch and produce an empty td.
                            If grdData.Columns(intColumn).HeaderText = "Insp Date" And grdData.Rows(intRow).Cells(intColumn).Value.ToString.Length > 0 Then
                                .AppendLine("               <td>" & CDate(grdData.Rows(intRow).Cells(intColumn).Value).ToString("d") & "</td>")
                            ElseIf grdData.Columns(intColumn).HeaderText = "Height" And grdData.Rows(intRow).Cells(intColumn).Value.ToString.Length > 0 Then
                                ' Numeric columns are formatted with the decimal mask stored in
                                ' settings for their measure. For example, "0.00" would render 3.5
                                ' as 3.50.
                                .AppendLine("               <td>" & CDec(grdData.Rows(intRow).Cells(intColumn).Value).ToString(gobjSettings.HeightDecimalPlacesMask) & "</td>")
                            ElseIf grdData.Columns(intColumn).HeaderText = "Girth" And grdData.Rows(intRow).Cells(intColumn).Value.ToString.Length > 0 Then
                                .AppendLine("               <td>" & CDec(grdData.Rows(intRow).Cells(intColumn).Value).ToString(gobjSettings.GirthDecimalPlacesMask) & "</td>")
                            ElseIf grdData.Columns(intColumn).HeaderText = "Diameter" And grdData.Rows(intRow).Cells(intColumn).Value.ToString.Length > 0 Then
                                .AppendLine("               <td>" & CDec(grdData.Rows(intRow).Cells(intColumn).Value).ToString(gobjSettings.DiameterDecimalPlacesMask) & "</td>")
                            ElseIf grdData.Columns(intColumn).HeaderText = "Height of CC" And grdData.Rows(intRow).Cells(intColumn).Value.ToString.Length > 0 Then
                                .AppendLine("               <td>" & CDec(grdData.Rows(intRow).Cells(intColumn).Value).ToString(gobjSettings.CrownDecimalPlacesMask) & "</td>")
                            ElseIf grdData.Columns(intColumn).HeaderText.Contains("Crown") And grdData.Rows(intRow).Cells(intColumn).Value.ToString.Length > 0 Then
                                ' Any header containing "Crown" uses the crown mask. "Height of
                                ' CC" is matched by name in the previous branch and uses the same
                                ' mask.
                                .AppendLine("               <td>" & CDec(grdData.Rows(intRow).Cells(intColumn).Value).ToString(gobjSettings.CrownDecimalPlacesMask) & "</td>")
                            Else
                                ' Free-text values are HTML-encoded so that characters such as <
                                ' or & display as text. The formatted dates and numbers above are
                                ' plain digits and separators.
                                .AppendLine("               <td>" & System.Net.WebUtility.HtmlEncode(grdData.Rows(intRow).Cells(intColumn).Value.ToString) & "</td>")
                            End If
                        End If
                    Next
                    .AppendLine("           </tr>")
                Next
                .AppendLine("       </table>")

                ' The page closes with the print date and the closing body and html tags. The
                ' opening tags come from html_top.
                .AppendLine("       <p>Printed: " & Now.ToShortDateString & "</p>")

                .AppendLine("   </body>")
                .AppendLine("</html>")

            End With

            Dim strFile As String = ""

            With My.Computer.FileSystem
                ' The page is always written to the same file in the user's Documents folder, and
                ' each print overwrites it, since append is False.
                strFile = .SpecialDirectories.MyDocuments & "\ArboretumDB.html"
                .WriteAllText(strFile, strText.ToString, False)
            End With

            ' Process.Start on a file path hands the file to the shell, which opens it in the
            ' default program for .html.
            Process.Start(strFile)

        Catch ex As Exception

            ProcessError(ex, Me.Name, "cmdPrint_Click")

        End Try

    End Sub

    ''' <summary>
    ''' Exports the grid to CSV or xlsx using the columns chosen in dlgColumns. It first builds a
    ''' quoted, comma-separated text buffer. For xlsx that buffer is parsed into a worksheet;
    ''' otherwise it is written out directly. A Yes result from the column dialog runs
    ''' PocketGISExport instead.
    ''' </summary>
    Private Sub cmdExport_Click(sender As Object, e As EventArgs) Handles cmdExport.Click

        Dim intStoreCurrentStatus As ListFormStatus = _ListFormStatus

        Try
            SetStatus(ListFormStatus.ListFormLocked)

            'get the columns required
            Dim dlgColumns As dlgColumns = New dlgColumns
            ' Three outcomes are possible. Yes runs the PocketGIS export, OK continues to the file
            ' export, and anything else stops. The Finally block restores the status in every
            ' case.
            Select Case dlgColumns.ShowMe("PlantExport", "Plants for Export", grdData)
                Case DialogResult.Yes
                    PocketGISExport()
                    Exit Sub
                Case DialogResult.OK
                    'export
                Case Else
                    Exit Sub
            End Select

        Catch ex As Exception

            ProcessError(ex, Me.Name, "cmdExport_Click")
            Exit Sub

        Finally

            'Set status to edit
            SetStatus(intStoreCurrentStatus)

        End Try

        Try

            Dim strColumns As String = gobjSettings.PlantExportColumns
            Dim intRow As Integer
            Dim intColumn As Integer
            Dim strColumn As String

            'choose the file
            Dim strCSVfile As String = ""
            ' The shared SaveFileDialog on mdiMain is reconfigured each time, so settings left by
            ' other forms do not carry over. The chosen extension later decides the output format.
            My.Forms.mdiMain.SaveFileDialog.Filter = "Microsoft Office Excel Workbook (*.xlsx)|*.xlsx|CSV (Comma delimited) (*.csv)|*.csv"
            My.Forms.mdiMain.SaveFileDialog.Title = "Export File to"
            My.Forms.mdiMain.SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            My.Forms.mdiMain.SaveFileDialog.FileName = "Plants"

            If My.Forms.mdiMain.SaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            UseWaitCursor = True

            strCSVfile = My.Forms.mdiMain.SaveFileDialog.FileName
            ' An existing file is deleted first so the new export fully replaces it.
            If My.Computer.FileSystem.FileExists(strCSVfile) Then
                My.Computer.FileSystem.DeleteFile(strCSVfile)
            End If

            ' The form is locked again for the duration of the file build. The outer Finally
            ' restores the saved status.
            SetStatus(ListFormStatus.ListFormLocked)

            Dim txtBuffer = New StringBuilder
            ' Every field is wrapped in double quotes and followed by a comma, including the last
            ' field on a line. Each line therefore ends with a trailing comma.
            txtBuffer.Append("""" & grdData.Columns(1).HeaderText & """,")

            For intColumn = 6 To grdData.ColumnCount - 1
                strColumn = "~" & grdData.Columns(intColumn).HeaderText & "~"
                If strColumns.Contains(strColumn) Then
                    txtBuffer.Append("""" & grdData.Columns(intColumn).HeaderText & """,")
                    ' A GPS column gains four extra headings. These line up with the four values
                    ' added after each GPS cell below.
                    If grdData.Columns(intColumn).HeaderText = "GPS" Then
                        txtBuffer.Append("""Eastings"",")
                        txtBuffer.Append("""Northings"",")
                        txtBuffer.Append("""Latitude"",")
                        txtBuffer.Append("""Longitude"",")
                    End If
                End If
            Next
            txtBuffer.Append(vbNewLine)

            For intRow = 0 To grdData.Rows.Count - 1
                If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                    ' Embedded quotes are doubled, as CSV quoting requires. For example, a value
                    ' of 12"A becomes "12""A".
                    txtBuffer.Append("""" & grdData.Rows(intRow).Cells(1).Value.ToString.Replace("""", """""") & """,")
                Else
                    txtBuffer.Append("""" & grdData.Rows(intRow).Cells(5).Value.ToString.Replace("""", """""") & """,")
                End If
                For intColumn = 6 To grdData.ColumnCount - 1
                    strColumn = "~" & grdData.Columns(intColumn).HeaderText & "~"
                    If strColumns.Contains(strColumn) Then
                        If grdData.Columns(intColumn).HeaderText = "Insp Date" And grdData.Rows(intRow).Cells(intColumn).Value.ToString.Length > 0 Then
                            txtBuffer.Append("""" & CDate(grdData.Rows(intRow).Cells(intColumn).Value).ToString("d") & """,")
                        ElseIf grdData.Columns(intColumn).HeaderText = "Height" And grdData.Rows(intRow).Cells(intColumn).Value.ToString.Length > 0 Then
                            txtBuffer.Append("""" & CDec(grdData.Rows(intRow).Cells(intColumn).Value).ToString(gobjSettings.HeightDecimalPlacesMask) & """,")
                        ElseIf grdData.Columns(intColumn).HeaderText = "Girth" And grdData.Rows(intRow).Cells(intColumn).Value.ToString.Length > 0 Then
                            txtBuffer.Append("""" & CDec(grdData.Rows(intRow).Cells(intColumn).Value).ToString(gobjSettings.GirthDecimalPlacesMask) & """,")
                        ElseIf grdData.Columns(intColumn).HeaderText = "Diameter" And grdData.Rows(intRow).Cells(intColumn).Value.ToString.Length > 0 Then
                            txtBuffer.Append("""" & CDec(grdData.Rows(intRow).Cells(intColumn).Value).ToString(gobjSettings.DiameterDecimalPlacesMask) & """,")
                        ElseIf grdData.Columns(intColumn).HeaderText = "Height of CC" And grdData.Rows(intRow).Cells(intColumn).Value.ToString.Length > 0 Then
                            txtBuffer.Append("""" & CDec(grdData.Rows(intRow).Cells(intColumn).Value).ToString(gobjSettings.CrownDecimalPlacesMask) & """,")
                        ElseIf grdData.Columns(intColumn).HeaderText.Contains("Crown") And grdData.Rows(intRow).Cells(intColumn).Value.ToString.Length > 0 Then
                            txtBuffer.Append("""" & CDec(grdData.Rows(intRow).Cells(intColumn).Value).ToString(gobjSettings.CrownDecimalPlacesMask) & """,")
                        Else
                            ' Carriage-return and line-feed pairs inside text are replaced with a
                            ' space, so that a multi-line note does not split the row.
                            txtBuffer.Append("""" & grdData.Rows(intRow).Cells(intColumn).Value.ToString.Replace("""", """""").Replace(Chr(13) & Chr(10), " ") & """,")

                            If grdData.Columns(intColumn).HeaderText = "GPS" Then
                                'get latitude/longitude and eastings/northings from GPS text

                                Dim strGPS As String = grdData.Rows(intRow).Cells(intColumn).Value.ToString

                                ' A non-blank GPS value is parsed by clsOSGB into eastings,
                                ' northings, latitude and longitude, which are written unquoted. A
                                ' blank value produces four empty fields, so the columns stay
                                ' aligned with the header.
                                If strGPS.Trim.Length > 0 Then
                                    Dim objOSGB As New clsOSGB()

                                    objOSGB.loadOSGridRef(strGPS)

                                    txtBuffer.Append(objOSGB.Easting & ",")
                                    txtBuffer.Append(objOSGB.Northing & ",")
                                    txtBuffer.Append(CStr(objOSGB.Latitude) & ",")
                                    txtBuffer.Append(CStr(objOSGB.Longitude) & ",")
                                Else
                                    txtBuffer.Append(",")
                                    txtBuffer.Append(",")
                                    txtBuffer.Append(",")
                                    txtBuffer.Append(",")
                                End If

                            End If

                        End If
                    End If
                Next
                txtBuffer.Append(vbNewLine)
            Next

            ' The extension check ignores case, so .XLSX also produces a workbook. Any other name
            ' is written as plain CSV text.
            If strCSVfile.EndsWith("xlsx", StringComparison.OrdinalIgnoreCase) Then
                Dim fi As FileInfo = New FileInfo(strCSVfile)

                If fi.Exists Then
                    fi.Delete()
                End If

                ' The Using block disposes the package after Save, releasing the file.
                Using pck As ExcelPackage = New ExcelPackage(fi)

                ' The worksheet takes its name from gobjSettings.RegisteredUserFilename, which is
                ' also stored as the workbook's Company property.
                Dim ws As ExcelWorksheet = pck.Workbook.Worksheets.Add(gobjSettings.RegisteredUserFilename)

                ' The parse settings mirror how the buffer was built: a comma delimiter, a
                ' double-quote qualifier, and CR LF line ends to match vbNewLine.
                Dim form As ExcelTextFormat = New ExcelTextFormat() With {
                    .Delimiter = ","c,
                    .TextQualifier = """"c,
                    .EOL = Chr(13) & Chr(10)
                   }
                ws.Cells("A1").LoadFromText(txtBuffer.ToString, form)
                ' AutoFitColumns(0) sizes each column to its content, with a minimum width of 0.
                ws.Cells.AutoFitColumns(0)

                pck.Workbook.Properties.Title = "Plants"
                pck.Workbook.Properties.Author = "ArboretumDB"
                pck.Workbook.Properties.Comments = ""
                pck.Workbook.Properties.Company = gobjSettings.RegisteredUserFilename

                pck.Save()
                End Using

            Else
                'open as a new file using a stream writer
                Dim objFileSream As FileStream = New FileStream(strCSVfile, FileMode.Create, FileAccess.Write)
                ' On the .NET Framework, code page 0 gives the system default ANSI encoding rather
                ' than UTF-8.
                Dim objStreamWriter As StreamWriter = New StreamWriter(objFileSream, Encoding.GetEncoding(0)) 'to force ANSI encoding

                objStreamWriter.Write(txtBuffer.ToString)

                ' Closing the writer flushes the buffer and closes the underlying FileStream.
                objStreamWriter.Close()

            End If

            MessageBox.Show("Export Complete", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        Catch ex As Exception

            ProcessError(ex, Me.Name, "cmdExport_Click")

        Finally

            'Set status to edit
            SetStatus(intStoreCurrentStatus)
            ' DoEvents lets pending window messages run, so the normal cursor is shown straight
            ' away.
            UseWaitCursor = False
            My.Application.DoEvents()

        End Try

    End Sub

    ''' <summary>
    ''' Pressing the space bar on a selected row opens that plant through EditRecord. The plant ID
    ''' and the text of its Dead cell are passed along.
    ''' </summary>
    Private Sub grdData_KeyPress(sender As Object, e As KeyPressEventArgs) Handles grdData.KeyPress

        Try

            If CStr(e.KeyChar) = Chr(32) Then
                If grdData.SelectedRows.Count > 0 Then
                    EditRecord(CInt(grdData.SelectedRows(0).Cells("ID").Value), grdData.SelectedRows(0).Cells("Dead").Value.ToString)
                End If
            End If

        Catch ex As Exception

            ProcessError(ex, Me.Name, "grdData_KeyPress")

        End Try

    End Sub

    Private Sub cboFamily_KeyDown(sender As Object, e As KeyEventArgs) Handles cboFamily.KeyDown

        If cboFamily.DroppedDown Then
            cboFamily.DroppedDown = False   'prevents dropdowns from appearing during keydown events and allow down key - move down to newly selected - record to show .text
        End If

    End Sub

    Private Sub cboFamily_MouseHover(sender As Object, e As EventArgs) Handles cboFamily.MouseHover

    End Sub

    ''' <summary>
    ''' Text that does not exactly match a list item is cleared, together with the selection, so the
    ''' combo can only hold a real list value or nothing. The same rule is repeated for the block,
    ''' genus, collection, age class and condition combos.
    ''' </summary>
    Private Sub cboFamily_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cboFamily.Validating

        Try

            With cboFamily
                ' FindStringExact returns -1 when no item matches the whole text; its match
                ' ignores case.
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With

        Catch ex As Exception

            ProcessError(ex, Me.Name, "cboFamily_Validating")

        End Try

    End Sub

    Private Sub cboBlock_KeyDown(sender As Object, e As KeyEventArgs) Handles cboBlock.KeyDown

        If cboBlock.DroppedDown Then
            cboBlock.DroppedDown = False   'prevents dropdowns from appearing during keydown events and allow down key - move down to newly selected - record to show .text
        End If

    End Sub

    Private Sub cboBlock_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cboBlock.Validating

        Try

            With cboBlock
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With

        Catch ex As Exception

            ProcessError(ex, Me.Name, "cboBlock_Validating")

        End Try

    End Sub

    Private Sub cboGenus_KeyDown(sender As Object, e As KeyEventArgs) Handles cboGenus.KeyDown

        If cboGenus.DroppedDown Then
            cboGenus.DroppedDown = False   'prevents dropdowns from appearing during keydown events and allow down key - move down to newly selected - record to show .text
        End If

    End Sub

    Private Sub cboGenus_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cboGenus.Validating

        Try

            With cboGenus
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With

        Catch ex As Exception

            ProcessError(ex, Me.Name, "cboGenus_Validating")

        End Try

    End Sub

    Private Sub cboCollection_KeyDown(sender As Object, e As KeyEventArgs) Handles cboCollection.KeyDown

        If cboCollection.DroppedDown Then
            cboCollection.DroppedDown = False   'prevents dropdowns from appearing during keydown events and allow down key - move down to newly selected - record to show .text
        End If

    End Sub

    Private Sub cboCollection_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cboCollection.Validating

        Try

            With cboCollection
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With

        Catch ex As Exception

            ProcessError(ex, Me.Name, "cboCollection_Validating")

        End Try

    End Sub

    Private Sub cboAgeClass_KeyDown(sender As Object, e As KeyEventArgs) Handles cboAgeClass.KeyDown

        If cboAgeClass.DroppedDown Then
            cboAgeClass.DroppedDown = False   'prevents dropdowns from appearing during keydown events and allow down key - move down to newly selected - record to show .text
        End If

    End Sub

    Private Sub cboAgeClass_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cboAgeClass.Validating

        Try

            With cboAgeClass
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With

        Catch ex As Exception

            ProcessError(ex, Me.Name, "cboAgeClass_Validating")

        End Try

    End Sub

    Private Sub cboCondition_KeyDown(sender As Object, e As KeyEventArgs) Handles cboCondition.KeyDown

        If cboCondition.DroppedDown Then
            cboCondition.DroppedDown = False   'prevents dropdowns from appearing during keydown events and allow down key - move down to newly selected - record to show .text
        End If

    End Sub

    Private Sub cboCondition_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cboCondition.Validating

        Try

            With cboCondition
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With

        Catch ex As Exception

            ProcessError(ex, Me.Name, "cboCondition_Validating")

        End Try

    End Sub

End Class
