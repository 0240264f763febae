' Backs a settings dialog whose controls are filled from and saved to the program's settings
' through CommonM. The first load, or a direct call to Logical_Form_Load, builds the radio-button
' lists, registers the controls and reads the saved settings once, guarded by IniRead. The date
' picker for cached transactions is then set from a days-back text box. Validating handlers check
' numeric and file-name fields only after CommonM.MainComplete is True, so values read in at
' startup are never rejected. Close saves the settings and then hides the form, while Return only
' hides it.
Option Strict Off
Option Explicit On
Imports System.ComponentModel
Partial Friend Class frmSettingsBase
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Shared by frmSettingsBase_Load and Logical_Form_Load, so whichever runs first does the
	''' one-time setup and the other skips it.
	''' </summary>
	Private IniRead As Boolean
	
	''' <summary>
	''' Filled by PopulateListOFs from _optItemQuery_0 with a count of 4, and stays Nothing until
	''' that runs.
	''' </summary>
	Public optItemQuery As System.Collections.Generic.List(Of RadioButton)
	Public optAccntQuery As System.Collections.Generic.List(Of RadioButton)
	
    Private Sub AddHandlers()
    End Sub
    Private Sub PopulateListOFs()
        ' On any error below, control jumps to the handler, which records the error number and
        ' text in CommonM and builds the message.
        On Error GoTo PopulateControlArraysError

        CommonM.MakeCtlArray(Me._optItemQuery_0, optItemQuery, 4, Me)

        CommonM.MakeCtlArray(Me._optAccntQuery_0, optAccntQuery, 4, Me)

        AddHandlers()
        Exit Sub
PopulateControlArraysError:
        CommonM.Ern = Err.Number : CommonM.Erd = Err.Description : CommonM.Msg = "frm Main Populate List Ofs err=" & CommonM.Ern & " " & CommonM.Erd
        ' In testing mode execution stops in the debugger, and Resume Next then carries on with
        ' the statement after the one that failed.
        If CommonM.MyTesting Then Stop : Resume Next
        ErrorHandling.DoErrorsNoReturn(CommonM.Msg, "CRITICAL" & CommonM.Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        Exit Sub
    End Sub
    Private Sub DesignerExtensions()
        PopulateListOFs()
    End Sub
    Private Sub cmdCacheTransRptWrite_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCacheTransRptWrite.Click

    End Sub
    Private Sub cmdCacheTransRtpLoadFromFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCacheTransRtpLoadFromFile.Click

    End Sub
	
    Private Sub cmdSaveSettings_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSaveSettings.Click

        ' The button is disabled while saving so that a second click cannot start another save
        ' before this one returns.
        cmdSaveSettings.Enabled = False
        ' Set before the call, so it is already True while SaveSettings runs.
        CommonM.iniChanged = True

        CommonM.SaveSettings(Nothing, False, "", "", True, True, 5, "")

        cmdSaveSettings.Enabled = True
        lblMsg.Text = "Settings Saved"

    End Sub

    Private Sub frmSettingsBase_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Static keeps its value across calls, so a second Load event logs a message and returns
        ' without repeating any setup.
        Static frmLoaded As Boolean
        If frmLoaded Then
            CommonM.fnDebug("frmUp Form_Load Entered Been Here Before", 5, False, True, True)
            Exit Sub
        Else
            frmLoaded = True
        End If
        ' SSTab1 keeps all of its pages only when CommonM.MyTesting is True.
        If Not CommonM.MyTesting Then CommonM.RemoveTabPages(Me.SSTab1, False)
        'displays startup info
        If Not IniRead Then
            ' The radio-button lists are built first, so they exist when the control collection is
            ' created and ReadIni fills the controls.
            DesignerExtensions()
            CommonM.CreateCtlCollection(Me, -3)
            CommonM.ReadIni(Me, True, True, Nothing, False)
            IniRead = True
        End If
        lblCopyRight.Text = My.Application.Info.Copyright
        lblMsg.Text = ""
        SSTab1.SelectedIndex = 0
        ' Days back is subtracted from today, e.g. 120 gives the date 120 days ago. A blank or zero
        ' days-back means 01/01/1990, as in Logical_Form_Load.
        dtpCacheTransDaysBack.Value = "01/01/1990"
        ' Val takes only the leading number, so "12abc" gives 12 days back and "abc" gives 0,
        ' which leaves the 01/01/1990 default. For example, "7.5" subtracts 7.5 from today's
        ' midnight OA date and gives noon eight days earlier.
        If Val(txtCacheTransDaysBack.Text) > 0 Then dtpCacheTransDaysBack.Value = Date.FromOADate(Today.ToOADate - Val(txtCacheTransDaysBack.Text))
    End Sub
    Private Sub cmdCacheTransLoadFromQB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCacheTransLoadFromQB.Click


    End Sub

    ''' <summary>
    ''' Runs the same one-time setup and days-back date as the Load handler, but without the reload
    ''' guard, the tab removal or the label resets, and it always returns True.
    ''' </summary>
    Public Function Logical_Form_Load() As Boolean

        If Not (IniRead) Then
            DesignerExtensions()
            CommonM.CreateCtlCollection(Me, -3)
            CommonM.ReadIni(Me, True, True, Nothing, False)
            IniRead = True
        End If

        ' Resets to the default every time it runs, so a blank or non-positive days-back value
        ' never keeps an older date.
        dtpCacheTransDaysBack.Value = "01/01/1990"
        If Val(txtCacheTransDaysBack.Text) > 0 Then dtpCacheTransDaysBack.Value = Date.FromOADate(Today.ToOADate - Val(txtCacheTransDaysBack.Text))

        Return True

    End Function


    Private Sub Form_Terminate_Renamed()
        ' Hides the form and leaves it undisposed.
        Me.Hide()
    End Sub
    Private Sub frmSettingsBase_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Me.Hide()

    End Sub
    Private Sub frmSettingsBase_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The local copy goes to FormQueryUnload, and eventArgs.Cancel takes whatever value it
        ' holds afterwards, so the close is cancelled only if Cancel is True at that point.
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        CommonM.FormQueryUnload(Me, UnloadMode, Cancel)
        eventArgs.Cancel = Cancel
    End Sub


    Private Sub txtCacheTransDaysBack_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtCacheTransDaysBack.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim Msg As String
        Dim Minimum As Short = 1
        Dim Maximum As Short = 32000
        txtCacheTransDaysBack.Text = Trim(txtCacheTransDaysBack.Text)
        ' Before startup is complete, and for a blank box, validation is skipped and the picker
        ' keeps its current date.
        If txtCacheTransDaysBack.Text = "" Or Not (CommonM.MainComplete) Then GoTo EventExitSub
        ' The range is 1 to 32000 days. On success the picker moves to that many days before
        ' today, so 30 gives the date 30 days ago.
        If Not CommonM.CheckNumerics(txtCacheTransDaysBack.Text, Minimum, Maximum, False, False, True, -5, False, False, Msg) Then
            MsgBox("Invalid format must be " & Minimum & " - " & Maximum & ", Error=" & Msg)
            Cancel = True
        Else
            dtpCacheTransDaysBack.Value = Date.FromOADate(Today.ToOADate - Val(txtCacheTransDaysBack.Text))
        End If
EventExitSub:
        eventArgs.Cancel = Cancel
    End Sub
    Private Sub txtCombineRequestsAmt_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtCombineRequestsAmt.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        txtCombineRequestsAmt.Text = Trim(txtCombineRequestsAmt.Text)
        Dim Msg As String
        If txtCombineRequestsAmt.Text <> "" Then
            ' Blank text is accepted. Anything else is checked against the range 0 to 99999.
            If Not CommonM.CheckNumerics((txtCombineRequestsAmt.Text), 0, 99999, False, False, True, -5, False, False, "") Then
                MsgBox("Invalid - must be numeric between " & 1 & " " & 500 & " " & Msg)
                Cancel = True
            End If
        End If
        eventArgs.Cancel = Cancel
    End Sub
    Private Sub txtDeleteDays_Validating(ByVal eventSender As Object, ByVal eventArgs As CancelEventArgs) Handles txtDeleteDays.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        txtDeleteDays.Text = Trim(txtDeleteDays.Text)
        If CommonM.MainComplete Then
            ' IsNumeric rejects blank text, so once startup is complete this box cannot be left
            ' empty. The same rule holds for the other two delete-days boxes.
            If Not IsNumeric(txtDeleteDays.Text) Then
                MsgBox("Invalid value - must be numeric")
                Cancel = True
            End If
        End If
        eventArgs.Cancel = Cancel
    End Sub
    Private Sub txtDeleteDaysDebugErr_Validating(ByVal eventSender As Object, ByVal eventArgs As CancelEventArgs) Handles txtDeleteDaysDebugErr.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        txtDeleteDaysDebugErr.Text = Trim(txtDeleteDaysDebugErr.Text)
        If CommonM.MainComplete Then
            If Not IsNumeric(txtDeleteDaysDebugErr.Text) Then
                MsgBox("Invalid value - must be numeric")
                Cancel = True
            End If
        End If
        eventArgs.Cancel = Cancel
    End Sub
    Private Sub txtDeleteDaysErrLog_Validating(ByVal eventSender As Object, ByVal eventArgs As CancelEventArgs) Handles txtDeleteDaysErrLog.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        txtDeleteDaysErrLog.Text = Trim(txtDeleteDaysErrLog.Text)
        If CommonM.MainComplete Then
            If Not IsNumeric(txtDeleteDaysErrLog.Text) Then
                MsgBox("Invalid value - must be numeric")
                Cancel = True
            End If
        End If
        eventArgs.Cancel = Cancel
    End Sub

    Private Sub txtIterationMax_Validating(ByVal eventSender As Object, ByVal eventArgs As CancelEventArgs) Handles txtIterationMax.Validating
        Dim Msg As String
        Dim Cancel As Boolean = eventArgs.Cancel
        ' An unexpected error jumps to the handler, which exits without writing eventArgs.Cancel,
        ' so focus can still leave the box.
        On Error GoTo txtIterationMax_Validating_Error
        Dim Minimum As Short = 0
        Dim Maximum As Short = 20000
        txtIterationMax.Text = Trim(txtIterationMax.Text)
        ' The empty branch lets blank text, and any text entered before startup completes, pass
        ' without a check.
        If txtIterationMax.Text = "" Or Not (CommonM.MainComplete) Then
        ElseIf Not CommonM.CheckNumerics(txtIterationMax.Text, Minimum, Maximum,,, True, -5, , , Msg) Then
            MsgBox("Invalid must be numeric between " & Minimum & " - " & Maximum & " , Error=" & Msg)
            Cancel = True
        End If
        eventArgs.Cancel = Cancel
        Exit Sub
txtIterationMax_Validating_Error:
        CommonM.Ern = Err.Number : CommonM.Erd = Err.Description : CommonM.Msg = "txtIterationMax_Validating Err=" & CommonM.Ern & " " & CommonM.Erd
        CommonM.fnDebug(CommonM.Msg)
        If CommonM.MyTesting Then Stop : Resume Next
    End Sub

    Private Sub chkBypassItemQuery_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBypassItemQuery.CheckStateChanged
        ' Shows the restart notice only when the box becomes checked. Unchecking it gives no
        ' message.
        If CommonM.MainComplete AndAlso CBool(eventSender.checked) Then
            lblMsg.Text = "Save Settings and Program Restart required to take effect "
            MsgBox(lblMsg.Text)
        End If
    End Sub
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        'unload form
        CommonM.iniChanged = True
        ' Unlike cmdReturn, this saves the settings before the dialog is hidden.
        CommonM.SaveSettings(Nothing, False, "", "", True, True, 5, "")
        HideDialog(Me)
    End Sub
    Private Sub cmdReturn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReturn.Click
        HideDialog(Me)
    End Sub

    Private Sub txtLastDateTimeNowLessSecs_Validating(ByVal eventSender As Object, ByVal eventArgs As CancelEventArgs) Handles txtLastDateTimeNowLessSecs.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim Msg As String
        Dim Maximum As Short = 32000
        txtLastDateTimeNowLessSecs.Text = Trim(txtLastDateTimeNowLessSecs.Text)
        If txtLastDateTimeNowLessSecs.Text = "" Or Not (CommonM.MainComplete) Then GoTo EventExitSub
        ' Zero is accepted here, with a maximum of 32000 seconds.
        If CommonM.CheckNumerics(txtLastDateTimeNowLessSecs.Text, 0, Maximum, False, True, True, -5, False, False, Msg) = False Then
            MsgBox("Invalid must be a positive number of seconds less than " & Maximum & ", Error=" & Msg)
            Cancel = True
        End If
EventExitSub:
        eventArgs.Cancel = Cancel
    End Sub

    Private Sub chkUnattendedModeEnable_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUnattendedModeEnable.CheckStateChanged
        If CommonM.MainComplete Then
            txtQBFFn.Text = Trim(txtQBFFn.Text)
            If chkUnattendedModeEnable.CheckState = System.Windows.Forms.CheckState.Checked Then
                ' A missing or unfound file only produces a message. The box stays checked either
                ' way.
                If txtQBFFn.Text = "" Then
                    MsgBox("QuickBooks File has not been specified") : Exit Sub
                ElseIf Not My.Computer.FileSystem.FileExists(txtQBFFn.Text) Then
                    MsgBox("Cannot find QuickBooks File " & vbCrLf & txtQBFFn.Text)
                End If
            End If
        End If
    End Sub

    Private Sub txtQBFFn_Validating(ByVal eventSender As Object, ByVal eventArgs As CancelEventArgs) Handles txtQBFFn.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        If CommonM.MainComplete Then
            txtQBFFn.Text = Trim(txtQBFFn.Text)
            If txtQBFFn.Text <> "" Then
                If Not My.Computer.FileSystem.FileExists(txtQBFFn.Text) Then
                    MsgBox("QuickBooks File Name cannot be found " & vbCrLf & txtQBFFn.Text)
                    ' The message always appears for a missing file, but focus is held in the box
                    ' only when the unattended-mode check box is Indeterminate. Checked and
                    ' Unchecked both let the user move on.
                    If chkUnattendedModeEnable.CheckState = System.Windows.Forms.CheckState.Indeterminate Then
                        Cancel = True
                    End If
                End If
            End If
        End If
        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' True enables the three cache buttons and restores the default cursor. False disables them
    ''' and shows the wait cursor.
    ''' </summary>
    Private Function SetCtls(ByVal pTF As Boolean) As Boolean
        Me.cmdCacheTransLoadFromQB.Enabled = pTF
        Me.cmdCacheTransRptWrite.Enabled = pTF
        Me.cmdCacheTransRtpLoadFromFile.Enabled = pTF
        If pTF Then
            Me.Cursor = System.Windows.Forms.Cursors.Default
        Else
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        End If
    End Function

    Private Sub chkBypassCustomerQuery_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBypassCustomerQuery.CheckedChanged
        If CommonM.MainComplete Then
            If chkBypassCustomerQuery.Checked Then
                ' Checking this box while any of items 2 to 5 on the main form's settings list is
                ' checked gives a conflict warning. The box itself stays checked.
                If aTransImporterM.FormMain.lstOptSettingsPro.GetItemChecked(2) OrElse frmMain.lstOptSettingsPro.GetItemChecked(3) OrElse frmMain.lstOptSettingsPro.GetItemChecked(4) OrElse frmMain.lstOptSettingsPro.GetItemChecked(5) Then
                    MsgBox("Conflicting Settings: Customer Lookups via Account Number, jobs or custom fields, etc. require NOT checking this checkbox " & Me.chkBypassCustomerQuery.Text & vbCrLf & " or unchecking the appropriate checkboxes on the main form, Settings Tab")
                    Exit Sub
                End If
            Else
                ' Unchecking the box prompts for a save and restart, and checking it with no
                ' conflict shows nothing.
                lblMsg.Text = "Save Settings and Program Restart Required to load customers "
                MsgBox(lblMsg.Text)
            End If
        End If

    End Sub

    Private Sub chkBypassVendorQuery_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBypassVendorQuery.CheckedChanged
        ' Like the item-query box, only checking this box shows the restart notice, and the notice
        ' text is the same one used for customers.
        If CommonM.MainComplete AndAlso CBool(sender.checked) Then
            lblMsg.Text = "Save Settings and Program Restart Required to load customers "
            MsgBox(lblMsg.Text)
        End If
    End Sub
End Class
