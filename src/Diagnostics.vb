''' <summary>
''' Diagnostics > ECU data: the ECU's identity and the causes of its last reset, refreshed five
''' times a second.
''' </summary>
Public Class Diagnostics
    Public Event closedform()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        TextBox1.Text = New String(numcyls).TrimEnd(Chr(0))
        TextBox2.Text = resetcauses.ToString("X2")
        showlamp(TextBox3, por = 1)
        showlamp(TextBox4, exr = 1)
        showlamp(TextBox5, bor = 1)
        showlamp(TextBox6, wdr = 1)
        showlamp(TextBox7, jtr = 1)
    End Sub
End Class
