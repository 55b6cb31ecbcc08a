''' <summary>
''' clsOSGB as the plant export uses it: a grid reference to eastings/northings and latitude/longitude
''' (ETRS89, through the Helmert transformation). Known values: the Ordnance Survey's worked example
''' point E 651409, N 313177 (TG 51409 13177), OSGB36 52°39'27.25"N 1°43'4.52"E, which the
''' Helmert transformation puts at ETRS89 52.657977°N 1.716038°E.
''' </summary>
Public Class OSGBTests

    Private Const KnownLatitude As Double = 52.657977
    Private Const KnownLongitude As Double = 1.716038
    ' about one metre in each direction at this latitude
    Private Const LatMetre As Double = 0.000009
    Private Const LonMetre As Double = 0.000015

    <Fact>
    Public Sub GridReference_ToEastingNorthing_AndLatitudeLongitude()
        Dim osgb As New ArboretumDB.clsOSGB
        osgb.loadOSGridRef("TG 51409 13177")
        Assert.Equal("651409", osgb.Easting)
        Assert.Equal("313177", osgb.Northing)
        Assert.InRange(osgb.Latitude, KnownLatitude - LatMetre, KnownLatitude + LatMetre)
        Assert.InRange(osgb.Longitude, KnownLongitude - LonMetre, KnownLongitude + LonMetre)
    End Sub

End Class
