<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgSettingsReg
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
        Me.fraRegistrationDetails = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtRegisteredKey = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtArboretumName = New System.Windows.Forms.TextBox()
        Me.fraRegistrationDetails.SuspendLayout()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(364, 100)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(76, 22)
        Me.OK_Button.TabIndex = 5
        Me.OK_Button.Text = "Save"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(446, 100)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(76, 22)
        Me.Cancel_Button.TabIndex = 6
        Me.Cancel_Button.Text = "Cancel"
        '
        'fraRegistrationDetails
        '
        Me.fraRegistrationDetails.Controls.Add(Me.Label1)
        Me.fraRegistrationDetails.Controls.Add(Me.txtRegisteredKey)
        Me.fraRegistrationDetails.Controls.Add(Me.Label5)
        Me.fraRegistrationDetails.Controls.Add(Me.txtArboretumName)
        Me.fraRegistrationDetails.Location = New System.Drawing.Point(13, 12)
        Me.fraRegistrationDetails.Name = "fraRegistrationDetails"
        Me.fraRegistrationDetails.Size = New System.Drawing.Size(509, 82)
        Me.fraRegistrationDetails.TabIndex = 0
        Me.fraRegistrationDetails.TabStop = False
        Me.fraRegistrationDetails.Text = "Registration Details"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Registered Key"
        '
        'txtRegisteredKey
        '
        Me.txtRegisteredKey.Location = New System.Drawing.Point(111, 44)
        Me.txtRegisteredKey.MaxLength = 200
        Me.txtRegisteredKey.Name = "txtRegisteredKey"
        Me.txtRegisteredKey.Size = New System.Drawing.Size(382, 20)
        Me.txtRegisteredKey.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(86, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Arboretum Name"
        '
        'txtArboretumName
        '
        Me.txtArboretumName.Location = New System.Drawing.Point(111, 18)
        Me.txtArboretumName.MaxLength = 200
        Me.txtArboretumName.Name = "txtArboretumName"
        Me.txtArboretumName.Size = New System.Drawing.Size(227, 20)
        Me.txtArboretumName.TabIndex = 0
        '
        'dlgSettingsReg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(532, 133)
        Me.Controls.Add(Me.fraRegistrationDetails)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgSettingsReg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Database Registration Details"
        Me.fraRegistrationDetails.ResumeLayout(False)
        Me.fraRegistrationDetails.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents fraRegistrationDetails As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtRegisteredKey As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtArboretumName As System.Windows.Forms.TextBox
End Class
