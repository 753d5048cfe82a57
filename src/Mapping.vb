''' <summary>
''' View > Mapping essentials: what tuning a map cell needs at a glance, refreshed five times a
''' second.
''' </summary>
Public Class Mapping
    Public Event closedform()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        TextBox1.Text = rpm.ToString("0")
        TextBox2.Text = tps.ToString("0.0")
        TextBox3.Text = rpmbin & ", " & loadbin
        TextBox4.Text = pulsewidth.ToString("0.000")
        TextBox5.Text = advance.ToString("0.0")
        TextBox6.Text = afr1.ToString("0.0") & " / " & oxytarget.ToString("0.0")
        TextBox7.Text = showtemp(coolant)
        TextBox8.Text = showtemp(airtemperature)
        showlamp(TextBox9, secondarymaps)
    End Sub
End Class
