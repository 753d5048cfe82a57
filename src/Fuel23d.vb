' Renders a fuel table (page7) as a 3D wireframe surface over rpm and load axes read from page5,
' and keeps two markers on it up to date. On load the form builds a bitmap with MakeBitmap, which
' fills dotx/doty with screen coordinates for an 18×12 grid, lifts each point by its table value,
' draws the mesh and flood-fills the area around it. A background thread then calls moveblob on
' the UI thread every 70 ms. moveblob moves Panel1 to the running cell (loadbin, rpmbin) and
' Panel2 to the selected cell (keysitex, keysitey) and rewrites their labels. drawgraph or
' update3d rebuild the bitmap, and OnPaint only copies it, so the markers rely on dotx/doty having
' been filled by MakeBitmap first.
Imports System.Drawing.Drawing2D
Imports System.Threading
Imports System.ComponentModel
Public Class Fuel23d
    Private m_Bitmap As Bitmap 'image that will be drawn to and saved
    ''' <summary>
    ''' Screen X of each grid point, indexed row*18+column, where a row is one load bin and a column
    ''' one rpm bin; 12 rows of 18 use indices 0 to 215, and MakeBitmap also adjusts index 216.
    ''' </summary>
    Dim dotx(216) As Integer
    ''' <summary>
    ''' Screen Y of each grid point, same indexing as dotx; after MakeBitmap it already includes the
    ''' height lift from the fuel value.
    ''' </summary>
    Dim doty(216) As Integer
    ''' <summary>
    ''' Slope in degrees of the rpm axis: each step right raises the point by dx*tan(angle).
    ''' </summary>
    Dim angle As Integer
    ''' <summary>
    ''' Slant in degrees of the load axis: each step up shifts the point left by dy*tan(angle2), so
    ''' 80 gives a steep lean.
    ''' </summary>
    Dim angle2 As Integer
    Dim t As Thread 'new thread (animates blobs now)
    ''' <summary>
    ''' When False the running marker stays hidden; nothing in this class changes it.
    ''' </summary>
    Dim tracing As Boolean = True
    ''' <summary>
    ''' Grid index of the running point, recomputed on every tick by moveblob.
    ''' </summary>
    Dim pos As Integer
    Dim pos2 As Integer
#Region " Write on form closing "
    'raise event on form closing
    Public Event closedform()
    Public Event keypressed(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' The bitmap must exist before the tracer starts, because moveblob reads the dotx/doty values
    ''' that MakeBitmap fills.
    ''' </summary>
    Private Sub Fuel23d_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim siteref As New sites '3d point
        'set sites parameters
        siteref.Width = 10
        siteref.Height = 10
        ' Negative position puts the control outside the visible client area.
        siteref.Top = -50
        siteref.Left = -50
        siteref.Text = "0"
        Me.Controls.Add(siteref)
        'draw graph
        Me.drawgraph()
        'start thread to track running point
        t = New Thread(AddressOf Me.tracer)
        ' A background thread does not keep the process alive after the forms close.
        t.IsBackground = True
        t.Start()

    End Sub

    ''' <summary>
    ''' Forwards every key press on the form to listeners of keypressed and marks it handled so the
    ''' form does nothing further with it.
    ''' </summary>
    Public Sub catchkeys(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        RaiseEvent keypressed(sender, e)
        e.Handled = True
    End Sub
    Public Sub drawgraph()
        ' The old bitmap is disposed before being replaced so its GDI resources are released on
        ' each redraw.
        If m_Bitmap IsNot Nothing Then m_Bitmap.Dispose()
        m_Bitmap = MakeBitmap()
        Me.Invalidate()
    End Sub
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' All drawing happens once in MakeBitmap, so a repaint only copies the cached image.
        e.Graphics.DrawImage(m_Bitmap, 0, 0)
    End Sub
    Public Sub tracer()
        Try
            'update every 70ms
            Dim move As New System.Windows.Forms.MethodInvoker(AddressOf moveblob)
            ' Loops until an exception is thrown, for example by Invoke once the form is gone; the
            ' empty Catch then ends the thread silently.
            While 1
                Thread.Sleep(70)
                ' Invoke runs moveblob on the UI thread, where the panels and labels must be
                ' touched, and waits for it to finish.
                Me.Invoke(move)
            End While
        Catch : End Try
    End Sub
    Private Sub moveblob()

        Dim pres As String
        'show running point and selected point
        pos = (loadbin * 18) + rpmbin - 18
        pos2 = (keysitey * 18) + keysitex - 18

        If tracing = True And pos < 216 And pos > -1 Then
            ' can only use panle1 as a picturebox literally gets in the way.
            Panel1.SetBounds(dotx(pos) - 4, doty(pos) - 4, Panel1.Width, Panel1.Height)
            Panel1.Visible = True
        Else
            Panel1.Visible = False
        End If

        ' The selected point uses the same row offset as the running point; an index outside 0 to
        ' 215 hides the marker.
        If pos2 > 215 Or pos2 < 0 Then
            Panel2.Visible = False
        Else
            Panel2.Visible = True
            Panel2.SetBounds(dotx(pos2) - 4, doty(pos2) - 4, Panel2.Width, Panel2.Height)
        End If

        ' Load bins 0 and 13 are labelled as the ends of the scale; the bins between show the
        ' page5 value at 16 plus the bin as a percentage.
        If keysitey = 0 Then
            pres = "closed"
        ElseIf keysitey = 13 Then
            pres = "open"
        Else
            pres = page5(16 + keysitey).ToString & "%"
        End If
        ' The rpm shown is the page5 byte times 50, so a byte of 40 reads as 2000rpm; the table
        ' value keysitex+keysitey*18 equals pos2+18, the same entry that lifts the marked grid
        ' point.
        Label3.Text = "Selected: (" & (page5(141 + keysitex) * 50).ToString & "rpm, " & pres & ") = " & page7(keysitex + keysitey * 18)
        If loadbin = 0 Then
            pres = "closed"
        ElseIf loadbin = 13 Then
            pres = "open"
        Else
            pres = page5(16 + loadbin).ToString & "%"
        End If
        Label4.Text = "Running:  (" & (page5(141 + rpmbin) * 50).ToString & "rpm, " & pres & ") = " & page7(rpmbin + (loadbin * 18))
    End Sub

    ''' <summary>
    ''' Builds the whole surface: axis values, flat grid positions, height lift, mesh lines and
    ''' background fill, in that order, since each step reads the previous one's dotx/doty values.
    ''' </summary>
    Private Function MakeBitmap() As Bitmap
        Dim bm As Bitmap
        bm = New Bitmap(ClientSize.Width, ClientSize.Height)
        Dim gr As Graphics = Graphics.FromImage(bm)
        gr.Clear(Me.BackColor)
        dotx(0) = 275
        doty(0) = 288
        angle = 30
        angle2 = 80
        Dim widthmain As Int32 = 208 'width of main 3d block
        Dim widthsec As Int32 = 42 'width of secondary 3d block
        Dim a As Int32
        Dim b As Int32
        Dim c As Int32
        Dim rpm(18) As Int32
        Dim load(12) As Int32
        Dim maxload As Int32 = 1
        ' Columns take rpm from page5 entries 141 to 158, rows take load from entries 17 to 28.
        For a = 0 To 17
            rpm(a) = page5(a + 141)
        Next
        For a = 0 To 11
            load(a) = page5(a + 17)
        Next
        'make sure the difference between axis positions is >1rpm
        For a = 0 To 16
            ' Forces each axis to rise strictly so no two grid columns coincide; for example 10,
            ' 10, 5 becomes 10, 11, 12.
            If rpm(a) >= rpm(a + 1) Then rpm(a + 1) = rpm(a) + 1
        Next
        For a = 0 To 10
            If load(a) >= load(a + 1) Then load(a + 1) = load(a) + 1
        Next


        ' Span of each axis; each step's share of it scales to 208 px across and 42 px up.
        Dim xunit As Int32 = rpm(17) - rpm(0)
        Dim yunit As Int32 = load(11) - load(0)
        If xunit = 0 Then xunit = 1
        If yunit = 0 Then yunit = 1

        ' Row 0 is built step by step along rpm; for example rpm(0)=10, rpm(1)=20 and a span of
        ' 170 give 10/170*208 ≈ 12 px right, then 12*tan(30°) ≈ 7 px up, each rounded into the
        ' Integer arrays.
        dotx(1) = dotx(0) + (((rpm(1) - rpm(0)) / xunit) * widthmain)
        doty(1) = doty(0) - ((dotx(1) - dotx(0)) * Math.Tan(angle * (Math.PI / 180)))
        dotx(2) = dotx(1) + (((rpm(2) - rpm(1)) / xunit) * widthmain)
        doty(2) = doty(1) - ((dotx(2) - dotx(1)) * Math.Tan(angle * (Math.PI / 180)))
        dotx(3) = dotx(2) + (((rpm(3) - rpm(2)) / xunit) * widthmain)
        doty(3) = doty(2) - ((dotx(3) - dotx(2)) * Math.Tan(angle * (Math.PI / 180)))
        dotx(4) = dotx(3) + (((rpm(4) - rpm(3)) / xunit) * widthmain)
        doty(4) = doty(3) - ((dotx(4) - dotx(3)) * Math.Tan(angle * (Math.PI / 180)))
        dotx(5) = dotx(4) + (((rpm(5) - rpm(4)) / xunit) * widthmain)
        doty(5) = doty(4) - ((dotx(5) - dotx(4)) * Math.Tan(angle * (Math.PI / 180)))
        dotx(6) = dotx(5) + (((rpm(6) - rpm(5)) / xunit) * widthmain)
        doty(6) = doty(5) - ((dotx(6) - dotx(5)) * Math.Tan(angle * (Math.PI / 180)))
        dotx(7) = dotx(6) + (((rpm(7) - rpm(6)) / xunit) * widthmain)
        doty(7) = doty(6) - ((dotx(7) - dotx(6)) * Math.Tan(angle * (Math.PI / 180)))
        dotx(8) = dotx(7) + (((rpm(8) - rpm(7)) / xunit) * widthmain)
        doty(8) = doty(7) - ((dotx(8) - dotx(7)) * Math.Tan(angle * (Math.PI / 180)))
        dotx(9) = dotx(8) + (((rpm(9) - rpm(8)) / xunit) * widthmain)
        doty(9) = doty(8) - ((dotx(9) - dotx(8)) * Math.Tan(angle * (Math.PI / 180)))
        dotx(10) = dotx(9) + (((rpm(10) - rpm(9)) / xunit) * widthmain)
        doty(10) = doty(9) - ((dotx(10) - dotx(9)) * Math.Tan(angle * (Math.PI / 180)))
        dotx(11) = dotx(10) + (((rpm(11) - rpm(10)) / xunit) * widthmain)
        doty(11) = doty(10) - ((dotx(11) - dotx(10)) * Math.Tan(angle * (Math.PI / 180)))
        dotx(12) = dotx(11) + (((rpm(12) - rpm(11)) / xunit) * widthmain)
        doty(12) = doty(11) - ((dotx(12) - dotx(11)) * Math.Tan(angle * (Math.PI / 180)))
        dotx(13) = dotx(12) + (((rpm(13) - rpm(12)) / xunit) * widthmain)
        doty(13) = doty(12) - ((dotx(13) - dotx(12)) * Math.Tan(angle * (Math.PI / 180)))
        dotx(14) = dotx(13) + (((rpm(14) - rpm(13)) / xunit) * widthmain)
        doty(14) = doty(13) - ((dotx(14) - dotx(13)) * Math.Tan(angle * (Math.PI / 180)))
        dotx(15) = dotx(14) + (((rpm(15) - rpm(14)) / xunit) * widthmain)
        doty(15) = doty(14) - ((dotx(15) - dotx(14)) * Math.Tan(angle * (Math.PI / 180)))
        dotx(16) = dotx(15) + (((rpm(16) - rpm(15)) / xunit) * widthmain)
        doty(16) = doty(15) - ((dotx(16) - dotx(15)) * Math.Tan(angle * (Math.PI / 180)))
        dotx(17) = dotx(16) + (((rpm(17) - rpm(16)) / xunit) * widthmain)
        doty(17) = doty(16) - ((dotx(17) - dotx(16)) * Math.Tan(angle * (Math.PI / 180)))

        ' Column 0 is built up the load axis: each load step moves up by its share of 42 px and
        ' left by that rise times tan(80°), about 5.7 px per pixel of rise.
        doty(18) = doty(0) - ((load(1) - load(0)) / yunit) * widthsec
        dotx(18) = dotx(0) - ((doty(0) - doty(18)) * Math.Tan(angle2 * (Math.PI / 180)))
        doty(36) = doty(18) - ((load(2) - load(1)) / yunit) * widthsec
        dotx(36) = dotx(18) - ((doty(18) - doty(36)) * Math.Tan(angle2 * (Math.PI / 180)))
        doty(54) = doty(36) - ((load(3) - load(2)) / yunit) * widthsec
        dotx(54) = dotx(36) - ((doty(36) - doty(54)) * Math.Tan(angle2 * (Math.PI / 180)))
        doty(72) = doty(54) - ((load(4) - load(3)) / yunit) * widthsec
        dotx(72) = dotx(54) - ((doty(54) - doty(72)) * Math.Tan(angle2 * (Math.PI / 180)))
        doty(90) = doty(72) - ((load(5) - load(4)) / yunit) * widthsec
        dotx(90) = dotx(72) - ((doty(72) - doty(90)) * Math.Tan(angle2 * (Math.PI / 180)))
        doty(108) = doty(90) - ((load(6) - load(5)) / yunit) * widthsec
        dotx(108) = dotx(90) - ((doty(90) - doty(108)) * Math.Tan(angle2 * (Math.PI / 180)))
        doty(126) = doty(108) - ((load(7) - load(6)) / yunit) * widthsec
        dotx(126) = dotx(108) - ((doty(108) - doty(126)) * Math.Tan(angle2 * (Math.PI / 180)))
        doty(144) = doty(126) - ((load(8) - load(7)) / yunit) * widthsec
        dotx(144) = dotx(126) - ((doty(126) - doty(144)) * Math.Tan(angle2 * (Math.PI / 180)))
        doty(162) = doty(144) - ((load(9) - load(8)) / yunit) * widthsec
        dotx(162) = dotx(144) - ((doty(144) - doty(162)) * Math.Tan(angle2 * (Math.PI / 180)))
        doty(180) = doty(162) - ((load(10) - load(9)) / yunit) * widthsec
        dotx(180) = dotx(162) - ((doty(162) - doty(180)) * Math.Tan(angle2 * (Math.PI / 180)))
        doty(198) = doty(180) - ((load(11) - load(10)) / yunit) * widthsec
        dotx(198) = dotx(180) - ((doty(180) - doty(198)) * Math.Tan(angle2 * (Math.PI / 180)))

        ' Every other row starts from its column-0 point and reuses the same rpm offsets, so all
        ' rows are parallel copies of row 0.
        For c = 1 To 11
            Dim ref As Int32 = 18 * c
            dotx(ref + 1) = dotx(ref) + (((rpm(1) - rpm(0)) / xunit) * widthmain)
            doty(ref + 1) = doty(ref) - ((dotx(ref + 1) - dotx(ref)) * Math.Tan(angle * (Math.PI / 180)))
            dotx(ref + 2) = dotx(ref + 1) + (((rpm(2) - rpm(1)) / xunit) * widthmain)
            doty(ref + 2) = doty(ref + 1) - ((dotx(ref + 2) - dotx(ref + 1)) * Math.Tan(angle * (Math.PI / 180)))
            dotx(ref + 3) = dotx(ref + 2) + (((rpm(3) - rpm(2)) / xunit) * widthmain)
            doty(ref + 3) = doty(ref + 2) - ((dotx(ref + 3) - dotx(ref + 2)) * Math.Tan(angle * (Math.PI / 180)))
            dotx(ref + 4) = dotx(ref + 3) + (((rpm(4) - rpm(3)) / xunit) * widthmain)
            doty(ref + 4) = doty(ref + 3) - ((dotx(ref + 4) - dotx(ref + 3)) * Math.Tan(angle * (Math.PI / 180)))
            dotx(ref + 5) = dotx(ref + 4) + (((rpm(5) - rpm(4)) / xunit) * widthmain)
            doty(ref + 5) = doty(ref + 4) - ((dotx(ref + 5) - dotx(ref + 4)) * Math.Tan(angle * (Math.PI / 180)))
            dotx(ref + 6) = dotx(ref + 5) + (((rpm(6) - rpm(5)) / xunit) * widthmain)
            doty(ref + 6) = doty(ref + 5) - ((dotx(ref + 6) - dotx(ref + 5)) * Math.Tan(angle * (Math.PI / 180)))
            dotx(ref + 7) = dotx(ref + 6) + (((rpm(7) - rpm(6)) / xunit) * widthmain)
            doty(ref + 7) = doty(ref + 6) - ((dotx(ref + 7) - dotx(ref + 6)) * Math.Tan(angle * (Math.PI / 180)))
            dotx(ref + 8) = dotx(ref + 7) + (((rpm(8) - rpm(7)) / xunit) * widthmain)
            doty(ref + 8) = doty(ref + 7) - ((dotx(ref + 8) - dotx(ref + 7)) * Math.Tan(angle * (Math.PI / 180)))
            dotx(ref + 9) = dotx(ref + 8) + (((rpm(9) - rpm(8)) / xunit) * widthmain)
            doty(ref + 9) = doty(ref + 8) - ((dotx(ref + 9) - dotx(ref + 8)) * Math.Tan(angle * (Math.PI / 180)))
            dotx(ref + 10) = dotx(ref + 9) + (((rpm(10) - rpm(9)) / xunit) * widthmain)
            doty(ref + 10) = doty(ref + 9) - ((dotx(ref + 10) - dotx(ref + 9)) * Math.Tan(angle * (Math.PI / 180)))
            dotx(ref + 11) = dotx(ref + 10) + (((rpm(11) - rpm(10)) / xunit) * widthmain)
            doty(ref + 11) = doty(ref + 10) - ((dotx(ref + 11) - dotx(ref + 10)) * Math.Tan(angle * (Math.PI / 180)))
            dotx(ref + 12) = dotx(ref + 11) + (((rpm(12) - rpm(11)) / xunit) * widthmain)
            doty(ref + 12) = doty(ref + 11) - ((dotx(ref + 12) - dotx(ref + 11)) * Math.Tan(angle * (Math.PI / 180)))
            dotx(ref + 13) = dotx(ref + 12) + (((rpm(13) - rpm(12)) / xunit) * widthmain)
            doty(ref + 13) = doty(ref + 12) - ((dotx(ref + 13) - dotx(ref + 12)) * Math.Tan(angle * (Math.PI / 180)))
            dotx(ref + 14) = dotx(ref + 13) + (((rpm(14) - rpm(13)) / xunit) * widthmain)
            doty(ref + 14) = doty(ref + 13) - ((dotx(ref + 14) - dotx(ref + 13)) * Math.Tan(angle * (Math.PI / 180)))
            dotx(ref + 15) = dotx(ref + 14) + (((rpm(15) - rpm(14)) / xunit) * widthmain)
            doty(ref + 15) = doty(ref + 14) - ((dotx(ref + 15) - dotx(ref + 14)) * Math.Tan(angle * (Math.PI / 180)))
            dotx(ref + 16) = dotx(ref + 15) + (((rpm(16) - rpm(15)) / xunit) * widthmain)
            doty(ref + 16) = doty(ref + 15) - ((dotx(ref + 16) - dotx(ref + 15)) * Math.Tan(angle * (Math.PI / 180)))
            dotx(ref + 17) = dotx(ref + 16) + (((rpm(17) - rpm(16)) / xunit) * widthmain)
            doty(ref + 17) = doty(ref + 16) - ((dotx(ref + 17) - dotx(ref + 16)) * Math.Tan(angle * (Math.PI / 180)))
        Next


        'get max fuel load
        For b = 18 To 233
            ' maxload starts at 1, so the division below never divides by zero for non-negative
            ' table values.
            If page7(b) > maxload Then maxload = page7(b)
        Next
        'remove from 0
        For b = 18 To 234
            ' Point i is lifted by page7(i+18) scaled so the largest value rises 125 px; a value
            ' of half the maximum lifts its point by 62.5 px, rounded to whole pixels.
            doty(b - 18) -= 125 * (page7(b) / maxload)
        Next


        ' Draws 17 segments along each of the 12 load rows.
        For b = 0 To 11
            For a = 0 To 16
                'load lines
                gr.DrawLine(Pens.Black, dotx((b * 18) + a), doty((b * 18) + a), dotx((b * 18) + a + 1), doty((b * 18) + a + 1))
            Next
        Next
        ' Draws 11 segments up each of the 18 rpm columns.
        For a = 0 To 17
            For b = 0 To 10
                'rpm lines
                gr.DrawLine(Pens.Black, dotx(a + (b * 18)), doty(a + (b * 18)), dotx(a + (b * 18) + 18), doty(a + (b * 18) + 18))
            Next
        Next
        'left load line/ right rpmlineline
        gr.DrawLine(Pens.Black, 275, 296, dotx(17), 173)
        gr.DrawLine(Pens.Black, dotx(198), 251, 275, 296)

        ' Fills from the top-left corner with Panel1's fore colour, covering every pixel joined to
        ' the corner that matches its colour and stopping at the drawn lines.
        UnsafeFloodFill(bm, 0, 0, Panel1.ForeColor)
        gr.Dispose()
        Return bm
    End Function

    ''' <summary>
    ''' Stack-based four-way flood fill: each popped point checks its left, upper, right and lower
    ''' neighbours and pushes those still matching the starting pixel's RGB; alpha is not compared.
    ''' </summary>
    Public Sub UnsafeFloodFill(ByVal bm As Bitmap, ByVal x As Int32, ByVal y As Int32, ByVal new_color As Color)
        'Get the old pixel color
        Dim old_r As Byte = bm.GetPixel(x, y).R
        Dim old_g As Byte = bm.GetPixel(x, y).G
        Dim old_b As Byte = bm.GetPixel(x, y).B
        'Get the new color bytes
        Dim new_r As Byte = new_color.R
        Dim new_g As Byte = new_color.G
        Dim new_b As Byte = new_color.B

        ' Initial capacity only; the stack grows as needed.
        Dim pts As New System.Collections.Stack(1000)
        pts.Push(New Point(x, y))
        ' The seed pixel is recoloured through SetPixel before the byte buffer is locked, and the
        ' rest of the fill works on the buffer.
        bm.SetPixel(x, y, new_color)
        Dim bm_bytes As New bitmap32(bm)
        bm_bytes.LockBitmap()
        While (pts.Count > 0)
            Dim pt As Point = CType(pts.Pop(), Point)
            ' The bounds checks keep every neighbour inside the bitmap, so UnsafeCheckPoint never
            ' computes an offset outside the image.
            If (pt.X > 0) Then UnsafeCheckPoint(bm_bytes, pts, pt.X - 1, pt.Y, old_r, old_g, old_b, new_r, new_g, new_b)
            If (pt.Y > 0) Then UnsafeCheckPoint(bm_bytes, pts, pt.X, pt.Y - 1, old_r, old_g, old_b, new_r, new_g, new_b)
            If (pt.X < bm.Width - 1) Then UnsafeCheckPoint(bm_bytes, pts, pt.X + 1, pt.Y, old_r, old_g, old_b, new_r, new_g, new_b)
            If (pt.Y < bm.Height - 1) Then UnsafeCheckPoint(bm_bytes, pts, pt.X, pt.Y + 1, old_r, old_g, old_b, new_r, new_g, new_b)
        End While

        bm_bytes.UnlockBitmap()

    End Sub

    ''' <summary>
    ''' Tests one pixel in the locked buffer and, if it still has the old colour, recolours it and
    ''' queues it for its own neighbours.
    ''' </summary>
    Private Sub UnsafeCheckPoint(ByVal bm_bytes As bitmap32, ByVal pts As System.Collections.Stack, ByVal x As Int32, ByVal y As Int32, ByVal old_r As Byte, ByVal old_g As Byte, ByVal old_b As Byte, ByVal new_r As Byte, ByVal new_g As Byte, ByVal new_b As Byte)
        'Get the starting position within the byte array
        Dim pos As Int32 = (y * bm_bytes.RowSizeBytes) + (x * 4)

        Dim b As Byte = bm_bytes.ImageBytes(pos)
        Dim g As Byte = bm_bytes.ImageBytes(pos + 1)
        Dim r As Byte = bm_bytes.ImageBytes(pos + 2)
        ' A pixel is recoloured as soon as it is pushed, so a later check of the same pixel sees
        ' the new colour rather than the old one.
        If (r = old_r AndAlso g = old_g AndAlso b = old_b) Then
            'Set the new color (note: it is bgr not rgb in the array)
            pts.Push(New Point(x, y))
            bm_bytes.ImageBytes(pos) = new_b
            bm_bytes.ImageBytes(pos + 1) = new_g
            bm_bytes.ImageBytes(pos + 2) = new_r
        End If
    End Sub
    'update 3d map without closing the window
    Public Sub update3d()
        If m_Bitmap IsNot Nothing Then m_Bitmap.Dispose()
        m_Bitmap = MakeBitmap()
        Me.Invalidate()
    End Sub
End Class
