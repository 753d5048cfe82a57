Public Class Form5

    ''' <summary>
    ''' Raised from Dispose, so the owner hears of it whenever the form is disposed.
    ''' </summary>
    Public Event ClosedIt()
    Dim handIT As New cHands
    'with all of the pictures we are using, we will only need 1 center
    Dim center2 As Object = New PointF(100, 100)
    Dim path As String = AppDomain.CurrentDomain.BaseDirectory
    ''' <summary>
    ''' Bitmaps load when the form is constructed; a missing image file throws then.
    ''' </summary>
    Dim itface As TextureBrush = New TextureBrush(New Bitmap(path & "/images/pwface.jpg"))
    Dim smallbezel As TextureBrush = New TextureBrush(New Bitmap(path & "/images/smallbezel.jpg"))

    Private Sub Form5_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Do the init stuff here
        Dim pArray(5) As Point
        ' Needle outline around pivot (100,100), the centre of the 200x200 picture box, tip at
        ' (100,30).
        pArray(0) = New Point(97, 130)   'the first point
        pArray(1) = New Point(97, 100)
        pArray(2) = New Point(100, 30)
        pArray(3) = New Point(103, 100)
        pArray(4) = New Point(103, 130)
        ' Repeats the first point to close the outline.
        pArray(5) = New Point(97, 130)

        'add all lines to path
        handIT.Path.AddLines(pArray)
        'set filled = true
        handIT.filled = True

    End Sub


    Private Sub drawFace5(ByVal g As Graphics)
        ' Each fill covers the previous, giving bezel, black ring, face, then hub.
        g.FillEllipse(smallbezel, New Rectangle(3, 3, 194, 194))
        g.FillEllipse(Brushes.Black, New Rectangle(20, 20, 160, 160))
        g.FillEllipse(itface, New Rectangle(23, 23, 154, 154))
        g.FillEllipse(Brushes.Black, New Rectangle(90, 90, 20, 20))
        g.FillEllipse(Brushes.Gainsboro, New Rectangle(92, 92, 16, 16))

        Return
    End Sub

    ''' <summary>
    ''' Angle is 135 plus 1.35 per pulse width unit: 0 gives 135, 100 gives 270. Face is drawn
    ''' before the needle so the needle stays on top.
    ''' </summary>
    Private Sub PW_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ITClock.Paint
        'draw the factory look
        drawFace5(e.Graphics)
        'we are puting the center of reference at 100 which is the center of the display so the needle will pivot with the center of the face graphic
        handIT.setAngle(CInt(135 + (pulsewidth * 1.35)), CType(center2, PointF))
        handIT.draw(e.Graphics)
    End Sub

End Class
