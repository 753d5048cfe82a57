' Shows a table of values as a projected 3D wire grid of 12 rows by 18 columns, and keeps two
' marker panels and two labels updated over it. MakeBitmap projects every cell to screen
' coordinates in dotx/doty, using spacings from page5 and heights from page6. It draws the grid
' into an offscreen bitmap and flood-fills around it, and OnPaint only copies that bitmap to the
' form. A background thread calls moveblob on the UI thread every 70 ms to place Panel1 on the
' running cell and Panel2 on the selected cell, using the same dotx/doty arrays. The image is
' rebuilt only by drawgraph or update3d, so one of them must be called after the table data
' changes.
Option Strict Off
Option Explicit On
Public Class spark23d

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Event closedform() 'Used to indicate when the form was closed
    Public Event keypressed(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) 'Used to relay key-presses

    ''' <summary>
    ''' Builds the first bitmap before starting the tracer thread, so dotx/doty are filled before
    ''' moveblob first reads them.
    ''' </summary>
    Private Sub spark23d_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = Color.FromArgb(255, 150, 150)
        ' The sites control is placed at -50,-50, so it belongs to the form without showing on it.
        Dim wire As New sites 'Create temporary control to steal back/foreground colors from
        wire.Width = 10
        wire.Height = 10
        wire.Top = -50
        wire.Left = -50
        wire.Text = "0"
        Me.Controls.Add(wire)
        drawgraph()
        ' A background thread does not keep the process running once the forms have closed.
        t = New System.Threading.Thread(AddressOf tracer)
        t.IsBackground = True
        t.Start()
    End Sub
    Public Sub catchkeys(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        'Relay all keys up to the main form.
        RaiseEvent keypressed(sender, e)
        ' Handled is set after the event is raised, so subscribers get the key first and this form
        ' does no more with it.
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Screen coordinates of the grid points, indexed row * 18 + column for indices 0 to 215; page6
    ''' at index + 18 gives each point's height value. Slot 216 is touched only by the height loop
    ''' in MakeBitmap.
    ''' </summary>
    Private dotx(216) As Integer
    Private doty(216) As Integer
    ''' <summary>
    ''' angle tilts the direction along a row and angle2 tilts the direction along a column;
    ''' MakeBitmap sets both each time it runs.
    ''' </summary>
    Private angle As Integer
    Private angle2 As Integer
    ''' <summary>
    ''' The finished grid image. drawgraph and update3d dispose and replace it, and OnPaint draws it
    ''' as it is, so it must exist before the first paint.
    ''' </summary>
    Private m_Bitmap As Drawing.Bitmap
    Public Sub drawgraph()
        'Draw 3D grid, starting at the zero point of the 2d map
        If m_Bitmap IsNot Nothing Then m_Bitmap.Dispose()
        m_Bitmap = MakeBitmap()
        Me.Invalidate()
    End Sub
    Private t As Threading.Thread
    ''' <summary>
    ''' Panel1 is shown only while this is True.
    ''' </summary>
    Private tracing As Boolean = True
    ''' <summary>
    ''' Grid indices of the running cell (pos) and the selected cell (pos2), recomputed on every
    ''' moveblob call.
    ''' </summary>
    Private pos, pos2 As Integer
    ''' <summary>
    ''' Paints only the prebuilt bitmap, so all drawing work stays in MakeBitmap and repaints stay
    ''' cheap.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        e.Graphics.DrawImage(m_Bitmap, 0, 0)
    End Sub
    ''' <summary>
    ''' Me.Invoke blocks until moveblob has run on the UI thread, so control updates never run on
    ''' this thread and calls cannot pile up. Any exception, such as Invoke failing once the form is
    ''' gone, ends the loop and lets the thread finish quietly.
    ''' </summary>
    Public Sub tracer()
        'Runs on its own thread (to avoid crowding the main thread) to move the tracer dot in time with the progress bar
        Try
            Dim tempmove As New MethodInvoker(AddressOf moveblob)
            Do
                System.Threading.Thread.Sleep(70)
                Me.Invoke(tempmove)
            Loop Until 0 = 1 'For ever!
        Catch
        End Try
    End Sub
    Private Sub moveblob() 'Calc target position for the running dot and move it accordingly
        ' The bins are 1-based along the rows: loadbin 1 with rpmbin 0 gives index 0, and loadbin
        ' 3 with rpmbin 5 gives 3*18+5-18 = 41, which is row 2, column 5.
        pos = loadbin * 18 + rpmbin - 18
        pos2 = keysitey * 18 + keysitex - 18
        ' Any index outside 0 to 215 hides the marker instead of reading past the grid.
        If tracing And pos < 216 And pos > -1 Then
            ' Subtracting 4 shifts the panel's top-left corner so the panel sits over the dot; the
            ' panel keeps its size.
            Panel1.SetBounds(dotx(pos) - 4, doty(pos) - 4, Panel1.Width, Panel1.Height)
            Panel1.Visible = True
        Else
            Panel1.Visible = False
        End If
        ' The selected marker follows the same range rule as the running marker.
        If pos2 > 215 Or pos2 < 0 Then
            Panel2.Visible = False
        Else
            Panel2.Visible = True
            Panel2.SetBounds(dotx(pos2) - 4, doty(pos2) - 4, Panel2.Width, Panel2.Height)
        End If
        Dim temps3 As String
        ' Row 0 and row 13 get fixed words. Rows between them show page5(16 + row) as a percent,
        ' so keysitey 1 reads page5(17), the same entry MakeBitmap uses as rpmdepth(0).
        If keysitey = 0 Then
            temps3 = "closed"
        ElseIf keysitey = 13 Then
            temps3 = "open"
        Else
            temps3 = page5(16 + keysitey).ToString & "%"
        End If
        ' The rpm is page5(141 + column) * 50, and the cell value is (page6(column + row * 18) -
        ' 40) / 2, so a stored 100 shows as 30.0. The page6 index here equals pos2 + 18.
        Label3.Text = "Selected: (" & (page5(141 + keysitex) * 50).ToString & "rpm, " & temps3 & ") = " & FormatNumber((page6((keysitex + keysitey * 18)) - 40) / 2, 1)
        If loadbin = 0 Then
            temps3 = "closed"
        ElseIf loadbin = 13 Then
            temps3 = "open"
        Else
            temps3 = page5((16 + loadbin)).ToString & "%"
        End If
        ' Uses the same formulas as the Selected line, applied to the running bins.
        Label4.Text = "Running:  (" & (page5((141 + rpmbin)) * 50).ToString & "rpm, " & temps3 & ") = " & FormatNumber((page6((rpmbin + (loadbin * 18))) - 40) / 2, 1)
    End Sub

    ''' <summary>
    ''' Recomputes every grid point from the current page5/page6 values, which also refreshes the
    ''' positions moveblob uses. The bitmap takes the client size at the time of the call.
    ''' </summary>
    Private Function MakeBitmap() As Drawing.Bitmap
        'you should not change this part
        Dim B As New Drawing.Bitmap(Me.ClientSize.Width, Me.ClientSize.Height) 'Double buffering sucks, bitmap on form uses to much ram ond is slow.. do this instead. Create bitmap in ram then transfer whole image to screen.. much faster!
        Dim G As Drawing.Graphics = Drawing.Graphics.FromImage(B)
        G.Clear(Me.BackColor) 'Use same backcolor as main form
        'End of faster bitmap code.

        dotx(0) = 275 'Load long entry point (0,1)
        doty(0) = 288
        angle = 30 'Set default projection angles
        angle2 = 80

        Dim tempint, tempint2, width2, depth2 As Integer 'Loop/temp variables
        Dim loadwidths(18) As Integer
        Dim rpmdepth(12) As Integer

        ' width2 is the total horizontal run of a row and depth2 the total vertical run of a
        ' column, in pixels, before heights are added.
        width2 = 208
        depth2 = 42

        ' Column spacings come from page5(141..158) and row spacings from page5(17..28).
        For tempint = 0 To 17
            loadwidths(tempint) = page5(tempint + 141)
        Next
        For tempint = 0 To 11
            rpmdepth(tempint) = page5(tempint + 17)
        Next

        ' Forces each entry to be strictly larger than the one before, so every gap is at least 1
        ' and the grid never folds back: 10, 10, 5 becomes 10, 11, 12.
        For tempint = 0 To 16
            If loadwidths(tempint) >= loadwidths(tempint + 1) Then
                loadwidths(tempint + 1) = loadwidths(tempint) + 1
            End If
        Next
        For tempint = 0 To 10
            If rpmdepth(tempint) >= rpmdepth(tempint + 1) Then
                rpmdepth(tempint + 1) = rpmdepth(tempint) + 1
            End If
        Next
        ' Each gap is scaled by the full span, so a row totals about width2 pixels whatever units
        ' page5 holds.
        Dim largestwidth As Integer = loadwidths(17) - loadwidths(0)
        If largestwidth = 0 Then largestwidth = 1
        Dim largestdepth As Integer = rpmdepth(11) - rpmdepth(0)
        If largestdepth = 0 Then largestdepth = 1

        ' Row 0: each gap moves right by its share of width2 and up by dx * tan(30 degrees). With
        ' even spacing each gap is 208/17 = 12.24, so dotx(1) = 287, and doty(1) = 288 - 12 *
        ' 0.577 = 281 after rounding to Integer.
        dotx(1) = dotx(0) + ((loadwidths(1) - loadwidths(0)) / largestwidth) * width2
        doty(1) = doty(0) - (dotx(1) - dotx(0)) * Math.Tan((Math.PI / 180) * angle)
        dotx(2) = dotx(1) + ((loadwidths(2) - loadwidths(1)) / largestwidth) * width2
        doty(2) = doty(1) - (dotx(2) - dotx(1)) * Math.Tan((Math.PI / 180) * angle)
        dotx(3) = dotx(2) + ((loadwidths(3) - loadwidths(2)) / largestwidth) * width2
        doty(3) = doty(2) - (dotx(3) - dotx(2)) * Math.Tan((Math.PI / 180) * angle)
        dotx(4) = dotx(3) + ((loadwidths(4) - loadwidths(3)) / largestwidth) * width2
        doty(4) = doty(3) - (dotx(4) - dotx(3)) * Math.Tan((Math.PI / 180) * angle)
        dotx(5) = dotx(4) + ((loadwidths(5) - loadwidths(4)) / largestwidth) * width2
        doty(5) = doty(4) - (dotx(5) - dotx(4)) * Math.Tan((Math.PI / 180) * angle)
        dotx(6) = dotx(5) + ((loadwidths(6) - loadwidths(5)) / largestwidth) * width2
        doty(6) = doty(5) - (dotx(6) - dotx(5)) * Math.Tan((Math.PI / 180) * angle)
        dotx(7) = dotx(6) + ((loadwidths(7) - loadwidths(6)) / largestwidth) * width2
        doty(7) = doty(6) - (dotx(7) - dotx(6)) * Math.Tan((Math.PI / 180) * angle)
        dotx(8) = dotx(7) + ((loadwidths(8) - loadwidths(7)) / largestwidth) * width2
        doty(8) = doty(7) - (dotx(8) - dotx(7)) * Math.Tan((Math.PI / 180) * angle)
        dotx(9) = dotx(8) + ((loadwidths(9) - loadwidths(8)) / largestwidth) * width2
        doty(9) = doty(8) - (dotx(9) - dotx(8)) * Math.Tan((Math.PI / 180) * angle)
        dotx(10) = dotx(9) + ((loadwidths(10) - loadwidths(9)) / largestwidth) * width2
        doty(10) = doty(9) - (dotx(10) - dotx(9)) * Math.Tan((Math.PI / 180) * angle)
        dotx(11) = dotx(10) + ((loadwidths(11) - loadwidths(10)) / largestwidth) * width2
        doty(11) = doty(10) - (dotx(11) - dotx(10)) * Math.Tan((Math.PI / 180) * angle)
        dotx(12) = dotx(11) + ((loadwidths(12) - loadwidths(11)) / largestwidth) * width2
        doty(12) = doty(11) - (dotx(12) - dotx(11)) * Math.Tan((Math.PI / 180) * angle)
        dotx(13) = dotx(12) + ((loadwidths(13) - loadwidths(12)) / largestwidth) * width2
        doty(13) = doty(12) - (dotx(13) - dotx(12)) * Math.Tan((Math.PI / 180) * angle)
        dotx(14) = dotx(13) + ((loadwidths(14) - loadwidths(13)) / largestwidth) * width2
        doty(14) = doty(13) - (dotx(14) - dotx(13)) * Math.Tan((Math.PI / 180) * angle)
        dotx(15) = dotx(14) + ((loadwidths(15) - loadwidths(14)) / largestwidth) * width2
        doty(15) = doty(14) - (dotx(15) - dotx(14)) * Math.Tan((Math.PI / 180) * angle)
        dotx(16) = dotx(15) + ((loadwidths(16) - loadwidths(15)) / largestwidth) * width2
        doty(16) = doty(15) - (dotx(16) - dotx(15)) * Math.Tan((Math.PI / 180) * angle)
        dotx(17) = dotx(16) + ((loadwidths(17) - loadwidths(16)) / largestwidth) * width2
        doty(17) = doty(16) - (dotx(17) - dotx(16)) * Math.Tan((Math.PI / 180) * angle)

        ' Column 0 (indices 18, 36 ... 198): each step moves up by its share of depth2 and left by
        ' dy * tan(80 degrees), about 5.67 px per px. With even spacing doty(18) = 288 - 3.82 =
        ' 284 and dotx(18) = 275 - 4 * 5.67 = 252.
        doty(18) = doty(0) - ((rpmdepth(1) - rpmdepth(0)) / largestdepth) * depth2
        dotx(18) = dotx(0) - (doty(0) - doty(18)) * Math.Tan((Math.PI / 180) * angle2)
        doty(36) = doty(18) - ((rpmdepth(2) - rpmdepth(1)) / largestdepth) * depth2
        dotx(36) = dotx(18) - (doty(18) - doty(36)) * Math.Tan((Math.PI / 180) * angle2)
        doty(54) = doty(36) - ((rpmdepth(3) - rpmdepth(2)) / largestdepth) * depth2
        dotx(54) = dotx(36) - (doty(36) - doty(54)) * Math.Tan((Math.PI / 180) * angle2)
        doty(72) = doty(54) - ((rpmdepth(4) - rpmdepth(3)) / largestdepth) * depth2
        dotx(72) = dotx(54) - (doty(54) - doty(72)) * Math.Tan((Math.PI / 180) * angle2)
        doty(90) = doty(72) - ((rpmdepth(5) - rpmdepth(4)) / largestdepth) * depth2
        dotx(90) = dotx(72) - (doty(72) - doty(90)) * Math.Tan((Math.PI / 180) * angle2)
        doty(108) = doty(90) - ((rpmdepth(6) - rpmdepth(5)) / largestdepth) * depth2
        dotx(108) = dotx(90) - (doty(90) - doty(108)) * Math.Tan((Math.PI / 180) * angle2)
        doty(126) = doty(108) - ((rpmdepth(7) - rpmdepth(6)) / largestdepth) * depth2
        dotx(126) = dotx(108) - (doty(108) - doty(126)) * Math.Tan((Math.PI / 180) * angle2)
        doty(144) = doty(126) - ((rpmdepth(8) - rpmdepth(7)) / largestdepth) * depth2
        dotx(144) = dotx(126) - (doty(126) - doty(144)) * Math.Tan((Math.PI / 180) * angle2)
        doty(162) = doty(144) - ((rpmdepth(9) - rpmdepth(8)) / largestdepth) * depth2
        dotx(162) = dotx(144) - (doty(144) - doty(162)) * Math.Tan((Math.PI / 180) * angle2)
        doty(180) = doty(162) - ((rpmdepth(10) - rpmdepth(9)) / largestdepth) * depth2
        dotx(180) = dotx(162) - (doty(162) - doty(180)) * Math.Tan((Math.PI / 180) * angle2)
        doty(198) = doty(180) - ((rpmdepth(11) - rpmdepth(10)) / largestdepth) * depth2
        dotx(198) = dotx(180) - (doty(180) - doty(198)) * Math.Tan((Math.PI / 180) * angle2)

        ' Rows 1 to 11 repeat row 0's offsets from their own column-0 point, so every row has the
        ' same shape and only its start differs. This must come after column 0 is set, since each
        ' row begins at index 18 * row.
        For tempint = 1 To 11
            tempint2 = 18 * tempint
            dotx(tempint2 + 1) = dotx(tempint2) + ((loadwidths(1) - loadwidths(0)) / largestwidth) * width2
            doty(tempint2 + 1) = doty(tempint2) - (dotx(tempint2 + 1) - dotx(tempint2)) * Math.Tan((Math.PI / 180) * angle)
            dotx(tempint2 + 2) = dotx(tempint2 + 1) + ((loadwidths(2) - loadwidths(1)) / largestwidth) * width2
            doty(tempint2 + 2) = doty(tempint2 + 1) - (dotx(tempint2 + 2) - dotx(tempint2 + 1)) * Math.Tan((Math.PI / 180) * angle)
            dotx(tempint2 + 3) = dotx(tempint2 + 2) + ((loadwidths(3) - loadwidths(2)) / largestwidth) * width2
            doty(tempint2 + 3) = doty(tempint2 + 2) - (dotx(tempint2 + 3) - dotx(tempint2 + 2)) * Math.Tan((Math.PI / 180) * angle)
            dotx(tempint2 + 4) = dotx(tempint2 + 3) + ((loadwidths(4) - loadwidths(3)) / largestwidth) * width2
            doty(tempint2 + 4) = doty(tempint2 + 3) - (dotx(tempint2 + 4) - dotx(tempint2 + 3)) * Math.Tan((Math.PI / 180) * angle)
            dotx(tempint2 + 5) = dotx(tempint2 + 4) + ((loadwidths(5) - loadwidths(4)) / largestwidth) * width2
            doty(tempint2 + 5) = doty(tempint2 + 4) - (dotx(tempint2 + 5) - dotx(tempint2 + 4)) * Math.Tan((Math.PI / 180) * angle)
            dotx(tempint2 + 6) = dotx(tempint2 + 5) + ((loadwidths(6) - loadwidths(5)) / largestwidth) * width2
            doty(tempint2 + 6) = doty(tempint2 + 5) - (dotx(tempint2 + 6) - dotx(tempint2 + 5)) * Math.Tan((Math.PI / 180) * angle)
            dotx(tempint2 + 7) = dotx(tempint2 + 6) + ((loadwidths(7) - loadwidths(6)) / largestwidth) * width2
            doty(tempint2 + 7) = doty(tempint2 + 6) - (dotx(tempint2 + 7) - dotx(tempint2 + 6)) * Math.Tan((Math.PI / 180) * angle)
            dotx(tempint2 + 8) = dotx(tempint2 + 7) + ((loadwidths(8) - loadwidths(7)) / largestwidth) * width2
            doty(tempint2 + 8) = doty(tempint2 + 7) - (dotx(tempint2 + 8) - dotx(tempint2 + 7)) * Math.Tan((Math.PI / 180) * angle)
            dotx(tempint2 + 9) = dotx(tempint2 + 8) + ((loadwidths(9) - loadwidths(8)) / largestwidth) * width2
            doty(tempint2 + 9) = doty(tempint2 + 8) - (dotx(tempint2 + 9) - dotx(tempint2 + 8)) * Math.Tan((Math.PI / 180) * angle)
            dotx(tempint2 + 10) = dotx(tempint2 + 9) + ((loadwidths(10) - loadwidths(9)) / largestwidth) * width2
            doty(tempint2 + 10) = doty(tempint2 + 9) - (dotx(tempint2 + 10) - dotx(tempint2 + 9)) * Math.Tan((Math.PI / 180) * angle)
            dotx(tempint2 + 11) = dotx(tempint2 + 10) + ((loadwidths(11) - loadwidths(10)) / largestwidth) * width2
            doty(tempint2 + 11) = doty(tempint2 + 10) - (dotx(tempint2 + 11) - dotx(tempint2 + 10)) * Math.Tan((Math.PI / 180) * angle)
            dotx(tempint2 + 12) = dotx(tempint2 + 11) + ((loadwidths(12) - loadwidths(11)) / largestwidth) * width2
            doty(tempint2 + 12) = doty(tempint2 + 11) - (dotx(tempint2 + 12) - dotx(tempint2 + 11)) * Math.Tan((Math.PI / 180) * angle)
            dotx(tempint2 + 13) = dotx(tempint2 + 12) + ((loadwidths(13) - loadwidths(12)) / largestwidth) * width2
            doty(tempint2 + 13) = doty(tempint2 + 12) - (dotx(tempint2 + 13) - dotx(tempint2 + 12)) * Math.Tan((Math.PI / 180) * angle)
            dotx(tempint2 + 14) = dotx(tempint2 + 13) + ((loadwidths(14) - loadwidths(13)) / largestwidth) * width2
            doty(tempint2 + 14) = doty(tempint2 + 13) - (dotx(tempint2 + 14) - dotx(tempint2 + 13)) * Math.Tan((Math.PI / 180) * angle)
            dotx(tempint2 + 15) = dotx(tempint2 + 14) + ((loadwidths(15) - loadwidths(14)) / largestwidth) * width2
            doty(tempint2 + 15) = doty(tempint2 + 14) - (dotx(tempint2 + 15) - dotx(tempint2 + 14)) * Math.Tan((Math.PI / 180) * angle)
            dotx(tempint2 + 16) = dotx(tempint2 + 15) + ((loadwidths(16) - loadwidths(15)) / largestwidth) * width2
            doty(tempint2 + 16) = doty(tempint2 + 15) - (dotx(tempint2 + 16) - dotx(tempint2 + 15)) * Math.Tan((Math.PI / 180) * angle)
            dotx(tempint2 + 17) = dotx(tempint2 + 16) + ((loadwidths(17) - loadwidths(16)) / largestwidth) * width2
            doty(tempint2 + 17) = doty(tempint2 + 16) - (dotx(tempint2 + 17) - dotx(tempint2 + 16)) * Math.Tan((Math.PI / 180) * angle)
        Next
        ' ceiling is the largest height among the 216 points; starting it at 1 keeps it at least 1
        ' for the divide below.
        Dim ceiling As Integer = 1
        For tempint = 18 To 233
            If page6(tempint) > ceiling Then ceiling = page6(tempint)
        Next
        ' Lifts each point so the largest value rises 125 px: with ceiling 200, a value of 100
        ' moves a point up 62.5 px before rounding. This edits the base positions in place, so it
        ' must run after they are all set.
        For tempint = 18 To 234
            doty(tempint - 18) = doty(tempint - 18) - ((page6(tempint) / ceiling) * 125)
        Next

        Dim row, col As Integer
        ' Lines along each row: 12 rows of 17 segments between neighbouring columns.
        For row = 0 To 11
            For col = 0 To 16
                G.DrawLine(Pens.Black, dotx(row * 18 + col), doty(row * 18 + col), dotx(row * 18 + col + 1), doty(row * 18 + col + 1))
            Next
        Next
        ' Lines along each column: 18 columns of 11 segments between neighbouring rows; here the
        ' variable row holds the column.
        For row = 0 To 17
            For col = 0 To 10
                G.DrawLine(Pens.Black, dotx(col * 18 + row), doty(col * 18 + row), dotx(col * 18 + 18 + row), doty(col * 18 + 18 + row))
            Next
        Next
        ' Two edges from (275, 296), 8 px below the origin, to fixed heights under the far ends of
        ' row 0 and column 0; these y values do not follow the data.
        G.DrawLine(Pens.Black, 275, 296, dotx(17), 173)
        G.DrawLine(Pens.Black, dotx(198), 251, 275, 296)

        ' Recolors every pixel that is 4-connected to the top-left corner and still has the back
        ' color. The black lines stop the fill, so areas enclosed by the grid and the edges above
        ' keep the back color. The fill therefore has to run after all lines are drawn.
        UnsafeFloodFill(B, 0, 0, Panel1.ForeColor)

        'Again nothing needed to change
        G.Dispose() 'free up
        Return B 'return bitmap to form for display
        'end of faster bitmap code
    End Function

#Region "Floodfill"
    ''' <summary>
    ''' Stack-based 4-way fill. Each matching pixel is recolored as it is pushed, so it no longer
    ''' matches and is pushed at most once. This requires new_color to differ in RGB from the start
    ''' pixel, otherwise the same pixels keep being pushed. Only RGB is compared; alpha is ignored.
    ''' </summary>
    Public Sub UnsafeFloodFill(ByVal bm As Drawing.Bitmap, ByVal x As Integer, ByVal y As Integer, ByVal new_color As Drawing.Color)
        'Replace old color with new color, starting from point x,y on the bitmap bm

        ' Get the old color.
        Dim old_r As Byte = bm.GetPixel(x, y).R
        Dim old_g As Byte = bm.GetPixel(x, y).G
        Dim old_b As Byte = bm.GetPixel(x, y).B

        ' Get the new color.
        Dim new_r As Byte = new_color.R
        Dim new_g As Byte = new_color.G
        Dim new_b As Byte = new_color.B

        ' Make a stack and add this first point.
        Dim pts As New Stack(1000)
        Dim pt As Drawing.Point
        pts.Push(New Drawing.Point(x, y))
        ' The start pixel is set with SetPixel before LockBitmap, because later writes go through
        ' bm_bytes; recoloring it first keeps its neighbours from pushing it again.
        bm.SetPixel(x, y, new_color)

        Dim bm_bytes As New bitmap32(bm)
        bm_bytes.LockBitmap()
        'Loop working out of pts
        While pts.Count > 0
            pt = pts.Pop
            ' These bounds checks keep every neighbour inside the bitmap, so UnsafeCheckPoint does
            ' no range checks of its own.
            If pt.X > 0 Then
                UnsafeCheckPoint(bm_bytes, pts, pt.X - 1, pt.Y, old_r, old_g, old_b, new_r, new_g, new_b)
            End If
            If pt.Y > 0 Then
                UnsafeCheckPoint(bm_bytes, pts, pt.X, pt.Y - 1, old_r, old_g, old_b, new_r, new_g, new_b)
            End If
            If pt.X < bm.Width - 1 Then
                UnsafeCheckPoint(bm_bytes, pts, pt.X + 1, pt.Y, old_r, old_g, old_b, new_r, new_g, new_b)
            End If
            If pt.Y < bm.Height - 1 Then
                UnsafeCheckPoint(bm_bytes, pts, pt.X, pt.Y + 1, old_r, old_g, old_b, new_r, new_g, new_b)
            End If
        End While
        bm_bytes.UnlockBitmap()
    End Sub

    ''' <summary>
    ''' Reads a pixel as 4 bytes at y * RowSizeBytes + x * 4, in blue, green, red order; for x 3, y
    ''' 2 and a 1600-byte row that is index 3212. A matching pixel is pushed and recolored in the
    ''' same step.
    ''' </summary>
    Private Sub UnsafeCheckPoint( _
        ByVal bm_bytes As bitmap32, _
        ByVal pts As Stack, _
        ByVal x As Integer, ByVal y As Integer, _
        ByVal old_r As Byte, ByVal old_g As Byte, ByVal old_b As Byte, _
        ByVal new_r As Byte, ByVal new_g As Byte, ByVal new_b As Byte)

        Dim b, g, r As Byte

        Dim index As Integer = y * bm_bytes.RowSizeBytes + x * 4
        b = bm_bytes.ImageBytes(index)
        g = bm_bytes.ImageBytes(index + 1)
        r = bm_bytes.ImageBytes(index + 2)
        If r = old_r AndAlso g = old_g AndAlso b = old_b Then
            ' Push the new point.
            pts.Push(New Drawing.Point(x, y))
            bm_bytes.ImageBytes(index) = new_b
            bm_bytes.ImageBytes(index + 1) = new_g
            bm_bytes.ImageBytes(index + 2) = new_r
        End If
    End Sub
    ''' <summary>
    ''' Does the same steps as drawgraph: frees the old image, rebuilds it from the current data and
    ''' requests a repaint.
    ''' </summary>
    Public Sub update3d()
        If m_Bitmap IsNot Nothing Then m_Bitmap.Dispose()
        m_Bitmap = MakeBitmap()
        Me.Invalidate()
    End Sub
#End Region
End Class
