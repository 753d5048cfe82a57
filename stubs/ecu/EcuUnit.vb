' ECU stand-in: a plain program in place of the engine control unit, a device that cannot be had
' here. It opens the other end of the tuner's serial line (a pseudo-terminal, "ECU" beside the
' tuner's "COM1") and answers the tuner's serial worker: the page exchange of burnpage and the
' requests the worker makes. Its live values come from the small engine in Engine.vb.
Imports System.IO
Imports System.IO.Ports
Imports System.Threading

Module Program
    Sub Main(ByVal args() As String)
        Dim portname As String = "ECU"
        If args.Length > 0 Then portname = args(0)
        Dim unit As New EcuUnit(portname, "ecu.pages")
        Console.WriteLine("ECU stand-in answering on " & portname)
        unit.Run()
    End Sub
End Module

''' <summary>
''' The ECU's side of the serial line. Commands are single letters: "A" - "K" select page 0 - 10
''' (answer: the letter); "r" sends the selected page (256 bytes), "w" takes 256 bytes into it,
''' "c" takes a cell number and its value, "b" burns it (answer: 1); "Q" sends a length byte and
''' the identity; "L" the lock state; "P" takes six password digits (answer: 1 right, 0 wrong); "S"
''' the SD card state; "R" the 32 live bytes; "M" takes a three-byte card address and sends that
''' 512-byte block; "Z" erases the card (answer: 1). Burned pages 0 - 8 are kept in a file, and a
''' nonzero password in them locks the ECU when it starts: then it sends no pages or live values.
''' </summary>
Public Class EcuUnit
    Public pages(10)() As Byte
    Public burned(8)() As Byte
    Public locked As Boolean
    Public engine As Engine
    Private store As String
    Private port As SerialPort
    Private current As Integer

    Public Sub New(ByVal portname As String, ByVal storefile As String)
        store = storefile
        For p As Integer = 0 To 10
            pages(p) = New Byte(255) {}
        Next
        If File.Exists(store) Then
            Dim saved() As Byte = File.ReadAllBytes(store)
            For p As Integer = 0 To 8
                Array.Copy(saved, p * 256, pages(p), 0, 256)
            Next
        Else
            Calibration.Fill(pages)
        End If
        For p As Integer = 0 To 8
            burned(p) = CType(pages(p).Clone(), Byte())
        Next
        For i As Integer = 87 To 92
            If pages(5)(i) <> 0 Then locked = True
        Next
        Dim earlier As New Engine(pages)
        earlier.Drive(3)
        engine = New Engine(pages)
        engine.card = earlier.card
        port = New SerialPort(portname, 19200, Parity.None, 8, StopBits.One)
    End Sub

    ''' <summary>
    ''' Answers commands until the port is closed by Close.
    ''' </summary>
    Public Sub Run()
        port.Open()
        engine.Start()
        While port.IsOpen
            Try
                Serve(port.ReadByte())
            Catch ex As TimeoutException
                Thread.Sleep(10)
            Catch
                Exit While
            End Try
        End While
        engine.Halt()
    End Sub

    Public Sub Close()
        port.Close()
    End Sub

    Private Sub Serve(ByVal command As Integer)
        Dim c As Char = Chr(command)
        If c >= "A"c And c <= "K"c Then
            current = command - 65
            Send(New Byte() {CByte(command)})
        ElseIf c = "r"c Then
            If locked Then Exit Sub
            If current = 9 Or current = 10 Then engine.CrankTimes(pages(9), pages(10))
            Send(pages(current))
        ElseIf c = "w"c Then
            Dim data() As Byte = Take(256)
            SyncLock pages
                Array.Copy(data, pages(current), 256)
            End SyncLock
        ElseIf c = "c"c Then
            Dim cell() As Byte = Take(2)
            pages(current)(cell(0)) = cell(1)
        ElseIf c = "b"c Then
            If current <= 8 Then
                burned(current) = CType(pages(current).Clone(), Byte())
                Dim saved(9 * 256 - 1) As Byte
                For p As Integer = 0 To 8
                    Array.Copy(burned(p), 0, saved, p * 256, 256)
                Next
                File.WriteAllBytes(store, saved)
            End If
            Send(New Byte() {1})
        ElseIf c = "Q"c Then
            Dim identity() As Byte = System.Text.Encoding.ASCII.GetBytes(Engine.Cylinders.ToString)
            Send(New Byte() {CByte(identity.Length)})
            Send(identity)
        ElseIf c = "L"c Then
            Send(New Byte() {CByte(If(locked, 1, 0))})
        ElseIf c = "P"c Then
            Dim digits() As Byte = Take(6)
            Dim right As Boolean = True
            For i As Integer = 0 To 5
                If digits(i) <> pages(5)(87 + i) Then right = False
            Next
            If right Then locked = False
            Send(New Byte() {CByte(If(right, 1, 0))})
        ElseIf c = "S"c Then
            Send(New Byte() {CByte(1 + If(engine.card.logging, 2, 0))})
        ElseIf c = "R"c Then
            If locked Then Exit Sub
            Send(engine.Live())
        ElseIf c = "M"c Then
            Dim address() As Byte = Take(3)
            Send(engine.card.Block((address(0) * 65536 + address(1) * 256 + address(2)) \ 2))
        ElseIf c = "Z"c Then
            engine.card.Erase()
            Send(New Byte() {1})
        End If
    End Sub

    Private Sub Send(ByVal data() As Byte)
        port.Write(data, 0, data.Length)
    End Sub

    Private Function Take(ByVal count As Integer) As Byte()
        Dim data(count - 1) As Byte
        Dim got As Integer = 0
        While got < count
            Dim n As Integer = port.Read(data, got, count - got)
            If n = 0 Then Throw New TimeoutException()
            got += n
        End While
        Return data
    End Function
End Class
