''' <summary>
''' Ignition > Rev-limiters: the soft limit where the ignition retards, page5(51), and the hard
''' limit where it is cut, page5(52), both in 50 rpm steps.
''' </summary>
Public Class revlimit
    Public Event burn()
    Public Event closedform()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub revlimit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = page5(51) * 50
        TextBox2.Text = page5(52) * 50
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
            Dim value2 As Integer = pagevalue(TextBox2.Text, 0, 50)
            If value1 > value2 Then Throw New ArgumentException()
            page5(51) = value1
            page5(52) = value2
            Return True
        Catch
            MsgBox("Rev limits must be 0 - 12750, the soft limit at or below the hard limit")
            Return False
        End Try
    End Function
End Class
