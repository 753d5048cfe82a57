''' <summary>
''' Shown while every page is burned in turn: the bar, Panel2, follows waitstatus (0 - 198). Form1
''' closes it through closewaitplease.
''' </summary>
Public Class pleasewait

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Panel2.Width = waitstatus
    End Sub
End Class
