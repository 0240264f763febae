' Holds the main form's logic for choosing and loading a profile, initialising QuickBooks lists,
' and starting or stopping folder monitoring, along with simple menu and button handlers.
' DoProfiles resolves ProfileName, reads the first line of the matching .Apf file to find the ini
' file, and then calls ReadIni. QBInit fills the account, currency and sales-tax lists and must
' run before PopulateCurrencyCBOs, which reads CurrencyNdx and the currency arrays it fills. The
' folder-monitoring routines share Timer1, the FileSystemWatcher FSW, the menu states and the
' MainComplete flag.
Imports System.Data.OleDb
Imports System.IO
Imports System.ComponentModel
Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

#Disable Warning BC42105 ' Function doesn't return a value on all code paths
	''' <summary>
	''' Returns True when a profile was resolved, or when there is nothing to resolve. Returns False
	''' when the profile file is missing, the user cancels, or an exception occurs, and pOutReason
	''' then holds the reason.
	''' </summary>
	Private Function DoProfiles(ByRef pINIInitialValsAR() As String, Optional ByRef pOutReason As String = "") As Boolean
		Dim ij As Integer
		Dim L0 As String = ""
		Dim n As String = ""
		retB = 0
		pOutReason = ""
		Try
			If ProfileName = "" Then
				' With no profile files at all, the function jumps straight to success and leaves
				' ProfileName empty.
				If filProfiles.Items.Count <= 0 Then
					GoTo L0
				End If
				Cursor.Current = Cursors.Default
				LoadCBOProfiles()
				If ProfileName = "" Then
					fnDebug("Load no profile name ", 5, False, True, True)
					' The profiles dialog is expected to set ProfileName. If it is still empty
					' afterwards, the combo is reset to item 0 and the function returns True
					' without loading anything.
					frmProfiles.ShowDialog()
					Cursor.Current = Cursors.WaitCursor
				Else
					fnDebug("Load still profile name=" & ProfileName, 5, False, True, True)
				End If
				If ProfileName = "" Then
					fnDebug("Load still no profile name ", 5, False, True, True)
					cboProfiles.SelectedIndex = 0
					GoTo L0
				Else
					fnDebug("Load still profile name now=" & ProfileName, 5, False, True, True)
					' The loop is bounded by the file list, but cboProfiles is read at ij + 1
					' because its item 0 is a leading entry. For example, if the name matches the
					' second file, SelectedIndex becomes 2.
					For ij = 0 To filProfiles.Items.Count - 1
						If cboProfiles.Items.Item(ij + 1).ToString = ProfileName Then
							cboProfiles.SelectedIndex = ij + 1
							Exit For
						End If
					Next ij
				End If
			End If
			L0 = filProfiles.Path
			' Adds a trailing separator when it is missing, so "dir" becomes "dir\" before the
			' profile name is appended.
			If Strings.Right(L0, 1) <> "\" Then
				L0 = L0 & "\"
			End If
			' The profile file is <name>.Apf, also when the name came from the command line.
			n = L0 & ProfileName & ".Apf"
			Dim LPi As String
			Dim ARi() As String
			' A missing profile file reports a CRITICAL prompt and then jumps to L1, past the
			' success assignment, so the function returns False with pOutReason set.
			If Not My.Computer.FileSystem.FileExists(n) Then
				Msg = "Profile file " & n & " not found. Continue?"
				pOutReason = Msg
				Call DoErrorsNoReturn(Msg, "CRITICAL" & vbTab & Msg, "Hit YES to continue, NO to terminate", vbYesNo, 7, True, False, True, False, Nothing)
				GoTo L1
			Else
				fnDebug("Load processing profile name=" & ProfileName & " " & n, 5, False, True, True)
				' Only the first line of the profile is read. File number 1 must not already be
				' open; if it is, FileOpen throws and the Catch block handles it.
				FileOpen(1, n, OpenMode.Input)
				L0 = LineInput(1)
				FileClose(1)
				LPi = L0
				ARi = Split(LPi, "=")
				' The line is processed only when it splits into exactly two parts on "=". Any
				' other shape skips the loading step, yet the function still returns True.
				If UBound(ARi) <> 1 Then
				Else
					Msg = "Profile Name to be used = " & ProfileName
					Call DoErrorsNoReturnCancel(Msg, "INFO", "Hit YES to continue, NO to terminate, Cancel to Ask Again", vbYesNo, 7, False, False, True, Nothing)
					' Cancel is detected through the shared retB, which was reset to 0 on entry.
					' Exit Try skips the success assignment, so the function returns False with
					' ProfileName cleared.
					If retB = vbCancel Then
						ProfileName = ""
						Exit Try
					End If
					' An empty value after "=" leaves the previous iniFn in place. "Ini=Sample"
					' becomes "Sample.ini", while "Sample.INI" is kept unchanged because the
					' extension test is case-insensitive.
					If ARi(1) <> "" Then
						iniFn = ARi(1)
						If UCase(Strings.Right(iniFn, 4)) <> ".INI" Then
							iniFn = iniFn & ".ini"
						End If
					End If
					iniFFn = ProdPath & iniFn
					Call WriteLog("INFO" & vbTab & vbTab & vbTab & "Profile being used=" & ProfileName, False, False, "", "", "", "", "", "", "added")
					' A new profile skips ReadIni, so the form keeps its current values instead of
					' loading them from the ini file.
					If Not DoNewProfile Then
						Call ReadIni(Me, False, True, pINIInitialValsAR, True)
					End If
					cboProfiles.Text = ProfileName
				End If
			End If
L0:
			DoProfiles = True
		Catch ex As Exception
			' The reason combines the error number, the message, any inner message and the stack
			' trace. The function result stays False because the success assignment was never
			' reached.
			pOutReason = "Do Profiles Err=" & Err.Number & " " & ex.Message
			If ex.InnerException IsNot Nothing Then
				pOutReason = pOutReason & " " & ex.InnerException.Message
			End If
			If ex.StackTrace IsNot Nothing Then
				pOutReason = pOutReason & " " & ex.StackTrace.ToString
			End If
			If MyTesting Then
				Stop
			End If
			Call DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, False, Nothing)
		End Try
L1:
		fnDebug("Do Profiles Exit " & DoProfiles & " " & pOutReason & " profile=" & ProfileName, 5, False, True, True)
	End Function
	Function DoBillPMT(Optional ByRef pOutReason As String = "") As Boolean
L0:
		fnDebug("Do Bill Pmt Exit " & DoBillPMT & " " & pOutReason, 5, False, True, True)
		Exit Function
		Ern = Err.Number
		Erd = Err.Description
		Msg = "Do BILL PMG Err=" & Ern & " " & Erd & ", rec=" & InCntWorkingOn
		If MyTesting Then Stop : Resume
		pOutReason = Msg
		Call DoErrorsNoReturn(Msg, "ERROR" & vbTab & InCntWorkingOn & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, False, Nothing)
		Resume L0
	End Function
	Private Function GetBillsByAmtByVal(dPayAmt As Double, Tr As String, ByRef ItFnd As Boolean, ByRef PayingTxnID As String, ByRef Cnt As Short, FindBillDate As Date, BackFromBPDate As Object, ItrxPtr As Short, MyDoBPCreditCard As Boolean, ByRef dPaidAmt As Double, ByRef dBillPmtAmt As Double, ByRef iPaid As Integer, Optional ByRef pOutReason As String = "") As Boolean
		On Error GoTo L0
L0:
		fnDebug("Get Bills By Amt By Val Exit " & GetBillsByAmtByVal, 5, False, True, True)
		Exit Function
		Ern = Err.Number
		Erd = Err.Description
		Msg = "Do BILL GBYABV Err=" & Ern & " " & Erd & ", rec=" & InCntWorkingOn
		If MyTesting Then Stop : Resume
		Call DoErrorsNoReturn(Msg, "ERROR" & vbTab & InCntWorkingOn & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, False, Nothing)
		Resume L0
	End Function
	Private Function DoBillPMTMainBodyWithInv(dPayAmt As Double, Tr As String, ByRef ItFnd As Boolean, ByRef PayingTxnID As String, ByRef Cnt As Short, ByRef FindBillDate As Date, MyDoBPCreditCard As Boolean, BackFromBPDate As Integer, ByRef dBillPmtAmt As Double, ByRef dPaidAmt As Double, iPaid As Integer, ByRef ItrxPtr As Integer, Optional ByRef pOutReason As String = "") As Boolean
L0:
		If Not DoBillPMTMainBodyWithInv OrElse pOutReason <> "" Then
			fnDebug("Do Bill Pmt Main BOdy WIth Inv exit & " & DoBillPMTMainBodyWithInv & " " & pOutReason, 5, False, True, True)
		End If
		Exit Function
		Ern = Err.Number
		Erd = Err.Description
		Msg = "Do BILL DMPMBWI Err=" & Ern & " " & Erd & ", rec=" & InCntWorkingOn
		If MyTesting Then Stop : Resume
		pOutReason = Msg
		Call DoErrorsNoReturn(Msg, "ERROR" & vbTab & InCntWorkingOn & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, False, Nothing)
		Resume L0
	End Function
	Private Function DoBillPmtGetBillFromNumber(dPayAmt As Double, Tr As String, ByRef ItFnd As Boolean, ByRef PayingTxnID As String, ByRef Cnt As Short, ByRef FindBillDate As Date, MyDoBPCreditCard As Boolean, BackFromBPDate As Integer) As Boolean
L0:
		fnDebug("DBPGBFN exit " & DoBillPmtGetBillFromNumber, 5, False, True, True)
		Exit Function
		Ern = Err.Number
		Erd = Err.Description
		Msg = "Do BILL DBPGBFN Err=" & Ern & " " & Erd & ", rec=" & InCntWorkingOn
		If MyTesting Then Stop : Resume
		Call DoErrorsNoReturn(Msg, "ERROR" & vbTab & InCntWorkingOn & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, False, Nothing)
		Resume L0
	End Function
	Private Function DoBillPmtGetBillByNumberFromVendor(dPayAmt As Double, Tr As String, ByRef ItFnd As Boolean, ByRef PayingTxnID As String, ByRef Cnt As Short, MyDoBPCreditCard As Boolean, FindBillDate As Date, BackFromBPDate As Integer) As Boolean
L0:
		fnDebug("DBPGBYNFV, exit " & DoBillPmtGetBillByNumberFromVendor, 5, False, True, True)
		Exit Function
		Ern = Err.Number
		Erd = Err.Description
		Msg = "Do BILL by number from vendor Err=" & Ern & " " & Erd & ", rec=" & InCntWorkingOn
		If MyTesting Then Stop : Resume
		Call DoErrorsNoReturn(Msg, "ERROR" & vbTab & InCntWorkingOn & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, False, Nothing)
		Resume L0
	End Function
	''' <summary>
	''' Every step depends on the one before it: lists are fetched first, then accounts, then
	''' currencies. A failed currency query skips the currency combo and the sales-tax query and
	''' returns False.
	''' </summary>
	Function QBInit(Optional ByRef pOutReason As String = "") As Boolean
		On Error GoTo L0
		Dim pO As String
		Dim SOR As String

		cboShipMethod.Items.Clear()
		cboShipMethod.Items.Add("")
		' The combo always gets a blank first entry. ShipMethodAR is reset only when a company
		' file is open.
		If QBOpened Then
			ReDim ShipMethodAR(0)
		End If
		'
		On Error Resume Next
		FormSplash.lblMsg.Text = "Getting lists from QuickBooks " & QBCompanyName
		FormSplash.lblMsg.Refresh()
		On Error GoTo L0
		Call GetLists(pOutReason)
CntU:

		pO = ""
		Call FillCBOAccnts(pO)

		Dim ccp As QBOAPIV3DT.QBCommonCL = aQBCom

		pO = ""
		SOR = ""
		Dim DR As String() = Nothing
		If Not ccp.CurrencyQuerySub(pO, SOR, DR, CurrencyNameAR, CurrencyCodeAR, CurrencyDecPlacesIntAR, CurrencySymbolAR, Nothing, Nothing, CurrencyXRateAR, Nothing, Nothing, Nothing, Nothing, Nothing, pOutReason) Then
			CurrencyNdx = -47
			pOutReason = "QuickBooks Init Currency QUery sub failed " & pOutReason
			GoTo L1
		End If
		' PopulateCurrencyCBOs lists indices 0 to CurrencyNdx − 1. For example, an upper bound of
		' 3 lists the entries at 0, 1 and 2.
		CurrencyNdx = UBound(CurrencyNameAR)
		PopulateCurrencyCBOs(cboCurrency)

		Call ccp.SalesTaxCodeQuerySub(pOutReason, "", Nothing, Nothing, Nothing, Nothing, "", "", "")

		QBInit = True
L1:
		fnDebug("QuickBooks Init Exit " & QBInit & " " & pOutReason, 5, False, True, True)

		Exit Function
' Reports the error and then falls out of the function, which returns False.
L0:
		Ern = Err.Number
		Erd = Err.Description
		Msg = "QBINIT Err=" & Ern & " " & Erd & " " & WhereAT
		If MyTesting Then Stop : Resume
		Call DoErrorsNoReturn(Msg, "ERROR" & vbTab & Msg, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, False, Nothing)
	End Function
	Public Sub PopulateCurrencyCBOs(ByRef pCBO As ComboBox)
		On Error GoTo L0
		Dim Ci As Short

		pCBO.Items.Clear()
		pCBO.Items.Add("")
		' Each entry is the currency code and the currency name joined by a space, listed after a
		' leading blank entry. When CurrencyNdx is below 1, only the blank entry remains.
		For Ci = 0 To CurrencyNdx - 1
			pCBO.Items.Add(CurrencyCodeAR(Ci) & " " & CurrencyNameAR(Ci))
		Next
		Exit Sub
L0:
		Ern = Err.Number
		Erd = Err.Description
		Msg = "Populate Currency CBOs Err=" & Ern & " " & Erd
		If MyTesting Then Stop : Resume
		' These two error numbers resume at the next statement, so one failing entry does not
		' abort the fill. Any other error is reported as CRITICAL.
		If Ern = 438 Or Ern = -2147220725 Then
			Resume Next
		End If
		Call DoErrorsNoReturn(Msg, "CRITICAL" & vbTab & Msg, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, False, Nothing)
	End Sub
	Public Function DoMultiCompanySetup() As Boolean
		On Error GoTo L0

		' Returns False for values of thisPV below 9, and True otherwise.
		If thisPV < 9 Then
			Exit Function
		End If
		DoMultiCompanySetup = True
		Exit Function
L0:
		Ern = Err.Number
		Erd = Err.Description
		Msg = "Do Multi Company Setup Err=" & Ern & " " & Erd & " " & WhereAT
		If MyTesting Then Stop : Resume
		Call DoErrorsNoReturn(Msg, "ERROR" & vbTab & Msg, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, False, Nothing)
	End Function

	''' <summary>
	''' Shows the remaining trial days before closing down. Because errors are ignored here,
	''' CloseEnd still runs if the message fails.
	''' </summary>
	Private Sub Form_Terminate_Renamed()

		On Error Resume Next

		If pvTrial Then
			MsgBox(CInt(iTrialDaysLeft) & " trial days left")
		End If
CEnd:
		CloseEnd()
	End Sub
	''' <summary>
	''' Both this handler and the terminate routine call CloseEnd, so shutdown work runs on every
	''' close path.
	''' </summary>
	Private Sub frmMain_FormClosed(eventSender As Object, eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		CloseEnd()
	End Sub
	Private Sub fraBase_click(ByRef Index As Short)
		ResetCBOAccnt()
	End Sub
	Private Sub lblPath_DoubleClick(eventSender As Object, eventArgs As EventArgs) Handles lblPath.DoubleClick
		On Error Resume Next
		Dim tSP As String
		' The path is wrapped in quotes so that folders with spaces reach Explorer as a single
		' argument. Shell's process ID is stored in the shared retB, overwriting whatever value it
		' held.
		tSP = WinDir & "\" & "Explorer.exe /e, " & """" & lblPath.Text & """"
		retB = Shell(tSP, AppWinStyle.NormalFocus)
	End Sub
	Public Sub mnuAbout_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuAbout.Click

		frmAbout.ShowDialog()

	End Sub
	Public Sub mnuCheckForUpdate_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuCheckForUpdate.Click
		frmProductUpdate.mnuCheckForUpdate_Click()
	End Sub
	Public Sub mnuClearColDropDownsAll_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuClearColDropDownsAll.Click

		retB = MsgBox("Clear all column drop downs?", vbYesNo)
		If retB = vbYes Then
			ClearCBOCols()
		End If
	End Sub

	Public Sub mnuClose_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuClose.Click
		Call DoClose()
	End Sub
	Private Sub cmdCustomFields_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdCustomFields.Click
		'Go To CustomFields
		Call GoToCustomFlds()
	End Sub
	Private Sub cmdCustomFields2_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdCustomFields2.Click
		'Go To CustomFields
		Call GoToCustomFlds()
	End Sub
	Public Sub mnuCustomFields_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuCustomFields.Click
		Call GoToCustomFlds()
	End Sub
	''' <summary>
	''' Shared by both custom-field buttons and the menu item. It selects the mapping tab and the
	''' header subtab first, so that the custom-fields group is visible when it takes focus.
	''' </summary>
	Private Sub GoToCustomFlds()
		SSTab1.SelectTab(TabMapping)
		tabControlMappings.SelectTab(TabHdr)
		grpCustomFlds.Select()
	End Sub
	Public Sub mnuEditInternal_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuEditInternal.Click
		FormInternal.ShowDialog()
	End Sub
	Public Sub mnuFolderMonitorStart_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuFolderMonitorStart.Click
		Dim pOR As String = ""
		Call DoFolderMonitorStart(pOR)
	End Sub
	''' <summary>
	''' Timer1 is disabled on entry. It is re-enabled at L0 only when the function completes and
	''' monitoring was switched on, so any early exit leaves it off.
	''' </summary>
	Private Function DoFolderMonitorStart(Optional ByRef pOutReason As String = "") As Boolean
		Dim bMonitorOn As Boolean
		B = Timer1.Enabled
		L = Timer1.Interval
		Timer1.Enabled = False
		fnDebug("Do Folder Monitor Start Entered ", 5, False, True, True)
		With FormMain
			If Timer1.Enabled Then
				lblMsg.Text = ("Folder Monitoring already set to " & .txtFolderMonitoringSecs.Text & " secs ")
			Else
				If Not FormMain.chkFolderMonitoringActive.Checked Then
					' Answering No jumps to L0 before the success assignment, which leaves Timer1
					' disabled and the checkbox unchanged.
					retB = MsgBox("Folder Monitoring not set to active, Activate Now?", vbYesNo)
					If retB = vbNo Then
						GoTo L0
					End If
					' MainComplete is cleared around programmatic changes to Checked. The
					' stop-menu handler acts only while it is True, so these changes are not taken
					' as user actions.
					MainComplete = False
					FormMain.chkFolderMonitoringActive.Checked = True
					MainComplete = True
					fnDebug("DFMS - monitoring set " & lblMsg.Text, 5, False, True, True)
				End If
				If FormMain.txtFolderMonitoringSecs.Text <> "" Then
					' Converts seconds to milliseconds, so "30" becomes 30000, and disables the
					' Start menu while enabling Stop.
					TimerRunningLng = Val(.txtFolderMonitoringSecs.Text) * 1000
					lblMsg.Text = ("Time cycle set to " & FormMain.txtFolderMonitoringSecs.Text & " secs ")
					fnDebug(lblMsg.Text, 5, False, True, True)
					mnuFolderMonitorStart.Enabled = False
					mnuFolderMonitorStop.Enabled = Not mnuFolderMonitorStart.Enabled
					fnDebug("DFMS - monitoring enabled  " & lblMsg.Text, 5, False, True, True)
					bMonitorOn = True
				Else
					' With no seconds entered, bMonitorOn stays False. The checkbox is then
					' cleared and the timer stays off, yet the function still returns True.
					lblMsg.Text = ("Time cycle is not set ")
					MsgBox(lblMsg.Text)
					fnDebug("DFMS - monitoring time not set  " & lblMsg.Text, 5, False, True, True)
				End If
			End If
			MainComplete = False
			If bMonitorOn Then
				' When monitoring is on, Timer1 ticks every 500 ms and TimerRunningLng is set to
				' −1, whatever number of seconds was entered.
				TimerRunningLng = -1
				Timer1.Interval = 500
				.chkFolderMonitoringActive.Checked = True
			Else
				.chkFolderMonitoringActive.Checked = False
			End If
			MainComplete = True
		End With
		DoFolderMonitorStart = True
L0:
		If DoFolderMonitorStart Then
			Timer1.Enabled = bMonitorOn
		End If
	End Function
	Public Sub mnuFolderMonitorStop_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuFolderMonitorStop.Click
		If MainComplete Then
			DoMnuFolderMonitoringStop_Click()
		End If
	End Sub
	''' <summary>
	''' Stops both the polling timer and the FileSystemWatcher, and clears the instant-monitoring
	''' flag, so neither route keeps picking up files. It then restores Start as the only enabled
	''' menu item.
	''' </summary>
	Public Sub DoMnuFolderMonitoringStop_Click()

		If Not Timer1.Enabled Then
			If Not FSW.EnableRaisingEvents Then
				lblMsg.Text = ("Folder Monitoring already stopped")
				fnDebug(lblMsg.Text, 5, False, True, True)
			End If
		End If

		Timer1.Enabled = False
		FSW.EnableRaisingEvents = False
		DoingFSWInstantMonitoring = False
		lblMsg.Text = ("Folder Monitoring Timer Stopped ")
		fnDebug(lblMsg.Text, 5, False, True, True)

		Me.mnuFolderMonitorStart.Enabled = True
		Me.mnuFolderMonitorStop.Enabled = Not Me.mnuFolderMonitorStart.Enabled
		' MainComplete is lowered while the checkbox is unchecked, matching how
		' DoFolderMonitorStart changes it.
		MainComplete = False
		FormMain.chkFolderMonitoringActive.Checked = False
		MainComplete = True
		chkFolderMonitoringActive.Checked = False
	End Sub
	Public Sub mnuFolderMonitorStop_ClickOld(eventSender As Object, eventArgs As EventArgs)

	End Sub
	''' <summary>
	''' Opens the sample-loading form modally, so control returns here only after that form closes.
	''' </summary>
	Public Sub mnuLoadSamples_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuLoadSamples.Click


		frmLoadSamples.ShowDialog()


	End Sub
End Class
