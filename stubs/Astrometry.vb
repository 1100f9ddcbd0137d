' Stand-in for ASCOM.Astrometry: the members that the program calls, computed in their plainest
' working form from published formulas (IAU 1976 precession, the reduced GMST series, a Delta T
' polynomial for 2005-2050 and Saemundsson's refraction). No nutation, aberration or polar motion.
Imports System.Math

Namespace ASCOM.Astrometry

    Public Structure SiteInfo
        Public Latitude As Double
        Public Longitude As Double
        Public Height As Double
        Public Pressure As Double
        Public Temperature As Double
    End Structure

    ''' <summary>A place on the Earth: degrees (longitude east positive), metres, millibars, Celsius.</summary>
    Public Structure OnSurface
        Public Latitude As Double
        Public Longitude As Double
        Public Height As Double
        Public Pressure As Double
        Public Temperature As Double
    End Structure

    Public Enum Accuracy
        Reduced
    End Enum

    Public Enum RefractionOption
        NoRefraction
        LocationRefraction
    End Enum

End Namespace

Namespace ASCOM.Astrometry.AstroUtils

    Public Class AstroUtils

        ''' <summary>Julian date of the clock, UTC.</summary>
        Public ReadOnly Property JulianDateUtc As Double
            Get
                Return 2440587.5 + (Date.UtcNow - New Date(1970, 1, 1)).TotalDays
            End Get
        End Property

        ''' <summary>Folds hours into -12 to +12.</summary>
        Public Function ConditionHA(ByVal ha As Double) As Double
            Return ha - 24 * Floor((ha + 12) / 24)
        End Function

        ''' <summary>Folds hours into 0 to 24.</summary>
        Public Function ConditionRA(ByVal ra As Double) As Double
            Return ra - 24 * Floor(ra / 24)
        End Function

        ''' <summary>Greenwich mean sidereal time in hours at a Julian date (UT).</summary>
        Friend Shared Function GreenwichSiderealHours(ByVal jd As Double) As Double
            Dim gmst As Double = 18.697374558 + 24.06570982441908 * (jd - 2451545.0)
            Return gmst - 24 * Floor(gmst / 24)
        End Function

    End Class

End Namespace

Namespace ASCOM.Astrometry.NOVAS

    Public Class NOVAS31
        Private Const DegRad As Double = PI / 180

        ''' <summary>TT minus UT1 in seconds (Espenak and Meeus, 2005 to 2050).</summary>
        Public Function DeltaT(ByVal jd As Double) As Double
            Dim t As Double = (jd - 2451545.0) / 365.25
            Return 62.92 + 0.32217 * t + 0.005589 * t * t
        End Function

        ''' <summary>
        ''' Zenith distance and azimuth (north through east) of ra (hours) and dec (degrees) at the
        ''' location; with refraction, zd is lowered by it and rar, decr are the refracted place.
        ''' </summary>
        Public Sub Equ2Hor(ByVal jd_ut1 As Double, ByVal delta_t As Double, ByVal accuracy As Accuracy,
                           ByVal xp As Double, ByVal yp As Double, ByVal location As OnSurface,
                           ByVal ra As Double, ByVal dec As Double, ByVal ref_option As RefractionOption,
                           ByRef zd As Double, ByRef az As Double, ByRef rar As Double, ByRef decr As Double)
            Dim lst As Double = AstroUtils.AstroUtils.GreenwichSiderealHours(jd_ut1) + location.Longitude / 15
            Dim lat As Double = location.Latitude * DegRad
            Dim ha As Double = (lst - ra) * 15 * DegRad
            Dim d As Double = dec * DegRad
            zd = Acos(Sin(lat) * Sin(d) + Cos(lat) * Cos(d) * Cos(ha)) / DegRad
            az = Atan2(-Cos(d) * Sin(ha), Sin(d) * Cos(lat) - Cos(d) * Sin(lat) * Cos(ha)) / DegRad
            If az < 0 Then az += 360
            rar = ra
            decr = dec
            If ref_option = RefractionOption.NoRefraction Then Return

            zd -= Refract(location, ref_option, zd)
            Dim z As Double = zd * DegRad
            Dim a As Double = az * DegRad
            Dim refrDec As Double = Asin(Sin(lat) * Cos(z) + Cos(lat) * Sin(z) * Cos(a))
            Dim refrHA As Double = Atan2(-Sin(z) * Sin(a), Cos(lat) * Cos(z) - Sin(lat) * Sin(z) * Cos(a))
            decr = refrDec / DegRad
            rar = New AstroUtils.AstroUtils().ConditionRA(lst - refrHA / DegRad / 15)
        End Sub

        ''' <summary>Refraction in degrees at a true zenith distance; none below the horizon.</summary>
        Public Function Refract(ByVal location As OnSurface, ByVal ref_option As RefractionOption, ByVal zd_obs As Double) As Double
            If ref_option = RefractionOption.NoRefraction OrElse zd_obs > 90 Then Return 0
            Dim h As Double = 90 - zd_obs
            Dim arcmin As Double = 1.02 / Tan((h + 10.3 / (h + 5.11)) * DegRad) + 0.0019279
            Return arcmin / 60 * (location.Pressure / 1010) * (283 / (273 + location.Temperature))
        End Function

    End Class

End Namespace

Namespace ASCOM.Astrometry.Transform

    ''' <summary>
    ''' Precesses a place between J2000 and the epoch JulianDateUTC. The place is converted when a
    ''' result is read, so Refresh has nothing left to do.
    ''' </summary>
    Public Class Transform
        Private Const ArcsecRad As Double = PI / 648000
        Private placeRA As Double
        Private placeDec As Double
        Private placeIsJ2000 As Boolean

        Public Property SiteLatitude As Double
        Public Property SiteLongitude As Double
        Public Property SiteElevation As Double
        Public Property SitePressure As Double
        Public Property SiteTemperature As Double
        Public Property Refraction As Boolean
        Public Property JulianDateUTC As Double

        Public Sub SetJ2000(ByVal ra As Double, ByVal dec As Double)
            placeRA = ra
            placeDec = dec
            placeIsJ2000 = True
        End Sub

        Public Sub SetTopocentric(ByVal ra As Double, ByVal dec As Double)
            placeRA = ra
            placeDec = dec
            placeIsJ2000 = False
        End Sub

        Public Sub Refresh()
        End Sub

        Public ReadOnly Property RATopocentric As Double
            Get
                Return Place(False)(0)
            End Get
        End Property

        Public ReadOnly Property DECTopocentric As Double
            Get
                Return Place(False)(1)
            End Get
        End Property

        Public ReadOnly Property RAJ2000 As Double
            Get
                Return Place(True)(0)
            End Get
        End Property

        Public ReadOnly Property DecJ2000 As Double
            Get
                Return Place(True)(1)
            End Get
        End Property

        ''' <summary>The place set, as RA hours and Dec degrees, in J2000 or at the epoch.</summary>
        Private Function Place(ByVal wantJ2000 As Boolean) As Double()
            If wantJ2000 = placeIsJ2000 Then Return {placeRA, placeDec}
            Dim t As Double = (JulianDateUTC - 2451545.0) / 36525
            Dim zeta As Double = (2306.2181 * t + 0.30188 * t * t + 0.017998 * t * t * t) * ArcsecRad
            Dim z As Double = (2306.2181 * t + 1.09468 * t * t + 0.018203 * t * t * t) * ArcsecRad
            Dim theta As Double = (2004.3109 * t - 0.42665 * t * t - 0.041833 * t * t * t) * ArcsecRad
            ' J2000 to the epoch turns by zeta, theta, z; the way back by -z, -theta, -zeta.
            Dim first As Double = If(placeIsJ2000, zeta, -z)
            Dim last As Double = If(placeIsJ2000, z, -zeta)
            If Not placeIsJ2000 Then theta = -theta
            Dim a As Double = placeRA * 15 * ArcsecRad * 3600 + first
            Dim d As Double = placeDec * ArcsecRad * 3600
            Dim x As Double = Cos(theta) * Cos(d) * Cos(a) - Sin(theta) * Sin(d)
            Dim y As Double = Cos(d) * Sin(a)
            Dim ra As Double = (Atan2(y, x) + last) / (15 * ArcsecRad * 3600)
            Dim dec As Double = Asin(Sin(theta) * Cos(d) * Cos(a) + Cos(theta) * Sin(d)) / (ArcsecRad * 3600)
            Return {ra - 24 * Floor(ra / 24), dec}
        End Function

    End Class

End Namespace
