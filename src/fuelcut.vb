''' <summary>
''' Fueling > Fuel cut rev-limiter: the rpm at which the fuel is cut, page3(53), and the rpm at
''' which it comes back, page3(54), both in 50 rpm steps.
''' </summary>
Public Class fuelcut
    Public Event Write()
    Public Event Burn()
    Public Event closedfuelcut()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub fuelcut_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = page3(53) * 50
        TextBox2.Text = page3(54) * 50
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
            Dim value1 As Integer = pagevalue(TextBox1.Text, 0, 50)
            Dim value2 As Integer = pagevalue(TextBox2.Text, 0, 50)
            If value2 > value1 Then Throw New ArgumentException()
            page3(53) = value1
            page3(54) = value2
            Return True
        Catch
            MsgBox("Fuel cut RPMs must be 0 - 12750, and the fuel must come back at or below the cut")
            Return False
        End Try
    End Function
End Class
