''' <summary>
''' Diagnostics > Min / max outputs: the lowest and highest outputs seen since the ECU connected,
''' refreshed five times a second.
''' </summary>
Public Class DiagnosticsOut
    Public Event closedform()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        TextBox1.Text = pw1min.ToString("0.00") & " / " & pw1max.ToString("0.00")
        TextBox2.Text = pw2min.ToString("0.00") & " / " & pw2max.ToString("0.00")
        TextBox3.Text = duty1min & " / " & duty1max
        TextBox4.Text = duty2min & " / " & duty2max
        TextBox5.Text = advancemin & " / " & advancemax
    End Sub
End Class
