Imports System.IO.Ports

Namespace Comms
    ''' <summary>
    ''' The serial line to the ECU. Constructing it opens nothing: the serial worker opens port
    ''' "COM" &amp; number when it connects. Read waits until all the bytes asked for came, and
    ''' throws a TimeoutException when the ECU stays silent for longer than a second or the line
    ''' has gone.
    ''' </summary>
    Public Class Rs232
        Private port As SerialPort

        Public Sub Open(ByVal portnumber As Integer)
            Close()
            port = New SerialPort("COM" & portnumber, 19200, Parity.None, 8, StopBits.One)
            port.ReadTimeout = 1000
            port.Open()
        End Sub

        Public Sub Write(ByVal data() As Byte)
            port.Write(data, 0, data.Length)
        End Sub

        Public Function Read(ByVal count As Integer) As Byte()
            Dim data(count - 1) As Byte
            Dim got As Integer = 0
            While got < count
                Dim n As Integer = port.Read(data, got, count - got)
                ' Nothing read means the line has gone, as when the ECU is unplugged.
                If n = 0 Then Throw New TimeoutException()
                got += n
            End While
            Return data
        End Function

        Public Sub ClearInputBuffer()
            port.DiscardInBuffer()
        End Sub

        Public Sub Close()
            If port IsNot Nothing AndAlso port.IsOpen Then port.Close()
        End Sub
    End Class
End Namespace
