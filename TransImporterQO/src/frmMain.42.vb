' Runs the main form's start-up: it prepares controls, reads settings in stages, resolves the
' active profile, opens the accounting connection, applies edition and licence limits, and may run
' an unattended import taken from the command line. Order matters: a narrow ReadIni pass using the
' ff pattern list comes before profile selection, and the full ReadIni comes only after profiles,
' QBInit and LoadOtherFormsAfterQB. State is shared through module-level fields such as thisPV,
' pvTrial, ProfileName, retB, MyCommand and FileToImport, which later steps read to decide what to
' enable. The function returns True only when the licence check passes and the run reaches the end
' of the main branch; every early exit or handled error leaves it False.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Security.Permissions
Imports System.Security
Imports System.Runtime.InteropServices
Imports Scripting
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form


#Region "Logical Main Load Stuff "
    '############################################################################################
    '############################################################################################
    'LOGICAL SECTION OF Form_Load event


    Private Function Logical_Form_Load(Optional ByRef pOutReason As String = "") As Boolean '{Main}
        ' TxtFileNo is not a file number here; it is reused as the fill counter for the ff pattern
        ' array.
        Dim TxtFileNo As Integer
        Dim ICnt As Integer
        Dim N As Integer
        Dim lngIdx As Integer

        Dim sInv As String
        Dim sFN As String
        Dim sDir As String
        Dim sAppFn As String
        Dim ts As TextStream
        Dim sTS As String
        Dim sFF As String

        Dim sLong As String
        Dim sShort As String

        Dim j As Integer

        Dim ff() As String

        ' Splash-label updates further down switch briefly to Resume Next and then restore this
        ' handler, so splash failures are ignored but other errors still reach ErrorHandler.
        On Error GoTo ErrorHandler

        fnDebug("Main Logical form load CmdExpert/Normal Enabled" &
            cmdExpertMode.Enabled & "/" & cmdNormalMode.Enabled)

        '############################################################################################
        '############################################################################################

        cboTempInvItemType.Items.Clear()
        ' The temporary item-type combo gets a copy of the Item Setup combo's entries, in the same
        ' order, so the two lists share indexes.
        For ICnt = 0 To cboInvItemType.Items.Count - 1 'Item Setup Tab
            cboTempInvItemType.Items.Add(cboInvItemType.Items(ICnt).ToString)
        Next

        cmdExpertMode.Enabled = True
        cmdNormalMode.Enabled = True

        ' When nothing is selected this falls back to index 1, the second entry, which requires
        ' the combo to hold at least two items.
        If cboInvItemType.SelectedIndex < 0 Then
            cboInvItemType.SelectedIndex = 1
        End If

        For Each lblCtl In lbl
            ' A caret in design-time label text becomes a line break at run time, so "Line1^Line2"
            ' shows on two lines.
            lblCtl.Text = Replace(lblCtl.Text, "^", vbCrLf)
        Next

        For Each lblCtl In lblCboCols
            ' The array grows as needed so that every label's index has a slot; its original
            ' tooltip is stored there and can be restored later.
            j = lblCboCols.IndexOf(lblCtl) : If j > UBound(OrigLblTipsAR) Then ReDim Preserve OrigLblTipsAR(j)
            OrigLblTipsAR(j) = ToolTip1.GetToolTip(lblCtl)
        Next

        lblWorkingFolder.Text = "Double Click to explore Working Folder=" + OSCommon.ProdPath

        WhereAT = "Main Logical form load b4 Excel "
        'basicly forces a definite close of excel. something is running in the back ground
        'and keeps this app from cisng from memory
        ExcelHouseKeeper()

        ' ICnt gets a value here but is reassigned before it is read again.
        ICnt = mnuViews.Count()
        ' The last menu entry is enabled, then each entry's Tag is set to its own Name, and
        ' finally a click on that last entry is simulated so the default view is applied.
        mnuViews((mnuViews.Count()) - 1).Enabled = True 'sys us to show all 

        For Each MNU In mnuViews
            MNU.Tag = MNU.Name
        Next
        mnuViewsClick(mnuViews.Count() - 1)

        ' Internal menus are shown only in testing; the non-testing branch further down hides them
        ' again explicitly.
        If MyTesting Then
            mnuEditInternal.Visible = True
            mnuEditInternal.Enabled = True
        End If

        '############################################################################################

        fnDebug("Form_Load Entered " +
                OSCommon.RegisteredOwner + "/" + OSCommon.RegisteredOrg +
                " " + OSCommon.osProductName + " ver " + OSCommon.OSCurrentVersion)

        fnDebug("From_Load Command=" + MyCommand)

        '############################################################################################

        lblMsg.Text = My.Application.Info.Copyright

        ' Both file lists start in the product folder; filInput.Path is replaced later by the
        ' settings and by any command-line import path.
        filProfiles.Path = OSCommon.ProdPath
        filInput.Path = OSCommon.ProdPath

        'Highest index value.  Change fixed value cautiously, if at all.
        ICnt = Chks.Count()
        ' ChksARs is sized Count+10 and filled by each checkbox's own index, so any checkbox index
        ' above Count+10 would overflow it.
        ReDim ChksARs(ICnt + 10)
        For Each CHK In Chks
            j = GetIndex(CHK)
            ChksARs(j) = Chks(j)
        Next

        SSTab1.SelectedIndex = 0
        'Input Support Fields and Functionality

        cboCustomer(1).Left = cboCustomer(0).Left
        ' The second customer combo is placed exactly over the first so that either one can be
        ' shown in the same spot.
        cboCustomer(1).Width = cboCustomer(0).Width
        cboCustomer(1).Top = cboCustomer(0).Top


        '####################################################################
        'Some stuff done first because it can be B4 standard active and 
        'reicense check
        On Error Resume Next
        ' WhereAT records the current stage and is included in the error message built by
        ' ErrorHandler.
        WhereAT = "Main Logical form load 33333 "

        FormSplash.lblMsg.Text = "Initializing"
        FormSplash.lblWorkingFolder.Text = "Working Folder - Double Click to Explore " +
            OSCommon.ProdPath
        FormSplash.lblMsg.Refresh()

        '################################################################## Needed

        On Error GoTo ErrorHandler
        fnDebug(FormSplash.lblMsg.Text)

        lblCopyRight.Text = My.Application.Info.Copyright
        ' OrigCaption keeps the caption with the build number but before the edition, profile and
        ' company text added later.
        Me.Text = (Me.Text) + " Bld " + AppVer
        OrigCaption = Me.Text

        'This stuff has to be done B4 Activate check because we may come into main
        'after it has already been run under a lower level and we come into this 
        'method to change ppls
        'with a command args


        '############################################################################################
        'Type's of transactions
        '############################################################################################
        sInv = "Invoice,Invoice+Payment,Sales Receipt,Sales Order,Estimate,Purchase Order,Check,Receive Payment,BillPayment,JE,Credit Memo,Customer," & "CreditCardCharge,CreditCardCredit,Deposit,Transfer,Bill,Vendor Credit" & ",--IGNORE--"

        ' sAR holds 19 transaction types. Each combo gets a blank item at index 0 first, so item k
        ' maps to sAR(k-1): "Invoice" is item 1 and "--IGNORE--" is item 19.
        sAR = Split(sInv, ",")
        For Each cbo In cboTrnsType
            cbo.Items.Clear()
            cbo.Items.Add("")
            For ICnt = 0 To UBound(sAR)
                cbo.Items.Add(sAR(ICnt))
            Next
        Next

        ' The comparison combos share one operator list, with a blank first entry meaning no
        ' condition is set.
        For Each cbo In cboTrnsTypeIF
            cbo.Items.Clear()
            cbo.Items.Add("")
            cbo.Items.Add("EQ")
            cbo.Items.Add("NE")
            cbo.Items.Add(">")
            cbo.Items.Add("<")
            cbo.Items.Add(">=")
            cbo.Items.Add("<=")
        Next

        For Each cbo In cboSpecTrnsType
            cbo.Items.Clear()
            cbo.Items.Add("")
            For ICnt = 0 To UBound(sAR)
                cbo.Items.Add(sAR(ICnt))
            Next
        Next

        For Each cbo In cboSpecIf
            cbo.Items.Clear()
            cbo.Items.Add("")
            cbo.Items.Add("EQ")
            cbo.Items.Add("NE")
            cbo.Items.Add(">")
            cbo.Items.Add("<")
            cbo.Items.Add(">=")
            cbo.Items.Add("<=")
        Next

        dtpTrnsDate.Value = Today
        '=======================================================
        cboQBCountry.Items.Clear()
        ' The country list starts with a blank entry; the value actually used comes from the ini
        ' reads below.
        cboQBCountry.Items.Add("")
        cboQBCountry.Items.Add("AU")
        cboQBCountry.Items.Add("CA")
        cboQBCountry.Items.Add("NZ")
        cboQBCountry.Items.Add("SN")
        cboQBCountry.Items.Add("UK")
        cboQBCountry.Items.Add("US")

        ' ff is over-allocated to 27 slots. Fourteen names and patterns are added, so TxtFileNo
        ' ends at 14, and ReDim Preserve ff(14) leaves 15 slots with the last one unset. Some
        ' names appear twice.
        ReDim ff(26)

        TxtFileNo = 0
        ff(TxtFileNo) = "chkBypass*" : TxtFileNo = TxtFileNo + 1
        ff(TxtFileNo) = "cboQBCountry" : TxtFileNo = TxtFileNo + 1
        ff(TxtFileNo) = "optQBSDK*" : TxtFileNo = TxtFileNo + 1
        ff(TxtFileNo) = "???Profile*" : TxtFileNo = TxtFileNo + 1
        ff(TxtFileNo) = "cboCountry" : TxtFileNo = TxtFileNo + 1
        ff(TxtFileNo) = "cboQBCountry" : TxtFileNo = TxtFileNo + 1
        ff(TxtFileNo) = "chkOnlineEdition" : TxtFileNo = TxtFileNo + 1
        ff(TxtFileNo) = "cboCompanyCurr" : TxtFileNo = TxtFileNo + 1
        ff(TxtFileNo) = "chkOnlineEdition" : TxtFileNo = TxtFileNo + 1
        ff(TxtFileNo) = "txtQBFFn" : TxtFileNo = TxtFileNo + 1
        ff(TxtFileNo) = "OptStop*" : TxtFileNo = TxtFileNo + 1
        ff(TxtFileNo) = "chkProfilePerCompany" : TxtFileNo = TxtFileNo + 1
        ff(TxtFileNo) = "chkNormalMode" : TxtFileNo = TxtFileNo + 1
        ff(TxtFileNo) = "chkShowFileControlDetails" : TxtFileNo = TxtFileNo + 1
        ReDim Preserve ff(TxtFileNo)

        ' At this point the country combo has only just been filled, so the value is set again
        ' once the ini reads have filled it.
        qbCommonQBOV3.QBCountry = cboQBCountry.Text

        ' DoNewProfile is set True here. The else branch further down, which runs command args and
        ' profiles a second time, is taken only if something in between clears it.
        DoNewProfile = True
        ' This first, narrow ReadIni is given the ff pattern list; the second ReadIni differs only
        ' in its last argument, and the full read later passes Nothing instead of ff.
        ReadIni(Me, False, True, ff, False) 'This will get ini used to make prof and others needed early

        '##################################################################
        pnlNavigate.Top = pnlMappingEntityAddr.Top
        pnlNavigate.Left = pnlMappingEntityAddr.Left
        ' The expert or normal layout is applied as soon as chkNormalMode has a value from the
        ' ini, and it is reapplied after the full read.
        SetExpertMode(Not chkNormalMode.Checked)

        '###############################################################################################
        'NOW start of special stuff for multi companies, check for profile and command args
        '############################################################################################

        Dim sErr As String

        If chkProfilePerCompany.Checked Then
            ' In per-company mode the connection is opened early so the company name can become
            ' the profile name. If the open fails, the profile name stays as it is.
            If Not qbCommonQBOV3.QBOpen("", sErr, True, False, "", False, True, "") Then
            Else
                ProfileName = CleanFileName(qbCommonQBOV3.QBCompanyName)
            End If
        End If

        ' retB is reset here and tested after the command-args block. It is a shared field, so the
        ' dialog helpers may also write to it.
        retB = 0
        If DoNewProfile Then
            If MyCommand <> "" Then
                If Not DoCommandArgs(False, pOutReason) Then
                    sErr = "ERROR" & vbTab + pOutReason

                    DoErrorsNoReturnCancel(pOutReason, sErr, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, Nothing)

                    ' Closing happens when close-down is always requested, or when its conditional
                    ' variants hold: the first count is zero, or the first two counts are both
                    ' zero.
                    If CloseDownWhenDoneBol OrElse (CloseDownWhenDoneIfNoErrorsBol AndAlso TheCountsAR(0) = 0) _
                        OrElse (CloseDownWhenDoneIfNoErrWarnsBol AndAlso TheCountsAR(0) = 0 AndAlso TheCountsAR(1) = 0) Then
                        ' Most times do not want to. If the human opened the program make him close it
                        CloseEnd()
                    End If
                Else
                    ' retB becomes vbNo only when the command args succeeded without naming a
                    ' profile; that is the one case where the profile loop below is skipped.
                    If ProfileName <> "" Then
                        retB = 0
                    Else
                        retB = vbNo
                    End If
                End If
            End If
        End If

        If retB <> vbNo OrElse ProfileName <> "" Then
            ' The loop repeats only while DoProfiles fails and retB equals vbCancel. retB is not
            ' assigned inside the loop, so its value comes from whatever DoProfiles or its dialogs
            ' leave there.
            Do
                If Not DoProfiles(ff, pOutReason) Then
                Else
                    Exit Do
                End If
            Loop While retB = vbCancel
        End If

        '###############################################################################################
        'MODIFIED PORTION of Form_Load event

        On Error Resume Next
        FormSplash.lblMsg.Text = "Getting ini controls"
        FormSplash.lblMsg.Refresh()

        On Error GoTo ErrorHandler
        fnDebug(FormSplash.lblMsg.Text)

        ' Second narrow ReadIni, now under the chosen profile, with True as the last argument.
        ReadIni(Me, False, True, ff, True)

        fnDebug("Form Main - Logical After INI 1 ")
        qbCommonQBOV3.QBCountry = cboQBCountry.Text

        qbCommonQBOV3.DoingQBOE = True

        If UCase(Strings.Left("TransImporterQO", 6)) <> "LORVETOR" Then
            qbCommonQBOV3.cAppName = "LorveTor's TransImporterQO"
        Else
            qbCommonQBOV3.cAppName = "TransImporterQO"
        End If

        ' The edition level thisPV also indexes pvLevelsAR when the caption is built;
        ' multi-company setup needs level 9 or higher.
        If thisPV >= 9 Then
            DoMultiCompanySetup()
        End If

        ' The result is ignored; loading continues whether or not the other forms load.
        If Not LoadOtherFormsB4QB() Then
        End If

        'Sort out IE8 Key on users registry
        If FormSettingsBase.txtQBOIEVer.Text = "" Then FormSettingsBase.txtQBOIEVer.Text = "11000"
        ' An empty browser-version setting is filled with the default "11000" before the registry
        ' key is written.
        OSCommon.SetIE8KeyforWebBrowserControl("", FormSettingsBase.txtQBOIEVer.Text, "")
        ' The three bypass flags are copied from the settings form so the import code can read
        ' them without going back to that form.
        chkBypassItemQueryLogical = FormSettingsBase.chkBypassItemQuery.Checked
        chkBypassCustomerQueryLogcal = FormSettingsBase.chkBypassCustomerQuery.Checked
        chkBypassVendorQueryLogical = FormSettingsBase.chkBypassVendorQuery.Checked
        ' When the licence check fails, the caption explains why. Frames, tabs and cmdGo are
        ' disabled but filInput stays usable, and the function returns False.
        If Not SetUpAndDOAntiPiracy(pOutReason) Then
            If Not qbCommonQBOV3.QBOpened Then
                pOutReason = "could not connect to QuickBooks " + pOutReason
                Me.Text = Me.Text + " " + pOutReason
                DoErrorsNoReturn(pOutReason, "CRITICAL" + vbTab + vbTab + vbTab + pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, True, False, True, False, Nothing)
            Else
                Me.Text = " Invalid / Expired Trial - Please Activate from the Help, Activate/Register Menu"
            End If
            For Each FRA In fraBase
                FRA.Enabled = False
            Next
            cmdGo.Enabled = False
            filInput.Enabled = True
            SSTab1.Enabled = False
            cmdGo.Enabled = False
            pOutReason = Me.Text
        Else

            If Not FormSettings.chkDontCheckUpdates.Checked Then
                ' Resume Next covers only the update request; the handler is restored right after
                ' it.
                On Error Resume Next
                frmProductUpdate.ProductUpdateRequestVer("", "")
                On Error GoTo ErrorHandler
            End If

            '#######################################################
            FillCFControls("")
            SetPVEnables(Me, "for testing", True, False, False, "internal use", ToolTip1)

            fnDebug("Main Load, thispv=" & thisPV)
            If Not MyTesting Then
                ' Editions 0 and 1 and trials skip the ads form; editions 2 to 4 show it with 15
                ' as its first argument.
                If thisPV <= 1 Then GoTo Wales
                If pvTrial Then GoTo Wales
                If thisPV < 5 Then
                    frmFreeAds.Logical_Form_Load(15, False)
                End If

            End If
Wales:
            fnDebug("Load - Operating Country=" + qbCommonQBOV3.QBCountry)

            '#######################################################

            If cboCompanyCurr.Items.Count = 1 Then
                ' A company currency is chosen automatically only when exactly one is listed.
                cboCompanyCurr.SelectedIndex = 0
            End If

            sFF = ""

            OpenErrLog("OUTPUT", True, True)
            ExcelHouseKeeper()

            ' The column limit depends on the edition: 7 or higher uses UBound(ColNames), 5 or 6
            ' uses 104, and 1 uses 26. Any other level, such as 3, keeps the limit it already had.
            If thisPV >= 7 Then
                ColsAZMax = UBound(ColNames)
            ElseIf thisPV >= 5 Then
                ColsAZMax = 104

            ElseIf thisPV = 1 Then
                ColsAZMax = 26
            End If

            SetupOptTempFromOpts(True, "")

            fnDebug("Main Logical form load doing Populate Payment Methods ")
            PopulatePaymentMethods()

            fnDebug("Main Logical form load back from Populate Payment Methods doing Delete Old Files ")
            ' Retention days come from a settings textbox through Val and CShort. Text that is not
            ' numeric gives 0, and a value above 32767 overflows and goes to ErrorHandler.
            DeleteOldFiles("c:\000TransImporterQOLogs\", "*.txt", CShort(Val(FormSettingsBase.txtDeleteDaysDebugErr.Text)), "_", "", False, False)

            If Not MyTesting Then
                DeleteOldFiles(OSCommon.ProdPath, "Debug*.log", CShort(Val(FormSettingsBase.txtDeleteDaysDebugErr.Text)), "_", "", False, False)
                DeleteOldFiles(OSCommon.ProdPath, "Err*.log", CShort(Val(FormSettingsBase.txtDeleteDaysErrLog.Text)), "_", "", False, False)
                ' Backup files in both the program folder and the product folder are kept for 60
                ' days; "~" files for 1 day and .tmp files for 2 days.
                DeleteOldFiles(OSCommon.LorveTorProdExePath, "*.bak", 60, "_", "", False, False)
                DeleteOldFiles(OSCommon.ProdPath, "*.bak", 60, "_", "", False, False)
                DeleteOldFiles(OSCommon.ProdPath, "~*.*", 1, "_", "", False, False)
                DeleteOldFiles(OSCommon.ProdPath, "*.tmp", 2, "_", "", False, False)
                If My.Computer.FileSystem.DirectoryExists(OSCommon.AppDataLocalPath) Then
                    DeleteOldFiles(OSCommon.AppDataLocalPath, "Debug*.log", CShort(Val(FormSettingsBase.txtDeleteDaysDebugErr.Text)), "_", "", False, False)
                    DeleteOldFiles(OSCommon.AppDataLocalPath, "*.bak", 60, "_", "", False, False)
                    DeleteOldFiles(OSCommon.AppDataLocalPath, "~*.*", 1, "_", "", False, False)
                    DeleteOldFiles(OSCommon.AppDataLocalPath, "*.tmp", 2, "_", "", False, False)
                End If

                If My.Computer.FileSystem.DirectoryExists("C:\000IPPTIQBO1Logs") Then
                    ' Outside testing, this whole log folder and everything in it is removed
                    ' whenever it exists.
                    My.Computer.FileSystem.DeleteDirectory("C:\000IPPTIQBO1Logs", Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents)
                End If
            End If

            'NOTE: AutoloadStuff is only way has to load QB3, Customer 4, Itm 5, Vendor6

            loadStuff("")
            fnDebug("Main Logical form load back from Delete Old Files ")

            '' ###########################################################################################
            '' ALL profiles come here to do command args at the moment
            '' ###########################################################################################

            'start of special stuff for multi companies  #$#$#$#$#$#$#$

            If DoNewProfile Then

            Else

                ' Reached only when DoNewProfile was cleared. In that case the command args and
                ' profiles are processed here, after loadStuff, rather than before the ini reads.
                If Not DoCommandArgs(False, "") Then
                End If

                fnDebug("Load Check profiles Cnt=" & filProfiles.Items.Count)
                DoProfiles(ff, pOutReason)

            End If

            'You cannot put code/Logic here because Load Profile event
            'may run and a command args like proforle file commnad NOT hehind
            'file name exists.

            '/##########################################################################################

            If Not QBInit(pOutReason) Then
            End If

            '################################################################################

            LoadOtherFormsAfterQB("")

            '#########################################################################

            If Not ClearCBOCols() Then
            End If

            On Error Resume Next
            FormSplash.lblMsg.Text = "Getting Config Settings"
            FormSplash.lblMsg.Refresh()

            On Error GoTo ErrorHandler
            fnDebug(FormSplash.lblMsg.Text)

            fnDebug("Form Main - Logical Load 222 ")
            ' Full settings read with no pattern filter, after profile, connection and other forms
            ' are all set up.
            ReadIni(Me, True, True, Nothing, False)

            fnDebug("Form Main - Logical Load 222 BBB ")
            ' DataPath always ends with a backslash, taken from the folder the settings gave to
            ' filInput.
            OSCommon.DataPath = SlashAdd(filInput.Path, "\")

            SetExpertMode(Not chkNormalMode.Checked)

            On Error Resume Next
            FormSplash.lblMsg.Text = "Completed Getting Config Settings"
            FormSplash.lblMsg.Refresh()

            On Error GoTo ErrorHandler
            fnDebug(FormSplash.lblMsg.Text)

            ' The separator text is expanded in a fixed order: the space token first, then <br>,
            ' <p>, {NL}, {CR} and {LF}. For example, "a{NL}b" becomes "a", a newline, then "b".
            strDescSep = Replace(Replace(Replace(Replace(Replace(Replace(txtDescSep.Text, FormInternal.txtSpaceReplace.Text, " "), "<br>", vbCrLf), "<p>", vbCr), "{NL}", vbNewLine), "{CR}", vbCr), "{LF}", vbLf)

            ICnt = Chks.Count()
            ' ChksARs is rebuilt because the full ini read and profile load may have changed the
            ' checkboxes since the first build.
            ReDim ChksARs(Chks.Count() + 10)
            For Each CHK In Chks
                ICnt = GetIndex(CHK)
                ChksARs(ICnt) = Chks(ICnt)
            Next

            ' The transaction date is reset to today unless the settings asked to keep the saved
            ' date.
            If chkKeepDate.Checked = False Then
                dtpTrnsDate.Value = Today
            End If

            ' A file is preselected only when exactly one input file matches.
            If filInput.Items.Count = 1 Then
                filInput.SelectedIndex = 0
            End If

            SSTab1.SelectedIndex = 0
            lblPath.Text = filInput.Path 'can be a problem - should NEVER have a
            'fileInpt path of just "\" in VB6 this caused problems
            If Strings.Right(lblPath.Text, 1) <> "\" Then
                ' lblPath always ends with a backslash, so "C:\data" is shown as "C:\data\".
                lblPath.Text = lblPath.Text + "\"
            End If
            sLong = ""
            If pvTrial Then sLong = "Trial"
            ' Editions 1 and 2 show their transaction and row limits from pvTrialMaxAR in the
            ' caption.
            If thisPV = 1 OrElse thisPV = 2 Then
                sLong = sLong & "  limited to transactions=" & pvTrialMaxAR(0) & ", Rows=" & pvTrialMaxAR(1)
            End If

            ' pvLevelsAR(thisPV) is used only for non-negative levels; a negative level shows the
            ' INVALID marker instead.
            If thisPV >= 0 Then
                Me.Text = Me.Text + " " + pvLevelsAR(thisPV) + " " + sLong
            Else
                Me.Text = Me.Text & "  *** INVALID  *** " + sLong
            End If

            If ProfileName <> "" Then
                Me.Text = Me.Text + " Profile=" + ProfileName
                lblMsg.Text = lblMsg.Text & " Profile=" + ProfileName
            End If

            If Not MyTesting Then
                RemoveTabPages(SSTab1, False)
                RemoveTabPages(tabControlMappings, False)
                RemoveTabPages(tabCEntityDetails, False)

                mnuEditInternal.Visible = False

                ' The loop starts at 1, so the first view menu is never hidden; other entries
                ' whose text contains "internal" in any case are hidden.
                For ICnt = 1 To mnuViews.Count() - 1
                    If InStr(LCase(mnuViews(ICnt).Text), "internal") > 0 Then
                        mnuViews(ICnt).Visible = False
                    End If
                Next
            End If

            ' Profiles need edition 7 or higher. The user is asked whether to delete all .apf
            ' files, and the loaded profile is dropped whichever answer is given.
            If ProfileName <> "" AndAlso thisPV < 7 AndAlso Not MyTesting Then
                Msg = "Profiles require the Gold Edition or Better. " +
                        "You are running with the " + pvLevelsAR(thisPV) + " edition of the TransImporterQO"
                Msg += vbCrLf & vbCrLf & "Delete all Profiles? "

                DoErrorsNoReturn(Msg, "CRITICAL" & vbTab + Msg, "", MsgBoxStyle.YesNo, -44, True, False, True, False, Nothing)

                ' retB is read here on the assumption that DoErrorsNoReturn stores the user's
                ' answer in it.
                If retB = MsgBoxResult.Yes Then
                    fnDebug("Killing *.apf")
                    Kill(OSCommon.ProdPath + "*.apf")
                End If
                ProfileName = ""
                cboProfiles.Text = ""
            End If

            ' The special-convert button appears when SpecialConvert.ini exists in the product
            ' folder or when the company name starts with a fixed 14-character prefix, compared
            ' without regard to case.
            B = My.Computer.FileSystem.FileExists(OSCommon.ProdPath + "SpecialConvert.ini") OrElse
                UCase(Strings.Left(qbCommonQBOV3.QBCompanyName, 14)) = "TESTING LORVETOR"
            If B = True Then
                cmdSpecialConvert.Visible = True
                cmdSpecialConvert.Enabled = True
            End If
            fnDebug("form main Logical load - After Settting PV Enables ")

            '############################################################################################

            CommonM.Pth = filInput.Path
            If Strings.Right(CommonM.Pth, 1) <> "\" Then CommonM.Pth = CommonM.Pth & "\"

            ' Backslashes are removed from the file pattern, so "\*.csv" becomes "*.csv".
            txtPattern.Text = Trim(Replace(txtPattern.Text, "\", ""))

            ' An invalid pattern is ignored so that the refresh below still runs with the previous
            ' pattern.
            On Error Resume Next
            filInput.Pattern = txtPattern.Text
            On Error GoTo ErrorHandler
            filInput.Refresh()

            ' The first file is preselected only when no specific file was requested.
            If filInput.Items.Count > 0 AndAlso FileToImport = "" Then
                filInput.SetSelected(0, True)
            ElseIf FileToImport <> "" Then
                filInput.Text = FileToImport
            End If

            Dim bChkSysTemp As Boolean = chkSysTray.Checked
            '############################################################################################

            MainCaptionB4Company = Me.Text + " for "
            ' MainCaptionB4Company keeps the caption up to " for " so the company name can be
            ' swapped later without rebuilding the rest.
            Me.Text = Me.Text + " for " + qbCommonQBOV3.QBCompanyName
            ' The disconnect controls and the browse button are enabled only while the connection
            ' is open; the wait label shows only while it is closed.
            mnuDisconnectQB.Visible = qbCommonQBOV3.QBOpened
            mnuDisconnectQB.Enabled = qbCommonQBOV3.QBOpened
            cmdDisconnect.Visible = qbCommonQBOV3.QBOpened
            cmdDisconnect.Enabled = qbCommonQBOV3.QBOpened

            lblPleaseWait.Visible = Not qbCommonQBOV3.QBOpened
            cmdNavigateBrowse.Enabled = qbCommonQBOV3.QBOpened

            ' Command-line actions run only when a command exists and the connection is open.
            If MyCommand = "" OrElse Not qbCommonQBOV3.QBOpened Then
            Else
                lblMsg.Text = lblMsg.Text & ", Cmd=" + MyCommand
                ' The prefix "Import=" is matched without regard to case. For example,
                ' "Import=C:\data\in.csv" splits into {"C:","data","in.csv"}, so sFN is "in.csv"
                ' and the path becomes "C:\data\" once the last slot is blanked and joined.
                If UCase(Strings.Left(MyCommand, Len("Import="))) = UCase("Import=") Then  'Set files 0 be imported
                    'also good to have one with one file name (set file to be imported
                    sFF = Trim(Mid(MyCommand, Len("Import=") + 1))
                    sAR = Split(sFF, "\")
                    N = UBound(sAR)
                    If N < 0 Then
                        sFN = sFF
                    Else
                        sFN = sAR(N)
                        sAR(N) = ""
                        sDir = Join(sAR, "\")
                        filInput.Path = sDir
                    End If
                    filInput.Pattern = sFN 'DIr probably ignored
                    filInput.Refresh()

                    ' All matching files are selected, imported through DoCmdGo, and then the
                    ' program closes with no user input.
                    cmdSelectAll_Click(Me.cmdSelectAll, New System.EventArgs())
                    fnDebug("Load Doing Files " & filInput.Path & "\" & sFN)

                    Fn = ""
                    DoCmdGo("")
                    CloseEnd()

                ElseIf FileToImport <> "" Then
                    'profile will never be ""
                    If Not My.Computer.FileSystem.FileExists(FileToImport) Then
                        pOutReason = "File not found " + FileToImport
                        DoErrorsNoReturn(pOutReason, "ERROR" + vbTab + vbTab + vbTab + pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                        GoTo exit_func
                    End If
                    ' For "C:\data\in.csv", Fn becomes "in.csv", and trimming the array to its
                    ' first two parts gives the folder "C:\data".
                    sAR = Split(FileToImport, "\")
                    Fn = sAR.Last
                    ReDim Preserve sAR(sAR.Length - 2)
                    sFF = Join(sAR, "\")
                    If Not My.Computer.FileSystem.DirectoryExists(sFF) Then
                        pOutReason = "File does not exist " + FileToImport
                        GoTo exit_func
                    End If
                    filInput.Path = sFF
                    filInput.Pattern = Fn

                    If filInput.Items.Count = 1 Then
                        filInput.SelectedIndex = 0
                    End If

                ElseIf MyCommand.ToUpper.Contains("FTPIMPORT") Then
                    'normally active with transparent mode
                    'Called by Task Scheduler
                    lblMsg.Text = lblMsg.Text & "Doing FTP Import"
                    fnDebug(lblMsg.Text)
                    ' DoingFTPRun is raised only while the download-and-import runs. It is cleared
                    ' afterwards and again below, so normal use never sees it set.
                    DoingFTPRun = True
                    DoCmdFTPDownloadAndImport("")
                    DoingFTPRun = False
                    CloseEnd()
                End If
            End If

            DoingFTPRun = False
            If qbCommonQBOV3.QBCountry <> OSCommon.OSCountry Then
                lblMsg.Text = "Warning - QuickBooks Country " + qbCommonQBOV3.QBCountry +
                    " is not the same as the OS Country " + OSCommon.OSCountry
            End If

            ' The original enabled state of each column combo is saved by index, with 40 spare
            ' slots, so it can be restored later.
            ReDim CBOColOrigEnabledAR(cboCol.Count + 40)

            For Each CBO In cboCol
                CBOColOrigEnabledAR(GetIndex(CBO)) = CBO.Enabled
            Next

            ' mnuViews(0).Checked is captured before the tab changes below, because the SSTab1
            ' change event reverses it.
            B2 = mnuViews(0).Checked  'Save B4 it settings because the SSTab1 Change event
            'reverses the actual values
            'and in Main.

            For lngIdx = 1 To SSTab1.TabPages.Count() - 1
                If Not MyTesting And Strings.Left(SSTab1.TabPages(lngIdx).Text, 4) = "Tab " Or Strings.Left(SSTab1.TabPages(lngIdx).Text, 8) = "Internal" Then
                    SSTab1.TabPages(lngIdx).Visible = False
                End If
            Next
            lblMsg.Text = "Ready, Bld " + AppVer
            fnDebug(lblMsg.Text)

            SSTab1.Enabled = True
            Dim ftpSettingsBack As frmFTPSettings
            If FormFTPSettings Is Nothing Then
            Else
                ftpSettingsBack = FormFTPSettings
                ' The FTP buttons are enabled only when URL, user and password are all filled;
                ' they are not disabled here otherwise.
                If ftpSettingsBack.txtFTPURL.Text <> "" AndAlso ftpSettingsBack.txtFTPUser.Text <> "" AndAlso
            ftpSettingsBack.txtFTPPw.Text <> "" Then
                    cmdFTPDownloadAndImport.Enabled = True
                    cmdFTPDownloadOnly.Enabled = True
                End If
                ftpSettingsBack = Nothing
            End If

            SetCtls(True)

            '#####################################################################################################

            fnDebug("form main Logical load - main complete being set, checking commands ")
            ' MainComplete marks that start-up has finished, for code that must not act during
            ' loading.
            MainComplete = True
            '####################################################################################################

            On Error Resume Next
            My.Forms.frmSplash.Close()

            On Error GoTo ErrorHandler

            FormSettings.txtPartNoSep.Text = Replace(FormSettings.txtPartNoSep.Text, vbLf, "")

            ' The current time is written to the LastStarted.ctl file, replacing any earlier file.
            ' A failure on close is caught under Resume Next and kept in Ern.
            sTS = CStr(Now())
            sFF = OSCommon.ProdPath & "TransImporterQOLastStarted.ctl"
            ts = SysFileObj.CreateTextFile(sFF, True, False)
            ts.Write(sTS)
            On Error Resume Next
            ts.Close()
            Ern = Err.Number
            On Error GoTo ErrorHandler

            '##########################################################################################
            'Main thing about this stuff is its not th ecmd args from forms but from the same command
            'command args

            If Len(MyCommand) > 0 Then
                ' A command without "/" but with a file to import runs that single file and
                ' closes. A command with "/" is parsed in full only for edition 5 or higher.
                N = InStr(MyCommand, "/")
                If N = 0 AndAlso FileToImport <> "" Then ' try to make live import with One Form
                    If Not DoTheFile("") Then
                    End If
                    fnDebug("Auto Close (FLFG)" & MyCommand)
                    CloseEnd()
                ElseIf thisPV >= 5 Then
                    If DoCommandArgs(True, pOutReason) Then
                        If FileToImport <> "" Then
                            If Not DoTheFile(pOutReason) Then
                            End If

                            ' After the parsed command's file is imported, the program closes only
                            ' when close-down was requested; otherwise the form stays open for the
                            ' user.
                            If CloseDownWhenDoneBol Then
                                ' Most times do not want to. If the human opened the program make him close it
                                fnDebug("Auto Close (FLFG2)" & MyCommand)
                                CloseEnd()
                            Else
                                fnDebug("Not Auto Close (FLFG2A)" & MyCommand)
                            End If
                        End If
                    End If
                End If
            End If

            If PPWasJustCreated Then
                lblMsg.Text = "Program is now using the below folder instead of Program Files or Program Data (Vista/2008)" & vbCrLf & vbCrLf & OSCommon.ProdPath
                fnDebug("Main Logical form load " & lblMsg.Text)
            End If
            '#####################################

            CheckCFs("")

            '###############################################################################################
            If pvTrial Then
                If txtRowStart.Text = "" Then
                    ' For a trial with an empty start row, the row is set to 1 and a bold red hint
                    ' is shown.
                    txtRowStart.Text = "1"
                    lblMsg.Font = VB6.FontChangeBold(lblMsg.Font, True)
                    lblMsg.ForeColor = System.Drawing.Color.Red

                    lblMsg.Text = "Please see our Operations.pdf, Quick Overview from our Help Menu and use our Load Samples Menu as a starting point"
                End If
            End If

            If Not FormSettings.chkDontCheckUpdates.Checked Then
                fnDebug("Main Logical form load checking updates ")
                ' When an update exists, the label shows the build returned in sAppFn and turns
                ' red; double-clicking it is the download path.
                If frmProductUpdate.ProductUpdateCheckIfThereIsUpdate(sAppFn) Then
                    sLong = frmProductUpdate.ProductUpdateGetVer("", sShort, sAppFn, False)
                    lblCopyRight.Text = lblCopyRight.Text + " There is an update available - Bld " _
                        + sAppFn + " Double click here to download update "
                    fnDebug(lblCopyRight.Text)
                    lblCopyRight.ForeColor = Color.Red
                End If
            End If

            ' With no ini file yet, such as on a first run, the form opens in expert mode.
            If Not My.Computer.FileSystem.FileExists(iniFFn) Then
                SetExpertMode(True)
            End If

            ' Also we may want to track date for special versions
            If pvTrial = False Then
                If ProductMsgDate <> "" AndAlso ProductEndDate > #12:00:00 AM# Then
                    lblMsg.Text = ProductMsgDate & " " & lblMsg.Text
                    ' An expired grace period or an unavailable product status locks the main
                    ' controls and drops the run to trial at level 0, so later checks treat it as
                    ' unlicensed.
                    If ProductMsgDate <> "" AndAlso ProductEndDate > #12:00:00 AM# AndAlso
                        Today > ProductEndGraceDateEnd OrElse ProductStatus <> enumProductStatus.enumProdAvail Then

                        SSTab1.Enabled = False
                        cmdGo.Enabled = False
                        mnuEdit.Enabled = False

                        mnuFolderMonitorStart.Enabled = False
                        mnuFolderMonitorStop.Enabled = False

                        cmdFTPDownloadAndImport.Enabled = False
                        FTPDownloadAndImportToolStripMenuItem.Enabled = False
                        FTPSettingsToolStripMenuItem.Enabled = False

                        pvTrial = True
                        thisPV = 0
                        WriteLog("CRITICAL" & vbTab & ProductMsgDate,
                                    False, False, "", "", "", "", "", "", "added")
                        MsgBox(ProductMsgDate)
                    End If
                End If
            End If

            ' Unless testing, already in trial, the customer was found, or a sample company is
            ' open, a missing activation file in CTLPath locks the form and forces trial level 0.
            TheFFN = OSCommon.CTLPath & ActRegFn
            sLong = ""
            sShort = ""

            If Not MyTesting AndAlso Not pvTrial AndAlso Not MyCustFound AndAlso Not qbCommonQBOV3.IsSampleCompany _
                AndAlso Not My.Computer.FileSystem.FileExists(TheFFN) Then
                Msg = "New Licensing requires re-activation from our Help, Activate/Registration menu in order to function. This program will not function until activated. "
                lblMsg.Text = Msg + lblMsg.Text
                WriteLog("CRITICAL" & vbTab & lblMsg.Text,
                                    False, False, "", "", "", "", "", "", "added")
                MsgBox(Msg)

                SSTab1.Enabled = False
                cmdGo.Enabled = False
                mnuEdit.Enabled = False

                mnuFolderMonitorStart.Enabled = False
                mnuFolderMonitorStop.Enabled = False

                cmdFTPDownloadAndImport.Enabled = False
                FTPDownloadAndImportToolStripMenuItem.Enabled = False
                FTPSettingsToolStripMenuItem.Enabled = False

                pvTrial = True
                thisPV = 0
            End If

            ' The prefix is added unless the text already starts with "Ready, ".
            If lblMsg.Text.StartsWith("Ready, ") Then
            Else
                ' "Ready, Bld" is added to the front unless it is already there, as it is when
                ' none of the checks above replaced the message.
                lblMsg.Text = "Ready, Bld " + AppVer + " " + lblMsg.Text
            End If
            ' This is the only place the function returns True; early jumps to exit_func and
            ' handled errors return False.
            Logical_Form_Load = True
        End If

' Every exit path writes the final trial flag, edition level and reason to the debug log.
exit_func:
        fnDebug("Main Completed " & pvTrial & " " & thisPV & " " & pOutReason)
        Exit Function

ErrorHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "main logical form load Err=" & Ern & " " + Erd + " " + WhereAT
        If MyTesting Then
            System.Diagnostics.Debugger.Break()
            ' In testing, the debugger stops and Resume retries the failing statement, so the same
            ' error repeats until the state is changed.
            Resume
        End If

        ' Error 429, error 5 with a type-initialisation message about .QBCOMMON, and error 53
        ' about Interop.QBFC are all treated as a missing QBFC install. The user is offered the
        ' download and the program then closes.
        If Ern = 429 OrElse (Ern = 5 AndAlso InStr(Erd, "type initi") > 0 AndAlso Erd.ToUpper.Contains(".QBCOMMON")) _
            OrElse (Ern = 53 AndAlso Erd.Contains("Interop.QBFC")) Then
            Msg = "It looks like qbFC" & qbCommonQBOV3.qbXMLMaxVerMajor & " was not installed." & vbCrLf & vbCrLf & Msg & vbCrLf & vbCrLf &
            "Please install it then re-start the program. "
            Msg += "Download QBFC now? "
            fnDebug(Msg)
            retB = MsgBox(Msg, MsgBoxStyle.YesNo)
            If GetQBFC(5, True, sTS) Then
            End If
            CloseEnd()
        End If

        ' Any other error is reported with its stage from WhereAT. Resume exit_func clears the
        ' error and returns False.
        pOutReason = Msg
        DoErrorsNoReturn(Msg, "ERROR" & vbTab + Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)

        Resume exit_func


    End Function

#End Region

End Class
