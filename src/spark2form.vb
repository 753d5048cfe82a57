''' <summary>
''' Edits a 14-row by 18-column table of byte values from sparkpage as a grid of 252 text cells,
''' showing each byte through cellvalue and storing it back through pagebyte. Row 0 is drawn at the
''' bottom, and a cell's index is row*18 + column, with row = CInt(index/18 - 0.49), which floors
''' for every index 0 to 251. The keyboard moves a blue key cell and steps its value, while a mouse
''' drag paints a yellow rectangle that a mapadjusts2 window then sets, adds to or subtracts from.
''' Edits reach the page through senddataout before Write, writebyte or Burn is raised, and an open
''' 3D view is refreshed afterwards. A background thread calls moveblob every 50 ms on the window's
''' thread to place the live-position markers and, in trace mode, make the key cell follow rpmbin
''' and loadbin.
''' </summary>
Public Class spark2form
    Inherits System.Windows.Forms.Form

    Public Event Burn()
    Public Event Write()
    Public Event writebyte()
    Public Event ClosedForm()
    ''' <summary>
    ''' Adjust window for the yellow drag selection; its changeval and closedform events are handled
    ''' below, and showingmapadjustform records whether it is open.
    ''' </summary>
    Dim WithEvents mapadjustform As mapadjusts2
    ''' <summary>
    ''' Held as Object, so the drawgraph and update3d calls on it are resolved late, at run time; it
    ''' is built by new3d.
    ''' </summary>
    Private spark23dform As Object

    ''' <summary>
    ''' Eight thin black panels forming the crosshair that moveblob positions: 0, 2, 5 and 7 sit at
    ''' the left and right of the live column, 1, 3, 4 and 6 above and below the live row.
    ''' </summary>
    Dim lines(8) As Panel
    ''' <summary>
    ''' Cells are indexed row*18 + column; only indices 0 to 251 are created and used.
    ''' </summary>
    Dim Buttons(252) As sites
    Dim t As System.Threading.Thread
    Dim traceenable, powerenable As Boolean
    Dim loadedpage As Boolean = False
    ''' <summary>
    ''' Key cell that moveblob painted last, so the next tick can repaint it once the key cell has
    ''' moved.
    ''' </summary>
    Dim prevkeysitex, prevkeysitey As Integer
    ''' <summary>
    ''' Set whenever the key cell changes; moveblob then moves focus to it if the window has focus,
    ''' and clears the flag.
    ''' </summary>
    Dim entered As Boolean = False
    ''' <summary>
    ''' Lowest and highest row the Up and Down keys may reach; copyaxissitesin narrows them when row
    ''' 0 or row 13 is disabled.
    ''' </summary>
    Dim minloadsite As Integer = 0
    Dim maxloadsite As Integer = 13
    ''' <summary>
    ''' Start inverted so the first cell read in Load replaces both; they hold CInt roundings of the
    ''' cell text.
    ''' </summary>
    Dim min As Integer = 255
    Dim max As Integer = 0
    ''' <summary>
    ''' Marks cells changed by Enter or the step keys; reset only in Load.
    ''' </summary>
    Dim changedsite(252) As Boolean
    Dim showing3dform As Boolean = False
    ''' <summary>
    ''' dragging is true from mouse down; dragged becomes true once a move extends the selection and
    ''' stays true until the adjust window closes, which blocks X_Click meanwhile.
    ''' </summary>
    Dim dragging, dragged As Boolean
    ''' <summary>
    ''' dragsite is the selection corner under the pointer and startdragsite the cell pressed; the
    ''' yellow rectangle spans both.
    ''' </summary>
    Dim dragsite, startdragsite As Integer
    ''' <summary>
    ''' Pixel offsets of dragsite from the pressed cell, 42 per column and 22 per row, compared
    ''' against the mouse coordinates in moveover.
    ''' </summary>
    Dim rowctr As Integer = 0
    Dim colctr As Integer = 0
    Dim showingmapadjustform As Boolean = False
    ''' <summary>
    ''' The page this editor shows, its range and step, and its encoding: page6 in degrees =
    ''' (value - 40) / 2 here; Form4 and afrtargetmap choose their own page, encoding and 3D view.
    ''' </summary>
    Protected sparkpage() As Integer = page6
    Protected lowest As Double = -20
    Protected highest As Double = 49
    ''' <summary>
    ''' Step for upkey and downkey; with this encoding 0.5 degrees is exactly one stored count.
    ''' </summary>
    Protected stepsize As Double = 0.5
    Protected rangemessage As String = "Advance value must be -20 to 49 degrees"

    ''' <summary>
    ''' Example: stored 100 shows as (100 - 40) / 2 = 30 degrees, and 0 gives -20, the lowest value.
    ''' </summary>
    Protected Overridable Function cellvalue(ByVal value As Integer) As Double
        Return (value - 40) / 2
    End Function

    ''' <summary>
    ''' Inverse of cellvalue: 30 gives 100, and 12.3 gives CInt(64.6) = 65, which reads back as
    ''' 12.5. The old stored byte is passed for overrides and ignored here; -20 to 49 maps to 0 to
    ''' 138, inside the 0 to 255 that Button1_Click demands.
    ''' </summary>
    Protected Overridable Function pagebyte(ByVal value As Double, ByVal stored As Integer) As Integer
        Return CInt(value * 2 + 40)
    End Function

    ''' <summary>
    ''' Wires the view's close and key events so showing3dform is cleared when it closes and its key
    ''' presses reach catchkeys.
    ''' </summary>
    Protected Overridable Function new3d() As Form
        Dim view As New spark23d
        AddHandler view.closedform, AddressOf closed3dfuel2
        AddHandler view.keypressed, AddressOf kp3dfuel2
        Return view
    End Function

#Region "Setup and close code"
    ''' <summary>
    ''' Builds the grid and crosshair, fills axis labels and cell text, then starts the tracer
    ''' thread; loadedpage is set only after all of that.
    ''' </summary>
    Private Sub spark2form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim twodpos, topadj As Integer
        Dim iy, ix, iya As Integer
        ' Row 0's top is 302 + 63 = 365; topadj grows by 10 after indices 17 and 233, so rows 1
        ' and 13 sit 32 pixels above their neighbours instead of 22, e.g. row 1 at 302 - 22 + 53 =
        ' 333.
        topadj = -63
        iy = 0
        ix = 0

        While iy <= 251
            changedsite(iy) = False 'initialise
            Buttons(iy) = New sites
            ix = iy Mod 18
            ' Floors the row: index 17 gives CInt(0.454) = 0 and index 18 gives CInt(0.51) = 1.
            iya = CInt((iy / 18) - 0.49)

            Buttons(iy).Width = 40
            Buttons(iy).Height = 20
            Buttons(iy).Top = 302 - (iya * 22) - topadj
            ' Columns are 42 pixels apart, from 92 for column 0 to 806 for column 17.
            Buttons(iy).Left = 92 + (ix * 42)
            Buttons(iy).Tag = iy
            Buttons(iy).Text = "0"
            Buttons(iy).MaxLength = 4
            Buttons(iy).TextAlign = HorizontalAlignment.Center
            Buttons(iy).TabIndex = iy + 3
            AddHandler Buttons(iy).Click, AddressOf Me.X_Click
            AddHandler Buttons(iy).MouseDown, AddressOf Me.pressdown
            AddHandler Buttons(iy).MouseMove, AddressOf Me.moveover
            AddHandler Buttons(iy).MouseUp, AddressOf Me.pressup
            If iy = 17 Then
                topadj += 10 ' miss out unused line
            ElseIf iy = 233 Then
                topadj += 10 ' miss out unused line
            End If
            Buttons(iy).BorderStyle = BorderStyle.FixedSingle
            iy += 1
        End While

        ' Brought to the front so the cells draw over the other controls in GroupBox1.
        GroupBox1.Controls.AddRange(Buttons)
        For iy = 0 To 251
            Buttons(iy).BringToFront()
        Next

        ' Starting positions only; moveblob sets the bounds of every marker on each tick.
        lines(0) = New Panel
        lines(0).BackColor = Color.FromArgb(0, 0, 0)
        lines(0).Width = 5
        lines(0).Height = 3
        lines(0).Top = 342
        lines(0).Left = 87
        lines(1) = New Panel
        lines(1).BackColor = Color.FromArgb(0, 0, 0)
        lines(1).Width = 3
        lines(1).Height = 5
        lines(1).Top = 327
        lines(1).Left = 112

        lines(2) = New Panel
        lines(2).BackColor = Color.FromArgb(0, 0, 0)
        lines(2).Width = 5
        lines(2).Height = 3
        lines(2).Top = 342
        lines(2).Left = 132
        lines(3) = New Panel
        lines(3).BackColor = Color.FromArgb(0, 0, 0)
        lines(3).Width = 3
        lines(3).Height = 5
        lines(3).Top = 353
        lines(3).Left = 112

        lines(4) = New Panel
        lines(4).BackColor = Color.FromArgb(0, 0, 0)
        lines(4).Width = 1
        lines(4).Height = 7
        lines(4).Top = 353
        lines(4).Left = 113
        lines(5) = New Panel
        lines(5).BackColor = Color.FromArgb(0, 0, 0)
        lines(5).Width = 7
        lines(5).Height = 1
        lines(5).Top = 343
        lines(5).Left = 132

        lines(6) = New Panel
        lines(6).BackColor = Color.FromArgb(0, 0, 0)
        lines(6).Width = 1
        lines(6).Height = 7
        lines(6).Top = 325
        lines(6).Left = 113
        lines(7) = New Panel
        lines(7).BackColor = Color.FromArgb(0, 0, 0)
        lines(7).Width = 7
        lines(7).Height = 1
        lines(7).Top = 343
        lines(7).Left = 85

        GroupBox1.Controls.AddRange(lines)
        For iy = 0 To 7
            lines(iy).BringToFront()
        Next
        ' page5(159) = 1 leaves only row 0 editable; otherwise page5(85) = 0 disables row 0 and
        ' page5(86) = 0 disables row 13. copyaxissitesin, called just below, re-enables all cells
        ' and applies these flags again.
        If page5(159) = 1 Then ' No load
            For iy = 18 To 251
                Buttons(iy).Enabled = False ' deaden all but cruise
            Next
            maxloadsite = 0
        Else
            If page5(85) = 0 Then ' deaden low load - i_mapping flags
                For iy = 0 To 17
                    Buttons(iy).Enabled = False
                Next
                minloadsite = 1
            End If
            If page5(86) = 0 Then ' deaden high load 
                For iy = 234 To 251
                    Buttons(iy).Enabled = False
                Next
                maxloadsite = 12
            End If
        End If

        Panel3.Visible = True
        Panel4.Visible = True
        Panel5.Visible = True

        ' Axis labels come first, then the cell text, because the min and max scan below reads the
        ' text copydatain writes.
        copyaxissitesin()
        copydatain()
        For twodpos = 0 To 251
            ' CInt rounds the one-decimal text, e.g. "12.5" to 12, so min and max stay whole
            ' numbers.
            If CInt(Buttons(twodpos).Text) > max Then
                max = CInt(Buttons(twodpos).Text)
            End If
            If CInt(Buttons(twodpos).Text) < min Then
                min = CInt(Buttons(twodpos).Text)
            End If
        Next twodpos
        Try
            CheckColours()
        Catch
        End Try
        t = New System.Threading.Thread(AddressOf tracer)
        ' A background thread does not keep the process alive after the window closes.
        t.IsBackground = True
        t.Start()
        loadedpage = True
    End Sub
    ''' <summary>
    ''' Closes any open 3D and adjust windows before raising ClosedForm, so both flags are already
    ''' false for handlers of that event.
    ''' </summary>
    Public Sub closecode()
        If showing3dform Then
            spark23dform.Close()
            showing3dform = False
        End If
        If showingmapadjustform Then
            mapadjustform.Close()
            showingmapadjustform = False
        End If
        RaiseEvent ClosedForm()
    End Sub
#End Region

#Region "Drag code"
    ''' <summary>
    ''' Records the pressed cell as both start and current corner and paints it yellow; the sender
    ''' is matched against each of the 252 cells.
    ''' </summary>
    Public Sub pressdown(ByVal Sender As Object, ByVal E As MouseEventArgs)
        Dim i As Integer
        For i = 0 To 251
            If Sender Is Buttons(i) Then
                dragsite = i
                startdragsite = i
                Buttons(i).BackColor = Color.Yellow
                Buttons(i).ForeColor = Color.Black
                Exit For
            End If
        Next
        dragging = True
    End Sub
    ''' <summary>
    ''' Coordinates stay relative to the pressed cell while the button is held, since Windows Forms
    ''' captures the mouse for the control that received MouseDown. Each crossing of a cell edge
    ''' moves dragsite by one column or row and shifts rowctr or colctr by one cell pitch, so the
    ''' next threshold lies one cell further on.
    ''' </summary>
    Public Sub moveover(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If dragging Then
            Dim x, y As Integer
            Dim xtmp, ytmp As Integer
            Dim i As Integer
            xtmp = dragsite Mod 18
            ytmp = CInt((dragsite / 18) - 0.49)

            x = CInt(e.X.ToString)
            y = CInt(e.Y.ToString)

            ' Moving right past 40 + rowctr paints the next column yellow for every row between
            ' the start row and the current row; each loop runs only when its row difference is
            ' not negative. Example: press 20 and move right: 21 turns yellow, dragsite becomes 21
            ' and rowctr 42.
            If x > (40 + rowctr) And dragsite Mod 18 < 17 Then ' right
                For i = 0 To CInt((dragsite / 18) - 0.49) - CInt((startdragsite / 18) - 0.49) 'For drag up
                    Buttons(dragsite + 1 - (18 * i)).BackColor = Color.Yellow
                Next

                For i = 0 To CInt((startdragsite / 18) - 0.49) - CInt((dragsite / 18) - 0.49) 'For drag down
                    Buttons(dragsite + 1 + (18 * i)).BackColor = Color.Yellow
                Next

                Buttons(dragsite + 1).BackColor = Color.Yellow
                dragged = True
                dragsite = dragsite + 1
                rowctr = rowctr + 42
                ' If the new column is still at or left of the start column, the move was back
                ' toward the start, so the column just left is repainted pink. Example: start 20,
                ' dragged left to 19, then right: dragsite is 20 again and 19 turns pink.
                If dragsite Mod 18 <= startdragsite Mod 18 Then
                    For i = 0 To CInt((dragsite / 18) - 0.49) - CInt((startdragsite / 18) - 0.49) 'For drag up
                        Buttons(dragsite - 1 - (18 * i)).BackColor = Color.FromArgb(255, 150, 150)
                    Next

                    For i = 0 To CInt((startdragsite / 18) - 0.49) - CInt((dragsite / 18) - 0.49) 'For drag down
                        Buttons(dragsite - 1 + (18 * i)).BackColor = Color.FromArgb(255, 150, 150)
                    Next
                End If
            ElseIf x < (-9 + rowctr) And dragsite Mod 18 > 0 Then ' left
                For i = 0 To CInt((dragsite / 18) - 0.49) - CInt((startdragsite / 18) - 0.49) 'For drag up
                    Buttons(dragsite - 1 - (18 * i)).BackColor = Color.Yellow
                Next

                For i = 0 To CInt((startdragsite / 18) - 0.49) - CInt((dragsite / 18) - 0.49) 'For drag down
                    Buttons(dragsite - 1 + (18 * i)).BackColor = Color.Yellow
                Next
                Buttons(dragsite - 1).BackColor = Color.Yellow
                dragged = True
                dragsite = dragsite - 1
                rowctr = rowctr - 42
                If dragsite Mod 18 >= startdragsite Mod 18 Then
                    For i = 0 To CInt((dragsite / 18) - 0.49) - CInt((startdragsite / 18) - 0.49) 'For drag up
                        Buttons(dragsite + 1 - (18 * i)).BackColor = Color.FromArgb(255, 150, 150)
                    Next

                    For i = 0 To CInt((startdragsite / 18) - 0.49) - CInt((dragsite / 18) - 0.49) 'For drag down
                        Buttons(dragsite + 1 + (18 * i)).BackColor = Color.FromArgb(255, 150, 150)
                    Next
                End If
            End If

            ' Higher row indices are drawn higher on screen, so moving above the cell raises
            ' dragsite by 18 and lowers colctr by 22; row 13 is the limit. The new row is filled
            ' across every column between the start and current column.
            If y < (-5 + colctr) And (CInt((dragsite / 18) - 0.49) < 13) Then ' up
                For i = 0 To (dragsite Mod 18) - (startdragsite Mod 18) 'For drag up
                    Buttons(dragsite + 18 - i).BackColor = Color.Yellow
                Next

                For i = 0 To (startdragsite Mod 18) - (dragsite Mod 18) 'For drag down
                    Buttons(dragsite + 18 + i).BackColor = Color.Yellow
                Next
                dragged = True
                dragsite = dragsite + 18
                colctr = colctr - 22
                ' A move up while at or below the start row shrinks the rectangle, so the row just
                ' left behind is repainted pink.
                If CInt((dragsite / 18) - 0.49) <= CInt((startdragsite / 18) - 0.49) Then
                    For i = 0 To (dragsite Mod 18) - (startdragsite Mod 18) 'For drag up
                        Buttons(dragsite - 18 - i).BackColor = Color.FromArgb(255, 150, 150)
                    Next

                    For i = 0 To (startdragsite Mod 18) - (dragsite Mod 18) 'For drag down
                        Buttons(dragsite - 18 + i).BackColor = Color.FromArgb(255, 150, 150)
                    Next
                End If

            ElseIf y > (19 + colctr) And CInt((dragsite / 18) - 0.49) > 0 Then ' down
                For i = 0 To (dragsite Mod 18) - (startdragsite Mod 18) 'For drag up
                    Buttons(dragsite - 18 - i).BackColor = Color.Yellow
                Next
                For i = 0 To (startdragsite Mod 18) - (dragsite Mod 18) 'For drag down
                    Buttons(dragsite - 18 + i).BackColor = Color.Yellow
                Next
                dragged = True
                dragsite = dragsite - 18
                colctr = colctr + 22
                ' Mirror of the up case: moving down while at or above the start row repaints the
                ' row above pink.
                If CInt((dragsite / 18) - 0.49) >= CInt((startdragsite / 18) - 0.49) Then
                    For i = 0 To (dragsite Mod 18) - (startdragsite Mod 18) 'For drag up
                        Buttons(dragsite + 18 - i).BackColor = Color.FromArgb(255, 150, 150)
                    Next
                    For i = 0 To (startdragsite Mod 18) - (dragsite Mod 18) 'For drag down
                        Buttons(dragsite + 18 + i).BackColor = Color.FromArgb(255, 150, 150)
                    Next
                End If
            End If


        End If
    End Sub
    ''' <summary>
    ''' Only a real drag opens or raises the adjust window; a plain click just returns focus to the
    ''' key cell. The selection stays yellow until the adjust window closes.
    ''' </summary>
    Public Sub pressup(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If dragged Then
            rowctr = 0
            colctr = 0
            dragging = False
            If Not showingmapadjustform Then
                mapadjustform = New mapadjusts2
                mapadjustform.MdiParent = Me.MdiParent
                mapadjustform.Show()
                showingmapadjustform = True
            Else
                mapadjustform.BringToFront()
            End If
        End If
        Buttons((keysitey * 18) + keysitex).Focus()
        Buttons((keysitey * 18) + keysitex).SelectAll()
    End Sub

    ''' <summary>
    ''' Repaints every cell pink, dropping the selection and the blue key cell until the next
    ''' moveblob tick, and lets X_Click work again.
    ''' </summary>
    Private Sub closedmapadjust() Handles mapadjustform.closedform
        Dim i As Integer
        showingmapadjustform = False
        For i = 0 To 251
            Buttons(i).BackColor = Color.FromArgb(255, 150, 150)
        Next
        dragged = False
    End Sub

    ''' <summary>
    ''' func 0 sets, 1 adds and 2 subtracts val on every yellow cell. Examples: func 0 with 60 gives
    ''' 49.0; func 1 with 2 on 48.0 gives highest, 49, since 50 is not below it.
    ''' </summary>
    Private Sub changevalmapadjust(ByVal func As Integer, ByVal val As Decimal) Handles mapadjustform.changeval
        Dim i As Integer
        For i = 0 To 251
            If Buttons(i).BackColor.Equals(Color.Yellow) Then
                If func = 0 Then
                    Buttons(i).Text = FormatNumber(Math.Min(Math.Max(val, lowest), highest), 1)
                ElseIf func = 1 Then ' add
                    ' Add and subtract clamp to highest and lowest, the same limits that catchkeys
                    ' and Button1_Click check.
                    If (CDbl(Buttons(i).Text) + Convert.ToDouble(val)) < highest Then
                        Buttons(i).Text = FormatNumber(CDbl(Buttons(i).Text) + Convert.ToDouble(val), 1)
                    Else
                        Buttons(i).Text = highest
                    End If
                ElseIf func = 2 Then ' subtract
                    If (CDbl(Buttons(i).Text) - Convert.ToDouble(val)) > lowest Then
                        Buttons(i).Text = FormatNumber(CDbl(Buttons(i).Text) - Convert.ToDouble(val), 1)
                    Else
                        Buttons(i).Text = lowest
                    End If
                End If
            End If
        Next
        ' The page must be updated before Write is raised, so that handlers see the new values.
        senddataout()
        RaiseEvent Write()
        If showing3dform Then
            spark23dform.update3d()
        End If
    End Sub
#End Region

#Region "CODE - send"
    ''' <summary>
    ''' Polls on a worker thread but does all drawing through Invoke, so moveblob touches controls
    ''' only on the window's thread.
    ''' </summary>
    Public Sub tracer()
        Dim myMI As MethodInvoker
        Try
            myMI = New MethodInvoker(AddressOf moveblob)
            ' Loops until Invoke throws, for example once the window's handle is gone; the empty
            ' Catch then lets the thread end.
            While (1)
                Threading.Thread.Sleep(50)
                Me.Invoke(myMI)
            End While
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Places the three position panels and the crosshair from rpmbin, loadbin, rpm and tps, paints
    ''' the live and key cells, and moves focus when the key cell has changed.
    ''' </summary>
    Private Sub moveblob()
        ' Example: rpmbin 2 gives x = 174 and loadbin 5 gives y = 353 - 110 = 243; rows 0 and 13
        ' use fixed y values that allow for their wider gaps.
        Dim x As Integer = 90 + (rpmbin * 42)
        Dim y As Integer
        Dim yoff As Integer 'pixel offset

        If loadbin = 0.0# Then
            y = 363
        ElseIf loadbin = 13.0# Then
            y = 57
        Else
            y = 353 - (loadbin * 22)
        End If

        Panel3.SetBounds(x, y, Panel3.Width, Panel3.Height)
        ' Panel4 follows the live column along the top edge, Panel5 the live row along the left
        ' edge.
        Panel4.SetBounds(x - 88, 2, 44, 24)
        Panel5.SetBounds(2, y - 84, 32, 24)

        ' The vertical ticks' x interpolates rpm / 50 between axis points page5(141 + rpmbin) and
        ' page5(142 + rpmbin). Example: rpmbin 2, points 40 and 60, rpm 2500: 112 + 84 + 42 * 0.5
        ' = 217. Column 17 uses a fixed 826, and speeds below the first point use 112.
        If rpmbin = 17.0# Then
            x = 826 ' top lines
        ElseIf (rpm / 50) < page5(141) Then
            x = 112 ' beyond initial line
        Else
            x = 112 + (42# * rpmbin) + (42 * ((((rpm / 50) - page5(141 + rpmbin)) / (page5(142 + rpmbin) - page5(141 + rpmbin))))) ' abs loc on grid
        End If

        ' Shifts the vertical ticks by 10 pixels on rows 0 and 13 to match the wider gaps next to
        ' those rows.
        yoff = 0
        If loadbin = 13.0# Then
            yoff = -10
        ElseIf loadbin = 0 Then
            yoff = 10
        End If

        lines(1).SetBounds(x, 349 - (loadbin * 22) + yoff, 3, 5)
        lines(3).SetBounds(x, 375 - (loadbin * 22) + yoff, 3, 5)

        lines(6).SetBounds(x + 1, 347 - (loadbin * 22) + yoff, 1, 7)
        lines(4).SetBounds(x + 1, 375 - (loadbin * 22) + yoff, 1, 7)

        ' x is reused as a vertical position, interpolating tps between page5(16 + loadbin) and
        ' page5(17 + loadbin). Example: loadbin 3, points 30 and 40, tps 35: 364 - 66 - 11 = 287.
        ' Rows 0 and 13 park the ticks at -10, out of view; tps below page5(17) or above page5(28)
        ' is pinned to 342 or 100.
        If (loadbin = 0.0#) Or (loadbin = 13.0#) Then
            x = -10
        ElseIf tps < page5(17) Then
            x = 342
        ElseIf tps > page5(28) Then
            x = 100
        Else
            x = 364 - (22 * loadbin) - (22 * ((tps - page5(16 + loadbin)) / (page5(17 + loadbin) - page5(16 + loadbin))))
        End If

        lines(0).SetBounds(87 + (rpmbin * 42), x, 5, 3)
        lines(2).SetBounds(132 + (rpmbin * 42), x, 5, 3)

        lines(7).SetBounds(85 + (rpmbin * 42), x + 1, 7, 1)
        lines(5).SetBounds(132 + (rpmbin * 42), x + 1, 7, 1)


        ' Yellow drag cells are never recoloured here. Without power mode the previously painted
        ' key cell returns to pink; with it, that cell and the live cell are painted dark red,
        ' leaving a trail.
        If Not (powerenable) Then
            If Not (Buttons((prevkeysitey * 18) + prevkeysitex).BackColor.Equals(Color.Yellow)) Then
                Buttons((prevkeysitey * 18) + prevkeysitex).BackColor = Color.FromArgb(255, 150, 150)
                Buttons((prevkeysitey * 18) + prevkeysitex).ForeColor = Color.Black
            End If
        Else

            If Not (Buttons((prevkeysitey * 18) + prevkeysitex).BackColor.Equals(Color.Yellow)) Then
                Buttons((prevkeysitey * 18) + prevkeysitex).BackColor = Color.FromArgb(155, 50, 50)
                Buttons((prevkeysitey * 18) + prevkeysitex).ForeColor = Color.Black
            End If
            If Not (Buttons((loadbin * 18) + rpmbin).BackColor.Equals(Color.Yellow)) Then
                Buttons((loadbin * 18) + rpmbin).BackColor = Color.FromArgb(155, 50, 50)
            End If
        End If


        ' In trace mode the key cell follows the live cell on every tick.
        If traceenable Then
            keysitey = loadbin
            keysitex = rpmbin
        End If

        ' A key cell changed by tracing or by another handler sets entered so focus follows it
        ' below.
        If (prevkeysitey <> keysitey) Or (prevkeysitex <> keysitex) Then
            entered = True
        End If

        prevkeysitey = keysitey
        prevkeysitex = keysitex

        ' Painted after the trail, so the key cell shows blue even when it is also the live cell.
        If Not (Buttons((keysitey * 18) + keysitex).BackColor.Equals(Color.Yellow)) Then
            Buttons((keysitey * 18) + keysitex).BackColor = Color.Blue
            Buttons((keysitey * 18) + keysitex).ForeColor = Color.White
        End If
        If entered And Me.Focused Then
            Buttons((keysitey * 18) + keysitex).Focus()
            Buttons((keysitey * 18) + keysitex).SelectAll()
            entered = False
        End If
    End Sub

    ''' <summary>
    ''' Re-entering the window makes the next tick refocus the key cell.
    ''' </summary>
    Private Sub Form1_enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Enter
        entered = True
    End Sub
    ''' <summary>
    ''' Makes the clicked cell the key cell unless a drag selection is active; the old key cell is
    ''' repainted pink first.
    ''' </summary>
    Public Sub X_Click(ByVal Sender As Object, ByVal E As EventArgs)
        If Not (dragged) Then
            Dim i As Integer
            For i = 0 To 251
                If Sender Is Buttons(i) Then
                    Buttons((keysitey * 18) + keysitex).BackColor = Color.FromArgb(255, 150, 150)
                    Buttons((keysitey * 18) + keysitex).ForeColor = Color.Black
                    keysitex = i Mod 18
                    keysitey = CInt((i / 18) - 0.49)
                    prevkeysitex = keysitex
                    prevkeysitey = keysitey
                    entered = True

                    Buttons((keysitey * 18) + keysitex).BackColor = Color.Blue
                    Buttons((keysitey * 18) + keysitex).ForeColor = Color.White
                    Buttons((keysitey * 18) + keysitex).SelectAll()
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' s or S saves and burns through Button1_Click; every other character except digits,
    ''' backspace, '.' and '-' is swallowed, so cells take only number-like text, though CDbl can
    ''' still fail on text such as "1-2".
    ''' </summary>
    Private Sub catchkeys2(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar() = "s" Or e.KeyChar = "S" Then
            Call Button1_Click(Button1456, e)
            e.Handled = True
        ElseIf Not (Char.IsDigit(e.KeyChar) Or e.KeyChar = Chr(8) Or e.KeyChar = "." Or e.KeyChar = "-") Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Runs on the window's thread, as it reads the cells; a cell that is not a number stops the
    ''' send with the step key's own Catch.
    ''' </summary>
    Private Sub gosend()
        senddataout()
        RaiseEvent writebyte()
        If showing3dform Then
            spark23dform.update3d()
        End If
    End Sub

    ''' <summary>
    ''' Enter checks and sends the whole grid; upkey and downkey step the key cell by stepsize and
    ''' send at once; arrow keys move the key cell, restoring an out-of-range cell from the page
    ''' before leaving it.
    ''' </summary>
    Public Sub catchkeys(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            Try
                ' min and max are rebuilt from the whole grid during the scan below.
                max = 0
                min = 255
                changedsite(keysitey * 18 + keysitex) = True
                Dim i As Integer
                For i = 0 To 251
                    ' An emptied cell takes its page value back so CDbl does not fail on it.
                    If Buttons(i).Text = "" Then
                        Buttons(i).Text = cellvalue(sparkpage(i)).ToString
                    End If
                    If CDbl(Buttons(i).Text) > max Then
                        max = CInt(Buttons(i).Text)
                    ElseIf CDbl(Buttons(i).Text) < min Then
                        min = CInt(Buttons(i).Text)
                    End If
                    ' The first out-of-range cell is restored from the page and the throw ends the
                    ' loop, so senddataout is skipped and nothing is written. Example: 50 reverts
                    ' and the range message shows. Text CDbl cannot read reaches the same message.
                    If (CDbl(Buttons(i).Text) > highest) Or (CDbl(Buttons(i).Text) < lowest) Then
                        Buttons(i).Text = cellvalue(sparkpage(i)).ToString
                        Throw New ArgumentException("Exception")
                    End If
                Next
                senddataout()
                RaiseEvent Write()
                CheckColours()
                If showing3dform Then
                    spark23dform.update3d()
                End If
            Catch ex As Exception
                MessageBox.Show(rangemessage, "Check value...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        ElseIf e.KeyCode = upkey Then
            Try
                ' The limit is tested before the step: 48.5 steps to 49.0, then no further.
                If CDbl(Buttons(keysitey * 18 + keysitex).Text) < highest Then
                    Buttons(keysitey * 18 + keysitex).Text = (CDbl(Buttons(keysitey * 18 + keysitex).Text) + stepsize).ToString("n1")
                    changedsite(keysitey * 18 + keysitex) = True
                    If CDbl(Buttons(keysitey * 18 + keysitex).Text) > max Then
                        max = CInt((Buttons(keysitey * 18 + keysitex).Text))
                    End If
                    ' senddataout reads every cell, so each step goes out with the whole page.
                    gosend()
                End If
                Buttons(keysitey * 18 + keysitex).SelectAll()
            Catch
            End Try
        ElseIf e.KeyCode = downkey Then
            Try
                If CDbl(Buttons(keysitey * 18 + keysitex).Text) > lowest Then
                    Buttons(keysitey * 18 + keysitex).Text = (CDbl(Buttons(keysitey * 18 + keysitex).Text) - stepsize).ToString("n1")
                    changedsite(keysitey * 18 + keysitex) = True
                    If CDbl(Buttons(keysitey * 18 + keysitex).Text) < min Then
                        min = CInt((Buttons(keysitey * 18 + keysitex).Text))
                    End If
                    gosend()
                End If
                Buttons(keysitey * 18 + keysitex).SelectAll()
            Catch ex As Exception
            End Try
        ElseIf e.KeyCode = Keys.Right Then ' right
            Try
                ' Right is bounded by column 17 and Left by 0; Up and Down stop at maxloadsite and
                ' minloadsite, so keys never enter a disabled row.
                If keysitex < 17 Then
                    If (CDbl(Buttons(keysitey * 18 + keysitex).Text) > highest) Or (CDbl(Buttons(keysitey * 18 + keysitex).Text) < lowest) Then
                        Buttons(keysitey * 18 + keysitex).Text = cellvalue(sparkpage(keysitey * 18 + keysitex)).ToString
                    End If
                    Buttons(keysitey * 18 + keysitex).BackColor = Color.FromArgb(255, 150, 150)
                    Buttons(keysitey * 18 + keysitex).ForeColor = Color.Black
                    keysitex += 1
                    prevkeysitex = keysitex
                    entered = True

                    Buttons(keysitey * 18 + keysitex).BackColor = Color.Blue
                    Buttons(keysitey * 18 + keysitex).ForeColor = Color.White
                End If
                Buttons(keysitey * 18 + keysitex).Focus()
                Buttons(keysitey * 18 + keysitex).SelectAll()
            Catch
                ' Reached when the cell text is not a number; the text is replaced with the page
                ' value.
                Buttons(keysitey * 18 + keysitex).Text = cellvalue(sparkpage(keysitey * 18 + keysitex)).ToString
            End Try
        ElseIf e.KeyCode = Keys.Left Then ' left
            Try
                If keysitex > 0 Then
                    If (CDbl(Buttons(keysitey * 18 + keysitex).Text) > highest) Or (CDbl(Buttons(keysitey * 18 + keysitex).Text) < lowest) Then
                        Buttons(keysitey * 18 + keysitex).Text = cellvalue(sparkpage(keysitey * 18 + keysitex)).ToString
                    End If
                    Buttons(keysitey * 18 + keysitex).BackColor = Color.FromArgb(255, 150, 150)
                    Buttons(keysitey * 18 + keysitex).ForeColor = Color.Black
                    keysitex -= 1
                    prevkeysitex = keysitex
                    entered = True

                    Buttons(keysitey * 18 + keysitex).BackColor = Color.Blue
                    Buttons(keysitey * 18 + keysitex).ForeColor = Color.White
                    Buttons(keysitey * 18 + keysitex).Focus()
                End If
                Buttons(keysitey * 18 + keysitex).SelectAll()
            Catch
                Buttons(keysitey * 18 + keysitex).Text = cellvalue(sparkpage(keysitey * 18 + keysitex)).ToString
            End Try
        ElseIf e.KeyCode = Keys.Up Then
            Try
                ' Up raises the row index, which is drawn higher on screen.
                If keysitey < maxloadsite Then
                    If (CDbl(Buttons(keysitey * 18 + keysitex).Text) > highest) Or (CDbl(Buttons(keysitey * 18 + keysitex).Text) < lowest) Then
                        Buttons(keysitey * 18 + keysitex).Text = cellvalue(sparkpage(keysitey * 18 + keysitex)).ToString
                    End If
                    Dim temp2 As Integer
                    temp2 = max - min
                    Buttons(keysitey * 18 + keysitex).BackColor = Color.FromArgb(255, 150, 150)
                    Buttons(keysitey * 18 + keysitex).ForeColor = Color.Black
                    keysitey += 1
                    prevkeysitey = keysitey
                    entered = True

                    Buttons(keysitey * 18 + keysitex).BackColor = Color.Blue
                    Buttons(keysitey * 18 + keysitex).ForeColor = Color.White
                    Buttons(keysitey * 18 + keysitex).Focus()
                End If
                Buttons(keysitey * 18 + keysitex).SelectAll()
            Catch
                Buttons(keysitey * 18 + keysitex).Text = cellvalue(sparkpage(keysitey * 18 + keysitex)).ToString
            End Try
        ElseIf e.KeyCode = Keys.Down Then
            Try
                If keysitey > minloadsite Then
                    If (CDbl(Buttons(keysitey * 18 + keysitex).Text) > highest) Or (CDbl(Buttons(keysitey * 18 + keysitex).Text) < lowest) Then
                        Buttons(keysitey * 18 + keysitex).Text = cellvalue(sparkpage(keysitey * 18 + keysitex)).ToString
                    End If
                    Buttons(keysitey * 18 + keysitex).BackColor = Color.FromArgb(255, 150, 150)
                    Buttons(keysitey * 18 + keysitex).ForeColor = Color.Black
                    keysitey -= 1
                    prevkeysitey = keysitey
                    entered = True

                    Buttons(keysitey * 18 + keysitex).BackColor = Color.Blue
                    Buttons(keysitey * 18 + keysitex).ForeColor = Color.White
                    Buttons(keysitey * 18 + keysitex).Focus()
                    Buttons(keysitey * 18 + keysitex).SelectionStart = 1
                End If
                Buttons(keysitey * 18 + keysitex).SelectAll()
            Catch
                Buttons(keysitey * 18 + keysitex).Text = cellvalue(sparkpage(keysitey * 18 + keysitex)).ToString
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Checks every cell against lowest and highest, writes all of them through pagebyte, then
    ''' checks every byte lies in 0 to 255 before raising Burn. A failure restores the offending
    ''' cell and shows rangemessage; if the byte check fails, senddataout has already written the
    ''' page.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1456.Click
        Try
            Dim i As Integer
            For i = 0 To 251
                If (CDbl(Buttons(i).Text) > highest) Or (CDbl(Buttons(i).Text) < lowest) Then
                    Buttons(i).Text = cellvalue(sparkpage(i)).ToString
                    Throw New ArgumentException("Exception")
                End If
            Next i
            senddataout()
            For i = 0 To 251
                If (sparkpage(i) > 255) Or (sparkpage(i) < 0) Then
                    Buttons(i).Text = cellvalue(sparkpage(i)).ToString
                    Throw New ArgumentException("Exception")
                End If
            Next i
            RaiseEvent Burn()
            If showing3dform Then
                spark23dform.update3d()
            End If
            CheckColours()
        Catch ex As Exception
            MessageBox.Show(rangemessage, "Check value...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        ' Focus returns to the key cell whether or not the save went through.
        Buttons(keysitey * 18 + keysitex).Focus()
    End Sub

    ''' <summary>
    ''' Shows every byte through cellvalue with one decimal, e.g. 100 as "30.0".
    ''' </summary>
    Private Sub copydatain()
        Dim i As Integer
        For i = 0 To 251
            Buttons(i).Text = cellvalue(sparkpage(i)).ToString("n1")
        Next i
    End Sub

    ''' <summary>
    ''' Overwrites all 252 bytes from the cell text in index order; text CDbl cannot read throws
    ''' there, leaving the bytes before it written and the rest unchanged.
    ''' </summary>
    Private Sub senddataout()
        Dim i As Integer
        For i = 0 To 251
            sparkpage(i) = pagebyte(CDbl(Buttons(i).Text), sparkpage(i))
        Next i
    End Sub

    ''' <summary>
    ''' Fills the axis labels and reapplies which rows are editable; it can be called again to
    ''' refresh after the axis bytes change.
    ''' </summary>
    Public Sub copyaxissitesin()
        Dim i As Integer
        ' Column axis: page5(141) to page5(158) times 50, one per column, TextBox13 for column 0
        ' through TextBox30 for column 17.
        TextBox13.Text = CStr(page5(141) * 50)
        TextBox14.Text = CStr(page5(142) * 50)
        TextBox15.Text = CStr(page5(143) * 50)
        TextBox16.Text = CStr(page5(144) * 50)
        TextBox17.Text = CStr(page5(145) * 50)
        TextBox18.Text = CStr(page5(146) * 50)
        TextBox19.Text = CStr(page5(147) * 50)
        TextBox20.Text = CStr(page5(148) * 50)
        TextBox21.Text = CStr(page5(149) * 50)
        TextBox22.Text = CStr(page5(150) * 50)
        TextBox23.Text = CStr(page5(151) * 50)
        TextBox24.Text = CStr(page5(152) * 50)
        TextBox25.Text = CStr(page5(153) * 50)
        TextBox26.Text = CStr(page5(154) * 50)
        TextBox27.Text = CStr(page5(155) * 50)
        TextBox28.Text = CStr(page5(156) * 50)
        TextBox29.Text = CStr(page5(157) * 50)
        TextBox30.Text = CStr(page5(158) * 50)

        ' Row axis: TextBox1 to TextBox12 get page5(28) down to page5(17), e.g. TextBox1 shows
        ' page5(28); only text boxes inside Panel2 are matched by name.
        For Each cont As Control In Panel2.Controls
            For i = 1 To 12
                If TypeOf cont Is TextBox And cont.Name = "TextBox" + CStr(i) Then
                    cont.Text = CStr(page5(29 - i))
                End If
            Next
        Next

        Label4.Text = "(%)"

        If showing3dform Then spark23dform.drawgraph()

        ' now enable all the buttons
        For i = 0 To 251
            Buttons(i).Enabled = True
        Next i

        ' With page5(159) = 0, page5(85) and page5(86) choose whether rows 0 and 13 are editable,
        ' and keysitey is pulled off a disabled edge row; any other value leaves only row 0 and
        ' moves the key cell there.
        If page5(159) = 0 Then ' are we in speed density mode
            If page5(85) = 0 Then ' deaden low load - i_mapping flags
                For i = 0 To 17
                    Buttons(i).Enabled = False
                Next
                minloadsite = 1
                If keysitey = 0 Then
                    keysitey = 1
                End If
            Else
                minloadsite = 0
            End If
            If page5(86) = 0 Then ' deaden high load 
                For i = 234 To 251
                    Buttons(i).Enabled = False
                Next
                maxloadsite = 12
                If keysitey = 13 Then
                    keysitey = 12
                End If
            Else
                maxloadsite = 13
            End If
        Else
            For i = 18 To 251
                Buttons(i).Enabled = False ' deaden all but cruise
            Next
            minloadsite = 0
            maxloadsite = 0
            keysitey = 0
        End If
    End Sub
    ''' <summary>
    ''' Repaints every cell pink, including any yellow selection, then the key cell blue; an
    ''' out-of-range key cell index is absorbed by the Catch.
    ''' </summary>
    Public Sub CheckColours()
        Try
            Dim temp2 As Integer
            Dim i As Integer
            temp2 = max - min
            For i = 0 To 251
                Buttons(i).BackColor = Color.FromArgb(255, 150, 150)
                Buttons(i).ForeColor = Color.Black
            Next i
            Buttons((keysitey * 18) + keysitex).BackColor = Color.Blue
            Buttons((keysitey * 18) + keysitex).ForeColor = Color.White
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Turns tracing on or off; entered makes the next tick refocus the key cell either way.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked Then
            traceenable = True
            entered = True
        Else
            traceenable = False
        End If
        entered = True
    End Sub
    ''' <summary>
    ''' Builds the 3D view through new3d on the first click and only raises it on later clicks,
    ''' until its closed event clears showing3dform.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Not showing3dform Then
            spark23dform = new3d()
            spark23dform.MdiParent = Me.MdiParent
            spark23dform.Show()
            showing3dform = True
        Else
            spark23dform.BringToFront()
        End If
        Buttons(keysitey * 18 + keysitex).Focus()
    End Sub

    ''' <summary>
    ''' Handler for the 3D view's closed event; the next Button1 click builds a fresh view.
    ''' </summary>
    Protected Sub closed3dfuel2()
        showing3dform = False
    End Sub

    ''' <summary>
    ''' Key presses in the 3D view act on this grid's key cell as if typed here.
    ''' </summary>
    Protected Sub kp3dfuel2(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        catchkeys(sender, e)
    End Sub


    ''' <summary>
    ''' Turning power mode off repaints every cell pink, which also clears a yellow drag selection,
    ''' so an open adjust window then finds no cells to change.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        Dim i As Integer
        If CheckBox2.Checked Then
            powerenable = True
        Else
            powerenable = False
            For i = 0 To 251
                Buttons(i).BackColor = Color.FromArgb(255, 150, 150)
                Buttons(i).ForeColor = Color.Black
            Next
        End If
        entered = True
    End Sub


#End Region

End Class
