' Manages the main form's background and input behaviour. It checks chosen customer custom-field
' names against the loaded list and puts the window into the system tray with a rebuilt context
' menu. It also decides whether closing exits or hides to the tray, and validates email,
' move-folder and monitoring-interval settings. Monitoring runs either on a polling timer or on a
' FileSystemWatcher. Dropped files are loaded into the input list and passed to PreDoIt. Shared
' form fields such as MainComplete, notifyCloseBol and MainDropDragInHere coordinate these
' handlers.
Imports System.IO
Imports QBOAPIV3DT
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each customer custom-field combo box is compared, ignoring case, with the first cf4Cndx
    ''' entries of CustFld4CustAR. Blank boxes and "OTHER" are skipped. Unmatched names are joined
    ''' with ", ", e.g. "Region, Terms, ", and reported as a warning. The function still returns
    ''' True when names are missing; only the error handler path leaves it False with pOutReason
    ''' set.
    ''' </summary>
    Private Function CheckCFs(Optional ByRef pOutReason As String = "") As Boolean

        On Error GoTo ErrorHandler
        fnDebug("Check CFs Entry ", 5, False, True, True)
        WhereAT = "Check CFs Entry "
        retB = 0
        pOutReason = ""
        Dim I As Integer
        Dim CustCFMissingStr As String = ""
        Dim VendCFMissingStr As String = ""
        Dim ItemCFMissingStr As String = ""
        For Each CBO In cboCFCust

            If CBO.Text = "" Then Continue For
            WhereAT = "Check CFs 11111 "
            If UCase(CBO.Text) = "OTHER" Then Continue For
            Dim CFFound As Boolean = False
            ' When cf4Cndx is 0 this loop never runs, so every non-blank, non-OTHER name is
            ' reported as missing.
            For I = 0 To QBAPIV3Cl.cf4Cndx - 1
                WhereAT = "Check CFs loop " & I
                If UCase(CBO.Text) = UCase(QBAPIV3Cl.CustFld4CustAR(I)) Then
                    CFFound = True
                    Exit For
                End If
            Next
            If CFFound Then Continue For
            CustCFMissingStr &= CBO.Text & ", "
        Next
        WhereAT = "Check CFs BBBCCCC"

        WhereAT = "Check CFs GoodCFItem"

        ' Msg is cleared so a warning is built only when a missing-name string is non-empty.
        Msg = ""
        If CustCFMissingStr <> "" Or VendCFMissingStr <> "" Or ItemCFMissingStr <> "" Then
            Msg = "The Following Custom fields on the Custom Fields screen were not found in QuickBooks" & vbCrLf
            If CustCFMissingStr <> "" Then
                Msg &= "Customer level: " & CustCFMissingStr & vbCrLf
            End If
            DoErrorsNoReturn(Msg, "WARNING" & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        End If
        CheckCFs = True

queryExit:
        fnDebug("frm CustomFlds Check CFs Exit " & CheckCFs & " " & pOutReason, 5, False, True, True)
        Exit Function

ErrorHandler:
        ' Err number and description are copied first, before later calls can reset the Err
        ' object.
        Ern = Err.Number : Erd = Err.Description
        Msg = "frm CustomFlds Check CFserr=" & Ern & " " & Erd
        If MyTesting Then
            ' Under MyTesting execution breaks into the debugger, and Resume re-runs the failing
            ' statement.
            Stop : Resume
        End If
        pOutReason = Msg
        DoErrorsNoReturn(Msg, "CRITICAL" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        ' Resuming at queryExit clears the error state and writes the exit log line with the False
        ' result.
        Resume queryExit
    End Function

    Private Sub tmrLogoff_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrLogoff.Tick
        ' The timer turns itself off on its first tick, so each enable gives exactly one tick.
        tmrLogoff.Enabled = False
    End Sub

    ''' <summary>
    ''' A user close with the tray option on, not started from the tray menu, asks whether to keep
    ''' running. Yes cancels the close and hides to the tray. No removes the icon and stops the
    ''' timer and the watcher so no more monitoring events fire while the form closes.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Dim eMsg As String = ""
        fnDebug("Main Form Closing ", 5, False, True, True)
        ' When FormMain is Nothing the handler returns before any close handling and before the
        ' exit log line.
        If FormMain Is Nothing Then
            Exit Sub
        End If
        If e.CloseReason = CloseReason.UserClosing Then

            ' notifyCloseBol is set by the tray Quit and Save/Close items, so closing from the tray
            ' closes without asking again.
            If chkSysTray.Checked AndAlso notifyCloseBol = False Then
                fnDebug("Keep program running in background (SysTray) ", 5, False, True, True)
                retB = MsgBox("Keep program running in background (SysTray)" & eMsg & "?", MsgBoxStyle.YesNo)
                If retB = vbYes Then
                    Me.WindowState = FormWindowState.Minimized
                    Me.Hide()
                    SysTrayTo("TransImporterQO running in backgroung " & CStr(Now), 3000)
                    ' Setting Cancel keeps the form and its monitoring alive while only the window
                    ' disappears.
                    e.Cancel = True
                    Me.Hide()
                    Me.NotifyIcon1.Visible = True
                    ' Jumping to closingExit skips the close-reason branches below, so the hidden
                    ' form is not disposed.
                    GoTo closingExit
                Else
                    Me.NotifyIcon1.Visible = False
                    Timer1.Enabled = False
                    FSW.EnableRaisingEvents = False
                End If
            End If
        End If
        ' On Windows shutdown or owner close the form is disposed directly.
        If e.CloseReason = CloseReason.WindowsShutDown OrElse e.CloseReason = CloseReason.FormOwnerClosing Then
            Me.Dispose()
        ElseIf e.CloseReason = CloseReason.UserClosing AndAlso Me.NotifyIcon1.Visible Then
            Me.Hide()
        ElseIf e.CloseReason = CloseReason.FormOwnerClosing OrElse e.CloseReason = CloseReason.ApplicationExitCall OrElse e.CloseReason = CloseReason.UserClosing OrElse e.CloseReason = CloseReason.None Then
            L = L
        End If
closingExit:
        fnDebug("Form Closing Cancel=" & e.Cancel & " Reason=" & e.CloseReason.ToString() & " Notify Visible" & Me.NotifyIcon1.Visible, 5, False, True, True)

    End Sub

    Private Sub MinimizeToSysTrayToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MinimizeToSysTrayToolStripMenuItem.Click
        Dim eMsg As String = ""
        ' Nothing happens when the icon is already visible. Checking chkSysTray afterwards raises
        ' CheckedChanged, but the icon is visible by then, so SysTraySetOn is not run a second
        ' time.
        If Not NotifyIcon1.Visible Then
            SysTraySet(eMsg)
            chkSysTray.Checked = True
            Me.MinimizeToSysTrayToolStripMenuItem.Visible = False
        End If
    End Sub

    Private Sub chkSysTray_CheckedChanged(sender As Object, e As EventArgs) Handles chkSysTray.CheckedChanged
        ' The MainComplete guard stops tray setup from running while settings are still being
        ' loaded into the checkbox during startup.
        If MainComplete Then
            If Me.chkSysTray.Checked Then
                If Not NotifyIcon1.Visible Then
                    SysTraySetOn()
                End If
            Else
                ' Unchecking hides the icon and brings back the menu item that offers minimizing
                ' to the tray.
                Me.NotifyIcon1.Visible = False
                Me.MinimizeToSysTrayToolStripMenuItem.Visible = True
            End If
        End If

    End Sub

    Private Sub SysTraySetOn()
        Dim pMsg As String = ""
        ' This guidance text is appended to the fixed balloon prefix in SysTraySet.
        pMsg = "TransImporterQO running in the background.Right click on icon to bring up menu. Double click to bring up normal window "
        SysTraySet(pMsg)
        Me.MinimizeToSysTrayToolStripMenuItem.Visible = False
    End Sub
    Private Sub SysTrayTo(ByVal pMsg As String, Optional ByVal pTimeOut As Integer = 3000, Optional ByRef pOutReason As String = "")
        ' The tray icon reuses the form's icon, so it must be assigned before the icon is made
        ' visible.
        Me.NotifyIcon1.Icon = Me.Icon
        Me.NotifyIcon1.Visible = True
        Me.WindowState = FormWindowState.Minimized
        Me.Hide()
        ' The balloon stays up for pTimeOut milliseconds, 3000 by default.
        Me.NotifyIcon1.ShowBalloonTip(pTimeOut, "TransImporterQO", pMsg, ToolTipIcon.Info)
        fnDebug("Sys Tray To Running in background", 5, False, True, True)

    End Sub

    ''' <summary>
    ''' Each call builds a new context menu: Open, a separator, Save/Close, Quit, another separator,
    ''' then Save Settings. It then attaches handlers to those new items and sends the window to the
    ''' tray with pMsg added to the balloon text.
    ''' </summary>
    Private Sub SysTraySet(Optional ByVal pMsg As String = "")

        mnuDisplayForm = New ToolStripMenuItem("Display form")
        mnuSep1 = New ToolStripSeparator
        SysTrayMenuQuit = New ToolStripMenuItem("Quit")
        SysTrayMenuSaveSettings = New ToolStripMenuItem("Save Settings")
        SysTrayMenuCloseSave = New ToolStripMenuItem("Save/Close")
        SysTrayMenuOpen = New ToolStripMenuItem("Open")
        SysTrayMenu = New ContextMenuStrip

        SysTrayMenu.Items.AddRange(New ToolStripItem() {SysTrayMenuOpen, mnuSep1, SysTrayMenuCloseSave, SysTrayMenuQuit, New ToolStripSeparator, SysTrayMenuSaveSettings})
        Me.NotifyIcon1.ContextMenuStrip = SysTrayMenu
        ' Handlers are attached after the items are created and before the menu can be used.
        SystrayHandlers()
        SysTrayTo("TransImporterQO running in background " & pMsg, 3000)
    End Sub

    Private Sub SysTrayMenuOpen_Click()
        OpenScreenFromSystray()
    End Sub

    Private Sub OpenScreenFromSystray()
        Me.Show()
        Me.WindowState = FormWindowState.Normal
    End Sub

    Private Sub SysTrayMenuQuit_Click()
        ' The flag is set before CloseEnd so FormClosing skips its keep-running question.
        notifyCloseBol = True
        Me.NotifyIcon1.Visible = False
        CloseEnd()
    End Sub
    Private Sub SysTrayMenuSaveSettings_Click()
        ' iniChanged is set before SaveSettings is called.
        iniChanged = True
        SaveSettings(Nothing, False, "", "", True, True, 5, "")
    End Sub

    Private Sub SysTrayCloseSave_click()
        ' Settings are saved first because Quit goes on to close the program.
        SysTrayMenuSaveSettings_Click()
        SysTrayMenuQuit_Click()
    End Sub

    Private Sub SystrayHandlers()
        ' SysTraySet makes new menu items before each call, so each call attaches their handlers.
        ' The handlers take no parameters; Visual Basic relaxed delegate conversion lets them
        ' handle Click.
        AddHandler SysTrayMenuOpen.Click, AddressOf SysTrayMenuOpen_Click
        AddHandler SysTrayMenuQuit.Click, AddressOf SysTrayMenuQuit_Click
        AddHandler SysTrayMenuSaveSettings.Click, AddressOf SysTrayMenuSaveSettings_Click
        AddHandler SysTrayMenuCloseSave.Click, AddressOf SysTrayCloseSave_click

    End Sub


    Private Sub SystrayTestBallon(ByVal pMsg As String)
        ' Shows a two-second balloon with the given text.
        NotifyIcon1.ShowBalloonTip(2000, "TransImporterQO", pMsg, ToolTipIcon.Info)

    End Sub

    Private Sub TroubleShootingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TroubleShootingToolStripMenuItem.Click
        Dim URL As String = "http://www.LorveTor.example/Downloads/TroubleShooting.exe"
        retB = MsgBox("Download LorveTor's TroubleShooting program to gather troubleshooting files?" & vbCrLf & vbCrLf & URL, MsgBoxStyle.YesNo)
        If retB = vbYes Then
            ' CloseErrLog runs before the download is offered.
            CloseErrLog()

            MsgBox("Please Download, run and follow the directions by the numbers." & vbCrLf &
                          "Please make sure the date/time range covers the date/times in question")
            ' ShellExecute hands the URL to the shell's default handler, with LorveTorPath as the
            ' working directory.
            retB = ShellExecute(0, Nothing, URL, Nothing, LorveTorPath, vbNormalFocus)
        End If
    End Sub

    ''' <summary>
    ''' The six email fields are checked in a fixed order. The first one that is blank, or only
    ''' whitespace, selects the alerts tab, shows an error and takes focus. Only when all six are
    ''' filled does it reach Return True; otherwise it ends with the Boolean default, False.
    ''' </summary>
    Public Function CheckRequirementsEmail() As Boolean

        If txtEmailFrom.Text.Trim = "" Then
            SSTab1.SelectedTab = tabAlerts
            MessageBox.Show("Enter Sender Email Address", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtEmailFrom.Focus()
        ElseIf txtEmailTo.Text.Trim = "" Then
            SSTab1.SelectedTab = tabAlerts
            MessageBox.Show("Enter Receipient Email Address", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtEmailTo.Focus()
        ElseIf txtEmailUser.Text.Trim = "" Then
            SSTab1.SelectedTab = tabAlerts
            MessageBox.Show("Enter Email Address", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtEmailUser.Focus()
        ElseIf txtEmailPassword.Text.Trim = "" Then
            SSTab1.SelectedTab = tabAlerts
            MessageBox.Show("Enter Email Password", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtEmailPassword.Focus()
        ElseIf txtEmailSMTPhost.Text.Trim = "" Then
            SSTab1.SelectedTab = tabAlerts
            MessageBox.Show("Enter SMTP Hostname", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtEmailSMTPhost.Focus()
        ElseIf txtEmailSMTPport.Text.Trim = "" Then
            SSTab1.SelectedTab = tabAlerts
            MessageBox.Show("Enter SMTP Port", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtEmailSMTPport.Focus()
        Else
            Return True
        End If

    End Function

    Private Sub txtDispMoveToFolder_Validating(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtDispMoveToFolder.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        ' The text is trimmed before any check, even before MainComplete is set.
        txtDispMoveToFolder.Text = Trim(txtDispMoveToFolder.Text)
        Dim s As String = Trim(txtDispMoveToFolder.Text)

        If MainComplete Then
            sAR = Split(s, "\")
            sarCnt = UBound(sAR)
            ' A value with no backslash splits into one element, so UBound is 0 and it is taken as
            ' relative to DataPath; e.g. "Done" becomes DataPath & "Done".
            If sarCnt = 0 Then s = DataPath & s
            Me.txtDispMoveToFolder.Text = s
            If (My.Computer.FileSystem.DirectoryExists((txtDispMoveToFolder.Text)) = False) Then

                ' A missing folder blocks leaving the box only when moving files is the chosen
                ' option. Otherwise the message is shown but the value is accepted.
                If optDispMoveFile.Checked Then
                    Cancel = True
                End If

                lblMsg.Text = "Move to folder not found " & vbCrLf & txtDispMoveToFolder.Text
                lblMsg.Refresh()
                MsgBox(lblMsg.Text)
            End If
        End If
        eventArgs.Cancel = Cancel

    End Sub

    Private Sub txtFolderMonitoringSecs_Validating(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtFolderMonitoringSecs.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim ErrMsg As String
        If MainComplete Then
            txtFolderMonitoringSecs.Text = Trim(txtFolderMonitoringSecs.Text)
            ' A blank value exits here, leaving Cancel as received and skipping the exit log line.
            If txtFolderMonitoringSecs.Text = "" Then Exit Sub
            ' The accepted range is 10 to 86400 seconds; the message also mentions 0, which
            ' selects instant monitoring below.
            If CheckNumerics(txtFolderMonitoringSecs.Text, 10, 86400, False, False, True, -5, False, True, ErrMsg) = False Then
                Cancel = True
                MsgBox("Invalid numerics. Must be either 0 or between " & 10 & "-" & 86400 & " " & ErrMsg)
            Else
                If chkFolderMonitoringActive.Checked Then
                    ' A positive value switches to polling. For example, 30 stores 30000 ms in
                    ' TimerRunningLng, and the watcher is turned off.
                    If Val(txtFolderMonitoringSecs.Text) > 0 Then
                        TimerRunningLng = ValDecSymFun(txtFolderMonitoringSecs.Text, "") * 1000
                        Me.FSW.EnableRaisingEvents = False
                        DoingFSWInstantMonitoring = False

                        lblMsg.Text = "Folder Montoring folder set to " & filInput.Path
                        Timer1.Enabled = True
                    Else
                        ' A value of 0 stops the timer and makes the FileSystemWatcher watch the
                        ' folder in lblPath, filtered by txtPattern.
                        Timer1.Enabled = False
                        Me.FSW.Path = MachinePath(lblPath.Text)
                        Me.FSW.Filter = txtPattern.Text
                        lblMsg.Text = "Instant Montoring folder set to " & Me.FSW.Path
                        Me.FSW.NotifyFilter = IO.NotifyFilters.FileName Or IO.NotifyFilters.DirectoryName Or IO.NotifyFilters.LastAccess
                        Me.FSW.EnableRaisingEvents = True
                        Timer1.Enabled = False
                        DoingFSWInstantMonitoring = True

                        fnDebug(lblMsg.Text, 5, False, True, True)
                    End If
                End If
            End If
        End If
        eventArgs.Cancel = Cancel
        fnDebug("txt Folder Monitoring Secs Validation Exit TimerEnabled=" & Timer1.Enabled & " FWS Eanbed=" & FSW.EnableRaisingEvents, 5, False, True, True)
    End Sub


    ''' <summary>
    ''' Drops go through DoDragDrop so the return value and reason are available for its exit log.
    ''' </summary>
    Private Sub frmMain_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles Me.DragDrop
        DoDragDrop(e)
    End Sub
    ''' <summary>
    ''' Loads dropped files into filInput, all selected, under the folder of the first file, then
    ''' runs PreDoIt on them. MainDropDragCnt goes up on entry and down at queryExit.
    ''' MainDropDragInHere rejects a second drop while the list is being filled.
    ''' </summary>
    Private Function DoDragDrop(ByVal e As DragEventArgs, Optional ByRef pOutReason As String = "") As Boolean

        Dim I As Integer
        Dim fn As String = ""

        pOutReason = ""
        retB = 0
        Try
            fnDebug("frmMain Drag Drop Entered cnt=" & MainDropDragCnt, 5, False, True, True)
            ' The counter goes up before any early exit, so the decrement at queryExit always
            ' balances it.
            MainDropDragCnt += 1
            WhereAT = "FDD Enter"

            If Not MainComplete Then
                pOutReason = "Main not complete"
                GoTo queryExit
            End If
            Me.lblMsg.Text = "Processing "
            lblMsg.Refresh()
            e.Effect = DragDropEffects.Copy
            WhereAT = "FDD A1A1"
            ' FileDrop data comes back as an array of full paths, or Nothing when the drag does
            ' not carry files.
            fileNamesAR = e.Data.GetData(DataFormats.FileDrop)
            WhereAT = "FDD A1A1 111 "
            Msg = ""
            WhereAT = "FDD, 22222 FFFFF GGGG "
            If fileNamesAR Is Nothing Then
                WhereAT = "FDD, 22222 DDDD"
                pOutReason = "Filenames AR is nothing - no files were passed from the drag "
                fnDebug(pOutReason, 5, False, True, True)
                lblMsg.Text = pOutReason
                GoTo queryExit
            End If

            If MainDropDragInHere Then
                pOutReason = "Already in here"
                GoTo queryExit
            End If
            MainDropDragInHere = True
            WhereAT = "FDD, 22222 FFFFF GGGG 2222 "
            If fileNamesAR(0) = "" Then
                Msg = Msg & " FilenamesAR(0) is blank "
                WhereAT = "FDD, 22222 EEEE"
            End If
            WhereAT = "FDD, 22222 FFFFF "
            If Msg <> "" Then
                pOutReason = "Cannot drop image " & Msg
                lblMsg.Text = pOutReason
                DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & vbTab & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                GoTo queryExit
            End If
            WhereAT = "FDD, 22222 ZZZZZ"
            lblMsg.Text = "Processing " & fileNamesAR(0)
            lblMsg.Refresh()

            fnDebug("main drag drop doing file=" & fileNamesAR(0), 5, False, True, True)
            filInput.Items.Clear()
            fn = fileNamesAR(0)
            ' The folder comes from the first file. Blanking the last path part and rejoining
            ' keeps a trailing separator, e.g. "C:\In\a.csv" becomes "C:\In\".
            sAR = MachinePath(fn).Split(IO.Path.DirectorySeparatorChar)
            sAR(sAR.Length - 1) = ""
            Pth = Join(sAR, "\")

            filInput.Path = Pth
            I = 0
            For Each fn In fileNamesAR
                ' Only the file names are listed; each new row is selected as it is added.
                filInput.Items.Add(MachinePath(fn).Split(IO.Path.DirectorySeparatorChar).Last())
                filInput.SetSelected(I, True)
                I += 1
            Next
            WhereAT = "FDD Done "
            MainDropDragInHere = False

            ' The busy flag is cleared before PreDoIt, so a drop made during processing is not
            ' blocked by it.
            DoDragDrop = PreDoIt(pOutReason)

        Catch ex As Exception
            ' The inner exception message, when present, is appended so the logged reason shows
            ' the root cause.
            pOutReason = "main Drag Drop Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason &= " " & ex.InnerException.Message
            End If
            If MyTesting Then
                Stop
            End If
            DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        End Try

queryExit:
        ' Success, early exits and the Catch block all reach here, so the counter, the flag and
        ' the log line are handled in one place.
        fn = " None"
        If fileNamesAR IsNot Nothing Then
            fn = Join(fileNamesAR, ",")
        End If

        MainDropDragCnt -= 1
        MainDropDragInHere = False
        fnDebug("Main drag drop exit " & DoDragDrop & ", Reason=" & pOutReason & " Cnt=" & MainDropDragCnt & " Files=" & fn, 5, False, True, True)

    End Function

    Private Sub frmMain_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles Me.DragEnter
        ' Setting Copy on DragEnter lets the form accept the drag, which DragDrop needs in order
        ' to fire.
        e.Effect = DragDropEffects.Copy
    End Sub

End Class
