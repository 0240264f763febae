' QBOAPIV3DT.QBAPIV3Cl: the senders of list entities (customers, vendors, employees, items, accounts, classes, departments,
' tax rates), which add them to the service and to the caches at once, and the shared builders of purchase orders and journal entries.
Imports Intuit.Ipp.Data

Namespace Global.QBOAPIV3DT

    Partial Public Class QBAPIV3Cl

#Region "list entity senders"
        ''' <summary>Splits "Parent:Child" into the parent's full name and the child's own name ("" parent when there is none).</summary>
        Friend Shared Function SplitParent(ByVal pFullName As String, ByRef pOutName As String) As String
            ' A Nothing name is treated as empty, and the whole name is trimmed before it is
            ' split, so spaces around the outer name never become part of either piece.
            Dim lS = If(pFullName, "").Trim
            ' The last colon is the one used, so a deep name splits at its innermost level:
            ' "A:B:C" gives the parent "A:B" and the child "C", and that parent can be split again
            ' by a recursive caller.
            Dim lP = lS.LastIndexOf(":"c)
            ' With no colon the whole trimmed name is the child's own name. A trailing colon, as
            ' in "A:", leaves the child empty, which the class and department senders reject as a
            ' blank name.
            pOutName = If(lP < 0, lS, lS.Substring(lP + 1).Trim)
            ' The parent part is trimmed as well. An empty result tells every caller in this file
            ' to skip the parent handling and add a top-level record.
            Return If(lP < 0, "", lS.Substring(0, lP).Trim)
        End Function

        ''' <summary>Adds the customer (a "Parent:Job" display name becomes a job of the parent, which is added when missing),
        ''' caches it and sets the program's CustomerRet and ListID.</summary>
        Friend Shared Function SendCustomer(ByVal pCust As Customer, ByRef pOutReason As String) As Customer
            ' For "Smith:Kitchen" the split gives lParent "Smith" and lName "Kitchen"; for "Smith"
            ' it gives lParent "" and lName "Smith".
            Dim lName As String = ""
            Dim lParent = SplitParent(pCust.DisplayName, lName)
            If lParent <> "" Then
                Dim lPC As Customer = Nothing
                ' The parent is looked up by its full name. Either a negative index or no customer
                ' object in lPC counts as not found, and the lookup may leave a not-found message
                ' in pOutReason.
                If GetCustomerNdx(lParent, True, False, "", True, "", "", lPC, "", "", False, "", False, pOutReason) < 0 OrElse lPC Is Nothing Then
                    ' The lookup's not-found message is cleared so that it does not stay in the
                    ' result when adding the parent succeeds.
                    pOutReason = ""
                    ' This is a recursive add, and the parent name may itself contain colons.
                    ' "A:B:C" adds "A:B", which in turn adds "A" when missing, so the chain is
                    ' built from the top down.
                    lPC = SendCustomer(New Customer With {.DisplayName = lParent}, pOutReason)
                    ' When the parent cannot be added, pCust is returned to the caller untouched,
                    ' and the parent's failure reason is left in pOutReason.
                    If lPC Is Nothing Then Return Nothing
                End If
                ' Only the customer's own name is sent. The parent is conveyed by ParentRef and
                ' Job, not by the colon in the display name.
                pCust.DisplayName = lName
                ' The reference carries the parent's Id and the full qualified name the service
                ' holds, not the name as typed.
                pCust.ParentRef = Ref(lPC.Id, lPC.FullyQualifiedName)
                pCust.Job = True : pCust.JobSpecified = True
            End If
            ' CompanyName defaults to the display name only for top-level customers; jobs keep it
            ' unset. Only Nothing is tested, so an explicit empty string is kept as it is.
            If pCust.CompanyName Is Nothing AndAlso Not pCust.Job Then pCust.CompanyName = pCust.DisplayName
            ' Send returns the saved entity from the service. Nothing means failure, with the
            ' reason left in pOutReason, and then nothing is cached.
            Dim lRet = Send(pCust, "Add", pOutReason)
            If lRet Is Nothing Then Return Nothing
            ' The cache index of the new customer becomes ThisCustomerNdx for the code that
            ' follows.
            ThisCustomerNdx = CacheCustomer(lRet)
            Global.TransImporterQO.qbCommonQBOV3.CustomerRet = lRet
            Global.TransImporterQO.qbCommonQBOV3.ListID = lRet.Id
            ' The service's SyncToken is stored as EditSequence. Every successful add in this
            ' region overwrites ListID and EditSequence, whatever the entity type, so they always
            ' describe the most recent add.
            Global.TransImporterQO.qbCommonQBOV3.EditSequence = lRet.SyncToken
            Return lRet
        End Function

        Friend Shared Function SendVendor(ByVal pVend As Vendor, ByRef pOutReason As String) As Vendor
            ' Vendors are not split on colons, so a colon stays inside the display name.
            ' CompanyName defaults to the display name when it is Nothing.
            If pVend.CompanyName Is Nothing Then pVend.CompanyName = pVend.DisplayName
            Dim lRet = Send(pVend, "Add", pOutReason)
            If lRet Is Nothing Then Return Nothing
            ' The vendor is cached only after the service accepted it, so the cache holds the
            ' returned Id and SyncToken.
            AddVendorToArray(lRet)
            Global.TransImporterQO.qbCommonQBOV3.VendorRet = lRet
            Global.TransImporterQO.qbCommonQBOV3.ListID = lRet.Id
            Global.TransImporterQO.qbCommonQBOV3.EditSequence = lRet.SyncToken
            Return lRet
        End Function

        Friend Shared Function SendEmployee(ByVal pEmp As Employee, ByRef pOutReason As String) As Employee
            ' Employees get no defaults filled in and no parent handling before they are sent.
            Dim lRet = Send(pEmp, "Add", pOutReason)
            If lRet Is Nothing Then Return Nothing
            ' The new employee is added to the employee cache only when the employee name array
            ' already exists.
            If EmployeeNameAR IsNot Nothing Then AddEmployeeToAR(lRet)
            Global.TransImporterQO.qbCommonQBOV3.EmployeeRet = lRet
            Global.TransImporterQO.qbCommonQBOV3.ListID = lRet.Id
            Global.TransImporterQO.qbCommonQBOV3.EditSequence = lRet.SyncToken
            Return lRet
        End Function

        ''' <summary>Adds the account ("Parent:Child" becomes a sub-account of the parent, which must exist) and caches it.</summary>
        Friend Shared Function SendAccount(ByVal pAcc As Account, ByRef pOutReason As String) As Account
            Dim lName As String = ""
            Dim lParent = SplitParent(pAcc.Name, lName)
            If lParent <> "" Then
                Dim lId As String = ""
                ' Unlike customers, classes and departments, a missing parent account is not
                ' created. The method returns Nothing and keeps the lookup's reason, while lId
                ' receives the parent's Id when it is found.
                If GetAccountNdx(lParent, False, "", True, "", CType(-3, AccountTypeEnum), False, CType(0, AccountTypeEnum), True, lId, "", Nothing, "true",
                                 False, False, False, False, False, pOutReason) < 0 Then Return Nothing
                pAcc.Name = lName
                ' The parent reference uses the parent name exactly as it appears in the account
                ' name.
                pAcc.ParentRef = Ref(lId, lParent)
                pAcc.SubAccount = True : pAcc.SubAccountSpecified = True
            End If
            ' AccountTypeSpecified is set unconditionally, so the AccountType value is always
            ' sent, even when it holds the enum's default.
            pAcc.AccountTypeSpecified = True
            Dim lRet = Send(pAcc, "Add", pOutReason)
            ' The returned account is cached only on success; a failed send returns Nothing and
            ' leaves the cache unchanged.
            If lRet IsNot Nothing Then AddToAccountArrayFromObj(lRet)
            Return lRet
        End Function

        ''' <summary>Adds the item ("Parent:Child" becomes a sub-item of the parent, which must exist) and caches it with ItemCollection.</summary>
        Friend Shared Function SendItem(ByVal pItem As Item, ByRef pOutReason As String) As Item
            Dim lName As String = ""
            Dim lParent = SplitParent(pItem.Name, lName)
            If lParent <> "" Then
                Dim lP As Item = Nothing
                ' The parent item must already exist, and lP receives it. A negative index or a
                ' Nothing item ends the add with the lookup's reason.
                If GetThisItemNdx(lParent, -4, "", True, Nothing, lP, Nothing, False, Nothing, False, False, True, "", -9, "", "", "", 0, False, False, False, "",
                                  True, "", Nothing, pOutReason) < 0 OrElse lP Is Nothing Then Return Nothing
                pItem.Name = lName
                ' As with customers, the parent reference uses the service's full qualified name
                ' of the parent item.
                pItem.ParentRef = Ref(lP.Id, lP.FullyQualifiedName)
                pItem.SubItem = True : pItem.SubItemSpecified = True
            End If
            ' TypeSpecified makes the item type be sent even when it is the enum's default value.
            pItem.TypeSpecified = True
            Dim lRet = Send(pItem, "Add", pOutReason)
            ' The item is cached under the full qualified name returned by the service, which
            ' includes the parent path, for example "Tools:Saw".
            If lRet IsNot Nothing Then AddItemToARandCollection(lRet.FullyQualifiedName, lRet, lRet.Type, Nothing, -9999, False, Nothing, False, pOutReason)
            Return lRet
        End Function

        ''' <summary>A reference to the named account (Id from the account cache or the service); Nothing for a blank name.</summary>
        Friend Shared Function AccountRef(ByVal pName As String, Optional ByRef pOutReason As String = "") As ReferenceType
            ' A blank or Nothing name gives no reference, so builders leave the account field
            ' empty instead of failing.
            If If(pName, "").Trim = "" Then Return Nothing
            Dim lId As String = ""
            Dim lR As String = ""
            ' The lookup writes into the local lR, so its message is appended to the caller's
            ' pOutReason rather than replacing earlier text.
            If GetAccountNdx(pName, False, "", True, "", CType(-3, AccountTypeEnum), False, CType(0, AccountTypeEnum), True, lId, "", Nothing, "true",
                             False, False, False, False, False, lR) < 0 Then
                pOutReason &= lR
                ' An account that is not found still yields a reference, with the name only and no
                ' Id. The caller goes on, and the reason is appended to pOutReason.
                Return Ref(Nothing, pName.Trim)
            End If
            ' The name in the reference comes from the account cache, at the position Find gives
            ' for lId, so the reference carries the cached full name rather than the name as
            ' typed.
            Return Ref(lId, AccountFNAR(Find(lId, AccountNdx, AccountIDAR)))
        End Function

        ''' <summary>
        ''' Of all its parameters, only pName and pOutReason are read; every other argument is
        ''' accepted and ignored.
        ''' </summary>
        Public Shared Function QBAPICustomerAddSub(ByVal pName As String, Optional p2 As String = "", Optional p3 As Object = Nothing, Optional p4 As Object = Nothing,
                Optional p5 As Object = Nothing, Optional p6 As Object = Nothing, Optional p7 As String = "", Optional p8 As String = "",
                Optional p9 As Object = Nothing, Optional p10 As Object = Nothing, Optional p11 As Object = Nothing, Optional p12 As Object = Nothing,
                Optional p13 As Object = Nothing, Optional p14 As Object = Nothing, Optional p15 As Object = Nothing, Optional p16 As Object = Nothing,
                Optional p17 As Object = Nothing, Optional p18 As Object = Nothing, Optional p19 As Object = Nothing, Optional p20 As Object = Nothing,
                Optional p21 As Object = Nothing, Optional p22 As Object = Nothing, Optional p23 As Object = Nothing, Optional p24 As Object = Nothing,
                Optional p25 As String = "", Optional p26 As Object = Nothing, Optional p27 As Boolean = False, Optional p28 As Boolean = False,
                Optional p29 As Object = Nothing, Optional p30 As Object = Nothing, Optional p31 As Object = Nothing, Optional p32 As Object = Nothing,
                Optional p33 As Object = Nothing, Optional p34 As Object = Nothing, Optional p35 As Object = Nothing, Optional p36 As String = "",
                Optional p37 As String = "", Optional p38 As String = "", Optional p39 As String = "", Optional p40 As Object = Nothing,
                Optional p41 As String = "", Optional p42 As String = "", Optional p43 As Boolean = False, Optional p44 As Boolean = False,
                Optional p45 As Boolean = False, Optional p46 As String = "", Optional p47 As String = "", Optional p48 As String = "",
                Optional p49 As Integer = 9, Optional p50 As Integer = -11, Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            ' A blank name fails before any call to the service is made.
            If If(pName, "").Trim = "" Then pOutReason = "Customer name is blank" : Return False
            ' A "Parent:Job" name becomes a job of the parent in SendCustomer, and the parent is
            ' added first when it is missing.
            Return SendCustomer(New Customer With {.DisplayName = pName.Trim}, pOutReason) IsNot Nothing
        End Function

        ''' <summary>
        ''' Of all its parameters, only pName and pOutReason are read; every other argument is
        ''' accepted and ignored.
        ''' </summary>
        Public Shared Function QBAPIVendorAddSub(ByVal pName As String, Optional p2 As String = "", Optional p3 As Object = Nothing, Optional p4 As Object = Nothing,
                Optional p5 As Object = Nothing, Optional p6 As String = "", Optional p7 As String = "", Optional p8 As String = "",
                Optional p9 As Object = Nothing, Optional p10 As Object = Nothing, Optional p11 As Object = Nothing, Optional p12 As Object = Nothing,
                Optional p13 As Object = Nothing, Optional p14 As Object = Nothing, Optional p15 As Object = Nothing, Optional p16 As Object = Nothing,
                Optional p17 As Object = Nothing, Optional p18 As Object = Nothing, Optional p19 As Object = Nothing, Optional p20 As Object = Nothing,
                Optional p21 As Object = Nothing, Optional p22 As Object = Nothing, Optional p23 As Object = Nothing, Optional p24 As Object = Nothing,
                Optional p25 As Object = Nothing, Optional p26 As Object = Nothing, Optional p27 As Boolean = False, Optional p28 As Boolean = False,
                Optional p29 As Object = Nothing, Optional p30 As Object = Nothing, Optional p31 As Object = Nothing, Optional p32 As Object = Nothing,
                Optional p33 As Object = Nothing, Optional p34 As Object = Nothing, Optional p35 As Object = Nothing, Optional p36 As String = "",
                Optional p37 As Object = Nothing, Optional p38 As String = "", Optional p39 As String = "", Optional p40 As String = "",
                Optional p41 As Object = Nothing, Optional p42 As Object = Nothing, Optional p43 As Object = Nothing, Optional p44 As Boolean = False,
                Optional p45 As Boolean = False, Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            If If(pName, "").Trim = "" Then pOutReason = "Vendor name is blank" : Return False
            ' The result is True only when the service returned the saved vendor.
            Return SendVendor(New Vendor With {.DisplayName = pName.Trim}, pOutReason) IsNot Nothing
        End Function

        ''' <summary>Adds the class ("Parent:Child" becomes a sub-class; a missing parent is added first) and caches it.</summary>
        Public Shared Function QBAPIClassAddSub(ByVal pName As String, Optional p2 As String = "", Optional p3 As String = "", Optional p4 As String = "",
                                                Optional p5 As String = "", Optional ByRef pOutClass As Object = Nothing, Optional p7 As String = "",
                                                Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            Dim lName As String = ""
            Dim lParent = SplitParent(pName, lName)
            ' A blank name and a name ending in a colon, such as "A:", both leave lName empty and
            ' are rejected here.
            If lName = "" Then pOutReason = "Class name is blank" : Return False
            Dim lC As New [Class] With {.Name = lName}
            If lParent <> "" Then
                ' A first lookup checks whether the parent class is already known.
                Dim lP = GetClassNdx(lParent, "", True, pOutReason)
                ' A missing parent is added recursively, so "A:B:C" first ensures "A:B", which
                ' first ensures "A". A failure anywhere up the chain stops the add and returns
                ' False.
                If lP < 0 AndAlso Not QBAPIClassAddSub(lParent, "", "", "", "", Nothing, "", pOutReason) Then Return False
                ' The index is looked up again, because the first lookup was negative when the
                ' parent had to be added.
                lP = GetClassNdx(lParent, "", False, pOutReason)
                ' The parent's Id and full name are read from the class cache arrays at the same
                ' index.
                lC.ParentRef = Ref(ClassIDAR(lP), ClassFNAR(lP))
                lC.SubClass = True : lC.SubClassSpecified = True
            End If
            Dim lRet = Send(lC, "Add", pOutReason)
            If lRet Is Nothing Then Return False
            ' The new class is cached, and its index becomes ThisClassNdx; the saved class is also
            ' returned to the caller through pOutClass.
            ThisClassNdx = CacheClass(lRet)
            pOutClass = lRet
            Return True
        End Function

        ''' <summary>Adds the department (location), "Parent:Child" as a sub-department, caches it and returns it in pOutDepartment.</summary>
        Public Shared Function QBAPIDepartmentAddSub(ByVal pName As String, Optional pParent As String = "", Optional ByRef p3 As String = "", Optional p4 As String = "",
                                                     Optional ByRef pOutDepartment As Department = Nothing, Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            Dim lName As String = ""
            Dim lParent = SplitParent(pName, lName)
            ' A non-blank pParent overrides the parent part of pName, but the child name still
            ' comes from pName. For example, "East:Store" with pParent "West" adds "Store" under
            ' "West".
            If If(pParent, "") <> "" Then lParent = pParent
            If lName = "" Then pOutReason = "Department name is blank" : Return False
            Dim lD As New Department With {.Name = lName}
            If lParent <> "" Then
                Dim lP = GetDepartmentNdx(lParent, "", False, False, pOutReason)
                ' The recursive add passes p3 along, so a parent's failure text reaches the
                ' caller's p3 as well.
                If lP < 0 AndAlso Not QBAPIDepartmentAddSub(lParent, "", p3, "", Nothing, pOutReason) Then Return False
                lP = GetDepartmentNdx(lParent, "", False, False, pOutReason)
                lD.ParentRef = Ref(DepartmentIDAR(lP), DepartmentNameAR(lP))
                lD.SubDepartment = True : lD.SubDepartmentSpecified = True
            End If
            Dim lRet = Send(lD, "Add", pOutReason)
            If lRet Is Nothing Then
                ' On failure the reason is copied into p3 as well as being left in pOutReason.
                p3 = pOutReason
                Return False
            End If
            ThisDepartmentNdx = CacheDepartment(lRet)
            pOutDepartment = lRet
            Return True
        End Function

        ''' <summary>Adds a tax rate of the rate value in p2 (with a tax code of the same name) for the agency whose Id is in p8, returns the new rate and its Id.</summary>
        Public Shared Function QBAPITaxRateAddSub(ByVal pName As String, Optional ByRef p2 As String = "", Optional ByRef pOutMsg As String = "",
                                                  Optional ByRef pOutErr As String = "", Optional pDesc As String = "", Optional ByRef pOutTaxRate As TaxRate = Nothing,
                                                  Optional ByRef pOutNewID As String = "", Optional p8 As String = "", Optional p9 As Boolean = False,
                                                  Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            pOutTaxRate = Nothing
            If If(pName, "").Trim = "" Then pOutReason = "Tax rate name is blank" : Return False
            ' Without a service context, nothing is attempted and the not-connected text is
            ' returned as the reason.
            If Ctx() Is Nothing Then pOutReason = NotConnectedCon : Return False
            Try
                ' One tax code and exactly one rate detail are both named after the trimmed pName.
                ' The rate value is parsed from p2 by Amt, and a blank p8 sends no agency Id.
                Dim lTs As New TaxService With {.TaxCode = pName.Trim,
                    .TaxRateDetails = {New TaxRateDetails With {.TaxRateName = pName.Trim, .TaxAgencyId = NonBlank(p8), .RateValue = Amt(p2), .RateValueSpecified = True}}}
                ' The global tax service creates the tax code and its rate in a single call.
                Dim lRet = New Intuit.Ipp.GlobalTaxService.GlobalTaxService(Ctx()).AddTaxCode(lTs)
                ' Since exactly one detail was sent, the first returned detail holds the new
                ' rate's Id.
                pOutNewID = lRet.TaxRateDetails(0).TaxRateId
                ' The full TaxRate entity is queried back by its Id, with the Id escaped inside
                ' the quoted literal.
                Dim lL = Qry(Of TaxRate)("SELECT * FROM TaxRate WHERE Id = '" & Esc(pOutNewID) & "'", pOutReason)
                If lL IsNot Nothing AndAlso lL.Count > 0 Then pOutTaxRate = lL(0)
                ' The description is set only on the returned object; no further call in this
                ' method sends it to the service.
                If pOutTaxRate IsNot Nothing AndAlso pDesc <> "" Then pOutTaxRate.Description = pDesc
                pOutMsg = "Tax rate " & pName & " added"
                ' The result is True only when the rate was read back. The message is set before
                ' this test, so it is filled in even when the method returns False.
                Return pOutTaxRate IsNot Nothing
            Catch ex As Exception
                ' Any exception from building, adding or querying is reported in both pOutReason
                ' and pOutErr.
                pOutReason = ErrText(ex)
                pOutErr = pOutReason
                Return False
            End Try
        End Function
#End Region

#Region "transaction builders"
        ''' <summary>Builds the purchase order header (vendor, date, number, memo, addresses, dates, AP account, terms) into pOutPO and the
        ''' program's PurchaseOrderAdd; the program adds the lines and sends it.</summary>
        Public Shared Function QBAPIPurchaseOrderAddSub(ByRef pOutPO As PurchaseOrder, Optional p2 As Object = Nothing, Optional ByRef pVendor As String = "",
                Optional ByRef pDate As String = "", Optional pRefNo As String = "", Optional p6 As Boolean = False, Optional pMemo As String = "",
                Optional pVendorMsg As String = "", Optional ByRef pBAddrAR As String() = Nothing, Optional ByRef pSAddrAR As String() = Nothing,
                Optional p11 As Object = Nothing, Optional ByRef pDueDateStr As String = "", Optional p13 As Object = Nothing,
                Optional ByRef pShipDateStr As String = "", Optional pForceBillShipDates As Boolean = False, Optional pForceShipDatesR As Boolean = False,
                Optional pAccnt As String = "", Optional p18 As String = "", Optional p19 As Boolean = False, Optional p20 As Object = Nothing,
                Optional p21 As Boolean = False, Optional p22 As Object = Nothing, Optional p23 As Object = Nothing, Optional pTerms As String = "",
                Optional p25 As Object = Nothing, Optional p26 As Object = Nothing, Optional p27 As Object = Nothing, Optional p28 As Integer = 0,
                Optional p29 As Boolean = False, Optional p30 As Object = Nothing, Optional p31 As Object = Nothing, Optional p32 As Object = Nothing,
                Optional p33 As Object = Nothing, Optional p34 As Object = Nothing, Optional p35 As Boolean = False, Optional p36 As Object = Nothing,
                Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            Dim lPO As New PurchaseOrder
            lPO.VendorRef = VendorRef(pVendor, pOutReason)
            ' An unknown vendor ends the build with the lookup's reason, and nothing is stored in
            ' pOutPO or PurchaseOrderAdd.
            If lPO.VendorRef Is Nothing Then Return False
            Dim lD As Date
            ' A date that does not parse leaves TxnDate unspecified, so it is not sent.
            If ToDate(pDate, lD) Then lPO.TxnDate = lD : lPO.TxnDateSpecified = True
            If ToDate(pDueDateStr, lD) Then lPO.DueDate = lD : lPO.DueDateSpecified = True
            lPO.DocNumber = NonBlank(pRefNo)
            ' The memo and the vendor message are joined with a space and trimmed. "Rush" with ""
            ' gives "Rush", and two blanks give Nothing.
            lPO.PrivateNote = NonBlank(Trim(pMemo & " " & pVendorMsg))
            lPO.VendorAddr = Addr(pBAddrAR)
            lPO.ShipAddr = Addr(pSAddrAR)
            ' The AP account does not stop the build: a blank name gives no reference, and an
            ' unknown name gives a name-only reference with its reason appended.
            lPO.APAccountRef = AccountRef(pAccnt, pOutReason)
            ' The terms reference carries only the name and no Id.
            If NonBlank(pTerms) IsNot Nothing Then lPO.SalesTermRef = Ref(Nothing, pTerms.Trim)
            pOutPO = lPO
            ' The same object is published program-wide, so the caller can add lines to it before
            ' sending.
            Global.TransImporterQO.qbCommonQBOV3.PurchaseOrderAdd = lPO
            Return True
        End Function

        ''' <summary>A reference to the vendor (Id from the vendor cache or the service); Nothing with the reason when not found.</summary>
        Friend Shared Function VendorRef(ByVal pName As String, ByRef pOutReason As String) As ReferenceType
            ' A negative index means the vendor was not found, and the lookup leaves the reason in
            ' pOutReason.
            Dim lI = GetVendorNdx(pName, True, True, "", "", Nothing, "", "", pOutReason)
            If lI < 0 Then Return Nothing
            ' The Id and the name come from the vendor cache arrays at the same index.
            Return Ref(VendorIDAR(lI), VendorNameAR(lI))
        End Function

        ''' <summary>A reference to the customer (Id from the customer cache or the service); Nothing with the reason when not found.</summary>
        Friend Shared Function CustomerRef(ByVal pName As String, ByRef pOutReason As String) As ReferenceType
            ' No customer object is requested from this lookup; only the cache index is used.
            Dim lI = GetCustomerNdx(pName, True, False, "", True, "", "", Nothing, "", "", False, "", False, pOutReason)
            If lI < 0 Then Return Nothing
            ' The customer reference uses the cached full name, so a job reads "Parent:Job".
            Return Ref(CustomerIDAR(lI), CustomerFNAR(lI))
        End Function

        ''' <summary>Creates the journal entry in pOutJE when it is Nothing (only the first call for a slot creates it) and sets its date and note.</summary>
        Public Shared Function QBAPIJournalEntryAddSub(ByRef pOutJE As JournalEntry, ByVal pDate As String, Optional p3 As Object = Nothing, Optional p4 As Object = Nothing,
                                                       Optional p5 As Object = Nothing, Optional p6 As Object = Nothing, Optional pPrivateNote As String = "",
                                                       Optional p8 As Object = Nothing, Optional p9 As Object = Nothing, Optional p10 As Object = Nothing,
                                                       Optional p11 As Object = Nothing, Optional p12 As Boolean = False, Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            ' An existing entry is reused. Later calls overwrite the date and the note only when
            ' they are given, and never touch lines already present.
            If pOutJE Is Nothing Then pOutJE = New JournalEntry
            Dim lD As Date
            If ToDate(pDate, lD) Then pOutJE.TxnDate = lD : pOutJE.TxnDateSpecified = True
            ' A blank note leaves any earlier note in place.
            If NonBlank(pPrivateNote) IsNot Nothing Then pOutJE.PrivateNote = pPrivateNote
            Return True
        End Function

        ''' <summary>A journal entry line of the amount, posting type and account (name, or a ReferenceType).</summary>
        Friend Shared Function JELine(ByVal pAmt As Decimal, ByVal pPosting As PostingTypeEnum, ByVal pAccount As Object, ByVal pDesc As String,
                                      ByRef pOutReason As String) As Line
            ' A ReferenceType is used directly. Any other value is turned into a string and looked
            ' up as an account name, and Nothing becomes "", which gives no reference.
            Dim lAcc = TryCast(pAccount, ReferenceType)
            If lAcc Is Nothing Then lAcc = AccountRef(CStr(If(pAccount, "")), pOutReason)
            ' Math.Abs keeps the amount non-negative, and the direction is carried by the posting
            ' type alone. An amount of -50 posted as a credit becomes a credit line of 50.
            Return New Line With {.Amount = Math.Abs(pAmt), .AmountSpecified = True, .Description = NonBlank(pDesc),
                .DetailType = LineDetailTypeEnum.JournalEntryLineDetail, .DetailTypeSpecified = True,
                .AnyIntuitObject = New JournalEntryLineDetail With {.PostingType = pPosting, .PostingTypeSpecified = True, .AccountRef = lAcc}}
        End Function

        Public Shared Function QBAPIJournalEntryLineAddSub(ByVal pJE As JournalEntry, Optional ByRef pAlLines As List(Of Line) = Nothing, Optional pAmt As String = "",
                Optional pPosting As PostingTypeEnum = CType(0, PostingTypeEnum), Optional pAccount As Object = Nothing, Optional p6 As Object = Nothing,
                Optional p7 As Object = Nothing, Optional p8 As Object = Nothing, Optional p9 As Object = Nothing, Optional p10 As Object = Nothing,
                Optional p11 As Object = Nothing, Optional p12 As Object = Nothing, Optional p13 As Object = Nothing, Optional p14 As Object = Nothing,
                Optional p15 As Object = Nothing, Optional p16 As Object = Nothing, Optional p17 As Object = Nothing, Optional p18 As Object = Nothing,
                Optional pDesc As String = "", Optional p20 As Boolean = False, Optional p21 As Boolean = False, Optional p22 As Boolean = False,
                Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            ' The list is created on first use and handed back ByRef, so repeated calls add to the
            ' same list.
            If pAlLines Is Nothing Then pAlLines = New List(Of Line)
            ' pJE is not read here; the line goes only into pAlLines. The amount text is parsed by
            ' Amt.
            pAlLines.Add(JELine(Amt(pAmt), pPosting, pAccount, pDesc, pOutReason))
            ' The result is True even when the account lookup appended a not-found reason.
            Return True
        End Function

        ''' <summary>Appends an account based expense line (account by Id or name, amount, billable from "Y"/"N").</summary>
        Public Shared Function QBAPIAccountBasedExpenseLineAdd(ByRef pLines As List(Of Line), ByVal pAmt As String, ByVal pAccntName As String, Optional ByVal pAccntID As String = "",
                Optional p5 As Object = Nothing, Optional p6 As Object = Nothing, Optional p7 As Object = Nothing, Optional p8 As Object = Nothing, Optional p9 As Object = Nothing,
                Optional pDesc As String = "", Optional p11 As String = "", Optional p12 As String = "", Optional p13 As String = "", Optional p14 As Object = Nothing,
                Optional p15 As String = "", Optional p16 As Boolean = False, Optional pBillable As String = "", Optional p18 As Boolean = False,
                Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            ' As with journal lines, the list is created on first use and returned ByRef to the
            ' caller.
            If pLines Is Nothing Then pLines = New List(Of Line)
            ' A non-blank Id builds the reference directly, with no lookup; otherwise the account
            ' is found by name through AccountRef.
            Dim lAcc = If(NonBlank(pAccntID) IsNot Nothing, Ref(pAccntID, pAccntName), AccountRef(pAccntName, pOutReason))
            ' Any billable text starting with "Y" after Upper, such as "yes", is Billable.
            ' Everything else, blank included, is NotBillable, and the status is always sent.
            Dim lDet As New AccountBasedExpenseLineDetail With {.AccountRef = lAcc, .BillableStatusSpecified = True,
                .BillableStatus = If(Upper(pBillable).StartsWith("Y"), BillableStatusEnum.Billable, BillableStatusEnum.NotBillable)}
            ' Unlike JELine, the amount keeps its sign here, because no Math.Abs is applied.
            pLines.Add(New Line With {.Amount = Amt(pAmt), .AmountSpecified = True, .Description = NonBlank(pDesc),
                .DetailType = LineDetailTypeEnum.AccountBasedExpenseLineDetail, .DetailTypeSpecified = True, .AnyIntuitObject = lDet})
            Return True
        End Function
#End Region

    End Class

End Namespace
