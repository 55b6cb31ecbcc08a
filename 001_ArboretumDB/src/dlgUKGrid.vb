''' <summary>
''' Modal dialog that shows the application icon and closes with OK when its button is pressed.
''' </summary>
Public Class dlgUKGrid

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub dlgUKGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'Set Form Icon
        Me.Icon = My.Resources.arboicon
    End Sub
End Class
