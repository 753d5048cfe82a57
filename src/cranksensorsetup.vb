''' <summary>
''' ECU Setup > Static timing: the crank sensor. Teeth on the wheel page5(30), the reference (TDC)
''' tooth page5(31), the sensor that gives the reference page5(32) and the static timing offset
''' page5(33), in degrees as (value - 40) / 2. Module1 keeps the first three as wheelcount,
''' tdcwindow and refsensor.
''' </summary>
Public Class cranksensorsetup
    Public Event burn()
    Public Event closedform()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub cranksensorsetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = page5(30)
        TextBox2.Text = page5(31)
        If page5(32) < ComboBox1.Items.Count Then ComboBox1.SelectedIndex = page5(32)
        TextBox3.Text = (page5(33) * 0.5 - 20).ToString("0.0")
        wheelcount = page5(30)
        tdcwindow = page5(31)
        refsensor = page5(32)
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
            Dim value1 As Integer = pagevalue(TextBox1.Text, 0, 1)
            Dim value2 As Integer = pagevalue(TextBox2.Text, 0, 1)
            Dim value3 As Integer = pagevalue(TextBox3.Text, -20, 0.5)
            page5(30) = value1
            page5(31) = value2
            If ComboBox1.SelectedIndex > -1 Then page5(32) = ComboBox1.SelectedIndex
            page5(33) = value3
            wheelcount = page5(30)
            tdcwindow = page5(31)
            refsensor = page5(32)
            Return True
        Catch
            MsgBox("Teeth and reference tooth must be 0 - 255, the offset -20 - 107.5 degrees")
            Return False
        End Try
    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        showlamp(TextBox4, gotsensora)
        showlamp(TextBox5, gotsensorb)
    End Sub
End Class
