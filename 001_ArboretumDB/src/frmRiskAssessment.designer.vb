<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRiskAssessment
    Inherits System.Windows.Forms.Form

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRiskAssessment))
        Me.lblRecords = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pnlSidebar = New System.Windows.Forms.Panel()
        Me.lblPlants = New System.Windows.Forms.Label()
        Me.lblUnregistered = New System.Windows.Forms.Label()
        Me.fraUpdate = New System.Windows.Forms.GroupBox()
        Me.cmdInspections = New System.Windows.Forms.Button()
        Me.fraView = New System.Windows.Forms.GroupBox()
        Me.cmdMap = New System.Windows.Forms.Button()
        Me.cmdExport = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.fraSelect = New System.Windows.Forms.GroupBox()
        Me.lblInspBy = New System.Windows.Forms.Label()
        Me.txtInspBy = New System.Windows.Forms.TextBox()
        Me.lblBlock = New System.Windows.Forms.Label()
        Me.cboBlock = New System.Windows.Forms.ComboBox()
        Me.VComboBlockBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Combos = New ArboretumDB.Combos()
        Me.lblAcceptability = New System.Windows.Forms.Label()
        Me.cboRiskAcceptability = New System.Windows.Forms.ComboBox()
        Me.VComboRiskAcceptabilityBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.lblInspType = New System.Windows.Forms.Label()
        Me.cboInspectionType = New System.Windows.Forms.ComboBox()
        Me.lblZoning = New System.Windows.Forms.Label()
        Me.cboZoning = New System.Windows.Forms.ComboBox()
        Me.VComboZoningBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.cmdFind = New System.Windows.Forms.Button()
        Me.cmdReset = New System.Windows.Forms.Button()
        Me.grdData = New System.Windows.Forms.DataGridView()
        Me.in_ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Plant_Ref_Sorted = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Plant_Ref = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Zoning = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RiskAcceptability = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.InspectionType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.in_LastRiskInspection = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.in_RiskInspectedBy = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BotanicalName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bl_Name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pl_GPS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pl_PlantCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pl_PlantSubCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pl_BlockID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.in_PlantID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VListRiskAssessmentBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Lists = New ArboretumDB.Lists()
        Me.V_Combo_BlockTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_BlockTableAdapter()
        Me.V_Combo_ZoningTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_ZoningTableAdapter()
        Me.V_Combo_RiskAcceptabilityTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_RiskAcceptabilityTableAdapter()
        Me.VComboInspectionTypeBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.V_Combo_InspectionTypeTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_InspectionTypeTableAdapter()
        Me.V_List_RiskAssessmentTableAdapter = New ArboretumDB.ListsTableAdapters.v_List_RiskAssessmentTableAdapter()
        Me.Panel1.SuspendLayout()
        Me.pnlSidebar.SuspendLayout()
        Me.fraUpdate.SuspendLayout()
        Me.fraView.SuspendLayout()
        Me.fraSelect.SuspendLayout()
        CType(Me.VComboBlockBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Combos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VComboRiskAcceptabilityBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VComboZoningBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VListRiskAssessmentBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lists, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VComboInspectionTypeBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblRecords
        '
        Me.lblRecords.AutoSize = True
        Me.lblRecords.Location = New System.Drawing.Point(6, 248)
        Me.lblRecords.Name = "lblRecords"
        Me.lblRecords.Size = New System.Drawing.Size(55, 13)
        Me.lblRecords.TabIndex = 5
        Me.lblRecords.Text = "Searching"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.pnlSidebar)
        Me.Panel1.Controls.Add(Me.fraUpdate)
        Me.Panel1.Controls.Add(Me.fraView)
        Me.Panel1.Controls.Add(Me.fraSelect)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(282, 577)
        Me.Panel1.TabIndex = 0
        '
        'pnlSidebar
        '
        Me.pnlSidebar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlSidebar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlSidebar.Controls.Add(Me.lblPlants)
        Me.pnlSidebar.Controls.Add(Me.lblUnregistered)
        Me.pnlSidebar.Location = New System.Drawing.Point(12, 407)
        Me.pnlSidebar.Name = "pnlSidebar"
        Me.pnlSidebar.Size = New System.Drawing.Size(256, 158)
        Me.pnlSidebar.TabIndex = 4
        '
        'lblPlants
        '
        Me.lblPlants.AutoSize = True
        Me.lblPlants.BackColor = System.Drawing.Color.Transparent
        Me.lblPlants.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPlants.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlants.ForeColor = System.Drawing.Color.Black
        Me.lblPlants.Location = New System.Drawing.Point(102, 9)
        Me.lblPlants.Name = "lblPlants"
        Me.lblPlants.Size = New System.Drawing.Size(142, 21)
        Me.lblPlants.TabIndex = 13
        Me.lblPlants.Text = "Risk Assessment"
        '
        'lblUnregistered
        '
        Me.lblUnregistered.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblUnregistered.AutoSize = True
        Me.lblUnregistered.BackColor = System.Drawing.SystemColors.Window
        Me.lblUnregistered.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblUnregistered.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnregistered.ForeColor = System.Drawing.Color.Black
        Me.lblUnregistered.Location = New System.Drawing.Point(7, 124)
        Me.lblUnregistered.Name = "lblUnregistered"
        Me.lblUnregistered.Size = New System.Drawing.Size(186, 21)
        Me.lblUnregistered.TabIndex = 17
        Me.lblUnregistered.Text = "Unregistered Database"
        Me.lblUnregistered.Visible = False
        '
        'fraUpdate
        '
        Me.fraUpdate.Controls.Add(Me.cmdInspections)
        Me.fraUpdate.Location = New System.Drawing.Point(12, 291)
        Me.fraUpdate.Name = "fraUpdate"
        Me.fraUpdate.Size = New System.Drawing.Size(256, 52)
        Me.fraUpdate.TabIndex = 1
        Me.fraUpdate.TabStop = False
        Me.fraUpdate.Text = "View / Update"
        '
        'cmdInspections
        '
        Me.cmdInspections.Location = New System.Drawing.Point(9, 19)
        Me.cmdInspections.Name = "cmdInspections"
        Me.cmdInspections.Size = New System.Drawing.Size(75, 23)
        Me.cmdInspections.TabIndex = 0
        Me.cmdInspections.Text = "Inspection"
        Me.cmdInspections.UseVisualStyleBackColor = True
        '
        'fraView
        '
        Me.fraView.Controls.Add(Me.cmdMap)
        Me.fraView.Controls.Add(Me.cmdExport)
        Me.fraView.Controls.Add(Me.cmdPrint)
        Me.fraView.Location = New System.Drawing.Point(12, 349)
        Me.fraView.Name = "fraView"
        Me.fraView.Size = New System.Drawing.Size(256, 52)
        Me.fraView.TabIndex = 2
        Me.fraView.TabStop = False
        Me.fraView.Text = "Export"
        '
        'cmdMap
        '
        Me.cmdMap.Location = New System.Drawing.Point(171, 19)
        Me.cmdMap.Name = "cmdMap"
        Me.cmdMap.Size = New System.Drawing.Size(75, 23)
        Me.cmdMap.TabIndex = 3
        Me.cmdMap.Text = "Map"
        Me.cmdMap.UseVisualStyleBackColor = True
        '
        'cmdExport
        '
        Me.cmdExport.Location = New System.Drawing.Point(90, 19)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(75, 23)
        Me.cmdExport.TabIndex = 2
        Me.cmdExport.Text = "Export"
        Me.cmdExport.UseVisualStyleBackColor = True
        '
        'cmdPrint
        '
        Me.cmdPrint.Location = New System.Drawing.Point(9, 19)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(75, 23)
        Me.cmdPrint.TabIndex = 1
        Me.cmdPrint.Text = "Print"
        Me.cmdPrint.UseVisualStyleBackColor = True
        '
        'fraSelect
        '
        Me.fraSelect.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.fraSelect.Controls.Add(Me.lblInspBy)
        Me.fraSelect.Controls.Add(Me.txtInspBy)
        Me.fraSelect.Controls.Add(Me.lblBlock)
        Me.fraSelect.Controls.Add(Me.cboBlock)
        Me.fraSelect.Controls.Add(Me.lblRecords)
        Me.fraSelect.Controls.Add(Me.lblAcceptability)
        Me.fraSelect.Controls.Add(Me.cboRiskAcceptability)
        Me.fraSelect.Controls.Add(Me.lblInspType)
        Me.fraSelect.Controls.Add(Me.cboInspectionType)
        Me.fraSelect.Controls.Add(Me.lblZoning)
        Me.fraSelect.Controls.Add(Me.cboZoning)
        Me.fraSelect.Controls.Add(Me.cmdFind)
        Me.fraSelect.Controls.Add(Me.cmdReset)
        Me.fraSelect.Location = New System.Drawing.Point(12, 12)
        Me.fraSelect.Name = "fraSelect"
        Me.fraSelect.Size = New System.Drawing.Size(256, 273)
        Me.fraSelect.TabIndex = 0
        Me.fraSelect.TabStop = False
        Me.fraSelect.Text = "Select"
        '
        'lblInspBy
        '
        Me.lblInspBy.AutoSize = True
        Me.lblInspBy.Location = New System.Drawing.Point(10, 130)
        Me.lblInspBy.Name = "lblInspBy"
        Me.lblInspBy.Size = New System.Drawing.Size(45, 13)
        Me.lblInspBy.TabIndex = 29
        Me.lblInspBy.Text = "Insp. By"
        '
        'txtInspBy
        '
        Me.txtInspBy.Location = New System.Drawing.Point(83, 127)
        Me.txtInspBy.Name = "txtInspBy"
        Me.txtInspBy.Size = New System.Drawing.Size(167, 20)
        Me.txtInspBy.TabIndex = 4
        '
        'lblBlock
        '
        Me.lblBlock.AutoSize = True
        Me.lblBlock.Location = New System.Drawing.Point(10, 22)
        Me.lblBlock.Name = "lblBlock"
        Me.lblBlock.Size = New System.Drawing.Size(34, 13)
        Me.lblBlock.TabIndex = 25
        Me.lblBlock.Text = "Block"
        '
        'cboBlock
        '
        Me.cboBlock.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboBlock.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboBlock.DataSource = Me.VComboBlockBindingSource
        Me.cboBlock.DisplayMember = "Block"
        Me.cboBlock.DropDownWidth = 350
        Me.cboBlock.FormattingEnabled = True
        Me.cboBlock.Location = New System.Drawing.Point(83, 19)
        Me.cboBlock.Name = "cboBlock"
        Me.cboBlock.Size = New System.Drawing.Size(167, 21)
        Me.cboBlock.TabIndex = 0
        Me.cboBlock.ValueMember = "bl_ID"
        '
        'VComboBlockBindingSource
        '
        Me.VComboBlockBindingSource.DataMember = "v_Combo_Block"
        Me.VComboBlockBindingSource.DataSource = Me.Combos
        '
        'Combos
        '
        Me.Combos.DataSetName = "Combos"
        Me.Combos.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'lblAcceptability
        '
        Me.lblAcceptability.AutoSize = True
        Me.lblAcceptability.Location = New System.Drawing.Point(10, 76)
        Me.lblAcceptability.Name = "lblAcceptability"
        Me.lblAcceptability.Size = New System.Drawing.Size(67, 13)
        Me.lblAcceptability.TabIndex = 23
        Me.lblAcceptability.Text = "Acceptability"
        '
        'cboRiskAcceptability
        '
        Me.cboRiskAcceptability.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboRiskAcceptability.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboRiskAcceptability.DataSource = Me.VComboRiskAcceptabilityBindingSource
        Me.cboRiskAcceptability.DisplayMember = "RiskAcceptability"
        Me.cboRiskAcceptability.FormattingEnabled = True
        Me.cboRiskAcceptability.Location = New System.Drawing.Point(83, 73)
        Me.cboRiskAcceptability.Name = "cboRiskAcceptability"
        Me.cboRiskAcceptability.Size = New System.Drawing.Size(167, 21)
        Me.cboRiskAcceptability.TabIndex = 2
        Me.cboRiskAcceptability.ValueMember = "ra_id"
        '
        'VComboRiskAcceptabilityBindingSource
        '
        Me.VComboRiskAcceptabilityBindingSource.DataMember = "v_Combo_RiskAcceptability"
        Me.VComboRiskAcceptabilityBindingSource.DataSource = Me.Combos
        '
        'lblInspType
        '
        Me.lblInspType.AutoSize = True
        Me.lblInspType.Location = New System.Drawing.Point(10, 103)
        Me.lblInspType.Name = "lblInspType"
        Me.lblInspType.Size = New System.Drawing.Size(54, 13)
        Me.lblInspType.TabIndex = 21
        Me.lblInspType.Text = "Insp.Type"
        '
        'cboInspectionType
        '
        Me.cboInspectionType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboInspectionType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboInspectionType.DataSource = Me.VComboInspectionTypeBindingSource
        Me.cboInspectionType.DisplayMember = "InspectionType"
        Me.cboInspectionType.FormattingEnabled = True
        Me.cboInspectionType.Location = New System.Drawing.Point(83, 100)
        Me.cboInspectionType.Name = "cboInspectionType"
        Me.cboInspectionType.Size = New System.Drawing.Size(167, 21)
        Me.cboInspectionType.TabIndex = 3
        Me.cboInspectionType.ValueMember = "it_id"
        '
        'lblZoning
        '
        Me.lblZoning.AutoSize = True
        Me.lblZoning.Location = New System.Drawing.Point(10, 49)
        Me.lblZoning.Name = "lblZoning"
        Me.lblZoning.Size = New System.Drawing.Size(40, 13)
        Me.lblZoning.TabIndex = 15
        Me.lblZoning.Text = "Zoning"
        '
        'cboZoning
        '
        Me.cboZoning.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboZoning.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboZoning.DataSource = Me.VComboZoningBindingSource
        Me.cboZoning.DisplayMember = "Zoning"
        Me.cboZoning.FormattingEnabled = True
        Me.cboZoning.Location = New System.Drawing.Point(83, 46)
        Me.cboZoning.Name = "cboZoning"
        Me.cboZoning.Size = New System.Drawing.Size(167, 21)
        Me.cboZoning.TabIndex = 1
        Me.cboZoning.ValueMember = "zo_id"
        '
        'VComboZoningBindingSource
        '
        Me.VComboZoningBindingSource.DataMember = "v_Combo_Zoning"
        Me.VComboZoningBindingSource.DataSource = Me.Combos
        '
        'cmdFind
        '
        Me.cmdFind.Location = New System.Drawing.Point(171, 222)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.Size = New System.Drawing.Size(75, 23)
        Me.cmdFind.TabIndex = 6
        Me.cmdFind.Text = "Find"
        Me.cmdFind.UseVisualStyleBackColor = True
        '
        'cmdReset
        '
        Me.cmdReset.Location = New System.Drawing.Point(90, 222)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(75, 23)
        Me.cmdReset.TabIndex = 5
        Me.cmdReset.Text = "Reset"
        Me.cmdReset.UseVisualStyleBackColor = True
        '
        'grdData
        '
        Me.grdData.AllowUserToAddRows = False
        Me.grdData.AllowUserToDeleteRows = False
        Me.grdData.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Info
        Me.grdData.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdData.AutoGenerateColumns = False
        Me.grdData.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdData.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdData.CausesValidation = False
        Me.grdData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.in_ID, Me.Plant_Ref_Sorted, Me.Plant_Ref, Me.Zoning, Me.RiskAcceptability, Me.InspectionType, Me.in_LastRiskInspection, Me.in_RiskInspectedBy, Me.BotanicalName, Me.bl_Name, Me.pl_GPS, Me.pl_PlantCode, Me.pl_PlantSubCode, Me.pl_BlockID, Me.in_PlantID})
        Me.grdData.DataSource = Me.VListRiskAssessmentBindingSource
        Me.grdData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdData.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdData.Location = New System.Drawing.Point(282, 0)
        Me.grdData.MultiSelect = False
        Me.grdData.Name = "grdData"
        Me.grdData.ReadOnly = True
        Me.grdData.RowHeadersWidth = 31
        Me.grdData.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdData.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdData.Size = New System.Drawing.Size(627, 577)
        Me.grdData.StandardTab = True
        Me.grdData.TabIndex = 3
        '
        'in_ID
        '
        Me.in_ID.DataPropertyName = "in_ID"
        Me.in_ID.Frozen = True
        Me.in_ID.HeaderText = "in_ID"
        Me.in_ID.Name = "in_ID"
        Me.in_ID.ReadOnly = True
        Me.in_ID.Visible = False
        Me.in_ID.Width = 57
        '
        'Plant_Ref_Sorted
        '
        Me.Plant_Ref_Sorted.DataPropertyName = "Plant_Ref_Sorted"
        Me.Plant_Ref_Sorted.Frozen = True
        Me.Plant_Ref_Sorted.HeaderText = "Plant Ref"
        Me.Plant_Ref_Sorted.Name = "Plant_Ref_Sorted"
        Me.Plant_Ref_Sorted.ReadOnly = True
        Me.Plant_Ref_Sorted.Width = 76
        '
        'Plant_Ref
        '
        Me.Plant_Ref.DataPropertyName = "Plant_Ref"
        Me.Plant_Ref.Frozen = True
        Me.Plant_Ref.HeaderText = "Plant Ref"
        Me.Plant_Ref.Name = "Plant_Ref"
        Me.Plant_Ref.ReadOnly = True
        Me.Plant_Ref.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.Plant_Ref.Width = 76
        '
        'Zoning
        '
        Me.Zoning.DataPropertyName = "Zoning"
        Me.Zoning.HeaderText = "Zoning"
        Me.Zoning.Name = "Zoning"
        Me.Zoning.ReadOnly = True
        Me.Zoning.Width = 65
        '
        'RiskAcceptability
        '
        Me.RiskAcceptability.DataPropertyName = "RiskAcceptability"
        Me.RiskAcceptability.HeaderText = "Risk Acceptability"
        Me.RiskAcceptability.Name = "RiskAcceptability"
        Me.RiskAcceptability.ReadOnly = True
        Me.RiskAcceptability.Width = 116
        '
        'InspectionType
        '
        Me.InspectionType.DataPropertyName = "InspectionType"
        Me.InspectionType.HeaderText = "Inspection Type"
        Me.InspectionType.Name = "InspectionType"
        Me.InspectionType.ReadOnly = True
        Me.InspectionType.Width = 108
        '
        'in_LastRiskInspection
        '
        Me.in_LastRiskInspection.DataPropertyName = "in_LastRiskInspection"
        Me.in_LastRiskInspection.HeaderText = "Last Risk Inspection"
        Me.in_LastRiskInspection.Name = "in_LastRiskInspection"
        Me.in_LastRiskInspection.ReadOnly = True
        Me.in_LastRiskInspection.Width = 128
        '
        'in_RiskInspectedBy
        '
        Me.in_RiskInspectedBy.DataPropertyName = "in_RiskInspectedBy"
        Me.in_RiskInspectedBy.HeaderText = "Inspected By"
        Me.in_RiskInspectedBy.Name = "in_RiskInspectedBy"
        Me.in_RiskInspectedBy.ReadOnly = True
        Me.in_RiskInspectedBy.Width = 94
        '
        'BotanicalName
        '
        Me.BotanicalName.DataPropertyName = "BotanicalName"
        Me.BotanicalName.HeaderText = "BotanicalName"
        Me.BotanicalName.Name = "BotanicalName"
        Me.BotanicalName.ReadOnly = True
        Me.BotanicalName.Width = 104
        '
        'bl_Name
        '
        Me.bl_Name.DataPropertyName = "bl_Name"
        Me.bl_Name.HeaderText = "Block"
        Me.bl_Name.Name = "bl_Name"
        Me.bl_Name.ReadOnly = True
        Me.bl_Name.Width = 59
        '
        'pl_GPS
        '
        Me.pl_GPS.DataPropertyName = "pl_GPS"
        Me.pl_GPS.HeaderText = "GPS"
        Me.pl_GPS.Name = "pl_GPS"
        Me.pl_GPS.ReadOnly = True
        Me.pl_GPS.Width = 54
        '
        'pl_PlantCode
        '
        Me.pl_PlantCode.DataPropertyName = "pl_PlantCode"
        Me.pl_PlantCode.HeaderText = "~pl_PlantCode"
        Me.pl_PlantCode.Name = "pl_PlantCode"
        Me.pl_PlantCode.ReadOnly = True
        Me.pl_PlantCode.Visible = False
        Me.pl_PlantCode.Width = 102
        '
        'pl_PlantSubCode
        '
        Me.pl_PlantSubCode.DataPropertyName = "pl_PlantSubCode"
        Me.pl_PlantSubCode.HeaderText = "~pl_PlantSubCode"
        Me.pl_PlantSubCode.Name = "pl_PlantSubCode"
        Me.pl_PlantSubCode.ReadOnly = True
        Me.pl_PlantSubCode.Visible = False
        Me.pl_PlantSubCode.Width = 121
        '
        'pl_BlockID
        '
        Me.pl_BlockID.DataPropertyName = "pl_BlockID"
        Me.pl_BlockID.HeaderText = "~pl_BlockID"
        Me.pl_BlockID.Name = "pl_BlockID"
        Me.pl_BlockID.ReadOnly = True
        Me.pl_BlockID.Visible = False
        Me.pl_BlockID.Width = 91
        '
        'in_PlantID
        '
        Me.in_PlantID.DataPropertyName = "in_PlantID"
        Me.in_PlantID.HeaderText = "in_PlantID"
        Me.in_PlantID.Name = "in_PlantID"
        Me.in_PlantID.ReadOnly = True
        Me.in_PlantID.Visible = False
        Me.in_PlantID.Width = 81
        '
        'VListRiskAssessmentBindingSource
        '
        Me.VListRiskAssessmentBindingSource.DataMember = "v_List_RiskAssessment"
        Me.VListRiskAssessmentBindingSource.DataSource = Me.Lists
        '
        'Lists
        '
        Me.Lists.DataSetName = "Lists"
        Me.Lists.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'V_Combo_BlockTableAdapter
        '
        Me.V_Combo_BlockTableAdapter.ClearBeforeFill = True
        '
        'V_Combo_ZoningTableAdapter
        '
        Me.V_Combo_ZoningTableAdapter.ClearBeforeFill = True
        '
        'V_Combo_RiskAcceptabilityTableAdapter
        '
        Me.V_Combo_RiskAcceptabilityTableAdapter.ClearBeforeFill = True
        '
        'VComboInspectionTypeBindingSource
        '
        Me.VComboInspectionTypeBindingSource.DataMember = "v_Combo_InspectionType"
        Me.VComboInspectionTypeBindingSource.DataSource = Me.Combos
        '
        'V_Combo_InspectionTypeTableAdapter
        '
        Me.V_Combo_InspectionTypeTableAdapter.ClearBeforeFill = True
        '
        'V_List_RiskAssessmentTableAdapter
        '
        Me.V_List_RiskAssessmentTableAdapter.ClearBeforeFill = True
        '
        'frmRiskAssessment
        '
        Me.AcceptButton = Me.cmdFind
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(909, 577)
        Me.Controls.Add(Me.grdData)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRiskAssessment"
        Me.Text = "Risk Assessment"
        Me.Panel1.ResumeLayout(False)
        Me.pnlSidebar.ResumeLayout(False)
        Me.pnlSidebar.PerformLayout()
        Me.fraUpdate.ResumeLayout(False)
        Me.fraView.ResumeLayout(False)
        Me.fraSelect.ResumeLayout(False)
        Me.fraSelect.PerformLayout()
        CType(Me.VComboBlockBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Combos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VComboRiskAcceptabilityBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VComboZoningBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VListRiskAssessmentBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lists, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VComboInspectionTypeBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblRecords As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents fraSelect As System.Windows.Forms.GroupBox
    Friend WithEvents cmdFind As System.Windows.Forms.Button
    Friend WithEvents cmdReset As System.Windows.Forms.Button
    Friend WithEvents fraView As System.Windows.Forms.GroupBox
    Friend WithEvents cmdExport As System.Windows.Forms.Button
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents fraUpdate As System.Windows.Forms.GroupBox
    Friend WithEvents cmdInspections As System.Windows.Forms.Button
    Friend WithEvents lblZoning As System.Windows.Forms.Label
    Friend WithEvents cboZoning As System.Windows.Forms.ComboBox
    Friend WithEvents lblAcceptability As System.Windows.Forms.Label
    Friend WithEvents cboRiskAcceptability As System.Windows.Forms.ComboBox
    Friend WithEvents lblInspType As System.Windows.Forms.Label
    Friend WithEvents cboInspectionType As System.Windows.Forms.ComboBox
    Friend WithEvents grdData As System.Windows.Forms.DataGridView
    Friend WithEvents lblPlants As System.Windows.Forms.Label
    Friend WithEvents lblUnregistered As System.Windows.Forms.Label
    Friend WithEvents pnlSidebar As System.Windows.Forms.Panel
    Friend WithEvents cmdMap As System.Windows.Forms.Button
    Friend WithEvents lblBlock As System.Windows.Forms.Label
    Friend WithEvents cboBlock As System.Windows.Forms.ComboBox
    Friend WithEvents lblInspBy As System.Windows.Forms.Label
    Friend WithEvents txtInspBy As System.Windows.Forms.TextBox
    Friend WithEvents Combos As Combos
    Friend WithEvents VComboBlockBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Combo_BlockTableAdapter As CombosTableAdapters.v_Combo_BlockTableAdapter
    Friend WithEvents VComboZoningBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Combo_ZoningTableAdapter As CombosTableAdapters.v_Combo_ZoningTableAdapter
    Friend WithEvents VComboRiskAcceptabilityBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Combo_RiskAcceptabilityTableAdapter As CombosTableAdapters.v_Combo_RiskAcceptabilityTableAdapter
    Friend WithEvents VComboInspectionTypeBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Combo_InspectionTypeTableAdapter As CombosTableAdapters.v_Combo_InspectionTypeTableAdapter
    Friend WithEvents VListRiskAssessmentBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents Lists As Lists
    Friend WithEvents V_List_RiskAssessmentTableAdapter As ListsTableAdapters.v_List_RiskAssessmentTableAdapter
    Friend WithEvents in_ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Plant_Ref_Sorted As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Plant_Ref As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Zoning As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RiskAcceptability As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents InspectionType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents in_LastRiskInspection As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents in_RiskInspectedBy As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BotanicalName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bl_Name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pl_GPS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pl_PlantCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pl_PlantSubCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pl_BlockID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents in_PlantID As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
