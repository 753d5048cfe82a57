' ECU stand-in: the engine it runs by itself, the sums it makes from its pages, its SD card and
' the calibration it starts with when no burned pages are kept. Page use: README.md.
Imports System.Collections.Generic
Imports System.Threading

''' <summary>
''' A small engine: it cranks for two seconds, then the throttle opens and closes every 20 seconds
''' and the engine speed follows it; the coolant warms up and the fan cools it. Every 50 ms the
''' ECU's sums turn that into its outputs from the pages: pulsewidth from the fuel map cell and the
''' corrections, advance from the ignition map cell, dwell, idle duty, AFR near the target map
''' with the oxygen feedback, status flags and the SD card's records.
''' </summary>
Public Class Engine
    Public Const Cylinders As Integer = 4
    Public card As New SdCard
    Private ReadOnly TEMPERATURE() As Double = {-20, 0, 20, 40, 60, 80}
    Private ReadOnly VOLTAGE() As Double = {6, 8, 10, 12, 14, 16}
    Private ReadOnly SPEED() As Double = {1000, 2000, 3000, 4000, 5000, 6000}
    Private ReadOnly DUTY() As Double = {0, 20, 40, 60, 80, 100}
    Private pages()() As Byte
    Private running As Boolean
    Private forcelog As Boolean
    Private time, rpm, tps, tpsbefore, revs As Double
    Private coolant As Double = 15
    Private oxyadjust, retard, idletrim As Double
    Private fanon, cutfuel As Boolean
    Private livebytes(31) As Byte

    Public Sub New(ByVal pages()() As Byte)
        Me.pages = pages
    End Sub

    Public Sub Start()
        running = True
        Dim t As New Thread(AddressOf Run)
        t.IsBackground = True
        t.Start()
    End Sub

    Public Sub Halt()
        running = False
    End Sub

    Private Sub Run()
        While running
            Advance(0.05)
            Thread.Sleep(50)
        End While
    End Sub

    ''' <summary>
    ''' Earlier drives: logs the engine wrote to its card before the tuner came, three seconds each.
    ''' </summary>
    Public Sub Drive(ByVal logs As Integer)
        For n As Integer = 1 To logs
            forcelog = True
            For k As Integer = 1 To 60
                Advance(0.05)
            Next
            forcelog = False
            For k As Integer = 1 To 20
                Advance(0.05)
            Next
        Next
    End Sub

    Public Function Live() As Byte()
        SyncLock livebytes
            Return CType(livebytes.Clone(), Byte())
        End SyncLock
    End Function

    ''' <summary>
    ''' The last 100 crank timings, 16 bits low byte first: a revolution in 0.016 ms ticks, and a
    ''' tooth of the wheel (page5(30) teeth) in 0.004 ms ticks; the speed wobbles between firings.
    ''' </summary>
    Public Sub CrankTimes(ByVal tdc() As Byte, ByVal tooth() As Byte)
        Dim teeth As Integer = Math.Max(1, CInt(pages(5)(30)))
        For i As Integer = 0 To 99
            Dim r As Double = rpm + 15 * Math.Sin(i * 0.9 + time * 3)
            Dim revolution As Double = 0
            If r > 1 Then revolution = 60000 / r
            Put16(tdc, i * 2, revolution / 0.016)
            Put16(tooth, i * 2, revolution / teeth / 0.004)
        Next
    End Sub

    ''' <summary>
    ''' A value as 16 bits, low byte first, at data(offset) and data(offset + 1).
    ''' </summary>
    Private Sub Put16(ByVal data() As Byte, ByVal offset As Integer, ByVal value As Double)
        Dim v As Integer = CInt(Limit(value, 0, 65535))
        data(offset) = CByte(v And 255)
        data(offset + 1) = CByte(v \ 256)
    End Sub

    ''' <summary>
    ''' Interpolates a six-site table of page bytes starting at index first over axis.
    ''' </summary>
    Private Function Table(ByVal page() As Byte, ByVal first As Integer, ByVal axis() As Double, ByVal x As Double) As Double
        If x <= axis(0) Then Return page(first)
        For i As Integer = 1 To 5
            If x <= axis(i) Then
                Return page(first + i - 1) + (CDbl(page(first + i)) - page(first + i - 1)) * (x - axis(i - 1)) / (axis(i) - axis(i - 1))
            End If
        Next
        Return page(first + 5)
    End Function

    Private Shared Function Limit(ByVal value As Double, ByVal low As Double, ByVal high As Double) As Double
        Return Math.Max(low, Math.Min(high, value))
    End Function

    Public Sub Advance(ByVal dt As Double)
        Dim p3() As Byte = pages(3)
        Dim p5() As Byte = pages(5)
        time += dt
        ' The driver: the starter for two seconds, then a throttle that opens and closes.
        Dim cranking As Boolean
        If time < 2 Then
            rpm = 200 + 30 * Math.Sin(time * 20)
            tps = 0
        Else
            tps = Math.Min(70, Math.Max(0, 210 * Math.Sin(2 * Math.PI * (time - 2) / 20)))
            Dim idle As Double = 850
            If p3(83) = 1 Then idle = p3(84) * 50
            If rpm >= p3(53) * 50 Or rpm >= p5(52) * 50 Then cutfuel = True
            If rpm <= p3(54) * 50 And rpm < p5(52) * 50 Then cutfuel = False
            If cutfuel Then
                rpm -= 3000 * dt
            Else
                rpm += (idle + tps * 60 - rpm) * Math.Min(1, 2 * dt)
            End If
            revs += rpm / 60 * dt
        End If
        cranking = rpm < p5(50) * 50
        ' The change of throttle over a tenth of a second.
        Dim deltaload As Double = Math.Max(0, (tps - tpsbefore) * 0.1 / dt)
        tpsbefore = tps

        ' Sensors as the ECU reads them.
        Dim tpsraw As Double = 20 + tps * 2.1
        Dim ecutps As Double = 0
        If p5(35) > p5(34) Then ecutps = Limit((tpsraw - p5(34)) * 100 / (p5(35) - p5(34)), 0, 100)
        If fanon Then
            coolant -= 0.5 * dt
        ElseIf coolant < 100 Then
            coolant += dt
        End If
        If p5(67) = 1 And coolant >= p5(68) - 55 Then fanon = True
        If p5(67) <> 1 Or coolant <= p5(69) - 55 Then fanon = False
        Dim airtemp As Double = 25 + 3 * Math.Sin(time / 30)
        Dim volts As Double = 14.1
        If cranking Then volts = 10.5
        Dim switchinput As Boolean = (time Mod 20) >= 10
        Dim aircon As Boolean = (time Mod 40) >= 20 And (time Mod 40) < 30

        ' The map cell.
        Dim rpmbin As Integer = 0
        For i As Integer = 0 To 17
            If rpm / 50 >= p5(141 + i) Then rpmbin = i
        Next
        Dim loadbin As Integer = 1
        For r As Integer = 1 To 12
            If ecutps >= p5(16 + r) Then loadbin = r
        Next
        If p5(85) <> 0 And ecutps < p5(17) Then loadbin = 0
        If p5(86) <> 0 And ecutps >= p5(28) Then loadbin = 13
        If p5(159) <> 0 Then loadbin = 0
        Dim cell As Integer = loadbin * 18 + rpmbin
        Dim secondary As Boolean = p5(76) = 1 And switchinput

        ' Idle valve.
        Dim closed As Boolean = tps < 1
        Dim airconactive As Boolean = aircon And rpm < p5(73) * 50 And ecutps < p5(74) / 2
        Dim clidle As Boolean = p3(93) = 1 And p3(83) = 1 And closed And Not cranking
        Dim idleduty As Double
        If cranking Then
            idleduty = p3(106) / 2
        Else
            idleduty = Table(p3, 86, TEMPERATURE, coolant) / 2
            If airconactive Then idleduty += p5(72) / 2
            Dim sincestart As Double = time - 2
            If p5(48) > 0 And sincestart < p5(48) / 10 Then
                idleduty += (p3(106) / 2 - idleduty) * (1 - sincestart / (p5(48) / 10))
            End If
            If clidle And Math.Abs(p3(84) * 50 - rpm) > p3(94) * 10 Then
                idletrim = Limit(idletrim + Math.Sign(p3(84) * 50 - rpm) * p3(95) / 2 * dt, -30, 30)
            End If
            If Not clidle Then idletrim = Math.Max(0, Math.Abs(idletrim) - p3(92) / 2 * dt) * Math.Sign(idletrim)
            idleduty = Limit(idleduty + idletrim, 0, 100)
        End If

        ' Fuel.
        Dim injres As Double = p5(162) * 4 + 4
        Dim opening As Double = Table(p3, 55, VOLTAGE, volts) * 0.064
        Dim warm As Double = Table(p3, 24, TEMPERATURE, coolant)
        Dim aircorrection As Double = Table(p3, 36, TEMPERATURE, airtemp)
        Dim sincerun As Double = time - 2
        Dim aseactive As Boolean = Not cranking And sincerun >= 0 And sincerun < p5(47)
        Dim ase As Double = 0
        If aseactive Then ase = Table(p5, 41, TEMPERATURE, coolant) * (1 - sincerun / p5(47))
        Dim altitude As Double = 1
        If p5(65) = 1 Then altitude = 1 - p5(66) / 200
        Dim idlefuel As Double = 1
        If closed Then idlefuel = Table(p3, 30, TEMPERATURE, coolant) / 100
        Dim accelerating As Boolean = deltaload > 0 And deltaload >= p3(219)
        Dim transient As Double = 0
        If accelerating Then
            Dim k As Integer = 0
            For i As Integer = 1 To 4
                If deltaload >= p3(219 + i) Then k = i
            Next
            transient = p3(224 + k) * 0.064 * Table(p3, 61, SPEED, rpm) / 200
        End If
        Dim fuelmap() As Byte = pages(0)
        Dim sparkmap() As Byte = pages(1)
        If secondary Then
            fuelmap = pages(7)
            sparkmap = pages(6)
        End If
        Dim crankpw As Double = Table(p3, 11, TEMPERATURE, coolant) * 0.064 * Table(p3, 18, TEMPERATURE, coolant) / 100
        Dim pw As Double = fuelmap(cell) * injres / 1000 * (1 + warm / 100) * aircorrection / 100 * (1 + ase / 100) * altitude * idlefuel * (1 + Table(p3, 96, DUTY, idleduty) / 100) * (1 + oxyadjust / 100) + transient
        If Not cranking And p5(40) > 0 And revs < p5(40) Then pw = Math.Max(pw, crankpw * (1 - revs / p5(40)))
        If cranking Then
            pw = crankpw
            If ecutps > p3(17) / 2 Then pw = 0
        End If
        If cutfuel Then pw = 0
        If pw > 0 Then pw += opening

        ' Ignition.
        Dim advance As Double = (sparkmap(cell) - 40) / 2 + (Table(p3, 69, TEMPERATURE, coolant) - 40) / 2 + (Table(p3, 75, TEMPERATURE, airtemp) - 40) / 2
        If accelerating Then
            retard = p3(81) / 2
        Else
            retard = Math.Max(0, retard - p3(82) / 2 * rpm / 120 * dt)
        End If
        advance -= retard
        If rpm >= p5(51) * 50 Then advance -= 10
        If p3(102) = 1 And closed Then advance += Limit((p3(103) * 50 - rpm) / 100 * p3(104) / 2, -p3(105) / 2, p3(105) / 2)
        If cranking Then advance = (p5(49) - 40) / 2
        Dim dwell As Double = Table(p5, 53, SPEED, rpm) * 0.064 * Table(p5, 59, VOLTAGE, volts) / 100

        ' The mixture the exhaust shows, and the oxygen feedback.
        Dim target As Double = 10 + pages(8)(cell) * 0.0392
        Dim actual As Double = target + 0.4 * Math.Sin(0.5 * time) - target * oxyadjust / 100
        Dim feedback As Boolean = p3(47) = 1 And Not cranking And rpm >= p3(48) * 50 And rpm <= p3(49) * 50 And ecutps <= p3(50) / 2
        If feedback Then
            oxyadjust = Limit(oxyadjust + Math.Sign(actual - target) * p3(52) / 2 * dt * 10, -p3(51) / 2, p3(51) / 2)
        Else
            oxyadjust = 0
        End If
        Dim oxy As Double
        If p3(45) = 1 Then
            oxy = (actual - 10) / 0.0392
        Else
            oxy = (0.1 + 0.8 / (1 + Math.Exp((actual - 14.7) * 4))) * 51
        End If
        oxy = Limit(oxy, 0, 255)

        Dim status As Integer = 0
        If cranking Then status += 1
        If aseactive Then status += 2
        If clidle Then status += 4
        If fanon Then status += 8
        If p5(70) = 1 And rpm >= p5(71) * 50 Then status += 16
        If secondary Then status += 32
        If accelerating Then status += 64
        If p5(159) <> 0 Then status += 128
        Dim status2 As Integer = 0
        If p5(36) = 1 And (closed Xor p5(37) = 1) Then status2 += 2
        If p5(38) = 1 And (tps > 65 Xor p5(39) = 1) Then status2 += 4
        If airconactive Then status2 += 8
        If p5(65) = 1 Then status2 += 16
        If rpm > 50 Then status2 += 96

        ' The SD card: a log runs while its start condition holds.
        Dim wantlog As Boolean = forcelog Or (p5(78) = 1 And ((p5(79) = 0 And rpm > p5(80) * 50) Or (p5(79) = 1 And switchinput)))
        If wantlog And Not card.logging Then card.StartLog(p5(162))
        If Not wantlog And card.logging Then card.EndLog()
        Dim pwhigh As Integer = CInt(Math.Floor(pw / (injres / 1000)))
        Dim pwlow As Double = Limit((pw - pwhigh * injres / 1000) / 0.064, 0, 255)
        If card.logging Then
            card.Tick(dt, Math.Max(1, CInt(p5(81))), New Byte() {0, CByte(Limit(rpm / 50, 0, 255)), CByte(ecutps), CByte(Limit(coolant + 55, 0, 255)),
                CByte(Limit(airtemp + 55, 0, 255)), CByte(oxy), CByte(pwlow), CByte(Limit(pwhigh, 0, 255)), CByte(Limit(advance * 2 + 40, 0, 255)),
                CByte(idleduty * 2), CByte(Limit(volts * 8, 0, 255))})
        End If

        SyncLock livebytes
            livebytes(2) = CByte(tpsraw)
            livebytes(3) = 20
            livebytes(4) = CByte(Limit(coolant + 55, 0, 255))
            livebytes(5) = CByte(Limit(airtemp + 55, 0, 255))
            livebytes(6) = CByte(Limit(volts * 8, 0, 255))
            Put16(livebytes, 0, rpm)
            Put16(livebytes, 7, pw * 1000)
            Put16(livebytes, 9, 0)
            Put16(livebytes, 11, opening * 1000)
            livebytes(13) = CByte(Limit(advance * 2 + 40, 0, 255))
            Put16(livebytes, 14, dwell * 1000)
            livebytes(16) = CByte(Limit(idleduty * 2, 0, 255))
            livebytes(17) = CByte(Limit(pw * rpm / 1200 * 2, 0, 255))
            livebytes(18) = 0
            livebytes(19) = 0
            livebytes(20) = 0
            livebytes(19 + p3(46) Mod 2) = CByte(oxy)
            livebytes(21) = CByte(Limit(deltaload, 0, 255))
            livebytes(22) = CByte(Limit(oxyadjust * 2 + 100, 0, 255))
            livebytes(23) = CByte(Limit((target - 10) / 0.0392, 0, 255))
            livebytes(24) = CByte(Limit(aircorrection, 0, 255))
            livebytes(25) = CByte(Limit(warm, 0, 255))
            livebytes(26) = CByte(status)
            livebytes(27) = CByte(status2)
            livebytes(28) = CByte(1 + If(card.logging, 2, 0))
            livebytes(29) = CByte(rpmbin)
            livebytes(30) = CByte(loadbin)
            livebytes(31) = 1
        End SyncLock
    End Sub
End Class

''' <summary>
''' The ECU's SD card, in the layout the tuner's card download decodes. Block 0 holds in bytes 1 - 3
''' the address of the first free block (addresses count 256 bytes, so block n is at 2n). Each
''' data block holds its log number (byte 0), the injector resolution code (byte 1) and 20 records
''' of 25 bytes from byte 12: time (hundredths within a tenth of a second), rpm / 50, load %,
''' coolant + 55, air + 55, oxygen ADC, pulsewidth in 0.064 ms and in injector steps, advance * 2 +
''' 40, idle duty * 2, volts * 8. A log's last, unfilled block is dropped.
''' </summary>
Public Class SdCard
    Public logging As Boolean
    Private blocks As New List(Of Byte())
    Private building() As Byte
    Private records, lognumber, ticks, nextrecord As Integer
    Private injcode As Byte

    Public Sub StartLog(ByVal code As Byte)
        SyncLock blocks
            logging = True
            injcode = code
            lognumber = 0
            If blocks.Count > 0 Then lognumber = blocks(blocks.Count - 1)(0) + 1
            ticks = 0
            nextrecord = 0
            building = Nothing
            records = 0
        End SyncLock
    End Sub

    Public Sub EndLog()
        logging = False
    End Sub

    ''' <summary>
    ''' dt seconds of logging, a record every interval hundredths.
    ''' </summary>
    Public Sub Tick(ByVal dt As Double, ByVal interval As Integer, ByVal record() As Byte)
        SyncLock blocks
            ticks += CInt(dt * 100)
            While nextrecord <= ticks
                If building Is Nothing Then
                    building = New Byte(511) {}
                    building(0) = CByte(lognumber)
                    building(1) = injcode
                    records = 0
                End If
                record(0) = CByte(nextrecord Mod 10)
                Array.Copy(record, 0, building, 12 + records * 25, record.Length)
                records += 1
                If records = 20 Then
                    blocks.Add(building)
                    building = Nothing
                End If
                nextrecord += interval
            End While
        End SyncLock
    End Sub

    Public Function Block(ByVal n As Integer) As Byte()
        SyncLock blocks
            Dim data(511) As Byte
            If n = 0 Then
                Dim free As Integer = (blocks.Count + 1) * 2
                data(1) = CByte(free \ 65536)
                data(2) = CByte((free \ 256) And 255)
                data(3) = CByte(free And 255)
            ElseIf n <= blocks.Count Then
                Array.Copy(blocks(n - 1), data, 512)
            End If
            Return data
        End SyncLock
    End Function

    Public Sub [Erase]()
        SyncLock blocks
            blocks.Clear()
            building = Nothing
        End SyncLock
    End Sub
End Class

''' <summary>
''' The calibration the ECU starts with when no burned pages are kept: maps that rise with speed
''' and load, and the settings in the README's page table.
''' </summary>
Public Module Calibration
    Public Sub Fill(ByVal pages()() As Byte)
        For row As Integer = 0 To 13
            For col As Integer = 0 To 17
                Dim cell As Integer = row * 18 + col
                pages(0)(cell) = CByte(40 + row * 9 + col * 2)
                pages(1)(cell) = CByte((10 + col * 1.5 - row * 0.8) * 2 + 40)
                pages(6)(cell) = CByte((8 + col * 1.5 - row * 0.8) * 2 + 40)
                pages(7)(cell) = CByte((40 + row * 9 + col * 2) * 1.1)
                pages(8)(cell) = CByte((14.7 - row * 0.17 - 10) / 0.0392)
            Next
        Next
        Dim p3() As Byte = pages(3)
        Dim p5() As Byte = pages(5)
        Dim page3 As Integer()() = {
            New Integer() {10, 50}, New Integer() {11, 188, 156, 125, 94, 78, 62}, New Integer() {17, 160},
            New Integer() {18, 100, 100, 100, 100, 100, 100}, New Integer() {24, 40, 30, 20, 10, 0, 0},
            New Integer() {30, 100, 100, 100, 100, 100, 100}, New Integer() {36, 105, 102, 100, 98, 96, 94},
            New Integer() {42, 135, 80, 40}, New Integer() {45, 1, 0}, New Integer() {47, 1, 30, 80, 140, 20, 2},
            New Integer() {53, 130, 126}, New Integer() {55, 23, 19, 16, 14, 12, 11}, New Integer() {61, 200, 200, 180, 160, 140, 120},
            New Integer() {67, 0, 10}, New Integer() {69, 50, 46, 42, 40, 40, 38}, New Integer() {75, 44, 42, 40, 40, 38, 36},
            New Integer() {81, 8, 2}, New Integer() {83, 1, 18, 20}, New Integer() {86, 120, 110, 90, 70, 60, 50},
            New Integer() {92, 2}, New Integer() {93, 1, 5, 4}, New Integer() {96, 0, 2, 4, 6, 8, 10},
            New Integer() {102, 0, 18, 4, 10}, New Integer() {106, 100}, New Integer() {219, 5, 10, 15, 20, 25, 10, 15, 20, 25, 30}}
        Dim page5 As Integer()() = {
            New Integer() {2, 10, 20, 30, 40, 50, 60, 70, 80, 90, 100, 110, 120, 130, 140, 150},
            New Integer() {17, 5, 10, 15, 20, 30, 40, 50, 60, 70, 80, 90, 95},
            New Integer() {30, 36, 5, 0, 60, 20, 230, 1, 0, 1, 0, 30, 60, 45, 30, 20, 10, 5, 20, 30, 60, 8, 120, 130,
                           62, 56, 50, 47, 44, 41, 150, 130, 110, 100, 95, 90, 0, 10, 1, 150, 143, 1, 120, 20, 80, 160},
            New Integer() {76, 0, 0, 0, 0, 20, 5}, New Integer() {85, 1, 1},
            New Integer() {141, 10, 15, 20, 25, 30, 40, 50, 60, 70, 80, 90, 100, 110, 120, 130, 140, 150, 160},
            New Integer() {162, 15}}
        For Each run As Integer() In page3
            For i As Integer = 1 To run.Length - 1
                p3(run(0) + i - 1) = CByte(run(i))
            Next
        Next
        For Each run As Integer() In page5
            For i As Integer = 1 To run.Length - 1
                p5(run(0) + i - 1) = CByte(run(i))
            Next
        Next
    End Sub
End Module
