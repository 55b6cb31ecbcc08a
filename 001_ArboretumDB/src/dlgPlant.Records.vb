Imports System.Data.OleDb
Imports System.Text

Partial Public Class dlgPlant
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs before a save and returns False to stop it. Text boxes in the six group boxes are
    ''' processed first, so the length checks and Tag comparisons below see that result. Delete mode
    ''' only asks for confirmation. Add and edit modes check, in order: a block is selected, a plant
    ''' code is entered, the grid reference is valid, and the block/code/subcode combination is
    ''' unique. Each failed check shows a message, focuses the control and returns False.
    ''' </summary>
    Private Function ValidateRecord() As Boolean
        Try
            ' Done before any check, so every later test, and the text written by AddRecord and
            ' EditRecord, uses the processed text.
            TrimTextBoxesInFrame(GroupBox1)
            TrimTextBoxesInFrame(GroupBox2)
            TrimTextBoxesInFrame(GroupBox3)
            TrimTextBoxesInFrame(GroupBox4)
            TrimTextBoxesInFrame(GroupBox5)
            TrimTextBoxesInFrame(GroupBox6)

            ' A delete needs no field checks, because the record is being removed rather than
            ' written.
            If Me._dlgStatus = DialogFormStatus.DialogFormDelete Then
                If Not ValidateDelete() Then Return False
            Else
                If cboBlock.SelectedValue Is Nothing Then
                    MessageBox.Show("A Block must be selected.", My.Application.Info.Description, _
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    cboBlock.Focus()
                    ' Lets the pending focus change be handled before control goes back to the
                    ' caller.
                    My.Application.DoEvents()
                    Return False
                End If
                If txtPlantCode.Text.Length = 0 Then
                    MessageBox.Show("You must enter a Plant code.", My.Application.Info.Description, _
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    txtPlantCode.Focus()
                    My.Application.DoEvents()
                    Return False
                End If
                ' The grid reference is optional, so an empty box skips validation and is saved
                ' empty. Upper-casing first means the validator and the stored value always get
                ' capital grid-square letters.
                If txtGPS.Text.Length > 0 Then
                    txtGPS.Text = txtGPS.Text.ToUpper

                    Dim objOSGB As New clsOSGB

                    ' validate and reformat
                    Dim strOSGBResult As String = objOSGB.validateOSGridReference(txtGPS.Text)
                    ' The validator returns an empty string for an invalid reference and the
                    ' reformatted reference otherwise. That reformatted text replaces the box
                    ' contents, so it is what gets saved and compared with the Tag in EditRecord.
                    If strOSGBResult = "" Then
                        MessageBox.Show("The OS Grid Reference is invalid." & vbCrLf & _
                                        "Format is <2 char Grid Square> <5 digit Eastings> <5 digit Northings>", _
                            My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, _
                            MessageBoxDefaultButton.Button1)
                        ' The grid reference box is on the second tab (index 1). Selecting that
                        ' tab makes the box visible before it takes focus.
                        Me.TabControl1.SelectTab(1)
                        txtGPS.Focus()
                        My.Application.DoEvents()
                        Return False
                    End If
                    ' store reformatted value
                    txtGPS.Text = strOSGBResult
                End If

                ' Starts True, so add mode always runs the uniqueness query. Only an edit that
                ' leaves all three key fields as they were skips it.
                Dim blnDoCheck As Boolean = True

                ' see if anything has changed
                If Me._dlgStatus = DialogFormStatus.DialogFormEdit Then
                    ' Compares block, code and subcode with the values held in their Tags. Editing
                    ' only the notes, for example, keeps all three equal, so the record is not
                    ' flagged as a duplicate of itself. And evaluates every operand, so all three
                    ' Tags must be non-Nothing.
                    If cboBlock.Text = cboBlock.Tag.ToString And txtPlantCode.Text = txtPlantCode.Tag.ToString And txtPlantSubCode.Text = txtPlantSubCode.Tag.ToString Then
                        blnDoCheck = False
                    End If
                End If

                ' Check to see if there is an entry with the BlockID/PlantCode/Subcode combination
                If blnDoCheck Then
                    ' Any non-zero result stops the save. That includes a real match (count 1 or
                    ' more) and the -1 that CheckForUniqueID returns when its query fails, so both
                    ' show the "already in use" message.
                    If CheckForUniqueID(CInt(cboBlock.SelectedValue.ToString), CInt(txtPlantCode.Text), txtPlantSubCode.Text) <> 0 Then
                        MessageBox.Show("The Block/Plant/Subcode is already in use.", My.Application.Info.Description, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        txtPlantCode.Focus()
                        My.Application.DoEvents()
                        Return False
                    End If
                End If

                ' Trimmed after the checks, so the species text that AddRecord inserts and
                ' EditRecord compares with its Tag has no surrounding spaces.
                cboSpecies.Text = cboSpecies.Text.Trim

            End If

            ' Reached only when every check for the current mode has passed.
            Return True
        Catch ex As Exception
            ' Any exception during validation is passed on and counts as a failed check, so no
            ' save follows.
            ProcessError(ex, Me.Name, "ValidateRecord")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns True only for Yes. No, or an exception while showing the box, returns False and
    ''' cancels the delete. Yes (Button1) is the default button.
    ''' </summary>
    Private Function ValidateDelete() As Boolean
        Try
            If MessageBox.Show("Are you sure you want to delete this Plant?", My.Application.Info.Description, _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ProcessError(ex, Me.Name, "ValidateDelete")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Runs the stored procedure with block ID, plant code and subcode, added in that order, and
    ''' returns the "cnt" column of the first row. Callers treat 0 as unused. Any exception returns
    ''' -1.
    ''' </summary>
    Private Function CheckForUniqueID(ByVal BlockID As Integer, ByVal PlantCode As Integer, ByVal PlantSubCode As String) As Integer
        Dim cnt As Integer
        ' Created outside the Try so the Catch can still close it after a failure.
        Dim oleDBConn As New OleDbConnection(gstrConnectionString)

        Try
            Dim strSQL As String = "exec v_Check_PlantUnique"

            oleDBConn.Open()
            Dim cmd As New OleDbCommand(strSQL, oleDBConn)
            Dim paramBlockID As OleDbParameter = New OleDbParameter("BLOCKID", OleDbType.Integer, 4)
            paramBlockID.Value = BlockID
            Dim paramPlantCode As OleDbParameter = New OleDbParameter("PLANTCODE", OleDbType.Integer, 4)
            paramPlantCode.Value = PlantCode
            ' The subcode is sent as VarChar with size 8.
            Dim paramPlantSubCode As OleDbParameter = New OleDbParameter("PLANTSUBCODE", OleDbType.VarChar, 8)
            paramPlantSubCode.Value = PlantSubCode

            cmd.Parameters.Add(paramBlockID)
            cmd.Parameters.Add(paramPlantCode)
            cmd.Parameters.Add(paramPlantSubCode)
            Dim drSQL As OleDbDataReader = cmd.ExecuteReader()

            ' The procedure must return at least one row. If Read finds none, reading "cnt"
            ' throws, and the Catch returns -1.
            drSQL.Read()
            cnt = CInt(drSQL("cnt"))
            oleDBConn.Close()

            Return cnt
        Catch ex As Exception
            ProcessError(ex, Me.Name, "CheckForUniqueID")
            ' Closes the connection only if the failure happened after it was opened.
            If oleDBConn.State <> ConnectionState.Closed Then oleDBConn.Close()
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' Inserts a new plant inside one transaction: the plant row, then its generated key, its
    ''' pictures, its collections and the timestamp update, followed by one commit. On success the
    ''' new key is held in _intID and gintNewID. On any exception gintNewID is set to 0, Commit is
    ''' never reached, and False is returned.
    ''' </summary>
    Private Function AddRecord() As Boolean

        Using oleDBConn As New OleDbConnection(gstrConnectionString)
            Dim oleDBComm As New OleDbCommand
            Dim oleDBTran As OleDbTransaction
            Dim sSQL As String = ""

            Try
                oleDBConn.Open()

                oleDBTran = oleDBConn.BeginTransaction

                oleDBComm.Connection = oleDBConn
                oleDBComm.Transaction = oleDBTran

                Dim strSQL As String
                Dim collectionSQL As String
                Dim strGenus As String

                ' No selection in an optional lookup combo stores ID 0 instead of failing on
                ' SelectedValue. The climate, vegetation and soil combos below follow the same
                ' rule.
                If IsNothing(cboGenus.SelectedItem) Then
                    strGenus = "0"
                Else
                    strGenus = cboGenus.SelectedValue.ToString
                End If

                Dim paramCost As New OleDbParameter("pl_SourceCost", OleDbType.VarWChar)
                If txtCost.Text.Length = 0 Then
                    paramCost.Value = DBNull.Value
                Else
                    paramCost.Value = txtCost.Text
                End If

                Dim strClimateZone As String
                If IsNothing(cboClimateZone.SelectedItem) Then
                    strClimateZone = "0"
                Else
                    strClimateZone = cboClimateZone.SelectedValue.ToString
                End If

                Dim strVegetationRegion As String
                If IsNothing(cboVegetationRegion.SelectedItem) Then
                    strVegetationRegion = "0"
                Else
                    strVegetationRegion = cboVegetationRegion.SelectedValue.ToString
                End If

                Dim strSoilType As String
                If IsNothing(cboSoilType.SelectedItem) Then
                    strSoilType = "0"
                Else
                    strSoilType = cboSoilType.SelectedValue.ToString
                End If

                ' Builds 28 column names and 28 values, matched by position. Adding, removing or
                ' reordering a column means changing both lists at the same index.
                Dim sb As New StringBuilder
                sb.Append("INSERT INTO v_Table_Plants ( pl_BlockID, pl_PlantCode, pl_PlantSubCode, pl_Species, ")
                sb.Append("pl_SubSpecies, pl_Cultivar, pl_Parentage, pl_CountryOfOrigin, pl_GPS, pl_GenusID, ")
                sb.Append("pl_StockPlants, pl_SourceCost, pl_Propagation, pl_AccessionRef, pl_Description, pl_Authority, pl_OldName, ")
                sb.Append("pl_SourceRef, pl_BGIAccessionNumber, pl_Notes, pl_CommonName,pl_WhereCollected, pl_AltitudeFound, pl_SoilTypeID, pl_ClimateZoneID, pl_VegetationRegionID, pl_EnvironmentNotes,")
                sb.Append("pl_PlantStatusID ")
                sb.Append(") VALUES (")
                ' Block ID and plant code go in unquoted as numbers. The block is taken from
                ' SelectedValue, and the plant code is the text that ValidateRecord required to be
                ' non-empty.
                sb.Append(cboBlock.SelectedValue.ToString + ", ")        'pl_BlockID
                sb.Append(txtPlantCode.Text + ", ")                      'pl_PlantCode
                sb.Append("'" + QA(txtPlantSubCode.Text) + "', ")         'pl_PlantSubCode
                sb.Append("'" + QA(cboSpecies.Text) + "', ")               'pl_Species
                sb.Append("'" + QA(txtSubSpecies.Text) + "', ")           'pl_SubSpecies
                sb.Append("'" + QA(txtCultivar.Text) + "', ")             'pl_Cultivar
                sb.Append("'" + QA(txtParentage.Text) + "', ")           'pl_Parentage
                sb.Append("'" + QA(txtCountry.Text) + "', ")             'pl_CountryOfOrigin
                sb.Append("'" + QA(txtGPS.Text) + "', ")                'pl_GPS
                sb.Append(strGenus + ", ")                                 'pl_GenusID
                sb.Append("'" + QA(txtStock.Text) + "', ")           'pl_StockPlants
                sb.Append("?, ")                                 'pl_SourceCost
                sb.Append("'" + QA(txtPropagation.Text) + "', ")         'pl_Propagation
                sb.Append("'" + QA(txtAccession.Text) + "', ")        'pl_AccessionRef
                sb.Append("'" + QA(txtDescription.Text) + "', ")         'pl_Description
                sb.Append("'" + QA(txtAuthority.Text) + "', ")           'pl_Authority
                sb.Append("'" + QA(txtOldName.Text) + "', ")             'pl_OldName
                sb.Append("'" + QA(cboSourceRef.Text) + "', ")             'pl_SourceRef
                sb.Append("'" + QA(txtBGIAccession.Text) + "', ")              'pl_BGIAccessionNumber
                sb.Append("'" + QA(txtNotes.Text) + "', ")               'pl_Notes
                sb.Append("'" + QA(txtCommonName.Text) + "', ")        'pl_CommonName
                sb.Append("'" + QA(txtWhereCollected.Text) + "', ")             'pl_WhereCollected
                sb.Append("'" + QA(txtAltitudeFound.Text) + "', ")                 'pl_AltitudeFound
                sb.Append(strSoilType + ", ")          'pl_SoilTypeID
                sb.Append(strClimateZone + ", ")          'pl_ClimateZoneID
                sb.Append(strVegetationRegion + ", ")          'pl_VegetationRegionID
                sb.Append("'" + QA(txtEnvironmentNotes.Text) + "', ")         'pl_EnvironmentNotes
                ' Every new plant gets status ID 0.
                sb.Append("0 ")                          'pl_PlantStatusID
                sb.Append(")")
                strSQL = sb.ToString

                oleDBComm.CommandText = strSQL
                oleDBComm.Parameters.Add(paramCost)
                ' Parameters are cleared after the insert, so the identity query and the inserts
                ' that follow carry no leftover cost parameter.
                oleDBComm.ExecuteNonQuery()
                oleDBComm.Parameters.Clear()

                ' get the inserted ID key
                oleDBComm.CommandText = "SELECT @@IDENTITY"

                ' Runs right after the plant insert, before any other insert on this connection,
                ' so the identity value read is the new plant's key.
                Dim drSQL As OleDbDataReader = oleDBComm.ExecuteReader()
                drSQL.Read()
                ' The new key is the foreign key for the picture and collection inserts that
                ' follow.
                Me._intID = CInt(drSQL.Item(0))
                drSQL.Close()

                ' add plant photos
                Dim strPI_SQL As String
                Dim strPI_Primary As String = ""
                ' Grid columns used: 0 is the stored picture ID (0 when not yet saved), 2 is the
                ' Yes/No primary flag, 3 is the caption, 4 is the picture, and 5 is a status text
                ' in which "D" marks a deleted row. For example, cells 0 = "0", 2 = "Yes", 5
                ' without "D" inserts a row with pi_primary 1. A row whose cell 5 is empty is
                ' skipped.
                For intRow As Integer = 0 To Me.grdData.Rows.Count - 1
                    ' don't push any deleted temporary records as they won't have the actual filename
                    If Me.grdData.Rows(intRow).Cells(5).Value.ToString <> "" Then
                        ' convert to database 0/1 instead of no/yes
                        If Me.grdData.Rows(intRow).Cells(2).Value.ToString = "Yes" Then
                            strPI_Primary = "1"
                        Else
                            strPI_Primary = "0"
                        End If

                        ' ensure the row ID is 0 and also ignore rows deleted from the datagridview that were
                        ' not in the underlying database table
                        If CInt(Me.grdData.Rows(intRow).Cells(0).Value.ToString) = 0 And Not Me.grdData.Rows(intRow).Cells(5).Value.ToString.Contains("D") Then
                            ' In add mode only rows with ID 0 and no "D" are written. A row added
                            ' and then deleted before saving is never inserted.
                            strPI_SQL = "INSERT INTO v_Table_Pictures (pi_plant_id, pi_caption,pi_picture,pi_primary) values (" + _
                                Me._intID.ToString + ",'" + QA(Me.grdData.Rows(intRow).Cells(3).Value.ToString) + "','" + _
                                QA(Me.grdData.Rows(intRow).Cells(4).Value.ToString) + "'," + strPI_Primary + ") "

                            oleDBComm.CommandText = strPI_SQL
                            oleDBComm.ExecuteNonQuery()
                        End If
                    End If
                Next

                ' add plant collections
                For ix As Integer = 0 To Me.clbCollections.Items.Count - 1
                    ' clbCollections and clbCollectionIDs are read at the same index. The item
                    ' text of clbCollectionIDs is the collection ID for the matching entry in
                    ' clbCollections, so both lists must hold the same number of items in the same
                    ' order. Each checked entry gets one link row.
                    If Me.clbCollections.GetItemChecked(ix) Then
                        collectionSQL = "insert into v_Table_PlantCollections (pc_PlantID, pc_CollectionID) Values (" _
                                        + Me._intID.ToString + "," _
                                        + Me.clbCollectionIDs.GetItemText(Me.clbCollectionIDs.Items.Item(ix)) + ") "
                        oleDBComm.CommandText = collectionSQL
                        oleDBComm.ExecuteNonQuery()
                    End If
                Next

                ' update the lastupdated timestamp
                sSQL = "exec v_Update_Timestamp"
                ' Runs inside the transaction, so the timestamp changes only if the plant data
                ' commits.
                oleDBComm.CommandText = sSQL
                oleDBComm.ExecuteNonQuery()

                ' commit all updates
                oleDBTran.Commit()

                ' Set only after a successful commit. The failure path resets it to 0.
                gintNewID = Me._intID

                Return True

            Catch ex As Exception
                ProcessError(ex, Me.Name, "AddRecord")
                gintNewID = 0
                Return False
            End Try
        End Using

    End Function

    ''' <summary>
    ''' Writes changes to an existing plant in one transaction. It builds an UPDATE from only the
    ''' fields whose text differs from their Tag, adds or removes collection links, and inserts,
    ''' deletes or rewrites pictures. The timestamp procedure runs only if something was written.
    ''' _NowtToDo is set True when nothing was. Returns False on any exception, and nothing is
    ''' committed then.
    ''' </summary>
    Private Function EditRecord() As Boolean
        Using oleDBConn As New OleDbConnection(gstrConnectionString)
            Dim oleDBComm As New OleDbCommand

            Try
                oleDBConn.Open()

                Dim oleDBTran As OleDbTransaction = oleDBConn.BeginTransaction

                oleDBComm.Connection = oleDBConn
                oleDBComm.Transaction = oleDBTran

                Dim strSQL As String
                Dim collectionSQL As String

                Dim sb As New StringBuilder
                sb.Append("UPDATE v_Table_Plants SET ")

                ' added this to check whether we actually have any changes comparing the length before adding values
                ' and the length after sb may be modified but this string isn't
                Dim intOriginalLength As Integer = sb.ToString.Length

                With cboBlock
                    ' Change is detected on the displayed text, but the value written is
                    ' SelectedValue. Every With block below needs a non-Nothing Tag to compare
                    ' against.
                    If .Text <> .Tag.ToString Then sb.Append("pl_BlockID = " + .SelectedValue.ToString + ", ")
                End With

                With txtPlantCode
                    If .Text <> .Tag.ToString Then sb.Append("pl_PlantCode = " + .Text + ", ")
                End With

                With txtPlantSubCode
                    If .Text <> .Tag.ToString Then sb.Append("pl_PlantSubCode = '" + QA(.Text) + "', ")
                End With

                With cboGenus

                    ' Genus is written only when its text differs from the Tag. A cleared
                    ' selection stores ID 0, as in AddRecord.
                    If .Text <> .Tag.ToString Then
                        Dim strGenus As String
                        If IsNothing(.SelectedItem) Then
                            strGenus = "0"
                        Else
                            strGenus = .SelectedValue.ToString
                        End If
                        sb.Append("pl_GenusID = " + strGenus + ", ")
                    End If
                End With

                With cboSpecies
                    If .Text <> .Tag.ToString Then sb.Append("pl_Species = '" + QA(.Text) + "', ")
                End With

                With txtSubSpecies
                    If .Text <> .Tag.ToString Then sb.Append("pl_SubSpecies = '" + QA(.Text) + "', ")
                End With

                With txtCultivar
                    If .Text <> .Tag.ToString Then sb.Append("pl_Cultivar = '" + QA(.Text) + "', ")
                End With

                With txtParentage
                    If .Text <> .Tag.ToString Then sb.Append("pl_Parentage = '" + QA(.Text) + "', ")
                End With

                With txtCommonName
                    If .Text <> .Tag.ToString Then sb.Append("pl_CommonName = '" + QA(.Text) + "', ")
                End With

                With txtCountry
                    If .Text <> .Tag.ToString Then sb.Append("pl_CountryOfOrigin = '" + QA(.Text) + "', ")
                End With

                With txtStock
                    If .Text <> .Tag.ToString Then sb.Append("pl_StockPlants = '" + QA(.Text) + "', ")
                End With

                With txtCost
                    ' The cost parameter is added to the command at the same moment its "?" is
                    ' appended. As the only placeholder in the UPDATE, it always lines up.
                    ' Clearing the box stores NULL.
                    If .Text <> .Tag.ToString Then
                        Dim paramCost As New OleDbParameter("pl_SourceCost", OleDbType.VarWChar)
                        If .Text.Length = 0 Then
                            paramCost.Value = DBNull.Value
                        Else
                            paramCost.Value = .Text
                        End If
                        sb.Append("pl_SourceCost = ?, ")
                        oleDBComm.Parameters.Add(paramCost)
                    End If
                End With

                With txtPropagation
                    If .Text <> .Tag.ToString Then sb.Append("pl_Propagation = '" + QA(.Text) + "', ")
                End With

                With txtGPS
                    If .Text <> .Tag.ToString Then sb.Append("pl_GPS = '" + QA(.Text) + "', ")
                End With

                With txtAccession
                    If .Text <> .Tag.ToString Then sb.Append("pl_AccessionRef = '" + QA(.Text) + "', ")
                End With

                With txtBGIAccession
                    If .Text <> .Tag.ToString Then sb.Append("pl_BGIAccessionNumber = '" + QA(.Text) + "', ")
                End With

                With txtAuthority
                    If .Text <> .Tag.ToString Then sb.Append("pl_Authority = '" + QA(.Text) + "', ")
                End With

                With txtOldName
                    If .Text <> .Tag.ToString Then sb.Append("pl_OldName= '" + QA(.Text) + "', ")
                End With

                With cboSourceRef
                    If .Text <> .Tag.ToString Then sb.Append("pl_SourceRef = '" + QA(.Text) + "', ")
                End With

                With txtDescription
                    If .Text <> .Tag.ToString Then sb.Append("pl_Description = '" + QA(.Text) + "', ")
                End With

                With txtNotes
                    If .Text <> .Tag.ToString Then sb.Append("pl_Notes = '" + QA(.Text) + "', ")
                End With

                With txtWhereCollected
                    If .Text <> .Tag.ToString Then sb.Append("pl_WhereCollected = '" + QA(.Text) + "', ")
                End With

                With txtAltitudeFound
                    If .Text <> .Tag.ToString Then sb.Append("pl_AltitudeFound = '" + QA(.Text) + "', ")
                End With

                With cboSoilType
                    If .Text <> .Tag.ToString Then
                        Dim strSoilType As String
                        If IsNothing(.SelectedItem) Then
                            strSoilType = "0"
                        Else
                            strSoilType = .SelectedValue.ToString
                        End If
                        sb.Append("pl_SoilTypeID = " + strSoilType + ", ")
                    End If
                End With

                With cboClimateZone
                    If .Text <> .Tag.ToString Then
                        Dim strClimateZone As String

                        If IsNothing(.SelectedItem) Then
                            strClimateZone = "0"
                        Else
                            strClimateZone = .SelectedValue.ToString
                        End If
                        sb.Append("pl_ClimateZoneID = " + strClimateZone + ", ")
                    End If
                End With

                With cboVegetationRegion
                    If .Text <> .Tag.ToString Then
                        Dim strVegetationRegion As String
                        If IsNothing(.SelectedItem) Then
                            strVegetationRegion = "0"
                        Else
                            strVegetationRegion = .SelectedValue.ToString
                        End If
                        sb.Append("pl_VegetationRegionID = " + strVegetationRegion + ", ")
                    End If
                End With

                With txtEnvironmentNotes
                    If .Text <> .Tag.ToString Then sb.Append("pl_EnvironmentNotes = '" + QA(.Text) + "', ")
                End With

                strSQL = sb.ToString
                ' No appended assignments leaves the SQL empty, so no UPDATE runs. Otherwise the
                ' trailing ", " (2 characters) is removed and the key filter added. For example,
                ' "UPDATE v_Table_Plants SET pl_Notes = 'x', " becomes "UPDATE v_Table_Plants SET
                ' pl_Notes = 'x' WHERE pl_ID = 42" when _intID is 42.
                If strSQL.Length = intOriginalLength Then
                    ' nothing has changed - clear sql variable
                    strSQL = ""
                Else
                    ' something has changed so add sql filter to actually update the record
                    strSQL = strSQL.Substring(0, strSQL.Length - 2)
                    strSQL = strSQL + " WHERE pl_ID = " + Me._intID.ToString
                End If

                Dim intCollectionCount As Integer = 0
                Dim intPictureCount As Integer = 0

                If strSQL.Length > 0 Then
                    oleDBComm.CommandText = strSQL
                    oleDBComm.ExecuteNonQuery()
                End If
                ' Cleared whether or not the UPDATE ran, so the collection and picture commands
                ' below carry no cost parameter.
                oleDBComm.Parameters.Clear()

                ' check for changes in collection information
                For iy As Integer = 0 To Me.clbCollections.Items.Count - 1
                    ' The check state of clbCollectionIDs at the same index is treated as the
                    ' stored link, and clbCollections as the user's choice. Checked now but not
                    ' stored inserts a link. Stored but now unchecked deletes it. Equal states
                    ' write nothing. Each insert or delete adds one to intCollectionCount.
                    If Me.clbCollections.GetItemChecked(iy) And Not Me.clbCollectionIDs.GetItemChecked(iy) Then
                        intCollectionCount += 1
                        collectionSQL = "insert into v_Table_PlantCollections (pc_PlantID, pc_CollectionID) Values (" _
                                        + Me._intID.ToString + "," _
                                        + Me.clbCollectionIDs.GetItemText(Me.clbCollectionIDs.Items.Item(iy)) + ") "
                        oleDBComm.CommandText = collectionSQL
                        oleDBComm.ExecuteNonQuery()
                    ElseIf Not Me.clbCollections.GetItemChecked(iy) And Me.clbCollectionIDs.GetItemChecked(iy) Then
                        intCollectionCount += 1
                        collectionSQL = "delete from v_Table_PlantCollections where  pc_PlantID = " + Me._intID.ToString + " and  pc_CollectionID = " + Me.clbCollectionIDs.GetItemText(Me.clbCollectionIDs.Items.Item(iy))
                        oleDBComm.CommandText = collectionSQL
                        oleDBComm.ExecuteNonQuery()
                    End If
                Next

                ' add plant photos
                Dim strPI_SQL As String = ""
                Dim strPI_Primary As String = ""
                ' Picture rows fall into three cases. ID 0 without "D" is inserted. A non-zero ID
                ' with "D" is deleted by pi_id. Any other non-zero ID has its flag, caption and
                ' picture rewritten. A row with ID 0 and "D" matches none of these and is skipped.
                ' Every stored row not marked deleted is rewritten and counted, whether or not its
                ' cells changed.
                For intRow As Integer = 0 To Me.grdData.Rows.Count - 1
                    ' don't push any deleted temporary records as they won't have the actual filename
                    If Me.grdData.Rows(intRow).Cells(5).Value.ToString <> "" Then
                        ' convert to database 0/1 instead of no/yes
                        If Me.grdData.Rows(intRow).Cells(2).Value.ToString = "Yes" Then
                            strPI_Primary = "1"
                        Else
                            strPI_Primary = "0"
                        End If

                        ' ensure the row ID is 0 and also ignore rows deleted from the datagridview that were
                        ' not in the underlying database table
                        If CInt(Me.grdData.Rows(intRow).Cells(0).Value.ToString) = 0 And Not Me.grdData.Rows(intRow).Cells(5).Value.ToString.Contains("D") Then
                            strPI_SQL = "INSERT INTO v_Table_Pictures (pi_plant_id, pi_caption,pi_picture,pi_primary) values (" + _
                                Me._intID.ToString + ",'" + QA(Me.grdData.Rows(intRow).Cells(3).Value.ToString) + "','" + _
                                QA(Me.grdData.Rows(intRow).Cells(4).Value.ToString) + "'," + strPI_Primary + ") "

                            oleDBComm.CommandText = strPI_SQL
                            oleDBComm.ExecuteNonQuery()

                            intPictureCount += 1

                        ElseIf Me.grdData.Rows(intRow).Cells(5).Value.ToString.Contains("D") And CInt(Me.grdData.Rows(intRow).Cells(0).Value.ToString) <> 0 Then
                            ' need to delete this deleted record
                            strPI_SQL = "DELETE FROM v_Table_Pictures WHERE pi_id = " + Me.grdData.Rows(intRow).Cells(0).Value.ToString
                            oleDBComm.CommandText = strPI_SQL
                            oleDBComm.ExecuteNonQuery()

                            intPictureCount += 1
                        ElseIf CInt(Me.grdData.Rows(intRow).Cells(0).Value.ToString) <> 0 Then
                            ' update
                            strPI_SQL = "UPDATE v_Table_Pictures SET  " + _
                            "pi_primary = " + strPI_Primary + ",pi_caption = '" + QA(Me.grdData.Rows(intRow).Cells(3).Value.ToString) + _
                            "',pi_picture = '" + QA(Me.grdData.Rows(intRow).Cells(4).Value.ToString) + _
                            "' WHERE pi_id = " + Me.grdData.Rows(intRow).Cells(0).Value.ToString

                            oleDBComm.CommandText = strPI_SQL
                            oleDBComm.ExecuteNonQuery()

                            intPictureCount += 1
                        End If
                    End If
                Next

                ' The timestamp changes only when the UPDATE, a collection change or a picture
                ' write happened.
                If strSQL.Length > 0 Or intCollectionCount > 0 Or intPictureCount > 0 Then
                    ' the record has been modified 
                    ' update the lastupdated timestamp
                    Dim sSQL As String = "exec v_Update_Timestamp"
                    oleDBComm.CommandText = sSQL
                    oleDBComm.ExecuteNonQuery()
                End If

                ' commit all updates
                oleDBTran.Commit()

                ' Set after the commit. True only when the UPDATE string is empty and neither
                ' count was incremented.
                If strSQL.Length = 0 And intCollectionCount = 0 And intPictureCount = 0 Then
                    ' nothing has been updated
                    _NowtToDo = True
                Else
                    _NowtToDo = False
                End If

                Return True

            Catch ex As Exception
                ProcessError(ex, Me.Name, "EditRecord")
                Return False
            End Try
        End Using
    End Function


    ''' <summary>
    ''' Deletes the plant and its dependent rows in one transaction: pictures, collection links and
    ''' inspections first, then the plant row, then the timestamp update. Either all of them commit
    ''' or, on an exception, none do, and False is returned. Row counts are not checked, so an ID
    ''' with no rows still returns True.
    ''' </summary>
    Private Function DeleteRecord() As Boolean
        Using oleDBConn As New OleDbConnection(gstrConnectionString)
            Dim oleDBComm As New OleDbCommand

            Try
                oleDBConn.Open()
                Dim oleDBTran As OleDbTransaction = oleDBConn.BeginTransaction

                oleDBComm.Connection = oleDBConn
                oleDBComm.Transaction = oleDBTran

                ' delete from plant pictures table
                oleDBComm.CommandText = "DELETE FROM v_Table_Pictures WHERE pi_plant_id = " + Me._intID.ToString
                ' Child rows are removed before the plant row, and the plant's own row is deleted
                ' last.
                oleDBComm.ExecuteNonQuery()
                ' delete from collection table
                oleDBComm.CommandText = "delete from v_Table_PlantCollections where pc_PlantID = " + Me._intID.ToString
                oleDBComm.ExecuteNonQuery()
                ' delete from inspections table
                oleDBComm.CommandText = "delete from v_Table_Inspections where in_PlantID = " + Me._intID.ToString
                oleDBComm.ExecuteNonQuery()
                ' delete from plant table
                oleDBComm.CommandText = "delete from v_Table_Plants where pl_ID = " + Me._intID.ToString
                oleDBComm.ExecuteNonQuery()
                ' update the lastupdated timestamp
                Dim sSQL As String = "exec v_Update_Timestamp"
                oleDBComm.CommandText = sSQL
                ' Runs inside the same transaction, so the timestamp moves only when the deletes
                ' commit.
                oleDBComm.ExecuteNonQuery()

                ' commit all deletes
                oleDBTran.Commit()

                Return True

            Catch ex As Exception
                ProcessError(ex, Me.Name, "DeleteRecord")
                Return False
            End Try
        End Using

    End Function

End Class
