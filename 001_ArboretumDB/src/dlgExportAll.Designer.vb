<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgExportAll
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
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdExport = New System.Windows.Forms.Button()
        Me.clbColumns = New System.Windows.Forms.CheckedListBox()
        Me.cboCollections = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkDead = New System.Windows.Forms.CheckBox()
        Me.Combos = New ArboretumDB.Combos()
        Me.VComboCollectionBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.V_Combo_CollectionTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_CollectionTableAdapter()
        CType(Me.Combos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VComboCollectionBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdOK.Location = New System.Drawing.Point(145, 368)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 22)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "Close"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdExport
        '
        Me.cmdExport.Location = New System.Drawing.Point(43, 368)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(80, 22)
        Me.cmdExport.TabIndex = 3
        Me.cmdExport.Text = "Export"
        Me.cmdExport.UseVisualStyleBackColor = True
        '
        'clbColumns
        '
        Me.clbColumns.CheckOnClick = True
        Me.clbColumns.FormattingEnabled = True
        Me.clbColumns.Items.AddRange(New Object() {"Plant Ref", "Plant Ref Sorted", "Block", "Family", "Genus", "Species", "Subspecies", "Cultivar", "Botanical Name", "Common Name", "AccessionRef", "Country", "BGI Accession", "Authority", "Text Ref", "Source", "Status", "Where Collected", "Altitude Found", "Soil Type", "Climate Zone", "Veg. Region", "Insp Date", "Dead", "Labelled", "Age Class", "Condition", "Life Exp", "Category", "Height", "Girth", "Diameter", "M/S", "Crown (N)", "Crown (E)", "Crown (S)", "Crown (W)", "Height of CC", "GPS"})
        Me.clbColumns.Location = New System.Drawing.Point(12, 12)
        Me.clbColumns.Name = "clbColumns"
        Me.clbColumns.Size = New System.Drawing.Size(254, 259)
        Me.clbColumns.TabIndex = 6
        '
        'cboCollections
        '
        Me.cboCollections.DataSource = Me.VComboCollectionBindingSource
        Me.cboCollections.DisplayMember = "cl_Name"
        Me.cboCollections.FormattingEnabled = True
        Me.cboCollections.Location = New System.Drawing.Point(115, 286)
        Me.cboCollections.Name = "cboCollections"
        Me.cboCollections.Size = New System.Drawing.Size(151, 21)
        Me.cboCollections.TabIndex = 7
        Me.cboCollections.ValueMember = "cl_ID"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 289)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(97, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Highlight Collection"
        '
        'chkDead
        '
        Me.chkDead.AutoSize = True
        Me.chkDead.Checked = True
        Me.chkDead.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDead.Location = New System.Drawing.Point(15, 324)
        Me.chkDead.Name = "chkDead"
        Me.chkDead.Size = New System.Drawing.Size(197, 17)
        Me.chkDead.TabIndex = 9
        Me.chkDead.Text = "Exclude Dead plants from the export"
        Me.chkDead.UseVisualStyleBackColor = True
        '
        'Combos
        '
        Me.Combos.DataSetName = "Combos"
        Me.Combos.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'VComboCollectionBindingSource
        '
        Me.VComboCollectionBindingSource.DataMember = "v_Combo_Collection"
        Me.VComboCollectionBindingSource.DataSource = Me.Combos
        '
        'V_Combo_CollectionTableAdapter
        '
        Me.V_Combo_CollectionTableAdapter.ClearBeforeFill = True
        '
        'dlgExportAll
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.cmdOK
        Me.ClientSize = New System.Drawing.Size(278, 401)
        Me.Controls.Add(Me.chkDead)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboCollections)
        Me.Controls.Add(Me.clbColumns)
        Me.Controls.Add(Me.cmdExport)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgExportAll"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Export all Plants for external use"
        CType(Me.Combos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VComboCollectionBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdExport As System.Windows.Forms.Button
    Friend WithEvents clbColumns As System.Windows.Forms.CheckedListBox
    Friend WithEvents cboCollections As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkDead As System.Windows.Forms.CheckBox
    Friend WithEvents Combos As ArboretumDB.Combos
    Friend WithEvents VComboCollectionBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Combo_CollectionTableAdapter As ArboretumDB.CombosTableAdapters.v_Combo_CollectionTableAdapter
End Class
