''' <summary>
''' Ignition > Primary ignition map [F3]: spark2form's editor on page1, degrees = (value - 40) / 2,
''' with spark13d as its 3D view.
''' </summary>
Public Class Form4
    Inherits spark2form

    Public Sub New()
        MyBase.New()
        sparkpage = page1
        Text = "Primary Ignition Map - [F3]"
    End Sub

    Protected Overrides Function new3d() As Form
        Dim view As New spark13d
        AddHandler view.closedform, AddressOf closed3dfuel2
        AddHandler view.keypressed, AddressOf kp3dfuel2
        Return view
    End Function
End Class
