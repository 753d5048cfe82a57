''' <summary>
''' Idle control > Idle valve decay: how fast the idle valve steps down to its running position,
''' page3(92) in half percent of duty per engine cycle.
''' </summary>
Public Class idlevalvedecay
    Public Event Burn()
    Public Event closedform()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub idlevalvedecay_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = (page3(92) * 0.5).ToString("0.0")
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
            Dim value1 As Integer = pagevalue(TextBox1.Text, 0, 0.5)
            page3(92) = value1
            Return True
        Catch
            MsgBox("The step must be 0 - 127.5 %")
            Return False
        End Try
    End Function
End Class
