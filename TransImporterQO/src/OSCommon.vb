Imports Microsoft.Win32
Imports Scripting
Imports System.Management
Imports System.Threading

Module OSCommon
    Public ScriptsThrd As Thread = Nothing
    ''' <summary>
    ''' Always ends in a backslash. In test runs DoEnviron replaces it with the path under Program
    ''' Files.
    ''' </summary>
    Public AppPath As String = SlashAdd(My.Application.Info.DirectoryPath, BackSlash)
    Public SystemIsServerBol As Boolean ' used to bypass checks - or adjust paths for WF
    ' do not reset in OS Checks, see change in ScriptVals
    Public WFParmThere As Boolean ' so WF is not reset in checks
    Public WFBaseParmThere As Boolean ' so WFBase is not reset in checks
    Public SystemCPUID As String    ' system parameters logged at start
    Public SystemMBID As String
    Public SystemDiskIDPF As String ' Program Files
    Public SystemDiskIDWF As String ' working
    Public SystemParmsAR() As String ' set, sent by Launch code
    Public Const SE_ERR_OutOfMemory As Short = 0
    ''' <summary>
    ''' ShellExecute reports success with a return value greater than 32. The SE_ values are its
    ''' error codes.
    ''' </summary>
    Public Const SE_NoERR_IfOver As Short = 32
    Public Const SE_ERR_FNF As Short = 2
    Public Const SE_ERR_PNF As Short = 3
    Public Const SE_ERR_ACCESSDENIED As Short = 5
    Public Const SE_ERR_OOM As Short = 8
    Public Const SE_ERR_DLLNOTFOUND As Short = 32
    Public Const SE_ERR_SHARE As Short = 26
    Public Const SE_ERR_ASSOCINCOMPLETE As Short = 27
    Public Const SE_ERR_DDETIMEOUT As Short = 28
    Public Const SE_ERR_DDEFAIL As Short = 29
    Public Const SE_ERR_DDEBUSY As Short = 30
    Public Const SE_ERR_NOASSOC As Short = 31
    Public Const ERROR_BAD_FORMAT As Short = 11
    Public ModName As String
    Public OSCountry As String
    Const BackSlash As String = "\"
    ''' <summary>
    ''' Predefined handle value passed to regQuery_A_Key. As an Integer it is negative.
    ''' </summary>
    Const HKEY_LOCAL_MACHINE As Integer = &H80000002
    Public OsIsVista As Boolean
    Public LorveTorProgramData As String ' top level product program files     
    Public LorveTorProgramFiles As String
    ' program settings in \application Data
    Public LorveTorSharedPath As String
    Public LorveTorPublicDocumentsPath As String ' this is or can be Public Documents on Vista
    Public AppDataPath As String ' Application Data usually hidden          
    Public ProgramData As String
    Public LorveTorProdExePath As String
    Public SafePath As String
    Public ProgramFiles As String
    Public iniFFnInUserData As String
    Public LorveTorFolders As String
    Public UserAppData As String
    Public UserProfilePath As String
    Public CommonProgramFiles As String
    Public ProdPath As String
    Public UserProdPath As String  ' use this instead of LorveTor shared path for XFBW       
    Public UserLorveTorPath As String
    Public UserLorveTorAppData As String
    Public UserLorveTorProdPath As String
    Public OS As String
    Public LorveTorFolder As String  ' common for LorveTor parent folder, can be C:\Users\Public\Documents or C:\Documents and Settings\All Users\Application Data\
    Public AllUsersProfile As String
    Public LorveTorProdPath As String ' common for prog ata if setup by admin,  can be C:\Users\Public\Documents or C:\Documents and Settings\All Users\Application Data\LorveTor\NTax\Data or C:\Documents and Settings\All Users\Application
    Public PublicPath As String
    Public LorveTorPublicPath As String ' always the common Documents, with XP or Public with >= Vista
    Public SharedPath As String
    Public ProductSharedPath As String  ' parent of product DL folder signals installed once
    Public LorveTorProductProgramFiles As String  ' nontax program path
    Public LorveTorProductProgramData As String      ' for qurries
    Public OauthProfilePath As String  ' used in import options
    Public DataPath As String
    Public CMDPath As String
    Public MapPath As String
    Public SQLPath As String
    Public XMLPath As String
    Public CTLPath As String
    Public IPPLogPath As String
    Public DebugPath As String
    Public LogsPath As String
    Public DLPath As String
    Public AppDataLocalPath As String = "" '= AppPath helps when running as non admin but appdata local is still read only
    Public HomePath As String
    Public HomePathNoDrive As String
    Public SystemUserName As String
    Public HomeDrive As String
    Public UserDocumentsPath As String
    Public EnvironVarsAR() As String
    Public EnvironVarsNdx As Short
    Public ExePath As String
    Public osProductName As String  ' for BS check
    Public RegisteredOwner As String
    Public RegisteredOrg As String
    Public OSCurrentVersion As String
    Public ThisRegistrerdOrgIsBad As Boolean
    Public ComputerName As String
    Public IsVistaSupported As Boolean ' need to check other OSS's
    Public RootDrive As String   ' such as “C” (do not include the colon)
    Public WinDir As String
    Public AaaTeXEXEPath As String      ' C:\program files (x86)\LorveTor\{Product}
    Public LorveTorWorkingPath As String  ' C:\Users\Public\Documents\LorveTor\{Product}
    Public LorveTorPath As String


    Public RegistryDateFormat As String = "" ' for Stimulsoft
    Public RegistryDecimalSeparator As String = "" ' for Stimulsoft
    Public RegistryCurrencySymbol As String = "" ' for Stimulsoft
    ' ~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    Public Function DoEnviron() As Boolean
        ' A and B are reused as zero-based character positions in the config parsing.
        Dim A As Integer = 0 ' LorveTor path if LorveTor’ appear
        Dim B As Integer = 0 ' LorveTor path if LorveTor’ appear
        Dim RkyVal As String = ""
        Dim Q As String = ""
        Dim T As String = ""
        Dim U As String = "" ' for registry, MS stuff
On Error GoTo DoEnErr
        EnvironVarsNdx = 0
        ' Room for 201 entries. Each recorded variable takes the slot at EnvironVarsNdx and then
        ' advances it.
        ReDim EnvironVarsAR(EnvironVarsNdx + 200)
        If SysFileObj Is Nothing Then SysFileObj = CreateObject("Scripting.FileSystemObject")

        RegisteredOwner = regQuery_A_Key(HKEY_LOCAL_MACHINE, "Software\Microsoft\Windows NT\CurrentVersion\", "RegisteredOwner", True, Nothing)
        RegisteredOrg = regQuery_A_Key(HKEY_LOCAL_MACHINE, "Software\Microsoft\Windows NT\CurrentVersion\", "RegisteredOrganization", True, Nothing)
        If BadRegisteredOrgAR Is Nothing Then BadRegisteredOrgAR = Split("Microsoft,Microsoft Corporation,Dell,HP,Hewlett-Packard,Hewlett-Packard Company,Gateway,Toshiba,Rackspace", ",")
        ' An empty organization counts as bad, as does an exact, case-sensitive match with one of
        ' the preset names.
        ThisRegistrerdOrgIsBad = (RegisteredOrg = "") OrElse (Array.IndexOf(BadRegisteredOrgAR, RegisteredOrg) > -1)
        osProductName = regQuery_A_Key(HKEY_LOCAL_MACHINE, "Software\Microsoft\Windows NT\CurrentVersion\", "ProductName", True, Nothing)
        OSCurrentVersion = regQuery_A_Key(HKEY_LOCAL_MACHINE, "Software\Microsoft\Windows NT\CurrentVersion\", "CurrentVersion", True, Nothing)
        ' -2147483647 is the HKEY_CURRENT_USER handle, so these regional settings come from the
        ' current user's profile and not from the machine.
        RegistryDateFormat = regQuery_A_Key(-2147483647, "Control Panel\International", "sShortDate", True, Nothing)
        RegistryDecimalSeparator = regQuery_A_Key(-2147483647, "Control Panel\International", "sDecimal", True, Nothing)
        RegistryCurrencySymbol = regQuery_A_Key(-2147483647, "Control Panel\International\", "sCurrency", True, Nothing)
        ' Any CurrentVersion of 6.0 or above sets the flag, so every later Windows release takes
        ' the Vista paths.
        If (InStr(UCase(osProductName), "VISTA") > 0) OrElse (Left(osProductName, Len("Windows Server (R) 2008")) = "Windows Server (R) 2008") OrElse (Val(OSCurrentVersion) >= 6.0) OrElse (InStr(osProductName, "Windows 7") <> 0) Then
            OsIsVista = True
        End If
        WinDir = Environ("windir")
        HomeDrive = Environ("HomeDrive")
        HomePathNoDrive = Environ("HomePath")
        HomePath = HomeDrive & HomePathNoDrive & BackSlash

        RootDrive = Environ("SystemDrive")
        EnvironVarsAR(EnvironVarsNdx) = "SystemDrive=" & RootDrive
        EnvironVarsNdx = EnvironVarsNdx + 1
        OS = Environ("OS")
        EnvironVarsAR(EnvironVarsNdx) = "OS=" & OS
        EnvironVarsNdx = EnvironVarsNdx + 1
        'users --------------
        ComputerName = Environ("COMPUTERNAME")
        Q = Environ("USEsssRPROFILE")
        UserProfilePath = Environ("USERPROFILE")
        EnvironVarsAR(EnvironVarsNdx) = "USERPROFILE=" & UserProfilePath
        EnvironVarsNdx = EnvironVarsNdx + 1
        ' An empty variable still gets a backslash here, so a missing USERPROFILE becomes "\" and
        ' every path built from it starts at the drive root.
        If Right(UserProfilePath, 1) <> (BackSlash) Then UserProfilePath &= BackSlash
        AllUsersProfile = Environ("ALLUSERSPROFILE")
        EnvironVarsAR(EnvironVarsNdx) = "ALLUSERSPROFILE=" & AllUsersProfile
        EnvironVarsNdx = EnvironVarsNdx + 1
        If AllUsersProfile <> "" Then AllUsersProfile = SlashAdd(AllUsersProfile, BackSlash)
        ' this is when the executable  runs as 32 bit (its intended to run 32 bit)
        CommonProgramFiles = Environ("CommonProgramFiles")
        EnvironVarsAR(EnvironVarsNdx) = "CommonProgramFiles=" & CommonProgramFiles
        EnvironVarsNdx = EnvironVarsNdx + 1
        If Right(CommonProgramFiles, 1) <> (BackSlash) Then CommonProgramFiles &= BackSlash
        ProgramFiles = Environ("ProgramFiles")
        EnvironVarsAR(EnvironVarsNdx) = "ProgramFiles=" & ProgramFiles
        EnvironVarsNdx = EnvironVarsNdx + 1
        If Right(ProgramFiles, 1) <> (BackSlash) Then ProgramFiles &= BackSlash
        LorveTorProgramFiles = ProgramFiles & "LorveTor" & BackSlash
        LorveTorProductProgramFiles = LorveTorProgramFiles & "TransImporterQO" & BackSlash ' nontax
        ' ########  Next section may be moved
        ' next for vista and after
        ProgramData = Environ("ProgramData")
        EnvironVarsAR(EnvironVarsNdx) = "ProgramData=" & ProgramData
        EnvironVarsNdx = EnvironVarsNdx + 1
        If ProgramData <> "" Then
            If Right(ProgramData, 1) <> (BackSlash) Then ProgramData &= BackSlash
        Else
            ' With no ProgramData variable, the shared program data folder falls back under
            ' Program Files, which already ends in a backslash.
            ProgramData = ProgramFiles
        End If

        LorveTorProgramData = ProgramData & "LorveTor" & BackSlash
        LorveTorProductProgramData = LorveTorProgramData & "TransImporterQO" & BackSlash
        SystemUserName = Environ("UserName")    ' another method to get this name str strSystemUserRegured
        UserAppData = Environ("APPDATA")   ' avoid most all users since want one, XP ok Vista ok   if AllUsers = blank, so no config set, put qbstk.ini in \My documents\LorveTor\{Product}\Data if not found AllUsers
        EnvironVarsAR(EnvironVarsNdx) = "AppData=" & UserAppData
        EnvironVarsNdx = EnvironVarsNdx + 1
        If UserAppData <> "" Then
            If Right(UserAppData, 1) <> (BackSlash) Then UserAppData &= BackSlash
        End If

        Q = Environ("ProgramFiles(x86)")
        EnvironVarsAR(EnvironVarsNdx) = "ProgramFiles(x86)=" & Q
        EnvironVarsNdx = EnvironVarsNdx + 1
        ' this used to check if 64 bit
        If Q <> "" Then ProgramFiles = Q

        Q = Environ("LOCALAPPDATA")
        EnvironVarsAR(EnvironVarsNdx) = "LOCALAPPDATA=" & Q
        EnvironVarsNdx = EnvironVarsNdx + 1
        Q = UserAppData
        If Len(Q) < 5 Then Q = AllUsersProfile ' vista or win7
        If AllUsersProfile <> "" Then     ' XP and up if not using admin, but this may not be in the registry
            SafePath = AllUsersProfile
        Else
            sAR = Split(UserAppData, BackSlash)    ' last ditch
            sarCnt = UBound(sAR)
            If sarCnt > 0 Then
                ' can also search profiles for an appdata >= Windows 10
                Q = sAR(0) & BackSlash & sAR(1) & BackSlash ' vista & XP
                SafePath = sAR(0) & BackSlash & sAR(1) & BackSlash & "All Users" & BackSlash
                If My.Computer.FileSystem.DirectoryExists(SafePath) = False Then
                    If My.Computer.FileSystem.DirectoryExists(Q) Then ' could be different user name
                        SafePath = sAR(0) & BackSlash & sAR(1) & BackSlash & "Public" & BackSlash
                        If My.Computer.FileSystem.DirectoryExists(SafePath) = False Then SafePath = ""
                    Else
                        Q = sAR(0) & BackSlash & sAR(1) & BackSlash & "Default" & BackSlash
                        If My.Computer.FileSystem.DirectoryExists(Q) Then
                            SafePath = Q
                        End If
                    End If
                End If
            End If
        End If
        ' The x86 value assigned above has no trailing backslash, so this must stay after that
        ' assignment.
        If Right(ProgramFiles, 1) <> (BackSlash) Then ProgramFiles = ProgramFiles & BackSlash
        PublicPath = Environ("Public") ' "C:\Users\Public\"
        EnvironVarsAR(EnvironVarsNdx) = "Public=" & PublicPath
        EnvironVarsNdx = EnvironVarsNdx + 1
        If PublicPath <> "" Then
            If Right(PublicPath, 1) <> (BackSlash) Then PublicPath &= BackSlash
        Else
            ' SafePath may be "", in which case the public paths below become relative.
            PublicPath = SafePath ' if no public (always Vista and up, ie no Win10)
        End If
        If OsIsVista Then
            LorveTorPublicPath = PublicPath & "Documents\LorveTor\" ' C:\Users\Public\Documents\LorveTor (for running program or qbstk.ini for all users)
            If retB = 7 Then End
            LorveTorPublicDocumentsPath = LorveTorPublicPath
        Else
            LorveTorPublicPath = PublicPath & "Application Data\LorveTor\"
            LorveTorPublicDocumentsPath = LorveTorPublicPath
            A = A ' o/s stuff
        End If
        '# LorveTorSharedPath is paralell to LorveTorExePath (\program files\lorvetor) and AppDataPath (\users\public\documents\lorvetor or above else c:\users\all users\... (win7 above))
        AaaTeXEXEPath = SlashAdd(My.Application.Info.DirectoryPath, BackSlash) ' default when running in trees and testing
        ' In test runs the install-style location under Program Files replaces the folder the
        ' executable was started from.
        If MyTesting OrElse MyComputer Then
            AaaTeXEXEPath = ProgramFiles & "LorveTor" & BackSlash
            AppPath = AaaTeXEXEPath & "TransImporterQO" & BackSlash
        End If
        Q = LorveTorProgramFiles

        SharedPath = AllUsersProfile & "Documents" & BackSlash ' XP path
        If OsIsVista = True Then SharedPath = PublicPath & "Documents" & BackSlash
        LorveTorSharedPath = SharedPath & "LorveTor" & BackSlash ' C:\Users\Public\Documents\LorveTor\ (when running qbstk.ini is in All users LorveTor for all users)

        ProductSharedPath = LorveTorSharedPath & "TransImporterQO" & BackSlash ' signals full install was done, no DL dirs

        AppDataPath = LorveTorPublicPath & "TransImporterQO" & BackSlash

        ProdPath = ProductSharedPath
        A = A ' if no DL dirs, for control
        LorveTorWorkingPath = LorveTorSharedPath
        ProdPath = ProductSharedPath
        MapPath = ProdPath ' control file dirs - parent must be setup by admin
        SQLPath = ProdPath
        CMDPath = ProdPath ' control file dirs - parent must be setup by admin
        XMLPath = ProdPath ' control file dirs - parent must be setup by admin
        DataPath = ProdPath ' control file dirs - parent must be setup by admin
        CTLPath = ProdPath & "CTL" & BackSlash ' ctl file for wf data must be setup by admin
        OauthProfilePath = ProdPath ' for tokens, will be reset if OAUTHPROFILEPATH in sysparms
        ' The LorveTor folder is created first so the product folder below has a parent.
        AppDataLocalPath = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & BackSlash & "LorveTor" & BackSlash
        If My.Computer.FileSystem.DirectoryExists(AppDataLocalPath) = False Then
            MkDir(AppDataLocalPath) ' parent folders may not exist so check once
        End If
        AppDataLocalPath = AppDataLocalPath & "TransImporterQO"
        If My.Computer.FileSystem.DirectoryExists(AppDataLocalPath) = False Then
            MkDir(AppDataLocalPath)
        End If
        AppDataLocalPath = SlashAdd(AppDataLocalPath, BackSlash)

        DebugPath = ProdPath
        LogsPath = DebugPath
        LorveTorProdExePath = LorveTorProductProgramFiles
        LorveTorProdPath = LorveTorSharedPath & "TransImporterQO" & BackSlash ' for qw ini etc
        UserDocumentsPath = UserProfilePath & "\My Documents" & BackSlash
        UserLorveTorPath = UserProfilePath & "My Documents\LorveTor" & BackSlash
        UserProdPath = UserLorveTorPath & "TransImporterQO" & BackSlash
        ' if special routines used for data load, they may be used for others
        ' need a better overall way to do it - just move the original def to qbse, but need ctl file with it
        UserLorveTorAppData = UserAppData & "LorveTor" & BackSlash
        UserLorveTorProdPath = UserLorveTorAppData & "TransImporterQO" & BackSlash

        Q = LorveTorProductProgramFiles & "TransImporterQO.exe.config"
        ' A missing program folder is only logged. Reading the config file below then raises an
        ' error, and the handler resumes at the next statement.
        If My.Computer.FileSystem.DirectoryExists(LorveTorProductProgramFiles) = False Then
            fnDebug("Folder for the program executables not found " & LorveTorProductProgramFiles, 5, False, True, True)
        ElseIf My.Computer.FileSystem.FileExists(Q) = False Then
            ' Execution stops here when the program folder exists but the config file is missing.
            MsgBox("Application config file not found " & Q)
            CloseEnd()
        End If
        U = System.IO.File.ReadAllText(Q)
        If U <> "" Then
            ' Returns the text after "<requestLog" up to the next "<", so Q holds the element's
            ' attributes and not its inner content.
            Q = GetTagData(U, "<requestLog", 1, "<", ">")
            If Q <> "" Then
                T = "requestResponseLoggingDirectory="""
                A = Q.IndexOf(T) ' qb only if > -1
                If A > -1 Then ' starts
                    ' IndexOf is zero-based but Mid is one-based, so the extra 1 makes A the Mid
                    ' position of the first character after the opening quote. For a value C:\x
                    ' right after a match at index 0, A becomes 34, the closing quote sits at
                    ' index 37, and Mid takes 37 - 34 + 1 = 4 characters.
                    A += Len(T) + 1 ' needs to start after every line
                    B = Q.IndexOf("""", A) ' both must be > -1
                    If B > -1 Then '
                        U = Trim(Mid(Q, A, B - A + 1))
                        If U <> "" Then
                            If My.Computer.FileSystem.DirectoryExists(U) Then
                                IPPLogPath = U
                            Else
                                ' The handler is switched off only around MkDir so the failure can
                                ' be reported with a Yes/No choice. It is restored straight after.
                                On Error Resume Next
                                MkDir(U)
                                Ern = Err.Number
                                Erd = Err.Description
                                On Error GoTo DoEnErr
                                If Ern = 0 Then
                                    IPPLogPath = U
                                Else
                                    Msg = "Error trying to create IPP log folder " & vbCrLf & U & " " & Erd & vbCrLf & U
                                    DoErrorsNoReturn(Msg, "WARNING" & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, False, Nothing)
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If ' bizlogic found
        ' Keeps indexes 0 to EnvironVarsNdx, one more than were filled. With the 11 entries
        ' recorded above, the array has 12 slots and the last one is empty.
        ReDim Preserve EnvironVarsAR(EnvironVarsNdx)  ' chop fat file
        SystemCPUID = GetCpuId()
        SystemMBID = GetSystemSerialNumber()
        ' Splitting at the colon keeps only the drive letter, for example "C" from C:\Program
        ' Files (x86)\. A path with no colon passes the whole string, and an empty path passes "".
        sAR = Split(ProgramFiles, ":")
        SystemDiskIDPF = GetDiskSerialNo(sAR(0))
        sAR = Split(ProdPath, ":")
        SystemDiskIDWF = GetDiskSerialNo(sAR(0))
        Return True ' leave opern alone
' Every error shows a message and resumes at the next statement, so the function always reaches
' the single Return True. In test runs it stops and retries the failing statement instead.
DoEnErr:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Do environ err=" & Ern & " hex(" & Hex(Ern) & ") " & Erd & " " & WhereAT
        MsgBox(Msg) ' only on my PC so far
        If MyTesting Then Stop : Resume
        Resume Next
    End Function

    ''' <summary>
    ''' Writes the values gathered by DoEnviron to the debug log, so it only shows real data after
    ''' that call and the serial number lookups.
    ''' </summary>
    Public Function EnvironWrites() As Boolean
        fnDebug("Environ Writes Start", 5, False, True, False)
        fnDebug("Environ: ComputerName=" & ComputerName, 5, True, False, False)
        fnDebug("Environ: RootDrive=" & RootDrive, 5, True, False, False)
        fnDebug("Environ: UserProfilePath=" & UserProfilePath, 5, True, False, False)
        fnDebug("Environ: UserProfilePath=" & UserProfilePath, 5, True, False, False)
        fnDebug("Environ: CommonProgramFiles=" & CommonProgramFiles, 5, True, False, False)
        fnDebug("Environ: ProgramFiles=" & ProgramFiles, 5, True, False, False)
        fnDebug("Environ: LorveTorProductProgramFiles=" & LorveTorProductProgramFiles, 5, True, False, False)
        fnDebug("Environ: LorveTorProductProgramData=" & LorveTorProductProgramData, 5, True, False, False)
        fnDebug("Environ: UserAppData=" & UserAppData, 5, True, False, False)
        fnDebug("Environ: SafePath=" & SafePath, 5, True, False, False)
        fnDebug("Environ: PublicPath=" & PublicPath, 5, True, False, False)
        fnDebug("Environ: LorveTorPublicPath=" & LorveTorPublicPath, 5, True, False, False)
        fnDebug("Environ: LorveTorPublicDocumentsPath=" & LorveTorPublicDocumentsPath, 5, True, False, False)
        fnDebug("Environ: ProductSharedPath=" & ProductSharedPath, 5, True, False, False)
        fnDebug("Environ: LorveTorProdExePath=" & LorveTorProdExePath, 5, True, False, False)
        fnDebug("Environ: LorveTorProdPath=" & LorveTorProdPath, 5, True, False, False)
        fnDebug("Environ: UserLorveTorPath=" & UserLorveTorPath, 5, True, False, False)
        fnDebug("Environ: UserProdPath=" & UserProdPath, 5, True, False, False)
        fnDebug("Environ: UserLorveTorProdPath=" & UserLorveTorProdPath, 5, True, False, False) ' debug dirs not yet set
        fnDebug("Environ: RegistryDateFormat=" & RegistryDateFormat, 5, True, False, False) ' debug dirs not yet set
        fnDebug("Environ: Sets", 5, True, False, False)
        fnDebug("Environ: RegisteredOwner=" & RegisteredOwner, 5, True, False, False)
        fnDebug("Environ: RegisteredOrg=" & RegisteredOrg, 5, True, False, False)
        fnDebug("OSProductName=" & osProductName, 5, True, False, False)
        fnDebug("OSCurrentVersion=" & OSCurrentVersion, 5, True, False, False)
        fnDebug("CPU=" & SystemCPUID & " System=" & SystemMBID & " PFID=" & SystemDiskIDPF & " WFID=" & SystemDiskIDWF, 5, True, False, False)
        On Error Resume Next
        Dim X As Short = 1 ' start after stupid ENS 
        Dim Q As String = ""
        ' Environ with a number returns the nth NAME=value entry and "" past the last one, so
        ' empty results are skipped. An error ends the loop, and 255 is the upper bound.
        Do While X < 256
            Q = Environ(X)
            Ern = Err.Number
            Erd = Err.Description
            If Ern <> 0 Then Exit Do
            If Q <> "" Then fnDebug(Q, 5, True, False, False)
            X += 1
        Loop
        fnDebug("Environ: Writes End", 5, False, False, True)
        Return True
    End Function

    ''' <summary>
    ''' Reads the system parameter file, applies its WF, WFBASE, OAUTHPROFILEPATH, SERVER, NOSERVER
    ''' and DF settings, and then refreshes the disk serials. It returns False only through the
    ''' error path.
    ''' </summary>
    Public Function OSServerChecks(Optional ByRef pOutReason As String = "") As Boolean
        Dim SP As Short
        Dim CK As Scripting.TextStream = Nothing
        Dim SystemParms As String = ""
        Dim Q As String = ""

        On Error GoTo OSSCErr
        WhereAT = "OSSC, Enter "
        If osProductName = "" Then
            osProductName = regQuery_A_Key(HKEY_LOCAL_MACHINE, "Software\Microsoft\Windows NT\CurrentVersion\", "ProductName", True, Nothing)
        End If
        ' The copy in the program folder wins. The one in ProdPath is read only when no
        ' program-folder copy exists.
        SystemParms = LorveTorProdExePath & "TransImporterQO.SYS" ' in the program files dirctory
        If My.Computer.FileSystem.FileExists(SystemParms) Then
            CK = SysFileObj.GetFile(SystemParms).OpenAsTextStream(IOMode.ForReading, Tristate.TristateFalse)
            Q = CK.ReadAll()
            CK.Close()
        Else
            SystemParms = ProdPath & "TransImporterQO.SYS"
            If My.Computer.FileSystem.FileExists(SystemParms) Then
                CK = SysFileObj.GetFile(SystemParms).OpenAsTextStream(IOMode.ForReading, Tristate.TristateFalse)
                Q = CK.ReadAll()
                CK.Close()
            End If
        End If
        ' CK is set only when a file was actually read, so no file means none of the settings
        ' change.
        If CK IsNot Nothing Then
            CK = Nothing
            WhereAT = "OSSC, not ts nothing "
            ' Only these three spellings of the user name token are replaced.
            Q = Replace(Replace(Replace(Q, "%username%", SystemUserName), "%USERNAME%", SystemUserName), "%UserName%", SystemUserName)
            ' Lines are split on CR LF only, so a file with bare LF endings is read as one line.
            SystemParmsAR = Split(Q, vbCrLf)
            Q = Replace(Replace(Replace(Q, vbCrLf, ""), vbCr, ""), vbLf, "") ' in case a text file 
            ' Captured before any line of the file can change ProdPath, so DF=[WF] always points
            ' at the working folder in effect before this file was applied.
            Dim OvrUsePath As String = ProdPath ' for future reference
            For SP = 0 To UBound(SystemParmsAR)
                WhereAT = "OSSC, SysPtr=" & SP
                If SystemParmsAR(SP) <> "" Then
                    Q = SystemParmsAR(SP)
                    ' Only the text between the first and second "=" is used as the value, so
                    ' WF=D:\a=b yields D:\a.
                    sAR = Split(Q, "=")
                    sarCnt = UBound(sAR)
                    WhereAT = "OSSC, SysPtr=" & SP & " Sar cnt=" & sarCnt & " " & Q
                    If sarCnt > 0 Then
                        ' Keys are compared without regard to case, and so is the [USER] value.
                        If UCase(sAR(0)) = "WF" Then
                            ' [USER] only switches to server mode and leaves ProdPath as it was.
                            If UCase(sAR(1)) = "[USER]" Then ' means can no be server but WSC not set, do not act like a server
                                SystemIsServerBol = True
                            Else
                                ' The folder is not required to exist. Its existence is checked
                                ' but has no effect.
                                ProdPath = SlashAdd(sAR(1), BackSlash) ' note this was set in securityincludem and used instead LorveTorProdPath in ImportQBOM
                                WFParmThere = True
                                'folder must be created by admin
                                If My.Computer.FileSystem.DirectoryExists(sAR(1)) Then
                                    SP = SP
                                End If
                            End If
                        ElseIf UCase(sAR(0)) = "OAUTHPROFILEPATH" Then  ' use to load data from a qb or other company
                            ' A missing folder keeps the previous OauthProfilePath and only
                            ' reports the reason to the caller.
                            If My.Computer.FileSystem.DirectoryExists(sAR(1)) = False Then
                                pOutReason = "OAUTHPROFILEPATH not found " & sAR(1)
                            Else
                                OauthProfilePath = SlashAdd(sAR(1), BackSlash) ' note this was set in securityincludem and used instead LorveTorProdPath in ImportQBOM
                            End If
                        ElseIf UCase(sAR(0)) = "WFBASE" Then
                            If UCase(sAR(1)) = "[USER]" Then ' means can no be server but WSC not set, do not act like a server
                                SystemIsServerBol = True
                            Else
                                If My.Computer.FileSystem.DirectoryExists(sAR(1)) Then
                                    fnDebug("New Working exists=" & sAR(1), 5, False, True, True)
                                Else
                                    fnDebug("New Working folder does not exist=" & sAR(1), 5, False, True, True) ' but is is found
                                End If
                                ' Example: WFBASE=D:\Work gives UserLorveTorPath D:\Work\LorveTor\
                                ' and ProdPath D:\Work\LorveTor\TransImporterQO\. The folder is
                                ' used even when it does not exist yet.
                                UserLorveTorPath = SlashAdd(sAR(1), BackSlash) & "LorveTor" & BackSlash
                                LorveTorFolder = UserLorveTorPath
                                LorveTorSharedPath = LorveTorFolder
                                ProductSharedPath = LorveTorFolder & "TransImporterQO" & BackSlash ' used all over to test for initial setup by admin
                                LorveTorProdPath = UserLorveTorPath
                                ProdPath = LorveTorFolder & "TransImporterQO" & BackSlash
                                WFBaseParmThere = True
                            End If
                        ElseIf UCase(sAR(0)) = "SERVER" Then ' need user in case change done in OSscptm
                            ' Clearing ProdPath here lets the server block below refill it from
                            ' UserProdPath unless WF or WFBASE set it.
                            SystemIsServerBol = True
                            ProdPath = "" ' make end user fail
                            DebugPath = ""
                        ElseIf UCase(sAR(0)) = "NOSERVER" Then ' need user in case change done in OSscptm
                            ' NOSERVER skips every later line of the file and the server block
                            ' below, going straight to the disk serial refresh. Its position in
                            ' the file therefore decides which settings take effect.
                            GoTo OSSCEnd
                        ElseIf UCase(sAR(0)) = "DF" Then ' for running 99a from a network sited server
                            If UCase(sAR(1)) = "[WF]" Then
                                If My.Computer.FileSystem.DirectoryExists(OvrUsePath) Then ' for running 99a,,,N from a network sited server
                                    DebugPath = OvrUsePath
                                Else
                                    MsgBox("New Debug folder does not exist=" & sAR(1) & " " & OvrUsePath)
                                End If
                            Else
                                If My.Computer.FileSystem.DirectoryExists(sAR(1)) = False Then
                                    MsgBox("New Debug folder does not exist=" & sAR(1))
                                Else
                                    DebugPath = SlashAdd(sAR(1), BackSlash)
                                End If
                            End If
                        Else
                            SP = SP
                        End If
                    Else ' these are not parent parms
                        If UCase(sAR(0)) = "SERVER" Then ' need user in case change done in OSscptm
                            SystemIsServerBol = True
                        ElseIf UCase(sAR(0)) = "NOSERVER" Then ' need user in case change done in OSscptm
                            GoTo OSSCEnd
                        End If
                    End If
                End If
            Next
        End If
        ' other parms are checked in aasec ctl
        ' "Program Files". But there is a "Program Files" (no X86) for some programs like Adobe
        ' on 64 bit os.  the "other folder" is C:\Program Files (x86) NOT C:\Program Files(x86).
        ' x86 doesn't compile for 64 bit. So maybe can use "Program Files&"(x86), but 32 bit
        ' program files FOR (x86) program will always be named "Program Files" instead of "Program Files (x86)"
        ' can run a 32 bit object on a 64 bit o/s.
        WhereAT = "OSSC, Next Step "
        ' Runs only in server mode and rebuilds the shared and product paths from the per-user
        ' location. Which branch applies depends on whether WF, WFBASE or neither was given.
        If SystemIsServerBol Then ' False for Server check, but True for no server entry, been checked in security
            If WFParmThere = False AndAlso WFBaseParmThere = False Then ' run direct from network, user has no profile
                UserLorveTorPath = SlashAdd(UserLorveTorPath, BackSlash)
                LorveTorFolder = UserLorveTorPath ' maybe t is  \documents and settings\all users\application data 
                LorveTorSharedPath = UserLorveTorPath ' probably is an issue if have 2 sharedpaths, but uin case run for calcn Acc as a DLL
                ProductSharedPath = LorveTorSharedPath & "TransImporterQO" & BackSlash ' used all over to test for initial setup by admin
                ProdPath = SlashAdd(UserProdPath, BackSlash)
            ElseIf WFParmThere = True AndAlso WFBaseParmThere = False Then
                'track business logic
                UserLorveTorPath = SlashAdd(UserLorveTorPath, BackSlash)
                LorveTorFolder = UserLorveTorPath ' maybe t is  \documents and settings\all users\application data 
                LorveTorSharedPath = UserLorveTorPath ' probably is an issue if have 2 sharedpaths, but uin case run for calcn Acc as a DLL
                ProductSharedPath = LorveTorSharedPath & "TransImporterQO" & BackSlash ' used all over to test for initial setup by admin
                If ProdPath = "" Then ProdPath = SlashAdd(UserProdPath, BackSlash) ' for case not set in WSC
            ElseIf WFBaseParmThere = True AndAlso WFParmThere = False Then
                'track business logic
                UserLorveTorPath = SlashAdd(UserLorveTorPath, BackSlash)
                LorveTorFolder = UserLorveTorPath ' maybe t is  \documents and settings\all users\application data 
                LorveTorSharedPath = UserLorveTorPath ' probably is an issue if have 2 sharedpaths, but uin case run for calcn Acc as a DLL
                ProductSharedPath = LorveTorSharedPath & "TransImporterQO" & BackSlash ' used all over to test for initial setup by admin
                If ProdPath = "" Then ProdPath = SlashAdd(UserProdPath, BackSlash) ' for case not set in WSC
            Else
                ' Having both WF and WFBASE is treated as invalid. Answering No ends the process.
                Retb = MsgBox("OSC, invalid WF. Continue?", vbYesNo)
                If Retb <> vbYes Then End
            End If
            ' In server mode the product path and the path for saved control files follow the
            ' final ProdPath.
            LorveTorProdPath = ProdPath
            AntiPirFilePath = ProdPath ' use data path to save ctl files
        End If
        WhereAT = "OSSC, end "
OSSCEnd:
        ' Serials are read again because ProdPath may have changed above. The program-files serial
        ' here comes from LorveTorProgramFiles.
        sAR = Split(LorveTorProgramFiles, ":")
        SystemDiskIDPF = GetDiskSerialNo(sAR(0))
        sAR = Split(ProdPath, ":")
        SystemDiskIDWF = GetDiskSerialNo(sAR(0))

        fnDebug("OS Server Checks Exit  CPU=" & SystemCPUID & " System=" & SystemMBID & " PFID=" & SystemDiskIDPF & " WFID=" & SystemDiskIDWF, 5, False, True, True)
        WhereAT = "OSSC, exit True "
        OSServerChecks = True
OSSCx:
        Exit Function
OSSCErr:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "OS Server Checks  Err=" & Ern & " " & Erd
        ' In test runs execution stops and retries the failing statement.
        If MyTesting Then Stop : Resume ' failure, die
        If CK IsNot Nothing Then CK.Close() : CK = Nothing
        pOutReason = Msg
        Retb = MsgBox(Msg & " " & TheFFN & " " & WhereAT & vbCrLf & vbCrLf & "Yes to continue, No to terminate", vbYesNo)
        If Retb = vbNo Then End
        ' OSServerChecks is never assigned on this path, so the function returns False.
        Resume OSSCx
    End Function

    ' ###############################################################
    ' getCPUID
    '
    ' This method gets a physical unique serial number 
    ' from the CPU.
    '
    ' * NOTE: Windows XP SP3 or above only!
    ' ###############################################################
    Private Function GetCpuId() As String
        Dim strResult As String = Nothing
        Dim strMachineName As String = "."

        ' Joins the ProcessorId of every processor with ", ". Two processors A1 and B2 give ", A1,
        ' B2", and the first two characters are then dropped to leave "A1, B2".
        Try
            Dim query As Object = GetObject("winmgmts:{impersonationLevel=impersonate}!\\" + strMachineName + "\root\cimv2").ExecQuery("Select * from Win32_Processor")

            Dim cpuSerialNumber As String = ""
            ' in the case of multiproc systems there will be several records...
            For Each queryObject As Object In query
                cpuSerialNumber &= ", " & queryObject.ProcessorId
            Next

            If cpuSerialNumber.Length > 0 Then
                cpuSerialNumber = cpuSerialNumber.Substring(2)
            End If

            strResult = cpuSerialNumber
        Catch ex As Exception
            fnDebug("Get CPU ID Err=" & ex.Message, 5, False, True, True)
        End Try

        ' Nothing when the WMI query fails, "" when it returns no processors.
        Return strResult
    End Function

    '#####################################################################################################################
    'WMI - Retrieve information from the WMI version 2, class Win32_BaseBoard.   http://windowssdk.msdn.microsoft.com/en-us/library/aa394072.aspx
    '
    'parameters: None
    'returns: The motherboard's serial number
    '#####################################################################################################################
    Private Function GetSystemSerialNumber() As String
        Dim strResult As String = Nothing

        Try

            Dim objectX As Object = GetObject("WinMgmts:")
            Dim res As Object
            Dim baseObject As Object

            Dim result As String = ""
            ' Same joining rule as GetCpuId: one serial per baseboard, separated by ", ".
            res = objectX.InstancesOf("Win32_BaseBoard")
            For Each baseObject In res
                result &= ", " & baseObject.SerialNumber
            Next
            If result.Length > 0 Then
                result = result.Substring(2)
            End If
            strResult = result
        Catch ex As Exception
            fnDebug("Get System Serial Number Err=" & ex.Message, 5, False, True, True)
        End Try

        ' Nothing when the WMI call fails.
        Return strResult
    End Function

    Public Function GetDiskClass(Optional ByVal pDrive As String = "C") As String
        Dim DevCol As New Collection()
        Dim dI As Object
        Try
            Dim searcher As ManagementObjectSearcher = New ManagementObjectSearcher("SELECT * FROM Win32_DiskDrive")
            For Each queryObj As ManagementObject In searcher.Get()
                dI.Model = queryObj("Model").ToString
                dI.Type = queryObj("InterfaceType").ToString
                'Returns the model of the drive, and the drive's interface type (IDE/SCSI/USB/1394/ETC).  
                DevCol.Add(dI)
            Next
        Catch Erd2 As Exception
            Dim ErMsg As String
            If Erd2.InnerException IsNot Nothing Then
                ErMsg = Erd2.InnerException.Message
            End If
            fnDebug("Get Disk Class Err=" & Erd2.Message & " " & ErMsg, 5, False, True, True)
        End Try
    End Function

    Public Function GetDiskSerialNo(Optional ByVal pDrive As String = "C") As String
        Dim P As Integer = 0
        Dim R As String = ""
        Dim Q As String = ""
        On Error GoTo crushNdie
        '#####################################################################################################################
        'WMI - Retrieve information from the WMI version 2, class Win32_Disk.  
        'http://windowssdk.msdn.microsoft.com/en-us/library/aa394139.aspx 
        'returns: Returns the serial number of the drive.  
        '# https://msdn.microsoft.com/en-us/library/windows/desktop/aa394515(v=vs.85).aspx
        '-- V not all classes are available on previous platforms.
        'http://windowssdk.msdn.microsoft.com/en-us/library/aa394173(VS.80).aspx
        'Class Name: Win32_DiskDrive
        ' Class Name: Win32_LogicalDisk.  Win32_SoftwareElement has a property named :Property Name: CodeSet
        '#####################################################################################################################

        If pDrive <> "" Then ' 99z passed blank drive for IPP data
            ' pDrive is a bare letter. The colon is added here, so "C" queries device C:.
            Dim x As New System.Management.ManagementObject("win32_logicaldisk.deviceid=""" & pDrive & ":""")
            x.Get()
            P = P
            R = x("VolumeSerialNumber").ToString
            P = P
        End If
        Return R
crushNdie:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Get Disk Serial No err=" & Ern & " " & Erd
        If MyTesting Then Stop
        Return ""
    End Function

    ''' <summary>
    ''' Returns the text that starts just after pFnd and ends before the next pEndDlm, falling back
    ''' to the next pEndTagDLM. Searching starts at the one-based pStartLng. When pFnd is not found
    ''' it returns "" and leaves the output pointers unchanged.
    ''' </summary>
    Public Function GetTagData(pS As String, pFnd As String,
                               Optional ByVal pStartLng As Integer = 1,
                               Optional pEndDlm As String = "<",
                               Optional pEndTagDLM As String = ">",
                               Optional ByRef pOutTagPtrLng As Integer = 0,
                               Optional ByRef pOutEndPtrLng As Integer = 0,
                               Optional ByRef pOutEndTagPtrLng As Integer = 0,
                               Optional pFndAttribNotUsed As String = "",
                               Optional pOrderIDAttrKW As String = "",
                               Optional ByVal pSkipAttrbs As Boolean = False,
                               Optional ByVal pDQ As String = """",
                               Optional ByRef pOutFndPtr As Integer = 0) As String '

        Dim O As Integer '  At ptr
        Dim L As Integer '  lt ptr
        Dim P As Integer '  t ptr
        Dim V As String = ""        ' value read
        Dim Q As String = ""
        Dim EndTagStr As String = pEndTagDLM

        ' replaced _<TransactionLineExpense>_
        ' with _<TransactionLineExpense IsBillable="true">_ 
        ' need to read with LineFields alias 

        O = InStr(pStartLng, pS, pFnd)   ' reset if not using array transControl
        If O > 0 Then
            pOutFndPtr = O ' returns
            O = O + Len(pFnd)
            If Right(pS, Len(EndTagStr)) <> EndTagStr Then ' is it the las entry in the xml
                L = InStr(O, pS, EndTagStr)
            End If
            Q = pEndDlm
            ' Example: in <a x="1">v</a> with pFnd "<a", the result is  x="1">v by default and
            ' just v when attributes are skipped.
            If pSkipAttrbs Then O = InStr(O, pS, ">") + 1
            ' Returns only the quoted value of the named attribute. For <r id="7"> with keyword
            ' id, the search starts on the space before id, lands after the opening quote at
            ' position 8, and returns 7.
            If pOrderIDAttrKW <> "" Then ' called from localtest only
                P = InStr(O, pS, ">") ' end of this record, if no MINUS sign then
                L = 1
                O = O - 1 ' look for a space before the pOrderIDAttrKW
                L = InStr(O, pS, Space(1) & pOrderIDAttrKW & "=" & pDQ)
                If L > 0 Then
                    L = InStr(L, pS, pDQ) + 1
                    EndTagStr = pDQ
                    O = L
                Else
                    O = O
                End If
                Q = pDQ ' then do not skip any attrbs, get the value
            End If
            L = InStr(O, pS, pEndTagDLM)
            P = InStr(O, pS, Q)
            If P = 0 Then P = L
            If P > 0 Then
                V = Mid(pS, O, P - O)
                pOutTagPtrLng = O
                pOutEndPtrLng = P ' the / or > 
                ' Positions are one-based within pS. pOutEndTagPtrLng points just past the closing
                ' delimiter that was used.
                pOutEndTagPtrLng = P + Len(EndTagStr)  ' end hdr found and end tag found
            End If
        End If
        Return V
    End Function

    ''' <summary>
    ''' Writes the browser emulation level for this executable under HKEY_LOCAL_MACHINE. This needs
    ''' write access to that hive and is skipped unless the old web control method is selected in
    ''' the settings form.
    ''' </summary>
    Public Sub SetIE8KeyforWebBrowserControl(Optional appName As String = "", Optional pMSIEVer As String = "11000", Optional ByRef pOutReason As String = "")
        ' https://support.microsoft.com/en-us/kb/2841940
        'The -BROWSER-EMULATION-values of the FEATURE_ registry key are actually version values and look like this:
        '- 11000 (Windows Internet Explorer 11. Web Pages are displayed in IE11 Standards mode, regardless of the !DOCTYPE directive. ) IEMode is the default setting for IE11. When the Web application is running on Windows 8.1, WebPages are displayed in IE11 Standards mode.
        '- 10001 (Internet Explorer 10. Web pages are displayed in IE10 Quirks mode. )
        ' - 10000 (Internet Explorer 10. Web Pages are displayed in IE10 Standards mode, regardless of the !DOCTYPE directive.)
        ' - 9999 (Web pages are displayed in IE9 Standards mode, regardless of the !DOCTYPE directive. )
        ' - 9000 (Web pages are displayed in IE9 mode. )
        ' - 8888 (Web Pages are displayed in IE8 Standards mode, regardless of the !DOCTYPE directive. 888 mode uses the highest IE8-version of the rendering engine and puts the page into Standards mode. )
        ' - 8000 (Web pages are displayed in IE8 mode.  8000 mode uses the most recent IE8-version of the rendering engine, but mode is determined by the !DOCTYPE directive, which of course also determines the compatibility mode. This is the default mode used by the WebBrowser Control when the FEATURE_BROWSER_EMULATION key is absent. )
        ' - 7000 (Web pages are displayed in IE7 Standards mode, regardless of the !DOCTYPE directive. 7000 mode uses the IE7 rendering engine and puts the page into Standards mode. )
        'Let appName be your application's name (ex:   theApp.exe)
        Dim sVersion As String = ""
        ' The value is stored as a DWORD of Val(pMSIEVer). Read back, it converts to the same
        ' decimal string, for example "11000", so the string comparisons below work.
        Dim sNewValue As String = pMSIEVer
        pOutReason = ""
        fnDebug("Set IE Key for Web Browser Control Entered App=" & appName & " Ver=" & pMSIEVer, 5, False, True, True)
        If FormSettingsBase.chkUseOldWebControlMethod.Checked = False Then
            pOutReason = "Not using uld method"
            Exit Sub
        End If
        If appName = "" Then
            ' ProcessName has no extension, and the registry value name must be the full
            ' executable file name.
            appName = System.Diagnostics.Process.GetCurrentProcess.ProcessName & ".exe"
            fnDebug("Set IE Key for Web Browser Control New Name=" & appName & " Ver=" & pMSIEVer, 5, False, True, True)
        End If

        Dim regSubKey As Microsoft.Win32.RegistryKey = Nothing
        Try
            ' On 64-bit Windows the Wow6432Node key holds the settings that 32-bit processes read.
            If Environment.Is64BitOperatingSystem Then
                fnDebug("Set IE Key for Web Browser Control 64 bit ", 5, False, True, True)
                V = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_BROWSER_EMULATION", appName, "")
                If V IsNot Nothing Then
                    sVersion = V.ToString
                End If
                fnDebug("Set IE Key for Web Browser key=" & sVersion, 5, False, True, True)
                ' When the value already matches, the method returns before opening the key for
                ' writing.
                If sVersion = sNewValue Then
                    fnDebug("Set IE Key for Web Browser Control Application key already set (1) to " & sVersion, 5, False, True, True)
                    Exit Sub
                End If
                regSubKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\Microsoft\Internet Explorer\MAIN\FeatureControl\FEATURE_BROWSER_EMULATION", True)
            Else  'a 32-bit environments
                fnDebug("Set IE Key for Web Browser Control 32 bit ", 5, False, True, True)
                regSubKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_BROWSER_EMULATION", True)
            End If
            fnDebug("Set IE Key for Web Browser Control Key Openned " & Convert.ToString(regSubKey), 5, False, True, True)

            If regSubKey Is Nothing Then
                fnDebug("Set IE Key for Web Browser Control Application Settings Failed - Address Not found", 5, False, True, True)
                Exit Sub
            End If
            sVersion = Convert.ToString(regSubKey.GetValue(appName))
            If sVersion = sNewValue Then
                fnDebug("Set IE Key for Web Browser Control Application key already set ", 5, False, True, True)
                regSubKey.Close()
                Exit Sub
            End If
            fnDebug("Set IE Key for Web Browser Control Continue to change/add key ", 5, False, True, True)
            If String.IsNullOrEmpty(sVersion) Then
                fnDebug("Set IE Key for Web Browser Control Application key being set ", 5, False, True, True)
                ' "WRITE TO FIX REGISTRY PROBELMS  Set VERSION number
                regSubKey.SetValue(appName, CInt(Val(pMSIEVer)), RegistryValueKind.DWord)
            Else
                If sVersion <> sNewValue Then
                    fnDebug("Set IE Key for Web Browser Control Application key being set since not the same " & sVersion & "<>" & sNewValue, 5, False, True, True)
                    ' WRITE TO FIX REGISTRY PROBLEMS  "Set VERSION number
                    regSubKey.SetValue(appName, CInt(Val(pMSIEVer)), RegistryValueKind.DWord)
                End If
            End If
            sVersion = Convert.ToString(regSubKey.GetValue(appName))
            If sVersion = sNewValue Then
                fnDebug("Set IE Key for Web Browser Control Application Settings Applied Successfully", 5, False, True, True)
            ElseIf sVersion = "" Then
                fnDebug("Set IE Key for Web Browser Control Application Settings Failed, Ref: " & sVersion, 5, False, True, True)
                MsgBox("QuickBooks Registry Fix Set IE Key for Web Browser Control Application Settings Failed, Ref: " & sVersion)
            Else
                fnDebug("Set IE Key for Web Browser Control Application key being set 2 ", 5, False, True, True)
                regSubKey.SetValue(appName, CInt(Val(pMSIEVer)), RegistryValueKind.DWord)
            End If
            fnDebug("Set IE Key for Web Browser Control Application Continuing as Admin ", 5, False, True, True)
            ' Reads the value back to confirm the write took effect.
            sVersion = Convert.ToString(regSubKey.GetValue(appName))
            If sVersion = sNewValue Then
                fnDebug("Set IE Key for Web Browser Control Application Settings Applied Successfully", 5, False, True, True)
            Else
                fnDebug("Set IE Key for Web Browser Control Application Settings Failed, Ref: " & sVersion, 5, False, True, True)
                MsgBox("Set IE Key for Web Browser Control Application Settings Failed, Ref: " & sVersion)
            End If
        Catch ex1 As Exception
            fnDebug("Set IE Key for Web Browser Control Application Settings Failed " & ex1.Message, 5, False, True, True)
            ' Only a refusal whose message contains "not allowed" offers the separate admin
            ' download. Other failures are only logged.
            If ex1.Message.Contains("not allowed") Then
                Retb = MsgBox("Set IE Key for Web Browser Control Application Settings Failed  " & ex1.Message & vbCrLf & vbCrLf &
                   "There is a workaround for this.  You must download a 'fix' program then login as the Windows Administrator to run it. " & vbCrLf & vbCrLf &
                   "at www.LorveTor.com/Downloads/QBORegistryFixAdmin.exe" & vbCrLf & vbCrLf & "Yes to download it", vbYesNo)
                If Retb = vbYes Then
                    ' Opens the download with the default handler for the address, using the
                    ' program folder as the working folder.
                    Retb = ShellExecute(0, vbNullString, "http://www.LorveTor.com/Downloads/QBORegistryFixAdmin.exe", vbNullString, AaaTeXEXEPath, 1)
                    MsgBox("You still must run it by logging into Windows as the Administrator")
                End If
            End If
        Finally
            ' Closes the key on every path, including the early exits above.
            If regSubKey IsNot Nothing Then
                regSubKey.Close()
            End If
        End Try
    End Sub



    ''' <summary>
    ''' The path written with this machine's separator. Mono's FileSystemWatcher watches no path written with
    ''' backslashes, and Mono sets a started program's folder only from a path written with /.
    ''' </summary>
    Public Function MachinePath(ByVal pPath As String) As String
        Return Replace(pPath, BackSlash, IO.Path.DirectorySeparatorChar)
    End Function

    ''' <summary>
    ''' Hides the form; a form shown as a dialog is ended (Cancel) instead, as Mono re-enables the other forms
    ''' only when a dialog closes.
    ''' </summary>
    Public Sub HideDialog(ByVal pForm As System.Windows.Forms.Form)
        If pForm.Modal Then pForm.DialogResult = System.Windows.Forms.DialogResult.Cancel Else pForm.Hide()
    End Sub

End Module
