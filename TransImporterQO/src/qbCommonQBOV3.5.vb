' Sends import transactions to QuickBooks Online through the shared TheDataService and turns
' failures into readable messages. qbDoRequest reads the transaction type from the shared
' DoingTrns and attaches the line list to the matching module-level Add object. It then calls Add,
' or Update for budgets, and hands the returned entity back through pOutRetObj and the shared
' Response. Failures are unwrapped from IPP exceptions, retried on throttling or reported through
' the DoErrors prompts, while retB, bStop and the step-through checkbox on FormMain let the user
' pause or end the import between records. IPPExceptionMessage offers the same inner-message
' unwrapping as a helper, and DeleteSub tries to delete each sales receipt a query returns.
#Region "Imports"
Imports System
Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.LowLevel
Imports Intuit.Ipp.Exception
Imports Intuit.Ipp.QueryFilter
Imports QBOAPIV3DT.QBCommonQBO3
Imports MiscSupport.CommonPriteLinUtils
Imports TransImporterQO.aTransImporterM
Imports EDIUtils
Imports EDIUtils.EDIUtilsG

Imports PayType = TransImporterQO.TransImporterM.PayType
Imports System.Xml
Imports System.Xml.Serialization

#End Region

Partial Module qbCommonQBOV3
    ''' <summary>
    ''' Sends the transaction named by DoingTrns and returns True only when the data service
    ''' returned a non-null entity and the user did not cancel at the step-through prompt. The
    ''' inputs read here are pIPPLineLO (the lines) and pAddObj (journal entries only); the ByRef
    ''' outputs pOutReason and pOutRetObj carry the result.
    ''' </summary>
    Function qbDoRequest(Optional ByVal pID As String = "", Optional ByVal pGetLines As Boolean = False,
                         Optional ByVal pRequestMsgSet As Object = Nothing, Optional ByVal pResponseMsgSet As Object = Nothing _
                         , Optional ByVal pClearDoing As Boolean = False, Optional ByVal pReportErr As Boolean = True _
                         , Optional ByRef pLineColl As Collection = Nothing _
                         , Optional pRetry As Boolean = False, Optional ByVal pIgnoreNotInList As Boolean = False _
                         , Optional ByVal pdoErrChecks As Boolean = False _
                         , Optional ByRef pOutListID As String = "" _
                         , Optional ByRef pOutTxnID As String = "" _
                         , Optional ByRef pOutEditSequence As String = "" _
                         , Optional ByVal pClearRequest As Boolean = True _
                         , Optional ByVal pXML As String = "" _
                              , Optional ByRef pOutRetObj As Object = Nothing _
                         , Optional ByRef pIPPLineLO As Object = Nothing _
                         , Optional ByRef pAddObj As Object = Nothing _
                         , Optional ByRef pOutReason As String = "") As Boolean
        Dim lRv As Boolean
        Dim lCntr As Integer = 0
        ' Starts at 0 by VB default and counts throttle resends across Continue Do passes of the
        ' loop below.
        Dim lRetryCnt As Integer
        Dim lDoingTrns As String
        ' Holds the object being sent so the Catch block can serialize it to the debug log.
        Dim lTransactionData As Object = Nothing

        ' Outputs are reset first so they hold only what this call produces.
        pOutReason = ""
        pOutEditSequence = ""
        pOutListID = ""
        pOutTxnID = ""
        pOutRetObj = Nothing

        ' Without caller lines, the shared IPPLineAR list is used.
        If pIPPLineLO Is Nothing Then
            pIPPLineLO = IPPLineAR
        End If

        ' Transfers, attachments and receive payments may be sent without lines; for any other
        ' type a missing line list is reported and nothing is sent. Spaces are removed from
        ' DoingTrns before the receive-payment comparison.
        If pIPPLineLO Is Nothing AndAlso DoingTrns.ToUpper <> "TRANSFER" AndAlso
                Not DoingTrns.ToUpper.StartsWith("ATTACH") AndAlso
                Not DoingTrns.Replace(" ", "").ToUpper = ReceivePaymentC.ToUpper Then
            pOutReason = "No Lines to add in " & DoingTrns
            DoErrorsNoReturnCancelStop(pOutReason, "ERROR", _
              "Hit YES to continue, NO to terminate, Cancel to cancel operation", vbYesNo, 7, False, False, True, False, Nothing)
        ElseIf TestIfRefreshRequired(False, pOutReason) OrElse retB <> 2 Then

            ' Reached when TestIfRefreshRequired returns True or the last prompt answer in retB
            ' was not Cancel (2); otherwise nothing is sent and the result stays False.
            lDoingTrns = DoingTrns

            ' A stop already requested is marked as ignored and retB is forced to Cancel, so no
            ' transaction is sent.
            If bStop Then
                bStopIgnore = True
                retB = 2
            Else

                ' The shared DoingTrns itself is changed, so the new name persists after this
                ' call; upper-cased it becomes "JOURNAL ENTRY" and hits the literal in the journal
                ' case.
                If DoingTrns = "Deposit" AndAlso DoingQBOE Then
                    DoingTrns = "Journal Entry"
                End If

                lTransactionData = Nothing
                lDoingTrns = UCase(DoingTrns)
                ' Runs once in normal use; only the throttle branch uses Continue Do to resend the
                ' same object, and every other path reaches Exit Do.
                Do
                    Try
                        ' lDoingTrns is upper-cased, so case labels are written as upper-case
                        ' literals or with .ToUpper to match it.
                        Select Case lDoingTrns
                            Case SalesReceiptC.ToUpper, SalesReceiptC, SalesReceiptFullC, SalesReceipt
                                ' Each case follows one pattern: copy the lines into the Add
                                ' object's Line array, remember that object, call Add, treat a
                                ' non-null return as success and expose it through pOutRetObj.
                                SalesReceiptAdd.Line = pIPPLineLO.ToArray
                                lTransactionData = SalesReceiptAdd
                                SalesReceiptRet = TheDataService.Add(Of SalesReceipt)(SalesReceiptAdd)
                                lRv = Not SalesReceiptRet Is Nothing
                                If lRv Then
                                    pOutRetObj = SalesReceiptRet
                                End If

                            Case GeneralJournal, "JOURNAL ENTRY"
                                ' A caller may supply its own JournalEntry in pAddObj; otherwise
                                ' the shared JournalEntryAdd is used, and because pAddObj is ByRef
                                ' the caller gets that reference back.
                                If pAddObj Is Nothing Then pAddObj = JournalEntryAdd
                                pAddObj.Line = pIPPLineLO.ToArray
                                lTransactionData = pAddObj
                                JournalEntryRet = TheDataService.Add(Of JournalEntry)(pAddObj)
                                lRv = Not JournalEntryRet Is Nothing
                                If lRv Then
                                    pOutRetObj = JournalEntryRet
                                End If

                            ' Checks are sent as Purchase entities.
                            Case Check, "CHEQUE"
                                CheckAdd.Line = pIPPLineLO.ToArray
                                lTransactionData = CheckAdd
                                CheckRet = TheDataService.Add(Of Purchase)(CheckAdd)
                                lRv = Not CheckRet Is Nothing
                                If lRv Then
                                    pOutRetObj = CheckRet
                                End If

                            Case "Invoice".ToUpper
                                InvoiceAdd.Line = pIPPLineLO.ToArray
                                lTransactionData = InvoiceAdd
                                InvoiceRet = TheDataService.Add(Of Invoice)(InvoiceAdd)
                                lRv = Not InvoiceRet Is Nothing
                                If lRv Then
                                    pOutRetObj = InvoiceRet
                                End If

                            Case CreditMemoC, CreditMemo
                                CreditMemoAdd.Line = pIPPLineLO.ToArray
                                lTransactionData = CreditMemoAdd
                                CreditMemoRet = TheDataService.Add(Of CreditMemo)(CreditMemoAdd)
                                lRv = Not CreditMemoRet Is Nothing
                                If lRv Then
                                    pOutRetObj = CreditMemoRet
                                End If

                            Case "Payment".ToUpper, ReceivePaymentFullC.ToUpper, ReceivePaymentC.ToUpper
                                ' Leaves with lRv False and the reason set, skipping the error
                                ' prompt.
                                If ReceivePaymentAdd Is Nothing Then
                                    pOutReason = "Receive Payment Add is nothing "
                                    Exit Do
                                End If
                                ' Lines are assigned only when the list has entries, so a payment
                                ' with no lines keeps its existing Line value.
                                If Not pIPPLineLO Is Nothing AndAlso pIPPLineLO.count > 0 Then
                                    ReceivePaymentAdd.Line = pIPPLineLO.ToArray
                                End If

                                lTransactionData = ReceivePaymentAdd
                                ReceivePaymentRet = TheDataService.Add(Of Payment)(ReceivePaymentAdd)
                                lRv = Not ReceivePaymentRet Is Nothing
                                If lRv Then
                                    pOutRetObj = ReceivePaymentRet
                                End If

                            Case "Bill".ToUpper
                                BillAdd.Line = pIPPLineLO.ToArray
                                lTransactionData = BillAdd
                                BillRet = TheDataService.Add(Of Bill)(BillAdd)
                                lRv = Not BillRet Is Nothing
                                If lRv Then
                                    pOutRetObj = BillRet
                                End If


                            Case VendorCreditC.ToUpper, "VendorCredit".ToUpper
                                VendorCreditAdd.Line = pIPPLineLO.ToArray
                                lTransactionData = VendorCreditAdd
                                VendorCreditRet = TheDataService.Add(Of VendorCredit)(VendorCreditAdd)
                                lRv = Not VendorCreditRet Is Nothing
                                If lRv Then
                                    pOutRetObj = VendorCreditRet
                                End If


                            Case PurchaseOrder, "PURCHASEORDER"
                                PurchaseOrderAdd.Line = pIPPLineLO.ToArray
                                lTransactionData = PurchaseOrderAdd
                                PurchaseOrderRet = TheDataService.Add(Of PurchaseOrder)(PurchaseOrderAdd)
                                lRv = Not PurchaseOrderRet Is Nothing
                                If lRv Then
                                    pOutRetObj = PurchaseOrderRet
                                End If

                            Case Estimate
                                EstimateAdd.Line = pIPPLineLO.ToArray
                                lTransactionData = EstimateAdd
                                EstimateRet = TheDataService.Add(Of Estimate)(EstimateAdd)
                                lRv = Not EstimateRet Is Nothing
                                If lRv Then
                                    pOutRetObj = EstimateRet
                                End If

                            ' Credit card charges and credits are also sent as Purchase entities.
                            Case "CreditCardCharge".ToUpper
                                CreditCardChargeAdd.Line = pIPPLineLO.ToArray
                                lTransactionData = CreditCardChargeAdd
                                ' The returned entity replaces CreditCardChargeAdd, and that same
                                ' reference is what the caller receives.
                                CreditCardChargeAdd = TheDataService.Add(Of Purchase)(CreditCardChargeAdd)
                                lRv = Not CreditCardChargeAdd Is Nothing
                                If lRv Then
                                    pOutRetObj = CreditCardChargeAdd
                                End If

                            Case "CreditCardCredit".ToUpper
                                CreditCardCreditAdd.Line = pIPPLineLO.ToArray
                                lTransactionData = CreditCardCreditAdd
                                CreditCardCreditRet = TheDataService.Add(Of Purchase)(CreditCardCreditAdd)
                                lRv = Not CreditCardCreditAdd Is Nothing
                                If lRv Then
                                    pOutRetObj = CreditCardCreditRet
                                End If

                            ' Attachments and budget updates take no line list; the budget is the
                            ' one case that calls Update instead of Add.
                            Case "ATTACHMENT"
                                AttachableRet = TheDataService.Add(Of Attachable)(AttachableAdd)
                                lRv = Not AttachableRet Is Nothing
                                If lRv Then
                                    pOutRetObj = AttachableRet
                                End If

                            Case "BUDGETUPDATE"
                                BudgetRet = TheDataService.Update(Of Budget)(BudgetUpdate)
                                lRv = Not BudgetRet Is Nothing
                                If lRv Then
                                    pOutRetObj = BudgetRet
                                End If

                            ' A blank type is reported with the current record number and the loop
                            ' ends with lRv False.
                            Case ""
                                pOutReason = "Blank Trans/List function Record#=" & InCntWorkingOn
                                DoErrorsNoReturnCancel(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & vbTab & pOutReason, _
                                          "Hit YES to continue, NO to terminate, Cancel to cancel operation", vbYesNo, 7, False, False, True, Nothing)
                                Exit Do

                            ' An unknown type is reported; lRv stays False and the Exit Do after
                            ' the Try ends the loop.
                            Case Else
                                pOutReason = "Unknown Transaction type=" & lDoingTrns & " Row=" & InCntWorkingOn
                                DoErrorsNoReturnCancel(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & vbTab & pOutReason, _
                                          "Hit YES to continue, NO to terminate, Cancel to cancel operation", vbYesNo, 7, False, False, True, Nothing)
                        End Select

                    Catch ex As Exception
                        ' The reason carries the record number, name, reference and date so the
                        ' log and prompt identify the failing row.
                        pOutReason = "QuickBooks Do Requested failed " & ex.Message & " Record#=" & InCnt & " Name=" & TheName & " Ref#=" & TheRefNo & " Date=" & TheDate & vbCrLf
                        Dim iEx As Intuit.Ipp.Exception.IdsException = Nothing
                        Dim lEx As Object = ex
                        If Not ex.InnerException Is Nothing Then
                            ' When an inner exception exists, ex is treated as an IdsException,
                            ' the same unwrapping IPPExceptionMessage performs.
                            iEx = ex

                            ' Breaks into the debugger only when MyTesting is set.
                            If MyTesting Then
                                Debugger.Break()
                            End If

                            If lTransactionData IsNot Nothing Then
                                ' The sent object is serialized to XML so the rejected request can
                                ' be inspected in the log.
                                fnDebug("QuickBooks Do Request XML=" & vbCrLf & QBOAPIV3DT.QBAPIV3Cl.XmlSerializeObj2String(lTransactionData, "", ""), 5, False, True, True)
                            Else
                                fnDebug("QuickBooks Do Request Add Obj is nothing ", 5, False, True, True)
                            End If

                            pOutReason &= vbCrLf & iEx.InnerException.Message
                            ' Read late-bound through the Object lEx; only the first nested error
                            ' and its Detail are logged.
                            If Not lEx.InnerException.InnerExceptions Is Nothing AndAlso lEx.InnerException.InnerExceptions.Count > 0 Then
                                fnDebug("Inner Inner Error " & lEx.InnerException.InnerExceptions(0).Message & " " & lEx.InnerException.InnerExceptions(0).Detail, 5, False, True, True)
                            End If

                        End If


                        ' Throttled calls are retried while lRetryCnt <= nudThrottleRetries: with
                        ' 3 set, resends happen at counts 0 through 3, four in all, and a fifth
                        ' failure falls through to the error prompt. The wait is 1000 times the
                        ' seconds setting, e.g. 30 gives 30000 ms.
                        If Ern = 429 OrElse (Erd.ToLower.Contains("throttle") AndAlso Erd.Contains("003001")) Then
                            If lRetryCnt <= FormMain.nudThrottleRetries.Value Then
                                fnDebug("Throttle threshold, sleeping " & FormMain.nudThrottleRetrySecs.Value & " seconds " & _
                                          "retrycnt=" & lRetryCnt & " Err=" & Ern & " " & Erd & " " & pOutReason, 5, False, True, True)
                                lRetryCnt += 1
                                LabelUpdate(lblMsgCurr, "Throttle threshold reached, sleeping 1 min " & "retrycnt=" & lRetryCnt, True, False, 5, True)
                                Sleep(1000 * FormMain.nudThrottleRetrySecs.Value)
                                Continue Do
                            End If
                        End If
                        ' For tax-calculation errors every "failed" in the reason gets a warning
                        ' that the transaction may or may not have been imported, and the original
                        ' reason is appended again after a blank line.
                        If (pOutReason).Contains("encountered an error while calculating tax") Then
                            pOutReason = Replace(pOutReason, "failed", "failed." & vbCrLf & "This transaction may Or may Not have been imported. " & _
                                                 "You will have To check.") & vbCrLf & vbCrLf & pOutReason
                        End If
                        ' Any other failure goes to the YES/NO prompt, then the Exit Do below ends
                        ' the loop with lRv False.
                        DoErrorsNoReturnCancel(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & TheRefNo & vbTab & pOutReason _
                                       , "Hit YES to continue, NO to terminate, Cancel to cancel operation", vbYesNo, 7, False, False, True, Nothing)

                    End Try
                    ' On success the returned entity is wrapped in a SentResponse and stored in
                    ' the shared Response.
                    If lRv Then Response = New QBOAPIV3DT.QBAPIV3Cl.SentResponse With {.Detail = pOutRetObj}
                    Exit Do
                Loop
            End If 'bStop
        End If
        ' The stepping prompt runs after every call, including skipped and failed ones.
        If FormMain.chkStepThru.Checked Then
            lCntr = lCntr
            retB = MessageBox.Show(FormMain, "Order Stepping.  Continue Stepping?  Last Record$=" & InCntWorkingOn & " Cancel To Terminate import ", "TransImporterQO", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            ' Cancel (2) stops the import and sets the resume record to one before the current one
            ' (InCntWorkingOn 15 gives 14); the result is forced False even if the transaction was
            ' saved.
            If retB = 2 Then
                FormMain.lblMsg.Text = "Canceled - from Stepping "
                FormMain.txtResumeRecNo.Text = InCntWorkingOn - 1
                bStop = True
                lRv = False
            End If
            ' No (7) turns stepping off and continues; Yes keeps stepping.
            If retB = 7 Then
                FormMain.chkStepThru.Checked = False
            End If
        End If

        fnDebug("QuickBooks Do Request Exit " & lRv & " " & pOutReason, 5, False, True, True)
        qbDoRequest = lRv

    End Function 'qbDoRequest

    ''' <summary>
    ''' Appends the inner message to pOutReason rather than replacing it, then returns it; with no
    ''' inner exception the incoming pOutReason comes back unchanged. Only the first nested error is
    ''' added, with its Detail on a new line.
    ''' </summary>
    Public Function IPPExceptionMessage(Ex As Exception, Optional ByRef pOutReason As String = "") As String
        Dim iEx As Intuit.Ipp.Exception.IdsException = Nothing
        Dim lEx As Object = Ex
        If Not Ex.InnerException Is Nothing Then
            iEx = Ex

            pOutReason &= iEx.InnerException.Message
            If Not lEx.InnerException.InnerExceptions Is Nothing AndAlso lEx.InnerException.InnerExceptions.Count > 0 Then
                pOutReason &= " " & lEx.InnerException.InnerExceptions(0).Message & vbCrLf & _
                    lEx.InnerException.InnerExceptions(0).Detail
            End If
        End If
        Return pOutReason
    End Function


    ''' <summary>
    ''' Queries sales receipts through aQBCom into the shared SalesReceiptCollection and deletes
    ''' each one. Returns True once any delete succeeds, and stays True after later failures; it
    ''' returns False when the query fails, finds nothing, or every delete fails.
    ''' </summary>
    Private Function DeleteSub() As Boolean
        Dim lRv As Boolean
        Dim lErr As String = ""
        With aQBCom
            ' Mostly blank filters; on failure lErr receives the message and no deletes are
            ' attempted.
            If .SalesReceiptQuerySub("", "", True, "", "", True, "", "", "", "", "", "", "", False, Nothing, "", _
                                 SalesReceiptCollection, Nothing, lErr) Then
                Dim SalesReceiptColl = New List(Of SalesReceipt)
                If Not SalesReceiptCollection Is Nothing Then
                    For Each SalesReceiptRet In SalesReceiptCollection
                        ' Deletion goes through the IEntity interface so one Delete call serves
                        ' the sales receipt type.
                        Dim aRetBase As Intuit.Ipp.Data.IEntity = SalesReceiptRet
                        Try
                            V = TheDataService.Delete(Of IEntity)(aRetBase)
                            lRv = True
                        Catch mainex As System.Exception
                            ' The deepest non-null message wins (top, then inner, then
                            ' inner-inner) and is shown in a message box before the loop moves to
                            ' the next receipt.
                            lErr = mainex.Message
                            If Not mainex.InnerException Is Nothing AndAlso Not mainex.InnerException.Message Is Nothing Then
                                lErr = mainex.InnerException.Message
                            End If
                            If Not mainex.InnerException Is Nothing AndAlso Not mainex.InnerException.InnerException Is Nothing AndAlso Not mainex.InnerException.InnerException.Message Is Nothing Then
                                lErr = mainex.InnerException.InnerException.Message
                            End If
                            MsgBox(lErr)
                        End Try
                    Next SalesReceiptRet
                Else
                    L = L
                End If
            Else
                L = L
            End If
        End With
        Return lRv
    End Function


End Module 'qbCommonQBOV3
