Imports Microsoft.VisualBasic.Compatibility

Partial Module CommonM

#Region "House Keeper"

    Sub CommonHousekeeper(Optional ByRef pCountry As String = "")
        Const CSub As String = "CommonHousekeeper"
        Dim IsTesting As Int32
        Dim X As Int32
        Dim PPFFN As String = ""
        Dim FldrFN As String = ""

        On Error GoTo ErrorHandler

        WhereAT = "Common House keeper entry "

        If SysFileObj Is Nothing Then SysFileObj = CreateObject("Scripting.FileSystemObject")

        DoEnviron()
        WhereAT = "Common House keeper Do Environ done"

        ' This takes ProdPath before OSServerChecks runs, so it keeps the earlier root if the
        ' checks change ProdPath.
        OauthProfilePath = ProdPath
        ' Format is "~" CPU id "~" disk id.
        SecurityData = "~" & SystemCPUID & "~" & SystemDiskIDPF

        ' Start with lowest common root
        PPFFN = ProdPath

        Dim PrevPath As String = ""
        If Not OSServerChecks(PrevPath) Then
            X = X
        End If

        WhereAT = "Common House keeper after Server checks "

        ' PPFFN holds ProdPath from before OSServerChecks, so DebugPath moves to ProdPath only
        ' when the server checks changed it.
        If PPFFN <> ProdPath Then
            DebugPath = ProdPath
        End If

        MapPath = ProdPath
        SQLPath = ProdPath

        CMDPath = ProdPath
        XMLPath = ProdPath
        DataPath = ProdPath

        CTLPath = ProdPath & "CTL\"
        LogsPath = ProdPath

        ' Get the user and path name this Appdata directory
        AppDataLocalPath = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\LorveTor\"
        ' MkDir raises an error on a folder that already exists, which would jump to ErrorHandler,
        ' so every call is guarded. The parent is made before the child.
        If Not My.Computer.FileSystem.DirectoryExists(AppDataLocalPath) Then Microsoft.VisualBasic.FileSystem.MkDir(AppDataLocalPath)
        AppDataLocalPath &= "TransImporterQO"
        If Not My.Computer.FileSystem.DirectoryExists(AppDataLocalPath) Then Microsoft.VisualBasic.FileSystem.MkDir(AppDataLocalPath)

        If Not MyComputer Then

            ' Only the drive letter is swapped, in place, to match the program's drive; for
            ' example AppPath "D:\..." and LorveTorProdPath "C:\..." give "D:\...".
            If UCase(Left(AppPath, 1)) <> UCase(Left(LorveTorProdPath, 1)) Then
                Mid(LorveTorProdPath, 1, 1) = Mid(AppPath, 1, 1)
            End If
        End If

        PPWasJustCreated = False

        If Not My.Computer.FileSystem.DirectoryExists(LorveTorSharedPath) Then Microsoft.VisualBasic.FileSystem.MkDir(LorveTorSharedPath)
        If Not My.Computer.FileSystem.DirectoryExists(ProdPath) Then
            Microsoft.VisualBasic.FileSystem.MkDir(ProdPath)
            PPWasJustCreated = True
        End If

        If Not My.Computer.FileSystem.DirectoryExists(CTLPath) Then My.Computer.FileSystem.CreateDirectory(CTLPath)
        If Not My.Computer.FileSystem.DirectoryExists(LogsPath) Then My.Computer.FileSystem.CreateDirectory(LogsPath)
        If Not My.Computer.FileSystem.DirectoryExists(DebugPath) Then My.Computer.FileSystem.CreateDirectory(DebugPath)

        If Not My.Computer.FileSystem.DirectoryExists(OauthProfilePath) Then My.Computer.FileSystem.CreateDirectory(OauthProfilePath)

        If OsIsVista Then

            If Not My.Computer.FileSystem.DirectoryExists(ProdPath) Then Microsoft.VisualBasic.FileSystem.MkDir(ProdPath)  ' Start with lowest common root
            If Not My.Computer.FileSystem.DirectoryExists(ProdPath) Then Microsoft.VisualBasic.FileSystem.MkDir(ProdPath)  ' Start with lowest common root

        End If

        Pth = ProdPath ' passthru Pth is globally decled
        MapPath = ProdPath
        CTLPath = ProdPath & "CTL\"
        SamplePath = ProdPath

        iniFn = "TransImporterQO.ini"
        ' PPWasJustCreated tells GetINIFFN whether ProdPath was created during this run.
        FldrFN = GetINIFFN("CM", PPWasJustCreated)

        fnDebug("Is Server=" & SystemIsServerBol)
        fnDebug("RegisteredOwner=" & RegisteredOwner)
        fnDebug("RegisteredOrg=" & RegisteredOrg)
        fnDebug("OSProductName=" & osProductName)
        fnDebug("OSCurrentVersion=" & OSCurrentVersion)

        IsTesting = EnvironWrites()
        If IsTesting Then
            X = X
        End If

        fnDebug("Common House - Do Countries")
        ' OSCountry stays "" when the registry country is not in the list.
        OSCountry = DoCountries()

        ' Indexes 4 and 6 are not assigned here.
        pvLevelsAR(0) = "Expired Trial"
        pvLevelsAR(1) = "*FREE*"
        pvLevelsAR(2) = "Lite"
        pvLevelsAR(3) = "Standard"
        pvLevelsAR(5) = "Silver"
        pvLevelsAR(7) = "Gold"
        pvLevelsAR(8) = "Platinum"
        pvLevelsAR(9) = "Diamond"

        ' Months run 1 to 12; index 0 is not filled here.
        X = 1
        MonthsAR(X) = "January"
        DaysInMoAR(X) = 31

        X += 1
        MonthsAR(X) = "February"
        DaysInMoAR(X) = 28

        X += 1
        MonthsAR(X) = "March"
        DaysInMoAR(X) = 31

        X += 1
        MonthsAR(X) = "April"
        DaysInMoAR(X) = 30

        X += 1
        MonthsAR(X) = "May"
        DaysInMoAR(X) = 31

        X += 1
        MonthsAR(X) = "June"
        DaysInMoAR(X) = 30

        X += 1
        MonthsAR(X) = "July"
        DaysInMoAR(X) = 31

        X += 1
        MonthsAR(X) = "August"
        DaysInMoAR(X) = 31

        X += 1
        MonthsAR(X) = "September"
        DaysInMoAR(X) = 30

        X += 1
        MonthsAR(X) = "October"
        DaysInMoAR(X) = 31

        X += 1
        MonthsAR(X) = "November"
        DaysInMoAR(X) = 30

        X += 1
        MonthsAR(X) = "December"
        DaysInMoAR(X) = 31

        X += 1

        X = Year(Today)

        ' Leap Year 29 days in Feb yr mod 4 = 0
        Dim YrMod4 = X Mod 4
        ' Any year divisible by 4 gets 29 days in February, taken from the current year at
        ' startup.
        If YrMod4 = 0 Then

            DaysInMoAR(2) = 29

        End If

        iCurryyyy = X
        CurryyYY = VB6.Format(iCurryyyy, "0000")
        ' Two-digit year from the four-digit one, for example 2024 gives "24" and 24.
        Curryy = Right(CurryyYY, 2)
        iCurrYY = Val(Curryy)

        iCurrMM = Month(Today)
        CurrMM = VB6.Format(iCurrMM, "00")

        iCurrDD = DateAndTime.Day(Today)
        ThisDD = VB6.Format(iCurrDD, "00")

        ReDim IniIgnoreKWAR(TCTrnsAccntModedEn)
        ReDim IniIgnoreKWFormAR(TCTrnsAccntModedEn) ' 'ini control for Form code
        ReDim IniRepKWAR(TCTrnsAccntModedEn)
        ReDim IniRepKWFormAR(TCTrnsAccntModedEn) ' 'ini control for Form code
        ReDim IniIgnoreKWValAR(TCTrnsAccntModedEn)
        ReDim IniFndValAR(TCTrnsAccntModedEn)
        ReDim IniRepValAR(TCTrnsAccntModedEn)

        ' Net effect of these two ReDims: each array is left with one empty element at index 0.
        X = 0
        ReDim Preserve IniIgnoreKWAR(X)
        ReDim Preserve IniIgnoreKWFormAR(X)
        ReDim Preserve IniRepKWAR(X)
        ReDim Preserve IniRepKWFormAR(X)
        ReDim Preserve IniIgnoreKWValAR(X)
        ReDim Preserve IniFndValAR(X)
        ReDim Preserve IniRepValAR(X)

        X = 40
        ReDim iniDefaultNamesAR(X)
        ReDim iniDefaultValAR(X)
        ReDim iniDefaultFormAR(X)

        ' This is the order they go into the ini
        X = 0 ' cboCol   Form boxes with unit number - Form name
        iniDefaultNamesAR(X) = "cboCol*"
        iniDefaultFormAR(X) = "*"
        iniDefaultValAR(X) = ""

        X += 1 ' txtTrnsTypeBox  Form boxes with Trnstype- Form name box 
        iniDefaultNamesAR(X) = "txtTrnsType*"
        iniDefaultFormAR(X) = "*"
        iniDefaultValAR(X) = "" 'Mod

        X += 1 ' chkTrnsType boxes within Form- Form name box 
        iniDefaultNamesAR(X) = "chkTrnsType*"
        iniDefaultFormAR(X) = "*"
        iniDefaultValAR(X) = "0" 'Mod

        X += 1 ' cboTrnsType boxes within Form- Form name box 
        iniDefaultNamesAR(X) = "cboTrnsType*"
        iniDefaultFormAR(X) = "*"
        iniDefaultValAR(X) = "" 'Mod

        X += 1 ' txtSalesTax boxes within Form- Form name box 
        iniDefaultNamesAR(X) = "txtSalesTax*"
        iniDefaultFormAR(X) = "*"
        iniDefaultValAR(X) = "" 'Mod

        X += 1 ' cboTax boxes within Form- Form name box 
        iniDefaultNamesAR(X) = "cboTax*"
        iniDefaultFormAR(X) = "*"
        iniDefaultValAR(X) = "" 'Mod

        X += 1 ' cboTemplate 'This is the Template value in the Template cbo box (using [ symbol)
        iniDefaultNamesAR(X) = "cboTemplate*"
        iniDefaultFormAR(X) = "*"
        iniDefaultValAR(X) = "" ' Mod

        X += 1 ' cboTemplate (using [ symbol)
        iniDefaultNamesAR(X) = "cboDynaTrnsClass"
        iniDefaultFormAR(X) = "frmMain"
        iniDefaultValAR(X) = ""

        X += 1 ' cboTemplate (using [ symbol)
        iniDefaultNamesAR(X) = "cboDynaTemplate*"
        iniDefaultFormAR(X) = "frmMain"
        iniDefaultValAR(X) = ""

        ' These are specical layout cbos
        X += 1 ' cboTemplate (using [ symbol)
        iniDefaultNamesAR(X) = "cboSpecAccnt*"
        iniDefaultFormAR(X) = "frmMain"
        iniDefaultValAR(X) = "" ' Mod

        ' These are Template cbos
        X += 1 ' cboTemplate (using [ symbol)
        iniDefaultNamesAR(X) = "cboTemplateDyna*"
        iniDefaultFormAR(X) = "frmMain"
        iniDefaultValAR(X) = "" ' Mod

        ' These are specical layout cbos
        X += 1
        iniDefaultNamesAR(X) = "cboSpecIf*"
        iniDefaultFormAR(X) = "frmMain"
        iniDefaultValAR(X) = "" ' Mod

        ' These are specical layout cbos
        X += 1
        iniDefaultNamesAR(X) = "cboAccnt*"
        iniDefaultFormAR(X) = "frmMain"
        iniDefaultValAR(X) = "" ' Mod

        ' These are special layout input boxes
        X += 1 ' txtSpec Text Boxes found in Specials layout
        iniDefaultNamesAR(X) = "txtSpec*"
        iniDefaultFormAR(X) = "frmMain"
        iniDefaultValAR(X) = "" ' Mod

        ' These are special layout checkboxes
        X += 1 ' chkSpec CheckBoxes found in Specials layout
        iniDefaultNamesAR(X) = "chkSpecActive*"
        iniDefaultFormAR(X) = "frmMain"
        iniDefaultValAR(X) = "0" ' Mod

        ' These are spec layout cbo's
        X += 1 ' cboSpecTrnsType
        iniDefaultNamesAR(X) = "cboSpecTrnsType*"
        iniDefaultFormAR(X) = "frmMain"
        iniDefaultValAR(X) = "" ' Mod

        ' These are spec layout cbo's
        X += 1 ' cboSpecTrnsType
        iniDefaultNamesAR(X) = "cboSpecTrnsType*"
        iniDefaultFormAR(X) = "frmMain"
        iniDefaultValAR(X) = "" ' Mod

        ' These are spec layout cbo's
        X += 1 ' cboSpecCol
        iniDefaultNamesAR(X) = "cboSpecCol*"
        iniDefaultFormAR(X) = "frmMain"
        iniDefaultValAR(X) = "" ' Mod

        ' These are Spec layout cbo's
        X += 1 ' cboCF
        iniDefaultNamesAR(X) = "cboCFItem*"
        iniDefaultFormAR(X) = "frmMain"
        iniDefaultValAR(X) = "" ' Mod

        ' These are Spec layout cbo's
        X += 1 ' cboCF
        iniDefaultNamesAR(X) = "cboCFCust*"
        iniDefaultFormAR(X) = "frmMain"
        iniDefaultValAR(X) = "" ' Mod


        ' These are Spec Trans Header and FillCells
        X += 1
        iniDefaultNamesAR(X) = "txtHeaderDetailFillCell*"
        iniDefaultFormAR(X) = "frmMain"
        iniDefaultValAR(X) = "" ' Mod

        ' These are Spec Trans Detail FillCells
        X += 1
        iniDefaultNamesAR(X) = "cboSpecAction*"
        iniDefaultFormAR(X) = "frmMain"
        iniDefaultValAR(X) = "" ' Mod

        ' These are special layout checkboxes
        X += 1 ' chkSpec CheckBoxes found in Specials layout
        iniDefaultNamesAR(X) = "chkSpecAny*"
        iniDefaultFormAR(X) = "frmMain"
        iniDefaultValAR(X) = "0" ' Mod

        ' These are special layout checkboxes
        X += 1 ' chkSpec CheckBoxes found in Specials layout
        iniDefaultNamesAR(X) = "chkSpecMatchCase*"
        iniDefaultFormAR(X) = "frmMain"
        iniDefaultValAR(X) = "0" ' Mod

        ' These are special layout checkboxes
        X += 1 ' chkSpec CheckBoxes found in Specials layout
        iniDefaultNamesAR(X) = "chkSpecPerRow*"
        iniDefaultFormAR(X) = "frmMain"
        iniDefaultValAR(X) = "0" ' Mod

        ' Spec Trans Detail 
        ' These are special layout checkboxes
        X += 1 ' chkSpec CheckBoxes found in Specials layout
        iniDefaultNamesAR(X) = "chkHeaderDetailFillIgnore*"
        iniDefaultFormAR(X) = "frmMain"
        iniDefaultValAR(X) = "0" ' Mod

        X += 1 ' chkSpec CheckBoxes found in Specials layout
        iniDefaultNamesAR(X) = "chkHeaderDetailFillColor*"
        iniDefaultFormAR(X) = "frmMain"
        iniDefaultValAR(X) = "0" ' Mod

        X += 1 ' chkSpec CheckBoxes found in Specials layout
        iniDefaultNamesAR(X) = "chkHeaderDetailCase*"
        iniDefaultFormAR(X) = "frmMain"
        iniDefaultValAR(X) = "0" ' Mod

        X += 1 ' chkSpec CheckBoxes found in Specials layout
        iniDefaultNamesAR(X) = "chkHeaderDetailAnywhere*"
        iniDefaultFormAR(X) = "frmMain"
        iniDefaultValAR(X) = "0" ' Mod

        X += 1 ' chkSpec CheckBoxes found in Specials layout
        iniDefaultNamesAR(X) = "txt*" ' lines were read in wrong maybe
        iniDefaultFormAR(X) = "frmFixedFlds"

        X += 1
        ' Entries fill indexes 0 to 29, so the trim to X leaves one empty slot at 30. The first
        ' size of 40 caps the table; a 41st entry would raise an error before this trim.
        ReDim Preserve iniDefaultNamesAR(X)  ' trim
        ReDim Preserve iniDefaultValAR(X)  ' trim
        ReDim Preserve iniDefaultFormAR(X)  ' trim

        ReDim PgmNamesAR(500)

        'This calls my PgmNames with fixed array size of PgmNamesAR to built array during debug section running to help debug
        LoadPgmNamesNewer()

        ' Date/Time to see which version user is on
        PPFFN = AppPath & "\" & My.Application.Info.AssemblyName & ".exe"

        Dim ThisDateStr As String = ""
        ' From here any error only skips the statement, so a missing or unreadable program file
        ' leaves DateTimeLastExecuted unchanged and never reaches ErrorHandler.
        On Error Resume Next

        If Not My.Computer.FileSystem.FileExists(PPFFN) Then
            X = X
        Else
            Dim getfileObj = SysFileObj.GetFile(PPFFN)

            ThisDateStr = CStr(getfileObj.DateLastModified)
            ' The file date is accepted only when it parses as a date.
            If IsDate(ThisDateStr) Then DateTimeLastExecuted = CDate(ThisDateStr)

        End If

        WhereAT = "Common House keeper returning "

        Exit Sub

ErrorHandler:
        Ern = Err.Number
        Erd = Err.Description

        Msg = "Common House Keeper Err=" & CStr(Ern) & " " & Erd & " " & WhereAT
        ' Under MyTesting execution stops and Resume retries the failing line; otherwise the error
        ' goes to DoErrorsNoReturn with WhereAT naming the last step reached.
        If MyTesting Then Stop : Resume
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)

    End Sub

    ''' <summary>
    ''' This Function is Main Window working with screen and directory for the program
    ''' It works out the real Country chosen by user
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function DoCountries() As String
        Const CSub As String = "DoCountries"
        DoCountries = ""

        Dim X As Integer = 0
        ' -93 means no country matched; any negative value skips the assignments below, so the
        ' function returns "" and leaves Country and OSCountry as they were.
        ThisCountryNdx = -93
        CountryNdx = 0
        Dim TheCountryReg As String = ""   ' need to initialize or blows when Dev
        fnDebug("Do Countries- Registry Country=" & TheCountryReg)


        ReDim Preserve CountriesAR(20)
        ReDim Preserve CountryAbrAR(20)
        X = 0

        CountriesAR(X) = "Australia"
        CountryAbrAR(X) = AU
        X += 1
        CountriesAR(X) = "Canada"
        CountryAbrAR(X) = CA
        X += 1
        CountriesAR(X) = "New Zealand"
        CountryAbrAR(X) = NZ
        X += 1
        CountriesAR(X) = "United Kingdom"
        CountryAbrAR(X) = UK
        X += 1
        CountriesAR(X) = "United States"
        CountryAbrAR(X) = US
        X += 1 ' should create last valid entry + 1 to use in Redims

        ' CountryNdx is the entry count (5) and serves as the exclusive loop bound. The trim
        ' leaves one empty slot at index 5.
        CountryNdx = X

        ReDim Preserve CountriesAR(X)
        ReDim Preserve CountryAbrAR(X)

        ' &H80000001 is HKEY_CURRENT_USER
        TheCountryReg = regQuery_A_Key(&H80000001, "Control Panel\International\", "sCountry", True, Nothing)
        WindowsRegistryDateFormat = regQuery_A_Key(&H80000001, "Control Panel\International\", "sShortDate", True, Nothing)

        fnDebug("Do Countries- Registry Country=" & TheCountryReg & " DateFormat=" & WindowsRegistryDateFormat)
        ' The country comes only from an exact match of the Windows sCountry name against these
        ' five names.
        For X = 0 To CountryNdx - 1
            If TheCountryReg = CountriesAR(X) Then ' then set default flds
                ThisCountryNdx = X
                Country = CountryAbrAR(X)
                Exit For
            End If
        Next

        fnDebug("Do Countries- Registry Country=" & TheCountryReg & ", Country=" & Country)

        If ThisCountryNdx > -1 Then
            DoCountries = CountryAbrAR(ThisCountryNdx)  ' Default as Com.au
            OSCountry = CountryAbrAR(ThisCountryNdx)   ' Default as Com.au

        End If

    End Function

#End Region 'House Keeper

#Region "Debug"

    Function fnDebug(pID As String, Optional pLevel As Int16 = 5, Optional pJustData As Boolean = False, Optional ByVal pOpen As Boolean = True, Optional ByVal pClose As Boolean = True) As Boolean
        Const CSub As String = "fnDebug"
        Dim newCnt As Int32 = 111 ' start with 111 and work down like the 2D spreadsheet
        Dim Cnt As Short = 0
        Dim FID As String = "", X As String = ""

        On Error GoTo ErrorHandler

        If CantWriteLO Is Nothing Then CantWriteLO = New List(Of String)

        If fnDebug_StopDebugging Then

            ' While stopped, calls within 60 seconds of the stop are dropped silently. The first
            ' call after that reopens logging and marks its message RESUMED.
            If Now > DateAdd(DateInterval.Second, 60, fnDebug_TimeStopped) Then
                ' then restart
                fnDebug_StopDebugging = False
                pID = pID & vbNewLine & "RESUMED "
                fnDebug_TimeStopped = #1/1/1900#
            Else
                Exit Function
            End If

        End If

        ModName = pID

        ' The default level is 5, so default calls are logged only when DebugLevel is 5 or more.
        If pLevel > DebugLevel Then
            Exit Function  ' Higher denominators mean more important.
            ' A set debug of 4 will show all messages with 4 or less in the Dbg call.
        End If

        FID = ""
        ' Nothing is written when the debug path contains \WINDOWS\; the message is shown in a box
        ' instead.
        X = UCase(DebugPath)
        If InStr(X, "\WINDOWS\") > 0 Then ' error USE A & NOT A + because would add numbers if + were used instead of &
            MsgBox("Debug path invalid  " & DebugPath & " Msg is " & vbCrLf & vbCrLf & pID)
            Exit Function
        End If

        ' The first call of a run opens the log as Output, which starts the file fresh. Later
        ' calls append, and only when pOpen is set. Under MyTesting FID stays empty, so every run
        ' rewrites the same Debug.Log.
        If Not fnDebug_DeBugOpen Then

            If Not MyTesting Then FID = "_" & GetDateTimeString(Nothing, Nothing, "", Nothing) '(add in _save and _history) ' like "_20090104_153200"
            X = CStr(Today) & " " & CStr(TimeOfDay) & " " & "TransImporterQO Debug Log Version " & AppVer & " " & My.Application.Info.AssemblyName & " " & AppPath

            ' With no DebugPath the header line is queued in CantWriteLO instead of being lost.
            If DebugPath = "" Then CantWriteLO.Add(X)
            TheDebugFN = "Debug" & FID & ".Log"
            TheDebugFFN = DebugPath & TheDebugFN
            FileOpen(111, TheDebugFFN, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
            PrintLine(111, X)
            fnDebug_DeBugOpen = True

        Else
            If pOpen Then
                On Error Resume Next    ' skips if error tries to open this again
                FileOpen(111, TheDebugFFN, OpenMode.Append, OpenAccess.Default, OpenShare.Default)
            End If

        End If

        On Error GoTo ErrorHandler
        Dim DdayTimer As Double = DateAndTime.Timer
        Dim PrintTimer As String


        ' PrintTimer is seconds since the previous message, for example Timer 100.5 then 102.75
        ' prints "0002.25000". The first message shows "0000.00".
        If fnDebug_LastTime = 0 Then
            PrintTimer = "0000.00"
        Else
            PrintTimer = VB6.Format(DdayTimer - fnDebug_LastTime, "0000.00000")
        End If

        Dim str As String

        If Not CantWriteLO Is Nothing Then
            If CantWriteLO.Count > 0 Then
                For Each str In CantWriteLO
                    If str <> "" Then
                        PrintLine(111, CStr(Today) & " " & CStr(TimeOfDay) & " " & PrintTimer & "-" & pID & " Could not write " & str)
                    End If
                Next

                CantWriteLO.Clear()
                CantWriteNdx = 0

            End If
        End If

        If pJustData Then
            PrintLine(111, pID)

        Else
            pID = pID & " Row=" & Row & " InCnt=" & InCnt
            PrintLine(111, Now.ToString("yyyy-MM-dd HH:mm:ss.ffff") & " " & CStr(TimeOfDay) & " " & PrintTimer & "-" & pID & " " & WhereAT & " Ret b=" & retB & " Skip Spls=" & SkipSPLs & " SkipOrder=" & bSkipOrder & " SkipLine=" & bSkipLine & " Row=" & Row & " Inc=" & InCnt & " Doing Trans=" & DoingTrns & " Item=" & Item)

        End If

        ' Callers pass pClose False to keep file 111 open across several calls; the next call with
        ' pOpen False then writes without reopening.
        If pClose Then FileClose(111)
        On Error GoTo ErrorHandler
        ' Lets the window repaint between log writes.
        System.Windows.Forms.Application.DoEvents()


        fnDebug_LastTime = DdayTimer

        fnDebug = True

ExitFunction:
        Exit Function

ErrorHandler:
        Ern = Err.Number
        Erd = Err.Description

        Msg = "fnDebug Err=" & CStr(Err.Number) & " " & Erd & " The Debug FFN=" & TheDebugFFN & vbCrLf & "Message:" & vbCrLf & pID

        Cnt += 1
        If MyTesting Then
            L = 7   ' set to 7 to get assert
            Select Case Cnt
                Case Is > 2
                    Stop
            End Select

            Select Case L
                Case 0
                    Resume
                Case 1
                    Resume ExitFunction
                Case 2
                    Resume Next
            End Select
        End If

        ' Error 52 is retried at most five times per call, because Cnt is local and only survives
        ' Resume within this call. Each retry closes file 111 and reopens under a new timestamped
        ' name, then Resume reruns the failing statement.
        If Ern = 52 And Cnt < 6 Then  ' Bad file name or number
            Sleep(1000)
            If newCnt > 0 Then FileClose(newCnt)
            Sleep(1000)

            ' try to use a new name
            If Not MyTesting Then FID = "_" & Format(Now, "yyyyMMdd_HHmmss")
            TheDebugFN = "Debug" & FID & ".Log"
            TheDebugFFN = DebugPath & TheDebugFN
            FileOpen(newCnt, TheDebugFFN, OpenMode.Append, OpenAccess.Default, OpenShare.Default)

            Resume
        End If

        ' Any other failure is queued and printed ahead of the next message that can be written.
        ' The function then ends returning False.
        CantWriteLO.Add(pID & " debugmsg=" & Msg)

        ' The retry count keeps growing across calls; past 9999 failures logging pauses, and the
        ' check at the top resumes it 60 seconds later.
        fnDebug_StaticRetryCnt += 1
        If fnDebug_StaticRetryCnt > 9999 Then
            fnDebug_StopDebugging = True
            fnDebug_TimeStopped = Now

            Resume ExitFunction
        End If

    End Function

#End Region ' Debug

End Module
