''' <summary>
''' Shows a fuel table of 252 cells, 14 load rows by 18 rpm columns, as text boxes. It copies values
''' between the cells and page0, reads both axes from page5, and raises events after each write or
''' burn. Cell index is row * 18 + column, and higher rows are drawn higher up. A background thread
''' calls moveblob on the window thread every 30 ms to move the live-position markers and cursor
''' cell from rpmbin, loadbin, rpm and tps, sharing keysitex/keysitey with the key and click
''' handlers. A mouse drag paints a yellow rectangle and opens a mapadjust1 window, whose changeval
''' event edits every yellow cell; view picks whether cells show raw steps (editable), injection
''' time or duty cycle.
''' </summary>
Public Class Form2

    ''' <summary>
    ''' Eight black marker panels used by moveblob: 1, 3, 4 and 6 mark the interpolated rpm position
    ''' on the live row, and 0, 2, 5 and 7 mark the interpolated load position beside the live
    ''' column.
    ''' </summary>
    Dim lines(8) As Panel
    ''' <summary>
    ''' One text box per table cell, indices 0 to 251; cell i is column i Mod 18 and row i \ 18, and
    ''' lookups build the index as row * 18 + column.
    ''' </summary>
    Dim Buttons(252) As sites
    Dim t As Threading.Thread
    Dim traceenable As Boolean = False
    Dim powerenable As Boolean = False
    ''' <summary>
    ''' 0 shows raw page0 values and allows editing, 1 shows injection time, 2 duty cycle; keyboard
    ''' and mouse editing act only when it is 0.
    ''' </summary>
    Dim view As Integer = 0
    Dim loadedpage As Boolean = False
    ''' <summary>
    ''' Cursor cell as of the previous moveblob tick; moveblob compares it with keysitex/keysitey to
    ''' notice a move and recolours the cell it names.
    ''' </summary>
    Dim prevkeysitex As Integer
    Dim prevkeysitey As Integer
    ''' <summary>
    ''' Set when the cursor moved or the form was entered; moveblob then focuses and selects the
    ''' cursor cell once Me.Focused is true, and clears it.
    ''' </summary>
    Dim entered As Boolean = False
    ''' <summary>
    ''' Lowest and highest row the Up/Down keys may reach; narrowed to 1 and 12 when rows 0 or 13
    ''' are disabled, and both 0 when page5(159) is nonzero.
    ''' </summary>
    Dim minloadsite As Integer = 0
    Dim maxloadsite As Integer = 13
    ''' <summary>
    ''' Running minimum and maximum of the cell values, started inverted (255 and 0) so the first
    ''' scan replaces both; rebuilt on load, on Enter and on view change.
    ''' </summary>
    Dim min As Integer = 255
    Dim max As Integer = 0
    ''' <summary>
    ''' Set to True for a cell edited from the keyboard.
    ''' </summary>
    Dim changedsite(252) As Boolean
    Private WithEvents fuel13dform As Fuel13d
    Dim showingfuel13d As Boolean = False
    Dim dragging As Boolean = False
    Dim dragged As Boolean = False
    ''' <summary>
    ''' Cell under the moving corner of a drag, and the cell where the drag began; the yellow
    ''' rectangle spans the rows and columns between them.
    ''' </summary>
    Dim dragsite As Integer
    Dim startdragsite As Integer
    ''' <summary>
    ''' Pixel offset, in the pressed cell's own mouse coordinates, of the drag corner from the start
    ''' cell: +42 per column right (the cell pitch) and -22 per row up, since higher rows are drawn
    ''' higher.
    ''' </summary>
    Dim rowctr As Integer = 0
    Dim colctr As Integer = 0
    Dim showingmapadjustform As Boolean = False
    Private WithEvents mapadjustform As mapadjust1

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        ' Extra vertical offset that grows by 10 after cell 17 and after cell 233, so rows 0 and
        ' 13 sit 10 pixels further from their neighbours than the 22-pixel pitch: row 0 gets Top
        ' 365, row 1 Top 333, row 12 Top 91, row 13 Top 59.
        Dim rowleft As Integer = -63
        For i = 0 To 251
            changedsite(i) = False
            Buttons(i) = New sites
            Dim x As Integer = i Mod 18
            ' Integer conversion rounds, so subtracting 0.49 makes this act as floor division: i =
            ' 35 gives 1.944 - 0.49 = 1.454, row 1, while i = 36 gives 1.51, row 2.
            Dim y As Integer = ((i / 18) - 0.49)
            Buttons(i).Width = 40
            Buttons(i).Height = 20
            ' A larger row number gives a smaller Top, so row 13 is drawn at the top of the group
            ' box and row 0 at the bottom.
            Buttons(i).Top = (302 - (y * 22)) - rowleft
            Buttons(i).Left = 92 + (x * 42)
            Buttons(i).Tag = i
            Buttons(i).Text = "0"
            Buttons(i).MaxLength = 3
            Buttons(i).TextAlign = HorizontalAlignment.Center
            Buttons(i).TabIndex = i + 3
            ' Click moves the cursor; MouseDown, MouseMove and MouseUp together drive the
            ' rectangle drag.
            AddHandler Buttons(i).Click, AddressOf X_Click
            AddHandler Buttons(i).MouseDown, AddressOf pressdown
            AddHandler Buttons(i).MouseMove, AddressOf moveover
            AddHandler Buttons(i).MouseUp, AddressOf pressup
            If i = 17 Then
                rowleft = rowleft + 10
            ElseIf i = 233 Then
                rowleft = rowleft + 10
            End If
            Buttons(i).BorderStyle = BorderStyle.FixedSingle
        Next
        Me.GroupBox1.Controls.AddRange(Buttons)
        For i = 0 To 251
            Buttons(i).BringToFront()
        Next
        ' The marker positions set here are only starting values; moveblob replaces them on every
        ' tick.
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
        Me.GroupBox1.Controls.AddRange(lines)
        lines(0).BringToFront()
        lines(1).BringToFront()
        lines(2).BringToFront()
        lines(3).BringToFront()
        lines(4).BringToFront()
        lines(5).BringToFront()
        lines(6).BringToFront()
        lines(7).BringToFront()
        ' Rows 0 and 13 stay editable only when page5(85) and page5(86) are nonzero;
        ' copyaxissitesin below re-enables all cells and applies these rules again together with
        ' page5(159).
        If page5(85) = 0 Then
            For i = 0 To 17
                Buttons(i).Enabled = False
            Next
            minloadsite = 1
        End If
        If page5(86) = 0 Then
            For i = 234 To 251
                Buttons(i).Enabled = False
            Next
            maxloadsite = 12
        End If
        ' Axes first, then cell text, since the min/max scan below reads the text copydatain
        ' writes.
        copyaxissitesin()
        Call copydatain()
        For i = 0 To 251
            If CInt(Buttons(i).Text) > max Then
                max = CInt(Buttons(i).Text)
            End If
            If CInt(Buttons(i).Text) < min Then
                min = CInt(Buttons(i).Text)
            End If
        Next
        Try
            CheckColours()
        Catch
        End Try
        ' Started last, once the cells and markers exist, because moveblob indexes Buttons and
        ' lines; as a background thread it does not keep the process alive.
        t = New Threading.Thread(AddressOf tracer)
        t.IsBackground = True
        t.Start()
        ' From here on ComboBox1_SelectedIndexChanged is allowed to act.
        loadedpage = True
    End Sub

    'SUB: try to close form with closecode sub
#Region "Closing code..."
    ''' <summary>
    ''' Closes only the child windows this form opened, clearing their flags so later calls skip
    ''' them, then raises ClosedF1; Form2 itself is not closed here.
    ''' </summary>
    Public Sub closecode()
        If showingfuel13d = True Then
            fuel13dform.Close()
            showingfuel13d = False
        End If
        If showingmapadjustform = True Then
            mapadjustform.Close()
            showingmapadjustform = False
        End If
        RaiseEvent ClosedF1()
    End Sub
#End Region

#Region "Mouse page..."
    ''' <summary>
    ''' In view 0 the pressed cell turns yellow as the first corner of a rectangle and a drag
    ''' starts; other views ignore presses.
    ''' </summary>
    Public Sub pressdown(ByVal Sender As Object, ByVal E As System.Windows.Forms.MouseEventArgs)
        If view = 0 Then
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
        End If
    End Sub
    ''' <summary>
    ''' Grows or shrinks the rectangle one column or row per event. Crossing the right edge at 40 +
    ''' rowctr moves the corner one column right (dragsite + 1) and crossing -9 + rowctr moves it
    ''' left. Crossing -5 + colctr moves it one row up (+18) and 19 + colctr one row down (-18),
    ''' each bounded by the table's edges.
    ''' </summary>
    Public Sub moveover(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If dragging = True Then
            Dim x As Integer = dragsite Mod 18
            Dim y As Integer = ((dragsite / 18) - 0.49)
            Dim posx As Integer = e.X.ToString
            Dim posy As Integer = e.Y.ToString
            If posx > (40 + rowctr) And (dragsite Mod 18) < 17 Then
                ' These two loops paint the new column from the corner's row back to the start
                ' row. When the rows differ only one runs, since a For with a negative bound runs
                ' zero times; when the rows are equal both run once.
                For i As Integer = 0 To (CInt((dragsite / 18) - 0.49) - CInt((startdragsite / 18) - 0.49))
                    Buttons(dragsite + 1 - (18 * i)).BackColor = Color.Yellow
                Next
                For i As Integer = 0 To (CInt((startdragsite / 18) - 0.49) - CInt((dragsite / 18) - 0.49))
                    Buttons(dragsite + 1 + (18 * i)).BackColor = Color.Yellow
                Next
                Buttons(dragsite + 1).BackColor = Color.Yellow
                dragged = True
                dragsite = dragsite + 1
                rowctr = rowctr + 42
                ' Moving right while the corner is at or left of the start column shrinks the
                ' rectangle, so the column just behind turns pale green again; e.g. start column 5
                ' with the corner moving from 3 to 4 clears column 3.
                If (dragsite Mod 18) <= (startdragsite Mod 18) Then
                    For i As Integer = 0 To (CInt((dragsite / 18) - 0.49) - CInt((startdragsite / 18) - 0.49))
                        Buttons(dragsite - 1 - (18 * i)).BackColor = Color.FromArgb(152, 251, 152)
                    Next
                    For i As Integer = 0 To (CInt((startdragsite / 18) - 0.49) - CInt((dragsite / 18) - 0.49))
                        Buttons(dragsite - 1 + (18 * i)).BackColor = Color.FromArgb(152, 251, 152)
                    Next
                End If
            ElseIf posx < (-9 + rowctr) And (dragsite Mod 18) > 0 Then
                For i As Integer = 0 To (CInt((dragsite / 18) - 0.49) - CInt((startdragsite / 18) - 0.49))
                    Buttons(dragsite - 1 - (18 * i)).BackColor = Color.Yellow
                Next
                For i As Integer = 0 To (CInt((startdragsite / 18) - 0.49) - CInt((dragsite / 18) - 0.49))
                    Buttons(dragsite - 1 + (18 * i)).BackColor = Color.Yellow
                Next
                Buttons(dragsite - 1).BackColor = Color.Yellow
                dragged = True
                dragsite = dragsite - 1
                rowctr = rowctr - 42
                If (dragsite Mod 18) >= (startdragsite Mod 18) Then
                    For i As Integer = 0 To (CInt((dragsite / 18) - 0.49) - CInt((startdragsite / 18) - 0.49))
                        Buttons(dragsite + 1 - (18 * i)).BackColor = Color.FromArgb(152, 251, 152)
                    Next
                    For i As Integer = 0 To (CInt((startdragsite / 18) - 0.49) - CInt((dragsite / 18) - 0.49))
                        Buttons(dragsite + 1 + (18 * i)).BackColor = Color.FromArgb(152, 251, 152)
                    Next
                End If
            End If

            ' Row moves work the same way across the columns between corner and start, with colctr
            ' stepping by the 22-pixel row pitch; returning toward the start row clears the row
            ' just left behind.
            If posy < (-5 + colctr) And CInt((dragsite / 18) - 0.49) < 13 Then
                For i As Integer = 0 To (CType((dragsite Mod 18), Integer) - (startdragsite Mod 18))
                    Buttons(dragsite + 18 - i).BackColor = Color.Yellow
                Next
                For i As Integer = 0 To ((startdragsite Mod 18) - (dragsite Mod 18))
                    Buttons(dragsite + 18 + i).BackColor = Color.Yellow
                Next
                dragged = True
                dragsite = dragsite + 18
                colctr = colctr - 22
                If CInt((dragsite / 18) - 0.49) <= CInt((startdragsite / 18) - 0.49) Then
                    For i As Integer = 0 To (CType((dragsite Mod 18), Integer) - (startdragsite Mod 18))
                        Buttons(dragsite - 18 - i).BackColor = Color.FromArgb(152, 251, 152)
                    Next
                    For i As Integer = 0 To ((startdragsite Mod 18) - (dragsite Mod 18))
                        Buttons(dragsite - 18 + i).BackColor = Color.FromArgb(152, 251, 152)
                    Next
                End If
            ElseIf posy > (19 + colctr) And CInt((dragsite / 18) - 0.49) > 0 Then
                For i As Integer = 0 To (CType((dragsite Mod 18), Integer) - (startdragsite Mod 18))
                    Buttons(dragsite - 18 - i).BackColor = Color.Yellow
                Next
                For i As Integer = 0 To ((startdragsite Mod 18) - (dragsite Mod 18))
                    Buttons(dragsite - 18 + i).BackColor = Color.Yellow
                Next
                dragged = True
                dragsite = dragsite - 18
                colctr = colctr + 22
                If CInt((dragsite / 18) - 0.49) >= CInt((startdragsite / 18) - 0.49) Then
                    For i As Integer = 0 To (CType((dragsite Mod 18), Integer) - (startdragsite Mod 18))
                        Buttons(dragsite + 18 - i).BackColor = Color.FromArgb(152, 251, 152)
                    Next
                    For i As Integer = 0 To ((startdragsite Mod 18) - (dragsite Mod 18))
                        Buttons(dragsite + 18 + i).BackColor = Color.FromArgb(152, 251, 152)
                    Next
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only a press whose corner moved opens the adjust window, or raises it if already shown. A
    ''' plain click leaves dragged False, so X_Click, which follows MouseUp, moves the cursor
    ''' instead.
    ''' </summary>
    Public Sub pressup(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If dragged = True Then
            rowctr = 0
            colctr = 0
            dragging = False
            If showingmapadjustform = False Then
                mapadjustform = New mapadjust1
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
    ''' Closing the adjust window ends the selection by repainting every cell pale green; the
    ''' cursor's blue comes back on moveblob's next tick, and resetting dragged lets clicks select
    ''' cells again.
    ''' </summary>
    Private Sub closedmapadjust() Handles mapadjustform.closedform
        showingmapadjustform = False
        For i As Integer = 0 To 251
            Buttons(i).BackColor = Color.FromArgb(152, 251, 152)
        Next
        dragged = False
    End Sub
    ''' <summary>
    ''' Applies the adjust window's operation to every yellow cell: func 0 sets val, 1 adds with a
    ''' cap of 255, 2 subtracts with a floor of 0. For example, 250 with func 1 and val 10 gives
    ''' 260, so the cell becomes 255. The whole table is then written back.
    ''' </summary>
    Private Sub changevalmapadjust(ByVal func As Integer, ByVal val As Integer) Handles mapadjustform.changeval
        For i As Integer = 0 To 251
            If Buttons(i).BackColor.Equals(Color.Yellow) Then
                If func = 0 Then
                    Buttons(i).Text = val
                ElseIf func = 1 Then
                    ' Text + val adds numerically, because Visual Basic converts the text operand
                    ' to a number when the other operand is numeric.
                    If (Buttons(i).Text + val) < 256 Then
                        Buttons(i).Text = (Buttons(i).Text + val)
                    Else
                        Buttons(i).Text = 255
                    End If
                ElseIf func = 2 Then
                    If (Buttons(i).Text - val) > -1 Then
                        Buttons(i).Text = (Buttons(i).Text - val)
                    Else
                        Buttons(i).Text = 0
                    End If
                End If
            End If
        Next
        senddataout()
        RaiseEvent WriteF1()
        If showingfuel13d = True Then
            fuel13dform.update3d()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Loops forever on the background thread, calling moveblob on the window thread through Invoke
    ''' about every 30 ms; only an exception, caught silently, ends the thread.
    ''' </summary>
    Public Sub tracer()
        Try
            Dim invoker As New MethodInvoker(AddressOf moveblob)
            While 1 <> 0
                Threading.Thread.Sleep(30)
                Me.Invoke(invoker)
            End While
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Panel3 frames cell (rpmbin, loadbin) and Panels 4 and 5 follow it along the axis strips;
    ''' rows 0 and 13 use fixed y values that match their wider 10-pixel gap.
    ''' </summary>
    Private Sub moveblob()
        Dim y As Integer
        Dim x As Integer
        x = 90 + (rpmbin * 42)
        If loadbin = 0 Then
            y = 363
        ElseIf loadbin = 13 Then
            y = 57
        Else
            ' Example: loadbin 4 gives y = 353 - 88 = 265, 2 pixels above that row's Top of 267.
            y = 353 - (loadbin * 22)
        End If
        Panel3.SetBounds(x, y, Panel3.Width, Panel3.Height)
        Panel4.SetBounds(x - 88, 2, 44, 24)
        Panel5.SetBounds(2, y - 84, 32, 24)
        Dim x1 As Integer
        ' x1 interpolates rpm / 50 linearly between this column's breakpoint page5(141 + rpmbin)
        ' and the next, over the 42-pixel pitch. Example: rpmbin 2, page5(143) = 40, page5(144) =
        ' 60 and rpm 2500 give 50, a fraction of 0.5, so x1 = 112 + 84 + 21 = 217. The last
        ' column, or rpm below the first breakpoint, pins x1 instead.
        If rpmbin = 17 Then
            x1 = 112 + ((17) * 42)
        ElseIf rpm / 50 < page5(141) Then
            x1 = 112
        Else
            x1 = 112 + (rpmbin * 42) + 42 * (((rpm / 50) - page5(141 + rpmbin)) / (page5(142 + rpmbin) - page5(141 + rpmbin)))
        End If
        Dim y1 As Integer
        Dim extra As Integer = 0
        ' extra moves the column markers 10 pixels on rows 0 and 13 to follow their wider spacing.
        If loadbin = 13 Then
            extra = -10
        ElseIf loadbin = 0 Then
            extra = 10
        End If
        lines(1).SetBounds(x1, 349 - (loadbin * 22) + extra, 3, 5)
        lines(3).SetBounds(x1, 375 - (loadbin * 22) + extra, 3, 5)
        lines(6).SetBounds(x1 + 1, (347 - (loadbin * 22)) + extra, 1, 7)
        lines(4).SetBounds(x1 + 1, 375 - (loadbin * 22) + extra, 1, 7)
        ' y1 interpolates tps between page5(16 + loadbin) and page5(17 + loadbin), moving up as
        ' tps grows. Example: loadbin 3, page5(19) = 30, page5(20) = 40 and tps 35 give 364 - 66 -
        ' 11 = 287. Rows 0 and 13 place it at -10, above the group box, and tps outside
        ' page5(17)..page5(28) pins it.
        If loadbin = 0 Or loadbin = 13 Then
            y1 = -10
        ElseIf tps < page5(17) Then
            y1 = 342
        ElseIf tps > page5(28) Then
            y1 = 100
        Else
            y1 = 364 - (22 * loadbin) - 22 * ((tps - page5(16 + loadbin)) / (page5(17 + loadbin) - page5(16 + loadbin)))
        End If
        lines(0).SetBounds(87 + (rpmbin * 42), y1, 5, 3)
        lines(2).SetBounds(132 + (rpmbin * 42), y1, 5, 3)
        lines(7).SetBounds(85 + (rpmbin * 42), y1 + 1, 7, 1)
        lines(5).SetBounds(132 + (rpmbin * 42), y1 + 1, 7, 1)
        ' Without the power trail, the cell the cursor just left returns to pale green. With it,
        ' that cell and the live cell turn dark green and stay so until CheckColours runs or
        ' CheckBox2 is unticked. Yellow selection cells are left alone.
        If powerenable = False Then
            If (Buttons(((prevkeysitey * 18) + prevkeysitex)).BackColor.Equals(Color.Yellow)) = False Then
                Buttons(((prevkeysitey * 18) + prevkeysitex)).BackColor = Color.FromArgb(152, 251, 152)
                Buttons(((prevkeysitey * 18) + prevkeysitex)).ForeColor = Color.Black
            End If
        Else
            If (Buttons(((prevkeysitey * 18) + prevkeysitex)).BackColor.Equals(Color.Yellow)) = False Then
                Buttons(((prevkeysitey * 18) + prevkeysitex)).BackColor = Color.FromArgb(50, 150, 50)
                Buttons(((prevkeysitey * 18) + prevkeysitex)).ForeColor = Color.Black
            End If
            If (Buttons(((loadbin * 18) + rpmbin)).BackColor.Equals(Color.Yellow)) = False Then
                Buttons(((loadbin * 18) + rpmbin)).BackColor = Color.FromArgb(50, 150, 50)
            End If
        End If
        ' In trace mode the cursor follows the live cell, so the code below treats that as a
        ' cursor move.
        If traceenable = True Then
            keysitey = loadbin
            keysitex = rpmbin
        End If
        ' A changed cursor sets entered, and prev is then updated so the next tick sees no change.
        If prevkeysitey <> keysitey Or prevkeysitex <> keysitex Then
            entered = True
        End If
        prevkeysitey = keysitey
        prevkeysitex = keysitex
        If (Buttons(((keysitey * 18) + keysitex)).BackColor.Equals(Color.Yellow)) = False Then
            Buttons(((keysitey * 18) + keysitex)).BackColor = Color.Blue
            Buttons(((keysitey * 18) + keysitex)).ForeColor = Color.White
        End If
        ' Focus is taken only while the form itself reports focus; otherwise entered stays set and
        ' the move is retried on later ticks.
        If entered = True And Me.Focused = True Then
            Buttons(((keysitey * 18) + keysitex)).Focus()
            Buttons(((keysitey * 18) + keysitex)).SelectAll()
            entered = False
        End If
    End Sub

    ''' <summary>
    ''' Entering the form asks moveblob to put focus on the cursor cell.
    ''' </summary>
    Private Sub Form1_enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Enter
        entered = True
    End Sub

    ''' <summary>
    ''' In view 0, a click that did not end a drag moves the cursor to the clicked cell, resetting
    ''' the old cursor cell to pale green. prev is updated at once so moveblob does not treat the
    ''' new cell as the one left behind.
    ''' </summary>
    Public Sub X_Click(ByVal Sender As Object, ByVal E As System.EventArgs)
        If view = 0 And dragged = False Then
            Dim i As Integer
            For i = 0 To 251
                If Sender Is Buttons(i) Then
                    Buttons(((keysitey * 18) + keysitex)).BackColor = Color.FromArgb(152, 251, 152)
                    Buttons(((keysitey * 18) + keysitex)).ForeColor = Color.Black
                    keysitex = i Mod 18
                    keysitey = ((i / 18) - 0.49)
                    prevkeysitex = keysitex
                    prevkeysitey = keysitey
                    entered = True
                    Buttons(((keysitey * 18) + keysitex)).BackColor = Color.Blue
                    Buttons(((keysitey * 18) + keysitex)).ForeColor = Color.White
                    Buttons(((keysitey * 18) + keysitex)).SelectAll()
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' S or s burns. Any other key press reaching here that is not a digit or Backspace is
    ''' swallowed, so no sign or decimal point can be typed.
    ''' </summary>
    Private Sub catchkeys2(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = "s" Or e.KeyChar = "S" Then
            Button1_Click(Button1456, e)
            e.Handled = True
        ElseIf Char.IsDigit(e.KeyChar) = False And e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Runs on the window's thread, as it reads the cells; a cell that is not a number stops the
    ''' send with the step key's own Catch.
    ''' </summary>
    Private Sub gosend()
        ' Used after a one-cell step, yet it sends the whole table, and it signals with
        ' writef1byte rather than WriteF1.
        senddataout()
        RaiseEvent writef1byte()
        If showingfuel13d = True Then
            fuel13dform.update3d()
        End If
    End Sub
    'core 3d map keypress control
    Public Sub catchkeys(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' In view 0, the arrow keys move the cursor within columns 0..17 and rows
        ' minloadsite..maxloadsite, and upkey/downkey step the cursor cell by 1 within 0..255 and
        ' send at once.
        If view = 0 Then
            Dim i As Integer
            ' Enter writes the whole table. A blank cell takes its page0 value back. A cell over
            ' 255 or under 0 reverts to page0 and the throw shows the range message; text that is
            ' not a number throws from the comparison itself and reaches the same message.
            If e.KeyCode = Keys.Enter Then
                Try
                    max = 0
                    min = 255
                    changedsite(keysitey * 18 + keysitex) = True
                    For i = 0 To 251
                        If Buttons(i).Text = "" Then
                            Buttons(i).Text = page0(i)
                        End If
                        ' Comparing Text with an Integer compares numbers, so "9" > 10 is False;
                        ' text that cannot convert throws here.
                        If Buttons(i).Text > max Then
                            max = Buttons(i).Text
                        ElseIf Buttons(i).Text < min Then
                            min = Buttons(i).Text
                        End If

                        If (Buttons(i).Text > 255) Or (Buttons(i).Text < 0) Then
                            Buttons(i).Text = page0(i)
                            Throw New ArgumentException("Exception")
                        End If
                    Next
                    ' Reached only when all 252 cells are in range: the table is written to page0,
                    ' WriteF1 is raised, the cells are recoloured and the 3D view redrawn.
                    senddataout()
                    RaiseEvent WriteF1()
                    CheckColours()
                    If showingfuel13d = True Then
                        fuel13dform.update3d()
                    End If
                Catch ex As Exception
                    If view = 0 Then
                        MessageBox.Show("Incremental fuel value must be 0 - 255", "Check value...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ElseIf view = 1 Then
                        MessageBox.Show("Injection time out of range", "Check value...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("Duty cycle out of range", "Check value...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End Try
            ElseIf e.KeyCode = upkey Then
                Try
                    ' Non-number text throws in this comparison; the empty Catch then leaves the
                    ' cell as it is and sends nothing.
                    If Buttons((keysitey * 18) + keysitex).Text < 255 Then
                        Buttons((keysitey * 18) + keysitex).Text = Buttons((keysitey * 18) + keysitex).Text + 1
                        changedsite(keysitey * 18 + keysitex) = True
                        If Buttons((keysitey * 18) + keysitex).Text > max Then
                            max = Buttons((keysitey * 18) + keysitex).Text
                        End If
                        gosend()
                    End If
                    Buttons(((keysitey * 18) + keysitex)).SelectAll()
                Catch
                End Try
            ElseIf e.KeyCode = downkey Then
                Try
                    If Buttons((keysitey * 18) + keysitex).Text > 0 Then
                        Buttons((keysitey * 18) + keysitex).Text = Buttons((keysitey * 18) + keysitex).Text - 1
                        changedsite(keysitey * 18 + keysitex) = True
                        If Buttons((keysitey * 18) + keysitex).Text < min Then
                            min = Buttons((keysitey * 18) + keysitex).Text
                        End If
                        gosend()
                    End If
                    Buttons(((keysitey * 18) + keysitex)).SelectAll()
                Catch ex As Exception
                End Try
            ElseIf e.KeyCode = Keys.Right Then
                Try
                    If keysitex < 17 Then
                        ' An out-of-range cell is restored from page0 before the cursor leaves.
                        ' Non-number text throws in this check before keysitex changes, so the
                        ' Catch restores the cell being left and the cursor stays put.
                        If Buttons((keysitey * 18) + keysitex).Text > 255 Or Buttons((keysitey * 18) + keysitex).Text < 0 Then
                            Buttons((keysitey * 18) + keysitex).Text = page0((keysitey * 18) + keysitex)
                        End If
                        Buttons(((keysitey * 18) + keysitex)).BackColor = Color.FromArgb(152, 251, 152)
                        Buttons(((keysitey * 18) + keysitex)).ForeColor = Color.Black
                        keysitex += 1
                        prevkeysitex = keysitex
                        entered = True
                        Buttons(((keysitey * 18) + keysitex)).BackColor = Color.Blue
                        Buttons(((keysitey * 18) + keysitex)).ForeColor = Color.White
                    End If
                    Buttons(((keysitey * 18) + keysitex)).Focus()
                    Buttons(((keysitey * 18) + keysitex)).SelectAll()
                Catch
                    Buttons((keysitey * 18) + keysitex).Text = page0((keysitey * 18) + keysitex)
                End Try
            ElseIf e.KeyCode = Keys.Left Then
                Try
                    If keysitex > 0 Then
                        If Buttons((keysitey * 18) + keysitex).Text > 255 Or Buttons((keysitey * 18) + keysitex).Text < 0 Then
                            Buttons((keysitey * 18) + keysitex).Text = page0((keysitey * 18) + keysitex)
                        End If
                        Buttons(((keysitey * 18) + keysitex)).BackColor = Color.FromArgb(152, 251, 152)
                        Buttons(((keysitey * 18) + keysitex)).ForeColor = Color.Black
                        keysitex -= 1
                        prevkeysitex = keysitex
                        entered = True
                        Buttons(((keysitey * 18) + keysitex)).BackColor = Color.Blue
                        Buttons(((keysitey * 18) + keysitex)).ForeColor = Color.White
                        Buttons(((keysitey * 18) + keysitex)).Focus()
                    End If
                    Buttons(((keysitey * 18) + keysitex)).SelectAll()
                Catch
                    Buttons((keysitey * 18) + keysitex).Text = page0((keysitey * 18) + keysitex)
                End Try
            ElseIf e.KeyCode = Keys.Up Then
                Try
                    ' Up raises the row index, which means the row drawn above.
                    If keysitey < maxloadsite Then
                        If Buttons((keysitey * 18) + keysitex).Text > 255 Or Buttons((keysitey * 18) + keysitex).Text < 0 Then
                            Buttons((keysitey * 18) + keysitex).Text = page0((keysitey * 18) + keysitex)
                        End If
                        Dim diff As Integer = max - min
                        Buttons(((keysitey * 18) + keysitex)).BackColor = Color.FromArgb(152, 251, 152)
                        Buttons(((keysitey * 18) + keysitex)).ForeColor = Color.Black
                        keysitey += 1
                        prevkeysitey = keysitey
                        entered = True
                        Buttons(((keysitey * 18) + keysitex)).BackColor = Color.Blue
                        Buttons(((keysitey * 18) + keysitex)).ForeColor = Color.White
                        Buttons(((keysitey * 18) + keysitex)).Focus()
                    End If
                    Buttons(((keysitey * 18) + keysitex)).SelectAll()
                Catch
                    Buttons((keysitey * 18) + keysitex).Text = page0((keysitey * 18) + keysitex)
                End Try
            ElseIf e.KeyCode = Keys.Down Then
                Try
                    If keysitey > minloadsite Then
                        If Buttons((keysitey * 18) + keysitex).Text > 255 Or Buttons((keysitey * 18) + keysitex).Text < 0 Then
                            Buttons((keysitey * 18) + keysitex).Text = page0((keysitey * 18) + keysitex)
                        End If
                        Buttons(((keysitey * 18) + keysitex)).BackColor = Color.FromArgb(152, 251, 152)
                        Buttons(((keysitey * 18) + keysitex)).ForeColor = Color.Black
                        keysitey -= 1
                        prevkeysitey = keysitey
                        entered = True
                        Buttons(((keysitey * 18) + keysitex)).BackColor = Color.Blue
                        Buttons(((keysitey * 18) + keysitex)).ForeColor = Color.White
                        Buttons(((keysitey * 18) + keysitex)).Focus()
                        Buttons(((keysitey * 18) + keysitex)).SelectionStart = 1
                    End If
                    Buttons(((keysitey * 18) + keysitex)).SelectAll()
                Catch
                    Buttons((keysitey * 18) + keysitex).Text = page0((keysitey * 18) + keysitex)
                End Try
            End If
        End If
    End Sub
    'SUB buttons: burn 
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1456.Click
        ' Burns only after every cell passes 0..255; the first failing cell is restored from page0
        ' and nothing is written. After senddataout, page0 is checked again, since views 1 and 2
        ' derive page0 by division.
        Try
            Dim i1 As Integer
            For i1 = 0 To 251
                If (Buttons(i1).Text > 255) Or (Buttons(i1).Text < 0) Then
                    Buttons(i1).Text = page0(i1)
                    Throw New ArgumentException("Exception")
                End If
            Next
            senddataout()
            For i1 = 0 To 251
                If (page0(i1) > 255 Or page0(i1) < 0) Then
                    Buttons(i1).Text = page0(i1)
                    Throw New ArgumentException("Exception")
                End If
            Next
            ' BurnData is raised only when both checks pass.
            RaiseEvent BurnData()
            If showingfuel13d = True Then
                fuel13dform.update3d()
            End If
            CheckColours()
        Catch ex As Exception
            If view = 0 Then
                MessageBox.Show("Incremental fuel value must be 0 - 255", "Check value...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf view = 1 Then
                MessageBox.Show("Injection time out of range", "Check value...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Duty cycle out of range", "Check value...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End Try
        ' Focus returns to the cursor cell whether the burn succeeded or not.
        Buttons(((keysitey * 18) + keysitex)).Focus()
    End Sub
    'SUB: copy data into the matrix
    Private Sub copydatain()
        Dim i As Integer
        ' View 1 scales page0 by injres / 1000 with two decimals, so 100 with injres 50 shows
        ' 5.00. View 2 also multiplies by 0.0833 and the column's breakpoint page5(141 + column),
        ' then rounds: with 60 there, 24.99 shows as 25.
        If view = 0 Then
            For i = 0 To 251
                Buttons(i).Text = page0(i)
            Next
        ElseIf view = 1 Then
            For i = 0 To 251
                Buttons(i).Text = (page0(i) * (injres / 1000)).ToString("N2")
            Next
        Else 'view = 2 for duty cycle
            ' This local rpm is the column's breakpoint and hides the live rpm that moveblob
            ' reads.
            Dim rpm As Integer
            For i = 0 To 251
                rpm = page5(((i Mod 18) + 141))
                Buttons(i).Text = CType(((page0(i) * (injres / 1000)) * 0.0833 * rpm), Integer)
            Next
        End If
    End Sub
    'SUB: Copies the data back from the matrix to the ecu variables 
    Private Sub senddataout()
        Dim i As Integer
        If view = 0 Then
            For i = 0 To 251
                ' Inverse of copydatain for the current view; views 1 and 2 divide by the factors
                ' used there, and a cell that still shows its stored step as copydatain does keeps
                ' that step, as the rounded display cannot give it back.
                page0(i) = Buttons(i).Text
            Next
        ElseIf view = 1 Then
            For i = 0 To 251
                ' Example: with injres 50, a cell changed to 6.00 stores 6 / 0.05 = 120.
                If Buttons(i).Text <> (page0(i) * (injres / 1000)).ToString("N2") Then page0(i) = ((Buttons(i).Text) / (injres / 1000))
            Next
        Else 'view = 2 for duty cycle
            Dim rpm As Integer
            For i = 0 To 251
                rpm = page5(((i Mod 18) + 141))
                ' Example: with injres 50 and a breakpoint of 60, a cell changed to 30 stores 30 /
                ' 4.998 / 0.05, about 120.05.
                If Buttons(i).Text <> CType(((page0(i) * (injres / 1000)) * 0.0833 * rpm), Integer) Then page0(i) = ((Buttons(i).Text) / (0.0833 * rpm)) / (injres / 1000)
            Next
        End If
    End Sub
    Public Sub copyaxissitesin()
        ' Each rpm axis label shows its page5 breakpoint times 50, so 40 shows 2000.
        Me.TextBox13.Text = page5(141) * 50
        Me.TextBox14.Text = page5(142) * 50
        Me.TextBox15.Text = page5(143) * 50
        Me.TextBox16.Text = page5(144) * 50
        Me.TextBox17.Text = page5(145) * 50
        Me.TextBox18.Text = page5(146) * 50
        Me.TextBox19.Text = page5(147) * 50
        Me.TextBox20.Text = page5(148) * 50
        Me.TextBox21.Text = page5(149) * 50
        Me.TextBox22.Text = page5(150) * 50
        Me.TextBox23.Text = page5(151) * 50
        Me.TextBox24.Text = page5(152) * 50
        Me.TextBox25.Text = page5(153) * 50
        Me.TextBox26.Text = page5(154) * 50
        Me.TextBox27.Text = page5(155) * 50
        Me.TextBox28.Text = page5(156) * 50
        Me.TextBox29.Text = page5(157) * 50
        Me.TextBox30.Text = page5(158) * 50
        ' Load axis labels TextBox1..TextBox12 in Panel2 take page5(28) down to page5(17), so
        ' TextBox1 shows the highest; moveblob interpolates tps between these same values.
        For Each con As Control In Panel2.Controls
            For i As Integer = 1 To 12
                If TypeOf con Is TextBox And con.Name = "TextBox" & i Then
                    con.Text = page5(29 - i)
                End If
            Next
        Next
        Label4.Text = "(%)"
        ' The 3D view is redrawn to match the new axes.
        If showingfuel13d = True Then
            fuel13dform.drawgraph()
        End If
        ' Every cell is enabled first so that a change in page5(85), page5(86) or page5(159) takes
        ' effect on reload. When page5(159) is nonzero, only row 0 stays editable and holds the
        ' cursor.
        For i As Integer = 0 To 251
            Buttons(i).Enabled = True
        Next
        If page5(159) = 0 Then
            If page5(85) = 0 Then
                For i As Integer = 0 To 17
                    Buttons(i).Enabled = False
                Next
                minloadsite = 1
                ' A cursor on a row that was just disabled moves to the nearest enabled row, so
                ' later Buttons lookups land on an editable cell.
                If keysitey = 0 Then
                    keysitey = 1
                End If
            Else
                minloadsite = 0
            End If
            If page5(86) = 0 Then
                For i As Integer = 234 To 251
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
            ' Only row 0, cells 0..17, stays enabled, and the cursor is pinned to it.
            For i As Integer = 18 To 251
                Buttons(i).Enabled = False
            Next
            minloadsite = 0
            maxloadsite = 0
            keysitey = 0
        End If
    End Sub
    'SUB: Resets the cell colours and highlights the current site
    Public Sub CheckColours()
        ' Every cell goes back to pale green, dropping yellow drag marks and the power trail, and
        ' in view 0 the cursor cell is marked blue; any error is ignored.
        Try
            Dim i As Integer
            Dim diff As Integer = max - min

            For i = 0 To 251
                Buttons(i).BackColor = Color.FromArgb(152, 251, 152)
                Buttons(i).ForeColor = Color.Black
            Next
            If view = 0 Then
                Buttons(((keysitey * 18) + keysitex)).BackColor = Color.Blue
                Buttons(((keysitey * 18) + keysitex)).ForeColor = Color.White
            End If
        Catch
        End Try
    End Sub
    'enable the traceback function for the tracer
    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' Turning trace on or off also asks moveblob to refocus the cursor cell.
        If CheckBox1.Checked = True Then
            traceenable = True
            entered = True
        Else
            traceenable = False
        End If
        entered = True
    End Sub
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Ignored until Form2_Load has built the cells. The cells are then refilled for the new
        ' view, and min/max are rebuilt with CInt, which rounds two-decimal injection times.
        If loadedpage = True Then
            Dim i As Integer
            If Me.ComboBox1.SelectedIndex = 0 Then
                view = 0
                For i = 0 To 251
                    Buttons(i).ReadOnly = False
                Next
            ElseIf Me.ComboBox1.SelectedIndex = 1 Then
                view = 1
                For i = 0 To 251
                    Buttons(i).ReadOnly = True
                Next
            Else
                view = 2
                For i = 0 To 251
                    Buttons(i).ReadOnly = True
                Next
            End If
            Call copydatain()
            Dim i1 As Integer
            max = 0
            min = 255
            For i1 = 0 To 251
                If CInt(Buttons(i1).Text) > max Then
                    max = CInt(Buttons(i1).Text)
                End If
                If CInt(Buttons(i1).Text) < min Then
                    min = CInt(Buttons(i1).Text)
                End If
            Next
            If loadedpage = True Then
                CheckColours()
            End If
            Buttons(((keysitey * 18) + keysitex)).Focus()
        End If
    End Sub
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The 3D view opens once; later clicks bring it forward, and its closedform event clears
        ' the flag.
        If showingfuel13d = False Then
            fuel13dform = New Fuel13d
            fuel13dform.MdiParent = Me.MdiParent
            fuel13dform.Show()
            showingfuel13d = True
        Else
            fuel13dform.BringToFront()
        End If
        Buttons(((keysitey * 18) + keysitex)).Focus()
    End Sub
    Private Sub closed3dfuel1() Handles fuel13dform.closedform
        showingfuel13d = False
    End Sub
    ''' <summary>
    ''' Keys pressed in the 3D view are handled as if pressed here, so cursor and step keys work
    ''' from either window.
    ''' </summary>
    Private Sub kp3dfuel1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fuel13dform.keypressed
        catchkeys(sender, e)
    End Sub

    ''' <summary>
    ''' Unticking clears the trail by repainting all cells pale green; the blue cursor returns on
    ''' moveblob's next tick.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked = True Then
            powerenable = True
        Else
            powerenable = False
            For i As Integer = 0 To 251
                Buttons(i).BackColor = Color.FromArgb(152, 251, 152)
                Buttons(i).ForeColor = Color.Black
            Next
        End If
        entered = True
    End Sub

    ''' <summary>
    ''' BurnData follows a successful burn, WriteF1 a whole-table write from Enter or the adjust
    ''' window, writef1byte a step from upkey or downkey, and ClosedF1 comes from closecode.
    ''' </summary>
    Public Event BurnData()
    Public Event ClosedF1()
    Public Event WriteF1()
    Public Event writef1byte()
End Class
