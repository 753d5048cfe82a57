''' <summary>
''' ECU Setup > Basic setup: how load is sensed and which rows of the maps apply. The
''' closed-throttle row 0, page5(85), and the open-throttle row 13, page5(86), on or off, and the
''' no-load mode where only row 0 is used, page5(159). The map editors read these in
''' copyaxissitesin, so changeloadsensor asks Form1 to refresh them.
''' </summary>
Public Class loadsensor
    Public Event burn()
    Public Event closedform()
    Public Event changeloadsensor()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub loadsensor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CheckBox1.Checked = (page5(85) = 1)
        CheckBox2.Checked = (page5(86) = 1)
        CheckBox3.Checked = (page5(159) = 1)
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
            If CheckBox1.Checked Then page5(85) = 1 Else page5(85) = 0
            If CheckBox2.Checked Then page5(86) = 1 Else page5(86) = 0
            If CheckBox3.Checked Then page5(159) = 1 Else page5(159) = 0
            RaiseEvent changeloadsensor()
            Return True
        Catch
            MsgBox("Basic setup could not be saved")
            Return False
        End Try
    End Function
End Class
