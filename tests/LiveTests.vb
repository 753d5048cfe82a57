Imports System.Reflection

''' <summary>
''' The live-data windows: each opens from its menu, shows the stand-in's values and follows them,
''' and opens again from its toolbar button (or menu) after it was closed.
''' </summary>
Public Class LiveTests
    ''' <summary>
    ''' Opens T from its menu on a connected rig and waits until shows(w) equals value(), both read
    ''' fresh on each poll. When changes is True, it then waits up to 25 s for a different display
    ''' that again matches, proving the window follows the data. It closes the window, then reopens
    ''' it by the toolbar button, or by the menu when button is Nothing.
    ''' </summary>
    Private Shared Sub LiveJob(Of T As Form)(ByVal menu As Func(Of Rig, MenuItem), ByVal button As Func(Of Rig, ToolBarButton), ByVal shows As Func(Of T, String), ByVal value As Func(Of String), Optional ByVal changes As Boolean = True)
        Using rig As New Rig()
            ' An already-open window of this type would make Open return at once, so it is closed
            ' first.
            If rig.Window(Of T)() IsNot Nothing Then rig.Window(Of T)().Close()
            Dim w As T = rig.Open(Of T)(menu(rig))
            rig.Until(Function() shows(w) = value())
            Dim first As String = shows(w)
            ' Both conditions are checked in the same poll, so a stale match with the first text
            ' does not end the wait.
            If changes Then rig.Until(Function() shows(w) <> first And shows(w) = value(), 25)
            w.Close()
            rig.Until(Function() rig.Window(Of T)() Is Nothing)
            If button Is Nothing Then menu(rig).PerformClick() Else rig.Press(button(rig))
            rig.Until(Function() rig.Window(Of T)() IsNot Nothing)
        End Using
    End Sub

    ''' <summary>
    ''' Reads the graph's private samples array, which holds one ArrayList per series. The last
    ''' value is formatted to three decimals to match the expected string: for example, 1234 gives
    ''' "1234.000". An empty series returns "" so Until keeps polling.
    ''' </summary>
    Private Shared Function Last(ByVal graph As Form, ByVal series As Integer) As String
        Dim samples() As ArrayList = CType(graph.GetType().GetField("samples", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(graph), ArrayList())
        If samples(series).Count = 0 Then Return ""
        Return CDbl(samples(series)(samples(series).Count - 1)).ToString("0.000")
    End Function

    <Fact>
    Public Sub InputData()
        LiveJob(Of AllRuntimeData)(Function(r) r.main.MenuItem30, Function(r) r.main.ToolBarButton9, Function(w) w.TextBox1.Text, Function() rpm.ToString("0"))
    End Sub

    <Fact>
    Public Sub OutputData()
        LiveJob(Of outputstext)(Function(r) r.main.MenuItem68, Function(r) r.main.ToolBarButton10, Function(w) w.TextBox1.Text, Function() pulsewidth.ToString("0.000"))
    End Sub

    <Fact>
    Public Sub FeedbackData()
        ' The text box shows the measured AFR and the target, each to one decimal, joined by " /
        ' ".
        LiveJob(Of AllRuntimeFB)(Function(r) r.main.MenuItem62, Function(r) r.main.ToolBarButton13, Function(w) w.TextBox2.Text, Function() afr1.ToString("0.0") & " / " & oxytarget.ToString("0.0"))
    End Sub

    <Fact>
    Public Sub InputGraphics()
        LiveJob(Of InputsText)(Function(r) r.main.MenuItem67, Function(r) r.main.ToolBarButton9, Function(w) Last(w, 0), Function() rpm.ToString("0.000"))
    End Sub

    <Fact>
    Public Sub OutputGraphics()
        LiveJob(Of AllOutputData)(Function(r) r.main.MenuItem61, Function(r) r.main.ToolBarButton10, Function(w) Last(w, 0), Function() pulsewidth.ToString("0.000"))
    End Sub

    <Fact>
    Public Sub FeedbackGraphics()
        LiveJob(Of FeedbackGraphics)(Function(r) r.main.MenuItem69, Function(r) r.main.ToolBarButton13, Function(w) Last(w, 1), Function() afr1.ToString("0.000"))
    End Sub

    <Fact>
    Public Sub MappingEssentials()
        LiveJob(Of Mapping)(Function(r) r.main.MenuItem77, Function(r) r.main.ToolBarButton16, Function(w) w.TextBox1.Text, Function() rpm.ToString("0"))
    End Sub

    <Fact>
    Public Sub EcuStatus()
        LiveJob(Of StatusBits)(Function(r) r.main.MenuItem63, Function(r) r.main.ToolBarButton14, Function(w) w.TextBox10.Text, Function() If(closedthrottleactive, "On", "Off"))
    End Sub

    <Fact>
    Public Sub EcuData()
        ' No toolbar button and no change expected: the two fields must read the fixed "4" and
        ' "On".
        LiveJob(Of Diagnostics)(Function(r) r.main.MenuItem24, Nothing, Function(w) w.TextBox1.Text & " " & w.TextBox3.Text, Function() "4 On", False)
    End Sub

    <Fact>
    Public Sub MinMaxInputs()
        ' The min and max values are shown joined by " / ".
        LiveJob(Of DiagnosticsIn)(Function(r) r.main.MenuItem64, Nothing, Function(w) w.TextBox1.Text, Function() minrevs & " / " & maxrevs)
    End Sub

    <Fact>
    Public Sub MinMaxOutputs()
        LiveJob(Of DiagnosticsOut)(Function(r) r.main.MenuItem57, Nothing, Function(w) w.TextBox5.Text, Function() advancemin & " / " & advancemax)
    End Sub
End Class
