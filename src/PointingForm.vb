Option Explicit On

Public Class PointingForm
    Private MountRawRA As Double
    Private MountRawDec As Double
    Private RefrRawRA As Double
    Private RefrRawDec As Double
    Private ModeledRA As Double
    Private ModeledDec As Double
    Private J2KRA As Double
    Private J2KDEC As Double
    Public DecDriveRate As Double
    Public Dec_TicRate As Long = 0
    Public RADriveRateCorr As Double
    Public RA_TicRate As Long = 7789
    Public MyMountModel As MountModel
    Public MyAstroUtils As New ASCOM.Astrometry.AstroUtils.AstroUtils    ' Instantiate an Astrometry object


    Public Const arcsec_per_min_to_sec_to_sec As Double = 0.0011082

    Private Sub PointingForm_load() Handles Me.Load
        'load from mount instance data into form (radians shown as arc minutes)
        MyMountModel.CH = testAscom.Form1.MyDalnebexMount.CH
        ' Model terms are held in radians and shown in arc minutes, *3437.7468 per radian. For
        ' example, 0.001 rad is shown as 3.438.
        Dim i As Double = MyMountModel.CH * (180 / Math.PI * 60)
        CHTB.Text = i.ToString("F3")
        'NP Non-perpendicular, seems to be a nor-positive north parallel to DEC axis when
        '  tube is counterweight up, pier perpendicular to horizon
        MyMountModel.ID = testAscom.Form1.MyDalnebexMount.ID
        i = MyMountModel.ID * (180 / Math.PI * 60)
        IDTB.Text = i.ToString("F3")
        MyMountModel.IH = testAscom.Form1.MyDalnebexMount.IH
        i = MyMountModel.IH * (180 / Math.PI * 60)
        IHTB.Text = i.ToString("F3")
        MyMountModel.MA_err = testAscom.Form1.MyDalnebexMount.MA
        i = MyMountModel.MA_err * (180 / Math.PI * 60)
        MATB.Text = i.ToString("F3")
        MyMountModel.ME_err = testAscom.Form1.MyDalnebexMount.M_E
        i = MyMountModel.ME_err * (180 / Math.PI * 60)
        METB.Text = i.ToString("F3")
        MyMountModel.NP = testAscom.Form1.MyDalnebexMount.NP
        i = MyMountModel.NP * (180 / Math.PI * 60)
        NPTB.Text = i.ToString("F3")
        MyMountModel.FO = testAscom.Form1.MyDalnebexMount.FO
        i = MyMountModel.FO * (180 / Math.PI * 60)
        FOTB.Text = i.ToString("F3")
        MyMountModel.TF = testAscom.Form1.MyDalnebexMount.TF
        i = MyMountModel.TF * (180 / Math.PI * 60)
        TFTB.Text = i.ToString("F3")
        MyMountModel.DAF = testAscom.Form1.MyDalnebexMount.DAF
        i = MyMountModel.DAF * (180 / Math.PI * 60)
        DAFTB.Text = i.ToString("F3")

    End Sub
    Public Sub ShowPosition(MyMountRawRA As Double, MyMountRawDec As Double)
        'take a raw position from the mount switch to pointing model UI
        'calculate actual pointing with mount errors  as modeled positions

        Dim CurrentModelRaw As MountPos
        CurrentModelRaw.RA = MyMountRawRA
        CurrentModelRaw.Dec = MyMountRawDec
        CurrentModelRaw.IsJnow = True
        CurrentModelRaw.IsRefracted = False
        CurrentModelRaw.IsModeled = False


        'record current position
        testAscom.Form1.MyMountPos.Dec = MyMountRawDec
        testAscom.Form1.MyMountPos.RA = MyMountRawRA
        Dim MyDeRefractedPosition, MyDeRefractedModeledPosition, My_J2KPosition As MountPos

        'show on pointing model screen
        Dim DecInt As Long = DecIntDeg(MyMountRawDec)
        Dim DecMin As Long = DecIntMin(MyMountRawDec)
        Dim DecSec As Long = DecIntSec(MyMountRawDec)
        MountRawDecTB.Text = DecInt.ToString("D2") & ":" & DecMin.ToString("D2") & ":" & DecSec.ToString("D2")

        'convert Mount Raw RA into hr,min,sec and display in Text Box
        Dim MyRaHrs As Long = Int(MyMountRawRA)
        Dim MyRaMin As Long = Int(60 * (MyMountRawRA - MyRaHrs))
        Dim MyRaSec As Double = 60 * (60 * (MyMountRawRA - MyRaHrs) - MyRaMin)
        MountRawRATB.Text = MyRaHrs.ToString("D2") & ":" & MyRaMin.ToString("D2") & ":" & MyRaSec.ToString("F1")


        'Convert to Refraoted Mount position for drivers if applicable
        MyDeRefractedPosition = Jnow2Unref(CurrentModelRaw)


        Dim UnrefHH, UnrefMinutes As Long
        UnrefHH = Int(MyDeRefractedPosition.RA)
        UnrefMinutes = Int(60 * (MyDeRefractedPosition.RA - UnrefHH))
        Dim UnrefSecondsReal As Double = 60 * (60 * (MyDeRefractedPosition.RA - UnrefHH) - UnrefMinutes)
        MountUnrefRATB.Text = UnrefHH.ToString("D2") & ":" & UnrefMinutes.ToString("D2") & ":" & UnrefSecondsReal.ToString("F2")

        Dim UnrefDecDeg, UnrefDecMin, UnrefDecSec As Long
        UnrefDecDeg = DecIntDeg(MyDeRefractedPosition.Dec)
        UnrefDecMin = DecIntMin(MyDeRefractedPosition.Dec)
        UnrefDecSec = DecIntSec(MyDeRefractedPosition.Dec)
        MountUnrefDecTB.Text = UnrefDecDeg.ToString("D2") & ":" & UnrefDecMin.ToString("D2") & ":" & UnrefDecSec.ToString("D2")

        'add the modeled errors to the de-refracted position

        Dim DecErrMod As Double = MyDeRefractedPosition.Dec + dec_err(MyDeRefractedPosition, testAscom.Form1.CurrentHA, testAscom.Form1.LatDeg)
        ' Dec is clamped to +-90 rather than folded over the pole. RA below is wrapped only once
        ' into 0..24, which assumes the error is much smaller than 24 h.
        If DecErrMod > 90 Then DecErrMod = 90
        If DecErrMod < -90 Then DecErrMod = -90
        MyDeRefractedModeledPosition.Dec = DecErrMod

        Dim RaErrMod As Double = MyDeRefractedPosition.RA + ha_error(MyDeRefractedPosition, testAscom.Form1.CurrentHA, testAscom.Form1.LatDeg)
        If RaErrMod < 0 Then RaErrMod = RaErrMod + 24
        If RaErrMod > 24 Then RaErrMod = RaErrMod - 24
        MyDeRefractedModeledPosition.RA = RaErrMod
        MyDeRefractedModeledPosition.IsModeled = True
        MyDeRefractedModeledPosition.IsRefracted = True


        'convert RA into hr,min,sec and display in Text Box
        Dim MyModHrs As Long = Int(MyDeRefractedModeledPosition.RA)
        Dim MyModMin As Long = Int(60 * (MyDeRefractedModeledPosition.RA - MyModHrs))
        Dim MyModSec As Double = 60 * (60 * (MyDeRefractedModeledPosition.RA - MyModHrs) - MyModMin)
        MountModeledRATB.Text = MyModHrs.ToString("D2") & ":" & MyModMin.ToString("D2") & ":" & MyModSec.ToString("F1")

        Dim DecInt2 As Long = DecIntDeg(MyDeRefractedModeledPosition.Dec)
        Dim DecMin2 As Long = DecIntMin(MyDeRefractedModeledPosition.Dec)
        Dim DecSec2 As Long = DecIntSec(MyDeRefractedModeledPosition.Dec)
        MountModeledDecTB.Text = DecInt2.ToString("D2") & ":" & DecMin2.ToString("D2") & ":" & DecSec2.ToString("D2")


        'convert what we see on the mount coordinates to J2000
        My_J2KPosition = Jnow2J2K(MyDeRefractedModeledPosition)
        Dim ModRA As Double = My_J2KPosition.RA
        Dim ModDec As Double = My_J2KPosition.Dec


        'convert to equatorial coruds
        Dim J2KDecInt As Long = DecIntDeg(ModDec)
        Dim J2KDecMin As Long = DecIntMin(ModDec)
        Dim J2KDecSec As Long = DecIntSec(ModDec)
        J2KDECTB.Text = J2KDecInt.ToString("D2") & ":" & J2KDecMin.ToString("D2") & ":" & J2KDecSec.ToString("D2")

        Dim JHH, JMinutes As Long
        JHH = Int(ModRA)
        JMinutes = Int(60 * (ModRA - JHH))
        Dim JSecondsReal As Double = 60 * (60 * (ModRA - JHH) - JMinutes)
        J2KRATB.Text = JHH.ToString("D2") & ":" & JMinutes.ToString("D2") & ":" & JSecondsReal.ToString("F1")


        '-----To estimate the track rate, look at predicted/modeled position
        ' now, and predicted/modeled position in half an hour-----

        'First, estimate the hour angle that will provide that same declination in 1/2 an hour
        Dim DeltaPosition As New MountPos

        ' The probe point is 0.5 h back in RA at the same Dec, so it stands now where the mount
        ' will stand in half an hour. It is evaluated at an hour angle 0.5 h later, so the modeled
        ' difference over 30 minutes gives the drift used for the rates.
        DeltaPosition.RA = CurrentModelRaw.RA - 0.5
        If DeltaPosition.RA < 0 Then DeltaPosition.RA = DeltaPosition.RA + 24
        DeltaPosition.Dec = CurrentModelRaw.Dec
        DeltaPosition.IsJnow = True
        DeltaPosition.IsRefracted = False

        ' estimate where this position (equal hour angle 1/2 later) is modeled to be
        Dim DeltaPosition_refr As MountPos
        DeltaPosition_refr = Jnow2Unref(DeltaPosition)

        'estimate where half an house later, the RA  R.A at that hour angle is 

        Dim CurrentPositionHourAngle, UnmodeledHalfHourLaterHA As Double
        Dim OneHalfHourLaterDeltaPos As MountPos   ' position at this Hour angle 1/2 hour in the future

        ' Hour angle for the probe is the current raw position's hour angle plus half an hour.
        CurrentPositionHourAngle = testAscom.Form1.GetLocalHA(CurrentModelRaw.RA, testAscom.Form1.CurLST)

        ' estimate where we would be pointing at that hour angle 1/2 hour from now
        UnmodeledHalfHourLaterHA = CurrentPositionHourAngle + 0.5
        OneHalfHourLaterDeltaPos = Unmodel2Model(DeltaPosition_refr, UnmodeledHalfHourLaterHA)

        ' The drift is computed on every call, but the rate boxes and the Form1 rate fields are
        ' only written when Auto Calculate Rates is checked.
        Dim DecRateDrift As Double = OneHalfHourLaterDeltaPos.Dec - MyDeRefractedModeledPosition.Dec  'in degrees, take ( 1 hour)/60arcmin/sec
        Dim RaRateDrift As Double
        If OneHalfHourLaterDeltaPos.RA > MyDeRefractedModeledPosition.RA Then
            ' When the probe position has wrapped back past 0h, its RA is numerically above the
            ' current one, so 24 is taken off. For example, current 0.1 h and probe 23.65 h give
            ' 23.65 - 0.1 + 0.5 - 24 = 0.05 h of drift.
            RaRateDrift = OneHalfHourLaterDeltaPos.RA - MyDeRefractedModeledPosition.RA + 0.5 - 24
        Else
            ' The probe was placed 0.5 h back in RA, so 0.5 is added and only the
            ' model-induced RA change over the half hour remains.
            RaRateDrift = OneHalfHourLaterDeltaPos.RA - MyDeRefractedModeledPosition.RA + 0.5

        End If
        If AutoCalcRatesCB.Checked Then
            'in HR *15 = arc deg, so covert to arc sec secondd (3600/hr) to get Seconds of Arc
            'Mount will move the right ascention movement by the value in RA tracking rate
            ' the Ra tracking rate is in ARC SECONDS of equatorial movement per second of SIDERAL TIME (something like
            ' 4.75 degrees per minute of Ra (Meridian ) movement. This is 1/15th of a sideral minute (roughly a turn of the of the earth once orbital progress arouns the sunis factored.)
            ' to convert to RA tracking rate, convert RadriveRateCorr to arc seconds (*15hr * 3600) which 
            ' *does* require conversion to arnimutual tracking rate  by dividing by 15, the conversion factor
            ' between sideral time and arc seconds of arc movment across the sky
            DecDriveRate = DecRateDrift * 3600 / 30
            ' RaRateDrift is in hours of RA over 30 minutes; *15*3600 turns hours into arc seconds
            ' and /30 makes it per minute. For example, 0.0001 h gives 0.18"/min and 0.003 per
            ' second after the /60 below.
            RADriveRateCorr = RaRateDrift * 15 * 3600 / 30
            RAGuideRateTB.Text = RADriveRateCorr.ToString("F4")
            testAscom.Form1.ASCOM_ra_sec_per_sec = (RADriveRateCorr) / 60
            RASecondsPerSecondTB.Text = testAscom.Form1.ASCOM_ra_sec_per_sec.ToString("F7")

            'DEC ascom, arc sec per sec (arc minutes per sec convered to arc seconds per sec)
            DecGuideRateTB.Text = DecDriveRate.ToString("F4")
            testAscom.Form1.ASCOM_dec_arcsec_per_sec = DecDriveRate / 60
            DecASCOMrateTB.Text = testAscom.Form1.ASCOM_dec_arcsec_per_sec.ToString("F7")
        End If

    End Sub
    Private Function DriveRate2TicsPerSecx10(ByVal DriveRateArcSecPerMin As Double) As Long
        'Converts axis drive rate in arc seconds per minute to motor tics per second x 10 so 0.1 accuracy
        Dim RetDriveRateTicsPerSec10 As Double = DriveRateArcSecPerMin / 60 _
                                                   * 51.781531 _
                                                   * 10
        Return RetDriveRateTicsPerSec10

    End Function
    Public Function Jnow2J2K(position_now As MountPos) As MountPos
        'This function converts Jnow topocentric coordinates to the J2000 epoch (used when compiling star catalogs, which change very slowly),
        'this requires some rotations and tilts to take into account precession, proper motion,
        'known to happen over a year by a 1950 based system, but relevant since these motions are continuos
        '
        'The gotcha: what is J2000 in equatorial coordinates, requires another transformation to local coordinates
        'to find out where that is going to be in a given azimuth and altitude. That requires sidereal time and refraction
        ' corrections understand [that this calculation *must* deliver exactly the same azimuth and altitude corresponding
        ' to TrueAzimuth and TrueAltitude from the original MountPos type.

        'For a recitation of this process see
        ' https://idlastro.gsfc.nasa.gov/ftp/pro/astro/hor2eq.pro
        ' and how to convert local horizon coordinates to Topocentric Right Ascention Declination



        'Convert Jnow time to J2000 (Approximately)
        Try
            ' The epoch comes from the clock at the time of the call, so the same input gives
            ' slightly different results at different times.
            testAscom.Form1.MyAstroTransform.JulianDateUTC = testAscom.Form1.Date2Julian(DateTime.UtcNow)
            ' Refraction is turned off before SetTopocentric so that the input is treated as an
            ' unrefracted topocentric position.
            testAscom.Form1.MyAstroTransform.Refraction = False
            ' position as seen by sensor which does *not* include
            '  refraction at the wavelentgth used by the optics,
            'so set refraction to false
            testAscom.Form1.MyAstroTransform.SetTopocentric(position_now.RA, position_now.Dec)
            testAscom.Form1.MyAstroTransform.Refresh()
            testAscom.Form1.MyAstroTransform.Refraction = False
            Dim RetVal As MountPos
            RetVal.RA = testAscom.Form1.MyAstroTransform.RAJ2000
            RetVal.Dec = testAscom.Form1.MyAstroTransform.DecJ2000
            RetVal.IsRefracted = position_now.IsRefracted
            Return RetVal
        Catch ex As Exception
            ' On any failure the input is returned unchanged, so callers cannot tell whether the
            ' conversion ran. The J2000 boxes then show the Jnow values.
            Return position_now

        End Try
    End Function

    Public Function J2K2Jnow(ByVal position_J2K As MountPos) As MountPos
        ' takes position in J2K equtorial coordinates and converts to current Jnow coors
        ' returns a mount position with RA and Dec according to astro transform object

        testAscom.Form1.MyAstroTransform.JulianDateUTC = testAscom.Form1.Date2Julian(DateTime.UtcNow)
        testAscom.Form1.MyAstroTransform.Refraction = False
        ' position as seen by sensor which does *not* include
        '  refraction at the wavelentgth used by the optics,
        'so set refraction to false
        testAscom.Form1.MyAstroTransform.SetJ2000(position_J2K.RA, position_J2K.Dec)
        testAscom.Form1.MyAstroTransform.Refraction = False

        Dim JnowPosition As New MountPos

        JnowPosition.Dec = testAscom.Form1.MyAstroTransform.DECTopocentric
        JnowPosition.RA = testAscom.Form1.MyAstroTransform.RATopocentric

        JnowPosition.IsRefracted = False
        JnowPosition.IsJnow = True
        Return JnowPosition

    End Function
    Public Function Jnow2Refr(ByVal position_now As MountPos) As MountPos
        ' takes position in Jnow equtorial coordinates and applies refraction
        ' returns a mount position with RA and Dec according to the NOVAS equ2hor result
        Dim JulianDate, DeltaT, OldRa, OldDec As Double
        Dim NewRA, NewDec, NewTopoElev, NewTopoAzim, RefractionCorr, RefractedAlt As Double
        Dim Accuracy As ASCOM.Astrometry.Accuracy = ASCOM.Astrometry.Accuracy.Reduced   ' Low accuracy mode
        Dim RefractionMode As ASCOM.Astrometry.RefractionOption = ASCOM.Astrometry.RefractionOption.LocationRefraction
        Dim NoRefractionMode As ASCOM.Astrometry.RefractionOption = ASCOM.Astrometry.RefractionOption.NoRefraction


        JulianDate = testAscom.Form1.MyAstroUtils.JulianDateUtc
        OldRa = position_now.RA
        OldDec = position_now.Dec
        DeltaT = testAscom.Form1.MyNovas31.DeltaT(JulianDate)
        ' Like Jnow2Unref, this writes DeltaTTB and RefrTB as a side effect.
        DeltaTTB.Text = DeltaT.ToString("F3")
        ' use equ2Hor to get first approx of RA, Dec at which the telescope optics 
        ' would be pointing a none-refracting optic during the 1/2 second observation the cameras use
        ' none-refracting refraction factor is applied at this time even though the eye expects
        ' refraction
        testAscom.Form1.MyNovas31.Equ2Hor(JulianDate, DeltaT, Accuracy,
                          0, 0, testAscom.Form1.MySurface, OldRa, OldDec, RefractionMode,
                          NewTopoElev, NewTopoAzim, NewRA, NewDec)
        ' position 
        ' we have true elevation from equ2hor estimate refraction 

        RefractionCorr = testAscom.Form1.MyNovas31.Refract(testAscom.Form1.MySurface,
                                               ASCOM.Astrometry.RefractionOption.LocationRefraction,
                                               NewTopoElev)
        RefrTB.Text = RefractionCorr.ToString("F4")

        RefractedAlt = NewTopoElev + RefractionCorr


        'last but not least, put the new RA Dec in a Mount Position type and return it (with refraction set to true)
        Dim JnowPosition As MountPos

        ' The returned RA/Dec are the refracted values straight from Equ2Hor. IsJnow and IsModeled
        ' are left at their defaults.
        JnowPosition.RA = NewRA
        JnowPosition.Dec = NewDec
        JnowPosition.IsRefracted = True
        Return JnowPosition

    End Function

    Public Function Jnow2Unref(ByVal position_now As MountPos) As MountPos
        ' takes position in Jnow equtorial coordinates and removes the refraction
        ' returns a mount position with RA and Dec according to the NOVAS equ2hor result
        Dim JulianDate, DeltaT, OldRa, OldDec As Double
        Dim TopoFrontRa, TopoFrontDec, TopoElev, TopoAzim, RefractionCorr, RefractedAlt As Double


        Dim Accuracy As ASCOM.Astrometry.Accuracy = ASCOM.Astrometry.Accuracy.Reduced   ' Low accuracy mode
        Dim RefractionMode As ASCOM.Astrometry.RefractionOption = ASCOM.Astrometry.RefractionOption.LocationRefraction
        Dim NoRefractionMode As ASCOM.Astrometry.RefractionOption = ASCOM.Astrometry.RefractionOption.NoRefraction


        JulianDate = testAscom.Form1.MyAstroUtils.JulianDateUtc
        OldRa = position_now.RA
        OldDec = position_now.Dec
        DeltaT = testAscom.Form1.MyNovas31.DeltaT(JulianDate)
        ' This call also writes DeltaTTB and RefrTB, so every conversion updates those boxes as a
        ' side effect.
        DeltaTTB.Text = DeltaT.ToString("F3")
        ' use equ2Hor to get first approx of RA, Dec at which the telescope optics 
        ' would be pointing a none-refracting optic during the 1/2 second observation the cameras use
        ' none-refracting refraction factor is applied at this time even though the eye expects
        ' refraction
        testAscom.Form1.MyNovas31.Equ2Hor(JulianDate, DeltaT, Accuracy,
                          0, 0, testAscom.Form1.MySurface, OldRa, OldDec, RefractionMode,
                          TopoElev, TopoAzim, TopoFrontRa, TopoFrontDec)
        ' position 
        ' we have true elevation from equ2hor estimate refraction 

        RefractionCorr = testAscom.Form1.MyNovas31.Refract(testAscom.Form1.MySurface,
                                               ASCOM.Astrometry.RefractionOption.LocationRefraction,
                                               TopoElev)
        RefrTB.Text = RefractionCorr.ToString("F4")

        RefractedAlt = TopoElev + RefractionCorr

        Dim DeRefractedPosition As New MountPos
        '
        'now we have the refracted equatorial position, find the difference from the
        'original position and take it off
        '
        'assume that the un-refraction is constant over the duraton of the expsosure (~ 1/2second) used on the camera t get
        ' an acceptable star image
        '
        Dim Error_RA, Error_Dec As Double
        ' Equ2Hor with LocationRefraction returns the refracted RA/Dec, so this difference is the
        ' shift refraction adds at this position. Subtracting it from the input removes it to
        ' first order. For example, if refraction raises Dec by 0.01 deg, the result is 0.01 deg
        ' below the input.
        Error_Dec = TopoFrontDec - OldDec
        Error_RA = TopoFrontRa - OldRa


        'now reset Ra and Dec for the disconnect'
        DeRefractedPosition.RA = MyAstroUtils.ConditionRA(OldRa - Error_RA)
        DeRefractedPosition.Dec = OldDec - Error_Dec
        DeRefractedPosition.IsRefracted = False
        Return DeRefractedPosition

    End Function

    Public Function AltAz2RaDec(lat As Double, lst As Double, zd As Double, Az As Double) As MountPos
        ' convert alt zentual topocentric  (location, time dependent positions) to topocentric RA and Dec
        Dim zd_rad, lat_rad, Az_rad, HourAngle_rad As Double
        lat_rad = lat * Math.PI / 180
        ' Zenith distance is clamped to 0..90 and azimuth to 0..360 before conversion, so
        ' out-of-range inputs are pinned rather than rejected.
        If zd > 90 Then zd = 90
        If zd < 0 Then zd = 0
        zd_rad = Math.PI * zd / 180
        If Az < 0 Then Az = 0
        If Az > 360 Then Az = 360
        Az_rad = Math.PI * Az / 180
        Dim sin_zd As Double = Math.Sin(lat_rad) * Math.Cos(zd_rad) + Math.Cos(lat_rad) * Math.Sin(zd_rad) * Math.Cos(Az_rad)
        Dim TopoDec_rad As Double = (Math.Asin(sin_zd))
        ' When |Dec| reaches about pi/2, cos(Dec) approaches zero in the divisions below, so HA is
        ' set to 0 and RA becomes LST.
        If Math.Abs(TopoDec_rad) < 1.5706 Then
            Dim sin_ha As Double = -Math.Sin(zd_rad) * Math.Sin(Az_rad) / Math.Cos(TopoDec_rad)
            Dim cos_ha As Double = (Math.Cos(lat_rad) * Math.Cos(zd_rad) - Math.Sin(lat_rad) * Math.Sin(zd_rad) * Math.Cos(Az_rad)) / Math.Cos(TopoDec_rad)
            ' Asin alone covers only -90..90 deg, so the signs of sin and cos pick the quadrant of
            ' the hour angle.
            If sin_ha >= 0 And cos_ha >= 0 Then
                HourAngle_rad = Math.Asin(sin_ha)
            ElseIf sin_ha >= 0 And cos_ha < 0 Then
                HourAngle_rad = Math.Acos(cos_ha)
            ElseIf sin_ha <= 0 And cos_ha <= 0 Then
                HourAngle_rad = Math.PI - Math.Asin(sin_ha)
            ElseIf sin_ha < 0 And cos_ha > 0 Then
                HourAngle_rad = Math.Asin(sin_ha)
            End If
        Else
            ' make adjustments for the pole at zenith it will appear HA of 0 and LST is Jnow RA
            HourAngle_rad = 0
        End If
        'take care of trap 
        Dim MyHourAngle As Double = MyAstroUtils.ConditionHA(HourAngle_rad * 12 / Math.PI)
        Dim myRa As Double = lst - MyHourAngle
        Dim RetPosition As New MountPos
        RetPosition.RA = MyAstroUtils.ConditionRA(myRa)
        RetPosition.Dec = TopoDec_rad * (180 / Math.PI)
        RetPosition.IsRefracted = False
        RetPosition.IsJnow = False
        Return RetPosition
    End Function

    Public Function Unmodel2Model(position_now As MountPos, ha As Double) As MountPos
        ' what is the actual model position with errors for an unrefracted Jnow position   that
        ' we want the mount to move to during a trackomg rate
        ' this gives teh position 
        ' we model refraction here too so that we can find a single position for the sharp do=eye or vision, and a center-frams 
        ' focused star eye. 
        ' Assume that positoninnow RA, dec already correected for refraction and aethetric drop lang
        ' The mmount model must be built for this because the mount moves without regard to the actual sidereal rotation (siderial earth based day vs solar day) And the modest paraleltic shift
        ' is not corrected as it is assumed that the shifts are below this level of accuracy in either direction(toward vs away from N star pole)
        ' Adjust for the difference on the basis measured center point achieved at another hour angle (at the same elevation/declination. These are linked by the way the mount drives on both axes, and offset drift axis errors, these error are tracked and removed.


        'save the target position
        Dim Modeled_position As New MountPos

        Dim myDec As Double = position_now.Dec + dec_err(position_now, ha, testAscom.Form1.LatDeg)
        ' This uses the same clamp and single wrap as ShowPosition. Model2Unmodel uses the same
        ' steps with the error subtracted instead of added.
        If myDec > 90 Then myDec = 90
        If myDec < -90 Then myDec = -90
        Modeled_position.Dec = myDec
        ' RA translation to include error terms
        ' RaMountErr
        '
        ' Convert local RA to AHead/Behind Hour Angle
        ' From equation x Clock hour angle is - (local ha - MEASURED  raHa)
        'Correct for
        Dim myRa As Double = position_now.RA + ha_error(position_now, ha, testAscom.Form1.LatDeg)
        If myRa < 0 Then
            myRa += 24
        End If

        If myRa > 24 Then
            myRa -= 24
        End If
        Modeled_position.RA = myRa

        ' correct RA DEC before we turn it back into Ra Dec with guides
        Modeled_position.IsModeled = True
        Modeled_position.IsRefracted = position_now.IsRefracted

        Return Modeled_position

    End Function
    Public Function Model2Unmodel(position_now As MountPos, ha As Double) As MountPos
        'save the target position
        Dim unModeled_position As New MountPos

        ' This subtracts the same dec_err and ha_error terms that Unmodel2Model adds, evaluated at
        ' the given position and hour angle.
        Dim myDec As Double = position_now.Dec - dec_err(position_now, ha, testAscom.Form1.LatDeg)
        If myDec > 90 Then myDec = 90
        If myDec < -90 Then myDec = -90
        unModeled_position.Dec = myDec
        ' RA translation to include error terms
        ' RaMountErr
        '
        ' Convert local RA to AHead/Behind Hour Angle
        ' From equation x Clock hour angle is - (local ha - MEASURED  raHa)
        'Correct for
        Dim myRa As Double = position_now.RA - ha_error(position_now, ha, testAscom.Form1.LatDeg)
        If myRa < 0 Then myRa = myRa + 24
        If myRa > 24 Then myRa = myRa - 24
        unModeled_position.RA = myRa

        ' correct RA DEC before we turn it back into Ra Dec with guides
        unModeled_position.IsModeled = False
        unModeled_position.IsRefracted = position_now.IsRefracted

        Return unModeled_position

    End Function

    Private Function DecIntDeg(dec As Double) As Long
        ' For zero and negative Dec, Ceiling truncates toward zero, so -12.5 gives -12. The sign
        ' is carried only by this degree part.
        If dec > 0 Then
            Return Int(dec)
        Else
            Return Math.Ceiling(dec)

        End If
    End Function
    Private Function DecIntMin(dec As Double) As Long
        Dim hh, mm As Long
        If dec > 0 Then
            hh = Int(dec)
            mm = Int(60 * (dec - hh))
        Else
            hh = Math.Ceiling(dec)
            ' For negative Dec, hh - dec is the positive fraction, so -12.5 gives hh = -12 and 30
            ' minutes.
            mm = Math.Floor(60 * (hh - dec))
        End If
        Return mm
    End Function

    Private Function DecIntSec(dec As Double) As Long
        Dim hh, mm, ss As Long
        If dec > 0 Then
            hh = Int(dec)
            mm = Int(60 * (dec - hh))
            ' Assigning to a Long rounds the seconds rather than truncating them.
            ss = 60 * (60 * (dec - hh) - mm)
        Else
            hh = Math.Ceiling(dec)
            mm = Math.Floor(60 * (hh - dec))
            ' For negative Dec, the seconds come from the magnitude after whole degrees and
            ' minutes are removed. For example, -12.51 gives 12.51 - 12.5 = 0.01 deg, or 36 s.
            Dim ff As Double = ((Math.Abs(dec) - (Math.Abs(hh) + (mm / 60))) * 3600)
            ss = ff
        End If
        Return ss
    End Function
    Private Function ha_error(ByVal position_now As MountPos, ByVal hour_angle As Double, lat_deg As Double)
        Try
            Dim Dec_radians As Double = position_now.Dec * (Math.PI / 180)
            Dim ha_radians As Double = (hour_angle / 12) * Math.PI
            Dim obs_lat_radians As Double = lat_deg * (Math.PI / 180)
            Dim Az_Elev_error As Double
            Dim Collimation_error As Double
            Dim Collimator_flex_error As Double
            Dim tube_flex_error As Double

            ' Within 0.1 deg of the pole, 1/cos(Dec) and tan(Dec) grow without bound, so the HA
            ' error is forced to 0 there.
            If Math.Abs(position_now.Dec) < 89.9 Then
                'Collimator flex, start with collimator error (MA_erro term does the rotation flex error of the tube
                'When it is rotated 90 deg from CH=0, it will be nulled out as other errors
                'plus Dec axis non-perpendicular error
                Collimation_error = MyMountModel.CH / Math.Cos(Dec_radians) + MyMountModel.NP * Math.Tan(Dec_radians)

                'Azimuth and elevation of polaris axs (pole of earth ~ 1deg from true celestial pole
                Az_Elev_error = MyMountModel.ME_err * Math.Sin(ha_radians) * Math.Tan(Dec_radians) - _
                                MyMountModel.MA_err * Math.Cos(ha_radians) * Math.Tan(Dec_radians)

                'declination axis flex error
                tube_flex_error = -MyMountModel.DAF * (Math.Cos(obs_lat_radians) * Math.Cos(ha_radians) + Math.Sin(obs_lat_radians) * Math.Tan(Dec_radians))
                'Hour angle total error, radians to hours
                Dim ha_err_hours As Double = (Collimation_error + Az_Elev_error + Collimator_flex_error + tube_flex_error + MyMountModel.IH) _
                 * (12 / Math.PI)
                Return ha_err_hours
            Else
                ' TO AVOID MATH OVER FLOW DUE TO THE LARGE CONVERGENCE AT THE POLE
                Return 0
            End If
        Catch ex As Exception
            MsgBox("ha_error trap")
            Return 0
        End Try

    End Function

    Private Sub Rates2MountCB_CheckedChanged(sender As Object, e As EventArgs) Handles Rates2MountCB.CheckedChanged

    End Sub

    Private Sub ManualUpdateRateBtn_Click(sender As Object, e As EventArgs) Handles ManualUpdateRateBtn.Click
        'enter the two drive rats and update
        Try

            ' Both boxes are parsed before anything is assigned, so a bad entry leaves both ASCOM
            ' rates unchanged.
            Dim MyGuideRate As Double = Convert.ToDouble(RAGuideRateTB.Text)
            Dim MyDecGuideRate As Double = Convert.ToDouble(DecGuideRateTB.Text)
            'edits if necessary
            testAscom.Form1.ASCOM_ra_sec_per_sec = (MyGuideRate) / 60
            RASecondsPerSecondTB.Text = testAscom.Form1.ASCOM_ra_sec_per_sec.ToString("F7")

            'DEC ascom, arc sec per sec (arc minutes per sec convered to arc seconds per sec)
            testAscom.Form1.ASCOM_dec_arcsec_per_sec = MyDecGuideRate / 60

            DecASCOMrateTB.Text = testAscom.Form1.ASCOM_dec_arcsec_per_sec.ToString("F7")

        Catch ex As Exception
            DebugTB.Text = "error converting rates"

        End Try

    End Sub

    Private Function dec_err(ByVal position_now As MountPos, ByVal hour_angle As Double, lat_deg As Double)
        Dim Dec_radians As Double = position_now.Dec * 0.0174532925199
        Dim ha_radians As Double
        Dim obs_lat_radians As Double = lat_deg * 0.0174532925199
        Dim dec_error As Double
        Dim tube_flex_error As Double

        ha_radians = (hour_angle / 12) * Math.PI
        ' The model terms are radians, and *180/pi makes the Dec error degrees, matching the Dec
        ' values it is added to.
        dec_error = (MyMountModel.MA_err * Math.Sin(ha_radians) + MyMountModel.ME_err * Math.Cos(ha_radians) + MyMountModel.FO * Math.Cos(ha_radians) + MyMountModel.ID) * (180 / Math.PI)
        ' The TF tube flex term is added to the other Dec errors, so the returned value is the
        ' total Dec error in degrees.
        tube_flex_error = dec_error + MyMountModel.TF * (Math.Cos(obs_lat_radians) * Math.Cos(ha_radians) * Math.Sin(Dec_radians) - Math.Sin(obs_lat_radians) * Math.Cos(Dec_radians)) * (180 / Math.PI)

        Return tube_flex_error
    End Function

    Private Sub SlewToTargetBtn_Click(sender As Object, e As EventArgs) Handles SlewToTargetBtn.Click
        ' This slews to whatever target was last set on the telescope. The call returns before the
        ' slew finishes. Before any mount is connected there is nothing to slew.
        If testAscom.Form1.MyTelescope Is Nothing Then Exit Sub
        testAscom.Form1.MyTelescope.SlewToTargetAsync()
    End Sub

    Private Function mySecant(ByVal Angle As Double) As Double
        'Just what it says it is as a function, a secant
        Dim RetSecant As Double = 0
        Try
            ' Angles beyond about 0.785 rad return a fixed 5729.58 instead of 1/cos.
            If Math.Abs(Angle) > 0.78531 Then
                'too big
                RetSecant = 5729.58
            Else
                RetSecant = 1 / Math.Cos(Angle)
            End If
        Catch ex As Exception
            MsgBox("Secant overflow in modeling code")
        End Try
        Return RetSecant

    End Function

    Public Sub UpdateModel()
        ' just what it says it is.
        Try
            ' need to convert arc minutes to radians
            MyMountModel.CH = 0.0002908879 * Convert.ToDouble(CHTB.Text)
            MyMountModel.IH = 0.0002908879 * Convert.ToDouble(IHTB.Text)
            MyMountModel.ID = 0.0002908879 * Convert.ToDouble(IDTB.Text)
            MyMountModel.MA_err = 0.0002908879 * Convert.ToDouble(MATB.Text)
            MyMountModel.ME_err = 0.0002908879 * Convert.ToDouble(METB.Text)
            MyMountModel.NP = 0.0002908879 * Convert.ToDouble(NPTB.Text)
            MyMountModel.FO = 0.0002908879 * Convert.ToDouble(FOTB.Text)
            MyMountModel.TF = 0.0002908879 * Convert.ToDouble(TFTB.Text)
            MyMountModel.DAF = 0.0002908879 * Convert.ToDouble(DAFTB.Text)

        Catch ex As Exception
            MsgBox("format error on mount model entries")
        End Try
    End Sub


    Private Sub UpdateModelBtn_Click(sender As Object, e As EventArgs) Handles UpdateModelBtn.Click
        'this executes the Pointing form settings, if they were textually changed, into the model for this telescope

        Try
            ' need to convert arc minutes to radians
            MyMountModel.CH = 0.0002908879 * Convert.ToDouble(CHTB.Text)
            MyMountModel.IH = 0.0002908879 * Convert.ToDouble(IHTB.Text)
            MyMountModel.ID = 0.0002908879 * Convert.ToDouble(IDTB.Text)
            MyMountModel.MA_err = 0.0002908879 * Convert.ToDouble(MATB.Text)
            MyMountModel.ME_err = 0.0002908879 * Convert.ToDouble(METB.Text)
            MyMountModel.NP = 0.0002908879 * Convert.ToDouble(NPTB.Text)
            MyMountModel.FO = 0.0002908879 * Convert.ToDouble(FOTB.Text)
            MyMountModel.TF = 0.0002908879 * Convert.ToDouble(TFTB.Text)
            MyMountModel.DAF = 0.0002908879 * Convert.ToDouble(DAFTB.Text)

        Catch ex As Exception
            MsgBox("format error on mount model entries")
        End Try

    End Sub

    Private Sub Copy2MountBtn_Click(sender As Object, e As EventArgs) Handles Copy2MountBtn.Click
        'GET THE TARGET COORDS
        Dim TgtRAHrs, TgtRAMin, TgtRASec, TgtDecDeg, TgtDecMin, TgtDecSec As Double

        ' If a box fails to parse, the Debug box says so and nothing is calculated or set.
        Try
            TgtRAHrs = Convert.ToDouble(TgtRAHrsTB.Text)
            TgtRAMin = Convert.ToDouble(TgtRAMinTB.Text)
            TgtRASec = Convert.ToDouble(TgtRASecTB.Text)

            TgtDecDeg = Convert.ToDouble(TgtDecDegTB.Text)
            TgtDecMin = Convert.ToDouble(TgtDecMinTB.Text)
            TgtDecSec = Convert.ToDouble(TgtDecSecTB.Text)
        Catch ex As Exception
            DebugTB.Text = "error converting target"
            Exit Sub
        End Try

        'make position in form of J2K catalog
        Dim MyTgtPosition_j2k, MyCurrentPosition_Jnow, MyPositionhas_error, MyPositionnow_Mount_Ref As MountPos
        ' SetJ2000 takes RA in hours, so the value from RA_to_decimal is divided by 15.
        MyTgtPosition_j2k.RA = testAscom.Form1.RA_to_decimal(TgtRAHrs, TgtRAMin, TgtRASec) / 15
        MyTgtPosition_j2k.Dec = testAscom.Form1.Dec_to_decimal(TgtDecDeg, TgtDecMin, TgtDecSec)
        MyTgtPosition_j2k.IsJnow = False
        MyTgtPosition_j2k.IsRefracted = True

        'TRANSFORM TARGET TO JNOW AND
        'ROTATE THE JNOW COORDSINTO LOCAL COORDINATES (same position different reference coordinate system
        'and of course reference point
        Dim ha As Double
        MyCurrentPosition_Jnow = J2K2Jnow(MyTgtPosition_j2k)
        ' Hour angle is LST minus the Jnow RA, wrapped by ConditionHA before the model terms use
        ' it.
        ha = testAscom.Form1.CurLST - MyCurrentPosition_Jnow.RA
        ha = MyAstroUtils.ConditionHA(ha)

        'ADD HOUR AND DECLINATION ERROR COEFFICIENTS
        MyPositionhas_error = Model2Unmodel(MyCurrentPosition_Jnow, ha)
        'ADD REFRACTION ERROR COEFFICIENTS, TO CENTER THE TARGET IN THE CENTER OF THE TELESCOPE FIELD OF VIEW
        MyPositionnow_Mount_Ref = Jnow2Refr(MyPositionhas_error)

        ' update hours min sec views on the text box screen


        Dim RaHh, Ramm, RaSeconds As Long
        RaHh = Int(MyPositionnow_Mount_Ref.RA)
        Ramm = Int(60 * (MyPositionnow_Mount_Ref.RA - RaHh))
        RaSeconds = Int(60 * (60 * (MyPositionnow_Mount_Ref.RA - RaHh) - Ramm))
        Dim TgtEncoderPosition_Dec As Long = DecIntDeg(MyPositionnow_Mount_Ref.Dec)
        Dim TgtDecMins As Long = DecIntMin(MyPositionnow_Mount_Ref.Dec)
        Dim TgtDecSecs As Long = DecIntSec(MyPositionnow_Mount_Ref.Dec)

        TgtRAMountRawTB.Text = RaHh.ToString("D2") & " : " & Ramm.ToString("D2") & " : " & RaSeconds.ToString("D2")
        TgtDecMountRawTB.Text = TgtEncoderPosition_Dec.ToString("D2") & " : " & TgtDecMins.ToString("D2") & " : " & TgtDecSecs.ToString("D2")

        'Reset Target pane on mount

        If testAscom.Form1.MyTelescope Is Nothing Then Exit Sub
        testAscom.Form1.MyTelescope.TargetDeclination = MyPositionnow_Mount_Ref.Dec
        testAscom.Form1.MyTelescope.TargetRightAscension = MyPositionnow_Mount_Ref.RA

    End Sub
End Class
