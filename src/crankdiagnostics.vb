' Shows a cranking record as a 100-row table of trigger number, TDC reference time and speed
' sensor time. It builds the table from the page9 and page10 byte buffers on load, and again after
' a read. A read raises the read event, then waits briefly for gotcranksensor while the ECU is
' online. The text can be saved to a file, and a cranking oscilloscope window is tracked so only
' one is open at a time.
Partial Public Class crankdiagnostics
    Public Event read()
    Public Event closedform()
    Private WithEvents crankingoscilloscopeform As crankingoscilloscope
    Dim showingcrankingoscilloscope As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub crankdiagnostics_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = "Trigger:        TDC reference time:        Speed sensor Time:" & vbCrLf
        For x = 0 To 99
            ' Entry x is a 16-bit little-endian value at bytes 2x and 2x+1. For example, bytes 16
            ' and 2 give 16 + 512 = 528, which is 8.448 ms at 0.016 ms per count.
            Dim a As Double = (page9(x * 2) + page9(x * 2 + 1) * 256) * 0.016
            Dim b As Double = (page10(x * 2) + page10(x * 2 + 1) * 256) * 0.004
            TextBox1.Text = TextBox1.Text + TwoDigit(x).ToString + "                      " + ThreeDigit(a) + " ms                   " + ThreeDigit(b) + " ms" & vbCrLf

        Next
        ' Moves the caret to the end of the text.
        TextBox1.Select(TextBox1.Text.Length, TextBox1.Text.Length)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The flag is cleared before raising read, so the wait below ends only when some handler
        ' sets it for this request.
        gotcranksensor = False
        RaiseEvent read()
        Dim x As Integer = 0

        If ecuonline = True Then
            ' The wait is at most 150 × 10 ms = 1.5 s, and it blocks the UI thread while it runs.
            While gotcranksensor = False And x < 150
                x = x + 1
                Threading.Thread.Sleep(10)

            End While
        End If

        TextBox1.Text = "Trigger:        TDC reference time:        Speed sensor Time:" & vbCrLf
        For x = 0 To 99
            Dim a As Double = (page9(x * 2) + page9(x * 2 + 1) * 256) * 0.016
            Dim b As Double = (page10(x * 2) + page10(x * 2 + 1) * 256) * 0.004
            TextBox1.Text = TextBox1.Text + TwoDigit(x).ToString + "                      " + ThreeDigit(a) + " ms                   " + ThreeDigit(b) + " ms" & vbCrLf

        Next
    End Sub
    Public Function TwoDigit(ByVal x As Integer) As String
        Return x.ToString.PadLeft(2, "0")
    End Function
    Public Function ThreeDigit(ByVal x As Double) As String
        'currently only so padded due to rounding limitations
        Dim temp As String = x.ToString("n3")
        ' The "n3" format gives three decimals with group separators. 8.448 becomes "0008.448",
        ' while values of 1000 or more are already longer than 8 characters and are not padded.
        Return temp.PadLeft(8, "0")
    End Function

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            ' "logs" is a relative path, and RestoreDirectory puts the working directory back
            ' after the dialog closes.
            Me.SaveFileDialog1.InitialDirectory = "logs"
            Me.SaveFileDialog1.RestoreDirectory = True
            Me.SaveFileDialog1.FileName = "DRHLOG_" & Date.Now.ToString("ddMMyyHHmmss")
            Me.SaveFileDialog1.Filter = "Cranking record (*.txt)|*.txt|All files|*.*"


            If Me.SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                Dim filepath As String = SaveFileDialog1.FileName
                Dim export As New System.IO.StreamWriter(filepath)
                export.Write(TextBox1.Text)
                export.Close()
            End If
        Catch ex As Exception
            ' Any failure to write the file is shown to the user instead of being thrown.
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Reuses the open oscilloscope window instead of creating a second one.
        If showingcrankingoscilloscope = False Then
            crankingoscilloscopeform = New crankingoscilloscope
            crankingoscilloscopeform.Show()
            showingcrankingoscilloscope = True
        Else
            crankingoscilloscopeform.BringToFront()
        End If
        Exit Sub
    End Sub
    Private Sub dwellvoltagesetup() Handles crankingoscilloscopeform.closedform
        ' Clearing the flag when the oscilloscope window reports closing lets the next click
        ' create a new window.
        showingcrankingoscilloscope = False
        Exit Sub
    End Sub

End Class
