' Exports the plants shown in the form's list to a CSV file for upload to PocketGIS, and handles
' the grid's Home/End keys, the side-panel toggle and the filter combos. PocketGISExport asks for
' a file name, locks the form, reads every matching row from a view picked from the binding
' source's data member and filter, and turns each plant's grid reference into easting and
' northing. The whole file is built in a StringBuilder and written in one step after reading ends.
' For rows flagged as needing work, a second reader on the same connection collects the work
' codes. Each filter combo follows one pattern: a key press closes its open drop-down, and
' validation clears any text that is not an exact list entry.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions.Regex
Imports GeoUK
Imports GeoUK.Ellipsoids
Imports System.Data.SqlClient

Partial Public Class frmPlants
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region

#Region "Pocket GIS Export"
    ''' <summary>
    ''' Column order is positional: each Append in the loop must line up with the header chosen
    ''' below, so adding, removing or reordering a field means changing both the header and the
    ''' loop.
    ''' </summary>
    Private Sub PocketGISExport()
        Dim strRequiredFields As String
        Dim strLocationFile As String
        Dim fs As FileStream
        Dim objCSV_File As StreamWriter
        Dim objSB As StringBuilder
        Dim conData As OleDb.OleDbConnection = Nothing
        Dim rdData As OleDb.OleDbDataReader = Nothing
        Dim strSQL As String
        Dim cmd As OleDb.OleDbCommand
        Dim p As OleDb.OleDbParameter

        ' Holds the form's status on entry so the Finally block can restore it on every exit path,
        ' including cancel and error.
        Dim blnWasEditable As ListFormStatus = _ListFormStatus

        Try
            ' Fields to be extracted:
            If gstrGPISType = "Android" Then
                ' The Android header has an extra Height column straight after Northing, which the
                ' loop fills with a literal 0. The later Height column holds the inspection
                ' height, so Android rows carry two Height columns.
                strRequiredFields = "Easting,Northing,Height,Block,Plant Code,PlantSubCode,Family,Genus,Species,Sub species,Cultivar,Common Name,Inspection Date,Age Class,Condition,Category,Status,Life Expectancy,Height,Girth,Diameter,Height of CC,Crown N,Crown E,Crown S,Crown W,Work Required,Work Timeframe,Assessment Date,Zoning,Inspection Type,Risk Acceptability,Inspected By,Inspection Notes,Plant Description,Plant Notes,ChangeFlag,ChangeDate,ChangeTime,RecordNo"
            Else
                ' Same header without the leading Height column, so Block becomes the third
                ' column.
                strRequiredFields = "Easting,Northing,Block,Plant Code,PlantSubCode,Family,Genus,Species,Sub species,Cultivar,Common Name,Inspection Date,Age Class,Condition,Category,Status,Life Expectancy,Height,Girth,Diameter,Height of CC,Crown N,Crown E,Crown S,Crown W,Work Required,Work Timeframe,Assessment Date,Zoning,Inspection Type,Risk Acceptability,Inspected By,Inspection Notes,Plant Description,Plant Notes,ChangeFlag,ChangeDate,ChangeTime,RecordNo"
            End If

            strLocationFile = ""

            mdiMain.SaveFileDialog.Filter = "CSV (Comma delimited) (*.csv)|*.csv"
            mdiMain.SaveFileDialog.Title = "Export File for Upload to PocketGIS"
            mdiMain.SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            ' The proposed name is "<schema>_yyyy-MM-dd_HH-mm.csv". It goes down only to the
            ' minute, so two exports in the same minute propose the same name.
            mdiMain.SaveFileDialog.FileName = gobjSettings.PocketGISSchema & "_" & Now.ToString("yyyy-MM-dd_HH-mm") & ".csv"

            ' Exit Sub inside Try still runs Finally, which restores the status and cursor that
            ' were never changed.
            If mdiMain.SaveFileDialog.ShowDialog = DialogResult.Cancel Then
                Exit Sub
            End If
            Me.UseWaitCursor = True
            strLocationFile = mdiMain.SaveFileDialog.FileName

            ' Clear out the output file.
            If My.Computer.FileSystem.FileExists(strLocationFile) Then
                ' The old file is deleted before any data is read, so an error later on leaves no
                ' file at this path.
                My.Computer.FileSystem.DeleteFile(strLocationFile)
            End If

            ' The list form stays locked for the whole export, and Finally restores the saved
            ' status.
            SetStatus(ListFormStatus.ListFormLocked)

            objSB = New StringBuilder()
            objSB.AppendLine(strRequiredFields)

            conData = New OleDb.OleDbConnection(gstrConnectionString)
            conData.Open()

            strSQL = "Select * from "
            ' The export view follows the grid's source: the plain plant list maps to
            ' v_pGIS_Plant, and any other data member maps to the view with collections.
            If VListPlantBindingSource.DataMember = "v_List_Plant" Then
                strSQL &= "v_pGIS_Plant"
            Else
                strSQL &= "v_pGIS_PlantWithCollections"
            End If
            ' The binding source's filter text is reused as the WHERE clause, so the export holds
            ' the rows the user sees. This only works while every column the filter names also
            ' exists in the export view.
            If VListPlantBindingSource.Filter.Length > 0 Then
                strSQL &= " where " & VListPlantBindingSource.Filter
            End If

            cmd = New OleDb.OleDbCommand(strSQL, conData)
            ' OleDb binds parameters by position, not by name, so "VARZEROES" is only a label
            ' here.
            p = New OleDb.OleDbParameter("VARZEROES", OleDb.OleDbType.Integer, 4)
            p.Value = 5
            cmd.Parameters.Add(p)
            rdData = cmd.ExecuteReader

            Do While rdData.Read
                Dim strWork As String = ""

                ' A row with a blank grid reference writes nothing at all, so the file can hold
                ' fewer records than the grid shows.
                Dim strPlantGPS = rdData("pl_GPS").ToString
                If strPlantGPS.Trim.Length > 0 Then
                    Dim objOSGB As New clsOSGB()
                    ' The stored grid reference is parsed into easting and northing, which are
                    ' written unquoted as the first two columns.
                    objOSGB.loadOSGridRef(strPlantGPS)
                    objSB.Append(objOSGB.Easting & ",")
                    objSB.Append(objOSGB.Northing & ",")

                    If gstrGPISType = "Android" Then
                        objSB.Append("0" & ",")
                    End If
                    ' Plant_Ref ends in " - code" or " - code/subcode", and removing that suffix
                    ' leaves the text for the Block column. For example, "North Lawn - 123/A" with
                    ' code 123 and subcode A becomes "North Lawn".
                    Dim strRef As String = rdData("Plant_Ref").ToString
                    If rdData("pl_PlantSubCode").ToString = "" Then
                        strRef = strRef.Replace(" - " & rdData("pl_PlantCode").ToString, "")
                    Else
                        strRef = strRef.Replace(" - " & rdData("pl_PlantCode").ToString & "/" & rdData("pl_PlantSubCode").ToString, "")
                    End If
                    ' Text is wrapped in quotes with inner quotes doubled, so commas inside a
                    ' value do not split the column. For example, Oak "Big" is written as "Oak
                    ' ""Big""".
                    objSB.Append("""" & strRef.Replace("""", """""") & """" & ",")

                    objSB.Append(rdData("pl_PlantCode").ToString & ",")
                    objSB.Append("""" & rdData("pl_PlantSubCode").ToString.Replace("""", """""") & """" & ",")
                    objSB.Append("""" & rdData("fa_Name").ToString.Replace("""", """""") & """" & ",")
                    objSB.Append("""" & rdData("ge_GenusName").ToString.Replace("""", """""") & """" & ",")
                    objSB.Append("""" & rdData("pl_Species").ToString.Replace("""", """""") & """" & ",")
                    objSB.Append("""" & rdData("pl_SubSpecies").ToString.Replace("""", """""") & """" & ",")
                    objSB.Append("""" & rdData("pl_Cultivar").ToString.Replace("""", """""") & """" & ",")
                    objSB.Append("""" & rdData("pl_CommonName").ToString.Replace("""", """""") & """" & ",")
                    ' An empty date leaves the column blank. Otherwise the text is parsed back
                    ' into a Date using the current culture and written as yyyyMMdd.
                    If rdData("in_Date").ToString = "" Then
                        objSB.Append(",")
                    Else
                        Dim dt As Date = rdData("in_Date").ToString
                        objSB.Append(dt.ToString("yyyyMMdd") & ",")
                    End If
                    objSB.Append("""" & rdData("ac_Name").ToString.Replace("""", """""") & """" & ",")
                    objSB.Append("""" & rdData("co_Name").ToString.Replace("""", """""") & """" & ",")
                    objSB.Append("""" & rdData("in_Category").ToString.Replace("""", """""") & """" & ",")
                    ' Up to three flags are joined, each followed by a semicolon; a labelled, dead
                    ' plant gives "Labelled;Dead;". The trailing semicolon is kept here, unlike in
                    ' the work codes.
                    Dim strStatus As String = ""
                    If rdData("label").ToString = "Labelled" Then
                        strStatus = "Labelled" & ";"
                    End If
                    If rdData("dead").ToString = "Dead" Then
                        strStatus += "Dead" & ";"
                    End If
                    If rdData("MultiStemmed").ToString = "M/S" Then
                        strStatus += "Multi-stemmed" & ";"
                    End If
                    objSB.Append("""" & strStatus & """" & ",")
                    ' Numeric fields are written unquoted, and a null value gives an empty column.
                    objSB.Append(rdData("in_LifeExpectancy").ToString & ",")
                    objSB.Append(rdData("in_Height").ToString & ",")
                    objSB.Append(rdData("in_Girth").ToString & ",")
                    objSB.Append(rdData("in_Diameter").ToString & ",")
                    objSB.Append(rdData("in_HeightOfCrownClearance").ToString & ",")
                    ' A null crown spread leaves its column empty; the same applies to the east,
                    ' south and west spreads below.
                    If IsDBNull(rdData("in_CrownSpreadNorth")) Then
                        objSB.Append(",")
                    Else
                        objSB.Append(rdData("in_CrownSpreadNorth").ToString & ",")
                    End If

                    If IsDBNull(rdData("in_CrownSpreadEast")) Then
                        objSB.Append(",")
                    Else
                        objSB.Append(rdData("in_CrownSpreadEast").ToString & ",")
                    End If

                    If IsDBNull(rdData("in_CrownSpreadSouth")) Then
                        objSB.Append(",")
                    Else
                        objSB.Append(rdData("in_CrownSpreadSouth").ToString & ",")
                    End If

                    If IsDBNull(rdData("in_CrownSpreadWest")) Then
                        objSB.Append(",")
                    Else
                        objSB.Append(rdData("in_CrownSpreadWest").ToString & ",")
                    End If

                    ' Only rows with RW = "Yes" query work codes. Any other row writes an empty
                    ' quoted field, because strWork is reset at the top of each pass.
                    If rdData("RW").ToString = "Yes" Then
                        Dim strSQL1 As String = "exec v_Get_RequiredWorkForPlant"
                        ' This command runs on the same connection while the outer reader is still
                        ' open on it.
                        Dim cmd1 As OleDb.OleDbCommand = New OleDb.OleDbCommand(strSQL1, conData)
                        Dim p1 As OleDb.OleDbParameter = New OleDb.OleDbParameter("INSPID", OleDb.OleDbType.Integer, 4)
                        ' in_ID goes through its string form, so an empty value makes CInt throw
                        ' and ends the export through the Catch block.
                        p1.Value = CInt(rdData("in_ID").ToString)
                        cmd1.Parameters.Add(p1)
                        Dim rdData1 As OleDb.OleDbDataReader
                        rdData1 = cmd1.ExecuteReader()
                        strWork = ""
                        With rdData1
                            Do While .Read
                                strWork = strWork & .Item("rw_Code").ToString & ";"
                            Loop
                            ' The inner reader is closed before the outer reader moves to its next
                            ' row.
                            .Close()
                        End With
                        ' Strip the final ";"
                        If strWork.EndsWith(";") Then
                            ' For example, "A1;B2;" becomes "A1;B2", and an empty result stays
                            ' empty.
                            strWork = strWork.Substring(0, strWork.Length - 1)
                        End If
                    End If
                    objSB.Append("""" & strWork & """" & ",")
                    objSB.Append("""" & rdData("tf_Description").ToString.Replace("""", """""") & """" & ",")

                    If rdData("in_LastRiskInspection").ToString = "" Then
                        objSB.Append(",")
                    Else
                        Dim dt As Date = rdData("in_LastRiskInspection").ToString
                        objSB.Append(dt.ToString("yyyyMMdd") & ",")
                    End If

                    objSB.Append("""" & rdData("Zoning").ToString.Replace("""", """""") & """" & ",")
                    objSB.Append("""" & rdData("InspectionType").ToString.Replace("""", """""") & """" & ",")
                    objSB.Append("""" & rdData("RiskAcceptability").ToString.Replace("""", """""") & """" & ",")
                    objSB.Append("""" & rdData("in_RiskInspectedBy").ToString.Replace("""", """""") & """" & ",")
                    ' CRLF pairs become spaces so each record stays on one physical line. A lone
                    ' CR or LF is left unchanged. The same applies to the two fields below.
                    objSB.Append("""" & rdData("in_Notes").ToString.Replace("""", """""").Replace(vbCrLf, " ") & """" & ",")
                    objSB.Append("""" & rdData("pl_Description").ToString.Replace("""", """""").Replace(vbCrLf, " ") & """" & ",")
                    objSB.Append("""" & rdData("pl_Notes").ToString.Replace("""", """""").Replace(vbCrLf, " ") & """" & ",")

                    ' Every exported row ends with the change flag "Added", the export date as
                    ' yyyyMMdd, the time as HH:mm:ss and a RecordNo of 0.
                    objSB.Append("""" & "Added" & """" & "," & Now.ToString("yyyyMMdd") & "," & Now.ToString("HH:mm:ss") & "," & "0")

                    ' Each record ends with CRLF, and the header line also ends with a newline
                    ' through AppendLine.
                    objSB.Append(vbCrLf)
                End If
            Loop
            ' Closing here frees the connection before the file is written. The second Close in
            ' Finally does nothing to objects that are already closed.
            rdData.Close()
            conData.Close()

            ' Create an instance of a file stream.
            fs = New FileStream(strLocationFile, FileMode.Create, FileAccess.Write)

            ' Create an instance of a StreamWriter called "objCSV_File" and attach it to the file stream.
            objCSV_File = New StreamWriter(fs, Encoding.GetEncoding(0))
            ' FileMode.Create truncates or creates the file, and code page 0 writes the text in
            ' the system's default ANSI encoding.
            objCSV_File.Write(objSB.ToString)
            objCSV_File.Close()
            MessageBox.Show("Export Complete", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Catch ex As Exception
            ' Errors are reported through ProcessError under the form's name, so the user sees the
            ' failure instead of "Export Complete".
            ProcessError(ex, Me.Name, "cmdExport_Click")
        Finally
            If rdData IsNot Nothing Then
                rdData.Close()
            End If
            If conData IsNot Nothing Then
                conData.Close()
            End If
            ' Restores the saved status and cursor whether the export succeeded, failed or was
            ' cancelled.
            SetStatus(blnWasEditable)
            Me.UseWaitCursor = False
            ' Pumps pending messages so the cursor change and status repaint appear at once.
            My.Application.DoEvents()
        End Try
    End Sub

#End Region
#Region "Caculated Columns"

    Private Sub grdData_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdData.CellContentClick

    End Sub

#End Region
#Region "GDV"

    ''' <summary>
    ''' Home and End jump to the first and last row. The target column index is 1 when leading-zero
    ''' plant numbers are shown and 5 otherwise. The row-count guard keeps Rows(0) and Rows(RowCount
    ''' - 1) from going out of range on an empty grid.
    ''' </summary>
    Private Sub grdData_KeyUp(sender As Object, e As KeyEventArgs) Handles grdData.KeyUp
        With grdData
            If .RowCount = 0 Then
                Exit Sub
            End If
            If e.KeyCode = Keys.Home Then
                If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                    .CurrentCell = .Rows(0).Cells(1)
                Else
                    .CurrentCell = .Rows(0).Cells(5)
                End If
            ElseIf e.KeyCode = Keys.End Then
                If gobjSettings.ShowPlantNumberWithleadingZeroes Then
                    .CurrentCell = .Rows(.RowCount - 1).Cells(1)
                Else
                    .CurrentCell = .Rows(.RowCount - 1).Cells(5)
                End If
            End If
        End With
    End Sub
#End Region

#Region "General"
    ''' <summary>
    ''' Toggles the side panel between a 6-pixel strip and 282 pixels wide. The image swaps to
    ''' "contract" when the panel is expanded and to "expand" when it is collapsed. Any width other
    ''' than 6 counts as expanded, so the next click collapses it.
    ''' </summary>
    Private Sub PictureBox1_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseDown
        If Panel1.Width = 6 Then
            Panel1.Width = 282
            PictureBox1.Image = My.Resources.Resources.contract
        Else
            Panel1.Width = 6
            PictureBox1.Image = My.Resources.Resources.expand
        End If
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click

    End Sub

    Private Sub cboBlock_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboBlock.SelectedIndexChanged
    End Sub
#End Region

#Region "Filter options"
    ''' <summary>
    ''' Any key press closes an open drop-down, so typed text goes into the edit box with the list
    ''' hidden.
    ''' </summary>
    Private Sub cboClimateZone_KeyDown(sender As Object, e As KeyEventArgs) Handles cboClimateZone.KeyDown
        If cboClimateZone.DroppedDown Then
            cboClimateZone.DroppedDown = False
        End If
    End Sub

    ''' <summary>
    ''' FindStringExact ignores case and returns -1 when no item matches. Unmatched free text is
    ''' then cleared and the selection reset, so the filter is left blank rather than holding a
    ''' value that is not in the list.
    ''' </summary>
    Private Sub cboClimateZone_Validating(sender As Object, e As CancelEventArgs) Handles cboClimateZone.Validating
        Try
            With cboClimateZone
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboClimateZone_Validating")
        End Try
    End Sub

    Private Sub cboClimateZone_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboClimateZone.SelectionChangeCommitted

    End Sub

    ''' <summary>
    ''' Same close-on-key rule as the climate-zone combo.
    ''' </summary>
    Private Sub cboDead_KeyDown(sender As Object, e As KeyEventArgs) Handles cboDead.KeyDown
        If cboDead.DroppedDown Then
            cboDead.DroppedDown = False
        End If
    End Sub

    ''' <summary>
    ''' Clears typed text that matches no Dead/alive option, so the filter cannot hold an unlisted
    ''' value.
    ''' </summary>
    Private Sub cboDead_Validating(sender As Object, e As CancelEventArgs) Handles cboDead.Validating
        Try
            With cboDead
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboDead_Validating")
        End Try
    End Sub

    Private Sub cboLabelled_KeyDown(sender As Object, e As KeyEventArgs) Handles cboLabelled.KeyDown
        If cboLabelled.DroppedDown Then
            cboLabelled.DroppedDown = False
        End If
    End Sub

    ''' <summary>
    ''' Same exact-match rule as the other filter combos: text not found in the list is discarded.
    ''' </summary>
    Private Sub cboLabelled_Validating(sender As Object, e As CancelEventArgs) Handles cboLabelled.Validating
        Try
            With cboLabelled
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboLabelled_Validating")
        End Try
    End Sub

    ''' <summary>
    ''' Acts on cboHasNotes, closing its drop-down on a key press.
    ''' </summary>
    Private Sub cboPlantStatus_KeyDown(sender As Object, e As KeyEventArgs)
        If cboHasNotes.DroppedDown Then
            cboHasNotes.DroppedDown = False
        End If
    End Sub

    ''' <summary>
    ''' Clears cboHasNotes text that matches no list entry.
    ''' </summary>
    Private Sub cboPlantStatus_Validating(sender As Object, e As CancelEventArgs)
        Try
            With cboHasNotes
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboPlantStatus_Validating")
        End Try
    End Sub


    Private Sub cboRiskAcceptability_KeyDown(sender As Object, e As KeyEventArgs) Handles cboRiskAcceptability.KeyDown
        If cboRiskAcceptability.DroppedDown Then
            cboRiskAcceptability.DroppedDown = False
        End If
    End Sub

    ''' <summary>
    ''' Unlisted risk-acceptability text is cleared, so only list values can reach the filter.
    ''' </summary>
    Private Sub cboRiskAcceptability_Validating(sender As Object, e As CancelEventArgs) Handles cboRiskAcceptability.Validating
        Try
            With cboRiskAcceptability
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboRiskAcceptability_Validating")
        End Try
    End Sub


    Private Sub cboSoilType_KeyDown(sender As Object, e As KeyEventArgs) Handles cboSoilType.KeyDown
        If cboSoilType.DroppedDown Then
            cboSoilType.DroppedDown = False
        End If
    End Sub

    ''' <summary>
    ''' Same exact-match check for the soil-type combo.
    ''' </summary>
    Private Sub cboSoilType_Validating(sender As Object, e As CancelEventArgs) Handles cboSoilType.Validating
        Try
            With cboSoilType
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboSoilType_Validating")
        End Try
    End Sub


    Private Sub cboTimeframe_KeyDown(sender As Object, e As KeyEventArgs) Handles cboTimeframe.KeyDown
        If cboTimeframe.DroppedDown Then
            cboTimeframe.DroppedDown = False
        End If
    End Sub

    ''' <summary>
    ''' Clears timeframe text that is not an exact list entry.
    ''' </summary>
    Private Sub cboTimeframe_Validating(sender As Object, e As CancelEventArgs) Handles cboTimeframe.Validating
        Try
            With cboTimeframe
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboTimeframe_Validating")
        End Try
    End Sub


    Private Sub cboVegetationRegion_KeyDown(sender As Object, e As KeyEventArgs) Handles cboVegetationRegion.KeyDown
        If cboVegetationRegion.DroppedDown Then
            cboVegetationRegion.DroppedDown = False
        End If
    End Sub

    ''' <summary>
    ''' Clears vegetation-region text that matches no item.
    ''' </summary>
    Private Sub cboVegetationRegion_Validating(sender As Object, e As CancelEventArgs) Handles cboVegetationRegion.Validating
        Try
            With cboVegetationRegion
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboVegetationRegion_Validating")
        End Try
    End Sub
    Private Sub cboWork_KeyDown(sender As Object, e As KeyEventArgs) Handles cboWork.KeyDown
        If cboWork.DroppedDown Then
            cboWork.DroppedDown = False
        End If
    End Sub

    ''' <summary>
    ''' Runs the exact-match check when the mouse button is released over the combo, not on
    ''' Validating. Unmatched text is cleared at that moment, and errors are reported under the
    ''' label "cboWork_Validating".
    ''' </summary>
    Private Sub cboWork_MouseUp(sender As Object, e As MouseEventArgs) Handles cboWork.MouseUp
        Try
            With cboWork
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboWork_Validating")
        End Try
    End Sub

    Private Sub cboZoning_KeyDown(sender As Object, e As KeyEventArgs) Handles cboZoning.KeyDown
        If cboZoning.DroppedDown Then
            cboZoning.DroppedDown = False
        End If
    End Sub

    ''' <summary>
    ''' Clears zoning text that matches no list entry.
    ''' </summary>
    Private Sub cboZoning_Validating(sender As Object, e As CancelEventArgs) Handles cboZoning.Validating
        Try
            With cboZoning
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboZoning_Validating")
        End Try
    End Sub
    Private Sub cboCategory_KeyDown(sender As Object, e As KeyEventArgs) Handles cboCategory.KeyDown
        If cboCategory.DroppedDown Then
            cboCategory.DroppedDown = False
        End If
    End Sub

    ''' <summary>
    ''' Clears category text that matches no list entry, keeping the category filter limited to
    ''' listed values.
    ''' </summary>
    Private Sub cboCategory_Validating(sender As Object, e As CancelEventArgs) Handles cboCategory.Validating
        Try
            With cboCategory
                If .FindStringExact(.Text) = -1 Then
                    .Text = ""
                    .SelectedItem = Nothing
                End If
            End With
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboCategory_Validating")
        End Try
    End Sub

#End Region


End Class
