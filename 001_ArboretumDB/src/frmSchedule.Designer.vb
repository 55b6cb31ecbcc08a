<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSchedule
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSchedule))
        Me.lblRecords = New System.Windows.Forms.Label()
        Me.cboBlock = New System.Windows.Forms.ComboBox()
        Me.VComboBlockBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Combos = New ArboretumDB.Combos()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmdReallocate = New System.Windows.Forms.Button()
        Me.cboWho2 = New System.Windows.Forms.ComboBox()
        Me.VListStaffBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.Lists = New ArboretumDB.Lists()
        Me.lblWho2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.cmdMap = New System.Windows.Forms.Button()
        Me.cmdExport = New System.Windows.Forms.Button()
        Me.pnlSidebar = New System.Windows.Forms.Panel()
        Me.lblPlants = New System.Windows.Forms.Label()
        Me.lblUnregistered = New System.Windows.Forms.Label()
        Me.fraView = New System.Windows.Forms.GroupBox()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cmdToggle = New System.Windows.Forms.Button()
        Me.fraUpdate = New System.Windows.Forms.GroupBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.fraSelect = New System.Windows.Forms.GroupBox()
        Me.chkCompletedWork = New System.Windows.Forms.CheckBox()
        Me.lblSubCode = New System.Windows.Forms.Label()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.lblPlant = New System.Windows.Forms.Label()
        Me.cboStaff = New System.Windows.Forms.ComboBox()
        Me.VListStaffBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.lblStaff = New System.Windows.Forms.Label()
        Me.txtPlantCode = New System.Windows.Forms.TextBox()
        Me.txtPlantSubCode = New System.Windows.Forms.TextBox()
        Me.lblBlock = New System.Windows.Forms.Label()
        Me.cmdFind = New System.Windows.Forms.Button()
        Me.cmdReset = New System.Windows.Forms.Button()
        Me.grdData = New System.Windows.Forms.DataGridView()
        Me.VListScheduleBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.V_Combo_BlockTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_BlockTableAdapter()
        Me.V_List_StaffTableAdapter = New ArboretumDB.ListsTableAdapters.v_List_StaffTableAdapter()
        Me.V_List_ScheduleTableAdapter = New ArboretumDB.ListsTableAdapters.v_List_ScheduleTableAdapter()
        Me.Selected = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.StnameDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Plant_Ref_Sorted = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Plant_Ref = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WsbotanicalnameDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WscodesDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ws_WorkComment = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ws_Height = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ws_AgeClass = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WsdateallocatedDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WsdatecompleteDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WsGPSDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WstextDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WsBlockIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WsPlantCodeDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WsPlantSubCodeDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ws_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WsstaffidDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ws_plant_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ws_CommonName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ws_BlockName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.VComboBlockBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Combos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.VListStaffBindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lists, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.pnlSidebar.SuspendLayout()
        Me.fraView.SuspendLayout()
        Me.fraUpdate.SuspendLayout()
        Me.fraSelect.SuspendLayout()
        CType(Me.VListStaffBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VListScheduleBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblRecords
        '
        Me.lblRecords.AutoSize = True
        Me.lblRecords.Location = New System.Drawing.Point(6, 127)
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
        Me.cboBlock.DisplayMember = "Block"
        Me.cboBlock.DropDownWidth = 350
        Me.cboBlock.FormattingEnabled = True
        Me.cboBlock.Location = New System.Drawing.Point(66, 19)
        Me.cboBlock.Name = "cboBlock"
        Me.cboBlock.Size = New System.Drawing.Size(180, 21)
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
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.pnlSidebar)
        Me.Panel1.Controls.Add(Me.fraView)
        Me.Panel1.Controls.Add(Me.fraUpdate)
        Me.Panel1.Controls.Add(Me.fraSelect)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(282, 577)
        Me.Panel1.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmdReallocate)
        Me.GroupBox2.Controls.Add(Me.cboWho2)
        Me.GroupBox2.Controls.Add(Me.lblWho2)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 233)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(256, 52)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Reallocate work for select plants"
        '
        'cmdReallocate
        '
        Me.cmdReallocate.Location = New System.Drawing.Point(171, 17)
        Me.cmdReallocate.Name = "cmdReallocate"
        Me.cmdReallocate.Size = New System.Drawing.Size(75, 23)
        Me.cmdReallocate.TabIndex = 18
        Me.cmdReallocate.Text = "Reallocate"
        Me.cmdReallocate.UseVisualStyleBackColor = True
        '
        'cboWho2
        '
        Me.cboWho2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboWho2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboWho2.DataSource = Me.VListStaffBindingSource1
        Me.cboWho2.DisplayMember = "st_name"
        Me.cboWho2.FormattingEnabled = True
        Me.cboWho2.Location = New System.Drawing.Point(42, 19)
        Me.cboWho2.Name = "cboWho2"
        Me.cboWho2.Size = New System.Drawing.Size(123, 21)
        Me.cboWho2.TabIndex = 17
        Me.cboWho2.ValueMember = "st_id"
        '
        'VListStaffBindingSource1
        '
        Me.VListStaffBindingSource1.DataMember = "v_List_Staff"
        Me.VListStaffBindingSource1.DataSource = Me.Lists
        '
        'Lists
        '
        Me.Lists.DataSetName = "Lists"
        Me.Lists.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'lblWho2
        '
        Me.lblWho2.AutoSize = True
        Me.lblWho2.Location = New System.Drawing.Point(6, 22)
        Me.lblWho2.Name = "lblWho2"
        Me.lblWho2.Size = New System.Drawing.Size(30, 13)
        Me.lblWho2.TabIndex = 16
        Me.lblWho2.Text = "Who"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdPrint)
        Me.GroupBox1.Controls.Add(Me.cmdMap)
        Me.GroupBox1.Controls.Add(Me.cmdExport)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 349)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(256, 52)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Export / Map"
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
        'cmdMap
        '
        Me.cmdMap.Location = New System.Drawing.Point(171, 19)
        Me.cmdMap.Name = "cmdMap"
        Me.cmdMap.Size = New System.Drawing.Size(75, 23)
        Me.cmdMap.TabIndex = 2
        Me.cmdMap.Text = "Map"
        Me.cmdMap.UseVisualStyleBackColor = True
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
        Me.lblPlants.Location = New System.Drawing.Point(112, 9)
        Me.lblPlants.Name = "lblPlants"
        Me.lblPlants.Size = New System.Drawing.Size(137, 21)
        Me.lblPlants.TabIndex = 13
        Me.lblPlants.Text = "Scheduled Work"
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
        'fraView
        '
        Me.fraView.Controls.Add(Me.cmdAdd)
        Me.fraView.Controls.Add(Me.cmdToggle)
        Me.fraView.Location = New System.Drawing.Point(12, 175)
        Me.fraView.Name = "fraView"
        Me.fraView.Size = New System.Drawing.Size(256, 52)
        Me.fraView.TabIndex = 1
        Me.fraView.TabStop = False
        Me.fraView.Text = "Selection / Add"
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(171, 19)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(75, 23)
        Me.cmdAdd.TabIndex = 1
        Me.cmdAdd.Text = "Add"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'cmdToggle
        '
        Me.cmdToggle.Location = New System.Drawing.Point(9, 19)
        Me.cmdToggle.Name = "cmdToggle"
        Me.cmdToggle.Size = New System.Drawing.Size(156, 23)
        Me.cmdToggle.TabIndex = 0
        Me.cmdToggle.Text = "Select All Plants"
        Me.cmdToggle.UseVisualStyleBackColor = True
        '
        'fraUpdate
        '
        Me.fraUpdate.Controls.Add(Me.cmdSave)
        Me.fraUpdate.Controls.Add(Me.lblDate)
        Me.fraUpdate.Controls.Add(Me.dtpDate)
        Me.fraUpdate.Location = New System.Drawing.Point(12, 291)
        Me.fraUpdate.Name = "fraUpdate"
        Me.fraUpdate.Size = New System.Drawing.Size(256, 52)
        Me.fraUpdate.TabIndex = 3
        Me.fraUpdate.TabStop = False
        Me.fraUpdate.Text = "Record work on selected plants as complete"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(171, 18)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(6, 23)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(30, 13)
        Me.lblDate.TabIndex = 20
        Me.lblDate.Text = "Date"
        '
        'dtpDate
        '
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDate.Location = New System.Drawing.Point(80, 19)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(85, 20)
        Me.dtpDate.TabIndex = 0
        '
        'fraSelect
        '
        Me.fraSelect.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.fraSelect.Controls.Add(Me.chkCompletedWork)
        Me.fraSelect.Controls.Add(Me.lblSubCode)
        Me.fraSelect.Controls.Add(Me.lblCode)
        Me.fraSelect.Controls.Add(Me.lblPlant)
        Me.fraSelect.Controls.Add(Me.lblRecords)
        Me.fraSelect.Controls.Add(Me.cboStaff)
        Me.fraSelect.Controls.Add(Me.lblStaff)
        Me.fraSelect.Controls.Add(Me.txtPlantCode)
        Me.fraSelect.Controls.Add(Me.txtPlantSubCode)
        Me.fraSelect.Controls.Add(Me.lblBlock)
        Me.fraSelect.Controls.Add(Me.cmdFind)
        Me.fraSelect.Controls.Add(Me.cmdReset)
        Me.fraSelect.Controls.Add(Me.cboBlock)
        Me.fraSelect.Location = New System.Drawing.Point(12, 12)
        Me.fraSelect.Name = "fraSelect"
        Me.fraSelect.Size = New System.Drawing.Size(256, 157)
        Me.fraSelect.TabIndex = 0
        Me.fraSelect.TabStop = False
        Me.fraSelect.Text = "Select Scheduled Work"
        '
        'chkCompletedWork
        '
        Me.chkCompletedWork.AutoSize = True
        Me.chkCompletedWork.Location = New System.Drawing.Point(66, 99)
        Me.chkCompletedWork.Name = "chkCompletedWork"
        Me.chkCompletedWork.Size = New System.Drawing.Size(143, 17)
        Me.chkCompletedWork.TabIndex = 4
        Me.chkCompletedWork.Text = "Include Completed Work"
        Me.chkCompletedWork.UseVisualStyleBackColor = True
        '
        'lblSubCode
        '
        Me.lblSubCode.AutoSize = True
        Me.lblSubCode.Location = New System.Drawing.Point(168, 49)
        Me.lblSubCode.Name = "lblSubCode"
        Me.lblSubCode.Size = New System.Drawing.Size(12, 13)
        Me.lblSubCode.TabIndex = 28
        Me.lblSubCode.Text = "/"
        '
        'lblCode
        '
        Me.lblCode.AutoSize = True
        Me.lblCode.Location = New System.Drawing.Point(63, 49)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(32, 13)
        Me.lblCode.TabIndex = 27
        Me.lblCode.Text = "Code"
        '
        'lblPlant
        '
        Me.lblPlant.AutoSize = True
        Me.lblPlant.Location = New System.Drawing.Point(6, 49)
        Me.lblPlant.Name = "lblPlant"
        Me.lblPlant.Size = New System.Drawing.Size(31, 13)
        Me.lblPlant.TabIndex = 26
        Me.lblPlant.Text = "Plant"
        '
        'cboStaff
        '
        Me.cboStaff.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboStaff.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboStaff.DataSource = Me.VListStaffBindingSource
        Me.cboStaff.DisplayMember = "st_name"
        Me.cboStaff.FormattingEnabled = True
        Me.cboStaff.Location = New System.Drawing.Point(66, 72)
        Me.cboStaff.Name = "cboStaff"
        Me.cboStaff.Size = New System.Drawing.Size(180, 21)
        Me.cboStaff.TabIndex = 3
        Me.cboStaff.ValueMember = "st_id"
        '
        'VListStaffBindingSource
        '
        Me.VListStaffBindingSource.DataMember = "v_List_Staff"
        Me.VListStaffBindingSource.DataSource = Me.Lists
        '
        'lblStaff
        '
        Me.lblStaff.AutoSize = True
        Me.lblStaff.Location = New System.Drawing.Point(6, 75)
        Me.lblStaff.Name = "lblStaff"
        Me.lblStaff.Size = New System.Drawing.Size(30, 13)
        Me.lblStaff.TabIndex = 15
        Me.lblStaff.Text = "Who"
        '
        'txtPlantCode
        '
        Me.txtPlantCode.Location = New System.Drawing.Point(101, 46)
        Me.txtPlantCode.Name = "txtPlantCode"
        Me.txtPlantCode.Size = New System.Drawing.Size(57, 20)
        Me.txtPlantCode.TabIndex = 1
        '
        'txtPlantSubCode
        '
        Me.txtPlantSubCode.Location = New System.Drawing.Point(189, 46)
        Me.txtPlantSubCode.Name = "txtPlantSubCode"
        Me.txtPlantSubCode.Size = New System.Drawing.Size(57, 20)
        Me.txtPlantSubCode.TabIndex = 2
        '
        'lblBlock
        '
        Me.lblBlock.AutoSize = True
        Me.lblBlock.Location = New System.Drawing.Point(6, 22)
        Me.lblBlock.Name = "lblBlock"
        Me.lblBlock.Size = New System.Drawing.Size(34, 13)
        Me.lblBlock.TabIndex = 13
        Me.lblBlock.Text = "Block"
        '
        'cmdFind
        '
        Me.cmdFind.Location = New System.Drawing.Point(171, 122)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.Size = New System.Drawing.Size(75, 23)
        Me.cmdFind.TabIndex = 6
        Me.cmdFind.Text = "Find"
        Me.cmdFind.UseVisualStyleBackColor = True
        '
        'cmdReset
        '
        Me.cmdReset.Location = New System.Drawing.Point(90, 122)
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
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdData.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Selected, Me.StnameDataGridViewTextBoxColumn, Me.Plant_Ref_Sorted, Me.Plant_Ref, Me.WsbotanicalnameDataGridViewTextBoxColumn, Me.WscodesDataGridViewTextBoxColumn, Me.ws_WorkComment, Me.ws_Height, Me.ws_AgeClass, Me.WsdateallocatedDataGridViewTextBoxColumn, Me.WsdatecompleteDataGridViewTextBoxColumn, Me.WsGPSDataGridViewTextBoxColumn, Me.WstextDataGridViewTextBoxColumn, Me.WsBlockIDDataGridViewTextBoxColumn, Me.WsPlantCodeDataGridViewTextBoxColumn, Me.WsPlantSubCodeDataGridViewTextBoxColumn, Me.ws_id, Me.WsstaffidDataGridViewTextBoxColumn, Me.ws_plant_id, Me.ws_CommonName, Me.ws_BlockName})
        Me.grdData.DataSource = Me.VListScheduleBindingSource
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdData.DefaultCellStyle = DataGridViewCellStyle3
        Me.grdData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdData.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdData.Location = New System.Drawing.Point(282, 0)
        Me.grdData.MultiSelect = False
        Me.grdData.Name = "grdData"
        Me.grdData.ReadOnly = True
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdData.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdData.RowHeadersWidth = 31
        Me.grdData.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdData.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdData.Size = New System.Drawing.Size(627, 577)
        Me.grdData.StandardTab = True
        Me.grdData.TabIndex = 1
        Me.grdData.VirtualMode = True
        '
        'VListScheduleBindingSource
        '
        Me.VListScheduleBindingSource.DataMember = "v_List_Schedule"
        Me.VListScheduleBindingSource.DataSource = Me.Lists
        '
        'V_Combo_BlockTableAdapter
        '
        Me.V_Combo_BlockTableAdapter.ClearBeforeFill = True
        '
        'V_List_StaffTableAdapter
        '
        Me.V_List_StaffTableAdapter.ClearBeforeFill = True
        '
        'V_List_ScheduleTableAdapter
        '
        Me.V_List_ScheduleTableAdapter.ClearBeforeFill = True
        '
        'Selected
        '
        Me.Selected.HeaderText = "Selected"
        Me.Selected.Name = "Selected"
        Me.Selected.ReadOnly = True
        Me.Selected.Width = 55
        '
        'StnameDataGridViewTextBoxColumn
        '
        Me.StnameDataGridViewTextBoxColumn.DataPropertyName = "st_name"
        Me.StnameDataGridViewTextBoxColumn.HeaderText = "Who"
        Me.StnameDataGridViewTextBoxColumn.Name = "StnameDataGridViewTextBoxColumn"
        Me.StnameDataGridViewTextBoxColumn.ReadOnly = True
        Me.StnameDataGridViewTextBoxColumn.Width = 55
        '
        'Plant_Ref_Sorted
        '
        Me.Plant_Ref_Sorted.DataPropertyName = "ws_plant_ref_sorted"
        Me.Plant_Ref_Sorted.HeaderText = "Plant Ref"
        Me.Plant_Ref_Sorted.Name = "Plant_Ref_Sorted"
        Me.Plant_Ref_Sorted.ReadOnly = True
        Me.Plant_Ref_Sorted.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.Plant_Ref_Sorted.Width = 76
        '
        'Plant_Ref
        '
        Me.Plant_Ref.DataPropertyName = "ws_plant"
        Me.Plant_Ref.HeaderText = "Plant Ref"
        Me.Plant_Ref.Name = "Plant_Ref"
        Me.Plant_Ref.ReadOnly = True
        Me.Plant_Ref.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.Plant_Ref.Width = 76
        '
        'WsbotanicalnameDataGridViewTextBoxColumn
        '
        Me.WsbotanicalnameDataGridViewTextBoxColumn.DataPropertyName = "ws_botanical_name"
        Me.WsbotanicalnameDataGridViewTextBoxColumn.HeaderText = "Botanical Name"
        Me.WsbotanicalnameDataGridViewTextBoxColumn.Name = "WsbotanicalnameDataGridViewTextBoxColumn"
        Me.WsbotanicalnameDataGridViewTextBoxColumn.ReadOnly = True
        Me.WsbotanicalnameDataGridViewTextBoxColumn.Width = 107
        '
        'WscodesDataGridViewTextBoxColumn
        '
        Me.WscodesDataGridViewTextBoxColumn.DataPropertyName = "ws_codes"
        Me.WscodesDataGridViewTextBoxColumn.HeaderText = "Work Codes"
        Me.WscodesDataGridViewTextBoxColumn.Name = "WscodesDataGridViewTextBoxColumn"
        Me.WscodesDataGridViewTextBoxColumn.ReadOnly = True
        Me.WscodesDataGridViewTextBoxColumn.Width = 91
        '
        'ws_WorkComment
        '
        Me.ws_WorkComment.DataPropertyName = "ws_WorkComment"
        Me.ws_WorkComment.HeaderText = "Work Comment"
        Me.ws_WorkComment.Name = "ws_WorkComment"
        Me.ws_WorkComment.ReadOnly = True
        Me.ws_WorkComment.Width = 105
        '
        'ws_Height
        '
        Me.ws_Height.DataPropertyName = "ws_Height"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ws_Height.DefaultCellStyle = DataGridViewCellStyle5
        Me.ws_Height.HeaderText = "Height"
        Me.ws_Height.Name = "ws_Height"
        Me.ws_Height.ReadOnly = True
        Me.ws_Height.Width = 63
        '
        'ws_AgeClass
        '
        Me.ws_AgeClass.DataPropertyName = "ws_AgeClass"
        Me.ws_AgeClass.HeaderText = "AgeClass"
        Me.ws_AgeClass.Name = "ws_AgeClass"
        Me.ws_AgeClass.ReadOnly = True
        Me.ws_AgeClass.Width = 76
        '
        'WsdateallocatedDataGridViewTextBoxColumn
        '
        Me.WsdateallocatedDataGridViewTextBoxColumn.DataPropertyName = "ws_date_allocated"
        Me.WsdateallocatedDataGridViewTextBoxColumn.HeaderText = "Date"
        Me.WsdateallocatedDataGridViewTextBoxColumn.Name = "WsdateallocatedDataGridViewTextBoxColumn"
        Me.WsdateallocatedDataGridViewTextBoxColumn.ReadOnly = True
        Me.WsdateallocatedDataGridViewTextBoxColumn.Width = 55
        '
        'WsdatecompleteDataGridViewTextBoxColumn
        '
        Me.WsdatecompleteDataGridViewTextBoxColumn.DataPropertyName = "ws_date_complete"
        Me.WsdatecompleteDataGridViewTextBoxColumn.HeaderText = "Complete"
        Me.WsdatecompleteDataGridViewTextBoxColumn.Name = "WsdatecompleteDataGridViewTextBoxColumn"
        Me.WsdatecompleteDataGridViewTextBoxColumn.ReadOnly = True
        Me.WsdatecompleteDataGridViewTextBoxColumn.Width = 76
        '
        'WsGPSDataGridViewTextBoxColumn
        '
        Me.WsGPSDataGridViewTextBoxColumn.DataPropertyName = "ws_GPS"
        Me.WsGPSDataGridViewTextBoxColumn.HeaderText = "GPS"
        Me.WsGPSDataGridViewTextBoxColumn.Name = "WsGPSDataGridViewTextBoxColumn"
        Me.WsGPSDataGridViewTextBoxColumn.ReadOnly = True
        Me.WsGPSDataGridViewTextBoxColumn.Width = 54
        '
        'WstextDataGridViewTextBoxColumn
        '
        Me.WstextDataGridViewTextBoxColumn.DataPropertyName = "ws_text"
        Me.WstextDataGridViewTextBoxColumn.HeaderText = "Work Descriptions"
        Me.WstextDataGridViewTextBoxColumn.Name = "WstextDataGridViewTextBoxColumn"
        Me.WstextDataGridViewTextBoxColumn.ReadOnly = True
        Me.WstextDataGridViewTextBoxColumn.Visible = False
        Me.WstextDataGridViewTextBoxColumn.Width = 119
        '
        'WsBlockIDDataGridViewTextBoxColumn
        '
        Me.WsBlockIDDataGridViewTextBoxColumn.DataPropertyName = "ws_BlockID"
        Me.WsBlockIDDataGridViewTextBoxColumn.HeaderText = "ws_BlockID"
        Me.WsBlockIDDataGridViewTextBoxColumn.Name = "WsBlockIDDataGridViewTextBoxColumn"
        Me.WsBlockIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.WsBlockIDDataGridViewTextBoxColumn.Visible = False
        Me.WsBlockIDDataGridViewTextBoxColumn.Width = 89
        '
        'WsPlantCodeDataGridViewTextBoxColumn
        '
        Me.WsPlantCodeDataGridViewTextBoxColumn.DataPropertyName = "ws_PlantCode"
        Me.WsPlantCodeDataGridViewTextBoxColumn.HeaderText = "ws_PlantCode"
        Me.WsPlantCodeDataGridViewTextBoxColumn.Name = "WsPlantCodeDataGridViewTextBoxColumn"
        Me.WsPlantCodeDataGridViewTextBoxColumn.ReadOnly = True
        Me.WsPlantCodeDataGridViewTextBoxColumn.Visible = False
        '
        'WsPlantSubCodeDataGridViewTextBoxColumn
        '
        Me.WsPlantSubCodeDataGridViewTextBoxColumn.DataPropertyName = "ws_PlantSubCode"
        Me.WsPlantSubCodeDataGridViewTextBoxColumn.HeaderText = "ws_PlantSubCode"
        Me.WsPlantSubCodeDataGridViewTextBoxColumn.Name = "WsPlantSubCodeDataGridViewTextBoxColumn"
        Me.WsPlantSubCodeDataGridViewTextBoxColumn.ReadOnly = True
        Me.WsPlantSubCodeDataGridViewTextBoxColumn.Visible = False
        Me.WsPlantSubCodeDataGridViewTextBoxColumn.Width = 119
        '
        'ws_id
        '
        Me.ws_id.DataPropertyName = "ws_id"
        Me.ws_id.HeaderText = "ws_id"
        Me.ws_id.Name = "ws_id"
        Me.ws_id.ReadOnly = True
        Me.ws_id.Visible = False
        Me.ws_id.Width = 59
        '
        'WsstaffidDataGridViewTextBoxColumn
        '
        Me.WsstaffidDataGridViewTextBoxColumn.DataPropertyName = "ws_staff_id"
        Me.WsstaffidDataGridViewTextBoxColumn.HeaderText = "ws_staff_id"
        Me.WsstaffidDataGridViewTextBoxColumn.Name = "WsstaffidDataGridViewTextBoxColumn"
        Me.WsstaffidDataGridViewTextBoxColumn.ReadOnly = True
        Me.WsstaffidDataGridViewTextBoxColumn.Visible = False
        Me.WsstaffidDataGridViewTextBoxColumn.Width = 85
        '
        'ws_plant_id
        '
        Me.ws_plant_id.DataPropertyName = "ws_plant_id"
        Me.ws_plant_id.HeaderText = "ws_plant_id"
        Me.ws_plant_id.Name = "ws_plant_id"
        Me.ws_plant_id.ReadOnly = True
        Me.ws_plant_id.Visible = False
        Me.ws_plant_id.Width = 88
        '
        'ws_CommonName
        '
        Me.ws_CommonName.DataPropertyName = "ws_CommonName"
        Me.ws_CommonName.HeaderText = "ws_CommonName"
        Me.ws_CommonName.Name = "ws_CommonName"
        Me.ws_CommonName.ReadOnly = True
        Me.ws_CommonName.Visible = False
        Me.ws_CommonName.Width = 120
        '
        'ws_BlockName
        '
        Me.ws_BlockName.DataPropertyName = "ws_BlockName"
        Me.ws_BlockName.HeaderText = "ws_BlockName"
        Me.ws_BlockName.Name = "ws_BlockName"
        Me.ws_BlockName.ReadOnly = True
        Me.ws_BlockName.Visible = False
        Me.ws_BlockName.Width = 106
        '
        'frmSchedule
        '
        Me.AcceptButton = Me.cmdFind
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(909, 577)
        Me.Controls.Add(Me.grdData)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSchedule"
        Me.Text = "Scheduled Work"
        CType(Me.VComboBlockBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Combos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.VListStaffBindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lists, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.pnlSidebar.ResumeLayout(False)
        Me.pnlSidebar.PerformLayout()
        Me.fraView.ResumeLayout(False)
        Me.fraUpdate.ResumeLayout(False)
        Me.fraUpdate.PerformLayout()
        Me.fraSelect.ResumeLayout(False)
        Me.fraSelect.PerformLayout()
        CType(Me.VListStaffBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VListScheduleBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblRecords As System.Windows.Forms.Label
    Friend WithEvents cboBlock As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents fraSelect As System.Windows.Forms.GroupBox
    Friend WithEvents cmdFind As System.Windows.Forms.Button
    Friend WithEvents cmdReset As System.Windows.Forms.Button
    Friend WithEvents lblBlock As System.Windows.Forms.Label
    Friend WithEvents fraUpdate As System.Windows.Forms.GroupBox
    Friend WithEvents lblStaff As System.Windows.Forms.Label
    Friend WithEvents cboStaff As System.Windows.Forms.ComboBox
    Friend WithEvents grdData As System.Windows.Forms.DataGridView
    Friend WithEvents lblSubCode As System.Windows.Forms.Label
    Friend WithEvents lblCode As System.Windows.Forms.Label
    Friend WithEvents lblPlant As System.Windows.Forms.Label
    Friend WithEvents txtPlantCode As System.Windows.Forms.TextBox
    Friend WithEvents txtPlantSubCode As System.Windows.Forms.TextBox
    Friend WithEvents lblPlants As System.Windows.Forms.Label
    Friend WithEvents lblUnregistered As System.Windows.Forms.Label
    Friend WithEvents pnlSidebar As System.Windows.Forms.Panel
    Friend WithEvents RwdescriptionsDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fraView As System.Windows.Forms.GroupBox
    Friend WithEvents cmdToggle As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkCompletedWork As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents cmdMap As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdExport As System.Windows.Forms.Button
    Friend WithEvents Combos As ArboretumDB.Combos
    Friend WithEvents VComboBlockBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Combo_BlockTableAdapter As ArboretumDB.CombosTableAdapters.v_Combo_BlockTableAdapter
    Friend WithEvents Lists As ArboretumDB.Lists
    Friend WithEvents VListStaffBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_List_StaffTableAdapter As ArboretumDB.ListsTableAdapters.v_List_StaffTableAdapter
    Friend WithEvents VListScheduleBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_List_ScheduleTableAdapter As ArboretumDB.ListsTableAdapters.v_List_ScheduleTableAdapter
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblWho2 As System.Windows.Forms.Label
    Friend WithEvents cmdReallocate As System.Windows.Forms.Button
    Friend WithEvents cboWho2 As System.Windows.Forms.ComboBox
    Friend WithEvents VListStaffBindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents Selected As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents StnameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Plant_Ref_Sorted As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Plant_Ref As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WsbotanicalnameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WscodesDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ws_WorkComment As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ws_Height As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ws_AgeClass As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WsdateallocatedDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WsdatecompleteDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WsGPSDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WstextDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WsBlockIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WsPlantCodeDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WsPlantSubCodeDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ws_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WsstaffidDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ws_plant_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ws_CommonName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ws_BlockName As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
