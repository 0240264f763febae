Option Explicit On

Imports System.Diagnostics

Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Management
Imports DevDefined.OAuth.Framework
Imports OAuthApp

Imports System.Web

Imports Intuit.Ipp.Data
Imports Intuit.Ipp.Security
Imports Intuit.Ipp.DataService
Imports Intuit.Ipp.Exception
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.QueryFilter

Imports System.Data.SqlClient

Partial Module CommonM


    ''' <summary>
    ''' Returns exactly what GetCTLIndex returns for the control, so both names give the same
    ''' number.
    ''' </summary>
    Function GetIndex(pCTL As Control) As Short 'TabPage = 4 etc
        GetIndex = GetCTLIndex(pCTL)
    End Function

    ''' <summary>
    ''' Reads a numeric suffix from names shaped like "_name_N". For "_mnuViews_3" the second
    ''' underscore is found at position 10 and Mid from 11 gives "3", so the result is 3. Names not
    ''' starting with "_" return -1. Names whose tail after the second underscore is not numeric
    ''' also return -1; "_a_b_3" yields "b_3" and so gives -1.
    ''' </summary>
    Function GetCTLIndex(pCTL As Control) As Short 'TabPage = 4 etc
        Dim CL As Integer = 0
        Dim nam As String = ""
        Dim num As String = ""

        nam = pCTL.Name
        If Left$(nam, 1) = "_" Then
            CL = InStr(2, nam, "_")
            num = Mid$(nam, CL + 1)
            If (IsNumeric(num)) Then
                GetCTLIndex = Val(num)
                Exit Function
            End If
        End If
        GetCTLIndex = -1
    End Function

    ''' <summary>
    ''' Finds the control collection whose first item, the form added by CreateCtlCollection, has
    ''' this name, ignoring case. The returned number is 1-based and counts only non-Nothing
    ''' collections. It is 0 when nothing matches, and also 0 when an error is raised, because the
    ''' return value is never set on that path.
    ''' </summary>
    Function GetARCollNdxFromFormName(pName As String) As Short 'returns FormNdx-1
        Dim colAR As Collection
        Dim i As Short = 0, ctl As Control

        On Error GoTo L0
        ' WhereAT is a module-level progress marker that error messages include to show how far
        ' the code got.
        WhereAT = "Get AR Coll Ndx from From Name Enter " & pName
        For Each colAR In CtlCollectionAR
            If colAR Is Nothing = True Then
                Continue For
            End If
            i = i + 1
            If colAR.Count > 0 Then
                ctl = colAR.Item(1)
                If UCase(pName) = UCase(ctl.Name) Then
                    Return i
                End If
            End If
        Next

        WhereAT = "Get AR Coll Ndx from From Name Exit " & pName
        Return 0
        '1-based

L0:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Get AR Coll Ndx From Form Name Err=" & Ern & " " & Erd & " " & WhereAT
        If MyTesting = True Then
            ' When MyTesting is on, the debugger stops here and Resume re-runs the failing line;
            ' otherwise the error is logged.
            Stop
            Resume
        End If
        fnDebug(Msg, 5, False, True, True)
    End Function

    ''' <summary>
    ''' Builds one flat collection per form in CtlCollectionAR. Item 1 is the form, and every
    ''' descendant control follows depth-first right after its parent, so children A(A1) and B give
    ''' [Form, A, A1, B]. Call it with only the form; the recursive calls pass FN so they add to the
    ''' same slot. The three Static values are shared by every nested call and by later calls. On
    ''' success it always returns Nothing.
    ''' </summary>
    Function CreateCtlCollection(ByVal pCtl As Control, Optional pFormNdx As Short = -3) As Control
        'call this with just a form and this function will call itself recursively for all sub Ctls (tab controls and such)
        'Sets FormsAR()
        Static LastCtlName As String = ""
        Static ThisCtlNameAdd As Integer
        Static InCnt As Integer = 0
        Dim NewBaseX As Integer
        Dim i As Integer, nam As String
        Dim ctl As Control
        Dim ThisCount As Integer
        Dim FN As Short = -9391

        On Error GoTo L0
        i = 0
        NewBaseX = -3
        ' A form not yet listed must be added first. i counts only non-Nothing FormsAR entries,
        ' and NewBaseX remembers the first empty slot so it can be reused.
        If pFormNdx > -1 Then 'form already in list so we can add right to it
            FN = pFormNdx
        Else
            For Each FRM In FormsAR 'first time need to add the form name
                If FRM Is Nothing = False Then
                    If pCtl.Name = FRM.Name Then 'In our first collection the only item is the form
                        FN = i 'is straight index (0-based ar), not ipp index in coll
                        Exit For
                    End If
                    i = i + 1 '0-based
                Else
                    If NewBaseX < 0 Then NewBaseX = i
                End If
            Next
            If FN < 0 Then 'first item in coll has to be form
                If TypeOf pCtl Is Form = False Then
                    CloseWmsg("First ctl is not a form, Ctl=" & pCtl.Name)
                End If
                ' No empty slot was found, so the three parallel arrays grow together to keep
                ' FormsAR, CtlCollectionAR and FormsNdxAR the same length.
                If i > UBound(CtlCollectionAR) Then 'need to increase array sizes
                    ReDim Preserve FormsAR(i + 1)
                    ReDim Preserve CtlCollectionAR(i + 1)
                    ReDim Preserve FormsNdxAR(i + 1)
                    CollectionClear(CtlCollectionAR(i + 1), "")
                End If
                If NewBaseX < 0 Then NewBaseX = i
                FormsAR(NewBaseX) = pCtl
                ' The slot is cleared before the form is added, so the form is always item 1,
                ' which GetARCollNdxFromFormName relies on.
                CollectionClear(CtlCollectionAR(NewBaseX), "")
                CtlCollectionAR(NewBaseX).Add(pCtl)
                FN = NewBaseX
            End If
        End If

        'this is a global var else mult form call to this fn will break it
        'only reset when Ctl holding it shows back up
        InCnt = InCnt + 1 'to keep track of how many forms we are in - >0 then in
        ThisCount = ThisCtlNameAdd
        ' Re-entering with the same parent name as the last call resumes at ThisCtlNameAdd instead
        ' of child 0. A new parent starts at 0.
        If LastCtlName <> pCtl.Name Then 'ar are all one dimensional with many forms and many ctls
            ThisCount = 0
        End If
        For i = ThisCount To pCtl.Controls.Count - 1
            ThisCtlNameAdd = i + 1 'because of sub ctls
            ctl = pCtl.Controls.Item(i)
            nam = ctl.Name

            If InStr(nam, "dtpFrom") > 0 Then
                ' Has no effect; it gives a line to break on for controls whose name contains
                ' dtpFrom.
                i = i 'for debug
            End If

            LastCtlName = pCtl.Name
            'Add to control coll
            CtlCollectionAR(FN).Add(ctl)
            If ctl.Controls.Count > 0 Then
                ' Recursion adds the child's own controls into the same FN collection before the
                ' loop moves on to the next sibling.
                ctl = CreateCtlCollection(ctl, FN)
            End If
        Next
        ThisCtlNameAdd = -998 'for debug
        InCnt = InCnt - 1
        i = CtlCollectionAR(FN).Count
        If InCnt = 0 Then LastCtlName = ""
        ThisCtlNameAdd = 0 'for debug
        Return Nothing
        '0-based

L0:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Create Ctl Collection Err=" & Ern & " hex(" & Hex(Ern) & ") " & Erd
        If MyTesting = True Then
            Stop
            Resume
        End If
        DoErrorsNoReturn(Msg, Crit, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
    End Function

    ''' <summary>
    ''' Trims the text and leaves an empty result empty; otherwise it appends pEndWith unless the
    ''' text already ends with it. " /a " becomes "/a/".
    ''' </summary>
    Function slashAddBack(pS As String, Optional pEndWith As String = "/") As String
        pS = pS.Trim
        If pS = "" Then Return pS
        'uses "/" because my ftp functions
        If pS.EndsWith(pEndWith) = True Then Return pS
        Return pS & pEndWith
    End Function

    ''' <summary>
    ''' Reverses DoTxtPW. Each character code is lowered by its 1-based position, then the first
    ''' four and last five characters are dropped. Empty input returns Nothing. Input of nine
    ''' characters or fewer reports a format error and also returns Nothing. pPSWD itself is not
    ''' changed.
    ''' </summary>
    Function DecodePSWD(ByRef pPSWD As String, Optional ByRef pOutReason As String = "") As String
        pOutReason = ""
        Try
            If pPSWD = "" Then
                Exit Function
            End If

            Dim i As Integer, ii As Integer, OTp As String
            Dim li As Integer, Bs As String
            Dim PW As String = pPSWD

            Bs = ""
            WhereAT = "De code pswd " & ThisStoreNdx & " " & WhereAT
            For i = 1 To Len(PW)
                WhereAT = "De code pswd " & ThisStoreNdx & "," & Mid(PW, i, 1)
                ii = Asc(Mid(PW, i, 1))
                ii = ii - i
                Bs = Bs & Chr(ii)
            Next
            ' Len - 9 is the length left after removing the four-character prefix and
            ' five-character suffix, so at least one character must remain.
            If Len(pPSWD) - 9 < 1 Then
                Msg = "Password format error for store len=" & pPSWD.Length
                DoErrorsNoReturn(Msg, "ERROR" & t & t & t & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                Exit Function
            End If
            OTp = Mid(Bs, 5, Len(pPSWD) - 9)
            DecodePSWD = OTp
        Catch ex As Exception
            pOutReason = "De code PSWD Err=" & Err.Number & " " & ex.Message
            If ex.InnerException Is Nothing = False Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If
            If MyTesting = True Then
                If ex.StackTrace Is Nothing = False Then pOutReason = pOutReason & " " & ex.StackTrace.ToString
            End If
            If MyTesting = True Then Stop
            DoErrorsNoReturn(pOutReason, Crit & t & InCntWorkingOn & t & TheName & t & pOutReason, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        End Try
    End Function


    ''' <summary>
    ''' Wraps the text between the last four characters of one Timer reading and the last five of a
    ''' second reading, then raises each character code by its 1-based position. With lRS 12345 and
    ''' tRS 12346, "ab" becomes "2345ab12346" before shifting; '2' at position 1 becomes '3'.
    ''' DecodePSWD then gets length 11 - 9 = 2 and Mid from 5, giving "ab" back.
    ''' </summary>
    Public Function DoTxtPW(ByVal pPW As String, Optional ByRef pOutReason As String = "") As String
        Dim i As Integer, ii As Integer, Ts As String
        Dim lRS As Integer, tRS As Integer
        Dim s1 As String, LtrT As String, l As Integer, TPW As String
        Dim PW As String = pPW

        pOutReason = ""
        l = Len(PW)
        lRS = DateAndTime.Timer
        ' The second reading is taken after a Sleep whose argument is three times the last two
        ' characters of Timer's text.
        Sleep((Microsoft.VisualBasic.Right$(DateAndTime.Timer, 2)) * 3)
        tRS = DateAndTime.Timer
        PW = Microsoft.VisualBasic.Right$(lRS, 4) & PW & Microsoft.VisualBasic.Right$(tRS, 5)
        s1 = PW
        For i = 1 To Len(s1)
            LtrT = Asc(Mid(s1, i, 1))
            ' LtrT holds the character code as text, and adding the Integer position gives a
            ' numeric sum that goes into ii.
            ii = LtrT + i
            Ts = Ts & Chr(ii)
            PW = Ts
        Next
        DoTxtPW = PW
    End Function

    Sub DoEvents()
        ' Pumps Windows Forms messages only when no monitor run is active; during a monitor run it
        ' does nothing.
        If DoingMonitorRun = False Then
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' The delimiter typed in frmSettings wins, with "[TAB]" in any case turned into a tab
    ''' character; note that the whole entry is upper-cased. Without a setting, a tab anywhere in pS
    ''' is preferred over a comma, so "a,b&lt;tab&gt;c" gives a tab. With neither, it returns "". An
    ''' error returns Nothing.
    ''' </summary>
    Function GetDLM(pS As String) As String 'D elimeter
        Dim R As String = ""
        Dim ft As Integer = 0, fc As Integer = 0

        On Error GoTo L0
        ft = InStr(pS, vbTab)
        fc = InStr(pS, ",")

        If Trim(My.Forms.frmSettings.cboDLM.Text) <> "" Then
            R = Trim(Replace(UCase(My.Forms.frmSettings.cboDLM.Text), "[TAB]", vbTab))
        Else
            If ft > 0 Then
                R = vbTab
            ElseIf fc > 0 Then
                R = ","
            End If
        End If
        Return R

L0:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Get DLMD Err=" & Ern & " " & Erd
        If MyTesting = True Then
            Stop
            Resume
        End If
    End Function

    ''' <summary>
    ''' Returns whatever VB6CopyArray returns for pAR.
    ''' </summary>
    Function AaaCopyArray(pAR As Array) As Array
        Dim NoAR As Array
        NoAR = VB6CopyArray(pAR)
        Return NoAR
    End Function

    ''' <summary>
    ''' Unlike slashAddBack, it does not trim. Empty text stays empty, and pS is not modified even
    ''' though it is passed ByRef.
    ''' </summary>
    Function SlashAdd(ByRef pS As String, Optional ByVal pChar As String = "\") As String
        Dim s2 As String
        s2 = pS
        If s2 <> "" Then
            If s2.EndsWith(pChar) = False Then
                s2 = s2 + pChar
            End If
        End If

        Return s2
    End Function

    ''' <summary>
    ''' Removes only one trailing backslash, so "C:\x\\" becomes "C:\x\".
    ''' </summary>
    Function SlashRemove(ByVal pS As String) As String
        Dim s2 As String
        s2 = pS
        If s2 <> "" Then
            If Microsoft.VisualBasic.Right(s2, 1) = "\" Then
                s2 = Microsoft.VisualBasic.Left(s2, Len(s2) - 1)
            End If
        End If

        Return s2
    End Function

    ''' <summary>
    ''' Fills blanks in the next row from the previous row. An all-blank next row gives "Null Out"
    ''' and False. If the name, reference number and transaction date values in the next row are all
    ''' blank, every empty slot up to UBound of the module-level Flds minus 1 is copied. Otherwise
    ''' only those three columns are copied, where blank. A column index of -1 means the column is
    ''' absent.
    ''' </summary>
    Function CopyPrevRow(ByRef pFlds() As String, ByRef pOutNxtFlds() As String, Optional ByRef pOutReason As String = "") As Boolean
        pOutReason = ""
        retB = 0

        If Trim(Join(pOutNxtFlds, "")) = "" Then
            pOutReason = "Null Out"
        Else
            Dim Ndx As Integer, NdxP As Integer, NdxI As Integer

            Dim RPt As String, NPNo As String, NINo As String

            ' GetIfThereEither supplies each column's value and its position in NdxP, Ndx and
            ' NdxI, which the code below uses as indexes.
            GetIfThereEither(RPt, cboColsNameEn, False, Nothing, pOutNxtFlds, False, False, "", 0, True, NdxP, "", "")
            GetIfThereEither(NPNo, cboColsRefNoEn, False, Nothing, pOutNxtFlds, False, False, "", 0, True, Ndx, "", "")
            GetIfThereEither(NINo, cboColsTrnsDateEn, False, Nothing, pOutNxtFlds, False, False, "", 0, True, NdxI, "", "")

            If RPt = "" And NPNo = "" And NINo = "" Then
                For Ndx = 0 To UBound(Flds) - 1
                    If pOutNxtFlds(Ndx) = "" Then
                        pOutNxtFlds(Ndx) = pFlds(Ndx)
                    End If
                Next
            Else
                If Ndx > -1 Then
                    If pOutNxtFlds(Ndx) = "" Then pOutNxtFlds(Ndx) = pFlds(Ndx)
                End If
                If NdxP > -1 Then
                    If pOutNxtFlds(NdxP) = "" Then pOutNxtFlds(NdxP) = pFlds(NdxP)
                End If
                If NdxI > -1 Then
                    If pOutNxtFlds(NdxI) = "" Then pOutNxtFlds(NdxI) = pFlds(NdxI)
                End If
            End If
            CopyPrevRow = True
        End If

L0:
        ' Every successful or blank-row return passes through here and logs the result.
        fnDebug("Copy Prev Row exit " & CopyPrevRow & " " & pOutReason, 5, False, True, True)
        Return CopyPrevRow

        Ern = Err.Number
        Erd = Err.Description
        Msg = "Copy Prev Row Err=" & Ern & " " & Erd
        If MyTesting = True Then
            Stop
            Resume
        End If
        pOutReason = Msg
        DoErrorsNoReturn(Msg, "CRITICAL" & t & t & t & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        Resume L0
    End Function

    ''' <summary>
    ''' Works on either one field of pFlds, chosen by pNdx/pNdxAR, or on the single string
    ''' pOutInToFld when pFlds is Nothing. It returns False only when both are missing or on error.
    ''' It returns True when the conversion checkbox is checked and nothing is converted.
    ''' </summary>
    Function DoCommonTranslate(Optional ByRef pFlds() As String = Nothing, Optional ByVal pNdx As Short = -3, Optional ByVal pNdxAR() As Short = Nothing,
            Optional ByRef pOutInToFld As String = "", Optional ByRef pOutReason As String = "") As Boolean
        On Error GoTo L6
        retB = 0
        WhereAT = "DCT Entry "
        Dim BothToo As String, Ndx As Integer
        Dim ts As String      'the string we are workihg on

        If pFlds Is Nothing And pOutInToFld = "" Then
            pOutReason = "Flds and fld are nothing "
            GoTo L0
        End If
        If FormSettingsBase.chkDontConvertPgmChars.Checked = False Then
            WhereAT = "DCT 11111  "
            If pFlds Is Nothing = False Then
                Call GetIfThere(ts, pNdxAR, pNdx, pFlds, False, 0, False, -99, "")
            Else
                ts = pOutInToFld
            End If
            BothToo = ts
            'see pgm chars at top, use need to use specifi array

            ts = Replace(Replace(Replace(Replace(ts, NLc, QBNL), "\t", QBTab), CRc, QBCR), LFc, QBLF)
            WhereAT = "DCT 2222  "
            ' Writes back only when a replacement actually changed the text.
            If ts <> BothToo Then
                If pFlds Is Nothing = False Then
                    Call PutIfThere(ts, pNdxAR, pNdx, pFlds, 0)
                Else
                    pOutInToFld = ts
                End If
            End If
        End If
        DoCommonTranslate = True

L0:
        WhereAT = "DCT Exit  "
        Exit Function

L6:     '* General Error Handler
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Do Common Translate Err=" & Ern & " " & Erd
        If MyTesting = True Then
            Stop
            Resume
        End If
        pOutReason = Msg
        DoErrorsNoReturn(Msg, "CRITICAL" & t & t & t & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        Resume L0
    End Function

    Sub RemoveTabPages(pTabControl As System.Windows.Forms.TabControl, Optional ByVal pDoTabCnt As Boolean = False)
        On Error GoTo L0
        Dim NowIsNo As Short = 0

        ' Does nothing while MyTesting is on, so those tab pages stay visible.
        If MyTesting = True Then Exit Sub

        For Each TabPage In pTabControl.TabPages
            ' Removes pages whose caption starts with "Tab ", "Internal" or "TabPage"; other pages
            ' are kept.
            If TabPage.Text.StartsWith("Tab ") = True Or TabPage.Text.StartsWith("Internal") = True Or TabPage.Text.StartsWith("TabPage") = True Then
                pTabControl.TabPages.Remove(TabPage)
            End If
            NowIsNo = NowIsNo + 1
        Next
        Exit Sub

L0:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Remove Tab Pages Err=" & Ern & " " & Erd
        If MyTesting = True Then
            Stop
            Resume
        End If
        fnDebug(Msg, 5, False, True, True)
    End Sub

    Function FindControl(pMain As Control, ByVal pName As String) As Control
    End Function

    ''' <summary>
    ''' Replaces pListOf with a new list of the nine _mnuViews_0 to _mnuViews_8 items of FormMain,
    ''' in that order, whatever pCtl and pNo are. For "_mnuViews_3", Split gives "", "mnuViews" and
    ''' "3".
    ''' </summary>
    Sub MakeCtlArray(ByRef pCtl As ToolStripMenuItem, ByRef pListOf As List(Of ToolStripMenuItem), ByVal pNo As Integer, pMainControl As Control)
        On Error GoTo L0
        Dim Ndx As String
        Dim CtlsParts() As String

        CtlsParts = Split(pCtl.Name, "_")
        Ndx = CtlsParts(1)
        pListOf = New List(Of ToolStripMenuItem)
        pListOf.Add(FormMain._mnuViews_0)
        pListOf.Add(FormMain._mnuViews_1)
        pListOf.Add(FormMain._mnuViews_2)
        pListOf.Add(FormMain._mnuViews_3)
        pListOf.Add(FormMain._mnuViews_4)
        pListOf.Add(FormMain._mnuViews_5)
        pListOf.Add(FormMain._mnuViews_6)
        pListOf.Add(FormMain._mnuViews_7)
        pListOf.Add(FormMain._mnuViews_8)
        Exit Sub
L0:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Make Ctl Arry (2) Err=" & Ern & " " & Erd
        If MyTesting = True Then
            Stop
            Resume
        End If
        fnDebug(Msg, 5, False, True, True)
        ' Resume Next continues after any failing line. A name without "_" makes CtlsParts(1)
        ' fail, but the list is still built.
        Resume Next
    End Sub

End Module
