' Imports journal entries from a worksheet, read through Excel, or from a delimited or
' fixed-position text file, and turns each group of rows into one journal entry. DoJEStuff opens
' the source, reads the header row, then loops over rows with a one-row look-ahead. Flds holds the
' row being posted and nxtFlds the row just read, so the break test can compare this row's
' reference, break column and date with the next row's. Lines build up in IPPLineAR and
' JournalEntryAdd through aQBCom, and qbDoRequest sends them when a break is found. Every exit,
' normal or early, ends at ShowMsg, which clears pending lines and closes the text stream.
Imports QBOAPIV3DT

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when the JE option is off or the whole file was processed, and False on cancel,
    ''' on a fatal row error or on an exception. pOutReason carries the reason in each case. Most
    ''' state it uses is shared with the rest of the form (Flds, nxtFlds, saveAR, bDoHdr,
    ''' bSkipOrder, retB), so it must not run while other importers use them.
    ''' </summary>
    Public Function DoJEStuff(Optional ByRef pOutReason As String = "") As Boolean
        Dim xlsStartRowI As Int32, ColLetterOnlyS As String
        Dim w As String, s As String, tE As String, ColRangeS As String, JoinedFlds As String
        Dim i As Int32, X As Integer, X1 As Integer, y As Integer
        Dim i1 As Short
        Dim ci As Boolean
        Dim TXAmount As String, TXAmount2 As String, NxtAcctNo As String
        Dim CustIDLine As String = "", CustIDLine2 As String = ""
        Dim tDebitCredit As String, GetTransStr As String

        ' retB holds the last dialog answer. It is cleared so that a Cancel left over from an
        ' earlier dialog cannot end this run at the first retB test.
        retB = 0
        pOutReason = ""
        trnsADD = Nothing
        Try
            ' When the JE option is unchecked, this is treated as success with reason "Not JE", so
            ' callers can try each importer in turn.
            If Not ChksARs(12).Checked Then
                DoJEStuff = True
                pOutReason = "Not JE"
                GoTo ShowMsg
            End If
            ' These shared values are cleared for this run and are later passed to FixAccnt for
            ' every account lookup.
            CommonM.V = Nothing : CommonM.V2 = Nothing : CommonM.V3 = Nothing
            CommonM.DoingXLS = False
            bEOF = False
            fnDebug("Do JE Stuff Entered ", 5, False, True, True)
            iLineCntThisOrder = 0
            bSkipLine = False : bSkipOrder = False

            WhereAT = "JESTUFF - init"
            Me.lblMsg.Text = "Reading rows " & filInput.Text
            InCnt = 0 : InCntWorkingOn = InCnt
            ' RowStart is the first data row. Rows above it are skipped, and only the first line
            ' of a text file is parsed as the header.
            RowStart = GetRowFromFldOrCell(txtRowStart.Text, Nothing, "")
            ' The delimiter is a tab unless the extension is csv. It can still switch to a tab
            ' later if a csv line turns out to have tabs but no commas.
            TheDlm = vbTab : If FExt = "csv" Then TheDlm = ","
            ' Excel is used for xls-type and xml files, when forced by the read-XLS option, or for
            ' csv when the Excel-for-CSV setting is on. The same test picks the read path inside
            ' the row loop.
            If FormInternal.chkReadXLS.Checked OrElse InStr(FExt, "xls") > 0 OrElse FExt = "xml" _
                OrElse (FExt = "csv" AndAlso FormSettingsBase.chkUseExcelForCSV.Checked) Then
                fnDebug("do JE Stuff doing xls " & InputFFn, 5, False, True, True)
                DoingXLS = True
                If openSS(InputFFn, WB, WS, cboSheet.Text, False, "I", Nothing, pOutReason) = False Then pOutReason = "OPenSS Failed " & pOutReason : GoTo ShowMsg
                ' RowStart is read again after the workbook opens, before the row count is built
                ' from it.
                RowStart = GetRowFromFldOrCell(txtRowStart.Text, Nothing, "")
                ' The loop limit is the used row count plus RowStart. For example, 100 used rows
                ' with RowStart 2 gives 102, so reads can run past the last used row and come back
                ' blank.
                UsedRowsInt = CType(WS.UsedRange.Rows.Count, Int32) + RowStart
                UsedColsSht = CType(WS.UsedRange.Columns.Count, Int16)

                Dim UsedRangeAddress As String = WS.UsedRange.Address
                'get the first column letter of the used range and add its offset to the used column count
                ColLetterOnlyS = Mid(Replace(UsedRangeAddress, "$", ""), 1, 1)
                ' The column count becomes the number of the last used column, not the width. For
                ' example, 6 columns starting at C, if Col2IntANew gives 3 for C, yields 6+3-1=8.
                UsedColsSht = CType(UsedColsSht + Col2IntANew(ColLetterOnlyS, Nothing, "", "") - 1, Int16)

                ' The count is capped so that ColNames(UsedColsSht) below always has a valid
                ' index.
                If UsedColsSht > UBound(ColNames) Then UsedColsSht = UBound(ColNames)

                ' A failed sort ends the run only when the user cancelled. A successful sort that
                ' reports a start row moves RowStart, and the text box, to that row.
                If DoSortXLS("", WS, xlsStartRowI, pOutReason) = False Then
                    If retB = MsgBoxResult.Cancel Then pOutReason = "User Cancelled via Sort " & pOutReason : GoTo ShowMsg
                Else
                    If xlsStartRowI > 0 Then txtRowStart.Text = xlsStartRowI : RowStart = xlsStartRowI
                End If
                'Route 0 - here for reading from excel files instead of csv/txt files
                WhereAT = "JE Stuff -  cbo count=" & cboCol.Count()

                For Each CBO In cboCol                              'for each combobox in the array cboCol 
                    i = GetIndex(CBO)
                    WhereAT = "Do Ignore 340"
                    Ern = 0
                    tE = cboCol(i).Text

                    WhereAT = "After Ignore"
                    ' Only settings of one or two characters that do not begin with a quote are
                    ' checked as column letters. Longer or quoted settings are not range-checked
                    ' here.
                    If tE <> "" AndAlso Len(tE) < 3 AndAlso Not tE.StartsWith("""") Then
                        X = Col2Int(cboCol(i).Text, Nothing, "", -9, "", 0, "")
                        ' A mapped column past the last used column means the data may not line
                        ' up. Yes continues; Cancel opens the settings tab and ends the run.
                        If X > UsedColsSht Then   'columns are different letters
                            Msg = "At least one column appears to be beyond the data range Col=" & cboCol(i).Text & ControlChars.NewLine & "This can occur if you start your data in a column after column A"
                            Me.lblMsg.Text = Replace(Msg, vbCrLf, " ")
                            DoErrorsNoReturnCancel(Msg, "ERROR" & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo Or MsgBoxStyle.ApplicationModal, 7, False, False, True, Nothing)
                            If retB = MsgBoxResult.Cancel Then
                                Me.SSTab1.TabPages(2).Visible = True : Me.mnuViews(2).Checked = True : Me.SSTab1.SelectedIndex = 2
                                pOutReason = Msg : GoTo ShowMsg
                            End If
                        End If
                    End If

                Next CBO
                'here to find the Header Row
                ColRangeS = "A" & CStr(1) & ":" & ColNames(CInt(UsedColsSht)) & CStr(1)

                ' Range.Value of a multi-cell range gives a 2-D array with 1-based indexes. War(1,
                ' i) is therefore column i of the single row, and HdrRowFlds(0) stays unused.
                War = WS.Range(ColRangeS).Value
                ReDim HdrRowFlds(CInt(UBound(War, 2)))
                For i = 1 To UBound(HdrRowFlds)
                    'capture the field names
                    HdrRowFlds(i) = CType(War(1, i), String)
                Next i
                WhereAT = "JE Stuff -  after for"
            Else
                TheDlm = vbTab : If FExt = "csv" Then TheDlm = ","
                fnDebug("Do JE Stuff doing txt " & InputFFn, 5, False, True, True)
                ' The file is opened for reading in ASCII mode through the Scripting runtime. The
                ' stream stays open across the row loop and is closed at end of stream or at
                ' ShowMsg.
                InputTextStream = CType(SysFileObj.GetFile(InputFFn), Scripting.IFile).OpenAsTextStream(Scripting.IOMode.ForReading, Scripting.Tristate.TristateFalse)
                ' The text path has no known row count, so 999999 is only a ceiling. The loop
                ' really ends at end of stream or on the blank-row limit.
                UsedRowsInt = 999999
                UsedColsSht = CType(UBound(ColNames), Short)
                'hammer through the first lines until the header row
                WhereAT = "JE Stuff -  after open file " & InputFFn & ", usedrows=" & UsedRowsInt.ToString
                For i = 1 To RowStart - 1
                    s = InputTextStream.ReadLine()
                    ' A fixed marker prefix some csv writers put on the first line is removed, so
                    ' the first header name compares cleanly.
                    If s <> "" AndAlso s.StartsWith("ï»¿") Then s = Mid(s, "ï»¿".Length + 1) 'remove odd field marker at start of some csv files ï»¿
                    ' A csv line with tabs and no commas raises a warning. Yes switches to tab
                    ' splitting for the rest of the file, and Cancel ends the run.
                    If s <> "" AndAlso FExt = "csv" AndAlso InStr(s, vbTab) > 0 AndAlso InStr(s, ",") = 0 AndAlso TheDlm = "," Then
                        Msg = "JE file - csv file does not have commas but does have tabs, change to using tabs for delimiter "
                        DoErrorsNoReturnCancelStop(Msg, "WARNING" & vbTab & vbTab & vbTab & Msg, "", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                        If retB = MsgBoxResult.Cancel Then pOutReason = Msg : GoTo ShowMsg
                        If retB = MsgBoxResult.Yes Then TheDlm = vbTab
                    End If
                    If i = 1 Then
                        'the first line is the Header Row and sets the field names
                        ParseCSV(s, HdrRowFlds, TheDlm, True, 90, True, 1, 0)
                    End If
                    ' With the fixed-position option, columns are cut by position instead of by
                    ' delimiter.
                    If Chks(19).Checked Then
                        If Not frmCells.MapFixedPosToCols(s, nxtFlds, True, -100, 1, -4) Then i = i
                    Else
                        ParseCSV(s, nxtFlds, TheDlm, True, 90, True, 1, 0)
                    End If
                    ' InCnt counts physical lines read, so after this loop it equals RowStart-1.
                    ' The next read in the main loop brings it to RowStart.
                    InCnt = InCnt + 1 : Row = InCnt : InCntWorkingOn = InCnt - 1
                Next i
            End If
            WhereAT = "JE Stuff -  doing rows " & InputFFn & ", usedrows=" & UsedRowsInt.ToString
            ' nxtFlds is emptied so the first pass copies a blank row into Flds. That pass only
            ' primes the look-ahead and is dropped by the blank-row test.
            ReDim nxtFlds(300)
            'start of big loop to read or get data
            bRows = 0
            fnDebug("Do Je stuff, Used Rows=" & UsedRowsInt, 5, False, True, True)
            TheDlm = vbTab : If FExt = "csv" Then TheDlm = ","
            For Row = RowStart To UsedRowsInt + 1
                ' In the limited editions, the loop stops once more than pvTrialMaxAR(1) rows past
                ' RowStart are reached, when that limit is positive. For example, a limit of 50
                ' with RowStart 2 stops at Row 53.
                If thisPV = 1 OrElse thisPV = 2 Then
                    If (Row - RowStart) > pvTrialMaxAR(1) AndAlso pvTrialMaxAR(1) > 0 Then
                        'Lite version limit here
                        MsgBox("Max Free/Trial rows reached. If purchased please Activate from the Help menu  ")
                        Exit For
                    End If
                End If
                ' Per-row values are cleared so that an empty or unmapped column on this row
                ' cannot inherit the previous row's value.
                DynaNotDoneThisRow = False : DynaSwitchSignBol = False
                QtyStr = "" : PriceStr = "" : Desc = "" : Item = "" : CostStr = "" : sMarkUP = ""
                TXAmount = "" : TXAmount2 = "" : NxtAcctNo = "" : Accnt2 = ""
                Memo = "" : Refnum = "" : Accnt3 = ""
                LineAmtStr = ""
                'reads the values into the nxtFlds array and here the arrays are to be the same size
                s = cboCol(4).Text & CType(InCntWorkingOn, String)
                ' The row read on the previous pass becomes the current row Flds. nxtFlds is
                ' refilled below with the next row, which the break test compares against.
                Flds = VB6CopyArray(nxtFlds)
                ' The blank-row test further down uses this join of the current row, not the row
                ' about to be read.
                JoinedFlds = Join(Flds, vbTab)
                If FormInternal.chkReadXLS.Checked OrElse DoingXLS OrElse InStr(FExt, "xls") > 0 OrElse FExt = "xml" _
                OrElse (FExt = "csv" AndAlso FormSettingsBase.chkUseExcelForCSV.Checked) Then
                    If Row <= UsedRowsInt Then
                        If UsedColsSht > UBound(ColNames) Then UsedColsSht = UBound(ColNames)

                        ' The whole row is read from column A through the last used column, so
                        ' column numbers in the mappings stay absolute worksheet columns.
                        ColRangeS = "A" & CStr(Row) & ":" & ColNames(UsedColsSht) & CStr(Row)
                        War = WS.Range(ColRangeS).Value
                        ReDim nxtFlds(CType(UBound(War, 2), Int32))
                        X = UBound(nxtFlds)
                        For i = 1 To X
                            nxtFlds(i) = Trim(War(1, i))
                            'convert excel times in numbers to a date/time format
                            If ExcelFixPC(nxtFlds(i), ColLetterOnlyS, i, "") Then nxtFlds(i) = ColLetterOnlyS
                        Next i
                        InCnt = Row : InCntWorkingOn = InCnt - 1
                    Else
                        ' Past the last row, the look-ahead row is an empty array as wide as the
                        ' current row, so every Nxt value reads as blank and forces a break.
                        ReDim nxtFlds(iFlds)
                    End If
                    WhereAT = "JE Stuff -  xls rows " & InCntWorkingOn
                    If Row > UsedRowsInt Then Exit For
                Else

                    If bEOF Then
                        ReDim nxtFlds(UBound(Flds)) : Exit For
                    End If
                    If InputTextStream Is Nothing Then
                        ' With no text stream open, end of input is taken from file number 1. The
                        ' first end sets bEOF and empties the look-ahead, and the next end leaves
                        ' the loop.
                        If EOF(1) Then
                            If bEOF Then
                                Exit For
                            Else
                                bEOF = True : ReDim nxtFlds(UBound(Flds))
                            End If
                        End If
                    Else
                        If bEOF Then
                            ReDim nxtFlds(UBound(nxtFlds)) : s = ""
                            fnDebug("Do JE Stuff B EOF ", 5, False, True, True)
                            Exit For
                        End If
                        ' When the end of the stream is reached, bEOF is set, the stream closed
                        ' and the next row emptied, so the last row ends its entry. The next pass
                        ' then leaves the loop through the bEOF test above.
                        If InputTextStream.AtEndOfStream Then
                            fnDebug("Do JE Stuff EOF ", 5, False, True, True)
                            InputTextStream.Close() : InputTextStream = Nothing : bEOF = True : ReDim nxtFlds(UBound(nxtFlds))
                        Else
                            s = InputTextStream.ReadLine()  'Route 2
                            If s <> "" AndAlso s.StartsWith("ï»¿") Then s = Mid(s, "ï»¿".Length + 1)
                            If Chks(19).Checked Then
                                If Not frmCells.MapFixedPosToCols(s, nxtFlds, True, -100, 1, -4) Then i = i
                            Else
                                ' The same tab check as in the header loop, repeated because the
                                ' header lines may all have been empty.
                                If s <> "" AndAlso FExt = "csv" AndAlso InStr(s, vbTab) > 0 AndAlso InStr(s, ",") = 0 _
                                        AndAlso TheDlm = "," Then
                                    Msg = "JE file - csv file does not have commas but does have tabs, change to using tabs for delimiter "
                                    DoErrorsNoReturnCancelStop(Msg, "WARNING" & vbTab & Msg, "", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                                    If retB = MsgBoxResult.Cancel Then pOutReason = Msg : GoTo ShowMsg
                                    If retB = MsgBoxResult.Yes Then TheDlm = vbTab
                                End If
                                ParseCSV(s, nxtFlds, TheDlm, True, 90, True, 1, 0)
                            End If
                            ' The loop variable is set to the physical line count, so Row always
                            ' matches the file line just read, even when lines were skipped.
                            InCnt = InCnt + 1 : Row = InCnt : InCntWorkingOn = InCnt - 1
                            WhereAT = "JE Stuff -  txt rows " & InCntWorkingOn
                        End If
                    End If
                End If ' doingxls

                ' The current row's width is kept. The Excel path uses it to size the empty
                ' look-ahead row past the end.
                iFlds = CType(UBound(Flds), Short)
                w = Trim(Join(Flds, " "))
                If DoingXLS Then
                    'here is where we handle reading rows that are invisible
                    If lstOptSettings.GetItemChecked(10) OrElse (Chks(16).Checked AndAlso thisPV >= 5) Then
                        ' Hidden worksheet rows are skipped when the hidden-rows setting is on, or
                        ' the related checkbox in editions 5 and up. The row checked is Row, the
                        ' one just read.
                        B = CBool(WS.Rows(Row).Hidden) : If B Then GoTo NoInput
                    End If
                End If
                'skip extra blank lines, also when there is just one tab for each cell
                If Len(Trim(Replace(JoinedFlds, vbTab, ""))) < 5 OrElse Strings.Left(JoinedFlds, 5) = New String(vbTab, 5) Then
                    bRows = bRows + 1
                    ' Only consecutive blank rows are counted. With a limit of 10, the 11th blank
                    ' row in a row ends the loop, and a row with data resets the count.
                    If bRows > CType(txtMaxBlankRows.Text, Double) Then Me.lblMsg.Text = "Max blank rows reached JE" : fnDebug("DIS, " & Me.lblMsg.Text, 5, False, True, True) : Exit For
                    GoTo NoInput
                End If

                bRows = 0  'resets the var for allowed blank lines in the data to zero because found data
                ' Values named Nxt* are read from the look-ahead row nxtFlds. They feed the break
                ' test at the end of the pass.
                GetIfThereEither(NxtRefNo, cboColsRefNoEn, False, Nothing, nxtFlds, False, False, "", 0, True, -4, "", "")  'RefnumCol
                If cboCol(cboColsBreakOnEn).Text <> "" Then GetIfThereEither(NxtBreakData, cboColsBreakOnEn, False, Nothing, nxtFlds, False, False, "", 0, True, -4, "", "")

                Saves = Join(Flds, vbTab)

                ' saveAR grows by 10 slots when full. For example, with a bound of 20 it becomes
                ' 30 when saveNdx reaches 20. It is reset to 21 slots at each entry break.
                If saveNdx >= UBound(saveAR) Then
                    ReDim Preserve saveAR(saveNdx + 10)
                End If
                saveAR(saveNdx) = Saves
                saveNdx = saveNdx + 1

                PrevFlds = VB6CopyArray(Flds)

                CustomerNm = ""
                GetIfThereEither(TheName, cboColsNameEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")  'CustomerNameCol
                ' A "~" in the prefix becomes a space. For example, prefix "JE~" and name "Smith"
                ' give "JE Smith". Empty names get no prefix.
                If txtPrefixNames.Text <> "" Then If TheName <> "" Then TheName = Replace(txtPrefixNames.Text, "~", " ") & TheName
                GetIfThereEither(TheDate, cboColsTrnsDateEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")  'TrnsDateCol 
                ' Rows with no date, or with no date column mapped, use the date picker's value.
                If TheDate = "" Then TheDate = dtpTrnsDate.Value
                TheDateStrOurFormat = TheDate
                GetIfThereEither(TrnsDateRaw, cboColsTrnsDateEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                ' Everything from the first space on is dropped, so a time after the date does not
                ' make two rows of the same day look like different entries.
                X1 = InStr(TrnsDateRaw, " ")
                If X1 > 0 Then TrnsDateRaw = Trim(Strings.Left(TrnsDateRaw, X1 - 1))
                GetIfThereEither(NxtTrnsDateRaw, cboColsTrnsDateEn, False, Nothing, nxtFlds, False, False, "", 0, True, -4, "", "")
                X1 = InStr(NxtTrnsDateRaw, " ")
                If X1 > 0 Then NxtTrnsDateRaw = Trim(Strings.Left(NxtTrnsDateRaw, X1 - 1))
                GetIfThereEither(TheRefNo, cboColsRefNoEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "") 'RefnumCol 
                GetIfThereEither(TheAmt, cboColsLineAmtEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "") 'TheAmountCol
                GetIfThereEither(ClassSalesLine, cboColsLineClassEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "") 'ClassCol 
                ' When lookup-replace option 1 is on, the line class goes through the replace
                ' table. A name found by GetClassNdx is then swapped for the full name in
                ' ClassFNAR.
                If FormSettings.lstOptLookupRep.GetItemChecked(1) Then _
                    ClassSalesLine = MakeReplace(ClassSalesLine, RepLineClassFndAR, RepLineClassAR, RepLCNdx, Nothing, "", False, Nothing, False, "", -4, False, "")
                L3 = GetClassNdx(ClassSalesLine) : If L3 > -1 Then ClassSalesLine = QBAPIV3Cl.ClassFNAR(L3)

                GetIfThereEither(ClassName, cboColsClassEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "") 'ClassName
                If FormSettings.lstOptLookupRep.GetItemChecked(0) Then _
                    ClassName = MakeReplace(ClassName, RepClassFndAR, RepClassAR, RepCLNdx, Nothing, "", False, Nothing, False, "", -4, False, "")
                L3 = GetClassNdx(ClassName) : If L3 > -1 Then ClassName = QBAPIV3Cl.ClassFNAR(L3)
                WhereAT = "JE Stuff -  Get Cust Data " & InCntWorkingOn.ToString

                'gets columns used for all types of transactions
                GetFldIfThere(s, pgmFTrnsType, True, 0, -99, "")
                WhereAT = "JE Stuff -  Get Cust Data 1111 " & InCntWorkingOn.ToString

                ' X and w are only written to the debug log below. The combobox index follows the
                ' sorted checkbox state.
                X = chkCustomerSorted.CheckState
                WhereAT = "JE Stuff -  Get Cust Data 2222" & InCntWorkingOn.ToString

                w = cboCustomer(chkCustomerSorted.CheckState).Text
                WhereAT = "JE Stuff -  Get Cust Data 3333" & InCntWorkingOn.ToString

                fnDebug("Do JE Stuff Get Data From File " & w & " " & X, 5, False, True, True)

                ' A customer lookup failure ends the run if the user cancelled. Otherwise only the
                ' current entry is marked to be skipped.
                If Not GetDataFromFile(CustomerNm, NxtCustomer, cboCustomer(chkCustomerSorted.CheckState), _
                                       NxtCustomerAcctNO, False, pOutReason) Then
                    If retB = MsgBoxResult.Cancel Then pOutReason = "Get Data From File failed " & pOutReason : GoTo ShowMsg
                    bSkipOrder = True
                End If
                fnDebug("Do JE Stuff Get Data From File Return OK ", 5, False, True, True)

                GetIfThereEither(NxtRefNo, cboColsRefNoEn, False, Nothing, nxtFlds, False, False, "", 0, True, -4, "", "")  'RefnumCol

                bSkipLine = False
                If cboCol(4).Text <> "" Then
                    GetIfThereEither(QtyStr, 4, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "") 'qtyCol
                    ' A quantity is reformatted only when a format is set. Text that is not
                    ' numeric becomes 0 through Val.
                    If QtyStr <> "" AndAlso FormatQty <> "" Then QtyStr = Format(CDbl(Val(QtyStr)), FormatQty)
                End If

                WhereAT = "DJEStuff -  Get Cust Data " & InCntWorkingOn.ToString
                ' The status label is refreshed once every 9 passes. i1 runs 1 to 8, and on
                ' reaching 9 it resets to 0 and updates the label.
                i1 = i1 + 1 : If i1 >= 9 Then i1 = 0 : lblMsg.Text = "Doing row " & Format(Row, "#,###") _
                    & ", Trns Added=" & Format(TheCountsAR(4), "#,##0") & ", Customers Added=" & Format(TheCountsAR(6), "#,##0") & ", errs=" & TheCountsAR(0) : lblMsg.Refresh()

                'get reference number
                w = cboCol(cboColsRefNoEn).Text 'refnumcol
                ' The reference is taken straight from the current row at the mapped column
                ' number, not through GetIfThereEither.
                If w <> "" Then Refnum = Flds(CInt(Col2Int(w, Nothing, "", -9, "", 0, "")))

                w = cboCol(cboColsAccnt1En).Text
                ' When an account separator is set, only the text before it is used as the column
                ' setting. For example, with ";" the setting "C;D" uses column C.
                If Trim(FormMain.txtAccntSep.Text) <> "" Then
                    FormMain.txtAccntSep.Text = Trim(FormMain.txtAccntSep.Text)
                    sAR = Split(w, FormMain.txtAccntSep.Text)
                    If sAR.Length > 1 Then w = sAR(0)
                End If

                If w <> "" Then
                    ' With this option, HdrRowFlds is passed as the source array instead of the
                    ' default. An empty result falls back to the default account, taken from the
                    ' combobox text by B4DLM.
                    If Chks(13).Checked Then '49
                        GetIfThereEither(NxtAcctNo, cboColsAccnt1En, False, Nothing, HdrRowFlds, False, False, "", 0, True, -4, "", "")
                        If NxtAcctNo = "" Then NxtAcctNo = B4DLM(cboAccnt1Default.Text, "", "", Nothing)
                    Else
                        GetIfThereEither(NxtAcctNo, cboColsAccnt1En, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                        If NxtAcctNo = "" Then NxtAcctNo = B4DLM(cboAccnt1Default.Text, "", "", Nothing)
                    End If
                    ' Account 1 is normalized through FixAccnt, using the shared values cleared at
                    ' the start of the run.
                    NxtAcctNo = FixAccnt(NxtAcctNo, CommonM.V, CommonM.V2, "Num", "")
                End If
                w = cboCol(cboColsAccnt2En).Text '50=AccountCol 
                If w <> "" Then
                    If Chks(13).Checked Then
                        GetIfThereEither(Accnt2, cboColsAccnt2En, False, Nothing, HdrRowFlds, False, False, "", 0, True, -4, "", "")
                        If Accnt2 = "" Then Accnt2 = B4DLM(cboAccnt2Default.Text, "", "", Nothing)
                    Else
                        GetIfThereEither(Accnt2, cboColsAccnt2En, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                        If Accnt2 = "" Then Accnt2 = B4DLM(cboAccnt2Default.Text, "", "", Nothing)
                    End If
                    Accnt2 = FixAccnt(Accnt2, CommonM.V, CommonM.V2, "Num", "")
                End If
                w = cboCol(cboColsLineAmtEn).Text 'TheAmountCol
                If w <> "" Then
                    GetIfThereEither(s, cboColsLineAmtEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                    TXAmount = FixAmt(s, False, True)
                    ' Option 42 flips the sign of amount 1, so "100" becomes -100. Option 43 does
                    ' the same for amount 2.
                    If lstOptSettings.GetItemChecked(42) Then TXAmount = -Val(FixAmt(s, False, True))
                End If

                w = cboCol(cboColsLineAmt2En).Text
                If w <> "" Then
                    GetIfThereEither(s, cboColsLineAmt2En, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                    TXAmount2 = FixAmt(s, False, True)
                    If lstOptSettings.GetItemChecked(43) Then TXAmount2 = -Val(FixAmt(s, False, True))
                End If

                GetIfThereEither(Memo, cboColsMemoOnStatementEn, False, Nothing, Nothing, False, B5, "", 0, True, -4, "", "")
                ' The memo read on the line above is replaced by MemoLO2String. The message memo
                ' column is used instead when B4 is False or the result is empty.
                Memo = _000WorkingOn.MemoLO2String(cboColsMemoOnStatementEn, ",")
                If Not B4 OrElse Memo = "" Then GetIfThereEither(Memo, cboColsMsgMemoEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                sDate = ""
                w = cboCol(cboColsTrnsDateEn).Text
                ' The line date is read straight from the current row, falling back to TheDate
                ' when the cell is empty.
                If w <> "" Then sDate = Flds(CInt(Col2Int(w, Nothing, "", -9, "", 0, "")))
                If sDate = "" Then sDate = TheDate
                ' On the first row of an entry (bDoHdr), the entry header is started with this
                ' row's date, memo and reference. A failure marks the whole entry to be skipped.
                If ChksARs(4).Checked AndAlso bDoHdr Then
                    'lines are done here, the next records header info will thus be in the header variables
                    bSkipOrder = False
                    If Not aQBCom.JournalEntryAddSub(JournalEntryAdd, sDate, IPPLineAR, Memo, Refnum, True, Nothing, "", "", "", "", pOutReason) Then bSkipOrder = True Else _
                        bSkipOrder = False
                End If

                ' The function stays False from here until the run completes, so any jump to
                ' ShowMsg after this reports failure.
                DoJEStuff = False

                ' A non-numeric amount marks the entry to be skipped. The cell shown uses
                ' InCntWorkingOn-1 as its row number.
                If Len(TXAmount) > 0 AndAlso Not IsNumeric(TXAmount) Then
                    Msg = "Amount1 (" & TXAmount & ") is invalid Cell " & cboCol(cboColsLineAmtEn).Text & CType(InCntWorkingOn - 1, String)
                    DoErrorsNoReturnCancelStop(Msg, "ERROR" & vbTab & CType(InCntWorkingOn - 1, String) & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                    If retB = MsgBoxResult.Cancel Then Me.lblMsg.Text = "Canceled (DJES2840)" : GoTo ShowMsg
                    bSkipOrder = True
                ElseIf Len(TXAmount2) > 0 AndAlso Not IsNumeric(TXAmount2) Then
                    Msg = "Amount2 is invalid Cell " & cboCol(cboColsLineAmt2En).Text & CType(InCntWorkingOn - 1, String)
                    DoErrorsNoReturn(Msg, "ERROR" & vbTab & CType(InCntWorkingOn - 1, String) & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                    bSkipOrder = True
                Else
                    'no amounts are invalid and do not check for account numbers or names
                    'might not be in the list and if so it will be created!
                    tDebitCredit = ""
                    ' The line's customer or vendor comes from the entity column, then from the
                    ' name column. Both lines of the row start with the same value.
                    GetIfThereEither(CustIDLine, cboColsLineEntityEn, False, Nothing, Nothing, False, B, "", 0, True, -4, "", "")  'CustActNoCol
                    If CustIDLine = "" Then GetIfThereEither(CustIDLine, cboColsNameEn, False, Nothing, Nothing, False, B, "", 0, True, -4, "", "") 'CustomerNameCol
                    CustIDLine2 = CustIDLine
                    If CustIDLine = "" Then
                        ' With no entity, an AR account takes the selected customer and an AP
                        ' account the first vendor. IsARorAP returns the kind through w.
                        ' -CInt(True) is 1, which picks the second customer combobox.
                        If IsARorAP(NxtAcctNo, w, "", False) Then
                            If w = "AR" Then
                                CustIDLine = cboCustomer(-CInt(chkCustomerSorted.Checked)).Text
                            ElseIf w = "AP" Then
                                CustIDLine = cboVendors(0).Text
                            End If
                        End If
                    End If
                    If CustIDLine2 = "" Then
                        If IsARorAP(Accnt2, w, "", False) Then
                            If w = "AR" Then
                                CustIDLine2 = cboCustomer(-CInt(chkCustomerSorted.Checked)).Text
                            ElseIf w = "AP" Then
                                CustIDLine2 = cboVendors(0).Text
                            End If
                        End If
                    End If
                    ' The resolved accounts are copied into the shared fields before DoListLookups
                    ' runs.
                    TheAccnt = NxtAcctNo
                    TheAccnt2 = Accnt2
                    TheAccnt3 = Accnt3
                    AccntDepositTo = ""

                    ' y counts failed lookups. The loop repeats only while the user answers Yes
                    ' and y is 3 or less, and a success jumps straight to LookupsDone.
                    Do
                        If DoListLookups(Flds, "JE", pOutReason) Then GoTo LookupsDone
                        y = y + 1
                        pOutReason = "Could not add transaction do to missing list items in QuickBooks accnt=" & NxtAcctNo & " Row#=" & InCntWorkingOn & " " & pOutReason
                        DoErrorsNoReturnStdCancel(pOutReason, "ERROR", "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, 7, False, False, True, 1, False, Nothing)
                    Loop Until retB <> MsgBoxResult.Yes OrElse y > 3
                    If retB = MsgBoxResult.Cancel Then GoTo ShowMsg

                    ' After failed lookups that were not cancelled, the entry is marked skipped.
                    ' Its lines are still built below but are never sent.
                    SkipSPLs = True
                    bSkipOrder = True 'split transactions not implemented here yet

                    If retB = MsgBoxResult.Cancel Then GoTo ShowMsg
LookupsDone:
                    If Not bSkipLine Then
                        Desc = GetDesc(0, True, pOutReason)
                        ' With no class column value, the line class column is used, with the same
                        ' replace table and full-name lookup as above.
                        If ClassName = "" Then
                            GetIfThereEither(ClassName, cboColsLineClassEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                            If FormSettings.lstOptLookupRep.GetItemChecked(1) Then _
                                ClassName = MakeReplace(ClassName, RepLineClassFndAR, RepLineClassAR, RepLCNdx, Nothing, "", False, Nothing, False, "", -4, False, "")
                            L3 = GetClassNdx(ClassName) : If L3 > -1 Then ClassName = QBAPIV3Cl.ClassFNAR(L3)
                        End If

                        'run the checks and if something is there it is good to go
                        If NxtAcctNo = "" Then
                            If FixVal(TXAmount, False, True) = 0 AndAlso FixVal(TXAmount2, False, True) = 0 Then GoTo ItsOK
                            pOutReason = "Accounts missing but there is an amount row=" & InCntWorkingOn.ToString
                            DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & Row & vbTab & vbTab & pOutReason, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                            bSkipOrder = True : GoTo ShowMsg
                        End If
ItsOK:
                        GetTransStr = ""
                        GetIfThereEither(GetTransStr, cboColsDepartmentEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                        QBTag = "JournalEntryAddRs"
                        ' A line is added only for a nonzero amount. A failure marks the entry
                        ' skipped and does not count a line.
                        If FixVal(TXAmount, False, True) <> 0 Then
                            If Not aQBCom.JournalEntryLineAddSub(TXAmount, IPPLineAR, NxtAcctNo, "", sDate, Desc, CustIDLine, "", "", Refnum, ClassName, "", "", JournalEntryAdd, GetTransStr, "", False, "", "", "", pOutReason) Then
                                pOutReason = "Failed to create journal line account=" & NxtAcctNo & " row#=" & InCntWorkingOn & " " & pOutReason
                                DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & Accnt & vbTab & TXAmount & vbTab & pOutReason, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                                If retB = MsgBoxResult.Cancel Then GoTo ShowMsg
                                bSkipOrder = True
                            Else
                                iLineCntThisOrder = iLineCntThisOrder + 1
                            End If
                        End If
                        ' Amount 2 is posted with its sign flipped. With no second account it goes
                        ' to account 1 and is flagged "C", so "50" posts -50.
                        If Val(TXAmount2) <> 0 Then
                            If Accnt2 = "" Then Accnt2 = NxtAcctNo : tDebitCredit = "C"
                            If Not aQBCom.JournalEntryLineAddSub(-Val(TXAmount2), IPPLineAR, Accnt2, "", sDate, Desc, CustIDLine2, "", "", Refnum, ClassName, "", tDebitCredit, JournalEntryAdd, "", "", False, "", "", "", pOutReason) Then
                                bSkipOrder = True
                                If retB = MsgBoxResult.Cancel Then GoTo ShowMsg
                            Else
                                iLineCntThisOrder = iLineCntThisOrder + 1
                            End If
                        End If
                    End If

                    ' Cleared so the entry header is built only on the entry's first row.
                    bDoHdr = False
                    If bStop = True Then bStop = False : retB = MsgBoxResult.Cancel : Me.lblMsg.Text = "User Stopped" : GoTo ShowMsg
                    ' An entry breaks when each-row mode is on, or when the reference, break
                    ' column or raw date of the next row differs from this row's. Case is ignored.
                    If ChksARs(6).Checked OrElse UCase(qbCommonQBOV3.Refnum) <> UCase(NxtRefNo) OrElse UCase(ThisBreakData) <> UCase(NxtBreakData) _
                        OrElse UCase(TrnsDateRaw) <> UCase(NxtTrnsDateRaw) Then
                        'a new order
                        fnDebug("DoJEs, Breaking " & ChksARs(6).Checked.ToString & "///" & sAcctNo & "<C>" & NxtCustomerAcctNO & "///" & qbCommonQBOV3.Refnum & "<R>" & NxtRefNo & "///" & TrnsDateRaw & "<D>" & NxtTrnsDateRaw & "///" & ThisBreakData & "<b>" & NxtBreakData, 5, False, True, True)
                        LastWasNSOBol = False
                        ' An entry with no added lines is only reported; nothing is sent for it.
                        If 3377 > MinReqSize AndAlso iLineCntThisOrder = 0 Then
                            Msg = "Skipping transaction with no lines for " & CustomerNm
                            DoErrorsNoReturn(Msg, "WARNING" & vbTab & CType((InCntWorkingOn - 1), String) & vbTab & CustomerNm & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                        End If
                        ' The entry is sent only when it was not marked skipped and has at least
                        ' one line. A failure may write a redo record, and a success adds to the
                        ' count and the log.
                        If 3377 > MinReqSize AndAlso bSkipOrder = False AndAlso iLineCntThisOrder > 0 Then
                            If Not qbDoRequest(QBTag & " XML", False, Nothing, Nothing, True, True, Nothing, True, False, False, "", "", "", True, "", ThisTransRet, Nothing, Nothing, pOutReason) Then
                                RPTotalSoFarDbl = 0 : If retB = MsgBoxResult.Cancel Then pOutReason = "User Cancelled QuickBooks " & pOutReason : GoTo ShowMsg
                                If ChksARs(8).Checked Then WriteRedo()
                            Else
                                TheCountsAR(4) += 1 : Call AddAmtsToArray(ResponseList, "") : iLineCntThisOrder = 0 : RPTotalSoFarDbl = 0
                                ' ci records that at least one entry was sent inside the loop.
                                Call DoWriteLog("", "", "", "", "TRNS", "", Nothing, "Added", "") : ci = True
                            End If
                            'doing a batch of transactions (by check) 1 order
                            If thisPV = 1 OrElse thisPV = 2 Then
                                FreeTransCnt += 1
                                If FreeTransCnt > pvTrialMaxAR(0) AndAlso pvTrialMaxAR(0) > 0 Then
                                    'Lite version limit here
                                    Me.lblMsg.Text = "Max Lite/Free/Trial Transactions reached. If purchased please Activate from the Help menu  "
                                    MsgBox(Me.lblMsg.Text) : retB = MsgBoxResult.Cancel : pOutReason = Me.lblMsg.Text : GoTo ShowMsg
                                End If
                            End If
                        End If
                        ' This resets the per-entry state. saveAR, which holds the raw rows of the
                        ' current entry, is restarted with 21 slots, and the entry's lines are cleared.
                        bDoHdr = True : bSkipOrder = False : bSkipLine = False : SkipSPLs = False : saveNdx = 0 : ReDim saveAR(saveNdx + 20)
                        If IPPLineAR IsNot Nothing Then IPPLineAR.Clear()
                    End If
                End If

NoInput: 'the blank rows come here
                ' Every pass counts toward pvTrialMax here, blank and hidden rows included.
                If pvTrial AndAlso pvTrialMax <> 0 Then
                    pvTrialCnt = pvTrialCnt + 1
                    If pvTrialCnt > pvTrialMax Then
                        Msg = "Trial max transactions reached. If purchased please Activate from the Help menu  "
                        DoErrorsNoReturn(Msg, ErrorToString(), "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, True, False, True, False, Nothing)
                        Exit For
                    End If
                End If
            Next
            ' File number 1 is closed in case the older file-number path was used.
            FileClose(1)
            If InputTextStream IsNot Nothing Then InputTextStream.Close() : InputTextStream = Nothing
            If bStop = True Then bStop = False : retB = MsgBoxResult.Cancel : Me.lblMsg.Text = "User Stopped" : GoTo ShowMsg
            ' The final send after the loop runs only when no entry was sent inside the loop. It
            ' applies the same no-lines warning, skip check and edition limit.
            If ci = False Then
                If 3377 > MinReqSize AndAlso iLineCntThisOrder = 0 Then
                    Msg = "Skipping transaction with no lines for " & CustomerNm
                    DoErrorsNoReturn(Msg, "WARNING" & vbTab & CType((InCntWorkingOn - 1), String) & vbTab & CustomerNm & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, 7, False, False, True, False, Nothing)
                    If retB = MsgBoxResult.Cancel Then Me.lblMsg.Text = "Operation Terminated (DJ123AB)" : pOutReason = Me.lblMsg.Text : GoTo ShowMsg
                End If
                If 3377 > MinReqSize AndAlso bSkipOrder = False AndAlso iLineCntThisOrder > 0 Then
                    If Not qbDoRequest(QBTag & " XML", False, Nothing, Nothing, True, True, Nothing, False, False, False, "", "", "", True, "", ThisTransRet, Nothing, Nothing, pOutReason) Then
                        RPTotalSoFarDbl = 0 : If retB = MsgBoxResult.Cancel Then GoTo ShowMsg
                        If ChksARs(8).Checked Then WriteRedo()
                    Else
                        TheCountsAR(4) += 1 : Call AddAmtsToArray(ResponseList, "") : iLineCntThisOrder = 0 : RPTotalSoFarDbl = 0
                        Call DoWriteLog("", "", "", "", "TRNS", "", Nothing, "Added", "")
                    End If
                    If thisPV = 1 OrElse thisPV = 2 Then
                        FreeTransCnt += 1
                        If FreeTransCnt > pvTrialMaxAR(0) AndAlso pvTrialMaxAR(0) > 0 Then
                            'Lite version limit here
                            Me.lblMsg.Text = "Max Lite/Free/Trial Transactions reached. If purchased please Activate from the Help menu  "
                            MsgBox(Me.lblMsg.Text) : pOutReason = Me.lblMsg.Text : retB = MsgBoxResult.Cancel : GoTo ShowMsg
                        End If
                    End If
                End If

            End If

            ' The summary reuses the shared counters: slot 4 holds entries added, 0 errors and 1
            ' warnings.
            Me.lblMsg.Text = "Sales Transaction Complete Added=" & Format(TheCountsAR(4), "#,##0") & ", Errs=" & Format(TheCountsAR(0), "0") & ", warnings=" & Format(TheCountsAR(1), "0")
            DoJEStuff = True
        Catch ex As Exception
            ' The reason gets the error number, message and any inner message, plus the stack
            ' trace in test mode. Execution then falls through to ShowMsg with the function still
            ' False.
            Ern = Err.Number : Erd = ex.Message : pOutReason = "Do JE Stuff  Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason = pOutReason & " " & ex.InnerException.Message
            If MyTesting AndAlso ex.StackTrace IsNot Nothing Then pOutReason = pOutReason & " " & ex.StackTrace.ToString
            ' This message is reported as needing a program restart after column changes.
            If CType(Erd, String).Contains("Collection was modified") Then pOutReason = "The column changes require a program restart" & pOutReason
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & CType(InCntWorkingOn, String) & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)

        End Try
' Every exit path reaches here, including GoTo jumps out of the Try block.
ShowMsg:
        ' Lines not yet sent are dropped so they cannot carry into the next run.
        If Not IPPLineAR Is Nothing Then IPPLineAR.Clear()
        If InputTextStream IsNot Nothing Then InputTextStream.Close() : InputTextStream = Nothing
        fnDebug("Do JE Stuff Exit " & DoJEStuff & " " & pOutReason, 5, False, True, True)
    End Function

End Class
