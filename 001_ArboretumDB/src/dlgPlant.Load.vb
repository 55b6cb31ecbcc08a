' Loads one plant into the dialog, watches for unsaved edits, and makes the action button add,
' edit, delete or close depending on the mode passed in. ShowMe stores the mode, plant ID, parent
' list form and dead flag in fields before the modal show. The Load handler then points the lookup
' table adapters at the global connection string, fills them, resets the lookup combos and calls
' LoadPlant. LoadPlant reads the plant, its pictures and its collections through stored procedure
' calls on one connection, sets the layout for the mode and calls FillTagsInFrame on the group
' boxes. isDirty later compares each control's Text with its Tag, FormClosing uses it to confirm
' discarding changes, and cmdAction_Click validates, saves, offers an inspection and sets
' DialogResult.
Imports System.Data.OleDb
Imports System.Math
Imports System.Text.RegularExpressions

Partial Public Class dlgPlant
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the modal result of the dialog. If anything throws, the exception goes to
    ''' ProcessError and the function returns its default value, DialogResult.None.
    ''' </summary>
    Friend Function ShowMe(ByVal DialogStatus As DialogFormStatus, ByVal ID As Integer, ByRef p As frmPlants, Optional ByVal Dead As Boolean = False) As DialogResult

        ' *************************************************************************************************
        ' Routine to show the plant dialog
        ' *************************************************************************************************
        Try
            ' These fields must be set before ShowDialog, because the Load event and LoadPlant run
            ' inside ShowDialog and read the mode, ID, parent form and dead flag.
            _dlgStatus = DialogStatus
            _intID = ID
            ' The global gintNewID starts as the incoming ID, and cmdAction_Click writes _intID
            ' back to it after a successful add or edit.
            gintNewID = _intID
            _Parent = p
            _Dead = Dead
            ShowMe = ShowDialog()
        Catch ex As Exception
            ' If an error has occurred then process it
            Call ProcessError(ex, Me.Name, "ShowMe")
        Finally
        End Try

    End Function
    ''' <summary>
    ''' Returns True as soon as one field's Text differs from the string in its Tag. Each listed
    ''' control must therefore have a non-Nothing Tag when this runs, or Tag.ToString raises a
    ''' NullReferenceException. FormClosing calls it only in Add and Edit mode when the dialog is
    ''' closing without an OK result.
    ''' </summary>
    Private Function isDirty() As Boolean
        ' Stays False when every text comparison and every collection check below matches.
        isDirty = False
        If cboBlock.Text <> cboBlock.Tag.ToString Then
            Return True
        End If
        If txtPlantCode.Text <> txtPlantCode.Tag.ToString Then
            Return True
        End If
        If txtPlantSubCode.Text <> txtPlantSubCode.Tag.ToString Then
            Return True
        End If
        If cboGenus.Text <> cboGenus.Tag.ToString Then
            Return True
        End If
        If cboSpecies.Text <> cboSpecies.Tag.ToString Then
            Return True
        End If
        If txtSubSpecies.Text <> txtSubSpecies.Tag.ToString Then
            Return True
        End If
        If txtCultivar.Text <> txtCultivar.Tag.ToString Then
            Return True
        End If
        If txtParentage.Text <> txtParentage.Tag.ToString Then
            Return True
        End If
        If txtCommonName.Text <> txtCommonName.Tag.ToString Then
            Return True
        End If
        If txtCountry.Text <> txtCountry.Tag.ToString Then
            Return True
        End If
        If txtStock.Text <> txtStock.Tag.ToString Then
            Return True
        End If
        If txtCost.Text <> txtCost.Tag.ToString Then
            Return True
        End If
        If txtPropagation.Text <> txtPropagation.Tag.ToString Then
            Return True
        End If
        If txtGPS.Text <> txtGPS.Tag.ToString Then
            Return True
        End If
        If txtAccession.Text <> txtAccession.Tag.ToString Then
            Return True
        End If
        If txtBGIAccession.Text <> txtBGIAccession.Tag.ToString Then
            Return True
        End If
        If txtAuthority.Text <> txtAuthority.Tag.ToString Then
            Return True
        End If
        If txtOldName.Text <> txtOldName.Tag.ToString Then
            Return True
        End If
        If cboSourceRef.Text <> cboSourceRef.Tag.ToString Then
            Return True
        End If
        If txtDescription.Text <> txtDescription.Tag.ToString Then
            Return True
        End If
        If txtNotes.Text <> txtNotes.Tag.ToString Then
            Return True
        End If
        If txtWhereCollected.Text <> txtWhereCollected.Tag.ToString Then
            Return True
        End If
        If txtAltitudeFound.Text <> txtAltitudeFound.Tag.ToString Then
            Return True
        End If
        If cboSoilType.Text <> cboSoilType.Tag.ToString Then
            Return True
        End If
        If cboClimateZone.Text <> cboClimateZone.Tag.ToString Then
            Return True
        End If
        If cboVegetationRegion.Text <> cboVegetationRegion.Tag.ToString Then
            Return True
        End If
        If txtEnvironmentNotes.Text <> txtEnvironmentNotes.Tag.ToString Then
            Return True
        End If
        ' LoadPlant adds each collection to clbCollections and clbCollectionIDs at the same index
        ' with the same check state, so any index where the two check states differ means the user
        ' toggled that collection. For example, if item 2 was loaded checked in both lists and the
        ' user unchecks it in clbCollections, the second test below returns True. The loop assumes
        ' clbCollectionIDs has at least as many items as clbCollections.
        For intLoop = 0 To clbCollections.Items.Count - 1
            If (clbCollections.GetItemChecked(intLoop) And (clbCollectionIDs.GetItemChecked(intLoop) = False)) Then
                Return True
            End If
            If (clbCollections.GetItemChecked(intLoop) = False And clbCollectionIDs.GetItemChecked(intLoop)) Then
                Return True
            End If
        Next

    End Function
    ''' <summary>
    ''' Joins the trimmed genus and species with one space, then adds the subspecies and a quoted
    ''' cultivar only when they are non-blank after trimming. For example, " Acer", "palmatum ", ""
    ''' and "Bloodgood" give Acer palmatum 'Bloodgood'. The space after the genus is always added,
    ''' so an empty species leaves a trailing space, as in "Acer ".
    ''' </summary>
    Private Function BotanicalName(Genus As String, Species As String, SubSpecies As String, Cultivar As String) As String
        BotanicalName = Genus.Trim + " " + Species.Trim
        If (SubSpecies.Trim.Length > 0) Then
            BotanicalName = BotanicalName + " " + SubSpecies.Trim
        End If
        If (Cultivar.Trim.Length > 0) Then
            BotanicalName = BotanicalName + " " + "'" + Cultivar.Trim + "'"
        End If
    End Function

    ''' <summary>
    ''' Prompts only in Add or Edit mode and only when the result is not OK, so a successful save
    ''' closes without a question while Cancel or the window's close box gets checked. Field edits
    ''' are checked first, and the picture prompt appears only when the fields are unchanged but
    ''' _PicturesChanged is set, so the user sees at most one question. Answering No sets e.Cancel
    ''' and the dialog stays open.
    ''' </summary>
    Private Sub dlgPlant_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If ((_dlgStatus = modGlobal.DialogFormStatus.DialogFormAdd) Or (_dlgStatus = modGlobal.DialogFormStatus.DialogFormEdit)) Then
            If DialogResult <> DialogResult.OK Then
                If isDirty() Then
                    If MessageBox.Show("You have changed some of the details of this plant. Are you sure you want to cancel these changes?", My.Application.Info.Description, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                        'User pressed No, stop closing
                        e.Cancel = True
                    End If
                Else
                    If _PicturesChanged Then
                        If MessageBox.Show("You have changed the pictures of this plant. Are you sure you want to cancel these changes?", My.Application.Info.Description, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                            'User pressed No, stop closing
                            e.Cancel = True
                        End If
                    End If

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' F7 goes to MovePrev and F8 to MoveNext, and any other key is ignored.
    ''' </summary>
    Private Sub dlgPlant_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.F7 Then
            MovePrev()
        ElseIf e.KeyCode = Keys.F8 Then
            MoveNext()
        End If
    End Sub

    ''' <summary>
    ''' Runs inside ShowDialog after ShowMe has set the mode fields. Any exception, including one
    ''' from a failed Fill, goes to ProcessError, and LoadPlant is then not reached, which leaves
    ''' the controls unfilled.
    ''' </summary>
    Private Sub dlgPlant_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Set app icon
            Me.Icon = My.Resources.arboicon

            ' Ensure the tables point to our database!
            Me.v_List_BlockTableAdapter.Connection.ConnectionString = gstrConnectionString
            Me.v_Combo_FamilyTableAdapter.Connection.ConnectionString = gstrConnectionString
            Me.v_Combo_GeneraTableAdapter.Connection.ConnectionString = gstrConnectionString
            Me.v_List_SourceRefTableAdapter.Connection.ConnectionString = gstrConnectionString
            Me.v_List_SpeciesTableAdapter.Connection.ConnectionString = gstrConnectionString
            Me.v_List_VegetationRegionTableAdapter.Connection.ConnectionString = gstrConnectionString
            Me.v_List_ClimateZoneTableAdapter.Connection.ConnectionString = gstrConnectionString
            Me.v_List_SoilTypeTableAdapter.Connection.ConnectionString = gstrConnectionString

            ' Fill the lookup tables
            Me.v_List_BlockTableAdapter.Fill(Me.Lists.v_List_Block)
            Me.v_Combo_GeneraTableAdapter.Fill(Me.Combos.v_Combo_Genera)
            Me.v_Combo_FamilyTableAdapter.Fill(Me.Combos.v_Combo_Family)
            Me.v_List_SourceRefTableAdapter.Fill(Me.Combos.v_List_SourceRef)
            Me.v_List_SpeciesTableAdapter.Fill(Me.Combos.v_List_Species)
            Me.v_List_VegetationRegionTableAdapter.Fill(Me.Lists.v_List_VegetationRegion)
            Me.v_List_ClimateZoneTableAdapter.Fill(Me.Lists.v_List_ClimateZone)
            Me.v_List_SoilTypeTableAdapter.Fill(Me.Lists.v_List_SoilType)

            ' Cleared before the combo selections below and before LoadPlant, so any handler that
            ' tests it sees the form as loaded while those selections change.
            _isLoading = False

            ' Unselect combos and then load the selected property which will force a reload of subcombos (used in plant dialog)
            cboFamily.SelectedIndex = cboFamily.Items.Count - 1
            ' Selecting the last item first makes setting index 0 a real change, so
            ' SelectedIndexChanged fires even when item 0 was already selected. With a single item
            ' both assignments are 0 and the second raises no change. With an empty list, index 0
            ' is out of range and the exception stops Load before LoadPlant.
            cboFamily.SelectedIndex = 0

            ' The soil, climate and vegetation combos get the same last-then-first reset as the
            ' family combo.
            cboSoilType.SelectedIndex = cboSoilType.Items.Count - 1
            cboSoilType.SelectedIndex = 0
            cboClimateZone.SelectedIndex = cboClimateZone.Items.Count - 1
            cboClimateZone.SelectedIndex = 0
            cboVegetationRegion.SelectedIndex = cboVegetationRegion.Items.Count - 1
            cboVegetationRegion.SelectedIndex = 0

            ' Load the record
            LoadPlant()

        Catch ex As Exception
            ' If an error has occurred then process it
            Call ProcessError(ex, Me.Name, "dlgPlant_Load")
        Finally

        End Try

    End Sub
    ''' <summary>
    ''' Fills every control from the database for Delete, Edit and ReadOnly, or clears the lookup
    ''' combos for any other mode, then loads collections for all modes. It uses one connection,
    ''' opened here and closed in Finally. Each reader is closed before the next command runs,
    ''' because an OleDbConnection allows one open data reader at a time.
    ''' </summary>
    Private Sub LoadPlant()
        ' *************************************************************************************************
        ' Routine read a record from the database and load it on screen.
        '
        ' SUBs/FUNCTIONSs called:
        '   cboSoilType_SelectIndexChanged
        '   cboClimateZone_SelectIndexChanged
        '   cboVegetationRegion_SelectIndexChanged
        ' *************************************************************************************************

        Dim dbReader As OleDbDataReader         ' OleDb Data Reader
        Dim strSQL As String                    ' SQL Statement
        Dim objParam As OleDbParameter          ' Parameter object
        Dim sstrCollectionName As String        ' Collection Name used to group collections
        Dim sblnSelected As Boolean             ' Indicates whether or not a collection is selected for the plant
        Dim objOSGB As clsOSGB                  ' OSGB object
        Dim intCentreEastings As Integer        ' Arboretum centre easting  
        Dim intCentreNorthings As Integer       ' Arboretum centre northing            
        Dim dblDistanceFromArboretumCentre As Double      ' GPS distance from centre of arboretum
        Dim strDistanceFromArboretumCentre As String      ' GPS distance from centre of arboretum as string
        Dim loPic As String

        Dim cnnDB As OleDbConnection            ' Connection to database
        ' Created before Try so that the Finally block can close it whatever happens.
        cnnDB = New OleDbConnection(gstrConnectionString)

        Try
            cnnDB.Open()
            lblClassification.Text = ""
            ' Get plant denormalised record
            If (_dlgStatus = modGlobal.DialogFormStatus.DialogFormDelete) Or (_dlgStatus = modGlobal.DialogFormStatus.DialogFormEdit) Or (_dlgStatus = modGlobal.DialogFormStatus.DialogFormReadOnly) Then
                ' Only these three modes read an existing record; Add and any other mode take the
                ' Else branch and start from empty combos.
                strSQL = "exec v_Get_Plant "
                objParam = New OleDbParameter("PLANTID", OleDbType.Integer, 4)
                objParam.Value = _intID
                Dim objCommand As New OleDbCommand(strSQL, cnnDB)
                objCommand.Parameters.Add(objParam)
                dbReader = objCommand.ExecuteReader
                ' The return value of Read is not checked. If the procedure returns no row, the
                ' first column read below raises an exception that goes to ProcessError, which
                ' skips the rest of the load but still runs Finally.
                dbReader.Read()

                ' Copy is turned off for every mode that loads an existing record.
                cmdCopy.Enabled = False

                cboBlock.SelectedValue = CInt(dbReader("pl_BlockID"))

                If gobjSettings.ShowPlantNumberWithleadingZeroes = True Then
                    ' The stored code is left-padded with "0" to PlantNumberDigits only when the
                    ' setting asks for leading zeroes.
                    txtPlantCode.Text = LPad(dbReader("pl_PlantCode").ToString, gobjSettings.PlantNumberDigits, "0")
                Else
                    txtPlantCode.Text = dbReader("pl_PlantCode").ToString
                End If
                txtPlantSubCode.Text = dbReader("pl_PlantSubCode").ToString

                ' A null status becomes 0.
                If IsDBNull(dbReader("pl_PlantStatusID")) Then
                    _intPlantStatus = 0
                Else
                    _intPlantStatus = dbReader("pl_PlantStatusID").ToString
                End If

                ' DBNull.ToString gives an empty string, so both a null and an empty description
                ' hide the status label.
                If dbReader("ps_Description").ToString = "" Then
                    lblPlantStatus.Text = ""
                    lblPlantStatus.Visible = False
                Else
                    lblPlantStatus.Text = dbReader("ps_Description").ToString
                    lblPlantStatus.Visible = True
                End If

                ' Each nullable lookup ID is checked with IsDBNull before CInt, because CInt on
                ' DBNull raises an InvalidCastException; a null ID clears the combo instead.
                If IsDBNull(dbReader("ge_FamilyID")) Then
                    ClearComboBox(cboFamily)
                Else
                    cboFamily.SelectedValue = CInt(dbReader("ge_FamilyID"))
                End If

                If IsDBNull(dbReader("pl_GenusID")) Then
                    ClearComboBox(cboGenus)
                Else
                    cboGenus.SelectedValue = CInt(dbReader("pl_GenusID"))
                End If

                cboSpecies.Text = dbReader("pl_Species").ToString
                txtSubSpecies.Text = dbReader("pl_SubSpecies").ToString
                txtCultivar.Text = dbReader("pl_Cultivar").ToString
                txtParentage.Text = dbReader("pl_Parentage").ToString
                txtCommonName.Text = dbReader("pl_CommonName").ToString

                ' Built from the control texts after they are filled, so the genus part is
                ' whatever text cboGenus shows for the selected ID.
                txtBotanicalName.Text = BotanicalName(cboGenus.Text, cboSpecies.Text, txtSubSpecies.Text, txtCultivar.Text)

                ' The label mirrors the common name as loaded; in Add mode it is blanked further
                ' down.
                lblCommonName.Text = txtCommonName.Text

                txtCountry.Text = dbReader("pl_CountryOfOrigin").ToString
                txtStock.Text = dbReader("pl_StockPlants").ToString
                txtCost.Text = dbReader("pl_SourceCost").ToString
                txtPropagation.Text = dbReader("pl_Propagation").ToString
                With txtGPS
                    .Text = dbReader("pl_GPS").ToString.Trim
                    ' Calculate the distance from the centre of the arboretum and if greater than a preset figure display a warning
                    If .Text.Length > 0 Then ' can only be called if a GPS co-ordinate is entered
                        intCentreEastings = gobjSettings.MidPointEastings
                        intCentreNorthings = gobjSettings.MidPointNorthings
                        ' A zero in either centre setting skips the whole check, so no warning can
                        ' appear until both midpoint settings are filled in.
                        If Not (intCentreEastings = 0 Or intCentreNorthings = 0) Then
                            ' Carry out validation and store easting/northing in database
                            objOSGB = New clsOSGB
                            ' The grid reference is loaded and tested only when
                            ' validateOSGridReference returns a non-empty string; an empty result
                            ' leaves the warning label untouched.
                            If objOSGB.validateOSGridReference(txtGPS.Text) <> "" Then
                                objOSGB.loadEastingsAndNorthings(intCentreEastings, intCentreNorthings)
                                objOSGB.loadOSGridRef(.Text)
                                ' The warning appears only when IsGPSInBounds returns False for
                                ' the plant's easting and northing, which CInt rounds to whole
                                ' numbers.
                                If Not IsGPSInBounds(CInt(objOSGB.Easting), CInt(objOSGB.Northing)) Then
                                    ' The distanceFrom result is divided by 1000 for the km shown.
                                    ' For example, 12500 becomes 12.5 and is displayed as 12.50 by
                                    ' the "0.00" format.
                                    dblDistanceFromArboretumCentre = objOSGB.distanceFrom(intCentreEastings, intCentreNorthings) / 1000
                                    strDistanceFromArboretumCentre = dblDistanceFromArboretumCentre.ToString("0.00")
                                    lblGPSWarning.Text = "Warning: GPS is " & strDistanceFromArboretumCentre & "km from centre of Arboretum"
                                    lblGPSWarning.Visible = True
                                End If
                            End If
                        End If
                    End If
                End With
                txtAccession.Text = dbReader("pl_AccessionRef").ToString
                txtBGIAccession.Text = dbReader("pl_BGIAccessionNumber").ToString
                txtAuthority.Text = dbReader("pl_Authority").ToString
                cboSourceRef.Text = dbReader("pl_SourceRef").ToString
                txtOldName.Text = dbReader("pl_OldName").ToString
                txtDescription.Text = dbReader("pl_Description").ToString
                txtNotes.Text = dbReader("pl_Notes").ToString
                txtWhereCollected.Text = dbReader("pl_WhereCollected").ToString
                txtAltitudeFound.Text = dbReader("pl_AltitudeFound").ToString

                If IsDBNull(dbReader("pl_SoilTypeID")) Then
                    ClearComboBox(cboSoilType)
                Else
                    cboSoilType.SelectedValue = CInt(dbReader("pl_SoilTypeID"))
                End If

                If IsDBNull(dbReader("pl_ClimateZoneID")) Then
                    ClearComboBox(cboClimateZone)
                Else
                    cboClimateZone.SelectedValue = CInt(dbReader("pl_ClimateZoneID"))
                End If

                If IsDBNull(dbReader("pl_VegetationRegionID")) Then
                    ClearComboBox(cboVegetationRegion)
                Else
                    cboVegetationRegion.SelectedValue = CInt(dbReader("pl_VegetationRegionID"))
                End If

                txtEnvironmentNotes.Text = dbReader("pl_EnvironmentNotes").ToString

                ' Closed here because the pictures command below runs on the same connection.
                dbReader.Close()

                ' Get pictures associated with the plant
                grdData.Rows.Clear()
                strSQL = "exec v_Get_PlantPictures"
                Dim objCommand1 As New OleDbCommand(strSQL, cnnDB)
                objParam = New OleDbParameter("PLANTID", OleDbType.Integer, 4)
                objParam.Value = _intID
                objCommand1.Parameters.Add(objParam)
                dbReader = objCommand1.ExecuteReader

                Dim loReader As OleDbDataReader = dbReader
                While loReader.Read
                    ' Only the primary picture gets "Yes" in the third column; the others show
                    ' blank.
                    If CBool(loReader("pi_primary").ToString) Then 'If it is the primary image
                        loPic = "Yes"
                    Else
                        loPic = ""
                    End If

                    ' Cells are added in the grid's column order: picture ID, plant ID, primary
                    ' flag, caption, picture value and an empty last cell.
                    grdData.Rows.Add(
                        CInt(loReader("pi_id").ToString),
                        CInt(loReader("pi_plant_id").ToString),
                        loPic,
                        loReader("pi_caption").ToString,
                        loReader("pi_picture").ToString,
                        "")
                End While
                dbReader.Close()

            Else
                ' New record so clear fields and default variables
                ' Use the default block of the first record in the list of plants
                If _dlgStatus = modGlobal.DialogFormStatus.DialogFormAdd Then
                    ' In Add mode the block defaults to the block of the row currently selected in
                    ' the parent list, and the combo is cleared when that list is empty.
                    If _Parent.grdData.RowCount > 0 Then
                        cboBlock.SelectedValue = CInt(_Parent.grdData.SelectedRows(0).Cells("pl_BlockID").Value)
                    Else
                        ClearComboBox(cboBlock)
                    End If
                Else
                    ' Any mode other than Add that reaches this branch starts with no block.
                    ClearComboBox(cboBlock)
                End If

                ClearComboBox(cboFamily)
                ClearComboBox(cboGenus)
                ClearComboBox(cboClimateZone)
                ClearComboBox(cboSoilType)
                ClearComboBox(cboVegetationRegion)
                lblClassification.Text = ""

            End If

            ' Get all collection details
            clbCollections.Items.Clear()
            clbCollectionIDs.Items.Clear()
            ' Runs for every mode with _intID, and a Selected value of 1 marks a collection the
            ' plant belongs to. Both lists are cleared first so that the baseline isDirty compares
            ' against starts fresh.
            strSQL = "exec v_Get_PlantCollections"
            objParam = New OleDbParameter("PLANTID", OleDbType.Integer, 4)
            objParam.Value = _intID
            Dim objCommand3 As New OleDbCommand(strSQL, cnnDB)
            objCommand3.Parameters.Add(objParam)
            dbReader = objCommand3.ExecuteReader()

            sstrCollectionName = ""
            While dbReader.Read
                If CInt(dbReader("Selected")) = 1 Then
                    sblnSelected = True
                Else
                    sblnSelected = False
                End If
                ' Only the first row of each run of equal collection names is used, so rows must
                ' come back grouped by name. For rows A (Selected 0), A (Selected 1), B,
                ' collection A is added once, unchecked, and B follows. Delete and ReadOnly list
                ' only collections whose first row is selected, while Add and Edit list all of
                ' them.
                If sstrCollectionName <> dbReader("cl_Name").ToString Then
                    sstrCollectionName = dbReader("cl_Name").ToString
                    If (_dlgStatus = modGlobal.DialogFormStatus.DialogFormDelete) Or (_dlgStatus = modGlobal.DialogFormStatus.DialogFormReadOnly) Then
                        If sblnSelected = True Then
                            clbCollections.Items.Add(sstrCollectionName, sblnSelected)
                            ' Adding the ID to the second list at the same index and with the same
                            ' check state is what lets isDirty detect a toggle.
                            clbCollectionIDs.Items.Add(dbReader("cl_ID"), sblnSelected)
                        End If
                    Else
                        clbCollections.Items.Add(sstrCollectionName, sblnSelected)
                        clbCollectionIDs.Items.Add(dbReader("cl_ID"), sblnSelected)
                    End If
                End If
            End While
            dbReader.Close()

            ' Adjust the form layout and controls
            If _dlgStatus = modGlobal.DialogFormStatus.DialogFormDelete Then
                GroupBox1.Enabled = False
                GroupBox2.Enabled = False
                GroupBox3.Enabled = False
                GroupBox4.Enabled = False
                GroupBox5.Enabled = False
                GroupBox6.Enabled = False
                GroupBox7.Enabled = False
                GroupBox9.Enabled = False
                grdData.Enabled = False
                cmdPrint.Enabled = False
                Me.Text = "Delete a Plant"
                cmdAction.Text = "Delete"
                cmdAction.Focus()

            ElseIf _dlgStatus = modGlobal.DialogFormStatus.DialogFormAdd Then
                ' In Add mode nothing was read from the database, and the status, print and map
                ' buttons stay disabled.
                cmdChangePlantStatus.Enabled = False
                cmdPrint.Enabled = False
                cmdMap.Enabled = False
                lblCommonName.Text = ""
                Me.Text = "Add a Plant"
                cmdAction.Text = "Save"
                cboBlock.Focus()

            ElseIf _dlgStatus = modGlobal.DialogFormStatus.DialogFormEdit Then
                Me.Text = "Edit a Plant"
                cmdAction.Text = "Save"
                ' Edit turns off the next-plant-number button, keeping the loaded plant code.
                cmdNextPlantNo.Enabled = False
                cboFamily.Focus()

            ElseIf _dlgStatus = modGlobal.DialogFormStatus.DialogFormReadOnly Then
                ' ReadOnly turns off the editing controls and picture buttons, and the action
                ' button becomes Close, which cmdAction_Click treats as closing with a Cancel
                ' result.
                cmdNextPlantNo.Enabled = False
                cmdCopy.Enabled = False
                cmdChangePlantStatus.Enabled = False
                GroupBox1.Enabled = False
                GroupBox2.Enabled = False
                GroupBox3.Enabled = False
                GroupBox4.Enabled = False
                GroupBox5.Enabled = False
                GroupBox6.Enabled = False
                cmdAddPicture.Enabled = False
                cmdEditPicture.Enabled = False
                cmdDeletePicture.Enabled = False
                GroupBox9.Enabled = False
                grdData.Enabled = False
                Me.Text = "View a Plant"
                cmdAction.Text = "Close"
                cmdAction.Focus()
            End If
            'Add tags to panels
            FillTagsInFrame(GroupBox1)
            FillTagsInFrame(GroupBox2)
            FillTagsInFrame(GroupBox3)
            FillTagsInFrame(GroupBox4)
            FillTagsInFrame(GroupBox5)
            FillTagsInFrame(GroupBox6)
            FillTagsInFrame(GroupBox9)

            ' If dead then set bool
            If _Dead = True Then picDead.Visible = True : lblDead.Visible = True

        Catch ex As Exception
            ' If an error has occurred then process it
            Call ProcessError(ex, Me.Name, "LoadPlant")

        Finally
            ' Enable/disable Previous/Next buttons
            If (_dlgStatus = modGlobal.DialogFormStatus.DialogFormDelete) Or (_dlgStatus = modGlobal.DialogFormStatus.DialogFormAdd) Then
                cmdPrev.Enabled = False
                cmdNext.Enabled = False
            Else
                With _Parent.grdData
                    ' Disable prev button if first record in dbReader
                    If .SelectedRows(0).Index = 0 Then
                        cmdPrev.Enabled = False
                    Else
                        cmdPrev.Enabled = True
                    End If

                    ' Disable next button if last record in dbReader
                    If .SelectedRows(0).Index = .RowCount - 1 Then
                        cmdNext.Enabled = False
                    Else
                        cmdNext.Enabled = True
                    End If
                End With
            End If

            If cnnDB.State <> ConnectionState.Closed Then cnnDB.Close()

        End Try

    End Sub
    ''' <summary>
    ''' Cancel is set before Close so that FormClosing sees a non-OK result and, in Add and Edit
    ''' mode, runs its unsaved-changes prompt; answering No there cancels the close.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' *************************************************************************************************
        ' Cancel button handler
        ' *************************************************************************************************
        Try
            DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()

        Catch ex As Exception
            ' If an error has occurred then process it
            Call ProcessError(ex, Me.Name, "cmdCancel_Click")
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Each branch validates first, and when ValidateRecord fails it leaves the dialog open with no
    ''' result set. A successful add, edit or delete closes with OK, a failed save leaves blnResult
    ''' False so the dialog stays open, and ReadOnly closes with Cancel. The connection is opened
    ''' only in the Edit branch and is closed in Finally.
    ''' </summary>
    Private Sub cmdAction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAction.Click
        ' *************************************************************************************************
        ' OK button handler
        '
        ' Side effects
        '   Sets DialogResult property.
        '
        ' SUBs/FUNCTIONSs called:
        '   AddRecord
        '   DeleteRecord
        '   ValidateRecord
        '   EditRecord
        ' *************************************************************************************************
        Dim cnnDB As OleDbConnection            ' Connection to database
        ' Created before Try so that the Finally block can close it.
        cnnDB = New OleDbConnection(gstrConnectionString)

        Try
            Dim strLoad As String
            Dim blnResult As Boolean
            Dim blnInspection As Boolean
            _NowtToDo = False

            Select Case _dlgStatus
                Case modGlobal.DialogFormStatus.DialogFormAdd
                    blnResult = ValidateRecord()
                    If blnResult Then
                        blnResult = AddRecord()
                        If blnResult Then
                            _NowtToDo = False
                            Dim dlgPlantAskInspection1 As New dlgPlantAskInspection
                            ' After a successful add the user is asked about an inspection. "Add"
                            ' opens the inspection dialog in add mode for this plant with the
                            ' current block, plant code and subcode, and any other answer adds
                            ' none.
                            strLoad = dlgPlantAskInspection1.ShowMe(False) 'Must be false to stop 'edit'

                            Select Case strLoad
                                Case "Add"
                                    Dim dlgInspection1 As New dlgInspection
                                    Dim intInspectionID As Integer
                                    intInspectionID = _CopyInspectionID
                                    blnInspection = False
                                    blnInspection = True
                                    dlgInspection1.ShowMe(DialogFormStatus.DialogFormAdd, intInspectionID, _intID, Me.cboBlock.SelectedValue, Me.txtPlantCode.Text, Me.txtPlantSubCode.Text, blnInspection)
                                Case Else
                            End Select
                            ' gintNewID takes _intID after the add, whichever inspection answer
                            ' was given.
                            gintNewID = _intID
                        Else
                            ' On a failed add blnResult is False, so the dialog stays open below
                            ' regardless of this flag.
                            _NowtToDo = True
                        End If
                    Else
                        Exit Sub
                    End If
                Case modGlobal.DialogFormStatus.DialogFormDelete
                    blnResult = ValidateRecord()
                    If blnResult Then
                        ' The dialog closes with OK only when DeleteRecord returns True; otherwise
                        ' it stays open.
                        blnResult = DeleteRecord()
                        _NowtToDo = False
                    Else
                        Exit Sub
                    End If
                Case modGlobal.DialogFormStatus.DialogFormEdit
                    blnResult = ValidateRecord()
                    If blnResult Then
                        blnResult = EditRecord()
                        If blnResult Then
                            _NowtToDo = False
                            ' Ask if the user wants to add an inspection, or edit the latest one if there is one
                            Dim intInspectionID As Integer
                            Dim blnLatestInspection As Boolean
                            cnnDB.Open()
                            Dim strSQL As String
                            ' Looks up the latest inspection of the just-saved plant. If one
                            ' exists, its in_ID is kept and the question dialog is told that an
                            ' existing inspection can be edited.
                            strSQL = "SELECT in_ID FROM v_List_InspectionLatestOnly WHERE in_PlantID = " & _intID.ToString
                            Dim objCommand As New OleDbCommand(strSQL, cnnDB)
                            Dim objParam As New OleDbParameter("VARZEROES", OleDbType.Integer, 4)
                            objParam.Value = gobjSettings.PlantNumberDigits
                            objCommand.Parameters.Add(objParam)
                            Dim dbReader As OleDbDataReader = objCommand.ExecuteReader
                            If dbReader.HasRows Then
                                blnLatestInspection = True
                                dbReader.Read()
                                intInspectionID = dbReader("in_ID")
                            Else
                                blnLatestInspection = False
                            End If
                            dbReader.Close()

                            Dim dlgPlantAskInspection1 As New dlgPlantAskInspection
                            ' "Add" starts a new inspection from _CopyInspectionID, "Edit" opens
                            ' the latest one found above, and any other answer does nothing.
                            strLoad = dlgPlantAskInspection1.ShowMe(blnLatestInspection)
                            Select Case strLoad
                                Case "Add"
                                    Dim dlgInspection1 As New dlgInspection
                                    intInspectionID = _CopyInspectionID
                                    Dim blnInspection1 As Boolean = False
                                    blnInspection1 = True
                                    dlgInspection1.ShowMe(DialogFormStatus.DialogFormAdd, intInspectionID, _intID, Me.cboBlock.SelectedValue, Me.txtPlantCode.Text, Me.txtPlantSubCode.Text, blnInspection1)
                                Case "Edit"
                                    Dim dlgInspection1 As New dlgInspection
                                    Dim blnInspection1 As Boolean = False
                                    blnInspection1 = True
                                    dlgInspection1.ShowMe(DialogFormStatus.DialogFormEdit, intInspectionID, _intID, Me.cboBlock.SelectedValue, Me.txtPlantCode.Text, Me.txtPlantSubCode.Text, blnInspection1)
                                Case Else
                            End Select
                            gintNewID = _intID
                        Else
                            _NowtToDo = True
                        End If
                    Else
                        Exit Sub
                    End If
                Case modGlobal.DialogFormStatus.DialogFormReadOnly
                    ' ReadOnly has nothing to save, so it always closes with a Cancel result.
                    blnResult = True
                    _NowtToDo = True
            End Select
            ' Reached only when no branch exited early. OK means a record was saved or deleted,
            ' and because the result is OK, FormClosing does not prompt.
            If blnResult Then
                If _NowtToDo Then
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                End If
                Me.Close()
            End If

        Catch ex As Exception
            ' If an error has occurred then process it
            Call ProcessError(ex, Me.Name, "cmdAction_Click")

        Finally
            ' Only the Edit branch opens this connection; the state check makes closing harmless
            ' in every other case.
            If cnnDB.State <> ConnectionState.Closed Then cnnDB.Close()

        End Try

    End Sub
End Class
