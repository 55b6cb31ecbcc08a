' Turns the criteria in the side panel into a row filter, applies it to a freshly filled plant
' view and shows the result in grdData with counts of plants and dead plants. doFind builds the
' shared _Filter and sets _blnFindingCollection, then calls ClearGrid and PopulateGrid. EditRecord
' later reuses that same _Filter to refresh the grid after an edit. SetColumns stores in
' _intFirstColumn the first optional column shown, and doFind and doReset use it to scroll.
' SetStatus locks the form while work runs, then sets it to list or initial depending on whether
' rows were found.
Imports System.ComponentModel

Partial Public Class frmPlants
    Inherits System.Windows.Forms.Form

#Region "Code to set up dropdowns and populate grid"

    ''' <summary>
    ''' Refills the chosen view from the database, then filters it on the client through the binding
    ''' source. Filter must therefore use the binding source's filter-expression syntax and the
    ''' view's column names, and an empty string shows every row. Any exception goes to
    ''' ProcessError, leaving the labels as they were at that point, such as "Searching...".
    ''' </summary>
    Private Sub PopulateGrid(ByVal Filter As String)
        Try
            Dim intRecords As Integer
            Dim strText As String

            Dim row As DataGridViewRow
            Dim intDead As Integer

            ' The label is repainted and pending messages are processed so "Searching..." appears
            ' before the fill blocks the UI thread.
            lblRecords.Text = "Searching..."
            lblRecords.Refresh()
            My.Application.DoEvents()

            ' doFind sets _blnFindingCollection before calling here; the with-collections view is
            ' paired with the pc_CollectionID clause that doFind adds when a collection is chosen.
            If _blnFindingCollection Then
                VListPlantBindingSource.DataMember = "v_List_PlantWithCollections"
                V_List_PlantWithCollectionsTableAdapter.Fill(Me.Lists.v_List_PlantWithCollections, gobjSettings.PlantNumberDigits)
            Else
                VListPlantBindingSource.DataMember = "v_List_Plant"
                V_List_PlantTableAdapter.Fill(Me.Lists.v_List_Plant, gobjSettings.PlantNumberDigits)
            End If

            ' Columns 1 and 5 are alternative plant reference columns, and the leading-zero
            ' setting picks which one is shown (see frmPlants_Load). Only the shown one is sized
            ' to its cells; the other is left NotSet.
            If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                grdData.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                grdData.Columns(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
            Else
                grdData.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
                grdData.Columns(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            End If

            VListPlantBindingSource.Filter = Filter
            grdData.DataSource = VListPlantBindingSource
            ' Mono's grid ignores the sort in ClearGrid while it has no rows, so it is sorted here too
            grdData.Sort(grdData.Columns("Plant_Ref_Sorted"), ListSortDirection.Ascending)

            ' Sorting by Plant_Ref_Sorted marks that column's header, so the ascending glyph is
            ' also set on Plant_Ref, matching the state that grdData_ColumnHeaderMouseClick
            ' toggles from.
            grdData.Columns("Plant_Ref").HeaderCell.SortGlyphDirection = SortOrder.Ascending

            grdData.Refresh()
            ' RowCount follows the filtered binding, so only matching plants are counted: 1 gives
            ' "1 Plant Found" and 0 gives "0 Plants Found".
            intRecords = grdData.RowCount
            strText = ""
            If intRecords = 1 Then
                strText = "1 Plant Found"
            Else
                strText = intRecords.ToString + " Plants Found"
            End If
            lblRecords.Text = strText
            lblRecords.Refresh()

            intDead = 0
            ' A plant counts as dead only when its Dead cell holds the text "Dead", the same text
            ' that EditRecord turns into its dead flag and that doFind's dead filter matches. Any
            ' other value, including an empty string, counts as alive.
            For Each row In grdData.Rows
                If row.Cells("Dead").Value.ToString = "Dead" Then intDead = intDead + 1
            Next
            If intDead = 1 Then
                strText = "1 Dead Plant"
            Else
                strText = intDead.ToString + " Dead Plants"
            End If
            lblDeadTrees.Text = strText
            lblDeadTrees.Refresh()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "PopulateGrid")
        End Try
    End Sub

    ''' <summary>
    ''' Unbinds the grid and blanks both count labels so old results are not shown during a new
    ''' search. The sort key and glyph are reset first, while data is still bound.
    ''' </summary>
    Private Sub ClearGrid()
        Try
            'Following does not work if grid has not yet been populated
            If grdData.DataSource IsNot Nothing Then
                grdData.Sort(grdData.Columns("Plant_Ref_Sorted"), ListSortDirection.Ascending)
                grdData.Columns("Plant_Ref").HeaderCell.SortGlyphDirection = SortOrder.Ascending
            End If

            ' Nothing unbinds the grid (Mono's grid refuses a value that is not a list, such as vbNull)
            grdData.DataSource = Nothing
            grdData.Refresh()
            lblRecords.Text = ""
            lblRecords.Refresh()
            lblDeadTrees.Text = ""
            lblDeadTrees.Refresh()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "ClearGrid")
        End Try
    End Sub

    ''' <summary>
    ''' F3 toggles the search panel between a collapsed width of 6 and an expanded width of 282 and
    ''' swaps the picture to match. The test is for exactly 6, so any other width counts as expanded
    ''' and collapses to 6.
    ''' </summary>
    Private Sub frmPlants_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        'Added to allow function key to expand/contract search panel
        If e.KeyCode = Keys.F3 Then
            If Panel1.Width = 6 Then
                Panel1.Width = 282
                PictureBox1.Image = My.Resources.contract
            Else
                Panel1.Width = 6
                PictureBox1.Image = My.Resources.expand
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the form up once: the unregistered label, the plant reference column, connections,
    ''' lookup data, grid formats, default criteria and column visibility, ending in the initial
    ''' status.
    ''' </summary>
    Private Sub frmPlants_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Icon = My.Resources.arboicon
            Me.pnlSidebar.BackgroundImage = My.Resources.Sidebar

            'Check registration and display message if not registered
            If gobjSettings.RegisteredLevel = 0 Then
                Me.lblUnregistered.Text = gstrUnregisteredLabel
                Me.lblUnregistered.Visible = True
            End If

            ' The same setting used in PopulateGrid chooses which of columns 1 and 5 is visible,
            ' so exactly one plant reference column shows.
            If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                grdData.Columns(1).Visible = True
                grdData.Columns(5).Visible = False
            Else
                grdData.Columns(1).Visible = False
                grdData.Columns(5).Visible = True
            End If

            lblRecords.Text = ""
            lblDeadTrees.Text = ""

            'Code to trigger 'wait' mouse pointer
            Me.UseWaitCursor = True
            ' Processing messages here lets the wait cursor appear before the fills below run.
            My.Application.DoEvents()

            'Set connection string for combos
            V_List_PlantWithCollectionsTableAdapter.Connection.ConnectionString = gstrConnectionString
            V_List_PlantTableAdapter.Connection.ConnectionString = gstrConnectionString
            V_Combo_TimeframeTableAdapter.Connection.ConnectionString = gstrConnectionString
            V_Combo_ConditionTableAdapter.Connection.ConnectionString = gstrConnectionString
            V_Combo_AgeClassTableAdapter.Connection.ConnectionString = gstrConnectionString
            V_Combo_CollectionTableAdapter.Connection.ConnectionString = gstrConnectionString
            V_Combo_GeneraTableAdapter.Connection.ConnectionString = gstrConnectionString
            V_Combo_FamilyTableAdapter.Connection.ConnectionString = gstrConnectionString
            V_Combo_BlockTableAdapter.Connection.ConnectionString = gstrConnectionString
            V_Combo_ZoningTableAdapter.Connection.ConnectionString = gstrConnectionString
            V_Combo_RiskAcceptabilityTableAdapter.Connection.ConnectionString = gstrConnectionString
            V_List_SoilTypeTableAdapter.Connection.ConnectionString = gstrConnectionString
            V_List_VegetationRegionTableAdapter.Connection.ConnectionString = gstrConnectionString
            V_List_ClimateZoneTableAdapter.Connection.ConnectionString = gstrConnectionString

            'Populate combos in table constraint property order
            V_Combo_TimeframeTableAdapter.Fill(Me.Combos.v_Combo_Timeframe)
            V_Combo_ConditionTableAdapter.Fill(Me.Combos.v_Combo_Condition)
            V_Combo_AgeClassTableAdapter.Fill(Me.Combos.v_Combo_AgeClass)
            V_Combo_CollectionTableAdapter.Fill(Me.Combos.v_Combo_Collection)
            V_Combo_GeneraTableAdapter.Fill(Me.Combos.v_Combo_Genera)
            V_Combo_FamilyTableAdapter.Fill(Me.Combos.v_Combo_Family)
            V_Combo_BlockTableAdapter.Fill(Me.Combos.v_Combo_Block)
            V_Combo_ZoningTableAdapter.Fill(Me.Combos.v_Combo_Zoning)
            V_Combo_RiskAcceptabilityTableAdapter.Fill(Me.Combos.v_Combo_RiskAcceptability)
            V_List_SoilTypeTableAdapter.Fill(Me.Lists.v_List_SoilType)
            V_List_VegetationRegionTableAdapter.Fill(Me.Lists.v_List_VegetationRegion)
            V_List_ClimateZoneTableAdapter.Fill(Me.Lists.v_List_ClimateZone)

            'Mask and justify grid fields where applicable
            grdData.Columns("in_Height").DefaultCellStyle.Format = gobjSettings.HeightDecimalPlacesMask
            grdData.Columns("in_CrownSpreadNorth").DefaultCellStyle.Format = gobjSettings.CrownDecimalPlacesMask
            grdData.Columns("in_CrownSpreadEast").DefaultCellStyle.Format = gobjSettings.CrownDecimalPlacesMask
            grdData.Columns("in_CrownSpreadSouth").DefaultCellStyle.Format = gobjSettings.CrownDecimalPlacesMask
            grdData.Columns("in_CrownSpreadWest").DefaultCellStyle.Format = gobjSettings.CrownDecimalPlacesMask
            grdData.Columns("in_HeightOfCrownClearance").DefaultCellStyle.Format = gobjSettings.CrownDecimalPlacesMask
            grdData.Columns("in_Girth").DefaultCellStyle.Format = gobjSettings.GirthDecimalPlacesMask
            grdData.Columns("in_Diameter").DefaultCellStyle.Format = gobjSettings.DiameterDecimalPlacesMask

            'Set all combos to default
            ClearComboBox(cboBlock)
            ClearComboBox(cboFamily)
            ClearComboBox(cboGenus)
            ClearComboBox(cboCollection)
            ClearComboBox(cboAgeClass)
            ClearComboBox(cboCondition)
            ClearComboBox(cboHasNotes)
            ClearComboBox(cboDead)
            ClearComboBox(cboLabelled)
            ClearComboBox(cboWork)
            ClearComboBox(cboTimeframe)
            ClearComboBox(cboZoning)
            ClearComboBox(cboRiskAcceptability)
            ClearComboBox(cboClimateZone)
            ClearComboBox(cboVegetationRegion)
            ClearComboBox(cboSoilType)

            'Hide columns not visible by default
            SetColumns()

            ' Columns from index 6 on have been shown or hidden per the saved list by this point;
            ' the form now enters its initial, pre-search status.
            SetStatus(ListFormStatus.ListFormInitial)

            'Show sort glyph on plant reference column
            grdData.Columns("Plant_Ref").HeaderCell.SortGlyphDirection = SortOrder.Ascending

        Catch ex As Exception
            ProcessError(ex, Me.Name, "frmPlants_Load")
        End Try
    End Sub
#End Region

#Region "Find Routines"
    ''' <summary>
    ''' Builds _Filter as a chain of " and &lt;clause&gt;" pieces, one per filled criterion, then
    ''' strips the leading " and " and repopulates the grid. For example, block 3 and genus 7 give "
    ''' and pl_BlockID=3 and pl_GenusID=7", trimmed to "pl_BlockID=3 and pl_GenusID=7". With no
    ''' criteria the filter stays empty and every plant is listed. Finally runs even after an error,
    ''' so status, focus and scrolling are always settled.
    ''' </summary>
    Friend Sub doFind()
        Try
            Dim strCategory As String
            Dim intPlantCode As Integer

            ' The form is locked while the search runs; the Finally block chooses the next status
            ' from the row count.
            SetStatus(ListFormStatus.ListFormLocked)
            'Trim all text boxes to remove all accidental pre-post spaces
            TrimTextBoxesInTab(tabSelect)

            _Filter = ""

            ' Combo criteria like this one filter on SelectedValue, the lookup ID; text criteria
            ' further down quote the displayed text instead.
            If cboBlock.Text.Length > 0 Then _Filter = _Filter & " and pl_BlockID=" & cboBlock.SelectedValue.ToString

            If txtPlantCode.Text.Length > 0 Then
                ' A numeric code is normalised in the text box itself: "007" becomes 7 and is
                ' shown either as 7 or re-padded with zeroes by LPad to PlantNumberDigits. The box
                ' text is what goes into the filter. A non-numeric entry is cleared and adds no
                ' clause.
                If IsNumeric(txtPlantCode.Text) Then
                    'Strip leading zeroes
                    intPlantCode = CInt(txtPlantCode.Text)
                    'Then add them back if necessary for display
                    If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                        txtPlantCode.Text = LPad(CInt(txtPlantCode.Text).ToString, gobjSettings.PlantNumberDigits, "0")
                    Else
                        txtPlantCode.Text = CInt(txtPlantCode.Text).ToString
                    End If
                    _Filter = _Filter & " and pl_PlantCode=" & txtPlantCode.Text
                Else
                    txtPlantCode.Text = ""
                End If
            End If

            ' Text is embedded as a quoted literal with each single quote doubled, so a value like
            ' Kings' Walk stays inside the quotes.
            If txtPlantSubCode.Text.Length > 0 Then _Filter = _Filter & " and pl_PlantSubCode='" & txtPlantSubCode.Text.Replace("'", "''") & "'"
            If cboFamily.Text.Length > 0 Then _Filter = _Filter & " and ge_FamilyID=" & cboFamily.SelectedValue.ToString
            If cboGenus.Text.Length > 0 Then _Filter = _Filter & " and pl_GenusID=" & cboGenus.SelectedValue.ToString

            ' Choosing a collection adds the pc_CollectionID clause and also tells PopulateGrid to
            ' fill the with-collections view; leaving the combo empty switches back to the plain
            ' view.
            If cboCollection.Text.Length > 0 Then
                _Filter = _Filter & " and pc_CollectionID=" & cboCollection.SelectedValue.ToString
                _blnFindingCollection = True
            Else
                _blnFindingCollection = False
            End If

            ' The common name matches anywhere in the field because the text is wrapped in %
            ' wildcards.
            If txtCommonName.Text.Length > 0 Then _Filter = _Filter & " and pl_CommonName like '%" & txtCommonName.Text.Replace("'", "''") & "%'"
            If cboAgeClass.Text.Length > 0 Then _Filter = _Filter & " and in_AgeClassID=" & cboAgeClass.SelectedValue.ToString
            If cboCondition.Text.Length > 0 Then _Filter = _Filter & " and in_ConditionID=" & cboCondition.SelectedValue.ToString

            ' A two-character category ending in * matches every category that starts with its
            ' first character: "A*" yields in_Category like 'A%'. Any other entry, such as "A" or
            ' "AB", must match exactly.
            If cboCategory.Text.Length > 0 Then
                'Added wildcard logic for categories
                strCategory = cboCategory.Text
                If strCategory.Length = 2 Then
                    If strCategory.Substring(1, 1) = "*" Then
                        _Filter = _Filter & " and in_Category like '" & strCategory.Substring(0, 1).Replace("'", "''") & "%'"
                    Else
                        _Filter = _Filter & " and in_Category = '" & strCategory.Replace("'", "''") & "'"
                    End If
                Else
                    _Filter = _Filter & " and in_Category = '" & strCategory.Replace("'", "''") & "'"
                End If
            End If

            ' Only the exact text "Only Show Dead Plants" selects dead plants. Any other non-empty
            ' choice selects plants not marked dead and with no ps_Description.
            If cboDead.Text.Length > 0 Then
                If cboDead.Text = "Only Show Dead Plants" Then
                    _Filter = _Filter & " and [dead] = 'Dead'"
                Else
                    _Filter = _Filter & " and [dead] = '' and ps_Description is null"
                End If
            End If

            ' As with the dead combo, any choice other than the exact labelled text lists plants
            ' whose label is empty.
            If cboLabelled.Text.Length > 0 Then
                If cboLabelled.Text = "Only Show Labelled Plants" Then
                    _Filter = _Filter & " and [label] = 'Labelled'"
                Else
                    _Filter = _Filter & " and [label] = ''"
                End If
            End If

            If cboHasNotes.Text.Length > 0 Then
                _Filter = _Filter & " and [HasNotes] = 'Yes'"
            End If

            If cboWork.Text.Length > 0 Then
                If cboWork.Text = "With Required Work" Then
                    _Filter = _Filter & " and [RW] = 'Yes'"
                End If
            End If
            ' Timeframe, zoning and risk acceptability match on their displayed text, while
            ' climate zone, vegetation region and soil type match on IDs.
            If cboTimeframe.Text.Length > 0 Then _Filter = _Filter & " and tf_Description = '" & cboTimeframe.Text.Replace("'", "''") & "'"
            If cboZoning.Text.Length > 0 Then _Filter = _Filter & " and Zoning = '" & cboZoning.Text.Replace("'", "''") & "'"
            If cboRiskAcceptability.Text.Length > 0 Then _Filter = _Filter & " and RiskAcceptability = '" & cboRiskAcceptability.Text.Replace("'", "''") & "'"
            If cboClimateZone.Text.Length > 0 Then _Filter = _Filter & " and pl_ClimateZoneID=" & cboClimateZone.SelectedValue.ToString
            If cboVegetationRegion.Text.Length > 0 Then _Filter = _Filter & " and pl_VegetationRegionID=" & cboVegetationRegion.SelectedValue.ToString
            If cboSoilType.Text.Length > 0 Then _Filter = _Filter & " and pl_SoilTypeID=" & cboSoilType.SelectedValue.ToString

            'Accession no
            txtAccession.Text = txtAccession.Text.Trim
            ' The accession reference matches as a substring, like the common name.
            If txtAccession.Text.Length > 0 Then _Filter = _Filter & " and pl_AccessionRef like '%" & txtAccession.Text.Replace("'", "''") & "%'"

            'Remove SORT rows and set current row
            ClearGrid()

            'Fetch records in dataset
            grdData.Refresh()

            'Trim first ' and ' from front of filter to ensure filter picks up ID
            If _Filter.Length > 0 Then _Filter = _Filter.Substring(5, _Filter.Length - 5)
            ' PopulateGrid gets the trimmed filter, and _Filter keeps it so that EditRecord can
            ' refresh later with the same criteria.
            PopulateGrid(_Filter)

            grdData.Enabled = True
            fraSelect.Enabled = True
            fraView.Enabled = True
            fraUpdate.Enabled = True

        Catch ex As Exception
            ProcessError(ex, Me.Name, "doFind")
        Finally
            ' When rows are found, the grid gets focus and is scrolled to the top row in whichever
            ' plant reference column is visible, then across to the first optional column. When
            ' none are found, the form returns to its initial status with focus on Find.
            If grdData.RowCount > 0 Then
                grdData.Focus()
                ' Column 1's header gets the ascending glyph to match the sort that PopulateGrid
                ' applied.
                grdData.Columns(1).HeaderCell.SortGlyphDirection = SortOrder.Ascending

                If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                    grdData.FirstDisplayedCell = grdData(1, 0)
                Else
                    grdData.FirstDisplayedCell = grdData(5, 0)
                End If

                If _intFirstColumn > 0 Then grdData.FirstDisplayedScrollingColumnIndex = _intFirstColumn

                grdData.Refresh()
                SetStatus(ListFormStatus.ListFormList)
            Else
                SetStatus(ListFormStatus.ListFormInitial)
                cmdFind.Focus()
            End If
        End Try

    End Sub

    Private Sub cmdFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Try
            ' The search logic lives in doFind, which is Friend, so it can also be run without the
            ' button.
            doFind()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdFind_Click")
        End Try
    End Sub

    Private Sub cmdReset_Click(sender As Object, e As EventArgs) Handles cmdReset.Click
        Try
            doReset()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdReset_Click")
        End Try
    End Sub


    ''' <summary>
    ''' Clears every criterion, the grid and _Filter, and returns the form to its initial status.
    ''' The scroll back to the first optional column happens first, while there are still rows to
    ''' scroll.
    ''' </summary>
    Friend Sub doReset()
        Try
            If grdData.RowCount > 0 Then
                If _intFirstColumn > 0 Then grdData.FirstDisplayedScrollingColumnIndex = _intFirstColumn
            End If

            ClearComboBox(cboBlock)
            txtPlantCode.Text = ""
            txtPlantSubCode.Text = ""
            ClearComboBox(cboFamily)
            ClearComboBox(cboGenus)
            ClearComboBox(cboCollection)
            txtCommonName.Text = ""
            ClearComboBox(cboHasNotes)
            ClearComboBox(cboAgeClass)
            ClearComboBox(cboCondition)
            ClearComboBox(cboCategory)
            ClearComboBox(cboDead)
            ClearComboBox(cboLabelled)
            ClearComboBox(cboWork)
            ClearComboBox(cboTimeframe)
            ClearComboBox(cboZoning)
            ClearComboBox(cboRiskAcceptability)
            ClearComboBox(cboClimateZone)
            ClearComboBox(cboVegetationRegion)
            ClearComboBox(cboSoilType)
            txtAccession.Text = ""
            ClearGrid()
            ' _Filter is emptied so no earlier criteria carry over into a later refresh.
            _Filter = ""

            SetStatus(ListFormStatus.ListFormInitial)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "doReset")
        End Try
    End Sub

#End Region

#Region "Grid code"
    ''' <summary>
    ''' Double-clicking a data row opens the selected plant for editing; double-clicks on the header
    ''' (row index -1) are ignored. The ID and Dead values come from the first selected row, not
    ''' from e.RowIndex.
    ''' </summary>
    Private Sub grdData_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdData.CellMouseDoubleClick
        Try
            If e.RowIndex <= -1 Then Exit Sub
            Dim intID As Integer
            intID = CInt(grdData.SelectedRows(0).Cells("ID").Value)
            EditRecord(intID, grdData.SelectedRows(0).Cells("Dead").Value.ToString)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_CellMouseDoubleClick")
        End Try
    End Sub

    ''' <summary>
    ''' Four headers sort by a companion column rather than their own text: Plant Ref by
    ''' Plant_Ref_Sorted, and Age Class, Condition and Timeframe by their display-order columns. The
    ''' glyph is set on the clicked header by hand because the sort marks the companion column.
    ''' Other headers get no handling here.
    ''' </summary>
    Private Sub grdData_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdData.ColumnHeaderMouseClick
        Try
            Dim strHeader As String
            strHeader = grdData.Columns(e.ColumnIndex).HeaderText

            If strHeader = "Plant Ref" Then
                ' Only a header already showing Ascending flips to descending; a header showing
                ' None or Descending sorts ascending, so the first click on an unsorted header
                ' sorts upward.
                If grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Ascending Then
                    grdData.Sort(grdData.Columns("Plant_Ref_Sorted"), ListSortDirection.Descending)
                    grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Descending
                Else
                    grdData.Sort(grdData.Columns("Plant_Ref_Sorted"), ListSortDirection.Ascending)
                    grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Ascending
                End If

            ElseIf strHeader = "Age Class" Then
                If grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Ascending Then
                    grdData.Sort(grdData.Columns("ac_DisplayOrder"), ListSortDirection.Descending)
                    grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Descending
                Else
                    grdData.Sort(grdData.Columns("ac_DisplayOrder"), ListSortDirection.Ascending)
                    grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Ascending
                End If

            ElseIf strHeader = "Condition" Then
                If grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Ascending Then
                    grdData.Sort(grdData.Columns("co_DisplayOrder"), ListSortDirection.Descending)
                    grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Descending
                Else
                    grdData.Sort(grdData.Columns("co_DisplayOrder"), ListSortDirection.Ascending)
                    grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Ascending
                End If

            ElseIf strHeader = "Timeframe" Then
                If grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Ascending Then
                    grdData.Sort(grdData.Columns("tf_DisplayOrder"), ListSortDirection.Descending)
                    grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Descending
                Else
                    grdData.Sort(grdData.Columns("tf_DisplayOrder"), ListSortDirection.Ascending)
                    grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Ascending
                End If
            End If


        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_ColumnHeaderMouseClick")
        End Try
    End Sub

    ''' <summary>
    ''' The status in effect before the dialog is saved and restored in Finally, so the form returns
    ''' to its earlier list or initial state even if the dialog fails. OK from dlgColumns reapplies
    ''' visibility through SetColumns, which reads gobjSettings.PlantColumns.
    ''' </summary>
    Private Sub cmdSelectDetails_Click(sender As Object, e As EventArgs) Handles cmdSelectDetails.Click
        Dim enumCurrentStatus As ListFormStatus
        enumCurrentStatus = _ListFormStatus
        Try
            SetStatus(ListFormStatus.ListFormLocked)
            Dim frmChild As New dlgColumns
            Dim result As System.Windows.Forms.DialogResult

            result = frmChild.ShowMe("PlantList", "Details to list for Plants", grdData)
            If result = Windows.Forms.DialogResult.OK Then
                SetColumns()
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdSelectDetails_Click")
        Finally
            SetStatus(enumCurrentStatus)
        End Try

    End Sub

    ''' <summary>
    ''' Shows each column from index 6 upward only if its header text, wrapped in tildes, appears in
    ''' gobjSettings.PlantColumns; columns 0 to 5 are left alone. The tildes force a whole-header
    ''' match: with settings "~Height~", a header "Height" is shown but "Height Of Crown" is not,
    ''' because "~Height Of Crown~" does not occur.
    ''' </summary>
    Private Sub SetColumns()
        Try
            Dim intColumn As Integer
            Dim strSettings As String
            Dim strColumn As String

            strSettings = gobjSettings.PlantColumns

            'Show only the columns listed in the settings
            For intColumn = grdData.ColumnCount - 1 To 6 Step -1
                strColumn = "~" & grdData.Columns(intColumn).HeaderText & "~"
                If strSettings.Contains(strColumn) Then
                    grdData.Columns(intColumn).Visible = True
                Else
                    grdData.Columns(intColumn).Visible = False
                End If
            Next

            'Find first visible column
            _intFirstColumn = 0
            ' _intFirstColumn ends as the lowest visible index from 6 up, or 0 when none is
            ' visible, and 0 tells doFind and doReset not to scroll. For example, with columns 6
            ' and 7 hidden and 8 shown, it becomes 8.
            For intColumn = 6 To grdData.ColumnCount - 1
                strColumn = "~" & grdData.Columns(intColumn).HeaderText & "~"
                If grdData.Columns(intColumn).Visible Then
                    If _intFirstColumn = 0 Then
                        _intFirstColumn = intColumn
                        Exit For
                    End If
                End If
            Next

        Catch ex As Exception
            ProcessError(ex, Me.Name, "SetColumns")
        End Try
    End Sub

#End Region

#Region "Record maintenance routines"

    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        'Edit record double clicked/selected
        Try
            Dim intID As Integer

            ' The plant is taken from the first selected row, as in the double-click handler.
            intID = CInt(grdData.SelectedRows(0).Cells("ID").Value)
            EditRecord(intID, grdData.SelectedRows(0).Cells("Dead").Value.ToString)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdEdit_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Opens dlgPlant for the plant, read-only when gblnDBReadOnly is set, and passes whether its
    ''' Dead text is "Dead". On OK the grid is refilled with the current _Filter, and an open
    ''' frmInspections child reruns its own search so both lists agree. The row to reselect is then
    ''' taken from gintNewID, which replaces the ID argument.
    ''' </summary>
    Private Sub EditRecord(ByVal ID As Integer, ByVal Dead As String)
        Try
            Dim intDialogAnswer As System.Windows.Forms.DialogResult
            Dim blnDead As Boolean
            Dim enumFormStatus As DialogFormStatus

            Dim frmChild As New dlgPlant

            blnDead = False
            If Dead = "Dead" Then blnDead = True

            enumFormStatus = DialogFormStatus.DialogFormEdit
            If gblnDBReadOnly Then enumFormStatus = DialogFormStatus.DialogFormReadOnly
            intDialogAnswer = frmChild.ShowMe(enumFormStatus, ID, Me, blnDead)

            ID = gintNewID
            If intDialogAnswer = Windows.Forms.DialogResult.OK Then
                ClearGrid()
                grdData.Refresh()
                PopulateGrid(_Filter)
                ' Only the first MDI child named frmInspections is refreshed, and nothing happens
                ' if none is open; this loop relies on ParentForm being set, so the form must be
                ' an MDI child.
                For Each frmLoopForm In Me.ParentForm.MdiChildren
                    If frmLoopForm.Name = "frmInspections" Then
                        CType(frmLoopForm, frmInspections).doFind()
                        Exit For
                    End If
                Next

            End If
            grdData.Focus()

            'Now set the current row
            Dim intRowCounter As Integer
            ' The row with the matching ID is made current through whichever plant reference cell
            ' the leading-zero setting selects; if no row matches, the current cell stays as it
            ' was.
            For intRowCounter = 0 To grdData.Rows.Count - 1
                If CInt(grdData.Rows(intRowCounter).Cells("ID").Value) = ID Then
                    If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                        grdData.CurrentCell = grdData.Rows(intRowCounter).Cells("Plant_Ref_Sorted")
                    Else
                        grdData.CurrentCell = grdData.Rows(intRowCounter).Cells("Plant_Ref")
                    End If
                    Exit For
                End If
            Next

            ' An empty grid after the edit returns the form to its initial status with focus on
            ' Find, as doFind does.
            If grdData.Rows.Count = 0 Then
                SetStatus(ListFormStatus.ListFormInitial)
                cmdFind.Focus()
            Else
                SetStatus(ListFormStatus.ListFormList)
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "EditRecord")
        End Try

    End Sub

#End Region

End Class
