''' <summary>
''' Inputs / Outputs > ECU Pin 11: what pin 11 drives, page5(67) (nothing or the cooling fan), and
''' the coolant temperatures at which the fan switches on, page5(68), and off, page5(69), as value -
''' 55 degrees C.
''' </summary>
Public Class fan
    Public Event burn()
    Public Event closedform()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub fan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If page5(67) < ComboBox1.Items.Count Then ComboBox1.SelectedIndex = page5(67)
        TextBox1.Text = page5(68) - 55
        TextBox2.Text = page5(69) - 55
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
            Dim value1 As Integer = pagevalue(TextBox1.Text, -55, 1)
            Dim value2 As Integer = pagevalue(TextBox2.Text, -55, 1)
            If value2 > value1 Then Throw New ArgumentException()
            If ComboBox1.SelectedIndex > -1 Then page5(67) = ComboBox1.SelectedIndex
            page5(68) = value1
            page5(69) = value2
            Return True
        Catch
            MsgBox("Fan temperatures must be -55 - 200 °C, off at or below on")
            Return False
        End Try
    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        TextBox3.Text = showtemp(coolant)
        showlamp(TextBox4, fanactive)
    End Sub
End Class
