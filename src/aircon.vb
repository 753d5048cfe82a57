''' <summary>
''' Inputs / Outputs > Air conditioning: the idle valve lift while the air conditioning is on,
''' page5(72) in half percent steps, and the engine speed, page5(73) in 50 rpm steps, and throttle,
''' page5(74) in half percent steps, above which the compressor is cut.
''' </summary>
Public Class aircon
    Public Event burn()
    Public Event closedform()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub aircon_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = (page5(72) * 0.5).ToString("0.0")
        TextBox2.Text = page5(73) * 50
        TextBox3.Text = (page5(74) * 0.5).ToString("0.0")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If savesettings() Then RaiseEvent burn()
    End Sub

    ''' <summary>
    ''' Checks every value before any is written back, so a refused value leaves the page as it was and
    ''' nothing is sent.
    ''' </summary>
    Private Function savesettings() As Boolean
        Try
            Dim value1 As Integer = pagevalue(TextBox1.Text, 0, 0.5)
            Dim value2 As Integer = pagevalue(TextBox2.Text, 0, 50)
            Dim value3 As Integer = pagevalue(TextBox3.Text, 0, 0.5)
            page5(72) = value1
            page5(73) = value2
            page5(74) = value3
            Return True
        Catch
            MsgBox("The lift and throttle must be 0 - 127.5 % and the speed 0 - 12750 rpm")
            Return False
        End Try
    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        showlamp(TextBox4, airconactive)
    End Sub
End Class
