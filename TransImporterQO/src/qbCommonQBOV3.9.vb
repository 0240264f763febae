' Creates a customer or an employee in QuickBooks Online through the Intuit IPP data types, using
' the remit-to address held in the shared CheckAdd object as the billing address. Both functions
' open the connection first and fill the shared BAddrAR array the same way: street lines are
' packed from slot 0, and city, region, postal code and country go in slots 13 to 16. They then
' hand the actual add to aQBCom. The customer version walks a colon-separated name from the leaf
' upward, recursively adding any parent that a query does not find, with a static depth counter
' shared by all nested calls. Errors go to a dialog and, for customers, to pOutReason.
Option Strict Off
Option Explicit On

Imports Intuit.Ipp.Data
Imports Intuit.Ipp.Exception
Imports Intuit.Ipp.QueryFilter
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Security
Imports Intuit.Ipp.DataService
Imports QBOAPIV3DT

Partial Module qbCommonQBOV3

    'Globals from common
    '==End Globals from common==

    Function CustomerAddFromCheckSub(pName As String, Optional pParent As String = "",
    Optional ByRef pOutNewName As String = Nothing,
    Optional ByRef pOutListID As String = Nothing, Optional ByRef pOutReason As String = "") As Boolean
        ' Returns True only when aQBCom.CustomerAddSub succeeds; a blank name, a stop request, a
        ' failed parent add and an error all leave it False.
        On Error GoTo ErrHandler
        ModName = "Customer Add Sub Com Hdr"
        pOutListID = ""
        pOutReason = ""
        If Not IsNothing(pOutListID) Then pOutListID = ""
        WhereAT = ModName
        QBOpen("", "", True, False, "", False, True, "")
        ' Cnt and pListNm are Static, so every recursive call for the parents of a name shares
        ' them; Cnt is the current nesting depth, raised once per call below and lowered once at
        ' ExitHere, and pListNm holds one slot per depth for the name a parent add hands back.
        Static Cnt As Short
        Static pListNm(10) As String
        Dim Cust As String
        Dim CustLast As String
        Dim tmp() As String
        Dim sptr As Integer = 0

        fnDebug("Customer Add Sub Com Hdr Entered Name/parent=" & pName & "/" & pParent, 5, False, True, True)

        Dim parentX As String = ""
        Dim CustX As String = pName
        Cust = CustX
        tmp = Split(Cust, ":")
        iFlds = UBound(tmp)
        If iFlds < 0 OrElse Cust = "" Then
            'a blank row, should not happen if gui ok
            Msg = "Blank row # " & InCnt
            DoErrorsNoReturn(Msg, "WARNING" & vbTab & InCnt & vbTab & Msg, "Hit YES to continue, NO to terminate",
                             MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
            ' Leaves before Cnt is raised, so the Cnt -= 1 at ExitHere is not needed on this
            ' path. Split of an empty name gives one empty element, so the name is also tested.
            Exit Function
        End If
        ' For "A:B:C", tmp holds A, B and C, iFlds is 2 and CustLast is "C", the name actually
        ' created at this level.
        CustLast = tmp(iFlds)
        Cnt += 1
        If iFlds > 0 Then
            'we have parent and customer/job
            sptr = Len(Cust)
            ' Scans back from the end to the last colon; for "A:B:C" sptr stops at 4 and
            ' Left(Cust, 3) gives the parent path "A:B", so the parent's own parents are handled
            ' by the next level of recursion.
            Do While sptr >= 1
                If Mid(Cust, sptr, 1) = ":" Then
                    Exit Do
                End If
                sptr = sptr - 1
            Loop
            parentX = Left(Cust, sptr - 1)

            ' The function calls itself with the parent path only when the full path is not found;
            ' the recursion ends at a name without a colon.
            If Not aQBCom.CustomerQuerySub(parentX, "", "", "", "", "", "", "", True, 500, Nothing, False, "", False,
                                           "", "", Nothing, False, "", "", False, "", Date.MinValue, Date.MinValue,
                                           "", False, "") Then
                fnDebug("Customer add sub com hdr, Adding parent=" & parentX, 5, False, True, True)
                If Not CustomerAddFromCheckSub(parentX, "", pListNm(Cnt - 1), Nothing, pOutReason) Then
                    ' Setting Cnt to 1 lets ExitHere bring it to 0, and because this call then
                    ' returns False, each calling level takes the same branch, so the whole chain
                    ' stops with the depth counter back at 0.
                    Cnt = 1 'bag out if we arent getting. the adds from WS are iffy
                    GoTo ExitHere
                Else
                    If pListNm(Cnt - 1) = "" Then
                        CustX = Trim(tmp(Cnt - 1))
                    Else
                        CustX = pListNm(Cnt - 1)
                        If parentX <> "" Then parentX = pListNm(Cnt - 1)
                    End If
                End If
            Else
                fnDebug("Customer add sub com hdr, parent found=" & parentX, 5, False, True, True)
            End If
        ElseIf iFlds = 0 Then
            parentX = ""
            CustX = Trim(tmp(iFlds))
        End If
        'end recursion

        CustX = CustLast
        On Error GoTo ErrHandler

        fnDebug("Customer Add Sub Com Hdr Name/parent=" & pName & "/" & parentX, 5, False, True, True)
        CustomerAdd = New Customer

        ' Street lines are packed from slot 0 with blank ones skipped, so three filled lines out
        ' of five land in slots 0 to 2; city, region, postal code and country always use slots 13
        ' to 16. Cust is reused for each value read, so it no longer holds the name after this
        ' block.
        ReDim BAddrAR(20)
        iAD = 0
        SAddrAR = Nothing
        If CheckAdd.RemitToAddr IsNot Nothing Then
            QBAPIV3Cl.QBGetVal(CheckAdd.RemitToAddr.Line1, Cust, False, False, False)
            If Cust <> "" Then
                BAddrAR(iAD) = Cust
                iAD += 1
            End If
            QBAPIV3Cl.QBGetVal(CheckAdd.RemitToAddr.Line2, Cust, False, False, False)
            If Cust <> "" Then
                BAddrAR(iAD) = Cust
                iAD += 1
            End If
            QBAPIV3Cl.QBGetVal(CheckAdd.RemitToAddr.Line3, Cust, False, False, False)
            If Cust <> "" Then
                BAddrAR(iAD) = Cust
                iAD += 1
            End If
            QBAPIV3Cl.QBGetVal(CheckAdd.RemitToAddr.Line4, Cust, False, False, False)
            If Cust <> "" Then
                BAddrAR(iAD) = Cust
                iAD += 1
            End If
            QBAPIV3Cl.QBGetVal(CheckAdd.RemitToAddr.Line5, Cust, False, False, False)
            If Cust <> "" Then
                BAddrAR(iAD) = Cust
                iAD += 1
            End If

            QBAPIV3Cl.QBGetVal(CheckAdd.RemitToAddr.City, Cust, False, False, False)
            If Cust <> "" Then BAddrAR(13) = Cust
            QBAPIV3Cl.QBGetVal(CheckAdd.RemitToAddr.CountrySubDivisionCode, Cust, False, False, False)
            If Cust <> "" Then BAddrAR(14) = Cust
            QBAPIV3Cl.QBGetVal(CheckAdd.RemitToAddr.PostalCode, Cust, False, False, False)
            If Cust <> "" Then BAddrAR(15) = Cust
            QBAPIV3Cl.QBGetVal(CheckAdd.RemitToAddr.Country, Cust, False, False, False)
            If Cust <> "" Then BAddrAR(16) = Cust
        End If
        ' If this lookup raises bStop, the add is skipped, retB is set to 2 and the function
        ' returns False.
        GetIfThereEither(Cust, cboColsResaleNoEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
        If bStop Then
            bStopIgnore = False
            retB = 2
            GoTo ExitHere
        End If

        CustomerAddFromCheckSub = aQBCom.CustomerAddSub(CustX, Nothing, Nothing, Nothing, "", "",
            Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, BAddrAR, Nothing,
            Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "", Nothing, False, False,
            Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "", "", "", Date.MinValue, "", "",
            Nothing, "", "", "", "", "", "", "", "", "", "", "",
            Nothing, False, False, True, "", "", "", "", -49, "", pOutReason)
        If CustomerAddFromCheckSub Then
            ' Success is written to the log with the global ListID; both outcomes then leave
            ' through ExitHere so that Cnt is lowered.
            CreditMemoFromIIFI.DoWriteLog("", "", "", "", "Customer", ListID, Nothing, "Added")
            GoTo ExitHere
        Else
            GoTo ExitHere
        End If

' Reached only when the error handler resumes here, which it does when WhereAT reads "Customer
' Collection"; an empty ListID is then filled from CustomerRet's Id, and EditSequence from its
' SyncToken.
QBFC1CustomerAdd_GoodExit:
        WhereAT = "After Customer Collection"
        If Len(ListID) = 0 Then
            ListID = CustomerRet.Id
            EditSequence = CustomerRet.SyncToken
            GoTo ExitHere
        End If
ExitHere:
        ' Balances the Cnt += 1 of this call, so the depth drops back by one as each level
        ' returns.
        Cnt -= 1
        fnDebug("Customer Add From Check Sub Exit " & CustomerAddFromCheckSub & " " & pOutReason & " Name=" & pName, 5, False, True, True)
        Exit Function

ErrHandler:
        Ern = Err.Number
        Erd = Err.Description
        pOutReason = "Customer Add Sub iif err=" & Ern & " " & Erd
        ' In testing mode, Stop breaks into the debugger and Resume retries the failing line.
        If MyTesting Then Stop : Resume
        ' Error 438, and below it qbErrNotInVer, are passed over and execution continues at the
        ' next statement.
        If Ern = 438 Then Resume Next
        fnDebug(pOutReason, 5, False, True, True)
        ' Clears the collection, stores the response detail, turns error handling off and resumes
        ' at the good-exit label instead of showing a dialog.
        If WhereAT = "Customer Collection" Then
            CollectionClear(CustomerCollection, "")
            CustomerCollection.Add(Response.Detail)
            On Error GoTo 0
            Resume QBFC1CustomerAdd_GoodExit
        End If
        If Err.Number = qbErrNotInVer Then Resume Next
        DoErrorsNoReturnCancelStop(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & vbTab & pOutReason,
                                   "Hit YES to continue, NO to terminate, Cancel to cancel operation",
                                   MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        ' After the decrement at ExitHere, this leaves Cnt at -4.
        Cnt = -3 'rather let it fail later - so can do rest of items and report all failures. This currently used in One at a time as does not call again.
        Resume ExitHere
    End Function

    Function EmployeeAddFromCheckSub(pName As String,
    Optional pFName As String = "", Optional pLName As String = "", Optional pMName As String = "",
    Optional ByRef pAddrAR As Object = Nothing, Optional ByRef pOutReason As String = "") As Boolean
        Dim NameStr As String
        ' Returns False without trying when pName is blank; otherwise returns the result of
        ' aQBCom.EmployeeAddSub and counts each success in TheCountsAR(14).
        On Error GoTo ErrHandler

        pOutReason = ""
        fnDebug("Employee Name Add From Check Sub Entered " & pName, 5, False, True, True)
        QBOpen("", "", True, False, "", False, True, "")

        If pName = "" Then Exit Function 'Employee necessary
        Dim NewName As String = pName
        ' Name splitting runs only when the first or last name is missing, and then both are
        ' replaced.
        If pFName = "" OrElse pLName = "" Then
            ' Runs of four, three and two spaces are collapsed in that order, so "John   Smith"
            ' becomes "John Smith" before splitting.
            NameStr = Replace(Replace(Replace(pName, "    ", " "), "   ", " "), "  ", " ")
            sAR = Split(NameStr, ",") 'try first assuming in order Lname, Fname
            sarCnt = UBound(sAR)
            sAR2 = Split(NameStr, " ")
            sar2Cnt = UBound(sAR2)
            ' With a comma, the first part is the last name and the last part the first name:
            ' "Smith,John" gives last "Smith" and first "John", and in "A,B,C" the middle part is
            ' dropped.
            If sarCnt > 0 Then 'ok to try first as Lname, Fname
                pFName = sAR(sarCnt) : pLName = sAR(0) 'fname is last
            Else
                'case if first space first name is wrong
                pFName = sAR2(0)
                sAR2(0) = "" : NameStr = Trim(Join(sAR2, " "))
                pLName = NameStr
            End If
        End If

        ' Same address layout as for customers; NameStr is free to be reused for each value once
        ' the names are set.
        ReDim BAddrAR(20)
        iAD = 0
        SAddrAR = Nothing
        If CheckAdd.RemitToAddr IsNot Nothing Then
            QBAPIV3Cl.QBGetVal(CheckAdd.RemitToAddr.Line1, NameStr, False, False, False)
            If NameStr <> "" Then
                BAddrAR(iAD) = NameStr
                iAD += 1
            End If
            QBAPIV3Cl.QBGetVal(CheckAdd.RemitToAddr.Line2, NameStr, False, False, False)
            If NameStr <> "" Then
                BAddrAR(iAD) = NameStr
                iAD += 1
            End If
            QBAPIV3Cl.QBGetVal(CheckAdd.RemitToAddr.Line3, NameStr, False, False, False)
            If NameStr <> "" Then
                BAddrAR(iAD) = NameStr
                iAD += 1
            End If
            QBAPIV3Cl.QBGetVal(CheckAdd.RemitToAddr.Line4, NameStr, False, False, False)
            If NameStr <> "" Then
                BAddrAR(iAD) = NameStr
                iAD += 1
            End If
            QBAPIV3Cl.QBGetVal(CheckAdd.RemitToAddr.Line5, NameStr, False, False, False)
            If NameStr <> "" Then
                BAddrAR(iAD) = NameStr
                iAD += 1
            End If

            QBAPIV3Cl.QBGetVal(CheckAdd.RemitToAddr.City, NameStr, False, False, False)
            If NameStr <> "" Then BAddrAR(13) = NameStr
            QBAPIV3Cl.QBGetVal(CheckAdd.RemitToAddr.CountrySubDivisionCode, NameStr, False, False, False)
            If NameStr <> "" Then BAddrAR(14) = NameStr
            QBAPIV3Cl.QBGetVal(CheckAdd.RemitToAddr.PostalCode, NameStr, False, False, False)
            If NameStr <> "" Then BAddrAR(15) = NameStr
            QBAPIV3Cl.QBGetVal(CheckAdd.RemitToAddr.Country, NameStr, False, False, False)
            If NameStr <> "" Then BAddrAR(16) = NameStr
        End If
        ' pName is passed both as the display name and as NewName.
        EmployeeAddFromCheckSub = aQBCom.EmployeeAddSub(EmployeeRet, pName, pLName, pFName, pMName, "", "", NewName,
            Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, BAddrAR,
            Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, False, False,
            Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "", Date.MinValue, "", "", "", pOutReason)

        If EmployeeAddFromCheckSub Then
            TheCountsAR(14) += 1
        End If
        Exit Function

ErrHandler:
        Ern = Err.Number : Erd = Err.Description
        Msg = "Employee Add From Check Sub Err=" & Ern & " " & Erd & " " & WhereAT
        If MyTesting Then Stop : Resume
        ' The error is shown to the user with Yes, No and Cancel; there is no Resume, so the
        ' function ends here, returning False unless the add had already been assigned True.
        DoErrorsNoReturnCancel(Msg, "ERROR" & Msg,
            "Hit YES to continue, NO to terminate, Cancel to cancel operation",
            MsgBoxStyle.YesNo, 7, False, False, True, Nothing)
        ' A retB of 2 marks a cancel, which is also shown on the main form's status label.
        If retB = 2 Then aTransImporterM.FormMain.lblMsg.Text = "Cancelled (EAS004193) " & Msg
    End Function
End Module
