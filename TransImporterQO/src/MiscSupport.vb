' MiscSupport: the maker's support library, the two members the program calls, written for this project.
Namespace Global.MiscSupport
    Public Class MiscSupport
        ''' <summary>
        ''' Decodes a company profile's sData from the sign-in relay: "token~secret~realm id" with each
        ''' character of pAlphabet moved on by half the alphabet's length (others as they are). The
        ''' second argument is passed empty by the program and not read.
        ''' </summary>
        Public Function UnMakeSData(ByVal sData As String, ByVal p2 As String, ByRef pAccessToken As String, ByRef pAccessSecret As String,
                                    ByRef pRealmId As String, ByVal pAlphabet As String, ByRef pOutReason As String) As Boolean
            pOutReason = ""
            If sData = "" OrElse pAlphabet = "" Then
                pOutReason = "No sData or alphabet"
                Return False
            End If
            Dim lPlain As New System.Text.StringBuilder
            For Each lCh In sData
                Dim I = pAlphabet.IndexOf(lCh)
                lPlain.Append(If(I < 0, lCh, pAlphabet((I + pAlphabet.Length - pAlphabet.Length \ 2) Mod pAlphabet.Length)))
            Next
            Dim lParts = lPlain.ToString.Split("~"c)
            If lParts.Length <> 3 OrElse lParts.Any(Function(x) x = "") Then
                pOutReason = "sData is not token~secret~realm"
                Return False
            End If
            pAccessToken = lParts(0)
            pAccessSecret = lParts(1)
            pRealmId = lParts(2)
            Return True
        End Function

        ''' <summary>
        ''' Empties the user's tokens for the company (by realm id, else by name) at the sign-in relay,
        ''' which holds them, by disconnecting it there; pOutDelCnt is the count of companies emptied.
        ''' </summary>
        Public Function MemberShipDeleteTokens(pEmail As String, pRealmId As String, pAppNo As Short, pCompanyName As String,
                                               ByRef pOutDelCnt As Integer, ByRef pOutReason As String) As Boolean
            pOutDelCnt = 0
            If Not Global.TransImporterQO.qbCommonOAuth2.DisconnectService(pEmail, pRealmId, pCompanyName, pOutReason) Then Return False
            pOutDelCnt = 1
            Return True
        End Function
    End Class
End Namespace
