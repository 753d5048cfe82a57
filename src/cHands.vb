Imports System.Drawing.Drawing2D

''' <summary>
''' A gauge needle. Callers add its outline to Path pointing straight up from the pivot; setAngle
''' turns it to an angle in degrees clockwise from three o'clock, GDI+'s own convention, so 135
''' points to the bottom left, 270 straight up and 405 to the bottom right. Each call replaces the
''' angle before, so a repaint can give the reading again without the turns adding up.
''' </summary>
Public Class cHands
    Public Path As New GraphicsPath
    Public filled As Boolean
    Private turn As New Matrix

    Public Sub setAngle(ByVal angle As Double, ByVal center As PointF)
        turn = New Matrix
        turn.RotateAt(CSng(angle - 270), center)
    End Sub

    Public Sub draw(ByVal g As Graphics)
        Dim needle As GraphicsPath = CType(Path.Clone, GraphicsPath)
        needle.Transform(turn)
        If filled Then
            g.FillPath(Brushes.Red, needle)
        Else
            g.DrawPath(Pens.Red, needle)
        End If
    End Sub
End Class
