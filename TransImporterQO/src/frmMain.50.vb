' Looks up one transaction in QuickBooks Online by its reference number and returns its type,
' date, party name and total to the caller. OrderQuerySub chooses the query from whichever
' transaction-type option on FormInternal is checked and passes the search to
' qbCommonQBOV3.aQBCom. It then reads the found object from the matching Ret field on
' qbCommonQBOV3, or, for purchase orders, from the ByRef argument filled by the call. Name, date
' and amount are read late-bound, and error 438 is skipped so that a property the object lacks
' leaves its value empty. Prompts and errors go through the shared DoErrors routines and the retB,
' Ern, Erd and Msg fields.
Imports Intuit.Ipp.DataService
Imports Intuit.Ipp.QueryFilter
Imports System.Web
Imports System.Management
Imports System.Math
Imports EDIDev
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.Compatibility
Imports DevDefined.OAuth
Imports RestSharp
Imports Newtonsoft.Json
Imports QBOAPIV3DT

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the selected query found the reference number. Every output is
    ''' cleared first, so on False the caller gets empty strings and Nothing.
    ''' </summary>
    Function OrderQuerySub(ByRef pNo As String,
                              ByRef pOutObj As Object,
                              ByRef pOutTypeStr As String,
                              ByRef pOutDate As String,
                              ByRef pOutName As String,
                              ByRef pOutAmt As String,
                                    Optional ByRef pOutReason As String = "") As Boolean
        Dim aTotalAmt As String = ""
        Dim atotaltax1 As String = ""
        Dim atotaltax2 As String = ""
        Dim atotaltax3 As String = ""
        Const cMod As String = "OrderQuerySub"
        On Error GoTo L2
        ' Cleared so that an answer left over from an earlier prompt is not read as the reply to
        ' the prompt below; 2 means the user chose to terminate.
        retB = 0
        pOutReason = ""
        fnDebug("Order Query Sub Entered " & pNo, 5, False, True, True)
        OrderQuerySub = False
        pOutObj = Nothing
        pOutTypeStr = ""
        pOutDate = ""
        pOutName = ""
        pOutAmt = ""
        If pNo = "" Then
            Msg = "Order Query for refno = nil is not allowed"
            DoErrorsNoReturnStd(Msg, "INFO", "Hit YES to continue, NO to terminate, Cancel to cancel operation", vbYesNoCancel, 7, False, False, True, 1, False, Nothing)
            If retB = 2 Then
                Me.lblMsg.Text = "Operation Terminated (OOS1293)"
            End If
        Else
            ' Or evaluates both checkboxes, so either invoice option routes the lookup to the
            ' invoice query.
            If FormInternal.optTempInvoice.Checked Or FormInternal.optTempInvoicePayment.Checked Then
                pOutTypeStr = "I"
                Ern = 0 : Erd = ""
                OrderQuerySub = qbCommonQBOV3.aQBCom.InvoiceQuerySub("", pNo, True, "", "", True, "", "", "", "", "", "", "", Nothing, True, 500 _
                                                    , Nothing, "", False, False, Nothing, False, QBCommonCL.enPaidStatus.All, Nothing, "", "", Nothing, Nothing, "", False, "", False, pOutReason)
                If OrderQuerySub = True Then
                    pOutObj = qbCommonQBOV3.InvoiceRet
                End If
            ElseIf FormInternal.optTempSalesReceipt.Checked Then
                pOutTypeStr = "SR"
                ' When cached transaction reports are enabled, no query runs here, so the function
                ' stays False with pOutTypeStr already set.
                If FormSettingsBase.chkCacheTransReportEnabled.Checked = True Then
                Else
                    OrderQuerySub = qbCommonQBOV3.aQBCom.SalesReceiptQuerySub("", pNo, True, "", "", True, "", "", "", "", "", "", "", False, Nothing, "", Nothing, Nothing, pOutReason)
                    If OrderQuerySub = True Then
                        pOutObj = qbCommonQBOV3.SalesReceiptRet
                    End If
                End If
            ElseIf FormInternal.optTempBill.Checked Then
                pOutTypeStr = "B"
                If FormSettingsBase.chkCacheTransReportEnabled.Checked = True Then
                Else
                    OrderQuerySub = qbCommonQBOV3.aQBCom.BillQuerySub("", pNo, "", "", "", "", "", "", "", "", "", True, True _
                        , Nothing, False, True, 200, QBCommonCL.enPaidStatus.All, Nothing, Nothing, Nothing, pOutReason)
                    If OrderQuerySub = True Then
                        pOutObj = qbCommonQBOV3.BillRet
                    End If
                End If
            ElseIf FormInternal.Chks(5).Checked Then
                ' The type string is taken from the checkbox caption rather than a fixed code, so
                ' changing that caption changes what callers receive.
                pOutTypeStr = FormInternal.Chks(5).Text
                ' pOutObj is passed ByRef, so the query fills the result object directly and no
                ' Ret field is read afterwards.
                OrderQuerySub = qbCommonQBOV3.aQBCom.PurchaseOrderQuerySub("", "", pNo, "", "", "", "", "", "", "", "", True, True, "", "", "", "0" _
                            , Nothing, True, True, Nothing, True, "", "", Nothing, pOutObj, "", "", False, 500, Nothing, pOutReason)
            ElseIf FormInternal.optTempVendorCredit.Checked Then
                pOutTypeStr = "V"

                If FormSettingsBase.chkCacheTransReportEnabled.Checked = True Then
                Else
                    OrderQuerySub = qbCommonQBOV3.aQBCom.VendorCreditQuerySub("", pNo, "", "", "", "", "", "", "", "", "", True, True, _
                        Nothing, False, True, 200, QBCommonCL.enPaidStatus.All, Nothing, "")
                    If OrderQuerySub = True Then
                        pOutObj = qbCommonQBOV3.BillRet
                    End If
                End If
            End If
            If OrderQuerySub = True Then
                '_______Order Found in QB
                If Not (pOutObj Is Nothing) Then
                    ' A bill or vendor credit may have no CustomerRef, which raises error 438. The
                    ' handler resumes at the next line, pOutName stays empty, and the VendorRef
                    ' name is tried instead.
                    QBAPIV3Cl.QBGetVal(pOutObj.CustomerRef.FullyQualifiedName, pOutName, False, False, False)
                    If pOutName = "" Then
                        QBAPIV3Cl.QBGetVal(pOutObj.VendorRef.FullyQualifiedName, pOutName, False, False, False)
                    End If
                    pOutDate = pOutObj.TxnDate

                    aTotalAmt = ""
                    atotaltax1 = ""
                    atotaltax2 = ""
                    atotaltax3 = ""
                    ' Not every transaction type has all four amount properties, so each missing
                    ' one is skipped and keeps its empty value.
                    On Error Resume Next
                    aTotalAmt = pOutObj.TotalAmt
                    atotaltax1 = pOutObj.TxnTaxDetail.TotalTax
                    atotaltax2 = pOutObj.tax1total
                    atotaltax3 = pOutObj.tax2total
                    ' Restores the normal handler so later failures are reported instead of
                    ' silently skipped.
                    On Error GoTo L2
                    ' Val of an empty string is 0. For example, TotalAmt "100.00", TotalTax "8.25"
                    ' and no tax1total or tax2total sum to 108.25, which is formatted as "108.25".
                    D = Round(Val(aTotalAmt) + Val(atotaltax1) + Val(atotaltax2) + Val(atotaltax3), 2)
                    pOutAmt = VB6.Format(D, "0.00")
                Else
                    '_______Order Not Found in QB
                End If
            End If
        End If
L1:
        fnDebug("Order Query Sub Exit  " & OrderQuerySub & " " & pOutReason, 5, False, True, True)
        Exit Function
L2:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Order Querry Sub Err=" & Ern & " " & Erd
        ' Error 438 is "object doesn't support this property or method"; continuing leaves the
        ' output that was being read empty.
        If Ern = 438 Then
            Resume Next 'to let CustRef.FullyQUalifiedName get empty
        End If
        ' While testing, execution breaks into the debugger and Resume retries the failing line.
        If MyTesting = True Then
            Stop
            Resume
        End If
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, False, Nothing)
        ' Jumps to L1 so the exit is still logged after the error is reported.
        Resume L1
    End Function


    ''' <summary>
    ''' No result is set, so this returns False after writing only the exit line to the debug log;
    ''' none of the optional parameters is read.
    ''' </summary>
    Function EstimateQuerySubObsolete(Optional ByRef pCust As String = "",
                              Optional ByRef pRefNo As String = "",
                              Optional ByRef pGetLines As Boolean = True,
                              Optional ByRef pShipMeth As String = "",
                              Optional ByRef pTxnID As String = "",
                              Optional ByRef pGetLinked As Boolean = True,
                              Optional ByRef pFromDate As String = "",
                              Optional ByRef pToDate As String = "",
                              Optional ByRef pPending As String = "",
                              Optional ByRef pCol As Object = Nothing, Optional ByRef pColLines As Collection = Nothing,
                              Optional ByRef pOutReason As String = "") As Boolean

        Const cMod As String = "EstimateQuerySub"
Again:
        On Error GoTo L2

L0:
        fnDebug("Estimate Query Sub Exit " & EstimateQuerySubObsolete & " " & pOutReason, 5, False, True, True)

        Exit Function
L2:     'Error trap
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Estimate Query Sub Err=" & Ern & " " & Erd
        ' Unlike OrderQuerySub, the testing break is checked before error 438, so under test even
        ' a missing property stops execution.
        If MyTesting = True Then
            Stop
            Resume
        End If
        If Ern = 438 Then
            Resume Next 'to let CustRef.FullyQUalifiedName get empty
        End If
        Msg = "Unable to complete Estimate Query " & vbCrLf & Msg
        DoErrorsNoReturnStd(Msg, "ERROR", "Hit YES to continue, NO to terminate, Cancel to cancel operation", vbYesNoCancel, 7, False, False, True, 1, False, Nothing)
        If retB = 2 Then
            Me.lblMsg.Text = "Operation aborted (EEQ38)"
        End If
        ' Resumes at L0 so the exit line is logged after the error is reported.
        Resume L0
    End Function
End Class
