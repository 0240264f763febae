' Applies an imported payment to open invoices on the Intuit IPP receive-payment object
' ReceivePaymentAdd. DoReceivePaymentsNotFnd1 walks the open-invoice arrays and adds one payment
' line per invoice until the amount is used up, marking each used invoice so later passes skip it.
' DoReceivePayemtCheck4Diff compares the payment with an invoice balance and asks the user what to
' do about an overpayment, an underpayment or a missing invoice. Both share module-level state:
' ReceivePaymentAdd, RPTotalSoFarDbl, SkipSPLs, UsePaymentARAccnt and the user's answer in retB.
' They return True only when the payment may go ahead; a cancel, skip or failure leaves the
' default False.
Imports Intuit.Ipp.Data
Imports DevDefined.OAuth.Framework
Imports Microsoft.VisualBasic.Compatibility
Imports QBOAPIV3DT.QBAPIV3Cl
Partial Module aTransImporterM
    ''' <summary>
    ''' Decides how to treat the gap between pAmt and the invoice balance BalDbl, with ItFnd telling
    ''' whether a matching invoice was found. PayDiffDbl = Val(pAmt) - BalDbl: 150 against 100 gives
    ''' 50, which triggers the overpayment prompt, and 80 against 100 gives -20, which is an
    ''' underpayment. A positive gap under 0.01, such as 0.004, matches no branch and is accepted as
    ''' is.
    ''' </summary>
    Private Function DoReceivePayemtCheck4Diff(ByRef pAmt As String, ByRef pTrnsDate As String, ByRef RunningAmtDbl As Double, ByRef MyCustName As String, ByRef BalDbl As Double,
                                      ByRef PayDiffDbl As Double, ByRef ItFnd As Boolean, ByVal pRefNo As String, ByRef mMemo As String, Optional ByRef pOutReason As String = "")
        Dim i As Integer = 0
        On Error GoTo DoReceivePayemtCheck4DiffError

        ' RunningAmtDbl is reset and then taken from the total already on ReceivePaymentAdd, if
        ' one exists; here it is used only in the underpayment log text.
        pOutReason = ""
        RunningAmtDbl = 0
        If ReceivePaymentAdd IsNot Nothing Then
            Call QBGetVal(ReceivePaymentAdd.TotalAmt, RunningAmtDbl, False, False, False)
        End If

        PayDiffDbl = Val(pAmt) - BalDbl

        If ItFnd = True AndAlso PayDiffDbl = 0 Then
            'they are the same so just do it
        ElseIf ItFnd = True AndAlso PayDiffDbl >= 0.01 Then
            Msg = "The Payment amount (" & Format(Val(pAmt), FormatAmt) & ") was more than the Invoice open amount (" & Format(BalDbl, FormatAmt) & "). Do you want to accept the extra amount (" & Format(PayDiffDbl, FormatAmt) & ")?  for name=" & MyCustName & _
                  " invoice#=" & InvNoStr & _
                  ", Payment Amt#=" & pAmt & _
                  ", Diff=" & Format(PayDiffDbl, "#,##0.00") & _
                  ", apx row=" & InCntWorkingOn & _
                  ", Date=" & pTrnsDate & _
                  ", rec#=" & InCntWorkingOn

            Call DoErrorsNoReturnCancelStop(Msg, "INFO" & vbTab & InCntWorkingOn & vbTab & MyCustName & vbTab & Msg, "Hit YES to Continue, No to Skip, Cancel to cancel import", MsgBoxStyle.YesNo,
                                           -99, False, False, True, False, Nothing)
            ' The user's answer comes back in retB. Cancel stops the import, while No sets
            ' SkipSPLs and zeroes RPTotalSoFarDbl so the payment is dropped; both leave the result
            ' False.
            If retB = vbCancel Then
                My.Forms.frmMain.lblMsg.Text = "Operation Canceled (DRP00662)"
                DoReceivePayemtCheck4Diff = False
                Exit Function
            ElseIf retB = vbNo Then
                SkipSPLs = True
                RPTotalSoFarDbl = 0
                GoTo ExitFunction
            End If
            ' Accepting the overpayment makes the whole payment amount the running total.
            RPTotalSoFarDbl = Val(pAmt)
        ElseIf ItFnd = False Then
            Msg = "No Matching Unpaid invoice Found for this amount/name=" & MyCustName & _
                  ", invoice#=" & InvNoStr & _
                  ", invoice amt=" & pAmt & _
                  ", apx row=" & InCntWorkingOn & _
                  ", Date=" & pTrnsDate & _
                  ", record#=" & InCntWorkingOn
            Call DoErrorsNoReturnCancelStop(Msg, "ERROR" & vbTab & InCntWorkingOn & vbTab & pAmt & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo,
                 vbNo, False, False, True, False, Nothing)
            If retB = vbCancel Then
                My.Forms.frmMain.lblMsg.Text = "Operation Canceled (DRP00662)"
                Exit Function
            End If
            ' With partial payments turned off, a missing invoice skips this payment; otherwise
            ' the function returns True and the caller carries on.
            If FormMain.chkRPDoPartialPayments.Checked = False Then
                SkipSPLs = True
                GoTo ExitFunction
            End If
        ElseIf ItFnd = True AndAlso PayDiffDbl < 0 Then
            Msg = "The Payment amount (" & Format(Val(pAmt), FormatAmt) & ") was less than the Invoice balance (" & Format(BalDbl, FormatAmt) & ").  do you want to accept this? Cust = " & MyCustName & _
                  " invoice#=" & InvNoStr & _
                  ", Payment Amt#=" & pAmt & _
                  " difference=" & VB6.Format(PayDiffDbl, "#,##0.00") &
                  ", apx row=" & InCntWorkingOn & _
                  ", Date=" & pTrnsDate & _
                  ", rec#=" & InCntWorkingOn
            ' B stays False on every path here, so the adjustment line is added only when
            ' chkRPAAHidden is checked, which also skips the prompt. After a Yes answer, the
            ' message is only written to the debug log.
            B = False
            If FormMain.chkRPAAHidden.Checked = False Then
                Call DoErrorsNoReturnCancelStop(Msg, "INFO" & vbTab & InCntWorkingOn & vbTab & RunningAmtDbl & vbTab & Msg, "Hit YES to Continue, No to Skip, Cancel to cancel import", MsgBoxStyle.YesNo,
                           -99, False, False, True, False, Nothing)
                If retB = vbCancel Then
                    My.Forms.frmMain.lblMsg.Text = "Operation Canceled (DRP00662B)"
                    Exit Function
                ElseIf retB = vbNo Then
                    SkipSPLs = True
                    RPTotalSoFarDbl = 0
                    GoTo ExitFunction
                End If
                B = False
            End If
            If B = True OrElse FormMain.chkRPAAHidden.Checked = True Then
                WhereAT = "DRP, FFFaa "
                ' Adds a line for the negative difference, for example -20.00 when 80 is paid on
                ' 100, using the A/R account left in UsePaymentARAccnt. A failed add leaves the
                ' result False.
                If aQBCom.ReceivePaymentLineAddSub(IPPLineAR, ReceivePaymentAdd, MyCustName, "", pTrnsDate, UsePaymentARAccnt, "", PayDiffDbl, Format(PayDiffDbl, FormatAmt),
                                                                                       "", True, "", mMemo, "", False, pRefNo, Nothing, False, "", "", "", False, PaymentMethod, Accnt2, "", "", Nothing, True, "") = False Then
                    'error
                    GoTo ExitFunction
                End If
            Else
                Call fnDebug(Msg, 5, False, True, True)
            End If
        End If
        DoReceivePayemtCheck4Diff = True
' The normal, skip and error paths all reach this point, so the logged result shows whether the
' payment went ahead.
ExitFunction:
        Call fnDebug("Do Receive Payment Check 4 Diff Exit " & DoReceivePayemtCheck4Diff & " " & pOutReason, 5, False, True, True)
        Exit Function
' In test mode, Resume retries the failing line under the debugger. Otherwise the error is
' reported with WhereAT as its location, and Resume ExitFunction returns False.
DoReceivePayemtCheck4DiffError:
        Ern = Err.Number
        Erd = Err.Description
        pOutReason = "Do receive Payments Check 4 Diff Err=" & Ern & " " & Erd & " " & WhereAT
        If MyTesting Then
            Stop
            Resume
        End If
        retB = 0
        pOutReason = "The program had an error trying to process " & vbCrLf & pOutReason
        Call DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate",
                                MsgBoxStyle.YesNo, vbNo, False, False, True, False, Nothing)
        Resume ExitFunction
    End Function
    ''' <summary>
    ''' Spreads RunningAmtDbl across the first itrnNdx entries of the parallel arrays TxnIDAR,
    ''' dTrnsAmtAR and TrnsARAccntFromInvAR, adding one linked payment line per open invoice. For
    ''' example, 250 against invoices of 100 and 200 gives a line of 100, leaving 150, then a line
    ''' of 150 on the second invoice. RPTotalSoFarDbl then grows by 250 and ItFnd becomes True.
    ''' </summary>
    Private Function DoReceivePaymentsNotFnd1(ByRef pAmt As String, ByRef pRefNO As String, ByRef pTrnsDate As String, ByRef ItFnd As Boolean, ByRef RunningAmtDbl As Double, ByRef MyCustName As String,
                                       ByRef mMemo As String, Optional ByRef pOutReason As String = "")
        Dim i As Integer = 0
        Dim LineAmtStr As String = ""
        pOutReason = ""
        Try
            Call fnDebug("Do receive Payments Check Not Found1 Entered Amt=" & pAmt & " ref=" & pRefNO, 5, False, True, True) '12/28/2023
            For i = 0 To itrnNdx - 1
                ' This is set before the skip test, so the A/R account left for later lines
                ' belongs to the last entry visited, which may not be one that was paid.
                UsePaymentARAccnt = TrnsARAccntFromInvAR(i)
                ' An entry counts as consumed once its amount is zeroed and its id is prefixed
                ' with ~, so it is never applied twice in this run.
                If dTrnsAmtAR(i) = 0 OrElse Left(TxnIDAR(i), 1) = "~" Then
                    '  have cleared out of the array already
                ElseIf RunningAmtDbl <= dTrnsAmtAR(i) Then
                    'one invoice covers it all
                    WhereAT = "DRP, AAA "
                    LineAmtStr = ""
                    ' A zero remainder is passed as an empty line amount rather than 0.00.
                    If RunningAmtDbl <> 0 Then
                        LineAmtStr = Format(RunningAmtDbl, FormatAmt)
                    End If
                    If aQBCom.ReceivePaymentLineAddSub(IPPLineAR, ReceivePaymentAdd, MyCustName, "", pTrnsDate, UsePaymentARAccnt, "", LineAmtStr, Format(RunningAmtDbl, FormatAmt),
                                                       "", True, "", mMemo, "", False, pRefNO, Nothing, False, pAmt, "", "", False, PaymentMethod, Accnt2, "", TxnIDAR(i), Nothing, False, pOutReason) = False Then
                        'had an error'
                        GoTo ExitFunction
                    Else
                        ItFnd = True
                        RPTotalSoFarDbl = RPTotalSoFarDbl + RunningAmtDbl
                        ' The invoice is marked used even when only part of its balance was paid,
                        ' as with 150 of 200 in the example above.
                        TxnIDAR(i) = "~" & TxnIDAR(i)
                        dTrnsAmtAR(i) = 0.0
                        Exit For
                    End If
                Else
                    'more money to be applied than this invoice
                    WhereAT = "DRP, BBB "
                    If aQBCom.ReceivePaymentLineAddSub(IPPLineAR, ReceivePaymentAdd, MyCustName, "", pTrnsDate, UsePaymentARAccnt, "", dTrnsAmtAR(i), Format(dTrnsAmtAR(i), FormatAmt),
                                                       "", True, "", mMemo, "", False, pRefNO, Nothing, False, qbCommonQBOV3.LineAmtStr, "", "", False, PaymentMethod, Accnt2, "", TxnIDAR(i), Nothing, False, pOutReason) = False Then
                        'had an error'
                        GoTo ExitFunction
                    Else
                        ItFnd = True
                        ' The full invoice amount is applied, and the remainder carries on to the
                        ' next entry.
                        RPTotalSoFarDbl = RPTotalSoFarDbl + dTrnsAmtAR(i)
                        RunningAmtDbl = RunningAmtDbl - dTrnsAmtAR(i)
                        TxnIDAR(i) = "~" & TxnIDAR(i)
                        dTrnsAmtAR(i) = 0.0
                        ' Apply-by-transaction stops after this invoice and forces the totals to
                        ' the whole payment amount, even when that is more than the invoice took.
                        If FormMain.optRPApplyByTrans.Checked = True Then
                            RPTotalSoFarDbl = Val(pAmt)
                            ReceivePaymentAdd.TotalAmt = CDbl(pAmt)
                            RunningAmtDbl = 0
                            Exit For
                        ElseIf Math.Abs(RunningAmtDbl) < 0.01 Then
                            Exit For
                        End If
                    End If
                End If
            Next i
            ' This is set only when the loop finishes; a failed line jumps past it and the
            ' function returns False.
            DoReceivePaymentsNotFnd1 = True
        Catch ex As Exception
            ' The reason gathers the inner exception and, in test mode, the stack trace before it
            ' is reported. Execution then falls through to ExitFunction with a False result.
            pOutReason = "Do receive Payments Check Not Found1 Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If
            If MyTesting = True AndAlso ex.StackTrace IsNot Nothing Then
                pOutReason = pOutReason & " " & ex.StackTrace.ToString
            End If
            If MyTesting Then Stop
            Call DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate",
                            MsgBoxStyle.YesNo, vbNo, False, False, True, False, Nothing)
        End Try
ExitFunction:
        Call fnDebug("Do receive Payments Check Not Found1 Exit " & DoReceivePaymentsNotFnd1 & " " & pOutReason, 5, False, True, True) '12/28/2023
        Exit Function
    End Function
End Module
