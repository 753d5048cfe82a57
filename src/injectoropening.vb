''' <summary>
''' Fueling > Injector opening times: the injector's opening time against battery voltage,
''' page3(55..60) in 0.064 ms steps, added by the ECU to every pulse.
''' </summary>
Public Class injectoropening
    Public Event write()
    Public Event burn()
    Public Event closedform()
    Dim sitebox() As TextBox

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub injectoropening_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sitebox = New TextBox() {TextBox1, TextBox2, TextBox3, TextBox4, TextBox5, TextBox6}
        For i As Integer = 0 To 5
            sitebox(i).Text = (page3(55 + i) * 0.064).ToString("0.000")
        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If savesettings() Then RaiseEvent write()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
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
                values(i) = pagevalue(sitebox(i).Text, 0, 0.064)
            Next
            For i As Integer = 0 To 5
                page3(55 + i) = values(i)
            Next
            Return True
        Catch
            MsgBox("Opening times must be 0 - 16.32 ms")
            Return False
        End Try
    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        TextBox7.Text = volts.ToString("0.0")
        TextBox8.Text = injopentime.ToString("0.000")
    End Sub
End Class
