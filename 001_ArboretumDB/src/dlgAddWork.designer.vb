<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgAddWork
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboStaff = New System.Windows.Forms.ComboBox()
        Me.VListStaffBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Lists = New ArboretumDB.Lists()
        Me.lblStaff = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.cmdSelect = New System.Windows.Forms.Button()
        Me.cmdAction = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblGPS = New System.Windows.Forms.Label()
        Me.lblBotanicalName = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblHeight = New System.Windows.Forms.Label()
        Me.lblAgeClass = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblCommonName = New System.Windows.Forms.Label()
        Me.lblCommonName1 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.clbRequiredWork = New System.Windows.Forms.CheckedListBox()
        Me.clbRequiredWorkCodes = New System.Windows.Forms.CheckedListBox()
        Me.clbRequiredWorkDescriptions = New System.Windows.Forms.CheckedListBox()
        Me.V_Combo_BlockTableAdapter = New ArboretumDB.CombosTableAdapters.v_Combo_BlockTableAdapter()
        Me.V_List_StaffTableAdapter = New ArboretumDB.ListsTableAdapters.v_List_StaffTableAdapter()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtWorkComment = New System.Windows.Forms.TextBox()
        CType(Me.VComboBlockBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Combos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.VListStaffBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lists, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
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
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboStaff)
        Me.GroupBox1.Controls.Add(Me.lblStaff)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.dtpDate)
        Me.GroupBox1.Controls.Add(Me.cmdSelect)
        Me.GroupBox1.Controls.Add(Me.cboBlock)
        Me.GroupBox1.Controls.Add(Me.txtPlantCode)
        Me.GroupBox1.Controls.Add(Me.txtPlantSubCode)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(638, 80)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Plant Identification"
        '
        'cboStaff
        '
        Me.cboStaff.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboStaff.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboStaff.DataSource = Me.VListStaffBindingSource
        Me.cboStaff.DisplayMember = "st_name"
        Me.cboStaff.FormattingEnabled = True
        Me.cboStaff.Location = New System.Drawing.Point(472, 46)
        Me.cboStaff.Name = "cboStaff"
        Me.cboStaff.Size = New System.Drawing.Size(156, 21)
        Me.cboStaff.TabIndex = 5
        Me.cboStaff.ValueMember = "st_id"
        '
        'VListStaffBindingSource
        '
        Me.VListStaffBindingSource.DataMember = "v_List_Staff"
        Me.VListStaffBindingSource.DataSource = Me.Lists
        '
        'Lists
        '
        Me.Lists.DataSetName = "Lists"
        Me.Lists.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'lblStaff
        '
        Me.lblStaff.AutoSize = True
        Me.lblStaff.Location = New System.Drawing.Point(437, 49)
        Me.lblStaff.Name = "lblStaff"
        Me.lblStaff.Size = New System.Drawing.Size(30, 13)
        Me.lblStaff.TabIndex = 20
        Me.lblStaff.Text = "Who"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(310, 49)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(30, 13)
        Me.Label22.TabIndex = 18
        Me.Label22.Text = "Date"
        '
        'dtpDate
        '
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDate.Location = New System.Drawing.Point(346, 45)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(85, 20)
        Me.dtpDate.TabIndex = 4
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
        'cmdAction
        '
        Me.cmdAction.Location = New System.Drawing.Point(484, 310)
        Me.cmdAction.Name = "cmdAction"
        Me.cmdAction.Size = New System.Drawing.Size(75, 23)
        Me.cmdAction.TabIndex = 6
        Me.cmdAction.Text = "Save"
        Me.cmdAction.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(565, 310)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(82, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Botanical Name"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "GPS"
        '
        'lblGPS
        '
        Me.lblGPS.AutoSize = True
        Me.lblGPS.Location = New System.Drawing.Point(91, 76)
        Me.lblGPS.Name = "lblGPS"
        Me.lblGPS.Size = New System.Drawing.Size(29, 13)
        Me.lblGPS.TabIndex = 16
        Me.lblGPS.Text = "GPS"
        '
        'lblBotanicalName
        '
        Me.lblBotanicalName.AutoSize = True
        Me.lblBotanicalName.Location = New System.Drawing.Point(91, 25)
        Me.lblBotanicalName.Name = "lblBotanicalName"
        Me.lblBotanicalName.Size = New System.Drawing.Size(79, 13)
        Me.lblBotanicalName.TabIndex = 17
        Me.lblBotanicalName.Text = "BotanicalName"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblHeight)
        Me.GroupBox2.Controls.Add(Me.lblAgeClass)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.lblCommonName)
        Me.GroupBox2.Controls.Add(Me.lblGPS)
        Me.GroupBox2.Controls.Add(Me.lblCommonName1)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.lblBotanicalName)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 98)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(316, 206)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Plant Details"
        '
        'lblHeight
        '
        Me.lblHeight.AutoSize = True
        Me.lblHeight.Location = New System.Drawing.Point(91, 100)
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.Size = New System.Drawing.Size(48, 13)
        Me.lblHeight.TabIndex = 23
        Me.lblHeight.Text = "lblHeight"
        '
        'lblAgeClass
        '
        Me.lblAgeClass.AutoSize = True
        Me.lblAgeClass.Location = New System.Drawing.Point(91, 126)
        Me.lblAgeClass.Name = "lblAgeClass"
        Me.lblAgeClass.Size = New System.Drawing.Size(61, 13)
        Me.lblAgeClass.TabIndex = 21
        Me.lblAgeClass.Text = "lblAgeClass"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 100)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(38, 13)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "Height"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 126)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(54, 13)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Age Class"
        '
        'lblCommonName
        '
        Me.lblCommonName.AutoSize = True
        Me.lblCommonName.Location = New System.Drawing.Point(91, 50)
        Me.lblCommonName.Name = "lblCommonName"
        Me.lblCommonName.Size = New System.Drawing.Size(76, 13)
        Me.lblCommonName.TabIndex = 19
        Me.lblCommonName.Text = "CommonName"
        '
        'lblCommonName1
        '
        Me.lblCommonName1.AutoSize = True
        Me.lblCommonName1.Location = New System.Drawing.Point(6, 50)
        Me.lblCommonName1.Name = "lblCommonName1"
        Me.lblCommonName1.Size = New System.Drawing.Size(79, 13)
        Me.lblCommonName1.TabIndex = 18
        Me.lblCommonName1.Text = "Common Name"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtWorkComment)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.clbRequiredWork)
        Me.GroupBox3.Location = New System.Drawing.Point(334, 98)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(316, 206)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Work Required"
        '
        'clbRequiredWork
        '
        Me.clbRequiredWork.CheckOnClick = True
        Me.clbRequiredWork.FormattingEnabled = True
        Me.clbRequiredWork.Location = New System.Drawing.Point(11, 15)
        Me.clbRequiredWork.Name = "clbRequiredWork"
        Me.clbRequiredWork.ScrollAlwaysVisible = True
        Me.clbRequiredWork.Size = New System.Drawing.Size(295, 139)
        Me.clbRequiredWork.TabIndex = 0
        '
        'clbRequiredWorkCodes
        '
        Me.clbRequiredWorkCodes.FormattingEnabled = True
        Me.clbRequiredWorkCodes.Location = New System.Drawing.Point(12, 314)
        Me.clbRequiredWorkCodes.Name = "clbRequiredWorkCodes"
        Me.clbRequiredWorkCodes.Size = New System.Drawing.Size(134, 19)
        Me.clbRequiredWorkCodes.TabIndex = 43
        Me.clbRequiredWorkCodes.TabStop = False
        Me.clbRequiredWorkCodes.Visible = False
        '
        'clbRequiredWorkDescriptions
        '
        Me.clbRequiredWorkDescriptions.FormattingEnabled = True
        Me.clbRequiredWorkDescriptions.Location = New System.Drawing.Point(155, 314)
        Me.clbRequiredWorkDescriptions.Name = "clbRequiredWorkDescriptions"
        Me.clbRequiredWorkDescriptions.Size = New System.Drawing.Size(134, 19)
        Me.clbRequiredWorkDescriptions.TabIndex = 44
        Me.clbRequiredWorkDescriptions.TabStop = False
        Me.clbRequiredWorkDescriptions.Visible = False
        '
        'V_Combo_BlockTableAdapter
        '
        Me.V_Combo_BlockTableAdapter.ClearBeforeFill = True
        '
        'V_List_StaffTableAdapter
        '
        Me.V_List_StaffTableAdapter.ClearBeforeFill = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 157)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Work Comment"
        '
        'txtWorkComment
        '
        Me.txtWorkComment.Location = New System.Drawing.Point(11, 173)
        Me.txtWorkComment.MaxLength = 80
        Me.txtWorkComment.Name = "txtWorkComment"
        Me.txtWorkComment.Size = New System.Drawing.Size(295, 20)
        Me.txtWorkComment.TabIndex = 1
        '
        'dlgAddWork
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(661, 348)
        Me.Controls.Add(Me.clbRequiredWorkDescriptions)
        Me.Controls.Add(Me.clbRequiredWorkCodes)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdAction)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgAddWork"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add to Work Schedule"
        CType(Me.VComboBlockBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Combos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.VListStaffBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lists, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtPlantCode As System.Windows.Forms.TextBox
    Friend WithEvents cboBlock As System.Windows.Forms.ComboBox
    Friend WithEvents txtPlantSubCode As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdAction As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSelect As System.Windows.Forms.Button
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblGPS As System.Windows.Forms.Label
    Friend WithEvents lblBotanicalName As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents clbRequiredWork As System.Windows.Forms.CheckedListBox
    Friend WithEvents clbRequiredWorkCodes As System.Windows.Forms.CheckedListBox
    Friend WithEvents cboStaff As System.Windows.Forms.ComboBox
    Friend WithEvents lblStaff As System.Windows.Forms.Label
    Friend WithEvents clbRequiredWorkDescriptions As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblCommonName As System.Windows.Forms.Label
    Friend WithEvents lblCommonName1 As System.Windows.Forms.Label
    Friend WithEvents Combos As ArboretumDB.Combos
    Friend WithEvents VComboBlockBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_Combo_BlockTableAdapter As ArboretumDB.CombosTableAdapters.v_Combo_BlockTableAdapter
    Friend WithEvents Lists As ArboretumDB.Lists
    Friend WithEvents VListStaffBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents V_List_StaffTableAdapter As ArboretumDB.ListsTableAdapters.v_List_StaffTableAdapter
    Friend WithEvents lblHeight As System.Windows.Forms.Label
    Friend WithEvents lblAgeClass As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtWorkComment As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
