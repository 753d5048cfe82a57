' Shows two round gauges and four status boxes that a background thread refreshes about every 65
' ms. The thread never touches controls itself: it queues UpdateRPM and UpdateLoad onto the UI
' thread, which repaint the gauges and set the boxes from shared flags. Each Paint handler draws a
' face, then turns a needle to an angle worked out from the shared tps or rpm value at that
' moment. The needles must be built in Load before the thread starts.
Imports System.Threading
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports Injection_Tuner.Module1
Imports Injection_Tuner.cHands


Public Class running
    Inherits System.Windows.Forms.Form

    Dim handSecond As New cHands()  'second hand
    Dim telltale As New cHands()  'second hand
    Dim handMap As New cHands()   'minute hand
    Dim handVolts As New cHands()  'minute hand
    Dim handPW As New cHands()
    Dim handDuty As New cHands()
    Dim center = New PointF(150, 150)
    Dim center2 = New PointF(100, 100)
    ''' <summary>
    ''' The program's folder, the application domain's base directory.
    ''' </summary>
    Dim path As String = AppDomain.CurrentDomain.BaseDirectory
    ''' <summary>
    ''' Both texture brushes are loaded once, when the form is built, from the images folder under
    ''' the base directory. Every paint reuses them.
    ''' </summary>
    Dim revsface As New TextureBrush(New Bitmap(path & "/images/rpmface.gif"))
    Dim rpmbezel As New TextureBrush(New Bitmap(path & "/images/largebezel.jpg"))
    Dim t As System.Threading.Thread
    Dim t2 As System.Threading.Thread
    Public Event closedform()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Needle outlines use the 300x300 gauge space. The tip at (150,30) is 120 units above the
    ''' pivot (150,150) passed to setAngle, and the tail runs past the pivot to y 165.
    ''' </summary>
    Private Sub running_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        'RPM AND MAP HAND
        Dim pointsrpm As Point() = { _
          New Point(148, 40), _
          New Point(150, 30), _
          New Point(152, 40), _
          New Point(152, 165), _
           New Point(148, 165), _
           New Point(148, 40) _
        }

        'VOLT HAND
        Dim pointsvolts As Point() = { _
          New Point(97, 130), _
          New Point(97, 100), _
          New Point(100, 30), _
          New Point(103, 100), _
           New Point(103, 130), _
           New Point(97, 130) _
        }

        'GRIP HAND
        Dim pointgrip As Point() = { _
         New Point(147, 140), _
         New Point(150, 40), _
         New Point(153, 140), _
         New Point(147, 140) _
       }

        'DUTY HAND
        Dim pointsduty As Point() = { _
          New Point(97, 130), _
          New Point(97, 100), _
          New Point(100, 30), _
          New Point(103, 100), _
           New Point(103, 130), _
           New Point(97, 130) _
        }

        'PW HAND
        Dim pointspw As Point() = { _
          New Point(97, 130), _
          New Point(97, 100), _
          New Point(100, 30), _
          New Point(103, 100), _
           New Point(103, 130), _
           New Point(97, 130) _
        }

        ' The RPM needle and the load needle share one outline and are both filled.
        handSecond.Path.AddLines(pointsrpm)
        handSecond.filled = True

        telltale.Path.AddLines(pointgrip)
        telltale.filled = False

        handMap.Path.AddLines(pointsrpm)
        handMap.filled = True

        handVolts.Path.AddLines(pointsvolts)
        handVolts.filled = True

        handDuty.Path.AddLines(pointsduty)
        handDuty.filled = True

        Me.handPW.Path.AddLines(pointspw)
        handPW.filled = True


        ' A background thread does not keep the process alive once the form is gone.
        t = New Thread(AddressOf Me.tracer)
        t.IsBackground = True
        t.Start()
        ' The start equals the text length, so the caret goes to the end with nothing selected.
        TextBox1.Select(TextBox1.Text.Length, TextBox1.Text.Length)
    End Sub
    ''' <summary>
    ''' Loops until an exception occurs, for example BeginInvoke after the form's handle is
    ''' destroyed. The empty Catch then ends the thread silently. BeginInvoke queues each update
    ''' without waiting, so a slow paint does not stall the timer.
    ''' </summary>
    Public Sub tracer()
        Try
            Dim invrpm As New MethodInvoker(AddressOf UpdateRPM)
            Dim invgrip As New MethodInvoker(AddressOf UpdateLoad)
            Dim invtext As New MethodInvoker(AddressOf Updatetext)
            While 1 <> 0
                Thread.Sleep(65)
                Me.BeginInvoke(invrpm)
                Me.BeginInvoke(invgrip)
                Me.BeginInvoke(invtext)
            End While

        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Invalidating clock2 makes its Paint redraw the needle from the current rpm. Each box shows
    ''' an active or inactive text and colour for its flag.
    ''' </summary>
    Private Sub UpdateRPM()
        clock2.Invalidate()
        If gotsensora Then
            TextBox1.Text = "Active"
            TextBox1.BackColor = Color.FromArgb(255, 160, 122)
        Else
            TextBox1.Text = "No signal"
            TextBox1.BackColor = Color.White
        End If

        If gotsensorb Then
            TextBox2.Text = "Active"
            TextBox2.BackColor = Color.FromArgb(255, 160, 122)
        Else
            TextBox2.Text = "No signal"
            TextBox2.BackColor = Color.White
        End If

        If closedthrottleactive Then
            TextBox3.Text = "On"
            TextBox3.BackColor = Color.FromArgb(255, 160, 122)
        Else
            TextBox3.Text = "Off"
            TextBox3.BackColor = Color.White
        End If

        If openthrottleactive Then
            TextBox4.Text = "On"
            TextBox4.BackColor = Color.FromArgb(255, 160, 122)
        Else
            TextBox4.Text = "Off"
            TextBox4.BackColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' Invalidating clock makes clock_Paint redraw from the current tps.
    ''' </summary>
    Private Sub UpdateLoad()
        clock.Invalidate()


    End Sub
    Private Sub Updatetext()

    End Sub

    ''' <summary>
    ''' Layers are drawn from back to front, all centred on (150,150): a 290-wide bezel, a black
    ''' band from 23, the face from 26, then a 30-wide hub and a darker 26-wide inset. drawFace2 is
    ''' the same except for the face brush.
    ''' </summary>
    Private Sub drawFace(ByVal g As Graphics)

        g.FillEllipse(rpmbezel, New Rectangle(5, 5, 290, 290))
        g.FillEllipse(Brushes.Black, New Rectangle(23, 23, 254, 254))
        g.FillEllipse(loadface, New Rectangle(26, 26, 248, 248))

        'Draw the center of the clock.
        g.FillEllipse(Brushes.DarkSlateGray, New Rectangle(135, 135, 30, 30))
        Dim brush2 As New SolidBrush(Color.FromArgb(255, 10, 10, 10))
        g.FillEllipse(brush2, New Rectangle(137, 137, 26, 26))
        brush2.Dispose()
    End Sub

    Private Sub drawFace2(ByVal g As Graphics)


        g.FillEllipse(rpmbezel, New Rectangle(5, 5, 290, 290))
        g.FillEllipse(Brushes.Black, New Rectangle(23, 23, 254, 254))
        g.FillEllipse(revsface, New Rectangle(26, 26, 248, 248))


        'Draw the center of the clock.
        g.FillEllipse(Brushes.DarkSlateGray, New Rectangle(135, 135, 30, 30))
        Dim brush2 As New SolidBrush(Color.FromArgb(255, 10, 10, 10))
        g.FillEllipse(brush2, New Rectangle(137, 137, 26, 26))
        brush2.Dispose()

    End Sub
    Private Sub clock_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles clock.Paint
        drawFace(e.Graphics)

        ' tps 0 gives 135, tps 50 gives 270 and tps 100 gives 405, so 0 to 100 spans 270 from the
        ' starting position.
        handSecond.setAngle(135 + 2.7 * tps, center)
        handSecond.draw(e.Graphics)

    End Sub
    Private Sub clock2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles clock2.Paint
        drawFace2(e.Graphics)

        ' rpm 5000 gives 135 + 135 = 270 and rpm 10000 gives 405, the same 270 span as the load
        ' gauge, across 0 to 10000.
        handMap.setAngle(135 + 1.35 * rpm / 50, center)
        handMap.draw(e.Graphics)

    End Sub
End Class
