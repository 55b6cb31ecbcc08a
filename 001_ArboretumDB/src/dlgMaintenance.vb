' Provides two date-based clean-up actions for the work lists, each confirmed with a Yes/No
' prompt. Both handlers follow the same steps: open an OleDb connection from the shared connection
' string, begin a transaction, run one filtered statement and then the timestamp procedure,
' commit, and report the result. If anything fails, the error goes to ProcessError and the
' transaction is rolled back, so neither statement is kept without the other.
Imports System.Data.OleDb
Public Class dlgMaintenance

    Private Sub dlgMaintenance_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Icon = My.Resources.arboicon
            ' Both pickers default to two years before today, so confirming straight away only
            ' affects records at least two years old.
            Me.dtpInspectionDate.Value = DateAdd(DateInterval.Year, -2, Date.Now)
            Me.dtpCompletedDate.Value = DateAdd(DateInterval.Year, -2, Date.Now)

        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "ShowMe")
        End Try

    End Sub

    Private Sub cmdAction_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "cmdClose_Click")
        End Try

	End Sub

    Private Sub cmdRemoveInspections_Click(sender As Object, e As EventArgs) Handles cmdRemoveInspections.Click

        Dim msg As String
        msg = "Are you sure you want to remove all Inspections from the Work List with an inspection date on or before " & _
                (Me.dtpInspectionDate.Value).ToString("d") & " ?"


        If MessageBox.Show(msg, My.Application.Info.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
            ' Opening the connection and beginning the transaction have their own Try, so a
            ' connection failure exits before any command runs.
            Dim cn As New OleDbConnection(gstrConnectionString)
            Dim TxTest As OleDbTransaction
            'Open the connection
            Try
                'open connection to database
                cn.Open()
                'need to begin a transaction here
                TxTest = cn.BeginTransaction
            Catch excpt As System.Exception
                'process error
                ProcessError(excpt, Me.Name, "cmdRemoveInspections_Click")
                ' The ConnectionState value converts to an Integer here, and Closed is 0, so Close
                ' is only called once the connection has left the closed state.
                If cn.State Then cn.Close()
                Exit Sub
            End Try

            Try
                Dim SQL As String = ""

                ' Matching rows are marked as allocated instead of deleted, so they leave the
                ' unallocated-work view but the records stay. The ? placeholder is positional, so
                ' the parameter name is not used for matching.
                SQL = "UPDATE v_Utility_WorkUnallocated SET iw_allocated = 1 WHERE in_Date <= ?"

                Dim cmd As New OleDbCommand(SQL, cn, TxTest)
                ' Converting to a string and taking .Date drops the time of day, so the cutoff is
                ' midnight of the picked day. For example, a value picked at 3:15 PM becomes 12:00
                ' AM on that same date.
                cmd.Parameters.Add("@in_Date", OleDbType.Date).Value = CDate(Me.dtpInspectionDate.Value.ToString).Date
                cmd.ExecuteNonQuery()

                'Update the timestamp
                SQL = "exec v_Update_Timestamp"
                ' The timestamp procedure runs on the same connection and transaction, so it is
                ' committed or rolled back together with the update.
                cmd = New OleDbCommand(SQL, cn, TxTest)
                cmd.ExecuteNonQuery()

                TxTest.Commit()

                'close the connection
                cn.Close()

                MessageBox.Show("Inspections on or before " & (Me.dtpInspectionDate.Value).ToString("d") & " have been removed from the Available Work List.", My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Catch excpt As System.Exception
                'process error
                ProcessError(excpt, Me.Name, "cmdRemoveInspections_Click")
                ' Undoes both the update and the timestamp call if either command or the commit
                ' threw.
                TxTest.Rollback()
            Finally
                If cn.State Then cn.Close()
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Uses the same transaction pattern as the inspection handler, but this one permanently
    ''' deletes schedule rows whose completion date is on or before the picked day.
    ''' </summary>
    Private Sub cmdRemoveWork_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveWork.Click
        Dim msg As String
        msg = "Are you sure you want to remove all completed work from the Schedule List with a completed date on or before " & _
                (Me.dtpCompletedDate.Value).ToString("d") & " ?"


        If MessageBox.Show(msg, My.Application.Info.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
            Dim cn As New OleDbConnection(gstrConnectionString)
            Dim TxTest As OleDbTransaction
            'Open the connection
            Try
                'open connection to database
                cn.Open()
                'need to begin a transaction here
                TxTest = cn.BeginTransaction
            Catch excpt As System.Exception
                'process error
                ProcessError(excpt, Me.Name, "cmdRemoveWork_Click")
                If cn.State Then cn.Close()
                Exit Sub
            End Try

            Try
                Dim SQL As String = ""

                SQL = "DELETE from v_Table_WorkSchedule WHERE ws_date_complete <= ?"

                Dim cmd As New OleDbCommand(SQL, cn, TxTest)
                ' The time is stripped in the same way, so the cutoff is midnight of the picked
                ' completion date.
                cmd.Parameters.Add("@ws_date_complete", OleDbType.Date).Value = CDate(Me.dtpCompletedDate.Value.ToString).Date
                cmd.ExecuteNonQuery()

                'Update the timestamp
                SQL = "exec v_Update_Timestamp"
                cmd = New OleDbCommand(SQL, cn, TxTest)
                cmd.ExecuteNonQuery()

                TxTest.Commit()

                'close the connection
                cn.Close()

                MessageBox.Show("Completed work on or before " & (Me.dtpCompletedDate.Value).ToString("d") & " have been removed from the Schedule List.", My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Catch excpt As System.Exception
                'process error
                ProcessError(excpt, Me.Name, "cmdRemoveWork_Click")
                ' The delete only becomes final when Commit succeeds, so rolling back here
                ' restores the rows.
                TxTest.Rollback()
            Finally
                If cn.State Then cn.Close()
            End Try

        End If
    End Sub
End Class
