''' <summary>
''' Atmospheric correction > Altitude correction: altitude compensation on or off, page5(65), and
''' how much fuel it takes away, page5(66) in half percent steps.
''' </summary>
Public Class altitude
    Public Event burn()
    Public Event closedform()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub altitude_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CheckBox1.Checked = (page5(65) = 1)
        TextBox1.Text = (page5(66) * 0.5).ToString("0.0")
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
            Dim value1 As Integer = pagevalue(TextBox1.Text, 0, 0.5)
            If CheckBox1.Checked Then page5(65) = 1 Else page5(65) = 0
            page5(66) = value1
            Return True
        Catch
            MsgBox("The correction must be 0 - 127.5 %")
            Return False
        End Try
    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        showlamp(TextBox2, altitudeactive)
    End Sub
End Class
