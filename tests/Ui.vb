Imports System.Collections.Concurrent
Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs every test on one thread, as the program's forms live on one: its default form instances
''' belong to the thread that made them. Also pumps messages and answers modal boxes.
''' </summary>
Friend Module Ui
    Public Const SimulatedMount As String = "ASCOM.Simulator.Telescope"
    Private ReadOnly work As New BlockingCollection(Of Action)
    Private ReadOnly worker As Thread = StartWorker()

    Private Function StartWorker() As Thread
        Dim t As New Thread(Sub()
                                For Each item In work.GetConsumingEnumerable()
                                    item()
                                Next
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Return t
    End Function

    Sub Run(body As Action)
        Dim failure As ExceptionDispatchInfo = Nothing
        Using done As New ManualResetEventSlim()
            work.Add(Sub()
                         Try
                             body()
                         Catch ex As Exception
                             failure = ExceptionDispatchInfo.Capture(ex)
                         Finally
                             done.Set()
                         End Try
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>The main window as the program's start shows it, with the pointing form.</summary>
    Function Main() As Global.testAscom.Form1
        Dim f = Global.testAscom.My.MyProject.Forms.Form1
        If Not f.Visible Then f.Show()
        Pump(50)
        Return f
    End Function

    Function Pointing() As Global.testAscom.PointingForm
        Return Global.testAscom.My.MyProject.Forms.PointingForm
    End Function

    ''' <summary>Types the same value, in arc minutes, into all nine model terms and applies them.</summary>
    Sub SetModel(arcmin As String)
        Dim p = Pointing()
        For Each box In {p.IHTB, p.IDTB, p.MATB, p.METB, p.CHTB, p.NPTB, p.TFTB, p.FOTB, p.DAFTB}
            box.Text = arcmin
        Next
        p.UpdateModelBtn.PerformClick()
    End Sub

    ''' <summary>Types a J2000 catalogue place into the target boxes and presses CALC TARGET.</summary>
    Sub CalcTarget(ra As Double, dec As Double)
        Dim p = Pointing()
        p.TgtRAHrsTB.Text = Int(ra).ToString()
        p.TgtRAMinTB.Text = Int((ra - Int(ra)) * 60).ToString()
        p.TgtRASecTB.Text = ((ra * 60 - Int(ra * 60)) * 60).ToString("F3")
        p.TgtDecDegTB.Text = Int(dec).ToString()
        p.TgtDecMinTB.Text = Int((dec - Int(dec)) * 60).ToString()
        p.TgtDecSecTB.Text = ((dec * 60 - Int(dec * 60)) * 60).ToString("F3")
        p.Copy2MountBtn.PerformClick()
    End Sub

    ''' <summary>Picks the simulated mount and connects to it.</summary>
    Function Connected() As Global.testAscom.Form1
        Dim f = Main()
        f.ChooseButn.PerformClick()
        f.ConnectButn.PerformClick()
        Return f
    End Function

    ''' <summary>
    ''' Hours between the program's LST and Greenwich mean sidereal time plus the longitude, folded
    ''' into -12 to 12; the program's clock fix keeps it within 0.1.
    ''' </summary>
    Function LstError(lst As Double, longHrs As Double) As Double
        Dim jd = 2440587.5 + (Date.UtcNow - New Date(1970, 1, 1)).TotalDays
        Dim expected = 18.697374558 + 24.06570982441908 * (jd - 2451545.0) + longHrs
        Return ((lst - expected) Mod 24 + 36) Mod 24 - 12
    End Function

    Sub Pump(ms As Integer)
        Dim until = Date.UtcNow.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While Date.UtcNow < until
    End Sub

    Function PumpUntil(done As Func(Of Boolean), Optional ms As Integer = 5000) As Boolean
        Dim until = Date.UtcNow.AddMilliseconds(ms)
        Do Until done()
            If Date.UtcNow > until Then Return False
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
        Return True
    End Function

    ''' <summary>
    ''' Does the action and answers the first message box it shows; returns the box's text, or
    ''' Nothing when none showed.
    ''' </summary>
    Function MsgBoxFrom(action As Action, Optional answer As DialogResult = DialogResult.OK) As String
        Dim text As String = Nothing
        Using t As New System.Windows.Forms.Timer() With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   For Each f In Application.OpenForms.Cast(Of Form)().ToList()
                                       If f.GetType().Name = "MessageBoxForm" Then
                                           text = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
                                           f.DialogResult = answer
                                       End If
                                   Next
                               End Sub
            t.Start()
            action()
        End Using
        Return text
    End Function

    ''' <summary>Does the action and answers its file dialog with the given path.</summary>
    Sub OpenFileFrom(action As Action, path As String)
        Using t As New System.Windows.Forms.Timer() With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                                       Dim name = f.Controls.OfType(Of ComboBox)().FirstOrDefault(Function(c) c.Text = "*.xml")
                                       If name IsNot Nothing Then
                                           name.Text = path
                                           f.AcceptButton.PerformClick()
                                       End If
                                   Next
                               End Sub
            t.Start()
            action()
        End Using
    End Sub
End Module
