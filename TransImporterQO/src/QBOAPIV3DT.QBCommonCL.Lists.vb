' QBOAPIV3DT.QBCommonCL: adds and changes of list entities (accounts, customers, vendors, employees, items), time activities and
' the changes that apply credits and payments to invoices; each is sent at once and the caches are updated.
Imports Intuit.Ipp.Data

Namespace Global.QBOAPIV3DT

    Partial Public Class QBCommonCL

        ''' <summary>The last item found by ItemQuerySub, changed by the Item*ModSub calls when no current item index is set.</summary>
        Private mLastItem As Item

        ''' <summary>Adds the account of type pType (or of the type named in pAType), returns it in pAccountRet and caches it.</summary>
        Public Function AccountAddSub(pName As String, Optional ByRef pType As AccountTypeEnum = CType(0, AccountTypeEnum), Optional pAccNum As String = "",
                Optional pDesc As String = "", Optional p5 As String = "", Optional p6 As String = "", Optional ByRef pAType As String = "",
                Optional p8 As String = "", Optional p9 As String = "", Optional p10 As String = "", Optional ByRef pAccountRet As Account = Nothing,
                Optional p12 As String = "", Optional p13 As String = "", Optional p14 As Boolean = False, Optional ByRef pOutReason As String = "") As Boolean
            ' Each add sends at once, so the name is checked first and a blank name never reaches
            ' the service.
            pOutReason = ""
            If If(pName, "").Trim = "" Then pOutReason = "Account name is blank" : Return False
            Dim lT As AccountTypeEnum = pType
            ' The type name has its spaces removed and is matched case-insensitively, so "Accounts
            ' Receivable" becomes AccountsReceivable. TryParse leaves lT at the enum's default
            ' when it fails, so the caller's pType is restored in that case.
            If NonBlank(pAType) IsNot Nothing AndAlso Not [Enum].TryParse(pAType.Replace(" ", ""), True, lT) Then lT = pType
            ' Optional number and description are sent only when non-blank. SendAccount both adds
            ' the account and caches it.
            pAccountRet = SendAccount(New Account With {.Name = pName.Trim, .AccountType = lT, .AcctNum = NonBlank(pAccNum), .Description = NonBlank(pDesc)}, pOutReason)
            If pAccountRet Is Nothing Then Return False
            ' Both type outputs are taken from the account the service returned. pAType comes back
            ' as the enum name without spaces, such as "AccountsReceivable".
            pType = pAccountRet.AccountType
            pAType = pType.ToString
            Return True
        End Function

        ''' <summary>Adds the customer (name, phones, e-mail, address, fax, web site, contact, terms, account number, tax and resale numbers),
        ''' caches it and sets the program's CustomerRet and ListID.</summary>
        Public Function CustomerAddSub(pName As String, Optional pPhone1 As String = "", Optional pEmlAddr As String = "", Optional pPhone4 As String = "",
                Optional p5 As String = "", Optional p6 As String = "", Optional pAddrLine4 As String = "", Optional p8 As Object = Nothing,
                Optional p9 As Object = Nothing, Optional pCityStr As String = "", Optional pStateStr As String = "", Optional p12 As Object = Nothing,
                Optional pZipStr As String = "", Optional ByRef pBAddrAR As String() = Nothing, Optional p15 As Object = Nothing, Optional pCountryStr As String = "",
                Optional p17 As Object = Nothing, Optional p18 As Object = Nothing, Optional pFaxStr As String = "", Optional pWebStr As String = "",
                Optional pContactStr As String = "", Optional p22 As Object = Nothing, Optional pAltPhoneStr As String = "", Optional p24 As Object = Nothing,
                Optional p25 As Boolean = False, Optional p26 As Boolean = False, Optional p27 As Object = Nothing, Optional p28 As Object = Nothing,
                Optional pTerms As String = "", Optional p30 As Object = Nothing, Optional p31 As Object = Nothing, Optional p32 As Object = Nothing,
                Optional pAcctNumStr As String = "", Optional p34 As String = "", Optional p35 As String = "", Optional p36 As String = "",
                Optional pMinValue As Date = Nothing, Optional pTaxIdStr As String = "", Optional pResaleNumStr As String = "", Optional p40 As Object = Nothing,
                Optional p41 As String = "", Optional p42 As String = "", Optional p43 As String = "", Optional p44 As String = "",
                Optional p45 As String = "", Optional p46 As String = "", Optional p47 As String = "", Optional p48 As String = "",
                Optional p49 As String = "", Optional p50 As String = "", Optional p51 As String = "", Optional p52 As Object = Nothing,
                Optional p53 As Boolean = False, Optional p54 As Boolean = False, Optional p55 As Boolean = False, Optional p56 As String = "",
                Optional p57 As String = "", Optional p58 As String = "", Optional p59 As String = "", Optional p60 As Integer = -49,
                Optional p61 As String = "", Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            ' A blank name is rejected before any request is built.
            If If(pName, "").Trim = "" Then pOutReason = "Customer name is blank" : Return False
            ' The display name is the trimmed name as given. Unlike CustomerModSub, no parent
            ' split is done here.
            Dim lC As New Customer With {.DisplayName = pName.Trim}
            SetCustomer(lC, pPhone1, pEmlAddr, pPhone4, pAddrLine4, pCityStr, pStateStr, pZipStr, pBAddrAR, pCountryStr, pFaxStr, pWebStr, pContactStr, pAltPhoneStr,
                        pTerms, pAcctNumStr, pTaxIdStr, pResaleNumStr)
            ' Success depends only on SendCustomer returning a customer. Its failure text arrives
            ' in pOutReason.
            Return SendCustomer(lC, pOutReason) IsNot Nothing
        End Function

        ''' <summary>Changes the customer with that Id and SyncToken; the values after the name are those SetCustomer sets, and blank ones
        ''' leave the stored values. The new SyncToken comes back in pEditSequence.</summary>
        Public Function CustomerModSub(ByRef pListID As String, ByRef pEditSequence As String, pName As String, pPhone1 As String, pEmlAddr As String,
                pPhone4 As String, pAddrLine4 As String, pCityStr As String, pStateStr As String, pZipStr As String, pBAddrAR As String(),
                pCountryStr As String, pFaxStr As String, pWebStr As String, pContactStr As String, pAltPhoneStr As String, pTerms As String,
                pAcctNumStr As String, pTaxIdStr As String, pResaleNumStr As String, Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            ' The customer is fetched fresh by Id, so fields this call does not set keep their
            ' stored values when the object is sent back. The Id is escaped before it goes into
            ' the query text.
            Dim lL = Qry(Of Customer)("SELECT * FROM Customer WHERE Id = '" & Esc(pListID) & "'", pOutReason)
            If lL Is Nothing OrElse lL.Count = 0 Then
                ' A reason set by the query is kept; the generic not-found text is used only when
                ' the query left none.
                If pOutReason = "" Then pOutReason = "Customer " & pListID & " not found"
                Return False
            End If
            Dim lC = lL(0)
            ' The caller's SyncToken replaces the fetched one. The update is then checked against
            ' the version the caller last saw, under the service's optimistic concurrency.
            If NonBlank(pEditSequence) IsNot Nothing Then lC.SyncToken = pEditSequence
            Dim lName As String = ""
            ' SplitParent is only used for the name it returns in lName; a blank result keeps the
            ' current display name.
            SplitParent(pName, lName)
            If lName <> "" Then lC.DisplayName = lName
            SetCustomer(lC, pPhone1, pEmlAddr, pPhone4, pAddrLine4, pCityStr, pStateStr, pZipStr, pBAddrAR, pCountryStr, pFaxStr, pWebStr, pContactStr, pAltPhoneStr,
                        pTerms, pAcctNumStr, pTaxIdStr, pResaleNumStr)
            ' "Update" sends the full fetched object with the changes applied on top.
            Dim lRet = Send(lC, "Update", pOutReason)
            If lRet Is Nothing Then Return False
            ' The cache entry is refreshed from the returned customer, and ThisCustomerNdx points
            ' at it so later lookups use the new values.
            ThisCustomerNdx = CacheCustomer(lRet)
            Global.TransImporterQO.qbCommonQBOV3.CustomerRet = lRet
            ' The new SyncToken is handed back so that a following change of the same customer is
            ' not rejected as stale.
            pEditSequence = lRet.SyncToken
            Return True
        End Function

        ''' <summary>Sets the customer's non-blank contact values, address, terms and numbers.</summary>
        Private Shared Sub SetCustomer(ByVal pC As Customer, ByVal pPhone1 As String, ByVal pEmlAddr As String, ByVal pPhone4 As String, ByVal pAddrLine4 As String,
                ByVal pCityStr As String, ByVal pStateStr As String, ByVal pZipStr As String, ByVal pBAddrAR As String(), ByVal pCountryStr As String, ByVal pFaxStr As String,
                ByVal pWebStr As String, ByVal pContactStr As String, ByVal pAltPhoneStr As String, ByVal pTerms As String, ByVal pAcctNumStr As String,
                ByVal pTaxIdStr As String, ByVal pResaleNumStr As String)
            With pC
                ' Every setter here runs only for a non-blank value. On a fetched customer, blank
                ' columns leave the stored values untouched.
                If NonBlank(pPhone1) IsNot Nothing Then .PrimaryPhone = Phone(pPhone1)
                If NonBlank(pEmlAddr) IsNot Nothing Then .PrimaryEmailAddr = Email(pEmlAddr)
                ' The alternate phone is pAltPhoneStr when given. Otherwise pPhone4 is used, but
                ' only when it differs from the main phone: phone1 "555-1000" with phone4
                ' "555-1000" sets no alternate.
                Dim lAlt = If(NonBlank(pAltPhoneStr), If(pPhone4 <> pPhone1, NonBlank(pPhone4), Nothing))
                If lAlt IsNot Nothing Then .AlternatePhone = Phone(lAlt)
                If NonBlank(pFaxStr) IsNot Nothing Then .Fax = Phone(pFaxStr)
                ' A full address-line array wins. Otherwise the address is built with the single
                ' line in the fourth slot plus city, state, zip and country. A Nothing result
                ' leaves BillAddr as it was.
                Dim lAddr = If(Addr(pBAddrAR), Addr({Nothing, Nothing, Nothing, pAddrLine4}, pCityStr, pStateStr, pZipStr, pCountryStr))
                If lAddr IsNot Nothing Then .BillAddr = lAddr
                If NonBlank(pContactStr) IsNot Nothing Then .ContactName = pContactStr.Trim
                If NonBlank(pAcctNumStr) IsNot Nothing Then .AcctNum = pAcctNumStr.Trim
                ' The resale number falls back to the tax id when no resale number is given.
                If NonBlank(If(NonBlank(pResaleNumStr), pTaxIdStr)) IsNot Nothing Then .ResaleNum = If(NonBlank(pResaleNumStr), pTaxIdStr).Trim
                If NonBlank(pWebStr) IsNot Nothing Then .WebAddr = New WebSiteAddress With {.URI = pWebStr.Trim}
                ' Terms are resolved by name to a Term reference through NamedRef.
                If NonBlank(pTerms) IsNot Nothing Then .SalesTermRef = NamedRef(Of Term)("Term", pTerms)
            End With
        End Sub

        ''' <summary>Adds the vendor, returns it in pVendorRet (with its Id and SyncToken) and caches it.</summary>
        Public Function VendorAddSub(pVendorName As String, Optional pPhone1 As String = "", Optional pEmlAddr As String = "", Optional pPhone4 As String = "",
                Optional pTCrLimit As String = "", Optional p6 As String = "", Optional pTcustField4 As String = "", Optional pAddrLine4 As String = "",
                Optional p9 As Object = Nothing, Optional p10 As Object = Nothing, Optional pCityStr As String = "", Optional pStateStr As String = "",
                Optional p13 As Object = Nothing, Optional p14 As Object = Nothing, Optional pZipStr As String = "", Optional ByRef pNoteLines As String() = Nothing,
                Optional pCountryStr As String = "", Optional p18 As Object = Nothing, Optional p19 As Object = Nothing, Optional pFaxStr As String = "",
                Optional pWebStr As String = "", Optional p22 As Object = Nothing, Optional p23 As Object = Nothing, Optional p24 As Boolean = False,
                Optional p25 As Boolean = False, Optional p26 As Object = Nothing, Optional p27 As Object = Nothing, Optional pTerms As String = "",
                Optional p29 As Object = Nothing, Optional p30 As Object = Nothing, Optional pTPTel As String = "", Optional pAcctNumStr As String = "",
                Optional p33 As String = "", Optional pMinValue As Object = Nothing, Optional pTcustField3 As String = "", Optional p36 As String = "",
                Optional ByRef pTaxIdStr As Object = Nothing, Optional ByRef pVendorRet As Object = Nothing, Optional ByRef pEditSequence As String = "",
                Optional ByRef pVendorAdd As Object = Nothing, Optional ByRef pAddObj As Object = Nothing, Optional pUseCustTaxCode As String = "",
                Optional pUseCustTaxItem As String = "", Optional pTCountry As String = "", Optional pTcustField5 As String = "", Optional pOutReason As String = "",
                Optional ByRef pOutReason47 As String = "") As Boolean
            pOutReason = ""
            If If(pVendorName, "").Trim = "" Then pOutReason = "Vendor name is blank" : Return False
            ' Callers differ: frmMain.24 passes the 1099 flag at p34 and the vendor one slot early (p37, then its Id and SyncToken), the
            ' others the vendor at p38, then its Id and SyncToken;
            ' the vendor list import passes the e-mail at p32, where the others pass the account number.
            Dim lMail = If(If(pEmlAddr, "").Contains("@"), pEmlAddr, If(If(pAcctNumStr, "").Contains("@"), pAcctNumStr, Nothing))
            ' E-mail, phone, country and address each take the first non-blank of two sources. The
            ' account number is dropped when its slot was the one that held the e-mail: with
            ' pEmlAddr "" and pAcctNumStr "a@b", the vendor gets e-mail a@b and no account number.
            Dim lV As New Vendor With {.DisplayName = pVendorName.Trim, .PrimaryPhone = Phone(If(NonBlank(pPhone1), pTPTel)), .PrimaryEmailAddr = Email(lMail),
                .Fax = Phone(pFaxStr), .BillAddr = If(Addr(pNoteLines), Addr({Nothing, Nothing, Nothing, pAddrLine4}, pCityStr, pStateStr, pZipStr, If(NonBlank(pCountryStr), pTCountry))),
                .AcctNum = If(lMail Is pAcctNumStr, Nothing, NonBlank(pAcctNumStr))}
            ' pTaxIdStr doubles as an output slot, so only a String in it is read as the tax id.
            If TypeOf pTaxIdStr Is String Then lV.TaxIdentifier = NonBlank(pTaxIdStr)
            ' A Boolean in pMinValue is read as the 1099 flag. It also selects which output layout
            ' is used after the send.
            If TypeOf pMinValue Is Boolean Then lV.Vendor1099 = CBool(pMinValue) : lV.Vendor1099Specified = True
            If NonBlank(pWebStr) IsNot Nothing Then lV.WebAddr = New WebSiteAddress With {.URI = pWebStr.Trim}
            ' Terms are sent by name only, with no Id, unlike the customer's cached term lookup.
            If NonBlank(pTerms) IsNot Nothing Then lV.TermRef = Ref(Nothing, pTerms.Trim)
            Dim lRet = SendVendor(lV, pOutReason)
            ' pOutReason is passed ByVal, so only pOutReason47 carries the failure text back to
            ' the caller.
            pOutReason47 = pOutReason
            If lRet Is Nothing Then Return False
            ' Layout with a Boolean flag: vendor in pTaxIdStr, Id in pVendorRet, SyncToken in
            ' pEditSequence. Without it: vendor in pVendorRet, Id in pEditSequence, and SyncToken
            ' in pVendorAdd unless that already holds a Vendor.
            If TypeOf pMinValue Is Boolean Then
                pTaxIdStr = lRet
                pVendorRet = lRet.Id
                pEditSequence = lRet.SyncToken
            Else
                pVendorRet = lRet
                pEditSequence = lRet.Id
                If Not TypeOf pVendorAdd Is Vendor Then pVendorAdd = lRet.SyncToken
            End If
            Return True
        End Function

        ''' <summary>Changes the vendor with that Id and SyncToken: the given name, tax id, note, address, account number, terms, phones and
        ''' e-mail replace the stored ones (blank ones are left as they are).</summary>
        Public Function VendorModSub(ByRef pListID As String, Optional ByRef pEditSequence As String = "", Optional pTPName As String = "", Optional pTTaxIDNum As String = "",
                Optional pTPayMeth As String = "", Optional pTNote As String = "", Optional pTCrLimit As String = "", Optional p8 As String = "",
                Optional pTcustField2 As String = "", Optional pTCustField1 As String = "", Optional p11 As Object = Nothing, Optional p12 As Object = Nothing,
                Optional pTAddress1 As String = "", Optional pTCity As String = "", Optional p15 As Object = Nothing, Optional p16 As Object = Nothing,
                Optional pTState As String = "", Optional ByRef pBAddrAR As String() = Nothing, Optional pTZip As String = "", Optional p20 As Object = Nothing,
                Optional p21 As Object = Nothing, Optional pTBankAcct As String = "", Optional pTAcctNum As String = "", Optional p24 As Object = Nothing,
                Optional p25 As Object = Nothing, Optional p26 As Object = Nothing, Optional p27 As Boolean = False, Optional p28 As Object = Nothing,
                Optional p29 As Object = Nothing, Optional pTerms As String = "", Optional p31 As Object = Nothing, Optional p32 As Object = Nothing,
                Optional pTPTel As String = "", Optional pTEMailAddr As String = "", Optional p35 As String = "", Optional pMinValue As Date = Nothing,
                Optional pTcustField3 As String = "", Optional p38 As String = "", Optional pTPTel2 As String = "", Optional p40 As Object = Nothing,
                Optional pTheAddOrModVendErr As String = "", Optional p42 As String = "", Optional p43 As Object = Nothing, Optional p44 As String = "",
                Optional p45 As String = "", Optional pTCountry As String = "", Optional pTcustField5 As String = "", Optional p48 As Boolean = False,
                Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            ' As for customers, the vendor is fetched by escaped Id, so the update only overwrites
            ' fields set below.
            Dim lL = Qry(Of Vendor)("SELECT * FROM Vendor WHERE Id = '" & Esc(pListID) & "'", pOutReason)
            If lL Is Nothing OrElse lL.Count = 0 Then
                If pOutReason = "" Then pOutReason = "Vendor " & pListID & " not found"
                Return False
            End If
            Dim lV = lL(0)
            ' A caller-supplied SyncToken replaces the fetched one, so the change is checked
            ' against the caller's version.
            If NonBlank(pEditSequence) IsNot Nothing Then lV.SyncToken = pEditSequence
            If NonBlank(pTPName) IsNot Nothing Then lV.DisplayName = pTPName.Trim
            If NonBlank(pTTaxIDNum) IsNot Nothing Then lV.TaxIdentifier = pTTaxIDNum.Trim
            If NonBlank(pTAcctNum) IsNot Nothing Then lV.AcctNum = pTAcctNum.Trim
            If NonBlank(pTPTel) IsNot Nothing Then lV.PrimaryPhone = Phone(pTPTel)
            If NonBlank(pTPTel2) IsNot Nothing Then lV.AlternatePhone = Phone(pTPTel2)
            If NonBlank(pTEMailAddr) IsNot Nothing Then lV.PrimaryEmailAddr = Email(pTEMailAddr)
            If NonBlank(pTerms) IsNot Nothing Then lV.TermRef = Ref(Nothing, pTerms.Trim)
            ' A full address-line array wins. Otherwise pTAddress1 becomes the single address line
            ' with city, state, zip and country, and a Nothing result keeps the stored address.
            Dim lA = If(Addr(pBAddrAR), Addr({pTAddress1}, pTCity, pTState, pTZip, pTCountry))
            If lA IsNot Nothing Then lV.BillAddr = lA
            Dim lRet = Send(lV, "Update", pOutReason)
            If lRet Is Nothing Then Return False
            ' The vendor cache is refreshed with the returned vendor before it is exposed as the
            ' program's VendorRet.
            AddVendorToArray(lRet)
            Global.TransImporterQO.qbCommonQBOV3.VendorRet = lRet
            ' The new SyncToken is returned for any later change of the same vendor.
            pEditSequence = lRet.SyncToken
            Return True
        End Function

        ''' <summary>Adds the employee (display name p8 or p2; with p8 given p3-p5 are family, given and middle name, else phone, e-mail and
        ''' phone), address, account number as employee number; returns it in pEmployeeRet and caches it.</summary>
        Public Function EmployeeAddSub(ByRef pEmployeeRet As Employee, Optional pName As String = "", Optional pPhone1 As String = "", Optional pEmlAddr As String = "",
                Optional pPhone5 As String = "", Optional p6 As String = "", Optional p7 As String = "", Optional pNewName As String = "",
                Optional p9 As Object = Nothing, Optional p10 As Object = Nothing, Optional p11 As Object = Nothing, Optional pCityStr As String = "",
                Optional pStateStr As String = "", Optional p14 As Object = Nothing, Optional pZipStr As String = "", Optional ByRef pBAddrAR As String() = Nothing,
                Optional pCountryStr As String = "", Optional p18 As Object = Nothing, Optional p19 As Object = Nothing, Optional p20 As Object = Nothing,
                Optional p21 As Object = Nothing, Optional p22 As Object = Nothing, Optional p23 As Object = Nothing, Optional p24 As Object = Nothing,
                Optional p25 As Boolean = False, Optional p26 As Boolean = False, Optional p27 As Object = Nothing, Optional p28 As Object = Nothing,
                Optional p29 As Object = Nothing, Optional p30 As Object = Nothing, Optional p31 As Object = Nothing, Optional p32 As Object = Nothing,
                Optional p33 As Object = Nothing, Optional p34 As String = "", Optional pMinValue As Date = Nothing, Optional pAcctNumStr As String = "",
                Optional p37 As String = "", Optional p38 As String = "", Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            ' The address array wins over city, state, zip and country; the account number becomes
            ' the employee number.
            Dim lE As New Employee With {.PrimaryAddr = If(Addr(pBAddrAR), Addr(Nothing, pCityStr, pStateStr, pZipStr, pCountryStr)), .EmployeeNumber = NonBlank(pAcctNumStr)}
            If NonBlank(pNewName) IsNot Nothing Then
                lE.DisplayName = pNewName.Trim
                lE.FamilyName = NonBlank(pPhone1) : lE.GivenName = NonBlank(pEmlAddr) : lE.MiddleName = NonBlank(pPhone5)
            Else
                lE.DisplayName = NonBlank(pName)
                lE.PrimaryPhone = Phone(pPhone1) : lE.PrimaryEmailAddr = Email(pEmlAddr)
            End If
            ' The name is checked only after the name branch is chosen, because either pNewName or
            ' pName can supply it.
            If lE.DisplayName Is Nothing Then pOutReason = "Employee name is blank" : Return False
            ' The service needs a given or family name, so when neither was supplied they are
            ' taken from the display name: the first word becomes the given name and the last the
            ' family name. Example: "Ann Marie Lee" gives Ann and Lee, with no middle name; "Cher"
            ' sets only the given name.
            If lE.GivenName Is Nothing AndAlso lE.FamilyName Is Nothing Then
                Dim lParts = lE.DisplayName.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                lE.GivenName = lParts(0)
                If lParts.Length > 1 Then lE.FamilyName = lParts(lParts.Length - 1)
            End If
            ' SendEmployee adds and caches the employee. pEmployeeRet is Nothing on failure, and
            ' that alone decides the result.
            pEmployeeRet = SendEmployee(lE, pOutReason)
            Return pEmployeeRet IsNot Nothing
        End Function

#Region "items"
        ''' <summary>An item of the type with name, descriptions, price, cost, accounts, SKU, tax code and (inventory) start date and quantity.</summary>
        Private Shared Function NewItem(ByVal pType As ItemTypeEnum, ByVal pName As String, ByVal pDesc As String, ByVal pPurchDesc As String, ByVal pPrice As String,
                                        ByVal pCost As String, ByVal pIncome As String, ByVal pExpense As String, ByVal pAsset As String, ByVal pSku As String,
                                        ByVal pTaxCode As String, ByRef pOutReason As String) As Item
            ' The three account names share pOutReason while they resolve. An account that does
            ' not resolve still yields an item, with whatever reference AccountRef returned.
            Dim lI As New Item With {.Name = If(pName, "").Trim, .Type = pType, .Description = NonBlank(pDesc), .PurchaseDesc = NonBlank(pPurchDesc), .Sku = NonBlank(pSku),
                .IncomeAccountRef = AccountRef(pIncome, pOutReason), .ExpenseAccountRef = AccountRef(pExpense, pOutReason), .AssetAccountRef = AccountRef(pAsset, pOutReason)}
            If IsAmt(pPrice) Then lI.UnitPrice = Amt(pPrice) : lI.UnitPriceSpecified = True
            If IsAmt(pCost) Then lI.PurchaseCost = Amt(pCost) : lI.PurchaseCostSpecified = True
            If NonBlank(pTaxCode) IsNot Nothing Then
                Dim lT = GetTaxCodeNdx(pTaxCode, True, "", "")
                ' The tax code reference takes its Id from the tax code cache when found, else the
                ' name only.
                lI.SalesTaxCodeRef = Ref(If(lT < 0, Nothing, TaxCodeIDAR(Math.Max(lT, 0))), pTaxCode.Trim)
                ' Any code other than "NON", compared in upper case, marks the item taxable: "tax"
                ' gives taxable and "non" gives not taxable.
                lI.Taxable = Upper(pTaxCode) <> "NON" : lI.TaxableSpecified = True
            End If
            ' The reason is cleared before returning, so a resolution message from the account
            ' lookups never reaches the caller as a failure.
            pOutReason = ""
            Return lI
        End Function

        Public Function ItemInventoryAddSub(pMyItem As String, Optional p2 As String = "", Optional pDesc As String = "", Optional p4 As String = "",
                Optional ByRef pPrice As String = "", Optional pAI As String = "", Optional p7 As String = "", Optional pAC As String = "", Optional p9 As String = "",
                Optional pAA As String = "", Optional p11 As String = "", Optional p12 As String = "", Optional p13 As String = "", Optional ByRef pCost As String = "",
                Optional p15 As String = "", Optional pMyStartDate As String = "", Optional p17 As Object = Nothing, Optional p18 As String = "",
                Optional p19 As String = "", Optional pTheSKU As String = "", Optional pMyTaxCode As String = "", Optional p22 As Boolean = False,
                Optional ByRef pOutReason As String = "") As Boolean
            ' The one description serves as both sales and purchase description. pAI, pAC and pAA
            ' name the income, expense and asset accounts.
            Dim lI = NewItem(ItemTypeEnum.Inventory, pMyItem, pDesc, pDesc, pPrice, pCost, pAI, pAC, pAA, pTheSKU, pMyTaxCode, pOutReason)
            lI.TrackQtyOnHand = True : lI.TrackQtyOnHandSpecified = True
            ' QtyOnHand is marked as sent without a value, so the starting quantity goes out as
            ' the property's default, 0.
            lI.QtyOnHandSpecified = True
            Dim lD As Date
            ' An unparseable or blank start date falls back to today's date.
            lI.InvStartDate = If(ToDate(pMyStartDate, lD), lD, Today) : lI.InvStartDateSpecified = True
            Return SendItem(lI, pOutReason) IsNot Nothing
        End Function

        Public Function ItemNonInventoryAddSub(pMyItem As String, Optional pMyItemExp As String = "", Optional pDesc As String = "", Optional p4 As String = "",
                Optional ByRef pPriceStr As String = "", Optional pAI As String = "", Optional p7 As String = "", Optional pAE As String = "", Optional p9 As String = "",
                Optional p10 As String = "", Optional p11 As String = "", Optional ByRef pCost As String = "", Optional p13 As Object = Nothing,
                Optional p14 As String = "", Optional p15 As String = "", Optional pTheSKU As String = "", Optional pMyTaxCode As String = "",
                Optional p18 As Boolean = False, Optional ByRef pOutReason As String = "") As Boolean
            ' The purchase description is pMyItemExp when given, else pDesc. A non-inventory item
            ' gets no asset account.
            Return SendItem(NewItem(ItemTypeEnum.NonInventory, pMyItem, pDesc, If(NonBlank(pMyItemExp), pDesc), pPriceStr, pCost, pAI, pAE, "", pTheSKU, pMyTaxCode, pOutReason),
                            pOutReason) IsNot Nothing
        End Function

        Public Function ItemServiceAddSub(pMyItem As String, Optional pDesc As String = "", Optional ByRef pPrice As String = "", Optional pAI As String = "",
                Optional p5 As String = "", Optional pAE As String = "", Optional p7 As String = "", Optional p8 As String = "", Optional p9 As String = "",
                Optional pMyItemExp As String = "", Optional pDesc11 As String = "", Optional p12 As String = "", Optional ByRef pCost As String = "",
                Optional pVendor As String = "", Optional ByRef pItemServiceRet As Item = Nothing, Optional pMyTaxCode As String = "", Optional p17 As String = "",
                Optional pUOM As String = "", Optional p19 As String = "", Optional p20 As String = "", Optional p21 As String = "",
                Optional pTheSKU As String = "", Optional p23 As Boolean = False, Optional p24 As String = "", Optional p25 As String = "",
                Optional ByRef pOutReason As String = "") As Boolean
            ' Service items take their purchase description from pMyItemExp, else pDesc11, and the
            ' added item comes back in pItemServiceRet.
            pItemServiceRet = SendItem(NewItem(ItemTypeEnum.Service, pMyItem, pDesc, If(NonBlank(pMyItemExp), pDesc11), pPrice, pCost, pAI, pAE, "", pTheSKU, pMyTaxCode,
                                               pOutReason), pOutReason)
            Return pItemServiceRet IsNot Nothing
        End Function

        ''' <summary>Changes the current item (ThisItemNdx, else the last item found): the program's PriceStr and CostStr, when not blank,
        ''' become its price and cost; the values sent come back in pItemPriceStr and pItemCostStr.</summary>
        Private Function ItemModSub(ByRef pItemPriceStr As String, ByRef pItemCostStr As String, ByRef pOutReason As String) As Boolean
            pOutReason = ""
            ' ColGet is asked for position ThisItemNdx + 1 in the item collection. When that
            ' yields no Item, the last item kept by this class is changed instead.
            Dim lI = If(TryCast(ColGet(ItemCollection, ThisItemNdx + 1), Item), mLastItem)
            If lI Is Nothing Then pOutReason = "No current item to change" : Return False
            ' The new price and cost come from the program-wide PriceStr and CostStr, not from the
            ' parameters. Those are outputs only.
            Dim lPrice = Global.TransImporterQO.qbCommonQBOV3.PriceStr
            Dim lCost = Global.TransImporterQO.qbCommonQBOV3.CostStr
            If IsAmt(lPrice) Then lI.UnitPrice = Amt(lPrice) : lI.UnitPriceSpecified = True
            If IsAmt(lCost) Then lI.PurchaseCost = Amt(lCost) : lI.PurchaseCostSpecified = True
            ' The whole item is sent back as an update, so only price and cost differ from what
            ' was fetched.
            Dim lRet = Send(lI, "Update", pOutReason)
            If lRet Is Nothing Then Return False
            ' mLastItem now holds the updated item with its new SyncToken, so a second change of
            ' the same item is not sent with a stale token.
            mLastItem = lRet
            ' The item cache is refreshed only when the item's Id is already in it. Items not
            ' cached stay out of the cache.
            If Find(lRet.Id, ItemXndx, ItemXIDAR) >= 0 Then AddItemToARandCollection(lRet.FullyQualifiedName, lRet, lRet.Type, Nothing, -9999, False, Nothing, False, pOutReason)
            ' The values echoed back are those the service stored, in invariant culture: a price
            ' of 12.5 returns "12.5".
            pItemPriceStr = lRet.UnitPrice.ToString(Globalization.CultureInfo.InvariantCulture)
            pItemCostStr = lRet.PurchaseCost.ToString(Globalization.CultureInfo.InvariantCulture)
            Return True
        End Function

        Public Function ItemInventoryModSub(ByRef pItemPriceStr As String, Optional ByRef pItemCostStr As String = "", Optional p3 As String = "",
                Optional p4 As String = "", Optional p5 As String = "", Optional p6 As String = "", Optional p7 As String = "",
                Optional p8 As Object = Nothing, Optional p9 As String = "", Optional p10 As String = "", Optional ByRef pOutReason As String = "") As Boolean
            ' All three item change entry points behave identically. Their extra positional
            ' parameters are not read.
            Return ItemModSub(pItemPriceStr, pItemCostStr, pOutReason)
        End Function

        Public Function ItemNonInventoryModSub(ByRef pItemPriceStr As String, Optional ByRef pItemCostStr As String = "", Optional ByRef pOutReason As String = "") As Boolean
            Return ItemModSub(pItemPriceStr, pItemCostStr, pOutReason)
        End Function

        Public Function ItemServiceModSub(ByRef pItemPriceStr As String, Optional ByRef pItemCostStr As String = "", Optional p3 As String = "",
                Optional p4 As String = "", Optional p5 As String = "", Optional p6 As String = "", Optional p7 As String = "",
                Optional p8 As String = "", Optional p9 As String = "", Optional p10 As String = "", Optional p11 As String = "",
                Optional p12 As String = "", Optional p13 As String = "", Optional p14 As String = "", Optional p15 As String = "",
                Optional p16 As String = "", Optional p17 As Object = Nothing, Optional p18 As String = "", Optional p19 As String = "",
                Optional p20 As String = "", Optional ByRef pOutReason As String = "") As Boolean
            Return ItemModSub(pItemPriceStr, pItemCostStr, pOutReason)
        End Function
#End Region

        ''' <summary>Adds a time activity for the employee or vendor (pTypeOfEnt, found by the name when blank) on the date pDate: hours and minutes, rate, service item,
        ''' customer (billable), class, department and description. Returns it with its Id and SyncToken.</summary>
        Public Function TimeTrackingAddSub(ByRef pTypeOfEnt As String, Optional pTheName As String = "", Optional pItem As String = "", Optional ByRef pTHours As Short() = Nothing,
                Optional pDate As String = "", Optional ByRef pTAmt As String = "", Optional pCustNm As String = "", Optional pClassName As String = "", Optional pVv As String = "",
                Optional pDesc As String = "", Optional ByRef pTID As String = "", Optional pTClass As String = "", Optional p13 As Object = Nothing,
                Optional p14 As Object = Nothing, Optional ByRef pTSJournEntryRet As TimeActivity = Nothing, Optional p16 As Object = Nothing,
                Optional ByRef pListID As String = "", Optional ByRef pEditSequence As String = "", Optional pTheDepartment As String = "", Optional pTt As String = "",
                Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            Dim lT As New TimeActivity With {.Description = NonBlank(pDesc)}
            ' With no entity type given, the name is looked up and pTypeOfEnt is filled through
            ' ByRef. Any failure text from that lookup is dropped.
            If NonBlank(pTypeOfEnt) Is Nothing Then EntityQuerySub(pTheName, "", "", Nothing, Nothing, pTypeOfEnt, "", "", False, True, "", 0, Nothing, "")
            ' Only a type starting with "V" selects a vendor. Any other value, including a blank
            ' left by a failed lookup, is treated as an employee.
            Dim lIsVendor = Upper(pTypeOfEnt).StartsWith("V")
            lT.NameOf = If(lIsVendor, TimeActivityEmployeeTypeEnum.Vendor, TimeActivityEmployeeTypeEnum.Employee) : lT.NameOfSpecified = True
            If lIsVendor Then
                lT.AnyIntuitObject = VendorRef(pTheName, pOutReason)
            Else
                Dim lE = GetEmployeeNdx(pTheName, False, True, Nothing, "", "", "", "", "", False, False, pOutReason)
                If lE >= 0 Then lT.AnyIntuitObject = Ref(EmployeeIDAR(lE), EmployeeNameAR(lE))
            End If
            ' An entity that resolved to nothing stops the call with False before anything is
            ' sent.
            If lT.AnyIntuitObject Is Nothing Then Return False
            Dim lD As Date
            If ToDate(pDate, lD) Then lT.TxnDate = lD : lT.TxnDateSpecified = True
            ' pTHours needs at least two elements, hours first and then minutes: {2, 30} records 2
            ' h 30 min. A shorter array sends no duration.
            If pTHours IsNot Nothing AndAlso pTHours.Length > 1 Then
                lT.Hours = pTHours(0) : lT.HoursSpecified = True
                lT.Minutes = pTHours(1) : lT.MinutesSpecified = True
            End If
            If IsAmt(pTAmt) Then lT.HourlyRate = Amt(pTAmt) : lT.HourlyRateSpecified = True
            If NonBlank(pItem) IsNot Nothing Then
                Dim lI = GetThisItemNdx(pItem)
                ' As in ItemRef, an item missing from the cache is sent by trimmed name without an
                ' Id.
                lT.ItemRef = Ref(If(lI < 0, Nothing, ItemXIDAR(Math.Max(lI, 0))), pItem.Trim)
            End If
            If NonBlank(pCustNm) IsNot Nothing Then
                lT.CustomerRef = CustomerRef(pCustNm, pOutReason)
                ' An unknown customer fails the whole activity; a known one makes the time
                ' billable.
                If lT.CustomerRef Is Nothing Then Return False
                lT.BillableStatus = BillableStatusEnum.Billable : lT.BillableStatusSpecified = True
            End If
            ' The class comes from pClassName, else pTClass, and takes its Id from the class cache
            ' when found.
            Dim lClass = If(NonBlank(pClassName), pTClass)
            If NonBlank(lClass) IsNot Nothing Then
                Dim lC = GetClassNdx(lClass, "", True, "")
                lT.ClassRef = Ref(If(lC < 0, Nothing, ClassIDAR(Math.Max(lC, 0))), lClass.Trim)
            End If
            ' The department is set only when its Id (pTt) is given, with pTheDepartment as its
            ' name.
            If NonBlank(pTt) IsNot Nothing Then lT.DepartmentRef = Ref(pTt, pTheDepartment)
            ' Reasons left by the lookups above are cleared, so pOutReason after this point
            ' reflects only the send.
            pOutReason = ""
            pTSJournEntryRet = Send(lT, "Add", pOutReason)
            If pTSJournEntryRet Is Nothing Then Return False
            pListID = pTSJournEntryRet.Id
            pEditSequence = pTSJournEntryRet.SyncToken
            Return True
        End Function

#Region "changes of transactions"
        ''' <summary>Applies the credit memo pCreditTxnID to the invoice pTxnID for pCreditAmt: a payment of 0 whose lines link both. The
        ''' invoice as it is afterwards goes to the program's InvoiceRet, with its SyncToken in pEditSeq.</summary>
        Public Function InvoiceModSub(ByRef pTxnID As String, Optional ByRef pEditSeq As String = "", Optional p3 As String = "", Optional p4 As String = "",
                Optional p5 As String = "", Optional p6 As String = "", Optional p7 As String = "", Optional p8 As String = "",
                Optional p9 As String = "", Optional p10 As String = "", Optional p11 As String = "", Optional p12 As String = "",
                Optional p13 As String = "", Optional p14 As Boolean = False, Optional pDoNow As Boolean = False, Optional p16 As Boolean = False,
                Optional ByRef pCreditAmt As Double = 0, Optional ByRef pCreditTxnID As String = "", Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            Dim lInv = Qry(Of Invoice)("SELECT * FROM Invoice WHERE Id = '" & Esc(pTxnID) & "'", pOutReason)
            If lInv Is Nothing OrElse lInv.Count = 0 Then
                If pOutReason = "" Then pOutReason = "Invoice " & pTxnID & " not found"
                Return False
            End If
            ' The sign of the credit is dropped: -40 and 40 both apply 40.
            Dim lAmt = CDec(Math.Abs(pCreditAmt))
            ' The payment takes its customer from the invoice and totals 0. Its two equal lines
            ' link the invoice and the credit memo, so the credit pays down the invoice without
            ' any money moving. It is dated today.
            Dim lPay As New Payment With {.CustomerRef = lInv(0).CustomerRef, .TotalAmt = 0D, .TotalAmtSpecified = True, .TxnDate = Today, .TxnDateSpecified = True,
                .Line = {PayLine(lAmt, pTxnID, "Invoice"), PayLine(lAmt, pCreditTxnID, "CreditMemo")}}
            If Send(lPay, "Add", pOutReason) Is Nothing Then Return False
            ' The invoice is read again after the payment so the caller gets its new balance and
            ' SyncToken. If this second read fails, the call still returns True and pEditSeq keeps
            ' its old value.
            lInv = Qry(Of Invoice)("SELECT * FROM Invoice WHERE Id = '" & Esc(pTxnID) & "'", pOutReason)
            If lInv IsNot Nothing AndAlso lInv.Count > 0 Then
                Global.TransImporterQO.qbCommonQBOV3.InvoiceRet = lInv(0)
                pEditSeq = lInv(0).SyncToken
            End If
            Return True
        End Function

        ''' <summary>A payment line of the amount applied to the transaction.</summary>
        Friend Shared Function PayLine(ByVal pAmt As Decimal, ByVal pTxnId As String, ByVal pTxnType As String) As Line
            ' Each payment line links exactly one transaction. pTxnType names its kind, such as
            ' "Invoice" or "CreditMemo".
            Return New Line With {.Amount = pAmt, .AmountSpecified = True, .LinkedTxn = {New LinkedTxn With {.TxnId = pTxnId, .TxnType = pTxnType}}}
        End Function

        ''' <summary>Changes the existing payment (Id, SyncToken) so that it also applies pAmt to the invoice pInvoiceId.</summary>
        Public Function ReceivePaymentModSub(ByRef pExistingId As String, Optional ByRef pExistingSyncToken As String = "", Optional p3 As String = "",
                Optional p4 As String = "", Optional p5 As String = "", Optional p6 As String = "", Optional p7 As String = "",
                Optional p8 As String = "", Optional p9 As Boolean = False, Optional ByRef pInvoiceId As String = "", Optional pAmt As String = "",
                Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            ' The existing payment is fetched by escaped Id so that its current lines are kept.
            Dim lL = Qry(Of Payment)("SELECT * FROM Payment WHERE Id = '" & Esc(pExistingId) & "'", pOutReason)
            If lL Is Nothing OrElse lL.Count = 0 Then
                If pOutReason = "" Then pOutReason = "Payment " & pExistingId & " not found"
                Return False
            End If
            Dim lP = lL(0)
            ' A caller-supplied SyncToken replaces the fetched one, so the change is checked
            ' against the caller's version.
            If NonBlank(pExistingSyncToken) IsNot Nothing Then lP.SyncToken = pExistingSyncToken
            ' A payment with no lines starts from an empty array. The new invoice link is appended
            ' after the existing ones, so earlier applications stay in place.
            Dim lLines = If(lP.Line, {}).ToList
            lLines.Add(PayLine(Amt(pAmt), pInvoiceId, "Invoice"))
            lP.Line = lLines.ToArray
            Dim lRet = Send(lP, "Update", pOutReason)
            If lRet Is Nothing Then Return False
            ' The updated payment goes to the program's ReceivePaymentRet, and its new SyncToken
            ' goes back to the caller for the next change.
            Global.TransImporterQO.qbCommonQBOV3.ReceivePaymentRet = lRet
            pExistingSyncToken = lRet.SyncToken
            Return True
        End Function
#End Region

    End Class

End Namespace
