Imports System.Collections.Generic
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What every test stands on: a pseudo-terminal pair (socat) whose ends are the tuner's COM1 and
''' the stand-in's ECU, the ECU stand-in answering on its end, and the tuner's main window created
''' and shown as Main does it. Until pumps the window's messages while it waits; Answer queues the
''' replies to the next message boxes and file dialogs, and Said keeps what the boxes said.
''' </summary>
Public Class Rig
    Implements IDisposable

    Public main As Form1
    Public ecu As ECU.EcuUnit
    Public store As String
    Public Said As New List(Of String)
    Private socat As Process
    Private ecuthread As Thread
    Private answers As New Queue(Of Object)
    Private WithEvents watch As New System.Windows.Forms.Timer

    Public Sub New(Optional ByVal connect As Boolean = True, Optional ByVal keptpages As String = Nothing)
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        store = keptpages
        If store Is Nothing Then store = Path.GetTempFileName()
        If keptpages Is Nothing Then File.Delete(store)
        lockstatus = 0
        loggingstatus = False
        stoplogging = False
        calchanged = False
        celsius = True
        If connect Then StartEcu()
        watch.Interval = 50
        watch.Start()
        main = New Form1
        main.Show()
        If connect Then Until(Function() ecuonline And main.control = 200, 20)
    End Sub

    Public Sub StartEcu()
        File.Delete("COM1")
        File.Delete("ECU")
        socat = Process.Start("socat", "pty,link=COM1,raw,echo=0 pty,link=ECU,raw,echo=0")
        Until(Function() File.Exists("COM1") And File.Exists("ECU"), 5)
        ecu = New ECU.EcuUnit("ECU", store)
        ecuthread = New Thread(AddressOf ecu.Run)
        ecuthread.IsBackground = True
        ecuthread.Start()
    End Sub

    ''' <summary>
    ''' Closes the stand-in and the line, as when the ECU is switched off.
    ''' </summary>
    Public Sub StopEcu()
        ecu.Close()
        ecuthread.Join(2000)
        Process.Start("kill", socat.Id.ToString).WaitForExit()
        socat.WaitForExit()
        ecu = Nothing
    End Sub

    ''' <summary>
    ''' A path for a new file in the temporary folder.
    ''' </summary>
    Public Shared Function NewFile(ByVal extension As String) As String
        Return Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & extension)
    End Function

    ''' <summary>
    ''' Pumps messages until the condition holds; fails the test after the timeout (seconds).
    ''' </summary>
    Public Sub Until(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Double = 10)
        Dim ends As DateTime = DateTime.Now.AddSeconds(seconds)
        While Not condition()
            If DateTime.Now > ends Then Throw New TimeoutException("Still waiting after " & seconds & " s; control " & main.control & ", " & main.StatusBarPanel1.Text)
            Application.DoEvents()
            Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>
    ''' Pumps messages for a while.
    ''' </summary>
    Public Sub Wait(ByVal seconds As Double)
        Dim ends As DateTime = DateTime.Now.AddSeconds(seconds)
        While DateTime.Now < ends
            Application.DoEvents()
            Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>
    ''' The next modal windows get these replies in turn: "Yes", "No" or "OK" for a message box, a
    ''' file path for a file dialog.
    ''' </summary>
    Public Sub Answer(ParamArray replies() As Object)
        For Each r As Object In replies
            answers.Enqueue(r)
        Next
    End Sub

    ''' <summary>
    ''' The open MDI window of this type, or Nothing.
    ''' </summary>
    Public Function Window(Of T As Form)() As T
        For Each f As Form In main.MdiChildren
            If TypeOf f Is T AndAlso Not f.IsDisposed Then Return CType(f, T)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Clicks a menu item and waits for the window it opens.
    ''' </summary>
    Public Function Open(Of T As Form)(ByVal item As MenuItem) As T
        item.PerformClick()
        Until(Function() Window(Of T)() IsNot Nothing)
        Wait(0.3)
        Return Window(Of T)()
    End Function

    ''' <summary>
    ''' Clicks a toolbar button.
    ''' </summary>
    Public Sub Press(ByVal button As ToolBarButton)
        GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(main.ToolBar1, New Object() {New ToolBarButtonClickEventArgs(button)})
    End Sub

    ''' <summary>
    ''' Waits until the serial worker has served its request and reads the live values again.
    ''' </summary>
    Public Sub Served()
        Until(Function() main.control = 200)
        Wait(0.3)
    End Sub

    Private Sub watch_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles watch.Tick
        If answers.Count = 0 Then Exit Sub
        For Each f As Form In Application.OpenForms
            Dim kind As Type = f.GetType()
            If kind.Name = "MessageBoxForm" And f.Visible Then
                Said.Add(CStr(kind.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                Dim button As MethodInfo = kind.GetMethod(CStr(answers.Peek()) & "Click", BindingFlags.NonPublic Or BindingFlags.Instance)
                If button Is Nothing Then button = kind.GetMethod("OkClick", BindingFlags.NonPublic Or BindingFlags.Instance) Else answers.Dequeue()
                button.Invoke(f, New Object() {Nothing, EventArgs.Empty})
                Exit Sub
            ElseIf kind.Name = "DialogForm" And f.Visible Then
                Dim dialog As Object = kind.GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
                Dim filedialog As Type = GetType(FileDialog)
                CType(filedialog.GetField("fileNameComboBox", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog), ComboBox).Text = CStr(answers.Dequeue())
                filedialog.GetMethod("OnClickOpenSaveButton", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dialog, New Object() {Nothing, EventArgs.Empty})
                Exit Sub
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        watch.Stop()
        main.changedcalib = 0
        main.Close()
        main.Dispose()
        CType(GetType(Form1).GetField("t", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(main), Thread).Join(5000)
        If ecu IsNot Nothing Then StopEcu()
        File.Delete(store)
    End Sub
End Class
