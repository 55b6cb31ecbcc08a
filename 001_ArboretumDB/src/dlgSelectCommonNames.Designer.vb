<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgSelectCommonNames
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
        Me.grdData = New System.Windows.Forms.DataGridView()
        Me.CnCommonNameDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GeGenusNameDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CnSpeciesDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GeIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GeFamilyIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtSpecies = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboFamily = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboGenus = New System.Windows.Forms.ComboBox()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.txtExistingBotanicalName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtExistingCommonName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtRevisedCommonName = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtCommonName = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.cmdNew = New System.Windows.Forms.Button()
        Me.fraAddNew = New System.Windows.Forms.GroupBox()
        Me.Combos = New ArboretumDB.Combos()
        Me.VComboFamilyBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.V_Combo_FamilyTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_FamilyTableAdapter()
        Me.VComboGeneraBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.V_Combo_GeneraTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_GeneraTableAdapter()
        Me.Lists = New ArboretumDB.Lists()
        Me.VListCommonNamesBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.V_List_CommonNamesTableAdapter = New ArboretumDB.ListsTableAdapters.v_List_CommonNamesTableAdapter()
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.fraAddNew.SuspendLayout()
        CType(Me.Combos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VComboFamilyBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VComboGeneraBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lists, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VListCommonNamesBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.grdData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CnCommonNameDataGridViewTextBoxColumn, Me.GeGenusNameDataGridViewTextBoxColumn, Me.CnSpeciesDataGridViewTextBoxColumn, Me.GeIDDataGridViewTextBoxColumn, Me.GeFamilyIDDataGridViewTextBoxColumn})
        Me.grdData.DataSource = Me.VListCommonNamesBindingSource
        Me.grdData.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdData.Location = New System.Drawing.Point(6, 18)
        Me.grdData.MultiSelect = False
        Me.grdData.Name = "grdData"
        Me.grdData.ReadOnly = True
        Me.grdData.RowHeadersWidth = 31
        Me.grdData.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdData.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdData.Size = New System.Drawing.Size(777, 194)
        Me.grdData.StandardTab = True
        Me.grdData.TabIndex = 4
        '
        'CnCommonNameDataGridViewTextBoxColumn
        '
        Me.CnCommonNameDataGridViewTextBoxColumn.DataPropertyName = "cn_CommonName"
        Me.CnCommonNameDataGridViewTextBoxColumn.HeaderText = "Common Name"
        Me.CnCommonNameDataGridViewTextBoxColumn.Name = "CnCommonNameDataGridViewTextBoxColumn"
        Me.CnCommonNameDataGridViewTextBoxColumn.ReadOnly = True
        Me.CnCommonNameDataGridViewTextBoxColumn.Width = 104
        '
        'GeGenusNameDataGridViewTextBoxColumn
        '
        Me.GeGenusNameDataGridViewTextBoxColumn.DataPropertyName = "ge_GenusName"
        Me.GeGenusNameDataGridViewTextBoxColumn.HeaderText = "Genus"
        Me.GeGenusNameDataGridViewTextBoxColumn.Name = "GeGenusNameDataGridViewTextBoxColumn"
        Me.GeGenusNameDataGridViewTextBoxColumn.ReadOnly = True
        Me.GeGenusNameDataGridViewTextBoxColumn.Width = 63
        '
        'CnSpeciesDataGridViewTextBoxColumn
        '
        Me.CnSpeciesDataGridViewTextBoxColumn.DataPropertyName = "cn_Species"
        Me.CnSpeciesDataGridViewTextBoxColumn.HeaderText = "Species"
        Me.CnSpeciesDataGridViewTextBoxColumn.Name = "CnSpeciesDataGridViewTextBoxColumn"
        Me.CnSpeciesDataGridViewTextBoxColumn.ReadOnly = True
        Me.CnSpeciesDataGridViewTextBoxColumn.Width = 70
        '
        'GeIDDataGridViewTextBoxColumn
        '
        Me.GeIDDataGridViewTextBoxColumn.DataPropertyName = "ge_ID"
        Me.GeIDDataGridViewTextBoxColumn.HeaderText = "ge_ID"
        Me.GeIDDataGridViewTextBoxColumn.Name = "GeIDDataGridViewTextBoxColumn"
        Me.GeIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.GeIDDataGridViewTextBoxColumn.Visible = False
        Me.GeIDDataGridViewTextBoxColumn.Width = 61
        '
        'GeFamilyIDDataGridViewTextBoxColumn
        '
        Me.GeFamilyIDDataGridViewTextBoxColumn.DataPropertyName = "ge_FamilyID"
        Me.GeFamilyIDDataGridViewTextBoxColumn.HeaderText = "ge_FamilyID"
        Me.GeFamilyIDDataGridViewTextBoxColumn.Name = "GeFamilyIDDataGridViewTextBoxColumn"
        Me.GeFamilyIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.GeFamilyIDDataGridViewTextBoxColumn.Visible = False
        Me.GeFamilyIDDataGridViewTextBoxColumn.Width = 90
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdData)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 126)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(790, 218)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Summary"
        '
        'txtSpecies
        '
        Me.txtSpecies.Location = New System.Drawing.Point(58, 72)
        Me.txtSpecies.Name = "txtSpecies"
        Me.txtSpecies.Size = New System.Drawing.Size(184, 20)
        Me.txtSpecies.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 75)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 13)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Species"
        '
        'cboFamily
        '
        Me.cboFamily.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboFamily.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboFamily.DataSource = Me.VComboFamilyBindingSource
        Me.cboFamily.DisplayMember = "fa_Name"
        Me.cboFamily.FormattingEnabled = True
        Me.cboFamily.Location = New System.Drawing.Point(58, 18)
        Me.cboFamily.Name = "cboFamily"
        Me.cboFamily.Size = New System.Drawing.Size(184, 21)
        Me.cboFamily.TabIndex = 0
        Me.cboFamily.ValueMember = "fa_ID"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 13)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Family"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(38, 13)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Genus"
        '
        'cboGenus
        '
        Me.cboGenus.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboGenus.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboGenus.DataSource = Me.VComboGeneraBindingSource
        Me.cboGenus.DisplayMember = "ge_GenusName"
        Me.cboGenus.FormattingEnabled = True
        Me.cboGenus.Location = New System.Drawing.Point(58, 46)
        Me.cboGenus.Name = "cboGenus"
        Me.cboGenus.Size = New System.Drawing.Size(184, 21)
        Me.cboGenus.TabIndex = 1
        Me.cboGenus.ValueMember = "ge_ID"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(722, 350)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(80, 22)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(636, 350)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(80, 22)
        Me.cmdSave.TabIndex = 2
        Me.cmdSave.Text = "Select"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'txtExistingBotanicalName
        '
        Me.txtExistingBotanicalName.Location = New System.Drawing.Point(100, 18)
        Me.txtExistingBotanicalName.Name = "txtExistingBotanicalName"
        Me.txtExistingBotanicalName.ReadOnly = True
        Me.txtExistingBotanicalName.Size = New System.Drawing.Size(206, 20)
        Me.txtExistingBotanicalName.TabIndex = 0
        Me.txtExistingBotanicalName.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Botanical Name"
        '
        'txtExistingCommonName
        '
        Me.txtExistingCommonName.Location = New System.Drawing.Point(100, 44)
        Me.txtExistingCommonName.Name = "txtExistingCommonName"
        Me.txtExistingCommonName.ReadOnly = True
        Me.txtExistingCommonName.Size = New System.Drawing.Size(206, 20)
        Me.txtExistingCommonName.TabIndex = 1
        Me.txtExistingCommonName.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 13)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "Common Name"
        '
        'txtRevisedCommonName
        '
        Me.txtRevisedCommonName.Location = New System.Drawing.Point(151, 353)
        Me.txtRevisedCommonName.Name = "txtRevisedCommonName"
        Me.txtRevisedCommonName.Size = New System.Drawing.Size(478, 20)
        Me.txtRevisedCommonName.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 355)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(121, 13)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "Revised Common Name"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtSpecies)
        Me.GroupBox2.Controls.Add(Me.cboGenus)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.cboFamily)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Location = New System.Drawing.Point(13, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(259, 108)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Select by Botanical Name"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtCommonName)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Location = New System.Drawing.Point(278, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(193, 51)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Select by Common Name"
        '
        'txtCommonName
        '
        Me.txtCommonName.Location = New System.Drawing.Point(64, 18)
        Me.txtCommonName.Name = "txtCommonName"
        Me.txtCommonName.Size = New System.Drawing.Size(115, 20)
        Me.txtCommonName.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 22)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 13)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Contains"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtExistingBotanicalName)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.txtExistingCommonName)
        Me.GroupBox4.Location = New System.Drawing.Point(478, 12)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(324, 108)
        Me.GroupBox4.TabIndex = 7
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Existing Names of Selected Plant"
        '
        'cmdNew
        '
        Me.cmdNew.Location = New System.Drawing.Point(9, 19)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(80, 22)
        Me.cmdNew.TabIndex = 24
        Me.cmdNew.Text = "New"
        Me.cmdNew.UseVisualStyleBackColor = True
        '
        'fraAddNew
        '
        Me.fraAddNew.Controls.Add(Me.cmdNew)
        Me.fraAddNew.Location = New System.Drawing.Point(278, 69)
        Me.fraAddNew.Name = "fraAddNew"
        Me.fraAddNew.Size = New System.Drawing.Size(193, 51)
        Me.fraAddNew.TabIndex = 6
        Me.fraAddNew.TabStop = False
        Me.fraAddNew.Text = "Add New Common Name"
        '
        'Combos
        '
        Me.Combos.DataSetName = "Combos"
        Me.Combos.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'VComboFamilyBindingSource
        '
        Me.VComboFamilyBindingSource.DataMember = "v_Combo_Family"
        Me.VComboFamilyBindingSource.DataSource = Me.Combos
        '
        'V_Combo_FamilyTableAdapter
        '
        Me.V_Combo_FamilyTableAdapter.ClearBeforeFill = True
        '
        'VComboGeneraBindingSource
        '
        Me.VComboGeneraBindingSource.DataMember = "v_Combo_Genera"
        Me.VComboGeneraBindingSource.DataSource = Me.Combos
        '
        'V_Combo_GeneraTableAdapter
        '
        Me.V_Combo_GeneraTableAdapter.ClearBeforeFill = True
        '
        'Lists
        '
        Me.Lists.DataSetName = "Lists"
        Me.Lists.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'VListCommonNamesBindingSource
        '
        Me.VListCommonNamesBindingSource.DataMember = "v_List_CommonNames"
        Me.VListCommonNamesBindingSource.DataSource = Me.Lists
        '
        'V_List_CommonNamesTableAdapter
        '
        Me.V_List_CommonNamesTableAdapter.ClearBeforeFill = True
        '
        'dlgSelectCommonNames
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(815, 380)
        Me.Controls.Add(Me.fraAddNew)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.txtRevisedCommonName)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgSelectCommonNames"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Common Names"
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.fraAddNew.ResumeLayout(False)
        CType(Me.Combos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VComboFamilyBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VComboGeneraBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lists, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VListCommonNamesBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdData As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents CnCommonNameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GeGenusNameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CnSpeciesDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GeIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GeFamilyIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cboFamily As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboGenus As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSpecies As System.Windows.Forms.TextBox
    Friend WithEvents txtExistingBotanicalName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtExistingCommonName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtRevisedCommonName As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCommonName As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents fraAddNew As System.Windows.Forms.GroupBox
    Friend WithEvents Combos As ArboretumDB.Combos
    Friend WithEvents VComboFamilyBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Combo_FamilyTableAdapter As ArboretumDB.CombosTableAdapters.v_Combo_FamilyTableAdapter
    Friend WithEvents VComboGeneraBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Combo_GeneraTableAdapter As ArboretumDB.CombosTableAdapters.v_Combo_GeneraTableAdapter
    Friend WithEvents Lists As ArboretumDB.Lists
    Friend WithEvents VListCommonNamesBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_List_CommonNamesTableAdapter As ArboretumDB.ListsTableAdapters.v_List_CommonNamesTableAdapter
End Class
