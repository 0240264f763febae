' QBOAPIV3DT.QBCommonCL: builders of transaction headers (invoices, sales receipts, estimates, credit memos, payments, bills,
' vendor credits, checks, credit card charges and credits, journal entries). They only build: each header goes to its ByRef slot and
' to the program's *Add field, and the program's qbDoRequest adds the lines and sends it.
Imports Intuit.Ipp.Data

Namespace Global.QBOAPIV3DT

    Partial Public Class QBCommonCL

        Private Shared mNamedRefs As New Dictionary(Of String, ReferenceType)

        ''' <summary>A reference to the named Term or PaymentMethod (its Id looked up once per company and name); Nothing for a blank name.</summary>
        Friend Shared Function NamedRef(Of T As IntuitEntity)(ByVal pEntity As String, ByVal pName As String) As ReferenceType
            If NonBlank(pName) Is Nothing Then Return Nothing
            Dim lKey = If(Ctx() Is Nothing, "", Ctx().RealmId) & ":" & pEntity & ":" & Upper(pName)
            If Not mNamedRefs.ContainsKey(lKey) Then
                Dim lR As String = ""
                Dim lE = QryOne(Of T)(pEntity, {"Name"}, pName.Trim, lR)
                If lE Is Nothing Then Return Ref(Nothing, pName.Trim)
                mNamedRefs(lKey) = Ref(lE.Id, pName.Trim)
            End If
            Return Ref(mNamedRefs(lKey).Value, mNamedRefs(lKey).name)
        End Function

        ''' <summary>A reference to the class (Id from the class cache); Nothing for a blank name.</summary>
        Friend Shared Function ClassRef(ByVal pName As String) As ReferenceType
            If NonBlank(pName) Is Nothing Then Return Nothing
            Dim lI = GetClassNdx(pName, "", True, "")
            Return Ref(If(lI < 0, Nothing, ClassIDAR(Math.Max(lI, 0))), If(lI < 0, pName.Trim, ClassFNAR(Math.Max(lI, 0))))
        End Function

        ''' <summary>A reference to the tax code (Id from the tax code list); Nothing for a blank name.</summary>
        Friend Shared Function TaxCodeRef(ByVal pName As String) As ReferenceType
            If NonBlank(pName) Is Nothing Then Return Nothing
            Dim lI = GetTaxCodeNdx(pName, True, "", "")
            Return Ref(If(lI < 0, pName.Trim, TaxCodeIDAR(Math.Max(lI, 0))), pName.Trim)
        End Function

        Private Shared Function IsTrue(ByVal pFlag As Object) As Boolean
            If pFlag Is Nothing Then Return False
            If TypeOf pFlag Is Boolean Then Return CBool(pFlag)
            Dim lS = Upper(CStr(pFlag))
            Return lS = "TRUE" OrElse lS = "Y" OrElse lS = "YES" OrElse lS = "1"
        End Function

        ''' <summary>The header fields every sales form shares. False with the reason when the customer is not found.</summary>
        Private Shared Function SalesHeader(ByVal pTx As SalesTransaction, ByVal pName As String, ByVal pDate As String, ByVal pMemo As String, ByVal pMsg As String,
                ByVal pTemplate As String, ByVal pShipMethod As String, ByVal pClass As String, ByVal pTerms As String, ByVal pRefNo As String,
                ByVal pPrint As Object, ByVal pEmail As Object, ByVal pBAddrAR As String(), ByVal pSAddrAR As String(), ByVal pShipDate As String,
                ByVal pDueDate As String, ByVal pARAccount As String, ByVal pTaxCode As String, ByVal pCFTrnsAR As String(), ByRef pOutReason As String) As Boolean
            pTx.CustomerRef = CustomerRef(pName, pOutReason)
            If pTx.CustomerRef Is Nothing Then Return False
            pOutReason = ""
            Dim lD As Date
            If ToDate(pDate, lD) Then pTx.TxnDate = lD : pTx.TxnDateSpecified = True
            If ToDate(pShipDate, lD) Then pTx.ShipDate = lD : pTx.ShipDateSpecified = True
            If ToDate(pDueDate, lD) Then pTx.DueDate = lD : pTx.DueDateSpecified = True
            pTx.DocNumber = NonBlank(pRefNo)
            pTx.PrivateNote = NonBlank(pMemo)
            If NonBlank(pMsg) IsNot Nothing Then pTx.CustomerMemo = New MemoRef With {.Value = pMsg.Trim}
            If NonBlank(pTemplate) IsNot Nothing Then pTx.TemplateRef = Ref(Nothing, pTemplate.Trim)
            If NonBlank(pShipMethod) IsNot Nothing Then pTx.ShipMethodRef = Ref(pShipMethod.Trim, pShipMethod.Trim)
            pTx.ClassRef = ClassRef(pClass)
            pTx.SalesTermRef = NamedRef(Of Term)("Term", pTerms)
            pTx.BillAddr = Addr(pBAddrAR)
            pTx.ShipAddr = Addr(pSAddrAR)
            pTx.ARAccountRef = AccountRef(pARAccount, pOutReason)
            If IsTrue(pPrint) Then pTx.PrintStatus = PrintStatusEnum.NeedToPrint : pTx.PrintStatusSpecified = True
            If IsTrue(pEmail) Then pTx.EmailStatus = EmailStatusEnum.NeedToSend : pTx.EmailStatusSpecified = True
            If NonBlank(pTaxCode) IsNot Nothing AndAlso Not AutomatedSalesTaxSetup Then pTx.TxnTaxDetail = New TxnTaxDetail With {.TxnTaxCodeRef = TaxCodeRef(pTaxCode)}
            SetCustomFields(pTx, pCFTrnsAR)
            pOutReason = ""
            Return True
        End Function

        ''' <summary>The non-blank entries of the custom field array (name, tab, value) as their values, named as the company's sales form custom fields of the same position.</summary>
        Private Shared Sub SetCustomFields(ByVal pTx As Transaction, ByVal pCFTrnsAR As String())
            If pCFTrnsAR Is Nothing Then Return
            Dim lL As New List(Of CustomField)
            For i = 0 To Math.Min(UBound(pCFTrnsAR), cf4Cndx - 1)
                If NonBlank(pCFTrnsAR(i)) IsNot Nothing Then
                    lL.Add(New CustomField With {.DefinitionId = CStr(i + 1), .Name = CustFld4CustAR(i), .Type = CustomFieldTypeEnum.StringType,
                                                 .TypeSpecified = True, .AnyIntuitObject = pCFTrnsAR(i).Substring(pCFTrnsAR(i).IndexOf(vbTab) + 1).Trim})
                End If
            Next
            If lL.Count > 0 Then pTx.CustomField = lL.ToArray
        End Sub

#Region "sales forms"
        Public Function InvoiceAddSub(pName As String, Optional pSTrnsDate As String = "", Optional pMemo As String = "", Optional pHdrMsg As String = "",
                Optional pString5 As String = "", Optional pString As String = "", Optional pTemplate As String = "", Optional pString8 As String = "",
                Optional pShipMethod As String = "", Optional pSCustMemo As String = "", Optional pRep As String = "", Optional pClassSales As String = "",
                Optional pString13 As String = "", Optional pPORef As String = "", Optional pTerms As String = "", Optional pSRefNo As String = "",
                Optional pBoolean As Boolean = False, Optional pPrint As String = "", Optional pEmail As String = "", Optional pString20 As String = "",
                Optional pString21 As String = "", Optional ByRef pBAddrAR As String() = Nothing, Optional ByRef pSAddrAR As String() = Nothing,
                Optional ByRef pInvoiceAdd As Invoice = Nothing, Optional pBoolean25 As Boolean = False, Optional pShipDateStr As String = "",
                Optional pSDueDate As String = "", Optional pUseRcvblAccount As String = "", Optional pString29 As String = "", Optional pUseTaxCodeFrmFlFld As String = "",
                Optional pString31 As String = "", Optional pUseTaxItemFrmFlFld As String = "", Optional pDecimal As Decimal = 0D, Optional pUseCalcTaxes As Boolean = False,
                Optional pString35 As String = "", Optional pBoolean36 As Boolean = False, Optional ByRef pCFTrnsAR As String() = Nothing, Optional pBoolean38 As Boolean = False,
                Optional pObject As Object = Nothing, Optional pBoolean40 As Boolean = False, Optional pString41 As String = "", Optional pSCustStDiv As String = "",
                Optional pString43 As String = "", Optional pString44 As String = "", Optional pString45 As String = "", Optional pMinValue As Date = Nothing,
                Optional pAltNameForDisplay As String = "", Optional pBoolean48 As Boolean = False, Optional pBoolean49 As Boolean = False, Optional pBoolean50 As Boolean = False,
                Optional ByRef pOutReason As String = "") As Boolean
            Dim lInv As New Invoice
            If Not SalesHeader(lInv, pName, pSTrnsDate, pMemo, If(NonBlank(pSCustMemo), pHdrMsg), pTemplate, pShipMethod, pClassSales, pTerms, pSRefNo, pPrint, pEmail,
                               pBAddrAR, pSAddrAR, pShipDateStr, pSDueDate, pUseRcvblAccount, If(NonBlank(pUseTaxCodeFrmFlFld), pUseTaxItemFrmFlFld), pCFTrnsAR, pOutReason) Then Return False
            pInvoiceAdd = lInv
            Global.TransImporterQO.qbCommonQBOV3.InvoiceAdd = lInv
            Return True
        End Function

        Public Function CreditMemoAddSub(pName As String, Optional pSTrnsDate As String = "", Optional pMemo As String = "", Optional pHdrMsg As String = "",
                Optional pString5 As String = "", Optional pString As String = "", Optional pTemplateSales As String = "", Optional pString8 As String = "",
                Optional pShipMethod As String = "", Optional pRep As String = "", Optional pClassSales As String = "", Optional pString12 As String = "",
                Optional pPORef As String = "", Optional pString14 As String = "", Optional pSRefNo As String = "", Optional pBoolean As Boolean = False,
                Optional pPrint As Boolean = False, Optional pEmail As Boolean = False, Optional pString19 As String = "", Optional pString20 As String = "",
                Optional ByRef pBAddrAR As String() = Nothing, Optional ByRef pSAddrAR As String() = Nothing, Optional pAccntRec As String = "", Optional pString24 As String = "",
                Optional ByRef pCreditMemoAdd As CreditMemo = Nothing, Optional pBoolean26 As Boolean = False, Optional pBoolean27 As Boolean = False,
                Optional pString28 As String = "", Optional pString29 As String = "", Optional pString30 As String = "", Optional pString31 As String = "",
                Optional pString32 As String = "", Optional pString33 As String = "", Optional ByRef pCFTrnsAR As String() = Nothing, Optional pString35 As String = "",
                Optional pString36 As String = "", Optional pMinValue As Date = Nothing, Optional pString38 As String = "", Optional pString39 As String = "",
                Optional pBoolean40 As Boolean = False, Optional pDecimal As Decimal = 0D, Optional pString42 As String = "", Optional pBoolean43 As Boolean = False,
                Optional pString44 As String = "", Optional pString45 As String = "", Optional pString46 As String = "", Optional pString47 As String = "",
                Optional pString48 As String = "", Optional ByRef pOutReason As String = "") As Boolean
            Dim lCm As New CreditMemo
            If Not SalesHeader(lCm, pName, pSTrnsDate, pMemo, pHdrMsg, pTemplateSales, pShipMethod, pClassSales, "", pSRefNo, pPrint, pEmail,
                               pBAddrAR, pSAddrAR, "", "", pAccntRec, "", pCFTrnsAR, pOutReason) Then Return False
            pCreditMemoAdd = lCm
            Global.TransImporterQO.qbCommonQBOV3.CreditMemoAdd = lCm
            Return True
        End Function

        Public Function EstimateAddSub(ByRef pInOutName As String, Optional pSTrnsDate As String = "", Optional pHdrMemo As String = "", Optional pHdrMsg As String = "",
                Optional pGetItemChecked As String = "", Optional pString As String = "", Optional pTemplateSales As String = "", Optional pString8 As String = "",
                Optional pShipMethod As String = "", Optional pSCustMemo As String = "", Optional pRep As String = "", Optional pClassSales As String = "",
                Optional pString13 As String = "", Optional pPORef As String = "", Optional pTerms As String = "", Optional pSRefNo As String = "", Optional pBoolean As Boolean = False,
                Optional pPrint As String = "", Optional pEmail As String = "", Optional pString20 As String = "", Optional pString21 As String = "",
                Optional ByRef pBAddrAR As String() = Nothing, Optional ByRef pSAddrAR As String() = Nothing, Optional ByRef pEstimateAdd As Estimate = Nothing,
                Optional pBoolean25 As Boolean = False, Optional pShipDateStr As String = "", Optional pSDueDate As String = "", Optional pUseTaxCodeFrmFlFld As String = "",
                Optional pString29 As String = "", Optional pUseTaxItemFrmFlFld As String = "", Optional pDecimal As Decimal = 0D, Optional pBoolean32 As Boolean = False,
                Optional pString33 As String = "", Optional pBoolean34 As Boolean = False, Optional ByRef pCFldsO As String() = Nothing, Optional pBoolean36 As Boolean = False,
                Optional pObject As Object = Nothing, Optional pBoolean38 As Boolean = False, Optional pString39 As String = "", Optional pSCustStDiv As String = "",
                Optional pString41 As String = "", Optional pString42 As String = "", Optional pString43 As String = "", Optional pMinValue As Date = Nothing,
                Optional pString45 As String = "", Optional ByRef pOutReason As String = "") As Boolean
            Dim lEst As New Estimate
            If Not SalesHeader(lEst, pInOutName, pSTrnsDate, pHdrMemo, If(NonBlank(pSCustMemo), pHdrMsg), pTemplateSales, pShipMethod, pClassSales, pTerms, pSRefNo,
                               pPrint, pEmail, pBAddrAR, pSAddrAR, pShipDateStr, pSDueDate, "", If(NonBlank(pUseTaxCodeFrmFlFld), pUseTaxItemFrmFlFld), pCFldsO, pOutReason) Then Return False
            pEstimateAdd = lEst
            Global.TransImporterQO.qbCommonQBOV3.EstimateAdd = lEst
            Return True
        End Function

        Public Function SalesReceiptAddSub(pName As String, Optional pSTrnsDate As String = "", Optional pMemo As String = "", Optional ByRef pBAddrAR As String() = Nothing,
                Optional ByRef pSAddrAR As String() = Nothing, Optional pGetItemChecked As String = "", Optional pString As String = "", Optional pTemplate As String = "",
                Optional pString9 As String = "", Optional pPaymentMethod As String = "", Optional pObject As Object = Nothing, Optional pRep As String = "",
                Optional pClassSales As String = "", Optional pString14 As String = "", Optional pString15 As String = "", Optional pString16 As String = "",
                Optional pString17 As String = "", Optional pString18 As String = "", Optional pString19 As String = "", Optional pString20 As String = "",
                Optional pString21 As String = "", Optional pSRefNo As String = "", Optional ByRef pCFTrnsAR As String() = Nothing, Optional pPrint As String = "",
                Optional pEmail As String = "", Optional pString26 As String = "", Optional pString27 As String = "", Optional pSCustStDiv As String = "",
                Optional pString29 As String = "", Optional pHdrMsg As String = "", Optional pString31 As String = "", Optional pShipMethod As String = "",
                Optional pShipDateStr As String = "", Optional pString34 As String = "", Optional pUseTaxCodeFrmFlFld As String = "", Optional pString36 As String = "",
                Optional pUseTaxItemFrmFlFld As String = "", Optional pDecimal As Decimal = 0D, Optional pString39 As String = "", Optional pBoolean As Boolean = False,
                Optional ByRef pSalesReceiptAdd As SalesReceipt = Nothing, Optional pDepositTo As String = "", Optional pString43 As String = "",
                Optional pString44 As String = "", Optional pString45 As String = "", Optional pBoolean46 As Boolean = False, Optional pObject47 As Object = Nothing,
                Optional pPORef As String = "", Optional pSCustMemo As String = "", Optional pString50 As String = "", Optional pString51 As String = "",
                Optional pMinValue As Date = Nothing, Optional ByRef pOutReason As String = "") As Boolean
            Dim lSr As New SalesReceipt
            If Not SalesHeader(lSr, pName, pSTrnsDate, pMemo, If(NonBlank(pSCustMemo), pHdrMsg), pTemplate, pShipMethod, pClassSales, "", pSRefNo, pPrint, pEmail,
                               pBAddrAR, pSAddrAR, pShipDateStr, "", "", If(NonBlank(pUseTaxCodeFrmFlFld), pUseTaxItemFrmFlFld), pCFTrnsAR, pOutReason) Then Return False
            lSr.PaymentMethodRef = NamedRef(Of PaymentMethod)("PaymentMethod", pPaymentMethod)
            lSr.DepositToAccountRef = AccountRef(pDepositTo, pOutReason)
            pOutReason = ""
            pSalesReceiptAdd = lSr
            Global.TransImporterQO.qbCommonQBOV3.SalesReceiptAdd = lSr
            Return True
        End Function

        ''' <summary>The payment header: customer, date, reference number, total, method, memo, deposit and AR accounts; with a
        ''' transaction Id (p12 "BYTXNID") its line applies the amount to that invoice.</summary>
        Public Function ReceivePaymentAddSub(ByRef pReceivePaymentAdd As Payment, Optional pName As String = "", Optional pString As String = "", Optional pTheDate As String = "",
                Optional pRefNo As String = "", Optional ByRef pAmt As String = "", Optional pString7 As String = "", Optional pPaymentMethod As String = "",
                Optional pPayMemo As String = "", Optional pAccntDepositTo As String = "", Optional pString11 As String = "", Optional ByRef pCurrencyID As String = "",
                Optional ByRef pTxnID As String = "", Optional pString14 As String = "", Optional pUsePaymentARAccnt As String = "", Optional pString16 As String = "",
                Optional ByRef pReceivePaymentAdd17 As Payment = Nothing, Optional pString18 As String = "", Optional pString19 As String = "", Optional pBoolean As Boolean = False,
                Optional pString21 As String = "", Optional pIsFirstPass As Boolean = False, Optional pBoolean23 As Boolean = False, Optional pBoolean24 As Boolean = False,
                Optional pBoolean25 As Boolean = False, Optional pContinue As Boolean = False, Optional pAddToExisting As Boolean = False, Optional pString28 As String = "",
                Optional pString29 As String = "", Optional pMinValue As Date = Nothing, Optional pBoolean31 As Boolean = False, Optional pString32 As String = "",
                Optional pBoolean33 As Boolean = False, Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            Dim lP As New Payment With {.CustomerRef = CustomerRef(pName, pOutReason)}
            If lP.CustomerRef Is Nothing Then Return False
            pOutReason = ""
            Dim lD As Date
            If ToDate(pTheDate, lD) Then lP.TxnDate = lD : lP.TxnDateSpecified = True
            lP.PaymentRefNum = NonBlank(pRefNo)
            lP.PrivateNote = NonBlank(pPayMemo)
            If IsAmt(pAmt) Then lP.TotalAmt = Amt(pAmt) : lP.TotalAmtSpecified = True
            lP.PaymentMethodRef = NamedRef(Of PaymentMethod)("PaymentMethod", pPaymentMethod)
            lP.DepositToAccountRef = AccountRef(pAccntDepositTo, pOutReason)
            lP.ARAccountRef = AccountRef(pUsePaymentARAccnt, pOutReason)
            If Upper(pCurrencyID) = "BYTXNID" AndAlso NonBlank(pTxnID) IsNot Nothing Then lP.Line = {PayLine(lP.TotalAmt, pTxnID, "Invoice")}
            pOutReason = ""
            pReceivePaymentAdd = lP
            Global.TransImporterQO.qbCommonQBOV3.ReceivePaymentAdd = lP
            Return True
        End Function
#End Region

#Region "purchase forms"
        Private Shared Function VendorHeader(ByVal pTx As PurchaseByVendor, ByVal pVendor As String, ByVal pDate As String, ByVal pRefNo As String, ByVal pMemo As String,
                                             ByVal pAP As String, ByRef pOutReason As String) As Boolean
            pTx.VendorRef = VendorRef(pVendor, pOutReason)
            If pTx.VendorRef Is Nothing Then Return False
            pOutReason = ""
            Dim lD As Date
            If ToDate(pDate, lD) Then pTx.TxnDate = lD : pTx.TxnDateSpecified = True
            pTx.DocNumber = NonBlank(pRefNo)
            pTx.PrivateNote = NonBlank(pMemo)
            pTx.APAccountRef = AccountRef(pAP, pOutReason)
            pOutReason = ""
            Return True
        End Function

        Public Function BillAddSub(ByRef pBillAdd As Bill, Optional pName As String = "", Optional pString As String = "", Optional pTheDate As String = "",
                Optional pTheRefNo As String = "", Optional pMemo As String = "", Optional pString7 As String = "", Optional pString8 As String = "", Optional pTerms As String = "",
                Optional pString10 As String = "", Optional pString11 As String = "", Optional pString12 As String = "", Optional pObject As Object = Nothing,
                Optional pAccntAP As String = "", Optional pString15 As String = "", Optional pObject16 As Object = Nothing, Optional pDueDateStr As String = "",
                Optional pString18 As String = "", Optional pString19 As String = "", Optional pString20 As String = "", Optional pBoolean As Boolean = False,
                Optional pObject22 As Object = Nothing, Optional ByRef pOutReason As String = "") As Boolean
            Dim lB As New Bill
            If Not VendorHeader(lB, pName, pTheDate, pTheRefNo, pMemo, pAccntAP, pOutReason) Then Return False
            lB.SalesTermRef = NamedRef(Of Term)("Term", pTerms)
            Dim lD As Date
            If ToDate(pDueDateStr, lD) Then lB.DueDate = lD : lB.DueDateSpecified = True
            pBillAdd = lB
            Global.TransImporterQO.qbCommonQBOV3.BillAdd = lB
            Return True
        End Function

        Public Function VendorCreditAddSub(ByRef pVendorCreditAdd As VendorCredit, Optional pName As String = "", Optional pString As String = "", Optional pSTrnsDate As String = "",
                Optional pSRefNo As String = "", Optional pMemo As String = "", Optional pString7 As String = "", Optional pString8 As String = "", Optional pString9 As String = "",
                Optional pString10 As String = "", Optional pString11 As String = "", Optional pString12 As String = "", Optional pObject As Object = Nothing,
                Optional pAccntAP As String = "", Optional pString15 As String = "", Optional pObject16 As Object = Nothing, Optional pString17 As String = "",
                Optional pString18 As String = "", Optional pString19 As String = "", Optional ByRef pOutReason As String = "") As Boolean
            Dim lV As New VendorCredit
            If Not VendorHeader(lV, pName, pSTrnsDate, pSRefNo, pMemo, pAccntAP, pOutReason) Then Return False
            pVendorCreditAdd = lV
            Global.TransImporterQO.qbCommonQBOV3.VendorCreditAdd = lV
            Return True
        End Function

        ''' <summary>A check, credit card charge or credit card credit: payee (by Id or name and type), date, number, memo, bank or card
        ''' account, department, address, print flag.</summary>
        Private Shared Function PurchaseHeader(ByVal pPayType As PaymentTypeEnum, ByVal pPayee As String, ByVal pPayeeId As String, ByVal pPayeeType As String,
                ByVal pDate As String, ByVal pRefNo As String, ByVal pMemo As String, ByVal pAccount As String, ByVal pDepartment As String, ByVal pAddrAR As String(),
                ByVal pPrint As Boolean, ByRef pOutReason As String) As Purchase
            Dim lP As New Purchase With {.PaymentType = pPayType, .PaymentTypeSpecified = True, .DocNumber = NonBlank(pRefNo), .PrivateNote = NonBlank(pMemo),
                                         .RemitToAddr = Addr(pAddrAR)}
            Dim lType = Upper(pPayeeType)
            If NonBlank(pPayee) IsNot Nothing OrElse NonBlank(pPayeeId) IsNot Nothing Then
                If NonBlank(pPayeeId) Is Nothing Then
                    Dim lE As Object = Nothing
                    Dim lTypeName As String = ""
                    If lType.StartsWith("C") Then
                        lE = CustomerRef(pPayee, pOutReason) : lTypeName = "Customer"
                    ElseIf lType.StartsWith("E") Then
                        Dim lI = GetEmployeeNdx(pPayee, False, True, Nothing, "", "", "", "", "", False, False, pOutReason)
                        If lI >= 0 Then lE = Ref(EmployeeIDAR(lI), EmployeeNameAR(lI))
                        lTypeName = "Employee"
                    ElseIf lType.StartsWith("V") Then
                        lE = VendorRef(pPayee, pOutReason) : lTypeName = "Vendor"
                    Else
                        Dim lObj As Object = Nothing
                        If New QBCommonCL().EntityQuerySub(pPayee, "", "", lObj, Nothing, lTypeName, "", pPayeeId, False, True, "", 0, Nothing, pOutReason) Then lE = Ref(pPayeeId, pPayee)
                    End If
                    If lE Is Nothing Then Return Nothing
                    lP.EntityRef = DirectCast(lE, ReferenceType)
                    lP.EntityRef.type = lTypeName
                Else
                    lP.EntityRef = New ReferenceType With {.Value = pPayeeId.Trim, .name = NonBlank(pPayee), .type = NonBlank(pPayeeType)}
                End If
            End If
            pOutReason = ""
            Dim lD As Date
            If ToDate(pDate, lD) Then lP.TxnDate = lD : lP.TxnDateSpecified = True
            lP.AccountRef = AccountRef(pAccount, pOutReason)
            If NonBlank(pDepartment) IsNot Nothing Then
                Dim lI = GetDepartmentNdx(pDepartment, "", False, False, "")
                lP.DepartmentRef = Ref(If(lI < 0, Nothing, DepartmentIDAR(Math.Max(lI, 0))), pDepartment.Trim)
            End If
            If pPrint Then lP.PrintStatus = PrintStatusEnum.NeedToPrint : lP.PrintStatusSpecified = True
            pOutReason = ""
            Return lP
        End Function

        Public Function CheckAddSub(pPayee As String, Optional pDate As String = "", Optional pPayeeId As String = "", Optional ByRef pTypeNameStr As String = "",
                Optional pSRefNo As String = "", Optional ByRef pBAddrAR As String() = Nothing, Optional pMemo As String = "", Optional pString As String = "",
                Optional pString9 As String = "", Optional pAccnt3 As String = "", Optional pString11 As String = "", Optional pString12 As String = "",
                Optional pString13 As String = "", Optional pToBePrinted As Boolean = False, Optional pString15 As String = "", Optional pObject As Object = Nothing,
                Optional pString17 As String = "", Optional ByRef pCheckAdd As Purchase = Nothing, Optional pBoolean As Boolean = False, Optional pObject20 As Object = Nothing,
                Optional pPayType As Object = Nothing, Optional ByRef pOutReason As String = "") As Boolean
            Dim lP = PurchaseHeader(If(pPayType Is Nothing, PaymentTypeEnum.Check, CType(pPayType, PaymentTypeEnum)), pPayee, pPayeeId, pTypeNameStr, pDate, pSRefNo, pMemo,
                                    pAccnt3, "", pBAddrAR, pToBePrinted, pOutReason)
            If lP Is Nothing Then Return False
            pCheckAdd = lP
            Global.TransImporterQO.qbCommonQBOV3.CheckAdd = lP
            Return True
        End Function

        Public Function CreditCardChargeAddSub(pTheName As String, Optional pTheDate As String = "", Optional pString As String = "", Optional pPayeeType As String = "",
                Optional pTheRefNo As String = "", Optional pObject As Object = Nothing, Optional pMemo As String = "", Optional pClassName As String = "",
                Optional pString9 As String = "", Optional pAccnt3 As String = "", Optional pString11 As String = "", Optional pTheDepartment As String = "",
                Optional pString13 As String = "", Optional pBoolean As Boolean = False, Optional pString15 As String = "", Optional pObject16 As Object = Nothing,
                Optional ByRef pTheAmt As String = "", Optional pBoolean18 As Boolean = False, Optional ByRef pCreditCardChargeAdd As Purchase = Nothing,
                Optional pBoolean20 As Boolean = False, Optional pObject21 As Object = Nothing, Optional ByRef pOutReason As String = "") As Boolean
            Dim lP = PurchaseHeader(PaymentTypeEnum.CreditCard, pTheName, "", pPayeeType, pTheDate, pTheRefNo, pMemo, pAccnt3, pTheDepartment, Nothing, False, pOutReason)
            If lP Is Nothing Then Return False
            pCreditCardChargeAdd = lP
            Global.TransImporterQO.qbCommonQBOV3.CreditCardChargeAdd = lP
            Return True
        End Function

        Public Function CreditCardCreditAddSub(pVendorName As String, Optional pTheDate As String = "", Optional pString As String = "", Optional pPayeeType As String = "",
                Optional pTheRefNo As String = "", Optional pObject As Object = Nothing, Optional pMemo As String = "", Optional pClassName As String = "",
                Optional pString9 As String = "", Optional pAccnt3 As String = "", Optional pString11 As String = "", Optional pTheDepartment As String = "",
                Optional pString13 As String = "", Optional pBoolean As Boolean = False, Optional pString15 As String = "", Optional pObject16 As Object = Nothing,
                Optional pString17 As String = "", Optional pBoolean18 As Boolean = False, Optional ByRef pCreditCardCreditAdd As Purchase = Nothing,
                Optional pBoolean20 As Boolean = False, Optional pObject21 As Object = Nothing, Optional ByRef pOutReason As String = "") As Boolean
            Dim lP = PurchaseHeader(PaymentTypeEnum.CreditCard, pVendorName, "", pPayeeType, pTheDate, pTheRefNo, pMemo, pAccnt3, pTheDepartment, Nothing, False, pOutReason)
            If lP Is Nothing Then Return False
            lP.Credit = True : lP.CreditSpecified = True
            pCreditCardCreditAdd = lP
            Global.TransImporterQO.qbCommonQBOV3.CreditCardCreditAdd = lP
            Return True
        End Function

        ''' <summary>A new journal entry with date, number and memo into pJournalEntryAdd and the program's JournalEntryAdd; the line list
        ''' is created when missing.</summary>
        Public Function JournalEntryAddSub(ByRef pJournalEntryAdd As JournalEntry, Optional pSDate As String = "", Optional ByRef pIPPLineAR As List(Of Line) = Nothing,
                Optional pMemo As String = "", Optional pRefnum As String = "", Optional pBoolean As Boolean = False, Optional ByRef pJournalEntryID As Object = Nothing,
                Optional pString As String = "", Optional ByRef pLid As String = "", Optional pString10 As String = "", Optional pString11 As String = "",
                Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            Dim lJ As New JournalEntry With {.DocNumber = NonBlank(pRefnum), .PrivateNote = NonBlank(pMemo)}
            Dim lD As Date
            If ToDate(pSDate, lD) Then lJ.TxnDate = lD : lJ.TxnDateSpecified = True
            If pIPPLineAR Is Nothing Then pIPPLineAR = New List(Of Line)
            pJournalEntryAdd = lJ
            Global.TransImporterQO.qbCommonQBOV3.JournalEntryAdd = lJ
            Return True
        End Function
#End Region

    End Class

End Namespace
