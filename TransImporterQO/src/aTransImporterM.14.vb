' Adds one imported line to a transaction being built in QuickBooks through the Intuit IPP SDK.
' The transaction type is chosen by which template option is checked on the internal form: bill,
' invoice or invoice payment, credit memo, or sales receipt. When the caller flags a new
' transaction, the header is created first. Lines accumulate in the shared IPPLineAR list, and the
' transaction object comes back through TrnsAddObj and pOutAddObj. After a successful add, the
' newest line's amount goes to AddJEsforIncomeAccntsByLine. The reference-number helpers read the
' row's ref column or, when thisPV is 7 or more, take the per-transaction next-number box and
' advance it.
Option Strict Off
Option Explicit On

Imports Microsoft.Office.Interop
Imports DevDefined.OAuth.Consumer
Imports DevDefined.OAuth.Framework
Imports Intuit.Ipp.OAuth2PlatformClient
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.QueryFilter
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.DataService
Imports System.Web.HttpUtility
Imports Newtonsoft.Json
Partial Module aTransImporterM

    ''' <summary>
    ''' Returns True only when the header (if pNew) and the line were both added. Failures leave
    ''' False with a reason in pOutReason, so the caller must call with pNew True on the first line
    ''' of each transaction.
    ''' </summary>
    Public Function LineAdd(ByVal pName As String, _
    Optional ByVal pDate As String = "", Optional ByVal pItem As String = "", _
    Optional ByVal pQty As String = "", Optional ByVal pPrice As String = "", _
    Optional ByVal pAmt As String = "", Optional ByVal pDesc As String = "", _
    Optional ByVal pDoTax As Boolean = True, Optional ByVal pShipMethod As String = "", _
    Optional ByVal pTemplate As String = "", Optional ByVal pRep As String = "", _
    Optional ByVal pClass As String = "", Optional ByVal pClassListID As String = "", _
    Optional ByVal pPending As String = "", _
    Optional ByVal pGroup As Boolean = False, Optional ByVal pServiceDate As String = "", _
    Optional ByVal pPONum As String = "", Optional ByVal pMemo As String = "", Optional ByVal pAccntRec As String = "", _
    Optional ByVal pListID As String = "", Optional ByVal pRefNo As String = "", _
    Optional ByVal pItemListID As String = "", _
    Optional ByVal pTaxCode As String = "", Optional ByVal pDescOnly As Boolean = False, _
    Optional ByVal pOffset As Short = 0, _
        Optional ByRef pOutAddObj As Object = Nothing, _
        Optional ByVal pNew As Boolean = False, Optional ByRef pOutReason As String = "") As Boolean
        Dim pOutItem As String
        Dim tempstring As String
        Dim Description As String
        Dim pDoTaxL As Boolean
        Dim ExpenseAccountName As String
        Dim ReplacedName As String

        Dim TrnsReturnCodeL As System.Boolean
        Dim tmpDocNum As String

        ' Works on a local copy because the flag is further reduced below by company-wide tax
        ' settings.
        pDoTaxL = pDoTax
        ' retB is shared state. Clearing it here means a value of 2 seen at DoneWith can only come
        ' from this call or the routines it calls.
        retB = 0
        pOutReason = ""

        Try
            fnDebug("Line Add Entered (new at 4933) " & pName & " item=" & pItem)

            ' Clears both outputs first so a failed call never hands back the object from a
            ' previous transaction.
            pOutAddObj = Nothing
            TrnsAddObj = Nothing
            ' Exits with False and no error message when QuickBooks is not in use.
            If NotUsingQB Then Exit Try
            Description = pRefNo
            ' A pending stop request is consumed once: it is reset, recorded as retB 2, and this
            ' line is skipped.
            If bStop = True Then
                bStop = False
                retB = 2
                Exit Try
            End If
            ' A document number from GetDocNum, when present, overrides pRefNo as the description
            ' passed to credit memo and sales receipt calls.
            tmpDocNum = GetDocNum()
            If tmpDocNum <> "" Then Description = tmpDocNum

            ' The bill path takes item, description and name from the module-level Item, Desc and
            ' TheName values rather than from pItem and pDesc.
            If FormInternal.optTempBill.Checked Then
                TrnsAddObj = BillAdd
                If pNew Then
                    ' The bill header uses the module-level TheDate and TheRefNo, so they must
                    ' already be set for this row.
                    If aQBCom.BillAddSub(BillAdd, pName, "", TheDate, TheRefNo, pMemo, "", "", "", "", "", "", Nothing, "", "", Nothing, "", "", "", "", False, Nothing, "") = False Then
                        GoTo DoneWith
                    End If
                End If
                ' A row with an item becomes an item line; a row without one becomes an
                ' expense-account line.
                If Item <> "" Then
                    If aQBCom.ItemLineAddSub(Item, IPPLineAR, "", pQty, pAmt, Desc, "", pClass, "", "", "", "", pGroup, "", "", "", "", False, TrnsAddObj, "") = False Then
                        pOutReason = "Failed to add item line item=" & Item & " Name=" & TheName & " Row#=" & InCntWorkingOn
                        Call DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, MsgBoxResult.No, False, False, True, False, Nothing)
                        Exit Try
                    End If
                Else
                    ' Reads the expense account name from the row's first account column.
                    Call GetIfThereEither(ExpenseAccountName, cboColsAccnt1En, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                    ' Option 3 in the lookup-replace list turns on name replacement through the
                    ' expense account find/replace tables. Each actual change is written to the
                    ' log as INFO.
                    If FormSettings.lstOptLookupRep.GetItemChecked(3) Then
                        ReplacedName = MakeReplace(ExpenseAccountName, RepExpenseAccountFndAR, RepExpenseAccountRepAR, RepExpenseAccountNdx, Nothing, "", False, Nothing, False, "", -4, False, pOutReason)
                        If ReplacedName <> ExpenseAccountName Then
                            Call WriteLog("INFO" & vbTab & InCntWorkingOn & vbTab & ExpenseAccountName & vbTab & ExpenseAccountName & " is being replaced by " & ReplacedName, False, False, "", "", "", "", "", "", "added")
                            ExpenseAccountName = ReplacedName
                        End If
                    End If

                    ' On failure, pOutReason is overwritten with a row-specific message before the
                    ' continue/terminate prompt.
                    If aQBCom.ExpenseLineAddSub(pAmt, IPPLineAR, Desc, ExpenseAccountName, "", pClass, "", "", "", "", "", "", Nothing, pOutReason) = False Then
                        pOutReason = "Failed to add account line item=" & Item & " Name=" & TheName & " Row#=" & InCntWorkingOn
                        Call DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, MsgBoxResult.No, False, False, True, False, Nothing)
                        Exit Try
                    End If
                End If

                pOutAddObj = TrnsAddObj
                LineAdd = True
                Exit Try

            Else

                ' For the other types, a line needs at least an item or a description. Otherwise
                ' it returns False without a prompt.
                If pItem = "" And pDesc = "" Then
                    pOutReason = "Line Add exit, item and desc blank "
                    fnDebug("Line Add exit, item and desc blank ")
                    Exit Try
                End If
                B2 = False
                If QBCountry <> "US" Then
                    If pItem <> "" Then B2 = True
                End If

                ' Tax is applied only if the caller asked, QuickBooks is not supplying default tax
                ' codes, and the items-not-taxable option is off.
                pDoTaxL = pDoTaxL And Not TaxCodeDefaultToQBBol
                If FormQBCompany.chkQBOEItemsNotTaxable.Checked = True Then pDoTaxL = False 'qbo QBOEItemsNotTaxable Line Add Sale/Purch Inv
                ' Invoice and invoice-with-payment templates share the invoice object and calls.
                If FormInternal.optTempInvoice.Checked Or FormInternal.optTempInvoicePayment.Checked Then

                    TrnsAddObj = InvoiceAdd
                    If pNew Then

                        If aQBCom.InvoiceAddSub(pName, "", pShipMethod, pMemo, pAccntRec, "", pTemplate, "", "", "", pRep, "", "", "", "", "", _
                        FormMain.lstOptSettings.GetItemChecked(37), False, False, "", "", Nothing, Nothing, Nothing, True, "", "", "", "", "", "", "", 0D, _
                        True, "", False, CFTrnsAR, False, Nothing, True, "", "", "", "", "", DateTime.MinValue, "", True, True, True, pOutReason) = False Then
                            GoTo DoneWith
                        End If
                    End If

                    B = False
                    ' With Option Strict Off, text such as "True" or "False" converts to Boolean.
                    ' Other non-empty text raises a cast error that lands in Catch.
                    If pPending <> "" Then B = pPending
                    TrnsReturnCodeL = aQBCom.InvoiceLineAddSub(pName, IPPLineAR, pDate, pServiceDate, "", "", pItem, True, pQty, pPrice, pAmt, _
                    pDesc, "", pDoTaxL, B, pShipMethod, "", "", "", "", "", "", pGroup, "", "", "", False, "", CFData1PerLineAR, "", pTaxCode, _
                    "", "", False, "", "", "", False, False, Nothing, "", "", pOutReason)
                    ' A failed header or line add jumps past the success assignment, so LineAdd
                    ' stays False and DoneWith skips the journal entry step.
                    If TrnsReturnCodeL = False Then
                        GoTo DoneWith
                    End If

                Else

                    If FormInternal.optTempCreditMemo.Checked Then

                        TrnsAddObj = CreditMemoAdd
                        If pNew Then

                            If aQBCom.CreditMemoAddSub(pName, pPending, pShipMethod, pMemo, pAccntRec, "", "", "", "", pRep, "", "", "", "", "", _
                            FormMain.lstOptSettings.GetItemChecked(37), False, False, "", "", Nothing, Nothing, "", "", Nothing, True, False, _
                            "", "", "", "", "", "", CFTrnsAR, "", "", DateTime.MinValue, "", "", True, 0D, "", False, "", "", "", "", "", pOutReason) = False Then
                                GoTo DoneWith
                            End If
                        End If

                        pOutItem = Item

                        If aQBCom.CreditMemoLineAddSub(IPPLineAR, pName, pDate, pServiceDate, pItem, pQty, pPrice, pAmt, _
                        pDesc, pDoTaxL, "", pPending, pShipMethod, pTemplate, pRep, pClass, "", "", "", pGroup, pPONum, "", _
                        pListID, False, Description, Nothing, pItemListID, pTaxCode, "", "", "", FormMain.lstOptSettings.GetItemChecked(37), "", Nothing, "", pOutReason) = False Then
                            GoTo DoneWith
                        End If


                    Else
                        If FormInternal.optTempSalesReceipt.Checked Then
                            TrnsAddObj = SalesReceiptAdd

                            If pNew Then

                                If aQBCom.SalesReceiptAddSub(pName, "", pMemo, Nothing, Nothing, "", "", pTemplate, "", Nothing, Nothing, pRep, _
                                "", "", "", "", "", "", "", "", "", Description, CFTrnsAR, False, True, "", "", "", "", "", "", pShipMethod, _
                                "", "", "", "", "", 0D, "", True, Nothing, "", "", "", "", False, Nothing, "", "", "", "", DateTime.MinValue, "") = False Then
                                    GoTo DoneWith
                                End If
                            End If 'for SR added


                            If aQBCom.SalesReceiptLineAddSub(pName, IPPLineAR, pDate, "", "", pItem, pQty, pPrice, pAmt, pDesc, _
                            pDoTaxL, pPending, pShipMethod, pTemplate, "", "", pClass, "", "", "", pServiceDate, False, _
                            "", Nothing, pListID, pTaxCode, "", "", False, "", False, "", "", "", False, "", "", "", "", "", "", "", "", False, Nothing, False, "") = False Then
                                GoTo DoneWith
                            End If

                        End If
                    End If
                End If


            End If

            pOutAddObj = TrnsAddObj
            LineAdd = True
        Catch excp As Exception
            ' Error number and text are kept in module fields as well as in pOutReason, with any
            ' inner exception message appended.
            Ern = Err.Number
            Erd = excp.Message
            pOutReason = "Line Add Err=" & Err.Number & " " & excp.Message
            If excp.InnerException IsNot Nothing Then
                pOutReason &= " " & excp.InnerException.Message
            End If
            If MyTesting Then Debugger.Break()
            Call DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, MsgBoxResult.No, False, False, True, False, Nothing)

        End Try

DoneWith:

        ' Runs at most once; the loop form only allows Exit Do. It is skipped entirely when the
        ' add failed.
        Do While LineAdd = True
            Dim tmpAmount As Decimal

            ' Uses the amount of the line most recently appended to the shared line list, which is
            ' the one just added.
            tmpAmount = IPPLineAR.Last.Amount
            tempstring = ""
            If AddJEsforIncomeAccntsByLine(tmpAmount, tempstring) = True Then Exit Do
            ' If the journal entry step does not succeed and a stop was signalled through retB 2,
            ' the whole add is reported as failed.
            If retB = 2 Then
                LineAdd = False
            End If
            Exit Do                      'either way exit
        Loop

        fnDebug("Line Add Exit " & LineAdd & " Price=" & pPrice & " Qty=" & pQty & " Amt=" & pAmt)

    End Function

    ''' <summary>
    ''' Returns the reference number for the current row. pOutItExists reports whether the ref
    ''' column is defined, and pOutIsAutoInc reports whether the number came from the next-number
    ''' box.
    ''' </summary>
    Public Function GetRefNo(Optional ByRef pOutItExists As Boolean = False, Optional ByRef pOutIsAutoInc As Boolean = False, Optional ByRef pOutReason As String = "") As String
        GetRefNo = ""
        retB = 0
        pOutReason = ""
        pOutItExists = False
        pOutIsAutoInc = False
        ' First reads the ref number from the row's ref column.
        Call GetIfThereEither(GetRefNo, cboColsRefNoEn, False, Nothing, Nothing, False, pOutItExists, "", 0, True, -4, "", pOutReason)

        ' When thisPV is 7 or more and DoingTrnsNdx indexes an existing box, a non-empty
        ' next-number box replaces the column value.
        If thisPV >= 7 Then
            If DoingTrnsNdx > -1 Then
                If DoingTrnsNdx < FormMain.txtNextNo.Count Then
                    If FormMain.txtNextNo(DoingTrnsNdx).Text <> "" Then
                        GetRefNo = FormMain.txtNextNo(DoingTrnsNdx).Text
                        ' Advances the box after taking its value, so each call consumes one
                        ' number. For example, a box holding INV-0099 returns INV-0099 and leaves
                        ' INV-0100.
                        FormMain.txtNextNo(DoingTrnsNdx).Text = DoAutoInc(FormMain.txtNextNo(DoingTrnsNdx).Text, pOutReason)
                        pOutIsAutoInc = True
                    End If
                End If
            End If

        End If

        fnDebug("Get Ref No Exit " & GetRefNo & " " & pOutReason & " is def=" & pOutItExists & " Auto=" & pOutIsAutoInc)


    End Function

    ''' <summary>
    ''' Returns the next number after pDocNum, keeping any text prefix and the width of its trailing
    ''' digits. pDocNum itself is not changed.
    ''' </summary>
    Public Function DoAutoInc(ByRef pDocNum As String, Optional ByRef pOutReason As String = "") As String
        Dim i As Integer
        Dim CharCnt As Integer
        Dim StringPart As String
        Dim FrmtStr As String

        Dim TempNum As Integer
        DoAutoInc = ""
        On Error GoTo ErrorHandler

        ' Setting the result to the input first means a thisPV below 7, or an error, returns the
        ' number unchanged.
        DoAutoInc = pDocNum
        If thisPV < 7 Then
            pOutReason = "Not supported in edition "

        Else
            ' Purely numeric input is incremented and formatted without padding, so 0041 becomes
            ' 42.
            If IsNumeric(pDocNum) = True Then
                TempNum = Val(pDocNum) + 1
                DoAutoInc = Format(TempNum, "0")
            Else
                ' Scans from the end; i stops at the last non-digit character, the start of the
                ' prefix.
                For i = Len(pDocNum) To 1 Step -1
                    If IsNumeric(Mid(pDocNum, i, 1)) = False Then Exit For
                Next
                ' For INV-0099, i is 4, the prefix is INV-, CharCnt is 4, TempNum is 100 and the
                ' format 0000 gives INV-0100. A full run of nines widens the number, so A99 gives
                ' A100.
                StringPart = Left(pDocNum, i)
                CharCnt = Len(pDocNum) - i
                TempNum = Val(Mid(pDocNum, i + 1)) + 1
                FrmtStr = New String("0", CharCnt)
                DoAutoInc = Left(pDocNum, i) & Format(TempNum, FrmtStr)
            End If

        End If

DoneW:
        fnDebug("Do Auto Inc Exit " & DoAutoInc & " " & pOutReason)


        Exit Function
ErrorHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Do Auto Inc Err=" & Ern & " " & Erd
        ' In testing, execution halts and Resume retries the failing statement.
        If MyTesting = True Then Stop : Resume
        Call DoErrorsNoReturnStd(Msg, "CRITICAL", "Hit YES to continue, NO to terminate")
        ' Otherwise the error is reported and the function logs and returns its result as it
        ' stood.
        Resume DoneW
    End Function


End Module
