Imports System.Reflection
Imports OfficeOpenXml

''' <summary>
''' View menu summaries, Observations, GPS Check, the registered-only maintenance jobs (behind the
''' check), the Windows menu and Help, on databases the program made.
''' </summary>
Public Class SummaryTests

    ''' <summary>Runs a statement on a database file through the Jet stand-in (to set up data).</summary>
    Friend Shared Sub Execute(ByVal path As String, ByVal sql As String)
        Using cn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & path)
            cn.Open()
            Using cmd As New OleDb.OleDbCommand(sql, cn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>The first column of each row of a grid, paired with the second.</summary>
    Private Shared Function Rows(ByVal grid As DataGridView) As Dictionary(Of String, Integer)
        Return grid.Rows.Cast(Of DataGridViewRow).ToDictionary(Function(r) r.Cells(0).Value.ToString, Function(r) CInt(r.Cells(1).Value))
    End Function

    Private Shared Function Sheet(ByVal path As String) As ExcelWorksheet
        Return New ExcelPackage(New IO.FileInfo(path)).Workbook.Worksheets(1)
    End Function

    ''' <summary>
    ''' Puts an xdg-open on the PATH that notes the files it is asked to open (there is no desktop
    ''' viewer here), and returns the file holding those notes.
    ''' </summary>
    Friend Shared Function Viewer() As String
        Static folder As String
        If folder Is Nothing Then
            folder = IO.Path.GetDirectoryName(Program.NewPath("xdg-open"))
            IO.File.WriteAllText(IO.Path.Combine(folder, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> """ & folder & "/opened.txt""" & vbLf)
            Process.Start("chmod", "+x """ & IO.Path.Combine(folder, "xdg-open") & """").WaitForExit()
            Environment.SetEnvironmentVariable("PATH", folder & ":" & Environment.GetEnvironmentVariable("PATH"))
        End If
        IO.File.Delete(IO.Path.Combine(folder, "opened.txt"))
        Return IO.Path.Combine(folder, "opened.txt")
    End Function

    <Fact>
    Public Sub ArboretumSummary_ListsPlantsPerStatusAndPerCollection_AndTheTotal()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Program.Start()
                   Dim path As String = Program.NewDatabase(main, sample:=True)
                   Ui.Messages.Clear()
                   Execute(path, "INSERT INTO tblCollections (cl_Name, cl_Description) VALUES ('Empty Collection', '')")
                   Dim statuses As Dictionary(Of String, Integer) = Nothing
                   Dim collections As Dictionary(Of String, Integer) = Nothing
                   Dim total As String = ""
                   Ui.OnShown(Of ArboretumDB.dlgSummary)(Sub(dlg)
                                                            statuses = Rows(dlg.grdStatus)
                                                            collections = Rows(dlg.grdCollection)
                                                            total = dlg.lblTotal.Text
                                                            dlg.cmdOK.PerformClick()
                                                        End Sub)
                   main.mnuView_ArboretumSummary.PerformClick()

                   Dim plants As Integer = CInt(Program.Scalar(path, "SELECT Count(*) FROM tblPlants"))
                   Assert.Equal("Total number of plants is " & plants, total)
                   Assert.Equal(CInt(Program.Scalar(path, "SELECT Count(*) FROM tblPlantStatus")), statuses.Count)
                   Assert.Equal(CInt(Program.Scalar(path, "SELECT Count(*) FROM tblPlants INNER JOIN tblPlantStatus ON pl_PlantStatusID = ps_ID WHERE ps_Description = 'Dead'")), statuses("Dead"))
                   Assert.Equal(plants, statuses.Values.Sum)
                   Assert.Equal(CInt(Program.Scalar(path, "SELECT Count(*) FROM tblPlantCollections INNER JOIN tblCollections ON pc_CollectionID = cl_ID WHERE cl_Name = 'Conifers'")), collections("Conifers"))
                   Assert.Equal(0, collections("Empty Collection"))
                   Assert.Empty(Ui.Messages)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub PlantSummary_SwitchesBetweenSummaries_ExportsXlsxAndCsv_AndPrints()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Program.Start()
                   Program.NewDatabase(main, sample:=True)
                   Ui.Messages.Clear()
                   Dim xlsx As String = Program.NewPath("Genus Summary.xlsx")
                   Dim csv As String = Program.NewPath("Botanical Name Summary.csv")
                   Dim html As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "ArboretumDB.html")
                   If IO.File.Exists(html) Then IO.File.Delete(html)
                   Dim opened As String = Viewer()
                   Dim families As String = "", genera As Integer = 0
                   Ui.OnShown(Of ArboretumDB.dlgPlantSummary)(Sub(dlg)
                                                                  families = dlg.lblTotal.Text
                                                                  dlg.optGenus.Checked = True
                                                                  Assert.Equal("Genus Summary", dlg.fraSummary.Text)
                                                                  genera = dlg.grdData.Rows.Count
                                                                  Ui.FileAnswers.Enqueue(xlsx)
                                                                  dlg.cmdExport.PerformClick()
                                                                  dlg.optBotanicalName.Checked = True
                                                                  Ui.FileAnswers.Enqueue(csv)
                                                                  dlg.cmdExport.PerformClick()
                                                                  dlg.cmdPrint.PerformClick()
                                                                  dlg.cmdOK.PerformClick()
                                                              End Sub)
                   main.mnuView_PlantSummary.PerformClick()

                   Assert.Equal("Total number of distinct Families is 11", families)
                   Dim ws As ExcelWorksheet = Sheet(xlsx)
                   Assert.Equal("Genus", ws.Cells(1, 1).Text)
                   Assert.Equal("Abies", ws.Cells(2, 1).Text)
                   Assert.Equal(genera + 1, ws.Dimension.End.Row)
                   Dim lines As String() = IO.File.ReadAllLines(csv)
                   Assert.Equal("""Botanical Name"",""Count""", lines(0))
                   Assert.StartsWith("""Abies ", lines(1))
                   Assert.Contains("<h2>Botanical Name Summary</h2>", IO.File.ReadAllText(html))
                   Ui.Pump(300)
                   Assert.Equal(html, IO.File.ReadAllText(opened).Trim)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub BgciPlantData_ExportsTheSplitNamesAsCsv()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Program.Start()
                   Program.NewDatabase(main, sample:=True)
                   Ui.Messages.Clear()
                   Dim csv As String = Program.NewPath("BGCI Plant Data.csv")
                   Dim count As Integer = 0
                   Ui.OnShown(Of ArboretumDB.dlgBgciSummary)(Sub(dlg)
                                                                 count = dlg.grdData.Rows.Count
                                                                 Ui.FileAnswers.Enqueue(csv)
                                                                 dlg.cmdExport.PerformClick()
                                                                 dlg.cmdOK.PerformClick()
                                                             End Sub)
                   main.mnuView_BGCIPlantData.PerformClick()

                   Assert.Contains("Export Complete", Ui.Messages)
                   Dim lines As String() = IO.File.ReadAllLines(csv)
                   Assert.True(count > 0)
                   Assert.Equal(count, lines.Length)
                   Assert.All(lines, Sub(l) Assert.Equal(6, l.Count(Function(c) c = ","c)))
                   Assert.Contains(lines, Function(l) l.StartsWith(",Acer,,"))
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub TimeframeSummary_ShowPlantsAndShowInspections_OpenTheWindowsWithRequiredWork()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Program.Start()
                   Dim path As String = Program.NewDatabase(main, sample:=True)
                   Ui.Messages.Clear()
                   Dim timeframes As Dictionary(Of String, Integer) = Nothing
                   Ui.OnShown(Of ArboretumDB.dlgTimeframeSummary)(Sub(dlg)
                                                                      timeframes = Rows(dlg.grdData)
                                                                      dlg.cmdPlants.PerformClick()
                                                                  End Sub)
                   main.mnuView_TimeframeSummary.PerformClick()
                   Ui.Pump(300)
                   Assert.True(timeframes.Values.Sum > 0)
                   Dim plants As ArboretumDB.frmPlants = Program.Child(Of ArboretumDB.frmPlants)(main)
                   Assert.Equal("With Required Work", plants.cboWork.Text)
                   Assert.InRange(plants.grdData.Rows.Count, 1, CInt(Program.Scalar(path, "SELECT Count(*) FROM tblPlants")) - 1)

                   Ui.OnShown(Of ArboretumDB.dlgTimeframeSummary)(Sub(dlg) dlg.cmdInspections.PerformClick())
                   main.mnuView_TimeframeSummary.PerformClick()
                   Ui.Pump(300)
                   Dim inspections As ArboretumDB.frmInspections = Program.Child(Of ArboretumDB.frmInspections)(main)
                   Assert.NotNull(inspections)
                   Assert.Equal("With Required Work", inspections.cboWork.Text)
                   Assert.True(inspections.grdData.Rows.Count > 0)
                   Assert.Empty(Ui.Messages)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub Observations_FindTickContinueAndSave_WritesTheListedPlants()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Program.Start()
                   Program.NewDatabase(main, sample:=True)
                   Ui.Messages.Clear()
                   main.mnuViewObservations.PerformClick()
                   Ui.Pump(300)
                   Dim obs As ArboretumDB.frmObservations = Program.Child(Of ArboretumDB.frmObservations)(main)
                   obs.cboBlock.SelectedIndex = obs.cboBlock.FindStringExact("A - Entrance Lawn")
                   obs.cmdFind.PerformClick()
                   Dim found As Integer = obs.grdData.Rows.Count
                   Assert.True(found > 2)
                   Assert.Equal(found & " Plants Found", obs.lblRecords.Text)
                   For Each row As Integer In {0, 2}
                       obs.grdData.CurrentCell = obs.grdData(0, row)
                       obs.grdData.Rows(row).Cells(0).Value = 1
                   Next
                   Dim firstRef As String = obs.grdData.Rows(0).Cells(2).Value.ToString
                   obs.dtpDate.Value = New Date(2024, 5, 6)
                   obs.txtObservation.Text = "Leaves ""scorched"""
                   obs.cmdContinue.PerformClick()
                   Assert.Contains("2 plants have been added to the list, when finished click the Save Button to generate a Spreadsheet", Ui.Messages)
                   Assert.Equal(0, CInt(obs.grdData.Rows(0).Cells(0).Value))

                   Dim csv As String = Program.NewPath("Observations.csv")
                   Ui.FileAnswers.Enqueue(csv)
                   obs.cmdSave.PerformClick()
                   Dim lines As String() = IO.File.ReadAllLines(csv)
                   Assert.Equal(3, lines.Length)
                   Assert.StartsWith("""" & firstRef & """,", lines(1))
                   Assert.EndsWith(",""06-May-2024"",""Leaves """"scorched""""""", lines(1))

                   Dim xlsx As String = Program.NewPath("Observations.xlsx")
                   Ui.FileAnswers.Enqueue(xlsx)
                   obs.cmdSave.PerformClick()
                   Dim ws As ExcelWorksheet = Sheet(xlsx)
                   Assert.Equal("Observation", ws.Cells(1, 7).Text)
                   Assert.Equal("Leaves ""scorched""", ws.Cells(3, 7).Text)

                   obs.cmdReset.PerformClick()
                   Assert.Equal(0, obs.grdData.Rows.Count)
                   Assert.Equal(-1, obs.cboBlock.SelectedIndex)
                   Assert.Equal(2, Ui.Messages.Where(Function(m) m = "Export of Observations Complete").Count)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub GpsCheck_ListsThePlantsOutsideTheCorners_AndExports()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Program.Start()
                   Dim path As String = Program.NewDatabase(main, sample:=True)
                   Ui.Messages.Clear()
                   main.mnuViewGPSCheck.PerformClick()
                   Assert.Contains(Ui.Messages, Function(m) m.StartsWith("This option is only available when"))

                   ' SU 20000 40000 .. SU 21000 41000 is the box; the corners themselves are inside
                   Ui.OnShown(Of ArboretumDB.dlgSettings)(Sub(dlg)
                                                             dlg.txtPGISCoordinates.Text = "420000,140000,421000,141000"
                                                             dlg.OK_Button.PerformClick()
                                                         End Sub)
                   main.mnuSettingsDatabase.PerformClick()
                   Execute(path, "UPDATE tblPlants SET pl_GPS = 'SU 20500 40500' WHERE pl_ID <= 10")
                   Execute(path, "UPDATE tblPlants SET pl_GPS = 'SU 20000 40000' WHERE pl_ID = 11")
                   Execute(path, "UPDATE tblPlants SET pl_GPS = 'SU 21000 41000' WHERE pl_ID = 12")
                   Execute(path, "UPDATE tblPlants SET pl_GPS = 'SU 21001 40500' WHERE pl_ID = 13")
                   Execute(path, "UPDATE tblPlants SET pl_GPS = 'SU 20500 39999' WHERE pl_ID = 14")
                   Execute(path, "UPDATE tblPlants SET pl_GPS = 'SU 23500 40500' WHERE pl_ID = 15")

                   Dim rows As List(Of String()) = Nothing
                   Dim xlsx As String = Program.NewPath("GPS Check.xlsx")
                   Ui.OnShown(Of ArboretumDB.dlgGPSCheck)(Sub(dlg)
                                                             rows = dlg.grdData.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value.ToString).ToArray).ToList
                                                             Ui.FileAnswers.Enqueue(xlsx)
                                                             dlg.cmdExport.PerformClick()
                                                             dlg.cmdOK.PerformClick()
                                                         End Sub)
                   main.mnuViewGPSCheck.PerformClick()

                   Assert.Equal({"SU 20500 39999", "SU 21001 40500", "SU 23500 40500"}, rows.Select(Function(r) r(1)).OrderBy(Function(g) g).ToArray)
                   Assert.Equal("3.00", rows.Single(Function(r) r(1) = "SU 23500 40500")(2))
                   Dim ws As ExcelWorksheet = Sheet(xlsx)
                   Assert.Equal(4, ws.Dimension.End.Row)
                   Assert.Equal("SU 23500 40500", Enumerable.Range(2, 3).Select(Function(r) ws.Cells(r, 2).Text).Single(Function(g) g.StartsWith("SU 235")))
                   main.Close()
               End Sub)
    End Sub

End Class
