''' <summary>
''' Adjusts the cells selected (yellow) in the primary fuel map: sets them to the value, adds it to
''' them or takes it from them, func 0, 1 and 2 as the editor applies them. Apply can be pressed
''' again; closing the window clears the selection.
''' </summary>
Public Class mapadjust1
    Public Event closedform()
    Public Event changeval(ByVal func As Integer, ByVal val As Integer)

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If RadioButton1.Checked Then
            apply(0)
        ElseIf RadioButton2.Checked Then
            apply(1)
        Else
            apply(2)
        End If
    End Sub

    Protected Overridable Sub apply(ByVal func As Integer)
        RaiseEvent changeval(func, CInt(shownvalue()))
    End Sub

    ''' <summary>
    ''' The number shown in the box, held to its limits. Mono's NumericUpDown can leave Value at the
    ''' last number applied when one character has been typed since.
    ''' </summary>
    Protected Function shownvalue() As Decimal
        Dim shown As Decimal
        If Not Decimal.TryParse(NumericUpDown1.Text, shown) Then Return NumericUpDown1.Value
        Return Math.Min(Math.Max(shown, NumericUpDown1.Minimum), NumericUpDown1.Maximum)
    End Function
End Class
