''' <summary>
''' ECU Setup > Load sites: the throttle of the 12 load rows between closed and open throttle,
''' page5(17..28) in percent; row r uses page5(16 + r). They must rise; changedloadsites asks Form1
''' to refresh the open maps, and copyaxissitesin reloads them from page5.
''' </summary>
Public Class loadsites
    Public Event burn()
    Public Event closedform()
    Public Event changedloadsites()
    Dim sitebox() As TextBox

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub loadsites_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        copyaxissitesin()
    End Sub

    Public Sub copyaxissitesin()
        sitebox = New TextBox() {TextBox1, TextBox2, TextBox3, TextBox4, TextBox5, TextBox6, TextBox7, TextBox8, TextBox9, TextBox10, TextBox11, TextBox12}
        For i As Integer = 0 To 11
            sitebox(i).Text = page5(17 + i)
        Next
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
            Dim values(11) As Integer
            For i As Integer = 0 To 11
                values(i) = pagevalue(sitebox(i).Text, 0, 1)
            Next
            For i As Integer = 1 To 11
                If values(i) <= values(i - 1) Then Throw New ArgumentException()
            Next
            For i As Integer = 0 To 11
                page5(17 + i) = values(i)
            Next
            RaiseEvent changedloadsites()
            Return True
        Catch
            MsgBox("Load sites must be 0 - 255 % and rise from row 1 to row 12")
            Return False
        End Try
    End Function
End Class
