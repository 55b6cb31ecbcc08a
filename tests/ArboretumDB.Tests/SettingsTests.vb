''' <summary>
''' View > Settings: Registration Settings (the key check stays in force) and Database Settings
''' (saved, read back, and the corner coordinates checked on the UK grid).
''' </summary>
Public Class SettingsTests

    ''' <summary>
    ''' Convert.ToString turns both a missing row (Nothing) and a null column (DBNull) into "", so
    ''' the checks against "" below also hold for columns that were never filled.
    ''' </summary>
    Private Shared Function Setting(ByVal path As String, ByVal column As String) As String
        Return Convert.ToString(Program.Scalar(path, "SELECT " & column & " FROM tblSettings"))
    End Function

    ''' <summary>
    ''' Fills the registration dialog with a name and key that fail the check, then confirms that
    ''' nothing was stored and that the program still treats the database as unregistered.
    ''' </summary>
    <Fact>
    Public Sub RegistrationSettings_RefuseANameAndKeyThatDoNotValidate_AndLeaveTheSettingsAsTheyWere()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Program.Start()
                   Dim path As String = Program.NewDatabase(main)
                   ' Cleared after the database is created, so the exact comparison of Ui.Messages
                   ' at the end sees only what this dialog adds.
                   Ui.Messages.Clear()
                   Dim user As String = Setting(path, "se_RegisteredUser")
                   Dim key As String = Setting(path, "se_RegisteredKey")
                   ' The timestamp is read before the dialog opens; if it is unchanged afterwards,
                   ' the refused OK wrote nothing to the database.
                   Dim stamp As String = Convert.ToString(Program.Scalar(path, "SELECT ts_LastUpdated FROM tblTimestamp"))
                   Dim keptOpen As Boolean = False
                   ' The handler is set before the menu click, because the click is what shows the
                   ' dialog, and the assertions below read the flag the handler sets.
                   Ui.OnShown(Of ArboretumDB.dlgSettingsReg)(Sub(dlg)
                                                                 dlg.txtArboretumName.Text = "Westonbury Arboretum"
                                                                 dlg.txtRegisteredKey.Text = "QK7Z-84TR-LM2P-0WXC"
                                                                 dlg.OK_Button.PerformClick()
                                                                 ' The dialog is still visible after OK only because
                                                                 ' the key was refused.
                                                                 keptOpen = dlg.Visible
                                                                 ' Cancelling after the fields were edited brings up
                                                                 ' the discard-changes prompt, which is the second
                                                                 ' expected message.
                                                                 dlg.Cancel_Button.PerformClick()
                                                             End Sub)
                   main.mnuSettingsReg.PerformClick()

                   Assert.True(keptOpen)
                   Assert.Equal({"The Registered Key is incorrect for this Arboretum Name.", "Properties have been changed! Are you sure you want to discard the changes?"}, Ui.Messages.ToArray)
                   Assert.Equal(user, Setting(path, "se_RegisteredUser"))
                   Assert.Equal(key, Setting(path, "se_RegisteredKey"))
                   Assert.Equal(stamp, Convert.ToString(Program.Scalar(path, "SELECT ts_LastUpdated FROM tblTimestamp")))
                   ' Registered level 0, the status text and the disabled Remove Block item
                   ' together show that the registration gate is still in force.
                   Assert.Equal(0, ArboretumDB.modGlobal.gobjSettings.RegisteredLevel)
                   Assert.Equal("Unregistered Database", main.tsslStatus.Text)
                   Assert.False(main.mnuRemoveBlock.Enabled)
                   main.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' Sets every Database Settings field, saves with OK, checks the stored columns and derived
    ''' values, then reopens the dialog to see the saved values again.
    ''' </summary>
    <Fact>
    Public Sub DatabaseSettings_AreSavedAndReadBack_WithTheFolderSelectedAndTheGridShown()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Program.Start()
                   Dim path As String = Program.NewDatabase(main)
                   Ui.Messages.Clear()
                   ' NewPath creates a fresh folder and returns a file name inside it; taking its
                   ' directory gives a folder that really exists, without creating the file.
                   Dim pictures As String = IO.Path.GetDirectoryName(Program.NewPath("pictures"))
                   ' Starts as True, so the later False can only come from the handler reading a
                   ' disabled frame.
                   Dim tagLineOpen As Boolean = True
                   ' Stays Nothing if the handler never runs, and the disposal check below would
                   ' then throw instead of passing.
                   Dim grid As ArboretumDB.dlgUKGrid = Nothing
                   Ui.OnShown(Of ArboretumDB.dlgSettings)(Sub(dlg)
                                                             tagLineOpen = dlg.fraRegisteredOptions.Enabled
                                                             dlg.cboHeight.Text = "1"
                                                             dlg.cboCrown.Text = "0"
                                                             dlg.cboGirth.Text = "1"
                                                             dlg.cboDiameter.Text = "0"
                                                             dlg.chkShowPlantNumberWithleadingZeroes.Checked = True
                                                             dlg.optPlantNumberLength4.Checked = True
                                                             dlg.txtPGISSchema.Text = "Arboretum_Trees-2"
                                                             ' The stray spaces are deliberate: the stored value
                                                             ' and the reopened field are both expected without
                                                             ' them.
                                                             dlg.txtPGISCoordinates.Text = " 420000, 140000,421000 ,141000 "
                                                             ' The folder is queued before the Select button is
                                                             ' clicked, and it is the same folder the settings
                                                             ' are later expected to hold.
                                                             Ui.FileAnswers.Enqueue(pictures)
                                                             dlg.cmdFolderSelect.PerformClick()
                                                             dlg.cmdShowGrid.PerformClick()
                                                             Ui.Pump(200)
                                                             ' Single with the Visible filter finds exactly one
                                                             ' shown grid window and throws if there is none or
                                                             ' more than one.
                                                             grid = Application.OpenForms.OfType(Of ArboretumDB.dlgUKGrid).Single(Function(f) f.Visible)
                                                             ' A non-null image shows that the grid drawing was
                                                             ' loaded into the picture box.
                                                             Assert.NotNull(grid.PictureBox1.Image)
                                                             dlg.OK_Button.PerformClick()
                                                         End Sub)
                   main.mnuSettingsDatabase.PerformClick()

                   Assert.Empty(Ui.Messages)
                   Assert.False(tagLineOpen)
                   Assert.True(grid.IsDisposed OrElse Not grid.Visible)
                   Assert.Equal("1", Setting(path, "se_HeightDecimalPlaces"))
                   Assert.Equal("0", Setting(path, "se_CrownDecimalPlaces"))
                   Assert.Equal("1", Setting(path, "se_GirthDecimalPlaces"))
                   Assert.Equal("0", Setting(path, "se_DiameterDecimalPlaces"))
                   Assert.True(CBool(Program.Scalar(path, "SELECT se_ShowPlantNumberWithleadingZeroes FROM tblSettings")))
                   Assert.Equal("4", Setting(path, "se_PlantNumberDigits"))
                   Assert.Equal("Arboretum_Trees-2", Setting(path, "se_PGISSchema"))
                   Assert.Equal("420000,140000,421000,141000", Setting(path, "se_PGISCoordinates"))
                   Assert.Equal(pictures, Setting(path, "se_DefaultPictureFolder"))
                   ' an unregistered database keeps no tag line of its own
                   Assert.Equal("", Setting(path, "se_ReportTagLine"))
                   ' Height was set to 1 decimal place, so the format mask has one digit after the
                   ' point.
                   Assert.Equal("0.0", ArboretumDB.modGlobal.gobjSettings.HeightDecimalPlacesMask)
                   ' The midpoint easting is the mean of the two corner eastings: (420000 +
                   ' 421000) / 2 = 420500.
                   Assert.Equal(420500, ArboretumDB.modGlobal.gobjSettings.MidPointEastings)

                   ' opened again, the dialog shows what was saved
                   Dim shown As Object() = Nothing
                   Ui.OnShown(Of ArboretumDB.dlgSettings)(Sub(dlg)
                                                             shown = {dlg.cboHeight.Text, dlg.cboCrown.Text, dlg.cboGirth.Text, dlg.cboDiameter.Text,
                                                                      dlg.chkShowPlantNumberWithleadingZeroes.Checked, dlg.optPlantNumberLength4.Checked,
                                                                      dlg.txtPGISSchema.Text, dlg.txtPGISCoordinates.Text, dlg.txtDefaultPictureFolder.Text}
                                                             ' Nothing was edited, so Cancel closes the dialog
                                                             ' without any further prompt.
                                                             dlg.Cancel_Button.PerformClick()
                                                         End Sub)
                   main.mnuSettingsDatabase.PerformClick()
                   Assert.Equal(New Object() {"1", "0", "1", "0", True, True, "Arboretum_Trees-2", "420000,140000,421000,141000", pictures}, shown)
                   main.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' Each rejected OK should leave the dialog open with a specific message and write nothing.
    ''' </summary>
    <Fact>
    Public Sub DatabaseSettings_RefuseCornersThatAreNotFourNumbersOnTheUKGrid_AndASchemaWithOtherCharacters()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Program.Start()
                   Dim path As String = Program.NewDatabase(main)
                   Ui.Messages.Clear()
                   Dim refused As New List(Of Boolean)
                   Ui.OnShown(Of ArboretumDB.dlgSettings)(Sub(dlg)
                                                             ' The cases are: only three numbers; a letter l
                                                             ' where a digit should be; a bottom-left easting of
                                                             ' 800000; a top-right northing of 1300000.
                                                             For Each corners As String In {"420000,140000,421000", "420000,140000,421000,14l000", "800000,140000,801000,141000", "420000,140000,421000,1300000"}
                                                                 dlg.txtPGISCoordinates.Text = corners
                                                                 dlg.OK_Button.PerformClick()
                                                                 refused.Add(dlg.Visible)
                                                             Next
                                                             ' Valid corners are restored first, so the last
                                                             ' refusal can only come from the "/" in the schema.
                                                             dlg.txtPGISCoordinates.Text = "420000,140000,421000,141000"
                                                             dlg.txtPGISSchema.Text = "Trees/2024"
                                                             dlg.OK_Button.PerformClick()
                                                             refused.Add(dlg.Visible)
                                                             dlg.Cancel_Button.PerformClick()
                                                         End Sub)
                   main.mnuSettingsDatabase.PerformClick()

                   Assert.Equal({True, True, True, True, True}, refused.ToArray)
                   Assert.Equal({"There must be four whole numbers separated by commas.",
                                 "There must be four whole numbers separated by commas.",
                                 "The first two coordinates (Bottom Left)" & vbNewLine & "800000,140000 fall outside the UK Grid",
                                 "The last two coordinates (Top Right)" & vbNewLine & "421000,1300000 fall outside the UK Grid",
                                 "The Schema must only contain numbers, letters, hyphen, underscore and space."}, Ui.Messages.ToArray)
                   ' Both columns are still empty, so even the final attempt with valid corners
                   ' saved nothing, because the schema check refused it.
                   Assert.Equal("", Setting(path, "se_PGISCoordinates"))
                   Assert.Equal("", Setting(path, "se_PGISSchema"))
                   main.Close()
               End Sub)
    End Sub

End Class
