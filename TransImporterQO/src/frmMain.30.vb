' Records a payment that was entered on an imported invoice row against the QuickBooks Online
' invoice just returned, and trims imported item names at a configured marker. DoInvoicePayment
' reads the paid amount and ref number from the row's mapped columns and compares the amount with
' the invoice's open balance. It then either builds a payment by transaction id and sends it, or
' takes the overpayment path. Cancellation travels through the shared CommonM.retB flag, which the
' function resets on entry. It also reports failures through pOutReason.
Option Strict Off
Option Explicit On

Imports System
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.DataService
Imports Intuit.Ipp.QueryFilter
Imports QBOAPIV3DT
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False only when a payment step fails or the user cancels. A missing amount, a zero
    ''' amount, an unchecked option or a non-invoice all fall through to True.
    ''' </summary>
    Private Function DoInvoicePayment(ByRef pTransRet As Object, Optional ByRef pOutReason As String = "") As Boolean
        Dim s As Double
        Dim t As Double
        Dim paymentDoneOK As Boolean
        Dim InvPaidamt As String
        Dim InvRefNo As String
        Dim InvTxnId As String
        Dim fooAry() As String
        Dim x As Short

        On Error GoTo DoInvoicePayment_Error

        ' Clears any cancel flag left by an earlier row, so the retB = 2 checks below only react
        ' to calls made here.
        CommonM.retB = 0
        pOutReason = ""
        CommonM.fnDebug("Do Invoice Payment Entered ", 5)
        CommonM.GetIfThereEither(InvRefNo, cboColsRefNo2En, False)

        If aTransImporterM.FormInternal.optTempInvoicePayment.Checked = True Then
            'If using column DO Invoice Payment then yes this is a bit screwey, usually not this way
            'and is used to take care of payments that were made via Invoices
            If TypeOf pTransRet Is Intuit.Ipp.Data.Invoice Then 'must be invoice
                qbCommonQBOV3.InvoiceRet = pTransRet
                CommonM.GetIfThereEither(InvPaidamt, cboColsPaymentAmtEn, False)
                ' Val turns a blank or non-numeric amount into 0. A zero amount therefore skips
                ' payment just as an empty cell does.
                t = Val(InvPaidamt)
                If InvPaidamt <> "" Then
                    If t <> 0 Then
                        Dim TrnsOpenAMountStr As String
                        QBAPIV3Cl.QBGetVal(qbCommonQBOV3.InvoiceRet.Balance, TrnsOpenAMountStr)
                        s = Val(TrnsOpenAMountStr)
                        QBAPIV3Cl.QBGetVal(qbCommonQBOV3.InvoiceRet.DocNumber, aTransImporterM.TheRefNo)
                        QBAPIV3Cl.QBGetVal(qbCommonQBOV3.InvoiceRet.TxnDate, aTransImporterM.TheDate)
                        QBAPIV3Cl.QBGetValFN(qbCommonQBOV3.InvoiceRet.CustomerRef, aTransImporterM.TheName)
                        InvTxnId = qbCommonQBOV3.InvoiceRet.Id
                        ' When the ref number column is empty, the invoice's own DocNumber is used
                        ' to look it up.
                        If InvRefNo = "" Then InvRefNo = aTransImporterM.TheRefNo

                        ' Example: a paid amount of 150 against an open balance of 100 takes this
                        ' branch. An amount of 80 against the same balance goes to the payment by
                        ' transaction id below.
                        If t > s Then
                            ' Overpayments are only passed on when partial payments and one of the
                            ' auto-apply modes are on. The full amount is then sent by ref number
                            ' with no invoice id.
                            If chkRPDoPartialPayments.Checked = True AndAlso (optRPApplyAuto.Checked = True OrElse optRPApplyAutoBySPL.Checked = True) Then
                                paymentDoneOK = DoSalesPayment(VB6.Format(t, "0.00"), InvRefNo, "", True, "", pOutReason)
                                If Not paymentDoneOK Then
                                    ' A retB of 2 means the user already cancelled inside
                                    ' DoSalesPayment, so the function leaves without a second
                                    ' warning.
                                    If CommonM.retB = 2 Then GoTo DoInvoicePayment_Exit
                                    CommonM.Msg = "Invoice was created but Payment Could not be auto applied, amount (" & VB6.Format(t, "0.00") & ") > Open amount (" & VB6.Format(s, "0.00") & ") on invoice ref#=" & aTransImporterM.TheRefNo & ", Name=" & aTransImporterM.TheName & ", row=" & CStr(CommonM.InCntWorkingOn)
                                    ErrorHandling.DoErrorsNoReturnCancelStop(CommonM.Msg, "WARNING", "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False)
                                    If CommonM.retB = 2 Then lblMsg.Text = "Canceled (DSS03058)"
                                    GoTo DoInvoicePayment_Exit
                                End If
                            Else
                                CommonM.Msg = "Invoice was created but Payment amount (" & VB6.Format(t, "0.00") & ") > Open amount (" & VB6.Format(s, "0.00") & ") on invoice ref#=" & aTransImporterM.TheRefNo & ", Name=" & aTransImporterM.TheName & ", row=" & CStr(CommonM.InCntWorkingOn)
                                ' If the user does not cancel, control falls through to return
                                ' True, even though no payment was made.
                                ErrorHandling.DoErrorsNoReturnCancelStop(CommonM.Msg, "WARNING", "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False)
                                If CommonM.retB = 2 Then
                                    lblMsg.Text = "Canceled (DSS03058A)"
                                    GoTo DoInvoicePayment_Exit
                                End If
                            End If
                        Else
                            ' Builds the payment tied to this exact invoice by its Id, so that
                            ' another invoice with the same ref number cannot receive it.
                            If Not DoSalesPayment(VB6.Format(t, "0.00"), InvRefNo, InvTxnId, "BYTXNID", "", pOutReason) Then GoTo DoInvoicePayment_Exit
                            ' The payment built for this invoice is sent now, as a Payment, and counted and logged.
                            Dim lDoing As String = aTransImporterM.DoingTrns
                            ' DoingTrns is switched to "Payment" only for the request and then
                            ' restored, so the caller still sees the transaction type it was
                            ' importing.
                            aTransImporterM.DoingTrns = "Payment"
                            paymentDoneOK = qbCommonQBOV3.qbDoRequest("Invoice Payment", False, Nothing, Nothing, False, True, Nothing, False, False, False, "", "", "", True, "", qbCommonQBOV3.ReceivePaymentRet, New List(Of Line), Nothing, pOutReason)
                            aTransImporterM.DoingTrns = lDoing
                            If Not paymentDoneOK Then GoTo DoInvoicePayment_Exit
                            ' Slot 4 of TheCountsAR is advanced only after a successful send.
                            CommonM.TheCountsAR(4) += 1
                            DoWriteLog("", "", "", "", "TRNS", "", qbCommonQBOV3.ReceivePaymentRet, "Added", "")
                        End If
                    End If
                End If
            End If
        End If
        paymentDoneOK = True

DoInvoicePayment_Exit:
        CommonM.fnDebug("Do Invoice Payment  Exit " & CStr(paymentDoneOK) & " " & pOutReason, 5)
        DoInvoicePayment = paymentDoneOK
        Exit Function

DoInvoicePayment_Error:
        Ern = Err.Number : Erd = Err.Description
        Msg = "Do Invoice Payment Err=" & Ern & " " & Erd & " " & WhereAT
        ' If WhereAT ends with "Ignore" followed by this error's number, execution resumes at the
        ' statement after the failure.
        fooAry = Split(WhereAT, " ") : x = UBound(fooAry)
        If x > 0 Then
            If fooAry(x - 1) = "Ignore" And Val(fooAry(x)) = Ern Then
                Resume Next
            End If
        End If
        If MyTesting Then
            Stop
            ' While testing, execution breaks into the debugger and Resume retries the failing
            ' statement.
            Resume
        End If
        retB = 0 : Msg = "The program had an error trying to do a sales trans " & vbCrLf & Msg & vbCrLf & "row=" & CStr(CommonM.InCntWorkingOn)
        pOutReason = Msg
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False)
        ' The function exits returning whatever paymentDoneOK held when the error occurred.
        Resume DoInvoicePayment_Exit

    End Function

    ''' <summary>
    ''' Cuts an item name just before the first match of the Settings "remove after" text, where
    ''' each "~" stands for a space. For example, "~-~" becomes " - ", so "Widget - Blue" is found
    ''' at position 7 and becomes "Widget".
    ''' </summary>
    Private Function RemoveFrom4ItemName(ByRef pName As String) As String
        Dim fPos As Short
        Dim LookFor As String = ""
        Dim fixed As String = ""
        Dim t As String = Trim(pName)

        LookFor = Replace(Trim(aTransImporterM.FormSettings.cboItemRemoveAfter.Text), "~", " ")
        ' Below 7, as with an empty name, an empty marker or no match, the name comes back trimmed
        ' but otherwise unchanged.
        If thisPV < 7 Then GoTo RemoveFrom4ItemName_Exit
        If t = "" Then GoTo RemoveFrom4ItemName_Exit
        If LookFor = "" Then GoTo RemoveFrom4ItemName_Exit
        fPos = InStr(t, LookFor)
        If fPos <= 0 Then GoTo RemoveFrom4ItemName_Exit
        fixed = Trim(Microsoft.VisualBasic.Left(t, fPos - 1))
        fnDebug("ItemNmRemove " & t & " with " & fixed, 5)
        t = Trim(fixed)

RemoveFrom4ItemName_Exit:
        RemoveFrom4ItemName = t

    End Function


End Class
