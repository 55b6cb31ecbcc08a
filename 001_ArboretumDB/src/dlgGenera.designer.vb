<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgGenera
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
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboFamily = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtGenus = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmdAction = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.Combos = New ArboretumDB.Combos()
        Me.VComboFamilyBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.V_Combo_FamilyTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_FamilyTableAdapter()
        Me.GroupBox2.SuspendLayout()
        CType(Me.Combos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VComboFamilyBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Family"
        '
        'cboFamily
        '
        Me.cboFamily.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboFamily.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboFamily.DataSource = Me.VComboFamilyBindingSource
        Me.cboFamily.DisplayMember = "fa_Name"
        Me.cboFamily.FormattingEnabled = True
        Me.cboFamily.Location = New System.Drawing.Point(100, 18)
        Me.cboFamily.Name = "cboFamily"
        Me.cboFamily.Size = New System.Drawing.Size(224, 21)
        Me.cboFamily.TabIndex = 0
        Me.cboFamily.ValueMember = "fa_ID"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(38, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Genus"
        '
        'txtGenus
        '
        Me.txtGenus.Location = New System.Drawing.Point(100, 48)
        Me.txtGenus.MaxLength = 50
        Me.txtGenus.Name = "txtGenus"
        Me.txtGenus.Size = New System.Drawing.Size(224, 20)
        Me.txtGenus.TabIndex = 1
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cboFamily)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtGenus)
        Me.GroupBox2.Location = New System.Drawing.Point(13, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(638, 85)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Genus"
        '
        'cmdAction
        '
        Me.cmdAction.Location = New System.Drawing.Point(485, 103)
        Me.cmdAction.Name = "cmdAction"
        Me.cmdAction.Size = New System.Drawing.Size(80, 22)
        Me.cmdAction.TabIndex = 1
        Me.cmdAction.Text = "Save"
        Me.cmdAction.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(571, 103)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(80, 22)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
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
        'dlgGenera
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(663, 137)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdAction)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgGenera"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Genus Details"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.Combos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VComboFamilyBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboFamily As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtGenus As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdAction As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents Combos As ArboretumDB.Combos
    Friend WithEvents VComboFamilyBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Combo_FamilyTableAdapter As ArboretumDB.CombosTableAdapters.v_Combo_FamilyTableAdapter
End Class
