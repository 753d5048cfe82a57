''' <summary>
''' ECU Setup > Speed sites: the engine speeds of the 18 map columns, page5(141..158) in 50 rpm
''' steps. They must rise from left to right, as the map editors interpolate between neighbours;
''' changedspeedsites asks Form1 to refresh the open maps.
''' </summary>
Public Class speedsites
    Public Event burn()
    Public Event closedform()
    Public Event changedspeedsites()
    Dim sitebox() As TextBox

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub speedsites_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sitebox = New TextBox() {TextBox1, TextBox2, TextBox3, TextBox4, TextBox5, TextBox6, TextBox7, TextBox8, TextBox9, TextBox10, TextBox11, TextBox12, TextBox13, TextBox14, TextBox15, TextBox16, TextBox17, TextBox18}
        For i As Integer = 0 To 17
            sitebox(i).Text = page5(141 + i) * 50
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
            Dim values(17) As Integer
            For i As Integer = 0 To 17
                values(i) = pagevalue(sitebox(i).Text, 0, 50)
            Next
            For i As Integer = 1 To 17
                If values(i) <= values(i - 1) Then Throw New ArgumentException()
            Next
            For i As Integer = 0 To 17
                page5(141 + i) = values(i)
            Next
            RaiseEvent changedspeedsites()
            Return True
        Catch
            MsgBox("Speed sites must be 0 - 12750 rpm and rise from left to right")
            Return False
        End Try
    End Function
End Class
