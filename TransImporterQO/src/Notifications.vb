''' <summary>
''' Sends a user message through the channels ticked on FormMain: a tray balloon, and email through
''' the saved settings. The "Notifications" box has no effect. Only an email failure makes the
''' result False.
''' </summary>
Module Notifications

    ''' <summary>
    ''' pTimeSecsMS is in milliseconds and is passed straight to the balloon. Its 3000 default
    ''' replaces the 5000 default of SendSystrayNotifications.
    ''' </summary>
    Public Function SendNotification(pMsg As String, Optional pTimeSecsMS As Integer = 3 * 1000, Optional ByRef pOutReason As String = "") As Boolean
        Dim pRetBool As Boolean = True
        pOutReason = ""

        If FormMain.chkNotificationsByBallon.Checked Then SendSystrayNotifications(pMsg, pTimeSecsMS)

        If FormMain.chkNotificationsByNotifications.Checked Then
            '   remove notifications as no longer maintained
        End If
        If FormMain.chkNotificationsByEmail.Checked Then
            If Not DoSendEmailFromSettings("TransImporterQO Mail", pMsg, pOutReason) Then
                pRetBool = False
                ' retB is shared state that is not set here. When it holds 2, the email failure
                ' still returns False but skips the label update and the prompt.
                If retB = 2 Then
                    'no need for a message
                Else
                    pOutReason = "Send to do email notification " & pOutReason
                    FormMain.lblMsg.Text = pOutReason
                    DoErrorsNoReturnCancelStop(pOutReason, "WARNING", "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                End If
            End If
        End If
        Return pRetBool


    End Function
    ''' <summary>
    ''' With pIfVisible False the balloon is always shown. With True it is shown only while
    ''' NotifyIcon1 is visible. Otherwise the result stays False.
    ''' </summary>
    Public Function SendSystrayNotifications(pMsg As String, Optional pTimeSecsMS As Integer = 5 * 1000, Optional pIfVisible As Boolean = False,
                                             Optional ByRef pOutReason As String = "") _
                     As Boolean
        Dim pRetBool As Boolean
        Dim Visible As Boolean
        pOutReason = ""

        Visible = FormMain.NotifyIcon1.Visible
        If pIfVisible = False OrElse FormMain.NotifyIcon1.Visible = True Then
            FormMain.NotifyIcon1.ShowBalloonTip(pTimeSecsMS, "TransImporterQO", pMsg, ToolTipIcon.Info)
            pRetBool = True
        End If
        FormMain.NotifyIcon1.Visible = Visible
        Return pRetBool



    End Function

End Module
