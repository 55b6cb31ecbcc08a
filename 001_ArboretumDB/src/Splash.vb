Public Class Splash

    ''' <summary>
    ''' Shows the splash box while the main window loads. CloseSplash in modGlobal closes it.
    ''' </summary>
    Public Sub ShowMe(ByVal frmOwner As Form)
        lblTitle.Text = My.Application.Info.Title
        lblVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
        lblCopyright.Text = My.Application.Info.Copyright
        Me.Show()
        Me.Refresh()
    End Sub

    Public Sub CloseForm()
        Me.Close()
    End Sub
End Class
