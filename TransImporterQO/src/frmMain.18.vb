' Event handlers for the main form: they save settings, stop folder monitoring, switch the mapping
' and transaction-setting frames between shown and hidden, report details of the selected input
' file, and run an import. Most handlers return at once until the shared MainComplete flag is set.
' An import runs through PreDoIt: it resets per-file state and counters, resolves the currency,
' optionally loads a mapping profile and calls ProcessInput. On success it then links received
' payments to deposits, applies the file disposition, reports the counts held in TheCountsAR and
' may close the program. Shared fields such as bStop, RunningFileNowBol and retB carry state
' between these handlers and the import routines.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Diagnostics.Debugger
Imports System.Management
Imports Scripting
Imports System.Security.Cryptography
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.VisualBasic.Compatibility
Imports System.IO
Imports System.Web
Imports Newtonsoft.Json

Imports Intuit.Ipp.Data
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic
Imports Intuit.Ipp.Exception
Imports Microsoft.Office.Interop
Imports Intuit.Ipp.QueryFilter
Imports Intuit.Ipp.Security
Imports Intuit.Ipp.DataService

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    '2020 upgrade must be late bound

    Private Sub cmdSaveSettings_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSaveSettings.Click
        ' Static flag kept across clicks, so a second click that arrives while SaveSettings is
        ' still running returns at once instead of saving twice.
        Static cmdSetBusy As Boolean

        If cmdSetBusy Then Exit Sub
        cmdSetBusy = True
        Me.cmdSaveSettings.Enabled = False 'prevent bouncing on the button
        ' Marks the settings as changed before SaveSettings is called, so the call writes them
        ' out.
        iniChanged = True
        Call SaveSettings(Nothing, False, "", "", True, True, 5, "")
        lblMsg.Text = "Settings Saved"
        Me.cmdSaveSettings.Enabled = True
        cmdSetBusy = False

    End Sub
    Private Sub cmdStop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStop.Click

        ' Any answer other than No counts as confirmation.
        retB = MsgBox("Confirm Stop", vbYesNo)
        If retB <> vbNo Then
            fnDebug("cmd Stop entered - stopping chkNormalMode.Enabled " & chkNormalMode.Enabled, 5, False, True, True)
            ' Only a running Timer1 is switched off and reported; bStop is set in either case.
            ' PreDoIt clears bStop at the start of each file.
            If Timer1.Enabled = True Then
                Timer1.Enabled = False
                lblMsg.Text = "Timer for Folder Monitoring Stopped "
                fnDebug(lblMsg.Text, 5, False, True, True)
                MsgBox(lblMsg.Text)
            End If
            bStop = True
        End If
    End Sub

    Private Sub cmdFixFields_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFixFields.Click
        ' The dialog opens only when Logical_Form_Load reports success.
        If frmCells.Logical_Form_Load() Then
            frmCells.ShowDialog()
        End If
    End Sub
    Private Sub cmdHideShowMapping_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHideShowMapping.Click
        If MainComplete Then

            ' Passing False shows the mapping frames and hides cmdMapping(1).
            Call DoShowMappings(False)
            frmMapping.Show()
        End If
    End Sub
    ''' <summary>
    ''' pMakeEasyMode True hides all mapping frames and shows cmdMapping(1); False does the reverse.
    ''' When it is Nothing, the mode comes from the button caption: a caption starting with "Hide"
    ''' gives True.
    ''' </summary>
    Public Sub DoShowMappings(Optional ByRef pMakeEasyMode As Object = Nothing)

        Dim pMode As Boolean

        On Error GoTo ErrHand

        If Not pMakeEasyMode Is Nothing Then
            pMode = pMakeEasyMode
        Else
            If MainComplete Then
                pMode = (VB.Left(cmdHideShowMapping.Text, 4) = "Hide")
            Else
                B = (VB.Left(cmdHideShowMapping.Text, 4) <> "Show")
            End If
        End If
        For Each FRA In fraMapping
            FRA.Visible = Not pMode
        Next
        fraMappingCMDs.Visible = Not pMode
        fraMappingRows.Visible = Not pMode
        cmdMapping(1).Visible = pMode

        Exit Sub

ErrHand:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Do Show Mappings Err=" & Ern & " " & Erd
        ' In testing mode, execution stops in the debugger and Resume retries the failing
        ' statement; otherwise the error is only logged through fnDebug.
        If MyTesting Then
            Stop
            Resume
        End If
        fnDebug(Msg, 5, False, True, True)
    End Sub
    Private Sub cmdHideShowTransFrames_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHideShowTransFrames.Click
        Call DoShowTransFrames(False)
    End Sub
    Public Sub DoShowTransFrames(ByRef pTFNotUsed As Boolean)

        Dim idx As Short
        Dim sngShowMsg As Short

        'unhide constrol
        If VB.Left(cmdHideShowTransFrames.Text, 4) = "Hide" Then 'hide not needed trans frames
            'things that are hidden - if no trans of this type, do not show the frame

            If optSalesNone.Checked Then 'invoice
                ' With no sales transactions, both the invoice frame and the receive-payment frame
                ' are hidden; otherwise the receive-payment frame follows optReceivePayment.
                fraTrans(1).Visible = False
                fraTrans(6).Visible = False
            Else
                fraTrans(6).Visible = optReceivePayment.Checked
            End If
            If (optPurchaseNeither.Checked And Chks(1).CheckState <> CheckState.Checked) Then
                fraTrans(0).Visible = False
            End If
            If optOtherNone.Checked Then fraTrans(5).Visible = False
            ' Runs after the optOtherNone check, so a set Chks(12) keeps frame 5 visible even when
            ' other transactions are set to none.
            If Chks(12).CheckState <> CheckState.Unchecked Then fraTrans(5).Visible = True
            If optListNone.Checked Then fraTrans(3).Visible = False
            If optCreditCardNone.Checked Then fraTrans(2).Visible = False

            If Not (chkInventoryAdjustments.Checked Or chkInventoryTransfer.Checked) Then fraTrans(4).Visible = False


            'bypass not doing for OO (note, if doing OO and Item need somewhere to put so do not bypass in this circumstance
            If Not Chks(2).Checked And Not lstOptSettingsPro.GetItemChecked(2) And
                cboShipMethod.SelectedIndex < 0 And
                Not chkAddTerms.Checked Then
            End If

            If optDupOrdNone.Checked Then
                fraTrans(7).Visible = False
            End If

            'changing text to just ShowAllCon
            cmdHideShowTransFrames.Text = ShowAllCon
            'end of unhide constrol

            sngShowMsg = 0
            ' Counts the frames still visible, leaving out frame 7, which optDupOrdNone controls.
            ' For example, if only frames 1 and 7 remain visible, the count is 1 and the "selected
            ' shown" message appears.
            For Each FRA In fraTrans
                'check if shown
                If FRA.Visible = True And GetIndex(FRA) <> 7 Then
                    sngShowMsg = sngShowMsg + 1
                End If
            Next FRA
            If sngShowMsg = 0 Then
                lblMsg.Text = "No transaction selected "
            Else
                lblMsg.Text = "Transaction selected shown "
            End If

        Else 'show all
            ' The hide branch only turns frames off, apart from frames 5 and 6. This branch makes
            ' all eight frames visible again, so each hide pass starts from a fully shown set.
            For idx = 0 To 7
                fraTrans(idx).Visible = True
            Next idx
            lstOptSettings.Visible = True

            cmdHideShowTransFrames.Text = HideCon
            lblMsg.Text = "Transaction settings shown "
        End If
    End Sub
    Private Sub cmdGoToSecure_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGoToSecure.Click
        SSTab1.SelectTab(TabSecure)
    End Sub
    Private Sub filInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles filInput.Click
        Dim i As Short
        Dim fpath As String = ""
        Dim fpaththenfile As String = ""
        Dim fc As String = ""
        Dim fm As String = ""
        Dim strFileSize As String = ""

        If Not MainComplete Then Exit Sub

        On Error GoTo ErrHand

        ' The selected index is read inside the error trap, so a failure at this step goes to
        ' ErrHand.
        i = CShort(filInput.SelectedIndex)
        If filInput.Path = "" Then GoTo GetOut

        If filInput.SelectedItem Is Nothing Then GoTo GetOut

        fpath = SlashAdd(filInput.Path, "\")
        fpaththenfile = fpath & filInput.SelectedItem.ToString
        fc = My.Computer.FileSystem.GetFileInfo(fpaththenfile).CreationTime.ToString
        fm = My.Computer.FileSystem.GetFileInfo(fpaththenfile).LastWriteTime.ToString

        ' The byte length is divided by 1,024,000 before formatting; a 5,120,000-byte file shows
        ' as 5 with the MB suffix.
        strFileSize = VB6.Format(My.Computer.FileSystem.GetFileInfo(fpaththenfile).Length / (1024 * 1000), "#,###,###.##MB")

        Me.lblMsg.Text = "File Last Modified " & fm & ", size " & strFileSize & " Name=" & filInput.SelectedItem.ToString
GetOut:
        Exit Sub

ErrHand:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "FilInput Click Err=" & Ern & " " & Erd
        If MyTesting Then
            Stop
        End If
        fnDebug("FilInput CLick " & Msg, 5, False, True, True)
    End Sub
    Private Sub filInput_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles filInput.SelectedIndexChanged
        Dim i As Short
        Dim SelectNdx As Short
        Dim sz, s As String
        Dim myfile As Scripting.File
        On Error GoTo ErrHand
        ' The input file names are cleared before the MainComplete check, so they are emptied even
        ' while the form is still loading.
        InputFFn = ""
        InputFN = ""
        SelectNdx = 0

        If Not MainComplete Then Exit Sub

        lblMsg.Text = ""

        ' Counts the selected items. The label ends up holding the name of the last selected item,
        ' and the single-file branch below uses that name to build the path.
        For i = 0 To filInput.Items.Count - 1
            If filInput.GetSelected(i) = True Then
                cmdGo.Enabled = True
                SelectNdx = SelectNdx + 1
                lblMsg.Text = filInput.Items(i)
            End If
        Next
        If SelectNdx > 1 Then

            ' When thisPV is 5 or less, more than one selected file is refused with a message
            ' naming the edition from pvLevelsAR. Higher levels just append the count.
            If thisPV <= 5 Then
                lblMsg.Text = "Only 1 file can be imported at a time in the " & pvLevelsAR(thisPV) & " Edition "
                MsgBox(lblMsg.Text)
                Exit Sub
            Else
                lblMsg.Text = lblMsg.Text & " (" & CStr(SelectNdx) & ") Selected"
            End If

        ElseIf SelectNdx = 1 Then  'exactly one file selected
            ' Outside testing, a failure while reading the file details does not reach ErrHand;
            ' the label is still updated with whatever was read.
            If Not MyTesting Then On Error Resume Next
            myfile = SysFileObj.GetFile(SlashAdd((filInput.Path), "\") & lblMsg.Text)
            s = myfile.DateLastModified
            sz = Format(myfile.Size, "#,###,##0")
            lblMsg.Text = lblMsg.Text & " Selected Last Modifield=" & s & " Size=" & sz
        End If
        Exit Sub

ErrHand:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "File Input Selected Index Changed Err=" & Ern & " " & Erd

        If MyTesting Then
            Stop
            Exit Sub
            Resume
        Else
            DoErrorsNoReturn(Msg, "WARNING" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        End If
    End Sub
    Private Sub filInput_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles filInput.DoubleClick

        'when any input file is double clicked

        Dim outReason As String = ""

        If Not MainComplete Then Exit Sub

        fnDebug("File Input Double Click Entered ", 5, False, True, True)
        ' The reason filled in by PreDoIt is discarded here; the outcome is shown only through
        ' lblMsg and the logs.
        Call PreDoIt(outReason)
    End Sub

    Private Function DoTheFile(Optional ByRef pOutReason As String = "") As Boolean

        Dim ret As Boolean
        Dim strW As String = ""

        ' On success, the payment-to-deposit link runs here and its result becomes the return
        ' value.
        ret = PreDoIt(pOutReason) 'does it
        If ret Then  'succuss
            ret = ReceivePaymentsLinkToDeposits(strW) 'trys to link them
        End If

        'lets reset the array

        Payment2DepTxnNdx = 0
        Payment2DepLineTxnNdx = 0

        ' ReDim without Preserve empties these arrays for the next file. The payment arrays get
        ' upper bound 20 (21 slots) and the line array gets upper bound 30, with both indexes back
        ' at 0.
        ReDim Payment2DepTxnIDAR(Payment2DepTxnNdx + 20)
        ReDim Payment2DepBankAR(Payment2DepTxnNdx + 20)
        ReDim Payment2DepEntityAR(Payment2DepTxnNdx + 20)
        ReDim Payment2DepPMAR(Payment2DepTxnNdx + 20)
        ReDim Payment2DepLineTxnIDAR(Payment2DepLineTxnNdx + 30)


        filInput.Refresh()

        fnDebug("Do The File Exit " & ret & " " & pOutReason, 5, False, True, True)
        Return ret
    End Function
    Private Function PreDoIt(Optional ByRef pOutReason As String = "") As Boolean
        Dim ndx As Integer
        Dim CompCur As String
        Dim autoDeposit As String
        On Error GoTo ErrHand

        fnDebug("Pre Do It Entered ", 5, False, True, True)
        ' Controls are disabled for the whole run. Every exit, including the error path through
        ' Resume GetOut, passes through GetOut, where SetCtls(True) enables them again.
        Call SetCtls(False)

        bStop = False

        'need to force relogin
        If Not TestIfRefreshRequired(True, pOutReason) Then
            If retB = vbCancel Then GoTo GetOut

        End If
        DynaSwitchSignBol = False  'reset every file
        DynaNotDoneThisRow = False

        RunningFileNowBol = True

        CreditCardChargeAdd = Nothing
        CreditCardCreditAdd = Nothing

        CompCur = cboCurrency.Text 'get currnecy from the screen
        If CompCur = "" Then
            CurrencyNameInput = CurrencyHomeName
            CurrencyCodeInput = CurrencyHomeCode
        Else
            ' The combo text is split at its first space into code and name, so "USD US Dollar"
            ' gives code "USD" and name "US Dollar". Text with no space leaves both input values
            ' as they were.
            ndx = InStr(CompCur, " ") 'get currency indicator delimited by a space
            If ndx > 0 Then
                CurrencyCodeInput = Trim(VB.Left(CompCur, ndx - 1))
                CurrencyNameInput = Trim(Mid(CompCur, ndx + 1))
            End If
        End If

        DoPurchaseTrans_MyVendor = ""

        InputFFn = ""
        InputFN = ""

        'init error counts
        ReDim TheCountsAR(34) 'redim it even though the ubound is the same
        ReDim TotalDiscountDblAR(3),
            TotalDiscountStrAR(3),
            UseItemDiscountAR(3),
            UseDiscountDescAR(3)

        ReDim TotalTaxDblAR(5),
            OrigTotalTaxDBLAR(5) 'for multiline taxes

        ' Resets the transaction index together with its parallel arrays, so each file starts
        ' writing at slot 0.
        itrnNdx = 0
        ReDim TrnsNoAR(5)
        ReDim TrnsIDAR(5)
        ReDim TrnsBalAmtAR(5)
        ReDim TrnsDateAR(5)
        ReDim TrnsXNdxAR(5)

        bDoHdr = True
        bDoHdrPurchase = True
        lblMsg.Text = "Starting process"

        FormMain.cboTempInvItemType.SelectedIndex = FormMain.cboInvItemType.SelectedIndex

        If Chks(0).Checked Then 'do we use the map file (true)
            chkConsolidatedInputNO.Checked = False 'need to make sure that the proper switches are set for auto map
            CompCur = Trim(cboProfiles.Text)
            ' A profile name such as "Shop" becomes "Shop.MAP". A blank profile passes an empty
            ' name to MappingHouseKeeper.
            If CompCur <> "" Then 'add on .map to end  if not already 
                CompCur = CompCur & ".MAP"
            End If
            ' If the mapping cannot be loaded, the import ends with PreDoIt False, after the
            ' cleanup at GetOut.
            If Not MappingHouseKeeper(CompCur, False, "", True, "") Then GoTo GetOut 'bring in mapping info from ini file
        Else
            'not doing mapping
            ndx = ndx
            FormSettingsBase.chkDontReadAll.Checked = True
        End If
        ' Runs before ProcessInput, on every path, whether or not a map file is used.
        FillNdxARFromCBOs()
        If MyCommand <> "" Then ndx = ndx
        If Not ProcessInput(pOutReason) Then
            fnDebug("Pre Do It  Process Input failed", 5, False, True, True)
        Else

            ' when a win file is imported into excel it will not finish clossing while the program is running.
            closeSS()

            ' Cleared before the deposit linking and the disposition steps, which run after the
            ' file itself has been processed.
            RunningFileNowBol = False

            fnDebug("Pre Do it Doing Auto Deposit ", 5, False, True, True)
            If Not ReceivePaymentsLinkToDeposits(autoDeposit) Then
                lblMsg.Text = "Receive Payments to Deposits failed " & autoDeposit
            End If
            ' Opens the error log in append mode before the disposition and summary steps write to
            ' it.
            OpenErrLog("APPEND", True, True) 'make sure open else file not found if cannot open on append and will not be able to write to file - deos not seem to have a problem with file already open else will be closed by error trap

            If chkConsolidatedInputNO.Checked Then
                ' With consolidated input off, the disposition is applied once, to whatever
                ' InputFFn holds after processing.
                If Not DoFileDisp(pOutReason) Then ndx = ndx
            Else
                ' Consolidated input imports every selected file, so each one gets the disposition.
                For ndx = 0 To filInput.Items.Count - 1
                    If filInput.GetSelected(ndx) Then InputFFn = SlashAdd((filInput.Path), "\") & filInput.Items(ndx) : DoFileDisp(pOutReason)
                Next
            End If


            CompCur = " Transactions added=" & Format(TheCountsAR(4), "#,##0") &
                    ", Customers Added=" & Format(TheCountsAR(6), "0") &
                    ", Customers Changed=" & Format(TheCountsAR(7), "0") &
                    ", Items Added=" & Format(TheCountsAR(10), "0") &
                    ", Items Changed=" & Format(TheCountsAR(17), "0") &
                    ", Vendors Added=" & Format(TheCountsAR(11), "0") &
                    ", Vendors Changed=" & Format(TheCountsAR(12), "0") &
                    ", Classes Added=" & TheCountsAR(21) &
                    ", Accounts Added=" & TheCountsAR(19) &
                    ", Errs=" & Format(TheCountsAR(0), "0") &
                    ", warnings=" & Format(TheCountsAR(1), "0")

            ' In a monitoring run with folder monitoring inactive, the summary is appended to the
            ' current label text; otherwise it replaces the text.
            If DoingMonitorRun = True AndAlso FormMain.chkFolderMonitoringActive.Checked = False Then
                lblMsg.Text = lblMsg.Text & " Complete file=" & filInput.Text & CompCur
            Else
                lblMsg.Text = "Complete for file=" & filInput.Text & CompCur
            End If

            Me.Refresh() 'well. in this case it is needed to force it to print so I know that we have a successft
            Call WriteLog(lblMsg.Text, False, True, "", "", "", "", "", "", "added")


            ' Any error or warning count above zero raises an INFO dialog that lets the user
            ' continue or terminate.
            If TheCountsAR(0) > 0 OrElse TheCountsAR(1) > 0 Then
                Msg = "There were errors and/warnings please view the error file, Complete Trans Added=" & TheCountsAR(4) & ", Cust Added=" & TheCountsAR(6) & ", Cust Changed=" & TheCountsAR(7) & ", Items Added=" & TheCountsAR(10) & ", Vendors Added=" & TheCountsAR(11) & ", Errs=" & TheCountsAR(0) & ", Warnings=" & TheCountsAR(1)
                DoErrorsNoReturn(Msg, "INFO" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
            End If

            ' AndAlso binds tighter than OrElse. The program closes when CloseDownWhenDoneBol is
            ' set, or when the no-errors option is set and there are 0 errors, or when the
            ' no-errors-or-warnings option is set and both counts are 0.
            If CloseDownWhenDoneBol OrElse (CloseDownWhenDoneIfNoErrorsBol AndAlso TheCountsAR(0) = 0 OrElse CloseDownWhenDoneIfNoErrWarnsBol AndAlso TheCountsAR(0) = 0 AndAlso TheCountsAR(1) = 0) Then
                fnDebug("Auto close down (3)" & TheCountsAR(0) & "/" & TheCountsAR(1) & "|||" & CloseDownWhenDoneBol & "," & CloseDownWhenDoneIfNoErrWarnsBol & "/" & CloseDownWhenDoneIfNoErrorsBol, 5, False, True, True)
                closeSS()
                CloseEnd()
            End If
            ' Reached only when ProcessInput succeeds. All earlier exits leave the result False.
            PreDoIt = True
        End If	'mainit
GetOut:

        ' Runs on every exit, including failures, so the spreadsheet is closed even when
        ' processing stopped early.
        closeSS()

        Call SetCtls(True)
        RunningFileNowBol = False
        ' ReDim without Preserve clears the field arrays for the next file while keeping the upper
        ' bound of Flds (none yet when no file was read, e.g. the map was not found).
        If Flds IsNot Nothing Then ReDim PrevFlds(UBound(Flds)), nxtFlds(UBound(Flds)), Flds(UBound(Flds))
        fnDebug("Pre Do It Exit " & PreDoIt & " " & pOutReason, 5, False, True, True)
        Exit Function

ErrHand:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Pre Do It Err=" & Ern & " " & Erd

        If MyTesting Then
            Stop
            Resume
        End If
        ' The error text is returned to the caller through pOutReason. Resume GetOut then runs the
        ' normal cleanup while the function still returns False.
        pOutReason = Msg
        DoErrorsNoReturn(Msg, "CRITICAL" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        Resume GetOut
    End Function

End Class
