' Shared module helpers: a per-run "redo" file that buffered lines are flushed to, a date-time
' stamp builder, a temporary snapshot of the settings, a message box wrapper and a numeric string
' validator. WriteRedo calls OpenRedo on first use, and both do nothing unless frmMain.Chks(8) is
' checked. The file number iFnoRedo stays 0 until the file is opened, then keeps the same handle
' for later writes. Error handlers fill the shared Ern/Erd/Msg globals; when MyTesting is true
' they stop in the debugger and retry the failing line.
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.Office.Interop
Imports System.Security.Permissions
Imports System.IO
Imports Microsoft.Win32
Imports System.Runtime.InteropServices.Marshal
Imports System.Reflection
Imports QBOAPIV3DT
Imports Newtonsoft.Json

Partial Module CommonM


#Region "Redo"

    ''' <summary>
    ''' Returns True only when the option is checked and every buffered line has been written;
    ''' returns False when the option is unchecked.
    ''' </summary>
    Public Function WriteRedo() As Boolean
        Dim j As Integer

        WriteRedo = False
        On Error GoTo	ErrHand
        If frmMain.Chks(8).Checked = False Then
        Else
            ' A zero file number means no redo file has been opened yet this run.
            If iFnoRedo = 0 Then
                OpenRedo()
            End If

            Dim s As String

            ' Only the first saveNdx slots of saveAR are written; anything after them is ignored.
            For j = 0 To saveNdx - 1
                s = saveAR(j)
                ' Empty entries and entries whose first four characters equal Ts4 are skipped.
                If s = "" Then
                ElseIf Left(s, 4) = Ts4 Then
                Else
                    PrintLine(iFnoRedo, s)
                End If
            Next

            WriteRedo = True
            ' Resetting the index and reallocating the buffer discards the lines just written.
            ' Because saveNdx is 0, the new upper bound is TCTrnsAccntModedEn.
            saveNdx = 0
            ReDim saveAR(saveNdx + TCTrnsAccntModedEn)

        End If
        Exit Function

ErrHand:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Write Redo  Err=" & Ern & " " & Erd
        If MyTesting = True Then
            Stop
            Resume
        End If
        ErrorHandling.DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, True, False, True, False, Nothing)
        Exit Function

    End Function

    ''' <summary>
    ''' The name comes from DateTimeStrThisRun, so every call in one run targets the same file in
    ''' AaaTeXEXEPath. OpenMode.Output truncates an existing file of that name. Returns True even
    ''' when the option is unchecked.
    ''' </summary>
    Public Function OpenRedo() As Boolean
        On Error GoTo ErrHand
        If frmMain.Chks(8).Checked = False Then
        Else
            If iFnoRedo = 0 Then

                RedoFN = "ReDo" & DateTimeStrThisRun & ".tdt"
                RedoFFN = AaaTeXEXEPath & RedoFN
                iFnoRedo = FreeFile()
                FileOpen(iFnoRedo, RedoFFN, OpenMode.Output)

            End If
        End If
        ' Returning here keeps normal flow from falling into the handler.
        Return True
ErrHand:

        Ern = Err.Number
        Erd = Err.Description
        Msg = "Open Redo  Err=" & Ern & " " & Erd
        ' Error 70 is treated as the file being locked. After the user is told, Resume retries the
        ' FileOpen, so this repeats until the open succeeds.
        If Ern = 70 Then
            Msg = "The following file is lock by another process. Please release the file then hit Yes" & vbNewLine & RedoFFN & NL & Msg

            ErrorHandling.DoErrorsNoReturn(Msg, "INFO" & Ts4 & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
            Resume
        End If
        If MyTesting = True Then
            Stop
            Resume
        End If
        ErrorHandling.DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, True, False, True, False, Nothing)
    End Function

#End Region


    ''' <summary>
    ''' Builds a "yyyyMMdd_HHmmss" stamp, with "yyyy-MM-dd" and "HH:mm:ss" copies in the output
    ''' parameters. An omitted date or time defaults to Today or TimeOfDay. A supplied argument that
    ''' is not a date makes it exit early, returning Nothing.
    ''' </summary>
    Public Function GetDateTimeString(Optional ByRef pDt As Object = Nothing, Optional ByRef pTm As Object = Nothing, Optional ByRef pOutDate As String = "", Optional ByRef pOutTime As Object = Nothing) As String
        Dim dtn As Date, tmn As Date
        Dim ts As String, AR() As String, dts As String, tms As String
        On Error GoTo ErrHand

        ' The outputs are cleared first, so an early exit leaves them empty.
        pOutDate = ""
        pOutTime = ""

        If IsNothing(pDt) = False Then
            If IsDate(pDt) = False Then
                Exit Function
            End If
        End If

        If IsNothing(pTm) = False Then
            If IsDate(pTm) = False Then
                Exit Function
            End If
        End If

        dtn = Today()
        If IsNothing(pDt) = False Then
            dtn = pDt
        End If

        tmn = TimeOfDay
        If IsNothing(pTm) = False Then
            tmn = pTm
        End If

        ' The time is turned into a string in the current culture, and Hour, Minute and Second
        ' then parse that string back.
        ts = tmn

        ' Each part is padded with zeros to four or two digits, so the stamp always has a fixed
        ' width.
        dts = Format(Val(Year(dtn)), "0000") & Format(Val(Month(dtn)), "00") & Format(Val(DateAndTime.Day(dtn)), "00")

        AR = Split(ts, ":")
        Dim u1 As Integer = UBound(AR)
        Dim hour, minutes, seconds As Int16

        hour = DateAndTime.Hour(ts)
        minutes = DateAndTime.Minute(ts)
        seconds = DateAndTime.Second(ts)

        tms = Format(hour, "00") & Format(minutes, "00") & Format(seconds, "00")

        ts = dts & "_" & tms

        pOutDate = Left(dts, 4) & "-" & Mid(dts, 5, 2) & "-" & Right(dts, 2)
        pOutTime = Left(tms, 2) & ":" & Mid(tms, 3, 2) & ":" & Right(tms, 2)

        Return ts

ErrHand:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Get Date time String Err=" & Ern & " " & Erd
        If MyTesting = True Then
            Stop
            Exit Function
            Resume
        Else
            ErrorHandling.DoErrorsNoReturn(Msg, "CRITICAL" & vbTab & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        End If
        Exit Function
    End Function

    ''' <summary>
    ''' Points iniFFn at "~" &amp; iniFn &amp; ".tmp" under ProdPath and has SaveSettings write the
    ''' settings there. It does nothing when chkDontLogAllCtls is checked.
    ''' </summary>
    Public Function LogAllCtls() As Boolean	' this creates a tmp file
        Dim i As Integer = 0
        On Error GoTo ErrHand
        fnDebug("Log All Ctls Entered " & frmSettingsBase.chkDontLogAllCtls.Checked, 5, False, True, True)
        If frmSettingsBase.chkDontLogAllCtls.Checked = True Then
            Return True
        End If
        saveINIFFn = iniFFn
        iniFFn = ProdPath & "~" & iniFn & ".tmp"
        SaveSettings(Nothing, False, "", "A", True, False, 5, "")
        ' Restoring the path makes later saves go to the real ini file again.
        iniFFn = saveINIFFn
        fnDebug("Log All Ctls Exit ", 5, False, True, True)
        Return True
ErrHand:
        ' Errors are counted: the first nine resume at the next statement, which still lets the
        ' path be restored, and the tenth exits.
        i = i + 1
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Log All Ctls Err=" & Ern & " " & Erd
        If MyTesting = True Then
            Stop
            Resume
        End If
        fnDebug(Msg, 5, False, True, True)
        If i < 10 Then
            Resume Next
        End If
        Exit Function

    End Function


    ''' <summary>
    ''' A blank Title is left out so MsgBox uses its default caption. On error it logs and returns
    ''' Nothing.
    ''' </summary>
    Public Function MyMsgBox(ByRef Prompt As String, Optional ByRef Buttons _
    As MsgBoxStyle = MsgBoxStyle.OKOnly, Optional ByRef Title As String = "",
    Optional ByRef HelpFile As Object = Nothing, Optional ByRef Context As Object = Nothing) As MsgBoxResult
        MyMsgBox = Nothing
        On Error GoTo ErrHand

        If Title = "" Then
            Return MsgBox(Prompt, Buttons)
        Else
            Return MsgBox(Prompt, Buttons, Title)
        End If

ErrHand:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "My Msg Box ErrX=" & Erd & " " & Ern
        If MyTesting = True Then
            Stop
            Resume
        End If
        fnDebug(Msg, 5, False, True, True)
        Exit Function

    End Function

    ''' <summary>
    ''' Checks in this order: blank, cleanup, numeric, zero, lower bound, upper bound, decimal
    ''' count. pS is ByRef and may be rewritten.
    ''' </summary>
    Public Function CheckNumerics(ByRef pS As String, Optional ByRef pLow As Double = 0, Optional ByRef pHi As Double = 99999, _
    Optional ByRef pBlankOK As Boolean = False, _
    Optional ByRef pDecimalOk As Boolean = False, _
    Optional ByRef pFixVal As Boolean = True, _
    Optional ByRef pMaxDec As Int16 = -5, _
    Optional ByRef pMaxDecIsErr As Boolean = False, _
    Optional pZeroOk As Boolean = False, Optional ByRef pOutReason As String = "") As Boolean

        Dim AR() As String, ARCnt As Int16, ws As String = ""
        Dim n As Double, i As Integer, j As Integer

        On Error GoTo ErrHand
        WhereAT = "Check Numerics "
        pOutReason = ""
        If pS = "" Then
            CheckNumerics = pBlankOK
            If pBlankOK = False Then
                pOutReason = "Is Blank"
            End If
            Exit Function
        End If

        If pFixVal = True Then
            ' For example, "$1,250" becomes "1250".
            pS = Trim(Replace(Replace(pS, ",", ""), "$", ""))
        End If

        If IsNumeric(pS) = False Then
            pOutReason = "Not numeric"
            Return False
        End If

        If pDecimalOk = True Then
            n = Val(pS)
        Else
            ' CInt rounds to even, so "2.5" becomes 2 and the range checks use the rounded value.
            ' Values past the Integer range raise an error that goes to the handler.
            i = CInt(Val(pS))
            n = i
        End If

        ' Zero is accepted before the range checks, so it passes even when pLow is above 0.
        If n = 0 And pZeroOk Then
            Return True
        End If

        If n < pLow Then
            pOutReason = "Out of valid Range"
            Return False 'out of range
        End If

        If n > pHi Then
            ' A pHi of 0 turns off the upper bound.
            If pHi <> 0 Then
                pOutReason = "Out of valid Range"
                Return False
            End If
        End If


        ' The default of -5 skips the decimal check. This part uses the module-level sAR/sarCnt,
        ' not the local AR/ARCnt.
        If pMaxDec > -1 Then
            sAR = Split(pS, ".")
            sarCnt = UBound(sAR)
            If sarCnt > 0 Then
                ' The value is formatted to five decimals and trailing zeros are trimmed. For
                ' example, "1.23456789" gives "1.23457"; with pMaxDec 2, the eight original digits
                ' exceed the limit, pS becomes "1.23457" and the result is True unless
                ' pMaxDecIsErr. "2.0" trims to "2.".
                ws = Format(Val(pS), "0.00000")
                i = Len(ws)
                For i = i To 1 Step -1
                    If Mid(ws, i, 1) <> "0" Then
                        Exit For
                    End If
                Next
                ws = Left(ws, i)
                ' The digit count comes from the original text after the first dot, not from the
                ' trimmed value.
                j = Len(sAR(1))
                If j > pMaxDec Then
                    pOutReason = "Exceed Max Decimals"
                    pS = ws
                    CheckNumerics = Not pMaxDecIsErr
                    Exit Function
                End If
            End If

        End If


        Return True

ErrHand:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Item Parse EDI Err=" & Ern & " " & Erd
        If MyTesting = True Then
            Stop
            Resume
        End If
        ErrorHandling.DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        Exit Function

    End Function

End Module
