' Shows a table of values as a slanted 3D wire mesh and tracks two points on it with small marker
' panels. On load, MakeBitmap places 18 column breakpoints and 12 row breakpoints read from page5
' on the screen, lifts each point by its page1 value, draws the mesh into a cached bitmap and
' fills the surrounding background. OnPaint only copies that bitmap to the form. A background
' thread calls moveblob through Invoke every 70 ms. moveblob places the two panels on the
' dotx/doty coordinates that MakeBitmap stored and rewrites two labels, so the markers follow
' changed breakpoints only after drawgraph or update3d rebuilds the bitmap. Key presses are passed
' on through the keypressed event.
Option Strict On
Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Collections
Imports System.Windows.Forms

Partial Public Class spark13d
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' When False, moveblob hides Panel1, the running marker, whatever the running position is;
    ''' Panel2 and both labels still update.
    ''' </summary>
    Private tracing As Boolean = True

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Public Event closedform()
    ''' <summary>
    ''' Raised by catchkeys with the form's own KeyDown arguments.
    ''' </summary>
    Public Event keypressed(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    ''' <summary>
    ''' Screen coordinates of the mesh points, indexed row*18 + column, with 12 rows and 18 columns,
    ''' so the grid uses 0 to 215. Each array holds 217 entries.
    ''' </summary>
    Dim dotx(216) As Integer
    Dim doty(216) As Integer
    ''' <summary>
    ''' Set in MakeBitmap, in degrees: angle (30) tilts each row upward as x grows, and angle2 (80)
    ''' leans the load axis to the left as it rises.
    ''' </summary>
    Dim angle As Integer
    Dim angle2 As Integer
    ''' <summary>
    ''' Cached rendering of the mesh. drawgraph and update3d dispose the old bitmap before replacing
    ''' it, and OnPaint draws it at the client origin.
    ''' </summary>
    Private m_Bitmap As Bitmap
    Private t As Threading.Thread
    ''' <summary>
    ''' Builds the mesh once before the thread starts, so the first moveblob call already finds
    ''' computed coordinates in dotx and doty.
    ''' </summary>
    Private Sub spark13d_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        BackColor = System.Drawing.Color.FromArgb(255, 150, 150)
        Dim p As sites
        p = New sites
        p.Width = 10
        p.Height = 10
        ' At -50,-50 with a size of 10 by 10, the control lies wholly outside the client area.
        p.Top = -50  ' make offscreen
        p.Left = -50
        p.Text = "0" ' different id to all other child windows
        Controls.Add(p)
        drawgraph()
        ' IsBackground lets the process exit while the endless tracer loop is still running.
        t = New Threading.Thread(AddressOf tracer)
        t.IsBackground = True
        t.Start()
    End Sub
    ''' <summary>
    ''' Handlers run synchronously inside RaiseEvent. Only after they return is the key marked
    ''' handled, so the form does no further processing of it.
    ''' </summary>
    Public Sub catchkeys(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        RaiseEvent keypressed(sender, e)
        e.Handled = True
    End Sub
    ''' <summary>
    ''' Disposes the previous bitmap before replacing it so its resources are not held. Invalidate
    ''' then queues a repaint of the new image.
    ''' </summary>
    Public Sub drawgraph()
        If m_Bitmap IsNot Nothing Then m_Bitmap.Dispose()
        m_Bitmap = MakeBitmap()
        Invalidate()
    End Sub

    ''' <summary>
    ''' Draws only the cached bitmap. All mesh drawing happens in MakeBitmap, so a repaint costs a
    ''' single image copy.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        '
        ' Draw the Bitmap into the form.
        ' 
        e.Graphics.DrawImage(m_Bitmap, 0, 0)
    End Sub
    ''' <summary>
    ''' Runs on the worker thread. Controls must be changed on the UI thread, so each tick goes
    ''' through Invoke, which waits until moveblob finishes. Any exception, such as Invoke failing
    ''' once the form's handle is gone, ends the loop silently and with it the thread.
    ''' </summary>
    Public Sub tracer()
        Try
            Dim obj As New MethodInvoker(AddressOf moveblob)
            Do While True = True
                System.Threading.Thread.Sleep(70)
                Invoke(obj)
            Loop
        Catch
        End Try
    End Sub
    Dim pos, pos2 As Integer
    Private Sub moveblob()
        ' Turns the bins into a mesh index, with bin 1 meaning mesh row 0. For example, loadbin 3
        ' and rpmbin 5 give 3*18 + 5 - 18 = 41, which is row 2, column 5. loadbin 0 gives a
        ' negative index and loadbin 13 gives 216 or more, so both hide the marker, matching the
        ' "closed" and "open" label cases below.
        pos = CInt(loadbin * 18 + rpmbin - 18)
        pos2 = CInt(keysitey * 18 + keysitex - 18)
        If tracing = True And pos < 216 And pos > -1 Then
            ' Puts the panel's corner 4 pixels left of and above the dot and keeps the panel's
            ' size.
            Panel1.SetBounds(CInt(dotx(pos)) - 4, CInt(doty(pos)) - 4, Panel1.Width, Panel1.Height)
            Panel1.Visible = True
        Else
            Panel1.Visible = False
        End If
        If pos2 > 215 Or pos2 < 0 Then
            Panel2.Visible = False
        Else
            Panel2.Visible = True
            Panel2.SetBounds(CInt(dotx(pos2)) - 4, CInt(doty(pos2)) - 4, Panel2.Width, Panel2.Height)
        End If

        ' update selected and running labels
        Dim txt As String

        ' Rows 0 and 13 get fixed words instead of a lookup. Rows 1 to 12 read page5(17) to
        ' page5(28), the same entries MakeBitmap uses for the load axis.
        If keysitey = 0 Then
            txt = "closed"
        ElseIf keysitey = 13 Then
            txt = "open"
        Else
            txt = page5(CInt(16 + keysitey)).ToString + "%"
        End If
        ' page5(141 + column) is the rpm breakpoint MakeBitmap uses for that column, shown times
        ' 50. page1(column + row*18) is the mesh index plus 18, the same entry that lifts that
        ' dot. It is shown as (value - 40) / 2 with one decimal, so 70 becomes 15.0.
        Label3.Text = "Selected: (" & CStr(page5(CInt(141 + keysitex)) * 50) & "rpm, " & txt & ") = " & _
                      FormatNumber((page1(CInt(keysitex + keysitey * 18)) - 40) / 2, 1)

        If loadbin = 0 Then
            txt = "closed"
        ElseIf loadbin = 13 Then
            txt = "open"
        Else
            txt = page5(CInt(16 + loadbin)).ToString + "%"
        End If
        ' Uses the same formatting for the running bins. The label updates even while the running
        ' marker is hidden.
        Label4.Text = "Running:  (" & CStr(page5(CInt(141 + rpmbin)) * 50) & "rpm, " & txt & ") = " & _
                      FormatNumber((page1(CInt(rpmbin + loadbin * 18)) - 40) / 2, 1)
    End Sub
    ''' <summary>
    ''' Builds the mesh in four passes: row 0 along rpm, column 0 along load, rows 1 to 11 from
    ''' their first dot, then a vertical lift from page1. It then draws the lines and fills the
    ''' outer background. It overwrites dotx, doty, angle and angle2, which moveblob reads.
    ''' </summary>
    Private Function MakeBitmap() As Bitmap
        Dim bm As Bitmap = New Bitmap(Me.ClientSize.Width, Me.ClientSize.Height)
        Dim gr As Graphics = Graphics.FromImage(bm)



        ' Clearing to BackColor gives the flood fill at the end one uniform colour to replace,
        ' starting from corner (0, 0).
        gr.Clear(Me.BackColor)
        '------------------------------------------------------------
        'Draw dots mapping user screen form
        Dim c As Integer
        'base zero and horizon
        dotx(0) = 275
        ' Point 0, the first row and column, anchors the mesh at (275, 288). Every other point is
        ' placed relative to it.
        doty(0) = 288
        Dim gap, gap2 As Integer
        '3d angle
        angle = 30
        angle2 = 80
        Dim length, length2 As Integer
        ' Before the height lift, the rpm steps add up to about 208 pixels across and the load
        ' steps to about 42 pixels up.
        length = 208
        length2 = 42
        Dim rpm(18), load(12) As Integer

        ' page5(141) to page5(158) give the 18 column breakpoints, and page5(17) to page5(28) the
        ' 12 row breakpoints.
        For gap = 0 To 17
            rpm(gap) = page5(gap + 141)
        Next
        For gap = 0 To 11
            load(gap) = page5(gap + 17)
        Next
        ' Makes the local copies strictly increasing so every step is positive. For example, 10,
        ' 10, 9 becomes 10, 11, 12. page5 itself is left unchanged.
        For gap = 0 To 16
            If rpm(gap) >= rpm(gap + 1) Then rpm(gap + 1) = rpm(gap) + 1
        Next
        For gap = 0 To 10
            If load(gap) >= load(gap + 1) Then load(gap + 1) = load(gap) + 1
        Next

        ' Span of each axis, used to turn each step into a fraction of its axis length.
        gap = rpm(17) - rpm(0)
        If gap = 0 Then gap = 1
        gap2 = load(11) - load(0)
        If gap2 = 0 Then gap2 = 1


        ' plot along rpm
        dotx(1) = CInt(dotx(0) + ((rpm(1) - rpm(0)) / gap) * length)
        ' Each rpm step moves right by its share of 208 pixels and up by dx times tan 30°, about
        ' 0.577. For example, a step of 10 in a span of 170 gives dx = CInt(12.24) = 12 and dy =
        ' CInt(6.93) = 7. Every coordinate is rounded before the next is derived from it, so
        ' rounding accumulates along the row.
        doty(1) = CInt(doty(0) - (dotx(1) - dotx(0)) * System.Math.Tan(System.Math.PI / 180 * angle))
        dotx(2) = CInt(dotx(1) + ((rpm(2) - rpm(1)) / gap) * length)
        doty(2) = CInt(doty(1) - (dotx(2) - dotx(1)) * System.Math.Tan(System.Math.PI / 180 * angle))
        dotx(3) = CInt(dotx(2) + ((rpm(3) - rpm(2)) / gap) * length)
        doty(3) = CInt(doty(2) - (dotx(3) - dotx(2)) * System.Math.Tan(System.Math.PI / 180 * angle))
        dotx(4) = CInt(dotx(3) + ((rpm(4) - rpm(3)) / gap) * length)
        doty(4) = CInt(doty(3) - (dotx(4) - dotx(3)) * System.Math.Tan(System.Math.PI / 180 * angle))
        dotx(5) = CInt(dotx(4) + ((rpm(5) - rpm(4)) / gap) * length)
        doty(5) = CInt(doty(4) - (dotx(5) - dotx(4)) * System.Math.Tan(System.Math.PI / 180 * angle))
        dotx(6) = CInt(dotx(5) + ((rpm(6) - rpm(5)) / gap) * length)
        doty(6) = CInt(doty(5) - (dotx(6) - dotx(5)) * System.Math.Tan(System.Math.PI / 180 * angle))
        dotx(7) = CInt(dotx(6) + ((rpm(7) - rpm(6)) / gap) * length)
        doty(7) = CInt(doty(6) - (dotx(7) - dotx(6)) * System.Math.Tan(System.Math.PI / 180 * angle))
        dotx(8) = CInt(dotx(7) + ((rpm(8) - rpm(7)) / gap) * length)
        doty(8) = CInt(doty(7) - (dotx(8) - dotx(7)) * System.Math.Tan(System.Math.PI / 180 * angle))
        dotx(9) = CInt(dotx(8) + ((rpm(9) - rpm(8)) / gap) * length)
        doty(9) = CInt(doty(8) - (dotx(9) - dotx(8)) * System.Math.Tan(System.Math.PI / 180 * angle))
        dotx(10) = CInt(dotx(9) + ((rpm(10) - rpm(9)) / gap) * length)
        doty(10) = CInt(doty(9) - (dotx(10) - dotx(9)) * System.Math.Tan(System.Math.PI / 180 * angle))
        dotx(11) = CInt(dotx(10) + ((rpm(11) - rpm(10)) / gap) * length)
        doty(11) = CInt(doty(10) - (dotx(11) - dotx(10)) * System.Math.Tan(System.Math.PI / 180 * angle))
        dotx(12) = CInt(dotx(11) + ((rpm(12) - rpm(11)) / gap) * length)
        doty(12) = CInt(doty(11) - (dotx(12) - dotx(11)) * System.Math.Tan(System.Math.PI / 180 * angle))
        dotx(13) = CInt(dotx(12) + ((rpm(13) - rpm(12)) / gap) * length)
        doty(13) = CInt(doty(12) - (dotx(13) - dotx(12)) * System.Math.Tan(System.Math.PI / 180 * angle))
        dotx(14) = CInt(dotx(13) + ((rpm(14) - rpm(13)) / gap) * length)
        doty(14) = CInt(doty(13) - (dotx(14) - dotx(13)) * System.Math.Tan(System.Math.PI / 180 * angle))
        dotx(15) = CInt(dotx(14) + ((rpm(15) - rpm(14)) / gap) * length)
        doty(15) = CInt(doty(14) - (dotx(15) - dotx(14)) * System.Math.Tan(System.Math.PI / 180 * angle))
        dotx(16) = CInt(dotx(15) + ((rpm(16) - rpm(15)) / gap) * length)
        doty(16) = CInt(doty(15) - (dotx(16) - dotx(15)) * System.Math.Tan(System.Math.PI / 180 * angle))
        dotx(17) = CInt(dotx(16) + ((rpm(17) - rpm(16)) / gap) * length)
        doty(17) = CInt(doty(16) - (dotx(17) - dotx(16)) * System.Math.Tan(System.Math.PI / 180 * angle))
        ' plot along load

        doty(18) = CInt(doty(0) - ((load(1) - load(0)) / gap2) * length2)
        ' Each load step moves up by its share of 42 pixels and left by dy times tan 80°, about
        ' 5.67. A rise of 4 therefore shifts 23 pixels left. This fills indices 18, 36, ..., 198,
        ' the first dot of rows 1 to 11.
        dotx(18) = CInt(dotx(0) - (doty(0) - doty(18)) * System.Math.Tan(System.Math.PI / 180 * angle2))
        doty(36) = CInt(doty(18) - ((load(2) - load(1)) / gap2) * length2)
        dotx(36) = CInt(dotx(18) - (doty(18) - doty(36)) * System.Math.Tan(System.Math.PI / 180 * angle2))
        doty(54) = CInt(doty(36) - ((load(3) - load(2)) / gap2) * length2)
        dotx(54) = CInt(dotx(36) - (doty(36) - doty(54)) * System.Math.Tan(System.Math.PI / 180 * angle2))
        doty(72) = CInt(doty(54) - ((load(4) - load(3)) / gap2) * length2)
        dotx(72) = CInt(dotx(54) - (doty(54) - doty(72)) * System.Math.Tan(System.Math.PI / 180 * angle2))
        doty(90) = CInt(doty(72) - ((load(5) - load(4)) / gap2) * length2)
        dotx(90) = CInt(dotx(72) - (doty(72) - doty(90)) * System.Math.Tan(System.Math.PI / 180 * angle2))
        doty(108) = CInt(doty(90) - ((load(6) - load(5)) / gap2) * length2)
        dotx(108) = CInt(dotx(90) - (doty(90) - doty(108)) * System.Math.Tan(System.Math.PI / 180 * angle2))
        doty(126) = CInt(doty(108) - ((load(7) - load(6)) / gap2) * length2)
        dotx(126) = CInt(dotx(108) - (doty(108) - doty(126)) * System.Math.Tan(System.Math.PI / 180 * angle2))
        doty(144) = CInt(doty(126) - ((load(8) - load(7)) / gap2) * length2)
        dotx(144) = CInt(dotx(126) - (doty(126) - doty(144)) * System.Math.Tan(System.Math.PI / 180 * angle2))
        doty(162) = CInt(doty(144) - ((load(9) - load(8)) / gap2) * length2)
        dotx(162) = CInt(dotx(144) - (doty(144) - doty(162)) * System.Math.Tan(System.Math.PI / 180 * angle2))
        doty(180) = CInt(doty(162) - ((load(10) - load(9)) / gap2) * length2)
        dotx(180) = CInt(dotx(162) - (doty(162) - doty(180)) * System.Math.Tan(System.Math.PI / 180 * angle2))
        doty(198) = CInt(doty(180) - ((load(11) - load(10)) / gap2) * length2)
        dotx(198) = CInt(dotx(180) - (doty(180) - doty(198)) * System.Math.Tan(System.Math.PI / 180 * angle2))

        ' Repeats the row 0 steps from each row's first dot, so every row is a shifted copy of row
        ' 0, up to rounding.
        For c = 1 To 11
            Dim A As Integer
            'first dot at each row
            A = 18 * c
            dotx(A + 1) = CInt(dotx(A) + ((rpm(1) - rpm(0)) / gap) * length)
            doty(A + 1) = CInt(doty(A) - (dotx(A + 1) - dotx(A)) * System.Math.Tan(System.Math.PI / 180 * angle))
            dotx(A + 2) = CInt(dotx(A + 1) + ((rpm(2) - rpm(1)) / gap) * length)
            doty(A + 2) = CInt(doty(A + 1) - (dotx(A + 2) - dotx(A + 1)) * System.Math.Tan(System.Math.PI / 180 * angle))
            dotx(A + 3) = CInt(dotx(A + 2) + ((rpm(3) - rpm(2)) / gap) * length)
            doty(A + 3) = CInt(doty(A + 2) - (dotx(A + 3) - dotx(A + 2)) * System.Math.Tan(System.Math.PI / 180 * angle))
            dotx(A + 4) = CInt(dotx(A + 3) + ((rpm(4) - rpm(3)) / gap) * length)
            doty(A + 4) = CInt(doty(A + 3) - (dotx(A + 4) - dotx(A + 3)) * System.Math.Tan(System.Math.PI / 180 * angle))
            dotx(A + 5) = CInt(dotx(A + 4) + ((rpm(5) - rpm(4)) / gap) * length)
            doty(A + 5) = CInt(doty(A + 4) - (dotx(A + 5) - dotx(A + 4)) * System.Math.Tan(System.Math.PI / 180 * angle))
            dotx(A + 6) = CInt(dotx(A + 5) + ((rpm(6) - rpm(5)) / gap) * length)
            doty(A + 6) = CInt(doty(A + 5) - (dotx(A + 6) - dotx(A + 5)) * System.Math.Tan(System.Math.PI / 180 * angle))
            dotx(A + 7) = CInt(dotx(A + 6) + ((rpm(7) - rpm(6)) / gap) * length)
            doty(A + 7) = CInt(doty(A + 6) - (dotx(A + 7) - dotx(A + 6)) * System.Math.Tan(System.Math.PI / 180 * angle))
            dotx(A + 8) = CInt(dotx(A + 7) + ((rpm(8) - rpm(7)) / gap) * length)
            doty(A + 8) = CInt(doty(A + 7) - (dotx(A + 8) - dotx(A + 7)) * System.Math.Tan(System.Math.PI / 180 * angle))
            dotx(A + 9) = CInt(dotx(A + 8) + ((rpm(9) - rpm(8)) / gap) * length)
            doty(A + 9) = CInt(doty(A + 8) - (dotx(A + 9) - dotx(A + 8)) * System.Math.Tan(System.Math.PI / 180 * angle))
            dotx(A + 10) = CInt(dotx(A + 9) + ((rpm(10) - rpm(9)) / gap) * length)
            doty(A + 10) = CInt(doty(A + 9) - (dotx(A + 10) - dotx(A + 9)) * System.Math.Tan(System.Math.PI / 180 * angle))
            dotx(A + 11) = CInt(dotx(A + 10) + ((rpm(11) - rpm(10)) / gap) * length)
            doty(A + 11) = CInt(doty(A + 10) - (dotx(A + 11) - dotx(A + 10)) * System.Math.Tan(System.Math.PI / 180 * angle))
            dotx(A + 12) = CInt(dotx(A + 11) + ((rpm(12) - rpm(11)) / gap) * length)
            doty(A + 12) = CInt(doty(A + 11) - (dotx(A + 12) - dotx(A + 11)) * System.Math.Tan(System.Math.PI / 180 * angle))
            dotx(A + 13) = CInt(dotx(A + 12) + ((rpm(13) - rpm(12)) / gap) * length)
            doty(A + 13) = CInt(doty(A + 12) - (dotx(A + 13) - dotx(A + 12)) * System.Math.Tan(System.Math.PI / 180 * angle))
            dotx(A + 14) = CInt(dotx(A + 13) + ((rpm(14) - rpm(13)) / gap) * length)
            doty(A + 14) = CInt(doty(A + 13) - (dotx(A + 14) - dotx(A + 13)) * System.Math.Tan(System.Math.PI / 180 * angle))
            dotx(A + 15) = CInt(dotx(A + 14) + ((rpm(15) - rpm(14)) / gap) * length)
            doty(A + 15) = CInt(doty(A + 14) - (dotx(A + 15) - dotx(A + 14)) * System.Math.Tan(System.Math.PI / 180 * angle))
            dotx(A + 16) = CInt(dotx(A + 15) + ((rpm(16) - rpm(15)) / gap) * length)
            doty(A + 16) = CInt(doty(A + 15) - (dotx(A + 16) - dotx(A + 15)) * System.Math.Tan(System.Math.PI / 180 * angle))
            dotx(A + 17) = CInt(dotx(A + 16) + ((rpm(17) - rpm(16)) / gap) * length)
            doty(A + 17) = CInt(doty(A + 16) - (dotx(A + 17) - dotx(A + 16)) * System.Math.Tan(System.Math.PI / 180 * angle))
        Next

        ' q becomes the largest page1 value in 18 to 233, but never less than 1. The tallest point
        ' therefore rises 125 pixels and the division below cannot be by zero.
        Dim A2, q As Integer
        q = 1

        For A2 = 18 To 233
            If page1(A2) > q Then q = page1(A2)
        Next

        ' Dot i is raised by 125 * page1(i + 18) / q. With q = 200 and a value of 80, it rises 50
        ' pixels; a negative value would lower it.
        For A2 = 18 To 234
            doty(A2 - 18) = CInt(doty(A2 - 18) - (125 * (page1(A2) / q)))
        Next

        Dim r, p As Integer

        ' Joins neighbouring columns within each of the 12 rows, drawing 17 segments per row.
        For r = 0 To 11
            For p = 0 To 16
                gr.DrawLine(Pens.Black, dotx(CInt(r * 18 + p)), doty(CInt(r * 18 + p)), dotx(CInt(r * 18 + p + 1)), doty(CInt(r * 18 + p + 1)))
            Next
        Next
        ' Joins neighbouring rows within each of the 18 columns, drawing 11 segments per column.
        For r = 0 To 17
            For p = 0 To 10
                gr.DrawLine(Pens.Black, dotx(CInt(p * 18 + r)), doty(CInt(p * 18 + r)), dotx(CInt(p * 18 + 18 + r)), doty(CInt(p * 18 + 18 + r)))
            Next
        Next

        ' Draws two lines from the fixed point (275, 296), 8 pixels below the unlifted origin, to
        ' the x positions of the last rpm dot and the last load dot. These lines use fixed
        ' heights, not the lifted doty values.
        gr.DrawLine(Pens.Black, 275, 296, dotx(17), 173)
        gr.DrawLine(Pens.Black, dotx(198), 251, 275, 296)

        If dotx(14) > 0 Then

        End If
        ' Recolours the BackColor region connected to (0, 0) with Panel1's ForeColor. Areas the
        ' drawn lines close off from that corner keep BackColor.
        UnsafeFloodFill(bm, 0, 0, Panel1.ForeColor)

        gr.Dispose()
        Return bm
    End Function 'MakeBitmap

    ''' <summary>
    ''' Stack-based 4-way flood fill. The colour at (x, y) is the one replaced, and only red, green
    ''' and blue are compared, so alpha is ignored.
    ''' </summary>
    Public Sub UnsafeFloodFill(ByVal bm As Bitmap, _
        ByVal x As Integer, ByVal y As Integer, _
        ByVal new_color As Color)
        Dim old_r As Byte = bm.GetPixel(x, y).R
        Dim old_g As Byte = bm.GetPixel(x, y).G
        Dim old_b As Byte = bm.GetPixel(x, y).B
        Dim new_r As Byte = new_color.R
        Dim new_g As Byte = new_color.G
        Dim new_b As Byte = new_color.B
            
        ' Holds pixels that are already recoloured but whose neighbours still need checking. The
        ' Stack grows past 1000 entries when needed.
        Dim pts As New Stack(1000)
        pts.Push(New Point(x, y))
        
        ' The start pixel is recoloured with SetPixel before the bytes are locked, so it no longer
        ' matches the old colour when its neighbours check back toward it.
        bm.SetPixel(x, y, new_color)
        ' From here until UnlockBitmap, pixels are read and written only through
        ' bm_bytes.ImageBytes. bm is used only for its Width and Height.
        Dim bm_bytes As New bitmap32(bm)
        bm_bytes.LockBitmap()
        ' Each popped point tries its four neighbours. The bounds tests keep x in 0 to Width-1 and
        ' y in 0 to Height-1, so UnsafeCheckPoint only receives coordinates inside the image.
        Do While pts.Count > 0
            Dim pt As Point = CType(pts.Pop(), Point)
            If pt.X > 0 Then UnsafeCheckPoint(bm_bytes, pts, _
                pt.X - 1, pt.Y, old_r, old_g, old_b, new_r, new_g, new_b)
            If pt.Y > 0 Then UnsafeCheckPoint(bm_bytes, pts, _
                pt.X, pt.Y - 1, old_r, old_g, old_b, new_r, new_g, new_b)
            If pt.X < bm.Width - 1 Then UnsafeCheckPoint(bm_bytes, pts, _
                pt.X + 1, pt.Y, old_r, old_g, old_b, new_r, new_g, new_b)
            If pt.Y < bm.Height - 1 Then UnsafeCheckPoint(bm_bytes, pts, _
                pt.X, pt.Y + 1, old_r, old_g, old_b, new_r, new_g, new_b)
        Loop
        bm_bytes.UnlockBitmap()
    End Sub

    ''' <summary>
    ''' Recolours one pixel and pushes it if it still holds the old colour. Because a pushed pixel
    ''' is recoloured at once, later checks of it fail the match when the new colour differs from
    ''' the old, so it is pushed only once.
    ''' </summary>
    Private Sub UnsafeCheckPoint(ByVal bm_bytes As bitmap32, _
        ByVal pts As Stack, _
        ByVal x As Integer, ByVal y As Integer, _
        ByVal old_r As Byte, ByVal old_g As Byte, ByVal old_b As Byte, _
        ByVal new_r As Byte, ByVal new_g As Byte, ByVal new_b As Byte)
        ' Treats each pixel as 4 bytes in blue, green, red order, with rows RowSizeBytes apart.
        ' With RowSizeBytes 1600, pixel (10, 2) starts at 2*1600 + 40 = 3240.
        Dim start As Integer = y * bm_bytes.RowSizeBytes + x * 4
        Dim B As Byte = bm_bytes.ImageBytes(start)
        Dim G As Byte = bm_bytes.ImageBytes(start + 1)
        Dim R As Byte = bm_bytes.ImageBytes(start + 2)
        If R <> old_r Then Exit Sub
        If G <> old_g Then Exit Sub
        If B <> old_b Then Exit Sub
        pts.Push(New Point(x, y))
        bm_bytes.ImageBytes(start) = new_b
        bm_bytes.ImageBytes(start + 1) = new_g
        bm_bytes.ImageBytes(start + 2) = new_r
    End Sub 'UnsafeCheckPoint


    ''' <summary>
    ''' Same rebuild as drawgraph: dispose the old bitmap, rebuild it, then queue a repaint.
    ''' </summary>
    Public Sub update3d()
        If m_Bitmap IsNot Nothing Then m_Bitmap.Dispose()
        m_Bitmap = MakeBitmap()
        Invalidate()
    End Sub
End Class
