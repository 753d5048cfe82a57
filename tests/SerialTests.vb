''' <summary>
''' The serial link's jobs, through the main window against the ECU stand-in.
''' </summary>
Public Class SerialTests
    <Fact>
    Public Sub ConnectsAndReadsThePages()
        Using rig As New Rig()
            Assert.Contains("4 cylinder injection", rig.main.StatusBarPanel1.Text)
            Assert.Null(rig.Window(Of connecting)())
            ' The spinner is expected to show byte 162 of page 5 times 4 plus 4; for example, a
            ' byte of 2 gives 12.
            Dim resolution As mspb = rig.Open(Of mspb)(rig.main.MenuItem65)
            Assert.Equal(rig.ecu.pages(5)(162) * 4 + 4, CInt(resolution.NumericUpDown1.Value))
        End Using
    End Sub

    <Fact>
    Public Sub LiveValuesFollowTheEngine()
        Using rig As New Rig()
            Assert.NotNull(rig.Window(Of running)())
            rig.Until(Function() rpm > 1000 And tps > 10, 20)
            rig.Until(Function() rpm < 1000 And tps = 0, 20)
        End Using
    End Sub

    <Fact>
    Public Sub WriteChangesTheCalibrationUntilTheBurn()
        Using rig As New Rig()
            Dim setup As ctps = rig.Open(Of ctps)(rig.main.MenuItem17)
            setup.TextBox1.Text = "25"
            ' Button3 writes 25 into byte 34 of page 5 in the ECU's working page only; burned
            ' stays different and calchanged is set. Button4 then burns it and clears the flag.
            setup.Button3.PerformClick()
            rig.Served()
            Assert.Equal(25, CInt(rig.ecu.pages(5)(34)))
            Assert.NotEqual(25, CInt(rig.ecu.burned(5)(34)))
            Assert.True(calchanged)
            setup.Button4.PerformClick()
            rig.Served()
            Assert.Equal(25, CInt(rig.ecu.burned(5)(34)))
            Assert.False(calchanged)
        End Using
    End Sub

    <Fact>
    Public Sub SavedCalibrationLoadsBackAndIsBurned()
        Dim file As String = Rig.NewFile(".cal")
        Using rig As New Rig()
            rig.Answer(file)
            rig.Press(rig.main.ToolBarButton2)
            ' The file is complete at 127 lines, so the test waits for both its existence and its
            ' full length.
            rig.Until(Function() IO.File.Exists(file) AndAlso IO.File.ReadAllLines(file).Length = 127)
            Dim lines() As String = IO.File.ReadAllLines(file)
            Assert.Equal("MELDATO PERFORMANCE ELECTRONICS MAP V1.00", lines(0))
            lines(1) = "99" & lines(1).Substring(lines(1).IndexOf(" "))
            lines(127 - 14) = "7" & lines(127 - 14).Substring(lines(127 - 14).IndexOf(" "))
            IO.File.WriteAllLines(file, lines)
            rig.Answer(file, "Yes")
            rig.main.MenuItem27.PerformClick()
            ' Loading burns page by page; the test waits up to 30 s for page 8, then checks page
            ' 0.
            rig.Until(Function() rig.ecu.burned(8)(0) = 7, 30)
            Assert.Equal(99, CInt(rig.ecu.burned(0)(0)))
            rig.Until(Function() rig.Window(Of pleasewait)() Is Nothing)
        End Using
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub IncompatibleFileIsRefusedAndNothingBurned()
        Dim file As String = Rig.NewFile(".cal")
        IO.File.WriteAllText(file, "SOME OTHER MAP" & vbLf & "1 2 3" & vbLf)
        Using rig As New Rig()
            Dim kept() As Byte = CType(rig.ecu.burned(0).Clone(), Byte())
            ' The file path, "Yes" and "OK" answer the dialog and the two message boxes. The
            ' second box carries the refusal, after which the link must stay at 200 and page 0
            ' stay unburned.
            rig.Answer(file, "Yes", "OK")
            rig.Press(rig.main.ToolBarButton1)
            rig.Until(Function() rig.Said.Count = 2)
            Assert.Equal("This settings file is not compatible with your ECU", rig.Said(1))
            rig.Wait(1)
            Assert.Equal(200, rig.main.control)
            Assert.Equal(kept, rig.ecu.burned(0))
        End Using
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub PcLogStartsStopsAndStartsAgain()
        Dim first As String = Rig.NewFile(".csv")
        Dim second As String = Rig.NewFile(".csv")
        Using rig As New Rig()
            rig.Answer(first)
            ' Logs for 1.5 s, then checks the header, more than three rows and 11 fields per row.
            ' It logs again from the menu and reads that second log back in the viewer as a single
            ' log.
            rig.Press(rig.main.ToolBarButton12)
            rig.Until(Function() loggingstatus)
            rig.Wait(1.5)
            rig.Press(rig.main.ToolBarButton7)
            rig.Until(Function() Not loggingstatus)
            Dim rows() As String = IO.File.ReadAllLines(first)
            Assert.Equal("Log number,Time,RPM,Load,Engine temp,Air temp,Oxygen ADC,Voltage,Pulsewidth,Advance,Idle duty", rows(0))
            Assert.True(rows.Length > 3)
            Assert.Equal(11, rows(1).Split(","c).Length)
            rig.Answer(second)
            rig.main.MenuItem20.PerformClick()
            rig.Wait(1.5)
            Assert.True(loggingstatus)
            rig.main.MenuItem51.PerformClick()
            rig.Until(Function() Not loggingstatus)
            Assert.True(IO.File.ReadAllLines(second).Length > 3)
            rig.Press(rig.main.ToolBarButton4)
            rig.Until(Function() rig.Window(Of logging)() IsNot Nothing)
            rig.Answer(second)
            rig.Window(Of logging)().Button8.PerformClick()
            Assert.Equal("1", rig.Window(Of logging)().TextBox2.Text)
        End Using
        IO.File.Delete(first)
        IO.File.Delete(second)
    End Sub

    <Fact>
    Public Sub ExitAfterAChangeAsksToSave()
        Using rig As New Rig()
            Dim setup As ctps = rig.Open(Of ctps)(rig.main.MenuItem17)
            ' A write, even of unchanged text, marks the calibration changed, so closing asks to
            ' save; "No" answers it.
            setup.Button3.PerformClick()
            rig.Served()
            rig.Answer("No")
            rig.main.Close()
            Assert.Equal("Do you want to save these settings to your PC?", rig.Said(0))
        End Using
    End Sub

    <Fact>
    Public Sub LostEcuShowsNotConnectedAndReconnects()
        Using rig As New Rig()
            rig.StopEcu()
            rig.Until(Function() rig.main.StatusBarPanel1.Text = "Not connected to ECU")
            rig.StartEcu()
            rig.Until(Function() ecuonline And rig.main.control = 200, 20)
        End Using
    End Sub
End Class
