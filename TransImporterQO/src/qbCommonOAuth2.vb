' Manages QuickBooks Online OAuth2 sign-in: an encrypted user file saved locally, token profiles
' fetched from an authorization web service with RestSharp, and the Intuit service context built
' from them. ReadUser decrypts the user file into Oauth2user and Oauth2userLO, and SaveUser and
' Deleteuser rewrite it. manageProfile and RefreshTokens call CallService, which fills
' Oauth2Profiles from the JSON reply. UnMakeSData then unpacks one profile's sData into
' _ippRealmOAuthProfile with a one-hour expiry. TestIfRefreshRequired checks that expiry or probes
' with a Company query, calling RefreshTokens when needed, which hands the new context and data
' service to QBAPIV3Cl and aQBCom. All state lives in module fields, and CallService stops at once
' if Oauth2user is empty, so a user must be read or set first.
Imports System.Security.Cryptography

Imports System.Web.Script.Serialization

Module qbCommonOAuth2
    Public Const QBONameRealmSep As String = "___"
    Public QBRealmID As String = ""

    ''' <summary>
    ''' Set by ReadUser: True as soon as the user file exists, even if decrypting it fails
    ''' afterwards.
    ''' </summary>
    Public UserFnWasFnd As Boolean
    ''' <summary>
    ''' The full path is ProdPath &amp; UserFn with nothing inserted between them, so ProdPath must
    ''' already end in a separator.
    ''' </summary>
    Public UserFn As String = "TransImporterQOUser.dat"
    ''' <summary>
    ''' Rebuilt from the current access token by TestIfRefreshRequired and RefreshTokens before each
    ''' new ServiceContext.
    ''' </summary>
    Public oauthValidator As Intuit.Ipp.Security.OAuth2RequestValidator
    ''' <summary>
    ''' Base host only; the OAuth2URL getter adds the login path on every read, so this value should
    ''' not include it.
    ''' </summary>
    Private _OAuth2URL As String = "https://www.authhost.example/"
    Public BrowserCompanyName As String
    Public BrowserRealmID As String
    Public BrowserEmail As String
    ''' <summary>
    ''' Three tab characters separate the saved emails: SaveUser joins Oauth2userLO with it and
    ''' ReadUser splits on it.
    ''' </summary>
    Public OAuth2UserSepCon As String = vbTab & vbTab & vbTab
    ''' <summary>
    ''' Current user email, sent encrypted by CallService and DisconnectService; CallService refuses
    ''' to run when it is empty. Inside ReadUser it briefly holds the whole joined email list before
    ''' a single user is chosen.
    ''' </summary>
    Public Oauth2user As String
    ''' <summary>
    ''' Every email stored in the user file, in file order; SaveUser writes these plus Oauth2user.
    ''' </summary>
    Public Oauth2userLO As List(Of String)
    ''' <summary>
    ''' Profiles deserialized by CallService, each with CompanyName, Realmid and an sData blob for
    ''' UnMakeSData; set to Nothing whenever the service replies with an error.
    ''' </summary>
    Public Oauth2Profiles As List(Of Oauth2Profile)
    ''' <summary>
    ''' Appended after the email list before encryption. ReadUser splits the decrypted text on ~ and
    ''' compares fields 1 and 2 with SystemCPUID and SystemDiskIDPF, so its content has to follow
    ''' that layout.
    ''' </summary>
    Public SecurityData As String
    ''' <summary>
    ''' Builds the login endpoint from the stored base on each read: with base H it returns H &amp;
    ''' "oauth2login/", or H &amp; "oauth2logintest/" when MyTestingOAuth2Login or IsSandBox is set.
    ''' The setter stores a bare host, so assigning and then reading gives the host plus the suffix.
    ''' </summary>
    Public Property OAuth2URL() As String
        Get
            Dim runOS As Boolean
            Dim lOAuth2URL As String = ""
            Dim theOA2URL As String = _OAuth2URL

            If MyTestingOAuth2Login Then runOS = True
            If IsSandBox Then runOS = True
            If runOS Then
                lOAuth2URL = theOA2URL & "oauth2logintest/"
            Else
                lOAuth2URL = theOA2URL & "oauth2login/"
            End If
            Return lOAuth2URL
        End Get
        Set(value As String)
            _OAuth2URL = value
        End Set
    End Property
    ''' <summary>
    ''' Same test-or-live choice as OAuth2URL, but with a fixed host that ignores _OAuth2URL and
    ''' anything assigned through the setter.
    ''' </summary>
    Public ReadOnly Property OAuth2URL_2020_11_25() As String
        Get
            Dim runOS As Boolean
            If MyTestingOAuth2Login Then runOS = True
            If IsSandBox Then runOS = True
            Dim lOAuth2URL As String = ""
            If runOS Then
                lOAuth2URL = "https://www.authsite.example/oauth2logintest/"
            Else
                lOAuth2URL = "https://www.authsite.example/oauth2login/"
            End If
            Return lOAuth2URL
        End Get
    End Property
    ''' <summary>
    ''' Asks the authorization service to disconnect a user, optionally narrowed to one realm or
    ''' company. Blank arguments fall back to the current user and the loaded profile's realm.
    ''' Returns True only when the reply body is exactly true in any letter case; otherwise the
    ''' cause is left in pOutReason and logged on exit.
    ''' </summary>
    Public Function DisconnectService(Optional pEmail As String = "", Optional pRealmID As String = "", Optional pCompanyName As String = "", Optional ByRef pOutReason As String = "") As Boolean
        Dim lRetBool As Boolean
        pOutReason = ""
        Try
            fnDebug("Disconnect Service Entered user=" & Oauth2user & " Email=" & pEmail & " Realm=" & pRealmID)
            If pEmail = "" Then pEmail = Oauth2user
            ' Reading realmId throws if _ippRealmOAuthProfile is Nothing, and the Catch turns that
            ' into pOutReason.
            If pRealmID = "" Then pRealmID = _ippRealmOAuthProfile.realmId
            If pEmail Is Nothing OrElse pEmail = "" Then
                pOutReason = "OAuth2user is empty"
                GoTo GetOut
            End If
            Dim client As New RestSharp.RestClient(OAuth2URL)
            Dim response As RestSharp.IRestResponse
            Dim request = New RestSharp.RestRequest(String.Format("api/Disconnect/", RestSharp.Method.GET))
            request.RequestFormat = RestSharp.DataFormat.Json
            request.Parameters.Add(New RestSharp.Parameter("appNo", aTransImporterM.OAuth2AppNo, RestSharp.ParameterType.QueryString))
            ' The email is encrypted with StringCipher and TheCyberKey before going into the query
            ' string, the same way CallService sends it.
            request.Parameters.Add(New RestSharp.Parameter("Email", StringCipher.Encrypt(pEmail, TheCyberKey), RestSharp.ParameterType.QueryString))
            ' A blank realm or the wildcards * and % drop the realm filter; company_name is sent
            ' in its place only if one was given.
            If pRealmID <> "" AndAlso pRealmID <> "*" AndAlso pRealmID <> "%" Then
                request.Parameters.Add(New RestSharp.Parameter("realmID", pRealmID, RestSharp.ParameterType.QueryString))
            Else
                If pCompanyName <> "" Then
                    request.Parameters.Add(New RestSharp.Parameter("company_name", pCompanyName, RestSharp.ParameterType.QueryString))
                End If
            End If
            response = client.Execute(request)
            ' Any body other than true, including an error JSON, also clears Oauth2Profiles.
            If response.Content.ToLower <> "true" OrElse (response.Content <> "" AndAlso response.Content.ToString.Contains("""An error has occurred""")) Then
                Oauth2Profiles = Nothing
                pOutReason = "Call Service Error has occurred " & response.Content.ToString
                GoTo GetOut
            End If
            lRetBool = True

        Catch ex As Exception
            pOutReason = "Call Service Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
            If MyTesting Then Stop
        End Try
GetOut:
        fnDebug("Call Service Exit " & lRetBool & ", Reason=" & pOutReason)
        Return lRetBool
    End Function
    ''' <summary>
    ''' Fetches the user's profiles and loads one into _ippRealmOAuthProfile, asking the user to
    ''' pick a company when several come back. Returns True only after getting past every check.
    ''' Cancelling, the ---NONE--- choice, an empty or Nothing profile list, or a single profile
    ''' that will not unpack returns False with the cause in pOutReason.
    ''' </summary>
    Function manageProfile(Optional ByRef pOutReason As String = "") As Boolean
        Try
            ' Only an unreachable server stops here (CallService sets retB to 2 on an empty
            ' reply). Other CallService failures fall through to the checks below, where a Nothing
            ' list ends the call.
            If Not CallService(, pOutReason) Then
                If retB = 2 Then GoTo GetOut
            End If
            If Oauth2Profiles IsNot Nothing AndAlso Oauth2Profiles.Count > 1 Then
                Dim lOauth2Profile As Oauth2Profile
                ' An empty selection means no company was picked yet, so the chooser form is
                ' loaded; otherwise the earlier choice is reused without asking.
                If QBCompanySelectedFromForm = "" Then
                    If FormQBCompanyWhich.Logical_Form_Load(pOutReason) Then
                        ' An already open chooser is only brought to the front, and execution does
                        ' not wait for it but continues with whatever QBCompanySelectedFromForm
                        ' holds.
                        If frmQBCompanyWhich.Visible Then
                            frmQBCompanyWhich.BringToFront()
                        Else
                            If FormQBCompanyWhich.ShowDialog = DialogResult.Cancel Then
                                pOutReason = "QB Company Which cancelled " & retB
                                GoTo GetOut
                            End If
                        End If
                        ' ---NONE--- is the chooser's no-company answer and ends the call with
                        ' that text as the reason.
                        If QBCompanySelectedFromForm = "---NONE---" Then
                            pOutReason = QBCompanySelectedFromForm
                            GoTo GetOut
                        End If
                        ' The first profile whose CompanyName equals the selection exactly is
                        ' unpacked; with no match nothing is loaded.
                        For Each lOauth2Profile In Oauth2Profiles
                            If lOauth2Profile.CompanyName = QBCompanySelectedFromForm Then
                                UnMakeSData(lOauth2Profile.sData)
                                Exit For
                            End If
                        Next
                    Else
                        GoTo GetOut
                    End If
                Else
                    For Each lOauth2Profile In Oauth2Profiles
                        If lOauth2Profile.CompanyName = QBCompanySelectedFromForm Then
                            UnMakeSData(lOauth2Profile.sData)
                            Exit For
                        End If
                    Next
                End If
            ElseIf Oauth2Profiles IsNot Nothing AndAlso Oauth2Profiles.Count = 1 Then
                UnMakeSData(Oauth2Profiles(0).sData)
                ' A single profile must yield a realm, a secret and a token. UnMakeSData leaves a
                ' fresh blank profile when it fails, so an empty field here means unpacking
                ' failed.
                If _ippRealmOAuthProfile.realmId <> "" AndAlso _ippRealmOAuthProfile.accessSecret <> "" AndAlso _ippRealmOAuthProfile.accessToken <> "" Then
                Else
                    If MyTesting Then Stop
                    pOutReason = "Unable to ciphers data "
                    GoTo GetOut
                End If
            Else
                If Oauth2Profiles Is Nothing Then
                    pOutReason = "Oauth2Profiles is nothing"
                Else
                    pOutReason = "Else fall through"
                End If
                GoTo GetOut
            End If

            manageProfile = True
        Catch ex As Exception
            pOutReason = "manage Profile Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
            If MyTesting Then Stop
        End Try
GetOut:
        fnDebug("manage Profile exit " & manageProfile & ", Reason=" & pOutReason)
        Return manageProfile

    End Function
    ''' <summary>
    ''' Removes one email (by default the current user) from the saved list and rewrites the user
    ''' file, or deletes the file when no list is loaded. Oauth2user is cleared in the list case so
    ''' SaveUser writes only the remaining emails.
    ''' </summary>
    Function Deleteuser(Optional pUser As String = "", Optional ByRef pOutReason As String = "") As Boolean
        Dim lOauth2userTest As String = ""
        Dim lRetBool As Boolean
        If pUser = "" Then pUser = Oauth2user
        If Oauth2userLO IsNot Nothing AndAlso Oauth2userLO.Count > 0 Then
            For Each lOauth2userTest In Oauth2userLO
                ' Case-insensitive match. Only the first match is removed, and the loop exits at
                ' once because continuing a For Each over a List after Remove throws.
                If lOauth2userTest.ToUpper = pUser.ToUpper Then
                    Oauth2userLO.Remove(lOauth2userTest)
                    Exit For
                End If
            Next
            Oauth2user = ""
            ' pBlankOK = True lets SaveUser run with the now empty Oauth2user; if no emails
            ' remain, it deletes the file.
            If Not SaveUser(True, pOutReason) Then
                pOutReason = "Unable to remove user " & pUser
                lblMsgCurr.Text = pOutReason
                GoTo GetOut
            End If
            lRetBool = True
        Else
            fnDebug("Delete User Killing " & ProdPath & UserFn)
            System.IO.File.Delete(ProdPath & UserFn)
            lRetBool = True
        End If
GetOut:
        fnDebug("Delete Users Exit " & lRetBool & " " & pOutReason)
        Return lRetBool
    End Function
    ''' <summary>
    ''' Writes the encrypted user file from Oauth2userLO, Oauth2user and SecurityData. A blank
    ''' Oauth2user is refused unless pBlankOK is True. Errors raise a critical Yes/No dialog through
    ''' DoErrorsNoReturn.
    ''' </summary>
    Public Function SaveUser(Optional pBlankOK As Boolean = False, Optional ByRef pOutReason As String = "") As Boolean
        Dim lOauth2userTest As String = ""
        Dim lRetBool As Boolean
        pOutReason = ""
        Dim lOauth2user As String = ""
        Try
            If Oauth2user = "" AndAlso pBlankOK = False Then
                pOutReason = "User is blank"
                GoTo GetOut
            End If
            lOauth2user = Oauth2user
            ' The file is deleted first because File.OpenWrite does not truncate, so writing
            ' shorter data over an old file would leave its tail bytes behind the new cipher text.
            If System.IO.File.Exists(ProdPath & UserFn) Then
                System.IO.File.Delete(ProdPath & UserFn)
            End If
            Using lFStream As System.IO.FileStream = System.IO.File.OpenWrite(ProdPath & UserFn)
                ' Example: the list {a, b} with Oauth2user c gives a, b, c joined by three tabs.
                ' If Oauth2user is b it is not added again, and the separator left after b is
                ' trimmed. With no list, the text is just Oauth2user.
                If Oauth2userLO IsNot Nothing AndAlso Oauth2userLO.Count > 0 Then
                    lOauth2user = ""
                    For Each lOauth2userTest In Oauth2userLO
                        ' Duplicates are found with a substring test on the text built so far, not
                        ' by comparing whole entries.
                        If lOauth2user.Contains(lOauth2userTest) Then
                            iNop = iNop
                        Else
                            lOauth2user &= lOauth2userTest & OAuth2UserSepCon
                        End If
                    Next
                    If Oauth2user <> "" AndAlso lOauth2user.Contains(Oauth2user) Then
                        iNop = iNop
                    Else
                        lOauth2user &= Oauth2user
                    End If
                    lOauth2user = lOauth2user.TrimEnd(OAuth2UserSepCon)
                End If
                Dim lEnString As String = StringCipher.Encrypt(lOauth2user & SecurityData, TheCyberKey)
                ' The cipher string's UTF-16 chars are copied raw at two bytes each, so a 40-char
                ' string becomes 80 bytes; ReadUser reads them back with Encoding.Unicode.
                Dim byteArr(lEnString.Length * 2 - 1) As Byte
                Buffer.BlockCopy(lEnString.ToCharArray(), 0, byteArr, 0, byteArr.Length)
                lFStream.Write(byteArr, 0, byteArr.Length)
                lRetBool = True
            End Using
            ' With no user text at all, the file just written holds only SecurityData and is
            ' removed, so a later ReadUser reports Not found.
            If lOauth2user = "" Then
                If My.Computer.FileSystem.FileExists(ProdPath & UserFn) Then
                    pOutReason &= " no user Killing " & ProdPath & UserFn
                    Kill(ProdPath & UserFn)
                End If
            End If
        Catch ex As Exception
            pOutReason = "Save User Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7)
        End Try
GetOut:
        Dim lEmails As String = "none"
        If Oauth2userLO IsNot Nothing AndAlso Oauth2userLO.Count > 0 Then
            lEmails = Join(Oauth2userLO.ToArray, ",") & " cnt=" & Oauth2userLO.Count
        End If
        lEmails &= " " & lOauth2user & SecurityData
        fnDebug("Save User Exit " & lRetBool & ", Reason=" & pOutReason & " user=" & Oauth2user & "/" & lEmails)
        Return lRetBool
    End Function
    ''' <summary>
    ''' Loads the user file: it decrypts the text, splits off the email list, lets the user choose
    ''' when several emails are stored, and checks the stored machine IDs. Returns True once the
    ''' file is parsed, even if the ID check cleared Oauth2user. Returns False when the file is
    ''' missing, on cancel, or on error. pOutID receives the chosen email before the ID check.
    ''' </summary>
    Public Function ReadUser(Optional ByRef pOutID As String = "", Optional ByRef pOutReason As String = "") As Boolean
        Dim lOauth2userTest As String = ""
        Dim lRetBool As Boolean
        Dim lOauth2user As String = ""
        pOutReason = ""
        pOutID = ""
        Dim df As String = ProdPath & UserFn
        Dim theContents As String = ""
        Dim lSplits() As String
        Oauth2user = ""
        Try
            fnDebug("Read User Entered " & Oauth2user)
            Dim lDebug As Boolean = MyTesting
            UserFnWasFnd = False
            If Not System.IO.File.Exists(df) Then
                pOutReason = "Not found"
            Else
                UserFnWasFnd = True
                fnDebug("Read User file found ")
                ' Read as UTF-16 to match the raw char bytes that SaveUser writes.
                theContents = System.IO.File.ReadAllText(df, System.Text.Encoding.Unicode)
                lOauth2user = StringCipher.Decrypt(theContents, TheCyberKey, True, pOutReason)
                ' An empty decrypt result shows a critical dialog but does not stop, and the code
                ' below then works on an empty string.
                If lOauth2user = "" Then
                    pOutReason = "Read User failed " & pOutReason
                    lblMsgCurr.Text = pOutReason
                    DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7)
                End If
                ' Split always returns at least one element, so the Length check below passes for
                ' any decrypted text; field 0 is the tab-joined email list.
                lSplits = lOauth2user.Split("~")

                If lSplits.Length > 0 Then
                    Oauth2user = lSplits.First
                    Oauth2userLO = Split(Oauth2user, OAuth2UserSepCon).ToList
                    ' With several stored emails a chooser dialog runs modally. Afterwards
                    ' Oauth2user is taken as the selection, and an empty value counts as nothing
                    ' chosen.
                    If Oauth2userLO.Count > 1 Then
                        If frmUsersWhich.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
                            pOutReason = "QuickBooks User email selection form canceled "
                            lblMsgCurr.Text = pOutReason
                            DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & vbTab & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7)
                            GoTo GetOut
                        End If
                        If Oauth2user = "" Then
                            pOutReason = "QuickBooks User email not selected "
                            lblMsgCurr.Text = pOutReason
                            DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & vbTab & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7)
                            GoTo GetOut
                        End If
                    End If
                    pOutID = Oauth2user
                    ' Fields 1 and 2 must equal this machine's SystemCPUID and SystemDiskIDPF. The
                    ' check is skipped under MyTesting or when there are fewer than three fields.
                    ' A mismatch clears Oauth2user but still returns True, so callers have to test
                    ' Oauth2user.
                    If Not MyTesting AndAlso lSplits.Length > 2 Then
                        If lSplits(1) <> SystemCPUID OrElse lSplits(2) <> SystemDiskIDPF Then
                            pOutReason = "Non matching IDs for user=" & Oauth2user & " SID=" & lSplits(1) & "<>" & SystemCPUID & " DID=" & lSplits(2) & "<>" & SystemDiskIDPF
                            Oauth2user = ""
                        End If
                    End If
                    ReadUser = True
                End If
            End If
        Catch ex As Exception
            pOutReason = "Read User Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
            ' For a base-64 decode error, the raw file text is added to the reason to show what
            ' was read.
            If pOutReason.Contains("The input is not a valid Base-64 string as it contains") Then
                pOutReason &= " data=" & theContents
            End If

            If MyTesting Then
                Dim lStack As String = Right(ex.StackTrace, 20)
                Stop
            End If
            DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7)
        End Try
GetOut:
        fnDebug("Read User Exit " & Oauth2user & ", Reason=" & pOutReason & " ID=" & pOutID & " Fnd=" & UserFnWasFnd)
        Return ReadUser

    End Function
    ''' <summary>
    ''' Unpacks an sData blob through MiscSupport into a brand-new _ippRealmOAuthProfile, filling
    ''' the access token, secret and realm ID. The old profile is replaced before unpacking, so on
    ''' failure the fields stay blank and callers detect that by testing accessToken.
    ''' </summary>
    Private Sub UnMakeSData(sData As String, Optional ByRef pOutReason As String = "")
        Dim lDebug As Boolean
        Dim oSAMisc As New MiscSupport.MiscSupport
        _ippRealmOAuthProfile = New IppRealmOAuthProfile
        If Not oSAMisc.UnMakeSData(sData, "", _ippRealmOAuthProfile.accessToken _
                                   , _ippRealmOAuthProfile.accessSecret, _ippRealmOAuthProfile.realmId, "abcdefghijklmnopqrstuvwxyz0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ",
                                   pOutReason) Then
            Exit Sub
        End If
        lDebug = MyTesting
        If lDebug Then fnDebug("Unmakesdata OAuthTesting=" & MyTestingOAuth2Login & " " & _ippRealmOAuthProfile.realmId)
        ' Only a successful unpack sets a one-hour lifetime. TestIfRefreshRequired refreshes once
        ' fewer than five minutes remain, about 55 minutes later.
        _ippRealmOAuthProfile.expirationDateTime = Date.Now.AddHours(1)
    End Sub

    ''' <summary>
    ''' Requests the user's profiles from the service's api/Importer/ route and deserializes them
    ''' into Oauth2Profiles; IsRefresh adds the current realmID. Returns True only for a non-empty
    ''' list. An empty reply sets retB to 2, and an error JSON clears Oauth2Profiles. An HTML page
    ''' on the first try triggers one retry against a host read from a redirect file.
    ''' </summary>
    Private Function CallService(Optional IsRefresh As Boolean = False, Optional ByRef pOutReason As String = "") As Boolean
        Dim lNewHostURL As String = ""
        Dim lRetBool As Boolean
        Dim lRepCount As Integer
        pOutReason = ""
        Try
            ' Read once so the loop keeps its own URL; only the fallback below changes it.
            Dim lOA2URL As String = OAuth2URL
            fnDebug("Call Service Entered refresh=" & IsRefresh & " user=" & Oauth2user)
            Do
                If lOA2URL.Contains("test") Then iNop = iNop
                If Oauth2user Is Nothing OrElse Oauth2user = "" Then
                    pOutReason = "OAuth2user is empty"
                    GoTo GetOut
                End If
                Dim client As New RestSharp.RestClient(lOA2URL)
                Dim response As RestSharp.IRestResponse
                Dim request = New RestSharp.RestRequest(String.Format("api/Importer/", RestSharp.Method.GET))
                request.RequestFormat = RestSharp.DataFormat.Json
                request.Parameters.Add(New RestSharp.Parameter("appNo", aTransImporterM.OAuth2AppNo, RestSharp.ParameterType.QueryString))
                request.Parameters.Add(New RestSharp.Parameter("Email", StringCipher.Encrypt(Oauth2user, TheCyberKey), RestSharp.ParameterType.QueryString))
                If IsRefresh Then
                    request.Parameters.Add(New RestSharp.Parameter("realmID", _ippRealmOAuthProfile.realmId, RestSharp.ParameterType.QueryString))
                End If
                fnDebug("Call Service trying " & lOA2URL)
                response = client.Execute(request)
                If response.Content <> "" AndAlso response.Content.ToString.Contains("""An error has occurred.""") Then
                    Oauth2Profiles = Nothing
                    ' An error mentioning invalid padding is reported as a likely key mismatch
                    ' between client and service.
                    If response.Content.Contains("Padding is invalid and cannot be") Then
                        pOutReason = "Call Service Error has occurred probably non-matching keys " & response.Content.ToString
                    Else
                        pOutReason = "Call Service Error has occurred " & response.Content.ToString
                    End If
                    GoTo GetOut
                End If
                ' retB = 2 marks the server as unreachable, and manageProfile uses it to stop at
                ' once.
                If response.Content = "" Then
                    pOutReason = "Unable to connect to server authhost.example "
                    retB = 2
                    GoTo GetOut
                End If
                ' A DOCTYPE within the first 50 chars means an HTML page came back instead of
                ' JSON.
                If response.Content = "" OrElse (Left(response.Content, 50).ToUpper.Contains("DOCTYPE")) Then
                    pOutReason = "Invalid URL DOCTYPE " & response.Content & " "
                Else
                    Oauth2Profiles = Newtonsoft.Json.JsonConvert.DeserializeObject(Of List(Of Oauth2Profile))(response.Content)
                    lRetBool = Oauth2Profiles IsNot Nothing AndAlso Oauth2Profiles.Count > 0
                End If

                ' Retry rule: after a failure, only an HTML reply on the first attempt continues.
                ' Trace: attempt 1 returns HTML, so lRepCount is 1, the host file is fetched and
                ' the loop repeats. Attempt 2 returns HTML again, so lRepCount is 2 and the call
                ' exits. Any other non-empty reply, such as an empty JSON list, exits at once.
                If lRetBool Then GoTo GetOut
                lRepCount += 1
                pOutReason &= response.ErrorMessage
                If response.Content <> "" Then
                    If Not Left(response.Content, 50).ToUpper.Contains("DOCTYPE") OrElse lRepCount >= 2 Then GoTo GetOut
                End If
                fnDebug("Call service error - trying .net " & response.Content)
                Dim lOA2DotNetHostURL As String = "https://authsite.example/oauth2login/Redirect/HostURL.txt"
                Dim lDestFileName As String = "OAuth2log.txt"
                ' The redirect file is downloaded into ProdPath as OAuth2log.txt, and the new host
                ' comes back in lNewHostURL.
                If GetWebFile(lOA2DotNetHostURL, ProdPath & lDestFileName, "", "", False, False, True, lNewHostURL, pOutReason) Then
                    If lNewHostURL <> "" Then
                        ' Storing through the property changes the base for every later call, and
                        ' reading it back appends the login path again. If no host came back, .com
                        ' in the current URL is swapped for .net; if the download failed, the same
                        ' URL is tried again.
                        OAuth2URL = lNewHostURL
                        lOA2URL = OAuth2URL
                    Else
                        lOA2URL = lOA2URL.Replace(".com", ".net")
                    End If
                End If
            Loop
        Catch ex As Exception
            pOutReason = "Call Service Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
            If MyTesting Then Stop
        End Try
GetOut:
        fnDebug("Call Service Exit " & lRetBool & ", Reason=" & pOutReason)
        Return lRetBool

    End Function

    ''' <summary>
    ''' Checks that the QBO connection is usable. It rebuilds the service context from the stored
    ''' token, then either refreshes at once (forced or near expiry) or probes with a Company query
    ''' and refreshes only if that throws. Returns True when the probe or the refresh succeeds.
    ''' Returns False when the profile, token or realm is missing or the refresh fails.
    ''' </summary>
    Public Function TestIfRefreshRequired(Optional pForce As Boolean = False, Optional ByRef pOutReason As String = "") As Boolean
        Dim lRetBool As Boolean
        Dim lExpDateTime As String
        Dim lReason As String = ""
        pOutReason = ""
        ' Clears the unreachable-server flag that CallService may set.
        retB = 0
        fnDebug("Test if Refresh Required Entered force=" & pForce)
        Try
            If _ippRealmOAuthProfile Is Nothing Then
                pOutReason = "cannot test for refresh _ippRealmOAuthProfile is nothing"
                If MyTesting Then Stop
                GoTo GetOut
            End If

            If _ippRealmOAuthProfile.accessToken = "" Then
                pOutReason = "cannot test for refresh _ippRealmOAuthProfile accessToken is blank" & vbCrLf & "Program restart my be required"
                If MyTesting Then Stop
                GoTo GetOut
            End If

            oauthValidator = New Intuit.Ipp.Security.OAuth2RequestValidator(_ippRealmOAuthProfile.accessToken)
            If _ippRealmOAuthProfile.realmId = "" Then
                pOutReason = "cannot test for refresh RealmID is blank"
                If MyTesting Then Stop
                GoTo GetOut

            End If

            TheContext = New Intuit.Ipp.Core.ServiceContext(_ippRealmOAuthProfile.realmId, Intuit.Ipp.Core.IntuitServicesType.QBO, oauthValidator)
            ' In sandbox mode the context is pointed at the sandbox API and handed to QBAPIV3Cl
            ' and aQBCom. Outside sandbox they keep the context RefreshTokens gave them.
            If IsSandBox Then
                TheContext.IppConfiguration.BaseUrl.Qbo = "https://sandbox-quickbooks.api.intuit.com/"
                QBOAPIV3DT.QBAPIV3Cl.theContext = TheContext
                aQBCom.theContext = TheContext
            End If
            ' Whole minutes until expiry: an expiry 4 minutes away gives 4, which is below 5, so
            ' tokens are refreshed. An expired profile gives a negative value and is refreshed
            ' too.
            Dim lExpTime As Long = DateDiff(DateInterval.Minute, Now, _ippRealmOAuthProfile.expirationDateTime)
            If pForce OrElse lExpTime < 5 Then
                lRetBool = RefreshTokens(pOutReason)
            Else
                Dim QUERY_COMPANY As String = "SELECT * FROM Company  MaxResults 100 "
                Dim theQService As Intuit.Ipp.QueryFilter.QueryService(Of Intuit.Ipp.Data.Company) = New Intuit.Ipp.QueryFilter.QueryService(Of Intuit.Ipp.Data.Company)(TheContext)
                Try
                    ' The result is discarded; the query only shows whether the current token is
                    ' accepted.
                    theQService.ExecuteIdsQuery(QUERY_COMPANY)
                Catch ex As Exception
                    pOutReason = "Test If Refresh Required Err=" & Err.Number & " " & ex.Message
                    If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
                    ' A 401 is logged specially, but any exception from the probe leads to a
                    ' refresh attempt.
                    If pOutReason.Contains(QBUnauthorizedCon) Then
                        fnDebug("Test if Restart Required had err in Company Query " & pOutReason)
                    End If
                    ' A successful refresh wipes the probe error, so the call reports success.
                    If RefreshTokens(lReason) Then
                        pOutReason = ""
                    Else
                        pOutReason &= " " & lReason
                        GoTo GetOut
                    End If
                End Try
                lRetBool = True
            End If
        Catch ex As Exception
            pOutReason = "Test If Refresh Required Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
            If MyTesting Then Stop
        End Try
GetOut:

        lExpDateTime = "no Profile"
        If _ippRealmOAuthProfile IsNot Nothing Then
            lExpDateTime = _ippRealmOAuthProfile.expirationDateTime
        End If

        fnDebug("Test If Refresh Required exit " & lRetBool & ", Reason=" & pOutReason & " Exp=" & lExpDateTime)
        Return lRetBool
    End Function

    ''' <summary>
    ''' Fetches fresh profiles for the current realm ID, unpacks the one for that realm, and
    ''' rebuilds the validator, ServiceContext and DataService. It then copies the token, secret,
    ''' realm, context and data service into QBAPIV3Cl and aQBCom so they use the same connection.
    ''' Returns False when the service call fails or no token could be unpacked.
    ''' </summary>
    Public Function RefreshTokens(Optional ByRef pOutReason As String = "") As Boolean
        Dim lRetBool As Boolean
        Dim lOauth2Prof As Oauth2Profile
        Try
            fnDebug("Refresh Tokens entered ")
            pOutReason = ""
            If Not CallService(True, pOutReason) Then
                pOutReason = "Refresh Token Failed " & pOutReason
                GoTo GetOut
            End If
            ' The realm is compared before UnMakeSData replaces _ippRealmOAuthProfile. If no
            ' profile matches, the existing profile and its token stay in place.
            If Oauth2Profiles IsNot Nothing AndAlso Oauth2Profiles.Count > 1 Then
                For Each lOauth2Prof In Oauth2Profiles
                    If lOauth2Prof.Realmid = _ippRealmOAuthProfile.realmId Then
                        UnMakeSData(lOauth2Prof.sData)
                        Exit For
                    End If
                Next
            ElseIf Oauth2Profiles IsNot Nothing AndAlso Oauth2Profiles.Count = 1 Then
                UnMakeSData(Oauth2Profiles(0).sData)
            End If
            If _ippRealmOAuthProfile.accessToken = "" Then
                pOutReason = "Refresh Token Failed unable to read profile data"
                GoTo GetOut
            End If
            oauthValidator = New Intuit.Ipp.Security.OAuth2RequestValidator(_ippRealmOAuthProfile.accessToken)
            TheContext = New Intuit.Ipp.Core.ServiceContext(_ippRealmOAuthProfile.realmId, Intuit.Ipp.Core.IntuitServicesType.QBO, oauthValidator)
            If IsSandBox Then
                ' Only the second assignment remains in effect, so the sandbox API host is used.
                TheContext.IppConfiguration.BaseUrl.Qbo = "https://developer.intuit.com/v2/OAuth2Playground/RedirectUrl"
                TheContext.IppConfiguration.BaseUrl.Qbo = "https://sandbox-quickbooks.api.intuit.com/"
            End If

            TheDataService = New Intuit.Ipp.DataService.DataService(TheContext)
            ' New profile objects are created for both consumers, and the fields are copied one by
            ' one.
            QBOAPIV3DT.QBAPIV3Cl._ippRealmOAuthProfile = New QBOAPIV3DT.IppRealmOAuthProfile
            aQBCom._IppRealmOAuthProfile = New QBOAPIV3DT.IppRealmOAuthProfile
            QBOAPIV3DT.QBAPIV3Cl._ippRealmOAuthProfile.accessSecret = _ippRealmOAuthProfile.accessSecret
            QBOAPIV3DT.QBAPIV3Cl._ippRealmOAuthProfile.accessToken = _ippRealmOAuthProfile.accessToken
            QBOAPIV3DT.QBAPIV3Cl._ippRealmOAuthProfile.realmId = _ippRealmOAuthProfile.realmId
            aQBCom._IppRealmOAuthProfile.accessSecret = _ippRealmOAuthProfile.accessSecret
            aQBCom._IppRealmOAuthProfile.accessToken = _ippRealmOAuthProfile.accessToken
            aQBCom._IppRealmOAuthProfile.realmId = _ippRealmOAuthProfile.realmId
            QBOAPIV3DT.QBAPIV3Cl.theContext = TheContext
            QBOAPIV3DT.QBAPIV3Cl.TheDataService = TheDataService
            aQBCom.theContext = TheContext
            aQBCom.TheDataService = TheDataService
            lRetBool = True
        Catch ex As Exception
            pOutReason = "Refresh Tokens Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7)
        End Try
GetOut:
        fnDebug("Refresh Tokens Exit " & lRetBool & ", Reason=" & pOutReason)
        Return lRetBool

    End Function

End Module
