' Applies queued credit amounts against existing invoices through the accounting API, and writes a
' tab-separated log line for each object that is posted or changed. Callers fill the module's
' parallel queue arrays up to CMTrnsToPostNdx and set TheCMTxnID, then call
' DoCreditInvoiceModPosts. That function sends each usable entry to PostCreditToInvoice and
' empties the queue after a full pass. PostCreditToInvoice either modifies the invoice directly
' with the credit applied, or builds a receive payment that applies the credit and then deletes
' it. DoWriteLog is shared by both and falls back to the shared Response, TheName, TheAmt, TheDate
' and TheRefNo when its arguments are blank.
Imports QBOAPIV3DT.QBAPIV3Cl
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Module CreditMemoFromIIFI
    Public CMTrnsToPostRefNoAR() As String
    Public CMTrnsToPostTxnIDAR() As String
    Public CMTrnsToPostAmtAR() As Double
    Public CMTrnsToPostEditSequenceAR() As String
    ''' <summary>
    ''' Count of queued entries; DoCreditInvoiceModPosts sets it back to zero once a pass completes.
    ''' </summary>
    Public CMTrnsToPostNdx As Short = 0

    ''' <summary>
    ''' Transaction ID of the credit memo whose amounts are applied to every queued invoice; it is
    ''' passed as the credit txn ID of each post.
    ''' </summary>
    Public TheCMTxnID As String = ""

    ''' <summary>
    ''' Walks the queue in index order and posts each entry that has a txn ID, an edit sequence and
    ''' a non-zero amount. Returns True only after a full pass. A failure with retB = 2 leaves at
    ''' once with False and keeps the queue, while other failures move on to the next entry.
    ''' </summary>
    Public Function DoCreditInvoiceModPosts(Optional ByRef pOutReason As String = "") As Boolean

        Dim TmpCnt As Integer = 0, I As Integer, N As Integer
        Dim WPostedTxnIDREF As String = "", WPostedSequenceREF As String = ""
        Dim WType = ""
        Dim WRefNo As String
        Dim DoMulti As Boolean
        Dim HowMany As Short = 0
        Dim SalesTaxName As String, NonTax As Boolean, localDoTax As Boolean
        Dim IsDone As Boolean

        On Error GoTo ERRHAND

        ' FIGURE OUT IF MULTI OR NOT

        'LOOP THRU CM TRNS TO POST AR

        DoMulti = True
        NonTax = True
        localDoTax = True
        HowMany = 0
        For I = 0 To CMTrnsToPostNdx - 1
            ' RE-POST TO INVOICE
            WPostedTxnIDREF = Replace(CMTrnsToPostTxnIDAR(I), "~", "")
            WPostedSequenceREF = CMTrnsToPostEditSequenceAR(I)
            WRefNo = CMTrnsToPostRefNoAR(I)

            ' D is a shared variable, not a local one, so it still holds the last queued amount
            ' after the loop.
            D = CMTrnsToPostAmtAR(I)
            DoMulti = (I = CMTrnsToPostNdx - 1)
            DoMulti = True
            NonTax = True

            ' Skipped entries still reach SKIPCM, so HowMany counts every index, whether it was
            ' posted or not.
            If WPostedTxnIDREF = "" Then GoTo SKIPCM
            If WPostedSequenceREF = "" Then GoTo SKIPCM
            If D = 0 Then GoTo SKIPCM

            ' A blank name and ref no are fine here because the invoice-mod path does not use
            ' them.
            If PostCreditToInvoice(WPostedTxnIDREF, WPostedSequenceREF, True, D, TheCMTxnID, NonTax, DoMulti, "", "", True, True, pOutReason) = False _
                    Then
                ' Leaving here skips the queue reset, so this entry and all later ones stay
                ' queued, with their edit sequences, for a later call.
                If retB = 2 Then GoTo Leave
                GoTo BYPASS
            End If
            If DoMulti Then 'ACCOUNTING HERE
                InvoiceRet = Response.Detail
                TheCountsAR(18) += HowMany 'Invoice POST (2) from 1 (then 18)
                DoWriteLog("", "", "", "", "TRNS", "", InvoiceRet, " Changed ")

            End If
BYPASS:
            ' Blanking the edit sequence marks the entry as handled: if the queue survives an
            ' early exit, a later pass skips it at the blank-sequence check.
            CMTrnsToPostEditSequenceAR(I) = ""

            If DoMulti Then
                NonTax = False 'SO THIS IS ONLY DONE ONCE
            End If
SKIPCM:
            HowMany += 1
        Next

        ' After a full pass the queue is emptied and each array is recreated with 21 empty slots
        ' (0 to 20), dropping all old entries.
        CMTrnsToPostNdx = 0
        N = 20 'added 12/10/2011
        ReDim CMTrnsToPostRefNoAR(CMTrnsToPostNdx + N)
        ReDim CMTrnsToPostTxnIDAR(CMTrnsToPostNdx + N)
        ReDim CMTrnsToPostEditSequenceAR(CMTrnsToPostNdx + N)
        ReDim CMTrnsToPostAmtAR(CMTrnsToPostNdx + N)

        IsDone = True

Leave:

        fnDebug("Do Credit Invoice Mod Posts Exit " & IsDone & " " & pOutReason, 5, False, True, True)
        Return IsDone

ERRHAND:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Do Credit Invoice Mod Posts err=" & Ern & " " & Erd & " " & WhereAT
        ' This one error code is only logged, and execution resumes at the statement after the one
        ' that failed.
        If Ern = &H8004030B Then 'ADDED 03/29/2012
            fnDebug(Msg & " resume next", 5, False, True, True)
            Resume Next
        End If
        If MyTesting Then Stop : Resume
        ' Any other error shows the standard warning dialog and exits through Leave, returning
        ' IsDone as it stood: False unless the queue reset was already reached.
        DoErrorsNoReturnStd(Msg, "WARNING", "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, 1, False, Nothing)
        Resume Leave

    End Function

    ''' <summary>
    ''' Applies pCreditAmt of credit pCreditTxnID to the invoice pTxnID and returns True on success;
    ''' on failure pOutReason carries the reason. With pUseInvoiceMod the invoice is modified
    ''' directly using pEditSeq; otherwise a receive payment for pName is built around the credit.
    ''' </summary>
    Public Function PostCreditToInvoice(ByVal pTxnID As String, ByVal pEditSeq As String, ByVal pSetCredit As Boolean, ByVal pCreditAmt As Double, ByVal pCreditTxnID As String, Optional ByVal pClear As Boolean = True, Optional ByVal pDoNow As Boolean = True, Optional ByVal pName As String = "", Optional ByVal pRefNo As String = "", Optional ByVal pUseInvoiceMod As Boolean = True, Optional ByVal pDoRPDel As Boolean = True, Optional ByRef pOutReason As String = "") As Boolean

        Dim TmpCnt As Integer = 0, I As Integer, N As Integer
        Dim WTxnID As String = ""
        Dim RPRet_ID As String = ""
        Dim RetDate As String
        Dim InID As String
        Dim WAmt As String

        On Error GoTo ERRHAND

        fnDebug("Post Credit To Invoice Entry name=" & pName & " txnid=" & pTxnID & " refno=" & pRefNo & " " & pUseInvoiceMod, 5, False, True, True)

        ' Formatted copy of the amount, used only in the log lines of the receive-payment path.
        WAmt = Format(pCreditAmt, FormatAmt)
        'added 08/04/2010 for debugging
        If TheRefNo = "231419" Or InCnt >= 660 Or Math.Abs(pCreditAmt) = 84.71 Then
            I = I
        End If
        If pUseInvoiceMod Then
            ' pDoNow is passed as the send-now flag, and the credit amount and credit txn ID
            ' travel with the modify request.
            If aQBCom.InvoiceModSub(pTxnID, pEditSeq, "", "", "", "", "", "", "", "", "", "", "", False, pDoNow, True, pCreditAmt, pCreditTxnID, pOutReason) = False Then
                I = I 'HERE FOR DEBUGGING
                pOutReason = "Do Credit Memos failed " & pOutReason
                If retB = 2 Then GoTo REALLYDONE
                GoTo REALLYDONE
            End If
            ' Slot 18 of TheCountsAR tallies invoice changes, and the modified invoice taken from
            ' the response is logged as changed.
            TheCountsAR(18) += 1
            InvoiceRet = Response.Detail
            DoWriteLog("", "", "", "", "TRNS", "", InvoiceRet, " Changed ")
            PostCreditToInvoice = True
        ElseIf pName = "" Then
            pOutReason = "Name is blank "
            GoTo REALLYDONE
        Else
            WhereAT = "PCTI, 111 "
            'QB START
            'Figure out ID VALUE for rpSales
            If aQBCom.ReceivePaymentAddSub(ReceivePaymentAdd, pName, "", "", "", CStr(pCreditAmt), "", "", "", "", "", "BYTXNID", pTxnID, "", "", "", Nothing, "", "", True, "", False, True, True, True, False, False, "", "", Date.MinValue, False, "", False, pOutReason) = False Then GoTo REALLYDONE
            ' Appends a set-credit entry to the applied-to line, so the credit memo is applied for
            ' the same formatted amount.
            SetCredit = AppliedToTxnAdd.SetCreditList.Append()
            SetCredit.CreditTxnID(pCreditTxnID)
            SetCredit.AppliedAmount.SetAsString(Format(pCreditAmt, FormatAmt))
            ' Sends the built receive payment; the created object is then read from
            ' Response.Detail.
            If qbDoRequest("Receive Payment Credit Memo", False, Nothing, Nothing, False, True, Nothing, False, False, False, "", "", "", True, "", Nothing, Nothing, Nothing, "") = False Then
                GoTo REALLYDONE
            End If
            ReceivePaymentRet = Response.Detail
            RPRet_ID = ReceivePaymentRet.Id
            If pDoRPDel Then
                ' The payment just created is deleted again. If the delete fails, the payment is
                ' logged as added but not deleted, and the function returns False.
                If Not aQB.QBAPIDeleteObjectSub(ReceivePaymentRet, "", "") Then
                    pOutReason = "Del RP Failed "
                    DoWriteLog(pName, "", WAmt, pRefNo, , RPRet_ID, ReceivePaymentRet, "Added / Del Fail")
                    GoTo REALLYDONE
                End If
                Msg = ""
                'ADDED 07/05/2011 FOR DEBUGGING
                DoWriteLog(CStr(pDoRPDel), "", WAmt, pRefNo, "TRNS", RPRet_ID, ReceivePaymentRet, "Added / Deleted ")
            Else
                ' Without deletion the payment is logged as added and the function exits with its
                ' result still False, so on this branch only the delete path reports True.
                DoWriteLog(CStr(pDoRPDel), "", WAmt, pRefNo, , RPRet_ID, ReceivePaymentRet, "Added")
                GoTo REALLYDONE
            End If
            PostCreditToInvoice = True
        End If

REALLYDONE:
        fnDebug("Post Credit To Invoice Exit " & PostCreditToInvoice & " " & pOutReason, 5, False, True, True)
        Return PostCreditToInvoice


' Errors put the message into pOutReason, show the critical dialog and return whatever result was
' set before the error.
ERRHAND:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Post Credit To Invoice  Err=" & Ern & " " & Erd & " " & WhereAT
        If MyTesting Then Stop : Resume
        pOutReason = Msg
        DoErrorsNoReturnStd(Msg, "CRITICAL", "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, 1, False, Nothing)
        Resume REALLYDONE
    End Function

    ''' <summary>
    ''' Writes one INFO line to the log for an object or event, with blank arguments falling back to
    ''' the shared TheName, TheAmt, TheDate and TheRefNo. For transaction types (pType starting with
    ''' T), the name, ref no, date, ID and amount are read from pRetObj, or from Response.Detail
    ''' when pRetObj is Nothing.
    ''' </summary>
    Public Sub DoWriteLog(Optional ByVal pName As String = "", Optional ByVal pDate As String = "", Optional ByVal pAmt As String = "", Optional ByVal pRefNo As String = "", Optional ByVal pType As String = "TRNS", Optional ByVal pID As String = "", Optional ByVal pRetObj As Object = Nothing, Optional ByVal pAdded As String = "Added")
        On Error GoTo L1

        ' Static, so it survives between calls: once set by an error, every later transaction log
        ' line skips reading the object and writes only the defaults.
        Static LogErrorSeen As Boolean
        Dim L As String, BL As String
        'ADDED 04/02/2012
        Dim pIDIn As String
        Dim L2 As String, L3 As String, Obj As Object
        Dim TempTxnIDStr As String, WType As String
        Dim WName As String, WAmt As String, WDate As String, WRefNo As String
        Dim TheTaxAmt As String

        Dim lAdded As String = pAdded
        ' A supplied ID wins; otherwise the object's own ID is used further down.
        If pID <> "" Then pIDIn = pID
        WType = "TRNS "
        TempTxnIDStr = "TxnID" 'ADDED 07/06/2011

        WName = TheName
        If pName <> "" Then WName = pName
        WAmt = TheAmt
        If pAmt <> "" Then WAmt = pAmt
        WDate = TheDate
        If pDate <> "" Then WDate = pDate
        WRefNo = TheRefNo
        If pRefNo <> "" Then WRefNo = pRefNo
        ' The default label shows the current transaction kind in brackets.
        L3 = " (" & DoingTrns & ") "

        Select Case UCase(pType)
            ' List entities are labelled with ListID and their type name, and no object is read.
            Case "CUSTOMER", "VENDOR", "ITEM", "EMPLOYEE", "CUSTOMER TYPE", "VENDOR TYPE", "CLASS", "ACCOUNT"
                'use listid in stead of id because dups, changed 07/02/2010
                TempTxnIDStr = "ListID"
                L3 = ""
                WType = pType
            Case Else
                ' Any type containing METHOD is logged under its own name with a ListID label,
                ' skipping object inspection.
                If InStr(UCase(pType), "METHOD") > 0 Then
                    'use listid in stead of id because dups, changed 07/02/2010
                    TempTxnIDStr = "ListID"
                    L3 = pType
                    WType = pType

                    GoTo ADD2LOG
                End If
                If LogErrorSeen Then GoTo ADD2LOG
                ' Types not starting with T are logged by name only.
                If Left(pType, 1) <> "T" Then
                    L3 = pType
                Else
                    If pRetObj Is Nothing Then
                        If Response Is Nothing Then
                            fnDebug("Do Write Log Response is NOTHING ", 5, False, True, True)
                            GoTo ADD2LOG
                        End If
                        Obj = Response.Detail 'was addrResp.Detail 08/26/2008 so old anyway 11/22/2008 added response
                    Else
                        Obj = pRetObj
                    End If
                    If Obj Is Nothing Then
                        fnDebug("Do Write Log Ret OBJ is NOTHING ", 5, False, True, True)
                        GoTo ADD2LOG
                    End If
                    L3 = GetQBTypeStr(Obj)
                    ' The entity's type name in brackets, e.g. "(Invoice) ".
                    L3 = "(" & L3 & ") "
                    ' Errors are ignored while reading these late-bound properties, so a property
                    ' the object lacks leaves the default value in place.
                    On Error Resume Next 'added 08/05/2010
                    QBGetVal(Obj.DocNumber, WRefNo, False, False, False)
                    If pIDIn = "" Then pIDIn = CStr(Obj.ID)
                    QBGetVal(Obj.TxnDate, WDate, False, False, False)
                    QBGetValFN(Obj, WName, False, False)
                    On Error GoTo L1
                    ' L3 is "(Name) " here, so trimming gives "(NAME)", which the bracketed case
                    ' labels match.
                    Select Case UCase(Trim(L3))
                        Case UCase("Invoice"), UCase("(Invoice)")
                            If GetQBTypeStr(Obj).EndsWith("Mod") Then
                                InvoiceMod = Obj
                                WAmt = "" 'ADDED HERE 02/24/2010, mod has no TotalAmt
                                TheTaxAmt = "" 'added 08/04/2010 mod only
                            Else
                                InvoiceRet = Obj
                                QBGetVal(InvoiceRet.TotalAmt, WAmt, False, False, False)
                                QBGetVal(InvoiceRet.TxnTaxDetail.TotalTax, TheTaxAmt, False, False, False)
                            End If
                            ' Sales documents log their total plus tax: TotalAmt 100 and TotalTax
                            ' 8.25 give D = 108.25, formatted with FormatAmt.
                            D = Val(WAmt) + Val(TheTaxAmt)
                            WAmt = VB6.Format(D, FormatAmt)
                        Case UCase("SalesReceipt"), UCase("(SalesReceipt)")
                            SalesReceiptRet = Obj
                            QBGetVal(SalesReceiptRet.TotalAmt, WAmt, False, False, False)
                            QBGetVal(SalesReceiptRet.TxnTaxDetail.TotalTax, TheTaxAmt, False, False, False)
                            D = Val(WAmt) + Val(TheTaxAmt)
                            WAmt = VB6.Format(D, FormatAmt)

                        Case UCase("SalesOrder"), UCase("(SalesOrder)")
                            SalesOrderRet = Obj
                            QBGetVal(SalesOrderRet.TotalAmt, WAmt, False, False, False)
                            QBGetVal(SalesOrderRet.TxnTaxDetail.TotalTax, TheTaxAmt, False, False, False)
                            D = Val(WAmt) + Val(TheTaxAmt)
                            WAmt = VB6.Format(D, FormatAmt)
                        Case UCase("Estimate"), UCase("(Estimate)")
                            EstimateRet = Obj
                            QBGetVal(EstimateRet.TotalAmt, WAmt, False, False, False)
                            QBGetVal(EstimateRet.TxnTaxDetail.TotalTax, TheTaxAmt, False, False, False)
                            D = Val(WAmt) + Val(TheTaxAmt)
                            WAmt = VB6.Format(D, FormatAmt)
                        Case UCase("ReceivePayment"), UCase("(ReceivePayment)")
                            ReceivePaymentRet = Obj
                            QBGetVal(ReceivePaymentRet.TotalAmt, WAmt, False, False, False)

                        Case UCase("Bill"), UCase("(Bill)")
                            BillRet = Obj
                            ' Bills log their balance rather than a total.
                            QBGetVal(BillRet.Balance, WAmt, False, False, False)
                        Case UCase("Check"), UCase("(Check)")
                            CheckRet = Obj
                            QBGetVal(CheckRet.TotalAmt, WAmt, False, False, False)
                        Case UCase("JournalEntry"), UCase("(JournalEntry)")
                            JournalEntryRet = Obj
                            WAmt = ""
                        Case "BILLPAYMENTCHECK", "BILLPAYMENT"
                            BillPaymentCheckRet = Obj
                            QBGetVal(BillPaymentCheckRet.TotalAmt, WAmt, False, False, False)
                        Case UCase("PurchaseOrder"), UCase("(PurchaseOrder)")
                            PurchaseOrderRet = Obj
                            QBGetVal(PurchaseOrderRet.TotalAmt, WAmt, False, False, False)
                        Case UCase("CreditCardCharge"), UCase("(CreditCardCharge)")
                            CreditCardChargeRet = Obj
                            QBGetVal(CreditCardChargeRet.TotalAmt, WAmt, False, False, False)
                        Case UCase("TimeTracking"), UCase("(TimeTracking)")
                            TimeTrackingRet = Obj
                            QBGetValFN(TimeTrackingRet.AnyIntuitObject, WName, False, False)
                            pIDIn = CStr(Obj.ID)
                        Case UCase("Vendor Credit"), UCase("VendorCredit"), UCase("(VendorCredit)")
                            VendorCreditRet = Obj
                            QBGetValFN(VendorCreditRet.VendorRef, WName, False, False)

                            pIDIn = CStr(Obj.ID)
                            ' The vendor credit total is used only when no amount came from the
                            ' argument or from TheAmt.
                            If WAmt = "" Then
                                WAmt = CStr(VendorCreditRet.TotalAmt)
                            End If
                        ' Other types log their Amount property if they have one, and otherwise a
                        ' blank amount.
                        Case Else
                            WAmt = ""
                            On Error Resume Next
                            QBGetVal(Obj.Amount, WAmt, False, False, False)
                            On Error GoTo L1

                    End Select
                End If
        End Select
ADD2LOG:
        BL = WType & L3 & " " & lAdded & "  RefNo=" & WRefNo & ", Name=" & WName & " Amt=" & WAmt
        ' Tab-separated line: INFO, the current input count, the ref no, the description, five
        ' empty columns, then the ID label and the ID.
        L = "INFO" & vbTab & InCntWorkingOn & vbTab & WRefNo & vbTab & BL & vbTab & vbTab & vbTab & vbTab & vbTab & TempTxnIDStr & "=" & vbTab & pIDIn
        WriteNew2Log(L, False, WName, WAmt, WRefNo, L3, WDate, "")
        Exit Sub
' In normal runs an error sets LogErrorSeen and writes only a debug message; the log line for this
' call is not written.
L1:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Do Write Log err=" & Ern & " " & Erd
        If MyTesting Then
            Stop
            Exit Sub
            Resume
        Else
            LogErrorSeen = True
            fnDebug(Msg, 5, False, True, True)
        End If
    End Sub

End Module
