' Exports plant records to a CSV file, with columns chosen from a checklist and an optional plant
' collection whose members are flagged in an extra Highlight column. On load, the dialog restores
' the ticked columns and collection name saved by the previous export. On export, it saves them
' again, both in gobjSettings and in the registry. It then builds a SELECT from the ticked
' captions, runs it over OleDb with two parameters, buffers the whole file in a StringBuilder and
' writes it in one go. The collection combo is validated so its text is either an exact list entry
' or blank, and the export relies on that to decide whether to add the Highlight column.
Imports System.Data.OleDb
Imports System.IO

Public Class dlgExportAll

    ''' <summary>
    ''' Only closes the dialog with an OK result; no data is written here, since exporting is done
    ''' by cmdExport_Click.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try

            Me.DialogResult = Windows.Forms.DialogResult.OK

            Me.Close()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdOK_Click")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Runs the whole export in order: choose a file, turn ticked captions into query columns, save
    ''' the choices, query, format rows, and write the file.
    ''' </summary>
    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click

        'Gather data and output as CSV
        'Local variables
        Dim objConnection As New OleDbConnection(gstrConnectionString)

        ' Key of the chosen collection, passed as the second query parameter; it stays 0 when no
        ' collection is chosen.
        Dim lngPCID As Integer
        Dim strSQLString As String
        Dim objDataReader As Global.System.Data.OleDb.OleDbDataReader
        Dim strSaveFilePath As String = ""

        Try

            ' Lets pending window messages run so the form repaints before the save dialog opens.
            My.Application.DoEvents()

            'Open database connection
            objConnection.Open()

            'Get Plant Collection ID
            ' check to see if a Collection has been selected
            ' if yes return the collection key value
            ' if not assign 0
            lngPCID = 0

            'Get the file to export to
            mdiMain.SaveFileDialog.Filter = "CSV (Comma delimited) (*.csv)|*.csv"
            mdiMain.SaveFileDialog.Title = "Export File to"
            mdiMain.SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            mdiMain.SaveFileDialog.FileName = "ExportAllPlants"
            ' Cancelling leaves without touching any file or setting; the Finally block still
            ' closes the already opened connection.
            If mdiMain.SaveFileDialog.ShowDialog() = DialogResult.Cancel Then Exit Sub

            My.Application.DoEvents()

            'Get the selected file name including the path
            strSaveFilePath = mdiMain.SaveFileDialog.FileName

            Dim strSelectedField As String = ""
            Dim strSelectedFields As String = ""
            Dim strComboHeaders As String = ""
            Dim strQueryFields As String = ""
            Dim intColCounter As Integer = 0

            ' Each ticked item is appended to the header, the query column list and the column
            ' count in the same pass, so header order matches reader ordinals 0 to intColCounter -
            ' 1.
            For i = 0 To clbColumns.Items.Count - 1
                If clbColumns.GetItemCheckState(i) = CheckState.Checked Then

                    strSelectedField = clbColumns.Items(i).ToString
                    ' Builds the saved-columns string, for example ticking Block then Genus gives
                    ' "~Block~Genus", which is closed with a final "~" after the loop.
                    strSelectedFields = strSelectedFields & "~" & strSelectedField
                    ' Every header is quoted and followed by a comma, so each CSV line ends with a
                    ' trailing comma.
                    strComboHeaders = strComboHeaders & Chr(34) & strSelectedField & Chr(34) & ","
                    intColCounter += 1

                    'Get sql text for Query
                    Select Case strSelectedField
                        ' Maps each checklist caption to an unqualified column name of the joined
                        ' views; the names are used as-is in the SELECT list.
                        Case "Plant Ref"
                            strQueryFields = strQueryFields & "Plant_Ref,"
                        Case "Plant Ref Sorted"
                            strQueryFields = strQueryFields & "Plant_Ref_Sorted,"
                        Case "Block"
                            strQueryFields = strQueryFields & "bl_Name,"
                        Case "Family"
                            strQueryFields = strQueryFields & "fa_Name,"
                        Case "Genus"
                            strQueryFields = strQueryFields & "ge_GenusName,"
                        Case "Species"
                            strQueryFields = strQueryFields & "pl_Species,"
                        Case "Subspecies"
                            strQueryFields = strQueryFields & "pl_SubSpecies,"
                        Case "Cultivar"
                            strQueryFields = strQueryFields & "pl_Cultivar,"
                        Case "Botanical Name"
                            strQueryFields = strQueryFields & "BotanicalName,"
                        Case "Common Name"
                            strQueryFields = strQueryFields & "pl_CommonName,"
                        Case "AccessionRef"
                            strQueryFields = strQueryFields & "pl_accessionRef,"
                        Case "Country"
                            strQueryFields = strQueryFields & "pl_CountryOfOrigin,"
                        Case "BGI Accession"
                            strQueryFields = strQueryFields & "pl_BGIAccessionNumber,"
                        Case "Authority"
                            strQueryFields = strQueryFields & "pl_Authority,"
                        Case "Text Ref"
                            strQueryFields = strQueryFields & "pl_SourceRef,"
                        Case "Source"
                            strQueryFields = strQueryFields & "pl_StockPlants,"
                        Case "Status"
                            strQueryFields = strQueryFields & "ps_Description,"
                        Case "Where Collected"
                            strQueryFields = strQueryFields & "pl_WhereCollected,"
                        Case "Altitude Found"
                            strQueryFields = strQueryFields & "pl_AltitudeFound,"
                        Case "Soil Type"
                            strQueryFields = strQueryFields & "so_name,"
                        Case "Climate Zone"
                            strQueryFields = strQueryFields & "cz_name,"
                        Case "Veg. Region"
                            strQueryFields = strQueryFields & "vr_name,"
                        Case "Insp Date"
                            strQueryFields = strQueryFields & "in_Date,"
                        Case "Dead"
                            strQueryFields = strQueryFields & "dead,"
                        Case "Labelled"
                            strQueryFields = strQueryFields & "label,"
                        Case "Age Class"
                            strQueryFields = strQueryFields & "ac_Name,"
                        Case "Condition"
                            strQueryFields = strQueryFields & "co_Name,"
                        Case "Life Exp"
                            strQueryFields = strQueryFields & "in_LifeExpectancy,"
                        Case "Category"
                            strQueryFields = strQueryFields & "in_Category,"
                        Case "Height"
                            strQueryFields = strQueryFields & "in_Height,"
                        Case "Girth"
                            strQueryFields = strQueryFields & "in_Girth,"
                        Case "Diameter"
                            strQueryFields = strQueryFields & "in_Diameter,"
                        Case "M/S"
                            strQueryFields = strQueryFields & "MultiStemmed,"
                        Case "Crown (N)"
                            strQueryFields = strQueryFields & "in_CrownSpreadNorth,"
                        Case "Crown (E)"
                            strQueryFields = strQueryFields & "in_CrownSpreadEast,"
                        Case "Crown (S)"
                            strQueryFields = strQueryFields & "in_CrownSpreadSouth,"
                        Case "Crown (W)"
                            strQueryFields = strQueryFields & "in_CrownSpreadWest,"
                        Case "Height of CC"
                            strQueryFields = strQueryFields & "in_HeightOfCrownClearance,"
                        Case "GPS"
                            strQueryFields = strQueryFields & "pl_GPS,"
                    End Select
                End If
            Next

            ' With nothing ticked, the method exits before deleting any file or saving settings.
            If strQueryFields = "" Then
                MessageBox.Show("Please select at least one item to export")
                Exit Sub
            End If

            ' Removes an existing file of the same name before the new one is written.
            If My.Computer.FileSystem.FileExists(strSaveFilePath) Then My.Computer.FileSystem.DeleteFile(strSaveFilePath)

            'Add plant id column
            strQueryFields = strQueryFields & "pc_PlantID "

            'Close the selected fields string
            strSelectedFields = strSelectedFields & "~"

            'Add highlight column into combo headers string
            If Not cboCollections.Text = "" Then
                ' The Highlight header is added only when a collection is chosen, matching the
                ' extra value written per row below.
                strComboHeaders = strComboHeaders & Chr(34) & "Highlight" & Chr(34) & ","
            End If

            'Capture column headers and store settings for next time
            gobjSettings.ExportAllColumns = strSelectedFields
            ' Settings are stored before the query runs, so the choices persist even if the export
            ' later fails.
            SaveSetting("ArboretumDB", "Settings", "ExportAllColumns", strSelectedFields)

            gobjSettings.ExportCollectionName = cboCollections.Text
            SaveSetting("ArboretumDB", "Settings", "ExportCollectionName", cboCollections.Text)

            Me.UseWaitCursor = True

            Dim sb As New System.Text.StringBuilder()

            'Set up headers
            sb.AppendLine(strComboHeaders)


            'Get the plant collection if there is one
            If cboCollections.Text = "" Then
                lngPCID = 0
            Else
                ' Uses the bound key of the selected collection; the Validating handler keeps
                ' non-blank text tied to a listed item.
                lngPCID = CInt(cboCollections.SelectedValue.ToString())
            End If

            'Create sql query text
            strSQLString = "SELECT " & strQueryFields

            ' pc_PlantID was appended last to the column list, so it sits after the ticked columns
            ' and is read by name rather than by ordinal.
            strSQLString = strSQLString & "FROM v_List_Plant "

            ' A LEFT JOIN keeps every plant, and pc_PlantID is null for plants the collection view
            ' does not return.
            strSQLString = strSQLString & "LEFT JOIN v_Utility_PlantsInCollection "
            strSQLString = strSQLString & "on v_List_Plant.pl_ID = v_Utility_PlantsInCollection.pc_PlantID "

            ' When the box is ticked, only rows whose dead value is an empty string are exported.
            If chkDead.Checked = True Then strSQLString = strSQLString & "where dead = '' "

            Dim objCommand = New OleDbCommand(strSQLString, objConnection)
            Dim newPara As OleDbParameter
            ' OleDb binds parameters by position, not by name, so the order of these two Add calls
            ' decides which value each receives: plant number digits first, then the collection
            ' key.
            newPara = New OleDbParameter("VARZEROES", OleDbType.Integer, 4)
            newPara.Value = gobjSettings.PlantNumberDigits
            objCommand.Parameters.Add(newPara)

            newPara = New OleDbParameter("cpid", OleDbType.Integer, 4)
            newPara.Value = lngPCID
            objCommand.Parameters.Add(newPara)
            objDataReader = objCommand.ExecuteReader()

            With objDataReader

                'Loop through the data reader and copy to the string builder
                Do While .Read

                    'Loop through the selected columns fields to extract from the data reader
                    For counter As Integer = 0 To intColCounter - 1

                        ' Each value is trimmed, has embedded double quotes doubled, and is
                        ' wrapped in quotes, for example 12" Pot becomes "12"" Pot",.
                        sb.Append(Chr(34) + objDataReader(counter).ToString.Trim.Replace(Chr(34), Chr(34) & Chr(34)) + Chr(34) + ",")

                    Next

                    'If a collection was selected add if the plant id is in the plant list pc_PlantID
                    If Not cboCollections.Text = "" Then
                        ' A null pc_PlantID converts to an empty string, giving an empty quoted
                        ' cell; any match gives "1", marking the plant as in the chosen
                        ' collection.
                        If objDataReader("pc_PlantID").ToString.Trim = "" Then
                            sb.AppendLine(Chr(34) & Chr(34) + ",")
                        Else
                            sb.AppendLine(Chr(34) + "1" + Chr(34) + ",")
                        End If
                    Else
                        ' Without a collection, the row just ends after its trailing comma.
                        sb.AppendLine()
                    End If
                Loop

            End With

            objDataReader.Close()

            'Write to file using stream writer
            Dim objFileStream As New FileStream(strSaveFilePath, FileMode.Create, FileAccess.Write)
            ' Encoding 0 selects the system's default code page rather than UTF-8.
            Dim objWriter As New StreamWriter(objFileStream, System.Text.Encoding.GetEncoding(0))

            objWriter.Write(sb.ToString())
            ' Closing the writer flushes the buffered text and closes the underlying FileStream.
            objWriter.Close()

            MessageBox.Show("Export Complete", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdExport_Click")
            Exit Sub
        Finally
            ' Also runs on the early Exit Sub paths, so the connection is closed and the cursor
            ' restored whether the export finished, was cancelled, or failed.
            If objConnection.State <> ConnectionState.Closed Then objConnection.Close()
            Me.UseWaitCursor = False
            My.Application.DoEvents()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the collection list, then re-ticks saved columns and restores the saved collection if
    ''' it still exists.
    ''' </summary>
    Private Sub dlgExportAll_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The connection string is set before Fill so the adapter reads from the application's
        ' current database.
        V_Combo_CollectionTableAdapter.Connection.ConnectionString = gstrConnectionString
        Me.V_Combo_CollectionTableAdapter.Fill(Me.Combos.v_Combo_Collection)
        ' Starts with no collection selected until the saved name is applied below.
        cboCollections.SelectedIndex = -1

        Try

            Me.Icon = My.Resources.arboicon

            Dim intIndex As Integer
            Dim strSavedColumnNames As String = ""
            Dim strColumnName As String

            'Set stored column setting and setup column checklist
            strSavedColumnNames = gobjSettings.ExportAllColumns

            With Me.clbColumns
                For intIndex = 0 To .Items.Count - 1
                    strColumnName = .Items(intIndex).ToString
                    ' The surrounding tildes force whole-name matches, for example a saved
                    ' "~Height of CC~" does not contain "~Height~", so Height stays unticked.
                    If strSavedColumnNames.Contains("~" & strColumnName & "~") Then
                        .SetItemCheckState(intIndex, CheckState.Checked)
                    End If
                Next
            End With

            'Setup collection
            With Me.cboCollections
                .Text = gobjSettings.ExportCollectionName

                ' Checks whether the saved collection name is still in the filled list.
                intIndex = .FindStringExact(.Text)

                'If the stored value is not found, set the value to blank
                If intIndex = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With

        Catch ex As Exception
            ProcessError(ex, Me.Name, "dlgExportAll_Load")
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Clears typed text that exactly matches no list entry, so the export treats it as no
    ''' collection instead of using unmatched text.
    ''' </summary>
    Private Sub cboCollections_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboCollections.Validating
        Try

            With Me.cboCollections
                'If the stored value is not found, set the value to blank
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboCollections_Validating")
            Exit Sub
        End Try

    End Sub

End Class
