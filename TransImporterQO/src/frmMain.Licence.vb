' frmMain's start-up licence gate, called by Logical_Form_Load before the lists are loaded.
Partial Friend Class frmMain

    ''' <summary>
    ''' Opens the company, then sets thisPV, pvTrial and iTrialDaysLeft: the program's own tables (CustomerSetup:
    ''' sample company, MyCustAR) first, else the anti-piracy record (DoAntiPiracy), which starts a Gold trial of
    ''' TrialDays on a new machine. False when the company cannot be opened, the trial has run out or the recorded
    ''' activation is for another company; thisPV is then 0 and Logical_Form_Load locks the form.
    ''' </summary>
    Private Function SetUpAndDOAntiPiracy(Optional ByRef pOutReason As String = "") As Boolean
        Dim rc As Integer, i As Integer, s As String, sName As String, DidWarnTrial As Boolean, Found As Boolean
        pOutReason = ""
        If Not qbCommonQBOV3.QBOpen("", "", True, False, "", False, True, pOutReason) Then Return False
        rc = CustomerSetup(qbCommonQBOV3.QBCompanyName, True)
        If rc > 0 Then
            thisPV = CShort(rc)
            pvTrial = False
            Return True
        End If
        rc = DoAntiPiracy(ProdID, "T", CStr(pvGold), "0", False, False, "", "", TrialDays, Nothing, Nothing, False, qbCommonQBOV3.DoingQBOE, DidWarnTrial, pOutReason)
        pvTrial = True
        If rc < 0 Then
            rc = Math.Abs(rc) - 10000
            iTrialDaysLeft = CShort(rc \ 10)
            thisPV = CShort(rc - iTrialDaysLeft * 10)
            If iTrialDaysLeft > 0 Then Return True
            pOutReason = "Trial has expired " & pOutReason
        ElseIf rc >= 100 Then
            ' As frmRegister.DoRegistration: the company name contains a recorded name; "~" names the Windows organisation.
            s = UCase(Replace(qbCommonQBOV3.QBCompanyName, "'", ""))
            For i = 0 To UBound(AntiPCustAR)
                sName = UCase(Replace(Replace(AntiPCustAR(i), "'", ""), "#", ""))
                If sName = "" Then Continue For
                Found = If(sName.StartsWith("~"), OSCommon.RegisteredOrg <> "" AndAlso Mid(sName, 2) = UCase(OSCommon.RegisteredOrg), InStr(s, sName) > 0)
                If Found Then Exit For
            Next
            If Found Then
                thisPV = CShort(rc - 100)
                pvTrial = False
                Return True
            End If
            pOutReason = "Not activated for " & qbCommonQBOV3.QBCompanyName & " " & pOutReason
        End If
        thisPV = 0
        fnDebug("SetUp AntiPiracy " & pOutReason)
        Return False
    End Function

End Class
