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

End Class
