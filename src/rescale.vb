''' <summary>
''' Fueling > Re-scale flow / pressure: rescales the fuel for new injectors or a new fuel pressure.
''' The pulsewidths page0(0..251), page3(10) and page7(0..251) are multiplied by old / new flow, the
''' flow going with the square root of the pressure, and clamped to 255 as mspb does; burn then
''' burns every page.
''' </summary>
Public Class rescale
    Public Event closedform()
    Public Event burn()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub rescale_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBox1.SelectedIndex = 0
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim factor As Double
        Try
            If CDbl(TextBox1.Text) <= 0 Or CDbl(TextBox2.Text) <= 0 Then Throw New ArgumentOutOfRangeException()
            factor = CDbl(TextBox1.Text) / CDbl(TextBox2.Text)
        Catch
            MsgBox("Old and new must be numbers above 0")
            Exit Sub
        End Try
        If ComboBox1.SelectedIndex = 1 Then factor = Math.Sqrt(factor)
        For i As Integer = 0 To 251
            page0(i) = Math.Min(255, CInt(page0(i) * factor))
            page7(i) = Math.Min(255, CInt(page7(i) * factor))
        Next
        page3(10) = Math.Min(255, CInt(page3(10) * factor))
        RaiseEvent burn()
    End Sub
End Class
