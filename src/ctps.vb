''' <summary>
''' ECU Setup > Load sensor setup: the throttle sensor's raw reading at closed throttle, page5(34),
''' and at wide-open throttle, page5(35). The serial worker turns tpsraw into tps % between the two.
''' </summary>
Public Class ctps
    Public Event Write()
    Public Event Burn()
    Public Event closedform()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub ctps_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = page5(34)
        TextBox2.Text = page5(35)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If savesettings() Then RaiseEvent Write()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If savesettings() Then RaiseEvent Burn()
    End Sub

    ''' <summary>
    ''' Checks every value before any is written back, so a refused value leaves the page as it was and
    ''' nothing is sent.
    ''' </summary>
    Private Function savesettings() As Boolean
        Try
            Dim value1 As Integer = pagevalue(TextBox1.Text, 0, 1)
            Dim value2 As Integer = pagevalue(TextBox2.Text, 0, 1)
            If value2 <= value1 Then Throw New ArgumentException()
            page5(34) = value1
            page5(35) = value2
            Return True
        Catch
            MsgBox("Raw readings must be 0 - 255, wide open above closed")
            Return False
        End Try
    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        TextBox3.Text = tpsraw.ToString("0")
        TextBox4.Text = tps.ToString("0.0")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        TextBox1.Text = tpsraw.ToString("0")
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        TextBox2.Text = tpsraw.ToString("0")
    End Sub
End Class
