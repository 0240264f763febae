' Builds a preview grid for the file selected on the main form. For each column-mapping combo it
' shows the combo's label, the value from the row before the start row, the value from the start
' row and the combo text. Form load and Refresh both call DoPreview2, which clears the grid and
' calls DoPreview2GetFileAndDisp. That routine reads either delimited text lines or an Excel range
' into shared arrays (PrevFlds, Flds, War, HdrFlds) and then calls DoPreview2OrderByCboCol to
' write the rows. On its normal and error paths DoPreview2 then drops workbook references, calls
' closeSS and clears DoingXLS, so the next preview re-decides how to open the file.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Friend Class frmPreview
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Held at class level so DoPreview2 can pass them ByRef to the reader and close the workbook
    ''' during its own cleanup.
    ''' </summary>
    Dim BM As Excel.Workbook
    Dim BN As Excel.Worksheet
    Const grpColColEn As Short = 3
    Const grpColIndexEn As Short = 4

    ''' <summary>
    ''' Rebuilds the preview under a wait cursor; the outcome is carried in sMsg and the return
    ''' value rather than shown here.
    ''' </summary>
    Private Sub cmdRefresh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRefresh.Click

        Dim sMsg, ProcName As String
        ProcName = ""
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        If DoPreview2(, sMsg) = False Then
            L = L
        Else
            L = L
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Closing the preview hands control back by making the main form visible and focused again.
    ''' </summary>
    Private Sub cmdReturn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReturn.Click
        Me.Close()
        aTransImporterM.FormMain.Visible = True
        aTransImporterM.FormMain.Focus()
    End Sub

    Private Sub frmPreview_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        Dim sMsg, ProcName As String
        ProcName = ""
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Me.Text = Me.Text & " TransImporterQO Bld " & AppVer
        Me.lblCopyRight.Text = My.Application.Info.Copyright
        SetPVEnables(Me, "for testing", True, False, False, "internal use", ToolTip1)
        If DoPreview2(, sMsg) = False Then
            L = L
        Else
            L = L
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Returns True only when DoPreview2GetFileAndDisp reports success; otherwise pOutReason
    ''' carries the callee's reason or this routine's error message.
    ''' </summary>
    Public Function DoPreview2(Optional ByRef pFlds As String() = Nothing, Optional ByRef pOutReason As String = "") As Boolean
        Dim cnt As Integer
        Dim VisCnt, NotVisCnt, TotCnt, RowStartLess1, BlankCnt, NotBlankCnt, ErrCnt, RowStart As Short
        Dim sr, si As Integer
        Dim VisCol As Integer = 0

        pOutReason = ""
        On Error GoTo EndSub
        ' Column 0 holds the field labels written by DoPreview2OrderByCboCol, shaded so they stand
        ' apart from the data columns.
        grdPreview2.Columns(0).DefaultCellStyle.BackColor = Color.Beige

        fnDebug("Do Preview 2 Entered", 5, False, True, True)
        lblMsg.Text = ""
        grdPreview2.Rows.Clear()
        If MyTesting = True Then
        End If

        sr = 0
        si = 0
        si = si + 1 'HdrFld
        si = si + 1 'PrvFld
        si = si + 1 'TrnsFld
        ' sAR is resized here but is replaced by Split when the callee builds the file extension.
        ReDim sAR(3)

        sr = 0

        ' Attempt to open input file and read first record

        If Not DoPreview2GetFileAndDisp(VisCnt, NotVisCnt, BN, BM, si, sr, RowStartLess1, TotCnt, VisCol, BlankCnt, NotBlankCnt, ErrCnt, RowStart, "ExcelXX", True, pOutReason) Then
        Else
            cnt = cnt
            ' Switching to Resume Next after success keeps a failure during cleanup from jumping
            ' back into the error handler.
            On Error Resume Next
            sr = 0
            DoPreview2 = True
        End If

' Reached both by falling through after the read and by Resume EndSubLast from the handler, so
' cleanup runs on either outcome.
EndSubLast:
        fnDebug("Do Preview Exit " & CStr(DoPreview2) & " " & CStr(DoPreview2), 5, False, True, True)

        On Error Resume Next
        If Not BN Is Nothing Then
            BN = Nothing
        End If
        If Not BM Is Nothing Then
            BM.Close()
            BM = Nothing
        End If
        ' DoingXLS must be cleared here: the reader only ever sets it True, and its Excel test
        ' includes DoingXLS itself, so without this reset every later preview would keep using
        ' Excel.
        closeSS()
        DoingXLS = False
        Exit Function

EndSub:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Do Preview 2 Err=" & CStr(Ern) & " " & Erd & ", apx rec#=" & CStr(InCntWorkingOn)
        ' In testing mode L starts at 0 and execution halts; the value left in L then picks the
        ' outcome: 0 retries the failing line, 1 skips it, 2 returns False, 3 exits.
        If MyTesting Then
            L = 0
            Stop
            If L = 0 Then
                Resume
            End If
            If L = 1 Then
                Resume Next
            End If
            If L = 2 Then
                Return False
            End If
            If L = 3 Then
                Exit Function
            End If
        End If
        ' Error 13 is a VB type mismatch. When it occurs while WhereAT still says "ExcelXX" (a
        ' cell read is in progress), the message gains a hint about sheet formulas. Error 62
        ' (input past end of file) is skipped with Resume Next and not reported.
        If Ern = 13 AndAlso WhereAT = "ExcelXX" Then
            Msg = "There may be an error in the spreadsheet formulas" & vbCrLf & vbCrLf & Msg
        ElseIf Ern = 62 AndAlso InStr(Erd, "Input past") > 0 Then
            Resume Next
        End If
        pOutReason = Msg
        ' After the user is told of the error, control resumes at the cleanup label so the
        ' workbook and DoingXLS are still reset.
        ErrorHandling.DoErrorsNoReturn(Msg, "ERROR" & vbTab & CStr(InCntWorkingOn) & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        If MyTesting Then
            Stop
        End If
        If MyTesting Then
            Stop
        End If
        Resume EndSubLast

    End Function
    ''' <summary>
    ''' For each file selected in filInput, builds its full path and chooses text or Excel reading.
    ''' It loads the header-row and start-row values, then fills the grid unless pDoDisp is False.
    ''' The success flag is returned boxed as Object.
    ''' </summary>
    Private Function DoPreview2GetFileAndDisp(ByRef VisCnt As Integer, ByRef NotVisCnt As Integer, ByRef MyWS As Excel.Worksheet, ByRef MyWb As Excel.Workbook, ByRef C As Integer, _
                                                    ByRef R As Integer, ByRef myRowStartLess1 As Integer, _
                                                ByRef TotCnt As Integer, ByRef myColNo As Integer, ByRef BlankCnt As Integer, ByRef NotBlankCnt As Integer, ByRef ErrCnt As Integer, ByRef MyRowStart As Integer, _
                                               Optional ByVal ExcelXX As String = "ExcelXX", Optional ByVal pDoDisp As Boolean = True _
                        , Optional ByRef pOutReason As String = "") As Object

        Dim nIN, I, TmpSIC As Integer
        Dim DoneOK As Boolean
        Dim FF As Integer
        Dim s, tstr As String
        Dim delim As String
        Dim LTSIC As Integer
        Dim zzHeaderCols As Integer

        DoneOK = False

        s = ""
        tstr = ""
        pOutReason = ""
        ' Negative sentinel so the close at EndSub runs only when FreeFile actually opened a text
        ' file.
        FF = -3

        Try
            ' Val yields 0 for blank or non-numeric text, which is raised to 1. Example: "5" gives
            ' MyRowStart 5 and myRowStartLess1 4; "1" gives 1 for both, because the header row is
            ' also clamped to 1.
            MyRowStart = Val(aTransImporterM.FormMain.txtRowStart.Text)
            If MyRowStart < 1 Then
                MyRowStart = 1
            End If

            myRowStartLess1 = MyRowStart - 1 'back off a row that start row's header
            If myRowStartLess1 < 1 Then
                myRowStartLess1 = 1
            End If

            For I = 0 To aTransImporterM.FormMain.filInput.Items.Count - 1 '0 thru files selected
                If aTransImporterM.FormMain.filInput.GetSelected(I) = True Then
                    s = aTransImporterM.FormMain.filInput.Path
                    If VB.Right(s, 1) <> "\" Then
                        s = s & "\"
                    End If
                    s = s & aTransImporterM.FormMain.filInput.FileName

                    ' The extension is the text after the last dot, lowercased; a path with no dot
                    ' leaves FExt at whatever it held before.
                    sAR = Split(s, ".")
                    sarCnt = UBound(sAR)
                    If sarCnt > 0 Then
                        FExt = sAR(sarCnt).ToLower()
                    End If
                    ' Excel is used when forced by chkReadXLS, already chosen earlier, or the
                    ' extension contains "xls" or is "xml". It is also used for "csv" when the
                    ' settings form asks for Excel.
                    If aTransImporterM.FormInternal.chkReadXLS.Checked = True OrElse DoingXLS = True OrElse InStr(FExt, "xls") > 0 OrElse FExt = "xml" _
            OrElse ((FExt = "csv" AndAlso (frmSettingsBase.chkUseExcelForCSV.Checked = True))) Then
                        DoingXLS = True
                    End If

                    If DoingXLS = False Then
                        FF = FreeFile()
                        Microsoft.VisualBasic.FileSystem.FileOpen(FF, s, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)

                        delim = vbTab
                        If FExt = "csv" Then
                            delim = ","
                        End If
                        ' Reading myRowStartLess1 lines leaves s holding the header line, which is
                        ' parsed into PrevFlds. Since myRowStartLess1 is clamped to at least 1,
                        ' this branch is the one taken.
                        If myRowStartLess1 > 0 Then 'go to start row
                            For LTSIC = 1 To myRowStartLess1
                                s = LineInput(FF)
                            Next

                            ParseCSV(s, PrevFlds, delim, True, 90, True, 1, TmpSIC)
                        Else
                            LTSIC = 1 'first two lines would be the same anyway.
                        End If
                        HdrFlds = VB6CopyArray(PrevFlds)
                        hdrUCFlds = VB6CopyArray(HdrFlds)

                        For nIN = 0 To hdrUCFlds.Count - 1
                            hdrUCFlds(nIN) = UCase(hdrUCFlds(nIN))

                        Next

                        For LTSIC = LTSIC To MyRowStart
                            s = LineInput(FF) ' at Start Row
                        Next

                        ParseCSV(s, Flds, delim, True, 90, True, 1, TmpSIC)

                        If FF > 0 Then
                            FileClose(FF)
                        End If

                        ' The text values are laid out like an Excel Range.Value result: row 1
                        ' holds header values and row 2 holds start-row values. The display code
                        ' can then read War(1,x) and War(2,x) for either source.
                        ReDim War(2, TmpSIC)
                        For LTSIC = 0 To TmpSIC
                            War(1, LTSIC) = PrevFlds(LTSIC)
                        Next
                        For LTSIC = 0 To TmpSIC
                            War(2, LTSIC) = Flds(LTSIC)
                        Next

                        DoneOK = True
                    Else 'doing XLS
                        lblMsg.Text = "Opening File " & s & " with Excel"
                        lblMsg.Refresh()

                        ' Opens the workbook through openSS on the sheet named in cboSheet unless
                        ' a sheet is already open. In that case the global WS and its parent
                        ' workbook are reused.
                        If MyWS Is Nothing OrElse ssOpened = False OrElse ExcelAppObj Is Nothing Then
                            DoneOK = openSS(s, MyWb, MyWS, aTransImporterM.FormMain.cboSheet.Text, False, "O", Nothing, "")
                        Else
                            LTSIC = LTSIC
                            MyWS = WS
                            MyWb = WS.Parent
                            DoneOK = True
                        End If

                        If MyWS Is Nothing Then
                            lblMsg.Text = "Worksheet is nothing "
                            GoTo EndSub
                        End If

                        ' The used column count is capped at ColNames.Length - 1 so
                        ' ColNames(zzHeaderCols) stays a valid index when building range
                        ' addresses.
                        zzHeaderCols = MyWS.UsedRange.Columns.Count

                        If zzHeaderCols >= ColNames.Length Then
                            lblMsg.Text = "Do Preview 2 Used Range=" & CStr(zzHeaderCols) & " > Column supported Col#=" & CStr(ColNames.Count) & " Something incorrect in that sheet"
                            fnDebug(lblMsg.Text, 5, False, True, True)
                            zzHeaderCols = ColNames.Length - 1
                        End If


                        If aTransImporterM.FormMain.txtRowHeader.Text = "" Then
                            aTransImporterM.FormMain.txtRowHeader.Text = "1"
                        End If

                        ' The range runs from column A on the header row to the last used column
                        ' on the start row. Example: header 1, start 5 gives "A1:" & ColNames(n) &
                        ' "5". Range.Value returns a 1-based two-dimensional array.
                        tstr = "A" & aTransImporterM.FormMain.txtRowHeader.Text & ":" & ColNames(zzHeaderCols) & MyRowStart

                        War = MyWS.Range(tstr).Value

                        ' TrnsFlds is grown when too small for the column count, and is copied
                        ' from index 1 upward.
                        If TrnsFlds Is Nothing OrElse TrnsFlds.Length <= War.GetLength(1) Then
                            ReDim TrnsFlds(War.getlength(1))
                        End If

                        For LTSIC = 1 To War.getlength(1)
                            TrnsFlds(LTSIC) = War(1, LTSIC)
                        Next

                        HdrFlds = VB6CopyArray(TrnsFlds)
                        hdrUCFlds = VB6CopyArray(HdrFlds)

                        For nIN = 0 To hdrUCFlds.Count - 1
                            hdrUCFlds(nIN) = UCase(hdrUCFlds(nIN))

                        Next

                        ' A second read from the row before the start row. Flds receives the
                        ' trimmed values from the first row of that range, sized by the used
                        ' column count.
                        tstr = "A" & myRowStartLess1 & ":" & ColNames(zzHeaderCols) & MyRowStart

                        War = MyWS.Range(tstr).Value

                        iFlds = MyWS.UsedRange.Columns.Count
                        ReDim Flds(iFlds)
                        For LTSIC = 1 To War.GetLength(1)
                            Flds(LTSIC) = Trim(War(1, LTSIC))
                        Next
                    End If

                    If DoneOK = True Then

                        ' Pre-sizes the grid; DoPreview2OrderByCboCol adds further rows one at a
                        ' time when R reaches the row count.
                        grdPreview2.Rows.Add((iFlds + 4))

                        TotCnt = 0
                        ErrCnt = 0
                        VisCnt = 0
                        BlankCnt = 0
                        NotBlankCnt = 0

                        nIN = aTransImporterM.FormMain.cboCol.Count

                        ' Scans cboCol for a combo whose text equals each column name, leaving the
                        ' shared CBOIndex at that combo's index. A second identical pass runs only
                        ' when CBOIndex is negative.
                        For LTSIC = 1 To ColNames.Length - 1
                            s = ColNames(LTSIC)
                            For Each CBO In aTransImporterM.FormMain.cboCol 'setup Demanded index to DoPrev info
                                If CBO.Text = s Then 'same column name 
                                    LTSIC = LTSIC
                                    CBOIndex = GetIndex(CBO)
                                    Exit For
                                End If
                            Next
                            If CBOIndex < 0 Then
                                For Each CBO In aTransImporterM.FormMain.cboCol 'setup Demanded index to DoPrev info
                                    If CBO.Text = s Then 'same column name 
                                        LTSIC = LTSIC
                                        CBOIndex = GetIndex(CBO)
                                        Exit For
                                    End If
                                Next
                            End If
                        Next


                        ' Rows are written only when pDoDisp is True; a False result with retB
                        ' equal to 2 skips straight to the exit code.
                        If pDoDisp = True Then
                            If DoPreview2OrderByCboCol(TotCnt, R, C, ErrCnt, myColNo, VisCnt, NotVisCnt, MyWS, ExcelXX, myRowStartLess1, BlankCnt, NotBlankCnt, pOutReason) = False Then
                                If retB = 2 Then GoTo EndSub
                            End If
                        End If
                    End If
                End If
            Next

            ' Set after the loop, so the routine reports success even when no file in the list is
            ' selected.
            DoneOK = True
        Catch ex As Exception
            DoneOK = False
            ' The message combines Err.Number, the exception text and any inner exception text,
            ' and is both reported and returned through pOutReason.
            pOutReason = "DO previouw 2 Get File and Disp Err=" & CStr(Err.Number) & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If
            If MyTesting Then
                Stop
            End If
            ErrorHandling.DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & CStr(InCntWorkingOn) & vbTab & aTransImporterM.TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        End Try
' Reached by GoTo and by fall-through; closes the text file in case an early exit left it open.
EndSub:
        If FF > 0 Then
            FileClose(FF) 'in case left open

        End If
        fnDebug("DO previouw 2 Get File and Disp Exit " & CStr(DoneOK) & ", Reason=" & pOutReason, 5, False, True, True)
        Return DoneOK
    End Function

    ''' <summary>
    ''' Walks cboCol in control order. Each non-blank combo writes one grid row: label in column 0,
    ''' header-row value in column 1, start-row value in column 2, combo text in column 3. R
    ''' advances only for non-blank combos, so a blank combo's cleared label cell is overwritten by
    ''' the next mapping.
    ''' </summary>
    Private Function DoPreview2OrderByCboCol(ByRef TotCnt As Integer, ByRef R As Integer, ByRef C As Integer, ByRef ErrCnt As Integer, ByRef MyColNo As Integer, ByRef VisCnt As Integer, ByRef NotVisCnt As Integer, ByRef myWS As Excel.Worksheet, ByRef ExcelXX As String, ByRef myRowStartLess1 As Integer, ByRef BlankCnt As Integer, ByRef NotBlankCnt As Integer, Optional ByRef pOutReason As String = "") As Boolean
        Dim I, LabelIdx, I2 As Integer
        Dim mystr1 As String = ""
        Dim mystr2 As String = ""
        Dim fnret As String = ""
        Dim myrng As String
        Dim LErn As Integer
        Const ProcName As String = "Do Preview 2 Order By CBO Col"

        pOutReason = ""
        On Error GoTo EndSub
        Ern = 0
        For I = 0 To aTransImporterM.FormMain.cboCol.Count - 1 'now go thru for values in ctl Array right order
            CBO = aTransImporterM.FormMain.cboCol.Item(I)
            ' TotCnt and VisCnt count every combo, whether it maps a column or not.
            TotCnt = TotCnt + 1
            VisCnt = VisCnt + 1

            CBOIndex = GetIndex(CBO)
            If CBOIndex <> I Then
                I2 = I2
            End If
            C = 0
            If R = 11 Then
                I2 = I2
            End If
            If R >= grdPreview2.RowCount Then
                grdPreview2.Rows.Add(1)
            End If
            ' Indexes 7–16 get the label "Desc " plus CBOIndex - 7 + 1, so 7 gives "Desc 1" and 9
            ' gives "Desc 3"; indexes 109–114 use the same formula.
            If (CBOIndex >= 7 AndAlso CBOIndex <= 16) OrElse (CBOIndex >= 109 AndAlso CBOIndex <= 114) Then
                I2 = I2
                grdPreview2(C, R).Value = "Desc " & CStr(CShort(CBOIndex - 7) + 1)
                Ern = Err.Number
                Erd = Err.Description
                mystr1 = grdPreview2(C, R).Value
                I2 = I2
            ElseIf (CBOIndex >= 27 AndAlso CBOIndex <= 34) Then
                ' Indexes 27–34 take their label from lblCboCols eight positions lower, prefixed
                ' with "S"; example: 27 uses lblCboCols(19).
                LabelIdx = CShort(CBOIndex - 8)

                grdPreview2(C, R).Value = "S" & aTransImporterM.FormMain.lblCboCols(LabelIdx).Text
                Ern = Err.Number
                Erd = Err.Description
                mystr1 = grdPreview2(C, R).Value
                mystr2 = aTransImporterM.FormMain.cboCol(LabelIdx).Name
                myrng = aTransImporterM.FormMain.lblCboCols(CBOIndex).Name

                I2 = I2
            Else
                ' Resume Next around the label lookup makes a missing label set Ern instead of
                ' jumping to the handler. The check below then counts the combo as an error and
                ' blanks its cell.
                On Error Resume Next
                grdPreview2(C, R).Value = aTransImporterM.FormMain.lblCboCols(CBOIndex).Text 'get label

                Ern = Err.Number
                Erd = Err.Description
                On Error GoTo EndSub
                mystr1 = grdPreview2(C, R).Value

                If mystr1 = "Site Location" Then
                    I2 = I2
                End If

                mystr2 = aTransImporterM.FormMain.cboCol(CBOIndex).Name
                If CBOIndex < aTransImporterM.FormMain.lblCboCols.Count Then
                    myrng = aTransImporterM.FormMain.lblCboCols(CBOIndex).Name
                End If

                I2 = I2
            End If


            If Ern <> 0 Then
                ErrCnt = ErrCnt + 1
                grdPreview2(C, R).Value = ""
                If Ern <> 340 Then
                    I2 = I2
                End If
            ElseIf CBO.Text <> "" Then
                NotBlankCnt = NotBlankCnt + 1

                ' Text not starting with "|", a double quote or "<" is treated as a column
                ' reference. The range covers the header row and the row below, e.g. "C" with
                ' myRowStartLess1 4 gives "C4:C5". If Col2Int cannot convert it, the column number
                ' comes from GetIfThereEither and the range is rebuilt from ColNames.
                If Not (CBO.Text.StartsWith("|") OrElse CBO.Text.StartsWith(Chr(34)) OrElse CBO.Text.StartsWith("<")) Then
                    mystr2 = CBO.Text & myRowStartLess1 & ":" & CBO.Text & CStr(myRowStartLess1 + 1) 'take Title row in so can index into Col list by name easily

                    WhereAT = ExcelXX
                    MyColNo = Col2Int(CBO.Text, Nothing, "", -9, "", 0, "")
                    If MyColNo < 1 Then
                        I2 = GetCTLIndex(CBO)
                        GetIfThereEither(fnret, I2, False, Nothing, Nothing, False, B3, "", 0, True, MyColNo, "", "")
                        mystr2 = ColNames(MyColNo) & myRowStartLess1 & ":" & ColNames(MyColNo) & CStr(myRowStartLess1 + 1)
                    End If


                    ' For Excel the two-cell range is read into War. For text, the same two slots
                    ' are filled from PrevFlds and Flds at the resolved column number.
                    If DoingXLS = True Then
                        War = myWS.Range(mystr2).Value

                    Else
                        War(1, 1) = PrevFlds(MyColNo)
                        War(2, 1) = Flds(MyColNo)
                    End If
                Else
                    ' Prefixed entries are resolved through GetIfThereEither. The value looked up
                    ' with PrevFlds goes to row 1 (header column) and the other to row 2.
                    I2 = GetCTLIndex(CBO)

                    GetIfThereEither(mystr1, I2, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")  'store it (B7 syntax)
                    GetIfThereEither(mystr2, I2, False, Nothing, PrevFlds, False, False, "", 0, True, -4, "", "")  'store it (B7 syntax)

                    War(1, 1) = mystr2
                    War(2, 1) = mystr1
                End If

                C = 1
                grdPreview2(C, R).Value = War(1, 1)
                C = 2
                grdPreview2(C, R).Value = War(2, 1)

                ' Moving WhereAT off "ExcelXX" stops a later type mismatch from being reported as
                ' a spreadsheet formula problem.
                WhereAT = "After " & ExcelXX

                C = 3
                grdPreview2(C, R).Value = CBO.Text
                R = R + 1
            Else
                grdPreview2(C, R).Value = ""
                BlankCnt = BlankCnt + 1
            End If

        Next

        DoPreview2OrderByCboCol = True

EndSubLast2:
        fnDebug(ProcName & " Exit " & CStr(DoPreview2OrderByCboCol) & ", Reason=" & pOutReason, 5, False, True, True)
        Exit Function

' In testing mode the value of LErn chosen while halted decides the outcome: retry, skip, jump to
' exit, exit, return True or return False. Otherwise the error is reported and the function exits
' returning False.
EndSub:
        pOutReason = "Do Preview 2 Order By CBO Col err=" & CStr(Err.Number) & " " & Err.Description

        If MyTesting Then
            Stop
            If LErn = 0 Then
                Resume
            End If
            If LErn = 1 Then
                Resume Next
            End If
            If LErn = 2 Then
                Resume EndSubLast2
            End If
            If LErn = 3 Then
                Exit Function
            End If
            If LErn = 4 Then
                Return True
            End If
            If LErn = 5 Then
                Return False
            End If
        End If
        ErrorHandling.DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & vbTab & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        Resume EndSubLast2

    End Function
    ''' <summary>
    ''' Clicking this button halts execution in the debugger.
    ''' </summary>
    Private Sub cmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTest.Click
        Stop

    End Sub
End Class
