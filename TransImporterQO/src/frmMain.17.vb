' Holds hand-run trials from the main form, each block calling helpers from the shared modules and
' ending in Exit Sub. The largest block reads a tab-separated, comma-separated or spreadsheet file
' one row at a time. It keeps the record being built in CommonM.PrevFlds and folds continuation
' rows, whose first field is blank, into that record's memo column. Each finished record is
' written as a tab-joined line to file channel 44. The field arrays and file details live in
' CommonM, and the workbook, sheet and row counter live in ExcelStuffM.
Imports TransImporterQO.qbCommonQBOV3    'so dont have to quailify
Imports TransImporterQO.QBModuleQBO      ' " " "
Imports TransImporterQO.aTransImporterM  ' " " "

Imports AaaTeXFTPclient


Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form
    Private Sub WasTest()
        ' Static, so its value lasts between calls to this routine.
        Static DidOnce As Boolean
        Dim i, j, Cnt As Integer
        Dim s, t, x, y, z, w As String
        Dim Btns() As String
        Dim DoingAsSS As Boolean
        Dim TimeStart As Double
        Dim InF As Integer
        Dim TheSep As String
        Dim MemoCol As Integer
        Dim NewRec As Boolean
        Dim OutRow As Integer
        Dim FtpFile, FtpDoneFile, FtpHost, FtpUser, FtpPW As String
        Dim MyFTP As FTPClient
        Dim SortSep As String
        Dim DoMod As Integer
        Dim StartTimer As Double, StartNow As Date

        ' The Boolean result picks the branch. On success the label shows a confirmation; on
        ' failure the label keeps whatever the call leaves in it.
        If Not qbCommonQBOV3.aQBCom.ItemNonInventoryAddSub("0000TIName", "", "My SKU item", "", 123, "Income", "", "Purchases", "", "", "", 345, Nothing, "", "", "SKUTI", "", False, lblMsg.Text) Then
            i = i
        Else
            lblMsg.Text = "WOrked"
        End If
        i = i
        Exit Sub

        ' Split turns the text into a two-element array, ("Yes", "No"), which is passed to MyBox
        ' as the button captions.
        Btns = Split("Yes,No", ",")
        CommonM.retB = BoxM.MyBox("Abc", MsgBoxStyle.YesNoCancel, "title", 0, 0, Btns, False, 1, False)
        i = i
        CommonM.retB = BoxM.MyBox("Abc", MsgBoxStyle.YesNoCancel, "title", 0, 0, Btns, False, 1, False)
        Exit Sub

        ExcelStuffM.Row = 0
        CommonM.TheFFN = "Z:\t\Invoice Test file.xlsx"
        If filInput.SelectedItem Is Nothing Then
            lblMsg.Text = "No file selected "
        Else
            CommonM.TheFFN = filInput.Path & "\" & filInput.SelectedItem.ToString
            ReDim CommonM.Flds(0)
            ReDim CommonM.nxtFlds(0)
            ReDim CommonM.PrevFlds(0)
            InF = 0
            ' From here on, any runtime error jumps to CloseUp, so the spreadsheet and the open
            ' files are still released.
            On Error GoTo CloseUp
            TheSep = vbTab
            ' The extension is the text after the last dot, in lower case. For example,
            ' "Invoice.xlsx" gives "xlsx", which makes DoingXLS true. A name with no dot keeps
            ' "txt" and is read as tab-separated.
            CommonM.sAR = Split(CommonM.TheFFN, ".")
            CommonM.sarCnt = UBound(CommonM.sAR, 1)
            CommonM.FExt = "txt"
            If CommonM.sAR.Length > 1 Then
                CommonM.FExt = CommonM.sAR(CommonM.sarCnt).ToLower
            End If
            If CommonM.FExt = "csv" Then
                TheSep = ","
            End If
            CommonM.DoingXLS = CommonM.FExt.StartsWith("xls") OrElse CommonM.FExt = "xml"
            ExcelStuffM.Row = 0
            CommonM.InCnt = 0
            CommonM.InCntWorkingOn = 0
            If CommonM.DoingXLS Then
                If Not ExcelStuffM.openSS(CommonM.TheFFN, ExcelStuffM.WB, ExcelStuffM.WS, "1", False, "O", Nothing, "") Then
                    lblMsg.Text = "Open SS Failed "
                    GoTo CloseUp
                End If
                ExcelStuffM.ExcelAppObj.Visible = True
                If DoingAsSS Then
                    ExcelStuffM.wsA = ExcelStuffM.WB.Worksheets.Add()
                    ExcelStuffM.wsA.Name = "Import"
                End If
                i = i
                ExcelStuffM.UsedColsSht = ExcelStuffM.WS.UsedRange.Columns.Count
                ExcelStuffM.UsedRowsInt = ExcelStuffM.WS.UsedRange.Rows.Count
            Else
                InF = FreeFile()
                FileOpen(InF, CommonM.TheFFN, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
                ExcelStuffM.UsedRowsInt = 99999999
            End If
            i = i
            ' Index 9 of the field arrays, the tenth column, is the memo column that continuation
            ' rows are appended to.
            MemoCol = 9
            OutRow = 1
            ' Channel 44 is a fixed file number, and CloseUp closes it by that same number.
            FileOpen(44, "Z:\T\New2.txt", OpenMode.Output)
            StartTimer = DateAndTime.Timer
            StartNow = Now
            For ExcelStuffM.Row = 1 To ExcelStuffM.UsedRowsInt
                NewRec = False
                If CommonM.DoingXLS Then
                    ' The range always starts at A1 and reaches one row past the current one. That
                    ' lets War(Row, i) and War(Row + 1, i) give the current row and the next row.
                    z = "A1:" & ExcelStuffM.ColNames(ExcelStuffM.UsedColsSht) & (ExcelStuffM.Row + 1)
                    ExcelStuffM.War = ExcelStuffM.WS.Range(z).Value
                    ' Both arrays get two slots more than the sheet's column count. The copy loops
                    ' below then fill them from index 0, because the Excel array is 1-based.
                    ReDim CommonM.Flds(UBound(ExcelStuffM.War, 2) + 2)
                    ReDim CommonM.nxtFlds(UBound(ExcelStuffM.War, 2) + 2)
                    For i = 1 To UBound(ExcelStuffM.War, 2)
                        CommonM.Flds(i - 1) = Trim(ExcelStuffM.War(ExcelStuffM.Row, i))
                    Next
                    For i = 1 To UBound(ExcelStuffM.War, 2)
                        CommonM.nxtFlds(i - 1) = Trim(ExcelStuffM.War(ExcelStuffM.Row + 1, i))
                    Next
                Else
                    ' The first text line fills nxtFlds and seeds PrevFlds; from then on each pass
                    ' moves it into Flds before reading the next line.
                    If ExcelStuffM.Row = 1 Then
                        y = LineInput(InF)
                        ' The second line of text is parsed into nxtFlds so it can be looked ahead
                        ' at. iFlds receives the field count, which then becomes UsedColsSht.
                        CommonM.ParseCSV(y, CommonM.nxtFlds, TheSep, True, 90, True, 0, CommonM.iFlds)
                        CommonM.PrevFlds = CommonM.VB6CopyArray(CommonM.nxtFlds)
                        ' On the first line there is no current row yet, so classification and
                        ' output are skipped.
                        GoTo NextRow
                    End If
                    CommonM.Flds = CommonM.VB6CopyArray(CommonM.nxtFlds)
                    If EOF(InF) Then
                        i = i
                        Exit For
                    End If
                    y = LineInput(InF)
                    CommonM.ParseCSV(y, CommonM.nxtFlds, TheSep, True, 90, True, 0, CommonM.iFlds)
                    ExcelStuffM.UsedColsSht = CommonM.iFlds
                End If
                ' AndAlso binds tighter than OrElse, so this is true on the first row or when both
                ' rows have a first field. Together with the branches below, a new record starts
                ' whenever nxtFlds(0) is not blank.
                If ExcelStuffM.Row = 1 OrElse (CommonM.Flds(0) <> "" AndAlso CommonM.nxtFlds(0) <> "" OrElse CommonM.Flds(0) <> "" AndAlso CommonM.nxtFlds(0) <> "") Then
                    NewRec = True
                    If ExcelStuffM.Row = 1 Then
                        ' Only the spreadsheet path reaches here on row 1. It seeds PrevFlds from
                        ' the first sheet row, so that row is written at once.
                        CommonM.PrevFlds = CommonM.VB6CopyArray(CommonM.Flds)
                    End If
                ElseIf CommonM.Flds(0) = "" AndAlso CommonM.nxtFlds(0) <> "" Then
                    NewRec = True
                ElseIf CommonM.Flds(0) = "" AndAlso CommonM.nxtFlds(0) = "" Then
                    NewRec = False
                ElseIf CommonM.Flds(0) <> "" AndAlso CommonM.nxtFlds(0) = "" Then
                    NewRec = False
                ElseIf Join(CommonM.nxtFlds, "") = "" Then
                    NewRec = False
                Else
                    i = i
                End If
                ' Example: rows "A…", "" and "B…". At row A the next row is blank, so its memo is
                ' appended to PrevFlds. At the blank row the next row is B, so A is written out
                ' and PrevFlds becomes B.
                If NewRec Then
                    y = CommonM.nxtFlds(MemoCol)
                    i = InStr(y, vbCr)
                    j = InStr(y, vbLf)
                    If i > 0 Or j > 0 Then
                        i = i
                    End If
                    ' The finished record is written before PrevFlds is overwritten with the next
                    ' row. Reversing the order would lose that record.
                    PrintLine(44, Join(CommonM.PrevFlds, vbTab))
                    For i = 1 To UBound(CommonM.PrevFlds, 1)
                        z = ExcelStuffM.ColNames(i) & OutRow
                        ' DoingAsSS is never set in this routine, so it stays False. Only the text
                        ' file receives output.
                        If DoingAsSS Then
                            ExcelStuffM.wsA.Range(z).Value = CommonM.PrevFlds(i - 1)
                        End If
                    Next
                    OutRow += 1
                    CommonM.PrevFlds = CommonM.VB6CopyArray(CommonM.nxtFlds)
                Else
                    y = CommonM.nxtFlds(MemoCol)
                    i = InStr(y, vbCr)
                    j = InStr(y, vbLf)
                    If i > 0 Or j > 0 Then
                        i = i
                    End If
                    ' Continuation memos are joined with the literal two characters backslash and
                    ' "l", not with a line break.
                    CommonM.PrevFlds(MemoCol) &= "\l" & CommonM.nxtFlds(MemoCol)
                End If
NextRow:
                ' Every 50 rows the routine yields to the UI and reports progress. For example,
                ' 2.5 seconds elapsed gives an average of 0.05 seconds per row.
                DoMod += 1
                Cnt = 50
                If DoMod > Cnt - 1 Then
                    DoMod = 0
                    CommonM.DoEvents()
                    ' TimeStart is zero until the first checkpoint. At that point the elapsed time
                    ' is not recomputed, so D2 keeps its earlier value.
                    If TimeStart <> 0 Then
                        CommonM.D2 = DateAndTime.Timer - TimeStart
                    End If
                    x = " time diff=" & Format(CommonM.D2, "#,##0.00000")
                    CommonM.D3 = CommonM.D2 / Cnt
                    x = x & " Avg time=" & Format(CommonM.D3, "#,##0.000000")
                    lblMsg.Text = "Doing Row " & ExcelStuffM.Row & " of " & ExcelStuffM.UsedRowsInt & " togo " & (ExcelStuffM.UsedRowsInt - ExcelStuffM.Row) & " " & x
                    lblMsg.Refresh()
                    Me.Refresh()
                    TimeStart = DateAndTime.Timer
                End If
            Next
            ' The last record never meets a following new-record row, so it is flushed here after
            ' the loop.
            PrintLine(44, Join(CommonM.PrevFlds, vbTab))
            For i = 1 To UBound(CommonM.PrevFlds, 1)
                z = ExcelStuffM.ColNames(i) & OutRow
                If DoingAsSS Then
                    ExcelStuffM.wsA.Range(z).Value = CommonM.PrevFlds(i - 1)
                End If
            Next
            CommonM.fnDebug("Ended", 5, False, True, True)
        End If
CloseUp:
        ExcelStuffM.closeSS()
        FileClose(44)
        If InF > 0 Then
            FileClose(InF)
            ' Setting InF to a negative value stops a later pass through CloseUp from closing the
            ' same channel again.
            InF = -44
        End If
        Exit Sub

        z = "10/1/11"
        aTransImporterM.PaymentMethod = "MasterCard"
        ' On failure, the message comes back in x and is shown. On success, z is shown as the
        ' bank.
        If Not aTransImporterM.IsPay2DepEligible(aTransImporterM.PaymentMethod, z, x) Then
            lblMsg.Text = x
        Else
            lblMsg.Text = "Worked Payment Method=" & aTransImporterM.PaymentMethod & " bank=" & z
        End If
        Exit Sub

        i = CommonM.CtlCollectionAR.Length
        i = CommonM.FormsAR.Length
        DoOpenForSheets(False)
        ' The names read from the sheet's cells are placed into CommonM.sAR.
        If Not ExcelStuffM.WSCellNamesIntoArrayNG(ExcelStuffM.WS, CommonM.sAR) Then
            i = i
        End If
        Exit Sub

        y = "00NewCust"
        z = "A000"
        CommonM.B = aQBRelated.CustomerQueryFromTabOrQB(y, "", z, True, True, Nothing, True, False, False, "")
        Exit Sub

        aTransImporterM.TheDate = "08/29/2011"
        aTransImporterM.TheRefNo = "100"
        aTransImporterM.TheName = "00Test"
        aTransImporterM.TheAmt = "100.00"
        optCreditMemoApply.Checked = True
        ' The globals set above and the checked option decide how DoCMRefund applies the credit
        ' memo.
        If Not DoCMRefund("00TestApplied", "999", "100.00", True, True, Nothing, "", "", "") Then
            i = i
        End If
        Exit Sub

        If Not ExcelStuffM.ssOpened Then
            DoOpenForSheets(False)
        End If
        txtRowStart.Text = "STARTPROJ"
        y = txtRowStart.Text
        ' Text that is not numeric and is longer than two characters is treated as a range name on
        ' the sheet, and its row becomes RowStart.
        If Not IsNumeric(y) AndAlso Len(y) > 2 Then
            ' Resume Next lets a missing name record its error number and description instead of
            ' jumping away. ErrH is then put back in place.
            On Error Resume Next
            ExcelStuffM.RowStart = ExcelStuffM.WS.Range(y).Row
            CommonM.Ern = Err.Number
            CommonM.Erd = Err.Description
            On Error GoTo ErrH
        End If
        If CommonM.GetIfThereEither(y, cboColsNameEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "") Then
            i = i
        Else
            i = i
        End If
        If CommonM.GetIfThereEither(y, cboColsNameEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "") Then
            i = i
        Else
            i = i
        End If
        ExcelStuffM.closeSS()
        Exit Sub

        y = "2011-02-27"
        z = CDate(y).DayOfWeek.ToString
        i = i
        z = CDate(y).DayOfWeek.ToString
        i = i
        If CDate(y).DayOfWeek = DayOfWeek.Sunday Then
            i = i
        End If
        i = i
        Exit Sub

        FtpFile = "00 TestGoingUp.txt"
        FtpDoneFile = FtpFile & ".Done"
        ' SetCtls(False) and SetCtls(True) surround the download, which disables the form's
        ' controls while it runs.
        SetCtls(False)
        FtpHost = "ftp://ftp.transfer.example"
        FtpUser = "ftpuser"
        FtpPW = "<FTP_PASSWORD>"
        MyFTP = New FTPClient(FtpHost, FtpUser, FtpPW, True)
        MyFTP.Download("/test.txt", "z:\temp\ftpfile.txt", True, Nothing)
        SetCtls(True)
        Exit Sub

        qbCommonQBOV3.DoingQBOE = True
        ' The QuickBooks connection is closed and reopened with DoingQBOE set, so the company name
        ' read next comes from the new session.
        qbCommonQBOV3.QBClose()
        qbCommonQBOV3.QBOpen("", "", True, False, "", False, True, "")
        t = qbCommonQBOV3.QBCompanyName
        ' Comparing both the trimmed text and the lengths shows whether names differ only by
        ' padding.
        If Trim(w) = Trim(t) Then
            i = i
        End If
        If Trim(t) = Trim(s) Then
            i = i
        Else
            i = i
        End If
        If Trim(w) = Trim(s) Then
            i = i
        Else
            i = i
        End If
        If Len(w) <> Len(t) Then
            i = i
        End If
        If Len(w) <> Len(s) Then
            i = i
        End If
        If Len(t) <> Len(s) Then
            i = i
        End If
        Exit Sub

        Dim TmpAr(20) As String
        y = ""
        Exit Sub

        For Each CommonM.CBO In aTransImporterM.FormSettings.cboColAlt
            i = CommonM.GetIndex(CommonM.CBO)
            CommonM.GetIfThereEither(y, i, False, aTransImporterM.FormSettings.cboColAlt, Nothing, False, False, "", 0, True, -4, "", "")
            If y <> "" Then
                i = i
            End If
        Next
        Exit Sub

        ' This builds a 100-character blank line and writes text at columns 1, 11 and 31. The line
        ' stands in for a fixed-width record passed to MapFixedPosToCols.
        y = New String(" "c, 100)
        Mid(y, 1, 5) = "1-5.."
        Mid(y, 11, 3) = "11"
        Mid(y, 31, 4) = "1234"
        If Not My.Forms.frmCells.MapFixedPosToCols(y, CommonM.Flds, True, -100, 1, CommonM.iFlds) Then
            i = i
        End If
        i = i
        Exit Sub

        If Not DidOnce Then
            DidOnce = True
        End If
        Exit Sub

        y = "N:\accnt\CustomerFiles\Sample CA\Card Import\ImportMaster.xls"
        ExcelStuffM.openSS(y, ExcelStuffM.WB, ExcelStuffM.WS, "1", False, "O", Nothing, "")
        ExcelStuffM.ExcelAppObj.Visible = True
        z = ""
        SortSep = ":"
        ' Each sort combo with text sets z to its text followed by the separator.
        For Each CommonM.CBO In aTransImporterM.FormMain.cboColSort
            If CommonM.CBO.Text <> "" Then
                z = CommonM.CBO.Text & SortSep
            End If
        Next
        ' A trailing separator is removed. For example, "Amount:" becomes "Amount". If nothing was
        ' chosen, the routine leaves before sorting.
        If Strings.Right(z, Len(SortSep)) = SortSep Then
            z = Strings.Left(z, Len(z) - Len(SortSep))
        End If
        If z = "" Then
            Exit Sub
        End If
        ExcelStuffM.Row = 0
        If Not DoSortXLS("", ExcelStuffM.WS, Cnt, "") Then
            i = i
        End If
        ExcelStuffM.closeSS()
        Exit Sub

        i = i
        y = "N:\accnt\CustomerFiles\Sample CA\Card Import\ImportMaster.xls"
        ExcelStuffM.openSS(y, ExcelStuffM.WB, ExcelStuffM.WS, "1", False, "O", Nothing, "")
        ExcelStuffM.ExcelAppObj.Visible = True
        i = i
        z = "A1:Y1003"
        ' The sort range runs from A1 to the last used column and row. This replaces the fixed
        ' range on the line above.
        z = "A1:" & ExcelStuffM.ColNames(ExcelStuffM.WS.UsedRange.Columns.Count) & ExcelStuffM.WS.UsedRange.Rows.Count
        For Each CommonM.CBO In aTransImporterM.FormMain.cboColSort
            x = CommonM.CBO.Text
        Next
        ' The sort key is x, the text of the last sort combo. The first row is treated as a header
        ' because of xlYes.
        ExcelStuffM.WS.Range(z).Sort(UpgradeSupport.ExcelGlobal_definst.Range(x), Excel.XlSortOrder.xlAscending, , , Excel.XlSortOrder.xlAscending, , Excel.XlSortOrder.xlAscending, Excel.XlYesNoGuess.xlYes, 1, False, Excel.XlSortOrientation.xlSortColumns, Excel.XlSortMethod.xlPinYin)
        ExcelStuffM.closeSS()
        Exit Sub

        j = 0
        For i = 0 To SpecialsM.XMLNdx - 1
            ' This counts records on NSO accounts dated on or after the cutoff whose paying-bill
            ' date falls before it. j holds the count.
            If CDate(SpecialsM.XMLTxnDateAR(i)) >= CDate("07/01/07") And InStr(UCase(SpecialsM.XMLAccntAR(i)), "NSO") > 0 Then
                If CDate(SpecialsM.XMLPayingBillDateAR(i)) < CDate("07/01/07") Then
                    y = SpecialsM.XMLNameAR(i)
                    z = SpecialsM.XMLAmtDblAR(i)
                    j += 1
                End If
            End If
        Next
        Exit Sub

        My.Forms.frmCells.ShowDialog()
        Exit Sub

        cboCompanyCurr.Items.Add("Test 2")
        Exit Sub

' Reached only while ErrH is the active handler. It records the error number and description in
' CommonM and builds the message shown.
ErrH:
        CommonM.Ern = Err.Number
        CommonM.Erd = Err.Description
        CommonM.Msg = "Cmd Set up File Err=" & CommonM.Ern & " " & CommonM.Erd
        If CommonM.MyTesting Then
            ' When testing, execution stops in the debugger, and Resume retries the statement that
            ' failed.
            Stop
            Resume
        End If
        ' Outside testing, the error is passed to DoErrorsNoReturn, which offers the user YES to
        ' continue or NO to terminate.
        ErrorHandling.DoErrorsNoReturn(CommonM.Msg, "ERROR" & vbTab & vbTab & CommonM.Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, True, False, True, False, Nothing)
    End Sub

End Class
