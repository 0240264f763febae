' Helpers for an importer that posts to QuickBooks Online through the Intuit IPP SDK, sharing
' module-level state with the rest of the module. AddTheName creates a missing vendor, employee or
' customer, picking the kind from the FormSettings option buttons. AddJEsforIncomeAccntsByLine
' builds a balancing journal entry between the file's account and the item's income account. That
' entry lives in the shared list JournalEntryAddsPostNormalLO at slot ThisJEPostNdx, so repeated
' calls add lines to the same entry. DoCloseThenOpenQB reopens a company file, and BudgetQuerySub
' runs a Budget query with optional paging; the remaining functions are stubs that return False or
' Nothing.
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.QueryFilter
Imports Intuit.Ipp.DataService
Imports Intuit.Ipp.Exception
Imports Newtonsoft.Json
Imports QBOAPIV3DT
Imports QBOAPIV3DT.QBAPIV3Cl


Partial Module qbCommonQBOV3



    Public Function AddTheName(ByRef pName As String, ByRef pAddObj As Object, Optional ByRef pOutReason As String = "") As Boolean
        'Do One name - supports vendor, employee or customer note:pAddObj will be either or if adding one of them
        fnDebug("Add The Name Entered " & pName)
        ' The result stays False when the "none" option is checked or no kind is selected, so
        ' callers can treat False as "name still missing".
        AddTheName = False

        ' The ElseIf chain adds at most one kind of record, and pAddObj carries back whichever
        ' record the add routine produced.
        If Not FormSettings.optAddIfErrNone.Checked Then
            If FormSettings.optAddIfErrVendor.Checked Then
                AddTheName = aQBCom.VendorAddSub(pName, Nothing, Nothing, Nothing, "", "", "",
                        Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing,
                        Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, False,
                        Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "", Date.MinValue, "", "", "",
                        Nothing, "", "", pAddObj, "", "", "", Nothing, False, pOutReason)
                If AddTheName Then
                    ' The counter slot is bumped only after a successful add; the employee branch
                    ' uses slot 14 and the customer branch writes a log line instead.
                    TheCountsAR(11) += 1
                End If
            ElseIf FormSettings.optAddIfErrEmployee.Checked Then
                AddTheName = aQBCom.EmployeeAddSub(EmployeeRet, pName, Nothing, Nothing, Nothing, "", "", "",
                        Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing,
                        Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, False, False,
                        Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "", Date.MinValue, "",
                        "", "", pOutReason)
                If AddTheName Then
                    TheCountsAR(14) += 1
                End If
            ElseIf FormSettings.optAddIfErrCustomer.Checked Then
                AddTheName = aQBCom.CustomerAddSub(pName, Nothing, Nothing, Nothing, "", "",
                        Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing,
                        Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "", Nothing, False, False,
                        Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "", "", "", Date.MinValue, "", "",
                        Nothing, "", "", "", "", "", "", "", "", "", "", "",
                        Nothing, False, True, False, "", "", "", "", -49, "", pOutReason)
                If AddTheName Then
                    DoWriteLog("", "", "", "", "Customer", ListID, Nothing, "Added")
                End If
            Else
                fnDebug("Add The Name unknown type " & pName)
            End If

        End If
        fnDebug("Add the Name Exit " & AddTheName & " " & pOutReason & " Name=" & pName)
    End Function
    ''' <summary>
    ''' Adds a credit line for pAmtDec to the file's account and an equal debit line to the item's
    ''' income account, so the entry stays balanced. For example, 125.50 with file account "Sales"
    ''' and item income account "Services" gives Sales credit 125.50 and Services debit 125.50.
    ''' Returns False with a reason in pOutReason for every skipped or failed case.
    ''' </summary>
    Public Function AddJEsforIncomeAccntsByLine(pAmtDec As Decimal, Optional ByRef pOutReason As String = "") As Boolean
        fnDebug("Add JEs for Income Accnts by Line Entered ")
        Dim lLogNdx As Integer = -1
        Dim lOClass As New List(Of String)
        Dim lOG As New List(Of String)
        Dim lFAccntR As String = ""
        ' Spaces are removed and the text uppercased so the type checks below can match prefixes;
        ' "Cash Sale" becomes "CASHSALE".
        Dim lFAccntT As String = aTransImporterM.DoingTrns.Replace(" ", "").ToUpper

        Dim lCredit As Intuit.Ipp.Data.PostingTypeEnum = Intuit.Ipp.Data.PostingTypeEnum.Credit
        Dim lDebit As Intuit.Ipp.Data.PostingTypeEnum = Intuit.Ipp.Data.PostingTypeEnum.Debit
        Dim alLines As List(Of Intuit.Ipp.Data.Line) = Nothing
        Dim lItemNdx As Integer

        AddJEsforIncomeAccntsByLine = False
        Try
            WhereAT = "AJEbyL4IA Enter "

            ' The whole routine is switched on by option item 41 in lstOptSettings; when it is
            ' unchecked nothing is posted.
            If Not FormMain.lstOptSettings.GetItemChecked(41) Then
                pOutReason = "not checked"
                Exit Try
            End If

            ' Only invoices, estimates and transaction names starting with CASHS, SALESR or
            ' CREDITM are handled; any other type returns with "Trans not supported".
            If lFAccntT <> Invoice AndAlso
                    Not lFAccntT.Replace(" ", "").StartsWith("CASHS") AndAlso
                    Not lFAccntT.Replace(" ", "").StartsWith("SALESR") AndAlso
                    lFAccntT <> Estimate AndAlso Not lFAccntT.Replace(" ", "").StartsWith("CREDITM") Then
                pOutReason = "Trans not supported " & lFAccntT
                Exit Try
            End If

            If pAmtDec = 0 Then
                pOutReason = "Amount zero "
                Exit Try
            End If
            Dim lTmpCtr As Integer = 49
            Dim lgCalledFromOL As Boolean = False
            Dim lFldIF As List(Of ComboBox) = Nothing
            Dim lFldArray() As String = Nothing
            Dim DidValueProtect As Boolean = False
            Dim pDoAppLogin As Boolean = False 'true if called from online banking in app window, false if regular screen and display error window
            Dim pNdx As Integer
            Dim pFor As String = ""  'usually blank
            Dim pJustNameBlank As String = "" 'leftr or rightr extracted out of formula
            ' The file's account comes from this lookup in lFAccntR; when it comes back blank
            ' there is nothing to post against.
            GetIfThereEither(lFAccntR, lTmpCtr, lgCalledFromOL, lFldIF, lFldArray, DidValueProtect, pDoAppLogin, pFor, pNdx, True, -4, "", pJustNameBlank)
            If lFAccntR = "" Then
                pOutReason = "Accnt Blank "
                Exit Try
            End If

            lItemNdx = QBAPIV3Cl.ThisItemNdx
            lItemNdx = GetThisItemNdx(Item, -4, "", True, Nothing, Nothing, Nothing, False, Nothing, False, False, True, "", -9,
                                     "", "", "", 0, False, False, False, "", True, "", Nothing, "")

            If lItemNdx < 0 Then
                pOutReason = "item not found " & Item
                Exit Try
            End If
            ' The comparison ignores case, so "sales" against "Sales" counts as the same account
            ' and no entry is made.
            If lFAccntR.ToUpper = ItemXAccntIncomeAR(lItemNdx).ToUpper Then
                pOutReason = "Not needed "
                Exit Try
            End If
            ' The list is created lazily and grows by only one empty slot. ThisJEPostNdx must
            ' therefore be at most the current Count, or the indexing below throws and lands in
            ' the Catch.
            If JournalEntryAddsPostNormalLO Is Nothing Then JournalEntryAddsPostNormalLO = New List(Of Intuit.Ipp.Data.JournalEntry)
            If JournalEntryAddsPostNormalLO.Count <= ThisJEPostNdx Then JournalEntryAddsPostNormalLO.Add(Nothing)
            WhereAT = "AJEbyL4IA 1111 "
            ' The journal header is created once per slot, dated TheDate; later calls for the same
            ' slot only append lines.
            If JournalEntryAddsPostNormalLO(ThisJEPostNdx) Is Nothing Then 'first time
                If Not QBAPIJournalEntryAddSub(JournalEntryAddsPostNormalLO(ThisJEPostNdx), TheDate, Nothing, Nothing, Nothing, Nothing, "LorveTor make same as IIF",
                                                Nothing, Nothing, Nothing, Nothing, False, pOutReason) Then
                    ' A Cancel answer already held in retB ends the routine quietly, without
                    ' another prompt.
                    If retB = vbCancel Then Exit Try
                    pOutReason = "Unable to create Journal to match IIF accnt to Item accnt item=" & ItemXFNAR(lItemNdx) & " Name=" & TheName & " Record#=" & InCntWorkingOn
                    DoErrorsNoReturnCancel(pOutReason, "WARNING" & vbTab & InCntWorkingOn & vbTab & ItemXFNAR(lItemNdx) & vbTab & pOutReason, "Hit YES to continue, NO to terminate, Cancel to cancel operation", vbYesNo, 7, False, False, True, Nothing)
                    Exit Try
                End If
            End If

            ' The current lines are kept so that a failed debit line can restore the entry without
            ' the credit line just added.
            Dim lPrevLines() As Intuit.Ipp.Data.Line = JournalEntryAddsPostNormalLO(ThisJEPostNdx).Line
            If JournalEntryAddsPostNormalLO(ThisJEPostNdx).Line IsNot Nothing Then alLines = JournalEntryAddsPostNormalLO(ThisJEPostNdx).Line.ToList
            'add line for credit to the file account
            If Not QBAPIJournalEntryLineAddSub(JournalEntryAddsPostNormalLO(ThisJEPostNdx), alLines, pAmtDec.ToString, lCredit, lFAccntR, Nothing,
                        Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing,
                        "", False, False, False, pOutReason) Then
                WhereAT = "AJEbyL4IA Done NG JE " & lLogNdx
                If retB = vbCancel Then Exit Try
                pOutReason = "Unable to add journal entry line (1) for item vs file income account item=" & ItemXFNAR(lItemNdx) & " Name=" & TheName & " RefNo=" & TheRefNo & " Record#=" & InCntWorkingOn & " " & pOutReason
                DoErrorsNoReturnCancelStop(pOutReason, "WARNING" & vbTab & vbTab & ItemXFNAR(lItemNdx) & vbTab & pOutReason, "Hit YES to continue, NO to terminate, Cancel to cancel operation", vbYesNo, 7, False, False, True, False, Nothing)
                If retB = vbCancel Then Exit Try
                Exit Try
            End If
            ' The credit line is written back before the debit call, so both calls work on the
            ' same list of lines.
            JournalEntryAddsPostNormalLO(ThisJEPostNdx).Line = alLines.ToArray
            'add line for debit to the item income account
            If Not QBAPIJournalEntryLineAddSub(JournalEntryAddsPostNormalLO(ThisJEPostNdx), alLines, pAmtDec.ToString, lDebit, ItemXAccntIncomeAR(lItemNdx), Nothing,
                        Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing,
                        "", False, False, False, pOutReason) Then
                WhereAT = "AJEbyL4IA Done OK JE " & lLogNdx
                ' Restoring lPrevLines removes the credit line, so a half-built, unbalanced pair
                ' never stays on the entry.
                JournalEntryAddsPostNormalLO(ThisJEPostNdx).Line = lPrevLines
                If retB = vbCancel Then Exit Try
                pOutReason = "Unable to add journal entry for line (2) item vs file income account item=" & ItemXFNAR(lItemNdx) & " Name=" & TheName & " RefNo=" & TheRefNo & " Record#=" & InCntWorkingOn & " " & pOutReason
                DoErrorsNoReturnCancelStop(pOutReason, "WARNING" & vbTab & vbTab & ItemXFNAR(lItemNdx) & vbTab & pOutReason, "Hit YES to continue, NO to terminate, Cancel to cancel operation", vbYesNo, 7, False, False, True, False, Nothing)
                If retB = vbCancel Then Exit Try
                Exit Try
            End If
            JournalEntryAddsPostNormalLO(ThisJEPostNdx).Line = alLines.ToArray
            ' True is set only after both lines are stored on the entry.
            AddJEsforIncomeAccntsByLine = True
        Catch ex As Exception
            ' Errors are turned into a warning that carries the item, name and record number, and
            ' the function returns False.
            pOutReason = "Add JEs for Income Accnts by Line Err=" & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If
            If MyTesting Then Stop
            pOutReason = pOutReason & " Item=" & Item & " Name=" & TheName & " Record#=" & InCntWorkingOn
            DoErrorsNoReturnCancelStop(pOutReason, "WARNING" & vbTab & InCntWorkingOn & vbTab & Item & vbTab & pOutReason, "Hit YES to continue, NO to terminate, Cancel to cancel operation", vbYesNo, 7, False, False, True, False, Nothing)
            If retB = vbCancel Then Exit Try
        End Try
        fnDebug("Add JEs for Income Accnts by Line Exit " & AddJEsforIncomeAccntsByLine & " " & pOutReason)
    End Function
    ''' <summary>
    ''' Retired: it only sets pOutReason to "No longer used" and returns the Boolean default, False;
    ''' its locals are never read.
    ''' </summary>
    Public Function AddJEsforIncomeAccnts(pTransRet As Object, pItem As String, Optional ByRef pOutReason As String = "") As Boolean
        Dim lFAccntR As String = ""
        Dim lFAccntT As String = ""
        Dim lItem As String = ""
        Dim lFClass As String = ""
        fnDebug("Add JEs for Income Accnts Entered item=" & pItem)
        pOutReason = "No longer used"
        fnDebug("Add JEs for Income Accnts Exit " & AddJEsforIncomeAccnts & " " & pOutReason)
    End Function
    ''' <summary>
    ''' Reopens a company file only after QBClose succeeds; if the close fails, the function returns
    ''' False with an empty reason.
    ''' </summary>
    Public Function DoCloseThenOpenQB(pFFn As String, Optional ByRef pOutReason As String = "") As Boolean
        pOutReason = ""
        DoCloseThenOpenQB = False
        If QBClose() Then
            ' A blank path skips the existence check and is passed straight to QBOpen.
            If pFFn <> "" AndAlso Not My.Computer.FileSystem.FileExists(pFFn) Then
                pOutReason = "QuickBooks company file not found " & pFFn
                DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & vbTab & vbTab & pOutReason, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, False, Nothing)
            Else
                ' QBCompFile is updated before the open attempt, so it keeps the new path even
                ' when QBOpen fails.
                QBCompFile = pFFn
                If Not QBOpen("", "", True, False, pFFn, False, True, pOutReason) Then
                    ' A failed open shows its reason in lblMsgCurr rather than in an error dialog.
                    lblMsgCurr.Text = pOutReason
                Else
                    DoCloseThenOpenQB = True
                End If
            End If
        End If
        fnDebug("Do Open Close QB Exit " & DoCloseThenOpenQB & " " & pOutReason)
    End Function
    ''' <summary>
    ''' Stub that always returns Nothing and leaves pOutReason untouched.
    ''' </summary>
    Public Function readProfileFromDiskNotUsed(Optional ByRef pOutReason As String = "") As IppRealmOAuthProfile
        readProfileFromDiskNotUsed = Nothing
    End Function
    ''' <summary>
    ''' Stub that writes nothing and always returns False; the ByRef outputs are left as passed.
    ''' </summary>
    Public Function saveProfileToDisk(Optional pFFn As String = "", Optional pDontSaveNameBol As Boolean = False,
                            Optional ByRef pOutOAuthFn As String = "", Optional ByRef pOutReason As String = "") As Boolean
        saveProfileToDisk = False
    End Function

    ''' <summary>
    ''' Returns every budget, or only those whose name equals pName and whose Id equals pID. The first
    ''' match is also copied into the pOut parameters. The result is Nothing when no budget is found
    ''' or when an error occurs before the first page.
    ''' </summary>
    Public Function BudgetQuerySub(Optional pName As String = "", Optional pID As String = "", Optional ByRef pOutID As String = "",
                Optional ByRef pOutSyncToken As String = "", Optional ByRef pOutCnt As Integer = 0,
                Optional ByRef pOutBudgetRet As Intuit.Ipp.Data.Budget = Nothing,
                Optional ByRef pOutReason As String = "") As List(Of Intuit.Ipp.Data.Budget)
        'Get a list of budgets
        Dim lSQL As String = "Select * from Budget"
        ' The joiner starts as WHERE and switches to AND after the first filter. With pName "Main"
        ' and pID "5" the query becomes "Select * from Budget WHERE  NAME='Main' AND  Id='5'".
        Dim lSQLAppend As String = " WHERE "
        Dim pBSList As List(Of Intuit.Ipp.Data.Budget) = Nothing 'end with S
        Dim lSQLActually As String
        pOutReason = ""
        pOutID = ""
        pOutSyncToken = ""
        pOutCnt = 0
        pOutBudgetRet = Nothing
        Dim lMaxResults As String = "" 'empty means not set
        ' A STARTPOSITION placeholder is used only when no filter is given, since a filtered query
        ' is not paged.
        Dim lGetAllCalled As Boolean = (pName = "") AndAlso (pID = "")
        ' Val("") is 0, so while lMaxResults is empty the page size is 0 and no MaxResults clause
        ' is added.
        Dim lMaxResultsNum As Integer = CInt(Val(lMaxResults))
        Dim lQueryResponse As Object = Nothing
        Dim lQOpType As QueryOperationType
        Dim idsEx As IdsException
        Try
            fnDebug("Budget Query Sub Entered " & pName & "\" & pID)
            'build actual sql to execute
            If pName <> "" Then
                ' Values are passed through QBAPIV3Cl.Esc before being placed inside the single
                ' quotes.
                lSQL = lSQL & lSQLAppend & " NAME='" & QBAPIV3Cl.Esc(pName) & "'"
                lSQLAppend = " AND "
            End If
            If pID <> "" Then
                lSQL = lSQL & lSQLAppend & " Id='" & QBAPIV3Cl.Esc(pID) & "'"
                lSQLAppend = " AND "
            End If
            If lMaxResults <> "" Then
                If lGetAllCalled Then
                    lSQL = lSQL & " STARTPOSITION %start% "
                End If
                lSQL = lSQL & " MaxResults " & lMaxResults & " "
            End If
            Dim pService As QueryService(Of Intuit.Ipp.Data.Budget) = New QueryService(Of Intuit.Ipp.Data.Budget)(TheContext)
            'paging when max results is set
            For x As Integer = 0 To 99999
                ' Each pass replaces %start% with x times the page size; a size of 100 gives start
                ' positions 0, 100, 200 and so on.
                lSQLActually = lSQL.Replace("%start%", Format(x * lMaxResultsNum, "0"))
                Try
                    ' The response is held as Object, so count and AddRange are resolved late at
                    ' run time.
                    lQueryResponse = pService.ExecuteIdsQuery(lSQLActually, lQOpType)
                Catch ex As IdsException
                    idsEx = ex
                    pOutReason = "AB API Budget Query sub err=" & idsEx.Message.ToString & " sql=" & lSQLActually & " "
                    If idsEx.InnerException IsNot Nothing Then
                        pOutReason = pOutReason & idsEx.InnerException.Message
                    End If
                    ' The jump skips the copy to the pOut parameters. An error on a later page
                    ' returns the pages already read, with pOutID, pOutSyncToken, pOutCnt and
                    ' pOutBudgetRet left empty.
                    GoTo QueryExit
                End Try
                ' Paging stops at the first empty or missing page, so an unfiltered query with no
                ' matches returns Nothing rather than an empty list.
                If lQueryResponse Is Nothing OrElse lQueryResponse.count <= 0 Then Exit For
                If pBSList Is Nothing Then pBSList = New List(Of Intuit.Ipp.Data.Budget)
                pBSList.AddRange(lQueryResponse)
                'when max is not used
                If Not lSQL.Contains("%start%") Then Exit For
            Next
            ' Only the first budget is copied out; pOutCnt holds the total number collected.
            If Not aIsNothingOrEmpty(pBSList, "") Then
                pOutID = pBSList(0).Id
                pOutSyncToken = pBSList(0).SyncToken
                pOutCnt = pBSList.Count
                pOutBudgetRet = pBSList(0)
            End If
        Catch ex As Exception
            ' Err.Number is saved in the shared Ern before the message is built and shown as a
            ' critical error.
            Ern = Err.Number
            pOutReason = "Budget Query Sub  Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If
            If MyTesting AndAlso ex.StackTrace IsNot Nothing Then
                pOutReason = pOutReason & " " & ex.StackTrace.ToString
            End If
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, False, Nothing)
        End Try
QueryExit:
        Dim lcString = " none"
        If pBSList IsNot Nothing Then lcString = " cnt=" & pBSList.Count
        ' The log shows lSQL with any %start% placeholder still in place, not the text actually
        ' sent for a given page.
        fnDebug("Budget Query Sub Exit " & lcString & " " & pOutReason & " Sql=" & lSQL)
        Return pBSList
    End Function

End Module
