' Sets up the importer's shared state at startup and reports any failure along the way. Main
' resets and sizes the module-wide arrays, builds the application version strings and splits the
' command line into slash-separated arguments. It then calls CommonHousekeeper and HouseKeeper,
' joins the input file path, and reads the sandbox and OAuth2 settings from the app config.
' HouseKeeper fills the run timestamp, delimiter, input file name, level-name table and
' customer/level tables. Each routine updates WhereAT as it goes, so an error message can name the
' last step reached.
Imports System.Data.SqlClient
Imports AccntMatrix
Imports Microsoft.VisualBasic.Compatibility
Imports QBOAPIV3DT

Partial Module aTransImporterM
    ''' <summary>
    ''' Starts as Nothing, so it must be ReDim'd before any element is read or written.
    ''' </summary>
    Public fileNamesAR() As String = Nothing
    Private xxx As String = ""
    Public sLastOrder As String = ""


    Public AddOnOptionsStr As String = "  "

    ''' <summary>
    ''' Passed as the error category to DoErrorsNoReturnStdCancel in DoPaymentByCreditMemo.
    ''' </summary>
    Public Const BeyondErrorCon As String = "ERROR"

    Public AccntMasterUseLookupCon As String = "--USE LookUp/Rep--"

    Public Const GrandFatherDate As Date = #9/1/2018#

    Public ProductDBStatus As String = ""

    ''' <summary>
    ''' Bound to the My.Forms default instance when the module is first initialized, which creates
    ''' that form if none exists yet.
    ''' </summary>
    Public FromQBConnect As frmQBConnectDist = My.Forms.frmQBConnectDist

    Public OAuth2AppNo As Short = 2

    Public ProdRenewalId As String = "291"
    Public AaaTeXSSLURL As String = "https://store.example/ZenCart/"

    Public DoNewProfile As Boolean = True

    Public Const NSOIntialDate As Date = #7/1/2007#

    Public chkTempAR(20) As Short

    Public ThisVendorNdxZero As Integer = 0

    Public DoingTrnsNdx As Integer = -9
    Public DoingDynaTrns As Boolean = False
    Public DoingTrnsTypeNow As String = ""

    Public DoingTrnsTypePtr As Integer = -1

    ''' <summary>
    ''' The three CF column indexes run on from this value in declaration order, so they are 146,
    ''' 147 and 148; changing this base shifts all three.
    ''' </summary>
    Public cboColsCFsEn As Short = 146
    Public cboColsCF1En As Short = cboColsCFsEn
    Public cboColsCF2En As Short = cboColsCF1En + 1
    Public cboColsCF3En As Short = cboColsCF2En + 1

    Public xxxxx As String = ""
    ''' <summary>
    ''' Set to the day before Today once, when the module initializes, not each time it is read.
    ''' </summary>
    Public InputFFnDT As Date = DateAdd(DateInterval.Day, -1, Today)

    Public HeaderDetailFillColorAR(1) As Integer

    Public TestForComplete As String = "TestCompleted"

    ''' <summary>
    ''' pOutReason is cleared on entry and filled only by the Catch block; the closing debug line
    ''' runs on both the success and the error path.
    ''' </summary>
    Public Sub Main(Optional ByRef pOutReason As String = "")
        Dim pTester As String
        Dim vbLFPos As Integer
        Dim CidCnt As Integer
        Dim pvCtlColectNdxMax As Integer
        Dim pvCtlColectNdx As Integer

        Dim S As String
        Dim I As Integer

        Dim TestS As String

        Try
            WhereAT = "Sub Main Init"
            pOutReason = ""

            TestS = ""

            ' Sets TLS 1.2 for the whole process, so later HTTPS calls made through
            ' ServicePointManager use it.
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12

            CidCnt = 0

            ' CidCnt is 0, so each sales tax array gets exactly one slot, index 0.
            ReDim SalesTaxItemsAR(CidCnt)
            ReDim dSalesTaxItemsRateAR(CidCnt)
            ReDim ItemsTaxNamesAllAR(CidCnt)
            SalesTaxNdx = 0


            pvTrial = True
            thisPV = -339

            ReDim HdrRowFlds(200)

            ReDim pvTrialMaxAR(10)
            bPVFreeSupported = False
            bPVItFree = bPVFreeSupported

            Payment2DepTxnNdx = 0
            Payment2DepLineTxnNdx = 0
            ' With both counters at 0, the deposit arrays get upper bound 20 (21 slots) and the
            ' line array 30 (31 slots).
            ReDim Payment2DepTxnIDAR(Payment2DepTxnNdx + 20)
            ReDim Payment2DepBankAR(Payment2DepTxnNdx + 20)
            ReDim Payment2DepEntityAR(Payment2DepTxnNdx + 20)
            ReDim Payment2DepPMAR(Payment2DepTxnNdx + 20)
            ReDim Payment2DepLineTxnIDAR(Payment2DepLineTxnNdx + 30)

            TestS = My.Application.Info.DirectoryPath
            TestS = UCase(TestS)
            ' A run from one of the development folders turns on MyTesting and MyComputer; both
            ' branches below then set pvTrial False and thisPV 7.
            If InStr(TestS, "\ACCNT\CODE\") > 0 Or InStr(TestS, UCase("\AccntCodeSupport\")) > 0 Or InStr(TestS, UCase("\AccntCodePackaging\")) > 0 Then
                MyTesting = True
                MyComputer = True
                If MyTesting = False Then
                    Stop
                    pvTrial = False
                    thisPV = 7
                Else
                    pvTrial = False
                    thisPV = 7
                End If
            End If

            ' One collection slot is cleared per open form, and then all three arrays are trimmed
            ' to that count. For example, 2 open forms clear slots 0 and 1 and leave upper bound
            ' 2. More than 31 open forms would index past the end.
            pvCtlColectNdxMax = 30
            ReDim CtlCollectionAR(pvCtlColectNdxMax)
            ReDim FormsAR(pvCtlColectNdxMax)
            ReDim FormsNdxAR(pvCtlColectNdxMax)


            pvCtlColectNdx = 0
            For Each FRM In My.Application.OpenForms
                CollectionClear(CtlCollectionAR(pvCtlColectNdx), "")
                pvCtlColectNdx += 1
            Next
            ReDim Preserve CtlCollectionAR(pvCtlColectNdx)
            ReDim Preserve FormsAR(pvCtlColectNdx)
            ReDim Preserve FormsNdxAR(pvCtlColectNdx)

            ' A nonzero MinorRevision appends "Beta"; otherwise Beta keeps whatever value it
            ' already had.
            If Not (My.Application.Info.Version.MinorRevision = 0) Then
                Beta = "Beta"
            End If
            AppVer = My.Application.Info.Version.ToString & " " & Beta
            WhereAT = "Sub main AppVer "

            ' The Beta suffix is cut off before splitting, so only numeric parts remain.
            S = AppVer
            vbLFPos = InStr(UCase(S), "BETA")
            If vbLFPos > 0 Then
                S = Trim(Left(S, vbLFPos - 1))
            End If

            sAr = Split(S, ".")

            sarCnt = CShort(UBound(sAr))

            ' Keeps only the first four dot-separated parts of the version.
            If sarCnt > 1 Then
                TestS = sAr(0) & "." & sAr(1) & "." & sAr(2) & "." & sAr(3)
                sAr = Split(TestS, ".")
                sarCnt = CShort(UBound(sAr))
            End If
            TestS = ""
            For I = 0 To sarCnt
                TestS = TestS & VB6.Format(sAr(I), "0000") & "."
            Next
            If Right(TestS, 1) = "." Then
                TestS = Left(TestS, Len(TestS) - 1)
            End If

            AppVerFormat4 = TestS

            SignChange = 1

            DoSalesTax = True
            RowsForThisTrnsNdx = 0

            ReDim RowsForThisTransAR(RowsForThisTrnsNdx + 20)

            TestS = Command()
            ' A command line starting with ";" leaves MyCommand at its previous value; any other
            ' command line replaces it.
            If Left(Command(), 1) = ";" Then

            Else
                MyCommand = Command()
            End If

            ' Server mode is on if "/SERVER" appears anywhere, in any letter case.
            SystemIsServerBol = InStr(UCase(MyCommand), "/SERVER") <> 0

            ' This removal is case-sensitive, so "Restarting" would stay in the text.
            If InStr(MyCommand, "restarting") Then
                MyCommand = Replace(MyCommand, "restarting", "")
            End If

            WhereAT = "Sub main CheckPrevInst "
            ' Everything from the first semicolon onward is dropped, and the text is logged before
            ' and after the cut.
            vbLFPos = InStr(MyCommand, ";")
            If vbLFPos > 0 Then
                fnDebug("Main MyCommand=" & MyCommand, 5, False, True, True)
                MyCommand = Trim(Left(MyCommand, vbLFPos - 1))
                fnDebug("Main now MyCommand=" & MyCommand, 5, False, True, True)
            End If

            TestS = MyCommand
            ' Eight characters go into slots 0 to 7. The extra increment then trims the array to
            ' upper bound 8, so its last slot stays empty.
            ReDim RemoveAR(10)
            rmNdx = 0
            RemoveAR(rmNdx) = " "
            rmNdx += 1 : RemoveAR(rmNdx) = "-"
            rmNdx += 1 : RemoveAR(rmNdx) = "."
            rmNdx += 1 : RemoveAR(rmNdx) = "("
            rmNdx += 1 : RemoveAR(rmNdx) = ")"
            rmNdx += 1 : RemoveAR(rmNdx) = "'"
            rmNdx += 1 : RemoveAR(rmNdx) = ":"
            rmNdx += 1 : RemoveAR(rmNdx) = "_"

            rmNdx += 1

            ReDim Preserve RemoveAR(rmNdx)
            ' Text before the first slash becomes ArgAR(0); for example, "x /SERVER /A" gives "x",
            ' "SERVER" and "A" after trimming.
            ArgAR = Split(TestS, "/")
            ArgCnt = CShort(UBound(ArgAR))
            For I = 0 To ArgCnt
                ArgAR(I) = Trim(ArgAR(I))
            Next

            ' The same trial maximum of 200 goes into slots 0 and 1 of pvTrialMaxAR.
            pvTrialMax = 200


            pvTrialMaxAR(0) = pvTrialMax

            pvTrialMaxAR(1) = 200

            QBAPIV3Cl.ThisItemNdx = -9399


            IsVistaSupported = True

            FormatPrice = "#.00###"
            FormatCost = "#.00.###"
            FormatAmt = "0.00"
            FormatQty = "0"


            ColsAZMax = 52

            QBFileMode = -1111
            ProgramFiles = "C:\Program Files\LorveTor\"

            WhereAT = "Sub main Common House keeper "

            pTester = ""
            ' CommonHousekeeper runs first. InputFFn is joined only after HouseKeeper, because
            ' HouseKeeper is what sets InputFN.
            CommonHousekeeper(pTester)

            WhereAT = "Sub main House keeper "

            HouseKeeper()

            InputFFn = ProdPath & InputFN


            bUseQBFC = False
            bUseXMLRP1 = True
            bUseXMLRP2 = False


            fnDebug("Main - Select Country", 5, False, True, True)

            ' These arrays are sized from whatever TheAmtsNdx holds at this point, plus 20.
            ReDim zTransNamesAR(TheAmtsNdx + 20)
            ReDim TheAmtsInFileAR(TheAmtsNdx + 20)
            ReDim TheAmtsThisExecAR(TheAmtsNdx + 20)

            ' The SandBox setting is applied only when MyTesting is on; it matches "true" in any
            ' letter case. Otherwise IsSandBox keeps its prior value.
            S = System.Configuration.ConfigurationSettings.AppSettings("SandBox")
            If MyTesting Then
                IsSandBox = LCase(S) = "true"
                fnDebug("Main Mod - Sandbox being used ", 5, False, True, True)
                If IsSandBox Then
                    TheConsumerKey = "YOUR_CONSUMER_KEY"
                    TheConsumerSecret = "YOUR_CONSUMER_SECRET"
                End If
            End If
            ' A missing or empty OAuth2URL setting compares equal to "", so the existing URL is
            ' kept.
            S = System.Configuration.ConfigurationSettings.AppSettings("OAuth2URL")
            If S <> "" Then OAuth2URL = S

            fnDebug("Main - Showing", 5, False, True, True)

            WhereAT = "Sub main returning "

        Catch ex As Exception

            ' The message combines the error number, the message, any inner message, and, when
            ' testing, the stack trace.
            pOutReason = "Main Err=" & Err.Number & " " & ex.Message
            If Not (ex.InnerException Is Nothing) Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If
            If MyTesting Then
                If Not (ex.StackTrace Is Nothing) Then
                    pOutReason = pOutReason & " " & (ex.StackTrace.ToString)
                End If
            End If

            If MyTesting Then Stop
            ErrorHandling.DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        End Try

        ' Runs after both success and error, so each run logs its final reason.
        fnDebug("Main - Showing - exit , Reason=" & pOutReason & " URL=" & AaaTeXSSLURL, 5, False, True, True)

    End Sub
    ''' <summary>
    ''' Returns True only when it reaches the end. On error, it returns False after reporting, or
    ''' when testing it stops and retries the failing line with Resume.
    ''' </summary>
    Public Function HouseKeeper() As Boolean

        Dim I As Integer

        On Error GoTo ProgramErr
        WhereAT = "House keeper Entry "

        DateTimeStrThisRun = GetDateTimeString(Nothing, Nothing, "", Nothing)

        ReDim TheCountsAR(34)
        ' The file system object is created only once and reused on later calls.
        If SysFileObj Is Nothing Then SysFileObj = CreateObject("Scripting.FileSystemObject")

        TheDlm = vbTab
        InputFN = "AaaTeXOILInput.tdt"

        ' Every slot is marked invalid first, so levels without a name below, such as 4 and 6,
        ' read as invalid.
        For I = 0 To UBound(pvLevelsAR)
            pvLevelsAR(I) = "**INVALID**"
        Next
        pvLevelsAR(0) = "Expired Trial"
        pvLevelsAR(2) = "Lite"
        pvLevelsAR(1) = "*FREE*"
        pvLevelsAR(3) = "Standard"
        pvLevelsAR(5) = "Silver"
        pvLevelsAR(7) = "Gold"
        pvLevelsAR(8) = "Platinum"
        pvLevelsAR(9) = "Diamond"

        ReDim MyCustAR(30)
        ReDim MyCustLevelAR(30)
        I = 0

        MyCustAR(I) = "Demo Importer"
        MyCustLevelAR(I) = QBTypActivity.QBDiam ' 9
        I += 1

        MyCustAR(I) = "Test LorveTor Premier"
        MyCustLevelAR(I) = QBTypActivity.QBGold '7
        I += 1
        MyCustAR(I) = "Test LorveTor Pro"
        MyCustLevelAR(I) = QBTypActivity.QBSil  ' 5
        I += 1
        MyCustAR(I) = "Test LorveTor Basic"
        MyCustLevelAR(I) = QBTypActivity.QBLite  ' 3
        I += 1

        MyCustAR(I) = "LorveTor Testing"
        MyCustLevelAR(I) = QBTypActivity.QBGold '7
        I += 1

        MyCustAR(I) = "Testing LorveTor Enteprise "
        MyCustLevelAR(I) = QBTypActivity.QBDiam '9
        I += 1
        MyCustAR(I) = "Testing LorveTor Premier Plus "
        MyCustLevelAR(I) = QBTypActivity.QBPls '8
        I += 1
        MyCustAR(I) = "Testing LorveTor Premier "
        MyCustLevelAR(I) = QBTypActivity.QBGold '7
        I += 1
        MyCustAR(I) = "Testing LorveTor Pro "
        MyCustLevelAR(I) = QBTypActivity.QBSil '5
        I += 1
        MyCustAR(I) = "Testing LorveTor Basic "
        MyCustLevelAR(I) = QBTypActivity.QBLite ' 3
        I += 1

        MyCustAR(I) = "Testing LorveTor "
        MyCustLevelAR(I) = QBTypActivity.QBGold '7
        I += 1


        ReDim Preserve MyCustAR(I)
        ReDim Preserve MyCustLevelAR(I)

        ' Sized to 21 slots, but only index 0 is filled and the arrays are not trimmed.
        ReDim MyRegOwnerAR(20)
        ReDim MyRegOrgAR(20)
        ReDim MyRegLevelAR(20)

        I = 0
        MyRegOwnerAR(I) = "Chris D"
        MyRegOrgAR(I) = ""
        MyRegLevelAR(I) = QBTypActivity.QBSil
        I += 1

        saveNdx = 0
        ReDim saveAR(saveNdx + 20)

        HouseKeeper = True
        WhereAT = "House keeper return "

        Exit Function

ProgramErr:
        ' WhereAT is added to the message to show which housekeeping step failed.
        Ern = Err.Number
        Erd = Err.Description
        Msg = "House Keeper Err=" & Ern & " " & Erd & " " & WhereAT

        If MyTesting Then
            Stop
            Resume
        End If

        ErrorHandling.DoErrorsNoReturn(Msg, "ERROR" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)

        Exit Function

    End Function

    ''' <summary>
    ''' Returns False unless the result is set. The exit log prints that result, and the error path
    ''' resumes at ProgramExit so the exit log always runs.
    ''' </summary>
    Private Function DoPaymentByCreditMemo(ByRef pName As String, ByRef pAmtDbl As Double, ByRef pReceivePaymentAdd As Intuit.Ipp.Data.Payment, ByRef pOutCreditAmtApplied As Double, Optional ByRef pCreate As Boolean = False, Optional ByRef pOutReason As String = "") As Boolean

        On Error GoTo ProgramErr

ProgramExit:

        fnDebug("Do Payment By Credit Memo Exit " & DoPaymentByCreditMemo, 5, False, True, True)
        Exit Function

ProgramErr:
        Ern = Err.Number
        Erd = Err.Description
        ' The error number is shown in both decimal and hex.
        Msg = "DO Payment By Credit Memo Err=" & Ern & " Hex(" & Hex(Ern) & ") " & Erd
        If MyTesting Then
            Stop
            Resume
        End If
        Msg = "A problem has prevented this Credit Memo from being applied " & Msg

        ' Reports with a Yes/No/Cancel prompt, using BeyondErrorCon as the category.
        ErrorHandling.DoErrorsNoReturnStdCancel(Msg, BeyondErrorCon, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, 7, False, False, True, 1, False, Nothing)

        Resume ProgramExit
    End Function

End Module
