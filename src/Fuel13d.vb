' Draws a 3D wireframe of a 12-by-18 table and tracks two cells on it. MakeBitmap lays out a
' skewed grid from axis values in page5, lifts each point by its page0 value, draws the mesh and
' flood-fills the region around it, and OnPaint shows that cached bitmap. On load the bitmap is
' built first. A background thread then calls moveblob on the UI thread every 60 ms to place
' Panel1 over the cell given by loadbin and rpmbin and Panel2 over the cell given by keysitex and
' keysitey, and to refresh both labels. Point positions and the bitmap are recomputed only when
' drawgraph or update3d runs again.
Imports System.Threading
Public Class Fuel13d

    Public Event closedform()
    Public Event keypressed(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    ''' <summary>
    ''' Screen x of each mesh point, indexed row * 18 + column for 12 rows of 18 columns (0 to 215);
    ''' point k shows page0(k + 18). Filled by MakeBitmap and read by moveblob.
    ''' </summary>
    Dim dotx(216) As Integer
    ''' <summary>
    ''' Screen y of the same points, after MakeBitmap has lifted each one by its scaled page0 value.
    ''' </summary>
    Dim doty(216) As Integer
    Dim angle As Integer
    Dim angle2 As Integer
    ''' <summary>
    ''' Cached rendering drawn by OnPaint; drawgraph and update3d dispose it before replacing it.
    ''' </summary>
    Dim m_Bitmap As Bitmap

    Dim t As Thread
    Dim tracing As Boolean = True
    ''' <summary>
    ''' Mesh index of the running cell, recomputed by moveblob on each tick.
    ''' </summary>
    Dim pos As Integer
    Dim pos2 As Integer

    Private Sub Fuel13d_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim crosshair As New sites
        crosshair.Width = 10
        crosshair.Height = 10
        crosshair.Top = -50
        crosshair.Left = -50
        crosshair.Text = "0"
        Me.Controls.Add(crosshair)

        ' Built before the thread starts, so the first moveblob call finds dotx and doty filled
        ' and OnPaint has a bitmap.
        drawgraph()

        t = New Thread(AddressOf tracer)
        ' A background thread, so its endless loop does not keep the process alive.
        t.IsBackground = True
        t.Start()
    End Sub


    Public Sub catchkeys(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        RaiseEvent keypressed(sender, e)
        ' Every KeyDown goes to keypressed subscribers and is then marked handled, whatever they
        ' did.
        e.Handled = True
    End Sub

    Public Sub drawgraph()
        ' The old bitmap is disposed before it is replaced; Invalidate then makes OnPaint show the
        ' new one.
        If m_Bitmap IsNot Nothing Then m_Bitmap.Dispose()
        m_Bitmap = MakeBitmap()
        Invalidate()
    End Sub
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' Only the cached bitmap is drawn here; all geometry work is done in MakeBitmap, not on
        ' each repaint.
        e.Graphics.DrawImage(m_Bitmap, 0, 0)
    End Sub

    Public Sub tracer()
        Try
            ' moveblob changes controls, so it is run through Invoke on the UI thread rather than
            ' on this worker thread.
            Dim blobber As New System.Windows.Forms.MethodInvoker(AddressOf moveblob)

            ' Runs until an exception, such as Invoke failing once the form is gone; the empty
            ' Catch then ends the thread without reporting it.
            Do While 1
                Thread.Sleep(60)
                ' Invoke waits for moveblob to finish, so ticks never overlap.
                Invoke(blobber)
            Loop
        Catch
        End Try
    End Sub

    Private Sub moveblob()

        ' Maps the running cell to a mesh point at row loadbin - 1, column rpmbin. For loadbin 2
        ' and rpmbin 5: 36 + 5 - 18 = 23, the point drawn for page0(41), which is the value Label4
        ' shows.
        pos = (loadbin * 18) + rpmbin - 18
        ' Same mapping for the selected cell; keysitey 1 and keysitex 0 give point 0.
        pos2 = (keysitey * 18) + keysitex - 18

        ' Only indices 0 to 215 are mesh points, so loadbin 0 with rpmbin below 18 gives a
        ' negative pos and hides Panel1.
        If tracing And pos < 216 And pos > -1 Then
            ' The marker is offset 4 pixels left and up from the point; its size is kept.
            Panel1.SetBounds(dotx(pos) - 4, doty(pos) - 4, Panel1.Width, Panel1.Height)
            Panel1.Visible = True
        Else
            Panel1.Visible = False
        End If

        If pos2 > 215 Or pos2 < 0 Then
            Panel2.Visible = False
        Else
            Panel2.Visible = True
            Panel2.SetBounds(dotx(pos2) - 4, doty(pos2) - 4, Panel2.Width, Panel2.Height)
        End If

        Dim putitright As String

        ' Rows 0 and 13 are labelled "closed" and "open". Rows 1 to 12 show page5(17) to page5(28)
        ' with a percent sign; these are the values MakeBitmap uses as rpmz for row spacing.
        If keysitey = 0 Then
            putitright = "closed"
        ElseIf keysitey = 13 Then
            putitright = "open"
        Else
            putitright = CType((page5(16 + keysitey)), String) + "%"
        End If


        ' The column value is page5(141 + keysitex) times 50, so 20 shows 1000rpm. The cell value
        ' is page0(keysitex + keysitey * 18).
        Label3.Text = "Selected: (" & CType(page5(141 + keysitex) * 50, String) & _
                                  "rpm, " & putitright & ") = " & _
                                  CType(page0(keysitex + keysitey * 18), Integer)

        ' Same labelling for the running cell, with loadbin as the row and rpmbin as the column.
        If loadbin = 0 Then
            putitright = "closed"
        ElseIf loadbin = 13 Then
            putitright = "open"
        Else
            putitright = CType((page5(16 + loadbin)), String) + "%"
        End If

        Label4.Text = "Running:  (" & CType(page5(141 + rpmbin) * 50, String) & _
                                  "rpm, " & putitright & ") = " & _
                                  CType(page0(rpmbin + loadbin * 18), Integer)

    End Sub

    Private Function MakeBitmap() As Bitmap

        ' The bitmap takes the client size at call time, but every coordinate below is a fixed
        ' pixel value.
        Dim bm As New Bitmap(ClientSize.Width, ClientSize.Height)
        Dim gr As Graphics = Graphics.FromImage(bm)
        gr.Clear(BackColor)

        ' The mesh starts at point 0, (275, 288). angle tilts the 18-point rows and angle2 tilts
        ' the 12-point columns.
        dotx(0) = 275
        doty(0) = 288
        angle = 30
        angle2 = 80


        ' w is the total horizontal spread of one row and d the total rise across the rows, shared
        ' out in proportion to the axis gaps.
        Dim w As Integer = 208
        Dim d As Integer = 42
        Dim loadz(18) As Integer
        Dim rpmz(12) As Integer
        Dim i, j As Integer


        ' loadz holds the 18 column values page5(141) to page5(158), the same values the labels
        ' multiply by 50.
        For i = 0 To 17
            loadz(i) = page5(i + 141)
        Next

        ' rpmz holds the 12 row values page5(17) to page5(28).
        For i = 0 To 11
            rpmz(i) = page5(i + 17)
        Next

        ' Makes the values strictly increasing, so every gap is positive and the mesh never folds
        ' back: 5, 5, 3 becomes 5, 6, 7.
        For i = 0 To 16
            If loadz(i) >= loadz(i + 1) Then
                loadz(i + 1) = loadz(i) + 1
            End If
        Next

        For i = 0 To 10
            If rpmz(i) >= rpmz(i + 1) Then
                rpmz(i + 1) = rpmz(i) + 1
            End If
        Next

        ' rpm is the span of loadz and load the span of rpmz; each gap is divided by its span.
        Dim rpm As Integer = loadz(17) - loadz(0)
        Dim load As Integer = rpmz(11) - rpmz(0)

        ' Guards the divisions below against zero.
        If rpm = 0 Then
            rpm = 1
        End If
        If load = 0 Then
            load = 1
        End If


        ' Row 0: each column step moves right by its share of w and up by that width times
        ' tan(30°). With loadz 0, 10, ..., 170, rpm is 170 and the step is 10/170*208 ≈ 12.2,
        ' stored as 287; then doty(1) = 288 - 12 * 0.577 ≈ 281.
        dotx(1) = dotx(0) + ((loadz(1) - loadz(0)) / rpm * w)
        doty(1) = doty(0) - (dotx(1) - dotx(0)) * Math.Tan(Math.PI / 180 * angle)
        dotx(2) = dotx(1) + ((loadz(2) - loadz(1)) / rpm * w)
        doty(2) = doty(1) - (dotx(2) - dotx(1)) * Math.Tan(Math.PI / 180 * angle)
        dotx(3) = dotx(2) + ((loadz(3) - loadz(2)) / rpm * w)
        doty(3) = doty(2) - (dotx(3) - dotx(2)) * Math.Tan(Math.PI / 180 * angle)
        dotx(4) = dotx(3) + ((loadz(4) - loadz(3)) / rpm * w)
        doty(4) = doty(3) - (dotx(4) - dotx(3)) * Math.Tan(Math.PI / 180 * angle)
        dotx(5) = dotx(4) + ((loadz(5) - loadz(4)) / rpm * w)
        doty(5) = doty(4) - (dotx(5) - dotx(4)) * Math.Tan(Math.PI / 180 * angle)
        dotx(6) = dotx(5) + ((loadz(6) - loadz(5)) / rpm * w)
        doty(6) = doty(5) - (dotx(6) - dotx(5)) * Math.Tan(Math.PI / 180 * angle)
        dotx(7) = dotx(6) + ((loadz(7) - loadz(6)) / rpm * w)
        doty(7) = doty(6) - (dotx(7) - dotx(6)) * Math.Tan(Math.PI / 180 * angle)
        dotx(8) = dotx(7) + ((loadz(8) - loadz(7)) / rpm * w)
        doty(8) = doty(7) - (dotx(8) - dotx(7)) * Math.Tan(Math.PI / 180 * angle)
        dotx(9) = dotx(8) + ((loadz(9) - loadz(8)) / rpm * w)
        doty(9) = doty(8) - (dotx(9) - dotx(8)) * Math.Tan(Math.PI / 180 * angle)
        dotx(10) = dotx(9) + ((loadz(10) - loadz(9)) / rpm * w)
        doty(10) = doty(9) - (dotx(10) - dotx(9)) * Math.Tan(Math.PI / 180 * angle)
        dotx(11) = dotx(10) + ((loadz(11) - loadz(10)) / rpm * w)
        doty(11) = doty(10) - (dotx(11) - dotx(10)) * Math.Tan(Math.PI / 180 * angle)
        dotx(12) = dotx(11) + ((loadz(12) - loadz(11)) / rpm * w)
        doty(12) = doty(11) - (dotx(12) - dotx(11)) * Math.Tan(Math.PI / 180 * angle)
        dotx(13) = dotx(12) + ((loadz(13) - loadz(12)) / rpm * w)
        doty(13) = doty(12) - (dotx(13) - dotx(12)) * Math.Tan(Math.PI / 180 * angle)
        dotx(14) = dotx(13) + ((loadz(14) - loadz(13)) / rpm * w)
        doty(14) = doty(13) - (dotx(14) - dotx(13)) * Math.Tan(Math.PI / 180 * angle)
        dotx(15) = dotx(14) + ((loadz(15) - loadz(14)) / rpm * w)
        doty(15) = doty(14) - (dotx(15) - dotx(14)) * Math.Tan(Math.PI / 180 * angle)
        dotx(16) = dotx(15) + ((loadz(16) - loadz(15)) / rpm * w)
        doty(16) = doty(15) - (dotx(16) - dotx(15)) * Math.Tan(Math.PI / 180 * angle)
        dotx(17) = dotx(16) + ((loadz(17) - loadz(16)) / rpm * w)
        doty(17) = doty(16) - (dotx(17) - dotx(16)) * Math.Tan(Math.PI / 180 * angle)

        ' Column 0: each row step rises by its share of d and moves left by the rise times
        ' tan(80°) ≈ 5.67. Gaps of 10 over a span of 110 rise about 3.8, stored as 284, so
        ' dotx(18) ≈ 275 - 4 * 5.67 ≈ 252.
        doty(18) = doty(0) - ((rpmz(1) - rpmz(0)) / load * d)
        dotx(18) = dotx(0) - (doty(0) - doty(18)) * Math.Tan(Math.PI / 180 * angle2)
        doty(36) = doty(18) - ((rpmz(2) - rpmz(1)) / load * d)
        dotx(36) = dotx(18) - (doty(18) - doty(36)) * Math.Tan(Math.PI / 180 * angle2)
        doty(54) = doty(36) - ((rpmz(3) - rpmz(2)) / load * d)
        dotx(54) = dotx(36) - (doty(36) - doty(54)) * Math.Tan(Math.PI / 180 * angle2)
        doty(72) = doty(54) - ((rpmz(4) - rpmz(3)) / load * d)
        dotx(72) = dotx(54) - (doty(54) - doty(72)) * Math.Tan(Math.PI / 180 * angle2)
        doty(90) = doty(72) - ((rpmz(5) - rpmz(4)) / load * d)
        dotx(90) = dotx(72) - (doty(72) - doty(90)) * Math.Tan(Math.PI / 180 * angle2)
        doty(108) = doty(90) - ((rpmz(6) - rpmz(5)) / load * d)
        dotx(108) = dotx(90) - (doty(90) - doty(108)) * Math.Tan(Math.PI / 180 * angle2)
        doty(126) = doty(108) - ((rpmz(7) - rpmz(6)) / load * d)
        dotx(126) = dotx(108) - (doty(108) - doty(126)) * Math.Tan(Math.PI / 180 * angle2)
        doty(144) = doty(126) - ((rpmz(8) - rpmz(7)) / load * d)
        dotx(144) = dotx(126) - (doty(126) - doty(144)) * Math.Tan(Math.PI / 180 * angle2)
        doty(162) = doty(144) - ((rpmz(9) - rpmz(8)) / load * d)
        dotx(162) = dotx(144) - (doty(144) - doty(162)) * Math.Tan(Math.PI / 180 * angle2)
        doty(180) = doty(162) - ((rpmz(10) - rpmz(9)) / load * d)
        dotx(180) = dotx(162) - (doty(162) - doty(180)) * Math.Tan(Math.PI / 180 * angle2)
        doty(198) = doty(180) - ((rpmz(11) - rpmz(10)) / load * d)
        dotx(198) = dotx(180) - (doty(180) - doty(198)) * Math.Tan(Math.PI / 180 * angle2)

        ' Rows 1 to 11 repeat row 0's column spacing from their own start point, so each row is a
        ' shifted copy of row 0.
        For j = 1 To 11
            Dim c As Integer = 18 * j

            dotx(c + 1) = dotx(c) + ((loadz(1) - loadz(0)) / rpm * w)
            doty(c + 1) = doty(c) - (dotx(c + 1) - dotx(c)) * Math.Tan(Math.PI / 180 * angle)
            dotx(c + 2) = dotx(c + 1) + ((loadz(2) - loadz(1)) / rpm * w)
            doty(c + 2) = doty(c + 1) - (dotx(c + 2) - dotx(c + 1)) * Math.Tan(Math.PI / 180 * angle)
            dotx(c + 3) = dotx(c + 2) + ((loadz(3) - loadz(2)) / rpm * w)
            doty(c + 3) = doty(c + 2) - (dotx(c + 3) - dotx(c + 2)) * Math.Tan(Math.PI / 180 * angle)
            dotx(c + 4) = dotx(c + 3) + ((loadz(4) - loadz(3)) / rpm * w)
            doty(c + 4) = doty(c + 3) - (dotx(c + 4) - dotx(c + 3)) * Math.Tan(Math.PI / 180 * angle)
            dotx(c + 5) = dotx(c + 4) + ((loadz(5) - loadz(4)) / rpm * w)
            doty(c + 5) = doty(c + 4) - (dotx(c + 5) - dotx(c + 4)) * Math.Tan(Math.PI / 180 * angle)
            dotx(c + 6) = dotx(c + 5) + ((loadz(6) - loadz(5)) / rpm * w)
            doty(c + 6) = doty(c + 5) - (dotx(c + 6) - dotx(c + 5)) * Math.Tan(Math.PI / 180 * angle)
            dotx(c + 7) = dotx(c + 6) + ((loadz(7) - loadz(6)) / rpm * w)
            doty(c + 7) = doty(c + 6) - (dotx(c + 7) - dotx(c + 6)) * Math.Tan(Math.PI / 180 * angle)
            dotx(c + 8) = dotx(c + 7) + ((loadz(8) - loadz(7)) / rpm * w)
            doty(c + 8) = doty(c + 7) - (dotx(c + 8) - dotx(c + 7)) * Math.Tan(Math.PI / 180 * angle)
            dotx(c + 9) = dotx(c + 8) + ((loadz(9) - loadz(8)) / rpm * w)
            doty(c + 9) = doty(c + 8) - (dotx(c + 9) - dotx(c + 8)) * Math.Tan(Math.PI / 180 * angle)
            dotx(c + 10) = dotx(c + 9) + ((loadz(10) - loadz(9)) / rpm * w)
            doty(c + 10) = doty(c + 9) - (dotx(c + 10) - dotx(c + 9)) * Math.Tan(Math.PI / 180 * angle)
            dotx(c + 11) = dotx(c + 10) + ((loadz(11) - loadz(10)) / rpm * w)
            doty(c + 11) = doty(c + 10) - (dotx(c + 11) - dotx(c + 10)) * Math.Tan(Math.PI / 180 * angle)
            dotx(c + 12) = dotx(c + 11) + ((loadz(12) - loadz(11)) / rpm * w)
            doty(c + 12) = doty(c + 11) - (dotx(c + 12) - dotx(c + 11)) * Math.Tan(Math.PI / 180 * angle)
            dotx(c + 13) = dotx(c + 12) + ((loadz(13) - loadz(12)) / rpm * w)
            doty(c + 13) = doty(c + 12) - (dotx(c + 13) - dotx(c + 12)) * Math.Tan(Math.PI / 180 * angle)
            dotx(c + 14) = dotx(c + 13) + ((loadz(14) - loadz(13)) / rpm * w)
            doty(c + 14) = doty(c + 13) - (dotx(c + 14) - dotx(c + 13)) * Math.Tan(Math.PI / 180 * angle)
            dotx(c + 15) = dotx(c + 14) + ((loadz(15) - loadz(14)) / rpm * w)
            doty(c + 15) = doty(c + 14) - (dotx(c + 15) - dotx(c + 14)) * Math.Tan(Math.PI / 180 * angle)
            dotx(c + 16) = dotx(c + 15) + ((loadz(16) - loadz(15)) / rpm * w)
            doty(c + 16) = doty(c + 15) - (dotx(c + 16) - dotx(c + 15)) * Math.Tan(Math.PI / 180 * angle)
            dotx(c + 17) = dotx(c + 16) + ((loadz(17) - loadz(16)) / rpm * w)
            doty(c + 17) = doty(c + 16) - (dotx(c + 17) - dotx(c + 16)) * Math.Tan(Math.PI / 180 * angle)

        Next

        ' Starting at 1 keeps the divisor positive; the largest value among page0(18) to
        ' page0(233), if above 1, maps to a 125-pixel lift.
        Dim highest As Integer = 1
        For j = 18 To 233
            If page0(j) > highest Then
                highest = page0(j)
            End If
        Next

        For j = 18 To 234

            ' Lifts point j - 18 by page0(j)'s share of 125 pixels: 50 against a highest of 200
            ' raises it by 31. Negative values move points down.
            doty(j - 18) = doty(j - 18) - (125 * (page0(j) / highest))

        Next


        ' Draws the 17 segments along each of the 12 rows.
        For j = 0 To 11
            For i = 0 To 16
                gr.DrawLine(Pens.Black, dotx(j * 18 + i), doty(j * 18 + i), dotx(j * 18 + i + 1), doty(j * 18 + i + 1))
            Next
        Next
        ' Draws the 11 segments joining each column point to the same column in the next row.
        For i = 0 To 17
            For j = 0 To 10
                gr.DrawLine(Pens.Black, dotx(j * 18 + i), doty(j * 18 + i), dotx(j * 18 + 18 + i), doty(j * 18 + 18 + i))
            Next
        Next

        ' Two fixed-coordinate lines meet at (275, 296) and add more black boundaries for the fill
        ' below.
        gr.DrawLine(Pens.Black, 275, 296, dotx(17), 173)
        gr.DrawLine(Pens.Black, dotx(198), 251, 275, 296)

        If dotx(14) > 0 Then
        End If

        ' Recolours the region around the top-left pixel that shares its colour, stopping at the
        ' black lines, so pixels enclosed by the mesh keep BackColor.
        UnsafeFloodFill(bm, 0, 0, Panel1.ForeColor)
        gr.Dispose()

        ' The caller takes the bitmap; drawgraph and update3d dispose it on the next rebuild.
        Return bm
    End Function

    ''' <summary>
    ''' Four-way stack fill: a pixel is recoloured when it is pushed, so it no longer matches and is
    ''' never pushed twice. Matching compares red, green and blue only, never alpha.
    ''' </summary>
    Public Sub UnsafeFloodFill(ByVal bm As Bitmap, ByVal x As Integer, ByVal y As Integer, ByVal new_color As Color)

        ' Get the old color.
        Dim old_r As Byte = bm.GetPixel(x, y).R
        Dim old_g As Byte = bm.GetPixel(x, y).G
        Dim old_b As Byte = bm.GetPixel(x, y).B

        ' Get the edge color.
        Dim new_r As Byte = new_color.R
        Dim new_g As Byte = new_color.G
        Dim new_b As Byte = new_color.B

        ' Make the stack.
        Const MAX_PTS As Integer = 1000
        ' MAX_PTS is only the starting capacity; System.Collections.Stack grows as needed.
        Dim pts As New Stack(MAX_PTS)
        pts.Push(New Point(x, y))
        ' The seed is recoloured before the loop so its neighbours cannot push it back.
        bm.SetPixel(x, y, new_color)

        ' From here on, pixel edits go through the byte array of bm_bytes instead of SetPixel.
        Dim bm_bytes As New bitmap32(bm)
        bm_bytes.LockBitmap()

        ' Process the stack.
        Do While pts.Count > 0
            Dim pt As Point = DirectCast(pts.Pop, Point)

            ' Check the adjacent pixels.
            If pt.X > 0 Then UnsafeCheckPoint(bm_bytes, pts, pt.X - 1, pt.Y, old_r, old_g, old_b, new_r, new_g, new_b)
            ' With the X check above, these bounds checks keep every neighbour inside the bitmap
            ' before its bytes are indexed.
            If pt.Y > 0 Then UnsafeCheckPoint(bm_bytes, pts, pt.X, pt.Y - 1, old_r, old_g, old_b, new_r, new_g, new_b)
            If pt.X < bm.Width - 1 Then UnsafeCheckPoint(bm_bytes, pts, pt.X + 1, pt.Y, old_r, old_g, old_b, new_r, new_g, new_b)
            If pt.Y < bm.Height - 1 Then UnsafeCheckPoint(bm_bytes, pts, pt.X, pt.Y + 1, old_r, old_g, old_b, new_r, new_g, new_b)
        Loop

        ' Called only after the stack is empty, when every byte edit is done.
        bm_bytes.UnlockBitmap()
    End Sub

    ' Check the pixel at (x, y).
    Private Sub UnsafeCheckPoint(ByVal bm_bytes As bitmap32, ByVal pts As Stack, ByVal x As Integer, ByVal y As Integer, ByVal old_r As Byte, ByVal old_g As Byte, ByVal old_b As Byte, ByVal new_r As Byte, ByVal new_g As Byte, ByVal new_b As Byte)
        ' Get this pixel's index into the byte values.
        Dim i As Integer = y * bm_bytes.RowSizeBytes + x * 4

        ' Get this point's current color.
        Dim b As Byte = bm_bytes.ImageBytes(i)
        ' Each pixel spans 4 bytes, read as blue, green, red; the fourth byte is neither compared
        ' nor changed.
        Dim g As Byte = bm_bytes.ImageBytes(i + 1)
        Dim r As Byte = bm_bytes.ImageBytes(i + 2)

        ' See if this point needs processing.
        If (r = old_r) AndAlso (g = old_g) AndAlso (b = old_b) Then
            ' Push the point on the stack.
            pts.Push(New Point(x, y))

            ' Change the pixel.
            bm_bytes.ImageBytes(i) = new_b
            ' Recolouring at push time means later neighbours see this pixel as already filled.
            bm_bytes.ImageBytes(i + 1) = new_g
            bm_bytes.ImageBytes(i + 2) = new_r
        End If
    End Sub
    ''' <summary>
    ''' Same rebuild as drawgraph: disposes the cached bitmap, recomputes every point from current
    ''' page0 and page5, and repaints.
    ''' </summary>
    Public Sub update3d()
        If m_Bitmap IsNot Nothing Then m_Bitmap.Dispose()
        m_Bitmap = MakeBitmap()
        Invalidate()
    End Sub
End Class
