''' <summary>
''' Ignition > Engine temp. adjust: advance added or taken away against coolant temperature,
''' page3(69..74), degrees = (value - 40) / 2.
''' </summary>
Public Class tempadvadjust
    Public Event Write()
    Public Event Burn()
    Public Event closedform()
    Dim sitebox() As TextBox

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub tempadvadjust_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sitebox = New TextBox() {TextBox1, TextBox2, TextBox3, TextBox4, TextBox5, TextBox6}
        For i As Integer = 0 To 5
            sitebox(i).Text = (page3(69 + i) * 0.5 - 20).ToString("0.0")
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
                values(i) = pagevalue(sitebox(i).Text, -20, 0.5)
            Next
            For i As Integer = 0 To 5
                page3(69 + i) = values(i)
            Next
            Return True
        Catch
            MsgBox("Advance adjustments must be -20 - 107.5 degrees")
            Return False
        End Try
    End Function
End Class
