' Prompts for the meter passwords that guard a protected action, writes each entered number into
' the shared ActiveData frames and sends it to the meter, then performs the pending action. On
' load, the form either checks the three stored password slots or, when opened from the monitor,
' picks the total or grand-total slot. It sets one public flag for each slot that needs a
' password, and those flags decide which block of the unlock handler runs. Each unlock block
' converts its text box to a Single and sends that password frame. It then calls send_after_PW to
' carry out the action chosen by SendDataPWFlag and, if that returns True, sends the password
' frame again. Shared module state such as check_mon_PW, ErrorAction and the status forms is read
' and written throughout.
Option Strict Off
Option Explicit On

Public Class MVPassword
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by the load handler for each slot that holds a password. The unlock handler works
    ''' through the flags in the order PW1, PW2, PW3, total, grand total.
    ''' </summary>
    Public PW1Flag As Boolean
    Public PW2Flag As Boolean
    Public PW3Flag As Boolean
    ''' <summary>
    ''' Set only on the monitor path of the load handler: PWTFlag for the total slot when WhichMonPW
    ''' = 1, and PWGTFlag for the grand total when WhichMonPW = 2.
    ''' </summary>
    Public PWTFlag As Boolean
    Public PWGTFlag As Boolean
    ''' <summary>
    ''' Clearing check_mon_PW marks the monitor password check as no longer pending. The restore
    ''' paths of the unlock handler clear it as well.
    ''' </summary>
    Private Sub butQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butQuit.Click

        check_mon_PW = False
        Me.Close()

    End Sub

    Private Sub butUnlock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUnlock.Click

        Dim response As String
        Dim dataindex As Integer
        Dim sendtext As String = "PassWord1"
        ' PassWord1's frame index is the base, and every other slot is reached at a fixed offset
        ' from it: +1 and +2 for passwords 2 and 3, +3 for the total, +4 for the grand total.
        ' These entries must therefore stay contiguous and in that order in ActiveData.
        dataindex = get_dataframe_index(sendtext)
        If PW1Flag Then 'Sends only the first password of a multiple assignment of 3.

            Try
                ' CSng parses the text, and BitConverter turns the Single into four bytes that
                ' replace the slot's stored bytes; for example "25" becomes 25.0 and then a 4-byte
                ' array. Empty or non-numeric text makes CSng throw, which lands in the Catch
                ' below before anything is sent.
                ActiveData(dataindex).ByteValue = System.BitConverter.GetBytes(CSng(Me.txtPassword_1.Text))
                ' The first slot is sent once, with no retry loop. Any reply other than "Ok"
                ' reports the failure, clears the box and leaves the form open for another
                ' attempt.
                response = MVStartup.send_block_data(1, "PassWord1")
                If response = "Ok" Then
                Else
                    frmActStat.action_status("Password has Failed to unlock", 100)
                    MVConfig.txtConfigStatus.Text = "Password has FAILED to unlock"
                    Me.txtPassword_1.Text = ""
                    Exit Sub
                End If
                ' send_after_PW performs the pending action. Only when it returns True is the
                ' password frame sent a second time and reported as restored; a False return goes
                ' straight to hiding and closing the form.
                If send_after_PW() = True Then
                    response = MVStartup.send_block_data(1, "PassWord1")
                    If response = "Ok" Then
                    Else
                        frmActStat.action_status("Password has Failed to reset", 100)
                        MVConfig.txtConfigStatus.Text = "Password has FAILED to reset"
                        Me.txtPassword_1.Text = ""
                        Exit Sub
                    End If
                    check_mon_PW = False
                    frmActStat.action_status("Send complete - Password restored", 200)
                    MVConfig.txtConfigStatus.Text = "Password restored"
                End If
                'prevent multiple unlocks with PW flag
                Me.Visible = False
                ' Closing is followed by leaving the method, so no later flag runs its own block.
                Me.Close()
                Exit Sub
            Catch ex As Exception
                ' Reached for a conversion failure and for any exception thrown by the sends. The
                ' box is cleared and control continues into the next flag's block instead of
                ' leaving the method.
                frmActStat.action_status("Error - User must use numeric characters only", 200)
                txtPWStatus.Text = "Error - User must use numeric characters only"
                Me.txtPassword_1.Text = ""
            End Try
        End If


        If PW2Flag Then

            Try
                ActiveData(dataindex + 1).ByteValue = System.BitConverter.GetBytes(CSng(Me.txtPassword_2.Text))
                ' Unlike the first slot, this send is retried. Each failure shows a retry prompt
                ' and clears the box, and the loop resends until the reply is "Ok" or ErrorAction
                ' equals 1 after the prompt, which abandons the unlock with the form still open.
                While Not (MVStartup.send_block_data(1, "PassWord2") = "Ok")

                    frmActStat.close_retry("Password has Failed to unlock")
                    MVConfig.txtConfigStatus.Text = "Password has FAILED to unlock"
                    Me.txtPassword_2.Text = ""
                    If ErrorAction = 1 Then
                        Exit Sub
                    End If
                End While
                ' Same action-then-resend sequence as the first slot, except that the resend is
                ' also retried under the ErrorAction rule.
                If send_after_PW() = True Then
                    While Not (MVStartup.send_block_data(1, "PassWord2") = "Ok")
                        frmActStat.close_retry("Password has Failed to reset")

                        MVConfig.txtConfigStatus.Text = "Password has FAILED to reset"
                        Me.txtPassword_2.Text = ""
                        If ErrorAction = 1 Then
                            Exit Sub
                        End If
                    End While
                    check_mon_PW = False
                    frmActStat.action_status("Send complete - Password restored", 200)
                    MVConfig.txtConfigStatus.Text = "Password restored"
                End If
                'prevent multiple unlocks with PW flag
                Me.Visible = False
                Me.Close()
                Exit Sub
            Catch ex As Exception
                frmActStat.action_status("Error - User must use numeric characters only", 200)
                txtPWStatus.Text = "Error - User must use numeric characters only"
                Me.txtPassword_2.Text = ""
            End Try
        End If


        If PW3Flag Then

            Try
                ' Third slot at base + 2. Its flow matches the second slot's block, using the
                ' PassWord3 frame.
                ActiveData(dataindex + 2).ByteValue = System.BitConverter.GetBytes(CSng(Me.txtPassword_3.Text))
                While Not (MVStartup.send_block_data(1, "PassWord3") = "Ok")

                    frmActStat.close_retry("Password has Failed to unlock")

                    MVConfig.txtConfigStatus.Text = "Password has FAILED to unlock"
                    Me.txtPassword_3.Text = ""
                    If ErrorAction = 1 Then
                        Exit Sub
                    End If
                End While
                If send_after_PW() = True Then
                    While Not (MVStartup.send_block_data(1, "PassWord3") = "Ok")
                        frmActStat.close_retry("Password has Failed to reset")

                        MVConfig.txtConfigStatus.Text = "Password has FAILED to reset"
                        Me.txtPassword_3.Text = ""
                        If ErrorAction = 1 Then
                            Exit Sub
                        End If
                    End While
                    check_mon_PW = False
                    frmActStat.action_status("Send complete - Password restored", 200)
                    MVConfig.txtConfigStatus.Text = "Password restored"
                End If

                'prevent multiple unlocks with PW flag
                Me.Visible = False
                Me.Close()
                Exit Sub

            Catch ex As Exception
                frmActStat.action_status("Error - User must use numeric characters only", 200)
                txtPWStatus.Text = "Error - User must use numeric characters only"
                Me.txtPassword_3.Text = ""

            End Try
        End If

        If PWTFlag Then
            Try
                ' The total slot sits at base + 3 and is sent under its own frame name,
                ' PassWordTot. This block runs only when the form was opened from the monitor with
                ' WhichMonPW = 1.
                ActiveData(dataindex + 3).ByteValue = System.BitConverter.GetBytes(CSng(Me.txtPassword_Tot.Text))
                While Not (MVStartup.send_block_data(1, "PassWordTot") = "Ok")

                    frmActStat.close_retry("Password has Failed to unlock")

                    MVConfig.txtConfigStatus.Text = "Password has FAILED to unlock"

                    Me.txtPassword_Tot.Text = ""
                    If ErrorAction = 1 Then
                        Exit Sub
                    End If
                End While
                If send_after_PW() = True Then
                    While Not (MVStartup.send_block_data(1, "PassWordTot") = "Ok")
                        frmActStat.close_retry("Password has Failed to reset")

                        MVConfig.txtConfigStatus.Text = "Password has FAILED to reset"
                        Me.txtPassword_Tot.Text = ""
                        If ErrorAction = 1 Then
                            Exit Sub
                        End If
                    End While
                    check_mon_PW = False
                    frmActStat.action_status("Send complete - Password restored", 200)
                    MVConfig.txtConfigStatus.Text = "Password restored"
                End If

                'prevent multiple unlocks with PW flag
                Me.Visible = False
                Me.Close()
                Exit Sub

            Catch ex As Exception
                frmActStat.action_status("Error - User must use numeric characters only", 200)
                txtPWStatus.Text = "Error - User must use numeric characters only"
                Me.txtPassword_Tot.Text = ""

            End Try
        End If
        If PWGTFlag Then

            Try
                ' The grand total sits at base + 4 and is used when WhichMonPW = 2. As the last
                ' block it has no Exit Sub, because closing and reaching the end of the method
                ' have the same effect.
                ActiveData(dataindex + 4).ByteValue = System.BitConverter.GetBytes(CSng(Me.txtPassword_GTot.Text))
                While Not (MVStartup.send_block_data(1, "PassWordGTot") = "Ok")
                    frmActStat.close_retry("Password has Failed to unlock")

                    MVConfig.txtConfigStatus.Text = "Password has FAILED to unlock"

                    Me.txtPassword_GTot.Text = ""
                    If ErrorAction = 1 Then
                        Exit Sub
                    End If
                End While
                If send_after_PW() = True Then
                    While Not (MVStartup.send_block_data(1, "PassWordGTot") = "Ok")
                        frmActStat.close_retry("Password has Failed to reset")

                        MVConfig.txtConfigStatus.Text = "Password has FAILED to reset"
                        Me.txtPassword_GTot.Text = ""
                        If ErrorAction = 1 Then
                            Exit Sub
                        End If
                    End While
                    check_mon_PW = False
                    frmActStat.action_status("Send complete - Password restored", 200)

                    MVConfig.txtConfigStatus.Text = "Password restored"
                End If

                'prevent multiple unlocks with PW flag
                Me.Visible = False
                Me.Close()

            Catch ex As Exception
                frmActStat.action_status("Error - User must use numeric characters only", 200)
                txtPWStatus.Text = "Error - User must use numeric characters only"
                Me.txtPassword_GTot.Text = ""

            End Try
        End If

    End Sub

    Private Sub MVPassword_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load


        ' The monitor path applies only while MVMonitor is showing and WhichMonPW is non-zero. The
        ' three slot boxes are hidden and a single total or grand-total box is shown with its flag
        ' set. A WhichMonPW other than 1 or 2 matches no Case, so the three boxes stay hidden and
        ' no flag is set.
        If MVMonitor.Visible And WhichMonPW <> 0 Then
            Me.txtPassword_1.Visible = False
            Me.lblPW1.Visible = False
            Me.txtPassword_2.Visible = False
            Me.lblPW2.Visible = False
            Me.txtPassword_3.Visible = False
            Me.lblPW3.Visible = False
            Select Case WhichMonPW
                Case 1
                    Me.txtPassword_GTot.Visible = False
                    Me.lblPWGTotal.Visible = False
                    PWTFlag = True
                    Me.lblPWTotal.Visible = True
                    Me.txtPassword_Tot.Text = ""
                    Me.txtPassword_Tot.Visible = True
                    Exit Sub
                Case 2
                    Me.txtPassword_Tot.Visible = False
                    Me.lblPWTotal.Visible = False
                    PWGTFlag = True
                    Me.lblPWGTotal.Visible = True
                    Me.txtPassword_GTot.Text = ""
                    Me.txtPassword_GTot.Visible = True
                    Exit Sub
            End Select

        Else

            ' On the normal path both total boxes are hidden, and the three slots are checked at
            ' consecutive frame indexes starting from PassWord1.
            Me.txtPassword_Tot.Visible = False
            Me.lblPWTotal.Visible = False
            Me.txtPassword_GTot.Visible = False
            Me.lblPWGTotal.Visible = False
            Dim sendtext As String = "PassWord1"
            Dim dataindex As Integer
            dataindex = get_dataframe_index(sendtext)


            ' All four stored bytes of each slot are tested. Any non-zero byte makes the
            ' slot require a password.
            If password_set(dataindex) Then
                'Master password checking
                PW1Flag = True
                Me.txtPassword_1.Text = ""
                Me.txtPassword_1.Enabled = True
            Else
                PW1Flag = False
                ' A slot without a password has its box filled with 0, converted to text under
                ' Option Strict Off, and disabled. Its flag stays False, so the unlock handler
                ' skips that slot.
                Me.txtPassword_1.Text = 0
                Me.txtPassword_1.Enabled = False
            End If
            dataindex = dataindex + 1
            If password_set(dataindex) Then

                PW2Flag = True
                Me.txtPassword_2.Text = ""
                Me.txtPassword_2.Enabled = True
            Else
                PW2Flag = False
                Me.txtPassword_2.Text = 0
                Me.txtPassword_2.Enabled = False
            End If
            dataindex = dataindex + 1
            If password_set(dataindex) Then

                PW3Flag = True
                Me.txtPassword_3.Text = ""
                Me.txtPassword_3.Enabled = True
            Else
                PW3Flag = False
                Me.txtPassword_3.Text = 0
                Me.txtPassword_3.Enabled = False
            End If
        End If
    End Sub


    ''' <summary>
    ''' Performs the action selected by the shared SendDataPWFlag once the meter is unlocked, and
    ''' reports whether the caller should resend the password frame. For values 1, 2 and 3 it
    ''' returns False when ErrorAction equals 1 after a failed send. Values 4 to 10 return True even
    ''' then. Any other value matches no branch and returns the Boolean default, False.
    ''' </summary>
    Function send_after_PW() As Boolean
        Dim response As String
        Dim dataindex As Integer
        Dim sendtext As String
        ' 1: resends every meter block through send_meter_all, retrying until the reply is "Ok".
        ' Each failure reply is passed to the retry prompt.
        If SendDataPWFlag = 1 Then
            MVConfig.txtConfigStatus.Text = "Sending meter data"
            Me.txtPWStatus.Text = "Sending meter data"
            Do
                response = MVStartup.send_meter_all
                If response = "Ok" Then
                    Exit Do
                End If
                frmActStat.close_retry(response)

                If ErrorAction = 1 Then
                    Return False
                End If

            Loop
            MVConfig.txtConfigStatus.Text = "Send complete"
            Return True

        ElseIf SendDataPWFlag = 3 Then
            ' 3: switches to Auto by writing 0 into the first byte of the ManualState frame and
            ' sending it with retries. MVLabelChoices then updates its controls from that frame
            ' index.
            frmActStat.action_status("Sending Auto Mode - Please wait", 12000)
            sendtext = "ManualState"
            dataindex = get_dataframe_index(sendtext)
            ActiveData(dataindex).ByteValue(0) = 0 'change to Auto mode

            Do
                response = MVStartup.send_manual_data(1, "ManualState")
                If response = "Ok" Then
                    Exit Do
                End If

                frmActStat.close_retry(response)

                If ErrorAction = 1 Then
                    Return False
                End If

            Loop

            MVLabelChoices.set_manual_control(dataindex)
            frmActStat.action_status("Meter changed to Auto mode", 200)
            Return True

        ElseIf SendDataPWFlag = 2 Then
            'this title will tell when the loop is sending

            frmActStat.action_status("Sending Manual Mode - Please wait", 12000)
            ' 2: the mirror of case 3, writing 1 into ManualState for Manual mode. After that
            ' frame is accepted, the Array M1 frame is sent with a first argument of 17, also with
            ' retries, before the controls are updated.
            sendtext = "ManualState"
            dataindex = get_dataframe_index(sendtext)
            ActiveData(dataindex).ByteValue(0) = 1 'change to Manual mode
            Do
                response = MVStartup.send_manual_data(1, "ManualState")
                If response = "Ok" Then
                    Exit Do
                End If
                frmActStat.close_retry(response)

                If ErrorAction = 1 Then
                    Return False
                End If

            Loop
            Do
                response = MVStartup.send_manual_data(17, "Array M1")
                If response = "Ok" Then
                    Exit Do
                End If
                frmActStat.close_retry(response)

                If ErrorAction = 1 Then
                    Return False
                End If

            Loop

            MVLabelChoices.set_manual_control(dataindex)
            frmActStat.action_status("Meter changed to Manual mode", 200)
            Return True
        ElseIf SendDataPWFlag = 4 Or _
            SendDataPWFlag = 5 Or _
            SendDataPWFlag = 7 Or _
            SendDataPWFlag = 8 Or _
        SendDataPWFlag = 9 Or _
        SendDataPWFlag = 10 Or _
       SendDataPWFlag = 6 Then
            ' 4 to 10: each code maps to the name of a command frame in ActiveData; for example, 7
            ' selects "Reset Total".
            Dim textclicked As String
            textclicked = "Error"

            Select Case SendDataPWFlag

                Case 4
                    textclicked = "Tare Set"
                Case 5
                    textclicked = "CHB Tare Set"
                Case 6
                    textclicked = "Tare Reset"
                Case 7
                    textclicked = "Reset Total"
                Case 8
                    textclicked = "Reset GTotal"
                Case 9
                    textclicked = "CHB Reset Total"
                Case 10
                    textclicked = "CHB Reset GTotal"

            End Select

            If textclicked = "Error" Then
                Return True
            Else

                dataindex = get_dataframe_index(textclicked)
                ' The command is triggered by setting the frame's first byte to 1 and its second
                ' byte to 0 before sending it to the meter with retries.
                ActiveData(dataindex).ByteValue(0) = 1
                ActiveData(dataindex).ByteValue(1) = 0

                Do
                    response = MVStartup.send_manual_data(1, textclicked)
                    If response = "Ok" Then
                        Exit Do
                    End If

                    frmActStat.close_retry(response)

                    If ErrorAction = 1 Then
                        ' In this branch an abandoned retry still returns True, so the caller goes
                        ' on to resend the password frame.
                        Return True
                    End If
                Loop
                Return True

            End If

        End If

    End Function

End Class
