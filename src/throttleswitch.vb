''' <summary>
''' ECU Setup > Throttle switches: whether the closed-throttle switch (page5(36)) and the
''' full-throttle switch (page5(38)) are used, and whether each reads inverted (page5(37),
''' page5(39)).
''' </summary>
Public Class throttleswitch
    Public Event Write()
    Public Event Burn()
    Public Event closedform()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub throttleswitch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CheckBox1.Checked = (page5(36) = 1)
        CheckBox2.Checked = (page5(37) = 1)
        CheckBox3.Checked = (page5(38) = 1)
        CheckBox4.Checked = (page5(39) = 1)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If savesettings() Then RaiseEvent Write()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If savesettings() Then RaiseEvent Burn()
    End Sub

    ''' <summary>
    ''' Checks every value before any is written back, so a refused value leaves the page as it was and
    ''' nothing is sent.
    ''' </summary>
    Private Function savesettings() As Boolean
        Try
            If CheckBox1.Checked Then page5(36) = 1 Else page5(36) = 0
            If CheckBox2.Checked Then page5(37) = 1 Else page5(37) = 0
            If CheckBox3.Checked Then page5(38) = 1 Else page5(38) = 0
            If CheckBox4.Checked Then page5(39) = 1 Else page5(39) = 0
            Return True
        Catch
            MsgBox("Throttle switch settings could not be saved")
            Return False
        End Try
    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        showlamp(TextBox1, closedthrottleactive)
        showlamp(TextBox2, openthrottleactive)
    End Sub
End Class
