' Looks up, queries and creates QuickBooks customers and accounts for the importer, working
' against the customer and account caches held in QBAPIV3Cl. CustomerQueryFromTabOrQB gets a
' starting index from GetCustomerNdx and scans the cached name arrays for a match. It may then
' query through aQBCom.CustomerQuerySub and refresh or append the cache entry, or hand off to the
' main form to add the customer. AddTheAccount builds a parent-qualified name from main form
' settings, creates the account through aQBCom.AccountAddSub and appends it to the account cache.
' Results also travel through shared values such as ListID, CustomerRet, AccountRet and retB.
Option Strict Off
Option Explicit On

Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.office.core
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.QueryFilter
Imports System.Web
Imports Intuit.Ipp.Security
Imports Intuit.Ipp.Exception
Imports Intuit.Ipp.DataService
Imports Newtonsoft.Json
Imports QBOAPIV3DT


Module aQBRelated

    Public QBEditionStr As String
    Public QBFileMode As Integer
    Public BillAnsPtr As Integer, BillCachePtr As Integer 'these are for the pos on added bills
    Public BillAnsPtrsAR() As Integer 'this is for the pos on added bills for large models
    Public Const NameMax As Short = 200
    Public Const QBAccntSepChr As String = "·"
    Public Const ItemMaxSubs As Integer = 5

    Public bUseXMLRP1 As Boolean, bUseXMLRP2 As Boolean

    Public ShipMethodAR() As String
    Public CFTrnsAR() As String 'looking to turn £0.00 into 0.00

    Public QBVerMaj As String = "20"
    Public PriceDecimals As Short = 5

    Public LineAmountStr As String = ""
    Public LineAmountDbl As Double

    Public DescPurchase As String = ""
    Public bUseQBFC As Boolean = True

    ''' <summary>
    ''' Returns True when the customer is matched, leaving its cache position in
    ''' QBAPIV3Cl.ThisCustomerNdx, its cached full name in pName and its id in ListID. On failure
    ''' pOutReason carries the reason.
    ''' </summary>
    Public Function CustomerQueryFromTabOrQB(ByRef pName As String, Optional ByVal pListId As String = "", Optional ByRef pJob As String = "", Optional ByRef pDoJob As Boolean = True, Optional ByRef pDoQuery As Boolean = True, Optional ByRef pOutCustomerRet As Customer = Nothing, Optional ByVal pDoQueryForce As Boolean = True, Optional ByVal pDoReverse As Boolean = False, Optional ByVal pRemoveCommas As Boolean = False, Optional ByRef pOutReason As String = "") As Boolean
        Dim i As Integer, s As String, OrgName As String = pName
        Dim Customer As Customer = Nothing

        On Error GoTo ErrorHandler
        Dim NameA As String = ""
        pOutReason = ""
        fnDebug("Customer Query From Tab Or QB Entered Name=" & pName & " id=" & pListId & " job=" & pJob & " dojob=" & pDoJob & " query=" & pDoQuery & " forceQuery=" & pDoQueryForce)

        ' From program version 7 on, the comma and reverse options come from the main form's check
        ' boxes and override whatever the caller passed.
        If thisPV >= 7 Then
            pRemoveCommas = aTransImporterM.FormMain.chkRemoveCommasSpaces.Checked
            pDoReverse = aTransImporterM.FormMain.chkCustomerNameReverse.Checked
        End If

        ' Reset before any lookup so that an early exit never leaves the index of a previous
        ' customer.
        QBAPIV3Cl.ThisCustomerNdx = -494

        If (pName = "") And (pJob = "") Then
            pOutReason = "Customer query name is blank"
            GoTo JumpR2
        End If

        If pJob <> "" Then
            i += 0
        End If
        Dim CustQCon As Boolean = False, CustQCnt As Integer = 500, CustQTopCnt As Integer = 100, CustTCn As Integer = -33
        Dim CustSetQBFilters As Boolean = False, UPQBFilters As Boolean = False

        Dim tO4 As String = ""

        ' Of the values handed to CheckCustomerBounds, only tO4 is used later, where it is passed
        ' into CustomerQuerySub.
        QBAPIV3Cl.CheckCustomerBounds(CustQCon, CustQCnt, CustQTopCnt, CustTCn, CustSetQBFilters, UPQBFilters, tO4)

        Dim Name1 As String, Job1 As String, FullName As String
        ' Matching is case-insensitive: both the search names and the cached names are upper-cased
        ' before they are compared.
        Name1 = UCase(pName) : Job1 = UCase(pJob)

        If pDoJob Then
            If pJob = "" Then
                i += 0
            End If
        End If
        If (Name1 = "") And ((pDoJob = False) Or (pJob = "")) Then
            pOutReason = "Names Blank"
            GoTo JumpR2
        End If

        ' FullName is built in Name:Job form before commas are stripped; with no job the trailing
        ' colon is dropped, so "ACME" with a blank job gives "ACME".
        FullName = Name1 & ":" & Job1
        If FullName.EndsWith(":") Then
            FullName = Microsoft.VisualBasic.Left(FullName, Len(FullName) - 1)
        End If
        Dim TsName As String = "", TsJob As String = ""

        If pRemoveCommas Then
            ' Strips commas, then collapses runs of spaces, so "SMITH,  JOHN" becomes "SMITH
            ' JOHN" and then "SMITH JOHN".
            Name1 = Replace(Replace(Replace(Replace(Name1, ",", ""), "    ", " "), "   ", " "), "  ", " ")
            Job1 = Replace(Replace(Replace(Replace(Job1, ",", ""), "    ", " "), "   ", " "), "  ", " ")
        End If

        Dim Name2 As String = Name1 : Dim Job2 As String = Job1

        ' Name2 and Job2 hold the words in reverse order, e.g. "JOHN SMITH" becomes "SMITH JOHN",
        ' which lets a first-last name match a cached last-first entry.
        If pDoReverse Then
            Dim s1() As String = Split(Name1, " ") : Dim s3() As String = Split(Job1, " ")
            Name2 = ""
            For i = s1.Length - 1 To 0 Step -1
                Name2 = Name2 & s1(i) & " "
            Next
            Job2 = ""
            For i = s3.Length - 1 To 0 Step -1
                Job2 = Job2 & s3(i) & " "
            Next

            Name2 = Trim(Name2) : Job2 = Trim(Job2)
        End If

        If pName.Contains("Zorlak") Then
            i += 0
        End If

        Dim cn As Integer = -83832
        Dim CustFnd As Boolean

        ' GetCustomerNdx supplies the start of the scan; a negative result starts it at 0. CustFnd
        ' records whether the customer was already cached, which later decides between appending a
        ' new entry and only updating the existing one.
        cn = QBAPIV3Cl.GetCustomerNdx(pName, True, False, pListId, True, ListID, EditSequence, Customer)
        CustFnd = cn > -1
        i = cn
        QBAPIV3Cl.ThisCustomerNdx = cn

        If i < 0 Then i = 0
        For i = i To QBAPIV3Cl.CustomerNdx - 1
            TsName = UCase(QBAPIV3Cl.CustomerFNAR(i)) : TsJob = UCase(QBAPIV3Cl.CustomerNameAR(i))

            ' Cached names get the same space collapsing and comma removal as the search names, so
            ' both sides are compared alike.
            If pDoReverse Or pRemoveCommas Then

                TsName = Replace(Replace(Replace(TsName, "    ", " "), "   ", " "), "  ", " ")
                TsJob = Replace(Replace(Replace(TsJob, "    ", " "), "   ", " "), "  ", " ")

                TsName = Replace(TsName, ",", "")
                TsJob = Replace(TsJob, ",", "")

            End If

            ' And binds tighter than Or, so this matches when: outside job mode Name1 equals the
            ' cached full name; in job mode Job1 equals the cached name; or the reversed Name2
            ' equals a non-blank cached name.
            If ((pDoJob = False) And (Name1 <> "") And (Name1 = UCase(TsName))) Or
          (((pDoJob) And (Name1 <> "")) And ((Job1 = UCase(TsJob)))) Or
          (UCase(Name2) = UCase(TsJob)) And (TsJob <> "") Then
                QBAPIV3Cl.ThisCustomerNdx = i

                pName = QBAPIV3Cl.CustomerFNAR(QBAPIV3Cl.ThisCustomerNdx)
                ListID = QBAPIV3Cl.CustomerIDAR(QBAPIV3Cl.ThisCustomerNdx)
                CustomerQueryFromTabOrQB = True
                CustFnd = True
                ' With a forced query the scan stops and the match is still checked against
                ' QuickBooks below; otherwise the cached match is returned at once.
                If pDoQueryForce Then
                    Exit For
                Else
                    GoTo JumpR2
                End If

            End If
        Next
        If CustomerQueryFromTabOrQB = False Then
            i += 0
            If MyTesting Then i += 1
        End If

        If (pDoQuery) Or pDoQueryForce Then
            If pName = "" Then
                pOutReason = "My Name is blank " & pName & "/" & ListID
            Else
                ' The query runs only when the scan replaced pName with a cached name different
                ' from the one passed in; if pName is unchanged, the result of the scan stands.
                If pName <> OrgName Then
                    CustomerQueryFromTabOrQB = aQBCom.CustomerQuerySub(pName, tO4, ListID, FullName, Job1, Name2, Job2, tO4, True, 500, Nothing, False, "",
                                                                   False, "", "", Customer, False, "", "", False, "", Nothing, Nothing,, False, pOutReason)

                    If CustomerQueryFromTabOrQB = False Then
                        i += 0
                    End If
                End If
                If CustomerQueryFromTabOrQB Then
                    If Customer Is Nothing Then
                        ' CustomerCollection is indexed from 1 while the cache arrays start at 0,
                        ' hence the +1.
                        Customer = QBAPIV3Cl.CustomerCollection.Item(QBAPIV3Cl.ThisCustomerNdx + 1)
                    End If
                    CustomerRet = Customer
                    pOutCustomerRet = Customer
                    ' A customer that GetCustomerNdx did not know is appended at position
                    ' CustomerNdx and the count grows by one; a known one only gets its SyncToken
                    ' refreshed, so later edits carry the current token.
                    If Not CustFnd Then
                        QBAPIV3Cl.AddCustomerToARFromRet(Customer, QBAPIV3Cl.CustomerNdx, False, Nothing, True, "", False, -5, "")
                        QBAPIV3Cl.ThisCustomerNdx = QBAPIV3Cl.CustomerNdx
                        QBAPIV3Cl.CustomerNdx += 1
                    Else
                        If Not Customer Is Nothing Then QBAPIV3Cl.CustomerSyncTokenAR(QBAPIV3Cl.ThisCustomerNdx) = Customer.SyncToken
                    End If
                Else
                    ' With no match, the main form tries to add the customer. On failure with retB
                    ' = 2 the function leaves at once; on success ThisCustomerNdx points at the
                    ' last cache entry, while the return value here stays False.
                    If Not aTransImporterM.FormMain.AddModTheCustomer(False, "", "", pName, s, True, "", -44, pOutReason) Then
                        If retB = 2 Then
                            GoTo JumpR2
                        End If
                        GoTo JumpR3
                    End If
                    QBAPIV3Cl.ThisCustomerNdx = QBAPIV3Cl.CustomerNdx - 1
JumpR3:
                    If OrgName = "A" Then
                        i += 0
                    End If
                End If

            End If
        Else
            i += 0
        End If 'if query is false
JumpR2:
        ' A raised bStop flag is cleared here and forces the result to False with retB = 2, the
        ' value the progress bar code looks for.
        If bStop Then bStop = False : CustomerQueryFromTabOrQB = False : retB = 2 'for the progress bar
        fnDebug("Customer Query from Tab or QuickBooks Exit " & CustomerQueryFromTabOrQB & " " & pOutReason & " Name=" & pName & " Do Job=" & pDoJob & " Job=" & pJob)
        Exit Function
' Errors are logged with number and description, retB is set to 0 and the user is prompted through
' DoErrorsNoReturn, then execution resumes at JumpR2 so the exit logging still runs. In MyTesting
' mode it stops and retries the failing line instead.
ErrorHandler:
        Ern = Err.Number() : Erd = Err.Description()
        pOutReason = "Customer Query From Tab or QuickBooks " & Ern & " " & Erd & " " & WhereAT
        If MyTesting Then Stop : Resume
        retB = 0 'docancel so the list doesn't get messed up
        pOutReason = "The program had an error get the lists from QuickBooks " & vbCrLf & pOutReason

        DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & vbTab & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        Resume JumpR2

    End Function
    Public Function DepositAddSub(Optional ByVal pAccntTo As String = "", Optional ByVal pDate As String = "", Optional ByVal pMemo As String = "",
                                  Optional ByRef pDepositAdd As Object = Nothing,
                                  Optional ByVal pRequestMsgSet As Object = Nothing,
                                  Optional ByVal pDoDoing As Boolean = True,
                                  Optional ByRef pOutReason As String = "") As Boolean
        Return False
    End Function
    Public Function GetQBFC(Optional ByVal pTimeSecs As Integer = 5, Optional ByVal pEndIt As Boolean = True, Optional ByRef pOutReason As String = "") As Boolean
        Return False
    End Function

    Public Sub PopulateAccountARs(Optional ByRef pOutReason As String = "")
        On Error GoTo ErrHandler
ErrandA:
        Dim Result As Boolean = False

        fnDebug("Populate Account ARs Exit " & Result & " " & pOutReason)
        Exit Sub
ErrHandler:
        Ern = Err.Number() : Erd = Err.Description()
        pOutReason = "Add Accnt to AR err=" & Ern & " " & Erd & " " & WhereAT
        If MyTesting Then Stop : Resume
        ' Errors 438 and -2147220725 are passed over with Resume Next; any other is reported and
        ' the body restarts from ErrandA.
        If Ern = 438 Or Ern = -2147220725 Then Resume Next
        pOutReason = "Error occurred attempting to add an Accnt" & vbCrLf & pOutReason

        DoErrorsNoReturnStd(pOutReason, "CRITICAL" & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, 1, False, Nothing)
        Resume ErrandA

    End Sub

    ''' <summary>
    ''' Returns True when the account is created; the new account is read back through the shared
    ''' AccountRet and added to the cached account arrays.
    ''' </summary>
    Public Function AddTheAccount(ByVal pName As String, Optional pType As AccountTypeEnum = CType(-78, AccountTypeEnum), Optional ByVal pAccNum As String = "",
                                  Optional ByVal pDesc As String = "",
                                  Optional ByVal pBankNum As String = "",
                                  Optional ByVal pOBamount As String = "",
                                  Optional ByVal pParent As String = "",
                                  Optional ByVal pTypeStr As String = "",
                                  Optional ByRef pOutReason As String = "") As Boolean

        On Error GoTo ErrandA
        AddTheAccount = False : retB = 0 : pOutReason = ""

        fnDebug("Add the Account Entry " & pName & " Parent=" & pParent & " Num=" & pAccNum & " Desc=" & pDesc & pBankNum & " TypeStr=" & pTypeStr & " Type=" & CType(pType, Int32))

        Dim AType As String = ""
        ' From program version 8 on, the account type text from the form is used with its spaces
        ' removed, e.g. "Other Current Asset" becomes "OtherCurrentAsset".
        If thisPV >= 8 Then
            If aTransImporterM.FormMain.cboAccntType.Text <> "" Then
                AType = Replace(aTransImporterM.FormMain.cboAccntType.Text, " ", "")
            End If

            If aTransImporterM.FormMain.cboAccntMaster.Text <> "" Then
                ' When the master box holds the lookup option, the parent name comes from
                ' MakeReplace over the expense-account find and replace tables, giving
                ' Parent:Name.
                If aTransImporterM.FormMain.cboAccntMaster.Text = aTransImporterM.AccntMasterUseLookupCon Then

                    Dim Name1 As String = MakeReplace(pName, aTransImporterM.RepExpenseAccountFndAR, aTransImporterM.RepExpenseAccountRepAR, aTransImporterM.RepExpenseAccountNdx)

                    pName = Name1 & ":" & pName

                Else
                    ' Otherwise the parent is B4DLM applied to the master box text; when that is
                    ' blank the leading colon is cut, so ":Fuel" becomes "Fuel".
                    pName = B4DLM(aTransImporterM.FormMain.cboAccntMaster.Text) & ":" & pName

                    If pName.StartsWith(":") Then
                        pName = Mid(pName, 2)
                    End If
                End If
            End If
        End If

        ' With no type text and pType still negative, as its default is, the account is created as
        ' Bank with type 0.
        If AType = "" And pType < 0 Then AType = "Bank" : pType = 0
        AddTheAccount = aQBCom.AccountAddSub(pName, pType, pAccNum, pDesc, , , AType,,,, AccountRet,,, True, pOutReason)
        If AddTheAccount Then
            QBAPIV3Cl.AddToAccountArrayFromObj(AccountRet, True, True, pOutReason)
        End If

ExitIt:
        fnDebug("Add the Account Exit " & AddTheAccount & " " & pOutReason)
        Exit Function
' On error pOutReason receives the message, retB is set to 0 and the user is prompted; execution
' resumes at ExitIt, so the function returns whatever AddTheAccount held when the error struck.
ErrandA:
        Ern = Err.Number() : Erd = Err.Description()
        Msg = "Add the Account Query " & Ern & " " & Erd & " " & WhereAT
        If MyTesting Then Stop : Resume
        retB = 0 'docancel so the list doesn't get messed up
        Msg = "The program had an error get the Inventory Sites from QuickBooks " & vbCrLf & Msg
        pOutReason = Msg

        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        Resume ExitIt
    End Function

End Module
