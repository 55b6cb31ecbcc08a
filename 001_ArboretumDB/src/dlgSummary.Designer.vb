<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgSummary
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.grdStatus = New System.Windows.Forms.DataGridView()
        Me.colStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colStatusCount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grdCollection = New System.Windows.Forms.DataGridView()
        Me.colCollection = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCollectionCount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fraStatus = New System.Windows.Forms.GroupBox()
        Me.fraCollection = New System.Windows.Forms.GroupBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.lblTotal = New System.Windows.Forms.Label()
        CType(Me.grdStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraStatus.SuspendLayout()
        Me.fraCollection.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdStatus
        '
        Me.grdStatus.AllowUserToAddRows = False
        Me.grdStatus.AllowUserToDeleteRows = False
        Me.grdStatus.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Info
        Me.grdStatus.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdStatus.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdStatus.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdStatus.CausesValidation = False
        Me.grdStatus.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdStatus.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colStatus, Me.colStatusCount})
        Me.grdStatus.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdStatus.Location = New System.Drawing.Point(6, 18)
        Me.grdStatus.MultiSelect = False
        Me.grdStatus.Name = "grdStatus"
        Me.grdStatus.ReadOnly = True
        Me.grdStatus.RowHeadersWidth = 31
        Me.grdStatus.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdStatus.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdStatus.Size = New System.Drawing.Size(265, 235)
        Me.grdStatus.StandardTab = True
        Me.grdStatus.TabIndex = 0
        '
        'colStatus
        '
        Me.colStatus.HeaderText = "Status"
        Me.colStatus.Name = "colStatus"
        Me.colStatus.ReadOnly = True
        Me.colStatus.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colStatus.Width = 43
        '
        'colStatusCount
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colStatusCount.DefaultCellStyle = DataGridViewCellStyle2
        Me.colStatusCount.HeaderText = "Plants"
        Me.colStatusCount.Name = "colStatusCount"
        Me.colStatusCount.ReadOnly = True
        Me.colStatusCount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colStatusCount.Width = 42
        '
        'grdCollection
        '
        Me.grdCollection.AllowUserToAddRows = False
        Me.grdCollection.AllowUserToDeleteRows = False
        Me.grdCollection.AllowUserToResizeRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Info
        Me.grdCollection.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.grdCollection.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdCollection.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCollection.CausesValidation = False
        Me.grdCollection.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdCollection.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCollection, Me.colCollectionCount})
        Me.grdCollection.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdCollection.Location = New System.Drawing.Point(6, 18)
        Me.grdCollection.MultiSelect = False
        Me.grdCollection.Name = "grdCollection"
        Me.grdCollection.ReadOnly = True
        Me.grdCollection.RowHeadersWidth = 31
        Me.grdCollection.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdCollection.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdCollection.Size = New System.Drawing.Size(265, 235)
        Me.grdCollection.StandardTab = True
        Me.grdCollection.TabIndex = 0
        '
        'colCollection
        '
        Me.colCollection.HeaderText = "Collection"
        Me.colCollection.Name = "colCollection"
        Me.colCollection.ReadOnly = True
        Me.colCollection.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colCollection.Width = 59
        '
        'colCollectionCount
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colCollectionCount.DefaultCellStyle = DataGridViewCellStyle4
        Me.colCollectionCount.HeaderText = "Plants"
        Me.colCollectionCount.Name = "colCollectionCount"
        Me.colCollectionCount.ReadOnly = True
        Me.colCollectionCount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colCollectionCount.Width = 42
        '
        'fraStatus
        '
        Me.fraStatus.Controls.Add(Me.grdStatus)
        Me.fraStatus.Location = New System.Drawing.Point(13, 12)
        Me.fraStatus.Name = "fraStatus"
        Me.fraStatus.Size = New System.Drawing.Size(277, 260)
        Me.fraStatus.TabIndex = 0
        Me.fraStatus.TabStop = False
        Me.fraStatus.Text = "Number of Plants in each Status"
        '
        'fraCollection
        '
        Me.fraCollection.Controls.Add(Me.grdCollection)
        Me.fraCollection.Location = New System.Drawing.Point(296, 12)
        Me.fraCollection.Name = "fraCollection"
        Me.fraCollection.Size = New System.Drawing.Size(277, 260)
        Me.fraCollection.TabIndex = 1
        Me.fraCollection.TabStop = False
        Me.fraCollection.Text = "Number of Plants in each Collection"
        '
        'cmdOK
        '
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdOK.Location = New System.Drawing.Point(493, 278)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 22)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "Close"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Location = New System.Drawing.Point(16, 283)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(39, 13)
        Me.lblTotal.TabIndex = 3
        Me.lblTotal.Text = "Label1"
        '
        'dlgSummary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.cmdOK
        Me.ClientSize = New System.Drawing.Size(585, 312)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.fraCollection)
        Me.Controls.Add(Me.fraStatus)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgSummary"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Arboretum Summary"
        CType(Me.grdStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCollection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraStatus.ResumeLayout(False)
        Me.fraCollection.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdStatus As System.Windows.Forms.DataGridView
    Friend WithEvents colStatus As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStatusCount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdCollection As System.Windows.Forms.DataGridView
    Friend WithEvents colCollection As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCollectionCount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fraStatus As System.Windows.Forms.GroupBox
    Friend WithEvents fraCollection As System.Windows.Forms.GroupBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents lblTotal As System.Windows.Forms.Label
End Class
