Option Strict Off
Option Explicit On 
Imports System.Windows.Forms
Partial Public Class mspb

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub mspb_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' page5(162) holds (microseconds per bit - 4) / 4, so 15 means 64. Above 19 exceeds
            ' the 80 maximum, Value throws and injres keeps its old value.
            NumericUpDown1.Value = (page5(162) * 4) + 4
            injres = (page5(162) * 4) + 4
        Catch
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' Saved first because the rescale needs both the old and new resolution. The new one is
            ' the stored step the ECU will use, e.g. 50 is kept as 12 and used as 52.
            oldinjres = injres
            page5(162) = CInt((NumericUpDown1.Value - 4) / 4)
            injres = (page5(162) * 4) + 4
            If CheckBox1.Checked Then
                Dim i As Integer
                For i = 0 To 251
                    ' Keeps pulse width unchanged: 100 at 64 becomes 200 at 32. Results clamp to
                    ' 255, one byte.
                    If CInt(oldinjres * page0(i) / injres) < 256 Then
                        page0(i) = CInt(oldinjres * page0(i) / injres)
                    Else
                        page0(i) = 255
                    End If
                Next i
                If CInt(oldinjres * page3(10) / injres) < 256 Then
                    page3(10) = CInt(oldinjres * page3(10) / injres)
                Else
                    page3(10) = 255
                End If
                For i = 0 To 251
                    If CInt(oldinjres * page7(i) / injres) < 256 Then
                        page7(i) = CInt(oldinjres * page7(i) / injres)
                    Else
                        page7(i) = 255
                    End If
                Next i
            End If
            RaiseEvent Burn()
        Catch ex As Exception

        End Try
    End Sub

    Public Event Burn()
    Public Event closedmspb()
End Class
