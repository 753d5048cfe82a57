''' <summary>
''' Diagnostics > Min / max inputs: the lowest and highest inputs seen since the ECU connected,
''' refreshed five times a second.
''' </summary>
Public Class DiagnosticsIn
    Public Event closedform()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        TextBox1.Text = minrevs & " / " & maxrevs
        TextBox2.Text = closedthrottlemin & " / " & closedthrottlemax
        TextBox3.Text = wotthrottle.ToString
        TextBox4.Text = tpsmin & " / " & tpsmax
        TextBox5.Text = showtemp(coolantmin) & " / " & showtemp(coolantmax)
        TextBox6.Text = showtemp(airtemperaturemin) & " / " & showtemp(airtemperaturemax)
        TextBox7.Text = voltsmin.ToString("0.0") & " / " & voltsmax.ToString("0.0")
    End Sub
End Class
