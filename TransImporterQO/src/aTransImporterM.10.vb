Imports Intuit.Ipp.Data
Imports System.Data.SqlClient
Imports EDIutility
Imports MiscSupport
Imports QBOAPIV3DT
Imports DevDefined.OAuth.Utility
Imports QBOAPIV3DT.QBAPIV3Cl

Partial Module aTransImporterM


    ''' <summary>
    ''' Loads find values into pFndAR and replacements into pRepAR, and returns the row count in
    ''' pNdx. Returns True when the file loaded or the user chose to continue without one. Returns
    ''' False on cancel, stop, missing file or error.
    ''' </summary>
    Public Function GetReplFile(ByRef pFtype As String, ByRef pFndAR() As String, ByRef pRepAR() As String, ByRef pNdx As Integer, Optional ByRef pMaxLen As Short = 0,
                                Optional ByRef pTab3AR() As String = Nothing, Optional ByRef pTempAR() As Boolean = Nothing, Optional ByRef pOutRepTabName As String = "",
                                Optional ByRef pOutRecsAR() As String = Nothing, Optional ByRef POutRec1 As String = "", Optional ByRef pOutListIDAR() As String = Nothing,
                                Optional ByRef pTab4AR() As String = Nothing, Optional ByRef pOutReason As String = "") As Boolean
        '****************************************************************************************************
        'Purpose:       pull replacements from File for QuickBooks
        '
        'Returns:       ret - True - Success

        Dim ret As Boolean  'init boolean value 
        Dim NeedListID As Boolean
        Dim idx As Integer
        Dim cntr As Integer
        Dim ii As Integer
        Dim wrk As String, wrk1 As String = "", wrk2 As String = "", wrk3 As String = ""
        Dim wrk4 As String = ""  'variable for string building

        Dim TempStr As String   'variable for string building
        Dim ListIDPtr As Integer
        '
        On Error GoTo PROC_ERR
        Dim ch As String = "" 'rep file delimiter

        ' Clears any earlier prompt answer so it cannot be mistaken for this call's answer.
        retB = 0
        pOutReason = ""

        Dim frmSettings As frmSettings = FormSettings

        fnDebug("Get Repl Files 22 " & pFtype, 5, False, True, True)
        cntr = 0
        ' Outputs are reset to single-element arrays so an early return leaves them empty.
        ReDim pTab3AR(0)   'we don't seem to use this in call
        ReDim pTab4AR(0)   'we don't seem to use this in call
        ReDim pTempAR(0)
        ReDim pOutRecsAR(0)  'needed for dolistjoin algorithym
        ReDim pOutListIDAR(0) 'init listid array
        pOutRepTabName = ""
        If cntr = 1 Then
            If UCase(pFtype) = "ITEM" Then
                RepItemCustTypeColPtr = -993
            End If
        End If
        pNdx = 0
        ReDim pFndAR(pNdx + 0)
        ReDim pRepAR(pNdx + 0)
        Msg = ""
        wrk1 = ""

        ii = ii
        ' Search order: profile file, the same name plus ".csv", the profile name without periods,
        ' then the bare type name, each with and without ".csv". The first match wins.
        If ProfileName <> "" Then
            'look for profile specific replacement file
            'ie maybe AZSales.ReptItemInc.rep in addition to ReptItemInc.rep

            TheFN = ProfileName & pFtype & ".rep"    'we're now allowing Profile specific Rep files
            TheFFN = ProdPath & TheFN
            If Not My.Computer.FileSystem.FileExists(TheFFN) Then
                fnDebug("Get Repl File didn't find " & TheFFN, 5, False, True, True)
                Msg = Msg & TheFFN & vbCrLf
                'There's no reason to give up because we can't find the FIRST file
                TheFFN = TheFFN & ".csv"
                If Not My.Computer.FileSystem.FileExists(TheFFN) Then
                    fnDebug("Get Repl File didn't find " & TheFFN, 5, False, True, True)
                    Msg = Msg & TheFFN & vbCrLf
                    GoTo TryOtherFile
                End If
            End If
            GoTo GoT1
        End If
TryOtherFile:
        ' Periods are removed from the profile name, so profile "AZSales." with type "ReptItemInc"
        ' looks for "AZSalesReptItemInc.rep". With no profile this is just the type name.
        TheFN = Replace(ProfileName, ".", "") & pFtype & ".rep"   '  either name a NON-profile specific file
        '  OR name a Profile specific file without the period from ANOTHER profile
        TheFFN = ProdPath & TheFN

        If My.Computer.FileSystem.FileExists(TheFFN) Then
            '  they named it what we called it and kept it in our directory

        Else
            fnDebug("Get Repl File didn't find " & TheFFN, 5, False, True, True)
            Msg = Msg & TheFFN & vbCrLf
            TheFFN = TheFFN & ".csv"
            If Not My.Computer.FileSystem.FileExists(TheFFN) Then
                fnDebug("Get Repl File didn't find " & TheFFN, 5, False, True, True)
                Msg = Msg & TheFFN & vbCrLf
                ' The last fallback ignores the profile entirely.
                TheFN = pFtype & ".rep"
                TheFFN = ProdPath & TheFN   '  lets look in or Main directory for a replacements file
                If Not My.Computer.FileSystem.FileExists(TheFFN) Then
                    ' or any DEFAULT replacement file
                    fnDebug("Get Repl File didn't find " & TheFFN, 5, False, True, True)
                    Msg = Msg & TheFFN & vbCrLf
                    TheFFN = TheFFN & ".csv"
                    If Not My.Computer.FileSystem.FileExists(TheFFN) Then
                        fnDebug("Get Repl File didn't find " & TheFFN, 5, False, True, True)
                        Msg = Msg & TheFFN & vbCrLf
                        Msg = pFtype & " replacement checkbox was checked but no none of the file names below were found in our Working Folder " & vbCrLf & vbCrLf & Msg
                        DoErrorsNoReturn(Msg, "WARNING" & vbTab & vbTab & Msg,
                                         "Create it and continue, Yes to CREATE IT and Continue, NO to NOT create it and continue, or Cancel to return",
                                         vbYesNoCancel, -93, False, False, True, False, Nothing)
                        If retB = vbYes Then
                            'so we will create a "startup" file for you here
                            TheFN = Replace(ProfileName, ".", "") & pFtype & ".rep"
                            TheFFN = ProdPath & TheFN
                            ii = FreeFile()
                            FileOpen(ii, TheFFN, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
                            ' The new file holds only this header line, so a later read loads no
                            ' data rows.
                            PrintLine(ii, ";File" & vbTab & "QuickBooks Full Name" & vbTab & "Opts") 'these must go in first for DoListJoin to work correctly with a replacment file
                            FileClose(ii)
                            frmMain.lblMsg.Text = "Created " & TheFFN
                            ' Sized to 11 elements even though the file has no data rows.
                            ReDim pFndAR(pNdx + 10)  '  so they don't get an index range error if they have 20 replacement values but the replacements file is empty
                            ReDim pRepAR(pNdx + 10)
                            ReDim pTempAR(pNdx + 10)
                            ReDim pTab3AR(pNdx + 10)
                            ReDim pTab4AR(pNdx + 10)
                            ReDim pOutRecsAR(pNdx + 10)  'needed for  dolistjoin algorithym
                            ReDim pOutListIDAR(pNdx + 10)

                            retB = 0                         '  there will be no listid's so pNdx will = 0 which agrees with the # in the file at this point
                        Else
                            If retB = vbCancel Then
                                GoTo GetOut
                            Else
                                If retB = vbNo Then
                                    frmMain.lblMsg.Text = "Continue without Item Lookup Replacements"
                                    retB = 0
                                End If
                            End If
                        End If
GetOut:
                        ' True for Yes and No (retB was reset to 0) and False for Cancel. The
                        ' prompt answer is read from retB.
                        ret = (retB = vbYes) Or (retB = vbOK) Or (retB = 0)
                        ' No rows were loaded on this path, so TabRecords is 0.
                        TabRecords = pNdx
                        GoTo GetOut2
                    End If
                End If
            End If
        End If
GoT1:
        idx = -3
        pOutRepTabName = TheFFN   'the findnum for listid
        fnDebug("Get Repl File File=" & TheFFN, 5, False, True, True)

        WhereAT = "GRF, Open Rep"
        ' If the file is missing at this point, the function returns False after the warning.
        If Not My.Computer.FileSystem.FileExists(TheFFN) Then
            Msg = Msg & "File " & TheFFN & " not found(2) but was the corresponding check box was checked"
            DoErrorsNoReturn(Msg, "WARNING" & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, False, Nothing)
            GoTo GetOut2
        End If
        WhereAT = "GRF, Open"
        ReDim pFndAR(pNdx + 10)
        ReDim pRepAR(pNdx + 10)
        ReDim pTab4AR(pNdx + 10)
        ReDim pTab3AR(pNdx + 10)
        ReDim pTempAR(pNdx + 10)
        ReDim pOutRecsAR(pNdx + 10)  'needed for  dolistjoin algorithym
        ReDim pOutListIDAR(pNdx + 10) 'used to hold listids for joining old and new values from the rep file

        If UCase(pFtype) = "ITEM" Then       '  if this is for items retrieve only
            ' Item 29 of the lookup option list enables the Item CustType column.
            If FormSettings.lstOptLookupRep.GetItemChecked(29) Then  'for CustType
                ReDim RepCustTypeAR(pNdx + 10)
                ReDim RepCustTypeFndAR(pNdx + 10)
            End If
        End If

        ' File number 1 is fixed, so any earlier handle on it is closed before reuse. It is closed
        ' again at exit so error paths also release it.
        FileClose(1)
        fnDebug("Get Rep file " & pFtype & " data follows", 5, False, True, False)
        FileOpen(1, TheFFN, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
        While Not EOF(1)          ' Loop  to end of file.

            wrk4 = LineInput(1)
            cntr = cntr + 1

            ' The delimiter is chosen once, from the first non-empty line: tab if that line has a
            ' tab, otherwise comma. It then applies to every later line, including data lines.
            If ch = "" AndAlso wrk4 <> "" Then
                If wrk4.Contains(vbTab) Then
                    ch = vbTab
                Else
                    ch = ","
                End If
            End If


            fnDebug(Replace(wrk4, vbTab, "|"), 5, True, False, False)
            ' Every line, comments included, is kept in file order at cntr - 1. The array grows by
            ' 10 when it reaches its upper bound.
            If cntr >= UBound(pOutRecsAR) Then
                ReDim Preserve pOutRecsAR(cntr + 10)
            End If
            pOutRecsAR(cntr - 1) = wrk4
            If Left(wrk4, 1) = ";" Then
                If ch = vbTab Then
                    Flds = Split(wrk4, vbTab)
                    iFlds = UBound(Flds)
                Else
                    ParseCSV(wrk4, Flds, ",", True, 90, True, 0, iFlds)
                End If
                ' Only a comment line with three or more fields is scanned for an id column. The
                ' scan starts at column 1, so the find column can never become idx. If no LISTID
                ' header is found, idx stays -3 and the id step below is skipped.
                If iFlds > 1 Then  'did they specify the listid or customid or vendorid etc in the file?
                    If cntr = 1 Then     '  top of file
                        If UCase(pFtype) = "ITEM" Then       '  if this is for items retrieve only
                            If frmSettings.lstOptLookupRep.GetItemChecked(29) Then
                                ' Marker for "CustType column not found in the header". Any value
                                ' of 0 or less lets the settings text box supply the column below.
                                RepItemCustTypeColPtr = -331
                                For ii = 0 To iFlds
                                    If UCase(Flds(ii)) = "CUSTTYPE" Then
                                        RepItemCustTypeColPtr = CShort(ii)
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                    End If
                    For ii = 1 To iFlds
                        If InStr(UCase(Flds(ii)), "LISTID") > 0 Then
                            idx = ii    '  so we know which column of the replacement file contains the new value
                            Exit For
                        End If
                    Next
                End If
            End If
            If RepItemCustTypeColPtr <= 0 AndAlso frmSettings.txtItemCustTypeCol.Text <> "" Then
                If frmSettings.lstOptLookupRep.GetItemChecked(29) Then
                    If frmSettings.txtItemCustTypeCol.Text >= "C" AndAlso frmSettings.txtItemCustTypeCol.Text <= "Z" Then
                        ' Converts the column letter to a zero-based index, so "D" gives 3.
                        ' Letters A and B are rejected because columns 0 and 1 hold the find and
                        ' replacement values.
                        RepItemCustTypeColPtr = Asc(frmSettings.txtItemCustTypeCol.Text) - 65
                    Else
                        DoErrorsNoReturnStd("Invalid Item Cust type col " & frmSettings.txtItemCustTypeCol.Text, "WARNING", "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, 1, False, Nothing)
                    End If
                End If
            End If
            ' The header line is returned only when it is the very first line of the file.
            If Left(wrk4, 1) = ";" AndAlso cntr = 1 Then
                POutRec1 = wrk4
            End If

            WhereAT = "GRF, Input " & wrk4

            If Left(wrk4, 1) <> ";" AndAlso wrk4 <> "" Then
                If ch = vbTab Then
                    Flds = Split(wrk4, vbTab)
                    iFlds = UBound(Flds)
                Else  'assume anthing else
                    ParseCSV(wrk4, Flds, ",", True, 90, True, 0, iFlds)

                End If
                For ii = 0 To iFlds       'remove begin and end quotes if they exist
                    If Left(Flds(ii), 1) = """" Then
                        ' Removes the outer quotes and collapses doubled quotes, then drops any
                        ' quotes still left.
                        Flds(ii) = Replace(Trim(Mid(Flds(ii), 2, Len(Flds(ii)) - 2)), """""", """")     'remove actual start and end " characters from file input
                        Flds(ii) = Trim(Replace(Flds(ii), """", ""))    ' remove any quotes that may be left which can cause SVC4002 data import errors when the quotes are imported to QB customer file
                    End If
                Next

                ' If the parser returned no fields, a pipe split is tried instead.
                If iFlds < 0 Then
                    Flds = Split(wrk4, "|")
                    iFlds = UBound(Flds)
                End If
                ' A line with only a find value is not loaded. It is collected into wrk3 and
                ' reported as invalid after the read.
                If iFlds < 1 Then
                    wrk3 = wrk3 & vbTab & wrk4   'skip if nothing after the find value
                Else

                    If iFlds > -1 Then      'and sometimes a replacement value could come in as "blah"blah"
                        For ListIDPtr = 0 To iFlds
                            Flds(ListIDPtr) = Trim(Flds(ListIDPtr))
                            If Right(Flds(ListIDPtr), 1) = """" AndAlso Left(Flds(ListIDPtr), 1) = """" Then
                                Flds(ListIDPtr) = Mid(Flds(ListIDPtr), 2, Len(Flds(ListIDPtr)) - 2)      'remove first and last  characters from file input
                            End If
                            If Right(Flds(ListIDPtr), 1) = "'" Then
                                Flds(ListIDPtr) = Left(Flds(ListIDPtr), Len(Flds(ListIDPtr)) - 1)
                            End If
                        Next
                    End If

                    ' All parallel arrays grow together, so the same pNdx is valid in each.
                    If pNdx >= UBound(pFndAR) Then    'increase array size
                        ReDim Preserve pFndAR(pNdx + 10)
                        ReDim Preserve pRepAR(pNdx + 10)
                        ReDim Preserve pTab4AR(pNdx + 10)
                        ReDim Preserve pTab3AR(pNdx + 10)
                        ReDim Preserve pTempAR(pNdx + 10)
                        ReDim Preserve pOutListIDAR(Math.Max(pNdx + 10, UBound(pOutListIDAR)))
                        If RepItemCustTypeColPtr > -1 Then   ' for RepCustTypeAR
                            If UCase(pFtype) = "ITEM" Then       '  if this is for items retrieve only
                                If FormSettings.lstOptLookupRep.GetItemChecked(29) Then
                                    ReDim Preserve RepCustTypeAR(pNdx + 10)
                                    ReDim Preserve RepCustTypeFndAR(pNdx + 10)
                                End If
                            End If
                        End If
                    End If
                    If Left(wrk4, 1) <> ";" AndAlso Left(UCase(wrk4), 3) <> "REM" Then '  semicolon means comment and is ignored 
                        pFndAR(pNdx) = Flds(0)
                        ' Only the length is recorded, not the value. With pMaxLen = 31, a
                        ' 40-character replacement adds "40" to the warning list.
                        If pMaxLen > 0 AndAlso (Len(Flds(1)) > pMaxLen) Then
                            wrk1 = wrk1 & Len(Flds(1)) & vbCrLf
                        End If
                        ' iFlds is the upper bound, so > 2 means at least four fields.
                        If iFlds > 2 Then   'if 4th column is populated
                            pTab4AR(pNdx) = Flds(3)
                        End If
                        If iFlds > 1 Then   'if 3rd column is populated
                            pTab3AR(pNdx) = Flds(2)
                        End If
                        ' Strips spaces around colons in full names, so "Parts : Bolts" is stored
                        ' as "Parts:Bolts".
                        pRepAR(pNdx) = Replace(Replace(Trim(Flds(1)), " :", ":"), ": ", ":")  'trim and strip spaces around colons

                        wrk = UCase(Flds(1))
                        If idx > 0 Then      '  if the user put the LISTID or whatever ID colum in the replacement file to limit the rep value to a specific listid
                            If iFlds >= idx Then
                                ' Indexed by file line rather than by pNdx, so the first data line
                                ' after a one-line header (cntr = 2) lands at 0 and lines up with
                                ' pOutRecsAR(cntr - 1).
                                If cntr - 2 > UBound(pOutListIDAR) Then ReDim Preserve pOutListIDAR(cntr + 10)
                                pOutListIDAR(cntr - 2) = Flds(idx)
                            End If
                        End If

                        If UCase(pFtype) = UCase("PayMethod") Then
                            If PaymentMethodCollection IsNot Nothing Then
                                ii = PaymentMethodCollection.Count
                                If ii > 0 Then
                                    ii = 0
                                    For Each PaymentMethodRet In PaymentMethodCollection
                                        If PaymentMethodRet IsNot Nothing Then
                                            QBGetVal(PaymentMethodRet.Name, TempStr, False, False, False)
                                            If UCase(TempStr) = wrk Then
                                                ii = 1
                                                Exit For
                                            End If
                                        End If
                                    Next
                                    If ii = 0 Then wrk2 = wrk2 & Trim(Flds(1)) & " "
                                End If
                            End If
                        End If

                        If RepItemCustTypeColPtr > -1 AndAlso RepItemCustTypeColPtr <= iFlds AndAlso UCase(pFtype) = "ITEM" AndAlso FormSettings.lstOptLookupRep.GetItemChecked(29) Then
                            If RepCustTypeNdx > UBound(RepCustTypeAR) Then
                                ReDim Preserve RepCustTypeAR(pNdx + 10)
                            End If
                            ReDim Preserve RepCustTypeFndAR(pNdx + 10)
                            If RepItemCustTypeColPtr <= iFlds Then
                                RepCustTypeFndAR(pNdx) = pFndAR(pNdx)
                                RepCustTypeAR(pNdx) = Flds(RepItemCustTypeColPtr)
                            End If
                            RepCustTypeNdx = pNdx + 1
                        End If

                        ' The stop flag is checked once per data row. A stop leaves ret False,
                        ' sets retB to 2 and returns "Stopped" in pOutReason.
                        If bStop Then
                            bStop = False
                            retB = 2
                            fnDebug("User Closed", 5, False, False, True)
                            pOutReason = "Stopped"
                            GoTo GetOut2
                        End If
                        pNdx = pNdx + 1
                    End If
                End If
            End If
        End While

        FileClose(1)
        fnDebug("Get Rep file complete reading " & pFtype & " data above", 5, False, False, True)

        If UCase(pFtype) = UCase("ExpenseAccount") Then
            For ii = 0 To pRepAR.Length - 1
                If pRepAR(ii) <> "" Then
                    ListIDPtr = GetAccountNdx(pRepAR(ii), False, "", True, "", CType(-3, AccountTypeEnum), False, CType(0, AccountTypeEnum), True, "", "", Nothing, "true", False, False, False, False, False, pOutReason)
                    If ListIDPtr < 0 Then
                        ' Each unknown account name is added to the comma list only once.
                        If wrk2 = "" OrElse wrk2.Contains(pRepAR(ii) & ",") = False Then
                            wrk2 = wrk2 & pRepAR(ii) & ","
                        End If
                    End If
                End If
            Next
        End If
        If wrk1 <> "" Then
            Msg = "The following replacement values exceeded the max and will be truncated when used" & vbCrLf & wrk1
            pOutReason = Msg
            DoErrorsNoReturn(Msg, "INFO" & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, False, Nothing)
        End If
        If Trim(wrk2) <> "" Then
            wrk2 = Trim(wrk2)
            If wrk2.EndsWith(",") Then wrk2 = Left(wrk2, Len(wrk2) - 1)   ' remove trailing comma
            Msg = "The following " & pFtype & " replacement values from the rep file " & vbCrLf & TheFFN & vbCrLf & "were not found in QuickBooks and may cause an import error if not corrected" & vbCrLf & vbCrLf & wrk2 & vbCrLf
            pOutReason = Msg
            ' Only the first 2000 characters are shown when the message is long. pOutReason was
            ' already set, so it keeps the full text.
            If Len(Msg) > 2000 Then
                Msg = Left(Msg, 2000) & vbCrLf & vbCrLf & "Truncated" & vbCrLf & vbCrLf
            End If
            DoErrorsNoReturn(Msg, "INFO" & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", vbYesNoCancel, 7, False, False, True, False, Nothing)
            ' Cancel skips the remaining checks, and ret stays False.
            If retB = vbCancel Then
                frmMain.lblMsg.Text = "Import canceled (GRFpm1063)"
                GoTo GetOut2
            End If
        End If

        If wrk3 <> "" Then
            Msg = "The following replacement values were not valid" & vbCrLf & wrk3
            pOutReason = Msg
            DoErrorsNoReturn(Msg, "INFO" & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, False, Nothing)
        End If

        ret = True   ' fall out and return true
        TabRecords = pNdx
        frmSettings = Nothing
GetOut2:

        If TabRecords < 44000 AndAlso pFtype = "Item" Then
            ii = ii
        End If

        fnDebug("Get Repl File Exit " & CStr(NeedListID) & " " & CStr(ret) & " " & TheFFN, 5, False, True, True)
        ' Errors from closing an unopened file are ignored so the exit path cannot jump back into
        ' PROC_ERR.
        On Error Resume Next
        FileClose(1)
        Return ret

        '-----------------------------
        ' error occurred

PROC_ERR:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Get Repl File err=" & Ern & " " & Erd
        ' In testing, execution halts in the debugger and Resume retries the failing statement.
        If MyTesting Then
            Stop
            Resume
        End If
        pOutReason = Msg
        DoErrorsNoReturn(Msg, "CRITICAL" & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, False, Nothing)
        ' Returns through the normal exit. ret keeps whatever was set, which is False unless
        ' loading had already finished.
        Resume GetOut2
    End Function

End Module
