Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Imports the purchase rows (purchase orders, bills, vendor credits, checks). With consolidated
    ''' input off ProcessInput hands over one row in Flds and DoPurchaseTrans takes it; otherwise the
    ''' whole input file is read here, row by row with the next row in nxtFlds, and each row goes to
    ''' DoPurchaseTrans, which adds the lines and posts a document when the next row starts another.
    ''' True when nothing purchase is chosen or all rows were handled; False on cancel, stop or error.
    ''' </summary>
    Public Function DoPurchaseStuff(Optional ByRef pOutReason As String = "") As Boolean
        Dim jj As Integer
        Dim x As String = ""
        Dim y As String = ""
        Dim SortRowStart As Integer
        On Error GoTo ErrH

        pOutReason = ""
        fnDebug("Do Purchase Stuff Entered ", 5, False, True, True)
        ThisTransRet = Nothing
        System.Windows.Forms.Application.DoEvents()

        If bStop Then
            bStop = False
            retB = 2
            lblMsg.Text = "User Stopped"
            GoTo CleanUp
        End If

        If FormInternal.optTempPurchaseNeither.Checked AndAlso Not ChksARs(5).Checked Then GoTo OkNow

        If Not chkConsolidatedInputNO.Checked Then
            If DoPurchaseTrans(pOutReason) = False OrElse retB = 7 Then GoTo CleanUp
            GoTo OkNow
        End If

        DoingXLS = False
        bEOF = False
        bDoHdrPurchase = True
        bSkipLine = False
        bSkipOrder = False
        iLineCntThisOrder = 0
        InCnt = 0
        InCntWorkingOn = InCnt
        WhereAT = "DPS - init"
        lblMsg.Text = "Reading rows " & filInput.Text
        RowStart = GetRowFromFldOrCell(txtRowStart.Text, Nothing, "")
        TheDlm = vbTab
        If FExt = "csv" Then TheDlm = ","
        If FormInternal.chkReadXLS.Checked OrElse InStr(FExt, "xls") > 0 OrElse FExt = "xml" OrElse (FExt = "csv" AndAlso FormSettingsBase.chkUseExcelForCSV.Checked) Then
            fnDebug("Do Purchase Stuff doing xls " & InputFFn, 5, False, True, True)
            DoingXLS = True
            If openSS(InputFFn, WB, WS, cboSheet.Text, False, "I", Nothing, "") = False OrElse WS Is Nothing Then GoTo CleanUp
            ' UsedRange may start below row 1 and right of column A, so both bounds are widened.
            UsedRowsInt = WS.UsedRange.Rows.Count + RowStart
            x = Mid(Replace(WS.UsedRange.Address, "$", ""), 1, 1)
            UsedColsSht = WS.UsedRange.Columns.Count + Col2IntANew(x, Nothing, "", "") - 1
            If UsedColsSht > UBound(ColNames) Then UsedColsSht = UBound(ColNames)
            ' The header row's names (extra item names in the header, header accounts) are kept in HdrFlds.
            If txtRowHeader.Text <> "" Then
                War = WS.Range("A" & txtRowHeader.Text & ":" & ColNames(UsedColsSht) & txtRowHeader.Text).Value
                ReDim HdrFlds(UBound(War, 2))
                For jj = 1 To UBound(War, 2) : HdrFlds(jj) = Trim(War(1, jj)) : Next
            End If
            If DoSortXLS("", WS, SortRowStart, "") = False Then
                If retB = 2 Then GoTo CleanUp
            ElseIf SortRowStart > 0 Then
                txtRowStart.Text = SortRowStart
                RowStart = SortRowStart
            End If
        Else
            fnDebug("Do Purchase Stuff doing txt " & InputFFn, 5, False, True, True)
            InputTextStream = SysFileObj.GetFile(InputFFn).OpenAsTextStream(Scripting.IOMode.ForReading, Scripting.Tristate.TristateFalse)
            UsedRowsInt = 999999
            UsedColsSht = UBound(ColNames)
            ' The lines up to the start row are read ahead (the header row kept in HdrFlds); the last one is the
            ' first row handled.
            For jj = 1 To RowStart
                If InputTextStream.AtEndOfStream Then Exit For
                x = InputTextStream.ReadLine
                If x.StartsWith("ï»¿") Then x = Mid(x, "ï»¿".Length + 1) 'for BOM (Byte Order Mark)
                ParseCSV(x, nxtFlds, TheDlm, True, 90, True, 1, 0)
                InCnt += 1
                If jj = Val(txtRowHeader.Text) Then HdrFlds = VB6CopyArray(nxtFlds)
            Next
        End If

        WhereAT = "DPS -  doing rows " & InputFFn & ", usedrows=" & UsedRowsInt
        bRows = 0
        For Row = RowStart To UsedRowsInt
            If thisPV = 1 Or thisPV = 2 Then
                If Row - RowStart > pvTrialMaxAR(1) AndAlso pvTrialMaxAR(1) > 0 Then
                    MsgBox("Max Free/Trial rows reached. If purchased please ACTIVATE from the Help, menu  ")
                    Exit For
                End If
            End If
            DynaNotDoneThisRow = False
            DynaSwitchSignBol = False

            If DoingXLS Then
                ' The current row and the next one are read together; Excel's arrays start at 1.
                War = WS.Range("A" & CStr(Row) & ":" & ColNames(UsedColsSht) & CStr(Row + 1)).Value
                ReDim Flds(UBound(War, 2))
                ReDim nxtFlds(UBound(War, 2))
                For jj = 1 To UBound(War, 2)
                    Flds(jj) = Trim(War(1, jj))
                    If ExcelFixPC(Flds(jj), y, jj, "") Then Flds(jj) = y
                    nxtFlds(jj) = Trim(War(2, jj))
                    If ExcelFixPC(nxtFlds(jj), y, jj, "") Then nxtFlds(jj) = y
                Next
                iFlds = UBound(Flds)
                InCnt = Row
                InCntWorkingOn = InCnt
                If lstOptSettings.GetItemChecked(10) OrElse (Chks(16).Checked AndAlso thisPV >= 5) Then
                    If CBool(WS.Rows(Row).Hidden) Then GoTo NextPurchase
                End If
            Else
                ' The look-ahead line becomes the current row. At the end of the file the last row is
                ' still handled once, with an empty next row so that its document is posted.
                Flds = VB6CopyArray(nxtFlds)
                If InputTextStream.AtEndOfStream Then
                    If bEOF Then Exit For
                    bEOF = True
                    ParseCSV("", nxtFlds, TheDlm, True, 90, True, 1, 0)
                    InCntWorkingOn = InCnt
                Else
                    x = InputTextStream.ReadLine
                    ParseCSV(x, nxtFlds, TheDlm, True, 90, True, 1, 0)
                    InCnt += 1
                    Row = InCnt
                    InCntWorkingOn = InCnt - 1
                End If
            End If
            WhereAT = "DPS -  rows " & InCntWorkingOn

            ' Consecutive blank rows beyond txtMaxBlankRows end the file.
            x = Join(Flds, vbTab)
            If Trim(Replace(x, vbTab, "")) = "" Then
                bRows += 1
                If bRows > Val(txtMaxBlankRows.Text) Then
                    lblMsg.Text = "Max blank rows reached PS"
                    fnDebug("DPS, " & lblMsg.Text, 5, False, True, True)
                    Exit For
                End If
                GoTo NextPurchase
            End If
            bRows = 0

            If DoPurchaseTrans(pOutReason) = False Then
                RPTotalSoFarDbl = 0
                GoTo CleanUp
            ElseIf retB = 7 Then
                GoTo CleanUp
            End If

NextPurchase:
            ' Every row, blank ones included, counts toward pvTrialMax; 0 means no limit.
            If pvTrial AndAlso pvTrialMax <> 0 Then
                pvTrialCnt += 1
                If pvTrialCnt > pvTrialMax Then
                    Msg = "Trial max transactions reached "
                    DoErrorsNoReturn(Msg, ErrorToString(), "Hit YES to continue, NO to terminate", vbYesNo, 7, True, False, True, False, Nothing)
                    retB = 7
                    GoTo CleanUp
                End If
            End If
        Next Row

        If InputTextStream IsNot Nothing Then
            InputTextStream.Close()
            InputTextStream = Nothing
        End If
        If bStop Then
            bStop = False
            retB = 2
            lblMsg.Text = "User Stopped"
            GoTo CleanUp
        End If
        ' With breaks turned off (ChksARs(20)) the last document is still open here.
        If iLineCntThisOrder > 0 AndAlso Not bSkipOrder Then
            If DoBreakPurchase(DoPurchaseTrans_MyVendor, pOutReason) = False AndAlso retB = 2 Then GoTo CleanUp
            ClearAfterPurchaseBreak()
        End If
        lblMsg.Text = "Purchase Transaction Complete Added=" & Format(TheCountsAR(4), "#,##0") &
            ", Errs=" & Format(TheCountsAR(0), "0") & ", warnings=" & Format(TheCountsAR(1), "0")
OkNow:
        DoPurchaseStuff = True
CleanUp:
        fnDebug("Do Purchase Stuff Exit " & DoPurchaseStuff & " " & pOutReason, 5, False, True, True)
        Exit Function
ErrH:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "do Purchase Err=" & Ern & " " & Erd & " " & WhereAT
        If MyTesting = True Then Stop : Resume
        ' A type mismatch (13) is taken as a bad cell value: the document is marked skipped.
        If Ern = 13 Then
            Msg = "Do Purchase - There is a problem which may be an error in a cell around row=" & InCntWorkingOn & vbCrLf & Msg
            bSkipOrder = True
        End If
        pOutReason = Msg
        retB = 0
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & InCntWorkingOn & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        Resume CleanUp
    End Function

    ''' <summary>
    ''' Multiple transaction types in one file (Gold): picks this row's type by the rules of the
    ''' Multiple Trans tab. Each active rule reads the row's field in its column (default: the
    ''' transaction type column, cboCol(51)) and compares it with its value by its operator; EQ/NE
    ''' take the Like wildcards, or any part of the field with "Any", and without Match Case case is
    ''' ignored. The first rule that holds gives the type; unless pSetOpts is False the row's import
    ''' options (FormInternal.optTemp*, DoingTrns) and template switch to it, and credits with a
    ''' negative amount get DynaSwitchSignBol. lstOptDyna: 0 a blank field keeps the previous row's
    ''' type, 1 a row no rule fits is an error, 2 numbers compare as numbers.
    ''' True with pOutDoingDyna set when a type was chosen, True without change when the feature is
    ''' not in use, and back to the Import Types tab's choice when no rule fits. False with retB 6
    ''' skips the row (type "--IGNORE--", or no rule fits and the user goes on), retB 2 cancels.
    ''' </summary>
    Public Function SetDynamicStuff(Optional ByVal pSetOpts As Boolean = True, Optional ByVal pReportErr As Boolean = True,
                                    Optional ByRef pOutDoingDyna As Boolean = False, Optional ByRef pOutReason As String = "") As Boolean
        Dim i As Integer, TmplNdx As Integer = -1
        Dim FileTrns As String = "", Fld As String = "", TrnsType As String = "", S As String = ""
        pOutReason = ""
        retB = 0
        pOutDoingDyna = False
        Try
            If thisPV < 7 OrElse cboCol(cboColsTrnsTypeEn).Text = "" Then Return True
            SetDynamicStuff_FileTrnsFldNo = Col2Int(cboCol(cboColsTrnsTypeEn).Text, Nothing, "", -9, "", 0, "")
            GetIfThereEither(FileTrns, cboColsTrnsTypeEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

            If FileTrns = "" AndAlso lstOptDyna.GetItemChecked(LstOptDynaBlankIsPrevEn) AndAlso SetDynamicStuff_LastFileTransType <> "" Then
                TrnsType = SetDynamicStuff_LastFileTransType
            Else
                For i = 0 To cboTrnsType.Count - 1
                    If Not chkTrnsTypeActive(i).Checked OrElse cboTrnsType(i).Text = "" Then Continue For
                    Fld = FileTrns
                    If cboTrnsTypeCol(i).Text <> "" Then
                        GetIfThereEither(Fld, cboColsTrnsTypeEn, False, Nothing, Nothing, False, False, "", 0, True, -4, cboTrnsTypeCol(i).Text, "")
                    End If
                    If DynaRuleHolds(Trim(Fld), cboTrnsTypeIF(i).Text, txtTrnsType(i).Text, chkTrnsTypeMatchCase(i).Checked, chkTrnsTypeAny(i).Checked) Then
                        TrnsType = cboTrnsType(i).Text
                        DoingTrnsTypePtr = i
                        Exit For
                    End If
                Next
            End If

            If TrnsType = "" Then
                If lstOptDyna.GetItemChecked(lstoptDynaErrIfNotMatchEn) Then
                    pOutReason = "No Multiple Trans rule fits the transaction type (" & FileTrns & "), row=" & InCntWorkingOn
                    If pReportErr Then
                        DoErrorsNoReturnCancel(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, Nothing)
                    End If
                    If retB <> 2 Then retB = 6
                    Exit Try
                End If
                ' No rule for this row: the types chosen on the Import Types tab apply again.
                If pSetOpts AndAlso SetDynamicStuff_LastFileTransType <> "" Then
                    SetDynamicStuff_LastFileTransType = ""
                    DoingDynaTrns = False
                    If Not SetupOptTempFromOpts(False, pOutReason) Then
                        retB = 6
                        Exit Try
                    End If
                End If
                Return True
            End If

            DoingTrnsTypeNow = TrnsType
            pOutDoingDyna = True
            DoingDynaTrns = True
            ThisTrnsType = TrnsType
            If TrnsType = "--IGNORE--" Then
                If pSetOpts Then
                    SetDynameSetAllOff()
                    DoingTrns = TrnsType
                    SetDynamicStuff_LastFileTransType = TrnsType
                    SetDynamicStuff_LastFileTrns = DoingTrns
                End If
                pOutReason = "Row ignored by its transaction type "
                retB = 6
                Exit Try
            End If

            ' Options are switched only when the type changes or something else reset them.
            If pSetOpts AndAlso (TrnsType <> SetDynamicStuff_LastFileTransType OrElse DoingTrns <> SetDynamicStuff_LastFileTrns) Then
                SetDynameSetAllOff()
                Select Case TrnsType
                    Case "Invoice"
                        FormInternal.optTempInvoice.Checked = True : DoingTrns = "INVOICE" : DoingTrnsNdx = cboDynaInvoiceEn : TmplNdx = 0
                    Case "Invoice+Payment"
                        FormInternal.optTempInvoicePayment.Checked = True : DoingTrns = "INVOICE" : DoingTrnsNdx = cboDynaInvoiceEn : TmplNdx = 0
                    Case "Sales Receipt"
                        FormInternal.optTempSalesReceipt.Checked = True : DoingTrns = "SALES RECEIPT" : DoingTrnsNdx = cboDynaSalesReceiptEn : TmplNdx = 1
                    Case "Sales Order"
                        FormInternal.optTempSalesOrder.Checked = True : DoingTrns = "SALES ORDER" : DoingTrnsNdx = cboDynaSalesOrderEn : TmplNdx = 2
                    Case "Estimate"
                        FormInternal.optTempEstimate.Checked = True : DoingTrns = "ESTIMATE" : DoingTrnsNdx = cboDynaEstimateEn : TmplNdx = 3
                    Case "Credit Memo"
                        FormInternal.optTempCreditMemo.Checked = True : DoingTrns = "CREDIT MEMO" : DoingTrnsNdx = cboDynaCreditMemoEn : TmplNdx = 4
                    Case "Purchase Order"
                        ChksARs(5).Checked = True : Chks(5).Checked = True : FormInternal.Chks(5).Checked = True
                        DoingTrns = "PURCHORD" : DoingTrnsNdx = cboDynaPurchaseOrderEn : TmplNdx = 5
                    Case "Check"
                        FormInternal.optTempCheck.Checked = True : DoingTrns = "CHECK"
                    Case "Receive Payment"
                        FormInternal.optTempReceivePayment.Checked = True : DoingTrns = "Receive Payment"
                    Case "BillPayment"
                        FormInternal.optTempBillPaymentCheck.Checked = True : DoingTrns = "BILLPAYMENTCHECK" : DoingTrnsNdx = cboDynaBillPaymentCheckEn
                    Case "JE"
                        ChksARs(15).Checked = True : FormInternal.Chks(15).Checked = True : DoingTrns = "Journal Entry" : DoingTrnsNdx = cboDynaJournalEntryEn
                    Case "Customer"
                        FormInternal.optTempCustomers.Checked = True : DoingTrns = ""
                    Case "CreditCardCharge"
                        FormInternal.chkTempCreditCard.Checked = True : FormInternal.optTempCreditCardChg.Checked = True : DoingTrns = "CREDITCARDCHARGE"
                    Case "CreditCardCredit"
                        FormInternal.chkTempCreditCard.Checked = True : FormInternal.optTempCreditCardCredit.Checked = True : DoingTrns = "CREDITCARDCREDIT"
                    Case "Deposit"
                        FormInternal.optTempDeposit.Checked = True : DoingTrns = "DEPOSIT"
                    Case "Transfer"
                        FormInternal.optTempTransfer.Checked = True : DoingTrns = "TRANSFER"
                    Case "Bill"
                        FormInternal.optTempBill.Checked = True : DoingTrns = "BILL" : DoingTrnsNdx = cboDynaBillEn
                    Case "Vendor Credit"
                        FormInternal.optTempVendorCredit.Checked = True : DoingTrns = "Vendor Credit" : DoingTrnsNdx = cboDynaVendorCreditEn
                    Case Else
                        pOutReason = "Unknown Multiple Trans type " & TrnsType & ", row=" & InCntWorkingOn
                        DoErrorsNoReturnCancel(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, Nothing)
                        If retB <> 2 Then retB = 6
                        Exit Try
                End Select
                ' The template of the type, else the one of the Import Types tab.
                If TmplNdx >= 0 AndAlso TmplNdx < 5 Then
                    UseTemplateSales = B4DLM(cboDynaTemplate(TmplNdx).Text, "", "", Nothing)
                    If UseTemplateSales = "" Then UseTemplateSales = B4DLM(cboTemplateSales.Text, "", "", Nothing)
                ElseIf TmplNdx = 5 Then
                    UseTemplatePurchase = B4DLM(cboDynaTemplate(TmplNdx).Text, "       ~", "", Nothing)
                    If UseTemplatePurchase = "" Then UseTemplatePurchase = B4DLM(cboTemplatePurchase.Text, "       ~", "", Nothing)
                    qbCommonQBOV3.TemplatePurchase = UseTemplatePurchase
                End If
                SetDynamicStuff_LastFileTransType = TrnsType
                SetDynamicStuff_LastFileTrns = DoingTrns
            End If

            ' Credits written as negative amounts are posted with the sign switched.
            If TrnsType = "Credit Memo" OrElse TrnsType = "Vendor Credit" OrElse TrnsType = "CreditCardCredit" Then
                GetIfThereEither(S, cboColsLineAmtEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                If FixVal(S, False, True) < 0 Then DynaSwitchSignBol = True
            End If
            SetDynamicStuff = True
        Catch ex As Exception
            pOutReason = "Set Dynamic Stuff Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        End Try
        fnDebug("Set Dynamic Stuff Exit " & SetDynamicStuff & " type=" & TrnsType & " " & pOutReason, 5, False, True, True)
        Return SetDynamicStuff
    End Function

    ''' <summary>
    ''' One Multiple Trans rule: pFld against pVal by pOp ("" is EQ). lstOptDyna item 2 compares two
    ''' numbers as numbers; otherwise text compares, EQ/NE by Like wildcards or, with pAny, anywhere.
    ''' </summary>
    Private Function DynaRuleHolds(ByVal pFld As String, ByVal pOp As String, ByVal pVal As String, ByVal pMatchCase As Boolean, ByVal pAny As Boolean) As Boolean
        If Not pMatchCase Then
            pFld = UCase(pFld)
            pVal = UCase(pVal)
        End If
        If lstOptDyna.GetItemChecked(lstOptDynaNumbersAsNumeric) AndAlso IsNumeric(pFld) AndAlso IsNumeric(pVal) Then
            Dim A As Double = CDbl(pFld), B As Double = CDbl(pVal)
            Select Case pOp
                Case "", "EQ" : Return A = B
                Case "NE" : Return A <> B
                Case ">" : Return A > B
                Case "<" : Return A < B
                Case ">=" : Return A >= B
                Case "<=" : Return A <= B
            End Select
            Return False
        End If
        Select Case pOp
            Case "", "EQ" : Return If(pAny, InStr(pFld, pVal) > 0, pFld Like pVal)
            Case "NE" : Return If(pAny, InStr(pFld, pVal) = 0, Not pFld Like pVal)
            Case ">" : Return pFld > pVal
            Case "<" : Return pFld < pVal
            Case ">=" : Return pFld >= pVal
            Case "<=" : Return pFld <= pVal
        End Select
        Return False
    End Function

End Class
