''' <summary>
''' The adjust window for the ignition and target AFR maps: the value is a Decimal in half steps
''' from -20 to 49, the advance the ignition editors allow.
''' </summary>
Public Class mapadjusts2
    Inherits mapadjust1
    Public Shadows Event changeval(ByVal func As Integer, ByVal val As Decimal)

    Public Sub New()
        MyBase.New()
        NumericUpDown1.DecimalPlaces = 1
        NumericUpDown1.Increment = 0.5D
        NumericUpDown1.Minimum = -20
        NumericUpDown1.Maximum = 49
        Text = "Adjust ignition cells"
    End Sub

    Protected Overrides Sub apply(ByVal func As Integer)
        RaiseEvent changeval(func, shownvalue())
    End Sub
End Class
