' Two frmMain routines used by the import: one turns a typed fragment into an item name by
' scanning the cached item descriptions with the match mode chosen on the settings form, and one
' opens the input file and reads its leading rows. The opener takes either an Excel workbook path
' or a plain text path. Either way it fills shared module state rather than returning data: row
' and column limits, header field arrays, the delimiter, and for text files the line array or an
' open stream. Both routines log entry and exit through CommonM.fnDebug and send failures to
' ErrorHandling prompts, whose answer comes back in CommonM.retB.
Imports System.CodeDom
Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Web
Imports Intuit
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.QueryFilter
Imports MiscSupport
Imports QBOAPIV3DT
Imports Scripting
Imports Excel = Microsoft.Office.Interop.Excel
Imports ExcelW = Microsoft.Office.Interop.Excel.Workbook
Imports EXLWS = Microsoft.Office.Interop.Excel.Worksheet
Imports EXLR = Microsoft.Office.Interop.Excel.Range


Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the full-name entry of the first cached item whose description matches pS, otherwise
    ''' pS unchanged. pOutNdx gets the matched index or a negative code showing where it stopped:
    ''' -993 for blank input, -995 when option 0 is chosen, -997 when no mode is chosen or nothing
    ''' matched.
    ''' </summary>
    Public Function ItemLookupBy(ByRef pS As String, Optional ByRef pOutNdx As Integer = -4) As String
        'takes partial text and finds the item in the cache
        On Error GoTo L1
        CommonM.fnDebug("Item Lookup By entered ", 5, False, True, True)
        pOutNdx = -993
        Dim t As String
        Dim j As Integer
        ItemLookupBy = pS
        ' The input is trimmed and upper-cased, and so is each description below, so every match
        ' mode ignores case and surrounding spaces.
        t = UCase$(Trim(pS))
        If t = "" Then
            GoTo L0
        End If
        CommonM.WhereAT = "ILUB Entry "
        pOutNdx = -995
        If FormSettings.optItemLookUpDesc(0).Checked = True Then
            GoTo L0
        End If
        pOutNdx = -997
        If FormSettings.optItemLookUpDesc(1).Checked = False Then
            If FormSettings.optItemLookUpDesc(2).Checked = False Then
                If FormSettings.optItemLookUpDesc(3).Checked = False Then
                    GoTo L0
                End If
            End If
        End If
        CommonM.WhereAT = "ILUB Exec "
        ' Entries 0 through ItemXndx - 1 are scanned in order and the scan stops at the first hit,
        ' so when several descriptions match, the lowest index wins.
        For j = 0 To QBAPIV3Cl.ItemXndx - 1
            Dim k As String
            ' The purchase checkbox decides which description array is compared, for every entry
            ' in the scan.
            If FormSettings.chkItemLookUpDescPurchase.Checked = True Then
                k = UCase$(Trim(QBAPIV3Cl.ItemXDescPurchAR(j)))
            Else
                k = UCase$(Trim(QBAPIV3Cl.ItemXDescAR(j)))
            End If
            If j = 136 Then
                j = j
            End If
            If FormSettings.optItemLookUpDesc(1).Checked = True Then
                ' Suffix match: with t "BOLT" and description "HEX BOLT", the last four characters
                ' are "BOLT", so it matches; a prefix match on the same pair fails.
                If UCase$(Strings.Right(k, Len(t))) = t Then
                    pOutNdx = j
                    ItemLookupBy = QBAPIV3Cl.ItemXFNAR(j)
                    GoTo L0
                End If
            ElseIf FormSettings.optItemLookUpDesc(2).Checked = True Then
                If UCase$(Strings.Left(k, Len(t))) = t Then
                    pOutNdx = j
                    ItemLookupBy = QBAPIV3Cl.ItemXFNAR(j)
                    GoTo L0
                End If
            ElseIf FormSettings.optItemLookUpDesc(3).Checked = True Then
                ' InStr returns a 1-based position, so any value above zero means t appears
                ' somewhere in the description.
                If InStr(UCase$(k), t) > 0 Then
                    pOutNdx = j
                    ItemLookupBy = QBAPIV3Cl.ItemXFNAR(j)
                    GoTo L0
                End If
            End If
        Next
        ' Reached only when nothing matched; pOutNdx is still -997 and pS is returned as given.
        CommonM.fnDebug("Item Look UP By not found " & pS, 5, False, True, True)
L0:
        CommonM.fnDebug("Item Look UP By exit " & ItemLookupBy, 5, False, True, True)
        Exit Function
L1:
        CommonM.Ern = Err.Number
        CommonM.Erd = Err.Description
        CommonM.Msg = "Item Look up By Err=" & CommonM.Ern & " hex(" & Hex(CommonM.Ern) & ") " & CommonM.Erd
        If CommonM.MyTesting = True Then Stop : Return ItemLookupBy : Resume
        ' Errors 438 and 1030 resume at the statement after the failing one, so the scan carries
        ' on; any other error goes to the prompt, and the function then returns whatever
        ' ItemLookupBy held at that moment.
        If CommonM.Ern = 438 Or CommonM.Ern = 1030 Then Resume Next
        Call ErrorHandling.DoErrorsNoReturn(CommonM.Msg, "WARNING" & vbTab & vbTab & vbTab & vbTab & CommonM.Msg, "Hit YES to continue, NO to terminate",
                                            MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
    End Function


    Public Function OpenTheFile(ByRef pFExt As String, Optional ByRef pRowStart As Short = -4, Optional ByRef pGetHdr As Boolean = False, Optional ByRef pOutReason As String = "") As Boolean
        'reads the file adn stores into array RecsAR with RecsNdx being the last index (base 0)
        Dim x As Integer
        Dim j As Boolean = False
        Dim i As Integer = 0
        Dim k As Integer = 0
        Dim l As String = ""
        Dim S As String = ""
        Dim C2S As String = ""
        Dim ColTxt As String = ""
        Dim RowS As Short = 0
        CommonM.DoingXLS = False
        pOutReason = ""
        CommonM.retB = 0
        Try
            CommonM.fnDebug("Open the file Entered ", 5, False, True, True)
            ' Resetting the line array and setting RecsNdx and RecsPtr to -4 marks that no lines
            ' are loaded; the Excel path leaves them this way.
            ReDim aTransImporterM.RecsAR(0)
            aTransImporterM.RecsNdx = -4
            aTransImporterM.RecsPtr = -4
            RowS = ExcelStuffM.RowStart
            ' A positive pRowStart overrides the stored start row, here and again after the Excel
            ' path recomputes it.
            If pRowStart > 0 Then RowS = pRowStart
            aTransImporterM.TheDlm = ""
            If pFExt = "csv" Then aTransImporterM.TheDlm = ","

            ' Excel is used when the read-XLS checkbox is set, when the extension contains "xls"
            ' or is "xml", or for csv when the use-Excel-for-CSV setting is on.
            If FormInternal.chkReadXLS.Checked = True OrElse InStr(pFExt, "xls") > 0 OrElse pFExt = "xml" OrElse pFExt = "xlsx" OrElse pFExt = "xml" OrElse
           (pFExt = "csv" AndAlso FormSettingsBase.chkUseExcelForCSV.Checked = True) Then
                CommonM.fnDebug("Do Stales Stuff doing xls " & aTransImporterM.InputFFn, 5, False, True, True)
                CommonM.DoingXLS = True
                lblMsg.Text = "Using Excel to open " & aTransImporterM.InputFFn

                ' openSS fills WB and WS; on failure the jump to the exit leaves OpenTheFile at
                ' its default of False.
                If ExcelStuffM.openSS(aTransImporterM.InputFFn, ExcelStuffM.WB, ExcelStuffM.WS, cboSheet.Text, False, "I", Nothing, "") = False Then
                    CommonM.WhereAT = "PI, Failure after  open ss "
                    GoTo L2
                End If
                ExcelStuffM.RowStart = ExcelStuffM.GetRowFromFldOrCell(txtRowStart.Text, Nothing, "")
                RowS = ExcelStuffM.RowStart
                If pRowStart > 0 Then RowS = pRowStart
                lblMsg.Text = "Excel openned " & aTransImporterM.InputFFn & " reading rows"
                ' Adding the start row to the used-range row count keeps UsedRowsInt large enough
                ' as a bound even when the data begins below the top row.
                ExcelStuffM.UsedRowsInt = ExcelStuffM.WS.UsedRange.Rows.Count + RowS
                ExcelStuffM.UsedColsSht = ExcelStuffM.WS.UsedRange.Columns.Count
                C2S = ExcelStuffM.WS.UsedRange.Address()
                ' Only the first letter of the used range's address is taken. With a used range of
                ' $C$1:$F$20 that letter is C, so the four-column width is increased by C's column
                ' number minus one and reaches the range's last column.
                ColTxt = Mid$(Replace(C2S, "$", ""), 1, 1)
                ExcelStuffM.UsedColsSht += ExcelStuffM.Col2IntANew(ColTxt, Nothing, "", "") - 1
                ' Beyond the last ColNames entry a warning is shown. A retB of 2 aborts; any other
                ' answer clips the width to the last ColNames index.
                If ExcelStuffM.UsedColsSht > UBound(ExcelStuffM.ColNames) + 1 Then
                    pOutReason = "Over max columns - used cols=" & ExcelStuffM.UsedColsSht & " only the max will be used. Cols " &
                            ExcelStuffM.ColNames.Length & "(" & ExcelStuffM.ColNames.Last & ")"
                    Call ErrorHandling.DoErrorsNoReturn(pOutReason, "WARNING" & vbTab & vbTab & vbTab & pOutReason,
                            "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                    If CommonM.retB = 2 Then
                        GoTo L2
                    End If
                    ExcelStuffM.UsedColsSht = UBound(ExcelStuffM.ColNames)
                End If
                ExcelStuffM.Row = 0
                If txtRowHeader.Text <> "" Then
                    ColTxt = txtRowHeader.Text
                    If ColTxt = "0" Then ColTxt = "1"
                    ' A header row of "0" is treated as row 1; header row 2 with width 6 reads
                    ' "A2" to ColNames(6) & "2". Range.Value of several cells is a 1-based
                    ' two-dimensional array, so fields land in HdrFlds(1) onward and element 0
                    ' stays unset.
                    C2S = "A" & ColTxt & ":" & ExcelStuffM.ColNames(ExcelStuffM.UsedColsSht) & ColTxt
                    ExcelStuffM.War = ExcelStuffM.WS.Range(C2S).Value
                    ReDim CommonM.HdrFlds(UBound(ExcelStuffM.War, 2))
                    CommonM.WhereAT = "Excel Open Where"
                    For i = 1 To UBound(ExcelStuffM.War, 2)
                        CommonM.HdrFlds(i) = Trim$(ExcelStuffM.War(1, i))
                    Next
                    CommonM.WhereAT = "After Excel Open Where"
                    aTransImporterM.HdrRowFlds = CommonM.VB6CopyArray(CommonM.HdrFlds)
                    i = i
                End If

                ' DoSortXLS reports a start row in x. A False result with retB 2 aborts; a True
                ' result with x above zero moves both the text box and RowStart.
                If Not DoSortXLS("", ExcelStuffM.WS, x, "") Then
                    If CommonM.retB = 2 Then
                        CommonM.WhereAT = "PI, Failure after sort "
                        GoTo L2
                    End If
                Else
                    If x > 0 Then
                        txtRowStart.Text = x
                        ExcelStuffM.RowStart = CShort(x)
                    End If
                End If
                ' Clipped again here, because the sort step may run after the width was set.
                If ExcelStuffM.UsedColsSht > UBound(ExcelStuffM.ColNames) Then ExcelStuffM.UsedColsSht = UBound(ExcelStuffM.ColNames)
                If Chks(0).Checked = False Then
                    If pGetHdr = False Then
                    End If
                End If
                CommonM.WhereAT = "DSS -  cbo count=" & cboCol.Count

                For i = 0 To 1 'color code any updated to NAME or NAME# to indicate duplicate name found''
                    If j And FormSettings.chkHeaderDetailFillColor(i).Checked = True Then
                        If FormSettings.txtHeaderDetailFillCell(i).Text <> "" Then

                            CommonM.Ern = 0 : CommonM.Erd = ""
                            Try
                                CommonM.V = ExcelStuffM.WS.Range(FormSettings.txtHeaderDetailFillCell(i)).Interior.Color
                                aTransImporterM.HeaderDetailFillColorAR(i) = CommonM.V
                            Catch ex As Exception
                                CommonM.Ern = Err.Number : CommonM.Erd = ex.Message
                            End Try
                        End If
                    End If
                Next

                ' Unless Chks(0) is checked, each column combo whose text is one or two characters
                ' and does not start with a quote is treated as a column letter and checked
                ' against the used width; longer or quoted entries are skipped.
                If Chks(0).Checked = False Then
                    For Each CommonM.CBO In cboCol
                        i = CommonM.GetIndex(CommonM.CBO)
                        CommonM.WhereAT = "Do Ignore 340"
                        CommonM.Ern = 0
                        l = UCase$(cboCol(i).Text)
                        CommonM.WhereAT = "After Ignore"
                        If l <> "" Then
                            If Len(l) < 3 Then
                                If l.StartsWith("""") Then
                                    'do nothing
                                ElseIf l.StartsWith("""") Then
                                    'do nothing
                                Else
                                    If Len(l) < 3 Then
                                        k = ExcelStuffM.Col2Int(cboCol(i).Text, Nothing, "", -9, "", 0, "")
                                        ' For a column past the used width, the message names the
                                        ' column and, if a label exists at that index, its text.
                                        ' Cancel shows tab 2, focuses that combo and aborts; other
                                        ' answers go on to the next combo.
                                        If k > ExcelStuffM.UsedColsSht Then
                                            C2S = ""
                                            If k < lblCboCols.Count Then
                                                CommonM.Ern = 0 : CommonM.Erd = ""
                                                Try : C2S = lblCboCols(k).Text : Catch ex As Exception : CommonM.Ern = Err.Number : CommonM.Erd = ex.Message : End Try
                                                If C2S <> "" Then C2S = " around " & C2S
                                            End If

                                            CommonM.Msg = "At least one column appears to be beyond the data range Col=" & cboCol(i).Text & " " & C2S &
                                                    vbCrLf & "This can occur if you start your data in a column after column A "
                                            lblMsg.Text = Replace(CommonM.Msg, vbCrLf, " ")
                                            Call ErrorHandling.DoErrorsNoReturnCancel(CommonM.Msg, "INFO" & vbTab & vbTab & CommonM.Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation",
                                                    MsgBoxStyle.YesNo, 7, False, False, True, Nothing)
                                            If CommonM.retB = 2 Then
                                                CommonM.Ern = 0 : CommonM.Erd = ""
                                                Try : SSTab1.TabPages.Item(2).Visible = True : SSTab1.SelectedIndex = 2 : cboCol(i).Focus() : Catch ex As Exception : CommonM.Ern = Err.Number : CommonM.Erd = ex.Message : End Try
                                                CommonM.WhereAT = "PI, Failure after headings "
                                                GoTo L2
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If
                CommonM.WhereAT = "DSS -  after for"
                OpenTheFile = True
            Else
                CommonM.fnDebug("Open the file doing txt " & aTransImporterM.InputFFn, 5, False, True, True)

                ' A stream left open by an earlier call is closed before the file is reopened as
                ' an ASCII text stream (TristateFalse).
                If Not aTransImporterM.InputTextStream Is Nothing Then aTransImporterM.InputTextStream.Close()
                aTransImporterM.InputTextStream = CommonM.SysFileObj.GetFile(aTransImporterM.InputFFn).OpenAsTextStream(IOMode.ForReading, Scripting.Tristate.TristateFalse)
                ' A text file's row count is not known in advance, so 999999 serves as the row
                ' bound and the full ColNames range as the width.
                ExcelStuffM.UsedRowsInt = 999999
                ExcelStuffM.UsedColsSht = CShort(UBound(ExcelStuffM.ColNames))
                CommonM.WhereAT = "DSS -  after open file " & aTransImporterM.InputFFn & ", usedrows=" & ExcelStuffM.UsedRowsInt
                Dim kk As Int32 = 1
                Dim II As Integer = 0
                If FormSettingsBase.chkDontReadAll.Checked = False Then
                    S = aTransImporterM.InputTextStream.ReadAll
                    aTransImporterM.InputTextStream.Close()
                    aTransImporterM.InputTextStream = Nothing
                    ' The whole file is split into lines on CRLF. With fewer than three entries
                    ' and no CRLF at all, it is split again on CR or LF alone.
                    aTransImporterM.RecsAR = Strings.Split(S, vbCrLf, , vbBinaryCompare)
                    aTransImporterM.RecsNdx = UBound(aTransImporterM.RecsAR)
                    If aTransImporterM.RecsNdx < 2 Then
                        If InStr(S, vbCrLf) = 0 Then
                            CommonM.fnDebug("Open the file NLs not found ", 5, False, True, True)
                            ' Turning each CR into LF first lets a single split handle files with
                            ' CR-only or LF-only line ends.
                            aTransImporterM.RecsAR = Strings.Split(Replace(S, vbCr, vbLf), vbLf, , vbBinaryCompare)
                            aTransImporterM.RecsNdx = UBound(aTransImporterM.RecsAR)
                        End If
                    End If
                    ' In read-all mode the loop covers indexes 0 to RowS - 1. RowS is raised to at
                    ' least 2, so the header plus one more line is always read; a start row of 3
                    ' reads indexes 0, 1 and 2.
                    kk = 0 : II = 1
                Else
                    ' In streaming mode the loop reads RowS lines counted from 1. With a start row
                    ' of 1 or less the clamp is skipped and the limit RowStart - 1 is below 1, so
                    ' no line is read.
                    kk = 1 : II = 0
                    If ExcelStuffM.RowStart <= 1 Then
                        II = 1
                        RowS = ExcelStuffM.RowStart
                        GoTo Skip18913
                    End If
                End If
                If RowS < 2 Then RowS = 2
Skip18913:
                ' After the loop RecsPtr is one past the last value used, as For leaves it; in
                ' streaming mode the stream stays open, positioned after those lines.
                For aTransImporterM.RecsPtr = kk To RowS - II
                    If FormSettingsBase.chkDontReadAll.Checked Then
                        CommonM.WhereAT = "ReadLIne"
                        S = aTransImporterM.InputTextStream.ReadLine
                        CommonM.WhereAT = "After ReadLIne"
                        If S <> "" Then
                            ' The three-character marker is removed from any line that begins with
                            ' it, so the first field does not carry it.
                            If S.StartsWith("ï»¿") Then S = Strings.Mid(S, "ï»¿".Length + 1)
                        End If
                    Else
                        S = aTransImporterM.RecsAR(aTransImporterM.RecsPtr)
                    End If
                    ' When no delimiter was set, which is for any extension other than csv, GetDLM
                    ' picks one from the first line read and it is kept for all later lines.
                    If aTransImporterM.TheDlm = "" Then aTransImporterM.TheDlm = CommonM.GetDLM(S)
                    ' This test reads CommonM.FExt, not pFExt. Yes (retB 6) switches to tab, No
                    ' keeps the comma, and Cancel (retB 2) aborts with the message as pOutReason.
                    If S <> "" AndAlso CommonM.FExt = "csv" Then
                        If InStr(S, vbTab) > 0 Then
                            If InStr(S, ",") = 0 Then
                                If aTransImporterM.TheDlm = "," Then
                                    CommonM.Msg = "csv file does not have commas but does have tabs, change to using tabs for delimiter. Cancel to cancel import "
                                    Call ErrorHandling.DoErrorsNoReturnCancelStop(CommonM.Msg,
                                        "WARNING" &
                                        vbTab & CommonM.Msg, "YES to change, NO to Not Change, CANCEL to stop import", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                                    If CommonM.retB = 2 Then
                                        pOutReason = CommonM.Msg
                                        GoTo L2
                                    End If
                                    If CommonM.retB = 6 Then aTransImporterM.TheDlm = vbTab
                                End If
                            End If
                        End If
                    End If
                    ' Index 0 occurs only in read-all mode, since streaming starts the loop at 1.
                    If aTransImporterM.RecsPtr = 0 Then
                        CommonM.ParseCSV(S, aTransImporterM.HdrRowFlds, aTransImporterM.TheDlm, True, 90, True, 1, 0)
                    End If
                    ' Chks(19) selects fixed-position mapping into nxtFlds instead of delimited
                    ' parsing.
                    If Chks(19).Checked = True Then
                        If frmCells.MapFixedPosToCols(S, CommonM.nxtFlds, True, -100, 1, -4) = False Then i = i
                    Else
                        CommonM.ParseCSV(S, CommonM.nxtFlds, aTransImporterM.TheDlm, True, 90, True, 1, 0)
                    End If
                    ' InCnt counts every line read here, including the header and the lines before
                    ' the start row, and Row mirrors it.
                    CommonM.InCnt += 1
                    ExcelStuffM.Row = CommonM.InCnt
                    CommonM.InCntWorkingOn = CommonM.InCntWorkingOn
                    ' The header line is kept raw in HdrRow and copied into HdrFlds, with an
                    ' upper-cased clone in hdrUCFlds. HdrRowFlds is overwritten with the same
                    ' fields, replacing the earlier ParseCSV result, so under fixed-position
                    ' mapping the header follows that mapping.
                    If aTransImporterM.RecsPtr = 0 Then
                        HdrRow = S
                        CommonM.HdrFlds = CommonM.VB6CopyArray(CommonM.nxtFlds)
                        CommonM.hdrUCFlds = CType(CommonM.HdrFlds.Clone, String())
                        For i = 0 To CommonM.hdrUCFlds.Count - 1
                            CommonM.hdrUCFlds(i) = UCase$(CommonM.hdrUCFlds(i))
                        Next
                        aTransImporterM.HdrRowFlds = CommonM.VB6CopyArray(CommonM.nxtFlds)
                    End If
                Next
                OpenTheFile = True
            End If
        Catch ex As Exception
            ' The reason joins the error number, message, any inner message and the stack trace;
            ' OpenTheFile stays False after the prompt.
            pOutReason = "Open the file Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
            If ex.StackTrace IsNot Nothing Then pOutReason &= " " & ex.StackTrace.ToString()
            If CommonM.MyTesting = True Then Stop
            Call ErrorHandling.DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & CommonM.InCntWorkingOn & vbTab & aTransImporterM.TheName & vbTab & pOutReason,
                "Hit YES to continue, NO to terminate",
                MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        End Try
L2:
        ' Success, every abort jump and the Catch all end here, so this log always records the
        ' final result and reason.
        CommonM.fnDebug("Open the file exit " & OpenTheFile & " " & pOutReason, 5, False, True, True)
    End Function

End Class
