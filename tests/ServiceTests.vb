''' <summary>
''' The ECU services: crank sensor diagnostics, the SD card and the password.
''' </summary>
Public Class ServiceTests
    <Fact>
    Public Sub CrankTimingsFollowTheEngineAndExport()
        ' The path is made before the rig so it can be deleted after the Using block has disposed
        ' the rig.
        Dim file As String = Rig.NewFile(".txt")
        Using rig As New Rig()
            Dim crank As crankdiagnostics = rig.Open(Of crankdiagnostics)(rig.main.MenuItem89)
            ' The timings are only compared once the engine turns faster than 300 rpm.
            rig.Until(Function() rpm > 300)
            crank.Button1.PerformClick()
            Dim first As String = crank.TextBox1.Text
            Dim lines() As String = first.Split(ControlChars.Lf)
            ' Page 9 holds the tick count low byte first: bytes 100 and 0 give 100 ticks, which at
            ' 0.016 ms per tick is 1.600 and must appear on the second line of the text.
            Dim ticks As Integer = rig.ecu.pages(9)(0) + rig.ecu.pages(9)(1) * 256
            Assert.Contains((ticks * 0.016).ToString("n3"), lines(1))
            Dim before As Double = rpm
            ' The click after this wait must produce different text, so the engine speed has to
            ' move more than 200 rpm from the first reading.
            rig.Until(Function() Math.Abs(rpm - before) > 200, 20)
            crank.Button1.PerformClick()
            Assert.NotEqual(first, crank.TextBox1.Text)
            ' The answer is queued before the click that asks for the file name.
            rig.Answer(file)
            crank.Button2.PerformClick()
            ' The export is awaited until the file exists and holds exactly the text in the box.
            rig.Until(Function() IO.File.Exists(file) AndAlso IO.File.ReadAllText(file) = crank.TextBox1.Text)
        End Using
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub CrankTimingsWithoutEcuListThePagesAtOnce()
        ' With no ECU connected, the window lists the page9 values that the test sets directly.
        Using rig As New Rig(connect:=False)
            ' Bytes 100 and 0 give 100 ticks, so 100 × 0.016 = 1.6 ms, shown zero-padded as
            ' "0001.600 ms".
            page9(0) = 100
            page9(1) = 0
            Dim crank As crankdiagnostics = rig.Open(Of crankdiagnostics)(rig.main.MenuItem89)
            crank.Button1.PerformClick()
            Assert.Contains("0001.600 ms", crank.TextBox1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SdCardShowsBlocksDownloadsAndErases()
        Dim download As String = Rig.NewFile(".csv")
        ' A second file receives the download made after the erase.
        Dim empty As String = Rig.NewFile(".csv")
        Using rig As New Rig()
            Dim card As readsd = rig.Open(Of readsd)(rig.main.MenuItem10)
            Assert.Equal("Card ready...", card.Label1.Text)
            card.TextBox1.Text = "1"
            card.Button1.PerformClick()
            ' Each byte in the dump takes three characters ("XX "), so byte 12 starts at 12 × 3 =
            ' 36, and five characters cover bytes 12 and 13.
            Assert.Equal(rig.ecu.engine.card.Block(1)(12).ToString("X2") & " " & rig.ecu.engine.card.Block(1)(13).ToString("X2"), card.TextBox2.Text.Substring(36, 5))

            rig.Answer(download)
            card.Button2.PerformClick()
            ' The button reads Cancel while a download runs, so waiting for Cancel and then
            ' Download proves that the download both started and finished.
            rig.Until(Function() card.Button2.Text = "Cancel")
            rig.Until(Function() card.Button2.Text = "Download", 30)
            Dim rows() As String = IO.File.ReadAllLines(download)
            Assert.Equal("Log number,Time,RPM,Load,Engine temp,Air temp,Oxygen ADC,Voltage,Pulsewidth,Advance,Idle duty", rows(0))
            ' The file must hold 181 rows: the header plus 3 × 60 records, with the last record's
            ' log number 2.
            Assert.Equal(3 * 60 + 1, rows.Length)
            Assert.Equal("2", rows(rows.Length - 1).Split(","c)(0))
            ' rows(2) is the second record, and its time column must read 0.05.
            Assert.Equal("0.05", rows(2).Split(","c)(1))

            ' The log viewer is given the same downloaded file and must count three logs in it.
            Dim viewer As logging = rig.Open(Of logging)(rig.main.MenuItem52)
            rig.Answer(download)
            viewer.Button8.PerformClick()
            Assert.Equal("3", viewer.TextBox2.Text)

            ' "Yes" answers the erase confirmation that Button3 raises.
            rig.Answer("Yes")
            card.Button3.PerformClick()
            rig.Until(Function() card.Label1.Text.StartsWith("Erasing"))
            ' Download must be enabled again before the empty card is read.
            rig.Until(Function() card.Label1.Text = "Card ready..." And card.Button2.Enabled, 10)
            rig.Answer(empty)
            card.Button2.PerformClick()
            rig.Until(Function() card.Button2.Text = "Cancel")
            rig.Until(Function() card.Button2.Text = "Download", 30)
            ' After the erase, the download holds only the header row.
            Assert.Single(IO.File.ReadAllLines(empty))
        End Using
        IO.File.Delete(download)
        IO.File.Delete(empty)
    End Sub

    <Fact>
    Public Sub PasswordLocksTheEcuAfterItRestarts()
        Using rig As New Rig()
            Dim setup As passwordsetup = rig.Open(Of passwordsetup)(rig.main.MenuItem94)
            setup.TextBox1.Text = "123456"
            setup.Button1.PerformClick()
            ' Served waits until the rig has handled the sent request, so the burned page can be
            ' checked.
            rig.Served()
            ' Page 5 byte 92 must be burned as 6 after the six-digit password is set.
            Assert.Equal(6, CInt(rig.ecu.burned(5)(92)))

            ' The lock only shows once the ECU restarts, which brings up the password window while
            ' the ECU stays offline.
            rig.StopEcu()
            rig.StartEcu()
            Dim entry As passwordenter = Nothing
            rig.Until(Function() rig.Window(Of passwordenter)() IsNot Nothing, 20)
            entry = rig.Window(Of passwordenter)()
            Assert.False(ecuonline)
            entry.TextBox1.Text = "111111"
            entry.Button1.PerformClick()
            rig.Until(Function() rig.Window(Of passwordenter)() IsNot Nothing)
            ' The one-second pause gives a late connection time to appear before ecuonline is
            ' checked.
            rig.Wait(1)
            Assert.False(ecuonline)
            Assert.True(rig.ecu.locked)

            rig.Window(Of passwordenter)().TextBox1.Text = "123456"
            rig.Window(Of passwordenter)().Button1.PerformClick()
            ' The right password must bring the ECU online with main.control at 200.
            rig.Until(Function() ecuonline And rig.main.control = 200, 20)

            setup = rig.Open(Of passwordsetup)(rig.main.MenuItem94)
            Assert.Equal("123456", setup.TextBox1.Text)
            setup.TextBox1.Text = "000000"
            setup.Button1.PerformClick()
            rig.Served()
            rig.StopEcu()
            rig.StartEcu()
            Assert.False(rig.ecu.locked)
        End Using
    End Sub
End Class
