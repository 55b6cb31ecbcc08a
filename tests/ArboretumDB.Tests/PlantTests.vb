' Runs the Plants window and the plant dialogs end to end, each test on a new database that
' PlantData fills with the same blocks, lookups, plants and inspections. Every test runs inside
' Ui.Run and starts the program with PlantData.Start. It registers a Ui.OnShown handler for each
' dialog before the click that opens it; these handlers fill fields and press buttons. Message-box
' answers and chosen file names are queued in Ui.Answers and Ui.FileAnswers in the order they will
' be asked for. Results are checked on screen and also directly in the database through
' Program.Scalar and Row. Tests that change tblSettings or the file itself reopen the database
' with mnuRecent1, so that the program reads it again.
Imports System.Data.OleDb
Imports OfficeOpenXml

''' <summary>
''' A few plants written into a database the program made, for the Plants and Inspections windows:
''' blocks A (Entrance Lawn) and B (Long Border); A - 1 Acer palmatum (Japanese maple, ACC-001,
''' SU 12345 67890, Chalk, G1, Forest, in Autumn Colour) inspected in 2020 (Young, Good, B1) and
''' latest in 2023 (Mature, Good, A1, labelled, notes, Prune within Urgent, zone 1, risk B); A - 2
''' Quercus robur (English oak, ACC-002, Clay, G11, Grassland) inspected dead (Mature, Poor, C2);
''' A - 2/a Quercus robur (ACC-003), not inspected; B - 1 Acer campestre (Field maple, XYZ-9,
''' status Dead, in Autumn Colour) inspected (Young, Poor, U, Fell within One Year, zone 2);
''' B - 12 Quercus petraea (Sessile oak), not inspected. Statuses: Dead (no inspections, GPS
''' cleared) and Moved (inspections allowed, GPS kept).
''' </summary>
Friend Module PlantData

    ''' <summary>
    ''' Each lookup row gets a fixed id of 1 or 2, and the plant and inspection arrays below refer
    ''' to those ids by number. An id changed here must therefore change there too, and also in the
    ''' filter tests that select by value (cboFamily.SelectedValue = 2 means Fagaceae).
    ''' </summary>
    Public Sub Fill(ByVal path As String)
        ' Runs before any insert. The inserts rely on the ids 1 and 2 being free in the lookup
        ' tables they write.
        Program.ClearLookups(path)
        ' tblCommonNames holds only Japanese maple and English oak. Field maple and Sessile oak
        ' exist only as plant names, and the common-name lookup test relies on that difference.
        ' The tblPlantCollections rows put plants 1 and 4 (A - 1 and B - 1) in Autumn Colour.
        For Each sql As String In {
            "INSERT INTO tblBlocks (bl_ID, bl_Code, bl_Name) VALUES (1, 'A', 'Entrance Lawn')",
            "INSERT INTO tblBlocks (bl_ID, bl_Code, bl_Name) VALUES (2, 'B', 'Long Border')",
            "INSERT INTO tblFamily (fa_ID, fa_Name, fa_Classification) VALUES (1, 'Sapindaceae', 'Angiosperms (Broadleaved)')",
            "INSERT INTO tblFamily (fa_ID, fa_Name, fa_Classification) VALUES (2, 'Fagaceae', 'Angiosperms (Broadleaved)')",
            "INSERT INTO tblGenera (ge_ID, ge_GenusName, ge_FamilyID) VALUES (1, 'Acer', 1)",
            "INSERT INTO tblGenera (ge_ID, ge_GenusName, ge_FamilyID) VALUES (2, 'Quercus', 2)",
            "INSERT INTO tblAgeClass (ac_id, ac_Name, ac_DisplayOrder) VALUES (1, 'Young', 1)",
            "INSERT INTO tblAgeClass (ac_id, ac_Name, ac_DisplayOrder) VALUES (2, 'Mature', 2)",
            "INSERT INTO tblCondition (co_id, co_Name, co_DisplayOrder) VALUES (1, 'Good', 1)",
            "INSERT INTO tblCondition (co_id, co_Name, co_DisplayOrder) VALUES (2, 'Poor', 2)",
            "INSERT INTO tblTimeframe (tf_ID, tf_Description, tf_DisplayOrder) VALUES (1, 'Urgent', 1)",
            "INSERT INTO tblTimeframe (tf_ID, tf_Description, tf_DisplayOrder) VALUES (2, 'One Year', 2)",
            "INSERT INTO tblRequiredWork (rw_ID, rw_Code, rw_Description) VALUES (1, 'PR', 'Prune')",
            "INSERT INTO tblRequiredWork (rw_ID, rw_Code, rw_Description) VALUES (2, 'FL', 'Fell')",
            "INSERT INTO tblCollections (cl_ID, cl_Name, cl_Description) VALUES (1, 'Autumn Colour', '')",
            "INSERT INTO tblPlantStatus (ps_ID, ps_Description, ps_AllowInspections, ps_KeepGPS) VALUES (1, 'Dead', False, False)",
            "INSERT INTO tblPlantStatus (ps_ID, ps_Description, ps_AllowInspections, ps_KeepGPS) VALUES (2, 'Moved', True, True)",
            "INSERT INTO tblCommonNames (cn_ID, cm_GenusID, cn_Species, cn_CommonName) VALUES (1, 1, 'palmatum', 'Japanese maple')",
            "INSERT INTO tblCommonNames (cn_ID, cm_GenusID, cn_Species, cn_CommonName) VALUES (2, 2, 'robur', 'English oak')",
            "INSERT INTO tblPlantCollections (pc_PlantID, pc_CollectionID) VALUES (1, 1)",
            "INSERT INTO tblPlantCollections (pc_PlantID, pc_CollectionID) VALUES (4, 1)"}
            ' One statement per call. A failing insert stops the fill at that statement.
            Exec(path, sql)
        Next
        ' id, block, code, sub-code, genus, species, common name, accession, GPS, soil, climate, vegetation, status
        Dim plants As Object()() = {
            New Object() {1, 1, 1, "", 1, "palmatum", "Japanese maple", "ACC-001", "SU 12345 67890", 1, 1, 1, 0},
            New Object() {2, 1, 2, "", 2, "robur", "English oak", "ACC-002", "", 2, 2, 2, 0},
            New Object() {3, 1, 2, "a", 2, "robur", "English oak", "ACC-003", "", 0, 0, 0, 0},
            New Object() {4, 2, 1, "", 1, "campestre", "Field maple", "XYZ-9", "SU 12400 67900", 0, 0, 0, 1},
            New Object() {5, 2, 12, "", 2, "petraea", "Sessile oak", "", "", 0, 0, 0, 0}}
        ' The values bind to the ? markers by position, so each array's order must match the
        ' column list. The value 0 for soil, climate, vegetation or status points at no lookup
        ' row, because the ids start at 1. Such plants never match those filters, and plant 4
        ' alone has a status (1, Dead).
        For Each p As Object() In plants
            ' pl_SubSpecies, pl_Cultivar and pl_Description are written as '' for every plant. The
            ' Copy test sets a cultivar and description on plant 1 afterwards.
            Exec(path, "INSERT INTO tblPlants (pl_ID, pl_BlockID, pl_PlantCode, pl_PlantSubCode, pl_GenusID, pl_Species, pl_CommonName, pl_AccessionRef, pl_GPS, pl_SoilTypeID, pl_ClimateZoneID, pl_VegetationRegionID, pl_PlantStatusID, pl_SubSpecies, pl_Cultivar, pl_Description) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, '', '', '')", p)
        Next
        ' id, plant, date, dead, labelled, age class, condition, category, timeframe, required work, zoning, risk acceptability, notes, girth
        Dim inspections As Object()() = {
            New Object() {1, 1, #5/1/2020#, False, False, 1, 1, "B1", DBNull.Value, False, DBNull.Value, DBNull.Value, "", 90},
            New Object() {2, 1, #6/1/2023#, False, True, 2, 1, "A1", 1, True, 1, 2, "Leaning", 120},
            New Object() {3, 2, #6/2/2023#, True, False, 2, 2, "C2", DBNull.Value, False, DBNull.Value, DBNull.Value, "", 300},
            New Object() {4, 4, #1/1/2021#, False, False, 1, 2, "U", 2, True, 2, DBNull.Value, "", 40}}
        ' The date literals are month first: #6/1/2023# is 1 June 2023, later than #5/1/2020#.
        ' That makes inspection 2 A - 1's latest, and the tests rely on it: Mature, labelled,
        ' category A1 and notes "Leaning". DBNull.Value leaves the timeframe, zoning and risk
        ' unset where an inspection has none.
        For Each i As Object() In inspections
            ' in_MultiStemmed is False and in_WorkComment is empty for all four inspections, so no
            ' test depends on them.
            Exec(path, "INSERT INTO tblInspections (in_ID, in_PlantID, in_Date, in_Dead, in_Label, in_AgeClassID, in_ConditionID, in_Category, in_TimeframeID, in_HasRequiredWork, in_ZoningID, in_RiskAcceptabilityID, in_Notes, in_Girth, in_MultiStemmed, in_WorkComment) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, False, '')", i)
        Next
        ' Links inspection 2 (A - 1's latest) to Prune. The print test looks for this as "PR -
        ' Prune" and the Pocket GIS export as "PR".
        Exec(path, "INSERT INTO tblInspectionRequiredWork (iw_InspectionID, iw_RequiredWorkID, iw_allocated) VALUES (2, 1, False)")
        ' Links B - 1's inspection to Fell, which the Pocket GIS export writes as "FL" with the
        ' timeframe "One Year".
        Exec(path, "INSERT INTO tblInspectionRequiredWork (iw_InspectionID, iw_RequiredWorkID, iw_allocated) VALUES (4, 2, False)")
    End Sub

    ''' <summary>Starts the program on a new database holding the plants above, Plants window open.</summary>
    Public Function Start(ByRef path As String) As ArboretumDB.mdiMain
        ' path is ByRef, so the caller gets the new database's path for its own queries.
        Dim main As ArboretumDB.mdiMain = Program.Start()
        ' NewDatabase runs before Fill because Fill writes into the file it creates.
        path = Program.NewDatabase(main)
        Fill(path)
        ' opened again (View > Plants) so that its lists hold the data
        Program.Child(Of ArboretumDB.frmPlants)(main).Close()
        ' This must come after Fill. The window that NewDatabase opened loaded its lists from the
        ' database while it was still empty.
        main.mnuView_Plants.PerformClick()
        Ui.Pump(100)
        ' Drops any message raised while creating, filling and reopening. The tests can then
        ' assert that Ui.Messages is empty after their own steps.
        Ui.Messages.Clear()
        Return main
    End Function

    ''' <summary>The first row a query returns, its values joined with "|" ("" when none); values as parameters.</summary>
    Public Function Row(ByVal path As String, ByVal sql As String, ByVal ParamArray values() As Object) As String
        ' values are handed on as query parameters, which fill the ? markers in order.
        Dim first As Object() = Program.FirstRow(path, sql, values)
        If first Is Nothing Then Return ""
        ' DBNull and Nothing both join as empty text. "1|" therefore reads the same whether the
        ' second column is NULL or ''.
        Return String.Join("|", first)
    End Function

    ''' <summary>Closes a dialog that a refused save left open, so that the test goes on.</summary>
    Public Sub CloseIfOpen(ByVal dlg As Form)
        ' A dialog still visible after cmdAction means the save was refused. Closing it lets the
        ' click that opened it return. The uniqueness and GPS tests read Visible themselves to
        ' check the refusal.
        If dlg.Visible Then dlg.Close()
    End Sub

    ''' <summary>The file the Print buttons write.</summary>
    Public Function PrintFile() As String
        ' Deleting the file first means a sheet left by an earlier test cannot pass the
        ' assertions. If Print then writes nothing, the later ReadAllText throws
        ' FileNotFoundException.
        Dim html As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "ArboretumDB.html")
        If IO.File.Exists(html) Then IO.File.Delete(html)
        Return html
    End Function

End Module

''' <summary>
''' View > Plants (frmPlants) and the plant dialog (dlgPlant with the dialogs it opens), run as a
''' user would on databases the program made.
''' </summary>
Public Class PlantTests

    ''' <summary>Find with the filters set by the action, then the plant references listed.</summary>
    Private Shared Function Find(ByVal plants As ArboretumDB.frmPlants, ByVal filter As Action) As String()
        ' Reset comes first, so filters from the previous call never carry over and each call
        ' tests one filter on its own.
        plants.cmdReset.PerformClick()
        filter()
        ' Column returns the Plant_Ref values in the order the grid shows them, so the expected
        ' arrays also check the sort order.
        plants.cmdFind.PerformClick()
        Return Column(plants.grdData, "Plant_Ref")
    End Function

    <Fact>
    Public Sub PlantsWindow_FindsWithEachFilter_AndResetClearsThem()
        Ui.Run(Sub()
                   Dim path As String = ""
                   Dim main As ArboretumDB.mdiMain = PlantData.Start(path)
                   Dim p As ArboretumDB.frmPlants = Program.Child(Of ArboretumDB.frmPlants)(main)
                   Ui.Messages.Clear()

                   ' Sub() Return sets no filter, so all five plants are listed in Plant_Ref
                   ' order.
                   Assert.Equal({"A - 1", "A - 2", "A - 2/a", "B - 1", "B - 12"}, Find(p, Sub() Return))
                   Assert.Equal("5 Plants Found", p.lblRecords.Text)
                   ' Only A - 2 counts, because its inspection has in_Dead set. B - 1's Dead
                   ' status alone does not make it a dead plant here, and the "Only Show Dead
                   ' Plants" check below agrees.
                   Assert.Equal("1 Dead Plant", p.lblDeadTrees.Text)
                   Assert.Equal({"B - 1", "B - 12"}, Find(p, Sub() p.cboBlock.SelectedValue = 2))
                   ' "002" finds code 2, with and without a sub-code. By default numbers show
                   ' without leading zeroes, so the box is rewritten as "2". The leading-zeroes
                   ' test shows the opposite rewrite.
                   Assert.Equal({"A - 2", "A - 2/a"}, Find(p, Sub() p.txtPlantCode.Text = "002"))
                   Assert.Equal("2", p.txtPlantCode.Text)
                   ' Code and sub-code together narrow the list to the single plant A - 2/a.
                   Assert.Equal({"A - 2/a"}, Find(p, Sub()
                                                         p.txtPlantCode.Text = "2"
                                                         p.txtPlantSubCode.Text = "a"
                                                     End Sub))
                   ' Plants hold only a genus id, so family 2 (Fagaceae) reaches them through
                   ' genus 2 (Quercus). That gives both oaks in block A and B - 12.
                   Assert.Equal({"A - 2", "A - 2/a", "B - 12"}, Find(p, Sub() p.cboFamily.SelectedValue = 2))
                   Assert.Equal({"A - 1", "B - 1"}, Find(p, Sub() p.cboGenus.SelectedValue = 1))
                   ' Collection 1 matches through tblPlantCollections, whose rows name plants 1
                   ' and 4.
                   Assert.Equal({"A - 1", "B - 1"}, Find(p, Sub() p.cboCollection.SelectedValue = 1))
                   ' The common name is matched in part: "maple" finds Japanese maple and Field
                   ' maple.
                   Assert.Equal({"A - 1", "B - 1"}, Find(p, Sub() p.txtCommonName.Text = "maple"))
                   ' "ACC" matches ACC-001 to ACC-003. XYZ-9 and B - 12's empty accession do not
                   ' match.
                   Assert.Equal({"A - 1", "A - 2", "A - 2/a"}, Find(p, Sub() p.txtAccession.Text = "ACC"))
                   ' Only inspection 2 has notes, so only A - 1 is found.
                   Assert.Equal({"A - 1"}, Find(p, Sub() p.cboHasNotes.SelectedIndex = 0))
                   ' Inspection filters test the latest inspection. A - 1 matches Mature through
                   ' its 2023 inspection, though it was Young in 2020. Uninspected plants (A -
                   ' 2/a, B - 12) never match an inspection filter.
                   Assert.Equal({"A - 1", "A - 2"}, Find(p, Sub() p.cboAgeClass.SelectedValue = 2))
                   Assert.Equal({"A - 2", "B - 1"}, Find(p, Sub() p.cboCondition.SelectedValue = 2))
                   ' "A*" is a wildcard that matches category A1; "C2" below is an exact match.
                   Assert.Equal({"A - 1"}, Find(p, Sub() p.cboCategory.Text = "A*"))
                   Assert.Equal({"A - 2"}, Find(p, Sub() p.cboCategory.Text = "C2"))
                   Assert.Equal({"A - 2"}, Find(p, Sub() p.cboDead.Text = "Only Show Dead Plants"))
                   ' Only A - 1 is left. A - 2 is dead by inspection and the uninspected plants
                   ' drop out. B - 1 is left out too, although its inspection is not marked dead.
                   Assert.Equal({"A - 1"}, Find(p, Sub() p.cboDead.Text = "Ignore Dead Plants"))
                   Assert.Equal({"A - 1"}, Find(p, Sub() p.cboLabelled.Text = "Only Show Labelled Plants"))
                   ' A - 1 is missing even though its 2020 inspection was unlabelled. Only its
                   ' latest inspection, which is labelled, counts.
                   Assert.Equal({"A - 2", "B - 1"}, Find(p, Sub() p.cboLabelled.Text = "Only Show Unlabelled Plants"))
                   ' Index 0 matches in_HasRequiredWork = True, which is set on inspections 2 and
                   ' 4.
                   Assert.Equal({"A - 1", "B - 1"}, Find(p, Sub() p.cboWork.SelectedIndex = 0))
                   ' Urgent is timeframe 1, used only by inspection 2.
                   Assert.Equal({"A - 1"}, Find(p, Sub() p.cboTimeframe.Text = "Urgent"))
                   ' The zoning and risk lists are not filled by PlantData. "1 - High risk zone"
                   ' matches zoning id 1, and "B - Non immediate risk" below matches risk id 2,
                   ' which only inspection 2 holds.
                   Assert.Equal({"A - 1"}, Find(p, Sub() p.cboZoning.Text = "1 - High risk zone"))
                   Assert.Equal({"A - 1"}, Find(p, Sub() p.cboRiskAcceptability.Text = "B - Non immediate risk"))
                   ' Climate, vegetation and soil are plant fields, so they match without any
                   ' inspection. Value 2 is held only by A - 2, and soil 1 only by A - 1.
                   Assert.Equal({"A - 2"}, Find(p, Sub() p.cboClimateZone.SelectedValue = 2))
                   Assert.Equal({"A - 2"}, Find(p, Sub() p.cboVegetationRegion.SelectedValue = 2))
                   Assert.Equal({"A - 1"}, Find(p, Sub() p.cboSoilType.SelectedValue = 1))
                   ' No plant name contains "birch". An empty list leaves no row to edit, so Edit
                   ' is disabled.
                   Assert.Empty(Find(p, Sub() p.txtCommonName.Text = "birch"))
                   Assert.Equal("0 Plants Found", p.lblRecords.Text)
                   Assert.False(p.cmdEdit.Enabled)

                   ' Reset empties every filter and the list
                   p.cboBlock.SelectedValue = 2
                   ' Sets filters of three kinds (block, soil and a text box) so that Reset is
                   ' seen clearing each kind.
                   p.cboSoilType.SelectedValue = 1
                   p.txtCommonName.Text = "oak"
                   p.cmdReset.PerformClick()
                   Assert.Equal("", p.cboBlock.Text)
                   Assert.Equal("", p.cboSoilType.Text)
                   Assert.Equal("", p.txtCommonName.Text)
                   ' Reset also empties the grid and the record label, not only the filters.
                   Assert.Equal(0, p.grdData.Rows.Count)
                   Assert.Equal("", p.lblRecords.Text)
                   Assert.Empty(Ui.Messages)
                   main.Close()
               End Sub)
    End Sub

    ''' <summary>Ticks or unticks one column in dlgColumns' list.</summary>
    Private Shared Sub Tick(ByVal dlg As ArboretumDB.dlgColumns, ByVal column As String, ByVal ticked As Boolean)
        ' IndexOf gives -1 for text that is not in the list, and SetItemChecked(-1) then throws
        ' ArgumentOutOfRangeException. The column names here must match the list's item text
        ' exactly.
        dlg.clbColumns.SetItemChecked(dlg.clbColumns.Items.IndexOf(column), ticked)
    End Sub

    <Fact>
    Public Sub ListDetails_ChoosesTheColumns_KeepsThem_AndResetGivesTheDefaults()
        Ui.Run(Sub()
                   Dim path As String = ""
                   Dim main As ArboretumDB.mdiMain = PlantData.Start(path)
                   Dim p As ArboretumDB.frmPlants = Program.Child(Of ArboretumDB.frmPlants)(main)
                   p.cmdFind.PerformClick()
                   ' These are the default columns: Common Name shown, Girth hidden.
                   Assert.True(p.grdData.Columns("pl_CommonName").Visible)
                   Assert.False(p.grdData.Columns("in_Girth").Visible)

                   ' The handler is registered before the click that opens the dialog.
                   Ui.OnShown(Of ArboretumDB.dlgColumns)(Sub(dlg)
                                                             Assert.Equal("Details to list for Plants", dlg.Text)
                                                             Tick(dlg, "Common Name", False)
                                                             Tick(dlg, "Girth", True)
                                                             dlg.cmdOK.PerformClick()
                                                         End Sub)
                   p.cmdSelectDetails.PerformClick()
                   Assert.False(p.grdData.Columns("pl_CommonName").Visible)
                   Assert.True(p.grdData.Columns("in_Girth").Visible)
                   ' GetSetting reads the value kept under VB's program-settings registry key, so
                   ' it outlives both the window and the database. Each column name in it appears
                   ' between tildes, so "~Girth~" cannot match inside a longer name.
                   Dim saved As String = GetSetting("ArboretumDB", "Settings", "PlantList", "")
                   Assert.Contains("~Girth~", saved)
                   Assert.DoesNotContain("~Common Name~", saved)

                   ' Cancel changes nothing; a new Plants window shows the kept columns
                   Ui.OnShown(Of ArboretumDB.dlgColumns)(Sub(dlg)
                                                             Tick(dlg, "Girth", False)
                                                             ' Girth is unticked but Cancel is pressed, so the
                                                             ' saved value must stay the same.
                                                             dlg.cmdCancel.PerformClick()
                                                         End Sub)
                   p.cmdSelectDetails.PerformClick()
                   Assert.Equal(saved, GetSetting("ArboretumDB", "Settings", "PlantList", ""))
                   ' Closing and reopening the window shows that the column choice is read back
                   ' from the setting, not kept in the old window.
                   p.Close()
                   main.mnuView_Plants.PerformClick()
                   p = Program.Child(Of ArboretumDB.frmPlants)(main)
                   p.cmdFind.PerformClick()
                   Assert.True(p.grdData.Columns("in_Girth").Visible)

                   ' Reset ticks the default columns again
                   Dim common As Boolean = False, girth As Boolean = True
                   Ui.OnShown(Of ArboretumDB.dlgColumns)(Sub(dlg)
                                                             ' Reset re-ticks the defaults inside the dialog. OK
                                                             ' then saves them, which also leaves the kept
                                                             ' setting at the defaults.
                                                             dlg.cmdReset.PerformClick()
                                                             common = dlg.clbColumns.CheckedItems.Contains("Common Name")
                                                             girth = dlg.clbColumns.CheckedItems.Contains("Girth")
                                                             dlg.cmdOK.PerformClick()
                                                         End Sub)
                   p.cmdSelectDetails.PerformClick()
                   Assert.True(common)
                   Assert.False(girth)
                   Assert.True(p.grdData.Columns("pl_CommonName").Visible)
                   Assert.False(p.grdData.Columns("in_Girth").Visible)
                   Assert.Empty(Ui.Messages)
                   main.Close()
               End Sub)
    End Sub

    ''' <summary>Selects the row of the Plants list with the given plant reference.</summary>
    Friend Shared Sub SelectPlant(ByVal p As ArboretumDB.frmPlants, ByVal ref As String)
        ' First throws InvalidOperationException when no row has that reference. A row whose
        ' Plant_Ref is empty would throw NullReferenceException in ToString.
        Dim row As DataGridViewRow = p.grdData.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("Plant_Ref").Value.ToString = ref)
        ' Setting CurrentCell moves the current row. Selected is set as well because the program
        ' can read SelectedRows, which the Prev/Next test checks.
        p.grdData.CurrentCell = row.Cells("Plant_Ref")
        row.Selected = True
    End Sub

    <Fact>
    Public Sub AddAPlant_WithTheNextNumber_GenusAndFamily_AndACollection_ThenItsFirstInspection()
        Ui.Run(Sub()
                   Dim path As String = ""
                   Dim main As ArboretumDB.mdiMain = PlantData.Start(path)
                   Dim p As ArboretumDB.frmPlants = Program.Child(Of ArboretumDB.frmPlants)(main)
                   ' With B - 1 selected, the Add dialog starts in its block, so the dialog shows
                   ' "B - Long Border".
                   p.cmdFind.PerformClick()
                   SelectPlant(p, "B - 1")
                   ' editOffered starts True so that the False assert proves the handler read the
                   ' button.
                   Dim block As String = "", genera As Integer = 0, classification As String = "", editOffered As Boolean = True, inspectionRef As String = ""
                   Ui.OnShown(Of ArboretumDB.dlgPlant)(Sub(d)
                                                           Assert.Equal("Add a Plant", d.Text)
                                                           block = d.cboBlock.Text
                                                           ' The next number is the highest code in block B
                                                           ' plus one: 12 + 1 = 13. Block A's codes do not
                                                           ' count.
                                                           d.cmdNextPlantNo.PerformClick()
                                                           ' Choosing family 1 sets the classification label
                                                           ' and cuts the genus list down to that family's
                                                           ' genera: one, Acer.
                                                           d.cboFamily.SelectedValue = 1
                                                           classification = d.lblClassification.Text
                                                           genera = d.cboGenus.Items.Count
                                                           d.cboGenus.SelectedValue = 1
                                                           d.cboSpecies.Text = "saccharum"
                                                           d.txtCommonName.Text = "Sugar maple"
                                                           ' Typed in lower case; the saved row reads "SU 12300
                                                           ' 67800".
                                                           d.txtGPS.Text = "su 12300 67800"
                                                           d.clbCollections.SetItemChecked(d.clbCollections.Items.IndexOf("Autumn Colour"), True)
                                                           d.cmdAction.PerformClick()
                                                           CloseIfOpen(d)
                                                       End Sub)
                   ' A new plant has no inspections, so Edit is disabled. New opens dlgInspection
                   ' for the first one.
                   Ui.OnShown(Of ArboretumDB.dlgPlantAskInspection)(Sub(a)
                                                                        editOffered = a.cmdEdit.Enabled
                                                                        a.cmdNew.PerformClick()
                                                                    End Sub)
                   Ui.OnShown(Of ArboretumDB.dlgInspection)(Sub(i)
                                                                ' The inspection dialog shows the block's display
                                                                ' text and the plant number, giving "B - Long Border
                                                                ' 13".
                                                                inspectionRef = i.cboBlock.Text & " " & i.txtPlantCode.Text
                                                                i.cboAgeClass.SelectedValue = 1
                                                                i.txtGirth.Text = "100"
                                                                i.cmdAction.PerformClick()
                                                                CloseIfOpen(i)
                                                            End Sub)
                   ' This one click runs the whole chain of dialogs registered above: plant,
                   ' ask-inspection, then inspection.
                   p.cmdAdd.PerformClick()

                   Assert.Equal("B - Long Border", block)
                   Assert.Equal("Angiosperms (Broadleaved)", classification)
                   Assert.Equal(1, genera)
                   Assert.False(editOffered)
                   Assert.Equal("B - Long Border 13", inspectionRef)
                   ' The new plant is found by its block and number, because its id is given by
                   ' the database.
                   Dim id As Integer = CInt(Program.Scalar(path, "SELECT pl_ID FROM tblPlants WHERE pl_BlockID = 2 AND pl_PlantCode = 13"))
                   Assert.Equal("1|saccharum|Sugar maple|SU 12300 67800", Row(path, "SELECT pl_GenusID, pl_Species, pl_CommonName, pl_GPS FROM tblPlants WHERE pl_ID = ?", id))
                   Assert.Equal(1, CInt(Program.Scalar(path, "SELECT pc_CollectionID FROM tblPlantCollections WHERE pc_PlantID = ?", id)))
                   Assert.Equal("1|100", Row(path, "SELECT in_AgeClassID, in_Girth FROM tblInspections WHERE in_PlantID = ?", id))
                   ' After the add, the Plants grid moves its current row to the new plant.
                   Assert.Equal("B - 13", p.grdData.CurrentRow.Cells("Plant_Ref").Value)
                   Assert.Empty(Ui.Messages)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub EditAPlant_AndItsCollections_ThenEditItsLatestInspection_AndViewItWhenTheDatabaseIsReadOnly()
        Ui.Run(Sub()
                   Dim path As String = ""
                   Dim main As ArboretumDB.mdiMain = PlantData.Start(path)
                   Dim p As ArboretumDB.frmPlants = Program.Child(Of ArboretumDB.frmPlants)(main)
                   p.cmdFind.PerformClick()
                   SelectPlant(p, "A - 1")
                   Dim loaded As String = "", editOffered As Boolean = False, inspectionDate As Date
                   Ui.OnShown(Of ArboretumDB.dlgPlant)(Sub(d)
                                                           ' Captures what the dialog loaded: title, block,
                                                           ' number, names, GPS, soil and the ticked
                                                           ' collections.
                                                           loaded = String.Join("|", d.Text, d.cboBlock.Text, d.txtPlantCode.Text, d.cboFamily.Text, d.cboGenus.Text, d.cboSpecies.Text, d.txtBotanicalName.Text, d.txtCommonName.Text, d.txtGPS.Text, d.cboSoilType.Text, String.Join(",", d.clbCollections.CheckedItems.Cast(Of Object)))
                                                           d.txtCommonName.Text = "Smooth Japanese maple"
                                                           d.txtNotes.Text = "By the gate"
                                                           ' Unticking removes the plant's row from
                                                           ' tblPlantCollections, which is checked below as
                                                           ' count 0.
                                                           d.clbCollections.SetItemChecked(d.clbCollections.Items.IndexOf("Autumn Colour"), False)
                                                           d.cmdAction.PerformClick()
                                                           CloseIfOpen(d)
                                                       End Sub)
                   Ui.OnShown(Of ArboretumDB.dlgPlantAskInspection)(Sub(a)
                                                                        editOffered = a.cmdEdit.Enabled
                                                                        ' Edit opens the plant's latest inspection, dated 1
                                                                        ' June 2023, not the 2020 one.
                                                                        a.cmdEdit.PerformClick()
                                                                    End Sub)
                   Ui.OnShown(Of ArboretumDB.dlgInspection)(Sub(i)
                                                                inspectionDate = i.dtpInspectionDate.Value.Date
                                                                i.txtNotes.Text = "Leaning more"
                                                                i.cmdAction.PerformClick()
                                                                CloseIfOpen(i)
                                                            End Sub)
                   p.cmdEdit.PerformClick()

                   Assert.Equal("Edit a Plant|A - Entrance Lawn|1|Sapindaceae|Acer|palmatum|Acer palmatum|Japanese maple|SU 12345 67890|Chalk|Autumn Colour", loaded)
                   Assert.True(editOffered)
                   Assert.Equal(#6/1/2023#, inspectionDate)
                   Assert.Equal("Smooth Japanese maple|By the gate", Row(path, "SELECT pl_CommonName, pl_Notes FROM tblPlants WHERE pl_ID = 1"))
                   Assert.Equal(0, CInt(Program.Scalar(path, "SELECT count(*) FROM tblPlantCollections WHERE pc_PlantID = 1")))
                   Assert.Equal("Leaning more", Program.Scalar(path, "SELECT in_Notes FROM tblInspections WHERE in_ID = 2"))
                   ' The grid row is refreshed from the saved plant without a new Find.
                   Assert.Equal("Smooth Japanese maple", p.grdData.CurrentRow.Cells("pl_CommonName").Value)

                   ' a read-only database opens the plant for viewing only
                   IO.File.SetAttributes(path, IO.FileAttributes.ReadOnly)
                   Try
                       ' Reopening is what makes the program notice the read-only file.
                       main.mnuRecent1.PerformClick()
                       Ui.Pump(300)
                       p = Program.Child(Of ArboretumDB.frmPlants)(main)
                       p.cmdFind.PerformClick()
                       Assert.Equal("View", p.cmdEdit.Text)
                       Assert.False(p.cmdAdd.Enabled)
                       Dim viewed As String = ""
                       Ui.OnShown(Of ArboretumDB.dlgPlant)(Sub(d)
                                                               ' In view mode the title and action button change,
                                                               ' and GroupBox1 is disabled so no field can be
                                                               ' edited.
                                                               viewed = d.Text & "|" & d.cmdAction.Text & "|" & d.GroupBox1.Enabled & "|" & d.txtCommonName.Text
                                                               d.cmdAction.PerformClick()
                                                               CloseIfOpen(d)
                                                           End Sub)
                       p.cmdEdit.PerformClick()
                       Assert.Equal("View a Plant|Close|False|Smooth Japanese maple", viewed)
                   Finally
                       ' This runs in Finally so that a failing assert does not leave the file
                       ' read-only for main.Close and later steps.
                       IO.File.SetAttributes(path, IO.FileAttributes.Normal)
                   End Try
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub DeleteAPlant_RemovesItWithItsInspectionsAndCollections()
        Ui.Run(Sub()
                   Dim path As String = ""
                   Dim main As ArboretumDB.mdiMain = PlantData.Start(path)
                   Dim p As ArboretumDB.frmPlants = Program.Child(Of ArboretumDB.frmPlants)(main)
                   p.cmdFind.PerformClick()
                   SelectPlant(p, "A - 1")
                   Dim shown As String = ""
                   ' Delete also opens dlgPlant, titled "Delete a Plant", so the plant can be
                   ' checked before its action button deletes it.
                   Ui.OnShown(Of ArboretumDB.dlgPlant)(Sub(d)
                                                           shown = d.Text & "|" & d.cmdAction.Text & "|" & d.txtCommonName.Text
                                                           d.cmdAction.PerformClick()
                                                           CloseIfOpen(d)
                                                       End Sub)
                   ' Answers the confirmation message that the action button raises.
                   Ui.Answers.Enqueue(DialogResult.Yes)
                   p.cmdDelete.PerformClick()

                   Assert.Equal("Delete a Plant|Delete|Japanese maple", shown)
                   Assert.Contains("Are you sure you want to delete this Plant?", Ui.Messages)
                   Assert.Equal(0, CInt(Program.Scalar(path, "SELECT count(*) FROM tblPlants WHERE pl_ID = 1")))
                   ' The plant's inspections and collection rows go with it, so no rows are left
                   ' pointing at pl_ID 1.
                   Assert.Equal(0, CInt(Program.Scalar(path, "SELECT count(*) FROM tblInspections WHERE in_PlantID = 1")))
                   Assert.Equal(0, CInt(Program.Scalar(path, "SELECT count(*) FROM tblPlantCollections WHERE pc_PlantID = 1")))
                   ' The list drops A - 1 without a new Find.
                   Assert.Equal({"A - 2", "A - 2/a", "B - 1", "B - 12"}, Column(p.grdData, "Plant_Ref"))

                   ' answering No keeps the plant
                   SelectPlant(p, "A - 2")
                   Ui.OnShown(Of ArboretumDB.dlgPlant)(Sub(d)
                                                           d.cmdAction.PerformClick()
                                                           d.cmdCancel.PerformClick()
                                                       End Sub)
                   ' With No queued, plant 2 is still in tblPlants after the same steps.
                   Ui.Answers.Enqueue(DialogResult.No)
                   p.cmdDelete.PerformClick()
                   Assert.Equal(1, CInt(Program.Scalar(path, "SELECT count(*) FROM tblPlants WHERE pl_ID = 2")))
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub BlockPlantAndSubCode_MustBeUnique_WhenAddingOrChangingThem()
        Ui.Run(Sub()
                   Dim path As String = ""
                   Dim main As ArboretumDB.mdiMain = PlantData.Start(path)
                   Dim p As ArboretumDB.frmPlants = Program.Child(Of ArboretumDB.frmPlants)(main)
                   p.cmdFind.PerformClick()
                   Dim stillOpen As Boolean = False
                   Ui.OnShown(Of ArboretumDB.dlgPlant)(Sub(d)
                                                           d.cboBlock.SelectedValue = 1
                                                           d.txtPlantCode.Text = "2"
                                                           ' "A" differs from the existing "a" only in case,
                                                           ' yet it is refused, so the check ignores case. The
                                                           ' dialog stays open for the second try.
                                                           d.txtPlantSubCode.Text = "A"
                                                           d.cmdAction.PerformClick()
                                                           stillOpen = d.Visible
                                                           ' "b" is free, so this save passes and closes the
                                                           ' dialog.
                                                           d.txtPlantSubCode.Text = "b"
                                                           d.cmdAction.PerformClick()
                                                           CloseIfOpen(d)
                                                       End Sub)
                   Ui.OnShown(Of ArboretumDB.dlgPlantAskInspection)(Sub(a) a.cmdSkip.PerformClick())
                   p.cmdAdd.PerformClick()
                   Assert.True(stillOpen)
                   ' There is exactly one message, so only the first attempt was refused.
                   Assert.Equal({"The Block/Plant/Subcode is already in use."}, Ui.Messages.ToArray)
                   ' The count is 2: the existing A - 2/a plus the new "b". The refused "A" never
                   ' reached the table.
                   Assert.Equal(2, CInt(Program.Scalar(path, "SELECT count(*) FROM tblPlants WHERE pl_BlockID = 1 AND pl_PlantCode = 2 AND pl_PlantSubCode IN ('a', 'b')")))

                   ' changing A - 2/a to A - 2 is refused; keeping its number and changing its name is not checked
                   SelectPlant(p, "A - 2/a")
                   Ui.Messages.Clear()
                   Ui.OnShown(Of ArboretumDB.dlgPlant)(Sub(d)
                                                           ' An empty sub-code would make A - 2/a into A - 2,
                                                           ' which plant 2 holds, so this save is refused.
                                                           d.txtPlantSubCode.Text = ""
                                                           d.cmdAction.PerformClick()
                                                           d.txtPlantSubCode.Text = "a"
                                                           d.txtCommonName.Text = "Pedunculate oak"
                                                           ' Same block, number and sub-code as the plant's own
                                                           ' row. The plant is not counted as clashing with
                                                           ' itself, so the name change saves.
                                                           d.cmdAction.PerformClick()
                                                           CloseIfOpen(d)
                                                       End Sub)
                   Ui.OnShown(Of ArboretumDB.dlgPlantAskInspection)(Sub(a) a.cmdSkip.PerformClick())
                   p.cmdEdit.PerformClick()
                   Assert.Equal({"The Block/Plant/Subcode is already in use."}, Ui.Messages.ToArray)
                   ' Plant 3 keeps sub-code "a", so the refused change left nothing behind.
                   Assert.Equal("a|Pedunculate oak", Row(path, "SELECT pl_PlantSubCode, pl_CommonName FROM tblPlants WHERE pl_ID = 3"))
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub PlantNumbers_ShowWithLeadingZeroes_ToTheDatabasesNumberOfDigits()
        Ui.Run(Sub()
                   Dim path As String = ""
                   Dim main As ArboretumDB.mdiMain = PlantData.Start(path)
                   ' The settings are written straight to the table. The reopen that follows makes
                   ' the program read them.
                   Exec(path, "UPDATE tblSettings SET se_ShowPlantNumberWithleadingZeroes = True, se_PlantNumberDigits = 4")
                   main.mnuRecent1.PerformClick()
                   Ui.Pump(300)
                   Dim p As ArboretumDB.frmPlants = Program.Child(Of ArboretumDB.frmPlants)(main)
                   p.cmdFind.PerformClick()
                   ' With leading zeroes on, the padded Plant_Ref_Sorted column is shown in place
                   ' of Plant_Ref.
                   Assert.True(p.grdData.Columns("Plant_Ref_Sorted").Visible)
                   Assert.False(p.grdData.Columns("Plant_Ref").Visible)
                   ' Four digits: 1 shows as 0001 and 12 as 0012. With the zeroes, the text order
                   ' matches the number order.
                   Assert.Equal({"A - 0001", "A - 0002", "A - 0002/a", "B - 0001", "B - 0012"}, Column(p.grdData, "Plant_Ref_Sorted"))

                   p.txtPlantCode.Text = "12"
                   p.cmdFind.PerformClick()
                   ' The filter box is padded the same way, so "12" becomes "0012".
                   Assert.Equal("0012", p.txtPlantCode.Text)
                   Assert.Equal({"B - 0012"}, Column(p.grdData, "Plant_Ref_Sorted"))

                   ' the plant dialog shows the same number of digits, and saving an unchanged number passes
                   Dim shown As String = ""
                   Ui.OnShown(Of ArboretumDB.dlgPlant)(Sub(d)
                                                           shown = d.txtPlantCode.Text
                                                           ' ValidateChildren runs the dialog's validation on
                                                           ' the padded "0012". The save below must then not
                                                           ' treat plant 5's own number as taken.
                                                           d.ValidateChildren()
                                                           d.txtCommonName.Text = "Durmast oak"
                                                           d.cmdAction.PerformClick()
                                                           CloseIfOpen(d)
                                                       End Sub)
                   Ui.OnShown(Of ArboretumDB.dlgPlantAskInspection)(Sub(a) a.cmdSkip.PerformClick())
                   p.cmdEdit.PerformClick()
                   Assert.Equal("0012", shown)
                   Assert.Equal("Durmast oak", Program.Scalar(path, "SELECT pl_CommonName FROM tblPlants WHERE pl_ID = 5"))

                   Dim suggested As String = ""
                   Ui.OnShown(Of ArboretumDB.dlgPlant)(Sub(d)
                                                           ' The highest code in block B is 12, so the
                                                           ' suggestion is 13, padded to "0013". The row is
                                                           ' stored as the number 13.
                                                           d.cmdNextPlantNo.PerformClick()
                                                           suggested = d.txtPlantCode.Text
                                                           d.cmdAction.PerformClick()
                                                           CloseIfOpen(d)
                                                       End Sub)
                   Ui.OnShown(Of ArboretumDB.dlgPlantAskInspection)(Sub(a) a.cmdSkip.PerformClick())
                   p.cmdAdd.PerformClick()
                   Assert.Equal("0013", suggested)
                   Assert.Equal(1, CInt(Program.Scalar(path, "SELECT count(*) FROM tblPlants WHERE pl_BlockID = 2 AND pl_PlantCode = 13")))
                   Assert.Empty(Ui.Messages)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub AnUnregisteredNewDatabase_RefusesThe51stPlant_AndDeletesOnceItHoldsMoreThan50()
        Ui.Run(Sub()
                   ' Uses its own database instead of PlantData, so the plant count starts from a
                   ' known zero.
                   Dim main As ArboretumDB.mdiMain = Program.Start()
                   Dim path As String = Program.NewDatabase(main)
                   Exec(path, "INSERT INTO tblBlocks (bl_ID, bl_Code, bl_Name) VALUES (1, 'A', 'Entrance Lawn')")
                   ' Writing 49 plants with SQL goes past the dialog and any limit it applies, so
                   ' the next add is the 50th.
                   For code As Integer = 1 To 49
                       Exec(path, "INSERT INTO tblPlants (pl_BlockID, pl_PlantCode, pl_PlantSubCode) VALUES (1, ?, '')", code)
                   Next
                   ' Reopening makes the program count the plants written behind its back.
                   main.mnuRecent1.PerformClick()
                   Ui.Pump(300)
                   Ui.Messages.Clear()
                   Dim p As ArboretumDB.frmPlants = Program.Child(Of ArboretumDB.frmPlants)(main)
                   ' The level is 0 on this unregistered database.
                   Assert.Equal(0, ArboretumDB.modGlobal.gobjSettings.RegisteredLevel)
                   p.cmdFind.PerformClick()

                   ' the 50th plant may be added
                   Ui.OnShown(Of ArboretumDB.dlgPlant)(Sub(d)
                                                           ' The 50th plant takes the next number and the
                                                           ' default block; nothing else is set.
                                                           d.cmdNextPlantNo.PerformClick()
                                                           d.cmdAction.PerformClick()
                                                           CloseIfOpen(d)
                                                       End Sub)
                   Ui.OnShown(Of ArboretumDB.dlgPlantAskInspection)(Sub(a) a.cmdSkip.PerformClick())
                   p.cmdAdd.PerformClick()
                   Assert.Equal(50, CInt(Program.Scalar(path, "SELECT count(*) FROM tblPlants")))
                   Assert.Empty(Ui.Messages)

                   ' the 51st is refused before the dialog opens
                   Dim opened As Boolean = False
                   ' The flag is read again after the Delete click further down. Delete opens
                   ' dlgPlant too, so it also shows that Delete's refusal comes before any dialog.
                   Ui.OnShown(Of ArboretumDB.dlgPlant)(Sub(d)
                                                           opened = True
                                                           d.cmdCancel.PerformClick()
                                                       End Sub)
                   p.cmdAdd.PerformClick()
                   ' The refusal is a message, not a dialog. The pump gives it time to arrive
                   ' before the asserts.
                   Ui.Pump(300)
                   Assert.False(opened)
                   Assert.Contains(Ui.Messages, Function(m) m.StartsWith("You can't add any more records"))
                   Assert.Equal(50, CInt(Program.Scalar(path, "SELECT count(*) FROM tblPlants")))

                   ' with more than 50 plants (written past the window) deleting is refused as well, and
                   ' the database opens only after registering
                   Exec(path, "INSERT INTO tblPlants (pl_BlockID, pl_PlantCode, pl_PlantSubCode) VALUES (1, 51, '')")
                   Try
                       Ui.Messages.Clear()
                       ' Nothing is selected first: the refusal comes before any plant is opened.
                       p.cmdDelete.PerformClick()
                       Ui.Pump(300)
                       Assert.False(opened)
                       Assert.Contains(Ui.Messages, Function(m) m.StartsWith("You can't delete any more records"))
                       ' The count stays at 51, so nothing was deleted.
                       Assert.Equal(51, CInt(Program.Scalar(path, "SELECT count(*) FROM tblPlants")))

                       Dim registration As Boolean = False
                       ' Cancel on the registration dialog leaves the database unopened.
                       Ui.OnShown(Of ArboretumDB.dlgSettingsReg)(Sub(r)
                                                                     registration = True
                                                                     r.Cancel_Button.PerformClick()
                                                                 End Sub)
                       main.mnuRecent1.PerformClick()
                       Ui.Pump(300)
                       Assert.True(registration)
                       Assert.Contains("This database must be registered before it can be viewed.", Ui.Messages)
                       ' Child returns Nothing, as no Plants window opened for the database.
                       Assert.Null(Program.Child(Of ArboretumDB.frmPlants)(main))
                   Finally
                       ' back to 50, so that the program opens it at the next start
                       Exec(path, "DELETE FROM tblPlants WHERE pl_PlantCode = 51")
                   End Try
                   main.Close()
               End Sub)
    End Sub

    ''' <summary>Opens the plant for editing from the Plants list and runs the action on its dialog.</summary>
    Private Shared Sub EditPlant(ByVal p As ArboretumDB.frmPlants, ByVal ref As String, ByVal action As Action(Of ArboretumDB.dlgPlant))
        ' The handlers are registered before the Edit click that opens the dialog.
        SelectPlant(p, ref)
        Ui.OnShown(Of ArboretumDB.dlgPlant)(Sub(d)
                                                ' The action runs on the open dialog. CloseIfOpen
                                                ' then closes it if the action neither saved nor
                                                ' cancelled.
                                                action(d)
                                                CloseIfOpen(d)
                                            End Sub)
        ' Skips the question about an inspection after a save, so the test continues without
        ' opening dlgInspection.
        Ui.OnShown(Of ArboretumDB.dlgPlantAskInspection)(Sub(a) a.cmdSkip.PerformClick())
        p.cmdEdit.PerformClick()
    End Sub

    ''' <summary>Picks a status in dlgChangeStatus, returns its note and saves.</summary>
    Private Shared Function ChangeStatusTo(ByVal d As ArboretumDB.dlgPlant, ByVal status As String) As String
        Dim note As String = ""
        Ui.OnShown(Of ArboretumDB.dlgChangeStatus)(Sub(c)
                                                       ' Finds the status by the text in the grid's second
                                                       ' column. First throws when no row has it.
                                                       Dim row As DataGridViewRow = c.grdData.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(1).Value.ToString = status)
                                                       c.grdData.CurrentCell = row.Cells(1)
                                                       ' Read after CurrentCell moves to the chosen row, so
                                                       ' the text describes that status.
                                                       note = c.lblComments.Text
                                                       c.cmdAction.PerformClick()
                                                       CloseIfOpen(c)
                                                   End Sub)
        ' The dlgChangeStatus handler is registered above, before this click.
        d.cmdChangePlantStatus.PerformClick()
        Return note
    End Function

    <Fact>
    Public Sub ChangeStatus_TakesThePlantOutOfItsCollections_AndClearsTheGpsUnlessTheStatusKeepsIt()
        Ui.Run(Sub()
                   Dim path As String = ""
                   Dim main As ArboretumDB.mdiMain = PlantData.Start(path)
                   Dim p As ArboretumDB.frmPlants = Program.Child(Of ArboretumDB.frmPlants)(main)
                   p.cmdFind.PerformClick()
                   Dim note As String = ""
                   ' Dead has ps_KeepGPS False. The plant gets status 1, loses its GPS and leaves
                   ' its collections.
                   EditPlant(p, "A - 1", Sub(d) note = ChangeStatusTo(d, "Dead"))
                   Assert.Contains("will remove the plant from Collections and will clear the plant's GPS Location.", note)
                   Assert.Contains(Ui.Messages, Function(m) m.StartsWith("Are you sure you want to change this Plant's Status?"))
                   ' The "1|" result means status 1 and an empty or NULL GPS, since Row shows both
                   ' the same way.
                   Assert.Equal("1|", Row(path, "SELECT pl_PlantStatusID, pl_GPS FROM tblPlants WHERE pl_ID = 1"))
                   Assert.Equal(0, CInt(Program.Scalar(path, "SELECT count(*) FROM tblPlantCollections WHERE pc_PlantID = 1")))

                   ' Moved has ps_KeepGPS True, so B - 1 keeps "SU 12400 67900" but still leaves
                   ' Autumn Colour.
                   EditPlant(p, "B - 1", Sub(d) note = ChangeStatusTo(d, "Moved"))
                   Assert.Contains("will remove the plant from Collections.", note)
                   Assert.Equal("2|SU 12400 67900", Row(path, "SELECT pl_PlantStatusID, pl_GPS FROM tblPlants WHERE pl_ID = 4"))
                   Assert.Equal(0, CInt(Program.Scalar(path, "SELECT count(*) FROM tblPlantCollections WHERE pc_PlantID = 4")))

                   ' picking the status it already has changes nothing
                   Ui.Messages.Clear()
                   Dim status As String = ""
                   EditPlant(p, "B - 1", Sub(d)
                                             ' The dialog shows the current status, Moved from the
                                             ' step above.
                                             status = d.lblPlantStatus.Text
                                             ChangeStatusTo(d, "Moved")
                                         End Sub)
                   Assert.Equal("Moved", status)
                   ' Choosing the status the plant already has gives this message and leaves the
                   ' row as it was.
                   Assert.Contains("Nothing has been changed.", Ui.Messages)
                   Assert.Equal("2|SU 12400 67900", Row(path, "SELECT pl_PlantStatusID, pl_GPS FROM tblPlants WHERE pl_ID = 4"))
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub GpsGridReference_IsCheckedAndTidied_AndOneFarFromTheArboretumIsWarnedOf()
        Ui.Run(Sub()
                   Dim path As String = ""
                   Dim main As ArboretumDB.mdiMain = PlantData.Start(path)
                   ' corners of the arboretum (View > Database Settings), centre SU 12500 67500
                   Exec(path, "UPDATE tblSettings SET se_PGISCoordinates = '412000,167000,413000,168000'")
                   ' The reopen makes the program read the new corners.
                   main.mnuRecent1.PerformClick()
                   Ui.Pump(300)
                   Ui.Messages.Clear()
                   Dim p As ArboretumDB.frmPlants = Program.Child(Of ArboretumDB.frmPlants)(main)
                   p.cmdFind.PerformClick()
                   Dim refused As Boolean = False, near As Boolean = True, far As String = ""
                   EditPlant(p, "A - 2", Sub(d)
                                             ' Three number groups do not form a valid grid
                                             ' reference, so the save is refused and the dialog
                                             ' stays visible.
                                             d.txtGPS.Text = "SU 123 456 789"
                                             d.cmdAction.PerformClick()
                                             refused = d.Visible
                                             ' In WinForms, Visible reads False for a control on a
                                             ' tab page that is not shown. The GPS tab must
                                             ' therefore be selected before lblGPSWarning.Visible
                                             ' is read.
                                             d.TabControl1.SelectTab(1)
                                             d.txtGPS.Text = "su 12300 67800"
                                             d.ValidateChildren()
                                             ' SU 12300 67800 is E 412300, N 167800. That is 200 m
                                             ' west and 300 m north of the centre (412500,
                                             ' 167500), about 361 m away, so no warning shows.
                                             near = d.lblGPSWarning.Visible
                                             d.txtGPS.Text = "su 20000 70000"
                                             d.ValidateChildren()
                                             ' SU 20000 70000 is E 420000, N 170000, which is 7500
                                             ' m east and 2500 m north of the centre. √(7500² +
                                             ' 2500²) ≈ 7906 m, shown as "7.91km".
                                             far = If(d.lblGPSWarning.Visible, d.lblGPSWarning.Text, "")
                                             ' The warning does not block the save: the far
                                             ' reference is stored.
                                             d.cmdAction.PerformClick()
                                         End Sub)
                   Assert.True(refused)
                   Assert.Contains(Ui.Messages, Function(m) m.StartsWith("The OS Grid Reference is invalid."))
                   Assert.False(near)
                   Assert.Equal("Warning: GPS is 7.91km from centre of Arboretum", far)
                   Assert.Equal("SU 20000 70000", Program.Scalar(path, "SELECT pl_GPS FROM tblPlants WHERE pl_ID = 2"))

                   ' the warning shows again when the plant is opened
                   Dim shown As String = ""
                   EditPlant(p, "A - 2", Sub(d)
                                             d.TabControl1.SelectTab(1)
                                             ' Opening the plant again works out the warning from
                                             ' the saved reference, giving the same text.
                                             shown = If(d.lblGPSWarning.Visible, d.lblGPSWarning.Text, "")
                                         End Sub)
                   Assert.Equal(far, shown)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub FindCommonName_FillsTheNames_AndNewAddsACommonName()
        Ui.Run(Sub()
                   Dim path As String = ""
                   Dim main As ArboretumDB.mdiMain = PlantData.Start(path)
                   Dim p As ArboretumDB.frmPlants = Program.Child(Of ArboretumDB.frmPlants)(main)
                   p.cmdFind.PerformClick()
                   Dim listed As String() = Nothing, picked As String = "", added As String() = Nothing, named As String = ""
                   Ui.OnShown(Of ArboretumDB.dlgPlant)(Sub(d)
                                                           ' A block and a new number are set first, so the
                                                           ' plant can be saved once the names are filled.
                                                           d.cboBlock.SelectedValue = 2
                                                           d.txtPlantCode.Text = "20"
                                                           ' by common name
                                                           d.txtCommonName.Text = "oak"
                                                           ' Nested handlers are registered inside the outer
                                                           ' one, before the click inside it that opens their
                                                           ' dialog.
                                                           Ui.OnShown(Of ArboretumDB.dlgSelectCommonNames)(Sub(s)
                                                                                                               listed = Column(s.grdData, "CnCommonNameDataGridViewTextBoxColumn")
                                                                                                               s.cmdSave.PerformClick()
                                                                                                           End Sub)
                                                           d.cmdCommonName.PerformClick()
                                                           ' Picking a common name also fills family, genus and
                                                           ' species, and the botanical name built from them.
                                                           picked = String.Join("|", d.txtCommonName.Text, d.cboFamily.Text, d.cboGenus.Text, d.cboSpecies.Text, d.txtBotanicalName.Text)

                                                           ' by family, genus and species, with a name that is not there yet
                                                           d.cboFamily.SelectedValue = 1
                                                           d.cboGenus.SelectedValue = 1
                                                           ' No common name is stored for Acer rubrum, so the
                                                           ' list below starts empty.
                                                           d.cboSpecies.Text = "rubrum"
                                                           Ui.OnShown(Of ArboretumDB.dlgSelectCommonNames)(Sub(s)
                                                                                                               Assert.Equal(0, s.grdData.Rows.Count)
                                                                                                               Ui.OnShown(Of ArboretumDB.dlgCommonName)(Sub(c)
                                                                                                                                                            c.txtCommonName.Text = "Red maple"
                                                                                                                                                            c.cmdAction.PerformClick()
                                                                                                                                                        End Sub)
                                                                                                               ' dlgCommonName adds "Red maple" for Acer rubrum,
                                                                                                               ' and the list then shows it.
                                                                                                               s.cmdNew.PerformClick()
                                                                                                               added = Column(s.grdData, "CnCommonNameDataGridViewTextBoxColumn")
                                                                                                               s.cmdSave.PerformClick()
                                                                                                           End Sub)
                                                           d.cmdFindFamily.PerformClick()
                                                           ' Choosing the new entry fills the common name, and
                                                           ' the botanical name reads "Acer rubrum".
                                                           named = d.txtCommonName.Text & "|" & d.txtBotanicalName.Text
                                                           d.cmdAction.PerformClick()
                                                           CloseIfOpen(d)
                                                       End Sub)
                   Ui.OnShown(Of ArboretumDB.dlgPlantAskInspection)(Sub(a) a.cmdSkip.PerformClick())
                   p.cmdAdd.PerformClick()

                   Assert.Equal({"English oak"}, listed)
                   Assert.Equal("English oak|Fagaceae|Quercus|robur|Quercus robur", picked)
                   Assert.Equal({"Red maple"}, added)
                   Assert.Equal("Red maple|Acer rubrum", named)
                   ' The new name is stored against genus 1 and species rubrum, so later searches
                   ' can find it.
                   Assert.Equal("1|rubrum", Row(path, "SELECT cm_GenusID, cn_Species FROM tblCommonNames WHERE cn_CommonName = 'Red maple'"))
                   Assert.Equal("1|rubrum|Red maple", Row(path, "SELECT pl_GenusID, pl_Species, pl_CommonName FROM tblPlants WHERE pl_BlockID = 2 AND pl_PlantCode = 20"))
                   Assert.Empty(Ui.Messages)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub Copy_FillsANewPlantFromAnotherPlant()
        Ui.Run(Sub()
                   Dim path As String = ""
                   Dim main As ArboretumDB.mdiMain = PlantData.Start(path)
                   ' Sets fields that PlantData leaves empty, so the copy can be seen carrying
                   ' them.
                   Exec(path, "UPDATE tblPlants SET pl_Cultivar = 'Osakazuki', pl_CountryOfOrigin = 'Japan', pl_Description = 'Red in autumn' WHERE pl_ID = 1")
                   Dim p As ArboretumDB.frmPlants = Program.Child(Of ArboretumDB.frmPlants)(main)
                   p.cmdFind.PerformClick()
                   Dim listed As String() = Nothing, copied As String = ""
                   Ui.OnShown(Of ArboretumDB.dlgPlant)(Sub(d)
                                                           ' The block and number are set before Copy, and Copy
                                                           ' keeps them: "B - Long Border|30".
                                                           d.cboBlock.SelectedValue = 2
                                                           d.txtPlantCode.Text = "30"
                                                           Ui.OnShown(Of ArboretumDB.dlgSelectPlant)(Sub(s)
                                                                                                         s.cboBlock.SelectedValue = 1
                                                                                                         ' Choosing block A lists its three plants for
                                                                                                         ' picking.
                                                                                                         s.cmdSelectBlock.PerformClick()
                                                                                                         listed = Column(s.grdData, "Plant_Ref")
                                                                                                         ' A - 1 is picked as the plant to copy from.
                                                                                                         s.grdData.CurrentCell = s.grdData.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("Plant_Ref").Value.ToString = "A - 1").Cells("Plant_Ref")
                                                                                                         s.cmdSave.PerformClick()
                                                                                                     End Sub)
                                                           d.cmdCopy.PerformClick()
                                                           copied = String.Join("|", d.cboBlock.Text, d.txtPlantCode.Text, d.cboFamily.Text, d.cboGenus.Text, d.cboSpecies.Text, d.txtCultivar.Text, d.txtCommonName.Text, d.txtCountry.Text, d.txtDescription.Text, d.cboSoilType.Text, d.txtGPS.Text)
                                                           d.cmdAction.PerformClick()
                                                           CloseIfOpen(d)
                                                       End Sub)
                   Ui.OnShown(Of ArboretumDB.dlgPlantAskInspection)(Sub(a) a.cmdSkip.PerformClick())
                   p.cmdAdd.PerformClick()

                   ' The listed plants are sorted before comparing, so only the set of references
                   ' is checked.
                   Assert.Equal({"A - 1", "A - 2", "A - 2/a"}, listed.OrderBy(Function(r) r).ToArray)
                   ' Everything from family to soil is copied. GPS, the last field, stays empty
                   ' because a position belongs to one plant.
                   Assert.Equal("B - Long Border|30|Sapindaceae|Acer|palmatum|Osakazuki|Japanese maple|Japan|Red in autumn|Chalk|", copied)
                   ' The saved row holds the copied genus, species, cultivar, country and soil 1,
                   ' with no GPS.
                   Assert.Equal("1|palmatum|Osakazuki|Japan|1|", Row(path, "SELECT pl_GenusID, pl_Species, pl_Cultivar, pl_CountryOfOrigin, pl_SoilTypeID, pl_GPS FROM tblPlants WHERE pl_BlockID = 2 AND pl_PlantCode = 30"))
                   Assert.Empty(Ui.Messages)
                   main.Close()
               End Sub)
    End Sub

    ''' <summary>Adds or edits a picture through dlgPicture.</summary>
    Private Shared Sub Picture(ByVal button As Button, ByVal file As String, ByVal caption As String, ByVal primary As Boolean)
        Ui.OnShown(Of ArboretumDB.dlgPicture)(Sub(dp)
                                                  ' Nothing means the existing file is kept when
                                                  ' editing. Otherwise the path is queued as the file
                                                  ' chooser's answer before Select is pressed.
                                                  If file IsNot Nothing Then
                                                      Ui.FileAnswers.Enqueue(file)
                                                      dp.cmdSelect.PerformClick()
                                                  End If
                                                  dp.txtCaption.Text = caption
                                                  dp.chkPrimary.Checked = primary
                                                  dp.cmdAction.PerformClick()
                                              End Sub)
        button.PerformClick()
    End Sub

    <Fact>
    Public Sub Pictures_AreAddedEditedMadePrimaryDeletedAndViewed()
        Ui.Run(Sub()
                   Dim path As String = ""
                   Dim main As ArboretumDB.mdiMain = PlantData.Start(path)
                   Dim p As ArboretumDB.frmPlants = Program.Child(Of ArboretumDB.frmPlants)(main)
                   p.cmdFind.PerformClick()
                   ' The leaves file is put in the same folder as trunk.png.
                   Dim trunk As String = Program.NewPath("trunk.png"), leaves As String = IO.Path.Combine(IO.Path.GetDirectoryName(trunk), "leaves.png")
                   ' The files hold one byte each. Only their paths are stored, and the asserts
                   ' below compare those.
                   IO.File.WriteAllBytes(trunk, {1})
                   IO.File.WriteAllBytes(leaves, {2})
                   EditPlant(p, "A - 2", Sub(d)
                                             d.TabControl1.SelectTab(5)
                                             Picture(d.cmdAddPicture, trunk, "Trunk", True)
                                             Picture(d.cmdAddPicture, leaves, "Leaves", False)
                                             ' Rows(1) is the second picture added, Leaves.
                                             d.grdData.CurrentCell = d.grdData.Rows(1).Cells(3)
                                             ' Making Leaves primary clears Trunk's primary flag,
                                             ' so the plant keeps one primary picture.
                                             Picture(d.cmdEditPicture, Nothing, "Autumn leaves", True)
                                             d.cmdAction.PerformClick()
                                         End Sub)
                   Assert.Equal("Trunk|" & trunk & "|False", Row(path, "SELECT pi_caption, pi_picture, pi_primary FROM tblPictures WHERE pi_plant_id = 2 AND pi_caption = 'Trunk'"))
                   Assert.Equal("Autumn leaves|" & leaves & "|True", Row(path, "SELECT pi_caption, pi_picture, pi_primary FROM tblPictures WHERE pi_plant_id = 2 AND pi_caption <> 'Trunk'"))
                   ' The Plants grid counts the plant's pictures: 2.
                   Assert.Equal("2", p.grdData.CurrentRow.Cells("PicCount").Value.ToString)

                   Dim pictures As String() = Nothing
                   EditPlant(p, "A - 2", Sub(d)
                                             d.TabControl1.SelectTab(5)
                                             ' Both pictures are listed before one is deleted.
                                             pictures = Column(d.grdData, d.grdData.Columns(3).Name)
                                             ' Row 0 is deleted. The remaining row is Leaves, as
                                             ' the View step below shows when the leaves file is
                                             ' removed.
                                             d.grdData.CurrentCell = d.grdData.Rows(0).Cells(3)
                                             d.cmdDeletePicture.PerformClick()
                                             d.cmdAction.PerformClick()
                                         End Sub)
                   Assert.Equal(2, pictures.Length)
                   Assert.Equal(1, CInt(Program.Scalar(path, "SELECT count(*) FROM tblPictures WHERE pi_plant_id = 2")))

                   ' View opens the file with the desktop's viewer (none here: Mono then reports that it
                   ' cannot run the file); a file that has gone is reported as such
                   Ui.Messages.Clear()
                   EditPlant(p, "A - 2", Sub(d)
                                             d.TabControl1.SelectTab(5)
                                             d.grdData.CurrentCell = d.grdData.Rows(0).Cells(3)
                                             ' The file still exists here, so this view does not
                                             ' raise the can't-be-found message.
                                             d.cmdViewPicture.PerformClick()
                                             IO.File.Delete(leaves)
                                             ' The same row now points at a deleted file and gives
                                             ' the message, which is counted exactly once.
                                             d.cmdViewPicture.PerformClick()
                                             d.cmdCancel.PerformClick()
                                         End Sub)
                   Assert.Equal(1, Ui.Messages.Where(Function(m) m = "Selected picture can't be found at this time.").Count)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub PrevAndNext_WalkThroughTheListedPlants()
        Ui.Run(Sub()
                   Dim path As String = ""
                   Dim main As ArboretumDB.mdiMain = PlantData.Start(path)
                   Dim p As ArboretumDB.frmPlants = Program.Child(Of ArboretumDB.frmPlants)(main)
                   p.cmdFind.PerformClick()
                   Dim seen As New List(Of String)
                   EditPlant(p, "A - 2/a", Sub(d)
                                               ' Each entry is the code, "/", the sub-code, then
                                               ' whether Prev and Next are enabled.
                                               seen.Add(d.txtPlantCode.Text & "/" & d.txtPlantSubCode.Text & " " & d.cmdPrev.Enabled & d.cmdNext.Enabled)
                                               d.cmdNext.PerformClick()
                                               seen.Add(d.txtPlantCode.Text & "/" & d.txtPlantSubCode.Text & " " & d.cmdPrev.Enabled & d.cmdNext.Enabled)
                                               d.cmdNext.PerformClick()
                                               seen.Add(d.txtPlantCode.Text & "/" & d.txtPlantSubCode.Text & " " & d.cmdPrev.Enabled & d.cmdNext.Enabled)
                                               ' Calls the protected OnKeyUp through reflection, as
                                               ' a real F7 press on the dialog would. F7 moves back
                                               ' one plant.
                                               GetType(Control).GetMethod("OnKeyUp", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(d, {New KeyEventArgs(Keys.F7)})
                                               seen.Add(d.txtPlantCode.Text & "/" & d.txtPlantSubCode.Text & " " & d.cmdPrev.Enabled & d.cmdNext.Enabled)
                                               ' a changed field is asked about before moving on
                                               d.txtNotes.Text = "changed"
                                               ' No leaves the dialog on the current plant, so the
                                               ' code read next is still B - 1's.
                                               Ui.Answers.Enqueue(DialogResult.No)
                                               d.cmdPrev.PerformClick()
                                               seen.Add(d.txtPlantCode.Text & "/" & d.txtPlantSubCode.Text)
                                               ' The notes are emptied again before Cancel, so no
                                               ' question about changes is left for Cancel.
                                               d.txtNotes.Text = ""
                                               d.cmdCancel.PerformClick()
                                           End Sub)
                   ' The walk goes A - 2/a, then B - 1, then B - 12, where Next is disabled as the
                   ' last row. F7 goes back to B - 1, and after No it stays at B - 1.
                   Assert.Equal({"2/a TrueTrue", "1/ TrueTrue", "12/ TrueFalse", "1/ TrueTrue", "1/"}, seen.ToArray)
                   Assert.Contains(Ui.Messages, Function(m) m.StartsWith("You have changed some of the details of this plant."))
                   ' The Plants grid follows the dialog and selects the plant it ended on.
                   Assert.Equal("B - 1", p.grdData.SelectedRows(0).Cells("Plant_Ref").Value)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub PrintOfOnePlant_WritesItsSheetWithTheLatestInspection()
        Ui.Run(Sub()
                   Dim path As String = ""
                   Dim main As ArboretumDB.mdiMain = PlantData.Start(path)
                   Dim p As ArboretumDB.frmPlants = Program.Child(Of ArboretumDB.frmPlants)(main)
                   p.cmdFind.PerformClick()
                   ' Deletes any earlier sheet, so the file read below is the one this Print
                   ' wrote.
                   Dim html As String = PrintFile()
                   EditPlant(p, "A - 1", Sub(d)
                                             d.cmdPrint.PerformClick()
                                             d.cmdCancel.PerformClick()
                                         End Sub)
                   ' The sheet shows the latest inspection's values (Mature, Urgent, Leaning,
                   ' Prune), not the 2020 ones.
                   Dim sheet As String = IO.File.ReadAllText(html)
                   Assert.Contains(">A - 1</td>", sheet)
                   Assert.Contains(">Entrance Lawn</td>", sheet)
                   Assert.Contains(">Japanese maple</td>", sheet)
                   Assert.Contains("Autumn Colour<br/>", sheet)
                   Assert.Contains(">Mature</td>", sheet)
                   Assert.Contains("PR - Prune<br/>", sheet)
                   Assert.Contains(">Urgent</td>", sheet)
                   Assert.Contains(">Leaning</td>", sheet)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub PlantsPrintAndExport_WriteTheChosenColumns_WithEastingsNorthingsLatitudeAndLongitude()
        Ui.Run(Sub()
                   Dim path As String = ""
                   Dim main As ArboretumDB.mdiMain = PlantData.Start(path)
                   Dim p As ArboretumDB.frmPlants = Program.Child(Of ArboretumDB.frmPlants)(main)
                   p.cmdFind.PerformClick()

                   Dim html As String = PrintFile(), title As String = ""
                   Ui.OnShown(Of ArboretumDB.dlgColumns)(Sub(dlg)
                                                             title = dlg.Text
                                                             ' Ticks Girth for the print only, so the page gets a
                                                             ' Girth column.
                                                             Tick(dlg, "Girth", True)
                                                             dlg.cmdOK.PerformClick()
                                                         End Sub)
                   p.cmdPrint.PerformClick()
                   Assert.Equal("Plants for Print", title)
                   Dim page As String = IO.File.ReadAllText(html)
                   Assert.Contains("<th><b>Plant Ref</b></th>", page)
                   Assert.Contains("<th><b>Girth</b></th>", page)
                   Assert.Contains("<td>A - 2/a</td>", page)
                   ' 120 is A - 1's latest girth. It is formatted with the current culture, like
                   ' the page, so the assert holds whatever the decimal separator is.
                   Assert.Contains("<td>" & 120D.ToString("0.00") & "</td>", page)

                   Dim xlsx As String = Program.NewPath("Plants.xlsx"), csv As String = Program.NewPath("Plants.csv"), button As String = ""
                   ' The same steps run once per file. Each file's name is queued as the file
                   ' chooser's answer: the .xlsx is read back as a worksheet, the .csv as text
                   ' lines.
                   For Each file As String In {xlsx, csv}
                       Ui.OnShown(Of ArboretumDB.dlgColumns)(Sub(dlg)
                                                                 button = dlg.cmdOK.Text
                                                                 ' Reset gives the default columns, so the export
                                                                 ' columns do not depend on the Girth tick above.
                                                                 dlg.cmdReset.PerformClick()
                                                                 dlg.cmdOK.PerformClick()
                                                             End Sub)
                       Ui.FileAnswers.Enqueue(file)
                       p.cmdExport.PerformClick()
                   Next
                   Assert.Equal("Export", button)
                   Dim ws As ExcelWorksheet = Program.Sheet(xlsx)
                   ' The default export adds Eastings, Northings, Latitude and Longitude, all
                   ' worked out from the GPS column.
                   Assert.Equal({"Plant Ref", "Botanical Name", "Common Name", "GPS", "Eastings", "Northings", "Latitude", "Longitude"},
                                Enumerable.Range(1, 8).Select(Function(c) ws.Cells(1, c).Text).ToArray)
                   ' SU 12345 67890 becomes E 412345, N 167890. The SU square adds 400000 to the
                   ' easting and 100000 to the northing.
                   Assert.Equal({"A - 1", "Acer palmatum", "Japanese maple", "SU 12345 67890", "412345", "167890"},
                                Enumerable.Range(1, 6).Select(Function(c) ws.Cells(2, c).Text).ToArray)
                   ' The ranges are wide; the exact latitude and longitude are checked in the OSGB
                   ' tests.
                   Assert.InRange(CDbl(ws.Cells(2, 7).Value), 51.3, 51.5)
                   Assert.InRange(CDbl(ws.Cells(2, 8).Value), -1.9, -1.7)
                   Assert.Equal("A - 2", ws.Cells(3, 1).Text)
                   ' A - 2 has no GPS, so its Eastings cell is empty.
                   Assert.Equal("", ws.Cells(3, 5).Text)
                   Dim lines As String() = IO.File.ReadAllLines(csv)
                   ' One header line plus the five listed plants.
                   Assert.Equal(6, lines.Length)
                   ' Text is quoted and every line ends with a comma, the header included.
                   Assert.Equal("""Plant Ref"",""Botanical Name"",""Common Name"",""GPS"",""Eastings"",""Northings"",""Latitude"",""Longitude"",", lines(0))
                   ' lines(4) is the fifth line, B - 1. Its eastings and northings are written
                   ' unquoted as numbers.
                   Assert.StartsWith("""B - 1"",""Acer campestre"",""Field maple"",""SU 12400 67900"",412400,167900,", lines(4))
                   Assert.Contains(Ui.Messages, Function(m) m = "Export Complete")
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub PocketGisExport_WritesTheListedPlantsThatHaveAGridReference()
        Ui.Run(Sub()
                   Dim path As String = ""
                   Dim main As ArboretumDB.mdiMain = PlantData.Start(path)
                   Dim p As ArboretumDB.frmPlants = Program.Child(Of ArboretumDB.frmPlants)(main)
                   ' The Acer filter lists A - 1 and B - 1, which both have a GPS reference,
                   ' giving a header and two rows.
                   p.cboGenus.SelectedValue = 1
                   p.cmdFind.PerformClick()
                   Dim file As String = Program.NewPath("pgis.csv")
                   Ui.OnShown(Of ArboretumDB.dlgColumns)(Sub(dlg)
                                                             Assert.True(dlg.fraPGIS.Visible)
                                                             ' The choice of Android is kept as the PocketGISType
                                                             ' setting, which is checked below.
                                                             dlg.optAndroid.Checked = True
                                                             dlg.cmdPGIS.PerformClick()
                                                         End Sub)
                   Ui.FileAnswers.Enqueue(file)
                   p.cmdExport.PerformClick()

                   Assert.Equal("Android", GetSetting("ArboretumDB", "Settings", "PocketGISType", ""))
                   Dim lines As String() = IO.File.ReadAllLines(file)
                   Assert.StartsWith("Easting,Northing,Height,Block,Plant Code,PlantSubCode,Family,Genus,Species,", lines(0))
                   Assert.Equal(3, lines.Length)
                   ' The fields are easting, northing, height 0 and quoted block, then the
                   ' unquoted number and the quoted names. Then come the latest inspection's date
                   ' as 20230601, its age, condition and category, and "Labelled;".
                   Assert.StartsWith("412345,167890,0,""A"",1,"""",""Sapindaceae"",""Acer"",""palmatum"","""","""",""Japanese maple"",20230601,""Mature"",""Good"",""A1"",""Labelled;"",", lines(1))
                   ' The required work code and its timeframe come from inspection 2.
                   Assert.Contains(",""PR"",""Urgent"",", lines(1))
                   Assert.StartsWith("412400,167900,0,""B"",1,", lines(2))
                   ' B - 1's row carries Fell and One Year from inspection 4.
                   Assert.Contains(",""FL"",""One Year"",", lines(2))
                   Assert.Contains(Ui.Messages, Function(m) m = "Export Complete")
                   main.Close()
               End Sub)
    End Sub

    ''' <summary>A click on a column header, as the grid raises it.</summary>
    Friend Shared Sub ClickHeader(ByVal grid As DataGridView, ByVal column As String)
        ' Row index -1 is the header row. The mouse arguments describe one left click.
        Dim args As New DataGridViewCellMouseEventArgs(grid.Columns(column).Index, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        ' Calls the protected OnColumnHeaderMouseClick, which raises ColumnHeaderMouseClick for
        ' the program's handler as a real click would.
        GetType(DataGridView).GetMethod("OnColumnHeaderMouseClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(grid, {args})
    End Sub

    ''' <summary>F3 pressed on the window (KeyPreview) and a press on the arrow picture.</summary>
    Friend Shared Sub PressF3(ByVal frm As Form)
        ' Calls the protected OnKeyUp on the form, as an F3 press would raise KeyUp.
        GetType(Control).GetMethod("OnKeyUp", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, {New KeyEventArgs(Keys.F3)})
    End Sub

    Friend Shared Sub PressArrow(ByVal arrow As PictureBox)
        ' Calls the protected OnMouseDown on the picture, as a left press would raise MouseDown.
        GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(arrow, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
    End Sub

    <Fact>
    Public Sub PlantsWindow_SortsByAColumnHeader_AndF3OrTheArrowHidesAndShowsTheSearchPanel()
        Ui.Run(Sub()
                   Dim path As String = ""
                   Dim main As ArboretumDB.mdiMain = PlantData.Start(path)
                   Dim p As ArboretumDB.frmPlants = Program.Child(Of ArboretumDB.frmPlants)(main)
                   p.cmdFind.PerformClick()

                   ' The first click on the already ascending list sorts it descending and sets
                   ' the header's sort glyph to match.
                   ClickHeader(p.grdData, "Plant_Ref")
                   Assert.Equal({"B - 12", "B - 1", "A - 2/a", "A - 2", "A - 1"}, Column(p.grdData, "Plant_Ref"))
                   Assert.Equal(SortOrder.Descending, p.grdData.Columns("Plant_Ref").HeaderCell.SortGlyphDirection)
                   ' A second click sorts the list ascending again.
                   ClickHeader(p.grdData, "Plant_Ref")
                   Assert.Equal({"A - 1", "A - 2", "A - 2/a", "B - 1", "B - 12"}, Column(p.grdData, "Plant_Ref"))
                   ' age class and condition sort by their display order, not their names
                   ClickHeader(p.grdData, "ac_Name")
                   Assert.Equal({"Young", "Mature", "Mature"}, Column(p.grdData, "ac_Name").Where(Function(a) a <> "").ToArray)
                   ClickHeader(p.grdData, "co_Name")
                   Assert.Equal({"Good", "Poor", "Poor"}, Column(p.grdData, "co_Name").Where(Function(a) a <> "").ToArray)

                   ' At 282 the search panel is open and at 6 it is hidden. F3 and the arrow each
                   ' toggle between the two widths.
                   Assert.Equal(282, p.Panel1.Width)
                   PressF3(p)
                   Assert.Equal(6, p.Panel1.Width)
                   PressF3(p)
                   Assert.Equal(282, p.Panel1.Width)
                   PressArrow(p.PictureBox1)
                   Assert.Equal(6, p.Panel1.Width)
                   PressArrow(p.PictureBox1)
                   Assert.Equal(282, p.Panel1.Width)
                   Assert.Empty(Ui.Messages)
                   main.Close()
               End Sub)
    End Sub

End Class
