''' <summary>
''' About box that fills its labels from the assembly's information and from the global settings'
''' database state when it loads. Two link labels each open a fixed web page, and OK closes the
''' form. Every handler catches its own exceptions and passes them to ProcessError with the form
''' name and handler name.
''' </summary>
Public NotInheritable Class dlgAbout

    Private Sub AboutBox1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try

            Me.Icon = My.Resources.arboicon

            '   Set the title of the form.
            Dim ApplicationTitle As String
            ' An empty title falls back to the assembly name, with any trailing extension removed.
            If My.Application.Info.Title <> "" Then
                ApplicationTitle = My.Application.Info.Title
            Else
                ApplicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
            End If
            Me.Text = String.Format("About {0}", ApplicationTitle)
            '   Initialize all of the text displayed on the About Box.
            Me.lblProductName.Text = My.Application.Info.Description
            Me.lblVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
            Me.lblCopyright.Text = My.Application.Info.Copyright
            ' The label is cleared first, so it ends up blank if none of the branches below sets
            ' it.
            lblLicensedto.Text = ""

            ' Only these two statuses count as having no database. Any other status goes on to
            ' show the registration details and the last update.
            If gobjSettings.DatabaseStatus = DBStatus.InvalidFile Or gobjSettings.DatabaseStatus = DBStatus.NotAnArboDB Then
                lblLicensedto.Text = "No Database is currently Loaded."
                lblLastUpdated.Text = ""
            Else
                ' A level of zero means unregistered. Any other level shows the registered user's
                ' name.
                If gobjSettings.RegisteredLevel = 0 Then
                    lblLicensedto.Text = "Database is Unregistered."
                Else
                    lblLicensedto.Text = gobjSettings.RegisteredUser
                End If
                ' GetLastUpdated is reached only when a database is treated as loaded.
                lblLastUpdated.Text = "Database last updated: " & GetLastUpdated()
            End If

            lblExtraInfo.Text = ""

            ' One line per bundled library, each with its licence.
            lblGPL.Text = "EPPlus - https://github.com/JanKallman/EPPlus (GNU Library General Public License)" + vbNewLine +
                          "GeoUK - https://www.nuget.org/packages/GeoUK/  (GNU Lesser General Public License)" + vbNewLine +
                          "SharpZipLib - https://icsharpcode.github.io/SharpZipLib/  (GNU Library General Public License)"

        Catch ex As Exception
            ProcessError(ex, Me.Name, "AboutBox1_Load")
        End Try

    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        Try

            Me.Close()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "OKButton_Click")
        End Try

    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try

            ' The address is handed to the shell to open. Any failure to launch it is reported
            ' through ProcessError.
            System.Diagnostics.Process.Start("http://www.treerecords.example/")

        Catch ex As Exception
            ProcessError(ex, Me.Name, "LinkLabel1_LinkClicked")
        End Try
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Try

            System.Diagnostics.Process.Start("http://www.distributor.example/")

        Catch ex As Exception
            ProcessError(ex, Me.Name, "LinkLabel2_LinkClicked")
        End Try

    End Sub

End Class
