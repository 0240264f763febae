Option Strict Off
Option Explicit On

Imports QBOAPIV3DT
Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the input file row by row and hands each row to DoTimeTrackingTrans. Returns True when
    ''' the rows run out or time tracking is not selected, and False on stop, cancel or error, with
    ''' the reason in pOutReason.
    ''' </summary>
    Public Function DoTimeTrackingStuff(Optional ByRef pOutReason As String = "") As Boolean

        Dim i As Integer
        Dim sCel As String
        Dim iCol As Integer
        Dim bRet As Boolean
        Dim j As Integer
		Dim sShtORFileName As String
        Dim cnt As Integer
        Dim b1 As String

        CommonM.fnDebug("Do Time Tracking Stuff Entered ", 5, False, True, True)

		CommonM.DoingXLS = False
		aTransImporterM.ThisTransRet = Nothing

		Try
			System.Windows.Forms.Application.DoEvents()
			' The stop request is cleared as it is consumed, so the next run starts unstopped.
			If aTransImporterM.bStop Then
				aTransImporterM.bStop = False
				CommonM.retB = MsgBoxResult.Cancel
                lblMsg.Text = "User Stopped"
				Exit Try
			End If

			' With time tracking not selected, the call succeeds without reading anything.
			If Not aTransImporterM.FormInternal.optTempTimeTracking.Checked Then
                'ok be done
                bRet = True
                Exit Try
            End If
            ' With consolidated input off and thisPV of 7 or more, the whole import is one call
            ' using the current Flds. Success jumps straight to WXEXIT and the row loop never
            ' runs.
            If Not (chkConsolidatedInputNO.Checked) And CommonM.thisPV >= 7 Then
                sCel = Join(CommonM.Flds, vbTab)
                If Not DoTimeTrackingTrans(pOutReason) Then
                    'i think this is just done - not really a bad thing to do
                    j = j
                    Exit Try
                End If
                If CommonM.retB = vbNo Then
                    Exit Try
                End If
                GoTo WXEXIT
            End If

            'baseimporter stuff
            'this is moot now if conso not allowed
            'check if your importer has a posibility that this is not all on one row, i.e. multiple rows making one transaction/record.  If not, change to TRUE and initialize CommonM.Flds() if necessary.
            TrnsAdd = Nothing
            aTransImporterM.iLineCntThisOrder = 0
            CustomerNm = ""
            aTransImporterM.TaxItemPresentBol = False

            bEOF = False
            aTransImporterM.bDoHdr = True
            CommonM.bSkipLine = False
            CommonM.bSkipOrder = False
            bHdrDoneButNeedsCust = False
            CommonM.WhereAT = "DTT - init"

            lblMsg.Text = "Reading rows " & Me.filInput.Text
            CommonM.InCnt = 0
            CommonM.InCntWorkingOn = CommonM.InCnt
			RowStart = GetRowFromFldOrCell(txtRowStart.Text, Nothing, "")

			aTransImporterM.TheDlm = vbTab
			If CommonM.FExt = "csv" Then
				aTransImporterM.TheDlm = ","
			End If
			If (aTransImporterM.FormInternal.chkReadXLS.Checked OrElse InStr(CommonM.FExt, "xls") > 0 OrElse CommonM.FExt = "xml") Or (CommonM.FExt = "csv" AndAlso aTransImporterM.FormSettingsBase.chkUseExcelForCSV.Checked) Then
                CommonM.fnDebug("Do Time Tracking Stuff doing xls " & aTransImporterM.InputFFn, 5, False, True, True)

				CommonM.DoingXLS = True
                'open an excel worksheet if selected
                'don't read in the whole file just yet, let's try to stream thru it, saves memory, esp w 64 bit

                If Not openSS(aTransImporterM.InputFFn, WB, WS, cboSheet.Text, False, "I", Nothing, "") Then Exit Try

                RowStart = GetRowFromFldOrCell(txtRowStart.Text, Nothing, "")

                If WS Is Nothing Then Exit Try
                'don't read in the whole file just yet, let's try to stream thru it
                UsedRowsInt = WS.UsedRange.Rows.Count + RowStart
                UsedColsSht = WS.UsedRange.Columns.Count
                sCel = WS.UsedRange.Address
                b1 = Mid(Replace(sCel, "$", ""), 1, 1)
                ' This turns the used-range column count into the index of its last column. For
                ' "$C$3:$H$40", 6 columns + C(3) - 1 = 8, which is column H.
                UsedColsSht = UsedColsSht + Col2IntANew(b1, Nothing, "", "") - 1
                If UsedColsSht > UBound(ColNames) Then UsedColsSht = UBound(ColNames)

                CommonM.WhereAT = "DTT -  cbo count=" & cboCol.Count
                For Each CommonM.CBO In cboCol
                    iCol = GetIndex(CommonM.CBO)
                    CommonM.WhereAT = "Do Ignore 340"
                    CommonM.Ern = 0
                    sCel = cboCol(iCol).Text
                    CommonM.WhereAT = "After Ignore"
                    ' Only entries of one or two characters are treated as column letters. Entries
                    ' starting with a quote hold literal data and are not range-checked.
                    If sCel <> "" And Len(sCel) < 3 Then
                        If Not sCel.StartsWith("""") Then
                            'don't want to call col2int for data in column 
                            If Col2Int(cboCol(iCol).Text, Nothing, "", -9, "", 0, "") > UsedColsSht Then
                                CommonM.Msg = "At least one column appears to be beyond the data range Col=" & cboCol(iCol).Text & vbNewLine & "This can occur if you start your data in a column after column A"
                                lblMsg.Text = Replace(CommonM.Msg, vbNewLine, " ")
                                DoErrorsNoReturnCancel(CommonM.Msg, "ERROR" & vbTab & vbTab & CommonM.Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, Nothing)
                                ' Cancel ends the import and shows tab page 2 with its menu entry
                                ' checked.
                                If CommonM.retB = vbCancel Then
                                    SSTab1.TabPages.Item(2).Visible = True
                                    mnuViews.Item(2).Checked = True
                                    SSTab1.SelectedIndex = 2
                                    Exit Try
                                End If
                            End If
                        End If
                    End If
                Next

                CommonM.WhereAT = "DTT -  after for"
            Else
				'do it now.. attempt streaming
				RowHeader = CShort(ValDecSymFun(txtRowHeader.Text, ""))
                CommonM.fnDebug("Do Time Tracking Stuff doing txt " & aTransImporterM.InputFFn, 5, False, True, True)

				aTransImporterM.InputTextStream = CommonM.SysFileObj.GetFile(aTransImporterM.InputFFn).OpenAsTextStream(Scripting.IOMode.ForReading, Scripting.Tristate.TristateFalse)
				UsedRowsInt = 999999
                UsedColsSht = UBound(ColNames)
                CommonM.WhereAT = "DTT -  after open file " & aTransImporterM.InputFFn & ", usedrows=" & UsedRowsInt
                'rowstart is based on physical rows (top=1)
                'row is too for XLS / FileObj, but row on feedAid is start at first record returned
                For i = 1 To RowStart
                    sCel = aTransImporterM.InputTextStream.ReadLine()
                    ' Drops the byte order mark, which the ANSI text mode leaves glued to the
                    ' first field.
                    If sCel <> "" AndAlso (sCel.StartsWith("ï»¿")) Then sCel = Mid(sCel, "ï»¿".Length + 1)

                    If RowHeader <= 0 Then
                    Else
                        If i = RowHeader Then
                            'noop
                        End If
                    End If
                    'UPGRADE_WARNING: Couldn't resolve default property of object CommonM.ParseCSV(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    CommonM.ParseCSV(sCel, CommonM.nxtFlds, aTransImporterM.TheDlm, True, 90, True, 1, cnt)
                    CommonM.InCnt = CommonM.InCnt + 1
                    Row = CommonM.InCnt
                    CommonM.InCntWorkingOn = CommonM.InCnt - 1
                    ' The column count follows the field count of the last line read, capped like
                    ' the spreadsheet path.
                    UsedColsSht = cnt
                    If UsedColsSht > UBound(ColNames) Then UsedColsSht = UBound(ColNames)
                    'firsts row should just be a header row.
                    'no wait, if file is missing header row, then we need the row to put in data and it won't be here!!!
                    If RowHeader > 0 AndAlso i = RowHeader Then
                        CommonM.HdrFlds = CommonM.nxtFlds.Clone
                        CommonM.hdrUCFlds = CommonM.HdrFlds.Clone
                        For iCol = 0 To CommonM.hdrUCFlds.Length - 1
                            CommonM.hdrUCFlds(iCol) = UCase(CommonM.hdrUCFlds(iCol))
                        Next
                    End If
                Next
            End If

			CommonM.WhereAT = "DTT -  doing rows " & aTransImporterM.InputFFn & ", usedrows=" & UsedRowsInt

            ' Counts consecutive blank rows; reset once a row has data.
            bRows = 0
            ' Read again here because the spreadsheet path did not set it.
            RowHeader = CShort(ValDecSymFun(txtRowHeader.Text, ""))
            For Row = RowStart To UsedRowsInt
                'rowstart assumes top row is 1
                'real row is row 
                'was hitting exactly 10 recs when using rowstart = 15
                If CommonM.thisPV = 1 Or CommonM.thisPV = 2 Then
                    ' Only thisPV 1 or 2 is limited, and a limit of 0 means none. Blank and hidden
                    ' rows count too. With a limit of 10 and RowStart 15, the loop stops once Row
                    ' passes 25.
                    If (Row - RowStart) > CommonM.pvTrialMaxAR(1) And CommonM.pvTrialMaxAR(1) > 0 Then
                        MsgBox("Max Free/Trial rows reached. If purchased please Activate from the Help menu  ")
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
                sCel = CStr(cboCol(4).Text) & CommonM.InCntWorkingOn
                If aTransImporterM.bStop Then
                    aTransImporterM.bStop = False
                    CommonM.retB = MsgBoxResult.Cancel
                    Exit Try
                End If

                aTransImporterM.DynaNotDoneThisRow = False
                aTransImporterM.DynaSwitchSignBol = False

                If aTransImporterM.FormInternal.chkReadXLS.Checked Or CommonM.DoingXLS Or InStr(CommonM.FExt, "xls") > 0 Or (CommonM.FExt = "csv" And aTransImporterM.FormSettingsBase.chkUseExcelForCSV.Checked) Then   'open in XLAPI
                    If UsedColsSht > UBound(ColNames) Then UsedColsSht = UBound(ColNames)
                    sCel = "A" & CStr(Row) & ":" & ColNames(UsedColsSht) & CStr(Row + 1)
                    'UPGRADE_WARNING: Couldn't resolve default property of object CommonM.War. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    War = WS.Range(sCel).Value
                    ReDim Flds(UBound(War, 2))
                    CommonM.iFlds = UBound(Flds)
                    ' War is a 1-based two-dimensional array. Its row 1 fills Flds and its row 2
                    ' fills nxtFlds. Index 0 of both stays empty.
                    For iCol = 1 To CommonM.iFlds
                        'UPGRADE_WARNING: Couldn't resolve default property of object CommonM.Flds(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        Flds(iCol) = Trim(War(1, iCol))
                        If ExcelFixPC(Flds(iCol), b1, iCol, "") Then Flds(iCol) = b1
                    Next iCol
                    ReDim CommonM.nxtFlds(UBound(War, 2))
                    For iCol = 1 To UBound(CommonM.nxtFlds)
                        CommonM.WhereAT = "Excel Open Where"
                        'UPGRADE_WARNING: Couldn't resolve default property of object CommonM.nxtFlds(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        CommonM.nxtFlds(iCol) = Trim(War(2, iCol))
                        CommonM.WhereAT = "After Excel Open Where"
                        If ExcelFixPC(CommonM.nxtFlds(iCol), b1, iCol, "") Then CommonM.nxtFlds(iCol) = b1
                    Next iCol
                    ' On the spreadsheet path the record number is the physical sheet row.
                    InCnt = Row
                    InCntWorkingOn = CommonM.InCnt
                    sCel = Join(Flds, vbTab)
                    CommonM.WhereAT = "DTT -  xls rows " & CommonM.InCntWorkingOn & "  / Sales Stuff"
                Else
                    ' The text path reads one line ahead. Flds takes the line buffered on the
                    ' previous pass (or the last line of the skip loop) and nxtFlds is then
                    ' refilled, so DoTimeTrackingTrans always has the next row in nxtFlds.
                    CommonM.Flds = VB6CopyArray(CommonM.nxtFlds)
                    ' The first end-of-stream still processes the last buffered line, with nxtFlds
                    ' emptied at the same size. Only the second end-of-stream leaves the loop.
                    If aTransImporterM.InputTextStream.AtEndOfStream Then
                        If bEOF Then
                            Exit For
                        Else
                            bEOF = True
                            ReDim CommonM.nxtFlds(UBound(CommonM.Flds))
                        End If
                    Else
                        sCel = aTransImporterM.InputTextStream.ReadLine()
                        If sCel <> "" AndAlso (sCel.StartsWith("ï»¿")) Then sCel = Mid(sCel, "ï»¿".Length + 1)
                        If sCel <> "" Then
                            If CommonM.FExt = "csv" Then
                                ' This applies to a csv line that has tabs but no commas, while
                                ' the delimiter is still a comma. Yes switches to tabs for the
                                ' rest of the file. No keeps commas and asks again on the next
                                ' such line.
                                If InStr(sCel, vbTab) > 0 Then
                                    If InStr(sCel, ",") = 0 Then
                                        If aTransImporterM.TheDlm = "," Then
                                            CommonM.Msg = "Time Tracking file - csv file does not have commas but does have tabs, change to using tabs for delimiter "
                                            DoErrorsNoReturnCancelStop(CommonM.Msg, "WARNING" & vbTab & CommonM.Msg, "", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                                            If CommonM.retB = MsgBoxResult.Cancel Then
                                                pOutReason = CommonM.Msg
                                                Exit Try
                                            End If
                                            If CommonM.retB = MsgBoxResult.Yes Then
                                                aTransImporterM.TheDlm = vbTab
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If

                        'UPGRADE_WARNING: Couldn't resolve default property of object CommonM.ParseCSV(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        CommonM.ParseCSV(sCel, CommonM.nxtFlds, aTransImporterM.TheDlm, True, 90, True, 1, 0)
                        CommonM.InCnt = CommonM.InCnt + 1
                        Row = CommonM.InCnt
                        InCntWorkingOn = CommonM.InCnt - 1
                        sCel = Join(CommonM.Flds, vbTab)
                        CommonM.WhereAT = "DTT -  txt rows " & CommonM.InCntWorkingOn
                    End If
                    sCel = Join(CommonM.Flds, vbTab)
                End If

                If CommonM.DoingXLS Then
                    ' Hidden rows can only be detected on the spreadsheet path. The skip needs
                    ' option item 10, or checkbox 16 with thisPV of 5 or more.
                    If (lstOptSettings.GetItemChecked(10)) OrElse (Chks.Item(16).Checked AndAlso CommonM.thisPV >= 5) Then
                        CommonM.B = WS.Rows(Row).Hidden
                        If CommonM.B Then GoTo NextRow0
                    End If
                End If

                If Len(sCel) < 5 OrElse Strings.Left(sCel, 5) = New String(CChar(vbTab), 5) Then

                    bRows = bRows + 1
                    ' Up to txtMaxBlankRows consecutive blanks are skipped and the next one ends
                    ' the import. With a limit of 3, the 4th blank row in a row stops it.
                    If bRows <= CDbl(txtMaxBlankRows.Text) Then GoTo NextRow0
                    lblMsg.Text = "Max blank rows reached TT"
                    CommonM.fnDebug("DIS, " & Me.lblMsg.Text, 5, False, True, True)
                    Exit For
                End If

                bRows = 0 'reset if we got something to process

                'let's do that here, we have saved their header row at the iport line with some non-blank data
                If RowHeader > 0 Then
                    'there is a header row in fle
                    If Row = RowHeader Then
                        If CommonM.HdrFlds IsNot Nothing Then
                            'UPGRADE_WARNING: Couldn't resolve default property of object CommonM.HdrFlds.Count(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            If CommonM.HdrFlds.Count > 0 Then
                                If CommonM.hdrUCFlds Is Nothing Then    'missing check - object reference
                                    'UPGRADE_WARNING: Couldn't resolve default property of object CommonM.HdrFlds. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                    CommonM.hdrUCFlds = CommonM.HdrFlds.Clone
                                    For iCol = 0 To CommonM.hdrUCFlds.Length - 1
                                        CommonM.hdrUCFlds(iCol) = UCase(CommonM.hdrUCFlds(iCol))
                                    Next
                                End If
                            End If
                        End If
                    End If
                End If

				sShtORFileName = ""

				' Only a Cancel (2) left in retB ends the import. Any other False result moves on
				' to the next row.
				If Not DoTimeTrackingTrans(sShtORFileName) Then
					If CommonM.retB = 2 Then
                        Exit Try
                    End If
                End If

                If aTransImporterM.FormMain.chkStepThru.Checked Then
                    '21.37
                    'UPGRADE_WARNING: Couldn't resolve default property of object j. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    j = j
                    ' Yes keeps stepping. Cancel (2) only sets bStop, so the import ends at the
                    ' top of the next row with the resume number one before this record. If this
                    ' was the last row, the result is still True. No (7) turns stepping off and
                    ' ends now with False.
                    CommonM.retB = MessageBox.Show(aTransImporterM.FormMain, "Transaction Stepping.  Continue Stepping?  Last Record$=" & CommonM.InCntWorkingOn & " Cancel To Terminate import ", "TransImporterQO", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    If CommonM.retB = 2 Then
                        aTransImporterM.FormMain.lblMsg.Text = "Canceled - from Stepping "
                        aTransImporterM.FormMain.txtResumeRecNo.Text = CommonM.InCntWorkingOn - 1 'WAS pvtmpCancelShowIneNumber
                        aTransImporterM.bStop = True
                        bRet = False
                        'currently all this does is exit out of the feeder (and anyt trans adder even if it's not making all the trans (but probably is)
                    End If
                    If CommonM.retB = 7 Then
                        aTransImporterM.FormMain.chkStepThru.Checked = False
                        aTransImporterM.bStop = True
                        bRet = False
                        pOutReason = "Stepping Stop"
                        Exit Try
                    End If
                End If
NextRow0:
            Next Row
WXEXIT:
			' Reached when the loop ends, on Exit For (trial limit, blank rows, end of file) and
			' from the consolidated shortcut. Every Exit Try skips it, so those paths return
			' False.
			bRet = True
		Catch ex As Exception
			' The reason carries any inner exception message and is reported as CRITICAL with the
			' current record number. The function then returns False.
			CommonM.Ern = Err.Number
			CommonM.Erd = ex.Message
			pOutReason = "Do Time Tracking Stuff Err=" & Err.Number & " " & ex.Message
			If ex.InnerException IsNot Nothing Then pOutReason = pOutReason & " " & ex.InnerException.Message
			Dim st As String = Microsoft.VisualBasic.Right(ex.StackTrace, 20)
			If CommonM.MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & CommonM.InCntWorkingOn & vbTab & aTransImporterM.TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        End Try

        CommonM.fnDebug("Do Time Tracking Stuff Exit " & bRet & " " & pOutReason, 5, False, True, True)
        Return bRet
    End Function

End Class
