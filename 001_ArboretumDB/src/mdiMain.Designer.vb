<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mdiMain
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp_About As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ArrangeIconsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWindows As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CascadeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TileVerticalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TileHorizontalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents mnuFile_Exit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView_Plants As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView_Inspections As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsslMoniker As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuView_Properties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProperties_Blocks As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProperties_Collections As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProperties_Family As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProperties_Genera As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProperties_AgeClass As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProperties_Condition As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFile_SelectDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProperties_RequiredWork As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProperties_WorkTimeframe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dlgOpenDatabase As System.Windows.Forms.OpenFileDialog
    Friend WithEvents tsslName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mnuFile_NewDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dlgSaveDatabase As System.Windows.Forms.SaveFileDialog
    Friend WithEvents mnuFile_Close As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuProperties_PlantStatus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView_Settings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mnuFile_EmptyDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFile_SampleDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewMaintenance As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRemoveBlock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProperties_CommonNames As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssReadOnly As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mnuSettingsDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSettingsUser As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFile_Recent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecent1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecent2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecent3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecent4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ClearRecentDatabasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSettingsReg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHelp_Manual As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView_RiskAssessment As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProperties_Zoning As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProperties_InspectionType As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProperties_RiskAcceptability As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecent5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecent6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecent7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecent8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewGPSCheck As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProperties_Staff As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWorkScheduleMaintenance As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents WorkScheduleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView_PlantsRequiringWork As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView_WorkSchedule As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SummaryInformationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView_ArboretumSummary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView_PlantSummary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView_BGCIPlantData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView_TimeframeSummary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ClimateZonesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPropertiesSoilTypes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPropertiesVegetationRegion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExportForWebsite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewObservations As System.Windows.Forms.ToolStripMenuItem


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFile_SelectDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFile_Recent = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecent1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecent2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecent3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecent4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecent5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecent6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecent7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecent8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ClearRecentDatabasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFile_NewDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFile_EmptyDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFile_SampleDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFile_Close = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFile_Exit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView_Plants = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView_Inspections = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView_RiskAssessment = New System.Windows.Forms.ToolStripMenuItem()
        Me.WorkScheduleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView_PlantsRequiringWork = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView_WorkSchedule = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewObservations = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.SummaryInformationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView_ArboretumSummary = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView_PlantSummary = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView_BGCIPlantData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView_TimeframeSummary = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuView_Properties = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProperties_AgeClass = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProperties_Blocks = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClimateZonesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProperties_Collections = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProperties_CommonNames = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProperties_Condition = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProperties_Family = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProperties_Genera = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProperties_PlantStatus = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProperties_RequiredWork = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProperties_RiskAcceptability = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProperties_InspectionType = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProperties_Zoning = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPropertiesSoilTypes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProperties_Staff = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPropertiesVegetationRegion = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProperties_WorkTimeframe = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuView_Settings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSettingsReg = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSettingsDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSettingsUser = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuViewGPSCheck = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewMaintenance = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRemoveBlock = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWorkScheduleMaintenance = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportForWebsite = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWindows = New System.Windows.Forms.ToolStripMenuItem()
        Me.CascadeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TileVerticalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TileHorizontalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArrangeIconsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp_Manual = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelp_About = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.tsslMoniker = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tssReadOnly = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.dlgOpenDatabase = New System.Windows.Forms.OpenFileDialog()
        Me.dlgSaveDatabase = New System.Windows.Forms.SaveFileDialog()
        Me.MenuStrip.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuView, Me.mnuWindows, Me.mnuHelp})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.MdiWindowListItem = Me.mnuWindows
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(854, 24)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile_SelectDatabase, Me.mnuFile_Recent, Me.mnuFile_NewDatabase, Me.ToolStripMenuItem12, Me.mnuFile_Close, Me.ToolStripSeparator5, Me.mnuFile_Exit})
        Me.mnuFile.ImageTransparentColor = System.Drawing.SystemColors.ActiveBorder
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuFile_SelectDatabase
        '
        Me.mnuFile_SelectDatabase.Name = "mnuFile_SelectDatabase"
        Me.mnuFile_SelectDatabase.Size = New System.Drawing.Size(168, 22)
        Me.mnuFile_SelectDatabase.Text = "&Select Database …"
        '
        'mnuFile_Recent
        '
        Me.mnuFile_Recent.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRecent1, Me.mnuRecent2, Me.mnuRecent3, Me.mnuRecent4, Me.mnuRecent5, Me.mnuRecent6, Me.mnuRecent7, Me.mnuRecent8, Me.ToolStripSeparator1, Me.ClearRecentDatabasToolStripMenuItem})
        Me.mnuFile_Recent.Name = "mnuFile_Recent"
        Me.mnuFile_Recent.Size = New System.Drawing.Size(168, 22)
        Me.mnuFile_Recent.Text = "&Recent Databases"
        '
        'mnuRecent1
        '
        Me.mnuRecent1.Name = "mnuRecent1"
        Me.mnuRecent1.Size = New System.Drawing.Size(212, 22)
        Me.mnuRecent1.Text = "&1"
        '
        'mnuRecent2
        '
        Me.mnuRecent2.Name = "mnuRecent2"
        Me.mnuRecent2.Size = New System.Drawing.Size(212, 22)
        Me.mnuRecent2.Text = "&2"
        '
        'mnuRecent3
        '
        Me.mnuRecent3.Name = "mnuRecent3"
        Me.mnuRecent3.Size = New System.Drawing.Size(212, 22)
        Me.mnuRecent3.Text = "&3"
        '
        'mnuRecent4
        '
        Me.mnuRecent4.Name = "mnuRecent4"
        Me.mnuRecent4.Size = New System.Drawing.Size(212, 22)
        Me.mnuRecent4.Text = "&4"
        '
        'mnuRecent5
        '
        Me.mnuRecent5.Name = "mnuRecent5"
        Me.mnuRecent5.Size = New System.Drawing.Size(212, 22)
        Me.mnuRecent5.Text = "&5"
        '
        'mnuRecent6
        '
        Me.mnuRecent6.Name = "mnuRecent6"
        Me.mnuRecent6.Size = New System.Drawing.Size(212, 22)
        Me.mnuRecent6.Text = "&6"
        '
        'mnuRecent7
        '
        Me.mnuRecent7.Name = "mnuRecent7"
        Me.mnuRecent7.Size = New System.Drawing.Size(212, 22)
        Me.mnuRecent7.Text = "&7"
        '
        'mnuRecent8
        '
        Me.mnuRecent8.Name = "mnuRecent8"
        Me.mnuRecent8.Size = New System.Drawing.Size(212, 22)
        Me.mnuRecent8.Text = "&8"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(209, 6)
        '
        'ClearRecentDatabasToolStripMenuItem
        '
        Me.ClearRecentDatabasToolStripMenuItem.Name = "ClearRecentDatabasToolStripMenuItem"
        Me.ClearRecentDatabasToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.ClearRecentDatabasToolStripMenuItem.Text = "&Clear Recent Database List"
        '
        'mnuFile_NewDatabase
        '
        Me.mnuFile_NewDatabase.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile_EmptyDatabase, Me.mnuFile_SampleDatabase})
        Me.mnuFile_NewDatabase.Name = "mnuFile_NewDatabase"
        Me.mnuFile_NewDatabase.Size = New System.Drawing.Size(168, 22)
        Me.mnuFile_NewDatabase.Text = "&New Database"
        '
        'mnuFile_EmptyDatabase
        '
        Me.mnuFile_EmptyDatabase.Name = "mnuFile_EmptyDatabase"
        Me.mnuFile_EmptyDatabase.Size = New System.Drawing.Size(176, 22)
        Me.mnuFile_EmptyDatabase.Text = "&Empty Database …"
        '
        'mnuFile_SampleDatabase
        '
        Me.mnuFile_SampleDatabase.Name = "mnuFile_SampleDatabase"
        Me.mnuFile_SampleDatabase.Size = New System.Drawing.Size(176, 22)
        Me.mnuFile_SampleDatabase.Text = "&Sample Database …"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(165, 6)
        '
        'mnuFile_Close
        '
        Me.mnuFile_Close.Name = "mnuFile_Close"
        Me.mnuFile_Close.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.mnuFile_Close.Size = New System.Drawing.Size(168, 22)
        Me.mnuFile_Close.Text = "&Close"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(165, 6)
        '
        'mnuFile_Exit
        '
        Me.mnuFile_Exit.Name = "mnuFile_Exit"
        Me.mnuFile_Exit.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.mnuFile_Exit.Size = New System.Drawing.Size(168, 22)
        Me.mnuFile_Exit.Text = "E&xit"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuView_Plants, Me.mnuView_Inspections, Me.mnuView_RiskAssessment, Me.WorkScheduleToolStripMenuItem, Me.mnuViewObservations, Me.ToolStripSeparator4, Me.SummaryInformationToolStripMenuItem, Me.ToolStripSeparator2, Me.mnuView_Properties, Me.ToolStripSeparator7, Me.mnuView_Settings, Me.ToolStripSeparator6, Me.mnuViewGPSCheck, Me.mnuViewMaintenance})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(44, 20)
        Me.mnuView.Text = "&View"
        '
        'mnuView_Plants
        '
        Me.mnuView_Plants.Name = "mnuView_Plants"
        Me.mnuView_Plants.Size = New System.Drawing.Size(191, 22)
        Me.mnuView_Plants.Text = "&Plants"
        '
        'mnuView_Inspections
        '
        Me.mnuView_Inspections.Name = "mnuView_Inspections"
        Me.mnuView_Inspections.Size = New System.Drawing.Size(191, 22)
        Me.mnuView_Inspections.Text = "&Inspections"
        '
        'mnuView_RiskAssessment
        '
        Me.mnuView_RiskAssessment.Name = "mnuView_RiskAssessment"
        Me.mnuView_RiskAssessment.Size = New System.Drawing.Size(191, 22)
        Me.mnuView_RiskAssessment.Text = "&Risk Assessment"
        '
        'WorkScheduleToolStripMenuItem
        '
        Me.WorkScheduleToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuView_PlantsRequiringWork, Me.mnuView_WorkSchedule})
        Me.WorkScheduleToolStripMenuItem.Name = "WorkScheduleToolStripMenuItem"
        Me.WorkScheduleToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.WorkScheduleToolStripMenuItem.Text = "&Work Schedule"
        '
        'mnuView_PlantsRequiringWork
        '
        Me.mnuView_PlantsRequiringWork.Name = "mnuView_PlantsRequiringWork"
        Me.mnuView_PlantsRequiringWork.Size = New System.Drawing.Size(191, 22)
        Me.mnuView_PlantsRequiringWork.Text = "&Plants Requiring Work"
        '
        'mnuView_WorkSchedule
        '
        Me.mnuView_WorkSchedule.Name = "mnuView_WorkSchedule"
        Me.mnuView_WorkSchedule.Size = New System.Drawing.Size(191, 22)
        Me.mnuView_WorkSchedule.Text = "&Work Schedule"
        '
        'mnuViewObservations
        '
        Me.mnuViewObservations.Name = "mnuViewObservations"
        Me.mnuViewObservations.Size = New System.Drawing.Size(191, 22)
        Me.mnuViewObservations.Text = "&Observations"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(188, 6)
        '
        'SummaryInformationToolStripMenuItem
        '
        Me.SummaryInformationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuView_ArboretumSummary, Me.mnuView_PlantSummary, Me.mnuView_BGCIPlantData, Me.mnuView_TimeframeSummary})
        Me.SummaryInformationToolStripMenuItem.Name = "SummaryInformationToolStripMenuItem"
        Me.SummaryInformationToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.SummaryInformationToolStripMenuItem.Text = "&Summary Information"
        '
        'mnuView_ArboretumSummary
        '
        Me.mnuView_ArboretumSummary.Name = "mnuView_ArboretumSummary"
        Me.mnuView_ArboretumSummary.Size = New System.Drawing.Size(278, 22)
        Me.mnuView_ArboretumSummary.Text = "&Arboretum Summary ..."
        '
        'mnuView_PlantSummary
        '
        Me.mnuView_PlantSummary.Name = "mnuView_PlantSummary"
        Me.mnuView_PlantSummary.Size = New System.Drawing.Size(278, 22)
        Me.mnuView_PlantSummary.Text = "&Plant Summary ..."
        '
        'mnuView_BGCIPlantData
        '
        Me.mnuView_BGCIPlantData.Name = "mnuView_BGCIPlantData"
        Me.mnuView_BGCIPlantData.Size = New System.Drawing.Size(278, 22)
        Me.mnuView_BGCIPlantData.Text = "&BGCI Plant Data ..."
        '
        'mnuView_TimeframeSummary
        '
        Me.mnuView_TimeframeSummary.Name = "mnuView_TimeframeSummary"
        Me.mnuView_TimeframeSummary.Size = New System.Drawing.Size(278, 22)
        Me.mnuView_TimeframeSummary.Text = "&Required Work Timeframe Summary ..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(188, 6)
        '
        'mnuView_Properties
        '
        Me.mnuView_Properties.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuProperties_AgeClass, Me.mnuProperties_Blocks, Me.ClimateZonesToolStripMenuItem, Me.mnuProperties_Collections, Me.mnuProperties_CommonNames, Me.mnuProperties_Condition, Me.mnuProperties_Family, Me.mnuProperties_Genera, Me.mnuProperties_PlantStatus, Me.mnuProperties_RequiredWork, Me.mnuProperties_RiskAcceptability, Me.mnuProperties_InspectionType, Me.mnuProperties_Zoning, Me.mnuPropertiesSoilTypes, Me.mnuProperties_Staff, Me.mnuPropertiesVegetationRegion, Me.mnuProperties_WorkTimeframe})
        Me.mnuView_Properties.Name = "mnuView_Properties"
        Me.mnuView_Properties.Size = New System.Drawing.Size(191, 22)
        Me.mnuView_Properties.Text = "P&roperties"
        '
        'mnuProperties_AgeClass
        '
        Me.mnuProperties_AgeClass.Name = "mnuProperties_AgeClass"
        Me.mnuProperties_AgeClass.Size = New System.Drawing.Size(180, 22)
        Me.mnuProperties_AgeClass.Text = "&Age Class"
        '
        'mnuProperties_Blocks
        '
        Me.mnuProperties_Blocks.Name = "mnuProperties_Blocks"
        Me.mnuProperties_Blocks.Size = New System.Drawing.Size(180, 22)
        Me.mnuProperties_Blocks.Text = "&Blocks"
        '
        'ClimateZonesToolStripMenuItem
        '
        Me.ClimateZonesToolStripMenuItem.Name = "ClimateZonesToolStripMenuItem"
        Me.ClimateZonesToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ClimateZonesToolStripMenuItem.Text = "Cl&imate Zones"
        '
        'mnuProperties_Collections
        '
        Me.mnuProperties_Collections.Name = "mnuProperties_Collections"
        Me.mnuProperties_Collections.Size = New System.Drawing.Size(180, 22)
        Me.mnuProperties_Collections.Text = "&Collections"
        '
        'mnuProperties_CommonNames
        '
        Me.mnuProperties_CommonNames.Name = "mnuProperties_CommonNames"
        Me.mnuProperties_CommonNames.Size = New System.Drawing.Size(180, 22)
        Me.mnuProperties_CommonNames.Text = "Common &Names"
        '
        'mnuProperties_Condition
        '
        Me.mnuProperties_Condition.Name = "mnuProperties_Condition"
        Me.mnuProperties_Condition.Size = New System.Drawing.Size(180, 22)
        Me.mnuProperties_Condition.Text = "C&ondition"
        '
        'mnuProperties_Family
        '
        Me.mnuProperties_Family.Name = "mnuProperties_Family"
        Me.mnuProperties_Family.Size = New System.Drawing.Size(180, 22)
        Me.mnuProperties_Family.Text = "&Family"
        '
        'mnuProperties_Genera
        '
        Me.mnuProperties_Genera.Name = "mnuProperties_Genera"
        Me.mnuProperties_Genera.Size = New System.Drawing.Size(180, 22)
        Me.mnuProperties_Genera.Text = "&Genera"
        '
        'mnuProperties_PlantStatus
        '
        Me.mnuProperties_PlantStatus.Name = "mnuProperties_PlantStatus"
        Me.mnuProperties_PlantStatus.Size = New System.Drawing.Size(180, 22)
        Me.mnuProperties_PlantStatus.Text = "&Plant Status"
        '
        'mnuProperties_RequiredWork
        '
        Me.mnuProperties_RequiredWork.Name = "mnuProperties_RequiredWork"
        Me.mnuProperties_RequiredWork.Size = New System.Drawing.Size(180, 22)
        Me.mnuProperties_RequiredWork.Text = "&Required Work"
        '
        'mnuProperties_RiskAcceptability
        '
        Me.mnuProperties_RiskAcceptability.Name = "mnuProperties_RiskAcceptability"
        Me.mnuProperties_RiskAcceptability.Size = New System.Drawing.Size(180, 22)
        Me.mnuProperties_RiskAcceptability.Text = "Ris&k Acceptability"
        '
        'mnuProperties_InspectionType
        '
        Me.mnuProperties_InspectionType.Name = "mnuProperties_InspectionType"
        Me.mnuProperties_InspectionType.Size = New System.Drawing.Size(180, 22)
        Me.mnuProperties_InspectionType.Text = "Risk Inspection T&ype"
        '
        'mnuProperties_Zoning
        '
        Me.mnuProperties_Zoning.Name = "mnuProperties_Zoning"
        Me.mnuProperties_Zoning.Size = New System.Drawing.Size(180, 22)
        Me.mnuProperties_Zoning.Text = "Risk &Zoning"
        '
        'mnuPropertiesSoilTypes
        '
        Me.mnuPropertiesSoilTypes.Name = "mnuPropertiesSoilTypes"
        Me.mnuPropertiesSoilTypes.Size = New System.Drawing.Size(180, 22)
        Me.mnuPropertiesSoilTypes.Text = "Soi&l Types"
        '
        'mnuProperties_Staff
        '
        Me.mnuProperties_Staff.Name = "mnuProperties_Staff"
        Me.mnuProperties_Staff.Size = New System.Drawing.Size(180, 22)
        Me.mnuProperties_Staff.Text = "&Staff"
        '
        'mnuPropertiesVegetationRegion
        '
        Me.mnuPropertiesVegetationRegion.Name = "mnuPropertiesVegetationRegion"
        Me.mnuPropertiesVegetationRegion.Size = New System.Drawing.Size(180, 22)
        Me.mnuPropertiesVegetationRegion.Text = "&Vegetation Regions"
        '
        'mnuProperties_WorkTimeframe
        '
        Me.mnuProperties_WorkTimeframe.Name = "mnuProperties_WorkTimeframe"
        Me.mnuProperties_WorkTimeframe.Size = New System.Drawing.Size(180, 22)
        Me.mnuProperties_WorkTimeframe.Text = "&Work Timeframe"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(188, 6)
        '
        'mnuView_Settings
        '
        Me.mnuView_Settings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSettingsReg, Me.mnuSettingsDatabase, Me.mnuSettingsUser})
        Me.mnuView_Settings.Name = "mnuView_Settings"
        Me.mnuView_Settings.Size = New System.Drawing.Size(191, 22)
        Me.mnuView_Settings.Text = "&Settings"
        '
        'mnuSettingsReg
        '
        Me.mnuSettingsReg.Name = "mnuSettingsReg"
        Me.mnuSettingsReg.Size = New System.Drawing.Size(194, 22)
        Me.mnuSettingsReg.Text = "&Registration Settings ..."
        '
        'mnuSettingsDatabase
        '
        Me.mnuSettingsDatabase.Name = "mnuSettingsDatabase"
        Me.mnuSettingsDatabase.Size = New System.Drawing.Size(194, 22)
        Me.mnuSettingsDatabase.Text = "&Database Settings ..."
        '
        'mnuSettingsUser
        '
        Me.mnuSettingsUser.Name = "mnuSettingsUser"
        Me.mnuSettingsUser.Size = New System.Drawing.Size(194, 22)
        Me.mnuSettingsUser.Text = "&User Settings ..."
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(188, 6)
        '
        'mnuViewGPSCheck
        '
        Me.mnuViewGPSCheck.Name = "mnuViewGPSCheck"
        Me.mnuViewGPSCheck.Size = New System.Drawing.Size(191, 22)
        Me.mnuViewGPSCheck.Text = "&GPS Check ..."
        '
        'mnuViewMaintenance
        '
        Me.mnuViewMaintenance.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRemoveBlock, Me.mnuWorkScheduleMaintenance, Me.mnuExportForWebsite})
        Me.mnuViewMaintenance.Name = "mnuViewMaintenance"
        Me.mnuViewMaintenance.Size = New System.Drawing.Size(191, 22)
        Me.mnuViewMaintenance.Text = "&Maintenance"
        '
        'mnuRemoveBlock
        '
        Me.mnuRemoveBlock.Enabled = False
        Me.mnuRemoveBlock.Name = "mnuRemoveBlock"
        Me.mnuRemoveBlock.Size = New System.Drawing.Size(266, 22)
        Me.mnuRemoveBlock.Text = "&Remove a Block (Including Plants) …"
        '
        'mnuWorkScheduleMaintenance
        '
        Me.mnuWorkScheduleMaintenance.Name = "mnuWorkScheduleMaintenance"
        Me.mnuWorkScheduleMaintenance.Size = New System.Drawing.Size(266, 22)
        Me.mnuWorkScheduleMaintenance.Text = "&Work Schedule Maintenance ..."
        '
        'mnuExportForWebsite
        '
        Me.mnuExportForWebsite.Name = "mnuExportForWebsite"
        Me.mnuExportForWebsite.Size = New System.Drawing.Size(266, 22)
        Me.mnuExportForWebsite.Text = "&Export all Plants for External use"
        '
        'mnuWindows
        '
        Me.mnuWindows.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CascadeToolStripMenuItem, Me.TileVerticalToolStripMenuItem, Me.TileHorizontalToolStripMenuItem, Me.CloseAllToolStripMenuItem, Me.ArrangeIconsToolStripMenuItem})
        Me.mnuWindows.Name = "mnuWindows"
        Me.mnuWindows.Size = New System.Drawing.Size(68, 20)
        Me.mnuWindows.Text = "&Windows"
        '
        'CascadeToolStripMenuItem
        '
        Me.CascadeToolStripMenuItem.Name = "CascadeToolStripMenuItem"
        Me.CascadeToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.CascadeToolStripMenuItem.Text = "&Cascade"
        '
        'TileVerticalToolStripMenuItem
        '
        Me.TileVerticalToolStripMenuItem.Name = "TileVerticalToolStripMenuItem"
        Me.TileVerticalToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.TileVerticalToolStripMenuItem.Text = "Tile &Vertical"
        '
        'TileHorizontalToolStripMenuItem
        '
        Me.TileHorizontalToolStripMenuItem.Name = "TileHorizontalToolStripMenuItem"
        Me.TileHorizontalToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.TileHorizontalToolStripMenuItem.Text = "Tile &Horizontal"
        '
        'CloseAllToolStripMenuItem
        '
        Me.CloseAllToolStripMenuItem.Name = "CloseAllToolStripMenuItem"
        Me.CloseAllToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.CloseAllToolStripMenuItem.Text = "C&lose All"
        '
        'ArrangeIconsToolStripMenuItem
        '
        Me.ArrangeIconsToolStripMenuItem.Name = "ArrangeIconsToolStripMenuItem"
        Me.ArrangeIconsToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.ArrangeIconsToolStripMenuItem.Text = "&Arrange Icons"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelp_Manual, Me.ToolStripSeparator3, Me.mnuHelp_About})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(44, 20)
        Me.mnuHelp.Text = "&Help"
        '
        'mnuHelp_Manual
        '
        Me.mnuHelp_Manual.Name = "mnuHelp_Manual"
        Me.mnuHelp_Manual.Size = New System.Drawing.Size(180, 22)
        Me.mnuHelp_Manual.Text = "&View Manual"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(177, 6)
        '
        'mnuHelp_About
        '
        Me.mnuHelp_About.Name = "mnuHelp_About"
        Me.mnuHelp_About.Size = New System.Drawing.Size(180, 22)
        Me.mnuHelp_About.Text = "&About …"
        '
        'StatusStrip
        '
        Me.StatusStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Visible
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslMoniker, Me.tsslName, Me.tsslStatus, Me.tssReadOnly})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 550)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(854, 24)
        Me.StatusStrip.TabIndex = 7
        Me.StatusStrip.Text = "StatusStrip"
        '
        'tsslMoniker
        '
        Me.tsslMoniker.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.tsslMoniker.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.tsslMoniker.Name = "tsslMoniker"
        Me.tsslMoniker.Size = New System.Drawing.Size(84, 19)
        Me.tsslMoniker.Text = "ArboretumDB"
        '
        'tsslName
        '
        Me.tsslName.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.tsslName.Name = "tsslName"
        Me.tsslName.Size = New System.Drawing.Size(43, 19)
        Me.tsslName.Text = "Demo"
        '
        'tsslStatus
        '
        Me.tsslStatus.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.tsslStatus.Name = "tsslStatus"
        Me.tsslStatus.Size = New System.Drawing.Size(4, 19)
        Me.tsslStatus.Visible = False
        '
        'tssReadOnly
        '
        Me.tssReadOnly.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.tssReadOnly.Name = "tssReadOnly"
        Me.tssReadOnly.Size = New System.Drawing.Size(127, 19)
        Me.tssReadOnly.Text = "Database is Read Only"
        Me.tssReadOnly.Visible = False
        '
        'SaveFileDialog
        '
        Me.SaveFileDialog.DefaultExt = "csv"
        Me.SaveFileDialog.Filter = "CSV File (*.csv)|*.csv|Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
        Me.SaveFileDialog.Title = "Export File As"
        '
        'dlgOpenDatabase
        '
        Me.dlgOpenDatabase.Filter = "ArboretumDB Database (*.mdb)|*.mdb"
        '
        'dlgSaveDatabase
        '
        Me.dlgSaveDatabase.DefaultExt = "mdb"
        Me.dlgSaveDatabase.FileName = "ArboretumDB.mdb"
        Me.dlgSaveDatabase.Filter = "ArboretumDB Database (*.mdb)|*.mdb"
        Me.dlgSaveDatabase.Title = "Create New ArboretumDB Database"
        '
        'mdiMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(854, 574)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.StatusStrip)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "mdiMain"
        Me.Text = "ArboretumDB"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
