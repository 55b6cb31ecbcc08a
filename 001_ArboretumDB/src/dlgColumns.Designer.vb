<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgColumns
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
        Me.clbColumns = New System.Windows.Forms.CheckedListBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdReset = New System.Windows.Forms.Button()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.cmdPGIS = New System.Windows.Forms.Button()
        Me.optPPC = New System.Windows.Forms.RadioButton()
        Me.optAndroid = New System.Windows.Forms.RadioButton()
        Me.fraPGIS = New System.Windows.Forms.GroupBox()
        Me.fraPGIS.SuspendLayout()
        Me.SuspendLayout()
        '
        'clbColumns
        '
        Me.clbColumns.CheckOnClick = True
        Me.clbColumns.FormattingEnabled = True
        Me.clbColumns.Location = New System.Drawing.Point(12, 35)
        Me.clbColumns.Name = "clbColumns"
        Me.clbColumns.Size = New System.Drawing.Size(254, 289)
        Me.clbColumns.TabIndex = 0
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(12, 330)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 22)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(186, 330)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(80, 22)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdReset
        '
        Me.cmdReset.Location = New System.Drawing.Point(99, 330)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(80, 22)
        Me.cmdReset.TabIndex = 2
        Me.cmdReset.Text = "Reset"
        Me.cmdReset.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Enabled = False
        Me.CheckBox1.Location = New System.Drawing.Point(16, 12)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(70, 17)
        Me.CheckBox1.TabIndex = 4
        Me.CheckBox1.TabStop = False
        Me.CheckBox1.Text = "Plant Ref"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'cmdPGIS
        '
        Me.cmdPGIS.Location = New System.Drawing.Point(10, 19)
        Me.cmdPGIS.Name = "cmdPGIS"
        Me.cmdPGIS.Size = New System.Drawing.Size(80, 23)
        Me.cmdPGIS.TabIndex = 4
        Me.cmdPGIS.Text = "Export"
        Me.cmdPGIS.UseVisualStyleBackColor = True
        '
        'optPPC
        '
        Me.optPPC.AutoSize = True
        Me.optPPC.Location = New System.Drawing.Point(97, 33)
        Me.optPPC.Name = "optPPC"
        Me.optPPC.Size = New System.Drawing.Size(76, 17)
        Me.optPPC.TabIndex = 5
        Me.optPPC.Text = "Pocket PC"
        Me.optPPC.UseVisualStyleBackColor = True
        '
        'optAndroid
        '
        Me.optAndroid.AutoSize = True
        Me.optAndroid.Checked = True
        Me.optAndroid.Location = New System.Drawing.Point(97, 10)
        Me.optAndroid.Name = "optAndroid"
        Me.optAndroid.Size = New System.Drawing.Size(61, 17)
        Me.optAndroid.TabIndex = 6
        Me.optAndroid.TabStop = True
        Me.optAndroid.Text = "Android"
        Me.optAndroid.UseVisualStyleBackColor = True
        '
        'fraPGIS
        '
        Me.fraPGIS.Controls.Add(Me.optAndroid)
        Me.fraPGIS.Controls.Add(Me.cmdPGIS)
        Me.fraPGIS.Controls.Add(Me.optPPC)
        Me.fraPGIS.Location = New System.Drawing.Point(12, 358)
        Me.fraPGIS.Name = "fraPGIS"
        Me.fraPGIS.Size = New System.Drawing.Size(178, 59)
        Me.fraPGIS.TabIndex = 7
        Me.fraPGIS.TabStop = False
        Me.fraPGIS.Text = "PocketGIS Export"
        '
        'dlgColumns
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(277, 426)
        Me.Controls.Add(Me.fraPGIS)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.cmdReset)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.clbColumns)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgColumns"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Details to list for"
        Me.fraPGIS.ResumeLayout(False)
        Me.fraPGIS.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents clbColumns As System.Windows.Forms.CheckedListBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdReset As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdPGIS As System.Windows.Forms.Button
    Friend WithEvents optPPC As System.Windows.Forms.RadioButton
    Friend WithEvents optAndroid As System.Windows.Forms.RadioButton
    Friend WithEvents fraPGIS As System.Windows.Forms.GroupBox
End Class
