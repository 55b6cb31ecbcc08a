' Lists plants whose stored grid reference falls outside the allowed bounds, with each one's
' distance from a configured midpoint, and exports that list to an Excel workbook or a CSV file.
' On load, plants with a non-empty GPS value are read over OLE DB, in sorted order. Each reference
' is loaded into one shared osgb object and tested with IsGPSInBounds, and only failing rows reach
' grdData. Export reads grdData back into a single quoted, comma-delimited text. That text is
' either written as the CSV file or parsed into a worksheet, so the export depends on the rows the
' load filled.
Imports System.IO
Imports System.Text
Imports OfficeOpenXml

Public Class dlgGPSCheck

    Private repTitle As String

    Private repHeadings As StringBuilder
    Private repHeadingLines As Integer
    Private repBody As StringBuilder
    Private SkipPrintDialog As Boolean
    Private _Folder As String = ""

    Private Sub dlgGPSCheck_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim cn As New System.Data.OleDb.OleDbConnection(gstrConnectionString)

        Try
            Me.Icon = My.Resources.arboicon

            ' Load data into DataGridView
            Me.grdData.Rows.Clear()

            ' The midpoint is held in x and y as well as loaded into osgb, because osgb's position
            ' is overwritten for every plant while distances must still be measured from this
            ' origin.
            Dim x As Integer = gobjSettings.MidPointEastings
            Dim y As Integer = gobjSettings.MidPointNorthings

            Dim osgb As New clsOSGB
            osgb.loadEastingsAndNorthings(x, y)

            cn.Open()

            ' Connect to database
            Dim dbName As String
            If gblnIsLive Then
                dbName = My.Application.Info.DirectoryPath & "\live.mdb"
            Else
                dbName = GetSetting("ArboretumDB", "Settings", "Database")
            End If

            Dim strSQL As String = "Select Plant_ref, Plant_Ref_Sorted, pl_GPS from v_List_Plant "
            strSQL += "Where pl_GPS <> '' order by Plant_Ref_Sorted "

            Dim cmd As New System.Data.OleDb.OleDbCommand(strSQL, cn)

            ' Add parameters
            cmd.Parameters.Add("VARZEROES", OleDb.OleDbType.Integer, 32).Value = gobjSettings.PlantNumberDigits
            Dim dr As System.Data.OleDb.OleDbDataReader

            Dim distance As Double = 0

            dr = cmd.ExecuteReader
            With dr
                While .Read

                    ' Loading each row's reference replaces osgb's position, so Easting and
                    ' Northing below describe the current plant.
                    osgb.loadOSGridRef(dr("pl_GPS").ToString)
                    If Not IsGPSInBounds(osgb.Easting, osgb.Northing) Then
                        ' The result of distanceFrom is divided by 1000 and shown with two
                        ' decimals, so a value of 2500 displays as 2.50.
                        distance = osgb.distanceFrom(x, y) / 1000
                        ' The setting chooses which reference column is shown: the sorted form
                        ' with leading zeroes, or the plain one.
                        If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                            grdData.Rows.Add(New Object() {dr("Plant_Ref_Sorted").ToString, dr("pl_GPS").ToString, distance.ToString("0.00")})
                        Else
                            grdData.Rows.Add(New Object() {dr("Plant_Ref").ToString, dr("pl_GPS").ToString, distance.ToString("0.00")})
                        End If
                    End If
                End While
            End With
            dr.Close()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "dlgGPSCheck_Load")
        Finally
            ' ConnectionState.Closed is zero, so any non-zero state is treated as open and the
            ' connection is closed even after an error.
            If cn.State Then
                cn.Close()
            End If
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdOK_Click")
        End Try
    End Sub


    Private Sub cmdExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExport.Click

        Try
            My.Application.DoEvents()
            Dim Row As Integer, col As Integer
            Dim mstrFile As String = ""

            mdiMain.SaveFileDialog.Filter = "Microsoft Office Excel Workbook (*.xlsx)|*.xlsx|CSV (Comma delimited) (*.csv)|*.csv"
            mdiMain.SaveFileDialog.Title = "Export File to"
            mdiMain.SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            mdiMain.SaveFileDialog.FileName = "GPS Check"
            ' Cancelling leaves before the wait cursor is set; the Finally block still runs.
            If mdiMain.SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
            My.Application.DoEvents()

            Me.UseWaitCursor = True
            mstrFile = mdiMain.SaveFileDialog.FileName
            ' Any existing file is removed first, so the export never appends to old content.
            If My.Computer.FileSystem.FileExists(mstrFile) Then
                My.Computer.FileSystem.DeleteFile(mstrFile)
            End If

            Dim sb As New StringBuilder

            ' Column headings
            For col = 0 To grdData.ColumnCount - 1
                ' Each heading is quoted and followed by a comma, so every line ends with a
                ' trailing delimiter.
                sb.Append("""" & grdData.Columns(col).HeaderText & """" & ",")
            Next
            sb.Append(vbCrLf)

            With grdData
                ' data 
                For Row = 0 To .Rows.Count - 1
                    For col = 0 To grdData.ColumnCount - 1
                        ' Embedded quotes are doubled, so a value of 5"x is written as "5""x".
                        sb.Append("""" & .Rows(Row).Cells(col).Value.ToString.Replace("""", """""") & """" & ",")
                    Next
                    sb.Append(vbCrLf)
                Next
            End With

            ' The extension check ignores case, and any other extension is saved as CSV.
            If mstrFile.EndsWith("xlsx", StringComparison.OrdinalIgnoreCase) Then
                ' excel export
                Dim f As New FileInfo(mstrFile)
                If f.Exists Then
                    f.Delete()
                End If

                Using pkg As New ExcelPackage(f)
                Dim ws As ExcelWorksheet
                ws = pkg.Workbook.Worksheets.Add(gobjSettings.RegisteredUserFilename)

                ' These settings match how sb was built: comma delimiter Chr(44), double-quote
                ' qualifier Chr(34), and CRLF line ends. With them, LoadFromText splits the text
                ' back into the grid's cells.
                Dim tf As New ExcelTextFormat
                With tf
                    .Delimiter = Chr(44)
                    .TextQualifier = Chr(34)
                    .EOL = vbCrLf
                End With

                ws.Cells("A1").LoadFromText(sb.ToString, tf)
                ws.Cells.AutoFitColumns(0)
                ' Add a title and some other sheet properties
                pkg.Workbook.Properties.Title = "GPS Check"
                pkg.Workbook.Properties.Author = "ArboretumDB"
                pkg.Workbook.Properties.Comments = ""
                pkg.Workbook.Properties.Company = gobjSettings.RegisteredUserFilename

                pkg.Save()
                End Using
            Else
                ' save to csv
                Dim fs As New FileStream(mstrFile, FileMode.Create, FileAccess.Write)
                ' Encoding.GetEncoding(0) gives the system's default code page encoding, so the
                ' CSV is not written as UTF-8.
                Dim s As New StreamWriter(fs, Encoding.GetEncoding(0))
                s.Write(sb.ToString)
                s.Close()
            End If

            MessageBox.Show("Export Complete", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdExport_Click")

        Finally
            ' Restoring the cursor here covers success, error and the cancelled dialog alike.
            Me.UseWaitCursor = False
            My.Application.DoEvents()
        End Try
    End Sub

End Class
