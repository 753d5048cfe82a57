''' <summary>
''' Inputs / Outputs > ECU Pin 21: what pin 21 drives, page5(70) (nothing or a shift light), and the
''' engine speed at which the light comes on, page5(71) in 50 rpm steps.
''' </summary>
Public Class shiftlight
    Public Event burn()
    Public Event closedform()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub shiftlight_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If page5(70) < ComboBox1.Items.Count Then ComboBox1.SelectedIndex = page5(70)
        TextBox1.Text = page5(71) * 50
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
            If ComboBox1.SelectedIndex > -1 Then page5(70) = ComboBox1.SelectedIndex
            page5(71) = value1
            Return True
        Catch
            MsgBox("The shift RPM must be 0 - 12750")
            Return False
        End Try
    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        TextBox2.Text = rpm.ToString("0")
        showlamp(TextBox3, shift)
    End Sub
End Class
