<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgSelectPlant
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
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.grdData = New System.Windows.Forms.DataGridView()
        Me.VListPlantBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Lists = New ArboretumDB.Lists()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboBlock = New System.Windows.Forms.ComboBox()
        Me.VComboBlockBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Combos = New ArboretumDB.Combos()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmdSelectBlock = New System.Windows.Forms.Button()
        Me.V_Combo_BlockTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_BlockTableAdapter()
        Me.V_List_PlantTableAdapter = New ArboretumDB.ListsTableAdapters.v_List_PlantTableAdapter()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Plant_Ref_Sorted = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Plant_Ref = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BotanicalNameDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pl_CommonName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pl_Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.in_ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VListPlantBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lists, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.VComboBlockBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Combos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdData
        '
        Me.grdData.AllowUserToAddRows = False
        Me.grdData.AllowUserToDeleteRows = False
        Me.grdData.AllowUserToResizeRows = False
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Info
        Me.grdData.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle7
        Me.grdData.AutoGenerateColumns = False
        Me.grdData.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdData.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdData.CausesValidation = False
        Me.grdData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.Plant_Ref_Sorted, Me.Plant_Ref, Me.BotanicalNameDataGridViewTextBoxColumn, Me.pl_CommonName, Me.pl_Description, Me.in_ID})
        Me.grdData.DataSource = Me.VListPlantBindingSource
        Me.grdData.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdData.Location = New System.Drawing.Point(6, 18)
        Me.grdData.MultiSelect = False
        Me.grdData.Name = "grdData"
        Me.grdData.ReadOnly = True
        Me.grdData.RowHeadersWidth = 31
        Me.grdData.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdData.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdData.Size = New System.Drawing.Size(626, 248)
        Me.grdData.StandardTab = True
        Me.grdData.TabIndex = 0
        '
        'VListPlantBindingSource
        '
        Me.VListPlantBindingSource.DataMember = "v_List_Plant"
        Me.VListPlantBindingSource.DataSource = Me.Lists
        '
        'Lists
        '
        Me.Lists.DataSetName = "Lists"
        Me.Lists.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdData)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 72)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(638, 273)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Plant"
        '
        'cboBlock
        '
        Me.cboBlock.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboBlock.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboBlock.DataSource = Me.VComboBlockBindingSource
        Me.cboBlock.DisplayMember = "Block"
        Me.cboBlock.FormattingEnabled = True
        Me.cboBlock.Location = New System.Drawing.Point(46, 18)
        Me.cboBlock.Name = "cboBlock"
        Me.cboBlock.Size = New System.Drawing.Size(500, 21)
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
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 13)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Block"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(571, 351)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(80, 22)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(485, 351)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(80, 22)
        Me.cmdSave.TabIndex = 3
        Me.cmdSave.Text = "Select"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmdSelectBlock)
        Me.GroupBox2.Controls.Add(Me.cboBlock)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Location = New System.Drawing.Point(13, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(638, 54)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Select Block"
        '
        'cmdSelectBlock
        '
        Me.cmdSelectBlock.Location = New System.Drawing.Point(552, 19)
        Me.cmdSelectBlock.Name = "cmdSelectBlock"
        Me.cmdSelectBlock.Size = New System.Drawing.Size(80, 22)
        Me.cmdSelectBlock.TabIndex = 1
        Me.cmdSelectBlock.Text = "Select"
        Me.cmdSelectBlock.UseVisualStyleBackColor = True
        '
        'V_Combo_BlockTableAdapter
        '
        Me.V_Combo_BlockTableAdapter.ClearBeforeFill = True
        '
        'V_List_PlantTableAdapter
        '
        Me.V_List_PlantTableAdapter.ClearBeforeFill = True
        '
        'ID
        '
        Me.ID.DataPropertyName = "pl_ID"
        Me.ID.HeaderText = "pl_ID"
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        Me.ID.Visible = False
        Me.ID.Width = 57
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
        'pl_CommonName
        '
        Me.pl_CommonName.DataPropertyName = "pl_CommonName"
        Me.pl_CommonName.HeaderText = "Common Name"
        Me.pl_CommonName.Name = "pl_CommonName"
        Me.pl_CommonName.ReadOnly = True
        Me.pl_CommonName.Width = 104
        '
        'pl_Description
        '
        Me.pl_Description.DataPropertyName = "pl_Description"
        Me.pl_Description.HeaderText = "Description"
        Me.pl_Description.Name = "pl_Description"
        Me.pl_Description.ReadOnly = True
        Me.pl_Description.Width = 85
        '
        'in_ID
        '
        Me.in_ID.DataPropertyName = "in_ID"
        Me.in_ID.HeaderText = "in_ID"
        Me.in_ID.Name = "in_ID"
        Me.in_ID.ReadOnly = True
        Me.in_ID.Visible = False
        Me.in_ID.Width = 57
        '
        'dlgSelectPlant
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(663, 380)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgSelectPlant"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Plant to Copy"
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VListPlantBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lists, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.VComboBlockBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Combos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdData As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cboBlock As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdSelectBlock As System.Windows.Forms.Button
    Friend WithEvents Combos As ArboretumDB.Combos
    Friend WithEvents VComboBlockBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Combo_BlockTableAdapter As ArboretumDB.CombosTableAdapters.v_Combo_BlockTableAdapter
    Friend WithEvents VListPlantBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents Lists As ArboretumDB.Lists
    Friend WithEvents V_List_PlantTableAdapter As ArboretumDB.ListsTableAdapters.v_List_PlantTableAdapter
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Plant_Ref_Sorted As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Plant_Ref As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BotanicalNameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pl_CommonName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pl_Description As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents in_ID As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
