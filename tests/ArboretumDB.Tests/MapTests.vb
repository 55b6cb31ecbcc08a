Imports Microsoft.Win32

''' <summary>
''' The Map buttons (Work Schedule, Risk Assessment, Plants, plant dialog) and Settings > User
''' Settings' map frame, with the PT-MapLink stand-in installed in a folder of its own and
''' HKLM\SOFTWARE\BelleRen\PT-MapLink's Path pointed there; the old Path comes back after each test.
''' </summary>
Public Class MapTests
    Implements IDisposable

    ''' <summary>
    ''' Key under HKLM whose Path value the program reads to find the folder of PT-MapLink.exe; the
    ''' test process needs the right to write HKLM for the constructor and Dispose to work.
    ''' </summary>
    Private Const KeyName As String = "SOFTWARE\BelleRen\PT-MapLink"
    ''' <summary>
    ''' Kept as Object because GetValue returns Nothing when the value is absent, and Dispose uses
    ''' that Nothing to delete the value rather than write one back.
    ''' </summary>
    Private ReadOnly _oldPath As Object
    ''' <summary>
    ''' Always ends with the directory separator, so file names are joined to it by plain
    ''' concatenation throughout the class.
    ''' </summary>
    Private ReadOnly _folder As String
    Private ReadOnly _mapFile As String

    Public Sub New()
        ' The folder is the directory part of the path Program.NewPath gives for the executable's
        ' name; the executable is then copied into that folder.
        _folder = IO.Path.GetDirectoryName(Program.NewPath("PT-MapLink.exe")) & IO.Path.DirectorySeparatorChar
        For Each name As String In {"PT-MapLink.exe", "EPPlus.dll"}
            ' Copies the executable and the EPPlus library from the test run's own folder;
            ' File.Copy throws if a file of that name is already there.
            IO.File.Copy(IO.Path.Combine(My.Application.Info.DirectoryPath, name), _folder & name)
        Next
        ' the two files its install step adds, which the program extends
        For Each name As String In {"MapLinks", "DataSources"}
            ' Each XML file holds only an empty root named after the file, e.g. MapLinks.xml gets
            ' <MapLinks> and </MapLinks>, so the program has a well-formed document to add its
            ' entries to.
            IO.File.WriteAllText(_folder & name & ".xml", "<?xml version=""1.0"" encoding=""utf-8""?>" & vbLf & "<" & name & ">" & vbLf & "</" & name & ">" & vbLf)
        Next
        ' An empty file is enough here; Map_SaysWhatIsMissing shows that the map commands refuse a
        ' path that does not exist.
        _mapFile = _folder & "Arboretum.mpd"
        IO.File.WriteAllText(_mapFile, "")
        ' CreateSubKey opens the key when it already exists, so the old Path is read before being
        ' replaced.
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(KeyName)
            _oldPath = key.GetValue("Path")
            key.SetValue("Path", _folder)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(KeyName)
            ' DeleteValue with False does not throw when there is no Path value to remove.
            If _oldPath Is Nothing Then key.DeleteValue("Path", False) Else key.SetValue("Path", _oldPath)
        End Using
    End Sub

    ''' <summary>Starts the program on the work data with the map file chosen.</summary>
    Private Function Start() As ArboretumDB.mdiMain
        ' WorkData.Start fills this ByRef argument with the database path; these tests do not need
        ' it.
        Dim path As String = ""
        Dim main As ArboretumDB.mdiMain = WorkData.Start(path)
        ' Set after the start has returned, so this test's map file replaces any MapFile the start
        ' left in the settings.
        ArboretumDB.modGlobal.gobjSettings.MapFile = _mapFile
        Return main
    End Function

    ''' <summary>What the stand-in logged once the program started it.</summary>
    Private Function MapLinkLog() As String
        ' The log the executable writes into its own folder when it runs.
        Dim log As String = _folder & "PT-MapLink.log"
        Dim until As Date = Now.AddSeconds(20)
        ' Waits up to 20 seconds, pumping UI messages every 100 ms so the program keeps running
        ' while the external process starts and writes.
        Do Until IO.File.Exists(log) OrElse Now > until
            Ui.Pump(100)
        Loop
        ' A further 300 ms lets the writer finish; if the log never appeared, ReadAllText throws
        ' FileNotFoundException and the test fails with it.
        Ui.Pump(300)
        Return IO.File.ReadAllText(log)
    End Function

    <Fact>
    Public Sub WorkSchedule_Map_SendsTheListedWorkToPTMapLink()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Start()
                   main.mnuView_WorkSchedule.PerformClick()
                   Dim frm As ArboretumDB.frmSchedule = Program.Child(Of ArboretumDB.frmSchedule)(main)
                   ' Find fills the schedule list; cmdMap sends the rows that are listed, so it
                   ' must come first.
                   frm.cmdFind.PerformClick()
                   frm.cmdMap.PerformClick()
                   Dim log As String = MapLinkLog()
                   Assert.Contains("Link: ArboretumDB Work Schedule Link", log)
                   Assert.Contains("Map file: " & _mapFile, log)
                   ' The log states the number of data rows after the header line; two rows means
                   ' both listed work items were sent.
                   Assert.Contains("Rows (2 after the header)", log)
                   Assert.Contains("| A - 2 | Block | Acer |", log)
                   Assert.Contains("| Bob |", log)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub RiskAssessment_Map_SendsTheListedPlantsWithAGridReference()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Start()
                   main.mnuView_RiskAssessment.PerformClick()
                   Dim frm As ArboretumDB.frmRiskAssessment = Program.Child(Of ArboretumDB.frmRiskAssessment)(main)
                   frm.cmdFind.PerformClick()
                   ' The Risk Assessment form sends its own link name, so the log shows which
                   ' window started the executable.
                   frm.cmdMap.PerformClick()
                   Dim log As String = MapLinkLog()
                   Assert.Contains("Link: ArboretumDB Risk Assessment Link", log)
                   ' A - 2 has no grid reference
                   Assert.Contains("Rows (1 after the header)", log)
                   Assert.Contains("| A - 1 |", log)
                   Assert.Contains("| Jones |", log)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub Plants_Map_SendsTheListedPlants_AndThePlantDialogItsPlant()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Start()
                   Dim frm As ArboretumDB.frmPlants = Program.Child(Of ArboretumDB.frmPlants)(main)
                   frm.cmdFind.PerformClick()
                   ' The Plants window opens at start, so it is taken straight from the MDI
                   ' children without a menu click.
                   frm.cmdMap.PerformClick()
                   Dim log As String = MapLinkLog()
                   Assert.Contains("Link: ArboretumDB Link", log)
                   ' A - 2 has no grid reference
                   Assert.Contains("Rows (3 after the header)", log)
                   Assert.Contains("| B - 2 |", log)

                   ' Deleted so that MapLinkLog waits for the log of the plant dialog's run and
                   ' does not read the first one again.
                   IO.File.Delete(_folder & "PT-MapLink.log")
                   ' Makes the third listed row current; cmdEdit then opens the plant dialog for
                   ' that plant.
                   frm.grdData.CurrentCell = frm.grdData.Rows(2).Cells("Plant_Ref")
                   ' Registered before cmdEdit is clicked, because the dialog is modal and the
                   ' click returns only once it has closed.
                   WorkData.WhenShown(Of ArboretumDB.dlgPlant)(
                       Sub(dlg)
                           dlg.cmdMap.PerformClick()
                           dlg.Close()
                       End Sub)
                   frm.cmdEdit.PerformClick()
                   ' Raises here any assertion or exception thrown inside the dialog handler, so
                   ' it fails this test.
                   WorkData.Rethrow()
                   log = MapLinkLog()
                   ' From the plant dialog, Map sends one row, the plant being shown.
                   Assert.Contains("Rows (1 after the header)", log)
                   Assert.Contains("| B - 1 |", log)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub Map_SaysWhatIsMissing_TheMapFileOrPTMapLink()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Start()
                   main.mnuView_WorkSchedule.PerformClick()
                   Dim frm As ArboretumDB.frmSchedule = Program.Child(Of ArboretumDB.frmSchedule)(main)
                   frm.cmdFind.PerformClick()
                   ' An empty MapFile is refused first, then a path to a file that does not exist,
                   ' then a deleted executable; each click stops at its own check.
                   ArboretumDB.modGlobal.gobjSettings.MapFile = ""
                   frm.cmdMap.PerformClick()
                   ArboretumDB.modGlobal.gobjSettings.MapFile = _folder & "Missing.mpd"
                   frm.cmdMap.PerformClick()
                   ArboretumDB.modGlobal.gobjSettings.MapFile = _mapFile
                   IO.File.Delete(_folder & "PT-MapLink.exe")
                   frm.cmdMap.PerformClick()
                   ' Exactly three messages: one for each refused click and nothing else.
                   Assert.Equal(3, Ui.Messages.Count)
                   Assert.StartsWith("Before using the Map Link you need to select the Map", Ui.Messages(0))
                   Assert.StartsWith("The Map file in your settings can't be found.", Ui.Messages(1))
                   Assert.StartsWith("This option is only available if PT-MapLink is installed", Ui.Messages(2))
                   ' No log means the executable was never started by any of the three clicks.
                   Assert.False(IO.File.Exists(_folder & "PT-MapLink.log"))
                   ' The button stays usable after each refusal.
                   Assert.True(frm.cmdMap.Enabled)
                   main.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' Clicks the ColorDialog's base colour square number index, then OK (in the dialog the next
    ''' click opens).
    ''' </summary>
    Private Shared Sub PickColour(ByVal index As Integer)
        ' A Windows Forms timer ticks on the UI thread, so it can act while the colour dialog's
        ' ShowDialog holds the caller.
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   ' Looks for the open modal form titled Color; until the dialog
                                   ' has opened, each tick returns and waits for the next.
                                   Dim frm As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal AndAlso f.Text = "Color")
                                   If frm Is Nothing Then Return
                                   ' Stopped and disposed on the first tick that finds the dialog,
                                   ' so the squares are clicked only once.
                                   timer.Stop()
                                   timer.Dispose()
                                   ' The children of BaseColorControl are the colour squares;
                                   ' index picks one, and an index past their count throws.
                                   Dim square As Control = frm.Controls.Cast(Of Control).First(Function(c) c.GetType.Name = "BaseColorControl").Controls(index)
                                   ' OnClick is protected, so it is called through reflection, as
                                   ' a mouse click on the square would raise it.
                                   square.GetType.GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(square, {EventArgs.Empty})
                                   ' OK closes the colour dialog with the clicked square's colour
                                   ' chosen.
                                   frm.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                               End Sub
        ' Starts polling before the caller opens the dialog; PickColour must be called before the
        ' click that shows it.
        timer.Start()
    End Sub

    <Fact>
    Public Sub UserSettings_SavesTheMapSettings_ReadsThemBack_AndClearsTheMapFile()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Start()
                   Dim colour As Integer
                   WorkData.WhenShown(Of ArboretumDB.dlgUserSettings)(
                       Sub(dlg)
                           Assert.True(dlg.fraMap.Enabled AndAlso dlg.fraMapOptions.Enabled)
                           ' The queued answer is the file that the select dialog returns when
                           ' cmdSelect asks for a map file.
                           Ui.FileAnswers.Enqueue(_mapFile)
                           dlg.cmdSelect.PerformClick()
                           dlg.cboMapChar.Text = "@"
                           dlg.cboMapCharSize.Text = "20"
                           ' Arms the timer first; cmdSelectColour then opens the colour dialog,
                           ' which the timer answers.
                           PickColour(8)
                           dlg.cmdSelectColour.PerformClick()
                           ' Read after the dialog closes, so it holds the colour the square gave
                           ' picColour.
                           colour = dlg.picColour.BackColor.ToArgb
                           dlg.chkDisplayPlantIDs.Checked = True
                           dlg.cboIDSize.Text = "8"
                           dlg.chkDisplayRequiredWorkCodes.Checked = True
                           dlg.chkUseSecondaryID.Checked = True
                           dlg.OK_Button.PerformClick()
                       End Sub)
                   main.mnuSettingsUser.PerformClick()
                   WorkData.Rethrow()
                   ' A fixed ARGB value; the test only requires that the picked colour is not it,
                   ' showing the choice reached picColour.
                   Assert.NotEqual(-14513374, colour)
                   ' The map file setting's name includes the registered user's filename, so it is
                   ' kept per user.
                   Dim user As String = ArboretumDB.modGlobal.gobjSettings.RegisteredUserFilename
                   ' GetSetting reads the program's saved settings; the eight names line up with
                   ' the eight expected values, and ticked boxes are saved as "True".
                   Assert.Equal({_mapFile, "@", "20", colour.ToString, "True", "8", "True", "True"},
                                {"MapFile (" & user & ")", "MapChar", "MapCharSize", "MapCharColour", "MapShowIDs", "MapIDSize", "MapShowRequiredWorkIDs", "MapUseSecondaryID"}.Select(Function(name) GetSetting("ArboretumDB", "Settings", name, "")).ToArray)

                   ' Opened again, the dialog shows what was saved; Clear then empties the map file.
                   Dim shown As String = ""
                   WorkData.WhenShown(Of ArboretumDB.dlgUserSettings)(
                       Sub(dlg)
                           ' Captured before Clear, so it holds what the dialog loaded from the
                           ' saved settings.
                           shown = String.Join("|", dlg.txtFilename.Text, dlg.cboMapChar.Text, dlg.cboMapCharSize.Text, dlg.picColour.BackColor.ToArgb, dlg.chkDisplayPlantIDs.Checked, dlg.cboIDSize.Text, dlg.chkDisplayRequiredWorkCodes.Checked, dlg.chkUseSecondaryID.Checked)
                           dlg.cmdClear.PerformClick()
                           dlg.OK_Button.PerformClick()
                       End Sub)
                   main.mnuSettingsUser.PerformClick()
                   WorkData.Rethrow()
                   Assert.Equal(String.Join("|", _mapFile, "@", "20", colour, True, "8", True, True), shown)
                   ' The default "none" tells a missing setting from an empty one: the value must
                   ' still be there and be empty.
                   Assert.Equal("", GetSetting("ArboretumDB", "Settings", "MapFile (" & user & ")", "none"))
                   Assert.Equal("", ArboretumDB.modGlobal.gobjSettings.MapFile)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub UserSettings_MapFrameIsDisabledWithoutPTMapLink()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Start()
                   ' Deleted after the program has started, so the check made when the settings
                   ' dialog opens finds no executable.
                   IO.File.Delete(_folder & "PT-MapLink.exe")
                   ' Starts True, so the assertion also fails if the dialog never shows.
                   Dim enabled As Boolean = True
                   WorkData.WhenShown(Of ArboretumDB.dlgUserSettings)(
                       Sub(dlg)
                           ' Either frame being enabled counts as a failure.
                           enabled = dlg.fraMap.Enabled OrElse dlg.fraMapOptions.Enabled
                           dlg.Cancel_Button.PerformClick()
                       End Sub)
                   main.mnuSettingsUser.PerformClick()
                   WorkData.Rethrow()
                   Assert.False(enabled)
                   main.Close()
               End Sub)
    End Sub

End Class
