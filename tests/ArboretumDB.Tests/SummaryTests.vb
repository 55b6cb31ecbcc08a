Imports System.Reflection
Imports OfficeOpenXml

''' <summary>
''' View menu summaries, Observations, GPS Check, the registered-only maintenance jobs (behind the
''' check), the Windows menu and Help, on databases the program made.
''' </summary>
Public Class SummaryTests

    ''' <summary>The first column of each row of a grid, paired with the second.</summary>
    Private Shared Function Rows(ByVal grid As DataGridView) As Dictionary(Of String, Integer)
        ' Builds a lookup from the first cell's text to the second cell's value converted with
        ' CInt. An empty grid gives an empty dictionary. Two rows with the same first-column text
        ' make ToDictionary throw. A row whose first cell is Nothing fails at ToString. The
        ' callers later index the result by name, so a missing row shows up as a
        ' KeyNotFoundException.
        Return grid.Rows.Cast(Of DataGridViewRow).ToDictionary(Function(r) r.Cells(0).Value.ToString, Function(r) CInt(r.Cells(1).Value))
    End Function

    ''' <summary>
    ''' Checks both grids and the total label of the arboretum summary. An extra collection with no
    ''' plants is added, so the collection grid must also list collections that have a count of
    ''' zero.
    ''' </summary>
    <Fact>
    Public Sub ArboretumSummary_ListsPlantsPerStatusAndPerCollection_AndTheTotal()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Program.Start()
                   Dim path As String = Program.NewDatabase(main, sample:=True)
                   ' The messages raised while the database was made are dropped here, so the
                   ' closing Assert.Empty only sees messages that come from opening the summary.
                   Ui.Messages.Clear()
                   ' The row is written after the database exists but before the menu click, so
                   ' the dialog's query must pick it up when it opens.
                   Program.Exec(path, "INSERT INTO tblCollections (cl_Name, cl_Description) VALUES ('Empty Collection', '')")
                   Dim statuses As Dictionary(Of String, Integer) = Nothing
                   Dim collections As Dictionary(Of String, Integer) = Nothing
                   Dim total As String = ""
                   ' The handler is registered before the menu click that shows the dialog. It
                   ' copies the grids and the label into the locals, then presses OK to close the
                   ' dialog. The asserts after the click then read the copies, not the dialog.
                   Ui.OnShown(Of ArboretumDB.dlgSummary)(Sub(dlg)
                                                            statuses = Rows(dlg.grdStatus)
                                                            collections = Rows(dlg.grdCollection)
                                                            total = dlg.lblTotal.Text
                                                            dlg.cmdOK.PerformClick()
                                                        End Sub)
                   main.mnuView_ArboretumSummary.PerformClick()

                   ' The plant count is read straight from the table and used in several places:
                   ' for the label (with 5 plants it must read "Total number of plants is 5") and
                   ' as the sum that the status rows must reach.
                   Dim plants As Integer = CInt(Program.Scalar(path, "SELECT Count(*) FROM tblPlants"))
                   Assert.Equal("Total number of plants is " & plants, total)
                   ' There is one status row for each row of tblPlantStatus, so statuses that no
                   ' plant has must still appear.
                   Assert.Equal(CInt(Program.Scalar(path, "SELECT Count(*) FROM tblPlantStatus")), statuses.Count)
                   ' Indexing by "Dead" also checks that the status is listed at all, since a
                   ' missing key throws instead of comparing.
                   Assert.Equal(CInt(Program.Scalar(path, "SELECT Count(*) FROM tblPlants INNER JOIN tblPlantStatus ON pl_PlantStatusID = ps_ID WHERE ps_Description = 'Dead'")), statuses("Dead"))
                   ' The per-status counts must add up to the plant total, so each plant is
                   ' counted under exactly one status.
                   Assert.Equal(plants, statuses.Values.Sum)
                   ' The expected value is counted from the link table, so a plant that belongs to
                   ' two collections adds one to each of them.
                   Assert.Equal(CInt(Program.Scalar(path, "SELECT Count(*) FROM tblPlantCollections INNER JOIN tblCollections ON pc_CollectionID = cl_ID WHERE cl_Name = 'Conifers'")), collections("Conifers"))
                   Assert.Equal(0, collections("Empty Collection"))
                   Assert.Empty(Ui.Messages)
                   main.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' Covers the plant summary: switching between its summaries, an xlsx export, a csv export and
    ''' printing, all within one showing of the dialog.
    ''' </summary>
    <Fact>
    Public Sub PlantSummary_SwitchesBetweenSummaries_ExportsXlsxAndCsv_AndPrints()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Program.Start()
                   Program.NewDatabase(main, sample:=True)
                   Ui.Messages.Clear()
                   ' Each Export click takes the next queued file answer in order. The first is
                   ' then read as a workbook and the second as text lines, so the two queued paths
                   ' differ only in their extension.
                   Dim xlsx As String = Program.NewPath("Genus Summary.xlsx")
                   Dim csv As String = Program.NewPath("Botanical Name Summary.csv")
                   ' Printing writes this page into My Documents. Any copy left from an earlier
                   ' run is deleted first, so the later ReadAllText can only find the page written
                   ' by this run.
                   Dim html As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "ArboretumDB.html")
                   If IO.File.Exists(html) Then IO.File.Delete(html)
                   Dim families As String = "", genera As Integer = 0
                   Ui.OnShown(Of ArboretumDB.dlgPlantSummary)(Sub(dlg)
                                                                  ' The label is read before any option changes, so it
                                                                  ' holds the total of the summary the dialog opens
                                                                  ' with.
                                                                  families = dlg.lblTotal.Text
                                                                  ' Ticking the option has to reload the grid and
                                                                  ' retitle the frame by itself; the title check and
                                                                  ' the genus row count depend on that happening at
                                                                  ' once.
                                                                  dlg.optGenus.Checked = True
                                                                  Assert.Equal("Genus Summary", dlg.fraSummary.Text)
                                                                  ' The genus row count is taken now, while the grid
                                                                  ' shows genera, because the workbook check further
                                                                  ' down needs it.
                                                                  genera = dlg.grdData.Rows.Count
                                                                  Ui.FileAnswers.Enqueue(xlsx)
                                                                  dlg.cmdExport.PerformClick()
                                                                  ' Botanical Name is selected before the second
                                                                  ' export and before Print, so both the csv and the
                                                                  ' printed page must show that summary.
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
                   ' The worksheet has one header row followed by one row per grid row. For
                   ' example, 30 genera in the grid mean the used range ends at row 31.
                   Assert.Equal(genera + 1, ws.Dimension.End.Row)
                   Dim lines As String() = IO.File.ReadAllLines(csv)
                   ' The csv quotes every field, the header line included.
                   Assert.Equal("""Botanical Name"",""Count""", lines(0))
                   ' A botanical name starts with its genus followed by a space, so the first data
                   ' line must open with a quote, Abies and a space.
                   Assert.StartsWith("""Abies ", lines(1))
                   Assert.Contains("<h2>Botanical Name Summary</h2>", IO.File.ReadAllText(html))
                   ' the page is written; Mono's shell execute then fails to open it (an error box)
                   Assert.Equal(2, Ui.Messages.Where(Function(m) m = "Export Complete").Count)
                   ' Assert.All over the remaining messages means the only other message allowed
                   ' is the shell-execute failure. If there are no other messages at all, the
                   ' check passes.
                   Assert.All(Ui.Messages.Where(Function(m) m <> "Export Complete"), Sub(m) Assert.Contains("StartWithShellExecuteEx", m))
                   main.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' Checks that the BGCI export writes one csv line per grid row, each line with the same number
    ''' of fields.
    ''' </summary>
    <Fact>
    Public Sub BgciPlantData_ExportsTheSplitNamesAsCsv()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Program.Start()
                   Program.NewDatabase(main, sample:=True)
                   Ui.Messages.Clear()
                   Dim csv As String = Program.NewPath("BGCI Plant Data.csv")
                   Dim count As Integer = 0
                   Ui.OnShown(Of ArboretumDB.dlgBgciSummary)(Sub(dlg)
                                                                 ' The row count is captured before the export, so it
                                                                 ' can be compared with the file's line count.
                                                                 count = dlg.grdData.Rows.Count
                                                                 Ui.FileAnswers.Enqueue(csv)
                                                                 dlg.cmdExport.PerformClick()
                                                                 dlg.cmdOK.PerformClick()
                                                             End Sub)
                   main.mnuView_BGCIPlantData.PerformClick()

                   Assert.Contains("Export Complete", Ui.Messages)
                   Dim lines As String() = IO.File.ReadAllLines(csv)
                   Assert.True(count > 0)
                   ' The line count must equal the grid rows exactly, so the file has no header
                   ' line.
                   Assert.Equal(count, lines.Length)
                   ' Exactly six commas on every line means seven fields, so no field may contain
                   ' an unquoted comma.
                   Assert.All(lines, Sub(l) Assert.Equal(6, l.Count(Function(c) c = ","c)))
                   ' At least one line must have an empty first field, Acer as its second field
                   ' and an empty third field.
                   Assert.Contains(lines, Function(l) l.StartsWith(",Acer,,"))
                   main.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' Checks that the two buttons of the timeframe summary each open a child window filtered to
    ''' "With Required Work".
    ''' </summary>
    <Fact>
    Public Sub TimeframeSummary_ShowPlantsAndShowInspections_OpenTheWindowsWithRequiredWork()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Program.Start()
                   Dim path As String = Program.NewDatabase(main, sample:=True)
                   Ui.Messages.Clear()
                   Dim timeframes As Dictionary(Of String, Integer) = Nothing
                   Ui.OnShown(Of ArboretumDB.dlgTimeframeSummary)(Sub(dlg)
                                                                      timeframes = Rows(dlg.grdData)
                                                                      ' This handler clicks no OK: the Plants button alone
                                                                      ' has to end the dialog and open the plants window.
                                                                      dlg.cmdPlants.PerformClick()
                                                                  End Sub)
                   main.mnuView_TimeframeSummary.PerformClick()
                   ' Pumping gives the window opened by the button time to appear and fill its
                   ' grid before Program.Child looks it up.
                   Ui.Pump(300)
                   Assert.True(timeframes.Values.Sum > 0)
                   Dim plants As ArboretumDB.frmPlants = Program.Child(Of ArboretumDB.frmPlants)(main)
                   Assert.Equal("With Required Work", plants.cboWork.Text)
                   ' The plants grid must hold at least one plant and fewer than all of them. This
                   ' shows the filter was really applied: with 100 plants, anything from 1 to 99
                   ' passes.
                   Assert.InRange(plants.grdData.Rows.Count, 1, CInt(Program.Scalar(path, "SELECT Count(*) FROM tblPlants")) - 1)

                   ' The dialog is opened a second time to try the Inspections button. A fresh
                   ' handler is registered because each showing needs its own.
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

    ''' <summary>
    ''' The timeframe summary can be shown when a database opens. This checks that the User Settings
    ''' option is saved, that it takes effect on the next start, and that unticking it stops it
    ''' again.
    ''' </summary>
    <Fact>
    Public Sub TimeframeSummaryOnStartup_ShowsTheSummaryWhenADatabaseOpens_ItsShowPlantsListsThePlantsWithRequiredWork()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Program.Start()
                   Dim path As String = Program.NewDatabase(main, sample:=True)
                   Try
                       ' User Settings: tick the option and Save, then start the program again
                       Ui.OnShown(Of ArboretumDB.dlgUserSettings)(Sub(dlg)
                                                                      ' Ticking and pressing OK saves the option. The
                                                                      ' window then closes, so the next Program.Start
                                                                      ' reads the saved value.
                                                                      dlg.chkShowTimeframeSummary.Checked = True
                                                                      dlg.OK_Button.PerformClick()
                                                                  End Sub)
                       main.mnuSettingsUser.PerformClick()
                       main.Close()
                       Dim timeframes As Dictionary(Of String, Integer) = Nothing
                       ' The handler has to be in place before Start, because the summary appears
                       ' while the program starts up rather than after a menu click.
                       Ui.OnShown(Of ArboretumDB.dlgTimeframeSummary)(Sub(dlg)
                                                                          timeframes = Rows(dlg.grdData)
                                                                          dlg.cmdPlants.PerformClick()
                                                                      End Sub)
                       main = Program.Start()
                       Ui.Pump(300)
                       ' The first row of v_Summary_Timeframe gives a label in column 0 and a
                       ' count in column 1. The grid row with that label must show the same count.
                       Dim first As Object() = Program.FirstRow(path, "SELECT * FROM v_Summary_Timeframe", 0)
                       Assert.Equal(CInt(first(1)), timeframes(first(0).ToString))
                       Dim plants As ArboretumDB.frmPlants = Program.Child(Of ArboretumDB.frmPlants)(main)
                       Assert.Equal("With Required Work", plants.cboWork.Text)
                       ' The plants listed with required work must match the sum of the timeframe
                       ' counts, so each such plant falls into exactly one timeframe.
                       Assert.Equal(timeframes.Values.Sum, plants.grdData.Rows.Count)

                       ' the box shows the option; unticked and saved, the next start shows no summary
                       Dim ticked As Boolean = False
                       Ui.OnShown(Of ArboretumDB.dlgUserSettings)(Sub(dlg)
                                                                      ' The box is read before it is changed, which proves
                                                                      ' the ticked value survived the restart and was
                                                                      ' loaded back into the dialog.
                                                                      ticked = dlg.chkShowTimeframeSummary.Checked
                                                                      dlg.chkShowTimeframeSummary.Checked = False
                                                                      dlg.OK_Button.PerformClick()
                                                                  End Sub)
                       main.mnuSettingsUser.PerformClick()
                       main.Close()
                       Dim shownAgain As Boolean = False
                       ' This handler presses OK if the summary shows up anyway, so an unwanted
                       ' summary makes shownAgain fail the assert instead of leaving a dialog
                       ' open.
                       Ui.OnShown(Of ArboretumDB.dlgTimeframeSummary)(Sub(dlg)
                                                                          shownAgain = True
                                                                          dlg.cmdOK.PerformClick()
                                                                      End Sub)
                       main = Program.Start()
                       Ui.Pump(300)
                       Assert.True(ticked)
                       Assert.False(shownAgain)
                       ' After a start without the summary, a plants window is still found among
                       ' the children.
                       Assert.NotNull(Program.Child(Of ArboretumDB.frmPlants)(main))
                       main.Close()
                   Finally
                       ' a modal summary at every start would stop the other tests
                       SaveSetting("ArboretumDB", "Settings", "ShowTimeframeSummary", "False")
                   End Try
               End Sub)
    End Sub

    ''' <summary>
    ''' Takes the observations window through a full run: find plants in one block, tick two of
    ''' them, continue with a date and a note, reset, then save the list as csv and as xlsx.
    ''' </summary>
    <Fact>
    Public Sub Observations_FindTickContinueAndSave_WritesTheListedPlants()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Program.Start()
                   Program.NewDatabase(main, sample:=True)
                   Ui.Messages.Clear()
                   main.mnuViewObservations.PerformClick()
                   Ui.Pump(300)
                   Dim obs As ArboretumDB.frmObservations = Program.Child(Of ArboretumDB.frmObservations)(main)
                   ' FindStringExact returns -1 when the block is missing, which would leave no
                   ' block selected. The later row-count check would then fail.
                   obs.cboBlock.SelectedIndex = obs.cboBlock.FindStringExact("A - Entrance Lawn")
                   obs.cmdFind.PerformClick()
                   Dim found As Integer = obs.grdData.Rows.Count
                   ' More than two rows are needed, because row 2 is ticked below.
                   Assert.True(found > 2)
                   ' The record label is built from the grid count; for example, 5 rows must read
                   ' "5 Plants Found".
                   Assert.Equal(found & " Plants Found", obs.lblRecords.Text)
                   ' a click on the Selected box of rows 0 and 2
                   For Each row As Integer In {0, 2}
                       ' The current cell is moved first so the simulated click applies to that
                       ' row. DataGridView has no public way to click a cell, so its protected
                       ' OnCellContentClick is invoked through reflection to raise
                       ' CellContentClick.
                       obs.grdData.CurrentCell = obs.grdData(0, row)
                       GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(obs.grdData, {New DataGridViewCellEventArgs(0, row)})
                   Next
                   ' a Boolean, the only value Mono draws as a tick
                   Assert.Equal(True, obs.grdData.Rows(2).Cells(0).Value)
                   ' The reference of the first ticked row is captured now, because Continue
                   ' clears the ticks and Reset then empties the grid.
                   Dim firstRef As String = obs.grdData.Rows(0).Cells(2).Value.ToString
                   obs.dtpDate.Value = New Date(2024, 5, 6)
                   ' The embedded quotes check how the csv escapes them: each quote inside the
                   ' note must be doubled.
                   obs.txtObservation.Text = "Bark ""split"" low down"
                   obs.cmdContinue.PerformClick()
                   Assert.Contains("2 plants have been added to the list, when finished click the Save Button to generate a Spreadsheet", Ui.Messages)
                   ' Continue must untick the rows it added. The value is compared with the
                   ' Boolean False, not with Nothing.
                   Assert.Equal(False, obs.grdData.Rows(0).Cells(0).Value)

                   ' Reset clears the search; the list made so far stays for Save
                   obs.cmdReset.PerformClick()
                   ' After Reset the grid is empty and no block is selected, yet the list built by
                   ' Continue must survive for the saves below.
                   Assert.Equal(0, obs.grdData.Rows.Count)
                   Assert.Equal(-1, obs.cboBlock.SelectedIndex)

                   Dim csv As String = Program.NewPath("Observations.csv")
                   Ui.FileAnswers.Enqueue(csv)
                   obs.cmdSave.PerformClick()
                   Dim lines As String() = IO.File.ReadAllLines(csv)
                   ' The csv has a header line plus one line for each of the two ticked plants.
                   Assert.Equal(3, lines.Length)
                   Assert.StartsWith("""" & firstRef & """,", lines(1))
                   Assert.EndsWith(",""06-May-2024"",""Bark """"split"""" low down""", lines(1))

                   Dim xlsx As String = Program.NewPath("Observations.xlsx")
                   Ui.FileAnswers.Enqueue(xlsx)
                   ' A second Save writes the same list again, which shows the first save did not
                   ' clear it. The extension of this path gives a workbook.
                   obs.cmdSave.PerformClick()
                   Dim ws As ExcelWorksheet = Sheet(xlsx)
                   Assert.Equal("Observation", ws.Cells(1, 7).Text)
                   ' Row 3 holds the second plant; inside the workbook the note keeps its plain,
                   ' unescaped quotes.
                   Assert.Equal("Bark ""split"" low down", ws.Cells(3, 7).Text)
                   ' Save leaves the window unlocked
                   Assert.True(obs.cmdFind.Enabled)

                   ' Each of the two saves adds its own completion message.
                   Assert.Equal(2, Ui.Messages.Where(Function(m) m = "Export of Observations Complete").Count)
                   main.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' Checks that the GPS check refuses to run without corner coordinates, then lists exactly the
    ''' plants outside the configured box and exports them.
    ''' </summary>
    <Fact>
    Public Sub GpsCheck_ListsThePlantsOutsideTheCorners_AndExports()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Program.Start()
                   Dim path As String = Program.NewDatabase(main, sample:=True)
                   Ui.Messages.Clear()
                   main.mnuViewGPSCheck.PerformClick()
                   ' Before any corners are set, the menu click only raises a message that starts
                   ' with these words.
                   Assert.Contains(Ui.Messages, Function(m) m.StartsWith("This option is only available when"))

                   ' SU 45600 30200 .. SU 46000 31000 is the box around the sample's blocks A to F, outside it
                   ' stand five plants of block G; the corners themselves are inside
                   Ui.OnShown(Of ArboretumDB.dlgSettings)(Sub(dlg)
                                                             ' The corners are given as four comma-separated
                                                             ' numbers: the first x and y, then the second x and
                                                             ' y. This is the same box as the one in the comment
                                                             ' above.
                                                             dlg.txtPGISCoordinates.Text = "445600,130200,446000,131000"
                                                             dlg.OK_Button.PerformClick()
                                                         End Sub)
                   main.mnuSettingsDatabase.PerformClick()
                   ' Five plants, IDs 11 to 15, get new positions. Two sit exactly on the corners,
                   ' two lie one unit outside (east and south), and one lies far to the east.
                   For Each plant As Object() In {New Object() {"SU 45600 30200", 11}, New Object() {"SU 46000 31000", 12},
                                                  New Object() {"SU 46001 30500", 13}, New Object() {"SU 45800 30199", 14}, New Object() {"SU 48800 30600", 15}}
                       ' The parameters bind to the ? marks by position, so each pair gives the
                       ' GPS value first and the plant ID second.
                       Program.Exec(path, "UPDATE tblPlants SET pl_GPS = ? WHERE pl_ID = ?", plant)
                   Next

                   Dim rows As List(Of String()) = Nothing
                   Dim xlsx As String = Program.NewPath("GPS Check.xlsx")
                   Ui.OnShown(Of ArboretumDB.dlgGPSCheck)(Sub(dlg)
                                                             ' Each grid row becomes an array of cell texts, with
                                                             ' column 1 holding the GPS value. A cell holding
                                                             ' Nothing would throw at ToString.
                                                             rows = dlg.grdData.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value.ToString).ToArray).ToList
                                                             Ui.FileAnswers.Enqueue(xlsx)
                                                             dlg.cmdExport.PerformClick()
                                                             dlg.cmdOK.PerformClick()
                                                         End Sub)
                   main.mnuViewGPSCheck.PerformClick()

                   ' The GPS values are sorted before comparing because the grid's order is not
                   ' checked here. The eight expected values are the three moved plants outside
                   ' the box plus the five of block G; the two corner plants must be absent.
                   Assert.Equal({"SU 45800 30199", "SU 46001 30500", "SU 47000 32500", "SU 47100 32500", "SU 47200 32500", "SU 47300 32500", "SU 47400 32500", "SU 48800 30600"}, rows.Select(Function(r) r(1)).OrderBy(Function(g) g).ToArray)
                   ' The third column is shown with two decimals.
                   Assert.Equal("3.00", rows.Single(Function(r) r(1) = "SU 48800 30600")(2))
                   Dim ws As ExcelWorksheet = Sheet(xlsx)
                   Assert.Equal("GPS", ws.Cells(1, 2).Text)
                   ' The workbook's GPS column, read from row 2 down to the last used row, must
                   ' match the grid in the same order it appears in the grid.
                   Assert.Equal(rows.Select(Function(r) r(1)), Enumerable.Range(2, ws.Dimension.End.Row - 1).Select(Function(r) ws.Cells(r, 2).Text))
                   main.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' Checks that the block-removal item stays disabled for an unregistered database, and that the
    ''' dialog itself deletes a block with all its plants and their dependent rows.
    ''' </summary>
    <Fact>
    Public Sub RemoveABlock_IsRefusedUnregistered_AndItsDeleteRemovesTheBlockWithItsPlants()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Program.Start()
                   Dim path As String = Program.NewDatabase(main, sample:=True)
                   Ui.Messages.Clear()
                   ' refused: the menu item stays disabled for an unregistered database
                   Assert.Equal("Unregistered Database", main.tsslStatus.Text)
                   Assert.False(main.mnuRemoveBlock.Enabled)

                   ' behind the check: the dialog's own Delete on block H
                   Dim plants As Integer = CInt(Program.Scalar(path, "SELECT Count(*) FROM tblPlants"))
                   ' Block H is addressed here by ID 8 and in the grid by its code, so both must
                   ' refer to the same block in the sample.
                   Dim inBlock As Integer = CInt(Program.Scalar(path, "SELECT Count(*) FROM tblPlants WHERE pl_BlockID = 8"))
                   ' The block must have inspections to begin with, or the checks for left-over
                   ' inspection rows further down would prove nothing.
                   Assert.True(CInt(Program.Scalar(path, "SELECT Count(*) FROM tblInspections INNER JOIN tblPlants ON in_PlantID = pl_ID WHERE pl_BlockID = 8")) > 0)
                   ' The dialog is opened directly, skipping the disabled menu. Show is not modal,
                   ' so the test continues at once and pumps to let the grid load.
                   Dim dlgDelete As New ArboretumDB.dlgDeleteBlock
                   dlgDelete.Show(main)
                   Ui.Pump(200)
                   ' Single throws if block H is missing or listed twice.
                   Dim row As DataGridViewRow = dlgDelete.grdData.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("BlCodeDataGridViewTextBoxColumn").Value.ToString = "H")
                   Assert.Equal(inBlock, CInt(row.Cells("PlantCount").Value))
                   row.Selected = True
                   ' One Yes for each of the two confirmation questions, used in the order they
                   ' are asked.
                   Ui.Answers.Enqueue(DialogResult.Yes)
                   Ui.Answers.Enqueue(DialogResult.Yes)
                   dlgDelete.cmdAction.PerformClick()
                   ' The exact message list shows that both questions were asked, that the first
                   ' names the plant count from the grid, and that deletion was confirmed.
                   Assert.Equal({"Are you sure you want to delete this ENTIRE block including all " & inBlock & " Plants?", "Are you REALLY SURE?", "Block Deleted"}, Ui.Messages.ToArray)
                   Assert.Equal(0, CInt(Program.Scalar(path, "SELECT Count(*) FROM tblBlocks WHERE bl_ID = 8")))
                   Assert.Equal(plants - inBlock, CInt(Program.Scalar(path, "SELECT Count(*) FROM tblPlants")))
                   ' None of the dependent tables may keep rows that point at deleted parents.
                   ' Required work is linked through inspections, so it is checked against
                   ' tblInspections.
                   Assert.Equal(0, CInt(Program.Scalar(path, "SELECT Count(*) FROM tblInspections WHERE in_PlantID NOT IN (SELECT pl_ID FROM tblPlants)")))
                   Assert.Equal(0, CInt(Program.Scalar(path, "SELECT Count(*) FROM tblPlantCollections WHERE pc_PlantID NOT IN (SELECT pl_ID FROM tblPlants)")))
                   Assert.Equal(0, CInt(Program.Scalar(path, "SELECT Count(*) FROM tblInspectionRequiredWork WHERE iw_InspectionID NOT IN (SELECT in_ID FROM tblInspections)")))
                   ' The grid must be refreshed after the delete so that H is gone from it.
                   Assert.DoesNotContain(dlgDelete.grdData.Rows.Cast(Of DataGridViewRow), Function(r) r.Cells("BlCodeDataGridViewTextBoxColumn").Value.ToString = "H")

                   ' answering No to the second question deletes nothing
                   Ui.Messages.Clear()
                   dlgDelete.grdData.Rows(0).Selected = True
                   Ui.Answers.Enqueue(DialogResult.Yes)
                   ' Yes to the first question and No to the second, for whichever block is now
                   ' first in the grid.
                   Ui.Answers.Enqueue(DialogResult.No)
                   dlgDelete.cmdAction.PerformClick()
                   ' Only the two questions appear, with no "Block Deleted", and the plant count
                   ' is unchanged.
                   Assert.Equal(2, Ui.Messages.Count)
                   Assert.Equal(plants - inBlock, CInt(Program.Scalar(path, "SELECT Count(*) FROM tblPlants")))
                   dlgDelete.cmdClose.PerformClick()
                   main.Close()
                   ' a sample left with fewer than 2000 plants would ask for a key at the next start
                   SaveSetting("ArboretumDB", "Settings", "Database", "")
               End Sub)
    End Sub

    ''' <summary>
    ''' Checks that the export-all item stays disabled for an unregistered database, and that the
    ''' dialog itself refuses an empty choice, writes only the chosen columns and remembers the
    ''' choices.
    ''' </summary>
    <Fact>
    Public Sub ExportAllPlants_IsRefusedUnregistered_AndItsExportWritesTheChosenColumns()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Program.Start()
                   Dim path As String = Program.NewDatabase(main, sample:=True)
                   Ui.Messages.Clear()
                   ' refused: the menu item stays disabled for an unregistered database
                   Assert.False(main.mnuExportForWebsite.Enabled)

                   ' behind the check: the dialog's own Export
                   Dim csv As String = Program.NewPath("ExportAllPlants.csv")
                   ' The dialog is opened directly, skipping the disabled menu item.
                   Dim dlgExport As New ArboretumDB.dlgExportAll
                   dlgExport.Show(main)
                   Ui.Pump(200)
                   For i As Integer = 0 To dlgExport.clbColumns.Items.Count - 1
                       ' Every item is set on each pass, so exactly these four end up ticked
                       ' whatever was ticked before.
                       dlgExport.clbColumns.SetItemChecked(i, {"Plant Ref", "Block", "Botanical Name", "Dead"}.Contains(dlgExport.clbColumns.Items(i).ToString))
                   Next
                   ' The chosen collection decides which lines get the Highlight flag.
                   dlgExport.cboCollections.SelectedIndex = dlgExport.cboCollections.FindStringExact("Conifers")
                   ' with nothing chosen an existing file is kept (Mono's overwrite question would come from within
                   ' the tick that answers the file dialog)
                   main.SaveFileDialog.OverwritePrompt = False
                   ' The file gets known content, so the next assert can show that a refused
                   ' export leaves it untouched.
                   IO.File.WriteAllText(csv, "kept")
                   ' The ticked items are copied to an array first, because CheckedItems changes
                   ' while items are being unticked in the loop.
                   Dim chosen As Object() = dlgExport.clbColumns.CheckedItems.Cast(Of Object).ToArray
                   For Each item As Object In chosen
                       dlgExport.clbColumns.SetItemChecked(dlgExport.clbColumns.Items.IndexOf(item), False)
                   Next
                   Ui.FileAnswers.Enqueue(csv)
                   dlgExport.cmdExport.PerformClick()
                   ' With nothing ticked, this message must be the only one, and the queued file
                   ' answer is not used to write anything.
                   Assert.Equal({"Please select at least one item to export"}, Ui.Messages.ToArray)
                   Assert.Equal("kept", IO.File.ReadAllText(csv))
                   Ui.Messages.Clear()
                   For Each item As Object In chosen
                       dlgExport.clbColumns.SetItemChecked(dlgExport.clbColumns.Items.IndexOf(item), True)
                   Next
                   ' Ticking the Dead option excludes dead plants from the export.
                   dlgExport.chkDead.Checked = True
                   Ui.FileAnswers.Enqueue(csv)
                   dlgExport.cmdExport.PerformClick()
                   dlgExport.cmdOK.PerformClick()

                   Assert.Equal({"Export Complete"}, Ui.Messages.ToArray)
                   Dim lines As String() = IO.File.ReadAllLines(csv)
                   ' The header holds the four chosen columns plus Highlight, with a trailing
                   ' comma, so every line ends with a comma.
                   Assert.Equal("""Plant Ref"",""Block"",""Botanical Name"",""Dead"",""Highlight"",", lines(0))
                   ' "Exclude Dead plants" keeps the plants whose latest inspection found them alive
                   Const latestAlive As String = "SELECT in_PlantID FROM tblInspections AS i WHERE in_Dead = False AND in_Date = (SELECT Max(in_Date) FROM tblInspections WHERE in_PlantID = i.in_PlantID)"
                   ' Replacing the select list turns the latest-alive query into a count. Plants
                   ' with no inspection at all do not appear in it, so the export must leave them
                   ' out too.
                   Assert.Equal(CInt(Program.Scalar(path, latestAlive.Replace("SELECT in_PlantID", "SELECT Count(*)"))), lines.Length - 1)
                   ' each line ends with its empty Dead cell and its Highlight cell
                   Assert.All(lines.Skip(1), Sub(l) Assert.Matches(","""",(""1""|""""),$", l))
                   Dim conifers As Integer = CInt(Program.Scalar(path, "SELECT Count(*) FROM tblPlantCollections INNER JOIN tblCollections ON pc_CollectionID = cl_ID WHERE cl_Name = 'Conifers' AND pc_PlantID IN (" & latestAlive & ")"))
                   ' Lines flagged with "1" must be exactly the living plants in Conifers, so the
                   ' flag follows the chosen collection.
                   Assert.Equal(conifers, lines.Count(Function(l) l.EndsWith(",""1"",")))

                   ' the choices are kept for the next time
                   Assert.Equal("~Plant Ref~Block~Botanical Name~Dead~", GetSetting("ArboretumDB", "Settings", "ExportAllColumns", ""))
                   ' A new dialog has to reload the ticked columns, in order, and the collection
                   ' from the saved setting.
                   dlgExport = New ArboretumDB.dlgExportAll
                   dlgExport.Show(main)
                   Ui.Pump(200)
                   Assert.Equal({"Plant Ref", "Block", "Botanical Name", "Dead"}, dlgExport.clbColumns.CheckedItems.Cast(Of Object).Select(Function(o) o.ToString).ToArray)
                   Assert.Equal("Conifers", dlgExport.cboCollections.Text)
                   dlgExport.cmdOK.PerformClick()
                   main.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' Checks each command of the Windows menu against three child windows: tiling, cascading,
    ''' arranging icons, activating a window from the window list, and closing all of them.
    ''' </summary>
    <Fact>
    Public Sub WindowsMenu_LaysOutListsAndClosesTheOpenWindows()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Program.Start()
                   ' This database is made without the sample data.
                   Program.NewDatabase(main)
                   Ui.Messages.Clear()
                   main.mnuViewObservations.PerformClick()
                   main.mnuView_Inspections.PerformClick()
                   Ui.Pump(300)
                   ' Three children: the two opened here plus one that was already open.
                   Dim children As Form() = main.MdiChildren
                   Assert.Equal(3, children.Length)

                   main.TileVerticalToolStripMenuItem.PerformClick()
                   Ui.Pump(100)
                   Assert.All(children, Sub(c) Assert.Equal(FormWindowState.Normal, c.WindowState))
                   ' Tiling vertically puts the windows side by side: one shared top edge and
                   ' three different left edges.
                   Assert.Equal(1, children.Select(Function(c) c.Top).Distinct.Count)
                   Assert.Equal(3, children.Select(Function(c) c.Left).Distinct.Count)
                   main.TileHorizontalToolStripMenuItem.PerformClick()
                   Ui.Pump(100)
                   ' Tiling horizontally stacks them: one shared left edge and three different top
                   ' edges.
                   Assert.Equal(1, children.Select(Function(c) c.Left).Distinct.Count)
                   Assert.Equal(3, children.Select(Function(c) c.Top).Distinct.Count)
                   main.CascadeToolStripMenuItem.PerformClick()
                   Ui.Pump(100)
                   ' Cascading offsets each window both across and down.
                   Assert.Equal(3, children.Select(Function(c) c.Left).Distinct.Count)
                   Assert.Equal(3, children.Select(Function(c) c.Top).Distinct.Count)
                   ' (Mono draws the icons of minimized windows on top of one another)
                   For Each child As Form In children
                       child.WindowState = FormWindowState.Minimized
                   Next
                   ' Arranging icons must leave all three windows minimized.
                   main.ArrangeIconsToolStripMenuItem.PerformClick()
                   Ui.Pump(100)
                   Assert.All(children, Sub(c) Assert.Equal(FormWindowState.Minimized, c.WindowState))

                   ' the window list: one item per open window, which activates it
                   main.mnuWindows.ShowDropDown()
                   Ui.Pump(200)
                   ' The drop-down items are filtered to those whose text ends with a child's
                   ' caption, which leaves out the menu's own commands. One item per window is
                   ' expected.
                   Dim items As ToolStripItem() = main.mnuWindows.DropDownItems.Cast(Of ToolStripItem).Where(Function(i) children.Any(Function(c) i.Text.EndsWith(c.Text))).ToArray
                   Assert.Equal(3, items.Length)
                   ' The target is a window that is not active, so activating it from the list is
                   ' something that can be seen.
                   Dim target As Form = children.First(Function(c) c IsNot main.ActiveMdiChild)
                   items.First(Function(i) i.Text.EndsWith(target.Text)).PerformClick()
                   main.mnuWindows.HideDropDown()
                   Ui.Pump(200)
                   Assert.Same(target, main.ActiveMdiChild)

                   ' Close All must leave no children and raise no messages.
                   main.CloseAllToolStripMenuItem.PerformClick()
                   Ui.Pump(200)
                   Assert.Empty(main.MdiChildren)
                   Assert.Empty(Ui.Messages)
                   main.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' Checks the About box's labels and that the manual sits beside the program and can be opened
    ''' without a missing-file message.
    ''' </summary>
    <Fact>
    Public Sub Help_AboutShowsTheProgramAndDatabase_AndViewManualOpensThePdfBesideTheProgram()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Program.Start()
                   Program.NewDatabase(main)
                   Ui.Messages.Clear()
                   Dim labels As String() = Nothing
                   Ui.OnShown(Of ArboretumDB.dlgAbout)(Sub(dlg)
                                                          ' The captions are copied in the handler because the
                                                          ' dialog is closed before the asserts run.
                                                          labels = {dlg.Text, dlg.lblVersion.Text, dlg.lblLicensedto.Text, dlg.lblLastUpdated.Text}
                                                          dlg.OKButton.PerformClick()
                                                      End Sub)
                   main.mnuHelp_About.PerformClick()
                   Assert.StartsWith("About ", labels(0))
                   Assert.Equal("Version 5.0.0.15", labels(1))
                   ' For an unregistered database, the licensed-to line says so instead of naming
                   ' a holder.
                   Assert.Equal("Database is Unregistered.", labels(2))
                   Assert.StartsWith("Database last updated: ", labels(3))
                   Assert.Empty(Ui.Messages)

                   Dim manual As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "ArboretumDB_Manual.pdf")
                   ' A PDF file starts with "%PDF-", so this checks the manual file is present
                   ' next to the program and is a PDF.
                   Assert.StartsWith("%PDF-", IO.File.ReadAllText(manual))
                   ' The manual is opened from the Help menu; the only failure checked for
                   ' afterwards is a message saying the file cannot be found.
                   main.mnuHelp_Manual.PerformClick()
                   ' Mono's shell execute opens no document here (it reports "Access denied");
                   ' a missing manual would say it cannot find the file
                   Assert.DoesNotContain(Ui.Messages, Function(m) m.Contains("Cannot find the specified file"))
                   main.Close()
               End Sub)
    End Sub

End Class
