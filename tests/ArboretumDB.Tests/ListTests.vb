Imports System.IO
Imports ArboretumDB

''' <summary>
''' View > Properties: the lookup lists, each through its own list window and dialog on a sample
''' database the program made: the rows are listed, a row is added, edited and deleted, a name
''' already used (in other case) is refused, a row still in use is not deleted, and Print and
''' Export write their files.
''' </summary>
Public Class ListTests

    ''' <summary>
    ''' Searches the whole control tree (nested panels included) and takes the first match. A
    ''' missing name fails on the (0) index, and a control of another type fails the cast, so a
    ''' renamed control shows up as an exception here rather than as a wrong assertion.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(ByVal frm As Form, ByVal name As String) As T
        Return CType(frm.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Clicks the form's button; a dialog it opens gets the action.</summary>
    Private Shared Sub Click(Of TDialog As Form)(ByVal frm As Form, ByVal button As String, ByVal action As Action(Of TDialog))
        ' The handler is registered before the click so that it is already waiting when the dialog
        ' appears. The pump after the click lets the window's follow-up work run before the caller
        ' checks the grid or the database.
        Ui.OnShown(Of TDialog)(action)
        Find(Of Button)(frm, button).PerformClick()
        Ui.Pump(100)
    End Sub

    ''' <summary>Clicks the dialog's Save/Delete button, and Cancel if the dialog stays open (refused).</summary>
    Private Shared Sub Save(ByVal dlg As Form)
        Find(Of Button)(dlg, "cmdAction").PerformClick()
        ' The action button is clicked first; a dialog still visible after it means the save or
        ' delete was refused. Cancel then closes it, so the next step starts with no dialog open.
        If dlg.Visible Then Find(Of Button)(dlg, "cmdCancel").PerformClick()
    End Sub

    ''' <summary>
    ''' Flattens every cell of every row into one list, hidden columns included, so Contains matches
    ''' a value in any column. A Nothing cell becomes "" so ToString never runs on Nothing.
    ''' </summary>
    Private Shared Function Texts(ByVal grd As DataGridView) As List(Of String)
        Return grd.Rows.Cast(Of DataGridViewRow).SelectMany(Function(r) r.Cells.Cast(Of DataGridViewCell).Select(Function(c) If(c.Value, "").ToString)).ToList
    End Function

    ''' <summary>
    ''' Collects the direct TextBoxes first, then recurses into each child, so text boxes inside
    ''' group boxes or panels at any depth are included.
    ''' </summary>
    Private Shared Function TextBoxes(ByVal parent As Control) As IEnumerable(Of TextBox)
        Return parent.Controls.OfType(Of TextBox).Concat(parent.Controls.Cast(Of Control).SelectMany(Function(c) TextBoxes(c)))
    End Function

    ''' <summary>Makes the grid row holding the ID current (its first visible cell).</summary>
    Private Shared Sub SelectRow(ByVal grd As DataGridView, ByVal id As Integer)
        ' First throws if no row has that ID in its "ID" cell, so a missing row stops the test
        ' here.
        Dim row As DataGridViewRow = grd.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("ID").Value) = id)
        ' The ID column may be hidden, and DataGridView refuses a CurrentCell in an invisible
        ' column, so the row's first visible cell is used to make the row current.
        grd.CurrentCell = row.Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
    End Sub

    ''' <summary>
    ''' The user steps every list shares, on a new sample database: open the list from its menu
    ''' item; add a row (fill sets the dialog's fields, the key given); edit it (rename sets the new
    ''' key); add a row whose key is already used (duplicate); delete the added row; delete the
    ''' row usedID that something still uses (refused with usedMessage); Print; Export .xlsx and
    ''' .csv; also Reset and Find, and a double-click that shows the row. setup statements run on
    ''' the database first.
    ''' </summary>
    Private Shared Sub ListJob(Of TList As Form, TDialog As Form)(ByVal menu As Func(Of mdiMain, ToolStripMenuItem),
                                                                    ByVal table As String, ByVal idColumn As String, ByVal keyColumn As String,
                                                                    ByVal fill As Action(Of TDialog, String), ByVal rename As Action(Of TDialog, String),
                                                                    ByVal duplicate As String, ByVal usedID As Integer, ByVal usedMessage As String,
                                                                    ByVal ParamArray setup As String())
        ' Every step runs inside one Ui.Run body, in order; later steps depend on the row count,
        ' the ID and the messages left by earlier ones.
        Ui.Run(Sub()
                   Dim main As mdiMain = Program.Start()
                   ' The setup statements run after the sample database exists but before the list
                   ' is opened, so the first load already shows their effect.
                   Dim dbPath As String = Program.NewDatabase(main, True)
                   For Each sql As String In setup
                       Exec(dbPath, sql)
                   Next
                   ' Builds the count query from the table name and a WHERE clause with ?
                   ' placeholders bound to values; count("ac_id = ?", {5}) runs "SELECT count(*)
                   ' FROM tblAgeClass WHERE ac_id = ?" with 5, and "1=1" counts the whole table.
                   Dim count As Func(Of String, Object(), Integer) = Function(where, values) CInt(Program.Scalar(dbPath, "SELECT count(*) FROM " & table & " WHERE " & where, values))

                   ' the list shows the table's rows
                   menu(main).PerformClick()
                   ' Gives the menu's child window time to open and fill its grid before Child
                   ' looks it up.
                   Ui.Pump(300)
                   Dim frm As TList = Program.Child(Of TList)(main)
                   Dim grd As DataGridView = Find(Of DataGridView)(frm, "grdData")
                   ' rows is the table's count before any change, and the later steps compare
                   ' against it: rows + 1 after the add, rows again after the delete.
                   Dim rows As Integer = count("1=1", {})
                   Assert.True(rows > 0)
                   Assert.Equal(rows, grd.RowCount)
                   ' Reset must empty the grid without touching the table; Find with no criteria
                   ' later brings all rows back.
                   Find(Of Button)(frm, "cmdReset").PerformClick()
                   Assert.Equal(0, grd.RowCount)
                   ' an Add cancelled on the emptied list leaves Edit off
                   Click(Of TDialog)(frm, "cmdAdd", Sub(dlg) Find(Of Button)(dlg, "cmdCancel").PerformClick())
                   Assert.False(Find(Of Button)(frm, "cmdEdit").Enabled)
                   Find(Of Button)(frm, "cmdFind").PerformClick()
                   Assert.Equal(rows, grd.RowCount)

                   ' add
                   Click(Of TDialog)(frm, "cmdAdd", Sub(dlg)
                                                        fill(dlg, "Test Row")
                                                        Save(dlg)
                                                    End Sub)
                   ' The key column must hold the new value exactly once; its generated ID is then
                   ' read back for the double-click, edit and delete steps.
                   Assert.Equal(1, count(keyColumn & " = ?", {"Test Row"}))
                   Dim id As Integer = CInt(Program.Scalar(dbPath, "SELECT " & idColumn & " FROM " & table & " WHERE " & keyColumn & " = ?", "Test Row"))
                   ' The grid has been refreshed after the save to include the new row without a
                   ' manual Find.
                   Assert.Equal(rows + 1, grd.RowCount)
                   Assert.Contains("Test Row", Texts(grd))

                   ' a double-click shows the row in the dialog
                   SelectRow(grd, id)
                   ' The handler fills this list from the dialog's text boxes and then cancels, so
                   ' the double-click only shows the row and saves nothing.
                   Dim shown As New List(Of String)
                   Ui.OnShown(Of TDialog)(Sub(dlg)
                                              shown.AddRange(TextBoxes(dlg).Select(Function(t) t.Text))
                                              Find(Of Button)(dlg, "cmdCancel").PerformClick()
                                          End Sub)
                   ' DataGridView has no PerformClick for a double-click, so its protected
                   ' OnCellMouseDoubleClick is called by reflection with the current cell's column
                   ' and row and a left-button event with a click count of 2, which raises
                   ' CellMouseDoubleClick as a real double-click would.
                   grd.GetType.GetMethod("OnCellMouseDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(grd, {New DataGridViewCellMouseEventArgs(grd.CurrentCell.ColumnIndex, grd.CurrentCell.RowIndex, 0, 0, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))})
                   Ui.Pump(100)
                   ' Passes if any text box in the dialog showed the key, whatever the field is
                   ' called on that dialog.
                   Assert.Contains("Test Row", shown)

                   ' edit
                   Click(Of TDialog)(frm, "cmdEdit", Sub(dlg)
                                                         rename(dlg, "Test Row 2")
                                                         Save(dlg)
                                                     End Sub)
                   ' Checks the ID and the new key together, so the edit must update the same row
                   ' rather than insert a second one.
                   Assert.Equal(1, count(idColumn & " = ? AND " & keyColumn & " = ?", {id, "Test Row 2"}))
                   Assert.Contains("Test Row 2", Texts(grd))

                   ' a key already used, in other case, is refused
                   If duplicate IsNot Nothing Then
                       Click(Of TDialog)(frm, "cmdAdd", Sub(dlg)
                                                            fill(dlg, duplicate)
                                                            Save(dlg)
                                                        End Sub)
                       ' The duplicate differs from an existing key only in letter case, so the
                       ' refusal proves the check ignores case.
                       Assert.Contains(Ui.Messages, Function(m) m.Contains("already in use"))
                       ' The count is unchanged from after the add, so the refused row was not
                       ' inserted.
                       Assert.Equal(rows + 1, count("1=1", {}))
                   End If

                   ' an unused row is deleted
                   SelectRow(grd, id)
                   ' Save clicks cmdAction, which on the delete dialog is the Delete button; a
                   ' refusal leaves the dialog open and Save then cancels it.
                   Click(Of TDialog)(frm, "cmdDelete", AddressOf Save)
                   Assert.Equal(0, count(idColumn & " = ?", {id}))
                   ' The grid drops the deleted row and is back to the starting count.
                   Assert.Equal(rows, grd.RowCount)

                   ' a row in use is not
                   If usedID > 0 Then
                       SelectRow(grd, usedID)
                       Click(Of TDialog)(frm, "cmdDelete", AddressOf Save)
                       ' The refusal text differs per list, so each test passes its own
                       ' usedMessage.
                       Assert.Contains(Ui.Messages, Function(m) m.Contains(usedMessage))
                       ' The used row is still in the table and the grid count is unchanged.
                       Assert.Equal(1, count(idColumn & " = ?", {usedID}))
                       Assert.Equal(rows, grd.RowCount)
                   End If

                   ' Checked before Print, because the message list is cleared after Print.
                   Assert.DoesNotContain(Ui.Messages, Function(m) m.StartsWith("An Error"))

                   ' Print writes the listed rows to My Documents\ArboretumDB.html (opening it fails here:
                   ' no desktop viewer)
                   Dim html As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "ArboretumDB.html")
                   ' Deleting an old file first means the read below can only succeed if this
                   ' run's Print wrote it.
                   If File.Exists(html) Then File.Delete(html)
                   Find(Of Button)(frm, "cmdPrint").PerformClick()
                   ' Clears whatever Print reported, so the final check sees only the two export
                   ' messages.
                   Ui.Messages.Clear()
                   Dim printed As String = File.ReadAllText(html)
                   For Each cell As DataGridViewCell In grd.Rows.Cast(Of DataGridViewRow).SelectMany(Function(r) r.Cells.Cast(Of DataGridViewCell)).Where(Function(c) c.Visible)
                       ' Each visible cell's formatted text must appear as a whole cell's content
                       ' followed by a non-breaking space, so a partial or hidden-column value
                       ' does not satisfy the check.
                       Assert.Contains(">" & cell.FormattedValue.ToString & "&nbsp;<", printed)
                   Next

                   ' Export writes the listed rows (and a heading line) as .xlsx and as .csv
                   Dim xlsx As String = Program.NewPath("List.xlsx")
                   ' The queued path answers the save-file prompt in place of a user; one path is
                   ' queued for each export.
                   Ui.FileAnswers.Enqueue(xlsx)
                   Find(Of Button)(frm, "cmdExport").PerformClick()
                   Dim ws As OfficeOpenXml.ExcelWorksheet = Program.Sheet(xlsx)
                   ' One heading row plus the data rows; with rows = 12 the sheet ends at row 13.
                   ' The grid count is back to rows after the delete, so the export holds exactly
                   ' the listed rows.
                   Assert.Equal(rows + 1, ws.Dimension.End.Row)
                   ' Row 2, column 1 is the first data cell; it must equal the grid's first row in
                   ' its first visible column, so a hidden ID column is not exported.
                   Assert.Equal(grd.Rows(0).Cells(grd.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.Visible).Index).Value.ToString, ws.Cells(2, 1).Text)
                   Dim csv As String = Program.NewPath("List.csv")
                   Ui.FileAnswers.Enqueue(csv)
                   Find(Of Button)(frm, "cmdExport").PerformClick()
                   ' The second export gets a .csv path and must also write the heading line plus
                   ' one line per row.
                   Assert.Equal(rows + 1, File.ReadAllLines(csv).Length)
                   ' Exactly two messages, because the list was cleared after Print, so the
                   ' exports raised nothing but their completion notices.
                   Assert.Equal({"Export Complete", "Export Complete"}, Ui.Messages)

                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub AgeClass_AddEditDeleteListPrintExport()
        ' The fill also sets a display order, because this dialog takes one. "YOUNG" differs from
        ' an existing name only in case, and ID 1 is expected to be refused for inspections.
        ListJob(Of frmAgeClass, dlgAgeClass)(Function(m) m.mnuProperties_AgeClass, "tblAgeClass", "ac_id", "ac_Name",
            Sub(d, v)
                d.txtDisplayOrder.Text = "7"
                d.txtName.Text = v
            End Sub, Sub(d, v) d.txtName.Text = v, "YOUNG", 1, "used in one or more inspections")
    End Sub

    <Fact>
    Public Sub Blocks_AddEditDeleteListPrintExport()
        ' The key here is the block code, not the name, so the rename changes only txtCode and the
        ' duplicate "a" is a code in other case.
        ListJob(Of frmBlocks, dlgBlock)(Function(m) m.mnuProperties_Blocks, "tblBlocks", "bl_ID", "bl_Code",
            Sub(d, v)
                d.txtCode.Text = v
                d.txtName.Text = "Test Block"
            End Sub, Sub(d, v) d.txtCode.Text = v, "a", 1, "This Block has Plants")
    End Sub

    <Fact>
    Public Sub ClimateZones_AddEditDeleteListPrintExport()
        ' The setup gives plant 1 climate zone 1, so zone 1 is in use when its delete is tried.
        ListJob(Of frmClimateZones, dlgClimateZone)(Function(m) m.ClimateZonesToolStripMenuItem, "tblClimateZone", "cz_id", "cz_name",
            Sub(d, v) d.txtName.Text = v, Sub(d, v) d.txtName.Text = v, "g1 LOW latitude", 1, "used for a plant",
            "UPDATE tblPlants SET pl_ClimateZoneID = 1 WHERE pl_ID = 1")
    End Sub

    <Fact>
    Public Sub Collections_AddEditDeleteListPrintExport()
        ' A usedID of 0 and no message: deleting a collection is not refused, and the separate
        ' test below checks that its plant links are removed instead.
        ListJob(Of frmCollections, dlgCollection)(Function(m) m.mnuProperties_Collections, "tblCollections", "cl_ID", "cl_Name",
            Sub(d, v)
                d.txtName.Text = v
                d.txtDescription.Text = "Test collection"
            End Sub, Sub(d, v) d.txtName.Text = v, "autumn colour", 0, Nothing)
    End Sub

    <Fact>
    Public Sub CommonNames_AddEditDeleteListPrintExport()
        ' a common name has no unique check and nothing refuses its delete
        ListJob(Of frmCommonNames, dlgCommonName)(Function(m) m.mnuProperties_CommonNames, "tblCommonNames", "cn_ID", "cn_CommonName",
            Sub(d, v)
                ' a new name starts with no family or genus chosen
                Assert.Equal("", d.cboFamily.Text & d.cboGenus.Text)
                ' The family and genus are picked by value so the species and common name are
                ' saved against a chosen pair.
                d.cboFamily.SelectedValue = 2
                d.cboGenus.SelectedValue = 3
                d.txtSpecies.Text = "ermanii"
                d.txtCommonName.Text = v
            End Sub, Sub(d, v) d.txtCommonName.Text = v, Nothing, 0, Nothing)
    End Sub

    <Fact>
    Public Sub CommonNamesAndGenera_FindByFamily_CommonNamesByName()
        Ui.Run(Sub()
                   Dim main As mdiMain = Program.Start()
                   Program.NewDatabase(main, True)
                   main.mnuProperties_CommonNames.PerformClick()
                   Ui.Pump(300)
                   Dim names As frmCommonNames = Program.Child(Of frmCommonNames)(main)
                   ' All 40 sample common names are listed when the window opens, before any Find.
                   Assert.Equal(40, names.grdData.RowCount)
                   ' no family is chosen when the window opens, so the name is searched for
                   Assert.Equal("", names.cboFamily.Text)
                   ' The padded, upper-case search still finds the four names containing "Oak", so
                   ' the text is trimmed and matched without regard to case, anywhere in the name.
                   names.txtCommonName.Text = " OAK "
                   names.cmdFind.PerformClick()
                   ' Column 4 holds the common name; the names are sorted so the check does not
                   ' depend on the grid's order.
                   Assert.Equal({"English Oak", "Holm Oak", "Red Oak", "Turkey Oak"}, names.grdData.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(4).Value)).OrderBy(Function(n) n).ToArray)
                   ' a family wins over the name (a family after the first, which Reset must not leave behind)
                   names.txtCommonName.Text = "oak"
                   ' FindStringExact gives the index of the exact item text, so selecting it does
                   ' not rely on the family's ID.
                   names.cboFamily.SelectedIndex = names.cboFamily.FindStringExact("Fagaceae")
                   names.cmdFind.PerformClick()
                   ' With a family chosen, all 7 Fagaceae rows are listed even though "oak" is in
                   ' the name box; column 1 is the family, and the name box is cleared.
                   Assert.Equal(7, names.grdData.RowCount)
                   Assert.All(names.grdData.Rows.Cast(Of DataGridViewRow), Sub(r) Assert.Equal("Fagaceae", r.Cells(1).Value))
                   Assert.Equal("", names.txtCommonName.Text)
                   names.cmdReset.PerformClick()
                   ' Reset must empty both the grid and the family box, or the next Find would
                   ' still filter by Fagaceae.
                   Assert.Equal(0, names.grdData.RowCount)
                   Assert.Equal("", names.cboFamily.Text)
                   Assert.DoesNotContain(Ui.Messages, Function(m) m.StartsWith("An Error"))

                   main.mnuProperties_Genera.PerformClick()
                   Ui.Pump(300)
                   Dim genera As frmGenera = Program.Child(Of frmGenera)(main)
                   ' The genera list opens with all 24 sample genera, and a Find with no family
                   ' chosen keeps all 24.
                   Assert.Equal(24, genera.grdData.RowCount)
                   genera.cmdFind.PerformClick()
                   Assert.Equal(24, genera.grdData.RowCount)
                   genera.cboFamily.SelectedIndex = genera.cboFamily.FindStringExact("Fagaceae")
                   genera.cmdFind.PerformClick()
                   ' Column 1 is the genus name; the three Fagaceae genera are compared sorted.
                   Assert.Equal({"Castanea", "Fagus", "Quercus"}, genera.grdData.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).OrderBy(Function(n) n).ToArray)
                   genera.cmdReset.PerformClick()
                   Assert.Equal(0, genera.grdData.RowCount)
                   ' After Reset, a plain Find returns all 24 again, so Reset left no family
                   ' filter behind.
                   genera.cmdFind.PerformClick()
                   Assert.Equal(24, genera.grdData.RowCount)
                   Assert.DoesNotContain(Ui.Messages, Function(m) m.StartsWith("An Error"))
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub Collections_DeletingACollectionInUse_RemovesItsPlantLinks()
        Ui.Run(Sub()
                   Dim main As mdiMain = Program.Start()
                   Dim dbPath As String = Program.NewDatabase(main, True)
                   ' Collection 1 must have plant links in the sample, or the test would prove
                   ' nothing.
                   Dim links As Integer = CInt(Program.Scalar(dbPath, "SELECT count(*) FROM tblPlantCollections WHERE pc_CollectionID = 1"))
                   Assert.True(links > 0)
                   main.mnuProperties_Collections.PerformClick()
                   Ui.Pump(300)
                   Dim frm As frmCollections = Program.Child(Of frmCollections)(main)
                   SelectRow(frm.grdData, 1)
                   Click(Of dlgCollection)(frm, "cmdDelete", AddressOf Save)
                   Assert.Equal(0, CInt(Program.Scalar(dbPath, "SELECT count(*) FROM tblCollections WHERE cl_ID = 1")))
                   ' The collection's own links are gone while other collections' links remain, so
                   ' the delete removed only rows for ID 1.
                   Assert.Equal(0, CInt(Program.Scalar(dbPath, "SELECT count(*) FROM tblPlantCollections WHERE pc_CollectionID = 1")))
                   Assert.True(CInt(Program.Scalar(dbPath, "SELECT count(*) FROM tblPlantCollections")) > 0)
                   ' Two collections remain listed after deleting one.
                   Assert.Equal(2, frm.grdData.RowCount)
                   Assert.DoesNotContain(Ui.Messages, Function(m) m.StartsWith("An Error"))
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub Condition_AddEditDeleteListPrintExport()
        ' Same pattern as the age classes: a display order is needed, and ID 1 is expected to be
        ' refused for inspections.
        ListJob(Of frmCondition, dlgCondition)(Function(m) m.mnuProperties_Condition, "tblCondition", "co_id", "co_Name",
            Sub(d, v)
                d.txtDisplayOrder.Text = "5"
                d.txtName.Text = v
            End Sub, Sub(d, v) d.txtName.Text = v, "GOOD", 1, "used in one or more inspections")
    End Sub

    <Fact>
    Public Sub Family_AddEditDeleteListPrintExport()
        ' The fill also chooses the conifers option, so the dialog has a group set before saving.
        ListJob(Of frmFamily, dlgFamily)(Function(m) m.mnuProperties_Family, "tblFamily", "fa_ID", "fa_Name",
            Sub(d, v)
                d.txtName.Text = v
                d.optConifers.Checked = True
            End Sub, Sub(d, v) d.txtName.Text = v, "betulaceae", 1, "This Family has Genera")
    End Sub

    <Fact>
    Public Sub Genera_AddEditDeleteListPrintExport()
        ListJob(Of frmGenera, dlgGenera)(Function(m) m.mnuProperties_Genera, "tblGenera", "ge_ID", "ge_GenusName",
            Sub(d, v)
                ' A new genus starts with no family chosen; the family is then set by value before
                ' the name.
                Assert.Equal("", d.cboFamily.Text)
                d.cboFamily.SelectedValue = 2
                d.txtGenus.Text = v
            End Sub, Sub(d, v) d.txtGenus.Text = v, "ACER", 1, "This Genus has Plants")
    End Sub

    <Fact>
    Public Sub PlantStatus_AddEditDeleteListPrintExport()
        ' The fill checks chkAllowStatus, so the added status is saved with that option on.
        ListJob(Of frmPlantStatus, dlgPlantStatus)(Function(m) m.mnuProperties_PlantStatus, "tblPlantStatus", "ps_ID", "ps_Description",
            Sub(d, v)
                d.txtName.Text = v
                d.chkAllowStatus.Checked = True
            End Sub, Sub(d, v) d.txtName.Text = v, "growing", 1, "used in one or more Plants")
    End Sub

    <Fact>
    Public Sub PlantStatus_NewStatusAllowsInspections_KeepGpsIsSavedAndEdited()
        Ui.Run(Sub()
                   Dim main As mdiMain = Program.Start()
                   Dim dbPath As String = Program.NewDatabase(main, True)
                   main.mnuProperties_PlantStatus.PerformClick()
                   Ui.Pump(300)
                   Dim frm As frmPlantStatus = Program.Child(Of frmPlantStatus)(main)
                   Click(Of dlgPlantStatus)(frm, "cmdAdd", Sub(dlg)
                                                               ' Only the name and Keep GPS are set; Allow
                                                               ' Inspections is left as the dialog starts it.
                                                               dlg.txtName.Text = "Relocated"
                                                               dlg.chkKeepGPS.Checked = True
                                                               Save(dlg)
                                                           End Sub)
                   ' Reads both flags for the new status and joins them into one string, so a
                   ' single Equal checks the pair.
                   Dim flags As Func(Of String) = Function() CBool(Program.Scalar(dbPath, "SELECT ps_AllowInspections FROM tblPlantStatus WHERE ps_Description = 'Relocated'")) & " " &
                                                             CBool(Program.Scalar(dbPath, "SELECT ps_KeepGPS FROM tblPlantStatus WHERE ps_Description = 'Relocated'"))
                   ' Allow Inspections comes back True without being touched, so a new status
                   ' allows inspections by default.
                   Assert.Equal("True True", flags())
                   Dim row As DataGridViewRow = frm.grdData.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("PlantStatus").Value) = "Relocated")
                   ' Grid columns 2 and 3 show the same two flags in the same order as the table.
                   Assert.Equal("True True", row.Cells(2).FormattedValue.ToString & " " & row.Cells(3).FormattedValue.ToString)

                   ' the edit dialog shows the flag and saves it cleared
                   SelectRow(frm.grdData, CInt(row.Cells("ID").Value))
                   Dim shown As Boolean
                   Click(Of dlgPlantStatus)(frm, "cmdEdit", Sub(dlg)
                                                                ' The state is captured before clearing it, so the
                                                                ' assertion proves the edit dialog loaded the saved
                                                                ' flag.
                                                                shown = dlg.chkKeepGPS.Checked
                                                                dlg.chkKeepGPS.Checked = False
                                                                Save(dlg)
                                                            End Sub)
                   Assert.True(shown)
                   ' Only Keep GPS changed; Allow Inspections stayed True through the edit.
                   Assert.Equal("True False", flags())
                   Assert.DoesNotContain(Ui.Messages, Function(m) m.StartsWith("An Error"))
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub RequiredWork_AddEditDeleteListPrintExport()
        ListJob(Of frmRequiredWork, dlgRequiredWork)(Function(m) m.mnuProperties_RequiredWork, "tblRequiredWork", "rw_ID", "rw_Description",
            Sub(d, v)
                ' The code is the key's first letter plus "Q": "Test Row" gives "TQ" and the
                ' duplicate "crown LIFT" gives "cQ", so the code field does not decide the
                ' outcome.
                d.txtCode.Text = Left(v, 1) & "Q"
                d.txtDescription.Text = v
            End Sub, Sub(d, v) d.txtDescription.Text = v, "crown LIFT", 1, "used in one or more inspections")
    End Sub

    <Fact>
    Public Sub RiskAcceptability_AddEditDeleteListPrintExport()
        ' The setup gives inspection 1 risk acceptability 1, so that row is in use when its delete
        ' is tried.
        ListJob(Of frmRiskAcceptability, dlgRiskAcceptability)(Function(m) m.mnuProperties_RiskAcceptability, "tblRiskAcceptability", "ra_id", "ra_description",
            Sub(d, v)
                d.txtCode.Text = "E"
                d.txtDescription.Text = v
            End Sub, Sub(d, v) d.txtDescription.Text = v, "special TREES", 1, "used in one or more inspections",
            "UPDATE tblInspections SET in_RiskAcceptabilityID = 1 WHERE in_ID = 1")
    End Sub

    <Fact>
    Public Sub RiskInspectionType_AddEditDeleteListPrintExport()
        ' The setup gives inspection 1 inspection type 1, making ID 1 the row the delete must
        ' refuse.
        ListJob(Of frmRiskInspType, dlgRiskInspType)(Function(m) m.mnuProperties_InspectionType, "tblInspectionType", "it_id", "it_description",
            Sub(d, v)
                d.txtCode.Text = "4"
                d.txtDescription.Text = v
            End Sub, Sub(d, v) d.txtDescription.Text = v, "formal INSPECTION", 1, "used in one or more inspections",
            "UPDATE tblInspections SET in_InspectionTypeID = 1 WHERE in_ID = 1")
    End Sub

    <Fact>
    Public Sub RiskZoning_AddEditDeleteListPrintExport()
        ' The setup gives inspection 1 zoning 1, so zoning 1 counts as used.
        ListJob(Of frmZoning, dlgZoning)(Function(m) m.mnuProperties_Zoning, "tblZoning", "zo_id", "zo_description",
            Sub(d, v)
                d.txtCode.Text = "4"
                d.txtDescription.Text = v
            End Sub, Sub(d, v) d.txtDescription.Text = v, "low public USE area", 1, "used in one or more inspections",
            "UPDATE tblInspections SET in_ZoningID = 1 WHERE in_ID = 1")
    End Sub

    <Fact>
    Public Sub SoilTypes_AddEditDeleteListPrintExport()
        ' The setup gives plant 1 soil type 1, so soil type 1 is in use by a plant.
        ListJob(Of frmSoilTypes, dlgSoilType)(Function(m) m.mnuPropertiesSoilTypes, "tblSoilType", "so_id", "so_name",
            Sub(d, v) d.txtName.Text = v, Sub(d, v) d.txtName.Text = v, "CLAY", 1, "used for a plant",
            "UPDATE tblPlants SET pl_SoilTypeID = 1 WHERE pl_ID = 1")
    End Sub

    <Fact>
    Public Sub Staff_AddEditDeleteListPrintExport()
        ' The setup adds a staff member and a work-schedule row for staff 1, so the list has a row
        ' and staff 1 has recorded work; "head GARDENER" differs from the added name only in case.
        ListJob(Of frmStaff, dlgStaff)(Function(m) m.mnuProperties_Staff, "tblStaff", "st_id", "st_name",
            Sub(d, v)
                d.txtName.Text = v
                d.txtDescription.Text = "Test staff"
            End Sub, Sub(d, v) d.txtName.Text = v, "head GARDENER", 1, "has recorded Work",
            "INSERT INTO tblStaff (st_name, st_description) VALUES ('Head Gardener', 'Pruning')",
            "INSERT INTO tblWorkSchedule (ws_staff_id, ws_plant) VALUES (1, 'A 1')")
    End Sub

    <Fact>
    Public Sub VegetationRegions_AddEditDeleteListPrintExport()
        ' The setup gives plant 1 vegetation region 1, so region 1 is in use by a plant.
        ListJob(Of frmVegetationRegions, dlgVegetationRegion)(Function(m) m.mnuPropertiesVegetationRegion, "tblVegetationRegion", "vr_id", "vr_name",
            Sub(d, v) d.txtName.Text = v, Sub(d, v) d.txtName.Text = v, "forest", 1, "used for a plant",
            "UPDATE tblPlants SET pl_VegetationRegionID = 1 WHERE pl_ID = 1")
    End Sub

    <Fact>
    Public Sub WorkTimeframe_AddEditDeleteListPrintExport()
        ' The key is the timeframe description, set through txtName, and a display order is also
        ' needed; ID 1 is expected to be refused for inspections.
        ListJob(Of frmTimeframe, dlgTimeframe)(Function(m) m.mnuProperties_WorkTimeframe, "tblTimeframe", "tf_ID", "tf_Description",
            Sub(d, v)
                d.txtDisplayOrder.Text = "5"
                d.txtName.Text = v
            End Sub, Sub(d, v) d.txtName.Text = v, "IMMEDIATE", 1, "used in one or more inspections")
    End Sub

End Class
