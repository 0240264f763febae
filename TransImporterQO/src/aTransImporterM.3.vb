' Resolves the deposit-to, second and accounts-receivable account names for a receive-payment row,
' taking mapped columns first and form defaults as fallbacks, and returns True, or False with the
' reason in pOutReason after an error.
Imports TransImporterQO.CommonM
Imports TransImporterQO.aQBRelated
Imports TransImporterQO.qbCommonQBOV3
Imports TransImporterQO.ErrorHandling

Partial Module aTransImporterM


    Public Function DoReceivePaymentAccounts(Optional ByRef pOutReason As String = "") As Boolean
        Dim Lp As String = Nothing
        Dim Lo As String = Nothing
        On Error GoTo zErr


        ' Clearing first forces a fresh lookup for every call; UsePaymentARAccnt and Accnt2 are
        ' not cleared and keep earlier values.
        AccntDepositTo = ""
        If AccntDepositTo = "" Then GetIfThereEither(AccntDepositTo, cboColsAccntDepositToEn, False, Nothing, Nothing, False, B, "Receive Payment Acct", 0, True, -4, "", "")
        If AccntDepositTo = "" Then AccntDepositTo = FormMain.cboAccnt3Default.Text
        AccntDepositTo = B4DLM(AccntDepositTo, "", "", Nothing)


        If UsePaymentARAccnt = "" Then GetIfThereEither(UsePaymentARAccnt, cboColsAccntTransEn, False, Nothing, Nothing, False, B, "Accounts Receivable Acct", 0, True, -4, "", "")


        Accnt3 = ""
        If Accnt3 = "" Then
            ' With option 13 off the account is always "Undeposited Funds"; with it on, an empty
            ' column falls back to the deposit-to account, then the default combo.
            If FormMain.Chks(13).Checked Then
                GetIfThereEither(Accnt3, cboColsAccntTransEn, False, Nothing, HdrRowFlds, False, False, "Receive Payment Acct 2", 0, True, -4, "", "")
                Accnt3 = FixAccnt(Accnt3, V, V2, "Num", "")
            Else
                Accnt3 = "Undeposited Funds"
            End If
            If Accnt3 = "" Then
                Accnt3 = AccntDepositTo
            End If
            If Accnt3 = "" Then Accnt3 = B4DLM(FormMain.cboAccnt3Default.Text, "", "", Nothing)
            Accnt3 = B4DLM(Accnt3, "", "", Nothing)
        End If

        If Accnt2 = "" Then
            Accnt2 = B4DLM(FormMain.cboAccnt2Default.Text, "", "", Nothing)
        End If

        ' AR account order: mapped column, then Accnt2, and the AR payments combo overrides both
        ' when its checkbox is set.
        If UsePaymentARAccnt = "" Then
            UsePaymentARAccnt = Accnt2
        End If

        ' Reached only when column and default combo are both empty; with option 13 off this gives
        ' "Undeposited Funds".
        If AccntDepositTo = "" Then AccntDepositTo = Accnt3

        ' LineAmountDbl = Nothing compares against 0, so a stored zero amount still triggers a
        ' read.
        If LineAmtStr = "" AndAlso LineAmountDbl = Nothing Then
            GetIfThereEither(LineAmtStr, cboColsPaymentAmtEn, False, Nothing, Nothing, False, B2, "", 0, True, -4, "", "")
            If LineAmountStr <> "" Then
                LineAmountDbl = FixAmt(LineAmtStr, False, True)
            End If
        End If

        If ChksARs(7).Checked Then Lp = Replace(Lp, ",", "")


        GetIfThereEither(Lo, cboColsLineAmtEn, False, Nothing, Nothing, False, False, "Validity Check Option", 0, True, -4, "", "")


        If Lo = "" Then
            GetIfThereEither(Lo, cboColsPaymentAmtEn, False, Nothing, Nothing, False, False, "Memo", 0, True, -4, "", "")
        End If

        Lp = ""

        If FormMain.chkPaymentARAccnt(1).Checked Then
            UsePaymentARAccnt = B4DLM(FormMain.cboAccntARPayments.Text, "", "", Nothing)
        End If

        ' Only reached without error; the error path leaves the result at its default False.
        DoReceivePaymentAccounts = True

zExit:
        fnDebug("Do Receive Payment Accounts Exit " & DoReceivePaymentAccounts & " " & pOutReason, 5, False, True, True)
        Exit Function

' Err is copied before other calls can reset it.
zErr:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Do Receive Payment Accounts  Err=" & Ern & " " & Erd & " " & WhereAT
        If MyTesting Then
            Stop
            Resume
        End If
        If MyTesting Then
            Stop
            Resume
        End If
        Msg = Msg & vbCrLf & "row=" & InCntWorkingOn
        pOutReason = Msg
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, True, False, True, False, Nothing)
        ' Resuming at zExit still logs the outcome, so callers get False with the message and row
        ' number.
        Resume zExit
    End Function

End Module
