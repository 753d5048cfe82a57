''' <summary>
''' Idle control > Idle control settings: idle control on or off, page3(83), the target idle speed,
''' page3(84) in 50 rpm steps, and the engine cycles over which the idle valve falls back to its
''' idle position when the throttle closes, page3(85).
''' </summary>
Public Class idledecay
    Public Event Burn()
    Public Event closedform()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub idledecay_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CheckBox1.Checked = (page3(83) = 1)
        TextBox1.Text = page3(84) * 50
        TextBox2.Text = page3(85)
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
            Dim value1 As Integer = pagevalue(TextBox1.Text, 0, 50)
            Dim value2 As Integer = pagevalue(TextBox2.Text, 0, 1)
            If CheckBox1.Checked Then page3(83) = 1 Else page3(83) = 0
            page3(84) = value1
            page3(85) = value2
            Return True
        Catch
            MsgBox("The idle speed must be 0 - 12750 rpm and the fall back 0 - 255 cycles")
            Return False
        End Try
    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        TextBox3.Text = rpm.ToString("0")
        TextBox4.Text = idleduty.ToString("0.0")
    End Sub
End Class
