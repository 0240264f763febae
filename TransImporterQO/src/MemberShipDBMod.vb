''' <summary>
''' Deletes the stored OAuth tokens for one email and realm by passing the request to MiscSupport.
''' It logs the result, the reason and the deleted count, and returns the success flag. The reason
''' and count come back through ByRef parameters.
''' </summary>
Module MemberShipDBMod
    Public CurrDatabase = New Object
    Public Function MemberShipDeleteTokens(pEmail As String, pRealmId As String, Optional pCompanyName As String = "", Optional pAppNo As Int16 = -10,
                        Optional ByRef pOutDelCnt As Integer = 0, Optional ByRef pOutReason As String = "") _
     As Boolean
        Dim pCmdToDoStr As String = ""
        Dim pRetBool As Boolean
        pOutReason = ""
        pOutDelCnt = 0
        ' The caller's pAppNo is overwritten here, so the global OAuth2AppNo is always the app
        ' number sent.
        pAppNo = OAuth2AppNo
        pRetBool = New MiscSupport.MiscSupport().MemberShipDeleteTokens(pEmail, pRealmId, pAppNo, pCompanyName, pOutDelCnt, pOutReason)
        fnDebug("Delete Tokens Exit " & pRetBool & " " & pOutReason & " OutCnt=" & pOutDelCnt & " SQL=" & pCmdToDoStr, 5, False, True, True)
        'empty tokens in TransImporter database
        Return pRetBool
    End Function
End Module
