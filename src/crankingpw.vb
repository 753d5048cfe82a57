''' <summary>
''' Cranking / startup > Pulsewidth and flood clear: the cranking pulsewidth against coolant
''' temperature, page3(11..16) in 0.064 ms steps, and the throttle above which cranking gives no
''' fuel, page3(17) in half percent steps.
''' </summary>
Public Class crankingpw
    Public Event Write()
    Public Event Burn()
    Public Event closedform()
    Dim sitebox() As TextBox

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub crankingpw_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = (page3(17) * 0.5).ToString("0.0")
        sitebox = New TextBox() {TextBox2, TextBox3, TextBox4, TextBox5, TextBox6, TextBox7}
        For i As Integer = 0 To 5
            sitebox(i).Text = (page3(11 + i) * 0.064).ToString("0.000")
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
            Dim value1 As Integer = pagevalue(TextBox1.Text, 0, 0.5)
            Dim values(5) As Integer
            For i As Integer = 0 To 5
                values(i) = pagevalue(sitebox(i).Text, 0, 0.064)
            Next
            page3(17) = value1
            For i As Integer = 0 To 5
                page3(11 + i) = values(i)
            Next
            Return True
        Catch
            MsgBox("Cranking pulsewidths must be 0 - 16.32 ms and flood clear 0 - 127.5 %")
            Return False
        End Try
    End Function
End Class
