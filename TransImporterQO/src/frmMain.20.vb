' Runs one whole import from the main form. It first resets the shared run state from the settings
' controls, checks the requirements, works out which input file or files to read and asks the user
' to confirm. In the consolidated branch it reads each selected file row by row and hands each row
' to the customer, vendor, sales, purchase, item, tax rate, deposit and time tracking handlers,
' then submits the sales, purchase and queued journal entry requests once the file's rows are
' done. In the other branch it calls the per-type handlers once each. Helpers report through
' shared fields such as retB, WhereAT, TheCountsAR and iLineCntThisOrder, and retB = 2 (the Cancel
' answer) aborts. Every exit, normal or not, passes through the closing labels, which log dollar
' totals per transaction type, close the spreadsheet and re-enable the controls.
Imports Intuit.Ipp.Data
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Returns True when the run reaches the completion summary. The inventory and assembly paths
    ''' leave with ProcessInput holding that helper's or request's result instead. pOutReason is
    ''' cleared on entry and carries the failure text back to the caller.
    ''' </summary>
    Public Function ProcessInput(Optional ByRef pOutReason As String = "") As Boolean

        ' e is reused as a loop index, as the result of InStr and as the target of the no-op
        ' assignments "e = e". Its value carries no meaning between those uses.
        Dim e As Integer
        Dim i As Integer
        Dim k As Integer
        ' FP indexes the entries of the filInput list in the consolidated branch, one pass per
        ' entry.
        Dim FP As Short
        Dim JELOCnt As Integer

        Dim MyThingY2Y As Boolean = False
        Dim RQBClsRecognition As Boolean
        Dim NewRefNoDidHere As Boolean
        Dim n As String = ""
        Dim o As String = ""

        Dim s As String = ""
        ' StartedTypeCnt counts the selected list entries. It decides between the single-file
        ' prompt and the multiple-file prompt.
        Dim StartedTypeCnt As Integer

        Dim t As String = ""

        Dim tNm As String
        Dim SignChangeNow As Integer
        ' JournalEntryAddRet receives the service's reply for each queued journal entry, and that
        ' reply is passed on to DoWriteLog.
        Dim JournalEntryAddRet As JournalEntry

        ' retB is cleared before anything else runs, so a Cancel (2) left over from an earlier run
        ' cannot trigger the "retB = 2" exits below.
        retB = 0 ' init for no break
        pOutReason = ""

        Try
        fnDebug("Process Input Extered ", 5, False, True, True)

        ' Checks the OAuth2 token before any service call in this run, so requests further down do
        ' not start with an expired token.
        qbCommonOAuth2.TestIfRefreshRequired(False, "")

        lstOptSettingsPro.SetItemChecked(4, False)
        lstOptSettingsPro.SetItemChecked(5, False)

        ' The logoff setting is in minutes and the timer works in milliseconds. For example, 15
        ' becomes 15 * 60000 = 900000.
        TimerIdleLogoff = Val(FormSettingsBase.nupQBLogoff.Value) * 60000
        If ErrLogOpened = False Then OpenErrLog("APPEND", True, True)
        ItemSplitNdx = 0
        FormatPrice = FormSettings.txtFormatPrice.Text
        FormatCost = FormSettings.txtFormatCost.Text
        FormatAmt = FormSettings.txtFormatAmt.Text
        FormatQty = FormSettings.txtFormatQty.Text

        ' Lines and journal entries collected in an earlier run are dropped here. The purchase
        ' submission and the journal entry posting after each file test whether these lists are
        ' non-empty.
        If IPPLineAR IsNot Nothing Then IPPLineAR.Clear()

        If JournalEntryAddsPostNormalLO IsNot Nothing Then JournalEntryAddsPostNormalLO.Clear()

        sDate = ""
        ' SignChange multiplies amounts. It is 1 unless option 0 of lstOptSettings is checked, in
        ' which case it becomes -1. SignChangeNow is worked out again from the same option before
        ' the sales transaction is ended.
        SignChange = 1 ' assume not switcing signs, so times 1
        RowsForThisTrnsNdx = 0
        ReDim RowsForThisTransAR(RowsForThisTrnsNdx + 20)
        If lstOptSettings.GetItemChecked(0) = True Then SignChange = -1

        ' Builds the description separator. The space placeholder is turned back into a space
        ' first, then markup and escape tokens become control characters. For example, "a{NL}b"
        ' becomes "a", CR, LF, "b", and "\t" becomes a tab.
        strDescSep = Replace(txtDescSep.Text, FormInternal.txtSpaceReplace.Text, " ")
        strDescSep = Replace(strDescSep, "<br>", Chr(13) & Chr(10))
        strDescSep = Replace(strDescSep, "<p>", Chr(13))
        strDescSep = Replace(strDescSep, "{NL}", Chr(13) & Chr(10))
        strDescSep = Replace(strDescSep, "{CR}", Chr(13))
        strDescSep = Replace(strDescSep, "{LF}", Chr(10))
        strDescSep = Replace(strDescSep, "\n", Chr(13) & Chr(10))
        strDescSep = Replace(strDescSep, "\l", Chr(10))
        strDescSep = Replace(strDescSep, "\r", Chr(13))
        strDescSep = Replace(strDescSep, "\t", Chr(9))

        ' this is for the msg set for purchase, not bills, not sales
        ' its between sales reciepts and Item Receipt/Bill
        WhichRequestMsgSet = RequestMsgSet

        ' The clipboard counts as disabled if either the settings checkbox or optStopOnNone is
        ' checked.
        bClipBoardDisabled = FormSettingsBase.chkClipboardDisabled.Checked Or optStopOnNone.Checked
        bEOF = False ' init
        bDoHdr = True
        bDoHdrPurchase = True
        TransDoneThisFile = False

        ' TheCountsAR holds slots 0 to 54. The status line and the summary read slot 0 for errors,
        ' 1 for warnings, 4 for transactions added, 6 and 7 for customers added and changed, 10
        ' and 17 for items, 11 and 12 for vendors, 19 for accounts and 21 for classes. Slot 24
        ' counts journal entries posted after a purchase.
        ReDim TheCountsAR(54)

        ' The per-file amounts are reset here. The exit report prints them next to
        ' TheAmtsThisExecAR, which this method does not reset.
        ReDim TheAmtsInFileAR(TheAmtsNdx + 20)

        itrnNdx = 0
        ReDim CFTrnsAR(30)

        ' Flds holds the fields of the current row, indexes 0 to 200. PrevFlds and nxtFlds get the
        ' same upper bound so whole-array copies between them line up.
        e = 200

        ReDim Flds(e)
        ReDim PrevFlds(UBound(Flds))
        ReDim nxtFlds(UBound(Flds))

        itrnNdx = 0
        ' itrnNdx is 0 at this point, so each of these per-transaction arrays covers indexes 0 to
        ' 10. They are cut back to 0 to 5 after each file.
        ReDim TrnsNoAR(itrnNdx + 10)
        ReDim TxnIDAR(itrnNdx + 10)
        ReDim dTrnsAmtAR(itrnNdx + 10)
        ReDim TrnsARAccntFromInvAR(itrnNdx + 10)
        ReDim TrnsBalAmtAR(itrnNdx + 10)

        bDoHdr = True ' init
        bDoHdrPurchase = True ' init
        bSkipOrder = False
        bSkipLine = False
        SkipSPLs = False

        ' ChksARs is indexed by each checkbox's control index rather than by its position in Chks.
        ' The ten extra slots leave room for index gaps.
        ReDim ChksARs(Chks.Count + 10)
        For Each CHK In Chks
            i = GetIndex(CHK)
            ChksARs(i) = CHK
        Next CHK

        logAllCtls()

        ' Resets the state for linking payments to deposits. The line-level array gets more
        ' headroom (+30) than the transaction-level arrays (+20).
        Payment2DepTxnNdx = 0
        Payment2DepLineTxnNdx = 0
        ReDim Payment2DepTxnIDAR(Payment2DepTxnNdx + 20)
        ReDim Payment2DepBankAR(Payment2DepTxnNdx + 20)
        ReDim Payment2DepEntityAR(Payment2DepTxnNdx + 20)
        ReDim Payment2DepPMAR(Payment2DepTxnNdx + 20)
        ReDim Payment2DepLineTxnIDAR(Payment2DepLineTxnNdx + 30)

        ' When Chks(0) is unchecked, SetupOptTempFromOpts copies the option boxes into the temp
        ' boxes. A failure there ends the run before any file is read.
        If Chks(0).Checked = False Then ' not Settings Driven
            ' copy opts cboxes to temp cboxes
            If SetupOptTempFromOpts(True, "") = False Then
                WhereAT = "PI, Failure after Setup Opts temp from Opts "
                GoTo PrcssInpExitBadWReason
            End If
        End If

        WhereAT = "PIT 55551 "
        e = Chks.Count
        ' ChksARs is built a second time, after the temp boxes have been set up above.
        ReDim ChksARs(Chks.Count + 10)

        For Each CHK In Chks
            i = GetIndex(CHK)
            ChksARs(i) = CHK
        Next CHK

        ' Slots 15 and 5 are pointed at FormInternal's checkboxes. So the journal entry test (15)
        ' and the purchase test (5) below read FormInternal's state, not this form's boxes with
        ' the same index.
        ChksARs(15) = FormInternal.Chks(15)
        ChksARs(5) = FormInternal.Chks(5)


        ' If CheckRequirements fails, the reason it put in pOutReason is logged and the run stops.
        If CheckRequirements(pOutReason) = False Then
            WriteLog("Requirements failed " & pOutReason, False, False, "", "", "", "", "", "", "added")
            WhereAT = "PI, Failure after check req "
            GoTo PrcssInpExitBadWReason
        End If

        ' B is a general-purpose flag. Here it records whether a file was found; later it holds a
        ' hidden-row test, a flag passed to AddModTheVendor and a journal entry request result.
        B = False

        ' A preset FileToImport takes priority over the list selection. InputFN is the last
        ' segment after the backslash: "C:\data\a.txt" splits into three parts, sarCnt is 2, and
        ' InputFN becomes "a.txt".
        If FileToImport <> "" Then
            B = True
            sAR = Split(FileToImport, "\")
            sarCnt = UBound(sAR)
            InputFFn = FileToImport
            InputFN = sAR(sarCnt)
        Else
            ' Without a preset file, the list is scanned. The full path is built from the first
            ' selected entry, and only while InputFFn is still empty. Every selected entry raises
            ' StartedTypeCnt and sends a tray notification.
            For e = 0 To filInput.Items.Count - 1
                If filInput.GetSelected(e) = True Then
                    If InputFFn = "" Then
                        InputFN = filInput.Items(e)
                        InputFFn = filInput.Path
                        ' Adds the separator when the folder path lacks one, so "C:\data" and
                        ' "C:\data\" both give "C:\data\" plus the file name.
                        If Strings.Right(InputFFn, 1) <> "\" Then
                            InputFFn += "\"
                        End If
                        InputFFn += InputFN
                    End If
                    B = True
                    StartedTypeCnt = StartedTypeCnt + 1

                    SendSystrayNotifications("TransImporterQO Importing file " & InputFFn, 5000, False, "")

                End If ' filinput.selected
            Next
        End If

        WhereAT = "PIT 55551A "
        ' Nothing was preset or selected, so the user is told to pick a file and the run stops.
        If B = False Then
            lblMsg.Text = "Please select a file"
            MsgBox(lblMsg.Text)
            WhereAT = "PI, Failure after  Not B, Please select a file "
            GoTo PrcssInpExitBadWReason
        End If

        ' Confirmation is asked only in interactive runs, meaning not a monitor run and no preset
        ' file. With one file the user confirms the file and sheet, and a blank sheet is shown as
        ' "{default} Sheet 1". Any answer other than Yes (6) aborts.
        If DoingMonitorRun = False Then
            If FileToImport = "" Then
                If StartedTypeCnt = 1 Then
                    o = cboSheet.Text
                    If o = "" Then o = "{default} Sheet 1"
                    fnDebug("Import file? " & InputFFn & " from sheet=" & o & "?", 5, False, True, True)
                    lblMsg.Text = "Importing File? " & InputFFn & " from sheet=" & o
                    lblMsg.Refresh()

                    retB = MsgBox("Import file? " & InputFFn & " from sheet=" & o & "?", MsgBoxStyle.YesNo)
                    fnDebug("Return Import file " & InputFFn & " from sheet=" & o & "? ret b=" & retB, 5, False, True, True)

                    WriteLog("INFO" & vbTab & vbTab & vbTab & vbTab & lblMsg.Text, False, False, "", "", "", "", "", "", "added")

                ElseIf StartedTypeCnt > 1 Then
                    ' When chkConsolidatedInputNO is checked, more than one file is refused. The
                    ' error is reported and the run stops whatever the answer. FTP runs skip the
                    ' multiple-file question and count as Yes.
                    If chkConsolidatedInputNO.Checked = True Then
                        lblMsg.Text = "Multiple files required Consolidated input. See settings Tab"

                        DoErrorsNoReturn((lblMsg.Text), "ERROR" & vbTab & lblMsg.Text, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing) ' log
                        GoTo PrcssInpExitBadWReason

                    End If
                    If DoingFTPRun = False Then
                        retB = MsgBox("Import multiple selected files?", MsgBoxStyle.YesNo)
                    Else
                        retB = MsgBoxResult.Yes
                    End If
                End If
                If retB <> MsgBoxResult.Yes Then
                    WhereAT = "PI, Failure after Monitor Importer file "
                    GoTo PrcssInpExitBadWReason
                End If
            End If
        End If

        SendSystrayNotifications("Processing file " & FileToImport, 5000, False, "")

        ' FExt is taken once, from the first chosen file, and lowercased. OpenTheFile receives
        ' this same extension for every file in the loop below.
        n = GetPathData(InputFFn, "", "", FExt, "")
        FExt = LCase(FExt)
        ' Journal entry mode: DoJEStuff processes the input, and a failure aborts. PitExit is the
        ' next statement, so after a success the run carries on into the normal setup below.
        If ChksARs(15).Checked Then

            If DoJEStuff(pOutReason) = False Then
                WhereAT = "PI, Failure after JE  " & pOutReason
                GoTo PrcssInpExitBadWReason
            End If
            GoTo PitExit
        End If

PitExit: 'j 083115
        WhereAT = "PIT 55551B "

        ' Timestamp for this run, used where results are sorted.
        DateTimeStrThisRun = GetDateTimeString(Nothing, Nothing, "", Nothing) ' for sort area
        ' The redo file is opened only when ChksARs(8) is checked. WriteRedo adds to it after
        ' failed submissions, and it is closed at the end of the run if its file number is
        ' nonzero.
        If ChksARs(8).Checked = True Then ' uniformRedo hdr not yet done
            OpenRedo()
        End If
        Doing = ""
        RPDoing = ""
        TrnsAdd = Nothing

        CustomerNm = ""

        bEOF = False ' init
        bDoHdr = True
        bDoHdrPurchase = True

        ' Rows are tab-delimited. The header row is split on this delimiter further down.
        TheDlm = vbTab
        UseTemplatePurchase = ""
        TemplatePurchase = "" ' clear each input file
        If RQBClsRecognition = True Then MyThingY2Y = thisPV
        ' The discount total for the current transaction starts at zero. It is reset again after
        ' each list entry.
        TotalDiscountThisTransDbl = 0

        ' With chkConsolidatedInputNO unchecked, this method reads every row itself. Otherwise the
        ' per-type handlers in the Else branch each take the whole input.
        If chkConsolidatedInputNO.Checked = False Then
            fnDebug("Process Input Consolidated Input ", 5, False, True, True)
            lblMsg.Text = "Reading rows " & filInput.Text
            lblMsg.Refresh()

            InCnt = 0
            InCntWorkingOn = InCnt

            ' First guess at the start row. In settings-driven mode it is worked out again for
            ' each file, after the file is opened.
            RowStart = GetRowFromFldOrCell(txtRowStart.Text, Nothing, "")

            WhereAT = "PIT, 55551 CCC "
            ' A preset file is fed through the same list loop. The list is pointed at the file's
            ' folder, filtered to its name, and index 0 is selected. With the last part blanked,
            ' Join of {"C:","data",""} gives "C:\data\".
            If FileToImport <> "" Then
                sAR = Split(FileToImport, "\")
                sarCnt = UBound(sAR)
                If sAR.Length > 0 Then
                    n = sAR(sarCnt)
                    sAR(sarCnt) = ""

                    filInput.Path = Join(sAR, "\")
                    filInput.Pattern = n
                    filInput.Text = n
                    filInput.SelectedIndex = 0

                End If
            End If

            WhereAT = "PIT, 55551 DDD "
            ' One pass per list entry. Entries that are not selected fall through to the Else and
            ' are skipped.
            For FP = 0 To filInput.Items.Count - 1
                If filInput.GetSelected(FP) = True Then

                    InputFFn = SlashAdd((filInput.Path), "\") & filInput.Items(FP)
                    HdrRow = ""
                    ReDim HdrFlds(0)
                    WhereAT = "PIT, 55551 EEE " & FP

                    ' If OpenTheFile fails for any selected file, the whole run stops, not only
                    ' that file.
                    If OpenTheFile(FExt, -4, False, pOutReason) = False Then
                        e = e
                        GoTo PrcssInpExitBadWReason
                    End If

                    WhereAT = "DSS -  doing rows " & InputFFn & ", usedrows=" & UsedRowsInt

                    bRows = 0
                    iLineCntThisOrder = 0
                    '---------------------------------------------------------------------------- BBBBBB at start

                    e = PgmNamesFmax ' mappings loc 
                    i = PgmNamesNMax ' pgmn max

                    RowHeader = 0
                    ' Settings-driven mode. A non-numeric start row longer than two characters is
                    ' read as a cell address, so "B12" gives row 12. A bad address aborts the run.
                    ' "5", or a two-character value such as "A5", goes through GetRowFromFldOrCell
                    ' instead.
                    If Chks(0).Checked = True Then ' TRUE settings drivn    'Mapping Stuff new code here
                        If IsNumeric(txtRowStart.Text) = False And Len(txtRowStart.Text) > 2 Then
                            Try
                                RowStart = WS.Range(txtRowStart.Text).Row

                            Catch ex As Exception
                                Ern = Err.Number
                                Erd = ex.Message
                                GoTo PrcssInpExitBadWReason
                            End Try
                        Else
                            RowStart = GetRowFromFldOrCell(txtRowStart.Text, Nothing, "")
                        End If

                        ' Val turns non-numeric text into 0. The header row is captured further
                        ' down only when this value is 1.
                        RowHeader = Val(txtRowHeader.Text)

                        HdrRow = ""

                        ' The mapping step below fills the name and index arrays. If it fails, the
                        ' run stops before any row is read.
                        ReDim HdrFlds(0)

                        ' Map Start. Version with quotes above line 2, which has indexes... 07/17/2012

                        ' assume overwrite of known val above line 2
                        If Not FillNameFldNdxAR(OthNdxAR, MapMax, HdrRowFlds, othMapNmAR, OthNamesAR, OthNamesCntAR, TheNdxAR, PgmNamesAR, -3, PgmNamesFmax) Then
                            WhereAT = "PI, Failure after Fill Name "
                            GoTo PrcssInpExitBadWReason
                        End If


                        ' A False result from SetCBOsFromMap does not stop the file. The combos
                        ' are still used to refill the indexes.
                        If SetCBOsFromMap() = False Then
                            e = e
                        End If
                        ' TheNdxAR is refilled from the combos, in cboCol order as without a map.
                        FillNdxARFromCBOs()

                        e = e
                        ' map end
                    End If ' chks settings driven
                    '---------------------------------------------------------------------------- done BBBBBBBBB at start

                    bEOF = False
                    k = 0

                    ' Unless chkDontReadAll is checked, the last row is set to RecsNdx + 1.
                    ' Otherwise UsedRowsInt keeps its current value.
                    If FormSettingsBase.chkDontReadAll.Checked = False Then UsedRowsInt = RecsNdx + 1 '  for blast control 032121

                    ' Rows run from RowStart to UsedRowsInt inclusive. Row, InCnt and
                    ' InCntWorkingOn mirror k so that helpers and messages see the current row.
                    For k = RowStart To UsedRowsInt

                        ' The dynamic transaction type state is reset at the start of every row,
                        ' so a type chosen on one row does not carry over to the next.
                        DoingTrnsTypeNow = ""
                        DoingTrnsTypePtr = -1
                        DynaNotDoneThisRow = False

                        DynaSwitchSignBol = False

                        WhereAT = "PIT, 55551 FP=" & FP & " row=" & k
                        Row = k

                        InCnt = k
                        InCntWorkingOn = InCnt


                        ' Trial limit on rows read since the start row, checked before the read
                        ' and skipped when the limit is 0. With RowStart 2 and a limit of 50, k =
                        ' 53 gives 51 > 50 and ends the loop, so rows 2 to 52 are read.
                        If (thisPV = 1 OrElse thisPV = 2) Or pvTrial = True Then
                            If k - RowStart > pvTrialMaxAR(1) Then
                                If pvTrialMaxAR(1) > 0 Then
                                    MsgBox("Max Free/Trial rows reached. If purchased please Activate from the Help menu ")

                                    Exit For
                                End If
                            End If
                        End If

                        ' The fields of the previous row are copied aside before the next read,
                        ' which keeps them available through PrevFlds.
                        PrevFlds = VB6CopyArray(Flds)
                        n = DoReadRow(InputTextStream)

                        ' An empty row combined with a Cancel result from the read ends this
                        ' file's rows.
                        If n = "" And retB = 2 Then Exit For

                        ' The header is taken only from row 1, and only when RowHeader is 1. The
                        ' leading tab makes element 0 empty, so "Date<tab>Name" splits into {"",
                        ' "Date", "Name"}. hdrUCFlds is an uppercase copy of the same array.
                        If k = 1 Then
                            If RowHeader = 1 Then
                                HdrFlds = Split(TheDlm & n, TheDlm)
                                hdrUCFlds = CType(HdrFlds.Clone, String())
                                For e = 0 To hdrUCFlds.Length - 1
                                    hdrUCFlds(e) = UCase(hdrUCFlds(e))
                                Next
                            End If
                        End If

                        If thisPV = 1 OrElse thisPV = 2 OrElse pvTrial = True Then
                            If k > pvTrialMaxAR(1) Then
                                If pvTrialMaxAR(1) > 0 Then
                                    MsgBox("Max Free/Trial rows has been reached. If purchased please Activate from the Help menu   ")
                                    fnDebug("Max Free/Trial rows has been reached  ", 5, False, True, True)
                                    Exit For
                                End If
                            End If
                        End If

                        ' In spreadsheet input, hidden rows are skipped when option 10 is checked,
                        ' or when Chks(16) is checked with thisPV of 5 or more. The jump goes to
                        ' NextInputRow, so the customer bounds check at SkipInputRow does not run
                        ' for these rows.
                        If DoingXLS = True Then
                            If lstOptSettings.GetItemChecked(10) = True OrElse (Chks(16).Checked = True AndAlso thisPV >= 5) Then
                                B = WS.Rows(k).Hidden
                                If B = True Then GoTo NextInputRow
                            End If
                        End If
                        i = Len(Join(Flds, ""))
                        ' Fields 0 and 1 are blanked in a copy so the blank test measures only the
                        ' remaining fields.
                        sAR = VB6CopyArray(Flds)
                        sAR(0) = ""
                        sAR(1) = ""
                        ' A row counts as blank if it is shorter than 8 characters, starts with 8
                        ' tabs, or has under 4 characters outside fields 0 and 1 while items are
                        ' not being imported. With a maximum of 3, three blank rows in a row end
                        ' the file. A data row resets the count to 0.
                        If Len(n) < 8 OrElse Strings.Left(n, 8) = New String(CChar(vbTab), 8) OrElse _
                        (Len(Join(sAR, "")) < 4 AndAlso FormInternal.optTempItems.Checked = False) Then
                            bRows = bRows + 1
                            If bRows >= CDbl(txtMaxBlankRows.Text) Then
                                lblMsg.Text = "Max blank rows reached"
                                fnDebug("DIS, " & lblMsg.Text, 5, False, True, True)

                                Exit For
                            End If
                            GoTo SkipInputRow
                        Else
                            bRows = 0
                            ' Reads the item type column into n. Its uppercased first letter picks
                            ' the temp item type. In QBOE mode, Service is chosen whatever the
                            ' letter is.
                            GetIfThereEither(n, cboColsSettingsItemTypeEn, False, FormMain.cboCol, Nothing, False, False, "", 0, True, -4, "", "")
                            '-------------------------------------------------- temp inv item type
                            If n <> "" Then ' rare
                                s = UCase(Strings.Left(n, 1))
                                If s = "S" Or DoingQBOE = True Then
                                    FormMain.cboTempInvItemType.Text = "Service"
                                ElseIf s = "I" Then
                                    FormMain.cboTempInvItemType.Text = "Inventory"
                                ElseIf s = "N" Then
                                    FormMain.cboTempInvItemType.Text = "Non-Inventory"
                                ElseIf s = "A" Then
                                    FormMain.cboTempInvItemType.Text = "Assembly"
                                ElseIf s = "G" Then
                                    FormMain.cboTempInvItemType.Text = "Group"
                                Else
                                    ' An unknown letter is reported. Only a Cancel answer stops
                                    ' the run; otherwise the row goes on with the type that was
                                    ' already set.
                                    Msg = "Invalid Item Inventory type=" & n & " row=" & InCntWorkingOn

                                    DoErrorsNoReturnCancel(Msg, "ERROR" & vbTab & InCntWorkingOn & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, _
                                                False, False, True, Nothing)

                                    If retB = MsgBoxResult.Cancel Then ' cancel
                                        lblMsg.Text = "Canceled (PI002381)" & Msg
                                        GoTo PrcssInpExitBadWReason
                                    End If

                                End If
                            End If
                        End If
                        '---------------------------------------------------------------------- make Cust Name ------ FFF

                        WhereAT = "PIT, 55551 FFF FP=" & FP & " row=" & k
                        ' MakeCustNm builds the name from the row's fields. An empty name together
                        ' with a Cancel answer aborts.
                        TheName = MakeCustNm(Flds, "", "", lstOptSettingsPremier.GetItemChecked(0), "")  '  makes TheName

                        If TheName = "" And retB = 2 Then GoTo PrcssInpExitBadWReason

                        UseCustNm = TheName
                        GetIfThereEither(TheDate, cboColsTrnsDateEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

                        ' A row with no date uses the date picker's value.
                        If TheDate = "" Then TheDate = dtpTrnsDate.Value
                        TheDateStrOurFormat = TheDate

                        ' GetRefNo supplies the reference number and reports in NewRefNoDidHere
                        ' whether it made one. The column read that follows is passed the same
                        ' variable.
                        TheRefNo = GetRefNo(B, NewRefNoDidHere, pOutReason)

                        GetIfThereEither(TheRefNo, cboColsRefNoEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "") ' for new ref no

                        TheRefNoRaw = TheRefNo ' used in purchase ??  011218
                        ' NxtRefNo comes from nxtFlds, the next row's fields. When GetRefNo made
                        ' the number here, NxtRefNo is set equal to TheRefNo so the two compare
                        ' equal.
                        GetIfThereEither(NxtRefNo, cboColsRefNoEn, False, Nothing, nxtFlds, False, False, "", 0, True, -4, "", "") ' for new ref no

                        If NewRefNoDidHere = True Then NxtRefNo = TheRefNo

                        GetIfThereEither(TheAmt, cboColsLineAmtEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                        GetIfThereEither(TrnsDateRaw, cboColsTrnsDateEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

                        ' Everything from the first space onward is dropped, which removes a
                        ' trailing time. A value with no space is kept whole. The next row's raw
                        ' date is trimmed the same way below.
                        e = InStr(TrnsDateRaw, " ")
                        If e > 0 Then TrnsDateRaw = Trim(Strings.Left(TrnsDateRaw, e - 1))

                        GetIfThereEither(NxtTrnsDateRaw, cboColsTrnsDateEn, False, Nothing, nxtFlds, False, False, "", 0, True, -4, "", "") ' may have time at the end

                        e = InStr(NxtTrnsDateRaw, " ")
                        If e > 0 Then NxtTrnsDateRaw = Trim(Strings.Left(NxtTrnsDateRaw, e - 1))

                        ' The dynamic transaction type is used only when the type column has text
                        ' and thisPV is 7 or more, and it is skipped when settings-driven mode and
                        ' MyThingY2Y are both set. A failure aborts only on Cancel. A dynamic type
                        ' with retB = 6 (Yes) skips the row.
                        If Chks(0).Checked = True And MyThingY2Y = True Then
                            e = e ' do nothing
                        Else
                            n = cboCol(cboColsTrnsTypeEn).Text
                            If thisPV >= 7 Then
                                If cboCol(cboColsTrnsTypeEn).Text <> "" Then
                                    If SetDynamicStuff(True, True, DoingDynaTrns, pOutReason) = False Then
                                        e = e
                                        If retB <> 2 Then
                                        Else
                                            GoTo PrcssInpExitBadWReason
                                        End If ' retb
                                    Else
                                        If DoingDynaTrns = True Then
                                            If retB = 6 Then GoTo SkipInputRow
                                            e = e ' 'AccntFrom=lblPayMethod, Memo=|, Descr=Pay

                                            If DoingDynaTrns = True Then e = e ' dyna type
                                        End If
                                    End If ' set dynawtuff
                                End If ' stayOnAthat
                            End If ' free
                        End If ' thin y 2 y

                        WhereAT = "PIT, 55551 GGG=" & FP & " row=" & k

                        ' mark 0 before tax, mark more on after cust just made type caught in make cust
                        ' unless already got one
                        If ThisTrnsType = "Customer" OrElse FormInternal.optTempCustomers.Checked = True Then

                            ' Customer rows, or runs with the temp customer option checked, add or
                            ' change the customer before any transaction work on the row.
                            WhereAT = "PIT, 55551 Cust " & FP & " row=" & k

                            ' A failed add aborts on Cancel (2) or No (7). Otherwise, with option
                            ' 21 set and a status message containing "already", the customer is
                            ' looked up by name into CustomerRet and sent again as a change using
                            ' its Id and SyncToken. The
                            ' service rejects updates that lack the current SyncToken. A t of M is
                            ' logged as Changed.
                            If AddModTheCustomer(False, "", "", "", t, True, "", -44, pOutReason) = False Then
                                ' Cancel (2) stops the run. No (7) is checked in the next test and
                                ' also stops the run.
                                If retB = 2 Then
                                    WhereAT = "PICAN  "
                                    GoTo PrcssInpExitBadWReason
                                End If
                                If retB = 7 Then
                                    WhereAT = "PI, Failure after tempt cust  " ' fall thru
                                    GoTo PrcssInpExitBadWReason

                                Else
                                    If lstOptSettings.GetItemChecked(21) = True Then ' y2myThing
                                        If InStr(LCase(qbCommonQBOV3.StatusMessage), "already") Then

                                            QBOAPIV3DT.QBAPIV3Cl.GetCustomerNdx(TheName, True, False, "", True, "", "", CustomerRet)
                                            n = CustomerRet.Id

                                            o = CustomerRet.SyncToken

                                            If AddModTheCustomer(True, n, o, "", t, True, "", -44, "") = False Then
                                                e = e
                                                If retB = 2 Then
                                                    WhereAT = "PI Mod CAN  "
                                                    GoTo PrcssInpExitBadWReason
                                                End If
                                            Else
                                                ' After a successful change, CustomerRet is replaced
                                                ' by the reply's Detail, so the logged ListId is the
                                                ' one the service returned.
                                                CustomerRet = Response.Detail
                                                n = CustomerRet.Id
                                                o = " Added"
                                                If t = "M" Then o = " Changed"

                                                DoWriteLog("INFO" & vbTab & "Customer " & _
                                                TheName & o & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "ListId=" & n, _
                                                "", "", "", "TRNS", "", Nothing, "Added", "")
                                            End If ' mypted
                                        End If ' already there
                                    End If ' sync
                                End If ' retb = 2

                            End If ' add

                        Else
                            e = e ' do nothing
                        End If
                        '---------------------------------------------------------------------- get v att

                        Dim VendorIDStr As String
                        Dim VendorSyncTokenStr As String
                        Dim MyVendorFound As Boolean

                        ' The vendor found flag, ID and SyncToken are reset for every row, so a
                        ' vendor matched on one row cannot be reused on the next.
                        MyVendorFound = False ' init

                        Dim IsTaxRequired As Boolean
                        WhereAT = "PIT, 55551 HHH=" & FP & " row=" & k

                        ' Tax is required only when pro option 8 is checked and thisPV is 5 or
                        ' more. In that case a live query decides whether the vendor exists,
                        ' overriding the cached lookup.
                        IsTaxRequired = lstOptSettingsPro.GetItemChecked(8) = True AndAlso thisPV >= 5
                        VendorIDStr = ""
                        VendorSyncTokenStr = ""
                        If ThisTrnsType = "Vendor" OrElse FormInternal.optTempVendors.Checked = True Then

                            ' -43 is set before the lookup. Any negative index means no cached
                            ' vendor. A non-negative index gives the ID and SyncToken from the
                            ' cached arrays.
                            ThisVendorNdx = -43 ' reserve errcodes range negative 100

                            MyVendorFound = False ': First check for it if adding

                            If TheName <> "" Then

                                ThisVendorNdx = QBOAPIV3DT.QBAPIV3Cl.GetVendorNdx(TheName, False, True, "", "", Nothing, "", "", pOutReason)

                                If ThisVendorNdx < 0 Then
                                    If retB = 2 Then GoTo PrcssInpExitBadWReason ' goto orig place after retNDx program bug code
                                End If
                                If ThisVendorNdx > -1 Then
                                    MyVendorFound = True
                                    VendorIDStr = QBOAPIV3DT.QBAPIV3Cl.VendorIDAR(ThisVendorNdx)
                                    VendorSyncTokenStr = QBOAPIV3DT.QBAPIV3Cl.VendorSyncTokenAR(ThisVendorNdx)
                                End If

                            End If

                            If IsTaxRequired = True Then  '  and not already matched 
                                If aQBCom.VendorQuerySub(TheName, "", "", 1, Nothing, Nothing, True, 100, "", "", "", "", VendorRet, "", "", False, True, "", "", Nothing, pOutReason) = True Then ' TMVendor 
                                    MyVendorFound = True
                                    VendorIDStr = VendorRet.Id
                                    VendorSyncTokenStr = VendorRet.SyncToken
                                Else
                                    MyVendorFound = False
                                End If
                            End If

                            If TheName <> "" Then
                                ' B asks AddModTheVendor to go ahead when the vendor was found or
                                ' tax is not required. On success the row jumps to VendorDone. On
                                ' a failure that is not No (7) or Cancel (2), the found flag
                                ' becomes IsTaxRequired and the second attempt below runs.
                                B = MyVendorFound OrElse IsTaxRequired = False
                                If AddModTheVendor(MyVendorFound, VendorIDStr, VendorSyncTokenStr, "", t, B, pOutReason) = False Then
                                    If retB = 7 Then
                                        WhereAT = "PI, Failure after add vendor1 " ' fall thru
                                        GoTo PrcssInpExitBadWReason
                                    End If

                                    If retB = 2 Then
                                        WhereAT = "PI, Failure after add vend2 "
                                        GoTo PrcssInpExitBadWReason
                                    End If
                                    MyVendorFound = IsTaxRequired
                                Else
                                    o = " Added"
                                    If t = "M" Then o = " Changed"

                                    WriteErr("INFO" & vbTab & "Vendor " & _
                                    TheName & " " & o, False)

                                    GoTo VendorDone
                                End If ' cust add ret true
                            Else
                                ' A blank vendor name is reported. Only Cancel stops the run. The
                                ' second attempt below reports the blank name once more.
                                Msg = "Vendor Name is blank row=" & InCntWorkingOn

                                DoErrorsNoReturnCancel(Msg, "ERROR" & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, _
                                            False, False, True, Nothing)
                                If retB = MsgBoxResult.Cancel Then GoTo PrcssInpExitBadWReason
                                MyVendorFound = False

                            End If

                            ' The second attempt is reached only when the first did not succeed. A
                            ' found vendor is queried again to get its current ID and SyncToken
                            ' before AddModTheVendor is called with its create flag set to True.
                            If MyVendorFound = True Then
                                WhereAT = "PIT, 55551 MMM1=" & FP & " row=" & k
                                If aQBCom.VendorQuerySub(TheName, "", "", 1, Nothing, Nothing, True, 100, "", "", "", "", VendorRet, "", "", False, True, "", "", Nothing, pOutReason) = True Then
                                    MyVendorFound = True
                                    VendorIDStr = VendorRet.Id
                                    VendorSyncTokenStr = VendorRet.SyncToken
                                Else
                                    MyVendorFound = False
                                End If
                            End If

                            If TheName <> "" Then
                                If AddModTheVendor(MyVendorFound, VendorIDStr, VendorSyncTokenStr, "", t, True, pOutReason) = False Then
                                    If retB = 7 Then
                                        WhereAT = "PI, Failure after add vendor1 "
                                        GoTo PrcssInpExitBadWReason
                                    End If

                                    If retB = 2 Then
                                        WhereAT = "PI, Failure after add vend2 "
                                        GoTo PrcssInpExitBadWReason
                                    End If
                                Else
                                    o = " Added"
                                    If t = "M" Then o = " Changed"

                                    WriteErr("INFO" & vbTab & "Vendor " & _
                                    TheName & " " & o, False)
                                End If
                            Else
                                Msg = "Vendor Name is blank row=" & InCntWorkingOn

                                DoErrorsNoReturnCancel(Msg, "ERROR" & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, _
                                            False, False, True, Nothing)
                                If retB = MsgBoxResult.Cancel Then GoTo PrcssInpExitBadWReason
                            End If
                        End If ' vendor
VendorDone:
                        '---------------------------------------------------------------------------- prep sales order

                        If Not FormInternal.optTempSalesNone.Checked Then

                            '---------------------------------------------------------------------------- do trns oct 12 2019
                            If DoSalesStuff(pOutReason) = False Then
                                DoCommonAfterBreak()

                                WhereAT = "PI, Failure after sales stuff "
                                GoTo PrcssInpExitBadWReason
                            End If

                            ThisTransRet = Nothing

                        End If

                        ' ChksARs(5) is FormInternal's checkbox. So purchases are handled when
                        ' that box is checked or the temp purchase option is not set to neither.
                        If ChksARs(5).Checked = True OrElse FormInternal.optTempPurchaseNeither.Checked = False Then
                            If DoPurchaseStuff(pOutReason) = False Then

                                WhereAT = "PI, Failure after not Purc "
                                GoTo PrcssInpExitBadWReason
                            End If
                        End If

                        WhereAT = "PIT, 55551 JJJJ Pp-" & FP & " row=" & k
                        ' Inventory adjustments are refused in this branch. retB is forced to 2 so
                        ' that the exit path runs the break cleanup.
                        If chkInventoryAdjustments.Checked = True Then
                            Msg = "Inventory adjustments must be done with Consolidated Input set to no on the settings tab"

                            DoErrorsNoReturn(Msg, "ERROR" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                            retB = 2 ' 022523
                            GoTo PrcssInpExitBadWReason
                        End If

                        If chkInventoryTransfer.Checked Then
                            fnDebug("Process Input, Doing Inventory Transfer ", 5, False, True, True)

                            ' The transfer result goes into ProcessInput, but the row carries on.
                            ' The final value is set later in the run.
                            ProcessInput = DoInventoryStuff("")

                        End If

                        ' For assembly rows, a failure stops the run only when the answer was
                        ' Cancel.
                        If FormInternal.optTempItemAssmb.Checked Then '  Item assembly
                            If DoItemAssemblyRow("") = False Then
                                WhereAT = "PI, Failure after assem "
                                If retB = 2 Then
                                    GoTo PrcssInpExitBadWReason
                                End If
                            End If
                        End If


                        If FormInternal.chkTempCreditCard.Checked = True Or FormInternal.optTempCreditCardNone.Checked = False Then
                            If DoCreditCardStuff("") = False Then

                                WhereAT = "PI, Failure after ccc stuff "
                                GoTo PrcssInpExitBadWReason
                            End If
                        End If
                        ' Item imports read the name from column 1. A blank name is reported and
                        ' stops the run only on Cancel; otherwise the row moves on without an
                        ' item.
                        If FormInternal.optTempItems.Checked = True Then  ' vs 010867 vs dup 174901
                            GetIfThereEither(n, 1, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                            If n = "" Then
                                pOutReason = "Item is blank "
                                Msg = pOutReason
                                DoErrorsNoReturnCancelStop(Msg, "ERROR" & vbTab & Row & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                                If retB = 2 Then ' cancel
                                    GoTo PrcssInpExitBadWReason
                                End If
                            Else
                                If PreAddModTheItem(n, "", pOutReason) = False Then
                                    WhereAT = "PI, Failure after pre add mod item "
                                    GoTo PrcssInpExitBadWReason
                                End If
                            End If
                        End If
                        '--------------------------------------------------------------------------------------------------------------------------- end of add item

                        If FormInternal.optTempTaxRates.Checked = True Then ' vs 010867 vs dup 174901
                            GetIfThereEither(n, 1, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                            If n = "" Then
                                pOutReason = "TaxRate is blank "
                                Msg = pOutReason
                                DoErrorsNoReturnCancelStop(Msg, "ERROR" & vbTab & Row & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                                If retB = 2 Then ' cancel
                                    GoTo PrcssInpExitBadWReason
                                End If

                            Else
                                'add tax uses agency this program, not agency ref
                                ' note that the dll returns the agency ref as agency not the agency ndx tihs program, which is what we need
                                GetIfThereEither(CostStr, cboColsLineAmtEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                                GetIfThereEither(VendorName, cboColsVendorEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

                                If PreAddModTheTaxRate(n, CostStr, VendorName, pOutReason) = False Then
                                    WhereAT = "PI, Failure after pre add mod TaxRate "
                                    GoTo PrcssInpExitBadWReason
                                End If
                            End If
                        End If


                        If FormInternal.optTempDeposit.Checked = True Then  '10 deposit
                            ' Deposits and transfers both go through DoDepositStuff with the
                            ' DepositAddRq tag. Their pending deposit is sent by DoBreakDeposit
                            ' after the file's rows are done.
                            QBTag = "DepositAddRq"
                            If DoDepositStuff() = False Then

                                WhereAT = "PI, Failure after Deposit  "
                                GoTo PrcssInpExitBadWReason
                            End If
                        End If

                        WhereAT = "PIT, 55551 KKK Pp-" & FP & " row=" & k
                        If FormInternal.optTempTransfer.Checked = True Then  '23 transfer
                            QBTag = "DepositAddRq"
                            If DoDepositStuff() = False Then
                                WhereAT = "PI, Failure after Dep 2 "
                                GoTo PrcssInpExitBadWReason
                            End If
                        End If
                        '------------------------------------------------------------------------- end of deposit

                        If FormInternal.optTempTimeTracking.Checked = True Then  ' 1140pm 01/13/14
                            If DoTimeTrackingStuff("") = False Then
                                WhereAT = "PI, Failure after tracking  "
                                GoTo PrcssInpExitBadWReason
                            End If
                        End If
                        ' Processed rows jump over SkipInputRow, so the customer bounds check
                        ' there runs only for rows that are skipped as blank or by the dynamic
                        ' type.
                        GoTo NextInputRow

SkipInputRow:
                        QBOAPIV3DT.QBAPIV3Cl.CheckCustomerBounds(False, 500, 100, -33, False, False, "")

NextInputRow:
                        ' Status line refreshed after every row, processed or skipped, from the
                        ' same TheCountsAR slots used in the final summary.
                        lblMsg.Text = "Doing row=" & InCntWorkingOn _
                            & " Transactions added=" & VB6.Format(TheCountsAR(4), "#,##0") _
                            & ", Customers Added=" & VB6.Format(TheCountsAR(6), "0") _
                            & ", Customers Changed=" & VB6.Format(TheCountsAR(7), "0") _
                            & ", Items Added=" & VB6.Format(TheCountsAR(10), "0") _
                            & ", Items Changed=" & VB6.Format(TheCountsAR(17), "0") _
                            & ", Vendors Added=" & VB6.Format(TheCountsAR(11), "0") _
                            & ", Vendors Changed=" & VB6.Format(TheCountsAR(12), "0") _
                            & ", Classes Added=" & TheCountsAR(21) _
                            & ", Accounts Added=" & TheCountsAR(19) _
                            & ", Errs=" & VB6.Format(TheCountsAR(0), "0") _
                            & ", warnings=" & VB6.Format(TheCountsAR(1), "0") _
                            & " file=" & filInput.Text

                    Next k  ' do rows
                    WhereAT = "PIT, 55551 End ROw Pp-" & FP & " row=" & k

                    If FormInternal.optTempDeposit.Checked = True Or _
                    FormInternal.optTempTransfer.Checked = True Then
                        DoBreakDeposit(WhichRequestMsgSet)
                    End If

                    ' After the file's rows, the customer bounds check runs once more. A
                    ' stop-button press is then turned into a Cancel, and BStop is cleared so the
                    ' next run starts clean.
                    QBOAPIV3DT.QBAPIV3Cl.CheckCustomerBounds(False, 500, 100, -33, False, False, "")

                    If BStop = True Then ' user pressed stop button  so need change lbl 072614
                        BStop = False
                        retB = 2
                        lblMsg.Text = "User Stopped"
                        WhereAT = "PI, Failure after user check bounds "
                        GoTo PrcssInpExitBadWReason ' so breaks w/o code dup at end
                    End If
                    If FormInternal.optTempItemAssmb.Checked = True Then
                        ' Item assembly ends the run here. After a tax lookup, one request submits
                        ' the assembly and its result becomes the return value. The jump then
                        ' leaves without reading the remaining files in the list.
                        If 3377 > MinReqSize Then
                            ' sales related add trns but NOT Item ASSEMB
                            If GetCustTaxInfoAndSetTransTaxItem(TheName, TrnsAdd, "", "") = False Then
                                If retB = 2 Then

                                    WhereAT = "PI, Failure after tax "
                                    GoTo PrcssInpExitBadWReason
                                End If

                            End If
                            ProcessInput = qbDoRequest("Item Assmb", False, Nothing, Nothing, False, True, Nothing, False, False, False, "", "", "", True, "", ThisTransRet, Nothing, Nothing, pOutReason)  ' add assembly

                            ' In free versions, every submitted transaction counts whether or not
                            ' the request succeeded. With a limit of 10, the 11th submission is
                            ' sent and then the run stops with retB = 2.
                            If thisPV = 1 Or thisPV = 2 Then
                                FreeTransCnt = FreeTransCnt + 1
                                If FreeTransCnt > pvTrialMaxAR(0) Then
                                    If pvTrialMaxAR(0) > 0 Then
                                        lblMsg.Text = "Max Lite/Free/Trial Transactions reached. If purchased please Activate from the Help menu  "

                                        MsgBox(lblMsg.Text)
                                        retB = 2
                                        WhereAT = "PI, Failure after Free Cnt "

                                        GoTo prcssInpExit
                                    End If
                                End If
                            End If


                            lblMsg.Text = "Assembly Add complete "
                            If ProcessInput = True Then
                                DoWriteLog("", "", "", "", "Item Assembly", "", Nothing, "Added", "")
                            End If
                            WhereAT = "PI, Failure after IA "
                            GoTo PrcssInpExitBadWReason
                        End If
                    End If


                    WhereAT = "PIT, 55551 LLLLL Pp-" & FP & " row=" & k

                    ' An order with no lines is only logged. The submissions below test
                    ' iLineCntThisOrder themselves.
                    If iLineCntThisOrder = 0 Then
                        If optSalesNone.Checked = False Then
                            fnDebug("Skipping transaction with no lines for " & qbCommonQBOV3.CustomerNm & " Row#=" & Row & " Msg removed", 5, False, True, True)
                        End If
                    End If

                    If lstOptSettings.GetItemChecked(0) = True Then SignChangeNow = -1 Else SignChangeNow = 1 ' assume not switcing signs, so times 1

                    ' DoSalesTransEnd completes the pending sales transaction. Its failure aborts
                    ' only on Cancel, and the code's own note says the other failure is end of
                    ' file.
                    If DoSalesTransEnd(MyDataSubTotalPrev, TrnsAdd, SignChangeNow, "PI", pOutReason) = False Then ' does qb task for sales
                        If retB = 2 Then GoTo PrcssInpExitBadWReason
                        ' only other error is end of file and we are at first
                    End If

                    If 3377 > MinReqSize Then

                        If bSkipOrder = False Then

                            ' The sales request is sent only when lines exist and the order is not
                            ' skipped. Success raises count 4, adds the amounts, resets the line
                            ' count and running total, and logs. A failure other than Cancel is
                            ' written to the redo file.
                            If iLineCntThisOrder > 0 Then

                                If qbDoRequest(QBTag & " XML", False, Nothing, Nothing, True, True, Nothing, False, False, False, "", "", "", True, "", ThisTransRet, Nothing, Nothing, "") = False Then
                                    RPTotalSoFarDbl = 0 ' comes on at break, DSF
                                    If retB = 2 Then
                                        WhereAT = "PI, Failure after 1111 "
                                        GoTo PrcssInpExitBadWReason
                                    Else
                                        WriteRedo()
                                    End If
                                Else
                                    TheCountsAR(4) = TheCountsAR(4) + 1 ' up from transactions added xx2509

                                    AddAmtsToArray(ResponseList, "")
                                    iLineCntThisOrder = 0
                                    RPTotalSoFarDbl = 0 ' comes on at break, DSF


                                    DoWriteLog("", "", "", "", "TRNS", "", Nothing, "Added", "")
                                End If
                                If thisPV = 1 OrElse thisPV = 2 Then
                                    FreeTransCnt = FreeTransCnt + 1
                                    If FreeTransCnt > pvTrialMaxAR(0) Then
                                        If pvTrialMaxAR(0) > 0 Then
                                            lblMsg.Text = "Max Lite/Free/Trial Transactions reached. If purchased please Activate from the Help menu  "

                                            MsgBox(lblMsg.Text)
                                            retB = 2
                                            WhereAT = "PI, Failure after free 2 "

                                            GoTo prcssInpExit
                                        End If
                                    End If
                                End If
                            End If
                        End If ' Not skipOrder
                    End If ' MinReqSize

                    WhereAT = "PIT, 55551 LLLLL Pp-" & FP & " row=" & k
                    If IPPLineAR IsNot Nothing Then
                        If IPPLineAR.Count > 0 Then
                            If bSkipOrder = False Then
                                ' The purchase submission also needs iLineCntThisOrder above 0,
                                ' and a successful sales submission above sets it to 0. On
                                ' success, any queued journal entries are posted afterward.
                                If iLineCntThisOrder > 0 Then

                                    If qbDoRequest("Purchase PI  XML", False, RequestMsgSetPurchase, ResponseMsgSetPurchase, True, True, Nothing, False, False, False, "", "", "", True, "", ThisTransRet, Nothing, Nothing, "") = False Then
                                        RPTotalSoFarDbl = 0 ' comes on at break, DSF
                                        If retB = 2 Then
                                            WhereAT = "PI, Failure 22222222 "

                                            GoTo PrcssInpExitBadWReason
                                        Else
                                            WriteRedo()

                                        End If

                                    Else

                                        TheCountsAR(4) = TheCountsAR(4) + 1 ' up from transactions added xx2509

                                        AddAmtsToArray(ResponseList, "")

                                        iLineCntThisOrder = 0
                                        RPTotalSoFarDbl = 0 ' comes on at break, DSF

                                        DoWriteLog("", "", "", "", "TRNS", "", Nothing, "Added", "")

                                        If JournalEntryAddsPostNormalLO IsNot Nothing Then
                                            If JournalEntryAddsPostNormalLO.Count > 0 Then

                                                JELOCnt = 0
                                                ' DoingTrns is set to GENERAL JOURNAL before the
                                                ' first posting and put back to its saved value
                                                ' after each one. Counters 4 and 24 rise per
                                                ' posted entry; a failure stops on Cancel.
                                                tNm = DoingTrns
                                                DoingTrns = "GENERAL JOURNAL"
                                                For Each JournalEntryAdd In JournalEntryAddsPostNormalLO
                                                    B = qbDoRequest("Sales Item JEs", False, Nothing, Nothing, False, True, Nothing, False, False, False, "", o, "", True, "",
                                                               JournalEntryAddRet,
                                                               JournalEntryAdd.Line.ToList(),
                                                               JournalEntryAdd,
                                                               "")

                                                    If B = True Then
                                                        TheCountsAR(4) = TheCountsAR(4) + 1 ' up from transactions added xx2509
                                                        TheCountsAR(24) = TheCountsAR(24) + 1
                                                        DoWriteLog("", "", "", "", "TRNS", o, JournalEntryAddRet, "Added", "")
                                                    End If
                                                    DoingTrns = tNm
                                                    If B = False Then
                                                        If retB = 2 Then

                                                            GoTo PrcssInpExitBadWReason
                                                        End If
                                                    End If
                                                    JELOCnt = JELOCnt + 1
                                                Next

                                                ' The queue is emptied only after the loop
                                                ' completes. The start of the next run clears it as
                                                ' well.
                                                JournalEntryAddsPostNormalLO.Clear()

                                            End If
                                        End If

                                    End If

                                    If thisPV = 1 OrElse thisPV = 2 Then
                                        FreeTransCnt = FreeTransCnt + 1
                                        If FreeTransCnt > pvTrialMaxAR(0) Then
                                            If pvTrialMaxAR(0) > 0 Then
                                                lblMsg.Text = "Max Lite/Free/Trial Transactions reached. If purchased please Activate from the Help menu  "

                                                MsgBox(lblMsg.Text)
                                                retB = 2
                                                WhereAT = "PI, Failure after 333333 "

                                                GoTo prcssInpExit
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                        End If ' mincount > 0
                    End If ' ippline ar is nothing

                    ' Per-file reset, so the next selected file starts a new order with
                    ' per-transaction arrays covering indexes 0 to 5.
                    iLineCntThisOrder = 0
                    itrnNdx = 0

                    ReDim TrnsNoAR(5)
                    ReDim TrnsIDAR(5)
                    ReDim TrnsBalAmtAR(5)
                    ReDim TrnsDateAR(5)
                    ReDim TrnsXNdxAR(5)

                Else ' Not selected
                    e = e
                End If

                TotalDiscountThisTransDbl = 0 ''init
            Next FP '  do files oct 28

            WhereAT = "PIT, 55551 Next FP=" & FP
            e = e ' do nothing

        Else
            ' In this branch the handlers each process the input themselves. Sales runs first.
            ' Inventory adjustment and transfer each end the run with their own result as the
            ' return value.
            fnDebug("Process Input NOT Consolidated Input ", 5, False, True, True)

            ThisTransRet = Nothing

            If DoSalesStuff(pOutReason) = False Then
                WhereAT = "PI, Failure after sales 2222222"

                GoTo PrcssInpExitBadWReason
            End If

            WhereAT = "PIT, 55551 IS "
            If chkInventoryAdjustments.Checked = True Then
                fnDebug("Process Input, Doing Inventory ", 5, False, True, True)
                lblMsg.Text = "Doing Inventory  "
                lblMsg.Refresh()
                ProcessInput = DoInventoryStuff(pOutReason)

                WhereAT = "PI, Failure after INV "
                GoTo PrcssInpExitBadWReason
            End If

            WhereAT = "PIT, 55551 IT "

            If chkInventoryTransfer.Checked = True Then
                lblMsg.Text = "Doing Inventory Transfer "
                lblMsg.Refresh()
                fnDebug("Process Input, Doing Inventory transfer ", 5, False, True, True)
                ProcessInput = DoInventoryStuff("")
                WhereAT = "PI, Failure after INV transfer "

                GoTo PrcssInpExitBadWReason
            End If
            '-------------------------------------------------------------------------------- start PO

            WhereAT = "PIT, PO "
            If ChksARs(5).Checked = True OrElse FormInternal.optTempPurchaseNeither.Checked = False Then

                If DoPurchaseStuff(pOutReason) = False Then

                    WhereAT = "PI, Failure after PPPP "

                    GoTo PrcssInpExitBadWReason
                End If
            End If
            WhereAT = "PIT, 55551 CC "

            If FormInternal.chkTempCreditCard.Checked = True OrElse FormInternal.optTempCreditCardNone.Checked = False Then
                If DoCreditCardStuff("") = False Then

                    WhereAT = "PI, Failure after cc111 "

                    GoTo PrcssInpExitBadWReason
                End If
            End If

            WhereAT = "PIT, 55551 TT "
            If FormInternal.optTempTimeTracking.Checked = True Then  ' 1140pm 01/13/14
                If DoTimeTrackingStuff("") = False Then
                    WhereAT = "PI, Failure after track 222 "
                    GoTo PrcssInpExitBadWReason
                End If
            End If

            WhereAT = "PIT, 55551 I "
            ' Item imports are refused in this branch. The item value is read only to include it
            ' in the error line.
            If FormInternal.optTempItems.Checked Then  ' vs 010867 vs dup 174901
                GetIfThereEither(n, 1, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

                Msg = "Items requires no having consolidated input unchecked on the settings page "
                pOutReason = Msg
                DoErrorsNoReturnCancelStop(Msg, "ERROR" & vbTab & Row & vbTab & n & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)


                GoTo PrcssInpExitBadWReason

            End If

        End If

        '----------------------------------------------------------------------- end of ccc 4 23
        ExcelStuffM.closeSS()
        WhereAT = "PIT, 55551 Close SS"

        ' The text stream is closed and released so that the next run opens its input fresh.
        If InputTextStream IsNot Nothing Then
            InputTextStream.Close()
            InputTextStream = Nothing
        End If

        ' A nonzero file number means the redo file was opened in this run.
        If iFnoRedo <> 0 Then FileClose(iFnoRedo)
        iFnoRedo = 0

        WhereAT = "PIT, 55551 Done "

        ' Normal completion. The summary is logged and ProcessInput is set True before the shared
        ' exit path runs.
        lblMsg.Text = "Complete Transactions added=" & Format(TheCountsAR(4), "#,##0") & ", Errs=" & Format(TheCountsAR(0), "0") & ", warnings=" & Format(TheCountsAR(1), "0") & " for file=" & filInput.Text
        WriteLog(lblMsg.Text, False, False, "", "", "", "", "", "", "added")
        ProcessInput = True

        GoTo prcssInpExit

        Catch ex As Exception
            ' Any exception ends up here. The message, plus the inner exception's message when
            ' there is one, becomes pOutReason. ProcessInput keeps whatever value it already had.
            Ern = Err.Number
            Erd = ex.Message
            pOutReason = "Process Input Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If
            If MyTesting Then Debugger.Break()
            DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        End Try

' Both labels share one cleanup path, reached by normal completion, aborts and the free-version
' limit alike.
PrcssInpExitBadWReason:

prcssInpExit: 'j 083115
        fnDebug("Process Input Exit " & ProcessInput & " " & pOutReason & " QBTAG=" & QBTag & " " & WhereAT, 5, False, True, True)

        Msg = ""
        ' Lists each transaction type until the first empty name. The amounts use
        ' "$##,###,##0.00", so 1234.5 prints as "$1,234.50".
        For e = 0 To UBound(zTransNamesAR) - 1

            If zTransNamesAR(e) = "" Then Exit For

            Msg = Msg & zTransNamesAR(e) & " This program execution=" & Format(TheAmtsThisExecAR(e), "$##,###,##0.00") & " This file=" & Format(TheAmtsInFileAR(e), "$##,###,##0.00") & vbCrLf
        Next
        If Msg <> "" Then
            Msg = "Dollar amounts per Transaction Type in the execution and file " & vbCrLf & vbCrLf & Msg

            WriteLog(Msg, lstOptSettings.GetItemChecked(25), False, "", "", "", "", "", "", "added")

        End If

        ExcelStuffM.closeSS()

        ' Only a failed run ended by Cancel (retB = 2) runs the break cleanup and clears the
        ' purchase lists.
        If ProcessInput = False Then
            If retB = 2 Then
                DoCommonAfterBreak()
                ' clear these lists, if decide to use again the clear them again b4 filling

                ClearAfterPurchaseBreak()

            End If

        End If

        ' so can change but not change it back
        SetCtls(True)

    End Function

End Class
