' Opens the tuning and display windows as MDI children of this form and turns their events into
' state changes here. Each menu handler checks a `showing...` flag: if it is False it builds a new
' child form, parents it to this form, shows it and sets the flag; otherwise it brings the
' existing window to the front. Each child's closing event clears that flag, so the next click
' builds a fresh instance. Write, burn and read events do no I/O here; they only store a number in
' the shared `control` field, sometimes with `multipleburn`. Axis-site and load-sensor events push
' sites into the map editors that are open.
Imports System.IO
Imports System.IO.Ports

Partial Public Class Form1
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Clears the outputs-text flag when that window reports closing, so the flag does not stay
    ''' True while no live window exists.
    ''' </summary>
    Private Sub closedoutputtxt() Handles outputstextform.closedform
        showingoutputtxt = False
    End Sub
    ''' <summary>
    ''' Shared open-or-focus routine for the runtime data window, reached from MenuItem30; it keeps
    ''' at most one instance alive through `showingruntime`.
    ''' </summary>
    Private Sub showinputstext()
        If showingruntime = False Then
            ' A new instance is needed here because a modeless form shown with Show is disposed
            ' when it closes, so a previous instance cannot be shown again.
            RuntimeDisplay = New AllRuntimeData
            ' Making this form the MdiParent keeps the window inside this form's client area and
            ' lists it in MdiChildren, which changedtemperature relies on.
            RuntimeDisplay.MdiParent = Me
            RuntimeDisplay.Show()
            ' The flag is set only after Show returns, so if construction or Show throws, the next
            ' click tries again instead of calling BringToFront on nothing.
            showingruntime = True
        Else
            ' Flag True means the instance created above is still open, so it is reused rather
            ' than duplicated.
            RuntimeDisplay.BringToFront()
        End If
    End Sub
    Private Sub MenuItem30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem30.Click
        showinputstext()
    End Sub
    ''' <summary>
    ''' Reset by the runtime window's own closing event; without this, later clicks would call
    ''' BringToFront on a disposed form.
    ''' </summary>
    Private Sub closedruntime() Handles RuntimeDisplay.closedform
        showingruntime = False
    End Sub

    Private Sub MenuItem76_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem76.Click
        If showingrescale = False Then
            rescaleform = New rescale
            rescaleform.MdiParent = Me
            rescaleform.Show()
            showingrescale = True
        Else
            rescaleform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' A rescale burn sets `multipleburn` together with command 3, unlike the single-form burns
    ''' below, which use 33, 53 or 63 without that flag. Burnmspb follows the same pairing.
    ''' </summary>
    Private Sub rescaleburn() Handles rescaleform.burn
        multipleburn = True
        control = 3
    End Sub
    Private Sub closedrescale() Handles rescaleform.closedform
        showingrescale = False
    End Sub

    Private Sub MenuItem77_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem77.Click
        If showingeasymap = False Then
            mappingform = New Mapping
            mappingform.MdiParent = Me
            mappingform.Show()
            showingeasymap = True
        Else
            mappingform.BringToFront()
        End If
    End Sub

    Private Sub closedeasymap() Handles mappingform.closedform
        showingeasymap = False
    End Sub

    Private Sub MenuItem69_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem69.Click
        If showingfbgraphics = False Then
            fbgraphicsform = New FeedbackGraphics
            fbgraphicsform.MdiParent = Me
            fbgraphicsform.Show()
            showingfbgraphics = True
        Else
            fbgraphicsform.BringToFront()
        End If
    End Sub

    Private Sub closedfbgraphics() Handles fbgraphicsform.closedform
        showingfbgraphics = False
    End Sub

    ''' <summary>
    ''' Opens the coolant gauges window with the same open-or-focus pattern. This method has no
    ''' Handles clause; the MenuItem79 Click handler is MenuItem79_Click_1 further down, which opens
    ''' the dwell-vs-rpm window.
    ''' </summary>
    Private Sub MenuItem79_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If showingtemps = False Then
            coolantgaugesform = New coolantgauges
            coolantgaugesform.MdiParent = Me
            coolantgaugesform.Show()
            showingtemps = True
        Else
            coolantgaugesform.BringToFront()
        End If
    End Sub

    Private Sub closedtemps() Handles coolantgaugesform.closedform
        showingtemps = False
    End Sub
    ''' <summary>
    ''' Open-or-focus routine for the real-time dashboard, called from MenuItem72; it uses
    ''' `showingdash` and `RealTimeDisplay` the same way showinputstext uses its pair.
    ''' </summary>
    Private Sub ShowDash()
        If showingdash = False Then
            RealTimeDisplay = New running
            RealTimeDisplay.MdiParent = Me
            RealTimeDisplay.Show()
            showingdash = True
        Else
            RealTimeDisplay.BringToFront()
        End If
    End Sub
    Private Sub MenuItem72_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem72.Click
        ShowDash()
    End Sub

    Private Sub closedrtd() Handles RealTimeDisplay.closedform
        showingdash = False
    End Sub

    ''' <summary>
    ''' Raised by both the speed-sites and the load-sites editors. Fuel map 1 and spark map 1 are
    ''' gated by `TuningF1`/`TuningS1` rather than showing flags, and the other editors are
    ''' refreshed only when their flag says they are open. The load-sites editor is not refreshed
    ''' here, since it can itself be the sender.
    ''' </summary>
    Private Sub speedsiteschanged() Handles speedsitesform.changedspeedsites, loadsitesform.changedloadsites
        If TuningF1 Then FuelMap1.copyaxissitesin()
        If showingf2 = True Then f2form.copyaxissitesin()
        If TuningS1 Then SparkMap1.copyaxissitesin()
        If showings2 = True Then s2Form.copyaxissitesin()
        If showingafrtarget = True Then afrtargetform.copyaxissitesin()
    End Sub
    ''' <summary>
    ''' Same refresh as speedsiteschanged, plus the load-sites editor, because a load-sensor change
    ''' comes from a different window and the load-sites editor must take the new sites as well.
    ''' </summary>
    Private Sub speedsiteschanged2() Handles loadsensorform.changeloadsensor
        If TuningF1 Then FuelMap1.copyaxissitesin()
        If showingf2 = True Then f2form.copyaxissitesin()
        If TuningS1 Then SparkMap1.copyaxissitesin()
        If showings2 = True Then s2Form.copyaxissitesin()
        If showingafrtarget = True Then afrtargetform.copyaxissitesin()
        ' This is the only handler in this file that calls copyaxissitesin on the load-sites
        ' editor.
        If showingloadsites = True Then loadsitesform.copyaxissitesin()
    End Sub
    ''' <summary>
    ''' Opens the firmware update window with the same open-or-focus pattern. It has no Handles
    ''' clause; the MenuItem23 Click handler is MenuItem23_Click_2, which opens the cranking-advance
    ''' window.
    ''' </summary>
    Private Sub MenuItem23_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If showingfup = False Then
            fup = New FirmwareUpdate
            fup.MdiParent = Me
            fup.Show()
            showingfup = True
        Else
            fup.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Closing the firmware window does more than clear its flag: it also drops `uploadpending` and
    ''' sets `cancelledupload`, so any upload still waiting is marked cancelled once the window is
    ''' gone.
    ''' </summary>
    Private Sub closedfup() Handles fup.closedform
        Me.showingfup = False
        uploadpending = False
        cancelledupload = True
    End Sub
    Private Sub uploadfup() Handles fup.upload
        ' Upload requests from the firmware window are passed on only as command 666 in `control`.
        control = 666
    End Sub

    Private Sub MenuItem18_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem18.Click
        If showingpriming = False Then
            primingform = New priming
            primingform.MdiParent = Me
            primingform.Show()
            showingpriming = True
        Else
            primingform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Priming write is command 32 and burn is command 33, the same pair used by idle correction,
    ''' timing temperature and air adjust, fuel cut, transient advance, sensor failure and accn.
    ''' </summary>
    Private Sub Writepriming() Handles primingform.Write
        control = 32
    End Sub
    Private Sub Burnpriming() Handles primingform.Burn
        control = 33
    End Sub
    ''' <summary>
    ''' The priming window raises its own `closedpriming` event rather than `closedform`, so this
    ''' handler is tied to that name.
    ''' </summary>
    Private Sub closedpriming() Handles primingform.closedpriming
        showingpriming = False
    End Sub
    Private Sub MenuItem23_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem23.Click
        If showingcrankingadvance = False Then
            crankingadvanceform = New crankingadvance
            crankingadvanceform.MdiParent = Me
            crankingadvanceform.Show()
            showingcrankingadvance = True
        Else
            crankingadvanceform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Cranking advance uses commands 52 for write and 53 for burn, the pair also used by throttle
    ''' switches, ADC channels and both dwell tables, rather than 32 and 33.
    ''' </summary>
    Private Sub Writecrankingadvance() Handles crankingadvanceform.Write
        control = 52
    End Sub
    Private Sub Burncrankingadvance() Handles crankingadvanceform.Burn
        control = 53
    End Sub
    Private Sub closedcrankingadvance() Handles crankingadvanceform.closedcrankingadvance
        showingcrankingadvance = False
    End Sub

    Private Sub MenuItem10_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        If showingreadsd = False Then
            readsdform = New readsd
            readsdform.MdiParent = Me
            readsdform.Show()
            showingreadsd = True
        Else
            readsdform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Read requests from the SD window set command 201; wiping it sets command 207 below. Both
    ''' only set `control`.
    ''' </summary>
    Private Sub readsd() Handles readsdform.read
        control = 201
    End Sub
    Private Sub closedreadsd() Handles readsdform.closedform
        showingreadsd = False
    End Sub
    Private Sub wipethesd() Handles readsdform.wipesd
        control = 207
    End Sub

    Private Sub MenuItem40_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem40.Click
        If showingidledecay = False Then
            idledecayform = New idledecay
            idledecayform.MdiParent = Me
            idledecayform.Show()
            showingidledecay = True
        Else
            idledecayform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' The idle decay window raises only Burn, which maps to command 33; no write command is wired
    ''' for it in this file.
    ''' </summary>
    Private Sub Burnidledecay() Handles idledecayform.Burn
        control = 33
    End Sub
    Private Sub closedidledecay() Handles idledecayform.closedform
        showingidledecay = False
    End Sub

    Private Sub MenuItem53_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem53.Click
        If showingidlecorrection = False Then
            idlecorrectionform = New idlecorrection
            idlecorrectionform.MdiParent = Me
            idlecorrectionform.Show()
            showingidlecorrection = True
        Else
            idlecorrectionform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' The write and burn events of idle correction map to 32 and 33, the same values as priming.
    ''' </summary>
    Private Sub Writeidlecorrection() Handles idlecorrectionform.Write
        control = 32
    End Sub
    Private Sub Burnidlecorrection() Handles idlecorrectionform.Burn
        control = 33
    End Sub
    Private Sub closedidlecorrection() Handles idlecorrectionform.closedform
        showingidlecorrection = False
    End Sub

    Private Sub MenuItem55_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem55.Click
        If showingtempadvadjust = False Then
            tempadvadjustform = New tempadvadjust
            tempadvadjustform.MdiParent = Me
            tempadvadjustform.Show()
            showingtempadvadjust = True
        Else
            tempadvadjustform.BringToFront()
        End If
    End Sub
    Private Sub Writetempadvadjust() Handles tempadvadjustform.Write
        control = 32
    End Sub
    Private Sub Burntempadvadjust() Handles tempadvadjustform.Burn
        control = 33
    End Sub
    Private Sub closedtempadvadjust() Handles tempadvadjustform.closedform
        showingtempadvadjust = False
    End Sub

    Private Sub MenuItem73_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem73.Click
        If showingairadvadjust = False Then
            airadvadjustform = New airadvadjust
            airadvadjustform.MdiParent = Me
            airadvadjustform.Show()
            showingairadvadjust = True
        Else
            airadvadjustform.BringToFront()
        End If
    End Sub
    Private Sub Writeairadvadjust() Handles airadvadjustform.Write
        control = 32
    End Sub
    Private Sub Burnairadvadjust() Handles airadvadjustform.Burn
        control = 33
    End Sub
    ''' <summary>
    ''' Despite its name, this resets the air-advance flag when that window raises its closing
    ''' event.
    ''' </summary>
    Private Sub airadvadjustadjust() Handles airadvadjustform.closedform
        showingairadvadjust = False
    End Sub

    Private Sub MenuItem74_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem74.Click
        If showingfuelcut = False Then
            fuelcutform = New fuelcut
            fuelcutform.MdiParent = Me
            fuelcutform.Show()
            showingfuelcut = True
        Else
            fuelcutform.BringToFront()
        End If
    End Sub
    Private Sub Writefuelcut() Handles fuelcutform.Write
        control = 32
    End Sub
    Private Sub Burnfuelcut() Handles fuelcutform.Burn
        control = 33
    End Sub
    ''' <summary>
    ''' Fuel cut has its own closing event name, `closedfuelcut`, handled here to clear
    ''' `showingfuelcut`.
    ''' </summary>
    Private Sub closefuelcut() Handles fuelcutform.closedfuelcut
        showingfuelcut = False
    End Sub

    Private Sub MenuItem80_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem80.Click
        If showingtransientadvance = False Then
            transientadvanceform = New transientadvance
            transientadvanceform.MdiParent = Me
            transientadvanceform.Show()
            showingtransientadvance = True
        Else
            transientadvanceform.BringToFront()
        End If
    End Sub
    Private Sub Writetransientadvance() Handles transientadvanceform.Write
        control = 32
    End Sub
    Private Sub Burntransientadvance() Handles transientadvanceform.Burn
        control = 33
    End Sub
    ''' <summary>
    ''' Transient advance likewise has its own closing event, `closedtransientadvance`.
    ''' </summary>
    Private Sub closetransientadvance() Handles transientadvanceform.closedtransientadvance
        showingtransientadvance = False
    End Sub

    Private Sub MenuItem81_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem81.Click
        If showingsensorfailure = False Then
            sensorfailureform = New sensorfailure
            sensorfailureform.MdiParent = Me
            sensorfailureform.Show()
            showingsensorfailure = True
        Else
            sensorfailureform.BringToFront()
        End If
    End Sub
    Private Sub Writesensorfailure() Handles sensorfailureform.Write
        control = 32
    End Sub
    Private Sub Burnsensorfailure() Handles sensorfailureform.Burn
        control = 33
    End Sub
    ''' <summary>
    ''' Sensor failure closes through `closedsensorfailure`, not `closedform`.
    ''' </summary>
    Private Sub closesensorfailure() Handles sensorfailureform.closedsensorfailure
        showingsensorfailure = False
    End Sub

    Private Sub MenuItem83_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem83.Click
        If showingidlevalvedecay = False Then
            idlevalvedecayform = New idlevalvedecay
            idlevalvedecayform.MdiParent = Me
            idlevalvedecayform.Show()
            showingidlevalvedecay = True
        Else
            idlevalvedecayform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Idle valve decay raises only Burn, mapped to command 33.
    ''' </summary>
    Private Sub Burnidlevalvedecay() Handles idlevalvedecayform.Burn
        control = 33
    End Sub
    Private Sub closeidlevalvedecay() Handles idlevalvedecayform.closedform
        showingidlevalvedecay = False
    End Sub


    Private Sub MenuItem84_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem84.Click
        If showingthrottleswitches = False Then
            throttleswitchesform = New throttleswitch
            throttleswitchesform.MdiParent = Me
            throttleswitchesform.Show()
            showingthrottleswitches = True
        Else
            throttleswitchesform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Throttle switches use the 52/53 pair, not 32/33.
    ''' </summary>
    Private Sub Writethrottleswitches() Handles throttleswitchesform.Write
        control = 52
    End Sub
    Private Sub Burnthrottleswitches() Handles throttleswitchesform.Burn
        control = 53
    End Sub
    Private Sub closethrottleswitches() Handles throttleswitchesform.closedform
        showingthrottleswitches = False
    End Sub

    Private Sub MenuItem85_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem85.Click
        If showingadcchannels = False Then
            adcchannelsform = New adcchannels
            adcchannelsform.MdiParent = Me
            adcchannelsform.Show()
            showingadcchannels = True
        Else
            adcchannelsform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' ADC channel write and burn also map to 52 and 53.
    ''' </summary>
    Private Sub Writeadcchannels() Handles adcchannelsform.Write
        control = 52
    End Sub
    Private Sub Burnadcchannels() Handles adcchannelsform.Burn
        control = 53
    End Sub
    Private Sub closeadcchannels() Handles adcchannelsform.closedform
        showingadcchannels = False
    End Sub

    ''' <summary>
    ''' The accn handlers come before their opener (MenuItem36_Click below); they map write and burn
    ''' to 32 and 33 like priming.
    ''' </summary>
    Private Sub Writeaccn() Handles accnform.Write
        control = 32
    End Sub
    Private Sub Burnaccn() Handles accnform.Burn
        control = 33
    End Sub
    Private Sub closedaccn() Handles accnform.closedform
        showingaccn = False
    End Sub

    Private Sub MenuItem36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem36.Click
        If showingaccn = False Then
            accnform = New accn
            accnform.MdiParent = Me
            accnform.Show()
            showingaccn = True
        Else
            accnform.BringToFront()
        End If
    End Sub

    Private Sub MenuItem87_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem87.Click
        If showingtransientrpm = False Then
            transientrpmform = New transientrpm
            transientrpmform.MdiParent = Me
            transientrpmform.Show()
            showingtransientrpm = True
        Else
            transientrpmform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Transient rpm and transient sensor are burn-only windows using command 33.
    ''' </summary>
    Private Sub Burntransientrpm() Handles transientrpmform.burn
        control = 33
    End Sub
    Private Sub closedtransientrpm() Handles transientrpmform.closedform
        showingtransientrpm = False
    End Sub

    Private Sub MenuItem88_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem88.Click
        If showingtransientsensor = False Then
            transientsensorform = New transientsensor
            transientsensorform.MdiParent = Me
            transientsensorform.Show()
            showingtransientsensor = True
        Else
            transientsensorform.BringToFront()
        End If
    End Sub
    Private Sub Burntransientsensor() Handles transientsensorform.Burn
        control = 33
    End Sub
    Private Sub closedtransientsensor() Handles transientsensorform.closedform
        showingtransientsensor = False
    End Sub
    Private Sub MenuItem37_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem37.Click
        If showingcrankingdecay = False Then
            crankingdecayform = New crankingdecay
            crankingdecayform.MdiParent = Me
            crankingdecayform.Show()
            showingcrankingdecay = True
        Else
            crankingdecayform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Cranking decay is burn-only with command 53, the same burn value as the other 52/53 windows,
    ''' but no write event is handled.
    ''' </summary>
    Private Sub Burncrankingdecay() Handles crankingdecayform.Burn
        control = 53
    End Sub
    Private Sub closedcrankingdecay() Handles crankingdecayform.closedform
        showingcrankingdecay = False
    End Sub
    Private Sub MenuItem89_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem89.Click
        If showingcrankdiagnostics = False Then
            crankdiagnosticsform = New crankdiagnostics
            crankdiagnosticsform.MdiParent = Me
            crankdiagnosticsform.Show()
            showingcrankdiagnostics = True
        Else
            crankdiagnosticsform.BringToFront()
        End If
    End Sub
    Private Sub closedcrankdiagnostics() Handles crankdiagnosticsform.closedform
        showingcrankdiagnostics = False
    End Sub
    ''' <summary>
    ''' The cranking diagnostics read request is command 90.
    ''' </summary>
    Private Sub readcrankdiagnostics() Handles crankdiagnosticsform.read
        control = 90
    End Sub
    Private Sub MenuItem50_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem50.Click
        If showingaircon = False Then
            airconform = New aircon
            airconform.MdiParent = Me
            airconform.Show()
            showingaircon = True
        Else
            airconform.BringToFront()
        End If
    End Sub
    Private Sub closedaircon() Handles airconform.closedform
        showingaircon = False
    End Sub
    ''' <summary>
    ''' Air conditioning, altitude, sport button, cranking rpm, logging input, idle valve decay
    ''' while cranking and password setup are all burn-only windows that set command 53.
    ''' </summary>
    Private Sub Burnaircon() Handles airconform.burn
        control = 53
    End Sub
    Private Sub MenuItem90_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem90.Click
        If showingaltitude = False Then
            altitudeform = New altitude
            altitudeform.MdiParent = Me
            altitudeform.Show()
            showingaltitude = True
        Else
            altitudeform.BringToFront()
        End If
    End Sub
    Private Sub closedaltitude() Handles altitudeform.closedform
        showingaltitude = False
    End Sub
    Private Sub Burnaltitude() Handles altitudeform.burn
        control = 53
    End Sub
    Private Sub MenuItem91_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem91.Click
        If showingsportbutton = False Then
            sportbuttonform = New sportbutton
            sportbuttonform.MdiParent = Me
            sportbuttonform.Show()
            showingsportbutton = True
        Else
            sportbuttonform.BringToFront()
        End If
    End Sub
    Private Sub closedsportbutton() Handles sportbuttonform.closedform
        showingsportbutton = False
    End Sub
    Private Sub Burnsportbutton() Handles sportbuttonform.burn
        control = 53
    End Sub
    Private Sub MenuItem92_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem92.Click
        If showingcrankingrpm = False Then
            crankingrpmform = New crankingrpm
            crankingrpmform.MdiParent = Me
            crankingrpmform.Show()
            showingcrankingrpm = True
        Else
            crankingrpmform.BringToFront()
        End If
    End Sub
    Private Sub closedcrankingrpm() Handles crankingrpmform.closedform
        showingcrankingrpm = False
    End Sub
    Private Sub Burncrankingrpm() Handles crankingrpmform.burn
        control = 53
    End Sub
    Private Sub MenuItem93_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem93.Click
        If showinglogginginput = False Then
            logginginputform = New logginginput
            logginginputform.MdiParent = Me
            logginginputform.Show()
            showinglogginginput = True
        Else
            logginginputform.BringToFront()
        End If
    End Sub
    Private Sub closedlogginginput() Handles logginginputform.closedform
        showinglogginginput = False
    End Sub
    Private Sub Burnlogginginput() Handles logginginputform.burn
        control = 53
    End Sub
    Private Sub MenuItem60_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem60.Click
        If showingidlevalvedecaycranking = False Then
            idlevalvedecaycrankingform = New idlevalvedecaycranking
            idlevalvedecaycrankingform.MdiParent = Me
            idlevalvedecaycrankingform.Show()
            showingidlevalvedecaycranking = True
        Else
            idlevalvedecaycrankingform.BringToFront()
        End If
    End Sub
    Private Sub closedidlevalvedecaycranking() Handles idlevalvedecaycrankingform.closedform
        showingidlevalvedecaycranking = False
    End Sub
    Private Sub Burnidlevalvedecaycranking() Handles idlevalvedecaycrankingform.burn
        control = 53
    End Sub
    Private Sub MenuItem94_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem94.Click
        If showingpasswordsetup = False Then
            passwordsetupform = New passwordsetup
            passwordsetupform.MdiParent = Me
            passwordsetupform.Show()
            showingpasswordsetup = True
        Else
            passwordsetupform.BringToFront()
        End If
    End Sub
    Private Sub closedpasswordsetup() Handles passwordsetupform.closedform
        showingpasswordsetup = False
    End Sub
    Private Sub Burnpasswordsetup() Handles passwordsetupform.burn
        control = 53
    End Sub
    ''' <summary>
    ''' Forced password entry sets command 98 and then closes the password entry window if it is
    ''' open. The flag is cleared directly here, since no closing-event handler for that window
    ''' appears in this file.
    ''' </summary>
    Private Sub forceentrypw() Handles passwordentryform.forceentry
        control = 98
        If showingpasswordentry Then
            ' Close is called only when the flag says the window is open, so a form that has
            ' already closed is not touched.
            passwordentryform.Close()
            showingpasswordentry = False
        End If
    End Sub
    Private Sub MenuItem65_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem65.Click
        If showingmspb = False Then
            mspbform = New mspb
            mspbform.MdiParent = Me
            mspbform.Show()
            showingmspb = True
        Else
            mspbform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Despite its name, this only clears `showingmspb` when that window raises `closedmspb`.
    ''' </summary>
    Private Sub mspbsetup() Handles mspbform.closedmspb
        showingmspb = False
    End Sub
    ''' <summary>
    ''' The MSPB burn uses command 3 with `multipleburn`, like rescaleburn, rather than a
    ''' single-table burn value.
    ''' </summary>
    Private Sub Burnmspb() Handles mspbform.Burn
        multipleburn = True
        control = 3
    End Sub
    ''' <summary>
    ''' This is the handler wired to MenuItem79; it opens the dwell-vs-rpm window, whose write and
    ''' burn events map to 52 and 53.
    ''' </summary>
    Private Sub MenuItem79_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem79.Click
        If showingdwellrpm = False Then
            dwellrpmform = New dwellrpm
            dwellrpmform.MdiParent = Me
            dwellrpmform.Show()
            showingdwellrpm = True
        Else
            dwellrpmform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Despite its name, this handles the dwell-rpm closing event and only resets its flag.
    ''' </summary>
    Private Sub dwellrpmsetup() Handles dwellrpmform.closedform
        showingdwellrpm = False
    End Sub
    Private Sub writedwellrpm() Handles dwellrpmform.write
        control = 52
    End Sub
    Private Sub Burndwellrpm() Handles dwellrpmform.burn
        control = 53
    End Sub

    Private Sub MenuItem95_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem95.Click
        If showingdwellvoltage = False Then
            dwellvoltageform = New dwellvoltage
            dwellvoltageform.MdiParent = Me
            dwellvoltageform.Show()
            showingdwellvoltage = True
        Else
            dwellvoltageform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Same closing-event reset for the dwell-voltage window; its write and burn map to 52 and 53
    ''' as for dwell rpm.
    ''' </summary>
    Private Sub dwellvoltagesetup() Handles dwellvoltageform.closedform
        showingdwellvoltage = False
    End Sub
    Private Sub writedwellvoltage() Handles dwellvoltageform.write
        control = 52
    End Sub
    Private Sub Burndwellvoltage() Handles dwellvoltageform.burn
        control = 53
    End Sub

    Private Sub MenuItem12_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click
        If showings2 = False Then
            s2Form = New spark2form
            s2Form.MdiParent = Me
            s2Form.Show()
            showings2 = True
        Else
            s2Form.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Spark map 2 has its own command range: 62 for write, 63 for burn and 64 for a single-byte
    ''' write. The `showings2` flag cleared here also gates its refresh in the axis-site handlers.
    ''' </summary>
    Private Sub ClosedFormS2() Handles s2Form.ClosedForm
        showings2 = False
    End Sub
    Private Sub WriteS2() Handles s2Form.Write
        control = 62
    End Sub
    Private Sub BurnS2() Handles s2Form.Burn
        control = 63
    End Sub
    ''' <summary>
    ''' The single-byte write is a third command, 64, separate from the whole-table write 62.
    ''' </summary>
    Private Sub WriteS2byte() Handles s2Form.writebyte
        control = 64
    End Sub

    Private Sub MenuItem97_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem97.Click
        If showingpreferences = False Then
            preferencesForm = New preferences
            preferencesForm.MdiParent = Me
            preferencesForm.Show()
            showingpreferences = True
        Else
            preferencesForm.BringToFront()
        End If
    End Sub
    Private Sub ClosedFormPreferences() Handles preferencesForm.closedform
        showingpreferences = False
    End Sub
    ''' <summary>
    ''' A temperature change closes every MDI child and then calls defaultdisplay. MdiChildren
    ''' returns an array, so closing forms inside the loop does not disturb the iteration. For
    ''' children whose closing event is handled in this file, that handler clears the matching
    ''' showing flag, so later menu clicks build new instances.
    ''' </summary>
    Private Sub changedtemperature() Handles preferencesForm.changedtemp
        Dim test As Form
        For Each test In MdiChildren
            ' Each Close disposes the modeless child, so any reference still held in a form field
            ' no longer points to a usable window.
            test.Close()
        Next
        defaultdisplay()
    End Sub
    ''' <summary>
    ''' Opens the bundled help PDF through the shell, so the file is shown by whatever program the
    ''' system associates with PDFs.
    ''' </summary>
    Private Sub MenuItem98_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem98.Click
        Try
            ' The path is built by appending a forward-slash relative path to `path`. If `path` is
            ' empty, the result starts with "/help", which is resolved against the current drive
            ' rather than the application folder.
            System.Diagnostics.Process.Start(path & "/help/Dralatec MELDATO Motronic ML1-X.pdf")
        Catch
            MsgBox("Could not find MELDATO Performance manual")
        End Try

    End Sub
End Class
