' QBOAPIV3DT.QBAPIV3Cl: the shared list caches (parallel 0-based arrays with a count, a current index and, for customers,
' items and accounts, a 1-based Collection of the service objects) and the code that fills and grows them.
Imports Intuit.Ipp.Data

Namespace Global.QBOAPIV3DT

    Partial Public Class QBAPIV3Cl

        ''' <summary>
        ''' Position i+1 holds the Customer whose fields sit at index i of the customer arrays;
        ''' ColPut writes and ColGet reads with that one-place offset because Collection is 1-based.
        ''' </summary>
        Public Shared CustomerCollection As New Collection
        ''' <summary>
        ''' Count of used customer slots: Find searches indices 0 to CustomerNdx-1 and Slot hands
        ''' out CustomerNdx as the next free one, so an entry written at or past it is not seen by
        ''' lookups.
        ''' </summary>
        Public Shared CustomerNdx As Integer
        Public Shared ThisCustomerNdx As Integer = -1
        ''' <summary>
        ''' Each array starts with one element (UBound 0) until CheckCustomerBounds resets or grows
        ''' it; all six are kept the same length so one index addresses one customer.
        ''' </summary>
        Public Shared CustomerNameAR(0), CustomerFNAR(0), CustomerIDAR(0), CustomerSyncTokenAR(0), CustomerAccntNoAR(0), CustomerTermsAR(0) As String
        Public Shared CustFld4CustAR(0) As String
        ''' <summary>
        ''' Number of CustFld4CustAR entries that GetCustomFldNdx searches.
        ''' </summary>
        Public Shared cf4Cndx As Integer

        ''' <summary>
        ''' Used-slot count for the vendor arrays, kept like CustomerNdx; vendors have no collection
        ''' of service objects.
        ''' </summary>
        Public Shared VendorNdx As Integer
        Public Shared ThisVendorNdx As Integer = -1
        Public Shared VendorNameAR(0), VendorIDAR(0), VendorSyncTokenAR(0), VendorAccntNoAR(0), VendorCurrencyNameAR(0) As String

        Public Shared ItemCollection As New Collection
        ''' <summary>
        ''' Used-slot count for the item arrays; PutItem advances it itself instead of going through
        ''' Slot.
        ''' </summary>
        Public Shared ItemXndx As Integer
        ''' <summary>
        ''' Set by PutItem to the slot it last wrote; GetThisItemNdx reads it after caching an item
        ''' fetched from the service.
        ''' </summary>
        Public Shared ThisItemNdx As Integer = -1
        Public Shared ItemXFNAR(0), ItemXNameAR(0), ItemXIDAR(0), ItemXDescAR(0), ItemXDescPurchAR(0), ItemXMPNAR(0), ItemXPriceAR(0), ItemXCostAR(0),
                      ItemXTaxCodeAR(0), ItemXAccntIncomeAR(0), ItemXTypeStrAR(0) As String
        ''' <summary>
        ''' Holds the enum type; ItemXTypeStrAR holds the text form that PutItem builds from it.
        ''' </summary>
        Public Shared ItemXTypeAR(0) As ItemTypeEnum

        Public Shared AccountCollection As New Collection
        Public Shared AccountNdx As Integer
        Public Shared ThisAccntNdx As Integer = -1
        Public Shared AccountIDAR(0), AccountNameAR(0), AccountFNAR(0), AccountNoAR(0) As String
        ''' <summary>
        ''' GetAccountNdx filters matches on these types when a type is asked for.
        ''' </summary>
        Public Shared AccountTypeAR(0) As AccountTypeEnum

        Public Shared ClassNdx As Integer
        Public Shared ThisClassNdx As Integer = -1
        Public Shared ClassFNAR(0), ClassNameAR(0), ClassIDAR(0) As String

        ''' <summary>
        ''' -1 marks the department list as not loaded; GetDepartmentNdx loads it on first use and
        ''' counts from 0.
        ''' </summary>
        Public Shared DepartmentNdx As Integer = -1
        Public Shared ThisDepartmentNdx As Integer = -1
        Public Shared DepartmentIDAR(0), DepartmentNameAR(0) As String

        Public Shared EmployeeNdx As Integer
        Public Shared ThisEmployeeNdx As Integer = -1
        ''' <summary>Stay Nothing until employees are loaded (callers test EmployeeNameAR Is Nothing).</summary>
        Public Shared EmployeeNameAR(), EmployeeIDAR(), EmployeeAcctNoAR() As String

        ''' <summary>
        ''' -1 marks tax codes as not loaded; LoadTaxCodes replaces it with the loaded count.
        ''' </summary>
        Public Shared TaxCodeNdx As Integer = -1
        Public Shared ThisTaxCodeNdx As Integer = -1
        Public Shared TaxCodeIDAR(0), TaxCodeNameAR(0) As String

        ''' <summary>
        ''' -1 only becomes 0 on first use; tax rates are never loaded as a whole list, just added
        ''' one at a time.
        ''' </summary>
        Public Shared TaxRateNdx As Integer = -1
        Public Shared ThisTaxRateNdx As Integer = -1
        Public Shared TaxRateIDAR(0), TaxRateNameAR(0) As String

#Region "array helpers"
        ''' <summary>Makes the array hold index pNdx at least.</summary>
        Friend Shared Sub Fit(Of T)(ByRef pAR As T(), ByVal pNdx As Integer)
            ' Array.Resize keeps existing entries and creates the array when it is Nothing; arrays
            ' never shrink. Example: UBound 4 and pNdx 7 give length 8 (UBound 7), while UBound 9
            ' with pNdx 7 is left as it is.
            If pAR Is Nothing OrElse UBound(pAR) < pNdx Then Array.Resize(pAR, pNdx + 1)
        End Sub

        ''' <summary>First index below pCount whose entry in one of the arrays equals the text, ignoring case; -1 if none.</summary>
        Friend Shared Function Find(ByVal pText As String, ByVal pCount As Integer, ParamArray pARs As String()()) As Integer
            ' The search text and each entry both pass through Upper, and the comparison is done
            ' on those converted forms.
            Dim lT = Upper(pText)
            ' A blank search text returns -1 at once, so blank Ids or names never match blank
            ' entries.
            If lT = "" Then Return -1
            ' Indices form the outer loop, so the lowest matching index wins whichever array
            ' matched; a full-name match at index 5 loses to a name match at index 2.
            For i = 0 To pCount - 1
                For Each lAR In pARs
                    ' Arrays that are Nothing or shorter than pCount are skipped rather than
                    ' indexed.
                    If lAR IsNot Nothing AndAlso i <= UBound(lAR) AndAlso Upper(lAR(i)) = lT Then Return i
                Next
            Next
            Return -1
        End Function

        ''' <summary>The index of the entry whose Id is pId, else the next free one (pCount grows by one).</summary>
        Friend Shared Function Slot(ByVal pId As String, ByRef pCount As Integer, ByVal pIDAR As String()) As Integer
            ' A blank or unknown Id always takes a new slot, so objects without an Id are appended
            ' on every call.
            Dim lI = Find(pId, pCount, pIDAR)
            If lI >= 0 Then Return lI
            ' Example: with pCount 3 a new Id gets index 3 and the count becomes 4. Slot does not
            ' resize anything; each caller fits its arrays before writing.
            pCount += 1
            Return pCount - 1
        End Function

        ''' <summary>Puts the object at 1-based position pPos, keeping the collection parallel to the arrays.</summary>
        Friend Shared Sub ColPut(ByRef pCol As Collection, ByVal pPos As Integer, ByVal pObj As Object)
            If pCol Is Nothing Then pCol = New Collection
            ' Pads with Nothing so the object lands exactly at pPos. Example: Count 2 and pPos 5
            ' add Nothing at positions 3 and 4, then the object at 5.
            While pCol.Count < pPos - 1 : pCol.Add(Nothing) : End While
            If pCol.Count >= pPos Then
                ' For an existing position the object is inserted before pPos, pushing the old one
                ' to pPos+1, which is then removed; later positions do not shift.
                pCol.Add(pObj, , pPos)
                pCol.Remove(pPos + 1)
            Else
                pCol.Add(pObj)
            End If
        End Sub

        Friend Shared Function ColGet(ByVal pCol As Collection, ByVal pPos As Integer) As Object
            ' A missing collection or a position outside 1..Count gives Nothing instead of
            ' throwing.
            If pCol Is Nothing OrElse pPos < 1 OrElse pPos > pCol.Count Then Return Nothing
            Return pCol(pPos)
        End Function

        Private Shared Function RefName(ByVal pRef As ReferenceType) As String
            If pRef Is Nothing Then Return ""
            ' Prefers the reference's name, then its Value, else an empty string.
            Return If(pRef.name, If(pRef.Value, ""))
        End Function
#End Region

#Region "customers"
        ''' <summary>Keeps free slots past CustomerNdx; a reset starts empty arrays of pSize and a new collection.</summary>
        Public Shared Sub CheckCustomerBounds(ByVal pReset As Boolean, Optional ByVal pSize As Integer = 500, Optional ByVal pGrowBy As Integer = 100,
                                              Optional ByVal p4 As Integer = -33, Optional ByVal p5 As Boolean = False, Optional ByVal p6 As Boolean = False,
                                              Optional ByRef pOutReason As String = "")
            ' The grow target is at least 10 slots past the current count, whatever pGrowBy says.
            Dim lTo As Integer = CustomerNdx + Math.Max(pGrowBy, 10)
            If pReset Then
                CustomerNdx = 0
                CustomerCollection = New Collection
                CustomerNameAR = Nothing : CustomerFNAR = Nothing : CustomerIDAR = Nothing
                CustomerSyncTokenAR = Nothing : CustomerAccntNoAR = Nothing : CustomerTermsAR = Nothing
                ' A reset sizes the arrays to pSize but never below UBound 2.
                lTo = Math.Max(pSize, 2)
            ElseIf CustomerFNAR IsNot Nothing AndAlso UBound(CustomerFNAR) > CustomerNdx + 1 Then
                Return
            End If
            Fit(CustomerNameAR, lTo) : Fit(CustomerFNAR, lTo) : Fit(CustomerIDAR, lTo)
            Fit(CustomerSyncTokenAR, lTo) : Fit(CustomerAccntNoAR, lTo) : Fit(CustomerTermsAR, lTo)
            If CustomerCollection Is Nothing Then CustomerCollection = New Collection
        End Sub

        ''' <summary>Writes the customer into slot pNdx (and the collection); CustomerNdx is left to the caller.</summary>
        Public Shared Function AddCustomerToARFromRet(ByVal pCustomer As Customer, ByVal pNdx As Integer, Optional p3 As Boolean = False, Optional p4 As Object = Nothing,
                                                      Optional pAddToCollection As Boolean = True, Optional p6 As String = "", Optional p7 As Boolean = False,
                                                      Optional p8 As Integer = -5, Optional ByRef pOutReason As String = "") As Boolean
            If pCustomer Is Nothing OrElse pNdx < 0 Then
                pOutReason = "No customer to cache"
                Return False
            End If
            ' First makes room past CustomerNdx, then the next Fits make room past pNdx itself,
            ' because the caller may pass a slot beyond the current count.
            CheckCustomerBounds(False)
            Dim lTo = pNdx + 2
            Fit(CustomerNameAR, lTo) : Fit(CustomerFNAR, lTo) : Fit(CustomerIDAR, lTo)
            Fit(CustomerSyncTokenAR, lTo) : Fit(CustomerAccntNoAR, lTo) : Fit(CustomerTermsAR, lTo)
            With pCustomer
                CustomerNameAR(pNdx) = If(.DisplayName, "")
                ' The full name falls back to the display name just stored, so a full-name search
                ' also finds customers returned without one.
                CustomerFNAR(pNdx) = If(.FullyQualifiedName, CustomerNameAR(pNdx))
                CustomerIDAR(pNdx) = If(.Id, "")
                CustomerSyncTokenAR(pNdx) = If(.SyncToken, "")
                CustomerAccntNoAR(pNdx) = If(.AcctNum, "")
                CustomerTermsAR(pNdx) = RefName(.SalesTermRef)
            End With
            ' Passing pAddToCollection False leaves that collection position empty or holding an
            ' earlier object, and GetCustomerNdx then gives whatever ColGet finds there.
            If pAddToCollection Then ColPut(CustomerCollection, pNdx + 1, pCustomer)
            Return True
        End Function

        ''' <summary>Caches the customer in place when its Id is cached, else appends it; returns its index.</summary>
        Friend Shared Function CacheCustomer(ByVal pCustomer As Customer) As Integer
            ' Slot advances CustomerNdx for a new Id before the write, which is what makes the
            ' entry visible to later Find calls.
            Dim lI = Slot(pCustomer.Id, CustomerNdx, CustomerIDAR)
            AddCustomerToARFromRet(pCustomer, lI)
            Return lI
        End Function

        ''' <summary>Index of the customer by Id, full name or name; on a miss with pQueryQB the service is asked and the hit cached.</summary>
        Public Shared Function GetCustomerNdx(ByVal pName As String, Optional pQueryQB As Boolean = False, Optional p3 As Boolean = False, Optional pListID As String = "",
                                              Optional p5 As Boolean = True, Optional ByRef pOutListID As String = "", Optional ByRef pOutEditSequence As String = "",
                                              Optional ByRef pOutCustomer As Customer = Nothing, Optional p9 As String = "", Optional p10 As String = "",
                                              Optional p11 As Boolean = False, Optional p12 As String = "", Optional p13 As Boolean = False,
                                              Optional ByRef pOutReason As String = "") As Integer
            pOutReason = ""
            ' A blank pListID makes Find return -1 at once, so the search falls through to the
            ' names.
            Dim lI = Find(pListID, CustomerNdx, CustomerIDAR)
            If lI < 0 Then lI = Find(pName, CustomerNdx, CustomerFNAR, CustomerNameAR)
            If lI < 0 AndAlso pQueryQB AndAlso If(pName, "").Trim <> "" Then
                ' A hit is cached through CacheCustomer, so a repeat lookup of the same name is
                ' answered from the arrays.
                Dim lC = QryOne(Of Customer)("Customer", {"FullyQualifiedName", "DisplayName"}, pName.Trim, pOutReason)
                If lC IsNot Nothing Then lI = CacheCustomer(lC)
            End If
            If lI < 0 Then
                ' A reason set by the query is kept; only an empty one is replaced by the
                ' not-found text.
                If pOutReason = "" Then pOutReason = "Customer " & pName & " not found"
                Return -1
            End If
            pOutListID = CustomerIDAR(lI)
            pOutEditSequence = CustomerSyncTokenAR(lI)
            ' TryCast gives Nothing when the position holds nothing or something other than a
            ' Customer.
            pOutCustomer = TryCast(ColGet(CustomerCollection, lI + 1), Customer)
            Return lI
        End Function

        Public Shared Function GetCustomFldNdx(ByVal pName As String, Optional pFor As String = "C", Optional p3 As String = "", Optional p4 As Integer = -3,
                                               Optional ByRef pOutReason As String = "") As Integer
            ' Only the first cf4Cndx entries are searched; a miss returns -1 and sets the reason.
            Dim lI = Find(pName, cf4Cndx, CustFld4CustAR)
            If lI < 0 Then pOutReason = "Custom field " & pName & " not found"
            Return lI
        End Function
#End Region

#Region "vendors"
        Public Shared Sub CheckVendorBounds(ByVal pReset As Boolean, Optional ByVal pSize As Integer = 0, Optional ByVal pGrowBy As Integer = 1000,
                                            Optional ByVal p4 As Integer = -33, Optional ByVal p5 As Boolean = False, Optional ByVal p6 As Boolean = False,
                                            Optional ByRef pOutReason As String = "")
            Dim lTo As Integer = VendorNdx + Math.Max(pGrowBy, 10)
            If pReset Then
                VendorNdx = 0
                VendorNameAR = Nothing : VendorIDAR = Nothing : VendorSyncTokenAR = Nothing : VendorAccntNoAR = Nothing : VendorCurrencyNameAR = Nothing
                ' With the default pSize of 0 a reset still sizes the arrays to UBound 2.
                lTo = Math.Max(pSize, 2)
            ElseIf VendorNameAR IsNot Nothing AndAlso UBound(VendorNameAR) > VendorNdx + 1 Then
                Return
            End If
            Fit(VendorNameAR, lTo) : Fit(VendorIDAR, lTo) : Fit(VendorSyncTokenAR, lTo) : Fit(VendorAccntNoAR, lTo) : Fit(VendorCurrencyNameAR, lTo)
        End Sub

        ''' <summary>Updates the vendor in place when its Id is cached, else appends it.</summary>
        Public Shared Function AddVendorToArray(ByVal pVendor As Vendor, Optional p2 As Boolean = True, Optional p3 As Boolean = True, Optional p4 As Integer = -3,
                                                Optional ByRef pOutReason As String = "") As Boolean
            If pVendor Is Nothing Then
                pOutReason = "No vendor to cache"
                Return False
            End If
            ' Slot runs before the bounds check, so VendorNdx already counts a new slot and the
            ' check keeps UBound above VendorNdx+1, which covers lI. Example: VendorNdx 10, UBound
            ' 11 and a new Id give lI 10 and VendorNdx 11; 11 > 12 fails, so the arrays grow to
            ' UBound 1011.
            Dim lI = Slot(pVendor.Id, VendorNdx, VendorIDAR)
            CheckVendorBounds(False)
            With pVendor
                VendorNameAR(lI) = If(.DisplayName, "")
                VendorIDAR(lI) = If(.Id, "")
                VendorSyncTokenAR(lI) = If(.SyncToken, "")
                VendorAccntNoAR(lI) = If(.AcctNum, "")
                VendorCurrencyNameAR(lI) = RefName(.CurrencyRef)
            End With
            ' Lets GetVendorNdx take the slot without a second search.
            ThisVendorNdx = lI
            Return True
        End Function

        ''' <summary>Index of the vendor by name; on a miss with pQueryQB, or while the vendor list was not read at start (its
        ''' initial query bypassed), the service is asked and the hit cached.</summary>
        Public Shared Function GetVendorNdx(ByVal pName As String, Optional pQueryQB As Boolean = False, Optional p3 As Boolean = True, Optional p4 As String = "",
                                            Optional p5 As String = "", Optional ByRef pOutVendor As Object = Nothing, Optional p7 As String = "",
                                            Optional p8 As String = "", Optional ByRef pOutReason As String = "") As Integer
            pOutReason = ""
            ' Vendors are matched only against VendorNameAR, which holds display names.
            Dim lI = Find(pName, VendorNdx, VendorNameAR)
            If lI < 0 AndAlso (pQueryQB OrElse Global.TransImporterQO.aTransImporterM.chkBypassVendorQueryLogical) AndAlso If(pName, "").Trim <> "" Then
                Dim lV = QryOne(Of Vendor)("Vendor", {"DisplayName"}, pName.Trim, pOutReason)
                If lV IsNot Nothing AndAlso AddVendorToArray(lV) Then
                    lI = ThisVendorNdx
                    ' pOutVendor is set only on a service hit; a cache hit leaves it as the caller
                    ' passed it.
                    pOutVendor = lV
                End If
            End If
            If lI < 0 AndAlso pOutReason = "" Then pOutReason = "Vendor " & pName & " not found"
            Return lI
        End Function
#End Region

#Region "employees"
        Public Shared Function AddEmployeeToAR(ByVal pEmployee As Employee, Optional p2 As Boolean = True, Optional p3 As Boolean = True,
                                               Optional ByRef pOutReason As String = "") As Boolean
            If pEmployee Is Nothing Then
                pOutReason = "No employee to cache"
                Return False
            End If
            ' A Nothing EmployeeIDAR is fine here because Find skips Nothing arrays; the Fits that
            ' follow create the arrays on first use.
            Dim lI = Slot(pEmployee.Id, EmployeeNdx, EmployeeIDAR)
            ' Fitting to lI+1 leaves one spare slot past the new entry.
            Fit(EmployeeNameAR, lI + 1) : Fit(EmployeeIDAR, lI + 1) : Fit(EmployeeAcctNoAR, lI + 1)
            EmployeeNameAR(lI) = If(pEmployee.DisplayName, "")
            EmployeeIDAR(lI) = If(pEmployee.Id, "")
            EmployeeAcctNoAR(lI) = If(pEmployee.EmployeeNumber, "")
            Return True
        End Function

        Public Shared Sub EmployeesCopyAllToARfromList(ByVal pList As List(Of Employee), Optional ByRef pOutReason As String = "")
            ' With the arrays cleared, each employee in the list takes a fresh slot in list order;
            ' repeated Ids within the list share one slot.
            EmployeeNdx = 0
            EmployeeNameAR = Nothing : EmployeeIDAR = Nothing : EmployeeAcctNoAR = Nothing
            If pList IsNot Nothing Then
                ' The same pOutReason receives any failure from each add, so the last failure's
                ' text is what remains.
                For Each lE In pList : AddEmployeeToAR(lE, True, True, pOutReason) : Next
            End If
            ' Makes the arrays exist even for an empty or Nothing list: with EmployeeNdx 0 each
            ' gets one element. GetEmployeeNdx treats Nothing as not loaded, so after this call it
            ' does not load again, even when the query returned nothing.
            Fit(EmployeeNameAR, EmployeeNdx) : Fit(EmployeeIDAR, EmployeeNdx) : Fit(EmployeeAcctNoAR, EmployeeNdx)
        End Sub

        ''' <summary>Index of the employee by name, or by account number (employee number) when pAcctNo is given.</summary>
        Public Shared Function GetEmployeeNdx(ByVal pName As String, Optional p2 As Boolean = False, Optional p3 As Boolean = True, Optional p4 As Object = Nothing,
                                              Optional p5 As String = "", Optional p6 As String = "", Optional p7 As String = "", Optional p8 As String = "",
                                              Optional pAcctNo As String = "", Optional p10 As Boolean = False, Optional p11 As Boolean = False,
                                              Optional ByRef pOutReason As String = "") As Integer
            pOutReason = ""
            ' The first lookup loads every employee from the service into the arrays.
            If EmployeeNameAR Is Nothing Then EmployeesCopyAllToARfromList(QBAPIEmployeeQuerySub("", "", "", Nothing, "", pOutReason), pOutReason)
            ' When pAcctNo is given only account numbers are searched, never names.
            Dim lI = If(If(pAcctNo, "") <> "", Find(pAcctNo, EmployeeNdx, EmployeeAcctNoAR), Find(pName, EmployeeNdx, EmployeeNameAR))
            ' Unlike the customer and item lookups this query runs on any name miss, but only when
            ' no account number was given.
            If lI < 0 AndAlso If(pName, "") <> "" AndAlso If(pAcctNo, "") = "" Then
                Dim lE = QryOne(Of Employee)("Employee", {"DisplayName"}, pName.Trim, pOutReason)
                ' AddEmployeeToAR does not set ThisEmployeeNdx, so the slot is found again by the
                ' new Id.
                If lE IsNot Nothing AndAlso AddEmployeeToAR(lE) Then lI = Find(lE.Id, EmployeeNdx, EmployeeIDAR)
            End If
            ' Both search keys are joined into the reason; one of them is normally blank.
            If lI < 0 AndAlso pOutReason = "" Then pOutReason = "Employee " & pName & pAcctNo & " not found"
            Return lI
        End Function

        ''' <summary>The employees with the given Id, type or name (all when blank); Nothing when the query fails.</summary>
        Public Shared Function QBAPIEmployeeQuerySub(Optional ByRef pID As String = "", Optional ByRef pType As String = "", Optional ByRef pName As String = "",
                                                     Optional p4 As Object = Nothing, Optional p5 As String = "", Optional ByRef pOutReason As String = "") As List(Of Employee)
            Dim lW = ""
            ' An Id filter takes precedence over a name filter; with neither, every employee is
            ' selected. Values pass through Esc before going inside the quotes.
            If If(pID, "") <> "" Then
                lW = " WHERE Id = '" & Esc(pID) & "'"
            ElseIf If(pName, "") <> "" Then
                lW = " WHERE DisplayName = '" & Esc(pName) & "'"
            End If
            ' The third argument is True only for the unfiltered query.
            Return Qry(Of Employee)("SELECT * FROM Employee" & lW, pOutReason, lW = "")
        End Function
#End Region

#Region "items"
        Public Shared Sub CheckItemXBounds(ByVal pReset As Boolean, Optional ByVal pSize As Integer = 50, Optional ByVal pGrowBy As Integer = 100,
                                           Optional ByVal p4 As Integer = -33, Optional ByVal p5 As Boolean = False, Optional ByVal p6 As Boolean = False,
                                           Optional ByRef pOutReason As String = "")
            Dim lTo As Integer = ItemXndx + Math.Max(pGrowBy, 10)
            If pReset Then
                ItemXndx = 0
                ItemCollection = New Collection
                ItemXFNAR = Nothing : ItemXNameAR = Nothing : ItemXIDAR = Nothing : ItemXDescAR = Nothing : ItemXDescPurchAR = Nothing : ItemXMPNAR = Nothing
                ItemXPriceAR = Nothing : ItemXCostAR = Nothing : ItemXTaxCodeAR = Nothing : ItemXAccntIncomeAR = Nothing : ItemXTypeStrAR = Nothing : ItemXTypeAR = Nothing
                ' The default pSize of 50 gives UBound 50 after a reset.
                lTo = Math.Max(pSize, 2)
            ElseIf ItemXFNAR IsNot Nothing AndAlso UBound(ItemXFNAR) > ItemXndx + 1 Then
                Return
            End If
            ' FitItems resizes all twelve item arrays together, so they stay the same length.
            FitItems(lTo)
            If ItemCollection Is Nothing Then ItemCollection = New Collection
        End Sub

        Private Shared Sub FitItems(ByVal pTo As Integer)
            Fit(ItemXFNAR, pTo) : Fit(ItemXNameAR, pTo) : Fit(ItemXIDAR, pTo) : Fit(ItemXDescAR, pTo) : Fit(ItemXDescPurchAR, pTo) : Fit(ItemXMPNAR, pTo)
            Fit(ItemXPriceAR, pTo) : Fit(ItemXCostAR, pTo) : Fit(ItemXTaxCodeAR, pTo) : Fit(ItemXAccntIncomeAR, pTo) : Fit(ItemXTypeStrAR, pTo) : Fit(ItemXTypeAR, pTo)
        End Sub

        ''' <summary>Writes the item into its slot (its cached Id's, else pNdx when given, else a new one at ItemXndx) and returns the slot.</summary>
        Private Shared Function PutItem(ByVal pItem As Item, ByVal pNdx As Integer) As Integer
            ' Slot precedence: an entry with the same Id, then a caller index already inside the
            ' used range, then a new slot at the end.
            Dim lI = Find(pItem.Id, ItemXndx, ItemXIDAR)
            ' The callers' defaults of -99999 and -9999 fall outside the range. Example: with
            ' ItemXndx 4, pNdx 2 overwrites slot 2 when the Id is not cached, while pNdx 7 is
            ' passed over and slot 4 is appended.
            If lI < 0 AndAlso pNdx >= 0 AndAlso pNdx < ItemXndx Then lI = pNdx
            If lI < 0 Then
                lI = ItemXndx
                ItemXndx += 1
            End If
            ' The bounds check runs after ItemXndx is advanced, and FitItems(lI+2) then also
            ' covers an lI taken from pNdx or an Id match.
            CheckItemXBounds(False)
            FitItems(lI + 2)
            With pItem
                ItemXFNAR(lI) = If(.FullyQualifiedName, If(.Name, ""))
                ItemXNameAR(lI) = If(.Name, "")
                ItemXIDAR(lI) = If(.Id, "")
                ItemXDescAR(lI) = If(.Description, "")
                ItemXDescPurchAR(lI) = If(.PurchaseDesc, "")
                ItemXMPNAR(lI) = If(.Sku, "")
                ' Invariant culture always gives a period as decimal separator, e.g. "12.5" rather
                ' than "12,5", whatever the machine's settings.
                ItemXPriceAR(lI) = .UnitPrice.ToString(Globalization.CultureInfo.InvariantCulture)
                ItemXCostAR(lI) = .PurchaseCost.ToString(Globalization.CultureInfo.InvariantCulture)
                ItemXTaxCodeAR(lI) = RefName(.SalesTaxCodeRef)
                ItemXAccntIncomeAR(lI) = RefName(.IncomeAccountRef)
                ItemXTypeAR(lI) = .Type
                ' Examples: Service becomes "ItemService", OtherCharge "ItemOtherChg" and Assembly
                ' "ItemInventoryAssemblyAddSub".
                ItemXTypeStrAR(lI) = "Item" & Replace(Replace(.Type.ToString, "OtherCharge", "OtherChg"), "Assembly", "InventoryAssemblyAddSub")
            End With
            ThisItemNdx = lI
            Return lI
        End Function

        ''' <summary>Adds the item's fields to the item arrays (not to ItemCollection; pCol gets it when pAddToORCol).</summary>
        Public Shared Function AddItemToAR(ByVal pItemName As String, Optional ByVal pOrItemObj As Item = Nothing, Optional ByVal pItemObj As Object = Nothing,
                                           Optional ByVal pItemType As ItemTypeEnum = CType(-1, ItemTypeEnum), Optional ByVal pAddToORCol As Boolean = False,
                                           Optional ByVal pNdx As Integer = -99999, Optional ByRef pCol As Collection = Nothing, Optional ByRef pOutReason As String = "") As Boolean
            ' The typed argument wins; otherwise pItemObj is used when it is an Item.
            Dim lItem = If(pOrItemObj, TryCast(pItemObj, Item))
            If lItem Is Nothing Then
                pOutReason = "No item object for " & pItemName
                Return False
            End If
            ' ItemCollection is not touched here, so GetThisItemNdx gives whatever ColGet finds at
            ' this slot's position, possibly Nothing.
            PutItem(lItem, pNdx)
            If pAddToORCol Then
                If pCol Is Nothing Then pCol = New Collection
                ' pCol is appended to, not positioned, so its order is the call order rather than
                ' the slot order.
                pCol.Add(lItem)
            End If
            Return True
        End Function

        ''' <summary>Adds the item to the item arrays and to ItemCollection at the same position.</summary>
        Public Shared Function AddItemToARandCollection(ByVal pItemName As String, ByVal pOrItemObj As Object, Optional ByVal pItemType As ItemTypeEnum = CType(-1, ItemTypeEnum),
                                                        Optional ByRef pObjRet As Object = Nothing, Optional ByVal pNdx As Integer = -9999, Optional ByVal pAddToCol As Boolean = False,
                                                        Optional ByRef pCol As Collection = Nothing, Optional ByVal p8 As Boolean = False, Optional ByRef pOutReason As String = "") As Boolean
            Dim lItem = TryCast(pOrItemObj, Item)
            If lItem Is Nothing Then
                pOutReason = "No item object for " & pItemName
                Return False
            End If
            Dim lI = PutItem(lItem, pNdx)
            ' Uses the same slot+1 offset as the arrays, which lets GetThisItemNdx read the object
            ' back by index.
            ColPut(ItemCollection, lI + 1, lItem)
            pObjRet = lItem
            If pAddToCol Then
                If pCol Is Nothing Then pCol = New Collection
                pCol.Add(lItem)
            End If
            Return True
        End Function

        ''' <summary>Index of the item by full name or name; on a miss with pQueryQB the service is asked and the hit cached.</summary>
        Public Shared Function GetThisItemNdx(ByVal pItem As String, Optional pMatch As Integer = -4, Optional pDefaultItem As String = "", Optional p4 As Boolean = True,
                                              Optional ByRef pOutItemObj As Object = Nothing, Optional ByRef pOutItem As Item = Nothing,
                                              Optional ByRef pOutType As ItemTypeEnum = CType(0, ItemTypeEnum), Optional p8 As Boolean = False,
                                              Optional ByRef p9 As Collection = Nothing, Optional p10 As Boolean = False, Optional p11 As Boolean = False,
                                              Optional p12 As Boolean = True, Optional p13 As String = "", Optional p14 As Integer = -9, Optional p15 As String = "",
                                              Optional p16 As String = "", Optional p17 As String = "", Optional p18 As Integer = 0, Optional p19 As Boolean = False,
                                              Optional p20 As Boolean = False, Optional p21 As Boolean = False, Optional p22 As String = "", Optional pQueryQB As Boolean = True,
                                              Optional ByRef pOutName As String = "", Optional ByRef pOutItemList As List(Of Item) = Nothing,
                                              Optional ByRef pOutReason As String = "") As Integer
            pOutReason = ""
            ' All full names are searched before any name, so a full-name match at a higher index
            ' beats a name match at a lower one, unlike the combined customer search.
            Dim lI = Find(pItem, ItemXndx, ItemXFNAR)
            If lI < 0 Then lI = Find(pItem, ItemXndx, ItemXNameAR)
            ' pQueryQB defaults to True here, so a miss asks the service unless the caller turns
            ' it off.
            If lI < 0 AndAlso pQueryQB AndAlso If(pItem, "").Trim <> "" Then
                Dim lIt = QryOne(Of Item)("Item", {"FullyQualifiedName", "Name"}, pItem.Trim, pOutReason)
                If lIt IsNot Nothing AndAlso AddItemToARandCollection(pItem, lIt, lIt.Type, Nothing, -9999, False, Nothing, False, pOutReason) Then
                    lI = ThisItemNdx
                    ' pOutItemList is set only when the item came from the service; a cache hit
                    ' leaves it as passed.
                    pOutItemList = New List(Of Item) From {lIt}
                End If
            End If
            If lI < 0 Then
                If pOutReason = "" Then pOutReason = "Item " & pItem & " not found"
                Return -1
            End If
            pOutItem = TryCast(ColGet(ItemCollection, lI + 1), Item)
            pOutItemObj = pOutItem
            pOutType = ItemXTypeAR(lI)
            pOutName = ItemXFNAR(lI)
            Return lI
        End Function
#End Region

#Region "accounts"
        ''' <summary>Appends the account to the account arrays and collection (in place when its Id is cached).</summary>
        Public Shared Function AddToAccountArrayFromObj(ByVal pAccount As Account, Optional p2 As Boolean = True, Optional p3 As Boolean = True,
                                                        Optional ByRef pOutReason As String = "") As Boolean
            If pAccount Is Nothing Then
                pOutReason = "No account to cache"
                Return False
            End If
            ' A cached Id reuses its slot, so a refetched account replaces the old fields and
            ' collection entry.
            Dim lI = Slot(pAccount.Id, AccountNdx, AccountIDAR)
            Dim lTo = lI + 2
            Fit(AccountIDAR, lTo) : Fit(AccountNameAR, lTo) : Fit(AccountFNAR, lTo) : Fit(AccountNoAR, lTo) : Fit(AccountTypeAR, lTo)
            With pAccount
                AccountIDAR(lI) = If(.Id, "")
                AccountNameAR(lI) = If(.Name, "")
                AccountFNAR(lI) = If(.FullyQualifiedName, AccountNameAR(lI))
                AccountNoAR(lI) = If(.AcctNum, "")
                AccountTypeAR(lI) = .AccountType
            End With
            ColPut(AccountCollection, lI + 1, pAccount)
            Return True
        End Function

        ''' <summary>Index of the account by Id (when pOutID holds one), else by full name, name or number, of type pType or pType2 when
        ''' pType is set; a miss asks the service and caches the hit. A plain miss gives -1 with no reason (the callers then add the
        ''' account and go on), a failed query its reason.</summary>
        Public Shared Function GetAccountNdx(ByVal pName As String, Optional p2 As Boolean = False, Optional p3 As String = "", Optional p4 As Boolean = True,
                                             Optional p5 As String = "", Optional pType As AccountTypeEnum = CType(-3, AccountTypeEnum), Optional p7 As Boolean = False,
                                             Optional pType2 As AccountTypeEnum = CType(0, AccountTypeEnum), Optional p9 As Boolean = True, Optional ByRef pOutID As String = "",
                                             Optional p11 As String = "", Optional ByRef pOutAccount As Object = Nothing, Optional pActive As String = "true",
                                             Optional p14 As Boolean = False, Optional p15 As Boolean = False, Optional p16 As Boolean = False,
                                             Optional p17 As Boolean = False, Optional p18 As Boolean = False, Optional ByRef pOutReason As String = "") As Integer
            pOutReason = ""
            ' With the default pType of -3 every index passes. When pType is set, pType2 defaults
            ' to the enum's 0 value, so accounts of that type also pass unless another pType2 is
            ' given.
            Dim lOk = Function(i As Integer) i >= 0 AndAlso (pType < 0 OrElse AccountTypeAR(i) = pType OrElse AccountTypeAR(i) = pType2)
            ' pOutID is read as the Id to look for and, on success, overwritten with the found Id.
            Dim lI = Find(pOutID, AccountNdx, AccountIDAR)
            ' A non-blank pOutID that is not cached ends the search here, with no name search and
            ' no service query.
            If lI < 0 AndAlso If(pOutID, "") = "" Then
                For i = 0 To AccountNdx - 1
                    Dim lN = Upper(pName)
                    ' The first index matching the full name, name or account number and passing
                    ' the type filter wins. Example: searching "4000" finds an account whose
                    ' AcctNum is 4000 whatever its name.
                    If lN <> "" AndAlso (Upper(AccountFNAR(i)) = lN OrElse Upper(AccountNameAR(i)) = lN OrElse Upper(AccountNoAR(i)) = lN) AndAlso lOk(i) Then lI = i : Exit For
                Next
                If lI < 0 AndAlso If(pName, "").Trim <> "" Then
                    Dim lA = QryOne(Of Account)("Account", {"FullyQualifiedName", "Name", "AcctNum"}, pName.Trim, pOutReason)
                    If lA IsNot Nothing AndAlso AddToAccountArrayFromObj(lA) Then
                        ' The fetched account is found again by its Id and then filtered by type;
                        ' one of the wrong type stays cached, but the result is -1.
                        lI = Find(lA.Id, AccountNdx, AccountIDAR)
                        If Not lOk(lI) Then lI = -1
                    End If
                End If
            End If
            If lI < 0 Then
                ' Clearing a not-found text makes a plain miss return an empty reason, while any
                ' other query failure keeps its text.
                If pOutReason.Contains("not found") Then pOutReason = ""
                Return -1
            End If
            pOutID = AccountIDAR(lI)
            pOutAccount = ColGet(AccountCollection, lI + 1)
            Return lI
        End Function
#End Region

#Region "classes, departments, tax codes, tax rates"
        ''' <summary>Returns the first index whose ClassFNAR or ClassNameAR entry (or Id) equals the trimmed name, ignoring case; -2 when the
        ''' name is blank or nothing matches (a miss with p3 asks the service first).</summary>
        Public Shared Function GetClassNdx(ByVal pName As String, Optional pID As String = "", Optional p3 As Boolean = True, Optional ByRef pOutReason As String = "") As Integer
            pOutReason = ""
            ' Classes are searched over the whole array length rather than ClassNdx, so slots past
            ' the used count are included; the declared one-element arrays give a count of 1.
            Dim lCount = If(ClassFNAR Is Nothing, 0, UBound(ClassFNAR) + 1)
            Dim lI = Find(pID, lCount, ClassIDAR)
            If lI < 0 Then lI = Find(pName, lCount, ClassFNAR, ClassNameAR)
            ' The service is asked only when p3 is set, the name is not blank and Ctx() returns an
            ' object.
            If lI < 0 AndAlso p3 AndAlso Upper(pName) <> "" AndAlso Ctx() IsNot Nothing Then
                Dim lC = QryOne(Of [Class])("Class", {"FullyQualifiedName", "Name"}, pName.Trim, pOutReason)
                If lC IsNot Nothing Then lI = CacheClass(lC)
            End If
            If lI < 0 Then
                ' A blank name always gets the not-found reason, even when the query set another
                ' one.
                If pOutReason = "" OrElse Upper(pName) = "" Then pOutReason = "Class " & pName & " not found"
                ' -2, not -1, is this lookup's miss value.
                Return -2
            End If
            Return lI
        End Function

        Friend Shared Function CacheClass(ByVal pClass As [Class]) As Integer
            Dim lI = Slot(pClass.Id, ClassNdx, ClassIDAR)
            ' Fitting to lI gives UBound exactly lI, with no spare slot.
            Fit(ClassFNAR, lI) : Fit(ClassNameAR, lI) : Fit(ClassIDAR, lI)
            ClassFNAR(lI) = If(pClass.FullyQualifiedName, pClass.Name)
            ClassNameAR(lI) = pClass.Name
            ClassIDAR(lI) = pClass.Id
            Return lI
        End Function

        ''' <summary>Index of the department (location); the list is loaded from the service on first use.</summary>
        Public Shared Function GetDepartmentNdx(ByVal pName As String, Optional pID As String = "", Optional p3 As Boolean = False, Optional p4 As Boolean = False,
                                                Optional ByRef pOutReason As String = "") As Integer
            pOutReason = ""
            ' A failed load returns -1 and leaves DepartmentNdx at -1, so the next call tries the
            ' load again.
            If DepartmentNdx < 0 Then
                Dim lL = Qry(Of Department)("SELECT * FROM Department", pOutReason, True)
                If lL Is Nothing Then Return -1
                ' Set to 0 before caching so Slot counts from zero; CacheDepartment repeats the
                ' guard for direct callers.
                DepartmentNdx = 0
                For Each lD In lL : CacheDepartment(lD) : Next
            End If
            Dim lI = Find(pID, DepartmentNdx, DepartmentIDAR)
            If lI < 0 Then lI = Find(pName, DepartmentNdx, DepartmentNameAR)
            If lI < 0 Then pOutReason = "Department " & pName & " not found"
            Return lI
        End Function

        Friend Shared Function CacheDepartment(ByVal pDep As Department) As Integer
            ' Needed because Slot with a count of -1 would raise it to 0 and return -1 as the
            ' slot.
            If DepartmentNdx < 0 Then DepartmentNdx = 0
            Dim lI = Slot(pDep.Id, DepartmentNdx, DepartmentIDAR)
            Fit(DepartmentIDAR, lI) : Fit(DepartmentNameAR, lI)
            DepartmentIDAR(lI) = pDep.Id
            ' The stored name is the full name when present, so a name lookup has to use that
            ' form.
            DepartmentNameAR(lI) = If(pDep.FullyQualifiedName, pDep.Name)
            Return lI
        End Function

        ''' <summary>Index of the tax code; the list is loaded from the service on first use. Tax codes are never created here.</summary>
        Public Shared Function GetTaxCodeNdx(ByVal pName As String, Optional p2 As Boolean = True, Optional pID As String = "", Optional ByRef pOutReason As String = "") As Integer
            pOutReason = ""
            ' A failed load returns -1 and leaves TaxCodeNdx at -1, so the load is retried on the
            ' next call.
            If TaxCodeNdx < 0 AndAlso Not LoadTaxCodes(pOutReason) Then Return -1
            Dim lI = Find(pID, TaxCodeNdx, TaxCodeIDAR)
            If lI < 0 Then lI = Find(pName, TaxCodeNdx, TaxCodeNameAR)
            If lI < 0 Then pOutReason = "Tax code " & pName & " not found"
            Return lI
        End Function

        Friend Shared Function LoadTaxCodes(ByRef pOutReason As String) As Boolean
            Dim lL = Qry(Of TaxCode)("SELECT * FROM TaxCode", pOutReason, True)
            If lL Is Nothing Then Return False
            ' An empty list sets the count to 0, which stops further loads.
            TaxCodeNdx = lL.Count
            ' ReDim without Preserve replaces the arrays with UBound equal to the count, one
            ' spare; entries follow list order with no Id check, so earlier entries are dropped,
            ' not merged.
            ReDim TaxCodeIDAR(TaxCodeNdx), TaxCodeNameAR(TaxCodeNdx)
            For i = 0 To lL.Count - 1
                TaxCodeIDAR(i) = lL(i).Id
                TaxCodeNameAR(i) = lL(i).Name
            Next
            Return True
        End Function

        Public Shared Function AddTaxRateToArray(ByVal pTaxRate As TaxRate, Optional p2 As Boolean = True, Optional p3 As Boolean = True, Optional p4 As Integer = -3,
                                                 Optional ByRef pOutReason As String = "") As Boolean
            If pTaxRate Is Nothing Then
                pOutReason = "No tax rate to cache"
                Return False
            End If
            ' Same guard as CacheDepartment, so Slot never hands out -1.
            If TaxRateNdx < 0 Then TaxRateNdx = 0
            Dim lI = Slot(pTaxRate.Id, TaxRateNdx, TaxRateIDAR)
            Fit(TaxRateIDAR, lI) : Fit(TaxRateNameAR, lI)
            TaxRateIDAR(lI) = pTaxRate.Id
            TaxRateNameAR(lI) = pTaxRate.Name
            ThisTaxRateNdx = lI
            Return True
        End Function

        Public Shared Function GetTaxRateNdx(ByVal pName As String, Optional pQueryQB As Boolean = False, Optional ByRef pOutReason As String = "") As Integer
            pOutReason = ""
            If TaxRateNdx < 0 Then TaxRateNdx = 0
            ' Tax rates are matched by name only; just rates added through AddTaxRateToArray can
            ' be found.
            Dim lI = Find(pName, TaxRateNdx, TaxRateNameAR)
            If lI < 0 AndAlso pQueryQB AndAlso If(pName, "").Trim <> "" Then
                Dim lR = QryOne(Of TaxRate)("TaxRate", {"Name"}, pName.Trim, pOutReason)
                If lR IsNot Nothing AndAlso AddTaxRateToArray(lR) Then lI = ThisTaxRateNdx
            End If
            If lI < 0 AndAlso pOutReason = "" Then pOutReason = "Tax rate " & pName & " not found"
            Return lI
        End Function
#End Region

    End Class

End Namespace
