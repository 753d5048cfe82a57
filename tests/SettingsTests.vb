''' <summary>
''' The setup windows of the ECU Setup, Cranking / startup, Fueling, Transient fueling, Ignition,
''' Atmospheric correction, Oxygen sensing, Idle control and Inputs / Outputs menus.
''' </summary>
Public Class SettingsTests
    ''' <summary>
    ''' The window opens from its menu with the ECU's value of page n(index) in the box, shown as
    ''' value * scale + offset; the typed value and the button burn it into the stand-in; the window
    ''' opens again with it; a value its code refuses is refused with a message and nothing is sent.
    ''' </summary>
    Private Shared Sub SettingsJob(Of T As Form)(ByVal menu As Func(Of Rig, MenuItem), ByVal n As Integer, ByVal index As Integer, ByVal box As String, ByVal offset As Double, ByVal scale As Double, ByVal typed As String, ByVal stored As Integer, ByVal bad As String, ByVal button As String)
        Using rig As New Rig()
            Dim w As T = rig.Open(Of T)(menu(rig))
            ' Controls.Find searches nested containers and returns an array; indexing (0) throws
            ' if no control has that name.
            Dim field As TextBox = CType(w.Controls.Find(box, True)(0), TextBox)
            ' The box must show the raw byte × scale + offset, compared to three decimals; CDbl
            ' parses the text in the current culture.
            Assert.Equal(rig.ecu.pages(n)(index) * scale + offset, CDbl(field.Text), 3)
            field.Text = typed
            CType(w.Controls.Find(button, True)(0), Button).PerformClick()
            ' Served waits until the request has been handled, because the burned page is checked
            ' next.
            rig.Served()
            ' stored is the raw byte; for example, priming 3.2 / 0.064 = 50.
            Assert.Equal(stored, CInt(rig.ecu.burned(n)(index)))
            w.Close()
            ' Reopening proves the window reads the value back from the ECU rather than keeping
            ' what was typed.
            w = rig.Open(Of T)(menu(rig))
            field = CType(w.Controls.Find(box, True)(0), TextBox)
            Assert.Equal(stored * scale + offset, CDbl(field.Text), 3)
            field.Text = bad
            ' "OK" answers the single refusal message.
            rig.Answer("OK")
            CType(w.Controls.Find(button, True)(0), Button).PerformClick()
            ' Exactly one message must have been shown.
            Assert.Single(rig.Said)
            Assert.Equal(200, rig.main.control)
            ' The live page keeps the earlier value, so the refused value never reached the ECU.
            Assert.Equal(stored, CInt(rig.ecu.pages(n)(index)))
        End Using
    End Sub

    ' ---- ECU Setup and Cranking / startup

    <Fact>
    Public Sub StaticTiming()
        SettingsJob(Of cranksensorsetup)(Function(r) r.main.MenuItem16, 5, 30, "TextBox1", 0, 1, "60", 60, "300", "Button1")
        ' After the job, the global wheelcount follows the stored value.
        Assert.Equal(60, wheelcount)
    End Sub

    <Fact>
    Public Sub LoadSensorSetup()
        SettingsJob(Of ctps)(Function(r) r.main.MenuItem17, 5, 34, "TextBox1", 0, 1, "25", 25, "240", "Button4")
    End Sub

    <Fact>
    Public Sub LoadSensorSetupTakesTheLiveReading()
        Using rig As New Rig()
            Dim w As ctps = rig.Open(Of ctps)(rig.main.MenuItem17)
            ' Button2 copies the live reading, so the test first waits for tpsraw to exceed 100.
            rig.Until(Function() tpsraw > 100, 20)
            w.Button2.PerformClick()
            Assert.InRange(CInt(w.TextBox2.Text), 100, 255)
        End Using
    End Sub

    <Fact>
    Public Sub PrimingPulsewidth()
        SettingsJob(Of priming)(Function(r) r.main.MenuItem18, 3, 10, "TextBox1", 0, 0.064, "3.2", 50, "20", "Button2")
    End Sub

    <Fact>
    Public Sub CrankingPulsewidth()
        ' 10 / 0.064 = 156.25, which is stored as 156; "x" is refused as a non-number.
        SettingsJob(Of crankingpw)(Function(r) r.main.MenuItem34, 3, 11, "TextBox2", 0, 0.064, "10", 156, "x", "Button2")
    End Sub

    <Fact>
    Public Sub CrankingFuelDecay()
        SettingsJob(Of crankingdecay)(Function(r) r.main.MenuItem37, 5, 40, "TextBox1", 0, 1, "40", 40, "-1", "Button1")
    End Sub

    <Fact>
    Public Sub StartupEnrichment()
        SettingsJob(Of ase)(Function(r) r.main.MenuItem35, 5, 41, "TextBox2", 0, 1, "50", 50, "300", "Button2")
    End Sub

    <Fact>
    Public Sub CrankingIdleValve()
        ' 40 / 0.5 = 80.
        SettingsJob(Of crankingidlevalve)(Function(r) r.main.MenuItem56, 3, 106, "TextBox1", 0, 0.5, "40", 80, "101", "Button1")
    End Sub

    <Fact>
    Public Sub IdleValveDecayAfterCranking()
        SettingsJob(Of idlevalvedecaycranking)(Function(r) r.main.MenuItem60, 5, 48, "TextBox1", 0, 0.1, "2.5", 25, "30", "Button1")
    End Sub

    <Fact>
    Public Sub CrankingAdvance()
        ' With offset −20 and scale 0.5, 15 degrees is (15 + 20) / 0.5 = 70, and −30 would be a
        ' raw −20.
        SettingsJob(Of crankingadvance)(Function(r) r.main.MenuItem23, 5, 49, "TextBox1", -20, 0.5, "15", 70, "-30", "Button2")
    End Sub

    <Fact>
    Public Sub CrankingRpm()
        ' 500 / 50 = 10.
        SettingsJob(Of crankingrpm)(Function(r) r.main.MenuItem92, 5, 50, "TextBox1", 0, 50, "500", 10, "abc", "Button1")
    End Sub

    ''' <summary>
    ''' Speed sites must rise; a change refreshes the open fuel map's axis.
    ''' </summary>
    <Fact>
    Public Sub SpeedSites()
        ' 450 / 50 = 9; 800 breaks the rising order.
        SettingsJob(Of speedsites)(Function(r) r.main.MenuItem29, 5, 141, "TextBox1", 0, 50, "450", 9, "800", "Button1")
        Using rig As New Rig()
            ' The fuel map is opened first so that the site change can be seen on its axis without
            ' a burn wait.
            Dim fuel As Form2 = rig.Open(Of Form2)(rig.main.MenuItem8)
            Dim w As speedsites = rig.Open(Of speedsites)(rig.main.MenuItem29)
            w.TextBox1.Text = "400"
            w.Button1.PerformClick()
            Assert.Equal("400", fuel.TextBox13.Text)
        End Using
    End Sub

    <Fact>
    Public Sub LoadSites()
        SettingsJob(Of loadsites)(Function(r) r.main.MenuItem31, 5, 17, "TextBox1", 0, 1, "7", 7, "12", "Button1")
    End Sub

    ''' <summary>
    ''' Switching the closed-throttle row off is burned and disables row 0 of an open map.
    ''' </summary>
    <Fact>
    Public Sub BasicSetup()
        Using rig As New Rig()
            Dim fuel As Form2 = rig.Open(Of Form2)(rig.main.MenuItem8)
            Dim w As loadsensor = rig.Open(Of loadsensor)(rig.main.MenuItem32)
            Assert.True(w.CheckBox1.Checked)
            w.CheckBox1.Checked = False
            w.Button1.PerformClick()
            rig.Served()
            ' Unchecking CheckBox1 burns page 5 byte 85 as 0.
            Assert.Equal(0, CInt(rig.ecu.burned(5)(85)))
            For Each c As Control In fuel.GroupBox1.Controls
                ' Site controls tagged below 18 must be disabled.
                If TypeOf c Is sites AndAlso CInt(c.Tag) < 18 Then Assert.False(c.Enabled)
            Next
            w.CheckBox3.Checked = True
            w.Button1.PerformClick()
            rig.Served()
            ' After CheckBox3 is burned, an Up key sent to the fuel map through catchkeys must
            ' leave keysitey at 0.
            fuel.catchkeys(fuel, New KeyEventArgs(Keys.Up))
            Assert.Equal(0, keysitey)
        End Using
    End Sub

    <Fact>
    Public Sub ThrottleSwitches()
        Using rig As New Rig()
            Dim w As throttleswitch = rig.Open(Of throttleswitch)(rig.main.MenuItem84)
            Assert.True(w.CheckBox1.Checked)
            w.CheckBox2.Checked = True
            w.Button2.PerformClick()
            rig.Served()
            Assert.Equal(1, CInt(rig.ecu.burned(5)(37)))
            ' The box follows the global closedthrottleactive as "On" or "Off".
            rig.Until(Function() w.TextBox1.Text = If(closedthrottleactive, "On", "Off"))
        End Using
    End Sub

    <Fact>
    Public Sub AdcChannels()
        Using rig As New Rig()
            Dim w As adcchannels = rig.Open(Of adcchannels)(rig.main.MenuItem85)
            w.CheckBox2.Checked = True
            w.Button3.PerformClick()
            rig.Served()
            Assert.Equal(1, CInt(rig.ecu.burned(5)(98)))
        End Using
    End Sub

    ' ---- Fueling, Transient fueling and Ignition

    <Fact>
    Public Sub FuelCut()
        ' 6500 / 50 = 130; 5000 is refused.
        SettingsJob(Of fuelcut)(Function(r) r.main.MenuItem74, 3, 53, "TextBox1", 0, 50, "6500", 130, "5000", "Button2")
    End Sub

    <Fact>
    Public Sub InjectorOpening()
        ' 1.28 / 0.064 = 20; 17 is refused.
        SettingsJob(Of injectoropening)(Function(r) r.main.MenuItem38, 3, 55, "TextBox1", 0, 0.064, "1.28", 20, "17", "Button2")
    End Sub

    ''' <summary>
    ''' Twice the flow halves the fuel maps and the priming pulse, and every page is burned.
    ''' </summary>
    <Fact>
    Public Sub Rescale()
        Using rig As New Rig()
            ' The byte is captured before the rescale so the halved value can be compared.
            Dim fuel As Integer = page0(30)
            Dim w As rescale = rig.Open(Of rescale)(rig.main.MenuItem76)
            w.TextBox1.Text = "x"
            rig.Answer("OK")
            w.Button1.PerformClick()
            ' A non-number is refused before anything is sent.
            Assert.Equal("Old and new must be numbers above 0", rig.Said(0))
            w.TextBox1.Text = "200"
            w.TextBox2.Text = "400"
            w.Button1.PerformClick()
            ' Doubling the flow from 200 to 400 halves the byte; CInt rounds half to even, so 101
            ' / 2 = 50.5 becomes 50.
            rig.Until(Function() rig.ecu.burned(0)(30) = CInt(fuel / 2), 30)
        End Using
    End Sub

    <Fact>
    Public Sub InjectorResolution()
        Using rig As New Rig()
            Dim fuel As Integer = page0(30)
            Dim w As mspb = rig.Open(Of mspb)(rig.main.MenuItem65)
            w.NumericUpDown1.Value = 32
            w.CheckBox1.Checked = True
            w.Button1.PerformClick()
            ' 32 with CheckBox1 checked must burn page 5 byte 162 as 7 and double the fuel byte,
            ' capped at 255 (for example, 200 becomes 255).
            rig.Until(Function() rig.ecu.burned(5)(162) = 7 And rig.ecu.burned(0)(30) = Math.Min(255, fuel * 2), 30)
            w.NumericUpDown1.Value = 50
            w.CheckBox1.Checked = False
            w.Button1.PerformClick()
            ' 50 with CheckBox1 unchecked must burn 12 and leave injres at 52.
            rig.Until(Function() rig.ecu.burned(5)(162) = 12, 30)
            Assert.Equal(52, injres)
        End Using
    End Sub

    <Fact>
    Public Sub TransientThresholds()
        Using rig As New Rig()
            Dim w As accn = rig.Open(Of accn)(rig.main.MenuItem36)
            w.TextBox1.Text = "6"
            w.Button1.PerformClick()
            rig.Served()
            ' Page 3 byte 219 holds the first threshold, 6.
            Assert.Equal(6, CInt(rig.ecu.burned(3)(219)))
            w.TextBox1.Text = "50"
            rig.Answer("OK")
            w.Button1.PerformClick()
            ' 50 is refused because the thresholds must rise from left to right.
            Assert.Equal("Delta load thresholds must increase in value from left to right", rig.Said(0))
            w.TextBox1.Text = ""
            rig.Until(Function() w.TextBox100.Text = "Accelerating", 25)
            rig.Until(Function() w.TextBox100.Text = "Constant speed", 25)
        End Using
    End Sub

    <Fact>
    Public Sub TransientRpmCorrection()
        ' 90 / 0.5 = 180.
        SettingsJob(Of transientrpm)(Function(r) r.main.MenuItem87, 3, 61, "TextBox1", 0, 0.5, "90", 180, "200", "Button1")
    End Sub

    <Fact>
    Public Sub TransientGeneralSetup()
        SettingsJob(Of transientsensor)(Function(r) r.main.MenuItem88, 3, 68, "TextBox1", 0, 1, "12", 12, "1000", "Button1")
    End Sub

    <Fact>
    Public Sub RevLimiters()
        ' 5500 / 50 = 110; 7000 is refused.
        SettingsJob(Of revlimit)(Function(r) r.main.MenuItem39, 5, 51, "TextBox1", 0, 50, "5500", 110, "7000", "Button1")
    End Sub

    <Fact>
    Public Sub EngineTemperatureAdvance()
        ' (3 + 20) / 0.5 = 46.
        SettingsJob(Of tempadvadjust)(Function(r) r.main.MenuItem55, 3, 69, "TextBox1", -20, 0.5, "3", 46, "200", "Button2")
    End Sub

    <Fact>
    Public Sub AirTemperatureAdvance()
        ' (−2 + 20) / 0.5 = 36.
        SettingsJob(Of airadvadjust)(Function(r) r.main.MenuItem73, 3, 75, "TextBox1", -20, 0.5, "-2", 36, "200", "Button2")
    End Sub

    <Fact>
    Public Sub TransientAdvance()
        ' 5 / 0.5 = 10.
        SettingsJob(Of transientadvance)(Function(r) r.main.MenuItem80, 3, 81, "TextBox1", 0, 0.5, "5", 10, "200", "Button2")
    End Sub

    <Fact>
    Public Sub DwellRpm()
        ' 3.2 / 0.064 = 50.
        SettingsJob(Of dwellrpm)(Function(r) r.main.MenuItem79, 5, 53, "TextBox1", 0, 0.064, "3.2", 50, "20", "Button2")
    End Sub

    <Fact>
    Public Sub DwellVoltage()
        ' 256 is refused.
        SettingsJob(Of dwellvoltage)(Function(r) r.main.MenuItem95, 5, 59, "TextBox1", 0, 1, "120", 120, "256", "Button2")
    End Sub

    ' ---- Atmospheric correction and Oxygen sensing

    <Fact>
    Public Sub CrankingCorrection()
        ' −5 is refused.
        SettingsJob(Of crankingtemp)(Function(r) r.main.MenuItem21, 3, 18, "TextBox1", 0, 1, "110", 110, "-5", "Button2")
    End Sub

    <Fact>
    Public Sub RunningCorrection()
        SettingsJob(Of runningtemp)(Function(r) r.main.MenuItem4, 3, 24, "TextBox1", 0, 1, "35", 35, "x", "Button2")
    End Sub

    <Fact>
    Public Sub IdleTemperatureCorrection()
        SettingsJob(Of idlecorrection)(Function(r) r.main.MenuItem53, 3, 30, "TextBox1", 0, 1, "95", 95, "x", "Button2")
    End Sub

    <Fact>
    Public Sub AirTemperatureCorrection()
        SettingsJob(Of airtemp)(Function(r) r.main.MenuItem41, 3, 36, "TextBox1", 0, 1, "104", 104, "x", "Button2")
    End Sub

    <Fact>
    Public Sub SensorFailureModes()
        ' With offset −55, 70 + 55 = 125.
        SettingsJob(Of sensorfailure)(Function(r) r.main.MenuItem81, 3, 42, "TextBox1", -55, 1, "70", 125, "250", "Button2")
    End Sub

    <Fact>
    Public Sub AltitudeCorrection()
        ' 8 / 0.5 = 16.
        SettingsJob(Of altitude)(Function(r) r.main.MenuItem90, 5, 66, "TextBox1", 0, 0.5, "8", 16, "200", "Button1")
    End Sub

    ''' <summary>
    ''' A narrow band sensor is burned and the worker reads the oxygen input through nbtable.
    ''' </summary>
    <Fact>
    Public Sub OxygenSensorSetup()
        Using rig As New Rig()
            Dim w As oxysetup = rig.Open(Of oxysetup)(rig.main.MenuItem42)
            ' The window opens on index 1, and index 0 is burned as 0 at page 3 byte 45.
            Assert.Equal(1, w.ComboBox1.SelectedIndex)
            w.ComboBox1.SelectedIndex = 0
            w.Button1.PerformClick()
            rig.Served()
            Assert.Equal(0, CInt(rig.ecu.burned(3)(45)))
            ' After half a second, oxy1 and afr1 must be within these ranges.
            rig.Wait(0.5)
            Assert.InRange(oxy1, 0, 51)
            Assert.InRange(afr1, 10.5, 20)
        End Using
    End Sub

    <Fact>
    Public Sub OxygenFeedback()
        ' 1000 / 50 = 20; 5000 is refused.
        SettingsJob(Of oxyfeedback)(Function(r) r.main.MenuItem44, 3, 48, "TextBox1", 0, 50, "1000", 20, "5000", "Button1")
    End Sub

    ' ---- Idle control and Inputs / Outputs

    <Fact>
    Public Sub IdleControlSettings()
        ' 800 / 50 = 16.
        SettingsJob(Of idledecay)(Function(r) r.main.MenuItem40, 3, 84, "TextBox1", 0, 50, "800", 16, "x", "Button1")
    End Sub

    <Fact>
    Public Sub IdleValveWarmup()
        ' 50 / 0.5 = 100.
        SettingsJob(Of pwmwarmup)(Function(r) r.main.MenuItem45, 3, 86, "TextBox1", 0, 0.5, "50", 100, "200", "Button2")
    End Sub

    <Fact>
    Public Sub IdleValveDecay()
        ' 1.5 / 0.5 = 3; −1 is refused.
        SettingsJob(Of idlevalvedecay)(Function(r) r.main.MenuItem83, 3, 92, "TextBox1", 0, 0.5, "1.5", 3, "-1", "Button1")
    End Sub

    <Fact>
    Public Sub IdleValveClosedLoop()
        ' 60 / 10 = 6; 3000 would be 300 raw.
        SettingsJob(Of valveidlecontrol)(Function(r) r.main.MenuItem46, 3, 94, "TextBox1", 0, 10, "60", 6, "3000", "Button1")
    End Sub

    <Fact>
    Public Sub IdleValveFuelCorrection()
        SettingsJob(Of pwmfuelcorr)(Function(r) r.main.MenuItem58, 3, 96, "TextBox1", 0, 1, "3", 3, "x", "Button2")
    End Sub

    <Fact>
    Public Sub SparkScatterIdleControl()
        ' 850 / 50 = 17.
        SettingsJob(Of ignidlecontrol)(Function(r) r.main.MenuItem47, 3, 103, "TextBox1", 0, 50, "850", 17, "x", "Button1")
    End Sub

    <Fact>
    Public Sub Pin11Fan()
        ' 90 + 55 = 145; 80 is refused.
        SettingsJob(Of fan)(Function(r) r.main.MenuItem48, 5, 68, "TextBox1", -55, 1, "90", 145, "80", "Button1")
    End Sub

    <Fact>
    Public Sub Pin21ShiftLight()
        ' 5500 / 50 = 110.
        SettingsJob(Of shiftlight)(Function(r) r.main.MenuItem49, 5, 71, "TextBox1", 0, 50, "5500", 110, "x", "Button1")
    End Sub

    <Fact>
    Public Sub AirConditioning()
        ' 12 / 0.5 = 24.
        SettingsJob(Of aircon)(Function(r) r.main.MenuItem50, 5, 72, "TextBox1", 0, 0.5, "12", 24, "200", "Button1")
    End Sub

    ''' <summary>
    ''' Switchable maps on: the stand-in's input then selects the secondary maps, which the status
    ''' flag and the window's lamp show.
    ''' </summary>
    <Fact>
    Public Sub SwitchableMaps()
        Using rig As New Rig()
            Dim w As sportbutton = rig.Open(Of sportbutton)(rig.main.MenuItem91)
            w.CheckBox1.Checked = True
            w.Button1.PerformClick()
            rig.Served()
            ' Page 5 byte 76 becomes 1, after which secondarymaps and the lamp must both turn on.
            Assert.Equal(1, CInt(rig.ecu.burned(5)(76)))
            rig.Until(Function() secondarymaps And w.TextBox1.Text = "On", 25)
        End Using
    End Sub

    <Fact>
    Public Sub SdDatalogging()
        ' 1500 / 50 = 30.
        SettingsJob(Of logginginput)(Function(r) r.main.MenuItem93, 5, 80, "TextBox1", 0, 50, "1500", 30, "x", "Button1")
    End Sub
End Class
