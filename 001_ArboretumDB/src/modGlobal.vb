' Holds the application's shared state and helpers. Module-level globals carry the open database's
' file name, connection string, settings object and startup flags. The routines report errors, set
' and check the editable state of group-box controls, format text for SQL, CSV and fixed-width
' output, and rewrite map-link XML files. Form code pairs FillTagsInFrame, called right after a
' record is loaded, with ChangedTagsInFrame, called before saving, because the second compares
' each control with the snapshot the first stored in its Tag. Many helpers catch their own
' exceptions and pass them to ProcessError. SetMapLinksRA and SetMapLinksWS rewrite the same two
' XML files under one shared Id, so whichever ran last defines the link.
Imports System.Data.OleDb
Imports System.Text
Imports System.Xml

Module modGlobal
    Public Enum DBStatus
        InvalidFile
        NotAnArboDB
        OKRegistered
        SampleUnRegistered
        NewUnRegistered
        Locked
        FileNotFound
    End Enum

    Public Enum ListFormStatus
        ListFormInitial
        ListFormList
        ListFormLocked
    End Enum

    Public Enum DialogFormStatus
        DialogFormEdit
        DialogFormAdd
        DialogFormDelete
        DialogFormReadOnly
    End Enum

    ' gobjSettings.RegisteredLevel is 0 for an unregistered database
    Public Enum RegistrationLevel
        Unregistered = 0
    End Enum

    ' clsSettings.ValidateKey returns -1 when the key does not fit the name
    Public Enum XRegisterReult
        KeyWrong = -1
    End Enum

    Public gintNewID As Integer

    Public gstrPictureCaption As String
    Public gstrPictureFile As String
    Public gblnPicturePrimary As Boolean

    Public gblnAllowInspections As Boolean
    Public gblnKeepGPS As Boolean

    ''' <summary>
    ''' Every column name is enclosed between tildes, the first and last included, so each one
    ''' appears in the string as ~name~. The export and webpage plant sets use only names found in
    ''' this list.
    ''' </summary>
    Public Const gPlantListColumns = "~Botanical Name~Common Name~Status~Insp Date~Dead~Labelled~Age Class~Condition~Life Exp~Category~M/S~Required Work~Timeframe~Risk Zoning~Risk Acceptability~Risk Insp Type~Risk Date~GPS~"
    Public Const gPlantExportColumns = "~Botanical Name~Common Name~GPS~"
    Public Const gPlantWebpageColumns = "~Botanical Name~Common Name~"
    Public Const gInspectionListColumns = "~Botanical Name~Common Name~insp.Date~Dead~Labelled~Age Class~Condition~Life Exp.~Category~Required Work~Timeframe~"
    ''' <summary>
    ''' Holds the same names in the same order as gInspectionListColumns.
    ''' </summary>
    Public Const gInspectionWebpageColumns = "~Botanical Name~Common Name~insp.Date~Dead~Labelled~Age Class~Condition~Life Exp.~Category~Required Work~Timeframe~"
    Public Const gExportAllColumns = "~Plant Ref~Plant Ref Sorted~Family~Botanical Name~Age Class~GPS~"
    Public Const gNoMapLinkText = "This option is only available if PT-MapLink is installed on your computer." & vbCrLf & "Please see www.belleren.co.uk"

    Public Const SamplePlantCountMin As Integer = 2000
    Public Const SamplePlantCountMax As Integer = 2500

    Public gblnDBReadOnly As Boolean = False

    ''' <summary>
    ''' ProcessError reads this flag: while it is False, every reported error is also written to the
    ''' event log before the message box appears.
    ''' </summary>
    Public gblnIsLive As Boolean = False

    Public gstrDBFilename As String = ""

    ''' <summary>
    ''' The Jet 4.0 OLE DB provider opens Access .mdb files.
    ''' </summary>
    Public gstrProvider As String = "Microsoft.Jet.OLEDB.4.0"
    ''' <summary>
    ''' Starts empty and must be filled before GetLastUpdated runs, because that function builds a
    ''' fresh connection from this string rather than using gsqlConn.
    ''' </summary>
    Public gstrConnectionString As String = ""

    ''' <summary>
    ''' Created when the module is first used. SetMapLinksRA, SetMapLinksWS and IsGPSInBounds read
    ''' their map symbol, size, colour and coordinate settings from this object.
    ''' </summary>
    Public gobjSettings As clsSettings = New clsSettings
    Public gobjRecentFiles As New clsRecentFiles("ArboretumDB", 8)

    ''' <summary>
    ''' SetMapLinksRA and SetMapLinksWS declare their own local xDoc, which hides this one inside
    ''' them, so neither changes it.
    ''' </summary>
    Public xDoc As Xml.XmlDocument
    Public xGISDoc As Xml.XmlDocument

    ''' <summary>
    ''' Evaluated once, when the module is initialised, to the current user's Documents folder.
    ''' </summary>
    Public gstrDefaultExportLocation As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments

    Public gsqlConn As OleDbConnection
    Public gblnIsStartup As Boolean = True
    Public gblnStartupShowPlants As Boolean = False
    Public gblnStartupShowInspections As Boolean = False

    Public gstrUnregisteredLabel As String = "Unregistered Database"
    Public gstrGPISType As String = "Android"

    ''' <summary>
    ''' A single DataSet instance shared by any code that reads or fills it.
    ''' </summary>
    Public gobjDSImport As System.Data.DataSet = New System.Data.DataSet

    ''' <summary>
    ''' Builds one message holding the module and procedure names, the exception message and the
    ''' stack trace. It always shows that message and writes the event log only outside live mode.
    ''' </summary>
    Public Sub ProcessError(ByVal ex As Exception, ByVal eModule As String, ByVal eProc As String)
        'Generic error process. All functions will call this using the following line in the their respective Catch block
        '    Call ProcessError(ex, mModuleName, "<function name>") 
        Dim strMessage As String = "An Error has occured in the program (" & eModule & "." & eProc & ")." & vbCrLf & _
                                    "Error Message Follows:" & _
                                    vbCrLf & vbCrLf & ex.Message.ToString & vbCrLf & vbCrLf & ex.StackTrace.ToString
        If gblnIsLive = False Then
            ' The full ex.ToString text is logged, which includes inner exceptions, not just the
            ' shorter text shown to the user.
            SetEventLogMessage(ex.ToString, EventLogEntryType.Error)
        End If

        ' Modal, so the calling Catch block does not continue until the user presses OK. The
        ' caption is the assembly's Description attribute.
        MessageBox.Show(strMessage, My.Application.Info.Description, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
    End Sub

    Public Sub SetEventLogMessage(ByVal EvtText As String, ByVal EvtType As EventLogEntryType)
        'Writes an entry to the event log under the application's name
        Dim EventLogApp As System.Diagnostics.EventLog = New System.Diagnostics.EventLog
        Dim ApplicationName As String = My.Application.Info.AssemblyName
        Try
            ' Writing under a source that is not yet registered needs that source created first.
            ' Any failure in these two lines is swallowed, so ProcessError still reaches its
            ' message box.
            EventLogApp.Source = ApplicationName
            EventLogApp.WriteEntry(EvtText, EvtType)
        Catch ex As Exception
            ' do nothing, eventlog creation only available as Administrator.
        End Try
    End Sub


    ''' <summary>
    ''' Visits only the group box's direct children, so controls inside nested containers are
    ''' untouched. Text boxes stay enabled but become read-only, check boxes stop toggling, and the
    ''' other listed types are disabled. Types not listed, such as RadioButton or MaskedTextBox
    ''' (which is not a TextBox subclass), keep their state.
    ''' </summary>
    Public Sub FrameReadOnly(ByVal fra As GroupBox, ByVal _ReadOnly As Boolean)
        Try
            For Each ctl As Control In fra.Controls
                If TypeOf ctl Is TextBox Then
                    Dim txtBox As TextBox = CType(ctl, TextBox)
                    txtBox.ReadOnly = _ReadOnly
                ElseIf TypeOf ctl Is CheckBox Then
                    Dim chk As CheckBox = CType(ctl, CheckBox)
                    If _ReadOnly Then
                        ' With AutoCheck off, a click no longer changes Checked, while the box
                        ' keeps its normal enabled look.
                        chk.AutoCheck = False
                    Else
                        chk.AutoCheck = True
                    End If
                ElseIf TypeOf ctl Is DateTimePicker Then
                    Dim dtp As DateTimePicker = CType(ctl, DateTimePicker)
                    If _ReadOnly Then
                        dtp.Enabled = False
                    Else
                        dtp.Enabled = True
                    End If
                ElseIf TypeOf ctl Is LinkLabel Then
                    Dim lnk As LinkLabel = CType(ctl, LinkLabel)
                    If _ReadOnly Then
                        lnk.Enabled = False
                    Else
                        lnk.Enabled = True
                    End If
                ElseIf TypeOf ctl Is Button Then
                    Dim btn As Button = CType(ctl, Button)
                    If _ReadOnly Then
                        btn.Enabled = False
                    Else
                        btn.Enabled = True
                    End If
                ElseIf TypeOf ctl Is ComboBox Then
                    Dim cmb As ComboBox = CType(ctl, ComboBox)
                    If _ReadOnly Then
                        cmb.Enabled = False
                    Else
                        cmb.Enabled = True
                    End If
                End If
            Next
        Catch ex As Exception
            Call ProcessError(ex, "mobGlobal", "FrameReadOnly")

        End Try
    End Sub

    ''' <summary>
    ''' Overwrites each handled control's Tag with a snapshot of its current value, so anything
    ''' previously stored in those Tags is lost. Only direct children of the group box are captured.
    ''' </summary>
    Public Sub FillTagsInFrame(ByVal fra As GroupBox)
        'Saves current values of controls into tags
        'Control tag used to determine is changes have been made
        'Usage: Fill the tags just after filling the frame
        '       Check for changes just before saving record

        Try
            For Each ctl As Control In fra.Controls

                If TypeOf ctl Is TextBox Or TypeOf ctl Is ComboBox Or TypeOf ctl Is MaskedTextBox Then
                    ' For a combo box this stores the displayed text, so a later change is
                    ' detected only if that text differs.
                    ctl.Tag = ctl.Text
                ElseIf TypeOf ctl Is CheckBox Then
                    Dim chk As CheckBox = CType(ctl, CheckBox)
                    ctl.Tag = chk.Checked
                ElseIf TypeOf ctl Is RadioButton Then
                    Dim radio As RadioButton = CType(ctl, RadioButton)
                    ctl.Tag = radio.Checked
                ElseIf TypeOf ctl Is DateTimePicker Then
                    Dim dtp As DateTimePicker = CType(ctl, DateTimePicker)
                    ' Checked and Value are joined into one string, for example "True," followed
                    ' by the value's text. Unticking the picker alone therefore counts as a
                    ' change. ChangedTagsInFrame rebuilds exactly this format, so the two must
                    ' stay identical.
                    ctl.Tag = dtp.Checked.ToString & "," & dtp.Value.ToString
                End If
            Next
        Catch ex As Exception
            Call ProcessError(ex, "mobGlobal", "FillTagsInFrame")
        End Try
    End Sub

    ''' <summary>
    ''' Compares each handled control with the Tag left by FillTagsInFrame and stops at the first
    ''' difference. FillTagsInFrame must run first: a handled control whose Tag is Nothing makes
    ''' ToString throw, and the Catch then reports through ProcessError and returns False, as if
    ''' nothing had changed.
    ''' </summary>
    Public Function ChangedTagsInFrame(ByVal fra As GroupBox) As Boolean
        'Checks the tags for changes (ie Changed values)

        Dim blnIsChanged As Boolean = False
        Try
            For Each ctl As Control In fra.Controls

                If TypeOf ctl Is TextBox Or TypeOf ctl Is ComboBox Or TypeOf ctl Is MaskedTextBox Then
                    If ctl.Tag.ToString = ctl.Text Then
                        'same so do nothing
                    Else
                        blnIsChanged = True
                        Exit For
                    End If
                ElseIf TypeOf ctl Is CheckBox Then
                    Dim chk As CheckBox = CType(ctl, CheckBox)
                    ' The Tag holds the Boolean stored by FillTagsInFrame; CBool turns it back
                    ' into a Boolean for the comparison.
                    If CBool(ctl.Tag) = chk.Checked Then
                        'same so do nothing
                    Else
                        blnIsChanged = True
                        Exit For
                    End If
                ElseIf TypeOf ctl Is RadioButton Then
                    Dim radio As RadioButton = CType(ctl, RadioButton)
                    If CBool(ctl.Tag) = radio.Checked Then
                        'same so do nothing
                    Else
                        blnIsChanged = True
                        Exit For
                    End If
                ElseIf TypeOf ctl Is DateTimePicker Then
                    Dim dtp As DateTimePicker = CType(ctl, DateTimePicker)
                    If ctl.Tag.ToString = dtp.Checked.ToString & "," & dtp.Value.ToString Then
                        'same so do nothing
                    Else
                        blnIsChanged = True
                        Exit For
                    End If

                End If
            Next
            Return blnIsChanged
        Catch ex As Exception
            Call ProcessError(ex, "mobGlobal", "ChangedTagsInFrame")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Changes Text, so running it after FillTagsInFrame makes ChangedTagsInFrame report a change
    ''' whenever a box had leading or trailing spaces. Only direct children of the frame are
    ''' trimmed.
    ''' </summary>
    Public Sub TrimTextBoxesInFrame(ByVal fra As GroupBox)
        'Sets all text boxes to trim (whitespace at beginning and end removed)

        Try
            For Each ctl As Control In fra.Controls
                If TypeOf ctl Is TextBox Then
                    ctl.Text = ctl.Text.Trim()
                End If
            Next
        Catch ex As Exception
            Call ProcessError(ex, "mobGlobal", "TrimTextBoxesInFrame")
        End Try
    End Sub

    Public Sub TrimTextBoxesInTab(ByVal tabctl As TabControl)
        'Sets all text boxes to trim (whitespace at beginning and end removed)
        Dim t As TabPage

        Try
            ' Each child of the tab control is taken as a TabPage, and only each page's direct
            ' children are visited.
            For Each t In tabctl.Controls
                For Each ctl As Control In t.Controls
                    If TypeOf ctl Is TextBox Then
                        ctl.Text = ctl.Text.Trim()
                    End If
                Next
            Next
        Catch ex As Exception
            Call ProcessError(ex, "mobGlobal", "TrimTextBoxesInTab")
        End Try
    End Sub

    ''' <summary>
    ''' Leaves a combo box with nothing selected and no text. Under Mono a combo box bound to a
    ''' data source goes back to its first row when SelectedIndex is set to -1 (or SelectedItem to
    ''' Nothing) once, and a bound DropDown box can show its first row's text while nothing is
    ''' selected; setting -1 twice and clearing the text gives what Windows gives with one -1.
    ''' </summary>
    Public Sub ClearComboBox(ByVal cbo As ComboBox)
        cbo.SelectedIndex = -1
        cbo.SelectedIndex = -1
        ' A DropDownList box has no free text, so only the editable styles need their Text
        ' cleared.
        If cbo.DropDownStyle <> ComboBoxStyle.DropDownList Then cbo.Text = ""
    End Sub

    ''' <summary>
    ''' Doubles each apostrophe so the text can sit inside a single-quoted SQL literal, for example
    ''' Lawson's becomes Lawson''s. A Nothing argument throws inside Replace; the Catch reports it
    ''' and returns Nothing.
    ''' </summary>
    Public Function QA(ByVal Text As String) As String
        'Replace single quotes with 2 single quotes 
        Try
            Return Text.Replace("'", "''")
        Catch ex As Exception
            Call ProcessError(ex, "mobGlobal", "QA")
            Return Text
        End Try
    End Function

    ''' <summary>
    ''' Always returns exactly cnt characters for cnt of 1 or more. For example, Oak with cnt 6
    ''' gives Oak plus three spaces, and Quercus robur with cnt 8 gives Quercus…. CChar uses only
    ''' the first character of FillChar.
    ''' </summary>
    Public Function RPad(ByVal Text As String, ByVal cnt As Integer, Optional ByVal FillChar As String = " ") As String
        'Pads out the Text with FillChar at the right until it is size cnt.
        Try
            Dim strText As String = Text
            If strText.Length > cnt Then
                ' Keeps cnt - 1 characters and adds a single ellipsis character, so the result is
                ' still cnt long.
                strText = strText.Substring(0, cnt - 1) & "…"
            ElseIf strText.Length < cnt Then
                strText = strText.PadRight(cnt, CChar(FillChar))
            End If
            Return strText
        Catch ex As Exception
            Call ProcessError(ex, "mobGlobal", "RPad")
            Return Text
        End Try
    End Function

    ''' <summary>
    ''' Pads on the left but never shortens. For example, 7 with cnt 3 and "0" gives 007, while
    ''' 12345 with cnt 3 comes back unchanged.
    ''' </summary>
    Public Function LPad(ByVal Text As String, ByVal cnt As Integer, Optional ByVal c As String = " ") As String
        'Pads out the Text with character "c" at the left until it is size cnt.
        Try
            Dim strText As String = Text
            If strText.Length < cnt Then
                strText = strText.PadLeft(cnt, CChar(c))
            End If
            Return strText
        Catch ex As Exception
            Call ProcessError(ex, "mobGlobal", "LPad")
            Return Text
        End Try
    End Function

    ''' <summary>
    ''' IsNumeric accepts forms such as 1.0 or " 5". TryParse then rejects decimals and values
    ''' outside the Integer range. The length test rejects any text whose parsed value prints
    ''' differently: 007 parses to 7, one character against three, so it returns False, and " 5"
    ''' fails the same way. Text such as -12 round-trips to itself and returns True.
    ''' </summary>
    Public Function isInteger(ByVal Value As String) As Boolean
        'Checks if Value is an Integer
        'Confirms that it is numeric and if so performs integer conversion and checks that no
        ' digits after the decimal point have been truncated.

        If IsNumeric(Value) Then
            Dim intValue As Integer
            If Not Integer.TryParse(Value, intValue) Then Return False
            If intValue.ToString.Length = Value.Length Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Quotes only when needed. For example, a,b becomes "a,b", and 6" pot becomes "6"" pot", with
    ''' the inner quote doubled and the whole field wrapped. Text without those characters is
    ''' returned as is.
    ''' </summary>
    Public Function csvField(ByVal Value As String) As String
        'Add quotes to a csv field if it contains commas, quotes, or newlines
        'Doubles existing quotes
        If Value.IndexOf("""") >= 0 Or Value.IndexOf(",") >= 0 Or Value.IndexOf(vbCr) >= 0 Or Value.IndexOf(vbLf) >= 0 Then
            Return """" & Value.Replace("""", """""") & """"
        Else
            Return Value
        End If
    End Function

    Public Sub CloseSplash()
        'Closes the splash box
        Try
            'Close the splash form, only if it has been loaded
            If My.Forms.Splash.IsHandleCreated = True Then
                ' Reading My.Forms.Splash creates its default instance if none exists. The
                ' IsHandleCreated check stops a splash that was never shown from being closed, and
                ' any error here is ignored.
                My.Forms.Splash.CloseForm()
            End If
        Catch ex As Exception
            'do nothing
        End Try
    End Sub

    ''' <summary>
    ''' Edits DataSources.xml and then MapLinks.xml in xmlFolder. In each file it removes the entry
    ''' carrying the shared Id, builds a new entry as text, parses it into a fragment, appends it as
    ''' the root's last child and saves. Returns True only if both files were saved.
    ''' </summary>
    Public Function SetMapLinksRA(ByVal MapFilename As String, ByVal DatabaseFilename As String, ByVal xmlFolder As String) As Boolean
        'Sets the MapLinks.xml and DataSources.xml ready so that the Risk Assessment records are accessible via PT-MapLink (if available)

        Try
            Dim strFilename As String
            Dim strXML As System.Text.StringBuilder
            Dim xNode As XmlNode
            ' SetMapLinksWS uses the same Id, so each function replaces the other's entries. The
            ' MapLink's DataSourceId below repeats this value, which ties the map link to the data
            ' source written first.
            Dim strDataSource As String = "d9917974-807f-433b-8255-989355e7c824"
            Dim xFragment As XmlDocumentFragment

            'Set up the Datasources.xml file
            Dim xDoc As Xml.XmlDocument = New Xml.XmlDocument

            ' Joined by plain concatenation, so xmlFolder must already end with a path separator.
            strFilename = xmlFolder + "DataSources.xml"
            xDoc.Load(strFilename)

            'If the risk assessment link exists then delete it and add again
            xNode = xDoc.DocumentElement.SelectSingleNode("//DataSource[@Id='" + strDataSource + "']")
            ' Removing the old entry before appending means repeated calls replace it rather than
            ' add a second copy.
            If Not IsNothing(xNode) Then
                xDoc.DocumentElement.RemoveChild(xNode)
            End If

            xFragment = xDoc.CreateDocumentFragment
            strXML = New Text.StringBuilder()
            ' The leading empty line starts the new element on its own line in the saved file.
            strXML.AppendLine("")
            strXML.AppendLine("  <DataSource Id=""d9917974-807f-433b-8255-989355e7c824"" Name=""ArboretumDB Risk Assessment Link"">")
            strXML.AppendLine("    <TableName>MapLink</TableName>")
            strXML.AppendLine("    <MapPrimaryIdField>Plant Ref</MapPrimaryIdField>")
            strXML.AppendLine("    <DataPrimaryIdField>Plant Ref</DataPrimaryIdField>")
            strXML.AppendLine("    <OSUnits>Metres</OSUnits>")
            strXML.AppendLine("    <LatLongSystem>GreatBritain</LatLongSystem>")
            strXML.AppendLine("    <EastingsField>Eastings</EastingsField>")
            strXML.AppendLine("    <NorthingsField>Northings</NorthingsField>")
            strXML.AppendLine("    <LatitudesField />")
            strXML.AppendLine("    <LongitudeField />")
            strXML.AppendLine("    <PostcodeField />")
            strXML.AppendLine("    <GeographicalData>Ordnance</GeographicalData>")
            strXML.AppendLine("    <SourceType>Excel</SourceType>")
            strXML.AppendLine("    <ObjectType>Marker</ObjectType>")
            ' Escape turns &, <, >, quotes and apostrophes into entities, so paths containing them
            ' keep the fragment well-formed.
            strXML.AppendLine("    <SourcePath>" + System.Security.SecurityElement.Escape(DatabaseFilename) + "</SourcePath>") 'put DatabaseFilename
            strXML.AppendLine("    <PictureFields>")
            strXML.AppendLine("    </PictureFields>")
            strXML.AppendLine("    <DocumentFields />")
            strXML.AppendLine("  </DataSource>")

            ' Setting InnerXml parses the text. Malformed text throws, which sends control to the
            ' Catch and returns False.
            xFragment.InnerXml = strXML.ToString
            xDoc.DocumentElement.InsertAfter(xFragment, xDoc.DocumentElement.LastChild)
            ' DataSources.xml is saved before MapLinks.xml is loaded. If the second half fails,
            ' the first file has already changed.
            xDoc.Save(strFilename)


            'Now change the MapLinks.xml file
            xDoc = New Xml.XmlDocument

            strFilename = xmlFolder + "MapLinks.xml"
            xDoc.Load(strFilename)

            'If the risk assessment link exists then delete it and add again
            xNode = xDoc.DocumentElement.SelectSingleNode("//MapLink[@Id='" + strDataSource + "']")
            If Not IsNothing(xNode) Then
                xDoc.DocumentElement.RemoveChild(xNode)
            End If

            xFragment = xDoc.CreateDocumentFragment
            strXML = New Text.StringBuilder()

            strXML.AppendLine("")
            strXML.AppendLine("  <MapLink Id=""d9917974-807f-433b-8255-989355e7c824"" Name=""ArboretumDB Risk Assessment Link"">")
            strXML.AppendLine("    <Coordinates>OS</Coordinates>")
            strXML.AppendLine("    <MapFilePath>" + System.Security.SecurityElement.Escape(MapFilename) + "</MapFilePath>") 'put MapFilename here
            strXML.AppendLine("    <DataSourceLinks>")
            strXML.AppendLine("      <DataSourceLink>")
            strXML.AppendLine("        <DataSourceId>d9917974-807f-433b-8255-989355e7c824</DataSourceId>")
            strXML.AppendLine("        <LayerIds>")
            strXML.AppendLine("          <LayerId>3211</LayerId>")
            strXML.AppendLine("        </LayerIds>")
            ' Asc writes the numeric code of MapChar's first character, for example A gives 65.
            strXML.AppendLine("        <Symbol>" + CStr(Asc(gobjSettings.MapChar)) + "</Symbol>") 'set symbol to user defined
            strXML.AppendLine("        <FontSize>" + gobjSettings.MapCharSize.ToString + "</FontSize>") 'set size to user defined
            strXML.AppendLine("        <ColourArgb>" + CStr(gobjSettings.MapCharColour) + "</ColourArgb>") 'set colour to user defined
            If gobjSettings.MapShowIDs Then
                strXML.AppendLine("    <ShowIds>true</ShowIds>") 'set display marker labels to user specified
            Else
                strXML.AppendLine("    <ShowIds>false</ShowIds>")
            End If
            strXML.AppendLine("        <ShowHighlightedOnly>false</ShowHighlightedOnly>")
            strXML.AppendLine("        <HighlightColourArgb>-65536</HighlightColourArgb>")
            strXML.AppendLine("        <LockTo>Screen</LockTo>")
            strXML.AppendLine("        <PopupSettings>") 'Note that the size of these markers will be set to gridwidth and there is nothing to be done about this
            strXML.AppendLine("          <PictureSettings />")
            strXML.AppendLine("          <Fields>")
            strXML.AppendLine("            <Field>Zoning</Field>")
            strXML.AppendLine("            <Field>Risk Acceptability</Field>")
            strXML.AppendLine("            <Field>Inspection Type</Field>")
            strXML.AppendLine("            <Field>Last Risk Inspection</Field>")
            strXML.AppendLine("            <Field>Inspected By</Field>")
            strXML.AppendLine("            <Field>Botanical Name</Field>")
            strXML.AppendLine("            <Field>Block</Field>")
            strXML.AppendLine("            <Field>GPS</Field>")
            strXML.AppendLine("            <Field>Eastings</Field>")
            strXML.AppendLine("            <Field>Northings</Field>")
            strXML.AppendLine("          </Fields>")
            strXML.AppendLine("          <LabelWidth>85</LabelWidth>")
            strXML.AppendLine("          <GridWidth>200</GridWidth>")
            strXML.AppendLine("          <Size>")
            strXML.AppendLine("            <Width>310</Width>")
            strXML.AppendLine("            <Height>503</Height>")
            strXML.AppendLine("          </Size>")
            strXML.AppendLine("        </PopupSettings>")
            strXML.AppendLine("      </DataSourceLink>")
            strXML.AppendLine("    </DataSourceLinks>")
            strXML.AppendLine("    <LinkType>DataSource</LinkType>")
            strXML.AppendLine("    <ApplicationLink>")
            strXML.AppendLine("      <LayerIds />")
            strXML.AppendLine("      <SourcePath />")
            strXML.AppendLine("    </ApplicationLink>")
            strXML.AppendLine("    <IdSize>" + gobjSettings.MapIDSize.ToString + "</IdSize>") 'set to user specified value
            ' Here the flag follows the MapUseSecondaryID setting; SetMapLinksWS writes true in
            ' every case.
            If (gobjSettings.MapUseSecondaryID) Then
                strXML.AppendLine("    <UseSecondaryId>true</UseSecondaryId>") ' set the IDfield to Plant Ref (instead of Eastings)
            Else
                strXML.AppendLine("    <UseSecondaryId>false</UseSecondaryId>") ' set the IDfield to Eastings (do not specify SecondaryIDName or field will not be found)
            End If

            strXML.AppendLine("    <LayerOrders />")
            strXML.AppendLine("  </MapLink>")

            xFragment.InnerXml = strXML.ToString
            xDoc.DocumentElement.InsertAfter(xFragment, xDoc.DocumentElement.LastChild)
            xDoc.Save(strFilename)

            ' Lets pending window messages run before the function returns to the caller.
            My.Application.DoEvents()
            Return True

        Catch ex As Exception
            Call ProcessError(ex, "mobGlobal", "SetMapLinkRA")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Follows the same remove, append and save steps as SetMapLinksRA on the same two files and
    ''' under the same Id. Only the link name, the popup field list and UseSecondaryId differ.
    ''' </summary>
    Public Function SetMapLinksWS(ByVal MapFilename As String, ByVal DatabaseFilename As String, ByVal xmlFolder As String) As Boolean
        'Sets the MapLinks.xml and DataSources.xml ready so that the Work schedule records are accessible via PT-MapLink (if available)

        Try
            Dim strFilename As String
            Dim strXML As System.Text.StringBuilder
            Dim xNode As XmlNode
            Dim strDataSource As String = "d9917974-807f-433b-8255-989355e7c824"
            Dim xFragment As XmlDocumentFragment

            'Set up the Datasources.xml file
            Dim xDoc As Xml.XmlDocument = New Xml.XmlDocument

            strFilename = xmlFolder + "DataSources.xml"
            xDoc.Load(strFilename)

            'If the link exists then delete it and add again
            xNode = xDoc.DocumentElement.SelectSingleNode("//DataSource[@Id='" + strDataSource + "']")
            If Not IsNothing(xNode) Then
                xDoc.DocumentElement.RemoveChild(xNode)
            End If

            xFragment = xDoc.CreateDocumentFragment
            strXML = New Text.StringBuilder()
            strXML.AppendLine("")
            strXML.AppendLine("  <DataSource Id=""d9917974-807f-433b-8255-989355e7c824"" Name=""ArboretumDB Work Schedule Link"">")
            strXML.AppendLine("    <TableName>MapLink</TableName>")
            strXML.AppendLine("    <MapPrimaryIdField>Plant Ref</MapPrimaryIdField>")
            strXML.AppendLine("    <DataPrimaryIdField>Plant Ref</DataPrimaryIdField>")
            strXML.AppendLine("    <OSUnits>Metres</OSUnits>")
            strXML.AppendLine("    <LatLongSystem>GreatBritain</LatLongSystem>")
            strXML.AppendLine("    <EastingsField>Eastings</EastingsField>")
            strXML.AppendLine("    <NorthingsField>Northings</NorthingsField>")
            strXML.AppendLine("    <LatitudesField />")
            strXML.AppendLine("    <LongitudeField />")
            strXML.AppendLine("    <PostcodeField />")
            strXML.AppendLine("    <GeographicalData>Ordnance</GeographicalData>")
            strXML.AppendLine("    <SourceType>Excel</SourceType>")
            strXML.AppendLine("    <ObjectType>Marker</ObjectType>")
            strXML.AppendLine("    <SourcePath>" + System.Security.SecurityElement.Escape(DatabaseFilename) + "</SourcePath>") 'put DatabaseFilename 
            ' Written as an empty element, where SetMapLinksRA writes an open and close pair.
            strXML.AppendLine("    <PictureFields />")
            strXML.AppendLine("    <DocumentFields />")
            strXML.AppendLine("  </DataSource>")

            xFragment.InnerXml = strXML.ToString
            xDoc.DocumentElement.InsertAfter(xFragment, xDoc.DocumentElement.LastChild)
            xDoc.Save(strFilename)


            'Now change the MapLinks.xml file
            xDoc = New Xml.XmlDocument

            strFilename = xmlFolder + "MapLinks.xml"
            xDoc.Load(strFilename)

            'If the link exists then delete it and add again
            xNode = xDoc.DocumentElement.SelectSingleNode("//MapLink[@Id='" + strDataSource + "']")
            If Not IsNothing(xNode) Then
                xDoc.DocumentElement.RemoveChild(xNode)
            End If

            xFragment = xDoc.CreateDocumentFragment
            strXML = New Text.StringBuilder()

            strXML.AppendLine("")
            strXML.AppendLine("  <MapLink Id=""d9917974-807f-433b-8255-989355e7c824"" Name=""ArboretumDB Work Schedule Link"">")
            strXML.AppendLine("    <Coordinates>OS</Coordinates>")
            strXML.AppendLine("    <MapFilePath>" + System.Security.SecurityElement.Escape(MapFilename) + "</MapFilePath>") 'put MapFilename here
            strXML.AppendLine("    <DataSourceLinks>")
            strXML.AppendLine("      <DataSourceLink>")
            strXML.AppendLine("        <DataSourceId>d9917974-807f-433b-8255-989355e7c824</DataSourceId>")
            strXML.AppendLine("        <LayerIds>")
            strXML.AppendLine("          <LayerId>3211</LayerId>")
            strXML.AppendLine("        </LayerIds>")
            strXML.AppendLine("        <Symbol>" + CStr(Asc(gobjSettings.MapChar)) + "</Symbol>") 'set symbol to user defined
            strXML.AppendLine("        <FontSize>" + gobjSettings.MapCharSize.ToString + "</FontSize>") 'set size to user defined
            strXML.AppendLine("        <ColourArgb>" + CStr(gobjSettings.MapCharColour) + "</ColourArgb>") 'set colour to user defined
            If gobjSettings.MapShowIDs Then
                strXML.AppendLine("    <ShowIds>true</ShowIds>") 'set display marker labels to user specified
            Else
                strXML.AppendLine("    <ShowIds>false</ShowIds>")
            End If
            strXML.AppendLine("        <ShowHighlightedOnly>false</ShowHighlightedOnly>")
            strXML.AppendLine("        <HighlightColourArgb>-65536</HighlightColourArgb>")
            strXML.AppendLine("        <LockTo>Screen</LockTo>")
            strXML.AppendLine("        <PopupSettings>") 'Note that the size of these markers will be set to gridwidth and there is nothing to be done about this
            strXML.AppendLine("          <PictureSettings />")
            strXML.AppendLine("          <Fields>")
            ' The popup shows work-schedule fields, among them Required Work, Who and Date
            ' Scheduled, instead of the risk fields.
            strXML.AppendLine("            <Field>Block</Field>")
            strXML.AppendLine("            <Field>Botanical Name</Field>")
            strXML.AppendLine("            <Field>Common Name</Field>")
            strXML.AppendLine("            <Field>Height</Field>")
            strXML.AppendLine("            <Field>Age Class</Field>")
            strXML.AppendLine("            <Field>Required Work</Field>")
            strXML.AppendLine("            <Field>Work Comment</Field>")
            strXML.AppendLine("            <Field>Who</Field>")
            strXML.AppendLine("            <Field>Date Scheduled</Field>")
            strXML.AppendLine("            <Field>GPS</Field>")
            strXML.AppendLine("            <Field>Eastings</Field>")
            strXML.AppendLine("            <Field>Northings</Field>")
            strXML.AppendLine("          </Fields>")
            strXML.AppendLine("          <LabelWidth>85</LabelWidth>")
            strXML.AppendLine("          <GridWidth>200</GridWidth>")
            strXML.AppendLine("          <Size>")
            strXML.AppendLine("            <Width>310</Width>")
            strXML.AppendLine("            <Height>503</Height>")
            strXML.AppendLine("          </Size>")
            strXML.AppendLine("        </PopupSettings>")
            strXML.AppendLine("      </DataSourceLink>")
            strXML.AppendLine("    </DataSourceLinks>")
            strXML.AppendLine("    <LinkType>DataSource</LinkType>")
            strXML.AppendLine("    <ApplicationLink>")
            strXML.AppendLine("      <LayerIds />")
            strXML.AppendLine("      <SourcePath />")
            strXML.AppendLine("    </ApplicationLink>")
            strXML.AppendLine("    <IdSize>" + gobjSettings.MapIDSize.ToString + "</IdSize>") 'set to user specified value
            ' Fixed at true, unlike SetMapLinksRA, which follows gobjSettings.MapUseSecondaryID.
            strXML.AppendLine("    <UseSecondaryId>true</UseSecondaryId>") ' set the IDfield to Plant Ref (instead of Eastings)
            strXML.AppendLine("    <LayerOrders />")
            strXML.AppendLine("  </MapLink>")

            xFragment.InnerXml = strXML.ToString
            xDoc.DocumentElement.InsertAfter(xFragment, xDoc.DocumentElement.LastChild)
            xDoc.Save(strFilename)

            My.Application.DoEvents()
            Return True

        Catch ex As Exception
            Call ProcessError(ex, "mobGlobal", "SetMapLinksWS")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens its own connection from gstrConnectionString, reads ts_LastUpdated from the first row
    ''' of v_Get_Timestamp and returns it as text. Any failure, such as an empty view, a null value,
    ''' unparsable text or a missing connection string, returns an empty string without calling
    ''' ProcessError.
    ''' </summary>
    Public Function GetLastUpdated() As String
        'Gets the last updated date
        Dim sqlConn As OleDbConnection = New OleDbConnection(gstrConnectionString)
        Dim strTime As String = ""
        Try
            sqlConn.Open()
            Dim myComm As New OleDbCommand("Select ts_LastUpdated from v_Get_Timestamp", sqlConn)
            Dim rsData As OleDbDataReader = myComm.ExecuteReader()
            rsData.Read()
            ' CDate parses the stored text under the current culture. The result is then written
            ' with a three-letter month and 24-hour time, and the month abbreviation also follows
            ' the culture.
            strTime = CDate(rsData.Item("ts_LastUpdated").ToString).ToString("dd-MMM-yyyy HH:mm:ss")
            rsData.Close()
            Return strTime
        Catch ex As Exception
            Return strTime
        Finally
            ' Runs on success and on failure, so the connection opened here is always closed
            ' before returning.
            If Not sqlConn.State = System.Data.ConnectionState.Closed Then
                sqlConn.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' PocketGISCoordinates is read as four comma-separated numbers: minimum Easting, minimum
    ''' Northing, maximum Easting, maximum Northing. For example, with 100,200,300,400, E 250 and N
    ''' 450 gives False because N is above 400. Fewer than four values, or non-numeric ones, throw
    ''' an exception that is not caught here and so reaches the caller.
    ''' </summary>
    Public Function IsGPSInBounds(ByVal E As Integer, ByVal N As Integer) As Boolean
        ' Checks if the supplied Easting and Northing in within the bounds defined by gobjSettings.PocketGISCoordinates 
        Dim CoordList As String() = gobjSettings.PocketGISCoordinates.Split(","c)
        Dim blnReturnValue As Boolean = True

        ' Every edge is inclusive, so a point lying exactly on a bound counts as inside. Or
        ' evaluates all four tests, so every value is converted even once one test has already
        ' failed.
        If E < CInt(CoordList(0)) Or _
            E > CInt(CoordList(2)) Or _
            N < CInt(CoordList(1)) Or _
            N > CInt(CoordList(3)) Then
            blnReturnValue = False
        End If

        Return blnReturnValue
    End Function

End Module
