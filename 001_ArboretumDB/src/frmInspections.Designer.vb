Partial Class frmInspections
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle113 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInspections))
        Me.lblRecords = New System.Windows.Forms.Label()
        Me.VComboBlockBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Combos = New ArboretumDB.Combos()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.pnlSidebar = New System.Windows.Forms.Panel()
        Me.lblpicInspections = New System.Windows.Forms.Label()
        Me.lblUnregistered = New System.Windows.Forms.Label()
        Me.fraUpdate = New System.Windows.Forms.GroupBox()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdEdit = New System.Windows.Forms.Button()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.fraView = New System.Windows.Forms.GroupBox()
        Me.cmdReqWork = New System.Windows.Forms.Button()
        Me.cmdExport = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.fraSelect = New System.Windows.Forms.GroupBox()
        Me.tabSelect = New System.Windows.Forms.TabControl()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.cboBlock = New System.Windows.Forms.ComboBox()
        Me.cboFamily = New System.Windows.Forms.ComboBox()
        Me.VComboFamilyBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.txtPlantCode = New System.Windows.Forms.TextBox()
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
        Me.lblCode = New System.Windows.Forms.Label()
        Me.lblGenus = New System.Windows.Forms.Label()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.lblInspections = New System.Windows.Forms.Label()
        Me.cboInspections = New System.Windows.Forms.ComboBox()
        Me.cboCategory = New System.Windows.Forms.ComboBox()
        Me.lblCategory = New System.Windows.Forms.Label()
        Me.lblLabelled = New System.Windows.Forms.Label()
        Me.cboLabelled = New System.Windows.Forms.ComboBox()
        Me.lblDead = New System.Windows.Forms.Label()
        Me.cboDead = New System.Windows.Forms.ComboBox()
        Me.cboAgeClass = New System.Windows.Forms.ComboBox()
        Me.VComboAgeClassBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.lblCondition = New System.Windows.Forms.Label()
        Me.lblAgeClass = New System.Windows.Forms.Label()
        Me.cboCondition = New System.Windows.Forms.ComboBox()
        Me.VComboConditionBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.cboTimeframe = New System.Windows.Forms.ComboBox()
        Me.VComboTimeframeBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.lblTimeframe = New System.Windows.Forms.Label()
        Me.cboWork = New System.Windows.Forms.ComboBox()
        Me.lblWork = New System.Windows.Forms.Label()
        Me.cmdSelectDetails = New System.Windows.Forms.Button()
        Me.cmdFind = New System.Windows.Forms.Button()
        Me.cmdReset = New System.Windows.Forms.Button()
        Me.VListInspectionBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Lists = New ArboretumDB.Lists()
        Me.V_Combo_BlockTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_BlockTableAdapter()
        Me.V_Combo_FamilyTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_FamilyTableAdapter()
        Me.V_Combo_GeneraTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_GeneraTableAdapter()
        Me.V_Combo_CollectionTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_CollectionTableAdapter()
        Me.V_Combo_AgeClassTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_AgeClassTableAdapter()
        Me.V_Combo_ConditionTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_ConditionTableAdapter()
        Me.V_Combo_TimeframeTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_TimeframeTableAdapter()
        Me.VListInspectionWithCollectionsLatestOnlyBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.V_List_InspectionWithCollectionsLatestOnlyTableAdapter = New ArboretumDB.ListsTableAdapters.v_List_InspectionWithCollectionsLatestOnlyTableAdapter()
        Me.VListInspectionWithCollectionsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.V_List_InspectionWithCollectionsTableAdapter = New ArboretumDB.ListsTableAdapters.v_List_InspectionWithCollectionsTableAdapter()
        Me.VListInspectionLatestOnlyBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.V_List_InspectionLatestOnlyTableAdapter = New ArboretumDB.ListsTableAdapters.v_List_InspectionLatestOnlyTableAdapter()
        Me.V_List_InspectionTableAdapter = New ArboretumDB.ListsTableAdapters.v_List_InspectionTableAdapter()
        Me.grdData = New System.Windows.Forms.DataGridView()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.in_PlantID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Plant_Ref_Sorted = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PlantRef = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BlNameDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BotanicalName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CommonName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.InDateDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DeadDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LabelDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AcNameDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CoNameDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.InLifeExpectancyDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.InCategoryDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.InHeightDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.InGirthDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.InDiameterDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MultiStemmedDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.InCrownSpreadNorthDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.InCrownSpreadEastDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.InCrownSpreadSouthDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.InCrownSpreadWestDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.in_HeightOfCrownClearance = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.InLastRiskInspectionDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.InspectionTypeDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RiskAcceptabilityDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ZoningDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.InRiskInspectedByDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RWDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TimeFrame = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WorkComment = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GPS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.co_DisplayOrder = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ac_DisplayOrder = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tf_DisplayOrder = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tblPlantCollections_pc_CollectionID = New System.Windows.Forms.DataGridViewTextBoxColumn()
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
        CType(Me.VComboTimeframeBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VListInspectionBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lists, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VListInspectionWithCollectionsLatestOnlyBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VListInspectionWithCollectionsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VListInspectionLatestOnlyBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.PictureBox1.TabIndex = 33
        Me.PictureBox1.TabStop = False
        '
        'pnlSidebar
        '
        Me.pnlSidebar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlSidebar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlSidebar.Controls.Add(Me.lblpicInspections)
        Me.pnlSidebar.Controls.Add(Me.lblUnregistered)
        Me.pnlSidebar.Location = New System.Drawing.Point(12, 407)
        Me.pnlSidebar.Name = "pnlSidebar"
        Me.pnlSidebar.Size = New System.Drawing.Size(256, 158)
        Me.pnlSidebar.TabIndex = 6
        '
        'lblpicInspections
        '
        Me.lblpicInspections.AutoSize = True
        Me.lblpicInspections.BackColor = System.Drawing.Color.Transparent
        Me.lblpicInspections.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblpicInspections.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpicInspections.ForeColor = System.Drawing.Color.Black
        Me.lblpicInspections.Location = New System.Drawing.Point(144, 9)
        Me.lblpicInspections.Name = "lblpicInspections"
        Me.lblpicInspections.Size = New System.Drawing.Size(100, 21)
        Me.lblpicInspections.TabIndex = 12
        Me.lblpicInspections.Text = "Inspections"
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
        Me.fraUpdate.Controls.Add(Me.cmdDelete)
        Me.fraUpdate.Controls.Add(Me.cmdEdit)
        Me.fraUpdate.Controls.Add(Me.cmdAdd)
        Me.fraUpdate.Location = New System.Drawing.Point(12, 291)
        Me.fraUpdate.Name = "fraUpdate"
        Me.fraUpdate.Size = New System.Drawing.Size(256, 52)
        Me.fraUpdate.TabIndex = 1
        Me.fraUpdate.TabStop = False
        Me.fraUpdate.Text = "View / Update"
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(171, 19)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(75, 23)
        Me.cmdDelete.TabIndex = 2
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'cmdEdit
        '
        Me.cmdEdit.Location = New System.Drawing.Point(9, 19)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(75, 23)
        Me.cmdEdit.TabIndex = 0
        Me.cmdEdit.Text = "Inspection"
        Me.cmdEdit.UseVisualStyleBackColor = True
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(90, 19)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(75, 23)
        Me.cmdAdd.TabIndex = 1
        Me.cmdAdd.Text = "Add"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'fraView
        '
        Me.fraView.Controls.Add(Me.cmdReqWork)
        Me.fraView.Controls.Add(Me.cmdExport)
        Me.fraView.Controls.Add(Me.cmdPrint)
        Me.fraView.Location = New System.Drawing.Point(12, 349)
        Me.fraView.Name = "fraView"
        Me.fraView.Size = New System.Drawing.Size(256, 52)
        Me.fraView.TabIndex = 2
        Me.fraView.TabStop = False
        Me.fraView.Text = "Export"
        '
        'cmdReqWork
        '
        Me.cmdReqWork.Location = New System.Drawing.Point(171, 19)
        Me.cmdReqWork.Name = "cmdReqWork"
        Me.cmdReqWork.Size = New System.Drawing.Size(75, 23)
        Me.cmdReqWork.TabIndex = 2
        Me.cmdReqWork.Text = "Req. Work"
        Me.cmdReqWork.UseVisualStyleBackColor = True
        '
        'cmdExport
        '
        Me.cmdExport.Location = New System.Drawing.Point(90, 19)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(75, 23)
        Me.cmdExport.TabIndex = 1
        Me.cmdExport.Text = "Export"
        Me.cmdExport.UseVisualStyleBackColor = True
        '
        'cmdPrint
        '
        Me.cmdPrint.Location = New System.Drawing.Point(9, 19)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(75, 23)
        Me.cmdPrint.TabIndex = 0
        Me.cmdPrint.Text = "Print"
        Me.cmdPrint.UseVisualStyleBackColor = True
        '
        'fraSelect
        '
        Me.fraSelect.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.fraSelect.Controls.Add(Me.tabSelect)
        Me.fraSelect.Controls.Add(Me.cmdSelectDetails)
        Me.fraSelect.Controls.Add(Me.cmdFind)
        Me.fraSelect.Controls.Add(Me.cmdReset)
        Me.fraSelect.Controls.Add(Me.lblRecords)
        Me.fraSelect.Location = New System.Drawing.Point(12, 12)
        Me.fraSelect.Name = "fraSelect"
        Me.fraSelect.Size = New System.Drawing.Size(256, 273)
        Me.fraSelect.TabIndex = 0
        Me.fraSelect.TabStop = False
        Me.fraSelect.Text = "Select"
        '
        'tabSelect
        '
        Me.tabSelect.Controls.Add(Me.TabPage5)
        Me.tabSelect.Controls.Add(Me.TabPage6)
        Me.tabSelect.Controls.Add(Me.TabPage1)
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
        Me.TabPage5.Controls.Add(Me.txtPlantCode)
        Me.TabPage5.Controls.Add(Me.txtPlantSubCode)
        Me.TabPage5.Controls.Add(Me.lblBlock)
        Me.TabPage5.Controls.Add(Me.lblSubCode)
        Me.TabPage5.Controls.Add(Me.lblFamily)
        Me.TabPage5.Controls.Add(Me.lblCollection)
        Me.TabPage5.Controls.Add(Me.lblPlant)
        Me.TabPage5.Controls.Add(Me.cboCollection)
        Me.TabPage5.Controls.Add(Me.cboGenus)
        Me.TabPage5.Controls.Add(Me.lblCode)
        Me.TabPage5.Controls.Add(Me.lblGenus)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(229, 171)
        Me.TabPage5.TabIndex = 0
        Me.TabPage5.Text = "Names"
        Me.TabPage5.UseVisualStyleBackColor = True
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
        'txtPlantCode
        '
        Me.txtPlantCode.Location = New System.Drawing.Point(98, 33)
        Me.txtPlantCode.Name = "txtPlantCode"
        Me.txtPlantCode.Size = New System.Drawing.Size(51, 20)
        Me.txtPlantCode.TabIndex = 1
        '
        'txtPlantSubCode
        '
        Me.txtPlantSubCode.Location = New System.Drawing.Point(173, 33)
        Me.txtPlantSubCode.Name = "txtPlantSubCode"
        Me.txtPlantSubCode.Size = New System.Drawing.Size(50, 20)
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
        Me.lblSubCode.Location = New System.Drawing.Point(155, 36)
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
        Me.lblPlant.Size = New System.Drawing.Size(31, 13)
        Me.lblPlant.TabIndex = 26
        Me.lblPlant.Text = "Plant"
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
        'lblCode
        '
        Me.lblCode.AutoSize = True
        Me.lblCode.Location = New System.Drawing.Point(60, 36)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(32, 13)
        Me.lblCode.TabIndex = 27
        Me.lblCode.Text = "Code"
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
        Me.TabPage6.Controls.Add(Me.lblInspections)
        Me.TabPage6.Controls.Add(Me.cboInspections)
        Me.TabPage6.Controls.Add(Me.cboCategory)
        Me.TabPage6.Controls.Add(Me.lblCategory)
        Me.TabPage6.Controls.Add(Me.lblLabelled)
        Me.TabPage6.Controls.Add(Me.cboLabelled)
        Me.TabPage6.Controls.Add(Me.lblDead)
        Me.TabPage6.Controls.Add(Me.cboDead)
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
        'lblInspections
        '
        Me.lblInspections.AutoSize = True
        Me.lblInspections.Location = New System.Drawing.Point(4, 144)
        Me.lblInspections.Name = "lblInspections"
        Me.lblInspections.Size = New System.Drawing.Size(34, 13)
        Me.lblInspections.TabIndex = 42
        Me.lblInspections.Text = "Show"
        '
        'cboInspections
        '
        Me.cboInspections.DropDownWidth = 150
        Me.cboInspections.FormattingEnabled = True
        Me.cboInspections.Items.AddRange(New Object() {"All Inspections", "Latest Insp. Only"})
        Me.cboInspections.Location = New System.Drawing.Point(63, 141)
        Me.cboInspections.Name = "cboInspections"
        Me.cboInspections.Size = New System.Drawing.Size(160, 21)
        Me.cboInspections.TabIndex = 5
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
        Me.lblCategory.Location = New System.Drawing.Point(4, 63)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.Size = New System.Drawing.Size(49, 13)
        Me.lblCategory.TabIndex = 40
        Me.lblCategory.Text = "Category"
        '
        'lblLabelled
        '
        Me.lblLabelled.AutoSize = True
        Me.lblLabelled.Location = New System.Drawing.Point(4, 117)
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
        Me.lblDead.Location = New System.Drawing.Point(4, 90)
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
        Me.lblCondition.Location = New System.Drawing.Point(3, 36)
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
        Me.TabPage1.Controls.Add(Me.cboTimeframe)
        Me.TabPage1.Controls.Add(Me.lblTimeframe)
        Me.TabPage1.Controls.Add(Me.cboWork)
        Me.TabPage1.Controls.Add(Me.lblWork)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(229, 171)
        Me.TabPage1.TabIndex = 4
        Me.TabPage1.Text = "Work"
        Me.TabPage1.UseVisualStyleBackColor = True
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
        'VListInspectionBindingSource
        '
        Me.VListInspectionBindingSource.DataMember = "v_List_Inspection"
        Me.VListInspectionBindingSource.DataSource = Me.Lists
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
        'VListInspectionWithCollectionsLatestOnlyBindingSource
        '
        Me.VListInspectionWithCollectionsLatestOnlyBindingSource.DataMember = "v_List_InspectionWithCollectionsLatestOnly"
        Me.VListInspectionWithCollectionsLatestOnlyBindingSource.DataSource = Me.Lists
        '
        'V_List_InspectionWithCollectionsLatestOnlyTableAdapter
        '
        Me.V_List_InspectionWithCollectionsLatestOnlyTableAdapter.ClearBeforeFill = True
        '
        'VListInspectionWithCollectionsBindingSource
        '
        Me.VListInspectionWithCollectionsBindingSource.DataMember = "v_List_InspectionWithCollections"
        Me.VListInspectionWithCollectionsBindingSource.DataSource = Me.Lists
        '
        'V_List_InspectionWithCollectionsTableAdapter
        '
        Me.V_List_InspectionWithCollectionsTableAdapter.ClearBeforeFill = True
        '
        'VListInspectionLatestOnlyBindingSource
        '
        Me.VListInspectionLatestOnlyBindingSource.DataMember = "v_List_InspectionLatestOnly"
        Me.VListInspectionLatestOnlyBindingSource.DataSource = Me.Lists
        '
        'V_List_InspectionLatestOnlyTableAdapter
        '
        Me.V_List_InspectionLatestOnlyTableAdapter.ClearBeforeFill = True
        '
        'V_List_InspectionTableAdapter
        '
        Me.V_List_InspectionTableAdapter.ClearBeforeFill = True
        '
        'grdData
        '
        Me.grdData.AllowUserToAddRows = False
        Me.grdData.AllowUserToDeleteRows = False
        Me.grdData.AllowUserToResizeRows = False
        DataGridViewCellStyle113.BackColor = System.Drawing.SystemColors.Info
        Me.grdData.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle113
        Me.grdData.AutoGenerateColumns = False
        Me.grdData.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdData.CausesValidation = False
        Me.grdData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.in_PlantID, Me.Plant_Ref_Sorted, Me.PlantRef, Me.BlNameDataGridViewTextBoxColumn, Me.BotanicalName, Me.CommonName, Me.InDateDataGridViewTextBoxColumn, Me.DeadDataGridViewTextBoxColumn, Me.LabelDataGridViewTextBoxColumn, Me.AcNameDataGridViewTextBoxColumn, Me.CoNameDataGridViewTextBoxColumn, Me.InLifeExpectancyDataGridViewTextBoxColumn, Me.InCategoryDataGridViewTextBoxColumn, Me.InHeightDataGridViewTextBoxColumn, Me.InGirthDataGridViewTextBoxColumn, Me.InDiameterDataGridViewTextBoxColumn, Me.MultiStemmedDataGridViewTextBoxColumn, Me.InCrownSpreadNorthDataGridViewTextBoxColumn, Me.InCrownSpreadEastDataGridViewTextBoxColumn, Me.InCrownSpreadSouthDataGridViewTextBoxColumn, Me.InCrownSpreadWestDataGridViewTextBoxColumn, Me.in_HeightOfCrownClearance, Me.InLastRiskInspectionDataGridViewTextBoxColumn, Me.InspectionTypeDataGridViewTextBoxColumn, Me.RiskAcceptabilityDataGridViewTextBoxColumn, Me.ZoningDataGridViewTextBoxColumn, Me.InRiskInspectedByDataGridViewTextBoxColumn, Me.RWDataGridViewTextBoxColumn, Me.TimeFrame, Me.WorkComment, Me.GPS, Me.co_DisplayOrder, Me.ac_DisplayOrder, Me.tf_DisplayOrder, Me.tblPlantCollections_pc_CollectionID})
        Me.grdData.DataSource = Me.VListInspectionBindingSource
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
        Me.grdData.TabIndex = 4
        '
        'ID
        '
        Me.ID.DataPropertyName = "in_ID"
        Me.ID.Frozen = True
        Me.ID.HeaderText = "_in_ID"
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        Me.ID.Visible = False
        Me.ID.Width = 63
        '
        'in_PlantID
        '
        Me.in_PlantID.DataPropertyName = "in_PlantID"
        Me.in_PlantID.Frozen = True
        Me.in_PlantID.HeaderText = "_in_PlantID"
        Me.in_PlantID.Name = "in_PlantID"
        Me.in_PlantID.ReadOnly = True
        Me.in_PlantID.Visible = False
        Me.in_PlantID.Width = 87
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
        'PlantRef
        '
        Me.PlantRef.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.PlantRef.DataPropertyName = "Plant_Ref"
        Me.PlantRef.Frozen = True
        Me.PlantRef.HeaderText = "Plant Ref"
        Me.PlantRef.Name = "PlantRef"
        Me.PlantRef.ReadOnly = True
        Me.PlantRef.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.PlantRef.Visible = False
        Me.PlantRef.Width = 76
        '
        'BlNameDataGridViewTextBoxColumn
        '
        Me.BlNameDataGridViewTextBoxColumn.DataPropertyName = "bl_Name"
        Me.BlNameDataGridViewTextBoxColumn.HeaderText = "Block"
        Me.BlNameDataGridViewTextBoxColumn.Name = "BlNameDataGridViewTextBoxColumn"
        Me.BlNameDataGridViewTextBoxColumn.ReadOnly = True
        Me.BlNameDataGridViewTextBoxColumn.Width = 59
        '
        'BotanicalName
        '
        Me.BotanicalName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.BotanicalName.DataPropertyName = "BotanicalName"
        Me.BotanicalName.HeaderText = "Botanical Name"
        Me.BotanicalName.Name = "BotanicalName"
        Me.BotanicalName.ReadOnly = True
        Me.BotanicalName.Width = 107
        '
        'CommonName
        '
        Me.CommonName.DataPropertyName = "pl_CommonName"
        Me.CommonName.HeaderText = "Common Name"
        Me.CommonName.Name = "CommonName"
        Me.CommonName.ReadOnly = True
        Me.CommonName.Width = 104
        '
        'InDateDataGridViewTextBoxColumn
        '
        Me.InDateDataGridViewTextBoxColumn.DataPropertyName = "in_Date"
        Me.InDateDataGridViewTextBoxColumn.HeaderText = "Insp Date"
        Me.InDateDataGridViewTextBoxColumn.Name = "InDateDataGridViewTextBoxColumn"
        Me.InDateDataGridViewTextBoxColumn.ReadOnly = True
        Me.InDateDataGridViewTextBoxColumn.Width = 78
        '
        'DeadDataGridViewTextBoxColumn
        '
        Me.DeadDataGridViewTextBoxColumn.DataPropertyName = "dead"
        Me.DeadDataGridViewTextBoxColumn.HeaderText = "Dead"
        Me.DeadDataGridViewTextBoxColumn.Name = "DeadDataGridViewTextBoxColumn"
        Me.DeadDataGridViewTextBoxColumn.ReadOnly = True
        Me.DeadDataGridViewTextBoxColumn.Width = 58
        '
        'LabelDataGridViewTextBoxColumn
        '
        Me.LabelDataGridViewTextBoxColumn.DataPropertyName = "label"
        Me.LabelDataGridViewTextBoxColumn.HeaderText = "Labelled"
        Me.LabelDataGridViewTextBoxColumn.Name = "LabelDataGridViewTextBoxColumn"
        Me.LabelDataGridViewTextBoxColumn.ReadOnly = True
        Me.LabelDataGridViewTextBoxColumn.Width = 72
        '
        'AcNameDataGridViewTextBoxColumn
        '
        Me.AcNameDataGridViewTextBoxColumn.DataPropertyName = "ac_Name"
        Me.AcNameDataGridViewTextBoxColumn.HeaderText = "Age Class"
        Me.AcNameDataGridViewTextBoxColumn.Name = "AcNameDataGridViewTextBoxColumn"
        Me.AcNameDataGridViewTextBoxColumn.ReadOnly = True
        Me.AcNameDataGridViewTextBoxColumn.Width = 79
        '
        'CoNameDataGridViewTextBoxColumn
        '
        Me.CoNameDataGridViewTextBoxColumn.DataPropertyName = "co_Name"
        Me.CoNameDataGridViewTextBoxColumn.HeaderText = "Condition"
        Me.CoNameDataGridViewTextBoxColumn.Name = "CoNameDataGridViewTextBoxColumn"
        Me.CoNameDataGridViewTextBoxColumn.ReadOnly = True
        Me.CoNameDataGridViewTextBoxColumn.Width = 76
        '
        'InLifeExpectancyDataGridViewTextBoxColumn
        '
        Me.InLifeExpectancyDataGridViewTextBoxColumn.DataPropertyName = "in_LifeExpectancy"
        Me.InLifeExpectancyDataGridViewTextBoxColumn.HeaderText = "Life Exp."
        Me.InLifeExpectancyDataGridViewTextBoxColumn.Name = "InLifeExpectancyDataGridViewTextBoxColumn"
        Me.InLifeExpectancyDataGridViewTextBoxColumn.ReadOnly = True
        Me.InLifeExpectancyDataGridViewTextBoxColumn.Width = 73
        '
        'InCategoryDataGridViewTextBoxColumn
        '
        Me.InCategoryDataGridViewTextBoxColumn.DataPropertyName = "in_Category"
        Me.InCategoryDataGridViewTextBoxColumn.HeaderText = "Category"
        Me.InCategoryDataGridViewTextBoxColumn.Name = "InCategoryDataGridViewTextBoxColumn"
        Me.InCategoryDataGridViewTextBoxColumn.ReadOnly = True
        Me.InCategoryDataGridViewTextBoxColumn.Width = 74
        '
        'InHeightDataGridViewTextBoxColumn
        '
        Me.InHeightDataGridViewTextBoxColumn.DataPropertyName = "in_Height"
        Me.InHeightDataGridViewTextBoxColumn.HeaderText = "Height"
        Me.InHeightDataGridViewTextBoxColumn.Name = "InHeightDataGridViewTextBoxColumn"
        Me.InHeightDataGridViewTextBoxColumn.ReadOnly = True
        Me.InHeightDataGridViewTextBoxColumn.Width = 63
        '
        'InGirthDataGridViewTextBoxColumn
        '
        Me.InGirthDataGridViewTextBoxColumn.DataPropertyName = "in_Girth"
        Me.InGirthDataGridViewTextBoxColumn.HeaderText = "Girth"
        Me.InGirthDataGridViewTextBoxColumn.Name = "InGirthDataGridViewTextBoxColumn"
        Me.InGirthDataGridViewTextBoxColumn.ReadOnly = True
        Me.InGirthDataGridViewTextBoxColumn.Width = 54
        '
        'InDiameterDataGridViewTextBoxColumn
        '
        Me.InDiameterDataGridViewTextBoxColumn.DataPropertyName = "in_Diameter"
        Me.InDiameterDataGridViewTextBoxColumn.HeaderText = "Diameter"
        Me.InDiameterDataGridViewTextBoxColumn.Name = "InDiameterDataGridViewTextBoxColumn"
        Me.InDiameterDataGridViewTextBoxColumn.ReadOnly = True
        Me.InDiameterDataGridViewTextBoxColumn.Width = 74
        '
        'MultiStemmedDataGridViewTextBoxColumn
        '
        Me.MultiStemmedDataGridViewTextBoxColumn.DataPropertyName = "MultiStemmed"
        Me.MultiStemmedDataGridViewTextBoxColumn.HeaderText = "M/S"
        Me.MultiStemmedDataGridViewTextBoxColumn.Name = "MultiStemmedDataGridViewTextBoxColumn"
        Me.MultiStemmedDataGridViewTextBoxColumn.ReadOnly = True
        Me.MultiStemmedDataGridViewTextBoxColumn.Width = 53
        '
        'InCrownSpreadNorthDataGridViewTextBoxColumn
        '
        Me.InCrownSpreadNorthDataGridViewTextBoxColumn.DataPropertyName = "in_CrownSpreadNorth"
        Me.InCrownSpreadNorthDataGridViewTextBoxColumn.HeaderText = "Crown (N)"
        Me.InCrownSpreadNorthDataGridViewTextBoxColumn.Name = "InCrownSpreadNorthDataGridViewTextBoxColumn"
        Me.InCrownSpreadNorthDataGridViewTextBoxColumn.ReadOnly = True
        Me.InCrownSpreadNorthDataGridViewTextBoxColumn.Width = 79
        '
        'InCrownSpreadEastDataGridViewTextBoxColumn
        '
        Me.InCrownSpreadEastDataGridViewTextBoxColumn.DataPropertyName = "in_CrownSpreadEast"
        Me.InCrownSpreadEastDataGridViewTextBoxColumn.HeaderText = "Crown (E)"
        Me.InCrownSpreadEastDataGridViewTextBoxColumn.Name = "InCrownSpreadEastDataGridViewTextBoxColumn"
        Me.InCrownSpreadEastDataGridViewTextBoxColumn.ReadOnly = True
        Me.InCrownSpreadEastDataGridViewTextBoxColumn.Width = 78
        '
        'InCrownSpreadSouthDataGridViewTextBoxColumn
        '
        Me.InCrownSpreadSouthDataGridViewTextBoxColumn.DataPropertyName = "in_CrownSpreadSouth"
        Me.InCrownSpreadSouthDataGridViewTextBoxColumn.HeaderText = "Crown (S)"
        Me.InCrownSpreadSouthDataGridViewTextBoxColumn.Name = "InCrownSpreadSouthDataGridViewTextBoxColumn"
        Me.InCrownSpreadSouthDataGridViewTextBoxColumn.ReadOnly = True
        Me.InCrownSpreadSouthDataGridViewTextBoxColumn.Width = 78
        '
        'InCrownSpreadWestDataGridViewTextBoxColumn
        '
        Me.InCrownSpreadWestDataGridViewTextBoxColumn.DataPropertyName = "in_CrownSpreadWest"
        Me.InCrownSpreadWestDataGridViewTextBoxColumn.HeaderText = "Crown (W)"
        Me.InCrownSpreadWestDataGridViewTextBoxColumn.Name = "InCrownSpreadWestDataGridViewTextBoxColumn"
        Me.InCrownSpreadWestDataGridViewTextBoxColumn.ReadOnly = True
        Me.InCrownSpreadWestDataGridViewTextBoxColumn.Width = 82
        '
        'in_HeightOfCrownClearance
        '
        Me.in_HeightOfCrownClearance.DataPropertyName = "in_HeightOfCrownClearance"
        Me.in_HeightOfCrownClearance.HeaderText = "Height of CC"
        Me.in_HeightOfCrownClearance.Name = "in_HeightOfCrownClearance"
        Me.in_HeightOfCrownClearance.ReadOnly = True
        Me.in_HeightOfCrownClearance.Width = 92
        '
        'InLastRiskInspectionDataGridViewTextBoxColumn
        '
        Me.InLastRiskInspectionDataGridViewTextBoxColumn.DataPropertyName = "in_LastRiskInspection"
        Me.InLastRiskInspectionDataGridViewTextBoxColumn.HeaderText = "Last Risk Inspection"
        Me.InLastRiskInspectionDataGridViewTextBoxColumn.Name = "InLastRiskInspectionDataGridViewTextBoxColumn"
        Me.InLastRiskInspectionDataGridViewTextBoxColumn.ReadOnly = True
        Me.InLastRiskInspectionDataGridViewTextBoxColumn.Width = 128
        '
        'InspectionTypeDataGridViewTextBoxColumn
        '
        Me.InspectionTypeDataGridViewTextBoxColumn.DataPropertyName = "InspectionType"
        Me.InspectionTypeDataGridViewTextBoxColumn.HeaderText = "Risk Inspection Type"
        Me.InspectionTypeDataGridViewTextBoxColumn.Name = "InspectionTypeDataGridViewTextBoxColumn"
        Me.InspectionTypeDataGridViewTextBoxColumn.ReadOnly = True
        Me.InspectionTypeDataGridViewTextBoxColumn.Width = 132
        '
        'RiskAcceptabilityDataGridViewTextBoxColumn
        '
        Me.RiskAcceptabilityDataGridViewTextBoxColumn.DataPropertyName = "RiskAcceptability"
        Me.RiskAcceptabilityDataGridViewTextBoxColumn.HeaderText = "Risk Acceptability"
        Me.RiskAcceptabilityDataGridViewTextBoxColumn.Name = "RiskAcceptabilityDataGridViewTextBoxColumn"
        Me.RiskAcceptabilityDataGridViewTextBoxColumn.ReadOnly = True
        Me.RiskAcceptabilityDataGridViewTextBoxColumn.Width = 116
        '
        'ZoningDataGridViewTextBoxColumn
        '
        Me.ZoningDataGridViewTextBoxColumn.DataPropertyName = "Zoning"
        Me.ZoningDataGridViewTextBoxColumn.HeaderText = "Risk Zoning"
        Me.ZoningDataGridViewTextBoxColumn.Name = "ZoningDataGridViewTextBoxColumn"
        Me.ZoningDataGridViewTextBoxColumn.ReadOnly = True
        Me.ZoningDataGridViewTextBoxColumn.Width = 89
        '
        'InRiskInspectedByDataGridViewTextBoxColumn
        '
        Me.InRiskInspectedByDataGridViewTextBoxColumn.DataPropertyName = "in_RiskInspectedBy"
        Me.InRiskInspectedByDataGridViewTextBoxColumn.HeaderText = "Risk Insp. By"
        Me.InRiskInspectedByDataGridViewTextBoxColumn.Name = "InRiskInspectedByDataGridViewTextBoxColumn"
        Me.InRiskInspectedByDataGridViewTextBoxColumn.ReadOnly = True
        Me.InRiskInspectedByDataGridViewTextBoxColumn.Width = 94
        '
        'RWDataGridViewTextBoxColumn
        '
        Me.RWDataGridViewTextBoxColumn.DataPropertyName = "RW"
        Me.RWDataGridViewTextBoxColumn.HeaderText = "Required Work"
        Me.RWDataGridViewTextBoxColumn.Name = "RWDataGridViewTextBoxColumn"
        Me.RWDataGridViewTextBoxColumn.ReadOnly = True
        Me.RWDataGridViewTextBoxColumn.Width = 104
        '
        'TimeFrame
        '
        Me.TimeFrame.DataPropertyName = "tf_Description"
        Me.TimeFrame.HeaderText = "Timeframe"
        Me.TimeFrame.Name = "TimeFrame"
        Me.TimeFrame.ReadOnly = True
        Me.TimeFrame.Width = 81
        '
        'WorkComment
        '
        Me.WorkComment.DataPropertyName = "in_WorkComment"
        Me.WorkComment.HeaderText = "Work Comment"
        Me.WorkComment.Name = "WorkComment"
        Me.WorkComment.ReadOnly = True
        '
        'GPS
        '
        Me.GPS.DataPropertyName = "pl_GPS"
        Me.GPS.HeaderText = "GPS"
        Me.GPS.Name = "GPS"
        Me.GPS.ReadOnly = True
        Me.GPS.Width = 54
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
        'tblPlantCollections_pc_CollectionID
        '
        Me.tblPlantCollections_pc_CollectionID.DataPropertyName = "pc_CollectionID"
        Me.tblPlantCollections_pc_CollectionID.HeaderText = "_pc_CollectionID"
        Me.tblPlantCollections_pc_CollectionID.Name = "tblPlantCollections_pc_CollectionID"
        Me.tblPlantCollections_pc_CollectionID.ReadOnly = True
        Me.tblPlantCollections_pc_CollectionID.Width = 113
        '
        'frmInspections
        '
        Me.AcceptButton = Me.cmdFind
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(909, 577)
        Me.Controls.Add(Me.grdData)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmInspections"
        Me.Text = "Inspections"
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
        CType(Me.VComboTimeframeBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VListInspectionBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lists, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VListInspectionWithCollectionsLatestOnlyBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VListInspectionWithCollectionsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VListInspectionLatestOnlyBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdSelectDetails As System.Windows.Forms.Button
    Friend WithEvents FaNameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GeGenusNameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PlSpeciesDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PlSubSpeciesDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PlCultivarDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PlCommonNameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblpicInspections As System.Windows.Forms.Label
    Friend WithEvents cboTimeframe As System.Windows.Forms.ComboBox
    Friend WithEvents pnlSidebar As System.Windows.Forms.Panel
    Friend WithEvents lblUnregistered As System.Windows.Forms.Label
    Friend WithEvents cmdReqWork As System.Windows.Forms.Button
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
    Friend WithEvents VListInspectionLatestOnlyBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents Lists As ArboretumDB.Lists
    Friend WithEvents VListInspectionWithCollectionsLatestOnlyBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_List_InspectionWithCollectionsLatestOnlyTableAdapter As ArboretumDB.ListsTableAdapters.v_List_InspectionWithCollectionsLatestOnlyTableAdapter
    Friend WithEvents VListInspectionWithCollectionsBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_List_InspectionWithCollectionsTableAdapter As ArboretumDB.ListsTableAdapters.v_List_InspectionWithCollectionsTableAdapter
    Friend WithEvents V_List_InspectionLatestOnlyTableAdapter As ArboretumDB.ListsTableAdapters.v_List_InspectionLatestOnlyTableAdapter
    Friend WithEvents VListInspectionBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_List_InspectionTableAdapter As ArboretumDB.ListsTableAdapters.v_List_InspectionTableAdapter
    Friend WithEvents grdData As System.Windows.Forms.DataGridView
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents tabSelect As System.Windows.Forms.TabControl
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents cboBlock As System.Windows.Forms.ComboBox
    Friend WithEvents cboFamily As System.Windows.Forms.ComboBox
    Friend WithEvents txtPlantCode As System.Windows.Forms.TextBox
    Friend WithEvents txtPlantSubCode As System.Windows.Forms.TextBox

    Friend WithEvents lblBlock As System.Windows.Forms.Label
    Friend WithEvents lblSubCode As System.Windows.Forms.Label
    Friend WithEvents lblFamily As System.Windows.Forms.Label
    Friend WithEvents lblCollection As System.Windows.Forms.Label
    Friend WithEvents lblPlant As System.Windows.Forms.Label
    Friend WithEvents cboCollection As System.Windows.Forms.ComboBox
    Friend WithEvents cboGenus As System.Windows.Forms.ComboBox
    Friend WithEvents lblCode As System.Windows.Forms.Label
    Friend WithEvents lblGenus As System.Windows.Forms.Label
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents cboCategory As System.Windows.Forms.ComboBox
    Friend WithEvents lblCategory As System.Windows.Forms.Label
    Friend WithEvents lblLabelled As System.Windows.Forms.Label
    Friend WithEvents cboLabelled As System.Windows.Forms.ComboBox
    Friend WithEvents lblDead As System.Windows.Forms.Label
    Friend WithEvents cboDead As System.Windows.Forms.ComboBox
    Friend WithEvents cboAgeClass As System.Windows.Forms.ComboBox
    Friend WithEvents lblCondition As System.Windows.Forms.Label
    Friend WithEvents lblAgeClass As System.Windows.Forms.Label
    Friend WithEvents cboCondition As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents lblTimeframe As System.Windows.Forms.Label
    Friend WithEvents cboWork As System.Windows.Forms.ComboBox
    Friend WithEvents lblWork As System.Windows.Forms.Label
    Friend WithEvents lblInspections As System.Windows.Forms.Label
    Friend WithEvents cboInspections As System.Windows.Forms.ComboBox
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents in_PlantID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Plant_Ref_Sorted As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PlantRef As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BlNameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BotanicalName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CommonName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents InDateDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DeadDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LabelDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AcNameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CoNameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents InLifeExpectancyDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents InCategoryDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents InHeightDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents InGirthDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents InDiameterDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MultiStemmedDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents InCrownSpreadNorthDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents InCrownSpreadEastDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents InCrownSpreadSouthDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents InCrownSpreadWestDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents in_HeightOfCrownClearance As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents InLastRiskInspectionDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents InspectionTypeDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RiskAcceptabilityDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ZoningDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents InRiskInspectedByDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RWDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TimeFrame As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WorkComment As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GPS As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
