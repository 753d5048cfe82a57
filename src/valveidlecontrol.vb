''' <summary>
''' Idle control > Idle valve closed loop: closed-loop idle speed on or off, page3(93), the band
''' either side of the target idle speed it leaves alone, page3(94) in 10 rpm steps, and how
''' strongly the valve corrects, page3(95) in half percent of duty per 100 rpm.
''' </summary>
Public Class valveidlecontrol
    Public Event Burn()
    Public Event closedform()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub valveidlecontrol_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CheckBox1.Checked = (page3(93) = 1)
        TextBox1.Text = page3(94) * 10
        TextBox2.Text = (page3(95) * 0.5).ToString("0.0")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If savesettings() Then RaiseEvent Burn()
    End Sub

    ''' <summary>
    ''' Checks every value before any is written back, so a refused value leaves the page as it was and
    ''' nothing is sent.
    ''' </summary>
    Private Function savesettings() As Boolean
        Try
            Dim value1 As Integer = pagevalue(TextBox1.Text, 0, 10)
            Dim value2 As Integer = pagevalue(TextBox2.Text, 0, 0.5)
            If CheckBox1.Checked Then page3(93) = 1 Else page3(93) = 0
            page3(94) = value1
            page3(95) = value2
            Return True
        Catch
            MsgBox("The band must be 0 - 2550 rpm and the correction 0 - 127.5 %")
            Return False
        End Try
    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        showlamp(TextBox3, clidle)
        TextBox4.Text = idleduty.ToString("0.0")
    End Sub
End Class
