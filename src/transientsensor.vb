''' <summary>
''' Transient fueling > General setup: the input whose change triggers the transient fuel, page3(67)
''' (throttle or load), and the engine cycles over which the enrichment decays, page3(68).
''' </summary>
Public Class transientsensor
    Public Event Burn()
    Public Event closedform()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub transientsensor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If page3(67) < ComboBox1.Items.Count Then ComboBox1.SelectedIndex = page3(67)
        TextBox1.Text = page3(68)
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
            Dim value1 As Integer = pagevalue(TextBox1.Text, 0, 1)
            If ComboBox1.SelectedIndex > -1 Then page3(67) = ComboBox1.SelectedIndex
            page3(68) = value1
            Return True
        Catch
            MsgBox("The decay must be 0 - 255 cycles")
            Return False
        End Try
    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        TextBox2.Text = deltaload.ToString("0")
        showlamp(TextBox3, accelerating)
    End Sub
End Class
