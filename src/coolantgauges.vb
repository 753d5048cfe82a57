' Draws two round dial gauges, one for coolant and one for air temperature, each as a textured
' face with a rotating hand. On load, both hands get the same needle outline and a background
' thread starts. Every 200 ms that thread marshals onto the UI thread and invalidates both gauge
' controls. Their Paint handlers then redraw the face and set the hand angle from the current
' coolant or air temperature value.
Imports System.Threading

Partial Public Class coolantgauges
    Dim path As String = AppDomain.CurrentDomain.BaseDirectory
    Dim handcoolantgauges1 As New cHands
    Dim handcoolantgauges2 As New cHands
    ''' <summary>
    ''' Pivot point of both hands; it matches the centre of every face ellipse on a 200 by 200
    ''' drawing area.
    ''' </summary>
    Dim center2 = New PointF(100, 100)
    Dim t As Thread
    Dim smallbezel As New TextureBrush(New Bitmap(path & "/images/smallbezel.jpg"))
    Dim coolantface As New TextureBrush(New Bitmap(path & "/images/coolantface.jpg"))
    Dim airtempface As New TextureBrush(New Bitmap(path & "/images/airtempface.jpg"))

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub
    Private Sub coolantgauges_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Six points, because the last repeats the first to close the outline: a 6 px wide base
        ' from y 130 to 100, narrowing to a tip at (100, 30).
        Dim newpath(5) As Point 'triangular path makes alpha and airbrush effects work beautifully
        newpath(0) = New Point(Int(97), Int(100) + 30)
        newpath(1) = New Point(Int(97), 100)
        newpath(2) = New Point(Int(100), 30)
        newpath(3) = New Point(Int(103), 100)
        newpath(4) = New Point(Int(103), Int(100) + 30)
        newpath(5) = New Point(Int(97), Int(100) + 30)
        handcoolantgauges1.Path.AddLines(newpath)
        handcoolantgauges1.filled = True
        handcoolantgauges2.Path.AddLines(newpath)
        handcoolantgauges2.filled = True
        t = New Thread(AddressOf Me.tracer)
        ' As a background thread, the loop does not keep the process alive after the forms close.
        t.IsBackground = True
        t.Start()
    End Sub
    Public Sub tracer()
        ' Any exception, such as Invoke failing once the form is gone, ends the loop silently.
        Try
            Dim drawingdelegate1 As New MethodInvoker(AddressOf coolantgauges1g)
            Dim drawingdelegate2 As New MethodInvoker(AddressOf coolantgauges2g)
            While True
                Thread.Sleep(200)
                ' Invoke runs the delegate on the UI thread, because controls must not be touched
                ' from this worker thread.
                Me.Invoke(drawingdelegate1)
                Me.Invoke(drawingdelegate2)
            End While
        Catch

        End Try
    End Sub
    Private Sub coolantgauges1g()
        coolantgauge.Invalidate()
    End Sub
    Private Sub coolantgauges2g()
        airgauge.Invalidate()
    End Sub
    ''' <summary>
    ''' Each layer is centred on (100, 100): the 194 px bezel, a black 160 px ring, the 154 px face,
    ''' and a 20 px black hub with a 16 px grey cap.
    ''' </summary>
    Private Sub drawFace(ByVal g As Graphics)
        g.FillEllipse(smallbezel, New Rectangle(3, 3, 194, 194))
        g.FillEllipse(Brushes.Black, New Rectangle(20, 20, 160, 160))
        g.FillEllipse(coolantface, New Rectangle(23, 23, 154, 154))
        g.FillEllipse(Brushes.Black, New Rectangle(90, 90, 20, 20))
        g.FillEllipse(Brushes.Gainsboro, New Rectangle(92, 92, 16, 16))
    End Sub

    Private Sub drawFace2(ByVal g As Graphics)
        g.FillEllipse(smallbezel, New Rectangle(3, 3, 194, 194))
        g.FillEllipse(Brushes.Black, New Rectangle(20, 20, 160, 160))
        g.FillEllipse(airtempface, New Rectangle(23, 23, 154, 154))
        g.FillEllipse(Brushes.Black, New Rectangle(90, 90, 20, 20))
        g.FillEllipse(Brushes.Gainsboro, New Rectangle(92, 92, 16, 16))
    End Sub
    Private Sub coolantgauges1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles coolantgauge.Paint
        drawFace(e.Graphics)
        ' Negative readings pin the hand at the 135 degree start instead of rotating backwards.
        If coolant < 0 Then
            handcoolantgauges1.setAngle(135, center2)

        Else
            ' Each unit adds 2.7 degrees, so a reading of 50 gives 135 + 135 = 270 and a reading
            ' of 100 gives 405.
            handcoolantgauges1.setAngle(135 + 2.7 * coolant, center2)
        End If
        handcoolantgauges1.draw(e.Graphics)
    End Sub

    Private Sub coolantgauges2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles airgauge.Paint
        drawFace2(e.Graphics)
        If airtemperature < 0 Then
            handcoolantgauges2.setAngle(135, center2)

        Else
            handcoolantgauges2.setAngle(135 + 2.7 * airtemperature, center2)
        End If
        handcoolantgauges2.draw(e.Graphics)
    End Sub
    Public Event closedform()
End Class
