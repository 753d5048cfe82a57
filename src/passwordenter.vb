''' <summary>
''' Opened by the serial worker when the ECU answers that it is locked: the six digits typed go to
''' password(0..5) and forceentry asks the worker to send them (control 98).
''' </summary>
Public Class passwordenter
    Public Event forceentry()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Not TextBox1.Text Like "######" Then
            MsgBox("The password is six digits")
            Exit Sub
        End If
        For i As Integer = 0 To 5
            password(i) = CInt(Mid(TextBox1.Text, i + 1, 1))
        Next
        RaiseEvent forceentry()
    End Sub
End Class
