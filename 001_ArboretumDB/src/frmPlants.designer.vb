Partial Class frmPlants
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPlants))
        Me.lblRecords = New System.Windows.Forms.Label()
        Me.cboBlock = New System.Windows.Forms.ComboBox()
        Me.VComboBlockBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Combos = New ArboretumDB.Combos()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.pnlSidebar = New System.Windows.Forms.Panel()
        Me.lblPlants = New System.Windows.Forms.Label()
        Me.lblUnregistered = New System.Windows.Forms.Label()
        Me.fraUpdate = New System.Windows.Forms.GroupBox()
        Me.cmdMap = New System.Windows.Forms.Button()
        Me.cmdExport = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.fraView = New System.Windows.Forms.GroupBox()
        Me.cmdEdit = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdInspections = New System.Windows.Forms.Button()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.fraSelect = New System.Windows.Forms.GroupBox()
        Me.lblDeadTrees = New System.Windows.Forms.Label()
        Me.tabSelect = New System.Windows.Forms.TabControl()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.cboFamily = New System.Windows.Forms.ComboBox()
        Me.VComboFamilyBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.txtCommonName = New System.Windows.Forms.TextBox()
        Me.txtPlantCode = New System.Windows.Forms.TextBox()
        Me.lblCommonName = New System.Windows.Forms.Label()
        Me.txtPlantSubCode = New System.Windows.Forms.TextBox()
        Me.lblBlock = New System.Windows.Forms.Label()
        Me.lblSubCode = New System.Windows.Forms.Label()
        Me.lblFamily = New System.Windows.Forms.Label()
        Me.lblCollection = New System.Windows.Forms.Label()
        Me.lblPlant = New System.Windows.Forms.Label()
        Me.cboCollection = New System.Windows.Forms.ComboBox()
        Me.VComboCollectionBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.cboGenus = New System.Windows.Forms.ComboBox()
        Me.VComboGeneraBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.lblGenus = New System.Windows.Forms.Label()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.cboHasNotes = New System.Windows.Forms.ComboBox()
        Me.cboCategory = New System.Windows.Forms.ComboBox()
        Me.lblCategory = New System.Windows.Forms.Label()
        Me.lblLabelled = New System.Windows.Forms.Label()
        Me.cboLabelled = New System.Windows.Forms.ComboBox()
        Me.lblDead = New System.Windows.Forms.Label()
        Me.cboDead = New System.Windows.Forms.ComboBox()
        Me.lblHasNotes = New System.Windows.Forms.Label()
        Me.cboAgeClass = New System.Windows.Forms.ComboBox()
        Me.VComboAgeClassBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.lblCondition = New System.Windows.Forms.Label()
        Me.lblAgeClass = New System.Windows.Forms.Label()
        Me.cboCondition = New System.Windows.Forms.ComboBox()
        Me.VComboConditionBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.lblAcceptability = New System.Windows.Forms.Label()
        Me.cboRiskAcceptability = New System.Windows.Forms.ComboBox()
        Me.VComboRiskAcceptabilityBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.lblZoning = New System.Windows.Forms.Label()
        Me.cboZoning = New System.Windows.Forms.ComboBox()
        Me.VComboZoningBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.cboTimeframe = New System.Windows.Forms.ComboBox()
        Me.VComboTimeframeBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.lblTimeframe = New System.Windows.Forms.Label()
        Me.cboWork = New System.Windows.Forms.ComboBox()
        Me.lblWork = New System.Windows.Forms.Label()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.txtAccession = New System.Windows.Forms.TextBox()
        Me.lblAccession = New System.Windows.Forms.Label()
        Me.lblSoilType = New System.Windows.Forms.Label()
        Me.cboSoilType = New System.Windows.Forms.ComboBox()
        Me.VListSoilTypeBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Lists = New ArboretumDB.Lists()
        Me.lblVegetationRegion = New System.Windows.Forms.Label()
        Me.cboVegetationRegion = New System.Windows.Forms.ComboBox()
        Me.VListVegetationRegionBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.lblClimateZone = New System.Windows.Forms.Label()
        Me.cboClimateZone = New System.Windows.Forms.ComboBox()
        Me.VListClimateZoneBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.cmdSelectDetails = New System.Windows.Forms.Button()
        Me.cmdFind = New System.Windows.Forms.Button()
        Me.cmdReset = New System.Windows.Forms.Button()
        Me.grdData = New System.Windows.Forms.DataGridView()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Plant_Ref_Sorted = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pl_BlockID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pl_PlantCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pl_PlantSubCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Plant_Ref = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bl_Name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fa_Name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ge_GenusName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pl_Species = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pl_SubSpecies = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pl_Cultivar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BotanicalName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pl_CommonName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pl_AccessionRef = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pl_CountryOfOrigin = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pl_BGIAccessionNumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pl_Authority = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pl_SourceRef = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pl_StockPlants = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ps_Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pl_WhereCollected = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pl_AltitudeFound = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.so_name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cz_name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.vr_name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.in_Date = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Dead = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.label = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ac_Name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.co_Name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.in_LifeExpectancy = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.in_Category = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.in_Height = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.in_Girth = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.in_Diameter = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MultiStemmed = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.in_CrownSpreadNorth = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.in_CrownSpreadEast = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.in_CrownSpreadSouth = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.in_CrownSpreadWest = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.in_HeightOfCrownClearance = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HasNotes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RW = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tf_Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WorkComment = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Zoning = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RiskAcceptability = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.InspectionType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.in_LastRiskInspection = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.in_RiskInspectedBy = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GPS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pi_picture = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pi_caption = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PicCount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.co_DisplayOrder = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ac_DisplayOrder = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tf_DisplayOrder = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.in_ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VListPlantBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.V_Combo_BlockTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_BlockTableAdapter()
        Me.V_Combo_FamilyTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_FamilyTableAdapter()
        Me.V_Combo_GeneraTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_GeneraTableAdapter()
        Me.V_Combo_CollectionTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_CollectionTableAdapter()
        Me.V_Combo_AgeClassTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_AgeClassTableAdapter()
        Me.V_Combo_ConditionTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_ConditionTableAdapter()
        Me.V_Combo_TimeframeTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_TimeframeTableAdapter()
        Me.V_List_PlantTableAdapter = New ArboretumDB.ListsTableAdapters.v_List_PlantTableAdapter()
        Me.VListPlantWithCollectionsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.V_List_PlantWithCollectionsTableAdapter = New ArboretumDB.ListsTableAdapters.v_List_PlantWithCollectionsTableAdapter()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.VListZoningBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.V_List_ZoningTableAdapter = New ArboretumDB.ListsTableAdapters.v_List_ZoningTableAdapter()
        Me.V_Combo_ZoningTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_ZoningTableAdapter()
        Me.V_Combo_RiskAcceptabilityTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_RiskAcceptabilityTableAdapter()
        Me.V_List_ClimateZoneTableAdapter = New ArboretumDB.ListsTableAdapters.v_List_ClimateZoneTableAdapter()
        Me.V_List_VegetationRegionTableAdapter = New ArboretumDB.ListsTableAdapters.v_List_VegetationRegionTableAdapter()
        Me.V_List_SoilTypeTableAdapter = New ArboretumDB.ListsTableAdapters.v_List_SoilTypeTableAdapter()
        CType(Me.VComboBlockBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Combos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSidebar.SuspendLayout()
        Me.fraUpdate.SuspendLayout()
        Me.fraView.SuspendLayout()
        Me.fraSelect.SuspendLayout()
        Me.tabSelect.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        CType(Me.VComboFamilyBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VComboCollectionBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VComboGeneraBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        CType(Me.VComboAgeClassBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VComboConditionBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        CType(Me.VComboRiskAcceptabilityBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VComboZoningBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VComboTimeframeBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage8.SuspendLayout()
        CType(Me.VListSoilTypeBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lists, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VListVegetationRegionBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VListClimateZoneBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VListPlantBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VListPlantWithCollectionsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VListZoningBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'cboBlock
        '
        Me.cboBlock.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboBlock.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboBlock.DataSource = Me.VComboBlockBindingSource
        Me.cboBlock.DisplayMember = "block"
        Me.cboBlock.DropDownWidth = 350
        Me.cboBlock.FormattingEnabled = True
        Me.cboBlock.Location = New System.Drawing.Point(63, 6)
        Me.cboBlock.Name = "cboBlock"
        Me.cboBlock.Size = New System.Drawing.Size(160, 21)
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
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PictureBox1)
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
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.VSplit
        Me.PictureBox1.Image = My.Resources.Resources.contract
        Me.PictureBox1.Location = New System.Drawing.Point(276, 234)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(6, 50)
        Me.PictureBox1.TabIndex = 32
        Me.PictureBox1.TabStop = False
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
        Me.lblPlants.Location = New System.Drawing.Point(185, 9)
        Me.lblPlants.Name = "lblPlants"
        Me.lblPlants.Size = New System.Drawing.Size(59, 21)
        Me.lblPlants.TabIndex = 13
        Me.lblPlants.Text = "Plants"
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
        Me.fraUpdate.Controls.Add(Me.cmdMap)
        Me.fraUpdate.Controls.Add(Me.cmdExport)
        Me.fraUpdate.Controls.Add(Me.cmdPrint)
        Me.fraUpdate.Location = New System.Drawing.Point(12, 349)
        Me.fraUpdate.Name = "fraUpdate"
        Me.fraUpdate.Size = New System.Drawing.Size(256, 52)
        Me.fraUpdate.TabIndex = 2
        Me.fraUpdate.TabStop = False
        Me.fraUpdate.Text = "Export"
        '
        'cmdMap
        '
        Me.cmdMap.Location = New System.Drawing.Point(171, 18)
        Me.cmdMap.Name = "cmdMap"
        Me.cmdMap.Size = New System.Drawing.Size(75, 23)
        Me.cmdMap.TabIndex = 2
        Me.cmdMap.Text = "Map"
        Me.cmdMap.UseVisualStyleBackColor = True
        '
        'cmdExport
        '
        Me.cmdExport.Location = New System.Drawing.Point(90, 18)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(75, 23)
        Me.cmdExport.TabIndex = 1
        Me.cmdExport.Text = "Export"
        Me.cmdExport.UseVisualStyleBackColor = True
        '
        'cmdPrint
        '
        Me.cmdPrint.Location = New System.Drawing.Point(9, 18)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(75, 23)
        Me.cmdPrint.TabIndex = 0
        Me.cmdPrint.Text = "Print"
        Me.cmdPrint.UseVisualStyleBackColor = True
        '
        'fraView
        '
        Me.fraView.Controls.Add(Me.cmdEdit)
        Me.fraView.Controls.Add(Me.cmdDelete)
        Me.fraView.Controls.Add(Me.cmdInspections)
        Me.fraView.Controls.Add(Me.cmdAdd)
        Me.fraView.Location = New System.Drawing.Point(12, 291)
        Me.fraView.Name = "fraView"
        Me.fraView.Size = New System.Drawing.Size(256, 52)
        Me.fraView.TabIndex = 1
        Me.fraView.TabStop = False
        Me.fraView.Text = "View / Update"
        '
        'cmdEdit
        '
        Me.cmdEdit.Location = New System.Drawing.Point(6, 19)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(59, 23)
        Me.cmdEdit.TabIndex = 0
        Me.cmdEdit.Text = "Plant"
        Me.cmdEdit.UseVisualStyleBackColor = True
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(187, 19)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(59, 23)
        Me.cmdDelete.TabIndex = 3
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'cmdInspections
        '
        Me.cmdInspections.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdInspections.Location = New System.Drawing.Point(71, 19)
        Me.cmdInspections.Name = "cmdInspections"
        Me.cmdInspections.Size = New System.Drawing.Size(65, 23)
        Me.cmdInspections.TabIndex = 1
        Me.cmdInspections.Text = "Inspection"
        Me.cmdInspections.UseVisualStyleBackColor = True
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(142, 19)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(39, 23)
        Me.cmdAdd.TabIndex = 2
        Me.cmdAdd.Text = "Add"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'fraSelect
        '
        Me.fraSelect.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.fraSelect.Controls.Add(Me.lblDeadTrees)
        Me.fraSelect.Controls.Add(Me.lblRecords)
        Me.fraSelect.Controls.Add(Me.tabSelect)
        Me.fraSelect.Controls.Add(Me.cmdSelectDetails)
        Me.fraSelect.Controls.Add(Me.cmdFind)
        Me.fraSelect.Controls.Add(Me.cmdReset)
        Me.fraSelect.Location = New System.Drawing.Point(12, 12)
        Me.fraSelect.Name = "fraSelect"
        Me.fraSelect.Size = New System.Drawing.Size(256, 273)
        Me.fraSelect.TabIndex = 0
        Me.fraSelect.TabStop = False
        Me.fraSelect.Text = "Select"
        '
        'lblDeadTrees
        '
        Me.lblDeadTrees.Location = New System.Drawing.Point(138, 248)
        Me.lblDeadTrees.Name = "lblDeadTrees"
        Me.lblDeadTrees.Size = New System.Drawing.Size(108, 13)
        Me.lblDeadTrees.TabIndex = 12
        Me.lblDeadTrees.Text = "Dead Plants"
        Me.lblDeadTrees.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tabSelect
        '
        Me.tabSelect.Controls.Add(Me.TabPage5)
        Me.tabSelect.Controls.Add(Me.TabPage6)
        Me.tabSelect.Controls.Add(Me.TabPage1)
        Me.tabSelect.Controls.Add(Me.TabPage8)
        Me.tabSelect.Location = New System.Drawing.Point(9, 19)
        Me.tabSelect.Name = "tabSelect"
        Me.tabSelect.SelectedIndex = 0
        Me.tabSelect.Size = New System.Drawing.Size(237, 197)
        Me.tabSelect.TabIndex = 0
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.cboBlock)
        Me.TabPage5.Controls.Add(Me.cboFamily)
        Me.TabPage5.Controls.Add(Me.txtCommonName)
        Me.TabPage5.Controls.Add(Me.txtPlantCode)
        Me.TabPage5.Controls.Add(Me.lblCommonName)
        Me.TabPage5.Controls.Add(Me.txtPlantSubCode)
        Me.TabPage5.Controls.Add(Me.lblBlock)
        Me.TabPage5.Controls.Add(Me.lblSubCode)
        Me.TabPage5.Controls.Add(Me.lblFamily)
        Me.TabPage5.Controls.Add(Me.lblCollection)
        Me.TabPage5.Controls.Add(Me.lblPlant)
        Me.TabPage5.Controls.Add(Me.cboCollection)
        Me.TabPage5.Controls.Add(Me.cboGenus)
        Me.TabPage5.Controls.Add(Me.lblGenus)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(229, 171)
        Me.TabPage5.TabIndex = 0
        Me.TabPage5.Text = "Names"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'cboFamily
        '
        Me.cboFamily.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboFamily.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboFamily.DataSource = Me.VComboFamilyBindingSource
        Me.cboFamily.DisplayMember = "fa_Name"
        Me.cboFamily.FormattingEnabled = True
        Me.cboFamily.Location = New System.Drawing.Point(63, 59)
        Me.cboFamily.Name = "cboFamily"
        Me.cboFamily.Size = New System.Drawing.Size(160, 21)
        Me.cboFamily.TabIndex = 3
        Me.cboFamily.ValueMember = "fa_ID"
        '
        'VComboFamilyBindingSource
        '
        Me.VComboFamilyBindingSource.DataMember = "v_Combo_Family"
        Me.VComboFamilyBindingSource.DataSource = Me.Combos
        '
        'txtCommonName
        '
        Me.txtCommonName.Location = New System.Drawing.Point(82, 140)
        Me.txtCommonName.Name = "txtCommonName"
        Me.txtCommonName.Size = New System.Drawing.Size(141, 20)
        Me.txtCommonName.TabIndex = 6
        '
        'txtPlantCode
        '
        Me.txtPlantCode.Location = New System.Drawing.Point(63, 33)
        Me.txtPlantCode.Name = "txtPlantCode"
        Me.txtPlantCode.Size = New System.Drawing.Size(60, 20)
        Me.txtPlantCode.TabIndex = 1
        '
        'lblCommonName
        '
        Me.lblCommonName.AutoSize = True
        Me.lblCommonName.Location = New System.Drawing.Point(3, 143)
        Me.lblCommonName.Name = "lblCommonName"
        Me.lblCommonName.Size = New System.Drawing.Size(79, 13)
        Me.lblCommonName.TabIndex = 29
        Me.lblCommonName.Text = "Common Name"
        '
        'txtPlantSubCode
        '
        Me.txtPlantSubCode.Location = New System.Drawing.Point(143, 33)
        Me.txtPlantSubCode.Name = "txtPlantSubCode"
        Me.txtPlantSubCode.Size = New System.Drawing.Size(80, 20)
        Me.txtPlantSubCode.TabIndex = 2
        '
        'lblBlock
        '
        Me.lblBlock.AutoSize = True
        Me.lblBlock.Location = New System.Drawing.Point(3, 9)
        Me.lblBlock.Name = "lblBlock"
        Me.lblBlock.Size = New System.Drawing.Size(34, 13)
        Me.lblBlock.TabIndex = 13
        Me.lblBlock.Text = "Block"
        '
        'lblSubCode
        '
        Me.lblSubCode.AutoSize = True
        Me.lblSubCode.Location = New System.Drawing.Point(125, 36)
        Me.lblSubCode.Name = "lblSubCode"
        Me.lblSubCode.Size = New System.Drawing.Size(12, 13)
        Me.lblSubCode.TabIndex = 28
        Me.lblSubCode.Text = "/"
        '
        'lblFamily
        '
        Me.lblFamily.AutoSize = True
        Me.lblFamily.Location = New System.Drawing.Point(3, 62)
        Me.lblFamily.Name = "lblFamily"
        Me.lblFamily.Size = New System.Drawing.Size(36, 13)
        Me.lblFamily.TabIndex = 15
        Me.lblFamily.Text = "Family"
        '
        'lblCollection
        '
        Me.lblCollection.AutoSize = True
        Me.lblCollection.Location = New System.Drawing.Point(3, 116)
        Me.lblCollection.Name = "lblCollection"
        Me.lblCollection.Size = New System.Drawing.Size(53, 13)
        Me.lblCollection.TabIndex = 19
        Me.lblCollection.Text = "Collection"
        '
        'lblPlant
        '
        Me.lblPlant.AutoSize = True
        Me.lblPlant.Location = New System.Drawing.Point(3, 36)
        Me.lblPlant.Name = "lblPlant"
        Me.lblPlant.Size = New System.Drawing.Size(59, 13)
        Me.lblPlant.TabIndex = 26
        Me.lblPlant.Text = "Plant Code"
        '
        'cboCollection
        '
        Me.cboCollection.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboCollection.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboCollection.DataSource = Me.VComboCollectionBindingSource
        Me.cboCollection.DisplayMember = "cl_Name"
        Me.cboCollection.DropDownWidth = 300
        Me.cboCollection.FormattingEnabled = True
        Me.cboCollection.Location = New System.Drawing.Point(63, 113)
        Me.cboCollection.Name = "cboCollection"
        Me.cboCollection.Size = New System.Drawing.Size(160, 21)
        Me.cboCollection.TabIndex = 5
        Me.cboCollection.ValueMember = "cl_ID"
        '
        'VComboCollectionBindingSource
        '
        Me.VComboCollectionBindingSource.DataMember = "v_Combo_Collection"
        Me.VComboCollectionBindingSource.DataSource = Me.Combos
        '
        'cboGenus
        '
        Me.cboGenus.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboGenus.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboGenus.DataSource = Me.VComboGeneraBindingSource
        Me.cboGenus.DisplayMember = "ge_GenusName"
        Me.cboGenus.FormattingEnabled = True
        Me.cboGenus.Location = New System.Drawing.Point(63, 86)
        Me.cboGenus.Name = "cboGenus"
        Me.cboGenus.Size = New System.Drawing.Size(160, 21)
        Me.cboGenus.TabIndex = 4
        Me.cboGenus.ValueMember = "ge_ID"
        '
        'VComboGeneraBindingSource
        '
        Me.VComboGeneraBindingSource.DataMember = "v_Combo_Genera"
        Me.VComboGeneraBindingSource.DataSource = Me.Combos
        '
        'lblGenus
        '
        Me.lblGenus.AutoSize = True
        Me.lblGenus.Location = New System.Drawing.Point(3, 89)
        Me.lblGenus.Name = "lblGenus"
        Me.lblGenus.Size = New System.Drawing.Size(38, 13)
        Me.lblGenus.TabIndex = 17
        Me.lblGenus.Text = "Genus"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.cboHasNotes)
        Me.TabPage6.Controls.Add(Me.cboCategory)
        Me.TabPage6.Controls.Add(Me.lblCategory)
        Me.TabPage6.Controls.Add(Me.lblLabelled)
        Me.TabPage6.Controls.Add(Me.cboLabelled)
        Me.TabPage6.Controls.Add(Me.lblDead)
        Me.TabPage6.Controls.Add(Me.cboDead)
        Me.TabPage6.Controls.Add(Me.lblHasNotes)
        Me.TabPage6.Controls.Add(Me.cboAgeClass)
        Me.TabPage6.Controls.Add(Me.lblCondition)
        Me.TabPage6.Controls.Add(Me.lblAgeClass)
        Me.TabPage6.Controls.Add(Me.cboCondition)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(229, 171)
        Me.TabPage6.TabIndex = 1
        Me.TabPage6.Text = "Inspection"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'cboHasNotes
        '
        Me.cboHasNotes.DropDownWidth = 150
        Me.cboHasNotes.FormattingEnabled = True
        Me.cboHasNotes.Items.AddRange(New Object() {"Has Inspection Notes"})
        Me.cboHasNotes.Location = New System.Drawing.Point(63, 141)
        Me.cboHasNotes.Name = "cboHasNotes"
        Me.cboHasNotes.Size = New System.Drawing.Size(160, 21)
        Me.cboHasNotes.TabIndex = 5
        '
        'cboCategory
        '
        Me.cboCategory.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboCategory.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboCategory.FormattingEnabled = True
        Me.cboCategory.Items.AddRange(New Object() {"A*", "A1", "A2", "A3", "B*", "B1", "B2", "B3", "C*", "C1", "C2", "C3", "U"})
        Me.cboCategory.Location = New System.Drawing.Point(63, 60)
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.Size = New System.Drawing.Size(160, 21)
        Me.cboCategory.TabIndex = 2
        '
        'lblCategory
        '
        Me.lblCategory.AutoSize = True
        Me.lblCategory.Location = New System.Drawing.Point(6, 63)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.Size = New System.Drawing.Size(49, 13)
        Me.lblCategory.TabIndex = 40
        Me.lblCategory.Text = "Category"
        '
        'lblLabelled
        '
        Me.lblLabelled.AutoSize = True
        Me.lblLabelled.Location = New System.Drawing.Point(6, 117)
        Me.lblLabelled.Name = "lblLabelled"
        Me.lblLabelled.Size = New System.Drawing.Size(47, 13)
        Me.lblLabelled.TabIndex = 38
        Me.lblLabelled.Text = "Labelled"
        '
        'cboLabelled
        '
        Me.cboLabelled.DropDownWidth = 150
        Me.cboLabelled.FormattingEnabled = True
        Me.cboLabelled.Items.AddRange(New Object() {"Only Show Labelled Plants", "Only Show Unlabelled Plants"})
        Me.cboLabelled.Location = New System.Drawing.Point(63, 114)
        Me.cboLabelled.Name = "cboLabelled"
        Me.cboLabelled.Size = New System.Drawing.Size(160, 21)
        Me.cboLabelled.TabIndex = 4
        '
        'lblDead
        '
        Me.lblDead.AutoSize = True
        Me.lblDead.Location = New System.Drawing.Point(6, 90)
        Me.lblDead.Name = "lblDead"
        Me.lblDead.Size = New System.Drawing.Size(33, 13)
        Me.lblDead.TabIndex = 36
        Me.lblDead.Text = "Dead"
        '
        'cboDead
        '
        Me.cboDead.DropDownWidth = 150
        Me.cboDead.FormattingEnabled = True
        Me.cboDead.Items.AddRange(New Object() {"Only Show Dead Plants", "Ignore Dead Plants"})
        Me.cboDead.Location = New System.Drawing.Point(63, 87)
        Me.cboDead.Name = "cboDead"
        Me.cboDead.Size = New System.Drawing.Size(160, 21)
        Me.cboDead.TabIndex = 3
        '
        'lblHasNotes
        '
        Me.lblHasNotes.AutoSize = True
        Me.lblHasNotes.Location = New System.Drawing.Point(6, 144)
        Me.lblHasNotes.Name = "lblHasNotes"
        Me.lblHasNotes.Size = New System.Drawing.Size(57, 13)
        Me.lblHasNotes.TabIndex = 34
        Me.lblHasNotes.Text = "Has Notes"
        '
        'cboAgeClass
        '
        Me.cboAgeClass.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboAgeClass.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboAgeClass.DataSource = Me.VComboAgeClassBindingSource
        Me.cboAgeClass.DisplayMember = "ac_Name"
        Me.cboAgeClass.FormattingEnabled = True
        Me.cboAgeClass.Location = New System.Drawing.Point(63, 6)
        Me.cboAgeClass.Name = "cboAgeClass"
        Me.cboAgeClass.Size = New System.Drawing.Size(160, 21)
        Me.cboAgeClass.TabIndex = 0
        Me.cboAgeClass.ValueMember = "ac_ID"
        '
        'VComboAgeClassBindingSource
        '
        Me.VComboAgeClassBindingSource.DataMember = "v_Combo_AgeClass"
        Me.VComboAgeClassBindingSource.DataSource = Me.Combos
        '
        'lblCondition
        '
        Me.lblCondition.AutoSize = True
        Me.lblCondition.Location = New System.Drawing.Point(6, 36)
        Me.lblCondition.Name = "lblCondition"
        Me.lblCondition.Size = New System.Drawing.Size(51, 13)
        Me.lblCondition.TabIndex = 23
        Me.lblCondition.Text = "Condition"
        '
        'lblAgeClass
        '
        Me.lblAgeClass.AutoSize = True
        Me.lblAgeClass.Location = New System.Drawing.Point(3, 9)
        Me.lblAgeClass.Name = "lblAgeClass"
        Me.lblAgeClass.Size = New System.Drawing.Size(54, 13)
        Me.lblAgeClass.TabIndex = 21
        Me.lblAgeClass.Text = "Age Class"
        '
        'cboCondition
        '
        Me.cboCondition.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboCondition.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboCondition.DataSource = Me.VComboConditionBindingSource
        Me.cboCondition.DisplayMember = "co_Name"
        Me.cboCondition.FormattingEnabled = True
        Me.cboCondition.Location = New System.Drawing.Point(63, 33)
        Me.cboCondition.Name = "cboCondition"
        Me.cboCondition.Size = New System.Drawing.Size(160, 21)
        Me.cboCondition.TabIndex = 1
        Me.cboCondition.ValueMember = "co_ID"
        '
        'VComboConditionBindingSource
        '
        Me.VComboConditionBindingSource.DataMember = "v_Combo_Condition"
        Me.VComboConditionBindingSource.DataSource = Me.Combos
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.lblAcceptability)
        Me.TabPage1.Controls.Add(Me.cboRiskAcceptability)
        Me.TabPage1.Controls.Add(Me.lblZoning)
        Me.TabPage1.Controls.Add(Me.cboZoning)
        Me.TabPage1.Controls.Add(Me.cboTimeframe)
        Me.TabPage1.Controls.Add(Me.lblTimeframe)
        Me.TabPage1.Controls.Add(Me.cboWork)
        Me.TabPage1.Controls.Add(Me.lblWork)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(229, 171)
        Me.TabPage1.TabIndex = 4
        Me.TabPage1.Text = "Work / Risk"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'lblAcceptability
        '
        Me.lblAcceptability.AutoSize = True
        Me.lblAcceptability.Location = New System.Drawing.Point(3, 90)
        Me.lblAcceptability.Name = "lblAcceptability"
        Me.lblAcceptability.Size = New System.Drawing.Size(67, 13)
        Me.lblAcceptability.TabIndex = 42
        Me.lblAcceptability.Text = "Acceptability"
        '
        'cboRiskAcceptability
        '
        Me.cboRiskAcceptability.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboRiskAcceptability.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboRiskAcceptability.DataSource = Me.VComboRiskAcceptabilityBindingSource
        Me.cboRiskAcceptability.DisplayMember = "RiskAcceptability"
        Me.cboRiskAcceptability.DropDownWidth = 350
        Me.cboRiskAcceptability.FormattingEnabled = True
        Me.cboRiskAcceptability.Location = New System.Drawing.Point(77, 87)
        Me.cboRiskAcceptability.Name = "cboRiskAcceptability"
        Me.cboRiskAcceptability.Size = New System.Drawing.Size(149, 21)
        Me.cboRiskAcceptability.TabIndex = 3
        Me.cboRiskAcceptability.ValueMember = "ra_id"
        '
        'VComboRiskAcceptabilityBindingSource
        '
        Me.VComboRiskAcceptabilityBindingSource.DataMember = "v_Combo_RiskAcceptability"
        Me.VComboRiskAcceptabilityBindingSource.DataSource = Me.Combos
        '
        'lblZoning
        '
        Me.lblZoning.AutoSize = True
        Me.lblZoning.Location = New System.Drawing.Point(3, 63)
        Me.lblZoning.Name = "lblZoning"
        Me.lblZoning.Size = New System.Drawing.Size(40, 13)
        Me.lblZoning.TabIndex = 41
        Me.lblZoning.Text = "Zoning"
        '
        'cboZoning
        '
        Me.cboZoning.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboZoning.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboZoning.DataSource = Me.VComboZoningBindingSource
        Me.cboZoning.DisplayMember = "Zoning"
        Me.cboZoning.FormattingEnabled = True
        Me.cboZoning.Location = New System.Drawing.Point(77, 60)
        Me.cboZoning.Name = "cboZoning"
        Me.cboZoning.Size = New System.Drawing.Size(149, 21)
        Me.cboZoning.TabIndex = 2
        Me.cboZoning.ValueMember = "zo_id"
        '
        'VComboZoningBindingSource
        '
        Me.VComboZoningBindingSource.DataMember = "v_Combo_Zoning"
        Me.VComboZoningBindingSource.DataSource = Me.Combos
        '
        'cboTimeframe
        '
        Me.cboTimeframe.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboTimeframe.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboTimeframe.DataSource = Me.VComboTimeframeBindingSource
        Me.cboTimeframe.DisplayMember = "tf_Description"
        Me.cboTimeframe.FormattingEnabled = True
        Me.cboTimeframe.Location = New System.Drawing.Point(66, 33)
        Me.cboTimeframe.Name = "cboTimeframe"
        Me.cboTimeframe.Size = New System.Drawing.Size(160, 21)
        Me.cboTimeframe.TabIndex = 1
        Me.cboTimeframe.ValueMember = "tf_ID"
        '
        'VComboTimeframeBindingSource
        '
        Me.VComboTimeframeBindingSource.DataMember = "v_Combo_Timeframe"
        Me.VComboTimeframeBindingSource.DataSource = Me.Combos
        '
        'lblTimeframe
        '
        Me.lblTimeframe.AutoSize = True
        Me.lblTimeframe.Location = New System.Drawing.Point(3, 36)
        Me.lblTimeframe.Name = "lblTimeframe"
        Me.lblTimeframe.Size = New System.Drawing.Size(56, 13)
        Me.lblTimeframe.TabIndex = 38
        Me.lblTimeframe.Text = "Timeframe"
        '
        'cboWork
        '
        Me.cboWork.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboWork.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboWork.FormattingEnabled = True
        Me.cboWork.Items.AddRange(New Object() {"With Required Work"})
        Me.cboWork.Location = New System.Drawing.Point(66, 6)
        Me.cboWork.Name = "cboWork"
        Me.cboWork.Size = New System.Drawing.Size(160, 21)
        Me.cboWork.TabIndex = 0
        '
        'lblWork
        '
        Me.lblWork.AutoSize = True
        Me.lblWork.Location = New System.Drawing.Point(3, 9)
        Me.lblWork.Name = "lblWork"
        Me.lblWork.Size = New System.Drawing.Size(33, 13)
        Me.lblWork.TabIndex = 36
        Me.lblWork.Text = "Work"
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.txtAccession)
        Me.TabPage8.Controls.Add(Me.lblAccession)
        Me.TabPage8.Controls.Add(Me.lblSoilType)
        Me.TabPage8.Controls.Add(Me.cboSoilType)
        Me.TabPage8.Controls.Add(Me.lblVegetationRegion)
        Me.TabPage8.Controls.Add(Me.cboVegetationRegion)
        Me.TabPage8.Controls.Add(Me.lblClimateZone)
        Me.TabPage8.Controls.Add(Me.cboClimateZone)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(229, 171)
        Me.TabPage8.TabIndex = 3
        Me.TabPage8.Text = "Other"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'txtAccession
        '
        Me.txtAccession.Location = New System.Drawing.Point(108, 87)
        Me.txtAccession.Name = "txtAccession"
        Me.txtAccession.Size = New System.Drawing.Size(118, 20)
        Me.txtAccession.TabIndex = 49
        '
        'lblAccession
        '
        Me.lblAccession.AutoSize = True
        Me.lblAccession.Location = New System.Drawing.Point(6, 90)
        Me.lblAccession.Name = "lblAccession"
        Me.lblAccession.Size = New System.Drawing.Size(100, 13)
        Me.lblAccession.TabIndex = 50
        Me.lblAccession.Text = "Accession Contains"
        '
        'lblSoilType
        '
        Me.lblSoilType.AutoSize = True
        Me.lblSoilType.Location = New System.Drawing.Point(3, 63)
        Me.lblSoilType.Name = "lblSoilType"
        Me.lblSoilType.Size = New System.Drawing.Size(51, 13)
        Me.lblSoilType.TabIndex = 48
        Me.lblSoilType.Text = "Soil Type"
        '
        'cboSoilType
        '
        Me.cboSoilType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboSoilType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSoilType.DataSource = Me.VListSoilTypeBindingSource
        Me.cboSoilType.DisplayMember = "so_name"
        Me.cboSoilType.FormattingEnabled = True
        Me.cboSoilType.Location = New System.Drawing.Point(108, 60)
        Me.cboSoilType.Name = "cboSoilType"
        Me.cboSoilType.Size = New System.Drawing.Size(118, 21)
        Me.cboSoilType.TabIndex = 2
        Me.cboSoilType.ValueMember = "so_id"
        '
        'VListSoilTypeBindingSource
        '
        Me.VListSoilTypeBindingSource.DataMember = "v_List_SoilType"
        Me.VListSoilTypeBindingSource.DataSource = Me.Lists
        '
        'Lists
        '
        Me.Lists.DataSetName = "Lists"
        Me.Lists.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'lblVegetationRegion
        '
        Me.lblVegetationRegion.AutoSize = True
        Me.lblVegetationRegion.Location = New System.Drawing.Point(3, 36)
        Me.lblVegetationRegion.Name = "lblVegetationRegion"
        Me.lblVegetationRegion.Size = New System.Drawing.Size(95, 13)
        Me.lblVegetationRegion.TabIndex = 46
        Me.lblVegetationRegion.Text = "Vegetation Region"
        '
        'cboVegetationRegion
        '
        Me.cboVegetationRegion.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboVegetationRegion.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboVegetationRegion.DataSource = Me.VListVegetationRegionBindingSource
        Me.cboVegetationRegion.DisplayMember = "vr_name"
        Me.cboVegetationRegion.FormattingEnabled = True
        Me.cboVegetationRegion.Location = New System.Drawing.Point(108, 33)
        Me.cboVegetationRegion.Name = "cboVegetationRegion"
        Me.cboVegetationRegion.Size = New System.Drawing.Size(118, 21)
        Me.cboVegetationRegion.TabIndex = 1
        Me.cboVegetationRegion.ValueMember = "vr_id"
        '
        'VListVegetationRegionBindingSource
        '
        Me.VListVegetationRegionBindingSource.DataMember = "v_List_VegetationRegion"
        Me.VListVegetationRegionBindingSource.DataSource = Me.Lists
        '
        'lblClimateZone
        '
        Me.lblClimateZone.AutoSize = True
        Me.lblClimateZone.Location = New System.Drawing.Point(4, 9)
        Me.lblClimateZone.Name = "lblClimateZone"
        Me.lblClimateZone.Size = New System.Drawing.Size(69, 13)
        Me.lblClimateZone.TabIndex = 44
        Me.lblClimateZone.Text = "Climate Zone"
        '
        'cboClimateZone
        '
        Me.cboClimateZone.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboClimateZone.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboClimateZone.DataSource = Me.VListClimateZoneBindingSource
        Me.cboClimateZone.DisplayMember = "cz_name"
        Me.cboClimateZone.FormattingEnabled = True
        Me.cboClimateZone.Location = New System.Drawing.Point(108, 6)
        Me.cboClimateZone.Name = "cboClimateZone"
        Me.cboClimateZone.Size = New System.Drawing.Size(118, 21)
        Me.cboClimateZone.TabIndex = 0
        Me.cboClimateZone.ValueMember = "cz_id"
        '
        'VListClimateZoneBindingSource
        '
        Me.VListClimateZoneBindingSource.DataMember = "v_List_ClimateZone"
        Me.VListClimateZoneBindingSource.DataSource = Me.Lists
        '
        'cmdSelectDetails
        '
        Me.cmdSelectDetails.Location = New System.Drawing.Point(9, 222)
        Me.cmdSelectDetails.Name = "cmdSelectDetails"
        Me.cmdSelectDetails.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectDetails.TabIndex = 1
        Me.cmdSelectDetails.Text = "List Details"
        Me.cmdSelectDetails.UseVisualStyleBackColor = True
        '
        'cmdFind
        '
        Me.cmdFind.Location = New System.Drawing.Point(171, 222)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.Size = New System.Drawing.Size(75, 23)
        Me.cmdFind.TabIndex = 3
        Me.cmdFind.Text = "Find"
        Me.cmdFind.UseVisualStyleBackColor = True
        '
        'cmdReset
        '
        Me.cmdReset.Location = New System.Drawing.Point(90, 222)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(75, 23)
        Me.cmdReset.TabIndex = 2
        Me.cmdReset.Text = "Reset"
        Me.cmdReset.UseVisualStyleBackColor = True
        '
        'grdData
        '
        Me.grdData.AllowUserToAddRows = False
        Me.grdData.AllowUserToDeleteRows = False
        Me.grdData.AllowUserToResizeRows = False
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Info
        Me.grdData.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle18
        Me.grdData.AutoGenerateColumns = False
        Me.grdData.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdData.CausesValidation = False
        Me.grdData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.Plant_Ref_Sorted, Me.pl_BlockID, Me.pl_PlantCode, Me.pl_PlantSubCode, Me.Plant_Ref, Me.bl_Name, Me.fa_Name, Me.ge_GenusName, Me.pl_Species, Me.pl_SubSpecies, Me.pl_Cultivar, Me.BotanicalName, Me.pl_CommonName, Me.pl_AccessionRef, Me.pl_CountryOfOrigin, Me.pl_BGIAccessionNumber, Me.pl_Authority, Me.pl_SourceRef, Me.pl_StockPlants, Me.ps_Description, Me.pl_WhereCollected, Me.pl_AltitudeFound, Me.so_name, Me.cz_name, Me.vr_name, Me.in_Date, Me.Dead, Me.label, Me.ac_Name, Me.co_Name, Me.in_LifeExpectancy, Me.in_Category, Me.in_Height, Me.in_Girth, Me.in_Diameter, Me.MultiStemmed, Me.in_CrownSpreadNorth, Me.in_CrownSpreadEast, Me.in_CrownSpreadSouth, Me.in_CrownSpreadWest, Me.in_HeightOfCrownClearance, Me.HasNotes, Me.RW, Me.tf_Description, Me.WorkComment, Me.Zoning, Me.RiskAcceptability, Me.InspectionType, Me.in_LastRiskInspection, Me.in_RiskInspectedBy, Me.GPS, Me.pi_picture, Me.pi_caption, Me.PicCount, Me.co_DisplayOrder, Me.ac_DisplayOrder, Me.tf_DisplayOrder, Me.in_ID})
        Me.grdData.DataSource = Me.VListPlantBindingSource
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
        'ID
        '
        Me.ID.DataPropertyName = "pl_ID"
        Me.ID.Frozen = True
        Me.ID.HeaderText = "_pl_ID"
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        Me.ID.Visible = False
        Me.ID.Width = 63
        '
        'Plant_Ref_Sorted
        '
        Me.Plant_Ref_Sorted.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Plant_Ref_Sorted.DataPropertyName = "Plant_Ref_Sorted"
        Me.Plant_Ref_Sorted.Frozen = True
        Me.Plant_Ref_Sorted.HeaderText = "Plant Ref"
        Me.Plant_Ref_Sorted.Name = "Plant_Ref_Sorted"
        Me.Plant_Ref_Sorted.ReadOnly = True
        Me.Plant_Ref_Sorted.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.Plant_Ref_Sorted.Width = 76
        '
        'pl_BlockID
        '
        Me.pl_BlockID.DataPropertyName = "pl_BlockID"
        Me.pl_BlockID.Frozen = True
        Me.pl_BlockID.HeaderText = "_pl_BlockID"
        Me.pl_BlockID.Name = "pl_BlockID"
        Me.pl_BlockID.ReadOnly = True
        Me.pl_BlockID.Visible = False
        Me.pl_BlockID.Width = 90
        '
        'pl_PlantCode
        '
        Me.pl_PlantCode.DataPropertyName = "pl_PlantCode"
        Me.pl_PlantCode.Frozen = True
        Me.pl_PlantCode.HeaderText = "_pl_PlantCode"
        Me.pl_PlantCode.Name = "pl_PlantCode"
        Me.pl_PlantCode.ReadOnly = True
        Me.pl_PlantCode.Visible = False
        Me.pl_PlantCode.Width = 101
        '
        'pl_PlantSubCode
        '
        Me.pl_PlantSubCode.DataPropertyName = "pl_PlantSubCode"
        Me.pl_PlantSubCode.Frozen = True
        Me.pl_PlantSubCode.HeaderText = "_pl_PlantSubCode"
        Me.pl_PlantSubCode.Name = "pl_PlantSubCode"
        Me.pl_PlantSubCode.ReadOnly = True
        Me.pl_PlantSubCode.Visible = False
        Me.pl_PlantSubCode.Width = 120
        '
        'Plant_Ref
        '
        Me.Plant_Ref.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Plant_Ref.DataPropertyName = "Plant_Ref"
        Me.Plant_Ref.Frozen = True
        Me.Plant_Ref.HeaderText = "Plant Ref"
        Me.Plant_Ref.Name = "Plant_Ref"
        Me.Plant_Ref.ReadOnly = True
        Me.Plant_Ref.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.Plant_Ref.Width = 76
        '
        'bl_Name
        '
        Me.bl_Name.DataPropertyName = "bl_Name"
        Me.bl_Name.HeaderText = "Block"
        Me.bl_Name.Name = "bl_Name"
        Me.bl_Name.ReadOnly = True
        Me.bl_Name.Visible = False
        Me.bl_Name.Width = 59
        '
        'fa_Name
        '
        Me.fa_Name.DataPropertyName = "fa_Name"
        Me.fa_Name.HeaderText = "Family"
        Me.fa_Name.Name = "fa_Name"
        Me.fa_Name.ReadOnly = True
        Me.fa_Name.Width = 90
        '
        'ge_GenusName
        '
        Me.ge_GenusName.DataPropertyName = "ge_GenusName"
        Me.ge_GenusName.HeaderText = "Genus"
        Me.ge_GenusName.Name = "ge_GenusName"
        Me.ge_GenusName.ReadOnly = True
        Me.ge_GenusName.Width = 107
        '
        'pl_Species
        '
        Me.pl_Species.DataPropertyName = "pl_Species"
        Me.pl_Species.HeaderText = "Species"
        Me.pl_Species.Name = "pl_Species"
        Me.pl_Species.ReadOnly = True
        Me.pl_Species.Width = 78
        '
        'pl_SubSpecies
        '
        Me.pl_SubSpecies.DataPropertyName = "pl_SubSpecies"
        Me.pl_SubSpecies.HeaderText = "Subspecies"
        Me.pl_SubSpecies.Name = "pl_SubSpecies"
        Me.pl_SubSpecies.ReadOnly = True
        Me.pl_SubSpecies.Width = 87
        '
        'pl_Cultivar
        '
        Me.pl_Cultivar.DataPropertyName = "pl_Cultivar"
        Me.pl_Cultivar.HeaderText = "Cultivar"
        Me.pl_Cultivar.Name = "pl_Cultivar"
        Me.pl_Cultivar.ReadOnly = True
        Me.pl_Cultivar.Width = 88
        '
        'BotanicalName
        '
        Me.BotanicalName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.BotanicalName.DataPropertyName = "BotanicalName"
        Me.BotanicalName.HeaderText = "Botanical Name"
        Me.BotanicalName.Name = "BotanicalName"
        Me.BotanicalName.ReadOnly = True
        Me.BotanicalName.Visible = False
        '
        'pl_CommonName
        '
        Me.pl_CommonName.DataPropertyName = "pl_CommonName"
        Me.pl_CommonName.HeaderText = "Common Name"
        Me.pl_CommonName.Name = "pl_CommonName"
        Me.pl_CommonName.ReadOnly = True
        Me.pl_CommonName.Width = 104
        '
        'pl_AccessionRef
        '
        Me.pl_AccessionRef.DataPropertyName = "pl_AccessionRef"
        Me.pl_AccessionRef.HeaderText = "AccessionRef"
        Me.pl_AccessionRef.Name = "pl_AccessionRef"
        Me.pl_AccessionRef.ReadOnly = True
        Me.pl_AccessionRef.Width = 98
        '
        'pl_CountryOfOrigin
        '
        Me.pl_CountryOfOrigin.DataPropertyName = "pl_CountryOfOrigin"
        Me.pl_CountryOfOrigin.HeaderText = "Country"
        Me.pl_CountryOfOrigin.Name = "pl_CountryOfOrigin"
        Me.pl_CountryOfOrigin.ReadOnly = True
        Me.pl_CountryOfOrigin.Width = 131
        '
        'pl_BGIAccessionNumber
        '
        Me.pl_BGIAccessionNumber.DataPropertyName = "pl_BGIAccessionNumber"
        Me.pl_BGIAccessionNumber.HeaderText = "BGI Accession"
        Me.pl_BGIAccessionNumber.Name = "pl_BGIAccessionNumber"
        Me.pl_BGIAccessionNumber.ReadOnly = True
        Me.pl_BGIAccessionNumber.Width = 102
        '
        'pl_Authority
        '
        Me.pl_Authority.DataPropertyName = "pl_Authority"
        Me.pl_Authority.HeaderText = "Authority"
        Me.pl_Authority.Name = "pl_Authority"
        Me.pl_Authority.ReadOnly = True
        Me.pl_Authority.Width = 110
        '
        'pl_SourceRef
        '
        Me.pl_SourceRef.DataPropertyName = "pl_SourceRef"
        Me.pl_SourceRef.HeaderText = "Text Ref"
        Me.pl_SourceRef.Name = "pl_SourceRef"
        Me.pl_SourceRef.ReadOnly = True
        Me.pl_SourceRef.Width = 115
        '
        'pl_StockPlants
        '
        Me.pl_StockPlants.DataPropertyName = "pl_StockPlants"
        Me.pl_StockPlants.HeaderText = "Source"
        Me.pl_StockPlants.Name = "pl_StockPlants"
        Me.pl_StockPlants.ReadOnly = True
        '
        'ps_Description
        '
        Me.ps_Description.DataPropertyName = "ps_Description"
        Me.ps_Description.HeaderText = "Status"
        Me.ps_Description.Name = "ps_Description"
        Me.ps_Description.ReadOnly = True
        Me.ps_Description.Width = 62
        '
        'pl_WhereCollected
        '
        Me.pl_WhereCollected.DataPropertyName = "pl_WhereCollected"
        Me.pl_WhereCollected.HeaderText = "Where Collected"
        Me.pl_WhereCollected.Name = "pl_WhereCollected"
        Me.pl_WhereCollected.ReadOnly = True
        Me.pl_WhereCollected.Width = 111
        '
        'pl_AltitudeFound
        '
        Me.pl_AltitudeFound.DataPropertyName = "pl_AltitudeFound"
        Me.pl_AltitudeFound.HeaderText = "Altitude Found"
        Me.pl_AltitudeFound.Name = "pl_AltitudeFound"
        Me.pl_AltitudeFound.ReadOnly = True
        '
        'so_name
        '
        Me.so_name.DataPropertyName = "so_name"
        Me.so_name.HeaderText = "Soil Type"
        Me.so_name.Name = "so_name"
        Me.so_name.ReadOnly = True
        '
        'cz_name
        '
        Me.cz_name.DataPropertyName = "cz_name"
        Me.cz_name.HeaderText = "Climate Zone"
        Me.cz_name.Name = "cz_name"
        Me.cz_name.ReadOnly = True
        '
        'vr_name
        '
        Me.vr_name.DataPropertyName = "vr_name"
        Me.vr_name.HeaderText = "Veg. Region"
        Me.vr_name.Name = "vr_name"
        Me.vr_name.ReadOnly = True
        '
        'in_Date
        '
        Me.in_Date.DataPropertyName = "in_Date"
        Me.in_Date.HeaderText = "Insp Date"
        Me.in_Date.Name = "in_Date"
        Me.in_Date.ReadOnly = True
        Me.in_Date.Width = 78
        '
        'Dead
        '
        Me.Dead.DataPropertyName = "dead"
        Me.Dead.HeaderText = "Dead"
        Me.Dead.Name = "Dead"
        Me.Dead.ReadOnly = True
        Me.Dead.Width = 58
        '
        'label
        '
        Me.label.DataPropertyName = "label"
        Me.label.HeaderText = "Labelled"
        Me.label.Name = "label"
        Me.label.ReadOnly = True
        Me.label.Width = 72
        '
        'ac_Name
        '
        Me.ac_Name.DataPropertyName = "ac_Name"
        Me.ac_Name.HeaderText = "Age Class"
        Me.ac_Name.Name = "ac_Name"
        Me.ac_Name.ReadOnly = True
        Me.ac_Name.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.ac_Name.Width = 79
        '
        'co_Name
        '
        Me.co_Name.DataPropertyName = "co_Name"
        Me.co_Name.HeaderText = "Condition"
        Me.co_Name.Name = "co_Name"
        Me.co_Name.ReadOnly = True
        Me.co_Name.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.co_Name.Width = 93
        '
        'in_LifeExpectancy
        '
        Me.in_LifeExpectancy.DataPropertyName = "in_LifeExpectancy"
        Me.in_LifeExpectancy.HeaderText = "Life Exp"
        Me.in_LifeExpectancy.Name = "in_LifeExpectancy"
        Me.in_LifeExpectancy.ReadOnly = True
        Me.in_LifeExpectancy.Width = 73
        '
        'in_Category
        '
        Me.in_Category.DataPropertyName = "in_Category"
        Me.in_Category.HeaderText = "Category"
        Me.in_Category.Name = "in_Category"
        Me.in_Category.ReadOnly = True
        Me.in_Category.Width = 74
        '
        'in_Height
        '
        Me.in_Height.DataPropertyName = "in_Height"
        Me.in_Height.HeaderText = "Height"
        Me.in_Height.Name = "in_Height"
        Me.in_Height.ReadOnly = True
        Me.in_Height.Width = 63
        '
        'in_Girth
        '
        Me.in_Girth.DataPropertyName = "in_Girth"
        Me.in_Girth.HeaderText = "Girth"
        Me.in_Girth.Name = "in_Girth"
        Me.in_Girth.ReadOnly = True
        Me.in_Girth.Width = 54
        '
        'in_Diameter
        '
        Me.in_Diameter.DataPropertyName = "in_Diameter"
        Me.in_Diameter.HeaderText = "Diameter"
        Me.in_Diameter.Name = "in_Diameter"
        Me.in_Diameter.ReadOnly = True
        Me.in_Diameter.Width = 74
        '
        'MultiStemmed
        '
        Me.MultiStemmed.DataPropertyName = "MultiStemmed"
        Me.MultiStemmed.HeaderText = "M/S"
        Me.MultiStemmed.Name = "MultiStemmed"
        Me.MultiStemmed.ReadOnly = True
        Me.MultiStemmed.Width = 53
        '
        'in_CrownSpreadNorth
        '
        Me.in_CrownSpreadNorth.DataPropertyName = "in_CrownSpreadNorth"
        Me.in_CrownSpreadNorth.HeaderText = "Crown (N)"
        Me.in_CrownSpreadNorth.Name = "in_CrownSpreadNorth"
        Me.in_CrownSpreadNorth.ReadOnly = True
        Me.in_CrownSpreadNorth.Width = 79
        '
        'in_CrownSpreadEast
        '
        Me.in_CrownSpreadEast.DataPropertyName = "in_CrownSpreadEast"
        Me.in_CrownSpreadEast.HeaderText = "Crown (E)"
        Me.in_CrownSpreadEast.Name = "in_CrownSpreadEast"
        Me.in_CrownSpreadEast.ReadOnly = True
        Me.in_CrownSpreadEast.Width = 78
        '
        'in_CrownSpreadSouth
        '
        Me.in_CrownSpreadSouth.DataPropertyName = "in_CrownSpreadSouth"
        Me.in_CrownSpreadSouth.HeaderText = "Crown (S)"
        Me.in_CrownSpreadSouth.Name = "in_CrownSpreadSouth"
        Me.in_CrownSpreadSouth.ReadOnly = True
        Me.in_CrownSpreadSouth.Width = 78
        '
        'in_CrownSpreadWest
        '
        Me.in_CrownSpreadWest.DataPropertyName = "in_CrownSpreadWest"
        Me.in_CrownSpreadWest.HeaderText = "Crown (W)"
        Me.in_CrownSpreadWest.Name = "in_CrownSpreadWest"
        Me.in_CrownSpreadWest.ReadOnly = True
        Me.in_CrownSpreadWest.Width = 82
        '
        'in_HeightOfCrownClearance
        '
        Me.in_HeightOfCrownClearance.DataPropertyName = "in_HeightOfCrownClearance"
        Me.in_HeightOfCrownClearance.HeaderText = "Height of CC"
        Me.in_HeightOfCrownClearance.Name = "in_HeightOfCrownClearance"
        Me.in_HeightOfCrownClearance.ReadOnly = True
        Me.in_HeightOfCrownClearance.Width = 92
        '
        'HasNotes
        '
        Me.HasNotes.DataPropertyName = "HasNotes"
        Me.HasNotes.HeaderText = "Has Insp Notes"
        Me.HasNotes.Name = "HasNotes"
        Me.HasNotes.ReadOnly = True
        '
        'RW
        '
        Me.RW.DataPropertyName = "RW"
        Me.RW.HeaderText = "Required Work"
        Me.RW.Name = "RW"
        Me.RW.ReadOnly = True
        Me.RW.Width = 104
        '
        'tf_Description
        '
        Me.tf_Description.DataPropertyName = "tf_Description"
        Me.tf_Description.HeaderText = "Timeframe"
        Me.tf_Description.Name = "tf_Description"
        Me.tf_Description.ReadOnly = True
        Me.tf_Description.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.tf_Description.Width = 81
        '
        'WorkComment
        '
        Me.WorkComment.DataPropertyName = "in_WorkComment"
        Me.WorkComment.HeaderText = "Work Comment"
        Me.WorkComment.Name = "WorkComment"
        Me.WorkComment.ReadOnly = True
        '
        'Zoning
        '
        Me.Zoning.DataPropertyName = "Zoning"
        Me.Zoning.HeaderText = "Risk Zoning"
        Me.Zoning.Name = "Zoning"
        Me.Zoning.ReadOnly = True
        Me.Zoning.Width = 80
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
        Me.InspectionType.HeaderText = "Risk Insp Type"
        Me.InspectionType.Name = "InspectionType"
        Me.InspectionType.ReadOnly = True
        Me.InspectionType.Width = 108
        '
        'in_LastRiskInspection
        '
        Me.in_LastRiskInspection.DataPropertyName = "in_LastRiskInspection"
        Me.in_LastRiskInspection.HeaderText = "Risk Date"
        Me.in_LastRiskInspection.Name = "in_LastRiskInspection"
        Me.in_LastRiskInspection.ReadOnly = True
        Me.in_LastRiskInspection.Width = 80
        '
        'in_RiskInspectedBy
        '
        Me.in_RiskInspectedBy.DataPropertyName = "in_RiskInspectedBy"
        Me.in_RiskInspectedBy.HeaderText = "Risk Insp By"
        Me.in_RiskInspectedBy.Name = "in_RiskInspectedBy"
        Me.in_RiskInspectedBy.ReadOnly = True
        Me.in_RiskInspectedBy.Width = 80
        '
        'GPS
        '
        Me.GPS.DataPropertyName = "pl_GPS"
        Me.GPS.HeaderText = "GPS"
        Me.GPS.Name = "GPS"
        Me.GPS.ReadOnly = True
        Me.GPS.Width = 93
        '
        'pi_picture
        '
        Me.pi_picture.DataPropertyName = "pi_picture"
        Me.pi_picture.HeaderText = "_pi_picture"
        Me.pi_picture.Name = "pi_picture"
        Me.pi_picture.ReadOnly = True
        Me.pi_picture.Visible = False
        Me.pi_picture.Width = 84
        '
        'pi_caption
        '
        Me.pi_caption.DataPropertyName = "pi_caption"
        Me.pi_caption.HeaderText = "_pi_caption"
        Me.pi_caption.Name = "pi_caption"
        Me.pi_caption.ReadOnly = True
        Me.pi_caption.Visible = False
        Me.pi_caption.Width = 87
        '
        'PicCount
        '
        Me.PicCount.DataPropertyName = "PicCount"
        Me.PicCount.HeaderText = "Picture Count"
        Me.PicCount.Name = "PicCount"
        Me.PicCount.ReadOnly = True
        Me.PicCount.Width = 96
        '
        'co_DisplayOrder
        '
        Me.co_DisplayOrder.DataPropertyName = "co_DisplayOrder"
        Me.co_DisplayOrder.HeaderText = "_co_DisplayOrder"
        Me.co_DisplayOrder.Name = "co_DisplayOrder"
        Me.co_DisplayOrder.ReadOnly = True
        Me.co_DisplayOrder.Visible = False
        Me.co_DisplayOrder.Width = 116
        '
        'ac_DisplayOrder
        '
        Me.ac_DisplayOrder.DataPropertyName = "ac_DisplayOrder"
        Me.ac_DisplayOrder.HeaderText = "_ac_DisplayOrder"
        Me.ac_DisplayOrder.Name = "ac_DisplayOrder"
        Me.ac_DisplayOrder.ReadOnly = True
        Me.ac_DisplayOrder.Visible = False
        Me.ac_DisplayOrder.Width = 116
        '
        'tf_DisplayOrder
        '
        Me.tf_DisplayOrder.DataPropertyName = "tf_DisplayOrder"
        Me.tf_DisplayOrder.HeaderText = "_tf_DisplayOrder"
        Me.tf_DisplayOrder.Name = "tf_DisplayOrder"
        Me.tf_DisplayOrder.ReadOnly = True
        Me.tf_DisplayOrder.Visible = False
        Me.tf_DisplayOrder.Width = 110
        '
        'in_ID
        '
        Me.in_ID.DataPropertyName = "in_ID"
        Me.in_ID.HeaderText = "_in_ID"
        Me.in_ID.Name = "in_ID"
        Me.in_ID.ReadOnly = True
        Me.in_ID.Visible = False
        Me.in_ID.Width = 63
        '
        'VListPlantBindingSource
        '
        Me.VListPlantBindingSource.DataMember = "v_List_Plant"
        Me.VListPlantBindingSource.DataSource = Me.Lists
        '
        'V_Combo_BlockTableAdapter
        '
        Me.V_Combo_BlockTableAdapter.ClearBeforeFill = True
        '
        'V_Combo_FamilyTableAdapter
        '
        Me.V_Combo_FamilyTableAdapter.ClearBeforeFill = True
        '
        'V_Combo_GeneraTableAdapter
        '
        Me.V_Combo_GeneraTableAdapter.ClearBeforeFill = True
        '
        'V_Combo_CollectionTableAdapter
        '
        Me.V_Combo_CollectionTableAdapter.ClearBeforeFill = True
        '
        'V_Combo_AgeClassTableAdapter
        '
        Me.V_Combo_AgeClassTableAdapter.ClearBeforeFill = True
        '
        'V_Combo_ConditionTableAdapter
        '
        Me.V_Combo_ConditionTableAdapter.ClearBeforeFill = True
        '
        'V_Combo_TimeframeTableAdapter
        '
        Me.V_Combo_TimeframeTableAdapter.ClearBeforeFill = True
        '
        'V_List_PlantTableAdapter
        '
        Me.V_List_PlantTableAdapter.ClearBeforeFill = True
        '
        'VListPlantWithCollectionsBindingSource
        '
        Me.VListPlantWithCollectionsBindingSource.DataMember = "v_List_PlantWithCollections"
        Me.VListPlantWithCollectionsBindingSource.DataSource = Me.Lists
        '
        'V_List_PlantWithCollectionsTableAdapter
        '
        Me.V_List_PlantWithCollectionsTableAdapter.ClearBeforeFill = True
        '
        'ComboBox3
        '
        Me.ComboBox3.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ComboBox3.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Items.AddRange(New Object() {"A*", "A1", "A2", "A3", "B*", "B1", "B2", "B3", "C*", "C1", "C2", "C3", "U"})
        Me.ComboBox3.Location = New System.Drawing.Point(63, 87)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(160, 21)
        Me.ComboBox3.TabIndex = 39
        '
        'VListZoningBindingSource
        '
        Me.VListZoningBindingSource.DataMember = "v_List_Zoning"
        Me.VListZoningBindingSource.DataSource = Me.Lists
        '
        'V_List_ZoningTableAdapter
        '
        Me.V_List_ZoningTableAdapter.ClearBeforeFill = True
        '
        'V_Combo_ZoningTableAdapter
        '
        Me.V_Combo_ZoningTableAdapter.ClearBeforeFill = True
        '
        'V_Combo_RiskAcceptabilityTableAdapter
        '
        Me.V_Combo_RiskAcceptabilityTableAdapter.ClearBeforeFill = True
        '
        'V_List_ClimateZoneTableAdapter
        '
        Me.V_List_ClimateZoneTableAdapter.ClearBeforeFill = True
        '
        'V_List_VegetationRegionTableAdapter
        '
        Me.V_List_VegetationRegionTableAdapter.ClearBeforeFill = True
        '
        'V_List_SoilTypeTableAdapter
        '
        Me.V_List_SoilTypeTableAdapter.ClearBeforeFill = True
        '
        'frmPlants
        '
        Me.AcceptButton = Me.cmdFind
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(909, 577)
        Me.Controls.Add(Me.grdData)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmPlants"
        Me.Text = "Plants"
        CType(Me.VComboBlockBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Combos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSidebar.ResumeLayout(False)
        Me.pnlSidebar.PerformLayout()
        Me.fraUpdate.ResumeLayout(False)
        Me.fraView.ResumeLayout(False)
        Me.fraSelect.ResumeLayout(False)
        Me.fraSelect.PerformLayout()
        Me.tabSelect.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        CType(Me.VComboFamilyBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VComboCollectionBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VComboGeneraBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        CType(Me.VComboAgeClassBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VComboConditionBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.VComboRiskAcceptabilityBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VComboZoningBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VComboTimeframeBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        CType(Me.VListSoilTypeBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lists, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VListVegetationRegionBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VListClimateZoneBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VListPlantBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VListPlantWithCollectionsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VListZoningBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblRecords As System.Windows.Forms.Label
    Friend WithEvents cboBlock As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents fraSelect As System.Windows.Forms.GroupBox
    Friend WithEvents cmdFind As System.Windows.Forms.Button
    Friend WithEvents cmdReset As System.Windows.Forms.Button
    Friend WithEvents lblBlock As System.Windows.Forms.Label
    Friend WithEvents fraView As System.Windows.Forms.GroupBox
    Friend WithEvents cmdExport As System.Windows.Forms.Button
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents fraUpdate As System.Windows.Forms.GroupBox
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdInspections As System.Windows.Forms.Button
    Friend WithEvents lblGenus As System.Windows.Forms.Label
    Friend WithEvents cboGenus As System.Windows.Forms.ComboBox
    Friend WithEvents lblFamily As System.Windows.Forms.Label
    Friend WithEvents cboFamily As System.Windows.Forms.ComboBox
    Friend WithEvents lblCondition As System.Windows.Forms.Label
    Friend WithEvents cboCondition As System.Windows.Forms.ComboBox
    Friend WithEvents lblAgeClass As System.Windows.Forms.Label
    Friend WithEvents cboAgeClass As System.Windows.Forms.ComboBox
    Friend WithEvents lblCollection As System.Windows.Forms.Label
    Friend WithEvents cboCollection As System.Windows.Forms.ComboBox
    Friend WithEvents grdData As System.Windows.Forms.DataGridView
    Friend WithEvents lblDeadTrees As System.Windows.Forms.Label
    Friend WithEvents cmdSelectDetails As System.Windows.Forms.Button
    Friend WithEvents lblSubCode As System.Windows.Forms.Label
    Friend WithEvents lblPlant As System.Windows.Forms.Label
    Friend WithEvents txtPlantCode As System.Windows.Forms.TextBox
    Friend WithEvents txtPlantSubCode As System.Windows.Forms.TextBox
    Friend WithEvents lblPlants As System.Windows.Forms.Label
    Friend WithEvents cboTimeframe As System.Windows.Forms.ComboBox
    Friend WithEvents lblUnregistered As System.Windows.Forms.Label
    Friend WithEvents pnlSidebar As System.Windows.Forms.Panel
    Friend WithEvents cmdMap As System.Windows.Forms.Button
    Friend WithEvents Combos As ArboretumDB.Combos
    Friend WithEvents VComboBlockBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Combo_BlockTableAdapter As ArboretumDB.CombosTableAdapters.v_Combo_BlockTableAdapter
    Friend WithEvents VComboFamilyBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Combo_FamilyTableAdapter As ArboretumDB.CombosTableAdapters.v_Combo_FamilyTableAdapter
    Friend WithEvents VComboGeneraBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Combo_GeneraTableAdapter As ArboretumDB.CombosTableAdapters.v_Combo_GeneraTableAdapter
    Friend WithEvents VComboCollectionBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Combo_CollectionTableAdapter As ArboretumDB.CombosTableAdapters.v_Combo_CollectionTableAdapter
    Friend WithEvents VComboAgeClassBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Combo_AgeClassTableAdapter As ArboretumDB.CombosTableAdapters.v_Combo_AgeClassTableAdapter
    Friend WithEvents VComboConditionBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Combo_ConditionTableAdapter As ArboretumDB.CombosTableAdapters.v_Combo_ConditionTableAdapter
    Friend WithEvents VComboTimeframeBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Combo_TimeframeTableAdapter As ArboretumDB.CombosTableAdapters.v_Combo_TimeframeTableAdapter
    Friend WithEvents Lists As ArboretumDB.Lists
    Friend WithEvents VListPlantBindingSource As System.Windows.Forms.BindingSource

    Friend WithEvents V_List_PlantTableAdapter As ArboretumDB.ListsTableAdapters.v_List_PlantTableAdapter
    Friend WithEvents VListPlantWithCollectionsBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_List_PlantWithCollectionsTableAdapter As ArboretumDB.ListsTableAdapters.v_List_PlantWithCollectionsTableAdapter
    Friend WithEvents txtCommonName As System.Windows.Forms.TextBox
    Friend WithEvents lblCommonName As System.Windows.Forms.Label
    Friend WithEvents tabSelect As System.Windows.Forms.TabControl
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents lblHasNotes As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents cboCategory As System.Windows.Forms.ComboBox
    Friend WithEvents lblCategory As System.Windows.Forms.Label
    Friend WithEvents lblLabelled As System.Windows.Forms.Label
    Friend WithEvents cboLabelled As System.Windows.Forms.ComboBox
    Friend WithEvents lblDead As System.Windows.Forms.Label
    Friend WithEvents cboDead As System.Windows.Forms.ComboBox
    Friend WithEvents lblTimeframe As System.Windows.Forms.Label
    Friend WithEvents cboWork As System.Windows.Forms.ComboBox
    Friend WithEvents lblWork As System.Windows.Forms.Label
    Friend WithEvents lblAcceptability As System.Windows.Forms.Label
    Friend WithEvents cboRiskAcceptability As System.Windows.Forms.ComboBox
    Friend WithEvents lblZoning As System.Windows.Forms.Label
    Friend WithEvents cboZoning As System.Windows.Forms.ComboBox
    Friend WithEvents lblVegetationRegion As System.Windows.Forms.Label
    Friend WithEvents cboVegetationRegion As System.Windows.Forms.ComboBox
    Friend WithEvents lblClimateZone As System.Windows.Forms.Label
    Friend WithEvents cboClimateZone As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents lblSoilType As System.Windows.Forms.Label
    Friend WithEvents cboSoilType As System.Windows.Forms.ComboBox
    Friend WithEvents VListZoningBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_List_ZoningTableAdapter As ArboretumDB.ListsTableAdapters.v_List_ZoningTableAdapter
    Friend WithEvents VComboZoningBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Combo_ZoningTableAdapter As ArboretumDB.CombosTableAdapters.v_Combo_ZoningTableAdapter
    Friend WithEvents VComboRiskAcceptabilityBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Combo_RiskAcceptabilityTableAdapter As ArboretumDB.CombosTableAdapters.v_Combo_RiskAcceptabilityTableAdapter
    Friend WithEvents VListClimateZoneBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_List_ClimateZoneTableAdapter As ArboretumDB.ListsTableAdapters.v_List_ClimateZoneTableAdapter
    Friend WithEvents VListVegetationRegionBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_List_VegetationRegionTableAdapter As ArboretumDB.ListsTableAdapters.v_List_VegetationRegionTableAdapter
    Friend WithEvents VListSoilTypeBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_List_SoilTypeTableAdapter As ArboretumDB.ListsTableAdapters.v_List_SoilTypeTableAdapter
    Friend WithEvents cboHasNotes As System.Windows.Forms.ComboBox
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Plant_Ref_Sorted As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pl_BlockID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pl_PlantCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pl_PlantSubCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Plant_Ref As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bl_Name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fa_Name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ge_GenusName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pl_Species As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pl_SubSpecies As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pl_Cultivar As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BotanicalName As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
