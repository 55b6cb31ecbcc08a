<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgChangeStatus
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.grdData = New System.Windows.Forms.DataGridView()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PsDescriptionDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PsAllowInspectionsDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ps_KeepGPS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblComments = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdAction = New System.Windows.Forms.Button()
        Me.Combos = New ArboretumDB.Combos()
        Me.VComboPlantStatusBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.V_Combo_PlantStatusTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_PlantStatusTableAdapter()
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.Combos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VComboPlantStatusBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdData
        '
        Me.grdData.AllowUserToAddRows = False
        Me.grdData.AllowUserToDeleteRows = False
        Me.grdData.AllowUserToResizeRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Info
        Me.grdData.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.grdData.AutoGenerateColumns = False
        Me.grdData.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdData.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdData.CausesValidation = False
        Me.grdData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.PsDescriptionDataGridViewTextBoxColumn, Me.PsAllowInspectionsDataGridViewCheckBoxColumn, Me.ps_KeepGPS})
        Me.grdData.DataSource = Me.VComboPlantStatusBindingSource
        Me.grdData.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdData.Location = New System.Drawing.Point(6, 18)
        Me.grdData.MultiSelect = False
        Me.grdData.Name = "grdData"
        Me.grdData.ReadOnly = True
        Me.grdData.RowHeadersWidth = 31
        Me.grdData.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdData.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdData.Size = New System.Drawing.Size(323, 127)
        Me.grdData.StandardTab = True
        Me.grdData.TabIndex = 4
        '
        'ID
        '
        Me.ID.DataPropertyName = "ps_ID"
        Me.ID.HeaderText = "ps_ID"
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        Me.ID.Visible = False
        Me.ID.Width = 60
        '
        'PsDescriptionDataGridViewTextBoxColumn
        '
        Me.PsDescriptionDataGridViewTextBoxColumn.DataPropertyName = "ps_Description"
        Me.PsDescriptionDataGridViewTextBoxColumn.HeaderText = "Status"
        Me.PsDescriptionDataGridViewTextBoxColumn.Name = "PsDescriptionDataGridViewTextBoxColumn"
        Me.PsDescriptionDataGridViewTextBoxColumn.ReadOnly = True
        Me.PsDescriptionDataGridViewTextBoxColumn.Width = 62
        '
        'PsAllowInspectionsDataGridViewCheckBoxColumn
        '
        Me.PsAllowInspectionsDataGridViewCheckBoxColumn.DataPropertyName = "ps_AllowInspections"
        Me.PsAllowInspectionsDataGridViewCheckBoxColumn.HeaderText = "Allows Inspections"
        Me.PsAllowInspectionsDataGridViewCheckBoxColumn.Name = "PsAllowInspectionsDataGridViewCheckBoxColumn"
        Me.PsAllowInspectionsDataGridViewCheckBoxColumn.ReadOnly = True
        Me.PsAllowInspectionsDataGridViewCheckBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PsAllowInspectionsDataGridViewCheckBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.PsAllowInspectionsDataGridViewCheckBoxColumn.Visible = False
        '
        'ps_KeepGPS
        '
        Me.ps_KeepGPS.DataPropertyName = "ps_KeepGPS"
        Me.ps_KeepGPS.HeaderText = "Keep GPS"
        Me.ps_KeepGPS.Name = "ps_KeepGPS"
        Me.ps_KeepGPS.ReadOnly = True
        Me.ps_KeepGPS.Width = 82
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdData)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(335, 152)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Status"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblComments)
        Me.GroupBox2.Location = New System.Drawing.Point(354, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(297, 152)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Comments"
        '
        'lblComments
        '
        Me.lblComments.Location = New System.Drawing.Point(6, 18)
        Me.lblComments.Name = "lblComments"
        Me.lblComments.Size = New System.Drawing.Size(284, 127)
        Me.lblComments.TabIndex = 0
        Me.lblComments.Text = "Comments"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(268, 170)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(80, 22)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdAction
        '
        Me.cmdAction.Location = New System.Drawing.Point(182, 170)
        Me.cmdAction.Name = "cmdAction"
        Me.cmdAction.Size = New System.Drawing.Size(80, 22)
        Me.cmdAction.TabIndex = 2
        Me.cmdAction.Text = "Save"
        Me.cmdAction.UseVisualStyleBackColor = True
        '
        'Combos
        '
        Me.Combos.DataSetName = "Combos"
        Me.Combos.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'VComboPlantStatusBindingSource
        '
        Me.VComboPlantStatusBindingSource.DataMember = "v_Combo_PlantStatus"
        Me.VComboPlantStatusBindingSource.DataSource = Me.Combos
        '
        'V_Combo_PlantStatusTableAdapter
        '
        Me.V_Combo_PlantStatusTableAdapter.ClearBeforeFill = True
        '
        'dlgChangeStatus
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(663, 201)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdAction)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgChangeStatus"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Change Plant Status"
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.Combos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VComboPlantStatusBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdData As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblComments As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdAction As System.Windows.Forms.Button
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PsDescriptionDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PsAllowInspectionsDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ps_KeepGPS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Combos As ArboretumDB.Combos
    Friend WithEvents VComboPlantStatusBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Combo_PlantStatusTableAdapter As ArboretumDB.CombosTableAdapters.v_Combo_PlantStatusTableAdapter
End Class
