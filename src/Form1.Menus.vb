' Runs the main MDI window's toolbar and menus. Each toolbar button calls one or two menu Click
' handlers directly, and most menu items open a single instance of a child window, tracked by a
' showing flag that the child's closed event clears. Editor windows make Write, Burn and
' write-byte requests only by storing a numeric code in the shared control field, so the code left
' in control is their whole effect. Loading a calibration file fills nine page arrays and sets
' control to 3; chkburn then steps control up by 10 per call until 83, raising waitstatus by 22
' each time and keeping a wait window up. On the last step chkburn clears multipleburn, closes the
' wait window and closes every child window except three live displays.
Imports System.IO
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Matches the clicked button by reference and calls the matching menu Click handler directly,
    ''' passing the toolbar's sender and arguments through. Buttons 9, 10 and 13 each run two
    ''' handlers in the order written. A button that matches no branch does nothing.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        If e.Button Is ToolBarButton1 Then
            MenuItem27_Click(sender, e)
        ElseIf e.Button Is ToolBarButton2 Then
            MenuItem26_Click(sender, e)
        ElseIf e.Button Is ToolBarButton9 Then
            MenuItem30_Click(sender, e)
            ' Runs after MenuItem30_Click and opens or raises the input sensor text window.
            MenuItem67_Click(sender, e)
        ElseIf e.Button Is ToolBarButton10 Then
            ' Two windows in sequence: output text through MenuItem68_Click, then all-output data.
            MenuItem68_Click(sender, e)
            MenuItem61_Click(sender, e)
        ElseIf e.Button Is ToolBarButton13 Then
            ' Opens or raises the all-feedback window first, then runs MenuItem69_Click.
            MenuItem62_Click(sender, e)
            MenuItem69_Click(sender, e)
        ElseIf e.Button Is ToolBarButton14 Then
            MenuItem63_Click(sender, e)
        ElseIf e.Button Is ToolBarButton8 Then
            MenuItem59_Click(sender, e)
        ElseIf e.Button Is ToolBarButton3 Then
            MenuItem72_Click(sender, e)
        ElseIf e.Button Is ToolBarButton16 Then
            MenuItem77_Click(sender, e)
        ElseIf e.Button Is ToolBarButton12 Then
            ' A Click handler called directly does not check its menu item's Enabled property, so
            ' the toolbar checks it here to stay in step with the menu.
            If MenuItem20.Enabled = True Then
                MenuItem20_Click(sender, e)
            End If
        ElseIf e.Button Is ToolBarButton7 Then
            ' Same Enabled check as button 12, here for MenuItem51.
            If MenuItem51.Enabled = True Then
                MenuItem51_Click(sender, e)
            End If
        ElseIf e.Button Is ToolBarButton4 Then
            MenuItem52_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Reads a .cal file into page0 through page8 once the user confirms, then starts the
    ''' multi-page burn sequence for chkburn. Every exception in the body ends in the single
    ''' compatibility message. That includes the header check, a line with too few values and a file
    ''' that ends early.
    ''' </summary>
    Private Sub MenuItem27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem27.Click
        Try
            ' "maps" is a relative path, so it resolves against the process's current directory.
            ' RestoreDirectory puts the current directory back after the dialog closes, so later
            ' relative paths are unaffected.
            OpenFileDialog1.InitialDirectory = "maps"
            With OpenFileDialog1
                .InitialDirectory = "maps"
                .RestoreDirectory = True
                .Filter = "MELDATO calibration files (*.cal)|*.cal|All files|*.*"
                If .ShowDialog() = DialogResult.OK Then
                    ' FileName is stored before the overwrite question, so it holds the chosen
                    ' path even if the user answers No.
                    FileName = .FileName
                    ' The stream is opened before the question is asked. The Finally block closes
                    ' it on every way out of the Try, including the Exit Sub taken on No.
                    sr = New System.IO.StreamReader(.OpenFile())
                    Dim response As MsgBoxResult
                    Dim myString As String = "Do you want to continue?"  ' Define message.
                    Dim myStyle As MsgBoxStyle = MsgBoxStyle.YesNo   ' Define buttons.
                    Dim myTitle As String = "Overwrite ECU settings?" ' Define title.
                    ' Display message.
                    response = MsgBox("Are you sure you want to overwrite the existing ECU settings?", myStyle, myTitle)
                    ' Only Yes continues. No page array is touched until the header line below has
                    ' matched.
                    If response = MsgBoxResult.Yes Then
                        Dim currentline As String
                        Dim data, i As Integer

                        currentline = sr.ReadLine
                        ' The header must match exactly, including case and spacing. A mismatch
                        ' throws straight into the Catch message with every page unchanged.
                        If currentline <> "MELDATO PERFORMANCE ELECTRONICS MAP V1.00" Then
                            Throw New Exception
                        End If
                        ' Each page is 14 lines of 18 values, stored row by row: the value in row
                        ' r, column c lands at c + 18 * r. Row 2, column 5 goes to index 41, and
                        ' the last value (row 13, column 17) goes to index 251. That makes 252
                        ' entries per page. Tokens past the 18th are ignored. A line with fewer
                        ' tokens throws, and pages already filled keep their new values.
                        For data = 0 To 13 Step 1
                            ' ReadLine returns Nothing once the file runs out, and the Split on
                            ' the next line then throws. A truncated file therefore also reaches
                            ' the Catch.
                            currentline = sr.ReadLine()
                            ' Splitting on a single space means two spaces in a row yield an empty
                            ' token, which takes up one of the 18 slots.
                            Dim splitresult() As String = currentline.Split(" ")
                            For i = 0 To UBound(splitresult)
                                Replace(splitresult(i), " ", "")
                            Next
                            For i = 0 To 17 Step 1
                                page0(i + (18 * data)) = splitresult(i)
                            Next
                        Next
                        For data = 0 To 13 Step 1
                            currentline = sr.ReadLine()
                            Dim splitresult() As String = currentline.Split(" ")
                            For i = 0 To UBound(splitresult)
                                Replace(splitresult(i), " ", "")
                            Next
                            For i = 0 To 17 Step 1
                                page1(i + (18 * data)) = splitresult(i)
                            Next
                        Next
                        For data = 0 To 13 Step 1
                            currentline = sr.ReadLine()
                            Dim splitresult() As String = currentline.Split(" ")
                            For i = 0 To UBound(splitresult)
                                Replace(splitresult(i), " ", "")
                            Next
                            For i = 0 To 17 Step 1
                                page2(i + (18 * data)) = splitresult(i)
                            Next
                        Next
                        For data = 0 To 13 Step 1
                            currentline = sr.ReadLine()
                            Dim splitresult() As String = currentline.Split(" ")
                            For i = 0 To UBound(splitresult)
                                Replace(splitresult(i), " ", "")
                            Next
                            For i = 0 To 17 Step 1
                                page3(i + (18 * data)) = splitresult(i)
                            Next
                        Next
                        For data = 0 To 13 Step 1
                            currentline = sr.ReadLine()
                            Dim splitresult() As String = currentline.Split(" ")
                            For i = 0 To UBound(splitresult)
                                Replace(splitresult(i), " ", "")
                            Next
                            For i = 0 To 17 Step 1
                                page4(i + (18 * data)) = splitresult(i)
                            Next
                        Next
                        For data = 0 To 13 Step 1
                            currentline = sr.ReadLine()
                            Dim splitresult() As String = currentline.Split(" ")
                            For i = 0 To UBound(splitresult)
                                Replace(splitresult(i), " ", "")
                            Next
                            For i = 0 To 17 Step 1
                                page5(i + (18 * data)) = splitresult(i)
                            Next
                        Next
                        For data = 0 To 13 Step 1
                            currentline = sr.ReadLine()
                            Dim splitresult() As String = currentline.Split(" ")
                            For i = 0 To UBound(splitresult)
                                Replace(splitresult(i), " ", "")
                            Next
                            For i = 0 To 17 Step 1
                                page6(i + (18 * data)) = splitresult(i)
                            Next
                        Next
                        For data = 0 To 13 Step 1
                            currentline = sr.ReadLine()
                            Dim splitresult() As String = currentline.Split(" ")
                            For i = 0 To UBound(splitresult)
                                Replace(splitresult(i), " ", "")
                            Next
                            For i = 0 To 17 Step 1
                                page7(i + (18 * data)) = splitresult(i)
                            Next
                        Next
                        For data = 0 To 13 Step 1
                            currentline = sr.ReadLine()
                            Dim splitresult() As String = currentline.Split(" ")
                            For i = 0 To UBound(splitresult)
                                Replace(splitresult(i), " ", "")
                            Next
                            For i = 0 To 17 Step 1
                                page8(i + (18 * data)) = splitresult(i)
                            Next
                        Next
                        ' Reached only after all nine pages were read without error. multipleburn
                        ' makes chkburn walk its step chain, and control 3 is that chain's first
                        ' code.
                        multipleburn = True
                        control = 3
                    Else
                        ' Exit Sub still runs the Finally block, so the reader opened above is
                        ' closed.
                        Exit Sub
                    End If
                End If
            End With
        Catch ex As Exception
            MsgBox("This settings file is not compatible with your ECU")
        Finally
            ' sr is a form field. When the dialog is cancelled it is not reassigned here, which is
            ' why it is checked for Nothing before closing.
            If Not sr Is Nothing Then
                sr.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Keeps at most one wait window as an MDI child. The showingpleasewait flag blocks a second
    ''' instance, so repeated calls only bring the existing one to the front.
    ''' </summary>
    Private Sub waitform()
        If showingpleasewait = False Then
            pleasewaitform = New pleasewait()
            pleasewaitform.MdiParent = Me
            pleasewaitform.Show()
            showingpleasewait = True
        Else
            pleasewaitform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Acts only while the flag says a wait window is open, so a second call or a call before
    ''' waitform does nothing.
    ''' </summary>
    Private Sub closewaitplease()
        If showingpleasewait = True Then
            pleasewaitform.Close()
            showingpleasewait = False
        End If
    End Sub
    ''' <summary>
    ''' Moves the multi-page burn sequence on by one step per call. With multipleburn off it only
    ''' sets control to 200. With it on, control goes 3, 13, 23 and so on up to 83: nine codes, the
    ''' same count as the pages MenuItem27_Click loads. waitstatus becomes 22 times the number of
    ''' the step being left; for example, control 43 (the fifth code) sets waitstatus to 110 and
    ''' control to 53.
    ''' </summary>
    Private Sub chkburn()
        ' BeginInvoke queues these delegates on the form's UI thread and returns at once, so the
        ' window work below never blocks chkburn.
        Dim closeformsinvoker As New MethodInvoker(AddressOf closeforms)
        Dim waitme As New MethodInvoker(AddressOf waitform)
        Dim nowaitme As New MethodInvoker(AddressOf closewaitplease)
        If multipleburn = False Then
            control = 200
        Else
            ' Set to 0 first; it stays 0 only if control holds none of the codes in the chain
            ' below.
            waitstatus = 0
            ' Queued on every step. After the first step waitform finds the flag set and only
            ' brings the wait window to the front.
            Me.BeginInvoke(waitme)
            If control = 3 Then
                waitstatus = 22
                control = 13
            ElseIf control = 13 Then
                waitstatus = 44
                control = 23
            ElseIf control = 23 Then
                waitstatus = 66
                control = 33
            ElseIf control = 33 Then
                waitstatus = 88
                control = 43
            ElseIf control = 43 Then
                waitstatus = 110
                control = 53
            ElseIf control = 53 Then
                waitstatus = 132
                control = 63
            ElseIf control = 63 Then
                waitstatus = 154
                control = 73
            ElseIf control = 73 Then
                waitstatus = 176
                control = 83
            ElseIf control = 83 Then
                ' 198 is the final value, 9 times 22.
                waitstatus = 198
                ' forcedentry chooses the end state. If set, the port is emptied and closed,
                ' CheckConnection is reset and control becomes 99. Otherwise control becomes 200,
                ' the same as when no burn sequence is running.
                If forcedentry = True Then
                    ' Errors from clearing or closing the port are swallowed, so the sequence
                    ' still reaches its end state and control is still set to 99.
                    Try
                        m_CommPort.ClearInputBuffer()
                        m_CommPort.Close()
                        CheckConnection = 0
                    Catch ex As Exception

                    End Try
                    control = 99
                Else
                    control = 200
                End If
                ' With multipleburn cleared, any later chkburn call takes the control = 200 branch
                ' until MenuItem27_Click arms it again.
                multipleburn = False
                ' Both are queued in this order, so the wait window is closed before the remaining
                ' child windows are.
                Me.BeginInvoke(nowaitme)
                Me.BeginInvoke(closeformsinvoker)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Closes every MDI child except the windows currently held in RealTimeDisplay, outputstextform
    ''' and RuntimeDisplay, then calls defaultdisplay. The three are matched by reference against
    ''' the current field values.
    ''' </summary>
    Private Sub closeforms()
        Dim form As Form
        For Each form In Me.MdiChildren
            ' Or evaluates all three comparisons. The empty Then branch is what leaves the three
            ' kept windows open.
            If form Is RealTimeDisplay Or form Is outputstextform Or form Is RuntimeDisplay Then
            Else
                form.Close()
            End If
        Next
        defaultdisplay()
    End Sub

    '**********************************************************
    '*************f2 FUEL PRESSURE****************************************
    '*********************************************************
    Private Sub Writef2() Handles f2form.Write
        ' This window uses the 7x codes: 72 for Write, 73 for Burn and 74 for a single-byte write.
        ' 73 is also one of the steps in chkburn's chain.
        control = 72
    End Sub
    ''' <summary>
    ''' 73 is the Burn code for the fuel pressure window.
    ''' </summary>
    Private Sub Burnf2() Handles f2form.Burn
        control = 73
    End Sub
    ''' <summary>
    ''' 74 marks a single-byte write from the fuel pressure window.
    ''' </summary>
    Private Sub writef2byte() Handles f2form.writebyte
        control = 74
    End Sub
    ''' <summary>
    ''' Single-instance pattern used by most menu items below. The showing flag is the only guard
    ''' against a second window, and the closed handler is the only place that clears it.
    ''' </summary>
    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        If showingf2 = False Then
            f2form = New fuel2form()
            f2form.MdiParent = Me
            f2form.Show()
            showingf2 = True
        Else
            f2form.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Clearing the flag lets MenuItem9 build a fresh window next time. Without it MenuItem9 would
    ''' keep calling BringToFront on the closed instance.
    ''' </summary>
    Private Sub closedf2() Handles f2form.ClosedForm
        showingf2 = False
    End Sub

    '******************************************************
    '**************CRANKING TEMP CORRECTION******************************
    '*****************************************************
    Private Sub MenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem21.Click
        ' Opens or raises the cranking temperature window, guarded by showingct.
        If showingct = False Then
            ctform = New crankingtemp()
            ctform.MdiParent = Me
            ctform.Show()
            showingct = True
        Else
            ctform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Resets showingct so the next menu click creates a new window.
    ''' </summary>
    Private Sub closedct() Handles ctform.closedform
        showingct = False
    End Sub
    ''' <summary>
    ''' The cranking, running and air temperature, PWM warmup, PWM fuel correction and injector
    ''' opening windows all write 32 for Write and 33 for Burn. The code in control therefore does
    ''' not tell which of them sent it.
    ''' </summary>
    Private Sub Writect() Handles ctform.Write
        control = 32
    End Sub
    ''' <summary>
    ''' 33 is also the fourth step of chkburn's chain.
    ''' </summary>
    Private Sub Burnct() Handles ctform.Burn
        control = 33
    End Sub

    '******************************************************
    '**************RUNNING TEMP CORRECTION******************************
    '*****************************************************
    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        ' Opens or raises the running temperature window, guarded by showingrt.
        If showingrt = False Then
            rtform = New runningtemp()
            rtform.MdiParent = Me
            rtform.Show()
            showingrt = True
        Else
            rtform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Resets showingrt so the next click creates a new window.
    ''' </summary>
    Private Sub closedrt() Handles rtform.closedform
        showingrt = False
    End Sub
    ''' <summary>
    ''' Shared Write code 32, the same as the cranking temperature window.
    ''' </summary>
    Private Sub Writert() Handles rtform.Write
        control = 32
    End Sub
    ''' <summary>
    ''' Shared Burn code 33.
    ''' </summary>
    Private Sub Burnrt() Handles rtform.Burn
        control = 33
    End Sub

    '******************************************************
    '**************AIR TEMP CORRECTION******************************
    '*****************************************************
    Private Sub MenuItem41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem41.Click
        ' Opens or raises the air temperature window, guarded by showingat.
        If showingat = False Then
            atform = New airtemp()
            atform.MdiParent = Me
            atform.Show()
            showingat = True
        Else
            atform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Resets showingat once the window reports it has closed.
    ''' </summary>
    Private Sub closedat() Handles atform.closedform
        showingat = False
    End Sub
    ''' <summary>
    ''' Shared Write code 32.
    ''' </summary>
    Private Sub Writeat() Handles atform.Write
        control = 32
    End Sub
    ''' <summary>
    ''' Shared Burn code 33.
    ''' </summary>
    Private Sub Burnat() Handles atform.Burn
        control = 33
    End Sub
    '*****************************************************
    '******************************************************
    '*********************PWM WARMUP*****************************
    '*******************************************************
    '*******************************************************
    Private Sub MenuItem45_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem45.Click
        ' The flag is showingpwarmup, not a name built from the form field, so keep the two in
        ' step when editing.
        If showingpwarmup = False Then
            pwmwarmupform = New pwmwarmup()
            pwmwarmupform.MdiParent = Me
            pwmwarmupform.Show()
            showingpwarmup = True
        Else
            pwmwarmupform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Resets showingpwarmup for the next menu click.
    ''' </summary>
    Private Sub closedpwmwarmup() Handles pwmwarmupform.closedform
        showingpwarmup = False
    End Sub
    ''' <summary>
    ''' Shared Write code 32.
    ''' </summary>
    Private Sub Writepw() Handles pwmwarmupform.Write
        control = 32
    End Sub
    ''' <summary>
    ''' Shared Burn code 33.
    ''' </summary>
    Private Sub Burnpw() Handles pwmwarmupform.Burn
        control = 33
    End Sub
    '*******************************************************
    '*********************LOAD SENSOR*****************************
    '*******************************************************
    Private Sub MenuItem32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem32.Click
        ' Opens or raises the load sensor window, guarded by showingload.
        If showingload = False Then
            loadsensorform = New loadsensor()
            loadsensorform.MdiParent = Me
            loadsensorform.Show()
            showingload = True
        Else
            loadsensorform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Resets showingload for the next menu click.
    ''' </summary>
    Private Sub closedload() Handles loadsensorform.closedform
        showingload = False
    End Sub
    ''' <summary>
    ''' The load sensor, rev limit, fan, shift light, crank sensor, injector staging, load sites and
    ''' speed sites windows have only a Burn handler here, and all of them set 53. 53 is the sixth
    ''' step in chkburn's chain.
    ''' </summary>
    Private Sub burnls() Handles loadsensorform.burn
        control = 53
    End Sub

    '*****************************************************************
    '*******************OXYGEN SENSOR SETUP***************************
    '*****************************************************************
    Private Sub MenuItem42_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem42.Click
        ' Opens or raises the oxygen sensor setup window, guarded by showingoxysetup.
        If showingoxysetup = False Then
            oxysetupform = New oxysetup()
            oxysetupform.MdiParent = Me
            oxysetupform.Show()
            showingoxysetup = True
        Else
            oxysetupform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Resets showingoxysetup for the next menu click.
    ''' </summary>
    Private Sub closedoxysetup() Handles oxysetupform.closedform
        showingoxysetup = False
    End Sub
    ''' <summary>
    ''' Only a Burn handler is attached for this window, using the shared code 33.
    ''' </summary>
    Private Sub burnox() Handles oxysetupform.Burn
        control = 33
    End Sub
    '******************************************************************
    '********************OXYGEN FEEDBACk*******************************
    '******************************************************************
    Private Sub MenuItem44_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem44.Click
        ' Opens or raises the oxygen feedback window, guarded by showingoxfb.
        If showingoxfb = False Then
            oxyfeedbackform = New oxyfeedback()
            oxyfeedbackform.MdiParent = Me
            oxyfeedbackform.Show()
            showingoxfb = True
        Else
            oxyfeedbackform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Resets showingoxfb for the next menu click.
    ''' </summary>
    Private Sub closedoxyfb() Handles oxyfeedbackform.closedform
        showingoxfb = False
    End Sub
    ''' <summary>
    ''' Burn only, shared code 33.
    ''' </summary>
    Private Sub burnoxfb() Handles oxyfeedbackform.burn
        control = 33
    End Sub
    '******************************************************************
    '********************OXYGEN FEEDBACk TARGET MAP*******************************
    '******************************************************************
    Private Sub MenuItem43_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem43.Click
        ' Opens or raises the AFR target map window, guarded by showingafrtarget.
        If showingafrtarget = False Then
            afrtargetform = New afrtargetmap()
            afrtargetform.MdiParent = Me
            afrtargetform.Show()
            showingafrtarget = True
        Else
            afrtargetform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Resets showingafrtarget for the next menu click.
    ''' </summary>
    Private Sub closedafrtarg() Handles afrtargetform.ClosedForm
        showingafrtarget = False
    End Sub
    ''' <summary>
    ''' The target map uses the 8x codes: 82 for Write, 83 for Burn and 84 for a single-byte write.
    ''' </summary>
    Private Sub writeoxtarget() Handles afrtargetform.Write
        control = 82
    End Sub
    ''' <summary>
    ''' 83 is also the last code in chkburn's chain, the step that ends the sequence.
    ''' </summary>
    Private Sub burnoxtarget() Handles afrtargetform.Burn
        control = 83
    End Sub
    ''' <summary>
    ''' 84 marks a single-byte write from the target map.
    ''' </summary>
    Private Sub Writeoxtargetbyte() Handles afrtargetform.writebyte
        control = 84
    End Sub
    '*******************************************************
    '*********************REVLIMIT****************************
    '*******************************************************
    Private Sub MenuItem39_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem39.Click
        ' Opens or raises the rev limit window, guarded by showingrevlim.
        If showingrevlim = False Then
            revlimitform = New revlimit()
            revlimitform.MdiParent = Me
            revlimitform.Show()
            showingrevlim = True
        Else
            revlimitform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Resets showingrevlim for the next menu click.
    ''' </summary>
    Private Sub closedrevlim() Handles revlimitform.closedform
        showingrevlim = False
    End Sub
    ''' <summary>
    ''' Burn only, shared code 53.
    ''' </summary>
    Private Sub burnrevlm() Handles revlimitform.burn
        control = 53
    End Sub
    '*******************************************************
    '*********************FAN****************************
    '*******************************************************
    Private Sub MenuItem48_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem48.Click
        ' Opens or raises the fan window, guarded by showingfan.
        If showingfan = False Then
            fanform = New fan()
            fanform.MdiParent = Me
            fanform.Show()
            showingfan = True
        Else
            fanform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Resets showingfan for the next menu click.
    ''' </summary>
    Private Sub closedfan() Handles fanform.closedform
        showingfan = False
    End Sub
    ''' <summary>
    ''' Burn only, shared code 53.
    ''' </summary>
    Private Sub fanburn() Handles fanform.burn
        control = 53
    End Sub
    '*******************************************************
    '*********************shift light****************************
    '*******************************************************
    Private Sub MenuItem49_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem49.Click
        ' Opens or raises the shift light window, guarded by showingshift.
        If showingshift = False Then
            shiftlightform = New shiftlight()
            shiftlightform.MdiParent = Me
            shiftlightform.Show()
            showingshift = True
        Else
            shiftlightform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Resets showingshift for the next menu click.
    ''' </summary>
    Private Sub closedshift() Handles shiftlightform.closedform
        showingshift = False
    End Sub
    ''' <summary>
    ''' Burn only, shared code 53.
    ''' </summary>
    Private Sub shiftburn() Handles shiftlightform.burn
        control = 53
    End Sub
    '*******************************************************
    '*********************IGNITION IDLE CONTROL****************************
    '*******************************************************
    Private Sub MenuItem47_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem47.Click
        ' Opens or raises the ignition idle control window, guarded by showingignidle.
        If showingignidle = False Then
            ignidlecontrolform = New ignidlecontrol()
            ignidlecontrolform.MdiParent = Me
            ignidlecontrolform.Show()
            showingignidle = True
        Else
            ignidlecontrolform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Resets showingignidle for the next menu click.
    ''' </summary>
    Private Sub closedignidle() Handles ignidlecontrolform.closedform
        showingignidle = False
    End Sub
    ''' <summary>
    ''' Burn only, shared code 33.
    ''' </summary>
    Private Sub ignicburn() Handles ignidlecontrolform.Burn
        control = 33
    End Sub
    '*******************************************************
    '*********************CRANKING IDLE VALVE****************************
    '*******************************************************
    Private Sub MenuItem56_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem56.Click
        ' Opens or raises the cranking idle valve window, guarded by showingciv.
        If showingciv = False Then
            crankingidlevalveform = New crankingidlevalve()
            crankingidlevalveform.MdiParent = Me
            crankingidlevalveform.Show()
            showingciv = True
        Else
            crankingidlevalveform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Resets showingciv for the next menu click.
    ''' </summary>
    Private Sub closedciv() Handles crankingidlevalveform.closedform
        showingciv = False
    End Sub
    ''' <summary>
    ''' Burn only, shared code 33.
    ''' </summary>
    Private Sub civalveburn() Handles crankingidlevalveform.Burn
        control = 33
    End Sub
    '*******************************************************
    '*********************VALVE IDLE CONTROL****************************
    '*******************************************************
    Private Sub MenuItem46_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem46.Click
        ' Opens or raises the valve idle control window, guarded by showingvic.
        If showingvic = False Then
            valveidlecontrolform = New valveidlecontrol()
            valveidlecontrolform.MdiParent = Me
            valveidlecontrolform.Show()
            showingvic = True
        Else
            valveidlecontrolform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Resets showingvic for the next menu click.
    ''' </summary>
    Private Sub closedvic() Handles valveidlecontrolform.closedform
        showingvic = False
    End Sub
    ''' <summary>
    ''' Burn only, shared code 33.
    ''' </summary>
    Private Sub pwmvalveburn() Handles valveidlecontrolform.Burn
        control = 33
    End Sub



    '*******************************************************
    '*********************PWM FUEL CORRECTION****************************
    '*******************************************************
    Private Sub MenuItem58_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem58.Click
        ' Opens or raises the PWM fuel correction window, guarded by showingpfc.
        If showingpfc = False Then
            pwmfuelcorrform = New pwmfuelcorr()
            pwmfuelcorrform.MdiParent = Me
            pwmfuelcorrform.Show()
            showingpfc = True
        Else
            pwmfuelcorrform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Resets showingpfc for the next menu click.
    ''' </summary>
    Private Sub closedpfc() Handles pwmfuelcorrform.closedform
        showingpfc = False
    End Sub
    ''' <summary>
    ''' Shared Write code 32.
    ''' </summary>
    Private Sub pwmfuelcorrwrite() Handles pwmfuelcorrform.Write
        control = 32
    End Sub
    ''' <summary>
    ''' Shared Burn code 33.
    ''' </summary>
    Private Sub pwmfuelcorrburn() Handles pwmfuelcorrform.Burn
        control = 33
    End Sub


    '******************************************************
    '**************Air fuel ratio setup******************************
    '*****************************************************
    Private Sub MenuItem59_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem59.Click
        ' Also reached from toolbar button 8. Only a closed handler is attached for this window
        ' here, so it sets no control code.
        If showingafr = False Then
            afrform = New afr()
            afrform.MdiParent = Me
            afrform.Show()
            showingafr = True
        Else
            afrform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Resets showingafr for the next open.
    ''' </summary>
    Private Sub closedafr() Handles afrform.closedform
        showingafr = False
    End Sub

    '******************************************************
    '**************crank sensor setup******************************
    '*****************************************************
    Private Sub MenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem16.Click
        ' The crank sensor window is guarded by showingstatic, a flag whose name does not follow
        ' the window's.
        If showingstatic = False Then
            cranksensorsetupform = New cranksensorsetup()
            cranksensorsetupform.MdiParent = Me
            cranksensorsetupform.Show()
            showingstatic = True
        Else
            cranksensorsetupform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Resets showingstatic for the next menu click.
    ''' </summary>
    Private Sub closedcranksensor() Handles cranksensorsetupform.closedform
        showingstatic = False
    End Sub
    ''' <summary>
    ''' Burn only, shared code 53.
    ''' </summary>
    Private Sub cranksensorsetupformburn() Handles cranksensorsetupform.burn
        control = 53
    End Sub

    '******************************************************
    '**************injector staging******************************
    '*****************************************************
    Private Sub MenuItem37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Same single-instance pattern for the injector staging window, guarded by showingstaging.
        If showingstaging = False Then
            injectorstagingform = New injectorstaging()
            injectorstagingform.MdiParent = Me
            injectorstagingform.Show()
            showingstaging = True
        Else
            injectorstagingform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Resets showingstaging for the next open.
    ''' </summary>
    Private Sub closedstaging() Handles injectorstagingform.closedform
        showingstaging = False
    End Sub
    ''' <summary>
    ''' Burn only, shared code 53.
    ''' </summary>
    Private Sub injectorstagingformburn() Handles injectorstagingform.burn
        control = 53
    End Sub

    '******************************************************
    '**************load sites setup******************************
    '*****************************************************
    Private Sub MenuItem31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem31.Click
        ' Opens or raises the load sites window, guarded by showingloadsites.
        If showingloadsites = False Then
            loadsitesform = New loadsites()
            loadsitesform.MdiParent = Me
            loadsitesform.Show()
            showingloadsites = True
        Else
            loadsitesform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Resets showingloadsites for the next menu click.
    ''' </summary>
    Private Sub closedloadsites() Handles loadsitesform.closedform
        showingloadsites = False
    End Sub
    ''' <summary>
    ''' Burn only, shared code 53.
    ''' </summary>
    Private Sub loadsitesformburn() Handles loadsitesform.burn
        control = 53
    End Sub

    '******************************************************
    '**************logging******************************
    '*****************************************************
    Private Sub MenuItem52_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem52.Click
        ' Also reached from toolbar button 4. loggingformopened is set together with showinglog,
        ' and both are cleared together in closedlog.
        If showinglog = False Then
            loggingform = New logging()
            loggingform.MdiParent = Me
            loggingform.Show()
            loggingformopened = True
            showinglog = True
        Else
            loggingform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Clears both logging flags when the window reports it has closed.
    ''' </summary>
    Private Sub closedlog() Handles loggingform.closedform
        showinglog = False
        loggingformopened = False
    End Sub


    '******************************************************
    '**************injector opening******************************
    '*****************************************************
    Private Sub MenuItem38_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem38.Click
        ' Opens or raises the injector opening window, guarded by showinginjop.
        If showinginjop = False Then
            injectoropeningform = New injectoropening()
            injectoropeningform.MdiParent = Me
            injectoropeningform.Show()
            showinginjop = True
        Else
            injectoropeningform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Resets showinginjop for the next menu click.
    ''' </summary>
    Private Sub closedinjop() Handles injectoropeningform.closedform
        showinginjop = False
    End Sub
    ''' <summary>
    ''' Shared Burn code 33.
    ''' </summary>
    Private Sub injectoropeningburn() Handles injectoropeningform.burn
        control = 33
    End Sub
    ''' <summary>
    ''' Shared Write code 32.
    ''' </summary>
    Private Sub injectoropeningwrite() Handles injectoropeningform.write
        control = 32
    End Sub
    '******************************************************
    '**************speed sites******************************
    '*****************************************************
    Private Sub MenuItem29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem29.Click
        ' Opens or raises the speed sites window, guarded by showingspeedsites.
        If showingspeedsites = False Then
            speedsitesform = New speedsites()
            speedsitesform.MdiParent = Me
            speedsitesform.Show()
            showingspeedsites = True
        Else
            speedsitesform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Resets showingspeedsites for the next menu click.
    ''' </summary>
    Private Sub closedspeedsites() Handles speedsitesform.closedform
        showingspeedsites = False
    End Sub
    ''' <summary>
    ''' Burn only, shared code 53.
    ''' </summary>
    Private Sub speedsitesburn() Handles speedsitesform.burn
        control = 53
    End Sub


    '******************************************************
    '**************all output data******************************
    '*****************************************************
    Private Sub MenuItem61_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem61.Click
        ' Also reached from toolbar button 10, after the output text window has been opened.
        If showingallout = False Then
            AllOutputDataForm = New AllOutputData()
            AllOutputDataForm.MdiParent = Me
            AllOutputDataForm.Show()
            showingallout = True
        Else
            AllOutputDataForm.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Resets showingallout for the next open.
    ''' </summary>
    Private Sub closedallout() Handles AllOutputDataForm.closedform
        showingallout = False
    End Sub


    '******************************************************
    '**************all FB data******************************
    '*****************************************************
    Private Sub MenuItem62_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem62.Click
        ' Also reached from toolbar button 13, before MenuItem69_Click runs.
        If showingallfb = False Then
            AllRuntimeFBForm = New AllRuntimeFB()
            AllRuntimeFBForm.MdiParent = Me
            AllRuntimeFBForm.Show()
            showingallfb = True
        Else
            AllRuntimeFBForm.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Resets showingallfb for the next open.
    ''' </summary>
    Private Sub closedarfb() Handles AllRuntimeFBForm.closedform
        showingallfb = False
    End Sub

    '******************************************************
    '**************diagnostics******************************
    '*****************************************************
    Private Sub MenuItem24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem24.Click
        ' Opens or raises the diagnostics window, guarded by showingdiagnostics.
        If showingdiagnostics = False Then
            DiagnosticsForm = New Diagnostics()
            DiagnosticsForm.MdiParent = Me
            DiagnosticsForm.Show()
            showingdiagnostics = True
        Else
            DiagnosticsForm.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Resets showingdiagnostics for the next menu click.
    ''' </summary>
    Private Sub closeddiagnostics() Handles DiagnosticsForm.closedform
        showingdiagnostics = False
    End Sub
    '******************************************************
    '****************status bits**************************
    '*****************************************************
    Private Sub MenuItem63_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem63.Click
        ' Also reached from toolbar button 14.
        If showingstatus = False Then
            statusbitsform = New StatusBits()
            statusbitsform.MdiParent = Me
            statusbitsform.Show()
            showingstatus = True
        Else
            statusbitsform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Resets showingstatus for the next open.
    ''' </summary>
    Private Sub closedstats() Handles statusbitsform.closedform
        showingstatus = False
    End Sub

    '******************************************************
    '****************diagnotics out**************************
    '*****************************************************
    Private Sub MenuItem57_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem57.Click
        ' Opens or raises the diagnostics output window, guarded by showingdiagout.
        If showingdiagout = False Then
            DiagnosticsOutForm = New DiagnosticsOut()
            DiagnosticsOutForm.MdiParent = Me
            DiagnosticsOutForm.Show()
            showingdiagout = True
        Else
            DiagnosticsOutForm.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Resets showingdiagout for the next menu click.
    ''' </summary>
    Private Sub closeddiagout() Handles DiagnosticsOutForm.closedform
        showingdiagout = False
    End Sub


    '******************************************************
    '****************diagnotics in**************************
    '*****************************************************
    Private Sub MenuItem64_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem64.Click
        ' Opens or raises the diagnostics input window, guarded by showingdiagin.
        If showingdiagin = False Then
            DiagnosticsInForm = New DiagnosticsIn()
            DiagnosticsInForm.MdiParent = Me
            DiagnosticsInForm.Show()
            showingdiagin = True
        Else
            DiagnosticsInForm.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Resets showingdiagin for the next menu click.
    ''' </summary>
    Private Sub closeddiagin() Handles DiagnosticsInForm.closedform
        showingdiagin = False
    End Sub

    '******************************************************
    '****************about**************************
    '*****************************************************
    Private Sub MenuItem54_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem54.Click
        ' Even the About window is a single-instance MDI child rather than a modal dialog.
        If showingabout = False Then
            AboutForm = New About()
            AboutForm.MdiParent = Me
            AboutForm.Show()
            showingabout = True
        Else
            AboutForm.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Resets showingabout for the next menu click.
    ''' </summary>
    Private Sub closedabout() Handles AboutForm.closedform
        showingabout = False
    End Sub
    '******************************************************
    '****************input text sensor data logging**************************
    '*****************************************************
    Private Sub MenuItem67_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem67.Click
        ' Also reached from toolbar button 9, after MenuItem30_Click.
        If showinginputtxt = False Then
            inputstextform = New InputsText()
            inputstextform.MdiParent = Me
            inputstextform.Show()
            showinginputtxt = True
        Else
            inputstextform.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Resets showinginputtxt for the next open.
    ''' </summary>
    Private Sub closedinputtxt() Handles inputstextform.closedform
        showinginputtxt = False
    End Sub
    '******************************************************
    '****************output text sensor data logging**************************
    '*****************************************************
    Private Sub showoutputstextform()
        ' Reached through MenuItem68_Click, which toolbar button 10 also calls. The window it
        ' creates is one of the three that closeforms leaves open.
        If showingoutputtxt = False Then
            outputstextform = New outputstext()
            outputstextform.MdiParent = Me
            outputstextform.Show()
            showingoutputtxt = True
        Else
            outputstextform.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Delegates to showoutputstextform, so the menu and the toolbar share one creation path.
    ''' </summary>
    Private Sub MenuItem68_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem68.Click
        showoutputstextform()
    End Sub
End Class
