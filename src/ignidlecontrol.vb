''' <summary>
''' Idle control > Spark scatter idle control: idle held by moving the advance, on or off,
''' page3(102); the target speed, page3(103) in 50 rpm steps; the degrees per 100 rpm, page3(104),
''' and the most it may move, page3(105), in half degrees.
''' </summary>
Public Class ignidlecontrol
    Public Event Burn()
    Public Event closedform()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub ignidlecontrol_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CheckBox1.Checked = (page3(102) = 1)
        TextBox1.Text = page3(103) * 50
        TextBox2.Text = (page3(104) * 0.5).ToString("0.0")
        TextBox3.Text = (page3(105) * 0.5).ToString("0.0")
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
            Dim value2 As Integer = pagevalue(TextBox2.Text, 0, 0.5)
            Dim value3 As Integer = pagevalue(TextBox3.Text, 0, 0.5)
            If CheckBox1.Checked Then page3(102) = 1 Else page3(102) = 0
            page3(103) = value1
            page3(104) = value2
            page3(105) = value3
            Return True
        Catch
            MsgBox("The speed must be 0 - 12750 rpm and the degrees 0 - 127.5")
            Return False
        End Try
    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        TextBox4.Text = rpm.ToString("0")
        TextBox5.Text = advance.ToString("0.0")
    End Sub
End Class
