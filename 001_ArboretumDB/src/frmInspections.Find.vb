' Runs the inspection search window: the filter controls on the left build a filter expression,
' and the grid shows the matching inspection rows. doFind reads every filter control into the
' shared _Filter string and sets two flags, _blnFindingCollection and _blnFindingAllInspections.
' PopulateGrid reads those flags to pick one of four list views, fills it, binds the grid and
' applies the filter. SetStatus switches the controls between the initial, listed and locked
' states. SetColumns uses the saved settings to decide which detail columns show. InitialPlant
' must be called before the form loads if the form should open already searching for one plant.
Option Explicit On
Imports ArboretumDB.modGlobal

Partial Public Class frmInspections
    Inherits System.Windows.Forms.Form

    'this function allows holding of Initial Plant info
    Public Sub InitialPlant(ByVal BlockID As Integer, ByVal PlantCode As Integer, ByVal PlantSubCode As String)

        ' The three values are only stored here; frmInspections_Load reads them later, so this
        ' must run before the form is shown to have any effect.
        _intInitialBlockID = BlockID
        _intInitialPlantCode = PlantCode
        _strInitialPlantSubCode = PlantSubCode

    End Sub

    ''' <summary>
    ''' Enables or disables the whole form for one of three states, then applies the read-only
    ''' database override on top, so that override wins in every state.
    ''' </summary>
    Private Sub SetStatus(ByVal Status As ListFormStatus)

        Try

            ' The state is kept so that cmdSelectDetails_Click can put the form back into it after
            ' its dialog closes.
            _ListFormStatus = Status

            Select Case Status

            'Initial state on load
            Case ListFormStatus.ListFormInitial

                ' Initial state: every filter control and Find/Reset/Select Details are usable,
                ' and Add is the only record button on, because there are no listed rows yet for
                ' Edit, Delete, Print, Export or Required Work to act on.
                lblPlant.Enabled = True
                lblCode.Enabled = True
                lblSubCode.Enabled = True
                txtPlantCode.Enabled = True
                txtPlantSubCode.Enabled = True

                lblBlock.Enabled = True
                cboBlock.Enabled = True

                lblFamily.Enabled = True
                cboFamily.Enabled = True

                lblGenus.Enabled = True
                cboGenus.Enabled = True

                lblCollection.Enabled = True
                cboCollection.Enabled = True

                lblAgeClass.Enabled = True
                cboAgeClass.Enabled = True

                lblCondition.Enabled = True
                cboCondition.Enabled = True

                lblCategory.Enabled = True
                cboCategory.Enabled = True

                lblCategory.Enabled = True
                cboCategory.Enabled = True


                lblDead.Enabled = True
                cboDead.Enabled = True

                lblLabelled.Enabled = True
                cboLabelled.Enabled = True

                lblInspections.Enabled = True
                cboInspections.Enabled = True

                lblWork.Enabled = True
                cboWork.Enabled = True


                lblTimeframe.Enabled = True
                cboTimeframe.Enabled = True

                cmdSelectDetails.Enabled = True
                cmdReset.Enabled = True
                cmdFind.Enabled = True

                cmdReqWork.Enabled = False
                cmdPrint.Enabled = False
                cmdExport.Enabled = False
                cmdEdit.Enabled = False
                cmdAdd.Enabled = True
                cmdDelete.Enabled = False

                grdData.Enabled = False

            'state once records are listed
            Case ListFormStatus.ListFormList

                ' Listed state: everything is enabled, including the grid and all record buttons,
                ' because the grid now has rows to act on.
                lblPlant.Enabled = True
                lblCode.Enabled = True
                lblSubCode.Enabled = True
                txtPlantCode.Enabled = True
                txtPlantSubCode.Enabled = True

                lblBlock.Enabled = True
                cboBlock.Enabled = True

                lblFamily.Enabled = True
                cboFamily.Enabled = True

                lblGenus.Enabled = True
                cboGenus.Enabled = True

                lblCollection.Enabled = True
                cboCollection.Enabled = True

                lblAgeClass.Enabled = True
                cboAgeClass.Enabled = True

                lblCondition.Enabled = True
                cboCondition.Enabled = True

                lblCategory.Enabled = True
                cboCategory.Enabled = True

                lblCategory.Enabled = True
                cboCategory.Enabled = True

                lblDead.Enabled = True
                cboDead.Enabled = True

                lblLabelled.Enabled = True
                cboLabelled.Enabled = True

                lblInspections.Enabled = True
                cboInspections.Enabled = True

                lblWork.Enabled = True
                cboWork.Enabled = True

                lblTimeframe.Enabled = True
                cboTimeframe.Enabled = True

                cmdSelectDetails.Enabled = True
                cmdReset.Enabled = True
                cmdFind.Enabled = True

                cmdReqWork.Enabled = True
                cmdPrint.Enabled = True
                cmdExport.Enabled = True
                cmdEdit.Enabled = True
                cmdAdd.Enabled = True
                cmdDelete.Enabled = True

                grdData.Enabled = True

            Case ListFormStatus.ListFormLocked


                ' Locked state: the filters, record buttons and grid are all switched off while a
                ' search or the column dialog is running, so no second action can start meanwhile.
                lblPlant.Enabled = False
                lblCode.Enabled = False
                lblSubCode.Enabled = False
                txtPlantCode.Enabled = False
                txtPlantSubCode.Enabled = False

                lblBlock.Enabled = False
                cboBlock.Enabled = False

                lblFamily.Enabled = False
                cboFamily.Enabled = False

                lblGenus.Enabled = False
                cboGenus.Enabled = False

                lblCollection.Enabled = False
                cboCollection.Enabled = False

                lblAgeClass.Enabled = False
                cboAgeClass.Enabled = False

                lblCondition.Enabled = False
                cboCondition.Enabled = False

                lblCategory.Enabled = False
                cboCategory.Enabled = False

                lblCategory.Enabled = False
                cboCategory.Enabled = False

                lblDead.Enabled = False
                cboDead.Enabled = False

                lblLabelled.Enabled = False
                cboLabelled.Enabled = False

                lblInspections.Enabled = False
                cboInspections.Enabled = False

                lblWork.Enabled = False
                cboWork.Enabled = False

                lblTimeframe.Enabled = False
                cboTimeframe.Enabled = False

                cmdReset.Enabled = False
                cmdFind.Enabled = False

                cmdReqWork.Enabled = False
                cmdPrint.Enabled = False
                cmdExport.Enabled = False
                cmdEdit.Enabled = False
                cmdAdd.Enabled = False
                cmdDelete.Enabled = False

                grdData.Enabled = False

            End Select

            ' When the database is read-only, Add and Delete stay off whatever the state, and Edit
            ' is relabelled so it only views a record.
            If gblnDBReadOnly Then
                cmdAdd.Enabled = False
                cmdDelete.Enabled = False
                cmdEdit.Text = "View"
            End If

            Exit Sub

        Catch ex As Exception

            Call ProcessError(ex, Me.Name, "SetStatus")

        End Try

    End Sub

    ''' <summary>
    ''' Fills and filters the grid for the current search; Filter is a binding-source expression
    ''' without a leading "and", as built by doFind.
    ''' </summary>
    Private Sub PopulateGrid(ByVal Filter As String)

        Dim strSearching As String

        Try
            ' Refresh plus DoEvents makes "Searching..." paint before the fill, which may take a
            ' while, blocks the UI thread.
            lblRecords.Text = "Searching..."
            lblRecords.Refresh()
            My.Application.DoEvents()

            ' The flags set by doFind choose the view: the collection views when a collection
            ' filter is active, and within each pair, every inspection or only the latest one.
            ' PlantNumberDigits is passed as each fill query's parameter.
            If _blnFindingCollection = True Then

                If _blnFindingAllInspections = True Then
                    VListInspectionBindingSource.DataMember = "v_List_InspectionWithCollections"
                    Me.V_List_InspectionWithCollectionsTableAdapter.Fill(Me.Lists.v_List_InspectionWithCollections, gobjSettings.PlantNumberDigits)

                Else

                    VListInspectionBindingSource.DataMember = "v_List_InspectionWithCollectionsLatestOnly"
                    Me.V_List_InspectionWithCollectionsLatestOnlyTableAdapter.Fill(Me.Lists.v_List_InspectionWithCollectionsLatestOnly, gobjSettings.PlantNumberDigits)

                End If

            Else

                If _blnFindingAllInspections = True Then
                    VListInspectionBindingSource.DataMember = "v_List_Inspection"
                    Me.V_List_InspectionTableAdapter.Fill(Me.Lists.v_List_Inspection, gobjSettings.PlantNumberDigits)

                Else

                    VListInspectionBindingSource.DataMember = "v_List_InspectionLatestOnly"
                    Me.V_List_InspectionLatestOnlyTableAdapter.Fill(Me.Lists.v_List_InspectionLatestOnly, gobjSettings.PlantNumberDigits)

                End If

            End If

            ' Mono's grid keeps the column positions of the view it showed before, so it is bound
            ' again to the view chosen above
            grdData.DataSource = Nothing
            grdData.DataSource = VListInspectionBindingSource

            ' The filter is set after rebinding because it applies to the list that is bound at
            ' that moment; an empty string shows every filled row.
            VListInspectionBindingSource.Filter = Filter

            ' Rows are ordered by the hidden Plant_Ref_Sorted column, but the arrow is shown on
            ' the visible PlantRef column so the header reflects the order.
            grdData.Sort(grdData.Columns("Plant_Ref_Sorted"), System.ComponentModel.ListSortDirection.Ascending)
            grdData.Columns("PlantRef").HeaderCell.SortGlyphDirection = SortOrder.Ascending

            grdData.Refresh()

            ' The count is taken after filtering, so it gives the rows shown, not the rows filled.
            ' One row gives "1 Inspection Found"; zero gives "0 Inspections Found".
            Dim intCount As Integer = grdData.RowCount


            If intCount = 1 Then
                strSearching = "1 Inspection Found"

            Else
                strSearching = intCount.ToString & " Inspections Found"
            End If

            lblRecords.Text = strSearching
            lblRecords.Refresh()

            Exit Sub

        Catch ex As Exception

            Call ProcessError(ex, Me.Name, "PopulateGrid")

        End Try

    End Sub


    ''' <summary>
    ''' Empties the grid without refilling the views. The filter keeps only rows whose in_ID is 0,
    ''' and the record count label is blanked.
    ''' </summary>
    Private Sub ClearGrid()

        Try

            VListInspectionBindingSource.Filter = "in_ID=0"
            grdData.Refresh()

            lblRecords.Text = ""
            lblRecords.Refresh()

            Exit Sub

        Catch ex As Exception

            Call ProcessError(ex, Me.Name, "ClearGrid")

        End Try

    End Sub

    ''' <summary>
    ''' F3 toggles the filter panel between a 6-pixel strip and a 282-pixel panel. The picture swaps
    ''' so it shows what the next press will do.
    ''' </summary>
    Private Sub frmInspections_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        If e.KeyCode = Keys.F3 Then

            If Panel1.Width = 6 Then

                Panel1.Width = 282
                PictureBox1.Image = My.Resources.contract

            Else
                Panel1.Width = 6
                PictureBox1.Image = My.Resources.expand
            End If

        End If

        Exit Sub

    End Sub
    ''' <summary>
    ''' Prepares the form once: connection strings, combo lists, number formats, cleared filters,
    ''' visible columns and the initial state, then an optional automatic search.
    ''' </summary>
    Private Sub frmInspections_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            Me.Icon = My.Resources.arboicon
            pnlSidebar.BackgroundImage = My.Resources.Sidebar

            ' A registered level of 0 shows the unregistered caption.
            If gobjSettings.RegisteredLevel = 0 Then
                lblUnregistered.Text = gstrUnregisteredLabel
                lblUnregistered.Visible = True
            End If

            ' Columns 2 and 3 are two forms of the plant reference, with and without leading
            ' zeroes, and exactly one of them is shown. Other code here relies on those two
            ' positions.
            If gobjSettings.ShowPlantNumberWithleadingZeroes = True Then
                grdData.Columns(2).Visible = True
                grdData.Columns(3).Visible = False
            Else
                grdData.Columns(2).Visible = False
                grdData.Columns(3).Visible = True
            End If

            lblRecords.Text = ""

            ' Every adapter the form uses is pointed at the global connection string before any
            ' Fill, because the fills below would otherwise use their design-time connection.
            Me.V_List_InspectionLatestOnlyTableAdapter.Connection.ConnectionString = gstrConnectionString
            Me.V_List_InspectionTableAdapter.Connection.ConnectionString = gstrConnectionString
            Me.V_List_InspectionWithCollectionsLatestOnlyTableAdapter.Connection.ConnectionString = gstrConnectionString
            Me.V_List_InspectionWithCollectionsTableAdapter.Connection.ConnectionString = gstrConnectionString
            Me.V_Combo_TimeframeTableAdapter.Connection.ConnectionString = gstrConnectionString
            Me.V_Combo_AgeClassTableAdapter.Connection.ConnectionString = gstrConnectionString
            Me.V_Combo_CollectionTableAdapter.Connection.ConnectionString = gstrConnectionString
            Me.V_Combo_ConditionTableAdapter.Connection.ConnectionString = gstrConnectionString
            Me.V_Combo_GeneraTableAdapter.Connection.ConnectionString = gstrConnectionString
            Me.V_Combo_FamilyTableAdapter.Connection.ConnectionString = gstrConnectionString
            Me.V_Combo_BlockTableAdapter.Connection.ConnectionString = gstrConnectionString

            ' The combo lists are filled here once; later searches only refill the list views.
            Me.V_Combo_TimeframeTableAdapter.Fill(Me.Combos.v_Combo_Timeframe)
            Me.V_Combo_ConditionTableAdapter.Fill(Me.Combos.v_Combo_Condition)
            Me.V_Combo_AgeClassTableAdapter.Fill(Me.Combos.v_Combo_AgeClass)
            Me.V_Combo_CollectionTableAdapter.Fill(Me.Combos.v_Combo_Collection)
            Me.V_Combo_GeneraTableAdapter.Fill(Me.Combos.v_Combo_Genera)
            Me.V_Combo_FamilyTableAdapter.Fill(Me.Combos.v_Combo_Family)
            Me.V_Combo_BlockTableAdapter.Fill(Me.Combos.v_Combo_Block)

            ' Measurement columns take their display format from the settings masks, so the number
            ' of decimals shown follows the user's settings rather than the stored precision.
            grdData.Columns("InHeightDataGridViewTextBoxColumn").DefaultCellStyle.Format = gobjSettings.HeightDecimalPlacesMask
            grdData.Columns("InCrownSpreadNorthDataGridViewTextBoxColumn").DefaultCellStyle.Format = gobjSettings.CrownDecimalPlacesMask
            grdData.Columns("InCrownSpreadEastDataGridViewTextBoxColumn").DefaultCellStyle.Format = gobjSettings.CrownDecimalPlacesMask
            grdData.Columns("InCrownSpreadSouthDataGridViewTextBoxColumn").DefaultCellStyle.Format = gobjSettings.CrownDecimalPlacesMask
            grdData.Columns("InCrownSpreadWestDataGridViewTextBoxColumn").DefaultCellStyle.Format = gobjSettings.CrownDecimalPlacesMask
            grdData.Columns("in_HeightOfCrownClearance").DefaultCellStyle.Format = gobjSettings.CrownDecimalPlacesMask
            grdData.Columns("InGirthDataGridViewTextBoxColumn").DefaultCellStyle.Format = gobjSettings.GirthDecimalPlacesMask
            grdData.Columns("InDiameterDataGridViewTextBoxColumn").DefaultCellStyle.Format = gobjSettings.DiameterDecimalPlacesMask

            ' The combos are cleared after their lists are filled so the form opens with no filter
            ' chosen. cboCategory and cboInspections are not in this list, while doReset also
            ' clears cboCategory.
            ClearComboBox(cboBlock)
            ClearComboBox(cboFamily)
            ClearComboBox(cboGenus)
            ClearComboBox(cboCollection)
            ClearComboBox(cboAgeClass)
            ClearComboBox(cboCondition)
            ClearComboBox(cboDead)
            ClearComboBox(cboLabelled)
            ClearComboBox(cboWork)
            ClearComboBox(cboTimeframe)

            ' SetColumns runs before any search so that _intFirstColumn is known when doFind
            ' scrolls the grid.
            SetColumns()
            SetStatus(modGlobal.ListFormStatus.ListFormInitial)

            ' A block ID above zero, stored by InitialPlant, fills the plant filters and clicks
            ' Find, which runs doFind as if the user had pressed it; a value of 0 or less opens
            ' the form with no search.
            If _intInitialBlockID > 0 Then

                cboBlock.SelectedValue = _intInitialBlockID
                txtPlantCode.Text = _intInitialPlantCode.ToString
                txtPlantSubCode.Text = _strInitialPlantSubCode
                cmdFind.Select()
                cmdFind.PerformClick()

            End If

            Exit Sub

        Catch ex As Exception

            Call ProcessError(ex, Me.Name, "frmInspections_Load")

        End Try

    End Sub

    ''' <summary>
    ''' Runs a search: locks the form, builds _Filter from every filter control, clears and refills
    ''' the grid, then the Finally block picks the form state from how many rows came back.
    ''' </summary>
    Friend Sub doFind()

        Dim strTmp As String

        Try

            SetStatus(ListFormStatus.ListFormLocked)

            ' Trimming the text boxes first means a box holding only spaces counts as empty in the
            ' length tests below.
            Call TrimTextBoxesInFrame(fraSelect)

            ' Each condition is appended with a leading " and "; the first one is cut off near the
            ' end. For example, block 5 and sub code "A" give " and pl_BlockID=5 and
            ' pl_PlantSubCode='A'".
            _Filter = ""

            If cboBlock.Text.Length > 0 Then
                _Filter = _Filter & " and pl_BlockID=" & cboBlock.SelectedValue.ToString
            End If

            If txtPlantCode.Text.Length > 0 Then

                ' Non-numeric plant codes are blanked and add no condition. Numeric ones are
                ' rewritten in the display form, so a code without leading zeroes entered as "007"
                ' becomes "7", and that text is used in the filter.
                If IsNumeric(txtPlantCode.Text) Then

                    Dim lngCode As Integer
                    lngCode = CInt(txtPlantCode.Text)

                    If gobjSettings.ShowPlantNumberWithleadingZeroes = True Then

                        txtPlantCode.Text = LPad(CInt(txtPlantCode.Text).ToString, gobjSettings.PlantNumberDigits, "0")

                    Else
                        txtPlantCode.Text = CInt(txtPlantCode.Text).ToString

                    End If

                    _Filter = _Filter & " and pl_PlantCode=" & txtPlantCode.Text

                Else
                    txtPlantCode.Text = ""

                End If

            End If

            If txtPlantSubCode.Text.Length > 0 Then
                ' Single quotes are doubled so a value like O'B stays inside the quoted literal as
                ' 'O''B'.
                _Filter = _Filter & " and pl_PlantSubCode='" & txtPlantSubCode.Text.Replace("'", "''") & "'"
            End If

            If cboFamily.Text.Length > 0 Then
                _Filter = _Filter & " and ge_FamilyID=" & cboFamily.SelectedValue.ToString
            End If

            If cboGenus.Text.Length > 0 Then
                _Filter = _Filter & " and pl_GenusID=" & cboGenus.SelectedValue.ToString
            End If

            ' A collection filter tests pc_CollectionID, and it also sets the flag that makes
            ' PopulateGrid use the WithCollections views. Without a collection that condition is
            ' never added.
            If cboCollection.Text.Length > 0 Then
                _Filter = _Filter & " and pc_CollectionID=" & cboCollection.SelectedValue.ToString
                _blnFindingCollection = True
            Else
                _blnFindingCollection = False
            End If

            If cboAgeClass.Text.Length > 0 Then
                _Filter = _Filter & " and in_AgeClassID=" & cboAgeClass.SelectedValue.ToString
            End If

            If cboCondition.Text.Length > 0 Then
                _Filter = _Filter & " and in_ConditionID=" & cboCondition.SelectedValue.ToString
            End If

            ' A two-character category ending in "*" becomes a prefix match: "A*" gives
            ' in_Category like 'A%'. Any other text, such as "AB" or "A", must match exactly.
            If cboCategory.Text.Length > 0 Then

                strTmp = cboCategory.Text

                If (strTmp.Length = 2) Then

                    If (strTmp.Substring(1, 1) = "*") Then
                        _Filter = _Filter & " and in_Category like '" & strTmp.Substring(0, 1).Replace("'", "''") & "%'"
                    Else
                        _Filter = _Filter & " and in_Category = '" & strTmp.Replace("'", "''") & "'"

                    End If
                Else
                        _Filter = _Filter & " and in_Category = '" & strTmp.Replace("'", "''") & "'"

                End If

            End If

            If cboDead.Text.Length > 0 Then

                If (cboDead.Text = "Only Show Dead Plants") Then
                    _Filter = _Filter & " and [dead] = 'Dead'"
                Else
                    ' Any choice other than the dead one keeps only rows that are not marked dead.
                    ' (The inspection lists carry no plant status, so there is no ps_Description
                    ' to test here as the Plants window does.)
                    _Filter = _Filter & " and [dead] = ''"
                End If

            End If

            ' "Only Show Labelled Plants" keeps rows labelled 'Labelled'; any other non-empty
            ' choice keeps only rows with an empty label value.
            If cboLabelled.Text.Length > 0 Then

                If (cboLabelled.Text = "Only Show Labelled Plants") Then
                    _Filter = _Filter & " and [label] = 'Labelled'"
                Else
                    _Filter = _Filter & " and [label] = ''"
                End If

            End If

            ' Only the exact text "All Inspections" selects the every-inspection views; any other
            ' text, or none, selects the latest-only views.
            If cboInspections.Text.Length > 0 Then

                If cboInspections.Text = "All Inspections" Then
                    _blnFindingAllInspections = True
                Else
                    _blnFindingAllInspections = False
                End If

            Else

                _blnFindingAllInspections = False
            End If

            ' Only "With Required Work" adds a condition; any other choice leaves required work
            ' unfiltered.
            If cboWork.Text.Length > 0 Then

                If cboWork.Text = "With Required Work" Then
                    _Filter = _Filter & " and [RW] = 'Yes'"
                End If

            End If

            ' The timeframe is matched on its description text rather than an ID.
            If cboTimeframe.Text.Length > 0 Then
                _Filter = _Filter & " and tf_Description = '" & cboTimeframe.Text & "'"
            End If

            ClearGrid()
            grdData.Refresh()

            ' Strips the first 5 characters, which are exactly the leading " and ". An empty
            ' filter is left empty, so every row is shown.
            If _Filter.Length > 0 Then
                _Filter = _Filter.Substring(5, _Filter.Length - 5)
            End If

            PopulateGrid(_Filter)

            ' These frames are re-enabled explicitly here; the Finally block then sets the control
            ' states through SetStatus.
            grdData.Enabled = True
            fraSelect.Enabled = True
            fraView.Enabled = True
            fraUpdate.Enabled = True

            Exit Sub

        Catch ex As Exception

            Call ProcessError(ex, Me.Name, "doFind")

        Finally

            ' Finally also runs when the search failed, so the form never stays locked. With rows
            ' it moves to the listed state; with none it goes back to the initial state and
            ' focuses Find.
            If grdData.RowCount > 0 Then

                SetStatus(ListFormStatus.ListFormList)
                grdData.Focus()

                grdData.Columns(1).HeaderCell.SortGlyphDirection = SortOrder.Ascending

                If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                    ' Making the visible plant reference cell of the first row the first displayed
                    ' cell scrolls the grid back to its top-left.
                    grdData.FirstDisplayedCell = grdData.Item(2, 0)
                Else
                    grdData.FirstDisplayedCell = grdData.Item(3, 0)
                End If

                ' After that, the grid scrolls so the first visible detail column found by
                ' SetColumns sits at the left edge; 0 means none was found, so no scroll.
                If _intFirstColumn > 0 Then
                    grdData.FirstDisplayedScrollingColumnIndex = _intFirstColumn
                End If

                grdData.Refresh()

            Else

                SetStatus(ListFormStatus.ListFormInitial)
                cmdFind.Focus()

            End If

        End Try

    End Sub

    ''' <summary>
    ''' The button and the automatic search in Load both go through doFind.
    ''' </summary>
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click

        Call doFind()

    End Sub

    ''' <summary>
    ''' Preselects the required-work filter and searches. DoEvents lets the combo take the new text
    ''' before doFind reads it.
    ''' </summary>
    Friend Sub ShowRequiredWork()

        Try

            cboWork.Focus()
            cboWork.Text = "With Required Work"
            My.Application.DoEvents()
            doFind()

            ' Clearing the global start-up flag means this automatic required-work search is not
            ' requested again.
            gblnStartupShowInspections = False

            Exit Sub

        Catch ex As Exception

            Call ProcessError(ex, Me.Name, "ShowRequiredWork")

        End Try

    End Sub

    ''' <summary>
    ''' Puts every filter, including category, back to empty, clears the grid and returns to the
    ''' initial state.
    ''' </summary>
    Friend Sub doReset()

        Try


            ' The scroll is restored only while rows exist, before the grid is cleared.
            If grdData.RowCount > 0 AndAlso _intFirstColumn > 0 Then
                grdData.FirstDisplayedScrollingColumnIndex = _intFirstColumn
            End If

            ClearComboBox(cboBlock)
            txtPlantCode.Text = ""
            txtPlantSubCode.Text = ""
            ClearComboBox(cboFamily)
            ClearComboBox(cboGenus)
            ClearComboBox(cboCollection)
            ClearComboBox(cboAgeClass)
            ClearComboBox(cboCondition)
            ClearComboBox(cboCategory)
            ClearComboBox(cboDead)
            ClearComboBox(cboLabelled)
            ClearComboBox(cboWork)
            ClearComboBox(cboTimeframe)

            ClearGrid()
            SetStatus(modGlobal.ListFormStatus.ListFormInitial)

            Exit Sub

        Catch ex As Exception

            Call ProcessError(ex, Me.Name, "doReset")

        End Try

    End Sub

    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click

        Call doReset()

    End Sub

    ''' <summary>
    ''' Header clicks on the plant reference and the ranked lookup columns sort by a hidden
    ''' companion column. Plant references then sort numerically, and age class, condition and
    ''' timeframe sort in their display order rather than alphabetically.
    ''' </summary>
    Private Sub grdData_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdData.ColumnHeaderMouseClick

        Dim strCol As String

        Try

            strCol = grdData.Columns(e.ColumnIndex).HeaderText

            ' Columns 2 and 3 are both plant reference forms, so both sort on Plant_Ref_Sorted.
            If e.ColumnIndex = 2 Or e.ColumnIndex = 3 Then

                ' The clicked header's arrow holds the current direction: Ascending flips to
                ' descending, and any other arrow, including none, gives ascending.
                If (grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Ascending) Then

                    grdData.Sort(grdData.Columns("Plant_Ref_Sorted"), System.ComponentModel.ListSortDirection.Descending)
                    grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Descending
                Else
                    grdData.Sort(grdData.Columns("Plant_Ref_Sorted"), System.ComponentModel.ListSortDirection.Ascending)
                    grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Ascending
                End If


            ElseIf strCol = "Age Class" Then

                ' Sorting by ac_DisplayOrder puts age classes in their defined order.
                If (grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Ascending) Then
                    grdData.Sort(grdData.Columns("ac_DisplayOrder"), System.ComponentModel.ListSortDirection.Descending)
                    grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Descending
                Else
                    grdData.Sort(grdData.Columns("ac_DisplayOrder"), System.ComponentModel.ListSortDirection.Ascending)
                    grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Ascending
                End If

            ElseIf strCol = "Condition" Then

                If (grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Ascending) Then
                    grdData.Sort(grdData.Columns("co_DisplayOrder"), System.ComponentModel.ListSortDirection.Descending)
                    grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Descending
                Else
                    grdData.Sort(grdData.Columns("co_DisplayOrder"), System.ComponentModel.ListSortDirection.Ascending)
                    grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Ascending
                End If

            ElseIf strCol = "Timeframe" Then

                If (grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Ascending) Then
                    grdData.Sort(grdData.Columns("tf_DisplayOrder"), System.ComponentModel.ListSortDirection.Descending)
                    grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Descending
                Else
                    grdData.Sort(grdData.Columns("tf_DisplayOrder"), System.ComponentModel.ListSortDirection.Ascending)
                    grdData.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.Ascending
                End If

            End If

            Exit Sub

        Catch ex As Exception

            Call ProcessError(ex, Me.Name, "grdData_ColumnHeaderMouseClick")

        End Try


    End Sub

    ''' <summary>
    ''' Opens the column-choice dialog over the grid and reapplies the visible columns if the user
    ''' confirms.
    ''' </summary>
    Private Sub cmdSelectDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectDetails.Click

        Dim intStartStatus As modGlobal.ListFormStatus
        Dim lngChanged As DialogResult

        ' The state is saved before locking so the Finally block can restore it, whether the
        ' dialog ends with OK, Cancel or an error.
        intStartStatus = _ListFormStatus

        Try

            SetStatus(ListFormStatus.ListFormLocked)

            ' The dialog works on the grid and this list's column set; any result other than OK
            ' leaves the columns as they were.
            lngChanged = (New dlgColumns).ShowMe("InspectionList", "Details to list for Inspections", grdData)

            If lngChanged = DialogResult.OK Then
                SetColumns()
            End If

            Exit Sub

        Catch ex As Exception

            Call ProcessError(ex, Me.Name, "cmdSelectDetails_Click")

        Finally
            SetStatus(intStartStatus)

        End Try

    End Sub

    ''' <summary>
    ''' Shows or hides each detail column by its header text, then records the first visible one in
    ''' _intFirstColumn for scrolling.
    ''' </summary>
    Private Sub SetColumns()

        Dim i As Integer
        Dim strAllPlantColumns As String
        Dim strthisColumn As String

        Try

            strAllPlantColumns = gobjSettings.InspectionColumns

            ' Columns 0 to 3 are never touched here. Each other column is visible only if its
            ' header, wrapped in tildes, appears in the saved InspectionColumns string. For
            ' example, a header "Height" must appear there as "~Height~", which keeps one name
            ' from matching inside a longer one.
            For i = grdData.ColumnCount - 1 To 4 Step -1

                strthisColumn = "~" & grdData.Columns(i).HeaderText & "~"

                If strAllPlantColumns.Contains(strthisColumn) Then
                    grdData.Columns(i).Visible = True
                Else
                    grdData.Columns(i).Visible = False
                End If

            Next

            ' _intFirstColumn is reset first so that, when every detail column is hidden, it stays
            ' 0 and callers skip scrolling.
            _intFirstColumn = 0

            For i = 4 To grdData.ColumnCount - 1

                strthisColumn = "~" & grdData.Columns(i).HeaderText & "~"

                ' The lowest-indexed visible column from 4 up is taken, and the loop stops at the
                ' first match.
                If grdData.Columns(i).Visible AndAlso _intFirstColumn = 0 Then
                    _intFirstColumn = i
                    Exit For
                End If

            Next

        Catch ex As Exception

            Call ProcessError(ex, Me.Name, "SetColumns")

        End Try

    End Sub


End Class
