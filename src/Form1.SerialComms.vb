Imports System.Threading

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' True until the first live values after a connect have set the lowest and highest values.
    ''' </summary>
    Dim firstsample As Boolean = True
    ''' <summary>
    ''' The status flags the status bar last showed, so that it is repainted only when one changes.
    ''' </summary>
    Dim shownflags As Integer = -1

    ''' <summary>
    ''' The serial worker, started by Form1_Load on a background thread. It serves control: 99
    ''' connects, 200 reads the live values about four times a second, 10n+2 writes page n, 10n+3
    ''' burns it, 10n+4 writes the cell at keysitey * 18 + keysitex, 90 reads the crank timings, 98
    ''' sends the password, 201 reads an SD block and 207 erases the card. A code goes back to 200
    ''' only if control still holds it, so that a request made during an exchange is kept. When
    ''' the ECU does not answer, lostecu shows it and the worker connects again. It ends with the
    ''' window.
    ''' </summary>
    Private Sub serialcomms()
        Do
            Dim served As Integer = control
            Try
                If stoplogging Then
                    stoplogging = False
                    loggingstatus = False
                    BeginInvoke(New MethodInvoker(AddressOf UpdateStatusBar))
                End If
                If served = 99 Then
                    connectecu()
                ElseIf served = 98 Then
                    sendpassword()
                ElseIf served = 90 Then
                    readpage(9)
                    readpage(10)
                    gotcranksensor = True
                    Interlocked.CompareExchange(control, 200, served)
                ElseIf served = 201 Then
                    ' "M" and the three address bytes of the block, answered by its 512 bytes.
                    m_CommPort.Write(New Byte() {Asc("M"), memaddress(0), memaddress(1), memaddress(2)})
                    Dim block() As Byte = m_CommPort.Read(512)
                    For i As Integer = 0 To 511
                        sdblock(i) = block(i)
                    Next
                    memcardbusy = False
                    Interlocked.CompareExchange(control, 200, served)
                ElseIf served = 207 Then
                    ' "Z" erases the card; one byte answers when it is empty.
                    m_CommPort.Write(ToByte("Z"))
                    m_CommPort.Read(1)
                    Interlocked.CompareExchange(control, 200, served)
                ElseIf served < 90 And served Mod 10 = 3 Then
                    burnpage(Chr(65 + served \ 10), served \ 10)
                    calchanged = False
                    BeginInvoke(New MethodInvoker(AddressOf UpdateStatusBar))
                    chkburn()
                ElseIf served < 90 And (served Mod 10 = 2 Or served Mod 10 = 4) Then
                    writepage(served \ 10, served Mod 10 = 4)
                    Interlocked.CompareExchange(control, 200, served)
                Else
                    readlive()
                    Thread.Sleep(250)
                End If
            Catch
                lostecu()
            End Try
        Loop Until IsDisposed
    End Sub

    ''' <summary>
    ''' Opens port comport and asks the ECU its identity ("Q": a length byte, then the text, its
    ''' number of cylinders) and its lock state ("L": 1 when locked). A locked ECU gets the password
    ''' window and nothing more until the password is sent (98). Otherwise pages 0 - 8 are read and
    ''' the SD card state asked ("S": bit 0 a card is there, bit 1 it is logging).
    ''' </summary>
    Private Sub connectecu()
        If lockstatus = 1 Then
            Thread.Sleep(100)
            Exit Sub
        End If
        m_CommPort.Open(comport)
        m_CommPort.ClearInputBuffer()
        m_CommPort.Write(ToByte("Q"))
        Dim length As Integer = m_CommPort.Read(1)(0)
        numcyls = System.Text.Encoding.ASCII.GetChars(m_CommPort.Read(length))
        Invoke(New MethodInvoker(AddressOf UpdateConnecting))
        m_CommPort.Write(ToByte("L"))
        lockstatus = m_CommPort.Read(1)(0)
        If lockstatus = 1 Then
            BeginInvoke(New MethodInvoker(AddressOf UpdateConnecting3))
            BeginInvoke(New MethodInvoker(AddressOf showpwentry))
            Exit Sub
        End If
        For p As Integer = 0 To 8
            readpage(p)
            BeginInvoke(New MethodInvoker(AddressOf UpdateConnecting2))
        Next
        injres = (page5(162) * 4) + 4
        m_CommPort.Write(ToByte("S"))
        Dim sd As Integer = m_CommPort.Read(1)(0)
        sdcardfound = (sd And 1) = 1
        SDloggingstatus = (sd And 2) = 2
        firstsample = True
        shownflags = -1
        BeginInvoke(New MethodInvoker(AddressOf sdimagechange))
        BeginInvoke(New MethodInvoker(AddressOf UpdateConnecting3))
        BeginInvoke(New MethodInvoker(AddressOf UpdateSBConnected))
        Interlocked.CompareExchange(control, 200, 99)
    End Sub

    ''' <summary>
    ''' "P" and the six digits of password(0..5); the ECU answers 1 when they fit and unlocks. A
    ''' wrong password opens the entry window again.
    ''' </summary>
    Private Sub sendpassword()
        Dim digits(6) As Byte
        digits(0) = Asc("P")
        For i As Integer = 0 To 5
            digits(i + 1) = password(i)
        Next
        m_CommPort.Write(digits)
        If m_CommPort.Read(1)(0) = 1 Then
            lockstatus = 0
        Else
            BeginInvoke(New MethodInvoker(AddressOf showpwentry))
        End If
        Interlocked.CompareExchange(control, 99, 98)
    End Sub

    ''' <summary>
    ''' Reads page n (0 - 10) into its page array: the page letter, "A" + n, answered by one byte,
    ''' then "r", answered by the page's 256 bytes.
    ''' </summary>
    Private Sub readpage(ByVal n As Integer)
        m_CommPort.Write(ToByte(Chr(65 + n)))
        m_CommPort.Read(1)
        m_CommPort.Write(ToByte("r"))
        Dim data() As Byte = m_CommPort.Read(256)
        Dim target() As Integer = pagearray(n)
        For i As Integer = 0 To 255
            target(i) = data(i)
        Next
    End Sub

    ''' <summary>
    ''' Sends page n without burning it, once checkpage has burned a changed page of another
    ''' number: the page letter, then "w" and the 256 bytes, or for one cell "c", the cell
    ''' (keysitey * 18 + keysitex) and its value.
    ''' </summary>
    Private Sub writepage(ByVal n As Integer, ByVal onecell As Boolean)
        checkpage(n)
        Dim source() As Integer = pagearray(n)
        m_CommPort.Write(ToByte(Chr(65 + n)))
        m_CommPort.Read(1)
        If onecell Then
            Dim cell As Integer = keysitey * 18 + keysitex
            m_CommPort.Write(New Byte() {Asc("c"), cell, source(cell)})
        Else
            Dim data(256) As Byte
            data(0) = Asc("w")
            For i As Integer = 0 To 255
                data(i + 1) = source(i)
            Next
            m_CommPort.Write(data)
        End If
        currentpage = n
        calchanged = True
        BeginInvoke(New MethodInvoker(AddressOf UpdateStatusBar))
    End Sub

    Private Function pagearray(ByVal n As Integer) As Integer()
        Select Case n
            Case 0
                Return page0
            Case 1
                Return page1
            Case 2
                Return page2
            Case 3
                Return page3
            Case 4
                Return page4
            Case 5
                Return page5
            Case 6
                Return page6
            Case 7
                Return page7
            Case 8
                Return page8
            Case 9
                Return page9
            Case Else
                Return page10
        End Select
    End Function

    ''' <summary>
    ''' "R" is answered by the 32 live bytes laid out in README.md. They set the Module1 values the
    ''' windows read, in their units, and the lowest and highest values since the connect; while
    ''' loggingstatus is set each reading is a row of the PC log.
    ''' </summary>
    Private Sub readlive()
        m_CommPort.Write(ToByte("R"))
        Dim b() As Byte = m_CommPort.Read(32)
        rpm = b(0) + b(1) * 256
        tpsraw = b(2)
        rawclosedthrottle = b(3)
        tps = throttle(tpsraw)
        closedthrottle = throttle(rawclosedthrottle)
        coolant = b(4) - 55
        airtemperature = b(5) - 55
        volts = b(6) / 8
        pulsewidth = (b(7) + b(8) * 256) / 1000
        pulsewidth2 = (b(9) + b(10) * 256) / 1000
        injopentime = (b(11) + b(12) * 256) / 1000
        advance = (b(13) - 40) / 2
        dwell = (b(14) + b(15) * 256) / 1000
        idleduty = b(16) / 2
        duty1 = b(17) / 2
        duty2 = b(18) / 2
        oxy1 = b(19)
        oxy2 = b(20)
        afr1 = oxygenafr(oxy1)
        afr2 = oxygenafr(oxy2)
        deltaload = b(21)
        oxyadjust = (b(22) - 100) / 2
        oxytarget = 10 + b(23) * 0.0392
        airenrich = b(24)
        coolantenrich = b(25)
        enginestatus = b(26)
        enginestatus2 = b(27)
        enginestatus3 = b(28)
        rpmbin = b(29)
        loadbin = b(30)
        resetcauses = b(31)
        cranking = (b(26) And 1) <> 0
        aseactive = (b(26) And 2) <> 0
        clidle = (b(26) And 4) <> 0
        fanactive = (b(26) And 8) <> 0
        shift = (b(26) And 16) <> 0
        secondarymaps = (b(26) And 32) <> 0
        accelerating = (b(26) And 64) <> 0
        mapmode = (b(26) And 128) <> 0
        stagedactive = (b(27) And 1) <> 0
        closedthrottleactive = (b(27) And 2) <> 0
        openthrottleactive = (b(27) And 4) <> 0
        airconactive = (b(27) And 8) <> 0
        altitudeactive = (b(27) And 16) <> 0
        gotsensora = (b(27) And 32) <> 0
        gotsensorb = (b(27) And 64) <> 0
        aircooled = (b(27) And 128) <> 0
        sdcardfound = (b(28) And 1) <> 0
        SDloggingstatus = (b(28) And 2) <> 0
        por = b(31) And 1
        exr = (b(31) \ 2) And 1
        bor = (b(31) \ 4) And 1
        wdr = (b(31) \ 8) And 1
        jtr = (b(31) \ 16) And 1

        minmax(minrevs, maxrevs, rpm)
        minmax(closedthrottlemin, closedthrottlemax, rawclosedthrottle)
        minmax(tpsmin, tpsmax, tps)
        minmax(coolantmin, coolantmax, coolant)
        minmax(airtemperaturemin, airtemperaturemax, airtemperature)
        minmax(voltsmin, voltsmax, volts)
        minmax(pw1min, pw1max, pulsewidth)
        minmax(pw2min, pw2max, pulsewidth2)
        minmax(duty1min, duty1max, duty1)
        minmax(duty2min, duty2max, duty2)
        minmax(advancemin, advancemax, advance)
        If firstsample Or tpsraw > wotthrottle Then wotthrottle = tpsraw
        firstsample = False

        ' Secondary maps and map mode (bits 32 and 128) and the SD card flags show in the status bar.
        Dim panels As Integer = b(26) And 160 Or b(28) * 256
        If panels <> shownflags Then
            shownflags = panels
            BeginInvoke(New MethodInvoker(AddressOf sdimagechange))
            BeginInvoke(New MethodInvoker(AddressOf UpdateStatusBar))
        End If

        If loggingstatus Then
            SaveTextToFile(rpm.ToString(separatorFormat), tps.ToString("0.0", separatorFormat), coolant.ToString, airtemperature.ToString, oxy1.ToString, volts.ToString("0.00", separatorFormat), pulsewidth.ToString("0.000", separatorFormat), advance.ToString("0.0", separatorFormat), idleduty.ToString("0.0", separatorFormat))
        End If
    End Sub

    Private Sub minmax(ByRef low As Double, ByRef high As Double, ByVal value As Double)
        If firstsample Or value < low Then low = value
        If firstsample Or value > high Then high = value
    End Sub

    ''' <summary>
    ''' A raw throttle reading in percent between the closed and wide-open readings of the load
    ''' sensor setup, page5(34) and page5(35).
    ''' </summary>
    Private Function throttle(ByVal raw As Double) As Double
        If page5(35) <= page5(34) Then Return 0
        Return Math.Min(100, Math.Max(0, (raw - page5(34)) * 100 / (page5(35) - page5(34))))
    End Function

    ''' <summary>
    ''' The AFR an oxygen reading stands for: nbtable for a narrow band sensor (page3(45) = 0), 10 +
    ''' reading * 0.0392 for a wide band one.
    ''' </summary>
    Private Function oxygenafr(ByVal oxy As Integer) As Double
        If page3(45) = 1 Then Return 10 + oxy * 0.0392
        Return nbtable(Math.Min(oxy, 45))
    End Function

    ''' <summary>
    ''' The ECU did not answer: the port is closed, the status bar says so, a waiting SD read or
    ''' password is given up, and control goes back to 99 to connect again a second later.
    ''' </summary>
    Private Sub lostecu()
        Try
            m_CommPort.Close()
            memcardbusy = False
            lockstatus = 0
            control = 99
            BeginInvoke(New MethodInvoker(AddressOf UpdateSBDisCon))
            If showingconnectingform Then BeginInvoke(New MethodInvoker(AddressOf UpdateConnecting3))
        Catch
        End Try
        Thread.Sleep(1000)
    End Sub
End Class
