''' <summary>
''' Modal prompt that returns the user's choice as "Skip", "Add" or "Edit", set by the matching
''' button just before the form closes. ShowMe enables the Edit button only when AllowEdit is True,
''' then blocks on ShowDialog and returns the stored value. That value is never reset, so closing
''' without a button returns the earlier choice, or Nothing on first use.
''' </summary>
Public Class dlgPlantAskInspection

    Private _ReturnValue As String
    Friend Function ShowMe(ByVal AllowEdit As Boolean) As String
        If AllowEdit = True Then
            cmdEdit.Enabled = True
        Else
            cmdEdit.Enabled = False
        End If
        Me.ShowDialog()
        Return _ReturnValue
    End Function


    Private Sub dlgPlantAskInspection_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Icon = My.Resources.arboicon
        Catch ex As Exception
            ProcessError(ex, Me.Name, "dlgPlantAskInspection_Load")
        End Try
    End Sub

    Private Sub cmdSkip_Click(sender As System.Object, e As System.EventArgs) Handles cmdSkip.Click
        _ReturnValue = "Skip"
        Me.Close()
    End Sub

    Private Sub cmdNew_Click(sender As System.Object, e As System.EventArgs) Handles cmdNew.Click
        _ReturnValue = "Add"
        Me.Close()
    End Sub

    Private Sub cmdEdit_Click(sender As System.Object, e As System.EventArgs) Handles cmdEdit.Click
        _ReturnValue = "Edit"
        Me.Close()
    End Sub
End Class
