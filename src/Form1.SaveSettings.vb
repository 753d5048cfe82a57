' Saves the form's calibration data to a text file chosen by the user, and closes the form from a
' menu item. The save routine asks for a destination, then writes one header line followed by the
' nine arrays page0 through page8 in order, each as rows of space-separated values. The chosen
' path is kept in the form's FileName field, so other code on the form can see the most recent
' save target.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "  Menu Code"


    ''' <summary>
    ''' Output is 1 header line plus 14 lines for each of the nine arrays, 127 lines in all, so each
    ''' array must have at least 252 elements.
    ''' </summary>
    Private Sub savesettings()
        Dim writeline As System.IO.StreamWriter
        Dim X As Integer

        ' Any failure while opening or writing is shown to the user in a message box rather than
        ' thrown, and the Finally block still closes the writer.
        Try
            'Have the user choose a location and enter filenames to save to
            SaveFileDialog1.InitialDirectory = "maps"
            With SaveFileDialog1
                .InitialDirectory = "maps"
                ' RestoreDirectory puts the process's current directory back after the dialog
                ' closes, so the relative "maps" path resolves the same way on every save.
                .RestoreDirectory = True
                ' The default name carries a timestamp (day, month, two-digit year, hours,
                ' minutes, seconds), so saves made in different seconds get different suggested
                ' names.
                .FileName = "MELDATO" & Date.Now.ToString("ddMMyyHHmmss")
                .Filter = "MELDATO calibration files (*.cal)|*.cal|All files|*.*"
                If .ShowDialog() = DialogResult.OK Then
                    FileName = .FileName ' sets the selected file name
                    ' Creating the StreamWriter on an existing file overwrites it rather than
                    ' appending.
                    writeline = New System.IO.StreamWriter(FileName)
                Else
                    ' On cancel nothing is written, and FileName keeps its previous value; the
                    ' Finally block still runs but finds no writer to close.
                    Return
                End If

            End With

            ' A header line goes first, ahead of all array data.
            writeline.WriteLine("{0,0}", "MELDATO PERFORMANCE ELECTRONICS MAP V1.00")

            ' X takes the values 0, 18, ..., 234 (fourteen passes), because 252 is past 249; each
            ' pass writes elements X to X+17, so indices 0 through 251 are saved.
            For X = 0 To 249 Step 18
                ' Values are joined with single spaces in their default string form, and a "{0,0}"
                ' alignment of zero adds no padding.
                writeline.WriteLine("{0,0}", page0(X) & " " & page0(X + 1) & " " & page0(X + 2) & " " & page0(X + 3) & " " & page0(X + 4) & " " & page0(X + 5) & " " & page0(X + 6) & " " & page0(X + 7) & " " & page0(X + 8) & " " & page0(X + 9) & " " & page0(X + 10) & " " & page0(X + 11) & " " & page0(X + 12) & " " & page0(X + 13) & " " & page0(X + 14) & " " & page0(X + 15) & " " & page0(X + 16) & " " & page0(X + 17))
            Next

            ' The remaining arrays use the same 14-row, 18-value layout, so a reader must take
            ' them in the order page1 to page8.
            For X = 0 To 249 Step 18
                writeline.WriteLine("{0,0}", page1(X) & " " & page1(X + 1) & " " & page1(X + 2) & " " & page1(X + 3) & " " & page1(X + 4) & " " & page1(X + 5) & " " & page1(X + 6) & " " & page1(X + 7) & " " & page1(X + 8) & " " & page1(X + 9) & " " & page1(X + 10) & " " & page1(X + 11) & " " & page1(X + 12) & " " & page1(X + 13) & " " & page1(X + 14) & " " & page1(X + 15) & " " & page1(X + 16) & " " & page1(X + 17))
            Next

            For X = 0 To 249 Step 18
                writeline.WriteLine("{0,0}", page2(X) & " " & page2(X + 1) & " " & page2(X + 2) & " " & page2(X + 3) & " " & page2(X + 4) & " " & page2(X + 5) & " " & page2(X + 6) & " " & page2(X + 7) & " " & page2(X + 8) & " " & page2(X + 9) & " " & page2(X + 10) & " " & page2(X + 11) & " " & page2(X + 12) & " " & page2(X + 13) & " " & page2(X + 14) & " " & page2(X + 15) & " " & page2(X + 16) & " " & page2(X + 17))
            Next

            For X = 0 To 249 Step 18
                writeline.WriteLine("{0,0}", page3(X) & " " & page3(X + 1) & " " & page3(X + 2) & " " & page3(X + 3) & " " & page3(X + 4) & " " & page3(X + 5) & " " & page3(X + 6) & " " & page3(X + 7) & " " & page3(X + 8) & " " & page3(X + 9) & " " & page3(X + 10) & " " & page3(X + 11) & " " & page3(X + 12) & " " & page3(X + 13) & " " & page3(X + 14) & " " & page3(X + 15) & " " & page3(X + 16) & " " & page3(X + 17))
            Next

            For X = 0 To 249 Step 18
                writeline.WriteLine("{0,0}", page4(X) & " " & page4(X + 1) & " " & page4(X + 2) & " " & page4(X + 3) & " " & page4(X + 4) & " " & page4(X + 5) & " " & page4(X + 6) & " " & page4(X + 7) & " " & page4(X + 8) & " " & page4(X + 9) & " " & page4(X + 10) & " " & page4(X + 11) & " " & page4(X + 12) & " " & page4(X + 13) & " " & page4(X + 14) & " " & page4(X + 15) & " " & page4(X + 16) & " " & page4(X + 17))
            Next

            For X = 0 To 249 Step 18
                writeline.WriteLine("{0,0}", page5(X) & " " & page5(X + 1) & " " & page5(X + 2) & " " & page5(X + 3) & " " & page5(X + 4) & " " & page5(X + 5) & " " & page5(X + 6) & " " & page5(X + 7) & " " & page5(X + 8) & " " & page5(X + 9) & " " & page5(X + 10) & " " & page5(X + 11) & " " & page5(X + 12) & " " & page5(X + 13) & " " & page5(X + 14) & " " & page5(X + 15) & " " & page5(X + 16) & " " & page5(X + 17))
            Next

            For X = 0 To 249 Step 18
                writeline.WriteLine("{0,0}", page6(X) & " " & page6(X + 1) & " " & page6(X + 2) & " " & page6(X + 3) & " " & page6(X + 4) & " " & page6(X + 5) & " " & page6(X + 6) & " " & page6(X + 7) & " " & page6(X + 8) & " " & page6(X + 9) & " " & page6(X + 10) & " " & page6(X + 11) & " " & page6(X + 12) & " " & page6(X + 13) & " " & page6(X + 14) & " " & page6(X + 15) & " " & page6(X + 16) & " " & page6(X + 17))
            Next

            For X = 0 To 249 Step 18
                writeline.WriteLine("{0,0}", page7(X) & " " & page7(X + 1) & " " & page7(X + 2) & " " & page7(X + 3) & " " & page7(X + 4) & " " & page7(X + 5) & " " & page7(X + 6) & " " & page7(X + 7) & " " & page7(X + 8) & " " & page7(X + 9) & " " & page7(X + 10) & " " & page7(X + 11) & " " & page7(X + 12) & " " & page7(X + 13) & " " & page7(X + 14) & " " & page7(X + 15) & " " & page7(X + 16) & " " & page7(X + 17))
            Next

            For X = 0 To 249 Step 18
                writeline.WriteLine("{0,0}", page8(X) & " " & page8(X + 1) & " " & page8(X + 2) & " " & page8(X + 3) & " " & page8(X + 4) & " " & page8(X + 5) & " " & page8(X + 6) & " " & page8(X + 7) & " " & page8(X + 8) & " " & page8(X + 9) & " " & page8(X + 10) & " " & page8(X + 11) & " " & page8(X + 12) & " " & page8(X + 13) & " " & page8(X + 14) & " " & page8(X + 15) & " " & page8(X + 16) & " " & page8(X + 17))
            Next


        Catch ex As Exception
            ' Rows written before the error stay in the file, because closing the writer in
            ' Finally flushes them.
            MessageBox.Show(ex.Message)
        Finally
            ' The writer is still Nothing if the user cancelled or if the file could not be
            ' opened, so the close is guarded.
            If (writeline IsNot Nothing) Then
                writeline.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Closing the form here skips saving, so unsaved changes are lost unless savesettings was
    ''' called first.
    ''' </summary>
    Private Sub MenuItem28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem28.Click
        Me.Close()
    End Sub


#End Region

End Class
