''' <summary>
''' View > Output data: the live outputs of the ECU, refreshed five times a second.
''' </summary>
Public Class outputstext
    Public Event closedform()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        TextBox1.Text = pulsewidth.ToString("0.000")
        TextBox2.Text = pulsewidth2.ToString("0.000")
        TextBox3.Text = injopentime.ToString("0.000")
        TextBox4.Text = advance.ToString("0.0")
        TextBox5.Text = dwell.ToString("0.00")
        TextBox6.Text = idleduty.ToString("0.0")
        TextBox7.Text = duty1.ToString("0.0") & " / " & duty2.ToString("0.0")
    End Sub
End Class
