<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSupport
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
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.cmdViewErrors = New System.Windows.Forms.Button()
        Me.cmdRepairDatabase = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.dlgOpenDatabase = New System.Windows.Forms.OpenFileDialog()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdBackup = New System.Windows.Forms.Button()
        Me.cmdRestore = New System.Windows.Forms.Button()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.OpenBackup = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Check
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(124, 190)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'cmdViewErrors
        '
        Me.cmdViewErrors.Location = New System.Drawing.Point(142, 129)
        Me.cmdViewErrors.Name = "cmdViewErrors"
        Me.cmdViewErrors.Size = New System.Drawing.Size(109, 23)
        Me.cmdViewErrors.TabIndex = 3
        Me.cmdViewErrors.Text = "View Errors"
        Me.cmdViewErrors.UseVisualStyleBackColor = True
        '
        'cmdRepairDatabase
        '
        Me.cmdRepairDatabase.Location = New System.Drawing.Point(142, 89)
        Me.cmdRepairDatabase.Name = "cmdRepairDatabase"
        Me.cmdRepairDatabase.Size = New System.Drawing.Size(109, 23)
        Me.cmdRepairDatabase.TabIndex = 2
        Me.cmdRepairDatabase.Text = "Repair Database"
        Me.cmdRepairDatabase.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(142, 179)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(109, 23)
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'dlgOpenDatabase
        '
        Me.dlgOpenDatabase.FileName = "OpenFileDialog1"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(257, 129)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(307, 45)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "" &
    """View Errors"" - Will display a list of unexpected errors within the ArboretumDB p" &
    "rogram. This can export a file that will be of great assistance in supporting any" &
    " problems that you may find."
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(257, 89)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(307, 32)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = """Repair Database"" - Allows you to repair any database that has been corrupted (caus" &
    "ed by such things as Power Cuts)"
        '
        'cmdBackup
        '
        Me.cmdBackup.Location = New System.Drawing.Point(142, 12)
        Me.cmdBackup.Name = "cmdBackup"
        Me.cmdBackup.Size = New System.Drawing.Size(109, 23)
        Me.cmdBackup.TabIndex = 0
        Me.cmdBackup.Text = "Backup Database"
        Me.cmdBackup.UseVisualStyleBackColor = True
        '
        'cmdRestore
        '
        Me.cmdRestore.Location = New System.Drawing.Point(142, 51)
        Me.cmdRestore.Name = "cmdRestore"
        Me.cmdRestore.Size = New System.Drawing.Size(109, 23)
        Me.cmdRestore.TabIndex = 1
        Me.cmdRestore.Text = "Restore Database"
        Me.cmdRestore.UseVisualStyleBackColor = True
        '
        'SaveFileDialog
        '
        Me.SaveFileDialog.DefaultExt = "csv"
        Me.SaveFileDialog.Filter = "CSV File (*.csv)|*.csv|Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
        Me.SaveFileDialog.Title = "Export File As"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(257, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(307, 32)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = """Backup Database"" - Allows you to backup the current database to a zip file"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(257, 51)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(307, 32)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = """Restore Database"" - Allows you to restore the current database from a backup (zip" &
    " file)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(257, 184)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(170, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = """Close"" - Closes this Support Utility"
        '
        'OpenBackup
        '
        Me.OpenBackup.FileName = "OpenFileDialog1"
        '
        'FolderBrowserDialog1
        '
        Me.FolderBrowserDialog1.Description = "Restore ArboretumDB Database"
        '
        'frmSupport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(583, 215)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdRestore)
        Me.Controls.Add(Me.cmdBackup)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdRepairDatabase)
        Me.Controls.Add(Me.cmdViewErrors)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSupport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ArboretumDB Support Utility"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdViewErrors As System.Windows.Forms.Button
    Friend WithEvents cmdRepairDatabase As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents dlgOpenDatabase As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdBackup As System.Windows.Forms.Button
    Friend WithEvents cmdRestore As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents OpenBackup As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog

End Class
