' Form that records a datalog to a CSV file and charts a saved one in two panels. Opening a file
' with Button8 checks the header, counts the logs and finds how long log 0 runs. drawgraph then
' rereads the file from the top through the shared login reader and picks out the rows of
' selectedlog from logstarttime on. It builds one line per shown channel into a bitmap, kept as a
' texture brush that the Paint handlers fill their panels with. Paging, zoom, log, channel, unit
' and grid controls change the matching fields, then reopen the reader and redraw; until a file is
' opened, launchnewgraph draws an empty chart instead. Button6 starts and stops writing a new log
' through logout, and Button3 saves the chart area as a bitmap.
Option Explicit On 

Imports System
Imports System.IO
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports System.Windows.Forms


Public Class logging

''' <summary>
''' Texture made from the last chart drawn for Panel2; drawthegraph tiles it over the panel, and
''' each redraw replaces it.
''' </summary>
Private mybrush As System.Drawing.TextureBrush
''' <summary>
''' Same as mybrush, for the lower chart in Panel14.
''' </summary>
Private mybrush5 As System.Drawing.TextureBrush
<System.Runtime.InteropServices.DllImport("user32", _
   CharSet:=System.Runtime.InteropServices.CharSet.Auto, SetLastError:=True)> _
Public Shared Function SendMessage(ByVal hWnd As IntPtr, _
                                  ByVal Msg As Integer, _
                                  ByVal wParam As IntPtr, _
                                  ByVal lParam As Integer) As Integer

End Function

'Options for capturing image of control:
Private Enum EDrawingOptions
  PRF_CHECKVISIBLE = &H1
  PRF_NONCLIENT = &H2
  PRF_CLIENT = &H4
  PRF_ERASEBKGND = &H8
  PRF_CHILDREN = &H10
  PRF_OWNED = &H20
End Enum


Public Event closedform()
''' <summary>
''' Raised by Button6 after the log file is closed and the button text is reset.
''' </summary>
Public Event stoppedlogging()
''' <summary>
''' Raised by Button6 once the new file is open and its header is written.
''' </summary>
Public Event startedlogging()
''' <summary>
''' Path of the log file currently being written.
''' </summary>
Private FileName As String
''' <summary>
''' Start of the chart window, in the log's Time units, counted from the start of the selected log.
''' It moves in steps of 30 and 300 and is reset to 0 whenever a file or another log is picked.
''' </summary>
Public logstarttime As Integer = 0
''' <summary>
''' Path of the opened log. Every redraw opens a new reader on it, because drawgraph reads the file
''' forward from the header.
''' </summary>
Private openlogfilename As String
''' <summary>
''' Last Time value seen for the selected log; the forward paging buttons are enabled from it.
''' </summary>
Private maxtime As Integer = 0
''' <summary>
''' Zoom level from 0 to 2; drawgraph turns it into a window 80, 40 or 20 time units wide.
''' </summary>
Private zoomlevel As Integer = 0
Dim sr As System.IO.StreamReader
''' <summary>
''' Reader that drawgraph reads from the header onward. Each caller opens it on openlogfilename just
''' before drawgraph and closes it afterwards.
''' </summary>
Dim login As System.IO.StreamReader

''' <summary>
''' The program's folder, the application domain's base directory.
''' </summary>
Dim path As String = AppDomain.CurrentDomain.BaseDirectory
''' <summary>
''' ctr walks the column index of one row while drawgraph copies its values.
''' </summary>
Private ctr, fullctr As Integer
''' <summary>
''' One flag per channel, toggled by the label click handlers; drawgraph adds a line only for
''' channels whose flag is True.
''' </summary>
Private showingrpm As Boolean = True
Private showingload As Boolean = True
Private showingenginetemp As Boolean = True
Private showingairtemp As Boolean = True
Private showingafr As Boolean = True
Private showingvoltage As Boolean = True
Private showingpw As Boolean = True
Private showingadvance As Boolean = True
Private showingid As Boolean = True
''' <summary>
''' Index from 0 to 8 set by the radio buttons; it is passed to LineGraph as is.
''' </summary>
Private units As Integer = 0
''' <summary>
''' Passed on as CInt(showgrid), so True reaches LineGraph as -1 and False as 0.
''' </summary>
Private showgrid As Boolean = False
''' <summary>
''' Set as soon as a log file is opened. launchnewgraph uses it to choose between rereading the file
''' and drawing an empty chart.
''' </summary>
Private openedafile As Boolean = False
''' <summary>
''' Last log number in the file plus one; Button1 never moves selectedlog past numberoflogs - 1.
''' </summary>
Private numberoflogs As Integer = 0
''' <summary>
''' Zero-based log number being charted; TextBox3 shows it plus one.
''' </summary>
Private selectedlog As Integer = 0
Private logoptions(24) As Integer

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' When logging is already running as the form opens, the button offers to stop it. Both panels
    ''' get an empty chart so Paint has a brush to fill with.
    ''' </summary>
    Private Sub logging_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If loggingstatus Then
            Button6.Text = "Stop logging"
        End If
        emptygraph()
    End Sub
    ''' <summary>
    ''' The brush's bitmap is built at Panel2's size, so one tile covers the panel.
    ''' </summary>
    Private Sub drawthegraph(ByVal g As Graphics)
        g.FillRectangle(mybrush, 0, 0, Panel2.Width, Panel2.Height)
    End Sub
    ''' <summary>
    ''' Repaints come from the cached brush, so a repaint never rereads the file.
    ''' </summary>
    Private Sub graph_Paint(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint
        drawthegraph(e.Graphics)
    End Sub
    Private Sub drawthegraph5(ByVal g As Graphics)
        g.FillRectangle(mybrush5, 0, 0, Panel14.Width, Panel14.Height)
    End Sub
    ''' <summary>
    ''' Lower panel's repaint, drawn from mybrush5 the same way.
    ''' </summary>
    Private Sub graph_Paint5(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel14.Paint
        drawthegraph5(e.Graphics)
    End Sub
    ''' <summary>
    ''' Opens a saved log in two passes. The first pass validates the header and gathers the log
    ''' count and the length of log 0. A second reader then starts at the header again for
    ''' drawgraph.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Try
            OpenFileDialog2.InitialDirectory = "logs"
            With OpenFileDialog2

                .InitialDirectory = "logs"
                .RestoreDirectory = True
                .Filter = "Log files (*.csv)|*.csv|All files|*.*"

                If .ShowDialog = DialogResult.OK Then
                    openlogfilename = .FileName


                    ' openedafile is set before anything is read, so the Finally block closes the
                    ' reader even when the header check throws.
                    login = New System.IO.StreamReader(.OpenFile)
                    openedafile = True
                    Dim templine As String
                    templine = login.ReadLine
                    ' Any other first line throws a plain Exception, which the second Catch
                    ' reports as an invalid datalog. An empty file also lands there, since Nothing
                    ' compares as an empty string.
                    If templine <> "Log number,Time,RPM,Load,Engine temp,Air temp,Oxygen ADC,Voltage,Pulsewidth,Advance,Idle duty" Then
                        Throw New Exception
                    End If


                    ' numberoflogs ends as the last row's log number plus one, and maxtime as the
                    ' Time of the last row of log 0. For example, a final row starting "2," gives
                    ' 3 logs. A field that is not numeric makes CDbl throw, which is reported as
                    ' an invalid file.
                    Do While login.Peek() <> -1
                        templine = login.ReadLine
                        Dim tempLine2 As String() = templine.Split(CChar(","))
                        Dim i As Integer
                        For i = 0 To UBound(tempLine2)
                            Replace(tempLine2(i), ",", "")
                            numberoflogs = CInt(CDbl(tempLine2(0)) + 1)
                        Next i
                        If CDbl(tempLine2(0)) = 0 Then
                            maxtime = CInt(tempLine2(1))
                        End If
                    Loop


                    login.Close()

                    TextBox2.Text = CStr(numberoflogs)
                    ' Paging forward by 30 or 300 is offered only when log 0 runs past that
                    ' length.
                    If maxtime > 30 Then
                        Button10.Enabled = True
                    End If
                    If maxtime > 300 Then
                        Button12.Enabled = True
                    End If
                    ' A new reader on the same path, positioned at the header that drawgraph
                    ' checks first.
                    login = New System.IO.StreamReader(openlogfilename)


                    ' zoomlevel carries over from the previous file, so the zoom buttons are set
                    ' to match it.
                    If zoomlevel = 0 Then
                        Button14.Enabled = False
                    Else
                        Button14.Enabled = True
                    End If
                    If zoomlevel = 2 Then
                        Button13.Enabled = False
                    Else
                        Button13.Enabled = True
                    End If

                    ' A newly opened file always shows log 0 from time 0.
                    logstarttime = 0

                    selectedlog = 0
                    TextBox3.Text = "1"
                    drawgraph()

                    End If

            End With


        Catch ex2 As IO.IOException
            ' IO errors while opening or reading are reported as the file still being in use by
            ' logging.
            MsgBox("Please stop the current datalog before trying to open it.")
        Catch ex4 As Exception
            ' Every other failure, such as a header mismatch or a non-numeric field, is reported
            ' as an invalid file.
            MsgBox("File is not valid datalog.")
        Finally
            ' Closes whichever reader login holds at this point; after a successful open, that is
            ' the second reader used by drawgraph.
            If openedafile Then
                login.Close()
            End If

        End Try
    End Sub
    ''' <summary>
    ''' Draws both panels from 16 points that are all zero, so they show an empty chart using the
    ''' current start time, zoom, units and grid.
    ''' </summary>
    Private Sub emptygraph()
        Dim mygraph As System.Drawing.Bitmap

        Dim graphx, graphy As New ArrayList
        Dim x1 As Integer

        For x1 = 0 To 15
            graphx.Add(0)
            graphy.Add(0)
        Next


        Dim lg5 As New LineGraph()

        lg5.logstart = logstarttime

        lg5.zoom = zoomlevel

        lg5.Height = Panel2.Height
        lg5.Width = Panel2.Width
        lg5.XSlice = 10.0
        lg5.YSlice = 2.5
        lg5.units = units
        lg5.grid = CInt(showgrid)
        lg5.InitializeGraph()


        lg5.XAxis = graphx
        lg5.YAxis = graphy
        ' A scale factor of 1, since the points are all zero.
        lg5.mult = 1
        lg5.CreateGraph(Color.Red)
        mygraph = lg5.GetGraph()

        mybrush = New System.Drawing.TextureBrush(mygraph)

        ' Invalidate makes Panel2 repaint from the new brush.
        Panel2.Invalidate()

        ' The lower chart uses LineGraph5; it gets the start time and zoom but no units or grid.
        Dim lg6 As New LineGraph5()
        lg6.logstart = logstarttime
        lg6.zoom = zoomlevel
        lg6.Height = Panel14.Height
        lg6.Width = Panel14.Width
        lg6.XSlice = 10.0
        lg6.YSlice = 2.5

        lg6.InitializeGraph()

        lg6.XAxis = graphx
        lg6.YAxis = graphy

        lg6.CreateGraph(Color.Red)
        mygraph = lg6.GetGraph()

        mybrush5 = New System.Drawing.TextureBrush(mygraph)
        Panel14.Invalidate()

    End Sub
    ''' <summary>
    ''' Reads login in a single forward pass. It skips to the first row of selectedlog, then past
    ''' rows up to logstarttime, collects the rows inside the zoom window, and reads on to the end
    ''' to find the log's last time. Finally it rebuilds both brushes. The caller must open login at
    ''' the start of the file and close it afterwards; a wrong header throws.
    ''' </summary>
    Private Sub drawgraph()
        Dim logtemp As String
        logtemp = login.ReadLine
        If logtemp <> "Log number,Time,RPM,Load,Engine temp,Air temp,Oxygen ADC,Voltage,Pulsewidth,Advance,Idle duty" Then
            Throw New Exception
        End If

        Dim mygraph As System.Drawing.Bitmap
        Dim mygraph5 As System.Drawing.Bitmap
        Dim lg As New LineGraph()

        lg.logstart = logstarttime

        lg.zoom = zoomlevel

        lg.Height = Panel2.Height
        lg.Width = Panel2.Width
        lg.XSlice = 10.0
        lg.YSlice = 2.5
        lg.XAxisText = "Value"
        lg.YAxisText = "Membership"
        lg.Title = ""
        lg.TitleBackColor = Color.Linen
        lg.TitleForeColor = Color.HotPink
        lg.units = units
        lg.grid = CInt(showgrid)

        lg.InitializeGraph()

        ' One list per CSV column. time holds each kept row's Time minus logstarttime.
        Dim time, rpm, load, etemp, atemp, ox, voltage, pw, advance, id As New ArrayList
        Dim parts As String()
        Dim x, z As Integer

        'Seek to the first record

        Do While login.Peek() <> -1

            logtemp = login.ReadLine
            parts = logtemp.Split(CChar(","))
            For x = 0 To UBound(parts)
                Replace(parts(x), ",", "")

            Next x
            ' The loop exits holding in parts the first row whose log number equals selectedlog.
            If CDbl(parts(0)) = selectedlog Then
                Exit Do
            End If
        Loop

        'Seek to time=logstarttime
        Do While login.Peek() <> -1
            ' This check runs before reading, so the row found above is tested first. The loop
            ' stops on the first row whose Time is strictly greater than logstarttime, which means
            ' a row exactly at logstarttime is passed over.
            If CDbl(parts(1)) > logstarttime Then
                Exit Do
            End If
            logtemp = login.ReadLine
            parts = logtemp.Split(CChar(","))
            For x = 0 To UBound(parts)
                Replace(parts(x), ",", "")
            Next x

        Loop

        ' Window width in Time units: 80 at zoom 0, 40 at zoom 1, 20 at zoom 2. For example,
        ' logstarttime 30 at zoom 1 keeps rows with Time above 30 and up to 70.
        If zoomlevel = 0 Then
            z = 80
        ElseIf zoomlevel = 1 Then
            z = 40

        Else
            z = 20
        End If
        TextBox3.Text = CStr(selectedlog + 1)
        ' The seek above stops on the first row past logstarttime, still held in parts, so each
        ' pass takes the row in parts and reads the next one at its end.
        Do While CDbl(parts(1)) > logstarttime
            maxtime = CInt(parts(1))
            ' Only rows of the selected log within z of logstarttime are kept; the first row past
            ' the window, or from another log, ends the loop. maxtime is set before this test, so
            ' it also takes that ending row's Time.
            If CDbl(parts(1)) <= z + logstarttime And CDbl(parts(0)) = selectedlog Then
                ' Columns 2 to 10 follow the header order: RPM, Load, Engine temp, Air temp,
                ' Oxygen ADC, Voltage, Pulsewidth, Advance, Idle duty.
                ctr = 2
                rpm.Add(parts(ctr))
                ctr += 1
                load.Add(parts(ctr))
                ctr += 1
                ' Both temperatures are shifted up by 55 before charting; for example, a field of
                ' -10 is stored as 45.
                etemp.Add(CDbl(parts(ctr)) + 55)
                ctr += 1
                atemp.Add(CDbl(parts(ctr)) + 55)
                ctr += 1
                ox.Add(parts(ctr))
                ctr += 1
                voltage.Add(parts(ctr))
                ctr += 1
                pw.Add(parts(ctr))
                ctr += 1
                ' Advance is shifted up by 20; for example, a field of 12 is stored as 32. The
                ' other channels keep the field text as read.
                advance.Add(CDbl(parts(ctr)) + 20)
                ctr += 1
                id.Add(parts(ctr))
                ctr += 1
                ' Times are relative to the window; a row at Time 45 with logstarttime 30 is
                ' stored as 15.
                time.Add(CDbl(parts(1)) - logstarttime)

            Else
                Exit Do
            End If
            ' At end of file the loop stops with the last row already taken. Otherwise the next
            ' row replaces parts for the next pass.
            If login.Peek() = -1 Then Exit Do
            logtemp = login.ReadLine
            parts = logtemp.Split(CChar(","))
            For x = 0 To UBound(parts)
                Replace(parts(x), ",", "")

            Next x
        Loop

        ' Reads the rest of the file. maxtime ends as the Time of the last row belonging to
        ' selectedlog.
        Do While login.Peek() <> -1
            logtemp = login.ReadLine
            parts = logtemp.Split(CChar(","))
            For x = 0 To UBound(parts)
                Replace(parts(x), ",", "")
            Next x
            If CDbl(parts(0)) = selectedlog Then
                maxtime = CInt(parts(1))
            End If
        Loop

        ' The paging buttons are recomputed from scratch. Forward 30 and 300 are enabled when more
        ' than that much of the log lies past the window start; back 30 and 300 when logstarttime
        ' is at least that far in. For example, maxtime 400 and logstarttime 60 enable both
        ' forward buttons and back 30, but not back 300.
        Button9.Enabled = False
        Button10.Enabled = False
        Button11.Enabled = False
        Button12.Enabled = False

        If maxtime - logstarttime > 30 Then
            Button10.Enabled = True
        End If
        If maxtime - logstarttime > 300 Then
            Button12.Enabled = True
        End If
        If logstarttime >= 30 Then
            Button9.Enabled = True
        End If
        If logstarttime >= 300 Then
            Button11.Enabled = True
        End If
        ' With no rows in the window, the previous chart stays as it was. Otherwise the first
        ' point's time is set to 0; for example, a first kept row at relative time 1 is drawn at
        ' 0.
        If time.Count <> 0 Then
            time(0) = CInt(0)
            ' Each shown channel is drawn onto the same LineGraph in turn, each with its own mult
            ' scale and colour, so all lines end up in one bitmap.
            If showingrpm Then
                lg.XAxis = time
                lg.YAxis = rpm
                lg.mult = 25
                lg.CreateGraph(Color.Red)
            End If
            If showingload Then
                lg.XAxis = time
                lg.YAxis = load
                lg.mult = 0.25
                lg.CreateGraph(Color.Green)
            End If
            If showingenginetemp Then
                lg.XAxis = time
                lg.YAxis = etemp
                lg.mult = 0.6375
                lg.CreateGraph(Color.Black)
            End If
            If showingairtemp Then
                lg.XAxis = time
                lg.YAxis = atemp
                lg.mult = 0.6375
                lg.CreateGraph(Color.Orange)
            End If
            If showingafr Then
                lg.XAxis = time
                lg.YAxis = ox
                lg.mult = 0.6375
                lg.CreateGraph(Color.Purple)
            End If
            If showingvoltage Then
                lg.XAxis = time
                lg.YAxis = voltage
                lg.mult = 0.0425
                lg.CreateGraph(Color.Blue)
            End If
            If showingpw Then
                lg.XAxis = time
                lg.YAxis = pw
                lg.mult = 0.0408
                lg.CreateGraph(Color.Tomato)
            End If
            If showingadvance Then
                lg.XAxis = time
                lg.YAxis = advance
                lg.mult = 0.175
                lg.CreateGraph(Color.Magenta)
            End If
            If showingid Then
                lg.XAxis = time
                lg.YAxis = id
                lg.mult = 0.25
                lg.CreateGraph(Color.DimGray)
            End If

            ' Only the brush is kept between redraws. The old one is disposed first, and the
            ' bitmap from GetGraph is disposed once the new brush is made from it.
            If mybrush IsNot Nothing Then mybrush.Dispose()
            mygraph = lg.GetGraph()

            mybrush = New System.Drawing.TextureBrush(mygraph)
            mygraph.Dispose()

            Panel2.Invalidate()

        End If

        ' The lower panel is redrawn only when the window has rows, and it is given the time list
        ' on both axes.
        Dim lg6 As New LineGraph5()
        lg6.logstart = logstarttime
        lg6.zoom = zoomlevel
        lg6.Height = Panel14.Height
        lg6.Width = Panel14.Width
        lg6.XSlice = 10.0
        lg6.YSlice = 2.5
        lg6.XAxisText = "Value"
        lg6.YAxisText = "Membership"
        lg6.Title = ""
        lg6.TitleBackColor = Color.Linen
        lg6.TitleForeColor = Color.HotPink

        lg6.InitializeGraph()

        If time.Count <> 0 Then
            lg6.XAxis = time
            lg6.YAxis = time
            lg6.CreateGraph(Color.Red)
            If mybrush5 IsNot Nothing Then mybrush5.Dispose()
            mygraph5 = lg6.GetGraph()

            mybrush5 = New System.Drawing.TextureBrush(mygraph5)
            mygraph5.Dispose()

            Panel14.Invalidate()

        End If

    End Sub
    ''' <summary>
    ''' Chooses start or stop from the button's text. Starting asks for a file name, opens logout,
    ''' writes the CSV header, and then sets loggingstatus and start_time. Stopping sets
    ''' stoplogging, closes logout and restores the button text.
    ''' </summary>
    Public Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If Button6.Text = "Start logging to PC" Then
            Try
                SaveFileDialog2.InitialDirectory = "logs"
                With SaveFileDialog2
                    .InitialDirectory = "logs"
                    .RestoreDirectory = True
                    ' The suggested name is pc_log followed by day, month, two-digit year, hour,
                    ' minute and second.
                    .FileName = "pc_log" + Date.Now.ToString("ddMMyyHHmmss")
                    .Filter = "Log files (*.csv)|*.csv|All files|*.*"

                    If .ShowDialog = DialogResult.OK Then
                        FileName = .FileName
                        logout = New System.IO.StreamWriter(FileName)
                        ' The {0,0} format item writes the header unchanged. This text must match
                        ' exactly the header that Button8 and drawgraph compare against.
                        logout.WriteLine("{0,0}", "Log number,Time,RPM,Load,Engine temp,Air temp,Oxygen ADC,Voltage,Pulsewidth,Advance,Idle duty")
                        ' Logging is flagged as running only after the file has been created and
                        ' its header written.
                        loggingstatus = True
                        start_time = Now()
                        Button6.Text = "Stop logging to PC"
                        RaiseEvent startedlogging()
                    End If
                End With
            Catch ex As Exception
                ' A failure such as a file that cannot be created is shown as a message, and the
                ' button keeps its start text.
                MessageBox.Show(ex.Message)
            End Try
        Else
            ' stoplogging is set before logout is closed.
            stoplogging = True
            logout.Close()
            Button6.Text = "Start logging to PC"
            RaiseEvent stoppedlogging()
        End If
    End Sub

    ''' <summary>
    ''' Moves the window 30 units later, adjusts the paging buttons, and redraws from a fresh
    ''' reader. drawgraph then recomputes the same buttons from the log's maxtime.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Try

            logstarttime += 30
            ' For example, with maxtime 100, a step from 60 to 90 gives 120, which is more than
            ' 100, so the 30-step forward button is disabled.
            If logstarttime + 30 > maxtime Then
                Button10.Enabled = False
            End If
            If logstarttime > 0 Then
                Button9.Enabled = True
            End If

            If logstarttime + 300 > maxtime Then
                Button12.Enabled = False
            End If
            If logstarttime >= 300 Then
                Button11.Enabled = True
            End If

            login = New System.IO.StreamReader(openlogfilename)
            drawgraph()
            login.Close()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Moves the window 30 units earlier; the button disables itself when the start reaches 0.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click

        Try
            logstarttime -= 30
            If logstarttime = 0 Then
                Button9.Enabled = False
            End If
            If logstarttime < maxtime + 30 Then
                Button10.Enabled = True
            End If

            If logstarttime + 300 < maxtime Then
                Button12.Enabled = True
            End If
            If logstarttime < 300 Then
                Button11.Enabled = False
            End If
            login = New System.IO.StreamReader(openlogfilename)
            drawgraph()
            login.Close()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Moves the window 300 units later, with the same button updates and redraw as the 30-unit
    ''' step.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Try
            logstarttime += 300
            If logstarttime + 30 > maxtime Then
                Button10.Enabled = False
            End If
            If logstarttime > 0 Then
                Button9.Enabled = True
            End If

            If logstarttime + 300 > maxtime Then
                Button12.Enabled = False
            End If
            If logstarttime >= 300 Then
                Button11.Enabled = True
            End If
            login = New System.IO.StreamReader(openlogfilename)
            drawgraph()
            login.Close()

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Moves the window 300 units earlier; back 300 is disabled once fewer than 300 units remain
    ''' before the start.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click

        Try
            logstarttime -= 300
            If logstarttime = 0 Then
                Button9.Enabled = False
            End If
            If logstarttime < maxtime + 30 Then
                Button10.Enabled = True
            End If

            If logstarttime < maxtime + 300 Then
                Button12.Enabled = True
            End If
            If logstarttime < 300 Then
                Button11.Enabled = False
            End If
            login = New System.IO.StreamReader(openlogfilename)
            drawgraph()
            login.Close()

        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Narrows the window one step, to at most zoom 2, a 20-unit window. Widening becomes available
    ''' again.
    ''' </summary>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        Try
            If zoomlevel < 2 Then
                zoomlevel += 1
            End If
            If zoomlevel = 2 Then
                Button13.Enabled = False
            End If
            Button14.Enabled = True
            login = New System.IO.StreamReader(openlogfilename)
            drawgraph()
            login.Close()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Widens the window one step, down to zoom 0, an 80-unit window.
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        Try
            If zoomlevel > 0 Then
                zoomlevel -= 1
            End If
            If zoomlevel = 0 Then
                Button14.Enabled = False
            End If
            Button13.Enabled = True
            login = New System.IO.StreamReader(openlogfilename)
            drawgraph()
            login.Close()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Shared redraw for the channel, unit, grid and log controls. It rereads the open file, or
    ''' draws the empty chart if no file has been opened yet.
    ''' </summary>
    Private Sub launchnewgraph()
        If openedafile = True Then
            login = New System.IO.StreamReader(openlogfilename)
            drawgraph()
            login.Close()
        Else
            emptygraph()
        End If
    End Sub


    ''' <summary>
    ''' Each channel label toggles its flag, shades itself ControlDark when the channel is shown and
    ''' Control when it is hidden, and redraws. The label handlers below follow the same pattern for
    ''' their own channels.
    ''' </summary>
    Private Sub Label6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label6.Click
        'RPM
        Try
            If showingrpm Then
                Label6.BackColor = System.Drawing.SystemColors.Control
                showingrpm = False
                launchnewgraph()
            Else
                Label6.BackColor = System.Drawing.SystemColors.ControlDark
                showingrpm = True
                launchnewgraph()
            End If
        Catch
        End Try
    End Sub

    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.Click
        'Load
        Try
            If showingload Then
                Label5.BackColor = System.Drawing.SystemColors.Control
                showingload = False
                launchnewgraph()
            Else
                Label5.BackColor = System.Drawing.SystemColors.ControlDark
                showingload = True
                launchnewgraph()
            End If
        Catch
        End Try
    End Sub

    Private Sub Label13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label13.Click
        'Engine temp
        Try
            If showingenginetemp Then
                Label13.BackColor = System.Drawing.SystemColors.Control
                showingenginetemp = False
                launchnewgraph()
            Else
                Label13.BackColor = System.Drawing.SystemColors.ControlDark
                showingenginetemp = True
                launchnewgraph()
            End If
        Catch
        End Try
    End Sub

    Private Sub Label17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label17.Click
        'Air temp
        Try
            If showingairtemp Then
                Label17.BackColor = System.Drawing.SystemColors.Control
                showingairtemp = False
                launchnewgraph()
            Else
                Label17.BackColor = System.Drawing.SystemColors.ControlDark
                showingairtemp = True
                launchnewgraph()
            End If
        Catch
        End Try
    End Sub

    Private Sub Label19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label19.Click
        'Air/fuel ratio
        Try
            If showingafr Then
                Label19.BackColor = System.Drawing.SystemColors.Control
                showingafr = False
                launchnewgraph()
            Else
                Label19.BackColor = System.Drawing.SystemColors.ControlDark
                showingafr = True
                launchnewgraph()
            End If
        Catch
        End Try
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        'voltage
        Try
            If showingvoltage Then
                Label1.BackColor = System.Drawing.SystemColors.Control
                showingvoltage = False
                launchnewgraph()
            Else
                Label1.BackColor = System.Drawing.SystemColors.ControlDark
                showingvoltage = True
                launchnewgraph()
            End If
        Catch
        End Try
    End Sub

    Private Sub Label11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label11.Click
        'pulsewidth
        Try
            If showingpw Then
                Label11.BackColor = System.Drawing.SystemColors.Control
                showingpw = False
                launchnewgraph()
            Else
                Label11.BackColor = System.Drawing.SystemColors.ControlDark
                showingpw = True
                launchnewgraph()
            End If
        Catch
        End Try
    End Sub


    Private Sub Label7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label7.Click
        'advance
        Try
            If showingadvance Then
                Label7.BackColor = System.Drawing.SystemColors.Control
                showingadvance = False
                launchnewgraph()
            Else
                Label7.BackColor = System.Drawing.SystemColors.ControlDark
                showingadvance = True
                launchnewgraph()
            End If
        Catch
        End Try
    End Sub
    Private Sub Label21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label21.Click
        'idle duty
        Try
            If showingid Then
                Label21.BackColor = System.Drawing.SystemColors.Control
                showingid = False
                launchnewgraph()
            Else
                Label21.BackColor = System.Drawing.SystemColors.ControlDark
                showingid = True
                launchnewgraph()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Each radio button, once checked, sets units to its own index from 0 to 8, puts the unit text
    ''' in TextBox1 and redraws. The handler also runs when a button becomes unchecked, and the
    ''' Checked test ignores that case.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        Try
            If RadioButton1.Checked Then
                units = 0
                TextBox1.Text = "Rev/min"
                launchnewgraph()
            End If
        Catch
        End Try
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        Try
            If RadioButton2.Checked Then
                units = 1
                TextBox1.Text = "%"
                launchnewgraph()
            End If
        Catch
        End Try

    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        Try
            If RadioButton3.Checked Then
                units = 2
                TextBox1.Text = "° Celsius"
                launchnewgraph()
            End If
        Catch
        End Try

    End Sub

    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        Try
            If RadioButton4.Checked Then
                units = 3
                TextBox1.Text = "° Celsius"
                launchnewgraph()
            End If
        Catch
        End Try

    End Sub

    Private Sub RadioButton5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton5.CheckedChanged
        Try
            If RadioButton5.Checked Then
                units = 4
                TextBox1.Text = "Raw ADC"
                launchnewgraph()
            End If
        Catch
        End Try

    End Sub

    Private Sub RadioButton6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton6.CheckedChanged
        Try
            If RadioButton6.Checked Then
                units = 5
                TextBox1.Text = "Volts"
                launchnewgraph()
            End If
        Catch
        End Try

    End Sub

    Private Sub RadioButton7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton7.CheckedChanged
        Try
            If RadioButton7.Checked Then
                units = 6
                TextBox1.Text = "mS"
                launchnewgraph()
            End If
        Catch
        End Try

    End Sub

    Private Sub RadioButton8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton8.CheckedChanged
        Try
            If RadioButton8.Checked Then
                units = 7
                TextBox1.Text = "Degrees BTDC"
                launchnewgraph()
            End If
        Catch
        End Try

    End Sub

    Private Sub RadioButton9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton9.CheckedChanged
        Try
            If RadioButton9.Checked Then
                units = 8
                TextBox1.Text = "%"
                launchnewgraph()
            End If
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Turns grid lines on or off and redraws.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        Try
            If CheckBox1.Checked Then
                showgrid = True
                launchnewgraph()
            Else
                showgrid = False
                launchnewgraph()
            End If
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Steps to the next log and starts its window at time 0. With 3 logs, selectedlog goes 0, 1, 2
    ''' and then stays.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            If selectedlog < numberoflogs - 1 Then
                logstarttime = 0
                selectedlog += 1
                launchnewgraph()

            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Steps to the previous log, stopping at log 0, and starts its window at time 0.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            If selectedlog > 0 Then
                logstarttime = 0

                selectedlog -= 1
                launchnewgraph()

            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Saves the chart area as a bitmap file. The suggested name is DRHLOG_ followed by the same
    ''' timestamp pattern used for new logs.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            With SaveFileDialog1

                .InitialDirectory = "logs"
                .RestoreDirectory = True
                .FileName = "DRHLOG_" + Date.Now.ToString("ddMMyyHHmmss")
                .Filter = "Log screenshots (*.bmp)|*.bmp|All files|*.*"

                If SaveFileDialog1.ShowDialog = DialogResult.OK Then
                    Dim sFile As String = .FileName

                    ' The bitmap takes the size of Panel6's display rectangle.
                    Dim oBitmap As Bitmap = New Bitmap(Panel6.DisplayRectangle.Width, Panel6.DisplayRectangle.Height)
                    ' The panel, then the chart and the strip at their places in it, paint
                    ' themselves into the bitmap; user32's WM_PRINT, which did this before, is not
                    ' there under Mono, whose DrawToBitmap leaves out a panel's children.
                    Panel6.DrawToBitmap(oBitmap, New Rectangle(0, 0, oBitmap.Width, oBitmap.Height))
                    Panel2.DrawToBitmap(oBitmap, Panel2.Bounds)
                    Panel14.DrawToBitmap(oBitmap, Panel14.Bounds)

                    ' The image is written in BMP format whatever extension the user chose.
                    oBitmap.Save(sFile, Imaging.ImageFormat.Bmp)
                    oBitmap.Dispose()

                End If

            End With
        Catch ex As Exception
            ' Any failure while drawing or saving is shown as a message.
            MessageBox.Show(ex.Message)
        End Try

    End Sub
End Class
