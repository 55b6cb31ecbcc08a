''' <summary>
''' clsOSGB turns grid references and eastings/northings into latitude/longitude (ETRS89, through
''' the Helmert transformation) and back. Known values: the Ordnance Survey's worked example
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
    Public Sub GridReference_ToLatitudeLongitude_AndBack()
        Dim osgb As New ArboretumDB.clsOSGB
        osgb.loadOSGridRef("TG 51409 13177")
        Assert.InRange(osgb.Latitude, KnownLatitude - LatMetre, KnownLatitude + LatMetre)
        Assert.InRange(osgb.Longitude, KnownLongitude - LonMetre, KnownLongitude + LonMetre)

        Dim back As New ArboretumDB.clsOSGB
        back.loadLatLong(osgb.Latitude, osgb.Longitude)
        Assert.InRange(CDbl(back.Easting), 651408.0, 651410.0)
        Assert.InRange(CDbl(back.Northing), 313176.0, 313178.0)
    End Sub

    <Fact>
    Public Sub EastingNorthing_ToLatitudeLongitude_AndGridReference()
        Dim osgb As New ArboretumDB.clsOSGB
        osgb.loadEastingsAndNorthings(651409, 313177)
        Assert.InRange(osgb.Latitude, KnownLatitude - LatMetre, KnownLatitude + LatMetre)
        Assert.InRange(osgb.Longitude, KnownLongitude - LonMetre, KnownLongitude + LonMetre)
        Assert.Equal("TG 51409 13177", osgb.GridRef_OS)
    End Sub

End Class
