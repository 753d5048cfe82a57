''' <summary>
''' Cranking / startup > Cranking fuel decay: the engine revolutions over which the cranking fuel
''' falls away to the running fuel once the engine has started, page5(40).
''' </summary>
Public Class crankingdecay
    Public Event Burn()
    Public Event closedform()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub crankingdecay_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = page5(40)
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
            Dim value1 As Integer = pagevalue(TextBox1.Text, 0, 1)
            page5(40) = value1
            Return True
        Catch
            MsgBox("Revolutions must be 0 - 255")
            Return False
        End Try
    End Function
End Class
