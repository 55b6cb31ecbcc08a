<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWork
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pnlSidebar = New System.Windows.Forms.Panel()
        Me.lblPlants = New System.Windows.Forms.Label()
        Me.lblUnregistered = New System.Windows.Forms.Label()
        Me.fraUpdate = New System.Windows.Forms.GroupBox()
        Me.cmdAllocate = New System.Windows.Forms.Button()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.cboStaff = New System.Windows.Forms.ComboBox()
        Me.VListStaffBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Lists = New ArboretumDB.Lists()
        Me.lblStaff = New System.Windows.Forms.Label()
        Me.fraView = New System.Windows.Forms.GroupBox()
        Me.cmdToggle = New System.Windows.Forms.Button()
        Me.fraSelect = New System.Windows.Forms.GroupBox()
        Me.lblSubCode = New System.Windows.Forms.Label()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.lblPlant = New System.Windows.Forms.Label()
        Me.lblRecords = New System.Windows.Forms.Label()
        Me.txtPlantCode = New System.Windows.Forms.TextBox()
        Me.txtPlantSubCode = New System.Windows.Forms.TextBox()
        Me.lblBlock = New System.Windows.Forms.Label()
        Me.cmdFind = New System.Windows.Forms.Button()
        Me.cmdReset = New System.Windows.Forms.Button()
        Me.cboBlock = New System.Windows.Forms.ComboBox()
        Me.VComboBlockBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Combos = New ArboretumDB.Combos()
        Me.grdData = New System.Windows.Forms.DataGridView()
        Me.Selected = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Plant_Ref_Sorted = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Plant_Ref = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BotanicalName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.rw_Codes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.rw_Descriptions = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WorkComment = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tf_Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.in_Date = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Plant_Height = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AgeClass = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pl_GPS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.in_ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VListTempWRBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.V_Combo_BlockTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_BlockTableAdapter()
        Me.V_List_StaffTableAdapter = New ArboretumDB.ListsTableAdapters.v_List_StaffTableAdapter()
        Me.Panel1.SuspendLayout()
        Me.pnlSidebar.SuspendLayout()
        Me.fraUpdate.SuspendLayout()
        CType(Me.VListStaffBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lists, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraView.SuspendLayout()
        Me.fraSelect.SuspendLayout()
        CType(Me.VComboBlockBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Combos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VListTempWRBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.pnlSidebar.Location = New System.Drawing.Point(12, 265)
        Me.pnlSidebar.Name = "pnlSidebar"
        Me.pnlSidebar.Size = New System.Drawing.Size(256, 300)
        Me.pnlSidebar.TabIndex = 3
        '
        'lblPlants
        '
        Me.lblPlants.AutoSize = True
        Me.lblPlants.BackColor = System.Drawing.Color.Transparent
        Me.lblPlants.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPlants.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlants.ForeColor = System.Drawing.Color.Black
        Me.lblPlants.Location = New System.Drawing.Point(52, 9)
        Me.lblPlants.Name = "lblPlants"
        Me.lblPlants.Size = New System.Drawing.Size(197, 21)
        Me.lblPlants.TabIndex = 0
        Me.lblPlants.Text = "Plants Requiring Work"
        '
        'lblUnregistered
        '
        Me.lblUnregistered.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblUnregistered.AutoSize = True
        Me.lblUnregistered.BackColor = System.Drawing.SystemColors.Window
        Me.lblUnregistered.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblUnregistered.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnregistered.ForeColor = System.Drawing.Color.Black
        Me.lblUnregistered.Location = New System.Drawing.Point(7, 266)
        Me.lblUnregistered.Name = "lblUnregistered"
        Me.lblUnregistered.Size = New System.Drawing.Size(186, 21)
        Me.lblUnregistered.TabIndex = 1
        Me.lblUnregistered.Text = "Unregistered Database"
        Me.lblUnregistered.Visible = False
        '
        'fraUpdate
        '
        Me.fraUpdate.Controls.Add(Me.cmdAllocate)
        Me.fraUpdate.Controls.Add(Me.dtpDate)
        Me.fraUpdate.Controls.Add(Me.lblDate)
        Me.fraUpdate.Controls.Add(Me.cboStaff)
        Me.fraUpdate.Controls.Add(Me.lblStaff)
        Me.fraUpdate.Location = New System.Drawing.Point(12, 179)
        Me.fraUpdate.Name = "fraUpdate"
        Me.fraUpdate.Size = New System.Drawing.Size(256, 80)
        Me.fraUpdate.TabIndex = 2
        Me.fraUpdate.TabStop = False
        Me.fraUpdate.Text = "Allocate work on selected plants"
        '
        'cmdAllocate
        '
        Me.cmdAllocate.Location = New System.Drawing.Point(171, 46)
        Me.cmdAllocate.Name = "cmdAllocate"
        Me.cmdAllocate.Size = New System.Drawing.Size(75, 23)
        Me.cmdAllocate.TabIndex = 2
        Me.cmdAllocate.Text = "Allocate"
        Me.cmdAllocate.UseVisualStyleBackColor = True
        '
        'dtpDate
        '
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDate.Location = New System.Drawing.Point(66, 47)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(99, 20)
        Me.dtpDate.TabIndex = 1
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(6, 51)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(30, 13)
        Me.lblDate.TabIndex = 4
        Me.lblDate.Text = "Date"
        '
        'cboStaff
        '
        Me.cboStaff.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboStaff.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboStaff.DataSource = Me.VListStaffBindingSource
        Me.cboStaff.DisplayMember = "st_name"
        Me.cboStaff.FormattingEnabled = True
        Me.cboStaff.Location = New System.Drawing.Point(66, 19)
        Me.cboStaff.Name = "cboStaff"
        Me.cboStaff.Size = New System.Drawing.Size(180, 21)
        Me.cboStaff.TabIndex = 0
        Me.cboStaff.ValueMember = "st_id"
        '
        'VListStaffBindingSource
        '
        Me.VListStaffBindingSource.DataMember = "v_List_Staff"
        Me.VListStaffBindingSource.DataSource = Me.Lists
        '
        'Lists
        '
        Me.Lists.DataSetName = "Lists"
        Me.Lists.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'lblStaff
        '
        Me.lblStaff.AutoSize = True
        Me.lblStaff.Location = New System.Drawing.Point(6, 22)
        Me.lblStaff.Name = "lblStaff"
        Me.lblStaff.Size = New System.Drawing.Size(30, 13)
        Me.lblStaff.TabIndex = 3
        Me.lblStaff.Text = "Who"
        '
        'fraView
        '
        Me.fraView.Controls.Add(Me.cmdToggle)
        Me.fraView.Location = New System.Drawing.Point(12, 121)
        Me.fraView.Name = "fraView"
        Me.fraView.Size = New System.Drawing.Size(256, 52)
        Me.fraView.TabIndex = 1
        Me.fraView.TabStop = False
        Me.fraView.Text = "Selection"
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
        'fraSelect
        '
        Me.fraSelect.Controls.Add(Me.lblSubCode)
        Me.fraSelect.Controls.Add(Me.lblCode)
        Me.fraSelect.Controls.Add(Me.lblPlant)
        Me.fraSelect.Controls.Add(Me.lblRecords)
        Me.fraSelect.Controls.Add(Me.txtPlantCode)
        Me.fraSelect.Controls.Add(Me.txtPlantSubCode)
        Me.fraSelect.Controls.Add(Me.lblBlock)
        Me.fraSelect.Controls.Add(Me.cmdFind)
        Me.fraSelect.Controls.Add(Me.cmdReset)
        Me.fraSelect.Controls.Add(Me.cboBlock)
        Me.fraSelect.Location = New System.Drawing.Point(12, 12)
        Me.fraSelect.Name = "fraSelect"
        Me.fraSelect.Size = New System.Drawing.Size(256, 103)
        Me.fraSelect.TabIndex = 0
        Me.fraSelect.TabStop = False
        Me.fraSelect.Text = "Select Plants Requiring Work"
        '
        'lblSubCode
        '
        Me.lblSubCode.AutoSize = True
        Me.lblSubCode.Location = New System.Drawing.Point(168, 49)
        Me.lblSubCode.Name = "lblSubCode"
        Me.lblSubCode.Size = New System.Drawing.Size(12, 13)
        Me.lblSubCode.TabIndex = 9
        Me.lblSubCode.Text = "/"
        '
        'lblCode
        '
        Me.lblCode.AutoSize = True
        Me.lblCode.Location = New System.Drawing.Point(63, 49)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(32, 13)
        Me.lblCode.TabIndex = 8
        Me.lblCode.Text = "Code"
        '
        'lblPlant
        '
        Me.lblPlant.AutoSize = True
        Me.lblPlant.Location = New System.Drawing.Point(6, 49)
        Me.lblPlant.Name = "lblPlant"
        Me.lblPlant.Size = New System.Drawing.Size(31, 13)
        Me.lblPlant.TabIndex = 7
        Me.lblPlant.Text = "Plant"
        '
        'lblRecords
        '
        Me.lblRecords.AutoSize = True
        Me.lblRecords.Location = New System.Drawing.Point(6, 77)
        Me.lblRecords.Name = "lblRecords"
        Me.lblRecords.Size = New System.Drawing.Size(55, 13)
        Me.lblRecords.TabIndex = 6
        Me.lblRecords.Text = "Searching"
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
        Me.lblBlock.TabIndex = 5
        Me.lblBlock.Text = "Block"
        '
        'cmdFind
        '
        Me.cmdFind.Location = New System.Drawing.Point(171, 72)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.Size = New System.Drawing.Size(75, 23)
        Me.cmdFind.TabIndex = 4
        Me.cmdFind.Text = "Find"
        Me.cmdFind.UseVisualStyleBackColor = True
        '
        'cmdReset
        '
        Me.cmdReset.Location = New System.Drawing.Point(90, 72)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(75, 23)
        Me.cmdReset.TabIndex = 3
        Me.cmdReset.Text = "Reset"
        Me.cmdReset.UseVisualStyleBackColor = True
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
        Me.grdData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Selected, Me.Plant_Ref_Sorted, Me.Plant_Ref, Me.BotanicalName, Me.rw_Codes, Me.rw_Descriptions, Me.WorkComment, Me.tf_Description, Me.in_Date, Me.Plant_Height, Me.AgeClass, Me.pl_GPS, Me.in_ID})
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
        Me.grdData.RowHeadersWidth = 31
        Me.grdData.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdData.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdData.Size = New System.Drawing.Size(627, 577)
        Me.grdData.StandardTab = True
        Me.grdData.TabIndex = 1
        '
        'Selected
        '
        Me.Selected.DataPropertyName = "Selected"
        Me.Selected.HeaderText = "Selected"
        Me.Selected.Name = "Selected"
        Me.Selected.ReadOnly = True
        '
        'Plant_Ref_Sorted
        '
        Me.Plant_Ref_Sorted.DataPropertyName = "Plant_Ref_Sorted"
        Me.Plant_Ref_Sorted.HeaderText = "Plant Ref"
        Me.Plant_Ref_Sorted.Name = "Plant_Ref_Sorted"
        Me.Plant_Ref_Sorted.ReadOnly = True
        '
        'Plant_Ref
        '
        Me.Plant_Ref.DataPropertyName = "Plant_Ref"
        Me.Plant_Ref.HeaderText = "Plant Ref"
        Me.Plant_Ref.Name = "Plant_Ref"
        Me.Plant_Ref.ReadOnly = True
        '
        'BotanicalName
        '
        Me.BotanicalName.DataPropertyName = "BotanicalName"
        Me.BotanicalName.HeaderText = "Botanical Name"
        Me.BotanicalName.Name = "BotanicalName"
        Me.BotanicalName.ReadOnly = True
        '
        'rw_Codes
        '
        Me.rw_Codes.DataPropertyName = "rw_Codes"
        Me.rw_Codes.HeaderText = "Work Codes"
        Me.rw_Codes.Name = "rw_Codes"
        Me.rw_Codes.ReadOnly = True
        '
        'rw_Descriptions
        '
        Me.rw_Descriptions.DataPropertyName = "rw_Descriptions"
        Me.rw_Descriptions.HeaderText = "Work Descriptions"
        Me.rw_Descriptions.Name = "rw_Descriptions"
        Me.rw_Descriptions.ReadOnly = True
        '
        'WorkComment
        '
        Me.WorkComment.DataPropertyName = "WorkComment"
        Me.WorkComment.HeaderText = "Work Comment"
        Me.WorkComment.Name = "WorkComment"
        Me.WorkComment.ReadOnly = True
        '
        'tf_Description
        '
        Me.tf_Description.DataPropertyName = "tf_Description"
        Me.tf_Description.HeaderText = "Timeframe"
        Me.tf_Description.Name = "tf_Description"
        Me.tf_Description.ReadOnly = True
        '
        'in_Date
        '
        Me.in_Date.DataPropertyName = "in_Date"
        Me.in_Date.HeaderText = "Inspected"
        Me.in_Date.Name = "in_Date"
        Me.in_Date.ReadOnly = True
        '
        'Plant_Height
        '
        Me.Plant_Height.DataPropertyName = "Height"
        Me.Plant_Height.HeaderText = "Height"
        Me.Plant_Height.Name = "Plant_Height"
        Me.Plant_Height.ReadOnly = True
        '
        'AgeClass
        '
        Me.AgeClass.DataPropertyName = "AgeClass"
        Me.AgeClass.HeaderText = "Age Class"
        Me.AgeClass.Name = "AgeClass"
        Me.AgeClass.ReadOnly = True
        '
        'pl_GPS
        '
        Me.pl_GPS.DataPropertyName = "pl_GPS"
        Me.pl_GPS.HeaderText = "GPS"
        Me.pl_GPS.Name = "pl_GPS"
        Me.pl_GPS.ReadOnly = True
        '
        'in_ID
        '
        Me.in_ID.DataPropertyName = "in_ID"
        Me.in_ID.HeaderText = "in_ID"
        Me.in_ID.Name = "in_ID"
        Me.in_ID.ReadOnly = True
        Me.in_ID.Visible = False
        '
        'V_Combo_BlockTableAdapter
        '
        Me.V_Combo_BlockTableAdapter.ClearBeforeFill = True
        '
        'V_List_StaffTableAdapter
        '
        Me.V_List_StaffTableAdapter.ClearBeforeFill = True
        '
        'frmWork
        '
        Me.AcceptButton = Me.cmdFind
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(909, 577)
        Me.Controls.Add(Me.grdData)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmWork"
        Me.Text = "Plants Requiring Work"
        Me.Panel1.ResumeLayout(False)
        Me.pnlSidebar.ResumeLayout(False)
        Me.pnlSidebar.PerformLayout()
        Me.fraUpdate.ResumeLayout(False)
        Me.fraUpdate.PerformLayout()
        CType(Me.VListStaffBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lists, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraView.ResumeLayout(False)
        Me.fraSelect.ResumeLayout(False)
        Me.fraSelect.PerformLayout()
        CType(Me.VComboBlockBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Combos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VListTempWRBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents fraSelect As System.Windows.Forms.GroupBox
    Friend WithEvents lblBlock As System.Windows.Forms.Label
    Friend WithEvents cboBlock As System.Windows.Forms.ComboBox
    Friend WithEvents lblPlant As System.Windows.Forms.Label
    Friend WithEvents lblCode As System.Windows.Forms.Label
    Friend WithEvents lblSubCode As System.Windows.Forms.Label
    Friend WithEvents txtPlantCode As System.Windows.Forms.TextBox
    Friend WithEvents txtPlantSubCode As System.Windows.Forms.TextBox
    Friend WithEvents lblRecords As System.Windows.Forms.Label
    Friend WithEvents cmdFind As System.Windows.Forms.Button
    Friend WithEvents cmdReset As System.Windows.Forms.Button
    Friend WithEvents fraView As System.Windows.Forms.GroupBox
    Friend WithEvents cmdToggle As System.Windows.Forms.Button
    Friend WithEvents fraUpdate As System.Windows.Forms.GroupBox
    Friend WithEvents lblStaff As System.Windows.Forms.Label
    Friend WithEvents cboStaff As System.Windows.Forms.ComboBox
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdAllocate As System.Windows.Forms.Button
    Friend WithEvents pnlSidebar As System.Windows.Forms.Panel
    Friend WithEvents lblPlants As System.Windows.Forms.Label
    Friend WithEvents lblUnregistered As System.Windows.Forms.Label
    Friend WithEvents grdData As System.Windows.Forms.DataGridView
    Friend WithEvents Selected As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Plant_Ref_Sorted As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Plant_Ref As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BotanicalName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents rw_Codes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents rw_Descriptions As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WorkComment As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tf_Description As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents in_Date As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Plant_Height As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AgeClass As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pl_GPS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents in_ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VListTempWRBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents Lists As ArboretumDB.Lists
    Friend WithEvents VListStaffBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_List_StaffTableAdapter As ArboretumDB.ListsTableAdapters.v_List_StaffTableAdapter
    Friend WithEvents Combos As ArboretumDB.Combos
    Friend WithEvents VComboBlockBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Combo_BlockTableAdapter As ArboretumDB.CombosTableAdapters.v_Combo_BlockTableAdapter
End Class
