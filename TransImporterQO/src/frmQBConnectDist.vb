Option Strict Off
Option Explicit On
''' <summary>
''' Connects to (or disconnects from) a QuickBooks Online company through the sign-in code of
''' qbCommonOAuth2: saved user (ReadUser) or browser sign-in (OAuthPopupIENew), company profile
''' (manageProfile, frmQBCompanyWhich) and fresh tokens (TestIfRefreshRequired). Results for QBOpen:
''' OK = signed in and tokens ready (QBOpen then opens the session), Cancel = not connected,
''' Abort = the user chose to exit the program.
''' </summary>
Partial Public Class frmQBConnectDist
    Inherits System.Windows.Forms.Form

    ''' <summary>Set by File > Add QuickBooks Company: on showing, the dialog signs in as cmdSignIn does.</summary>
    Public SignInOnShow As Boolean

    ''' <summary>
    ''' pConnect connects at once without showing the form; pDisconnect disconnects the current
    ''' company (pCompanyName when no realm is known) and pDeleteUser then also forgets the saved
    ''' user. pReportErr shows a failure in a message box. False with pOutReason on failure.
    ''' </summary>
    Public Function Logical_Form_Load(ByVal pConnect As Boolean, ByVal pReportErr As Boolean, ByVal pDisconnect As Boolean, ByVal pDeleteUser As Boolean, ByVal pCompanyName As String, Optional ByRef pOutReason As String = "") As Boolean
        Dim lRet As Boolean = True
        pOutReason = ""
        lblMsg.Text = ""
        If pDisconnect Then
            lRet = DoDisconnect(pDeleteUser, pCompanyName, pOutReason)
        ElseIf pConnect Then
            lRet = DoConnect(False, pOutReason)
        End If
        If Not lRet AndAlso pReportErr Then MsgBox(pOutReason)
        Return lRet
    End Function

    ''' <summary>
    ''' Signs in (saved user unless pSignIn, else the browser), picks the company and refreshes the
    ''' tokens, which builds the context and data service for the library.
    ''' </summary>
    Private Function DoConnect(ByVal pSignIn As Boolean, Optional ByRef pOutReason As String = "") As Boolean
        Dim lID As String = ""
        Dim lRet As Boolean
        Dim lSavLbl As Label = aTransImporterM.lblMsgCurr
        pOutReason = ""
        SetCtls(False)
        ' Messages of the sign-in code land on this form while it runs.
        aTransImporterM.lblMsgCurr = lblMsg
        Try
            If qbCommonQBOV3.QBCompanySelectedFromForm = "---NONE---" Then qbCommonQBOV3.QBCompanySelectedFromForm = ""
            qbCommonOAuth2.Oauth2user = ""
            If Not pSignIn Then
                lblMsg.Text = "Reading the saved user"
                ' A user file that is there but could not be used (picker cancelled) stops here; a
                ' missing file leads to the browser sign-in.
                If Not qbCommonOAuth2.ReadUser(lID, pOutReason) AndAlso qbCommonOAuth2.UserFnWasFnd Then Exit Try
            End If
            If qbCommonOAuth2.Oauth2user Is Nothing OrElse qbCommonOAuth2.Oauth2user = "" Then
                lblMsg.Text = "Please sign in through the browser window"
                lblMsg.Refresh()
                qbCommonOAuth2.BrowserCompanyName = ""
                Using lPopup As New OAuthPopupIENew(New IppRealmOAuthProfile)
                    If lPopup.ShowDialog() <> System.Windows.Forms.DialogResult.OK OrElse qbCommonOAuth2.Oauth2user = "" Then
                        pOutReason = "Sign in was not completed " & pOutReason
                        Exit Try
                    End If
                End Using
                ' The company just authorised in the browser is the one to connect.
                If qbCommonOAuth2.BrowserCompanyName <> "" Then qbCommonQBOV3.QBCompanySelectedFromForm = qbCommonOAuth2.BrowserCompanyName
            End If
            lblUser.Text = "User: " & qbCommonOAuth2.Oauth2user
            lblMsg.Text = "Getting the companies for " & qbCommonOAuth2.Oauth2user
            lblMsg.Refresh()
            If Not qbCommonOAuth2.manageProfile(pOutReason) Then Exit Try
            lblMsg.Text = "Connecting"
            lblMsg.Refresh()
            If Not qbCommonOAuth2.TestIfRefreshRequired(True, pOutReason) Then Exit Try
            If qbCommonOAuth2.Oauth2Profiles IsNot Nothing Then
                For Each lProf As Oauth2Profile In qbCommonOAuth2.Oauth2Profiles
                    If lProf.Realmid = qbCommonQBOV3._ippRealmOAuthProfile.realmId Then
                        qbCommonQBOV3.QBCompanySelectedFromForm = lProf.CompanyName
                        Exit For
                    End If
                Next
            End If
            lRet = True
        Catch ex As Exception
            pOutReason = "QB Connect Err=" & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
        End Try
        aTransImporterM.lblMsgCurr = lSavLbl
        If lRet Then
            lblMsg.Text = "Connected " & qbCommonQBOV3.QBCompanySelectedFromForm
        Else
            lblMsg.Text = "Not connected: " & pOutReason
        End If
        SetCtls(True)
        CommonM.fnDebug("QB Connect Dist Do Connect Exit " & lRet & ", Reason=" & pOutReason, 5, False, True, True)
        Return lRet
    End Function

    ''' <summary>
    ''' Revokes the app's access to the current company and drops its profile, so the caller sees
    ''' _ippRealmOAuthProfile = Nothing. On failure the profile is kept.
    ''' </summary>
    Private Function DoDisconnect(ByVal pDeleteUser As Boolean, ByVal pCompanyName As String, Optional ByRef pOutReason As String = "") As Boolean
        Dim lRealm As String = ""
        pOutReason = ""
        Try
            If qbCommonQBOV3._ippRealmOAuthProfile IsNot Nothing Then lRealm = qbCommonQBOV3._ippRealmOAuthProfile.realmId
            If lRealm = "" AndAlso pCompanyName = "" Then pCompanyName = qbCommonQBOV3.QBCompanyName
            If Not qbCommonOAuth2.DisconnectService(qbCommonOAuth2.Oauth2user, lRealm, pCompanyName, pOutReason) Then
                lblMsg.Text = "Disconnect failed " & pOutReason
                Return False
            End If
            If pDeleteUser Then qbCommonOAuth2.Deleteuser(qbCommonOAuth2.Oauth2user, "")
            qbCommonQBOV3._ippRealmOAuthProfile = Nothing
            lblMsg.Text = "Disconnected"
            Return True
        Catch ex As Exception
            pOutReason = "QB Disconnect Err=" & ex.Message
            lblMsg.Text = pOutReason
            Return False
        Finally
            CommonM.fnDebug("QB Connect Dist Disconnect Exit " & lblMsg.Text, 5, False, True, True)
        End Try
    End Function

    Private Sub SetCtls(ByVal pTF As Boolean)
        cmdConnect.Enabled = pTF
        cmdSignIn.Enabled = pTF
        If pTF Then Me.Cursor = System.Windows.Forms.Cursors.Default Else Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
    End Sub

    Private Sub ConnectAndClose(ByVal pSignIn As Boolean)
        Dim lReason As String = ""
        If DoConnect(pSignIn, lReason) Then
            CommonM.retB = 0
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub frmQBConnectDist_VisibleChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then
            tmrAutoConnect.Enabled = False
            Exit Sub
        End If
        lblCopyRight.Text = My.Application.Info.Copyright
        ' With a saved user (or SignInOnShow) the connection starts by itself; otherwise the user signs in.
        If SignInOnShow OrElse My.Computer.FileSystem.FileExists(OSCommon.ProdPath & qbCommonOAuth2.UserFn) Then
            lblUser.Text = "Saved user found"
            lblMsg.Text = "Connecting"
            tmrAutoConnect.Enabled = True
        Else
            lblUser.Text = "No saved user"
            lblMsg.Text = "Click Connect to sign in through the browser"
        End If
    End Sub

    Private Sub tmrAutoConnect_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrAutoConnect.Tick
        tmrAutoConnect.Enabled = False
        If SignInOnShow Then cmdSignIn_Click(cmdSignIn, EventArgs.Empty) Else ConnectAndClose(False)
    End Sub

    Private Sub cmdConnect_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdConnect.Click
        ConnectAndClose(False)
    End Sub

    Private Sub cmdSignIn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSignIn.Click
        qbCommonQBOV3.QBCompanySelectedFromForm = ""
        ConnectAndClose(True)
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        tmrAutoConnect.Enabled = False
        lblMsg.Text = "Connection cancelled"
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub cmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.Click
        tmrAutoConnect.Enabled = False
        If MsgBox("Are you sure you want to exit the program?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            lblMsg.Text = "Program exit requested"
            Me.DialogResult = System.Windows.Forms.DialogResult.Abort
        End If
    End Sub
End Class
