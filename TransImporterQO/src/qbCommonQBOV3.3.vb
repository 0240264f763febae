' Shared state and helper routines for importing transactions through the QBOAPIV3DT classes:
' public fields hold connection and profile file names, API objects, per-transaction scratch
' values and custom-field arrays used across the module. CurrencyConvertPurchase picks a source
' currency (the input currency, or the home currency when it falls back to an item cost or is told
' to) and the vendor's currency as target, then calls CurrencyConvertFrom2 to rescale the amount
' with the shared exchange-rate arrays. Both converters do nothing until CurrencyNdx is positive.
' Most routines share one error pattern: record the error, retry or break when MyTesting is set,
' skip the failing statement for error 438 or qbErrNotInVer, otherwise report it and leave.
Imports QBOAPIV3DT.QBAPIV3Cl

Partial Module qbCommonQBOV3
    Public cAppName As String = "LorveTor's TransImporterQO"
    Public QBConnectionState As String = ""
    Public OAuthProfileFn As String = "TransImporterQOProfile.dat"
    Public CompanyNamesFn As String = "CompanyNames.Dat"
    Public OAuthProfileFFn As String = ""
    ''' <summary>
    ''' Built once when the module initialises from the starting value of OAuthProfileFn, so it
    ''' matches names like "X_TransImporterQOProfile.dat"; assigning OAuthProfileFn later does not
    ''' update this pattern.
    ''' </summary>
    Public OAuthProfileFnPattern As String = "*_" & OAuthProfileFn
    Public aQB As New QBOAPIV3DT.QBAPIV3Cl
    Public aQBCom As New QBOAPIV3DT.QBCommonCL
    Public VendorName As String = ""
    Public Refnum As String = ""
    Public _IppOauthDeEncrytedRealmProfileStr As String = ""
    Public TheCyberKeyNG4 As String = "YOUR_CYBER_KEY_NG4"
    Public TheCyberKey As String = "YOUR_CYBER_KEY"
    Public TheCyberKeyIIF As String = "YOUR_CYBER_KEY_IIF"
    Public TheCyberKeyN5 As String = "YOUR_CYBER_KEY_N5"
    ''' <summary>
    ''' VB array bounds are upper indexes, so this holds four entries, 0 to 3; DescAR below holds 21
    ''' and the ItemNameIf arrays hold two each.
    ''' </summary>
    Public CustFldPONumAR(3) As String
    Public QBEdition As Object = Nothing
    Public TheConsumerKey As String = "YOUR_CONSUMER_KEY"
    Public TheConsumerSecret As String = "YOUR_CONSUMER_SECRET"
    Public encryptedRealmProfile As String = ""
    ''' <summary>
    ''' Aliases for the line-break and tab characters, so text built elsewhere can use one shared
    ''' set of separators.
    ''' </summary>
    Public QBNL As String = vbCrLf
    Public QBTab As String = vbTab
    Public QBCR As String = vbCr
    Public QBLF As String = vbLf
    Public RequestMsgSetTempXML As String = ""
    Public iRepFName As Integer = 1
    Public JournalEntryAdd As New Intuit.Ipp.Data.JournalEntry
    Public ORJournalLine As New Intuit.Ipp.Data.JournalEntryLineDetail
    Public ItemNameIfListID(1) As String
    Public ItemNameIfItemXPtr(1) As Integer
    Public Cust1Ndx As Integer = -3
    Public DoingQBOE As Boolean = True
    Public DoingSDK As Boolean = True
    Public CostStr As String = ""
    Public sMarkUP As String = ""
    Public PaymentRefNo As String = ""
    Public EditSequence As String = ""
    Public DescAR(20) As String
    Public QBOEOECon As String = "OE"
    Public DataExtMaxLen As Short = 30
    Public ItemName As String = ""
    Public Item As String = ""
    Public UseItem As String = ""
    Public ItemTypeStr As String = ""
    Public DBItemType As String = ""
    Public QBSessionManager As Object = New Object
    Public CustFld4CustAR() As String = Nothing
    Public CustFld4CustQBONameAR() As String = Nothing
    Public CustFld4CustInUseAR() As Boolean = Nothing
    '************************************************************************************************
    Function QBDoAttachments(pTransRet As Object, Optional ByRef pOutReason As String = "") As Boolean 'pTransRet must be Estimate/Invoice/Purchase Order/Credit Memo
    End Function
    '************************************************************************************************
    Public Function IsItemSupportsSites(ByRef pItem As String) As Boolean
        ' Routes any runtime error to DoErrorHandler; the function is never assigned, so every
        ' normal exit returns False.
        On Error GoTo DoErrorHandler
        If DoingQBOE = False Then
            If pItem = "" Then 'QBONLY
            End If
        End If
ExitProc:
        Exit Function 'Returns default value of False
DoErrorHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Is Item Supports Sites Err=" & Ern & " " & Erd & " Last=" & WhereAT
        If MyTesting = True Then
#If debug Then
            Stop
#End If
            ' In testing mode a 438 or qbErrNotInVer error skips the statement, while any other
            ' error re-runs the failing statement through Resume.
            If Ern = qbErrNotInVer Or Ern = 438 Then Resume Next
            Resume
        End If
        If Ern = qbErrNotInVer Or Ern = 438 Then Resume Next
        DoErrorsNoReturnStd(Msg, "ERROR", "Hit YES to continue, NO to terminate")  'msginvestigate not in error returning
        Resume ExitProc
    End Function
    '************************************************************************************************
    Function CheckClass(ByRef pClass As Object) As Boolean
        ' pClass is ByRef, so the caller's value is replaced by its trimmed form.
        pClass = Trim(pClass)
        If pClass = "" Then
            CheckClass = True
        Else
            CheckClass = True
        End If
    End Function
    '************************************************************************************************
    Function CopyAddrARToObj(pAddrObj As Object, ByRef pAddrAR() As String, Optional ByRef pBlanksOK As Boolean = True) As Boolean
        On Error GoTo DoErrorHandler
        ' When every address slot is blank, no field is written and the function returns False.
        If Join(pAddrAR, "") = "" Then GoTo ExitProc
        ' The array uses a fixed slot layout: 0 to 3 are lines, 11 the note, 13 city, 14
        ' subdivision code, 15 postal code, 16 country, so pAddrAR needs at least 17 elements.
        QBSetVal(pAddrObj.Line1, pAddrAR(0), pBlanksOK)
        QBSetVal(pAddrObj.Line2, pAddrAR(1), pBlanksOK)
        QBSetVal(pAddrObj.Line3, pAddrAR(2), pBlanksOK)
        QBSetVal(pAddrObj.Line4, pAddrAR(3), pBlanksOK)
        QBSetVal(pAddrObj.Note, pAddrAR(11), pBlanksOK)
        QBSetVal(pAddrObj.Country, pAddrAR(16), pBlanksOK)
        QBSetVal(pAddrObj.City, pAddrAR(13), pBlanksOK)
        QBSetVal(pAddrObj.CountrySubDivisionCode, pAddrAR(14), pBlanksOK)
        QBSetVal(pAddrObj.PostalCode, pAddrAR(15), pBlanksOK)
        CopyAddrARToObj = True
ExitProc:
        Exit Function
DoErrorHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Copy AddrARToObj Err=" & Ern & " " & Erd
        ' Late-bound property access on an object lacking a property raises 438; resuming next
        ' skips just that field and keeps copying the rest.
        If Ern = 438 OrElse Ern = qbErrNotInVer Then Resume Next
        If MyTesting = True Then 'debug
            If Ern = 438 OrElse Ern = qbErrNotInVer Then Resume Next
#If debug Then
            Stop
#End If
            Resume
        End If
        If Ern = 438 OrElse Ern = qbErrNotInVer Then Resume Next
        ' Other errors are reported and the function leaves through ExitProc, returning False
        ' because the success flag was not reached.
        DoErrorsNoReturnStd(Msg, "ERROR")  'msginvestigate not in error returning
        Resume ExitProc
    End Function
    '************************************************************************************************
    '-------------------------------------------------------------------------------------------------------------
    Function QBClearAll() As Boolean
        QBClearAll = True
    End Function
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
    Public Function SalesOrderAddSubComHdr(pName As String, Optional pShipMethod As String = "", Optional pMemo As String = "", Optional pListID As String = "",
                                           Optional pRefNo As String = "", Optional pCFAR As String() = Nothing,
                                           Optional pRep As String = "", Optional pTerms As String = "", Optional pDate As String = "", Optional pAllowBlankRefNO As Boolean = False,
                                           Optional ByRef pOutReason As String = "") As Boolean 'querying the estimate, to get the qbo data, not trom qbpop estimate header
    End Function
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
    Function DoCustCreditCard(ByRef pObj As Object, Optional ByRef pOutReason As String = "") As Boolean
        'do credit card object (found in sales receipts)
    End Function
    '************************************************************************************************
    Function GetCurrencyName(Optional ByRef pCode As String = "",
                             Optional ByRef pOutNdx As Short = -1) As String
        '-------------------------------------------------------------------------------------------------------------in QBO name is defined by user
        On Error GoTo DoErrorHandler
ExitProc:
        Exit Function
DoErrorHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Get Currency Name Err=" & Ern & " " & Erd
        If MyTesting = True Then
#If debug Then
            Stop
#End If
            ' Setting CurrencyNdx to -33 makes both converters below return early, because they
            ' only act when CurrencyNdx is positive.
            If Ern = 438 Or Ern = qbErrNotInVer Then CurrencyNdx = -33 : Resume Next
            Resume
        End If
        If Ern = 438 Or Ern = qbErrNotInVer Then CurrencyNdx = -33 : Resume Next
        DoErrorsNoReturn(Msg, "CRITICAL" & vbTab & Msg, "Hit YES to continue, NO to terminate")  'msginvestigate not in error returning
        Resume ExitProc
    End Function
    '************************************************************************************************
    Function CurrencyConvertFrom2(ByRef pAmtStr As String, ByRef pCurrencyNameFrom As String, ByRef pCurrencyNameTo As String,
              Optional ByRef pCurrencyFromNdx As Integer = -3, Optional ByRef pCurrencyToNdx As Integer = -3,
              Optional ByRef pOutAmtStr As String = "") As Double 'qbo has no exchange rates.  so they must be entered, per currency
        'does currency conversion (converts FROM input, TO input) using EXCHANGE RATE ARRAYS filled on demand in GetCurrencyNameARAndExchangeAR
        'currency edition must be turned ON
        'must have ARRAYS Currency Name and Currencyerxhange Rates, FILLED
        '..............................................................................................................
        Dim iL As Integer
        Dim cl2 As Double
        Dim s0 As String = ""
        Dim LclCurrencyNameFrom As String = ""
        Dim LclCurrencyNameTo As String = ""
        On Error GoTo DoErrorHandler
        ' The default result is the unconverted amount, so every early Exit Function below returns
        ' Val(pAmtStr) and leaves pOutAmtStr equal to the input text.
        CurrencyConvertFrom2 = Val(pAmtStr) : pOutAmtStr = pAmtStr
        If CurrencyNdx <= 0 Then  'GetCurrencyNameARAndExchangeAR not yet called
            Exit Function
        End If
        If Val(pAmtStr) = 0 Then
            Exit Function
        End If
        ' Missing or identical currency names skip the lookup, so the amount passes through
        ' unchanged.
        If pCurrencyNameFrom = "" Or pCurrencyNameTo = "" Or pCurrencyNameFrom = pCurrencyNameTo Then 'otherwise program returns lowest currency rate
            Exit Function
        End If
        Dim cl1 As Double = Val(pAmtStr)
        LclCurrencyNameFrom = UCase(pCurrencyNameFrom) : LclCurrencyNameTo = UCase(pCurrencyNameTo)
        ' The shared D1, D2, L1 and L2 are reset to -3 so that a currency not found in the loop
        ' stays negative and is caught after it.
        D1 = -3 : D2 = -3 : L1 = -3 : L2 = -3
        ' Matching is case-insensitive; when a name occurs more than once, the last matching index
        ' wins.
        For iL = 0 To CurrencyNdx - 1 'walk thru currency AR to find currency
            If LclCurrencyNameFrom = UCase(CurrencyNameAR(iL)) Then
                D1 = CurrencyXRateAR(iL)
                L1 = iL
            End If
            If LclCurrencyNameTo = UCase(CurrencyNameAR(iL)) Then
                D2 = CurrencyXRateAR(iL)
                L2 = iL
            End If
        Next iL
        ' A stored rate of 0 is treated as 1, so a currency without an entered rate converts one
        ' to one.
        If D1 = 0 Then D1 = 1
        If D2 = 0 Then D2 = 1
        If D1 < 0 Or D2 < 0 Then Exit Function 'currency was not in the home/input Currency array
#Disable Warning BC42016
        ' Converts by dividing by the source rate and multiplying by the target rate; for example
        ' 100 with rates 1.25 and 0.8 gives 100 / 1.25 = 80, then 80 * 0.8 = 64.
        D3 = (cl1 / D1)
#Enable Warning BC42016
        D3 = D3 * D2
        ' Math.Round rounds midpoints to even, so 0.125 at 2 places gives 0.12. When the target
        ' currency has 0 decimal places, the value is rounded to a whole number but formatted with
        ' CurrencyHomeDecDigits places.
        cl2 = Math.Round(D3, CurrencyDecPlacesIntAR(L2)) : iL = CurrencyHomeDecDigits
        If CurrencyDecPlacesIntAR(L2) > 0 Then iL = CurrencyDecPlacesIntAR(L2)
        ' Builds a format mask such as "0.00" for 2 places, so 64 comes back in pOutAmtStr as
        ' "64.00".
        s0 = "0." & New String("0"c, iL)
        pOutAmtStr = Format(cl2, s0)
        Return cl2
ExitProc:
        Exit Function
DoErrorHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Currency Convert Input 2 Purchase Err=" & Ern & " " & Erd
        If MyTesting = True Then
#If debug Then
            Stop
#End If
            ' Error 438 disables conversion for later calls by setting CurrencyNdx to -33, then
            ' continues with the next statement.
            If Ern = 438 Then CurrencyNdx = -33 : Resume Next
            Resume
        End If
        If Ern = 438 Then CurrencyNdx = -33 : Resume Next
        DoErrorsNoReturn(Msg, "CRITICAL" & vbTab & Msg, "Hit YES to continue, NO to terminate")  'msginvestigate not in error returning
        Resume ExitProc
    End Function
    '************************************************************************************************
    Function CurrencyConvertPurchase(ByRef pAmtStr As String, ByRef pName As String,
           Optional ByRef pCurrencyFromNdx As Integer = -3, Optional ByRef pCurrencyToNdx As Integer = -3,
           Optional ByRef pOutAmtStr As String = "", Optional ByRef pCurrencyInHome As Boolean = False,
           Optional ByRef pItem As String = "", Optional ByRef pOutReason As String = "") As Double 'qbo has no exchange rates.  so they must be entered
        Dim CurrencyNameFrom As String : Dim CurrencyNameTo As String
        On Error GoTo DoErrorHandler
        ' pOutAmtStr starts as the input text, and nAmtStr is the amount actually sent to the
        ' converter, which may be replaced by an item cost below.
        pOutReason = "" : Dim dConverted As Double = Val(pAmtStr) : pOutAmtStr = pAmtStr : Dim nAmtStr As String = pAmtStr
        If CurrencyNdx <= 0 Then  'GetCurrencyNameARAndExchangeAR not yet called
            Exit Function
        End If
        ' The source currency is the shared input currency unless a fallback or pCurrencyInHome
        ' switches it to the home currency.
        CurrencyNameFrom = CurrencyNameInput
        If pName = "" Then
            Exit Function
        End If
        ' A zero amount with an item name falls back to that item's stored cost, which is treated
        ' as a home-currency value.
        If Val(pAmtStr) = 0 Then
            If pItem = "" Then
                Exit Function
            End If
            Dim iItem As Integer = GetThisItemNdx(pItem) : If iItem < 0 Then Exit Function
            ' An empty stored cost stops here, leaving pOutAmtStr empty.
            pOutAmtStr = ItemXCostAR(iItem) : If pOutAmtStr = "" Then Exit Function Else nAmtStr = pOutAmtStr
            CurrencyNameFrom = CurrencyHomeName
        End If
        ' The vendor index is looked up by name only when the shared ThisVendorNdx is negative; a
        ' value set earlier is kept and used as is.
        If ThisVendorNdx < 0 Then
            If pName <> "" Then ThisVendorNdx = GetVendorNdx(pName)
        End If
        If ThisVendorNdx < 0 Then Exit Function
        ' The target is the vendor's currency, so a purchase amount is converted into what the
        ' vendor is billed in.
        CurrencyNameTo = VendorCurrencyNameAR(ThisVendorNdx) : If pCurrencyInHome = True Then CurrencyNameFrom = CurrencyHomeName
        If CurrencyNameFrom <> "" Then
            ' The conversion runs only when both names are known; otherwise dConverted keeps the
            ' input amount.
            If CurrencyNameTo <> "" Then dConverted = CurrencyConvertFrom2(nAmtStr, CurrencyNameFrom, CurrencyNameTo, pOutAmtStr:=pOutAmtStr)
        End If
        fnDebug("Currency Convert Purchase Exit " & dConverted & " inAmt=" & pAmtStr)
        Return dConverted
ExitProc:
        Exit Function
DoErrorHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Currency Convert Input 2 Purchase Err=" & Ern & " " & Erd
        If MyTesting = True Then
#If debug Then
            Stop
#End If
            ' On a 438 or qbErrNotInVer error the converters are switched off through CurrencyNdx,
            ' and execution continues with the next statement.
            If Ern = 438 Or Ern = qbErrNotInVer Then CurrencyNdx = -33 : Resume Next
            Resume
        End If
        If Ern = 438 Or Ern = qbErrNotInVer Then CurrencyNdx = -33 : Resume Next
        DoErrorsNoReturn(Msg, "CRITICAL" & vbTab & Msg, "Hit YES to continue, NO to terminate")  'msginvestigate not in error returning
        Resume ExitProc
    End Function
End Module
