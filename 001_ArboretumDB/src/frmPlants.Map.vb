' Routes the plant form's startup work and exports the plant grid to an external mapping program.
' Mapping starts in cmdMap_Click. It checks that the program's folder is recorded under a
' local-machine registry key, that the executable exists there, and that a map file is set and
' present, then calls MapLink. MapLink first has SetMapLinks register a data source and a map
' link, both named "ArboretumDB Link", in the program's XML files. It then writes each grid row
' that has a GPS value as quoted comma-separated text, loads that text into a "MapLink" worksheet
' of a temporary workbook and starts the program with the link name. The header names written to
' the sheet and the field names in the XML must stay equal, and the form is locked while this
' runs.
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Net.Mail
Imports System.IO
Imports System.Xml
Imports OfficeOpenXml


Partial Public Class frmPlants
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any failure, including an empty result where Read finds no row and Item throws, is reported
    ''' through ProcessError and turns into 0, so callers cannot tell an error from an empty
    ''' database.
    ''' </summary>
    Private Function GetPlantCount() As Integer
        ' Purpose : Returns the number of plants in the database.
        Dim objConnection As New OleDbConnection(gstrConnectionString)

        Try
            objConnection.Open()
            ' The procedure is expected to return one row with a "cnt" column; only the first row
            ' is read.
            Const strSQL As String = "exec v_Get_PlantCount"
            Dim objCommand As New OleDbCommand(strSQL, objConnection)

            Dim objReader As OleDbDataReader
            objReader = objCommand.ExecuteReader
            objReader.Read()
            ' The value goes through ToString before CInt, so a numeric text such as "42" converts
            ' to 42 whatever the provider's column type is.
            Dim PlantCount As Integer = CInt(objReader.Item("cnt").ToString)
            objReader.Close()
            Return PlantCount

        Catch ex As Exception
            ProcessError(ex, Me.Name, "GetPlantCount")
            Return 0
        Finally
            ' Runs on success, on error and after the early Return, so the connection is never
            ' left open by this method.
            If objConnection.State <> ConnectionState.Closed Then
                objConnection.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' Runs once the form is first displayed and acts on startup flags set elsewhere: the plant
    ''' flag takes priority, and the inspections flag is only looked at when the plant flag is off.
    ''' </summary>
    Private Sub frmPlants_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            Me.UseWaitCursor = False
            ' Cleared before any work so later code sees startup as finished even if the work
            ' below fails.
            gblnIsStartup = False
            If gblnStartupShowPlants Then
                ShowRequiredWork()
            ElseIf gblnStartupShowInspections Then
                ' Cleared before the search so the inspections window is opened at most once, even
                ' if an exception follows.
                gblnStartupShowInspections = False
                Dim blnInspectionWindowNeeded As Boolean = True
                ' Looks for an inspections window already open in the same MDI parent by its Name;
                ' if one is found it is reused, reset and filtered instead of opening a second
                ' copy.
                For Each frm As Form In Me.ParentForm.MdiChildren
                    If frm.Name = "frmInspections" Then
                        blnInspectionWindowNeeded = False
                        Dim objInspections As frmInspections = DirectCast(frm, frmInspections)
                        objInspections.Focus()
                        objInspections.doReset()
                        ' Lets pending UI messages run so the reset is painted before the
                        ' required-work search starts.
                        My.Application.DoEvents()
                        objInspections.ShowRequiredWork()
                    End If
                Next
                ' No open inspections window was found, so a new one is created as a child of the
                ' same MDI parent and shown before its filter is applied.
                If blnInspectionWindowNeeded Then
                    My.Application.DoEvents()
                    Dim objInspections As New frmInspections
                    objInspections.MdiParent = Me.MdiParent
                    objInspections.Show()
                    objInspections.ShowRequiredWork()
                End If
            End If
            ' Cleared in every non-error path, including the inspections branch, so the plant
            ' filter is not reapplied the next time the form is shown.
            gblnStartupShowPlants = False
        Catch ex As Exception
            ProcessError(ex, Me.Name, "frmPlants_Shown")
        End Try
    End Sub

#Region "Required Work"


    ''' <summary>
    ''' Sets the work filter combo to its required-work entry and reruns the search, so the grid
    ''' shows only plants with required work; callable from other forms.
    ''' </summary>
    Friend Sub ShowRequiredWork()
        Try
            cboWork.Text = "With Required Work"
            doFind()
        Catch ex As Exception
            ProcessError(ex, Me.Name, "ShowRequiredWork")
        End Try
    End Sub


#End Region

#Region "Mapping"

    ''' <summary>
    ''' Every early Exit Sub inside the Try still runs the Finally block, which closes the registry
    ''' key and unlocks the form, so each check below can stop the action without leaving the form
    ''' locked.
    ''' </summary>
    Private Sub cmdMap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMap.Click
        ' When gblnIsLive is set, mapping is refused before any state is changed, so nothing needs
        ' restoring.
        If gblnIsLive Then
            MessageBox.Show("Mapping function is not available when running the Live Sample ArboretumDB from CD.", "ArboretumDB Live", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Dim strMaplinkFolder As String = ""

        ' Locks the list form and shows the wait cursor for the whole check-and-export sequence;
        ' both are undone in Finally.
        SetStatus(ListFormStatus.ListFormLocked)
        Me.UseWaitCursor = True

        Dim objRegKey As Microsoft.Win32.RegistryKey = Nothing
        Try
            ' Opened read-only; a Nothing result means the key is absent and the mapping program
            ' is treated as not installed.
            objRegKey = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\BelleRen\PT-MapLink", False)
            If IsNothing(objRegKey) Then
                MessageBox.Show("This option is only available if PT-MapLink is installed on your computer." _
                                & vbCrLf & "Please see www.peartechnology.co.uk", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            If IsNothing(objRegKey.GetValue("Path")) Then
                MessageBox.Show("This option is only available if PT-MapLink is installed on your computer." _
                                & vbCrLf & "Please see www.peartechnology.co.uk", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            Else
                ' The stored path is used with a file name appended directly, so it must already
                ' end with a directory separator for the executable and XML paths to resolve.
                strMaplinkFolder = objRegKey.GetValue("Path").ToString
            End If

            ' Checks the executable itself, since a registry entry alone can outlive the program.
            If My.Computer.FileSystem.FileExists(strMaplinkFolder & "PT-MapLink.exe") = False Then
                MessageBox.Show("This option is only available if PT-MapLink is installed on your computer." _
                                & vbCrLf & "Please see www.peartechnology.co.uk", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            ' An empty map setting and a map file that no longer exists are reported separately so
            ' the user knows which setting to fix.
            If gobjSettings.MapFile = "" Then
                MessageBox.Show("Before using the Map Link you need to select the Map that you want to use." _
                                & vbCrLf & "Please go to the User Settings Screen and select the Map",
                                My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            If My.Computer.FileSystem.FileExists(gobjSettings.MapFile) = False Then
                MessageBox.Show("The Map file in your settings can't be found." _
                                & vbCrLf & "Please go to the Settings Screen and select the Map",
                                My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            'Now we can start MapLink
            MapLink(strMaplinkFolder)

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdMap_Click")
        Finally
            If objRegKey IsNot Nothing Then
                objRegKey.Close()
            End If
            SetStatus(ListFormStatus.ListFormList)
            Me.UseWaitCursor = False
            My.Application.DoEvents()
        End Try
    End Sub

    ''' <summary>
    ''' Also callable from other forms. When SingleRow is True only the grid's current row is
    ''' exported; otherwise all rows are considered. The workbook must be saved before the external
    ''' program is started, which is why the Process.Start call comes last in the second Try.
    ''' </summary>
    Friend Sub MapLink(ByVal ML_Folder As String, Optional ByVal SingleRow As Boolean = False)

        Dim strTempLinkFile As String
        '===========================================================================================================
        Try
            ' Create the file in the Temp directory:
            strTempLinkFile = My.Computer.FileSystem.SpecialDirectories.Temp & "\ArboretumDBLink.xlsx"
            ' Deleting any earlier file makes ExcelPackage start from an empty workbook; opening
            ' an existing file would load a workbook that already has a "MapLink" sheet.
            If My.Computer.FileSystem.FileExists(strTempLinkFile) Then
                My.Computer.FileSystem.DeleteFile(strTempLinkFile)
            End If
            ' The temp path is escaped for "&" because SetMapLinks places it as raw text inside
            ' XML markup; a False result means the XML registration failed and no export is
            ' attempted.
            If SetMapLinks(gobjSettings.MapFile, strTempLinkFile.Replace("&", "&amp;"), ML_Folder) = False Then
                MessageBox.Show("Creating Maplink or DataLink failed", My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        Catch ex As Exception
            ' This first block has its own cleanup because MapLink can be called without
            ' cmdMap_Click's Finally around it.
            ProcessError(ex, Me.Name, "MapLink")
            SetStatus(ListFormStatus.ListFormList)
            Me.UseWaitCursor = False
            My.Application.DoEvents()
            Exit Sub
        End Try

        '===========================================================================================================

        '---------------------------------------------------
        ' 2.  Export the data to the table
        '---------------------------------------------------
        Dim objConnection As New OleDbConnection(gstrConnectionString)
        Dim xlsPackage As ExcelPackage = Nothing

        Try
            Dim strSQL As String
            Dim objReader As OleDbDataReader
            Dim strRW As String
            Dim objCommand As OleDbCommand
            Dim objParameter As OleDbParameter
            Dim stbAllData As New Text.StringBuilder
            Dim intRow As Integer
            Dim intCol As Integer
            Dim strColName As String
            Dim strCellValue As String
            Dim FirstRow As Integer = 0
            ' By default every grid row from 0 to the last is visited; rows are filtered later by
            ' their GPS value.
            Dim LastRow As Integer = grdData.Rows.Count - 1


            objConnection.Open()

            'Setting Headers
            stbAllData.Append("""LinkID""" & "," & """Plant Ref""" & ",")

            'We start at 6 to omit the management buttons and the Plant_Ref & Plant_Ref_Sorted
            For intCol = 6 To grdData.ColumnCount - 1
                ' Header columns follow the same order as the data columns below, from index 6 on.
                ' GPS is left out here because it is written in the trailing group with Eastings,
                ' Northings, Picture and Picture Caption.
                If grdData.Columns(intCol).Visible = True AndAlso grdData.Columns(intCol).Name <> "GPS" Then
                    stbAllData.Append("""" & grdData.Columns(intCol).HeaderText & """" & ",")
                End If
            Next
            ' These trailing header names match the fields declared in SetMapLinks (EastingsField,
            ' NorthingsField, PictureFields), so the mapping program can find them by name.
            stbAllData.AppendLine("""GPS""" & "," & """Eastings""" & "," & """Northings""" & "," & """Picture""" & "," & """Picture Caption""" & ",")
            'Setting the first and last row needed for data export
            If SingleRow = True Then
                ' Example: if the current cell is in row 5, FirstRow and LastRow both become 5 and
                ' the loop runs once.
                FirstRow = grdData.CurrentCell.RowIndex
                LastRow = FirstRow
            End If

            'Setting row and column values
            For intRow = FirstRow To LastRow
                ' Rows with an empty GPS cell are skipped entirely, since they cannot be placed on
                ' the map.
                If grdData.Rows(intRow).Cells("GPS").Value.ToString.Length > 0 Then
                    ' LinkID is the grid row index, e.g. the first grid row gets "0", so each
                    ' exported line can be traced back to its grid row.
                    stbAllData.Append("""" & intRow.ToString & """" & ",")
                    ' The Plant Ref value follows the user's leading-zero setting. It is also the
                    ' key field named in the DataSource XML. Embedded quotes are doubled, so 3"A
                    ' becomes "3""A".
                    If gobjSettings.ShowPlantNumberWithleadingZeroes = True Then
                        stbAllData.Append("""" & grdData.Rows(intRow).Cells("Plant_Ref_Sorted").Value.ToString.Replace("""", """""") & """" & ",")
                    Else
                        stbAllData.Append("""" & grdData.Rows(intRow).Cells("Plant_Ref").Value.ToString.Replace("""", """""") & """" & ",")
                    End If

                    ' GPS, coordinate and picture fields are collected here and appended after all
                    ' other columns, so they line up with the trailing header names.
                    Dim strGPSCoordinates As String = "" 'Used to append at the end coordinates

                    For intCol = 6 To grdData.ColumnCount - 1
                        strColName = grdData.Columns(intCol).Name
                        If strColName = "GPS" Then
                            ' Find East and North for Excel Data

                            strCellValue = grdData.Rows(intRow).Cells(intCol).Value.ToString
                            ' Record current GPS position
                            strGPSCoordinates = strGPSCoordinates & """" & grdData.Rows(intRow).Cells(intCol).Value.ToString.Replace("""", """""") & """" & ","

                            ' clsOSGB is loaded with the grid reference text, and its Easting and
                            ' Northing are then written as two extra fields; an empty GPS cell
                            ' gives two empty quoted fields instead, keeping the column count.
                            If strCellValue.Trim.Length > 0 Then
                                ' Put the Eastings and Northings after the GPS position.
                                Dim objOSGB As New clsOSGB
                                objOSGB.loadOSGridRef(strCellValue)
                                strGPSCoordinates = strGPSCoordinates & """" & objOSGB.Easting & """" & ","
                                strGPSCoordinates = strGPSCoordinates & """" & objOSGB.Northing & """" & ","
                            Else
                                strGPSCoordinates = strGPSCoordinates & """" & """" & ","
                                strGPSCoordinates = strGPSCoordinates & """" & """" & ","
                            End If
                        ElseIf strColName = "pi_picture" Then
                            strGPSCoordinates = strGPSCoordinates & """" & grdData.Rows(intRow).Cells(intCol).Value.ToString.Replace("""", """""") & """" & ","

                        ElseIf strColName = "pi_caption" Then
                            strGPSCoordinates = strGPSCoordinates & """" & grdData.Rows(intRow).Cells(intCol).Value.ToString.Replace("""", """""") & """" & ","
                        Else
                            ' Hidden columns are skipped here, matching the header loop, so each
                            ' value lands under its own heading.
                            If grdData.Columns(intCol).Visible = True Then

                                If strColName = "RW" Then
                                    ' With the setting on, a "Yes" in the required-work column is
                                    ' replaced by the list of required-work codes for that plant;
                                    ' any other value gives an empty field.
                                    If gobjSettings.MapShowRequiredWorkIDs = True Then
                                        If grdData.Rows(intRow).Cells(intCol).Value.ToString = "Yes" Then
                                            strSQL = "exec v_Get_RequiredWorkForPlant"
                                            objCommand = New OleDbCommand(strSQL, objConnection)

                                            objParameter = New OleDbParameter("INSPID", OleDbType.Integer, 4)
                                            ' The procedure is given the row's in_ID value as an
                                            ' integer parameter; Int drops any fractional part.
                                            objParameter.Value = Int(grdData.Rows(intRow).Cells("in_ID").Value)
                                            objCommand.Parameters.Add(objParameter)

                                            objReader = objCommand.ExecuteReader
                                            strRW = ""

                                            With objReader
                                                Do While .Read
                                                    ' Codes are joined with a trailing space, e.g. codes
                                                    ' A1 and B2 give "A1 B2 ".
                                                    strRW = strRW & objReader.Item("rw_Code").ToString & " "
                                                Loop
                                            End With
                                            objReader.Close()
                                            stbAllData.Append("""" & strRW & """" & ",")
                                        Else
                                            stbAllData.Append("""" & """" & ",")
                                        End If
                                    Else
                                        stbAllData.Append("""" & grdData.Rows(intRow).Cells(intCol).Value.ToString.Replace("""", """""") & """" & ",")
                                    End If

                                    '==================================================================
                                ElseIf strColName = "in_Date" Then
                                    ' A non-empty date cell is written with the "d" format, the
                                    ' current culture's short date pattern; an empty cell is
                                    ' written as-is with line breaks flattened to spaces.
                                    If grdData.Rows(intRow).Cells(intCol).Value.ToString.Length > 0 Then
                                        stbAllData.Append("""" & CDate(grdData.Rows(intRow).Cells(intCol).Value).ToString("d") & """" & ",")
                                    Else
                                        stbAllData.Append("""" & grdData.Rows(intRow).Cells(intCol).Value.ToString.Replace("""", """""").Replace(vbCrLf, " ") & """" & ",")
                                    End If

                                ElseIf strColName = "in_LastRiskInspection" Then
                                    If grdData.Rows(intRow).Cells(intCol).Value.ToString.Length > 0 Then
                                        stbAllData.Append("""" & CDate(grdData.Rows(intRow).Cells(intCol).Value).ToString("d") & """" & ",")

                                    Else
                                        stbAllData.Append("""" & grdData.Rows(intRow).Cells(intCol).Value.ToString.Replace("""", """""").Replace(vbCrLf, " ") & """" & ",")
                                    End If

                                Else
                                    stbAllData.Append("""" & grdData.Rows(intRow).Cells(intCol).Value.ToString.Replace("""", """""") & """" & ",")

                                End If
                            End If
                        End If
                    Next

                    ' Closes the row: the trailing group ends with a comma and AppendLine adds the
                    ' line break that separates worksheet rows.
                    stbAllData.AppendLine(strGPSCoordinates)

                End If
            Next

            Dim strAllData As String = stbAllData.ToString

            ' 3.  The write the data to an Excel worksheet

            Dim ArboretumLinkFile As New FileInfo(strTempLinkFile)
            ' The package is bound to the temp file path; nothing is written to disk until Save.
            xlsPackage = New ExcelPackage(ArboretumLinkFile)
            ' The sheet name must equal the TableName written into the DataSource XML so the
            ' mapping program reads the right sheet.
            Dim xlsWorksheet = xlsPackage.Workbook.Worksheets.Add("MapLink")

            Dim Format As New ExcelTextFormat()
            ' The delimiter and qualifier match how every field was built above: comma-separated
            ' and wrapped in double quotes, with inner quotes doubled.
            Format.Delimiter = ","c
            Format.TextQualifier = """"c
            ' Must match the line ending written by AppendLine: the platform's (CrLf on Windows).
            Format.EOL = Environment.NewLine

            ' Loads the whole text starting at A1, so the header line becomes row 1 and each
            ' exported plant follows; columns are then widened to fit their content.
            xlsWorksheet.Cells("A1").LoadFromText(strAllData, Format)
            xlsWorksheet.Cells.AutoFitColumns(0)

            xlsPackage.Workbook.Properties.Title = "MapLink"
            xlsPackage.Workbook.Properties.Author = "ArboretumDB"

            ' save our new workbook and we are done!
            xlsPackage.Save()

            ' 4. Now run Maplink
            Process.Start(ML_Folder & "PT-MapLink.exe", """ArboretumDB Link""")

        Catch ex As Exception
            ProcessError(ex, Me.Name, "MapLink")
        Finally
            ' Disposes the package on both success and error; the connection opened for
            ' required-work lookups is closed after it.
            If xlsPackage IsNot Nothing Then
                xlsPackage.Dispose()
            End If
            If objConnection.State <> ConnectionState.Closed Then
                objConnection.Close()
            End If

        End Try
    End Sub

    ''' <summary>
    ''' Registers the export with the mapping program by rewriting two XML files in xmlFolder. Each
    ''' file is loaded, any entry with the fixed Id is removed, a freshly built entry is appended
    ''' and the file is saved. Removing first means repeated calls replace the entry instead of
    ''' adding duplicates. Returns True only if both files are written.
    ''' </summary>
    Public Function SetMapLinks(ByVal MapFilename As String, ByVal DatabaseFilename As String, ByVal xmlFolder As String) As Boolean
        Try
            Dim strXMLFile As String
            Dim stbXML As Text.StringBuilder
            Dim objXmlNode As XmlNode

            ' The same Id ties the DataSource entry to the MapLink entry through DataSourceId
            ' below, so all three uses must stay identical.
            Dim Id As String = "d9917974-807f-433b-8255-989355e7c824"

            '*****************************************************************************************
            ' MapLink
            '*****************************************************************************************

            ' DataSource.xml 
            '***************************************************************************************
            ' Create an xml structure in a string builder
            ' Load the document, delete any existing node, and append the new one
            ' Save the document

            Dim frag As XmlDocumentFragment
            Dim dsXmlDoc As New XmlDocument

            ' xmlFolder is concatenated directly, so it must end with a separator, as in MapLink's
            ' use of the same folder.
            strXMLFile = xmlFolder & "DataSources.xml"
            dsXmlDoc.Load(strXMLFile)

            ' Finds the earlier entry by its Id attribute; only a direct child of the root can be
            ' removed by RemoveChild.
            objXmlNode = dsXmlDoc.DocumentElement.SelectSingleNode("//DataSource[@Id='" & Id & "']")
            If Not IsNothing(objXmlNode) Then
                dsXmlDoc.DocumentElement.RemoveChild(objXmlNode)
            End If

            ' The entry is built as text and parsed through a fragment's InnerXml, so any value
            ' inserted into it must already be XML-escaped.
            frag = dsXmlDoc.CreateDocumentFragment()
            stbXML = New Text.StringBuilder

            stbXML.AppendLine("")
            stbXML.AppendLine("  <DataSource Id=""d9917974-807f-433b-8255-989355e7c824"" Name=""ArboretumDB Link"">")
            stbXML.AppendLine("    <TableName>MapLink</TableName>")
            stbXML.AppendLine("    <MapPrimaryIdField>Plant Ref</MapPrimaryIdField>")
            stbXML.AppendLine("    <DataPrimaryIdField>Plant Ref</DataPrimaryIdField>")
            stbXML.AppendLine("    <OSUnits>Metres</OSUnits>")
            stbXML.AppendLine("    <LatLongSystem>GreatBritain</LatLongSystem>")
            stbXML.AppendLine("    <EastingsField>Eastings</EastingsField>")
            stbXML.AppendLine("    <NorthingsField>Northings</NorthingsField>")
            stbXML.AppendLine("    <LatitudesField />")
            stbXML.AppendLine("    <LongitudeField />")
            stbXML.AppendLine("    <PostcodeField />")
            stbXML.AppendLine("    <GeographicalData>Ordnance</GeographicalData>")
            stbXML.AppendLine("    <SourceType>Excel</SourceType>")
            stbXML.AppendLine("    <ObjectType>Marker</ObjectType>")
            stbXML.AppendLine("    <SourcePath>" & DatabaseFilename & "</SourcePath>")
            stbXML.AppendLine("    <PictureFields>")
            stbXML.AppendLine("      <Field>Picture</Field>")
            stbXML.AppendLine("    </PictureFields>")
            stbXML.AppendLine("    <DocumentFields />")

            stbXML.AppendLine("  </DataSource>")

            frag.InnerXml = stbXML.ToString
            ' Inserting after the root's last child appends the new entry at the end of the file's
            ' list.
            dsXmlDoc.DocumentElement.InsertAfter(frag, dsXmlDoc.DocumentElement.LastChild)
            dsXmlDoc.Save(strXMLFile)


            ' Maplink.xml 
            '***************************************************************************************

            dsXmlDoc = New XmlDocument

            strXMLFile = xmlFolder & "MapLinks.xml"
            dsXmlDoc.Load(strXMLFile)

            objXmlNode = dsXmlDoc.DocumentElement.SelectSingleNode("//MapLink[@Id='" & Id & "']")
            If Not IsNothing(objXmlNode) Then
                dsXmlDoc.DocumentElement.RemoveChild(objXmlNode)
            End If

            frag = dsXmlDoc.CreateDocumentFragment()
            stbXML = New Text.StringBuilder

            stbXML.AppendLine("")
            stbXML.AppendLine("  <MapLink Id=""d9917974-807f-433b-8255-989355e7c824"" Name=""ArboretumDB Link"">")
            stbXML.AppendLine("    <Coordinates>OS</Coordinates>")
            ' The map path is escaped here, while the data file path arrives already escaped from
            ' the caller.
            stbXML.AppendLine("    <MapFilePath>" & Replace(MapFilename, "&", "&amp;") & "</MapFilePath>")
            stbXML.AppendLine("    <DataSourceLinks>")
            stbXML.AppendLine("      <DataSourceLink>")
            stbXML.AppendLine("        <DataSourceId>d9917974-807f-433b-8255-989355e7c824</DataSourceId>")
            stbXML.AppendLine("        <LayerIds>")
            stbXML.AppendLine("          <LayerId>3211</LayerId>")
            stbXML.AppendLine("        </LayerIds>")
            ' Asc gives the character code of the first character of the map symbol setting, e.g.
            ' "A" gives 65; font size and colour are written from settings as they stand.
            stbXML.AppendLine("        <Symbol>" & Asc(gobjSettings.MapChar) & "</Symbol>")
            stbXML.AppendLine("        <FontSize>" & gobjSettings.MapCharSize.ToString & "</FontSize>")
            stbXML.AppendLine("        <ColourArgb>" & gobjSettings.MapCharColour & "</ColourArgb>")
            If gobjSettings.MapShowIDs = True Then
                stbXML.AppendLine("    <ShowIds>true</ShowIds>")
            Else
                stbXML.AppendLine("    <ShowIds>false</ShowIds>")
            End If
            stbXML.AppendLine("        <ShowHighlightedOnly>false</ShowHighlightedOnly>")
            stbXML.AppendLine("        <HighlightColourArgb>-65536</HighlightColourArgb>")

            stbXML.AppendLine("        <LockTo>Screen</LockTo>")

            stbXML.AppendLine("        <PopupSettings>")
            stbXML.AppendLine("          <PictureSettings />")
            stbXML.AppendLine("          <Fields>")

            'We start at 6 to omit the management buttons and the Plant_Ref & Plant_Ref_Sorted
            For intCol As Integer = 6 To grdData.ColumnCount - 1
                ' Popup fields list the visible column headers from index 6 on, followed by the
                ' fixed trailing names, so the popup shows the same columns as the worksheet
                ' header.
                If grdData.Columns(intCol).Visible = True Then
                    stbXML.AppendLine("            <Field>" & grdData.Columns(intCol).HeaderText & "</Field>")
                End If
            Next
            stbXML.AppendLine("            <Field>GPS</Field>")
            stbXML.AppendLine("            <Field>Eastings</Field>")
            stbXML.AppendLine("            <Field>Northings</Field>")
            stbXML.AppendLine("            <Field>Picture</Field>")
            stbXML.AppendLine("            <Field>Picture Caption</Field>")

            stbXML.AppendLine("          </Fields>")
            stbXML.AppendLine("          <LabelWidth>85</LabelWidth>")
            stbXML.AppendLine("          <GridWidth>200</GridWidth>")
            stbXML.AppendLine("          <Size>")
            stbXML.AppendLine("            <Width>310</Width>")
            stbXML.AppendLine("            <Height>503</Height>")
            stbXML.AppendLine("          </Size>")
            stbXML.AppendLine("        </PopupSettings>")
            stbXML.AppendLine("      </DataSourceLink>")
            stbXML.AppendLine("    </DataSourceLinks>")
            stbXML.AppendLine("    <LinkType>DataSource</LinkType>")
            stbXML.AppendLine("    <ApplicationLink>")
            stbXML.AppendLine("      <LayerIds />")
            stbXML.AppendLine("      <SourcePath />")
            stbXML.AppendLine("    </ApplicationLink>")
            ' ID size and the secondary-ID flag come straight from the user settings and are
            ' written as the text "true" or "false".
            stbXML.AppendLine("    <IdSize>" & gobjSettings.MapIDSize.ToString & "</IdSize>")

            If gobjSettings.MapUseSecondaryID = True Then
                stbXML.AppendLine("    <UseSecondaryId>true</UseSecondaryId>")
            Else
                stbXML.AppendLine("    <UseSecondaryId>false</UseSecondaryId>")
            End If

            stbXML.AppendLine("    <LayerOrders />")
            stbXML.AppendLine("  </MapLink>")

            frag.InnerXml = stbXML.ToString
            dsXmlDoc.DocumentElement.InsertAfter(frag, dsXmlDoc.DocumentElement.LastChild)
            dsXmlDoc.Save(strXMLFile)

            My.Application.DoEvents()

            SetMapLinks = True
        Catch ex As Exception
            ' Any load, parse or save failure is reported and gives False, which makes MapLink
            ' show its failure message and stop before exporting.
            ProcessError(ex, "mobGlobal", "SetMapLinks")
            SetMapLinks = False
        End Try

    End Function
#End Region 'Mapping
End Class
