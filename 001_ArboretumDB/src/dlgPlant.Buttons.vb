' Handles the buttons, focus changes and validation of a plant-editing dialog, and writes plant
' status changes straight to the database. Picture edits are only staged in grdData, where column
' 5 holds a change marker ("A" added, "E" appended per edit, "D" deleted) and _PicturesChanged
' records that something changed. The taxonomy controls feed each other: a family change refilters
' the genera binding source and clears genus and species, and most focus-loss handlers rebuild
' txtBotanicalName through BotanicalName. Globals carry values between dialogs
' (gstrPictureCaption, gstrPictureFile and gblnPicturePrimary for dlgPicture; gintNewID and
' gblnKeepGPS for ChangeStatus), and _isLoading silences the binding-source cascade handlers.
Imports System.Data.OleDb

Partial Public Class dlgPlant
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes the plant's rows from the collections table and then sets its new status, returning
    ''' True once both statements are committed and False after any error has been passed to
    ''' ProcessError.
    ''' </summary>
    Private Function ChangeStatus() As Boolean
        Using conn As New OleDbConnection(gstrConnectionString)

            Dim cmd As New OleDbCommand
            Try
                conn.Open()
                Dim tran As OleDbTransaction
                ' Both statements run under this one transaction, so Commit is reached only after
                ' the delete and the update have each succeeded.
                tran = conn.BeginTransaction()
                cmd.Connection = conn
                cmd.Transaction = tran

                ' Remove Details from the Collections Table
                cmd.CommandText = "delete from v_Table_PlantCollections where pc_PlantID = " & _intID.ToString
                cmd.ExecuteNonQuery()
                ' Update Plant Record
                Dim sql As New Text.StringBuilder
                sql.Append("UPDATE v_Table_Plants SET ")
                ' When gblnKeepGPS is False the GPS column is blanked in the same UPDATE. The
                ' trailing ", " keeps the SET list valid before the status column. For example,
                ' with gblnKeepGPS False, _intID 12 and gintNewID 3 the text is "UPDATE
                ' v_Table_Plants SET pl_GPS = '', pl_PlantStatusID = 3 WHERE pl_ID = 12".
                If gblnKeepGPS = False Then
                    sql.Append("pl_GPS = '', ")
                End If
                ' gintNewID supplies the status ID that is written here.
                sql.Append("pl_PlantStatusID = " & gintNewID.ToString & " ")
                sql.Append("WHERE pl_ID = " & _intID.ToString)

                cmd.CommandText = sql.ToString
                cmd.ExecuteNonQuery()
                tran.Commit()
                Return True
            Catch ex As Exception
                ' The error is reported with the form name and method name, and the caller
                ' receives False.
                ProcessError(ex, Me.Name, "ChangeStatus")
                Return False
            End Try

        End Using

    End Function

    ''' <summary>
    ''' Builds a search name from the botanical fields and opens dlgSelectCommonNames with the
    ''' current family, genus, species and common name. After OK it writes those four variables back
    ''' into the controls. It differs from cmdFindFamily_Click only in the last argument to ShowMe,
    ''' False here.
    ''' </summary>
    Private Sub cmdCommonName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCommonName.Click
        Try

            My.Application.DoEvents()
            Dim frmS As New dlgSelectCommonNames
            ' Each Trim before the next append removes spaces left by an empty part. With genus
            ' "Acer", species "palmatum", an empty subspecies and cultivar "Bloodgood", the steps
            ' give "Acer palmatum ", then "Acer palmatum  ", then "Acer palmatum 'Bloodgood'".
            Dim strSearchName As String = cboGenus.Text.Trim & " " & cboSpecies.Text.Trim & " "
            strSearchName = strSearchName.Trim & " " & txtSubSpecies.Text & " "
            If txtCultivar.Text.Trim.Length > 0 Then
                strSearchName = strSearchName.Trim & " '" & txtCultivar.Text.Trim & "'"
            End If
            strSearchName = strSearchName.Trim

            Dim strFamilyID As Integer = 0
            Dim strGenusID As Integer = 0
            Dim strSpecies As String = ""
            Dim strCommonName As String = ""

            ' With no matching item selected the ID stays 0. Otherwise SelectedValue is turned
            ' into an Integer through its string form.
            If IsNothing(cboFamily.SelectedItem) Then
                strFamilyID = 0
            Else
                strFamilyID = CInt(cboFamily.SelectedValue.ToString)
            End If
            If IsNothing(cboGenus.SelectedItem) Then
                strGenusID = 0
            Else
                strGenusID = CInt(cboGenus.SelectedValue.ToString)
            End If
            strSpecies = cboSpecies.Text.Trim
            strCommonName = txtCommonName.Text.Trim

            If frmS.ShowMe(strFamilyID, strGenusID, strSpecies, strCommonName, strSearchName, False) = System.Windows.Forms.DialogResult.OK Then
                txtCommonName.Text = strCommonName
                cboFamily.SelectedValue = strFamilyID
                cboGenus.SelectedValue = strGenusID
                cboSpecies.Text = strSpecies

                ' The botanical name is rebuilt from the restored genus and species, together with
                ' the untouched subspecies and cultivar.
                txtBotanicalName.Text = BotanicalName(cboGenus.Text, cboSpecies.Text, txtSubSpecies.Text, txtCultivar.Text)
                lblCommonName.Text = txtCommonName.Text
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdCommonName_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Opens the external map program for this plant. It first runs a chain of checks, each of
    ''' which shows a message and returns: live mode, the registry key and its Path value, the
    ''' executable file, the map file setting and its file, and a non-empty GPS entry. Only then
    ''' does it call _Parent.MapLink with the program path.
    ''' </summary>
    Private Sub cmdMap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMap.Click


        If gblnIsLive = True Then
            MessageBox.Show("Mapping function is not available when running the Live Sample ArboretumDB from CD.", "ArboretumDB Live", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Exit Sub
        End If

        Dim strPath As String = ""
        Dim regKey As Microsoft.Win32.RegistryKey = Nothing
        ' The wait cursor is set before the Try block, so the Finally block resets it on every
        ' later exit.
        Me.UseWaitCursor = True

        Try
            ' The key is opened read-only under HKEY_LOCAL_MACHINE. A missing key returns Nothing
            ' rather than throwing.
            regKey = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\BelleRen\PT-MapLink", False)
            If IsNothing(regKey) Then
                MessageBox.Show("This option is only available if PT-MapLink is installed on your computer." & vbNewLine & "Please see www.belleren.co.uk", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                If IsNothing(regKey.GetValue("Path")) Then
                    MessageBox.Show("This option is only available if PT-MapLink is installed on your computer." & vbNewLine & "Please see www.belleren.co.uk", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                strPath = regKey.GetValue("Path").ToString
            End If
            ' The Path value is joined directly to the file name, so the check passes only when
            ' that value ends with a path separator.
            If Not My.Computer.FileSystem.FileExists(strPath & "PT-MapLink.exe") Then
                MessageBox.Show("This option is only available if PT-MapLink is installed on your computer." & vbNewLine & "Please see www.belleren.co.uk", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If gobjSettings.MapFile = "" Then
                MessageBox.Show("Before using the Map Link you need to select the Map that you want to use." & vbNewLine & "Please go to the User Settings Screen and select the Map", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If Not My.Computer.FileSystem.FileExists(gobjSettings.MapFile) Then
                MessageBox.Show("The Map file in your settings can't be found." & vbNewLine & "Please go to the Settings Screen and select the Map", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If txtGPS.Text.Trim.Length = 0 Then
                MessageBox.Show("This plant doesn't have a GPS Location.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' Call the Map
            _Parent.MapLink(strPath, True)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdMap_Click")
        Finally
            ' Each Exit Sub inside the Try block still runs this Finally block, so the registry
            ' key is closed and the cursor restored on every early return.
            If Not IsNothing(regKey) Then regKey.Close()
            Me.UseWaitCursor = False
            My.Application.DoEvents()
        End Try

    End Sub

    ''' <summary>
    ''' Does nothing when the grid has no current row.
    ''' </summary>
    Private Sub cmdViewPicture_Click(sender As Object, e As EventArgs) Handles cmdViewPicture.Click
        Try
            If Not IsNothing(grdData.CurrentRow) Then
                ShowPicture()
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdViewPicture_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the picture of the current grid row. Its file path sits in cell 4, matching the column
    ''' order used when cmdAddPicture_Click adds rows. A path that no longer exists produces a
    ''' message instead of a call to Process.Start.
    ''' </summary>
    Private Sub ShowPicture()
        Try
            Dim strFileName As String = ""
            If grdData.RowCount > 0 Then
                strFileName = grdData.CurrentRow.Cells(4).Value.ToString

                If My.Computer.FileSystem.FileExists(strFileName) Then
                    Process.Start(strFileName)
                Else
                    MessageBox.Show("Selected picture can't be found at this time.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                End If
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowPicture")
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick another plant through dlgSelectPlant, which is given the current block,
    ''' or 0 when the block box is empty. The chosen plant's botanical, source and environment
    ''' fields are then copied into this form from the v_Get_Plant procedure. GPS, status and
    ''' pictures are not touched.
    ''' </summary>
    Private Sub cmdCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCopy.Click
        Dim cnn As New OleDbConnection(gstrConnectionString)
        Try
            Dim frmC As New dlgSelectPlant
            Dim iBlock As Integer
            If cboBlock.Text.Length = 0 Then
                iBlock = 0
            Else
                iBlock = CInt(cboBlock.SelectedValue)
            End If

            ' After OK, _CopyPlantID identifies the plant whose details are read.
            If frmC.ShowMe(iBlock, _CopyPlantID, _CopyInspectionID) = System.Windows.Forms.DialogResult.OK Then
                Dim strSQL As String = "exec v_Get_Plant"
                cnn.Open()
                Dim cmd As New OleDbCommand(strSQL, cnn)
                ' Plant ID
                Dim Param1 As New OleDbParameter("PLANTID", OleDbType.Integer, 4)

                Param1.Value = _CopyPlantID
                cmd.Parameters.Add(Param1)
                Dim dr As OleDbDataReader = cmd.ExecuteReader()
                dr.Read()

                ' Lookup IDs that are NULL clear their combo, so no previous selection stays
                ' behind. The text fields below use ToString, which turns DBNull into an empty
                ' string.
                If IsDBNull(dr.Item("ge_FamilyID")) Then
                    ClearComboBox(cboFamily)
                Else
                    ' Family is set before genus and species because a family change can run
                    ' VComboFamilyBindingSource_CurrentChanged, and that handler refilters the
                    ' genera and clears genus and species.
                    cboFamily.SelectedValue = CInt(dr.Item("ge_FamilyID"))
                End If
                If IsDBNull(dr.Item("pl_GenusID")) Then
                    ClearComboBox(cboGenus)
                Else
                    cboGenus.SelectedValue = CInt(dr.Item("pl_GenusID"))
                End If
                cboSpecies.Text = dr.Item("pl_Species").ToString
                txtSubSpecies.Text = dr.Item("pl_SubSpecies").ToString
                txtCultivar.Text = dr.Item("pl_Cultivar").ToString
                txtCommonName.Text = dr.Item("pl_CommonName").ToString
                txtCountry.Text = dr.Item("pl_CountryOfOrigin").ToString
                txtStock.Text = dr.Item("pl_StockPlants").ToString
                txtCost.Text = dr.Item("pl_SourceCost").ToString
                txtAuthority.Text = dr.Item("pl_Authority").ToString
                txtOldName.Text = dr.Item("pl_OldName").ToString
                cboSourceRef.Text = dr.Item("pl_SourceRef").ToString
                txtDescription.Text = dr.Item("pl_Description").ToString
                txtNotes.Text = dr.Item("pl_Notes").ToString
                txtWhereCollected.Text = dr.Item("pl_WhereCollected").ToString
                txtAltitudeFound.Text = dr.Item("pl_AltitudeFound").ToString

                If IsDBNull(dr.Item("pl_SoilTypeID")) Then
                    ClearComboBox(cboSoilType)
                Else
                    cboSoilType.SelectedValue = CInt(dr.Item("pl_SoilTypeID"))
                End If
                If IsDBNull(dr.Item("pl_ClimateZoneID")) Then
                    ClearComboBox(cboClimateZone)
                Else
                    cboClimateZone.SelectedValue = CInt(dr.Item("pl_ClimateZoneID"))
                End If
                If IsDBNull(dr.Item("pl_VegetationRegionID")) Then
                    ClearComboBox(cboVegetationRegion)
                Else
                    cboVegetationRegion.SelectedValue = CInt(dr.Item("pl_VegetationRegionID"))
                End If
                txtEnvironmentNotes.Text = dr.Item("pl_EnvironmentNotes").ToString

                dr.Close()
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdCopy_Click")
        Finally
            ' The connection is closed here whether or not the selection dialog returned OK.
            If cnn.State <> ConnectionState.Closed Then _
                cnn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Any key press while the list is open closes the drop-down.
    ''' </summary>
    Private Sub cboSourceRef_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboSourceRef.KeyDown
        If cboSourceRef.DroppedDown = True Then
            cboSourceRef.DroppedDown = False
        End If
    End Sub

    ''' <summary>
    ''' Identical to cmdCommonName_Click except that True is passed as the last argument to ShowMe.
    ''' The same four values are written back on OK and the botanical name is rebuilt.
    ''' </summary>
    Private Sub cmdFindFamily_Click(sender As Object, e As EventArgs) Handles cmdFindFamily.Click
        Try

            My.Application.DoEvents()
            Dim frmS As New dlgSelectCommonNames
            Dim strSearchName As String = cboGenus.Text.Trim & " " & cboSpecies.Text.Trim & " "
            strSearchName = strSearchName.Trim & " " & txtSubSpecies.Text & " "
            If txtCultivar.Text.Trim.Length > 0 Then
                strSearchName = strSearchName.Trim & " '" & txtCultivar.Text.Trim & "'"
            End If
            strSearchName = strSearchName.Trim

            Dim strFamilyID As Integer = 0
            Dim strGenusID As Integer = 0
            Dim strSpecies As String = ""
            Dim strCommonName As String = ""

            If IsNothing(cboFamily.SelectedItem) Then
                strFamilyID = 0
            Else
                strFamilyID = CInt(cboFamily.SelectedValue.ToString)
            End If
            If IsNothing(cboGenus.SelectedItem) Then
                strGenusID = 0
            Else
                strGenusID = CInt(cboGenus.SelectedValue.ToString)
            End If
            strSpecies = cboSpecies.Text.Trim
            strCommonName = txtCommonName.Text.Trim

            If frmS.ShowMe(strFamilyID, strGenusID, strSpecies, strCommonName, strSearchName, True) = System.Windows.Forms.DialogResult.OK Then
                txtCommonName.Text = strCommonName
                cboFamily.SelectedValue = strFamilyID
                cboGenus.SelectedValue = strGenusID
                cboSpecies.Text = strSpecies

                txtBotanicalName.Text = BotanicalName(cboGenus.Text, cboSpecies.Text, txtSubSpecies.Text, txtCultivar.Text)
                lblCommonName.Text = txtCommonName.Text
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdFindFamily_Click")
        End Try

    End Sub

    ''' <summary>
    ''' When the typed family matches no list item, the genera are filtered to family ID 0 and genus
    ''' and species are cleared. Otherwise the classification label shows column 2 of the current
    ''' family row. Either way the botanical name is rebuilt afterwards.
    ''' </summary>
    Private Sub cboFamily_LostFocus(sender As Object, e As EventArgs) Handles cboFamily.LostFocus
        Try
            If IsNothing(cboFamily.SelectedItem) Then
                Dim strFilter As String = "0"

                lblClassification.Text = ""
                VComboGeneraBindingSource.Filter = "ge_FamilyID=" & strFilter
                ClearComboBox(cboGenus)
                cboSpecies.Text = ""
            Else
                lblClassification.Text = CType(VComboFamilyBindingSource.Current, DataRowView).Row.Item(2).ToString
            End If
            txtBotanicalName.Text = BotanicalName(cboGenus.Text, cboSpecies.Text, txtSubSpecies.Text, txtCultivar.Text)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboFamily_LostFocus")
        End Try
    End Sub

    ''' <summary>
    ''' A genus that matches no list item clears the classification label and the species before the
    ''' botanical name is rebuilt.
    ''' </summary>
    Private Sub cboGenus_LostFocus(sender As Object, e As EventArgs) Handles cboGenus.LostFocus
        Try
            If IsNothing(cboGenus.SelectedItem) Then
                lblClassification.Text = ""
                cboSpecies.Text = ""
            End If
            txtBotanicalName.Text = BotanicalName(cboGenus.Text, cboSpecies.Text, txtSubSpecies.Text, txtCultivar.Text)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboGenus_LostFocus")
        End Try
    End Sub

    Private Sub txtCost_TextChanged(sender As Object, e As EventArgs) Handles txtCost.TextChanged

    End Sub

    ''' <summary>
    ''' Accepts an empty cost or a number, and stores the number as a whole value. CInt rounds
    ''' halves to even, so " 12.5 " becomes "12" and "12.7" becomes "13". Any other text beeps,
    ''' selects the text and sets e.Cancel, so focus stays in the box. A number too large for
    ''' Integer throws inside CInt and goes to ProcessError without cancelling.
    ''' </summary>
    Private Sub txtCost_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtCost.Validating
        Try
            With txtCost
                .Text = .Text.Trim

                If .Text = "" Then
                    Exit Sub
                End If

                If IsNumeric(.Text) = True Then
                    .Text = CInt(.Text).ToString
                Else
                    Beep()
                    .SelectAll()
                    e.Cancel = True
                End If
            End With

        Catch ex As Exception
            ProcessError(ex, Me.Name, "txtCost_Validating")
        End Try
    End Sub

    Private Sub grdData_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdData.CellContentClick

    End Sub

    ''' <summary>
    ''' A double-click on any cell opens the picture of the current row.
    ''' </summary>
    Private Sub grdData_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdData.CellDoubleClick
        Try
            ShowPicture()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_CellDoubleClick")
        End Try
    End Sub

    ''' <summary>
    ''' Clears the three picture globals and opens dlgPicture in add mode. On OK a new grid row is
    ''' appended with ID 0, this plant's ID, the primary text, caption, file and the marker "A".
    ''' </summary>
    Private Sub cmdAddPicture_Click(sender As Object, e As EventArgs) Handles cmdAddPicture.Click
        Try
            My.Application.DoEvents()

            gstrPictureCaption = ""
            gstrPictureFile = ""
            gblnPicturePrimary = False

            Dim frmP As New dlgPicture

            If frmP.ShowMe(DialogFormStatus.DialogFormAdd) = System.Windows.Forms.DialogResult.OK Then
                Dim strTemp As String
                ' Check for gblnPicturePrimary
                If gblnPicturePrimary = True Then
                    For Count As Integer = 0 To grdData.Rows.Count - 1
                        If grdData.Rows(Count).Cells(2).Value.ToString = "Yes" Then
                            grdData.Rows(Count).Cells(2).Value = ""
                            grdData.Rows(Count).Cells(5).Value = grdData.Rows(Count).Cells(5).Value.ToString & "E"
                        End If
                    Next
                End If
                If gblnPicturePrimary = True Then
                    strTemp = "Yes"
                Else
                    strTemp = ""
                End If
                ' ID, pi_PlantID, pi_IsPrimary, pi_Caption, pi_Filename 
                grdData.Rows.Add(New Object() {0, _intID, strTemp, gstrPictureCaption, gstrPictureFile, "A"})
                _PicturesChanged = True
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdAddPicture_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into the picture globals, remembers whether it was primary, and opens
    ''' dlgPicture in edit mode. On OK it writes caption, file and primary state back and appends
    ''' "E" to the row's marker.
    ''' </summary>
    Private Sub cmdEditPicture_Click(sender As Object, e As EventArgs) Handles cmdEditPicture.Click
        Try
            If IsNothing(grdData.CurrentRow) Then
                Exit Sub
            End If

            My.Application.DoEvents()
            gstrPictureCaption = grdData.CurrentRow.Cells(3).Value.ToString
            gstrPictureFile = grdData.CurrentRow.Cells(4).Value.ToString
            Dim blnOldPrimary As Boolean = False
            If grdData.CurrentRow.Cells(2).Value.ToString = "Yes" Then
                gblnPicturePrimary = True
                blnOldPrimary = True
            Else
                gblnPicturePrimary = False
                blnOldPrimary = False
            End If

            Dim frmP As New dlgPicture

            If frmP.ShowMe(DialogFormStatus.DialogFormEdit) = System.Windows.Forms.DialogResult.OK Then
                ' Only a change of the primary flag demotes other rows. When a primary picture is
                ' switched off, the loop also demotes this row, and the append below adds a second
                ' "E", giving for example "EE".
                If gblnPicturePrimary <> blnOldPrimary Then
                    For Count As Integer = 0 To grdData.Rows.Count - 1
                        If grdData.Rows(Count).Cells(2).Value.ToString = "Yes" Then
                            grdData.Rows(Count).Cells(2).Value = ""
                            grdData.Rows(Count).Cells(5).Value = grdData.Rows(Count).Cells(5).Value.ToString & "E"
                        End If
                    Next
                End If

                grdData.CurrentRow.Cells(3).Value = gstrPictureCaption
                grdData.CurrentRow.Cells(4).Value = gstrPictureFile
                If gblnPicturePrimary = True Then
                    grdData.CurrentRow.Cells(2).Value = "Yes"
                Else
                    grdData.CurrentRow.Cells(2).Value = ""
                End If
                grdData.CurrentRow.Cells(5).Value = grdData.CurrentRow.Cells(5).Value.ToString & "E"
                _PicturesChanged = True
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdEditPicture_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Deletion only overwrites the marker with "D", replacing any "A" or "E", and hides the row.
    ''' The row stays in grdData and is still visited by the primary loops.
    ''' </summary>
    Private Sub cmdDeletePicture_Click(sender As Object, e As EventArgs) Handles cmdDeletePicture.Click
        Try

            If IsNothing(grdData.CurrentRow) Then
                Exit Sub
            End If

            grdData.CurrentRow.Cells(5).Value = "D"
            grdData.CurrentRow.Visible = False

            _PicturesChanged = True
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdEditPicture_Click")
        End Try
    End Sub

    ''' <summary>
    ''' The species, subspecies and cultivar handlers each rebuild the botanical name from the four
    ''' name parts when their control loses focus.
    ''' </summary>
    Private Sub cboSpecies_LostFocus(sender As Object, e As EventArgs) Handles cboSpecies.LostFocus
        txtBotanicalName.Text = BotanicalName(cboGenus.Text, cboSpecies.Text, txtSubSpecies.Text, txtCultivar.Text)
    End Sub

    Private Sub txtSubSpecies_LostFocus(sender As Object, e As EventArgs) Handles txtSubSpecies.LostFocus
        txtBotanicalName.Text = BotanicalName(cboGenus.Text, cboSpecies.Text, txtSubSpecies.Text, txtCultivar.Text)
    End Sub

    Private Sub txtCultivar_LostFocus(sender As Object, e As EventArgs) Handles txtCultivar.LostFocus
        txtBotanicalName.Text = BotanicalName(cboGenus.Text, cboSpecies.Text, txtSubSpecies.Text, txtCultivar.Text)
    End Sub

    ''' <summary>
    ''' Keeps the common-name label in step with the text box.
    ''' </summary>
    Private Sub txtCommonName_LostFocus(sender As Object, e As EventArgs) Handles txtCommonName.LostFocus
        lblCommonName.Text = txtCommonName.Text
    End Sub

    ''' <summary>
    ''' Upper-cases and trims the GPS entry and may show a distance warning. It never sets e.Cancel,
    ''' so any entry is accepted. The warning is hidden first, so a cleared or corrected entry
    ''' removes a warning left from earlier.
    ''' </summary>
    Private Sub txtGPS_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtGPS.Validating
        Try
            lblGPSWarning.Visible = False
            With txtGPS
                .Text = .Text.Trim.ToUpper
                If .Text.Length > 0 Then
                    Dim eastings As Integer = gobjSettings.MidPointEastings
                    Dim northings As Integer = gobjSettings.MidPointNorthings

                    ' If either midpoint setting is 0 the bounds check is skipped and no warning
                    ' appears.
                    If eastings = 0 Or northings = 0 Then Exit Sub

                    Dim OSGB As New clsOSGB
                    ' The bounds check runs only when validateOSGridReference returns a non-empty
                    ' string for the entry.
                    If OSGB.validateOSGridReference(txtGPS.Text) <> "" Then
                        OSGB.loadEastingsAndNorthings(eastings, northings)
                        OSGB.loadOSGridRef(.Text)
                        ' The easting and northing pass through CInt, which rounds them before
                        ' IsGPSInBounds is called.
                        If IsGPSInBounds(CInt(OSGB.Easting), CInt(OSGB.Northing)) = False Then
                            ' The distance is divided by 1000 and shown with two decimals, so 1500
                            ' becomes "1.50".
                            Dim strDist As String = (OSGB.distanceFrom(eastings, northings) / 1000).ToString("0.00")
                            lblGPSWarning.Text = "Warning: GPS is " & strDist & "km from centre of Arboretum"
                            lblGPSWarning.Visible = True
                        End If
                    End If

                End If
            End With
        Catch ex As Exception
            ProcessError(ex, Me.Name, "txtGPS_Validating")
        End Try
    End Sub

    ''' <summary>
    ''' Refilters the genera to the selected family and clears genus and species. A family with
    ''' SelectedValue 7 gives the filter "ge_FamilyID=7", and no selection gives "ge_FamilyID=0".
    ''' While _isLoading is True nothing happens, so values set during loading are not cleared.
    ''' </summary>
    Private Sub VComboFamilyBindingSource_CurrentChanged(sender As Object, e As EventArgs) Handles VComboFamilyBindingSource.CurrentChanged
        Try
            If _isLoading = True Then
                Exit Sub
            End If
            Dim strFilter As String
            If IsNothing(cboFamily.SelectedItem) Then
                strFilter = "0"
                lblClassification.Text = ""
            Else
                strFilter = cboFamily.SelectedValue.ToString
                lblClassification.Text = CType(VComboFamilyBindingSource.Current, DataRowView).Row.Item(2).ToString
            End If

            VComboGeneraBindingSource.Filter = "ge_FamilyID=" & strFilter
            ClearComboBox(cboGenus)
            cboSpecies.Text = ""
        Catch ex As Exception
            ProcessError(ex, Me.Name, "VComboFamilyBindingSource_CurrentChanged")
        End Try
    End Sub

    ''' <summary>
    ''' A genus change clears the species. The classification label is cleared only when no family
    ''' is selected.
    ''' </summary>
    Private Sub VComboGeneraBindingSource_CurrentChanged(sender As Object, e As EventArgs) Handles VComboGeneraBindingSource.CurrentChanged
        Try
            If _isLoading = True Then
                Exit Sub
            End If

            If IsNothing(cboFamily.SelectedItem) Then
                lblClassification.Text = ""
            End If
            cboSpecies.Text = ""

        Catch ex As Exception
            ProcessError(ex, Me.Name, "VComboGeneraBindingSource_CurrentChanged")
        End Try
    End Sub

    Private Sub cmdPrev_Click(sender As Object, e As EventArgs) Handles cmdPrev.Click
        MovePrev()
    End Sub
    Private Sub cmdNext_Click(sender As Object, e As EventArgs) Handles cmdNext.Click
        MoveNext()
    End Sub

    ''' <summary>
    ''' Asks before discarding edits, then loads the plant in the parent grid's row above the
    ''' selected one. Field changes take precedence, so only one prompt appears even when the
    ''' pictures changed too. On the first row nothing loads, but the cursor is still reset.
    ''' </summary>
    Private Sub MovePrev()
        If Me.isDirty = True Then
            If MessageBox.Show("You have changed some of the details of this plant. " _
                            & "Are you sure you want to cancel these changes?", _
                            My.Application.Info.Description, _
                            MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                            MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        ElseIf _PicturesChanged = True Then
            If MessageBox.Show("You have changed the pictures of this plant. " _
                        & "Are you sure you want to cancel these changes?", _
                        My.Application.Info.Description, _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                        MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        ' Load the Details for the Previous Plant in the Grid if there is one

        Me.Cursor = Cursors.WaitCursor
        ' The parent grid must have a selected row, because SelectedRows(0) is read directly.
        With _Parent.grdData
            Dim intRow As Integer = .SelectedRows(0).Index - 1
            If intRow >= 0 Then
                Dim objRow As DataGridViewRow = .Rows.Item(intRow)
                ' Making a cell of the previous row current also moves the grid's current row. The
                ' column used follows the leading-zeroes setting.
                If gobjSettings.ShowPlantNumberWithleadingZeroes = True Then
                    .CurrentCell = objRow.Cells("Plant_Ref_Sorted")
                Else
                    .CurrentCell = objRow.Cells("Plant_Ref")
                End If
                .Rows(intRow).Selected = True
                _intID = CInt(.SelectedRows(0).Cells("ID").Value)

                ' gintNewID is given the new plant ID as well. ChangeStatus reads the same global
                ' as a status ID.
                gintNewID = _intID
                LoadPlant()
            End If
        End With

        Me.Cursor = Cursors.Default
    End Sub


End Class
