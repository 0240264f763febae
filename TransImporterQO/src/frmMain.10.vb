' Builds the header of one imported sales transaction (invoice, sales receipt, estimate, credit
' memo, statement charge or receive payment) and sends it to QuickBooks Online through
' qbCommonQBOV3.aQBCom. AddTrnsHdrSales works on form-level state (the current row's fields,
' option checkboxes and customer caches) filled by earlier steps, and GetHdrData must succeed
' before anything else runs. The customer is resolved and optionally modified first, then a
' duplicate-reference check may skip the row. Print/email flags, terms, tax, memo and account
' values are gathered next, and one add call is chosen by the selected template option. Success
' returns True; every other path leaves False and may set retB to vbCancel, which callers read as
' a request to stop the import.
Imports EDI.Constants

Imports Excel = Microsoft.Office.Interop.Excel

Imports Intuit.Ipp.Data
Imports Intuit.Ipp.Exception
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.DataService
Imports Intuit.Ipp.QueryFilter
Imports Intuit.Ipp.Security


Imports DevDefined.OAuth.Consumer
Imports DevDefined.OAuth.Framework


Imports QBOAPIV3DT
Imports OAuthAppLib

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only by reaching SkipInv, and every early exit jumps to ExitRtn with the
    ''' default False. pInOutName is ByRef because it can be replaced with the cached customer's
    ''' full name or with a name typed by the user. pOutReason carries the failure text back to the
    ''' caller.
    ''' </summary>
    Function AddTrnsHdrSales(Optional ByRef pInOutName As String = "", Optional ByRef pShipMethod As String = "", Optional ByRef pOutNxtName As String = "", Optional ByRef pAccntAccntRec As String = "", Optional ByRef pOutReason As String = "") As Boolean

        Dim s As String = ""
        Dim s2 As String = ""
        Dim s3 As String = ""

        ' Any runtime error goes to LocalErr, which reports WhereAT. WhereAT is updated before
        ' each stage so the message names the step that failed.
        On Error GoTo LocalErr

        fnDebug("Add Trns Hdr Entered " & pInOutName & " " & pShipMethod)

        WhereAT = "ATH, Init "

        Dim UseRcvblAccount = pAccntAccntRec

        TrnsFlds = VB6CopyArray(Flds)

        ' Reset on every call so the duplicate-order check below runs once per header.
        DupOrderChecked = False

        ' Loads the header fields for this row. If it fails, nothing further is read.
        If Not GetHdrData(pInOutName, pShipMethod, "Sales", "", pOutNxtName, "", "") Then GoTo ExitRtn

        TemplateSales = UseTemplateSales

        ' due date
        GetIfThereEither(s, 39)
        ' The raw value from field 39 is normalised by QBFixDate before it is passed to the add
        ' calls as the due date.
        sDueDate = QBFixDate(s)

        Dim MyCust As Customer = Nothing

        Dim sCustStDiv As String = ""
        Dim sCustMemo As String = ""

        GetIfThereEither(sCustStDiv, 124)

        'custmemo aka message change
        GetIfThereEither(sCustMemo, 125)

        Dim cFldsO() As String

        ' A failed custom-field read only stops the header when the user chose Cancel. Otherwise
        ' cFldsO is still passed on to the add calls.
        If Not DoCustomFlds(Nothing, cFldsO, Nothing, pOutReason) Then
            If retB = vbCancel Then GoTo ExitRtn
        End If

        Dim ThisCustomerFound As Boolean


        ' The customer is looked up when QBOE query-each-time is on or option 19 is off. If option
        ' 19 is on and query-each-time is off, this block is skipped, ThisCustomerFound stays
        ' False and the customer-modify step below does nothing.
        If FormSettingsBase.ckkQBOEQueryEachTime.Checked OrElse Not lstOptSettings.GetItemChecked(19) Then
            ' Set to a negative value so the later ThisCustomerNdx > -1 checks (terms and cached
            ' sync token) only pass if the lookup stores a real index.
            ThisCustomerNdx = -9331

            Dim sUCname As String
            sUCname = UCase(pInOutName)

            'Bug 18851 forcing a customer add even if has no data
            Dim AddWithOutCustData As Boolean

            AddWithOutCustData = lstOptSettingsPremier.GetItemChecked(0)

            Dim CustAcctID As String

            GetIfThereEither(CustAcctID, 58)

            ' On a miss, a Cancel answer ends the header. Any other answer continues without the
            ' customer-specific steps, and the add call then uses the name exactly as it came from
            ' the file.
            ThisCustomerFound = CustomerQueryFromTabOrQB(pInOutName, "", CustAcctID, AddWithOutCustData, True, CustomerRet, True, False, False, pOutReason)

            If Not ThisCustomerFound Then
                If retB = vbCancel Then GoTo ExitRtn
                GoTo SkipUseAddCustRet
            End If

            'bug Bug 25111 26302

            pInOutName = CustomerFNAR(ThisCustomerNdx)

            CustomerNm = CustomerFNAR(ThisCustomerNdx)

            ' CustomerCollection is read one past the array index: array slot 0 corresponds to
            ' collection item 1.
            If CustomerRet Is Nothing Then
                CustomerRet = CustomerCollection(ThisCustomerNdx + 1)
            End If

            MyCust = CustomerRet

        End If

SkipUseAddCustRet:

        ' Option 21 updates the found customer before the transaction is added.
        If lstOptSettings.GetItemChecked(21) Then
            If ThisCustomerFound Then
                Dim CustID As String
                'bug 25318 26869
                CustID = MyCust.Id

                Dim SyncToken As String
                SyncToken = MyCust.SyncToken

                ' The cached ID and sync token, when present, take precedence over the values on
                ' MyCust. A stale sync token would make the modify request fail.
                If ThisCustomerNdx > -1 Then
                    If CustomerSyncTokenAR(ThisCustomerNdx) <> "" Then SyncToken = CustomerSyncTokenAR(ThisCustomerNdx)
                    If CustomerIDAR(ThisCustomerNdx) <> "" Then CustID = CustomerIDAR(ThisCustomerNdx)
                End If

                ' A failed modify is only a warning unless the user cancels. On Yes or No the
                ' header is still built.
                If Not AddModTheCustomer(True, CustID, SyncToken, CustomerNm, s3, True, "", -44, "") Then
                    If retB = vbCancel Then GoTo ExitRtn
                    Msg = "Unable to modifify customer " & TheName & ", row=" & InCntWorkingOn
                    DoErrorsNoReturnStdCancel(Msg, "WARNING", "Hit YES to continue, NO to terminate, Cancel to cancel operation")
                    If retB = vbCancel Then
                        lblMsg.Text = "Operation Canceled (ATHS00342)"
                        GoTo ExitRtn
                    End If
                End If

            End If

        End If

SkipAddModConf:

        WhereAT = "DSS, Get customer Data 32232 " & InCntWorkingOn & " ATHS "
        Dim LastDocType As String = ""
        Dim PORet As Object
        Dim LastDt As String
        Dim LastDocNum As String
        Dim MemoStr As String
        ' Duplicate check runs only when a duplicate mode other than None is selected and the row
        ' has a reference number. OrderQuerySub returning True means a transaction with sRefNo
        ' already exists.
        If Not optDupOrdNone.Checked Then
            If DupOrderChecked = False Then
                DupOrderChecked = True
                If Len(sRefNo) > 0 Then
                    WhereAT = "Process - Dup order check " & sDocNum
                    If OrderQuerySub(sRefNo, PORet, LastDocType, LastDt, LastDocNum, MemoStr, pOutReason) Then 'bug Bug 21070 23106
                        ' The three checkboxes are tested in order and only the first checked one
                        ' applies. Box 0 always bypasses the duplicate. Box 1 bypasses it only for
                        ' the same customer name. Box 2 bypasses it only for the same customer
                        ' name and date.
                        If chkDupOrdIgnoreIfSame(0).Checked Then
                            Msg = "Duplicate order being bypassed " & sRefNo
                            s = "INFO"
                            If optDupOrdErr.Checked Then
                                s = "ERROR"
                            ElseIf optDupOrdWarn.Checked Then
                                s = "WARNING"
                            End If
                            DoErrorsNoReturnCancel(Msg, s & vbTab & InCntWorkingOn & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation")
                            bSkipOrder = True
                            GoTo ExitRtn
                        ElseIf chkDupOrdIgnoreIfSame(1).Checked Then
                            s = ""
                            s2 = ""
                            ' With the cached transaction report enabled, the name and date come
                            ' from the values returned by OrderQuerySub instead of the returned
                            ' object.
                            If Not FormSettingsBase.chkCacheTransReportEnabled.Checked Then
                                If Not (PORet Is Nothing) Then
                                    ' Document types starting with I, S, E or CRE take the name
                                    ' from the customer reference. Types starting with P take it
                                    ' from the purchase order's vendor reference.
                                    If LastDocType.StartsWith("I") OrElse LastDocType.StartsWith("S") OrElse LastDocType.StartsWith("E") OrElse LastDocType.StartsWith("CRE") Then ' bug Bug 21378
                                        QBGetValFN(PORet.CustomerRef, s)
                                    ElseIf LastDocType.StartsWith("P") Then
                                        'bug Bug 27990 29626
                                        QBGetValFN(PurchaseOrderRet.VendorRef.ToString, s)
                                    End If
                                    QBGetVal(PORet.TxnDate, s2)
                                End If
                            Else
                                s = LastDocNum
                                s2 = LastDt
                            End If

                            Dim LastTrnsDt As Date

                            ' Defaults to the OLE Automation zero date (30 Dec 1899) when s2 is
                            ' not a date, so a missing date never equals a real TheDate.
                            LastTrnsDt = Date.FromOADate(0)

                            If IsDate(s2) Then LastTrnsDt = s2
                            ' The name comparison ignores case, e.g. "acme" matches "ACME". A
                            ' different customer falls through to the warning instead of silently
                            ' skipping.
                            If UCase(s) = UCase(TheName) Then
                                Msg = "Skipping Duplicate transaction # " & sRefNo & " for cust=" & TheName & ", Date=" & TheDate & ", Type=" & LastDocType & ", rec#=" & InCntWorkingOn
                                WriteLogFormated(TheName, sRefNo, InCntWorkingOn, Msg, DoingTrns, "INFO", "", "", "", False)
                                bSkipOrder = True
                                GoTo ExitRtn
                            Else
                                GoTo DoDupWarning
                            End If
                        ElseIf chkDupOrdIgnoreIfSame(2).Checked Then
                            s = ""
                            s2 = ""
                            If Not FormSettingsBase.chkCacheTransReportEnabled.Checked Then

                                If Not (PORet Is Nothing) Then
                                    QBGetValFN(PORet.CustomerRef, s)
                                    'bug Bug 24633 30811
                                    QBGetVal(PORet.TxnDate, s2)
                                End If
                            Else
                                s = LastDocNum
                                s2 = LastDt
                            End If
                            Dim LastTrnsDt As Date
                            LastTrnsDt = Date.FromOADate(0)
                            If IsDate(s2) Then LastTrnsDt = s2
                            ' Both customer and date must match to skip. Otherwise control drops
                            ' into DoDupWarning below.
                            If UCase(s) = UCase(TheName) AndAlso LastTrnsDt = TheDate Then
                                Msg = "Skipping Duplicate transaction # " & sRefNo & " for cust=" & TheName & ", Date=" & TheDate & ", Type=" & LastDocType & ", rec#=" & InCntWorkingOn
                                WriteLogFormated(TheName, sRefNo, InCntWorkingOn, Msg, DoingTrns, "INFO", "", "", "", False)
                                bSkipOrder = True
                                GoTo ExitRtn
                            End If
                        End If
' Reached when a duplicate exists and was not bypassed. The severity defaults to WARNING and is
' raised to ERROR or lowered to INFO by the option buttons.
DoDupWarning:
                        Msg = "Duplicate transaction Number " & sRefNo & " for cust " & TheName & ", Type=" & LastDocType & ", rec#=" & InCntWorkingOn
                        s = "WARNING"
                        If optDupOrdErr.Checked Then
                            s = "ERROR"
                        ElseIf optDupOrdInfo.Checked Then
                            s = "INFO"
                        End If
                        'bug Bug 24633 30811
                        DoErrorsNoReturnStd(Msg, s, "Hit YES to continue, NO to terminate, Cancel to Stop Import", vbYesNoCancel, 7, False, False, True, 1, False, Nothing)
                        If retB = vbCancel Then
                            lblMsg.Text = "Import Stopped (PIT3350)"
                            GoTo ExitRtn
                        End If
                        ' And binds tighter than Or, so the row is skipped when it is an ERROR and
                        ' the answer was not Yes, or whenever "do not create duplicates" is
                        ' checked.
                        If s = "ERROR" And retB <> vbYes Or chkDupsDoNotCreate.Checked Then
                            bSkipOrder = True

                            GoTo ExitRtn
                        End If
                    ElseIf retB = vbCancel Then
                        GoTo ExitRtn

                    End If
                End If
            End If
        End If
SkipOrderExistsTest:
        WhereAT = "ATH, opt Temps "

        Dim GetAsPrintCheckedFromFileData As Boolean

        ' Print flag starts from option 16. A file column can only turn it on, never off.
        GetAsPrintCheckedFromFileData = lstOptSettings.GetItemChecked(16)

        GetIfThereEither(s, cboColsSetToPrintEn, True)

        If s <> "" Then

            s2 = s

            s = Strings.Left(s, 1)

            ' Only the first character is tested, e.g. "Yes", "True" and "1" all give True, while
            ' "No" leaves the option's value.
            If s = "T" OrElse s = "Y" OrElse s = "1" Then
                GetAsPrintCheckedFromFileData = True
            ElseIf s2.ToUpper.Contains("COMPLETE") OrElse s2.ToUpper = "DONE" OrElse s = "D" Then
            End If

        End If

        Dim GetAsEmailedCheckedFromFileData As Boolean

        ' Email flag follows the same rule as the print flag, starting from option 17.
        GetAsEmailedCheckedFromFileData = lstOptSettings.GetItemChecked(17)

        GetIfThereEither(s, cboColsSetToEmailEn, True)

        If s <> "" Then

            s = Strings.Left(s, 1)

            If s = "T" OrElse s = "Y" OrElse s = "1" Then

                GetAsEmailedCheckedFromFileData = True
            End If

        End If

        GetIfThereEither(FOB, 47)

        GetIfThereEither(Terms, 41)

        ' With QBOE query-each-time, a blank Terms value falls back to the terms cached for the
        ' resolved customer.
        If DoingQBOE AndAlso FormSettingsBase.ckkQBOEQueryEachTime.Checked AndAlso Terms = "" AndAlso ThisCustomerNdx > -1 Then
            Terms = CustomerTermsAR(ThisCustomerNdx)

        End If

        Dim UseTaxCodeFrmFlFld As String = ""

        Dim UseTaxItemFrmFlFld As String = ""

        GetIfThereEither(UseTaxCodeFrmFlFld, cboColsTaxCodeOnTransEn, , , , , B)

        ' B reports whether the tax-code column was present. Only then does the file value replace
        ' the customer's tax code.
        If B Then
            CustTaxCodeFromFile = UseTaxCodeFrmFlFld
            UseTaxCode = UseTaxCodeFrmFlFld
        End If

        GetIfThereEither(UseTaxItemFrmFlFld, cboColsSalesTaxCodeOnItemEn, , , , , B2)

        If B2 Then
            CustTaxItemFromFile = UseTaxItemFrmFlFld
            UseTaxItem = UseTaxItemFrmFlFld
            UseCustTaxItem = UseTaxItemFrmFlFld
        End If
        ' When no tax code came from the file, the tax item value is used in its place.
        If UseTaxCodeFrmFlFld = "" Then
            UseTaxCodeFrmFlFld = UseTaxItemFrmFlFld
        End If

        Dim HdrMsg As String
        Dim HdrMemo As String

        GetIfThereEither(HdrMsg, 63)

        GetIfThereEither(HdrMemo, 44)

        HdrMemo = MemoLO2String(cboColsMemoOnStatementEn, ",")
        HdrMsg = MemoLO2String(cboColsMsgMemoEn, ",")

        ' Memo and message are built by joining their mapped columns with commas, then passed
        ' through ToSpecChars before being sent.
        HdrMsg = ToSpecChars(HdrMsg)
        HdrMemo = ToSpecChars(HdrMemo)

        ' Cleared before FixAccnt receives them by reference in the invoice branch below.
        V = Nothing
        V2 = Nothing
        V3 = Nothing

        ' Invoice and invoice-with-payment templates both add an invoice here.
        If FormInternal.optTempInvoice.Checked OrElse FormInternal.optTempInvoicePayment.Checked Then
            QBTag = "InvoiceAddRs"

            WhereAT = "ATH, opt " & QBTag

            ' The caller's receivable account wins. Otherwise it is read from the header row when
            ' Chks(13) is on, or from field 56.
            If UseRcvblAccount = "" Then
                If Chks(13).Checked = True Then
                    GetIfThereEither(s, cboColsAccntTransEn, , , HdrRowFlds)
                Else
                    GetIfThereEither(s, 56)

                End If

                'bug Bug 16952 31611
                s = B4DLM(s, "", "", Nothing)

                V = ""

                V2 = ""

                If Chks(13).Checked = True Then
                    GetIfThereEither(Accnt3, cboColsAccntTransEn, , , HdrRowFlds)

                    Accnt3 = FixAccnt(Accnt3, V, V2, "Num", "")

                Else
                    GetIfThereEither(Accnt3, 56)

                    Accnt3 = FixAccnt(Accnt3, V, V2, "Num", "")

                End If

                ' An unresolved Accnt3 falls back to the default account combo.
                If Accnt3 = "" Then
                    Accnt3 = FixAccnt(cboAccnt3Default.Text, V, V2, "Num", "")

                End If

                UsePaymentARAccnt = s
                UseRcvblAccount = s

            End If

            ' If neither the caller nor the file supplied an account, the receivables combo is
            ' used for the receivable, payment AR and Accnt3 values alike.
            If UseRcvblAccount = "" Then
                UseRcvblAccount = cboAccntReceivables.Text
                UsePaymentARAccnt = UseRcvblAccount
                Accnt3 = UseRcvblAccount

            End If

            ' An invoice needs a customer. The user may type one, and an empty entry sets retB to
            ' vbCancel so the whole import stops.
            If pInOutName = "" Then
                pOutReason = "Customer job is missing for invoice row#=" & Row & "(ATHS)"
                DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & pOutReason, "Enter Customer:job name now?. Yes to enter name now, NO to skip, Cancel to stop Import", vbYesNo, -3, False, False, True, False, Nothing)
                If retB = vbYes Then
                    pInOutName = InputBox("Enter Customer:Job name exactly as in QuickBooks")
                    If pInOutName = "" Then ' bug Bug 20303 22038
                        retB = vbCancel
                        GoTo ExitRtn
                    End If
                    ' A typed name jumps past the alternate display name read.
                    GoTo SkipUseNdx
                ElseIf retB <> vbCancel Then
                    GoTo ExitRtn
                Else
                    GoTo ExitRtn

                End If

            End If
            Dim AltNameForDisplay As String = ""
            GetIfThereEither(AltNameForDisplay, 127)

SkipUseNdx:
            Dim UseCalcTaxes As Boolean = True

            ' When automated sales tax lets QuickBooks calculate, the file's tax code and item are
            ' dropped and UseCalcTaxes tells InvoiceAddSub not to apply them.
            If AutomatedSalesTaxSetup Then
                If FormSettings.optTaxLetQBCalculateCheckWarning.Checked OrElse FormSettings.optTaxLetQBCalculateCheckNoWarning.Checked Then
                    UseTaxCodeFrmFlFld = ""

                    UseTaxItemFrmFlFld = ""

                    UseCalcTaxes = False

                End If
            End If

            fnDebug("Main Ding Trans Print=" & GetAsPrintCheckedFromFileData & " Email=" & GetAsEmailedCheckedFromFileData)

            ' Option 44 sends no ship address at all when every ship address line is blank.
            If lstOptSettings.GetItemChecked(44) Then
                If Join(SAddrAR, " ").Trim = "" Then
                    SAddrAR = Nothing
                End If
            End If

            '1662P Add sales record
            If Not qbCommonQBOV3.aQBCom.InvoiceAddSub(pInOutName, sTrnsDate, HdrMemo, HdrMsg, lstOptSettings.GetItemChecked(18), "", TemplateSales, "", pShipMethod, sCustMemo, Rep, ClassSales, "", PORef, Terms, sRefNo, False, CStr(GetAsPrintCheckedFromFileData), CStr(GetAsEmailedCheckedFromFileData), "", "",
            BAddrAR, SAddrAR, InvoiceAdd, True, ShipDateStr, sDueDate, UseRcvblAccount, "", UseTaxCodeFrmFlFld, "", UseTaxItemFrmFlFld, 0D, UseCalcTaxes, "", False, cFldsO, True, Nothing, True, "", sCustStDiv, "", "", "", Date.MinValue, AltNameForDisplay, True, True, True, pOutReason) Then
                ' The failure text is shown on the form and reported, but the header still returns
                ' False whatever the user answers.
                lblMsg.Text = pOutReason & " Name=" & pInOutName & " RefNo=" & sRefNo & " Row=" & InCntWorkingOn
                lblMsg.Refresh()
                DoErrorsNoReturnStdCancel(lblMsg.Text, "ERROR", "Hit YES to continue, NO to terminate, Cancel to cancel operation")
                GoTo ExitRtn
            End If
            ' TrnsAdd holds the created header for the line-adding steps that follow.
            TrnsAdd = InvoiceAdd

        Else
            ' Statement charges only set QBTag. No add call runs in this branch, and the function
            ' still returns True.
            If FormInternal.optTempStatementCharges.Checked Then
                QBTag = "ChargeAddRs"

            ElseIf FormInternal.optTempSalesReceipt.Checked Then
                '2016 Import new type of sales, technically called a Sales Receipt

                QBTag = "SalesReceiptAddRs"

                WhereAT = "ATH, opt " & QBTag

                Dim UseRcvblAccount2 As String

                ' Deposit account: field 116 first. A header-row value replaces it when Chks(13)
                ' is on, field 50 fills it when it is still empty, and the default combo is the
                ' last fallback.
                GetIfThereEither(UseRcvblAccount2, 116)

                If Chks(13).Checked = True Then
                    GetIfThereEither(UseRcvblAccount2, cboColsAccnt2En, , , HdrRowFlds)

                ElseIf UseRcvblAccount2 = "" Then
                    GetIfThereEither(UseRcvblAccount2, 50)
                End If
                If UseRcvblAccount2 = "" Then
                    UseRcvblAccount2 = B4DLM(cboAccnt2Default.Text, "", "", Nothing)

                End If
                ' Unlike the invoice call, print and email flags go as "True"/"False" strings and
                ' no UseCalcTaxes flag is passed.
                If Not qbCommonQBOV3.aQBCom.SalesReceiptAddSub(pInOutName, sTrnsDate, HdrMemo, BAddrAR, SAddrAR, lstOptSettings.GetItemChecked(18), "", TemplateSales, "", PaymentMethod, Nothing, Rep, ClassSales, "", "", "", "", "", "", "", "", sRefNo, cFldsO,
                CStr(GetAsPrintCheckedFromFileData), CStr(GetAsEmailedCheckedFromFileData), "", "", sCustStDiv, "", HdrMsg, "", pShipMethod, ShipDateStr, "", UseTaxCodeFrmFlFld, "", UseTaxItemFrmFlFld, 0D, "", True, SalesReceiptAdd, UseRcvblAccount2, "", "", "", False, Nothing, PORef, sCustMemo, "", "", Date.MinValue, pOutReason) Then

                    pOutReason = "Failed to add Sales Receipt Name=" & TheName & " Record#=" & InCntWorkingOn & " " & pOutReason
                    DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate, Cancel to cancel operation", vbYesNo, 7, False, False, True, False, Nothing)

                    GoTo ExitRtn
                End If

                TrnsAdd = SalesReceiptAdd
                ' A successful call that yields no object is still treated as a failure.
                If TrnsAdd Is Nothing Then

                    pOutReason = "Failed to add " & DoingTrns & " " & pOutReason

                    DoErrorsNoReturnCancel(pOutReason, "ERROR" & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate, Cancel to cancel operation")

                    GoTo ExitRtn
                End If

            ElseIf FormInternal.optTempEstimate.Checked Then
                QBTag = "EstimateAddRs"

                '1662P Add sales record
                WhereAT = "ATH, opt " & QBTag
                'bug Bug 16229 30457
                If Not qbCommonQBOV3.aQBCom.EstimateAddSub(pInOutName, sTrnsDate, HdrMemo, HdrMsg, lstOptSettings.GetItemChecked(18), "", TemplateSales, "", pShipMethod, sCustMemo, Rep, ClassSales, "", PORef, Terms, sRefNo, False, CStr(GetAsPrintCheckedFromFileData), CStr(GetAsEmailedCheckedFromFileData), "", "",
                BAddrAR, SAddrAR, EstimateAdd, True, ShipDateStr, sDueDate, UseTaxCodeFrmFlFld, "", UseTaxItemFrmFlFld, 0D, True, "", False, cFldsO, True, Nothing, True, "", sCustStDiv, "", "", "", Date.MinValue, "", pOutReason) Then
                    GoTo ExitRtn
                End If

                TrnsAdd = EstimateAdd
                If TrnsAdd Is Nothing Then

                    pOutReason = "Failed to add " & DoingTrns & " " & pOutReason

                    DoErrorsNoReturnCancel(pOutReason, "ERROR" & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate, Cancel to cancel operation")

                    GoTo ExitRtn
                End If
            ElseIf FormInternal.optTempCreditMemo.Checked Then

                QBTag = "CreditMemoAddRs"

                WhereAT = "ATH, opt " & QBTag

                fnDebug("Add Trns Hdr Sales - Credit Memo goto aqcom name=" & pInOutName & " RefNo=" & sRefNo & " PONum=" & PORef)

                ' The credit memo call takes the print and email flags as Booleans rather than
                ' strings.
                If Not qbCommonQBOV3.aQBCom.CreditMemoAddSub(pInOutName, sTrnsDate, HdrMemo, HdrMsg, lstOptSettings.GetItemChecked(18), "", TemplateSales, "", pShipMethod, Rep, ClassSales, "", PORef, "", sRefNo,
                False, GetAsPrintCheckedFromFileData, GetAsEmailedCheckedFromFileData, "", "", BAddrAR, SAddrAR, "", "", CreditMemoAdd, True, False, "", "", "", "", "", "", Nothing, "", "", Date.MinValue, "", "", True, 0D, "", False, "", "", "", "", "", pOutReason) Then
                    GoTo ExitRtn

                End If

                TrnsAdd = CreditMemoAdd
                If TrnsAdd Is Nothing Then
                    pOutReason = "Failed to add " & DoingTrns & " " & pOutReason

                    DoErrorsNoReturnCancel(pOutReason, "ERROR" & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate, Cancel to cancel operation")

                    GoTo ExitRtn
                End If
            ElseIf FormInternal.optTempReceivePayment.Checked Then
                QBTag = "ReceivePaymentAddRs"

                WhereAT = "ATH, opt " & QBTag

                ' Receive payment only resolves its accounts here. A failure without Cancel still
                ' lets the header return True.
                If Not DoReceivePaymentAccounts(pOutReason) Then
                    If retB = vbCancel Then GoTo ExitRtn
                End If
            Else
                ' No sales template option is selected. Focus moves to optInvoice and retB is set
                ' to vbCancel so the caller stops.
                WhereAT = "ATH, No type "
                MsgBox("No Sales Trans type selected", vbOKOnly)

                optInvoice.Focus()

                retB = vbCancel

                GoTo ExitRtn
            End If
        End If

SkipInv:
        AddTrnsHdrSales = True

        GoTo ExitRtn
LocalErr:
        ' The error number, description and WhereAT stage are combined into the message shown and
        ' returned in pOutReason.
        Ern = Err.Number

        Erd = Err.Description

        Msg = "Add Trns Hdr Sales Err=" & Ern & " " & Erd & " " & WhereAT

        ' In test mode, Stop breaks into the debugger and Resume retries the failing statement.
        If MyTesting Then Stop : Resume
        If MyTesting Then Stop : Resume

        Msg = Msg & vbCrLf & "row=" & InCntWorkingOn

        pOutReason = Msg

        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", vbYesNo, 7, True, False, True, False, Nothing)

        ' Resume ExitRtn clears the error state and returns False.
        Resume ExitRtn

ExitRtn:

        ' Logs the result and reason on every exit path, successful or not.
        fnDebug("Add Trns Hdr Exit " & AddTrnsHdrSales & " " & pOutReason)

        Exit Function
    End Function

End Class
