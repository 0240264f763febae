' QBOAPIV3DT.QBCommonCL: the program's aQBCom. It shares QBAPIV3Cl's connection state and caches (it derives from it), and
' holds the readers (*QuerySub) that fill the caches, the program's collections and its *Ret fields.
Imports Intuit.Ipp.Data

Namespace Global.QBOAPIV3DT

    Public Class QBCommonCL
        Inherits QBAPIV3Cl

        ''' <summary>
        ''' Several names share a value, so ActiveOnly and eActiveOnly are interchangeable, as are
        ''' All, AllQB and AL. ActiveCond adds no Active condition for 0, matches both states for 1
        ''' and matches only inactive records for 2.
        ''' </summary>
        Public Enum ENActiveStatus
            ActiveOnly = 0
            eActiveOnly = 0
            All = 1
            AllQB = 1
            AL = 1
            InActiveOnly = 2
        End Enum

        ''' <summary>
        ''' NotSet and AU are both -4. ItemQuerySub treats any value other than 0, 1 or 2 as an
        ''' exact match, so the default of -4 compares the name with "=".
        ''' </summary>
        Public Enum ENMatchCriterion
            NotSet = -4
            AU = -4
            StartsWith = 0
            Contains = 1
            EndsWith = 2
        End Enum

        ''' <summary>
        ''' PaidCond reads these values after CInt of an Object, so callers may pass the number or
        ''' its numeric string. NotSet and All both give no Balance condition.
        ''' </summary>
        Public Enum enPaidStatus
            NotSet = 0
            All = 1
            psNotPaidOnly = 2
            psPaidOnly = 3
        End Enum

        ''' <summary>
        ''' Set by PaymentMethodQuerySub, which also assigns the same Collection object to
        ''' qbCommonQBOV3.PaymentMethodCollection, so both names refer to one list until it is read
        ''' again.
        ''' </summary>
        Public PaymentMethodCollection As Collection

        ''' <summary>
        ''' Copies any sequence into a Microsoft.VisualBasic.Collection in the same order. Items are
        ''' added without keys, so duplicates are kept; the Collection is indexed from 1, while the
        ''' source list is indexed from 0.
        ''' </summary>
        Private Shared Function ToCol(Of T)(ByVal pList As IEnumerable(Of T)) As Collection
            Dim lC As New Collection
            For Each lO In pList : lC.Add(lO) : Next
            Return lC
        End Function

        ''' <summary>" WHERE a AND b ..." of the non-blank conditions, "" when there is none.</summary>
        Private Shared Function Where(ParamArray pConds As String()) As String
            ' VB compares a Nothing string as equal to "", so both blank and Nothing conditions
            ' are dropped. Example: Where("A = '1'", "", "B = '2'") gives " WHERE A = '1' AND B =
            ' '2'", and Where("", "") gives "". The leading space lets callers append the result
            ' straight after the entity name.
            Dim lL = pConds.Where(Function(c) c <> "").ToList
            Return If(lL.Count = 0, "", " WHERE " & String.Join(" AND ", lL))
        End Function

        Private Shared Function Eq(ByVal pField As String, ByVal pValue As String) As String
            ' A blank or Nothing value means no condition. The value is trimmed and passed through
            ' Esc before quoting, so Eq("DocNumber", " 1001 ") gives "DocNumber = '" followed by
            ' Esc of "1001" and a closing quote.
            If If(pValue, "").Trim = "" Then Return ""
            Return pField & " = '" & Esc(pValue.Trim) & "'"
        End Function

        Private Shared Function DateCond(ByVal pField As String, ByVal pOp As String, ByVal pDate As Object) As String
            Dim lD As Date
            ' A Date is used as is. Anything else, Nothing included, goes as text to ToDate, and a
            ' failed parse means no condition rather than an error.
            If TypeOf pDate Is Date Then
                lD = CDate(pDate)
            ElseIf Not ToDate(CStr(If(pDate, "")), lD) Then
                Return ""
            End If
            ' An omitted Optional Date parameter holds Nothing, which is Date.MinValue, so
            ' CustomerQuerySub's default pFromDate and pToDate add no condition. The date is
            ' written as yyyy-MM-dd in invariant culture, so the query text does not depend on the
            ' machine's regional settings.
            If lD <= Date.MinValue Then Return ""
            Return pField & " " & pOp & " '" & lD.ToString("yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture) & "'"
        End Function

        Private Shared Function ActiveCond(ByVal pStatus As ENActiveStatus) As String
            ' All gives a condition naming both states rather than no condition, so inactive
            ' records are returned as well. ActiveOnly, and any value outside the enum, give ""
            ' and the query carries no Active filter.
            Select Case pStatus
                Case ENActiveStatus.All : Return "Active IN (true, false)"
                Case ENActiveStatus.InActiveOnly : Return "Active = false"
                Case Else : Return ""
            End Select
        End Function

        Private Shared Function PaidCond(ByVal pStatus As Object) As String
            ' Nothing or non-numeric input adds no condition. The value goes through CInt first,
            ' so 2 or "2" yields "Balance > '0'" (unpaid) and 3 yields "Balance = '0'" (paid).
            ' Zero, 1 or any other number yields "".
            If pStatus Is Nothing OrElse Not IsNumeric(pStatus) Then Return ""
            Select Case CType(CInt(pStatus), enPaidStatus)
                Case enPaidStatus.psNotPaidOnly : Return "Balance > '0'"
                Case enPaidStatus.psPaidOnly : Return "Balance = '0'"
                Case Else : Return ""
            End Select
        End Function

        ''' <summary>The customer's Id for a query filter ("" when the name is blank, Nothing when it is not found).</summary>
        Private Shared Function CustIdCond(ByVal pName As String, ByRef pOutReason As String) As String
            ' Callers rely on the three results meaning different things. "" means no customer
            ' filter, and a condition string filters by the customer's Id. Nothing means
            ' CustomerRef found no customer; callers then return False with whatever reason
            ' CustomerRef left in pOutReason.
            If If(pName, "").Trim = "" Then Return ""
            Dim lR = CustomerRef(pName, pOutReason)
            Return If(lR Is Nothing, Nothing, "CustomerRef = '" & Esc(lR.Value) & "'")
        End Function

        ''' <summary>Runs a transaction query (all pages), puts the hits in pCol and returns them; a query that finds nothing gives
        ''' an empty list with a reason.</summary>
        Private Shared Function TxnQuery(Of T)(ByVal pEntity As String, ByVal pWhere As String, ByVal pOrderBy As String, ByVal pPage As Integer,
                                               ByRef pCol As Collection, ByRef pOutReason As String) As List(Of T)
            ' Example: TxnQuery(Of Bill)("Bill", " WHERE DocNumber = '7'", "", 0, ...) runs
            ' "SELECT * FROM Bill WHERE DocNumber = '7'" with a page size of 500, since a page of
            ' 0 or less falls back to 500. pWhere must already begin with a space, as Where
            ' returns it; a non-blank order is appended as " ORDERBY " plus the trimmed text.
            Dim lSql = "SELECT * FROM " & pEntity & pWhere & If(If(pOrderBy, "").Trim <> "", " ORDERBY " & pOrderBy.Trim, "")
            Dim lL = Qry(Of T)(lSql, pOutReason, True, If(pPage > 0, pPage, 500))
            ' A Nothing result gives an empty list and leaves pCol and pOutReason as Qry left
            ' them, so callers can test Count without a null check. pCol is replaced only when the
            ' query returned a list, even an empty one.
            If lL Is Nothing Then Return New List(Of T)
            pCol = ToCol(lL)
            ' The where text is put into the reason, for example "No Bill found WHERE DocNumber =
            ' '7'", so the message shows which filter found nothing.
            If lL.Count = 0 Then pOutReason = "No " & pEntity & " found" & pWhere
            Return lL
        End Function

#Region "list readers"
        ''' <summary>Reads the accounts (only active ones when pActive is "true") into the account arrays and AccountCollection.</summary>
        Public Function AccountQuerySub(p1 As Object, Optional p2 As String = "", Optional p3 As String = "", Optional p4 As String = "",
                Optional pFields As String = "", Optional pIncludeRetElSupported As Boolean = False, Optional p7 As Boolean = False, Optional p8 As String = "",
                Optional p9 As Boolean = False, Optional p10 As String = "", Optional p11 As String = "", Optional pActive As String = "",
                Optional ByRef pOutReason As String = "") As Boolean
            ' Reset before the query so that a success leaves no earlier reason behind.
            pOutReason = ""
            ' Only the text "true", in any case through Upper, leaves the query unfiltered. Any
            ' other value, the default "" included, adds "Active IN (true, false)" so that
            ' inactive accounts are read as well.
            Dim lL = Qry(Of Account)("SELECT * FROM Account" & If(Upper(pActive) = "TRUE", "", " WHERE Active IN (true, false)"), pOutReason, True)
            If lL Is Nothing Then Return False
            ' The index, the collection and the five arrays are reset only after the query
            ' succeeded, so a failed read leaves the previous cache in place. Each account is then
            ' handed to AddToAccountArrayFromObj, and each array is passed to Fit with the final
            ' AccountNdx.
            AccountNdx = 0
            AccountCollection = New Collection
            AccountIDAR = Nothing : AccountNameAR = Nothing : AccountFNAR = Nothing : AccountNoAR = Nothing : AccountTypeAR = Nothing
            For Each lA In lL : AddToAccountArrayFromObj(lA) : Next
            Fit(AccountIDAR, AccountNdx) : Fit(AccountNameAR, AccountNdx) : Fit(AccountFNAR, AccountNdx) : Fit(AccountNoAR, AccountNdx) : Fit(AccountTypeAR, AccountNdx)
            Return True
        End Function

        ''' <summary>All customers (blank name and Id) into the customer arrays, CustomerCollection and pCustomerCollection; else the one
        ''' customer with that Id, full name or name into pCustomer and pListID.</summary>
        Public Function CustomerQuerySub(pName As String, Optional pTO4 As String = "", Optional ByRef pListID As String = "", Optional pFullName As String = "",
                Optional pJob1 As String = "", Optional pName2 As String = "", Optional pJob2 As String = "", Optional pTO48 As String = "", Optional pIterate As Boolean = False,
                Optional pMax As Integer = 500, Optional ByRef pCustomerCollection As Collection = Nothing, Optional p12 As Boolean = False,
                Optional p13 As String = "", Optional p14 As Boolean = False, Optional p15 As String = "", Optional p16 As String = "",
                Optional ByRef pCustomer As Customer = Nothing, Optional p18 As Boolean = False, Optional p19 As String = "", Optional p20 As String = "",
                Optional p21 As Boolean = False, Optional p22 As String = "", Optional pFromDate As Date = Nothing, Optional pToDate As Date = Nothing,
                Optional p25 As String = "", Optional p26 As Boolean = False, Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            ' The bulk branch runs only when both the name and pListID are blank. It filters by
            ' MetaData.LastUpdatedTime only for the dates given. It reads pages of pMax only when
            ' pIterate is set and pMax is positive; otherwise it reads pages of 1000.
            If If(pName, "").Trim = "" AndAlso If(pListID, "").Trim = "" Then
                Dim lL = Qry(Of Customer)("SELECT * FROM Customer" & Where(DateCond("MetaData.LastUpdatedTime", ">=", pFromDate), DateCond("MetaData.LastUpdatedTime", "<=", pToDate)),
                                          pOutReason, True, If(pIterate AndAlso pMax > 0, pMax, 1000))
                If lL Is Nothing Then Return False
                ' The customer bounds are checked for 10 more entries than were returned before
                ' each customer is cached.
                CheckCustomerBounds(True, lL.Count + 10)
                For Each lC In lL : CacheCustomer(lC) : Next
                pCustomerCollection = ToCol(lL)
                Return True
            End If
            ' Cleared first so that a failed single lookup leaves Nothing in pCustomer rather than
            ' the caller's old object.
            pCustomer = Nothing
            If If(pListID, "").Trim <> "" Then
                ' The Id is tried first. If it finds nothing, the names are tried in the order
                ' pFullName, pName, pName2, each against FullyQualifiedName and DisplayName
                ' through QryOne.
                Dim lL = Qry(Of Customer)("SELECT * FROM Customer" & Where(Eq("Id", pListID)), pOutReason)
                If lL IsNot Nothing AndAlso lL.Count > 0 Then pCustomer = lL(0)
            End If
            For Each lN In {pFullName, pName, pName2}
                ' The loop ends at the first hit. It also ends when the reason starts with "Query
                ' failed", so a failing query is not repeated for the remaining names; a plain
                ' not-found reason lets the next name be tried.
                If pCustomer IsNot Nothing OrElse pOutReason.StartsWith("Query failed") Then Exit For
                If If(lN, "").Trim <> "" Then pCustomer = QryOne(Of Customer)("Customer", {"FullyQualifiedName", "DisplayName"}, lN.Trim, pOutReason)
            Next
            If pCustomer Is Nothing Then Return False
            ' Cleared on success because an earlier Id or name miss may have set a reason. pListID
            ' then receives the found customer's Id, so a lookup by name also returns the Id.
            pOutReason = ""
            pListID = pCustomer.Id
            Return True
        End Function

        ''' <summary>All vendors (blank name) into the vendor arrays and pVendorCollection; else the vendor of that name into pVendorRet.</summary>
        Public Function VendorQuerySub(pTheName As String, Optional p2 As String = "", Optional p3 As String = "", Optional p4 As Object = Nothing,
                Optional ByRef pVendorCollection As Collection = Nothing, Optional p6 As Object = Nothing, Optional pIterate As Boolean = False,
                Optional pMax As Integer = 100, Optional p9 As String = "", Optional p10 As String = "", Optional p11 As String = "",
                Optional p12 As String = "", Optional ByRef pVendorRet As Vendor = Nothing, Optional p14 As String = "", Optional p15 As String = "",
                Optional p16 As Boolean = False, Optional p17 As Boolean = False, Optional p18 As String = "", Optional p19 As String = "",
                Optional p20 As Object = Nothing, Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            ' Same bulk or single split as CustomerQuerySub, but keyed by name only. The default
            ' pMax of 100 is used only when pIterate is set; otherwise pages of 1000 are read.
            If If(pTheName, "").Trim = "" Then
                Dim lL = Qry(Of Vendor)("SELECT * FROM Vendor", pOutReason, True, If(pIterate AndAlso pMax > 0, pMax, 1000))
                If lL Is Nothing Then Return False
                ' The vendor bounds are checked for 10 more entries than were returned before the
                ' vendors are appended.
                CheckVendorBounds(True, lL.Count + 10)
                For Each lV In lL : AddVendorToArray(lV) : Next
                pVendorCollection = ToCol(lL)
                Return True
            End If
            ' A named lookup compares the trimmed name with DisplayName only and does not touch
            ' the vendor arrays. Success means a vendor came back.
            pVendorRet = QryOne(Of Vendor)("Vendor", {"DisplayName"}, pTheName.Trim, pOutReason)
            Return pVendorRet IsNot Nothing
        End Function

        ''' <summary>All items (blank name and Id) into the item arrays and ItemCollection; else the item of that Id or name (by the match
        ''' criterion and active status) into pQBOItem/pQBOWd with its type, Id, price and cost. Found items are not cached here.</summary>
        Public Function ItemQuerySub(ByRef pName As String, Optional pActive As ENActiveStatus = CType(0, ENActiveStatus), Optional p3 As String = "",
                Optional p4 As String = "", Optional p5 As String = "", Optional p6 As String = "", Optional p7 As Integer = -9,
                Optional p8 As String = "", Optional p9 As Object = Nothing, Optional ByRef pThisItemListID As String = "", Optional p11 As Boolean = False,
                Optional p12 As Boolean = False, Optional pPage As Integer = 100, Optional p14 As String = "", Optional ByRef pQBOItem As Object = Nothing,
                Optional ByRef pQBOWd As Item = Nothing, Optional ByRef pQBOItemType As ItemTypeEnum = CType(-3, ItemTypeEnum), Optional p18 As Boolean = False,
                Optional p19 As String = "", Optional p20 As String = "", Optional ByRef pItemCollection As Object = Nothing, Optional p22 As Boolean = False,
                Optional p23 As String = "", Optional p24 As String = "", Optional pMatch As ENMatchCriterion = CType(-4, ENMatchCriterion),
                Optional p26 As Boolean = False, Optional p27 As Integer = -5, Optional ByRef pItemPriceStr As String = "", Optional ByRef pItemCostStr As String = "",
                Optional p30 As Object = Nothing, Optional p31 As Object = Nothing, Optional p32 As Object = Nothing, Optional p33 As Integer = -33,
                Optional p34 As Object = Nothing, Optional p35 As Object = Nothing, Optional p36 As Boolean = False, Optional p37 As Integer = 0,
                Optional p38 As Boolean = False, Optional p39 As Boolean = False, Optional p40 As String = "", Optional p41 As Boolean = False,
                Optional p42 As Boolean = False, Optional p43 As Boolean = False, Optional p44 As Object = Nothing, Optional p45 As Boolean = False,
                Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            ' The bulk branch applies pActive: the default 0 adds no Active condition, and 1
            ' includes inactive items. Each item is added under its FullyQualifiedName, and
            ' pItemCollection is then assigned the ItemCollection that those calls filled.
            If If(pName, "").Trim = "" AndAlso If(pThisItemListID, "").Trim = "" Then
                Dim lL = Qry(Of Item)("SELECT * FROM Item" & Where(ActiveCond(pActive)), pOutReason, True, 1000)
                If lL Is Nothing Then Return False
                CheckItemXBounds(True, lL.Count + 10)
                For Each lI In lL : AddItemToARandCollection(lI.FullyQualifiedName, lI, lI.Type, Nothing, -9999, False, Nothing, False, pOutReason) : Next
                pItemCollection = ItemCollection
                Return True
            End If
            Dim lHit As Item = Nothing
            If If(pThisItemListID, "").Trim <> "" Then
                ' The Id lookup carries the active condition too. If it finds nothing and a name
                ' is given, the name search runs next.
                Dim lL = Qry(Of Item)("SELECT * FROM Item" & Where(Eq("Id", pThisItemListID), ActiveCond(pActive)), pOutReason)
                If lL IsNot Nothing AndAlso lL.Count > 0 Then lHit = lL(0)
            End If
            If lHit Is Nothing AndAlso If(pName, "").Trim <> "" Then
                ' The trimmed name goes through Esc once and is then placed in the pattern.
                ' Example: pMatch = StartsWith and "Wid" give "FullyQualifiedName LIKE 'Wid%'"
                ' and, failing that, "Name LIKE 'Wid%'". Only the first row is kept, so several
                ' LIKE matches yield whichever comes first.
                Dim lV = Esc(pName.Trim)
                Dim lCond As String
                Select Case pMatch
                    Case ENMatchCriterion.StartsWith : lCond = " LIKE '" & lV & "%'"
                    Case ENMatchCriterion.Contains : lCond = " LIKE '%" & lV & "%'"
                    Case ENMatchCriterion.EndsWith : lCond = " LIKE '%" & lV & "'"
                    Case Else : lCond = " = '" & lV & "'"
                End Select
                For Each lF In {"FullyQualifiedName", "Name"}
                    ' The third argument is False here, while the list reads pass True. A Nothing
                    ' result ends the search with the reason Qry gave, and a non-empty result
                    ' takes its first row.
                    Dim lL = Qry(Of Item)("SELECT * FROM Item" & Where(lF & lCond, ActiveCond(pActive)), pOutReason, False)
                    If lL Is Nothing Then Exit For
                    If lL.Count > 0 Then lHit = lL(0) : Exit For
                Next
            End If
            If lHit Is Nothing Then
                ' A reason already set by a failed query is kept. Only a plain miss gets the
                ' not-found text, which joins the name and the Id with no separator between them.
                If pOutReason = "" Then pOutReason = "Item " & pName & pThisItemListID & " not found in QuickBooks"
                Return False
            End If
            ' Both outputs receive the same Item object. Price and cost are formatted in invariant
            ' culture, so a unit price of 12.5 becomes "12.5" whatever the regional settings.
            pQBOItem = lHit
            pQBOWd = lHit
            pQBOItemType = lHit.Type
            pThisItemListID = lHit.Id
            pItemPriceStr = lHit.UnitPrice.ToString(Globalization.CultureInfo.InvariantCulture)
            pItemCostStr = lHit.PurchaseCost.ToString(Globalization.CultureInfo.InvariantCulture)
            Return True
        End Function

        ''' <summary>All classes into pClassCollection and the class arrays.</summary>
        Public Function ClassQuerySub(ByRef pClassCollection As Collection, Optional p2 As String = "", Optional p3 As String = "", Optional p4 As String = "",
                Optional p5 As String = "", Optional p6 As Object = Nothing, Optional p7 As Object = Nothing, Optional p8 As Object = Nothing,
                Optional p9 As String = "", Optional p10 As Object = Nothing, Optional ByRef pClassFNAR As String() = Nothing,
                Optional ByRef pClassNameAR As String() = Nothing, Optional p13 As String = "") As Boolean
            ' The query's reason is kept in a local and never returned, so callers see only True
            ' or False.
            Dim lR As String = ""
            Dim lL = Qry(Of [Class])("SELECT * FROM Class", lR, True)
            If lL Is Nothing Then Return False
            ' Index and arrays are reset only after a successful query. CacheClass fills them, and
            ' Fit is called with the final ClassNdx before two of the arrays are handed back
            ' through pClassFNAR and pClassNameAR.
            ClassNdx = 0
            ClassFNAR = Nothing : ClassNameAR = Nothing : ClassIDAR = Nothing
            For Each lC In lL : CacheClass(lC) : Next
            Fit(ClassFNAR, ClassNdx) : Fit(ClassNameAR, ClassNdx) : Fit(ClassIDAR, ClassNdx)
            pClassCollection = ToCol(lL)
            pClassFNAR = ClassFNAR
            pClassNameAR = ClassNameAR
            Return True
        End Function

        ''' <summary>The company: country, tax and custom field settings, and the program's CompanyRet (parsed by the program).</summary>
        Public Function CompanyQuerySub(p1 As Object, Optional p2 As Object = Nothing, Optional p3 As String = "", Optional p4 As Object = Nothing,
                Optional p5 As Object = Nothing, Optional p6 As Object = Nothing, Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            ' Settings are read first, and a failure there returns before the Company query, so
            ' CompanyRet keeps its previous value.
            If Not ReadCompanySettings(pOutReason) Then Return False
            Dim lL = Qry(Of Company)("SELECT * FROM Company", pOutReason)
            If lL Is Nothing OrElse lL.Count = 0 Then Return False
            ' The first Company row is stored before parsing, and ParseCompanyRet is given that
            ' stored object. QBCountry is copied to a local that is passed along. The method
            ' returns True once the row is stored, whatever the parse does.
            Global.TransImporterQO.qbCommonQBOV3.CompanyRet = lL(0)
            Dim lCountry = QBCountry
            Global.TransImporterQO.qbCommonQBOV3.ParseCompanyRet(Global.TransImporterQO.qbCommonQBOV3.CompanyRet, lCountry, pOutReason)
            Return True
        End Function

        ''' <summary>The home currency (and, with multicurrency on, the company's other currencies) into the caller's arrays, which get one
        ''' slot more than there are currencies.</summary>
        Public Function CurrencyQuerySub(pO As String, Optional pSOR As String = "", Optional ByRef pDR As String() = Nothing, Optional ByRef pCurrencyNameAR As String() = Nothing,
                Optional ByRef pCurrencyCodeAR As String() = Nothing, Optional ByRef pCurrencyDecPlacesIntAR As Short() = Nothing, Optional ByRef pCurrencySymbolAR As String() = Nothing,
                Optional p8 As Object = Nothing, Optional p9 As Object = Nothing, Optional ByRef pCurrencyXRateAR As Double() = Nothing, Optional p11 As Object = Nothing,
                Optional p12 As Object = Nothing, Optional p13 As Object = Nothing, Optional p14 As Object = Nothing, Optional p15 As Object = Nothing,
                Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            ' Only the first Preferences row is used. Without one the method fails before any
            ' array is touched.
            Dim lPrefs = Qry(Of Preferences)("SELECT * FROM Preferences", pOutReason)
            If lPrefs Is Nothing OrElse lPrefs.Count = 0 Then Return False
            Dim lCp = lPrefs(0).CurrencyPrefs
            ' The home currency always takes slot 0. When the preferences give none, or an empty
            ' value, "USD" is used.
            Dim lCodes As New List(Of String) From {If(lCp IsNot Nothing AndAlso lCp.HomeCurrency IsNot Nothing AndAlso lCp.HomeCurrency.Value <> "", lCp.HomeCurrency.Value, "USD")}
            Dim lNames As New Dictionary(Of String, String)
            ' Other currencies are read only when multicurrency is on. Blank codes and codes
            ' already listed, the home one included, are skipped. A failed Currency query still
            ' leaves the home currency in the list.
            If lCp IsNot Nothing AndAlso lCp.MultiCurrencyEnabled Then
                Dim lL = Qry(Of Currency)("SELECT * FROM Currency", pOutReason, True)
                If lL IsNot Nothing Then
                    For Each lC In lL.Where(Function(c) c.Code <> "" AndAlso Not lCodes.Contains(c.Code))
                        lCodes.Add(lC.Code)
                        lNames(lC.Code) = lC.Name
                    Next
                End If
            End If
            ' Example: home "CAD" plus "USD" gives lN = 2 and arrays of three slots, with CAD at
            ' 0, USD at 1 and slot 2 left at its default.
            Dim lN = lCodes.Count
            ReDim pCurrencyNameAR(lN), pCurrencyCodeAR(lN), pCurrencyDecPlacesIntAR(lN), pCurrencySymbolAR(lN), pCurrencyXRateAR(lN), pDR(lN)
            For i = 0 To lN - 1
                Dim lCode = lCodes(i)
                ' Scans every specific culture and takes the first region whose ISO currency
                ' symbol equals the code. A code that no region uses falls back to the code itself
                ' for the symbol, and also for the name when the Currency list gave none.
                Dim lRegion = Globalization.CultureInfo.GetCultures(Globalization.CultureTypes.SpecificCultures).
                    Select(Function(c) New Globalization.RegionInfo(c.Name)).FirstOrDefault(Function(r) r.ISOCurrencySymbol = lCode)
                pCurrencyCodeAR(i) = lCode
                pCurrencyNameAR(i) = If(lNames.ContainsKey(lCode) AndAlso lNames(lCode) <> "", lNames(lCode), If(lRegion Is Nothing, lCode, lRegion.CurrencyEnglishName))
                pCurrencySymbolAR(i) = If(lRegion Is Nothing, lCode, lRegion.CurrencySymbol)
                ' Decimal places are 0 only for JPY and KRW, and 2 for every other code.
                pCurrencyDecPlacesIntAR(i) = CShort(If(lCode = "JPY" OrElse lCode = "KRW", 0, 2))
                ' The home currency's rate is 1; no exchange rates are read, so the others are taken at 1 too.
                pCurrencyXRateAR(i) = 1
                pDR(i) = lCode
            Next
            Return True
        End Function

        ''' <summary>
        ''' Wraps LoadTaxCodes, which fills the tax code data; this method only passes on its result
        ''' and its reason.
        ''' </summary>
        Public Function SalesTaxCodeQuerySub(ByRef pOutReason As String, Optional p2 As String = "", Optional p3 As Object = Nothing, Optional p4 As Object = Nothing,
                Optional p5 As Object = Nothing, Optional p6 As Object = Nothing, Optional p7 As String = "", Optional p8 As String = "",
                Optional ByRef pOutReason9 As String = "") As Boolean
            Dim lR As String = ""
            ' The reason from LoadTaxCodes is copied into both reason parameters, so callers
            ' reading either one see the same text.
            Dim lOk = LoadTaxCodes(lR)
            pOutReason = lR
            pOutReason9 = lR
            Return lOk
        End Function

        ''' <summary>
        ''' Reads every term into pTermsCollection.
        ''' </summary>
        Public Function TermsQuerySub(ByRef pTermsCollection As Collection, Optional p2 As String = "", Optional p3 As String = "", Optional p4 As String = "",
                Optional p5 As Object = Nothing, Optional p6 As String = "", Optional p7 As String = "", Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            ' Inactive terms are included. The collection is replaced only when the query returns
            ' a list.
            Dim lL = Qry(Of Term)("SELECT * FROM Term WHERE Active IN (true, false)", pOutReason, True)
            If lL Is Nothing Then Return False
            pTermsCollection = ToCol(lL)
            Return True
        End Function

        ''' <summary>All payment methods into this object's and the program's PaymentMethodCollection.</summary>
        Public Function PaymentMethodQuerySub(p1 As String, Optional p2 As String = "", Optional p3 As String = "", Optional p4 As String = "",
                Optional p5 As String = "") As Boolean
            Dim lR As String = ""
            ' The reason is kept in a local and dropped. On failure both collections keep their
            ' previous contents.
            Dim lL = Qry(Of PaymentMethod)("SELECT * FROM PaymentMethod", lR, True)
            If lL Is Nothing Then Return False
            PaymentMethodCollection = ToCol(lL)
            Global.TransImporterQO.qbCommonQBOV3.PaymentMethodCollection = PaymentMethodCollection
            Return True
        End Function

        ''' <summary>Finds which list (Vendor, Customer or Employee) holds the name: the entity, its type, its prefix letter and Id.</summary>
        Public Function EntityQuerySub(pName As String, Optional p2 As String = "", Optional p3 As String = "", Optional ByRef pEntityObj As Object = Nothing,
                Optional p5 As Object = Nothing, Optional ByRef pTypeNameStr As String = "", Optional ByRef pTypePreFix As String = "", Optional ByRef pOutID As String = "",
                Optional p9 As Boolean = False, Optional p10 As Boolean = False, Optional p11 As String = "", Optional ByRef pErrCount As Integer = 0,
                Optional p13 As Object = Nothing, Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            ' A blank name fails at once with a reason and runs no query.
            If If(pName, "").Trim = "" Then pOutReason = "Name is blank" : Return False
            Dim lR As String = ""
            ' Lists are searched in the fixed order Vendor, Customer, Employee, and the first
            ' match wins. A name found in more than one list therefore resolves to the earliest in
            ' that order.
            For Each lType In {"Vendor", "Customer", "Employee"}
                Dim lE As Object
                Select Case lType
                    Case "Vendor" : lE = QryOne(Of Vendor)(lType, {"DisplayName"}, pName.Trim, lR)
                    Case "Customer" : lE = QryOne(Of Customer)(lType, {"FullyQualifiedName", "DisplayName"}, pName.Trim, lR)
                    Case Else : lE = QryOne(Of Employee)(lType, {"DisplayName"}, pName.Trim, lR)
                End Select
                ' A failed query or the not-connected reason stops the search, adds one to
                ' pErrCount and returns that reason. A plain miss moves on to the next list.
                If lR.StartsWith("Query failed") OrElse lR = NotConnectedCon Then
                    pErrCount += 1
                    pOutReason = lR
                    Return False
                End If
                If lE IsNot Nothing Then
                    pEntityObj = lE
                    pTypeNameStr = lType
                    ' The prefix is the first letter of the list name: "V", "C" or "E". The Id is
                    ' read late-bound from the Object.
                    pTypePreFix = lType.Substring(0, 1)
                    pOutID = CStr(lE.Id)
                    Return True
                End If
            Next
            pOutReason = "Name " & pName & " is not a vendor, customer or employee"
            Return False
        End Function
#End Region

#Region "transaction readers"
        ''' <summary>Invoices by customer, number, date range and paid status into pCol; the first one also into the program's InvoiceRet.</summary>
        Public Function InvoiceQuerySub(pCustName As String, Optional pInvNoStr As String = "", Optional p3 As Boolean = False, Optional p4 As String = "",
                Optional p5 As String = "", Optional p6 As Boolean = False, Optional pDaysBack As String = "", Optional pToDate As String = "",
                Optional p9 As String = "", Optional p10 As String = "", Optional p11 As String = "", Optional p12 As String = "",
                Optional p13 As String = "", Optional p14 As Object = Nothing, Optional p15 As Boolean = False, Optional pPage As Integer = 500,
                Optional p17 As Object = Nothing, Optional p18 As String = "", Optional p19 As Boolean = False, Optional p20 As Boolean = False,
                Optional ByRef pCol As Collection = Nothing, Optional p22 As Boolean = False, Optional pPaid As Object = Nothing, Optional p24 As Object = Nothing,
                Optional p25 As String = "", Optional p26 As String = "", Optional p27 As Object = Nothing, Optional p28 As Object = Nothing,
                Optional pOrderBy As String = "", Optional p30 As Boolean = False, Optional p31 As String = "", Optional p32 As Boolean = False,
                Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            ' An unknown customer name ends here with CustomerRef's reason. A blank name adds no
            ' customer filter.
            Dim lCust = CustIdCond(pCustName, pOutReason)
            If lCust Is Nothing Then Return False
            Dim lFrom As Object = pDaysBack
            ' A numeric pDaysBack counts days before today with the sign ignored, so "30" and
            ' "-30" both start 30 days back. Other text is passed on as a date for DateCond to
            ' parse. Blank or unparsable text adds no lower bound.
            If IsNumeric(pDaysBack) Then lFrom = Today.AddDays(-Math.Abs(CDbl(pDaysBack)))
            Dim lL = TxnQuery(Of Invoice)("Invoice", Where(lCust, Eq("DocNumber", pInvNoStr), DateCond("TxnDate", ">=", lFrom), DateCond("TxnDate", "<=", pToDate),
                                          PaidCond(pPaid)), pOrderBy, pPage, pCol, pOutReason)
            If lL.Count = 0 Then Return False
            ' Only the first invoice in the query's order goes to InvoiceRet. pOrderBy, when
            ' given, decides which one that is, while pCol holds every hit.
            Global.TransImporterQO.qbCommonQBOV3.InvoiceRet = lL(0)
            Return True
        End Function

        ''' <summary>
        ''' Reads sales receipts by customer, number and date range into pSalesReceiptCollection,
        ''' and stores the first one in the program's SalesReceiptRet. The reason is returned
        ''' through pErrString.
        ''' </summary>
        Public Function SalesReceiptQuerySub(pCustName As String, Optional pNo As String = "", Optional p3 As Boolean = False, Optional p4 As String = "",
                Optional p5 As String = "", Optional p6 As Boolean = False, Optional pFromDate As String = "", Optional pToDate As String = "",
                Optional p9 As String = "", Optional p10 As String = "", Optional p11 As String = "", Optional p12 As String = "",
                Optional p13 As String = "", Optional p14 As Boolean = False, Optional p15 As Object = Nothing, Optional p16 As String = "",
                Optional ByRef pSalesReceiptCollection As Collection = Nothing, Optional p18 As Object = Nothing, Optional ByRef pErrString As String = "") As Boolean
            pErrString = ""
            ' Same filters as InvoiceQuerySub, except that pFromDate is taken directly as a date,
            ' no paid status applies and no order is given. pErrString is reset first and then
            ' serves as the reason.
            Dim lCust = CustIdCond(pCustName, pErrString)
            If lCust Is Nothing Then Return False
            Dim lL = TxnQuery(Of SalesReceipt)("SalesReceipt", Where(lCust, Eq("DocNumber", pNo), DateCond("TxnDate", ">=", pFromDate), DateCond("TxnDate", "<=", pToDate)),
                                               "", 500, pSalesReceiptCollection, pErrString)
            If lL.Count = 0 Then Return False
            Global.TransImporterQO.qbCommonQBOV3.SalesReceiptRet = lL(0)
            Return True
        End Function

        ''' <summary>
        ''' Reads bills by vendor, number and paid status, with a default page of 200, and stores
        ''' the first one in the program's BillRet.
        ''' </summary>
        Public Function BillQuerySub(pVendor As String, Optional pNo As String = "", Optional p3 As String = "", Optional p4 As String = "",
                Optional p5 As String = "", Optional p6 As String = "", Optional p7 As String = "", Optional p8 As String = "",
                Optional p9 As String = "", Optional p10 As String = "", Optional p11 As String = "", Optional p12 As Boolean = False,
                Optional p13 As Boolean = False, Optional p14 As Object = Nothing, Optional p15 As Boolean = False, Optional p16 As Boolean = False,
                Optional pPage As Integer = 200, Optional pPaid As Object = Nothing, Optional p19 As Object = Nothing, Optional p20 As Object = Nothing,
                Optional p21 As Object = Nothing, Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            ' An unknown vendor name ends here with VendorRef's reason. Nothing is passed as the
            ' collection, so only BillRet receives a result.
            Dim lV = VendIdCond(pVendor, pOutReason)
            If lV Is Nothing Then Return False
            Dim lL = TxnQuery(Of Bill)("Bill", Where(lV, Eq("DocNumber", pNo), PaidCond(pPaid)), "", pPage, Nothing, pOutReason)
            If lL.Count = 0 Then Return False
            Global.TransImporterQO.qbCommonQBOV3.BillRet = lL(0)
            Return True
        End Function

        ''' <summary>
        ''' Reads vendor credits by vendor and number, and stores the first one in the program's
        ''' VendorCreditRet.
        ''' </summary>
        Public Function VendorCreditQuerySub(pVendor As String, Optional pNo As String = "", Optional p3 As String = "", Optional p4 As String = "",
                Optional p5 As String = "", Optional p6 As String = "", Optional p7 As String = "", Optional p8 As String = "",
                Optional p9 As String = "", Optional p10 As String = "", Optional p11 As String = "", Optional p12 As Boolean = False,
                Optional p13 As Boolean = False, Optional p14 As Object = Nothing, Optional p15 As Boolean = False, Optional p16 As Boolean = False,
                Optional pPage As Integer = 200, Optional pAll As Object = Nothing, Optional p19 As Object = Nothing, Optional pOutReason As String = "") As Boolean
            Dim lV = VendIdCond(pVendor, pOutReason)
            If lV Is Nothing Then Return False
            ' Uses the same vendor and number filters as BillQuerySub but without a paid status.
            Dim lL = TxnQuery(Of VendorCredit)("VendorCredit", Where(lV, Eq("DocNumber", pNo)), "", pPage, Nothing, pOutReason)
            If lL.Count = 0 Then Return False
            Global.TransImporterQO.qbCommonQBOV3.VendorCreditRet = lL(0)
            Return True
        End Function

        ''' <summary>
        ''' Vendor counterpart of CustIdCond, with the same three outcomes: "" for a blank name,
        ''' Nothing when VendorRef finds no vendor, and otherwise a VendorRef condition on the
        ''' vendor's Id.
        ''' </summary>
        Private Shared Function VendIdCond(ByVal pName As String, ByRef pOutReason As String) As String
            If If(pName, "").Trim = "" Then Return ""
            Dim lR = VendorRef(pName, pOutReason)
            Return If(lR Is Nothing, Nothing, "VendorRef = '" & Esc(lR.Value) & "'")
        End Function

        ''' <summary>The purchase order with the number pNo (of the vendor pVendor when given) into pOutObj.</summary>
        Public Function PurchaseOrderQuerySub(pVendor As String, Optional p2 As String = "", Optional pNo As String = "", Optional p4 As String = "",
                Optional p5 As String = "", Optional p6 As String = "", Optional p7 As String = "", Optional p8 As String = "",
                Optional p9 As String = "", Optional p10 As String = "", Optional p11 As String = "", Optional p12 As Boolean = False,
                Optional p13 As Boolean = False, Optional p14 As String = "", Optional p15 As String = "", Optional p16 As String = "",
                Optional p17 As String = "", Optional p18 As Object = Nothing, Optional p19 As Boolean = False, Optional p20 As Boolean = False,
                Optional p21 As Object = Nothing, Optional p22 As Boolean = False, Optional p23 As String = "", Optional p24 As String = "",
                Optional p25 As Object = Nothing, Optional ByRef pOutObj As Object = Nothing, Optional p27 As String = "", Optional p28 As String = "",
                Optional p29 As Boolean = False, Optional pPage As Integer = 500, Optional p31 As Object = Nothing, Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            ' With a blank vendor and a blank pNo the where text is empty, so the first purchase
            ' order the query returns is taken.
            Dim lV = VendIdCond(pVendor, pOutReason)
            If lV Is Nothing Then Return False
            Dim lL = TxnQuery(Of PurchaseOrder)("PurchaseOrder", Where(lV, Eq("DocNumber", pNo)), "", pPage, Nothing, pOutReason)
            If lL.Count = 0 Then Return False
            pOutObj = lL(0)
            Return True
        End Function

        ''' <summary>Payments of the customer with the Id or reference number pRef into pCol; the first into pRet.</summary>
        Public Function ReceivePaymentQuerySub(pTheName As String, Optional ByRef pRef As String = "", Optional p3 As String = "", Optional p4 As String = "",
                Optional p5 As String = "", Optional p6 As String = "", Optional p7 As String = "", Optional ByRef pCol As Collection = Nothing,
                Optional p9 As Boolean = False, Optional p10 As Object = Nothing, Optional p11 As String = "", Optional p12 As String = "",
                Optional p13 As String = "", Optional p14 As String = "", Optional ByRef pRet As Payment = Nothing, Optional pTCount As Integer = -3,
                Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            ' Customer filter as in InvoiceQuerySub: blank adds no filter, and an unknown name
            ' ends here.
            Dim lCust = CustIdCond(pTheName, pOutReason)
            If lCust Is Nothing Then Return False
            Dim lL As New List(Of Payment)
            ' A blank pRef gives one pass with only the customer filter. Otherwise pRef is tried
            ' first as the Id and then as PaymentRefNum. Results are ordered by TxnDate, so pRet
            ' is the first payment in date order.
            For Each lF In If(If(pRef, "").Trim = "", {""}, {"Id", "PaymentRefNum"})
                lL = TxnQuery(Of Payment)("Payment", Where(lCust, If(lF = "", "", Eq(lF, pRef))), "TxnDate", 500, pCol, pOutReason)
                ' The loop stops on a hit or on a failed query. A miss on Id lets PaymentRefNum be
                ' tried, and pCol holds the list from the last pass that returned one.
                If lL.Count > 0 OrElse pOutReason.StartsWith("Query failed") Then Exit For
            Next
            If lL.Count = 0 Then Return False
            ' Cleared because a miss on Id may have set a "No Payment found" reason before the
            ' PaymentRefNum pass succeeded.
            pOutReason = ""
            pRet = lL(0)
            Return True
        End Function
#End Region

    End Class

End Namespace
