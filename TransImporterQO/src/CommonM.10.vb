' Loads a key=value settings file into the shared line array IniAR and applies the lines for one
' form to that form's controls. Each key is matched against a control's Tag, not its Name. The
' file is read from disk only when nothing is cached (iniNdx = 0) or a fresh read is requested;
' otherwise the cached lines are processed again. An optional keyword list limits which keys are
' applied and can end the scan early. Keys with no matching control, and values a control could
' not take, are collected and reported together at the end, subject to the caller's flags.
Imports Microsoft.VisualBasic.Compatibility.VB6


Partial Module CommonM '2015 changed to Common from modCommon

    ''' <summary>
    ''' pForm defaults to frmMain. pOnlyKW holds Like patterns that limit which keywords are
    ''' applied. pNew forces the file to be read again from disk. The two report flags decide
    ''' whether the closing warnings are shown.
    ''' </summary>
    Function ReadIni(Optional ByRef pForm As Form = Nothing, Optional ByRef pReportErr As Boolean = True, Optional ByRef pReportIniValErr As Boolean = True, Optional ByRef pOnlyKW() As String = Nothing, Optional pNew As Boolean = False) As Boolean

        '****************************************************************************************************************************
        ' Read the setting file and sets defaults if file not found
        '****************************************************************************************************************************
        Dim RecNbr As Short
        Dim iii As Short
        Dim i As Short
        Dim I2 As Short
        Dim I3 As Short
        Dim hits As Short
        Dim ccID As String
        Dim z As String = ""
        Dim KEYWDc As String
        Dim KEYVALc As String = ""
        Dim KEYArraycn As String = ""
        Dim KEYArraycncptr As String = ""
        Dim FRMNm As String = ""
        Dim KeyWordSav As String = ""
        Dim KeySubName As String = ""
        Dim ConOKToUpdate As Boolean
        Dim KeyWordCn As String
        Dim KeyWordCncptr As String
        Dim KeyWordLast As String
        Dim KeyWordValEx As String
        Dim KeyWordArrayCtl As String = ""
        Dim TextVal As String = ""
        Dim tmps As String = ""
        Dim tim As String = ""
        Dim FoundFrmB As Boolean
        Dim FRMSav As Form
        Dim FrmNmLable As String
        Dim FrmNmSub As String
        Dim CTLTg As String = ""
        Dim CTLNm As String = ""
        Dim CTLErD As String = ""
        Dim CTLIx As Short
        Dim MsgIniVal As String = ""
        Dim BadIni As String = ""
        Dim OnlyKWCnt As Short = -3
        Dim OnlyKWAR As Object
        Dim ReadIniVal As String = 0
        Dim iniMsgCnt As Short = 0
        Dim WIniFileNo As Short = -3
        Dim DirLst As DirListBox
        Dim DT As DateTimePicker
        Dim N As NumericUpDown

        Dim DbgIx As Integer = 0
        Dim iCtl As Integer = 0
        Dim iCtlFirst As Integer = 0
        Dim iCtlLast As Integer = 0

        On Error GoTo ErrorHandler

        fnDebug("Read Ini Entered FFn=" & iniFFn, 5,,, True)
        DbgIx = 0
        ReadIniVal = ""

        MsgIniVal = ""
        ' Migration of a legacy settings name: when the default ini name is in use and
        ' TransImporterQOini.txt exists in ProdPath, that text file becomes the ini. Any current
        ' ini is first moved aside to .BAK1.
        If iniFn.ToUpper = "TransImporterQO".ToUpper & ".INI" Then       '2013 jan change ini name
            If My.Computer.FileSystem.FileExists(ProdPath & "TransImporterQOini.txt") Then     '2013 jan change ini name
                If My.Computer.FileSystem.FileExists(iniFFn) Then               '2013 jan change ini name
                    fnDebug("Read Ini both Ini and txt.ini found - renaming to " & iniFFn & ".BAK1", 5,,, True)
                    ' RenameFile fails when the target already exists, so an older .BAK1 is
                    ' deleted first.
                    If My.Computer.FileSystem.FileExists(iniFFn & ".BAK1") Then
                        Kill(iniFFn & ".BAK1")
                    End If
                    ' RenameFile takes a bare new name, not a path, which is why iniFn is passed
                    ' here rather than iniFFn.
                    My.Computer.FileSystem.RenameFile(iniFFn, iniFn & ".BAK1")         '2013 jan change ini name
                    My.Computer.FileSystem.RenameFile(ProdPath & "TransImporterQOini.txt", iniFn)      '2013 jan change ini name
                    fnDebug("Read Ini.txt renamed to ini ", 5,,, True)
                Else
                    fnDebug("Read ini rename old ini to new " & iniFn, 5,,, True)
                    My.Computer.FileSystem.RenameFile(ProdPath & "TransImporterQOini.txt", iniFn)   '2013 jan change ini name
                    fnDebug("Read Ini.txt renamed to new ini ", 5,,, True)

                End If
            End If
        End If


        ' Kept so the error handler can name the file when it reports that the file is locked.
        TheFFN = iniFFn

        ' -9 means no keyword filter. With a filter, the count starts at the number of requested
        ' keywords and drops as exact keywords are found.
        OnlyKWCnt = -9
        If Not IsNothing(pOnlyKW) Then
            OnlyKWCnt = UBound(pOnlyKW) + 1
            ' Arrays are reference types, so the "~" marks added to found entries later are made
            ' in the caller's array as well.
            OnlyKWAR = pOnlyKW
        End If
        On Error GoTo ErrorHandler
        ' Without a form argument the main form's section is applied.
        If Not pForm Is Nothing Then
            FRMSav = pForm
        Else
            FRMSav = frmMain

        End If

        'this must be here so IniVerCon can be included 
        FRMNm = FRMSav.Name
        fnDebug("Read Ini form=" & FRMNm, 5,,, True)

        'Get Form from the Form array - Should be the same forms brought back by the control fx
        Dim iFoundNdx As Int16 = -9390
        i = 0
        ' The index counts only the non-Nothing entries before the match. That index then selects
        ' the form's control collection in CtlCollectionAR.
        For Each FRM In FormsAR
            If Not FRM Is Nothing Then
                If FRMSav.Name = FRM.Name Then
                    iFoundNdx = i
                    Exit For
                End If
                i += 1
            End If
        Next
        ' A form missing from FormsAR is not processed at all, and the file is not read.
        If iFoundNdx < 0 Then
            retB = 0
            Return False
        End If
reDo:
        ReDoIniSwt = False

        ' Cache rule: the disk is read only on the first call or when pNew is set. Otherwise
        ' processing jumps straight to the cached lines at ReadIniOpen1.
        If iniNdx = 0 OrElse pNew Then
            ' Sized with 1500 spare slots; the read loop grows it further by 100 at a time when
            ' needed.
            ReDim IniAR(iniNdx + 1500)
            iniNdx = 0
            BadIni = ""
            GoTo ReadIniOpen
        End If

        GoTo ReadIniOpen1

ReadIniOpen:
        ' When the ini is missing, an emergency copy named with a trailing "~" is offered in its
        ' place. With neither file present the function returns False.
        If My.Computer.FileSystem.FileExists(iniFFn) = False Then      '2013 jan change ini name

            fnDebug("Read Ini not found FFn=" & iniFFn, 5,,, True)             '2013 jan change ini name
            z = iniFFn & "~"                                      '2013 jan change ini name
            If My.Computer.FileSystem.FileExists(z) Then

                Msg = "Normal Ini file was not found but emergency backup file was found. Do you want to use it?. Cancel to terminate program."
                retB = MsgBox(Msg, MsgBoxStyle.YesNoCancel)
                ' MsgBox results: 2 is Cancel, which ends the program, and 6 is Yes. Any other
                ' answer (No) returns False.
                If retB = 2 Then
                    fnDebug("Read ini canceled by user", 5,,, True)
                    CloseEnd()
                ElseIf retB = 6 Then
                    ' The backup is copied into place rather than renamed, so the "~" copy
                    ' survives. A second copy with "~~" is also refreshed, deleting the old one
                    ' first because CopyFile will not overwrite.
                    My.Computer.FileSystem.CopyFile(z, iniFFn)
                    KeyWordLast = z & "~~"
                    If My.Computer.FileSystem.FileExists(KeyWordLast) Then ' 4/26/2011 file could have been converted
                        Kill(KeyWordLast)
                    End If
                    My.Computer.FileSystem.CopyFile(z, KeyWordLast)
                Else
                    Return False
                End If
            Else

                Return False
            End If

        End If
        WIniFileNo = IniFileNo
        ' The file is opened read-only and shared, so other readers are not blocked. If another
        ' process has it locked, error 70 reaches the handler, which offers a retry.
        FileOpen(WIniFileNo, iniFFn, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)

        fnDebug("Read Ini - file opened", 5,,, False)

        ' RecNbr is 1-based, and line n is stored at IniAR(n - 1). That keeps positions aligned
        ' with the file even for skipped comment lines.
        While Not EOF(WIniFileNo)
            z = LineInput(WIniFileNo)
            RecNbr += 1
            ' A line starting with ";" is a comment and is stored only when it is the version line
            ' (prefix iniVerCon). Other comment lines leave their slot Nothing, and Nothing is
            ' skipped later as an empty line.
            If Left(z, 1) = ";" Then
                If Left(z, 5) = iniVerCon Then
                    INIVer = Trim(Mid(z, 6))

                    'pad zeros
                    sAR = Split(ThisVer, ".")
                    ' IniVerNo is built from ThisVer, not from the file, by formatting each dotted
                    ' part as four digits. For example, "2.15" gives "00020015".
                    i = UBound(sAR)
                    tmps = ""
                    If i > -1 Then
                        For I2 = 0 To i
                            tmps &= Format(sAR(I2), "0000")
                        Next

                    End If
                    IniVerNo = tmps
                    ' Every newline variant in the version line, including the NL, NLc, LFc and
                    ' CRc markers, is reduced to vbLf before storing.
                    IniAR(RecNbr - 1) = Replace(Replace(Replace(Replace(Replace(Replace(z, NL, vbLf), vbCr, vbLf), NLc, vbLf), LFc, vbLf), CRc, vbLf), vbCr, vbLf)

                End If
            Else
                ' Remove Comments
                I2 = InStr(z, "=")
                ' The array is grown before storing, so RecNbr - 1 stays within bounds however
                ' long the file is.
                If RecNbr >= UBound(IniAR) Then
                    ReDim Preserve IniAR(RecNbr + 100)
                End If
                ' Text after the first tab is treated as a trailing comment and dropped. For
                ' example, "chkA=1<tab>note" is stored as "chkA=1".
                Dim zz As String() = Split(z, vbTab)
                If zz.Length > 1 Then
                    z = zz(0)
                End If
                IniAR(RecNbr - 1) = z
            End If
            fnDebug(z, 5, True, False, False)

        End While

        fnDebug("Read Ini File Read", 5, True, False, False)
        ' iniNdx becomes the number of cached lines and is what later calls see as the cache being
        ' present.
        iniNdx = RecNbr
        If WIniFileNo > 0 Then
            FileClose(WIniFileNo)
        End If

        ' The array is trimmed to the lines read, plus one spare slot.
        ReDim Preserve IniAR(RecNbr)

' Reached directly when the cached lines are reused.
ReadIniOpen1:
        fnDebug("Read Ini, Processing", 5,,, True)

        ' One pass over the cached lines. The current section name is tracked in KeyWordCn as
        ' headers go by.
        For i = 0 To iniNdx - 1


            If i = 21 Then
                hits = hits
            End If
            If MyTesting Then
                If FormMain.cboCol(cboColsMsgMemoEn).Size.Width <> 375 Then
                    hits = hits

                End If
            End If
            z = IniAR(i)

            RecNbr = i + 1


            FoundFrmB = False
            ' A line carrying the cboAllInd marker has the marker removed. For combo boxes, such a
            ' line adds the value to the list instead of selecting it.
            If InStr(z, cboAllInd) > 0 Then
                FoundFrmB = True
                z = Replace(z, cboAllInd, "")
                hits = hits
            End If

            KEYArraycn = z
            KEYArraycncptr = KEYArraycn
            If z = "" Then
                hits = hits

            End If
            ' TextVal keeps the original case and ccID is its uppercase form. Both are trimmed,
            ' while KEYArraycn keeps the raw line.
            TextVal = Trim(KEYArraycn)
            ccID = UCase(Trim(KEYArraycn))
            'Look for Control ArrayNDX to see if it is bad vaule
            I2 = InStr(KEYArraycn, "=")

            If I2 > 0 Then
                KeySubName = Trim(Left(KEYArraycn, I2 - 1))

            End If
            ' A "[name]" line opens a section, and "[]" closes it so that following keys belong to
            ' no form.
            If Left(ccID, 1) = "[" Then
                ' ERROR May write to the wrong one, but there could be more than one in the list as the key has a name [WINDOW NAME]{Formname}Key_Name ####

                If KeyWordCn <> FRMNm AndAlso Not KeyWordCn = "" AndAlso ccID = "[]" Then
                    ' Once a key of the target form has been applied, a closing "[]" met while
                    ' another form's section is open ends the pass. This assumes each form's keys
                    ' sit in one block.
                    If ConOKToUpdate Then
                        Exit For
                    End If

                    'need to deal with more than one windows (these are the sub forms which have () arrays indexing under forms
                End If
                ' Mid from position 2 of "[]" is "]", which is how the empty header is recognised.
                If Mid(ccID, 2) = "]" Then
                    KeyWordCn = ""
                    KeyWordCncptr = KeyWordCn
                Else

                    ' For "[frmMain]", KeyWordCn becomes "frmMain" and KeyWordSav becomes
                    ' "FRMMAIN".
                    KeyWordSav = Mid(ccID, 2, Len(ccID) - 2)
                    KeyWordCn = Mid(KEYArraycn, 2, Len(ccID) - 2)
                    KeyWordCncptr = KeyWordCn
                End If

            Else
                ' The first three characters of the section name are dropped for the label used in
                ' the not-found report. For example, "frmSettings" becomes "Settings", which is
                ' then shown as "Xtra Settings".
                FrmNmLable = Mid(KeyWordCn, 4)
                FrmNmSub = Mid(FRMSav.Name, 4)
                If FrmNmLable = "Settings" Then
                    FrmNmLable = "Xtra Settings"        ' s/b unique
                End If
                If FrmNmSub = "Settings" Then
                    FrmNmSub = "Xtra Settings"        ' s/b unique
                End If

                ' Keys in another form's section are skipped, or end the pass if the target
                ' section was already applied. Keys before any header count as belonging to the
                ' target form.
                If KeyWordCn <> FRMNm AndAlso Not KeyWordCn = "" Then
                    If ConOKToUpdate = True Then
                        Exit For
                    End If
                    GoTo NextI
                End If

                ' Empty lines, including the Nothing slots left by unstored comment lines, are
                ' skipped here.
                If Len(ccID) < 1 Then
                    GoTo NextI
                End If
                ' "*", "#", "!" and ";" at the start mark comment lines.
                If Left(ccID, 1) = "*" OrElse Left(ccID, 1) = "#" OrElse Left(ccID, 1) = "!" OrElse Left(ccID, 1) = ";" Then
                    GoTo NextI

                End If

                ' UCase
                I2 = InStr(ccID, "=")
                ' A non-comment line without "=" is reported as invalid and skipped.
                If I2 = 0 Then
                    Msg = "TransImporterQO invalid ini record #=" & CStr(RecNbr) & NL & KEYArraycn
                    ErrorHandling.DoErrorsNoReturn(Msg, "ERROR" & vbTab & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)

                    GoTo NextI
                End If
                ' The keyword and value are split at the first "=". For "cboCol(44)=Checking",
                ' KeyWord is "cboCol(44)", KeyVal is "Checking" and TextVal becomes "CHECKING" for
                ' case-insensitive comparison. KEYVALc keeps the untrimmed, exact-case value.
                KEYWDc = Left(ccID, I2 - 1)                                 ' KeyWord from ini
                KeyWord = Left(TextVal, I2 - 1)
                KeyVal = Mid(TextVal, I2 + 1)                             ' KeyValue from ini
                TextVal = UCase(KeyVal)                                    ' 5/31/2012

                KEYVALc = Mid(KEYArraycn, I2 + 1)                          ' KeyValue Exact Case from Ini, e.g value from textbox
                KeySubName = ""                                            'ap just declaring
                '
                KeyWordValEx = ""                                         'AP 06/17/2015
                KeyWordArrayCtl = ""

                ' The Case Else block always runs. It strips the optional [name] and (index)
                ' suffixes from the keyword.
                Select Case "x"                                         'AP 12/23/2009

                    Case Else

                        'capture the index number in ()
                        I2 = InStr(KeyWord, "[")
                        ' A bracket suffix names a list item. For "lstDB[Sales]=True",
                        ' KeyWordValEx is "Sales" and the keyword becomes "lstDB". A missing "]"
                        ' skips the line.
                        If I2 > 0 Then
                            I3 = InStr(I2 + 1, KeyWord, "]")
                            If I3 = 0 Then
                                Msg = "Invalid Control KeySubName Ini=" & z & ", rec#=" & RecNbr
                                GoTo NextI
                            End If
                            KeyWordValEx = Trim(Mid(KeyWord, I2 + 1, I3 - I2 - 1))
                            KeyWord = Left(KeyWord, I2 - 1)
                            KEYWDc = UCase(KeyWord)
                            hits = hits

                        End If
                        I2 = InStr(KeyWord, "(")
                        ' A parenthesised suffix is a control-array index. For "cboCol(44)",
                        ' KeyWordArrayCtl is "44" and the keyword is "cboCol". A missing ")" skips
                        ' the line.
                        If I2 > 0 Then
                            I3 = InStr(I2 + 1, KeyWord, ")")
                            iii = I3
                            If I3 = 0 Then


                                Msg = "Invalid Control Array Ini=" & z & ", rec#=" & RecNbr
                                GoTo NextI

                            End If
                            KeyWordArrayCtl = Mid(KEYWDc, I2 + 1, I3 - I2 - 1)
                            KeyWord = Left(KeyWord, I2 - 1)
                            KEYWDc = UCase(KeyWord)
                            hits = hits

                        End If

                        KEYWDc = UCase(KeyWord)

                        GoTo AfterFixCaseSensitive


                End Select
AfterFixCaseSensitive:

NewFormProc:

                'on enter -- contrl lostfocus triggerred for the autobaked control --  since row moved mouse stays. - bakes 2nd new row
                '            Column is gone after bake.
                ' on bake  -- Exit Sub ColLeave

                If KeyWordCn <> FRMNm AndAlso KeyWordCn <> "" Then  ' KeyWord not {KeyWordCn} Then


                    GoTo NextI
                End If
                ' Marks that the target form's section has been reached, which enables the early
                ' exits on the next foreign section.
                ConOKToUpdate = True

                ' Keyword filter: a line is applied only if its keyword matches one of the
                ' patterns with Like. An empty pattern entry reached in the scan skips the line.
                If Not IsNothing(pOnlyKW) Then


                    If OnlyKWCnt > 0 Then
                        For iii = 0 To UBound(OnlyKWAR)
                            z = UCase(OnlyKWAR(iii))

                            If z = "" Then
                                GoTo NextI
                            End If

                            ' An exact (non-wildcard) pattern is used once. It is prefixed with
                            ' "~" so it cannot match again, and the remaining count drops.
                            ' Wildcard patterns stay active and never lower the count.
                            If KEYWDc Like z Then
                                If Not InStr(z, "*") > 0 Then
                                    OnlyKWCnt -= 1
                                    OnlyKWAR(iii) = "~" & OnlyKWAR(iii)
                                    GoTo AfterOnlyKw
                                Else
                                    GoTo AfterOnlyKw
                                End If

                            End If
                        Next

                        ' No pattern matched, so the line is not applied.
                        GoTo NextI
                    Else
                        ' All exact keywords have been found, so the count goes negative and the
                        ' check at NextI ends the pass. For example, {"chkA","txtB"} starts at 2
                        ' and reaches 0 after both are applied; the next key in the section takes
                        ' it to -1 and stops reading. An empty filter array starts at 0 and stops
                        ' at the first key.
                        OnlyKWCnt = OnlyKWCnt - 1
                        GoTo NextI
                    End If
                End If
AfterOnlyKw:

                ' The first occurrence of the retired keyword txtDBNameDateTime, while the flag
                ' tested here is clear, shows a notice instead of being applied. The flag is then
                ' set.
                If KeyWord = "txtDBNameDateTime" AndAlso l = False Then
                    l = True

                    MyMsgBox("txtDBNameDateTime has been replaced with map setting dbdatetimeNm, please check the map files")
                Else


                    ' iCtlFirst stays 0, and the collection is addressed from Item(1) to
                    ' Item(Count), hence the +1 below.
                    iCtlLast = CtlCollectionAR(iFoundNdx).Count - 1

                    For iCtl = iCtlFirst To iCtlLast        ' See what's on the form when restoring the vales in the .ini file
                        CTL = CType(CtlCollectionAR(iFoundNdx).Item(iCtl + 1), Control)
                        CTLTg = ""
                        CTLNm = ""
                        CTLErD = ""
                        CTLIx = -3

                        CTLTg = CStr(CTL.Tag)
                        CTLNm = CTL.Name

                        ' Reading Text, and getting the array index, can raise for some controls.
                        ' Errors are suppressed here so one control cannot abort the scan.
                        On Error Resume Next
                        Err.Clear()
                        CTLErD = CTL.Text
                        CTLErD = CTL.Text
                        If FRMNm = "frmCustomFlds" Then
                            If CTLNm.StartsWith("_cboColCFItem") Then
                                hits = hits
                            End If

                        End If
                        ' If GetCTLIndex raises under Resume Next, CTLIx keeps -3, so the control
                        ' cannot match an indexed key.
                        CTLIx = GetCTLIndex(CTL)

                        Ern = Err.Number
                        Erd = Err.Description

                        ' A control with no text is described by its ToString instead.
                        If Len(CTLErD) = 0 Then
                            CTLErD = CTL.ToString
                        End If
                        On Error GoTo ErrorHandler

                        If CTLIx > -1 Then
                            hits = hits
                        End If
NewnaeTFg:
                        ' Only the Tag part before the first backslash is the settings key. For
                        ' example, the Tag "cboCol\ref" matches the keyword "cboCol".
                        I2 = InStr(CTLTg, "\") 'dbRef)
                        If I2 > 0 Then
                            CTLTg = Trim(Left(CTLTg, I2 - 1))
                        End If

                        ' Controls with no Tag are never matched from the settings.
                        If Len(CTLTg) = 0 Then


                            GoTo NextNxt
                        End If
                        ccID = UCase(CTLTg)


                        If CTLNm = FormMain._cboCol_44.Name Then
                            If KEYArraycn.StartsWith("cboCol(44)") Then
                                hits = hits
                            End If
                        End If
                        ' The comparison ignores case. When the key carries an (index), the
                        ' control's array index must equal it too, so "cboCol(44)" fits only the
                        ' control with index 44.
                        If KEYWDc = UCase(CTLTg) Then
                            If Len(KeyWordArrayCtl) > 0 Then
                                If TypeOf CTL Is ComboBox Then                      '2013 jan
                                    If CTLIx <> Val(KeyWordArrayCtl) Then GoTo NextNxt
                                Else
                                    If CTLIx <> Val(KeyWordArrayCtl) Then
                                        GoTo NextNxt
                                    End If
                                End If
                                hits = hits
                            End If
                            If FRMNm = "frmCustomFlds" Then
                                If CTLNm.StartsWith("_cboColCFItem") Then
                                    hits = hits
                                End If

                            End If

                            ' Type tests are ordered so that derived types are caught first.
                            ' CheckedListBox, DirListBox and FileListBox come before ListBox, and
                            ' CheckBox and RadioButton come before Button.
                            If TypeOf CTL Is CheckBox Then


GetCheckBox:

                                CHK = CType(CTL, CheckBox)
                                ' Only 0, 1 or text whose Val is 0, such as "True" or "False", is
                                ' applied. An empty value or one above 1 is listed for the value
                                ' warning instead. The string is converted to Boolean on
                                ' assignment.
                                If KeyVal = "" OrElse Val(KeyVal) > 1 Then
                                    'should be disabled on the form but could be enabled in the ini file 2015 aug 7

                                    iniMsgCnt += 1

                                    ' iniMsgCnt is shared by both warning lists and caps how many
                                    ' entries are collected.
                                    If iniMsgCnt < TCTrnsAccntModedEn Then
                                        MsgIniVal &= KeyVal & ", screen=[" & FRMSav.Text & " #" & i & " " & Mid(CHK.Text, 4) & KEYArraycn & NL

                                    End If
                                    GoTo NextI
                                Else
                                    CHK.Checked = KeyVal

                                End If
                                GoTo NextI
                            ElseIf TypeOf CTL Is TextBox Then
                                txt = CType(CTL, TextBox)
                                If CTLNm = "_txtAttributeFieldNo_0" Then
                                    hits = hits
                                End If
                                ' Text boxes receive the exact-case, untrimmed value, so leading
                                ' spaces and case are kept.
                                txt.Text = KEYVALc
                                GoTo NextI
                            ElseIf TypeOf CTL Is Label Then
                                ' Labels receive the trimmed value.
                                CTL.Text = KeyVal
                                GoTo NextI

                            ElseIf TypeOf CTL Is RadioButton Then                   ' 12-21-2008 new added
                                OPT = CType(CTL, RadioButton)

                                ' Radio buttons accept only TRUE, FALSE, 0 or 1, in any case.
                                ' Anything else leaves the button unchanged.
                                If TextVal = "TRUE" OrElse TextVal = "FALSE" OrElse TextVal = "0" OrElse TextVal = "1" Then
                                    OPT.Checked = KeyVal

                                End If
                                GoTo NextI

                            ElseIf TypeOf CTL Is ComboBox Then
                                CBO = CType(CTL, ComboBox)
                                If MyTesting AndAlso CBO.Name = "_cboCol_63" Then
                                    hits = hits
                                End If


                                ' An empty value leaves the combo untouched.
                                If Len(KeyVal) > 0 Then
                                    I2 = CBO.Items.Count                '20091225

                                    ' Marked lines add the value to the list when no item matches
                                    ' it, ignoring case. They never change the selection.
                                    If FoundFrmB Then

                                        For I2 = 0 To CBO.Items.Count - 1
                                            If TextVal = UCase(CBO.Items(I2)) Then
                                                Exit For

                                            End If
                                        Next
                                        ' When the search finds nothing, the For loop leaves I2
                                        ' equal to Count.
                                        If I2 >= CBO.Items.Count Then
                                            CBO.Items.Add(KeyVal)
                                        End If

                                        GoTo NextI
                                    End If

                                    ' An empty account combo, when bAccountPermissionsErr is set,
                                    ' takes the value as its only item and selects it.
                                    If CBO.Items.Count = 0 Then
                                        Dim iAccKwAcc As Boolean = InStr(UCase(CTLNm), "ACCNT") > 0
                                        If iAccKwAcc Then
                                            If bAccountPermissionsErr Then
                                                CBO.Items.Add(KeyVal)
                                                CBO.SelectedIndex = CBO.Items.Count - 1

                                                GoTo NextI
                                            End If
                                        End If
                                    End If
                                    Dim tytotal As Int16 = CBO.Items.Count
                                    tmps = UCase(KeyVal)

                                    ' The value is selected by a case-insensitive match against
                                    ' the item texts, and the first match wins.
                                    For I2 = 0 To CBO.Items.Count - 1
                                        tmps = UCase(CBO.Items(I2).ToString)
                                        If TextVal = tmps Then
                                            CBO.SelectedIndex = I2
                                            GoTo NextI


                                        End If
                                    Next I2
                                    ' had a startup prob on loading the ini file and the cbo was not filled, including the search box - Good news to see it in the msg alerting the user
                                    If Not chkBypassItemQueryLogical AndAlso frmSettingsBase.chkCacheEnabled.Checked AndAlso InStr(UCase(CTLNm), "ITEM") > 0 _
                                        AndAlso CBO.DropDownStyle <> ComboBoxStyle.DropDown Then  '20130723

                                        ' No item matched. Item combos that are not DropDown
                                        ' style, with the cache enabled and the bypass off, report
                                        ' the value rather than adding it.
                                        iniMsgCnt += 1

                                        If iniMsgCnt < TCTrnsAccntModedEn Then
                                            MsgIniVal &= KeyVal & ", screen=[" & FRMSav.Text & "] #" & i & " " & Mid(CBO.Text, 4) & KEYArraycn & NL
                                        End If
                                    Else
                                        ' A DropDownList without a match is reported. A Simple
                                        ' combo adds the value and selects it. A DropDown combo
                                        ' goes on to the block below.
                                        Select Case CBO.DropDownStyle
                                            Case ComboBoxStyle.DropDownList
                                                iniMsgCnt += 1 '20182712
                                                If iniMsgCnt < TCTrnsAccntModedEn Then
                                                    MsgIniVal &= KeyVal & ", screen=[" & FRMSav.Text & "] #" & i & " " & Mid(CBO.Text, 4) & KEYArraycn & NL
                                                End If
                                            Case ComboBoxStyle.Simple, ComboBoxStyle.DropDown ' User entered allowed
                                                If CBO.DropDownStyle = ComboBoxStyle.Simple Then
                                                    CBO.Items.Add(KeyVal)
                                                    CBO.SelectedIndex = CBO.Items.Count - 1
                                                    GoTo NextI
                                                End If

                                        End Select

                                    End If
                                    ' A combo with fewer than two items, or of DropDown style,
                                    ' still gets the value appended and selected. For example, a
                                    ' DropDown combo holding "A" and "B" with value "C" ends with
                                    ' "C" selected. DropDown combos take the exact-case value.
                                    If CBO.Items.Count < 2 OrElse CBO.DropDownStyle = ComboBoxStyle.DropDown Then 'set the text anyway
                                        If MyTesting AndAlso CBO.Name = "_cboCol_63" Then
                                            hits = hits
                                        End If
                                        If CBO.DropDownStyle = ComboBoxStyle.DropDown Then
                                            CBO.Items.Add(KEYVALc)
                                        Else
                                            CBO.Items.Add(KeyVal)
                                        End If
                                        CBO.SelectedIndex = CBO.Items.Count - 1
                                        If MyTesting AndAlso CBO.Name = "_cboCol_63" Then
                                            If CBO.Size.Width <> 375 Then
                                                hits = hits

                                            End If
                                        End If

                                        GoTo NextI
                                    Else
                                        If MyTesting AndAlso CBO.Name = "_cboCol_63" Then
                                            If CBO.Size.Width <> 375 Then
                                                hits = hits
                                            End If

                                        End If

                                        GoTo NextI
                                    End If

                                    GoTo NextI
                                Else
                                    If MyTesting AndAlso CBO.Name = "_cboCol_63" Then
                                        If CBO.Size.Width <> 375 Then
                                            hits = hits
                                        End If
                                    End If
                                    GoTo NextI
                                End If

                            ElseIf TypeOf CTL Is DirListBox Then                        ' 12-21-2008 new added
                                DirLst = CType(CTL, DirListBox)

                                ' A directory that does not exist is left unset, and the line goes
                                ' to the "values not found" warning.
                                If My.Computer.FileSystem.DirectoryExists(KeyVal) Then
                                    DirLst.Path = KeyVal
                                Else
                                    ReadIniVal &= z & NL
                                End If
                                GoTo NextI

                            ElseIf TypeOf CTL Is FileListBox Then
                                FIL = CType(CTL, FileListBox)

                                ' The value is split at its last backslash, and the folder part
                                ' becomes the list's Path if it exists. For example,
                                ' "C:\Data\in.txt" sets Path to "C:\Data".
                                For I2 = Len(KeyVal) To 1 Step -1
                                    If Mid(KeyVal, I2, 1) = "\" Then
                                        z = Mid(KeyVal, I2 + 1)
                                        tmps = Left(KeyVal, I2 - 1)
                                        If My.Computer.FileSystem.DirectoryExists(tmps) Then
                                            FIL.Path = Left(KeyVal, I2 - 1)
                                        End If

                                        Exit For

                                    End If
                                Next
                                GoTo NextI

                            ElseIf TypeOf CTL Is CheckedListBox Then                        'dennis add 12-21-2008
                                CLST = CType(CTL, CheckedListBox)
                                z = CLST.Name
                                If KeyVal = "" Then
                                    GoTo NextI
                                End If   ' Nothing to update
                                ' The bracket suffix picks the item, either by name (trimmed,
                                ' ignoring case) or by numeric position. The value is converted to
                                ' Boolean for the check state. Without a suffix nothing changes.
                                If KeyWordValEx <> "" AndAlso Not IsNumeric(KeyWordValEx) Then   ' Use internal reference # 
                                    tmps = UCase(KeyWordValEx)
                                    For I2 = 0 To CLST.Items.Count - 1
                                        ' Find internal reference that matches CurDBName
                                        tim = UCase(Trim(CLST.Items(I2)))
                                        If tmps = tim Then
                                            CLST.SetItemChecked(I2, KeyVal)
                                            GoTo NextI
                                        End If
                                    Next
                                    GoTo NextI

                                ElseIf IsNumeric(KeyWordValEx) Then
                                    ' An out-of-range position is logged through fnDebug instead
                                    ' of reaching the error handler.
                                    I2 = CShort(Val(KeyWordValEx))
                                    On Error Resume Next
                                    CLST.SetItemChecked(I2, KeyVal)                        'set the value
                                    Ern = Err.Number                                        'if an error 
                                    Erd = Err.Description
                                    On Error GoTo ErrorHandler
                                    If Ern <> 0 Then
                                        fnDebug("Readini Error " & FRMNm & " Err=" & Ern & " " & Erd & " " & CTLNm & " " & KEYArraycn, 5,,, True)
                                    End If
                                    GoTo NextI

                                Else
                                    GoTo NextI
                                End If
                            ElseIf TypeOf CTL Is ListBox Then
                                LST = CType(CTL, ListBox)
                                z = LST.Name

                                ' Only MultiExtended lists are restored, and other selection modes
                                ' are skipped.
                                If LST.SelectionMode = SelectionMode.MultiExtended Then
                                    If KeyWordValEx <> "" Then                           ' Use internal reference # 
                                        If Not IsNumeric(KeyWordValEx) Then
                                            ' Only fetch by name
                                            For I2 = 0 To LST.Items.Count - 1
                                                tim = UCase(Trim(LST.Items(I2).ToString))
                                                If UCase(KeyWordValEx) = tim Then
                                                    LST.SetSelected(I2, KeyVal)
                                                    GoTo NextI

                                                End If
                                            Next
                                        End If


                                    Else
                                        ' With no suffix, Val("") gives 0, so the first item is
                                        ' selected, and the value is then appended as a new item.
                                        I2 = CShort(Val(KeyWordValEx))
                                        If LST.Items.Count > I2 Then

                                            LST.SetSelected(I2, True)
                                        End If
                                    End If
                                    ' A named item not found in the list is appended. Because the
                                    ' search left I2 equal to the old Count, the new item is the
                                    ' one selected, using the value as its selected state. For
                                    ' example, items A and B with "lst[C]=True" add C at position
                                    ' 2 and select it.
                                    B = True
                                    If KeyWordValEx <> "" Then
                                        B = KeyVal
                                        LST.Items.Add(KeyWordValEx)

                                    Else
                                        LST.Items.Add(KeyVal)

                                    End If
                                    If LST.Items.Count > I2 Then

                                        LST.SetSelected(I2, B)
                                        GoTo NextI

                                    Else
                                        GoTo NextI

                                    End If
                                Else


                                    GoTo NextI


                                End If


                            ElseIf TypeOf CTL Is DateTimePicker Then
                                DT = CType(CTL, DateTimePicker)
                                ' A time-format picker ignores a value that has a date part but no
                                ' time. A value with both is applied whole.
                                If DT.Format = DateTimePickerFormat.Time Then
                                    I2 = InStr(KeyVal, "/")
                                    I3 = InStr(KeyVal, ":")
                                    If I2 > 0 AndAlso I3 > 0 Then
                                        ' A date with a time is kept whole, so the picker shows that time.
                                    ElseIf I2 > 0 AndAlso I3 = 0 Then
                                        GoTo NextI
                                    End If
                                End If


                                If DT.Format = DateTimePickerFormat.Time Then
                                    hits = hits
                                End If

                                ' Values that do not parse as a date are silently ignored.
                                If KeyVal <> "" AndAlso IsDate(KeyVal) Then
                                    DT.Value = CDate(KeyVal)

                                    GoTo NextI
                                Else
                                    GoTo NextI
                                End If

                            ElseIf TypeOf CTL Is Button Then
                                CMD = CType(CTL, Button)
                                z = CMD.Name
                                ' A button's caption comes from the trimmed value.
                                CMD.Text = KeyVal

                                GoTo NextI

                            ElseIf TypeOf CTL Is NumericUpDown Then
                                N = CType(CTL, NumericUpDown)

                                ' Only numeric values are assigned to the up-down control.
                                If IsNumeric(KeyVal) Then
                                    N.Value = KeyVal

                                End If


                                GoTo NextI
                            End If

                        End If                          'Wrong control
                        '2013 jan
NextNxt:
                        Dim i3a As Object = CTL

                        ' DbgIx records the position of the last control examined.
                        If DbgIx > -1 Then
                            DbgIx = iCtl
                        End If

                        ' Stops scanning once the keyword filter count has gone negative.
                        If Not IsNothing(pOnlyKW) AndAlso OnlyKWCnt < 0 Then
                            GoTo ReadIniClose
                        End If
NextCTL:
                    Next
                    ' The loop ran out without a NextI jump, which means no control's Tag matched
                    ' this key. The line is therefore added to the not-found report, using the
                    ' same cap.
                    iniMsgCnt += 1

                    If iniMsgCnt < TCTrnsAccntModedEn Then
                        BadIni &= RecNbr & " screen=[" & FrmNmLable & "]" & KEYArraycn & " " & vbCrLf
                    End If
                End If
UpdateSEcond:
            End If
NextI:
            KeyWordCn = KeyWordCncptr
            ' The filter's stop condition is also checked after every line, so the remaining lines
            ' are not scanned once all exact keywords are applied.
            If Not IsNothing(pOnlyKW) AndAlso OnlyKWCnt < 0 Then
                fnDebug("Read ini Exit Ini ", 5,, False, True)
                GoTo ReadIniClose
            End If

        Next
        fnDebug("Read ini ending ", 5,,, True)

ReadIniClose:

        ' The warnings are shown only when pReportErr is set. Unknown keys, rejected values and
        ' missing folders each get their own message.
        If pReportErr Then
            If BadIni <> "" Then
                Msg = "The following ini KeyWords were not found. Usaully occurs when updating a version of this program and the settings have changed - " & vbCrLf & "This will disappear after you save the settings" & vbCrLf & "You may receive this message more than once" & NL & NL & "YOU SHOULD CHECK YOUR SETTINGS. Continue?" & NL & NL & "Normal response is to click on YES" & NL & BadIni
                ErrorHandling.DoErrorsNoReturn(Msg, "WARNING" & vbTab & vbTab & vbTab & vbTab & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
            End If
            If MsgIniVal <> "" Then
                If pReportIniValErr Then
                    Msg = "The following ini Values were not found in QuickBooks but where in the config file. Usaully occurs when something in QuickBooks changes and do no match the settings in this program " & vbCrLf & "This will disappear after you save the settings" & vbCrLf & "You may receive this message more than once" & NL & NL & "YOU SHOULD CHECK YOUR SETTINGS. Continue?" & NL & NL & "Normal response is to click on YES" & NL & MsgIniVal
                    ' When the cap was reached, the message notes that the list is incomplete.
                    If iniMsgCnt >= TCTrnsAccntModedEn Then
                        Msg = Msg & vbCrLf & "Only the first " & iniMsgCnt & " were shown"
                    End If
                    ErrorHandling.DoErrorsNoReturn(Msg, "WARNING" & vbTab & vbTab & vbTab & vbTab & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)

                End If
            End If

            ' Currently filled only by DirListBox lines whose folder does not exist.
            If ReadIniVal <> "" Then
                Msg = "Config Settings (Read Ini): The Following values were not found  " & vbCrLf & vbCrLf & ReadIniVal  ' only using when a Tx file subdir is not found currently
                ErrorHandling.DoErrorsNoReturn(Msg, "WARNING" & vbTab & vbTab & vbTab & vbTab & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                If iniMsgCnt >= TCTrnsAccntModedEn Then
                    Msg = Msg & vbCrLf & "Only the first " & iniMsgCnt & " were shown"
                End If

            End If

        End If

ReadIniOldStyle:
        fnDebug("Read ini Exit", 5,,, True)
        Return True

ErrorHandler:
        Ern = Err.Number
        Erd = Err.Description

        Msg = "Read ini Err=" & Ern & " " & Erd

        ' Error 70 (permission denied) means the file is held by another process. Answering No (7)
        ' ends the program; otherwise execution resumes at the file-open step, which reads the
        ' file from the start again.
        If Ern = 70 Then
            Msg = TheFFN & " is held by another process, retry?"
            retB = MyMsgBox(Msg, MsgBoxStyle.YesNo, "TransImporterQO")
            If retB = 7 Then
                CloseEnd()
            End If


            ' Resume always returns to the open step, wherever the error occurred.
            Resume ReadIniOpen

        End If
        ' In testing mode the debugger breaks and execution continues after the failing statement.
        If MyTesting Then
            Stop
            Resume Next
            Resume
            retB = 0
            Return False

        End If
        If MyTesting Then
            Stop
            Resume
        End If
        ' The file is closed before returning, so a later call can open it again.
        If WIniFileNo > 0 Then
            FileClose(WIniFileNo)
        End If
        ' Error 53 (file not found) returns False without a message.
        If Ern = 53 Then
            Return False
        End If
        ErrorHandling.DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & vbTab & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)

        ' Nothing assigns the function name, so this returns its default, False.
        Return ReadIni

    End Function

End Module
