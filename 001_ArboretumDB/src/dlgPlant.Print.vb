' Suggests the next plant number for a block, tidies and checks what is typed into the block,
' family, genus, species and plant code controls, exports the plant shown in the form as an HTML
' page, and passes status changes to a separate dialog. Database work uses OleDb connections built
' from gstrConnectionString. The handlers that do database or validation work send exceptions to
' ProcessError with the form and handler names rather than letting them escape. The HTML export
' reads the form's controls first, then the latest inspection and its required work from the
' database, and it refuses to run while edits or picture changes are unsaved. Plant numbers follow
' gobjSettings: when leading zeroes are on, both the suggestion and the validated entry are padded
' with LPad to PlantNumberDigits.
Imports System.Data.OleDb
Imports System.Text

Partial Public Class dlgPlant
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills txtPlantCode with one more than the highest plant code stored for the selected block,
    ''' giving the user a number to accept or edit. A block must be chosen first because its
    ''' SelectedValue is the only input to the query.
    ''' </summary>
    Private Sub cmdNextPlantNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNextPlantNo.Click
        Dim oConnection As New OleDbConnection(gstrConnectionString)
        Dim strSQL As String

        Try
            ' With no block selected there is no BLOCKID value to send, so the user is warned,
            ' sent back to the block list, and nothing is queried.
            If IsNothing(cboBlock.SelectedItem) Then
                MessageBox.Show("Please select a block first.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                cboBlock.Focus()
                ' DoEvents lets pending window messages, including the focus change, be processed
                ' before the handler returns.
                My.Application.DoEvents()
                Exit Sub
            End If

            ' The stored procedure runs through an exec text command, and its single input is
            ' supplied below as an OleDb parameter instead of being joined into the SQL text.
            strSQL = "exec v_Get_MaxPlantCodeForBlock"

            Dim paramBlock As New OleDbParameter("BLOCKID", OleDbType.Integer, 4)
            ' The integer parameter gets the combo's SelectedValue, not its displayed text.
            paramBlock.Value = cboBlock.SelectedValue

            oConnection.Open()
            Dim oCommand As New OleDbCommand(strSQL, oConnection)
            oCommand.Parameters.Add(paramBlock)
            Dim oDR As OleDbDataReader = oCommand.ExecuteReader()
            Dim intPlantCodeMax As Integer = 0
            ' Only the first row is read, so the procedure is expected to return a single
            ' maxPlantCode value.
            oDR.Read()
            ' A block with no plants yet yields a null maximum, which is treated as 0, so the
            ' first suggestion is 1.
            If IsDBNull(oDR("maxPlantCode")) Then
                intPlantCodeMax = 0
            Else
                ' The value is passed through ToString before CInt. A padded text code such as
                ' "0041" would still convert, to 41, while a non-numeric one would throw and land
                ' in the Catch.
                intPlantCodeMax = CInt(oDR("maxPlantCode").ToString)
            End If
            ' Padding depends on the settings. Without it, a maximum of 41 simply gives "42".
            If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                ' With a stored maximum of 41 the suggestion is 42, padded to PlantNumberDigits.
                txtPlantCode.Text = LPad((intPlantCodeMax + 1).ToString, gobjSettings.PlantNumberDigits, "0")
            Else
                txtPlantCode.Text = (intPlantCodeMax + 1).ToString
            End If

            ' Focus moves to the code box so that its Validating handler runs when the user leaves
            ' it, normalising whatever they do with the suggestion.
            txtPlantCode.Focus()
        Catch oError As Exception
            ' The connection is closed here only if it got as far as opening.
            Call ProcessError(oError, Me.Name, "cmdNextPlantNo_Click")
            If oConnection.State <> ConnectionState.Closed Then
                oConnection.Close()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' While the drop-down list is open, any key press closes it, so typed characters edit the text
    ''' with the list collapsed.
    ''' </summary>
    Private Sub cboFamily_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboFamily.KeyDown
        If cboFamily.DroppedDown Then
            cboFamily.DroppedDown = False
        End If
    End Sub

    ''' <summary>
    ''' Rejects free text that does not exactly match one of the family items by clearing both the
    ''' text and the selection. FindStringExact returns -1 when nothing matches; for example,
    ''' "Rosac" against a list holding "Rosaceae" is cleared. e.Cancel is never set, so focus still
    ''' leaves the control, only with an empty value.
    ''' </summary>
    Private Sub cboFamily_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboFamily.Validating
        Try
            With cboFamily
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With
        Catch oError As Exception
            Call ProcessError(oError, Me.Name, "cboFamily_Validating")
        End Try
    End Sub

    ''' <summary>
    ''' Closes an open genus list on any key, like cboFamily_KeyDown.
    ''' </summary>
    Private Sub cboGenus_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboGenus.KeyDown
        If cboGenus.DroppedDown Then
            cboGenus.DroppedDown = False
        End If
    End Sub

    ''' <summary>
    ''' Uses the same exact-match rule as cboFamily_Validating: genus text not found in the list is
    ''' cleared along with the selection, and focus is allowed to move on.
    ''' </summary>
    Private Sub cboGenus_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboGenus.Validating
        Try
            With cboGenus
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With
        Catch oError As Exception
            Call ProcessError(oError, Me.Name, "cboGenus_Validating")
        End Try
    End Sub

#Region " WebPage "

    ''' <summary>
    ''' Builds an HTML report of the plant shown in the form, writes it to ArboretumDB.html in the
    ''' user's Documents folder and opens it with the default program for .html files. Plant values
    ''' come straight from the controls, so the report only matches the database when nothing is
    ''' unsaved, and both checks below stop early otherwise.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Dim oConnection As New OleDbConnection(gstrConnectionString)
        Dim oDR As OleDbDataReader ' the reader we use to extract the data.

        Try
            ' isDirty covers the form fields, while picture changes are tracked separately in
            ' _PicturesChanged, so both must be clear before exporting.
            If isDirty() Then
                MessageBox.Show("There are unsaved Changes. Please save the changes before creating a web page.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            If _PicturesChanged Then
                MessageBox.Show("There are unsaved Changes. Please save the changes before creating a web page.", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            Dim sbHTML As New StringBuilder
            With sbHTML

                ' The page starts with the shared header text from gobjSettings.html_top. This
                ' method writes no opening body or html tag of its own but closes both at the end.
                .Append(gobjSettings.html_top("Plant"))

                ' Every table row uses five columns: label, value, a narrow spacer, label, value.
                ' Full-width values take colspan 4 after their label, and blank separator rows
                ' take colspan 5.
                .AppendLine("       <table>")

                ' The block text is split on spaces, and its first token is used as the block
                ' code. For a block shown as "B3 - North Bank" with plant code 0042 and sub-code
                ' a, the reference becomes "B3 - 0042 / a"; without a sub-code it is "B3 - 0042".
                Dim strBlock() As String = cboBlock.Text.Split(" "c)
                Dim strRef As String = strBlock(0) & " - " & txtPlantCode.Text
                If txtPlantSubCode.Text.Length > 0 Then
                    strRef &= " / " & txtPlantSubCode.Text
                End If

                .AppendLine("           <tr>")
                .AppendLine("               <td valign=""top"">Plant Ref:</td>")
                .AppendLine("               <td valign=""top"" colspan=""4"">" & strRef & "</td>")
                .AppendLine("           </tr>")

                .AppendLine("           <tr>")
                .AppendLine("               <td valign=""top"">Block:</td>")
                ' Removing "B3 - " from the same block text leaves only the block name, "North
                ' Bank" in the example above.
                .AppendLine("               <td valign=""top"" colspan=""4"">" & cboBlock.Text.Replace(strBlock(0) & " - ", "") & "</td>")
                .AppendLine("           </tr>")

                .AppendLine("           <tr>")
                .AppendLine("               <td valign=""top"">Family:</td>")
                .AppendLine("               <td valign=""top"">" & cboFamily.Text & "</td>")
                .AppendLine("               <td valign=""top"">&nbsp;&nbsp;</td>")
                .AppendLine("               <td valign=""top"">Country:</td>")
                .AppendLine("               <td valign=""top"">" & txtCountry.Text & "</td>")
                .AppendLine("           </tr>")

                .AppendLine("           <tr>")
                .AppendLine("               <td valign=""top"">Genus:</td>")
                .AppendLine("               <td valign=""top"">" & cboGenus.Text & "</td>")
                .AppendLine("               <td valign=""top"">&nbsp;&nbsp;</td>")
                .AppendLine("               <td valign=""top"">Plant Source:</td>")
                .AppendLine("               <td valign=""top"">" & txtStock.Text & "</td>")
                .AppendLine("           </tr>")

                .AppendLine("           <tr>")
                .AppendLine("               <td valign=""top"">Species:</td>")
                .AppendLine("               <td valign=""top"">" & cboSpecies.Text & "</td>")
                .AppendLine("               <td valign=""top"">&nbsp;&nbsp;</td>")
                .AppendLine("               <td valign=""top"">Plant Cost:</td>")
                .AppendLine("               <td valign=""top"">" & txtCost.Text & "</td>")
                .AppendLine("           </tr>")

                .AppendLine("           <tr>")
                .AppendLine("               <td valign=""top"">Subspecies:</td>")
                .AppendLine("               <td valign=""top"">" & txtSubSpecies.Text & "</td>")
                .AppendLine("               <td valign=""top"">&nbsp;&nbsp;</td>")
                .AppendLine("               <td valign=""top"">Propagation:</td>")
                .AppendLine("               <td valign=""top"">" & txtPropagation.Text & "</td>")
                .AppendLine("           </tr>")

                .AppendLine("           <tr>")
                .AppendLine("               <td valign=""top"">Cultivar:</td>")
                .AppendLine("               <td valign=""top"">" & txtCultivar.Text & "</td>")
                .AppendLine("               <td valign=""top"">&nbsp;&nbsp;</td>")
                .AppendLine("               <td valign=""top"">GPS:</td>")
                .AppendLine("               <td valign=""top"">" & txtGPS.Text & "</td>")
                .AppendLine("           </tr>")

                ' A row with an empty two-column cell keeps the right-hand label and value aligned
                ' when the left side has nothing to show.
                .AppendLine("           <tr>")
                .AppendLine("               <td valign=""top"" colspan=""2""></td>")
                .AppendLine("               <td valign=""top"">&nbsp;&nbsp;</td>")
                .AppendLine("               <td valign=""top"">Accession:</td>")
                .AppendLine("               <td valign=""top"">" & txtAccession.Text & "</td>")
                .AppendLine("           </tr>")

                .AppendLine("           <tr>")
                .AppendLine("               <td valign=""top"">Class:</td>")
                .AppendLine("               <td valign=""top"">" & lblClassification.Text & "</td>")
                .AppendLine("               <td valign=""top"">&nbsp;&nbsp;</td>")
                .AppendLine("               <td valign=""top"">BGI Accession:</td>")
                .AppendLine("               <td valign=""top"">" & txtBGIAccession.Text & "</td>")
                .AppendLine("           </tr>")

                .AppendLine("           <tr>")
                .AppendLine("               <td valign=""top"">Common Name:</td>")
                .AppendLine("               <td valign=""top"">" & txtCommonName.Text & "</td>")
                .AppendLine("               <td valign=""top"">&nbsp;&nbsp;</td>")
                .AppendLine("               <td valign=""top"">Text Ref:</td>")
                .AppendLine("               <td valign=""top"">" & cboSourceRef.Text & "</td>")
                .AppendLine("           </tr>")

                .AppendLine("           <tr>")
                .AppendLine("               <td valign=""top"">Old Name:</td>")
                .AppendLine("               <td valign=""top"" colspan=""4"">" & txtOldName.Text & "</td>")
                .AppendLine("           </tr>")

                .AppendLine("           <tr>")
                .AppendLine("               <td valign=""top"">Parentage:</td>")
                .AppendLine("               <td valign=""top"" colspan=""4"">" & txtParentage.Text & "</td>")
                .AppendLine("           </tr>")

                .AppendLine("           <tr>")
                .AppendLine("               <td valign=""top"" colspan=""5"">&nbsp;</td>")
                .AppendLine("           </tr>")

                .AppendLine("           <tr>")
                .AppendLine("               <td valign=""top"">Where Collected:</td>")
                .AppendLine("               <td valign=""top"" colspan=""4"">" & txtWhereCollected.Text & "</td>")
                .AppendLine("           </tr>")

                .AppendLine("           <tr>")
                .AppendLine("               <td valign=""top"">Altitude Found:</td>")
                .AppendLine("               <td valign=""top"">" & txtAltitudeFound.Text & "</td>")
                .AppendLine("               <td valign=""top"">&nbsp;&nbsp;</td>")
                .AppendLine("               <td valign=""top"">Soil Type:</td>")
                .AppendLine("               <td valign=""top"">" & cboSoilType.Text & "</td>")
                .AppendLine("           </tr>")

                .AppendLine("           <tr>")
                .AppendLine("               <td valign=""top"">Climate Zone:</td>")
                .AppendLine("               <td valign=""top"">" & cboClimateZone.Text & "</td>")
                .AppendLine("               <td valign=""top"">&nbsp;&nbsp;</td>")
                .AppendLine("               <td valign=""top"">Vegetation Region:</td>")
                .AppendLine("               <td valign=""top"">" & cboVegetationRegion.Text & "</td>")
                .AppendLine("           </tr>")

                .AppendLine("           <tr>")
                .AppendLine("               <td valign=""top"">Environment<br/>Notes:</td>")
                .AppendLine("               <td valign=""top"" colspan=""4"">" & txtEnvironmentNotes.Text & "</td>")
                .AppendLine("           </tr>")

                .AppendLine("           <tr>")
                .AppendLine("               <td valign=""top"" colspan=""5"">&nbsp;</td>")
                .AppendLine("           </tr>")

                ' Only checked collections are listed, one per line separated by <br/>. When none
                ' are checked, the whole collections row and its spacer are left out.
                Dim sbCollectionList As New StringBuilder
                For intLoop As Integer = 0 To clbCollections.Items.Count - 1
                    If clbCollections.GetItemChecked(intLoop) Then
                        sbCollectionList.AppendLine(clbCollections.GetItemText(clbCollections.Items(intLoop)) & "<br/>")
                    End If
                Next
                If sbCollectionList.ToString.Length > 0 Then
                    .AppendLine("           <tr>")
                    .AppendLine("               <td valign=""top"">Plant is in the following collections:</td>")
                    .AppendLine("               <td valign=""top"" colspan=""4"">" & sbCollectionList.ToString & "</td>")
                    .AppendLine("           </tr>")

                    .AppendLine("           <tr>")
                    .AppendLine("               <td valign=""top"" colspan=""5"">&nbsp;</td>")
                    .AppendLine("           </tr>")
                End If

                .AppendLine("           <tr>")
                .AppendLine("               <td valign=""top"">Description:</td>")
                .AppendLine("               <td valign=""top"" colspan=""4"">" & txtDescription.Text & "</td>")
                .AppendLine("           </tr>")

                .AppendLine("           <tr>")
                .AppendLine("               <td valign=""top"">Notes:</td>")
                .AppendLine("               <td valign=""top"" colspan=""4"">" & txtNotes.Text & "</td>")
                .AppendLine("           </tr>")

                .AppendLine("           <tr>")
                .AppendLine("               <td valign=""top"" colspan=""5"">&nbsp;</td>")
                .AppendLine("           </tr>")

                ' now we need the inspection data.
                oConnection.Open()
                ' The view holds only the latest inspection, and it is filtered here on the
                ' plant's _intID.
                Dim strSQL As String = "SELECT * FROM v_List_InspectionLatestOnly WHERE in_PlantID = " & _intID.ToString

                Dim oCommand As New OleDbCommand(strSQL, oConnection)
                Dim paramVarZeroes As New OleDbParameter("VARZEROES", OleDbType.Integer, 4)
                paramVarZeroes.Value = gobjSettings.PlantNumberDigits
                oCommand.Parameters.Add(paramVarZeroes)

                oDR = oCommand.ExecuteReader()

                ' With no inspection row, the inspection, required-work and notes rows are all
                ' replaced by a single "No Inspections have been recorded." row.
                If oDR.HasRows Then
                    oDR.Read()
                    ' The inspection id is kept in a local because the reader is closed before the
                    ' required-work query, which selects on it.
                    Dim intInspectionID As Integer = CInt(oDR("in_ID").ToString)

                    ' we got an inspection so do the next bits.
                    Dim strTemp As String = oDR("in_Height").ToString
                    ' A null measurement converts to an empty string and stays blank. Otherwise it
                    ' is parsed as a Decimal and formatted with the height mask; with a mask of
                    ' "0.00", for example, 12.5 becomes "12.50". Girth, diameter and crown values
                    ' below follow the same pattern with their own masks.
                    If strTemp.Length > 0 Then
                        strTemp = CDec(strTemp).ToString(gobjSettings.HeightDecimalPlacesMask)
                    End If
                    .AppendLine("           <tr>")
                    .AppendLine("               <td valign=""top"">Insp. Date:</td>")
                    ' The inspection date goes through CDate with no null check, so this row
                    ' assumes in_Date is always set. A null would raise an error handled in the
                    ' Catch, and no page would be written.
                    .AppendLine("               <td valign=""top"">" & CDate(oDR("in_Date").ToString).ToString("d") & "</td>")
                    .AppendLine("               <td valign=""top"">&nbsp;&nbsp;</td>")
                    .AppendLine("               <td valign=""top"">Height:</td>")
                    .AppendLine("               <td valign=""top"">" & strTemp & "</td>")
                    .AppendLine("           </tr>")

                    strTemp = oDR("in_Girth").ToString
                    If strTemp.Length > 0 Then
                        strTemp = CDec(strTemp).ToString(gobjSettings.GirthDecimalPlacesMask)
                    End If
                    .AppendLine("           <tr>")
                    .AppendLine("               <td valign=""top"">Age Class:</td>")
                    .AppendLine("               <td valign=""top"">" & oDR("ac_Name").ToString & "</td>")
                    .AppendLine("               <td valign=""top"">&nbsp;&nbsp;</td>")
                    .AppendLine("               <td valign=""top"">Girth:</td>")
                    .AppendLine("               <td valign=""top"">" & strTemp & "</td>")
                    .AppendLine("           </tr>")

                    strTemp = oDR("in_Diameter").ToString
                    If strTemp.Length > 0 Then
                        strTemp = CDec(strTemp).ToString(gobjSettings.DiameterDecimalPlacesMask)
                    End If
                    .AppendLine("           <tr>")
                    .AppendLine("               <td valign=""top"">Condition:</td>")
                    .AppendLine("               <td valign=""top"">" & oDR("co_Name").ToString & "</td>")
                    .AppendLine("               <td valign=""top"">&nbsp;&nbsp;</td>")
                    .AppendLine("               <td valign=""top"">Diameter:</td>")
                    .AppendLine("               <td valign=""top"">" & strTemp & "</td>")
                    .AppendLine("           </tr>")

                    .AppendLine("           <tr>")
                    .AppendLine("               <td valign=""top"">Life Exp.:</td>")
                    .AppendLine("               <td valign=""top"">" & oDR("in_LifeExpectancy").ToString & "</td>")
                    .AppendLine("               <td valign=""top"">&nbsp;&nbsp;</td>")
                    .AppendLine("               <td valign=""top"">Multi-Stemmed:</td>")
                    .AppendLine("               <td valign=""top"">" & oDR("Multistemmed").ToString & "</td>")
                    .AppendLine("           </tr>")

                    ' All four crown spread readings and the crown clearance share
                    ' CrownDecimalPlacesMask, whereas height, girth and diameter each have their
                    ' own mask.
                    strTemp = oDR("in_CrownSpreadNorth").ToString
                    If strTemp.Length > 0 Then
                        strTemp = CDec(strTemp).ToString(gobjSettings.CrownDecimalPlacesMask)
                    End If
                    .AppendLine("           <tr>")
                    .AppendLine("               <td valign=""top"">Category:</td>")
                    .AppendLine("               <td valign=""top"">" & oDR("in_Category").ToString & "</td>")
                    .AppendLine("               <td valign=""top"">&nbsp;&nbsp;</td>")
                    .AppendLine("               <td valign=""top"">CS (N):</td>")
                    .AppendLine("               <td valign=""top"">" & strTemp & "</td>")
                    .AppendLine("           </tr>")

                    strTemp = oDR("in_CrownSpreadEast").ToString
                    If strTemp.Length > 0 Then
                        strTemp = CDec(strTemp).ToString(gobjSettings.CrownDecimalPlacesMask)
                    End If
                    .AppendLine("           <tr>")
                    .AppendLine("               <td valign=""top"">Dead:</td>")
                    .AppendLine("               <td valign=""top"">" & oDR("dead").ToString & "</td>")
                    .AppendLine("               <td valign=""top"">&nbsp;&nbsp;</td>")
                    .AppendLine("               <td valign=""top"">CS (E):</td>")
                    .AppendLine("               <td valign=""top"">" & strTemp & "</td>")
                    .AppendLine("           </tr>")

                    strTemp = oDR("in_CrownSpreadSouth").ToString
                    If strTemp.Length > 0 Then
                        strTemp = CDec(strTemp).ToString(gobjSettings.CrownDecimalPlacesMask)
                    End If
                    .AppendLine("           <tr>")
                    .AppendLine("               <td valign=""top"">Labelled:</td>")
                    .AppendLine("               <td valign=""top"">" & oDR("label").ToString & "</td>")
                    .AppendLine("               <td valign=""top"">&nbsp;&nbsp;</td>")
                    .AppendLine("               <td valign=""top"">CS (S):</td>")
                    .AppendLine("               <td valign=""top"">" & strTemp & "</td>")
                    .AppendLine("           </tr>")

                    strTemp = oDR("in_CrownSpreadWest").ToString
                    If strTemp.Length > 0 Then
                        strTemp = CDec(strTemp).ToString(gobjSettings.CrownDecimalPlacesMask)
                    End If
                    .AppendLine("           <tr>")
                    .AppendLine("               <td valign=""top"" colspan=""2""></td>")
                    .AppendLine("               <td valign=""top"">&nbsp;&nbsp;</td>")
                    .AppendLine("               <td valign=""top"">CS (W):</td>")
                    .AppendLine("               <td valign=""top"">" & strTemp & "</td>")
                    .AppendLine("           </tr>")

                    strTemp = oDR("in_HeightOfCrownClearance").ToString
                    If strTemp.Length > 0 Then
                        strTemp = CDec(strTemp).ToString(gobjSettings.CrownDecimalPlacesMask)
                    End If
                    .AppendLine("           <tr>")
                    .AppendLine("               <td valign=""top"" colspan=""2""></td>")
                    .AppendLine("               <td valign=""top"">&nbsp;&nbsp;</td>")
                    .AppendLine("               <td valign=""top"">C Clearance:</td>")
                    .AppendLine("               <td valign=""top"">" & strTemp & "</td>")
                    .AppendLine("           </tr>")

                    .AppendLine("           <tr>")
                    .AppendLine("               <td valign=""top"" colspan=""5"">&nbsp;</td>")
                    .AppendLine("           </tr>")

                    .AppendLine("           <tr>")
                    .AppendLine("               <td valign=""top"">Risk Assessment:</td>")
                    ' Unlike the inspection date, the last risk inspection date may be null. It is
                    ' tested first, and an empty cell is written in that case.
                    If IsDBNull(oDR("in_LastRiskInspection")) Then
                        .AppendLine("               <td valign=""top""></td>")
                    Else
                        .AppendLine("               <td valign=""top"">" & CDate(oDR("in_LastRiskInspection").ToString).ToString("d") & "</td>")
                    End If

                    .AppendLine("               <td valign=""top"">&nbsp;&nbsp;</td>")
                    .AppendLine("               <td valign=""top"">Inspected By:</td>")
                    .AppendLine("               <td valign=""top"">" & oDR("in_RiskInspectedBy").ToString & "</td>")
                    .AppendLine("           </tr>")
                    .AppendLine("           <tr>")
                    .AppendLine("               <td valign=""top"">Zoning:</td>")
                    .AppendLine("               <td valign=""top"">" & oDR("Zoning").ToString & "</td>")
                    .AppendLine("               <td valign=""top"">&nbsp;&nbsp;</td>")
                    .AppendLine("               <td valign=""top"">Risk Acceptability:</td>")
                    .AppendLine("               <td valign=""top"">" & oDR("RiskAcceptability").ToString & "</td>")
                    .AppendLine("           </tr>")
                    .AppendLine("           <tr>")
                    .AppendLine("               <td valign=""top"">Inspection Type:</td>")
                    .AppendLine("               <td valign=""top"">" & oDR("InspectionType").ToString & "</td>")
                    .AppendLine("               <td valign=""top"">&nbsp;&nbsp;</td>")
                    .AppendLine("               <td valign=""top"" colspan=""2""></td>")
                    .AppendLine("           </tr>")

                    ' Notes, timeframe and work comment are copied out now because the reader is
                    ' closed before the next command runs on the same connection, and its columns
                    ' cannot be read once closed. The copies are written to the page after the
                    ' required-work rows.
                    strTemp = oDR("in_Notes").ToString
                    Dim strTimeframe As String = oDR("tf_Description").ToString
                    Dim strWorkComment As String = oDR("in_WorkComment").ToString

                    ' get required work.
                    oDR.Close()

                    ' Required work for the inspection found above is read one row at a time. Each
                    ' row becomes "code - description" followed by <br/>, and all of them go into
                    ' a single cell.
                    strSQL = "SELECT * FROM v_Get_RequiredWorkForPlant"
                    Dim paramInspID As New OleDbParameter("INSPID", OleDbType.Integer, 4)
                    paramInspID.Value = intInspectionID

                    oCommand = New OleDbCommand(strSQL, oConnection)
                    oCommand.Parameters.Add(paramInspID)
                    oDR = oCommand.ExecuteReader()

                    Dim sbRequiredWork As New StringBuilder
                    While oDR.Read
                        sbRequiredWork.AppendLine(oDR("rw_code").ToString & " - " & oDR("rw_description").ToString & "<br/>")
                    End While

                    oDR.Close()

                    .AppendLine("           <tr>")
                    .AppendLine("               <td valign=""top"" colspan=""5"">&nbsp;</td>")
                    .AppendLine("           </tr>")

                    .AppendLine("           <tr>")
                    .AppendLine("               <td valign=""top"">Required Work:</td>")
                    .AppendLine("               <td valign=""top"" colspan=""4"">" & sbRequiredWork.ToString & "</td>")
                    .AppendLine("           </tr>")
                    .AppendLine("           <tr>")
                    .AppendLine("               <td valign=""top"">Timeframe:</td>")
                    .AppendLine("               <td valign=""top"" colspan=""4"">" & strTimeframe & "</td>")
                    .AppendLine("           </tr>")
                    .AppendLine("           <tr>")
                    .AppendLine("               <td valign=""top"">Work Comment:</td>")
                    .AppendLine("               <td valign=""top"" colspan=""4"">" & strWorkComment & "</td>")
                    .AppendLine("           </tr>")
                    .AppendLine("           <tr>")
                    .AppendLine("               <td valign=""top"" colspan=""5"">&nbsp;</td>")
                    .AppendLine("           </tr>")

                    .AppendLine("           <tr>")
                    .AppendLine("               <td valign=""top"">Inspection<br/>Notes:</td>")
                    ' At this point strTemp holds the inspection notes copied before the reader
                    ' was closed, not a measurement.
                    .AppendLine("               <td valign=""top"" colspan=""4"">" & strTemp & "</td>")
                    .AppendLine("           </tr>")

                Else
                    .AppendLine("           <tr>")
                    .AppendLine("               <td valign=""top"" colspan=""5"">No Inspections have been recorded.</td>")
                    .AppendLine("           </tr>")

                    .AppendLine("           <tr>")
                    .AppendLine("               <td valign=""top"" colspan=""5"">&nbsp;</td>")
                    .AppendLine("           </tr>")
                End If

                If grdData.RowCount > 0 Then
                    For Each oRow As DataGridViewRow In grdData.Rows
                        .AppendLine("           <tr>")
                        .AppendLine("               <td valign=""top"" colspan=""5""><img src = ""file:///" & oRow.Cells(4).Value.ToString.Replace("\", "/") & """ /><br/>" & oRow.Cells(3).Value.ToString & "</td>")
                        .AppendLine("           </tr>")
                    Next
                End If

                .AppendLine("       </table>")

                ' The footer stamps the current date in short format and then closes the body and
                ' html elements.
                .AppendLine("       <p>Printed: " & Now().ToShortDateString & "</p>")
                .AppendLine("   </body>")
                .AppendLine("</html>")

            End With

            ' now we need to create a webpage.

            Dim strFilename As String = ""
            With My.Computer.FileSystem
                ' The same file name is used every time, and WriteAllText is called with append
                ' set to False, so each export overwrites the previous page.
                strFilename = .SpecialDirectories.MyDocuments & "\ArboretumDB.html"
                .WriteAllText(strFilename, sbHTML.ToString, False)
                ' Process.Start on a file path opens it with whatever program the system
                ' associates with .html files.
                Call System.Diagnostics.Process.Start(strFilename)
            End With

        Catch oError As Exception
            Call ProcessError(oError, Me.Name, "cmdPrint_Click")
        Finally
            ' Finally runs whether the export succeeded, returned early or failed. The connection
            ' may still be closed here when the handler exited before opening it.
            If oConnection.State <> ConnectionState.Closed Then
                oConnection.Close()
            End If
        End Try


    End Sub

#End Region

    ''' <summary>
    ''' Normalises the plant code when focus leaves the box. An empty box is accepted. A numeric
    ''' entry is rewritten through CInt, so "007" becomes "7", and with leading zeroes on and
    ''' PlantNumberDigits of 4 it becomes "0007". Non-numeric input beeps, selects the text and
    ''' cancels validation so focus stays in the box.
    ''' </summary>
    Private Sub txtPlantCode_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPlantCode.Validating
        Try
            With txtPlantCode
                ' Trimming first means " 12 " is treated as 12, and a box holding only spaces
                ' counts as empty.
                .Text = .Text.Trim
                If .Text = "" Then Exit Sub

                ' IsNumeric also accepts decimals, and CInt rounds a tie to the nearest even
                ' integer, so "2.5" becomes "2" and "3.5" becomes "4". A number beyond Integer
                ' range makes CInt throw, which goes to ProcessError without cancelling
                ' validation.
                If IsNumeric(.Text) Then
                    .Text = CInt(.Text).ToString
                    If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                        .Text = LPad(.Text, gobjSettings.PlantNumberDigits, "0")
                    End If
                Else
                    Beep()
                    .SelectAll()
                    e.Cancel = True
                End If
            End With
        Catch oError As Exception
            Call ProcessError(oError, Me.Name, "txtPlantCode_Validating")
        End Try
    End Sub

    ''' <summary>
    ''' Closes an open species list on any key, as for family and genus.
    ''' </summary>
    Private Sub cboSpecies_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboSpecies.KeyDown
        If cboSpecies.DroppedDown Then
            cboSpecies.DroppedDown = False
        End If
    End Sub

    ''' <summary>
    ''' Applies the same key handling to the block list.
    ''' </summary>
    Private Sub cboBlock_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboBlock.KeyDown
        If cboBlock.DroppedDown Then
            cboBlock.DroppedDown = False
        End If
    End Sub

    ''' <summary>
    ''' Block text that does not match an item exactly is cleared along with the selection.
    ''' cmdNextPlantNo_Click then finds no SelectedItem and asks the user to pick a block.
    ''' </summary>
    Private Sub cboBlock_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboBlock.Validating
        Try
            With cboBlock
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With
        Catch oError As Exception
            Call ProcessError(oError, Me.Name, "cboBlock_Validating")
        End Try
    End Sub

#Region " Status History "

    ''' <summary>
    ''' Opens dlgChangeStatus with the current _intPlantStatus. Only when that dialog returns OK and
    ''' ChangeStatus then returns True does this form close with DialogResult.OK. If the user
    ''' cancels, or ChangeStatus returns False, the plant dialog stays open.
    ''' </summary>
    Private Sub cmdChangePlantStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChangePlantStatus.Click
        Try

            ' show the dialogue box
            Dim oChangeStatus As New dlgChangeStatus

            If oChangeStatus.ShowMe(_intPlantStatus) = DialogResult.OK Then
                If ChangeStatus() Then
                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                End If
            End If

        Catch oError As Exception
            Call ProcessError(oError, Me.Name, "cmdChangePlantStatus_Click")
        End Try
    End Sub

#End Region


End Class
