Imports OfficeOpenXml

''' <summary>
''' View > Inspections (frmInspections) and the inspection dialog (dlgInspection), run as a user
''' would on a database the program made, holding the plants of PlantData.
''' </summary>
Public Class InspectionTests

    ''' <summary>Opens View > Inspections.</summary>
    Private Shared Function Open(ByVal main As ArboretumDB.mdiMain) As ArboretumDB.frmInspections
        ' Each Open goes through the View menu, so a window that was closed earlier is created
        ' again with its saved settings.
        main.mnuView_Inspections.PerformClick()
        Ui.Pump(100)
        Return Program.Child(Of ArboretumDB.frmInspections)(main)
    End Function

    ''' <summary>Find with the filters set by the action; the plant references and inspection IDs listed.</summary>
    Private Shared Function Find(ByVal i As ArboretumDB.frmInspections, ByVal filter As Action) As String()
        ' Reset clears the previous Find's filters before the action runs, except the
        ' latest-or-all choice, which Reset keeps.
        i.cmdReset.PerformClick()
        filter()
        i.cmdFind.PerformClick()
        ' Each row becomes "PlantRef #ID", for example "A - 1 #2", in the grid's own order;
        ' callers sort the result where that order is not under test.
        Return i.grdData.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("PlantRef").Value.ToString & " #" & r.Cells("ID").Value.ToString).ToArray
    End Function

    <Fact>
    Public Sub InspectionsWindow_FindsWithEachFilter_LatestOrAll_AndResetClearsThem()
        Ui.Run(Sub()
                   Dim path As String = ""
                   Dim main As ArboretumDB.mdiMain = PlantData.Start(path)
                   Dim i As ArboretumDB.frmInspections = Open(main)

                   ' With no filters, the default lists only each plant's latest inspection, so A
                   ' - 1 shows #2 and not #1.
                   Assert.Equal({"A - 1 #2", "A - 2 #3", "B - 1 #4"}, Find(i, Sub() Return))
                   Assert.Equal("3 Inspections Found", i.lblRecords.Text)
                   ' All Inspections adds A - 1 #1, which gives four rows; the rows are sorted
                   ' because the grid's order is not under test.
                   Assert.Equal({"A - 1 #1", "A - 1 #2", "A - 2 #3", "B - 1 #4"}, Find(i, Sub() i.cboInspections.Text = "All Inspections").OrderBy(Function(r) r).ToArray)
                   Assert.Equal({"A - 1 #2", "A - 2 #3", "B - 1 #4"}, Find(i, Sub() i.cboInspections.Text = "Latest Insp. Only"))
                   Assert.Equal({"B - 1 #4"}, Find(i, Sub() i.cboBlock.SelectedValue = 2))
                   ' "01" finds plant 1 in both blocks, so the code is matched as a number and not
                   ' as text.
                   Assert.Equal({"A - 1 #2", "B - 1 #4"}, Find(i, Sub() i.txtPlantCode.Text = "01"))
                   ' Plant A - 2/a has no inspection, so this filter lists nothing.
                   Assert.Empty(Find(i, Sub()
                                            i.txtPlantCode.Text = "2"
                                            i.txtPlantSubCode.Text = "a"
                                        End Sub))
                   Assert.Equal({"A - 1 #2", "B - 1 #4"}, Find(i, Sub() i.cboFamily.SelectedValue = 1))
                   Assert.Equal({"A - 2 #3"}, Find(i, Sub() i.cboGenus.SelectedValue = 2))
                   Assert.Equal({"A - 1 #2", "B - 1 #4"}, Find(i, Sub() i.cboCollection.SelectedValue = 1))
                   ' Combining a filter with All Inspections brings back A - 1 #1, which
                   ' latest-only mode hides.
                   Assert.Equal({"A - 1 #1", "A - 1 #2", "B - 1 #4"}, Find(i, Sub()
                                                                                i.cboCollection.SelectedValue = 1
                                                                                i.cboInspections.Text = "All Inspections"
                                                                            End Sub).OrderBy(Function(r) r).ToArray)
                   ' (Reset keeps the choice of latest or all inspections)
                   Assert.Equal({"B - 1 #4"}, Find(i, Sub()
                                                          ' Age class 1 in latest-only mode lists only B - 1,
                                                          ' even though A - 1 #1 has that class, because
                                                          ' latest-only mode first takes A - 1's latest
                                                          ' inspection, #2, and then applies the filter to it.
                                                          i.cboAgeClass.SelectedValue = 1
                                                          i.cboInspections.Text = "Latest Insp. Only"
                                                      End Sub))
                   Assert.Equal({"A - 1 #1", "B - 1 #4"}, Find(i, Sub()
                                                                     i.cboAgeClass.SelectedValue = 1
                                                                     i.cboInspections.Text = "All Inspections"
                                                                 End Sub).OrderBy(Function(r) r).ToArray)
                   Assert.Equal({"A - 2 #3", "B - 1 #4"}, Find(i, Sub()
                                                                     i.cboCondition.SelectedValue = 2
                                                                     i.cboInspections.Text = "Latest Insp. Only"
                                                                 End Sub))
                   ' The "A*" category is matched as that exact text, so only #2 appears.
                   Assert.Equal({"A - 1 #2"}, Find(i, Sub() i.cboCategory.Text = "A*"))
                   Assert.Equal({"B - 1 #4"}, Find(i, Sub() i.cboCategory.Text = "U"))
                   Assert.Equal({"A - 2 #3"}, Find(i, Sub() i.cboDead.Text = "Only Show Dead Plants"))
                   Assert.Equal({"A - 1 #2", "B - 1 #4"}, Find(i, Sub() i.cboDead.Text = "Ignore Dead Plants"))
                   Assert.Equal({"A - 1 #2"}, Find(i, Sub() i.cboLabelled.Text = "Only Show Labelled Plants"))
                   Assert.Equal({"A - 2 #3", "B - 1 #4"}, Find(i, Sub() i.cboLabelled.Text = "Only Show Unlabelled Plants"))
                   ' The first cboWork entry keeps #2 and #4, the two inspections with required
                   ' work (Prune on #2 and Fell on #4, as the edit test shows).
                   Assert.Equal({"A - 1 #2", "B - 1 #4"}, Find(i, Sub() i.cboWork.SelectedIndex = 0))
                   Assert.Equal({"B - 1 #4"}, Find(i, Sub() i.cboTimeframe.Text = "One Year"))

                   i.cboBlock.SelectedValue = 2
                   i.cboCondition.SelectedValue = 2
                   i.txtPlantCode.Text = "1"
                   ' Reset is checked with several filters set at once and without a Find
                   ' afterwards.
                   i.cmdReset.PerformClick()
                   Assert.Equal("", i.cboBlock.Text)
                   Assert.Equal("", i.cboCondition.Text)
                   Assert.Equal("", i.txtPlantCode.Text)
                   ' Reset also empties the grid, and with no current row, Edit is disabled.
                   Assert.Equal(0, i.grdData.Rows.Count)
                   Assert.False(i.cmdEdit.Enabled)
                   ' None of the Finds above raised a message box.
                   Assert.Empty(Ui.Messages)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub LatestOnly_ListsEachPlantsLatestInspection_WhichANewerInspectionReplaces()
        Ui.Run(Sub()
                   Dim path As String = ""
                   Dim main As ArboretumDB.mdiMain = PlantData.Start(path)
                   ' an inspection of A - 1 recorded later but dated before its latest one
                   Program.Exec(path, "INSERT INTO tblInspections (in_ID, in_PlantID, in_Date, in_AgeClassID, in_ConditionID, in_Category) VALUES (5, 1, #3/1/2022#, 1, 2, 'B2')")
                   Dim i As ArboretumDB.frmInspections = Open(main)
                   ' #2 is still the one listed, so "latest" is chosen by in_Date and not by ID or
                   ' insertion order.
                   Assert.Equal({"A - 1 #2", "A - 2 #3", "B - 1 #4"}, Find(i, Sub() Return))
                   ' For A - 1, all inspections means #1, #2 and #5.
                   Assert.Equal(3, Find(i, Sub()
                                               i.txtPlantCode.Text = "1"
                                               i.cboBlock.SelectedValue = 1
                                               i.cboInspections.Text = "All Inspections"
                                           End Sub).Length)

                   ' a newer inspection becomes the latest, in this window and in the Plants window
                   Program.Exec(path, "INSERT INTO tblInspections (in_ID, in_PlantID, in_Date, in_AgeClassID, in_ConditionID, in_Category) VALUES (6, 1, #4/1/2024#, 1, 2, 'C1')")
                   ' Once #6 is dated after #2, it replaces #2 in latest-only mode.
                   Assert.Equal({"A - 1 #6", "A - 2 #3", "B - 1 #4"}, Find(i, Sub() i.cboInspections.Text = "Latest Insp. Only"))
                   Dim p As ArboretumDB.frmPlants = Program.Child(Of ArboretumDB.frmPlants)(main)
                   p.cmdFind.PerformClick()
                   ' The Plants grid shows each plant's latest inspection ID, and the two plants
                   ' without an inspection show an empty cell.
                   Assert.Equal({"6", "3", "", "4", ""}, Column(p.grdData, "in_ID"))
                   Assert.Equal("C1", p.grdData.Rows(0).Cells("in_Category").Value)

                   ' the Inspection button of the Plants window opens that latest inspection
                   Dim opened As String = ""
                   PlantTests.SelectPlant(p, "A - 1")
                   ' The handler is registered before the click because the dialog is modal;
                   ' PerformClick returns only after the handler has read the dialog and cancelled
                   ' it.
                   Ui.OnShown(Of ArboretumDB.dlgInspection)(Sub(d)
                                                                opened = d.Text & "|" & d.dtpInspectionDate.Value.ToString("yyyy-MM-dd") & "|" & d.cboCategory.Text
                                                                d.cmdCancel.PerformClick()
                                                            End Sub)
                   p.cmdInspections.PerformClick()
                   Assert.Equal("Edit an Inspection|2024-04-01|C1", opened)
                   PlantTests.SelectPlant(p, "A - 2/a")
                   p.cmdInspections.PerformClick()
                   ' For a plant with no inspection, a message is shown instead of the dialog.
                   Assert.Contains("There is no inspection for this plant", Ui.Messages)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub AddAnInspection_SelectingThePlant_WithMeasurementsRequiredWorkAndRisk()
        Ui.Run(Sub()
                   Dim path As String = ""
                   Dim main As ArboretumDB.mdiMain = PlantData.Start(path)
                   Dim i As ArboretumDB.frmInspections = Open(main)
                   i.cboBlock.SelectedValue = 2
                   ' These filter values are set before Add, so the dialog below can be checked
                   ' for taking its block and plant code from them.
                   i.txtPlantCode.Text = "12"
                   Dim prefilled As String = "", selected As String = "", diameter As String = "", girth As String = "", refusedWithoutTimeframe As Boolean = False
                   Ui.OnShown(Of ArboretumDB.dlgInspection)(Sub(d)
                                                                ' Action is expected to stay disabled until Select
                                                                ' has found a plant.
                                                                prefilled = d.Text & "|" & d.cboBlock.Text & "|" & d.txtPlantCode.Text & "|" & d.cmdAction.Enabled
                                                                d.cmdSelect.PerformClick()
                                                                selected = d.lblBotanicalName.Text & "|" & d.lblFamily.Text & "|" & d.cmdAction.Enabled
                                                                d.dtpInspectionDate.Value = #3/1/2024#
                                                                d.cboAgeClass.SelectedValue = 2
                                                                d.cboCondition.SelectedValue = 1
                                                                d.cboCategory.Text = "A2"
                                                                d.txtHeight.Text = "14.5"
                                                                d.txtGirth.Text = "100"
                                                                ' Converting girth 100 to a diameter gives 100 / π =
                                                                ' 31.83.
                                                                d.cmd2Diameter.PerformClick()
                                                                diameter = d.txtDiameter.Text
                                                                d.txtDiameter.Text = "10"
                                                                ' Converting diameter 10 to a girth gives 10 × π =
                                                                ' 31.42, which overwrites the girth of 100 typed
                                                                ' earlier.
                                                                d.cmd2Girth.PerformClick()
                                                                girth = d.txtGirth.Text
                                                                d.chkLabelled.Checked = True
                                                                d.txtNotes.Text = "Ivy on trunk"
                                                                d.clbRequiredWork.SetItemChecked(d.clbRequiredWork.Items.IndexOf("PR - Prune"), True)
                                                                d.txtWorkComment.Text = "Lower limbs"
                                                                d.cmdAction.PerformClick()
                                                                ' The first Action is refused because Prune is
                                                                ' checked without a timeframe, and the dialog stays
                                                                ' visible.
                                                                refusedWithoutTimeframe = d.Visible
                                                                d.cboTimeframe.SelectedValue = 1
                                                                d.cboZoning.SelectedValue = 1
                                                                d.cboRiskAcceptability.SelectedValue = 2
                                                                d.cboInspectionType.SelectedValue = 3
                                                                d.dtpLastRiskAssessment.Checked = True
                                                                d.dtpLastRiskAssessment.Value = #2/1/2024#
                                                                d.txtInspectedBy.Text = "Jones"
                                                                d.cmdAction.PerformClick()
                                                                CloseIfOpen(d)
                                                            End Sub)
                   i.cmdAdd.PerformClick()

                   Assert.Equal("Inspection Details|B - Long Border|12|False", prefilled)
                   Assert.Equal("Quercus petraea|Fagaceae|True", selected)
                   ' The expected values are formatted with ToString, so the decimal separator
                   ' follows the current culture just as the dialog's text does.
                   Assert.Equal(31.83D.ToString("0.00"), diameter)
                   Assert.Equal(31.42D.ToString("0.00"), girth)
                   Assert.True(refusedWithoutTimeframe)
                   Assert.Contains("You must select a Timeframe for this Required Work.", Ui.Messages)
                   ' Plant B - 12 is in_PlantID 5 and has no other inspection, so this scalar
                   ' returns the new row.
                   Dim id As Integer = CInt(Program.Scalar(path, "SELECT in_ID FROM tblInspections WHERE in_PlantID = 5"))
                   Assert.Equal(#3/1/2024#, CDate(Program.Scalar(path, "SELECT in_Date FROM tblInspections WHERE in_ID = ?", id)))
                   ' The stored girth is 31.42 and the diameter 10, so the last conversion is what
                   ' gets saved.
                   Assert.Equal("2|1|A2|14.5|31.42|10|True|Ivy on trunk|1|Lower limbs|True|1|2|3|Jones",
                                Row(path, "SELECT in_AgeClassID, in_ConditionID, in_Category, in_Height, in_Girth, in_Diameter, in_Label, in_Notes, in_TimeframeID, in_WorkComment, in_HasRequiredWork, in_ZoningID, in_RiskAcceptabilityID, in_InspectionTypeID, in_RiskInspectedBy FROM tblInspections WHERE in_ID = ?", id))
                   Assert.Equal(#2/1/2024#, CDate(Program.Scalar(path, "SELECT in_LastRiskInspection FROM tblInspections WHERE in_ID = ?", id)))
                   ' Only one required-work row is expected, carrying work id 1, the Prune that
                   ' was checked.
                   Assert.Equal(1, CInt(Program.Scalar(path, "SELECT iw_RequiredWorkID FROM tblInspectionRequiredWork WHERE iw_InspectionID = ?", id)))
                   ' After saving, the new inspection becomes the grid's current row.
                   Assert.Equal("B - 12", i.grdData.CurrentRow.Cells("PlantRef").Value)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub AddAnInspection_IsRefusedForAPlantThatIsNotThere_OrOnADateAlreadyInspected()
        Ui.Run(Sub()
                   Dim path As String = ""
                   Dim main As ArboretumDB.mdiMain = PlantData.Start(path)
                   Dim i As ArboretumDB.frmInspections = Open(main)
                   Ui.OnShown(Of ArboretumDB.dlgInspection)(Sub(d)
                                                                d.cboBlock.SelectedValue = 1
                                                                ' Block 1 has no plant 9, so Select reports this and
                                                                ' the dialog stays open for a second attempt.
                                                                d.txtPlantCode.Text = "9"
                                                                d.cmdSelect.PerformClick()
                                                                d.txtPlantCode.Text = "1"
                                                                d.cmdSelect.PerformClick()
                                                                ' A - 1 already has an inspection on this date, so
                                                                ' saving is refused.
                                                                d.dtpInspectionDate.Value = #6/1/2023#
                                                                d.cmdAction.PerformClick()
                                                                CloseIfOpen(d)
                                                            End Sub)
                   i.cmdAdd.PerformClick()
                   Assert.Contains("There is no plant with these details", Ui.Messages)
                   Assert.Contains("There is already an inspection for this Plant on this date.", Ui.Messages)
                   ' A - 1 still has its two inspections, #1 and #2, so nothing was written.
                   Assert.Equal(2, CInt(Program.Scalar(path, "SELECT count(*) FROM tblInspections WHERE in_PlantID = 1")))
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub EditAndDeleteAnInspection_UpdateItsWorkAndTheListsOfBothWindows()
        Ui.Run(Sub()
                   Dim path As String = ""
                   Dim main As ArboretumDB.mdiMain = PlantData.Start(path)
                   Dim i As ArboretumDB.frmInspections = Open(main)
                   i.cmdFind.PerformClick()
                   Dim loaded As String = ""
                   ' Edit acts on the grid's current row, so #2 is selected before the click.
                   SelectInspection(i, 2)
                   Ui.OnShown(Of ArboretumDB.dlgInspection)(Sub(d)
                                                                loaded = String.Join("|", d.Text, d.dtpInspectionDate.Value.ToString("yyyy-MM-dd"), d.cboAgeClass.Text, d.cboCondition.Text, d.cboCategory.Text, d.txtGirth.Text, d.chkLabelled.Checked, d.txtNotes.Text,
                                                                                     String.Join(",", d.clbRequiredWork.CheckedItems.Cast(Of Object)), d.cboTimeframe.Text, d.cboZoning.Text, d.cboRiskAcceptability.Text, d.cmdSelect.Enabled)
                                                                d.cboCondition.SelectedValue = 2
                                                                d.txtGirth.Text = "125"
                                                                d.clbRequiredWork.SetItemChecked(d.clbRequiredWork.Items.IndexOf("PR - Prune"), False)
                                                                d.clbRequiredWork.SetItemChecked(d.clbRequiredWork.Items.IndexOf("FL - Fell"), True)
                                                                d.cboTimeframe.SelectedValue = 2
                                                                ' Swapping Prune for Fell with a new timeframe shows
                                                                ' whether saving replaces the required-work rows
                                                                ' instead of adding to them.
                                                                d.cmdAction.PerformClick()
                                                                CloseIfOpen(d)
                                                            End Sub)
                   i.cmdEdit.PerformClick()
                   ' In edit mode, Select is disabled, so the plant of an existing inspection
                   ' cannot be changed.
                   Assert.Equal("Edit an Inspection|2023-06-01|Mature|Good|A1|" & 120D.ToString("0.00") & "|True|Leaning|PR - Prune|Urgent|1 - High risk zone|B - Non immediate risk|False", loaded)
                   Assert.Equal("2|125|2|True", Row(path, "SELECT in_ConditionID, in_Girth, in_TimeframeID, in_HasRequiredWork FROM tblInspections WHERE in_ID = 2"))
                   Assert.Equal("2", Row(path, "SELECT iw_RequiredWorkID FROM tblInspectionRequiredWork WHERE iw_InspectionID = 2"))
                   ' Exactly one work row remains, so Prune's row was removed and not kept beside
                   ' Fell.
                   Assert.Equal(1, CInt(Program.Scalar(path, "SELECT count(*) FROM tblInspectionRequiredWork WHERE iw_InspectionID = 2")))
                   Assert.Equal("Poor", i.grdData.CurrentRow.Cells("CoNameDataGridViewTextBoxColumn").Value)
                   Dim p As ArboretumDB.frmPlants = Program.Child(Of ArboretumDB.frmPlants)(main)
                   ' The Plants window shows the new condition without a Find, so saving also
                   ' refreshes the other open window.
                   Assert.Equal("Poor", p.grdData.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("Plant_Ref").Value.ToString = "A - 1").Cells("co_Name").Value)

                   SelectInspection(i, 4)
                   Dim shown As String = ""
                   Ui.OnShown(Of ArboretumDB.dlgInspection)(Sub(d)
                                                                ' In delete mode, the work list shows only the work
                                                                ' recorded for this inspection.
                                                                shown = d.Text & "|" & d.cmdAction.Text & "|" & String.Join(",", d.clbRequiredWork.Items.Cast(Of Object))
                                                                d.cmdAction.PerformClick()
                                                                CloseIfOpen(d)
                                                            End Sub)
                   ' The Yes is queued before the click to answer the delete confirmation.
                   Ui.Answers.Enqueue(DialogResult.Yes)
                   i.cmdDelete.PerformClick()
                   Assert.Equal("Delete an Inspection|Delete|FL - Fell", shown)
                   Assert.Contains("Are you sure you want to delete this Inspection?", Ui.Messages)
                   Assert.Equal(0, CInt(Program.Scalar(path, "SELECT count(*) FROM tblInspections WHERE in_ID = 4")))
                   Assert.Equal(0, CInt(Program.Scalar(path, "SELECT count(*) FROM tblInspectionRequiredWork WHERE iw_InspectionID = 4")))
                   ' B - 1 leaves the list because #4 was its only inspection.
                   Assert.Equal({"A - 1", "A - 2"}, Column(i.grdData, "PlantRef"))
                   main.Close()
               End Sub)
    End Sub

    ''' <summary>Selects the row of the Inspections list with the given inspection ID.</summary>
    Private Shared Sub SelectInspection(ByVal i As ArboretumDB.frmInspections, ByVal id As Integer)
        ' First throws if no listed row has this ID, which makes a wrong ID fail loudly.
        Dim row As DataGridViewRow = i.grdData.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("ID").Value) = id)
        ' Setting CurrentCell moves CurrentRow, which is the row Edit and Delete act on; Selected
        ' alone does not move it.
        i.grdData.CurrentCell = row.Cells("PlantRef")
        row.Selected = True
    End Sub

    <Fact>
    Public Sub InspectionsListDetails_ChoosesTheColumns_AndKeepsThem()
        Ui.Run(Sub()
                   Dim path As String = ""
                   Dim main As ArboretumDB.mdiMain = PlantData.Start(path)
                   Dim i As ArboretumDB.frmInspections = Open(main)
                   i.cmdFind.PerformClick()
                   Dim title As String = ""
                   Ui.OnShown(Of ArboretumDB.dlgColumns)(Sub(dlg)
                                                             title = dlg.Text
                                                             ' Girth is hidden by default and Condition is shown,
                                                             ' so one change in each direction is tested.
                                                             dlg.clbColumns.SetItemChecked(dlg.clbColumns.Items.IndexOf("Girth"), True)
                                                             dlg.clbColumns.SetItemChecked(dlg.clbColumns.Items.IndexOf("Condition"), False)
                                                             dlg.cmdOK.PerformClick()
                                                         End Sub)
                   i.cmdSelectDetails.PerformClick()
                   Assert.Equal("Details to list for Inspections", title)
                   Assert.True(i.grdData.Columns("InGirthDataGridViewTextBoxColumn").Visible)
                   Assert.False(i.grdData.Columns("CoNameDataGridViewTextBoxColumn").Visible)
                   Dim saved As String = GetSetting("ArboretumDB", "Settings", "InspectionList", "")
                   ' The setting lists column names between tildes, so searching for "~Girth~"
                   ' cannot match part of a longer name.
                   Assert.Contains("~Girth~", saved)
                   Assert.DoesNotContain("~Condition~", saved)
                   i.Close()
                   ' The reopened window reads the saved setting, so Girth stays visible.
                   i = Open(main)
                   Assert.True(i.grdData.Columns("InGirthDataGridViewTextBoxColumn").Visible)

                   Ui.OnShown(Of ArboretumDB.dlgColumns)(Sub(dlg)
                                                             ' Reset restores the default columns: Girth hidden
                                                             ' and Condition shown again.
                                                             dlg.cmdReset.PerformClick()
                                                             dlg.cmdOK.PerformClick()
                                                         End Sub)
                   i.cmdSelectDetails.PerformClick()
                   Assert.False(i.grdData.Columns("InGirthDataGridViewTextBoxColumn").Visible)
                   Assert.True(i.grdData.Columns("CoNameDataGridViewTextBoxColumn").Visible)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub RequiredWorkSheet_PrintAndExport_WriteTheListedInspections()
        Ui.Run(Sub()
                   Dim path As String = ""
                   Dim main As ArboretumDB.mdiMain = PlantData.Start(path)
                   Dim i As ArboretumDB.frmInspections = Open(main)
                   ' The first cboWork entry limits the list to #2 and #4, the two inspections
                   ' with required work.
                   i.cboWork.SelectedIndex = 0
                   i.cmdFind.PerformClick()

                   ' PrintFile is called before each print, and the HTML is read from the path it
                   ' returns after the click.
                   Dim html As String = PrintFile()
                   i.cmdReqWork.PerformClick()
                   Dim sheet As String = IO.File.ReadAllText(html)
                   Assert.Contains("<th><b>Work</b></th>", sheet)
                   ' Cell text is written with &nbsp; in place of spaces, so the assert uses the
                   ' same entity.
                   Assert.Contains(">A - 1&nbsp;<br/>SU&nbsp;12345&nbsp;67890&nbsp;</td>", sheet)
                   Assert.Contains(">Prune</td>", sheet)
                   Assert.Contains(">Urgent&nbsp;<br/>", sheet)
                   Assert.Contains(">Fell</td>", sheet)
                   ' A - 2 has no required work, so it does not appear on the sheet.
                   Assert.DoesNotContain("A - 2", sheet)

                   html = PrintFile()
                   Dim title As String = ""
                   Ui.OnShown(Of ArboretumDB.dlgColumns)(Sub(dlg)
                                                             title = dlg.Text
                                                             dlg.clbColumns.SetItemChecked(dlg.clbColumns.Items.IndexOf("Girth"), True)
                                                             dlg.cmdOK.PerformClick()
                                                         End Sub)
                   ' Print asks for its own column choice, shown under a different title from the
                   ' list's.
                   i.cmdPrint.PerformClick()
                   Assert.Equal("Inspections for Print", title)
                   Dim page As String = IO.File.ReadAllText(html)
                   Assert.Contains("<th><b>Girth</b></th>", page)
                   Assert.Contains("<td>B - 1</td>", page)
                   ' Girth 40 is formatted with ToString, so its separator follows the same
                   ' culture as the page.
                   Assert.Contains("<td>" & 40D.ToString("0.00") & "</td>", page)

                   Dim xlsx As String = Program.NewPath("Inspections.xlsx"), csv As String = Program.NewPath("Inspections.csv")
                   ' Each export shows the column dialog, where Reset restores the defaults, and
                   ' then the file dialog, which takes the queued name; the output format follows
                   ' the file's name.
                   For Each file As String In {xlsx, csv}
                       Ui.OnShown(Of ArboretumDB.dlgColumns)(Sub(dlg)
                                                                 dlg.cmdReset.PerformClick()
                                                                 dlg.cmdOK.PerformClick()
                                                             End Sub)
                       Ui.FileAnswers.Enqueue(file)
                       i.cmdExport.PerformClick()
                   Next
                   Dim ws As ExcelWorksheet = Program.Sheet(xlsx)
                   ' The default export starts with Plant Ref, Botanical Name and Common Name.
                   Assert.Equal({"Plant Ref", "Botanical Name", "Common Name"}, Enumerable.Range(1, 3).Select(Function(c) ws.Cells(1, c).Text).ToArray)
                   Assert.Equal({"A - 1", "Acer palmatum", "Japanese maple"}, Enumerable.Range(1, 3).Select(Function(c) ws.Cells(2, c).Text).ToArray)
                   Assert.Equal("B - 1", ws.Cells(3, 1).Text)
                   Dim lines As String() = IO.File.ReadAllLines(csv)
                   ' Three lines: a header, then one row each for A - 1 and B - 1.
                   Assert.Equal(3, lines.Length)
                   Assert.StartsWith("""Plant Ref"",""Botanical Name"",""Common Name"",", lines(0))
                   Assert.StartsWith("""B - 1"",""Acer campestre"",""Field maple"",", lines(2))
                   ' Each of the two exports reports completion once.
                   Assert.Equal(2, Ui.Messages.Where(Function(m) m = "Export Complete").Count)
                   main.Close()
               End Sub)
    End Sub

End Class
