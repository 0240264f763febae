' Adds a sales tax line to a new QuickBooks transaction whose kind is chosen by the template
' option buttons on the internal form. LineAddSalesTax first settles the reference number. It then
' asks aQBCom to start the header for an invoice, credit memo, sales receipt or estimate. Finally
' it hands the matching transaction object to TrnsSalesTaxLineAddSub for the line itself. Errors
' from any step land in one handler that reports them and falls through to the shared exit, which
' logs and returns whether a line was added.
Option Explicit On

Imports TransImporterQO.ErrorHandling
Imports TransImporterQO.CommonM
Imports TransImporterQO.QBExcelDefs

Imports DevDefined.OAuth

Imports Intuit.Ipp
Imports Microsoft.VisualBasic.CompilerServices
Imports Newtonsoft.Json
Imports QBOAPIV3DT

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the tax line was added; every early exit returns False. ByRef
    ''' parameters let the caller see a customer typed in at the prompt and the reason text written
    ''' to pOutReason.
    ''' </summary>
    Public Function LineAddSalesTax(ByRef pCust As String, Optional ByRef pDate As String = "", Optional ByRef pItem As String = "", Optional ByRef pQty As String = "", Optional ByRef pPrice As String = "", Optional ByRef pAmt As String = "", Optional ByRef pDesc As String = "", Optional ByRef pDoTax As Boolean = False, Optional ByRef pShipMethod As String = "", Optional ByRef pTemplate As String = "", Optional ByRef pRep As String = "", Optional ByRef pClass As String = "", Optional ByRef pClassListID As String = "", Optional ByRef pPending As String = "",
                          Optional ByRef pGroup As Boolean = False,
                          Optional ByRef pServiceDate As String = "", Optional ByRef pPONum As String = "",
                          Optional ByRef pMemo As String = "", Optional ByRef pAccntRec As String = "", Optional ByRef pListID As String = "", Optional ByRef pRefNo As String = "", Optional ByRef pOutReason As String = "") As Boolean
        Dim WeHaveLines As Boolean
        Dim findx As Integer
        On Error GoTo LASTErr

        fnDebug("Line Add Sales Tax Entered", 5, False, True, True)
        WhereAT = "LADT, Entered "

        ' A non-empty TheRefNo overrides the caller's pRefNo, and the result is then run through
        ' GetRefNo, which can also write to pOutReason.
        Dim REFNO As String = pRefNo
        Dim rr As String
        rr = TheRefNo
        If rr <> "" Then
            REFNO = rr
        End If

        WhereAT = "LADT, test ttt "
        Dim aTransObject As Object = Nothing

        REFNO = GetRefNo(REFNO, False, pOutReason)

        If FormInternal.optTempInvoice.Checked = True Then
            aTransObject = InvoiceAdd

            ' An invoice cannot be started without a customer, so the user is asked for one.
            ' Answering No, or leaving the input box empty (which also sets RetB to 2), abandons
            ' the row before any header is created.
            If pCust = "" Then
                findx = findx
                pOutReason = "The Customer job is missing for invoice row#=" & Row & " (LAST)"
                DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & pOutReason, "Enter the Customer:job name now?. Yes to enter name now, NO to skip, Cancel to stop Import", vbYesNo, -3, False, False, True, False, Nothing)
                If retB = vbYes Then
                    pCust = InputBox("Enter Customer:Job name exactly as in QuickBooks", , )
                    If pCust = "" Then
                        RetB = 2
                        GoTo DoneExit
                    End If
                Else
                    GoTo DoneExit
                End If
            End If


            aQBCom.InvoiceAddSub(pCust, "",
                               pShipMethod, pMemo, pAccntRec, "",
                               "",
                               "", "", "",
                               "",
                               "",
                               "", "", "",
                               REFNO, False, False, False, "", "",
                               Nothing, Nothing,
                               Nothing, True,
                               "",
                               "", "", "", "", "", "", 0D, True, "", False, Nothing,
                               False, Nothing, True, "", "", "",
                               "", "", Date.MinValue, "", True, True, True, "")

        ElseIf FormInternal.optTempCreditMemo.Checked = True Then
            aTransObject = CreditMemoAdd
            ' WeHaveLines takes the header result here, but it is replaced by the outcome of the
            ' common line add below.
            WeHaveLines = aQBCom.CreditMemoAddSub(pCust, "", pMemo, "", "", "", TemplateSales, "",
                    pShipMethod, "", "", "", "", "", REFNO,
                    False, False, False, "", "", Nothing, Nothing, "",
                    "", Nothing, True, False, "", "", "", "", "", "", Nothing,
                    "", "", Date.MinValue, "", "", True, 0D, "", False,
                    "", "", "", "", "", "")
        ElseIf FormInternal.optTempSalesReceipt.Checked = True Then
            aTransObject = SalesReceiptAdd
            ' rr, which held TheRefNo, is handed to GetIfThereEither for each of the two account
            ' columns and then passed to SalesReceiptAddSub, so whatever those calls leave in it
            ' reaches the receipt header.
            GetIfThereEither(rr, cboColsAccntDepositToEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            GetIfThereEither(rr, cboColsAccnt2En, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")


            aQBCom.SalesReceiptAddSub(pCust, "", pMemo, Nothing, Nothing, "", "", TemplateSales, "", Nothing, Nothing, "", "", "", "", "",
                "", "", "", "", "", REFNO, Nothing, False, True, "", "", "", "", "", "", pShipMethod,
                "", "", "", "", "", 0D, "", True, Nothing, rr, "", "", "", False, Nothing, "", "", "", "", Date.MinValue, "")
            findx = findx


        ElseIf FormInternal.optTempEstimate.Checked = True Then
            aTransObject = EstimateAdd
            aQBCom.EstimateAddSub(pCust, pMemo, "", "", "", "",
                                "", "", "", "", "", "", "", "", "",
                                REFNO, False, False, False, "", "", Nothing, Nothing, Nothing, True,
                                "", "", "", "", "", 0D, True, "", False, Nothing, False, Nothing, True,
                                "", "", "", "", "", Date.MinValue, "", "")


        Else
            ' No template option is checked: the error is reported, RetB is set to 2 and bStop is
            ' raised so the import halts, and False is returned.
            Msg = "Line Add Sales Tax Invalid Trns Type "
            DoErrorsNoReturn(Msg, "CRITICAL", "Hit YES to continue, NO to terminate", vbYesNo, 7, True, False, True, False, Nothing)
            RetB = 2
            bStop = True
            GoTo DoneExit
        End If

        WhereAT = "LADT, do Common "
        ' aTransObject was set in the chosen branch, so the same line-add routine serves all four
        ' transaction kinds. On failure, Exit Function skips the exit log and returns the
        ' function's unassigned result, False.
        If aQBCom.TrnsSalesTaxLineAddSub(aTransObject, pCust, pDate, pItem, pQty, pPrice, pAmt, pDesc, pDoTax,
          pPending, pShipMethod, pTemplate, pRep, pClass, pClassListID,
           "", "",
           pServiceDate, pGroup, "",
           False,
           pPONum, ""
           ) = True Then
            WeHaveLines = True
        Else
            Exit Function
        End If

        WhereAT = "LADT, exit "

DoneExit:
        fnDebug("Line Add Sales Tax Exit " & WeHaveLines & " " & pOutReason, 5, False, True, True)
        Return WeHaveLines
LASTErr:

        Ern = Err.Number
        Erd = Err.Description
        Msg = "Line Add QuickBooks OE Sales Tax err=" & Ern & " " & Erd
        ' In testing, Resume retries the failing statement after the debugger break instead of
        ' reporting it.
        If MyTesting Then
            Debugger.Break()
            Resume
        End If
        DoErrorsNoReturnStdCancel(Msg, "ERROR", "Hit YES to continue, NO to terminate, Cancel to cancel operation", vbYesNoCancel, 7, False, False, True, 1, False, Nothing)
        ' A retB of 2 means Cancel was chosen and only updates the status label; Resume DoneExit
        ' then clears the error and returns whatever WeHaveLines holds.
        If retB = 2 Then
            lblMsg.Text = "Operation Canceled (LASTErrX)"
        End If
        Resume DoneExit
    End Function

    Private Function DoCreditMemoRefundStuff(pItem As String, QtyStr As String, LineAmtStr As String, pCust As String, pShipMethod As String, ByRef MyTransLineObj As Object) As Boolean
    End Function
End Class
