''' <summary>
''' View > Output graphics: the outputs over the last 20 seconds as lines, a point every quarter
''' second, drawn with LineGraph in the scales of the log viewer (advance shifted up by 20 as
''' there).
''' </summary>
Public Class AllOutputData
    Public Event closedform()
    Dim samples(3) As ArrayList
    Dim graph As TextureBrush

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        For i As Integer = 0 To 3
            samples(i) = New ArrayList
        Next
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        samples(0).Add(pulsewidth)
        samples(1).Add(advance + 20)
        samples(2).Add(idleduty)
        samples(3).Add(dwell)
        Dim times As New ArrayList
        For i As Integer = 0 To samples(0).Count - 1
            times.Add(i * 0.25)
        Next
        Dim lg As New LineGraph()
        lg.Width = Panel1.Width
        lg.Height = Panel1.Height
        lg.zoom = 2
        lg.InitializeGraph()
        lg.XAxis = times
        lg.YAxis = samples(0)
        lg.mult = 0.0408
        lg.CreateGraph(Color.Tomato)
        lg.XAxis = times
        lg.YAxis = samples(1)
        lg.mult = 0.175
        lg.CreateGraph(Color.Magenta)
        lg.XAxis = times
        lg.YAxis = samples(2)
        lg.mult = 0.25
        lg.CreateGraph(Color.DimGray)
        lg.XAxis = times
        lg.YAxis = samples(3)
        lg.mult = 0.0408
        lg.CreateGraph(Color.Blue)
        graph = New TextureBrush(lg.GetGraph())
        Panel1.Invalidate()
        ' 80 points at four a second fill the 20 seconds the graph shows.
        If samples(0).Count = 80 Then
            For i As Integer = 0 To 3
                samples(i).RemoveAt(0)
            Next
        End If
    End Sub

    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        If graph IsNot Nothing Then e.Graphics.FillRectangle(graph, 0, 0, Panel1.Width, Panel1.Height)
    End Sub
End Class
