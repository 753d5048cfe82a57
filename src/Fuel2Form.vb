' Shows a 14-row by 18-column fuel table as editable boxes, loading the cells from page7 and
' writing them back to it, with the rpm axis from page5(141..158) and the load axis from
' page5(17..28). Values change in three ways: typed and committed with Enter, stepped with
' upkey/downkey, or changed as a block by dragging a yellow selection and applying an operation
' from a mapadjust2 window. Each of these paths ends in senddataout and raises Write, writebyte or
' Burn. A background thread calls moveblob on the UI thread every 50 ms to move the live-position
' blob and crosshair ticks from rpmbin, loadbin, rpm and tps, and it can make the cursor follow
' them. The cursor cell keysitex/keysitey is shared by clicks, keys, tracing and colouring, and
' the view setting picks raw, time or duty-cycle display through copydatain and senddataout.
Imports System.Threading

Public Class fuel2form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Eight thin black panels that mark the live rpm and load position on the edges of the live
    ''' cell.
    ''' </summary>
    Private lines(8) As Panel
    ''' <summary>
    ''' Grid cells indexed row * 18 + column, 18 columns by 14 rows (0 to 251), with row 0 at the
    ''' bottom of the screen.
    ''' </summary>
    Private Buttons(252) As sites
    Dim t As Thread
    ''' <summary>
    ''' When set, moveblob moves the cursor to the live rpmbin/loadbin cell on every tick.
    ''' </summary>
    Dim traceenable As Boolean = False
    ''' <summary>
    ''' When set, moveblob paints the cells it leaves dark green, leaving a trail of visited cells.
    ''' </summary>
    Dim powerenable As Boolean = False
    ''' <summary>
    ''' 0 shows raw table values and is the only editable view; 1 shows times and 2 shows duty
    ''' cycles (see copydatain).
    ''' </summary>
    Dim view As Integer = 0
    ''' <summary>
    ''' Stays False until Load finishes, so the view handler does nothing before the grid exists.
    ''' </summary>
    Dim loadedpage As Boolean = False
    ''' <summary>
    ''' Cursor cell as of the last moveblob tick; used to detect a move and to recolour the cell
    ''' that was left.
    ''' </summary>
    Dim prevkeysitex As Integer
    Dim prevkeysitey As Integer
    ''' <summary>
    ''' Request to move keyboard focus into the cursor cell, acted on by the next moveblob tick.
    ''' </summary>
    Dim entered As Boolean = False
    ''' <summary>
    ''' Lowest and highest rows that Up/Down may reach; rows 0 and 13 are left out when the page5
    ''' flags disable them.
    ''' </summary>
    Dim minloadsite As Integer = 0
    Dim maxloadsite As Integer = 13
    ''' <summary>
    ''' Smallest and largest shown values; they start inverted so the first cell scanned sets both.
    ''' </summary>
    Dim min As Integer = 255
    Dim max As Integer = 0
    ''' <summary>
    ''' Marks cells edited with Enter or the step keys.
    ''' </summary>
    Dim changedsite(252) As Boolean
    Dim showingfuel23d As Boolean = False
    Private WithEvents fuel23dform As Fuel23d
    Private WithEvents mapadjustform As mapadjust2
    ''' <summary>
    ''' dragging is True between a press and a completed drag; dragged is True once the selection
    ''' has grown past one cell and until the adjust window closes.
    ''' </summary>
    Dim dragging As Boolean = False
    Dim dragged As Boolean = False
    ''' <summary>
    ''' Current and starting corner of the drag rectangle, as cell indexes.
    ''' </summary>
    Dim dragsite As Integer
    Dim startdragsite As Integer
    ''' <summary>
    ''' Pixel offset of the current drag corner from the pressed cell: 42 per column and -22 per row
    ''' upward.
    ''' </summary>
    Dim rowctr As Integer = 0
    Dim colctr As Integer = 0
    Dim showingmapadjustform As Boolean = False

    ''' <summary>
    ''' Builds the grid and ticks, applies the row limits, loads the axes and then the values, seeds
    ''' min/max and starts the tracer thread.
    ''' </summary>
    Private Sub fuel2form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim xstart As Integer
        Dim ystart As Integer = -63


        Dim x As Integer 'looping counter
        Dim pos As Integer 'button count

        'create 252 buttons
        For pos = 0 To 251

            changedsite(pos) = False
            Buttons(pos) = New sites
            ' Column is pos Mod 18; the row is pos/18 minus 0.49, rounded, which gives the whole
            ' quotient: pos 17 gives 0.944-0.49=0.454, so row 0; pos 18 gives 0.51, so row 1.
            xstart = pos Mod 18
            Dim rowpos As Integer = CType(((pos / 18) - 0.49), Integer)

            Buttons(pos).Width = 40
            Buttons(pos).Height = 20
            ' Rows grow upward. Row 0 sits at top 365 and row 1 at 333, because the ystart bumps
            ' after pos 17 and pos 233 add an extra 10 pixels between rows 0 and 1 and between
            ' rows 12 and 13.
            Buttons(pos).Top = 302 - (rowpos * 22) - ystart
            Buttons(pos).Left = 92 + (xstart * 42)
            ' Tag holds the index, but the handlers find a cell by searching Buttons for the
            ' sender.
            Buttons(pos).Tag = pos
            Buttons(pos).Text = "0"
            Buttons(pos).MaxLength = 3
            Buttons(pos).TextAlign = HorizontalAlignment.Center
            Buttons(pos).TabIndex = pos + 3

            ' All cells share these four handlers, which tell the cells apart by reference.
            AddHandler Buttons(pos).Click, AddressOf X_Click
            AddHandler Buttons(pos).MouseDown, AddressOf pressdown
            AddHandler Buttons(pos).MouseMove, AddressOf moveover
            AddHandler Buttons(pos).MouseUp, AddressOf pressup

            If pos = 17 Then
                ystart = ystart + 10
            ElseIf pos = 233 Then
                ystart = ystart + 10
            End If


            Buttons(pos).BorderStyle = BorderStyle.FixedSingle
        Next
        ' The cells are added and then raised so that other GroupBox1 content does not cover them.
        GroupBox1.Controls.AddRange(Buttons)
        For pos = 0 To 251
            Buttons(pos).BringToFront()
        Next
        'create 8 lines for map
        lines(0) = New Panel
        ' Ticks 0, 2, 5 and 7 sit left and right of a column and move vertically for load; ticks
        ' 1, 3, 4 and 6 sit above and below a row and move horizontally for rpm. moveblob replaces
        ' these starting places on its first tick.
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
        'bring lines to front
        lines(0).BringToFront()
        lines(1).BringToFront()
        lines(2).BringToFront()
        lines(3).BringToFront()
        lines(4).BringToFront()
        lines(5).BringToFront()
        lines(6).BringToFront()
        lines(7).BringToFront()

        ' A zero page5(85) disables the bottom load row and a zero page5(86) the top one,
        ' narrowing Up/Down to match.
        If page5(85) = 0 Then 'load site here
            For x = 0 To 17
                Buttons(x).Enabled = False
            Next
            minloadsite = 1
        End If
        If page5(86) = 0 Then ' max load here
            For x = 234 To 251
                Buttons(x).Enabled = False
            Next
            maxloadsite = 12
        End If
        Panel3.Visible = True
        Panel4.Visible = True
        Panel5.Visible = True
        ' copyaxissitesin reapplies the row limits and may move keysitey off a disabled row, so
        ' CheckColours below highlights a usable cell.
        copyaxissitesin()
        copydatain()
        Dim y As Integer
        For y = 0 To 251
            ' The view is still 0 here, so every cell holds a whole number and converts directly.
            If CType(Buttons(y).Text, Integer) > max Then
                max = Buttons(y).Text
            End If

            If CType(Buttons(y).Text, Integer) < min Then
                min = Buttons(y).Text
            End If
        Next
        Try
            CheckColours()
        Catch
        End Try
        ' IsBackground lets the process exit without stopping this thread, which otherwise loops
        ' forever.
        t = New Thread(AddressOf tracer)
        t.IsBackground = True
        t.Start()
        loadedpage = True
    End Sub
    ''' <summary>
    ''' Closes the child windows opened from this form and clears their flags, then tells the owner
    ''' through ClosedForm.
    ''' </summary>
    Public Sub closecode()
        If showingfuel23d = True Then
            fuel23dform.Close()
            showingfuel23d = False
        End If

        If showingmapadjustform = True Then
            mapadjustform.Close()
            showingmapadjustform = False
        End If
        RaiseEvent ClosedForm()
    End Sub
    ''' <summary>
    ''' Starts a drag selection in view 0: the pressed cell becomes both the start and the current
    ''' corner and turns yellow.
    ''' </summary>
    Public Sub pressdown(ByVal Sender As Object, ByVal E As System.Windows.Forms.MouseEventArgs)
        If view = 0 Then
            Dim pressedsite As Integer

            For pressedsite = 0 To 251
                If Sender Is Buttons(pressedsite) Then
                    dragsite = pressedsite
                    startdragsite = pressedsite
                    Buttons(pressedsite).BackColor = Color.Yellow
                    Buttons(pressedsite).ForeColor = Color.Black
                    Exit For
                End If
            Next
            dragging = True
        End If
    End Sub
    ''' <summary>
    ''' Grows or shrinks the yellow rectangle between startdragsite and dragsite. The pressed cell
    ''' holds the mouse capture, so e.X and e.Y are measured from it, and rowctr/colctr shift the
    ''' edge tests to the current corner cell. Each event moves the corner by at most one column and
    ''' one row, so a fast move catches up over several events.
    ''' </summary>
    Public Sub moveover(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If dragging = True Then
            Dim xstart As Integer = dragsite Mod 18
            Dim ystart As Integer = CType(((dragsite / 18) - 0.49), Integer)

            Dim xpos As Integer = CType(e.X.ToString, Integer)
            Dim ypos As Integer = CType(e.Y.ToString, Integer)
            Dim siteadd As Integer
            ' The pointer has passed the corner cell's right edge and the corner is not yet in
            ' column 17. The two loops colour the new column between the start row and the corner
            ' row; a For with a negative end runs zero times, so only one loop covers more than
            ' one cell. Example: start 20 (row 1, col 2), corner 56 (row 3, col 2): colours 57, 39
            ' and 21.
            If xpos > 40 + rowctr And (dragsite Mod 18) < 17 Then 'check if mouse is in column
                For siteadd = 0 To CType(((dragsite / 18) - 0.49), Integer) - CType(((startdragsite / 18) - 0.49), Integer)
                    Buttons(dragsite + 1 - (18 * siteadd)).BackColor = Color.Yellow
                Next
                For siteadd = 0 To CType(((startdragsite / 18) - 0.49), Integer) - CType(((dragsite / 18) - 0.49), Integer)
                    Buttons(dragsite + 1 + (18 * siteadd)).BackColor = Color.Yellow
                Next
                Buttons(dragsite + 1).BackColor = Color.Yellow
                dragged = True
                dragsite = dragsite + 1
                rowctr = rowctr + 42
                ' A corner now at or left of the start column means the drag is shrinking back, so
                ' the column left behind (dragsite - 1) returns to light green.
                If (dragsite Mod 18) <= (startdragsite Mod 18) Then
                    For siteadd = 0 To CType(((dragsite / 18) - 0.49), Integer) - CType(((startdragsite / 18) - 0.49), Integer)
                        Buttons(dragsite - 1 - (18 * siteadd)).BackColor = Color.FromArgb(152, 251, 152)
                    Next
                    For siteadd = 0 To CType(((startdragsite / 18) - 0.49), Integer) - CType(((dragsite / 18) - 0.49), Integer)
                        Buttons(dragsite - 1 + (18 * siteadd)).BackColor = Color.FromArgb(152, 251, 152)
                    Next
                End If
            ElseIf xpos < -9 + rowctr And (dragsite Mod 18) > 0 Then 'check if mouse is in column
                For siteadd = 0 To CType(((dragsite / 18) - 0.49), Integer) - CType(((startdragsite / 18) - 0.49), Integer)
                    Buttons(dragsite - 1 - (18 * siteadd)).BackColor = Color.Yellow
                Next
                For siteadd = 0 To CType(((startdragsite / 18) - 0.49), Integer) - CType(((dragsite / 18) - 0.49), Integer)
                    Buttons(dragsite - 1 + (18 * siteadd)).BackColor = Color.Yellow
                Next
                Buttons(dragsite - 1).BackColor = Color.Yellow
                dragged = True
                dragsite = dragsite - 1
                rowctr = rowctr - 42
                ' A corner at or right of the start column means the column just left (dragsite +
                ' 1) is outside the rectangle again.
                If (dragsite Mod 18) >= (startdragsite Mod 18) Then
                    For siteadd = 0 To CType(((dragsite / 18) - 0.49), Integer) - CType(((startdragsite / 18) - 0.49), Integer)
                        Buttons(dragsite + 1 - (18 * siteadd)).BackColor = Color.FromArgb(152, 251, 152)
                    Next
                    For siteadd = 0 To CType(((startdragsite / 18) - 0.49), Integer) - CType(((dragsite / 18) - 0.49), Integer)
                        Buttons(dragsite + 1 + (18 * siteadd)).BackColor = Color.FromArgb(152, 251, 152)
                    Next
                End If
            End If
            ' The pointer is above the corner cell and the corner is below row 13. Moving up on
            ' screen is +18 in index because rows count upward, and colctr drops by 22 because
            ' screen y falls. The loops colour the new row between the start and corner columns.
            If ypos < -5 + colctr And CType(((dragsite / 18) - 0.49), Integer) < 13 Then 'check if mouse is in column
                For siteadd = 0 To (dragsite Mod 18) - (startdragsite Mod 18)
                    Buttons(dragsite + 18 - siteadd).BackColor = Color.Yellow
                Next
                For siteadd = 0 To (startdragsite Mod 18) - (dragsite Mod 18)
                    Buttons(dragsite + 18 + siteadd).BackColor = Color.Yellow
                Next
                dragged = True
                dragsite = dragsite + 18
                colctr = colctr - 22
                ' The corner is at or below the start row, so the row it came from (dragsite - 18)
                ' leaves the rectangle.
                If CType(((dragsite / 18) - 0.49), Integer) <= CType(((startdragsite / 18) - 0.49), Integer) Then
                    For siteadd = 0 To (dragsite Mod 18) - (startdragsite Mod 18)
                        Buttons(dragsite - 18 - siteadd).BackColor = Color.FromArgb(152, 251, 152)
                    Next
                    For siteadd = 0 To (startdragsite Mod 18) - (dragsite Mod 18)
                        Buttons(dragsite - 18 + siteadd).BackColor = Color.FromArgb(152, 251, 152)
                    Next
                End If
            ElseIf ypos > 19 + colctr And CType(((dragsite / 18) - 0.49), Integer) > 0 Then 'check if mouse is in column
                For siteadd = 0 To (dragsite Mod 18) - (startdragsite Mod 18)
                    Buttons(dragsite - 18 - siteadd).BackColor = Color.Yellow
                Next
                For siteadd = 0 To (startdragsite Mod 18) - (dragsite Mod 18)
                    Buttons(dragsite - 18 + siteadd).BackColor = Color.Yellow
                Next
                dragged = True
                dragsite = dragsite - 18
                colctr = colctr + 22
                If CType(((dragsite / 18) - 0.49), Integer) >= CType(((startdragsite / 18) - 0.49), Integer) Then
                    For siteadd = 0 To (dragsite Mod 18) - (startdragsite Mod 18)
                        Buttons(dragsite + 18 - siteadd).BackColor = Color.FromArgb(152, 251, 152)
                    Next
                    For siteadd = 0 To (startdragsite Mod 18) - (dragsite Mod 18)
                        Buttons(dragsite + 18 + siteadd).BackColor = Color.FromArgb(152, 251, 152)
                    Next
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Ends a drag that covered more than one cell by opening one mapadjust2 window, or raising it
    ''' if already open, to act on the yellow cells. A press with no movement is handled by X_Click
    ''' instead. Focus returns to the cursor cell in either case.
    ''' </summary>
    Public Sub pressup(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If dragged = True Then
            rowctr = 0
            colctr = 0
            dragging = False
            If showingmapadjustform = False Then
                mapadjustform = New mapadjust2
                mapadjustform.MdiParent = MdiParent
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
    ''' Painting every cell light green removes the yellow selection. dragged is cleared only here,
    ''' so X_Click stays blocked while the adjust window is open.
    ''' </summary>
    Private Sub closedmapadjust() Handles mapadjustform.closedform
        showingmapadjustform = False
        Dim siteadd As Integer
        For siteadd = 0 To 251
            Buttons(siteadd).BackColor = Color.FromArgb(152, 251, 152)
        Next
        dragged = False
    End Sub
    ''' <summary>
    ''' Applies the adjust window's operation to each yellow cell: func 0 sets val, 1 adds and caps
    ''' at 255, 2 subtracts and floors at 0. For example, 250 + 10 gives 255 and 3 - 5 gives 0. Any
    ''' other func changes no cell but still sends the table.
    ''' </summary>
    Private Sub changevalmapadjust(ByVal func As Integer, ByVal val As Integer) Handles mapadjustform.changeval
        Dim siteadd As Integer
        For siteadd = 0 To 251
            If Buttons(siteadd).BackColor.Equals(Color.Yellow) Then
                If func = 0 Then
                    Buttons(siteadd).Text = CType(val, String)
                ElseIf func = 1 Then
                    If CType(Buttons(siteadd).Text, Double) + val < 256 Then
                        Buttons(siteadd).Text = CType(CType(Buttons(siteadd).Text, Double) + val, String)
                    Else
                        Buttons(siteadd).Text = CType(255, String)
                    End If
                ElseIf func = 2 Then
                    If CType(Buttons(siteadd).Text, Double) - val > -1 Then
                        Buttons(siteadd).Text = CType(CType(Buttons(siteadd).Text, Double) - val, String)
                    Else
                        Buttons(siteadd).Text = CType(0, String)
                    End If
                End If
            End If
        Next
        ' page7 is updated before Write is raised, so listeners read the new values.
        senddataout()
        RaiseEvent Write()
        If showingfuel23d = True Then
            fuel23dform.update3d()
        End If
    End Sub
    ''' <summary>
    ''' Runs on the background thread. Every 50 ms it hands moveblob to the UI thread with Invoke,
    ''' which waits until moveblob finishes. Any exception, such as Invoke after the form is
    ''' disposed, ends the loop silently.
    ''' </summary>
    Public Sub tracer()
        Try
            Dim gomove As New MethodInvoker(AddressOf moveblob)
            While 1
                Thread.Sleep(50)
                Me.Invoke(gomove)
            End While
        Catch
        End Try
    End Sub
    Private Sub moveblob() 'adjust coords so blob lines up with real one
        ' The blob covers the live cell at 90 + 42 per column. Rows 0 and 13 use fixed tops
        ' because of the extra 10-pixel gaps; row 5 gives 353 - 110 = 243, two pixels above that
        ' cell.
        Dim blobX As Integer = CType(90 + (rpmbin * 42), Integer)
        Dim blobY As Integer
        If loadbin = 0 Then
            blobY = 363
        ElseIf loadbin = 13 Then
            blobY = 57
        Else
            blobY = CType(353 - (loadbin * 22), Integer)
        End If
        Panel3.SetBounds(blobX, blobY, Panel3.Width, Panel3.Height)
        ' Panel4 follows the blob along the rpm axis strip and Panel5 along the load axis strip.
        Panel4.SetBounds(blobX - 88, 2, 44, 24)
        Panel5.SetBounds(2, blobY - 84, 32, 24)

        Dim linesX As Integer
        Dim addad As Integer = 0
        ' The rpm ticks sit at the centre of column rpmbin when rpm equals that bin's axis value
        ' and slide toward the next centre in proportion. Example: rpmbin 2, page5(143)=40,
        ' page5(144)=60, rpm 2500 gives rpm/50=50 and fraction 0.5, so 112 + 84 + 21 = 217, midway
        ' between 196 and 238. Column 17 is fixed at its centre, 826.
        If rpmbin = 17 Then
            linesX = 826
        Else
            If ((rpm / 50) < (page5(141))) Then
                linesX = 112
            Else
                linesX = CType(112 + (rpmbin * 42) + 42 * ((((rpm / 50) - (page5(141 + rpmbin))) / (page5(142 + rpmbin) - page5(141 + rpmbin)))), Integer)
            End If
        End If
        ' Moves the rpm ticks by 10 pixels for rows 0 and 13 to match the gaps in the grid layout.
        If loadbin = 13 Then
            addad = -10
        ElseIf loadbin = 0 Then
            addad = 10
        End If
        lines(1).SetBounds(linesX, CType((349 - (loadbin * 22)) + addad, Integer), 3, 5)
        lines(3).SetBounds(linesX, CType((375 - (loadbin * 22)) + addad, Integer), 3, 5)
        lines(6).SetBounds(linesX + 1, CType((347 - (loadbin * 22)) + addad, Integer), 1, 7)
        lines(4).SetBounds(linesX + 1, CType((375 - (loadbin * 22)) + addad, Integer), 1, 7)

        Dim linesY As Integer
        ' The load ticks go to a negative top for rows 0 and 13. Otherwise tps is clamped to 342
        ' or 100 outside page5(17)..page5(28), or interpolated from the centre of row loadbin
        ' toward the row above. Example: loadbin 3, page5(19)=30, page5(20)=40, tps 35 gives 364 -
        ' 66 - 11 = 287.
        If loadbin = 0 Or loadbin = 13 Then
            linesY = -10
        Else
            If tps < page5(17) Then
                linesY = 342
            ElseIf tps > page5(28) Then
                linesY = 100
            Else
                linesY = CInt(364 - (22 * loadbin) - (22 * ((tps - page5(16 + loadbin)) / (page5(17 + loadbin) - page5(16 + loadbin)))))

            End If

        End If
        lines(0).SetBounds(CType(87 + (rpmbin * 42), Integer), linesY, 5, 3)
        lines(2).SetBounds(CType(132 + (rpmbin * 42), Integer), linesY, 5, 3)
        lines(7).SetBounds(CType(85 + (rpmbin * 42), Integer), linesY + 1, 7, 1)
        lines(5).SetBounds(CType(132 + (rpmbin * 42), Integer), linesY + 1, 7, 1)
        ' Yellow cells are never recoloured here, so an open selection survives the ticks. With
        ' the trail on, both the cell left and the live cell become dark green.
        If powerenable = False Then
            If Buttons((prevkeysitey * 18) + prevkeysitex).BackColor.Equals(Color.Yellow) = False Then
                Buttons((prevkeysitey * 18) + prevkeysitex).BackColor = Color.FromArgb(152, 251, 152)
                Buttons((prevkeysitey * 18) + prevkeysitex).ForeColor = Color.Black
            End If
        Else
            If Buttons((prevkeysitey * 18) + prevkeysitex).BackColor.Equals(Color.Yellow) = False Then
                Buttons((prevkeysitey * 18) + prevkeysitex).BackColor = Color.FromArgb(50, 150, 50)
                Buttons((prevkeysitey * 18) + prevkeysitex).ForeColor = Color.Black
            End If
            If Buttons(CType((loadbin * 18) + rpmbin, Integer)).BackColor.Equals(Color.Yellow) = False Then
                Buttons(CType((loadbin * 18) + rpmbin, Integer)).BackColor = Color.FromArgb(50, 150, 50)
            End If
        End If
        ' With tracing, the cursor follows the live bins and overrides clicks and arrow keys on
        ' the next tick.
        If traceenable = True Then
            keysitey = CType(loadbin, Integer)
            keysitex = CType(rpmbin, Integer)
        End If

        ' A changed cursor asks for focus to follow it.
        If Not ((prevkeysitey = keysitey) And (prevkeysitex = keysitex)) Then
            entered = True
        End If

        prevkeysitey = keysitey
        prevkeysitex = keysitex


        If Buttons((keysitey * 18) + keysitex).BackColor.Equals(Color.Yellow) = False Then
            Buttons((keysitey * 18) + keysitex).BackColor = Color.Blue
            Buttons((keysitey * 18) + keysitex).ForeColor = Color.White
        End If

        ' Focus moves only while the form reports Focused; otherwise entered stays set and a later
        ' tick tries again.
        If entered = True And Me.Focused = True Then
            Buttons((keysitey * 18) + keysitex).Focus()
            Buttons((keysitey * 18) + keysitex).SelectAll()
            entered = False
        End If

    End Sub
    ''' <summary>
    ''' Entering the form makes the next tick focus the cursor cell.
    ''' </summary>
    Private Sub Form1_enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Enter
        entered = True
    End Sub
    ''' <summary>
    ''' In view 0, and only when no drag adjustment is pending, the clicked cell becomes the cursor:
    ''' the old cell returns to light green and the new one turns blue. prevkeysite is set to the
    ''' same cell so moveblob does not see a move.
    ''' </summary>
    Public Sub X_Click(ByVal Sender As Object, ByVal E As System.EventArgs)
        If view = 0 And dragged = False Then
            Dim clickedsite As Integer

            For clickedsite = 0 To 251
                If Sender Is Buttons(clickedsite) Then
                    Buttons((keysitey * 18) + keysitex).BackColor = Color.FromArgb(152, 251, 152)
                    Buttons((keysitey * 18) + keysitex).ForeColor = Color.Black
                    keysitex = clickedsite Mod 18
                    keysitey = CType(((clickedsite / 18) - 0.49), Integer)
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
    ''' S runs the burn button. Digits and backspace pass, and every other character is marked
    ''' handled so it does not reach a cell.
    ''' </summary>
    Private Sub catchkeys2(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = "s" Or e.KeyChar = "S" Then
            Button1_Click(Button1456, e)
            e.Handled = True
        ElseIf (Char.IsDigit(e.KeyChar) = True) Or (e.KeyChar = Chr(8)) Then
        Else
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Used by the step keys; raises writebyte rather than the Write used after a full commit.
    ''' </summary>
    Private Sub gosend()
        senddataout()
        RaiseEvent writebyte()
        If showingfuel23d = True Then
            fuel23dform.update3d()
        End If
    End Sub
    ''' <summary>
    ''' Keyboard editing, in view 0 only. Enter checks and commits the whole table, upkey/downkey
    ''' step the cursor cell and send it at once, and the arrow keys move the cursor after restoring
    ''' a bad value in the cell being left. The 3D window's keys also arrive here.
    ''' </summary>
    Public Sub catchkeys(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim angle As Integer


        If view = 0 Then 'incremental view only
            If e.KeyCode = Keys.Enter Then

                Try
                    max = 0
                    min = 255
                    ' Empty cells are refilled from page7. The first cell outside 0..255 is
                    ' restored and the throw skips the commit to show the message. Text compared
                    ' with numbers is converted, so non-numeric text also ends in the catch; for
                    ' example, a cell reading 300 reverts and nothing is sent.
                    changedsite((keysitey * 18) + keysitex) = True
                    For angle = 0 To 251
                        If Buttons(angle).Text = "" Then
                            Buttons(angle).Text = CType(page7(angle), String)
                        End If
                        If Buttons(angle).Text > max Then
                            max = CType(Buttons(angle).Text, Integer)
                        ElseIf Buttons(angle).Text < min Then
                            min = CType(Buttons(angle).Text, Integer)
                        End If

                        If Buttons(angle).Text > 255 Or Buttons(angle).Text < 0 Then
                            Buttons(angle).Text = CType(page7(angle), String)
                            Throw New ArgumentException("Exception")
                        End If
                    Next
                    senddataout()
                    RaiseEvent Write()
                    CheckColours()
                    If showingfuel23d = True Then
                        fuel23dform.update3d()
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
                    ' Steps only below 255, so 255 stays. If the text is not a number the
                    ' conversion throws and the catch ignores the key.
                    If (CType(Buttons((keysitey * 18) + keysitex).Text, Double) < 255) Then
                        Buttons((keysitey * 18) + keysitex).Text = CType((CType(Buttons((keysitey * 18) + keysitex).Text, Double) + 1), String)
                        changedsite((keysitey * 18) + keysitex) = True
                        If CType(Buttons((keysitey * 18) + keysitex).Text, Double) > max Then
                            max = CType(Buttons((keysitey * 18) + keysitex).Text, Integer)
                        End If
                        ' gosend sends the step at once.
                        gosend()

                    End If
                    Buttons((keysitey * 18) + keysitex).SelectAll()
                Catch
                End Try

            ElseIf e.KeyCode = downkey Then
                Try
                    ' Steps only above 0, so 0 stays.
                    If (CType(Buttons((keysitey * 18) + keysitex).Text, Double) > 0) Then
                        Buttons((keysitey * 18) + keysitex).Text = CType((CType(Buttons((keysitey * 18) + keysitex).Text, Double) - 1), String)
                        changedsite((keysitey * 18) + keysitex) = True
                        If CType(Buttons((keysitey * 18) + keysitex).Text, Double) < min Then
                            min = CType(Buttons((keysitey * 18) + keysitex).Text, Integer)
                        End If
                        gosend()
                    End If
                    Buttons((keysitey * 18) + keysitex).SelectAll()
                Catch ex As Exception
                End Try

            ElseIf e.KeyCode = Keys.Right Then
                Try
                    ' Moves within columns 0..17. An out-of-range number in the cell being left is
                    ' restored from page7. Non-numeric text throws before the move, and the catch
                    ' restores that cell while the cursor stays put.
                    If (keysitex < 17) Then
                        If CType(Buttons((keysitey * 18) + keysitex).Text, Double) > 255 Or CType(Buttons((keysitey * 18) + keysitex).Text, Double) < 0 Then
                            Buttons((keysitey * 18) + keysitex).Text = CType(page7((keysitey * 18) + keysitex), String)
                        End If
                        Buttons((keysitey * 18) + keysitex).BackColor = Color.FromArgb(152, 251, 152)
                        Buttons((keysitey * 18) + keysitex).ForeColor = Color.Black
                        keysitex = keysitex + 1
                        prevkeysitex = keysitex
                        entered = True
                        Buttons((keysitey * 18) + keysitex).BackColor = Color.Blue
                        Buttons((keysitey * 18) + keysitex).ForeColor = Color.White
                    End If
                    Buttons((keysitey * 18) + keysitex).Focus()
                    Buttons((keysitey * 18) + keysitex).SelectAll()
                Catch ex As Exception
                    Buttons((keysitey * 18) + keysitex).Text = CType(page7((keysitey * 18) + keysitex), String)
                End Try
            ElseIf e.KeyCode = Keys.Left Then
                Try
                    If (keysitex > 0) Then
                        If CType(Buttons((keysitey * 18) + keysitex).Text, Double) > 255 Or CType(Buttons((keysitey * 18) + keysitex).Text, Double) < 0 Then
                            Buttons((keysitey * 18) + keysitex).Text = CType(page7((keysitey * 18) + keysitex), String)
                        End If
                        Buttons((keysitey * 18) + keysitex).BackColor = Color.FromArgb(152, 251, 152)
                        Buttons((keysitey * 18) + keysitex).ForeColor = Color.Black
                        keysitex = keysitex - 1
                        prevkeysitex = keysitex
                        entered = True
                        Buttons((keysitey * 18) + keysitex).BackColor = Color.Blue
                        Buttons((keysitey * 18) + keysitex).ForeColor = Color.White
                        Buttons((keysitey * 18) + keysitex).Focus()
                    End If
                    Buttons((keysitey * 18) + keysitex).SelectAll()
                Catch ex As Exception
                    Buttons((keysitey * 18) + keysitex).Text = CType(page7((keysitey * 18) + keysitex), String)
                End Try

            ElseIf e.KeyCode = Keys.Up Then
                Try
                    ' A higher row index is higher on screen, and maxloadsite keeps a disabled row
                    ' 13 out of reach.
                    If (keysitey < maxloadsite) Then
                        If CType(Buttons((keysitey * 18) + keysitex).Text, Double) > 255 Or CType(Buttons((keysitey * 18) + keysitex).Text, Double) < 0 Then
                            Buttons((keysitey * 18) + keysitex).Text = CType(page7((keysitey * 18) + keysitex), String)
                        End If
                        Dim colourdif As Integer = max - min
                        Buttons((keysitey * 18) + keysitex).BackColor = Color.FromArgb(152, 251, 152)
                        Buttons((keysitey * 18) + keysitex).ForeColor = Color.Black
                        keysitey = keysitey + 1
                        prevkeysitey = keysitey
                        entered = True
                        Buttons((keysitey * 18) + keysitex).BackColor = Color.Blue
                        Buttons((keysitey * 18) + keysitex).ForeColor = Color.White

                        Buttons((keysitey * 18) + keysitex).Focus()
                    End If
                    Buttons((keysitey * 18) + keysitex).SelectAll()
                Catch
                    Buttons((keysitey * 18) + keysitex).Text = CType(page7((keysitey * 18) + keysitex), String)
                End Try
            ElseIf e.KeyCode = Keys.Down Then
                Try
                    ' minloadsite keeps a disabled row 0 out of reach.
                    If (keysitey > minloadsite) Then
                        If CType(Buttons((keysitey * 18) + keysitex).Text, Double) > 255 Or CType(Buttons((keysitey * 18) + keysitex).Text, Double) < 0 Then
                            Buttons((keysitey * 18) + keysitex).Text = CType(page7((keysitey * 18) + keysitex), String)
                        End If
                        Buttons((keysitey * 18) + keysitex).BackColor = Color.FromArgb(152, 251, 152)
                        Buttons((keysitey * 18) + keysitex).ForeColor = Color.Black
                        keysitey = keysitey - 1
                        prevkeysitey = keysitey
                        entered = True
                        Buttons((keysitey * 18) + keysitex).BackColor = Color.Blue
                        Buttons((keysitey * 18) + keysitex).ForeColor = Color.White
                        Buttons((keysitey * 18) + keysitex).Focus()
                        ' The SelectAll after the If replaces this caret position.
                        Buttons((keysitey * 18) + keysitex).SelectionStart = 1
                    End If
                    Buttons((keysitey * 18) + keysitex).SelectAll()
                Catch
                    Buttons((keysitey * 18) + keysitex).Text = CType(page7((keysitey * 18) + keysitex), String)
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Burn, also reached with the S key. Every cell is checked, converted back with senddataout,
    ''' and then page7 is checked again because converting times or duty cycles back can land
    ''' outside 0..255. Any failure restores the offending cell, shows a message for the current
    ''' view and skips Burn.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1456.Click

        Try
            Dim siteadd As Integer
            For siteadd = 0 To 251
                If Buttons(siteadd).Text > 255 Or Buttons(siteadd).Text < 0 Then
                    Buttons(siteadd).Text = CType(page7(siteadd), String)
                    Throw New ArgumentException("Exception")
                End If
            Next
            senddataout()
            For siteadd = 0 To 251
                If page7(siteadd) > 255 Or page7(siteadd) < 0 Then
                    Buttons(siteadd).Text = CType(page7(siteadd), String)
                    Throw New ArgumentException("Exception")
                End If
            Next
            RaiseEvent Burn()
            If showingfuel23d = True Then
                fuel23dform.update3d()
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
        Buttons((keysitey * 18) + keysitex).Focus()
    End Sub
    Private Sub copydatain()
        Dim siteadd As Integer
        'incremental
        If view = 0 Then
            For siteadd = 0 To 251
                Buttons(siteadd).Text = CType(page7(siteadd), String)
            Next
            'time mss
        ElseIf view = 1 Then
            For siteadd = 0 To 251
                ' The step times injres/1000, two decimals: step 100 with injres 25 shows 2.50.
                Buttons(siteadd).Text = (page7(siteadd) * (injres / 1000)).ToString("N2")
            Next
            'duty cycle percent
        Else
            Dim rpmtemp As Integer

            For siteadd = 0 To 251
                ' Each column uses its own rpm axis value: step 100, injres 25, axis 60 gives 2.5
                ' * 0.0833 * 60 = 12.495, shown as 12.
                rpmtemp = page5(((siteadd Mod 18) + 141))
                Buttons(siteadd).Text = CType(CType(page7(siteadd) * (injres / 1000) * 0.0833 * rpmtemp, Integer), String)
            Next
        End If
    End Sub
    Private Sub senddataout()
        Dim siteadd As Integer
        If view = 0 Then
            For siteadd = 0 To 251
                ' Each cell is parsed as a whole number, and empty or non-numeric text throws to
                ' the caller.
                page7(siteadd) = CType(Buttons(siteadd).Text, Integer)
            Next
        ElseIf view = 1 Then
            For siteadd = 0 To 251
                ' Only a cell whose text differs from its shown step is converted: 2.50 with
                ' injres 25 gives 100.
                If Buttons(siteadd).Text <> (page7(siteadd) * (injres / 1000)).ToString("N2") Then page7(siteadd) = CType(CType(Buttons(siteadd).Text, Double) / (injres / 1000), Integer)
            Next
        Else
            Dim rpmtemp As Integer
            For siteadd = 0 To 251
                rpmtemp = page5(((siteadd Mod 18) + 141))
                ' Inverse of the duty-cycle conversion in copydatain; CType rounds to the nearest
                ' whole step. In both views a cell that still shows its stored step as copydatain
                ' does keeps that step, as the rounded display cannot give it back.
                If Buttons(siteadd).Text <> CType(CType(page7(siteadd) * (injres / 1000) * 0.0833 * rpmtemp, Integer), String) Then page7(siteadd) = CType(CType(Buttons(siteadd).Text, Double) / (0.0833 * rpmtemp) / (injres / 1000), Integer)
            Next
        End If

    End Sub
    Public Sub copyaxissitesin()

        ' The rpm axis is stored in steps of 50, so a stored 40 shows as 2000.
        TextBox13.Text = CType(page5(141) * 50, String)
        TextBox14.Text = CType(page5(142) * 50, String)
        TextBox15.Text = CType(page5(143) * 50, String)
        TextBox16.Text = CType(page5(144) * 50, String)
        TextBox17.Text = CType(page5(145) * 50, String)
        TextBox18.Text = CType(page5(146) * 50, String)
        TextBox19.Text = CType(page5(147) * 50, String)
        TextBox20.Text = CType(page5(148) * 50, String)
        TextBox21.Text = CType(page5(149) * 50, String)
        TextBox22.Text = CType(page5(150) * 50, String)
        TextBox23.Text = CType(page5(151) * 50, String)
        TextBox24.Text = CType(page5(152) * 50, String)
        TextBox25.Text = CType(page5(153) * 50, String)
        TextBox26.Text = CType(page5(154) * 50, String)
        TextBox27.Text = CType(page5(155) * 50, String)
        TextBox28.Text = CType(page5(156) * 50, String)
        TextBox29.Text = CType(page5(157) * 50, String)
        TextBox30.Text = CType(page5(158) * 50, String)
        Dim currentBox As Control
        Dim SetNum As Integer
        Dim y As Integer
        ' Load boxes are matched by name: TextBox1 shows page5(28), the top load value, down to
        ' TextBox12 showing page5(17). Other controls in Panel2 are left alone.
        For Each currentBox In Panel2.Controls
            For SetNum = 1 To 12
                If TypeOf currentBox Is TextBox And currentBox.Name = "TextBox" & SetNum Then currentBox.Text = CType(page5(29 - SetNum), String)
            Next
        Next

        Label4.Text = "(%)"

        ' The 3D graph is redrawn because its axes come from the same page5 values.
        If showingfuel23d = True Then
            fuel23dform.drawgraph()
        End If
        ' Every cell is enabled first, so a row that was disabled earlier comes back when its flag
        ' changes.
        For y = 0 To 251
            Buttons(y).Enabled = True
        Next
        ' A non-zero page5(159) disables rows 1 to 13, leaving only row 0 editable and the cursor
        ' on it. Otherwise page5(85) and page5(86) decide whether rows 0 and 13 are in use.
        If page5(159) = 0 Then

            If page5(85) = 0 Then 'minimum load available
                For y = 0 To 17
                    Buttons(y).Enabled = False
                Next
                minloadsite = 1
                ' The cursor leaves a row that has just been disabled.
                If keysitey = 0 Then
                    keysitey = 1

                End If
            Else
                minloadsite = 0
            End If

            If page5(86) = 0 Then 'maximum load available
                For y = 234 To 251
                    Buttons(y).Enabled = False
                Next
                maxloadsite = 12
                If keysitey = 13 Then
                    keysitey = 12
                End If
            Else

                maxloadsite = 13
            End If
        Else
            For y = 18 To 251
                Buttons(y).Enabled = False
            Next
            minloadsite = 0
            maxloadsite = 0
            keysitey = 0
        End If
    End Sub
    ''' <summary>
    ''' Every cell, yellow ones included, returns to light green. The blue cursor is drawn only in
    ''' view 0, so the read-only views show no cursor here.
    ''' </summary>
    Public Sub CheckColours()
        Try
            Dim colourdif As Integer = max - min
            Dim angle As Integer
            For angle = 0 To 251 'check all buttons for current and rpm to highlight in green
                Buttons(angle).BackColor = Color.FromArgb(152, 251, 152)
                Buttons(angle).ForeColor = Color.Black
            Next
            If view = 0 Then
                Buttons((keysitey * 18) + keysitex).BackColor = Color.Blue
                Buttons((keysitey * 18) + keysitex).ForeColor = Color.White
            End If

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Turning tracing on or off asks the next tick to move focus to the cursor cell.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            traceenable = True
            entered = True
        Else
            traceenable = False
        End If
        entered = True
    End Sub

    ''' <summary>
    ''' Changes the view. Only view 0 stays writable, and views 1 and 2 are read-only. The cells are
    ''' reloaded in the new form and min/max are recomputed from the shown text; decimal text is
    ''' rounded to a whole number by the conversion.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If loadedpage = True Then
            Dim detpoint As Integer
            If ComboBox1.SelectedIndex() = 0 Then
                view = 0
                For detpoint = 0 To 251
                    Buttons(detpoint).ReadOnly = False
                Next

            ElseIf ComboBox1.SelectedIndex = 1 Then
                view = 1
                For detpoint = 0 To 251
                    Buttons(detpoint).ReadOnly = True
                Next
            Else
                view = 2
                For detpoint = 0 To 251
                    Buttons(detpoint).ReadOnly = True
                Next
            End If


            copydatain()
            max = 0
            min = 255
            For detpoint = 0 To 251
                If CType(Buttons(detpoint).Text, Integer) > max Then
                    max = CType(Buttons(detpoint).Text, Integer)
                End If
                If CType(Buttons(detpoint).Text, Integer) < min Then
                    min = CType(Buttons(detpoint).Text, Integer)
                End If
            Next
            If loadedpage = True Then
                CheckColours()
            End If
            Buttons((keysitey * 18) + keysitex).Focus()
        End If
    End Sub
    ''' <summary>
    ''' Opens one 3D window or raises the existing one, then returns focus to the cursor cell.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If showingfuel23d = False Then
            fuel23dform = New Fuel23d
            fuel23dform.MdiParent = MdiParent
            fuel23dform.Show()
            showingfuel23d = True
        Else
            fuel23dform.BringToFront()
        End If
        Buttons((keysitey * 18) + keysitex).Focus()
    End Sub
    ''' <summary>
    ''' Clearing the flag lets the next button press open a new 3D window.
    ''' </summary>
    Private Sub closed3dfuel2() Handles fuel23dform.closedform

        showingfuel23d = False
    End Sub
    ''' <summary>
    ''' Keys pressed in the 3D window go to catchkeys, so editing and cursor keys work while it has
    ''' focus.
    ''' </summary>
    Private Sub kp3dfuel2(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fuel23dform.keypressed
        catchkeys(sender, e)
    End Sub
    ''' <summary>
    ''' Turning the trail off repaints every cell light green, which also clears any selection;
    ''' moveblob restores the blue cursor on its next tick.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked = True Then

            powerenable = True
        Else
            powerenable = False
            Dim angle As Integer
            For angle = 0 To 251 'check all buttons for current and rpm to highlight in green
                Buttons(angle).BackColor = Color.FromArgb(152, 251, 152)
                Buttons(angle).ForeColor = Color.Black
            Next
        End If
        entered = True

    End Sub

    ''' <summary>
    ''' ClosedForm is raised by closecode, Burn after a checked burn, Write after a full commit and
    ''' writebyte after a single step.
    ''' </summary>
    Public Event ClosedForm()
    Public Event Burn()
    Public Event Write()
    Public Event writebyte()

End Class
