''' <summary>
''' Idle control > Idle valve warmup: the idle valve duty against coolant temperature, page3(86..91)
''' in half percent steps.
''' </summary>
Public Class pwmwarmup
    Public Event Write()
    Public Event Burn()
    Public Event closedform()
    Dim sitebox() As TextBox

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub pwmwarmup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sitebox = New TextBox() {TextBox1, TextBox2, TextBox3, TextBox4, TextBox5, TextBox6}
        For i As Integer = 0 To 5
            sitebox(i).Text = (page3(86 + i) * 0.5).ToString("0.0")
        Next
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
            Dim values(5) As Integer
            For i As Integer = 0 To 5
                values(i) = pagevalue(sitebox(i).Text, 0, 0.5)
            Next
            For i As Integer = 0 To 5
                page3(86 + i) = values(i)
            Next
            Return True
        Catch
            MsgBox("Idle valve duties must be 0 - 127.5 %")
            Return False
        End Try
    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        TextBox7.Text = showtemp(coolant)
        TextBox8.Text = idleduty.ToString("0.0")
    End Sub
End Class
