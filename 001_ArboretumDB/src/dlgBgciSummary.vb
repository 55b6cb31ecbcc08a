' Loads every row of a BGCI summary database view into a grid, splitting each plant name into
' hybrid marker, genus, species, infraspecific rank, infraspecific name and cultivar columns, and
' exports the grid as CSV on request. The load handler passes the plant-number digit setting to
' the view as its one parameter, then parses and adds rows in the grid's column order. The export
' handler reads straight back from the grid cells, so the file matches what is displayed. The save
' dialog it uses belongs to the main form.
Imports System.Data.OleDb
Imports System.IO
Imports System.Text

Public Class dlgBgciSummary

    'Printing Properties
    '-------------------
    Private repTitle As String  'The report title (printed at the very top of the report)
    Private repHeadings As StringBuilder 'The heading to print at the top of every page
    Private repHeadingLines As Integer   'Used for tracking progress through heading
    Private repBody As StringBuilder    'The text to print in the body of the report
    Private SkipPrintDialog As Boolean
    Private _Folder As String = ""

    Private Sub dlgBgciSummary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Purpose: Load the form
        '
        'Incoming: N/A
        'Outgoing: N/A
        'Return: N/A
        'Assumptions: N/A

        Dim sConnect As OleDbConnection = New OleDbConnection(gstrConnectionString)

        Try
            Me.Icon = My.Resources.arboicon

            '1. Open the Database
            sConnect.Open()

            Dim strSQL As String
            Dim dr As OleDbDataReader

            strSQL = "SELECT * FROM v_Summary_BGCI"

            Dim selectCommand As OleDbCommand = New OleDbCommand(strSQL, sConnect)

            'Load variables.
            Dim varZeroes As OleDbParameter = New OleDbParameter("VARZEROES", OleDbType.Integer, 4)
            varZeroes.Value = gobjSettings.PlantNumberDigits

            selectCommand.Parameters.Add(varZeroes)

            dr = selectCommand.ExecuteReader()

            Dim genusHybrid As String, genus As String, speciesHybrid As String
            Dim species As String, infraSpRank As String, infraSp As String
            Dim cul As String

            With dr
                Do While .Read()
                    'Genus Fields:
                    genus = dr.Item("ge_GenusName").ToString().Trim()
                    ' The marker counts only when followed by a space, so "X Fatshedera" yields
                    ' hybrid "X" and genus "Fatshedera", while a genus merely starting with X is
                    ' left whole.
                    If genus.StartsWith("+ ") Or _
                       genus.StartsWith("X ") Or _
                       genus.StartsWith("x ") Then

                        genusHybrid = genus.Substring(0, 2).Trim()
                        genus = genus.Substring(2, genus.Length - 2)

                    Else
                        genusHybrid = ""
                    End If

                    'Species Fields:
                    species = dr.Item("pl_Species").ToString().Trim()
                    ' Species use the same rule as genus: "x dawsoniana" gives hybrid "x" and
                    ' species "dawsoniana".
                    If species.StartsWith("+ ") Or _
                       species.StartsWith("X ") Or _
                       species.StartsWith("x ") Then

                        speciesHybrid = species.Substring(0, 2).Trim()
                        species = species.Substring(2, species.Length - 2)

                    Else
                        speciesHybrid = ""
                    End If

                    'Infraspecies Fields:
                    infraSp = dr.Item("pl_SubSpecies").ToString().Trim()
                    ' Rank prefixes are matched as literal text, and "subvar." and "subf." cannot
                    ' match the shorter "var." or "f." tests, so the branch order is safe. The
                    ' remainder is not trimmed again: "var. alba" gives rank "var." and name "
                    ' alba".
                    If infraSp.StartsWith("subsp.") Then
                        infraSpRank = infraSp.Substring(0, 6).Trim()
                        infraSp = infraSp.Substring(6, infraSp.Length - 6)

                    ElseIf infraSp.StartsWith("var.") Then
                        infraSpRank = infraSp.Substring(0, 4).Trim()
                        infraSp = infraSp.Substring(4, infraSp.Length - 4)

                    ElseIf infraSp.StartsWith("subvar.") Then
                        infraSpRank = infraSp.Substring(0, 7).Trim()
                        infraSp = infraSp.Substring(7, infraSp.Length - 7)

                    ElseIf infraSp.StartsWith("f.") Then
                        infraSpRank = infraSp.Substring(0, 2).Trim()
                        infraSp = infraSp.Substring(2, infraSp.Length - 2)

                    ElseIf infraSp.StartsWith("subf.") Then
                        infraSpRank = infraSp.Substring(0, 5).Trim()
                        infraSp = infraSp.Substring(5, infraSp.Length - 5)

                    Else
                        ' With no recognised rank, the whole trimmed text stays in infraSp, so
                        ' "alba" keeps name "alba" with an empty rank.
                        infraSpRank = ""
                    End If

                    cul = dr.Item("pl_Cultivar").ToString().Trim()

                    ' Values must follow the grid's column order, because the export writes cells
                    ' by column index.
                    grdData.Rows.Add(genusHybrid, genus, speciesHybrid, species, infraSpRank, infraSp, cul)

                Loop

            End With

            dr.Close()


        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")
        Finally
            ' Runs on success and failure alike, so the connection is released even if the read
            ' throws.
            If Not sConnect.State = ConnectionState.Closed Then Call sConnect.Close()
        End Try

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        'Purpose: Closes dialog
        '
        'Incoming: N/A
        'Outgoing: N/A
        'Return: N/A
        'Assumptions: N/A

        Try

            ' Setting DialogResult reports OK to a caller using ShowDialog, and Close also ends
            ' the form when shown modelessly.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdOK_Click")
        End Try

    End Sub

    Private Sub cmdExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        'Purpose: Exports the data listing as displayed in the grid to a CSV fie
        '
        'Incoming: N/A
        'Outgoing: N/A
        'Return: N/A
        'Assumptions: N/A

        Try

            Application.DoEvents()

            Dim i As Integer
            Dim j As Integer
            Dim strPath As String = ""

            'Open the SaveFileDialog
            mdiMain.SaveFileDialog.Filter = "CSV (Comma delimited) (*.csv)|*.csv"
            mdiMain.SaveFileDialog.Title = "Export File to"
            mdiMain.SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            mdiMain.SaveFileDialog.FileName = "BGCI Plant Data"

            'If the user hits Cancel, do not proceed
            If mdiMain.SaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub

            Application.DoEvents()
            Me.UseWaitCursor = True

            strPath = mdiMain.SaveFileDialog.FileName

            'If the file exists, delete it.
            If My.Computer.FileSystem.FileExists(strPath) Then
                My.Computer.FileSystem.DeleteFile(strPath)
            End If

            Dim strData As New StringBuilder
            Dim strLine As New StringBuilder
            Dim strText As String

            'Cycle through the array.
            For i = 0 To grdData.Rows.Count - 1

                strLine = New StringBuilder

                For j = 0 To grdData.ColumnCount - 1
                    Dim strCell As String = grdData.Rows(i).Cells(j).Value.ToString
                    ' Cells containing a comma, quote or line break are quoted with inner quotes
                    ' doubled, so Rosa "Peace" is written as "Rosa ""Peace""".
                    If strCell.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then
                        strCell = """" & strCell.Replace("""", """""") & """"
                    End If
                    strLine.Append(strCell & ",")
                Next j

                strText = strLine.ToString()

                ' Removes the comma appended after the last cell, turning "X,Rosa," into "X,Rosa".
                ' Every row, including the last, ends with CRLF.
                strText = strText.Substring(0, strText.Length - 1)
                strData.Append(strText & vbCrLf)

            Next i

            Dim fsOut As New IO.FileStream(strPath, IO.FileMode.Create, IO.FileAccess.Write)
            ' Code page 0 selects the system's default ANSI encoding, so characters outside that
            ' code page do not survive the export.
            Dim wData As New IO.StreamWriter(fsOut, System.Text.Encoding.GetEncoding(0))

            wData.Write(strData.ToString())
            ' Closing the writer flushes the buffered text and closes the underlying file stream.
            wData.Close()

            MessageBox.Show("Export Complete", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdExport_Click")
        Finally
            Me.UseWaitCursor = False
            ' Lets the cursor change repaint before control returns, including after a cancelled
            ' save.
            Application.DoEvents()
        End Try

    End Sub


End Class
