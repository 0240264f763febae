' Applies customer payments to open receivable invoices, creates an auto-applied payment, rewrites
' slash-separated dates as year-month-day, and logs the outcome of adding an item. The invoice
' routine works over shared arrays indexed 0 to itrnNdx - 1: TrnsNoAR, TrnsBalAmtAR,
' TrnsARAccntFromInvAR and qbCommonQBOV3.TxnIDAR. An invoice counts as used once its balance is
' set to zero and its TxnIDAR entry is prefixed with the caller's done marker. DoAutoApply seeds
' RPTotalSoFarDbl from the payment amount, and RPGetInvoicesFromCustByAmt adds each line amount to
' it. The payment routines return their reason in pOutReason and read the global retB after a
' prompt to decide whether to stop or skip.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module aTransImporterM

    ''' <summary>
    ''' Applies the running payment amount to the customer's open invoices by amount,
    ''' optionally trying invoices with a matching amount first.
    ''' </summary>
    Private Function RPGetInvoicesFromCustByAmt(ByRef pName As String, ByRef pRefNo As String, ByRef pInvNoStr As String, ByRef pAmt As String, ByRef iTrnLeft As Integer, ByRef FirstStart As Integer, ByRef RunningPaymentAmtDbl As Double, ByRef TxnIDDoneCon As String, _
                            ByRef MyUsePaymentARAccnt As String, ByRef PayThisAmt As Double, ByRef itFnd As Boolean, _
                            Optional ByRef pOutReason As String = "") As Boolean
        ' JEcnt is only used for the final recount that decides whether another pass is worth
        ' making.
        Dim JEcnt As Integer = 0
        Dim JEcnt2 As Integer, jdx As Integer

        On Error GoTo ErrorHandler
        ' Clears retB so a value left over from an earlier prompt cannot trigger the early exit
        ' after the exact-amount attempt.
        retB = 0
        pOutReason = ""

        ' Counts invoices that still have a number, are not marked done and have a nonzero
        ' balance. With none left the loop never starts.
        iTrnLeft = 0
        For JEcnt2 = 0 To itrnNdx - 1
            If Not TrnsNoAR(JEcnt2) = "" Then
                If Not TrnsNoAR(JEcnt2).StartsWith(TxnIDDoneCon) Then
                    If TrnsBalAmtAR(JEcnt2) <> 0 Then
                        iTrnLeft += 1
                    End If
                End If
            End If
        Next
        If iTrnLeft = 0 Then
            pOutReason = "No Trans"
            GoTo NowExit
        End If
        ' Jumps to LoopCheck first, so no pass runs unless the running amount is positive and at
        ' least one invoice is open.
        GoTo LoopCheck
Loop1:
        ' When matching amounts come first, the helper is given the whole running amount,
        ' formatted with FormatAmt, to look for an invoice of exactly that size. A skip reason or
        ' retB = 2 (Cancel) ends the search.
        If FormMain.chkRPMultiDoMatchingAmtsFirst.Checked Then
            If RPGetInvoiceFromCustExtactAmt(pName, pRefNo, Format(RunningPaymentAmtDbl, FormatAmt), _
                                                pInvNoStr, iTrnLeft, FirstStart, RunningPaymentAmtDbl, _
                                                TxnIDDoneCon, _
                                                MyUsePaymentARAccnt, PayThisAmt, itFnd, pOutReason) Then
                GoTo ExitTrue
            Else
                If InStr(LCase(pOutReason), "skipping tran") > 0 Then
                    GoTo NowExit
                End If
                If retB = 2 Then GoTo NowExit
            End If
        End If
        ' Recounts because the exact-amount helper may have paid and marked invoices.
        iTrnLeft = 0
        For JEcnt2 = 0 To itrnNdx - 1
            If Not TrnsNoAR(JEcnt2) = "" Then
                If Not TrnsNoAR(JEcnt2).StartsWith(TxnIDDoneCon) Then
                    If TrnsBalAmtAR(JEcnt2) <> 0 Then
                        iTrnLeft += 1
                    End If
                End If
            End If
        Next
        If iTrnLeft = 0 Then
            pOutReason = "No Trans 2 "
            GoTo NowExit
        End If
        For jdx = 0 To itrnNdx - 1
            ' An invoice is considered only if its balance is nonzero and its TxnIDAR does not yet
            ' carry the done prefix. That prefix is what keeps a paid invoice out of later passes
            ' and later payments.
            If Not TrnsBalAmtAR(jdx) = 0 AndAlso Not Left(qbCommonQBOV3.TxnIDAR(jdx), Len(TxnIDDoneCon)) = TxnIDDoneCon Then
                ' Full-payment path: the running amount covers this invoice's balance.
                If RunningPaymentAmtDbl >= TrnsBalAmtAR(jdx) Then
                    iTrnLeft -= 1
                    MyUsePaymentARAccnt = TrnsARAccntFromInvAR(jdx)
                    ' A nonzero PayThisAmt preset by the caller overrides the invoice balance. It
                    ' is reset to 0 after each line so the next invoice uses its own balance.
                    If PayThisAmt = 0 Then
                        PayThisAmt = TrnsBalAmtAR(jdx)
                    End If
                    RunningPaymentAmtDbl -= PayThisAmt    'Removing Running Amounts as we go
                    RPTotalSoFarDbl += PayThisAmt
                    WhereAT = "DRP, 1212 "
                    ' WhereAT tags the error message with this location. A failed line add ends
                    ' the search, with the reason left in pOutReason.
                    If Not qbCommonQBOV3.aQBCom.ReceivePaymentLineAddSub(qbCommonQBOV3.IPPLineAR, qbCommonQBOV3.ReceivePaymentAdd, pName, "", "", MyUsePaymentARAccnt, "", CStr(PayThisAmt), Format(PayThisAmt, FormatAmt), "", True, "", "", "", False, _
                                                    pRefNo, Nothing, False, PayThisAmt, "", "", False, PaymentMethod, Accnt2, "", qbCommonQBOV3.TxnIDAR(jdx), Nothing, False, pOutReason) Then
                        GoTo NowExit
                    End If
                    itFnd = True
                    'IF INVOICE GETTING A PYMT, IT SHOULD BE FLAGGED SO ITS NOT USED UP ON OTHER PAYMENTS
                    qbCommonQBOV3.TxnIDAR(jdx) = TxnIDDoneCon & qbCommonQBOV3.TxnIDAR(jdx)  'So it won't not be selected for further AR payments below
                    ' Zeroing the balance also drops the invoice from the recount loops, which
                    ' test TrnsBalAmtAR.
                    TrnsBalAmtAR(jdx) = 0
                    PayThisAmt = 0
                    ' Uses a 0.01 tolerance because the amounts are doubles, so a subtraction can
                    ' leave a residue slightly off zero. Otherwise Exit For starts a fresh pass
                    ' after one full payment. For example, with 150 against open invoices of 100
                    ' and 80: the first pass pays 100 and leaves 50; the next pass reaches 80,
                    ' which is more than 50, so the partial path runs.
                    If Math.Abs(RunningPaymentAmtDbl) < 0.01 Then
                        GoTo NowExit
                    Else
                        Exit For
                    End If
                ElseIf RunningPaymentAmtDbl < TrnsBalAmtAR(jdx) AndAlso Not TrnsBalAmtAR(jdx) = 0 AndAlso Not Left(qbCommonQBOV3.TxnIDAR(jdx), Len(TxnIDDoneCon)) = TxnIDDoneCon Then
                    ' With partial payments off, the user is prompted. retB 2 (Cancel) stops, 7
                    ' (No) sets SkipSPLs and returns True, and Yes falls through to pay partially.
                    If FormMain.chkRPDoPartialPayments.Checked = False Then
                        pOutReason = "Running Payment Amount (" & RunningPaymentAmtDbl & ") is less than the Open Invoice Amount (" & TrnsBalAmtAR(jdx) & ") and option " & vbCrLf &
                                        "Do Partial Payments" & vbCrLf & "was not checked on the Payment Settings tab" & vbCrLf &
                                        "for Customer=" & TheName & " ref=" & TheRefNo & " row=" & Row & vbCrLf & vbCrLf
                        Dim PostReason2 As String = "Hit Yes to Continue and process anyway, No to Skip Transaction, Cancel to stop importing "

                        ErrorHandling.DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & Row & vbTab & TheRefNo & vbTab & TheName & vbTab & pOutReason,
                                                   PostReason2, MsgBoxStyle.YesNo, -4, False, False, True, False)
                        If retB = 2 Then
                            GoTo NowExit
                        ElseIf retB = 7 Then
                            SkipSPLs = True
                            GoTo ExitTrue
                        End If
                    End If
                    iTrnLeft -= 1
                    MyUsePaymentARAccnt = TrnsARAccntFromInvAR(jdx)
                    If PayThisAmt = 0 Then
                        ' Without a preset amount, the partial line uses the whole remaining
                        ' amount, so the running amount drops to zero and the function returns
                        ' True.
                        PayThisAmt = RunningPaymentAmtDbl
                    End If
                    RunningPaymentAmtDbl -= PayThisAmt
                    RPTotalSoFarDbl += PayThisAmt
                    WhereAT = "DRPIFC, 111 "
                    If Not qbCommonQBOV3.aQBCom.ReceivePaymentLineAddSub(qbCommonQBOV3.IPPLineAR, qbCommonQBOV3.ReceivePaymentAdd, pName, "", "", MyUsePaymentARAccnt, "", CStr(PayThisAmt), Format(PayThisAmt, FormatAmt), "", True, "", "", "", False,
                                                    pRefNo, Nothing, False, PayThisAmt, "", "", False, PaymentMethod, Accnt2, "", qbCommonQBOV3.TxnIDAR(jdx), Nothing, False, pOutReason) Then
                        GoTo NowExit
                    End If
                    itFnd = True
                    'IF INVOICE GETTING A PYMT, IT SHOULD BE FLAGGED SO ITS NOT USED UP ON OTHER PAYMENTS
                    qbCommonQBOV3.TxnIDAR(jdx) = TxnIDDoneCon & qbCommonQBOV3.TxnIDAR(jdx)  'So it won't not be selected for further AR payments below
                    TrnsBalAmtAR(jdx) = 0
                    PayThisAmt = 0
                    If RunningPaymentAmtDbl <= 0 Then
                        GoTo ExitTrue
                    End If
                End If
            End If
        Next
        ' Final recount for this pass. If nothing is open, the function exits with "No Trans 3".
        JEcnt = 0
        For JEcnt2 = 0 To itrnNdx - 1
            If Not TrnsNoAR(JEcnt2) = "" Then
                If Not TrnsNoAR(JEcnt2).StartsWith(TxnIDDoneCon) Then
                    If TrnsBalAmtAR(JEcnt2) <> 0 Then
                        JEcnt += 1
                    End If
                End If
            End If
        Next
        If JEcnt = 0 Then
            pOutReason = "No Trans 3 "
            GoTo NowExit
        End If
LoopCheck:
        ' Loop guard shared by the first entry and every later pass. It repeats while money
        ' remains and iTrnLeft, which is decremented per paid invoice, stays positive.
        If RunningPaymentAmtDbl <= 0 Then
            GoTo NowExit
        End If
        If iTrnLeft > 0 Then GoTo Loop1
        GoTo NowExit
ExitTrue:
        RPGetInvoicesFromCustByAmt = True
NowExit:
        ' The exit log shows the return value and the reason on every path, including after the
        ' error handler.
        fnDebug("RP Get Invoices From Cust By Amt Exit " & RPGetInvoicesFromCustByAmt & " " & pOutReason, 5, False, True, True)
        Exit Function
ErrorHandler:
        ' Err is copied first, because the later calls and prompts could reset it.
        Ern = Err.Number
        Erd = Err.Description
        Msg = "RP Get Invoices From Cust By Am Err=" & Ern & " " & Erd & " " & WhereAT
        ' In testing, Stop breaks into the debugger and Resume retries the failing statement.
        If MyTesting Then Stop : Resume
        pOutReason = Msg
        ErrorHandling.DoErrorsNoReturnStd(Msg, "CRITICAL" & vbTab & Msg, "Hit YES to continue, NO to terminate",
                      MsgBoxStyle.YesNo, MsgBoxResult.No, False, False, True, 1, False)
        RPGetInvoicesFromCustByAmt = False
        Resume NowExit

    End Function

    ''' <summary>
    ''' Creates one receive-payment transaction for the customer through
    ''' aQBCom.ReceivePaymentAddSub, passing the auto-apply flags, instead of adding per-invoice
    ''' lines. It returns True only when that call succeeds.
    ''' </summary>
    Private Function DoAutoApply(ByRef pName As String, ByRef pAutoApply As Boolean, ByRef pAmt As String, ByRef pContinue As Boolean, ByRef pInvNoStr As String,
                                 Optional ByVal pRefNo As String = "",
                                 Optional ByRef pDoQBReq As String = "", Optional ByRef pOutReason As String = "") As Boolean
        Dim DoQBReq As Boolean

        On Error GoTo ErrorHandler
        Dim InpMemo As String = qbCommonQBOV3.Memo

        ' From thisPV 7 onward, an empty memo falls back to Desc, but only when no
        ' memo-on-statement column is mapped.
        If thisPV >= 7 Then
            If InpMemo = "" Then
                If frmMain.cboCol(cboColsMemoOnStatementEn).Text = "" Then
                    InpMemo = qbCommonQBOV3.Desc
                End If
            End If
        End If
        ' Seeds the module-wide running total with the full payment amount. Val reads the leading
        ' number, so "12.50abc" gives 12.5 and an empty string gives 0.
        RPTotalSoFarDbl = Val(pAmt)     'Changes way entire payment is done to handle Main Total Payment Amount.

        ' An explicit pDoQBReq string, such as "True" or "False", is converted with CBool.
        ' Otherwise the request is sent only when pContinue is False.
        If pDoQBReq <> "" Then
            DoQBReq = CBool(pDoQBReq)
        Else
            DoQBReq = Not pContinue
        End If

        ' A zero or negative amount, including non-numeric text, skips the payment call. The user
        ' is warned and the function returns False.
        If Val(pAmt) <= 0 Then
            pOutReason = "Auto Apply Payment amount (" & pAmt & ") is zero or negative for refno=" & TheRefNo & " customer=" & TheName & " row=" & Row
            ErrorHandling.DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & Row & vbTab &
                      TheRefNo & vbTab & TheName & vbTab & pOutReason,
                      "Hit YES to continue, NO to terminate, Cancel to cancel operation",
                      MsgBoxStyle.YesNo, MsgBoxResult.No, False, False, True, False)
        Else
            If qbCommonQBOV3.aQBCom.ReceivePaymentAddSub(qbCommonQBOV3.ReceivePaymentAdd, pName, "", TheDate, pRefNo,
                   pAmt, "", PaymentMethod,
                   InpMemo, "", "", CStr(True), "", "", "", "", Nothing, "", "",
                   False, "", DoQBReq, True, True, True, pContinue, False, "", "", Nothing, False, "",
                   False, pOutReason) Then
                DoAutoApply = True
            Else
                ' On failure the reason from the payment call is appended to a message naming the
                ' customer, invoice, amount and record count.
                Msg = "No Matching Customer or Invoices found for this customer, Cust=" & pName & ", inv=" & pInvNoStr & ", amt=" & pAmt & ", rec#=" & InCnt & " " & vbCrLf & vbCrLf & pOutReason
                pOutReason = Msg
                ErrorHandling.DoErrorsNoReturnStdCancel(Msg, "WARNING",
                                       "Hit YES to continue skipping transaction, No to Terminate, Cancel to cancel import",
                                       MsgBoxStyle.YesNoCancel, MsgBoxResult.No, False, False, True, 1, False)
                ' Cancel (retB 2) aborts the import. Any other answer marks the transaction's
                ' split lines to be skipped via SkipSPLs.
                If retB = 2 Then
                    frmMain.lblMsg.Text = "Import Aborted (DAP2743)"
                    GoTo NowExit
                End If
                SkipSPLs = True
            End If
        End If
NowExit:
        fnDebug("Do Auto Apply Exit " & DoAutoApply & " " & pOutReason, 5, False, True, True)
        Exit Function
ErrorHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Do Auto Apply Err=" & Ern & " " & Erd & " " & WhereAT
        If MyTesting Then Stop : Resume
        pOutReason = Msg
        ErrorHandling.DoErrorsNoReturnStd(Msg, "CRITICAL" & vbTab & Msg, "Hit YES to continue, NO to terminate",
                  MsgBoxStyle.YesNo, MsgBoxResult.No, False, False, True, 1, False)
        Resume NowExit
    End Function

    ''' <summary>
    ''' This will try and fix the input pDt (you think is) invalid date into a usable date format.
    '''  If a usable date is unfixable, this returns the input date
    ''' </summary>
    Public Function QBFixDate(ByRef pDt As String) As String
        Dim ipos As Integer
        ' RtnStr starts as the input, so every early exit returns the date unchanged unless a
        ' later step replaces it.
        Dim InpDt As String = pDt, WrkDt As String = pDt, RtnStr As String = InpDt
        Dim wDtAr() As String, RYear As String

        ' Empty input skips all the work, and the function's default string value is returned.
        If Len(pDt) <> 0 Then
            wDtAr = Split(pDt, "/")
            ' Input without exactly three slash parts is handed to FixDate. If FixDate fails the
            ' input comes back unchanged, and if its result still lacks three parts that result is
            ' returned as is.
            If UBound(wDtAr) <> 2 Then
                If Not FixDate(WrkDt, pDt, False, "") Then
                    GoTo NowExit
                End If
                RtnStr = WrkDt
                wDtAr = Split(WrkDt, "/")
                If UBound(wDtAr) <> 2 Then
                    ipos = InStr(WrkDt, " ")
                    GoTo NowExit
                End If
            End If
            ' A string that already parses as a date is returned as it stands. Only unparsable
            ' ones are rebuilt.
            If IsDate(WrkDt) Then
                RtnStr = WrkDt
            Else
                RYear = wDtAr(2)
                ' Two-digit years get a "20" prefix, so "24" becomes "2024".
                If Len(RYear) = 2 Then RYear = "20" & RYear
                ' The registry format's first letter and Chks(9) together pick which slash part
                ' becomes the month. The first part is the month when both say day-first or
                ' neither does. For example, "13/5/24" with a month-first registry and Chks(9)
                ' checked yields "2024-05-13", with parts padded to two digits.
                If LCase(Left(WindowsRegistryDateFormat, 1)) = "d" Then
                    If frmMain.Chks(9).Checked Then
                        RtnStr = RYear & "-" & VB6.Format(wDtAr(0), "00") & "-" & VB6.Format(wDtAr(1), "00")  'Dayfirst
                    Else
                        RtnStr = RYear & "-" & VB6.Format(wDtAr(1), "00") & "-" & VB6.Format(wDtAr(0), "00") 'Monfirst
                    End If
                Else
                    If frmMain.Chks(9).Checked Then
                        RtnStr = RYear & "-" & VB6.Format(wDtAr(1), "00") & "-" & VB6.Format(wDtAr(0), "00")  'Dayfirst
                    Else
                        RtnStr = RYear & "-" & VB6.Format(wDtAr(0), "00") & "-" & VB6.Format(wDtAr(1), "00") 'Monfirst
                    End If
                End If

                If IsDate(pDt) Then
                    RYear = VB6.Format(Year(CDate(pDt)), "0000") & "-" & VB6.Format(Month(CDate(pDt)), "00") & "-" & VB6.Format(DateAndTime.Day(CDate(pDt)), "00")
                End If
            End If
NowExit:
            QBFixDate = RtnStr
        End If
    End Function  'QBFixDate

    ''' <summary>
    ''' Reports the outcome of adding an item: the exit path logs the result, the reason and the
    ''' current QBAPIV3Cl item indices.
    ''' </summary>
    Public Function AddItemToARObo(ByRef pItem As String, Optional ByRef pOrItemObj As Intuit.Ipp.Data.Item = Nothing, Optional ByRef pItemObj As Object = Nothing,
                                   Optional ByRef pItemType As Intuit.Ipp.Data.ItemTypeEnum = -1, Optional ByRef pAddToORCol As Boolean = False, Optional pNdx As Integer = -99999, Optional ByRef pCol As Collection = Nothing,
                                   Optional ByRef pOutReason As String = "") As Boolean
NowExit:
        fnDebug("Add Item To AR Exit " & AddItemToARObo & " " & pOutReason &
                " Item=" & pItem & " This Item Ndx=" & QBOAPIV3DT.QBAPIV3Cl.ThisItemNdx & " Item Xndx=" & QBOAPIV3DT.QBAPIV3Cl.ItemXndx, 5, False, True, True)
        ' The exit location is set after logging, so an error during the log call would not report
        ' this marker.
        WhereAT = "AITAR, exit   "
        Exit Function
ErrorHandlerNAS:
        Ern = Err.Number
        Erd = Err.Description
        pOutReason = "Add Item to AR err=" & Ern & " " & Erd & " " & WhereAT
        If MyTesting Then Stop : Resume
        ' Errors 438 (object does not support the property or method) and -2147220725 resume at
        ' the next statement, since the item has no OSS collection. Any other error prompts and
        ' leaves through NowExit.
        If Ern = 438 Or Ern = -2147220725 Then Resume Next         'item does not have OSS Collection
        pOutReason = "Error occurred attempting to add an item" & vbCrLf & pOutReason
        ErrorHandling.DoErrorsNoReturnStd(pOutReason, "CRITICAL" & vbTab & pOutReason,
               "Hit YES to continue, NO to terminate",
               MsgBoxStyle.YesNo, MsgBoxResult.No, False, False, True, 1, False)
        Resume NowExit

    End Function

End Module
