' Shutdown, error-log and settings helpers shared by the importer. CloseEnd runs CloseAll, which
' closes the QuickBooks session and the spreadsheet, then closes the open forms and ends the
' process. OpenErrLog's error handler can call CloseEnd when the user declines to retry.
' OpenErrLog and CloseErrLog share file number 122 and the ErrLogOpened flag, so the log must be
' opened before lines are printed to it. SaveSettings writes each settings form in a fixed order
' and then closes file number 9.
Imports TransImporterQO.aTransImporterM
Imports EDI.Constants
Imports QBAccess

Partial Module CommonM
#Disable Warning BC40005, BC42016 ' Sub or Function 'CloseEnd' is obsolete: '??'., Initializing with 'Nothing'.
    Sub CloseEnd()
        'this is the central shutdown for all tags used 2/16/2008
        'can call with just closeall when error occurs, so user can fix err and start over
        On Error Resume Next
        ' The static flag keeps its value between calls, so a nested call made while shutdown is
        ' in progress returns at once instead of recursing.
        Static SEnding As Boolean
        If SEnding Then Exit Sub
        SEnding = True
        fnDebug("Close End Entered ", 5, False, True, True)
        ' The QuickBooks session and the spreadsheet are released before any form is closed.
        CloseAll()
        ' On Error Resume Next is in force here, so a form that fails to close does not stop the
        ' others or the exit.
        For Each FRM In My.Application.OpenForms
            FRM.Close()
        Next
        SEnding = False
        ' End terminates the process at once, so no code after a CloseEnd call in any caller runs.
        Application.Exit()
        End
    End Sub
#Enable Warning BC40005, BC42016 ' Sub or Function 'CloseEnd' is obsolete: '??'., Initializing with 'Nothing'.
    '*****************************************************
    Sub CloseAll()
        fnDebug("Close All Entered ", 5, False, True, True)
        ' The handler is set after the debug call, so a failing QBClose still lets closeSS run.
        On Error Resume Next
        qbCommonQBOV3.QBClose()
        ExcelStuffM.closeSS()
    End Sub
    '*****************************************************
    Sub CollectionClear(ByRef pCol As Object, Optional ByRef pOutReason As String = "")
        ' pCol is ByRef and is replaced with a new Collection, even when it is Nothing on entry.
        ' On failure, pOutReason describes the error and pCol may be left unchanged.
        Dim i As Integer = 0
        'quick fix 4/10/2009
        Ern = 0
        '10/22/2009
        pOutReason = ""
        Try
            ' A Nothing collection skips the clear step and goes straight to creating a new
            ' Collection.
            If pCol Is Nothing Then GoTo L1
            pCol.clear()
L1:         pCol = New Collection
        Catch ex As Exception
            ' The reason text gathers the error number and message, any inner exception message
            ' and, when testing, the stack trace.
            pOutReason = "Collection Clear Err=" & Err.Number & " " & ex.Message

            If ex.InnerException IsNot Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If
            If MyTesting AndAlso ex.StackTrace IsNot Nothing Then
                pOutReason = pOutReason & " " & ex.StackTrace.ToString
            End If
            If MyTesting Then Stop
        End Try
    End Sub
    '****************************************
    Sub WriteIni()
        SaveSettings()
    End Sub
    '*********************************************************
    '12/13/2007
    Sub CloseErrLog()
        ' The closing line names the current company and company file. Clearing ErrLogOpened makes
        ' the next OpenErrLog write a fresh header.
        On Error GoTo L0
        'patch
        If ErrLogOpened Then
            fnDebug("Closing log QBComp=" & qbCommonQBOV3.QBCompanyName & " QBFile=" & qbCommonQBOV3.QBCompanyFileNameCurr, 5, False, True, True)
            PrintLine(122, "Closing log QBComp=" & qbCommonQBOV3.QBCompanyName & " QBFile=" & qbCommonQBOV3.QBCompanyFileNameCurr)
            FileClose(122)
            ErrLogOpened = False
        End If
        Exit Sub
L0:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Close Err Log Err=" & Ern & " hex(" & Hex(Ern) & ") " & Erd
        ' When testing, Stop breaks into the debugger and Resume retries the failing statement.
        If MyTesting Then Stop : Resume
        DoErrorsNoReturn(Msg, Warning, MsgYesNo, vbYesNo, 7, False, False, True, False, Nothing)

    End Sub
    '*********************************
    'this was char48!!!, localized 06/08/07 also qp
    '9/7/2007
#Disable Warning BC40005, BC42016 ' Sub or Function 'OpenErrLog' is obsolete: '??'., Initializing with 'null'.
    ''' <summary>
    ''' pHow must be OUTPUT, which truncates the file, or APPEND, and case does not matter. Any
    ''' other value shows a message and leaves the log closed.
    ''' </summary>
    Sub OpenErrLog(Optional ByRef pHow As String = "OUTPUT", Optional ByRef pOldLog As Boolean = True, Optional ByRef pAddDateTime As Boolean = True)

        Dim B4TabReserve As String
        Dim FullLine As String
        Dim SeverityS As String = ""
        Dim TempS As String = ""
        Dim logOpenLine As String = ""
        Dim FormMainB4 As frmMain 'try to not open all!
        FormMainB4 = My.Forms.frmMain
        On Error GoTo L6
        'Existing Log Tests and Adjusting*********************************
        'once per day

        If MyTesting = False Then
            ' Outside testing, a date-time suffix gives each log its own file name. When testing,
            ' the name is always Err.Log.
            If pAddDateTime Then
                logOpenLine = "_" & GetDateTimeString(Nothing, Nothing, "", Nothing)
            End If
        End If
        'this may be vestigial
        If TheErrFn = "" Or (UCase(pHow) <> "APPEND" AndAlso ErrLogOpened = False) Then
            TheErrFn = "Err" & logOpenLine & ".Log"
            TheErrFFN = LogsPath & TheErrFn
        End If

        fnDebug("OpenErrLog Entered " & TheErrFFN & " " & pHow, 5, False, True, True)
L0:
        B4TabReserve = ""
        B4TabReserve = "DateTime" & vbTab
        SeverityS = "Unknown " & thisPV
        ' thisPV of -1 or below leaves "Unknown" with the value. Any other value indexes
        ' pvLevelsAR, so it must lie within that array.
        If thisPV > -1 Then
            SeverityS = pvLevelsAR(thisPV)
        End If

        If ErrLogOpened = False Then
            ' The header is a row of tab-separated column titles, followed by the open mode,
            ' version, path and severity level.
            FullLine = B4TabReserve & "Severity" & vbTab & "Rec#" & vbTab & "ID" & vbTab & "Msg" & vbTab & vbTab _
                & vbTab & vbTab & vbTab & vbTab & vbTab _
                 & pHow & " Err Log TalrilorTransImporterQO " & AppVer & " " & _
            AppPath & " Level=" & SeverityS
            If UCase(pHow) = "OUTPUT" Then
                FileOpen(122, TheErrFFN, OpenMode.Output)
                PrintLine(122, FullLine)
                ErrLogOpened = True
            ElseIf UCase(pHow) = "APPEND" Then
                FileOpen(122, TheErrFFN, OpenMode.Append)
                PrintLine(122, FullLine)
                ErrLogOpened = True

            Else
                TempS = "Program err - invalid log open " & pHow
                retB = MyMsgBox(TempS, vbCritical, "TransImporterQO", Nothing, Nothing)
            End If
        End If
        If ErrLogOpened = False Then Exit Sub
        ' After a successful open, one note records that earlier errors went to the debug file.
        ' The flag is then cleared so the note is written only once.
        If ErrorB4LogOpen Then
            WriteErr("INFO" & vbTab & "Errors before log open check debug file", False)
            ErrorB4LogOpen = False
        End If
        Exit Sub
L6:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Open Err Log err=" & Ern & " " & Erd & " The Err FFN=" & TheErrFFN

        ' Error 70 is treated as the file being held by another process. No shuts down through
        ' CloseEnd, and Yes resumes at L0 to rebuild the header and try the open again.
        If Ern = 70 Then
            Msg = TheErrFFN & " is held by another process, retry?"
            retB = MyMsgBox(Msg, vbYesNo, "TransImporterQO", Nothing, Nothing)
            If retB = vbNo Then
                CloseEnd()
            End If
            Resume L0
        End If
        If MyTesting Then Stop : Resume
        DoErrorsNoReturn(Msg, "CRITICAL" & vbTab & Msg, MsgYesNo, vbYesNo, 7, True, False, True, False, Nothing)
        Exit Sub

    End Sub
#Enable Warning BC40005, BC42016 ' Sub or Function 'OpenErrLog' is obsolete: '??'., Initializing with 'null'.
    '*******************************************************
    '07/29/07
    Function B4DLM(ByVal pS As String, Optional ByVal pDLM As String = "", Optional ByRef pOutPrice As String = "", Optional ByRef pOutIsGroup As Object = Nothing) As String

        ' Returns the trimmed text before the first delimiter, which is accntDlm unless pDLM is
        ' given. The text after the delimiter goes to pOutPrice. For example, "Widget:12.50" with
        ' ":" returns "Widget" and sets pOutPrice to "12.50". With no delimiter, pS comes back
        ' unchanged.
        Dim SPos, i, LastV As Integer, ts, DLM As String
        Dim returnString As String

        SPos = 0 : i = 0 : returnString = pS
        On Error GoTo L0
        'patched 01/18/07
        DLM = accntDlm
        If pDLM <> "" Then DLM = pDLM
        ' Empty input returns "" before pOutIsGroup or pOutPrice are touched, so both keep the
        ' caller's values.
        If pS = "" Then Return ""
        'if pdlm not blank, use it

        pOutIsGroup = False
        ts = pS
        SPos = InStr(pS, DLM)
        If SPos > 0 Then
            returnString = Trim(Left(pS, SPos - 1))
            pOutPrice = Trim(Mid(pS, SPos + 1))
            LastV = InStr(SPos + 1, pS, " ")
            If LastV > 0 Then
                For i = LastV To Len(pS)
                    If Mid(pS, i, 1) <> " " Then Exit For
                Next

                Trim(Mid(pS, i))

            End If
        End If
        Return returnString
L0:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "B4 DLM err=" & Ern & " " & Erd
        If MyTesting Then Stop : Return ts : Resume
        DoErrorsNoReturnCancelStop(Msg, "CRITICAL" & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", vbYesNo, 7, False, False, True, False, Nothing)
        ' After an error the original input string is returned, so callers still get usable text.
        Return ts
    End Function
    '**************************************************************************************
    Sub SaveSettings(Optional ByRef pForm As Form = Nothing, Optional ByRef pJustDump As Boolean = False, Optional ByRef pFFn As String = "", Optional ByVal pOpenHow As String = "", Optional ByVal pDOFndebug As Boolean = True, Optional ByVal pDoNormal As Boolean = True, Optional ByVal pDebugLevel As Short = 5, Optional ByRef pOutReason As String = "")
        ' The logoff setting is in minutes and is converted to milliseconds, so 5 gives 300000.
        qbCommonQBOV3.TimerIdleLogoff = CInt(Val(FormSettingsBase.nupQBLogoff.Value) * 60000)
        If Not pJustDump Then
            ' Unless only dumping, the item replacement list is appended to its file when the
            ' item-not-found ask option is checked.
            If pDoNormal AndAlso FormMain.chkItemNotFoundAsk.Checked Then
                RepUpdateFile("Item", RepItemFndAR, RepItemAR, RepItemNdx, 0, Nothing, RepItemTempAR, RepItemFFN, "Append", "")
            End If
        End If
        iniChanged = True
        ' Only the frmMain call passes True as its first flag. Only frmSettings, which is saved
        ' last, passes True as its second flag.
        SaveSettingsDoIt(My.Forms.frmMain, True, False, pJustDump, pFFn, pOpenHow, pDOFndebug, pDebugLevel, "")
        SaveSettingsDoIt(My.Forms.frmInternal, False, False, pJustDump, pFFn, pOpenHow, pDOFndebug, pDebugLevel, "")
        If thisPV >= 5 AndAlso thisPV >= 7 Then
            SaveSettingsDoIt(My.Forms.frmFTPSettings, False, False, pJustDump, pFFn, pOpenHow, pDOFndebug, pDebugLevel, "")
        End If
        SaveSettingsDoIt(My.Forms.frmSettingsBase, False, False, pJustDump, pFFn, pOpenHow, pDOFndebug, pDebugLevel, "")
        SaveSettingsDoIt(My.Forms.frmSettings, False, True, pJustDump, pFFn, pOpenHow, pDOFndebug, pDebugLevel, "")
        ' File number 9 is closed only after every form has been written.
        FileClose(9)
    End Sub
    '**************************************************************************************


End Module
