''' <summary>
''' Oxygen sensing > Feedback settings: closed-loop feedback on or off, page3(47); the rpm window it
''' works in, page3(48) and page3(49) in 50 rpm steps; the highest load, page3(50), the most it may
''' correct, page3(51), and the correction per engine cycle, page3(52), in half percent steps.
''' </summary>
Public Class oxyfeedback
    Public Event burn()
    Public Event closedform()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub oxyfeedback_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CheckBox1.Checked = (page3(47) = 1)
        TextBox1.Text = page3(48) * 50
        TextBox2.Text = page3(49) * 50
        TextBox3.Text = (page3(50) * 0.5).ToString("0.0")
        TextBox4.Text = (page3(51) * 0.5).ToString("0.0")
        TextBox5.Text = (page3(52) * 0.5).ToString("0.0")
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
            Dim value1 As Integer = pagevalue(TextBox1.Text, 0, 50)
            Dim value2 As Integer = pagevalue(TextBox2.Text, 0, 50)
            Dim value3 As Integer = pagevalue(TextBox3.Text, 0, 0.5)
            Dim value4 As Integer = pagevalue(TextBox4.Text, 0, 0.5)
            Dim value5 As Integer = pagevalue(TextBox5.Text, 0, 0.5)
            If value1 > value2 Then Throw New ArgumentException()
            If CheckBox1.Checked Then page3(47) = 1 Else page3(47) = 0
            page3(48) = value1
            page3(49) = value2
            page3(50) = value3
            page3(51) = value4
            page3(52) = value5
            Return True
        Catch
            MsgBox("RPMs must be 0 - 12750 and rising, percentages 0 - 127.5")
            Return False
        End Try
    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        TextBox6.Text = oxyadjust.ToString("0.0")
        TextBox7.Text = oxytarget.ToString("0.0")
        TextBox8.Text = afr1.ToString("0.0")
    End Sub
End Class
