''' <summary>
''' Cranking / startup > Ignition advance: the advance while cranking, page5(49), degrees = (value -
''' 40) / 2.
''' </summary>
Public Class crankingadvance
    Public Event Write()
    Public Event Burn()
    Public Event closedcrankingadvance()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub crankingadvance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = (page5(49) * 0.5 - 20).ToString("0.0")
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
            Dim value1 As Integer = pagevalue(TextBox1.Text, -20, 0.5)
            page5(49) = value1
            Return True
        Catch
            MsgBox("Cranking advance must be -20 - 107.5 degrees")
            Return False
        End Try
    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        showlamp(TextBox2, cranking)
        TextBox3.Text = advance.ToString("0.0")
    End Sub
End Class
