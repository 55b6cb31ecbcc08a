' Stand-in for the GeoUK library (conversions): only the members clsOSGB uses. The mathematics
' follows the Ordnance Survey's "A guide to coordinate systems in Great Britain": ellipsoid
' latitude/longitude to and from cartesian XYZ, and the transverse Mercator projection of the
' National Grid forward and inverse.

Imports GeoUK.Coordinates
Imports GeoUK.Ellipsoids
Imports GeoUK.Projections

Namespace Global.GeoUK

    Public NotInheritable Class Convert

        Private Const DegreesToRadians As Double = Math.PI / 180.0

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Latitude and longitude on the ellipsoid (height 0) to cartesian:
        ''' ν = a / √(1 - e² sin²φ); X = ν cosφ cosλ; Y = ν cosφ sinλ; Z = (1 - e²) ν sinφ.
        ''' </summary>
        Public Shared Function ToCartesian(ByVal ellipsoid As Ellipsoid, ByVal coordinates As LatitudeLongitude) As Cartesian
            Dim phi As Double = coordinates.Latitude * DegreesToRadians
            Dim lambda As Double = coordinates.Longitude * DegreesToRadians
            Dim e2 As Double = ellipsoid.EccentricitySquared
            Dim sinPhi As Double = Math.Sin(phi)
            Dim nu As Double = ellipsoid.SemiMajorAxis / Math.Sqrt(1.0 - e2 * sinPhi * sinPhi)

            Return New Cartesian(nu * Math.Cos(phi) * Math.Cos(lambda),
                                 nu * Math.Cos(phi) * Math.Sin(lambda),
                                 (1.0 - e2) * nu * sinPhi)
        End Function

        ''' <summary>
        ''' Grid easting/northing to cartesian: the inverse projection gives latitude/longitude on
        ''' the ellipsoid, which is then taken to cartesian.
        ''' </summary>
        Public Shared Function ToCartesian(ByVal ellipsoid As Ellipsoid, ByVal projection As Projection, ByVal coordinates As EastingNorthing) As Cartesian
            Return ToCartesian(ellipsoid, ToLatitudeLongitude(ellipsoid, projection, coordinates))
        End Function

        ''' <summary>
        ''' Cartesian to latitude and longitude: λ = atan(Y/X); with p = √(X² + Y²), φ starts
        ''' at atan(Z / (p(1 - e²))) and is repeated as φ = atan((Z + e² ν sinφ) / p) until it
        ''' settles.
        ''' </summary>
        Public Shared Function ToLatitudeLongitude(ByVal ellipsoid As Ellipsoid, ByVal coordinates As Cartesian) As LatitudeLongitude
            Dim a As Double = ellipsoid.SemiMajorAxis
            Dim e2 As Double = ellipsoid.EccentricitySquared
            Dim x As Double = coordinates.X
            Dim y As Double = coordinates.Y
            Dim z As Double = coordinates.Z

            Dim lambda As Double = Math.Atan2(y, x)
            Dim p As Double = Math.Sqrt(x * x + y * y)
            Dim phi As Double = Math.Atan2(z, p * (1.0 - e2))
            Dim nu As Double
            Dim previous As Double

            Do
                previous = phi
                nu = a / Math.Sqrt(1.0 - e2 * Math.Sin(phi) * Math.Sin(phi))
                phi = Math.Atan2(z + e2 * nu * Math.Sin(phi), p)
            Loop While Math.Abs(phi - previous) > 0.000000000001

            Return New LatitudeLongitude(phi / DegreesToRadians, lambda / DegreesToRadians)
        End Function

        ''' <summary>
        ''' Cartesian to grid easting/northing: cartesian to latitude/longitude on the ellipsoid,
        ''' then the transverse Mercator projection.
        ''' </summary>
        Public Shared Function ToEastingNorthing(ByVal ellipsoid As Ellipsoid, ByVal projection As Projection, ByVal coordinates As Cartesian) As EastingNorthing
            Dim ll As LatitudeLongitude = ToLatitudeLongitude(ellipsoid, coordinates)
            Dim a As Double = ellipsoid.SemiMajorAxis
            Dim b As Double = ellipsoid.SemiMinorAxis
            Dim e2 As Double = ellipsoid.EccentricitySquared
            Dim f0 As Double = projection.ScaleFactor
            Dim phi As Double = ll.Latitude * DegreesToRadians
            Dim lambda0 As Double = projection.TrueOriginLongitude * DegreesToRadians
            Dim dl As Double = ll.Longitude * DegreesToRadians - lambda0

            Dim sinPhi As Double = Math.Sin(phi)
            Dim cosPhi As Double = Math.Cos(phi)
            Dim tanPhi As Double = Math.Tan(phi)
            Dim tan2 As Double = tanPhi * tanPhi
            Dim tan4 As Double = tan2 * tan2

            Dim nu As Double = a * f0 / Math.Sqrt(1.0 - e2 * sinPhi * sinPhi)
            Dim rho As Double = a * f0 * (1.0 - e2) / Math.Pow(1.0 - e2 * sinPhi * sinPhi, 1.5)
            Dim eta2 As Double = nu / rho - 1.0

            Dim m As Double = MeridionalArc(b, f0, (a - b) / (a + b), phi, projection.TrueOriginLatitude * DegreesToRadians)

            Dim I As Double = m + projection.TrueOriginNorthing
            Dim II As Double = nu / 2.0 * sinPhi * cosPhi
            Dim III As Double = nu / 24.0 * sinPhi * Math.Pow(cosPhi, 3) * (5.0 - tan2 + 9.0 * eta2)
            Dim IIIA As Double = nu / 720.0 * sinPhi * Math.Pow(cosPhi, 5) * (61.0 - 58.0 * tan2 + tan4)
            Dim IV As Double = nu * cosPhi
            Dim V As Double = nu / 6.0 * Math.Pow(cosPhi, 3) * (nu / rho - tan2)
            Dim VI As Double = nu / 120.0 * Math.Pow(cosPhi, 5) * (5.0 - 18.0 * tan2 + tan4 + 14.0 * eta2 - 58.0 * tan2 * eta2)

            Dim northing As Double = I + II * dl ^ 2 + III * dl ^ 4 + IIIA * dl ^ 6
            Dim easting As Double = projection.TrueOriginEasting + IV * dl + V * dl ^ 3 + VI * dl ^ 5

            Return New EastingNorthing(easting, northing)
        End Function

        ''' <summary>
        ''' The inverse transverse Mercator projection: φ' is found by repeating
        ''' φ' = (N - N0 - M) / (a F0) + φ' until N - N0 - M is under 0.01 mm, then the series
        ''' VII to XIIA give latitude and longitude.
        ''' </summary>
        Private Shared Function ToLatitudeLongitude(ByVal ellipsoid As Ellipsoid, ByVal projection As Projection, ByVal coordinates As EastingNorthing) As LatitudeLongitude
            Dim a As Double = ellipsoid.SemiMajorAxis
            Dim b As Double = ellipsoid.SemiMinorAxis
            Dim e2 As Double = ellipsoid.EccentricitySquared
            Dim n As Double = (a - b) / (a + b)
            Dim f0 As Double = projection.ScaleFactor
            Dim phi0 As Double = projection.TrueOriginLatitude * DegreesToRadians
            Dim lambda0 As Double = projection.TrueOriginLongitude * DegreesToRadians
            Dim dn As Double = coordinates.Northing - projection.TrueOriginNorthing
            Dim de As Double = coordinates.Easting - projection.TrueOriginEasting

            Dim phi As Double = dn / (a * f0) + phi0
            Dim m As Double = MeridionalArc(b, f0, n, phi, phi0)
            Do While Math.Abs(dn - m) >= 0.00001
                phi = (dn - m) / (a * f0) + phi
                m = MeridionalArc(b, f0, n, phi, phi0)
            Loop

            Dim sinPhi As Double = Math.Sin(phi)
            Dim secPhi As Double = 1.0 / Math.Cos(phi)
            Dim tanPhi As Double = Math.Tan(phi)
            Dim tan2 As Double = tanPhi * tanPhi
            Dim tan4 As Double = tan2 * tan2
            Dim tan6 As Double = tan4 * tan2

            Dim nu As Double = a * f0 / Math.Sqrt(1.0 - e2 * sinPhi * sinPhi)
            Dim rho As Double = a * f0 * (1.0 - e2) / Math.Pow(1.0 - e2 * sinPhi * sinPhi, 1.5)
            Dim eta2 As Double = nu / rho - 1.0

            Dim VII As Double = tanPhi / (2.0 * rho * nu)
            Dim VIII As Double = tanPhi / (24.0 * rho * nu ^ 3) * (5.0 + 3.0 * tan2 + eta2 - 9.0 * tan2 * eta2)
            Dim IX As Double = tanPhi / (720.0 * rho * nu ^ 5) * (61.0 + 90.0 * tan2 + 45.0 * tan4)
            Dim X As Double = secPhi / nu
            Dim XI As Double = secPhi / (6.0 * nu ^ 3) * (nu / rho + 2.0 * tan2)
            Dim XII As Double = secPhi / (120.0 * nu ^ 5) * (5.0 + 28.0 * tan2 + 24.0 * tan4)
            Dim XIIA As Double = secPhi / (5040.0 * nu ^ 7) * (61.0 + 662.0 * tan2 + 1320.0 * tan4 + 720.0 * tan6)

            Dim latitude As Double = phi - VII * de ^ 2 + VIII * de ^ 4 - IX * de ^ 6
            Dim longitude As Double = lambda0 + X * de - XI * de ^ 3 + XII * de ^ 5 - XIIA * de ^ 7

            Return New LatitudeLongitude(latitude / DegreesToRadians, longitude / DegreesToRadians)
        End Function

        ''' <summary>
        ''' The developed meridional arc M from latitude φ0 to φ, scaled by F0.
        ''' </summary>
        Private Shared Function MeridionalArc(ByVal b As Double, ByVal f0 As Double, ByVal n As Double, ByVal phi As Double, ByVal phi0 As Double) As Double
            Dim n2 As Double = n * n
            Dim n3 As Double = n2 * n
            Dim dp As Double = phi - phi0
            Dim sp As Double = phi + phi0

            Return b * f0 * ((1.0 + n + 5.0 / 4.0 * n2 + 5.0 / 4.0 * n3) * dp _
                             - (3.0 * n + 3.0 * n2 + 21.0 / 8.0 * n3) * Math.Sin(dp) * Math.Cos(sp) _
                             + (15.0 / 8.0 * n2 + 15.0 / 8.0 * n3) * Math.Sin(2.0 * dp) * Math.Cos(2.0 * sp) _
                             - 35.0 / 24.0 * n3 * Math.Sin(3.0 * dp) * Math.Cos(3.0 * sp))
        End Function

    End Class

End Namespace
