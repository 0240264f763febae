' QBOAPIV3DT.QBAPIV3Cl: the service library's shared connection state, value helpers and the plumbing every
' cache, lookup and sender of the library uses (context, data service, queries, references, amounts, dates, addresses).
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.DataService
Imports Intuit.Ipp.QueryFilter

Namespace Global.QBOAPIV3DT

    ''' <summary>The library's realm profile is the program's own class.</summary>
    Public Class IppRealmOAuthProfile
        Inherits Global.TransImporterQO.IppRealmOAuthProfile
    End Class

    Partial Public Class QBAPIV3Cl

        ''' <summary>
        ''' Realm profile that TheRealmID reads; while it is Nothing the realm ID comes back as "".
        ''' </summary>
        Public Shared _ippRealmOAuthProfile As IppRealmOAuthProfile
        ''' <summary>
        ''' Library-level context; while it is Nothing, Ctx falls back to the program's context, so
        ''' every query follows whichever one is set.
        ''' </summary>
        Public Shared theContext As ServiceContext
        ''' <summary>
        ''' Library-level data service; while it is Nothing, Ds falls back to the program's data
        ''' service for every Add, Update and Delete that Send makes.
        ''' </summary>
        Public Shared TheDataService As DataService
        ''' <summary>
        ''' Filled by ReadCompanySettings from CompanyInfo.Country; stays "" until that runs, and a
        ''' missing country also gives "".
        ''' </summary>
        Public Shared QBCountry As String = ""
        ''' <summary>
        ''' Set from Preferences.TaxPrefs.PartnerTaxEnabled; if no Preferences come back, the
        ''' previous value is kept.
        ''' </summary>
        Public Shared AutomatedSalesTaxSetup As Boolean
        ''' <summary>
        ''' True only when QBCountry is exactly "US", so a country written any other way counts as
        ''' unsupported.
        ''' </summary>
        Public Shared AutomatedSalesTaxSupported As Boolean

        ''' <summary>
        ''' Never returns Nothing, so callers can concatenate or compare without a null check.
        ''' </summary>
        Public Shared ReadOnly Property TheRealmID As String
            Get
                If _ippRealmOAuthProfile Is Nothing OrElse _ippRealmOAuthProfile.realmId Is Nothing Then Return ""
                Return _ippRealmOAuthProfile.realmId
            End Get
        End Property

        ''' <summary>
        ''' Reason text that Qry and Send return when neither the library nor the program has a
        ''' context or data service.
        ''' </summary>
        Public Const NotConnectedCon As String = "not connected to QuickBooks Online"

#Region "connection"
        ''' <summary>The library's context, else the program's.</summary>
        Friend Shared Function Ctx() As ServiceContext
            ' The library's own context wins whenever it is set.
            If theContext IsNot Nothing Then Return theContext
            Return Global.TransImporterQO.qbCommonQBOV3.TheContext
        End Function

        Friend Shared Function Ds() As DataService
            ' Same precedence as Ctx, but checked separately, so one can come from the library
            ' while the other comes from the program.
            If TheDataService IsNot Nothing Then Return TheDataService
            Return Global.TransImporterQO.qbCommonQBOV3.TheDataService
        End Function

        ''' <summary>CompanyInfo and Preferences: QBCountry, automated sales tax and the sales form custom field names.</summary>
        Friend Shared Function ReadCompanySettings(ByRef pOutReason As String) As Boolean
            ' If the query fails, pOutReason already holds Qry's reason and the default message
            ' below is not used; only an empty result gets the default.
            Dim lInfo = Qry(Of CompanyInfo)("SELECT * FROM CompanyInfo", pOutReason)
            If lInfo Is Nothing OrElse lInfo.Count = 0 Then
                If pOutReason = "" Then pOutReason = "No company information returned"
                Return False
            End If
            ' Only the first CompanyInfo row is used.
            QBCountry = If(lInfo(0).Country, "")
            AutomatedSalesTaxSupported = (QBCountry = "US")
            ' A failed Preferences query is not fatal: its reason may be left in pOutReason even
            ' though the function still returns True.
            Dim lPrefs = Qry(Of Preferences)("SELECT * FROM Preferences", pOutReason)
            ' The custom field name list is reset before refilling, so repeated calls do not
            ' accumulate names.
            cf4Cndx = 0
            ReDim CustFld4CustAR(0)
            If lPrefs IsNot Nothing AndAlso lPrefs.Count > 0 Then
                Dim lP = lPrefs(0)
                AutomatedSalesTaxSetup = lP.TaxPrefs IsNot Nothing AndAlso lP.TaxPrefs.PartnerTaxEnabled
                If lP.SalesFormsPrefs IsNot Nothing AndAlso lP.SalesFormsPrefs.CustomField IsNot Nothing Then
                    For Each lCf In lP.SalesFormsPrefs.CustomField
                        ' Only string-type sales form custom fields with a non-blank name are
                        ' kept.
                        If lCf.Type = CustomFieldTypeEnum.StringType AndAlso CStr(lCf.AnyIntuitObject) <> "" Then
                            ' The array is always one slot longer than the count: two names give
                            ' elements 0 and 1 filled, length 3, cf4Cndx 2, so cf4Cndx is the
                            ' number of names.
                            ReDim Preserve CustFld4CustAR(cf4Cndx + 1)
                            CustFld4CustAR(cf4Cndx) = CStr(lCf.AnyIntuitObject)
                            cf4Cndx += 1
                        End If
                    Next
                End If
            End If
            ' True as soon as CompanyInfo was read, whatever happened with Preferences.
            Return True
        End Function
#End Region

#Region "service calls"
        Friend Shared Function Esc(ByVal pText As String) As String
            ' Backslashes are doubled before quotes are escaped, so the backslash added for a
            ' quote is not doubled again: O'Brien becomes O\'Brien, and Nothing becomes "".
            Return If(pText, "").Replace("\", "\\").Replace("'", "\'")
        End Function

        ''' <summary>Runs a query; with pAllPages the query is paged with STARTPOSITION/MAXRESULTS until a short page.
        ''' Returns Nothing with the reason when the call fails.</summary>
        Friend Shared Function Qry(Of T)(ByVal pSql As String, ByRef pOutReason As String, Optional ByVal pAllPages As Boolean = False,
                                         Optional ByVal pPage As Integer = 1000) As List(Of T)
            ' With no context at all, the reason is the not-connected text and no request is made.
            If Ctx() Is Nothing Then
                pOutReason = NotConnectedCon
                Return Nothing
            End If
            Try
                Dim lQs As New QueryService(Of T)(Ctx())
                ' Without pAllPages the statement is sent once, exactly as given.
                If Not pAllPages Then Return lQs.ExecuteIdsQuery(pSql).ToList()
                ' A zero or negative page size falls back to 1000.
                If pPage <= 0 Then pPage = 1000
                Dim lAll As New List(Of T), lStart As Integer = 1
                Do
                    ' The paging clause is appended to the end, so pSql must not carry its own
                    ' STARTPOSITION or MAXRESULTS. With pPage 1000 the starts are 1, 1001, 2001; a
                    ' total that is an exact multiple costs one extra, empty request.
                    Dim lPage = lQs.ExecuteIdsQuery(pSql & " STARTPOSITION " & lStart & " MAXRESULTS " & pPage)
                    lAll.AddRange(lPage)
                    If lPage.Count < pPage Then Exit Do
                    lStart += pPage
                Loop
                Return lAll
            Catch ex As Exception
                ' The reason carries the error text and the statement, so a failed filter can be
                ' seen as it was sent.
                pOutReason = "Query failed " & ErrText(ex) & " " & pSql
                Return Nothing
            End Try
        End Function

        ''' <summary>First entity whose field equals the value (FullyQualifiedName first for names with a colon).</summary>
        Friend Shared Function QryOne(Of T)(ByVal pEntity As String, ByVal pFields As String(), ByVal pValue As String, ByRef pOutReason As String) As T
            ' A blank or Nothing value returns Nothing without touching pOutReason, so callers
            ' cannot tell it apart from a silent miss.
            If pValue = "" Then Return Nothing
            For Each lF In pFields
                ' Fields are tried in the given order and the first field with any match wins; a
                ' failed query stops the loop and keeps Qry's reason.
                Dim lL = Qry(Of T)("SELECT * FROM " & pEntity & " WHERE " & lF & " = '" & Esc(pValue) & "'", pOutReason)
                If lL Is Nothing Then Return Nothing
                If lL.Count > 0 Then Return lL(0)
            Next
            ' Set only when every field ran cleanly and matched nothing.
            pOutReason = pEntity & " " & pValue & " not found in QuickBooks"
            Return Nothing
        End Function

        ''' <summary>The program's Response after a request: Detail is the entity the service returned.</summary>
        Public Class SentResponse
            ''' <summary>
            ''' Holds the entity the service returned from the last successful Send.
            ''' </summary>
            Public Detail As Object
        End Class

        ''' <summary>Add, Update or Delete through the data service; Nothing with the reason (also the program's StatusMessage) when it fails. The returned
        ''' entity becomes the program's Response.Detail.</summary>
        Friend Shared Function Send(Of T As IEntity)(ByVal pObj As T, ByVal pOp As String, ByRef pOutReason As String) As T
            ' The check goes through Ds, so the program's data service also counts as connected.
            If Ds() Is Nothing Then
                pOutReason = NotConnectedCon
                Return Nothing
            End If
            Try
                Dim lRet As T
                ' Any operation text other than "Add" or "Update" is sent as a Delete.
                Select Case pOp
                    Case "Add" : lRet = Ds().Add(pObj)
                    Case "Update" : lRet = Ds().Update(pObj)
                    Case Else : lRet = Ds().Delete(pObj)
                End Select
                ' Response is replaced only on success; on failure it keeps the previous result
                ' and StatusMessage gets the reason instead.
                Global.TransImporterQO.qbCommonQBOV3.Response = New SentResponse With {.Detail = lRet}
                Return lRet
            Catch ex As Exception
                pOutReason = ErrText(ex)
                Global.TransImporterQO.qbCommonQBOV3.StatusMessage = pOutReason
                Return Nothing
            End Try
        End Function

        ''' <summary>The message with its inner message and the service's error items (message and detail).</summary>
        Friend Shared Function ErrText(ByVal ex As Exception) As String
            ' Only the inner exception is checked for the service's validation error list; the
            ' outer exception contributes just its message.
            Dim lS = ex.Message
            If ex.InnerException IsNot Nothing Then
                lS &= " " & ex.InnerException.Message
                Dim lV = TryCast(ex.InnerException, Intuit.Ipp.Exception.ValidationException)
                If lV IsNot Nothing AndAlso lV.InnerExceptions IsNot Nothing Then
                    For Each lE In lV.InnerExceptions
                        ' Each item adds "message : detail", so several validation errors appear
                        ' one after another in a single line.
                        lS &= " " & lE.Message & " : " & lE.Detail
                    Next
                End If
            End If
            Return lS
        End Function

        Public Shared Function QBAPIDeleteObjectSub(ByVal pObj As Object, Optional p2 As String = "", Optional ByRef pOutReason As String = "") As Boolean
            ' The reason is cleared first, so a stale message from an earlier call is never
            ' returned.
            pOutReason = ""
            If pObj Is Nothing Then
                pOutReason = "Nothing to delete"
                Return False
            End If
            ' Success means the service returned an entity for the Delete.
            Return Send(Of IEntity)(CType(pObj, IEntity), "Delete", pOutReason) IsNot Nothing
        End Function
#End Region

#Region "building helpers"
        Friend Shared Function Ref(ByVal pValue As String, ByVal pName As String) As ReferenceType
            ' Value is the list entry's ID and name its display name; either may be Nothing.
            Return New ReferenceType With {.Value = pValue, .name = pName}
        End Function

        ''' <summary>Amount text as the program writes it (current culture, else invariant, else Val).</summary>
        Friend Shared Function Amt(ByVal pIn As Object) As Decimal
            ' Nothing and DBNull count as zero; non-text values go straight through CDec.
            If pIn Is Nothing OrElse TypeOf pIn Is DBNull Then Return 0D
            If Not TypeOf pIn Is String Then Return CDec(pIn)
            Dim lS = CStr(pIn).Trim
            Dim lD As Decimal
            If lS = "" Then Return 0D
            ' NumberStyles.Any accepts currency signs, thousands separators and parentheses: under
            ' a US culture "(1,234.50)" gives -1234.50.
            If Decimal.TryParse(lS, Globalization.NumberStyles.Any, Globalization.CultureInfo.CurrentCulture, lD) Then Return lD
            If Decimal.TryParse(lS, Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, lD) Then Return lD
            ' Last resort: Val reads leading digits, so "12abc" gives 12 and text with no digits
            ' gives 0.
            Return CDec(Val(lS))
        End Function

        Friend Shared Function IsAmt(ByVal pIn As String) As Boolean
            ' "0" passes through IsNumeric, "12abc" passes because Val gives 12, and "abc" fails
            ' both.
            Return pIn IsNot Nothing AndAlso pIn.Trim <> "" AndAlso (IsNumeric(pIn) OrElse Val(pIn) <> 0)
        End Function

        ''' <summary>True with the date when the text is one.</summary>
        Friend Shared Function ToDate(ByVal pIn As String, ByRef pOut As Date) As Boolean
            If pIn Is Nothing OrElse pIn.Trim = "" OrElse Not IsDate(pIn) Then Return False
            ' The time of day is dropped; when the text is not a date, pOut is left as it was.
            pOut = CDate(pIn).Date
            ' A text that parses to Date.MinValue also counts as no date.
            Return pOut > Date.MinValue
        End Function

        ''' <summary>An address from the program's address array (0-4 lines, 11 note, 13 city, 14 state, 15 postal code,
        ''' 16 country); Nothing when the array is missing or blank.</summary>
        Friend Shared Function Addr(ByVal pAR As String()) As PhysicalAddress
            If pAR Is Nothing Then Return Nothing
            Dim lA As New PhysicalAddress
            Dim lAny As Boolean
            ' Indexes past the end of the array and blank entries give Nothing, and any non-blank
            ' entry marks the address as used.
            Dim lGet = Function(i As Integer) As String
                           If i > UBound(pAR) OrElse pAR(i) Is Nothing OrElse pAR(i).Trim = "" Then Return Nothing
                           lAny = True
                           Return pAR(i).Trim
                       End Function
            lA.Line1 = lGet(0) : lA.Line2 = lGet(1) : lA.Line3 = lGet(2) : lA.Line4 = lGet(3) : lA.Line5 = lGet(4)
            ' Indexes 5-10 and 12 are not read; a shorter array simply leaves the missing parts
            ' Nothing.
            lA.Note = lGet(11) : lA.City = lGet(13) : lA.CountrySubDivisionCode = lGet(14) : lA.PostalCode = lGet(15) : lA.Country = lGet(16)
            Return If(lAny, lA, Nothing)
        End Function

        ''' <summary>The address of separate fields; Nothing when all are blank.</summary>
        Friend Shared Function Addr(ByVal pLines As String(), ByVal pCity As String, ByVal pState As String, ByVal pZip As String, ByVal pCountry As String) As PhysicalAddress
            ' Seventeen slots (0-16) match the index layout that the array overload reads.
            Dim lAR(16) As String
            If pLines IsNot Nothing Then
                ' Only the first five lines are copied; extra lines are dropped.
                For i = 0 To Math.Min(4, UBound(pLines)) : lAR(i) = pLines(i) : Next
            End If
            lAR(13) = pCity : lAR(14) = pState : lAR(15) = pZip : lAR(16) = pCountry
            Return Addr(lAR)
        End Function

        Friend Shared Function Phone(ByVal pNo As String) As TelephoneNumber
            If pNo Is Nothing OrElse pNo.Trim = "" Then Return Nothing
            ' The number is stored as free text, trimmed, without any format check.
            Return New TelephoneNumber With {.FreeFormNumber = pNo.Trim}
        End Function

        Friend Shared Function Email(ByVal pAddr As String) As EmailAddress
            If pAddr Is Nothing OrElse pAddr.Trim = "" Then Return Nothing
            ' The address is trimmed and not validated.
            Return New EmailAddress With {.Address = pAddr.Trim}
        End Function

        Friend Shared Function NonBlank(ByVal pText As Object) As String
            If pText Is Nothing OrElse TypeOf pText Is DBNull Then Return Nothing
            ' Whitespace-only values also come back as Nothing, so the field is left unset rather
            ' than blank.
            Dim lS = CStr(pText).Trim
            Return If(lS = "", Nothing, lS)
        End Function

        Friend Shared Function Upper(ByVal pText As String) As String
            ' Nothing becomes "", so comparisons of two missing names count as equal.
            Return If(pText, "").Trim.ToUpperInvariant
        End Function
#End Region

#Region "value helpers"
        ''' <summary>Copies a possibly missing service value into the caller's variable, converted to the variable's kind;
        ''' Active flags come back "" when True and "False" when False. p4 trims text.</summary>
        Public Shared Sub QBGetVal(ByVal pIn As Object, ByRef pOut As Object, Optional p3 As Boolean = False, Optional p4 As Boolean = False, Optional p5 As Boolean = False)
            ' The branch is chosen by the kind of value pOut holds before the call, so callers
            ' must preset pOut; a pOut that is Nothing or text falls to the text branches below.
            Dim lOld = pOut
            If TypeOf lOld Is Boolean Then
                ' Nothing and "" give False; other text must be a Boolean literal such as "True"
                ' for CBool to succeed.
                pOut = If(pIn Is Nothing OrElse TypeOf pIn Is String AndAlso CStr(pIn) = "", False, CBool(pIn))
            ElseIf TypeOf lOld Is Double OrElse TypeOf lOld Is Decimal OrElse TypeOf lOld Is Integer OrElse TypeOf lOld Is Single OrElse TypeOf lOld Is Long OrElse TypeOf lOld Is Short Then
                ' pOut can change kind: an Integer 0 given "12.5" becomes the Double 12.5 from
                ' Val, and a numeric pIn is stored as it is.
                pOut = If(pIn Is Nothing OrElse TypeOf pIn Is ReferenceType, 0, If(TypeOf pIn Is String, Val(pIn), pIn))
            ElseIf TypeOf lOld Is Date Then
                ' Missing or unparsable dates become Date.MinValue, which the text branch further
                ' down turns back into "".
                pOut = If(pIn Is Nothing OrElse Not IsDate(pIn), Date.MinValue, CDate(pIn))
            ElseIf pIn Is Nothing Then
                pOut = ""
            ElseIf TypeOf pIn Is ReferenceType Then
                pOut = If(DirectCast(pIn, ReferenceType).name, "")
            ElseIf TypeOf pIn Is Boolean Then
                ' An active flag reads "" when True and "False" when False.
                pOut = If(CBool(pIn), "", "False")
            ElseIf TypeOf pIn Is Date Then
                pOut = If(CDate(pIn) = Date.MinValue, "", CDate(pIn).ToShortDateString)
            ElseIf TypeOf pIn Is Decimal OrElse TypeOf pIn Is Double Then
                ' Invariant culture, so 1234.5 becomes "1234.5" whatever the machine's locale.
                pOut = CDec(pIn).ToString(Globalization.CultureInfo.InvariantCulture)
            Else
                pOut = CStr(pIn)
                ' Trimming applies only to values that reach this last branch.
                If p4 Then pOut = CStr(pOut).Trim
            End If
        End Sub

        ''' <summary>The name of a reference, a text or an entity (its customer, vendor or entity reference, or its own name).</summary>
        Public Shared Sub QBGetValFN(ByVal pIn As Object, ByRef pOut As Object, Optional p3 As Boolean = False, Optional p4 As Boolean = False)
            pOut = ""
            If pIn Is Nothing Then Return
            If TypeOf pIn Is String Then pOut = pIn : Return
            If TypeOf pIn Is ReferenceType Then pOut = If(DirectCast(pIn, ReferenceType).name, "") : Return
            ' Properties are tried in this order and reference values are turned into their names;
            ' an invoice whose CustomerRef names "A" gives "A" even if it has other names.
            For Each lP In {"CustomerRef", "VendorRef", "EntityRef", "FullyQualifiedName", "DisplayName", "Name"}
                ' Looked up by name through reflection, so entity types without a property are
                ' simply skipped.
                Dim lPi = pIn.GetType.GetProperty(lP)
                If lPi Is Nothing Then Continue For
                Dim lV = lPi.GetValue(pIn, Nothing)
                If TypeOf lV Is ReferenceType Then lV = DirectCast(lV, ReferenceType).name
                If lV IsNot Nothing AndAlso CStr(lV) <> "" Then pOut = CStr(lV) : Return
            Next
        End Sub

        Public Shared Sub QBGetValRN(ByVal pRef As Object, ByRef pOut As Object, Optional p3 As Boolean = False, Optional p4 As Boolean = False)
            Dim lR = TryCast(pRef, ReferenceType)
            ' Only the name is returned; the reference's ID is ignored.
            pOut = If(lR Is Nothing OrElse lR.name Is Nothing, "", lR.name)
        End Sub

        ''' <summary>Sets the target to the value when the value is not blank or blanks are allowed.</summary>
        Public Shared Sub QBSetVal(ByRef pTarget As Object, ByVal pValue As Object, Optional pBlanksOK As Boolean = False, Optional p4 As Boolean = False,
                                   Optional p5 As Boolean = False, Optional p6 As Boolean = False, Optional p7 As Boolean = False,
                                   Optional p8 As Integer = -4, Optional ByRef pOutReason As String = "")
            ' Blank means Nothing or whitespace after CStr, so with pBlanksOK False an empty value
            ' leaves the target as it was.
            If pBlanksOK OrElse (pValue IsNot Nothing AndAlso CStr(pValue).Trim <> "") Then pTarget = pValue
        End Sub

        ''' <summary>Points the reference at the named list entry (created when Nothing).</summary>
        Public Shared Sub QBSetValRN(ByRef pRef As Object, ByVal pName As String, Optional pBlanksOK As Boolean = False, Optional ByRef pOutReason As String = "")
            ' A blank name leaves the reference as it was unless blanks are allowed.
            If If(pName, "").Trim = "" AndAlso Not pBlanksOK Then Return
            If pRef Is Nothing Then pRef = New ReferenceType
            ' Late-bound assignment: only the name is set, and any ID already in the reference is
            ' kept.
            pRef.name = pName
        End Sub

        Public Shared Function GetQBTypeStr(ByVal pObj As Object) As String
            If pObj Is Nothing Then Return ""
            ' The runtime type name, for example "Invoice", or "" for Nothing.
            Return pObj.GetType.Name
        End Function

        Public Shared Function XmlSerializeObj2String(ByVal pObj As Object, Optional pFFn As String = "", Optional ByRef pOutReason As String = "") As String
            ' Passes the call straight to the program's serializer with the same arguments and
            ' reason.
            Return Global.TransImporterQO.CommonM.XmlSerializeObj2String(pObj, pFFn, pOutReason)
        End Function
#End Region

    End Class

End Namespace
