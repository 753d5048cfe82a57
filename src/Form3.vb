''' <summary>
''' Picks the serial port the ECU is on: ComboBox1 lists COM1, COM2, ... and PortHasChanged is
''' raised when the choice changes.
''' </summary>
Public Class Form3
    Public Event PortHasChanged()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        RaiseEvent PortHasChanged()
    End Sub
End Class
