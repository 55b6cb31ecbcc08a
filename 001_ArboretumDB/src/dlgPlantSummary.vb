' A dialog that shows summary counts of plants by family, genus, species or botanical name in one
' grid, and can export or print the summary that is showing. On load, four table adapters are
' pointed at the shared connection string and filled. Each option button's handler then rebinds
' the grid to its own binding source. Export and print both read whatever grid rows are bound at
' that moment, and use the checked option for the header or title.
Imports System.Text
Imports OfficeOpenXml
Imports OfficeOpenXml.Style
Imports System.IO
Public Class dlgPlantSummary

    Private Sub dlgPlantSummary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Try

            Me.Icon = My.Resources.arboicon

            ' The connection strings must be set before the Fill calls below, because the adapters
            ' would otherwise use whatever connection they were created with.
            Me.V_Summary_FamilyTableAdapter.Connection.ConnectionString = gstrConnectionString
            Me.V_Summary_GenusTableAdapter.Connection.ConnectionString = gstrConnectionString
            Me.V_Summary_SpeciesTableAdapter.Connection.ConnectionString = gstrConnectionString
            Me.V_Summary_BotanicalNameTableAdapter.Connection.ConnectionString = gstrConnectionString
            'This line of code loads data into the Summary.v_Summary_Family table. You can move, or remove it, as needed.
            Me.V_Summary_FamilyTableAdapter.Fill(Me.Summary.v_Summary_Family)
            'This line of code loads data into the Summary.v_Summary_Genus table. You can move, or remove it, as needed.
            Me.V_Summary_GenusTableAdapter.Fill(Me.Summary.v_Summary_Genus)
            'This line of code loads data into the Summary.v_Summary_Species table. You can move, or remove it, as needed.
            Me.V_Summary_SpeciesTableAdapter.Fill(Me.Summary.v_Summary_Species)
            'This line of code loads data into the Summary.v_Summary_BotanicalName table. You can move, or remove it, as needed.
            Me.V_Summary_BotanicalNameTableAdapter.Fill(Me.Summary.v_Summary_BotanicalName)
            ' The grid's row count at this point depends on which binding source it is bound to
            ' when the form loads. The text assumes that is the family summary.
            Me.lblTotal.Text = "Total number of distinct Families is " & Me.grdData.RowCount.ToString
        Catch excError As Exception

            ' Errors here are reported under the tag "ShowMe", not under this handler's name.
            ProcessError(excError, Me.Name, "ShowMe")

        End Try

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Try

            ' Setting the result before closing is what lets a caller that used ShowDialog read
            ' OK.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        Catch excError As Exception

            ProcessError(excError, Me.Name, "cmdOK_Click")

        End Try

    End Sub

    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click

        Try

            ' This lets pending paint messages run before the modal save dialog opens.
            My.Application.DoEvents()

            Dim intRowIndex As Integer
            Dim intColumnIndex As Integer
            Dim strValue As String
            Dim strFileName As String = ""

            mdiMain.SaveFileDialog.Filter = "Microsoft Office Excel Workbook (*.xlsx)|" & _
                                               "*.xlsx|CSV (Comma delimited) (*.csv)|*.csv"
            mdiMain.SaveFileDialog.Title = "Export File to"
            mdiMain.SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            ' The suggested file name is the frame caption, for example "Genus Summary", which the
            ' option handlers keep in step with the grid.
            mdiMain.SaveFileDialog.FileName = Me.fraSummary.Text

            If mdiMain.SaveFileDialog.ShowDialog() = DialogResult.Cancel Then
                'cancel pressed so don't save
                Exit Sub
            End If

            My.Application.DoEvents()

            Me.UseWaitCursor = True

            strFileName = mdiMain.SaveFileDialog.FileName

            ' An existing file at the chosen path is removed before anything is written. Both
            ' branches below then create the file fresh.
            If My.Computer.FileSystem.FileExists(strFileName) = True Then
                My.Computer.FileSystem.DeleteFile(strFileName)
            End If

            ' Both output formats start from the same comma-separated text. For the xlsx branch,
            ' EPPlus parses it back into cells.
            Dim otext As New StringBuilder

            'header record
            If Me.optFamily.Checked = True Then
                otext.Append("""Family"",""Count""")
            ElseIf Me.optGenus.Checked = True Then
                otext.Append("""Genus"",""Count""")
            ElseIf Me.optSpecies.Checked = True Then
                otext.Append("""Species"",""Count""")
            ElseIf Me.optBotanicalName.Checked = True Then
                otext.Append("""Botanical Name"",""Count""")
            End If
            ' If no option is checked, the header is empty but this line break still leaves a
            ' blank first line.
            otext.Append(vbNewLine)

            For intRowIndex = 0 To Me.grdData.Rows.Count - 1
                ' Every field, the last one included, is quoted and followed by a comma. A family
                ' row with 12 plants becomes "Rosaceae","12", before the line break.
                For intColumnIndex = 0 To Me.grdData.ColumnCount - 1
                    ' Any file name not ending in "xlsx" takes the CSV path, both here
                    ' and when the file is written below. In both formats, embedded quotes are
                    ' doubled so that each value stays one quoted field.
                    If strFileName.EndsWith("xlsx", StringComparison.OrdinalIgnoreCase) Then
                        strValue = Me.grdData.Rows(intRowIndex).Cells(intColumnIndex).Value.ToString.Replace("""", """""")
                        ' On the xlsx path only, a value starting with "+" gets a leading space,
                        ' so the parsed cell does not begin with the plus sign. CSV output keeps
                        ' the value unchanged.
                        If strValue.StartsWith("+") Then
                            strValue = " " & strValue
                        End If
                        otext.Append("""" + strValue + """" + ",")
                    Else
                        otext.Append("""" + Me.grdData.Rows(intRowIndex).Cells(intColumnIndex).Value.ToString.Replace("""", """""") + """" + ",")
                    End If
                Next intColumnIndex
                otext.Append(vbNewLine)
            Next intRowIndex

            'save the file as an excel file...and load it again
            If strFileName.EndsWith("xlsx", StringComparison.OrdinalIgnoreCase) Then
                ' The same case-insensitive "xlsx" test as in the loop decides the format. Any
                ' other extension, including an empty one, gets plain text.
                Dim oFile As New FileInfo(strFileName)
                If oFile.Exists Then
                    oFile.Delete()
                End If
                ' The Using block disposes the package after Save, which releases the file handle.
                Using oExcel As New ExcelPackage(oFile)

                ' The worksheet name and, below, the Company property both come from the
                ' registered-user setting.
                Dim oExcelWorksheet As ExcelWorksheet = oExcel.Workbook.Worksheets.Add(gobjSettings.RegisteredUserFilename)
                Dim oParseFormat As New ExcelTextFormat
                ' These parse settings must match how the text was built: comma between fields,
                ' double quote around each value, vbNewLine at each row end.
                oParseFormat.Delimiter = ","c
                oParseFormat.TextQualifier = """"c
                oParseFormat.EOL = vbNewLine

                ' Loading at A1 puts the header text in row 1 and grid row 0 in row 2.
                oExcelWorksheet.Cells("A1").LoadFromText(otext.ToString, oParseFormat)
                ' Every used column is sized to its content, with a minimum width of zero.
                oExcelWorksheet.Cells.AutoFitColumns(0)
                oExcel.Workbook.Properties.Title = "Plant Summary"
                oExcel.Workbook.Properties.Author = "ArboretumDB"
                oExcel.Workbook.Properties.Comments = ""
                oExcel.Workbook.Properties.Company = gobjSettings.RegisteredUserFilename
                oExcel.Save()
                End Using

            Else

                Dim oFileStream As New FileStream(strFileName, FileMode.Create, FileAccess.Write)
                ' Encoding.GetEncoding(0) gives the system's default code page, so the CSV is
                ' written in that encoding.
                Dim oStreamWriter As New StreamWriter(oFileStream, Encoding.GetEncoding(0))
                oStreamWriter.Write(otext.ToString)
                oStreamWriter.Close()

            End If

            MessageBox.Show("Export Complete", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        Catch excError As Exception

            ' The Finally block below resets the cursor whether the export finished, failed or was
            ' cancelled at the save dialog.
            ProcessError(excError, Me.Name, "cmdExport_Click")

        Finally

            Me.UseWaitCursor = False
            My.Application.DoEvents()

        End Try

    End Sub

    ''' <summary>
    ''' Builds an HTML page of the grid's first two columns, writes it to a fixed file in My
    ''' Documents and opens it with the default program for .html files.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click

        Try

            Dim intRowIndex As Integer = 0
            Dim strTitle As String = ""
            If Me.optFamily.Checked = True Then
                strTitle = "Family Summary"
            ElseIf Me.optGenus.Checked = True Then
                strTitle = "Genus Summary"
            ElseIf Me.optSpecies.Checked = True Then
                strTitle = "Species Summary"
            ElseIf Me.optBotanicalName.Checked = True Then
                strTitle = "Botanical Name Summary"
            End If
            Dim oText As New StringBuilder
            With oText

                ' The page's opening markup comes from html_top with the chosen title. This method
                ' adds only the table, the date line and the closing body and html tags.
                .Append(gobjSettings.html_top(strTitle))

                .AppendLine("       <table>")
                For intRowIndex = 0 To Me.grdData.Rows.Count - 1
                    .AppendLine("           <tr>")
                    ' Cell text is HTML-encoded, so names containing characters such as < or &
                    ' show as text instead of markup. The trailing &nbsp; keeps an empty cell
                    ' visible.
                    .AppendLine("               <td>" & System.Net.WebUtility.HtmlEncode(Me.grdData.Rows(intRowIndex).Cells(0).Value.ToString) & "&nbsp;</td>")
                    ' The second column holds the count and is right-aligned.
                    .AppendLine("               <td align=""right"">" & System.Net.WebUtility.HtmlEncode(Me.grdData.Rows(intRowIndex).Cells(1).Value.ToString) & "&nbsp;</td>")
                    .AppendLine("           </tr>")
                Next intRowIndex
                .AppendLine("       </table>")
                .AppendLine("       <p>Printed: " & Now.ToShortDateString & "</p>")
                .AppendLine("   </body>")
                .AppendLine("</html>")
            End With

            Dim strFilename As String = ""
            With My.Computer.FileSystem
                strFilename = .SpecialDirectories.MyDocuments & "\ArboretumDB.html"
                ' Passing False overwrites the file, so each print replaces the previous
                ' ArboretumDB.html.
                Call .WriteAllText(strFilename, oText.ToString, False)
            End With

            ' Process.Start on the file path hands it to the shell, which opens the page in the
            ' default browser.
            Process.Start(strFilename)

        Catch excError As Exception

            ProcessError(excError, Me.Name, "cmdPrint_Click")

        End Try

    End Sub

    Private Sub optGenus_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optGenus.CheckedChanged

        ' CheckedChanged fires both on the button being cleared and on the one being set. Acting
        ' only when Checked is True runs this once per switch.
        If Me.optGenus.Checked = True Then

            Me.fraSummary.Text = "Genus Summary"
            ' Rebinding the grid changes what export, print and the row count below all see.
            Me.grdData.DataSource = Me.VSummaryGenusBindingSource
            ' RowCount is read right after rebinding, so it counts the newly bound genus rows.
            Me.lblTotal.Text = "Total number of distinct Genera is " & Me.grdData.RowCount.ToString

        End If

    End Sub

    Private Sub optSpecies_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSpecies.CheckedChanged

        If Me.optSpecies.Checked = True Then

            Me.fraSummary.Text = "Species Summary"
            Me.grdData.DataSource = Me.VSummarySpeciesBindingSource
            ' As with genus, the count reflects the species source just bound.
            Me.lblTotal.Text = "Total number of distinct Species is " & Me.grdData.RowCount.ToString

        End If

    End Sub

    Private Sub optFamily_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFamily.CheckedChanged

        If Me.optFamily.Checked = True Then

            Me.fraSummary.Text = "Family Summary"
            Me.grdData.DataSource = Me.VSummaryFamilyBindingSource
            Me.lblTotal.Text = "Total number of distinct Families is " & Me.grdData.RowCount.ToString

        End If

    End Sub

    Private Sub optBotanicalName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBotanicalName.CheckedChanged

        If Me.optBotanicalName.Checked = True Then

            Me.fraSummary.Text = "Botanical Name Summary"
            Me.grdData.DataSource = Me.VSummaryBotanicalNameBindingSource
            ' Each option's label text names its own level, while the count is the grid's row
            ' count after rebinding.
            Me.lblTotal.Text = "Total number of distinct Botanical Names is " & Me.grdData.RowCount.ToString

        End If

    End Sub

End Class
