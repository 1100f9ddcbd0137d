''' <summary>
''' Starts the program through its real entry point on the shared UI thread and samples its state
''' from a timer inside the program's own message loop. The timer waits for the main form's LST to
''' become nonzero, for up to ten seconds. It then records whether both windows are visible, where
''' the pointing window sits, and the clock's LST and label. Finally it closes the main window so
''' the start call returns and the asserts can run.
''' </summary>
Public Class StartTests

    <Fact>
    Sub TheStartOpensBothFormsAndTheClockShowsTheSiteLst()
        Ui.Run(Sub()
                   Dim mainShown, pointingShown As Boolean
                   Dim pointingBelow As Integer
                   Dim lst As Double
                   Dim lstLabel As String = Nothing
                   ' A start makes its own main window, not one another test left open.
                   Global.testAscom.My.MyProject.Forms.Form1 = Nothing
                   Dim giveUp = Date.UtcNow.AddSeconds(10)
                   Using t As New System.Windows.Forms.Timer() With {.Interval = 100}
                       AddHandler t.Tick, Sub()
                                              Dim main = Global.testAscom.My.MyProject.Forms.Form1
                                              ' A zero LST means the clock has not ticked yet, so
                                              ' the handler keeps waiting until the deadline.
                                              If main.CurLST = 0 AndAlso Date.UtcNow < giveUp Then Return
                                              t.Stop()
                                              mainShown = main.Visible
                                              pointingShown = Ui.Pointing().Visible
                                              pointingBelow = Ui.Pointing().Top - main.Top
                                              lst = main.CurLST
                                              lstLabel = main.LST_Label.Text
                                              ' Closing the main window ends the message loop that
                                              ' Main started.
                                              main.Close()
                                          End Sub
                       t.Start()
                       Global.testAscom.My.MyApplication.Main(New String() {})
                   End Using
                   Assert.True(mainShown)
                   Assert.True(pointingShown)
                   Assert.Equal(200, pointingBelow)
                   ' The default site is 15.946307 h east.
                   Assert.InRange(Ui.LstError(lst, 15.946307), -0.1, 0.1)
                   ' The hours and minutes are truncated, not rounded, and the seconds are not
                   ' checked.
                   Assert.StartsWith("LST: " & Int(lst) & ":" & Int((lst - Int(lst)) * 60) & ":", lstLabel)
               End Sub)
    End Sub

End Class
