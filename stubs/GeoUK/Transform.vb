' Stand-in for the GeoUK library (datum transformations): only the members clsOSGB uses. The
' ETRS89 to OSGB36 transformation is the Ordnance Survey's published 7-parameter Helmert
' transformation ("A guide to coordinate systems in Great Britain"), good to a few metres.

Imports GeoUK.Coordinates

Namespace Global.GeoUK

    Public NotInheritable Class Transform

        ' ETRS89 to OSGB36: translations in metres, scale in parts per million, rotations in
        ' seconds of arc.
        Private Const Tx As Double = -446.448
        Private Const Ty As Double = 125.157
        Private Const Tz As Double = -542.06
        Private Const Sppm As Double = 20.4894
        Private Const Rx As Double = -0.1502
        Private Const Ry As Double = -0.247
        Private Const Rz As Double = -0.8421

        Private Sub New()
        End Sub

        Public Shared Function Etrs89ToOsgb36(ByVal coordinates As Cartesian) As Cartesian
            Return Helmert(coordinates, Tx, Ty, Tz, Sppm, Rx, Ry, Rz)
        End Function

        ''' <summary>
        ''' The reverse transformation: the same parameters with their signs changed.
        ''' </summary>
        Public Shared Function Osgb36ToEtrs89(ByVal coordinates As Cartesian) As Cartesian
            Return Helmert(coordinates, -Tx, -Ty, -Tz, -Sppm, -Rx, -Ry, -Rz)
        End Function

        ''' <summary>
        ''' X' = t + (1 + s) X + R × X, with R the small rotations (rx, ry, rz):
        ''' X' = tx + (1 + s) X - rz Y + ry Z; Y' = ty + rz X + (1 + s) Y - rx Z;
        ''' Z' = tz - ry X + rx Y + (1 + s) Z.
        ''' </summary>
        Private Shared Function Helmert(ByVal c As Cartesian, ByVal tx As Double, ByVal ty As Double, ByVal tz As Double,
                                        ByVal sppm As Double, ByVal rxSeconds As Double, ByVal rySeconds As Double, ByVal rzSeconds As Double) As Cartesian
            Dim secondsToRadians As Double = Math.PI / (180.0 * 3600.0)
            Dim s1 As Double = 1.0 + sppm * 0.000001
            Dim rx As Double = rxSeconds * secondsToRadians
            Dim ry As Double = rySeconds * secondsToRadians
            Dim rz As Double = rzSeconds * secondsToRadians

            Return New Cartesian(tx + s1 * c.X - rz * c.Y + ry * c.Z,
                                 ty + rz * c.X + s1 * c.Y - rx * c.Z,
                                 tz - ry * c.X + rx * c.Y + s1 * c.Z)
        End Function

    End Class

End Namespace
