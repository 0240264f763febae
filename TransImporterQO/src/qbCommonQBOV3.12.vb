Option Strict Off
Option Explicit On

Partial Module qbCommonQBOV3

    ''' <summary>
    ''' Finishes the QuickBooks Online connection when the connect dialog did not: with no tokens yet
    ''' it reads the saved user and fetches the company profile from the sign-in relay, then refreshes
    ''' the tokens, which builds TheContext and TheDataService and hands them to the library. Sets
    ''' QBOpened and returns True on success; False with the reason otherwise. The four flags are kept
    ''' for the callers and not used.
    ''' </summary>
    Public Function QBOpenIt(Optional ByVal pUnAttended As Boolean = False, Optional ByVal p2 As Boolean = False,
                             Optional ByVal p3 As Boolean = False, Optional ByVal p4 As Boolean = False,
                             Optional ByRef pOutReason As String = "") As Boolean
        pOutReason = ""
        fnDebug("QB Open It Entered ", 5, False, True, True)
        Try
            If _ippRealmOAuthProfile Is Nothing OrElse _ippRealmOAuthProfile.accessToken = "" Then
                If Oauth2user = "" Then ReadUser("", pOutReason)
                If Oauth2user = "" Then
                    pOutReason = "No QuickBooks Online user signed in " & pOutReason
                    GoTo GetOut
                End If
                If Not manageProfile(pOutReason) Then GoTo GetOut
            End If
            If Not TestIfRefreshRequired(True, pOutReason) Then GoTo GetOut
            QBOpened = True
            QBOpenIt = True
        Catch ex As Exception
            pOutReason = "QB Open It Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
            If MyTesting Then Stop
        End Try
GetOut:
        fnDebug("QB Open It Exit " & QBOpenIt & " " & pOutReason, 5, False, True, True)
    End Function

End Module
