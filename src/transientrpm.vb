''' <summary>
''' Transient fueling > RPM correction: how much of the transient enrichment applies at each engine
''' speed, page3(61..66) in half percent steps.
''' </summary>
Public Class transientrpm
    Public Event burn()
    Public Event closedform()
    Dim sitebox() As TextBox

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub transientrpm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sitebox = New TextBox() {TextBox1, TextBox2, TextBox3, TextBox4, TextBox5, TextBox6}
        For i As Integer = 0 To 5
            sitebox(i).Text = (page3(61 + i) * 0.5).ToString("0.0")
        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If savesettings() Then RaiseEvent burn()
    End Sub

    ''' <summary>
    ''' Checks every value before any is written back, so a refused value leaves the page as it was and
    ''' nothing is sent.
    ''' </summary>
    Private Function savesettings() As Boolean
        Try
            Dim values(5) As Integer
            For i As Integer = 0 To 5
                values(i) = pagevalue(sitebox(i).Text, 0, 0.5)
            Next
            For i As Integer = 0 To 5
                page3(61 + i) = values(i)
            Next
            Return True
        Catch
            MsgBox("Corrections must be 0 - 127.5 %")
            Return False
        End Try
    End Function
End Class
