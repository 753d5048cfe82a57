''' <summary>
''' Cranking / startup > Idle valve decay: the time the idle valve takes to return from its cranking
''' opening to its running position after the start, page5(48) in tenths of a second.
''' </summary>
Public Class idlevalvedecaycranking
    Public Event burn()
    Public Event closedform()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub idlevalvedecaycranking_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = (page5(48) * 0.1).ToString("0.0")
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
            Dim value1 As Integer = pagevalue(TextBox1.Text, 0, 0.1)
            page5(48) = value1
            Return True
        Catch
            MsgBox("The return time must be 0 - 25.5 s")
            Return False
        End Try
    End Function
End Class
