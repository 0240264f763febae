' Finishes one sales-side transaction after QuickBooks Online has returned it. A payment is queued
' for deposit, journal entries are added for income accounts, the record is fetched again, its tax
' total is checked against the input tax, and a credit memo may be refunded. After most failed
' stages the shared retB value decides the outcome: 2 ends the function with False, and any other
' value lets processing continue. State moves through form and module fields such as TheName, Msg,
' TaxesM.ThisTaxNdx and the Ret variables, which must already hold the current row's data.
Imports DevDefined.OAuth.Consumer
Imports System.IO
Imports System.Runtime.InteropServices
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Deployment.Application
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.Exception
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports QBOAPIV3DT
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The result starts as False, so every early Exit Function reports failure. True is set only
    ''' at the end or in the zero-credit case, and pOutReason carries the reason for a False result.
    ''' </summary>
    Private Function DoPostSalesTrans(pRet As Object, Optional pName As String = "",
                                      Optional ByRef pOutReason As String = "") _
                                      As Boolean

        On Error GoTo DoPostSalesTransErr

        pOutReason = ""
        If pRet Is Nothing Then
            pOutReason = "Ret is nothing "
            Exit Function
        End If
        ' The upper-cased type name with spaces removed is used only for the prefix tests below.
        Dim RetStr As String = Replace(UCase(pRet.GetType.Name), " ", "")

        ' GetType.ToString gives the full type name, so this matches only a type whose full name
        ' is exactly ReceivePaymentRet. When the deposit add fails, work stops only if retB is 2.
        If pRet.GetType.ToString = "ReceivePaymentRet" Then
            ReceivePaymentRet = pRet
            'adds the payment to the deposit file
            If Not aTransImporterM.AddToPay2Dep(ReceivePaymentRet, pOutReason) Then
                If retB = 2 Then Exit Function
            End If
        End If

        ' Any type name starting with I, SALES or CREDITM gets income-account journal entries.
        If RetStr.StartsWith("I") Or RetStr.StartsWith("SALES") Or RetStr.StartsWith("CREDITM") Then
            ' then add JE entries for Deposits and Tips for the List of Income Accounts 
            If Not qbCommonQBOV3.AddJEsforIncomeAccnts(pRet, "", pOutReason) Then
                If retB = 2 Then Exit Function
            End If
        End If

        ' A failed fetch always ends the function with False, whatever retB holds.
        If Not GetQBRets(pRet, "") Then
            pOutReason = "Get QuickBooks Ret Failed "
            Exit Function
        End If

        ' The tax comparison runs when the change or warning option is selected, unless the
        ' no-warning option is also checked.
        If aTransImporterM.FormSettings.optTaxLetQBCalculateCheckChange.Checked Or
                       aTransImporterM.FormSettings.optTaxLetQBCalculateCheckWarning.Checked Then
            If Not aTransImporterM.FormSettings.optTaxLetQBCalculateCheckNoWarning.Checked Then
                'The calc Tax settings may fail, need a warning that there is a difference in the AMOUNTS
                TaxTotRetFromQBDbl = 0

                sTransTaxFromQB = ""
                ' The tax arrives as a string, and Val turns an empty or non-numeric value into 0.
                QBAPIV3Cl.QBGetVal(pRet.TxnTaxDetail.TotalTax, sTransTaxFromQB)
                TaxTotRetFromQBDbl = Val(sTransTaxFromQB)

                CommonM.D1 = 0
                CommonM.D2 = 0
                TaxTotRetFromQBDbl = TaxTotRetFromQBDbl
                aTransImporterM.dTransTaxFromQB = TaxTotRetFromQBDbl
                Dim ZP As String
                ' ZP receives the input sales tax column, which seeds the original tax total only
                ' when that total is still 0.
                CommonM.GetIfThereEither(ZP, cboColsSalesTaxAmtEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

                If ZP <> "" AndAlso TaxesM.OrigTotalTaxDBLAR(TaxesM.ThisTaxNdx) = 0 Then
                    TaxesM.OrigTotalTaxDBLAR(TaxesM.ThisTaxNdx) = CommonM.FixVal(ZP, False, True)
                End If
                ' Example: a QuickBooks tax of 5.25 against an input tax of 5.23 gives a Diff of
                ' 0.02, which exceeds 0.01 and is reported. A Diff of exactly 0.01 is not
                ' reported.
                Dim DiffDbl As Double = Math.Round((aTransImporterM.dTransTaxFromQB - TaxesM.OrigTotalTaxDBLAR(TaxesM.ThisTaxNdx)), 2)
                If Math.Abs(DiffDbl) > 0.01 Then
                    ZP = CStr(pRet.type)
                    ' The type text, minus its last three characters, names the transaction in the
                    ' message.
                    ZP = Strings.Left(ZP, Len(ZP) - 3)
                    Msg = "Transaction " & ZP & " just added to QuickBooks has a tax amount=" & aTransImporterM.sTransTaxFromQB & " is not = Input Tax amount=" _
                    & VB6.Format(TaxesM.TotalTaxDblAR(TaxesM.ThisTaxNdx)) & ", Diff=" & VB6.Format(DiffDbl, "0.00") & ", Cust=" & aTransImporterM.UseCustNm & ", transaction=" _
                    & aTransImporterM.sDocNum & ", Rec#=" & InCntWorkingOn
                    If aTransImporterM.FormSettings.optTaxLetQBCalculateCheckWarning.Checked Then
                        fnDebug(Msg & " this tax ndx=" & CStr(TaxesM.ThisTaxNdx), 5, False, True, True)
                        ErrorHandling.DoErrorsNoReturn(Msg, "WARNING" & vbTab & InCntWorkingOn & qbCommonQBOV3.CustomerNm & vbTab & Msg,
                                                   "Hit YES to continue, NO to terminate, Cancel to cancel operation",
                                                   vbYesNoCancel, 7, False, False, True, False, Nothing)
                        ' Cancelling here writes a log entry and returns False. YES continues to
                        ' the credit memo step.
                        If retB = 2 Then
                            lblMsg.Text = "Operation Cancelled (12746)"
                            Call DoWriteLog("", "", "", "",
                                        "TRNS", "", Nothing, "Added", "")
                            Exit Function
                        End If
                    Else
                        'Even if you do NOT warn the operator you could warn them in the log
                        fnDebug(Msg & " this tax ndx=" & CStr(TaxesM.ThisTaxNdx), 5, False, True, True)
                    End If
                End If
            End If
        End If

        ' A credit memo's balance is refunded only when the retain-credit-memos option is off.
        If Not optCreditMemoRetain.Checked Then
            If pRet IsNot Nothing Then
                Dim pRetStr As String
                pRetStr = QBAPIV3Cl.GetQBTypeStr(pRet)
                If pRetStr.StartsWith("CreditMemo") Then
                    CreditMemoRet = pRet
                    Dim CMID As String = CreditMemoRet.Id
                    D = CreditMemoRet.Balance
                    TheAmt = Format(D, "0.00")
                    ' pRetStr now holds the paying reference number from the input, not the type
                    ' name.
                    CommonM.GetIfThereEither(pRetStr, cboColsPayingRefNoEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                    ' A balance that formats to 0.00 is reported as an error. The function then
                    ' returns False only if the operator cancels.
                    If Val(TheAmt) = 0 Then
                        pOutReason = "There is not credit amount for refund for " & TheName & " row=" & CommonM.InCntWorkingOn
                        Msg = pOutReason
                        ErrorHandling.DoErrorsNoReturnCancelStop(Msg, "ERROR" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & Msg,
                                                "Hit YES to continue, NO to terminate, Cancel to cancel operation",
                                                vbYesNo, 7, False, False, True, False, Nothing)
                        If retB = 2 Then
                            Exit Function
                        End If
                        DoPostSalesTrans = True
                        Exit Function
                    End If
                    If D <> 0 Then
                        ' The refund uses the two-decimal TheAmt and the memo's Id. If it fails
                        ' and the operator does not cancel, the function still ends with True.
                        If Not DoCMRefund(TheName, pRetStr, TheAmt, True, False,
                            CreditMemoRet, "", CMID, pOutReason) Then
                            lblMsg.Text = "Refund Failed " & pOutReason & " name=" & TheName & " Ref#=" & pRetStr & " Record#=" & Row
                            ErrorHandling.DoErrorsNoReturnCancelStop(lblMsg.Text, "ERROR" & vbTab & Row & vbTab & TheName & vbTab & lblMsg.Text,
                                                    "Hit YES to continue, NO to terminate, Cancel to cancel operation",
                                                    vbYesNo, 7, False, False, True, False, Nothing)
                            If retB = 2 Then
                                Exit Function
                            End If
                        End If
                    End If
                End If
            End If
        End If ' CreditMemos Retain Opt
        DoPostSalesTrans = True

DoPostSalesTransXit:
        Exit Function

DoPostSalesTransErr:
        ' Control reaches this handler through On Error, so Err still describes the failure.
        Ern = Err.Number
        Erd = Err.Description
        If Ern = 0 Then
            GoTo DoPostSalesTransXit
        End If
        Msg = "do Sales trans Err=" & Ern & " " & Erd & " " & WhereAT
        ' WhereAT can end with "Ignore <number>". For example, "posting Ignore 91" with error 91
        ' resumes at the next statement.
        Dim J As String() = Split(WhereAT, " ")
        Dim Ub As Short = UBound(J)
        If Ub > 0 Then
            If J(Ub - 1) = "Ignore" And Val(J(Ub)) = Ern Then
                Resume Next
            End If
        End If

        ' In testing, Stop breaks into the debugger and Resume retries the failing statement.
        If MyTesting Then
            If Ern = 438 Or Ern = -2147220725 Then Resume Next
            Stop
            If Ern = 0 Then GoTo DoPostSalesTransXit
            Resume

        End If
        ' These two error numbers are skipped without failing the function.
        If Ern = 438 Or Ern = -2147220725 Then Resume Next

        ' Any other error returns the message in pOutReason together with the current result,
        ' which is False unless it was already set.
        pOutReason = Msg
        Resume DoPostSalesTransXit
    End Function

End Class
