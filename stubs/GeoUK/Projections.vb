' Stand-in for the GeoUK library (projections): only the members clsOSGB uses.

Namespace Global.GeoUK.Projections

    ''' <summary>
    ''' The parameters of a transverse Mercator projection: scale factor on the central meridian
    ''' (F0), true origin (φ0, λ0 in degrees) and the grid coordinates of the true origin (E0, N0).
    ''' </summary>
    Public MustInherit Class Projection
        Private ReadOnly _scaleFactor As Double
        Private ReadOnly _originLatitude As Double
        Private ReadOnly _originLongitude As Double
        Private ReadOnly _originEasting As Double
        Private ReadOnly _originNorthing As Double

        Protected Sub New(ByVal scaleFactor As Double, ByVal trueOriginLatitude As Double, ByVal trueOriginLongitude As Double, ByVal trueOriginEasting As Double, ByVal trueOriginNorthing As Double)
            _scaleFactor = scaleFactor
            _originLatitude = trueOriginLatitude
            _originLongitude = trueOriginLongitude
            _originEasting = trueOriginEasting
            _originNorthing = trueOriginNorthing
        End Sub

        Public ReadOnly Property ScaleFactor As Double
            Get
                Return _scaleFactor
            End Get
        End Property

        Public ReadOnly Property TrueOriginLatitude As Double
            Get
                Return _originLatitude
            End Get
        End Property

        Public ReadOnly Property TrueOriginLongitude As Double
            Get
                Return _originLongitude
            End Get
        End Property

        Public ReadOnly Property TrueOriginEasting As Double
            Get
                Return _originEasting
            End Get
        End Property

        Public ReadOnly Property TrueOriginNorthing As Double
            Get
                Return _originNorthing
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The National Grid: F0 0.9996012717, true origin 49°N 2°W, which is E 400000, N -100000 on
    ''' the grid (the false origin lies 400 km west and 100 km north of it).
    ''' </summary>
    Public Class BritishNationalGrid
        Inherits Projection

        Public Sub New()
            MyBase.New(0.9996012717, 49.0, -2.0, 400000.0, -100000.0)
        End Sub
    End Class

End Namespace
