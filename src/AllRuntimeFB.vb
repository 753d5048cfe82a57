''' <summary>
''' View > Feedback data: the oxygen feedback, the enrichments, the transient fuel and the
''' closed-loop idle, refreshed five times a second.
''' </summary>
Public Class AllRuntimeFB
    Public Event closedform()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        TextBox1.Text = oxyadjust.ToString("0.0")
        TextBox2.Text = afr1.ToString("0.0") & " / " & oxytarget.ToString("0.0")
        TextBox3.Text = airenrich.ToString("0")
        TextBox4.Text = coolantenrich.ToString("0")
        TextBox5.Text = deltaload.ToString("0")
        showlamp(TextBox6, accelerating)
        showlamp(TextBox7, clidle)
        TextBox8.Text = idleduty.ToString("0.0")
    End Sub
End Class
