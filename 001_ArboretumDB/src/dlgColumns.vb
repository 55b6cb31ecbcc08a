''' <summary>
''' A modal dialog that lets the user choose which columns of a supplied DataGridView to show for
''' one of five named lists, offering each grid header as a checkable item. ShowMe stores the list
''' name, title and grid in fields before calling ShowDialog, because the Load handler and
''' LoadColumns read them while the dialog opens. Selections are kept as a tilde-delimited string
''' such as "~Botanical Name~GPS~" in gobjSettings and, unless gblnIsLive is set, in the registry
''' under the list name. The dialog returns OK when the selection is saved, Cancel when dismissed,
''' or Yes when the PGIS button is used on the "PlantExport" list.
''' </summary>
Public Class dlgColumns

    Private _ListName As String        'used to set the name of the list from which the columns are listed
    Private _ListTitle As String       'used to set the Title of the form
    Private _grd As DataGridView

    ''' <summary>
    ''' On an exception the error is reported and the function ends without a Return, so the caller
    ''' gets DialogResult.None rather than OK or Cancel.
    ''' </summary>
    Friend Function ShowMe(ByVal ListName As String, ByVal ListTitle As String, ByRef grd As DataGridView) As DialogResult
        Try
            _ListName = ListName
            _ListTitle = ListTitle
            _grd = grd

            ' Only the export list shows the PGIS frame and relabels the OK button as Export.
            If _ListName = "PlantExport" Then
                Me.Height = 465
                cmdOK.Text = "Export"
                fraPGIS.Visible = True
            Else
                cmdOK.Text = "OK"
                Me.Height = 398
                fraPGIS.Visible = False
            End If

            Return Me.ShowDialog()

        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowMe")
        End Try

    End Function

    Private Sub dlgColumns_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Icon = My.Resources.arboicon
            Me.Text = _ListTitle
            LoadColumns()

            ' Any stored type other than "Android" selects the PocketPC option.
            If gstrGPISType = "Android" Then
                optAndroid.Checked = True
            Else
                optPPC.Checked = True
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "dlgColumns_Load")
        End Try
    End Sub

    Private Sub LoadColumns(Optional ByVal DefaultColumns As Boolean = False)
        Try
            Dim strOptions As String = ""
            Dim strDefaultOptions As String = ""
            Dim strColName As String
            Dim intRow As Integer
            Dim blnStart As Boolean
            Dim blnSetCheck As Boolean
            Dim intNonStart As Integer = 0

            ' intNonStart skips the leading grid columns so they are never offered: 6 for plant
            ' lists, 4 for inspection lists. An unrecognised list name leaves it at 0 with empty
            ' option strings, so every column is listed unchecked.
            Select Case _ListName
                Case "PlantList"
                    intNonStart = 6
                    strDefaultOptions = "~Botanical Name~Common Name~Status~Insp Date~Dead~Labelled~Age Class~Condition~Life Exp~Category~M/S~" &
                        "Required Work~Timeframe~Risk Zoning~Risk Acceptability~Risk Insp Type~Risk Date~GPS~"
                    strOptions = gobjSettings.PlantColumns
                Case "PlantExport"
                    intNonStart = 6
                    strDefaultOptions = "~Botanical Name~Common Name~GPS~"
                    strOptions = gobjSettings.PlantExportColumns
                Case "PlantWebpage"
                    intNonStart = 6
                    strDefaultOptions = "~Botanical Name~Common Name~"
                    strOptions = gobjSettings.PlantWebpageColumns
                Case "InspectionList"
                    intNonStart = 4
                    strDefaultOptions = "~Botanical Name~Common Name~insp.Date~Dead~Labelled~Age Class~Condition~Life Exp.~Category~Required Work~Timeframe~"
                    strOptions = gobjSettings.InspectionColumns
                Case "InspectionWebpage"
                    intNonStart = 4
                    strDefaultOptions = "~Botanical Name~Common Name~insp.Date~Dead~Labelled~Age Class~Condition~Life Exp.~Category~Required Work~Timeframe~"
                    strOptions = gobjSettings.InspectionWebpageColumns
            End Select

            ' The value just read from gobjSettings is always replaced here, either by the
            ' defaults (Reset or live mode) or by the registry value, which falls back to the
            ' defaults when absent.
            If DefaultColumns Or gblnIsLive Then
                'make sure default columns are used
                strOptions = strDefaultOptions
            Else
                'see what the user has previously set as displayed columns
                strOptions = GetSetting("ArboretumDB", "Settings", _ListName, strDefaultOptions)
            End If

            clbColumns.Items.Clear()

            For intRow = intNonStart To _grd.ColumnCount - 1
                strColName = _grd.Columns(intRow).HeaderText

                ' Wrapping the header in tildes stops partial matches, e.g. "Date" does not match
                ' "~Insp Date~". The test is case-sensitive and exact, so "Insp Date" in the plant
                ' defaults will not check a header spelled "insp.Date".
                If strOptions.Contains("~" & strColName & "~") Then
                    blnSetCheck = True
                Else
                    blnSetCheck = False
                End If

                ' Headers beginning with an underscore are never offered, so they never appear in
                ' the saved string.
                If Not strColName.StartsWith("_") Then
                    clbColumns.Items.Add(strColName, blnSetCheck)
                End If
            Next


        Catch ex As Exception
            ProcessError(ex, Me.Name, "LoadColumns")
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            Dim strColumns As String = ""
            Dim intRow As Integer

            'build string of column names to display (stored in the registry as a variable length string of ~coulmnname)
            For intRow = 0 To clbColumns.CheckedItems.Count - 1
                ' CheckedItems follows list order, which follows grid column order, so the string
                ' lists names left to right.
                strColumns &= "~" & clbColumns.CheckedItems.Item(intRow).ToString
            Next

            ' The closing tilde lets the last name pass LoadColumns' "~name~" test; with nothing
            ' checked the string is just "~".
            strColumns &= "~"

            Select Case _ListName
                Case "PlantList"
                    gobjSettings.PlantColumns = strColumns
                Case "PlantExport"
                    gobjSettings.PlantExportColumns = strColumns
                Case "PlantWebpage"
                    gobjSettings.PlantWebpageColumns = strColumns
                Case "InspectionList"
                    gobjSettings.InspectionColumns = strColumns
                Case "InspectionWebpage"
                    gobjSettings.InspectionWebpageColumns = strColumns
            End Select
            'save the string in the registry
            If Not gblnIsLive Then
                ' In live mode the choice lasts only as long as gobjSettings holds it, since the
                ' registry is not written.
                SaveSetting("ArboretumDB", "Settings", _ListName, strColumns)
            End If


            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdOK_Click")
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Try
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdCancel_Click")
        End Try
    End Sub

    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        Try
            ' Reset only reloads the defaults into the list; nothing is stored until OK is
            ' pressed.
            LoadColumns(True)
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdReset_Click")
        End Try
    End Sub

    Private Sub cmdPGIS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPGIS.Click
        Try
            If optAndroid.Checked Then
                gstrGPISType = "Android"
            Else
                gstrGPISType = "PocketPC"
            End If
            ' The device type is written to the registry even in live mode, and the column
            ' selection is not saved on this path.
            SaveSetting("ArboretumDB", "Settings", "PocketGISType", gstrGPISType)
            Me.DialogResult = Windows.Forms.DialogResult.Yes
            Me.Close()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdPGIS_Click")
        End Try
    End Sub

End Class
