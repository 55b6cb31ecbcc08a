' A dialog that lists blocks that can be deleted and removes the selected block with all its
' plants and their dependent records. The user picks a grid row and must answer Yes to two prompts
' before DeleteBlock runs. DeleteBlock does every delete on its own connection inside one
' transaction and returns True only after a commit. On success the list is refilled so the deleted
' block disappears. The shared global connection string is used both by the grid's table adapter
' and by the delete.
Option Strict On

Imports System.Data.OleDb


Public Class dlgDeleteBlock

    ''' <summary>
    ''' Points the adapter at the global connection string before filling the grid, so the list and
    ''' the delete use the same database.
    ''' </summary>
    Private Sub dlgDeleteBlock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Icon = My.Resources.arboicon
            Me.V_List_BlocksForDeletionTableAdapter.Connection.ConnectionString = gstrConnectionString
            Me.V_List_BlocksForDeletionTableAdapter.Fill(Me.Lists.v_List_BlocksForDeletion)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")
        End Try
    End Sub

    Private Sub cmdAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAction.Click
        Try

            ' Reads the plant count from the first selected row for the warning text; with no row
            ' selected, SelectedRows(0) throws and the catch below reports it.
            Dim PlantCount As Integer = CInt(Me.grdData.SelectedRows(0).Cells.Item("PlantCount").Value.ToString)

            ' Both prompts default to No, so pressing Enter cancels and deletion needs two
            ' explicit Yes answers.
            If MessageBox.Show("Are you sure you want to delete this ENTIRE block including all " & PlantCount.ToString & " Plants?", My.Application.Info.Description, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                If MessageBox.Show("Are you REALLY SURE?", My.Application.Info.Description, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    If DeleteBlock(CInt(Me.grdData.SelectedRows(0).Cells.Item("ID").Value)) Then
                        ' Lets pending UI messages run before the grid is refilled from the
                        ' database.
                        My.Application.DoEvents()
                        Me.V_List_BlocksForDeletionTableAdapter.Fill(Me.Lists.v_List_BlocksForDeletion)
                        MessageBox.Show("Block Deleted", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Else
                        ' DeleteBlock rolls back on failure, which is why the data is reported
                        ' unchanged.
                        MessageBox.Show("An error occured when deleting the Block. Nothing has been changed.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                    End If
                End If
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdAction_Click")
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            ' Always returns OK, whether or not a block was deleted.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdClose_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Opens a private connection and transaction, then deletes dependent rows before the rows they
    ''' refer to, and finally runs the timestamp procedure.
    ''' </summary>
    Private Function DeleteBlock(ByVal BlockID As Integer) As Boolean
        Dim Conn As New OleDbConnection(gstrConnectionString)
        Dim Trans As OleDbTransaction
        Try
            Me.Icon = My.Resources.arboicon
            Conn.Open()
            Trans = Conn.BeginTransaction
        Catch ex As Exception
            ProcessError(ex, Me.Name, "DeleteBlock")
            ' If opening the connection or starting the transaction fails, the half-opened
            ' connection is closed and no data has been touched.
            If Conn.State <> ConnectionState.Closed Then Conn.Close()
            Return False
        End Try
        Try
            Dim SQLStr As String
            Dim SQLStr2 As String
            Dim sqlStr3 As String
            Dim PlantID As Integer = 0
            Dim InspectionID As Integer = 0

            ' For example, a block with 2 plants and 3 inspections each runs 2 collection deletes,
            ' 6 required-work deletes, 6 inspection deletes, 2 plant deletes and 1 block delete.
            SQLStr = "Select pl_ID from v_Table_Plants where pl_BlockID = " & BlockID.ToString
            Dim sqlPlantCommand As New OleDbCommand(SQLStr, Conn, Trans)
            Dim sqlReader As OleDbDataReader = sqlPlantCommand.ExecuteReader
            With sqlReader
                Do While .Read
                    PlantID = CInt(sqlReader("pl_ID").ToString)
                    SQLStr2 = "delete from v_Table_PlantCollections where pc_PlantID = " & PlantID.ToString
                    Dim sqlPlantCollectionCommand As New OleDbCommand(SQLStr2, Conn, Trans)
                    sqlPlantCollectionCommand.ExecuteNonQuery()

                    ' This inner reader is opened on the same connection and transaction while the
                    ' outer plant reader is still open.
                    sqlStr3 = "Select in_ID from v_Table_Inspections where in_PlantID = " & PlantID.ToString
                    Dim sqlInspectionCommand As New OleDbCommand(sqlStr3, Conn, Trans)
                    Dim sqlInspectionReader As OleDbDataReader = sqlInspectionCommand.ExecuteReader
                    With sqlInspectionReader
                        Do While .Read
                            InspectionID = CInt(sqlInspectionReader("in_ID").ToString)
                            ' An inspection's required work is deleted before the inspection
                            ' itself.
                            SQLStr2 = "delete from v_Table_InspectionRequiredWork where iw_InspectionID = " & InspectionID.ToString
                            Dim sqlPlantRequiredWorkCommand As New OleDbCommand(SQLStr2, Conn, Trans)
                            sqlPlantRequiredWorkCommand.ExecuteNonQuery()
                            SQLStr2 = "delete from v_Table_Inspections where in_ID = " & InspectionID.ToString
                            Dim sqlInspectionRepeatCommand As New OleDbCommand(SQLStr2, Conn, Trans)
                            sqlInspectionRepeatCommand.ExecuteNonQuery()
                        Loop
                        ' The inner reader is closed before the plant row is deleted and the next
                        ' plant is read.
                        .Close()
                    End With
                    SQLStr2 = "delete from v_Table_Plants where pl_ID = " & PlantID.ToString
                    Dim sqlPlantDeleteCommand As New OleDbCommand(SQLStr2, Conn, Trans)
                    sqlPlantDeleteCommand.ExecuteNonQuery()
                Loop
            End With
            sqlReader.Close()
            SQLStr2 = "delete from v_List_Block where bl_ID = " & BlockID.ToString
            Dim sqlBlockDeleteCommand As New OleDbCommand(SQLStr2, Conn, Trans)
            sqlBlockDeleteCommand.ExecuteNonQuery()
            Dim Command As String
            ' Runs inside the same transaction, so the timestamp update is committed or rolled
            ' back together with the deletes.
            Command = "exec v_Update_Timestamp"
            Dim sqlCommand As New OleDbCommand(Command, Conn, Trans)
            sqlCommand.ExecuteNonQuery()
            ' Commits only after every statement has succeeded; any exception goes to the rollback
            ' below, and the caller gets False.
            Trans.Commit()
            Return True
        Catch ex As Exception
            ProcessError(ex, Me.Name, "DeleteBlock")
            Trans.Rollback()
            Return False
        Finally
            ' Closes the connection on both the success path and the failure path.
            If Conn.State <> ConnectionState.Closed Then Conn.Close()
        End Try


    End Function

End Class
