' Stand-in for the GeoUK library (ellipsoids): only the members clsOSGB uses.

Namespace Global.GeoUK.Ellipsoids

    ''' <summary>
    ''' An ellipsoid given by its semi-major axis a and semi-minor axis b in metres.
    ''' </summary>
    Public MustInherit Class Ellipsoid
        Private ReadOnly _a As Double
        Private ReadOnly _b As Double

        Protected Sub New(ByVal semiMajorAxis As Double, ByVal semiMinorAxis As Double)
            _a = semiMajorAxis
            _b = semiMinorAxis
        End Sub

        Public ReadOnly Property SemiMajorAxis As Double
            Get
                Return _a
            End Get
        End Property

        Public ReadOnly Property SemiMinorAxis As Double
            Get
                Return _b
            End Get
        End Property

        ''' <summary>
        ''' e² = (a² - b²) / a²
        ''' </summary>
        Public ReadOnly Property EccentricitySquared As Double
            Get
                Return (_a * _a - _b * _b) / (_a * _a)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Airy 1830, the ellipsoid of OSGB36 and the National Grid.
    ''' </summary>
    Public Class Airy1830
        Inherits Ellipsoid

        Public Sub New()
            MyBase.New(6377563.396, 6356256.909)
        End Sub
    End Class

    ''' <summary>
    ''' WGS84 (a = 6378137, 1/f = 298.257223563), used here for GPS positions taken as ETRS89.
    ''' </summary>
    Public Class Wgs84
        Inherits Ellipsoid

        Public Sub New()
            MyBase.New(6378137.0, 6378137.0 * (1.0 - 1.0 / 298.257223563))
        End Sub
    End Class

End Namespace
