''' <summary>
''' Inputs / Outputs > SD Datalogging: the ECU's logging to its SD card on or off, page5(78); how it
''' starts, page5(79), at an engine speed, page5(80) in 50 rpm steps, or from an input; and the time
''' between records, page5(81) in 10 ms steps (10 - 90 ms, as the card's time byte counts hundredths
''' within a tenth of a second).
''' </summary>
Public Class logginginput
    Public Event burn()
    Public Event closedform()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub logginginput_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CheckBox1.Checked = (page5(78) = 1)
        If page5(79) < ComboBox1.Items.Count Then ComboBox1.SelectedIndex = page5(79)
        TextBox1.Text = page5(80) * 50
        TextBox2.Text = page5(81) * 10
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
            Dim value1 As Integer = pagevalue(TextBox1.Text, 0, 50)
            Dim value2 As Integer = pagevalue(TextBox2.Text, 0, 10)
            If value2 < 1 Or value2 > 9 Then Throw New ArgumentOutOfRangeException()
            If CheckBox1.Checked Then page5(78) = 1 Else page5(78) = 0
            If ComboBox1.SelectedIndex > -1 Then page5(79) = ComboBox1.SelectedIndex
            page5(80) = value1
            page5(81) = value2
            Return True
        Catch
            MsgBox("The start speed must be 0 - 12750 rpm and a record every 10 - 90 ms")
            Return False
        End Try
    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        showlamp(TextBox3, sdcardfound)
        showlamp(TextBox4, SDloggingstatus)
    End Sub
End Class
