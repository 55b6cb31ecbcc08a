<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgSettings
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
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.fraRegisteredOptions = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtReportTagLine = New System.Windows.Forms.TextBox()
        Me.fraMeasurementPrecision = New System.Windows.Forms.GroupBox()
        Me.cboDiameter = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboGirth = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboCrown = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboHeight = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.fraPocketGIS = New System.Windows.Forms.GroupBox()
        Me.cmdShowGrid = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtPGISCoordinates = New System.Windows.Forms.TextBox()
        Me.lblSchema = New System.Windows.Forms.Label()
        Me.txtPGISSchema = New System.Windows.Forms.TextBox()
        Me.fraDisplayOptions = New System.Windows.Forms.GroupBox()
        Me.optPlantNumberLength5 = New System.Windows.Forms.RadioButton()
        Me.optPlantNumberLength4 = New System.Windows.Forms.RadioButton()
        Me.optPlantNumberLength3 = New System.Windows.Forms.RadioButton()
        Me.cmdFolderSelect = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtDefaultPictureFolder = New System.Windows.Forms.TextBox()
        Me.chkShowPlantNumberWithleadingZeroes = New System.Windows.Forms.CheckBox()
        Me.FBDPictures = New System.Windows.Forms.FolderBrowserDialog()
        Me.fraRegisteredOptions.SuspendLayout
        Me.fraMeasurementPrecision.SuspendLayout
        Me.fraPocketGIS.SuspendLayout
        Me.fraDisplayOptions.SuspendLayout
        Me.SuspendLayout
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(364, 413)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(76, 22)
        Me.OK_Button.TabIndex = 5
        Me.OK_Button.Text = "Save"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(446, 413)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(76, 22)
        Me.Cancel_Button.TabIndex = 6
        Me.Cancel_Button.Text = "Cancel"
        '
        'fraRegisteredOptions
        '
        Me.fraRegisteredOptions.Controls.Add(Me.Label3)
        Me.fraRegisteredOptions.Controls.Add(Me.txtReportTagLine)
        Me.fraRegisteredOptions.Location = New System.Drawing.Point(13, 12)
        Me.fraRegisteredOptions.Name = "fraRegisteredOptions"
        Me.fraRegisteredOptions.Size = New System.Drawing.Size(509, 57)
        Me.fraRegisteredOptions.TabIndex = 1
        Me.fraRegisteredOptions.TabStop = false
        Me.fraRegisteredOptions.Text = "Registered Options (available once Registration Details have been saved)"
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.Location = New System.Drawing.Point(12, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Report Tag Line"
        '
        'txtReportTagLine
        '
        Me.txtReportTagLine.Location = New System.Drawing.Point(111, 18)
        Me.txtReportTagLine.MaxLength = 80
        Me.txtReportTagLine.Name = "txtReportTagLine"
        Me.txtReportTagLine.Size = New System.Drawing.Size(382, 20)
        Me.txtReportTagLine.TabIndex = 0
        '
        'fraMeasurementPrecision
        '
        Me.fraMeasurementPrecision.Controls.Add(Me.cboDiameter)
        Me.fraMeasurementPrecision.Controls.Add(Me.Label8)
        Me.fraMeasurementPrecision.Controls.Add(Me.cboGirth)
        Me.fraMeasurementPrecision.Controls.Add(Me.Label7)
        Me.fraMeasurementPrecision.Controls.Add(Me.cboCrown)
        Me.fraMeasurementPrecision.Controls.Add(Me.Label6)
        Me.fraMeasurementPrecision.Controls.Add(Me.cboHeight)
        Me.fraMeasurementPrecision.Controls.Add(Me.Label4)
        Me.fraMeasurementPrecision.Controls.Add(Me.Label2)
        Me.fraMeasurementPrecision.Location = New System.Drawing.Point(13, 213)
        Me.fraMeasurementPrecision.Name = "fraMeasurementPrecision"
        Me.fraMeasurementPrecision.Size = New System.Drawing.Size(509, 75)
        Me.fraMeasurementPrecision.TabIndex = 3
        Me.fraMeasurementPrecision.TabStop = false
        Me.fraMeasurementPrecision.Text = "Measurement Precision"
        '
        'cboDiameter
        '
        Me.cboDiameter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDiameter.FormattingEnabled = true
        Me.cboDiameter.Items.AddRange(New Object() {"0", "1", "2"})
        Me.cboDiameter.Location = New System.Drawing.Point(387, 39)
        Me.cboDiameter.Name = "cboDiameter"
        Me.cboDiameter.Size = New System.Drawing.Size(55, 21)
        Me.cboDiameter.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.AutoSize = true
        Me.Label8.Location = New System.Drawing.Point(329, 42)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(49, 13)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Diameter"
        '
        'cboGirth
        '
        Me.cboGirth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGirth.FormattingEnabled = true
        Me.cboGirth.Items.AddRange(New Object() {"0", "1", "2"})
        Me.cboGirth.Location = New System.Drawing.Point(266, 39)
        Me.cboGirth.Name = "cboGirth"
        Me.cboGirth.Size = New System.Drawing.Size(55, 21)
        Me.cboGirth.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.AutoSize = true
        Me.Label7.Location = New System.Drawing.Point(230, 42)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 13)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Girth"
        '
        'cboCrown
        '
        Me.cboCrown.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCrown.FormattingEnabled = true
        Me.cboCrown.Items.AddRange(New Object() {"0", "1", "2"})
        Me.cboCrown.Location = New System.Drawing.Point(166, 39)
        Me.cboCrown.Name = "cboCrown"
        Me.cboCrown.Size = New System.Drawing.Size(55, 21)
        Me.cboCrown.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.AutoSize = true
        Me.Label6.Location = New System.Drawing.Point(121, 42)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(37, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Crown"
        '
        'cboHeight
        '
        Me.cboHeight.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHeight.FormattingEnabled = true
        Me.cboHeight.Items.AddRange(New Object() {"0", "1", "2"})
        Me.cboHeight.Location = New System.Drawing.Point(58, 39)
        Me.cboHeight.Name = "cboHeight"
        Me.cboHeight.Size = New System.Drawing.Size(55, 21)
        Me.cboHeight.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = true
        Me.Label4.Location = New System.Drawing.Point(12, 42)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Height"
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Location = New System.Drawing.Point(12, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(441, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "The following fields will be recorded and displayed to the indicated number of de"& _ 
    "cimal places"
        '
        'fraPocketGIS
        '
        Me.fraPocketGIS.Controls.Add(Me.cmdShowGrid)
        Me.fraPocketGIS.Controls.Add(Me.Label10)
        Me.fraPocketGIS.Controls.Add(Me.Label5)
        Me.fraPocketGIS.Controls.Add(Me.Label1)
        Me.fraPocketGIS.Controls.Add(Me.Label16)
        Me.fraPocketGIS.Controls.Add(Me.txtPGISCoordinates)
        Me.fraPocketGIS.Controls.Add(Me.lblSchema)
        Me.fraPocketGIS.Controls.Add(Me.txtPGISSchema)
        Me.fraPocketGIS.Location = New System.Drawing.Point(14, 294)
        Me.fraPocketGIS.Name = "fraPocketGIS"
        Me.fraPocketGIS.Size = New System.Drawing.Size(509, 113)
        Me.fraPocketGIS.TabIndex = 4
        Me.fraPocketGIS.TabStop = false
        Me.fraPocketGIS.Text = "Other Settings"
        '
        'cmdShowGrid
        '
        Me.cmdShowGrid.Location = New System.Drawing.Point(423, 41)
        Me.cmdShowGrid.Name = "cmdShowGrid"
        Me.cmdShowGrid.Size = New System.Drawing.Size(75, 23)
        Me.cmdShowGrid.TabIndex = 1
        Me.cmdShowGrid.Text = "Show Grid"
        Me.cmdShowGrid.UseVisualStyleBackColor = true
        '
        'Label10
        '
        Me.Label10.AutoSize = true
        Me.Label10.Location = New System.Drawing.Point(311, 25)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(181, 13)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "e.g. 379300,366700,380300,367400"
        '
        'Label5
        '
        Me.Label5.AutoSize = true
        Me.Label5.Location = New System.Drawing.Point(8, 45)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(409, 13)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Bottom Left Eastings, Bottom Left Northings, Top Right Eastings, Top Right Northi"& _ 
    "ngs"
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Location = New System.Drawing.Point(311, 84)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 13)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "max 20 characters"
        '
        'Label16
        '
        Me.Label16.AutoSize = true
        Me.Label16.Location = New System.Drawing.Point(8, 25)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(97, 13)
        Me.Label16.TabIndex = 16
        Me.Label16.Text = "Corner Coordinates"
        '
        'txtPGISCoordinates
        '
        Me.txtPGISCoordinates.Location = New System.Drawing.Point(111, 22)
        Me.txtPGISCoordinates.MaxLength = 200
        Me.txtPGISCoordinates.Name = "txtPGISCoordinates"
        Me.txtPGISCoordinates.Size = New System.Drawing.Size(194, 20)
        Me.txtPGISCoordinates.TabIndex = 0
        '
        'lblSchema
        '
        Me.lblSchema.AutoSize = true
        Me.lblSchema.Location = New System.Drawing.Point(8, 84)
        Me.lblSchema.Name = "lblSchema"
        Me.lblSchema.Size = New System.Drawing.Size(101, 13)
        Me.lblSchema.TabIndex = 15
        Me.lblSchema.Text = "PocketGIS Schema"
        '
        'txtPGISSchema
        '
        Me.txtPGISSchema.Location = New System.Drawing.Point(110, 81)
        Me.txtPGISSchema.MaxLength = 20
        Me.txtPGISSchema.Name = "txtPGISSchema"
        Me.txtPGISSchema.Size = New System.Drawing.Size(195, 20)
        Me.txtPGISSchema.TabIndex = 2
        '
        'fraDisplayOptions
        '
        Me.fraDisplayOptions.Controls.Add(Me.optPlantNumberLength5)
        Me.fraDisplayOptions.Controls.Add(Me.optPlantNumberLength4)
        Me.fraDisplayOptions.Controls.Add(Me.optPlantNumberLength3)
        Me.fraDisplayOptions.Controls.Add(Me.cmdFolderSelect)
        Me.fraDisplayOptions.Controls.Add(Me.Label9)
        Me.fraDisplayOptions.Controls.Add(Me.txtDefaultPictureFolder)
        Me.fraDisplayOptions.Controls.Add(Me.chkShowPlantNumberWithleadingZeroes)
        Me.fraDisplayOptions.Location = New System.Drawing.Point(13, 75)
        Me.fraDisplayOptions.Name = "fraDisplayOptions"
        Me.fraDisplayOptions.Size = New System.Drawing.Size(509, 132)
        Me.fraDisplayOptions.TabIndex = 2
        Me.fraDisplayOptions.TabStop = false
        Me.fraDisplayOptions.Text = "Display Options"
        '
        'optPlantNumberLength5
        '
        Me.optPlantNumberLength5.AutoSize = true
        Me.optPlantNumberLength5.Checked = true
        Me.optPlantNumberLength5.Location = New System.Drawing.Point(124, 65)
        Me.optPlantNumberLength5.Name = "optPlantNumberLength5"
        Me.optPlantNumberLength5.Size = New System.Drawing.Size(208, 17)
        Me.optPlantNumberLength5.TabIndex = 3
        Me.optPlantNumberLength5.TabStop = true
        Me.optPlantNumberLength5.Text = "Plant Number 5 digits long (e.g. 00021)"
        Me.optPlantNumberLength5.UseVisualStyleBackColor = true
        '
        'optPlantNumberLength4
        '
        Me.optPlantNumberLength4.AutoSize = true
        Me.optPlantNumberLength4.Location = New System.Drawing.Point(124, 42)
        Me.optPlantNumberLength4.Name = "optPlantNumberLength4"
        Me.optPlantNumberLength4.Size = New System.Drawing.Size(202, 17)
        Me.optPlantNumberLength4.TabIndex = 2
        Me.optPlantNumberLength4.Text = "Plant Number 4 digits long (e.g. 0021)"
        Me.optPlantNumberLength4.UseVisualStyleBackColor = true
        '
        'optPlantNumberLength3
        '
        Me.optPlantNumberLength3.AutoSize = true
        Me.optPlantNumberLength3.Location = New System.Drawing.Point(124, 19)
        Me.optPlantNumberLength3.Name = "optPlantNumberLength3"
        Me.optPlantNumberLength3.Size = New System.Drawing.Size(196, 17)
        Me.optPlantNumberLength3.TabIndex = 1
        Me.optPlantNumberLength3.Text = "Plant Number 3 digits long (e.g. 021)"
        Me.optPlantNumberLength3.UseVisualStyleBackColor = true
        '
        'cmdFolderSelect
        '
        Me.cmdFolderSelect.Location = New System.Drawing.Point(424, 97)
        Me.cmdFolderSelect.Name = "cmdFolderSelect"
        Me.cmdFolderSelect.Size = New System.Drawing.Size(76, 22)
        Me.cmdFolderSelect.TabIndex = 5
        Me.cmdFolderSelect.Text = "Select"
        '
        'Label9
        '
        Me.Label9.AutoSize = true
        Me.Label9.Location = New System.Drawing.Point(9, 102)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(109, 13)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Default Picture Folder"
        '
        'txtDefaultPictureFolder
        '
        Me.txtDefaultPictureFolder.Enabled = false
        Me.txtDefaultPictureFolder.Location = New System.Drawing.Point(124, 98)
        Me.txtDefaultPictureFolder.MaxLength = 200
        Me.txtDefaultPictureFolder.Name = "txtDefaultPictureFolder"
        Me.txtDefaultPictureFolder.Size = New System.Drawing.Size(294, 20)
        Me.txtDefaultPictureFolder.TabIndex = 4
        Me.txtDefaultPictureFolder.TabStop = false
        '
        'chkShowPlantNumberWithleadingZeroes
        '
        Me.chkShowPlantNumberWithleadingZeroes.Location = New System.Drawing.Point(12, 19)
        Me.chkShowPlantNumberWithleadingZeroes.Name = "chkShowPlantNumberWithleadingZeroes"
        Me.chkShowPlantNumberWithleadingZeroes.Size = New System.Drawing.Size(114, 73)
        Me.chkShowPlantNumberWithleadingZeroes.TabIndex = 0
        Me.chkShowPlantNumberWithleadingZeroes.Text = "Show Plant Number with Leading Zeroes"
        Me.chkShowPlantNumberWithleadingZeroes.UseVisualStyleBackColor = true
        '
        'FBDPictures
        '
        Me.FBDPictures.Description = "Default Folder for Pictures"
        '
        'dlgSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96!, 96!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(532, 446)
        Me.Controls.Add(Me.fraDisplayOptions)
        Me.Controls.Add(Me.fraPocketGIS)
        Me.Controls.Add(Me.fraMeasurementPrecision)
        Me.Controls.Add(Me.fraRegisteredOptions)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "dlgSettings"
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Database Settings"
        Me.fraRegisteredOptions.ResumeLayout(false)
        Me.fraRegisteredOptions.PerformLayout
        Me.fraMeasurementPrecision.ResumeLayout(false)
        Me.fraMeasurementPrecision.PerformLayout
        Me.fraPocketGIS.ResumeLayout(false)
        Me.fraPocketGIS.PerformLayout
        Me.fraDisplayOptions.ResumeLayout(false)
        Me.fraDisplayOptions.PerformLayout
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents fraRegisteredOptions As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtReportTagLine As System.Windows.Forms.TextBox
    Friend WithEvents fraMeasurementPrecision As System.Windows.Forms.GroupBox
    Friend WithEvents cboHeight As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboDiameter As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboGirth As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboCrown As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents fraPocketGIS As System.Windows.Forms.GroupBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtPGISCoordinates As System.Windows.Forms.TextBox
    Friend WithEvents lblSchema As System.Windows.Forms.Label
    Friend WithEvents txtPGISSchema As System.Windows.Forms.TextBox
    Friend WithEvents fraDisplayOptions As System.Windows.Forms.GroupBox
    Friend WithEvents chkShowPlantNumberWithleadingZeroes As System.Windows.Forms.CheckBox
    Friend WithEvents FBDPictures As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents cmdFolderSelect As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtDefaultPictureFolder As System.Windows.Forms.TextBox
    Friend WithEvents optPlantNumberLength3 As System.Windows.Forms.RadioButton
    Friend WithEvents optPlantNumberLength5 As System.Windows.Forms.RadioButton
    Friend WithEvents optPlantNumberLength4 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdShowGrid As System.Windows.Forms.Button
End Class
