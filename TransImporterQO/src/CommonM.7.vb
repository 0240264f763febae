' Resolves a column mapping spec to a field value for an import row, deletes aged files from a
' folder, and replaces an item inside a Visual Basic Collection while keeping its position.
' GetIfThereEither reads its spec from a combo box, from a label matched against program names, or
' from pFormData. It draws the value from the row array Flds (or pFlds), the upper-cased header
' copy it rebuilds from HdrFlds, WS.Range, or the literal text. All three functions report through
' module-level state shared with the rest of CommonM, chiefly Ern, Erd, Msg and sAR, and through
' fnDebug or DoErrorsNoReturn. DeleteOldFiles lists candidates through frmMain.filFind, so Path
' and Pattern are set and Refresh called before its Items are read.
Option Explicit On
Partial Module CommonM

    ''' <summary>
    ''' Returns IsQ, not the function name: value-producing early exits set it True, failure exits
    ''' leave it False, and every run reaching the end of the Try sets it True even when only
    ''' pOutReason was filled. pOutSource is P or F, and pOutColNo is -39 when no column was
    ''' resolved.
    ''' </summary>
    Function GetIfThereEither(ByRef pTo As String, ByRef pColEn As Integer, Optional ByRef pUCase As Boolean = False,
    Optional ByRef pCBOCOL As List(Of System.Windows.Forms.ComboBox) = Nothing,
        Optional ByRef pFlds() As String = Nothing,
        Optional ByRef pDoPgmF As Boolean = False,
        Optional ByRef pOutItExists As Boolean = False,
    Optional ByRef pOutSource As String = "",
        Optional pOffset As Integer = 0,
    Optional pCanBeCell As Boolean = True,
    Optional ByRef pOutColNo As Integer = -4,
    Optional pFormData As String = "",
    Optional ByRef pOutReason As String = "") As Boolean
        GetIfThereEither = False
        Dim DelimiterT As String = ""
        Dim Flds1() As String
        Dim ItExists As Boolean
        ' The row comes from the module's Flds unless the caller passes its own array; with
        ' neither there is nothing to read from.
        Flds1 = Flds
        If Not IsNothing(pFlds) Then Flds1 = pFlds
        If Flds1 Is Nothing Then
            pOutReason = "Flds are Nothing "
            GoTo LRet 'No fields
        End If
        pOutColNo = -39
        pTo = ""
        pOutItExists = False
        Dim MyF As String, j, FldLen As Integer, Lj As Integer
        Dim IsQ As Boolean
        Dim coCol As List(Of System.Windows.Forms.ComboBox)
        Try
            Dim k As Integer
            ' The upper-case header copy is rebuilt on every call so the name lookup below matches
            ' case-insensitively against the current HdrFlds.
            If Not HdrFlds Is Nothing Then
                ReDim hdrUCFlds(UBound(HdrFlds))
                For k = 0 To UBound(HdrFlds)
                    hdrUCFlds(k) = UCase(HdrFlds(k))
                Next
                k = 0
            End If

            If pColEn < 0 And pFormData = "" Then
                pOutReason = "Col less 0 " & pColEn
                GoTo LRet
            End If
            coCol = frmMain.cboCol
            If Not IsNothing(pCBOCOL) Then coCol = pCBOCOL
            MyF = ""
            ' Program-name mode: the label beside the column has spaces removed, # turned into No
            ' and is upper-cased, so a label 'Ref #' matches a program name REFNO; a match hands
            ' position j plus pOffset to GetFldIfThere.
            If pDoPgmF AndAlso frmMain.Chks(0).Checked Then
                With frmMain
                    Ern = 0
                    Try
                        MyF = Trim(UCase(Replace(Replace(.lblCboCols.Item(pColEn).Text, " ", ""), "#", "No")))
                    Catch ex As Exception
                        Ern = Err.Number
                        Erd = ex.Message
                    End Try
                End With
                If Ern <> 0 Then
                    pOutReason = "Do Pgm Err=" & Ern & " " & Erd
                    GoTo LRet
                End If
                For j = 0 To UBound(PgmNamesAR)
                    If PgmNamesAR(j) <> "" Then
                        If MyF = UCase(PgmNamesAR(j)) Then
                            ItExists = True
                            pOutSource = "P"
                            GetFldIfThere(pTo, j + pOffset, False, 0, -99, "")
                            Exit For
                        End If
                    End If
                Next ' j
            Else
                If pColEn < 0 And pFormData = "" Then
                    pOutReason = "Col < 0 " & pColEn
                    GoTo LRet
                End If
                pOutSource = "F"
                ' A spec supplied in pFormData bypasses both the column-index checks and the combo
                ' box.
                If pColEn >= coCol.Count And pFormData = "" Then
                    pOutReason = "Col > count " & pColEn & ">" & coCol.Count
                    GoTo LRet
                End If
                If pFormData = "" Then
                    MyF = coCol.Item(pColEn).Text
                Else
                    MyF = pFormData
                End If
                If MyF = "" Then
                    pOutReason = "Col blank"
                    GoTo LRet
                End If
                ' The PARSE spec is split on colons: the first piece becomes the spec itself and
                ' the second piece the delimiter later given to ParseInput.
                If MyF.Contains(":") AndAlso MyF.ToUpper.Contains("PARSE") AndAlso thisPV >= 7 Then
                    ItExists = True
                    Dim iAR1() As String
                    iAR1 = Split(MyF, ":")
                    Lj = UBound(iAR1)
                    DelimiterT = iAR1(1)
                    MyF = iAR1(0)
                End If

                ' Quoted or pipe-wrapped text is a literal: "ABC" yields ABC, and a missing
                ' closing mark is tolerated.
                If MyF.StartsWith(Chr(34)) Then '"
                    MyF = Mid(MyF, 2)
                    If MyF.EndsWith(Chr(34)) Then MyF = Left(MyF, Len(MyF) - 1)
                    pTo = MyF
                    ItExists = True
                    IsQ = True
                    GoTo LRet
                ElseIf MyF.StartsWith(Chr(124)) Then '|
                    MyF = Mid(MyF, 2)
                    If MyF.EndsWith(Chr(124)) Then MyF = Left(MyF, Len(MyF) - 1)
                    pTo = MyF
                    ItExists = True
                    IsQ = True
                    GoTo LRet
                ElseIf MyF.StartsWith("<") OrElse
                    (Not FormMain.lstOptSettings.GetItemChecked(39) AndAlso Len(MyF) > 2 AndAlso Not IsNumeric(MyF)) OrElse
                    (Not IsNumeric(Left(MyF, 1)) AndAlso IsNumeric(Right(MyF, 1))) Then
                    '<FName> for dt row
                    If hdrUCFlds Is Nothing Then
                        pOutReason = "No Trns Hdr"
                        GoTo LRet
                    End If
                    ' Header-name branch: a spec in angle brackets, a name longer than two
                    ' characters when setting 39 is unchecked, or one starting with a non-digit
                    ' and ending in a digit such as B12 is looked up by name.
                    MyF = UCase(MyF)
                    If MyF.StartsWith("<") Then
                        MyF = Mid(MyF, 2)
                        If MyF.EndsWith(">") Then MyF = Left(MyF, Len(MyF) - 1)
                    End If
                    ' The header index is used directly on the row with no pOffset: <AMOUNT>
                    ' becomes AMOUNT, and if that sits at header index 3 the value is Flds1(3).
                    j = Array.IndexOf(hdrUCFlds, MyF)
                    If j < 0 Then
                        pOutReason = "Not found in hdrflds"
                        GoTo LRet
                    ElseIf j >= Flds1.Length Then
                        pOutReason = "detail row has less fields than hdrflds " & j & ">=" & Flds1.Count
                        GoTo LRet
                    End If
                    pOutColNo = j
                    pTo = Flds1(j)
                    ItExists = True
                    IsQ = True
                    GoTo LRet
                ElseIf MyF.StartsWith("#") Then '"#" then it's a column number on dt file
                    ' '#5' sets column 5; the value is then read at PGMX from Flds1(5 + pOffset).
                    pOutColNo = Val(Mid(MyF, 2))
                    ItExists = True : IsQ = False
                Else
                    If MyF.Contains(",") Then
                        Dim s As String
                        sAR = Split(MyF, ",")
                        sarCnt = UBound(sAR)
                        ' Fixed width "start,length" reads from Flds1(1) with 1-based Mid: "10,8"
                        ' takes 8 characters from position 10. A start past the end of the text
                        ' drops to PGMX with no column, so pTo stays empty.
                        If sarCnt = 1 AndAlso IsNumeric(sAR(0)) AndAlso IsNumeric(sAR(1)) Then
                            j = Val(sAR(0)) : FldLen = Val(sAR(1))
                            s = Flds1(1)
                            If j > Len(s) Then GoTo PGMX
                            pTo = Mid(s, j, FldLen)
                            IsQ = True
                            ItExists = True
                            GoTo LRet
                        Else
                            pOutReason = "Invalid Fixed format=" & MyF
                            GoTo LRet
                        End If
                    ElseIf pCanBeCell Then
                        ' The header branch already takes every name ending in a digit and, with
                        ' setting 39 unchecked, every longer non-numeric name. So this cell read
                        ' only happens when setting 39 is checked and the spec is non-numeric,
                        ' three or more characters long and not ending in a digit.
                        If (Len(MyF) > 2 AndAlso Not IsNumeric(MyF)) OrElse
                        (Not IsNumeric(Left(MyF, 1)) AndAlso IsNumeric(Right(MyF, 1))) Then
                            Ern = 0
                            Try
                                ' A failure reading WS.Range(MyF) is caught so an unresolvable
                                ' range becomes a reason instead of an exception.
                                pTo = WS.Range(MyF).Text
                            Catch ex As Exception
                                Ern = Err.Number
                                Erd = ex.Message
                            End Try
                            If Ern = 0 Then
                                ItExists = True
                                IsQ = True
                            Else
                                pOutReason = "Err copy cell " & MyF
                            End If
                            GoTo LRet
                        End If
                    End If

                    ' Remaining specs, such as a plain number or a one- or two-character text
                    ' without a trailing digit, go to Col2Int for a column number that PGMX then
                    ' reads.
                    pOutColNo = Col2Int(MyF, Nothing, "", -9, "", 0, "")
                    ItExists = True : IsQ = False
                End If
PGMX:
                Ern = 0
                If Flds1 IsNot Nothing Then
                    k = 0
                    Try
                        k = UBound(Flds1)
                    Catch ex As Exception
                        Ern = Err.Number
                        Erd = ex.Message
                    End Try
                End If
                ' Flds1 is read only when the column is above zero and the array has at least two
                ' slots; with pOutColNo 5, pOffset 1 and UBound 8 it takes Flds1(6). An index past
                ' the end leaves pTo empty without a reason, while a column of zero or less,
                ' including -39 from the fixed-width fallthrough, records 'Col > bounds'.
                If pOutColNo > 0 And Ern = 0 AndAlso k > 0 Then
                    If pOutColNo + pOffset <= UBound(Flds1) Then
                        pTo = Flds1(pOutColNo + pOffset)
                    End If
                Else
                    pOutReason = "Col > bounds " & pOutColNo + pOffset & "/" & UBound(Flds1) & " Col=" & pOutColNo & " offset=" & pOffset
                End If
            End If

            ' Only runs that fall through to here get delimiter parsing and upper-casing; the
            ' literal, header, fixed-width and cell exits jump straight to LRet and skip both.
            ' ParseInput's result replaces pTo only when it is nonblank and differs.
            If DelimiterT <> "" Then
                Dim paol As String, nfld As String
                paol = pTo
                nfld = ParseInput(pTo, DelimiterT, -22, 0, False, -4, False, False, pOutReason)
                If nfld <> "" AndAlso paol <> nfld Then pTo = nfld
            End If

            IsQ = True
            If pUCase Then
                pTo = UCase(pTo)
            End If
        Catch ex As Exception
            ' The reason gains the inner exception and, while testing, the stack trace, then is
            ' raised as CRITICAL together with InCntWorkingOn and TheName.
            pOutReason = "The program had an error trying to process " & ControlChars.NewLine & "Get If There Either Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
            If MyTesting AndAlso ex.StackTrace IsNot Nothing Then pOutReason &= " " & ex.StackTrace.ToString
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        End Try
LRet:
        ' Every exit, failures included, passes ItExists back; the '#' and Col2Int paths mark it
        ' True even when their column then proves out of range.
        pOutItExists = ItExists
        If Not pOutItExists Then j = j
        Return IsQ
    End Function
    ''' <summary>
    ''' Returns True after a full pass or when the age limit switches the work off, and False when
    ''' the folder is missing, the path has no backslash or an error is trapped.
    ''' </summary>
    Function DeleteOldFiles(Optional ByRef pPath As String = "", Optional ByRef pFn As String = "",
    Optional ByRef pDays As Short = 7, Optional ByRef pSep As String = "_",
      Optional ByRef pFFn As String = "", Optional ByRef pUseCreateDate As Boolean = False,
      Optional pReportErr As Boolean = False) As Boolean
        Dim fspec As String, fName As String
        Dim daysOld As Integer, uBnds As Integer, i As Integer, j As Integer
        Dim s As String = "", DT As String = "", FDelName As String = ""

        On Error GoTo ErrorHandler
        fnDebug("Delete Old Files Entered " & pDays & ", " & pPath & ", " & pFn, 5, False, True, True)
        ' A limit of 0 or above 998 days means keep everything.
        If pDays > 998 Or pDays = 0 Then Return True
        If Len(pPath) > 0 Then fspec = pPath
        If Len(pFn) > 0 Then fName = pFn
        ' The trailing backslash lets the folder and the file name be joined directly.
        If Right(fspec, 1) <> "\" Then fspec = fspec & "\"
        If Not My.Computer.FileSystem.DirectoryExists(fspec) Then
            GoTo LExit
        End If

        Dim vfound As String, gAR() As String
        vfound = fspec & fName
        If Len(pFFn) > 0 Then vfound = pFFn
        ' The combined path, or pFFn when given, is split again so its last segment becomes the
        ' filter pattern and the rest the folder: C:\Logs\app_*.txt gives folder C:\Logs\ and
        ' pattern app_*.txt.
        If Len(vfound) > 0 Then
            gAR = Split(vfound, "\")
            uBnds = UBound(gAR)
            If uBnds < 1 Then GoTo LExit
            Dim oAR() As String
            oAR = Split(gAR(uBnds), ".")
            j = UBound(oAR)
            If j < 0 Then GoTo LExit
            fName = gAR(uBnds)
            Dim fnameT As String = oAR(j)
            gAR(uBnds) = ""
            fspec = Join(gAR, "\")
            If Right(fspec, 2) = "\\" Then
                fspec = Left(fspec, Len(fspec) - 1)
            End If
        End If
        WhereAT = "DOF, FilFind " & fspec & " " & fName
        With frmMain
            .filFind.Path = fspec
            .filFind.Pattern = fName
            .filFind.Refresh()
            For i = 0 To FormMain.filFind.Items.Count - 1
                s = .filFind.Items(i).ToString
                If s <> "" Then
                    ' Backup copies of executables and libraries are aged by the date in their
                    ' name, not by file time: after the program-name prefix, the underscore piece
                    ' is read as four year digits, two month digits and two day digits. Names
                    ' without a valid date are kept, and Continue For keeps these files out of the
                    ' modification-date check below.
                    If LCase(s).Contains(".exe.bak") OrElse LCase(s).Contains(".dll.bak") Then
                        If s.StartsWith("TransImporterQO_") Then
                            uBnds = 1 : DT = s
                        Else
                            uBnds = 0 : DT = Mid(s, Len("TransImporterQO") + 1)
                        End If
                        sAR = Split(DT, "_")
                        If sAR.Length > 0 Then
                            DT = Left(sAR(uBnds), 4) & "-" & Mid(sAR(uBnds), 5, 2) & "-" & Right(sAR(uBnds), 2)
                            If IsDate(DT) Then
                                Dt1 = CDate(DT)
                                daysOld = DateDiff(DateInterval.Day, Dt1, Today)
                                If daysOld > pDays Then
                                    FDelName = .filFind.Path & "\" & s
                                    fnDebug("Delete Old exe back files " & FDelName, 5, False, True, True)
                                    ' This Kill has no Resume Next, so a failure jumps to
                                    ' ErrorHandler and ends the whole pass.
                                    Kill(FDelName)
                                End If
                            End If
                        End If
                        Continue For
                    End If
                End If
                Dim sfile As Scripting.File
                sfile = SysFileObj.GetFile(fspec & s)
                DT = CStr(sfile.DateLastModified)
                ' Age is the whole-day difference of OLE dates between today and the last-modified
                ' time, converted to Integer, so with pDays 7 a file modified eight days ago is
                ' removed.
                daysOld = Today.ToOADate - CDate(DT).ToOADate
                If daysOld > Val(pDays) Then
                    FDelName = .filFind.Path & "\" & s
                    fnDebug("Delete Old file " & FDelName, 5, False, True, True)
                    If My.Computer.FileSystem.FileExists(FDelName) Then
                        ' A file that cannot be deleted is skipped silently; normal error trapping
                        ' is restored right after.
                        On Error Resume Next
                        Kill(FDelName)
                    End If
                    On Error GoTo ErrorHandler
                End If
            Next
        End With
        DeleteOldFiles = True
LExit:
        fnDebug("Delete Old Files Exit " & DeleteOldFiles & " " & pDays, 5, False, True, True)
        Exit Function
ErrorHandler:
        WhereAT = WhereAT & " ErrX"
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Delete old files err=" & Ern & " " & Erd
        ' While testing, execution stops and Resume retries the failing statement.
        If MyTesting Then Stop : Resume
        ' Errors 71 to 79 get the folder, pattern and full path appended to help locate the file.
        If Ern > 70 AndAlso Ern < 80 Then
            FDelName = fspec & " " & fName & ControlChars.NewLine & vfound
            Msg = Msg & " " & FDelName
        End If
        If pReportErr Then
            DoErrorsNoReturn(Msg, "INFO" & Ts3 & Msg & " " & WhereAT, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        Else
            fnDebug(Msg, 5, False, True, True)
        End If
        Return False
    End Function
    ''' <summary>
    ''' Swaps the item at 1-based position pIndex of pCol for pObj while keeping its place; pID only
    ''' labels the error message. Returns False when the index is beyond the count or an error is
    ''' trapped.
    ''' </summary>
    Function CollectionReplace(ByRef pCol As Collection, ByRef pIndex As Object, ByRef pObj As Object,
                               Optional ByRef pID As Object = "") As Boolean
        On Error GoTo ErrorHandler
        Dim counT As Integer = pCol.Count
        L = -988
        If pIndex > counT Then
            If MyTesting Then Stop
            Msg = "Collection item # > count - cache cannot be loaded " & pID
            DoErrorsNoReturn(Msg, ErrorToString() & Ts3 & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
            Return False
        End If
        pCol.Remove(pIndex)
        If pIndex = counT Then L = pCol.Count Else L = pIndex
        ' After the removal, adding before the old index puts the new item back in place: with 5
        ' items and pIndex 3, item 3 is removed and pObj is inserted before the item now at 3. The
        ' last position has nothing to insert before, so pObj is appended instead.
        If pIndex = counT Then pCol.Add(pObj) Else pCol.Add(pObj, , L)
        Return True
ErrorHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Collection Replace Err=" & Err.Number & " " & Erd
        If MyTesting Then Stop : Resume
        fnDebug(Msg, 5, False, True, True)
        ' Return Nothing converts to False for this Boolean function.
        Return Nothing
    End Function
End Module
