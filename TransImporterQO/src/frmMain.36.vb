' Builds one sales-transaction line for the record being imported. The transaction type is picked
' by which template option is checked on the internal form: invoice, invoice with payment, sales
' receipt, estimate, credit memo or receive payment. It first looks up the item, fills in a
' missing description, adjusts the price for the unit of measure and settles the tax code. It then
' hands these shared form-level values to the matching line-add routine, which works on IPPLineAR.
' After a line is added it posts income-account journal entries for the last line's amount and
' counts the line for the order; failures go through the error dialog, whose answer is read back
' from retB.
Imports System.Windows
Imports Intuit.Ipp.Data
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Math
Imports Excel1 = Microsoft.office.interop.excel
Imports QBOAPIV3DT
Imports System.Runtime.InteropServices

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when a line was added or a payment was handled, and False after any reported
    ''' failure. MyTransAddObj and MyTransLineObj hand back the type-specific add and line objects.
    ''' pOutReason carries the failure text and is also passed down so the called routines can fill
    ''' it.
    ''' </summary>
    Private Function AddTheSalesLine(ByRef MyTransLineObj As Object, ByRef MyTransAddObj As Object,
                                     Optional ByVal pOffSet As Integer = 0,
                                     Optional ByRef pOutReason As String = "") As Boolean
        Dim I As Integer
        Dim S As String
        Dim SearchStr As String
        Dim UseHdrTaxCode As String
        Dim bIsUSA As Boolean
        Dim PrevItem As Boolean
        Dim ThisValStr As String

        fnDebug("Add the Sales Line Entry  item=" & qbCommonQBOV3.Item, 5, False, True, True)

        Try
            AddTheSalesLine = False
            PrevItem = False

            SearchStr = ""
            ' SearchStr takes the inventory site column value when that column is mapped. It is
            ' passed to the invoice, sales receipt and estimate line routines.
            GetIfThereEither(SearchStr, cboColsInventorySiteEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

            ' CommonM.B keeps the item-query option for the rest of the function, where it decides
            ' whether a cancel answer stops before the line is counted.
            CommonM.B = aTransImporterM.FormSettingsBase.optItemQuery(0).Checked
            B1 = True
            QBAPIV3Cl.ThisItemNdx = QBAPIV3Cl.GetThisItemNdx(qbCommonQBOV3.Item, -4, "", CommonM.B, Nothing, Nothing, Nothing, False, Nothing, False, False, True, "", -9,
                                                            "", "", "", 0, False, False, False, "", B1, "", Nothing, pOutReason)

            ' PrevItem is set only for an item that was found and is of inventory type, and only
            ' the credit memo call uses it.
            If QBAPIV3Cl.ThisItemNdx > -1 AndAlso QBAPIV3Cl.ItemXTypeAR(QBAPIV3Cl.ThisItemNdx) = ItemTypeEnum.Inventory Then
                PrevItem = True
            End If

            ' The item's own description is used only when the row gave none.
            If Desc = "" AndAlso QBAPIV3Cl.ThisItemNdx > -1 Then
                Desc = QBAPIV3Cl.ItemXDescAR(QBAPIV3Cl.ThisItemNdx)
            End If
            'If we learned the UOM before now is the time to adjust the price rate
            If Not DoSalesUOM(PriceStr, LineAmtStr, QtyStr, pOffSet, pOutReason) Then
                I = I
            End If

            ' Both are cleared first, so the receive-payment and unknown-template paths return
            ' them as Nothing.
            MyTransLineObj = Nothing
            MyTransAddObj = Nothing

            S = ""
            GetIfThereEither(S, cboColsTaxableItemEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            ' Only the first character is kept and uppercased, so "yes" becomes "Y" and "false"
            ' becomes "F".
            S = UCase(Strings.Left(S, 1))
            ' The tax code defaults to UseItemTaxCode, and a mapped sales-tax-code column replaces
            ' it when present.
            UseHdrTaxCode = UseItemTaxCode
            GetIfThereEither(UseHdrTaxCode, cboColsSalesTaxCodeOnItemEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            bIsUSA = qbCommonQBOV3.QBCountry = "US"
            'We may want to override this with it really is taxable or not.
            If bIsUSA Then
                If S = "T" OrElse S = "Y" OrElse S = "1" Then
                    UseHdrTaxCode = "Tax"
                ElseIf S = "F" OrElse S = "N" OrElse S = "0" Then
                    UseHdrTaxCode = "Non"
                End If
            End If

            ' With sign switching on, a missing amount is first copied from the price and then
            ' negated. For example, price "12.5" with no amount gives an amount of -12.5,
            ' formatted with FormatAmt; the price itself keeps its sign.
            If DynaSwitchSignBol Then
                If LineAmtStr = "" AndAlso PriceStr <> "" Then LineAmtStr = PriceStr
                D = -Val(LineAmtStr)
                LineAmtStr = D.ToString(FormatAmt)
            End If

            If FormInternal.optTempInvoice.Checked OrElse
               FormInternal.optTempInvoicePayment.Checked Then
                QBTag = "InvoiceAddRs"
                'invoice and invoice with payment have the same line layout    and the same Add command 
                AddTheSalesLine = aQBCom.InvoiceLineAddSub(CustomerNm, IPPLineAR, sTrnsDate, ServiceDate, "", "", qbCommonQBOV3.Item, True, QtyStr,
                                            PriceStr, LineAmtStr, Desc, UOMName, True, "", "", "", "", "", "", ClassSalesLine,
                                            "", False, "", "", "", False,
                                            "", Nothing, "", UseHdrTaxCode, "",
                                            SearchStr, False, S, Accnt, "", False, False, Nothing, "", "", pOutReason)
                ' An invoice failure is reported and exits here, so the shared failure check
                ' further down never sees it.
                If Not AddTheSalesLine Then
                    pOutReason = "Unable to create transaction line item " & pOutReason & " Item=" & qbCommonQBOV3.Item & " Name=" & TheName & " Record#=" & InCntWorkingOn
                    DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & qbCommonQBOV3.Item & vbTab & pOutReason,
                                               "YES to SKIP order and continue, NO to terminate APP, CANCEL to cancel import",
                                               MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                    Exit Try
                End If

                MyTransAddObj = InvoiceAdd
                MyTransLineObj = InvoiceLineAdd

            ElseIf FormInternal.optTempSalesReceipt.Checked Then
                QBTag = "SalesReceiptAddRs"
                AddTheSalesLine = aQBCom.SalesReceiptLineAddSub(CustomerNm, IPPLineAR, sTrnsDate, "", "", qbCommonQBOV3.Item, QtyStr, PriceStr,
                LineAmtStr, Desc, True, "", "", "", "", "", "", "", ClassSalesLine, "", ServiceDate, False,
                "", Nothing, "", "", "", "", False, "", False, "",
                SearchStr, "", False, "", Accnt, "", "", "", "", "",
                UOMName, False, Nothing, False, pOutReason)

                MyTransAddObj = SalesReceiptAdd
                MyTransLineObj = SalesReceiptLineAdd
            ElseIf FormInternal.optTempEstimate.Checked Then
                QBTag = "EstimateAddRs"
                ' When quantity times price misses the amount by more than 0.01, the estimate
                ' price is rederived from the amount. For example, quantity 4, price 2.50 and
                ' amount 12 give a difference of -2, so the price sent becomes 12/4 = 3 in
                ' FormatPrice. Quantity 3, price 3.33 and amount 10 differ by only -0.01, so the
                ' price is kept. A zero quantity skips the division.
                ThisValStr = PriceStr
                If IsNumeric(sMarkUP) AndAlso IsNumeric(CostStr) Then
                    'do nothing
                End If
                'note if MarkupQty is zero there is a problem
                If QtyStr <> "" AndAlso PriceStr <> "" AndAlso LineAmtStr <> "" Then
                    QtyDBL = Val(QtyStr)
                    PriceDbl = Val(PriceStr)
                    LineAmtDbl = Val(LineAmtStr)
                    D = QtyDBL * PriceDbl
                    D1 = Math.Round(D - LineAmtDbl, 2)
                    If Math.Abs(D1) > 0.01 AndAlso QtyDBL <> 0 Then
                        ThisValStr = (LineAmtDbl / (QtyDBL)).ToString(FormatPrice)
                    End If
                End If
                AddTheSalesLine = aQBCom.EstimateLineAddSub(CustomerNm, IPPLineAR, sTrnsDate, "", "", "", qbCommonQBOV3.Item, True, QtyStr,
                ThisValStr, LineAmtStr, Desc, UOMName, True, "", "", "", "",
                "", "", ClassSalesLine, "", False, "", "",
                "", False, "", Nothing, "", "", "", SearchStr, False, "", "", "", False, False, Nothing, "", "", pOutReason)

                MyTransAddObj = EstimateAdd
                MyTransLineObj = EstimateLineAdd
            ElseIf FormInternal.optTempCreditMemo.Checked Then
                QBTag = "CreditMemoAddRs"
                ' A credit memo sends the amount only when no price is given.
                If PriceStr <> "" Then LineAmtStr = ""
                ' With option 13 checked in the settings list, quantity, price and amount are
                ' replaced by the absolute value of FixVal's result. For example, "-2" becomes "2"
                ' before formatting.
                If lstOptSettingsPro.GetItemChecked(13) Then
                    If QtyStr <> "" Then QtyStr = Math.Abs(FixVal(QtyStr, False, True))
                    If QtyStr <> "" AndAlso FormatQty <> "" Then QtyStr = Format(Val(QtyStr), FormatQty)
                    If PriceStr <> "" Then PriceStr = Format(Math.Abs(FixVal(PriceStr, False, True)), FormatPrice)
                    If LineAmtStr <> "" Then LineAmtStr = Format(Math.Abs(FixVal(LineAmtStr, False, True)), FormatAmt)
                End If
                AddTheSalesLine = aQBCom.CreditMemoLineAddSub(IPPLineAR, aTransImporterM.TheName, "", "", qbCommonQBOV3.Item, QtyStr, PriceStr,
                LineAmtStr, Desc, True, "", "", "", "", "", "", "", "", "", PrevItem,
                "", "", "", False, "", Nothing, "", UseHdrTaxCode, "", "", "", False, UOMName, MyTransLineObj, "", pOutReason)
                MyTransAddObj = CreditMemoAdd
            ElseIf FormInternal.optTempReceivePayment.Checked Then
                ' A failed payment ends the function only on a cancel answer or when the request
                ' message is still shorter than MinReqSize. Otherwise the payment counts as
                ' handled.
                If Not DoSalesPayment(LineAmtStr, aTransImporterM.TheRefNo, "", CStr(optRPApplyAuto.Checked), Memo, pOutReason) Then
                    If retB = 2 Then Exit Try
                    If RequestMsgSet.ToXMLString.Length < MinReqSize Then Exit Try
                End If
                AddTheSalesLine = True
            Else
                ' An unrecognised template is reported and always ends with False. A cancel answer
                ' also updates the status label.
                Msg = "Doing Sales Transaction  - Invalid Trns"
                DoErrorsNoReturnCancelStop(Msg, "INFO" & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation",
                                           MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                If retB = 2 Then
                    lblMsg.Text = "Operation Canceled DST2892"
                    Exit Try
                End If
                Exit Try
            End If

            ' A failed sales receipt, estimate or credit memo line is told as the invoice's is and
            ' leaves with False.
            If Not AddTheSalesLine Then
                pOutReason = "Unable to create transaction line item " & pOutReason & " Item=" & qbCommonQBOV3.Item & " Name=" & TheName & " Record#=" & InCntWorkingOn
                DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & qbCommonQBOV3.Item & vbTab & pOutReason,
                                           "YES to SKIP order and continue, NO to terminate APP, CANCEL to cancel import",
                                           MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                Exit Try
            End If

            If MyTransAddObj Is Nothing Then
                I = I
            End If

            ' Journal entries for income accounts use the amount of the last line in IPPLineAR,
            ' which is the line just added. A cancel answer after they are posted leaves with
            ' True.
            If AddTheSalesLine AndAlso IPPLineAR IsNot Nothing AndAlso IPPLineAR.Count > 0 Then
                'Changing "first" Line too "last"
                If AddJEsforIncomeAccntsByLine(IPPLineAR(IPPLineAR.Count - 1).Amount, "") Then
                    If retB = 2 Then Exit Try
                End If
            End If

            ' Only non-payment lines are counted. When CommonM.B is off, a cancel answer exits
            ' before counting but still returns True. For a payment, a cancel answer exits here.
            If AddTheSalesLine AndAlso Not FormInternal.optTempReceivePayment.Checked Then
                If Not CommonM.B AndAlso retB = 2 Then Exit Try
                iLineCntThisOrder = iLineCntThisOrder + 1
                I = I
            ElseIf retB = 2 Then
                Exit Try
            End If

            ' Only an added line, or a payment counted as added, gets here.
            AddTheSalesLine = True
        Catch ex As Exception
            ' The reason combines the exception message with the inner exception's message, when
            ' there is one. The function returns False after the critical-error dialog.
            pOutReason = "Add the Sales Line Err= Err=" & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If
            If MyTesting Then Debugger.Break()
            AddTheSalesLine = False
            DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason,
                             "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        End Try

        ' The result, reason and running line count are logged on every exit path, including after
        ' the catch.
        fnDebug("Add the sales line exit " & AddTheSalesLine & " " & pOutReason & " line Cnt=" & iLineCntThisOrder, 5, False, True, True)
    End Function
End Class
