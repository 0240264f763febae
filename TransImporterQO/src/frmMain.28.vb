' Reads credit card transactions from a spreadsheet or a delimited text file and hands each row to
' DoCreditCardTrans, then submits the batch with qbDoRequest once all rows are read. Both input
' paths fill Flds with the current row and nxtFlds with the following row, so each step can see
' one row ahead. The method shares a lot of form-level state with the rest of frmMain, including
' retB, WhereAT, the counters and the open workbook or text stream. Message-box answers come back
' through retB, where 2 cancels, 6 means Yes and 7 means No, and any step can end the run by
' jumping to CleanUp.
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Credit Card"

    ''' <summary>
    ''' Returns True when the rows are read and the batch is submitted or skipped without
    ''' cancelling. It also returns True when the newer per-transaction path handles the whole
    ''' import. pOutReason gets the message text only when the user cancels over the delimiter
    ''' question.
    ''' </summary>
    Public Function DoCreditCardStuff(Optional ByRef pOutReason As String = "") As Boolean
        Dim jj As Integer
        Dim n As Integer
        Dim x As String
        Dim y As String
        Dim tr As String
        Dim SortRowStart As Integer
        On Error GoTo EHMigrated

        ' The item index and DoingXLS are reset before anything else, so state left from an
        ' earlier file does not reach this run.
        QBOAPIV3DT.QBAPIV3Cl.ThisItemNdx = -9333
        DoingXLS = False
        fnDebug("Do CreditCard Stuff Entered ", 5, False, True, True)

        aTransImporterM.ThisTransRet = Nothing

        ' Lets the form handle pending clicks, so a Stop pressed before this point is seen in
        ' bStop and ends the run with retB = 2.
        System.Windows.Forms.Application.DoEvents()

        If bStop = True Then 'there must be some rows therefore criteria otherwise no rows
            bStop = False
            retB = 2
            lblMsg.Text = "User Stopped"
            GoTo CleanUp
        End If

        ' When the consolidated option is unchecked and thisPV is 7 or higher, DoCreditCardTrans
        ' does all the work and this method returns True through OkNow1, unless that call fails or
        ' sets retB to 7.
        If chkConsolidatedInputNO.Checked = False Then  'using new options
            If thisPV >= 7 Then
                x = Join(Flds, vbTab)
                If DoCreditCardTrans("") = False Then
                    GoTo CleanUp
                ElseIf retB = 7 Then
                    GoTo CleanUp
                Else
                    GoTo OkNow1
                End If
            End If
        End If

        ' These per-order flags and counters start clean for each file, because later rows and the
        ' final submit depend on them.
        TrnsAdd = Nothing
        iLineCntThisOrder = 0
        CustomerNm = ""
        TaxItemPresentBol = False
        bEOF = False
        bDoHdr = True
        bSkipLine = False 'only set this on customer way below (hopefully)
        bSkipOrder = False 'need to skip when error is detected on last line of an order
        bHdrDoneButNeedsCust = False
        WhereAT = "DSS - init"

        lblMsg.Text = "Reading rows " & filInput.Text
        InCnt = 0 'reset for each file
        InCntWorkingOn = InCnt
        RowStart = GetRowFromFldOrCell(txtRowStart.Text, Nothing, "")
        TheDlm = vbTab
        If FExt = "csv" Then TheDlm = ","
        ' The spreadsheet path is taken for xls or xml files, when reading through Excel is
        ' forced, and for csv files when Excel is chosen for csv. Every other file is read as
        ' text.
        If FormInternal.chkReadXLS.Checked = True Or InStr(FExt, "xls") > 0 OrElse (FExt = "csv" And FormSettingsBase.chkUseExcelForCSV.Checked = True) OrElse FExt = "xml" Then
            fnDebug("Do Stales Stuff doing xls " & InputFFn, 5, False, True, True)
            DoingXLS = True
            If openSS(InputFFn, WB, WS, cboSheet.Text, False, "I", Nothing, "") = False Then
                GoTo CleanUp
            ElseIf WS Is Nothing Then
                GoTo CleanUp
            End If
            RowStart = GetRowFromFldOrCell(txtRowStart.Text, Nothing, "")
            ' The used-range row count is offset by the start row, so the loop bound still covers
            ' the data when it starts below row 1.
            UsedRowsInt = WS.UsedRange.Rows.Count + RowStart 'usedrows 1st col vs rows(5000) thus beware
            UsedColsSht = WS.UsedRange.Columns.Count

            tr = WS.UsedRange.Address 'ex "$A$1" so we get the last letter.

            ' Takes the first letter of the used-range address with the dollar signs removed. Its
            ' column number minus one is added, so data that starts after column A still has its
            ' last column counted. The result is capped at the size of ColNames.
            y = Mid(Replace(tr, "$", ""), 1, 1) 'only first character, $'s removed
            UsedColsSht += Col2IntANew(y, Nothing, "", "") - 1 'This is how many columsns we want to print out
            If UsedColsSht > UBound(ColNames) Then
                UsedColsSht = UBound(ColNames)
            End If

            ' Sorting may move the data, so a positive start row returned by the sort replaces
            ' both the text box value and RowStart. A failed sort ends the run only when the user
            ' cancelled.
            If DoSortXLS("", WS, SortRowStart, "") = False Then
                If retB = 2 Then
                    GoTo CleanUp
                End If
            ElseIf SortRowStart > 0 Then
                txtRowStart.Text = SortRowStart
                RowStart = SortRowStart
            End If

            WhereAT = "DSS -  cbo count=" & cboCol.Count
            ' Checks every mapped column entry of one or two characters that does not start with a
            ' quote. If it points past the used columns, the user can continue, or cancel with
            ' retB = 2, which shows tab 2 and stops.
            For Each CBO In cboCol
                jj = GetIndex(CBO)
                ' WhereAT ending in "Ignore 340" tells the error handler to resume at the next
                ' line when the error number is 340. Errors with that number while reading this
                ' combo entry are therefore skipped, until WhereAT is changed again.
                WhereAT = "Do Ignore 340"
                Ern = 0
                x = cboCol(jj).Text
                WhereAT = "After Ignore"
                If x <> "" Then
                    If Len(x) < 3 Then
                        If x.StartsWith("""") = False Then 'allow any text to pass
                            n = Col2IntANew(cboCol(jj).Text, Nothing, "", "")
                            If n > UsedColsSht Then
                                Msg = "At least one column appears to be beyond the data range Col=" & cboCol(jj).Text & vbCrLf _
                                    & "This can occur if you start your data in a column after column A"
                                lblMsg.Text = Replace(Msg, vbCrLf, " ")
                                DoErrorsNoReturnCancel(Msg, "INFO" & vbTab & vbTab & Msg _
                                                          , "Hit YES to continue, NO to terminate, Cancel to cancel operation", vbYesNo, 7, False, False, True, Nothing)
                                If retB = 2 Then
                                    SSTab1.SelectedIndex = 2
                                    GoTo CleanUp
                                End If

                            End If
                        End If
                    End If
                End If
            Next
            WhereAT = "DSS -  after for"

        Else
            fnDebug("do CreditCard Stuff doing txt " & InputFFn, 5, False, True, True)
            ' Opens the file as an ASCII text stream. The 999999 bound only limits the row loop,
            ' which really ends when the stream runs out.
            InputTextStream = SysFileObj.GetFile(InputFFn).OpenAsTextStream(Scripting.IOMode.ForReading, Scripting.Tristate.TristateFalse)
            UsedRowsInt = 999999 'just go up up until file end
            UsedColsSht = UBound(ColNames) 'always from text file. - something may override this

            WhereAT = "DSS -  after open file " & InputFFn & ", usedrows=" & UsedRowsInt
            ' Reads lines up to the start row. Each one is parsed into nxtFlds, so the last line
            ' read here becomes the first current row when the main loop copies nxtFlds into Flds.
            For jj = 1 To RowStart
                x = InputTextStream.ReadLine
                If x <> "" Then
                    If x.StartsWith("ï»¿") Then
                        x = Mid(x, "ï»¿".Length + 1) 'for BOM (Byte Order Mark)
                    End If
                End If
                If x <> "" Then
                    ' A csv line that has tabs but no commas leads to a question. Yes (6) switches
                    ' the delimiter to tab for the rest of the file, No keeps commas, and Cancel
                    ' (2) stops the import with this message as the reason.
                    If FExt = "csv" Then
                        If InStr(x, vbTab) > 0 Then
                            If InStr(x, ",") = 0 Then
                                If TheDlm = "," Then
                                    Msg = "Credit Card file - csv file does not have commas but does have tabs, change to using tabs for delimiter "
                                    DoErrorsNoReturnCancelStop(Msg, "WARNING" & vbTab & Msg, "YES to change, NO to Not Change, CANCEL to stop import", vbYesNo, 7, False, False, True, False, Nothing)
                                    If retB = 2 Then
                                        pOutReason = Msg
                                        GoTo CleanUp
                                    ElseIf retB = 6 Then
                                        TheDlm = vbTab
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If 'x=""
                ParseCSV(x, nxtFlds, TheDlm, True, 90, True, 1, 0)
                InCnt += 1
                Row = InCnt
                InCntWorkingOn = InCnt - 1
            Next
        End If '--------------- end of xls vs txt version.

        WhereAT = "DSS -  doing rows " & InputFFn & ", usedrows=" & UsedRowsInt
        bRows = 0
        ' In text mode Row is overwritten with InCnt inside the loop, so the loop counter follows
        ' the lines actually read rather than the For step alone.
        For Row = RowStart To UsedRowsInt
            If thisPV = 1 Or thisPV = 2 Then
                ' Free and trial versions (thisPV 1 or 2) stop after pvTrialMaxAR(1) rows past the
                ' start, but only when that limit is positive.
                If Row - RowStart > pvTrialMaxAR(1) AndAlso pvTrialMaxAR(1) > 0 Then
                    MsgBox("Max Free/Trial rows reached. If purchased please ACTIVATE from the Help, menu  ")
                    Exit For
                End If
            End If

            QtyStr = ""
            PriceStr = ""
            Desc = ""
            Item = ""
            CostStr = ""
            sMarkUP = ""
            LineAmtStr = ""
            x = cboCol(4).Text & InCntWorkingOn
            DynaNotDoneThisRow = False
            DynaSwitchSignBol = False

            If FormInternal.chkReadXLS.Checked = True Or DoingXLS Or InStr(FExt, "xls") > 0 Or (FExt = "csv" And FormSettingsBase.chkUseExcelForCSV.Checked = True) Then
                If UsedColsSht > UBound(ColNames) Then
                    UsedColsSht = UBound(ColNames)
                End If
                ' Reads two rows at once: row 1 of the array becomes Flds and row 2 becomes
                ' nxtFlds. For Row = 5 the range is "A5:" plus ColNames(UsedColsSht) plus "6". The
                ' array is 1-based, so element 0 of both field arrays stays unused.
                tr = "A" & CStr(Row) & ":" & ColNames(UsedColsSht) & CStr(Row + 1)

                War = WS.Range(tr).Value
                ReDim Flds(UBound(War, 2))
                iFlds = UBound(Flds)
                For jj = 1 To iFlds
                    Flds(jj) = Trim(War(1, jj))
                    If ExcelFixPC(Flds(jj), y, jj, "") Then Flds(jj) = y
                Next
                ReDim nxtFlds(UBound(War, 2))
                n = UBound(nxtFlds)
                For jj = 1 To n
                    nxtFlds(jj) = Trim(War(2, jj))
                    If ExcelFixPC(nxtFlds(jj), y, jj, "") Then nxtFlds(jj) = y
                Next
                InCnt = Row
                InCntWorkingOn = InCnt
                x = Join(Flds, vbTab)
                WhereAT = "DSS -  xls rows " & InCntWorkingOn & "  / CreditCard Stuff"
            Else
                ' The text path shifts the look-ahead row into Flds and then reads the next line
                ' into nxtFlds.
                Flds = VB6CopyArray(nxtFlds)

                ' The first time the stream is at its end, bEOF is set and nxtFlds is emptied, so
                ' the last real row is still processed with a blank look-ahead row. The loop ends
                ' on the second pass.
                If InputTextStream.AtEndOfStream Then
                    If bEOF = True Then
                        Exit For 'reading before last row for info
                    End If
                    bEOF = True
                    ReDim nxtFlds(UBound(Flds))

                Else
                    x = InputTextStream.ReadLine
                    If x <> "" Then
                        If x.StartsWith("ï»¿") Then
                            x = Mid(x, "ï»¿".Length + 1) 'for BOM (Byte Order Mark)
                        End If
                    End If
                    If x <> "" Then
                        If FExt = "csv" Then
                            If InStr(x, vbTab) > 0 Then
                                If InStr(x, ",") = 0 Then
                                    If TheDlm = "," Then
                                        Msg = "Credit Card file - csv file does not have commas but does have tabs, change to using tabs for delimiter "
                                        DoErrorsNoReturnCancelStop(Msg, "WARNING" & vbTab & Msg, "YES to change, NO to Not Change, CANCEL to stop import", vbYesNo, 7, False, False, True, False, Nothing)
                                        If retB = 2 Then
                                            pOutReason = Msg
                                            GoTo CleanUp
                                        ElseIf retB = 6 Then
                                            TheDlm = vbTab
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                    ParseCSV(x, nxtFlds, TheDlm, True, 90, True, 1, 0)

                    InCnt += 1
                    Row = InCnt
                    InCntWorkingOn = InCnt - 1
                    x = Join(Flds, vbTab)
                    WhereAT = "DSS -  txt rows " & InCntWorkingOn
                End If


                x = Join(Flds, vbTab)
            End If

            If DoingXLS Then
                ' Reads whether the sheet row is hidden into B. This happens only when option 10
                ' is checked, or check 16 is set on thisPV 5 or higher.
                If lstOptSettings.GetItemChecked(10) OrElse (Chks(16).Checked = True AndAlso thisPV >= 5) Then
                    B = WS.Rows(Row).Hidden
                End If
            End If

            ' A row is blank if it is under 5 characters or starts with 5 tabs, as an
            ' all-empty row joined with tabs does. Blank rows are counted consecutively, and any non-blank row
            ' resets the count.
            If Len(x) < 5 OrElse Strings.Left(x, 5) = New String(CChar(vbTab), 5) Then
                bRows += 1
                ' The text box value is compared as a number. With a limit of 3, the fourth blank
                ' row in a row ends the loop. Blank rows go to NextCreditCard, so they still count
                ' toward the trial limit.
                If bRows > txtMaxBlankRows.Text Then
                    lblMsg.Text = ("Max blank rows reached CCS")
                    fnDebug("DIS, " & lblMsg.Text, 5, False, True, True)
                    Exit For 'get out and set to 0 if there was action on single customer
                End If
                GoTo NextCreditCard
            End If
            bRows = 0

            ' Reads the name from the current row. A prefix has its tildes turned into spaces, so
            ' "Mr~" gives "Mr " in front of the name. With no name, the customer list chosen by
            ' the sort checkbox state supplies the default.
            GetIfThereEither(TheName, ColName.Name, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

            If txtPrefixNames.Text <> "" And TheName <> "" Then
                TheName = Replace(txtPrefixNames.Text, "~", " ") & TheName
            End If

            If TheName = "" Then
                TheName = cboCustomer(chkCustomerSorted.CheckState).Text 'default to this list
            End If
            GetIfThereEither(TheDate, ColName.DateT, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

            ' An empty date column falls back to the transaction date picker.
            If TheDate = "" Then
                TheDate = dtpTrnsDate.Value
            End If


            TheDateStrOurFormat = TheDate

            ' The raw dates for the current row and the next row are read without defaults. Each
            ' one keeps only the text before its first space, so any time part is dropped.
            GetIfThereEither(TrnsDateRaw, ColName.DateT, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "") 'no default
            GetIfThereEither(NxtTrnsDateRaw, ColName.DateT, False, Nothing, nxtFlds, False, False, "", 0, True, -4, "", "")

            jj = InStr(TrnsDateRaw, " ")
            If jj > 0 Then
                TrnsDateRaw = Trim(Strings.Left(TrnsDateRaw, jj - 1))
            End If
            jj = InStr(NxtTrnsDateRaw, " ")
            If jj > 0 Then
                NxtTrnsDateRaw = Trim(Strings.Left(NxtTrnsDateRaw, jj - 1))
            End If


            GetIfThereEither(TheRefNo, ColName.RefNo, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

            GetIfThereEither(TheAmt, ColName.Amount, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")


            ' Each non-blank row is handed to DoCreditCardTrans. A failure clears the running
            ' total and ends the run, and retB = 7 also ends it.
            If DoCreditCardTrans("") = False Then
                RPTotalSoFarDbl = 0.0#
                GoTo CleanUp
            ElseIf retB = 7 Then
                GoTo CleanUp
            End If

NextCreditCard:

            ' The trial counter goes up once per row, blank rows included. Passing pvTrialMax
            ' shows a message and then forces retB = 7 before stopping.
            If pvTrial AndAlso pvTrialMax <> 0 Then
                pvTrialCnt = pvTrialCnt + 1
                If pvTrialCnt > pvTrialMax Then
                    Msg = "Trial max transactions reached "
                    DoErrorsNoReturn(Msg, ErrorToString(), "Hit YES to continue, NO to terminate", vbYesNo, 7, True, False, True, False, Nothing)
                    retB = 7
                    GoTo CleanUp
                End If
            End If

        Next Row

        ' Closes file number 1 and releases the text stream, so the file is no longer held open
        ' once the rows are done.
        FileClose(1)
        If InputTextStream IsNot Nothing Then
            InputTextStream.Close()
            InputTextStream = Nothing
        End If
        WhereAT = "DSS, Get customer Do It 22 " & InCntWorkingOn
        L2 = 3377
        'happens on one even if there are no lines or trailer has no info
        If bStop = True Then 'there must be some rows therefore criteria otherwise no rows
            bStop = False
            retB = 2
            lblMsg.Text = "User Stopped"
            GoTo CleanUp
        End If
        ' With L2 above MinReqSize and no lines counted for the order, the user is warned that the
        ' transaction is skipped. Cancel (2) aborts the run.
        If L2 > MinReqSize AndAlso iLineCntThisOrder = 0 Then
            Msg = "Skipping CreditCard transaction with no lines for " & CustomerNm & ", row=" & InCntWorkingOn
            DoErrorsNoReturn(Msg, "WARNING" & vbTab & InCntWorkingOn & vbTab & CustomerNm & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, 7, False, False, True, False, Nothing)
            If retB = 2 Then
                lblMsg.Text = "Operation Aborted (DSS2139)"
                GoTo CleanUp
            End If
        End If


        L2 = 3377
        ' Sends the built request only when it has lines and no row marked the order to be
        ' skipped. On failure the total is cleared and, unless the user cancelled, WriteRedo is
        ' called. On success TheCountsAR(4), the Added count shown later, goes up, amounts are
        ' recorded and logged, and the invoice payment is applied using the returned transaction.
        If L2 > MinReqSize AndAlso bSkipOrder = False AndAlso iLineCntThisOrder > 0 Then

            If qbDoRequest(QBTag & " XML", False, Nothing, Nothing, True, True, Nothing, False, False, False, "", "", "", True, "", ThisTransRet, Nothing, Nothing, "") = False Then
                RPTotalSoFarDbl = 0.0#
                If retB = 2 Then
                    GoTo CleanUp
                End If
                WriteRedo()
            Else
                'on success keep track of totals
                TheCountsAR(4) += 1
                AddAmtsToArray(ResponseList, "")
                iLineCntThisOrder = 0
                RPTotalSoFarDbl = 0.0#
                DoWriteLog("", "", "", "", "TRNS", "", Nothing, "Added", "")
                DoInvoicePayment(ThisTransRet, "")
            End If
        End If


        ' The free or trial counter goes up once per file, not once per row. Passing
        ' pvTrialMaxAR(0), when it is positive, cancels the run.
        If thisPV = 1 Or thisPV = 2 Then 'this is different then pVTrial which has no fixed time
            FreeTransCnt += 1
            If FreeTransCnt > pvTrialMaxAR(0) AndAlso pvTrialMaxAR(0) > 0 Then
                lblMsg.Text = "Max Lite/Free/Trial Transactions reached "
                MsgBox(lblMsg.Text)
                retB = 2 : GoTo CleanUp
            End If
        End If

        ' TheCountsAR holds Added at index 4, errors at index 0 and warnings at index 1.
        lblMsg.Text = "CreditCard Transaction Complete Added=" & VB6.Format(TheCountsAR(4), "#,##0") _
            & ", Errs=" & VB6.Format(TheCountsAR(0), "0") & ", warnings=" & VB6.Format(TheCountsAR(1), "0")
        DoCreditCardStuff = True
        GoTo CleanUp
OkNow1:
        DoCreditCardStuff = True
CleanUp:
        ' Every exit, normal or through the error handler, passes here and logs the result and any
        ' reason.
        fnDebug("Do Credit Card Stuff Exit " & DoCreditCardStuff & " " & pOutReason, 5, False, True, True)
        Exit Function ' EXIT HERE
EHMigrated:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "do CreditCard Err=" & Ern & " " & Erd & " " & WhereAT
        ' When the last two words of WhereAT are "Ignore" and the current error number, execution
        ' resumes at the next statement. This is how the column checks above skip that one error.
        Dim strarr() As String = Split(WhereAT, " ")
        Dim vstr1 As Short = UBound(strarr)
        If vstr1 > 0 Then
            If strarr(vstr1 - 1) = "Ignore" And Val(strarr(vstr1)) = Ern Then
                Resume Next
            End If
        End If
        ' In testing mode the code breaks into the debugger and then retries the failing line.
        If MyTesting = True Then Stop : Resume
        ' Error 13, a type mismatch in Visual Basic, usually comes from a bad cell value. The user
        ' is told the row, the order is marked to be skipped, and the method exits through CleanUp
        ' returning False.
        If Ern = 13 Then
            Msg = "Do Credit Card - There is a problem which may be an error in a cell around row=" & InCntWorkingOn & vbCrLf & Msg
            DoErrorsNoReturn(Msg, "ERROR" & vbTab & InCntWorkingOn - 1 & vbTab & Msg,
                        "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
            bSkipOrder = True
            Resume CleanUp
        End If
        ' Any other error sets retB to 0, reports the row, and falls through to the end of the
        ' function, so the result stays False.
        retB = 0
        Msg = "The program had an error trying to do a CreditCard trans " & vbCrLf & Msg
        Msg &= vbCrLf & "row=" & InCntWorkingOn
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & Msg,
                    "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)

    End Function

#End Region

End Class
