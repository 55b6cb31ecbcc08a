<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgInspection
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
        Me.txtPlantCode = New System.Windows.Forms.TextBox()
        Me.cboBlock = New System.Windows.Forms.ComboBox()
        Me.VComboBlockBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Combos = New ArboretumDB.Combos()
        Me.txtPlantSubCode = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtLifeExpectancy = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtNorth = New System.Windows.Forms.TextBox()
        Me.lblHeight = New System.Windows.Forms.Label()
        Me.txtHeight = New System.Windows.Forms.TextBox()
        Me.lblGirth = New System.Windows.Forms.Label()
        Me.txtGirth = New System.Windows.Forms.TextBox()
        Me.lblDiameter = New System.Windows.Forms.Label()
        Me.txtDiameter = New System.Windows.Forms.TextBox()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblPlantStatus = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.dtpInspectionDate = New System.Windows.Forms.DateTimePicker()
        Me.cmdSelect = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.picCategory = New System.Windows.Forms.PictureBox()
        Me.chkMultistemmed = New System.Windows.Forms.CheckBox()
        Me.lblHeightOfCrownSpread = New System.Windows.Forms.Label()
        Me.txtHeightOfCrownClearance = New System.Windows.Forms.TextBox()
        Me.cboCategory = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblCrownSpread = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.chkLabelled = New System.Windows.Forms.CheckBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.chkDead = New System.Windows.Forms.CheckBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtWest = New System.Windows.Forms.TextBox()
        Me.cmd2Diameter = New System.Windows.Forms.Button()
        Me.txtSouth = New System.Windows.Forms.TextBox()
        Me.cmd2Girth = New System.Windows.Forms.Button()
        Me.txtEast = New System.Windows.Forms.TextBox()
        Me.cboCondition = New System.Windows.Forms.ComboBox()
        Me.VComboConditionBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.cboAgeClass = New System.Windows.Forms.ComboBox()
        Me.VComboAgeClassBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label18 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.cmdAction = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblFamily = New System.Windows.Forms.Label()
        Me.lblBotanicalName = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cboTimeframe = New System.Windows.Forms.ComboBox()
        Me.VComboTimeframeBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.clbRequiredWork = New System.Windows.Forms.CheckedListBox()
        Me.clbRequiredWorkIDs = New System.Windows.Forms.CheckedListBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtInspectedBy = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.dtpLastRiskAssessment = New System.Windows.Forms.DateTimePicker()
        Me.cboRiskAcceptability = New System.Windows.Forms.ComboBox()
        Me.VComboRiskAcceptabilityBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cboInspectionType = New System.Windows.Forms.ComboBox()
        Me.VComboInspectionTypeBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboZoning = New System.Windows.Forms.ComboBox()
        Me.VComboZoningBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label7 = New System.Windows.Forms.Label()
        Me.V_Combo_BlockTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_BlockTableAdapter()
        Me.V_Combo_AgeClassTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_AgeClassTableAdapter()
        Me.V_Combo_ConditionTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_ConditionTableAdapter()
        Me.V_Combo_TimeframeTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_TimeframeTableAdapter()
        Me.V_Combo_ZoningTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_ZoningTableAdapter()
        Me.V_Combo_RiskAcceptabilityTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_RiskAcceptabilityTableAdapter()
        Me.V_Combo_InspectionTypeTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_InspectionTypeTableAdapter()
        Me.txtWorkComment = New System.Windows.Forms.TextBox()
        CType(Me.VComboBlockBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Combos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.picCategory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VComboConditionBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VComboAgeClassBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.VComboTimeframeBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.VComboRiskAcceptabilityBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VComboInspectionTypeBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VComboZoningBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtPlantCode
        '
        Me.txtPlantCode.Location = New System.Drawing.Point(94, 46)
        Me.txtPlantCode.Name = "txtPlantCode"
        Me.txtPlantCode.Size = New System.Drawing.Size(54, 20)
        Me.txtPlantCode.TabIndex = 1
        '
        'cboBlock
        '
        Me.cboBlock.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboBlock.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboBlock.DataSource = Me.VComboBlockBindingSource
        Me.cboBlock.DisplayMember = "Block"
        Me.cboBlock.FormattingEnabled = True
        Me.cboBlock.Location = New System.Drawing.Point(94, 18)
        Me.cboBlock.Name = "cboBlock"
        Me.cboBlock.Size = New System.Drawing.Size(534, 21)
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
        'txtPlantSubCode
        '
        Me.txtPlantSubCode.Location = New System.Drawing.Point(172, 46)
        Me.txtPlantSubCode.MaxLength = 5
        Me.txtPlantSubCode.Name = "txtPlantSubCode"
        Me.txtPlantSubCode.Size = New System.Drawing.Size(47, 20)
        Me.txtPlantSubCode.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(154, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(12, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "/"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Block"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Plant"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 25)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(54, 13)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "Age Class"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 52)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(51, 13)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "Condition"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 99)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(83, 13)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "Life Expectancy"
        '
        'txtLifeExpectancy
        '
        Me.txtLifeExpectancy.Location = New System.Drawing.Point(122, 96)
        Me.txtLifeExpectancy.MaxLength = 50
        Me.txtLifeExpectancy.Name = "txtLifeExpectancy"
        Me.txtLifeExpectancy.Size = New System.Drawing.Size(51, 20)
        Me.txtLifeExpectancy.TabIndex = 4
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(493, 49)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(33, 13)
        Me.Label14.TabIndex = 27
        Me.Label14.Text = "North"
        '
        'txtNorth
        '
        Me.txtNorth.Location = New System.Drawing.Point(496, 65)
        Me.txtNorth.MaxLength = 50
        Me.txtNorth.Name = "txtNorth"
        Me.txtNorth.Size = New System.Drawing.Size(52, 20)
        Me.txtNorth.TabIndex = 12
        '
        'lblHeight
        '
        Me.lblHeight.AutoSize = True
        Me.lblHeight.Location = New System.Drawing.Point(6, 125)
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.Size = New System.Drawing.Size(38, 13)
        Me.lblHeight.TabIndex = 29
        Me.lblHeight.Text = "Height"
        '
        'txtHeight
        '
        Me.txtHeight.Location = New System.Drawing.Point(121, 122)
        Me.txtHeight.MaxLength = 50
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Size = New System.Drawing.Size(52, 20)
        Me.txtHeight.TabIndex = 6
        '
        'lblGirth
        '
        Me.lblGirth.AutoSize = True
        Me.lblGirth.Location = New System.Drawing.Point(7, 151)
        Me.lblGirth.Name = "lblGirth"
        Me.lblGirth.Size = New System.Drawing.Size(29, 13)
        Me.lblGirth.TabIndex = 31
        Me.lblGirth.Text = "Girth"
        '
        'txtGirth
        '
        Me.txtGirth.Location = New System.Drawing.Point(122, 148)
        Me.txtGirth.MaxLength = 50
        Me.txtGirth.Name = "txtGirth"
        Me.txtGirth.Size = New System.Drawing.Size(52, 20)
        Me.txtGirth.TabIndex = 7
        '
        'lblDiameter
        '
        Me.lblDiameter.AutoSize = True
        Me.lblDiameter.Location = New System.Drawing.Point(226, 151)
        Me.lblDiameter.Name = "lblDiameter"
        Me.lblDiameter.Size = New System.Drawing.Size(26, 13)
        Me.lblDiameter.TabIndex = 33
        Me.lblDiameter.Text = "Dia."
        '
        'txtDiameter
        '
        Me.txtDiameter.Location = New System.Drawing.Point(258, 148)
        Me.txtDiameter.MaxLength = 50
        Me.txtDiameter.Name = "txtDiameter"
        Me.txtDiameter.Size = New System.Drawing.Size(52, 20)
        Me.txtDiameter.TabIndex = 10
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(6, 19)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(606, 175)
        Me.txtNotes.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblPlantStatus)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.dtpInspectionDate)
        Me.GroupBox1.Controls.Add(Me.cmdSelect)
        Me.GroupBox1.Controls.Add(Me.cboBlock)
        Me.GroupBox1.Controls.Add(Me.txtPlantCode)
        Me.GroupBox1.Controls.Add(Me.txtPlantSubCode)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(640, 80)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Plant Identification"
        '
        'lblPlantStatus
        '
        Me.lblPlantStatus.AutoSize = True
        Me.lblPlantStatus.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lblPlantStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPlantStatus.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlantStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlantStatus.Location = New System.Drawing.Point(508, 45)
        Me.lblPlantStatus.Name = "lblPlantStatus"
        Me.lblPlantStatus.Size = New System.Drawing.Size(57, 21)
        Me.lblPlantStatus.TabIndex = 19
        Me.lblPlantStatus.Text = "Felled"
        Me.lblPlantStatus.Visible = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(328, 50)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(82, 13)
        Me.Label22.TabIndex = 18
        Me.Label22.Text = "Inspection Date"
        '
        'dtpInspectionDate
        '
        Me.dtpInspectionDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpInspectionDate.Location = New System.Drawing.Point(417, 46)
        Me.dtpInspectionDate.Name = "dtpInspectionDate"
        Me.dtpInspectionDate.Size = New System.Drawing.Size(85, 20)
        Me.dtpInspectionDate.TabIndex = 4
        '
        'cmdSelect
        '
        Me.cmdSelect.Location = New System.Drawing.Point(225, 44)
        Me.cmdSelect.Name = "cmdSelect"
        Me.cmdSelect.Size = New System.Drawing.Size(79, 23)
        Me.cmdSelect.TabIndex = 3
        Me.cmdSelect.Text = "Select"
        Me.cmdSelect.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.picCategory)
        Me.GroupBox4.Controls.Add(Me.chkMultistemmed)
        Me.GroupBox4.Controls.Add(Me.lblHeightOfCrownSpread)
        Me.GroupBox4.Controls.Add(Me.txtHeightOfCrownClearance)
        Me.GroupBox4.Controls.Add(Me.cboCategory)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.lblCrownSpread)
        Me.GroupBox4.Controls.Add(Me.Label21)
        Me.GroupBox4.Controls.Add(Me.chkLabelled)
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Controls.Add(Me.chkDead)
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.txtWest)
        Me.GroupBox4.Controls.Add(Me.cmd2Diameter)
        Me.GroupBox4.Controls.Add(Me.txtSouth)
        Me.GroupBox4.Controls.Add(Me.cmd2Girth)
        Me.GroupBox4.Controls.Add(Me.txtEast)
        Me.GroupBox4.Controls.Add(Me.cboCondition)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.txtLifeExpectancy)
        Me.GroupBox4.Controls.Add(Me.txtNorth)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.cboAgeClass)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.lblDiameter)
        Me.GroupBox4.Controls.Add(Me.txtDiameter)
        Me.GroupBox4.Controls.Add(Me.lblGirth)
        Me.GroupBox4.Controls.Add(Me.txtGirth)
        Me.GroupBox4.Controls.Add(Me.txtHeight)
        Me.GroupBox4.Controls.Add(Me.lblHeight)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(621, 199)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Inspection Details"
        '
        'picCategory
        '
        Me.picCategory.BackColor = System.Drawing.Color.DarkRed
        Me.picCategory.Location = New System.Drawing.Point(286, 96)
        Me.picCategory.Name = "picCategory"
        Me.picCategory.Size = New System.Drawing.Size(21, 21)
        Me.picCategory.TabIndex = 50
        Me.picCategory.TabStop = False
        '
        'chkMultistemmed
        '
        Me.chkMultistemmed.AutoSize = True
        Me.chkMultistemmed.Location = New System.Drawing.Point(352, 21)
        Me.chkMultistemmed.Name = "chkMultistemmed"
        Me.chkMultistemmed.Size = New System.Drawing.Size(125, 17)
        Me.chkMultistemmed.TabIndex = 11
        Me.chkMultistemmed.Text = "Multi-Stemmed (M/S)"
        Me.chkMultistemmed.UseVisualStyleBackColor = True
        '
        'lblHeightOfCrownSpread
        '
        Me.lblHeightOfCrownSpread.AutoSize = True
        Me.lblHeightOfCrownSpread.Location = New System.Drawing.Point(349, 140)
        Me.lblHeightOfCrownSpread.Name = "lblHeightOfCrownSpread"
        Me.lblHeightOfCrownSpread.Size = New System.Drawing.Size(134, 13)
        Me.lblHeightOfCrownSpread.TabIndex = 49
        Me.lblHeightOfCrownSpread.Text = "Height of Crown Clearance"
        '
        'txtHeightOfCrownClearance
        '
        Me.txtHeightOfCrownClearance.Location = New System.Drawing.Point(496, 137)
        Me.txtHeightOfCrownClearance.MaxLength = 50
        Me.txtHeightOfCrownClearance.Name = "txtHeightOfCrownClearance"
        Me.txtHeightOfCrownClearance.Size = New System.Drawing.Size(52, 20)
        Me.txtHeightOfCrownClearance.TabIndex = 16
        '
        'cboCategory
        '
        Me.cboCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCategory.FormattingEnabled = True
        Me.cboCategory.ItemHeight = 13
        Me.cboCategory.Items.AddRange(New Object() {"", "A1", "A2", "A3", "B1", "B2", "B3", "C1", "C2", "C3", "U"})
        Me.cboCategory.Location = New System.Drawing.Point(241, 96)
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.Size = New System.Drawing.Size(39, 21)
        Me.cboCategory.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(186, 99)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 13)
        Me.Label6.TabIndex = 46
        Me.Label6.Text = "Category"
        '
        'lblCrownSpread
        '
        Me.lblCrownSpread.AutoSize = True
        Me.lblCrownSpread.Location = New System.Drawing.Point(349, 87)
        Me.lblCrownSpread.Name = "lblCrownSpread"
        Me.lblCrownSpread.Size = New System.Drawing.Size(74, 13)
        Me.lblCrownSpread.TabIndex = 42
        Me.lblCrownSpread.Text = "Crown Spread"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(493, 91)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(35, 13)
        Me.Label21.TabIndex = 34
        Me.Label21.Text = "South"
        '
        'chkLabelled
        '
        Me.chkLabelled.AutoSize = True
        Me.chkLabelled.Location = New System.Drawing.Point(189, 73)
        Me.chkLabelled.Name = "chkLabelled"
        Me.chkLabelled.Size = New System.Drawing.Size(66, 17)
        Me.chkLabelled.TabIndex = 3
        Me.chkLabelled.Text = "Labelled"
        Me.chkLabelled.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(436, 68)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(32, 13)
        Me.Label20.TabIndex = 33
        Me.Label20.Text = "West"
        '
        'chkDead
        '
        Me.chkDead.AutoSize = True
        Me.chkDead.Location = New System.Drawing.Point(122, 73)
        Me.chkDead.Name = "chkDead"
        Me.chkDead.Size = New System.Drawing.Size(52, 17)
        Me.chkDead.TabIndex = 2
        Me.chkDead.Text = "Dead"
        Me.chkDead.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(551, 68)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(28, 13)
        Me.Label19.TabIndex = 32
        Me.Label19.Text = "East"
        '
        'txtWest
        '
        Me.txtWest.Location = New System.Drawing.Point(438, 84)
        Me.txtWest.MaxLength = 50
        Me.txtWest.Name = "txtWest"
        Me.txtWest.Size = New System.Drawing.Size(52, 20)
        Me.txtWest.TabIndex = 15
        '
        'cmd2Diameter
        '
        Me.cmd2Diameter.Location = New System.Drawing.Point(197, 148)
        Me.cmd2Diameter.Name = "cmd2Diameter"
        Me.cmd2Diameter.Size = New System.Drawing.Size(17, 20)
        Me.cmd2Diameter.TabIndex = 9
        Me.cmd2Diameter.Text = ">"
        Me.cmd2Diameter.UseVisualStyleBackColor = True
        '
        'txtSouth
        '
        Me.txtSouth.Location = New System.Drawing.Point(496, 108)
        Me.txtSouth.MaxLength = 50
        Me.txtSouth.Name = "txtSouth"
        Me.txtSouth.Size = New System.Drawing.Size(52, 20)
        Me.txtSouth.TabIndex = 14
        '
        'cmd2Girth
        '
        Me.cmd2Girth.Location = New System.Drawing.Point(180, 148)
        Me.cmd2Girth.Name = "cmd2Girth"
        Me.cmd2Girth.Size = New System.Drawing.Size(17, 20)
        Me.cmd2Girth.TabIndex = 8
        Me.cmd2Girth.Text = "<"
        Me.cmd2Girth.UseVisualStyleBackColor = True
        '
        'txtEast
        '
        Me.txtEast.Location = New System.Drawing.Point(554, 84)
        Me.txtEast.MaxLength = 50
        Me.txtEast.Name = "txtEast"
        Me.txtEast.Size = New System.Drawing.Size(52, 20)
        Me.txtEast.TabIndex = 13
        '
        'cboCondition
        '
        Me.cboCondition.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboCondition.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboCondition.DataSource = Me.VComboConditionBindingSource
        Me.cboCondition.DisplayMember = "co_Name"
        Me.cboCondition.FormattingEnabled = True
        Me.cboCondition.Location = New System.Drawing.Point(122, 46)
        Me.cboCondition.Name = "cboCondition"
        Me.cboCondition.Size = New System.Drawing.Size(188, 21)
        Me.cboCondition.TabIndex = 1
        Me.cboCondition.ValueMember = "co_ID"
        '
        'VComboConditionBindingSource
        '
        Me.VComboConditionBindingSource.DataMember = "v_Combo_Condition"
        Me.VComboConditionBindingSource.DataSource = Me.Combos
        '
        'cboAgeClass
        '
        Me.cboAgeClass.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboAgeClass.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboAgeClass.DataSource = Me.VComboAgeClassBindingSource
        Me.cboAgeClass.DisplayMember = "ac_Name"
        Me.cboAgeClass.FormattingEnabled = True
        Me.cboAgeClass.Location = New System.Drawing.Point(122, 19)
        Me.cboAgeClass.Name = "cboAgeClass"
        Me.cboAgeClass.Size = New System.Drawing.Size(188, 21)
        Me.cboAgeClass.TabIndex = 0
        Me.cboAgeClass.ValueMember = "ac_ID"
        '
        'VComboAgeClassBindingSource
        '
        Me.VComboAgeClassBindingSource.DataMember = "v_Combo_AgeClass"
        Me.VComboAgeClassBindingSource.DataSource = Me.Combos
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(317, 18)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(85, 13)
        Me.Label18.TabIndex = 45
        Me.Label18.Text = "Work Timeframe"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtNotes)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(621, 199)
        Me.GroupBox5.TabIndex = 5
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Inspection Notes"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.lblDescription)
        Me.GroupBox6.Location = New System.Drawing.Point(334, 98)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(318, 78)
        Me.GroupBox6.TabIndex = 2
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Plant Description"
        '
        'lblDescription
        '
        Me.lblDescription.Location = New System.Drawing.Point(6, 15)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(306, 55)
        Me.lblDescription.TabIndex = 16
        Me.lblDescription.Text = "Description"
        '
        'cmdAction
        '
        Me.cmdAction.Location = New System.Drawing.Point(496, 426)
        Me.cmdAction.Name = "cmdAction"
        Me.cmdAction.Size = New System.Drawing.Size(75, 23)
        Me.cmdAction.TabIndex = 4
        Me.cmdAction.Text = "Save"
        Me.cmdAction.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(577, 426)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(82, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Botanical Name"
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
        'lblFamily
        '
        Me.lblFamily.AutoSize = True
        Me.lblFamily.Location = New System.Drawing.Point(91, 22)
        Me.lblFamily.Name = "lblFamily"
        Me.lblFamily.Size = New System.Drawing.Size(36, 13)
        Me.lblFamily.TabIndex = 16
        Me.lblFamily.Text = "Family"
        '
        'lblBotanicalName
        '
        Me.lblBotanicalName.AutoSize = True
        Me.lblBotanicalName.Location = New System.Drawing.Point(91, 49)
        Me.lblBotanicalName.Name = "lblBotanicalName"
        Me.lblBotanicalName.Size = New System.Drawing.Size(79, 13)
        Me.lblBotanicalName.TabIndex = 17
        Me.lblBotanicalName.Text = "BotanicalName"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblBotanicalName)
        Me.GroupBox2.Controls.Add(Me.lblFamily)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 98)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(316, 78)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Plant Details"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtWorkComment)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.cboTimeframe)
        Me.GroupBox3.Controls.Add(Me.clbRequiredWork)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(621, 199)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Work Required"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(317, 44)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(80, 13)
        Me.Label16.TabIndex = 47
        Me.Label16.Text = "Work Comment"
        '
        'cboTimeframe
        '
        Me.cboTimeframe.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboTimeframe.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboTimeframe.DataSource = Me.VComboTimeframeBindingSource
        Me.cboTimeframe.DisplayMember = "tf_Description"
        Me.cboTimeframe.FormattingEnabled = True
        Me.cboTimeframe.Location = New System.Drawing.Point(407, 15)
        Me.cboTimeframe.Name = "cboTimeframe"
        Me.cboTimeframe.Size = New System.Drawing.Size(208, 21)
        Me.cboTimeframe.TabIndex = 46
        Me.cboTimeframe.ValueMember = "tf_ID"
        '
        'VComboTimeframeBindingSource
        '
        Me.VComboTimeframeBindingSource.DataMember = "v_Combo_Timeframe"
        Me.VComboTimeframeBindingSource.DataSource = Me.Combos
        '
        'clbRequiredWork
        '
        Me.clbRequiredWork.CheckOnClick = True
        Me.clbRequiredWork.FormattingEnabled = True
        Me.clbRequiredWork.Location = New System.Drawing.Point(11, 15)
        Me.clbRequiredWork.Name = "clbRequiredWork"
        Me.clbRequiredWork.ScrollAlwaysVisible = True
        Me.clbRequiredWork.Size = New System.Drawing.Size(295, 169)
        Me.clbRequiredWork.TabIndex = 0
        '
        'clbRequiredWorkIDs
        '
        Me.clbRequiredWorkIDs.FormattingEnabled = True
        Me.clbRequiredWorkIDs.Location = New System.Drawing.Point(29, 430)
        Me.clbRequiredWorkIDs.Name = "clbRequiredWorkIDs"
        Me.clbRequiredWorkIDs.Size = New System.Drawing.Size(119, 19)
        Me.clbRequiredWorkIDs.TabIndex = 43
        Me.clbRequiredWorkIDs.TabStop = False
        Me.clbRequiredWorkIDs.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(12, 182)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(640, 238)
        Me.TabControl1.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(632, 212)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Details"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox5)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(632, 212)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Notes"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(632, 212)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Work Required"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GroupBox7)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(632, 212)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Risk Assessment"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label15)
        Me.GroupBox7.Controls.Add(Me.txtInspectedBy)
        Me.GroupBox7.Controls.Add(Me.Label13)
        Me.GroupBox7.Controls.Add(Me.dtpLastRiskAssessment)
        Me.GroupBox7.Controls.Add(Me.cboRiskAcceptability)
        Me.GroupBox7.Controls.Add(Me.Label12)
        Me.GroupBox7.Controls.Add(Me.cboInspectionType)
        Me.GroupBox7.Controls.Add(Me.Label8)
        Me.GroupBox7.Controls.Add(Me.cboZoning)
        Me.GroupBox7.Controls.Add(Me.Label7)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(621, 199)
        Me.GroupBox7.TabIndex = 6
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Risk Assessment"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 129)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(69, 13)
        Me.Label15.TabIndex = 27
        Me.Label15.Text = "Inspected By"
        '
        'txtInspectedBy
        '
        Me.txtInspectedBy.Location = New System.Drawing.Point(122, 126)
        Me.txtInspectedBy.MaxLength = 50
        Me.txtInspectedBy.Name = "txtInspectedBy"
        Me.txtInspectedBy.Size = New System.Drawing.Size(213, 20)
        Me.txtInspectedBy.TabIndex = 4
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 23)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(110, 13)
        Me.Label13.TabIndex = 25
        Me.Label13.Text = "Last Risk Assessment"
        '
        'dtpLastRiskAssessment
        '
        Me.dtpLastRiskAssessment.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpLastRiskAssessment.Location = New System.Drawing.Point(122, 19)
        Me.dtpLastRiskAssessment.Name = "dtpLastRiskAssessment"
        Me.dtpLastRiskAssessment.ShowCheckBox = True
        Me.dtpLastRiskAssessment.Size = New System.Drawing.Size(105, 20)
        Me.dtpLastRiskAssessment.TabIndex = 0
        '
        'cboRiskAcceptability
        '
        Me.cboRiskAcceptability.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboRiskAcceptability.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboRiskAcceptability.DataSource = Me.VComboRiskAcceptabilityBindingSource
        Me.cboRiskAcceptability.DisplayMember = "RiskAcceptability"
        Me.cboRiskAcceptability.FormattingEnabled = True
        Me.cboRiskAcceptability.Location = New System.Drawing.Point(122, 72)
        Me.cboRiskAcceptability.Name = "cboRiskAcceptability"
        Me.cboRiskAcceptability.Size = New System.Drawing.Size(213, 21)
        Me.cboRiskAcceptability.TabIndex = 2
        Me.cboRiskAcceptability.ValueMember = "ra_id"
        '
        'VComboRiskAcceptabilityBindingSource
        '
        Me.VComboRiskAcceptabilityBindingSource.DataMember = "v_Combo_RiskAcceptability"
        Me.VComboRiskAcceptabilityBindingSource.DataSource = Me.Combos
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 75)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(91, 13)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "Risk Acceptability"
        '
        'cboInspectionType
        '
        Me.cboInspectionType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboInspectionType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboInspectionType.DataSource = Me.VComboInspectionTypeBindingSource
        Me.cboInspectionType.DisplayMember = "InspectionType"
        Me.cboInspectionType.FormattingEnabled = True
        Me.cboInspectionType.Location = New System.Drawing.Point(122, 99)
        Me.cboInspectionType.Name = "cboInspectionType"
        Me.cboInspectionType.Size = New System.Drawing.Size(213, 21)
        Me.cboInspectionType.TabIndex = 3
        Me.cboInspectionType.ValueMember = "it_id"
        '
        'VComboInspectionTypeBindingSource
        '
        Me.VComboInspectionTypeBindingSource.DataMember = "v_Combo_InspectionType"
        Me.VComboInspectionTypeBindingSource.DataSource = Me.Combos
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 102)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(83, 13)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "Inspection Type"
        '
        'cboZoning
        '
        Me.cboZoning.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboZoning.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboZoning.DataSource = Me.VComboZoningBindingSource
        Me.cboZoning.DisplayMember = "Zoning"
        Me.cboZoning.FormattingEnabled = True
        Me.cboZoning.Location = New System.Drawing.Point(122, 45)
        Me.cboZoning.Name = "cboZoning"
        Me.cboZoning.Size = New System.Drawing.Size(213, 21)
        Me.cboZoning.TabIndex = 1
        Me.cboZoning.ValueMember = "zo_id"
        '
        'VComboZoningBindingSource
        '
        Me.VComboZoningBindingSource.DataMember = "v_Combo_Zoning"
        Me.VComboZoningBindingSource.DataSource = Me.Combos
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 13)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Zoning"
        '
        'V_Combo_BlockTableAdapter
        '
        Me.V_Combo_BlockTableAdapter.ClearBeforeFill = True
        '
        'V_Combo_AgeClassTableAdapter
        '
        Me.V_Combo_AgeClassTableAdapter.ClearBeforeFill = True
        '
        'V_Combo_ConditionTableAdapter
        '
        Me.V_Combo_ConditionTableAdapter.ClearBeforeFill = True
        '
        'V_Combo_TimeframeTableAdapter
        '
        Me.V_Combo_TimeframeTableAdapter.ClearBeforeFill = True
        '
        'V_Combo_ZoningTableAdapter
        '
        Me.V_Combo_ZoningTableAdapter.ClearBeforeFill = True
        '
        'V_Combo_RiskAcceptabilityTableAdapter
        '
        Me.V_Combo_RiskAcceptabilityTableAdapter.ClearBeforeFill = True
        '
        'V_Combo_InspectionTypeTableAdapter
        '
        Me.V_Combo_InspectionTypeTableAdapter.ClearBeforeFill = True
        '
        'txtWorkComment
        '
        Me.txtWorkComment.Location = New System.Drawing.Point(320, 60)
        Me.txtWorkComment.MaxLength = 80
        Me.txtWorkComment.Name = "txtWorkComment"
        Me.txtWorkComment.Size = New System.Drawing.Size(295, 20)
        Me.txtWorkComment.TabIndex = 48
        '
        'dlgInspection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(663, 461)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.clbRequiredWorkIDs)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdAction)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgInspection"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Inspection Details"
        CType(Me.VComboBlockBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Combos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.picCategory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VComboConditionBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VComboAgeClassBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.VComboTimeframeBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.VComboRiskAcceptabilityBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VComboInspectionTypeBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VComboZoningBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtPlantCode As System.Windows.Forms.TextBox
    Friend WithEvents cboBlock As System.Windows.Forms.ComboBox
    Friend WithEvents txtPlantSubCode As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtLifeExpectancy As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtNorth As System.Windows.Forms.TextBox
    Friend WithEvents lblHeight As System.Windows.Forms.Label
    Friend WithEvents txtHeight As System.Windows.Forms.TextBox
    Friend WithEvents lblGirth As System.Windows.Forms.Label
    Friend WithEvents txtGirth As System.Windows.Forms.TextBox
    Friend WithEvents lblDiameter As System.Windows.Forms.Label
    Friend WithEvents txtDiameter As System.Windows.Forms.TextBox
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdAction As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSelect As System.Windows.Forms.Button
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents cboAgeClass As System.Windows.Forms.ComboBox
    Friend WithEvents cboCondition As System.Windows.Forms.ComboBox
    Friend WithEvents dtpInspectionDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtWest As System.Windows.Forms.TextBox
    Friend WithEvents txtSouth As System.Windows.Forms.TextBox
    Friend WithEvents txtEast As System.Windows.Forms.TextBox
    Friend WithEvents cmd2Diameter As System.Windows.Forms.Button
    Friend WithEvents cmd2Girth As System.Windows.Forms.Button
    Friend WithEvents chkLabelled As System.Windows.Forms.CheckBox
    Friend WithEvents chkDead As System.Windows.Forms.CheckBox
    Friend WithEvents chkMultistemmed As System.Windows.Forms.CheckBox
    Friend WithEvents lblCrownSpread As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lblPlantStatus As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblFamily As System.Windows.Forms.Label
    Friend WithEvents lblBotanicalName As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents clbRequiredWork As System.Windows.Forms.CheckedListBox
    Friend WithEvents clbRequiredWorkIDs As System.Windows.Forms.CheckedListBox
    Friend WithEvents cboCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblHeightOfCrownSpread As System.Windows.Forms.Label
    Friend WithEvents txtHeightOfCrownClearance As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents cboRiskAcceptability As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cboInspectionType As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboZoning As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents dtpLastRiskAssessment As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtInspectedBy As System.Windows.Forms.TextBox
    Friend WithEvents cboTimeframe As System.Windows.Forms.ComboBox
    Friend WithEvents picCategory As System.Windows.Forms.PictureBox
    Friend WithEvents Combos As ArboretumDB.Combos
    Friend WithEvents VComboBlockBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Combo_BlockTableAdapter As ArboretumDB.CombosTableAdapters.v_Combo_BlockTableAdapter
    Friend WithEvents VComboAgeClassBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Combo_AgeClassTableAdapter As ArboretumDB.CombosTableAdapters.v_Combo_AgeClassTableAdapter
    Friend WithEvents VComboConditionBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Combo_ConditionTableAdapter As ArboretumDB.CombosTableAdapters.v_Combo_ConditionTableAdapter
    Friend WithEvents VComboTimeframeBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Combo_TimeframeTableAdapter As ArboretumDB.CombosTableAdapters.v_Combo_TimeframeTableAdapter
    Friend WithEvents VComboZoningBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Combo_ZoningTableAdapter As ArboretumDB.CombosTableAdapters.v_Combo_ZoningTableAdapter
    Friend WithEvents VComboRiskAcceptabilityBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Combo_RiskAcceptabilityTableAdapter As ArboretumDB.CombosTableAdapters.v_Combo_RiskAcceptabilityTableAdapter
    Friend WithEvents VComboInspectionTypeBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Combo_InspectionTypeTableAdapter As ArboretumDB.CombosTableAdapters.v_Combo_InspectionTypeTableAdapter
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtWorkComment As System.Windows.Forms.TextBox
End Class
