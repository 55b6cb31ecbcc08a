''' <summary>
''' A modal picker for finding a common-name record: a grid of common names is filtered by family,
''' genus, species or common-name text, and the chosen row's family, genus, species and revised
''' common name go back through ByRef arguments. ShowMe copies the caller's values into fields
''' before the form is shown. Load reads those fields to preset the controls and build the first
''' filter. Each change handler then rewrites some of four filter fragments, which CalcFilter joins
''' into the grid binding source's Filter. _Loading and _Resetting gate the handlers, so text and
''' selection changes made by the code itself do not re-run the filtering.
''' </summary>
Public Class dlgSelectCommonNames
    ''' <summary>
    ''' Caller inputs copied in by ShowMe and read only by Load.
    ''' </summary>
    Private _FamilyID As Integer
    Private _GenusID As Integer
    Private _Species As String
    Private _CommonName As String
    Private _BotanicalName As String
    ''' <summary>
    ''' True makes Load preset the family, genus and species from the inputs; False makes it search
    ''' by the common name instead.
    ''' </summary>
    Private _Botanical2Common As Boolean
    ''' <summary>
    ''' Each fragment is either empty or a complete condition ending in a space, which is what
    ''' CalcFilter's trimming of the last five characters relies on.
    ''' </summary>
    Private _Filter_Family As String = ""
    Private _Filter_Genus As String = ""
    Private _Filter_Species As String = ""
    Private _Filter_CommonName As String = ""
    Private _Loading As Boolean
    ''' <summary>
    ''' Starting True means selection events raised before Load finishes are ignored; Load sets it
    ''' False as its last step.
    ''' </summary>
    Private _Resetting As Boolean = True 'Used to stop selected indexchanging from firing

    ''' <summary>
    ''' Returns the ShowDialog result, and writes the ByRef arguments only on OK. With rows in the
    ''' grid, the revised common-name box and cells 4, 3 and 2 of the current row supply the common
    ''' name, family ID, genus ID and species. With an empty grid, only CommonName changes, taken
    ''' from the existing-name box. On an exception the error is reported and Cancel returned, but
    ''' any argument already assigned keeps its new value.
    ''' </summary>
    Friend Function ShowMe(ByRef FamilyID As Integer, ByRef GenusID As Integer, ByRef Species As String, _
                           ByRef CommonName As String, ByVal BotanicalName As String, ByVal Botanical2Common As Boolean) As DialogResult
        Try


            ' These must be stored before ShowDialog, because Load runs inside ShowDialog and
            ' reads them.
            _FamilyID = FamilyID
            _GenusID = GenusID
            _Species = Species
            _CommonName = CommonName
            _BotanicalName = BotanicalName
            _Botanical2Common = Botanical2Common

            ShowMe = Me.ShowDialog
            If ShowMe = Windows.Forms.DialogResult.OK Then
                If Me.grdData.RowCount > 0 Then
                    CommonName = Me.txtRevisedCommonName.Text.Trim
                    ' The cell value goes through a string before converting, so a cell holding 12
                    ' yields 12; text that is not numeric throws and ends in the Catch.
                    FamilyID = CType(Me.grdData.CurrentRow.Cells(4).Value.ToString, Integer)
                    GenusID = CType(Me.grdData.CurrentRow.Cells(3).Value.ToString, Integer)
                    Species = Me.grdData.CurrentRow.Cells(2).Value.ToString
                Else
                    CommonName = Me.txtExistingCommonName.Text
                End If
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")
            Return Windows.Forms.DialogResult.Cancel
        End Try
    End Function
    Private Sub dlgSelectCommonNames_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' While this is True the two TextChanged handlers ignore the text Load writes into the
            ' boxes.
            _Loading = True
            Me.Icon = My.Resources.arboicon

            ' The connection strings must be set before the Fill calls below use the adapters.
            Me.V_List_CommonNamesTableAdapter.Connection.ConnectionString = gstrConnectionString
            Me.V_Combo_GeneraTableAdapter.Connection.ConnectionString = gstrConnectionString
            Me.V_Combo_FamilyTableAdapter.Connection.ConnectionString = gstrConnectionString

            Me.V_List_CommonNamesTableAdapter.Fill(Me.Lists.v_List_CommonNames)
            Me.V_Combo_GeneraTableAdapter.Fill(Me.Combos.v_Combo_Genera)
            Me.V_Combo_FamilyTableAdapter.Fill(Me.Combos.v_Combo_Family)

            ClearComboBox(Me.cboFamily)
            ClearComboBox(Me.cboGenus)

            ' With no inputs at all, every fragment is empty, so the grid is unfiltered.
            If _FamilyID = 0 And _GenusID = 0 And _Species = "" And _CommonName = "" Then
                Me.txtSpecies.Text = ""
                _Filter_Family = ""
                _Filter_Genus = ""
                _Filter_Species = ""
                _Filter_CommonName = ""
            Else
                If _Botanical2Common = False Then
                    Me.txtCommonName.Text = _CommonName
                    ' Common-name mode uses a contains match, and quotes are doubled for the
                    ' filter syntax: O'Neil becomes 'O''Neil' inside '%…%'.
                    _Filter_CommonName = "cn_CommonName like '%" & Replace(_CommonName, "'", "''") & "%' "
                    _Filter_Family = ""
                    _Filter_Genus = ""
                    _Filter_Species = ""
                Else
                    ' Botanical mode: for example FamilyID 7, GenusID 0 and Species alba give the
                    ' filter "cn_Species = 'alba' and ge_FamilyID = 7".
                    If _FamilyID > 0 Then
                        Me.cboFamily.SelectedValue = _FamilyID
                        _Filter_Family = "ge_FamilyID = " & _FamilyID.ToString & " "

                        ' This narrows the genus list to the family, so only that family's genera
                        ' can be picked.
                        Me.VComboGeneraBindingSource.Filter = "ge_FamilyID = " & _FamilyID.ToString
                    Else
                        _Filter_Family = ""
                        Me.VComboGeneraBindingSource.Filter = ""
                    End If
                    If _GenusID > 0 Then
                        Me.cboGenus.SelectedValue = _GenusID
                        _Filter_Genus = "ge_ID = " & _GenusID.ToString & " "
                    Else
                        _Filter_Genus = ""
                    End If
                    If _Species.Length > 0 Then
                        Me.txtSpecies.Text = _Species
                        ' Load matches the species exactly, while typing in txtSpecies later
                        ' switches to a contains match.
                        _Filter_Species = "cn_Species = '" & Replace(_Species, "'", "''") & "' "
                    Else
                        _Filter_Species = ""
                    End If
                    _Filter_CommonName = ""
                End If
                Me.VListCommonNamesBindingSource.Filter = CalcFilter()
                ' An empty grid leaves no row to choose, so the revised name is blanked.
                If Me.grdData.RowCount = 0 Then Me.txtRevisedCommonName.Text = ""
                Me.grdData.Focus()
                Me.txtExistingBotanicalName.Text = _BotanicalName
                Me.txtExistingCommonName.Text = _CommonName
            End If

            If gblnDBReadOnly = True Then
                ' A read-only database disables the add-new frame.
                Me.fraAddNew.Enabled = False
            End If
            ' These flags are cleared only here, so an exception earlier in Load leaves both True
            ' and the handlers gated on them stay inactive.
            _Loading = False
            _Resetting = False
        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")
        End Try
    End Sub
    ''' <summary>
    ''' Joins the non-empty fragments in the order common name, species, genus, family, with "and"
    ''' between them; when all are empty it returns an empty string, which removes the filter.
    ''' </summary>
    Private Function CalcFilter() As String
        Try
            Dim strWork As String = ""

            If _Filter_CommonName.Length > 0 Then
                strWork &= _Filter_CommonName & "and "
            End If
            If _Filter_Species.Length > 0 Then
                strWork &= _Filter_Species & "and "
            End If
            If _Filter_Genus.Length > 0 Then
                strWork &= _Filter_Genus & "and "
            End If
            If _Filter_Family.Length > 0 Then
                strWork &= _Filter_Family & "and "
            End If
            ' A fragment's trailing space plus the appended "and " makes five characters, so
            ' "ge_FamilyID = 7 and " becomes "ge_FamilyID = 7".
            If strWork.Length > 0 Then strWork = strWork.Substring(0, strWork.Length - 5)
            Return strWork

        Catch ex As Exception
            ProcessError(ex, Me.Name, "CalcFilter")
            Return ""
        End Try
    End Function
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Try
            ' Setting Cancel makes ShowMe leave every ByRef argument unchanged.
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdCancel_Click")
        End Try
    End Sub
    Private Sub txtSpecies_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpecies.TextChanged
        Try
            ' Only typing by the user gets past this check; edits made by other handlers happen
            ' while _Resetting is True.
            If _Resetting = False AndAlso _Loading = False Then
                _Resetting = True
                ' A species search drops the common-name search, but the family and genus
                ' fragments stay, so the species is sought within them.
                _Filter_CommonName = ""
                ' Clearing this box fires txtCommonName_TextChanged, which does nothing because
                ' _Resetting is True.
                Me.txtCommonName.Text = ""
                _Filter_Species = "cn_Species Like '%" & Replace(Me.txtSpecies.Text, "'", "''") & "%' "
                Me.txtRevisedCommonName.Text = ""
                Me.VListCommonNamesBindingSource.Filter = CalcFilter()
                _Resetting = False
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "txtSpecies_TextChanged")
        End Try
    End Sub
    Private Sub cboFamily_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboFamily.KeyDown
        Try
            ' Any key closes an open drop-down, so the typed text is matched by Validating rather
            ' than picked from the list.
            If Me.cboFamily.DroppedDown Then Me.cboFamily.DroppedDown = False
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboFamily_KeyDown")
        End Try
    End Sub
    ''' <summary>
    ''' A family change resets everything below it: the genus, species and common-name filters and
    ''' boxes, plus the genus list, now limited to the new family or unfiltered when none is
    ''' selected.
    ''' </summary>
    Private Sub cboFamily_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFamily.SelectedIndexChanged
        Try
            If _Resetting = False Then
                _Resetting = True
                Dim strFamilyID As String

                If IsNothing(Me.cboFamily.SelectedItem) Then
                    strFamilyID = "0"
                    _Filter_Family = ""
                    Me.VComboGeneraBindingSource.Filter = ""
                Else
                    strFamilyID = Me.cboFamily.SelectedValue.ToString
                    _Filter_Family = "ge_FamilyID = " & strFamilyID & " "
                    Me.VComboGeneraBindingSource.Filter = "ge_FamilyID = " & strFamilyID
                End If
                _Filter_Genus = ""
                _Filter_Species = ""
                _Filter_CommonName = ""
                ClearComboBox(Me.cboGenus)
                ' This clear runs while _Resetting is True, so txtSpecies_TextChanged does not
                ' rebuild the filter a second time.
                Me.txtSpecies.Text = ""
                Me.txtCommonName.Text = ""
                Me.txtRevisedCommonName.Text = ""
                Me.VListCommonNamesBindingSource.Filter = CalcFilter()
                _Resetting = False
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboFamily_SelectedIndexChanged")
        End Try
    End Sub
    Private Sub cboFamily_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboFamily.Validating
        Try
            With Me.cboFamily
                ' Text that does not exactly match any family is treated as no family, and the
                ' same full reset as a family change follows.
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                    _Filter_Family = ""
                    Me.VComboGeneraBindingSource.Filter = ""
                    _Filter_Genus = ""
                    _Filter_Species = ""
                    _Filter_CommonName = ""
                    ClearComboBox(Me.cboGenus)
                    Me.txtSpecies.Text = ""
                    Me.txtCommonName.Text = ""
                    Me.txtRevisedCommonName.Text = ""
                    Me.VListCommonNamesBindingSource.Filter = CalcFilter()
                End If
            End With
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboFamily_Validating")
        End Try
    End Sub
    Private Sub cboGenus_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboGenus.KeyDown
        Try
            If Me.cboGenus.DroppedDown Then Me.cboGenus.DroppedDown = False
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboGenus_KeyDown")
        End Try
    End Sub
    Private Sub cboGenus_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboGenus.Validating
        Try
            With Me.cboGenus
                ' Text that is not an exact genus name drops only the genus fragment; the family
                ' and species fragments are kept.
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                    _Filter_Genus = ""
                    Me.VListCommonNamesBindingSource.Filter = CalcFilter()
                End If
            End With
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboGenus_Validating")
        End Try
    End Sub
    Private Sub cboGenus_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGenus.SelectedIndexChanged
        Try
            If _Resetting = False Then
                _Resetting = True
                Dim strGenusID As String
                ' No selection is coded as "0", which then means "no genus filter".
                If IsNothing(Me.cboGenus.SelectedItem) Then
                    strGenusID = "0"
                Else
                    strGenusID = Me.cboGenus.SelectedValue.ToString
                End If

                _Filter_CommonName = ""
                Me.txtCommonName.Text = ""
                Me.txtRevisedCommonName.Text = ""
                If strGenusID = "0" Then
                    ' A genus cleared during Load does not rebuild the filter, because Load
                    ' applies it itself.
                    If _Loading = False Then
                        _Filter_Genus = ""
                        Me.VListCommonNamesBindingSource.Filter = CalcFilter()
                    End If
                Else
                    ' The genus filter keeps the family and species fragments but drops any
                    ' common-name search.
                    _Filter_Genus = "ge_ID=" & strGenusID & " "
                    Me.txtCommonName.Text = ""
                    _Filter_CommonName = ""
                    Me.VListCommonNamesBindingSource.Filter = CalcFilter()
                End If
                _Resetting = False
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboGenus_SelectedIndexChanged")
        End Try
    End Sub
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' Mono validates every control while the form closes; the family and genus checks
            ' would then clear the chosen row before ShowMe reads it
            Me.cboFamily.CausesValidation = False
            Me.cboGenus.CausesValidation = False
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdSave_Click")
        End Try
    End Sub
    Private Sub grdData_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdData.CellContentClick

    End Sub
    Private Sub grdData_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdData.RowEnter
        Try
            ' The revised name follows whichever grid row was entered last, and the user may edit
            ' it; ShowMe returns that text, not the cell.
            Me.txtRevisedCommonName.Text = CStr(Me.grdData.Rows(e.RowIndex).Cells(0).Value.ToString)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_RowEnter")
        End Try
    End Sub

    Private Sub txtCommonName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCommonName.TextChanged
        Try


            ' Typing a common name switches to a common-name-only search: the family, genus and
            ' species fragments and the genus-list filter are all dropped.
            If _Loading = False And _Resetting = False Then
                _Filter_CommonName = "cn_CommonName Like '%" & Replace(Me.txtCommonName.Text, "'", "''") & "%' "
                _Filter_Family = ""
                _Filter_Genus = ""
                _Filter_Species = ""
                ' _Resetting is held True around the clears so the combo and species handlers they
                ' trigger do nothing; it must be False again before this handler's own later
                ' changes.
                _Resetting = True
                ClearComboBox(Me.cboFamily)
                ClearComboBox(Me.cboGenus)
                Me.txtSpecies.Text = ""
                _Resetting = False
                Me.txtRevisedCommonName.Text = ""
                Me.VComboGeneraBindingSource.Filter = ""
                Me.VListCommonNamesBindingSource.Filter = CalcFilter()
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "txtCommonName_TextChanged")
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            ' Adding a new common name needs a family, a genus and a non-blank species, because
            ' these are passed to the add dialog.
            If IsNothing(Me.cboFamily.SelectedValue) Or _
                IsNothing(Me.cboGenus.SelectedValue) Or _
                Me.txtSpecies.Text.Trim.Length = 0 Then


                MessageBox.Show("Please Select a Family, a Genus and then enter the species before clicking on the ""New"" button.", _
                                My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Warning, _
                                 MessageBoxDefaultButton.Button1)
                Exit Sub
            Else
                Dim frm As New dlgCommonName
                ' The add dialog gets add mode, 0 as its second argument, and the family ID, genus
                ' ID and species shown here.
                If frm.ShowMe(DialogFormStatus.DialogFormAdd, 0, CInt(Me.cboFamily.SelectedValue.ToString), CInt(Me.cboGenus.SelectedValue.ToString), Me.txtSpecies.Text) = Windows.Forms.DialogResult.OK Then

                    ' The grid is reloaded after a successful add so the new record appears, and
                    ' the current filter is applied again.
                    Me.V_List_CommonNamesTableAdapter.Fill(Me.Lists.v_List_CommonNames)
                    Me.VListCommonNamesBindingSource.Filter = CalcFilter()

                End If
                Me.grdData.Focus()
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdNew_Click")
        End Try
    End Sub

End Class
