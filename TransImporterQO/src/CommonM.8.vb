' Helpers for a desktop importer: choosing and preparing the folder that holds the ini file,
' formatting dates for a database, finding a control's outer container, collecting error messages,
' and parsing PHP-serialized arrays. GetINIFFN reads and writes the shared iniFFn, ProdPath and
' user-data flags, and may copy program files into the data folder. ParsePHPArray calls itself for
' nested arrays and keeps its depth, output position and loop count in module-level fields, so
' each top-level call starts from a reset state. Most routines log or report errors through
' DoErrorsNoReturn.
Imports System.IO
Imports System.Windows.Forms

Partial Module CommonM


  ''' <summary>
  ''' Returns the full path of the ini file and updates iniFFn as it goes. pWhere selects the
  ''' caller: "chk", "frmMain", or anything else, which reads the shared Config registry value. "CM"
  ''' also takes that default branch and then points iniFFn at ProdPath, optionally copying files
  ''' there first. On any trapped error it falls back to the Program Files path and reports a
  ''' critical error.
  ''' </summary>
  Public Function GetINIFFN(Optional ByRef pWhere As String = "", Optional ByRef pDoCopy As Boolean = False) As String

    Dim AllUsersPrFn As String
    Dim strNStatusMsg As String
    Dim ProdInUserAppData As String
    Dim ProgramFilesClob As String
    Dim strRetVal As String

    ' Getting til initialization may change the ProdPath when multi ver
    ' Get ini Stuff here

    strRetVal = ""
    On Error GoTo L8

    ' Keep the path in effect on entry so branches that stay with Program Files can restore it.
    iniFFnInPgmfiles = iniFFn

    If pWhere = "chk" Then
      If thisPV < 9 Then
        bIniInUserAppData = False
        MyMsgBox("This function is not available at the " & pvLevelsAR(thisPV) & " edition", MsgBoxStyle.OkOnly, "", Nothing, Nothing)
      Else
        bIniInUserAppData = False
        iniFFn = iniFFnInPgmfiles
        ' &H80000002 is HKEY_LOCAL_MACHINE; writing Config "0" records that the ini is not in user
        ' data, which the default branch below reads back.
        L2 = RegCreate_key_value(&H80000002, "Software\LorveTor\TIQBO1", "Config", "0", 1)
        L2 = L2
      End If
    ElseIf pWhere = "frmMain" Then
      ' Below edition 9 the user-data location is never used, so the path is rebuilt from
      ' ProdPath.
      If thisPV < 9 Then
        bIniInUserAppData = False
        iniFFn = ProdPath & iniFn
        iniFFnInPgmfiles = iniFFn
      ElseIf bIniInUserAppData Then
        iniFFn = iniFFnInUserData
      Else
        iniFFn = iniFFnInPgmfiles
      End If
    Else
      'VistaMsg Not (frmMain or CM)
      iniFFn = LorveTorProdPath & "\" & iniFn
      'not cm or frmMain so always shared
      ProdInUserAppData = regQuery_A_Key(HKEY_LOCAL_MACHINE, "Software\LorveTor\TIQBO1", "Config")
      ' Only the exact string "1" selects the user-data ini; an empty or missing value leaves
      ' everything in Program Files.
      If ProdInUserAppData = "1" Then
        iniFFn = iniFFnInUserData  ' if in userdata then must come from shared not thispgmdir
        bProdPathInUserAppData = True
        bIniInUserAppData = True
      Else
        iniFFnInPgmfiles = iniFFn
        bProdPathInUserAppData = False
        bIniInUserAppData = False
      End If
    End If


    If pWhere = "CM" Then
      AllUsersPrFn = ProdPath & iniFn
      ProgramFilesClob = LorveTorProductProgramFiles & "*.*"
      strNStatusMsg = ProdPath
      FnDebug("VistaMsg: checking " & Chr(13) & Chr(10) & iniFFn & Chr(13) & Chr(10) & _
       "AllUsersPr=" & AllUsersPrFn, 5, False, True, True)
      ' copy pgm files to shared docs if Alldocs does not exist
      'VistaMsg copy from Program Files to shared data
      If pDoCopy Then
        ' Every "QO" in the path becomes "QBO", e.g. "...\TransImporterQO\" becomes
        ' "...\TransImporterQBO\". If that older folder exists, it is the copy source instead of
        ' Program Files.
        Dim OldQuickBooksFolder As String = ProdPath.Replace("QO", "QBO")
        Dim pSourceDirectory As String = ""
        If pSourceDirectory = "" OrElse Not My.Computer.FileSystem.DirectoryExists(pSourceDirectory) Then
          pSourceDirectory = SlashAdd(LorveTorProgramFiles & "TransImporterQO", "\")
        End If
        If My.Computer.FileSystem.DirectoryExists(OldQuickBooksFolder) Then
          FnDebug("Moving old QuickBooks Online folder to new", 5, False, True, True)
          ' The final True overwrites files already in ProdPath.
          My.Computer.FileSystem.CopyDirectory(OldQuickBooksFolder, ProdPath, True)
          Dim pFilenames As String() = Directory.GetFiles(ProdPath, "TransImporterQBO*.*")
          For Each pFilenameFFN As String In pFilenames
            ' Keeps only the file name, e.g. "TransImporterQBO.ini" becomes "TransImporterQO.ini",
            ' and renames the file in place inside ProdPath.
            Dim pFilenameLastPart As String = pFilenameFFN.Split("\"c).Last().Replace("QBO", "QO")
            FnDebug("Renaming " & pFilenameFFN & " to " & pFilenameLastPart, 5, False, True, True)
            On Error Resume Next
            My.Computer.FileSystem.RenameFile(pFilenameFFN, pFilenameLastPart)
            Ern = Err.Number
            Erd = Err.Description
            ' A failed rename is logged and the loop goes on to the next file.
            If Ern Then
              FnDebug("Get INI FFN, rename failed " & Ern & " " & Erd, 5, False, True, True)
            End If
          Next
          On Error GoTo L8

        Else
          Dim CpSource As String = pSourceDirectory & "*.*"
          FnDebug("VistaMsg: copying  " & pSourceDirectory & " to " & ProdPath, 5, False, True, True)
          On Error Resume Next
          ' Errors are held back so that a failed copy is raised again under L8, which then falls
          ' back to Program Files.
          My.Computer.FileSystem.CopyDirectory(pSourceDirectory, ProdPath)
          Ern = Err.Number
          Erd = Err.Description
          On Error GoTo L8
          If Ern Then Err.Raise(Ern, , Erd)
          FnDebug("VistaMsg: copying done", 5, False, True, True)
          ' Resume Next stays in force to the end of the function, so a pattern with no matching
          ' files does not stop the cleanup. Later errors in this call also no longer reach L8.
          On Error Resume Next
          strNStatusMsg = strNStatusMsg & My.Application.Info.AssemblyName & ".exe"
          ' Removes program binaries and backups from the copied data folder so that only data
          ' files remain there.
          Kill(ProdPath & "*.bak")
          Kill(ProdPath & "*.exe")
          Kill(ProdPath & "*.dll")
          Kill(ProdPath & "*.ocx")
          Kill(ProdPath & "*.tlb")
          Kill(ProdPath & "*.OLB")
        End If
      End If
      'end copy to shared
      iniFFn = AllUsersPrFn
      FnDebug("VistaMsg: INIFFN=" & iniFFn, 5, False, True, True)
      Msg = "Now using the Shared Documents file below.  Please do not put or change any files in Program files but " & Chr(13) & _
       Chr(10) & "use the folder below instead" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & _
       ProdPath

    End If
    FnDebug("Get INI FFN Exit " & iniFFn, 5, False, True, True)

    strRetVal = iniFFn
    GetINIFFN = strRetVal
    Exit Function
' Fallback path: ProdPath and iniFFn are reset to Program Files, so the returned path and the
' shared globals agree.
L8:
    Ern = Err.Number
    Erd = Err.Description
    Msg = "Get INI FFn err=" & Ern & " " & Erd
    If MyTesting Then
      Stop
      Resume
    End If
    Msg = "Could not create/copy program files data to Shared Docs. Using Program Files." & Chr(13) & Chr(10) & Msg
    ProdPath = LorveTorProductProgramFiles
    iniFFn = ProdPath & iniFn
    GetINIFFN = iniFFn
    DoErrorsNoReturn(Msg, "CRITICAL" & t & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
  End Function

  ''' <summary>
  ''' Builds "yyyy-mm-dd" from pDate and, when pTime is given, appends pDtSep and "hh:mm:ss". Input
  ''' that is not a date comes back unchanged as text.
  ''' </summary>
  Public Function GetDateTimeDBFormat(ByRef pDate As Object, Optional ByRef pTime As Object = Nothing, Optional ByRef pDtSep As Object = " ", Optional ByRef pFormat As Object = "") As String

    Dim DBMth As Short
    Dim DBYr As Short
    Dim DBDay As Short
    Dim dStr As String
    Dim strRetVal As String

    On Error GoTo L0
    GetDateTimeDBFormat = CStr(pDate)
    If Not IsDate(pDate) Then
      Exit Function
    End If
    dStr = UCase(pFormat)

    Dim qHour As Short
    Dim qMin As Short
    Dim qSec As Short
    qHour = 0
    qMin = 0
    qSec = 0

    dStr = GetDateTimeString(pDate, Nothing, "", Nothing)

    ' Relies on GetDateTimeString returning the year in characters 1–4, the month in 5–6 and the
    ' day in 7–8.
    strRetVal = Left(dStr, 4) & "-" & Mid(dStr, 5, 2) & "-" & Mid(dStr, 7, 2)

    If IsNothing(pTime) = False Then
      qHour = Hour(pTime)
      qMin = Minute(pTime)
      qSec = Second(pTime)
      ' A time of 9:05:07 with the default separator adds " 09:05:07".
      strRetVal = strRetVal & pDtSep & Format(qHour, "00") & ":" & Format(qMin, "00") & ":" & Format(qSec, "00")
      'mysql can handle 24:60:60
    End If

    GetDateTimeDBFormat = strRetVal
    Exit Function

L0:
    Ern = Err.Number
    Erd = Err.Description
    Msg = "Get Date Time DB Format Err=" & Ern & " " & Erd
    If MyTesting Then
      Stop
      Exit Function
      Resume
    End If
    DoErrorsNoReturn(Msg, "ERROR" & t & t & t & t & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
  End Function

  Public Function GetDocNum() As String

    GetDocNum = TheRefNo
  End Function

  ''' <summary>
  ''' Appends pMsg to QBErrorAR and shows it in a message box. The array always keeps one empty slot
  ''' at the end.
  ''' </summary>
  Function QBAddToErrorAR(ByRef pMsg As Object) As Object


    Dim rMax As Integer
    On Error Resume Next
    Err.Clear()
    rMax = UBound(QBErrorAR)
    Ern = Err.Number
    Erd = Err.Description
    On Error GoTo L0
    ' Error 9 means the array was never dimensioned. rMax keeps its initial 0, so after ReDim the
    ' message goes into slot 0.
    If Ern = 9 Then
      ReDim QBErrorAR(0)
    End If
    QBErrorAR(rMax) = pMsg
    ' Grows the array by one, so the next call's UBound points at the free slot.
    ReDim Preserve QBErrorAR(rMax + 1)
    MsgBox(pMsg)
    Exit Function

L0:
    Ern = Err.Number
    Erd = Err.Description
    QBMsg = "QuickBooks add to error ar Err=" & Ern & " " & Erd
    If MyTesting Then
      Stop
      Resume
    End If
    ' A failure here is itself recorded by calling this function again.
    QBAddToErrorAR("ERROR" & t & t & t & QBMsg)
  End Function

  'How does this work - how does sub end?
  'When does this reach the base Container?
  Function GetBaseContainer(ByRef pContain As Object, Optional ByRef pStopAtName As Object = "frmMain") As Control
    Dim C As Object
    Dim i As Short
    Dim tName As String
    On Error GoTo L8

    V = pContain
    If TypeOf V Is Form Or TypeOf V Is TabControl Or TypeOf V Is ToolStripMenuItem Then
      GetBaseContainer = Nothing
      Exit Function
    End If
    V = pContain.Parent
    C = pContain.Parent
    tName = V.Name
    If TypeOf V Is Form Or TypeOf V Is TabControl Or TypeOf V Is ToolStripMenuItem Then
      GetBaseContainer = Nothing
      Exit Function
    End If

    ' C always holds the last non-container parent seen. If the direct parent is already named
    ' pStopAtName, the loop is skipped and that parent is returned.
    Do Until V Is Nothing Or tName = pStopAtName
      V = C.Parent
      If TypeOf V Is Form Or TypeOf V Is TabControl Then
        Exit Do
      End If
      If Not V Is Nothing Then
        tName = V.Name
        C = V
        If tName = pStopAtName Then Exit Do
      End If
    Loop
    GetBaseContainer = C
    Exit Function
L8:
    Ern = Err.Number
    Erd = Err.Description
    Msg = "Get Base Container Err=" & Ern & " " & Erd
    ' Error 438 (the object lacks a member such as Parent or Name) is treated as "no container"
    ' rather than reported.
    If Ern = 438 Then
      GetBaseContainer = Nothing
      Exit Function
    End If
    If MyTesting Then
      Stop
      Resume
    End If
    DoErrorsNoReturn(Msg, "ERROR" & t & t & t & t & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
  End Function


  ''' <summary>
  ''' Shared across recursive ParsePHPArray calls: nesting depth (negative after a failure), the
  ''' next free index in the simple output, and the total number of items scanned.
  ''' </summary>
  Dim pLevelLoops As Short
  Dim pKSaved As Short
  Dim pThisLoopCt As Integer
  Dim pRowCt As Integer

  ''' <summary>
  ''' Parses PHP-serialized text into pOutPHPComplexAR, with key in column 0 and value in column 1,
  ''' and into pOutSimpleAR, a flat list of every scalar in order. Returns True on success. Example:
  ''' a:1:{s:1:"k";i:5;} puts "k" in (0,0) and "5" in (0,1), and the flat list becomes "k","5".
  ''' </summary>
  Function ParsePHPArray(ByRef pS As Object, ByRef pOutPHPComplexAR As Object, ByRef pOutSimpleAR As Object, Optional ByRef pHowManyPtr As Object = -1) As Boolean

    '// parses into a 2 dim AR - d1=count, d2=ptr to d1 of parent, 0-1, d3=index then value
    'in d3 0=are values, 1= are count
    'PHP array format
    'a{key1val2key2val2}
    'key1val1: i = integer = i:3  :
    ' s=string = s:3:"abc; :;
    '' afix for real :d:47.2;

    ParsePHPArray = False
    Dim iSt As Integer
    Dim iEnd As Integer
    Dim a As String
    Dim key As String
    Dim iLoopCt As Integer
    Dim thisLevelPtr As Short
    Dim MyOutLevelPtr As Short
    Dim KeyNums As Integer
    Dim A1 As Integer
    Dim A2 As Integer
    Dim ValCol As Short
    Dim s As String
    Dim A3 As String
    Dim A4 As Short

    On Error GoTo L14

    ' Stops runaway nesting; -30 makes the next call start fresh.
    If pLevelLoops > 30 Then
      Msg = "Parse PHP Array, Max levels 30"
      pLevelLoops = -30
      FnDebug(Msg, 5, False, True, True)
      Exit Function
    End If

    iLoopCt = 1 ' set to 1 after this since 0 is fixed length of six
    s = pS
    ' In a nested call, the outer entry index becomes a row offset for this level's entries.
    If pHowManyPtr > -1 Then
      thisLevelPtr = pHowManyPtr 'How many to skip at Level 1, could be 5 if there are 5 at level 1
    End If

PL2:
    'push pResultsAR
    If pLevelLoops <= 0 Then
      pLevelLoops = 0
      pKSaved = 0 'do not add rows for first pass (0 is parent, already exists)
      ReDim pOutPHPComplexAR(60, 2)
      ReDim pOutSimpleAR(30)
      pThisLoopCt = 0
    ElseIf pKSaved + 5 >= UBound(pOutSimpleAR) Then
      ReDim Preserve pOutSimpleAR(pKSaved + 20)
    End If

    pLevelLoops = pLevelLoops + 1
PLa:
    If Mid(s, iLoopCt + 1, 1) <> ":" Then
      pLevelLoops = -9
      FnDebug("Parse PHP Array failed - 9", 5, False, True, True)
      Exit Function
    End If
    ' Reads the element count between "a:" and the next colon. iLoopCt then jumps past ":{" to the
    ' first key.
    iEnd = InStr(iLoopCt + 2, s, ":")
    a = Mid(s, iLoopCt + 2, iEnd - iLoopCt - 2)
    KeyNums = Val(a)
    iLoopCt = iEnd + 2
    A4 = KeyNums - 1

    For MyOutLevelPtr = 0 To A4
      ValCol = 0
      ' Each entry reads a key and then a value. ValCol turns 1 after the key, and storing the
      ' value exits the Do.
      Do Until iLoopCt = 0 Or iLoopCt >= Len(s)
        pThisLoopCt = pThisLoopCt + 1
        ' A hard cap of 50,000 scanned items across all recursion levels guards against input that
        ' never advances.
        If pThisLoopCt > 50000 Then
          Msg = "Parse PHP Array max loop -500"
          FnDebug(Msg, 5, False, True, True)
          pLevelLoops = -500
          Exit Function
        End If
        If pKSaved >= UBound(pOutSimpleAR) Then ReDim Preserve pOutSimpleAR(pKSaved + 20)
        key = Mid(s, iLoopCt, 1)
        Select Case key
          Case "a"
            ' array
            ' if array and both are zero then necessary to remove something
            ValCol = 1
            iEnd = InStr(iLoopCt + 2, s, ":")
            A1 = iLoopCt
            If Mid(s, iEnd + 1, 1) = "{" Then
              Dim braceCt As Short
              braceCt = 1
              ' Counts braces to find the matching "}". A2 ends one character before it, and the
              ' substring below includes the closing brace.
              For iEnd = iEnd + 2 To Len(s)
                If Mid(s, iEnd, 1) = "{" Then
                  braceCt = braceCt + 1
                ElseIf Mid(s, iEnd, 1) = "}" Then
                  braceCt = braceCt - 1
                  If braceCt = 0 Then Exit For
                End If
              Next
              A2 = iEnd - 1
              If braceCt <> 0 Then
                pLevelLoops = -4
                FnDebug("Parse PHP ARRAY Failed -4", 5, False, True, True)
                Exit Function
              End If
            End If 'array valid
            Dim s2 As String
            s2 = Mid(s, A1, A2 - A1 + 2)
            ' Nested values go into the same outputs. A failure marks the whole parse -3.
            If ParsePHPArray(s2, pOutPHPComplexAR, pOutSimpleAR, MyOutLevelPtr) = False Then
              pLevelLoops = -3
              FnDebug("Parse PHP ARRAY Failed -3", 5, False, True, True)
              Exit Function
            End If
            iLoopCt = A2 + 2
            Exit Do
          Case "s"
            ' key - string
            iLoopCt = iLoopCt + 2
            iEnd = InStr(iLoopCt, s, ":")
            If iEnd = 0 Then
              pLevelLoops = -5
              FnDebug("Parse PHP ARRAY Failed -5", 5, False, True, True)
              Exit Function
            End If
            a = Mid(s, iLoopCt, iEnd - iLoopCt)
            KeyNums = Val(a)
            iLoopCt = iEnd + 1
            ' The value ends at the first quote followed by ";". The declared length is not used,
            ' so a string containing ";" would be cut short.
            iEnd = InStr(iLoopCt, s, Chr(34) & ";") + 1
            ' s:3:"abc"; yields abc. The value runs to the next quote followed by ";", the quotes are
            ' stripped, and the declared length is read but not used.
            A3 = Mid(s, iLoopCt, iEnd - iLoopCt)
            If Right(A3, 1) = Chr(34) AndAlso Left(A3, 1) = Chr(34) Then
              A3 = Mid(A3, 2, Len(A3) - 2) 'rem out 3 7 10
            End If
            iLoopCt = iEnd + 1

            pOutPHPComplexAR(thisLevelPtr + MyOutLevelPtr, ValCol) = A3
            pOutSimpleAR(pKSaved) = A3
            pKSaved = pKSaved + 1
            If ValCol = 1 Then Exit Do
            ValCol = 1
          ' Numbers are stored as raw text up to the next ";", e.g. "d:47.2;" yields "47.2".
          Case "i", "d"
            ' integer or real
            iLoopCt = iLoopCt + 2
            iEnd = InStr(iLoopCt, s, ";")
            If iEnd = 0 Then
              pLevelLoops = -7
              FnDebug("Parse PHP ARRAY Failed -7", 5, False, True, True)
              Exit Function
            End If
            A3 = Mid(s, iLoopCt, iEnd - iLoopCt)
            pOutPHPComplexAR(thisLevelPtr + MyOutLevelPtr, ValCol) = A3
            pOutSimpleAR(pKSaved) = A3
            pKSaved = pKSaved + 1
            iLoopCt = iEnd + 1
            If ValCol = 1 Then Exit Do
            ValCol = 1
          Case Else
            ' unknown - error
            Dim ck As Integer
            ck = iEnd
            If MyTesting Then Exit For
            ' Unknown type letters are skipped to just past the next ";". If none is found,
            ' iLoopCt becomes 0 and the entry loop ends.
            iLoopCt = InStr(iLoopCt, s, ";")
            If iLoopCt > 0 Then iLoopCt = iLoopCt + 1
        End Select
      Loop
    Next
    'pops one off the array
    pLevelLoops = pLevelLoops - 1
    ' Decreases the depth on return; at top level it ends at 0, so the next top-level call resets.
    If pLevelLoops < 0 Then pLevelLoops = 0
    Dim SCt As Short
    SCt = pLevelLoops
    ParsePHPArray = True
    Exit Function
L14:
    Ern = Err.Number
    Erd = Err.Description
    Msg = "Parse Php Array err=" & Ern & " " & Erd
    If MyTesting Then
      Stop
      pLevelLoops = -2
      Resume L13
      Resume
    End If
    ' -4 marks the failure so that the next call resets state instead of continuing.
    pLevelLoops = -4
    If MyTesting Then
      Stop
      pLevelLoops = -2
      Resume
    End If
    DoErrorsNoReturn(Msg, "ERROR" & t & t & t & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
L13:
  End Function

End Module
