' Records one customer payment row in a QuickBooks Online payment being built, choosing how to
' apply it from the form's options and the row's values. DoReceivePayments reads the deposit
' account and credit memo amount from the input columns, deducts credits, then either posts by a
' given transaction ID, lets a helper apply it, or looks up the customer's open invoices and
' matches the amount against their balances. It works through shared module state:
' ReceivePaymentAdd is the payment under construction, ReceivePaymentRet the saved result, and
' RPTotalSoFarDbl a running total of amounts applied. Prompts report their choice through the
' shared retB, and a value of 2 is treated as cancel. Every successful path ends at ReleaseOBJ,
' which passes a saved payment on to AddToPay2Dep.
Imports System.Math
Imports QBOAPIV3DT

Partial Module aTransImporterM

#Region "Do Bills and Bill Payments"

#Region "Do Receive Payments"

    ''' <summary>
    ''' Returns True when the row was handled, including amounts under one cent, which add nothing.
    ''' pOutReason is cleared on entry and carries the failure text back. pAutoApply values other
    ''' than "BYTXNID" and "False" send the row to the apply-by-invoice branch below.
    ''' </summary>
    Function DoReceivePayments(ByRef pName As String, ByRef pAmt As String, ByRef pInvRefNo As String, ByRef pTrnsDate As String,
          Optional ByRef pAppliedTxnID As String = "", Optional ByRef pAutoApply As String = "BYTXNID",
            Optional ByRef pRefNo As String = "", Optional ByRef pMemo As String = "",
            Optional ByRef pOutReason As String = "") As Boolean

        Dim RetOK As Boolean
        Dim FndAR As Boolean
        Dim iNdx As Short = 0
        Dim AccntNo As String = ""
        Dim CurrencyID As String = ""
        Dim inpAmt As Double = 0
        Dim DidCredits As Double = 0
        Dim PayMemo As String = pMemo
        Dim CredUsed As Double = 0
        Dim CrMemoAmt As Double = 0
        Dim CustNameUCase As String = ""
        Dim ItemCollection As Collection = Nothing
        Dim PayOutCome As String = ""
        Dim TxnAmt As Double = 0
        Dim GotARTotalAmt As Double = 0
        Dim jNdx As Short = 0
        Dim CustName As String = pName
        pOutReason = ""

        Try
            If MyTesting = True Then
            End If
            fnDebug("Do Receive Payment Entered name=" & pName & " amt=" & pAmt & " inv=" & pInvRefNo & " auto=" & pAutoApply, 5, False, True, True)

            ' A failure to set up the payment accounts stops the row only when the prompt returned
            ' 2; otherwise processing continues.
            If DoReceivePaymentAccounts(pOutReason) = False Then
                If retB = 2 Then GoTo ReleaseOBJ
            End If

            ' Cleared so that ReleaseOBJ only hands AddToPay2Dep a payment saved during this call.
            ReceivePaymentRet = Nothing

            ' Reads the DepositTo column into AccntNo. A non-blank value replaces Accnt2, the
            ' deposit account passed to the line-add calls below.
            GetIfThereEither(AccntNo, fncolumn.DepositTo, False, Nothing, Nothing, False, False, "", 0,
                                    True, -4, "", "")
            If AccntNo <> "" Then Accnt2 = AccntNo

            CustNameUCase = UCase(CustName)
            CredUsed = 0
            CrMemoAmt = 0
            ' When thisPV is 7 or more, no memo was passed and no memo column is selected, Desc
            ' becomes the payment memo.
            If thisPV >= 7 Then
                If PayMemo = "" AndAlso FormMain.cboCol(cboColsMsgMemoEn).Text = "" Then
                    PayMemo = Desc
                End If
            End If

            inpAmt = FixVal(pAmt, False, True)

            ' Amounts under one cent count as success but post nothing, e.g. "0.004" gives 0.004
            ' and returns True straight away.
            If Abs(inpAmt) < 0.01 Then
                RetOK = True
                GoTo ReleaseOBJ
            End If

            ' AccntNo is reused to read the credit memo amount column.
            GetIfThereEither(AccntNo, fncolumn.CreditMemoAMT, False, Nothing, Nothing, False, False,
                                    "", 0, True, -4, "", "")
            CrMemoAmt = FixVal(AccntNo, False, True)
            If CrMemoAmt <> 0 Then

                ' Result 7 from the credit memo step ends the row as a success, and result 2 ends
                ' it as a failure.
                If DoPaymentByCreditMemo(TheName, CrMemoAmt, ReceivePaymentAdd, CredUsed, True, "") = False Then
                    If retB = 2 Then GoTo ReleaseOBJ
                    If retB = 7 Then RetOK = True : GoTo ReleaseOBJ
                End If
                ' With the first credit option checked, the credit is taken off the cash amount,
                ' e.g. a 500.00 payment with a 100.00 credit memo leaves inpAmt at 400.
                If FormMain.lstPaymentCreditOptions.GetItemChecked(0) = True Then
                    inpAmt = inpAmt - CrMemoAmt
                End If
            End If

            ' PaymentAmtDbl keeps the net amount and later becomes the payment total after a
            ' partial application.
            PaymentAmtDbl = inpAmt

            InvNoStr = pInvRefNo
            PayAmtStr = FixAmt(pAmt, False, True)

            D = RPTotalSoFarDbl
            D = PaymentAmtDbl
            ' A known transaction ID skips all matching and posts the whole amount against that ID
            ' with "BYTXNID". The running total is added to first and reset at ByTxnIDDone
            ' whatever the result.
            If pAppliedTxnID <> "" Then
                RPTotalSoFarDbl = RPTotalSoFarDbl + inpAmt
                ' A negative amount is reported, but posting still goes ahead unless the prompt
                ' returned 2.
                If inpAmt < 0 Then
                    Msg = "Payment Amounts cannot be negative - perhaps you should be applying by transaction, " _
                               & " Rec#=" & InCntWorkingOn & ", Amt = " & pAmt
                    DoErrorsNoReturnCancelStop(Msg, "ERROR" & ControlChars.Tab & InCntWorkingOn & ControlChars.Tab & ControlChars.Tab & Msg, _
                                                "Hit YES to continue, NO to terminate, Cancel to cancel operation",
                            vbYesNo, 7, False, False, True, False, Nothing)

                    If retB = 2 Then
                        GoTo ReleaseOBJ
                    End If
                End If

                If aQBCom.ReceivePaymentAddSub(ReceivePaymentAdd, CustName, "", TheDate, pRefNo, pAmt, "",
                                           PaymentMethod, PayMemo, AccntDepositTo, "", "BYTXNID", pAppliedTxnID, "", UsePaymentARAccnt, "",
                                            ReceivePaymentRet, "", "", True, "", True, True, True, True, False, False, "", "", System.DateTime.MinValue, False, "", False, pOutReason) = False Then
                    ' If the add fails and the prompt did not return 2, the row ends at
                    ' ByTxnIDDone. If it returned 2, ReleasesOBJ resets the total and falls into
                    ' ReleaseOBJ. RetOK stays False either way.
                    If retB <> 2 Then GoTo ByTxnIDDone
                    GoTo ReleasesOBJ
                End If

                RetOK = True
ByTxnIDDone:
                RPTotalSoFarDbl = 0
                GoTo ReleaseOBJ
            End If

            ' Branches are tested in order, so the first matching option decides how the row is
            ' applied. Only the invoice-number branch can lead on to the invoice lookup at
            ' NoCreditsUsed.
            If FormMain.optRPApplyByAmt.Checked = True Then
                iNdx = iNdx
                If RPGetInvoicesFromCust(CustName, pAmt, InvNoStr, pRefNo, pOutReason) = False Then GoTo ReleaseOBJ
            ElseIf FormMain.optRPApplyAuto.Checked = True OrElse FormMain.optRPApplyNot.Checked = True OrElse (pAutoApply <> "BYTXNID" AndAlso pAutoApply <> "False") Then 'For just Apply By Invoice
                RPTotalSoFarDbl = RPTotalSoFarDbl + inpAmt 'for error checking
                iLineCntThisOrder = iLineCntThisOrder + 1

                AccntNo = pTrnsDate
                If AccntNo = "" Then AccntNo = TheDate

                Dim IsFirstPass As Boolean
                Dim AddToExisting As Boolean
                ' With combine-rows checked, the row joins the payment already being built if
                ' there is one. Otherwise each row starts a new payment as a first pass.
                If FormMain.chkRPCombineRowsInto1.Checked = True Then
                    AddToExisting = (ReceivePaymentAdd IsNot Nothing)
                    IsFirstPass = False
                Else
                    AddToExisting = False
                    IsFirstPass = True
                End If
                ' CurrencyID is reused to carry the apply flag: "TRUE", or "False" when apply-not
                ' is selected.
                CurrencyID = "TRUE" : If FormMain.optRPApplyNot.Checked = True Then CurrencyID = "False"

                ' A failed add is reported with the customer, reference and record number. The row
                ' ends as a failure only when the prompt returned 2; otherwise it is still counted
                ' as done.
                If aQBCom.ReceivePaymentAddSub(ReceivePaymentAdd, CustName, "", AccntNo, pRefNo, pAmt, "",
                                            PaymentMethod, PayMemo, AccntDepositTo, "", CurrencyID, "", "", UsePaymentARAccnt, "",
                                            ReceivePaymentRet, "", "", False, "", IsFirstPass, True, True, True, False, AddToExisting, "", "", System.DateTime.MinValue, False, "", False, pOutReason) = False Then

                    pOutReason = "Failed to add payment for customer=" & CustName & " RefNo=" & TheRefNo & ControlChars.Tab & " record#=" & InCntWorkingOn & " " & pOutReason
                    DoErrorsNoReturnCancel(pOutReason, "ERROR" & ControlChars.Tab & InCntWorkingOn & ControlChars.Tab & CustName & ControlChars.Tab & pOutReason, _
                                                "Hit YES to continue, NO to terminate, Cancel to cancel operation",
                                vbYesNo, 7, False, False, True, Nothing)

                    If retB = 2 Then GoTo ReleaseOBJ
                End If

                RetOK = True
                GoTo ReleaseOBJ

            ElseIf FormMain.optRPApplyAutoBySPL.Checked = True Then

                ' Apply-by-SPL adds one line with no invoice ID. A negative amount is reported and
                ' ends the row as a failure whatever answer was given.
                RPTotalSoFarDbl = RPTotalSoFarDbl + inpAmt 'for error checking
                If inpAmt < 0 Then
                    Msg = "Payment Amounts cannot be negative - perhaps you should be applying by transaction, " _
                               & " Rec#=" & InCntWorkingOn & ", Amt = " & pAmt
                    DoErrorsNoReturn(Msg, "ERROR" & ControlChars.Tab & InCntWorkingOn & ControlChars.Tab & ControlChars.Tab & Msg, "Hit YES to continue, NO to terminate",
                                vbYesNo, 7, False, False, True, False, Nothing)

                    GoTo ReleaseOBJ
                End If

                WhereAT = "DRP, AUTO 1111 "
                If aQBCom.ReceivePaymentLineAddSub(IPPLineAR, ReceivePaymentAdd, "", "", "", UsePaymentARAccnt, "",
                        pAmt, pAmt, "", True, "", PayMemo, "", False, pRefNo, Nothing, False, "",
                        "", "", False, PaymentMethod, Accnt2, "",
                         "", Nothing, True, pOutReason) = False Then
                    If retB = 2 Then GoTo ReleaseOBJ
                End If
            ElseIf InvNoStr <> "" Then
                ' A non-numeric invoice number without alpha or forced lookup is handled by the
                ' hidden options: customer invoice lookup, a single line with SkipSPLs set, or
                ' invoice matching as PayOutCome "1".
                If IsNumeric(pInvRefNo) = False AndAlso FormMain.chkRPAutoLUAlpha.Checked = False AndAlso FormMain.chkRPForceInvLU.Checked = False Then
                    If FormMain.optCustLookUPHidden.Checked = True Then
                        If RPGetInvoicesFromCust(CustName, pAmt, pInvRefNo, pRefNo, pOutReason) = False Then GoTo ReleaseOBJ
                    ElseIf FormMain.optDoAutoApplyHidden.Checked = True Then
                        SkipSPLs = True
                        Doing = ""
                        RPTotalSoFarDbl = RPTotalSoFarDbl + inpAmt 'for error checking
                        WhereAT = "DRP, AUTO 2222 "
                        If aQBCom.ReceivePaymentLineAddSub(IPPLineAR, ReceivePaymentAdd, CustName, "", pTrnsDate, UsePaymentARAccnt, "",
                                        pAmt, pAmt, "", True, "", PayMemo, "", False, pRefNo, Nothing, False, "",
                                        "", "", False, PaymentMethod, Accnt2, "",
                                         "", Nothing, True, pOutReason) = False Then
                            GoTo ReleaseOBJ
                        Else

                        End If
                    Else
                        RPTotalSoFarDbl = RPTotalSoFarDbl + inpAmt 'for error checking
                        PayOutCome = "1" 'Auto Mode - apply by amount
                        GoTo NoCreditsUsed
                    End If
                ElseIf FormMain.chkRPForceInvLU.Checked = True OrElse FormMain.chkRPAutoLUAlpha.Checked = True OrElse IsNumeric(pInvRefNo) = True Then
                    D = FixVal(pAmt, False, True)
                    PaymentLinesTotalAmtDbl = PaymentLinesTotalAmtDbl + D
                    PayOutCome = "2"  'We are going to match by an invoice anyway w/o asking.
                    GoTo NoCreditsUsed
                Else
                    If RPGetInvoicesFromCust(CustName, pAmt, pInvRefNo, pRefNo, pOutReason) = False Then GoTo ReleaseOBJ
                End If
            ElseIf FormMain.optRPApplyNot.Checked = True Then
                iNdx = iNdx
                If aQBCom.ReceivePaymentLineAddSub(IPPLineAR, ReceivePaymentAdd, CustName, "", pTrnsDate, UsePaymentARAccnt, "",
                               pAmt, pAmt, "", True, "", PayMemo, "", False, pRefNo, Nothing, False, "",
                                "", "", False, PaymentMethod, Accnt2, "",
                                 "", Nothing, False, pOutReason) = False Then
                    If retB = 2 Then GoTo ReleaseOBJ
                    GoTo ReleaseOBJ
                End If
                ' The running total is set to this row's amount, converted from the string, rather
                ' than added to.
                RPTotalSoFarDbl = pAmt
            ElseIf InvNoStr = "" AndAlso FormMain.optRPApplyByTrans.Checked = True Then 'If the Inv # is blank, we just add payment

                pOutReason = FormMain.optRPApplyByTrans.Text & " checked but invoice number is blank name=" & TheName & " RefNo=" & TheRefNo & " Record#=" & InCntWorkingOn
                FormMain.lblMsg.Text = pOutReason
                ' With a blank invoice number under apply-by-transaction, the row is reported and
                ' skipped unless payments without an invoice are allowed. A prompt result of 2
                ' also sets bStop.
                If FormMain.chkRPDoPaymentIfNoInvoice.Checked = False Then
                    DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & ControlChars.Tab & InCntWorkingOn & ControlChars.Tab & TheName & ControlChars.Tab & pOutReason, _
                                                "Hit YES to continue, NO to terminate, Cancel to cancel operation",
                                        vbYesNo, 7, False, False, True, False, Nothing)
                    If retB = 2 Then
                        bStop = True
                        GoTo ReleaseOBJ
                    End If
                    GoTo ReleaseOBJ
                End If
                RPTotalSoFarDbl = RPTotalSoFarDbl + inpAmt 'for error checking

                WriteLog("INFO" & ControlChars.Tab & InCntWorkingOn & ControlChars.Tab & TheRefNo & ControlChars.Tab & pOutReason, False, False, "", "", "", "", "", "", "added")
                ' When a payment is already under construction, the row goes straight to credit
                ' handling. Otherwise a new payment header is created, with the memo column used
                ' if no memo was given.
                If ReceivePaymentAdd IsNot Nothing Then GoTo ApplyCredits
                If PayMemo = "" Then
                    GetIfThereEither(PayMemo, fncolumn.Memo, False, Nothing, Nothing, False, B4,
                                            "", 0, True, -4, "", "")
                End If
                If aQBCom.ReceivePaymentAddSub(ReceivePaymentAdd, CustName, "", pTrnsDate, pRefNo, pAmt, "",
                                           "", PayMemo, Accnt2, "", "BYTXNID", "", "", UsePaymentARAccnt, "", Nothing, "", "", False, "", False, True, True, True, False, False, "", "", System.DateTime.MinValue, False, "", False, pOutReason) = False Then
                    GoTo ReleaseOBJ
                End If
            Else
                iNdx = iNdx
            End If

ApplyCredits:
            ' A positive credit memo is applied against the payment before the row is counted as
            ' successful.
            If CrMemoAmt > 0 Then
                DoPaymentByCreditMemo(TheName, inpAmt, ReceivePaymentAdd, CredUsed, False, pOutReason)
                If FormMain.lstPaymentCreditOptions.GetItemChecked(0) = False Then
                    D = ReceivePaymentAdd.TotalAmt
                    D = Round(D + CrMemoAmt, 2)
                    AccntNo = Format(D, "0.00")
                Else
                    iNdx = iNdx
                End If
            End If

            If ReceivePaymentAdd IsNot Nothing Then
                If ReceivePaymentAdd.TotalAmtSpecified = True Then
                    If ReceivePaymentAdd.TotalAmt > 0 Then
                    End If
                End If
            End If
            RetOK = True
            GoTo ReleaseOBJ

ReleasesOBJ:
            RPTotalSoFarDbl = 0

ReleaseOBJ:
            ' Reached by every exit path. Only a successful call that produced a saved payment is
            ' passed to AddToPay2Dep, and a failure there does not change the result.
            If RetOK = True AndAlso ReceivePaymentRet IsNot Nothing Then
                If AddToPay2Dep(ReceivePaymentRet, pOutReason) = False Then
                    iNdx = iNdx
                End If
            End If
            fnDebug("Do Receive Payment Exit " & RetOK, 5, False, True, True)
            Return RetOK

' Reached only by GoTo, after PayOutCome was set to "1" or "2". The customer's invoices are
' fetched and the payment is matched against their open balances.
NoCreditsUsed:
            InvNoStr = pInvRefNo
            GotARTotalAmt = 0
            ' Commas are removed before Val, e.g. "1,250.50" gives 1250.5. TxnAmt then tracks the
            ' amount still to apply.
            TxnAmt = Val(Replace(pAmt, ",", ""))
            'See if customer has invoices
            If aQBCom.InvoiceQuerySub(CustName, InvNoStr, True, "", "", True, "", "", "", "", "", "", "", Nothing, True,
                                    500, Nothing, "", False, True, ItemCollection, False, _
                                QBCommonCL.enPaidStatus.NotSet, Nothing, "", "", Nothing, Nothing, "TxnDate", False, "", False, pOutReason) = True Then

                InvoiceCollection = ItemCollection

                itrnNdx = 0 ' 0 based

                ' The arrays restart at six slots and are grown as open invoices are found.
                ' itrnNdx counts the open invoices kept.
                ReDim TrnsNoAR(5), TrnsIDAR(5), TrnsBalAmtAR(5), TrnsDateAR(5), TrnsXNdxAR(5), TrnsARAccntFromInvAR(5)
                Dim InvNoArrayCnt As Short
                InvNoArrayCnt = InvoiceCollection.Count

                For Each InvoiceRet In InvoiceCollection
                    'only add invoices with balances
                    Dim InvBalAmt As Double = 0
                    QBAPIV3Cl.QBGetVal(InvoiceRet.Balance, InvBalAmt, False, False, False)
                    QBAPIV3Cl.QBGetValFN(InvoiceRet.CustomerRef, AccntNo, False, False)
                    ' With the second pro setting checked, CustName takes each invoice's customer
                    ' ref, and the name check below is bypassed.
                    If FormMain.lstOptSettingsPro.GetItemChecked(1) = True Then
                        CustName = AccntNo
                    End If

                    ' Only invoices with a positive balance are kept, so fully paid invoices and
                    ' credits never take part in matching.
                    If InvBalAmt > 0 AndAlso ((UCase(CustName) = CustNameUCase) Or FormMain.lstOptSettingsPro.GetItemChecked(1) = True) Then

                        If itrnNdx >= UBound(TrnsNoAR) Then
                            ReDim Preserve TrnsNoAR(itrnNdx + 10)
                        End If
                        ReDim Preserve TxnIDAR(itrnNdx + 10)
                        ReDim Preserve dTrnsAmtAR(itrnNdx + 10)
                        ReDim Preserve TrnsARAccntFromInvAR(itrnNdx + 10)
                        ReDim Preserve TrnsBalAmtAR(itrnNdx + 10)

                        TrnsNoAR(itrnNdx) = InvoiceRet.DocNumber
                        QBAPIV3Cl.QBGetValFN(InvoiceRet.ARAccountRef, TrnsARAccntFromInvAR(itrnNdx), False, False)

                        ' When the eighth AR check box is checked, commas are removed from the
                        ' invoice numbers.
                        If ChksARs(7).Checked = True Then
                            TrnsNoAR(itrnNdx) = Replace(TrnsNoAR(itrnNdx), ",", "")
                        End If
                        TxnIDAR(itrnNdx) = InvoiceRet.Id
                        dTrnsAmtAR(itrnNdx) = InvBalAmt
                        GotARTotalAmt = GotARTotalAmt + InvBalAmt

                        itrnNdx = itrnNdx + 1
                    End If
                Next

                ' With no open invoices, the hidden auto-apply option adds one line with no
                ' invoice ID. Otherwise the user is asked, and anything but cancel moves on to
                ' ARAppliedNow.
                If itrnNdx = 0 Then
                    Msg = "Receive Payment - No unpaid invoices found for Customer=" & CustName & ", amount=" & pAmt & ", record#=" & InCntWorkingOn

                    If FormMain.chkRPAAHidden.Checked = True Then
                        WhereAT = "DRP, 333 "
                        If aQBCom.ReceivePaymentLineAddSub(IPPLineAR, ReceivePaymentAdd, CustName, "", pTrnsDate, UsePaymentARAccnt, "",
                                        pAmt, pAmt, "", True, "", PayMemo, "", False, pRefNo, Nothing, False, "",
                                        "", "", False, PaymentMethod, Accnt2, "",
                                        "", Nothing, True, pOutReason) = False Then
                            GoTo ReleaseOBJ
                        End If
                        GoTo ARAppliedNow
                    End If

                    DoErrorsNoReturnStdCancel(Msg, "Error" & ControlChars.Tab & InCntWorkingOn & ControlChars.Tab & pAmt & ControlChars.Tab & Msg,
                                      "Hit YES to continue, NO to terminate, Cancel to cancel operation",
                                      vbYesNoCancel, 7, False, False, True, 1, False, Nothing)

                    If retB = 2 Then
                        FormMain.lblMsg.Text = "Operation Canceled (DRP00648)"
                        GoTo ReleaseOBJ
                    End If
                    SkipSPLs = True ' JIC
                    GoTo ARAppliedNow
                End If

                ' A blank customer name with the second pro setting and more than one open invoice
                ' makes the match ambiguous. The row is reported and ends unposted.
                If pName = "" AndAlso FormMain.lstOptSettingsPro.GetItemChecked(1) = True AndAlso itrnNdx > 1 Then

                    Msg = "Receive Payment More than 1 invoice found for invoice ref # " & pInvRefNo & ", Rec#=" & InCntWorkingOn

                    DoErrorsNoReturnStdCancel(Msg, "ERROR" & ControlChars.Tab & InCntWorkingOn & ControlChars.Tab & pAmt & ControlChars.Tab & Msg, _
                                            "Hit YES to continue, NO to terminate, Cancel to cancel operation",
                                             vbYesNoCancel, 7, False, False, True, 1, False, Nothing)

                    If retB = 2 Then
                        FormMain.lblMsg.Text = "Operation Canceled (DRP00748)"
                        GoTo ReleaseOBJ
                    End If
                    SkipSPLs = True ' JIC
                    GoTo ReleaseOBJ
                End If

                ' Looks for an invoice whose balance equals the payment exactly. Invoices already
                ' used carry a "~" prefix on their ID and are skipped. For example, a payment of
                ' 150 against balances 100, 150 and 200 is applied to the second invoice, leaving
                ' TxnAmt at 0.
                For jNdx = 0 To itrnNdx - 1
                    'Apply to an invoice whose balance matches the payment amount

                    If TxnAmt = dTrnsAmtAR(jNdx) AndAlso dTrnsAmtAR(jNdx) <> 0 AndAlso Left(TxnIDAR(jNdx), 1) <> "~" Then

                        WhereAT = "DRP, 555 "
                        If aQBCom.ReceivePaymentLineAddSub(IPPLineAR, ReceivePaymentAdd, CustName, "", pTrnsDate, UsePaymentARAccnt, "",
                                       Format(TxnAmt, FormatAmt), Format(TxnAmt, FormatAmt), "", True, "", PayMemo, "", False, pRefNo, Nothing, False, Format(dTrnsAmtAR(jNdx), FormatAmt),
                                        "", "", False, PaymentMethod, Accnt2, "",
                                         TxnIDAR(jNdx), Nothing, False, pOutReason) = False Then
                            GoTo ReleaseOBJ
                        End If
                        FndAR = True
                        RPTotalSoFarDbl = RPTotalSoFarDbl + dTrnsAmtAR(jNdx)
                        TxnAmt = TxnAmt - dTrnsAmtAR(jNdx)
                        ' The invoice is marked used and its balance is zeroed, so later rows in
                        ' this run cannot match it again.
                        TxnIDAR(jNdx) = "~" & TxnIDAR(jNdx)
                        dTrnsAmtAR(jNdx) = 0
                        Exit For
                    End If
                Next jNdx

                If FndAR = True Then
                    ' After an exact match, the remaining difference is passed to
                    ' DoReceivePayemtCheck4Diff. A False result ends the row.
                    If Not DoReceivePayemtCheck4Diff(pAmt, pTrnsDate, TxnAmt, CustName, inpAmt, DidCredits, FndAR, pRefNo, PayMemo,
                                           pOutReason) Then

                        GoTo ReleaseOBJ
                    End If
                End If

                'Now we applied as many by amount as we can, so this is a partial payment

                If Abs(TxnAmt) > 0.01 AndAlso FormMain.chkRPDoPartialPayments.Checked = False Then
                    ' When partial payments are not checked, any remainder goes to the first open
                    ' invoice, capped at its balance. For example, a remainder of 120 against a
                    ' balance of 100 applies 100, and a remainder of 80 applies 80.
                    If TxnAmt > dTrnsAmtAR(0) Then
                        D = dTrnsAmtAR(0)
                    Else
                        D = TxnAmt
                    End If
                    WhereAT = "DRP, 777 "
                    If aQBCom.ReceivePaymentLineAddSub(IPPLineAR, ReceivePaymentAdd, CustName, "", pTrnsDate, UsePaymentARAccnt, "",
                                      Format(D, FormatAmt), Format(D, FormatAmt), "", True, "", PayMemo, "", False, pRefNo, Nothing, False, "",
                                       "", "", False, PaymentMethod, Accnt2, "",
                                        TxnIDAR(0), Nothing, False, pOutReason) = False Then
                        GoTo ReleaseOBJ
                    End If

                    TxnIDAR(0) = "~" & TxnIDAR(0)
                    RPTotalSoFarDbl = RPTotalSoFarDbl + D
                    TxnAmt = TxnAmt - D

                    ' The payment total is set to the net amount, PaymentAmtDbl, rather than the
                    ' sum of the lines.
                    ReceivePaymentAdd.TotalAmt = PaymentAmtDbl
                    dTrnsAmtAR(0) = 0
                    RetOK = True
                    FndAR = True

                    GoTo ARAppliedNow
                End If

                If FndAR = False Then

                    ' When nothing matched exactly, DoReceivePaymentsNotFnd1 decides how to post
                    ' the amount. Its failure stops the row only when the prompt returned 2.
                    If Not DoReceivePaymentsNotFnd1(pAmt, pRefNo, pTrnsDate, FndAR, TxnAmt, CustName, PayMemo, pOutReason) Then
                        If retB = 2 Then GoTo ReleaseOBJ
                    End If

                End If

                GoTo ARAppliedNow

            Else
                ' The invoice query itself failed. The hidden auto-apply option adds one line with
                ' no invoice ID and sets SkipSPLs.
                Msg = "Receive Payment - No Unpaid Invoices found for Cust=" & CustName & ", Inv=" & pInvRefNo & ", amt=" & pAmt & ", rec#=" & InCntWorkingOn
                If FormMain.chkRPAAHidden.Checked = True Then
                    WhereAT = "DRP, GGGaa "
                    If aQBCom.ReceivePaymentLineAddSub(IPPLineAR, ReceivePaymentAdd, CustName, "", pTrnsDate, UsePaymentARAccnt, "",
                                    pAmt, pAmt, "", True, "", PayMemo, "", False, pRefNo, Nothing, False, "",
                                     "", "", False, PaymentMethod, Accnt2, "",
                                    "", Nothing, True, pOutReason) = False Then
                        GoTo ReleaseOBJ
                    End If
                    SkipSPLs = True ' JIC
                End If
            End If

            WhereAT = "DRP, rrraa "

            ' Reached only after a failed invoice query. Unless payments without an invoice are
            ' allowed, the full amount is added as a line; otherwise PaymentLinesTotalAmtDbl is
            ' set from the running total plus this amount.
            If FormMain.chkRPDoPaymentIfNoInvoice.Checked = False Then

                If aQBCom.ReceivePaymentLineAddSub(IPPLineAR, ReceivePaymentAdd, CustName, "", pTrnsDate, UsePaymentARAccnt, "",
                               pAmt, pAmt, "", True, "", PayMemo, "", False, pRefNo, Nothing, False, pAmt,
                                "", "", False, PaymentMethod, Accnt2, "",
                                "", Nothing, True, pOutReason) = False Then
                    GoTo ReleaseOBJ
                End If
                SkipSPLs = True ' JIC
            Else
                PaymentLinesTotalAmtDbl = RPTotalSoFarDbl + inpAmt
            End If

ARAppliedNow:
            ' Only the two lookup paths set PayOutCome, so any other value is reported as critical
            ' and the row ends as a failure.
            If PayOutCome = "1" OrElse PayOutCome = "2" Then
                GoTo ApplyCredits
            Else
                Msg = "Do Receive Payment - Invalid go sub return " & PayOutCome
                DoErrorsNoReturn(Msg, "CRITICAL" & ControlChars.Tab & Msg, "Hit YES to continue, NO to terminate", _
                    vbYesNo, 7, False, False, True, False, Nothing)
                GoTo ReleaseOBJ
            End If

        Catch ex As Exception
            ' The error number, message, inner message and, when MyTesting is set, the stack trace
            ' are joined into pOutReason. Since RetOK is never returned here, the function yields
            ' False.
            pOutReason = "The program had an error trying to process. Do receive Payments Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If
            If MyTesting = True Then
                If Not ex.StackTrace Is Nothing Then
                    pOutReason = pOutReason & " " & ex.StackTrace.ToString
                End If
            End If
            If MyTesting = True Then Stop
            DoErrorsNoReturn(pOutReason, "CRITICAL" & ControlChars.Tab & InCntWorkingOn & ControlChars.Tab & TheName & ControlChars.Tab & pOutReason, _
                              "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, False, Nothing)

        End Try
    End Function
#End Region


#End Region

End Module
