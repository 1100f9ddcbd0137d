Imports System.IO

''' <summary>The main window's jobs, through its own buttons and menus.</summary>
Public Class MainWindowTests

    ''' <summary>
    ''' Choose must replace whatever the name box held with the chooser's telescope id, and store
    ''' the same id in the saved TelescopeAppSetting.
    ''' </summary>
    <Fact>
    Sub PickStoresTheDriverIdAndShowsItInTheBox()
        Ui.Run(Sub()
                   Dim main = Ui.Main()
                   ' Text that differs from the driver id, so the second assertion shows the click
                   ' rewrote the box rather than leaving it as typed.
                   main.TelescopeNameTB.Text = "Scope Hub or ASCOM Remote"
                   main.ChooseButn.PerformClick()
                   Assert.Equal(Ui.SimulatedMount, Global.testAscom.My.MySettings.Default.TelescopeAppSetting)
                   Assert.Equal(Ui.SimulatedMount, main.TelescopeNameTB.Text)
               End Sub)
    End Sub

    ''' <summary>
    ''' The stub Telescope constructor throws for every id except its own DriverId, so connecting to
    ''' this text must end in the "Connection failed" message.
    ''' </summary>
    <Fact>
    Sub ConnectToAnIdThatIsNoDriverFails()
        Ui.Run(Sub()
                   Dim main = Ui.Main()
                   main.TelescopeNameTB.Text = "Scope Hub or ASCOM Remote"
                   Assert.Equal("Connection failed", Ui.MsgBoxFrom(Sub() main.ConnectButn.PerformClick()))
                   ' The label is reset and messages are pumped for 700 ms. A poll on the failed
                   ' connection would rewrite it, so finding "RA=" unchanged shows that no polling
                   ' started.
                   main.RALabel.Text = "RA="
                   Ui.Pump(700)
                   Assert.Equal("RA=", main.RALabel.Text)
               End Sub)
    End Sub

    <Fact>
    Sub PollingShowsTheMountAndHandsItsPositionToThePointingForm()
        Ui.Run(Sub()
                   Dim main = Ui.Connected()
                   Try
                       ' Labels from an earlier test are cleared, so the wait is for this mount's ticks.
                       main.EpochLabel.Text = "Scope Epoch ="
                       main.CanSlewAsyncLabel.Text = ""
                       Assert.True(Ui.PumpUntil(Function() main.CanSlewAsyncLabel.Text = "Can Slew Async = TRUE" AndAlso main.EpochLabel.Text <> "Scope Epoch ="))
                       ' A further pause lets later ticks run. The stub mount has no slew pending,
                       ' so RightAscension and Declination read below match what those ticks
                       ' showed.
                       Ui.Pump(600)
                       Dim scope = main.MyTelescope
                       Assert.Equal("RA = " & scope.RightAscension.ToString("F4"), main.RALabel.Text)
                       Assert.Equal("Dec= " & scope.Declination.ToString("F4"), main.DecLabel.Text)
                       Assert.StartsWith("Scope LST =", main.ScopeLSTLabel.Text)
                       Assert.Equal("Unparked", main.ParkButn.Text)
                       ' The stub's EquatorialSystem is fixed at equTopocentric, and the window
                       ' shows that system as this text.
                       Assert.Equal("Equinox other (probably Jnow)", main.EpochLabel.Text)
                       ' Rates are shown to seven decimals and Can Set flags as True or False.
                       ' Note the leading space that the Dec flag label keeps.
                       Assert.Equal("RA Rate = " & scope.RightAscensionRate.ToString("F7"), main.ScopeRARateLabel.Text)
                       Assert.Equal("Dec Rate = " & scope.DeclinationRate.ToString("F7"), main.ScopeDegRateLabel.Text)
                       Assert.Equal("Can Set RA Rate = True", main.CanSetRARateLabel.Text)
                       Assert.Equal(" Can Set Dec Rate = True", main.CanSetDecRateLabel.Text)
                       ' LightGray is the slew button's colour while the mount reports it is not
                       ' slewing. The slew test expects Yellow during the stub's three-second
                       ' slew.
                       Assert.Equal(Drawing.Color.LightGray, Ui.Pointing().SlewToTargetBtn.BackColor)
                       ' MyMountPos takes the mount's doubles as they are, so exact equality is
                       ' asserted rather than a tolerance.
                       Assert.Equal(scope.RightAscension, main.MyMountPos.RA)
                       Assert.Equal(scope.Declination, main.MyMountPos.Dec)
                       Assert.NotEqual("", Ui.Pointing().MountRawRATB.Text)
                       ' The model's hour angle follows the mount.
                       Assert.Equal(main.GetLocalHA(scope.RightAscension, main.CurLST), main.CurrentHA, 3)
                   Finally
                       ' Disconnecting in Finally stops this mount's polling, even if an assertion
                       ' fails, so later tests' labels are not rewritten.
                       main.DisconnectBtn.PerformClick()
                   End Try
               End Sub)
    End Sub

    ''' <summary>
    ''' Park and Unpark only flip the stub's AtPark. The button changes on a later poll, not on the
    ''' click, hence PumpUntil: red "Parked", then gold "Unparked".
    ''' </summary>
    <Fact>
    Sub ParkItParksAndUnparks()
        Ui.Run(Sub()
                   Dim main = Ui.Connected()
                   Try
                       Assert.True(Ui.PumpUntil(Function() main.ParkButn.Text = "Unparked"))
                       main.ParkButn.PerformClick()
                       Assert.True(Ui.PumpUntil(Function() main.ParkButn.Text = "Parked"))
                       Assert.Equal(Drawing.Color.Red, main.ParkButn.BackColor)
                       main.ParkButn.PerformClick()
                       Assert.True(Ui.PumpUntil(Function() main.ParkButn.Text = "Unparked"))
                       Assert.Equal(Drawing.Color.Gold, main.ParkButn.BackColor)
                   Finally
                       main.DisconnectBtn.PerformClick()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Sub MountButtonsBeforeAnyConnectLeaveTheProgramRunning()
        Ui.Run(Sub()
                   ' Clearing the default Form1 instance makes Ui.Main give a new window that has
                   ' never connected, so MyTelescope starts as Nothing.
                   Global.testAscom.My.MyProject.Forms.Form1 = Nothing
                   Dim main = Ui.Main()
                   Dim p = Ui.Pointing()
                   main.ParkButn.PerformClick()
                   main.DisconnectBtn.PerformClick()
                   ' Park and Disconnect with no mount must leave the button's starting text and
                   ' throw nothing out of the click.
                   Assert.Equal("Park It", main.ParkButn.Text)
                   ' CALC TARGET still shows the raw target; there is no mount to set it on or slew.
                   p.TgtRAMountRawTB.Text = ""
                   Ui.CalcTarget(10, 10)
                   Assert.NotEqual("", p.TgtRAMountRawTB.Text)
                   ' Slewing with no mount must not create a telescope object.
                   p.SlewToTargetBtn.PerformClick()
                   Assert.Null(main.MyTelescope)
               End Sub)
    End Sub

    <Fact>
    Sub DisconnectStopsThePolling()
        Ui.Run(Sub()
                   Dim main = Ui.Connected()
                   Assert.True(Ui.PumpUntil(Function() main.RALabel.Text.StartsWith("RA = ")))
                   main.DisconnectBtn.PerformClick()
                   ' Disconnect keeps the MyTelescope object but sets Connected to False.
                   Assert.False(main.MyTelescope.Connected)
                   main.RALabel.Text = "RA="
                   ' 1200 ms of pumped messages with no change to the reset label shows that the
                   ' polling timer stopped.
                   Ui.Pump(1200)
                   Assert.Equal("RA=", main.RALabel.Text)
               End Sub)
    End Sub

    <Fact>
    Sub TimeAndPlaceUpdateAppliesTheSiteAndMovesTheLst()
        Ui.Run(Sub()
                   Dim main = Ui.Main()
                   main.MyLatitudeTB.Text = "40"
                   main.MyLongTB.Text = "30"
                   main.MyElevationTB.Text = "100"
                   main.MyTemperatureTB.Text = "5"
                   main.MyPressureTB.Text = "990"
                   main.UpdateLocBtn.PerformClick()
                   ' Longitude 30 degrees east gives 30 / 15 = 2 hours.
                   Assert.Equal(2.0, main.LongHrs, 9)
                   Assert.Equal(40.0, main.LatDeg)
                   Assert.Equal(40.0, main.MySurface.Latitude)
                   Assert.Equal(30.0, main.MySurface.Longitude)
                   Assert.Equal(100.0, main.MySurface.Height)
                   Assert.Equal(5.0, main.MySurface.Temperature)
                   Assert.Equal(990.0, main.MySurface.Pressure)
                   ' The applied longitude is written back to the box with five decimals.
                   Assert.Equal("30.00000", main.MyLongTB.Text)
                   ' The next tick's LST is that of the new longitude.
                   Assert.True(Ui.PumpUntil(Function() Math.Abs(Ui.LstError(main.CurLST, 2.0)) < 0.1))
               End Sub)
    End Sub

    ''' <summary>
    ''' A first good update sets latitude 40 and longitude 30 (2 h). The second has an unreadable
    ''' latitude, so its valid longitude -45 must not be applied either.
    ''' </summary>
    <Fact>
    Sub TimeAndPlaceBadInputIsRefusedAndChangesNothing()
        Ui.Run(Sub()
                   Dim main = Ui.Main()
                   main.MyLatitudeTB.Text = "40"
                   main.MyLongTB.Text = "30"
                   main.UpdateLocBtn.PerformClick()
                   main.MyLatitudeTB.Text = "north"
                   main.MyLongTB.Text = "-45"
                   Assert.Equal("error in position or baro input", Ui.MsgBoxFrom(Sub() main.UpdateLocBtn.PerformClick()))
                   Assert.Equal(40.0, main.LatDeg)
                   Assert.Equal(2.0, main.LongHrs, 9)
               End Sub)
    End Sub

    ''' <summary>
    ''' -15 degrees is -1 h, folded to 23 h. 400 degrees is stored as 400 - 360 = 40 degrees, which
    ''' is 40 / 15 = 2.6667 h.
    ''' </summary>
    <Theory>
    <InlineData("-15", -15.0, 23.0)>
    <InlineData("400", 40.0, 40.0 / 15)>
    Sub TimeAndPlaceKeepsLongitudeHoursEastWithinADay(typed As String, longitude As Double, hours As Double)
        Ui.Run(Sub()
                   Dim main = Ui.Main()
                   main.MyLatitudeTB.Text = "40"
                   main.MyLongTB.Text = typed
                   main.UpdateLocBtn.PerformClick()
                   Assert.Equal(longitude, main.MySurface.Longitude, 9)
                   Assert.Equal(hours, main.LongHrs, 9)
               End Sub)
    End Sub

    <Fact>
    Sub LoadConfigFileFillsTheSiteTheNameAndTheModelThenAppliesThem()
        Ui.Run(Sub()
                   Dim main = Ui.Main()
                   ' Start at -120 degrees, that is -8 h + 24 = 16 h, so the LST shift later shows
                   ' the file's longitude was applied.
                   main.MyLongTB.Text = "-120"
                   main.UpdateLocBtn.PerformClick()
                   Assert.True(Ui.PumpUntil(Function() Math.Abs(Ui.LstError(main.CurLST, 16.0)) < 0.1))
                   ' Climbs four folders from the test build output to the sample configuration in
                   ' src.
                   Dim sample = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../src/SampleMount.xml"))
                   Ui.OpenFileFrom(Sub() main.LoadConfigFileToolStripMenuItem.PerformClick(), sample)
                   Assert.True(main.ConfigFileRead)
                   Assert.Equal("Sample GEM", main.MountNameLabel.Text)
                   Assert.Equal("35.20000", main.MyLatitudeTB.Text)
                   Assert.Equal("-111.60000", main.MyLongTB.Text)
                   Assert.Equal("2100.000", main.MyElevationTB.Text)
                   Dim pointing = Ui.Pointing()
                   ' Each of the nine terms is shown in arcminutes with three decimals.
                   Assert.Equal({"1.500", "-0.800", "0.300", "0.600", "2.000", "-1.200", "0.400", "0.200", "0.100"},
                                {pointing.IHTB.Text, pointing.IDTB.Text, pointing.NPTB.Text, pointing.CHTB.Text, pointing.METB.Text,
                                 pointing.MATB.Text, pointing.TFTB.Text, pointing.FOTB.Text, pointing.DAFTB.Text})
                   ' 0.0002908879 is one arcminute in radians (pi / 10800). IH of 1.5 arcminutes
                   ' is about 0.00043633 rad.
                   Assert.Equal(1.5 * 0.0002908879, pointing.MyMountModel.IH, 12)
                   Assert.Equal(-1.2 * 0.0002908879, pointing.MyMountModel.MA_err, 12)
                   Assert.Equal(35.2, main.LatDeg)
                   ' Longitude -111.6 is 360 - 111.6 = 248.4 degrees, and 248.4 / 15 = 16.56 h.
                   Assert.True(Ui.PumpUntil(Function() Math.Abs(Ui.LstError(main.CurLST, (360 - 111.6) / 15)) < 0.1))
                   ' A term that is no number: the file is refused.
                   Dim bad = Path.Combine(Path.GetTempPath(), "BadMount.xml")
                   File.WriteAllText(bad, "<mount><obslat>35.2</obslat><ihpoint>one</ihpoint></mount>")
                   ' The flag is cleared first, so its staying False proves that the bad file was
                   ' refused.
                   main.ConfigFileRead = False
                   ' OpenFileFrom answers the file dialog with the bad path, and MsgBoxFrom
                   ' captures the message box raised by that load.
                   Assert.Equal("could not read file", Ui.MsgBoxFrom(Sub() Ui.OpenFileFrom(Sub() main.LoadConfigFileToolStripMenuItem.PerformClick(), bad)))
                   Assert.False(main.ConfigFileRead)
                   File.Delete(bad)
               End Sub)
    End Sub

    <Fact>
    Sub ExitClosesAtOnceWhenNoMountIsConnected()
        Ui.Run(Sub()
                   Dim main = Ui.Main()
                   ' No message box means MsgBoxFrom returns Nothing, and the window closes at
                   ' once.
                   Assert.Null(Ui.MsgBoxFrom(Sub() main.ExitToolStripMenuItem.PerformClick()))
                   Assert.True(main.IsDisposed)
               End Sub)
    End Sub

    <Fact>
    Sub ExitAsksFirstWhileAMountIsConnected()
        Ui.Run(Sub()
                   Dim main = Ui.Connected()
                   ' Answering No keeps the window open. The same menu item answered Yes then
                   ' disposes it.
                   Dim asked = Ui.MsgBoxFrom(Sub() main.ExitToolStripMenuItem.PerformClick(), DialogResult.No)
                   Assert.Equal("Mount appears to be connected, close anyway?", asked)
                   Assert.False(main.IsDisposed)
                   Ui.MsgBoxFrom(Sub() main.ExitToolStripMenuItem.PerformClick(), DialogResult.Yes)
                   Assert.True(main.IsDisposed)
               End Sub)
    End Sub

    <Fact>
    Sub HelpAboutShowsTheAboutForm()
        Ui.Run(Sub()
                   Dim main = Ui.Main()
                   main.AboutToolStripMenuItem.PerformClick()
                   Dim about = Global.testAscom.My.MyProject.Forms.AboutForm
                   Assert.True(about.Visible)
                   Assert.StartsWith("Modeled Tracking Utility", about.Label1.Text)
                   about.Close()
               End Sub)
    End Sub

End Class
