''' <summary>
''' Atmospheric correction > Sensor failure modes: the values the ECU uses when a sensor fails,
''' coolant page3(42) and air page3(43) as value - 55 degrees C, throttle page3(44) in half percent
''' steps.
''' </summary>
Public Class sensorfailure
    Public Event Write()
    Public Event Burn()
    Public Event closedsensorfailure()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub sensorfailure_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = page3(42) - 55
        TextBox2.Text = page3(43) - 55
        TextBox3.Text = (page3(44) * 0.5).ToString("0.0")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If savesettings() Then RaiseEvent Write()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If savesettings() Then RaiseEvent Burn()
    End Sub

    ''' <summary>
    ''' Checks every value before any is written back, so a refused value leaves the page as it was and
    ''' nothing is sent.
    ''' </summary>
    Private Function savesettings() As Boolean
        Try
            Dim value1 As Integer = pagevalue(TextBox1.Text, -55, 1)
            Dim value2 As Integer = pagevalue(TextBox2.Text, -55, 1)
            Dim value3 As Integer = pagevalue(TextBox3.Text, 0, 0.5)
            page3(42) = value1
            page3(43) = value2
            page3(44) = value3
            Return True
        Catch
            MsgBox("Temperatures must be -55 - 200 °C and the throttle 0 - 127.5 %")
            Return False
        End Try
    End Function
End Class
