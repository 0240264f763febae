' Holds the program-wide shared state: the constants for punctuation, prompts, severity levels,
' count slots, edition levels and number formats, and the public fields that forms, the ini
' settings and command-line handling read and write. Every field is a module member, so it exists
' once for the whole program and any routine can change it. Values are set by outside routines, so
' their order of assignment matters more than anything declared here. A few functions near the end
' rebuild familiar Windows API calls (ShellExecute, Sleep, SetFileAttributes, GetFileAttributes)
' on .NET calls, and they keep the Windows-style integer returns that callers test.
Option Explicit On
Imports System.IO
Imports Microsoft.VisualBasic.FileIO.FileSystem

Partial Module CommonM

    Public iNop As Integer
    Private fnDebug_DeBugOpen As Boolean
    Private fnDebug_StopDebugging As Boolean
    Private fnDebug_TimeStopped As Date
    Private fnDebug_LastTime As Double
    Private SaveSettingsinHere As Boolean
    ''' <summary>
    ''' Text put between a message and its cause, so a caller can build "…, Reason=cause" by plain
    ''' concatenation.
    ''' </summary>
    Public Const ReasonCon As String = ", Reason="
    Private CantWriteLO As List(Of String)
    Private CantWriteNdx As Short
    Public Const encodeStrBad As String = "ï»¿"
    Public Const LorveTorDownloadHTTP As String = "http://www.software-vendor.example/Downloads/"
    Public Const LorveTorSupportHTTP As String = "http://www.software-vendor.example/Support.htm"
    Public ProductEndDate As Date
    Public ProductUpdateEndDate As Date
    Public ProductEndGraceDateEnd As Date
    Public TheDebugFN As String
    Public TheDebugFFN As String
    Public NotUsingQB As Boolean
    Public Const TMChar As String = "™"
    Public Const TMRepChar As String = " "
    ''' <summary>
    ''' VB string literals have no backslash escapes, so these hold the literal backslash and letter
    ''' rather than control characters. Real line breaks and tabs come from NL, t and Ts2 to Ts5
    ''' below.
    ''' </summary>
    Public Const WebNL As String = "\n\"
    Public Const NLc As String = "\n"
    Public Const LFc As String = "\l"
    Public Const CRc As String = "\r"
    Public Const Tc As String = "\t"
    Public Const Tabc As String = "\t"
    ''' <summary>
    ''' Groups thousands and keeps at least one digit: 1234567 gives "1,234,567" and 0 gives "0".
    ''' </summary>
    Public Const FormatLarge As String = "#,###,##0"
    ''' <summary>
    ''' All four of these hold the same single backslash character, so any of them yields identical
    ''' text.
    ''' </summary>
    Public Const ToolTipSep As String = "\"
    Public Const SlashBack As String = "\"
    Public Const BackSlash As String = "\"
    Public Const Slash As String = "\"
    Public Const BrackSQOp As String = "["
    Public Const BrackSQCL As String = "]"
    Public Const BrackCurlyOp As String = "{"
    Public Const BrackCurlyCl As String = "}"
    Public Const ParenOp As String = "("
    Public Const ParenCl As String = ")"
    Public Const Pipe As String = "|"
    Public Const Colon As String = ":"
    Public Const SemiColon As String = ";"
    Public Const DOT As String = "."
    Public Const Comma As String = ","
    Public Const Tilde As String = "~"
    Public Const ExclamationPt As String = "!"
    Public Const Dash As String = "-"
    Public Const Hyphen As String = "-"
    Public Const rBracket As String = "{"
    Public Const lBracket As String = "}"
    Public IniAR() As String
    Public CtlInternalCollection As Collection
    Public CtlFormNamesAR() As String
    Public CtlFormsNdx As Short
    Public CtlCollectionAR() As Collection
    Public FormsAR() As Form
    Public FormsNdxAR() As Short
    Public ReDoIniSwt As Boolean
    Public Const PHParSimpleCon As String = "PHPARSIMPLE"
    Public Const PHParComplexCon As String = "PHPARCOMPLEX"
    Public Const ParseCon As String = "P("
    Public Const ParseSimpleCon As String = "Parse"
    Public Const ParseMultiCon As String = "ParseMulti"
    Public Const ParseWdCon As String = "ParseWd"
    Public Const ParseB4ValsCon As String = "ParseB4Vals"
    Public DateTimeLastExecuted As Date
    Public DateTimeOfIniSave As Date
    Public QBErrorAR() As String
    Public QBMsg As String
    Public iLvl As Short
    Public XMLAR() As String
    Public Const iniVerCon As String = ";Ver="
    Public IniVerNo As String
    Public INIVer As String
    Public ThisVer As String
    Public ThisVerNo As String
    ''' <summary>
    ''' Index values 0 to 7 for the kinds of import result. Each value is distinct, so one can pick
    ''' one slot in a per-kind array.
    ''' </summary>
    Public Const ImpResTrnsEn As Short = 0
    Public Const ImpResCustEn As Short = 1
    Public Const ImpResItemEn As Short = 2
    Public Const ImpResOtherEn As Short = 3
    Public Const ImpResVendorEn As Short = 4
    Public Const ImpResOtherNameEn As Short = 5
    Public Const ImpResEmployeeEn As Short = 6
    Public Const ImpResAccntEn As Short = 7
    Public SamplePath As String
    Public PPWasJustCreated As Boolean
    Public iniFFnInPgmfiles As String
    Public bIniInUserAppData As Boolean
    Public bProdPathInUserAppData As Boolean
    Public FileObj As Scripting.File
    Public AppVerFormat4 As String
    Public AppVerNewAvail As String
    Public ZeroDate As Date
    Public Const CommandImport As String = "Import="
    Public Const CommonMonitor As String = "Monitor"
    Public Const CommonFolder As String = "Folder"
    Public Const CommandFTPImport As String = "FTPIMPORT"
    Public CloseDownWhenDoneIfNoErrorsBol As Boolean
    Public CloseDownWhenDoneBol As Boolean
    Public CloseDownWhenDoneIfNoErrWarnsBol As Boolean
    Public ArgAR() As String
    Public ArgCnt As Short
    Public Const US As String = "US"
    Public Const CA As String = "CA"
    Public Const UK As String = "UK"
    Public Const NZ As String = "NZ"
    Public Const AU As String = "AU"
    Public Const SN As String = "SN"
    Public Const cboAllInd As String = "/all/"
    Public iniDefaultNamesAR() As String
    Public iniDefaultFormAR() As String
    Public iniDefaultValAR() As String
    Public IniIgnoreKWAR() As String
    Public IniIgnoreKWFormAR() As String
    Public IniRepKWAR() As String
    Public IniRepKWFormAR() As String
    Public IniIgnoreKWValAR() As String
    Public IniRepValAR() As String
    Public IniFndValAR() As String
    Public bClipBoardDisabled As Boolean
    Public NoDateCon As Date
    Public ProfileName As String
    Public D4 As Double
    Public D2 As Double
    Public D As Double
    Public D1 As Double
    Public D3 As Double
    Public D5 As Double
    Public MyCommand As String
    Public SilentMode As Boolean
    Public SilentModeEndOnError As Boolean
    Public TheErrFn As String
    Public TheErrFFN As String
    Public ErrorB4LogOpen As Boolean
    ''' <summary>
    ''' Fixed VB file numbers for FileOpen. They must differ from each other and from IniFileNo
    ''' (118), because opening a number that is already open raises a runtime error.
    ''' </summary>
    Public Const TheErrFileNumber As Short = 122
    Public Const TheDebugFileNumber As Short = 111
    Public ChksARs() As CheckBox
    Public optsARs() As Boolean
    Public DoingForIntuitBol As Boolean
    ''' <summary>
    ''' Typed scratch slots for controls and forms. Being module fields, each is overwritten by
    ''' whichever routine assigns it last, so a value must not be relied on across calls to other
    ''' routines.
    ''' </summary>
    Public CLST As CheckedListBox
    Public CBO As ComboBox
    Public CHK As CheckBox
    Public FRM As Form
    Public txt As TextBox
    Public lblCtl As Label
    Public CTL As Control
    Public FIL As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
    Public LST As ListBox
    Public OPT As RadioButton
    Public FRA As GroupBox
    Public CMD As Button
    Public MNU As ToolStripMenuItem
    Public TabPage As System.Windows.Forms.TabPage
    ''' <summary>
    ''' A doubled quote inside a VB literal is one quote character, so DQ is one double quote and
    ''' DDQ is two.
    ''' </summary>
    Public Const DQ As String = """"
    Public Const DDQ As String = """"""
    Public Const SQ As String = "'"
    Public L4 As Integer
    Public L2 As Integer
    Public L As Integer
    Public L1 As Integer
    Public L3 As Integer
    Public L5 As Integer
    Public DateTimeStrThisRun As String
    Public iFnoRedo As Short
    Public RedoFN As String
    Public RedoFFN As String
    Public AddrAR() As String
    Public iAD As Short
    Public Const SW_SHOWNORMAL As Short = 1
    Public bGoodAll As Boolean
    Public bGood As Boolean
    Public gblS As String
    Public FExt As String
    Public sAR() As String
    Public sAR2() As String
    Public sAR3() As String
    Public sarCnt As Short
    Public sar2Cnt As Short
    Public sar3Cnt As Short
    Public s2AR(,) As String
    Public Const NIL As String = ""
    Public Const Sp As String = " "
    Public Const SP2 As String = "  "
    Public Const SP3 As String = "   "
    Public Const SP4 As String = "    "
    Public Const SP5 As String = "     "
    ''' <summary>
    ''' NL is the two-character carriage return and line feed pair. The Ts constants are runs of two
    ''' to five tab characters.
    ''' </summary>
    Public Const NL As String = vbCrLf
    Public CountriesAR() As String
    Public CountryAbrAR() As String
    Public CountryNdx As Short
    Public ThisCountryNdx As Short
    Public B4 As Boolean
    Public B2 As Boolean
    Public B As Boolean
    Public B1 As Boolean
    Public B3 As Boolean
    Public B5 As Boolean
    Public V2 As Object
    Public V As Object
    Public V1 As Object
    Public V3 As Object
    Public KeyVal As String
    Public KeyWord As String
    Public KeySubName As String
    Public TheFFN As String
    Public TheFN As String
    Public Dt2 As Date
    Public Dt1 As Date
    Public Dt3 As Date
    Public Const t As String = vbTab
    Public Const Ts2 As String = vbTab & vbTab
    Public Const Ts3 As String = vbTab & vbTab & vbTab
    Public Const Ts4 As String = vbTab & vbTab & vbTab & vbTab
    Public Const Ts5 As String = vbTab & vbTab & vbTab & vbTab & vbTab
    Public Const MsgYesNo As String = "Hit YES to continue, NO to terminate"
    Public Const MsgYesNoCancel As String = "Hit YES to continue, NO to terminate, Cancel to cancel operation"
    Public Const MsgYesNoCancelFix As String = "Hit YES to continue after you Fix in QuickBooks, NO to Skip, Cancel to STOP Import"
    Public Const MsgYesNoCancelSkip As String = "Hit YES to Continue, No to Skip, Cancel to cancel import"
    Public Const MsgYesNoCancelStop As String = "Hit YES to continue, NO to terminate, Cancel to cancel operation"
    Public MyDate As String
    Public SQL As String
    Public Const ErrFileLockedEn As Short = 70
    ''' <summary>
    ''' Slot numbers run from 0 to 24 with gaps at 2, 3, 5 and 8, and TheCntMaxEn (34) sits above
    ''' the highest. A new slot must use a free number. Two of the slots are declared Integer rather
    ''' than Short.
    ''' </summary>
    Public Const ErrCntEn As Short = 0
    Public Const WarnCntEn As Short = 1
    Public Const TCTrnsAddedEn As Short = 4
    Public Const TCCustomersAddedEn As Short = 6
    Public Const TCCustomersModedEn As Short = 7
    Public Const TCPaymentMethodAddedEn As Short = 9
    Public Const TCItemsAddedEn As Short = 10
    Public Const TCVendorsAddedEn As Short = 11
    Public Const TCVendorsModedEn As Short = 12
    Public Const TCOtherNmAddedEn As Short = 13
    Public Const TCEmployeesAddedEn As Short = 14
    Public Const TCOtherNamesAddedEn As Short = 15
    Public Const TCTermsAddedEn As Short = 16
    Public Const TCItemsChangedEn As Short = 17
    Public Const TCTrnsModedEn As Short = 18
    Public Const TCAccntAddedEn As Integer = 19
    Public Const TCTrnsAccntModedEn As Integer = 20
    Public Const TCClassesAddedEn As Short = 21
    Public Const TCTaxRatesAddedEn As Short = 22
    Public Const TCTaxRatesChangedEn As Short = 23
    Public Const TCTrnsCntEn As Short = 24
    Public Const TheCntMaxEn As Short = 34
    ''' <summary>
    ''' The sales-side types are numbered 0 to 4 and the purchase-side types 20 to 22, so the two
    ''' groups can be told apart by range.
    ''' </summary>
    Public Const zInvoiceEn As Short = 0
    Public Const zSalesReceiptEn As Short = 1
    Public Const zSalesOrderEn As Short = 2
    Public Const zEstimateEn As Short = 3
    Public Const zReceivePaymentEn As Short = 4
    Public Const zBillEn As Short = 20
    Public Const zPurchaseOrderEn As Short = 21
    Public Const zVendorCreditEn As Short = 22
    Public zTransNamesAR() As String
    Public TheCountsAR() As Integer
    Public TheAmtsInFileAR() As Double
    Public TheAmtsThisExecAR() As Double
    ''' <summary>
    ''' The numbers rise with severity (info 2, warning 6, error 9, critical 10), so a numeric
    ''' comparison such as level &gt;= WarningLvlEn selects warnings and worse.
    ''' </summary>
    Public Const ErrorLvlEn As Short = 9
    Public Const WarningLvlEn As Short = 6
    Public Const InfoLvlEn As Short = 2
    Public Const CritLvlEn As Short = 10
    Public SkipSPLs As Boolean
    Public bSkipLine As Boolean
    Public bSkipOrder As Boolean
    Public saveNdx As Short
    Public iErrLvl As Short
    Public saveAR() As String
    Public Saves As String
    Public gblChkDontAskAgain As Object
    Public bAccountPermissionsErr As Boolean
    Public MyComputer As Boolean
    Public Msg As String
    Public Pth As String
    Public Fn As String
    Public retB As Integer
    Public MyTesting As Boolean
    Public MyTestingOAuth2Login As Boolean
    Public IsSandBox As Boolean
    Public SysFileObj As Scripting.FileSystemObject
    ''' <summary>
    ''' A sentinel far outside the 0 or 1 results of the file helpers, so it cannot collide with
    ''' them.
    ''' </summary>
    Public Const retBExit As Short = -9000
    Public OutCnt As Integer
    ''' <summary>
    ''' Edition levels rise from 0 (expired trial) to 9, skipping 4 and 6. Because of this order, a
    ''' "&gt;=" test grants a feature to that edition and every higher one.
    ''' </summary>
    Public Const pvTrialExpired As Short = 0
    Public Const pvFree As Short = 1
    Public Const pvLE As Short = 2
    Public Const pvStandard As Short = 3
    Public Const pvSilver As Short = 5
    Public Const pvGold As Short = 7
    Public Const pvPlatinum As Short = 8
    Public Const pvDiamond As Short = 9
    ''' <summary>
    ''' Seven spaces followed by a tilde, which pads text out before the separator character.
    ''' </summary>
    Public Const accntDlm As String = "       ~"
    Public FreeTransCnt As Short
    Public thisPV As Short
    ''' <summary>
    ''' Index positions 0 and 1 into pvTrialMaxAR. pvTrialMaxEn (10) lies beyond both of them.
    ''' </summary>
    Public Const pvTrialMaxTransEn As Short = 0
    Public Const pvTrialMaxRowsEn As Short = 1
    Public Const pvTrialMaxEn As Short = 10
    Public pvTrialMax As Short
    Public pvTrialMaxAR() As Short
    Public pvTrialCnt As Short
    Public bPVItFree As Boolean
    Public bPVFreeSupported As Boolean
    Public Const FreeEdSupport As Boolean = True
    Public iniChanged As Boolean
    Public splashSwt As Boolean
    Public iniFn As String
    Public iniFFn As String
    Public saveINIFFn As String
    Public Flds() As String
    Public nxtFlds() As String
    Public PrevFlds() As String
    Public iFlds As Short
    Public HdrFlds() As String
    Public hdrUCFlds() As String
    Public iNdx As Integer
    Public Const AccntAP As String = "QuickBooks"
    Public MainComplete As Boolean
    Public WhereAT As String
    Public LoadComplete As Boolean
    Public InCnt As Integer
    Public InCntWorkingOn As Integer
    Public ErrLogOpened As Boolean
    ''' <summary>
    ''' cNone, conAll and cPickOne all begin with this same " -- " text, so a StartsWith(cPrf) test
    ''' recognises any of these placeholder entries.
    ''' </summary>
    Public Const cPrf As String = " -- "
    Public Const cNone As String = " -- None --"
    Public Const conAll As String = " -- All --"
    Public Const cPickOne As String = " -- Pick One -- "
    Public Const ErrorC As String = "ERROR"
    Public Const Warning As String = "WARNING"
    Public Const Info As String = "INFO"
    Public Const Crit As String = "CRITICAL"
    Public Ern As Integer
    Public Erd As String
    Public DoingXLS As Boolean
    Public Curryy As String
    Public CurrMM As String
    Public ThisDD As String
    Public iCurrYY As Short
    Public iCurrMM As Short
    Public iCurrDD As Short
    Public CurryyYY As String
    Public iCurryyyy As Short
    Public MyCustAR() As String
    Public MyCustLevelAR() As String
    Public MyCountryAR() As String
    Public MyRegOwnerAR() As String
    Public MyRegOrgAR() As String
    Public MyRegLevelAR() As Short
    Public MyRegCountryAR() As String
    Public MyCustFound As Boolean
    ''' <summary>
    ''' A letter's position is its InStr index, so InStr(Alfa, "C") returns 3.
    ''' </summary>
    Public Const Alfa As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
    ''' <summary>
    ''' These values equal the matching System.IO.FileAttributes members (ReadOnly, Hidden, System,
    ''' Archive, Normal), which is why SetFileAttributes can cast them directly. For example,
    ''' faREADONLYcon Or faHIDDENcon gives 3, meaning a read-only hidden file.
    ''' </summary>
    Public Const faREADONLYcon As Short = 1
    Public Const faHIDDENcon As Short = 2
    Public Const faSYSTEMcon As Short = 4
    Public Const faARCHIVEcon As Short = 32
    Public Const faNORMALcon As Short = 128

    ''' <summary>
    ''' Opens the file, folder or web address with the program the system links to it. Like the
    ''' Windows call it returns a value above 32 on success, else 2 (not found) or 31 (no program).
    ''' </summary>
    Public Function ShellExecute(ByVal hwnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer
        Try
            ' If() turns a Nothing parameter string into an empty one. UseShellExecute = True lets
            ' the system pick the program linked to a document, folder or URL rather than
            ' requiring an executable.
            Dim psi As New ProcessStartInfo(lpFile, If(lpParameters, "")) With {.UseShellExecute = True}
            ' Elsewhere than on Windows the desktop's opener (xdg-open) opens the file or address.
            If Environment.OSVersion.Platform = PlatformID.Unix Then psi = New ProcessStartInfo("xdg-open", """" & OSCommon.MachinePath(lpFile) & """") With {.UseShellExecute = False}
            ' An empty or "open" operation keeps the default verb. Any other value, such as
            ' "print", is passed as the verb.
            If lpOperation <> "" AndAlso LCase(lpOperation) <> "open" Then psi.Verb = lpOperation
            ' A working folder is applied only when the folder exists, so a stale path does not
            ' make the start fail.
            If lpDirectory <> "" AndAlso IO.Directory.Exists(lpDirectory) Then psi.WorkingDirectory = OSCommon.MachinePath(lpDirectory)
            ' Only 0 (SW_HIDE in the Windows call) hides the window. Every other show value,
            ' SW_SHOWNORMAL (1) included, keeps the default window style.
            If nShowCmd = 0 Then psi.WindowStyle = ProcessWindowStyle.Hidden
            Process.Start(psi)
            ' Any value above 32 means success to callers, so 42 is returned whenever
            ' Process.Start does not throw.
            Return 42
        Catch ex As Exception
            If lpFile Like "*://*" OrElse IO.File.Exists(lpFile) OrElse IO.Directory.Exists(lpFile) Then Return 31
            Return 2
        End Try
    End Function
    ''' <summary>
    ''' Blocks the calling thread, so calling it from a form's thread freezes the window for the
    ''' whole wait.
    ''' </summary>
    Public Sub Sleep(ByVal dwMilliseconds As Integer)
        Threading.Thread.Sleep(dwMilliseconds)
    End Sub
    ''' <summary>
    ''' Returns 1 on success and 0 on any exception, mirroring the nonzero or zero result of the
    ''' Windows call. The integer is cast straight to FileAttributes, so the fa*con constants can be
    ''' Or-ed together and passed in.
    ''' </summary>
    Public Function SetFileAttributes(ByVal lpFileName As String, ByVal dwFileAttributes As Integer) As Integer
        Try
            IO.File.SetAttributes(lpFileName, CType(dwFileAttributes, IO.FileAttributes))
            Return 1
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' File.GetAttributes also works on folders, so a folder returns a value that includes the
    ''' Directory flag (16). A hidden read-only file returns 3.
    ''' </summary>
    Public Function GetFileAttributes(ByVal lpFileName As String) As Integer
        Try
            If IO.File.Exists(lpFileName) OrElse IO.Directory.Exists(lpFileName) Then Return CInt(IO.File.GetAttributes(lpFileName))
        Catch ex As Exception
        End Try
        ' Reached when the path does not exist or reading its attributes throws, giving -1 in both
        ' cases.
        Return -1
    End Function

    Private fnDebug_StaticRetryCnt As Long = 0
    ''' <summary>
    ''' The price format always shows five decimals, the amount format two, and the quantity format
    ''' rounds to a whole number.
    ''' </summary>
    Public FormatPrice As String = "0.00000"
    Public FormatAmt As String = "0.00"
    ''' <summary>
    ''' Shows at least two and up to five decimals: 1.5 gives "1.50" and 1.23456 gives "1.23456".
    ''' </summary>
    Public FormatCost As String = "0.00###"
    Public FormatQty As String = "0"
    Public ProductStatus As Integer = 0
    ''' <summary>
    ''' -9999 is a value no edition constant uses, so it marks "not yet loaded" until something
    ''' assigns it.
    ''' </summary>
    Public ProductDBPV As Integer = -9999
    Public ProductEndGraceDays As Double = 45
    Public ProductMsgDate As String = ""
    ''' <summary>
    ''' Midnight with no date is the Date default (1 January of year 1 at 00:00). It therefore
    ''' compares equal to ZeroDate and NoDateCon, which are never assigned in this module.
    ''' </summary>
    Public Const DateNilCon As Date = #12:00:00 AM#
    Public CBOIndex As Short = 0
    Public CTLIndex As Short = 0
    Public lblIndex As Short = 0
    Public iniNdx As Short = 0
    Public IniFileNo As Short = 118
    Public AppVer As String = My.Application.Info.Version.ToString()
    Public Country As String = "US"
    Public DebugLevel As Short = 5
    Public TheAmtsNdx As Short = 0
    ''' <summary>
    ''' -4 lies outside both transaction-type ranges (0 to 4 and 20 to 22), so it reads as "no type
    ''' chosen".
    ''' </summary>
    Public zThisTransNdx As Short = -4
    Public pvTrial As Boolean = True
    ''' <summary>
    ''' VB array bounds are upper indexes, so pvLevelsAR has slots 0 to 10 and covers every edition
    ''' value up to pvDiamond (9).
    ''' </summary>
    Public pvLevelsAR(10) As String
    ''' <summary>
    ''' Slots 0 to 12 let month numbers 1 to 12 index these arrays directly, with no subtraction.
    ''' </summary>
    Public MonthsAR(12) As String
    Public DaysInMoAR(12) As Short

End Module
