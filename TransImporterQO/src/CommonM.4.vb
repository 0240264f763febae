' Writes one form's control values to the settings file as a bracketed section, and cleans amount
' strings so they can be parsed as numbers. SaveSettingsDoIt finds the form's position among the
' non-Nothing entries of FormsAR and uses that same position to read CtlCollectionAR. It writes
' key=value lines to the shared handle IniFileNo and also stores each line in IniAR(iniNdx). Calls
' can be chained: the call with pOpen True starts the file, the call with pClose True finishes it,
' and any calls in between must pass pOpen False so they reuse the handle that is already open.
' FixAmt strips sign parentheses, currency symbols, group separators and bold or break tags before
' an IsNumeric check.
Imports System.IO
Imports System.Reflection
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Module CommonM

   Private r As Integer

   ''' <summary>
   ''' pJustDump True writes only the version line (when opening), the section header and the
   ''' closing "[]", with no control lines. pOpenHow "A" appends straight to iniFFn; any other value
   ''' writes to iniFFn &amp; "~", which replaces iniFFn only in the call that closes.
   ''' </summary>
   Public Sub SaveSettingsDoIt(Optional ByRef pForm As Form = Nothing, Optional ByRef pOpen As Boolean = True, _
      Optional ByRef pClose As Boolean = True, Optional pJustDump As Boolean = False, Optional pFFN As String = "", _
      Optional pOpenHow As String = "", Optional pDOFndebug As Boolean = True, Optional pDebugLevel As Int16 = 5, _
      Optional ByRef pOutReason As String = "")
      Dim tNFo, szIn, tFI As String
      Dim iLnNo As Short, iCnt As Int32
      Dim iMax, iNdx, iUB, iNdxIniDefaults As Int32
      Dim fmA As Form
      Dim ctl As Control
      Dim FormNdx As Int16
      Dim iwh, jwh, kwh As Int32 'temp version
      Dim Im As Int32
      Dim iFilPath, iTFN, iPartsAR(), ipartsdir, itest As String
      Dim ctlNmAAA, ctlNmBBB, ctlNmCCC, ctlNmCCCuc As String
      Dim ctl1index As Short
      Dim yResume As Short

      On Error GoTo Err_Renamed

      iLnNo = 0
      iwh = 0
      tNFo = ""
      szIn = ""
      tFI = ""
      iMax = 0
      ' The shared SaveSettingsinHere flag blocks re-entry, for example from a message box raised
      ' during a save. Every path through ExitSub clears it again.
      If SaveSettingsinHere Then
         Exit Sub
      End If

      SaveSettingsinHere = True
      If Not pForm Is Nothing Then tNFo = pForm.Name
      If Not pForm Is Nothing Then
         fmA = pForm
      Else
         fmA = frmMain
      End If
      tNFo = "" 'one blank line before each header
      ' The default of -292 stays negative when no name matches, and the check below then reports
      ' the form as not found.
      FormNdx = -292 'some number that can not be an index into array
      iNdx = 0
      ' The index counts only non-Nothing entries, so a Nothing slot earlier in FormsAR shifts
      ' every later form down by one. The position must line up with CtlCollectionAR's layout.
      For Each FRM In FormsAR
         If Not (FRM Is Nothing) Then
            If fmA.Name = FRM.Name Then
               FormNdx = iNdx
               Exit For
            End If
            iNdx += 1
         End If
      Next
      If FormNdx < 0 Then
         If pDOFndebug Then
            Call fnDebug("Save Settings Do It Form not found " & fmA.Name & " no=" & CStr(FormNdx), pDebugLevel)
         End If
         MyMsgBox("Form not found " & fmA.Name & " settings may not have saved successfully")
      Else

         iniChanged = False
RedimSaveFile:
         If pOpen Then
            If pDOFndebug Then
               Call fnDebug("Save Settings Entered " & fmA.Name, pDebugLevel)
            End If
            ' The previous file is kept as iniFFn.bak. Kill and MoveFile run under Resume Next, so
            ' a missing or locked backup does not stop the save.
            If My.Computer.FileSystem.FileExists(iniFFn) AndAlso pOpen AndAlso pOpenHow <> "A" Then
               TheFFN = iniFFn & ".bak"
               On Error Resume Next
               Kill(TheFFN)
               My.Computer.FileSystem.MoveFile(iniFFn, TheFFN)
               On Error GoTo Err_Renamed
            Else
               TheFFN = iniFFn
               ' When there is no existing file, the folder path is built by blanking the last
               ' part of the path. Only one missing parent level above that folder is created
               ' before MkDir makes the folder itself.
               sAR = Split(iniFFn, "\")
               iCnt = UBound(sAR)
               If iCnt > 0 Then
                  If bIniInUserAppData Then
                     Dim iCnt1 As Int32
                     sAR(iCnt) = ""

                     szIn = Join(sAR, "\")
                     If Right(szIn, 1) = "\" Then
                        szIn = Left(szIn, Len(szIn) - 1)
                     End If
                     If Not My.Computer.FileSystem.DirectoryExists(szIn) Then
                        sAR = Split(szIn, "\")
                        iCnt1 = UBound(sAR)
                        If iCnt1 > 0 Then
                           sAR(iCnt1) = ""

                           tFI = Join(sAR, "\")
                           If Not My.Computer.FileSystem.DirectoryExists(tFI) Then
                              MkDir(tFI)
                           End If
                        End If
                        MkDir(szIn)
                     End If
                  End If
               End If
            End If
            ' Closing any handle still open avoids a file-already-open error when FileOpen reuses
            ' the same number.
            If IniFileNo > 0 Then
               FileClose(IniFileNo)
            End If
            If pOpenHow = "A" Then
               FileOpen(IniFileNo, iniFFn, OpenMode.Append)
            Else
               FileOpen(IniFileNo, iniFFn & "~", OpenMode.Output)
            End If

            ' The version header is written only by the call that opens the file. Chained calls
            ' add just their own sections.
            tNFo = iniVerCon & My.Application.Info.Version.ToString
            PrintLine(IniFileNo, tNFo)
            IniAR(iniNdx) = tNFo
            iLnNo += 1
         End If

         tNFo = "[" & fmA.Name & "]"
         PrintLine(IniFileNo, tNFo)
         IniAR(iniNdx) = tNFo
         iLnNo += 1

         If pDOFndebug Then
            Call fnDebug(tNFo, pDebugLevel, True, True, True)
         End If
         If FormNdx < 0 Then
            Msg = "unable to save the settings, Form ndx is negative (" & CStr(FormNdx) & ") "
            ErrorHandling.DoErrorsNoReturn(ErrorC, Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
            GoTo ExitSub
         End If
         iNdxIniDefaults = 0
         ' Each control gets its key from its Tag, cut at the first backslash. For example, the
         ' Tag "cboX \ note" gives the key "cboX". A control with an empty key is not written.
         For Each ctl In CtlCollectionAR(FormNdx)
            iNdxIniDefaults += 1
            itest = UCase(fmA.Name)
            ctlNmAAA = ""
            ctlNmBBB = ""
            ctlNmCCC = ""
            ctl1index = -71
            On Error Resume Next
            ctlNmAAA = ctl.Name
            ctlNmBBB = ctl.Tag
            ctlNmCCC = ctl.Text
            If ctlNmAAA = "filInput" Then
               iNdx = iNdx
            End If
            iNdx = InStr(ctlNmBBB, "\")
            If iNdx > 0 Then
               ctlNmBBB = Trim(Left(ctlNmBBB, iNdx - 1))
            End If
            If Len(ctlNmCCC) = 0 Then
               ctlNmCCC = ctl.Text
            End If
            On Error GoTo Err_Renamed

            ' Reading the index under Resume Next lets controls that are not part of a control
            ' array fail quietly. The error number is kept in Ern for the decision below.
            On Error Resume Next
            Err.Clear()
            ctl1index = -3
            ctl1index = GetCTLIndex(ctl)
            Ern = Err.Number
            Erd = Err.Description
            On Error GoTo Err_Renamed

            If pJustDump = False Then
               If Len(ctlNmBBB) > 0 Then
                  ctlNmCCCuc = UCase(ctlNmBBB)
                  ' A control whose text equals its default is skipped, so only changed values are
                  ' written. Both the form and the name are matched with Like patterns, and a
                  ' blank default form becomes "*", which matches every form. The first row whose
                  ' form and name both match settles the case: an equal value skips the control,
                  ' and a different value stops the search and writes it.
                  If Not iniDefaultValAR Is Nothing Then
                     iUB = UBound(iniDefaultValAR)
                     For iNdx = 0 To iUB
                        If iNdx = 69 Then
                           iNdx = iNdx
                        End If
                        tNFo = UCase(iniDefaultFormAR(iNdx))
                        If iniDefaultFormAR(iNdx) = "" Then tNFo = "*"
                        If ctlNmBBB = "cboTemplate" Then
                           If iniDefaultNamesAR(iNdx) = ctlNmBBB Then
                              iNdx = iNdx
                           End If
                        End If
                        If itest Like tNFo Then
                           If ctlNmCCCuc Like UCase(iniDefaultNamesAR(iNdx)) Then
                              If ctl.Text = iniDefaultValAR(iNdx) Then
                                 GoTo NextCntlIN
                              Else
                                 Exit For
                              End If
                           End If
                        End If
                     Next
                  End If
                  On Error Resume Next
                  Err.Clear()
                  ctl1index = -3
                  ctl1index = GetCTLIndex(ctl)
                  Ern = Err.Number
                  Erd = Err.Description
                  On Error GoTo Err_Renamed
                  ' Error 343 (object not an array) or a negative index means a plain control,
                  ' which falls through to the unindexed "key=value" form below. Any other error
                  ' goes to the handler.
                  If Ern = 343 Or ctl1index < 0 Then
                  Else
                     If Ern Then GoTo Err_Renamed

                     ' Indexed controls are written as key(index)=value, for example
                     ' "txtAmt(2)=15".
                     tNFo = ctlNmBBB & "(" & CStr(ctl1index) & ")" & "=" & ctl.Text

                     If TypeOf ctl Is CheckBox Then
                        CHK = ctl
                        tNFo = ctlNmBBB & "(" & CStr(ctl1index) & ")" & "=" & CHK.Checked
                     ElseIf TypeOf ctl Is RadioButton Then
                        OPT = ctl
                        ' Only the selected option button of a group is stored, so a group
                        ' produces one True line rather than a line per button.
                        If OPT.Checked Then
                           tNFo = ctlNmBBB & "(" & CStr(ctl1index) & ")" & "=" & OPT.Checked
                        Else
                           'don't save it
                           Continue For
                        End If
                     ElseIf TypeOf ctl Is TextBox Then
                     ElseIf TypeOf ctl Is FileListBox Then
                        FIL = ctl
                        ' A file list stores its folder and the selected file joined as one path.
                        tNFo = ctlNmBBB + "=" + FIL.Path + "\" + ctl.Text
                     ElseIf TypeOf ctl Is ComboBox Then
                        CBO = ctl
                     ElseIf TypeOf ctl Is Label Then
                     ElseIf TypeOf ctl Is DateTimePicker Then  'this should be jumped because this is not stored in ini
                        Dim DTP As DateTimePicker
                        DTP = ctl
                        ' A date picker only gives a line of its own when its Text is empty, and
                        ' then its Value is stored. Otherwise it keeps the generic ctl.Text line
                        ' built earlier.
                        If DTP.Text = "" Then
                           tNFo = ctlNmBBB & "(" & CStr(ctl1index) & ")" & "=" & DTP.Value
                        End If
                     ElseIf TypeOf ctl Is CheckedListBox Then
                        ' Checked lists write one line per item, such as "key(0)[Item]=True".
                        ' Continue For skips the shared single-line write below.
                        tNFo = ctlNmAAA
                        iNdx = iNdx
                        CLST = ctl
                        For iNdx = 0 To CLST.Items.Count - 1
                           tNFo = ctlNmBBB & "(" & CStr(ctl1index) & ")" & "[" & CLST.Items(iNdx) & "]" & "=" & CLST.GetItemChecked(iNdx)
                           PrintLine(IniFileNo, tNFo)
                           IniAR(iniNdx) = tNFo
                           iLnNo += 1

                        Next
                        Continue For
                     Else
                     End If
                     If MyTesting Then
                        If Left(ctlNmAAA, 3) = "mnu" Then
                           iNdx = iNdx
                        End If
                     End If
                     ' Embedded CR, LF and CRLF are swapped for the NLc, LFc and CRc markers so
                     ' that each entry stays on one physical line. Reading the file back must
                     ' reverse these markers.
                     tNFo = Replace(Replace(Replace(tNFo, NL, NLc), vbLf, LFc), vbCr, CRc)
                     PrintLine(IniFileNo, tNFo)
                     IniAR(iniNdx) = tNFo
                     iLnNo += 1

                     Continue For
                  End If
                  ' This is the unindexed form, "key=value". The type checks below follow the same
                  ' rules as the indexed branch, with ListBox handled in addition.
                  tNFo = ctlNmBBB & "=" & ctl.Text
                  If TypeOf ctl Is CheckBox Then
                     CHK = ctl
                     tNFo = ctlNmBBB & "=" & CHK.Checked
                  ElseIf TypeOf ctl Is RadioButton Then
                     OPT = ctl
                     If OPT.Checked Then
                        tNFo = ctlNmBBB & "=" & OPT.Checked
                     Else
                        'don't save it
                        Continue For
                     End If
                  ElseIf TypeOf ctl Is TextBox Then
                  ElseIf TypeOf ctl Is ComboBox Then
                     CBO = ctl
                     If CBO.DropDownStyle = ComboBoxStyle.DropDown Then
                        iNdx = iNdx
                     End If
                  ElseIf TypeOf ctl Is CheckedListBox Then
                     tNFo = ctlNmAAA
                     iNdx = iNdx
                     CLST = ctl
                     For iNdx = 0 To CLST.Items.Count - 1
                        tNFo = ctlNmBBB & "[" & CLST.Items(iNdx).ToString & "]" & "=" & CLST.GetItemChecked(iNdx)
                        PrintLine(IniFileNo, tNFo)
                        IniAR(iniNdx) = tNFo
                        iLnNo += 1

                     Next
                     Continue For
                  ElseIf TypeOf ctl Is FileListBox Then
                     FIL = ctl
                     tNFo = ctlNmBBB + "=" + FIL.Path + "\" + ctl.Text
                  ElseIf TypeOf ctl Is ListBox Then
                     LST = ctl
                     tNFo = LST.Name
                     If TypeOf ctl Is CheckedListBox Then
                        iNdx = iNdx
                     End If
                     ' Only multi-extended list boxes write per-item selection lines. Other list
                     ' boxes fall through and store their Text.
                     If LST.SelectionMode = SelectionMode.MultiExtended Then
                        For iNdx = 0 To LST.Items.Count - 1
                           tNFo = ctlNmBBB & "[" & LST.Items(iNdx).ToString & "]" & "=" & LST.GetSelected(iNdx)
                           PrintLine(IniFileNo, tNFo)
                           IniAR(iniNdx) = tNFo
                           iLnNo += 1

                        Next
                        Continue For
                     End If
                  ElseIf TypeOf ctl Is DateTimePicker Then  'this should be jumped because this is not stored in ini
                     Dim DTP As DateTimePicker
                     DTP = ctl
                     If DTP.Text = "" Then
                        tNFo = ctlNmBBB & "=" & DTP.Value
                     End If
                     iNdx = iNdx
                  Else
                  End If
                  If Left(tNFo, 12) = "cboAccntDisc" Then
                     iNdx = iNdx
                  End If
                  tNFo = Replace(Replace(Replace(tNFo, NL, NLc), vbLf, LFc), vbCr, CRc)
                  PrintLine(IniFileNo, tNFo)
                  IniAR(iniNdx) = tNFo
                  iLnNo += 1

                  If pDOFndebug Then
                     Call fnDebug(tNFo, pDebugLevel, True, True, True)
                  End If

               End If
            End If
NextCntlIN:
         Next
         ' The "[]" line closes the form's section.
         tNFo = "[]"
         PrintLine(IniFileNo, tNFo)
         IniAR(iniNdx) = tNFo
         iLnNo += 1
         If pDOFndebug Then
            Call fnDebug(tNFo, pDebugLevel, True, True, True)
         End If

         If pClose Then
            If IniFileNo > 0 Then
               FileClose(IniFileNo)
            End If
            If pDOFndebug Then
               Call fnDebug("Save Settings Exit close=" & CStr(pClose) & " from=" & fmA.Name, pDebugLevel)
            End If

            ' The temp file replaces the ini file only when the file is closed in non-append mode.
            ' If the save stops before this, iniFFn is left moved to .bak and the new data stays
            ' in the "~" file.
            If pOpenHow <> "A" Then
               If My.Computer.FileSystem.FileExists(iniFFn) Then
                  Kill(iniFFn)
               End If
               My.Computer.FileSystem.MoveFile(iniFFn & "~", iniFFn)
            End If
            If pDOFndebug Then
               Call fnDebug("Save Settings Exit close=" & CStr(pClose) & " " & CStr(pDOFndebug) & " " & pOpenHow, pDebugLevel)
            End If
         End If
      End If
' Every normal or handled exit passes through here, which releases the re-entry guard.
ExitSub:
      SaveSettingsinHere = False
      Exit Sub

Err_Renamed:
      Ern = Err.Number
      Erd = Err.Description
      Msg = "Save settings do it err=" & CStr(Ern) & " " & Erd
      ' Error 70 (permission denied) usually means another process holds the file. The user is
      ' asked whether to retry.
      If Ern = 70 Then
         Msg = TheFFN & " is held by another process, retry?"
         retB = MyMsgBox(Msg, MsgBoxStyle.YesNo, "TransImporterQO")
         ' 7 is the No result. CloseEnd is called then; if control returns, the Resume below still
         ' retries.
         If retB = 7 Then
            Call CloseEnd()
         End If
         ' The retry restarts from the open stage, which backs up, reopens and rewrites the
         ' version and section headers.
         Resume RedimSaveFile
      End If
      ' In testing mode, yResume is never assigned here and stays 0, so plain Resume retries the
      ' line that failed.
      If MyTesting Then
         Stop
         Select Case yResume
            Case 0
               Resume
            Case 1
               Resume Next
            Case 2
               Resume ExitSub
            Case 3
               Exit Sub
         End Select
      End If
      ' Outside testing, the error is reported and the save is abandoned through ExitSub.
      ErrorHandling.DoErrorsNoReturn(Msg, ErrorC & vbTab & vbTab & vbTab & vbTab & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
      Resume ExitSub
   End Sub


   ''' <summary>
   ''' The cleaned text is also written back into the caller's pAmt, because it is passed ByRef. The
   ''' function returns "0" when the text is blank or not numeric, and pbGood tells the two results
   ''' apart.
   ''' </summary>
   Function FixAmt(ByRef pAmt As String, Optional ByRef pbGood As Boolean = False, Optional ByRef pBlankIsErr As Boolean = True) As String
      'all changed to currency symbols to the registry refrenced one
      Dim rAmt As String
      Dim i As Int32
      rAmt = pAmt
      On Error GoTo Err_Renamed
      ' The numeric 0 becomes the string "0", which is the result on every early exit, including
      ' the error path.
      FixAmt = 0
      ' A blank amount returns "0". pbGood stays as it was when pBlankIsErr is True and is set
      ' True otherwise.
      If Len(pAmt) = 0 Then
         If Not IsNothing(pbGood) Then
            i = i
            If pBlankIsErr Then
               Exit Function
            Else
               pbGood = True
            End If
         End If
      Else
         ' Accounting notation is turned into a minus sign. For example, "(1,234.50)" becomes
         ' "-1,234.50", and the ")" is stripped next.
         If Left(pAmt, 1) = "(" Then
            pAmt = "-" & Mid(pAmt, 2)
         End If
         pAmt = Replace(pAmt, ")", "")
         pAmt = Replace(pAmt, "$", "")
         pAmt = Replace(pAmt, "£", "")
         pAmt = Replace(pAmt, OSCommon.RegistryCurrencySymbol, "")
         ' The group separator is picked from the registry decimal separator. With ".", commas are
         ' dropped, so "-1,234.50" becomes "-1234.50". With "," as the decimal separator, dots are
         ' dropped instead, so "1.234,50" becomes "1234,50".
         If OSCommon.RegistryDecimalSeparator = "." OrElse OSCommon.RegistryDecimalSeparator = "" Then
            pAmt = Replace(pAmt, ",", "")
         Else
            pAmt = Replace(pAmt, ".", "")
         End If
         ' Bold and line-break tags are stripped, because amounts copied from HTML can still
         ' contain them.
         pAmt = Replace(pAmt, "</b>", "")
         pAmt = Replace(pAmt, "</B>", "")
         pAmt = Replace(pAmt, "</br>", "")
         pAmt = Replace(pAmt, "<br />", "")
         pAmt = Replace(pAmt, "</BR>", "")
         pAmt = Replace(pAmt, "<b>", "")
         pAmt = Replace(pAmt, "<B>", "")
         pAmt = Replace(pAmt, "<br>", "")
         pAmt = Replace(pAmt, "<BR>", "")
         ' IsNumeric follows the current culture, so "1234,50" passes only where the comma is the
         ' decimal separator. A passing value is returned as cleaned text, not converted.
         If Not IsNumeric(pAmt) Then
            If Not IsNothing(pbGood) Then
               pbGood = False
            End If
            FixAmt = 0
         Else
            If Not IsNothing(pbGood) Then
               pbGood = True
            End If
            FixAmt = pAmt
         End If

      End If
ExitFunction:
      Exit Function
Err_Renamed:
      Ern = Err.Number
      Erd = Err.Description
      Msg = "Fix Amt err=" & CStr(Ern) & " " & Erd
      If MyTesting Then
         Stop
         Resume
      End If
      Resume ExitFunction

   End Function
End Module
