' Finds a customer's unpaid invoices for one incoming payment and decides how the payment is
' applied to them. Open invoices come either from a fresh query, optionally limited to a date
' window, or from the module-level TrnsNoAR arrays when these are already filled. A matching
' helper then applies the payment, by invoice number or by amount, with DoAutoApply as the
' fallback. Any amount left over is handled as a multi-payment or an overpayment. Each failure
' goes to an ErrorHandling prompt, and its answer in retB decides whether to stop, skip the record
' or continue; SkipSPLs and Doing record that outcome for later code.
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.Exception
Imports Intuit.Ipp.QueryFilter
Imports System.Web

Partial Module aTransImporterM
    ''' <summary>
    ''' Returns True only when control reaches GoPostRecord; every Exit Try and the Catch leave the
    ''' result False. pRefNo can be overwritten with the number of a payment created by auto-apply,
    ''' and pOutReason gathers the reasons for skips and errors.
    ''' </summary>
    Private Function RPGetInvoicesFromCust(ByRef pName As String, ByRef pAmt As String, ByRef pInvNoStr As String, ByRef pRefNo As String,
                                          Optional ByRef pOutReason As String = "") As Boolean
        Dim i As Integer
        Dim RetC As Boolean
        Dim BidDbl As Double
        Dim LIDbl As Double

        Dim HasProgress As Boolean
        Dim CustNameB As String
        Dim ARAcctB As String = ""
        Dim InvDone As Double
        Dim sMsg As String = ""
        Dim bMsg As String = ""

        Dim PayItemFullB As String
        Dim InvLineDesc As String

        Dim GOB As Integer
        Dim ErrMsg As String

        Dim LineMemoStr As String
        Dim cMatchingName As String


        Dim RPInvoiceNo As String
        Dim RPDocNum As String

        Dim PayItemAcct As String
        Dim strText As String

        Dim AmtDbl As Double

        Dim PassedName As String

        Dim ItemGrp As String
        Dim ItemGrpNdx As Short

        Dim Ndx As Short
        Dim ItemAmount As String

        Dim RPMethod As String
        Dim Ref As String
        Dim Acct As String
        Dim Dep As String, TxnDate As String
        Dim ndx1 As Short, ndx2 As Short
        Dim ShipMethod As String
        Dim ContinueB As Boolean
        Dim DoDups As Boolean
        Dim TransNo As String
        Dim MaxPayCnt As Short
        Dim MaxAddlPayments As Short
        Dim PassedPayNum As String
        Dim PayNum As String
        Dim DoMapB As Boolean
        Dim PassedDocNum As String
        Dim PayFullB As String
        Dim DocNumToUseB As Boolean

        Dim PaymentIsOkay As Boolean
        Dim FoundName As String
        Dim RPAmt As String
        Dim RPAmtDbl As Short

        Try
            Dim bGetSubs As Boolean
            Dim DoDesc As Boolean
            Dim DoDescOnly As Boolean
            Dim RPLineCnt As Short
            Dim CMInvString As String
            Dim CMARAmtDbl As Double
            ' Set by the matching helpers; when True, the payment already covered the smaller
            ' invoices, and only the amount left over still needs handling.
            Dim AllOfSmaller As Boolean
            Dim CMAR As String
            ' True once at least one qualifying invoice is collected, or when the invoice arrays
            ' were already filled; it picks between the matching path and the customer-not-found
            ' path.
            Dim FoundMatch As Boolean
            Dim DaysBack As String
            Dim ToDate As String
            Dim RPSubInfo As String

            fnDebug("RP Get Invoices From Cust enter " & pName & " amt=" & pAmt & " inv=" & pInvNoStr & " ref=" & pRefNo & " theRefNo=" & TheRefNo, 5, False, True, True)

            ' When thisPV is 7 or higher, Memo is empty and no memo-on-statement column is mapped,
            ' the line memo falls back to Desc.
            LineMemoStr = Memo
            If thisPV >= 7 Then
                If LineMemoStr = "" Then
                    If FormMain.cboCol(cboColsMemoOnStatementEn).Text = "" Then
                        LineMemoStr = Desc
                    End If
                End If
            End If

            ' A payment needs a customer name or a paying invoice number; with neither, the record
            ' is reported and the function returns False.
            If pName = "" Then
                If pInvNoStr = "" Then
                    Msg = "no customer nor paying invoice # specified rec=" & InCnt
                    ErrorHandling.DoErrorsNoReturn(Msg, ("ERROR" & vbTab & InCnt) & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, enErrType.QBWCErr, False, False, True, False, Nothing)
                    Exit Try
                End If

            End If


            DaysBack = ""
            ToDate = ""

            ' Limits the invoice query to a window ending at TheDate, using OLE Automation day
            ' numbers. For example, if TheDate is day 45000 and the field holds 30, DaysBack is
            ' day 44970. A non-numeric field or an invalid TheDate leaves both bounds empty.
            If FormMain.txtRPDaysBack.Text <> "" AndAlso IsNumeric(FormMain.txtRPDaysBack.Text) Then
                If IsDate(TheDate) Then
                    ToDate = TheDate
                    DaysBack = Date.FromOADate(CDate(TheDate).ToOADate - Val(FormMain.txtRPDaysBack.Text))
                End If

            End If

            ' AmtDbl starts at the full payment and is handed to the helpers. Later it is tested
            ' as the amount still left over.
            AmtDbl = PaymentAmtDbl
            ' The query runs only when no invoice numbers are loaded yet; otherwise the loaded
            ' arrays are used as they stand.
            If TrnsNoAR Is Nothing OrElse TrnsNoAR.Length = 0 OrElse TrnsNoAR(0) = "" Then
                ' Asks for not-paid invoices of pName within the optional date window and fills
                ' InvoiceCollection; a failed query leaves FoundMatch False.
                If aQBCom.InvoiceQuerySub(pName, "", True, "", "", True, DaysBack, ToDate, "", "", "", "", "", Nothing, True, 500, Nothing, "", False, True, InvoiceCollection, False, QBOAPIV3DT.QBCommonCL.enPaidStatus.psNotPaidOnly,
                                       Nothing, "", "", Nothing, Nothing, "TxnDate", False, "", False, pOutReason) Then

                    i = InvoiceCollection.Count
                    If (i <> 1) Then
                        i = i

                    End If

                    For Each InvoiceRet In InvoiceCollection
                        QBOAPIV3DT.QBAPIV3Cl.QBGetVal(InvoiceRet.Balance, BidDbl, False, False, False)
                        QBOAPIV3DT.QBAPIV3Cl.QBGetValRN(InvoiceRet.CustomerRef, CustNameB, False, False)

                        QBOAPIV3DT.QBAPIV3Cl.QBGetValRN(InvoiceRet.ARAccountRef, ARAcctB, False, False)

                        ' Only invoices with a positive balance whose customer name equals pName,
                        ' ignoring case, are collected. Other invoices in the result are skipped.
                        If BidDbl > 0 Then
                            If UCase(pName) = UCase(CustNameB) Then
                                ' Grows all five parallel arrays together in steps of ten, so they
                                ' share an index. For example, from Nothing with itrnNdx 0 they
                                ' get upper bound 10, and they grow again when itrnNdx reaches 10.
                                If TrnsNoAR Is Nothing OrElse itrnNdx >= UBound(TrnsNoAR) Then
                                    ReDim Preserve TrnsNoAR(itrnNdx + 10)
                                    ReDim Preserve TxnIDAR(itrnNdx + 10)
                                    ReDim Preserve TrnsBalAmtAR(itrnNdx + 10)
                                    ReDim Preserve TrnsXNdxAR(itrnNdx + 10)
                                    ReDim Preserve TrnsARAccntFromInvAR(itrnNdx + 10)
                                End If
                                ' The invoice's own AR account is recorded only when the invoice
                                ' has one and the first payment-AR-account checkbox is ticked.
                                If ARAcctB <> "" Then
                                    If FormMain.chkPaymentARAccnt(0).Checked Then
                                        TrnsARAccntFromInvAR(itrnNdx) = ARAcctB
                                    End If
                                End If
                                ' A failure reading DocNumber is only stored in Msg; the ID and
                                ' balance are still recorded for that index.
                                Try
                                    TrnsNoAR(itrnNdx) = InvoiceRet.DocNumber

                                Catch ex As Exception
                                    Msg = Err.Number & " " & ex.Message
                                End Try

                                TxnIDAR(itrnNdx) = InvoiceRet.Id
                                TrnsBalAmtAR(itrnNdx) = BidDbl
                                itrnNdx = itrnNdx + 1
                                FoundMatch = True
                            End If
                        End If

                    Next InvoiceRet
                End If

            Else
                FoundMatch = True

            End If


            If FoundMatch = True Then

                ' With itrnNdx still 0, no invoice is indexed, so the whole amount goes to
                ' auto-apply before any matching is tried.
                If itrnNdx = 0 Then
                    'no matching invoices found.- hopefully a oprepayment
                    If DoAutoApply(pName, True, Format(PaymentAmtDbl, FormatAmt), False, pInvNoStr, TheRefNo, "", "") Then
                        GoTo GoPostRecord
                    Else

                        Msg = "No Matching Unpaid Invoices Found, rec#=" & InCnt & ", Cust=" & pName

                        ' With this option the whole amount is added as one payment line instead
                        ' of prompting, and SkipSPLs is then set.
                        If FormMain.chkRPAAifErrHidden.Checked Then
                            WhereAT = "DRP, tttaa "
                            aQBCom.ReceivePaymentLineAddSub(IPPLineAR, ReceivePaymentAdd, "", "", "", UsePaymentARAccnt, "", AmtDbl, Format(AmtDbl, FormatAmt), "", True, "", "", "", False, pRefNo, Nothing, False, "", "", "", False, PaymentMethod, Accnt2, "", "", Nothing, True, pOutReason)
                            SkipSPLs = True
                        Else
                            ''cancel attempt to stop import here too
                            ErrorHandling.DoErrorsNoReturnCancelStop(Msg, ("ERROR" & vbTab & InCntWorkingOn & vbTab) & pAmt & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, enErrType.QBWCErr, False, False, True, False, Nothing)


                            ' retB 2 (Cancel) terminates and re-enables the form controls.
                            ' Otherwise, unless partial payments are allowed, Doing is cleared and
                            ' SkipSPLs is set. Both cases return False.
                            If retB = 2 Then
                                FormMain.lblMsg.Text = "Operation Terminate (RP393OD)"
                                frmMain.SetCtls(True)
                                Exit Try
                            Else
                                If FormMain.chkRPDoPartialPayments.Checked = False Then
                                    Doing = ""
                                    SkipSPLs = True
                                End If
                            End If
                            Exit Try
                        End If


                    End If
                End If
                ItemGrpNdx = 0

                ' The number of collected invoices bounds how many the matching helpers may pay.
                MaxPayCnt = itrnNdx
                'code to handle multiple payments on one invoice.
                If FormMain.optRPApplyByAmt.Checked = False Then
                    ' When apply-by-amount is not selected, invoices are matched by number.
                    ' Success posts directly.
                    If RPGetInvoiceFromCustInvoice(pName, pRefNo, pAmt, pInvNoStr, MaxPayCnt, ItemGrpNdx, AmtDbl, "~", CMInvString, CMARAmtDbl, AllOfSmaller, pOutReason) = True Then
                        GoTo GoPostRecord

                    Else
                        ' On a failed match only retB 6 (Yes) leads to the prompt below; any other
                        ' value ends the record.
                        If retB <> 6 Then
                            Exit Try
                        Else
                            Msg = " No Unpaid invoice #=" & pInvNoStr & " found for Customer=" & TheName & " amt=" & pAmt & " row=" & Row & vbNewLine & vbNewLine & "Click YES to process the invoices it could. No to Skip this Payment, Cancel to stop import"
                            ErrorHandling.DoErrorsNoReturnCancelStop(Msg, ("ERROR" & vbTab & Row) & vbTab & TheName & vbTab & Msg, "", MsgBoxStyle.YesNo, enErrType.NotSetDefault, False, False, True, False, Nothing)
                            i = i
                            ' After the prompt, 2 (Cancel) stops and 7 (No) skips with a reason.
                            ' Any other answer falls through to process whatever invoices were
                            ' matched.
                            If retB = 2 Then
                                Exit Try
                            ElseIf retB = 7 Then 'vbNo
                                pOutReason = pOutReason & " Skipping Transaction "

                                Exit Try
                            End If
                        End If
                    End If

                Else
                    If FormMain.optRPApplyByAmt.Checked = True Then
                        ' A failed by-amount match is not reported here; it falls through to the
                        ' processing below with AllOfSmaller and AmtDbl as the helper left them.
                        If RPGetInvoicesFromCustByAmt(pName, pRefNo, pInvNoStr, pAmt, MaxPayCnt, ItemGrpNdx, AmtDbl, "~", CMInvString, CMARAmtDbl, AllOfSmaller, pOutReason) = True Then
                            GoTo GoPostRecord
                        End If
                    End If

                End If

GoProcessInvoices:
                ' A cancel or skip flagged during matching ends the record before anything else is
                ' applied.
                If (retB = 2) Then
                    Exit Try
                ElseIf SkipSPLs Then
                    Exit Try
                Else
                    If AllOfSmaller = False Then

                        'any that are greater will be done inside this function
                        If DoAutoApply(pName, True, AmtDbl, False, pInvNoStr, TheRefNo, "", "") = True Then

                            ' When auto-apply fails, the record is reported, or with the hidden
                            ' auto-apply option added as a single line. The function then returns
                            ' False either way.
                            GoTo GoPostRecord
                        Else
                            Msg = "No Matching Unpaid Invoices were found for cust=" & pName & ", inv amt#=" & pAmt & ", rec#=" & InCnt
                            ' SaveNdx above 2 means earlier lines may already have been sent, so
                            ' the message warns of a partial update.
                            If SaveNdx > 2 Then
                                Msg = "*** PARTIAL UPDATE MAY HAVE BEEN DONE *** err on =" & CInt(SaveNdx) & " " & Msg
                            End If
                            If FormMain.chkRPAAifErrHidden.Checked Then
                                WhereAT = "DRPIFC, 5655"
                                aQBCom.ReceivePaymentLineAddSub(IPPLineAR, ReceivePaymentAdd, "", "", "", UsePaymentARAccnt, "", AmtDbl, Format(AmtDbl, FormatAmt), "", True, "", "", "", False, pRefNo, Nothing, False, "", "", "", False, PaymentMethod, Accnt2, "", "", Nothing, True, pOutReason)

                            Else
                                ErrorHandling.DoErrorsNoReturn(Msg, ("ERROR" & vbTab & InCnt) & vbTab & pAmt & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, enErrType.QBWCErr, False, False, True, False, Nothing)


                                If retB = 2 Then
                                    FormMain.lblMsg.Text = "Operation Terminated (RP3939)"
                                    FormMain.SetCtls(True)
                                    Exit Try
                                Else
                                    If FormMain.chkRPDoPartialPayments.Checked = False Then
                                        Doing = ""
                                        SkipSPLs = True
                                    End If
                                End If
                            End If
                            Exit Try

                        End If
                    Else
                        ' The payment total becomes the sum applied so far, rounded to cents:
                        ' 100.456 becomes 100.46.
                        ReceivePaymentAdd.TotalAmt = Math.Round(RPTotalSoFarDbl, 2)

                        ' A leftover of one cent or less counts as fully applied and falls through
                        ' to GoPostRecord; for example, 0.005 is ignored.
                        If Math.Abs(AmtDbl) > 0.01 Then
                            If FormMain.chkRPMulti.Checked Then
                                'old code which AUTOMAGICALLY did the pya payment
                                If aQBCom.ReceivePaymentAddSub(ReceivePaymentAdd, pName, "", TheDate, TheRefNo, AmtDbl, "", PaymentMethod, LineMemoStr, Accnt2, "", True, "", "", UsePaymentARAccnt, "", Nothing, "", "", False, "", False, True, True, True, True, False, "", "", Date.MinValue, False, "", False, "") Then
                                    GoTo GoPostRecord
                                Else
                                    Msg = "There payment amount was more than the invoices found and an auto apply failed" & vbNewLine & "Amount Left Over=" & Format(AmtDbl, "$#,##0.00") & " Rec#=" & InCntWorkingOn & ", Cust=" & TheName & ", RefNo=" & TheRefNo
                                    ErrorHandling.DoErrorsNoReturnStdCancel(Msg, "WARNING", "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, enErrType.QBWCErr, False, False, True, 1, False, Nothing)
                                    If retB = 2 Then
                                        FormMain.lblMsg.Text = "Import Aborted (DRP2743)"
                                        Exit Try
                                    Else
                                        GoTo GoPostRecord
                                    End If
                                End If

                            Else
                                ' For an overpayment the total is reset to the full typed amount,
                                ' so it covers more than the invoice lines applied.
                                If FormMain.chkRPDoOverpayment.Checked Then
                                    i = i

                                    ReceivePaymentAdd.TotalAmt = Math.Round(Val(pAmt), 2)

                                    GoTo GoPostRecord
                                Else
                                    Msg = "There payment amount was more than the invoices found and " & FormMain.chkRPDoOverpayment.Text & " on Payment Settings tab was NOT checked" & vbNewLine & "Amount Left Over=" & Format(AmtDbl, "$#,##0.00") & " Rec#=" & InCntWorkingOn & ", Cust=" & TheName & ", RefNo=" & TheRefNo
                                    ErrorHandling.DoErrorsNoReturnStdCancel(Msg, TheRefNo, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, enErrType.QBWCErr, False, False, True, 1, False, Nothing)
                                    ' Only Cancel (2) aborts; any other answer still posts the
                                    ' record and returns True.
                                    If retB = 2 Then
                                        FormMain.lblMsg.Text = "Import Aborted (DRP2743)"
                                        Exit Try
                                    Else
                                        GoTo GoPostRecord
                                    End If
                                End If
                            End If
                        End If


                    End If
                End If

            Else

                ' Reached when the query failed or no unpaid invoice of this customer matched; the
                ' message becomes the outcome reason.
                Msg = "No Matching Customer or Invoices found for this customer, Cust=" & pName & ", inv=" & pInvNoStr & ", amt=" & pAmt & ", rec#=" & InCnt
                pOutReason = Msg
                ' A successful auto-apply counts in TheCountsAR(4) and is logged from
                ' ReceivePaymentRet. Its document number replaces pRefNo when it is not empty.
                If DoAutoApply(pName, True, Format(PaymentAmtDbl, FormatAmt), False, pInvNoStr, TheRefNo, "", "") = True Then

                    TheCountsAR(4) = TheCountsAR(4) + 1
                    Dim oTxnID As String
                    Dim oName As String, oDate As String, oAmt As String
                    QBOAPIV3DT.QBAPIV3Cl.QBGetVal(ReceivePaymentRet.DocNumber, RPSubInfo, False, False, False)
                    If RPSubInfo <> "" Then pRefNo = RPSubInfo 'trust new # better than typed in one 
                    oName = ReceivePaymentRet.CustomerRef.name
                    oDate = ReceivePaymentRet.TxnDate
                    oAmt = ReceivePaymentRet.TotalAmt
                    oTxnID = ReceivePaymentRet.Id

                    bMsg = "Trans (ReceivePayment) Added RefNo=" & RPSubInfo & ", Name=" & oName & " Amt=" & oAmt
                    ' Tab-separated log row; the five extra tabs put the TxnID label and value in
                    ' later columns.
                    sMsg = "INFO" & vbTab & InCntWorkingOn & vbTab & RPSubInfo & vbTab & bMsg & New String(vbTab, 5) & "TxnID=" & vbTab & oTxnID

                    ErrorHandling.WriteLog(sMsg, False, False, oName, oAmt, RPSubInfo, "Receive Payment", oDate, "", "added")

                Else

                    If retB = 2 Then Exit Try
                    If FormMain.chkRPAAifErrHidden.Checked Then
                        WhereAT = "DRPIFC, 2221111 "
                        ' Here the line is built from the typed pAmt string instead of AmtDbl.
                        ' SkipSPLs is set whether or not the add succeeds, unless retB is 2.
                        If aQBCom.ReceivePaymentLineAddSub(IPPLineAR, ReceivePaymentAdd, "", "", "", UsePaymentARAccnt, "", pAmt, pAmt, "", True, "", "", "", False, pRefNo, Nothing, False, "", "", "", False, PaymentMethod, Accnt2, "", "", Nothing, True, pOutReason) = False Then
                            If retB = 2 Then Exit Try
                        End If
                        SkipSPLs = True
                    Else
                        ErrorHandling.DoErrorsNoReturn(Msg, ("ERROR" & vbTab & InCnt) & vbTab & pAmt & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, enErrType.QBWCErr, False, False, True, False, Nothing)

                        If retB = 2 Then
                            FormMain.lblMsg.Text = "Operation Terminated (RP003E)"
                            FormMain.SetCtls(True)
                            Exit Try
                        Else
                            ' Unlike the earlier error branches, SkipSPLs is set here even when
                            ' partial payments are allowed; only the clearing of Doing depends on
                            ' that setting.
                            If FormMain.chkRPDoPartialPayments.Checked = False Then
                                Doing = ""
                            End If
                            SkipSPLs = True
                            Exit Try
                        End If
                    End If
                End If
            End If
' The only point that sets a True result; every successful path jumps or falls through to here.
GoPostRecord:
            RPGetInvoicesFromCust = True


        Catch ex As Exception
            ' Builds the reason from the error number, the message and any inner exception
            ' message. The result stays False.
            pOutReason = "Get Invoices from Cust Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If
            If MyTesting Then Stop
            ErrorHandling.DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, enErrType.QBWCErr, False, False, True, False, Nothing)

        End Try

        ' Logs the final result and reason at level 5 on every exit path, including after an
        ' exception.
        fnDebug("RP Get Invoices From Cust Exit " & RPGetInvoicesFromCust & " " & pOutReason, 5, False, True, True)
        Return RPGetInvoicesFromCust

    End Function

End Module
