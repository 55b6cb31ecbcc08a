''' <summary>
''' A modal dialog that lets the user pick a new plant status from a grid filled from a status
''' lookup table. ShowMe stores the plant's current status ID before showing the form, so Load can
''' find that row and select it. Each time the selection moves, RowEnter rewrites the warning label
''' from that row's columns. On confirmation, cmdAction copies the chosen row's ID and two flags
''' into shared globals and returns OK. Choosing the status the plant already has, or pressing
''' Cancel, returns Cancel.
''' </summary>
Public Class dlgChangeStatus

    ''' <summary>
    ''' Current status ID; it must be set before ShowDialog because both Load and cmdAction compare
    ''' grid rows against it.
    ''' </summary>
    Private _intID As Integer
    Friend Function ShowMe(ByVal ID As Integer) As DialogResult

        Try
            _intID = ID
            ' If an exception is caught, the function returns the default DialogResult, None.
            ShowMe = Me.ShowDialog
            Exit Function

        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "ShowMe")
        End Try

    End Function

    Private Sub dlgChangeStatus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Icon = My.Resources.arboicon

            ' The connection string is set before Fill, so the query runs against the
            ' application's database.
            Me.V_Combo_PlantStatusTableAdapter.Connection.ConnectionString = gstrConnectionString
            Me.V_Combo_PlantStatusTableAdapter.Fill(Me.Combos.v_Combo_PlantStatus)

            ' Setting CurrentCell on the matching row raises RowEnter, which fills the label. If
            ' no ID matches, the grid's default row stays current.
            For i As Integer = 0 To Me.grdData.Rows.Count - 1
                If CInt(Me.grdData.Rows(i).Cells("ID").Value) = _intID Then
                    Me.grdData.CurrentCell = Me.grdData.Rows(i).Cells(1)
                    Exit For
                End If
            Next

        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")
        End Try

    End Sub

    Private Sub grdData_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdData.CellContentClick

    End Sub

    Private Sub grdData_RowEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdData.RowEnter

        Try

            Dim l_strText As String = "Changing the Status to """ & Me.grdData.Rows(e.RowIndex).Cells(1).Value.ToString & """ will remove the plant from Collections"

            ' Column 3 is the same flag stored in gblnKeepGPS. When it is "True", the message ends
            ' at "Collections."; otherwise a GPS-clearing clause is added.
            If Me.grdData.Rows(e.RowIndex).Cells(3).Value.ToString = "True" Then
                l_strText &= "."
            Else
                l_strText &= " and will clear the plant's GPS Location."
            End If

            l_strText &= vbCrLf & vbCrLf & "Additionally, You should add an inspection to indicate that this tree is now Dead."

            Me.lblComments.Text = l_strText

        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "ShowMe")
        End Try

    End Sub

#Region "User Interaction Buttons"

    Private Sub cmdAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAction.Click
        Try

            ' Picking the status the plant already has counts as no change and closes with Cancel.
            If CInt(Me.grdData.CurrentRow.Cells("ID").Value) = _intID Then
                MessageBox.Show("Nothing has been changed.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            Else
                ' If the user answers No, the dialog stays open so another status can be chosen.
                If MessageBox.Show("Are you sure you want to change this Plant's Status?" & vbCrLf & vbCrLf & Me.lblComments.Text, My.Application.Info.Description, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    ' The globals are set only on a confirmed change, so after Cancel they keep
                    ' their earlier values.
                    gintNewID = CInt(Me.grdData.CurrentRow.Cells(0).Value)
                    gblnAllowInspections = CBool(Me.grdData.CurrentRow.Cells(2).Value)
                    gblnKeepGPS = CBool(Me.grdData.CurrentRow.Cells(3).Value)
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            End If

        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "cmdAction_Click")
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Try
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()

        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "cmdCancel_Click")
        End Try

    End Sub

#End Region

End Class
