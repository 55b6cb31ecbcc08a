<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgDeleteBlock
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
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PlantCount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BlCodeDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BlNameDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdAction = New System.Windows.Forms.Button()
        Me.Lists = New ArboretumDB.Lists()
        Me.VListBlocksForDeletionBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.V_List_BlocksForDeletionTableAdapter = New ArboretumDB.ListsTableAdapters.v_List_BlocksForDeletionTableAdapter()
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.Lists, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VListBlocksForDeletionBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.grdData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.PlantCount, Me.BlCodeDataGridViewTextBoxColumn, Me.BlNameDataGridViewTextBoxColumn})
        Me.grdData.DataSource = Me.VListBlocksForDeletionBindingSource
        Me.grdData.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdData.Location = New System.Drawing.Point(6, 19)
        Me.grdData.MultiSelect = False
        Me.grdData.Name = "grdData"
        Me.grdData.ReadOnly = True
        Me.grdData.RowHeadersWidth = 31
        Me.grdData.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdData.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdData.Size = New System.Drawing.Size(627, 338)
        Me.grdData.StandardTab = True
        Me.grdData.TabIndex = 4
        '
        'ID
        '
        Me.ID.DataPropertyName = "bl_ID"
        Me.ID.HeaderText = "bl_ID"
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        Me.ID.Visible = False
        Me.ID.Width = 57
        '
        'PlantCount
        '
        Me.PlantCount.DataPropertyName = "PlantCount"
        Me.PlantCount.HeaderText = "Plant Count"
        Me.PlantCount.Name = "PlantCount"
        Me.PlantCount.ReadOnly = True
        Me.PlantCount.Width = 87
        '
        'BlCodeDataGridViewTextBoxColumn
        '
        Me.BlCodeDataGridViewTextBoxColumn.DataPropertyName = "bl_Code"
        Me.BlCodeDataGridViewTextBoxColumn.HeaderText = "Block"
        Me.BlCodeDataGridViewTextBoxColumn.Name = "BlCodeDataGridViewTextBoxColumn"
        Me.BlCodeDataGridViewTextBoxColumn.ReadOnly = True
        Me.BlCodeDataGridViewTextBoxColumn.Width = 59
        '
        'BlNameDataGridViewTextBoxColumn
        '
        Me.BlNameDataGridViewTextBoxColumn.DataPropertyName = "bl_Name"
        Me.BlNameDataGridViewTextBoxColumn.HeaderText = "Block Name"
        Me.BlNameDataGridViewTextBoxColumn.Name = "BlNameDataGridViewTextBoxColumn"
        Me.BlNameDataGridViewTextBoxColumn.ReadOnly = True
        Me.BlNameDataGridViewTextBoxColumn.Width = 90
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdData)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(639, 363)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Block"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(576, 381)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 3
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdAction
        '
        Me.cmdAction.Location = New System.Drawing.Point(495, 381)
        Me.cmdAction.Name = "cmdAction"
        Me.cmdAction.Size = New System.Drawing.Size(75, 23)
        Me.cmdAction.TabIndex = 2
        Me.cmdAction.Text = "Delete"
        Me.cmdAction.UseVisualStyleBackColor = True
        '
        'Lists
        '
        Me.Lists.DataSetName = "Lists"
        Me.Lists.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'VListBlocksForDeletionBindingSource
        '
        Me.VListBlocksForDeletionBindingSource.DataMember = "v_List_BlocksForDeletion"
        Me.VListBlocksForDeletionBindingSource.DataSource = Me.Lists
        '
        'V_List_BlocksForDeletionTableAdapter
        '
        Me.V_List_BlocksForDeletionTableAdapter.ClearBeforeFill = True
        '
        'dlgDeleteBlock
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(663, 414)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdAction)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgDeleteBlock"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Delete a Block (Including all Plants)"
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.Lists, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VListBlocksForDeletionBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdData As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdAction As System.Windows.Forms.Button
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PlantCount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BlCodeDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BlNameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Lists As ArboretumDB.Lists
    Friend WithEvents VListBlocksForDeletionBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_List_BlocksForDeletionTableAdapter As ArboretumDB.ListsTableAdapters.v_List_BlocksForDeletionTableAdapter
End Class
