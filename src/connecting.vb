''' <summary>
''' Shown while the serial worker connects: Form1 widens Panel2, the bar, by 35 pixels a step up to
''' 280 and then closes the window.
''' </summary>
Public Class connecting
    Public Event closedform()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
End Class
