' Sets up the main MDI window and acts as the hub between the tuning child windows, the status bar
' and a background serial thread. Form1_Load fixes the number culture, fills lookup tables, reads
' local settings, builds the status icons, opens the default windows and only then starts the
' serial thread. Child forms are kept one at a time by a "showing" flag that their closed event
' clears, and their write and burn events only store a numeric request in the shared control
' field. Calibration pages are sent to the ECU by burnpage, and PC logging writes CSV rows through
' logout.
Imports System.Threading
Imports System.Windows.Forms.Form
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO.Ports
Imports System.Exception
Imports System.Math
Imports System.Drawing
Imports System.IO

Partial Public Class Form1

    Inherits System.Windows.Forms.Form

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' When the current culture uses a comma as decimal separator, the whole thread switches to
        ' en-US, so numbers are parsed and formatted with a point; other cultures are left
        ' unchanged.
        If System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator = "," Then
            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
            separatorFormat.NumberDecimalSeparator = "."
        End If

        ' Fills a 46-entry table from index 45 down to 0; values never decrease as the index
        ' falls, and indices 0 and 1 share the same top value.
        nbtable(45) = 10.5
        nbtable(44) = 11.5
        nbtable(43) = 12.1
        nbtable(42) = 12.4
        nbtable(41) = 12.8
        nbtable(40) = 13.1
        nbtable(39) = 13.4
        nbtable(38) = 13.6
        nbtable(37) = 13.8
        nbtable(36) = 13.9
        nbtable(35) = 14.1
        nbtable(34) = 14.2
        nbtable(33) = 14.3
        nbtable(32) = 14.4
        nbtable(31) = 14.4
        nbtable(30) = 14.4
        nbtable(29) = 14.5
        nbtable(28) = 14.5
        nbtable(27) = 14.5
        nbtable(26) = 14.6
        nbtable(25) = 14.6
        nbtable(24) = 14.6
        nbtable(23) = 14.6
        nbtable(22) = 14.6
        nbtable(21) = 14.6
        nbtable(20) = 14.7
        nbtable(19) = 14.7
        nbtable(18) = 14.7
        nbtable(17) = 14.7
        nbtable(16) = 14.7
        nbtable(15) = 14.8
        nbtable(14) = 14.8
        nbtable(13) = 14.8
        nbtable(12) = 14.8
        nbtable(11) = 14.9
        nbtable(10) = 15.0
        nbtable(9) = 15.2
        nbtable(8) = 15.4
        nbtable(7) = 15.6
        nbtable(6) = 15.8
        nbtable(5) = 16.0
        nbtable(4) = 16.3
        nbtable(3) = 17.0
        nbtable(2) = 18.0
        nbtable(1) = 20.0
        nbtable(0) = 20.0

        'set the default password to zero
        password(0) = 0
        ' All six password entries start at zero until something else replaces them.
        password(1) = 0
        password(2) = 0
        password(3) = 0
        password(4) = 0
        password(5) = 0
        'load temp setting, and keys, from localsettings.cfg

        Try
            ' The file holds label lines followed by value lines, so each value read is preceded
            ' by a ReadLine that skips its label.
            Dim sr As New System.IO.StreamReader(path & "\localsettings.cfg")
            Dim Burst As String
            sr.ReadLine()
            Burst = sr.ReadLine
            ' Only an exact "C" selects Celsius; any other text, or Nothing at end of file, gives
            ' False.
            If Burst = "C" Then
                celsius = True
            Else
                celsius = False
            End If
            sr.ReadLine()
            Burst = sr.ReadLine
            ' CInt throws on text that is not a number, which lands in the Catch below; celsius is
            ' already set by then, but upkey and downkey keep their earlier values.
            upkey = CInt(Burst)
            sr.ReadLine()
            Burst = sr.ReadLine
            downkey = CInt(Burst)

            sr.Close()
        Catch
            ' Any failure to open or parse the file only shows this message, and loading carries
            ' on with default settings.
            MsgBox("Can't locate locality settings file")
        End Try

        'load loading bitmap

        loadface = New TextureBrush(New Bitmap(path & "/images/loadface.gif"))
        ' The calibration starts unmodified, so status panel 2 first draws "Calibration OK".
        calchanged = False

        ' Icons are built once from fixed image-list slots and must exist before UpdateSBDisCon
        ' uses them.
        connectedicon = Icon.FromHandle(New Bitmap(ImageList1.Images.Item(12)).GetHicon())
        notconnectedicon = Icon.FromHandle(New Bitmap(ImageList1.Images.Item(14)).GetHicon())
        sdnoicon = Icon.FromHandle(New Bitmap(ImageList2.Images.Item(0)).GetHicon())
        sdyesicon = Icon.FromHandle(New Bitmap(ImageList2.Images.Item(1)).GetHicon())
        ' Shows the disconnected state before the serial thread starts.
        UpdateSBDisCon()


        defaultdisplay()

        'start the serial thread
        t = New Thread(AddressOf serialcomms)
        ' A background thread does not keep the process alive after the main form closes.
        t.IsBackground = True
        t.Start()


    End Sub

    Private Sub defaultdisplay()
        'create all windows needed, arrange them and put them on bottom of Z order
        ShowDash()
        ' The windows must exist before the lines below set their positions.
        showinputstext()
        showoutputstextform()


        ' Fixed pixel positions: two windows in the top row, the outputs window below them at 255.
        RuntimeDisplay.Top = 5
        RuntimeDisplay.Left = 5
        outputstextform.Top = 255
        outputstextform.Left = 5
        RealTimeDisplay.Top = 5
        RealTimeDisplay.Left = 248
        RealTimeDisplay.Focus()


    End Sub
    Private Sub closedconnecting() Handles connectingform.closedform
        ' Clearing the flag makes the next UpdateConnecting build a fresh window instead of
        ' bringing a closed one to front.
        showingconnectingform = False
    End Sub
    Private Sub UpdateConnecting()

        ' Only one progress window exists at a time; a repeat call just brings it forward.
        If showingconnectingform = False Then
            connectingform = New connecting

            connectingform.MdiParent = Me
            connectingform.Show()
            showingconnectingform = True

            ' Panel2 is a progress bar, and zero width means no progress yet.
            connectingform.Panel2.Width = 0

        Else
            connectingform.BringToFront()
        End If

    End Sub
    Private Sub UpdateConnecting2()
        ' Each call adds 35 pixels, capped at 280: from 0 it takes eight calls (35, 70, ... 280),
        ' and later calls change nothing.
        If connectingform.Panel2.Width < 280 Then
            connectingform.Panel2.Width = connectingform.Panel2.Width + 35
        End If

    End Sub
    Private Sub UpdateConnecting3()
        ' Takes one last progress step before closing the window.
        If connectingform.Panel2.Width < 280 Then
            connectingform.Panel2.Width = connectingform.Panel2.Width + 35
        End If
        connectingform.Close()

    End Sub


    Private Sub SaveTextToFile(ByVal a1 As String, ByVal a2 As String, ByVal a3 As String, ByVal a4 As String, ByVal a5 As String, ByVal a6 As String, ByVal b1 As String, ByVal b2 As String, ByVal b3 As String)

        Try
            Dim t1 As System.TimeSpan
            ' Time column is seconds since start_time, which MenuItem20 resets when a log starts.
            t1 = DateTime.Now.Subtract(start_time)
            Dim data As String
            ' The first column is always 0, followed by time and nine values, giving the eleven
            ' columns of the header that MenuItem20 writes.
            data = "0,"
            ' Two decimals, so 3.456 seconds becomes "3.46"; the Load culture switch keeps the
            ' separator a point on comma cultures.
            data = data & t1.TotalSeconds.ToString("0.00") & ","
            data = data & a1 & ","
            data = data & a2 & ","
            data = data & a3 & ","
            data = data & a4 & ","
            data = data & a5 & ","
            data = data & a6 & ","
            data = data & b1 & ","
            data = data & b2 & ","
            data = data & b3
            ' If logout is Nothing or already closed, the exception is swallowed and the row is
            ' dropped without notice.
            logout.WriteLine(data)

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Returns the binary digits of DeciValue, most significant first, padded to a multiple of 8
    ''' bits.
    ''' </summary>
    Public Function DecToBin(ByVal DeciValue As Long, Optional ByVal NoOfBits As Integer = 8) As String
        'if the decimal number is too big to convert to "NoOfBits" binary bits..
        While DeciValue > (2 ^ NoOfBits) - 1
            ' Widens in 8-bit steps until the value fits: 300 exceeds 255, so 16 bits are used;
            ' negative values never enter the loop and stay at 8 bits.
            NoOfBits += 8
        End While

        'this will store our binary number
        Dim sBin As String = Nothing


        ' sBin starts as Nothing, which concatenates as empty text.
        For i As Integer = 0 To NoOfBits - 1

            ' Masking with 2^i leaves 0 or 2^i, and dividing gives 0 or 1; prepending builds the
            ' string right to left, so 5 gives "00000101".
            sBin = ((DeciValue And 2 ^ i) / (2 ^ i)) & sBin


        Next

        Return sBin

    End Function

    Private Sub UpdateStatusBar()
        ' Invalidating makes the owner-drawn panels repaint through StatusBar1_DrawItem with the
        ' current flags.
        StatusBar1.Invalidate()
    End Sub
    Private Sub updatefirmsb()
        StatusBarPanel1.Text = "Connected to ECU - Updating firmware..."
        StatusBarPanel1.Icon = connectedicon
    End Sub
    Private Sub UpdateSBConnected()
        StatusBarPanel1.Text = "Connected to ECU - MELDATO Performance " & numcyls & " cylinder injection"
        StatusBarPanel1.Icon = connectedicon
        ' Sets ecuonline as well as the display, so other code can test the link state.
        ecuonline = True

    End Sub
    Private Sub UpdateSBDisCon()
        ' While firmware is updating, the status bar and ecuonline are left unchanged.
        If firmwareupdating = False Then
            StatusBarPanel1.Icon = notconnectedicon
            StatusBarPanel1.Text = "Not connected to ECU"
            StatusBarPanel6.Icon = sdnoicon
            ecuonline = False
        End If


    End Sub
    Private Sub sdimagechange()
        ' Panel 6 shows only an icon, chosen by sdcardfound.
        If sdcardfound = False Then
            StatusBarPanel6.Icon = sdnoicon
        Else
            StatusBarPanel6.Icon = sdyesicon
        End If
    End Sub

    Private Sub showpwentry()
        ' Same single-instance pattern as the other child windows, using showingpasswordentry.
        If showingpasswordentry = False Then
            passwordentryform = New passwordenter

            passwordentryform.MdiParent = Me
            passwordentryform.Show()
            showingpasswordentry = True

        Else
            passwordentryform.BringToFront()

        End If
    End Sub
    Private Sub CopySerial()

    End Sub
    Private Sub checkpage(ByVal requestedpage As Integer)
        ' changedcalib is reset to -1 on every call, whatever happens next.
        changedcalib = -1
        ' A page is written only when the calibration has changed and a different page is
        ' requested, e.g. currentpage 2, requestedpage 5, calchanged True sends burnpage("C", 2).
        If calchanged Then
            If requestedpage = currentpage Then

            Else
                ' Pages 0 to 8 map to the command letters "A" to "I"; any other currentpage writes
                ' nothing.
                If currentpage = 0 Then
                    burnpage("A", 0)
                ElseIf currentpage = 1 Then
                    burnpage("B", 1)
                ElseIf currentpage = 2 Then
                    burnpage("C", 2)
                ElseIf currentpage = 3 Then
                    burnpage("D", 3)
                ElseIf currentpage = 4 Then
                    burnpage("E", 4)
                ElseIf currentpage = 5 Then
                    burnpage("F", 5)
                ElseIf currentpage = 6 Then
                    burnpage("G", 6)
                ElseIf currentpage = 7 Then
                    burnpage("H", 7)
                ElseIf currentpage = 8 Then
                    burnpage("I", 8)
                End If
            End If
        End If
    End Sub
    Private Sub burnpage(ByVal S As String, ByVal P As Integer)
        'should write the specified page
        m_CommPort.Write(System.Text.Encoding.ASCII.GetBytes(S))
        m_CommPort.Read(1)
        ' currentpage follows the page just selected, so checkpage compares later requests against
        ' it.
        currentpage = P
        m_CommPort.Write(System.Text.Encoding.ASCII.GetBytes("w"))

        Dim sendchar As Byte
        ' Indexes 0 to 255 send exactly 256 bytes, so each page array must hold at least that
        ' many.
        For i As Integer = 0 To 255
            If P = 0 Then
                sendchar = page0(i)
            ElseIf P = 1 Then
                sendchar = page1(i)
            ElseIf P = 2 Then
                sendchar = page2(i)
            ElseIf P = 3 Then
                sendchar = page3(i)
            ElseIf P = 4 Then
                sendchar = page4(i)
            ElseIf P = 5 Then
                sendchar = page5(i)
            ElseIf P = 6 Then
                sendchar = page6(i)
            ElseIf P = 7 Then
                sendchar = page7(i)
            ElseIf P = 8 Then
                sendchar = page8(i)
            End If
            ' Each byte is written as its own one-element array.
            Dim burstwrite(0) As Byte
            burstwrite(0) = sendchar
            Dim ba() As Byte = burstwrite
            m_CommPort.Write(ba)
        Next
        m_CommPort.Write(System.Text.Encoding.ASCII.GetBytes("b"))

        m_CommPort.Read(1)

    End Sub
    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        ' Text is centred both ways inside each owner-drawn panel.
        Dim sf As StringFormat = New StringFormat
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center

        Dim sbp As StatusBarPanel = sbdevent.Panel


        ' Panels 2, 3, 7, 4 and 5 each show one of two texts from a single flag: the plain state
        ' on the bar's own background, the other state on a salmon fill.
        If sbp Is StatusBarPanel2 Then
            Dim g As Graphics = sbdevent.Graphics
            Dim r As Rectangle = sbdevent.Bounds

            If calchanged = False Then
                Dim fb As SolidBrush = New SolidBrush(StatusBar1.BackColor)
                g.FillRectangle(fb, r)
                ' The same brush fills the background and is then recoloured black for the text.
                fb.Color = Drawing.Color.Black

                Dim rf As RectangleF = New RectangleF(r.X, r.Y, r.Width, r.Height)
                g.DrawString("Calibration OK", StatusBar1.Font, fb, rf, sf)
                fb.Dispose()
            Else
                ' sbflick is cleared whenever the changed state is drawn.
                sbflick = False

                Dim fb As SolidBrush = New SolidBrush(Color.FromArgb(255, 160, 122))
                g.FillRectangle(fb, r)
                fb.Color = Drawing.Color.Black

                Dim rf As RectangleF = New RectangleF(r.X, r.Y, r.Width, r.Height)
                g.DrawString("Calibration changed", StatusBar1.Font, fb, rf, sf)
                fb.Dispose()

            End If
        End If


        If sbp Is StatusBarPanel3 Then
            Dim g As Graphics = sbdevent.Graphics
            Dim r As Rectangle = sbdevent.Bounds

            ' loggingstatus is set by MenuItem20, so its Invalidate there shows "PC Datalogging".
            If loggingstatus = False Then
                Dim fb As SolidBrush = New SolidBrush(StatusBar1.BackColor)
                g.FillRectangle(fb, r)
                fb.Color = Drawing.Color.Black

                Dim rf As RectangleF = New RectangleF(r.X, r.Y, r.Width, r.Height)
                g.DrawString("Not PC logging", StatusBar1.Font, fb, rf, sf)
                fb.Dispose()
            Else

                Dim fb As SolidBrush = New SolidBrush(Color.FromArgb(255, 160, 122))
                g.FillRectangle(fb, r)
                fb.Color = Drawing.Color.Black

                Dim rf As RectangleF = New RectangleF(r.X, r.Y, r.Width, r.Height)
                g.DrawString("PC Datalogging", StatusBar1.Font, fb, rf, sf)
                fb.Dispose()

            End If
        End If

        If sbp Is StatusBarPanel7 Then
            Dim g As Graphics = sbdevent.Graphics
            Dim r As Rectangle = sbdevent.Bounds

            If SDloggingstatus = False Then
                Dim fb As SolidBrush = New SolidBrush(StatusBar1.BackColor)
                g.FillRectangle(fb, r)
                fb.Color = Drawing.Color.Black

                Dim rf As RectangleF = New RectangleF(r.X, r.Y, r.Width, r.Height)
                g.DrawString("Not SD logging", StatusBar1.Font, fb, rf, sf)
                fb.Dispose()
            Else

                Dim fb As SolidBrush = New SolidBrush(Color.FromArgb(255, 160, 122))
                g.FillRectangle(fb, r)
                fb.Color = Drawing.Color.Black

                Dim rf As RectangleF = New RectangleF(r.X, r.Y, r.Width, r.Height)
                g.DrawString("SD Datalogging", StatusBar1.Font, fb, rf, sf)
                fb.Dispose()

            End If
        End If


        If sbp Is StatusBarPanel4 Then
            Dim g As Graphics = sbdevent.Graphics
            Dim r As Rectangle = sbdevent.Bounds

            If secondarymaps = False Then
                Dim fb As SolidBrush = New SolidBrush(StatusBar1.BackColor)
                g.FillRectangle(fb, r)
                fb.Color = Drawing.Color.Black

                Dim rf As RectangleF = New RectangleF(r.X, r.Y, r.Width, r.Height)
                g.DrawString("Primary maps", StatusBar1.Font, fb, rf, sf)
                fb.Dispose()
            Else

                Dim fb As SolidBrush = New SolidBrush(Color.FromArgb(255, 160, 122))
                g.FillRectangle(fb, r)
                fb.Color = Drawing.Color.Black

                Dim rf As RectangleF = New RectangleF(r.X, r.Y, r.Width, r.Height)
                g.DrawString("Secondary maps", StatusBar1.Font, fb, rf, sf)
                fb.Dispose()

            End If
        End If


        If sbp Is StatusBarPanel5 Then
            Dim g As Graphics = sbdevent.Graphics
            Dim r As Rectangle = sbdevent.Bounds

            If mapmode = False Then
                Dim fb As SolidBrush = New SolidBrush(StatusBar1.BackColor)
                g.FillRectangle(fb, r)
                fb.Color = Drawing.Color.Black

                Dim rf As RectangleF = New RectangleF(r.X, r.Y, r.Width, r.Height)
                g.DrawString("Map mode off", StatusBar1.Font, fb, rf, sf)
                fb.Dispose()
            Else

                Dim fb As SolidBrush = New SolidBrush(Color.FromArgb(255, 160, 122))
                g.FillRectangle(fb, r)
                fb.Color = Drawing.Color.Black

                Dim rf As RectangleF = New RectangleF(r.X, r.Y, r.Width, r.Height)
                g.DrawString("Map mode on", StatusBar1.Font, fb, rf, sf)
                fb.Dispose()

            End If
        End If
        ' Panel 6 draws nothing here; its icon is set by UpdateSBDisCon and sdimagechange.
        If sbp Is StatusBarPanel6 Then
            Dim g As Graphics = sbdevent.Graphics
            Dim r As Rectangle = sbdevent.Bounds

        End If
    End Sub

    Private Sub MenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        connection = New Form3
        If CheckConnection = 1 Then
        Else

        End If
        ' Port numbers start at 1 while combo indexes start at 0, so port 3 selects item 2.
        connection.ComboBox1.SelectedIndex = comport - 1
        ' ShowDialog is modal, so PortHasChanged fires while the dialog is still visible.
        connection.ShowDialog()
        connection.Update()
    End Sub
    Private Sub connection_PortChanged() Handles connection.PortHasChanged

        ' Only changes made while the dialog is visible are taken up; the reverse mapping turns
        ' item 2 back into port 3.
        If connection.Visible Then
            comport = connection.ComboBox1.SelectedIndex + 1
            m_ModemPort = comport
            Try
                ' Closing the port here drops the open connection under the new setting; an error,
                ' such as a port not yet open, is ignored.
                m_CommPort.Close()
            Catch
            End Try
        End If

    End Sub
    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        ' The fuel map window is single-instance; ClosedF1 clears TuningF1 so the menu can build a
        ' new one.
        If TuningF1 = False Then
            FuelMap1 = New Form2
            FuelMap1.MdiParent = Me
            FuelMap1.Show()

            TuningF1 = True
        Else
            FuelMap1.BringToFront()
        End If
    End Sub
    Private Sub ClosedF1() Handles FuelMap1.ClosedF1

        TuningF1 = False

    End Sub
    Private Sub WriteF1() Handles FuelMap1.WriteF1

        ' Fuel map requests use codes 2, 3 and 4; these handlers only record the request in
        ' control and touch no port themselves.
        control = 2

    End Sub
    Private Sub BurnF1() Handles FuelMap1.BurnData

        control = 3
    End Sub
    Private Sub WriteF1byte() Handles FuelMap1.writef1byte

        control = 4
    End Sub
    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
        If TuningS1 = False Then
            ' Spark map uses the same pattern, with codes 12, 13 and 14 below.
            SparkMap1 = New Form4
            SparkMap1.MdiParent = Me
            SparkMap1.Show()

            TuningS1 = True
        Else
            SparkMap1.BringToFront()
        End If
    End Sub
    Private Sub ClosedFormS1() Handles SparkMap1.ClosedForm

        TuningS1 = False

    End Sub
    Private Sub WriteS1() Handles SparkMap1.Write

        control = 12

    End Sub
    Private Sub BurnS1() Handles SparkMap1.Burn

        control = 13
    End Sub
    Private Sub WriteS1byte() Handles SparkMap1.writebyte

        control = 14
    End Sub
    Private Sub MenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem20.Click

        Try
            With SaveFileDialog2
                .InitialDirectory = "logs"
                .RestoreDirectory = True
                ' Default file name is "pc_log" plus a day-month-year-hour-minute-second stamp, in
                ' a relative "logs" folder.
                .FileName = "pc_log" & DateTime.Now.ToString("ddMMyyHHmmss")
                .Filter = "Log files (*.csv)|*.csv|All files|*.*"

                If SaveFileDialog2.ShowDialog() = DialogResult.OK Then
                    FileName = .FileName
                    ' StreamWriter creates or overwrites the chosen file; any failure here goes to
                    ' the message box below.
                    logout = New StreamWriter(FileName)
                    ' Format "{0,0}" has zero alignment, so the header line is written as given.
                    logout.WriteLine("{0,0}", "Log number,Time,RPM,Load,Engine temp,Air temp,Oxygen ADC,Voltage,Pulsewidth,Advance,Idle duty")
                    loggingstatus = True
                    ' Resetting start_time makes the time column of SaveTextToFile start near zero
                    ' for this log.
                    start_time = Now
                    If loggingformopened = True Then
                        loggingform.Button6.Text = "Stop logging to PC"
                    End If
                    ' Start and stop menu items are kept opposite, so only one of them can be used
                    ' at a time.
                    MenuItem20.Enabled = False
                    MenuItem51.Enabled = True
                    StatusBar1.Invalidate()
                End If
            End With
        Catch exp As Exception
            MessageBox.Show(exp.Message)
        End Try
    End Sub
    Private Sub MenuItem51_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem51.Click

        ' Once logout is closed, later SaveTextToFile calls fail inside their Try and write
        ' nothing.
        stoplogging = True
        logout.Close()
        If loggingformopened = True Then
            loggingform.Button6.Text = "Start logging to PC"
        End If
        MenuItem20.Enabled = True
        MenuItem51.Enabled = False
    End Sub
    Private Sub startedlogging() Handles loggingform.startedlogging
        ' Keeps the menu items in step when logging is started from the logging window instead of
        ' the menu.
        MenuItem20.Enabled = False
        MenuItem51.Enabled = True
        StatusBar1.Invalidate()
    End Sub
    Private Sub stoppedlogging() Handles loggingform.stoppedlogging
        MenuItem20.Enabled = True
        MenuItem51.Enabled = False
    End Sub

    Private Sub MenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If showingTT = False Then
            TTForm = New Form8
            TTForm.MdiParent = Me
            TTForm.Show()

            showingTT = True
        Else
            TTForm.BringToFront()
        End If
    End Sub
    Private Sub ClosedFormTT() Handles TTForm.ClosedIt

        showingTT = False
        ' Closing this window sets control to 200, and its GetTT event sets 401.
        control = 200

    End Sub
    Private Sub GetTT() Handles TTForm.GetTT

        control = 401

    End Sub


    Public Shared Function ToByte(ByVal str As String) As Byte()
        Dim enc As New System.Text.ASCIIEncoding
        ' ASCIIEncoding turns each character into one byte and replaces non-ASCII characters with
        ' "?".
        Return enc.GetBytes(str)
    End Function

    Private Sub MenuItem40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Dwell, ctps and ase windows all send codes 52 and 53, so control alone does not tell
        ' which of them asked.
        If showingdwell = False Then
            dwellform = New dwelltime
            dwellform.MdiParent = Me
            dwellform.Show()

            showingdwell = True


        Else
            dwellform.BringToFront()

        End If
    End Sub
    Private Sub closeddwell() Handles dwellform.closedform

        showingdwell = False

    End Sub
    Private Sub Write() Handles dwellform.Write
        control = 52
    End Sub
    Private Sub Burn() Handles dwellform.Burn

        control = 53

    End Sub
    Private Sub Writectps() Handles ctpsform.Write
        control = 52
    End Sub
    Private Sub Burntcps() Handles ctpsform.Burn

        control = 53

    End Sub
    Private Sub MenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem17.Click
        If showingctps = False Then
            ctpsform = New ctps
            ctpsform.MdiParent = Me
            ctpsform.Show()

            showingctps = True


        Else
            ctpsform.BringToFront()

        End If
    End Sub
    Private Sub closedctps() Handles ctpsform.closedform



        showingctps = False

    End Sub
    Private Sub Writecrankingpw() Handles crankingpwform.Write
        ' Cranking pulsewidth requests use codes 32 for write and 33 for burn.
        control = 32
    End Sub
    Private Sub Burncrankingpw() Handles crankingpwform.Burn

        control = 33

    End Sub
    Private Sub MenuItem34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem34.Click
        If showingcrankingpw = False Then
            crankingpwform = New crankingpw
            crankingpwform.MdiParent = Me
            crankingpwform.Show()

            showingcrankingpw = True


        Else
            crankingpwform.BringToFront()

        End If
    End Sub
    Private Sub closedcrankingpw() Handles crankingpwform.closedform


        showingcrankingpw = False

    End Sub
    Private Sub Writease() Handles aseform.Write
        control = 52
    End Sub
    Private Sub Burnase() Handles aseform.Burn

        control = 53

    End Sub
    Private Sub MenuItem35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem35.Click
        If showingase = False Then
            aseform = New ase
            aseform.MdiParent = Me
            aseform.Show()

            showingase = True


        Else
            aseform.BringToFront()

        End If
    End Sub
    Private Sub closedase() Handles aseform.closedform



        showingase = False

    End Sub

    Private Sub MenuItem26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem26.Click

        ' Saving settings is left entirely to savesettings.
        savesettings()

    End Sub

End Class
