''' <summary>
''' Plots a 44-point line graph built from the differences between consecutive entries of gaps, and
''' refreshes it on a timer. Load seeds arX and arY with zeros, renders a first flat graph into bmp,
''' wraps it in mybrush5 and starts tracer on a background thread. Every 80 ms tracer queues
''' updatedisplay onto the UI thread. updatedisplay rebuilds arY, renders a new bitmap and brush,
''' and invalidates Panel200 so that its Paint handler fills the panel with the brush. ClosedIt and
''' GetTT are raised on leave and enter, on pause and play, and on close.
''' </summary>
Public Class Form8

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Event ClosedIt()
    Public Event GetTT()


    Private t As System.Threading.Thread
    Private Sub Form8_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Both lists get 44 zeros so that updatedisplay can assign indices 0 to 43 directly,
        ' because assigning at or past Count would throw.
        Dim z As Integer
        z = 0
        Do
            arX.Add(0)
            arY.Add(0)
            z = z + 1
        Loop Until z = 44

        'Graph Constructor
        Dim graph As New LineGraph
        graph.logstart = 0
        graph.zoom = 0
        graph.Height = Panel200.Height
        graph.Width = Panel200.Width
        graph.XSlice = 10
        graph.YSlice = 2.5
        graph.InitializeGraph()
        'These methods only apply if you want to use custom variable data
        graph.XAxis = arX
        graph.YAxis = arY
        graph.mult = 1
        graph.CreateGraph(System.Drawing.Color.CadetBlue)
        bmp = graph.GetGraph()
        ' drawthegraph paints the panel by filling it with this brush, so the brush must exist
        ' before the first Paint.
        mybrush5 = New System.Drawing.TextureBrush(bmp)
        Panel200.Invalidate()

        RaiseEvent GetTT()
        t = New System.Threading.Thread(AddressOf tracer)
        ' As a background thread it does not keep the process alive after the form is gone.
        t.IsBackground = True
        t.Start()

    End Sub

    Private Sub drawthegraph(ByVal g As Graphics)
        'This method will actually draw the bitmap that is generated above
        g.FillRectangle(mybrush5, New Rectangle(0, 0, Panel200.Width, Panel200.Height))
    End Sub

    Private Sub graph_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel200.Paint
        drawthegraph(e.Graphics)
    End Sub

    ''' <summary>
    ''' Leaving the form raises ClosedIt and disables Button2, but paused and the button text are
    ''' left as they were.
    ''' </summary>
    Private Sub Form8_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
        RaiseEvent ClosedIt()
        Button2.Enabled = False
    End Sub

    Private Sub Form8_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Enter
        RaiseEvent GetTT()
        Button2.Enabled = True
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Only the raised event and the button label change here; the display thread keeps ticking
        ' either way, and redraws depend only on ttres.
        If paused = False Then
            RaiseEvent ClosedIt()
            Button2.Text = "Play"
            paused = True
        Else
            RaiseEvent GetTT()
            Button2.Text = "Pause"
            paused = False
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' ClosedIt is raised before Close so handlers see it while the form still exists.
        RaiseEvent ClosedIt()
        Close()
    End Sub
    Dim paused As Boolean = False


    ''' <summary>
    ''' Sleeps 80 ms and then queues updatedisplay with BeginInvoke, so the lists and controls are
    ''' only touched on the UI thread. Any exception, such as one from BeginInvoke once the handle
    ''' is gone, leaves the loop through the empty Catch and ends the thread.
    ''' </summary>
    Public Sub tracer()
        Try
            Dim updateit As New MethodInvoker(AddressOf updatedisplay)
            Do While (1)
                System.Threading.Thread.Sleep(80)
                Me.BeginInvoke(updateit)
            Loop
        Catch
        End Try
    End Sub


    Private Sub updatedisplay()

        ' When ttres is not 1, nothing changes and the last bitmap stays on screen.
        If ttres = 1 Then

            'Draw the bar graph
            TextBox2.Text = (CDbl(gaps(1)) - CDbl(gaps(0))) * 8
            arY(5) = (CDbl(gaps(1)) - CDbl(gaps(0))) / 6
            arY(6) = (CDbl(gaps(2)) - CDbl(gaps(1))) / 6
            arY(7) = (CDbl(gaps(3)) - CDbl(gaps(2))) / 6
            arY(8) = (CDbl(gaps(4)) - CDbl(gaps(3))) / 6
            arY(9) = (CDbl(gaps(5)) - CDbl(gaps(4))) / 6
            arY(10) = (CDbl(gaps(6)) - CDbl(gaps(5))) / 6
            arY(11) = (CDbl(gaps(7)) - CDbl(gaps(6))) / 6
            arY(12) = (CDbl(gaps(8)) - CDbl(gaps(7))) / 6
            arY(13) = (CDbl(gaps(9)) - CDbl(gaps(8))) / 6
            arY(14) = (CDbl(gaps(10)) - CDbl(gaps(9))) / 6
            arY(15) = (CDbl(gaps(11)) - CDbl(gaps(10))) / 6
            arY(16) = (CDbl(gaps(12)) - CDbl(gaps(11))) / 6
            arY(17) = (CDbl(gaps(13)) - CDbl(gaps(12))) / 6
            arY(18) = (CDbl(gaps(14)) - CDbl(gaps(13))) / 6
            arY(19) = (CDbl(gaps(15)) - CDbl(gaps(14))) / 6
            arY(20) = (CDbl(gaps(16)) - CDbl(gaps(15))) / 6
            arY(21) = (CDbl(gaps(17)) - CDbl(gaps(16))) / 6
            arY(22) = (CDbl(gaps(18)) - CDbl(gaps(17))) / 6
            arY(23) = (CDbl(gaps(19)) - CDbl(gaps(18))) / 6
            arY(24) = (CDbl(gaps(20)) - CDbl(gaps(19))) / 6
            arY(25) = (CDbl(gaps(21)) - CDbl(gaps(20))) / 6
            arY(26) = (CDbl(gaps(22)) - CDbl(gaps(21))) / 6
            arY(27) = (CDbl(gaps(23)) - CDbl(gaps(22))) / 6
            arY(28) = (CDbl(gaps(24)) - CDbl(gaps(23))) / 6
            arY(29) = (CDbl(gaps(25)) - CDbl(gaps(24))) / 6
            arY(30) = (CDbl(gaps(26)) - CDbl(gaps(25))) / 6
            arY(31) = (CDbl(gaps(27)) - CDbl(gaps(26))) / 6
            arY(32) = (CDbl(gaps(28)) - CDbl(gaps(27))) / 6
            arY(33) = (CDbl(gaps(29)) - CDbl(gaps(28))) / 6
            arY(34) = (CDbl(gaps(30)) - CDbl(gaps(29))) / 6
            arY(35) = (CDbl(gaps(31)) - CDbl(gaps(30))) / 6
            arY(36) = (CDbl(gaps(32)) - CDbl(gaps(31))) / 6
            arY(37) = (CDbl(gaps(33)) - CDbl(gaps(32))) / 6
            arY(38) = (CDbl(gaps(34)) - CDbl(gaps(33))) / 6
            ' The last bar wraps from gaps(34) back to gaps(0), closing the cycle of 35 entries.
            ' For example, gaps(34)=100 and gaps(0)=10 gives -15, which the loop below clamps to
            ' 0.
            arY(39) = (CDbl(gaps(0)) - CDbl(gaps(34))) / 6

            TextBox1.Text = sensorrejections

            ' Indices 40 to 43 repeat 5 to 8, and indices 0 to 4 repeat 35 to 39, so each edge of
            ' the plot continues the cycle from the opposite end.
            arY(40) = arY(5)
            arY(41) = arY(6)
            arY(42) = arY(7)
            arY(43) = arY(8)

            arY(4) = arY(39)
            arY(3) = arY(38)
            arY(2) = arY(37)
            arY(1) = arY(36)
            arY(0) = arY(35)

            Dim pop As Integer
            pop = 0
            ' Each X is set to its own index, and negative Y values become 0. The padded copies
            ' are clamped the same way as their sources.
            Do
                arX(pop) = pop
                If arY(pop) < 0 Then
                    arY(pop) = 0
                End If
                pop = pop + 1
            Loop Until pop = 44

            'Graph Constructor
            Dim graph As New LineGraph
            graph.logstart = 0
            graph.zoom = 0
            graph.Height = Panel200.Height
            graph.Width = Panel200.Width
            graph.XSlice = 10
            graph.YSlice = 2.5
            graph.InitializeGraph()
            'These methods only apply if you want to use custom variable data
            graph.XAxis = arX
            graph.YAxis = arY
            graph.mult = 1
            graph.CreateGraph(System.Drawing.Color.CadetBlue)
            ' A new bitmap and brush are made every tick, so the previous pair is disposed here.
            ' Paint also runs on the UI thread, so it cannot see the disposed brush before the new
            ' one is assigned.
            If bmp IsNot Nothing Then bmp.Dispose()
            If mybrush5 IsNot Nothing Then mybrush5.Dispose()
            bmp = graph.GetGraph()
            mybrush5 = New System.Drawing.TextureBrush(bmp)
            Panel200.Invalidate()

        End If

    End Sub
    Private mybrush5 As System.Drawing.TextureBrush    'Declare a brush object
    Private bmp As System.Drawing.Bitmap              'A bitmap object for the brush
    Dim arX As New ArrayList
    Dim arY As New ArrayList

End Class
