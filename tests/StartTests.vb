''' <summary>
''' The program starts.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub MainWindowOpensTheDefaultWindowsWithNoEcu()
        Using rig As New Rig(connect:=False)
            ' Half a second lets the startup windows open before their positions and the no-ECU
            ' status text are checked.
            rig.Wait(0.5)
            Assert.Equal(New Point(248, 5), rig.Window(Of running)().Location)
            Assert.Equal(New Point(5, 5), rig.Window(Of AllRuntimeData)().Location)
            Assert.Equal(New Point(5, 255), rig.Window(Of outputstext)().Location)
            Assert.Equal("Not connected to ECU", rig.main.StatusBarPanel1.Text)
        End Using
    End Sub
End Class
