' Converts a location between WGS84 latitude/longitude, OSGB36 eastings/northings and lettered OS
' grid references, using the GeoUK library for the datum transforms and projections. Each load
' method sets both stored coordinate forms, _en and _ll, together, so one of them must be called
' before any property or distanceFrom is read. The grid-letter properties and loadOSGridRef share
' osLetterToNumber, a lookup table of 100 km squares. Text helpers validate grid-reference strings
' and parse degree-minute strings without touching the stored state.
Imports System.Math
Imports GeoUK
Public Class clsOSGB
    ''' <summary>
    ''' OSGB36 grid position in metres, kept in step with _ll by every load method.
    ''' </summary>
    Private _en As GeoUK.Coordinates.EastingNorthing
    ''' <summary>
    ''' WGS84 position as given to, or derived by, the last load method.
    ''' </summary>
    Private _ll As GeoUK.Coordinates.LatitudeLongitude
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Zero-padded to six characters, so 30000 becomes "030000".
    ''' </summary>
    Public ReadOnly Property Easting As String
        Get
            Return _en.Easting.ToString.PadLeft(6, "0")
        End Get
    End Property
    Public ReadOnly Property Northing As String
        Get
            Return _en.Northing.ToString.PadLeft(6, "0")
        End Get
    End Property
    Public ReadOnly Property Latitude As Double
        Get
            Return _ll.Latitude
        End Get
    End Property
    Public ReadOnly Property Longitude As Double
        Get
            Return _ll.Longitude
        End Get
    End Property
    ''' <summary>
    ''' Pads to only five characters, so a full six-digit easting prints unpadded and is not split
    ''' from its 100 km square letters.
    ''' </summary>
    Public ReadOnly Property xGridRef_Numeric As String
        Get
            Return _en.Easting.ToString.PadLeft(5, "0") & " " & _en.Northing.ToString.PadLeft(5, "0")
        End Get
    End Property
    ''' <summary>
    ''' Builds a reference such as "TQ 30000 80000", or returns "" when the point lies outside the
    ''' lettered grid.
    ''' </summary>
    Public ReadOnly Property GridRef_OS() As String
        Get

            Dim lngEasting As Double, int100kmE As Integer
            Dim lngNorthing As Double, int100kmN As Integer
            Dim OSLetterPair, NumberPair As String
            lngEasting = _en.Easting
            lngNorthing = _en.Northing
            ' Index of the 100 km square, e.g. easting 530000 and northing 180000 give 5 and 1.
            int100kmE = Floor(lngEasting / 100000)
            int100kmN = Floor(lngNorthing / 100000)

            ' Rejects anything beyond 7 squares east or 13 north of the grid origin.
            If int100kmE < 0 Or int100kmE > 6 Or int100kmN < 0 Or int100kmN > 12 Then Return ""

            Dim Letter1 As Double
            Dim Letter2 As Double
            ' For E=5, N=1: 18 - (18 Mod 5 = 3) + Floor(15/5 = 3) = 18, the first letter's
            ' zero-based alphabet index before skipping I.
            Letter1 = 19 - int100kmN - ((19 - int100kmN) Mod 5) + Floor((int100kmE + 10) / 5)
            ' For E=5, N=1: (18*5) Mod 25 = 15, plus 5 Mod 5 = 0, gives 15.
            Letter2 = (((19 - int100kmN) * 5) Mod 25) + (int100kmE Mod 5)

            If Letter1 > 7 Then Letter1 += 1
            If Letter2 > 7 Then Letter2 += 1
            ' Repeat and then add the corrected letter pair together
            OSLetterPair = Chr(CInt(Letter1) + 65) & Chr(CInt(Letter2) + 65)
            ' Remainders within the 100 km square, e.g. 30000 and 80000.
            lngEasting = lngEasting Mod 100000
            lngNorthing = lngNorthing Mod 100000
            ' The table lookup only serves as a check that the computed pair is one of the listed
            ' squares.
            NumberPair = osLetterToNumber(OSLetterPair)
            If NumberPair = "X X" Then Return ""

            Return OSLetterPair & " " & lngEasting.ToString.PadLeft(5, "0") & " " & lngNorthing.ToString.PadLeft(5, "0")
        End Get
    End Property
    Public ReadOnly Property Latitude_Longitude As GeoUK.Coordinates.LatitudeLongitude
        Get
            Return _ll
        End Get
    End Property
    Public ReadOnly Property Easting_Nothing As GeoUK.Coordinates.EastingNorthing
        Get
            Return _en
        End Get
    End Property
    ''' <summary>
    ''' Projects via Cartesian coordinates: WGS84 to ETRS89-to-OSGB36 transform, then Airy 1830
    ''' ellipsoid onto the British National Grid.
    ''' </summary>
    Public Sub loadLatLong(ByVal Latitude As Double, ByVal Longitude As Double)
        _ll = New GeoUK.Coordinates.LatitudeLongitude(Latitude, Longitude)
        Dim cartesian As GeoUK.Coordinates.Cartesian = _
        GeoUK.Transform.Etrs89ToOsgb36(GeoUK.Convert.ToCartesian(New GeoUK.Ellipsoids.Wgs84, _ll))
        _en = GeoUK.Convert.ToEastingNorthing(New GeoUK.Ellipsoids.Airy1830, New GeoUK.Projections.BritishNationalGrid, cartesian)
    End Sub
    ''' <summary>
    ''' Expects exactly "LL eeeee nnnnn" separated by single spaces; the square's digits are
    ''' prefixed to the text digits, so "TQ 30000 80000" gives 530000, 180000, and each part needs
    ''' five digits to stay in metres.
    ''' </summary>
    Public Sub loadOSGridRef(ByVal osGR As String)
        Dim Bits() As String = osGR.Split(" ")
        Dim strGridLetters As String = Bits(0)

        ' An unlisted pair yields "X X", and the CInt calls below then raise an exception.
        Dim GradMag As String = osLetterToNumber(strGridLetters)
        Dim Efigs() As String = GradMag.Split(" ")
        _en = New GeoUK.Coordinates.EastingNorthing(CInt(Efigs(0) & Bits(1)), CInt(Efigs(1) & Bits(2)))

        ' Reverse of loadLatLong: unproject from the National Grid, shift OSGB36 to ETRS89, then
        ' read latitude/longitude on WGS84.
        Dim cartesian As GeoUK.Coordinates.Cartesian = _
        GeoUK.Transform.Osgb36ToEtrs89(GeoUK.Convert.ToCartesian(New GeoUK.Ellipsoids.Airy1830, New GeoUK.Projections.BritishNationalGrid, New GeoUK.Coordinates.EastingNorthing(_en.Easting, _en.Northing)))

        _ll = GeoUK.Convert.ToLatitudeLongitude(New GeoUK.Ellipsoids.Wgs84, cartesian)

    End Sub
    ''' <summary>
    ''' Same reverse conversion as loadOSGridRef, starting from whole-metre eastings and northings.
    ''' </summary>
    Public Sub loadEastingsAndNorthings(ByVal Easting As Integer, ByVal Northing As Integer)
        _en = New GeoUK.Coordinates.EastingNorthing(Easting, Northing)
        Dim cartesian As GeoUK.Coordinates.Cartesian = _
        GeoUK.Transform.Osgb36ToEtrs89(GeoUK.Convert.ToCartesian(New GeoUK.Ellipsoids.Airy1830, New GeoUK.Projections.BritishNationalGrid, New GeoUK.Coordinates.EastingNorthing(Easting, Northing)))

        _ll = GeoUK.Convert.ToLatitudeLongitude(New GeoUK.Ellipsoids.Wgs84, cartesian)
    End Sub
    ''' <summary>
    ''' Returns the square's 100 km easting and northing indices as "E N", e.g. "TQ" gives "5 1";
    ''' any pair not listed returns "X X".
    ''' </summary>
    Private Function osLetterToNumber(ByVal LetPair As String) As String
        osLetterToNumber = "X X"
        ' Given an OS Grid Letter pair, returns the easting/northing numbers.
        Select Case LetPair
            Case "HL" : osLetterToNumber = "0 12"
            Case "HM" : osLetterToNumber = "1 12"
            Case "HN" : osLetterToNumber = "2 12"
            Case "HO" : osLetterToNumber = "3 12"
            Case "HP" : osLetterToNumber = "4 12"

            Case "HQ" : osLetterToNumber = "0 11"
            Case "HR" : osLetterToNumber = "1 11"
            Case "HS" : osLetterToNumber = "2 11"
            Case "HT" : osLetterToNumber = "3 11"
            Case "HU" : osLetterToNumber = "4 11"

            Case "HV" : osLetterToNumber = "0 10"
            Case "HW" : osLetterToNumber = "1 10"
            Case "HX" : osLetterToNumber = "2 10"
            Case "HY" : osLetterToNumber = "3 10"
            Case "HZ" : osLetterToNumber = "4 10"

            Case "JL" : osLetterToNumber = "5 12"
            Case "JQ" : osLetterToNumber = "5 11"
            Case "JV" : osLetterToNumber = "5 10"

            Case "NA" : osLetterToNumber = "0 9"
            Case "NB" : osLetterToNumber = "1 9"
            Case "NC" : osLetterToNumber = "2 9"
            Case "ND" : osLetterToNumber = "3 9"
            Case "NE" : osLetterToNumber = "4 9"

            Case "NF" : osLetterToNumber = "0 8"
            Case "NG" : osLetterToNumber = "1 8"
            Case "NH" : osLetterToNumber = "2 8"
            Case "NJ" : osLetterToNumber = "3 8"
            Case "NK" : osLetterToNumber = "4 8"

            Case "NL" : osLetterToNumber = "0 7"
            Case "NM" : osLetterToNumber = "1 7"
            Case "NN" : osLetterToNumber = "2 7"
            Case "NO" : osLetterToNumber = "3 7"
            Case "NP" : osLetterToNumber = "4 7"

            Case "NQ" : osLetterToNumber = "0 6"
            Case "NR" : osLetterToNumber = "1 6"
            Case "NS" : osLetterToNumber = "2 6"
            Case "NT" : osLetterToNumber = "3 6"
            Case "NU" : osLetterToNumber = "4 6"

            Case "NW" : osLetterToNumber = "1 5"
            Case "NX" : osLetterToNumber = "2 5"
            Case "NY" : osLetterToNumber = "3 5"
            Case "NZ" : osLetterToNumber = "4 5"

            Case "OA" : osLetterToNumber = "5 9"
            Case "OF" : osLetterToNumber = "5 8"
            Case "OL" : osLetterToNumber = "5 7"
            Case "OQ" : osLetterToNumber = "5 6"
            Case "OV" : osLetterToNumber = "5 5"
            Case "OW" : osLetterToNumber = "6 5"

            Case "SB" : osLetterToNumber = "1 4"
            Case "SC" : osLetterToNumber = "2 4"
            Case "SD" : osLetterToNumber = "3 4"
            Case "SE" : osLetterToNumber = "4 4"

            Case "SG" : osLetterToNumber = "1 3"
            Case "SH" : osLetterToNumber = "2 3"
            Case "SJ" : osLetterToNumber = "3 3"
            Case "SK" : osLetterToNumber = "4 3"

            Case "SM" : osLetterToNumber = "1 2"
            Case "SN" : osLetterToNumber = "2 2"
            Case "SO" : osLetterToNumber = "3 2"
            Case "SP" : osLetterToNumber = "4 2"

            Case "SQ" : osLetterToNumber = "0 1"
            Case "SR" : osLetterToNumber = "1 1"
            Case "SS" : osLetterToNumber = "2 1"
            Case "ST" : osLetterToNumber = "3 1"
            Case "SU" : osLetterToNumber = "4 1"

            Case "SV" : osLetterToNumber = "0 0"
            Case "SW" : osLetterToNumber = "1 0"
            Case "SX" : osLetterToNumber = "2 0"
            Case "SY" : osLetterToNumber = "3 0"
            Case "SZ" : osLetterToNumber = "4 0"
            Case "TV" : osLetterToNumber = "5 0"
            Case "TQ" : osLetterToNumber = "5 1"
            Case "TR" : osLetterToNumber = "6 1"
            Case "TL" : osLetterToNumber = "5 2"
            Case "TM" : osLetterToNumber = "6 2"
            Case "TF" : osLetterToNumber = "5 3"
            Case "TG" : osLetterToNumber = "6 3"
            Case "TA" : osLetterToNumber = "5 4"
            Case "TB" : osLetterToNumber = "6 4"
        End Select
    End Function


    ''' <summary>
    ''' Parses text such as "51°30"N": degrees before the degree sign, minutes before the double
    ''' quote, then a hemisphere letter, giving 51 + 30/60 = 51.5.
    ''' </summary>
    Public Function xxxConvertLanLonToDecimal(ByVal Value As String) As Double

        Dim Bits() As String = Value.Split("°")

        Dim strDegrees As String = Bits(0)
        Dim Double1 As Double = CDbl(strDegrees)
        ' Removes the degree part so the next split sees only minutes and the hemisphere letter.
        Value = Value.Replace(Bits(0) + "°", "")

        ' Splits on the double-quote character; a string without one leaves Bits with one element
        ' and Bits(1) raises an exception.
        Bits = Value.Split(""""c)

        Dim strMins As String = Bits(0)
        Dim strPolarity As String = Bits(1)
        Dim doubleMins As Double = CDbl(strMins)
        Dim Result As Double = Double1 + (doubleMins / 60)

        Select Case strPolarity 'either of these values are negative
            Case "S", "W"
                Result *= -1
        End Select

        Return Result

    End Function

    ''' <summary>
    ''' Returns the reference normalised to five-digit parts, e.g. "TQ 3000 800" becomes "TQ 03000
    ''' 00800", or "" for any rejected input.
    ''' </summary>
    Public Function validateOSGridReference(ByVal Text As String) As String

        ' A shorter list than the osLetterToNumber table, so some squares that GridRef_OS can
        ' produce are rejected here.
        Dim ValidGridSquares As String = "SV,SW,SX,SY,SZ,SR,SS,ST,SU,SM,SN,SO,SP,SH,SJ,SK,SC,SD,SE,TV,TQ,TR,TL,TM,TF,TG,TA,NW,NX,NY,NZ,NR,NS,NT,NU,NL,NM,NN,NO,NF,NG,NH,NJ,NK,NA,NB,NC,ND,OV,HW,HX,HY,HZ,HT,HU,HP,"

        Dim Bits() As String = Text.Split(" ")
        If UBound(Bits) <> 2 Then Return ""

        If Bits(0).Length <> 2 Then Return ""

        ' Substring search over the comma-separated list.
        If ValidGridSquares.IndexOf(Bits(0)) < 0 Then Return ""

        If IsNumeric(Bits(1)) And IsNumeric(Bits(2)) Then
            'OK got to this point
            If Abs(CDbl(Bits(1))) > 99999 Or Abs(CDbl(Bits(2))) > 99999 Then Return ""
            ' CInt rounds fractional text, so "123.5" becomes 124 before the range check.
            Dim x As Integer = CInt(Bits(1))
            Dim y As Integer = CInt(Bits(2))
            If x < 0 Or x > 99999 Or y < 0 Or y > 99999 Then Return ""
            Return Bits(0) & " " & x.ToString("00000") & " " & y.ToString("00000")
        Else
            Return ""
        End If

    End Function
    ''' <summary>
    ''' Straight-line distance in grid metres between the given easting/northing and the stored
    ''' position, e.g. a point 3000 east and 4000 north away gives 5000; any exception during the
    ''' calculation returns 0.
    ''' </summary>
    Public Function distanceFrom(ByRef x As Integer, ByRef y As Integer) As Double
        Try
            Return Math.Sqrt(Math.Pow(x - _en.Easting, 2) + Math.Pow(y - _en.Northing, 2))
        Catch ex As Exception
            Return 0
        End Try
    End Function

End Class
