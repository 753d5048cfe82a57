' Draws a round gauge and keeps it current. Loading builds the needle shape and starts a
' background thread. Every 80 ms that thread marshals two updates onto the UI thread through
' Invoke: the text box shows afr1 to one decimal, and the gauge is invalidated so its Paint
' handler redraws the face and turns the needle to match afr1.
Imports System.Threading
Public Class afr
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Public Event closedform()
    ''' <summary>
    ''' The program's folder, the application domain's base directory.
    ''' </summary>
    Dim path As String = AppDomain.CurrentDomain.BaseDirectory
    Dim handafr1 As New cHands
    Dim handafr2 As New cHands
    Dim center2 = New PointF(100, 100)

    Dim t As Thread
    ''' <summary>
    ''' Both textures load from the images folder under the base directory when the form is
    ''' constructed, so a missing file makes construction fail.
    ''' </summary>
    Dim smallbezel As New TextureBrush(New Bitmap(path & "/images/smallbezel.jpg"))
    Dim afrface As New TextureBrush(New Bitmap(path & "/images/afr1face.gif"))


    Private Sub afr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'define handafr1 & 2 themselves
        Dim pts(5) As Point
        ' The closed outline is a thin needle from x 98 to 102 at y 110 up to a tip at (100, 25),
        ' passing over the pivot at center2 (100, 100).
        pts(0) = New Point(98, 110)
        pts(1) = New Point(98, 40)
        pts(2) = New Point(100, 25)
        pts(3) = New Point(102, 40)
        pts(4) = New Point(102, 110)
        pts(5) = New Point(98, 110)
        handafr1.Path.AddLines(pts)
        handafr1.filled = True

        handafr2.Path.AddLines(pts)
        handafr2.filled = True

        t = New Thread(AddressOf tracer)
        t.IsBackground = True
        t.Start()
    End Sub

    Sub tracer()
        Try
            Dim updateafr1txtdelegate As New MethodInvoker(AddressOf afr1txt)
            Dim updateafr1gdelegate As New MethodInvoker(AddressOf afr1g)

            ' The loop has no exit, and only an exception, such as Invoke failing once the form is
            ' gone, ends the thread.
            While 1 = 1

                Thread.Sleep(80)

                Me.Invoke(updateafr1txtdelegate)
                Me.Invoke(updateafr1gdelegate)
            End While
        Catch
        End Try
    End Sub

    Private Sub afr1txt()
        Me.TextBox1.Text = afr1.ToString("N1")
    End Sub
    Private Sub afr1g()
        Me.afr1gauge.Invalidate()
    End Sub
    Private Sub drawFace(ByVal g As Graphics)

        ' Every circle is centred on (100, 100), for example 3 + 194/2 = 100 and 90 + 20/2 = 100.
        g.FillEllipse(smallbezel, New Rectangle(3, 3, 194, 194))
        g.FillEllipse(Brushes.Black, New Rectangle(20, 20, 160, 160))
        g.FillEllipse(afrface, New Rectangle(23, 23, 154, 154))
        g.FillEllipse(Brushes.DarkSlateGray, New Rectangle(90, 90, 20, 20))
        Dim bsh As New SolidBrush(Color.FromArgb(255, 10, 10, 10))
        g.FillEllipse(bsh, New Rectangle(92, 92, 16, 16))
        bsh.Dispose()

    End Sub

    Private Sub afr1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles afr1gauge.Paint

        drawFace(e.Graphics)
        ' An afr1 of 10 gives 240 and each unit adds 24, so 14.5 gives 348.
        handafr1.setAngle(240 + (afr1 - 10) * 24, center2)
        handafr1.draw(e.Graphics)
    End Sub

    Private Sub afr2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        drawFace(e.Graphics)
        handafr2.setAngle(240 + (afr2 - 10) * 24, center2)
        handafr2.draw(e.Graphics)
    End Sub
End Class
