''' <summary>
''' View > Input data: the live inputs from the ECU, refreshed five times a second.
''' </summary>
Public Class AllRuntimeData
    Public Event closedform()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        TextBox1.Text = rpm.ToString("0")
        TextBox2.Text = tps.ToString("0.0") & " / " & tpsraw.ToString("0")
        TextBox3.Text = closedthrottle.ToString("0.0")
        TextBox4.Text = showtemp(coolant)
        TextBox5.Text = showtemp(airtemperature)
        TextBox6.Text = volts.ToString("0.0")
        TextBox7.Text = oxy1 & " / " & oxy2
        TextBox8.Text = afr1.ToString("0.0") & " / " & afr2.ToString("0.0")
        TextBox9.Text = rpmbin & ", " & loadbin
    End Sub
End Class
