Imports testAscom

''' <summary>The public calculations that the jobs rest on.</summary>
Public Class RulesTests
    ''' <summary>
    ''' One shared AngleUtils instance; the facts that use it call it directly, without Ui.Run.
    ''' </summary>
    Private ReadOnly angles As New AngleUtils()

    <Fact>
    Sub UnwrapAngleTakesOffAtMostThreeTurns()
        ' 800 less two turns gives 80, and -800 plus two turns gives -80.
        Assert.Equal(80.0, angles.unwrap_angle(800))
        Assert.Equal(-80.0, angles.unwrap_angle(-800))
        Assert.Equal(359.0, angles.unwrap_angle(359))
        ' 1440 is four turns, and taking off three leaves 360 rather than 0, so this is not a
        ' plain modulo.
        Assert.Equal(360.0, angles.unwrap_angle(1440))
        ' 550 unwraps to 190, which the limit then folds once to -170.
        Assert.Equal(-170.0, angles.unwrap_angle_and_limit(550))
    End Sub

    <Fact>
    Sub Limit180ShiftsOnceAndKeepsTheEnds()
        Assert.Equal(-170.0, angles.limit180(190))
        Assert.Equal(170.0, angles.limit180(-190))
        ' Both ends stay as they are, so 180 and -180 are kept as two different values.
        Assert.Equal(180.0, angles.limit180(180))
        Assert.Equal(-180.0, angles.limit180(-180))
    End Sub

    <Fact>
    Sub DeltasGoClockwiseFromZeroUpTo360()
        ' calc_cw_delta wraps the first argument minus the second: 10 - 350 = -340, and adding 360
        ' gives 20.
        Assert.Equal(20.0, angles.calc_cw_delta(10, 350))
        Assert.Equal(340.0, angles.calc_cw_delta(350, 10))
        ' DeltaAnglePos uses the opposite order, second minus first: -170 - 170 = -340, which
        ' wraps to 20.
        Assert.Equal(20.0, angles.DeltaAnglePos(170, -170))
        Assert.Equal(340.0, angles.DeltaAnglePos(-170, 170))
        Assert.Equal(350.0, angles.DeltaAnglePos(20, 10))
    End Sub

    <Fact>
    Sub ReciprocalAngleTurnsHalfWayRound()
        ' The expected values match subtracting 180 and folding once: 370 - 180 = 190, which
        ' becomes -170.
        Assert.Equal(-180.0, angles.ReciprocalAngle(0))
        Assert.Equal(-150.0, angles.ReciprocalAngle(30))
        Assert.Equal(150.0, angles.ReciprocalAngle(-30))
        Assert.Equal(-170.0, angles.ReciprocalAngle(370))
    End Sub

    <Fact>
    Sub ZenithDistanceIsClampedToTheSky()
        ' Zenith distance is 90 minus the altitude: 100 gives -10, clamped to 0, and -100 gives
        ' 190, clamped to 180.
        Assert.Equal(60.0, angles.zenith_dist_deg(30))
        Assert.Equal(0.0, angles.zenith_dist_deg(100))
        Assert.Equal(180.0, angles.zenith_dist_deg(-100))
    End Sub

    <Fact>
    Sub HourAnglesWrapIntoPlusOrMinusTwelve()
        Dim main As New Form1()
        ' The hour angle is the second argument minus the first, folded: 1 - 23 = -22, and adding
        ' 24 gives 2.
        For Each ha In {angles.GetLocalHA(23, 1), main.GetLocalHA(23, 1)}
            Assert.Equal(2.0, ha)
        Next
        For Each ha In {angles.GetLocalHA(1, 23), main.GetLocalHA(1, 23)}
            Assert.Equal(-2.0, ha)
        Next
        ' Exactly 12 stays at 12 and is not turned into -12.
        Assert.Equal(12.0, main.GetLocalHA(0, 12))
    End Sub

    <Fact>
    Sub GainChecksAcceptTheirOwnRanges()
        ' vpgain accepts 1 to 8999, vigain also accepts 0, and ppgain accepts up to 59999.
        Assert.False(DalnebexMountInfo.Validate_vpgain(0))
        Assert.True(DalnebexMountInfo.Validate_vpgain(1))
        Assert.True(DalnebexMountInfo.Validate_vpgain(8999))
        Assert.False(DalnebexMountInfo.Validate_vpgain(9000))
        Assert.False(DalnebexMountInfo.Validate_vigain(-1))
        Assert.True(DalnebexMountInfo.Validate_vigain(0))
        Assert.True(DalnebexMountInfo.Validate_vigain(8999))
        Assert.False(DalnebexMountInfo.Validate_vigain(9000))
        Assert.False(DalnebexMountInfo.Validate_ppgain(0))
        Assert.True(DalnebexMountInfo.Validate_ppgain(59999))
        Assert.False(DalnebexMountInfo.Validate_ppgain(60000))
    End Sub

    <Fact>
    Sub JulianDatesAndSexagesimalPlaces()
        Dim main As New Form1()
        Assert.Equal(2451545.0, main.Date2Julian(New Date(2000, 1, 1, 12, 0, 0)))
        ' At 18:00 the fraction is .25, because Julian days start at noon.
        Assert.Equal(2461390.25, main.Date2Julian(New Date(2026, 12, 15, 18, 0, 0)))
        ' RA 2h30m is 2.5 hours, times 15 gives 37.5 degrees.
        Assert.Equal(37.5, main.RA_to_decimal(2, 30, 0))
        Assert.Equal(12.5, main.Dec_to_decimal(12, 30, 0))
        ' The minutes take the sign of the degrees.
        Assert.Equal(-12.5, main.Dec_to_decimal(-12, 30, 0))
    End Sub

    <Fact>
    Sub AltAz2RaDecFindsThePlaceOnTheSky()
        Ui.Run(Sub()
                   ' The arguments are latitude, LST in hours, zenith distance and azimuth, all in
                   ' degrees except the LST.
                   Dim place = Ui.Pointing().AltAz2RaDec(47, 10, 60, 20)
                   Assert.Equal(67.03, place.Dec, 2)
                   Assert.Equal(18.71, place.RA, 2)
               End Sub)
    End Sub

    ''' <summary>Each hour-angle quadrant: the zenith distance and azimuth of a place, and back.</summary>
    <Theory>
    <InlineData(2.0)>
    <InlineData(8.0)>
    <InlineData(-8.0)>
    <InlineData(-2.0)>
    Sub AltAz2RaDecUndoesTheHorizontalPlaceInEachQuadrant(ha As Double)
        Ui.Run(Sub()
                   Dim r = Math.PI / 180, lat = 47 * r, dec = 60 * r, h = ha * 15 * r
                   Dim zd = Math.Acos(Math.Sin(lat) * Math.Sin(dec) + Math.Cos(lat) * Math.Cos(dec) * Math.Cos(h)) / r
                   ' Azimuth is measured from north through east.
                   Dim az = Math.Atan2(-Math.Cos(dec) * Math.Sin(h), Math.Sin(dec) * Math.Cos(lat) - Math.Cos(dec) * Math.Sin(lat) * Math.Cos(h)) / r
                   ' Atan2 returns -180 to 180, so negative values are moved into 0 to 360.
                   If az < 0 Then az += 360
                   Dim place = Ui.Pointing().AltAz2RaDec(47, 10, zd, az)
                   Assert.Equal(60.0, place.Dec, 6)
                   ' RA is the LST minus the hour angle. With ha = 8, 10 - 8 + 24 = 26, and Mod 24
                   ' gives 2.
                   Assert.Equal((10 - ha + 24) Mod 24, place.RA, 6)
               End Sub)
    End Sub

    <Fact>
    Sub Model2UnmodelUndoesUnmodel2Model()
        Ui.Run(Sub()
                   Ui.Main()
                   Dim p = Ui.Pointing()
                   ' Five arc minutes goes into all nine model terms.
                   Ui.SetModel("5")
                   ' The RA sits just below 24 h so that the model shift carries it across the
                   ' wrap.
                   Dim place As New MountPos With {.RA = 23.995, .Dec = 30}
                   Dim modeled = p.Unmodel2Model(place, 1.5)
                   Assert.InRange(Math.Abs(modeled.Dec - place.Dec), 0.05, 1)
                   ' The modeled RA has wrapped to just past 0.
                   Assert.InRange(modeled.RA, 0, 0.1)
                   ' Back to within a few arc seconds: the terms are taken at the modeled place.
                   Dim back = p.Model2Unmodel(modeled, 1.5)
                   Assert.Equal(place.RA, back.RA, 3)
                   Assert.Equal(place.Dec, back.Dec, 3)
                   ' The terms are set back to zero, because later tests reuse the same default
                   ' forms on the same thread.
                   Ui.SetModel("0")
               End Sub)
    End Sub

End Class
