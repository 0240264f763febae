' QBOAPIV3DT.QBCommonCL: builders of transaction headers (invoices, sales receipts, estimates, credit memos, payments, bills,
' vendor credits, checks, credit card charges and credits, journal entries). They only build: each header goes to its ByRef slot and
' to the program's *Add field, and the program's qbDoRequest adds the lines and sends it.
Imports Intuit.Ipp.Data

Namespace Global.QBOAPIV3DT

    Partial Public Class QBCommonCL

        ''' <summary>
        ''' Cache of named-entity references shared by every instance of the class. Each key joins
        ''' the company realm, the entity name and the name passed through Upper, so names that
        ''' differ only in case share one entry. Only found entities are stored, so a name that was
        ''' not found is queried again on every later call. No code here removes entries.
        ''' </summary>
        Private Shared mNamedRefs As New Dictionary(Of String, ReferenceType)

        ''' <summary>A reference to the named Term or PaymentMethod (its Id looked up once per company and name); Nothing for a blank name.</summary>
        Friend Shared Function NamedRef(Of T As IntuitEntity)(ByVal pEntity As String, ByVal pName As String) As ReferenceType
            ' A blank name yields Nothing, so the caller's header field stays unset.
            If NonBlank(pName) Is Nothing Then Return Nothing
            ' The realm prefix keeps an Id found in one company from being reused for another.
            ' With no context the prefix is empty, giving a key such as ":Term:NET 30".
            Dim lKey = If(Ctx() Is Nothing, "", Ctx().RealmId) & ":" & pEntity & ":" & Upper(pName)
            If Not mNamedRefs.ContainsKey(lKey) Then
                Dim lR As String = ""
                ' Queries the entity by its Name field using the trimmed name. The reason QryOne
                ' writes into lR is not passed on to any caller.
                Dim lE = QryOne(Of T)(pEntity, {"Name"}, pName.Trim, lR)
                ' When nothing is found, the reference carries only the trimmed name and no Id,
                ' and nothing is cached.
                If lE Is Nothing Then Return Ref(Nothing, pName.Trim)
                ' Stores the Id together with the trimmed name from this first successful lookup.
                ' Later calls that differ only in case therefore get this call's spelling back.
                mNamedRefs(lKey) = Ref(lE.Id, pName.Trim)
            End If
            ' Builds the result with Ref from the cached Value and name, rather than handing back
            ' the cached entry object.
            Return Ref(mNamedRefs(lKey).Value, mNamedRefs(lKey).name)
        End Function

        ''' <summary>A reference to the class (Id from the class cache); Nothing for a blank name.</summary>
        Friend Shared Function ClassRef(ByVal pName As String) As ReferenceType
            ' A blank class name leaves ClassRef unset on the transaction.
            If NonBlank(pName) Is Nothing Then Return Nothing
            ' GetClassNdx returns an index into the class arrays, or a negative number when the
            ' class is not found.
            Dim lI = GetClassNdx(pName, "", True, "")
            ' A found class uses the Id and the full name stored at the same index, e.g. index 3
            ' gives ClassIDAR(3) and ClassFNAR(3). A negative index gives no Id and the trimmed
            ' name as typed.
            Return Ref(If(lI < 0, Nothing, ClassIDAR(Math.Max(lI, 0))), If(lI < 0, pName.Trim, ClassFNAR(Math.Max(lI, 0))))
        End Function

        ''' <summary>A reference to the tax code (Id from the tax code list); Nothing for a blank name.</summary>
        Friend Shared Function TaxCodeRef(ByVal pName As String) As ReferenceType
            If NonBlank(pName) Is Nothing Then Return Nothing
            ' A negative index means the tax code is not in the list.
            Dim lI = GetTaxCodeNdx(pName, True, "", "")
            ' Unlike the class lookup, a missing tax code puts the trimmed name itself in the Id,
            ' e.g. "TAX" becomes Ref("TAX", "TAX"). The name part is the trimmed input in both
            ' cases.
            Return Ref(If(lI < 0, pName.Trim, TaxCodeIDAR(Math.Max(lI, 0))), pName.Trim)
        End Function

        ''' <summary>
        ''' Interprets the print and email flags, which callers pass either as Boolean or as text.
        ''' </summary>
        Private Shared Function IsTrue(ByVal pFlag As Object) As Boolean
            ' A missing flag counts as not set.
            If pFlag Is Nothing Then Return False
            ' A real Boolean is used as it is, so CreditMemoAddSub's Boolean flags pass through
            ' unchanged.
            If TypeOf pFlag Is Boolean Then Return CBool(pFlag)
            ' Any other value is converted to text and passed through Upper before the comparison.
            Dim lS = Upper(CStr(pFlag))
            ' Only TRUE, Y, YES and 1 count as set, so "yes" and "Y" set the flag while "no", "0"
            ' or "" do not.
            Return lS = "TRUE" OrElse lS = "Y" OrElse lS = "YES" OrElse lS = "1"
        End Function

        ''' <summary>The header fields every sales form shares. False with the reason when the customer is not found.</summary>
        Private Shared Function SalesHeader(ByVal pTx As SalesTransaction, ByVal pName As String, ByVal pDate As String, ByVal pMemo As String, ByVal pMsg As String,
                ByVal pTemplate As String, ByVal pShipMethod As String, ByVal pClass As String, ByVal pTerms As String, ByVal pRefNo As String,
                ByVal pPrint As Object, ByVal pEmail As Object, ByVal pBAddrAR As String(), ByVal pSAddrAR As String(), ByVal pShipDate As String,
                ByVal pDueDate As String, ByVal pARAccount As String, ByVal pTaxCode As String, ByVal pCFTrnsAR As String(), ByRef pOutReason As String) As Boolean
            ' The customer lookup comes first because it is the only failure that stops the
            ' header; it also writes the reason into pOutReason.
            pTx.CustomerRef = CustomerRef(pName, pOutReason)
            ' Returns with the lookup's reason still in pOutReason and no other field filled.
            If pTx.CustomerRef Is Nothing Then Return False
            ' Clears the customer lookup's text after a successful lookup.
            pOutReason = ""
            ' One Date variable serves all three dates. Each date is written, and flagged as
            ' specified, only when its text converts; otherwise the field stays unspecified.
            Dim lD As Date
            If ToDate(pDate, lD) Then pTx.TxnDate = lD : pTx.TxnDateSpecified = True
            If ToDate(pShipDate, lD) Then pTx.ShipDate = lD : pTx.ShipDateSpecified = True
            If ToDate(pDueDate, lD) Then pTx.DueDate = lD : pTx.DueDateSpecified = True
            ' NonBlank turns a blank reference number or memo into Nothing, which leaves these
            ' fields unset.
            pTx.DocNumber = NonBlank(pRefNo)
            pTx.PrivateNote = NonBlank(pMemo)
            ' The customer message is wrapped in a MemoRef holding the trimmed text.
            If NonBlank(pMsg) IsNot Nothing Then pTx.CustomerMemo = New MemoRef With {.Value = pMsg.Trim}
            ' The template is referenced by name only, with no Id.
            If NonBlank(pTemplate) IsNot Nothing Then pTx.TemplateRef = Ref(Nothing, pTemplate.Trim)
            ' The ship method text is used as both the Id and the name of the reference.
            If NonBlank(pShipMethod) IsNot Nothing Then pTx.ShipMethodRef = Ref(pShipMethod.Trim, pShipMethod.Trim)
            ' Class and terms lookups each return Nothing for a blank name, so these fields can be
            ' assigned unconditionally.
            pTx.ClassRef = ClassRef(pClass)
            pTx.SalesTermRef = NamedRef(Of Term)("Term", pTerms)
            ' The bill and ship address arrays are each converted by Addr.
            pTx.BillAddr = Addr(pBAddrAR)
            pTx.ShipAddr = Addr(pSAddrAR)
            ' An AR account that cannot be resolved does not fail the header. The reason
            ' AccountRef writes is wiped a few lines below.
            pTx.ARAccountRef = AccountRef(pARAccount, pOutReason)
            ' The Status and its Specified flag are set together, and only when the flag reads as
            ' true.
            If IsTrue(pPrint) Then pTx.PrintStatus = PrintStatusEnum.NeedToPrint : pTx.PrintStatusSpecified = True
            If IsTrue(pEmail) Then pTx.EmailStatus = EmailStatusEnum.NeedToSend : pTx.EmailStatusSpecified = True
            ' The tax code is set only when the company does not use automated sales tax. In that
            ' case a supplied code is silently dropped.
            If NonBlank(pTaxCode) IsNot Nothing AndAlso Not AutomatedSalesTaxSetup Then pTx.TxnTaxDetail = New TxnTaxDetail With {.TxnTaxCodeRef = TaxCodeRef(pTaxCode)}
            ' Custom fields are written last, from the caller's name/tab/value array.
            SetCustomFields(pTx, pCFTrnsAR)
            ' Clears any message left by the account lookup, so a successful header always returns
            ' an empty reason.
            pOutReason = ""
            Return True
        End Function

        ''' <summary>The non-blank entries of the custom field array (name, tab, value) as their values, named as the company's sales form custom fields of the same position.</summary>
        Private Shared Sub SetCustomFields(ByVal pTx As Transaction, ByVal pCFTrnsAR As String())
            ' No array means no custom fields are written.
            If pCFTrnsAR Is Nothing Then Return
            Dim lL As New List(Of CustomField)
            ' At most cf4Cndx entries are read. An empty array has UBound -1, so the loop body
            ' never runs.
            For i = 0 To Math.Min(UBound(pCFTrnsAR), cf4Cndx - 1)
                If NonBlank(pCFTrnsAR(i)) IsNot Nothing Then
                    ' The DefinitionId is the 1-based position, and the name comes from
                    ' CustFld4CustAR at the same position. The value is the text after the first
                    ' tab, trimmed: "Color<tab>Red" gives "Red". With no tab, IndexOf returns -1,
                    ' so the whole string is used.
                    lL.Add(New CustomField With {.DefinitionId = CStr(i + 1), .Name = CustFld4CustAR(i), .Type = CustomFieldTypeEnum.StringType,
                                                 .TypeSpecified = True, .AnyIntuitObject = pCFTrnsAR(i).Substring(pCFTrnsAR(i).IndexOf(vbTab) + 1).Trim})
                End If
            Next
            ' If every entry was blank, any CustomField already on the transaction is left as it
            ' was.
            If lL.Count > 0 Then pTx.CustomField = lL.ToArray
        End Sub

#Region "sales forms"
        Public Function InvoiceAddSub(pName As String, Optional pSTrnsDate As String = "", Optional pMemo As String = "", Optional pHdrMsg As String = "",
                Optional pMarkPending As String = "", Optional p6 As String = "", Optional pTemplate As String = "", Optional p8 As String = "",
                Optional pShipMethod As String = "", Optional pSCustMemo As String = "", Optional pRep As String = "", Optional pClassSales As String = "",
                Optional p13 As String = "", Optional pPORef As String = "", Optional pTerms As String = "", Optional pSRefNo As String = "",
                Optional pAllowBlankRefNo As Boolean = False, Optional pPrint As String = "", Optional pEmail As String = "", Optional p20 As String = "",
                Optional p21 As String = "", Optional ByRef pBAddrAR As String() = Nothing, Optional ByRef pSAddrAR As String() = Nothing,
                Optional ByRef pInvoiceAdd As Invoice = Nothing, Optional p25 As Boolean = False, Optional pShipDateStr As String = "",
                Optional pSDueDate As String = "", Optional pUseRcvblAccount As String = "", Optional p29 As String = "", Optional pUseTaxCodeFrmFlFld As String = "",
                Optional p31 As String = "", Optional pUseTaxItemFrmFlFld As String = "", Optional p33 As Decimal = 0D, Optional pUseCalcTaxes As Boolean = False,
                Optional p35 As String = "", Optional p36 As Boolean = False, Optional ByRef pCFTrnsAR As String() = Nothing, Optional p38 As Boolean = False,
                Optional p39 As Object = Nothing, Optional p40 As Boolean = False, Optional p41 As String = "", Optional pSCustStDiv As String = "",
                Optional p43 As String = "", Optional p44 As String = "", Optional p45 As String = "", Optional pMinValue As Date = Nothing,
                Optional pAltNameForDisplay As String = "", Optional p48 As Boolean = False, Optional p49 As Boolean = False, Optional p50 As Boolean = False,
                Optional ByRef pOutReason As String = "") As Boolean
            ' The invoice is built locally, so neither output is touched unless the header
            ' succeeds.
            Dim lInv As New Invoice
            ' The customer memo wins over the header message when it is non-blank. Likewise the
            ' tax code from the file field wins over the tax item field. On failure, pOutReason
            ' carries the customer lookup's reason.
            If Not SalesHeader(lInv, pName, pSTrnsDate, pMemo, If(NonBlank(pSCustMemo), pHdrMsg), pTemplate, pShipMethod, pClassSales, pTerms, pSRefNo, pPrint, pEmail,
                               pBAddrAR, pSAddrAR, pShipDateStr, pSDueDate, pUseRcvblAccount, If(NonBlank(pUseTaxCodeFrmFlFld), pUseTaxItemFrmFlFld), pCFTrnsAR, pOutReason) Then Return False
            ' The same invoice object goes to the ByRef slot and to the program's InvoiceAdd
            ' field, so later line-adding code can reach it through either.
            pInvoiceAdd = lInv
            Global.TransImporterQO.qbCommonQBOV3.InvoiceAdd = lInv
            Return True
        End Function

        Public Function CreditMemoAddSub(pName As String, Optional pSTrnsDate As String = "", Optional pMemo As String = "", Optional pHdrMsg As String = "",
                Optional pMarkPending As String = "", Optional p6 As String = "", Optional pTemplateSales As String = "", Optional p8 As String = "",
                Optional pShipMethod As String = "", Optional pRep As String = "", Optional pClassSales As String = "", Optional p12 As String = "",
                Optional pPORef As String = "", Optional p14 As String = "", Optional pSRefNo As String = "", Optional pAllowBlankRefNo As Boolean = False,
                Optional pPrint As Boolean = False, Optional pEmail As Boolean = False, Optional p19 As String = "", Optional p20 As String = "",
                Optional ByRef pBAddrAR As String() = Nothing, Optional ByRef pSAddrAR As String() = Nothing, Optional pAccntRec As String = "", Optional p24 As String = "",
                Optional ByRef pCreditMemoAdd As CreditMemo = Nothing, Optional p26 As Boolean = False, Optional p27 As Boolean = False,
                Optional p28 As String = "", Optional p29 As String = "", Optional p30 As String = "", Optional p31 As String = "",
                Optional p32 As String = "", Optional p33 As String = "", Optional ByRef pCFTrnsAR As String() = Nothing, Optional p35 As String = "",
                Optional p36 As String = "", Optional pMinValue As Date = Nothing, Optional p38 As String = "", Optional p39 As String = "",
                Optional p40 As Boolean = False, Optional p41 As Decimal = 0D, Optional p42 As String = "", Optional p43 As Boolean = False,
                Optional p44 As String = "", Optional p45 As String = "", Optional p46 As String = "", Optional p47 As String = "",
                Optional p48 As String = "", Optional ByRef pOutReason As String = "") As Boolean
            ' A credit memo uses the shared sales header but passes no terms, ship date, due date
            ' or tax code. Its AR account comes from pAccntRec.
            Dim lCm As New CreditMemo
            ' The Boolean print and email flags are accepted as they are by IsTrue.
            If Not SalesHeader(lCm, pName, pSTrnsDate, pMemo, pHdrMsg, pTemplateSales, pShipMethod, pClassSales, "", pSRefNo, pPrint, pEmail,
                               pBAddrAR, pSAddrAR, "", "", pAccntRec, "", pCFTrnsAR, pOutReason) Then Return False
            ' Outputs are assigned only after the header succeeds. On failure, pCreditMemoAdd and
            ' the program's field keep their earlier values.
            pCreditMemoAdd = lCm
            Global.TransImporterQO.qbCommonQBOV3.CreditMemoAdd = lCm
            Return True
        End Function

        Public Function EstimateAddSub(ByRef pInOutName As String, Optional pSTrnsDate As String = "", Optional pHdrMemo As String = "", Optional pHdrMsg As String = "",
                Optional pGetItemChecked As String = "", Optional p6 As String = "", Optional pTemplateSales As String = "", Optional p8 As String = "",
                Optional pShipMethod As String = "", Optional pSCustMemo As String = "", Optional pRep As String = "", Optional pClassSales As String = "",
                Optional p13 As String = "", Optional pPORef As String = "", Optional pTerms As String = "", Optional pSRefNo As String = "", Optional p17 As Boolean = False,
                Optional pPrint As String = "", Optional pEmail As String = "", Optional p20 As String = "", Optional p21 As String = "",
                Optional ByRef pBAddrAR As String() = Nothing, Optional ByRef pSAddrAR As String() = Nothing, Optional ByRef pEstimateAdd As Estimate = Nothing,
                Optional p25 As Boolean = False, Optional pShipDateStr As String = "", Optional pSDueDate As String = "", Optional pUseTaxCodeFrmFlFld As String = "",
                Optional p29 As String = "", Optional pUseTaxItemFrmFlFld As String = "", Optional p31 As Decimal = 0D, Optional p32 As Boolean = False,
                Optional p33 As String = "", Optional p34 As Boolean = False, Optional ByRef pCFldsO As String() = Nothing, Optional p36 As Boolean = False,
                Optional p37 As Object = Nothing, Optional p38 As Boolean = False, Optional p39 As String = "", Optional pSCustStDiv As String = "",
                Optional p41 As String = "", Optional p42 As String = "", Optional p43 As String = "", Optional pMinValue As Date = Nothing,
                Optional p45 As String = "", Optional ByRef pOutReason As String = "") As Boolean
            ' An estimate passes no AR account. Its custom fields come from pCFldsO.
            Dim lEst As New Estimate
            ' pInOutName is passed to SalesHeader by value, so the caller's name is not changed
            ' here.
            If Not SalesHeader(lEst, pInOutName, pSTrnsDate, pHdrMemo, If(NonBlank(pSCustMemo), pHdrMsg), pTemplateSales, pShipMethod, pClassSales, pTerms, pSRefNo,
                               pPrint, pEmail, pBAddrAR, pSAddrAR, pShipDateStr, pSDueDate, "", If(NonBlank(pUseTaxCodeFrmFlFld), pUseTaxItemFrmFlFld), pCFldsO, pOutReason) Then Return False
            ' The same estimate object is placed in both the ByRef slot and the program's
            ' EstimateAdd field.
            pEstimateAdd = lEst
            Global.TransImporterQO.qbCommonQBOV3.EstimateAdd = lEst
            Return True
        End Function

        Public Function SalesReceiptAddSub(pName As String, Optional pSTrnsDate As String = "", Optional pMemo As String = "", Optional ByRef pBAddrAR As String() = Nothing,
                Optional ByRef pSAddrAR As String() = Nothing, Optional pGetItemChecked As String = "", Optional p7 As String = "", Optional pTemplate As String = "",
                Optional p9 As String = "", Optional pPaymentMethod As String = "", Optional p11 As Object = Nothing, Optional pRep As String = "",
                Optional pClassSales As String = "", Optional p14 As String = "", Optional p15 As String = "", Optional p16 As String = "",
                Optional p17 As String = "", Optional p18 As String = "", Optional p19 As String = "", Optional p20 As String = "",
                Optional p21 As String = "", Optional pSRefNo As String = "", Optional ByRef pCFTrnsAR As String() = Nothing, Optional pPrint As String = "",
                Optional pEmail As String = "", Optional p26 As String = "", Optional p27 As String = "", Optional pSCustStDiv As String = "",
                Optional p29 As String = "", Optional pHdrMsg As String = "", Optional p31 As String = "", Optional pShipMethod As String = "",
                Optional pShipDateStr As String = "", Optional p34 As String = "", Optional pUseTaxCodeFrmFlFld As String = "", Optional p36 As String = "",
                Optional pUseTaxItemFrmFlFld As String = "", Optional p38 As Decimal = 0D, Optional p39 As String = "", Optional p40 As Boolean = False,
                Optional ByRef pSalesReceiptAdd As SalesReceipt = Nothing, Optional pDepositTo As String = "", Optional p43 As String = "",
                Optional p44 As String = "", Optional p45 As String = "", Optional p46 As Boolean = False, Optional p47 As Object = Nothing,
                Optional pPORef As String = "", Optional pSCustMemo As String = "", Optional p50 As String = "", Optional p51 As String = "",
                Optional pMinValue As Date = Nothing, Optional ByRef pOutReason As String = "") As Boolean
            ' A sales receipt passes no terms, due date or AR account to the shared header.
            Dim lSr As New SalesReceipt
            ' As with invoices, the customer memo takes priority over the header message, and the
            ' tax code over the tax item field.
            If Not SalesHeader(lSr, pName, pSTrnsDate, pMemo, If(NonBlank(pSCustMemo), pHdrMsg), pTemplate, pShipMethod, pClassSales, "", pSRefNo, pPrint, pEmail,
                               pBAddrAR, pSAddrAR, pShipDateStr, "", "", If(NonBlank(pUseTaxCodeFrmFlFld), pUseTaxItemFrmFlFld), pCFTrnsAR, pOutReason) Then Return False
            ' The payment method's Id is resolved through the realm-keyed cache. A method that is
            ' not found is sent by name only.
            lSr.PaymentMethodRef = NamedRef(Of PaymentMethod)("PaymentMethod", pPaymentMethod)
            ' The deposit account is looked up after the header. A failed lookup does not fail the
            ' receipt.
            lSr.DepositToAccountRef = AccountRef(pDepositTo, pOutReason)
            ' Drops any account lookup message, because success must return an empty reason.
            pOutReason = ""
            pSalesReceiptAdd = lSr
            Global.TransImporterQO.qbCommonQBOV3.SalesReceiptAdd = lSr
            Return True
        End Function

        ''' <summary>The payment header: customer, date, reference number, total, method, memo, deposit and AR accounts; with a
        ''' transaction Id (p12 "BYTXNID") its line applies the amount to that invoice.</summary>
        Public Function ReceivePaymentAddSub(ByRef pReceivePaymentAdd As Payment, Optional pName As String = "", Optional p3 As String = "", Optional pTheDate As String = "",
                Optional pRefNo As String = "", Optional ByRef pAmt As String = "", Optional p7 As String = "", Optional pPaymentMethod As String = "",
                Optional pPayMemo As String = "", Optional pAccntDepositTo As String = "", Optional p11 As String = "", Optional ByRef pCurrencyID As String = "",
                Optional ByRef pTxnID As String = "", Optional p14 As String = "", Optional pUsePaymentARAccnt As String = "", Optional p16 As String = "",
                Optional ByRef pReceivePaymentAdd17 As Payment = Nothing, Optional p18 As String = "", Optional p19 As String = "", Optional p20 As Boolean = False,
                Optional p21 As String = "", Optional pIsFirstPass As Boolean = False, Optional p23 As Boolean = False, Optional p24 As Boolean = False,
                Optional p25 As Boolean = False, Optional pContinue As Boolean = False, Optional pAddToExisting As Boolean = False, Optional p28 As String = "",
                Optional p29 As String = "", Optional pMinValue As Date = Nothing, Optional p31 As Boolean = False, Optional p32 As String = "",
                Optional p33 As Boolean = False, Optional ByRef pOutReason As String = "") As Boolean
            ' Cleared first, so a failed customer lookup leaves only its own reason.
            pOutReason = ""
            ' The payment is built inline rather than through SalesHeader, since a payment has no
            ' sales form fields.
            Dim lP As New Payment With {.CustomerRef = CustomerRef(pName, pOutReason)}
            If lP.CustomerRef Is Nothing Then Return False
            pOutReason = ""
            Dim lD As Date
            ' The date is set only when it converts.
            If ToDate(pTheDate, lD) Then lP.TxnDate = lD : lP.TxnDateSpecified = True
            lP.PaymentRefNum = NonBlank(pRefNo)
            lP.PrivateNote = NonBlank(pPayMemo)
            ' TotalAmt is set only for a valid amount. Otherwise it keeps its default of 0 and
            ' stays unspecified.
            If IsAmt(pAmt) Then lP.TotalAmt = Amt(pAmt) : lP.TotalAmtSpecified = True
            ' The payment method is resolved the same way as on sales receipts.
            lP.PaymentMethodRef = NamedRef(Of PaymentMethod)("PaymentMethod", pPaymentMethod)
            ' Both account lookups may write a reason; neither stops the payment.
            lP.DepositToAccountRef = AccountRef(pAccntDepositTo, pOutReason)
            lP.ARAccountRef = AccountRef(pUsePaymentARAccnt, pOutReason)
            ' Only when pCurrencyID reads BYTXNID and a transaction Id is given does the payment
            ' get one line, applying TotalAmt to that invoice. If pAmt was not an amount, the line
            ' carries 0.
            If Upper(pCurrencyID) = "BYTXNID" AndAlso NonBlank(pTxnID) IsNot Nothing Then lP.Line = {PayLine(lP.TotalAmt, pTxnID, "Invoice")}
            ' Clears any account lookup message before reporting success.
            pOutReason = ""
            ' The finished payment goes to both the ByRef slot and the program's ReceivePaymentAdd
            ' field.
            pReceivePaymentAdd = lP
            Global.TransImporterQO.qbCommonQBOV3.ReceivePaymentAdd = lP
            Return True
        End Function
#End Region

#Region "purchase forms"
        ''' <summary>
        ''' Shared header for bills and vendor credits: the vendor, date, number, memo and AP
        ''' account.
        ''' </summary>
        Private Shared Function VendorHeader(ByVal pTx As PurchaseByVendor, ByVal pVendor As String, ByVal pDate As String, ByVal pRefNo As String, ByVal pMemo As String,
                                             ByVal pAP As String, ByRef pOutReason As String) As Boolean
            ' The vendor lookup is the only step that can fail the header, and it writes its
            ' reason into pOutReason.
            pTx.VendorRef = VendorRef(pVendor, pOutReason)
            ' Returns with the lookup's reason and nothing else filled in.
            If pTx.VendorRef Is Nothing Then Return False
            pOutReason = ""
            Dim lD As Date
            ' The date is set only when the text converts.
            If ToDate(pDate, lD) Then pTx.TxnDate = lD : pTx.TxnDateSpecified = True
            pTx.DocNumber = NonBlank(pRefNo)
            pTx.PrivateNote = NonBlank(pMemo)
            ' An unresolved AP account does not fail the header; its message is cleared on the
            ' next line.
            pTx.APAccountRef = AccountRef(pAP, pOutReason)
            pOutReason = ""
            Return True
        End Function

        Public Function BillAddSub(ByRef pBillAdd As Bill, Optional pName As String = "", Optional p3 As String = "", Optional pTheDate As String = "",
                Optional pTheRefNo As String = "", Optional pMemo As String = "", Optional p7 As String = "", Optional p8 As String = "", Optional pTerms As String = "",
                Optional p10 As String = "", Optional p11 As String = "", Optional p12 As String = "", Optional p13 As Object = Nothing,
                Optional pAccntAP As String = "", Optional p15 As String = "", Optional p16 As Object = Nothing, Optional pDueDateStr As String = "",
                Optional p18 As String = "", Optional p19 As String = "", Optional p20 As String = "", Optional p21 As Boolean = False,
                Optional p22 As Object = Nothing, Optional ByRef pOutReason As String = "") As Boolean
            Dim lB As New Bill
            ' On failure the bill is discarded and the vendor lookup's reason is returned.
            If Not VendorHeader(lB, pName, pTheDate, pTheRefNo, pMemo, pAccntAP, pOutReason) Then Return False
            ' Bill terms go through the same cached Term lookup as sales forms.
            lB.SalesTermRef = NamedRef(Of Term)("Term", pTerms)
            Dim lD As Date
            ' The due date is set only when its text converts.
            If ToDate(pDueDateStr, lD) Then lB.DueDate = lD : lB.DueDateSpecified = True
            ' The same bill object is handed to the ByRef slot and to the program's BillAdd field.
            pBillAdd = lB
            Global.TransImporterQO.qbCommonQBOV3.BillAdd = lB
            Return True
        End Function

        Public Function VendorCreditAddSub(ByRef pVendorCreditAdd As VendorCredit, Optional pName As String = "", Optional p3 As String = "", Optional pSTrnsDate As String = "",
                Optional pSRefNo As String = "", Optional pMemo As String = "", Optional p7 As String = "", Optional p8 As String = "", Optional p9 As String = "",
                Optional p10 As String = "", Optional p11 As String = "", Optional p12 As String = "", Optional p13 As Object = Nothing,
                Optional pAccntAP As String = "", Optional p15 As String = "", Optional p16 As Object = Nothing, Optional p17 As String = "",
                Optional p18 As String = "", Optional p19 As String = "", Optional ByRef pOutReason As String = "") As Boolean
            Dim lV As New VendorCredit
            ' A vendor credit is just the vendor header, with no terms or due date.
            If Not VendorHeader(lV, pName, pSTrnsDate, pSRefNo, pMemo, pAccntAP, pOutReason) Then Return False
            ' Assigned only after the header succeeds.
            pVendorCreditAdd = lV
            Global.TransImporterQO.qbCommonQBOV3.VendorCreditAdd = lV
            Return True
        End Function

        ''' <summary>A check, credit card charge or credit card credit: payee (by Id or name and type), date, number, memo, bank or card
        ''' account, department, address, print flag.</summary>
        Private Shared Function PurchaseHeader(ByVal pPayType As PaymentTypeEnum, ByVal pPayee As String, ByVal pPayeeId As String, ByVal pPayeeType As String,
                ByVal pDate As String, ByVal pRefNo As String, ByVal pMemo As String, ByVal pAccount As String, ByVal pDepartment As String, ByVal pAddrAR As String(),
                ByVal pPrint As Boolean, ByRef pOutReason As String) As Purchase
            ' Payment type, number, memo and remit-to address are set before any payee lookup. A
            ' failed lookup discards the whole object.
            Dim lP As New Purchase With {.PaymentType = pPayType, .PaymentTypeSpecified = True, .DocNumber = NonBlank(pRefNo), .PrivateNote = NonBlank(pMemo),
                                         .RemitToAddr = Addr(pAddrAR)}
            ' Only the first letter of the upper-cased payee type chooses the lookup, e.g.
            ' "Vendor" and "V" both mean vendor.
            Dim lType = Upper(pPayeeType)
            ' With neither a payee name nor an Id, no EntityRef is set and the purchase is built
            ' without a payee.
            If NonBlank(pPayee) IsNot Nothing OrElse NonBlank(pPayeeId) IsNot Nothing Then
                ' Without an Id, the payee is looked up by name according to its type.
                If NonBlank(pPayeeId) Is Nothing Then
                    Dim lE As Object = Nothing
                    Dim lTypeName As String = ""
                    ' A type starting with C resolves the payee as a customer.
                    If lType.StartsWith("C") Then
                        lE = CustomerRef(pPayee, pOutReason) : lTypeName = "Customer"
                    ElseIf lType.StartsWith("E") Then
                        ' The employee lookup returns an index into the employee arrays, negative
                        ' when the employee is not found.
                        Dim lI = GetEmployeeNdx(pPayee, False, True, Nothing, "", "", "", "", "", False, False, pOutReason)
                        ' A found employee's reference takes the Id and name stored at that index.
                        If lI >= 0 Then lE = Ref(EmployeeIDAR(lI), EmployeeNameAR(lI))
                        lTypeName = "Employee"
                    ElseIf lType.StartsWith("V") Then
                        ' A type starting with V resolves the payee as a vendor.
                        lE = VendorRef(pPayee, pOutReason) : lTypeName = "Vendor"
                    Else
                        ' Any other type, including a blank one, falls back to a general entity
                        ' query. lTypeName is passed to EntityQuerySub and later becomes the
                        ' reference type.
                        Dim lObj As Object = Nothing
                        ' The reference is built only if the query returns True.
                        If New QBCommonCL().EntityQuerySub(pPayee, "", "", lObj, Nothing, lTypeName, "", pPayeeId, False, True, "", 0, Nothing, pOutReason) Then lE = Ref(pPayeeId, pPayee)
                    End If
                    ' A payee that cannot be resolved makes the whole header Nothing, and the
                    ' callers report failure with the lookup's reason.
                    If lE Is Nothing Then Return Nothing
                    ' Each branch produces a ReferenceType, so the cast holds.
                    lP.EntityRef = DirectCast(lE, ReferenceType)
                    ' Records which kind of entity the payee is, using the type name chosen by the
                    ' branch above.
                    lP.EntityRef.type = lTypeName
                Else
                    ' A given Id skips every lookup. The name and type are kept as supplied, with
                    ' blanks turned into Nothing.
                    lP.EntityRef = New ReferenceType With {.Value = pPayeeId.Trim, .name = NonBlank(pPayee), .type = NonBlank(pPayeeType)}
                End If
            End If
            ' Clears any message from a successful payee lookup.
            pOutReason = ""
            Dim lD As Date
            ' The date is set only when it converts.
            If ToDate(pDate, lD) Then lP.TxnDate = lD : lP.TxnDateSpecified = True
            ' The bank or card account lookup does not fail the purchase; its message is cleared
            ' before returning.
            lP.AccountRef = AccountRef(pAccount, pOutReason)
            If NonBlank(pDepartment) IsNot Nothing Then
                ' The department is looked up by index, in the same pattern as classes.
                Dim lI = GetDepartmentNdx(pDepartment, "", False, False, "")
                ' An unknown department is sent with no Id and its trimmed name.
                lP.DepartmentRef = Ref(If(lI < 0, Nothing, DepartmentIDAR(Math.Max(lI, 0))), pDepartment.Trim)
            End If
            ' The print status is set only for checks the caller marks as to be printed.
            If pPrint Then lP.PrintStatus = PrintStatusEnum.NeedToPrint : lP.PrintStatusSpecified = True
            ' A returned Purchase always comes with an empty reason.
            pOutReason = ""
            Return lP
        End Function

        Public Function CheckAddSub(pPayee As String, Optional pDate As String = "", Optional pPayeeId As String = "", Optional ByRef pTypeNameStr As String = "",
                Optional pSRefNo As String = "", Optional ByRef pBAddrAR As String() = Nothing, Optional pMemo As String = "", Optional p8 As String = "",
                Optional p9 As String = "", Optional pAccnt3 As String = "", Optional p11 As String = "", Optional p12 As String = "",
                Optional p13 As String = "", Optional pToBePrinted As Boolean = False, Optional p15 As String = "", Optional p16 As Object = Nothing,
                Optional p17 As String = "", Optional ByRef pCheckAdd As Purchase = Nothing, Optional p19 As Boolean = False, Optional p20 As Object = Nothing,
                Optional pPayType As Object = Nothing, Optional ByRef pOutReason As String = "") As Boolean
            ' With no pPayType the purchase is a check; otherwise the given value is cast to
            ' PaymentTypeEnum. No department is passed. pTypeNameStr goes in by value, so the
            ' caller's copy is unchanged.
            Dim lP = PurchaseHeader(If(pPayType Is Nothing, PaymentTypeEnum.Check, CType(pPayType, PaymentTypeEnum)), pPayee, pPayeeId, pTypeNameStr, pDate, pSRefNo, pMemo,
                                    pAccnt3, "", pBAddrAR, pToBePrinted, pOutReason)
            ' Nothing means the payee lookup failed, and pOutReason holds its reason.
            If lP Is Nothing Then Return False
            ' The same Purchase object goes to the ByRef slot and to the program's CheckAdd field.
            pCheckAdd = lP
            Global.TransImporterQO.qbCommonQBOV3.CheckAdd = lP
            Return True
        End Function

        Public Function CreditCardChargeAddSub(pTheName As String, Optional pTheDate As String = "", Optional p3 As String = "", Optional pPayeeType As String = "",
                Optional pTheRefNo As String = "", Optional p6 As Object = Nothing, Optional pMemo As String = "", Optional pClassName As String = "",
                Optional p9 As String = "", Optional pAccnt3 As String = "", Optional p11 As String = "", Optional pTheDepartment As String = "",
                Optional p13 As String = "", Optional p14 As Boolean = False, Optional p15 As String = "", Optional p16 As Object = Nothing,
                Optional ByRef pTheAmt As String = "", Optional p18 As Boolean = False, Optional ByRef pCreditCardChargeAdd As Purchase = Nothing,
                Optional p20 As Boolean = False, Optional p21 As Object = Nothing, Optional ByRef pOutReason As String = "") As Boolean
            ' A card charge always looks the payee up by name, since no Id is passed. It has no
            ' remit address and is never marked for printing.
            Dim lP = PurchaseHeader(PaymentTypeEnum.CreditCard, pTheName, "", pPayeeType, pTheDate, pTheRefNo, pMemo, pAccnt3, pTheDepartment, Nothing, False, pOutReason)
            ' A failed payee lookup fails the charge.
            If lP Is Nothing Then Return False
            ' The charge is stored in both the ByRef slot and the program's CreditCardChargeAdd
            ' field.
            pCreditCardChargeAdd = lP
            Global.TransImporterQO.qbCommonQBOV3.CreditCardChargeAdd = lP
            Return True
        End Function

        Public Function CreditCardCreditAddSub(pVendorName As String, Optional pTheDate As String = "", Optional p3 As String = "", Optional pPayeeType As String = "",
                Optional pTheRefNo As String = "", Optional p6 As Object = Nothing, Optional pMemo As String = "", Optional pClassName As String = "",
                Optional p9 As String = "", Optional pAccnt3 As String = "", Optional p11 As String = "", Optional pTheDepartment As String = "",
                Optional p13 As String = "", Optional p14 As Boolean = False, Optional p15 As String = "", Optional p16 As Object = Nothing,
                Optional p17 As String = "", Optional p18 As Boolean = False, Optional ByRef pCreditCardCreditAdd As Purchase = Nothing,
                Optional p20 As Boolean = False, Optional p21 As Object = Nothing, Optional ByRef pOutReason As String = "") As Boolean
            ' Built exactly like a card charge; only the Credit flag set below sets it apart.
            Dim lP = PurchaseHeader(PaymentTypeEnum.CreditCard, pVendorName, "", pPayeeType, pTheDate, pTheRefNo, pMemo, pAccnt3, pTheDepartment, Nothing, False, pOutReason)
            If lP Is Nothing Then Return False
            ' Credit and its Specified flag mark this card purchase as a credit rather than a
            ' charge.
            lP.Credit = True : lP.CreditSpecified = True
            ' The credit is stored in both the ByRef slot and the program's CreditCardCreditAdd
            ' field.
            pCreditCardCreditAdd = lP
            Global.TransImporterQO.qbCommonQBOV3.CreditCardCreditAdd = lP
            Return True
        End Function

        ''' <summary>A new journal entry with date, number and memo into pJournalEntryAdd and the program's JournalEntryAdd; the line list
        ''' is created when missing.</summary>
        Public Function JournalEntryAddSub(ByRef pJournalEntryAdd As JournalEntry, Optional pSDate As String = "", Optional ByRef pIPPLineAR As List(Of Line) = Nothing,
                Optional pMemo As String = "", Optional pRefnum As String = "", Optional p6 As Boolean = False, Optional ByRef pJournalEntryID As Object = Nothing,
                Optional p8 As String = "", Optional ByRef pLid As String = "", Optional p10 As String = "", Optional p11 As String = "",
                Optional ByRef pOutReason As String = "") As Boolean
            ' No lookups are made, so this builder always returns True.
            pOutReason = ""
            ' A blank reference number or memo leaves the field unset.
            Dim lJ As New JournalEntry With {.DocNumber = NonBlank(pRefnum), .PrivateNote = NonBlank(pMemo)}
            Dim lD As Date
            ' The date is set only when its text converts.
            If ToDate(pSDate, lD) Then lJ.TxnDate = lD : lJ.TxnDateSpecified = True
            ' A caller's existing line list is kept as it is; a new empty one is created only when
            ' Nothing was passed. The list is not attached to the entry here.
            If pIPPLineAR Is Nothing Then pIPPLineAR = New List(Of Line)
            ' The same entry goes to the ByRef slot and to the program's JournalEntryAdd field.
            pJournalEntryAdd = lJ
            Global.TransImporterQO.qbCommonQBOV3.JournalEntryAdd = lJ
            Return True
        End Function
#End Region

    End Class

End Namespace
