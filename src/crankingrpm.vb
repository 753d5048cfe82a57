''' <summary>
''' Cranking / startup > Cranking RPM: the engine counts as cranking below this speed, page5(50) in
''' 50 rpm steps.
''' </summary>
Public Class crankingrpm
    Public Event burn()
    Public Event closedform()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub crankingrpm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = page5(50) * 50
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
            page5(50) = value1
            Return True
        Catch
            MsgBox("Cranking RPM must be 0 - 12750")
            Return False
        End Try
    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        showlamp(TextBox2, cranking)
        TextBox3.Text = rpm.ToString("0")
    End Sub
End Class
