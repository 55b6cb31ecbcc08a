Imports System.Data.OleDb

''' <summary>
''' A small arboretum written into a database the program made: two blocks, four plants, their
''' inspections (older and latest) with required work, two staff and four work schedule rows.
''' </summary>
Friend NotInheritable Class WorkData

    ''' <summary>
    ''' Plant 1 (A - 1): an older inspection (1, FL unallocated) and its latest (2: PR, DW
    ''' unallocated). Plant 2 (A - 2): latest inspection 3 with FL allocated. Plant 3 (B - 1): an
    ''' older inspection (4, FL unallocated) and a latest one with no work (5). Plant 4 (B - 2):
    ''' latest inspection 6 with PR unallocated and FL allocated. Inspections 2 and 3 carry risk
    ''' assessments (the upgrade chain's zoning, risk acceptability and inspection type lists; 3 is type 2). Staff: Alice,
    ''' Bob, Carol. Schedule: 1 (Alice, A - 1, done 1 Mar 2021), 2 (Bob, B - 1, done 2 Mar 2021),
    ''' 3 (Alice, A - 2, open), 4 (Bob, B - 2, open).
    ''' </summary>
    Public Shared Sub Fill(ByVal path As String)
        ' Every row below gives a fixed id and refers to other rows by id (plants to blocks and
        ' genera, inspections to plants, work to inspections), so ClearLookups runs before any
        ' insert.
        Program.ClearLookups(path)
        ' Two blocks with codes A and B; both genera sit under family 1. The plant references such
        ' as "A - 1" are built from block code and plant code. The three staff rows take ids 1 to
        ' 3, which the tests pick with SelectedValue.
        For Each sql As String In {
            "INSERT INTO tblBlocks (bl_ID, bl_Code, bl_Name) VALUES (1, 'A', 'Entrance Lawn')",
            "INSERT INTO tblBlocks (bl_ID, bl_Code, bl_Name) VALUES (2, 'B', 'Long Border')",
            "INSERT INTO tblFamily (fa_ID, fa_Name, fa_Classification) VALUES (1, 'Sapindaceae', 'Angiosperms (Broadleaved)')",
            "INSERT INTO tblGenera (ge_ID, ge_GenusName, ge_FamilyID) VALUES (1, 'Acer', 1)",
            "INSERT INTO tblGenera (ge_ID, ge_GenusName, ge_FamilyID) VALUES (2, 'Quercus', 1)",
            "INSERT INTO tblAgeClass (ac_id, ac_Name, ac_DisplayOrder) VALUES (1, 'Mature', 1)",
            "INSERT INTO tblTimeframe (tf_ID, tf_Description, tf_DisplayOrder) VALUES (1, 'Urgent', 1)",
            "INSERT INTO tblTimeframe (tf_ID, tf_Description, tf_DisplayOrder) VALUES (2, 'One Year', 2)",
            "INSERT INTO tblRequiredWork (rw_ID, rw_Code, rw_Description) VALUES (1, 'PR', 'Prune')",
            "INSERT INTO tblRequiredWork (rw_ID, rw_Code, rw_Description) VALUES (2, 'DW', 'Deadwood')",
            "INSERT INTO tblRequiredWork (rw_ID, rw_Code, rw_Description) VALUES (3, 'FL', 'Fell')",
            "INSERT INTO tblStaff (st_id, st_name, st_description) VALUES (1, 'Alice', '')",
            "INSERT INTO tblStaff (st_id, st_name, st_description) VALUES (2, 'Bob', '')",
            "INSERT INTO tblStaff (st_id, st_name, st_description) VALUES (3, 'Carol', '')"}
            Exec(path, sql)
        Next
        ' Each row is pl_ID, block, plant code, genus, species, GPS and common name, in the order
        ' of the placeholders below. Sub code, subspecies and cultivar are always empty, and plant
        ' 2 has an empty GPS.
        Dim plants As Object()() = {
            New Object() {1, 1, 1, 1, "palmatum", "SU 12345 67890", "Japanese maple"},
            New Object() {2, 1, 2, 2, "robur", "", "Oak"},
            New Object() {3, 2, 1, 1, "campestre", "SU 12400 67900", "Field maple"},
            New Object() {4, 2, 2, 2, "petraea", "SU 12500 68000", "Sessile oak"}}
        For Each p As Object() In plants
            ' p is an Object() passed where Exec takes its values, so it binds as the whole
            ' parameter list. OleDb fills the ? placeholders by position, not by name.
            Exec(path, "INSERT INTO tblPlants (pl_ID, pl_BlockID, pl_PlantCode, pl_PlantSubCode, pl_GenusID, pl_Species, pl_SubSpecies, pl_Cultivar, pl_GPS, pl_CommonName) VALUES (?, ?, ?, '', ?, ?, '', '', ?, ?)", p)
        Next
        ' in_ID, plant, date, timeframe, zoning, risk acceptability, last risk inspection, inspected by, inspection type
        Dim inspections As Object()() = {
            New Object() {1, 1, #5/1/2020#, 1, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, 1},
            New Object() {2, 1, #6/1/2023#, 1, 1, 2, #6/1/2023#, "Jones", 1},
            New Object() {3, 2, #6/2/2023#, 1, 2, 1, #5/1/2023#, "Smith", 2},
            New Object() {4, 3, #1/1/2021#, 1, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, 1},
            New Object() {5, 3, #7/1/2023#, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, 1},
            New Object() {6, 4, #6/3/2023#, 2, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, 1}}
        ' DBNull.Value stores NULL, so inspections 1, 4, 5 and 6 carry no risk assessment and
        ' inspection 5 has no timeframe. Every inspection gets age class 1, height 12.5 and the
        ' comment Near path, which the allocation test reads back from the work schedule.
        For Each i As Object() In inspections
            Exec(path, "INSERT INTO tblInspections (in_ID, in_PlantID, in_Date, in_TimeframeID, in_ZoningID, in_RiskAcceptabilityID, in_LastRiskInspection, in_RiskInspectedBy, in_InspectionTypeID, in_AgeClassID, in_Height, in_HasRequiredWork, in_WorkComment) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, 1, 12.5, True, 'Near path')", i)
        Next
        ' inspection, required work, allocated
        For Each w As Integer() In New Integer()() {New Integer() {1, 3, 0}, New Integer() {2, 1, 0}, New Integer() {2, 2, 0}, New Integer() {3, 3, 1}, New Integer() {4, 3, 0}, New Integer() {6, 1, 0}, New Integer() {6, 3, 1}}
            ' w(2) = 1 turns the 0/1 flag into the Boolean that iw_allocated takes. Of the seven
            ' rows, only the FL rows of inspections 3 and 6 start allocated, so five start
            ' unallocated.
            Exec(path, "INSERT INTO tblInspectionRequiredWork (iw_InspectionID, iw_RequiredWorkID, iw_allocated) VALUES (?, ?, ?)", w(0), w(1), w(2) = 1)
        Next
        ' ws_id, staff, plant, block, code, allocated, complete
        Dim work As Object()() = {
            New Object() {1, 1, 1, 1, "A", 1, "PR", #2/1/2021#, #3/1/2021#},
            New Object() {2, 2, 3, 2, "B", 1, "FL", #2/2/2021#, #3/2/2021#},
            New Object() {3, 1, 2, 1, "A", 2, "FL", #6/5/2023#, DBNull.Value},
            New Object() {4, 2, 4, 2, "B", 2, "PR", #6/6/2023#, DBNull.Value}}
        ' Each row fills the first nine placeholders in order: ws_id, staff, plant, block id,
        ' block code, plant code, codes, date allocated and date complete; the rest are constants.
        ' Rows 3 and 4 have no completion date, so they are the open work.
        For Each w As Object() In work
            Exec(path, "INSERT INTO tblWorkSchedule (ws_id, ws_staff_id, ws_plant_id, ws_BlockID, ws_BlockCode, ws_PlantCode, ws_codes, ws_date_allocated, ws_date_complete, ws_PlantSubCode, ws_botanical_name, ws_text, ws_GPS, ws_CommonName, ws_BlockName, ws_Height, ws_AgeClass, ws_WorkComment) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, '', 'Acer', 'Work', 'SU 12345 67890', 'Maple', 'Block', '12', 'Mature', '')", w)
        Next
    End Sub

    ''' <summary>Starts the program on a new database holding the data above; forgets the start's messages.</summary>
    Public Shared Function Start(ByRef path As String) As ArboretumDB.mdiMain
        ' path is ByRef, so the caller gets the new database's path back along with the main
        ' window.
        Dim main As ArboretumDB.mdiMain = Program.Start()
        path = Program.NewDatabase(main)
        Fill(path)
        ' Cleared after Fill, so a test's message assertions see only what its own clicks showed.
        Ui.Messages.Clear()
        Return main
    End Function

    ''' <summary>Errors met while driving a modal dialog; Rethrow raises the first.</summary>
    Private Shared ReadOnly _dialogErrors As New List(Of Exception)

    ''' <summary>
    ''' Runs action once on the first shown form of type T: a modal dialog the next click opens.
    ''' An error closes the dialog and is kept for Rethrow.
    ''' </summary>
    Public Shared Sub WhenShown(Of T As Form)(ByVal action As Action(Of T))
        ' Nothing is opened here; the timer is only armed. The next click that opens a modal T
        ' returns only after that dialog closes, and the ticks meanwhile run inside the dialog's
        ' message loop.
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim frm As T = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) f.Visible)
                                   If frm Is Nothing Then Return
                                   ' Stopped and disposed on the first tick that finds a visible
                                   ' T, so action runs once. The dialog is closed here only on
                                   ' failure; on success, action must close it itself, as the
                                   ' tests do with cmdAction or cmdClose.
                                   timer.Stop()
                                   timer.Dispose()
                                   Try
                                       action(frm)
                                   Catch ex As Exception
                                       ' An exception thrown out of the tick would surface in the
                                       ' dialog's message loop rather than the test, so it is
                                       ' stored. Closing the form ends the modal call, so the
                                       ' click returns and Rethrow can report it.
                                       _dialogErrors.Add(ex)
                                       frm.Close()
                                   End Try
                               End Sub
        timer.Start()
    End Sub

    Public Shared Sub Rethrow()
        If _dialogErrors.Count = 0 Then Return
        Dim ex As Exception = _dialogErrors(0)
        ' The list is shared by every test, so it is emptied before throwing. Any errors after the
        ' first go with it.
        _dialogErrors.Clear()
        Throw New Exception("In the dialog: " & ex.Message, ex)
    End Sub

End Class

''' <summary>
''' View > Work Schedule (Plants Requiring Work, Work Schedule) and View > Maintenance > Work
''' Schedule Maintenance, run through their windows on a database the program made.
''' </summary>
Public Class WorkTests

    <Fact>
    Public Sub PlantsRequiringWork_AllocatesTheSelectedPlantsToAMemberOfStaff()
        Ui.Run(Sub()
                   Dim path As String = ""
                   Dim main As ArboretumDB.mdiMain = WorkData.Start(path)
                   main.mnuView_PlantsRequiringWork.PerformClick()
                   Ui.Pump(200)
                   ' Program.Child finds the Plants Requiring Work window that the menu click
                   ' opened as a child of main.
                   Dim frm As ArboretumDB.frmWork = Program.Child(Of ArboretumDB.frmWork)(main)

                   ' Block 1 narrows the list to block A. There only A - 1 has unallocated work on
                   ' its latest inspection, because A - 2's only work is already allocated.
                   frm.cboBlock.SelectedValue = 1
                   frm.cmdFind.PerformClick()
                   Assert.Equal({"A - 1"}, Program.Column(frm.grdData, "Plant_Ref"))
                   ' Toggle ticks every listed row, here the one plant. Staff 2 and the date are
                   ' what the allocation will record.
                   frm.cmdToggle.PerformClick()
                   frm.cboStaff.SelectedValue = 2
                   frm.dtpDate.Value = #3/1/2024#
                   ' Yes answers the confirmation box, whose text gives the plant count and the
                   ' staff member.
                   Ui.Answers.Enqueue(DialogResult.Yes)
                   frm.cmdAllocate.PerformClick()

                   Assert.Contains(Ui.Messages, Function(m) m.Contains("allocate the work on 1 plants to Bob"))
                   Assert.Equal(0, frm.grdData.Rows.Count)
                   ' The new schedule row joins the codes as "DW PR" and their descriptions as
                   ' "Deadwood, Prune". It copies the genus and species, common name and GPS, plus
                   ' the inspection's height, age class and comment.
                   Assert.Equal("DW PR|Deadwood, Prune|A - 1|Acer palmatum|Japanese maple|12.5|Mature|Near path|SU 12345 67890",
                                Program.Scalar(path, "SELECT ws_codes + '|' + ws_text + '|' + ws_plant + '|' + ws_botanical_name + '|' + ws_CommonName + '|' + ws_Height + '|' + ws_AgeClass + '|' + ws_WorkComment + '|' + ws_GPS FROM tblWorkSchedule WHERE ws_staff_id = 2 AND ws_plant_id = 1"))
                   Assert.Equal(#3/1/2024#, CDate(Program.Scalar(path, "SELECT ws_date_allocated FROM tblWorkSchedule WHERE ws_staff_id = 2 AND ws_plant_id = 1")))
                   ' Every work row of inspection 2 is now marked allocated, so none is left
                   ' unallocated.
                   Assert.Equal(0, CInt(Program.Scalar(path, "SELECT count(*) FROM tblInspectionRequiredWork WHERE iw_InspectionID = 2 AND iw_allocated = False")))

                   ' Reset clears the fields and the list; Find then lists the other block's plant.
                   frm.cmdReset.PerformClick()
                   Assert.Equal("", frm.cboBlock.Text)
                   frm.cmdFind.PerformClick()
                   ' A - 1 is gone from the unfiltered list because its work was just allocated; B
                   ' - 2 still has its unallocated PR.
                   Assert.Equal({"B - 2"}, Program.Column(frm.grdData, "Plant_Ref"))
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub PlantsRequiringWork_ListsOnlyTheLatestInspectionsUnallocatedWork()
        Ui.Run(Sub()
                   Dim path As String = ""
                   Dim main As ArboretumDB.mdiMain = WorkData.Start(path)
                   main.mnuView_PlantsRequiringWork.PerformClick()
                   Ui.Pump(200)
                   Dim frm As ArboretumDB.frmWork = Program.Child(Of ArboretumDB.frmWork)(main)
                   frm.cmdFind.PerformClick()
                   ' Plant 1 shows its latest inspection's work, not the older FL; plant 4 its PR, not
                   ' the allocated FL; plant 2 (all allocated) and plant 3 (work only on an older
                   ' inspection) are not listed.
                   Assert.Equal({"A - 1", "B - 2"}, Program.Column(frm.grdData, "Plant_Ref"))
                   ' Codes within a plant are joined DW before PR, not in rw_ID order (PR is 1, DW
                   ' is 2), and the descriptions follow the same order with a comma between them.
                   Assert.Equal({"DW PR", "PR"}, Program.Column(frm.grdData, "rw_Codes"))
                   Assert.Equal({"Deadwood, Prune", "Prune"}, Program.Column(frm.grdData, "rw_Descriptions"))

                   ' Allocating needs a member of staff and a ticked plant.
                   frm.cmdAllocate.PerformClick()
                   frm.cboStaff.SelectedValue = 3
                   frm.cmdAllocate.PerformClick()
                   Assert.Equal({"You must select someone to allocate the work to.", "You must select at least one plant."}, Ui.Messages.ToArray)

                   ' Ticks both listed plants, and Yes confirms. Each plant gets a schedule row of
                   ' its own for staff 3, so the count is 2.
                   frm.cmdToggle.PerformClick()
                   Ui.Answers.Enqueue(DialogResult.Yes)
                   frm.cmdAllocate.PerformClick()
                   Assert.Equal(0, frm.grdData.Rows.Count)
                   Assert.Equal(2, CInt(Program.Scalar(path, "SELECT count(*) FROM tblWorkSchedule WHERE ws_staff_id = 3")))
                   ' The older inspections' work stays unallocated.
                   Assert.Equal(2, CInt(Program.Scalar(path, "SELECT count(*) FROM tblInspectionRequiredWork WHERE iw_allocated = False")))
                   main.Close()
               End Sub)
    End Sub

    ''' <summary>View > Work Schedule > Work Schedule, the window open on the data above.</summary>
    Private Shared Function Schedule(ByRef path As String, ByRef main As ArboretumDB.mdiMain) As ArboretumDB.frmSchedule
        ' main and path are both ByRef, so the test gets the window and the database along with
        ' the schedule form.
        main = WorkData.Start(path)
        main.mnuView_WorkSchedule.PerformClick()
        Ui.Pump(200)
        Return Program.Child(Of ArboretumDB.frmSchedule)(main)
    End Function

    <Fact>
    Public Sub WorkSchedule_FindsByBlockPlantWhoAndCompletion_AndResets()
        Ui.Run(Sub()
                   Dim path As String = "", main As ArboretumDB.mdiMain = Nothing
                   Dim frm As ArboretumDB.frmSchedule = Schedule(path, main)
                   frm.cmdFind.PerformClick()
                   ' By default only open work is listed: rows 3 and 4, whose completion dates are
                   ' empty.
                   Assert.Equal({"3", "4"}, Program.Column(frm.grdData, "ws_id"))
                   frm.chkCompletedWork.Checked = True
                   frm.cmdFind.PerformClick()
                   ' With completed work included, all four rows show. They are ordered like their
                   ' plants, A - 1, A - 2, B - 1, B - 2, not by ws_id.
                   Assert.Equal({"1", "3", "2", "4"}, Program.Column(frm.grdData, "ws_id"))
                   frm.cboBlock.SelectedValue = 1
                   frm.cmdFind.PerformClick()
                   ' Block 1 keeps the rows on block A: 1 and 3.
                   Assert.Equal({"1", "3"}, Program.Column(frm.grdData, "ws_id"))
                   frm.cboBlock.SelectedValue = 2
                   ' Block 2 with plant code 1 picks B - 1. Its only row, 2, is completed work and
                   ' is still listed because the completed box stays ticked.
                   frm.txtPlantCode.Text = "1"
                   frm.cmdFind.PerformClick()
                   Assert.Equal({"2"}, Program.Column(frm.grdData, "ws_id"))

                   frm.cmdReset.PerformClick()
                   ' Reset empties the list as well as the block and plant code fields.
                   Assert.Equal(0, frm.grdData.Rows.Count)
                   Assert.Equal("", frm.cboBlock.Text & frm.txtPlantCode.Text)
                   frm.cboStaff.SelectedValue = 2
                   frm.cmdFind.PerformClick()
                   ' Staff 2 owns rows 2 and 4, yet only open row 4 is found, so completed work is
                   ' no longer included after Reset. The record label uses the singular for one
                   ' row.
                   Assert.Equal({"4"}, Program.Column(frm.grdData, "ws_id"))
                   Assert.Equal("1 Plant Found", frm.lblRecords.Text)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub WorkSchedule_AddsWorkForAPlantThroughTheAddDialog()
        Ui.Run(Sub()
                   Dim path As String = "", main As ArboretumDB.mdiMain = Nothing
                   Dim frm As ArboretumDB.frmSchedule = Schedule(path, main)
                   ' Armed before cmdAdd, whose click opens the add dialog modally. The action
                   ' fills the dialog, and cmdAction closes it.
                   WorkData.WhenShown(Of ArboretumDB.dlgAddWork)(
                       Sub(dlg)
                           dlg.cboBlock.SelectedValue = 1
                           dlg.txtPlantCode.Text = "1"
                           ' Select looks the plant up from block and plant code and fills in its
                           ' botanical name, which is checked before any work is chosen.
                           dlg.cmdSelect.PerformClick()
                           Assert.Equal("Acer palmatum", dlg.lblBotanicalName.Text)
                           ' The checked list holds items as "code - description" text, so the
                           ' Prune item is found by that string.
                           dlg.clbRequiredWork.SetItemChecked(dlg.clbRequiredWork.Items.IndexOf("PR - Prune"), True)
                           dlg.cboStaff.SelectedValue = 3
                           dlg.dtpDate.Value = #4/2/2024#
                           dlg.txtWorkComment.Text = "Before the fair"
                           dlg.cmdAction.PerformClick()
                       End Sub)
                   frm.cmdAdd.PerformClick()
                   ' Raises any failure from inside the dialog, now that the click has returned.
                   WorkData.Rethrow()
                   ' Staff 3's name now appears in the grid's staff-name column, so the list was
                   ' refreshed after the dialog closed.
                   Assert.Contains("Carol", Program.Column(frm.grdData, "StnameDataGridViewTextBoxColumn"))
                   ' The new row holds only the ticked code and its description, the typed
                   ' comment, and plant 1's reference, botanical name and GPS.
                   Assert.Equal("A - 1|Acer palmatum|PR|Prune|Before the fair|SU 12345 67890",
                                Program.Scalar(path, "SELECT ws_plant + '|' + ws_botanical_name + '|' + ws_codes + '|' + ws_text + '|' + ws_WorkComment + '|' + ws_GPS FROM tblWorkSchedule WHERE ws_staff_id = 3"))
                   Assert.Equal(#4/2/2024#, CDate(Program.Scalar(path, "SELECT ws_date_allocated FROM tblWorkSchedule WHERE ws_staff_id = 3")))
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub WorkSchedule_SelectAllAndSave_RecordsTheWorkAsComplete()
        Ui.Run(Sub()
                   Dim path As String = "", main As ArboretumDB.mdiMain = Nothing
                   Dim frm As ArboretumDB.frmSchedule = Schedule(path, main)
                   frm.cmdFind.PerformClick()
                   frm.cmdSave.PerformClick()
                   ' With nothing ticked, Save shows only the one warning box.
                   Assert.Equal({"You must select at least one plant."}, Ui.Messages.ToArray)

                   ' Ticks both open rows, 3 and 4; the date set here becomes their completion
                   ' date.
                   frm.cmdToggle.PerformClick()
                   frm.dtpDate.Value = #4/1/2024#
                   Ui.Answers.Enqueue(DialogResult.Yes)
                   frm.cmdSave.PerformClick()
                   Assert.Contains(Ui.Messages, Function(m) m.Contains("set the work on 2 plants as complete"))
                   ' Completed rows drop out of the default list, leaving it empty.
                   Assert.Equal(0, frm.grdData.Rows.Count)
                   Assert.Equal(#4/1/2024#, CDate(Program.Scalar(path, "SELECT ws_date_complete FROM tblWorkSchedule WHERE ws_id = 3")))
                   Assert.Equal(#4/1/2024#, CDate(Program.Scalar(path, "SELECT ws_date_complete FROM tblWorkSchedule WHERE ws_id = 4")))
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub WorkSchedule_ReallocatesTheSelectedWork()
        Ui.Run(Sub()
                   Dim path As String = "", main As ArboretumDB.mdiMain = Nothing
                   Dim frm As ArboretumDB.frmSchedule = Schedule(path, main)
                   frm.cboStaff.SelectedValue = 1
                   frm.cmdFind.PerformClick()
                   ' Staff 1 owns rows 1 and 3, and only open row 3 is listed.
                   Assert.Equal({"3"}, Program.Column(frm.grdData, "ws_id"))
                   frm.cmdReallocate.PerformClick()
                   ' Clicking with no row ticked and no target staff shows only the missing-staff
                   ' box.
                   Assert.Equal({"You must select someone to reallocate the work to."}, Ui.Messages.ToArray)

                   frm.cmdToggle.PerformClick()
                   ' Cells(0) is the tick column, and Toggle sets it to True.
                   Assert.Equal(True, frm.grdData.Rows(0).Cells(0).Value)
                   frm.cboWho2.SelectedValue = 2
                   Ui.Answers.Enqueue(DialogResult.Yes)
                   frm.cmdReallocate.PerformClick()
                   Assert.Equal(2, CInt(Program.Scalar(path, "SELECT ws_staff_id FROM tblWorkSchedule WHERE ws_id = 3")))
                   ' Row 3 now belongs to staff 2. Both the list and the target staff box are
                   ' emptied afterwards.
                   Assert.Equal(0, frm.grdData.Rows.Count)
                   Assert.Equal("", frm.cboWho2.Text)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub WorkSchedule_PrintWritesTheListAsHtml()
        Ui.Run(Sub()
                   Dim path As String = "", main As ArboretumDB.mdiMain = Nothing
                   Dim frm As ArboretumDB.frmSchedule = Schedule(path, main)
                   ' Print writes a fixed file, ArboretumDB.html in the user's Documents folder.
                   ' It is deleted first so the text read below can only come from this print.
                   Dim html As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "ArboretumDB.html")
                   If IO.File.Exists(html) Then IO.File.Delete(html)
                   frm.chkCompletedWork.Checked = True
                   frm.cmdFind.PerformClick()
                   frm.cmdPrint.PerformClick()
                   Dim text As String = IO.File.ReadAllText(html)
                   Assert.Contains("Work Schedule", text)
                   ' Splitting on "<tr>" gives one more piece than there are tags, and taking 2
                   ' off also drops the header row. Five tags give 6 pieces, and 6 - 2 = 4 data
                   ' rows, one per schedule row with completed work included.
                   Assert.Equal(4, text.Split({"<tr>"}, StringSplitOptions.None).Length - 2)
                   Assert.Contains("Alice", text)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub WorkSchedule_ExportsTheListAsWorkbookAndCsv()
        Ui.Run(Sub()
                   Dim path As String = "", main As ArboretumDB.mdiMain = Nothing
                   Dim frm As ArboretumDB.frmSchedule = Schedule(path, main)
                   frm.cmdFind.PerformClick()
                   ' The save dialog is answered with an .xlsx path here and with a .csv path on
                   ' the second export from the same button. The file written differs by the
                   ' chosen extension: a workbook here, quoted text lines below.
                   Dim xlsx As String = Program.NewPath("WorkSchedule.xlsx")
                   Ui.FileAnswers.Enqueue(xlsx)
                   frm.cmdExport.PerformClick()
                   Dim sheet As OfficeOpenXml.ExcelWorksheet = Program.Sheet(xlsx)
                   Assert.Equal("Who", sheet.Cells(1, 1).Text)
                   Assert.Equal("Plant Ref", sheet.Cells(1, 2).Text)
                   ' A header row plus the two open rows from the default Find gives a last row of
                   ' 3.
                   Assert.Equal(3, sheet.Dimension.End.Row)
                   Assert.Equal("Alice", sheet.Cells(2, 1).Text)
                   Dim csv As String = Program.NewPath("WorkSchedule.csv")
                   Ui.FileAnswers.Enqueue(csv)
                   frm.cmdExport.PerformClick()
                   Dim lines As String() = IO.File.ReadAllLines(csv)
                   Assert.Equal(3, lines.Length)
                   ' Every field is quoted. The last line is the second data row: row 4, with
                   ' staff 2 and plant B - 2.
                   Assert.StartsWith("""Bob"",""B - 2""", lines(2))
                   Assert.Contains(Ui.Messages, Function(m) m = "Export Complete")
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub Maintenance_MarksTheWorkOfInspectionsOnOrBeforeTheDateAllocated()
        Ui.Run(Sub()
                   Dim path As String = ""
                   Dim main As ArboretumDB.mdiMain = WorkData.Start(path)
                   WorkData.WhenShown(Of ArboretumDB.dlgMaintenance)(
                       Sub(dlg)
                           ' The time is mid-afternoon, while inspection 4 is stored as 1 Jan 2021
                           ' at midnight. It still counts as on or before, so the whole day is
                           ' included.
                           dlg.dtpInspectionDate.Value = #1/1/2021 3:00:00 PM#
                           ' Yes confirms the removal box, and cmdClose then closes the dialog so
                           ' that the menu click can return.
                           Ui.Answers.Enqueue(DialogResult.Yes)
                           dlg.cmdRemoveInspections.PerformClick()
                           dlg.cmdClose.PerformClick()
                       End Sub)
                   main.mnuWorkScheduleMaintenance.PerformClick()
                   WorkData.Rethrow()
                   Assert.Contains(Ui.Messages, Function(m) m.StartsWith("Inspections on or before ") AndAlso m.EndsWith("have been removed from the Available Work List."))
                   ' Inspections 1 (May 2020) and 4 (1 Jan 2021, the day itself) are cut off; the work
                   ' of inspections 2 and 6 (2023) stays unallocated.
                   Dim unallocated As String = ""
                   For Each inspection As Integer In {1, 2, 4, 6}
                       ' Counts are joined per inspection in the order 1, 2, 4, 6. That gives 0
                       ' for inspection 1, 2 for inspection 2 (PR and DW), 0 for inspection 4, and
                       ' 1 for inspection 6 (PR; its FL was allocated), hence "0201".
                       unallocated &= Program.Scalar(path, "SELECT count(*) FROM tblInspectionRequiredWork WHERE iw_allocated = False AND iw_InspectionID = ?", inspection).ToString
                   Next
                   Assert.Equal("0201", unallocated)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub Maintenance_DeletesWorkCompletedOnOrBeforeTheDate()
        Ui.Run(Sub()
                   Dim path As String = ""
                   Dim main As ArboretumDB.mdiMain = WorkData.Start(path)
                   WorkData.WhenShown(Of ArboretumDB.dlgMaintenance)(
                       Sub(dlg)
                           ' As above, the afternoon time makes row 1, completed 1 Mar 2021 at
                           ' midnight, fall on or before the date. Row 2, completed the next day,
                           ' does not.
                           dlg.dtpCompletedDate.Value = #3/1/2021 3:00:00 PM#
                           Ui.Answers.Enqueue(DialogResult.Yes)
                           dlg.cmdRemoveWork.PerformClick()
                           dlg.cmdClose.PerformClick()
                       End Sub)
                   main.mnuWorkScheduleMaintenance.PerformClick()
                   WorkData.Rethrow()
                   Assert.Contains(Ui.Messages, Function(m) m.StartsWith("Completed work on or before "))
                   ' Work 1 (done 1 Mar 2021, the day itself) goes; 2 (done 2 Mar) and the open 3 and 4 stay.
                   Assert.Equal("2,3,4", String.Join(",", {1, 2, 3, 4}.Where(Function(id) CInt(Program.Scalar(path, "SELECT count(*) FROM tblWorkSchedule WHERE ws_id = ?", id)) = 1)))
                   main.Close()
               End Sub)
    End Sub

    ''' <summary>View > Risk Assessment, the window open on the data above.</summary>
    Private Shared Function RiskAssessment(ByRef path As String, ByRef main As ArboretumDB.mdiMain) As ArboretumDB.frmRiskAssessment
        ' The same start as the schedule helper, but opening the Risk Assessment window from the
        ' View menu.
        main = WorkData.Start(path)
        main.mnuView_RiskAssessment.PerformClick()
        Ui.Pump(200)
        Return Program.Child(Of ArboretumDB.frmRiskAssessment)(main)
    End Function

    <Fact>
    Public Sub RiskAssessment_FindsWithEachFilter_AndResets()
        Ui.Run(Sub()
                   Dim path As String = "", main As ArboretumDB.mdiMain = Nothing
                   Dim frm As ArboretumDB.frmRiskAssessment = RiskAssessment(path, main)
                   ' Each filter in turn, then Reset; the latest inspections with a risk assessment are
                   ' plant A - 1 (zoning 1, acceptability B, type 1, by Jones) and A - 2 (zoning 2, A, type 2, by Smith).
                   Dim finds As New List(Of String)
                   ' Each find runs one filter on its own: click Find, record the listed plant
                   ' refs joined with commas, then Reset so the next filter starts from cleared
                   ' fields.
                   Dim find As Action = Sub()
                                            frm.cmdFind.PerformClick()
                                            finds.Add(String.Join(",", Program.Column(frm.grdData, "Plant_Ref")))
                                            frm.cmdReset.PerformClick()
                                        End Sub
                   find()
                   frm.cboZoning.SelectedValue = 1 : find()
                   frm.cboRiskAcceptability.SelectedValue = 1 : find()
                   frm.cboInspectionType.SelectedValue = 1 : find()
                   frm.txtInspBy.Text = "mit" : find()
                   frm.cboBlock.SelectedValue = 2 : find()
                   ' Per find: no filter lists both assessed plants; zoning 1 picks inspection 2
                   ' (A - 1); acceptability id 1 picks inspection 3 (A - 2); type 1 picks A - 1;
                   ' "mit" matches part of inspection 3's inspector name; block 2 lists nothing,
                   ' since no B plant has an assessment.
                   Assert.Equal({"A - 1,A - 2", "A - 1", "A - 2", "A - 1", "A - 2", ""}, finds.ToArray)
                   ' After the last Reset, Print is disabled and the block and inspector fields
                   ' are empty.
                   Assert.False(frm.cmdPrint.Enabled)
                   Assert.Equal("", frm.cboBlock.Text & frm.txtInspBy.Text)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub RiskAssessment_InspectionOpensTheInspection_AndTheListShowsItsChanges()
        Ui.Run(Sub()
                   Dim path As String = "", main As ArboretumDB.mdiMain = Nothing
                   Dim frm As ArboretumDB.frmRiskAssessment = RiskAssessment(path, main)
                   frm.cmdFind.PerformClick()
                   ' Row 1 is the second listed plant, A - 2, whose latest inspection is 3, so
                   ' Inspections opens that inspection.
                   frm.grdData.CurrentCell = frm.grdData.Rows(1).Cells("Plant_Ref")
                   Dim shown As String = ""
                   WorkData.WhenShown(Of ArboretumDB.dlgInspection)(
                       Sub(dlg)
                           ' The dialog must open showing inspection 3's inspector. The new name
                           ' is saved with cmdAction, which closes the dialog.
                           shown = dlg.txtInspectedBy.Text
                           dlg.txtInspectedBy.Text = "Brown"
                           dlg.cmdAction.PerformClick()
                       End Sub)
                   frm.cmdInspections.PerformClick()
                   WorkData.Rethrow()
                   Assert.Equal("Smith", shown)
                   ' The list reloads after the dialog closes and shows the changed inspector for
                   ' A - 2 beside the untouched first row.
                   Assert.Equal({"Jones", "Brown"}, Program.Column(frm.grdData, "in_RiskInspectedBy"))
                   Assert.Equal("Brown", Program.Scalar(path, "SELECT in_RiskInspectedBy FROM tblInspections WHERE in_ID = 3"))
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub RiskAssessment_PrintWritesTheListAsHtml()
        Ui.Run(Sub()
                   Dim path As String = "", main As ArboretumDB.mdiMain = Nothing
                   Dim frm As ArboretumDB.frmRiskAssessment = RiskAssessment(path, main)
                   Dim html As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "ArboretumDB.html")
                   ' Deleted before printing, so the text read afterwards can only be this
                   ' print's.
                   If IO.File.Exists(html) Then IO.File.Delete(html)
                   frm.cmdFind.PerformClick()
                   frm.cmdPrint.PerformClick()
                   Dim text As String = IO.File.ReadAllText(html)
                   ' The title plus both inspectors' names show that both listed assessments were
                   ' written.
                   Assert.Contains("Risk Assessment", text)
                   Assert.Contains("Jones", text)
                   Assert.Contains("Smith", text)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub RiskAssessment_ExportsTheListAsWorkbookAndCsv()
        Ui.Run(Sub()
                   Dim path As String = "", main As ArboretumDB.mdiMain = Nothing
                   Dim frm As ArboretumDB.frmRiskAssessment = RiskAssessment(path, main)
                   frm.cmdFind.PerformClick()
                   Dim xlsx As String = Program.NewPath("RiskAssessment.xlsx")
                   Ui.FileAnswers.Enqueue(xlsx)
                   frm.cmdExport.PerformClick()
                   Dim sheet As OfficeOpenXml.ExcelWorksheet = Program.Sheet(xlsx)
                   ' The columns start with Plant Ref and Zoning. Two assessed plants plus the
                   ' header give a last row of 3, with A - 1 first.
                   Assert.Equal("Plant Ref", sheet.Cells(1, 1).Text)
                   Assert.Equal("Zoning", sheet.Cells(1, 2).Text)
                   Assert.Equal(3, sheet.Dimension.End.Row)
                   Assert.Equal("A - 1", sheet.Cells(2, 1).Text)
                   Dim csv As String = Program.NewPath("RiskAssessment.csv")
                   Ui.FileAnswers.Enqueue(csv)
                   frm.cmdExport.PerformClick()
                   Dim lines As String() = IO.File.ReadAllLines(csv)
                   Assert.Equal(3, lines.Length)
                   ' The last line is A - 2, and its zoning field carries zoning 2's text exactly
                   ' as the list shows it, spacing included.
                   Assert.StartsWith("""A - 2"",""2 -  Low public use area""", lines(2))
                   Assert.Contains(Ui.Messages, Function(m) m = "Export Complete")
                   main.Close()
               End Sub)
    End Sub

End Class
