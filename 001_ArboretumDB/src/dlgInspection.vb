' Runs a modal dialog that adds, copies, edits, deletes or shows one plant inspection through OLE
' DB. ShowMe stores the mode and the IDs in fields and shows the form. Load fills the lookup
' combos and, when a plant is known, LoadPlantAndInspectionDetails fills the plant labels, the
' inspection inputs from the chosen or newest inspection, and two index-aligned checked lists of
' required work. cmdAction_Click validates according to the mode and then calls AddRecord,
' EditRecord or DeleteRecord, each of which runs its SQL and the timestamp procedure in one
' transaction. EditRecord writes only the fields whose value differs from the control's Tag, and
' those Tags are filled after loading. An Add with no plant waits for cmdSelect_Click to find one
' before it enables the input groups.
Imports System.Data.OleDb
Imports System.Text

''' <summary>
''' Form state is kept in the underscore fields below, and ShowMe must set them before ShowDialog
''' because Load reads them.
''' </summary>
Public Class dlgInspection

#Region " Class Wide Variables "   'will be prefixed by _

  ''' <summary>
  ''' Mode chosen by the caller in ShowMe; it picks the loading path, the control layout at the end
  ''' of LoadPlantAndInspectionDetails and the branch taken in cmdAction_Click.
  ''' </summary>
  Private _dlgStatus As modGlobal.DialogFormStatus
  ''' <summary>
  ''' Inspection ID: the record edited or deleted, the source inspection when copying, and after
  ''' AddRecord the ID of the new row, which is also used for its required-work links.
  ''' </summary>
  Private _intID As Integer   'this form's ID from the database
  ''' <summary>
  ''' Starts as the PlantID passed to ShowMe and is replaced by cmdSelect_Click when the user picks
  ''' a plant; AddRecord, the duplicate-date check and the work-schedule count all use it.
  ''' </summary>
  Private _intPlantID As Integer    'the ID of the PlantID this Inspeciton is related to
  ''' <summary>
  ''' When True after a save, cmdAction_Click returns Cancel instead of OK; EditRecord sets it when
  ''' no field or required work changed, and read-only mode always sets it.
  ''' </summary>
  Private _NowtToDo As Boolean    'flag to indicate that no changes were made when editing

  ''' <summary>
  ''' Equals _intID in Edit and Delete; in every other mode it is the highest in_ID stored for the
  ''' plant, or 0 when it has none, and a non-zero value makes the form prefill from that
  ''' inspection.
  ''' </summary>
  Private _existingInspID As Integer   'ID of the Latest Inspection for Plant. If any, on opening the form
  ''' <summary>
  ''' Set while plant details load: an empty plant status counts as True, otherwise the status row's
  ''' ps_AllowInspections value is converted with CBool.
  ''' </summary>
  Private _blnAllowInspections As Boolean   'whether the plant Status allows inspections

  ''' <summary>
  ''' Read by Load only when ShowMe got no PlantID, to preselect the Block combo; 0 means not
  ''' supplied.
  ''' </summary>
  Private _OptionalBlockID As Integer       'if called when adding an Inspection
  ''' <summary>
  ''' Read by Load only without a PlantID, to prefill the plant code box; 0 leaves the box
  ''' untouched.
  ''' </summary>
  Private _OptionalPlantCode As Integer       'if called when adding an Inspection
  ''' <summary>
  ''' Read by Load only without a PlantID; an empty string leaves the sub-code box untouched.
  ''' </summary>
  Private _OptionalPlantSubCode As String       'if called when adding an Inspection
  ''' <summary>
  ''' When True with _intID above 0, the details of inspection _intID become the starting values,
  ''' and in Add mode the plant identity controls are locked.
  ''' </summary>
  Private _OptionalCopyInsp As Boolean     'if called when adding an Inspection to copy the inspection details

#End Region

#Region " TO SHOW THE DIALOG FORM "

  ' This function shows the form set as an ADD/EDIT form according to the status set by the calling method
  Friend Function ShowMe(ByVal DialogStatus As modGlobal.DialogFormStatus, _
                         ByVal ID As Integer, _
                         ByVal PlantID As Integer, _
                         Optional ByVal BlockID As Integer = 0, _
                         Optional ByVal PlantCode As Integer = 0, _
                         Optional ByVal PlantSubCode As String = "", _
                         Optional ByVal CopyInsp As Boolean = False) _
              As System.Windows.Forms.DialogResult

    ' Every argument is copied into a field before ShowDialog, because the Load handler and
    ' everything after it read only these fields; the optional defaults of 0, empty string and
    ' False are treated by Load as not supplied.
    Try
      _dlgStatus = DialogStatus
      _intID = ID
      _intPlantID = PlantID
      _OptionalBlockID = BlockID
      _OptionalPlantCode = PlantCode
      _OptionalPlantSubCode = PlantSubCode
      _OptionalCopyInsp = CopyInsp

      ' Blocks until the form closes and returns the DialogResult that the action or cancel button
      ' set before closing.
      Return Me.ShowDialog()

    Catch excError As Exception
      ' On an exception the error goes to ProcessError and Nothing is returned, which for the
      ' DialogResult enum is its zero value, None.
      ProcessError(excError, Me.Name, "ShowMe")
      Return Nothing
    End Try

  End Function

#End Region

#Region " FORM LOAD "

  ''' <summary>
  ''' Runs once as the dialog opens: points each combo table adapter at the global connection
  ''' string, fills the lookup tables, then either loads the plant in _intPlantID or prepares an
  ''' empty form from the optional Block, code and sub-code values.
  ''' </summary>
  Private Sub dlgInspection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    'load the form and the information

    Try
      Me.Icon = My.Resources.arboicon

      'comboboxes
      V_Combo_InspectionTypeTableAdapter.Connection.ConnectionString = gstrConnectionString
      ' Each adapter's connection string must be set before its Fill below, or Fill would use the
      ' designer's own connection.
      V_Combo_RiskAcceptabilityTableAdapter.Connection.ConnectionString = gstrConnectionString
      V_Combo_ZoningTableAdapter.Connection.ConnectionString = gstrConnectionString
      V_Combo_TimeframeTableAdapter.Connection.ConnectionString = gstrConnectionString
      V_Combo_ConditionTableAdapter.Connection.ConnectionString = gstrConnectionString
      V_Combo_AgeClassTableAdapter.Connection.ConnectionString = gstrConnectionString
      V_Combo_BlockTableAdapter.Connection.ConnectionString = gstrConnectionString
      ' The lookup tables are filled before any code sets SelectedValue, since selecting by value
      ' needs the list rows to exist.
      V_Combo_InspectionTypeTableAdapter.Fill(Combos.v_Combo_InspectionType)
      V_Combo_RiskAcceptabilityTableAdapter.Fill(Combos.v_Combo_RiskAcceptability)
      V_Combo_ZoningTableAdapter.Fill(Combos.v_Combo_Zoning)
      V_Combo_TimeframeTableAdapter.Fill(Combos.v_Combo_Timeframe)
      V_Combo_ConditionTableAdapter.Fill(Combos.v_Combo_Condition)
      V_Combo_AgeClassTableAdapter.Fill(Combos.v_Combo_AgeClass)
      V_Combo_BlockTableAdapter.Fill(Combos.v_Combo_Block)

      ' The plant labels start empty and are filled only if a plant is loaded below.
      lblFamily.Text = ""
      lblBotanicalName.Text = ""
      ' Today, formatted with a zero time, is converted back to a Date, so the picker holds today
      ' at midnight; unticking it means no last risk assessment is stored unless the user ticks
      ' it.
      dtpLastRiskAssessment.Value = Now.ToString("dd-MMM-yyyy 00:00:00")
      dtpLastRiskAssessment.Checked = False
      picCategory.BackColor = Color.Transparent

      ' A known plant takes the full loading path; without one the lookups are cleared and only
      ' the identity fields are prefilled, ready for cmdSelect_Click.
      If _intPlantID > 0 Then
        LoadPlantAndInspectionDetails(_intPlantID)
      Else
        ClearComboBox(cboAgeClass)
        ClearComboBox(cboCondition)
        ClearComboBox(cboTimeframe)
        ClearComboBox(cboZoning)
        ClearComboBox(cboInspectionType)
        ClearComboBox(cboRiskAcceptability)
        ' Zero IDs and an empty sub-code mean the caller supplied nothing, so those controls keep
        ' their current state.
        If _OptionalBlockID > 0 Then
          cboBlock.SelectedValue = _OptionalBlockID
        End If
        If _OptionalPlantCode > 0 Then
          ' With leading zeroes switched on, the code is passed to LPad with width 5 and "0";
          ' otherwise it is shown as plain digits.
          If gobjSettings.ShowPlantNumberWithleadingZeroes Then
            txtPlantCode.Text = LPad(_OptionalPlantCode.ToString, 5, "0")
          Else
            txtPlantCode.Text = _OptionalPlantCode.ToString
          End If
        End If

        If _OptionalPlantSubCode.Length > 0 Then
          txtPlantSubCode.Text = _OptionalPlantSubCode
        End If

      End If

      ' A fresh Add keeps the input groups, the plant status label and the action button disabled
      ' until cmdSelect_Click picks a plant and enables them again; a copy skips this because it
      ' starts from a loaded inspection.
      If (_dlgStatus = modGlobal.DialogFormStatus.DialogFormAdd) And Not (_OptionalCopyInsp) Then
        GroupBox2.Enabled = False
        GroupBox3.Enabled = False
        GroupBox4.Enabled = False
        GroupBox5.Enabled = False
        GroupBox6.Enabled = False
        cmdAction.Enabled = False
        lblPlantStatus.Enabled = False
      End If

      ' With a read-only database the select button is disabled and the action button is
      ' relabelled Close, replacing any caption set while loading; only the caption changes, and
      ' cmdAction_Click still acts on _dlgStatus.
      If modGlobal.gblnDBReadOnly Then
        cmdSelect.Enabled = False
        cmdAction.Text = "Close"
      End If

    Catch excError As Exception
      ProcessError(excError, Me.Name, "ShowMe")
    End Try

  End Sub

#End Region

#Region " LOAD PLANT AND INSPECTION DETAILS "

  ''' <summary>
  ''' Fills the inputs from the database for one plant and decides which inspection to take values
  ''' from. It is called from Load and again from cmdSelect_Click, so it clears and refills both
  ''' required-work lists each time, and the one connection opened here is closed in Finally.
  ''' </summary>
  Private Sub LoadPlantAndInspectionDetails(ByVal PlantID As Integer)

    Dim cnnDB As New OleDbConnection(gstrConnectionString)

    Try
      cnnDB.Open()

      Dim strSQL As String = "" 'string for SQL statement
      Dim cmdDB As OleDbCommand 'OLE DB command object for checking whether there are existing inspections
      Dim drDB As OleDbDataReader 'OLE DB data reader

      ' Edit and Delete work on the inspection passed in; every other mode, read-only included,
      ' looks up the plant's highest inspection ID so a new inspection can start from its values.
      If _dlgStatus = modGlobal.DialogFormStatus.DialogFormDelete Or _
         _dlgStatus = modGlobal.DialogFormStatus.DialogFormEdit Then
        _existingInspID = _intID
      Else
        'check whether there are existing inspections for this tree/plant
        strSQL = "SELECT in_PlantID, max(in_ID) as inspID, Max(in_Date) AS LatestInspectionDate FROM v_Table_Inspections where in_PlantID = " & PlantID.ToString & _
               " GROUP BY v_Table_Inspections.in_PlantID "
        cmdDB = New OleDbCommand(strSQL, cnnDB)
        drDB = cmdDB.ExecuteReader()
        ' The grouped query returns at most one row, so a failed Read means the plant has no
        ' inspections and _existingInspID becomes 0.
        If Not drDB.Read Then
          _existingInspID = 0
        Else
          ' inspID is the highest in_ID for the plant; the latest-date column is computed
          ' separately and is not read here.
          _existingInspID = drDB("inspID")
          drDB.Close()
        End If
      End If

      ' Set for each required-work row from its Selected column while the lists are filled below.
      Dim blnWorkToDo As Boolean

      ' Values are prefilled from an inspection when the plant already has one or when a given
      ' inspection is copied; otherwise the inputs are blanked and the required-work list is shown
      ' unchecked.
      If _existingInspID > 0 Or _
         (_OptionalCopyInsp And _intID > 0) Then

        ' A copy reads the plant by the PlantID argument and the inspection by _intID; the other
        ' path reads the inspection first and takes the plant from its in_PlantID.
        If _OptionalCopyInsp And _
           _intID > 0 Then
          'load the inspection details from the ID passed in
          strSQL = "exec v_Get_Plant"
          ' The stored procedure gets the plant ID as a positional OLE DB parameter; the parameter
          ' name is only a label.
          Dim PlantIDParm As New OleDbParameter("PLANTID", OleDbType.Integer, 4)
          PlantIDParm.Value = PlantID
          cmdDB = New OleDbCommand(strSQL, cnnDB)
          cmdDB.Parameters.Add(PlantIDParm)
          drDB = cmdDB.ExecuteReader()
          drDB.Read()
          ' The result of Read is not checked, so the plant row must exist; the identity controls
          ' and labels are then filled from it.
          Me.cboBlock.SelectedValue = CInt(drDB("pl_BlockID"))
          If gobjSettings.ShowPlantNumberWithleadingZeroes Then
            txtPlantCode.Text = LPad(drDB("pl_PlantCode").ToString, 5, "0")
          Else
            txtPlantCode.Text = drDB("pl_PlantCode").ToString
          End If
          txtPlantSubCode.Text = drDB("pl_PlantSubCode").ToString
          lblFamily.Text = drDB("fa_Name").ToString
          lblBotanicalName.Text = drDB("BotanicalName").ToString
          lblDescription.Text = drDB("pl_Description").ToString
          ' An empty status description means no status applies, so the label is hidden and
          ' inspections are allowed; otherwise the text is shown and the status row's flag
          ' decides.
          If drDB("ps_Description").ToString = "" Then
            lblPlantStatus.Text = ""
            lblPlantStatus.Visible = False
            _blnAllowInspections = True
          Else
            lblPlantStatus.Text = drDB("ps_Description").ToString
            lblPlantStatus.Visible = True
            _blnAllowInspections = CBool(drDB("ps_AllowInspections").ToString)
          End If

          ' From here drDB points at the source inspection row, which the shared code after the If
          ' reads into the controls.
          strSQL = "SELECT * FROM v_Table_Inspections where in_ID = " & _intID.ToString
          cmdDB = New OleDbCommand(strSQL, cnnDB)
          drDB = cmdDB.ExecuteReader()
          drDB.Read()

        Else
          'load the inspection details from the existing inspection
          strSQL = "SELECT * FROM v_Table_Inspections where in_ID = " & _
                              _existingInspID.ToString
          cmdDB = New OleDbCommand(strSQL, cnnDB)
          drDB = cmdDB.ExecuteReader()
          drDB.Read()

          strSQL = "exec v_Get_Plant"
          Dim PlantIDparm As New OleDbParameter("PLANTID", OleDbType.Integer, 4)
          ' The plant ID is read from the inspection row, so the plant shown always belongs to the
          ' inspection being loaded.
          PlantIDparm.Value = CInt(drDB("in_PlantID").ToString)
          Dim cmdPlant As New OleDbCommand(strSQL, cnnDB)
          cmdPlant.Parameters.Add(PlantIDparm)
          Dim drPlant As OleDbDataReader = cmdPlant.ExecuteReader()

          drPlant.Read()
          Me.cboBlock.SelectedValue = CInt(drPlant("pl_BlockID"))
          If gobjSettings.ShowPlantNumberWithleadingZeroes Then
            txtPlantCode.Text = LPad(drPlant("pl_PlantCode").ToString, 5, "0")
          Else
            txtPlantCode.Text = drPlant("pl_PlantCode").ToString
          End If
          txtPlantSubCode.Text = drPlant("pl_PlantSubCode").ToString
          lblFamily.Text = drPlant("fa_Name").ToString
          lblBotanicalName.Text = drPlant("BotanicalName").ToString
          lblDescription.Text = drPlant("pl_Description").ToString
          If drPlant("ps_Description").ToString = "" Then
            lblPlantStatus.Text = ""
            lblPlantStatus.Visible = False
            _blnAllowInspections = True
          Else
            lblPlantStatus.Text = drPlant("ps_Description").ToString
            lblPlantStatus.Visible = True
            _blnAllowInspections = CBool(drPlant("ps_AllowInspections").ToString)
          End If
        End If

        ' Edit and Delete show the stored inspection date; every other mode, including a copy or
        ' read-only view, proposes today at midnight.
        If _dlgStatus = modGlobal.DialogFormStatus.DialogFormDelete Or _
         _dlgStatus = modGlobal.DialogFormStatus.DialogFormEdit Then
          dtpInspectionDate.Value = CDate(drDB("in_Date").ToString)
        Else
          dtpInspectionDate.Value = Now.ToString("dd-MMM-yyyy 00:00:00")
        End If

        ' Each lookup ID follows one pattern: a NULL column clears the combo through
        ' ClearComboBox, otherwise the selection is first set to 0 and then to the stored ID.
        If IsDBNull(drDB("in_AgeClassID")) Then
          ClearComboBox(cboAgeClass)
        Else
          cboAgeClass.SelectedValue = 0
          cboAgeClass.SelectedValue = CInt(drDB("in_AgeClassID"))
        End If

        If IsDBNull(drDB("in_ConditionID")) Then
          ClearComboBox(cboCondition)
        Else
          cboCondition.SelectedValue = 0
          cboCondition.SelectedValue = CInt(drDB("in_ConditionID"))
        End If


        'if we are copying an existing inspection get the timeframe
        If _existingInspID > 0 Then

          ' The timeframe is taken over only when _existingInspID is non-zero; when it is 0 the
          ' combo is cleared.
          If IsDBNull(drDB("in_TimeframeID")) Then
            ClearComboBox(cboTimeframe)
          Else
            cboTimeframe.SelectedValue = 0
            cboTimeframe.SelectedValue = CInt(drDB("in_TimeframeID"))
          End If

        Else
          ClearComboBox(cboTimeframe)
        End If

        ' ToString turns a NULL text column into an empty string, so free-text fields need no
        ' DBNull check.
        txtWorkComment.Text = drDB("in_WorkComment").ToString

        If IsDBNull(drDB("in_Category")) Then
          cboCategory.Text = ""
        Else
          cboCategory.Text = drDB("in_Category").ToString
        End If

        txtLifeExpectancy.Text = drDB("in_LifeExpectancy").ToString

        If IsDBNull(drDB("in_ZoningID")) Then
          ClearComboBox(cboZoning)
        Else
          cboZoning.SelectedValue = 0
          cboZoning.SelectedValue = CInt(drDB("in_ZoningID"))
        End If

        If IsDBNull(drDB("in_RiskAcceptabilityID")) Then
          ClearComboBox(cboRiskAcceptability)
        Else
          cboRiskAcceptability.SelectedValue = 0
          cboRiskAcceptability.SelectedValue = CInt(drDB("in_RiskAcceptabilityID"))
        End If

        If IsDBNull(drDB("in_InspectionTypeID")) Then
          ClearComboBox(cboInspectionType)
        Else
          cboInspectionType.SelectedValue = 0
          cboInspectionType.SelectedValue = CInt(drDB("in_InspectionTypeID"))
        End If

        ' A NULL last risk inspection leaves the picker unticked at today's date; a stored value
        ' ticks it, and both save methods write NULL whenever it is unticked.
        If IsDBNull(drDB("in_LastRiskInspection")) Then
          dtpLastRiskAssessment.Value = Now.ToString("dd-MMM-yyyy 00:00:00")
          dtpLastRiskAssessment.Checked = False
        Else
          dtpLastRiskAssessment.Value = drDB("in_LastRiskInspection").ToString
          dtpLastRiskAssessment.Checked = True
        End If
        txtInspectedBy.Text = drDB("in_RiskInspectedBy").ToString

        ' Each measurement follows the same steps: an empty string from a NULL column stays empty,
        ' otherwise it is parsed with CDec and formatted with the settings mask for that kind of
        ' value, the same masks the Validating handlers apply.
        Dim strDecimal As String
        With gobjSettings
          strDecimal = drDB("in_Height").ToString
          If strDecimal.Length > 0 Then
            strDecimal = CDec(strDecimal).ToString(.HeightDecimalPlacesMask)
          End If
          txtHeight.Text = strDecimal

          strDecimal = drDB("in_CrownSpreadNorth").ToString
          If strDecimal.Length > 0 Then
            strDecimal = CDec(strDecimal).ToString(.CrownDecimalPlacesMask)
          End If
          txtNorth.Text = strDecimal

          strDecimal = drDB("in_CrownSpreadEast").ToString
          If strDecimal.Length > 0 Then
            strDecimal = CDec(strDecimal).ToString(.CrownDecimalPlacesMask)
          End If
          txtEast.Text = strDecimal

          strDecimal = drDB("in_CrownSpreadSouth").ToString
          If strDecimal.Length > 0 Then
            strDecimal = CDec(strDecimal).ToString(.CrownDecimalPlacesMask)
          End If
          txtSouth.Text = strDecimal

          strDecimal = drDB("in_CrownSpreadWest").ToString
          If strDecimal.Length > 0 Then
            strDecimal = CDec(strDecimal).ToString(.CrownDecimalPlacesMask)
          End If
          txtWest.Text = strDecimal

          strDecimal = drDB("in_HeightOfCrownClearance").ToString
          If strDecimal.Length > 0 Then
            strDecimal = CDec(strDecimal).ToString(.CrownDecimalPlacesMask)
          End If
          txtHeightOfCrownClearance.Text = strDecimal

          strDecimal = drDB("in_Girth").ToString
          If strDecimal.Length > 0 Then
            strDecimal = CDec(strDecimal).ToString(.GirthDecimalPlacesMask)
          End If
          txtGirth.Text = strDecimal

          strDecimal = drDB("in_Diameter").ToString
          If strDecimal.Length > 0 Then
            strDecimal = CDec(strDecimal).ToString(.DiameterDecimalPlacesMask)
          End If
          txtDiameter.Text = strDecimal

        End With

        ' The flags are read as text and converted with CBool, which accepts the strings True and
        ' False.
        chkDead.Checked = CBool(drDB("in_dead").ToString)
        chkLabelled.Checked = CBool(drDB("in_label").ToString)
        chkMultistemmed.Checked = CBool(drDB("in_MultiStemmed").ToString)
        txtNotes.Text = drDB("in_Notes").ToString

        ' The inspection reader is closed here, before drDB is reassigned to the required-work
        ' reader.
        drDB.Close()

        ' Required work comes from the source inspection: a copy uses _intID, otherwise the newest
        ' existing inspection; each row has RW text, rw_ID and a Selected value of 1 for work
        ' linked to that inspection.
        If _existingInspID > 0 Or _
         (_OptionalCopyInsp And _intID > 0) Then
          'get the required work for the Inspection
          strSQL = "exec v_List_RWForInspection"
          Dim InspIDparm As New OleDbParameter("INSPID", OleDbType.Integer, 4)
          If _OptionalCopyInsp And _intID > 0 Then
            InspIDparm.Value = _intID
          Else
            InspIDparm.Value = _existingInspID
          End If
          cmdDB = New OleDbCommand(strSQL, cnnDB)
          cmdDB.Parameters.Add(InspIDparm)
          drDB = cmdDB.ExecuteReader()
        Else
          'get the required work for the plant
          strSQL = "SELECT 0 AS Selected, tblRequiredWork.rw_code+"" - ""+tblRequiredWork.rw_Description as RW, " & _
                   "tblRequiredWork.rw_ID FROM v_List_RequiredWork  ORDER BY 2 "
          cmdDB = New OleDbCommand(strSQL, cnnDB)
          drDB = cmdDB.ExecuteReader()
        End If

        ' clbRequiredWork holds the visible text and clbRequiredWorkIDs the rw_ID at the same
        ' index with the same starting tick; AddRecord and EditRecord pair them by index, and
        ' EditRecord reads the ID list's ticks as the state already saved.
        clbRequiredWork.Items.Clear()
        clbRequiredWorkIDs.Items.Clear()

        Do While drDB.Read()
          ' A Selected value of 1 ticks the item; any other value leaves it unticked.
          If CInt(drDB("Selected")) = 1 Then
            blnWorkToDo = True
          Else
            blnWorkToDo = False
          End If
          ' Delete and read-only list only the work linked to the inspection, all ticked; the
          ' editable modes list every work item so the user can tick or untick it.
          If _dlgStatus = modGlobal.DialogFormStatus.DialogFormDelete Or _
             _dlgStatus = modGlobal.DialogFormStatus.DialogFormReadOnly Then
            'only load the required work for this inspection
            If blnWorkToDo Then
              clbRequiredWork.Items.Add(drDB("RW"), blnWorkToDo)
              clbRequiredWorkIDs.Items.Add(drDB("rw_ID"), blnWorkToDo)
            End If
          Else
            clbRequiredWork.Items.Add(drDB("RW"), blnWorkToDo)
            clbRequiredWorkIDs.Items.Add(drDB("rw_ID"), blnWorkToDo)
          End If
        Loop

        dtpInspectionDate.Focus()
      Else
        'leave the date as today's date
        dtpInspectionDate.Value = Now.ToString("dd-MMM-yyyy 00:00:00")
        ' With no inspection to copy, only the plant header is loaded; a PlantID of 0 clears the
        ' identity controls and moves the focus to the Block combo instead.
        If PlantID > 0 Then

          strSQL = "exec v_Get_Plant"
          Dim PlantIDparm As New OleDbParameter("PLANTID", OleDbType.Integer, 4)
          PlantIDparm.Value = PlantID
          Dim cmdPlant As New OleDbCommand(strSQL, cnnDB)
          cmdPlant.Parameters.Add(PlantIDparm)
          Dim drPlant As OleDbDataReader = cmdPlant.ExecuteReader()

          drPlant.Read()
          Me.cboBlock.SelectedValue = CInt(drPlant("pl_BlockID"))
          If gobjSettings.ShowPlantNumberWithleadingZeroes Then
            txtPlantCode.Text = LPad(drPlant("pl_PlantCode").ToString, 5, "0")
          Else
            txtPlantCode.Text = drPlant("pl_PlantCode").ToString
          End If
          txtPlantSubCode.Text = drPlant("pl_PlantSubCode").ToString
          If IsDBNull(drPlant("fa_Name").ToString) Then
            lblFamily.Text = ""
          Else
            lblFamily.Text = drPlant("fa_Name").ToString
          End If
          lblBotanicalName.Text = drPlant("BotanicalName").ToString
          If IsDBNull(drPlant("pl_Description").ToString) Then
            lblDescription.Text = ""
          Else
            lblDescription.Text = drPlant("pl_Description").ToString
          End If
          If drPlant("ps_Description").ToString = "" Then
            lblPlantStatus.Text = ""
            lblPlantStatus.Visible = False
            _blnAllowInspections = True
          Else
            lblPlantStatus.Text = drPlant("ps_Description").ToString
            lblPlantStatus.Visible = True
            _blnAllowInspections = CBool(drPlant("ps_AllowInspections").ToString)
          End If
          drPlant.Close()
          dtpInspectionDate.Focus()
        Else
          ClearComboBox(cboBlock)
          txtPlantCode.Text = ""
          txtPlantSubCode.Text = ""
          lblFamily.Text = ""
          lblBotanicalName.Text = ""
          cboBlock.Focus()
        End If

        ' The inspection inputs are blanked so a new inspection starts without values from an
        ' earlier load.
        ClearComboBox(cboAgeClass)
        ClearComboBox(cboCondition)
        ClearComboBox(cboTimeframe)
        txtWorkComment.Text = ""
        ClearComboBox(cboZoning)
        ClearComboBox(cboInspectionType)
        ClearComboBox(cboRiskAcceptability)
        txtHeight.Text = ""
        txtGirth.Text = ""
        txtDiameter.Text = ""
        txtLifeExpectancy.Text = ""
        txtNorth.Text = ""
        txtEast.Text = ""
        txtSouth.Text = ""
        txtWest.Text = ""
        chkDead.Checked = False
        chkLabelled.Checked = False
        chkMultistemmed.Checked = False
        txtNotes.Text = ""

        'get the required work for the plant
        strSQL = "SELECT tblRequiredWork.rw_code+"" - ""+tblRequiredWork.rw_Description as RW, " &
                 "tblRequiredWork.rw_ID FROM v_List_RequiredWork ORDER BY 1 "
        ' Every required-work item is listed unticked and sorted by its display text, since there
        ' is no inspection to take ticks from.
        cmdDB = New OleDbCommand(strSQL, cnnDB)
        drDB = cmdDB.ExecuteReader()

        clbRequiredWork.Items.Clear()
        clbRequiredWorkIDs.Items.Clear()
        Do While drDB.Read()
          clbRequiredWork.Items.Add(drDB("RW"), False)
          clbRequiredWorkIDs.Items.Add(drDB("rw_ID"), False)
        Loop

      End If

      ' Layout by mode: Delete and read-only disable all seven groups and focus the action button,
      ' Edit locks the plant identity, and Add locks it only for a copy, where the plant is
      ' already fixed.
      If _dlgStatus = modGlobal.DialogFormStatus.DialogFormDelete Then
        GroupBox1.Enabled = False
        GroupBox2.Enabled = False
        GroupBox3.Enabled = False
        GroupBox4.Enabled = False
        GroupBox5.Enabled = False
        GroupBox6.Enabled = False
        GroupBox7.Enabled = False
        lblPlantStatus.Enabled = False

        Me.Text = "Delete an Inspection"
        Me.cmdAction.Text = "Delete"
        'set focus to the first control that the user may change
        cmdAction.Focus()
      ElseIf _dlgStatus = modGlobal.DialogFormStatus.DialogFormAdd Then
        Me.Text = "Add an Inspection"
        Me.cmdAction.Text = "Save"
        If _OptionalCopyInsp Then
          'when copying from an existing inspection the plant details have a value in them & the controls are disabled.
          cboBlock.Enabled = False
          txtPlantCode.Enabled = False
          txtPlantSubCode.Enabled = False
          cmdSelect.Enabled = False
        End If

      ElseIf _dlgStatus = modGlobal.DialogFormStatus.DialogFormEdit Then
        Me.Text = "Edit an Inspection"
        Me.cmdAction.Text = "Save"
        cboBlock.Enabled = False
        txtPlantCode.Enabled = False
        txtPlantSubCode.Enabled = False
        cmdSelect.Enabled = False

      ElseIf _dlgStatus = modGlobal.DialogFormStatus.DialogFormReadOnly Then
        GroupBox1.Enabled = False
        GroupBox2.Enabled = False
        GroupBox3.Enabled = False
        GroupBox4.Enabled = False
        GroupBox5.Enabled = False
        GroupBox6.Enabled = False
        GroupBox7.Enabled = False
        lblPlantStatus.Enabled = False

        Me.Text = "View an Inspection"
        Me.cmdAction.Text = "Close"
        'set focus to the first control that the user may change
        cmdAction.Focus()
      End If

      ' Runs last, after every control holds its loaded value: EditRecord compares each control
      ' with its Tag to find the changed fields, so the Tags must hold the state as loaded.
      FillTagsInFrame(GroupBox1)
      FillTagsInFrame(GroupBox2)
      FillTagsInFrame(GroupBox3)
      FillTagsInFrame(GroupBox4)
      FillTagsInFrame(GroupBox5)
      FillTagsInFrame(GroupBox6)
      FillTagsInFrame(GroupBox7)

    Catch excError As Exception
      ProcessError(excError, Me.Name, "LoadPlantAndInspectionDetails")
    Finally
      ' The connection is closed on both the success and the error path.
      If cnnDB.State <> ConnectionState.Closed Then
        cnnDB.Close()
      End If
    End Try

  End Sub

#End Region

#Region " ACTION BUTTONS "

#Region " CANCEL BUTTON "

  ''' <summary>
  ''' Sets Cancel so ShowMe hands it to the caller, then closes without saving anything.
  ''' </summary>
  Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

    Try
      'just close the form
      Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.Close()

    Catch excError As Exception
      ProcessError(excError, Me.Name, "cmdCancel_Click")
    End Try

  End Sub

#End Region

#Region " ACTION BUTTON "

  ''' <summary>
  ''' Runs the checks and the save for the current mode; a failed check returns with the form open,
  ''' and the form closes only once the operation has succeeded.
  ''' </summary>
  Private Sub cmdAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAction.Click

    Try
      Dim blnOK As Boolean
      ' Reset on each click so a value left by an earlier failed attempt does not carry over.
      _NowtToDo = False
      'depending on the selected status (set when the dialogue is shown) so validate and then save the information
      Select Case _dlgStatus
        ' A failed AddRecord sets _NowtToDo but leaves blnOK False, so the form stays open for
        ' another try.
        Case modGlobal.DialogFormStatus.DialogFormAdd
          'validate the record details
          blnOK = Me.ValidateRecord
          If blnOK Then
            blnOK = Me.AddRecord
            If blnOK Then
              _NowtToDo = False
            Else
              _NowtToDo = True
            End If
          Else
            Exit Sub
          End If
        ' For Delete the check is the Yes/No confirmation; _NowtToDo stays False, so a successful
        ' delete returns OK.
        Case modGlobal.DialogFormStatus.DialogFormDelete
          'validate the record details
          blnOK = Me.ValidateRecord
          If blnOK Then
            blnOK = Me.DeleteRecord
          Else
            Exit Sub
          End If
        Case modGlobal.DialogFormStatus.DialogFormEdit
          'validate the record details
          blnOK = Me.ValidateRecord
          If blnOK Then
            blnOK = Me.EditRecord
            ' On success EditRecord has already set _NowtToDo according to whether anything
            ' changed.
            If blnOK Then
              'EditRecord has set _NowtToDo
            Else
              _NowtToDo = True
            End If
          Else
            Exit Sub
          End If
        ' Read-only mode changes nothing and returns Cancel.
        Case modGlobal.DialogFormStatus.DialogFormReadOnly
          'just close the form
          blnOK = True
          _NowtToDo = True
      End Select

      ' blnOK is True here only when the save succeeded or the form is read-only; a False result
      ' skips closing.
      If blnOK Then
        ' Cancel tells the caller nothing was written; OK reports a saved change so the caller can
        ' refresh.
        If _NowtToDo Then
          Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Else
          'warn the user if there is a scheduled workcontain the creation of a new inspetion
          If (gobjSettings.RegisteredLevel And 4) <> 0 Then
            Dim cnnDB As New OleDbConnection(gstrConnectionString)
            cnnDB.Open()
            Dim strsql As String = "SELECT count(*) as cnt FROM v_Table_WorkSchedule " & _
                                   "where ws_plant_id = " & _intPlantID.ToString & " and ws_date_complete is null "
            Dim cmdDB As New OleDbCommand(strsql, cnnDB)
            Dim drDB As OleDbDataReader = cmdDB.ExecuteReader()
            drDB.Read()
            ' The count is read as text and converted implicitly into the Integer.
            Dim intCount As Integer = drDB("cnt").ToString
            drDB.Close()
            cnnDB.Close()
            If intCount > 0 Then
              Dim Temp As New System.Text.StringBuilder()
              Temp.Append("This plant is currently scheduled for work. ")
              Temp.Append(ControlChars.NewLine)
              Temp.Append("Please check the Work Schedule for consistency with this inspection.")
              MessageBox.Show(Temp.ToString, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
            End If
          End If
          Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
        Me.Close()
      End If


    Catch excError As Exception
      ProcessError(excError, Me.Name, "cmdAction_Click")
      Exit Sub
    End Try

  End Sub

#End Region

#Region " PERFORM DELETE FUCTIONS "

#Region " VALIDATE RECORD "

  ''' <summary>
  ''' Returns True when the checks for the mode pass; each failure shows a message, moves the focus
  ''' to the control at fault and returns False, so cmdAction_Click leaves the form open.
  ''' </summary>
  Private Function ValidateRecord() As Boolean

    'check that data satisfies constraints before attempting to save a record

    Try
      'trim all textboxes on enter
      TrimTextBoxesInFrame(GroupBox1)
      ' Text boxes in groups 1, 2, 4, 5 and 6 are trimmed before any check or save, so padded
      ' entries compare and store without spaces.
      TrimTextBoxesInFrame(GroupBox2)
      TrimTextBoxesInFrame(GroupBox4)
      TrimTextBoxesInFrame(GroupBox5)
      TrimTextBoxesInFrame(GroupBox6)

      'first, if Delete - just ask the user if sure and dispaying data
      If _dlgStatus = modGlobal.DialogFormStatus.DialogFormDelete Then
        ' Delete needs only the user's confirmation, and the timeframe rule below does not apply
        ' to it.
        If Me.ValidateDelete = False Then
          Return False
        End If
      ElseIf _dlgStatus = modGlobal.DialogFormStatus.DialogFormAdd Then  'check that the plant exists and the Date is unique for this tree
        ' Add checks that the typed Block, code and sub-code name an existing plant, and only a
        ' count of exactly 0 is rejected; CInt of a blank or non-numeric code throws, and the
        ' Catch below turns that into False.
        If CheckForPlant(CInt(cboBlock.SelectedValue.ToString), CInt(txtPlantCode.Text), _
                         txtPlantSubCode.Text) = 0 Then
          Dim intSource As MessageBoxIcon = MessageBoxIcon.Exclamation
          MessageBox.Show("There is no Plant for these details.", _
            My.Application.Info.Description, MessageBoxButtons.OK, intSource, MessageBoxDefaultButton.Button1)
          txtPlantCode.Focus()
          ' DoEvents lets the focus change be processed before the method returns.
          My.Application.DoEvents()
          Return False
        ElseIf CheckForExistingInspection(_intPlantID, dtpInspectionDate.Value) > 0 Then
          Dim intSource As MessageBoxIcon = MessageBoxIcon.Exclamation
          MessageBox.Show("There is already an inspection for this Plant on this date.", _
            My.Application.Info.Description, MessageBoxButtons.OK, intSource, MessageBoxDefaultButton.Button1)
          dtpInspectionDate.Focus()
          My.Application.DoEvents()
          Return False
        End If
      End If

      ' Required work and a timeframe must go together: two ticked items with an empty Timeframe
      ' fails, and no ticked items with a Timeframe chosen also fails; both switch to tab index 2
      ' before focusing the Timeframe combo.
      If _dlgStatus = modGlobal.DialogFormStatus.DialogFormAdd Or _
         _dlgStatus = modGlobal.DialogFormStatus.DialogFormEdit Then
        Dim blnToDo As Boolean = False
        For intIndex As Integer = 0 To clbRequiredWork.Items.Count - 1
          If clbRequiredWork.GetItemChecked(intIndex) Then
            blnToDo = True
            Exit For
          End If
        Next
        ' The rule uses the combo's Text, which its Validating handler clears when it does not
        ' exactly match an item.
        If blnToDo And cboTimeframe.Text.Length = 0 Then
          Dim intSource As MessageBoxIcon = MessageBoxIcon.Exclamation
          MessageBox.Show("You must select a Timeframe for this Required Work.", _
            My.Application.Info.Description, MessageBoxButtons.OK, intSource, MessageBoxDefaultButton.Button1)
          TabControl1.SelectTab(2)
          cboTimeframe.Focus()
          My.Application.DoEvents()
          Return False
        ElseIf blnToDo = False And cboTimeframe.Text.Length > 0 Then
          Dim intSource As MessageBoxIcon = MessageBoxIcon.Exclamation
          MessageBox.Show("There is no Required Work and so no Timeframe is needed.", _
            My.Application.Info.Description, MessageBoxButtons.OK, intSource, MessageBoxDefaultButton.Button1)
          TabControl1.SelectTab(2)
          cboTimeframe.Focus()
          My.Application.DoEvents()
          Return False
        End If
      End If
      Return True

    Catch excError As Exception
      ProcessError(excError, Me.Name, "ValidateRecord")
      Return False
    End Try

  End Function

  ''' <summary>
  ''' Returns True only for a Yes answer; No or an error both keep the record.
  ''' </summary>
  Private Function ValidateDelete() As Boolean

    'ask if sure to delete

    Try
      Dim intSource As MessageBoxIcon = MessageBoxIcon.Question
      Dim result As DialogResult
      result = MessageBox.Show("Are you sure you want to delete this Inspection?", _
                     My.Application.Info.Description, _
                      MessageBoxButtons.YesNo, _
                       intSource, _
                        MessageBoxDefaultButton.Button1)
      If result = DialogResult.Yes Then
        Return True
      Else
        Return False
      End If

    Catch excError As Exception
      ProcessError(excError, Me.Name, "ValidateDelete")
      Return False
    End Try

  End Function

#End Region

  ''' <summary>
  ''' Counts the plants with the given Block ID, numeric code and sub-code and returns that count,
  ''' or -1 after reporting an error, which callers can tell apart from a real count.
  ''' </summary>
  Private Function CheckForPlant(ByVal BlockID As Integer, ByVal PlantCode As Integer, ByVal PlantSubCode As String) As Integer
    'return the count of plants matching the passed in 3 data items (BlockID, PlantCode, PlantSubCode)

    Dim cnnDB As New OleDbConnection(gstrConnectionString)

    Try
      ' The two IDs are integers written directly; the sub-code goes through QA and is placed
      ' between single quotes.
      Dim strSQL As String = "Select count(*) as cnt from v_Table_Plants where pl_BlockID = " & BlockID.ToString & _
                                " and pl_PlantCode = " & PlantCode.ToString & _
                                " and pl_PlantSubCode = '" & QA(PlantSubCode) & "' "
      cnnDB.Open()
      Dim cmdDB As New OleDbCommand(strSQL, cnnDB)
      Dim drDB As OleDbDataReader = cmdDB.ExecuteReader()
      drDB.Read()
      Dim intResult As Integer = CInt(drDB("cnt"))

      drDB.Close()
      cnnDB.Close()
      Return intResult

    Catch excError As Exception
      ProcessError(excError, Me.Name, "CheckForUniqueID")
      If cnnDB.State <> ConnectionState.Closed Then
        cnnDB.Close()
      End If
      Return -1
    End Try

  End Function

  ''' <summary>
  ''' Counts the plant's inspections on the day of InspectionDate, returning -1 after reporting an
  ''' error; only day, month and year go into the # delimited literal, so the picker's time of day
  ''' is ignored.
  ''' </summary>
  Private Function CheckForExistingInspection(ByVal PlantID As Integer, ByVal InspectionDate As DateTime) As Integer
    'return the count of Inspections matching the passed in 2 data items PlantID, InspectionDate

    Dim cnnDB As New OleDbConnection(gstrConnectionString)

    Try
      Dim strSQL As String = "Select count(*) as cnt from v_Table_Inspections where in_PlantID = " & PlantID.ToString & _
                               " and in_Date = #" & InspectionDate.ToString("dd-MMM-yyyy") & "# "
      cnnDB.Open()
      Dim cmdDB As New OleDbCommand(strSQL, cnnDB)
      Dim drDB As OleDbDataReader = cmdDB.ExecuteReader()
      drDB.Read()
      Dim intResult As Integer = CInt(drDB("cnt"))

      drDB.Close()
      cnnDB.Close()
      Return intResult

    Catch excError As Exception
      ProcessError(excError, Me.Name, "CheckForExistingInspection")
      If cnnDB.State <> ConnectionState.Closed Then
        cnnDB.Close()
      End If
      Return -1
    End Try

  End Function

  ''' <summary>
  ''' CDec parses the text in the current culture and the value is written in the invariant culture,
  ''' so the SQL always gets a period as decimal separator; e.g. "12,5" under a comma-decimal
  ''' culture becomes 12.5. Non-numeric text throws, which the save methods catch.
  ''' </summary>
  Private Function NumericSQL(ByVal Value As String) As String
    'format a numeric text box value as a SQL numeric literal
    Return CDec(Value).ToString(System.Globalization.CultureInfo.InvariantCulture)
  End Function

#Region " ADD RECORD "

  ''' <summary>
  ''' Inserts the inspection and its required-work links in one transaction, reads the new ID into
  ''' _intID and gintNewID and returns True; on any failure it reports the error, sets gintNewID to
  ''' 0 and returns False without committing.
  ''' </summary>
  Private Function AddRecord() As Boolean

    'add the new inspection record

    Using cnnDB As New OleDbConnection(gstrConnectionString)

      Try

        cnnDB.Open()

        Dim cmdDB As OleDbCommand   'oledb command object
        Dim objTrans As OleDbTransaction   'oledb transaction object for the connection

        'begin a transaction
        objTrans = cnnDB.BeginTransaction()

        'if we add a record the workdone flag must be true to have any effect on the plant's retreatment period
        Dim strWorkflag As String = "False"
        ' in_HasRequiredWork is True when at least one work item is ticked, and the loop stops at
        ' the first one it finds.
        For i As Integer = 0 To clbRequiredWork.Items.Count - 1
          If clbRequiredWork.GetItemChecked(i) Then
            strWorkflag = "True"
            Exit For
          End If
        Next

        ' prepare an INSERT statement for the edited data
        'ID, PlantId, Date, Girth, Diameter, Category, Zoning, InspectionType. RiskAcceptibility, LastRiskInspection, RiskInspectedBy,
        'Dead, Label, AgeClass, Condition, TreatmentPeriod, Height Spread, Notes, Life Expectancy, TimeFrame, RiskInspectedBy
        Dim builder As New StringBuilder
        Dim strInsertSQL As String           'string for SQL INSERT statement
        ' The column list and the appended values must stay in the same order; each value ends
        ' with ", " except the last, which closes the bracket.
        builder.Append("INSERT INTO v_Table_Inspections ( ")
        builder.Append("in_PlantID, in_Date, in_Dead, in_Label, in_AgeClassID, in_ConditionID, ")
        builder.Append("in_Height, in_Girth, in_Diameter, in_CrownSpreadNorth, in_CrownSpreadWest, ")
        builder.Append("in_CrownSpreadEast, in_CrownSpreadSouth, in_Notes, in_LifeExpectancy, ")
        builder.Append("in_MultiStemmed, in_TimeframeID, in_WorkComment, in_Category, in_HeightOfCrownClearance, ")
        builder.Append("in_LastRiskInspection, in_ZoningID, in_InspectionTypeID, in_RiskAcceptabilityID, in_RiskInspectedBy, in_HasRequiredWork ")
        builder.Append(") VALUES (")
        builder.Append(_intPlantID.ToString & ", ")
        ' Dates are written as quoted day-month-year text with an abbreviated month name.
        builder.Append("'" & dtpInspectionDate.Value.ToString("dd-MMM-yyyy") & "', ")
        ' Concatenating a Boolean yields True or False, which goes into the SQL as a literal.
        builder.Append(chkDead.Checked & ", ")
        builder.Append(chkLabelled.Checked & ", ")
        With cboAgeClass
          ' A lookup with no selection stores 0 rather than NULL, while an empty numeric box below
          ' stores NULL.
          If IsNothing(.SelectedItem) Then
            builder.Append("0, ")
          Else
            builder.Append(.SelectedValue.ToString & ", ")
          End If
        End With
        With cboCondition
          If IsNothing(.SelectedItem) Then
            builder.Append("0, ")
          Else
            builder.Append(.SelectedValue.ToString & ", ")
          End If
        End With

        ' Numeric boxes go through NumericSQL, so the stored value uses a period whatever the
        ' user's culture.
        With txtHeight
          If .Text.Length = 0 Then
            builder.Append("NULL, ")
          Else
            builder.Append(NumericSQL(.Text) & ", ")
          End If
        End With
        With txtGirth
          If .Text.Length = 0 Then
            builder.Append("NULL, ")
          Else
            builder.Append(NumericSQL(.Text) & ", ")
          End If
        End With
        With txtDiameter
          If .Text.Length = 0 Then
            builder.Append("NULL, ")
          Else
            builder.Append(NumericSQL(.Text) & ", ")
          End If
        End With
        With txtNorth
          If .Text.Length = 0 Then
            builder.Append("NULL, ")
          Else
            builder.Append(NumericSQL(.Text) & ", ")
          End If
        End With
        With txtWest
          If .Text.Length = 0 Then
            builder.Append("NULL, ")
          Else
            builder.Append(NumericSQL(.Text) & ", ")
          End If
        End With
        With txtEast
          If .Text.Length = 0 Then
            builder.Append("NULL, ")
          Else
            builder.Append(NumericSQL(.Text) & ", ")
          End If
        End With
        With txtSouth
          If .Text.Length = 0 Then
            builder.Append("NULL, ")
          Else
            builder.Append(NumericSQL(.Text) & ", ")
          End If
        End With

        ' Notes and the other free-text fields go through QA inside single quotes; an empty box
        ' stores an empty string, not NULL.
        builder.Append("'" & QA(txtNotes.Text) & "', ")

        With txtLifeExpectancy
          If .Text.Length = 0 Then
            builder.Append("NULL, ")
          Else
            builder.Append(NumericSQL(.Text) & ", ")
          End If
        End With

        builder.Append(chkMultistemmed.Checked & ", ")

        With cboTimeframe
          If IsNothing(.SelectedItem) Then
            builder.Append("0, ")
          Else
            builder.Append(.SelectedValue.ToString & ", ")
          End If
        End With
        With txtWorkComment
          If .Text.Length = 0 Then
            builder.Append("'', ")
          Else
            builder.Append("'" & QA(.Text) & "', ")
          End If
        End With

        With cboCategory
          builder.Append("'" & QA(cboCategory.Text) & "', ")
        End With

        With txtHeightOfCrownClearance
          If .Text.Length = 0 Then
            builder.Append("NULL, ")
          Else
            builder.Append(NumericSQL(.Text) & ", ")
          End If
        End With

        With dtpLastRiskAssessment
          ' An unticked last risk assessment picker stores NULL whatever date it shows.
          If .Checked Then
            builder.Append("'" & .Value.ToString("dd-MMM-yyyy") & "', ")
          Else
            builder.Append("NULL, ")
          End If
        End With
        With cboZoning
          Dim strZonedID As String
          If IsNothing(.SelectedItem) Then
            strZonedID = "0"
          Else
            strZonedID = .SelectedValue.ToString
          End If
          builder.Append(strZonedID & ", ")
        End With
        With cboInspectionType
          Dim strInspTypeID As String
          If IsNothing(.SelectedItem) Then
            strInspTypeID = "0"
          Else
            strInspTypeID = .SelectedValue.ToString
          End If
          builder.Append(strInspTypeID & ", ")
        End With
        With cboRiskAcceptability
          Dim strRiskAcceptabilityID As String
          If IsNothing(.SelectedItem) Then
            strRiskAcceptabilityID = "0"
          Else
            strRiskAcceptabilityID = .SelectedValue.ToString
          End If
          builder.Append(strRiskAcceptabilityID & ", ")
        End With
        builder.Append("'" & QA(txtInspectedBy.Text) & "', ")
        builder.Append(strWorkflag & ")")
        strInsertSQL = builder.ToString

        'create a command object to insert the Inspection
        cmdDB = New OleDbCommand
        cmdDB.Connection = cnnDB
        cmdDB.Transaction = objTrans
        cmdDB.CommandText = strInsertSQL
        cmdDB.ExecuteNonQuery()

        'get the ID of the record just added to the database
        cmdDB.CommandText = "SELECT @@IDENTITY"
        'get the ID for the new record
        Dim drID As OleDbDataReader = cmdDB.ExecuteReader()
        ' SELECT @@IDENTITY runs on the same connection and transaction right after the insert, so
        ' it returns the ID that insert generated.
        drID.Read()
        _intID = CInt(drID(0))
        drID.Close()

        'For each item that has all its work to be completed add it to the table v_Table_InspectionRequiredWork
        For intIndex As Integer = 0 To clbRequiredWork.Items.Count - 1
          ' One link row is written for each ticked item, taking the rw_ID from clbRequiredWorkIDs
          ' at the same index, which is why the two lists must stay aligned.
          If clbRequiredWork.GetItemChecked(intIndex) Then
            Dim strInsertRW As String
            strInsertRW = "insert into v_Table_InspectionRequiredWork " & _
              "(iw_InspectionID, iw_RequiredWorkID) " & _
              "Values (" & _intID.ToString & "," &
              clbRequiredWorkIDs.GetItemText(clbRequiredWorkIDs.Items.Item(intIndex)) & ") "
            cmdDB.CommandText = strInsertRW
            cmdDB.ExecuteNonQuery()
          End If
        Next

        'call the timestamp routine
        strInsertSQL = "exec v_Update_Timestamp"
        ' v_Update_Timestamp runs inside the same transaction, after all data changes, so it is
        ' committed or dropped together with them.
        cmdDB.CommandText = strInsertSQL
        cmdDB.ExecuteNonQuery()

        'commit the transaction
        objTrans.Commit()

        'set the global variable used to select an updated record when the form closes to refresh the data on the main form
        gintNewID = _intID
        ' Assigning to the function name sets the return value; the Using block then disposes the
        ' connection.
        AddRecord = True

      Catch excError As Exception
        ProcessError(excError, Me.Name, "AddRecord")
        ' gintNewID goes back to 0 so the caller does not select a row that was never committed.
        gintNewID = 0 'set the global variable back to zero
        Return False
      End Try

    End Using

  End Function

#End Region

#Region " EDIT RECORD "

  ''' <summary>
  ''' Writes only what changed since loading: each control whose value differs from its Tag adds a
  ''' SET clause, the required-work ticks are compared with clbRequiredWorkIDs, and everything runs
  ''' in one transaction. Returns True on success and sets _NowtToDo when there was nothing to
  ''' write.
  ''' </summary>
  Private Function EditRecord() As Boolean
    'edit the existing record

    Using cnnDB As New OleDbConnection(gstrConnectionString)

      Try
        Dim objTrans As OleDbTransaction
        Dim strUpdateSQL As String
        Dim builder As New StringBuilder
        builder.Append("UPDATE v_Table_Inspections SET ")
        ' Length of the bare UPDATE prefix, used later to tell whether any SET clause was
        ' appended.
        Dim intBaseCharacterLength As Integer = (builder.ToString).Length

        'ID, PlantId, Date, Girth, Diameter, Category, Zoning, InspectionType. RiskAcceptibility, LastRiskInspection, RiskInspectedBy,
        'Dead, Label, AgeClass, Condition, TreatmentPeriod, Height Spread, Notes, Life Expectancy, TimeFrame, RiskInspectedBy

        With dtpInspectionDate
          ' Date pickers compare "Checked,Value" text with the Tag, so ticking, unticking or
          ' changing the date each counts as a change.
          If (.Checked.ToString & "," & .Value.ToString) <> .Tag.ToString Then
            builder.Append("in_Date = '" & .Value.ToString("dd-MMM-yyyy") & "', ")
          End If
        End With
        With cboAgeClass
          ' Combos compare their displayed Text with the Tag; a changed selection that is now
          ' empty writes 0, as AddRecord does.
          If .Text <> .Tag.ToString Then
            Dim strAgeClassID As String
            If IsNothing(.SelectedItem) Then
              strAgeClassID = "0"
            Else
              strAgeClassID = .SelectedValue.ToString
            End If
            builder.Append("in_AgeClassID = " & strAgeClassID & ", ")
          End If
        End With
        With cboCondition
          If .Text <> .Tag.ToString Then
            Dim strConditionID As String
            If IsNothing(.SelectedItem) Then
              strConditionID = "0"
            Else
              strConditionID = .SelectedValue.ToString
            End If
            builder.Append("in_ConditionID = " & strConditionID & ", ")
          End If
        End With
        With cboTimeframe
          If .Text <> .Tag.ToString Then
            Dim strTimeFrameID As String
            If IsNothing(.SelectedItem) Then
              strTimeFrameID = "0"
            Else
              strTimeFrameID = .SelectedValue.ToString
            End If
            builder.Append("in_TimeframeID = " & strTimeFrameID & ", ")
          End If
        End With
        With txtWorkComment
          If .Text <> .Tag.ToString Then
            builder.Append("in_WorkComment = '" & QA(.Text) & "', ")
          End If
        End With
        With cboCategory
          Dim strCategory As String
          If .Text <> .Tag.ToString Then
            strCategory = .Text
            builder.Append("in_Category = '" & QA(strCategory) & "', ")
          End If
        End With
        With txtHeight
          ' A measurement box emptied by the user writes NULL; otherwise NumericSQL formats the
          ' value.
          If .Text <> .Tag.ToString Then
            Dim strValue As String
            If .Text.Length = 0 Then
              strValue = "NULL"
            Else
              strValue = NumericSQL(.Text)
            End If
            builder.Append("in_Height = " & strValue & ", ")
          End If
        End With

        With chkMultistemmed
          ' Check boxes compare Checked as text with the Tag; the plant itself is never updated,
          ' because its controls are locked in Edit mode.
          If .Checked.ToString <> .Tag.ToString Then
            builder.Append("in_Multistemmed = " & .Checked & ", ")
          End If
        End With
        With txtGirth
          If .Text <> .Tag.ToString Then
            Dim strValue As String
            If .Text.Length = 0 Then
              strValue = "NULL"
            Else
              strValue = NumericSQL(.Text)
            End If
            builder.Append("in_Girth = " & strValue & ", ")
          End If

        End With
        With txtDiameter
          If .Text <> .Tag.ToString Then
            Dim strValue As String
            If .Text.Length = 0 Then
              strValue = "NULL"
            Else
              strValue = NumericSQL(.Text)
            End If
            builder.Append("in_Diameter = " & strValue & ", ")
          End If
        End With
        With txtLifeExpectancy
          If .Text <> .Tag.ToString Then
            Dim strValue As String
            If .Text.Length = 0 Then
              strValue = "NULL"
            Else
              strValue = NumericSQL(.Text)
            End If
            builder.Append("in_LifeExpectancy = " & strValue & ", ")
          End If
        End With
        With chkDead
          If .Checked.ToString <> .Tag.ToString Then
            builder.Append("in_Dead = " & .Checked & ", ")
          End If
        End With
        With chkLabelled
          If .Checked.ToString <> .Tag.ToString Then
            builder.Append("in_Label = " & .Checked & ", ")
          End If
        End With
        With txtNorth
          If .Text <> .Tag.ToString Then
            Dim strValue As String
            If .Text.Length = 0 Then
              strValue = "NULL"
            Else
              strValue = NumericSQL(.Text)
            End If
            builder.Append("in_CrownSpreadNorth = " & strValue & ", ")
          End If
        End With
        With txtEast
          If .Text <> .Tag.ToString Then
            Dim strValue As String
            If .Text.Length = 0 Then
              strValue = "NULL"
            Else
              strValue = NumericSQL(.Text)
            End If
            builder.Append("in_CrownSpreadEast = " & strValue & ", ")
          End If
        End With
        With txtSouth
          If .Text <> .Tag.ToString Then
            Dim strValue As String
            If .Text.Length = 0 Then
              strValue = "NULL"
            Else
              strValue = NumericSQL(.Text)
            End If
            builder.Append("in_CrownSpreadSouth = " & strValue & ", ")
          End If
        End With
        With txtWest
          If .Text <> .Tag.ToString Then
            Dim strValue As String
            If .Text.Length = 0 Then
              strValue = "NULL"
            Else
              strValue = NumericSQL(.Text)
            End If
            builder.Append("in_CrownSpreadWest = " & strValue & ", ")
          End If
        End With
        With txtHeightOfCrownClearance
          If .Text <> .Tag.ToString Then
            Dim strValue As String
            If .Text.Length = 0 Then
              strValue = "NULL"
            Else
              strValue = NumericSQL(.Text)
            End If
            builder.Append("in_HeightOfCrownClearance = " & strValue & ", ")
          End If
        End With
        With txtNotes
          If .Text <> .Tag.ToString Then
            builder.Append("in_Notes = '" & QA(.Text) & "', ")
          End If
        End With

        With dtpLastRiskAssessment
          ' Once the picker counts as changed, an unticked picker writes NULL and a ticked one
          ' writes the day-month-year date.
          If (.Checked.ToString & "," & .Value.ToString) <> .Tag.ToString Then
            If .Checked Then
              builder.Append("in_LastRiskInspection = '" & .Value.ToString("dd-MMM-yyyy") & "', ")
            Else
              builder.Append("in_LastRiskInspection = null, ")
            End If
          End If
        End With
        With cboZoning
          If .Text <> .Tag.ToString Then
            Dim strZonedID As String
            If IsNothing(.SelectedItem) Then
              strZonedID = "0"
            Else
              strZonedID = .SelectedValue.ToString
            End If
            builder.Append("in_ZoningID = " & strZonedID & ", ")
          End If
        End With
        With cboInspectionType
          If .Text <> .Tag.ToString Then
            Dim strInspTypeID As String
            If IsNothing(.SelectedItem) Then
              strInspTypeID = "0"
            Else
              strInspTypeID = .SelectedValue.ToString
            End If
            builder.Append("in_InspectionTypeID = " & strInspTypeID & ", ")
          End If
        End With
        With cboRiskAcceptability
          If .Text <> .Tag.ToString Then
            Dim strRiskAcceptabilityID As String
            If IsNothing(.SelectedItem) Then
              strRiskAcceptabilityID = "0"
            Else
              strRiskAcceptabilityID = .SelectedValue.ToString
            End If
            builder.Append("in_RiskAcceptabilityID = " & strRiskAcceptabilityID & ", ")
          End If
        End With
        With txtInspectedBy
          If .Text <> .Tag.ToString Then
            builder.Append("in_RiskInspectedBy = '" & QA(.Text) & "', ")
          End If
        End With

        'if we add a record the workdone flag must be true to have any effect on the plant's retreatment period
        Dim blnToDo As Boolean = False
        ' clbRequiredWorkIDs still holds the ticks as loaded, so this tells whether the inspection
        ' had required work before the edit.
        Dim blnHadToDo As Boolean = clbRequiredWorkIDs.CheckedItems.Count > 0
        ' in_HasRequiredWork is written only when it flips: none before and one ticked now writes
        ' True, two before and none now writes False, and work both before and after writes
        ' nothing.
        For intIndex As Integer = 0 To clbRequiredWork.Items.Count - 1
          If clbRequiredWork.GetItemChecked(intIndex) Then
            If Not blnHadToDo Then
              builder.Append("in_HasRequiredWork = True , ")
            End If
            blnToDo = True
            Exit For
          End If
        Next
        If blnToDo = False And blnHadToDo Then
          builder.Append("in_HasRequiredWork = False , ")
        End If

        strUpdateSQL = builder.ToString
        ' No clause appended means there is nothing to update, marked by an empty string;
        ' otherwise the final two characters, the trailing ", ", are cut off and the WHERE for
        ' _intID is added.
        If strUpdateSQL.Length = intBaseCharacterLength Then
          strUpdateSQL = ""
        Else
          'remove the trailing ', ' and add the WHERE statement
          strUpdateSQL = strUpdateSQL.Substring(0, strUpdateSQL.Length - 2)
          '_intID is the ID of the record passed in to the ShowMe function
          strUpdateSQL &= " WHERE in_ID = " & _intID.ToString
        End If

        'create a command object to update the record
        cnnDB.Open()
        ' The transaction opens even when there is no UPDATE, so the required-work changes and the
        ' timestamp share it.
        objTrans = cnnDB.BeginTransaction()
        Dim cmdDB As New OleDbCommand
        cmdDB.Connection = cnnDB
        cmdDB.Transaction = objTrans
        ' Counts the required-work rows inserted or deleted; a non-zero count alone is enough to
        ' run the timestamp and report a change.
        Dim intErrorCount As Integer = 0  'counts the required work changes

        'execute the update
        If strUpdateSQL.Length > 0 Then
          cmdDB.CommandText = strUpdateSQL
          cmdDB.ExecuteNonQuery()
        End If

        'For each item that has all its work to be completed add it to the table v_Table_InspectionRequiredWork
        For intIndex As Integer = 0 To clbRequiredWork.Items.Count - 1
          ' Ticked now but not as loaded: a link row is inserted.
          If clbRequiredWork.GetItemChecked(intIndex) And _
             clbRequiredWorkIDs.GetItemChecked(intIndex) = False Then
            intErrorCount = intErrorCount + 1
            Dim strInsertRW As String
            strInsertRW = "insert into v_Table_InspectionRequiredWork " & _
              "(iw_InspectionID, iw_RequiredWorkID) " & _
              "Values (" & _intID.ToString & "," &
              clbRequiredWorkIDs.GetItemText(clbRequiredWorkIDs.Items.Item(intIndex)) & ") "
            cmdDB.CommandText = strInsertRW
            cmdDB.ExecuteNonQuery()
          ElseIf clbRequiredWork.GetItemChecked(intIndex) = False And _
           clbRequiredWorkIDs.GetItemChecked(intIndex) = True Then
            ' Ticked as loaded but not now: its link row is deleted.
            intErrorCount = intErrorCount + 1
            Dim strDeleteRW As String
            strDeleteRW = "delete from v_Table_InspectionRequiredWork where " & _
              " iw_InspectionID = " & _intID.ToString & " and " & _
              " iw_RequiredWorkID = " & _
              clbRequiredWorkIDs.GetItemText(clbRequiredWorkIDs.Items.Item(intIndex))
            cmdDB.CommandText = strDeleteRW
            cmdDB.ExecuteNonQuery()
          End If
        Next

        'call the timestamp routine
        If strUpdateSQL.Length > 0 Or intErrorCount > 0 Then
          ' The timestamp procedure runs only when at least one statement changed data.
          Dim strInsertSQL As String = "exec v_Update_Timestamp"
          cmdDB.CommandText = strInsertSQL
          cmdDB.ExecuteNonQuery()
        End If

        'commit the transaction
        objTrans.Commit()

        ' If only Notes changed, there is one UPDATE and a count of 0, so _NowtToDo is False and
        ' the caller gets OK; if nothing changed, both are empty and the caller gets Cancel.
        If strUpdateSQL.Length = 0 And intErrorCount = 0 Then
          'nothing has been changed so do nowt on closing
          _NowtToDo = True
        Else
          _NowtToDo = False
        End If
        Return True

      Catch excError As Exception
        ProcessError(excError, Me.Name, "EditRecord")
        Return False
      End Try

    End Using

  End Function

#End Region

#Region " DELETE RECORD "

  ''' <summary>
  ''' Deletes the inspection in one transaction and returns True once committed, or False after
  ''' reporting the error.
  ''' </summary>
  Private Function DeleteRecord() As Boolean
    'delete the existing record

    Using cnnDB As New OleDbConnection(gstrConnectionString)

      Try
        cnnDB.Open()
        Dim objTrans As OleDbTransaction   'oledb transaction object for the connection

        'begin a transaction
        objTrans = cnnDB.BeginTransaction()

        Dim cmdDB As New OleDbCommand    'create a DB command object for the connection
        cmdDB.Connection = cnnDB    'set the connection and transaction of the command
        cmdDB.Transaction = objTrans

        ' Link rows are removed before the inspection row, so no required-work row is left
        ' pointing at a deleted inspection.
        cmdDB.CommandText = "delete from v_Table_InspectionRequiredWork where iw_InspectionID = " & _intID.ToString
        cmdDB.ExecuteNonQuery()
        cmdDB.CommandText = "delete from v_Table_Inspections where in_ID = " & _intID.ToString
        cmdDB.ExecuteNonQuery()

        'call the timestamp routine
        Dim strInsertSQL As String = "exec v_Update_Timestamp"
        cmdDB.CommandText = strInsertSQL
        cmdDB.ExecuteNonQuery()

        'commit the transaction
        objTrans.Commit()

        Return True

      Catch excError As Exception
        ProcessError(excError, Me.Name, "DeleteRecord")
        Return False
      End Try

    End Using

  End Function

#End Region

#End Region

#End Region

#Region " CONTROL VALUE CHANGED EVENTS "

  ''' <summary>
  ''' Looks up the plant from the Block, code and sub-code typed in Add mode and stores its ID in
  ''' _intPlantID. It then loads the plant's details, unlocks the input groups and freezes the
  ''' identity controls so the chosen plant cannot change afterwards.
  ''' </summary>
  Private Sub cmdSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelect.Click

    'select the plant for these entry details

    Dim cnnDB As New OleDbConnection(gstrConnectionString)

    Try

      txtPlantCode.Text = txtPlantCode.Text.Trim
      txtPlantSubCode.Text = txtPlantSubCode.Text.Trim
      Dim intBlockID As Integer
      ' A block must be chosen and the code must be numeric before any query runs; each failure
      ' warns and leaves the form as it is.
      If cboBlock.Text.Length > 0 Then
        intBlockID = CInt(cboBlock.SelectedValue.ToString)
      Else
        intBlockID = 0
        MessageBox.Show("Please select a Block", _
                         My.Application.Info.Description, _
                         MessageBoxButtons.OK, _
                         MessageBoxIcon.Warning, _
                         MessageBoxDefaultButton.Button1)
        cboBlock.Focus()
        Exit Sub
      End If
      Dim intPlantCode As Integer
      ' IsNumeric guards the CInt below, so text such as "12a" warns instead of throwing.
      If IsNumeric(txtPlantCode.Text) Then
        intPlantCode = CInt(txtPlantCode.Text)
      Else
        intPlantCode = 0
        MessageBox.Show("Please enter an existing PlantCode", _
                         My.Application.Info.Description, _
                         MessageBoxButtons.OK, _
                         MessageBoxIcon.Warning, _
                         MessageBoxDefaultButton.Button1)
        cboBlock.Focus()
        Exit Sub
      End If
      Dim strPlantSubCode As String = txtPlantSubCode.Text

      ' The sub-code is bound as a positional ? parameter; OLE DB ignores the parameter name and
      ' matches parameters by order.
      Dim strSQL As String = "Select pl_ID from v_Table_Plants where pl_BlockID = " & intBlockID.ToString & _
                                " and pl_PlantCode = " & intPlantCode.ToString & _
                                " and pl_PlantSubCode = ? "
      cnnDB.Open()
      Dim cmdDB As New OleDbCommand(strSQL, cnnDB)
      cmdDB.Parameters.AddWithValue("PLANTSUBCODE", strPlantSubCode)
      Dim drDB As OleDbDataReader = cmdDB.ExecuteReader()
      ' Only the first matching row is read; no row means no such plant, and nothing is loaded.
      If (drDB.Read()) Then
        _intPlantID = CInt(drDB("pl_ID"))
        drDB.Close()
        cnnDB.Close()
      Else
        drDB.Close()
        cnnDB.Close()
        MessageBox.Show("There is no plant with these details", _
                         My.Application.Info.Description, _
                         MessageBoxButtons.OK, _
                         MessageBoxIcon.Warning, _
                         MessageBoxDefaultButton.Button1)
        txtPlantCode.Focus()
        Exit Sub
      End If

      'we have a plant - load the data
      LoadPlantAndInspectionDetails(_intPlantID)

      ' The groups disabled in Load for a fresh Add are enabled again together with the action
      ' button; GroupBox1 and GroupBox7 keep their state.
      GroupBox2.Enabled = True
      GroupBox3.Enabled = True
      GroupBox4.Enabled = True
      GroupBox5.Enabled = True
      GroupBox6.Enabled = True
      lblPlantStatus.Enabled = True
      'switch off the controls used to get the identification of the plant
      cboBlock.Enabled = False
      txtPlantCode.Enabled = False
      txtPlantSubCode.Enabled = False
      cmdSelect.Enabled = False

      cmdAction.Enabled = True

    Catch excError As Exception
      ProcessError(excError, Me.Name, "cmdSelect_Click")
      If cnnDB.State <> ConnectionState.Closed Then
        cnnDB.Close()
      End If
    End Try

  End Sub

#Region " VALIDATE TEXTBOX "

  ''' <summary>
  ''' Normalises the plant code when the focus leaves: spaces are trimmed, an empty box is accepted,
  ''' numeric text is rewritten through CInt and may be padded, and anything else is rejected.
  ''' </summary>
  Private Sub txtPlantCode_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPlantCode.Validating

    'validate the value entered
    Try
      With Me.txtPlantCode
        'remove leading & trailing spaces
        .Text = .Text.Trim
        'if no data entered then exit
        If .Text = "" Then Exit Sub
        If IsNumeric(.Text) Then
          ' CInt drops leading zeroes, so "0042" becomes "42", which is then passed to LPad with
          ' gobjSettings.PlantNumberDigits and "0" when that setting is on.
          .Text = CInt(.Text).ToString
          If gobjSettings.ShowPlantNumberWithleadingZeroes Then
            .Text = LPad(.Text, gobjSettings.PlantNumberDigits, "0")
          End If
        Else
          Beep()
          .SelectAll()
          ' Cancelling the event keeps the focus in the box until the user enters a number or
          ' clears it.
          e.Cancel = True
          Exit Sub
        End If
      End With

    Catch excError As Exception
      ProcessError(excError, Me.Name, "txtPlantCode_Validating")
    End Try

  End Sub

  Private Sub cboBlock_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboBlock.Validating

    Try
      With Me.cboBlock
        ' Text that does not exactly match a list item is cleared together with the selection, so
        ' only a listed block can be used.
        If .FindStringExact(.Text) = -1 Then
          .Text = ""
          .SelectedItem = Nothing
        End If
      End With

    Catch excError As Exception
      ProcessError(excError, Me.Name, "cboBlock_Validating")
    End Try

  End Sub

  Private Sub cmd2Diameter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2Diameter.Click

    'enter the diameter repeat cirumference by dividing the cir by pi

    txtGirth.Text = txtGirth.Text.Trim
    If IsNumeric(txtGirth.Text) Then
      ' Diameter is girth divided by 3.1415926, so a girth of 100 gives about 31.83 before the
      ' diameter mask is applied; a non-numeric girth leaves the diameter unchanged.
      txtDiameter.Text = (CDec(txtGirth.Text) / 3.1415926).ToString(gobjSettings.DiameterDecimalPlacesMask)
    End If

  End Sub

  Private Sub cmd2Girth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2Girth.Click

    'enter the diameter * pi into the  circumference

    txtDiameter.Text = txtDiameter.Text.Trim
    If IsNumeric(txtDiameter.Text) Then
      ' Girth is diameter times 3.1415926, so a diameter of 10 gives 31.415926 before the girth
      ' mask is applied; a non-numeric diameter leaves the girth unchanged.
      txtGirth.Text = (CDec(txtDiameter.Text) * 3.1415926).ToString(gobjSettings.GirthDecimalPlacesMask)
    End If

  End Sub

  Private Sub cboAgeClass_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboAgeClass.KeyDown

    ' Any key closes the drop-down list if it is open.
    If cboAgeClass.DroppedDown Then cboAgeClass.DroppedDown = False

  End Sub

  Private Sub cboAgeClass_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboAgeClass.Validating

    Try
      With cboAgeClass
        ' Unmatched text is cleared with the selection, so the Tag comparison and the save see an
        ' empty combo and store 0.
        If .FindStringExact(.Text) = -1 Then
          .Text = ""
          .SelectedItem = Nothing
        End If
      End With

    Catch excError As Exception
      ProcessError(excError, Me.Name, "cboAgeClass_Validating")
    End Try

  End Sub

  Private Sub cboCondition_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboCondition.KeyDown

    If cboCondition.DroppedDown Then cboCondition.DroppedDown = False

  End Sub

  Private Sub cboCondition_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboCondition.Validating

    Try
      With cboCondition
        If .FindStringExact(.Text) = -1 Then
          .Text = ""
          .SelectedItem = Nothing
        End If
      End With

    Catch excError As Exception
      ProcessError(excError, Me.Name, "cboCondition_Validating")
    End Try

  End Sub

  Private Sub cboTimeframe_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboTimeframe.KeyDown

    If cboTimeframe.DroppedDown Then cboTimeframe.DroppedDown = False

  End Sub

  Private Sub cboTimeframe_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboTimeframe.Validating

    Try
      With cboTimeframe
        If .FindStringExact(.Text) = -1 Then
          .Text = ""
          .SelectedItem = Nothing
        End If
      End With

    Catch excError As Exception
      ProcessError(excError, Me.Name, "cboTimeframe_Validating")
    End Try

  End Sub

  Private Sub txtLifeExpectancy_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtLifeExpectancy.Validating

    'validate the value entered
    Try
      With txtLifeExpectancy
        'remove leading & trailing spaces
        .Text = .Text.Trim
        'if no data entered then exit
        If .Text = "" Then Exit Sub
        If IsNumeric(.Text) Then
          ' CInt rounds to a whole number with banker's rounding, so "12.5" becomes 12 and "13.5"
          ' becomes 14.
          .Text = CInt(.Text).ToString
        Else
          Beep()
          .SelectAll()
          e.Cancel = True
          Exit Sub
        End If
      End With

    Catch excError As Exception
      ProcessError(excError, Me.Name, "txtPlantCode_Validating")
    End Try

  End Sub

  Private Sub txtHeight_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtHeight.Validating

    'validate the value entered
    Try
      With txtHeight
        'remove leading & trailing spaces
        .Text = .Text.Trim
        'if no data entered then exit
        If .Text = "" Then Exit Sub
        If IsNumeric(.Text) Then
          ' Numeric text is reformatted with the height mask, the same format used when loading,
          ' so an unchanged value still matches its Tag.
          .Text = CDec(.Text).ToString(gobjSettings.HeightDecimalPlacesMask)
        Else
          Beep()
          .SelectAll()
          e.Cancel = True
          Exit Sub
        End If
      End With

    Catch excError As Exception
      ProcessError(excError, Me.Name, "txtHeight_Validating")
    End Try

  End Sub

  Private Sub txtGirth_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtGirth.Validating

    'validate the value entered
    Try
      With txtGirth
        'remove leading & trailing spaces
        .Text = .Text.Trim
        'if no data entered then exit
        If .Text = "" Then Exit Sub
        If IsNumeric(.Text) Then
          ' Same handling as height, using the girth mask.
          .Text = CDec(.Text).ToString(gobjSettings.GirthDecimalPlacesMask)
        Else
          Beep()
          .SelectAll()
          e.Cancel = True
          Exit Sub
        End If
      End With

    Catch excError As Exception
      ProcessError(excError, Me.Name, "txtGirth_Validating")
    End Try

  End Sub

  Private Sub txtDiameter_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDiameter.Validating

    'validate the value entered
    Try
      With txtDiameter
        'remove leading & trailing spaces
        .Text = .Text.Trim
        'if no data entered then exit
        If .Text = "" Then Exit Sub
        If IsNumeric(.Text) Then
          ' Same handling as height, using the diameter mask.
          .Text = CDec(.Text).ToString(gobjSettings.DiameterDecimalPlacesMask)
        Else
          Beep()
          .SelectAll()
          e.Cancel = True
          Exit Sub
        End If
      End With

    Catch excError As Exception
      ProcessError(excError, Me.Name, "txtDiameter_Validating")
    End Try

  End Sub

  Private Sub txtNorth_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtNorth.Validating

    'validate the value entered
    Try
      With txtNorth
        'remove leading & trailing spaces
        .Text = .Text.Trim
        'if no data entered then exit
        If .Text = "" Then Exit Sub
        If IsNumeric(.Text) Then
          ' The crown spread boxes and crown clearance all use the crown mask.
          .Text = CDec(.Text).ToString(gobjSettings.CrownDecimalPlacesMask)
        Else
          Beep()
          .SelectAll()
          e.Cancel = True
          Exit Sub
        End If
      End With

    Catch excError As Exception
      ProcessError(excError, Me.Name, "txtNorth_Validating")
    End Try

  End Sub

  Private Sub txtSouth_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSouth.Validating

    'validate the value entered
    Try
      With txtSouth
        'remove leading & trailing spaces
        .Text = .Text.Trim
        'if no data entered then exit
        If .Text = "" Then Exit Sub
        If IsNumeric(.Text) Then
          .Text = CDec(.Text).ToString(gobjSettings.CrownDecimalPlacesMask)
        Else
          Beep()
          .SelectAll()
          e.Cancel = True
          Exit Sub
        End If
      End With

    Catch excError As Exception
      ProcessError(excError, Me.Name, "txtSouth_Validating")
    End Try

  End Sub

  Private Sub txtEast_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEast.Validating

    'validate the value entered
    Try
      With txtEast
        'remove leading & trailing spaces
        .Text = .Text.Trim
        'if no data entered then exit
        If .Text = "" Then Exit Sub
        If IsNumeric(.Text) Then
          .Text = CDec(.Text).ToString(gobjSettings.CrownDecimalPlacesMask)
        Else
          Beep()
          .SelectAll()
          e.Cancel = True
          Exit Sub
        End If
      End With

    Catch excError As Exception
      ProcessError(excError, Me.Name, "txtEast_Validating")
    End Try

  End Sub

  Private Sub txtWest_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtWest.Validating

    'validate the value entered
    Try
      With txtWest
        'remove leading & trailing spaces
        .Text = .Text.Trim
        'if no data entered then exit
        If .Text = "" Then Exit Sub
        If IsNumeric(.Text) Then
          .Text = CDec(.Text).ToString(gobjSettings.CrownDecimalPlacesMask)
        Else
          Beep()
          .SelectAll()
          e.Cancel = True
          Exit Sub
        End If
      End With

    Catch excError As Exception
      ProcessError(excError, Me.Name, "txtWest_Validating")
    End Try

  End Sub

  ''' <summary>
  ''' Focuses the date when Add mode has prefilled values from an existing inspection; Shown fires
  ''' after Load, once the form is visible.
  ''' </summary>
  Private Sub dlgInspection_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
    'switch focus to the first control on shown

    If _dlgStatus = modGlobal.DialogFormStatus.DialogFormAdd And _
       _existingInspID <> 0 Then
      dtpInspectionDate.Focus()
    End If

  End Sub

#End Region

  Private Sub txtHeightOfCrownClearance_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtHeightOfCrownClearance.Validating
    'validate the value entered
    Try
      With txtHeightOfCrownClearance
        'remove leading & trailing spaces
        .Text = .Text.Trim
        'if no data entered then exit
        If .Text = "" Then Exit Sub
        If IsNumeric(.Text) Then
          ' Uses the crown mask, matching the format applied when this value is loaded.
          .Text = CDec(.Text).ToString(gobjSettings.CrownDecimalPlacesMask)
        Else
          Beep()
          .SelectAll()
          e.Cancel = True
          Exit Sub
        End If
      End With

    Catch excError As Exception
      ProcessError(excError, Me.Name, "txtHeightOfCrownClearance_Validating")
    End Try
  End Sub

  Private Sub cboZoning_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles cboZoning.KeyDown

    ' Any key closes the drop-down list if it is open.
    If cboZoning.DroppedDown Then cboZoning.DroppedDown = False

  End Sub

  Private Sub cboZoning_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboZoning.SelectedIndexChanged

  End Sub

  Private Sub cboRiskAcceptability_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles cboRiskAcceptability.KeyDown

    If cboRiskAcceptability.DroppedDown Then cboRiskAcceptability.DroppedDown = False

  End Sub

  Private Sub cboRiskAcceptability_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboRiskAcceptability.SelectedIndexChanged

  End Sub

  Private Sub cboInspectionType_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles cboInspectionType.KeyDown

    If cboInspectionType.DroppedDown Then cboInspectionType.DroppedDown = False

  End Sub

  Private Sub cboInspectionType_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboInspectionType.SelectedIndexChanged

  End Sub

  Private Sub cboTimeframe_SelectedIndexChanged(sender As Object, e As System.EventArgs)

  End Sub

  ''' <summary>
  ''' Unmatched text is cleared with the selection, so the save writes 0 for zoning.
  ''' </summary>
  Private Sub cboZoning_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cboZoning.Validating
    Try
      With cboZoning
        If .FindStringExact(.Text) = -1 Then
          .Text = ""
          .SelectedItem = Nothing
        End If
      End With

    Catch excError As Exception
      ProcessError(excError, Me.Name, "cboZoning_Validating")
    End Try
  End Sub

  Private Sub cboRiskAcceptability_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cboRiskAcceptability.Validating
    Try
      With cboRiskAcceptability
        If .FindStringExact(.Text) = -1 Then
          .Text = ""
          .SelectedItem = Nothing
        End If
      End With

    Catch excError As Exception
      ProcessError(excError, Me.Name, "cboRiskAcceptability_Validating")
    End Try
  End Sub

  Private Sub cboInspectionType_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cboInspectionType.Validating
    Try
      With cboInspectionType
        If .FindStringExact(.Text) = -1 Then
          .Text = ""
          .SelectedItem = Nothing
        End If
      End With

    Catch excError As Exception
      ProcessError(excError, Me.Name, "cboInspectionType_Validating")
    End Try
  End Sub

  ''' <summary>
  ''' Colours picCategory from the first character of the category text: empty gives Transparent, A,
  ''' B, C and U each give a fixed colour, and any other first character leaves the previous colour.
  ''' </summary>
  Private Sub cboCategory_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboCategory.SelectedIndexChanged
    Dim strStart As String = cboCategory.Text
    If strStart.Length > 0 Then
      strStart = strStart.Substring(0, 1)
    End If
    With picCategory
      ' The match is case-sensitive, so "B2" uses the B colour but "b2" changes nothing.
      Select Case strStart
        Case ""
          .BackColor = Color.Transparent
        Case "A"
          .BackColor = Color.FromArgb(0, 255, 0)
        Case "B"
          .BackColor = Color.FromArgb(0, 0, 255)
        Case "C"
          .BackColor = Color.FromArgb(91, 91, 91)
        Case "U"
          .BackColor = Color.FromArgb(127, 0, 0)
      End Select
    End With

  End Sub

#End Region

End Class
