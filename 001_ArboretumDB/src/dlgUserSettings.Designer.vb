<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgUserSettings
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
        Me.fraMapOptions = New System.Windows.Forms.GroupBox()
        Me.chkUseSecondaryID = New System.Windows.Forms.CheckBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.chkDisplayRequiredWorkCodes = New System.Windows.Forms.CheckBox()
        Me.chkDisplayPlantIDs = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cboIDSize = New System.Windows.Forms.ComboBox()
        Me.cmdSelectColour = New System.Windows.Forms.Button()
        Me.picColour = New System.Windows.Forms.PictureBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cboMapCharSize = New System.Windows.Forms.ComboBox()
        Me.cboMapChar = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmdClear = New System.Windows.Forms.Button()
        Me.cmdSelect = New System.Windows.Forms.Button()
        Me.txtFilename = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.dlgSelectMapFile = New System.Windows.Forms.OpenFileDialog()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.fraMap = New System.Windows.Forms.GroupBox()
        Me.fraDisplayOptions = New System.Windows.Forms.GroupBox()
        Me.chkShowTimeframeSummary = New System.Windows.Forms.CheckBox()
        Me.fraMapOptions.SuspendLayout()
        CType(Me.picColour, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraMap.SuspendLayout()
        Me.fraDisplayOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(357, 227)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(76, 22)
        Me.OK_Button.TabIndex = 4
        Me.OK_Button.Text = "Save"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(439, 227)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(76, 22)
        Me.Cancel_Button.TabIndex = 5
        Me.Cancel_Button.Text = "Cancel"
        '
        'fraMapOptions
        '
        Me.fraMapOptions.Controls.Add(Me.chkUseSecondaryID)
        Me.fraMapOptions.Controls.Add(Me.Label15)
        Me.fraMapOptions.Controls.Add(Me.chkDisplayRequiredWorkCodes)
        Me.fraMapOptions.Controls.Add(Me.chkDisplayPlantIDs)
        Me.fraMapOptions.Controls.Add(Me.Label14)
        Me.fraMapOptions.Controls.Add(Me.Label12)
        Me.fraMapOptions.Controls.Add(Me.cboIDSize)
        Me.fraMapOptions.Controls.Add(Me.cmdSelectColour)
        Me.fraMapOptions.Controls.Add(Me.picColour)
        Me.fraMapOptions.Controls.Add(Me.Label11)
        Me.fraMapOptions.Controls.Add(Me.Label10)
        Me.fraMapOptions.Controls.Add(Me.cboMapCharSize)
        Me.fraMapOptions.Controls.Add(Me.cboMapChar)
        Me.fraMapOptions.Controls.Add(Me.Label9)
        Me.fraMapOptions.Location = New System.Drawing.Point(12, 65)
        Me.fraMapOptions.Name = "fraMapOptions"
        Me.fraMapOptions.Size = New System.Drawing.Size(509, 101)
        Me.fraMapOptions.TabIndex = 1
        Me.fraMapOptions.TabStop = False
        Me.fraMapOptions.Text = "PT-MapLink Global Options"
        '
        'chkUseSecondaryID
        '
        Me.chkUseSecondaryID.AutoSize = True
        Me.chkUseSecondaryID.Location = New System.Drawing.Point(314, 53)
        Me.chkUseSecondaryID.Name = "chkUseSecondaryID"
        Me.chkUseSecondaryID.Size = New System.Drawing.Size(113, 17)
        Me.chkUseSecondaryID.TabIndex = 8
        Me.chkUseSecondaryID.Text = "Use Secondary ID"
        Me.chkUseSecondaryID.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(12, 77)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(79, 13)
        Me.Label15.TabIndex = 53
        Me.Label15.Text = "Required Work"
        '
        'chkDisplayRequiredWorkCodes
        '
        Me.chkDisplayRequiredWorkCodes.AutoSize = True
        Me.chkDisplayRequiredWorkCodes.Location = New System.Drawing.Point(111, 77)
        Me.chkDisplayRequiredWorkCodes.Name = "chkDisplayRequiredWorkCodes"
        Me.chkDisplayRequiredWorkCodes.Size = New System.Drawing.Size(168, 17)
        Me.chkDisplayRequiredWorkCodes.TabIndex = 9
        Me.chkDisplayRequiredWorkCodes.Text = "Display Required Work Codes"
        Me.chkDisplayRequiredWorkCodes.UseVisualStyleBackColor = True
        '
        'chkDisplayPlantIDs
        '
        Me.chkDisplayPlantIDs.AutoSize = True
        Me.chkDisplayPlantIDs.Location = New System.Drawing.Point(111, 53)
        Me.chkDisplayPlantIDs.Name = "chkDisplayPlantIDs"
        Me.chkDisplayPlantIDs.Size = New System.Drawing.Size(106, 17)
        Me.chkDisplayPlantIDs.TabIndex = 6
        Me.chkDisplayPlantIDs.Text = "Display Plant IDs"
        Me.chkDisplayPlantIDs.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(12, 55)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(45, 13)
        Me.Label14.TabIndex = 50
        Me.Label14.Text = "Plant ID"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(223, 54)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(27, 13)
        Me.Label12.TabIndex = 49
        Me.Label12.Text = "Size"
        '
        'cboIDSize
        '
        Me.cboIDSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIDSize.FormattingEnabled = True
        Me.cboIDSize.Items.AddRange(New Object() {"1", "2", "3", "4", "6", "8", "10", "12", "14", "16", "18", "20", "22", "24", "26", "28", "36", "48", "72"})
        Me.cboIDSize.Location = New System.Drawing.Point(256, 50)
        Me.cboIDSize.Name = "cboIDSize"
        Me.cboIDSize.Size = New System.Drawing.Size(52, 21)
        Me.cboIDSize.TabIndex = 7
        '
        'cmdSelectColour
        '
        Me.cmdSelectColour.Location = New System.Drawing.Point(348, 25)
        Me.cmdSelectColour.Name = "cmdSelectColour"
        Me.cmdSelectColour.Size = New System.Drawing.Size(76, 22)
        Me.cmdSelectColour.TabIndex = 5
        Me.cmdSelectColour.Text = "Select"
        Me.cmdSelectColour.UseVisualStyleBackColor = True
        '
        'picColour
        '
        Me.picColour.BackColor = System.Drawing.SystemColors.Control
        Me.picColour.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picColour.Location = New System.Drawing.Point(314, 25)
        Me.picColour.Name = "picColour"
        Me.picColour.Size = New System.Drawing.Size(28, 22)
        Me.picColour.TabIndex = 46
        Me.picColour.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(263, 28)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(37, 13)
        Me.Label11.TabIndex = 45
        Me.Label11.Text = "Colour"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(166, 28)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(27, 13)
        Me.Label10.TabIndex = 44
        Me.Label10.Text = "Size"
        '
        'cboMapCharSize
        '
        Me.cboMapCharSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMapCharSize.FormattingEnabled = True
        Me.cboMapCharSize.Items.AddRange(New Object() {"1", "2", "3", "4", "6", "8", "10", "12", "14", "16", "18", "20", "22", "24", "26", "28", "36", "48", "72"})
        Me.cboMapCharSize.Location = New System.Drawing.Point(202, 25)
        Me.cboMapCharSize.Name = "cboMapCharSize"
        Me.cboMapCharSize.Size = New System.Drawing.Size(52, 21)
        Me.cboMapCharSize.TabIndex = 4
        '
        'cboMapChar
        '
        Me.cboMapChar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMapChar.Font = New System.Drawing.Font("Maps Symbols", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMapChar.FormattingEnabled = True
        Me.cboMapChar.Items.AddRange(New Object() {"3", "4", "6", ":", ";", ">", "?", "@", "n", "o", "p", "q", "r", "s", "t", "u", "v", "w", "x", "y"})
        Me.cboMapChar.Location = New System.Drawing.Point(111, 19)
        Me.cboMapChar.Name = "cboMapChar"
        Me.cboMapChar.Size = New System.Drawing.Size(49, 28)
        Me.cboMapChar.TabIndex = 3
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 28)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(68, 13)
        Me.Label9.TabIndex = 41
        Me.Label9.Text = "Plant Symbol"
        '
        'cmdClear
        '
        Me.cmdClear.Location = New System.Drawing.Point(426, 18)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(76, 22)
        Me.cmdClear.TabIndex = 2
        Me.cmdClear.Text = "Clear"
        Me.cmdClear.UseVisualStyleBackColor = True
        '
        'cmdSelect
        '
        Me.cmdSelect.Location = New System.Drawing.Point(345, 18)
        Me.cmdSelect.Name = "cmdSelect"
        Me.cmdSelect.Size = New System.Drawing.Size(76, 22)
        Me.cmdSelect.TabIndex = 1
        Me.cmdSelect.Text = "Select"
        Me.cmdSelect.UseVisualStyleBackColor = True
        '
        'txtFilename
        '
        Me.txtFilename.Location = New System.Drawing.Point(111, 19)
        Me.txtFilename.MaxLength = 350
        Me.txtFilename.Name = "txtFilename"
        Me.txtFilename.ReadOnly = True
        Me.txtFilename.Size = New System.Drawing.Size(227, 20)
        Me.txtFilename.TabIndex = 0
        Me.txtFilename.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 23)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(47, 13)
        Me.Label13.TabIndex = 38
        Me.Label13.Text = "Map File"
        '
        'dlgSelectMapFile
        '
        Me.dlgSelectMapFile.Filter = "Map Files (*.mpd)|*.mpd"
        Me.dlgSelectMapFile.Title = "Select Map File for this Database"
        '
        'ColorDialog1
        '
        Me.ColorDialog1.FullOpen = True
        '
        'fraMap
        '
        Me.fraMap.Controls.Add(Me.txtFilename)
        Me.fraMap.Controls.Add(Me.Label13)
        Me.fraMap.Controls.Add(Me.cmdSelect)
        Me.fraMap.Controls.Add(Me.cmdClear)
        Me.fraMap.Location = New System.Drawing.Point(12, 172)
        Me.fraMap.Name = "fraMap"
        Me.fraMap.Size = New System.Drawing.Size(509, 49)
        Me.fraMap.TabIndex = 3
        Me.fraMap.TabStop = False
        Me.fraMap.Text = "PT-MapLink Map file for ..."
        '
        'fraDisplayOptions
        '
        Me.fraDisplayOptions.Controls.Add(Me.chkShowTimeframeSummary)
        Me.fraDisplayOptions.Location = New System.Drawing.Point(12, 12)
        Me.fraDisplayOptions.Name = "fraDisplayOptions"
        Me.fraDisplayOptions.Size = New System.Drawing.Size(509, 47)
        Me.fraDisplayOptions.TabIndex = 0
        Me.fraDisplayOptions.TabStop = False
        Me.fraDisplayOptions.Text = "Miscellaneous Options"
        '
        'chkShowTimeframeSummary
        '
        Me.chkShowTimeframeSummary.AutoSize = True
        Me.chkShowTimeframeSummary.Location = New System.Drawing.Point(15, 18)
        Me.chkShowTimeframeSummary.Name = "chkShowTimeframeSummary"
        Me.chkShowTimeframeSummary.Size = New System.Drawing.Size(278, 17)
        Me.chkShowTimeframeSummary.TabIndex = 9
        Me.chkShowTimeframeSummary.Text = "Show Required Work Timeframe Summary on Startup"
        Me.chkShowTimeframeSummary.UseVisualStyleBackColor = True
        '
        'dlgUserSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(535, 263)
        Me.Controls.Add(Me.fraDisplayOptions)
        Me.Controls.Add(Me.fraMap)
        Me.Controls.Add(Me.fraMapOptions)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgUserSettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "User Settings"
        Me.fraMapOptions.ResumeLayout(False)
        Me.fraMapOptions.PerformLayout()
        CType(Me.picColour, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraMap.ResumeLayout(False)
        Me.fraMap.PerformLayout()
        Me.fraDisplayOptions.ResumeLayout(False)
        Me.fraDisplayOptions.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents fraMapOptions As System.Windows.Forms.GroupBox
    Friend WithEvents cmdSelect As System.Windows.Forms.Button
    Friend WithEvents txtFilename As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents dlgSelectMapFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents cboMapChar As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmdSelectColour As System.Windows.Forms.Button
    Friend WithEvents picColour As System.Windows.Forms.PictureBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cboMapCharSize As System.Windows.Forms.ComboBox
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents chkDisplayPlantIDs As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cboIDSize As System.Windows.Forms.ComboBox
    Friend WithEvents chkDisplayRequiredWorkCodes As System.Windows.Forms.CheckBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents fraMap As System.Windows.Forms.GroupBox
    Friend WithEvents fraDisplayOptions As System.Windows.Forms.GroupBox
    Friend WithEvents chkShowTimeframeSummary As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseSecondaryID As System.Windows.Forms.CheckBox

End Class
