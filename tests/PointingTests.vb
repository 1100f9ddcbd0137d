''' <summary>The pointing form's jobs, through its own buttons as the main window joins it.</summary>
Public Class PointingTests

    ''' <summary>Hours or degrees from a box's "d:m:s" text.</summary>
    Private Shared Function Sexa(text As String) As Double
        ' Each part is made positive, so the sign comes from the text alone. "-0:30:0" would lose
        ' its sign if it came from parts(0), since -0 parses as 0. Text with fewer than three
        ' parts throws.
        Dim parts = text.Split(":"c).Select(Function(p) Math.Abs(Double.Parse(p.Trim()))).ToArray()
        Dim value = parts(0) + parts(1) / 60 + parts(2) / 3600
        Return If(text.Trim().StartsWith("-"), -value, value)
    End Function

    ''' <summary>Angle in degrees between two places given in RA hours and Dec degrees.</summary>
    Private Shared Function Separation(ra1 As Double, dec1 As Double, ra2 As Double, dec2 As Double) As Double
        Dim r = Math.PI / 180
        ' Spherical law of cosines: the RA difference is turned from hours to degrees (times 15)
        ' before the cosine.
        Dim c = Math.Sin(dec1 * r) * Math.Sin(dec2 * r) + Math.Cos(dec1 * r) * Math.Cos(dec2 * r) * Math.Cos((ra1 - ra2) * 15 * r)
        ' Rounding can push c a little above 1 for equal places, and Acos of that is NaN. Min
        ' clamps it, so equal places give 0.
        Return Math.Acos(Math.Min(1, c)) / r
    End Function

    <Fact>
    Sub ThePositionPanelsShowRawRefractionFreeModeledAndJ2000Places()
        Ui.Run(Sub()
                   Dim main = Ui.Main()
                   Dim p = Ui.Pointing()
                   ' All model terms are set to zero, so the modeled Dec must equal the
                   ' refraction-free Dec.
                   Ui.SetModel("0")
                   ' On the meridian, 20 degrees from the zenith.
                   Dim ra = main.CurLST, dec = main.LatDeg - 20
                   p.ShowPosition(ra, dec)
                   ' The RA box shows tenths of a second, so 0.1 s is allowed. The Dec box shows
                   ' whole arcseconds, so 1 arcsecond is allowed.
                   Assert.InRange(Math.Abs(ra - Sexa(p.MountRawRATB.Text)), 0, 0.1 / 3600)
                   Assert.InRange(Math.Abs(dec - Sexa(p.MountRawDecTB.Text)), 0, 1 / 3600)
                   Dim refraction = Double.Parse(p.RefrTB.Text)
                   ' Refraction is in degrees. 0.002 to 0.02 is about 7 to 72 arcseconds, which
                   ' fits a place 20 degrees from the zenith.
                   Assert.InRange(refraction, 0.002, 0.02)
                   Assert.InRange(Double.Parse(p.DeltaTTB.Text), 60.0, 90.0)
                   ' Refraction lifts the place towards the zenith, so the refraction-free Dec is lower.
                   Assert.InRange(dec - Sexa(p.MountUnrefDecTB.Text), refraction / 2, refraction * 2)
                   Assert.Equal(p.MountUnrefDecTB.Text, p.MountModeledDecTB.Text)
                   Dim shift = Separation(Sexa(p.J2KRATB.Text), Sexa(p.J2KDECTB.Text), Sexa(p.MountModeledRATB.Text), Sexa(p.MountModeledDecTB.Text))
                   ' Between the J2000 panel and the modeled Jnow place, precession and refraction
                   ' are expected to move the place by 0.1 to 0.5 degrees.
                   Assert.InRange(shift, 0.1, 0.5)
                   ' At the pole, where the mount starts, refraction carries RA past 0 h.
                   p.ShowPosition(0, 90)
                   ' The refraction-free RA must be folded back into 0 to 24 h, not shown
                   ' negative.
                   Assert.InRange(Sexa(p.MountUnrefRATB.Text), 0, 24)
               End Sub)
    End Sub

    <Fact>
    Sub NegativeDeclinationsShowTheSignOnTheDegreesOnly()
        Ui.Run(Sub()
                   Ui.Main()
                   ' 1.5 h is 01:30:0.0. For -12.51 degrees, 0.51 x 60 = 30.6', which is 30' 36",
                   ' so the box reads "-12:30:36" with the sign on the degrees only.
                   Ui.Pointing().ShowPosition(1.5, -12.51)
                   Assert.Equal("01:30:0.0", Ui.Pointing().MountRawRATB.Text)
                   Assert.Equal("-12:30:36", Ui.Pointing().MountRawDecTB.Text)
               End Sub)
    End Sub

    <Fact>
    Sub TheModelFollowsTheHourAngleAtWhichTheMountPoints()
        Ui.Run(Sub()
                   Dim main = Ui.Main()
                   Dim p = Ui.Pointing()
                   Ui.SetModel("0")
                   ' ME of 30 arcminutes is 0.5 degrees.
                   p.METB.Text = "30"
                   p.UpdateModelBtn.PerformClick()
                   ' Sets the window's hour angle and puts the place at LST minus that angle, so
                   ' the model and the place agree on HA. Returns the modeled Dec shift in
                   ' degrees.
                   Dim modeled = Function(ha As Double)
                                     main.CurrentHA = ha
                                     p.ShowPosition(main.CurLST - ha, 40)
                                     Return Sexa(p.MountModeledDecTB.Text) - Sexa(p.MountUnrefDecTB.Text)
                                 End Function
                   ' ME moves Dec by ME cos(HA): the whole term on the meridian, none six hours off.
                   Assert.Equal(0.5, modeled(0), 2)
                   Assert.Equal(0.0, modeled(6), 2)
                   Ui.SetModel("0")
               End Sub)
    End Sub

    <Fact>
    Sub TheFormOpensWithTheMountsTermsInArcMinutes()
        Ui.Run(Sub()
                   Dim main = Ui.Main()
                   ' 0.001 rad x 10800 / pi = 3.4377 arcminutes, shown as "3.438". 0.002 rad gives
                   ' 6.875.
                   main.MyDalnebexMount.ID = 0.001
                   main.MyDalnebexMount.NP = 0.002
                   Try
                       ' Clearing the default instance makes the next Ui.Pointing a new form,
                       ' which fills its boxes from the mount's terms as it opens.
                       Global.testAscom.My.MyProject.Forms.PointingForm = Nothing
                       Ui.Pointing().Show()
                       Assert.Equal("3.438", Ui.Pointing().IDTB.Text)
                       Assert.Equal("6.875", Ui.Pointing().NPTB.Text)
                   Finally
                       main.MyDalnebexMount.ID = 0
                       main.MyDalnebexMount.NP = 0
                       Ui.SetModel("0")
                   End Try
               End Sub)
    End Sub

    <Fact>
    Sub UpdateModelValuesTakesTheNineTermsInArcMinutes()
        Ui.Run(Sub()
                   Ui.Main()
                   Dim p = Ui.Pointing()
                   ' Box i receives i + 1 arcminutes. The radians array lists the model fields in
                   ' the same order, so a term read into the wrong field fails its index.
                   Dim boxes = {p.CHTB, p.IHTB, p.IDTB, p.MATB, p.METB, p.NPTB, p.FOTB, p.TFTB, p.DAFTB}
                   For i = 0 To 8
                       boxes(i).Text = (i + 1).ToString()
                   Next
                   p.UpdateModelBtn.PerformClick()
                   Dim m = p.MyMountModel
                   Dim radians = {m.CH, m.IH, m.ID, m.MA_err, m.ME_err, m.NP, m.FO, m.TF, m.DAF}
                   For i = 0 To 8
                       Assert.Equal((i + 1) * 0.0002908879, radians(i), 12)
                   Next
                   Ui.SetModel("0")
               End Sub)
    End Sub

    <Fact>
    Sub UpdateModelValuesRefusesBadInput()
        Ui.Run(Sub()
                   Ui.Main()
                   Ui.SetModel("0")
                   Dim p = Ui.Pointing()
                   p.CHTB.Text = "2"
                   p.IHTB.Text = "one"
                   ' CH is valid but IH is not. The whole update is refused with a message box,
                   ' and IH keeps the zero that SetModel gave it.
                   Assert.Equal("format error on mount model entries", Ui.MsgBoxFrom(Sub() p.UpdateModelBtn.PerformClick()))
                   Assert.Equal(0.0, p.MyMountModel.IH)
                   Ui.SetModel("0")
               End Sub)
    End Sub

    <Fact>
    Sub AutoCalculateRatesComputesTrackRatesFromTheModelsDrift()
        Ui.Run(Sub()
                   Dim main = Ui.Main()
                   Dim p = Ui.Pointing()
                   Ui.SetModel("0")
                   p.METB.Text = "10"
                   p.UpdateModelBtn.PerformClick()
                   ' Rates are zeroed and auto-calculation turned off. Then ShowPosition must
                   ' leave both the box and the rate untouched.
                   main.ASCOM_ra_sec_per_sec = 0
                   main.ASCOM_dec_arcsec_per_sec = 0
                   p.RAGuideRateTB.Text = "0"
                   p.AutoCalcRatesCB.Checked = False
                   main.CurrentHA = -2
                   ' RA at LST + 2 h puts the place 2 h east, matching CurrentHA = -2.
                   p.ShowPosition(main.CurLST + 2, 30)
                   Assert.Equal("0", p.RAGuideRateTB.Text)
                   Assert.Equal(0.0, main.ASCOM_ra_sec_per_sec)
                   Try
                       p.AutoCalcRatesCB.Checked = True
                       p.ShowPosition(main.CurLST + 2, 30)
                       Assert.NotEqual(0.0, main.ASCOM_ra_sec_per_sec)
                       Assert.NotEqual(0.0, main.ASCOM_dec_arcsec_per_sec)
                       ' The boxes show four decimals, so they agree to within 0.00005 / 60.
                       Assert.Equal(Double.Parse(p.RAGuideRateTB.Text) / 60, main.ASCOM_ra_sec_per_sec, 0.000001)
                       Assert.Equal(Double.Parse(p.DecGuideRateTB.Text) / 60, main.ASCOM_dec_arcsec_per_sec, 0.000001)
                       ' The ASCOM rate boxes show the rates with seven decimals.
                       Assert.Equal(main.ASCOM_ra_sec_per_sec.ToString("F7"), p.RASecondsPerSecondTB.Text)
                       Assert.Equal(main.ASCOM_dec_arcsec_per_sec.ToString("F7"), p.DecASCOMrateTB.Text)
                       ' With no model terms only refraction drifts. A place a quarter hour east of the
                       ' meridian is as far west half an hour on, where refraction lifts it as much.
                       Ui.SetModel("0")
                       ' Removing LstError from CurLST gives the sidereal time at the site's own
                       ' longitude.
                       Dim siteLst = main.CurLST - Ui.LstError(main.CurLST, main.LongHrs)
                       ' Adding 24 before Mod keeps the result in 0 to 24, since VB's Mod takes
                       ' the sign of the dividend. The place is 0.25 h east, at Dec latitude - 60.
                       p.ShowPosition((siteLst + 24.25) Mod 24, main.LatDeg - 60)
                       Assert.Equal(0.0, Double.Parse(p.DecGuideRateTB.Text), 3)
                   Finally
                       ' Auto-calculation is turned off and the model zeroed again even on
                       ' failure, so later ShowPosition calls do not change rates.
                       p.AutoCalcRatesCB.Checked = False
                       Ui.SetModel("0")
                   End Try
               End Sub)
    End Sub

    <Fact>
    Sub ManualUpdateTurnsTypedTrackRatesIntoAscomRates()
        Ui.Run(Sub()
                   Dim main = Ui.Main()
                   Dim p = Ui.Pointing()
                   p.RAGuideRateTB.Text = "0.6"
                   p.DecGuideRateTB.Text = "-3"
                   p.ManualUpdateRateBtn.PerformClick()
                   ' The boxes are per minute: 0.6 / 60 = 0.01 s of RA per second, and -3 / 60 =
                   ' -0.05 arcseconds per second.
                   Assert.Equal(0.01, main.ASCOM_ra_sec_per_sec, 12)
                   Assert.Equal(-0.05, main.ASCOM_dec_arcsec_per_sec, 12)
                   ' Formatted with F7, these read "0.0100000" and "-0.0500000".
                   Assert.Equal("0.0100000", p.RASecondsPerSecondTB.Text)
                   Assert.Equal("-0.0500000", p.DecASCOMrateTB.Text)
               End Sub)
    End Sub

    <Fact>
    Sub ManualUpdateWithBadInputChangesNeitherRate()
        Ui.Run(Sub()
                   Dim main = Ui.Main()
                   Dim p = Ui.Pointing()
                   main.ASCOM_ra_sec_per_sec = 0.02
                   main.ASCOM_dec_arcsec_per_sec = 0.03
                   p.DebugTB.Text = ""
                   p.RAGuideRateTB.Text = "1.2"
                   p.DecGuideRateTB.Text = "fast"
                   ' The unreadable Dec rate is reported in the debug box, not a message box, and
                   ' neither stored rate is replaced.
                   p.ManualUpdateRateBtn.PerformClick()
                   Assert.Equal("error converting rates", p.DebugTB.Text)
                   Assert.Equal(0.02, main.ASCOM_ra_sec_per_sec)
                   Assert.Equal(0.03, main.ASCOM_dec_arcsec_per_sec)
               End Sub)
    End Sub

    <Fact>
    Sub SendRatesToMountPutsTheRatesOnTheMount()
        Ui.Run(Sub()
                   Dim main = Ui.Connected()
                   Dim p = Ui.Pointing()
                   Try
                       p.AutoCalcRatesCB.Checked = False
                       p.RAGuideRateTB.Text = "0.6"
                       p.DecGuideRateTB.Text = "-3"
                       p.ManualUpdateRateBtn.PerformClick()
                       ' With the checkbox on, later polls send the stored rates to the mount. The
                       ' RA label then reads back 0.01 in seven decimals.
                       p.Rates2MountCB.Checked = True
                       Assert.True(Ui.PumpUntil(Function() main.ScopeRARateLabel.Text = "RA Rate = 0.0100000"))
                       Assert.Equal(0.01, main.MyTelescope.RightAscensionRate, 12)
                       Assert.Equal(-0.05, main.MyTelescope.DeclinationRate, 12)
                       ' A mount that cannot set its rates is not sent them.
                       main.MyTelescope.CanSetRightAscensionRate = False
                       main.MyTelescope.CanSetDeclinationRate = False
                       Assert.True(Ui.PumpUntil(Function() main.ScopeRARateLabel.Text = "Scope cannot set RA Rate"))
                       ' 1600 ms lets later polls run, so the Dec label is checked after the RA
                       ' label.
                       Ui.Pump(1600)
                       Assert.Equal("Scope cannot set Dec Rate", main.ScopeDegRateLabel.Text)
                   Finally
                       ' Sending rates is turned off and the mount disconnected even on failure.
                       p.Rates2MountCB.Checked = False
                       main.DisconnectBtn.PerformClick()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Sub CalcTargetSetsTheMountsRawJnowTarget()
        Ui.Run(Sub()
                   Dim main = Ui.Connected()
                   Dim p = Ui.Pointing()
                   Try
                       Ui.SetModel("0")
                       ' One hour east of the meridian, 10 degrees below the latitude. Mod keeps
                       ' the RA within 24 h.
                       Dim ra = (main.CurLST + 1) Mod 24, dec = main.LatDeg - 10
                       Ui.CalcTarget(ra, dec)
                       Dim scope = main.MyTelescope
                       ' The boxes show whole seconds.
                       Assert.InRange(scope.TargetRightAscension - Sexa(p.TgtRAMountRawTB.Text), 0, 1 / 3600)
                       Assert.InRange(Math.Abs(scope.TargetDeclination - Sexa(p.TgtDecMountRawTB.Text)), 0, 1 / 3600)
                       ' Precession and refraction move the catalogue place by a few tenths of a degree.
                       Assert.InRange(Separation(ra, dec, scope.TargetRightAscension, scope.TargetDeclination), 0.1, 0.5)
                       ' A box that is no number leaves the target as it was.
                       Dim targetRA = scope.TargetRightAscension, targetDec = scope.TargetDeclination
                       p.TgtRAHrsTB.Text = "x"
                       p.Copy2MountBtn.PerformClick()
                       ' The error goes to the debug box, and the target stays as it was.
                       Assert.Equal("error converting target", p.DebugTB.Text)
                       Assert.Equal(targetRA, scope.TargetRightAscension)
                       Assert.Equal(targetDec, scope.TargetDeclination)
                   Finally
                       main.DisconnectBtn.PerformClick()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Sub SlewToTargetMovesTheMountThereAndThePanelsShowTheCataloguePlace()
        Ui.Run(Sub()
                   Dim main = Ui.Connected()
                   Dim p = Ui.Pointing()
                   Try
                       Ui.SetModel("0")
                       Dim ra = main.CurLST, dec = main.LatDeg - 25
                       Ui.CalcTarget(ra, dec)
                       ' The stub mount takes three seconds to arrive. The button turns yellow
                       ' while Slewing, then light gray within 8000 ms.
                       p.SlewToTargetBtn.PerformClick()
                       Assert.True(Ui.PumpUntil(Function() p.SlewToTargetBtn.BackColor = Drawing.Color.Yellow))
                       Assert.True(Ui.PumpUntil(Function() p.SlewToTargetBtn.BackColor = Drawing.Color.LightGray, 8000))
                       Ui.Pump(600)
                       ' On the next read after the slew ends, the stub copies the target into its
                       ' position, so the two are exactly equal.
                       Assert.Equal(main.MyTelescope.TargetRightAscension, main.MyTelescope.RightAscension)
                       ' Taking the mount's place back to J2000 must return the catalogue place
                       ' within 0.002 degrees (7.2 arcseconds).
                       Assert.InRange(Separation(ra, dec, Sexa(p.J2KRATB.Text), Sexa(p.J2KDECTB.Text)), 0, 0.002)
                   Finally
                       main.DisconnectBtn.PerformClick()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Sub J2000ToJnowAndBackGivesTheCataloguePlace()
        Ui.Run(Sub()
                   Ui.Main()
                   Dim p = Ui.Pointing()
                   Dim catalogue As New Global.testAscom.MountPos With {.RA = 5.919, .Dec = 7.407}
                   Dim jnow = p.J2K2Jnow(catalogue)
                   ' J2000 to Jnow must move the place by 0.1 to 0.5 degrees. The return trip must
                   ' restore RA and Dec to six decimals.
                   Assert.InRange(Separation(catalogue.RA, catalogue.Dec, jnow.RA, jnow.Dec), 0.1, 0.5)
                   Dim back = p.Jnow2J2K(jnow)
                   Assert.Equal(catalogue.RA, back.RA, 6)
                   Assert.Equal(catalogue.Dec, back.Dec, 6)
               End Sub)
    End Sub

End Class
