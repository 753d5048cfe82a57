' A Windows form that reads single blocks from a memory card, downloads its logged data to a CSV
' file and erases the card. It never touches the card directly: readblock fills the shared
' memaddress array and raises read, and each caller then sets memcardbusy and waits until it is
' cleared elsewhere, reading the block's bytes from sdblock afterwards. Download and erase run on
' their own threads and route every control update through Invoke. A download reads block 0 for
' the block count, then turns each later block into 20 CSV rows.
Option Strict On
Option Explicit On 
Imports System.IO
Imports System.Threading
Public Class readsd

    Event closedform()
    ''' <summary>
    ''' Raised by readblock after memaddress holds the target address.
    ''' </summary>
    Event read()
    Event wipesd()
    Dim t As Threading.Thread
    ''' <summary>
    ''' Taken from bytes 1 to 3 of block 0. Half of it minus one is both the last block downloaded
    ''' and the progress maximum; for example, 100 gives blocks 1 to 49.
    ''' </summary>
    Dim memlocation As Integer
    Dim u As Threading.Thread
    Dim progressamount As Integer = 0
    ''' <summary>
    ''' Set by Button2 while a download runs, polled by logdownload, and reset when logdownload
    ''' ends.
    ''' </summary>
    Dim canceldownload As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub readsd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Module1.sdcardfound = True Then Label1.Text = "Card ready..." Else Exit Sub
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim i As Integer
        Dim s As String

        Try
            ' The flag is set before the read is requested so the wait below cannot pass before
            ' the block arrives. This runs on the window's thread, so the form is frozen until the
            ' flag clears. Non-numeric text makes CInt throw, which lands in the Catch.
            memcardbusy = True
            readblock(CInt(TextBox1.Text))
            While memcardbusy = True
                Thread.Sleep(10)
            End While

            ' Every byte becomes two uppercase hex digits; for example, 10 gives "A", padded to
            ' "0A". The 512 bytes are joined with single spaces.
            s = (sdblock(0)).ToString("X")
            If s.Length = 1 Then s = "0" & s
            TextBox2.Text = s

            i = 1
            Do
                s = (sdblock(i)).ToString("X")
                If s.Length = 1 Then s = "0" & s
                TextBox2.Text = TextBox2.Text & " " & s
                i += 1
            Loop Until i > 511
        Catch
            MsgBox("Couldn't read block number " & TextBox1.Text & ".")
        End Try
    End Sub

    Private Sub readblock(ByVal i As Integer)
        ' The block number is doubled, then split into three bytes, high byte first, with a zero
        ' fourth byte. For example, block 300 gives 600 = &H258, so A=0, B=2 and C=&H58. Bits
        ' above 24 are dropped.
        i = i * 2
        Dim addressA, addressB, addressC As Integer
        addressC = i And &HFF
        addressB = i And &HFF00
        addressB = CInt(Int(addressB / 256))
        addressA = i And &HFF0000
        addressA = CInt(Int(addressA / 65536))
        memaddress(0) = addressA
        memaddress(1) = addressB
        memaddress(2) = addressC
        memaddress(3) = &H0
        RaiseEvent read()
        Exit Sub
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If sdcardfound = False Then Exit Sub
        If SDloggingstatus = True Then Exit Sub
        ' The same button starts a download and, while its text is "Cancel", only raises the
        ' cancel flag.
        If Button2.Text = "Cancel" Then
            canceldownload = True
            Exit Sub
        End If
        Try
            SaveFD.InitialDirectory = "logs"
            With SaveFD
                .InitialDirectory = "logs"
                .RestoreDirectory = True
                .FileName = "card_download" & Date.Now.ToString("ddMMyyHHmmss")
                .Filter = "Log files (*.csv)|*.csv|All files|*.*"
                If .ShowDialog = DialogResult.OK Then
                    memfilename = .FileName
                    ' sw is opened here and closed by logdownload on every exit path.
                    sw = New StreamWriter(memfilename)
                    Button3.Enabled = False
                    Button2.Text = "Cancel"
                    t = New Threading.Thread(AddressOf logdownload)
                    ' A foreground thread keeps the process alive until the download finishes and
                    ' the writer is closed.
                    t.IsBackground = False
                    t.Start()
                End If
            End With
        Catch er As Exception
            MessageBox.Show(er.Message)
        End Try
    End Sub

    Private Sub UpdateForm()
        Try
            ' Percent is memsteps over the block count; for example, step 10 of 49 shows 20.4 %.
            Label1.Text = "Downloading data " & (Module1.memsteps / ((memlocation / 2) - 1) * 100).ToString("n1") & " %"
            ProgressBar1.PerformStep()
        Catch
            Label1.Text = "Downloading data 0.0%"
        End Try
    End Sub

    Private Sub UpdateForm2()
        ProgressBar1.Value = 0
        Label1.Text = "Card ready..."
    End Sub

    Private Sub UpdateForm3()
        ' The maximum matches the upper bound of logdownload's loop.
        ProgressBar1.Maximum = CInt(memlocation / 2 - 1)
    End Sub

    Private Sub logdownload()
        Dim PF, PTime As Double
        Dim rpm_int As Integer = 0
        Dim psmod As Double = 64
        Dim time_int As Double = 0
        Dim s, s2 As String
        Try
            memcardbusy = True
            readblock(0) 'block 0 tells us how many data block were logged
            While memcardbusy = True
                Thread.Sleep(10)
                ' A cancel leaves this wait without data; sdblock then still holds whatever it
                ' held before.
                If canceldownload = True Then Exit While
            End While

            ' Bytes 1 to 3 are read high byte first; for example, 0, 1, &H2C gives 300.
            memlocation = sdblock(1) * &H10000 + sdblock(2) * &H100 + sdblock(3)

            Dim myupdateform As New MethodInvoker(AddressOf UpdateForm)
            Dim myupdateform2 As New MethodInvoker(AddressOf UpdateForm2)
            Dim myupdateform3 As New MethodInvoker(AddressOf UpdateForm3)
            'setup progressbar
            Me.Invoke(myupdateform3)

            'write output to textfile
            sw.WriteLine("{0,0}", "Log number,Time,RPM,Load,Engine temp,Air temp,Oxygen ADC," & _
                         "Voltage,Pulsewidth,Advance,Idle duty")


            ' The loop counter is the shared memsteps, which UpdateForm reads for the percentage.
            For memsteps = 1 To CInt(memlocation / 2 - 1)
                Me.Invoke(myupdateform)
                memcardbusy = True
                readblock(memsteps)
                While memcardbusy = True
                    Thread.Sleep(10)
                    If canceldownload = True Then Exit While
                End While
                ' A cancel during the read leaves the last block in sdblock, so nothing is decoded.
                If canceldownload = True Then Exit For

                'decoding data block for log file here
                If sdblock(0) = rpm_int Then
                Else
                    ' Byte 0 labels the log. Time restarts at zero only when it differs from the
                    ' previous block's, so one log's time runs on from block to block.
                    time_int = 0
                    PF = 0
                End If
                rpm_int = sdblock(0)
                ' For example, byte 1 = 15 gives (60 + 4) / 1000 = 0.064.
                psmod = (sdblock(1) * 4 + 4) / 1000
                ' Each block holds 20 records of 25 bytes starting at offset 12. The last record
                ' ends at byte 12 + 475 + 24 = 511.
                For i As Integer = 0 To 19
                    s2 = CStr(rpm_int)
                    'ms
                    PTime = sdblock(12 + (i * 25)) / 100
                    ' A smaller reading counts as a wrap at 0.1. For example, PF 0.09 then PTime
                    ' 0.02 adds 0.01 + 0.02 = 0.03.
                    If PTime < PF Then
                        time_int = time_int + (0.1 - PF) + PTime
                    Else
                        time_int = time_int + (PTime - PF)
                    End If
                    PF = PTime
                    s = time_int.ToString("0.00")
                    s2 = s2 & "," & s
                    'rpm
                    s = CStr(sdblock(13 + (i * 25)) * 50)
                    s2 = s2 & "," & s
                    'kpa
                    s = CStr(sdblock(14 + (i * 25)))
                    s2 = s2 & "," & s
                    '°C
                    s = CStr(sdblock(15 + (i * 25)) - 55)
                    s2 = s2 & "," & s
                    s = CStr(sdblock(16 + (i * 25)) - 55)
                    s2 = s2 & "," & s
                    s = CStr(sdblock(17 + (i * 25)))
                    s2 = s2 & "," & s
                    'volt
                    s = CStr(sdblock(22 + (i * 25)) / 8)
                    s2 = s2 & "," & s
                    'deg ms
                    s = CStr((sdblock(18 + (i * 25)) * 0.064) + (sdblock(19 + (i * 25)) * psmod))
                    s2 = s2 & "," & s
                    'deg
                    s = CStr((sdblock(20 + (i * 25)) - 40) / 2)
                    s2 = s2 & "," & s
                    'duty
                    s = CStr(sdblock(21 + (i * 25)) / 2)
                    s2 = s2 & "," & s

                    ' Width 0 in the format pads nothing, so the row is written unchanged.
                    sw.WriteLine("{0,0}", s2)

                Next i
                ' Cancel is checked again after the 20 rows of the current block are written.
                If canceldownload = True Then Exit For
            Next memsteps
            ' This resets the bar and label only when the loop ends without an exception.
            Me.Invoke(myupdateform2)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        ' The writer is closed and the cancel flag cleared even after an exception or a cancel, so
        ' the next download starts fresh. The buttons are reset on the window's thread, unless the
        ' window is gone.
        sw.Close()
        canceldownload = False
        Try
            Me.Invoke(New MethodInvoker(Sub()
                                            Button3.Enabled = True
                                            Button2.Text = "Download"
                                        End Sub))
        Catch
        End Try
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If sdcardfound = False Then Exit Sub
        If SDloggingstatus = True Then Exit Sub
        ' Download stays disabled during an erase and is re-enabled at the end whatever the
        ' answer.
        Button2.Enabled = False
        u = New Threading.Thread(AddressOf carderase)
        u.IsBackground = False
        u.Start()
    End Sub

#Region "carderase"

    Private Sub scib1()
        'this for is called from the carderase sub
        ProgressBar1.Maximum = 100
        ' A maximum of 100 makes each +1 step in scib2 equal one percent.
        ProgressBar1.Value = 0
        Label1.Text = "Erasing card... 0%"
    End Sub
    Private Sub scib2()
        'this for is called from the carderase sub
        ProgressBar1.Value += 1
        Label1.Text = "Erasing card... " & ProgressBar1.Value.ToString & "%"
    End Sub
    Private Sub scib3()
        'this for is called from the carderase sub
        ProgressBar1.Value = 0
        Label1.Text = "Card ready..."
    End Sub

    Private Sub carderase()
        Dim MsgButton As Integer
        Dim myscib1 As New MethodInvoker(AddressOf scib1)
        Dim myscib2 As New MethodInvoker(AddressOf scib2)
        Dim myscib3 As New MethodInvoker(AddressOf scib3)

        ' The question box is shown from the worker thread, not the window's thread.
        MsgButton = MsgBox("WARNING: This will permanently erase all data on your memory card. Continue?", _
                              MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Erase all data?")
        If MsgButton = MsgBoxResult.Yes Then

            Me.Invoke(myscib1)

            'erase
            RaiseEvent wipesd()

            ' RaiseEvent runs the handlers on this thread before this loop starts. The bar then
            ' advances one percent every 10 ms, about one second, without reading anything from
            ' the card.
            For count As Integer = 0 To 99
                Thread.Sleep(10)
                Me.Invoke(myscib2)
            Next
            Me.Invoke(myscib3)

        End If
        ' This runs whether or not the erase was confirmed.
        Me.Invoke(New MethodInvoker(Sub() Button2.Enabled = True))
    End Sub

#End Region
End Class
