''' <summary>
''' Atmospheric correction > Cranking correction: the cranking fuel correction against coolant
''' temperature, page3(18..23) in percent of the cranking pulsewidth (100 changes nothing).
''' </summary>
Public Class crankingtemp
    Public Event Write()
    Public Event Burn()
    Public Event closedform()
    Dim sitebox() As TextBox

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub crankingtemp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sitebox = New TextBox() {TextBox1, TextBox2, TextBox3, TextBox4, TextBox5, TextBox6}
        For i As Integer = 0 To 5
            sitebox(i).Text = page3(18 + i)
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
                values(i) = pagevalue(sitebox(i).Text, 0, 1)
            Next
            For i As Integer = 0 To 5
                page3(18 + i) = values(i)
            Next
            Return True
        Catch
            MsgBox("Corrections must be 0 - 255 %")
            Return False
        End Try
    End Function
End Class
