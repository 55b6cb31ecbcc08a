' Stand-in for the GeoUK library (coordinate types): only the members clsOSGB uses.

Namespace Global.GeoUK.Coordinates

    ''' <summary>
    ''' A latitude/longitude pair in decimal degrees on some ellipsoid.
    ''' </summary>
    Public Class LatitudeLongitude
        Private ReadOnly _latitude As Double
        Private ReadOnly _longitude As Double

        Public Sub New(ByVal degreesLatitude As Double, ByVal degreesLongitude As Double)
            _latitude = degreesLatitude
            _longitude = degreesLongitude
        End Sub

        Public ReadOnly Property Latitude As Double
            Get
                Return _latitude
            End Get
        End Property

        Public ReadOnly Property Longitude As Double
            Get
                Return _longitude
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A projected easting/northing pair in metres.
    ''' </summary>
    Public Class EastingNorthing
        Private ReadOnly _easting As Double
        Private ReadOnly _northing As Double

        Public Sub New(ByVal easting As Double, ByVal northing As Double)
            _easting = easting
            _northing = northing
        End Sub

        Public ReadOnly Property Easting As Double
            Get
                Return _easting
            End Get
        End Property

        Public ReadOnly Property Northing As Double
            Get
                Return _northing
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Earth-centred cartesian coordinates X, Y, Z in metres.
    ''' </summary>
    Public Class Cartesian
        Private ReadOnly _x As Double
        Private ReadOnly _y As Double
        Private ReadOnly _z As Double

        Public Sub New(ByVal x As Double, ByVal y As Double, ByVal z As Double)
            _x = x
            _y = y
            _z = z
        End Sub

        Public ReadOnly Property X As Double
            Get
                Return _x
            End Get
        End Property

        Public ReadOnly Property Y As Double
            Get
                Return _y
            End Get
        End Property

        Public ReadOnly Property Z As Double
            Get
                Return _z
            End Get
        End Property
    End Class

End Namespace
