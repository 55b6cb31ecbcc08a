' Moves the plant dialog on to the next row of the parent form's grid, after the user confirms
' that unsaved field or picture changes may be dropped. It selects that row, reads its ID into the
' dialog's ID field and a shared global, then calls LoadPlant to reload the form from that ID.
Imports System.Data.SqlClient
Imports ArboretumDB.modGlobal
Partial Public Class dlgPlant
    Inherits System.Windows.Forms.Form

    Private Sub MoveNext()

        ' Field edits are checked before pictures, so the user sees at most one prompt. Answering
        ' No leaves both the dialog and the grid unchanged.
        If isDirty() Then
            ' Ask user if they want to proceed
            Dim reply As DialogResult
            reply = MessageBox.Show("You have changed some of the details of this plant. Are you sure you want to cancel these changes?", My.Application.Info.Description, MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                                          MessageBoxDefaultButton.Button1)
            If reply = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        ElseIf _PicturesChanged = True Then
            Dim reply As DialogResult
            reply = MessageBox.Show("You have changed the pictures of this plant. Are you sure you want to cancel these changes?", My.Application.Info.Description, MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                                          MessageBoxDefaultButton.Button1)
            If reply = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If


        Me.Cursor = Cursors.WaitCursor
        With _Parent.grdData
            Dim rowIndex As Integer
            ' This needs a selected row. On the last row, such as index 9 of 10 rows, rowIndex
            ' becomes 10 and nothing moves.
            rowIndex = .SelectedRows(0).Index + 1
            If rowIndex <= .Rows.Count - 1 Then
                Dim currentRow As DataGridViewRow
                currentRow = .Rows(rowIndex)
                If gobjSettings.ShowPlantNumberWithleadingZeroes = True Then
                    .CurrentCell = currentRow.Cells("Plant_Ref_Sorted")
                Else
                    .CurrentCell = currentRow.Cells("Plant_Ref")
                End If
                .Rows(rowIndex).Selected = True
                ' The ID is read from the newly selected row and also stored in gintNewID before
                ' LoadPlant runs.
                _intID = CType(.SelectedRows(0).Cells("ID").Value, Integer)
                gintNewID = _intID
                LoadPlant()
            End If
        End With
        Me.Cursor = Cursors.Default

    End Sub
End Class
