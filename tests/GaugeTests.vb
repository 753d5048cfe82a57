''' <summary>
''' Gauges, the log viewer, preferences, About and the manual.
''' </summary>
Public Class GaugeTests
    ''' <summary>
    ''' Draws the control into a new bitmap of the control's own size, so the tests can read pixels
    ''' without a screenshot. The caller owns the bitmap.
    ''' </summary>
    Private Shared Function Picture(ByVal box As Control) As Bitmap
        Dim image As New Bitmap(box.Width, box.Height)
        box.DrawToBitmap(image, New Rectangle(0, 0, box.Width, box.Height))
        Return image
    End Function

    ''' <summary>
    ''' A pixel counts as red only when R is above 200 and both G and B are below 80. For example,
    ''' (255, 30, 30) passes, while (200, 0, 0) fails because R must exceed 200.
    ''' </summary>
    Private Shared Function Red(ByVal image As Bitmap, ByVal x As Integer, ByVal y As Integer) As Boolean
        Dim c As Color = image.GetPixel(x, y)
        Return c.R > 200 And c.G < 80 And c.B < 80
    End Function

    ''' <summary>
    ''' The needles sweep from the bottom left (nothing) through the top (half scale): 5000 rpm
    ''' points straight up, a closed throttle to the bottom left; the lamps follow the flags.
    ''' </summary>
    <Fact>
    Public Sub DashboardNeedlesAndLampsFollowTheValues()
        ' Runs without the serial link, so nothing overwrites the globals set below and the window
        ' draws straight from them.
        Using rig As New Rig(connect:=False)
            rpm = 5000
            tps = 0
            gotsensora = True
            closedthrottleactive = True
            Dim dash As running = rig.Window(Of running)()
            ' Pumps messages for 0.3 s so the dashboard can redraw from the new values before it
            ' is captured.
            rig.Wait(0.3)
            Dim speed As Bitmap = Picture(dash.clock2)
            ' With 5000 rpm the speed needle is expected straight up, red at (150, 60). The
            ' bottom-left point (86, 214) is where a zero reading would sit, so it must not be red
            ' here. On the throttle gauge, tps 0 puts the needle at that same point.
            Assert.True(Red(speed, 150, 60))
            Assert.False(Red(speed, 86, 214))
            Assert.True(Red(Picture(dash.clock), 86, 214))
            Assert.Equal("Active", dash.TextBox1.Text)
            Assert.Equal("On", dash.TextBox3.Text)
            ' These flags are shared globals; they are put back so later tests start with them
            ' off.
            gotsensora = False
            closedthrottleactive = False
        End Using
    End Sub

    ''' <summary>
    ''' Sets afr1 to 15 and expects it shown with one decimal, with the needle drawn through (160,
    ''' 100).
    ''' </summary>
    <Fact>
    Public Sub AfrGaugeFollowsAfr1()
        Using rig As New Rig(connect:=False)
            afr1 = 15
            Dim gauge As afr = rig.Open(Of afr)(rig.main.MenuItem59)
            Assert.Equal("15.0", gauge.TextBox1.Text)
            Assert.True(Red(Picture(gauge.afr1gauge), 160, 100))
        End Using
    End Sub

    ''' <summary>
    ''' Log 0 has 401 rows at half-second steps (0.00 to 200.00 s), with RPM rising by 10 a row. Row
    ''' 61 (30.50 s) spikes to 9000. Log 1 has 21 rows over 10 s.
    ''' </summary>
    <Fact>
    Public Sub LogViewerBrowsesALogAndSavesAPicture()
        Dim log As String = Rig.NewFile(".csv")
        Dim shot As String = Rig.NewFile(".bmp")
        Dim rows As New List(Of String)
        rows.Add("Log number,Time,RPM,Load,Engine temp,Air temp,Oxygen ADC,Voltage,Pulsewidth,Advance,Idle duty")
        For i As Integer = 0 To 400
            rows.Add("0," & (i / 2).ToString("0.00") & "," & If(i = 61, 9000, 1000 + i * 10) & ",20,80,25,120,14.1,3.5,15,20")
        Next
        For i As Integer = 0 To 20
            rows.Add("1," & (i / 2).ToString("0.00") & ",900,0,85,25,120,14.1,2.5,10,30")
        Next
        IO.File.WriteAllLines(log, rows)
        Using rig As New Rig(connect:=False)
            Dim viewer As logging = rig.Open(Of logging)(rig.main.MenuItem52)
            rig.Answer(log)
            viewer.Button8.PerformClick()
            ' Two distinct log numbers (0 and 1) in the file give the count of 2.
            Assert.Equal("2", viewer.TextBox2.Text)
            Assert.True(viewer.Button10.Enabled)
            Dim plotted As Bitmap = Picture(viewer.Panel2)
            ' After one step forward the window starts at 30 s and the back button is enabled. The
            ' 9000 rpm spike at 30.5 s therefore lands near the left edge, so column 11 of the
            ' upper half is scanned for red.
            viewer.Button10.PerformClick()
            Assert.True(viewer.Button9.Enabled)
            Assert.Equal(30, viewer.logstarttime)
            Dim first As Bitmap = Picture(viewer.Panel2)
            Dim spike As Boolean = False
            For y As Integer = 0 To first.Height \ 2
                spike = spike Or Red(first, 11, y)
            Next
            Assert.True(spike)
            viewer.Button13.PerformClick()
            Assert.True(viewer.Button14.Enabled)
            ' With the check box and the second radio button set, TextBox1 reads "%". The chart at
            ' (110, 200) must then differ from the picture taken before stepping.
            viewer.CheckBox1.Checked = True
            viewer.RadioButton2.Checked = True
            Assert.Equal("%", viewer.TextBox1.Text)
            Dim other As Bitmap = Picture(viewer.Panel2)
            Assert.NotEqual(plotted.GetPixel(110, 200), other.GetPixel(110, 200))
            ' Button1 moves TextBox3 to 2 and Button2 moves it back to 1.
            viewer.Button1.PerformClick()
            Assert.Equal("2", viewer.TextBox3.Text)
            viewer.Button2.PerformClick()
            Assert.Equal("1", viewer.TextBox3.Text)
            ' The queued path answers the save dialog. The file is written asynchronously to the
            ' click, so the test polls for it.
            rig.Answer(shot)
            viewer.Button3.PerformClick()
            rig.Until(Function() IO.File.Exists(shot))
            Dim saved As New Bitmap(shot)
            ' The saved image is as wide as Panel6's display area. Panel2's pixel reappears at
            ' Panel2's offset inside it, while the corner pixel is something other than the chart.
            Assert.Equal(viewer.Panel6.DisplayRectangle.Width, saved.Width)
            Dim chart As Color = Picture(viewer.Panel2).GetPixel(110, 200)
            Assert.NotEqual(saved.GetPixel(0, 0), chart)
            Assert.Equal(chart, saved.GetPixel(viewer.Panel2.Left + 110, viewer.Panel2.Top + 200))
            ' Bitmap loaded from a file keeps the file open until disposed; without this the
            ' delete at the end would fail.
            saved.Dispose()

            ' A file without the expected header is refused; "OK" answers the resulting message
            ' box, whose text Said records.
            IO.File.WriteAllText(log, "RPM,Load" & vbLf & "1,2" & vbLf)
            rig.Answer(log, "OK")
            viewer.Button8.PerformClick()
            rig.Until(Function() rig.Said.Count = 1)
            Assert.Equal("File is not valid datalog.", rig.Said(0))
        End Using
        IO.File.Delete(log)
        IO.File.Delete(shot)
    End Sub

    ''' <summary>
    ''' The viewer's button starts and stops PC logging as the menu does; once the viewer is
    ''' closed the menu starts a log again.
    ''' </summary>
    <Fact>
    Public Sub LogViewerButtonStartsAndStopsPcLogging()
        Dim first As String = Rig.NewFile(".csv")
        Dim second As String = Rig.NewFile(".csv")
        Using rig As New Rig(connect:=False)
            Dim viewer As logging = rig.Open(Of logging)(rig.main.MenuItem52)
            rig.Answer(first)
            viewer.Button6.PerformClick()
            Assert.True(loggingstatus)
            Assert.False(rig.main.MenuItem20.Enabled)
            viewer.Button6.PerformClick()
            Assert.True(rig.main.MenuItem20.Enabled)
            rig.Until(Function() Not loggingstatus)
            viewer.Close()
            rig.Answer(second)
            rig.main.MenuItem20.PerformClick()
            Assert.True(loggingstatus)
            rig.main.MenuItem51.PerformClick()
            rig.Until(Function() Not loggingstatus)
        End Using
        IO.File.Delete(first)
        IO.File.Delete(second)
    End Sub

    ''' <summary>
    ''' Fahrenheit and a new up key are saved, reopen the windows in °F and are still there after
    ''' the program starts again.
    ''' </summary>
    <Fact>
    Public Sub PreferencesAreSavedAndReadAtStart()
        ' The settings file is read when the main window starts. Its text is kept so the Finally
        ' block can restore it together with the two globals the test changes.
        Dim settings As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "localsettings.cfg")
        Dim kept As String = IO.File.ReadAllText(settings)
        Try
            Using rig As New Rig(connect:=False)
                Dim prefs As preferences = rig.Open(Of preferences)(rig.main.MenuItem97)
                prefs.RadioButton2.Checked = True
                prefs.TextBox1.Focus()
                ' Calls the form's private key handler directly with Keys.Up, as a key press on
                ' TextBox1 would.
                prefs.GetType().GetMethod("TextBox1_KeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(prefs, New Object() {prefs.TextBox1, New KeyEventArgs(Keys.Up)})
                prefs.Button1.PerformClick()
                rig.Until(Function() rig.Window(Of preferences)() Is Nothing)
                rig.Wait(0.5)
                Assert.EndsWith("°F", rig.Window(Of AllRuntimeData)().TextBox4.Text)
            End Using
            ' A second rig builds a new main window, which must read back Fahrenheit and the Up
            ' key (38) from the saved file.
            Using rig As New Rig(connect:=False)
                Assert.False(celsius)
                Assert.Equal(CInt(Keys.Up), upkey)
            End Using
        Finally
            IO.File.WriteAllText(settings, kept)
            celsius = True
            upkey = 33
        End Try
    End Sub

    ''' <summary>
    ''' The About label must match the main window's title. The manual menu's message is answered
    ''' and recorded, and the PDF is checked to be present under help.
    ''' </summary>
    <Fact>
    Public Sub AboutShowsTheTitleAndTheManualIsShipped()
        Using rig As New Rig(connect:=False)
            Assert.Equal(rig.main.Text, rig.Open(Of About)(rig.main.MenuItem54).Label1.Text)
            rig.Answer("OK")
            rig.main.MenuItem98.PerformClick()
            Assert.Equal("Could not find MELDATO Performance manual", rig.Said(0))
            Assert.True(IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "/help/Dralatec MELDATO Motronic ML1-X.pdf"))
        End Using
    End Sub
End Class
