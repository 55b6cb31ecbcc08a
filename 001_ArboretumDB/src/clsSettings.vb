' Loads program settings from the first row of the database settings table and from the per-user
' registry store, keeps them in fields, and writes a subset back to the database. GetSettings
' reads the row first. It reads the newer columns only when the stored database version is new
' enough, and it checks the registration key through ValidateKey, swapping in demonstration values
' when the check fails. It then reads the map settings and column lists from the registry.
' SaveSettings and SaveRegistrationSettings each write their fields in one transaction, followed
' by a timestamp procedure. The derived properties build number-format masks, a filename-safe user
' name and the midpoint of the PocketGIS extent, and html_top builds the opening of a report page
' from the global settings instance.
Imports System.Data.OleDb
Imports System.Text

''' <summary>
''' Until GetSettings runs, the four decimal-place fields hold 2, the plant number digit count holds
''' 0, and every other field is empty, zero or False.
''' </summary>
Public Class clsSettings 'clsArboretumDB

    'Registration settings
    Dim _RegisteredUser As String
    Dim _RegisteredKey As String
    ''' <summary>
    ''' No setter exists, so only GetSettings changes this. It takes the level ValidateKey returns
    ''' for a valid key, or 0 otherwise, and SaveSettings and ProgramStatusText test it for a value
    ''' above 0.
    ''' </summary>
    Dim _RegisteredLevel As Integer
    Dim _ReportTagLine As String
    'Mapping settings
    Dim _GPSForPTMapper As Boolean

    'Internally-only settings
    Dim _DatabaseStatus As modGlobal.DBStatus
    ''' <summary>
    ''' A dotted version string read from se_DBVersion, which GetSettings splits on the dots to
    ''' decide which newer columns it may read.
    ''' </summary>
    Dim _DBVersion As String

    'General display settings
    Dim _HeightDecimalPlaces As Integer = 2
    ''' <summary>
    ''' These defaults of 2 stay in force when the database version is older than the decimal-place
    ''' columns, because GetSettings then skips reading them.
    ''' </summary>
    Dim _CrownDecimalPlaces As Integer = 2
    Dim _GirthDecimalPlaces As Integer = 2
    Dim _DiameterDecimalPlaces As Integer = 2

    Dim _PocketGISSchema As String
    ''' <summary>
    ''' Comma-separated text whose first four values are read as east, north, east, north by the
    ''' midpoint properties.
    ''' </summary>
    Dim _PocketGISCoordinates As String

    'Map settings
    Dim _MapFile As String
    Dim _MapChar As String
    Dim _MapCharColour As Integer
    Dim _MapCharSize As Integer
    Dim _MapShowIDs As Boolean
    Dim _MapIDSize As Integer
    Dim _MapShowRequiredWorkIDs As Boolean
    Dim _MapUseSecondaryID As Boolean
    Dim _ShowTimeframeSummary As Boolean


    'Plant reference settings
    Dim _ShowPlantNumberWithleadingZeroes As Boolean
    Dim _DefaultPictureFolder As String
    ''' <summary>
    ''' GetSettings never leaves this at 0; a zero, non-numeric or unreadable stored value becomes
    ''' 5.
    ''' </summary>
    Dim _PlantNumberDigits As Integer = 0

    'Column settings
    Dim _PlantColumns As String
    ''' <summary>
    ''' Each column list is text with a tilde before and after every caption, read from the registry
    ''' with a built-in default.
    ''' </summary>
    Dim _InspectionColumns As String
    Dim _PlantExportColumns As String
    Dim _PlantWebpageColumns As String
    Dim _InspectionWebpageColumns As String
    Dim _ExportAllColumns As String
    Dim _ExportCollectionName As String

    'CONSTANTS
    Dim _strCode As String = "REGISTRATION_KEY_PLACEHOLDER"

#Region "Settings properties"

    'Decimal places for h/c/g/d
    Friend ReadOnly Property HeightDecimalPlacesMask As String
        Get
            ' 1 gives "0.0" and 2 gives "0.00"; any other value, including 0, 3 or a negative
            ' number, gives "0". Used as a .NET custom numeric format, 3.456 becomes "3.46" with
            ' "0.00" and "3" with "0".
            Select Case _HeightDecimalPlaces
                Case 1
                    Return "0.0"
                Case 2
                    Return "0.00"
                Case Else
                    Return "0"
            End Select
        End Get
    End Property

    Friend ReadOnly Property CrownDecimalPlacesMask As String
        Get
            ' Same mapping as the height mask: 1 and 2 give one or two decimals, and anything else
            ' gives none.
            Select Case _CrownDecimalPlaces
                Case 1
                    Return "0.0"
                Case 2
                    Return "0.00"
                Case Else
                    Return "0"
            End Select
        End Get
    End Property

    Friend ReadOnly Property GirthDecimalPlacesMask As String
        Get
            ' Same mapping as the height mask: 1 and 2 give one or two decimals, and anything else
            ' gives none.
            Select Case _GirthDecimalPlaces
                Case 1
                    Return "0.0"
                Case 2
                    Return "0.00"
                Case Else
                    Return "0"
            End Select
        End Get
    End Property

    Friend ReadOnly Property DiameterDecimalPlacesMask As String
        Get
            ' Same mapping as the height mask: 1 and 2 give one or two decimals, and anything else
            ' gives none.
            Select Case _DiameterDecimalPlaces
                Case 1
                    Return "0.0"
                Case 2
                    Return "0.00"
                Case Else
                    Return "0"
            End Select
        End Get
    End Property

    ''' <summary>
    ''' The setter stores any integer unchecked. The masks fall back to "0" for values other than 1
    ''' or 2, while SaveSettings writes the raw number.
    ''' </summary>
    Friend Property HeightDecimalPlaces As Integer
        Get
            Return _HeightDecimalPlaces
        End Get
        Set(ByVal value As Integer)
            _HeightDecimalPlaces = value
        End Set
    End Property

    Friend Property CrownDecimalPlaces As Integer
        Get
            Return _CrownDecimalPlaces
        End Get
        Set(ByVal value As Integer)
            _CrownDecimalPlaces = value
        End Set
    End Property

    Friend Property GirthDecimalPlaces As Integer
        Get
            Return _GirthDecimalPlaces
        End Get
        Set(ByVal value As Integer)
            _GirthDecimalPlaces = value
        End Set
    End Property

    Friend Property DiameterDecimalPlaces As Integer
        Get
            Return _DiameterDecimalPlaces
        End Get
        Set(ByVal value As Integer)
            _DiameterDecimalPlaces = value
        End Set
    End Property

    Friend ReadOnly Property RegisteredLevel() As Integer
        Get
            Return _RegisteredLevel
        End Get
    End Property

    Friend Property RegisteredUser() As String
        Get
            Return _RegisteredUser
        End Get
        Set(ByVal value As String)
            _RegisteredUser = value
        End Set
    End Property

    ''' <summary>
    ''' Removes each of the nine characters \ / : * ? " &lt; &gt; | and leaves everything else, so
    ''' "North/South: Park" becomes "NorthSouth Park".
    ''' </summary>
    Friend ReadOnly Property RegisteredUserFilename() As String
        Get
            'Replace characters which aren't allowed in filenames with nothing
            Dim items As Char() = "\/:*?""<>|".ToCharArray()
            Dim strName As String = _RegisteredUser
            For Each c As Char In items
                strName = strName.Replace(c, "")
            Next c

            Return strName
        End Get
    End Property

    Friend Property RegisteredKey() As String
        Get
            Return _RegisteredKey
        End Get
        Set(ByVal value As String)
            _RegisteredKey = value
        End Set
    End Property


    Friend Property ReportTagLine() As String
        Get
            Return _ReportTagLine
        End Get
        Set(ByVal value As String)
            _ReportTagLine = value
        End Set
    End Property

    Friend Property GPSForPTMapper() As Boolean
        Get
            Return _GPSForPTMapper
        End Get
        Set(ByVal value As Boolean)
            _GPSForPTMapper = value
        End Set
    End Property

    Friend Property MapFile() As String
        Get
            Return _MapFile
        End Get
        Set(ByVal value As String)
            _MapFile = value
        End Set
    End Property

    Friend Property DatabaseStatus() As modGlobal.DBStatus
        Get
            Return _DatabaseStatus
        End Get
        Set(ByVal value As modGlobal.DBStatus)
            _DatabaseStatus = value
        End Set
    End Property

    Friend Property DBVersion() As String
        Get
            Return _DBVersion
        End Get
        Set(ByVal value As String)
            _DBVersion = value
        End Set
    End Property

    Friend ReadOnly Property ProgramStatusText() As String
        Get
            ' Registered databases get an empty status text; level 0 gets the fixed unregistered
            ' notice.
            If _RegisteredLevel > 0 Then
                Return ""
            Else
                Return "Unregistered Database"
            End If
        End Get
    End Property

    Friend Property PocketGISSchema() As String
        Get
            Return _PocketGISSchema
        End Get
        Set(ByVal value As String)
            _PocketGISSchema = value
        End Set
    End Property

    Friend Property PocketGISCoordinates() As String
        Get
            Return _PocketGISCoordinates
        End Get
        Set(ByVal value As String)
            _PocketGISCoordinates = value
        End Set
    End Property

    Friend Property MapChar() As String
        Get
            Return _MapChar
        End Get
        Set(ByVal value As String)
            _MapChar = value
        End Set
    End Property

    Friend Property MapCharColour() As Integer
        Get
            Return _MapCharColour
        End Get
        Set(ByVal value As Integer)
            _MapCharColour = value
        End Set
    End Property

    Friend Property MapCharSize() As Integer
        Get
            Return _MapCharSize
        End Get
        Set(ByVal value As Integer)
            _MapCharSize = value
        End Set
    End Property

    Friend Property MapShowIDs() As Boolean
        Get
            Return _MapShowIDs
        End Get
        Set(ByVal value As Boolean)
            _MapShowIDs = value
        End Set
    End Property

    Friend Property MapIDSize() As Integer
        Get
            Return _MapIDSize
        End Get
        Set(ByVal value As Integer)
            _MapIDSize = value
        End Set
    End Property

    Friend Property MapShowRequiredWorkIDs() As Boolean
        Get
            Return _MapShowRequiredWorkIDs
        End Get
        Set(ByVal value As Boolean)
            _MapShowRequiredWorkIDs = value
        End Set
    End Property

    Friend Property MapUseSecondaryID() As Boolean
        Get
            Return _MapUseSecondaryID
        End Get
        Set(ByVal value As Boolean)
            _MapUseSecondaryID = value
        End Set
    End Property

    Friend Property ShowTimeframeSummary() As Boolean
        Get
            Return _ShowTimeframeSummary
        End Get
        Set(ByVal value As Boolean)
            _ShowTimeframeSummary = value
        End Set
    End Property

    Friend Property ShowPlantNumberWithleadingZeroes() As Boolean
        Get
            Return _ShowPlantNumberWithleadingZeroes
        End Get
        Set(ByVal value As Boolean)
            _ShowPlantNumberWithleadingZeroes = value
        End Set
    End Property

    Friend Property DefaultPictureFolder() As String
        Get
            Return _DefaultPictureFolder
        End Get
        Set(ByVal value As String)
            _DefaultPictureFolder = value
        End Set
    End Property

    Friend Property PlantNumberDigits() As Integer
        Get
            Return _PlantNumberDigits
        End Get
        Set(ByVal value As Integer)
            _PlantNumberDigits = value
        End Set
    End Property

    Friend Property PlantColumns() As String
        Get
            Return _PlantColumns
        End Get
        Set(ByVal value As String)
            _PlantColumns = value
        End Set
    End Property

    Friend Property InspectionColumns() As String
        Get
            Return _InspectionColumns
        End Get
        Set(ByVal value As String)
            _InspectionColumns = value
        End Set
    End Property

    Friend Property PlantExportColumns() As String
        Get
            Return _PlantExportColumns
        End Get
        Set(ByVal value As String)
            _PlantExportColumns = value
        End Set
    End Property

    Friend Property PlantWebpageColumns() As String
        Get
            Return _PlantWebpageColumns
        End Get
        Set(ByVal value As String)
            _PlantWebpageColumns = value
        End Set
    End Property

    Friend Property InspectionWebpageColumns() As String
        Get
            Return _InspectionWebpageColumns
        End Get
        Set(ByVal value As String)
            _InspectionWebpageColumns = value
        End Set
    End Property

    Friend Property ExportAllColumns() As String
        Get
            Return _ExportAllColumns
        End Get
        Set(ByVal value As String)
            _ExportAllColumns = value
        End Set
    End Property

    Friend Property ExportCollectionName() As String
        Get
            Return _ExportCollectionName
        End Get
        Set(ByVal value As String)
            _ExportCollectionName = value
        End Set
    End Property

    'Other
    Friend ReadOnly Property MidPointEastings() As Integer
        Get
            Try
                ' An empty string gives 0. Fewer than four values or a non-numeric value throws,
                ' and the Catch also turns that into 0.
                If _PocketGISCoordinates = "" Then Return 0

                Dim astrCoordinates() As String = _PocketGISCoordinates.Split(","c) 'Split where commas are
                ' Integer division of the first and third values. For "101,200,300,400" this is
                ' (101 + 300) \ 2 = 200.
                Return (CInt(astrCoordinates(0)) + CInt(astrCoordinates(2))) \ 2
            Catch ex As Exception
                Return 0
            End Try
        End Get
    End Property

    Friend ReadOnly Property MidPointNorthings() As Integer
        Get
            Try
                If _PocketGISCoordinates = "" Then Return 0

                Dim astrCoordinates() As String = _PocketGISCoordinates.Split(","c) 'Split where commas are
                ' Uses the second and fourth values, so "101,200,300,400" gives (200 + 400) \ 2 =
                ' 300.
                Return (CInt(astrCoordinates(1)) + CInt(astrCoordinates(3))) \ 2
            Catch ex As Exception
                Return 0
            End Try
        End Get
    End Property
#End Region

    'Used for saving general settings
    Friend Function SaveSettings() As Boolean
        ' Writes only the registration, tag line, decimal-place, PocketGIS and plant-reference
        ' fields; the map and column settings read from the registry are not written here. The
        ' Using block closes the connection on every path.
        Using cnDB As New OleDbConnection(gstrConnectionString)
            Dim cmdDB As New OleDbCommand
            Dim trnDB As OleDbTransaction
            Dim strSQL As String = ""
            Dim sql As StringBuilder
            Try
                cnDB.Open()
                ' The update and the timestamp procedure share one transaction, so neither is kept
                ' unless Commit is reached after both succeed.
                trnDB = cnDB.BeginTransaction()
                cmdDB.Connection = cnDB
                cmdDB.Transaction = trnDB

                'Saves settings
                sql = New StringBuilder
                ' With no WHERE clause the update sets every row, which matches GetSettings
                ' reading only the first row.
                sql.Append("UPDATE v_Table_Settings SET ")
                sql.Append("se_RegisteredUser = ?, ")
                ' OleDb binds each ? by position, not by name, so every AddWithValue must follow
                ' the order of its ? in the text. Nothing becomes an empty string.
                cmdDB.Parameters.AddWithValue("@RegisteredUser", If(_RegisteredUser, ""))
                sql.Append("se_RegisteredKey = ?, ")
                cmdDB.Parameters.AddWithValue("@RegisteredKey", If(_RegisteredKey, ""))
                ' The tag line is stored only for a registered database; otherwise it is blanked,
                ' so the demonstration tag line GetSettings puts in memory is never saved.
                If _RegisteredLevel > 0 Then
                    sql.Append("se_ReportTagLine = ?, ")
                    cmdDB.Parameters.AddWithValue("@ReportTagLine", If(_ReportTagLine, ""))
                Else
                    sql.Append("se_ReportTagLine = '', ")
                End If
                ' Boolean.ToString puts the words True or False directly into the SQL; the integer
                ' fields below go in as plain digits.
                sql.Append("se_GpsForPTMapper = " & _GPSForPTMapper.ToString & ", ")

                sql.Append("se_HeightDecimalPlaces = " & _HeightDecimalPlaces.ToString & ", ")
                sql.Append("se_CrownDecimalPlaces = " & _CrownDecimalPlaces.ToString & ", ")
                sql.Append("se_GirthDecimalPlaces = " & _GirthDecimalPlaces.ToString & ", ")
                sql.Append("se_DiameterDecimalPlaces = " & _DiameterDecimalPlaces.ToString & ", ")

                sql.Append("se_PGISSchema = ?, ")
                cmdDB.Parameters.AddWithValue("@PGISSchema", If(_PocketGISSchema, ""))
                sql.Append("se_PGISCoordinates = ?, ")
                cmdDB.Parameters.AddWithValue("@PGISCoordinates", If(_PocketGISCoordinates, ""))
                sql.Append("se_ShowPlantNumberWithleadingZeroes = " & _ShowPlantNumberWithleadingZeroes.ToString & ", ")
                sql.Append("se_DefaultPictureFolder = ?, ")
                cmdDB.Parameters.AddWithValue("@DefaultPictureFolder", If(_DefaultPictureFolder, ""))
                ' As the last assignment, this one has no trailing comma.
                sql.Append("se_PlantNumberDigits = " & _PlantNumberDigits.ToString & " ")
                strSQL = sql.ToString

                cmdDB.CommandText = strSQL
                cmdDB.ExecuteNonQuery()
                ' Cleared so that the timestamp command, which reuses this command object, runs
                ' without the update's parameters.
                cmdDB.Parameters.Clear()

                strSQL = "exec v_Update_Timestamp"
                cmdDB.CommandText = strSQL
                cmdDB.ExecuteNonQuery()

                trnDB.Commit()
                Return True
            Catch ex As Exception
                ' ProcessError reports the failure and the method returns False. Commit is never
                ' reached, so the uncommitted transaction is discarded when the connection is
                ' disposed.
                ProcessError(ex, "clsSettings", "SaveSettings")
                Return False
            End Try
        End Using

    End Function

    'Used when we've generated a key and want to store it
    Friend Function SaveRegistrationSettings() As Boolean
        'For Registration details only
        Using cnDB As New OleDbConnection(gstrConnectionString)
            ' Follows the same transaction pattern as SaveSettings but writes only the user name
            ' and key. RegisteredLevel is not recomputed here; only a later GetSettings call
            ' validates the stored key again.
            Dim cmdDB As New OleDbCommand
            Dim trnDB As OleDbTransaction
            Dim strSQL As String = ""
            Dim sql As StringBuilder
            Try
                cnDB.Open()
                trnDB = cnDB.BeginTransaction()
                cmdDB.Connection = cnDB
                cmdDB.Transaction = trnDB

                'Saves settings
                sql = New StringBuilder
                sql.Append("UPDATE v_Table_Settings SET ")
                sql.Append("se_RegisteredUser = ?, ")
                cmdDB.Parameters.AddWithValue("@RegisteredUser", If(_RegisteredUser, ""))
                ' As the last assignment, this one has no trailing comma.
                sql.Append("se_RegisteredKey = ? ")
                cmdDB.Parameters.AddWithValue("@RegisteredKey", If(_RegisteredKey, ""))

                strSQL = sql.ToString

                cmdDB.CommandText = strSQL
                cmdDB.ExecuteNonQuery()
                cmdDB.Parameters.Clear()

                strSQL = "exec v_Update_Timestamp"
                cmdDB.CommandText = strSQL
                cmdDB.ExecuteNonQuery()

                trnDB.Commit()
                Return True
            Catch ex As Exception
                ProcessError(ex, "clsSettings", "SaveRegistrationSettings")
                Return False
            End Try
        End Using

    End Function

#Region "Getting settings from the registry etc."
    ''' <summary>
    ''' Returns True once every value has been read and False on any exception. Fields assigned
    ''' before a failure keep their new values, and fields after it keep their old ones.
    ''' </summary>
    Friend Function GetSettings() As Boolean

        ' The connection is not in a Using block; the Finally block closes it on every path.
        Dim cnDB As New OleDbConnection(gstrConnectionString)
        Dim datDBVersion As OleDbDataReader
        Try
            cnDB.Open()
            Dim cmdDB As New OleDbCommand("Select * from v_Table_Settings", cnDB)
            datDBVersion = cmdDB.ExecuteReader

            ' Only the first row of the settings table is used.
            datDBVersion.Read()
            _RegisteredUser = datDBVersion("se_RegisteredUser").ToString()
            _RegisteredKey = datDBVersion("se_RegisteredKey").ToString()
            _ReportTagLine = datDBVersion("se_ReportTagLine").ToString()
            'Mapping stuff
            _GPSForPTMapper = CBool(datDBVersion("se_GpsForPTMapper").ToString())

            _DBVersion = datDBVersion("se_DBVersion").ToString()

            'Check version number for new field introduction
            Dim strVersion() As String = _DBVersion.Split("."c)
            Dim blnDoThisSection As Boolean = False

            'Check version for GenSettings
            blnDoThisSection = False
            ' Each gate sets blnDoThisSection to True when the version is too old for the columns
            ' that follow. A version with fewer than four parts, such as "3.9", is always too old.
            If CInt(strVersion.GetUpperBound(0)) < 3 Then
                blnDoThisSection = True
            ElseIf CInt(strVersion(0)) < 4 Then
                blnDoThisSection = True
            ElseIf CInt(strVersion(0)) = 4 And CInt(strVersion(1)) < 0 Then
                blnDoThisSection = True
            ElseIf CInt(strVersion(0)) = 4 And CInt(strVersion(1)) = 0 And CInt(strVersion(3)) < 12 Then
                blnDoThisSection = True
            End If

            If blnDoThisSection = False Then
                'Analysis decimal points
                _HeightDecimalPlaces = CInt(datDBVersion("se_HeightDecimalPlaces").ToString())
                _CrownDecimalPlaces = CInt(datDBVersion("se_CrownDecimalPlaces").ToString())
                _GirthDecimalPlaces = CInt(datDBVersion("se_GirthDecimalPlaces").ToString())
                _DiameterDecimalPlaces = CInt(datDBVersion("se_DiameterDecimalPlaces").ToString())
            End If

            blnDoThisSection = False
            If CInt(strVersion.GetUpperBound(0)) < 3 Then
                blnDoThisSection = True
            ElseIf CInt(strVersion(0)) < 4 Then
                blnDoThisSection = True
            ElseIf CInt(strVersion(0)) = 4 And CInt(strVersion(1)) < 1 Then
                blnDoThisSection = True
            ElseIf CInt(strVersion(0)) = 4 And CInt(strVersion(1)) = 1 And CInt(strVersion(3)) < 4 Then
                blnDoThisSection = True
            End If
            If blnDoThisSection = False Then
                'PocketGIS stuff
                _PocketGISSchema = datDBVersion("se_PGISSchema").ToString()
                _PocketGISCoordinates = datDBVersion("se_PGISCoordinates").ToString()
            End If

            'Plant details mask
            blnDoThisSection = False
            If CInt(strVersion.GetUpperBound(0)) < 3 Then
                blnDoThisSection = True
            ElseIf CInt(strVersion(0)) < 4 Then
                blnDoThisSection = True
            ElseIf CInt(strVersion(0)) = 4 And CInt(strVersion(1)) < 2 Then
                blnDoThisSection = True
            ElseIf CInt(strVersion(1)) = 2 And CInt(strVersion(3)) < 0 Then
                blnDoThisSection = True
            End If
            If blnDoThisSection = False Then

                _ShowPlantNumberWithleadingZeroes = CBool(datDBVersion("se_ShowPlantNumberWithleadingZeroes").ToString())
                _DefaultPictureFolder = datDBVersion("se_DefaultPictureFolder").ToString()

            End If

            Try
                ' "6" gives 6, while an empty or non-numeric value gives 5. A missing column
                ' throws, and the inner Catch sets 5 without ending the whole load.
                If IsNumeric(datDBVersion("se_PlantNumberDigits").ToString()) Then
                    _PlantNumberDigits = CInt(datDBVersion("se_PlantNumberDigits").ToString())
                Else
                    _PlantNumberDigits = 5
                End If
            Catch ex As Exception
                _PlantNumberDigits = 5
            End Try
            'Fudge if zero
            If _PlantNumberDigits = 0 Then _PlantNumberDigits = 5

            ' The reader is closed here, before the registry reads; the connection itself stays
            ' open until the Finally block.
            datDBVersion.Close()

            'Check registration number
            Dim lngNum As Long = CLng(0)
            Dim intLevel As Integer = 0
            ' ValidateKey returns 0 only for a key that is unexpired or permanent and whose check
            ' digits match. Any other result replaces the user, tag line and key with fixed
            ' demonstration values and sets level 0.
            If ValidateKey(_RegisteredKey, _RegisteredUser, lngNum, intLevel) = 0 Then
                'OK
                _RegisteredLevel = intLevel
            Else
                'Not OK
                _RegisteredUser = "Sample Arboretum"
                _ReportTagLine = "Demo version of ArboretumDB. More details at http://www.treerecords.example"
                _RegisteredKey = ""
                _RegisteredLevel = 0
            End If
            ' The map settings are read only when gblnIsLive is False; otherwise these fields keep
            ' whatever they already hold. GetSetting reads the Visual Basic per-user registry
            ' store and returns the given default when the key is missing.
            If gblnIsLive = False Then
                ' The key name includes the filename-safe user name, which is set only after the
                ' registration check above. This gives each registered name its own map file, for
                ' example "MapFile (NorthSouth Park)".
                _MapFile = GetSetting("ArboretumDB", "Settings", "MapFile (" & RegisteredUserFilename & ")", "")
                _MapChar = GetSetting("ArboretumDB", "Settings", "MapChar", ":")
                ' A stored value that CInt or CBool cannot convert throws. GetSettings then
                ' returns False, and the column lists below are not loaded.
                _MapCharColour = CInt(GetSetting("ArboretumDB", "Settings", "MapCharColour", "-14513374"))
                _MapCharSize = CInt(GetSetting("ArboretumDB", "Settings", "MapCharSize", "16"))
                _MapShowIDs = CBool(GetSetting("ArboretumDB", "Settings", "MapShowIDs", "0"))
                _MapIDSize = CInt(GetSetting("ArboretumDB", "Settings", "MapIDSize", "1"))
                _MapShowRequiredWorkIDs = CBool(GetSetting("ArboretumDB", "Settings", "MapShowRequiredWorkIDs", "0"))
                _MapUseSecondaryID = CBool(GetSetting("ArboretumDB", "Settings", "MapUseSecondaryID", "0"))
                _ShowTimeframeSummary = CBool(GetSetting("ArboretumDB", "Settings", "ShowTimeframeSummary", "0"))

            End If

            ' The column lists are read whether or not gblnIsLive is set.
            _PlantColumns = GetSetting("ArboretumDB", "Settings", "PlantList", "~Botanical Name~Common Name~Status~Insp Date~Dead~Labelled~Age Class~Condition~Life Exp~Category~M/S~Required Work~Timeframe~Risk Zoning~Risk Acceptability~Risk Insp Type~Risk Date~GPS~")
            _InspectionColumns = GetSetting("ArboretumDB", "Settings", "InspectionList", "~Botanical Name~Common Name~insp.Date~Dead~Labelled~Age Class~Condition~Life Exp.~Category~Required Work~Timeframe~")
            _PlantExportColumns = GetSetting("ArboretumDB", "Settings", "PlantExport", "~Botanical Name~Common Name~GPS~")
            _PlantWebpageColumns = GetSetting("ArboretumDB", "Settings", "PlantWebpage", "~Botanical Name~Common Name~")
            _InspectionWebpageColumns = GetSetting("ArboretumDB", "Settings", "InspectionWebpage", "~Botanical Name~Common Name~insp.Date~Dead~Labelled~Age Class~Condition~Life Exp.~Category~Required Work~Timeframe~")
            _ExportAllColumns = GetSetting("ArboretumDB", "Settings", "ExportAllColumns", "~Plant Ref~Plant Ref Sorted~Family~Botanical Name~Age Class~GPS~")
            _ExportCollectionName = GetSetting("ArboretumDB", "Settings", "ExportCollectionName", "")

            Return True

        Catch ex As Exception
            ' Failures here are not reported through ProcessError; the caller sees only False.
            Return False
        Finally

            If cnDB.State <> ConnectionState.Closed Then
                cnDB.Close()
            End If
        End Try
    End Function

    'Function to validate the registration key and calculate validity time
    Friend Function ValidateKey(ByVal RegCode As String, ByVal RegName As String, ByRef DaysLeft As Long, ByRef num As Integer) As Integer
        ' Returns 0 for a valid key, 1 for a key with matching check digits that has expired, and
        ' -1 when decryption fails, the check digits differ or an exception occurs. DaysLeft
        ' receives the remaining days, -99999 for a permanent key or 0 after a failed decryption.
        ' num receives the character code at position 12 of the decrypted text.
        Try

            Dim strCode As String = _strCode
            Dim objEncryption As New clsEncryption
            ' The key is decrypted with _strCode as the password, and the comparison below treats
            ' the text *** Failed *** as a failed decryption.
            Dim strPassword As String = objEncryption.Decrypt(RegCode, strCode)
            Dim Julian8Bit As Long
            Dim TempDays As Long
            Dim JDN, MyJDN As String
            Dim S2 As Long, Y2 As Long, S0 As Long 'The expiry date modifier is a 32 bit word
            Dim CheckJDN, MyCRC As String
            Dim MS, MI, H, M As Long 'The "for Windows only" number is held as separate integers
            Dim Software As String

            If strPassword = "*** Failed ***" Then    'Decryption failed
                DaysLeft = 0
                Return (-1)
            End If
            'Calculate julian date to first byte of key code during decryption sequence
            Julian8Bit = 256 * Asc(Mid(strPassword, 2, 1)) + Asc(Mid(strPassword, 4, 1)) 'Reconstructed expiration Julian
            ' One reserved day count marks the key as permanent, so the date comparison is skipped
            ' and DaysLeft is set to -99999.
            If Julian8Bit = 23466 Then
                'Key represents that full software should be run permanently
                ValidateKey = 0
                DaysLeft = -99999
            Else
                ' Counts the days from 1 January 1900 to now. If today is day 45300, an expiry of
                ' 45344 leaves 44 days and returns 0; day 45345 leaves -1 and returns 1. Zero days
                ' left still counts as valid.
                TempDays = DateDiff("d", "1-jan-1900", Now)
                DaysLeft = Julian8Bit - TempDays
                If DaysLeft < 0 Then
                    ValidateKey = 1 'Application is out of date key's time limit
                Else
                    ValidateKey = 0 'Zero is entirely valid
                End If
            End If
            'Determine if it is the correct software
            S2 = Asc(Mid(strPassword, 6, 1))
            S0 = Asc(Mid(strPassword, 8, 1))
            ' Characters 6 and 8 are combined the same way as the expiry, high byte first.
            Y2 = S2 * 256 + S0
            MS = Asc(Mid(strPassword, 9, 1)) 'Expiration millisecond within current second of current day
            MI = Asc(Mid(strPassword, 10, 1)) 'Expiration minute within current hour of current day
            H = Asc(Mid(strPassword, 11, 1)) 'Expiration hour of current day
            'Build up code to calculate CRC
            JDN = Format(Julian8Bit, "") 'Julian date expiry as JD number
            M = Y2
            MyJDN = Format(M, "") 'Julian two-byte serial number as expiration modifier
            JDN = JDN & MyJDN 'Combined expiration modifier JD number
            JDN = JDN & Format(MS, "0#") 'Append "for Windows only" millisecond 
            JDN = JDN & ":" 'Delimit 
            JDN = JDN & Format(MI, "0#") 'Append "for Windows only" minute 
            JDN = JDN & ":" 'Delimit 
            JDN = JDN & Format(H, "0#") 'Append "for Windows only" hour 
            ' Appending the name ties the key to that exact name, including its case and spacing.
            JDN = JDN & RegName 'Append name
            'Build up key to check CRC
            Software = ""
            MyCRC = Hex(Asc(Mid(strPassword, 1, 1)))
            If Len(MyCRC) = 1 Then MyCRC = "0" & MyCRC 'add leading zero if needed
            Software = Software & MyCRC
            MyCRC = Hex(Asc(Mid(strPassword, 3, 1)))
            If Len(MyCRC) = 1 Then MyCRC = "0" & MyCRC 'add leading zero if needed
            Software = Software & MyCRC
            MyCRC = Hex(Asc(Mid(strPassword, 5, 1)))
            If Len(MyCRC) = 1 Then MyCRC = "0" & MyCRC 'add leading zero if needed
            Software = Software & MyCRC
            MyCRC = Hex(Asc(Mid(strPassword, 7, 1)))
            If Len(MyCRC) = 1 Then MyCRC = "0" & MyCRC 'add leading zero if needed
            Software = Software & MyCRC
            'Calculate CRC
            Dim Objclscrc32Calculator As New clsCRC
            ' Hex gives uppercase digits without leading zeros, so the CRC32 is padded to eight
            ' digits to match the eight-digit text above; 1A2B3 becomes "0001A2B3".
            CheckJDN = Hex(Objclscrc32Calculator.CRC32(JDN))
            If Len(CheckJDN) < 8 Then
                CheckJDN = CheckJDN.PadLeft(8, "0"c)
            End If
            ' num is set even when the check below fails, but GetSettings uses it only when the
            ' result is 0.
            num = Asc(Mid(strPassword, 12, 1))
            ' A mismatch overrides both 0 and 1, so an expired key with wrong check digits reports
            ' -1.
            If Software <> CheckJDN Then 'Wrong software
                ValidateKey = -1
            End If

        Catch ex As Exception
            'Log and display error message
            ProcessError(ex, "clsSettings", "ValidateKey")
            ' Decrypted text shorter than twelve characters makes Asc fail on an empty string,
            ' which lands here. In that case num may not have been set.
            Return (-1)
        End Try
    End Function

#End Region 'Settings from the registry

#Region "Helper HTML"
    'Helper functions for HTML building
    Public Function html_top(ByVal Header As String) As String

        ' Returns the document type, the head with inline styles and the opening of the body; the
        ' body and html elements are left open for the page content that follows. The style rules
        ' use 10pt Verdana text and blue-bordered table cells.
        Dim text As New StringBuilder
        text.AppendLine("<!DOCTYPE html>")
        text.AppendLine("<html class=""v2"" dir=""ltr"">")
        text.AppendLine("   <head>")
        text.AppendLine("       <meta content=""text/html; charset=UTF-8"" http-equiv=""Content-Type"" />")
        text.AppendLine("       <title>ArboretumDB</title>")
        text.AppendLine("       <style>")
        text.AppendLine("           h1 {font: 24pt Verdana, Arial, sans-serif; font-weight: bold; color: #000;}")
        text.AppendLine("           h2 {font: 16pt Verdana, Arial, sans-serif; font-weight: bold; color: #000;}")
        text.AppendLine("           h3 {font: 10pt Verdana, Arial, sans-serif; color: #000;}")
        text.AppendLine("           p  {font: 10pt Verdana, Arial, sans-serif; color: #000;}")
        text.AppendLine("           img  {max-width:600px; }")
        text.AppendLine("           table {border-collapse: collapse; }")
        text.AppendLine("           td,th {border-width: 1px; padding: 4px; border-style: solid; border-color: #8EB6E2;color: #000; font: 10pt Verdana, Arial, sans-serif;}")
        ' In print, rows and cells avoid splitting across pages, and the table header and footer
        ' groups repeat on each printed page.
        text.AppendLine("           @media print {")
        text.AppendLine("               table { page-break-after:auto }")
        text.AppendLine("               tr    { page-break-inside:avoid; page-break-after:auto; }")
        'On FIREFOX, the 'thead' tag doesn't work. Amazing, great, wow.
        text.AppendLine("               td    { page-break-inside:avoid; page-break-after:auto }")
        text.AppendLine("               thead { display:table-header-group }")
        text.AppendLine("               tfoot { display:table-footer-group }")
        text.AppendLine("           }")
        text.AppendLine("       </style>")
        text.AppendLine("   </head>")

        text.AppendLine("   <body>")
        ' Reads the global settings instance rather than this object, so the heading shows the
        ' registered or demonstration name that GetSettings put there.
        text.AppendLine("       <h1>" & gobjSettings.RegisteredUser & "</h1>")
        text.AppendLine("       <h3>" & gobjSettings.ReportTagLine & "</h3>")
        text.AppendLine("       <h2>" & Header & "</h2>")
        Return text.ToString

    End Function
#End Region

End Class
