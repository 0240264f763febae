' Event handlers and helpers on the main form that list the sheets of a selected input file,
' download files by FTP with or without running the import, restore the form from the tray icon,
' test email settings, restart the application to reconnect, reset the column-mapping dropdowns,
' and load customers into the customer dropdowns. The filInput list links the FTP routines to the
' sheet lister: FTP downloads fill and select it, and DoOpenForSheets reads its selection. The FTP
' settings form's ReturnNow flag is set True while a download runs and set back to False on every
' exit path of both FTP routines. lblMsg carries status text, and SetCtls(False)/SetCtls(True)
' brackets long operations. ClearRegCBOCols clears MainComplete while it rebuilds dropdowns, which
' keeps handlers gated on that flag, such as the folder-monitoring one, from acting.
Option Explicit On

Imports QBOAPIV3DT

Partial Class frmMain

    Inherits System.Windows.Forms.Form

#Disable Warning IDE1006 ' Naming Styles

    Private Sub FTPSettingsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FTPSettingsToolStripMenuItem.Click
        Dim Inty As String = "0"

        ' The dialog opens only if Logical_Form_Load returns True, so a failed load shows nothing.
        If My.Forms.frmFTPSettings.Logical_Form_Load Then My.Forms.frmFTPSettings.ShowDialog()

    End Sub

    Private Sub cmdOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpen.Click

        DoOpenForSheets()

    End Sub

    ''' <summary>
    ''' Reads only the first selected file in filInput. With pClose True (the default) it closes the
    ''' spreadsheet and returns once cboSheet is filled; with pClose False it leaves the loop with
    ''' the spreadsheet still open. If openSS fails, nothing is listed.
    ''' </summary>
    Private Sub DoOpenForSheets(Optional pClose As Boolean = True)
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim file2Open As String = ""

        For i = 0 To filInput.Items.Count - 1
            If filInput.GetSelected(i) Then
                ' SlashAdd makes sure the folder ends in a backslash before the file name is
                ' added.
                file2Open = CommonM.SlashAdd(filInput.Path, "\") & filInput.Items(i).ToString
                If Not openSS(file2Open, WB, WS, "1", False, "O", Nothing, "") Then Exit For
                Me.cboSheet.Items.Clear()
                ' A blank first entry gives the dropdown a "no sheet" choice, so sheet names start
                ' at index 1.
                Me.cboSheet.Items.Add("")
                ' Sheets are indexed from 1, so j + 1 is used. For sheets "Jan" and "Feb" the
                ' items become "", "Jan", "Feb", and index 1 selects "Jan".
                For j = 0 To WB.Sheets.Count - 1
                    Me.cboSheet.Items.Add(WB.Sheets(j + 1).Name)
                Next
                If Me.cboSheet.Items.Count >= 1 Then
                    Me.cboSheet.SelectedIndex = 1
                End If
                If Not pClose Then Exit For
                closeSS()
                Exit Sub
            End If
        Next

    End Sub

    Private Sub cmdFTPDownloadAndImport_Click(sender As System.Object, e As System.EventArgs) Handles cmdFTPDownloadAndImport.Click

        Dim pOutReason As String = ""

        ' ControlsThe control re-enable below runs on every outcome, because the failure paths in
        ' DoCmdFTPDownloadAndImport jump to WrapUp without calling SetCtls(True).
        Me.DoCmdFTPDownloadAndImport(pOutReason)
        Call SetCtls(True)

    End Sub

    ''' <summary>
    ''' Steps are: check the edition, disable controls, download all files, copy the FTP form's file
    ''' list into filInput with every entry selected, then pass to PreDoIt. Any failure writes its
    ''' reason to pOutReason, clears ReturnNow and logs at WrapUp. The success path exits before
    ''' WrapUp.
    ''' </summary>
    Private Sub DoCmdFTPDownloadAndImport(Optional ByRef pOutReason As String = "")
        Dim i As Integer = 0
        Dim BuildMsg As String

        retB = 0
        pOutReason = ""
        Dim bDone As Boolean

        ' Edition levels below 7 are rejected. The message names the current level through
        ' pvLevelsAR(thisPV).
        If thisPV < 7 Then
            pOutReason = "Not supported in the " & pvLevelsAR(thisPV) & " Edition, requires Gold Edition or Better "
            FormFTPSettings.ReturnNow = False
            GoTo WrapUp
        End If

        Call SetCtls(False)
        Call fnDebug("cmd FTP Download and Import Entered ", 5, False, True, True)

        ' ReturnNow stays True only for the length of the download and import. Each exit below
        ' sets it back to False.
        FormFTPSettings.ReturnNow = True

        If Not FormFTPSettings.DoCmdDownloadAll(pOutReason) Then
            lblMsg.Text = pOutReason
            FormFTPSettings.ReturnNow = False
            GoTo WrapUp
        End If

        i = i
        filInput.Items.Clear()
        ' Replaces filInput's contents with the downloaded names and selects each one, so the
        ' import works on exactly this batch.
        For i = 0 To FormFTPSettings.lstFTPFileIn.Items.Count - 1
            filInput.Items.Add(FormFTPSettings.lstFTPFileIn.Items.Item(i).ToString)
            filInput.SetSelected(i, True)
        Next

        ' An empty download ends here with "Nothing to import " and does not run PreDoIt.
        If filInput.SelectedItems.Count = 0 Then
            pOutReason = "Nothing to import "
            lblMsg.Text = pOutReason
            FormFTPSettings.ReturnNow = False
            GoTo WrapUp
        Else
            Call fnDebug("cmdFTPDownloadAndImport download complete ", 5, False, True, True)
        End If


        '***** 20 02 02
        bClipBoardDisabled = (FormSettingsBase.chkClipboardDisabled.Checked Or Me.optStopOnNone.Checked)
        Call SetCtls(False)


        ' A blank start row defaults to "1" before the import reads it.
        If txtRowStart.Text = "" Then txtRowStart.Text = "1"

        If Not PreDoIt(pOutReason) Then
            FormFTPSettings.ReturnNow = False
            GoTo WrapUp
        End If

        ' After a successful PreDoIt the spreadsheet is closed and controls are re-enabled here,
        ' because this path returns before reaching WrapUp.
        closeSS()
        FormFTPSettings.ReturnNow = False
        bDone = True
        Call SetCtls(True)
        Exit Sub

WrapUp:
        BuildMsg = "Do Cmd FTP Download and Import Exit " & bDone & " " & pOutReason

        Call fnDebug(BuildMsg, 5, False, True, True)

    End Sub

    Private Sub cmdFTPDownloadOnly_Click(sender As System.Object, e As System.EventArgs) Handles cmdFTPDownloadOnly.Click

        Dim pOutReason As String = ""

        Call DoFTPDownloadONly(pOutReason)
        Call SetCtls(True)

    End Sub

    ''' <summary>
    ''' Unlike the download-and-import routine, this does not refill filInput from the FTP form. It
    ''' only selects whatever filInput already holds. Every path, failures included, goes through
    ''' WrapUp, which clears ReturnNow and re-enables controls.
    ''' </summary>
    Private Sub DoFTPDownloadONly(Optional ByRef pOutReason As String = "")
        Dim i As Integer = 0

        retB = 0
        pOutReason = ""

        Call fnDebug("cmdFTPDownloadAndImport Entered ", 5, False, True, True)
        Dim bDone As Boolean

        If thisPV < 7 Then
            pOutReason = "Not supported in the " & pvLevelsAR(thisPV) & " Edition, requires Gold Edition or Better "
            FormFTPSettings.ReturnNow = False
            GoTo WrapUp
        End If

        My.Forms.frmFTPSettings.ReturnNow = True
        If Not My.Forms.frmFTPSettings.DoCmdDownloadAll(pOutReason) Then
            lblMsg.Text = pOutReason
            GoTo WrapUp
        End If

        ' Selects every current entry so a later import picks all of them up.
        For i = 0 To filInput.Items.Count - 1
            filInput.SetSelected(i, True)
        Next

        If filInput.SelectedItems.Count = 0 Then
            lblMsg.Text = "Nothing to import "
        Else
            i = i
        End If

        My.Forms.frmFTPSettings.ReturnNow = False
        bDone = True

WrapUp:
        My.Forms.frmFTPSettings.ReturnNow = False
        Call SetCtls(True)
        Call fnDebug("Do Cmd FTP Download Only Exit " & bDone & " " & pOutReason, 5, False, True, True)

    End Sub


    Private Sub tmrTest_Tick(sender As System.Object, e As System.EventArgs) Handles tmrTest.Tick

        ' The timer is stopped while the 5000 ms notification call runs, so no further tick fires
        ' during it, and is restarted afterwards.
        Me.tmrTest.Enabled = False
        If SendSystrayNotifications("Test " & Now, 5000, False, "") Then
            L = L
        Else
            L = L
        End If

        Me.tmrTest.Enabled = True

    End Sub

    Private Sub NotifyIcon1_Click(sender As System.Object, e As System.EventArgs)

        L = L
    End Sub

    Private Sub NotifyIcon1_MouseClick(sender As System.Object, e As System.EventArgs)

        Dim mea_arg As System.Windows.Forms.MouseEventArgs
        ' DirectCast requires e to really be a MouseEventArgs, or an InvalidCastException is
        ' thrown.
        mea_arg = DirectCast(e, MouseEventArgs)

        ' Left and right clicks both show the form and restore it from minimized. Other buttons do
        ' nothing.
        If mea_arg.Button = MouseButtons.Left Then
            Me.Show()
            Me.WindowState = FormWindowState.Normal
        ElseIf mea_arg.Button = MouseButtons.Right Then
            Me.Show()
            Me.WindowState = FormWindowState.Normal
        Else
            L = L
        End If

    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick

        OpenScreenFromSystray()


    End Sub
    Private Sub txtEmailFrom_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtEmailFrom.TextChanged

        ' The match ignores case because the text is upper-cased first. Port 587 with SSL and the
        ' Gmail SMTP host are filled in only when the related fields are blank, so values the user
        ' typed are kept.
        If txtEmailFrom.Text.ToUpper.Contains("@GMAIL.COM") Then
            lblMsg.Text = "gmail requires less secure application settings in GMAIL"
            If Me.chkEmailSSL.Text.Trim = "" Then
                Me.txtEmailSMTPport.Text = "587"
                Me.chkEmailSSL.Checked = True
            End If
            If Me.txtEmailSMTPhost.Text.Trim = "" Then
                Me.txtEmailSMTPhost.Text = "smtp.gmail.com"
            End If
        End If

    End Sub

    Private Sub cmdEmailTest_Click(sender As System.Object, e As System.EventArgs) Handles cmdEmailTest.Click
        Dim emsg As String = ""

        emsg = ""
        Try
            ' If the email requirements check fails, the method jumps to WrapUp, which still
            ' re-enables controls.
            If Not CheckRequirementsEmail() Then GoTo WrapUp
            Call SetCtls(False)
            If Not DoSendEmailFromSettings("Integrator - Test Mail", "Integrator - Test Mail", emsg) Then
                ' A Cancel left in CommonM.retB by the send skips the warning prompt.
                If CommonM.retB = MsgBoxResult.Cancel Then GoTo WrapUp
                emsg = "Send to do email notification " & emsg
                lblMsg.Text = emsg
                Call DoErrorsNoReturnCancelStop(emsg, "WARNING", "Hit YES to continue, NO to terminate, Cancel to cancel operation",
                       MsgBoxStyle.YesNo, MsgBoxResult.No, False, False, True, False, Nothing)
            End If

        Catch ex As Exception
            ' The message combines the VB error number, the exception text and any inner exception
            ' text.
            emsg = "Email Test Err=" & Err.Number & " " & ex.Message
            If (Not ex.InnerException Is Nothing) Then emsg &= " " & ex.InnerException.Message

            If MyTesting Then System.Diagnostics.Debugger.Break()
            Call DoErrorsNoReturn(emsg, "CRITICAL" & vbTab & CommonM.InCntWorkingOn & vbTab & TheName & vbTab & emsg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, MsgBoxResult.No, False, False, True, False, Nothing)
        End Try

WrapUp:
        Call SetCtls(True)

    End Sub

    Private Sub cmdManageConnection_Click(sender As System.Object, e As System.EventArgs) Handles cmdManageConnection.Click
        Dim sAppPath As String
        Dim myStringCmd As String
        Dim Msg As String
        Msg = ""
        iNop = iNop

        ' Nothing happens unless the user answers Yes, read back from CommonM.retB.
        Msg = "Reconnect to QuickBooks request restart of this app. Do this now?"
        Call DoErrorsNoReturn(Msg, "INFO" & vbTab & vbTab & vbTab & Msg, "", MsgBoxStyle.YesNo, MsgBoxResult.No, True, False, True, False, Nothing)
        If CommonM.retB <> MsgBoxResult.Yes Then Exit Sub

        sAppPath = OSCommon.AppPath
        If Strings.Right(sAppPath, 1) <> "\" Then sAppPath = sAppPath & "\"
        sAppPath = sAppPath & My.Application.Info.AssemblyName
        If CommonM.retB <> MsgBoxResult.Yes Then Exit Sub

        ' The spreadsheet and the session are closed before the new process is launched and
        ' CloseEnd ends this one.
        closeSS()
        Call QBClose()
        myStringCmd = OSCommon.AppPath
        ' Adds a trailing backslash if missing so the executable name joins the folder correctly.
        If Strings.Right(myStringCmd, 1) <> "\" Then myStringCmd = myStringCmd & "\"
        myStringCmd = myStringCmd & My.Application.Info.ProductName & ".exe"
        Dim myCmdMsg As String = ""
        myCmdMsg = myStringCmd & myCmdMsg & " restarting" & myCmdMsg

        Call fnDebug("cmd Manage Connection Click, Shelling " & myCmdMsg, 5, False, True, True)

        Shell(MachinePath(myCmdMsg), AppWinStyle.NormalFocus)
        Call CloseEnd()

    End Sub

    Private Sub mnuTestNotification_Click(sender As System.Object, e As System.EventArgs) Handles mnuTestNotification.Click

        Dim isVisible As Boolean = NotifyIcon1.Visible
        ' Sends a 3000 ms test notification stamped with the current time.
        SendNotification("Test " & Now, 3000, "")

    End Sub

    Private Overloads Sub chkFolderMonitoringActive_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkFolderMonitoringActive.CheckStateChanged
        Dim Index As Integer = 0
        Dim msg As String = ""

        ' Ignored until MainComplete is True, so check-state changes during startup or a dropdown
        ' reset are not acted on.
        If MainComplete Then
            If Not DochkFolderMonitoringActive_CheckStateChanged(msg) Then Index = Index
            ' Logs the checkbox state alongside FSW.EnableRaisingEvents so the two can be compared
            ' after the change.
            Call fnDebug("chk Folder Monitoring Active Check Changed " & msg & "  active=" & Me.chkFolderMonitoringActive.Checked _
                & " FSW=" & Me.FSW.EnableRaisingEvents & " msg=" & FormMain.lblMsg.Text, 5, False, True, True)
        End If

    End Sub

    Private Sub mnuWriteReview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWriteReview.Click
        Dim url As String = ""

        url = "https://quickbooks.intuit.com/app/apps/appdetails/TransImporterQO"
        ' Opens the address with the default shell verb and show command 1. The ShellExecute
        ' result is stored in retB.
        retB = ShellExecute(0, vbNullString, url, vbNullString, AaaTeXEXEPath, 1)

    End Sub

#Enable Warning IDE1006 ' Naming Styles

    ''' <summary>
    ''' Returns True only if every loop completes. After an exception the result stays False and the
    ''' error goes to pOutReason and the debug log. MainComplete is set True again on both paths.
    ''' </summary>
    Public Function ClearRegCBOCols(Optional ByRef pOutReason As String = "") As Boolean

        pOutReason = ""

        Dim iCol As Short = 0
        Dim j As Short

        MainComplete = False

        Try
            ' cboCol lists are filled only when empty, so existing lists are kept and only the
            ' selection is reset to the blank entry at index 0.
            For Each CBO In cboCol
                Dim sName As String = CBO.Name
                If CBO.Items.Count = 0 Then
                    CBO.Items.Add("")
                    ' Each list is a blank entry followed by ColNames(1) to ColNames(ColsAZMax).
                    ' For a ColsAZMax of 3 that gives 4 items, and index 0 selects the blank.
                    For j = 1 To ColsAZMax
                        CBO.Items.Add(ColNames(j))
                    Next j
                End If
                CBO.SelectedIndex = 0
                iCol += 1
            Next

            '```yy
            For Each CBO In cboColItemExtra
                ' These lists are cleared first, so the empty check below always passes and they
                ' are always rebuilt.
                CBO.Items.Clear()
                If CBO.Items.Count = 0 Then
                    CBO.Items.Add("")
                    For j = 1 To ColsAZMax
                        CBO.Items.Add(ColNames(j))
                    Next j
                End If
                CBO.SelectedIndex = 0
            Next

            '```yy
            For Each CBO In cboCFCust
                ' For these combos only the selection is reset. Their items are left as they are.
                If CBO.Items.Count > 0 Then CBO.SelectedIndex = 0
            Next

            '```yy
            For Each txt In txtItemExtra
                txt.Text = ""
            Next

            MainComplete = True
            Me.lblMsg.Text = "Main Column Dropdowns clearned "
            Me.lblMsg.Refresh()
            ClearRegCBOCols = True

        Catch ex As Exception
            Ern = Err.Number
            Erd = ex.Message

            pOutReason = "Clear Reg CBO Col Err=" & Err.Number & " " & ex.Message
            If Not ex.InnerException Is Nothing Then pOutReason &= " " & ex.InnerException.Message
            Dim mystack As String
            mystack = Strings.Right(ex.StackTrace, 20)
            If MyTesting Then
                pOutReason &= " " & ex.StackTrace.ToString
                System.Diagnostics.Debugger.Break()
            End If
            Call CommonM.fnDebug("Clear Reg CBO Cols Error " & Ern & " " & Erd, 5, False, True, True)
        End Try

        MainComplete = True

    End Function
    ''' <summary>
    ''' Resets every column dropdown group in turn. The result of ClearRegCBOCols is not checked.
    ''' After an error outside testing mode, the message is logged and shown and the function
    ''' returns False. In testing mode Resume Next continues after the failing line.
    ''' </summary>
    Public Function ClearCBOCols() As Boolean
        On Error GoTo L0

        Dim sReason As String = ""
        Call ClearRegCBOCols(sReason)

        Call ClearCBOTrnsTypeCols()
        Call ClearcboSpecCols()
        For Each CBO In cboSpecAction
            CBO.Items.Clear()
            CBO.Items.Add("")
            ' Each special-action combo offers only a blank and "Reverse".
            CBO.Items.Add("Reverse")
        Next
        Call ClearCBOCustomFldsCols()

WrapUp:
        Me.lblMsg.Text = "Column Dropdowns clearned "
        Return True
        Exit Function
L0:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Clear CBO Cols Err=" & CommonM.Ern & " " & Erd
        If MyTesting Then
            System.Diagnostics.Debugger.Break()
            Resume Next
        Else
        End If
        Call CommonM.fnDebug(Msg, 5, False, True, True)
        Me.lblMsg.Text = Msg
    End Function

    ''' <summary>
    ''' Rebuilds each custom-field column list with a blank followed by the column names. Both the
    ''' normal path and the error path return True.
    ''' </summary>
    Private Function ClearCBOCustomFldsCols() As Boolean
        On Error GoTo L1

        Dim j As Short

        For Each CBO In aTransImporterM.FormMain.cboColCFCust
            CBO.Items.Clear()
            CBO.Items.Add("")
            For j = 1 To aTransImporterM.ColsAZMax
                CBO.Items.Add(ExcelStuffM.ColNames(j))
            Next j
        Next
        ClearCBOCustomFldsCols = True

L0:
        Return True
        Exit Function

L1:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Clear CBO Custom Flds Cols Err=" & Ern & " " & Erd
        If MyTesting Then
            System.Diagnostics.Debugger.Break()
            Resume Next
            Resume L0
        End If

        Call CommonM.fnDebug(Msg, 5, False, True, True)
        Me.lblMsg.Text = Msg
        Return True
    End Function
    ''' <summary>
    ''' Clears and rebuilds every transaction-type column list as a blank plus ColNames(1) to
    ''' ColNames(ColsAZMax).
    ''' </summary>
    Private Function ClearCBOTrnsTypeCols() As Boolean
        Dim j As Short

        For Each CBO In cboTrnsTypeCol
            CBO.Items.Clear()
            CBO.Items.Add("")
            For j = 1 To ColsAZMax
                CBO.Items.Add(ColNames(j))
            Next j
        Next

        Me.lblMsg.Text = "Dynamic Trans Main Column Dropdowns clearned "
        Me.lblMsg.Refresh()

        Return True
    End Function
    ''' <summary>
    ''' Clears and rebuilds the special column lists the same way as the transaction-type lists.
    ''' </summary>
    Private Function ClearcboSpecCols() As Boolean
        Dim j As Short

        For Each CBO In cboSpecCol
            CBO.Items.Clear()
            CBO.Items.Add("")
            For j = 1 To ColsAZMax
                CBO.Items.Add(ColNames(j))
            Next j
        Next

        Me.lblMsg.Text = "Main Special Column Dropdowns clearned "
        Me.lblMsg.Refresh()

        Return True
    End Function

    Public Function DoSalesUOM(ByRef pPriceStr As String, ByRef pAmtStr As String, pQtyStr As String, Optional pOffSet As Integer = 0,
            Optional ByRef pOutReason As String = "") As Boolean

        Exit Function


L0:
        Exit Function
L1:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Do Sales UOM Err=" & Ern & " hex(" & Hex(Ern) & ") " & Erd
        If MyTesting Then
            System.Diagnostics.Debugger.Break()
            Resume Next
        Else
        End If
        If Ern = 1030 Or Ern = &H8004030B Then
            Call CommonM.fnDebug(Msg, 5, False, True, True)
            Resume Next
        Else
            pOutReason = Msg
            Call DoErrorsNoReturnCancel(Msg, "ERROR" & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation",
                   MsgBoxStyle.YesNo, MsgBoxResult.No, False, False, True, Nothing)
            If retB = vbCancel Then
                lblMsg.Text = "Canceled (UOMQ004693) " & Msg
            End If
            Resume L0
        End If

    End Function


    ''' <summary>
    ''' Returns True only when the customer query succeeds. For error numbers 1030 and
    ''' &amp;H8004030B the error is only logged and execution resumes at the next line. Other errors
    ''' show a Yes/No/Cancel prompt and return False.
    ''' </summary>
    Public Function GetCustomersPopulateCBOs(Optional ByRef pOutReason As String = "") As Boolean
        On Error GoTo L0
        Dim i As Integer
        Dim cnt As Integer
        Dim CustomerDFS As String

        SetCtls(False)
        Call fnDebug("Get Customers Populate CBOs ", 5, False, True, True)

        Me.lblMsg.Text = "Gettings Customers from QuickBooks"
        Me.lblMsg.Refresh()

        Dim qbSesh = qbCommonQBOV3.aQBCom

        ' When txtIterationMax holds a value above 0, the paging flag is set and that value is
        ' passed as a Short.
        If qbSesh.CustomerQuerySub("", "", "", True, "", "", "", "",
            Val(FormSettingsBase.txtIterationMax.Text) > 0, CShort(Val(FormSettingsBase.txtIterationMax.Text)), CustomerCollection, False, "", False, "", "",
            CustomerRet2, False, "", "", True, "", Date.MinValue, Date.MinValue, "", False, pOutReason) Then
            cnt = UBound(QBAPIV3Cl.CustomerNameAR)
            Call CommonM.fnDebug("GL, CustAR Cnt=" & cnt, 5, False, True, True)
            ' Names are added only when the name array has an upper bound above 0 and its first
            ' entry is not blank.
            If cnt > 0 Then
                If Not QBAPIV3Cl.CustomerNameAR(0) = "" Then
                    For i = 0 To UBound(QBAPIV3Cl.CustomerNameAR)
                        ' Stops at the first blank name. With names "A", "B", "", "" only entries
                        ' 0 and 1 are added. The text added comes from CustomerFNAR, not
                        ' CustomerNameAR.
                        If Len(QBAPIV3Cl.CustomerNameAR(i)) = 0 Then Exit For
                        CustomerDFS = QBAPIV3Cl.CustomerFNAR(i)
                        Me.cboCustomer(0).Items.Add(CustomerDFS)
                        ' The second customer dropdown is filled only at edition level 5 or
                        ' higher.
                        If thisPV >= 5 Then Me.cboCustomer(1).Items.Add(CustomerDFS)
                    Next
                End If
            End If
            i = 0
            If Me.cboCustomer(0).Items.Count > 0 Then Me.cboCustomer(0).SelectedIndex = 0
            If Me.cboCustomer(1).Items.Count > 0 Then Me.cboCustomer(1).SelectedIndex = 0
            GetCustomersPopulateCBOs = True
        Else
            pOutReason = "Customer Query Failed "
        End If
        SetCtls(True)
        Exit Function
L0:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Get Customers Populate CBOs Err=" & Ern & " hex(" & Hex(Ern) & ") " & Erd
        If MyTesting Then
            System.Diagnostics.Debugger.Break()
            Resume Next
        Else
        End If
        If Ern = 1030 Or Ern = &H8004030B Then
            Call CommonM.fnDebug(Msg, 5, False, True, True)
            Resume Next
        Else
            Call DoErrorsNoReturnCancel(Msg, "ERROR" & vbTab & InCntWorkingOn & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation",
                   MsgBoxStyle.YesNo, MsgBoxResult.No, False, False, True, Nothing)
            If retB = vbCancel Then
                lblMsg.Text = "Canceled (UOMQ004693) " & Msg
            End If
        End If
        Exit Function

    End Function

End Class
