''' <summary>
''' Oxygen sensing > Target AFR map: spark2form's editor on the 18 x 14 target table in page8,
''' AFR = 10 + value * 0.0392 shown to one decimal (10.0 - 20.0), with targetafr3d as its 3D view.
''' </summary>
Public Class afrtargetmap
    Inherits spark2form

    Public Sub New()
        MyBase.New()
        sparkpage = page8
        lowest = 10
        highest = 20
        stepsize = 0.1
        rangemessage = "Target AFR must be 10.0 to 20.0"
        Text = "Target AFR Map"
    End Sub

    Protected Overrides Function cellvalue(ByVal value As Integer) As Double
        Return 10 + value * 0.0392
    End Function

    ''' <summary>
    ''' One byte is 0.0392 AFR, finer than the one decimal shown: a cell that still shows its stored
    ''' byte keeps it.
    ''' </summary>
    Protected Overrides Function pagebyte(ByVal value As Double, ByVal stored As Integer) As Integer
        If value.ToString("n1") = cellvalue(stored).ToString("n1") Then Return stored
        Return CInt((value - 10) / 0.0392)
    End Function

    Protected Overrides Function new3d() As Form
        Dim view As New targetafr3d
        AddHandler view.closedform, AddressOf closed3dfuel2
        AddHandler view.keypressed, AddressOf kp3dfuel2
        Return view
    End Function
End Class
