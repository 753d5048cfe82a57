''' <summary>
''' View > ECU status: each status flag of the ECU as a lamp, refreshed five times a second.
''' </summary>
Public Class StatusBits
    Public Event closedform()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        showlamp(TextBox1, cranking)
        showlamp(TextBox2, aseactive)
        showlamp(TextBox3, accelerating)
        showlamp(TextBox4, clidle)
        showlamp(TextBox5, fanactive)
        showlamp(TextBox6, shift)
        showlamp(TextBox7, secondarymaps)
        showlamp(TextBox8, mapmode)
        showlamp(TextBox9, stagedactive)
        showlamp(TextBox10, closedthrottleactive)
        showlamp(TextBox11, openthrottleactive)
        showlamp(TextBox12, airconactive)
        showlamp(TextBox13, altitudeactive)
        showlamp(TextBox14, gotsensora)
        showlamp(TextBox15, gotsensorb)
        showlamp(TextBox16, sdcardfound)
        showlamp(TextBox17, SDloggingstatus)
        showlamp(TextBox18, aircooled)
    End Sub
End Class
