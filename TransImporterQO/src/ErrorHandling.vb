' Logs import results and reports errors for a QuickBooks Online import run, sharing globals such
' as TheName, TheAmt, TheRefNo, TheDate, InCntWorkingOn, Msg, retB and iErrLvl. DoWriteLogTI
' builds a one-line summary of a saved record, taking details from a passed object or the latest
' response, and hands it through WriteNew2Log to WriteLog. WriteLog sends each line to the error
' log file (via WriteErr) or to debug output. It also routes tab-separated INFO lines that mention
' ADDED or CHANGED into a tab of the import results form. The DoErrors wrappers add record
' context, then DoErrorsNoReturn calls DoErrors, which counts, logs, sets the error level and may
' show a box whose answer lands in retB; a terminate answer is confirmed before CloseEnd.
Imports Intuit.Ipp.Data
Imports QBOAPIV3DT.QBAPIV3Cl

Module ErrorHandling
    ''*****************************************************************************************************************************************
    ''  This block is for Qb errors
    ''
    Private WriteLogFailed As Boolean
    ''' <summary>
    ''' Builds a tab-separated line of error code, row, name, ref number and the type joined to the
    ''' message, logs it through WriteLog, and always returns True. Example: code "INFO", row 7,
    ''' name "Acme", ref "1001", type "Invoice", message "added" gives
    ''' "INFO&lt;tab&gt;7&lt;tab&gt;Acme&lt;tab&gt;1001&lt;tab&gt;Invoice added".
    ''' </summary>
    Public Function WriteLogFormated(ByRef pName As String, ByRef pRefNo As String, ByRef pRow As Integer, ByRef pMsg As String, ByRef pType As String _
                                     , Optional ByRef pErrCode As String = "INFO", Optional ByRef pListID As String = "", Optional ByRef pTxnID As String = "" _
                                     , Optional ByRef pEditSequence As String = "", Optional ByRef pDisplay As Boolean = False) As Boolean
        Dim S As String, S2 As String

        If pListID <> "" Then
            S2 = "ListID=" & pListID
        ElseIf pTxnID <> "" Then
            S2 = "TxnID=" & pListID
        End If

        S = pErrCode & vbTab & pRow & vbTab & pName & vbTab & pRefNo & vbTab & pType & " " & pMsg

        ' Only the display flag is passed on, so name, amount, ref number and date inside WriteLog
        ' fall back to the current globals.
        WriteLog(S, pDisplay)

        Return True
    End Function

    ''' <summary>
    ''' Wrapper over WriteLog that always passes pForce False; unlike WriteLog its display flag
    ''' defaults to True, so callers that omit it get a message box when WriteErr is the path taken.
    ''' </summary>
    Public Sub WriteNew2Log(pMsg As String, Optional pDisplay As Boolean = True, Optional pName As String = "", Optional pAmtStr As String = "", Optional pRefNo As String = "", Optional pDoingTrns As String = "", Optional pDate As String = "", Optional pTrns As String = "")
        WriteLog(pMsg, pDisplay, False, pName, pAmtStr, pRefNo, pDoingTrns, pDate, pTrns)
    End Sub

    ''' <summary>
    ''' Logs one saved record. Name, date, amount and ref number each start from the matching global
    ''' and are replaced by a non-empty argument; for transactions, values read from the returned
    ''' object override both. The final INFO line ends with an ID label (TxnID or ListID) and the
    ''' ID, which is pID or, for transactions with pID empty, the object's ID.
    ''' </summary>
    Public Sub DoWriteLogTI(Optional pName As String = "", Optional pDate As String = "", Optional pAmt As String = "", Optional pRefNo As String = "" _
                            , Optional pType As String = "TRNS", Optional pID As String = "", Optional ByVal pRetObj As Object = Nothing, Optional pAdded As String = "Added")
        Dim S As String, S2 As String, S3 As String, S4 As String, S5 As String, S6 As String, S8 As String, TaxS As String
        Dim NameS As String, AmtS As String, TrnsS As String
        If pID <> "" Then S3 = pID
        Dim SW27 As Object, TN As String
        ' Any runtime error jumps to Err_, which marks WriteLogFailed and reports the error rather
        ' than raising it to the caller.
        On Error GoTo Err_

        S4 = pAdded
        TrnsS = "TRNS "
        TN = "TxnID"
        NameS = TheName
        If pName <> "" Then
            NameS = pName
        End If
        AmtS = TheAmt
        If pAmt <> "" Then
            AmtS = pAmt
        End If

        S5 = TheDate
        If pDate <> "" Then
            S5 = pDate
        End If
        S6 = TheRefNo
        If pRefNo <> "" Then
            S6 = pRefNo
        End If

        ' The default label is the DoingTrns global in parentheses; the list-type branches clear
        ' it and the other branches replace it.
        S8 = " (" & DoingTrns & ") "
        S = UCase$(pType)

        ' Customer, vendor, item and employee records are labelled with ListID and use pType
        ' itself as the leading word, e.g. "Customer Added  RefNo=...", which WriteLog later sorts
        ' onto the customers tab.
        If S = "CUSTOMER" Or S = "VENDOR" Or S = "ITEM" Or S = "EMPLOYEE" Then
            TN = "ListID"
            S8 = ""
            TrnsS = pType
            GoTo L2
        End If
        ' Any type containing METHOD is treated as a list entry, with pType used both as the
        ' prefix and as the label.
        If InStr(S, "METHOD") > 0 Then
            TN = "ListID"
            S8 = pType
            TrnsS = pType
            GoTo L2
        End If
        If WriteLogFailed = True Then
            GoTo L2
        End If

        ' Details are read from the response only while the main form's details button is visible
        ' and enabled; otherwise the defaults are logged as they are.
        If frmMain.cmdDetails.Visible = False Or frmMain.cmdDetails.Enabled = False Then GoTo L2

        ' Types not starting with T are logged under their own name; the default "TRNS" and other
        ' T types go on to read the saved transaction.
        If Left(pType, 1) <> "T" Then
            S8 = pType
            GoTo L2
        Else    '##################################################################################################################################
            ' With no object passed, the code falls back to Detail of the last response held by
            ' qbCommonQBOV3; if either is Nothing, the defaults are logged.
            If (pRetObj Is Nothing) Then
                If (qbCommonQBOV3.Response Is Nothing) Then
                    fnDebug("Do Write Log Response is NOTHING ", 5, False, True, True)
                    GoTo L2
                End If
                SW27 = qbCommonQBOV3.Response.Detail
            Else
                SW27 = pRetObj
            End If
            If SW27 Is Nothing Then
                fnDebug("Do Write Log Ret OBJ is NOTHING ", 5, False, True, True)
                GoTo L2
            End If
            ' The label is the object's Type with its last three characters removed, wrapped in
            ' parentheses; a value such as "InvoiceRet" would give "(Invoice) ", whose trimmed
            ' upper case "(INVOICE)" matches a case below. A Type shorter than three characters
            ' makes Left$ raise an error that lands in Err_.
            S8 = SW27.Type
            S8 = "(" & Left$(S8, Len(S8) - 3) & ") "

            '###################################################################################################################################
            On Error Resume Next   ' refno or transno
            QBGetVal(SW27.DocNumber, S6, False, False, False)
            ' A pID given by the caller wins over the object's ID.
            If S3 = "" Then S3 = SW27.ID
            QBGetVal(SW27.TxnDate, S5, False, False, False)
            QBGetValFN(SW27, NameS, False, False)

            ' Errors go back to Err_ for the amount reads, so a missing TotalAmt or tax detail in
            ' these cases counts as a logging failure.
            On Error GoTo Err_
            ' Sales documents add the tax total to TotalAmt; payments, bills, checks, purchase
            ' orders and vendor credits log TotalAmt alone; journal entries and deposits log no
            ' amount.
            Select Case UCase$(Trim$(S8))
                Case UCase("Invoice"), UCase$("(Invoice)")
                    InvoiceRet = SW27
                    QBGetVal(InvoiceRet.TotalAmt, AmtS, False, False, False)
                    QBGetVal(InvoiceRet.TxnTaxDetail.TotalTax, TaxS, False, False, False)
                    ' Example: TotalAmt "100.00" and TotalTax "8.25" give 108.25, then formatted
                    ' with FormatAmt; Val turns an empty string into 0, so an empty tax adds
                    ' nothing.
                    D = Val(AmtS) + Val(TaxS)
                    AmtS = Format$(D, FormatAmt)
                Case UCase("SalesReceipt"), UCase$("(SalesReceipt)")
                    SalesReceiptRet = SW27
                    QBGetVal(SalesReceiptRet.TotalAmt, AmtS, False, False, False)
                    QBGetVal(SalesReceiptRet.TxnTaxDetail.TotalTax, TaxS, False, False, False)
                    D = Val(AmtS) + Val(TaxS)
                    AmtS = Format$(D, FormatAmt)
                Case UCase("(CreditMemo)"), UCase$("Credit Memo")
                    CreditMemoRet = SW27
                    QBGetVal(CreditMemoRet.TotalAmt, AmtS, False, False, False)
                    QBGetVal(CreditMemoRet.TxnTaxDetail.TotalTax, TaxS, False, False, False)
                    D = Val(AmtS) + Val(TaxS)
                    AmtS = Format$(D, FormatAmt)
                Case UCase("SalesOrder"), UCase$("(SalesOrder)")
                    SalesOrderRet = SW27
                    QBGetVal(SalesOrderRet.TotalAmt, AmtS, False, False, False)
                    QBGetVal(SalesOrderRet.TxnTaxDetail.TotalTax, TaxS, False, False, False)
                    D = Val(AmtS) + Val(TaxS)
                    AmtS = Format$(D, FormatAmt)
                Case UCase("Estimate"), UCase$("(Estimate)")
                    EstimateRet = SW27
                    QBGetVal(EstimateRet.TotalAmt, AmtS, False, False, False)
                    QBGetVal(EstimateRet.TxnTaxDetail.TotalTax, TaxS, False, False, False)
                    D = Val(AmtS) + Val(TaxS)
                    AmtS = Format$(D, FormatAmt)
                Case UCase("ReceivePayment"), UCase$("(ReceivePayment)")
                    ReceivePaymentRet = SW27
                    QBGetVal(ReceivePaymentRet.TotalAmt, AmtS, False, False, False)
                Case UCase("Bill"), UCase$("(Bill)")
                    BillRet = SW27
                    QBGetVal(BillRet.TotalAmt, AmtS, False, False, False)
                Case UCase("Vendor Credit"), UCase$("VendorCredit")
                    VendorCreditRet = SW27
                    QBGetVal(VendorCreditRet.TotalAmt, AmtS, False, False, False)
                Case UCase("Check"), UCase$("(Check)")
                    CheckRet = SW27
                    QBGetVal(CheckRet.TotalAmt, AmtS, False, False, False)
                Case UCase("JournalEntry"), UCase$("(JournalEntry)")
                    JournalEntryRet = SW27
                    AmtS = ""
                Case "DEPOSIT", "(DEPOSIT)"
                    AmtS = ""
                    DepositRet = SW27
                Case UCase("PurchaseOrder"), UCase$("(PurchaseOrder)")
                    PurchaseOrderRet = SW27
                    QBGetVal(PurchaseOrderRet.TotalAmt, AmtS, False, False, False)
                ' For time tracking, the name comes from the object's AnyIntuitObject reference,
                ' and the ID is always the object's ID, overriding pID.
                Case UCase("TimeTracking"), UCase$("(TimeTracking)")
                    TimeTrackingRet = SW27
                    Dim v As ReferenceType
                    v = TimeTrackingRet.AnyIntuitObject
                    QBGetVal(v, NameS, False, False, False)
                    S3 = SW27.ID ' trns.id
                Case UCase("Vendor Credit"), UCase$("VendorCredit"), UCase$("(VendorCredit)")
                    VendorCreditRet = SW27
                    QBGetValFN(VendorCreditRet.VendorRef, NameS, False, False)
                    S3 = SW27.ID
                    If AmtS = "" Then AmtS = VendorCreditRet.TotalAmt

                ' Other types try a plain Amount property and leave the amount empty when the read
                ' fails.
                Case Else
                    AmtS = ""
                    On Error Resume Next    ' in case there is no amt returned like Employee
                    QBGetVal(SW27.Amount, AmtS, False, False, False)

                    On Error GoTo Err_
            End Select
        End If

L2:

        ' Example summary: "TRNS (Invoice) Added  RefNo=1001, Name=Acme Amt=108.25"; the word from
        ' pAdded is what WriteLog searches for as ADDED.
        S2 = TrnsS & S8 & " " & S4 & "  RefNo=" & S6 & ", Name=" & NameS & " Amt=" & AmtS

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        S = "INFO" & vbTab & InCntWorkingOn & vbTab & S6 & vbTab & S2 & New String(vbTab, 5) & TN & "=" & vbTab & S3
        ' The line is "INFO", the record count, the ref number, the summary, five tabs, the ID
        ' label with "=", a tab and the ID; WriteLog splits it on tabs to choose a results tab.
        ' Display is off, so no box appears.
        WriteNew2Log(S, False, NameS, AmtS, S6, S8, S5)
        Exit Sub
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
Err_:
        ' The error is kept in the globals Ern, Erd and Msg; outside testing mode WriteLogFailed
        ' is set and the message goes to debug output instead of being raised to the caller.
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Do Write Log err=" & Ern & " " & Erd
        ' In testing mode execution breaks into the debugger and then leaves the method.
        If MyTesting Then
            Stop
            Exit Sub
            Resume
        Else
            WriteLogFailed = True
            fnDebug(Msg, 5, False, True, True)
        End If

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    End Sub

    ''' <summary>
    ''' Logs one message and mirrors it on the results form. Name, amount, ref number, date and
    ''' transaction label each start from a global and are replaced by any non-empty argument;
    ''' pDoingTrns is checked after pTrns, so it wins when both are given.
    ''' </summary>
    Public Sub WriteLog(ByRef pMsg As String, Optional ByRef pDisplay As Boolean = False, Optional ByRef pForce As Boolean = False _
                        , Optional ByRef pName As String = "", Optional ByRef pAmtStr As String = "", Optional ByRef pRefNo As String = "" _
                        , Optional ByRef pDoingTrns As String = "", Optional ByRef pDate As String = "", Optional pTrns As String = "", Optional pAdded As String = "added")
        Dim TabIdx As Integer
        Dim S As String
        On Error GoTo Err_
        Dim N As Integer
        Dim S2 As String, TrnsS As String, AmtS As String
        Dim NameS As String = TheName
        AmtS = TheAmt
        Dim RefNoS As String = TheRefNo
        Dim DateS As String = TheDate
        TrnsS = DoingTrns
        If pTrns <> "" Then
            TrnsS = pTrns
        End If
        If pName <> "" Then
            NameS = pName
        End If
        If pAmtStr <> "" Then
            AmtS = pAmtStr
        End If
        If pRefNo <> "" Then
            RefNoS = pRefNo
        End If
        If pDoingTrns <> "" Then
            TrnsS = pDoingTrns
        End If
        If pDate <> "" Then
            DateS = pDate
        End If
        Dim Parts() As String
        Dim PartCnt As Short
        ' FixDate fills S from DateS; the copied result is the date passed to the transactions tab
        ' only.
        FixDate(S, DateS, False, "")
        DateS = S
        ' With thisPV at 5 or more, the message goes to the error log file through WriteErr;
        ' otherwise it goes only to debug output.
        If thisPV >= 5 Then
            WriteErr(pMsg, pDisplay)
        Else
            fnDebug(pMsg, 5, False, True, True)
        End If
        ' Uses the default instance of the results form and releases the reference at the end;
        ' nothing is added while FormSpecial's results-display-disabled box is checked.
        Dim ResultsFrm As frmImportResults = frmImportResults
        If Not FormSpecial.chkResultsDisplayDisabled.Checked Then
            ' Only lines with at least two tab fields whose first field is exactly "INFO" reach
            ' the form; any other code returns from inside the loop without adding a row.
            Parts = Split(pMsg, vbTab)
            PartCnt = CShort(UBound(Parts))
            If PartCnt > 0 Then
                ' Fields are scanned from last to first, and the first one holding " ADDED" or "
                ' CHANGED" decides the tab. Keyword order matters: "CUSTOMER TYPE" must hit the
                ' terms test before the plain CUSTOMER test, or it would land on the customers
                ' tab.
                For N = PartCnt To 0 Step -1
                    If Parts(0) <> "INFO" Then Exit Sub
                    S = UCase(Parts(N))
                    If S <> "" Then
                        If InStr(S, " ADDED") > 0 OrElse InStr(S, " CHANGED") > 0 Then
                            If InStr(S, "TERMS") > 0 OrElse InStr(S, "VENDOR TYPE") > 0 OrElse InStr(S, "CUSTOMER TYPE") > 0 Then
                                TabIdx = 3
                                Exit For
                            End If
                            If InStr(S, "CUSTOMER") > 0 Then
                                TabIdx = 1
                                Exit For
                            End If
                            ' Text containing CREDIT skips the vendor test, so "TRNS
                            ' (VENDORCREDIT) ADDED ..." falls through to the TRNS test and lands
                            ' on tab 0.
                            If InStr(S, "VENDOR") > 0 AndAlso Not S.Contains("CREDIT") Then
                                If InStr(S, "VENDORCREDIT") > 0 Then
                                    TabIdx = TabIdx
                                    Exit For
                                End If
                                TabIdx = 4
                                Exit For
                            End If
                            If InStr(S, "EMPLOYEE") > 0 Then
                                TabIdx = 6
                                Exit For
                            End If
                            If InStr(S, "OTHERNAME") > 0 Then
                                TabIdx = 5
                                Exit For
                            End If
                            If InStr(S, "ITEM") > 0 Then
                                TabIdx = 2
                                Exit For
                            End If
                            If InStr(S, "TRANS ") > 0 OrElse InStr(S, "TRNS ") > 0 Then
                                TabIdx = 0
                                Exit For
                            End If
                            If InStr(S, "ACCOUNT") > 0 Then
                                TabIdx = 7
                                Exit For
                            End If
                            ' Any other ADDED or CHANGED field goes to tab 3.
                            TabIdx = 3
                            Exit For
                        End If
                    End If
                Next
                ' After Exit For, N holds the index of the matching field; when nothing matched,
                ' the loop ends at -1 and no row is added.
                If N > 0 Then
                    Select Case TabIdx
                        Case 0
                            ' Transactions get the resolved name, ref number, amount, date and
                            ' label, while the other tabs below get the globals TheRefNo, TheAmt
                            ' and TheDateStrOurFormat directly. Each row's last argument is the
                            ' message after five tabs, and the Boolean results are not acted on.
                            If Not ResultsFrm.DoViewAddTrans(Parts(0), NameS, RefNoS, AmtS, DateS, TrnsS, vbTab & vbTab & vbTab & vbTab & vbTab & pMsg) Then
                                N = N
                            End If
                        Case 1
                            ' For customers, items, vendors, other names, employees and accounts,
                            ' the category text is the tab page's caption; items also receive
                            ' pAdded.
                            If Not ResultsFrm.DoViewAddCustomers(Parts(0), NameS, TheRefNo, TheAmt, TheDateStrOurFormat, ResultsFrm.SSTab1.TabPages(TabIdx).Text, vbTab & vbTab & vbTab & vbTab & vbTab & pMsg, "") Then
                                N = N
                            End If
                        Case 2
                            If Not ResultsFrm.DoViewAddItems(Parts(0), NameS, TheRefNo, TheAmt, TheDateStrOurFormat, ResultsFrm.SSTab1.TabPages(TabIdx).Text, vbTab & vbTab & vbTab & vbTab & vbTab & pMsg, pAdded) Then
                                N = N
                            End If
                        Case 3
                            ' The category starts as tab 3's caption, is replaced by the fifth
                            ' field when present, then by the text before ADDED in the matched
                            ' field. Example "TERMS NET30 ADDED": ADDED is at 13, N steps back
                            ' past the space to 11, the second loop runs TabIdx down to 0, and S2
                            ' becomes "TERMS NET30". A CHANGED field has no ADDED, so N is 0 and
                            ' S2 keeps its earlier value.
                            S2 = ResultsFrm.SSTab1.TabPages(TabIdx).Text
                            If UBound(Parts) > 3 Then S2 = Parts(4)
                            N = InStr(S, "ADDED")
                            If N > 0 Then
                                For N = N - 1 To 1 Step -1
                                    If Mid(S, N, 1) <> " " Then Exit For
                                Next
                            End If
                            If N > 1 Then
                                For TabIdx = N - 1 To 1 Step -1
                                    If Mid(S, N, 1) = " " Then Exit For
                                Next
                            End If
                            If N > TabIdx AndAlso N <> 0 AndAlso TabIdx <> 0 Then
                                S2 = Trim(Mid(S, TabIdx, N - N))
                            ElseIf N > 0 Then
                                S2 = Trim(Left(S, N))
                            End If
                            If Not ResultsFrm.DoViewAddOther(Parts(0), NameS, TheRefNo, TheAmt, TheDateStrOurFormat, S2, New String(vbTab, 5) & pMsg) Then
                                N = N
                            End If
                        Case 4
                            If Not ResultsFrm.DoViewAddVendors(Parts(0), NameS, TheRefNo, TheAmt, TheDateStrOurFormat, ResultsFrm.SSTab1.TabPages(TabIdx).Text, vbTab & vbTab & vbTab & vbTab & vbTab & pMsg) Then
                                N = N
                            End If
                        Case 5
                            If Not ResultsFrm.DoViewAddOtherNames(Parts(0), NameS, TheRefNo, TheAmt, TheDateStrOurFormat, ResultsFrm.SSTab1.TabPages(TabIdx).Text, New String(vbTab, 5) & pMsg) Then
                                N = N
                            End If
                        Case 6
                            If Not ResultsFrm.DoViewAddEmployees(Parts(0), NameS, TheRefNo, TheAmt, TheDateStrOurFormat, ResultsFrm.SSTab1.TabPages(TabIdx).Text, New String(vbTab, 5) & pMsg) Then
                                N = N
                            End If
                        Case 7
                            If Not ResultsFrm.DoViewAddAccounts(Parts(0), NameS, TheRefNo, TheAmt, TheDateStrOurFormat, ResultsFrm.SSTab1.TabPages(TabIdx).Text, New String(vbTab, 5) & pMsg) Then
                                N = N
                            End If
                        Case Else
                            S2 = "MethodElse"
                            If UBound(Parts) > 3 Then S2 = Parts(4)
                            If Not ResultsFrm.DoViewAddOther(Parts(0), Parts(2), TheRefNo, TheAmt, TheDateStrOurFormat, S2, New String(vbTab, 5) & pMsg) Then
                                N = N
                            End If
                    End Select
                End If
            End If
        End If
        ResultsFrm = Nothing
        Exit Sub
' In testing mode the error breaks into the debugger and resumes; otherwise it goes to
' DoErrorsNoReturn as CRITICAL with a YES/NO prompt, where NO leads to the terminate confirmation.
Err_:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Write Log Err=" & Ern & " " & Erd
        If MyTesting Then
            Stop
            Resume
        End If
        DoErrorsNoReturn(Msg, "CRITICAL" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, vbNo, False, False, True, False, Nothing)
    End Sub

    ''' <summary>
    ''' Appends one line to the error log on file number 122, opening it in append mode first if
    ''' needed. Line breaks become tabs so each entry stays on one line, prefixed with today's date
    ''' and the time of day. If the log still is not open, nothing is written. pDisplay shows the
    ''' original message in a box.
    ''' </summary>
    Sub WriteErr(ByRef pMsg As String, Optional ByRef pDisplay As Boolean = False)
        fnDebug("Write Err Entered " & pMsg, 5, False, True, True)

        Dim S As String
        Dim MainFrm As frmMain = frmMain
        Dim LogMsg As String = Replace(pMsg, vbCrLf, vbTab)
        If ErrLogOpened = False Then OpenErrLog("APPEND", True, True)
        S = ""
        S = Today & " " & TimeOfDay    ' terrible way to handle date/time but will test with .net anyway - not subtracting .net time so dates will difer but will be same for all entries in a file using DateDiff for elapse
        If ErrLogOpened Then PrintLine(122, S & vbTab & LogMsg)
        If pDisplay Then MsgBox(pMsg)
    End Sub


    ''' <summary>
    ''' Central error handler. The first tab field of Msg2File is the severity code, which drives
    ''' the counters, iErrLvl and whether the user is asked. It returns True only when pForce or the
    ''' stop options called for showing the message, and leaves the box's answer, or vbOK, in the
    ''' global retB for callers.
    ''' </summary>
    Function DoErrors(Msg2user As String, VB As MsgBoxStyle, Msg2File As String _
                           , Optional pForce As Boolean = False, Optional pUseMyBox As Boolean = False _
                           , Optional pDoDontAsk As Boolean = True, Optional pAddToErrCnt As Boolean = True _
                           , Optional pSetSkip As Boolean = False, Optional ByRef pForm As Form = Nothing _
                           ) As Boolean
        Dim S As String, S2 As String, S4 As String
        Dim SaveRet As Boolean
        Dim d2u() As String, D4 As Integer


        fnDebug("Do Errors Entered " & Msg2user, 5, False, True, True)

        ' pUseMyBox is reset here, so the standard MsgBox is the only box used.
        pUseMyBox = False
        Dim u As frmMain = frmMain
        S = ""
        d2u = Split(Msg2File, vbTab)
        D4 = UBound(d2u)
        If D4 >= 0 Then
            S = d2u(0)
        End If

        ' The counters test only the first four letters in any case, slot 0 for "ERRO" and slot 1
        ' for "WARN", while the level mapping below needs the exact upper-case code.
        If UCase$(Left$(Msg2File, 4)) = "ERRO" Then
            If pAddToErrCnt = True Then TheCountsAR(0) = TheCountsAR(0) + 1
        ElseIf UCase$(Left$(Msg2File, 4)) = "WARN" Then
            If pAddToErrCnt = True Then TheCountsAR(1) = TheCountsAR(1) + 1
        End If
        S4 = Replace(Msg2File, vbCrLf, vbTab)

        ' Testing check: if the character right after the first tab is "=", the program reports it
        ' and calls CloseEnd.
        If MyTesting Then
            D4 = InStr(Msg2File, vbTab)
            If D4 > 0 Then
                If (Mid$(S4, D4 + 1, 1) = "=") Then ' lookfor = get hard return of bool val
                    Msg = CStr(False)
                    fnDebug(Msg, 5, False, True, True)
                    MsgBox("Pgm Error " & Msg)
                    CloseEnd()
                End If

            End If
        End If

        ' The entry is logged either way. When the log was not open, it is opened first and a note
        ' goes to debug output, plus a box when neither SilentMode nor SilentModeEndOnError is
        ' set.
        If ErrLogOpened = True Then
            S2 = Replace(Msg2File, vbCrLf, vbTab)
            WriteErr(S2, False)
        Else
            OpenErrLog("APPEND", True, True)
            S2 = Replace(Msg2File, vbCrLf, vbTab)
            WriteErr(S2, False)
            fnDebug("Error log closed and msg =" & Msg2File & " " & WhereAT, 5, False, True, True)
            If SilentMode = False Then
                If SilentModeEndOnError = False Then
                    MsgBox("Error log closed and msg =" & Msg2user & " " & WhereAT)
                End If
            Else
                D4 = D4
            End If
        End If

        ' retB starts as vbOK, so callers see OK whenever no box is shown.
        retB = vbOK ' 1
        ' ERROR gives 9, WARNING 6, INFO 2 and CRITICAL 10; any other code leaves iErrLvl at its
        ' previous value, which the silent-mode check below still reads. ERROR also sets SkipSPLs
        ' from pSetSkip.
        If S = "ERROR" Then
            SkipSPLs = pSetSkip   ' all txns only when Trans - Not when Recd-only
            iErrLvl = 9
        ElseIf S = "WARNING" Then
            iErrLvl = 6
        ElseIf S = "INFO" Then
            iErrLvl = 2
        ElseIf S = "CRITICAL" Then
            iErrLvl = 10
        End If
        retB = vbOK ' 1
        ReDim d2u(0)
        d2u(0) = S4
        ' And binds tighter than Or, so the message is shown when pForce or stop-on-all is set, or
        ' stop-on-info with any of the four codes, or stop-on-warning with CRITICAL, ERROR or
        ' WARNING, or stop-on-error with ERROR. When MyCommand is set, no box is shown and the
        ' global Msg is written to the log instead.
        If pForce = True Or u.optStopOnAll.Checked = True Or (u.optStopOnInfo.Checked = True) _
            And (S = "CRITICAL" Or S = "ERROR" Or S = "WARNING" Or S = "INFO") _
            Or (u.optStopOnWarning.Checked = True And (S = "CRITICAL" Or S = "ERROR" Or S = "WARNING")) _
            Or (u.optStopOnError.Checked = True And S = "ERROR") Then  ' show the error - let them skip or stop
            SaveRet = True
            If MyCommand = "" Then
                retB = MsgBox(Msg2user, VB, "TransImporterQO " & S)
            Else
                WriteErr(Msg)
            End If
        End If

        u = Nothing
        ' In silent end-on-error mode, a level of 9 or more (ERROR or CRITICAL) closes the program
        ' after logging.
        If SilentModeEndOnError = True Then
            If iErrLvl >= 9 Then
                fnDebug("Do Errors - Silent mode closing on errors ", 5, False, True, True)
                CloseEnd()
            End If
        End If
        Return SaveRet
    End Function

    ''' <summary>
    ''' Builds a tab line of code, record count, name, ref number and message, then passes it on as
    ''' the file message with a Yes/No/Cancel fix prompt. Also appends the record number and name to
    ''' the global Msg.
    ''' </summary>
    Function DoErrorsNoReturnStdFix(ByRef pMsg As String, ByRef pErrCode As String, Optional ByRef pMsgYesNo As String = "Hit YES to continue after you Fix in QuickBooks, NO to Skip, Cancel to STOP Import" _
                       , Optional ByRef pVbYesNo As MsgBoxStyle = MsgBoxStyle.YesNoCancel, Optional ByRef pTermOn As Short = -9, Optional ByRef pForce As Boolean = False, Optional ByRef pUseMyBox As Boolean = False _
                       , Optional ByRef pDoDontAsk As Boolean = True, Optional ByRef pRetBDefault As Short = vbOK, Optional ByRef pSetSkip As Boolean = False _
                       , Optional ByVal pForm As Form = Nothing) As Boolean
        Msg = Msg & vbCrLf & "Rec#=" & InCntWorkingOn & ", Name=" & TheName & " "
        Dim S As String
        S = pErrCode & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & TheRefNo & vbTab & pMsg

        Return DoErrorsNoReturnStd(pMsg, S, pMsgYesNo, pVbYesNo, pTermOn, pForce, pUseMyBox, True, 1, False, pForm)
    End Function
    ''' <summary>
    ''' Same prefixing, with a Yes/No prompt; NO, the default pTermOn, leads to the terminate
    ''' confirmation in DoErrorsNoReturn.
    ''' </summary>
    Function DoErrorsNoReturnStd(ByRef pMsg As String, ByRef pErrCode As String, Optional ByRef pMsgYesNo As String = "Hit YES to continue, NO to terminate" _
                       , Optional ByRef pVbYesNo As MsgBoxStyle = MsgBoxStyle.YesNo, Optional ByRef pTermOn As Short = vbNo, Optional ByRef pForce As Boolean = False, Optional ByRef pUseMyBox As Boolean = False _
                       , Optional ByRef pDoDontAsk As Boolean = True, Optional ByRef pRetBDefault As Object = 1, Optional ByRef pSetSkip As Boolean = False _
                       , Optional ByVal pForm As Form = Nothing) As Boolean
        Msg = Msg & vbCrLf & "Rec#=" & InCntWorkingOn & ", Name=" & TheName & " "
        Dim S As String
        S = pErrCode & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & TheRefNo & vbTab & pMsg

        Return DoErrorsNoReturn(pMsg, S, pMsgYesNo, pVbYesNo, pTermOn, pForce, pUseMyBox, True, False, pForm)
    End Function
    ''' <summary>
    ''' Same as DoErrorsNoReturnStd but asks Yes/No/Cancel; only NO triggers the terminate check, so
    ''' Cancel returns to the caller through retB.
    ''' </summary>
    Function DoErrorsNoReturnStdCancel(ByRef pMsg As String, ByRef pErrCode As String, Optional ByRef pMsgYesNo As String = "Hit YES to continue, NO to terminate, Cancel to cancel operation" _
                       , Optional ByRef pVbYesNo As MsgBoxStyle = MsgBoxStyle.YesNoCancel, Optional ByRef pTermOn As Short = vbNo, Optional ByRef pForce As Boolean = False, Optional ByRef pUseMyBox As Boolean = False _
                       , Optional ByRef pDoDontAsk As Boolean = True, Optional ByRef pRetBDefault As Short = vbOK, Optional ByRef pSetSkip As Boolean = False _
                       , Optional ByVal pForm As Form = Nothing) As Boolean
        Msg = Msg & vbCrLf & "Rec#=" & InCntWorkingOn & ", Name=" & TheName & " "
        Dim S As String
        S = pErrCode & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & TheRefNo & vbTab & pMsg

        Return DoErrorsNoReturn(pMsg, S, pMsgYesNo, pVbYesNo, pTermOn, pForce, pUseMyBox, True, False, pForm)
    End Function
    ''' <summary>
    ''' Passes both messages unchanged and always asks Yes/No/Cancel, whatever pVbYesNo holds.
    ''' </summary>
    Function DoErrorsNoReturnCancel(ByRef pMsg1 As String, ByRef pMsg2 As String, Optional ByRef pMsgYesNo As String = "Hit YES to continue, NO to terminate, Cancel to cancel operation" _
                       , Optional ByRef pVbYesNo As MsgBoxStyle = MsgBoxStyle.YesNo, Optional ByRef pTermOn As Short = vbNo, Optional ByRef pForce As Boolean = False, Optional ByRef pUseMyBox As Boolean = False _
                       , Optional ByRef pDoDontAsk As Boolean = True, Optional ByVal pForm As Form = Nothing) As Boolean
        Return DoErrorsNoReturn(pMsg1, pMsg2, pMsgYesNo, MsgBoxStyle.YesNoCancel, pTermOn, pForce, False, True, False, pForm)
    End Function
    ''' <summary>
    ''' Makes the same DoErrorsNoReturn call as DoErrorsNoReturnCancel and returns its result.
    ''' </summary>
    Function DoErrorsNoReturnCancelStop(ByRef pMsg1 As String, ByRef pMsg2 As String, Optional ByRef pMsgYesNo As String = "Hit YES to continue, NO to terminate, Cancel to cancel operation" _
                       , Optional ByRef pVbYesNo As MsgBoxStyle = MsgBoxStyle.YesNo, Optional ByRef pTermOn As Short = vbNo, Optional ByRef pForce As Boolean = False, Optional ByRef pUseMyBox As Boolean = False _
                       , Optional ByRef pDoDontAsk As Boolean = True, Optional ByRef pSetSkip As Boolean = False, Optional ByVal pForm As Form = Nothing) As Boolean
        Dim DX As Boolean
        DX = DoErrorsNoReturn(pMsg1, pMsg2, pMsgYesNo, MsgBoxStyle.YesNoCancel, pTermOn, pForce, False, True, False, pForm)
        Return DX
    End Function
    ''' <summary>
    ''' Shows pMsg1 on the main form's status label, then asks through DoErrors with the prompt
    ''' appended. If the answer in retB equals pTermOn, the user must confirm: YES calls CloseEnd,
    ''' and NO goes back to again to repeat the original question. Returns whether DoErrors showed
    ''' the message.
    ''' </summary>
    Function DoErrorsNoReturn(ByRef pMsg1 As String, ByRef pMsg2 As String _
                       , Optional ByRef pMsgYesNo As String = "Hit YES to continue, NO to terminate" _
                       , Optional ByRef pVbYesNo As MsgBoxStyle = MsgBoxStyle.YesNo, Optional ByRef pTermOn As Short = vbNo, Optional ByRef pForce As Boolean = False, Optional ByRef pUseMyBox As Boolean = False _
                       , Optional ByRef pDoDontAsk As Boolean = True, Optional ByRef pSetSkip As Boolean = False, Optional ByVal pForm As Form = Nothing) As Boolean
        Dim SaveRet As Boolean

        fnDebug("Do Errors No Return Entered " & pMsg2, 5, False, True, True)

again:
        frmMain.lblMsg.Text = Replace(pMsg1, vbCrLf, " ")

        ' Line breaks in the file message become tabs, so WriteErr keeps it on one line and its
        ' first field stays the severity code.
        SaveRet = DoErrors(pMsg1 & vbCrLf & pMsgYesNo, pVbYesNo,
            Replace(pMsg2, vbCrLf, vbTab), pForce, pUseMyBox,
                           pDoDontAsk, True, pSetSkip, pForm)
        If CInt(retB) = CInt(pTermOn) Then
            retB = MsgBox("Are you sure you want to terminate?", MsgBoxStyle.YesNo)
            If retB = MsgBoxResult.Yes Then CloseEnd()
            GoTo again
        End If
        Return SaveRet
    End Function


End Module
