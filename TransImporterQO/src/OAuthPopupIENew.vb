' A login form that starts an external OAuthAppLib login process and waits for its Complete event.
' It reads the encrypted email, company and realm from the query string of the returned URL into
' globals. Then, on the UI thread, it decrypts the email and records the user. It closes with OK
' or Cancel. Calls run in this order: the constructor starts the process, Complete parses the URL,
' UpdateMainForm closes the form, and then the callback delegate gets the URL.
Imports System.Management

Public Class OAuthPopupIENew
    Public Delegate Sub OAuthToLoginDelegate(URL As String)
    Private WithEvents CurrLoginProcess As OAuthAppLib.OAuthToLoginProcess
    Dim url As String
    Dim email As String
    Dim CurrOAuthDelegate As OAuthToLoginDelegate

    ''' <summary>
    ''' The profile goes into the shared qbCommonQBOV3 field before the login starts, so other code
    ''' can read it during the login.
    ''' </summary>
    Public Sub New(ippRealmOAuthProfile As IppRealmOAuthProfile, Optional pUseBrowser As String = "")
        MyBase.New()

        Me.InitializeComponent()
        qbCommonQBOV3._ippRealmOAuthProfile = ippRealmOAuthProfile
        Me.redirectForUserAuthorization(pUseBrowser)

    End Sub

    Private Sub redirectForUserAuthorization(Optional pUseBrowser As String = " ", Optional pItemOutMs As Integer = 600000)
        '  code that redirect for authorization
        Dim pOutReason As String = ""

        fnDebug("OAuth2 Redirect URL=" & String.Format("{0}OAuthApp{1}.aspx", OAuth2URL, OAuth2AppNo), 5, False, True, True)

        ' A leading "-" or an empty value becomes a single space. For example "-x" is passed as "
        ' ".
        If pUseBrowser.StartsWith("-") OrElse pUseBrowser = "" Then pUseBrowser = " "

        CurrLoginProcess = New OAuthAppLib.OAuthToLoginProcess(OAuth2AppNo, 0, ProdPath, pUseBrowser)
        ' If the start fails, the reason stays in lblMsgCurr and the sub returns before the
        ' callback delegate is assigned.
        If CurrLoginProcess.Start(pOutReason) = False Then
            pOutReason = "QuickBooks Login failed " & pOutReason
            lblMsgCurr.Text = pOutReason
            fnDebug(pOutReason, 5, False, True, True)
            Exit Sub
        End If
        lblMsgCurr.Text = String.Empty
        ' The delegate is assigned only after a successful start. Complete calls it with the URL
        ' once the form has been updated.
        CurrOAuthDelegate = New OAuthToLoginDelegate(AddressOf LoginProcessCallBack)
    End Sub


    ''' <summary>
    ''' The callback only logs the URL it receives.
    ''' </summary>
    Public Sub LoginProcessCallBack(URL As String)
        Try
            fnDebug("Login Process Call Back Status for url=" & URL, 5, False, True, True)
        Catch ex As Exception
            MsgBox("Login Process Call Back Err=" & ex.Message)
        End Try

    End Sub
    Private Sub CurrLoginProcess_Complete(sender As Object, e As OAuthAppLib.OAuthEventArgs) Handles CurrLoginProcess.Complete
        Dim pOutReason As String = ""
        Dim TmpStr() As String
        url = e.URL

        fnDebug("CurrLoginProcess_Complete entered for url=" & url & " status=" & e.Status.ToString, 5, False, True, True)
        Try
            ' A True Status counts as failure here. The reason is shown in a message box and the
            ' handler returns without updating the form.
            If e.Status Then
                pOutReason = "Auth Login failed status= " & e.Status.ToString & " " & e.OutReason.ToString
                fnDebug(pOutReason, 5, False, True, True)
                'error has occureed 
                Windows.Forms.MessageBox.Show(pOutReason, "TransImporterQO QuickBooks Loggin error", MessageBoxButtons.OK)
                Exit Sub
            Else
                ' For "...?e=ABC&c=My%20Co&r=99" this gives ["e=ABC","c=My%20Co","r=99"], and
                ' Substring(2) drops each "x=" prefix. A URL with no "?" throws, and the Catch
                ' reports it.
                TmpStr = e.URL.Split("?")
                TmpStr = TmpStr(1).Split("&")

                email = TmpStr(0).Substring(2)

                ' Company is read only when more than one part is present, and realm only when more than two.
                If TmpStr.Length > 1 Then
                    ' "{amp}" becomes "&" before URL-decoding, so an ampersand in a company name
                    ' does not break the split on "&".
                    BrowserCompanyName = System.Web.HttpUtility.UrlDecode(TmpStr(1).Substring(2).Replace("{amp}", "&"))
                    If TmpStr.Length > 2 Then BrowserRealmID = TmpStr(2).Substring(2)
                End If
                ' BrowserEmail keeps the still-encrypted value. Only Oauth2user gets the decrypted
                ' one.
                BrowserEmail = email
            End If

        Catch ex As Exception
            pOutReason = "CurrLoginProcess_Complete err=" & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
            If MyTesting Then Stop
            Dim tmsg As String = $"CRITICAL{vbTab}{vbTab}{vbTab}{pOutReason}"
            DoErrorsNoReturn(pOutReason, tmsg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, True, False, True, False, Nothing)
            Exit Sub
        End Try
        ' Invoke runs UpdateMainForm on the form's thread, because it sets DialogResult and closes
        ' the form.
        Me.Invoke(Sub() Me.UpdateMainForm())
        If url <> "" Then CurrOAuthDelegate(url)
        fnDebug("CurrLoginProcess_Complete exit for url=" & url, 5, False, True, True)
    End Sub

    ''' <summary>
    ''' Decrypts the email with TheCyberKey. An empty result gives Cancel. Otherwise the user is
    ''' added once to Oauth2userLO, saved, and the result is OK. The form closes on both paths, but
    ''' not when an exception occurs.
    ''' </summary>
    Public Sub UpdateMainForm(Optional ByRef pOutReason As String = "")
        Dim pHasError As Boolean
        pOutReason = ""
        Dim pMsg As String
        Try
            fnDebug("Update Main Form Entered ", 5, False, True, True)
            If email = "" Then
                pOutReason = "Blank email"
            Else
                Oauth2user = StringCipher.Decrypt(email, TheCyberKey, True, pOutReason)

            End If

            If Oauth2user = "" Then
                Me.DialogResult = DialogResult.Cancel
                pHasError = True
            Else
                If Oauth2userLO Is Nothing Then Oauth2userLO = New List(Of String)
                ' The Contains check keeps each user in the list only once, even after repeated
                ' logins.
                If Not Oauth2userLO.Contains(Oauth2user) Then Oauth2userLO.Add(Oauth2user)
                SaveUser(False)

                Me.DialogResult = DialogResult.OK
            End If
            Me.Close()
        Catch ex As Exception
            ' Any exception here, including a failed decryption, is reported as a possible key
            ' mismatch. DialogResult is set to Cancel.
            pOutReason = "Security problem - possible non-matching keys. Update Main Form Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
            If MyTesting Then Stop
            Me.DialogResult = DialogResult.Cancel

            pMsg = "CRITICAL" & vbTab & CStr(InCntWorkingOn) & vbTab & TheName & vbTab & pOutReason
            DoErrorsNoReturn(pOutReason, pMsg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        End Try
        fnDebug("Update Main Form Exit " & pHasError & ", Reason=" & pOutReason & " DiagResult=" & CInt(DialogResult), 5, False, True, True)
    End Sub

    Private Sub OAuthPopupIE_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Sleep(2000) runs during Load, on the UI thread, before the form is shown.
        Sleep(2000)
        On Error Resume Next

    End Sub

End Class
