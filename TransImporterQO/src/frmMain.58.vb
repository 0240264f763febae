' Handles the main form's folder-monitoring setup, the FTP monitoring warning, the payment-method
' combo boxes, new-file events and a set of menu and button handlers. Folder monitoring runs in
' one of two modes: the FileSystemWatcher FSW for instant detection, or Timer1 polling on the
' interval typed in txtFolderMonitoringSecs. FSW_Created hands new files to Timer1, so both modes
' end in the timer's handler. The methods share form-level fields such as bd, B, retB, WhereAT,
' Ern and Erd. Error paths follow one pattern: On Error jumps to ERH, which builds a message,
' stops in the debugger when MyTesting is set, and then passes the message to ErrorHandling.
Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Threading 'for Sleep
Imports System.diagnostics
Imports QBOAPIV3DT
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form
    '********************************************************************************************
    'Support
	
    Function DochkFolderMonitoringActive_CheckStateChanged(Optional ByRef pOutReason As String = "") As Boolean
        ' Brings FSW, Timer1, DoingFSWInstantMonitoring, the status labels and the Start/Stop menu
        ' items into line with chkFolderMonitoringActive. The mode is decided twice with nearly
        ' the same code, and the second pass sets the final state. The function returns True only
        ' when it reaches the end. Any GoTo DebugExit leaves the default Boolean value, False.
        ' pOutReason gets the last status text either way.
        Dim lOldPath As String = ""
        ' Cleared first so that callers never see text left over from an earlier call.
        pOutReason = ""

        ' The move-to folder is read before either pass runs and is normalised further down.
        lOldPath = FormMain.txtDispMoveToFolder.Text
        If chkFolderMonitoringActive.Checked Then
            ' Monitoring with "don't rename" would pick up the same files again on every scan, so
            ' the box is unchecked and the method returns False.
            If FormMain.optDispRenameFileDont.Checked Then
                pOutReason = "Folder Monitoring Requires File disposition to be set - so that the same files are not imported over and over."
                MsgBox("Folder Monitoring Requires File disposit to be set - so that the same files are not imported over and over.")
                chkFolderMonitoringActive.Checked = False
                DoingFSWInstantMonitoring = False
                GoTo DebugExit
            End If
            ' The seconds text picks the mode. A numeric zero means the instant watcher, a
            ' positive numeric means timer polling, and blank or non-numeric text also falls back
            ' to the instant watcher.
            If IsNumeric(txtFolderMonitoringSecs.Text) Then
                ' Under Option Strict Off this compares numbers, so any text that evaluates to
                ' zero, such as "0.0", selects the instant watcher. The second pass below uses
                ' the same test.
                If Val(txtFolderMonitoringSecs.Text) = "0" Then
                    'use file watcher for instant monitor
                    FSW.Filter = FormMain.txtPattern.Text
                    FSW.Path = MachinePath(FormMain.filInput.Path)
                    FSW.NotifyFilter = NotifyFilters.FileName Or NotifyFilters.DirectoryName Or NotifyFilters.LastAccess
                    FSW.EnableRaisingEvents = True
                    Timer1.Enabled = False
                    DoingFSWInstantMonitoring = True
                    lblMsg.Text = "Folder instant monitor is active"
                Else
                    ' With the value above zero, the watcher is turned off and Timer1 polls. Any
                    ' other value, for example a negative number, only updates the message and
                    ' leaves FSW and Timer1 as they were.
                    If ValDecSymFun(txtFolderMonitoringSecs.Text, "") > 0 Then
                        FSW.EnableRaisingEvents = False
                        DoingFSWInstantMonitoring = True
                        lblMsg.Text = "Folder monitor is active time in secs=" & txtFolderMonitoringSecs.Text
                        'Do the timer thing for monitoring
                        Timer1.Enabled = True
                    Else
                        lblMsg.Text = "Folder monitoring value is invalid=" & txtFolderMonitoringSecs.Text
                    End If
                End If
                pOutReason = lblMsg.Text
            Else
                ' Blank text and non-numeric text, such as "abc", both take the instant-watcher
                ' path.
                If txtFolderMonitoringSecs.Text = "" Then
                    'blank time-use file watcher for instant monitor
                    FSW.Filter = FormMain.txtPattern.Text
                    FSW.Path = MachinePath(FormMain.filInput.Path)
                    FSW.NotifyFilter = NotifyFilters.FileName Or NotifyFilters.DirectoryName Or NotifyFilters.LastAccess
                    FSW.EnableRaisingEvents = True
                    Timer1.Enabled = False
                    DoingFSWInstantMonitoring = True
                    lblMsg.Text = "Folder instant monitor is active"
                    pOutReason = lblMsg.Text
                Else
                    'nan num time-use file watcher for instant monitor
                    FSW.Filter = FormMain.txtPattern.Text
                    FSW.Path = MachinePath(FormMain.filInput.Path)
                    FSW.NotifyFilter = NotifyFilters.FileName Or NotifyFilters.DirectoryName Or NotifyFilters.LastAccess
                    FSW.EnableRaisingEvents = True
                    Timer1.Enabled = False
                    DoingFSWInstantMonitoring = True
                    lblMsg.Text = "Folder instant monitor is active"
                    pOutReason = lblMsg.Text
                End If
            End If
        Else
            ' Unchecked: the watcher stops raising events. Timer1 is not touched in this pass but
            ' is disabled in the second pass.
            FSW.EnableRaisingEvents = False
            DoingFSWInstantMonitoring = False
            lblMsg.Text = "Folder monitor is off "
            pOutReason = lblMsg.Text
        End If

        ' A bare folder name with no backslash is taken as relative to ProdPath. For example,
        ' "Done" gives one Split element, so UBound is 0 and it becomes SlashAdd(ProdPath &
        ' "Done", "\"). A %qbn% token is then replaced by QBCompanyName. sAR and sarCnt are
        ' form-level fields, so this also overwrites them.
        If lOldPath = "" Then
        Else
            sAR = Split(lOldPath, "\")
            sarCnt = UBound(sAR)
            If sarCnt = 0 Then
                lOldPath = SlashAdd(ProdPath & lOldPath, "\")
            End If
            lOldPath = Replace(lOldPath, "%qbn%", QBCompanyName)
        End If

        ' Second pass: it checks the disposition again and sets FSW, Timer1 and the flags once
        ' more, so its results are the ones in force when the method returns.
        If chkFolderMonitoringActive.Checked Then
            If FormMain.optDispRenameFileDont.Checked Then
                pOutReason = "Folder Monitoring Requires File disposition to be set - so that the same files are not imported over and over."
                MsgBox("Folder Monitoring Requires File disposit to be set - so that the same files are not imported over and over.")
                chkFolderMonitoringActive.Checked = False
                ' Unlike the first pass, this exit leaves DoingFSWInstantMonitoring as the first
                ' pass set it.
                GoTo DebugExit
            End If
            If IsNumeric(txtFolderMonitoringSecs.Text) Then
                ' Any text that evaluates to zero, such as "0.0", matches here as in the first
                ' pass.
                If Val(txtFolderMonitoringSecs.Text) = "0" Then
                    'use file watcher for instant monitor
                    FSW.Filter = FormMain.txtPattern.Text
                    FSW.Path = MachinePath(FormMain.filInput.Path)
                    FSW.NotifyFilter = NotifyFilters.FileName Or NotifyFilters.DirectoryName Or NotifyFilters.LastAccess
                    FSW.EnableRaisingEvents = True
                    Timer1.Enabled = False
                    DoingFSWInstantMonitoring = True
                    lblMsg.Text = "Folder instant monitor is active"
                Else
                    If ValDecSymFun(txtFolderMonitoringSecs.Text, "") > 0 Then
                        FSW.EnableRaisingEvents = False
                        ' In timer mode the flag ends up False, even though the first pass set it
                        ' True. Timer1 stays enabled from the first pass because this branch does
                        ' not change it.
                        DoingFSWInstantMonitoring = False
                        lblMsg.Text = "Folder monitor is active time in secs=" & txtFolderMonitoringSecs.Text
                    Else
                        lblMsg.Text = "Folder monitoring value is invalid=" & txtFolderMonitoringSecs.Text
                    End If
                End If
                pOutReason = lblMsg.Text
            Else
                If txtFolderMonitoringSecs.Text = "" Then
                    'blank time-use file watcher for instant monitor
                    FSW.Filter = FormMain.txtPattern.Text
                    FSW.Path = MachinePath(FormMain.filInput.Path)
                    FSW.NotifyFilter = NotifyFilters.FileName Or NotifyFilters.DirectoryName Or NotifyFilters.LastAccess
                    FSW.EnableRaisingEvents = True
                    Timer1.Enabled = False
                    DoingFSWInstantMonitoring = True
                    lblMsg.Text = "Folder instant monitor is active"
                    pOutReason = lblMsg.Text
                Else
                    'nan num time-use file watcher for instant monitor
                    FSW.Filter = FormMain.txtPattern.Text
                    FSW.Path = MachinePath(FormMain.filInput.Path)
                    FSW.NotifyFilter = NotifyFilters.FileName Or NotifyFilters.DirectoryName Or NotifyFilters.LastAccess
                    FSW.EnableRaisingEvents = True
                    Timer1.Enabled = False
                    DoingFSWInstantMonitoring = True
                    lblMsg.Text = "Folder instant monitor is active"
                    pOutReason = lblMsg.Text
                End If
            End If
        Else
            FSW.EnableRaisingEvents = False
            DoingFSWInstantMonitoring = False
            lblMsg.Text = "Folder monitor is off "
            pOutReason = lblMsg.Text
            ' Only the unchecked branch of this pass turns off FormMain's Timer1, which stops
            ' timer polling as well as the watcher.
            FormMain.Timer1.Enabled = False
        End If
        ' Final gate: if the checkbox is still checked with "don't rename", it is unchecked with a
        ' message and the menus are not changed.
        If chkFolderMonitoringActive.Checked AndAlso FormMain.optDispRenameFileDont.Checked Then
            MsgBox("Input file disposition must be set for Folder Monitoring")
            chkFolderMonitoringActive.Checked = False
        Else
            If chkFolderMonitoringActive.Checked Then
                ' The move-to folder must exist on disk before monitoring is confirmed. Otherwise
                ' the error is reported through ErrorHandling and the method returns False.
                If Not SysFileObj.FolderExists(FormMain.txtDispMoveToFolder.Text) Then
                    lblMsg.Text = "Move to folder is invalid " & FormMain.txtDispMoveToFolder.Text
                    ErrorHandling.DoErrorsNoReturn(lblMsg.Text, "INFO" & vbTab & lblMsg.Text, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, True, False, True, False, Nothing)
                    GoTo DebugExit
                End If
                If FSW.EnableRaisingEvents Then
                    lblMsg.Text = "Folder Monitoring activated. Timer set for " & txtFolderMonitoringSecs.Text & " secs."
                    fnDebug(lblMsg.Text, 5, False, True, True)
                    retB = 0
                    ' retB is set to 0 just above, so the first part of this test is always met
                    ' and only the numeric seconds check decides whether the menus change.
                    If (retB = MsgBoxResult.Yes OrElse retB = 0 OrElse retB = MsgBoxResult.Ok) AndAlso IsNumeric(txtFolderMonitoringSecs.Text) AndAlso txtFolderMonitoringSecs.Text > 0 Then
                        FormMain.mnuFolderMonitorStart.Enabled = False
                        FormMain.mnuFolderMonitorStop.Enabled = Not FormMain.mnuFolderMonitorStart.Enabled
                    End If
                End If
            Else
                ' Monitoring is off: the watcher and timer stop, and Start is enabled with Stop as
                ' its opposite.
                FSW.EnableRaisingEvents = False
                FormMain.Timer1.Enabled = False
                FormMain.lblMsg.Text = "Folder Monitoring disabled"
                fnDebug(lblMsg.Text, 5, False, True, True)
                FormMain.mnuFolderMonitorStart.Enabled = True
                FormMain.mnuFolderMonitorStop.Enabled = Not FormMain.mnuFolderMonitorStart.Enabled
            End If
            ' Copies the status text onto FormMain's label, which the exit log below reads.
            FormMain.lblMsg.Text = lblMsg.Text
            ' Whichever mechanism ended up running, the menus show Start disabled and Stop
            ' enabled.
            If Timer1.Enabled OrElse FSW.EnableRaisingEvents Then
                Me.mnuFolderMonitorStart.Enabled = False
                Me.mnuFolderMonitorStop.Enabled = True
            End If

        End If


        DochkFolderMonitoringActive_CheckStateChanged = True

DebugExit:
        ' Logs every exit, including early ones, with the reason, checkbox state, watcher state
        ' and label text.
        fnDebug("chk Folder Monitoring Active Check Changed " & pOutReason & "  active=" & CStr(chkFolderMonitoringActive.Checked) & " FSW=" & CStr(FSW.EnableRaisingEvents) & " msg=" & FormMain.lblMsg.Text, 5, False, True, True)

    End Function
    '*************************************************************************
    Private Sub chkFolderMonitoringActiveFTP_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkFolderMonitoringActiveFTP.CheckedChanged
        ' Warns when FTP monitoring is checked but FTP is not set up, or when FTP files would be
        ' left in place and imported again. It only shows a message and leaves the checkbox
        ' checked.
        Dim lMsg As String = ""
        ' Ignored until the main form has finished loading, so that setting control values during
        ' startup does not raise the warning.
        If Not MainComplete Then Exit Sub
        ' bd is a shared re-entrancy flag. It is set here and cleared at EXITSUB, so nested
        ' CheckedChanged events exit at once.
        If bd Then Exit Sub
        On Error GoTo ERH
        bd = True
        If chkFolderMonitoringActiveFTP.Checked Then
            With FormFTPSettings
                ' The messages add up, so both problems can appear in one box.
                If .txtFTPURL.Text = "" Then lMsg = lMsg & "FTP must be setup before you can monitor " & vbCrLf
                If .optFTPDispRenameFileDont.Checked Then lMsg = lMsg & "Monitoring requires that the FTP file be renamed with a different extension, moved or deleted "
            End With
            If lMsg <> "" Then
                MsgBox(lMsg)
            End If
        End If
EXITSUB:
        ' Both the normal path and the error path (through Resume EXITSUB) pass here, so bd is
        ' always reset.
        bd = False
        Exit Sub
ERH:
        Ern = Err.Number
        Erd = Err.Description
        lMsg = Trim("Err=" & Ern & " " & Erd & " " & lMsg)
        ' While testing, execution stops in the debugger and then retries the failing line.
        If MyTesting Then Stop : Resume
        MsgBox(lMsg)
        Resume EXITSUB

    End Sub
    Function AddAmtsToArray(pResponseList As Object, Optional ByRef pOutReason As String = "") As Boolean
        Dim lPos As New Integer


        On Error GoTo ERH

        WhereAT = "Add Amts to Array exit=" & CStr(lPos)
        Exit Function
ERH:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Add Amts To Array Err=" & Ern & " " & Erd & " " & WhereAT
        If MyTesting Then Stop : Resume Next : Resume
        ErrorHandling.DoErrorsNoReturn(Msg, "ERROR" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)

    End Function


    Private Sub cmdRefresh_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles cmdRefresh.Click

        ' Applies the pattern text to the file list before refreshing, so the list shows only
        ' files that match it.
        filInput.Pattern = txtPattern.Text
        filInput.Refresh()

    End Sub

    Private Sub chkInventoryAdjustments_CheckedChanged(sender As Object, e As EventArgs) Handles chkInventoryAdjustments.CheckedChanged
        ' The two inventory options are mutually exclusive. Unchecking the other box fires its
        ' handler, but that handler only acts on Checked, so the events do not loop.
        If chkInventoryAdjustments.Checked Then
            chkInventoryTransfer.Checked = False
        End If
    End Sub

    Private Sub chkInventoryTransfer_CheckedChanged(sender As Object, e As EventArgs) Handles chkInventoryTransfer.CheckedChanged
        If chkInventoryTransfer.Checked Then
            chkInventoryAdjustments.Checked = False
        End If
    End Sub

    Private Sub cmdHideTabs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHideTabs.Click
        Dim lName As String
        ' Removes tab pages whose captions start with placeholder text. For example, "Tab 3",
        ' "TabPage2", "Internal log" and "Not Used" are removed, while "Tabular" is kept because
        ' it lacks the space after "Tab".
        For Each TabPage In SSTab1.TabPages()
            lName = TabPage.Text
            If Microsoft.VisualBasic.Left(lName, 4) = "Tab " OrElse Microsoft.VisualBasic.Left(lName, 8) = "Internal" OrElse Microsoft.VisualBasic.Left(lName, 7) = "TabPage" OrElse Microsoft.VisualBasic.Left(lName, 8) = "Not Used" Then SSTab1.TabPages.Remove(TabPage)
        Next TabPage


    End Sub

    Private Sub FTPDownloadAndImportToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FTPDownloadAndImportToolStripMenuItem.Click
        ' SetCtls(True) runs after the download or import to turn the controls back on.
        DoCmdFTPDownloadAndImport("")
        SetCtls(True)
    End Sub
    Private Sub FTODownloadONLYToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FTODownloadONLYToolStripMenuItem.Click
        DoFTPDownloadONly("")
        SetCtls(True)
    End Sub
    Private Sub cboItemSubtotal_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cboItemSubtotal.Validating

    End Sub
    Private Sub PopulatePaymentMethods()
        ' Fills the payment-method combo with "name ~type" entries and the type combo with each
        ' distinct type. Both combos start with a blank entry. The method list is queried only
        ' when the cached collection is Nothing.
        Dim lPos As New Integer
        Dim PaymentMethodLast As String = ""
        Dim PaymentMethodTypeLast As String = ""
        Dim h As Integer = 0


        On Error GoTo ERH
        fnDebug("Populate Payment Methods Entered ", 5, False, True, True)

        ' B is a form-level flag. It stays True when the collection already exists and otherwise
        ' takes the result of the query.
        B = True
        cboDepositAutoPaymentPM.Items.Clear()
        cboDepositAutoPaymentPM.Items.Add("")
        cboDepositAutoPaymentPMType.Items.Clear()
        cboDepositAutoPaymentPMType.Items.Add("")
        If qbCommonQBOV3.aQBCom.PaymentMethodCollection Is Nothing Then
            B = qbCommonQBOV3.aQBCom.PaymentMethodQuerySub("", "", "", "", "")
        Else
            fnDebug("Populate Payment Methods - Payment method not nothing ", 5, False, True, True)

        End If

        If B Then
            WhereAT = "PPM - Loop enter "
            ' The loop variable is a qbCommonQBOV3 member, so after the loop it still holds the
            ' last method visited.
            For Each qbCommonQBOV3.PaymentMethodRet In qbCommonQBOV3.PaymentMethodCollection
                WhereAT = "PPM - Loop #=" & CStr(h)
                PaymentMethodLast = qbCommonQBOV3.PaymentMethodRet.Name
                ' A method with no type is only logged and is added to neither combo.
                If qbCommonQBOV3.PaymentMethodRet.Type Is Nothing Then
                    fnDebug("Populate Payment Methods - Payment method type is nothing " & PaymentMethodLast, 5, False, True, True)
                Else
                    PaymentMethodTypeLast = qbCommonQBOV3.PaymentMethodRet.Type
                    WhereAT = "PPM - Loop type #=" & CStr(h) & " type=" & PaymentMethodTypeLast & " name=" & PaymentMethodLast
                    ' The wide gap and "~" separate the name from its type in one combo item.
                    cboDepositAutoPaymentPM.Items.Add(PaymentMethodLast & "       ~" & PaymentMethodTypeLast)
                    ' A linear scan removes duplicate types. A match jumps past the Add. For
                    ' example, two methods with the same type give three method items (blank plus
                    ' two) and two type items (blank plus one).
                    For lPos = 0 To cboDepositAutoPaymentPMType.Items.Count - 1
                        If cboDepositAutoPaymentPMType.Items.Item(lPos) = PaymentMethodTypeLast Then GoTo PaymentMethodTypes
                    Next lPos
                    cboDepositAutoPaymentPMType.Items.Add(PaymentMethodTypeLast)
                    WhereAT = "PPM - Loop #=" & CStr(h) & " type=" & PaymentMethodTypeLast & " name=" & PaymentMethodLast


                End If
PaymentMethodTypes:
                ' h counts every method visited, including those skipped for having no type, and
                ' is written to the exit log.
                h = h + 1
            Next qbCommonQBOV3.PaymentMethodRet
        Else
            fnDebug("Populate Payment Methods - not doing collection ", 5, False, True, True)
        End If
        fnDebug("Populate Payment Methods exit Count=" & CStr(h), 5, False, True, True)

        Exit Sub
ERH:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Populate Payment Methods Err=" & Ern & " " & Erd & " " & WhereAT
        If MyTesting Then Stop : Resume
        ' The CancelStop variant adds a Cancel choice, as its prompt text shows.
        ErrorHandling.DoErrorsNoReturnCancelStop(Msg, "CRITICAL" & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)

    End Sub
    
    Private Sub lblCopyRight_DblClick(eventSender As Object, eventArgs As System.EventArgs) Handles lblCopyRight.DoubleClick
        Dim lTmp As String = ""

        ' The update check runs only when the label shows that an update is available.
        If InStr(lblCopyRight.Text, "is an update available") > 0 Then
            frmProductUpdate.DoCheckForUpdate(lTmp)

        End If

    End Sub

    Private Sub FSW_Created(sender As Object, e As FileSystemEventArgs) Handles FSW.Created
        Dim lThreadId As Integer
        Dim lReason As String = ""
        Dim lSourceFFN As String

        'A file has been created in the folder
        SyncLock "FWS_CREATED"
            Dim lFileName As String = e.Name
            Dim lFFN As String = e.FullPath
            ' The thread details are kept in locals and in B2 and B3 for inspection. Nothing below
            ' uses them.
            Dim cThread As Thread = Thread.CurrentThread
            Dim lTName = cThread.Name
            Dim lTId As String = cThread.ManagedThreadId.ToString
            lThreadId = cThread.ManagedThreadId
            B2 = cThread.IsAlive
            B3 = cThread.IsBackground
            Dim lAppDomain As Integer = AppDomain.GetCurrentThreadId()


            'Work with new file - create so don't need to check for extension
            lSourceFFN = e.FullPath
            fnDebug("FSW Created Entenred file=" & lSourceFFN & " Count now=" & CStr(filInput.Items.Count), 5, False, True, True)
            'timer maybe resetting RunningFileNow
            If Not RunningFileNowBol Then
                Timer1.Interval = 500
                TimerRunningLng = 0
                Timer1.Enabled = True 'must fold everything else over
            End If
        End SyncLock
        fnDebug("FWS Created Exit, Reason=" & lReason & " FFN=" & lSourceFFN, 5, False, True, True)

    End Sub

    
    Private Sub Label38_DoubleClick(sender As Object, e As EventArgs) Handles Label38.DoubleClick
        DoItemsCols()
    End Sub

    Private Sub cmdPickAccnt_Click(sender As Object, e As EventArgs) Handles cmdPickAccnt.Click
        lblMsg.Text = "Not yet functional"
        MsgBox(lblMsg.Text)
    End Sub

    Private Sub cmdPickItems_Click(sender As Object, e As EventArgs) Handles cmdPickItems.Click
        Dim lPass As String = ""
        ' The pick list is initialised first, and nothing else runs if that fails.
        If frmPickList.Logical_Form_load(lPass) Then
            ' retB is reset so that the load below happens only when the user answers Yes to the
            ' prompt shown for an empty item collection.
            retB = 0
            lPass = ""
            If QBOAPIV3DT.QBAPIV3Cl.ItemCollection Is Nothing OrElse QBOAPIV3DT.QBAPIV3Cl.ItemCollection.Count = 0 Then
                retB = MyMsgBox("It appears that the items were not yet loaded. Load then now?", MsgBoxStyle.YesNo, "", Nothing, Nothing)
            End If
            If retB = MsgBoxResult.Yes Then
                SetCtls(False)
                If Not GetItemsAndPopulateCBO(Nothing, True, Nothing, lPass) Then 'populates combo
                    lblMsg.Text = "Items failed to load "
                Else
                    ' The format groups thousands. For example, 12345 items shows as "12,345".
                    lblMsg.Text = "Items loaded count=" & VB6.Format(QBOAPIV3DT.QBAPIV3Cl.ItemCollection.Count, "#,###,##0")
                End If
            End If
            frmPickList.ShowDialog()
            ' An empty return means nothing was picked. Otherwise the value goes to the clipboard
            ' unless clipboard use is turned off.
            If PickReturnValue <> "" Then
                If Not bClipBoardDisabled Then
                    Clipboard.Clear()
                    Clipboard.SetText(PickReturnValue)
                    lblMsg.Text = "Now in clipboard ready for pasting=" & PickReturnValue
                End If
            End If
        End If
        ' Controls are re-enabled on every path, including the one where SetCtls(False) ran before
        ' loading items.
        SetCtls(True)

    End Sub

    Private Sub txtItemExtra_DoubleClick(sender As Object, e As EventArgs)
        Dim lTmp As String = ""

    End Sub

    Private Sub FolderMonitoringSettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FolderMonitoringSettingsToolStripMenuItem.Click
        ' Levels of thisPV below 7 only get the message. The settings tabs are not opened.
        If thisPV < 7 Then
            lblMsg.Text = "Folder monitoring requires the Gold Edition or Better"
            Exit Sub
        End If
        TabControlSettings.SelectTab(tabPControl)
        SSTab1.SelectTab(TabSettings)


    End Sub

    Private Sub optRPApplyAuto_CheckedChanged(sender As Object, e As EventArgs) Handles optRPApplyAuto.CheckedChanged

    End Sub

    Private Sub cmdRPMore_Click(sender As Object, e As EventArgs) Handles cmdRPMore.Click
        SSTab1.SelectTab(TabPaymentSettings)

    End Sub

    Private Sub PayFoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PayFoToolStripMenuItem.Click
        Dim lRep As String = ""
        DoPayForRenewal(lRep)

    End Sub

    Private Sub Me_SizeChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.SizeChanged
        ' Layout updates are skipped while the tray icon is visible.
        If Not NotifyIcon1.Visible Then
            DoFormScreenChanged(Me, LastSize)
        End If
    End Sub
    Private Sub IncreaseFontToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles IncreaseFontToolStripMenuItem.Click
        ' DoFontSize gets +2 here and -2 in the decrease handler.
        DoFontSize(Me, 2)
    End Sub
    Private Sub DecreaseFontToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DecreaseFontToolStripMenuItem.Click
        DoFontSize(Me, -2)
    End Sub

    Private Sub LookupAndReplaceMappingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LookupAndReplaceMappingToolStripMenuItem.Click
        Dim lPass As String = ""
        ' The settings form is opened on its lookup/replace tab. An already visible form is
        ' brought to the front, otherwise it is shown modally.
        If FormSettings.Logical_Form_Load(FormSettings.TabLookupRep, lPass) Then
            lblMsg.Text = "Loading Form "
            lblMsg.Refresh()
            If FormSettings.Visible Then
                FormSettings.BringToFront()
            Else
                FormSettings.ShowDialog()
            End If
        Else
            lblMsg.Text = "Failure to initialize form " & lPass
        End If
        Exit Sub
    End Sub

    Private Sub BuyMeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BuyMeToolStripMenuItem.Click
        Dim lCmd As String = "http://www.shop.example/zencart/BuyProduct.php?ProdID=TIQBO1"
        Dim lPVStr As String = ""
        If DoingQBOE Then lCmd = lCmd & "&QBOE=T"
        ' The opt parameter carries the pvLevelsAR entry for the current level, and stays empty
        ' when thisPV is 0 or lower. The link is opened with ShellExecute.
        If thisPV > 0 Then lPVStr = pvLevelsAR(thisPV)
        lCmd = "http://www.shop.example/ZenCart/index.php?main_page=product_info&cPath=2_19&products_id=290&opt=" & lPVStr
        retB = ShellExecute(0, vbNullString, lCmd, vbNullString, LorveTorPath, vbNormalFocus)
        Exit Sub


    End Sub

    Private Sub chkStepThru_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkStepThru.CheckStateChanged
        If chkStepThru.Checked Then
            ' The original colour is saved as an OLE value before the red highlight is applied,
            ' and the unchecked branch converts it back to restore the colour.
            intOriginalBackColorStep = System.Drawing.ColorTranslator.ToOle(chkStepThru.BackColor)
            chkStepThru.BackColor = Color.Red
            chkStepThru.Font = VB6.FontChangeBold(chkStepThru.Font, True)
        Else
            chkStepThru.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(intOriginalBackColorStep))
            chkStepThru.Font = VB6.FontChangeBold(chkStepThru.Font, False)
        End If
    End Sub

    Private Sub mnuCloseOpenQB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCloseOpenQB.Click
        doCloseQB()

    End Sub

    Private Sub doCloseQB(Optional ByVal pDisconnect = Nothing)
        ' The menu caption holds the toggle state. A caption starting with "Close" means
        ' connected, and the caption set after a successful open starts with "Close" so the next
        ' click closes.
        If mnuCloseOpenQB.Text.StartsWith("Close") Then
            retB = MsgBox("Close QuickBooks connection?. This does not require QuickBooksre-authorization.", MsgBoxStyle.YesNo)
            If retB = MsgBoxResult.No Then Exit Sub
            If qbCommonQBOV3.QBOpened Then
                Call qbCommonQBOV3.QBClose()
                lblMsg.Text = "QuickBooks connection is now closed"
            Else
                lblMsg.Text = "QuickBooks connection is already closed"
            End If
            mnuCloseOpenQB.Text = "Open Connection to QuickBooks"
            tmrLogoff.Enabled = False

        Else
            If qbCommonQBOV3.QBOpen("", "", True, False, "", False, True, lblMsg.Text) Then
                lblMsg.Text = "QuickBooks connection openned " & lblMsg.Text
                mnuCloseOpenQB.Text = "Close Connenction to QuickBooks"
                ' The logoff setting is in minutes and is converted to milliseconds. For example,
                ' 5 gives 300000.
                qbCommonQBOV3.TimerIdleLogoff = Val(FormSettingsBase.nupQBLogoff.Value) * 60000
                tmrLogoff.Enabled = True
            Else
                lblMsg.Text = "QuickBooks connection failed to open " & lblMsg.Text
            End If
        End If

    End Sub
    Sub mnuCloseQB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCloseQB.Click
        ' Unlike the toggle above, this menu item always calls DoAPPDisconnect.
        Call DoAPPDisconnect("")
    End Sub
End Class
