''' <summary>
''' Draws a wireframe 3D surface of a 12 by 18 table of page8 values on a form, and tracks two cells
''' on it with small marker panels and text labels. MakeBitmap places each cell as a screen point in
''' dotx and doty, using page5 values as axis spacing and page8 values as heights. It then draws the
''' grid and flood fills the outside from the top-left corner; drawgraph or update3d rebuild that
''' bitmap, and OnPaint copies it to the form. After Load builds the first bitmap, a background
''' thread calls moveblob through Invoke every 70 ms, so marker and label updates run on the UI
''' thread and read loadbin, rpmbin, keysitex and keysitey as they stand at each tick. Key presses
''' on the form are passed on through the keypressed event.
''' </summary>
Public Class targetafr3d

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Event closedform()
    ''' <summary>
    ''' Carries each KeyDown of the form on to listeners with the original sender and arguments.
    ''' </summary>
    Public Event keypressed(ByVal sender As Object, ByVal e As KeyEventArgs)
    ''' <summary>
    ''' Screen x of each grid dot, indexed row * 18 + column for 12 rows of 18 columns; MakeBitmap
    ''' fills it and moveblob reads it to place the markers.
    ''' </summary>
    Dim dotx(216) As Integer
    ''' <summary>
    ''' Screen y of each grid dot, indexed like dotx; once MakeBitmap finishes, it already includes
    ''' the cell's height lift.
    ''' </summary>
    Dim doty(216) As Integer
    ''' <summary>
    ''' Slope in degrees along a row: each step right also moves up by that step times tan(30°),
    ''' about 0.577.
    ''' </summary>
    Dim angle As Integer
    ''' <summary>
    ''' Slope in degrees between rows: each step up also moves left by that step times tan(80°),
    ''' about 5.67.
    ''' </summary>
    Dim angle2 As Integer
    ''' <summary>
    ''' The rendered surface, replaced and disposed on each rebuild; OnPaint draws it without
    ''' checking it is set.
    ''' </summary>
    Private m_Bitmap As Bitmap
    ''' <summary>
    ''' IsBackground lets the process exit while this endless loop is still running.
    ''' </summary>
    Dim t As Threading.Thread
    ''' <summary>
    ''' When False, the running marker Panel1 stays hidden.
    ''' </summary>
    Dim tracing As Boolean = True
    ''' <summary>
    ''' Dot index of the running cell, recomputed on each moveblob tick.
    ''' </summary>
    Dim pos As Integer 'positions
    ''' <summary>
    ''' Dot index of the selected cell, from keysitex and keysitey.
    ''' </summary>
    Dim pos2 As Integer


    Private Sub targetafr3d_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' MakeBitmap clears to this color, so it is also the color the flood fill replaces as it
        ' spreads from the corner.
        Me.BackColor = Color.FromArgb(255, 185, 255)

        Dim txtTmp As New sites   'add the readsite to the form for detecting keypressed on that label.  
        txtTmp.Width = 10
        txtTmp.Height = 10
        ' At -50, -50 the 10 by 10 control lies outside the client area.
        txtTmp.Top = -50
        txtTmp.Left = -50
        txtTmp.Text = "0"
        Me.Controls.Add(txtTmp)


        ' The bitmap must exist before the first paint, because OnPaint uses m_Bitmap directly.
        Me.drawgraph()
        t = New System.Threading.Thread(AddressOf tracer) 'Create another thread
        t.IsBackground = True
        t.Start()

    End Sub

    ''' <summary>
    ''' Marking the key handled after re-raising it stops the form's own default key processing.
    ''' </summary>
    Sub catchkeys(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        RaiseEvent keypressed(sender, e)
        e.Handled = True
    End Sub

    Public Sub drawgraph()
        ' Frees the previous bitmap before the field is overwritten.
        If m_Bitmap IsNot Nothing Then m_Bitmap.Dispose()
        m_Bitmap = MakeBitmap()
        ' Invalidate queues a repaint, so OnPaint then shows the new bitmap.
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Only copies the prebuilt bitmap at the top-left corner; all drawing work happens in
    ''' MakeBitmap, not on each paint.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        e.Graphics.DrawImage(m_Bitmap, 0, 0)
    End Sub

    ''' <summary>
    ''' Runs on the background thread; Invoke blocks until moveblob finishes on the UI thread, so
    ''' ticks never overlap. Any exception, such as Invoke failing once the form is gone, ends the
    ''' loop silently.
    ''' </summary>
    Sub tracer()
        Try
            Dim mi As New MethodInvoker(AddressOf moveblob)
            Do
                System.Threading.Thread.Sleep(70)
                Me.Invoke(mi)
            Loop Until 1 = 2
        Catch
        End Try
    End Sub

    Private Sub moveblob()
        ' The dot index is one row behind the table index. page8(rpmbin + loadbin * 18) is drawn
        ' at dot loadbin * 18 + rpmbin - 18, so loadbin 2 with rpmbin 5 reads table cell 41 and
        ' sits on dot 23. loadbin 0 or 13 falls outside 0 to 215, and the black marker is then
        ' hidden.
        pos = loadbin * 18 + rpmbin - 18
        ' Same one-row shift for the selected cell: keysitey 1 with keysitex 0 gives dot 0, the
        ' front corner at (275, 288) before lifting.
        pos2 = keysitey * 18 + keysitex - 18
        ' The bounds test comes before dotx(pos) is read, so row 0 or 13 never indexes outside the
        ' arrays.
        If tracing And pos < 216 And pos > -1 Then
            ' Moves the panel 4 pixels up and left of the dot and keeps its size.
            Panel1.SetBounds(dotx(pos) - 4, doty(pos) - 4, Panel1.Width, Panel1.Height)
            Panel1.Visible = True
        Else
            Panel1.Visible = False
        End If
        ' The selected marker also hides for keysitey 0 or 13, though its label below still names
        ' those rows closed and open.
        If pos2 > 215 Or pos2 < 0 Then
            Panel2.Visible = False
        Else
            Panel2.Visible = True
            Panel2.SetBounds(dotx(pos2) - 4, doty(pos2) - 4, Panel2.Width, Panel2.Height)
        End If

        Dim temp As String
        ' Rows 0 and 13 have no axis entry in page5, so they are labelled by name.
        If keysitey = 0 Then
            temp = "closed"
            GoTo jump
        End If

        If keysitey = 13 Then
            temp = "open"
            GoTo jump
        End If

        ' Rows 1 to 12 read page5(17) to page5(28), the same entries MakeBitmap uses for yaxis, so
        ' the label matches the grid row.
        temp = page5(16 + keysitey).ToString & "%"

jump:

        ' Shows rpm as page5(141 + column) * 50 and the value as 10 + page8 * 0.0392 with one
        ' decimal; for example page5 = 40 gives 2000rpm, and page8 = 128 gives 15.0176, shown as
        ' 15.0.
        Label3.Text = "Selected: (" & (page5(141 + keysitex) * 50).ToString & "rpm, " & temp & ") = " & FormatNumber(10 + (page8(keysitex + (keysitey * 18))) * 0.0392, 1)


        If loadbin = 0 Then
            temp = "closed"
            GoTo jump2
        End If

        If loadbin = 13 Then
            temp = "open"
            GoTo jump2
        End If

        ' Same row labelling as for the selected cell, but driven by loadbin.
        temp = page5(16 + loadbin).ToString & "%"

jump2:
        ' Same formula, for the running cell at rpmbin and loadbin.
        Label4.Text = "Running:  (" & (page5(141 + rpmbin) * 50).ToString & "rpm, " & temp & ") = " & FormatNumber(10 + (page8(rpmbin + (loadbin * 18))) * 0.0392, 1)

    End Sub

    Private Function MakeBitmap() As Bitmap

        ' Sized to the client area at the time of each rebuild.
        Dim bm As New Bitmap(ClientSize.Width, ClientSize.Height)

        Dim gr As Graphics = Graphics.FromImage(bm)
        gr.Clear(BackColor)

        'make the array of points
        Dim x, z As Integer
        ' Front corner of the grid; every other dot is placed relative to this one.
        dotx(0) = 275
        doty(0) = 288
        angle = 30
        angle2 = 80
        ' Total screen width one row spans across its 17 gaps.
        Dim vertscale As Integer = 208
        ' Total screen height climbed across the 11 gaps between rows.
        Dim horzscale As Integer = 42
        Dim xaxis(18) As Integer
        Dim yaxis(12) As Integer


        ' Column axis from page5(141) to page5(158); row axis from page5(17) to page5(28).
        For x = 0 To 17
            xaxis(x) = page5(x + 141)
        Next
        For x = 0 To 11
            yaxis(x) = page5(x + 17)
        Next

        ' Forces each axis to rise strictly: a value not above the one before becomes that one
        ' plus 1, so 10, 10, 5 becomes 10, 11, 12 and no two dots share a position.
        For x = 0 To 16 'throw in dummy values in case of overlap
            If xaxis(x) >= xaxis(x + 1) Then xaxis(x + 1) = xaxis(x) + 1
        Next
        For x = 0 To 10 'throw in dummy values in case of overlap
            If yaxis(x) >= yaxis(x + 1) Then yaxis(x + 1) = yaxis(x) + 1
        Next

        Dim xrange As Integer
        ' Dividing each gap by the full spread makes the gaps of a row add up to 208 pixels before
        ' rounding.
        xrange = xaxis(17) - xaxis(0)
        If xrange = 0 Then xrange = 1
        Dim yrange As Integer
        yrange = yaxis(11) - yaxis(0)
        If yrange = 0 Then yrange = 1

        'set the first line
        dotx(1) = dotx(0) + ((xaxis(1) - xaxis(0)) / xrange) * vertscale
        ' Each scaled gap is a floating value that rounds to Integer on assignment. With evenly
        ' spaced axis values, one step is 208 / 17 ≈ 12.24, so dotx(1) = 287 and doty(1) = 288 −
        ' 12 × 0.577 ≈ 281.
        doty(1) = doty(0) - ((dotx(1) - dotx(0)) * Math.Tan(Math.PI / 180 * angle))

        dotx(2) = dotx(1) + ((xaxis(2) - xaxis(1)) / xrange) * vertscale
        doty(2) = doty(1) - ((dotx(2) - dotx(1)) * Math.Tan(Math.PI / 180 * angle))

        dotx(3) = dotx(2) + ((xaxis(3) - xaxis(2)) / xrange) * vertscale
        doty(3) = doty(2) - ((dotx(3) - dotx(2)) * Math.Tan(Math.PI / 180 * angle))

        dotx(4) = dotx(3) + ((xaxis(4) - xaxis(3)) / xrange) * vertscale
        doty(4) = doty(3) - ((dotx(4) - dotx(3)) * Math.Tan(Math.PI / 180 * angle))

        dotx(5) = dotx(4) + ((xaxis(5) - xaxis(4)) / xrange) * vertscale
        doty(5) = doty(4) - ((dotx(5) - dotx(4)) * Math.Tan(Math.PI / 180 * angle))

        dotx(6) = dotx(5) + ((xaxis(6) - xaxis(5)) / xrange) * vertscale
        doty(6) = doty(5) - ((dotx(6) - dotx(5)) * Math.Tan(Math.PI / 180 * angle))

        dotx(7) = dotx(6) + ((xaxis(7) - xaxis(6)) / xrange) * vertscale
        doty(7) = doty(6) - ((dotx(7) - dotx(6)) * Math.Tan(Math.PI / 180 * angle))

        dotx(8) = dotx(7) + ((xaxis(8) - xaxis(7)) / xrange) * vertscale
        doty(8) = doty(7) - ((dotx(8) - dotx(7)) * Math.Tan(Math.PI / 180 * angle))

        dotx(9) = dotx(8) + ((xaxis(9) - xaxis(8)) / xrange) * vertscale
        doty(9) = doty(8) - ((dotx(9) - dotx(8)) * Math.Tan(Math.PI / 180 * angle))

        dotx(10) = dotx(9) + ((xaxis(10) - xaxis(9)) / xrange) * vertscale
        doty(10) = doty(9) - ((dotx(10) - dotx(9)) * Math.Tan(Math.PI / 180 * angle))

        dotx(11) = dotx(10) + ((xaxis(11) - xaxis(10)) / xrange) * vertscale
        doty(11) = doty(10) - ((dotx(11) - dotx(10)) * Math.Tan(Math.PI / 180 * angle))

        dotx(12) = dotx(11) + ((xaxis(12) - xaxis(11)) / xrange) * vertscale
        doty(12) = doty(11) - ((dotx(12) - dotx(11)) * Math.Tan(Math.PI / 180 * angle))

        dotx(13) = dotx(12) + ((xaxis(13) - xaxis(12)) / xrange) * vertscale
        doty(13) = doty(12) - ((dotx(13) - dotx(12)) * Math.Tan(Math.PI / 180 * angle))

        dotx(14) = dotx(13) + ((xaxis(14) - xaxis(13)) / xrange) * vertscale
        doty(14) = doty(13) - ((dotx(14) - dotx(13)) * Math.Tan(Math.PI / 180 * angle))

        dotx(15) = dotx(14) + ((xaxis(15) - xaxis(14)) / xrange) * vertscale
        doty(15) = doty(14) - ((dotx(15) - dotx(14)) * Math.Tan(Math.PI / 180 * angle))

        dotx(16) = dotx(15) + ((xaxis(16) - xaxis(15)) / xrange) * vertscale
        doty(16) = doty(15) - ((dotx(16) - dotx(15)) * Math.Tan(Math.PI / 180 * angle))

        dotx(17) = dotx(16) + ((xaxis(17) - xaxis(16)) / xrange) * vertscale
        doty(17) = doty(16) - ((dotx(17) - dotx(16)) * Math.Tan(Math.PI / 180 * angle))

        'set the second line
        doty(18) = doty(0) - ((yaxis(1) - yaxis(0)) / yrange) * horzscale
        dotx(18) = dotx(0) - ((doty(0) - doty(18)) * Math.Tan(Math.PI / 180 * (angle2)))

        doty(36) = doty(18) - ((yaxis(2) - yaxis(1)) / yrange) * horzscale
        dotx(36) = dotx(18) - ((doty(18) - doty(36)) * Math.Tan(Math.PI / 180 * (angle2)))

        doty(54) = doty(36) - ((yaxis(3) - yaxis(2)) / yrange) * horzscale
        dotx(54) = dotx(36) - ((doty(36) - doty(54)) * Math.Tan(Math.PI / 180 * (angle2)))

        doty(72) = doty(54) - ((yaxis(4) - yaxis(3)) / yrange) * horzscale
        dotx(72) = dotx(54) - ((doty(54) - doty(72)) * Math.Tan(Math.PI / 180 * (angle2)))

        doty(90) = doty(72) - ((yaxis(5) - yaxis(4)) / yrange) * horzscale
        dotx(90) = dotx(72) - ((doty(72) - doty(90)) * Math.Tan(Math.PI / 180 * (angle2)))

        doty(108) = doty(90) - ((yaxis(6) - yaxis(5)) / yrange) * horzscale
        dotx(108) = dotx(90) - ((doty(90) - doty(108)) * Math.Tan(Math.PI / 180 * (angle2)))

        doty(126) = doty(108) - ((yaxis(7) - yaxis(6)) / yrange) * horzscale
        dotx(126) = dotx(108) - ((doty(108) - doty(126)) * Math.Tan(Math.PI / 180 * (angle2)))

        doty(144) = doty(126) - ((yaxis(8) - yaxis(7)) / yrange) * horzscale
        dotx(144) = dotx(126) - ((doty(126) - doty(144)) * Math.Tan(Math.PI / 180 * (angle2)))

        doty(162) = doty(144) - ((yaxis(9) - yaxis(8)) / yrange) * horzscale
        dotx(162) = dotx(144) - ((doty(144) - doty(162)) * Math.Tan(Math.PI / 180 * (angle2)))

        doty(180) = doty(162) - ((yaxis(10) - yaxis(9)) / yrange) * horzscale
        dotx(180) = dotx(162) - ((doty(162) - doty(180)) * Math.Tan(Math.PI / 180 * (angle2)))

        doty(198) = doty(180) - ((yaxis(11) - yaxis(10)) / yrange) * horzscale
        dotx(198) = dotx(180) - ((doty(180) - doty(198)) * Math.Tan(Math.PI / 180 * (angle2)))

        'populate remainder of data points from the seed line
        For z = 1 To 11
            ' Each row copies row 0's column spacing from its own column-0 dot, so all rows share
            ' one shape, shifted.
            x = 18 * z 'should skip over lines with values throw in dummy data
            dotx(x + 1) = dotx(x) + ((xaxis(1) - xaxis(0)) / xrange) * vertscale
            doty(x + 1) = doty(x) - ((dotx(x + 1) - dotx(x)) * Math.Tan(Math.PI / 180 * angle))

            dotx(x + 2) = dotx(x + 1) + ((xaxis(2) - xaxis(1)) / xrange) * vertscale
            doty(x + 2) = doty(x + 1) - ((dotx(x + 2) - dotx(x + 1)) * Math.Tan(Math.PI / 180 * angle))

            dotx(x + 3) = dotx(x + 2) + ((xaxis(3) - xaxis(2)) / xrange) * vertscale
            doty(x + 3) = doty(x + 2) - ((dotx(x + 3) - dotx(x + 2)) * Math.Tan(Math.PI / 180 * angle))

            dotx(x + 4) = dotx(x + 3) + ((xaxis(4) - xaxis(3)) / xrange) * vertscale
            doty(x + 4) = doty(x + 3) - ((dotx(x + 4) - dotx(x + 3)) * Math.Tan(Math.PI / 180 * angle))

            dotx(x + 5) = dotx(x + 4) + ((xaxis(5) - xaxis(4)) / xrange) * vertscale
            doty(x + 5) = doty(x + 4) - ((dotx(x + 5) - dotx(x + 4)) * Math.Tan(Math.PI / 180 * angle))

            dotx(x + 6) = dotx(x + 5) + ((xaxis(6) - xaxis(5)) / xrange) * vertscale
            doty(x + 6) = doty(x + 5) - ((dotx(x + 6) - dotx(x + 5)) * Math.Tan(Math.PI / 180 * angle))

            dotx(x + 7) = dotx(x + 6) + ((xaxis(7) - xaxis(6)) / xrange) * vertscale
            doty(x + 7) = doty(x + 6) - ((dotx(x + 7) - dotx(x + 6)) * Math.Tan(Math.PI / 180 * angle))

            dotx(x + 8) = dotx(x + 7) + ((xaxis(8) - xaxis(7)) / xrange) * vertscale
            doty(x + 8) = doty(x + 7) - ((dotx(x + 8) - dotx(x + 7)) * Math.Tan(Math.PI / 180 * angle))

            dotx(x + 9) = dotx(x + 8) + ((xaxis(9) - xaxis(8)) / xrange) * vertscale
            doty(x + 9) = doty(x + 8) - ((dotx(x + 9) - dotx(x + 8)) * Math.Tan(Math.PI / 180 * angle))

            dotx(x + 10) = dotx(x + 9) + ((xaxis(10) - xaxis(9)) / xrange) * vertscale
            doty(x + 10) = doty(x + 9) - ((dotx(x + 10) - dotx(x + 9)) * Math.Tan(Math.PI / 180 * angle))

            dotx(x + 11) = dotx(x + 10) + ((xaxis(11) - xaxis(10)) / xrange) * vertscale
            doty(x + 11) = doty(x + 10) - ((dotx(x + 11) - dotx(x + 10)) * Math.Tan(Math.PI / 180 * angle))

            dotx(x + 12) = dotx(x + 11) + ((xaxis(12) - xaxis(11)) / xrange) * vertscale
            doty(x + 12) = doty(x + 11) - ((dotx(x + 12) - dotx(x + 11)) * Math.Tan(Math.PI / 180 * angle))

            dotx(x + 13) = dotx(x + 12) + ((xaxis(13) - xaxis(12)) / xrange) * vertscale
            doty(x + 13) = doty(x + 12) - ((dotx(x + 13) - dotx(x + 12)) * Math.Tan(Math.PI / 180 * angle))

            dotx(x + 14) = dotx(x + 13) + ((xaxis(14) - xaxis(13)) / xrange) * vertscale
            doty(x + 14) = doty(x + 13) - ((dotx(x + 14) - dotx(x + 13)) * Math.Tan(Math.PI / 180 * angle))

            dotx(x + 15) = dotx(x + 14) + ((xaxis(15) - xaxis(14)) / xrange) * vertscale
            doty(x + 15) = doty(x + 14) - ((dotx(x + 15) - dotx(x + 14)) * Math.Tan(Math.PI / 180 * angle))

            dotx(x + 16) = dotx(x + 15) + ((xaxis(16) - xaxis(15)) / xrange) * vertscale
            doty(x + 16) = doty(x + 15) - ((dotx(x + 16) - dotx(x + 15)) * Math.Tan(Math.PI / 180 * angle))

            dotx(x + 17) = dotx(x + 16) + ((xaxis(17) - xaxis(16)) / xrange) * vertscale
            doty(x + 17) = doty(x + 16) - ((dotx(x + 17) - dotx(x + 16)) * Math.Tan(Math.PI / 180 * angle))

        Next

        'finds the max value
        z = 1
        ' Because z starts at 1, an all-zero table still divides without error and every height
        ' stays 0.
        For x = 18 To 233
            If page8(x) > z Then z = page8(x)
        Next

        'applies height values to the 3d graph
        For x = 18 To 234
            ' Dot d takes its height from page8(d + 18), the same one-row shift moveblob uses; the
            ' largest cell rises 125 pixels and a cell at half the maximum about 62.
            doty(x - 18) -= 125 * (page8(x) / z)
        Next

        'draw the graph
        Dim left As Integer
        Dim j As Integer

        ' Twelve rows, each of 17 segments, join neighbouring columns.
        For left = 0 To 11
            For j = 0 To 16
                gr.DrawLine(Pens.Black, dotx(left * 18 + j), doty(left * 18 + j), dotx(left * 18 + j + 1), doty(left * 18 + j + 1))
            Next
        Next

        ' Eighteen columns, each of 11 segments, join each dot to the dot 18 places on, in the
        ' next row.
        For left = 0 To 17
            For j = 0 To 10
                gr.DrawLine(Pens.Black, dotx(j * 18 + left), doty(j * 18 + left), dotx((j * 18) + 18 + left), doty(j * 18 + 18 + left))
            Next
        Next



        ' Two fixed lines from (275, 296) toward the far ends of row 0 and column 0; they are
        ' drawn before the fill, so the fill also stops at them.
        gr.DrawLine(Pens.Black, 275, 296, dotx(17), 173)
        gr.DrawLine(Pens.Black, dotx(198), 251, 275, 296)

        'fill in the bg of the graph
        UnsafeFloodFill(bm, 0, 0, Panel1.ForeColor)

        ' Disposes only the Graphics; the bitmap goes to the caller, which keeps and later
        ' disposes it.
        gr.Dispose()

        Return bm

    End Function

    'fill the graph with the specified color
    Sub UnsafeFloodFill(ByVal bm As Bitmap, ByVal x As Integer, ByVal y As Integer, ByVal new_color As Color)
        ' Replace the old color with a new one.

        ' Get the old color.
        Dim old_r As Byte = bm.GetPixel(x, y).R
        Dim old_g As Byte = bm.GetPixel(x, y).G
        Dim old_b As Byte = bm.GetPixel(x, y).B
        ' new_color must differ from the seed color in R, G or B; if they match, recoloured pixels
        ' still match and the stack never empties.
        Dim new_r As Byte = new_color.R
        Dim new_g As Byte = new_color.G
        Dim new_b As Byte = new_color.B

        ' Make a stack.
        Dim points As New Stack(1000)
        ' The capacity of 1000 is only a starting size. Popping the newest point first fills the
        ' 4-connected region depth first.
        points.Push(New Point(x, y))

        ' The seed is painted through SetPixel before LockBitmap; after that, neighbours are read
        ' and written only through bm_bytes.
        bm.SetPixel(x, y, new_color)

        ' Make a Bitmap32.
        Dim bm_bytes As New bitmap32(bm)
        bm_bytes.LockBitmap()

        ' Process the stack.
        Dim pt As Point
        ' Each pixel is recoloured when it is pushed, so it matches the old color only once and is
        ' pushed at most once; the loop ends when no matching neighbour remains.
        While (points.Count > 0)
            pt = CType(points.Pop(), Point)

            ' These bounds tests keep UnsafeCheckPoint's byte index inside the image, since it
            ' does no checks of its own.
            If (pt.X > 0) Then UnsafeCheckPoint(bm_bytes, points, pt.X - 1, pt.Y, old_r, old_g, old_b, new_r, new_g, new_b)
            If (pt.Y > 0) Then UnsafeCheckPoint(bm_bytes, points, pt.X, pt.Y - 1, old_r, old_g, old_b, new_r, new_g, new_b)
            If (pt.X < bm.Width - 1) Then UnsafeCheckPoint(bm_bytes, points, pt.X + 1, pt.Y, old_r, old_g, old_b, new_r, new_g, new_b)
            If (pt.Y < bm.Height - 1) Then UnsafeCheckPoint(bm_bytes, points, pt.X, pt.Y + 1, old_r, old_g, old_b, new_r, new_g, new_b)
        End While

        ' Releases the lock taken by LockBitmap once every reachable pixel is done.
        bm_bytes.UnlockBitmap()

    End Sub

    ' Add the point to the stack if it is in bounds and is
    ' an old color.
    Private Sub UnsafeCheckPoint(ByVal bm_bytes As bitmap32, ByVal pts As Stack, ByVal x As Integer, ByVal y As Integer, ByVal old_r As Byte, ByVal old_g As Byte, ByVal old_b As Byte, ByVal new_r As Byte, ByVal new_g As Byte, ByVal new_b As Byte)


        ' Each row takes RowSizeBytes and each pixel 4 bytes in blue, green, red order, so pixel
        ' (3, 2) with 1200-byte rows starts at 2400 + 12 = 2412.
        Dim row_offset As Integer = y * bm_bytes.RowSizeBytes
        Dim i As Integer = row_offset + x * 4
        Dim b As Byte = bm_bytes.ImageBytes(i)
        Dim g As Byte = bm_bytes.ImageBytes(i + 1)
        Dim r As Byte = bm_bytes.ImageBytes(i + 2)
        ' The fourth byte at i + 3 is neither compared nor changed, so only R, G and B decide a
        ' match.
        If (r = old_r) AndAlso (g = old_g) AndAlso (b = old_b) Then
            ' Push the point and set the color.
            pts.Push(New Point(x, y))

            bm_bytes.ImageBytes(i) = new_b
            bm_bytes.ImageBytes(i + 1) = new_g
            bm_bytes.ImageBytes(i + 2) = new_r
        End If
    End Sub

    ''' <summary>
    ''' Performs the same rebuild as drawgraph: dispose the old bitmap, build a new one from the
    ''' current page5 and page8, then repaint.
    ''' </summary>
    Public Sub update3d()
        If m_Bitmap IsNot Nothing Then m_Bitmap.Dispose()
        m_Bitmap = MakeBitmap()
        Me.Invalidate()
    End Sub
End Class
