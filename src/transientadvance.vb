''' <summary>
''' Ignition > Transient advance: the advance taken away while accelerating, page3(81) in half
''' degrees, and the half degrees it returns by each engine cycle, page3(82).
''' </summary>
Public Class transientadvance
    Public Event Write()
    Public Event Burn()
    Public Event closedtransientadvance()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub transientadvance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = (page3(81) * 0.5).ToString("0.0")
        TextBox2.Text = (page3(82) * 0.5).ToString("0.0")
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
            Dim value1 As Integer = pagevalue(TextBox1.Text, 0, 0.5)
            Dim value2 As Integer = pagevalue(TextBox2.Text, 0, 0.5)
            page3(81) = value1
            page3(82) = value2
            Return True
        Catch
            MsgBox("Retard and return must be 0 - 127.5 degrees")
            Return False
        End Try
    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        showlamp(TextBox3, accelerating)
        TextBox4.Text = advance.ToString("0.0")
    End Sub
End Class
