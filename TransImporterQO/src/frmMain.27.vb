' Imports the Excel, text-stream and QuickBooks Online (Intuit IPP) services used by DoSalesStuff,
' which imports sales rows from a selected input file and submits them as sales transactions. In
' non-consolidated mode it passes the row already in Flds to DoSalesTrans once. Otherwise it opens
' the first selected file, either as a worksheet or as a delimited or fixed-position text stream,
' and reads the rows up to the data start to capture headers. It then feeds each data row through
' DoSalesTrans, adds tax lines, and submits the last pending order through qbDoRequest. Progress
' and errors are tracked through shared form fields such as retB, WhereAT, bStop, TrnsAdd and
' IPPLineAR.
Imports System.IO
Imports System.Text.RegularExpressions
Imports DevDefined.OAuth.Consumer
Imports DevDefined.OAuth.Framework
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.DataService
Imports Intuit.Ipp.Exception
Imports Intuit.Ipp.Security

Imports Newtonsoft.Json

Imports System.Web
Imports System.Xml

Imports QBOAPIV3DT.QBAPIV3Cl
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the import path finishes normally, and pOutReason carries the cause
    ''' of a stop. Many early exits jump to DoSalesBye without setting the result, so the function
    ''' returns False. One case is a vbNo left in retB after DoSalesTrans succeeds.
    ''' </summary>
    Public Function DoSalesStuff(Optional ByRef pOutReason As String = "") As Boolean
        Dim TFlds() As String
        Dim TheFldsUB As Int32
        Dim TFldsUB As Int16
        Dim I As Int16
        Dim X As Int32
        Dim ColNo As Int32
        Dim OneFld As String = ""

        Dim Suff As String = ""
        Dim temp As String = ""
        Dim temp2 As String = ""
        ' WhereAT is updated through the method so the error handler can report where it failed.
        ' It also lets the handler skip specific expected errors, as shown at the handler.
        On Error GoTo DoSalesStuffErr
        ThisItemNdx = -9333

        pOutReason = ""

        fnDebug("Do Sales Stuff Entered ")

        ThisTransRet = Nothing
        Application.DoEvents()

        ' A stop requested before any work sets retB to vbCancel and leaves with the result False.
        If bStop Then
            bStop = False
            retB = vbCancel
            lblMsg.Text = "User Stopped"
            GoTo DoSalesBye
        Else

            ' When the sales template option "none" is chosen, there is nothing to import, and the
            ' method reports success immediately.
            If FormInternal.optTempSalesNone.Checked Then
                DoSalesStuff = True
                GoTo DoSalesDone1
            End If

            ' In non-consolidated mode only the current row in Flds is handed to DoSalesTrans. The
            ' file loop below is not used.
            If Not chkConsolidatedInputNO.Checked Then
                OneFld = Join(Flds, vbTab)

                If DoSalesTrans(pOutReason) = False Then
                    X = X
                    GoTo DoSalesBye
                End If
                ' vbNo from DoSalesTrans ends the call with a False result, even though
                ' DoSalesTrans itself reported success.
                If retB = vbNo Then GoTo DoSalesBye
                GoTo DoSalesDone1

            Else
                DoingXLS = False

                ' Only the first selected file is processed. Every path inside this block ends by
                ' jumping to DoSalesBye, so later selections are never reached in one call.
                For I = 0 To filInput.Items.Count - 1
                    If (filInput.GetSelected(I)) Then
                        ' Per-file state is reset here so that leftovers from a previous run do
                        ' not merge into the first order of this file.
                        Erase TrnsAdd
                        iLineCntThisOrder = 0
                        CustomerNm = ""
                        TaxItemPresentBol = False
                        bEOF = False
                        bDoHdr = True
                        bSkipLine = False
                        bSkipOrder = False
                        bHdrDoneButNeedsCust = False
                        WhereAT = "DSS - init"
                        lblMsg.Text = "Reading rows " & filInput.Text
                        lblMsg.Refresh()
                        InCnt = 0
                        InCntWorkingOn = InCnt
                        RowStart = GetRowFromFldOrCell(txtRowStart.Text)

                        CheckCustomerBounds(False, 500, 100)

                        ' Tab is the default delimiter and comma is used for a csv extension. The
                        ' text branch below may switch a comma file back to tabs.
                        TheDlm = vbTab
                        If FExt = "csv" Then TheDlm = ","
                        ' The spreadsheet reader is used for xls-type and xml extensions, when
                        ' reading through Excel is forced, or when csv/txt files are set to open
                        ' in Excel. All other files are read as text streams.
                        If FormInternal.chkReadXLS.Checked OrElse InStr(FExt, "xls") > 0 _
                            OrElse FExt = "xml" _
                            OrElse ((FExt = "csv" OrElse FExt = "txt") _
                            AndAlso FormSettingsBase.chkUseExcelForCSV.Checked) Then

                            fnDebug("Do Stales Stuff doing xls " & InputFFn)
                            DoingXLS = True
                            If Not openSS(InputFFn, WB, WS, cboSheet.Text) Then
                                GoTo DoSalesBye
                            End If
                            If WS Is Nothing Then
                                GoTo DoSalesBye
                            End If

                            RowStart = GetRowFromFldOrCell(txtRowStart.Text)
                            ' The row loop's upper bound is the used row count offset by the start
                            ' row. This allows for used ranges that do not begin at the first
                            ' sheet row.
                            UsedRowsInt = WS.UsedRange.Rows.Count + RowStart
                            UsedColsSht = WS.UsedRange.Columns.Count
                            temp = WS.UsedRange.Address
                            ' The used-range address has its dollar signs removed, and its first
                            ' character is turned into a column number. This offsets the column
                            ' count by the first used column. For example, if the range spans 6
                            ' columns and that letter converts to 3, the last used column becomes
                            ' 6 + 3 - 1 = 8.
                            temp2 = Mid(Replace(temp, "$", ""), 1, 1)
                            UsedColsSht = UsedColsSht + Col2IntANew(temp2) - 1
                            ' The column count is capped at the last entry of ColNames, which is
                            ' used below to build the header range address.
                            If UsedColsSht > UBound(ColNames) Then UsedColsSht = UBound(ColNames)
                            If txtRowHeader.Text <> "" Then
                                ' The header range runs from column A to the last used column on
                                ' the header row. For header row 1 and a last column named H, this
                                ' gives "A1:H1".
                                temp = "A" & txtRowHeader.Text & ":" & ColNames(UsedColsSht) & txtRowHeader.Text
                                War = WS.Range(temp).Value
                                ' A multi-cell Range.Value returns a 1-based two-dimensional
                                ' array, so header fields fill from index 1 and index 0 stays
                                ' empty.
                                ReDim HdrFlds(UBound(War, 2))
                                ' While WhereAT holds this text, a type-mismatch error on an
                                ' unreadable header cell is handled by the error handler. The
                                ' handler marks the cell as an error cell and resumes with the
                                ' next column.
                                WhereAT = "Excel Open Where"
                                For X = 1 To UBound(War, 2)
                                    HdrFlds(X) = Trim(War(1, X))
                                Next
                                WhereAT = "After Excel Open Where"
                                HdrRowFlds = VB6CopyArray(HdrFlds)
                            End If
                            ' DoSortXLS hands back TheFldsUB. When that value is positive, it
                            ' replaces the start row. A failure ends the import only on cancel;
                            ' otherwise the start-row update is skipped.
                            If DoSortXLS("", WS, TheFldsUB) = False Then
                                X = X
                                If retB = vbCancel Then GoTo DoSalesBye
                                GoTo DoSSSkip
                            End If

                            If TheFldsUB > 0 Then
                                txtRowStart.Text = TheFldsUB
                                RowStart = TheFldsUB
                            End If
DoSSSkip:
                            WhereAT = "DSS -  cbo count=" & cboCol.Count
                            ' Each column-mapping combo box that holds a short, unquoted column
                            ' reference is checked against the used data width. Longer or quoted
                            ' entries are treated as something other than a column letter and are
                            ' not checked.
                            For Each CBO In cboCol
                                X = GetIndex(CBO)
                                ' The trailing "Ignore 340" lets the error handler resume past
                                ' error 340 raised while reading the combo text. The handler
                                ' compares the last two words of WhereAT with the error number.
                                WhereAT = "Do Ignore 340"
                                Ern = 0

                                OneFld = cboCol(X).Text
                                WhereAT = "After Ignore"
                                If OneFld <> "" Then
                                    If Len(OneFld) < 3 Then
                                        If Not OneFld.StartsWith("""") Then
                                            WhereAT = "After Ignore 2 "
                                            ColNo = Col2IntANew(cboCol(X).Text)
                                            WhereAT = "After Ignore 3 "
                                            If ColNo > UsedColsSht Then
                                                Msg = "At least one column appears to be beyond the data range Col=" & _
                                                    cboCol(X).Text & vbCrLf & "This can occur if you start your data in a column after column A"
                                                lblMsg.Text = Replace(Msg, vbCrLf, " ")
                                                DoErrorsNoReturnCancel(Msg, "ERROR" & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo)
                                                ' Cancel here opens the third tab page and checks
                                                ' its view menu item before leaving, so the user
                                                ' lands on the column settings.
                                                If retB = vbCancel Then
                                                    SSTab1.TabPages(2).Visible = True
                                                    mnuViews(2).Checked = True
                                                    SSTab1.SelectedIndex = 2
                                                    GoTo DoSalesBye
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            Next

                            WhereAT = "DSS -  after for"
                        Else
                            fnDebug("do Sales Stuff doing txt " & InputFFn)

                            ' The text branch opens the file as a text stream. UsedRowsInt is set
                            ' to a large ceiling because the line count is unknown, so reading
                            ' stops through the blank-row limit or DoReadRow instead.
                            InputTextStream = SysFileObj.GetFile(InputFFn).OpenAsTextStream(Scripting.IOMode.ForReading, Scripting.Tristate.TristateFalse)
                            UsedRowsInt = 999999
                            UsedColsSht = UBound(ColNames)
                            WhereAT = "DSS -  after open file " & InputFFn & ", usedrows=" & UsedRowsInt
                            ' The lines before the data start are read and parsed here so that the
                            ' header row can be captured. The stream is left positioned at the
                            ' first data row.
                            For X = 1 To RowStart
                                OneFld = InputTextStream.ReadLine
                                If OneFld <> "" Then
                                    ' A fixed three-character marker is stripped from the start of
                                    ' a line before it is parsed. This keeps it out of the first
                                    ' field.
                                    If OneFld.StartsWith("ï»¿") Then
                                        OneFld = Mid(OneFld, "ï»¿".Length + 1)
                                    End If
                                End If
                                ' Chks(19) selects fixed-position parsing through frmCells.
                                ' Otherwise the line is split on the current delimiter into
                                ' nxtFlds.
                                If Chks(19).Checked Then
                                    If Not frmCells.MapFixedPosToCols(OneFld, nxtFlds, True) Then
                                        X = X
                                    End If
                                Else
                                    If OneFld <> "" Then
                                        If FExt = "csv" Then
                                            'sometimes a txt file has the file extension .csv
                                            'if it does not have any commas and has tabs
                                            'change the delimiter to a tab
                                            If InStr(OneFld, vbTab) > 0 _
                                                AndAlso InStr(OneFld, ",") = 0 _
                                                AndAlso TheDlm = "," Then
                                                Msg = "Sales Stuff file - csv file does not have commas but does have tabs, change to using tabs for delimiter "
                                                ' Answering YES switches the delimiter to tab for
                                                ' the rest of this file. Cancel ends the import with
                                                ' the warning as the reason.
                                                DoErrorsNoReturnCancelStop(Msg, "WARNING" & vbTab & Msg, "YES to change, NO to Not Change, CANCEL to stop import")
                                                If retB = vbCancel Then
                                                    pOutReason = Msg
                                                    GoTo DoSalesBye
                                                ElseIf retB = vbYes Then
                                                    'source does not have commas, must be tabs
                                                    TheDlm = vbTab
                                                End If
                                            End If

                                        End If
                                    End If
                                    ParseCSV(OneFld, nxtFlds, TheDlm, , , , , TheFldsUB)
                                End If
                                InCnt = InCnt + 1
                                Row = InCnt
                                InCntWorkingOn = InCnt - 1
                                ' The parsed field count from ParseCSV becomes the data width for
                                ' the text file. It is capped at the last ColNames entry, the same
                                ' way as for worksheets.
                                UsedColsSht = TheFldsUB
                                If UsedColsSht > UBound(ColNames) Then
                                    UsedColsSht = UBound(ColNames)
                                End If

                                If txtRowHeader.Text <> "" Then
                                    ' When the row read matches the header row number, the parsed
                                    ' fields are copied as headers. An uppercase copy is also
                                    ' kept, presumably for case-insensitive lookups.
                                    If X = Val(txtRowHeader.Text) Then
                                        HdrFlds = VB6CopyArray(nxtFlds)
                                        hdrUCFlds = HdrFlds.Clone
                                        For TheFldsUB = 0 To hdrUCFlds.Count - 1
                                            hdrUCFlds(TheFldsUB) = UCase(hdrUCFlds(TheFldsUB))
                                        Next
                                        HdrRowFlds = VB6CopyArray(nxtFlds)
                                    End If
                                End If
                            Next
                        End If

                        WhereAT = "DSS -  doing rows " & InputFFn & ", usedrows=" & UsedRowsInt

                        bRows = 0
                        For Row = RowStart To UsedRowsInt


                            'limiting txt or lite version
                            If thisPV = 1 OrElse thisPV = 2 Then
                                If Row - RowStart > pvTrialMaxAR(1) Then
                                    If pvTrialMaxAR(1) > 0 Then
                                        MsgBox("Max Free/Trial rows reached. If purchased please ACTIVATE from the Help, menu  ", MsgBoxStyle.OkOnly)
                                        GoTo DoSalesReadTransEOF
                                    End If
                                End If
                            End If

                            ' Per-row item values are cleared so that a column missing from this
                            ' row does not carry over the previous row's value.
                            QtyStr = ""
                            PriceStr = ""
                            Desc = ""
                            Item = ""
                            CostStr = ""
                            sMarkUP = ""
                            LineAmtStr = ""

                            'firrst go and get all of the info for this row.

                            OneFld = cboCol(4).Text & CStr(InCntWorkingOn)
                            If bStop Then
                                bStop = False
                                retB = vbCancel
                                pOutReason = "U Can stop"
                                GoTo DoSalesBye
                            End If

                            DynaNotDoneThisRow = False
                            DynaSwitchSignBol = False

                            ' Flds is snapshotted before DoReadRow reads the next row.
                            PrevFlds = VB6CopyArray(Flds)


                            OneFld = DoReadRow(InputTextStream)

                            ' An empty row combined with a cancel result is treated as a read
                            ' error, and the file is ended rather than counted as a blank row.
                            If OneFld = "" AndAlso retB = vbCancel Then
                                'error
                                GoTo DoSalesReadTransEOF
                            End If
                            If DoingXLS Then
                                ' AndAlso binds tighter than OrElse. So hidden worksheet rows are
                                ' skipped when option 10 is checked, or when Chks(16) is checked
                                ' and the product level is at least 5.
                                If lstOptSettings.GetItemChecked(10) _
                                    OrElse Chks(16).Checked _
                                    AndAlso thisPV >= 5 Then
                                    B = CBool(WS.Rows(Row).Hidden)
                                    If B Then
                                        'skip hidden rows
                                        GoTo DoSalesNext
                                    End If

                                End If
                            End If
                            ' A row counts as blank if it is empty, shorter than 5 characters, or
                            ' contains only tabs, commas and spaces. The counter resets on any
                            ' real row, so only consecutive blanks count. With a limit of 3, the
                            ' fourth blank in a row ends the file.
                            If OneFld = "" _
                                OrElse Len(OneFld) < 5 _
                                OrElse Trim(Replace(OneFld, vbTab, "")) = "" _
                                OrElse Trim(Replace(OneFld, ",", "")) = "" Then
                                bRows = bRows + 1
                                If bRows > txtMaxBlankRows.Text Then
                                    lblMsg.Text = "Max blank rows reached Ss"
                                    fnDebug("DIS, " & lblMsg.Text)
                                    GoTo DoSalesReadTransEOF
                                Else
                                    GoTo DoSalesNext
                                End If
                            Else
                                bRows = 0
                            End If

                            TheName = MakeCustNm(Flds, , , lstOptSettingsPremier.GetItemChecked(0))
                            UseCustNm = TheName

                            ' The transaction date comes from mapped field 35, and falls back to
                            ' the date picker when the field is empty.
                            GetIfThereEither(TheDate, 35)
                            If TheDate = "" Then
                                TheDate = dtpTrnsDate.Value
                            End If
                            TheDateStrOurFormat = TheDate
                            GetIfThereEither(TrnsDateRaw, 35)
                            GetIfThereEither(NxtTrnsDateRaw, cboColsTrnsDateEn, , , nxtFlds)
                            ' The raw dates are cut at the first space, which drops a time part.
                            ' For example, a date followed by a space and a time keeps only the
                            ' date.
                            X = InStr(TrnsDateRaw, " ")
                            If X > 0 Then
                                TrnsDateRaw = Trim(Microsoft.VisualBasic.Left(TrnsDateRaw, X - 1))
                            End If
                            X = InStr(NxtTrnsDateRaw, " ")
                            If X > 0 Then
                                NxtTrnsDateRaw = Trim(Microsoft.VisualBasic.Left(NxtTrnsDateRaw, X - 1))
                            End If


                            GetIfThereEither(TheRefNo, 36)
                            GetIfThereEither(TheAmt, 52)
                            GetIfThereEither(OneFld, cboColsSettingsItemTypeEn, , FormMain.cboCol)

                            If OneFld <> "" Then

                                ' The first letter of the item-type column selects the item type
                                ' for this row. Service is always used when DoingQBOE is set. An
                                ' unknown letter prompts, and only Cancel stops the import.
                                Suff = UCase(Microsoft.VisualBasic.Left(OneFld, 1))


                                If Suff = "S" OrElse DoingQBOE Then
                                    FormMain.cboTempInvItemType.Text = "Service"
                                ElseIf Suff = "I" Then
                                    FormMain.cboTempInvItemType.Text = "Inventory"
                                ElseIf Suff = "N" Then
                                    FormMain.cboTempInvItemType.Text = "Non-Inventory"
                                ElseIf Suff = "A" Then
                                    FormMain.cboTempInvItemType.Text = "Assembly"
                                ElseIf Suff = "G" Then
                                    FormMain.cboTempInvItemType.Text = "Group"
                                    'non inventory parts within a group did not have a header but did have price and account
                                Else
                                    Msg = "Invalid Item Inventory type=" & OneFld & " row=" & InCntWorkingOn
                                    DoErrorsNoReturnCancel(Msg, "ERROR" & vbTab & InCntWorkingOn & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation")
                                    If retB = vbCancel Then
                                        lblMsg.Text = "Canceled (PI002381)" & Msg
                                        pOutReason = Msg
                                        GoTo DoSalesBye
                                    End If
                                End If
                            End If
                            ' DoSalesTrans handles the row itself. On failure, the running total
                            ' is cleared and the import stops, with its reason prefixed.
                            If DoSalesTrans(pOutReason) = False Then

                                RPTotalSoFarDbl = 0
                                pOutReason = "Do Sales Tran Failed " & pOutReason
                                GoTo DoSalesBye
                            End If
                            ' A vbNo left by DoSalesTrans stops the import even after the row
                            ' succeeded.
                            If retB = vbNo Then
                                pOutReason = "Ret is no"
                                GoTo DoSalesBye
                            End If
DoSalesNext:
                        Next

DoSalesReadTransEOF:
                        ' Both file channel 1 and the text stream are closed once the rows end.
                        ' The stream is set to Nothing so the exit cleanup does not close it
                        ' twice.
                        FileClose(1)
                        If (Not (InputTextStream Is Nothing)) Then
                            InputTextStream.Close()
                            InputTextStream = Nothing
                        End If
                        WhereAT = "DSS, Get customer Do It 22 " & CStr(InCntWorkingOn)

                        L2 = 3377
DoSalesReadTransEOF2:
                        ' A stop requested during the last row is honored before the final order
                        ' is taxed and submitted.
                        If bStop Then
                            bStop = False
                            retB = vbCancel
                            lblMsg.Text = "User Stopped"
                            pOutReason = lblMsg.Text
                            GoTo DoSalesBye
                        End If
                        If TrnsAdd IsNot Nothing Then

                            ' Tax lines are added to the pending transaction lines. A failure is
                            ' only fatal on cancel; otherwise the order still goes on to be
                            ' submitted.
                            If Not AddTaxLines(TrnsAdd, bGoodAll, bGood, TrnsFlds) Then
                                fnDebug("Do Sales Stuff - Do Trans Taxes failed ")
                                If retB = vbCancel Then
                                    pOutReason = "Do the break - Do Trans Taxes failed "
                                    GoTo DoSalesBye
                                End If
                            End If
                        End If

                        If Not IPPLineAR Is Nothing Then
                            If IPPLineAR.Count > 0 Then
                                ' An order that has lines built but no counted lines for this
                                ' order is warned about. The exception is receive-payment mode,
                                ' where an empty order is expected.
                                If iLineCntThisOrder = 0 Then
                                    If FormInternal.optTempReceivePayment.Checked Then
                                        'receive payment with nothing to do.
                                    Else
                                        Msg = "Skipping sales transaction with no lines for " & CustomerNm & ", row=" & InCntWorkingOn
                                        DoErrorsNoReturn(Msg, "WARNING" & vbTab & InCntWorkingOn & vbTab & CustomerNm & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel)
                                        If retB = vbCancel Then
                                            lblMsg.Text = "Operation Aborted (DSS2139)"
                                            GoTo DoSalesBye
                                        End If
                                    End If
                                End If
                            End If
                        End If

                        If Not IsNothing(IPPLineAR) Then
                            If IPPLineAR.Count > 0 Then
                                ' The last pending order is sent only if it has lines and was not
                                ' marked to be skipped. Orders finished earlier in the file are
                                ' handled within DoSalesTrans.
                                If Not bSkipOrder Then
                                    If iLineCntThisOrder > 0 Then

                                        ' On a failed request the running total is cleared. Unless
                                        ' the user canceled, WriteRedo is called and the success
                                        ' bookkeeping is skipped, so the failed order is not
                                        ' counted as added.
                                        If Not qbDoRequest(QBTag & " XML", False, , , True, True, , , , , , , , True, , ThisTransRet) Then
                                            RPTotalSoFarDbl = 0
                                            If retB = vbCancel Then
                                                GoTo DoSalesBye
                                            End If
                                            WriteRedo()

                                            GoTo DoSalesReadTransSkip
                                        End If
                                        ' Slot 4 of TheCountsAR counts added transactions and is
                                        ' shown in the completion message. The line counter and
                                        ' running total are reset here so that nothing carries
                                        ' into another run.
                                        TheCountsAR(4) = TheCountsAR(4) + 1
                                        AddAmtsToArray(ResponseList)
                                        iLineCntThisOrder = 0
                                        RPTotalSoFarDbl = 0
                                        DoInvoicePayment(ThisTransRet)
                                        DoWriteLog("", "", "", "", "TRNS", , , "Added")
                                        DoPostSalesTrans(ThisTransRet)
                                    End If
                                End If
                            End If
                        End If
DoSalesReadTransSkip:

                        ' For product levels 1 and 2, each file run counts as one transaction
                        ' against the transaction limit. Exceeding a positive limit cancels.
                        If thisPV = 1 Or thisPV = 2 Then
                            FreeTransCnt = FreeTransCnt + 1
                            If FreeTransCnt > pvTrialMaxAR(0) Then
                                If pvTrialMaxAR(0) > 0 Then
                                    lblMsg.Text = "Max Lite/Free/Trial Transactions reached "
                                    MsgBox(lblMsg.Text)
                                    retB = vbCancel
                                    pOutReason = lblMsg.Text
                                    GoTo DoSalesBye
                                End If
                            End If
                        End If

                        ' The trial-count limit applies only when a nonzero maximum is set.
                        ' Exceeding it forces retB to vbNo, whatever the user answers.
                        If pvTrial And pvTrialMax <> 0 Then
                            pvTrialCnt = pvTrialCnt + 1
                            If pvTrialCnt > pvTrialMax Then
DoSalesTrialMax:
                                Msg = "Trial max transactions reached (3) "
                                DoErrorsNoReturn(Msg, ErrorToString(), "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, , True)
                                retB = vbNo
                                pOutReason = lblMsg.Text
                                GoTo DoSalesBye
                            End If
                        End If
                        ' The status line reports added transactions from slot 4, errors from slot
                        ' 0 and warnings from slot 1 of TheCountsAR.
                        lblMsg.Text = "Sales Transaction Complete Added=" & VB6.Format(TheCountsAR(4), "#,##0") & _
                            ", Errs=" & VB6.Format(TheCountsAR(0), "0") & ", warnings=" & VB6.Format(TheCountsAR(1), "0")

                        DoSalesStuff = True
                        GoTo DoSalesBye
                    End If
                Next
DoSalesDone1:
                DoSalesStuff = True
            End If
        End If
DoSalesBye:
        ' The stream is closed here only in consolidated mode. The normal end of file has already
        ' released it, so this covers the early exits taken while it is still open.
        If chkConsolidatedInputNO.Checked AndAlso InputTextStream IsNot Nothing Then
            InputTextStream.Close()
            InputTextStream = Nothing
        End If
        fnDebug("Do Sales Stuff Exit " & CStr(DoSalesStuff) & " " & pOutReason)
        Exit Function
DoSalesStuffErr:
        Ern = Err.Number
        Erd = Err.Description

        Msg = "do Sales Err=" & Ern & " " & Erd & " debug tracking=" & WhereAT

        If True Then
            ' If the last two words of WhereAT are "Ignore" and the current error number,
            ' execution resumes at the next statement. With WhereAT "Do Ignore 340" and error 340,
            ' the failing line is skipped silently.
            TFlds = Split(WhereAT, " ")
            TFldsUB = UBound(TFlds)
            If TFldsUB > 0 Then
                If TFlds(TFldsUB - 1) = "Ignore" And Val(TFlds(TFldsUB)) = Ern Then
                    Resume Next
                End If
            End If
        End If
        If MyTesting Then
            L = 0
            Stop
        End If
        ' Error 13 is a VB type mismatch, usually caused by a bad cell value. During header
        ' reading, the cell is marked as an error cell and reading continues. At any other point,
        ' the current order is marked skipped and the method exits.
        If Ern = 13 Then
            Msg = "Do Sales - There is a problem which may be an error in a cell around row=" & InCntWorkingOn & vbCrLf & _
                Msg & " maybe col " & X
            fnDebug(Msg)

            If WhereAT.StartsWith("Excel Open Where") Then
                HdrFlds(X) = "ERROR CELL"
                War(1, X) = HdrFlds(X)
                Resume Next
            End If
            DoErrorsNoReturn(Msg, "ERROR" & vbTab & InCntWorkingOn - 1 & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo)
            If WhereAT.StartsWith("Excel Open Where") Then
                Flds(X) = "ERROR CELL"
                War(1, X) = Flds(X)
                Resume Next
            End If
            bSkipOrder = True
            Resume DoSalesBye

        End If
        ' Any other error clears retB and reports the row being worked on. The method then exits
        ' through DoSalesBye so the stream cleanup still runs, and it returns False unless success
        ' was already set.
        retB = 0
        Msg = "The program had an error trying to do a sales trans " & vbCrLf & Msg
        Msg = Msg & vbCrLf & "row=" & CStr(InCntWorkingOn)

        pOutReason = Msg

        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo)

        Resume DoSalesBye

    End Function

End Class
