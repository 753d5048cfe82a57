''' <summary>
''' Cranking / startup > Idle valve setting: the idle valve opening while cranking, page3(106) in
''' half percent steps.
''' </summary>
Public Class crankingidlevalve
    Public Event Burn()
    Public Event closedform()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub crankingidlevalve_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = (page3(106) * 0.5).ToString("0.0")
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
            If value1 > 200 Then Throw New ArgumentOutOfRangeException()
            page3(106) = value1
            Return True
        Catch
            MsgBox("Idle valve duty must be 0 - 100 %")
            Return False
        End Try
    End Function
End Class
