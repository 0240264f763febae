Imports System.Diagnostics
Imports System.IO
Imports System.Runtime.InteropServices


Partial Module CommonM




    ''' <summary>
    ''' Reads a string with a length header. Character 6 must be "2", and characters 4-5, 7-9 and
    ''' 10-11 hold the lengths of the second, first and third fields. The fields follow from
    ''' character 12.
    ''' </summary>
    Public Function ParseActReg(ByVal pS As String, Optional ByRef pOutReason As String = "") As String()

        Dim Ln As Integer
        Dim StartV As Integer
        Dim l_n As Integer
        Dim s As String = ""


        ' Three slots. When the header check fails they stay Nothing and are returned that way.
        Dim ar(2) As String

        s = pS
        Try
            pOutReason = ""
            ' IsNumeric on characters 7 to 11 covers both the three-digit and the two-digit
            ' lengths read next.
            If Mid(s, 6, 1) = "2" AndAlso IsNumeric(Mid(s, 4, 2)) AndAlso IsNumeric(Mid(s, 7, 5)) AndAlso IsNumeric(Mid(s, 10, 2)) Then
                StartV = Val(Mid(s, 4, 2))
                Ln = Val(Mid(s, 7, 3))
                l_n = Val(Mid(s, 10, 2))
                ' Example: "03" at 4-5, "005" at 7-9 and "02" at 10-11 give fields at 12 (5
                ' characters), 17 (3 characters) and 20 (2 characters).
                ar(0) = Mid(s, 12, Ln)
                ar(1) = Mid(s, 12 + Ln, StartV)
                ar(2) = Mid(s, 12 + StartV + Ln, l_n)
            End If
        Catch ex As Exception
            pOutReason = "Parse Act Reg Err=" & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If
            If MyTesting Then
                Stop
            End If
            ' After reporting, ar is still returned with whatever slots were filled before the
            ' exception.
            ErrorHandling.DoErrorsNoReturn(pOutReason, Crit & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        End Try

        Return ar

    End Function

    ''' <summary>
    ''' Returns a shallow copy through Array.Clone, so the elements of a reference-type array are
    ''' shared with the original.
    ''' </summary>
    Public Function VB6CopyArray(ByVal pAR As Array) As Array


        If pAR Is Nothing Then
            VB6CopyArray = Nothing
            Exit Function
        End If
        VB6CopyArray = pAR.Clone

    End Function

    ''' <summary>
    ''' Shows frmMain.CDOpen, seeded from pPath or, failing that, from a folder inside pFn. Returns
    ''' True with pOutFn set only when the user picks a file whose name differs from pPath. Other
    ''' exits leave a reason in pOutReason.
    ''' </summary>
    Public Function DoBrowse(ByRef pPath As String, ByRef pFn As String, ByRef pOutFn As String, Optional ByRef pFilter As String = "", Optional ByRef pFilterIndex As Short = 1, Optional ByRef pOutReason As String = "") As Boolean

        Dim L As Integer
        Dim x As String
        Dim spC() As String
        Dim spSL() As String
        Dim spD() As String
        Dim l_n As Integer

        pOutReason = ""
        fnDebug("Do Browse Entry path=" & pPath & " lblNavigateFolderName=" & FormMain.lblNavigateFolderName.Text & " filInput=" & FormMain.filInput.Text & " lblPath=" & FormMain.lblPath.Text, 5, False, True, True)

        ' Before MainComplete is set, no dialog is shown and the result is False.
        If MainComplete = False Then
            pOutReason = "Not maincomplete"
            GoTo DoExit
        End If


        With frmMain.CDOpen
            On Error GoTo Err_Handler
            pOutFn = ""
            x = pPath
            Dim s As String = x


            ' A trailing backslash is added so s can prefix pFn and serve as the initial folder.
            If Len(x) > 0 Then
                If Right(x, 1) <> "\" Then x = x & "\"
                s = x
            Else
                'no path, so break out the path that is in the filename (if has a path) and if so default to it.
                spD = Split(pFn, ".")
                l_n = UBound(spD)
                If l_n > 0 Then
                    spSL = Split(spD(0), "\")
                    L = UBound(spSL)
                    If L > 0 Then
                        spSL(L) = ""
                        s = Join(spSL, "\")
                        If Right(s, 1) <> "\" Then s = s & "\"
                    End If
                End If
            End If


            ' x becomes a wildcard for pPath's folder and extension, so "C:\Data\in.csv" gives
            ' "C:\Data\*.csv". It is used only to refuse a choice equal to it.
            spSL = Split(pPath, "\")
            L = UBound(spSL)
            spC = Split(spSL(L), ".")
            l_n = UBound(spC)
            spSL(L) = ""
            If l_n > -1 Then
                x = Join(spSL, "\") & "*." & spC(l_n)
            Else
                x = pPath & pFn
            End If

            .FileName = ""
            If pFn <> "" Then .FileName = s & pFn
            .Filter = "All Excel (*.xls*;*.csv)|*.xls*;*.csv|All xls* (*.xls*)|*.xls*|" & "All csv (*.csv)|*.csv|All tab delimited text (*.tab;*.tdt,*.tsv;*.txt)|*.tab;*.tdt;*.tsv;*.txt|All files (*.*)|*.*"
            If Len(pFilter) > 0 Then .Filter = pFilter
            ' pFilterIndex is 1-based into the filter list. The default selects the Excel and csv
            ' entry.
            .FilterIndex = pFilterIndex
            ' InitialDirectory is set only for a folder that exists. Otherwise the dialog picks
            ' its own start folder.
            If My.Computer.FileSystem.DirectoryExists(s) = True Then .InitialDirectory = s

            fnDebug("Do Browse Show Dialog path=" & .InitialDirectory & " lblNavigateFolderName=" & FormMain.lblNavigateFolderName.Text & " filInput=" & FormMain.filInput.Text & " lblPath=" & FormMain.lblPath.Text, 5, False, True, True)

            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
                pOutReason = "Cancelled"
                GoTo DoExit
            End If

            fnDebug("cmdCD_Click showopen returned  " & s & " cdFN=" & .FileName & " lblNavigateFolderName=" & FormMain.lblNavigateFolderName.Text & " filInput=" & FormMain.filInput.Text & " lblPath=" & FormMain.lblPath.Text, 5, False, True, True)

            ' A name containing "*" is treated as an unfinished pattern and rejected.
            If InStr(.FileName, "*") > 0 Then
                pOutReason = "has asterik"
                GoTo DoExit
            End If
            If x = .FileName Then
                pOutReason = "Same Name=" & x
                GoTo DoExit
            End If

            s = .FileName
            frmMain.lblMsg.Text = "" '' clear

            fnDebug("cmdCD_Click showopen returned OK " & s, 5, False, True, True)

            L = Len(s)
            Do Until L < 1
                If Mid(s, L, 1) = "\" Then Exit Do
                L = L - 1
            Loop

            frmMain.filInput.Refresh()

            pOutFn = .FileName
            ' Picking the same file as pPath still sets pOutFn, but the function returns False.
            DoBrowse = (.FileName <> pPath)
        End With


DoExit:

        fnDebug("Do Browse Entry Exit " & DoBrowse & " " & pOutReason & " lblNavigateFolderName=" & FormMain.lblNavigateFolderName.Text & " filInput=" & FormMain.filInput.Text & " lblPath=" & FormMain.lblPath.Text, 5, False, True, True)
        Exit Function

Err_Handler:

        Ern = Err.Number
        Erd = Err.Description
        Msg = "Do Browse Err=" & Ern & " " & Erd


        If MyTesting Then
            Stop
            Resume
        End If

        ' Errors are reported and then end at DoExit with the result False.
        ErrorHandling.DoErrorsNoReturnStd(Msg, Crit, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, 1, False, Nothing)
        Resume DoExit

    End Function


    ''' <summary>
    ''' Uses Double.TryParse with the current culture's decimal symbol. Unparseable text returns 0
    ''' and sets pOutReason, while a success leaves pOutReason as the caller passed it.
    ''' </summary>
    Public Function ValDecSymFun(ByVal pS As String, Optional ByRef pOutReason As String = "") As Double
        Dim ln As Double
        If Not Double.TryParse(pS, ln) Then
            pOutReason = "Not a numeric "

        End If
        Return ln


    End Function

    ''' <summary>
    ''' Returns the full paths of matching files, or Nothing when the path is blank or missing. When
    ''' OAuthProfileFn is set, pOutFNAR gets each file name with a number of characters equal to the
    ''' length of "_" plus that value cut from its end.
    ''' </summary>
    Public Function GetFilesFromDirectory(ByVal pPath As String, Optional ByVal pPattern As String = "*.*", Optional pSearchOpts As IO.SearchOption = IO.SearchOption.TopDirectoryOnly, Optional ByRef pOutFNAR() As String = Nothing, Optional ByRef pOutReason As String = "") As String()
        Dim sFiles() As System.IO.FileInfo
        Dim oDirectoryInfo As System.IO.DirectoryInfo
        Dim ln As Integer = 0
        Dim i As Integer = 0
        Dim l2 As Integer = 0
        Dim tmp As String = ""
        Dim tmpret As Object
        Dim FN As String = ""
        Dim spSL() As String

        On Error GoTo Err_Handler

        Dim spArr() As String
        GetFilesFromDirectory = Nothing
        pOutFNAR = Nothing

        pPath = Trim(pPath)
        If pPath = "" Then
            pOutReason = "No Path"
            GoTo DoExit

        End If
        If Not My.Computer.FileSystem.DirectoryExists(pPath) Then
            pOutReason = "Path does not exist " & pPath
            GoTo DoExit

        End If
        oDirectoryInfo = New System.IO.DirectoryInfo(pPath)
        sFiles = oDirectoryInfo.GetFiles(pPattern, pSearchOpts)

        fnDebug("Get Files From Directory Entry Pattern=" & pPattern & " opts=" & pSearchOpts, 5, False, True, True)
        ' With no files, ln - 1 is -1, so both arrays become empty, not Nothing.
        ln = sFiles.Length
        If ln = 0 Then
            fnDebug("Get Files From Directory Info len = 0", 5, False, True, True)


        End If
        ReDim spArr(ln - 1)
        ReDim pOutFNAR(ln - 1)
        i = 0
        ' Example: OAuthProfileFn "prof.xml" makes tmp "_prof.xml" (9 characters), so
        ' "Acme_prof.xml" (13 characters) gives "Acme". The cut goes by length only and does not
        ' check that the ending matches.
        tmp = "_" & OAuthProfileFn

        For Each oFileInfo As System.IO.FileInfo In sFiles
            spArr(i) = oFileInfo.FullName
            i = i + 1

            If OAuthProfileFn <> "" Then
                tmpret = spArr(i - 1)
                tmpret = Split(spArr(i - 1), "\")
                If spArr(i - 1) = "" Then
                    Continue For
                End If

                spSL = Split(spArr(i - 1), "\")
                FN = spSL.Last
                l2 = FN.Length - tmp.Length
                pOutFNAR(i - 1) = Trim(Left(FN, l2))

            End If

        Next


' Reached both on success and on early exits, so the log shows either the count or " none ".
DoExit:
        tmp = " none "

        If Not spArr Is Nothing Then
            tmp = " cnt=" & spArr.Length
        End If
        fnDebug("Get Files From Directory Entry Exit " & tmp & " " & pOutReason, 5, False, True, True)

        Return spArr

Err_Handler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Get Files From Directory err=" & Ern & " " & Erd

        If MyTesting Then
            Stop
            Resume
        End If

        ErrorHandling.DoErrorsNoReturn(Msg, Crit & vbTab & vbTab & vbTab & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        Resume DoExit

    End Function
    ''' <summary>
    ''' Reverses DoTxtPW_extra. Each character code is lowered by its 1-based position, then the 4
    ''' leading pad characters are dropped. The kept length comes from FormFTPSettings.txtFTPPw, not
    ''' from pPSWD, so that box must hold encoded text of the same length.
    ''' </summary>
    Public Function DecodePSWD_extra(ByRef pPSWD As String, Optional ByRef pOutReason As String = "") As String

        pOutReason = ""


        Dim ln As Integer
        Dim OuT As String
        Dim i As Integer

        Try
            If pPSWD = "" Then
                GoTo DoExit
            End If

            OuT = pPSWD
            Dim inS As String = ""

            ' WhereAT records the store index and the character being worked on, for use in error
            ' messages.
            WhereAT = "De code pswd " & ThisStoreNdx & " " & WhereAT


            For ln = 1 To Len(OuT)
                WhereAT = "De code pswd " & ThisStoreNdx & "," & Mid(OuT, ln, 1)

                i = Asc(Mid(OuT, ln, 1)) - ln

                inS = inS & Chr(i)
            Next ln

            ' Nine pad characters are expected, so text of 9 or fewer characters is reported and
            ' Nothing is returned.
            If (Len(FormFTPSettings.txtFTPPw.Text) - 9) < 1 Then
                Msg = "Password format error for store " & FormFTPSettings.cboStoreCurrent.Text & ", index=" & ThisStoreNdx & ", len=" & Len(FormFTPSettings.txtFTPPw.Text)

                ErrorHandling.DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                Exit Function
            End If
            ' Example: a 15-character encoded box gives 6 characters, starting at position 5.
            DecodePSWD_extra = Mid(inS, 5, Len(FormFTPSettings.txtFTPPw.Text) - 9)

        Catch ex As Exception
            pOutReason = "De code PSWD Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If


            If MyTesting Then
                If ex.StackTrace IsNot Nothing Then
                    pOutReason = pOutReason & " " & ex.StackTrace.ToString
                End If

                Stop
            End If

            ErrorHandling.DoErrorsNoReturn(pOutReason, Crit & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)

        End Try
DoExit:

    End Function
    ''' <summary>
    ''' Pads the text in FormFTPSettings.txtFTPPw with timer digits, then raises each character code
    ''' by its 1-based position. The result is left in the same box for DecodePSWD_extra to reverse.
    ''' </summary>
    Public Sub DoTxtPW_extra()

        Dim cnt As Integer
        Dim toStr As String
        Dim ln As Integer

        Dim StartV As Integer

        Dim ts As String

        cnt = Len(FormFTPSettings.txtFTPPw.Text)


        ' DateAndTime.Timer is seconds since midnight, and storing it in an Integer rounds it.
        StartV = DateAndTime.Timer


        ' The pause is the last two characters of the Timer text times 3 milliseconds, so the
        ' trailing pad usually differs from the leading one.
        Sleep(CInt(Right(CStr(DateAndTime.Timer), 2) * 3))
        ln = DateAndTime.Timer

        ' The decoder drops exactly 4 leading and 5 trailing characters, so short times (soon after midnight) are padded.
        FormFTPSettings.txtFTPPw.Text = Right("0000" & CStr(StartV), 4) & FormFTPSettings.txtFTPPw.Text & Right("00000" & CStr(ln), 5)

        toStr = FormFTPSettings.txtFTPPw.Text
        Dim Pswd As String = ""


        For ln = 1 To Len(toStr)


            ts = Asc(Mid(toStr, ln, 1))
            ' Example: "A" (65) at position 1 becomes "B" (66), and "A" at position 2 becomes "C"
            ' (67).
            ts = ts + ln


            Pswd = Pswd & Chr(ts)
            ' The box is rewritten on each pass, so after the loop it holds the full encoded
            ' string.
            FormFTPSettings.txtFTPPw.Text = Pswd


        Next ln
    End Sub

    ''' <summary>
    ''' Returns True for Nothing, or for a collection or array with no elements. A late-bound Count
    ''' is tried first, and Length is used when Count throws.
    ''' </summary>
    Public Function aIsNothingOrEmpty(ByVal pListOf As Object, Optional ByRef pOutReason As String = "") As Boolean

        pOutReason = ""

        Try
            ' Ern is cleared at entry, so only a failure of the Count call below leads to the
            ' Length check.
            Ern = 0
            If pListOf Is Nothing Then
                Return True
            End If

            If VarType(pListOf) = VariantType.Array Then
                Return pListOf.length = 0
            End If

            Try
                Return pListOf.count = 0 ''count not avail for array cnt not avail for Array of string
            Catch ex As Exception
                Ern = Err.Number
                Erd = ex.Message
            End Try

            If Ern <> 0 Then
                Return pListOf.length = 0

            End If

        Catch ex As Exception
            ' Any error outside the inner Try is logged, and the function returns False.
            Ern = Err.Number
            pOutReason = "a Is Nothing Or Empty Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If

            If MyTesting Then
                If ex.StackTrace IsNot Nothing Then
                    pOutReason = pOutReason & " " & ex.StackTrace.ToString
                End If

                Stop
            End If

            fnDebug(pOutReason, 5, False, True, True)

        End Try


    End Function

    ''' <summary>
    ''' Turns placeholders back into characters. The space token set in FormInternal.txtSpaceReplace
    ''' becomes a space, "&lt;br&gt;" and "{NL}" become NL, "&lt;p&gt;" and "{CR}" become a carriage
    ''' return, "{LF}" becomes a line feed, and the literal two characters "\t" become a tab.
    ''' </summary>
    Public Function ToSpecChars(ByVal pS As String) As String
        pS = Replace(pS, FormInternal.txtSpaceReplace.Text, " ")
        pS = Replace(pS, "<br>", NL)
        pS = Replace(pS, "<p>", vbCr)
        pS = Replace(pS, "{NL}", NL)
        pS = Replace(pS, "{CR}", vbCr)
        pS = Replace(pS, "{LF}", vbLf)

        pS = Replace(pS, NLc, NL)
        pS = Replace(pS, LFc, vbLf)
        pS = Replace(pS, CRc, vbCr)
        pS = Replace(pS, "\t", vbTab)
        Return pS


    End Function

    ''' <summary>
    ''' Writes pText to pLabel and, by default, to FormMain.lblMsg, refreshing each so the text
    ''' shows during long work.
    ''' </summary>
    Public Sub LabelUpdate(ByRef pLabel As Label, ByVal pText As String, _
                           Optional ByVal pDoFNDebug As Boolean = True, Optional ByVal pLogIt As Boolean = False, Optional ByVal pDebugLevel As Integer = 5, Optional ByVal pDoMain As Boolean = True)
        If pText = "" Then
            L = L
        End If

        pLabel.Text = pText
        pLabel.Refresh()


        If pDoMain Then
            FormMain.lblMsg.Text = pText
            FormMain.lblMsg.Refresh()
        End If

        ' Logging exits early, so a logged message is not also passed to fnDebug.
        If pLogIt Then
            ErrorHandling.WriteLog(Info & vbTab & vbTab & vbTab & pText, False, False, "", "", "", "", "", "", "added")
            Exit Sub

        End If
        If pDoFNDebug Then
            fnDebug(pText, pDebugLevel, False, True, True)
        End If

    End Sub

End Module
