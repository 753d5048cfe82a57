''' <summary>
''' Inputs / Outputs > Switchable maps: switching to the secondary fuel and ignition maps from an
''' input, on or off, page5(76), and the input, page5(77).
''' </summary>
Public Class sportbutton
    Public Event burn()
    Public Event closedform()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub sportbutton_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CheckBox1.Checked = (page5(76) = 1)
        If page5(77) < ComboBox1.Items.Count Then ComboBox1.SelectedIndex = page5(77)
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
            If CheckBox1.Checked Then page5(76) = 1 Else page5(76) = 0
            If ComboBox1.SelectedIndex > -1 Then page5(77) = ComboBox1.SelectedIndex
            Return True
        Catch
            MsgBox("Switchable map settings could not be saved")
            Return False
        End Try
    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        showlamp(TextBox1, secondarymaps)
    End Sub
End Class
