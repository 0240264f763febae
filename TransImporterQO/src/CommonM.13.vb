' Shared WinForms and utility helpers: proportional rescaling of a form's controls after a resize,
' font stepping, hiding forms and saving settings, name reordering, file-name cleanup, XML
' serialization of objects, reading the highest-named file in a folder, parsing a level from a
' tooltip, substring counting and light URL escaping. The resize path starts in
' DoFormScreenChanged, which measures the change against the caller's stored size and hands it to
' DoChangeSize; that function walks the control tree depth-first and scales every descendant. Most
' routines share one error pattern. An On Error handler stores Err into the module-level Ern and
' Erd, logs through fnDebug, and stops in the debugger when MyTesting is set. Otherwise it resumes
' at an exit label.
Imports System.ComponentModel
Imports Intuit.Ipp.DataService
Imports System.IO
Imports System.Reflection
Imports DevDefined.OAuth.Framework
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.QueryFilter
Imports Intuit.Ipp.Security
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.Win32
Imports OAuthAppLib
Imports QBOAPIV3DT
Imports System.Management
Imports System.Xml.Serialization
Imports Application = Microsoft.Office.Interop.Excel.Application
Imports Task = System.Threading.Tasks.Task
Imports Tasks = System.Threading.Tasks

Partial Module CommonM
    Private f As Boolean
    ''' <summary>
    ''' pForm is late-bound and must expose ScreenWidthChange, ScreenWidthRatio, ScreenHeightChange
    ''' and ScreenHeightRatio. LastSize is the caller's baseline and is passed ByRef. It is replaced
    ''' only after a scaling pass, so small changes accumulate until one crosses the threshold.
    ''' Example: the width goes from 800 to 820 with the height unchanged, giving a change of 20 and
    ''' a ratio of 0.025, so the controls are scaled.
    ''' </summary>
    Public Sub DoFormScreenChanged(ByRef pForm As Object, ByRef LastSize As System.Drawing.Size)
        Dim funcname As String = ""
        If Not MainComplete Then Exit Sub
        On Error GoTo ErrorHandler
        If pForm.WindowState = FormWindowState.Minimized Then Exit Sub
        If FormSettingsBase.chkDontAdjustScreen.Checked Then Exit Sub
        funcname = pForm.name
        ' A zero baseline skips the whole pass and is never filled in here, so the caller must
        ' seed LastSize with a real size.
        If LastSize.Width > 0 And
           LastSize.Height > 0 Then
            pForm.ScreenWidthChange = pForm.Width - LastSize.Width
            pForm.ScreenWidthRatio = pForm.ScreenWidthChange / LastSize.Width
            pForm.ScreenHeightChange = pForm.Height - LastSize.Height
            pForm.ScreenHeightRatio = pForm.ScreenHeightChange / LastSize.Height
            ' Both ratios must be within 1% to skip. For example, 800 to 805 gives 0.00625, and
            ' with no height change the routine exits without updating LastSize.
            If Math.Abs(pForm.ScreenWidthRatio) <= 0.01 Then
                If Math.Abs(pForm.ScreenHeightRatio) <= 0.01 Then Exit Sub
            End If
            ' pForm is passed twice, once as the control to walk and once so that failure logs can
            ' name the form.
            DoChangeSize(pForm, pForm.ScreenHeightChange, pForm.ScreenHeightRatio,
                         pForm.ScreenWidthChange, pForm.ScreenWidthRatio, pForm)
            LastSize = pForm.Size
        End If
Continue_Renamed:
        Exit Sub
ErrorHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Do Form Screen Changed Err=" & Ern & " " & Erd & " form=" & funcname
        Call fnDebug(Msg, 5, False, True, True)
        If MyTesting Then
            Stop
            Resume
        End If
        Resume Continue_Renamed
    End Sub
    ''' <summary>
    ''' The form itself is never resized; only its descendants are scaled, children before parents.
    ''' A minimized form returns False before the result is set, and it does so without logging. The
    ''' first child that returns False stops the remaining siblings. Recursive calls omit pForm, so
    ''' only the top-level call adds the form name to the reason.
    ''' </summary>
    Public Function DoChangeSize(ByVal pCTL As System.Windows.Forms.Control, ByVal pScreenHeightChange As Integer,
                                 ByVal pScreenHeightRatio As Double, ByVal pScreenWidthChange As Integer, ByVal pScreenWidthRatio As Double,
                                 Optional ByRef pForm As Form = Nothing, Optional ByRef pOutReason As String = "") As Boolean
        On Error GoTo ErrorHandler
        retB = 0
        pOutReason = ""
        If TypeOf (pCTL) Is Form Then
            V = pCTL
            If V.WindowState = FormWindowState.Minimized Then Exit Function
        End If
        If pCTL.HasChildren Then
            For Each CTL In pCTL.Controls
                If Not DoChangeSize(CTL, pScreenHeightChange, pScreenHeightRatio,
                    pScreenWidthChange, pScreenWidthRatio, , pOutReason) Then GoTo BadReturn_Renamed
            Next
        End If
        If Not (TypeOf pCTL Is Form) Then
            ' The Integer changes act as flags, so any nonzero value scales. Position and size are
            ' both multiplied by 1 + ratio. For example, Top 100 and Height 20 with a ratio of 0.1
            ' become 110 and 22, with the Double product rounded back to Integer.
            If pScreenHeightChange Then
                With pCTL
                    .Height = .Height * (1 + pScreenHeightRatio)
                    .Top = .Top * (1 + pScreenHeightRatio)
                End With
            End If
            If pScreenWidthChange Then
                With pCTL
                    .Width = .Width * (1 + pScreenWidthRatio)
                    .Left = .Left * (1 + pScreenWidthRatio)
                End With
            End If
        End If
        DoChangeSize = True
BadReturn_Renamed:
        ' This logs on failure, or when a reason string has come back up from a child even though
        ' the call succeeded.
        If Not DoChangeSize Or pOutReason <> "" Then
            If pForm IsNot Nothing Then pOutReason = pOutReason & " form=" & pForm.Name
            Call fnDebug("Do Change Size Exit " & DoChangeSize & " " & pOutReason, 5, False, True, True)
        End If
        Exit Function
' An error leaves DoChangeSize False and resumes at BadReturn_Renamed, so the error is logged here
' and again in the exit log.
ErrorHandler:
        Ern = Err.Number
        Erd = Err.Description
        pOutReason = "Do Change Size  Err=" & Ern & " " & Erd
        If MyTesting Then
            Stop
            Resume
        End If
        Call fnDebug(pOutReason, 5, False, True, True)
        Resume BadReturn_Renamed
    End Function
    ''' <summary>
    ''' pMult is added to the point size of every descendant, but not to the form's own font. The
    ''' limits are checked before adding, so size 21 with pMult 2 still becomes 23. Sizes at or
    ''' below 6 stop shrinking, sizes at or above 22 stop growing, and a pMult of 0 changes nothing.
    ''' </summary>
    Public Sub DoFontSize(ByVal pCTL As System.Windows.Forms.Control, ByVal pMult As Short)
        If pCTL.HasChildren Then
            For Each CTL In pCTL.Controls
                DoFontSize(CTL, pMult)
            Next
        End If
        If Not TypeOf pCTL Is Form Then


            If pMult Then
                If Not IsNothing(pCTL.Font) Then
                    If Not (pMult < 0 And pCTL.Font.Size <= 6) Then
                        If Not (pMult > 0 And pCTL.Font.Size >= 22) Then
                            ' Font size cannot be changed in place, so a new Font object is built
                            ' with the same name and style.
                            Dim newFont As New System.Drawing.Font(pCTL.Font.Name, pCTL.Font.Size + pMult, pCTL.Font.Style)
                            pCTL.Font = newFont
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    Public Sub DoSetResize(ByVal pCTL As System.Windows.Forms.Control)
        If pCTL.HasChildren Then
            For Each CTL In pCTL.Controls
                DoSetResize(CTL)
            Next
        End If
    End Sub
    ''' <summary>
    ''' The form is hidden rather than closed, so its state survives and it can be shown again;
    ''' frmMain is then brought to the front.
    ''' </summary>
    Public Sub DoReturn(ByRef pForm As Object)
        Dim funcname As String = ""
        On Error GoTo ErrorHandler
        funcname = pForm.name
        pForm.Hide()
        frmMain.BringToFront()
Continue_Renamed:
        Exit Sub
ErrorHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Do Return Err=" & Ern & " " & Erd & " form=" & funcname
        Call fnDebug(Msg, 5, False, True, True)
        If MyTesting Then
            Stop
            Resume
        End If
        Resume Continue_Renamed
    End Sub
    ''' <summary>
    ''' iniChanged is set before SaveSettings, and SaveSettings is bracketed by SetCtls False and
    ''' SetCtls True. The form is hidden only after the save returns. An error jumps past the Hide,
    ''' so the form stays visible.
    ''' </summary>
    Public Sub DoCloseSaveSettings(ByRef pForm As Object)
        Dim funcname As String = ""
        On Error GoTo ErrorHandler
        funcname = pForm.name
        Call SetCtls(False, Nothing)
        iniChanged = True
        Call SaveSettings(Nothing, False, "", "", True, True, 5, "")
        Call SetCtls(True, Nothing)
        pForm.Hide()
Continue_Renamed:
        Exit Sub
ErrorHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Do Close Save Setttings Err=" & Ern & " " & Erd & " form=" & funcname
        Call fnDebug(Msg, 5, False, True, True)
        If MyTesting Then
            Stop
            Resume
        End If
        Resume Continue_Renamed
    End Sub
    ''' <summary>
    ''' A comma means "Last, First", which becomes "First Last" unless pTo is "L", in which case the
    ''' trimmed input is returned. Without a comma, pTo "F" returns the trimmed input. Otherwise the
    ''' string splits at the first space, so "John Smith" becomes "Smith, John" and "Mary Ann Lee"
    ''' becomes "Ann Lee, Mary". A single word is returned unchanged.
    ''' </summary>
    Public Function NameReverse(ByRef pS As String, Optional ByRef pTo As String = "") As String
        Dim x As Integer = 0
        Dim f, L, FL As String
        Dim s As String = Trim(pS)
        If s <> "" Then
            FL = Trim(pS)
            x = InStr(FL, ",")
            If x > 0 Then
                ' In Lastname, Firstname format
                ' Convert to Firstname Lastname format
                If pTo <> "L" Then
                    f = Trim(Left(FL, x - 1))
                    L = Trim(Mid(FL, x + 1))
                    s = L & " " & f
                End If
            Else
                If pTo = "F" Then
                    NameReverse = s
                    Exit Function
                End If
                x = InStr(FL, " ")
                If x Then
                    f = Trim(Left(FL, x - 1))
                    L = Trim(Mid(FL, x + 1))
                    If L <> "" Then
                        s = L & ", " & f
                    Else
                        s = f
                    End If
                End If
            End If
        End If
        NameReverse = s
    End Function
    '===================================================================================================================
    Public Function FormQueryUnload(ByRef pForm As Form, ByRef pUnloadMode As Short, ByRef pCancel As Short) As Short
        '===================================================================================================================
    End Function
    ''' <summary>
    ''' Characters that are illegal in Windows file names are removed rather than replaced, so
    ''' "a/b?.txt" becomes "ab.txt". The colon is not in the list and survives.
    ''' </summary>
    Public Function CleanFileName(pS As String) As String
        Dim R As String
        R = Replace(pS, "/", "")
        R = Replace(R, "\", "")
        R = Replace(R, "*", "")
        R = Replace(R, "?", "")
        R = Replace(R, "<", "")
        R = Replace(R, ">", "")
        R = Replace(R, Chr(34), "")
        R = Replace(R, "|", "")
        CleanFileName = R
    End Function
    ''' <summary>
    ''' The file is overwritten, not appended to.
    ''' </summary>
    Public Sub XMLDEBFromString(pS As String, Optional pFFn As String = "Z:\Temp\XMLDEB.XML")
        My.Computer.FileSystem.WriteAllText(pFFn, pS, False)
    End Sub
    ''' <summary>
    ''' Serializes pObj to fn through XmlSerializeObj2String and returns an empty string on every
    ''' path; the serialized text is discarded.
    ''' </summary>
    Public Function XMLDeb(Optional pObj As Object = Nothing, Optional pNL As Boolean = False, Optional pEnding As String = "", Optional pFFn As String = "") As String
        Dim xp As Integer = 0
        Dim fn As String = "Z:\temp\XMLDeb.xml"
        If pFFn <> "" Then fn = pFFn
        On Error GoTo ErrorHandler
        Dim z As Object = pObj
        Call XmlSerializeObj2String(z, fn, "")
        XMLDeb = ""
        GoTo Continue_Renamed
ErrorHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "XML DEB Err=" & Ern & " " & Erd
        xp = xp + 1
        If MyTesting Then
            ' Under MyTesting, Err 75 with a "user-mapped section" message is retried. The counter
            ' xp allows at most two retries before the debugger stops.
            If xp < 3 And Ern = 75 And InStr(Erd, "user-mapped section") > 0 Then
                Call fnDebug(Msg, 5, False, True, True)
                Resume
            End If
            Stop
            Resume
        End If
        Call fnDebug(Msg, 5, False, True, True)
Continue_Renamed:
        XMLDeb = ""
    End Function
    ''' <summary>
    ''' The object is serialized twice: once into a string, which becomes the return value, and
    ''' again to pFFn. With a blank pFFn the string is still returned, pOutReason is set and no file
    ''' is written. A Nothing object returns "" with a reason.
    ''' </summary>
    Public Function XmlSerializeObj2String(ByVal pMyAddObj As Object, Optional ByVal pFFn As String = "", Optional ByRef pOutReason As String = "") As String
        XmlSerializeObj2String = ""
        On Error GoTo ErrorGoTo
        If pMyAddObj IsNot Nothing Then
            Dim Axs As XmlSerializer = New XmlSerializer(pMyAddObj.GetType())
            Dim steam As StringWriter = New StringWriter()
            Axs.Serialize(steam, pMyAddObj)
            XmlSerializeObj2String = steam.ToString()
            If pFFn = "" Then
                pOutReason = "File name is blank"
                Exit Function
            End If
            If pFFn = "" Then pFFn = DebugPath & "XML.XML"
            ' This StreamWriter constructor overwrites any existing file at pFFn.
            Dim AFS As StreamWriter = New StreamWriter(pFFn)
            Dim xs As XmlSerializer = New XmlSerializer(pMyAddObj.GetType())
            xs.Serialize(AFS, pMyAddObj)
            AFS.Close()
        Else
            pOutReason = "Object is nothing "
        End If
ExitFunction:
        Exit Function
ErrorGoTo:
        Ern = Err.Number
        Erd = Err.Description
        pOutReason = "XML Serialization Obj 2 String Err=" & Ern & " " & Erd
        ' Under MyTesting, L starts at 0 and the Stop lets the debugger change it: 0 retries the
        ' failing line, 1 returns the text "False", and 2 skips the line. Outside testing, the
        ' function returns whatever string was already assigned.
        If MyTesting Then
            L = 0
            Stop
            Select Case L
                Case 0
                    Resume
                Case 1
                    XmlSerializeObj2String = False
                    Exit Function
                Case 2
                    Resume Next
            End Select
        End If
        GoTo ExitFunction
    End Function
    ''' <summary>
    ''' The "newest" file is the one with the greatest name in string order, not the latest
    ''' timestamp, so "b.txt" beats "a.txt" and "file9" beats "file10". Its text is read only when
    ''' pOutFilesAR is a non-empty array, and the array itself is not filled. On error the reason is
    ''' logged and the function returns Nothing.
    ''' </summary>
    Public Function GetNewestFileDataByName(pFolder As String, ByRef pOutFilesAR() As String, Optional pPattern As String = "*.*", Optional ByRef pOutReason As String = "") As String
        Dim xNewestFilefnd As FileInfo
        Dim rtrn As String = ""
        Dim di As DirectoryInfo
        On Error GoTo ErrorGoTo
        di = New DirectoryInfo(pFolder)
        Dim fsiAR() As FileInfo = di.GetFiles(pPattern)
        Dim fsi As FileInfo
        Dim FileName As String = ""
        For Each fsi In fsiAR
            If fsi.Name > FileName Then
                xNewestFilefnd = fsi
                FileName = fsi.Name
            End If
        Next
        If Not xNewestFilefnd Is Nothing Then
            If Not pOutFilesAR Is Nothing Then
                If pOutFilesAR.Length > 0 Then
                    rtrn = File.ReadAllText(xNewestFilefnd.FullName)
                End If
            End If
        End If
        Return rtrn
ErrorGoTo:
        Ern = Err.Number
        Erd = Err.Description
        pOutReason = "Get Newest File Data Err=" & Ern & " " & Erd
        If MyTesting Then
            Stop
            Resume
        End If
        Call fnDebug(pOutReason, 5, False, True, True)
    End Function
    ''' <summary>
    ''' Each character of pSpecChar is replaced, in turn, across the whole string, so "a:b#c"
    ''' becomes "a_b_c". The default set includes the double quote, written as "" inside the
    ''' literal.
    ''' </summary>
    Public Function MakeCleanFileName(pFn As String, Optional pSpecChar As String = "@\/:*?""<>|#%&{}~", Optional pReplaceChr As String = "_") As String
        Dim i As Integer = 0
        Dim S As String = pFn
        Dim C As Integer = Len(pSpecChar)
        i = 1
        While i <= C
            S = Replace(S, Mid(pSpecChar, i, 1), pReplaceChr)
            i += 1
        End While
        Return S
    End Function
    ''' <summary>
    ''' The tooltip's first parenthesised text is searched for qualifier phrases, longest first. Its
    ''' start is then cut at the first space at or after the phrase. For example, "(Pro version
    ''' only)" gives inner text "Pro version only". "VERSION ONLY" is found at 5, the next space is
    ''' at 12, and this yields "PRO VERSION". That value is matched case-insensitively against
    ''' pvLevelsAR, returning its index or -1 when there is no match.
    ''' </summary>
    Public Function GetPVLevel(ByRef pCtl As System.Windows.Forms.Control, ByRef pOutLevelString As String, pToolTips As System.Windows.Forms.ToolTip, Optional ByRef pOutReason As String = "") As Short

        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim K As Integer = 0
        Dim s As String
        Dim rtrn As Short = -1

        On Error GoTo ErrorHandler
        retB = 0
        pOutReason = ""
        pOutLevelString = "Invalid"
        s = pToolTips.GetToolTip(pCtl).ToString
        i = InStr(UCase(s), "(")
        ' This exit bypasses ExitFunction, so a tooltip without "(" returns 0 rather than -1,
        ' while pOutLevelString stays "Invalid".
        If i = 0 Then Exit Function
        j = 0
        If j = 0 Then j = i
        K = InStr(j, s, ")")
        If K > 0 Then
            s = Trim(Mid(s, j + 1, K - j - 1))
            i = InStr(UCase(s), "VERSION ONLY")
            If i = 0 Then
                i = InStr(UCase(s), "VERSION OR BETTER")
            End If
            If i = 0 Then
                i = InStr(UCase(s), "EDITION ONLY")
            End If
            If i = 0 Then
                i = InStr(UCase(s), "EDITION OR BETTER")
            End If
            If i = 0 Then
                i = InStr(UCase(s), "ONLY")
            End If
            If i = 0 Then
                i = InStr(UCase(s), "OR BETTER")
            End If
            If i > 0 Then
                i = InStr(i, s, " ")
                If i > 0 Then
                    s = UCase(Trim(Left(s, i - 1)))
                    If i = 0 Then Exit Function
                    Dim u As Integer = UBound(pvLevelsAR)
                    i = 0
                    Do While i <= u
                        If UCase(pvLevelsAR(i)) = s Then
                            rtrn = i
                            pOutLevelString = pvLevelsAR(i)
                            Exit Do
                        End If
                        i = i + 1
                    Loop
                End If
            End If
        End If
ExitFunction:
        GetPVLevel = rtrn
        Exit Function
ErrorHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Get Pv Level err=" & Ern & " " & Erd
        If MyTesting Then Stop
        ' On error the user is asked Yes/No. No calls CloseEnd, and either way the function
        ' returns -33.
        retB = MyMsgBox(Msg, MsgBoxStyle.YesNo, "", Nothing, Nothing)
        If MyTesting Then Stop
        If retB = vbNo Then
            CloseEnd()
        End If
        rtrn = -33
        Resume ExitFunction
    End Function
    ''' <summary>
    ''' Matches may overlap, because the search restarts one character after each hit. pWhere
    ''' collects 1-based positions with a trailing comma, so ("aaa", "aa") returns 2 and "1,2,". The
    ''' comparison ignores case unless pCaps is False.
    ''' </summary>
    Public Function HowMany(ByVal pS As String, ByVal pFnd As String, Optional ByRef pWhere As String = "", Optional pCaps As Boolean = True) As Short
        Dim x As Object = 1
        Dim cnt As Object = 0
        pWhere = ""
        Dim S1 As String = pS
        Dim S2 As String = pFnd
        If pCaps Then
            S1 = UCase(S1)
            S2 = UCase(S2)
        End If
        Do Until x = 0
            x = InStr(x, S1, S2)
            If x > 0 Then
                pWhere = pWhere & x & ","
                cnt = cnt + 1
                x = x + 1
            End If
        Loop
        Return cnt
    End Function
    '====================================================================================
    Public Function IsNil(ByVal pS As String) As Boolean
        '====================================================================================
        IsNil = (pS = "")
    End Function
    ''' <summary>
    ''' Only spaces and ampersands are encoded, so "A &amp; B" becomes "A%20%26%20B". Every other
    ''' character, including "%", passes through unchanged.
    ''' </summary>
    Function escapeURLFld(pS As String) As String
        pS = Replace(pS, " ", "%20")
        pS = Replace(pS, "&", "%26")
        Return pS
    End Function

End Module
