Partial Class dlgPlant
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgPlant))
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.txtPlantCode = New System.Windows.Forms.TextBox()
        Me.cboBlock = New System.Windows.Forms.ComboBox()
        Me.VListBlockBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Lists = New ArboretumDB.Lists()
        Me.txtPlantSubCode = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboFamily = New System.Windows.Forms.ComboBox()
        Me.VComboFamilyBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Combos = New ArboretumDB.Combos()
        Me.cboGenus = New System.Windows.Forms.ComboBox()
        Me.VComboGeneraBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtSubSpecies = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtCultivar = New System.Windows.Forms.TextBox()
        Me.lblNomCommonName = New System.Windows.Forms.Label()
        Me.txtCommonName = New System.Windows.Forms.TextBox()
        Me.lblCountry = New System.Windows.Forms.Label()
        Me.txtCountry = New System.Windows.Forms.TextBox()
        Me.lblSourceCost = New System.Windows.Forms.Label()
        Me.txtStock = New System.Windows.Forms.TextBox()
        Me.lblPropagation = New System.Windows.Forms.Label()
        Me.txtPropagation = New System.Windows.Forms.TextBox()
        Me.lblGPS = New System.Windows.Forms.Label()
        Me.txtGPS = New System.Windows.Forms.TextBox()
        Me.lblAccession = New System.Windows.Forms.Label()
        Me.txtAccession = New System.Windows.Forms.TextBox()
        Me.lblBGIAccession = New System.Windows.Forms.Label()
        Me.txtBGIAccession = New System.Windows.Forms.TextBox()
        Me.lblAuthority = New System.Windows.Forms.Label()
        Me.txtAuthority = New System.Windows.Forms.TextBox()
        Me.lblTextRef = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.clbCollections = New System.Windows.Forms.CheckedListBox()
        Me.clbCollectionIDs = New System.Windows.Forms.CheckedListBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdCopy = New System.Windows.Forms.Button()
        Me.cmdChangePlantStatus = New System.Windows.Forms.Button()
        Me.lblPlantStatus = New System.Windows.Forms.Label()
        Me.cmdNextPlantNo = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblOldName = New System.Windows.Forms.Label()
        Me.txtOldName = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtParentage = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmdCommonName = New System.Windows.Forms.Button()
        Me.lblClassification = New System.Windows.Forms.Label()
        Me.cmdFindFamily = New System.Windows.Forms.Button()
        Me.cboSpecies = New System.Windows.Forms.ComboBox()
        Me.VListSpeciesBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lblGPSWarning = New System.Windows.Forms.Label()
        Me.txtCost = New System.Windows.Forms.TextBox()
        Me.cboSourceRef = New System.Windows.Forms.ComboBox()
        Me.VListSourceRefBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmdMap = New System.Windows.Forms.Button()
        Me.lblDead = New System.Windows.Forms.Label()
        Me.picDead = New System.Windows.Forms.PictureBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.cmdViewPicture = New System.Windows.Forms.Button()
        Me.cmdAction = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.cboSoilType = New System.Windows.Forms.ComboBox()
        Me.VListSoilTypeBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.cboVegetationRegion = New System.Windows.Forms.ComboBox()
        Me.VListVegetationRegionBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cboClimateZone = New System.Windows.Forms.ComboBox()
        Me.VListClimateZoneBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.txtEnvironmentNotes = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtWhereCollected = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtAltitudeFound = New System.Windows.Forms.TextBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.cmdDeletePicture = New System.Windows.Forms.Button()
        Me.grdData = New System.Windows.Forms.DataGridView()
        Me.pi_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pi_plant_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Primary = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Caption = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PictureFile = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Changed = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmdAddPicture = New System.Windows.Forms.Button()
        Me.cmdEditPicture = New System.Windows.Forms.Button()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.txtBotanicalName = New System.Windows.Forms.TextBox()
        Me.lblCommonName = New System.Windows.Forms.Label()
        Me.V_Combo_FamilyTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_FamilyTableAdapter()
        Me.V_Combo_GeneraTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_GeneraTableAdapter()
        Me.V_List_BlockTableAdapter = New ArboretumDB.ListsTableAdapters.v_List_BlockTableAdapter()
        Me.V_List_SpeciesTableAdapter = New ArboretumDB.CombosTableAdapters.v_List_SpeciesTableAdapter()
        Me.V_List_SourceRefTableAdapter = New ArboretumDB.CombosTableAdapters.v_List_SourceRefTableAdapter()
        Me.V_List_ClimateZoneTableAdapter = New ArboretumDB.ListsTableAdapters.v_List_ClimateZoneTableAdapter()
        Me.V_List_VegetationRegionTableAdapter = New ArboretumDB.ListsTableAdapters.v_List_VegetationRegionTableAdapter()
        Me.V_List_SoilTypeTableAdapter = New ArboretumDB.ListsTableAdapters.v_List_SoilTypeTableAdapter()
        Me.cmdPrev = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        CType(Me.VListBlockBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lists, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VComboFamilyBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Combos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VComboGeneraBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.VListSpeciesBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.VListSourceRefBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDead, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        CType(Me.VListSoilTypeBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VListVegetationRegionBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VListClimateZoneBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtPlantCode
        '
        Me.txtPlantCode.Location = New System.Drawing.Point(46, 46)
        Me.txtPlantCode.Name = "txtPlantCode"
        Me.txtPlantCode.Size = New System.Drawing.Size(91, 20)
        Me.txtPlantCode.TabIndex = 1
        '
        'cboBlock
        '
        Me.cboBlock.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboBlock.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboBlock.DataSource = Me.VListBlockBindingSource
        Me.cboBlock.DisplayMember = "Block"
        Me.cboBlock.FormattingEnabled = True
        Me.cboBlock.Location = New System.Drawing.Point(46, 18)
        Me.cboBlock.Name = "cboBlock"
        Me.cboBlock.Size = New System.Drawing.Size(582, 21)
        Me.cboBlock.TabIndex = 0
        Me.cboBlock.ValueMember = "bl_ID"
        '
        'VListBlockBindingSource
        '
        Me.VListBlockBindingSource.DataMember = "v_List_Block"
        Me.VListBlockBindingSource.DataSource = Me.Lists
        '
        'Lists
        '
        Me.Lists.DataSetName = "Lists"
        Me.Lists.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'txtPlantSubCode
        '
        Me.txtPlantSubCode.Location = New System.Drawing.Point(161, 46)
        Me.txtPlantSubCode.MaxLength = 12
        Me.txtPlantSubCode.Name = "txtPlantSubCode"
        Me.txtPlantSubCode.Size = New System.Drawing.Size(120, 20)
        Me.txtPlantSubCode.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(143, 49)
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
        Me.cboFamily.Location = New System.Drawing.Point(94, 19)
        Me.cboFamily.Name = "cboFamily"
        Me.cboFamily.Size = New System.Drawing.Size(155, 21)
        Me.cboFamily.TabIndex = 0
        Me.cboFamily.ValueMember = "fa_ID"
        '
        'VComboFamilyBindingSource
        '
        Me.VComboFamilyBindingSource.DataMember = "v_Combo_Family"
        Me.VComboFamilyBindingSource.DataSource = Me.Combos
        '
        'Combos
        '
        Me.Combos.DataSetName = "Combos"
        Me.Combos.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'cboGenus
        '
        Me.cboGenus.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboGenus.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboGenus.DataSource = Me.VComboGeneraBindingSource
        Me.cboGenus.DisplayMember = "ge_GenusName"
        Me.cboGenus.FormattingEnabled = True
        Me.cboGenus.Location = New System.Drawing.Point(94, 46)
        Me.cboGenus.Name = "cboGenus"
        Me.cboGenus.Size = New System.Drawing.Size(210, 21)
        Me.cboGenus.TabIndex = 2
        Me.cboGenus.ValueMember = "ge_ID"
        '
        'VComboGeneraBindingSource
        '
        Me.VComboGeneraBindingSource.DataMember = "v_Combo_Genera"
        Me.VComboGeneraBindingSource.DataSource = Me.Combos
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(38, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Genus"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 76)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(45, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Species"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 102)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(62, 13)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Subspecies"
        '
        'txtSubSpecies
        '
        Me.txtSubSpecies.Location = New System.Drawing.Point(94, 99)
        Me.txtSubSpecies.MaxLength = 50
        Me.txtSubSpecies.Name = "txtSubSpecies"
        Me.txtSubSpecies.Size = New System.Drawing.Size(210, 20)
        Me.txtSubSpecies.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 128)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(42, 13)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Cultivar"
        '
        'txtCultivar
        '
        Me.txtCultivar.Location = New System.Drawing.Point(94, 125)
        Me.txtCultivar.MaxLength = 50
        Me.txtCultivar.Name = "txtCultivar"
        Me.txtCultivar.Size = New System.Drawing.Size(210, 20)
        Me.txtCultivar.TabIndex = 5
        '
        'lblNomCommonName
        '
        Me.lblNomCommonName.AutoSize = True
        Me.lblNomCommonName.Location = New System.Drawing.Point(310, 22)
        Me.lblNomCommonName.Name = "lblNomCommonName"
        Me.lblNomCommonName.Size = New System.Drawing.Size(79, 13)
        Me.lblNomCommonName.TabIndex = 17
        Me.lblNomCommonName.Text = "Common Name"
        '
        'txtCommonName
        '
        Me.txtCommonName.Location = New System.Drawing.Point(395, 19)
        Me.txtCommonName.MaxLength = 100
        Me.txtCommonName.Name = "txtCommonName"
        Me.txtCommonName.Size = New System.Drawing.Size(156, 20)
        Me.txtCommonName.TabIndex = 7
        '
        'lblCountry
        '
        Me.lblCountry.AutoSize = True
        Me.lblCountry.Location = New System.Drawing.Point(6, 22)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(43, 13)
        Me.lblCountry.TabIndex = 19
        Me.lblCountry.Text = "Country"
        '
        'txtCountry
        '
        Me.txtCountry.Location = New System.Drawing.Point(95, 19)
        Me.txtCountry.MaxLength = 50
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(211, 20)
        Me.txtCountry.TabIndex = 0
        '
        'lblSourceCost
        '
        Me.lblSourceCost.AutoSize = True
        Me.lblSourceCost.Location = New System.Drawing.Point(6, 48)
        Me.lblSourceCost.Name = "lblSourceCost"
        Me.lblSourceCost.Size = New System.Drawing.Size(73, 13)
        Me.lblSourceCost.TabIndex = 21
        Me.lblSourceCost.Text = "Source / Cost"
        '
        'txtStock
        '
        Me.txtStock.Location = New System.Drawing.Point(95, 45)
        Me.txtStock.MaxLength = 50
        Me.txtStock.Name = "txtStock"
        Me.txtStock.Size = New System.Drawing.Size(155, 20)
        Me.txtStock.TabIndex = 1
        '
        'lblPropagation
        '
        Me.lblPropagation.AutoSize = True
        Me.lblPropagation.Location = New System.Drawing.Point(6, 74)
        Me.lblPropagation.Name = "lblPropagation"
        Me.lblPropagation.Size = New System.Drawing.Size(64, 13)
        Me.lblPropagation.TabIndex = 23
        Me.lblPropagation.Text = "Propagation"
        '
        'txtPropagation
        '
        Me.txtPropagation.Location = New System.Drawing.Point(95, 71)
        Me.txtPropagation.MaxLength = 50
        Me.txtPropagation.Name = "txtPropagation"
        Me.txtPropagation.Size = New System.Drawing.Size(211, 20)
        Me.txtPropagation.TabIndex = 3
        '
        'lblGPS
        '
        Me.lblGPS.AutoSize = True
        Me.lblGPS.Location = New System.Drawing.Point(6, 152)
        Me.lblGPS.Name = "lblGPS"
        Me.lblGPS.Size = New System.Drawing.Size(29, 13)
        Me.lblGPS.TabIndex = 25
        Me.lblGPS.Text = "GPS"
        '
        'txtGPS
        '
        Me.txtGPS.Location = New System.Drawing.Point(95, 149)
        Me.txtGPS.MaxLength = 50
        Me.txtGPS.Name = "txtGPS"
        Me.txtGPS.Size = New System.Drawing.Size(108, 20)
        Me.txtGPS.TabIndex = 6
        '
        'lblAccession
        '
        Me.lblAccession.AutoSize = True
        Me.lblAccession.Location = New System.Drawing.Point(6, 100)
        Me.lblAccession.Name = "lblAccession"
        Me.lblAccession.Size = New System.Drawing.Size(56, 13)
        Me.lblAccession.TabIndex = 27
        Me.lblAccession.Text = "Accession"
        '
        'txtAccession
        '
        Me.txtAccession.Location = New System.Drawing.Point(95, 97)
        Me.txtAccession.MaxLength = 50
        Me.txtAccession.Name = "txtAccession"
        Me.txtAccession.Size = New System.Drawing.Size(211, 20)
        Me.txtAccession.TabIndex = 4
        '
        'lblBGIAccession
        '
        Me.lblBGIAccession.AutoSize = True
        Me.lblBGIAccession.Location = New System.Drawing.Point(6, 126)
        Me.lblBGIAccession.Name = "lblBGIAccession"
        Me.lblBGIAccession.Size = New System.Drawing.Size(77, 13)
        Me.lblBGIAccession.TabIndex = 29
        Me.lblBGIAccession.Text = "BGI Accession"
        '
        'txtBGIAccession
        '
        Me.txtBGIAccession.Location = New System.Drawing.Point(95, 123)
        Me.txtBGIAccession.MaxLength = 50
        Me.txtBGIAccession.Name = "txtBGIAccession"
        Me.txtBGIAccession.Size = New System.Drawing.Size(211, 20)
        Me.txtBGIAccession.TabIndex = 5
        '
        'lblAuthority
        '
        Me.lblAuthority.AutoSize = True
        Me.lblAuthority.Location = New System.Drawing.Point(315, 22)
        Me.lblAuthority.Name = "lblAuthority"
        Me.lblAuthority.Size = New System.Drawing.Size(48, 13)
        Me.lblAuthority.TabIndex = 31
        Me.lblAuthority.Text = "Authority"
        '
        'txtAuthority
        '
        Me.txtAuthority.Location = New System.Drawing.Point(404, 19)
        Me.txtAuthority.MaxLength = 50
        Me.txtAuthority.Name = "txtAuthority"
        Me.txtAuthority.Size = New System.Drawing.Size(211, 20)
        Me.txtAuthority.TabIndex = 7
        '
        'lblTextRef
        '
        Me.lblTextRef.AutoSize = True
        Me.lblTextRef.Location = New System.Drawing.Point(315, 48)
        Me.lblTextRef.Name = "lblTextRef"
        Me.lblTextRef.Size = New System.Drawing.Size(48, 13)
        Me.lblTextRef.TabIndex = 33
        Me.lblTextRef.Text = "Text Ref"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(6, 19)
        Me.txtDescription.MaxLength = 250
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescription.Size = New System.Drawing.Size(607, 61)
        Me.txtDescription.TabIndex = 0
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(9, 19)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(604, 82)
        Me.txtNotes.TabIndex = 0
        '
        'clbCollections
        '
        Me.clbCollections.CheckOnClick = True
        Me.clbCollections.FormattingEnabled = True
        Me.clbCollections.Location = New System.Drawing.Point(9, 18)
        Me.clbCollections.Name = "clbCollections"
        Me.clbCollections.ScrollAlwaysVisible = True
        Me.clbCollections.Size = New System.Drawing.Size(604, 169)
        Me.clbCollections.TabIndex = 0
        '
        'clbCollectionIDs
        '
        Me.clbCollectionIDs.FormattingEnabled = True
        Me.clbCollectionIDs.Location = New System.Drawing.Point(-1, 65)
        Me.clbCollectionIDs.Name = "clbCollectionIDs"
        Me.clbCollectionIDs.Size = New System.Drawing.Size(38, 19)
        Me.clbCollectionIDs.TabIndex = 42
        Me.clbCollectionIDs.TabStop = False
        Me.clbCollectionIDs.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdCopy)
        Me.GroupBox1.Controls.Add(Me.cmdChangePlantStatus)
        Me.GroupBox1.Controls.Add(Me.lblPlantStatus)
        Me.GroupBox1.Controls.Add(Me.cmdNextPlantNo)
        Me.GroupBox1.Controls.Add(Me.cboBlock)
        Me.GroupBox1.Controls.Add(Me.txtPlantCode)
        Me.GroupBox1.Controls.Add(Me.txtPlantSubCode)
        Me.GroupBox1.Controls.Add(Me.clbCollectionIDs)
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
        'cmdCopy
        '
        Me.cmdCopy.Location = New System.Drawing.Point(372, 44)
        Me.cmdCopy.Name = "cmdCopy"
        Me.cmdCopy.Size = New System.Drawing.Size(49, 23)
        Me.cmdCopy.TabIndex = 4
        Me.cmdCopy.Text = "Copy"
        Me.cmdCopy.UseVisualStyleBackColor = True
        '
        'cmdChangePlantStatus
        '
        Me.cmdChangePlantStatus.Location = New System.Drawing.Point(427, 44)
        Me.cmdChangePlantStatus.Name = "cmdChangePlantStatus"
        Me.cmdChangePlantStatus.Size = New System.Drawing.Size(92, 23)
        Me.cmdChangePlantStatus.TabIndex = 5
        Me.cmdChangePlantStatus.Text = "Change Status"
        Me.cmdChangePlantStatus.UseVisualStyleBackColor = True
        '
        'lblPlantStatus
        '
        Me.lblPlantStatus.AutoSize = True
        Me.lblPlantStatus.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lblPlantStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPlantStatus.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlantStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlantStatus.Location = New System.Drawing.Point(525, 45)
        Me.lblPlantStatus.Name = "lblPlantStatus"
        Me.lblPlantStatus.Size = New System.Drawing.Size(103, 21)
        Me.lblPlantStatus.TabIndex = 41
        Me.lblPlantStatus.Text = "Plant Status"
        Me.lblPlantStatus.Visible = False
        '
        'cmdNextPlantNo
        '
        Me.cmdNextPlantNo.Location = New System.Drawing.Point(287, 44)
        Me.cmdNextPlantNo.Name = "cmdNextPlantNo"
        Me.cmdNextPlantNo.Size = New System.Drawing.Size(79, 23)
        Me.cmdNextPlantNo.TabIndex = 3
        Me.cmdNextPlantNo.Text = "Next Plant"
        Me.cmdNextPlantNo.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.lblOldName)
        Me.GroupBox2.Controls.Add(Me.txtOldName)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtParentage)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.cmdCommonName)
        Me.GroupBox2.Controls.Add(Me.lblClassification)
        Me.GroupBox2.Controls.Add(Me.cmdFindFamily)
        Me.GroupBox2.Controls.Add(Me.txtCommonName)
        Me.GroupBox2.Controls.Add(Me.cboSpecies)
        Me.GroupBox2.Controls.Add(Me.lblNomCommonName)
        Me.GroupBox2.Controls.Add(Me.cboFamily)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.cboGenus)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.txtSubSpecies)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.txtCultivar)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(618, 200)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Nomenclature"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(310, 128)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(305, 13)
        Me.Label10.TabIndex = 37
        Me.Label10.Text = "(Don't 'quote' cultivar - added automatically for Botanical Name)"
        '
        'lblOldName
        '
        Me.lblOldName.AutoSize = True
        Me.lblOldName.Location = New System.Drawing.Point(310, 49)
        Me.lblOldName.Name = "lblOldName"
        Me.lblOldName.Size = New System.Drawing.Size(81, 13)
        Me.lblOldName.TabIndex = 36
        Me.lblOldName.Text = "Old Plant Name"
        '
        'txtOldName
        '
        Me.txtOldName.Location = New System.Drawing.Point(395, 46)
        Me.txtOldName.MaxLength = 50
        Me.txtOldName.Name = "txtOldName"
        Me.txtOldName.Size = New System.Drawing.Size(211, 20)
        Me.txtOldName.TabIndex = 9
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 154)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 13)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Parentage"
        '
        'txtParentage
        '
        Me.txtParentage.Location = New System.Drawing.Point(94, 151)
        Me.txtParentage.MaxLength = 250
        Me.txtParentage.Multiline = True
        Me.txtParentage.Name = "txtParentage"
        Me.txtParentage.Size = New System.Drawing.Size(512, 35)
        Me.txtParentage.TabIndex = 6
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(310, 76)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(68, 13)
        Me.Label11.TabIndex = 17
        Me.Label11.Text = "Classification"
        '
        'cmdCommonName
        '
        Me.cmdCommonName.Location = New System.Drawing.Point(557, 17)
        Me.cmdCommonName.Name = "cmdCommonName"
        Me.cmdCommonName.Size = New System.Drawing.Size(49, 23)
        Me.cmdCommonName.TabIndex = 8
        Me.cmdCommonName.Text = "Find"
        Me.cmdCommonName.UseVisualStyleBackColor = True
        '
        'lblClassification
        '
        Me.lblClassification.AutoSize = True
        Me.lblClassification.Location = New System.Drawing.Point(392, 76)
        Me.lblClassification.Name = "lblClassification"
        Me.lblClassification.Size = New System.Drawing.Size(68, 13)
        Me.lblClassification.TabIndex = 16
        Me.lblClassification.Text = "Classification"
        '
        'cmdFindFamily
        '
        Me.cmdFindFamily.Location = New System.Drawing.Point(255, 17)
        Me.cmdFindFamily.Name = "cmdFindFamily"
        Me.cmdFindFamily.Size = New System.Drawing.Size(49, 23)
        Me.cmdFindFamily.TabIndex = 1
        Me.cmdFindFamily.Text = "Find"
        Me.cmdFindFamily.UseVisualStyleBackColor = True
        '
        'cboSpecies
        '
        Me.cboSpecies.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboSpecies.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSpecies.DataSource = Me.VListSpeciesBindingSource
        Me.cboSpecies.DisplayMember = "pl_Species"
        Me.cboSpecies.FormattingEnabled = True
        Me.cboSpecies.Location = New System.Drawing.Point(94, 72)
        Me.cboSpecies.Name = "cboSpecies"
        Me.cboSpecies.Size = New System.Drawing.Size(210, 21)
        Me.cboSpecies.TabIndex = 3
        '
        'VListSpeciesBindingSource
        '
        Me.VListSpeciesBindingSource.DataMember = "v_List_Species"
        Me.VListSpeciesBindingSource.DataSource = Me.Combos
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.clbCollections)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(619, 206)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Collections / Plant Groups"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lblGPSWarning)
        Me.GroupBox4.Controls.Add(Me.txtCost)
        Me.GroupBox4.Controls.Add(Me.cboSourceRef)
        Me.GroupBox4.Controls.Add(Me.Label18)
        Me.GroupBox4.Controls.Add(Me.txtCountry)
        Me.GroupBox4.Controls.Add(Me.lblCountry)
        Me.GroupBox4.Controls.Add(Me.txtStock)
        Me.GroupBox4.Controls.Add(Me.lblSourceCost)
        Me.GroupBox4.Controls.Add(Me.txtPropagation)
        Me.GroupBox4.Controls.Add(Me.lblPropagation)
        Me.GroupBox4.Controls.Add(Me.lblTextRef)
        Me.GroupBox4.Controls.Add(Me.txtGPS)
        Me.GroupBox4.Controls.Add(Me.lblGPS)
        Me.GroupBox4.Controls.Add(Me.lblAuthority)
        Me.GroupBox4.Controls.Add(Me.txtAccession)
        Me.GroupBox4.Controls.Add(Me.txtAuthority)
        Me.GroupBox4.Controls.Add(Me.lblAccession)
        Me.GroupBox4.Controls.Add(Me.lblBGIAccession)
        Me.GroupBox4.Controls.Add(Me.txtBGIAccession)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(621, 200)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "General Details"
        '
        'lblGPSWarning
        '
        Me.lblGPSWarning.AutoSize = True
        Me.lblGPSWarning.ForeColor = System.Drawing.Color.Red
        Me.lblGPSWarning.Location = New System.Drawing.Point(6, 172)
        Me.lblGPSWarning.Name = "lblGPSWarning"
        Me.lblGPSWarning.Size = New System.Drawing.Size(224, 13)
        Me.lblGPSWarning.TabIndex = 2
        Me.lblGPSWarning.Text = "Warning: outside the bounds of the Arboretum"
        Me.lblGPSWarning.Visible = False
        '
        'txtCost
        '
        Me.txtCost.Location = New System.Drawing.Point(257, 45)
        Me.txtCost.MaxLength = 50
        Me.txtCost.Name = "txtCost"
        Me.txtCost.Size = New System.Drawing.Size(48, 20)
        Me.txtCost.TabIndex = 2
        '
        'cboSourceRef
        '
        Me.cboSourceRef.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboSourceRef.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSourceRef.DataSource = Me.VListSourceRefBindingSource
        Me.cboSourceRef.DisplayMember = "pl_SourceRef"
        Me.cboSourceRef.FormattingEnabled = True
        Me.cboSourceRef.Location = New System.Drawing.Point(404, 45)
        Me.cboSourceRef.Name = "cboSourceRef"
        Me.cboSourceRef.Size = New System.Drawing.Size(210, 21)
        Me.cboSourceRef.TabIndex = 8
        '
        'VListSourceRefBindingSource
        '
        Me.VListSourceRefBindingSource.DataMember = "v_List_SourceRef"
        Me.VListSourceRefBindingSource.DataSource = Me.Combos
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(208, 152)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(97, 13)
        Me.Label18.TabIndex = 34
        Me.Label18.Text = "OS Grid Reference"
        '
        'cmdMap
        '
        Me.cmdMap.Location = New System.Drawing.Point(333, 384)
        Me.cmdMap.Name = "cmdMap"
        Me.cmdMap.Size = New System.Drawing.Size(75, 23)
        Me.cmdMap.TabIndex = 8
        Me.cmdMap.Text = "Map"
        Me.cmdMap.UseVisualStyleBackColor = True
        '
        'lblDead
        '
        Me.lblDead.AutoSize = True
        Me.lblDead.Location = New System.Drawing.Point(162, 389)
        Me.lblDead.Name = "lblDead"
        Me.lblDead.Size = New System.Drawing.Size(145, 13)
        Me.lblDead.TabIndex = 36
        Me.lblDead.Text = "This Plant is marked as Dead"
        Me.lblDead.Visible = False
        '
        'picDead
        '
        Me.picDead.Image = CType(resources.GetObject("picDead.Image"), System.Drawing.Image)
        Me.picDead.Location = New System.Drawing.Point(306, 390)
        Me.picDead.Name = "picDead"
        Me.picDead.Size = New System.Drawing.Size(12, 12)
        Me.picDead.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picDead.TabIndex = 35
        Me.picDead.TabStop = False
        Me.picDead.Visible = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtNotes)
        Me.GroupBox5.Location = New System.Drawing.Point(5, 96)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(619, 113)
        Me.GroupBox5.TabIndex = 3
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Notes"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.txtDescription)
        Me.GroupBox6.Location = New System.Drawing.Point(5, 3)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(619, 87)
        Me.GroupBox6.TabIndex = 2
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Description"
        '
        'cmdViewPicture
        '
        Me.cmdViewPicture.Location = New System.Drawing.Point(190, 177)
        Me.cmdViewPicture.Name = "cmdViewPicture"
        Me.cmdViewPicture.Size = New System.Drawing.Size(49, 23)
        Me.cmdViewPicture.TabIndex = 4
        Me.cmdViewPicture.Text = "View"
        Me.cmdViewPicture.UseVisualStyleBackColor = True
        '
        'cmdAction
        '
        Me.cmdAction.Location = New System.Drawing.Point(495, 384)
        Me.cmdAction.Name = "cmdAction"
        Me.cmdAction.Size = New System.Drawing.Size(75, 23)
        Me.cmdAction.TabIndex = 10
        Me.cmdAction.Text = "Save"
        Me.cmdAction.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(576, 384)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 11
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdPrint
        '
        Me.cmdPrint.Location = New System.Drawing.Point(414, 384)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(75, 23)
        Me.cmdPrint.TabIndex = 9
        Me.cmdPrint.Text = "Print"
        Me.cmdPrint.UseVisualStyleBackColor = True
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog"
        Me.OpenFileDialog.Filter = "Picture Files (*.bmp; *.jpg; *.png; *.tif)|*.bmp;*.jpg;*.png;*.tif"
        Me.OpenFileDialog.Title = "Select Picture File"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(12, 140)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(640, 238)
        Me.TabControl1.TabIndex = 6
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(632, 212)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Nomenclature"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(632, 212)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Details"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox6)
        Me.TabPage3.Controls.Add(Me.GroupBox5)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(632, 212)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Description"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.GroupBox9)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(632, 212)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Origin"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.cboSoilType)
        Me.GroupBox9.Controls.Add(Me.cboVegetationRegion)
        Me.GroupBox9.Controls.Add(Me.Label17)
        Me.GroupBox9.Controls.Add(Me.cboClimateZone)
        Me.GroupBox9.Controls.Add(Me.txtEnvironmentNotes)
        Me.GroupBox9.Controls.Add(Me.Label16)
        Me.GroupBox9.Controls.Add(Me.Label15)
        Me.GroupBox9.Controls.Add(Me.Label14)
        Me.GroupBox9.Controls.Add(Me.Label13)
        Me.GroupBox9.Controls.Add(Me.txtWhereCollected)
        Me.GroupBox9.Controls.Add(Me.Label12)
        Me.GroupBox9.Controls.Add(Me.txtAltitudeFound)
        Me.GroupBox9.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(623, 200)
        Me.GroupBox9.TabIndex = 45
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Origin of Plant"
        '
        'cboSoilType
        '
        Me.cboSoilType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboSoilType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSoilType.DataSource = Me.VListSoilTypeBindingSource
        Me.cboSoilType.DisplayMember = "so_name"
        Me.cboSoilType.FormattingEnabled = True
        Me.cboSoilType.Location = New System.Drawing.Point(413, 44)
        Me.cboSoilType.Name = "cboSoilType"
        Me.cboSoilType.Size = New System.Drawing.Size(200, 21)
        Me.cboSoilType.TabIndex = 2
        Me.cboSoilType.ValueMember = "so_id"
        '
        'VListSoilTypeBindingSource
        '
        Me.VListSoilTypeBindingSource.DataMember = "v_List_SoilType"
        Me.VListSoilTypeBindingSource.DataSource = Me.Lists
        '
        'cboVegetationRegion
        '
        Me.cboVegetationRegion.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboVegetationRegion.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboVegetationRegion.DataSource = Me.VListVegetationRegionBindingSource
        Me.cboVegetationRegion.DisplayMember = "vr_name"
        Me.cboVegetationRegion.FormattingEnabled = True
        Me.cboVegetationRegion.Location = New System.Drawing.Point(413, 71)
        Me.cboVegetationRegion.Name = "cboVegetationRegion"
        Me.cboVegetationRegion.Size = New System.Drawing.Size(200, 21)
        Me.cboVegetationRegion.TabIndex = 4
        Me.cboVegetationRegion.ValueMember = "vr_id"
        '
        'VListVegetationRegionBindingSource
        '
        Me.VListVegetationRegionBindingSource.DataMember = "v_List_VegetationRegion"
        Me.VListVegetationRegionBindingSource.DataSource = Me.Lists
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(312, 74)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(95, 13)
        Me.Label17.TabIndex = 48
        Me.Label17.Text = "Vegetation Region"
        '
        'cboClimateZone
        '
        Me.cboClimateZone.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboClimateZone.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboClimateZone.DataSource = Me.VListClimateZoneBindingSource
        Me.cboClimateZone.DisplayMember = "cz_name"
        Me.cboClimateZone.FormattingEnabled = True
        Me.cboClimateZone.Location = New System.Drawing.Point(95, 71)
        Me.cboClimateZone.Name = "cboClimateZone"
        Me.cboClimateZone.Size = New System.Drawing.Size(212, 21)
        Me.cboClimateZone.TabIndex = 3
        Me.cboClimateZone.ValueMember = "cz_id"
        '
        'VListClimateZoneBindingSource
        '
        Me.VListClimateZoneBindingSource.DataMember = "v_List_ClimateZone"
        Me.VListClimateZoneBindingSource.DataSource = Me.Lists
        '
        'txtEnvironmentNotes
        '
        Me.txtEnvironmentNotes.Location = New System.Drawing.Point(6, 111)
        Me.txtEnvironmentNotes.Multiline = True
        Me.txtEnvironmentNotes.Name = "txtEnvironmentNotes"
        Me.txtEnvironmentNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtEnvironmentNotes.Size = New System.Drawing.Size(607, 83)
        Me.txtEnvironmentNotes.TabIndex = 5
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(3, 95)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(97, 13)
        Me.Label16.TabIndex = 44
        Me.Label16.Text = "Environment Notes"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 74)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(69, 13)
        Me.Label15.TabIndex = 43
        Me.Label15.Text = "Climate Zone"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(313, 48)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(51, 13)
        Me.Label14.TabIndex = 42
        Me.Label14.Text = "Soil Type"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 48)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(75, 13)
        Me.Label13.TabIndex = 41
        Me.Label13.Text = "Altitude Found"
        '
        'txtWhereCollected
        '
        Me.txtWhereCollected.Location = New System.Drawing.Point(95, 19)
        Me.txtWhereCollected.MaxLength = 100
        Me.txtWhereCollected.Name = "txtWhereCollected"
        Me.txtWhereCollected.Size = New System.Drawing.Size(518, 20)
        Me.txtWhereCollected.TabIndex = 0
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 22)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(86, 13)
        Me.Label12.TabIndex = 40
        Me.Label12.Text = "Where Collected"
        '
        'txtAltitudeFound
        '
        Me.txtAltitudeFound.Location = New System.Drawing.Point(95, 45)
        Me.txtAltitudeFound.MaxLength = 50
        Me.txtAltitudeFound.Name = "txtAltitudeFound"
        Me.txtAltitudeFound.Size = New System.Drawing.Size(212, 20)
        Me.txtAltitudeFound.TabIndex = 1
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GroupBox3)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(632, 212)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Collections"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.GroupBox7)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(632, 212)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Pictures"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.cmdDeletePicture)
        Me.GroupBox7.Controls.Add(Me.grdData)
        Me.GroupBox7.Controls.Add(Me.cmdAddPicture)
        Me.GroupBox7.Controls.Add(Me.cmdEditPicture)
        Me.GroupBox7.Controls.Add(Me.cmdViewPicture)
        Me.GroupBox7.Location = New System.Drawing.Point(5, 3)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(619, 206)
        Me.GroupBox7.TabIndex = 5
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Pictures"
        '
        'cmdDeletePicture
        '
        Me.cmdDeletePicture.Location = New System.Drawing.Point(116, 177)
        Me.cmdDeletePicture.Name = "cmdDeletePicture"
        Me.cmdDeletePicture.Size = New System.Drawing.Size(49, 23)
        Me.cmdDeletePicture.TabIndex = 3
        Me.cmdDeletePicture.Text = "Delete"
        Me.cmdDeletePicture.UseVisualStyleBackColor = True
        '
        'grdData
        '
        Me.grdData.AllowUserToAddRows = False
        Me.grdData.AllowUserToDeleteRows = False
        Me.grdData.AllowUserToResizeRows = False
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Info
        Me.grdData.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle10
        Me.grdData.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdData.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdData.CausesValidation = False
        Me.grdData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.pi_id, Me.pi_plant_id, Me.Primary, Me.Caption, Me.PictureFile, Me.Changed})
        Me.grdData.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdData.Location = New System.Drawing.Point(6, 19)
        Me.grdData.MultiSelect = False
        Me.grdData.Name = "grdData"
        Me.grdData.ReadOnly = True
        Me.grdData.RowHeadersWidth = 31
        Me.grdData.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdData.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdData.Size = New System.Drawing.Size(607, 152)
        Me.grdData.StandardTab = True
        Me.grdData.TabIndex = 0
        '
        'pi_id
        '
        Me.pi_id.HeaderText = "pi_id"
        Me.pi_id.Name = "pi_id"
        Me.pi_id.ReadOnly = True
        Me.pi_id.Visible = False
        Me.pi_id.Width = 54
        '
        'pi_plant_id
        '
        Me.pi_plant_id.HeaderText = "pi_plant_id"
        Me.pi_plant_id.Name = "pi_plant_id"
        Me.pi_plant_id.ReadOnly = True
        Me.pi_plant_id.Visible = False
        Me.pi_plant_id.Width = 83
        '
        'Primary
        '
        Me.Primary.HeaderText = "Primary"
        Me.Primary.Name = "Primary"
        Me.Primary.ReadOnly = True
        Me.Primary.Width = 66
        '
        'Caption
        '
        Me.Caption.HeaderText = "Caption"
        Me.Caption.Name = "Caption"
        Me.Caption.ReadOnly = True
        Me.Caption.Width = 68
        '
        'PictureFile
        '
        Me.PictureFile.HeaderText = "Picture File"
        Me.PictureFile.Name = "PictureFile"
        Me.PictureFile.ReadOnly = True
        Me.PictureFile.Width = 84
        '
        'Changed
        '
        Me.Changed.HeaderText = "Changed"
        Me.Changed.Name = "Changed"
        Me.Changed.ReadOnly = True
        Me.Changed.Visible = False
        Me.Changed.Width = 75
        '
        'cmdAddPicture
        '
        Me.cmdAddPicture.Location = New System.Drawing.Point(6, 177)
        Me.cmdAddPicture.Name = "cmdAddPicture"
        Me.cmdAddPicture.Size = New System.Drawing.Size(49, 23)
        Me.cmdAddPicture.TabIndex = 1
        Me.cmdAddPicture.Text = "Add"
        Me.cmdAddPicture.UseVisualStyleBackColor = True
        '
        'cmdEditPicture
        '
        Me.cmdEditPicture.Location = New System.Drawing.Point(61, 177)
        Me.cmdEditPicture.Name = "cmdEditPicture"
        Me.cmdEditPicture.Size = New System.Drawing.Size(49, 23)
        Me.cmdEditPicture.TabIndex = 2
        Me.cmdEditPicture.Text = "Edit"
        Me.cmdEditPicture.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.txtBotanicalName)
        Me.GroupBox8.Controls.Add(Me.lblCommonName)
        Me.GroupBox8.Location = New System.Drawing.Point(12, 98)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(640, 36)
        Me.GroupBox8.TabIndex = 1
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Botanical Name"
        '
        'txtBotanicalName
        '
        Me.txtBotanicalName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBotanicalName.Location = New System.Drawing.Point(9, 16)
        Me.txtBotanicalName.Name = "txtBotanicalName"
        Me.txtBotanicalName.ReadOnly = True
        Me.txtBotanicalName.Size = New System.Drawing.Size(308, 13)
        Me.txtBotanicalName.TabIndex = 3
        Me.txtBotanicalName.TabStop = False
        '
        'lblCommonName
        '
        Me.lblCommonName.Location = New System.Drawing.Point(323, 16)
        Me.lblCommonName.Name = "lblCommonName"
        Me.lblCommonName.Size = New System.Drawing.Size(308, 13)
        Me.lblCommonName.TabIndex = 2
        Me.lblCommonName.Text = "Common Name"
        Me.lblCommonName.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'V_Combo_FamilyTableAdapter
        '
        Me.V_Combo_FamilyTableAdapter.ClearBeforeFill = True
        '
        'V_Combo_GeneraTableAdapter
        '
        Me.V_Combo_GeneraTableAdapter.ClearBeforeFill = True
        '
        'V_List_BlockTableAdapter
        '
        Me.V_List_BlockTableAdapter.ClearBeforeFill = True
        '
        'V_List_SpeciesTableAdapter
        '
        Me.V_List_SpeciesTableAdapter.ClearBeforeFill = True
        '
        'V_List_SourceRefTableAdapter
        '
        Me.V_List_SourceRefTableAdapter.ClearBeforeFill = True
        '
        'V_List_ClimateZoneTableAdapter
        '
        Me.V_List_ClimateZoneTableAdapter.ClearBeforeFill = True
        '
        'V_List_VegetationRegionTableAdapter
        '
        Me.V_List_VegetationRegionTableAdapter.ClearBeforeFill = True
        '
        'V_List_SoilTypeTableAdapter
        '
        Me.V_List_SoilTypeTableAdapter.ClearBeforeFill = True
        '
        'cmdPrev
        '
        Me.cmdPrev.Location = New System.Drawing.Point(12, 384)
        Me.cmdPrev.Name = "cmdPrev"
        Me.cmdPrev.Size = New System.Drawing.Size(69, 23)
        Me.cmdPrev.TabIndex = 37
        Me.cmdPrev.Text = "< Prev (F7)"
        Me.cmdPrev.UseVisualStyleBackColor = True
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(87, 384)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(69, 23)
        Me.cmdNext.TabIndex = 38
        Me.cmdNext.Text = "(F8) Next >"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'dlgPlant
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(663, 420)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.cmdPrev)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdMap)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lblDead)
        Me.Controls.Add(Me.picDead)
        Me.Controls.Add(Me.cmdAction)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgPlant"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Plant Details"
        CType(Me.VListBlockBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lists, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VComboFamilyBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Combos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VComboGeneraBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.VListSpeciesBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.VListSourceRefBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDead, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        CType(Me.VListSoilTypeBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VListVegetationRegionBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VListClimateZoneBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


    Friend WithEvents txtPlantCode As System.Windows.Forms.TextBox
    Friend WithEvents cboBlock As System.Windows.Forms.ComboBox
    Friend WithEvents txtPlantSubCode As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboFamily As System.Windows.Forms.ComboBox
    Friend WithEvents cboGenus As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtSubSpecies As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtCultivar As System.Windows.Forms.TextBox
    Friend WithEvents lblNomCommonName As System.Windows.Forms.Label
    Friend WithEvents txtCommonName As System.Windows.Forms.TextBox
    Friend WithEvents lblCountry As System.Windows.Forms.Label
    Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Friend WithEvents lblSourceCost As System.Windows.Forms.Label
    Friend WithEvents txtStock As System.Windows.Forms.TextBox
    Friend WithEvents lblPropagation As System.Windows.Forms.Label
    Friend WithEvents txtPropagation As System.Windows.Forms.TextBox
    Friend WithEvents lblGPS As System.Windows.Forms.Label
    Friend WithEvents txtGPS As System.Windows.Forms.TextBox
    Friend WithEvents lblAccession As System.Windows.Forms.Label
    Friend WithEvents txtAccession As System.Windows.Forms.TextBox
    Friend WithEvents lblBGIAccession As System.Windows.Forms.Label
    Friend WithEvents txtBGIAccession As System.Windows.Forms.TextBox
    Friend WithEvents lblAuthority As System.Windows.Forms.Label
    Friend WithEvents txtAuthority As System.Windows.Forms.TextBox
    Friend WithEvents lblTextRef As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents clbCollections As System.Windows.Forms.CheckedListBox
    Friend WithEvents clbCollectionIDs As System.Windows.Forms.CheckedListBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdAction As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdNextPlantNo As System.Windows.Forms.Button
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents cboSpecies As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblPlantStatus As System.Windows.Forms.Label
    Friend WithEvents cmdChangePlantStatus As System.Windows.Forms.Button
    Friend WithEvents cmdCommonName As System.Windows.Forms.Button
    Friend WithEvents cmdMap As System.Windows.Forms.Button
    Friend WithEvents cmdViewPicture As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblDead As System.Windows.Forms.Label
    Friend WithEvents picDead As System.Windows.Forms.PictureBox
    Friend WithEvents cmdCopy As System.Windows.Forms.Button
    Friend WithEvents cmdFindFamily As System.Windows.Forms.Button
    Friend WithEvents cboSourceRef As System.Windows.Forms.ComboBox

    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblClassification As System.Windows.Forms.Label
    Friend WithEvents txtCost As System.Windows.Forms.TextBox
    Friend WithEvents lblOldName As System.Windows.Forms.Label
    Friend WithEvents txtOldName As System.Windows.Forms.TextBox
    Friend WithEvents txtParentage As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdDeletePicture As System.Windows.Forms.Button
    Friend WithEvents cmdEditPicture As System.Windows.Forms.Button
    Friend WithEvents cmdAddPicture As System.Windows.Forms.Button
    Friend WithEvents grdData As System.Windows.Forms.DataGridView
    Friend WithEvents PiprimaryDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pi_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pi_plant_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Primary As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Caption As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PictureFile As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Changed As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCommonName As System.Windows.Forms.Label
    Friend WithEvents txtBotanicalName As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblGPSWarning As System.Windows.Forms.Label
    Friend WithEvents Combos As ArboretumDB.Combos
    Friend WithEvents VComboFamilyBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Combo_FamilyTableAdapter As ArboretumDB.CombosTableAdapters.v_Combo_FamilyTableAdapter
    Friend WithEvents VComboGeneraBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Combo_GeneraTableAdapter As ArboretumDB.CombosTableAdapters.v_Combo_GeneraTableAdapter
    Friend WithEvents Lists As ArboretumDB.Lists
    Friend WithEvents VListBlockBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_List_BlockTableAdapter As ArboretumDB.ListsTableAdapters.v_List_BlockTableAdapter
    Friend WithEvents VListSpeciesBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_List_SpeciesTableAdapter As ArboretumDB.CombosTableAdapters.v_List_SpeciesTableAdapter
    Friend WithEvents VListSourceRefBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_List_SourceRefTableAdapter As ArboretumDB.CombosTableAdapters.v_List_SourceRefTableAdapter
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents txtEnvironmentNotes As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtWhereCollected As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtAltitudeFound As System.Windows.Forms.TextBox
    Friend WithEvents cboVegetationRegion As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cboClimateZone As System.Windows.Forms.ComboBox
    Friend WithEvents VListClimateZoneBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_List_ClimateZoneTableAdapter As ArboretumDB.ListsTableAdapters.v_List_ClimateZoneTableAdapter
    Friend WithEvents VListVegetationRegionBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_List_VegetationRegionTableAdapter As ArboretumDB.ListsTableAdapters.v_List_VegetationRegionTableAdapter
    Friend WithEvents cboSoilType As System.Windows.Forms.ComboBox
    Friend WithEvents VListSoilTypeBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_List_SoilTypeTableAdapter As ArboretumDB.ListsTableAdapters.v_List_SoilTypeTableAdapter
    Friend WithEvents cmdPrev As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
End Class
