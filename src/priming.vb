''' <summary>
''' Cranking / startup > Priming pulsewidth: the pulse given at key-on, page3(10), kept in
''' injector-resolution units, so ms = value * injres / 1000 (mspb and rescale rescale it).
''' </summary>
Public Class priming
    Public Event Write()
    Public Event Burn()
    Public Event closedpriming()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub priming_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = (page3(10) * injres / 1000).ToString("0.000")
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
            Dim value1 As Integer = pagevalue(TextBox1.Text, 0, injres / 1000)
            page3(10) = value1
            Return True
        Catch
            MsgBox("The priming pulse must fit 0 - 255 steps of the injector resolution")
            Return False
        End Try
    End Function
End Class
