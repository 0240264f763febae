' QBOAPIV3DT.QBCommonCL: builders of transaction lines. Each appends one Line to the list it is given (created when missing) with
' item, account, class, tax code and customer resolved through the caches; nothing is sent here.
Imports Intuit.Ipp.Data

Namespace Global.QBOAPIV3DT

    Partial Public Class QBCommonCL

        ''' <summary>A reference to the item (Id from the item cache or the service); Nothing for a blank name.</summary>
        Friend Shared Function ItemRef(ByVal pItem As String) As ReferenceType
            ' A negative index from GetThisItemNdx means the item is not in the item cache. The
            ' reference then carries no Id and the name exactly as given, trimmed. Otherwise it
            ' takes the cached Id and the cached full name, so a short name typed in the import
            ' resolves to the item's fully qualified name.
            If NonBlank(pItem) Is Nothing Then Return Nothing
            Dim lI = GetThisItemNdx(pItem)
            Return Ref(If(lI < 0, Nothing, ItemXIDAR(Math.Max(lI, 0))), If(lI < 0, pItem.Trim, ItemXFNAR(Math.Max(lI, 0))))
        End Function

        ''' <summary>The line amount: the given amount, else quantity times price; written back when it was blank.</summary>
        Private Shared Function LineAmt(ByRef pAmt As String, ByVal pQty As String, ByVal pPrice As String) As Decimal
            ' A parseable given amount wins outright, and quantity and price are then not
            ' consulted. Example: amount "40", quantity "3" and price "2.5" give 40, not 7.5.
            If IsAmt(pAmt) Then Return Amt(pAmt)
            ' A blank or unparseable quantity counts as 1, so a price alone becomes the amount.
            ' Example: quantity "3" and price "2.5" give 7.5; quantity "" and price "2.5" give
            ' 2.5.
            Dim lA = If(IsAmt(pQty), Amt(pQty), 1D) * Amt(pPrice)
            ' The derived amount is written back through the ByRef parameter only when the price
            ' parsed. It uses invariant culture, so the caller sees "7.5" and never a
            ' comma-decimal form. With no usable price, pAmt keeps its blank value even though a
            ' computed value is still returned.
            If IsAmt(pPrice) Then pAmt = lA.ToString(Globalization.CultureInfo.InvariantCulture)
            Return lA
        End Function

        ''' <summary>Appends a sales line (item, quantity, rate, amount, description, service date, class, tax code), or a description-only
        ''' line when there is no item or the line is blank.</summary>
        Private Shared Function AddSalesLine(ByRef pLines As List(Of Line), ByVal pItem As String, ByRef pQty As String, ByRef pPrice As String, ByRef pAmt As String,
                ByVal pDesc As String, ByVal pTaxable As Boolean, ByVal pTaxCode As String, ByVal pClass As String, ByVal pServiceDate As String,
                ByVal pBlank As Boolean) As Line
            ' The list is created here and handed back through ByRef. The first line of a
            ' transaction can therefore be added with no list prepared, and later calls append to
            ' the same list.
            If pLines Is Nothing Then pLines = New List(Of Line)
            ' The ...Specified flags follow the SDK's serialization convention: a value type
            ' without its flag set is left out of the request. That is why every Qty, UnitPrice,
            ' ServiceDate and Amount below is paired with one.
            Dim lL As New Line With {.Description = NonBlank(pDesc), .DetailTypeSpecified = True}
            ' With the blank flag, or without an item name, the line carries only the description.
            ' It gets no detail object and no amount, and quantity, price, class, tax and service
            ' date are all ignored.
            If pBlank OrElse NonBlank(pItem) Is Nothing Then
                lL.DetailType = LineDetailTypeEnum.DescriptionOnly
            Else
                ' The item and class are resolved through the caches at this point. An item
                ' missing from the cache still yields a name-only reference, built by ItemRef.
                Dim lDet As New SalesItemLineDetail With {.ItemRef = ItemRef(pItem), .ClassRef = ClassRef(pClass)}
                ' Quantity, unit price and service date are each set only when they parse. Blank
                ' columns are left out of the detail rather than sent as zero.
                If IsAmt(pQty) Then lDet.Qty = Amt(pQty) : lDet.QtySpecified = True
                If IsAmt(pPrice) Then lDet.UnitPrice = Amt(pPrice) : lDet.UnitPriceSpecified = True
                Dim lD As Date
                If ToDate(pServiceDate, lD) Then lDet.ServiceDate = lD : lDet.ServiceDateSpecified = True
                ' When the company uses automated sales tax, no tax code is put on the line at
                ' all, whatever the tax columns say.
                If Not AutomatedSalesTaxSetup Then
                    ' An explicit tax code wins over the taxable flag. The flag alone maps to the
                    ' code "TAX". With neither, the line gets no tax code reference.
                    If NonBlank(pTaxCode) IsNot Nothing Then
                        lDet.TaxCodeRef = TaxCodeRef(pTaxCode)
                    ElseIf pTaxable Then
                        lDet.TaxCodeRef = TaxCodeRef("TAX")
                    End If
                End If
                lL.DetailType = LineDetailTypeEnum.SalesItemLineDetail
                lL.AnyIntuitObject = lDet
                ' The amount is worked out last, through LineAmt. The caller's pAmt may come back
                ' filled with the quantity × price figure.
                lL.Amount = LineAmt(pAmt, pQty, pPrice) : lL.AmountSpecified = True
            End If
            ' Every call appends exactly one line, description-only ones included. The line is
            ' returned so that callers can read its detail, for example the resolved item Id.
            pLines.Add(lL)
            Return lL
        End Function

        ''' <summary>Appends an expense line: item based when an item is given, else account based; a customer makes it billable.</summary>
        Private Shared Function AddExpenseLine(ByRef pLines As List(Of Line), ByVal pItem As String, ByRef pQty As String, ByRef pCost As String, ByRef pAmt As String,
                ByVal pDesc As String, ByVal pCustomer As String, ByVal pClass As String, ByVal pAccount As String, ByVal pTaxCode As String,
                ByRef pOutReason As String) As Boolean
            ' As in AddSalesLine, a missing list is created and passed back through ByRef.
            If pLines Is Nothing Then pLines = New List(Of Line)
            pOutReason = ""
            Dim lCust As ReferenceType = Nothing
            ' The customer is resolved before any line is built. An unknown customer returns False
            ' with the reason CustomerRef left, and nothing is appended.
            If NonBlank(pCustomer) IsNot Nothing Then
                lCust = CustomerRef(pCustomer, pOutReason)
                If lCust Is Nothing Then Return False
            End If
            ' The amount is set the same way for both kinds of expense line. The cost takes the
            ' place of the price in LineAmt, so quantity "2" and cost "10" with a blank amount
            ' give 20.
            Dim lL As New Line With {.Description = NonBlank(pDesc), .DetailTypeSpecified = True, .Amount = LineAmt(pAmt, pQty, pCost), .AmountSpecified = True}
            ' An item name takes priority: when both an item and an account are given, the line is
            ' item based and the account is ignored.
            If NonBlank(pItem) IsNot Nothing Then
                Dim lDet As New ItemBasedExpenseLineDetail With {.ItemRef = ItemRef(pItem), .ClassRef = ClassRef(pClass), .CustomerRef = lCust,
                    .TaxCodeRef = TaxCodeRef(pTaxCode)}
                If IsAmt(pQty) Then lDet.Qty = Amt(pQty) : lDet.QtySpecified = True
                If IsAmt(pCost) Then lDet.UnitPrice = Amt(pCost) : lDet.UnitPriceSpecified = True
                ' A resolved customer marks the line billable so it can be charged on to that
                ' customer; without one, billable status is left unset.
                If lCust IsNot Nothing Then lDet.BillableStatus = BillableStatusEnum.Billable : lDet.BillableStatusSpecified = True
                lL.DetailType = LineDetailTypeEnum.ItemBasedExpenseLineDetail
                lL.AnyIntuitObject = lDet
            Else
                ' A line with neither item nor account is refused with this reason, and the list
                ' is left unchanged.
                If NonBlank(pAccount) Is Nothing Then pOutReason = "No item or account for the expense line" : Return False
                ' The account is resolved through AccountRef, which can write into pOutReason
                ' while it works; the line is built with whatever reference comes back.
                Dim lDet As New AccountBasedExpenseLineDetail With {.AccountRef = AccountRef(pAccount, pOutReason), .ClassRef = ClassRef(pClass), .CustomerRef = lCust,
                    .TaxCodeRef = TaxCodeRef(pTaxCode)}
                If lCust IsNot Nothing Then lDet.BillableStatus = BillableStatusEnum.Billable : lDet.BillableStatusSpecified = True
                lL.DetailType = LineDetailTypeEnum.AccountBasedExpenseLineDetail
                lL.AnyIntuitObject = lDet
            End If
            ' A successful append always returns an empty reason.
            pOutReason = ""
            pLines.Add(lL)
            Return True
        End Function

#Region "sales lines"
        ''' <summary>
        ''' Callers pass dozens of positional arguments. Only item, quantity, price, amount,
        ''' description, tax flag, tax code, line class, service date and the blank flag feed the
        ''' line; the other parameters are not read. The result is always True.
        ''' </summary>
        Public Function InvoiceLineAddSub(pName As String, Optional ByRef pIPPLineAR As List(Of Line) = Nothing, Optional pDate As String = "", Optional pServiceDate As String = "",
                Optional p5 As String = "", Optional p6 As String = "", Optional pItem As String = "", Optional p8 As Boolean = False,
                Optional ByRef pQty As String = "", Optional ByRef pPrice As String = "", Optional ByRef pAmt As String = "", Optional pDesc As String = "",
                Optional pUOMName As String = "", Optional pDoTaxL As Boolean = False, Optional pB As String = "", Optional pShipMethod As String = "",
                Optional p17 As String = "", Optional p18 As String = "", Optional p19 As String = "", Optional p20 As String = "",
                Optional pClassSalesLine As String = "", Optional p22 As String = "", Optional pGroup As Boolean = False, Optional p24 As String = "",
                Optional p25 As String = "", Optional p26 As String = "", Optional p27 As Boolean = False, Optional p28 As String = "",
                Optional ByRef pCFData1PerLineAR As String() = Nothing, Optional p30 As String = "", Optional pTaxCode As String = "", Optional p32 As String = "",
                Optional pSearchStr As String = "", Optional p34 As Boolean = False, Optional pS As String = "", Optional pAccnt As String = "",
                Optional p37 As String = "", Optional pBlankLine As Boolean = False, Optional p39 As Boolean = False, Optional p40 As Object = Nothing,
                Optional p41 As String = "", Optional p42 As String = "", Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            ' pQty, pPrice and pAmt pass through ByRef, so a derived line amount reaches the
            ' caller's variable.
            AddSalesLine(pIPPLineAR, pItem, pQty, pPrice, pAmt, pDesc, pDoTaxL, pTaxCode, pClassSalesLine, pServiceDate, pBlankLine)
            Return True
        End Function

        ''' <summary>
        ''' Same mapping as invoices. pThisValStr is the unit price, and pLineAmtStr receives the
        ''' derived amount when it was blank.
        ''' </summary>
        Public Function EstimateLineAddSub(pCustomerNm As String, Optional ByRef pIPPLineAR As List(Of Line) = Nothing, Optional pSTrnsDate As String = "",
                Optional pServiceDate As String = "", Optional p5 As String = "", Optional p6 As String = "", Optional pItem As String = "",
                Optional p8 As Boolean = False, Optional ByRef pQtyStr As String = "", Optional pThisValStr As String = "", Optional ByRef pLineAmtStr As String = "",
                Optional pDesc As String = "", Optional pUOMName As String = "", Optional pDoTaxL As Boolean = False, Optional p15 As String = "",
                Optional p16 As String = "", Optional p17 As String = "", Optional p18 As String = "", Optional p19 As String = "",
                Optional p20 As String = "", Optional pClassSalesLine As String = "", Optional p22 As String = "", Optional p23 As Boolean = False,
                Optional p24 As String = "", Optional p25 As String = "", Optional p26 As String = "", Optional p27 As Boolean = False,
                Optional p28 As String = "", Optional p29 As Object = Nothing, Optional p30 As String = "", Optional pTaxCode As String = "",
                Optional p32 As String = "", Optional pSearchStr As String = "", Optional p34 As Boolean = False, Optional p35 As String = "",
                Optional p36 As String = "", Optional p37 As String = "", Optional pBlankLine As Boolean = False, Optional p39 As Boolean = False,
                Optional p40 As Object = Nothing, Optional p41 As String = "", Optional p42 As String = "", Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            ' The estimate's line goes through the same sales-line builder, so tax and
            ' description-only rules match invoices. The result is always True.
            AddSalesLine(pIPPLineAR, pItem, pQtyStr, pThisValStr, pLineAmtStr, pDesc, pDoTaxL, pTaxCode, pClassSalesLine, pServiceDate, pBlankLine)
            Return True
        End Function

        ''' <summary>
        ''' The sales receipt line also returns the resolved item Id through pListID, for callers
        ''' that need it after the line is built.
        ''' </summary>
        Public Function SalesReceiptLineAddSub(pName As String, Optional ByRef pIPPLineAR As List(Of Line) = Nothing, Optional pDate As String = "",
                Optional p4 As String = "", Optional p5 As String = "", Optional pItem As String = "", Optional ByRef pQty As String = "",
                Optional ByRef pPrice As String = "", Optional ByRef pAmt As String = "", Optional pDesc As String = "", Optional pDoTaxL As Boolean = False,
                Optional pPending As String = "", Optional pShipMethod As String = "", Optional pTemplate As String = "", Optional p15 As String = "",
                Optional p16 As String = "", Optional pClass As String = "", Optional p18 As String = "", Optional pClassSalesLine As String = "",
                Optional p20 As String = "", Optional pServiceDate As String = "", Optional p22 As Boolean = False, Optional p23 As String = "",
                Optional p24 As Object = Nothing, Optional ByRef pListID As String = "", Optional pTaxCode As String = "", Optional p27 As String = "",
                Optional p28 As String = "", Optional p29 As Boolean = False, Optional p30 As String = "", Optional p31 As Boolean = False,
                Optional p32 As String = "", Optional pSearchStr As String = "", Optional p34 As String = "", Optional p35 As Boolean = False,
                Optional p36 As String = "", Optional pAccnt As String = "", Optional p38 As String = "", Optional p39 As String = "",
                Optional p40 As String = "", Optional p41 As String = "", Optional p42 As String = "", Optional pUOMName As String = "",
                Optional p44 As Boolean = False, Optional p45 As Object = Nothing, Optional p46 As Boolean = False,
                Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            ' The header class pClass wins; the line class is used only when pClass is blank. The
            ' blank flag is always False here, so only a missing item makes the line
            ' description-only.
            Dim lL = AddSalesLine(pIPPLineAR, pItem, pQty, pPrice, pAmt, pDesc, pDoTaxL, pTaxCode, If(NonBlank(pClass), pClassSalesLine), pServiceDate, False)
            Dim lDet = TryCast(lL.AnyIntuitObject, SalesItemLineDetail)
            ' pListID changes only when an item line was built. A description-only line has no
            ' SalesItemLineDetail, so the caller's value stays as it was.
            If lDet IsNot Nothing AndAlso lDet.ItemRef IsNot Nothing Then pListID = lDet.ItemRef.Value
            Return True
        End Function

        ''' <summary>
        ''' Credit memo lines use pClass directly as the line class.
        ''' </summary>
        Public Function CreditMemoLineAddSub(ByRef pIPPLineAR As List(Of Line), Optional pName As String = "", Optional pDate As String = "", Optional pServiceDate As String = "",
                Optional pItem As String = "", Optional ByRef pQty As String = "", Optional ByRef pPrice As String = "", Optional ByRef pAmt As String = "",
                Optional pDesc As String = "", Optional pDoTaxL As Boolean = False, Optional p11 As String = "", Optional pPending As String = "",
                Optional pShipMethod As String = "", Optional pTemplate As String = "", Optional pRep As String = "", Optional pClass As String = "",
                Optional p17 As String = "", Optional p18 As String = "", Optional p19 As String = "", Optional pGroup As Boolean = False,
                Optional pPONum As String = "", Optional p22 As String = "", Optional ByRef pListID As String = "", Optional p24 As Boolean = False,
                Optional pDescription As String = "", Optional p26 As Object = Nothing, Optional ByRef pItemListID As String = "", Optional pTaxCode As String = "",
                Optional p29 As String = "", Optional p30 As String = "", Optional p31 As String = "", Optional pAllowBlankRefNo As Boolean = False,
                Optional pUOMName As String = "", Optional ByRef pMyTransLineObj As Object = Nothing, Optional pInventorySite As String = "",
                Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            Dim lL = AddSalesLine(pIPPLineAR, pItem, pQty, pPrice, pAmt, pDesc, pDoTaxL, pTaxCode, pClass, pServiceDate, False)
            Dim lDet = TryCast(lL.AnyIntuitObject, SalesItemLineDetail)
            ' The item Id goes back in pItemListID. The line object itself goes back in
            ' pMyTransLineObj so the caller can adjust it after it has been appended.
            If lDet IsNot Nothing AndAlso lDet.ItemRef IsNot Nothing Then pItemListID = lDet.ItemRef.Value
            pMyTransLineObj = lL
            Return True
        End Function

        ''' <summary>Sets the sales tax of the transaction: the tax code of the tax item and the tax amount.</summary>
        Public Function TrnsSalesTaxLineAddSub(pATransObject As Object, Optional pCust As String = "", Optional pDate As String = "", Optional pItem As String = "",
                Optional ByRef pQty As String = "", Optional ByRef pPrice As String = "", Optional ByRef pAmt As String = "", Optional pDesc As String = "",
                Optional pDoTax As Boolean = False, Optional pPending As String = "", Optional pShipMethod As String = "", Optional pTemplate As String = "",
                Optional pRep As String = "", Optional pClass As String = "", Optional ByRef pClassListID As String = "", Optional p16 As String = "",
                Optional p17 As String = "", Optional pServiceDate As String = "", Optional pGroup As Boolean = False, Optional p20 As String = "",
                Optional p21 As Boolean = False, Optional pPONum As String = "", Optional p23 As String = "") As Boolean
            ' Any object can be passed. Only SDK Transaction subclasses, such as an invoice or
            ' sales receipt, are accepted; anything else returns False and nothing is changed.
            Dim lTx = TryCast(pATransObject, Transaction)
            If lTx Is Nothing Then Return False
            ' An existing tax detail is kept and amended, so repeated calls update one
            ' TxnTaxDetail instead of replacing it.
            If lTx.TxnTaxDetail Is Nothing Then lTx.TxnTaxDetail = New TxnTaxDetail
            ' The tax item's name is used as the name of the transaction-level tax code.
            If NonBlank(pItem) IsNot Nothing Then lTx.TxnTaxDetail.TxnTaxCodeRef = TaxCodeRef(pItem)
            ' The total tax is set only when the amount parses; a blank amount leaves any earlier
            ' TotalTax in place.
            If IsAmt(pAmt) Then lTx.TxnTaxDetail.TotalTax = Amt(pAmt) : lTx.TxnTaxDetail.TotalTaxSpecified = True
            ' The class is resolved only to hand its Id back in pClassListID. It is not stored on
            ' the transaction.
            Dim lC = ClassRef(pClass)
            If lC IsNot Nothing Then pClassListID = lC.Value
            Return True
        End Function
#End Region

#Region "purchase lines"
        Public Function PurchaseLineAddSub(ByRef pIPPLineAR As List(Of Line), Optional pVendor As String = "", Optional pSTrnsDate As String = "", Optional pItem As String = "",
                Optional p5 As String = "", Optional ByRef pQtyStr As String = "", Optional ByRef pCostStr As String = "", Optional ByRef pLineAmtStr As String = "",
                Optional pDesc As String = "", Optional pCustNm As String = "", Optional p11 As String = "", Optional pClassPurchaseLine As String = "",
                Optional p13 As String = "", Optional pColHHH As String = "", Optional pAccount As String = "", Optional pTmpStrA2 As String = "",
                Optional pLineTax As String = "", Optional pTmpTax As String = "", Optional p19 As Object = Nothing, Optional ByRef pItemAdd As Object = Nothing,
                Optional p21 As Boolean = False, Optional pF As Boolean = False, Optional p23 As Boolean = False, Optional ByRef pHdrAdd As Object = Nothing,
                Optional pTmpStrA As String = "", Optional ByRef pOutReason As String = "") As Boolean
            ' The per-line tax code is preferred, with pTmpTax as the fallback. Item, customer,
            ' class and account rules are those of AddExpenseLine, including the False result when
            ' neither item nor account is given.
            Return AddExpenseLine(pIPPLineAR, pItem, pQtyStr, pCostStr, pLineAmtStr, pDesc, pCustNm, pClassPurchaseLine, pAccount, If(NonBlank(pLineTax), pTmpTax), pOutReason)
        End Function

        Public Function CreditCardCreditLineAddSub(ByRef pIPPLineAR As List(Of Line), Optional pCustomerNm As String = "", Optional pSDate As String = "", Optional pItem As String = "",
                Optional p5 As String = "", Optional ByRef pQtyStr As String = "", Optional ByRef pCostStr As String = "", Optional ByRef pLineAmtStr As String = "",
                Optional pDesc As String = "", Optional p10 As String = "", Optional p11 As String = "", Optional pClassCreditCardLine As String = "",
                Optional p13 As String = "", Optional p14 As String = "", Optional pAccnt As String = "", Optional p16 As String = "",
                Optional p17 As String = "", Optional p18 As String = "", Optional p19 As Object = Nothing, Optional p20 As Object = Nothing,
                Optional p21 As Boolean = False, Optional p22 As Boolean = False, Optional p23 As Boolean = False, Optional p24 As Object = Nothing,
                Optional pNud As String = "", Optional ByRef pOutReason As String = "") As Boolean
            ' Credit card credit lines pass an empty tax code. The customer name makes the line
            ' billable.
            Return AddExpenseLine(pIPPLineAR, pItem, pQtyStr, pCostStr, pLineAmtStr, pDesc, pCustomerNm, pClassCreditCardLine, pAccnt, "", pOutReason)
        End Function

        Public Function ExpenseLineAddSub(ByRef pAmt As String, Optional ByRef pIPPLineAR As List(Of Line) = Nothing, Optional pDesc As String = "",
                Optional pExpenseAccountName As String = "", Optional p5 As String = "", Optional pClass As String = "", Optional p7 As String = "",
                Optional pCustomerNm As String = "", Optional p9 As String = "", Optional p10 As String = "", Optional p11 As String = "",
                Optional p12 As String = "", Optional ByRef pHdrAdd As Object = Nothing, Optional ByRef pOutReason As String = "") As Boolean
            ' No item is passed, so the line is always account based: the expense account name is
            ' required, and the amount is taken as given.
            Return AddExpenseLine(pIPPLineAR, "", "", "", pAmt, pDesc, pCustomerNm, pClass, pExpenseAccountName, "", pOutReason)
        End Function

        Public Function ItemLineAddSub(pItem As String, Optional ByRef pIPPLineAR As List(Of Line) = Nothing, Optional p3 As String = "", Optional ByRef pQty As String = "",
                Optional ByRef pAmt As String = "", Optional pDesc As String = "", Optional p7 As String = "", Optional pClass As String = "",
                Optional p9 As String = "", Optional p10 As String = "", Optional p11 As String = "", Optional p12 As String = "",
                Optional pGroup As Boolean = False, Optional p14 As String = "", Optional p15 As String = "", Optional p16 As String = "",
                Optional p17 As String = "", Optional p18 As Boolean = False, Optional ByRef pTrnsAddObj As Object = Nothing, Optional p20 As String = "") As Boolean
            ' A blank item name returns False before any line is built.
            If NonBlank(pItem) Is Nothing Then Return False
            ' The reason argument is a literal, so a failure reason from AddExpenseLine does not
            ' reach the caller. No cost is passed, so the amount comes from pAmt or from the
            ' quantity alone.
            Return AddExpenseLine(pIPPLineAR, pItem, pQty, "", pAmt, pDesc, "", pClass, "", "", "")
        End Function
#End Region

#Region "journal and payment lines"
        ''' <summary>Appends a journal entry line: a negative amount (or "Credit" in pDebitCredit) credits the account, else it is debited;
        ''' the entity (customer, vendor or employee by Id or name) and class are set when given.</summary>
        Public Function JournalEntryLineAddSub(pTXAmount As String, Optional ByRef pIPPLineAR As List(Of Line) = Nothing, Optional pAccount As String = "",
                Optional p4 As String = "", Optional pSDate As String = "", Optional pDesc As String = "", Optional pEntity As String = "",
                Optional p8 As String = "", Optional p9 As String = "", Optional pRefnum As String = "", Optional pClassName As String = "",
                Optional p12 As String = "", Optional pDebitCredit As String = "", Optional ByRef pJournalEntryAdd As JournalEntry = Nothing,
                Optional pGetTransStr As String = "", Optional p16 As String = "", Optional p17 As Boolean = False, Optional p18 As String = "",
                Optional p19 As String = "", Optional p20 As String = "", Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            If pIPPLineAR Is Nothing Then pIPPLineAR = New List(Of Line)
            ' The sign of the amount picks the posting side by default. Example: "-50" is a credit
            ' and "50" a debit.
            Dim lAmt = Amt(pTXAmount)
            Dim lPost = If(lAmt < 0, PostingTypeEnum.Credit, PostingTypeEnum.Debit)
            ' An explicit "C…" or "D…" in pDebitCredit overrides the sign, checked in upper case.
            ' So "-50" with "debit" posts as a debit. The signed amount itself is still what
            ' JELine receives.
            If Upper(pDebitCredit).StartsWith("C") Then lPost = PostingTypeEnum.Credit
            If Upper(pDebitCredit).StartsWith("D") Then lPost = PostingTypeEnum.Debit
            Dim lL = JELine(lAmt, lPost, pAccount, pDesc, pOutReason)
            ' JELine's detail object is cast directly, so this code relies on JELine always
            ' building a JournalEntryLineDetail.
            Dim lDet = DirectCast(lL.AnyIntuitObject, JournalEntryLineDetail)
            lDet.ClassRef = ClassRef(pClassName)
            If NonBlank(pEntity) IsNot Nothing Then
                Dim lRef As ReferenceType = Nothing
                Dim lType As EntityTypeEnum
                ' Entities are looked up in order: customer cache, vendor cache, then a general
                ' entity query. The first match wins, so a name that is both a customer and a
                ' vendor is posted as the customer.
                Dim lI = Find(pEntity, CustomerNdx, CustomerIDAR, CustomerFNAR, CustomerNameAR)
                If lI >= 0 Then
                    lRef = Ref(CustomerIDAR(lI), CustomerFNAR(lI)) : lType = EntityTypeEnum.Customer
                Else
                    lI = Find(pEntity, VendorNdx, VendorIDAR, VendorNameAR)
                    If lI >= 0 Then
                        lRef = Ref(VendorIDAR(lI), VendorNameAR(lI)) : lType = EntityTypeEnum.Vendor
                    Else
                        Dim lObj As Object = Nothing, lTypeName As String = "", lId As String = ""
                        ' The entity query supplies the Id and a type name. [Enum].Parse throws
                        ' when that name is not an EntityTypeEnum member, case-sensitively.
                        If EntityQuerySub(pEntity, "", "", lObj, Nothing, lTypeName, "", lId, False, True, "", 0, Nothing, pOutReason) Then
                            lRef = Ref(lId, pEntity.Trim)
                            lType = CType([Enum].Parse(GetType(EntityTypeEnum), lTypeName), EntityTypeEnum)
                        End If
                    End If
                End If
                ' An entity that cannot be resolved fails the whole line before it is appended,
                ' keeping the entry's lines consistent with what the caller was told.
                If lRef Is Nothing Then Return False
                lDet.Entity = New EntityTypeRef With {.Type = lType, .TypeSpecified = True, .EntityRef = lRef}
            End If
            pIPPLineAR.Add(lL)
            ' The document number is taken from the first line that arrives with the entry object.
            ' Later lines never overwrite it once set.
            If pJournalEntryAdd IsNot Nothing AndAlso pJournalEntryAdd.DocNumber Is Nothing Then pJournalEntryAdd.DocNumber = NonBlank(pRefnum)
            pOutReason = ""
            Return True
        End Function

        ''' <summary>Appends a payment line applying the amount (p19, else p8) to the invoice pTxnID; without an invoice the amount stays
        ''' unapplied and no line is added.</summary>
        Public Function ReceivePaymentLineAddSub(ByRef pIPPLineAR As List(Of Line), Optional ByRef pReceivePaymentAdd As Payment = Nothing, Optional pCustName As String = "",
                Optional p4 As String = "", Optional pTrnsDate As String = "", Optional pUsePaymentARAccnt As String = "", Optional p7 As String = "",
                Optional ByRef pAmt As String = "", Optional ByRef pAmt9 As String = "", Optional p10 As String = "", Optional p11 As Boolean = False,
                Optional p12 As String = "", Optional pPayMemo As String = "", Optional p14 As String = "", Optional p15 As Boolean = False,
                Optional pRefNo As String = "", Optional p17 As Object = Nothing, Optional p18 As Boolean = False, Optional ByRef pAmt19 As String = "",
                Optional p20 As String = "", Optional p21 As String = "", Optional p22 As Boolean = False, Optional pPaymentMethod As String = "",
                Optional pAccnt2 As String = "", Optional p25 As String = "", Optional ByRef pTxnID As String = "", Optional p27 As Object = Nothing,
                Optional p28 As Boolean = False, Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            If pIPPLineAR Is Nothing Then pIPPLineAR = New List(Of Line)
            ' A payment without an invoice Id still succeeds but adds no line; the amount is then
            ' left unapplied on the payment.
            If NonBlank(pTxnID) Is Nothing Then Return True
            ' The amount in pAmt19 is preferred, with pAmt as the fallback. Example: pAmt19 "" and
            ' pAmt "25" apply 25 to the invoice.
            pIPPLineAR.Add(PayLine(If(IsAmt(pAmt19), Amt(pAmt19), Amt(pAmt)), pTxnID.Trim, "Invoice"))
            Return True
        End Function
#End Region

    End Class

End Namespace
