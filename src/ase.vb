''' <summary>
''' Cranking / startup > Startup enrichment: the extra fuel after the start against coolant
''' temperature, page5(41..46) in percent, and how long it lasts, page5(47) in seconds.
''' </summary>
Public Class ase
    Public Event Write()
    Public Event Burn()
    Public Event closedform()
    Dim sitebox() As TextBox

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub ase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = page5(47)
        sitebox = New TextBox() {TextBox2, TextBox3, TextBox4, TextBox5, TextBox6, TextBox7}
        For i As Integer = 0 To 5
            sitebox(i).Text = page5(41 + i)
        Next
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
            Dim value1 As Integer = pagevalue(TextBox1.Text, 0, 1)
            Dim values(5) As Integer
            For i As Integer = 0 To 5
                values(i) = pagevalue(sitebox(i).Text, 0, 1)
            Next
            page5(47) = value1
            For i As Integer = 0 To 5
                page5(41 + i) = values(i)
            Next
            Return True
        Catch
            MsgBox("Extra fuel must be 0 - 255 % and the time 0 - 255 s")
            Return False
        End Try
    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        showlamp(TextBox8, aseactive)
    End Sub
End Class
