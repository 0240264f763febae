' Extracts a piece of a text field according to an option string, whose leading keyword picks one
' of four parsing modes and is followed by a parenthesised, comma-separated argument list.
' ParseInput resolves the options, either from CommonHeadingsM.GetOptIfThere by index or from the
' passed text, and dispatches on the prefix. ParseMulti first cuts the input into segments on a
' word and then hands one segment to ParseSimple. On blank input or malformed options each routine
' falls back to the input text or to a blank, and it records progress in the module-wide WhereAT
' and the debug log. ParseWd and ParseSimple share the module-level sAR and sarCnt, so each
' overwrites what the other left there.
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Partial Module CommonM



    ''' <summary>
    ''' Returns the trimmed input unchanged when the input is blank, when no options are found, or
    ''' when the options start with none of the four known prefixes. A non-negative pNdx takes
    ''' precedence over pOpts.
    ''' </summary>
    Public Function ParseInput(ByRef pS As String, Optional ByRef pOpts As String = "", Optional ByRef pNdx As Short = -22, Optional ByRef pOffSet As Short = 0, Optional ByRef pBlankIfNotThere As Boolean = False,
                               Optional ByRef pLen As Short = -4, Optional ByRef pJustRight As Boolean = False, Optional ByRef pTrim As Boolean = False, Optional ByRef pOutReason As String = "") As String
        Dim wd As Integer
        Dim sR As Integer
        Dim rS As String
        Dim opts As String

        retB = 0
        pOutReason = ""
        rS = Trim(pS)
        ParseInput = rS
        opts = ""
        If Trim(pS) = "" Then
            Exit Function
        End If
        If pNdx > -1 Then
            opts = CommonHeadingsM.GetOptIfThere(pNdx)
        ElseIf pOpts <> "" Then
            opts = pOpts
        End If
        If opts = "" Then
            Exit Function
        End If

        If UCase(Left(opts, Len(ParseB4ValsCon))) = UCase(ParseB4ValsCon) Then
            ParseInput = ParseB4Vals(pS, opts,, pOffSet, pTrim)
        ElseIf UCase(Left(opts, Len(ParseMultiCon))) = UCase(ParseMultiCon) Then
            ' ParseMulti is given the original pOpts and pNdx rather than the resolved opts, so it
            ' repeats the lookup itself; pTrim is not forwarded, so ParseMulti's default of
            ' trimming applies.
            ParseInput = ParseMulti(pS, pOpts, pNdx, , pOffSet)
        ElseIf UCase(Left(opts, Len(ParseWdCon))) = UCase(ParseWdCon) Then
            ParseInput = ParseWd(pS, opts, , pOffSet)
        ElseIf UCase(Left(opts, Len(ParseSimpleCon))) = UCase(ParseSimpleCon) Then
            ParseInput = ParseSimple(pS, opts, , pOffSet, pBlankIfNotThere, , , pLen, pJustRight)
        End If

    End Function

    ''' <summary>
    ''' Returns the text before the first marker found, taking markers in the order they are listed
    ''' rather than by where they occur in the input. Example: the prefix followed by (kg, lb) on
    ''' "12 kg net" gives markers kg and lb; kg is found at position 4, so Left keeps 3 characters
    ''' and the trimmed result is "12". When no marker occurs, the input is returned untrimmed.
    ''' </summary>
    Public Function ParseB4Vals(pS As String, pOpt As String, Optional ByRef pOptDlm As String = ",", Optional pOffset As Short = 0, Optional pTrim As Boolean = False, Optional ByRef pOutReason As String = "") As String
        Dim sAR() As String
        Dim d As Integer
        Dim opts As String
        Dim ix As Integer
        Dim i As Integer
        Dim retS As String

        d = 0
        ix = 0
        i = 0
        retS = pS
        pOutReason = ""

        Try
            WhereAT = "Parse B4 Vals "

            If UCase(Trim(pS)) = "" Then
                Exit Try
            End If

            If UCase(Left(pOpt, Len(ParseB4ValsCon))) <> UCase(ParseB4ValsCon) Then
                fnDebug("Parse B4 Vals error - not parsesimple " + pOpt, 5, False, True, True)
                Exit Try
            End If

            opts = Mid(pOpt, Len(ParseB4ValsCon) + 1)
            If Left(opts, 1) <> "(" OrElse Right(opts, 1) <> ")" Then
                fnDebug("Parse Wd error - missing parens " + pOpt, 5, False, True, True)
                Exit Try
            End If

            ' Empty parentheses only set the reason; parsing still continues.
            If Len(opts) - 2 <= 0 Then
                pOutReason = "Invalid parameters " + pOpt
            End If

            opts = Mid(opts, 2, Len(opts) - 2)
            sAR = Split(opts, ",")

            i = UBound(sAR)

            For d = 0 To i
                sAR(d) = Trim(sAR(d))
            Next

            For ix = 0 To i
                d = InStr(pS, sAR(ix))
                If d > 0 Then
                    retS = Trim(Left(pS, d - 1))
                    Exit Try
                End If
            Next

        Catch ex As Exception
            ' Failures are reported through DoErrorsNoReturn with the current record count and
            ' then fall through, so the exit is still logged and the input or any result already
            ' set is returned.
            pOutReason = "Parse B4 Vals Err=" + Err.Number.ToString + " " + ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason = pOutReason + " " + ex.InnerException.Message
            End If
            If MyTesting Then Stop

            DoErrorsNoReturn(pOutReason, "CRITICAL" + vbTab + InCntWorkingOn.ToString + vbTab + TheName + vbTab + pOutReason, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
            Exit Try

        End Try

        fnDebug("Parse B4 Vals Exit " + retS + ReasonCon + pOutReason + " was=" + pS, 5, False, True, True)
        Return retS

    End Function

    ''' <summary>
    ''' Options take the form prefix(word, n, dlm, field): the input is split on word, the n-th
    ''' segment (1-based) is taken, and ParseSimple pulls field out of it using dlm. Example: (;, 2,
    ''' |, 3) on "a|b|c;d|e|f" gives segments "a|b|c" and "d|e|f", picks the second, and returns
    ''' "f".
    ''' </summary>
    Public Function ParseMulti(ByRef pS As String, Optional ByRef pOpts As String = "", Optional ByRef pNdx As Short = -22, Optional ByRef pTrim As Boolean = True, Optional ByRef pOffSet As Short = 0, Optional ByRef pBlankIfNotThere As Boolean = False) As String
        Dim x As String
        Dim ii As Integer
        Dim mm As Integer
        Dim cC As Integer
        Dim cC2 As Integer
        Dim rS As String
        Dim rSM As String = ""
        Dim opts As String
        Dim OutDat As String = ""
        Dim fndDat As String = ""
        Dim retStrg As String

        ii = 0
        mm = 0
        cC = 0
        cC2 = 0
        On Error GoTo errhand
        WhereAT = "Parse Multi Enter "

        ParseMulti = pS
        rS = Trim(pS)
        If rS = "" Then
            Exit Function
        End If

        opts = ""
        If pNdx > -1 Then
            opts = CommonHeadingsM.GetOptIfThere(pNdx)
        ElseIf pOpts <> "" Then
            opts = pOpts
        End If

        ' With no options, the input is returned unchanged unless pBlankIfNotThere asks for a
        ' blank.
        If opts = "" Then
            If pBlankIfNotThere Then
                ParseMulti = ""
            End If
            Exit Function
        End If

        ' From here on, any early exit returns a blank rather than the input.
        ParseMulti = ""
        ' Skips the prefix and its opening parenthesis; the next line drops the last character as
        ' the closing one without checking it.
        ii = Len(ParseMultiCon) + 2
        rS = Mid(opts, ii)
        rS = Left(rS, Len(rS) - 1)
        WhereAT = "Parse Multi MIDDLE "
        ' All spaces are removed from the arguments, so neither the split word nor the delimiter
        ' can contain a space. Because the list is split on commas, neither can be a comma.
        rS = Replace(rS, " ", "")

        Dim rsAR() As String
        retStrg = ""

        rsAR = Split(rS, ",")

        mm = UBound(rsAR)
        ' Fewer than four arguments yields a blank.
        If mm < 3 Then
            Exit Function
        End If

        Dim fndWd, retDat As String
        fndWd = rsAR(0)

        cC = Val(rsAR(1))
        ' Rejects an occurrence beyond the number of segments; "a;b" split on ";" has 2 segments,
        ' so n = 3 exits with a blank.
        If cC > UBound(Split(pS, fndWd)) + 1 Then
            Exit Function
        End If
        cC -= 1

        fndDat = rsAR(2) + "," + rsAR(3)
        rSM = pS
        Dim arsM() As String

        arsM = Split(pS, fndWd)
        cC = UBound(arsM)
        ' Rebuilds the last two arguments as option text for ParseSimple. The literal Parse prefix
        ' must match ParseSimpleCon, or ParseSimple hands the segment back unchanged.
        rSM = "Parse(" + fndDat + ")"

        cC2 = Val(rsAR(1)) - 1
        If cC2 > UBound(arsM) Then
            Exit Function
        End If
        retDat = arsM(cC2)
        WhereAT = "Parse Multi Do Parse Simple "
        retStrg = ParseSimple(retDat, rSM, , pOffSet)
        WhereAT = "Parse Multi Do Parse Simple Return " + retStrg
        If pTrim Then
            retStrg = Trim(retStrg)
        End If
        ParseMulti = retStrg

        ii = ii
        Exit Function

' In testing, Stop breaks into the debugger and Resume retries the failing line. Otherwise the
' error is written to the log and the function returns whatever result it held, normally a blank.
errhand:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Parse Simple Multi Err=" + Ern.ToString + " " + Erd
        If MyTesting Then
            Stop
            Resume
        End If
        Msg = "An Internal program has occurred " + vbCrLf + vbCrLf + Msg + vbCrLf + "Rec#=" + InCntWorkingOn.ToString
        WriteLog(Msg, False, False, TheName, "", "", "", "", "", "added")

    End Function

    ''' <summary>
    ''' Finds the first name=value item whose upper-cased name matches a Like pattern and returns
    ''' its value, optionally preceded by a name and followed by a suffix and a value from a later
    ''' item. Options are prefix(dlm, pattern, convert, name, sep, ahead, suffix), and the fourth to
    ''' seventh arguments may be omitted.
    ''' </summary>
    Public Function ParseWd(ByRef pS As String, ByRef pOpt As String, Optional ByRef pOptDlm As String = ",", Optional ByRef pOffSet As Short = 0) As String
        Dim sR As String
        Dim mp As Integer
        Dim offset As Integer
        Dim mi As Integer
        Dim rS As String
        Dim CvtFrmWtoSp As Boolean
        Dim fieldno As Short
        Dim lkpfld, lkpVal, lkpPat As String
        Dim dlm As String

        On Error GoTo errhand
        WhereAT = "Parse Wd Enter "
        ParseWd = ""
        ' The upper-cased copy is used only for the blank check; matching works on the original
        ' text, so returned values keep their case.
        rS = UCase(Trim(pS))
        If rS = "" Then
            Exit Function
        End If

        If UCase(Left(pOpt, Len(ParseWdCon))) <> UCase(ParseWdCon) Then
            fnDebug("Parse Simple error - not parsesimple " + pOpt, 5, False, True, True)
            Exit Function
        End If

        sR = Mid(pOpt, Len(ParseWdCon) + 1)
        If Left(sR, 1) <> "(" OrElse Right(sR, 1) <> ")" Then
            fnDebug("Parse Wd error - missing parens " + pOpt, 5, False, True, True)
            Exit Function
        End If

        rS = Mid(sR, 2, Len(sR) - 2)
        Dim cc() As String
        Dim lkfldValDlm, addVal As String
        Dim lklen As Short

        addVal = " "
        lkfldValDlm = ""
        cc = Split(rS, ",")
        mp = UBound(cc)
        For offset = 0 To mp
            cc(offset) = Trim(cc(offset))
        Next
        If UBound(cc) >= 2 Then
            ' Conversion is on when the third argument starts with T or Y or equals 1.
            CvtFrmWtoSp = UCase(Left(cc(2), 1)) = "T" Or UCase(Left(cc(2), 1)) = "Y" Or UCase(cc(2)) = "1"
        End If
        If UBound(cc) >= 6 Then
            ' Arguments are trimmed, so each tilde in the suffix or separator is turned into a
            ' space to allow spaces there.
            addVal = Replace(cc(6), "~", " ")
        End If
        dlm = cc(0)
        ' An empty first argument means a comma, the only way to ask for one because the argument
        ' list itself is split on commas.
        If dlm = "" Then
            dlm = ","
        End If
        sAR = Split(pS, dlm)
        sarCnt = UBound(sAR)
        rS = ""
        lklen = 0
        If UBound(cc) >= 5 Then
            lklen = Val(cc(5))
        End If
        lkpPat = UCase(cc(1))

        For mp = 0 To sarCnt
            offset = InStr(sAR(mp), "=")
            If offset > 0 Then
                lkpfld = Trim(Left(sAR(mp), offset - 1))
                lkpVal = Trim(Mid(sAR(mp), offset + 1))
                ' Both sides are upper-cased, so the Like wildcard match (such as * and ?) ignores
                ' case.
                If UCase(lkpfld) Like lkpPat Then
                    If lklen <> 0 Then
                        ' A look-ahead of n takes the value of the item n places after the match,
                        ' if that item exists and has an equals sign; otherwise nothing extra is
                        ' appended.
                        If mp + lklen <= sarCnt Then
                            mi = InStr(sAR(mp + lklen), "=")
                            If mi > 0 Then
                                lkfldValDlm = Trim(Mid(sAR(mp + lklen), mi + 1))
                            End If
                        End If
                    End If

                    If CvtFrmWtoSp Then
                        ' With conversion on, the output is name, separator and value: a non-blank
                        ' fourth argument replaces the matched name, and the fifth argument,
                        ' default "=", is the separator.
                        If UBound(cc) >= 3 AndAlso cc(3) <> "" Then
                            If UBound(cc) >= 4 Then
                                rS = rS + cc(3) + Replace(cc(4), "~", " ") + lkpVal
                            Else
                                rS = rS + cc(3) + "=" + lkpVal
                            End If
                        Else
                            If UBound(cc) >= 4 Then
                                rS = rS + lkpfld + Replace(cc(4), "~", " ") + lkpVal
                            Else
                                rS = rS + lkpfld + "=" + lkpVal
                            End If
                        End If
                    Else
                        rS = rS + lkpVal
                    End If
                    ' Example: "A=1,WT=5,UNIT=kg" with arguments ( , W*, N, , , 1) matches WT,
                    ' looks one item ahead to take kg, and returns "5 kg" using the default space
                    ' suffix. When no item matches, a blank is returned.
                    ParseWd = rS + addVal + lkfldValDlm
                    Exit Function
                End If
            End If
        Next
        Exit Function

errhand:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Parse Wd Err=" + Ern.ToString + " " + Erd
        If MyTesting Then
            Stop
            Resume
        End If
        Msg = "An Internal program has occurred " + vbCrLf + vbCrLf + Msg
        ' Errors are shown through DoErrorsNoReturnStdCancel with Yes/No/Cancel choices, after
        ' which the function returns a blank.
        DoErrorsNoReturnStdCancel(Msg, Crit, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, 7, False, False, True, 1, False, Nothing)

    End Function

    ''' <summary>
    ''' Options are prefix(dlm, field[, maxlen]): the input is split on dlm and the 1-based field is
    ''' returned, cut to maxlen characters when given and not trimmed. Example: (|, 2, 3) on
    ''' "AB|CDEF|G" gives p = 1 and fields AB, CDEF, G, and returns "CDE".
    ''' </summary>
    Public Function ParseSimple(ByRef pS As String, ByRef pOpt As String, Optional ByRef pOptDlm As String = ",", Optional ByRef pOffSet As Short = 0, Optional ByRef pBlankIfNotThere As Boolean = False, Optional ByRef pOutReason As String = "", Optional ByRef pNoDlmIsErr As Boolean = False,
                                Optional ByRef pLen As Short = -4, Optional ByRef pJustRight As Boolean = False) As String
        Dim sR As String
        Dim p As Short
        Dim rS As String
        Dim maxLen As Integer = 99999

        pOutReason = "Parse Simple error - missing parens " + pOpt
        fnDebug(pOutReason, 5, False, True, True)
        ' Every validation failure jumps to exitparse and leaves this default: the input, or a
        ' blank when pBlankIfNotThere is set.
        ParseSimple = pS
        On Error GoTo errhand
        pOutReason = ""

        WhereAT = "Parse simple Enter "
        If pBlankIfNotThere Then
            ParseSimple = ""
        End If
        rS = UCase(Trim(pS))
        If rS = "" Then
            pOutReason = "no data"
            GoTo exitparse
        End If

        If UCase(Left(pOpt, Len(ParseSimpleCon))) <> UCase(ParseSimpleCon) Then
            pOutReason = "Parse Simple error - not parsesimple " + pOpt
            GoTo exitparse
        End If

        sR = Mid(pOpt, Len(ParseSimpleCon) + 1)
        If Left(sR, 1) <> "(" OrElse Right(sR, 1) <> ")" Then
            pOutReason = "Parse Simple error - missing parens " + pOpt
            GoTo exitparse
        End If

        sR = Mid(sR, 2, Len(sR) - 2)
        WhereAT = "Parse simple Middle "
        sAR = Split(sR, ",")
        sarCnt = UBound(sAR)
        ' Only two or three arguments are accepted; a comma cannot be the delimiter, since it
        ' shifts the field number into the wrong argument.
        If sarCnt < 1 Or sarCnt > 2 Then
            pOutReason = "Parse Simple error - invalid opts " + pOpt
            GoTo exitparse
        End If

        If Not IsNumeric(sAR(1)) Then
            pOutReason = "Parse Simple error - invalid numeric offset " + pOpt
            GoTo exitparse
        End If
        ' Field numbers are 1-based; 0 or a negative number is rejected.
        p = Val(sAR(1)) - 1
        If p < 0 Then
            pOutReason = "Parse Simple error - invalid numeric offset < 0 " + pOpt
            GoTo exitparse
        End If

        Dim sR2() As String
        Dim cnt As Short
        Dim dlm As String

        dlm = sAR(0)
        sR2 = Split(pS, dlm)
        cnt = UBound(sR2)
        ' Without pNoDlmIsErr, input lacking the delimiter is one field, so field 1 returns the
        ' whole text.
        If cnt < 1 And pNoDlmIsErr Then
            pOutReason = "Parse Simple error - data invalid no dlm " + pS
            GoTo exitparse
        End If

        ' cnt is the highest index, so with three fields cnt = 2 and field 3 (p = 2) is the last
        ' one allowed.
        If p > cnt Then
            pOutReason = "Parse Simple error - fld > size " + pS + " / " + pOpt + " == " + CStr(p)
            GoTo exitparse
        End If

        If sarCnt > 1 Then
            If Not IsNumeric(sAR(2)) Then
                fnDebug("Parse Simple error - Len not numeric " + pS + " / " + pOpt + " == " + CStr(p), 5, False, True, True)
            Else
                L = Val(sAR(2))
                ' A non-numeric length is only logged, and a length of 32200 or more leaves the
                ' cap at 99999, so in both cases the whole field is returned.
                If L < 32200 Then
                    maxLen = Val(sAR(2))
                End If
            End If
        End If

        WhereAT = "Parse simple Exit "
        ParseSimple = Left(sR2(p), maxLen)

exitparse:
        fnDebug("Parase Simple exit " + ParseSimple + " reason=" + pOutReason, 5, False, True, True)
        Exit Function
errhand:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Parse Simple Err=" + Ern.ToString + " " + Erd
        If MyTesting Then
            Stop
            Resume
        End If
        pOutReason = "An Internal program has occurred " + vbCrLf + vbCrLf + Msg
        DoErrorsNoReturnStdCancel(pOutReason, Crit, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, 7, False, False, True, 1, False, Nothing)
        ' After reporting, execution resumes at exitparse, so the exit is logged and the default
        ' or current result is returned.
        Resume exitparse
    End Function

End Module
