''' <summary>
''' Draws a pseudo-3D wireframe surface of a 12 by 15 table of values (page4) over axis breakpoints
''' (page5) into a cached bitmap, and paints that bitmap on the form. MakeBitmap places the grid
''' points in dotx/doty and draws the lines, and UnsafeFloodFill shades the side faces and
''' background through locked pixel bytes. On load the bitmap is built first and then a background
''' thread starts, so the point arrays are filled before moveblob reads them. Every 70 ms that
''' thread marshals moveblob onto the UI thread, which moves Panel1 to the point picked by loadbin
''' and rpmbin while the checkbox has tracing on.
''' </summary>
Public Class pwmmap3d
    Inherits System.Windows.Forms.Form

    Public Event closedform()
    ''' <summary>
    ''' Screen X of each grid point, indexed row * 15 + column; slots 0 to 179 hold the 12 rows of
    ''' 15 points.
    ''' </summary>
    Private dotx(180) As Integer
    ''' <summary>
    ''' Screen Y of each grid point, with the same indexing as dotx, lifted by the cell's value once
    ''' MakeBitmap finishes.
    ''' </summary>
    Private doty(180) As Integer
    Private angle As Integer
    Private angle2 As Integer
    Private m_Bitmap As Bitmap
    Private t As Threading.Thread
    ''' <summary>
    ''' Written by the checkbox handler and read by moveblob on the UI thread.
    ''' </summary>
    Private tracing As Boolean = False
    Private pos As Integer
    Private Sub pwmmap3d_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call makegraph()
        t = New Threading.Thread(AddressOf tracer)
        t.IsBackground = True
        t.Start()
    End Sub
    Public Sub makegraph()
        ' Disposes the old bitmap before replacing it so the previous image's resources are not
        ' held.
        If m_Bitmap IsNot Nothing Then m_Bitmap.Dispose()
        m_Bitmap = MakeBitmap()
        Invalidate()
    End Sub
    ''' <summary>
    ''' Only copies the cached bitmap; all geometry work happens in MakeBitmap.
    ''' </summary>
    Protected Overloads Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        e.Graphics.DrawImage(m_Bitmap, 0, 0)
    End Sub
    Public Sub tracer()
        Try
            Dim act As New MethodInvoker(AddressOf moveblob)
            ' The loop exits only when Invoke throws, for example once the form's handle is gone,
            ' and the empty Catch then ends the thread quietly.
            While 1
                Threading.Thread.Sleep(70)
                ' Invoke runs moveblob on the UI thread, because Panel1 may only be touched there.
                Me.Invoke(act)
            End While
        Catch : End Try
    End Sub
    Private Sub moveblob()
        ' The first value picks the row of 15 and the second the column, so it stays inside the
        ' 180 drawn points only while loadbin is 0 to 11 and rpmbin is 0 to 14.
        pos = loadbin * 15 + rpmbin
        ' Shifting by 4 pixels up and left puts the marker's corner just before the point.
        If tracing = True Then Panel1.SetBounds(dotx(pos) - 4, doty(pos) - 4, Panel1.Width, Panel1.Height)
    End Sub
    Private Function MakeBitmap() As Bitmap

        Dim wid As Integer = ClientSize.Width
        Dim i As Integer
        Dim j As Integer

        ' Make the bitmap.
        Dim bm As New Bitmap(wid, ClientSize.Height)

        ' Make a Graphics object for the Bitmap.
        Dim gr As Graphics = Graphics.FromImage(bm)

        ' Clear the drawing surface.
        gr.Clear(BackColor)

        ' The grid origin is fixed at (300, 288), and the row and column steps below lean at 30
        ' and 80 degrees.
        dotx(0) = 300
        doty(0) = 288
        angle = 30
        angle2 = 80
        Dim xloadexent As Integer = 208
        Dim yrpmextent As Integer = 42

        Dim xbins(15) As Integer
        Dim ybins(12) As Integer
        For i = 0 To 14
            xbins(i) = page5(i + 2)
        Next
        For i = 0 To 11
            ybins(i) = page5(i + 17)
        Next

        ' Forces the breakpoints to rise strictly, so 50, 50 becomes 50, 51, and keeps every step
        ' between points positive.
        For i = 0 To 13
            If xbins(i) >= xbins(i + 1) Then xbins(i + 1) = xbins(i) + 1
        Next
        For i = 0 To 10
            If ybins(i) >= ybins(i + 1) Then ybins(i + 1) = ybins(i) + 1
        Next

        Dim xdiv As Integer = (xbins(14) - xbins(0))
        ' A zero span would divide by zero, so it is clamped to 1.
        If xdiv = 0 Then xdiv = 1
        Dim ydiv As Integer = (ybins(11) - ybins(0))
        If ydiv = 0 Then ydiv = 1

        ' The / operator divides in floating point, so each step is the bin's share of the full
        ' span times 208 pixels. The result is rounded into the Integer array. With evenly spaced
        ' bins 10 apart over a span of 140, the step is 14.86 and rounds to 15, so dotx(1) is 315.
        ' doty(1) is then 288 - 15 * tan 30 = 279.3, which rounds to 279.
        dotx(1) = dotx(0) + (xbins(1) - xbins(0)) / xdiv * xloadexent
        doty(1) = doty(0) - (dotx(1) - dotx(0)) * Math.Tan((Math.PI / 180) * angle)
        dotx(2) = dotx(1) + (xbins(2) - xbins(1)) / xdiv * xloadexent
        doty(2) = doty(1) - (dotx(2) - dotx(1)) * Math.Tan((Math.PI / 180) * angle)
        dotx(3) = dotx(2) + (xbins(3) - xbins(2)) / xdiv * xloadexent
        doty(3) = doty(2) - (dotx(3) - dotx(2)) * Math.Tan((Math.PI / 180) * angle)
        dotx(4) = dotx(3) + (xbins(4) - xbins(3)) / xdiv * xloadexent
        doty(4) = doty(3) - (dotx(4) - dotx(3)) * Math.Tan((Math.PI / 180) * angle)
        dotx(5) = dotx(4) + (xbins(5) - xbins(4)) / xdiv * xloadexent
        doty(5) = doty(4) - (dotx(5) - dotx(4)) * Math.Tan((Math.PI / 180) * angle)
        dotx(6) = dotx(5) + (xbins(6) - xbins(5)) / xdiv * xloadexent
        doty(6) = doty(5) - (dotx(6) - dotx(5)) * Math.Tan((Math.PI / 180) * angle)
        dotx(7) = dotx(6) + (xbins(7) - xbins(6)) / xdiv * xloadexent
        doty(7) = doty(6) - (dotx(7) - dotx(6)) * Math.Tan((Math.PI / 180) * angle)
        dotx(8) = dotx(7) + (xbins(8) - xbins(7)) / xdiv * xloadexent
        doty(8) = doty(7) - (dotx(8) - dotx(7)) * Math.Tan((Math.PI / 180) * angle)
        dotx(9) = dotx(8) + (xbins(9) - xbins(8)) / xdiv * xloadexent
        doty(9) = doty(8) - (dotx(9) - dotx(8)) * Math.Tan((Math.PI / 180) * angle)
        dotx(10) = dotx(9) + (xbins(10) - xbins(9)) / xdiv * xloadexent
        doty(10) = doty(9) - (dotx(10) - dotx(9)) * Math.Tan((Math.PI / 180) * angle)
        dotx(11) = dotx(10) + (xbins(11) - xbins(10)) / xdiv * xloadexent
        doty(11) = doty(10) - (dotx(11) - dotx(10)) * Math.Tan((Math.PI / 180) * angle)
        dotx(12) = dotx(11) + (xbins(12) - xbins(11)) / xdiv * xloadexent
        doty(12) = doty(11) - (dotx(12) - dotx(11)) * Math.Tan((Math.PI / 180) * angle)
        dotx(13) = dotx(12) + (xbins(13) - xbins(12)) / xdiv * xloadexent
        doty(13) = doty(12) - (dotx(13) - dotx(12)) * Math.Tan((Math.PI / 180) * angle)
        dotx(14) = dotx(13) + (xbins(14) - xbins(13)) / xdiv * xloadexent
        doty(14) = doty(13) - (dotx(14) - dotx(13)) * Math.Tan((Math.PI / 180) * angle)

        ' Walks the first column, which holds indexes 15, 30 … 165, up by each Y bin's share of 42
        ' pixels. Each point then moves left by the rise times tan 80 (about 5.67), so a rise of 4
        ' moves it about 23 pixels left.
        doty(15) = doty(0) - (ybins(1) - ybins(0)) / ydiv * yrpmextent
        dotx(15) = dotx(0) - (doty(0) - doty(15)) * Math.Tan((Math.PI / 180) * angle2)
        doty(30) = doty(15) - (ybins(2) - ybins(1)) / ydiv * yrpmextent
        dotx(30) = dotx(15) - (doty(15) - doty(30)) * Math.Tan((Math.PI / 180) * angle2)
        doty(45) = doty(30) - (ybins(3) - ybins(2)) / ydiv * yrpmextent
        dotx(45) = dotx(30) - (doty(30) - doty(45)) * Math.Tan((Math.PI / 180) * angle2)
        doty(60) = doty(45) - (ybins(4) - ybins(3)) / ydiv * yrpmextent
        dotx(60) = dotx(45) - (doty(45) - doty(60)) * Math.Tan((Math.PI / 180) * angle2)
        doty(75) = doty(60) - (ybins(5) - ybins(4)) / ydiv * yrpmextent
        dotx(75) = dotx(60) - (doty(60) - doty(75)) * Math.Tan((Math.PI / 180) * angle2)
        doty(90) = doty(75) - (ybins(6) - ybins(5)) / ydiv * yrpmextent
        dotx(90) = dotx(75) - (doty(75) - doty(90)) * Math.Tan((Math.PI / 180) * angle2)
        doty(105) = doty(90) - (ybins(7) - ybins(6)) / ydiv * yrpmextent
        dotx(105) = dotx(90) - (doty(90) - doty(105)) * Math.Tan((Math.PI / 180) * angle2)
        doty(120) = doty(105) - (ybins(8) - ybins(7)) / ydiv * yrpmextent
        dotx(120) = dotx(105) - (doty(105) - doty(120)) * Math.Tan((Math.PI / 180) * angle2)
        doty(135) = doty(120) - (ybins(9) - ybins(8)) / ydiv * yrpmextent
        dotx(135) = dotx(120) - (doty(120) - doty(135)) * Math.Tan((Math.PI / 180) * angle2)
        doty(150) = doty(135) - (ybins(10) - ybins(9)) / ydiv * yrpmextent
        dotx(150) = dotx(135) - (doty(135) - doty(150)) * Math.Tan((Math.PI / 180) * angle2)
        doty(165) = doty(150) - (ybins(11) - ybins(10)) / ydiv * yrpmextent
        dotx(165) = dotx(150) - (doty(150) - doty(165)) * Math.Tan((Math.PI / 180) * angle2)

        Dim k As Integer
        ' Each later row copies row 0's X steps, starting from its own first point found above.
        For j = 1 To 11
            k = 15 * j
            dotx(k + 1) = dotx(k) + (xbins(1) - xbins(0)) / xdiv * xloadexent
            doty(k + 1) = doty(k) - (dotx(k + 1) - dotx(k)) * Math.Tan((Math.PI / 180) * angle)
            dotx(k + 2) = dotx(k + 1) + (xbins(2) - xbins(1)) / xdiv * xloadexent
            doty(k + 2) = doty(k + 1) - (dotx(k + 2) - dotx(k + 1)) * Math.Tan((Math.PI / 180) * angle)
            dotx(k + 3) = dotx(k + 2) + (xbins(3) - xbins(2)) / xdiv * xloadexent
            doty(k + 3) = doty(k + 2) - (dotx(k + 3) - dotx(k + 2)) * Math.Tan((Math.PI / 180) * angle)
            dotx(k + 4) = dotx(k + 3) + (xbins(4) - xbins(3)) / xdiv * xloadexent
            doty(k + 4) = doty(k + 3) - (dotx(k + 4) - dotx(k + 3)) * Math.Tan((Math.PI / 180) * angle)
            dotx(k + 5) = dotx(k + 4) + (xbins(5) - xbins(4)) / xdiv * xloadexent
            doty(k + 5) = doty(k + 4) - (dotx(k + 5) - dotx(k + 4)) * Math.Tan((Math.PI / 180) * angle)
            dotx(k + 6) = dotx(k + 5) + (xbins(6) - xbins(5)) / xdiv * xloadexent
            doty(k + 6) = doty(k + 5) - (dotx(k + 6) - dotx(k + 5)) * Math.Tan((Math.PI / 180) * angle)
            dotx(k + 7) = dotx(k + 6) + (xbins(7) - xbins(6)) / xdiv * xloadexent
            doty(k + 7) = doty(k + 6) - (dotx(k + 7) - dotx(k + 6)) * Math.Tan((Math.PI / 180) * angle)
            dotx(k + 8) = dotx(k + 7) + (xbins(8) - xbins(7)) / xdiv * xloadexent
            doty(k + 8) = doty(k + 7) - (dotx(k + 8) - dotx(k + 7)) * Math.Tan((Math.PI / 180) * angle)
            dotx(k + 9) = dotx(k + 8) + (xbins(9) - xbins(8)) / xdiv * xloadexent
            doty(k + 9) = doty(k + 8) - (dotx(k + 9) - dotx(k + 8)) * Math.Tan((Math.PI / 180) * angle)
            dotx(k + 10) = dotx(k + 9) + (xbins(10) - xbins(9)) / xdiv * xloadexent
            doty(k + 10) = doty(k + 9) - (dotx(k + 10) - dotx(k + 9)) * Math.Tan((Math.PI / 180) * angle)
            dotx(k + 11) = dotx(k + 10) + (xbins(11) - xbins(10)) / xdiv * xloadexent
            doty(k + 11) = doty(k + 10) - (dotx(k + 11) - dotx(k + 10)) * Math.Tan((Math.PI / 180) * angle)
            dotx(k + 12) = dotx(k + 11) + (xbins(12) - xbins(11)) / xdiv * xloadexent
            doty(k + 12) = doty(k + 11) - (dotx(k + 12) - dotx(k + 11)) * Math.Tan((Math.PI / 180) * angle)
            dotx(k + 13) = dotx(k + 12) + (xbins(13) - xbins(12)) / xdiv * xloadexent
            doty(k + 13) = doty(k + 12) - (dotx(k + 13) - dotx(k + 12)) * Math.Tan((Math.PI / 180) * angle)
            dotx(k + 14) = dotx(k + 13) + (xbins(14) - xbins(13)) / xdiv * xloadexent
            doty(k + 14) = doty(k + 13) - (dotx(k + 14) - dotx(k + 13)) * Math.Tan((Math.PI / 180) * angle)
        Next

        ' Starting at 1 guards the division below against an all-zero or negative table.
        Dim max As Integer = 1

        For i = 0 To 179
            If page4(i) > max Then max = page4(i)
        Next
        For i = 0 To 179
            ' Lifts each point by up to 125 pixels in proportion to the table's largest value.
            ' With max 200, a value of 100 rises 62.5 pixels.
            doty(i) = doty(i) - 125 * (page4(i) / max)
        Next

        ' Draws 14 segments along each of the 12 rows.
        For j = 0 To 11
            For i = 0 To 13
                gr.DrawLine(Pens.Black, dotx(j * 15 + i), doty(j * 15 + i), dotx(j * 15 + i + 1), doty(j * 15 + i + 1))
            Next
        Next
        ' Draws 11 segments down each of the 15 columns.
        For i = 0 To 14
            For j = 0 To 10
                gr.DrawLine(Pens.Black, dotx(j * 15 + i), doty(j * 15 + i), dotx(j * 15 + i + 15), doty(j * 15 + i + 15))
            Next
        Next
        ' These fixed coordinates draw the base edges and the vertical corner lines that close the
        ' side faces for the flood fills below.
        gr.DrawLine(Pens.Black, 300, 293, dotx(14), 173)
        gr.DrawLine(Pens.Black, dotx(165), 251, 300, 293)
        gr.DrawLine(Pens.Black, dotx(165), 251, dotx(165), doty(165))
        gr.DrawLine(Pens.Black, dotx(14), 173, dotx(14), doty(14))
        gr.DrawLine(Pens.Black, 300, 293, dotx(0), doty(0))


        ' Each seed sits one pixel inside a closed face, and the fill spreads only over pixels
        ' that match the seed's colour.
        UnsafeFloodFill(bm, dotx(165) + 1, 250, Color.FromArgb(242, 245, 159))
        If dotx(14) > 0 Then UnsafeFloodFill(bm, dotx(14) - 1, 172, Color.FromArgb(242, 245, 159))
        ' Fills from the corner last so the background takes Panel1's foreground colour without
        ' spilling into the already-shaded faces.
        UnsafeFloodFill(bm, 0, 0, Panel1.ForeColor)
        gr.Dispose()

        Return bm
    End Function
    ''' <summary>
    ''' A stack-driven four-neighbour fill. The seed is recoloured with SetPixel before the bytes
    ''' are locked, and every neighbour is recoloured as it is pushed, so no pixel is pushed twice.
    ''' If the new colour equals the one under the seed, recoloured pixels keep matching, so the two
    ''' are expected to differ.
    ''' </summary>
    Public Sub UnsafeFloodFill(ByVal bm As Bitmap, ByVal x As Integer, ByVal y As Integer, ByVal new_color As Color)
        Dim old_color As Color = bm.GetPixel(x, y)
        Dim old_r As Byte = old_color.R
        Dim old_g As Byte = old_color.G
        Dim old_b As Byte = old_color.B

        Dim new_r As Byte = new_color.R
        Dim new_g As Byte = new_color.G
        Dim new_b As Byte = new_color.B

        Dim pts As New Stack(1000)

        pts.Push(New Point(x, y))
        bm.SetPixel(x, y, new_color)

        Dim bm_bytes As New bitmap32(bm)
        bm_bytes.LockBitmap()
        While pts.Count > 0
            Dim pt As Point = CType(pts.Pop(), Point)

            ' These bounds checks keep each neighbour inside the bitmap so that UnsafeCheckPoint
            ' never indexes past the byte array.
            If pt.X > 0 Then UnsafeCheckPoint(bm_bytes, pts, pt.X - 1, pt.Y, old_r, old_g, old_b, new_r, new_g, new_b)
            If pt.Y > 0 Then UnsafeCheckPoint(bm_bytes, pts, pt.X, pt.Y - 1, old_r, old_g, old_b, new_r, new_g, new_b)
            If pt.X < bm.Width - 1 Then UnsafeCheckPoint(bm_bytes, pts, pt.X + 1, pt.Y, old_r, old_g, old_b, new_r, new_g, new_b)
            If pt.Y < bm.Height - 1 Then UnsafeCheckPoint(bm_bytes, pts, pt.X, pt.Y + 1, old_r, old_g, old_b, new_r, new_g, new_b)
        End While
        ' The bytes changed through ImageBytes only take effect in the bitmap once they are
        ' unlocked.
        bm_bytes.UnlockBitmap()
    End Sub
    Private Sub UnsafeCheckPoint(ByVal bm_bytes As bitmap32, ByVal pts As Stack, ByVal x As Integer, ByVal y As Integer, ByVal old_r As Byte, ByVal old_g As Byte, ByVal old_b As Byte, ByVal new_r As Byte, ByVal new_g As Byte, ByVal new_b As Byte)
        ' Four bytes per pixel plus the row stride. At x 3, y 2 with a stride of 1200, the index
        ' is 2412.
        Dim i As Integer = y * bm_bytes.RowSizeBytes + x * 4
        Dim r As Byte = bm_bytes.ImageBytes(i)
        Dim g As Byte = bm_bytes.ImageBytes(i + 1)
        Dim b As Byte = bm_bytes.ImageBytes(i + 2)

        ' The byte at offset 0 is compared with the old blue and the byte at offset 2 with the old
        ' red, the same order used for the writes below. Alpha is ignored.
        If ((b = old_r) AndAlso (g = old_g) AndAlso (r = old_b)) Then
            pts.Push(New Point(x, y))
            bm_bytes.ImageBytes(i) = new_b
            bm_bytes.ImageBytes(i + 1) = new_g
            bm_bytes.ImageBytes(i + 2) = new_r
        End If
    End Sub
    ''' <summary>
    ''' Does the same as makegraph, rebuilding the bitmap from the current page4 and page5 values
    ''' and then requesting a repaint.
    ''' </summary>
    Public Sub update3d()
        If m_Bitmap IsNot Nothing Then m_Bitmap.Dispose()
        m_Bitmap = MakeBitmap()
        Invalidate()
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' The flag and the marker's visibility change together, so a hidden marker is also not
        ' moved.
        If CheckBox1.Checked Then
            tracing = True
            Panel1.Visible = True
        Else
            tracing = False
            Panel1.Visible = False
        End If

    End Sub
End Class
