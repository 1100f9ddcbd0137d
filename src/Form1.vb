Imports ASCOM.DriverAccess
Imports ASCOM.Utilities
Imports System.IO
Imports System.Math
Imports ASCOM.Astrometry.Transform
Imports ASCOM.Astrometry.Exceptions
Imports ASCOM.Astrometry
Imports ASCOM.Astrometry.MathUtils
Imports ASCOM.Astrometry.NOVAS
Imports ASCOM.Astrometry.AstroUtils

''' <summary>
''' This is the main form. It holds the mount connection and site parameters, computes JD and LST,
''' and polls the mount on Timer1.
''' </summary>
Public Class Form1

    'ASCOM ASTROMETRY lib
    'https://ascom-standards.org/Help/Developer/html/918b9881-1afd-16f2-0b66-09304f1445e2.htm
    'THIS ASSUMES ASCOM IS ALREADY INSTALLED
    '   AND ASTROMETRY LIB ALSO INSTALLED
    '2017-05-02  Work on basic format, including grabbing current telemetry and display
    '2017-05-05 add expert code for getting scope info
    '2017-05-07 move ephemeris, get celestial body RA & Dec
    '2017-05-09  implement track object function
    '2017-05-12 implement calibration (Calculate's local hour angle)
    '2017-05-17 add startup check box
    '2017-06-21 Add ability to read setup info from file 

    Dim local_connected As Boolean = False
    Public MyTelescope As ASCOM.DriverAccess.Telescope

    ''' <summary>
    ''' This counts timer ticks so that some mount queries run only on every third or fifth tick.
    ''' </summary>
    Dim tic_count As Int64  'used to determine how often something is done in once-a-second loop

    ' Scope position
    'Definitions:
    '   altitude and azimuth are scope's alt and azimuth position
    '   The alt and az will differ from the telescope coordinates
    '       for uncorrected alt/az entries due to mount-roation and lens-roation
    '       and they'll differ for correceted alt & az coordinates due to mount-roation
    '   Latitude & longitude are obvious
    '   Location parameters including latitude, longitude, height, pressure, and temperature are for
    '       the TELESCOPE
    '   However, MY exact location can differ from the mount's

    'Location of Mount
    ' Surface for geodetic height, so for telescope location
    Public MySiteInfo As New ASCOM.Astrometry.SiteInfo
    Public MySurface As New ASCOM.Astrometry.OnSurface
    Public MyNovas31 As New ASCOM.Astrometry.NOVAS.NOVAS31
    Public MyAstroUtils As New ASCOM.Astrometry.AstroUtils.AstroUtils
    Public MyAstroTransform As New ASCOM.Astrometry.Transform.Transform
    Public MyEpochTransform As New ASCOM.Astrometry.Transform.Transform
    Public Jdate_UTC As Double
    Private MyAngleUtils As New AngleUtils

    ''' <summary>
    ''' This is in hours, refreshed by ProcessTime on every tick.
    ''' </summary>
    Public CurLST As Double     'current Local Sidereal Time
    ''' <summary>
    ''' This is in hours east. Multiplied by 15 it is 239.19 degrees.
    ''' </summary>
    Public Const DefaultLongHrs As Double = 15.946307 'east longitude
    Public Const DefaultLatDeg As Double = 47.16272
    Public LatDeg As Double     'latitude in degrees
    Public LongDeg As Double    'longitude in degrees
    Public LongHrs As Double    'longigute in hours

    'getting info from the XML setup file
    Public ConfigFileRead As Boolean = False  'scope info file
    Public MyDalnebexMount As New DalnebexMountInfo
    Public MyMountPos As New MountPos   'coords of some telescope & mount info

    Public CurrentHA As Double   'current hour angle calculated from apppnt or cur coords
    Public CurrentDec As Double
    'Manual operation
    Public ASCOM_ra_sec_per_sec As Double
    Public ASCOM_dec_arcsec_per_sec As Double

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        'when application first loads, 
        ' Initialize anything
        '   call to any startup info
        '   changes to form buttons
        '   set up time interval for a tic to execute code

        tic_count = 0  'initialize a counter for the loop

        ' The timer ticks every 500 ms. The Mod 3 and Mod 5 blocks in Timer1_Tick therefore run
        ' every 1.5 s and 2.5 s.
        Timer1.Interval = 500 ' 

        'Initialize
        LatDeg = DefaultLatDeg
        LongHrs = DefaultLongHrs
        LatDeg = DefaultLatDeg

        ' The "MySiteInfo" values of longitude, latitude, height, pressure and temperature
        ' are for the TELESCOPe locations

        'First, Location of telescope - longitude in hours (LongHrs) is east
        '   ASCOM based stuff is west
        MySiteInfo.Latitude = LatDeg
        MySurface.Latitude = LatDeg

        'Set the longitude
        If (LongHrs * 15.0) > 180.0 Then
            ' Example: the default 15.946307 h is 239.19 degrees east, which is stored here as
            ' 239.19 - 360 = -120.81, as in MySurface.
            MySiteInfo.Longitude = LongHrs * 15.0 - 360
        Else
            MySiteInfo.Longitude = LongHrs * 15.0
        End If
        MySurface.Longitude = MyAngleUtils.unwrap_angle_and_limit(LongHrs * 15.0)
        MySiteInfo.Latitude = LatDeg
        MySurface.Latitude = LatDeg

        MySiteInfo.Height = 600 'meters  ?? don't know, call it 500?
        MySurface.Height = 600

        MySiteInfo.Pressure = 1000.0  'mBarr?
        MySurface.Pressure = 1000.0

        MySiteInfo.Temperature = 20.0
        MySurface.Temperature = 20.0


        'the first site-info thing is for converging coords to topo coord
        MyAstroTransform.SiteLatitude = LatDeg
        ' This reads MySurface.Longitude, so it must come after that value is set above. The same
        ' holds for the display and MyEpochTransform below.
        MyAstroTransform.SiteLongitude = MySurface.Longitude
        MyAstroTransform.SiteElevation = 600 'meters
        MyAstroTransform.SitePressure = 1000.0 ' millibars    ?? must have negative atmosherics  so really needs to be handled correctly
        MyAstroTransform.SiteTemperature = 20.0 'doesn't matter until atmospherics are fixed??

        'Display info on form
        MyLatitudeTB.Text = LatDeg.ToString("F5")
        MyLongTB.Text = MySurface.Longitude.ToString("F5")
        MyElevationTB.Text = MySurface.Height.ToString("F3")

        
        'initialize transform used for correcting PIRS (Equinox 2000) coords to current equinox
        ' mostly copied from PointingForm
        ' ??? this epoch transform copied from PointingForm , but I'm not sure about latitude
        'Below: get my lat & current equinox 
        MyEpochTransform.SiteLatitude = LatDeg
        MyEpochTransform.SiteLongitude = MySurface.Longitude  'degrees west
        MyEpochTransform.SiteElevation = MySurface.Height 'meters    
        '   taken as degrees
        MyEpochTransform.SiteTemperature = 20.0  'doesn't matter      'seems Conformal models use SiteTemperature and SitePressure
        MyEpochTransform.SitePressure = 1000.0 ' millibars   'atmospherics do not seem to work properly,

        ' The timer starts only after LongHrs and the site values are set, since every tick
        ' computes LST from LongHrs.
        Timer1.Enabled = True   'start the q loop

        'initialize the pointing form
        'set the position to the same as the main form
        'and make it to just below the main form
        Dim my_Point As New Point(Me.Location.X, Me.Location.Y)
        ' The pointing form is placed 200 px below the main form's top-left corner.
        Dim mySecondPoint As New Point(Me.Location.X, Me.Location.Y + 200)
        PointingForm.Show()

        PointingForm.Location = mySecondPoint

    End Sub

    Private Sub ChooseButn_Click(sender As Object, e As EventArgs) Handles ChooseButn.Click
        'set up pick window to choose telescope/mount info

        Dim mydriver As Chooser = New Chooser
        mydriver.DeviceType = "Telescope"
        ' TelescopeNameTB is data-bound to this setting; reading the binding back makes the box
        ' show the id returned by the chooser.
        My.Settings.TelescopeAppSetting = mydriver.Choose(TelescopeNameTB.Text)
        TelescopeNameTB.DataBindings("Text").ReadValue()

    End Sub

    Private Sub ConnectButn_Click(sender As Object, e As EventArgs) Handles ConnectButn.Click
        'attempt to connect telescope
        Try
            MyTelescope = New Telescope(My.Settings.TelescopeAppSetting)
            MyTelescope.Connected = True

            ' This is set only after Connected = True returns without an exception. A failed
            ' connect leaves it False, so the timer skips all mount reads.
            local_connected = True
        Catch ex As Exception
            MsgBox("Connection failed")
        End Try

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        'every so often get main telescope stuff
        ' attempt to connect telescope
        ' stuff done in once-a-second loop
        ' includes calling of ephemeris call (sub GetEphemerisPosition), calling of HourAngleCalc to figure out hour angle
        '           call of track object function
        Call ProcessTime()     'show JDate, UT, CurLST

        ' Every driver read below is gated by this flag. ProcessTime above runs whether or not a
        ' mount is connected.
        If local_connected Then
            ' The mount's own sidereal time is shown next to the locally computed LST for
            ' comparison.
            ScopeLSTLabel.Text = "Scope LST =" + MyTelescope.SiderealTime.ToString("F4")
            If MyTelescope.AtPark Then
                ParkButn.BackColor = Drawing.Color.Red
                ParkButn.Text = "Parked"
            Else
                ParkButn.BackColor = Drawing.Color.Gold
                ParkButn.Text = "Unparked"

            End If
            RALabel.Text = "RA = " + MyTelescope.RightAscension.ToString("F4")
            DecLabel.Text = "Dec= " + MyTelescope.Declination.ToString("F4")
            CurrentHA = GetLocalHA(MyTelescope.RightAscension, CurLST)

            'call the show position on the pointing form
            PointingForm.ShowPosition(MyTelescope.RightAscension, MyTelescope.Declination)

            If MyTelescope.Slewing Then
                PointingForm.SlewToTargetBtn.BackColor = Color.Yellow
            Else
                PointingForm.SlewToTargetBtn.BackColor = Color.LightGray

            End If

            'get epoch and tracking rates
            If tic_count Mod 3 = 0 Then     'slow things down a little
                ' This check and the rate reads run every third tick, to limit calls to the
                ' driver.
                If MyTelescope.EquatorialSystem = ASCOM.DeviceInterface.EquatorialCoordinateType.equJ2000 Then
                    EpochLabel.Text = "Equinox 2000 - please change"
                Else
                    EpochLabel.Text = "Equinox other (probably Jnow)"
                End If


                If MyTelescope.CanSetDeclinationRate Then
                    ScopeDegRateLabel.Text = "Dec Rate = " + MyTelescope.DeclinationRate.ToString("F7")
                Else
                    ScopeDegRateLabel.Text = "Scope cannot set Dec Rate"
                End If
                If MyTelescope.CanSetRightAscensionRate Then
                    ScopeRARateLabel.Text = "RA Rate = " + MyTelescope.RightAscensionRate.ToString("F7")
                Else
                    ScopeRARateLabel.Text = "Scope cannot set RA Rate"
                End If
                'put the rates out
                If PointingForm.Rates2MountCB.Checked Then
                    ' While the box is checked, rates are re-sent every third tick, so changes to
                    ' these fields reach the mount within about 1.5 s. A rate the mount cannot set
                    ' is not sent.
                    If MyTelescope.CanSetRightAscensionRate Then MyTelescope.RightAscensionRate = ASCOM_ra_sec_per_sec
                    If MyTelescope.CanSetDeclinationRate Then MyTelescope.DeclinationRate = ASCOM_dec_arcsec_per_sec
                End If

            End If

            'see if the mount can do asynchronous (smooth) slews
            'and what not
            If tic_count Mod 5 = 0 Then     'slow stuff down a lot
                ' The capability flags are re-read every fifth tick.
                If MyTelescope.CanSetDeclinationRate Then
                    CanSetDecRateLabel.Text = " Can Set Dec Rate = True"
                Else
                    CanSetDecRateLabel.Text = "Can Set Dec Rate = FALSE"
                End If
                If MyTelescope.CanSetRightAscensionRate Then
                    CanSetRARateLabel.Text = "Can Set RA Rate = True"
                Else
                    CanSetRARateLabel.Text = "Can Set RA Rate = FALSE"
                End If
                If MyTelescope.CanSlewAsync Then
                    CanSlewAsyncLabel.Text = "Can Slew Async = TRUE"
                Else
                    CanSlewAsyncLabel.Text = "Can Slew Async = FALSE"
                End If

            End If

        End If
        ' The counter advances on every tick, connected or not. As an Int64 it will not wrap in
        ' practice.
        tic_count += 1

    End Sub

    Private Sub ParkButn_Click(sender As Object, e As EventArgs) Handles ParkButn.Click
        'manual park scope, or should open dialog asking what to do
        'if parked, click to toggle unpark
        If MyTelescope Is Nothing Then Exit Sub
        If MyTelescope.AtPark Then
            'Try to unpark
            MyTelescope.Unpark()
        Else
            'park
            MyTelescope.Park()
        End If

    End Sub

    Private Sub DisconnectBtn_Click(sender As Object, e As EventArgs) Handles DisconnectBtn.Click
        'disconnect the scope
        If MyTelescope Is Nothing Then Exit Sub
        MyTelescope.Connected = False
        ' The flag is cleared only after the driver accepts the disconnect.
        local_connected = False

    End Sub

    ''' <summary>
    ''' Converts a date to a Julian date with whole-day integer terms plus a fraction of the day.
    ''' Int floors toward minus infinity, which the month terms rely on.
    ''' </summary>
    Public Function Date2Julian(ByVal vDate As Date) As Double
        'suplied JDN algorithm from peter duffet-smith 1988
        'need to convert input date into a Julian day number and any fraction of a day
        ' as described 

        Dim y As Single = vDate.Year
        Dim m As Single = vDate.Month
        Dim d As Single = vDate.Day
        Dim term1 As Double
        Dim term2 As Double
        Dim term3 As Double
        Dim JDN As Double 'return Julian date

        term1 = 367.0F * y - Int(7.0F * (y + Int((m + 9) / 12.0F)) / 4.0F) '62 --ok
        term2 = Int(3.0F * (Int((y + (m - 9) / 7.0F) / 100) + 1) / 4.0F)
        term3 = Int(275 * m / 9.0F) + d + 1721028.5
        ' Milliseconds are dropped, so the result moves in steps of one second, about 0.0000116
        ' day.
        term3 += (vDate.Hour + vDate.Minute / 60.0 + vDate.Second / 3600) / 24.0
        ' Example: 2000-01-01 12:00:00 gives 730500 - 15 + 1721060 = 2451545.0, the J2000 epoch
        ' used in ProcessTime.
        JDN = term1 - term2 + term3
        Return JDN
    End Function

    Public Sub ProcessTime()
        'Calculate julian date and local sidereal time

        Dim NowTime As DateTime = Date.UtcNow

        'JDate calculations
        'old calculations
        Dim TimeJulian As Double = Date2Julian(DateTime.UtcNow)
        Jdate_UTC = TimeJulian
        ' F6 resolves 0.000001 day, about 0.086 s.
        JDate_label.Text = "JDate: " + TimeJulian.ToString("F6")

        'determine UT equivalent time in hh:mm:ss format
        UT_Label.Text = "UT: " + Convert.ToString(NowTime.Hour) + ":" + Convert.ToString(NowTime.Minute) + ":" + Convert.ToString(NowTime.Second)

        'Sideral time needs UT in deimal hours
        'not sure about rounding

        'Calculate Greenwich Mean Siderial Time GMST
        'algorithm gleamed from example at http://www.aa.usno.navy.mil/faq/docs/GAST.php
        ' 2 January 2010
        'this is from the above refernece for 2 January 2010:
        '>18.697374558 + 24.06570982441908 × D
        ' footnote: 
        '   1 "Mean sidereal time", (Meeus, p. 84): GMST = 280.46061837 + 360.98564736629 D + 0.000387933 T2 - T3/ 38710000 ; T = D/ 36525
        '   both formulae can be reduced to 18.697374558 + 24.06570982441908 D where D is the number of days (including fraction) from the epoch J2000.0 = January 1, 2000, 12h UT1 (Julian date 2451545.0 UT1)   Ref: Astronomical Almanac
        '    > This coefficient represents the number of days (including fraction) since the reference epoch, namely J2000.0) 
        '   Ref: International Earth Rotation and Reference Systems Service

        'another method
        ' GMST(hr) = 6.697374558 + 0.06570982441908*D + 1.00273790935*UT
        '     'I don't know where this one comes from

        Dim J2000 As Double = 2451545.0 'Julian date January 1, 2000, 12h UT1
        ' J2000 is the reference epoch for the reduced GMST formula above.
        Dim D As Double = TimeJulian - J2000
        ' D counts days from J2000, and GMST is in hours. At 2000-01-02 12:00 UT, D = 1 and GMST =
        ' 42.763. The line below reduces that to 18.763. Because Int floors, a negative GMST also
        ' lands in 0 to 24.
        Dim GMST As Double = 18.697374558 + 24.06570982441908 * D  ' GMST in hours, reduced from the above equation
        'convert GMST to range 0 to 24 hours, no negatives
        Dim GMST_360 As Double = 24 * (GMST / 24 - Int(GMST / 24))

        'clock fix
        'may need to be adjusted (- time from greenwhich), currently indicated to be 3 minutes 56 seconds or so
        Dim clock_fix_hr As Double = -0.065833  '-4/60 = -0.066, below simulator

        'Simulator help has a formula or something to convert LAT to LST
        'Need longitude in hours, not degrees
        '??? more detail here that tells now to compute this from scope position , and need to adjust scope position
        Dim LST_hr As Double = GMST_360 + LongHrs + clock_fix_hr
        ' With GMST_360 below 24 and LongHrs below 24, the sum stays under 48, so one subtraction
        ' brings it under 24. The clock_fix_hr of -0.065833 h is about -3 min 57 s.
        If LST_hr > 24 Then LST_hr = LST_hr - 24 '??? cheap shot, throw away date boundry
        ' Display it
        'here is what will conver Localsiderial time into meaningful HH:MM:SS
        Dim MY_LST_Hr As Integer = Int(LST_hr)
        ' Example: LST_hr = 10.5125 shows as 10:30:45. Hours and minutes are floored with Int.
        Dim MY_LST_MIN As Integer = Int((LST_hr - MY_LST_Hr) * 60)
        ' Seconds are floored too, so they run from 0 to 59.
        Dim MY_LST_Sec As Integer = Int((((LST_hr - MY_LST_Hr) * 60) - MY_LST_Min) * 60)

        LST_Label.Text = "LST: " + Convert.ToString(MY_LST_Hr) + ":" + Convert.ToString(MY_LST_MIN) + ":" + Convert.ToString(MY_LST_Sec)
        CurLST = LST_hr

    End Sub

    Public Function GetLocalHA(myRA As Double, myLST As Double) As Double
        'given my current RA, calculated local sideral time return local Hour Angle (in hADOCs)
        'example, RA=8 hrs & current LST=10 hrs --> HA = 10-8 = +2, need to get HA
        'remember they are differnce of earth rotations - talk it out with picture and pen:
        'The ra indicates what tick of telescope view of star is hanging over merdian, 
        '   sor in above case east of meridian a little
        'The LST shows what earth INDEPENdentyly rotates with - the VERNAL EQUINOX - 
        '   De we need true vernal equinox??, near enough
        'The stars change ra becasue of WE move mount to follow bown star, or becasue of 
        '   the nonsidereal motion of the object, asteroids, moons, comets
        'If the object is KNOWN to have a non-SidActualRate, rate,just includegenerate movement
        '   the scope rates
        'IF the rate is not known cannot do that.  But is it should be small, so the point out 
        '   how much scope has to be corrected to stay on object, and then slowly figure which way the object moves
        '   by how much scope has to be corrected from original stationary position
        'confusing idea:
        '   For asteroids/moons/comets if you just did a stationary object calc, 
        '   within one exposure COULD MAKE AN ERROR
        'That IS the purpose of my program
        'Rate, when going through back 12 back to 0, correct 

        Dim tempHA As Double = myLST - myRA
        ' The result is kept within -12 to +12 h, assuming both inputs are in 0 to 24. Example:
        ' LST 1, RA 23 gives -22, which becomes +2. Exactly ±12 is left as is.
        If tempHA < -12 Then
            tempHA += 24
        ElseIf tempHA > 12 Then
            tempHA -= 24
        End If

        Return tempHA

    End Function

    'math functions to work with telescope info
    Public Function RA_to_decimal(Hrs As Double, Min As Double, Sec As Double) As Double
        'convert HH:MM:SS RA format to decimal hrs
        'returns decimal hrs
        Dim ans As Double = 15.0 * Hrs
        ' The result is in degrees, at 15 degrees per hour. Example: 2 h 30 m 0 s gives 37.5.
        ans += 15.0 * (Min / 60.0 + Sec / 3600.0)
        Return ans
    End Function

    Public Function Dec_to_decimal(Deg As Double, Min As Double, Sec As Double) As Double
        'convert Dec in deg, asec, arcsec to decimal degrees
        ' had minus sign if neg deg
        'returns results in decimal degrees
        Dim ans As Double

        ' The sign comes from Deg alone, and Min and Sec are added as magnitudes. Example: (-12,
        ' 30, 0) gives -12.5.
        If Deg >= 0 Then
            ans = Deg + Min / 60.0 + Sec / 3600.0
        Else
            ans = -(Math.Abs(Deg) + Min / 60.0 + Sec / 3600.0)
        End If
        Return ans
    End Function

    Public Sub UpdateLocation()
        'get latitude & longitude from form and put in positions
        ' The "MySiteInfo" values of longitude, latitude, height, pressure and temperature
        ' are for the TELESCOPe locations

        'set these module level variables
        ' need all this information for epoch conversion and current position
        ' 2017-04-20 fairly sure ufter double checking in code, that MySiteInfo parameters used, 
        '   mostly for atmospherics
        ', and MyEpochTransform parameters used in converting a catalog 
        '   epoch to an observed place
        Dim LatitudeDeg As Double = 0
        Dim LongitudeDeg As Double = 0
        Dim elevationM As Double = 0
        Dim TempC As Double = 0
        Dim PressureMB As Double = 0
        Dim AllOkay As Boolean = True   'no data conversion errors yet
        AllOkay = True

        Try         'convert form boxes to local values
            LatitudeDeg = Convert.ToDouble(MyLatitudeTB.Text)
            LongitudeDeg = Convert.ToDouble(MyLongTB.Text)
            elevationM = Convert.ToDouble(MyElevationTB.Text)
            TempC = Convert.ToDouble(MyTemperatureTB.Text)
            PressureMB = Convert.ToDouble(MyPressureTB.Text)
        Catch ex As Exception
            MsgBox("error in position or baro input")
            AllOkay = False
        End Try
        If AllOkay Then
            'assign these to the appropriate variables
            MySiteInfo.Latitude = LatitudeDeg
            MySurface.Latitude = LatitudeDeg
            LatDeg = LatitudeDeg
            'local variable for longitude is in degrees west + for east longitude
            MySurface.Longitude = MyAngleUtils.unwrap_angle_and_limit(LongitudeDeg)
            MySiteInfo.Longitude = MySurface.Longitude
            'LongHrs is local variable for longitude in hours east
            If MySurface.Longitude < 0 Then
                'longitude is defined negative for east in ascom stuff
                LongHrs = (360 + MySurface.Longitude) / 15.0
            Else
                ' A non-negative longitude maps straight across, so 30 degrees gives 2 h. A
                ' negative one is shifted by 360 first, so -15 gives 23 h. For longitudes between
                ' -360 and 360, LongHrs therefore stays in 0 to 24, which the LST wrap in
                ' ProcessTime depends on.
                LongHrs = (MySurface.Longitude) / 15.0
            End If
            MySiteInfo.Height = elevationM
            MySurface.Height = elevationM
            MySiteInfo.Pressure = PressureMB
            MySurface.Pressure = PressureMB
            MySiteInfo.Temperature = TempC
            MySurface.Temperature = TempC

            'above done, now update this epoch transform structure
            MyAstroTransform.SiteLatitude = LatitudeDeg
            MyAstroTransform.SiteLongitude = MySurface.Longitude
            MyAstroTransform.SiteElevation = elevationM
            MyAstroTransform.SitePressure = PressureMB  ' millibars
            MyAstroTransform.SiteTemperature = TempC 'doesn't matter until atmospherics are fixed

            'Display info on form
            'Display info on form
            MyLatitudeTB.Text = LatitudeDeg.ToString("F5")
            ' The boxes are rewritten with the stored values, so the user sees the longitude after
            ' unwrap_angle_and_limit.
            MyLongTB.Text = MySurface.Longitude.ToString("F5")
            MyElevationTB.Text = MySurface.Height.ToString("F3")


            'initialize transform used for correcting PIRS (Equinox 2000) coords to current equinox
            ' mostly copied from PointingForm
            ' ??? this epoch transform copied from PointingForm , but I'm not sure about latitude
            'Below: get my lat & current equinox 
            MyEpochTransform.SiteLatitude = LatitudeDeg
            MyEpochTransform.SiteLongitude = MySurface.Longitude  'west is negative
            MyEpochTransform.SiteElevation = MySurface.Height 'meters    
            '   taken as degrees
            MyEpochTransform.SiteTemperature = TempC
            MyEpochTransform.SitePressure = PressureMB 'atmospherics do not seem to work properly
        End If
    End Sub

    Private Sub UpdateLocBtn_Click(sender As Object, e As EventArgs) Handles UpdateLocBtn.Click
        'read latitude and longitude, parse, save, and convert to LongHrs
        UpdateLocation()
    End Sub

    Private Sub LoadConfigFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LoadConfigFileToolStripMenuItem.Click
        'read the the info file about the mount, load what you can,
        ' and bring up a menu to ask if you have to
        Dim doProcess As Boolean = False 'do we get the file and fill in stuff?
        Dim filePath As String = "c:\temp"  'path to config file
        Dim xmlDoc = New Xml.XmlDocument  'declare a xml doc variable
        Dim nodeLocaiton As Xml.XmlNode   'alt/az, eq, equinox
        Dim nodeTime As Xml.XmlNode       'jdate, time zone, and daylight savings

        'open a file dialog and try to to load the curent setup
        OpenFileDialog1.InitialDirectory = "C:\Dalnebex"
        OpenFileDialog1.FileName = "*.xml"
        OpenFileDialog1.Filter = "xml files (*.xml)|*.xml|all files (*.*)|*.*"


        Try
            DialogResult = OpenFileDialog1.ShowDialog()
            filePath = OpenFileDialog1.FileName

            ' Only an OK result leads to ReadInfoFile. Cancel leaves doProcess False.
            If DialogResult = Windows.Forms.DialogResult.OK Then doProcess = True

        Catch ex As Exception
            MsgBox("could not open file")
        End Try

        If doProcess Then

            MyDalnebexMount.ReadInfoFile(filePath)

        End If


    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        'trying to exit the program
        'see if we are connected, if so give a warning
        If local_connected Then
            ' The user is asked only while a mount is connected. Answering No keeps the form open.
            Dim response As MsgBoxResult = MsgBox("Mount appears to be connected, close anyway?", MsgBoxStyle.YesNo, "")
            If response = MsgBoxResult.Yes Then
                Me.Close()
            End If
        Else
            Me.Close()
        End If
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        AboutForm.Show()

    End Sub
End Class
