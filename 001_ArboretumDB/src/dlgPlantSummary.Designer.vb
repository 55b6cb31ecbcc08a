<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgPlantSummary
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
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.grdData = New System.Windows.Forms.DataGridView
        Me.NameDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CountOfplIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.VSummaryFamilyBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Summary = New ArboretumDB.Summary
        Me.fraSummary = New System.Windows.Forms.GroupBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdExport = New System.Windows.Forms.Button
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.optBotanicalName = New System.Windows.Forms.RadioButton
        Me.optSpecies = New System.Windows.Forms.RadioButton
        Me.optGenus = New System.Windows.Forms.RadioButton
        Me.optFamily = New System.Windows.Forms.RadioButton
        Me.VSummaryBotanicalNameBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.V_Summary_BotanicalNameTableAdapter = New ArboretumDB.SummaryTableAdapters.v_Summary_BotanicalNameTableAdapter
        Me.VSummarySpeciesBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.V_Summary_SpeciesTableAdapter = New ArboretumDB.SummaryTableAdapters.v_Summary_SpeciesTableAdapter
        Me.VSummaryGenusBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.V_Summary_GenusTableAdapter = New ArboretumDB.SummaryTableAdapters.v_Summary_GenusTableAdapter
        Me.V_Summary_FamilyTableAdapter = New ArboretumDB.SummaryTableAdapters.v_Summary_FamilyTableAdapter
        Me.lblTotal = New System.Windows.Forms.Label
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VSummaryFamilyBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Summary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraSummary.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.VSummaryBotanicalNameBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VSummarySpeciesBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VSummaryGenusBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.grdData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NameDataGridViewTextBoxColumn, Me.CountOfplIDDataGridViewTextBoxColumn})
        Me.grdData.DataSource = Me.VSummaryFamilyBindingSource
        Me.grdData.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdData.Location = New System.Drawing.Point(6, 18)
        Me.grdData.MultiSelect = False
        Me.grdData.Name = "grdData"
        Me.grdData.ReadOnly = True
        Me.grdData.RowHeadersWidth = 31
        Me.grdData.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdData.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdData.Size = New System.Drawing.Size(546, 235)
        Me.grdData.StandardTab = True
        Me.grdData.TabIndex = 4
        '
        'NameDataGridViewTextBoxColumn
        '
        Me.NameDataGridViewTextBoxColumn.DataPropertyName = "Name"
        Me.NameDataGridViewTextBoxColumn.HeaderText = "Name"
        Me.NameDataGridViewTextBoxColumn.Name = "NameDataGridViewTextBoxColumn"
        Me.NameDataGridViewTextBoxColumn.ReadOnly = True
        Me.NameDataGridViewTextBoxColumn.Width = 60
        '
        'CountOfplIDDataGridViewTextBoxColumn
        '
        Me.CountOfplIDDataGridViewTextBoxColumn.DataPropertyName = "CountOfpl_ID"
        Me.CountOfplIDDataGridViewTextBoxColumn.HeaderText = "Count"
        Me.CountOfplIDDataGridViewTextBoxColumn.Name = "CountOfplIDDataGridViewTextBoxColumn"
        Me.CountOfplIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.CountOfplIDDataGridViewTextBoxColumn.Width = 60
        '
        'VSummaryFamilyBindingSource
        '
        Me.VSummaryFamilyBindingSource.DataMember = "v_Summary_Family"
        Me.VSummaryFamilyBindingSource.DataSource = Me.Summary
        '
        'Summary
        '
        Me.Summary.DataSetName = "Summary"
        Me.Summary.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'fraSummary
        '
        Me.fraSummary.Controls.Add(Me.grdData)
        Me.fraSummary.Location = New System.Drawing.Point(13, 68)
        Me.fraSummary.Name = "fraSummary"
        Me.fraSummary.Size = New System.Drawing.Size(558, 260)
        Me.fraSummary.TabIndex = 0
        Me.fraSummary.TabStop = False
        Me.fraSummary.Text = "Family Summary"
        '
        'cmdOK
        '
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdOK.Location = New System.Drawing.Point(485, 334)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 22)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "Close"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdExport
        '
        Me.cmdExport.Location = New System.Drawing.Point(399, 334)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(80, 22)
        Me.cmdExport.TabIndex = 3
        Me.cmdExport.Text = "Export"
        Me.cmdExport.UseVisualStyleBackColor = True
        '
        'cmdPrint
        '
        Me.cmdPrint.Location = New System.Drawing.Point(313, 334)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(80, 22)
        Me.cmdPrint.TabIndex = 2
        Me.cmdPrint.Text = "Print"
        Me.cmdPrint.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optBotanicalName)
        Me.GroupBox2.Controls.Add(Me.optSpecies)
        Me.GroupBox2.Controls.Add(Me.optGenus)
        Me.GroupBox2.Controls.Add(Me.optFamily)
        Me.GroupBox2.Location = New System.Drawing.Point(13, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(558, 50)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Select Summary Type"
        '
        'optBotanicalName
        '
        Me.optBotanicalName.AutoSize = True
        Me.optBotanicalName.Location = New System.Drawing.Point(349, 18)
        Me.optBotanicalName.Name = "optBotanicalName"
        Me.optBotanicalName.Size = New System.Drawing.Size(146, 17)
        Me.optBotanicalName.TabIndex = 3
        Me.optBotanicalName.Text = "Botanical Name Summary"
        Me.optBotanicalName.UseVisualStyleBackColor = True
        '
        'optSpecies
        '
        Me.optSpecies.AutoSize = True
        Me.optSpecies.Location = New System.Drawing.Point(234, 18)
        Me.optSpecies.Name = "optSpecies"
        Me.optSpecies.Size = New System.Drawing.Size(109, 17)
        Me.optSpecies.TabIndex = 2
        Me.optSpecies.Text = "Species Summary"
        Me.optSpecies.UseVisualStyleBackColor = True
        '
        'optGenus
        '
        Me.optGenus.AutoSize = True
        Me.optGenus.Location = New System.Drawing.Point(119, 18)
        Me.optGenus.Name = "optGenus"
        Me.optGenus.Size = New System.Drawing.Size(102, 17)
        Me.optGenus.TabIndex = 1
        Me.optGenus.Text = "Genus Summary"
        Me.optGenus.UseVisualStyleBackColor = True
        '
        'optFamily
        '
        Me.optFamily.AutoSize = True
        Me.optFamily.Checked = True
        Me.optFamily.Location = New System.Drawing.Point(6, 18)
        Me.optFamily.Name = "optFamily"
        Me.optFamily.Size = New System.Drawing.Size(100, 17)
        Me.optFamily.TabIndex = 0
        Me.optFamily.TabStop = True
        Me.optFamily.Text = "Family Summary"
        Me.optFamily.UseVisualStyleBackColor = True
        '
        'VSummaryBotanicalNameBindingSource
        '
        Me.VSummaryBotanicalNameBindingSource.DataMember = "v_Summary_BotanicalName"
        Me.VSummaryBotanicalNameBindingSource.DataSource = Me.Summary
        '
        'V_Summary_BotanicalNameTableAdapter
        '
        Me.V_Summary_BotanicalNameTableAdapter.ClearBeforeFill = True
        '
        'VSummarySpeciesBindingSource
        '
        Me.VSummarySpeciesBindingSource.DataMember = "v_Summary_Species"
        Me.VSummarySpeciesBindingSource.DataSource = Me.Summary
        '
        'V_Summary_SpeciesTableAdapter
        '
        Me.V_Summary_SpeciesTableAdapter.ClearBeforeFill = True
        '
        'VSummaryGenusBindingSource
        '
        Me.VSummaryGenusBindingSource.DataMember = "v_Summary_Genus"
        Me.VSummaryGenusBindingSource.DataSource = Me.Summary
        '
        'V_Summary_GenusTableAdapter
        '
        Me.V_Summary_GenusTableAdapter.ClearBeforeFill = True
        '
        'V_Summary_FamilyTableAdapter
        '
        Me.V_Summary_FamilyTableAdapter.ClearBeforeFill = True
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Location = New System.Drawing.Point(16, 339)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(39, 13)
        Me.lblTotal.TabIndex = 6
        Me.lblTotal.Text = "Label1"
        '
        'dlgPlantSummary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.cmdOK
        Me.ClientSize = New System.Drawing.Size(583, 368)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdExport)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.fraSummary)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgPlantSummary"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Plant Summary"
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VSummaryFamilyBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Summary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraSummary.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.VSummaryBotanicalNameBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VSummarySpeciesBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VSummaryGenusBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdData As System.Windows.Forms.DataGridView
    Friend WithEvents fraSummary As System.Windows.Forms.GroupBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdExport As System.Windows.Forms.Button
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optSpecies As System.Windows.Forms.RadioButton
    Friend WithEvents optGenus As System.Windows.Forms.RadioButton
    Friend WithEvents optFamily As System.Windows.Forms.RadioButton
    Friend WithEvents optBotanicalName As System.Windows.Forms.RadioButton
    Friend WithEvents Summary As ArboretumDB.Summary
    Friend WithEvents VSummaryBotanicalNameBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Summary_BotanicalNameTableAdapter As ArboretumDB.SummaryTableAdapters.v_Summary_BotanicalNameTableAdapter
    Friend WithEvents NameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CountOfplIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VSummarySpeciesBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Summary_SpeciesTableAdapter As ArboretumDB.SummaryTableAdapters.v_Summary_SpeciesTableAdapter
    Friend WithEvents VSummaryGenusBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Summary_GenusTableAdapter As ArboretumDB.SummaryTableAdapters.v_Summary_GenusTableAdapter
    Friend WithEvents VSummaryFamilyBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Summary_FamilyTableAdapter As ArboretumDB.SummaryTableAdapters.v_Summary_FamilyTableAdapter
    Friend WithEvents lblTotal As System.Windows.Forms.Label
End Class
