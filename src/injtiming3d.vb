' Draws a table of 180 values, laid out as 12 load rows by 15 rpm columns, as a shaded pseudo-3D
' wire surface, and moves a small marker panel to the grid point picked by rpmbin and loadbin.
' MakeBitmap places the rpm breakpoints along a 30 degree axis and the load breakpoints along an
' 80 degree axis. It raises each point by its page2 value, draws the mesh and flood-fills the
' sides and background into a bitmap that OnPaint copies to the form. MakeBitmap fills the shared
' dotx/doty arrays and moveblob reads them, so Load builds the bitmap before starting the tracer
' thread. Every 70 ms tracer runs moveblob on the UI thread, where the checkbox-driven tracing
' flag decides whether the marker moves.
Option Strict Off
Option Explicit On
Public Class injtiming3d
    ''' <summary>
    ''' Screen coordinates of each grid point, indexed as load row * 15 + rpm column; indices 0 to
    ''' 179 are used and element 180 is spare.
    ''' </summary>
    Private dotx(180), doty(180) As Integer
    ''' <summary>
    ''' Axis directions in degrees: angle tilts the rpm axis up from horizontal, and angle2 sets the
    ''' slant of the load axis.
    ''' </summary>
    Private angle, angle2 As Integer
    Private m_Bitmap As Bitmap
    Private t As System.Threading.Thread
    ''' <summary>
    ''' Set by CheckBox1 and read in moveblob; both run on the UI thread, because moveblob is
    ''' reached through Invoke.
    ''' </summary>
    Private tracing As Boolean = False
    Private pos As Integer


    ''' <summary>
    ''' The graph is built first so that dotx/doty hold real coordinates before the tracer thread
    ''' first calls moveblob.
    ''' </summary>
    Private Sub injtiming3d_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        makegraph()
        t = New System.Threading.Thread(AddressOf tracer)
        ' As a background thread it does not keep the process alive once the form's application
        ' ends.
        t.IsBackground = True
        t.Start()

    End Sub

    ''' <summary>
    ''' Disposes the previous bitmap before replacing it so that its GDI resources are not held
    ''' until finalization, then forces a repaint.
    ''' </summary>
    Public Sub makegraph()
        If m_Bitmap IsNot Nothing Then m_Bitmap.Dispose()
        m_Bitmap = MakeBitmap
        Invalidate()
    End Sub
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        e.Graphics.DrawImage(m_Bitmap, 0, 0)
    End Sub

    Public Sub tracer()
        Try
            Dim mytask As New MethodInvoker(AddressOf moveblob)
            Do While (1 <> 0)
                System.Threading.Thread.Sleep(70)
                ' Invoke blocks this thread until moveblob has finished on the UI thread; any
                ' exception, such as Invoke failing after the form's handle is destroyed, leaves
                ' the loop and ends the thread silently.
                Invoke(mytask)
            Loop
        Catch
        End Try
    End Sub

    Private Sub moveblob()
        ' When page5(75) is 1 only row 0 is used; otherwise, for example, loadbin 2 and rpmbin 5
        ' give index 2*15+5 = 35.
        If page5(75) = 1 Then
            pos = rpmbin
        Else : pos = loadbin * 15 + rpmbin
        End If
        If tracing = True Then
            ' Offsets by 4 pixels so the panel sits up and left of the point, keeping its current
            ' size.
            Panel1.SetBounds(dotx(pos) - 4, doty(pos) - 4, Panel1.Width, Panel1.Height)
        End If
    End Sub


    Private Function MakeBitmap() As _
        Bitmap
        Dim wid As Integer = ClientSize.Width
        Dim hgt As Integer = ClientSize.Height

        ' Make a Bitmap.
        Dim bm As New Bitmap(wid, hgt)
        Dim gr As Graphics = Graphics.FromImage(bm)
        gr.Clear(BackColor)

        ' Grid point 0, the first rpm and first load breakpoint, is pinned at pixel (300, 288)
        ' whatever the client size is.
        dotx(0) = 300
        doty(0) = 288

        angle = 30
        angle2 = 80
        ' Full on-screen spans: the whole rpm range covers 208 pixels horizontally and the whole
        ' load range covers 42 pixels vertically.
        Dim xlenght As Integer = 208
        Dim ylenght As Integer = 42
        Dim rpm(15), load(12) As Integer

        ' The rpm breakpoints come from page5(2..16) and the load breakpoints from page5(17..28);
        ' they are copied into locals so the adjustments below leave page5 untouched.
        For counta As Integer = 0 To 14
            rpm(counta) = page5(counta + 2)
        Next
        For counta As Integer = 0 To 11
            load(counta) = page5(counta + 17)
        Next
        ' Forces each breakpoint to be strictly greater than the one before, e.g. 500, 500, 400
        ' becomes 500, 501, 502, so every spacing is positive and the mesh never folds back on
        ' itself.
        For counta As Integer = 0 To 13
            If rpm(counta) >= rpm(counta + 1) Then rpm(counta + 1) = rpm(counta) + 1
        Next
        For counta As Integer = 0 To 10
            If load(counta) >= load(counta + 1) Then load(counta + 1) = load(counta) + 1
        Next


        Dim xtotal = rpm(14) - rpm(0)
        Dim ytotal = load(11) - load(0)

        ' Guards the divisions below against a zero span.
        If xtotal = 0 Then xtotal = 1
        If ytotal = 0 Then ytotal = 1

        ' Each step is proportional to its breakpoint gap: with rpm 500, 1000 and last 7500,
        ' 500/7000*208 = 14.86 gives dotx 315, and the y rise of 15*tan(30) = 8.66 gives doty 279,
        ' after integer rounding.
        dotx(1) = (dotx(0) + (((rpm(1) - rpm(0)) / xtotal) * xlenght))
        doty(1) = (doty(0) - (dotx(1) - dotx(0)) * Math.Tan(Math.PI / 180 * angle))

        dotx(2) = (dotx(1) + (((rpm(2) - rpm(1)) / xtotal) * xlenght))
        doty(2) = (doty(1) - (dotx(2) - dotx(1)) * Math.Tan(Math.PI / 180 * angle))

        dotx(3) = (dotx(2) + (((rpm(3) - rpm(2)) / xtotal) * xlenght))
        doty(3) = (doty(2) - (dotx(3) - dotx(2)) * Math.Tan(Math.PI / 180 * angle))

        dotx(4) = (dotx(3) + (((rpm(4) - rpm(3)) / xtotal) * xlenght))
        doty(4) = (doty(3) - (dotx(4) - dotx(3)) * Math.Tan(Math.PI / 180 * angle))

        dotx(5) = (dotx(4) + (((rpm(5) - rpm(4)) / xtotal) * xlenght))
        doty(5) = (doty(4) - (dotx(5) - dotx(4)) * Math.Tan(Math.PI / 180 * angle))

        dotx(6) = (dotx(5) + (((rpm(6) - rpm(5)) / xtotal) * xlenght))
        doty(6) = (doty(5) - (dotx(6) - dotx(5)) * Math.Tan(Math.PI / 180 * angle))

        dotx(7) = (dotx(6) + (((rpm(7) - rpm(6)) / xtotal) * xlenght))
        doty(7) = (doty(6) - (dotx(7) - dotx(6)) * Math.Tan(Math.PI / 180 * angle))

        dotx(8) = (dotx(7) + (((rpm(8) - rpm(7)) / xtotal) * xlenght))
        doty(8) = (doty(7) - (dotx(8) - dotx(7)) * Math.Tan(Math.PI / 180 * angle))

        dotx(9) = (dotx(8) + (((rpm(9) - rpm(8)) / xtotal) * xlenght))
        doty(9) = (doty(8) - (dotx(9) - dotx(8)) * Math.Tan(Math.PI / 180 * angle))

        dotx(10) = (dotx(9) + (((rpm(10) - rpm(9)) / xtotal) * xlenght))
        doty(10) = (doty(9) - (dotx(10) - dotx(9)) * Math.Tan(Math.PI / 180 * angle))

        dotx(11) = (dotx(10) + (((rpm(11) - rpm(10)) / xtotal) * xlenght))
        doty(11) = (doty(10) - (dotx(11) - dotx(10)) * Math.Tan(Math.PI / 180 * angle))

        dotx(12) = (dotx(11) + (((rpm(12) - rpm(11)) / xtotal) * xlenght))
        doty(12) = (doty(11) - (dotx(12) - dotx(11)) * Math.Tan(Math.PI / 180 * angle))

        dotx(13) = (dotx(12) + (((rpm(13) - rpm(12)) / xtotal) * xlenght))
        doty(13) = (doty(12) - (dotx(13) - dotx(12)) * Math.Tan(Math.PI / 180 * angle))

        dotx(14) = (dotx(13) + (((rpm(14) - rpm(13)) / xtotal) * xlenght))
        doty(14) = (doty(13) - (dotx(14) - dotx(13)) * Math.Tan(Math.PI / 180 * angle))

        ' The load axis steps up by its share of 42 pixels and shifts left by rise*tan(80) ≈
        ' 5.67*rise; e.g. a 4 pixel rise moves x from 300 to 277.
        doty(15) = (doty(0) - (((load(1) - load(0)) / ytotal) * ylenght))
        dotx(15) = (dotx(0) - (doty(0) - doty(15)) * Math.Tan(Math.PI / 180 * angle2))

        doty(30) = (doty(15) - (((load(2) - load(1)) / ytotal) * ylenght))
        dotx(30) = (dotx(15) - (doty(15) - doty(30)) * Math.Tan(Math.PI / 180 * angle2))

        doty(45) = (doty(30) - (((load(3) - load(2)) / ytotal) * ylenght))
        dotx(45) = (dotx(30) - (doty(30) - doty(45)) * Math.Tan(Math.PI / 180 * angle2))

        doty(60) = (doty(45) - (((load(4) - load(3)) / ytotal) * ylenght))
        dotx(60) = (dotx(45) - (doty(45) - doty(60)) * Math.Tan(Math.PI / 180 * angle2))

        doty(75) = (doty(60) - (((load(5) - load(4)) / ytotal) * ylenght))
        dotx(75) = (dotx(60) - (doty(60) - doty(75)) * Math.Tan(Math.PI / 180 * angle2))

        doty(90) = (doty(75) - (((load(6) - load(5)) / ytotal) * ylenght))
        dotx(90) = (dotx(75) - (doty(75) - doty(90)) * Math.Tan(Math.PI / 180 * angle2))

        doty(105) = (doty(90) - (((load(7) - load(6)) / ytotal) * ylenght))
        dotx(105) = (dotx(90) - (doty(90) - doty(105)) * Math.Tan(Math.PI / 180 * angle2))

        doty(120) = (doty(105) - (((load(8) - load(7)) / ytotal) * ylenght))
        dotx(120) = (dotx(105) - (doty(105) - doty(120)) * Math.Tan(Math.PI / 180 * angle2))

        doty(135) = (doty(120) - (((load(9) - load(8)) / ytotal) * ylenght))
        dotx(135) = (dotx(120) - (doty(120) - doty(135)) * Math.Tan(Math.PI / 180 * angle2))

        doty(150) = (doty(135) - (((load(10) - load(9)) / ytotal) * ylenght))
        dotx(150) = (dotx(135) - (doty(135) - doty(150)) * Math.Tan(Math.PI / 180 * angle2))

        doty(165) = (doty(150) - (((load(11) - load(10)) / ytotal) * ylenght))
        dotx(165) = (dotx(150) - (doty(150) - doty(165)) * Math.Tan(Math.PI / 180 * angle2))


        ' Each later row starts at its load-axis point (15, 30, ... 165) and repeats row 0's rpm
        ' spacing, so all rows are parallel copies offset along the load axis.
        For counta As Integer = 1 To 11
            Dim position = 15 * counta

            dotx(position + 1) = (dotx(position) + (((rpm(1) - rpm(0)) / xtotal) * xlenght))
            doty(position + 1) = (doty(position) - (dotx(position + 1) - dotx(position)) * Math.Tan(Math.PI / 180 * angle))

            dotx(position + 2) = (dotx(position + 1) + (((rpm(2) - rpm(1)) / xtotal) * xlenght))
            doty(position + 2) = (doty(position + 1) - (dotx(position + 2) - dotx(position + 1)) * Math.Tan(Math.PI / 180 * angle))

            dotx(position + 3) = (dotx(position + 2) + (((rpm(3) - rpm(2)) / xtotal) * xlenght))
            doty(position + 3) = (doty(position + 2) - (dotx(position + 3) - dotx(position + 2)) * Math.Tan(Math.PI / 180 * angle))

            dotx(position + 4) = (dotx(position + 3) + (((rpm(4) - rpm(3)) / xtotal) * xlenght))
            doty(position + 4) = (doty(position + 3) - (dotx(position + 4) - dotx(position + 3)) * Math.Tan(Math.PI / 180 * angle))

            dotx(position + 5) = (dotx(position + 4) + (((rpm(5) - rpm(4)) / xtotal) * xlenght))
            doty(position + 5) = (doty(position + 4) - (dotx(position + 5) - dotx(position + 4)) * Math.Tan(Math.PI / 180 * angle))

            dotx(position + 6) = (dotx(position + 5) + (((rpm(6) - rpm(5)) / xtotal) * xlenght))
            doty(position + 6) = (doty(position + 5) - (dotx(position + 6) - dotx(position + 5)) * Math.Tan(Math.PI / 180 * angle))

            dotx(position + 7) = (dotx(position + 6) + (((rpm(7) - rpm(6)) / xtotal) * xlenght))
            doty(position + 7) = (doty(position + 6) - (dotx(position + 7) - dotx(position + 6)) * Math.Tan(Math.PI / 180 * angle))

            dotx(position + 8) = (dotx(position + 7) + (((rpm(8) - rpm(7)) / xtotal) * xlenght))
            doty(position + 8) = (doty(position + 7) - (dotx(position + 8) - dotx(position + 7)) * Math.Tan(Math.PI / 180 * angle))

            dotx(position + 9) = (dotx(position + 8) + (((rpm(9) - rpm(8)) / xtotal) * xlenght))
            doty(position + 9) = (doty(position + 8) - (dotx(position + 9) - dotx(position + 8)) * Math.Tan(Math.PI / 180 * angle))

            dotx(position + 10) = (dotx(position + 9) + (((rpm(10) - rpm(9)) / xtotal) * xlenght))
            doty(position + 10) = (doty(position + 9) - (dotx(position + 10) - dotx(position + 9)) * Math.Tan(Math.PI / 180 * angle))

            dotx(position + 11) = (dotx(position + 10) + (((rpm(11) - rpm(10)) / xtotal) * xlenght))
            doty(position + 11) = (doty(position + 10) - (dotx(position + 11) - dotx(position + 10)) * Math.Tan(Math.PI / 180 * angle))

            dotx(position + 12) = (dotx(position + 11) + (((rpm(12) - rpm(11)) / xtotal) * xlenght))
            doty(position + 12) = (doty(position + 11) - (dotx(position + 12) - dotx(position + 11)) * Math.Tan(Math.PI / 180 * angle))

            dotx(position + 13) = (dotx(position + 12) + (((rpm(13) - rpm(12)) / xtotal) * xlenght))
            doty(position + 13) = (doty(position + 12) - (dotx(position + 13) - dotx(position + 12)) * Math.Tan(Math.PI / 180 * angle))

            dotx(position + 14) = (dotx(position + 13) + (((rpm(14) - rpm(13)) / xtotal) * xlenght))
            doty(position + 14) = (doty(position + 13) - (dotx(position + 14) - dotx(position + 13)) * Math.Tan(Math.PI / 180 * angle))
        Next

        ' Starts at 1 so the division below can never be by zero; values are folded so that v and
        ' 180 - v count the same, and maxangle is the largest folded value.
        Dim maxangle = 1
        For counta As Integer = 0 To 179
            If page2(counta) < 90 And page2(counta) > maxangle Then maxangle = page2(counta)
            If page2(counta) > 89 And 180 - page2(counta) > maxangle Then maxangle = 180 - page2(counta)
        Next
        ' Raises each point by up to 110 pixels in proportion to its folded value; e.g. with
        ' maxangle 45, both 30 and 150 lift a point by 110*30/45 = 73 pixels.
        For counta As Integer = 0 To 179
            If page2(counta) < 90 Then
                doty(counta) = (doty(counta) - (110 * (page2(counta) / maxangle)))
            Else : doty(counta) = doty(counta) - (110 * ((180 - page2(counta)) / maxangle))
            End If
        Next


        ' Lines along the rpm direction: 14 segments in each of the 12 rows.
        For counta As Integer = 0 To 11
            For counta1 As Integer = 0 To 13
                gr.DrawLine(System.Drawing.Pens.Black, dotx(counta * 15 + counta1), doty(counta * 15 + counta1), dotx(counta * 15 + counta1 + 1), doty(counta * 15 + counta1 + 1))
            Next
        Next


        ' Lines along the load direction: 11 segments in each of the 15 columns.
        For counta As Integer = 0 To 14
            For counta1 As Integer = 0 To 10
                gr.DrawLine(System.Drawing.Pens.Black, dotx(counta1 * 15 + counta), doty(counta1 * 15 + counta), dotx(counta1 * 15 + 15 + counta), doty(counta1 * 15 + 15 + counta))
            Next
        Next

        ' Fixed-height base edges and vertical edges up to the surface corners outline the two
        ' visible side faces for the fills that follow.
        gr.DrawLine(System.Drawing.Pens.Black, 300, 293, dotx(14), 173)
        gr.DrawLine(System.Drawing.Pens.Black, dotx(165), 251, 300, 293)
        gr.DrawLine(System.Drawing.Pens.Black, dotx(165), 251, dotx(165), doty(165))
        gr.DrawLine(System.Drawing.Pens.Black, dotx(14), 173, dotx(14), doty(14))
        gr.DrawLine(System.Drawing.Pens.Black, 300, 293, dotx(0), doty(0))


        ' Both side faces get a pale yellow fill seeded just inside them; the second is skipped
        ' when dotx(14) - 1 would be a negative x.
        UnsafeFloodFill(bm, dotx(165) + 1, 250, Color.FromArgb(242, 245, 159))
        If dotx(14) > 0 Then UnsafeFloodFill(bm, dotx(14) - 1, 172, Color.FromArgb(242, 245, 159))
        ' Fills everything connected to the top-left corner that still has the background color,
        ' recoloring the area around the graph.
        UnsafeFloodFill(bm, 0, 0, Panel1.ForeColor)
        gr.Dispose()
        Return bm
    End Function

    ''' <summary>
    ''' Stack-based 4-neighbour flood fill: it replaces the connected region of pixels matching the
    ''' seed's red, green and blue, with alpha ignored. The seed must lie inside the bitmap, because
    ''' GetPixel throws otherwise.
    ''' </summary>
    Public Sub UnsafeFloodFill(ByVal bm As Bitmap, _
    ByVal x As Integer, ByVal y As Integer, _
    ByVal new_color As Color)
        ' Get the old color and the fill color's components.
        Dim old_r As Byte = bm.GetPixel(x, y).R
        Dim old_g As Byte = bm.GetPixel(x, y).G
        Dim old_b As Byte = bm.GetPixel(x, y).B
        Dim new_r As Byte = new_color.R
        Dim new_g As Byte = new_color.G
        Dim new_b As Byte = new_color.B

        ' Make a list to hold the points to check.
        Dim pts As New Stack(1000)
        pts.Push(New Point(x, y))
        ' The seed is recolored before the loop so that neighbour checks never push it again; this
        ' uses SetPixel, because the bitmap is not locked yet.
        bm.SetPixel(x, y, new_color)

        ' Lock the bitmap. 
        Dim bitmap_bytes As New bitmap32(bm)
        ' From here pixels are read and written through bitmap_bytes until UnlockBitmap at the
        ' end.
        bitmap_bytes.LockBitmap()

        ' While there are points to check...
        Do While pts.Count > 0
            ' Get the next point and check and
            ' spread it in each direction.
            Dim pt As Point = pts.Pop
            Dim x2 As Integer
            Dim y2 As Integer
            ' Each of the four bounds checks keeps the neighbour inside the bitmap, so
            ' UnsafeCheckPoint never indexes outside the row data.
            If pt.X > 0 Then
                x2 = pt.X - 1
                y2 = pt.Y
                UnsafeCheckPoint(bitmap_bytes, pts, x2, y2, _
                    old_r, old_g, old_b, _
                    new_r, new_g, new_b)
            End If
            If pt.Y > 0 Then
                x2 = pt.X
                y2 = pt.Y - 1
                UnsafeCheckPoint(bitmap_bytes, pts, x2, y2, _
                    old_r, old_g, old_b, _
                    new_r, new_g, new_b)
            End If
            If pt.X < bm.Width - 1 Then
                x2 = pt.X + 1
                y2 = pt.Y
                UnsafeCheckPoint(bitmap_bytes, pts, x2, y2, _
                    old_r, old_g, old_b, _
                    new_r, new_g, new_b)
            End If
            If pt.Y < bm.Height - 1 Then
                x2 = pt.X
                y2 = pt.Y + 1
                UnsafeCheckPoint(bitmap_bytes, pts, x2, y2, _
                    old_r, old_g, old_b, _
                    new_r, new_g, new_b)
            End If
        Loop

        ' Unlock the bitmap.
        bitmap_bytes.UnlockBitmap()
    End Sub

    ' Check this point and add it to the
    ' stack if it needs to be filled.
    Private Sub UnsafeCheckPoint(ByVal bm_bytes As bitmap32, _
        ByVal pts As Stack, _
        ByVal x As Integer, ByVal y As Integer, _
        ByVal old_r As Byte, ByVal old_g As Byte, _
        ByVal old_b As Byte, ByVal new_r As Byte, _
        ByVal new_g As Byte, ByVal new_b As Byte)
        ' See if this point has the target color.
        Dim pt As Integer = y * bm_bytes.RowSizeBytes + x * 4
        ' Pixels are 4 bytes each in blue, green, red order, and rows are RowSizeBytes apart; e.g.
        ' (10, 2) is at 2*RowSizeBytes + 40.
        Dim b As Byte = bm_bytes.ImageBytes(pt)
        Dim g As Byte = bm_bytes.ImageBytes(pt + 1)
        Dim r As Byte = bm_bytes.ImageBytes(pt + 2)
        ' Only exact RGB matches with the starting color spread the fill; the anti-aliasing-free
        ' black pens leave crisp borders that stop it.
        If (r = old_r) AndAlso (g = old_g) AndAlso (b = old_b) Then
            ' This point needs to be changed.
            ' Add it to the list for processing.
            pts.Push(New Point(x, y))

            ' Change the bitmap.
            bm_bytes.ImageBytes(pt) = new_b
            ' Recoloring at push time marks the pixel as visited, so each pixel enters the stack
            ' at most once.
            bm_bytes.ImageBytes(pt + 1) = new_g
            bm_bytes.ImageBytes(pt + 2) = new_r
        End If
    End Sub


    ''' <summary>
    ''' Same rebuild as makegraph: it disposes the old bitmap, regenerates it from the current
    ''' page5/page2 values and invalidates to repaint.
    ''' </summary>
    Public Sub update3d()
        If m_Bitmap IsNot Nothing Then m_Bitmap.Dispose()
        m_Bitmap = MakeBitmap
        Invalidate()

    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' The flag and the marker's visibility always change together, so a hidden marker is never
        ' moved.
        If CheckBox1.Checked = True Then tracing = True : Panel1.Visible = True Else tracing = False : Panel1.Visible = False

    End Sub

    Public Event closedform()
End Class
