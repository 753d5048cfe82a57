''' <summary>
''' ECU Setup > Password control: the six digits of the ECU's password, kept in page5(87..92) and
''' in password(0..5). All zero means no password; any other locks the ECU after it restarts.
''' </summary>
Public Class passwordsetup
    Public Event closedform()
    Public Event burn()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub passwordsetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = ""
        For i As Integer = 0 To 5
            TextBox1.Text = TextBox1.Text & page5(87 + i)
        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Not TextBox1.Text Like "######" Then
            MsgBox("The password is six digits")
            Exit Sub
        End If
        For i As Integer = 0 To 5
            password(i) = CInt(Mid(TextBox1.Text, i + 1, 1))
            page5(87 + i) = password(i)
        Next
        RaiseEvent burn()
    End Sub
End Class
