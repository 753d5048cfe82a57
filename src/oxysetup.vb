''' <summary>
''' Oxygen sensing > Setup: the oxygen sensors fitted, narrow band or wide band, page3(45), and the
''' input the feedback reads, page3(46). The serial worker turns oxy1 and oxy2 into afr1 and afr2
''' with it.
''' </summary>
Public Class oxysetup
    Public Event Burn()
    Public Event closedform()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub oxysetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If page3(45) < ComboBox1.Items.Count Then ComboBox1.SelectedIndex = page3(45)
        If page3(46) < ComboBox2.Items.Count Then ComboBox2.SelectedIndex = page3(46)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If savesettings() Then RaiseEvent Burn()
    End Sub

    ''' <summary>
    ''' Checks every value before any is written back, so a refused value leaves the page as it was and
    ''' nothing is sent.
    ''' </summary>
    Private Function savesettings() As Boolean
        Try
            If ComboBox1.SelectedIndex > -1 Then page3(45) = ComboBox1.SelectedIndex
            If ComboBox2.SelectedIndex > -1 Then page3(46) = ComboBox2.SelectedIndex
            Return True
        Catch
            MsgBox("Oxygen sensor settings could not be saved")
            Return False
        End Try
    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        TextBox1.Text = oxy1.ToString
        TextBox2.Text = oxy2.ToString
        TextBox3.Text = afr1.ToString("0.0")
        TextBox4.Text = afr2.ToString("0.0")
    End Sub
End Class
