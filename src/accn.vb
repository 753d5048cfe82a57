' Edits five ascending delta load thresholds and five paired numeric settings kept in page3
' entries 219 to 228, and shows live engine state beside them. Loading fills the boxes and starts
' a background thread that polls every 120 ms, turns enginestatus into a bit string with DecToBin,
' and marshals accelerating or constant onto the UI thread. Both of those show deltaload, and
' accelerating also colours each threshold it has reached. Button1 checks the order, writes all
' ten values back and raises Burn.
Imports System.Threading

Public Class accn
    Inherits System.Windows.Forms.Form
    Public Event Write()
    Public Event Burn()
    Public Event closedform()


    Private Sub accn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        TextBox1.Text = page3(219)
        TextBox2.Text = page3(220)
        TextBox3.Text = page3(221)
        TextBox4.Text = page3(222)
        TextBox5.Text = page3(223)

        ' Stored values are scaled by 0.064 for display, so a stored 100 shows as 6.4; Button1
        ' divides by the same factor to reverse this.
        NumericUpDown1.Value = page3(224) * 0.064
        NumericUpDown2.Value = page3(225) * 0.064
        NumericUpDown3.Value = page3(226) * 0.064
        NumericUpDown4.Value = page3(227) * 0.064
        NumericUpDown5.Value = page3(228) * 0.064
        ' A background thread does not keep the process alive after the form is gone.
        t = New System.Threading.Thread(AddressOf tracer)
        t.IsBackground = True
        t.Start()
    End Sub

    Dim t As Thread
    Sub tracer()
        Try
            Dim MyDelegate As New MethodInvoker(AddressOf accelerating)
            Dim MyDelegate2 As New MethodInvoker(AddressOf constant)

            ' Any exception ends the loop, and the thread then exits without a message.
            Do While 1 <> 0
                Thread.Sleep(120)
                Dim enstat As String = DecToBin(enginestatus, 8)
                ' GetChar is 1-based, so with the usual 8 bits it reads bit 6: enginestatus 64
                ' gives "01000000" and counts as accelerating. Above 255 the string grows to 16
                ' bits, and position 2 then reads bit 14.
                If GetChar(enstat, 2) = "1" Then
                    ' Invoke runs the update on the thread that owns the controls.
                    Me.Invoke(MyDelegate)
                Else
                    Me.Invoke(MyDelegate2)

                End If
            Loop

        Catch Exception As Exception

        End Try
    End Sub

    Private Sub accelerating()
        TextBox100.BackColor = Color.FromArgb(255, 160, 122)
        TextBox100.Text = "Accelerating"
        TextBox200.Text = deltaload.ToString
        ' A threshold box being retyped holds no number for now; the colours wait for it.
        Try
            highlightdelta()
        Catch
        End Try
        ' When deltaload is zero, every box returns to its own green shade whatever highlightdelta
        ' set.
        If CDbl(deltaload.ToString) = 0 Then
            TextBox1.BackColor = Color.FromArgb(102, 255, 204)
            TextBox2.BackColor = Color.FromArgb(102, 255, 153)
            TextBox3.BackColor = Color.FromArgb(102, 255, 102)
            TextBox4.BackColor = Color.FromArgb(102, 255, 51)
            TextBox5.BackColor = Color.FromArgb(102, 255, 0)
        End If
    End Sub
    ''' <summary>
    ''' highlightdelta is not called here, so highlights from accelerating stay until deltaload
    ''' drops to zero.
    ''' </summary>
    Private Sub constant()
        TextBox100.BackColor = Color.White
        TextBox100.Text = "Constant speed"
        TextBox200.Text = deltaload.ToString
        If CDbl(deltaload.ToString) = 0 Then
            TextBox1.BackColor = Color.FromArgb(102, 255, 204)
            TextBox2.BackColor = Color.FromArgb(102, 255, 153)
            TextBox3.BackColor = Color.FromArgb(102, 255, 102)
            TextBox4.BackColor = Color.FromArgb(102, 255, 51)
            TextBox5.BackColor = Color.FromArgb(102, 255, 0)
        End If

    End Sub
    ''' <summary>
    ''' With thresholds 10, 20, 30, 40, 50 and deltaload 25, boxes 1 and 2 turn salmon and boxes 3
    ''' to 5 keep their greens.
    ''' </summary>
    Private Sub highlightdelta()
        If deltaload >= CInt(TextBox1.Text) Then
            TextBox1.BackColor = Color.FromArgb(255, 160, 122)
        Else
            TextBox1.BackColor = Color.FromArgb(102, 255, 204)
        End If
        If deltaload >= CInt(TextBox2.Text) Then
            TextBox2.BackColor = Color.FromArgb(255, 160, 122)
        Else
            TextBox2.BackColor = Color.FromArgb(102, 255, 153)
        End If
        If deltaload >= CInt(TextBox3.Text) Then
            TextBox3.BackColor = Color.FromArgb(255, 160, 122)
        Else
            TextBox3.BackColor = Color.FromArgb(102, 255, 102)
        End If
        If deltaload >= CInt(TextBox4.Text) Then
            TextBox4.BackColor = Color.FromArgb(255, 160, 122)
        Else
            TextBox4.BackColor = Color.FromArgb(102, 255, 51)
        End If
        If deltaload >= CInt(TextBox5.Text) Then
            TextBox5.BackColor = Color.FromArgb(255, 160, 122)
        Else
            TextBox5.BackColor = Color.FromArgb(102, 255, 0)
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' Text that is not a number also throws from CInt and reaches the same message. Equal
            ' neighbours pass, because only a strictly greater left value fails.
            If CInt(TextBox1.Text) > CInt(TextBox2.Text) Or _
                CInt(TextBox2.Text) > CInt(TextBox3.Text) Or _
                CInt(TextBox3.Text) > CInt(TextBox4.Text) Or _
                CInt(TextBox4.Text) > CInt(TextBox5.Text) Then
                Throw New Exception
            End If

                page3(219) = CInt(TextBox1.Text)
                page3(220) = CInt(TextBox2.Text)
                page3(221) = CInt(TextBox3.Text)
                page3(222) = CInt(TextBox4.Text)
                page3(223) = CInt(TextBox5.Text)

                page3(224) = NumericUpDown1.Value / 0.064
                page3(225) = NumericUpDown2.Value / 0.064
                page3(226) = NumericUpDown3.Value / 0.064
                page3(227) = NumericUpDown4.Value / 0.064
            page3(228) = NumericUpDown5.Value / 0.064

            ' Burn is raised only after all ten values are stored.
            RaiseEvent Burn()
            Exit Sub
        Catch ex As Exception
            MsgBox("Delta load thresholds must increase in value from left to right")
        End Try
    End Sub
    ''' <summary>
    ''' Widens by 8 bits until the value fits, then prepends one digit per bit from bit 0 upward, so
    ''' 5 gives "00000101" and 300 gives a 16-digit string.
    ''' </summary>
    Function DecToBin(ByVal DeciValue As Long, Optional ByVal NoOfBits As Integer = 8) As String
        Dim BinaryStr As String = Nothing

        While DeciValue > 2 ^ NoOfBits - 1
            NoOfBits += 8
        End While
        For PowerOf2 As Integer = 0 To NoOfBits - 1
            BinaryStr = ((DeciValue And 2 ^ PowerOf2) / 2 ^ PowerOf2) & BinaryStr
        Next
        Return BinaryStr
    End Function
End Class
