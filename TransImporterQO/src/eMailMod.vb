' Sends alert emails over SMTP using connection settings entered on the main form.
' DoSendEmailFromSettings reads the sender, recipients, host, port, user, password and SSL flag
' from FormMain controls and passes them to sendEmail. sendEmail checks the values, builds an HTML
' message and sends it. Both functions report the outcome through a Boolean result and the ByRef
' pOutReason, and log it through fnDebug. Mail goes out only while chkAlertEmailActive is checked,
' and an error trapped in the wrapper clears that box.
Imports System.Net.Mail
Imports System.Net
Module eMailMod
    ''' <summary>
    ''' Returns sendEmail's result, with pOutReason set by sendEmail or by the error handler below.
    ''' </summary>
    Public Function DoSendEmailFromSettings(ByVal pSubject As String, ByVal pMessage As String, Optional ByRef pOutReason As String = "") As Boolean
        pOutReason = ""
        retB = 0
        On Error GoTo L1
        DoSendEmailFromSettings = sendEmail(FormMain.txtEmailFrom.Text, FormMain.txtEmailTo.Text, FormMain.txtEmailSMTPhost.Text, FormMain.txtEmailSMTPport.Text, pSubject, FormMain.txtEmailUser.Text, FormMain.txtEmailPassword.Text, pMessage, FormMain.chkEmailSSL.Checked, pOutReason)
L0:
        fnDebug("Do Send Email from Settings exit " & DoSendEmailFromSettings & " " & pOutReason, 5, False, True, True)
        Exit Function

L1:
        ' Adds the inner exception message when there is one, then disables alerts so later calls
        ' get "Not active". It resumes at L0 to log and return False.
        pOutReason = "Do Send Email from Settings  Err=" & Err.Number & " " & Err.Description & " email notification disabled "
        Dim Ex As Exception = Err.GetException
        If MyTesting = True Then Stop
        If (Not Ex.InnerException Is Nothing) Then
            pOutReason &= Ex.InnerException.Message
        End If
        FormMain.chkAlertEmailActive.Checked = False
        DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & vbTab & vbTab & pOutReason, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, False, Nothing)
        Resume L0
    End Function

    ''' <summary>
    ''' Returns True only after Send completes. Each early exit keeps the default False, with
    ''' pOutReason naming the first blank value found, in the order to, from, host/port,
    ''' user/password.
    ''' </summary>
    Function sendEmail(ByVal pFrom As String, ByVal pTo As String, ByVal pHost As String, ByVal pPort As String, ByVal Subject As String, ByVal pUserID As String, ByVal pPW As String, ByVal Message As String, Optional ByVal pSSLEnabled As Boolean = False, Optional ByRef pOutReason As String = "") As Boolean
        pOutReason = ""
        retB = 0
        fnDebug("Send Email entry ", 5, False, True, True)
        Dim SMTP As MailMessage = New MailMessage()
        Dim SMTPServer As New SmtpClient
        Dim Credential As New System.Net.NetworkCredential

        Try
            If thisPV < 8 Then
                pOutReason = "not in this edition"
                ' The jump leaves the Try and goes to the disposal and logging code at L0.
                GoTo L0
            End If
            If (pTo = "") Then
                pOutReason = "to email address is blank"
                GoTo L0
            End If
            If (pFrom = "") Then
                pOutReason = "from email address is blank"
                GoTo L0
            End If
            If (pHost = "" OrElse pPort = "") Then
                pOutReason = "host or port are blank"
                GoTo L0
            End If
            If (pUserID = "" OrElse pPW = "") Then
                pOutReason = "User or PW are blank"
                GoTo L0
            End If
            If (FormMain.chkAlertEmailActive.Checked = True) Then
                SMTP.From = New MailAddress(FormMain.txtEmailFrom.Text)
                Dim s() = pTo.Trim.Replace(";", ",").Split(","c)
                For i = 0 To s.Length - 1
                    If s(i).Trim = "" Then Continue For
                    SMTP.To.Add(New MailAddress(s(i).Trim))
                Next

                SMTP.Subject = Subject
                ' CRLF is replaced first so it becomes one <br>, not two; lone LF and CR are then
                ' converted for the HTML body.
                Message = Replace(Replace(Replace(Message, vbCrLf, "<br>"), vbLf, "<br>"), vbCr, "<br>")
                SMTP.Body = Message
                SMTP.IsBodyHtml = True

                SMTPServer.Host = pHost
                ' A non-numeric port makes CInt throw, which the Catch below turns into a reason.
                SMTPServer.Port = CInt(pPort)
                SMTPServer.EnableSsl = pSSLEnabled
                Credential.UserName = pUserID
                Credential.Password = pPW
                SMTPServer.UseDefaultCredentials = True
                SMTPServer.Credentials = Credential
                SMTPServer.Send(SMTP)
                SMTP.Dispose()
                SMTPServer.Dispose()
                sendEmail = True
            Else
                pOutReason = "Not active"
            End If

        Catch ex As Exception
            pOutReason = "send Email  Err=" & Err.Number & " " & ex.Message
            If (Not ex.InnerException Is Nothing) Then pOutReason &= " " & ex.InnerException.Message
            If MyTesting = True Then Stop
            ' The report carries InCntWorkingOn and TheName so the failure can be tied to the item
            ' being processed. Execution then falls through to L0.
            DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, False, Nothing)

        End Try
L0:
        ' Every path, including early exits and caught errors, reaches this cleanup before the
        ' exit is logged.
        If Not SMTP Is Nothing Then SMTP.Dispose()
        If Not SMTPServer Is Nothing Then SMTPServer.Dispose()

        fnDebug("send email exit " & sendEmail & " " & pOutReason & " to=" & pTo, 5, False, True, True)

    End Function
End Module
