<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmObservations
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmObservations))
        Me.lblRecords = New System.Windows.Forms.Label()
        Me.cboBlock = New System.Windows.Forms.ComboBox()
        Me.VComboBlockBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Combos = New ArboretumDB.Combos()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.fraObservation = New System.Windows.Forms.GroupBox()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.pnlSidebar = New System.Windows.Forms.Panel()
        Me.lblPlants = New System.Windows.Forms.Label()
        Me.lblUnregistered = New System.Windows.Forms.Label()
        Me.fraSelect = New System.Windows.Forms.GroupBox()
        Me.lblBlock = New System.Windows.Forms.Label()
        Me.cmdFind = New System.Windows.Forms.Button()
        Me.cmdReset = New System.Windows.Forms.Button()
        Me.Lists = New ArboretumDB.Lists()
        Me.grdData = New System.Windows.Forms.DataGridView()
        Me.Selected = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Plant_Ref_Sorted = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Plant_Ref = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BotanicalNameDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AcNameDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.InHeightDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PlGPSDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ac_DisplayOrder = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pl_ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VListPlantBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.V_Combo_BlockTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_BlockTableAdapter()
        Me.V_List_PlantTableAdapter = New ArboretumDB.ListsTableAdapters.v_List_PlantTableAdapter()
        Me.txtObservation = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdContinue = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        CType(Me.VComboBlockBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Combos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.fraObservation.SuspendLayout()
        Me.pnlSidebar.SuspendLayout()
        Me.fraSelect.SuspendLayout()
        CType(Me.Lists, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VListPlantBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblRecords
        '
        Me.lblRecords.AutoSize = True
        Me.lblRecords.Location = New System.Drawing.Point(6, 178)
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
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.fraObservation)
        Me.Panel1.Controls.Add(Me.pnlSidebar)
        Me.Panel1.Controls.Add(Me.fraSelect)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(282, 577)
        Me.Panel1.TabIndex = 0
        '
        'fraObservation
        '
        Me.fraObservation.Controls.Add(Me.cmdContinue)
        Me.fraObservation.Controls.Add(Me.Label1)
        Me.fraObservation.Controls.Add(Me.txtObservation)
        Me.fraObservation.Controls.Add(Me.lblDate)
        Me.fraObservation.Controls.Add(Me.dtpDate)
        Me.fraObservation.Location = New System.Drawing.Point(12, 223)
        Me.fraObservation.Name = "fraObservation"
        Me.fraObservation.Size = New System.Drawing.Size(256, 119)
        Me.fraObservation.TabIndex = 5
        Me.fraObservation.TabStop = False
        Me.fraObservation.Text = "Observation"
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(6, 23)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(30, 13)
        Me.lblDate.TabIndex = 22
        Me.lblDate.Text = "Date"
        '
        'dtpDate
        '
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDate.Location = New System.Drawing.Point(66, 19)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(85, 20)
        Me.dtpDate.TabIndex = 21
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
        Me.lblPlants.Location = New System.Drawing.Point(79, 10)
        Me.lblPlants.Name = "lblPlants"
        Me.lblPlants.Size = New System.Drawing.Size(165, 21)
        Me.lblPlants.TabIndex = 13
        Me.lblPlants.Text = "Plants Observations"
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
        'fraSelect
        '
        Me.fraSelect.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.fraSelect.Controls.Add(Me.lblRecords)
        Me.fraSelect.Controls.Add(Me.lblBlock)
        Me.fraSelect.Controls.Add(Me.cmdFind)
        Me.fraSelect.Controls.Add(Me.cmdReset)
        Me.fraSelect.Controls.Add(Me.cboBlock)
        Me.fraSelect.Location = New System.Drawing.Point(12, 12)
        Me.fraSelect.Name = "fraSelect"
        Me.fraSelect.Size = New System.Drawing.Size(256, 205)
        Me.fraSelect.TabIndex = 0
        Me.fraSelect.TabStop = False
        Me.fraSelect.Text = "Select Plants"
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
        'Lists
        '
        Me.Lists.DataSetName = "Lists"
        Me.Lists.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        Me.grdData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Selected, Me.Plant_Ref_Sorted, Me.Plant_Ref, Me.BotanicalNameDataGridViewTextBoxColumn, Me.AcNameDataGridViewTextBoxColumn, Me.InHeightDataGridViewTextBoxColumn, Me.PlGPSDataGridViewTextBoxColumn, Me.ac_DisplayOrder, Me.pl_ID})
        Me.grdData.DataSource = Me.VListPlantBindingSource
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
        'Selected
        '
        Me.Selected.HeaderText = "Selected"
        Me.Selected.Name = "Selected"
        Me.Selected.ReadOnly = True
        Me.Selected.Width = 55
        '
        'Plant_Ref_Sorted
        '
        Me.Plant_Ref_Sorted.DataPropertyName = "Plant_Ref_Sorted"
        Me.Plant_Ref_Sorted.HeaderText = "Plant Ref"
        Me.Plant_Ref_Sorted.Name = "Plant_Ref_Sorted"
        Me.Plant_Ref_Sorted.ReadOnly = True
        Me.Plant_Ref_Sorted.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.Plant_Ref_Sorted.Width = 76
        '
        'Plant_Ref
        '
        Me.Plant_Ref.DataPropertyName = "Plant_Ref"
        Me.Plant_Ref.HeaderText = "Plant Ref"
        Me.Plant_Ref.Name = "Plant_Ref"
        Me.Plant_Ref.ReadOnly = True
        Me.Plant_Ref.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.Plant_Ref.Width = 76
        '
        'BotanicalNameDataGridViewTextBoxColumn
        '
        Me.BotanicalNameDataGridViewTextBoxColumn.DataPropertyName = "BotanicalName"
        Me.BotanicalNameDataGridViewTextBoxColumn.HeaderText = "Botanical Name"
        Me.BotanicalNameDataGridViewTextBoxColumn.Name = "BotanicalNameDataGridViewTextBoxColumn"
        Me.BotanicalNameDataGridViewTextBoxColumn.ReadOnly = True
        Me.BotanicalNameDataGridViewTextBoxColumn.Width = 107
        '
        'AcNameDataGridViewTextBoxColumn
        '
        Me.AcNameDataGridViewTextBoxColumn.DataPropertyName = "ac_Name"
        Me.AcNameDataGridViewTextBoxColumn.HeaderText = "Age Class"
        Me.AcNameDataGridViewTextBoxColumn.Name = "AcNameDataGridViewTextBoxColumn"
        Me.AcNameDataGridViewTextBoxColumn.ReadOnly = True
        Me.AcNameDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.AcNameDataGridViewTextBoxColumn.Width = 79
        '
        'InHeightDataGridViewTextBoxColumn
        '
        Me.InHeightDataGridViewTextBoxColumn.DataPropertyName = "in_Height"
        Me.InHeightDataGridViewTextBoxColumn.HeaderText = "Height"
        Me.InHeightDataGridViewTextBoxColumn.Name = "InHeightDataGridViewTextBoxColumn"
        Me.InHeightDataGridViewTextBoxColumn.ReadOnly = True
        Me.InHeightDataGridViewTextBoxColumn.Width = 63
        '
        'PlGPSDataGridViewTextBoxColumn
        '
        Me.PlGPSDataGridViewTextBoxColumn.DataPropertyName = "pl_GPS"
        Me.PlGPSDataGridViewTextBoxColumn.HeaderText = "GPS"
        Me.PlGPSDataGridViewTextBoxColumn.Name = "PlGPSDataGridViewTextBoxColumn"
        Me.PlGPSDataGridViewTextBoxColumn.ReadOnly = True
        Me.PlGPSDataGridViewTextBoxColumn.Width = 54
        '
        'ac_DisplayOrder
        '
        Me.ac_DisplayOrder.DataPropertyName = "ac_DisplayOrder"
        Me.ac_DisplayOrder.HeaderText = "ac_DisplayOrder"
        Me.ac_DisplayOrder.Name = "ac_DisplayOrder"
        Me.ac_DisplayOrder.ReadOnly = True
        Me.ac_DisplayOrder.Visible = False
        Me.ac_DisplayOrder.Width = 110
        '
        'pl_ID
        '
        Me.pl_ID.DataPropertyName = "pl_ID"
        Me.pl_ID.HeaderText = "pl_ID"
        Me.pl_ID.Name = "pl_ID"
        Me.pl_ID.ReadOnly = True
        Me.pl_ID.Visible = False
        Me.pl_ID.Width = 57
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
        'V_List_PlantTableAdapter
        '
        Me.V_List_PlantTableAdapter.ClearBeforeFill = True
        '
        'txtObservation
        '
        Me.txtObservation.Location = New System.Drawing.Point(6, 61)
        Me.txtObservation.Name = "txtObservation"
        Me.txtObservation.Size = New System.Drawing.Size(240, 20)
        Me.txtObservation.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 13)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "Observation"
        '
        'cmdContinue
        '
        Me.cmdContinue.Location = New System.Drawing.Point(81, 87)
        Me.cmdContinue.Name = "cmdContinue"
        Me.cmdContinue.Size = New System.Drawing.Size(165, 23)
        Me.cmdContinue.TabIndex = 24
        Me.cmdContinue.Text = "Add Selection and Continue"
        Me.cmdContinue.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdSave)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 348)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(256, 53)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Save to Excel Spreadsheet"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(171, 19)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 25
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'frmObservations
        '
        Me.AcceptButton = Me.cmdFind
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(909, 577)
        Me.Controls.Add(Me.grdData)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmObservations"
        Me.Text = "Plant Observations"
        CType(Me.VComboBlockBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Combos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.fraObservation.ResumeLayout(False)
        Me.fraObservation.PerformLayout()
        Me.pnlSidebar.ResumeLayout(False)
        Me.pnlSidebar.PerformLayout()
        Me.fraSelect.ResumeLayout(False)
        Me.fraSelect.PerformLayout()
        CType(Me.Lists, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VListPlantBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblRecords As System.Windows.Forms.Label
    Friend WithEvents cboBlock As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents fraSelect As System.Windows.Forms.GroupBox
    Friend WithEvents cmdFind As System.Windows.Forms.Button
    Friend WithEvents cmdReset As System.Windows.Forms.Button
    Friend WithEvents lblBlock As System.Windows.Forms.Label
    Friend WithEvents grdData As System.Windows.Forms.DataGridView
    Friend WithEvents lblPlants As System.Windows.Forms.Label
    Friend WithEvents lblUnregistered As System.Windows.Forms.Label
    Friend WithEvents pnlSidebar As System.Windows.Forms.Panel
    Friend WithEvents RwdescriptionsDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Combos As ArboretumDB.Combos
    Friend WithEvents VComboBlockBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Combo_BlockTableAdapter As ArboretumDB.CombosTableAdapters.v_Combo_BlockTableAdapter
    Friend WithEvents Lists As ArboretumDB.Lists
    Friend WithEvents VListPlantBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_List_PlantTableAdapter As ArboretumDB.ListsTableAdapters.v_List_PlantTableAdapter
    Friend WithEvents Selected As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Plant_Ref_Sorted As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Plant_Ref As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BotanicalNameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AcNameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents InHeightDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PlGPSDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ac_DisplayOrder As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pl_ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fraObservation As System.Windows.Forms.GroupBox
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdContinue As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtObservation As System.Windows.Forms.TextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button

End Class
