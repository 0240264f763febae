' Applies one imported customer payment to open receivable entries held in the module's parallel
' arrays (TrnsNoAR, TrnsBalAmtAR, TrnsARAccntFromInvAR, plus TxnIDAR), scanning indexes FirstStart
' through itrnNdx - 1. One function matches an entry by invoice number and can split the payment;
' the other matches an entry whose open balance equals the remaining payment exactly, optionally
' limited to one invoice number. A matched entry becomes a payment line through aQBCom, or, in the
' exact-amount path with chkPaymentPostInvoice checked, is linked to an existing payment instead.
' The entry is then marked used by prefixing TxnIDDoneCon to its id and zeroing its balance, so
' later calls skip it. The arrays, itrnNdx, FormMain, TheName, TheRefNo and TheDate must be set
' before either function runs.
Option Strict Off
Option Explicit On

Imports System.Drawing.BufferedGraphicsManager
Imports System.Runtime
Imports System.Windows

Imports Excel = Microsoft.Office.Interop.Excel

Imports EDIDBA
Imports QBOAPIV3DT
Imports QBNetWork4IIF
Imports imain

Module aTransImporterM
    ''' <summary>
    ''' The main form; both functions read its payment option checkboxes and the exact-amount path
    ''' writes its log through it.
    ''' </summary>
    Public FormMain As frmMain
    Public PaymentMethod As String
    Public Accnt2 As String
    ''' <summary>
    ''' Running total of amounts applied to payments; each match adds the whole remaining payment
    ''' amount to it, not only the part that went to the invoice.
    ''' </summary>
    Public RPTotalSoFarDbl As Double
    Public TheDate As String
    Public TheRefNo As String
    Public TheName As String
    ''' <summary>
    ''' Number of filled entries in the AR arrays; the scans stop at itrnNdx - 1.
    ''' </summary>
    Public itrnNdx As Integer
    ''' <summary>
    ''' TrnsNoAR, TrnsARAccntFromInvAR and TrnsBalAmtAR share one index with TxnIDAR: invoice
    ''' number, its AR account and its open balance, where a balance of 0 means settled or already
    ''' used.
    ''' </summary>
    Public TrnsNoAR() As String
    Public TrnsARAccntFromInvAR() As String
    Public TrnsBalAmtAR() As Double

    ''' <summary>
    ''' Finds the first unused open entry for pInvNoStr and pays it with up to the remaining payment
    ''' amount. It returns True only when a line was added; when nothing matches, the result stays
    ''' False and pOutReason stays empty.
    ''' </summary>
    Private Function RPGetInvoiceFromCustInvoice(ByRef pName As String, ByRef pRefNo As String, ByRef pAmt As String _
                                         , ByRef pInvNoStr As String, ByRef iTrnLeft As Integer, ByRef FirstStart As Integer _
                                         , ByRef RunningPaymentAmtDbl As Double, ByRef TxnIDDoneCon As String _
                                         , ByRef MyUsePaymentARAccnt As String, ByRef PayThisAmt As Double _
                                         , ByRef itFnd As Boolean, Optional ByRef pOutReason As String = "") As Boolean

        Dim ThisInvId As String = ""
        Dim Cnt As Integer = 0

        On Error GoTo Err_Renamed

        ' Clears the prompt answer so a value left over from an earlier prompt is not read as this
        ' prompt's answer.
        retB = 0

        pOutReason = ""

        For Cnt = FirstStart To itrnNdx - 1
            If TrnsBalAmtAR(Cnt) = 0 Then Continue For
            If TrnsNoAR(Cnt) <> pInvNoStr Then Continue For
            If Left(TxnIDAR(Cnt), Len(TxnIDDoneCon)) = TxnIDDoneCon Then Continue For
            ' Yes keeps going with the overpayment, No jumps to SkipTrans, and Cancel ends the
            ' function with False.
            If RunningPaymentAmtDbl > TrnsBalAmtAR(Cnt) And FormMain.chkRPDoOverpayment.Checked = False Then
                Msg = "Payment amount (" & Format(RunningPaymentAmtDbl, FormatAmt) & ") exceeds open invoice " & "amount (" & Format(TrnsBalAmtAR(Cnt), FormatAmt) _
                & ") and option" & vbCrLf _
                & FormMain.chkRPDoOverpayment.Text & vbCrLf _
                & "was not checked on Payment settings for invoice #=" _
                & pInvNoStr & " customer=" & TheName & " RefNo=" & TheRefNo _
                & " row=" & CStr(ExcelStuffM.Row)
                ThisInvId = "Hit Yes, to accept overpayment, No to Skip Transaction or Cancel to stop importing"
                pOutReason = Msg
                Call ErrorHandling.DoErrorsNoReturnCancelStop(Msg, "ERROR" & vbTab & CStr(ExcelStuffM.Row) & vbTab & TheName & vbTab & Msg, ThisInvId, vbYesNo, -4, False, False, True, False)
                If retB = vbCancel Then
                    pOutReason = "Exceeds Open Bal cancel " & pOutReason
                    GoTo Except1
                ElseIf retB = vbNo Then
                    GoTo SkipTrans
                End If
            End If
            ' Partial payment check, handled like the overpayment check; with the option off, a
            ' payment smaller than the balance needs the user's answer.
            If RunningPaymentAmtDbl < TrnsBalAmtAR(Cnt) And FormMain.chkRPDoPartialPayments.Checked = False Then
                Msg = "Payment amount (" & Format(RunningPaymentAmtDbl, FormatAmt) & ") is less than the open invoice " & "amount (" & Format(TrnsBalAmtAR(Cnt), FormatAmt) _
                & ") and option" & vbCrLf _
                & FormMain.chkRPDoPartialPayments.Text & vbCrLf _
                & "was not checked on Payment settings for invoice #=" _
                & pInvNoStr & " customer=" & TheName & " RefNo=" & TheRefNo _
                & " row=" & CStr(ExcelStuffM.Row)
                ThisInvId = "Hit Yes, to accept overpayment, No to Skip Transaction or Cancel to stop importing"
                pOutReason = Msg
                Call ErrorHandling.DoErrorsNoReturnCancelStop(Msg, "ERROR" & vbTab & CStr(ExcelStuffM.Row) & vbTab & TheName & vbTab & Msg, ThisInvId, vbYesNo, -4, False, False, True, False)
                If retB = vbCancel Then
                    pOutReason = "less than the Open Bal cancel " & pOutReason
                    GoTo Except1
                ElseIf retB = vbNo Then
SkipTrans:
                    pOutReason = pOutReason & " Skipping Trans "
                    SkipSPLs = True
                    GoTo Except1
                End If
            End If
            ' One fewer open entry is left for the caller to match.
            iTrnLeft = iTrnLeft - 1
            ' Pays the smaller of the remaining payment and the balance: a payment of 150 against
            ' a balance of 100 gives 100, leaving 50.
            PayThisAmt = RunningPaymentAmtDbl
            If PayThisAmt > TrnsBalAmtAR(Cnt) Then PayThisAmt = TrnsBalAmtAR(Cnt)
            MyUsePaymentARAccnt = TrnsARAccntFromInvAR(Cnt)
            ' With nothing left to pay, the whole balance is used; the running amount then goes
            ' negative by that balance.
            If PayThisAmt = 0 Then PayThisAmt = TrnsBalAmtAR(Cnt)
            RunningPaymentAmtDbl = RunningPaymentAmtDbl - PayThisAmt
            RPTotalSoFarDbl = RPTotalSoFarDbl + PayThisAmt
            WhereAT = "DRP, wwww "
            ' The payment's header is made with its first line; TotalAmt is set on it below.
            If ReceivePaymentAdd Is Nothing AndAlso aQBCom.ReceivePaymentAddSub(ReceivePaymentAdd, pName, "", TheDate, pRefNo, pAmt, "", PaymentMethod, Memo, Accnt2, "", True, "", "",
                    MyUsePaymentARAccnt, "", Nothing, "", "", False, "", False, True, True, True, False, False, "", "", Date.MinValue, False, "", False, pOutReason) = False Then GoTo Except1
            ' Each line is tied to the invoice through TxnIDAR(Cnt), read before the entry is
            ' marked used below.
            If aQBCom.ReceivePaymentLineAddSub(IPPLineAR, ReceivePaymentAdd _
                    , pName, "", "", MyUsePaymentARAccnt, "", CStr(PayThisAmt), Format(PayThisAmt, FormatAmt) _
                    , "", True, "" _
                    , "", "", False, pRefNo, Nothing, False, "", "", "", False _
                    , PaymentMethod, Accnt2, "", TxnIDAR(Cnt), Nothing, False, pOutReason) = False Then GoTo Except1
            itFnd = True
            TxnIDAR(Cnt) = TxnIDDoneCon & TxnIDAR(Cnt) 'So we dont use again
            TrnsBalAmtAR(Cnt) = 0 ' HERE just in case 3 columns then we will not short payment (Just take this out note at the end)
            ' Adds back the amount just paid, so the total equals the payment amount before this
            ' line: 50 left plus 100 paid gives 150.
            ReceivePaymentAdd.TotalAmt = Math.Round(RunningPaymentAmtDbl + PayThisAmt, 2)
            ' Adds the leftover after the paid part was added above, so 100 + 50 brings the full
            ' 150 into RPTotalSoFarDbl.
            RPTotalSoFarDbl = RPTotalSoFarDbl + RunningPaymentAmtDbl
            PayThisAmt = 0
            RPGetInvoiceFromCustInvoice = True 'they can not short change
            Exit For
        Next Cnt

Except1:
' Every exit, normal or from the error handler, passes here to log the result and reason.
fnDebug("RP Get Invoices From Cust Invoice Exit " & RPGetInvoiceFromCustInvoice & " " & pOutReason, 5)
Exit Function
Err_Renamed:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "RP Get Invoices From Cust Invoice Err=" & Ern & " " & Erd & " " & WhereAT
        ' In testing mode the debugger stops and Resume re-runs the failing statement.
        If MyTesting = True Then Stop : Resume
        pOutReason = Msg
        Call ErrorHandling.DoErrorsNoReturnStd(Msg, "CRITICAL" & vbTab & Msg, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, 1, False)
        RPGetInvoiceFromCustInvoice = False
        ' Resume clears the error and exits through the debug log with False.
        Resume Except1
    End Function

    ''' <summary>
    ''' Finds an unused entry whose open balance equals the remaining payment exactly, from any
    ''' invoice when pInvNoStr is empty. With chkPaymentPostInvoice checked, it links the invoice to
    ''' an existing payment; otherwise it adds a line to ReceivePaymentAdd.
    ''' </summary>
    Private Function RPGetInvoiceFromCustExtactAmt(ByRef pName As String, ByRef pRefNo As String, ByRef pAmt As String _
                                           , ByRef pInvNoStr As String, ByRef iTrnLeft As Integer _
                                           , ByRef FirstStart As Integer, ByRef RunningPaymentAmtDbl As Double _
                                           , ByRef TxnIDDoneCon As String, ByRef MyUsePaymentARAccnt As String _
                                           , ByRef PayThisAmt As Double, ByRef itFnd As Boolean, Optional ByRef pOutReason As String = "") As Boolean
        'Note: WE HAVE TO CHECK  ALL INVOICES IN AR FOR A MATCH othewise they are going to pass in a think they want an invoice and it is in AP
        Dim Cnt As Integer = 0
        ' Id and sync token of an existing payment, filled by the reference-number lookup and
        ' passed on to the modify call.
        Dim ExistingId As String = ""
        Dim ExistingSyncToken As String = ""
        Dim ThisInvId As String = ""

        On Error GoTo Err_Renamed

        retB = 0

        pOutReason = ""

        ' A Do loop with explicit labels so that skipped entries can jump to SkipTo, which moves
        ' to the next index.
        Cnt = FirstStart
        Do Until Cnt > itrnNdx - 1
            If pInvNoStr = "" OrElse pInvNoStr = TrnsNoAR(Cnt) Then
                If TrnsBalAmtAR(Cnt) = 0 Then GoTo SkipTo
                ' Doubles are compared for exact equality, so a balance of 100.00 matches a
                ' payment of 100.00 but not 99.99.
                If RunningPaymentAmtDbl <> TrnsBalAmtAR(Cnt) Then GoTo SkipTo
                If Left(TxnIDAR(Cnt), Len(TxnIDDoneCon)) = TxnIDDoneCon Then GoTo SkipTo
                iTrnLeft = iTrnLeft - 1
                If RunningPaymentAmtDbl > TrnsBalAmtAR(Cnt) And FormMain.chkRPDoOverpayment.Checked = False Then
                    Msg = "Payment amount (" & Format(RunningPaymentAmtDbl, FormatAmt) & ") exceeds open invoice " & "amount (" & Format(TrnsBalAmtAR(Cnt), FormatAmt) _
                    & ") and option" & vbCrLf _
                    & FormMain.chkRPDoOverpayment.Text & vbCrLf _
                    & "was not checked on Payment settings for customer=" _
                     & TheName & " RefNo=" & TheRefNo _
                    & " row=" & CStr(ExcelStuffM.Row)
                    ThisInvId = "Hit Yes, to accept overpayment, No to Skip Transaction or Cancel to stop importing"
                    pOutReason = Msg
                    Call ErrorHandling.DoErrorsNoReturnCancelStop(Msg, "ERROR" & vbTab & CStr(ExcelStuffM.Row) & vbTab & TheName & vbTab & Msg, ThisInvId, vbYesNo, -4, False, False, True, False)
                    If retB = vbCancel Then
                        pOutReason = "Exceeds Open Bal cancel " & pOutReason
                        GoTo Except1
                    ElseIf retB = vbNo Then
                        GoTo SkipTrans
                    End If
                End If
                ' Because the amounts are equal, PayThisAmt is the whole balance and the running
                ' amount drops to 0.
                PayThisAmt = RunningPaymentAmtDbl
                If PayThisAmt > TrnsBalAmtAR(Cnt) Then PayThisAmt = TrnsBalAmtAR(Cnt)
                MyUsePaymentARAccnt = TrnsARAccntFromInvAR(Cnt)
                If PayThisAmt = 0 Then PayThisAmt = TrnsBalAmtAR(Cnt)
                RunningPaymentAmtDbl = RunningPaymentAmtDbl - PayThisAmt
                RPTotalSoFarDbl = RPTotalSoFarDbl + PayThisAmt
                WhereAT = "DRP, wwww "
                If FormMain.chkPaymentPostInvoice.Checked = True Then
                    ' Looks up an existing payment from the row's reference-number column; an
                    ' empty ExistingId is treated as not found.
                    Call GetIfThereEither(ExistingId, cboColsRefNoEn, False, Nothing, Nothing, False, B, "", 0, True, -4, "", ExistingSyncToken)
                    If ExistingId = "" Then
                        pOutReason = "Receive Payment does not have a reference number" & " invoice amt(" & pAmt & ") name=" & TheName & " row=" & CStr(ExcelStuffM.Row)
                        Call ErrorHandling.DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & CStr(ExcelStuffM.Row) & vbTab & TheName & vbTab & vbTab & pOutReason _
                    , "Hit YES to continue, NO to terminate, Cancel to cancel operation", vbYesNo, 7, False, False, True, False)
                        GoTo Except1
                    End If
                    ' Fetches the existing payment so its total and sync token are current before
                    ' the change.
                    If aQBCom.ReceivePaymentQuerySub(TheName, ExistingId, "", "", "", "", "", Nothing, True, Nothing _
                        , "", "", "", "", ReceivePaymentRet, -3, pOutReason) = False Then
                        If retB = 2 Then
                            GoTo Except1
                        End If
                        GoTo Except1
                    End If
                    Call QBAPIV3Cl.QBGetVal(ReceivePaymentRet.TotalAmt, D)
                    ' Val reads the leading number of pAmt; an existing total of 100 against pAmt
                    ' "120" fails and ends with False.
                    If D < Val(pAmt) Then
                        pOutReason = "Unsued Payment(" & D & ") < invoice amt(" & pAmt & ") name=" & TheName & " row=" & CStr(ExcelStuffM.Row)
                        Call ErrorHandling.DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & CStr(ExcelStuffM.Row) & vbTab & TheName & vbTab & pOutReason _
                    , "Hit YES to continue, NO to terminate, Cancel to cancel operation", vbYesNo, 7, False, False, True, False)
                        GoTo Except1
                    Else
                        ExistingId = ReceivePaymentRet.Id
                        ExistingSyncToken = ReceivePaymentRet.SyncToken
                        ' Links the existing payment to this invoice for PayThisAmt. Success
                        ' returns True at once, skipping the line add below, and the change is
                        ' logged as "Changed".
                        If aQBCom.ReceivePaymentModSub(ExistingId, ExistingSyncToken, "", "", "", "", "", "", False _
                        , TxnIDAR(Cnt), Format(PayThisAmt, FormatAmt), pOutReason) = False Then GoTo Except1
                        RPGetInvoiceFromCustExtactAmt = True
                        TxnIDAR(Cnt) = TxnIDDoneCon & TxnIDAR(Cnt) 'So we dont use again
                        TrnsBalAmtAR(Cnt) = 0
                        FormMain.DoWriteLog(TheName, TheDate, CStr(PayThisAmt), TheRefNo, "ReceivePayment", "", Response.Detail, "Changed", "")
                        GoTo Except1
                    End If
                ElseIf FormMain.chkPaymentPostInvoice.Checked = True Then
                    pOutReason = "Payment Post Amount not found for amt=" & PayThisAmt & " name=" & TheName & " row=" & CStr(ExcelStuffM.Row)
                    Call ErrorHandling.DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & CStr(ExcelStuffM.Row) & vbTab & TheName & vbTab & pOutReason _
                    , "Hit YES to continue, NO to terminate, Cancel to cancel operation", vbYesNo, 7, False, False, True, False)
                    If retB = vbCancel Then GoTo Except1
                End If
                ' ReceivePaymentAdd is not created in this function; its TotalAmt is set below, so
                ' it must exist when this path runs.
                If aQBCom.ReceivePaymentLineAddSub(IPPLineAR, ReceivePaymentAdd _
                    , pName, "", "", MyUsePaymentARAccnt, "", CStr(PayThisAmt), Format(PayThisAmt, FormatAmt) _
                    , "", True, "" _
                    , "", "", False, pRefNo, Nothing, False, "", "", "", False _
                    , PaymentMethod, Accnt2, "", TxnIDAR(Cnt), Nothing, False, pOutReason) = False Then GoTo Except1

                If FormMain.chkPaymentPostInvoice.Checked = True Then
                    pOutReason = "Payment Post Amount incorrect for amt=" & PayThisAmt & " name=" & TheName & " row=" & CStr(ExcelStuffM.Row)
                    Call ErrorHandling.DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & CStr(ExcelStuffM.Row) & vbTab & TheName & vbTab & pOutReason _
                     , "Hit YES to continue, NO to terminate, Cancel to cancel operation", vbYesNo, 7, False, False, True, False)
                    If retB = vbCancel Then GoTo Except1
                End If
                itFnd = True
                TxnIDAR(Cnt) = TxnIDDoneCon & TxnIDAR(Cnt) 'So we dont use again
                TrnsBalAmtAR(Cnt) = 0 ' HERE just in case 3 columns then we will not short payment (Just take this out note at the end)
                ' After an exact match the running amount is 0, so the total equals the paid
                ' balance: 0 + 100 gives 100.
                ReceivePaymentAdd.TotalAmt = Math.Round(RunningPaymentAmtDbl + PayThisAmt, 2)
                RPTotalSoFarDbl = RPTotalSoFarDbl + RunningPaymentAmtDbl
                PayThisAmt = 0
                GoTo Except2
            End If
SkipTo:
            Cnt = Cnt + 1
        Loop
        ' No entry matched, so the function returns False.
        GoTo Except1
' Reached when the user answers No; SkipSPLs tells the caller to skip this transaction's lines.
SkipTrans:
        pOutReason = pOutReason & " Skipping Trans "
        SkipSPLs = True
        GoTo Except1
Except2:
        ' Reached only after a line was added in the non-posting path.
        RPGetInvoiceFromCustExtactAmt = True
Except1:
fnDebug("RP Get Invoices From Cust Extact Amt Exit " & RPGetInvoiceFromCustExtactAmt & " " & pOutReason, 5)
Exit Function

Err_Renamed:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "RP Get Invoices From Cust Extact Amt t Err=" & Ern & " " & Erd & " " & WhereAT
        ' In testing mode the debugger stops and Resume re-runs the failing statement.
        If MyTesting = True Then Stop : Resume
        pOutReason = Msg
        Call ErrorHandling.DoErrorsNoReturnStd(Msg, "CRITICAL" & vbTab & Msg, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, 1, False)
        RPGetInvoiceFromCustExtactAmt = False
        ' Exits through the debug log with False after the critical prompt.
        Resume Except1
    End Function

End Module
