Imports System.Data.OleDb

Public Class dlgSummary

    ''' <summary>
    ''' Fills both grids and the total label over one connection by running three queries in turn.
    ''' Each reader is closed before the next ExecuteReader runs on the same connection.
    ''' </summary>
    Private Sub dlgSummary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim cnTemp As New OleDbConnection(gstrConnectionString)
        Dim cmdTemp As OleDbCommand
        Dim rsData As OleDbDataReader

        Try
            Me.Icon = My.Resources.arboicon
            cnTemp.Open()

            ' Every status is listed, those with no plants as 0.
            cmdTemp = New OleDbCommand("exec v_Summary_Status", cnTemp)
            rsData = cmdTemp.ExecuteReader()
            Do While rsData.Read
                ' The count is converted through its text, so a null count becomes empty text and
                ' CInt throws. The error then goes to ProcessError, and rows added before it stay
                ' in the grid.
                grdStatus.Rows.Add(rsData("ps_Description").ToString, CInt(rsData("PlantCount").ToString))
            Loop
            rsData.Close()

            ' Every collection is listed, those with no plants as 0.
            cmdTemp = New OleDbCommand("exec v_Summary_Collection", cnTemp)
            rsData = cmdTemp.ExecuteReader()
            Do While rsData.Read
                grdCollection.Rows.Add(rsData("cl_Name").ToString, CInt(rsData("cnt").ToString))
            Loop
            rsData.Close()

            cmdTemp = New OleDbCommand("exec v_Get_PlantCount", cnTemp)
            rsData = cmdTemp.ExecuteReader()
            rsData.Read()
            ' Only the first row of this result is read as the total.
            Me.lblTotal.Text = "Total number of plants is " & rsData("cnt").ToString
            rsData.Close()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "dlgSummary_Load")
        Finally
            ' The check covers a failed Open as well as errors after it, and the connection is
            ' released either way.
            If cnTemp.State <> ConnectionState.Closed Then
                cnTemp.Close()
            End If
        End Try

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Try

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        Catch ex As Exception
            ' OK is the dialog's only exit button here.
            ProcessError(ex, Me.Name, "cmdOK_Click")
        End Try

    End Sub

End Class
