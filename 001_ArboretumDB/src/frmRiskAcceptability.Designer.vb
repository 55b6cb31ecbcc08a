<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRiskAcceptability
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRiskAcceptability))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pnlSidebar = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblUnregistered = New System.Windows.Forms.Label()
        Me.fraUpdate = New System.Windows.Forms.GroupBox()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdEdit = New System.Windows.Forms.Button()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.fraView = New System.Windows.Forms.GroupBox()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.cmdExport = New System.Windows.Forms.Button()
        Me.fraSelect = New System.Windows.Forms.GroupBox()
        Me.cmdFind = New System.Windows.Forms.Button()
        Me.lblRecords = New System.Windows.Forms.Label()
        Me.cmdReset = New System.Windows.Forms.Button()
        Me.grdData = New System.Windows.Forms.DataGridView()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Code = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RadescriptionDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VListRiskAcceptabilityBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Lists = New ArboretumDB.Lists()
        Me.V_List_RiskAcceptabilityTableAdapter = New ArboretumDB.ListsTableAdapters.v_List_RiskAcceptabilityTableAdapter()
        Me.Panel1.SuspendLayout()
        Me.pnlSidebar.SuspendLayout()
        Me.fraUpdate.SuspendLayout()
        Me.fraView.SuspendLayout()
        Me.fraSelect.SuspendLayout()
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VListRiskAcceptabilityBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lists, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.pnlSidebar.Controls.Add(Me.lblTitle)
        Me.pnlSidebar.Controls.Add(Me.lblUnregistered)
        Me.pnlSidebar.Location = New System.Drawing.Point(12, 407)
        Me.pnlSidebar.Name = "pnlSidebar"
        Me.pnlSidebar.Size = New System.Drawing.Size(256, 158)
        Me.pnlSidebar.TabIndex = 15
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.Black
        Me.lblTitle.Location = New System.Drawing.Point(98, 9)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(146, 21)
        Me.lblTitle.TabIndex = 13
        Me.lblTitle.Text = "Risk Acceptability"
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
        Me.cmdEdit.Text = "View / Edit"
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
        Me.fraView.Controls.Add(Me.cmdPrint)
        Me.fraView.Controls.Add(Me.cmdExport)
        Me.fraView.Location = New System.Drawing.Point(12, 349)
        Me.fraView.Name = "fraView"
        Me.fraView.Size = New System.Drawing.Size(256, 52)
        Me.fraView.TabIndex = 2
        Me.fraView.TabStop = False
        Me.fraView.Text = "Export"
        '
        'cmdPrint
        '
        Me.cmdPrint.Location = New System.Drawing.Point(9, 19)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(75, 23)
        Me.cmdPrint.TabIndex = 5
        Me.cmdPrint.Text = "Print"
        Me.cmdPrint.UseVisualStyleBackColor = True
        '
        'cmdExport
        '
        Me.cmdExport.Location = New System.Drawing.Point(90, 19)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(75, 23)
        Me.cmdExport.TabIndex = 4
        Me.cmdExport.Text = "Export"
        Me.cmdExport.UseVisualStyleBackColor = True
        '
        'fraSelect
        '
        Me.fraSelect.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.fraSelect.Controls.Add(Me.cmdFind)
        Me.fraSelect.Controls.Add(Me.lblRecords)
        Me.fraSelect.Controls.Add(Me.cmdReset)
        Me.fraSelect.Location = New System.Drawing.Point(12, 12)
        Me.fraSelect.Name = "fraSelect"
        Me.fraSelect.Size = New System.Drawing.Size(256, 273)
        Me.fraSelect.TabIndex = 0
        Me.fraSelect.TabStop = False
        Me.fraSelect.Text = "Select"
        '
        'cmdFind
        '
        Me.cmdFind.Location = New System.Drawing.Point(171, 222)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.Size = New System.Drawing.Size(75, 23)
        Me.cmdFind.TabIndex = 10
        Me.cmdFind.Text = "Find"
        Me.cmdFind.UseVisualStyleBackColor = True
        '
        'lblRecords
        '
        Me.lblRecords.AutoSize = True
        Me.lblRecords.Location = New System.Drawing.Point(6, 248)
        Me.lblRecords.Name = "lblRecords"
        Me.lblRecords.Size = New System.Drawing.Size(55, 13)
        Me.lblRecords.TabIndex = 12
        Me.lblRecords.Text = "Searching"
        '
        'cmdReset
        '
        Me.cmdReset.Location = New System.Drawing.Point(90, 222)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(75, 23)
        Me.cmdReset.TabIndex = 9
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
        Me.grdData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.Code, Me.RadescriptionDataGridViewTextBoxColumn})
        Me.grdData.DataSource = Me.VListRiskAcceptabilityBindingSource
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
        Me.ID.DataPropertyName = "ra_id"
        Me.ID.HeaderText = "ra_id"
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        Me.ID.Visible = False
        Me.ID.Width = 55
        '
        'Code
        '
        Me.Code.DataPropertyName = "ra_code"
        Me.Code.HeaderText = "Code"
        Me.Code.Name = "Code"
        Me.Code.ReadOnly = True
        Me.Code.Width = 57
        '
        'RadescriptionDataGridViewTextBoxColumn
        '
        Me.RadescriptionDataGridViewTextBoxColumn.DataPropertyName = "ra_description"
        Me.RadescriptionDataGridViewTextBoxColumn.HeaderText = "Description"
        Me.RadescriptionDataGridViewTextBoxColumn.Name = "RadescriptionDataGridViewTextBoxColumn"
        Me.RadescriptionDataGridViewTextBoxColumn.ReadOnly = True
        Me.RadescriptionDataGridViewTextBoxColumn.Width = 85
        '
        'VListRiskAcceptabilityBindingSource
        '
        Me.VListRiskAcceptabilityBindingSource.DataMember = "v_List_RiskAcceptability"
        Me.VListRiskAcceptabilityBindingSource.DataSource = Me.Lists
        '
        'Lists
        '
        Me.Lists.DataSetName = "Lists"
        Me.Lists.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'V_List_RiskAcceptabilityTableAdapter
        '
        Me.V_List_RiskAcceptabilityTableAdapter.ClearBeforeFill = True
        '
        'frmRiskAcceptability
        '
        Me.AcceptButton = Me.cmdFind
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(909, 577)
        Me.Controls.Add(Me.grdData)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRiskAcceptability"
        Me.Text = "Risk Acceptability"
        Me.Panel1.ResumeLayout(False)
        Me.pnlSidebar.ResumeLayout(False)
        Me.pnlSidebar.PerformLayout()
        Me.fraUpdate.ResumeLayout(False)
        Me.fraView.ResumeLayout(False)
        Me.fraSelect.ResumeLayout(False)
        Me.fraSelect.PerformLayout()
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VListRiskAcceptabilityBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lists, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents fraSelect As System.Windows.Forms.GroupBox
    Friend WithEvents cmdFind As System.Windows.Forms.Button
    Friend WithEvents cmdReset As System.Windows.Forms.Button
    Friend WithEvents fraView As System.Windows.Forms.GroupBox
    Friend WithEvents fraUpdate As System.Windows.Forms.GroupBox
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents grdData As System.Windows.Forms.DataGridView
    Friend WithEvents lblRecords As System.Windows.Forms.Label
    Friend WithEvents cmdExport As System.Windows.Forms.Button
    Friend WithEvents pnlSidebar As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblUnregistered As System.Windows.Forms.Label
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Code As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RadescriptionDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Lists As ArboretumDB.Lists
    Friend WithEvents VListRiskAcceptabilityBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_List_RiskAcceptabilityTableAdapter As ArboretumDB.ListsTableAdapters.v_List_RiskAcceptabilityTableAdapter
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
End Class
