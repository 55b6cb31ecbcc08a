Public Class dlgSelectPlant
    ''' <summary>
    ''' _PlantID and _InspectionID are set only by cmdSave_Click when the grid has rows. ShowMe
    ''' hands them back after ShowDialog returns, so on Cancel they keep their earlier values, which
    ''' are zero on a new instance.
    ''' </summary>
    Private _PlantID As Integer
    Private _InspectionID As Integer
    ''' <summary>
    ''' Holds the caller's pre-selected block until the Shown handler uses it.
    ''' </summary>
    Private _BlockID As Integer
    ''' <summary>
    ''' Show the form as a modal dialog and sets the selected PlantID and Inspectionid on exit
    ''' </summary>
    ''' <param name="BlockID">On entry, sets the initially pre-selected Block</param>
    ''' <param name="PlantID">On exit, returns with the selected PlantID</param>
    ''' <param name="InspectionID">On exit, returns with the selected InspectionID</param>
    ''' <returns>Dialog Result - OK if selected a Plant for copying otherwise Cancel</returns>
    Friend Function ShowMe(ByRef BlockID As Integer, ByRef PlantID As Integer, ByRef InspectionID As Integer) As DialogResult
        Try
            ' This must be stored before ShowDialog, because dlgSelectPlant_Shown reads it while
            ' the dialog is open.
            _BlockID = BlockID
            ShowMe = ShowDialog()
            ' These are copied back whatever the dialog result is, so callers should check the
            ' returned DialogResult before using them.
            PlantID = _PlantID
            InspectionID = _InspectionID
        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")
            ' Any exception, including one raised while the dialog was open, is reported to the
            ' caller as Cancel.
            ShowMe = Windows.Forms.DialogResult.Cancel
        End Try
    End Function
    Private Sub dlgSelectPlant_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Icon = My.Resources.arboicon

            'Make chosen column visible
            If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                grdData.Columns(1).Visible = True
                grdData.Columns(2).Visible = False
                grdData.Columns(1).HeaderCell.SortGlyphDirection = SortOrder.Ascending
            Else
                grdData.Columns(1).Visible = False
                grdData.Columns(2).Visible = True
                grdData.Columns(2).HeaderCell.SortGlyphDirection = SortOrder.Ascending
            End If

            ' Both adapters use the global connection string before any fill. The plant list is
            ' not filled here but when a block is selected.
            Me.V_Combo_BlockTableAdapter.Connection.ConnectionString = gstrConnectionString
            Me.V_List_PlantTableAdapter.Connection.ConnectionString = gstrConnectionString
            Me.V_Combo_BlockTableAdapter.Fill(Me.Combos.v_Combo_Block)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")
        End Try
    End Sub


    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Try
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdCancel_Click")
        End Try
    End Sub

    Private Sub cboBlock_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles cboBlock.KeyDown
        Try
            If cboBlock.DroppedDown Then cboBlock.DroppedDown = False
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboBlock_KeyDown")
        End Try
    End Sub
    Private Sub cboBlock_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboBlock.Validating
        Try
      With cboBlock
        ' Text that matches no block exactly is cleared along with the selection, so the combo
        ' never keeps free text that names no block.
        If .FindStringExact(.Text) = -1 Then .Text = "" : .SelectedItem = Nothing
      End With
    Catch ex As Exception
      ProcessError(ex, Me.Name, "cboBlock_Validating")
    End Try
  End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSave.Click
        Try
            ' With an empty grid the dialog closes as Cancel even though Save was pressed.
            If grdData.RowCount = 0 Then
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Else
                Me.DialogResult = Windows.Forms.DialogResult.OK
                _PlantID = CInt(grdData.CurrentRow.Cells("ID").Value)
                ' A null in_ID means the plant has no inspection, and InspectionID 0 is returned
                ' for it.
                If IsDBNull(grdData.CurrentRow.Cells("in_ID").Value) Then
                    _InspectionID = 0
                Else
                    _InspectionID = CInt(grdData.CurrentRow.Cells("in_ID").Value)

                End If
            End If
            Me.Close()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdSave_Click")
        End Try
    End Sub

    Private Sub cmdSelectBlock_Click(sender As Object, e As EventArgs) Handles cmdSelectBlock.Click
        Try
            ' The grid is limited to the chosen block, for example SelectedValue 7 gives the
            ' filter "pl_BlockID = 7". With no block selected, SelectedValue is Nothing and the
            ' ToString call throws, which goes to the error handler.
            VListPlantBindingSource.Filter = "pl_BlockID = " & cboBlock.SelectedValue.ToString
            V_List_PlantTableAdapter.Fill(Me.Lists.v_List_Plant, gobjSettings.PlantNumberDigits)
            'Make chosen column visible in sort
            If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                grdData.Columns(1).HeaderCell.SortGlyphDirection = SortOrder.Ascending
            Else
                grdData.Columns(2).HeaderCell.SortGlyphDirection = SortOrder.Ascending
            End If

            'Select last row
            If grdData.Rows.Count > 0 Then
                With grdData.Rows(grdData.Rows.Count - 1)
                    If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                        grdData.CurrentCell = .Cells("Plant_Ref_Sorted")
                    Else
                        grdData.CurrentCell = .Cells("Plant_Ref")
                    End If
                    grdData.Rows(grdData.Rows.Count - 1).Selected = True
                End With
            End If
            grdData.Focus()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdSelectBlock_Click")
        End Try
    End Sub

    Private Sub grdData_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grdData.ColumnHeaderMouseClick
        Try
            'Implement the sort on Ref. # column
            Dim strColname As String
            strColname = grdData.Columns(e.ColumnIndex).HeaderText
            ' Clicking either reference column sorts by Plant_Ref_Sorted, so both headers give the
            ' same order. If the clicked header shows Ascending, the grid sorts Descending and the
            ' glyph flips, and the next click reverses it again.
            If e.ColumnIndex = 1 Or e.ColumnIndex = 2 Then
                If grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Ascending Then
                    grdData.Sort(grdData.Columns("Plant_Ref_Sorted"), System.ComponentModel.ListSortDirection.Descending)
                    grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Descending
                Else
                    grdData.Sort(grdData.Columns("Plant_Ref_Sorted"), System.ComponentModel.ListSortDirection.Ascending)
                    grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Ascending
                End If
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_ColumnHeaderMouseClick")
        End Try
    End Sub
    Private Sub dlgSelectPlant_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            ' A value of zero or less means no pre-selection, and the grid stays empty until the
            ' user picks a block. Otherwise the block is selected and its plants load through the
            ' same code as the Select button.
            If _BlockID > 0 Then
                cboBlock.SelectedValue = _BlockID
                cmdSelectBlock.PerformClick()
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "dlgSelectPlant_Shown")
        End Try
    End Sub

End Class
