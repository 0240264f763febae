' Holds the connection and company-lookup helpers for a QuickBooks Online import, all working
' through module-level state rather than returned objects. QBOpen shows the connect dialog, then
' calls QBOpenIt and a company query only when no connection is flagged open. QBClose clears the
' shared context and data service in both this module and QBAPIV3Cl so both sides agree.
' ParseCompanyRet copies fields from a returned Company into global company variables, and
' GetItemTaxCode stores an item's sales tax code in the array slot at ItemXndx. Most routines log
' through fnDebug and report unexpected errors through ErrorHandling.DoErrorsNoReturn, while the
' On Error handlers skip error 438 and qbErrNotInVer with Resume Next.
Option Strict Off
Option Explicit On

Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.QueryFilter
Imports Intuit.Ipp.Security
Imports Intuit.Ipp.Exception
Imports Intuit.Ipp.DataService
Imports QBOAPIV3DT.QBAPIV3Cl
Imports QBOAPIV3DT.QBCommonCL

Partial Module qbCommonQBOV3
    ''' <summary>
    ''' Clears every ByRef output and returns True without performing a lookup, so a caller gets
    ''' empty type, list ID and edit sequence values together with success.
    ''' </summary>
    Public Function EntityQuerySubObsolete(Optional ByVal pName As String = "",
                                 Optional ByVal pListID As String = "",
                                 Optional ByVal pMatchCriterion As String = "",
                                 Optional ByRef pOutObj As Object = Nothing,
                                 Optional ByRef pOutType As String = "",
                                 Optional ByRef pOutRetType As Object = Nothing,
                                 Optional ByRef pOutRetTypeStr As String = "",
                                 Optional ByRef pOutOrType As String = "",
                                 Optional ByRef pOutEditSequence As String = "",
                                 Optional ByRef pOutListID As String = "",
                                 Optional ByVal pDoReverseAlso As Boolean = False,
                              Optional ByRef pOutIsOrigCustNm As Boolean = False,
                              Optional ByRef pOutName As String = "",
 Optional ByRef pOutReason As String = "") As Boolean
        pOutReason = ""
        pOutEditSequence = ""
        pOutIsOrigCustNm = False
        pOutListID = ""
        pOutType = ""
        pOutOrType = ""
        pOutObj = Nothing
        EntityQuerySubObsolete = True
        fnDebug("Entity QuerySube Exit " & EntityQuerySubObsolete & " " & pOutReason, 5, False, True, True)
        Exit Function
localerr:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Entity QuerySub Err=" & CStr(Ern) & " " & Erd
        If MyTesting Then Stop
        ' Error 438 (an object lacks the requested member) and qbErrNotInVer are treated as a
        ' missing feature, and Resume Next continues with the statement after the one that failed.
        If Ern = 438 Or Ern = qbErrNotInVer Then
            CurrencyNdx = -33 'not multicurrency
            Resume Next
        End If
        If MyTesting Then Stop
        ErrorHandling.DoErrorsNoReturn(Msg, "CRITICAL" & vbTab & Msg, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, False, Nothing)
    End Function

    ''' <summary>
    ''' Reads the item's SalesTaxCodeRef into ItemXTaxCodeAR at index ItemXndx and returns that
    ''' value, so the caller must set ItemXndx to the item's slot first, and the array keeps the
    ''' code afterwards. Returns an empty string when pItemObj is Nothing.
    ''' </summary>
    Public Function GetItemTaxCode(ByRef pItemObj As Intuit.Ipp.Data.Item) As String
        GetItemTaxCode = ""
        On Error GoTo localerr
        If pItemObj Is Nothing Then
            fnDebug("Get Item Tax Code the object is nothing ", 5, False, True, True)
            GoTo Exit1
        End If

        Call QBGetValRN(pItemObj.SalesTaxCodeRef, ItemXTaxCodeAR(ItemXndx), False, False)
        fnDebug("Get Item Tax Code tax code=" & ItemXTaxCodeAR(ItemXndx) & " Item=" & Item & " ndx=" & CStr(ItemXndx), 8, False, True, True)

        GetItemTaxCode = ItemXTaxCodeAR(ItemXndx)
Exit1:
        fnDebug("Get Item Tax Code exit " & GetItemTaxCode & " tax code=" & ItemXTaxCodeAR(ItemXndx) & " Item=" & Item & " ndx=" & CStr(ItemXndx), 8, False, True, True)
        Exit Function
localerr:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Get Item Tax Code err=" & CStr(Ern) & " " & Erd & vbCrLf & WhereAT
        If MyTesting Then
            If Ern = qbErrNotInVer OrElse Ern = 438 Then Resume Next
            Stop
            If Ern = qbErrNotInVer OrElse Ern = 438 Then Resume Next
            Exit Function
            Resume
        End If
        ' Outside testing, a missing-member or version error resumes at the next statement, so the
        ' function can still return whatever the slot holds. Any other error is reported and
        ' control jumps to Exit1, returning the empty default if the assignment was not reached.
        If Ern = qbErrNotInVer OrElse Ern = 438 Then Resume Next
        ErrorHandling.DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, False, Nothing)
        Resume Exit1
    End Function
    ''' <summary>
    ''' Drops the SDK context and data service and pushes the same Nothing values into the shared
    ''' fields on QBAPIV3Cl, so neither this module nor the API class keeps a live connection.
    ''' Clearing QBOpened makes the next QBOpen show the connect dialog again. Declared without As,
    ''' it returns True as an Object.
    ''' </summary>
    Public Function QBClose()
        TheContext = Nothing
        TheDataService = Nothing
        QBOAPIV3DT.QBAPIV3Cl.theContext = TheContext
        QBOAPIV3DT.QBAPIV3Cl.TheDataService = TheDataService
        QBOpened = False
        QBClose = True
    End Function

    ''' <summary>
    ''' Returns True at once if a connection is already flagged. Otherwise it runs the connect
    ''' dialog and, only if the dialog did not itself leave the connection open, opens through
    ''' QBOpenIt and then queries the company. Of the parameters, only pOutReason is read or set
    ''' here.
    ''' </summary>
    Public Function QBOpen(Optional ByVal pQBFFn As String = "",
                   Optional ByRef pHowOpen As String = "",
                   Optional ByRef pCloseIfNoQB As Boolean = True,
                   Optional ByRef pUnAttended As Boolean = False,
                   Optional ByRef pCompFile As String = "",
                   Optional ByRef pQuick As Boolean = False,
                   Optional pClear As Boolean = True,
                   Optional ByRef pOutReason As String = "") As Boolean

        Dim xx As Integer, wasopened As Boolean
        Dim dlgResult As Windows.Forms.DialogResult


        wasopened = QBOpened

        If QBOpened Then
            QBOpen = True
            Exit Function
        End If

        Try

            ' Cleared before the dialog so a value of 2 left by an earlier attempt does not cancel
            ' this one.
            retB = 0

            ' Abort calls CloseEnd, Cancel leaves QBOpen False with a reason, and any other result
            ' falls through.
            dlgResult = frmQBConnectDist.ShowDialog()
            Select Case dlgResult
                Case Windows.Forms.DialogResult.Abort
                    fnDebug("frm QB Connnect Dist Aborting", 5, False, True, True)
                    CloseEnd()
                Case Windows.Forms.DialogResult.Cancel
                    pOutReason = "frm QB Connnect Dist Cancel"
                    Exit Try
            End Select

            ' A retB of 2 or an Abort copies the connect form's message to the main form and
            ' returns False.
            If retB = 2 OrElse dlgResult = Windows.Forms.DialogResult.Abort Then
                FormMain.lblMsg.Text = FormQBConnectDist.lblMsg.Text
                Exit Try
            End If

            If QBCompanySelectedFromForm <> "" Then
                FormMain.cboCompanyCurr.Text = QBCompanySelectedFromForm
            Else
                xx = xx
            End If

            If Not QBOpened AndAlso retB = 2 Then Exit Try

            ' The dialog may have completed the connection itself. This early Exit Function then
            ' skips the exit log at the end.
            If QBOpened Then
                QBOpen = True
                Exit Function
            End If

            QBOpen = QBOpenIt(False, False, False, False, pOutReason)
            If QBOpen Then
                ' The company query runs only after a successful open, and its result does not
                ' change QBOpen.
                If Not aQBCom.CompanyQuerySub(Nothing, Nothing, "", Nothing, Nothing, Nothing, pOutReason) Then

                    xx = xx

                End If
            End If
        Catch ex As Exception
            ' The reason combines Err.Number, the exception message, the inner exception message
            ' when present, and, in testing, the stack trace. It is both returned and passed to
            ' the critical report.
            pOutReason = "QuickBooks Open Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason = pOutReason & " " & ex.InnerException.Message
            If MyTesting AndAlso ex.StackTrace IsNot Nothing Then pOutReason = pOutReason & " " & ex.StackTrace.ToString
            If MyTesting Then Stop
            QBOpen = False
            ErrorHandling.DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, False, Nothing)
        End Try
        fnDebug("QuickBooks Open Exit " & QBOpen & " " & pOutReason & " QuickBooks Open=" & wasopened, 5, False, True, True)
Exit1:
    End Function
    ''' <summary>
    ''' Copies name, addresses, phone, fax and email from a Company into module-level globals,
    ''' writing each only when the source value is not Nothing, so a field absent from this company
    ''' keeps whatever an earlier call stored. Declared without As, it returns True on completion
    ''' and Nothing when pCompanyRet is Nothing or an unexpected error occurs, with pOutReason set
    ''' in both of those cases. WhereAT marks the current section for the error message.
    ''' </summary>
    Public Function ParseCompanyRet(ByRef pCompanyRet As Intuit.Ipp.Data.Company,
                   ByRef pCountry As String,
                   Optional ByRef pOutReason As String = "")
        fnDebug("Parse Company Ret Entered ", 5, False, True, True)
        WhereAT = "PCR, Enter "
        On Error GoTo localerr
        Dim Xa As String
        If pCompanyRet Is Nothing Then
            pOutReason = "Company ret is nothing"
            GoTo Exit1
        End If
        If pCompanyRet.CompanyName IsNot Nothing Then QBCompanyName = pCompanyRet.CompanyName
        WhereAT = "PCR, Before Cust ar"
        If pCompanyRet.LegalName IsNot Nothing Then CompanyLegalName = pCompanyRet.LegalName
        WhereAT = "PCR, Line "
        If pCompanyRet.CompanyAddr IsNot Nothing Then
            If pCompanyRet.CompanyAddr.Line1 IsNot Nothing Then CompanyAddr1 = pCompanyRet.CompanyAddr.Line1
            If pCompanyRet.CompanyAddr.Line2 IsNot Nothing Then CompanyAddr2 = pCompanyRet.CompanyAddr.Line2
            If pCompanyRet.CompanyAddr.Line3 IsNot Nothing Then CompanyAddr3 = pCompanyRet.CompanyAddr.Line3
            If pCompanyRet.CompanyAddr.Line4 IsNot Nothing Then CompanyAddr4 = pCompanyRet.CompanyAddr.Line4
            If pCompanyRet.CompanyAddr.City IsNot Nothing Then CompanyCity = pCompanyRet.CompanyAddr.City
            ' Resume Next guards the state and country reads. CompanyState is blanked first so a
            ' failed read leaves it empty rather than stale.
            On Error Resume Next

            CompanyState = ""
            CompanyState = pCompanyRet.CompanyAddr.CountrySubDivisionCode
            ' QBCountry comes from the shared value on QBAPIV3Cl, not from this company's address,
            ' and it drives the country check near the end.
            QBCountry = QBOAPIV3DT.QBAPIV3Cl.QBCountry
            On Error GoTo localerr
            If pCompanyRet.CompanyAddr.PostalCode IsNot Nothing Then CompanyPostalCode = pCompanyRet.CompanyAddr.PostalCode
            If pCompanyRet.CompanyAddr.Country IsNot Nothing Then CompanyCountry = pCompanyRet.CompanyAddr.Country

        End If
        WhereAT = "PCR, Legal Line "
        If pCompanyRet.LegalAddr IsNot Nothing Then
            Dim XaCountryCodeCompany As String = ""
            If pCompanyRet.LegalAddr.Line1 IsNot Nothing Then CompanyLegalAddr1 = pCompanyRet.LegalAddr.Line1
            If pCompanyRet.LegalAddr.Line2 IsNot Nothing Then CompanyLegalAddr2 = pCompanyRet.LegalAddr.Line2
            If pCompanyRet.LegalAddr.Line3 IsNot Nothing Then CompanyLegalAddr3 = pCompanyRet.LegalAddr.Line3
            If pCompanyRet.LegalAddr.Line4 IsNot Nothing Then CompanyLegalAddr4 = pCompanyRet.LegalAddr.Line4
            If pCompanyRet.LegalAddr.City IsNot Nothing Then CompanyLegalCity = pCompanyRet.LegalAddr.City

            ' Both are blanked before the guarded read, and the province is then set equal to the
            ' legal state, so the two always match after this block.
            CompanyLegalProvince = ""
            CompanyLegalState = ""
            On Error Resume Next

            aQBCom.QBGetVal(pCompanyRet.LegalAddr.CountrySubDivisionCode, CompanyLegalState, False, False, False)
            On Error GoTo localerr
            CompanyLegalProvince = CompanyLegalState
            If pCompanyRet.LegalAddr.PostalCode IsNot Nothing Then CompanyLegalPostalCode = pCompanyRet.LegalAddr.PostalCode
            If pCompanyRet.LegalAddr.Country IsNot Nothing Then XaCountryCodeCompany = pCompanyRet.LegalAddr.Country

        End If

        WhereAT = "PCR, Line For Cust "
        ' This pass reads the company address again into locals only, and it fetches the
        ' subdivision code only when DoingQBOE is False.
        If pCompanyRet.CompanyAddr IsNot Nothing Then
            If pCompanyRet.CompanyAddr.Line1 IsNot Nothing Then Xa = pCompanyRet.CompanyAddr.Line1
            If pCompanyRet.CompanyAddr.Line2 IsNot Nothing Then Xa = pCompanyRet.CompanyAddr.Line2
            If pCompanyRet.CompanyAddr.Line3 IsNot Nothing Then Xa = pCompanyRet.CompanyAddr.Line3
            If pCompanyRet.CompanyAddr.Line4 IsNot Nothing Then Xa = pCompanyRet.CompanyAddr.Line4
            If pCompanyRet.CompanyAddr.City IsNot Nothing Then Xa = pCompanyRet.CompanyAddr.City
            Dim XCompanyState As String
            If Not DoingQBOE Then
                XCompanyState = ""
                On Error Resume Next

                aQBCom.QBGetVal(pCompanyRet.CompanyAddr.CountrySubDivisionCode, XCompanyState, False, False, False)
                On Error GoTo localerr
            End If

            If pCompanyRet.CompanyAddr.PostalCode IsNot Nothing Then Xa = pCompanyRet.CompanyAddr.PostalCode
            If pCompanyRet.CompanyAddr.Country IsNot Nothing Then Xa = pCompanyRet.CompanyAddr.Country

        End If
        WhereAT = "PCR, Phone "
        ' PrimaryPhone and Fax copy FreeFormNumber as is, which may itself be Nothing.
        If pCompanyRet.PrimaryPhone IsNot Nothing Then CompanyPhone = pCompanyRet.PrimaryPhone.FreeFormNumber
        If pCompanyRet.Fax IsNot Nothing Then CompanyFax = pCompanyRet.Fax.FreeFormNumber
        If pCompanyRet.Email IsNot Nothing Then CompanyEmail = pCompanyRet.Email.Address
        If pCompanyRet.Email IsNot Nothing Then Xa = pCompanyRet.Email.Address

        If pCompanyRet.WebSite IsNot Nothing Then
            Dim XWebSite As String = ""
            aQBCom.QBGetVal(pCompanyRet.WebSite.URI, XWebSite, False, False, False)
        End If
        ' For CA nothing further is read. For US, EmployerId is read when present.
        If QBCountry = "CA" Then
        ElseIf QBCountry = "US" Then
            If pCompanyRet.EmployerId IsNot Nothing Then Xa = pCompanyRet.EmployerId

        End If
        WhereAT = "PCR, Data Ext "
        ParseCompanyRet = True
Exit1:
        fnDebug("Parse Company Ret Exit " & ParseCompanyRet & " " & pOutReason, 5, False, True, True)
        Exit Function
localerr:
        Ern = Err.Number
        Erd = Err.Description

        Msg = "Parse Company Ret Err=" & CStr(Ern) & " " & Erd & " " & WhereAT
        ' In testing, missing-member and version errors skip ahead, while any other error stops
        ' and Resume retries the failing statement.
        If MyTesting Then
            If Ern = 438 Or Ern = qbErrNotInVer Then Resume Next
            Stop
            Resume
        End If
        ' Outside testing, the same two errors skip to the next statement so absent properties do
        ' not abort parsing. Anything else sets pOutReason, is reported, and exits through Exit1
        ' without setting the return to True.
        If Ern = 438 Or Ern = qbErrNotInVer Then Resume Next
        pOutReason = Msg
        ErrorHandling.DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, False, Nothing)
        Resume Exit1
    End Function
End Module
