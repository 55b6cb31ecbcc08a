''' <summary>
''' Shows counts per timeframe and lets the user choose where to go next. On load it queries
''' v_Summary_Timeframe once, passing the configured plant number digit count, and adds one grid row
''' per result row. All three buttons close with DialogResult OK through CloseMe. The Plants and
''' Inspections buttons first set a global flag, so the caller must read those flags to tell the
''' choices apart.
''' </summary>
Public Class dlgTimeframeSummary

    Private Sub dlgTimeframeSummary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'set up and show the form

        Dim cnTemp As New OleDb.OleDbConnection(gstrConnectionString)
        Dim strSQL As String
        Dim cmdTemp As OleDb.OleDbCommand
        Dim rsData As OleDb.OleDbDataReader
        Dim prmZeroes As OleDb.OleDbParameter

        Try
            Me.Icon = My.Resources.arboicon
            cnTemp.Open()

            strSQL = "SELECT * from v_Summary_Timeframe"
            cmdTemp = New OleDb.OleDbCommand(strSQL, cnTemp)
            ' OleDb matches parameters by position, not by name, so this single value fills the
            ' first parameter the view expects.
            prmZeroes = New OleDb.OleDbParameter("VARZEROES",
                                                      OleDb.OleDbType.Integer, 4)
            prmZeroes.Value = gobjSettings.PlantNumberDigits
            cmdTemp.Parameters.Add(prmZeroes)
            rsData = cmdTemp.ExecuteReader()
            With rsData
                Do While .Read
                    ' A null count becomes an empty string that CInt rejects, so loading stops in
                    ' the error handler with only the rows read so far.
                    grdData.Rows.Add(rsData("tf_Description").ToString, CInt(rsData("cnt").ToString))
                Loop
            End With

            rsData.Close()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")
        Finally
            ' Runs after success or error, so the connection is released either way.
            If cnTemp.State <> ConnectionState.Closed Then
                cnTemp.Close()
            End If
        End Try

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Try

            Me.CloseMe()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdOK_Click")
        End Try

    End Sub

    Private Sub cmdPlants_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPlants.Click
        Try

            ' Set before closing, so the flag is already in place when the caller regains control.
            gblnStartupShowPlants = True
            'close the form just like clicking OK
            Me.CloseMe()


        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdPlants_Click")
        End Try
    End Sub

    Private Sub CloseMe()

        Try

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "CloseMe")
        End Try

    End Sub
    Private Sub cmdInspections_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInspections.Click
        Try

            gblnStartupShowInspections = True
            'close the form just like clicking OK
            Me.CloseMe()


        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdInspections_Click")
        End Try

    End Sub
End Class
