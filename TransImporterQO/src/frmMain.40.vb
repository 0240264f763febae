' Closes out each imported deposit or purchase, also called a break: it posts the document's
' collected lines through qbDoRequest, updates counts and logs, then resets the per-document
' flags, counters and scratch arrays so the next rows start a new transaction. The break routines
' share form-level state with the line-building code: iLineCntThisOrder, bSkipOrder, SkipSPLs,
' RPTotalSoFarDbl and retB. A retB value of 2 from an error dialog is the common signal to stop.
' The file also lists profile files into a combo box and runs the main form's startup, which sets
' global form references, lays out controls and starts a timer.
Imports System.IO
Imports Excel = Microsoft.Office.Interop.Excel
Imports DevDefined.OAuth
Imports System.Web
Imports TransImporterQO.aTransImporterM
Imports RestSharp

Imports Intuit.Ipp.Exception
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.DataService
Imports Intuit.Ipp.QueryFilter
Imports Newtonsoft.Json
Imports OAuthAppLib
Imports System.IO.Compression
Imports TransImporterQO.BankFeedBackM
Imports TransImporterQO.OSCommon
Imports TransImporterQO.ExcelStuffM
Imports TransImporterQO.qbCommonQBOV3
Imports TransImporterQO.CommonM
Imports TransImporterQO.ReadExcelM


Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form


	''' <summary>
	''' Returns False only when the user cancels (retB = 2), the trial limit is hit, or an error is
	''' trapped. Every other path goes through the reset at L3377K and returns True.
	''' </summary>
	Private Function DoBreakDeposit(ByRef pRequestMsgSet As Object) As Boolean
		Dim UseNonAN As Boolean
		Dim T As String
		Dim ReqOK As Boolean
		On Error GoTo L1
		' retB is cleared so that any 2 seen below comes from a dialog raised during this call.
		retB = 0
		L = 3377
		' For deposit, see if empty here
		If 3377 > MinReqSize AndAlso iLineCntThisOrder = 0 Then
			' An order with no collected lines is only reported, not posted. The running total is
			' cleared either way, so the next order starts from zero.
			Msg = "Skipping transaction with no lines for " & qbCommonQBOV3.CustomerNm & ", row=" & InCntWorkingOn
			DoErrorsNoReturnCancelStop(Msg, "WARNING" & vbTab & InCntWorkingOn & vbTab & qbCommonQBOV3.CustomerNm & Msg,
									   "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
			RPTotalSoFarDbl = 0  ' clean up stuff
			If retB = 2 Then
				lblMsg.Text = "Import Canceled (DST2770X)"
				Return False
			End If
		End If

		' break down stuff
		UseNonAN = False
		T = ""
		DoSpecials(UseNonAN, T)

		' Each ReDim with itrnNdx + 10 gives 11 empty slots (0 to 10) and drops the entries of the
		' previous transaction.
		itrnNdx = 0
		ReDim TrnsNoAR(itrnNdx + 10)
		ReDim qbCommonQBOV3.TxnIDAR(itrnNdx + 10)
		ReDim dTrnsAmtAR(itrnNdx + 10)
		ReDim TrnsARAccntFromInvAR(itrnNdx + 10)
		ReDim TrnsBalAmtAR(itrnNdx + 10)

		L = 3377
		' Posting happens only when the order is not marked skipped and at least one line was
		' gathered.
		If 3377 > MinReqSize AndAlso bSkipOrder = False AndAlso iLineCntThisOrder > 0 Then
			ThisTransRet = Nothing
			' A failed tax lookup stops the break only when the user cancelled. Otherwise the
			' request is still sent.
			If GetCustTaxInfoAndSetTransTaxItem(TheName, TrnsAdd, "", "") = False Then
				If retB = 2 Then Return False
			End If

			' ThisTransRet was set to Nothing just above, so after the call it holds only this
			' request's returned transaction, which DoInvoicePayment uses below.
			ReqOK = qbDoRequest(QBTag & " XML", False, Nothing, Nothing, True, True, Nothing, True, False, False, "", "", "", True, "", ThisTransRet, Nothing, Nothing, "")
			itrnNdx = 0
			ReDim TrnsNoAR(5)
			ReDim TrnsIDAR(5)
			ReDim TrnsBalAmtAR(5)
			ReDim TrnsDateAR(5)
			ReDim TrnsXNdxAR(5)
			' The transaction is counted before ReqOK is checked, so failed posts also use up the
			' trial allowance. If pvTrialMaxAR(0) is 10, the 11th break stops the import, and a
			' value of 0 means no limit.
			If thisPV = 1 Or thisPV = 2 Then
				FreeTransCnt = FreeTransCnt + 1
				If FreeTransCnt > pvTrialMaxAR(0) AndAlso pvTrialMaxAR(0) > 0 Then
					lblMsg.Text = "Max Lite/Free/Trial Transactions reached "
					MsgBox(lblMsg.Text)
					retB = 2
					Return False
				End If
			End If
			TaxItemPresentBol = False
			RPTotalSoFarDbl = 0
			iLineCntThisOrder = 0 ' start over
			' On a failed post, a redo record is written when ChksARs(8) is checked.
			If ReqOK = False Then
				If retB = 2 Then Return False
				If ChksARs(8).Checked Then WriteRedo()
			Else
				AddAmtsToArray(qbCommonQBOV3.ResponseList, "")
				' The success count grows by the number of responses in the set, not by one.
				TheCountsAR(4) = TheCountsAR(4) + qbCommonQBOV3.ResponseMsgSet.ResponseList.Count
				DoWriteLog("", "", "", "", "TRNS", "", Nothing, "Added", "")
				If FormInternal.optTempInvoicePayment.Checked Then
					If DoInvoicePayment(ThisTransRet, "") = False Then
						' Even when the payment step is cancelled, control jumps to the reset, so
						' the state is still cleared and the function returns True.
						If retB = 2 Then GoTo L3377K
					End If
				End If
			End If
			RPTotalSoFarDbl = 0
			' The pending request set is pointed back at the main request set before the next
			' order.
			qbCommonQBOV3.WhichRequestMsgSet = qbCommonQBOV3.RequestMsgSet
		End If

' Every path that is not cancelled resets here: bDoHdr makes the next row start a new header, and
' saveAR is rebuilt with 21 empty slots.
L3377K:
		If bSkipOrder Then
			qbCommonQBOV3.WhichRequestMsgSet = qbCommonQBOV3.RequestMsgSet
		End If
		RPTotalSoFarDbl = 0
		bDoHdr = True
		bSkipOrder = False
		bSkipLine = False
		SkipSPLs = False
		DupOrderChecked = False
		saveNdx = 0
		ReDim saveAR(saveNdx + 20)
		UsePaymentARAccnt = ""
		Return True

' In testing mode, Stop followed by Resume retries the failing statement. Otherwise the dialog is
' shown and the function returns its default False.
L1:
		Ern = Err.Number
		Erd = Err.Description
		Msg = "Do Break Deposit Err=" & Ern & " " & Erd
		If MyTesting Then
			Stop
			Resume
		End If
		Msg = Msg & vbCrLf & "row=" & InCntWorkingOn
		DoErrorsNoReturn(Msg, "CRITICAL" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
	End Function
	''' <summary>
	''' Empties the purchase line list, reusing the existing list or creating one if none exists,
	''' and clears the skip flags. DoBreakPurchase does not clear the line list itself.
	''' </summary>
	Private Sub ClearAfterPurchaseBreak()

		' re-create index for each transaction
		If qbCommonQBOV3.IPPLineAR IsNot Nothing Then
			qbCommonQBOV3.IPPLineAR.Clear()  ' reinitialize
		Else
			qbCommonQBOV3.IPPLineAR = New List(Of Intuit.Ipp.Data.Line)()
		End If
		bSkipOrder = False
		SkipSPLs = False

	End Sub

	''' <summary>
	''' Returns True only when it reaches the reset block. It returns False when IPPLineAR is
	''' Nothing, on cancel, at the trial limit, or on a trapped error, and pOutReason carries the
	''' explanation.
	''' </summary>
	Private Function DoBreakPurchase(ByRef pVendor As String, Optional ByRef pOutReason As String = "") As Boolean
		Dim NMI As String = Nothing
		Dim S As String
		Dim MsgType As String
		Dim ReqOK As Boolean
		Dim SignMultVal As Integer = 1  ' change is neg (2)
		On Error GoTo L5
		retB = 0
		pOutReason = ""
		fnDebug("Do The Break Purchase Entered " & pVendor, 5, False, True, True)
		' When the first option setting is checked, the shipping amount is negated: "5.00" is
		' posted as -5 formatted with FormatAmt. The discount amount is not negated.
		If lstOptSettings.GetItemChecked(0) Then SignMultVal = -1

		' With no line list, nothing is posted or reset, and the function exits through L4
		' returning False.
		If qbCommonQBOV3.IPPLineAR Is Nothing Then
			pOutReason = "No lines in array "
		Else
			' An empty purchase is reported as INFO when the vendor is VOID or the amount is zero,
			' and as WARNING otherwise. It goes only to the debug log when its lines were skipped
			' or the transaction type is being ignored.
			If (iLineCntThisOrder = 0) Then
				Msg = "Purchase Transaction (" & DoingTrns & ") has no lines for Vendor=" & pVendor & " row=" & InCntWorkingOn & vbCrLf & vbCrLf &
						"Perhaps the lines were skipped because of blank amounts and qty or a previous error"
				If SkipSPLs = False AndAlso DoingTrns <> "--IGNORE--" Then
					MsgType = "WARNING"  ' might be an error if not show ok
					If UCase(pVendor) = "VOID" Or FixVal(TheAmt, False, True) = 0 Then MsgType = "INFO"
					DoErrorsNoReturn(Msg, MsgType & vbTab & InCntWorkingOn & vbTab & pVendor & vbTab & Msg,
									 "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, 7, False, False, True, False, Nothing)
					If retB = 2 Then
						lblMsg.Text = "Operation Terminated (DPS898)"
						SetCtls(True) ' re-enable
						GoTo L4
					End If
				Else
					fnDebug(Msg, 5, False, True, True) ' put in log debug
				End If
			End If

			' Extra shipping and discount lines are added only when thisPV is 7 or more, and not
			' for checks.
			If (thisPV >= 7 AndAlso DoingTrns <> "CHECK") Then  ' check has it's own
				Call GetIfThereEither(NMI, cboColsShippingAmtEn, False, Nothing, Nothing, False, B, "", 0, True, -4, "", "")  ' shipping
				' A shipping line is added only when the column has a value and a shipping item is
				' chosen.
				If NMI <> "" AndAlso cboItemExtraShipping.Text <> "" Then
					S = FixAmt(NMI, B2, True)
					If B2 = False Then
						pOutReason = "Invalid numerics for shipping amount (" & NMI & ")  name=" & TheName & " row=" & ExcelStuffM.Row & ""
						DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & ExcelStuffM.Row & vbTab & TheName & vbTab & pOutReason,
												   "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
						' An invalid amount stops processing only if the user cancels. Otherwise
						' the shipping line is still added.
						If retB = 2 Then GoTo L4
					End If
					S = Format(SignMultVal * Val(S), FormatAmt)
					' When DoingQBOE is set, the shipping LineAdd is skipped, but the discount
					' step still runs. The discount step is skipped the same way further down.
					If DoingQBOE Then GoTo L7
					If LineAdd(pVendor, "", cboItemExtraShipping.Text, "", "", S, "", True, "", "", "", "", "", False, False, "", "", "", "", "", "", "", "", False, False, "", "", pOutReason) = False Then

					End If
				End If

L7:
				Call GetIfThereEither(NMI, cboColsDiscountAmtEn, False, Nothing, Nothing, False, B, "", 0, True, -4, "", "")  ' discount
				If NMI <> "" AndAlso cboItemExtraDiscount.Text <> "" Then
					S = FixAmt(NMI, B2, True)
					If B2 = False Then
						pOutReason = "Invalid numerics for Discount amount (" & NMI & ")  name=" & TheName & " row=" & ExcelStuffM.Row & ""
						DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & ExcelStuffM.Row & vbTab & TheName & vbTab & pOutReason,
												   "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
						If retB = 2 Then GoTo L4
					End If
					If DoingQBOE Then GoTo L8
					If LineAdd(pVendor, "", cboItemExtraDiscount.Text, "", "", S, "", True, "", "", "", "", "", False, False, "", "", "", "", "", "", "", "", True, False, "", "", pOutReason) = False Then

					End If
				End If
			End If

L8:
			' A document marked skipped (a failed header or lookup) is dropped, not posted.
			If iLineCntThisOrder > 0 AndAlso Not (bSkipOrder OrElse SkipSPLs) Then
				bDoHdrPurchase = True
				bSkipOrder = False
				SkipSPLs = False
				' Purchases use their own request and response sets rather than the shared ones
				' used for deposits.
				ReqOK = qbDoRequest(QBTag & " XML", False, qbCommonQBOV3.RequestMsgSetPurchase, qbCommonQBOV3.ResponseMsgSetPurchase, False, True, Nothing, True, False, False, "", "", "", True, "", ThisTransRet, Nothing, Nothing, pOutReason)
				If thisPV = 1 Or thisPV = 2 Then
					FreeTransCnt = FreeTransCnt + 1
					If FreeTransCnt > pvTrialMaxAR(0) AndAlso pvTrialMaxAR(0) > 0 Then
						lblMsg.Text = "Max Lite/Free/Trial Transactions reached "
						MsgBox(lblMsg.Text)
						retB = 2 : GoTo L4
					End If
				End If
				DynaNotDoneThisRow = False
				RPTotalSoFarDbl = 0
				iLineCntThisOrder = 0 ' start over just got em
				bDoHdr = True ' might have not been int last transaction/ would alreadybe done
				TemplatePurchase = "" '  reset for deff of these
				UseTemplatePurchase = ""
				If ReqOK = False Then
					If retB = 2 Then Return False
					If ChksARs(8).Checked Then WriteRedo()
				Else
					' Unlike deposits, each successful purchase adds exactly one to the count.
					TheCountsAR(4) = TheCountsAR(4) + 1
					DoWriteLog("", "", "", "", "TRNS", "", Nothing, "Added", "")
				End If
			End If

			' This reset runs whether or not a request was sent, so a skipped document cannot
			' carry flags into the next one.
			bDoHdrPurchase = True
			bSkipOrder = False
			bSkipLine = False
			SkipSPLs = False
			iLineCntThisOrder = 0
			saveNdx = 0
			ReDim saveAR(saveNdx + 20)
			DoBreakPurchase = True
		End If
' Common exit point. The debug line records the result and the reason on every path, including the
' error path.
L4:
		fnDebug("Do Break Purchase exit " & DoBreakPurchase & " " & pOutReason, 5, False, True, True)
		Exit Function

L5:
		Ern = Err.Number
		Erd = Err.Description
		Msg = "Do Break Purchase Err=" & Ern & " " & Erd
		If MyTesting Then
			Stop
			Resume
		End If
		Msg = Msg & vbCrLf & "row=" & InCntWorkingOn
		pOutReason = Msg
		DoErrorsNoReturn(Msg, "CRITICAL" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
		' Resuming at L4 logs the exit. The function returns whatever DoBreakPurchase held when
		' the error occurred.
		Resume L4
	End Function

	Private Sub filProfiles_SelectedIndexChanged(eventSender As Object, eventArgs As EventArgs) Handles filProfiles.SelectedIndexChanged
		On Error GoTo L1
		' The profile combo is refilled only after startup has finished (MainComplete), so
		' selection events raised during loading do nothing.
		If MainComplete Then LoadCBOProfiles()
		Exit Sub
L1:
		Ern = Err.Number
		Erd = Err.Description
		Msg = "fil Profiles Click Err=" & Ern & " " & Erd
		If MyTesting Then
			Stop
			Resume
		Else
			DoErrorsNoReturn(Msg, "CRITICAL" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
		End If
	End Sub
	''' <summary>
	''' Copies every profile file name into cboProfiles, cutting each at its first dot, so
	''' "Payroll.prf" becomes "Payroll". A blank entry comes first, so filProfiles index 2 maps to
	''' combo index 3. The return value is never set.
	''' </summary>
	Private Function LoadCBOProfiles() As Boolean
		Dim CurrTok As Short
		Dim CurrInpt As String
		Dim P1 As Short

		cboProfiles.Items.Clear()
		cboProfiles.Items.Add("") ' add blank line
		For P1 = 0 To filProfiles.Items.Count - 1
			CurrInpt = filProfiles.Items(P1)
			CurrTok = InStr(CurrInpt, ".")
			If CurrTok > 0 Then
				CurrInpt = Trim(Microsoft.VisualBasic.Left(CurrInpt, CurrTok - 1))
			End If
			cboProfiles.Items.Add(CurrInpt)
		Next P1
		If filProfiles.SelectedIndex > -1 Then cboProfiles.SelectedIndex = filProfiles.SelectedIndex + 1
		fnDebug("Load CBO Profiles Count=" & filProfiles.Items.Count, 5, False, True, True)

	End Function
	Private Sub frmMain_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load
		Dim CreDat As String = ""
		Dim ghlfResult As String = ""
		Dim OutString As String = ""

		Try
			Dim ReqVer As String
			ReqVer = ""
			' Main Load
			Main(ReqVer)

			WhereAT = "Main Load after main "
			CreateCtlCollection(Me, -3)  ' they go clear thru to buttons on main
			WhereAT = "Main Load after Create Coll "

			FormQBCompany = Me
			FormMain = Me

			FormSettings = frmSettings
			FormFTPSettings = frmFTPSettings
			FormSettingsBase = frmSettingsBase
			' all custom settings in one place now
			FormCustomFlds = Me
			FormInternal = frmInternal
			FormSplash = Me
			FormPickList = frmPickList
			FormSpecial = frmSpecial
			FormQBCompanyWhich = frmQBCompanyWhich
			FormQBConnectDist = frmQBConnectDist

			lblMsgCurr = lblMsg  ' save for next form

			DesignerExtensions()
			pnlPlacementFileStuffExpert.Top = pnlFileStuff.Top
			pnlPlacementFileStuffExpert.Left = pnlFileStuff.Left
			pnlNavigate.Width = SSTab1.Width
			Me.OrigSize = Me.Size
			OrigTop = Me.Top
			OrigLeft = Me.Left
			lblDragDrop1.Visible = Me.AllowDrop
			lblDragDrop2.Visible = Me.AllowDrop
			If Me.AllowDrop = False Then
				ToolTip1.SetToolTip(Me, "After settings and mappings are complete you select / browse to the file to import")
			End If
			cboColOriginalWidth = cboColControl.Width ' columns with numbers
			cboColOriginalWidthDesc = cboCol(7).Width

			WhereAT = "Main Load after Designer Extensions "

			cmdManageConnection.Top = cmdGo.Top
			Call OpenErrLog("OUTPUT", True, True)

			' The array's upper bound equals lblCboCols.Count, giving one slot more than there are
			' labels.
			ReDim aTransImporterM.OrigLblTipsAR(lblCboCols.Count)

			cmdMapping(1).Left = 3240
			cmdMapping(1).Top = 1440
			' Each customer and vendor combo is reset to a single blank entry, which is then
			' selected.
			For Each CBO In cboCustomer
				CBO.Items.Clear()
				CBO.Items.Add("")
				CBO.SelectedIndex = 0
			Next
			For Each CBO In cboVendors
				CBO.Items.Clear()
				CBO.Items.Add("")
				CBO.SelectedIndex = 0
			Next

			cboItem.Items.Clear()
			cboItem.Items.Add("")
			cboItem.SelectedIndex = 0

			chkSalesTaxPer1Item.Enabled = True
			chkItemExtraDiscPer1Item.Enabled = True
			cboItemExtraShipping.Enabled = True

			SetPVEnables(Me, "for testing", True, False, False, "internal use", ToolTip1)

			TheFFN = CTLPath & ActRegFn
			' The registration file is checked only outside testing, trial and sample-company
			' runs, and only when no customer was found.
			If MyTesting = False AndAlso MyCustFound = False AndAlso
			 pvTrial = False AndAlso IsSampleCompany = False AndAlso
			 My.Computer.FileSystem.FileExists(TheFFN) Then
				CreDat = My.Computer.FileSystem.GetFileInfo(TheFFN).CreationTime.ToString
				OutString = My.Computer.FileSystem.ReadAllText(TheFFN)
				' An old or badly formatted file (containing a space, dot or dash) is read,
				' deleted, reparsed with ParseActReg and saved again. Its fields are passed in the
				' order 0, 2, 1.
				If CDate(CreDat) < #8/11/2018# OrElse (OutString <> "" AndAlso OutString.Contains(" ")) OrElse OutString.Contains(".") OrElse OutString.Contains("-") Then
					' old date
					fnDebug("Old data " & CreDat, 5, False, True, True)
					Dim AR2() As String
					Dim tmp As String
					tmp = My.Computer.FileSystem.ReadAllText(TheFFN)
					SetAttr(TheFFN, vbNormal)
					Kill(TheFFN) ' Use Kill function to delete the file.
					AR2 = ParseActReg(tmp, "")  ' reparse it so formatted correct if needed
					If Not DoSaveRegistrationInfo(AR2(0), AR2(2), AR2(1), ghlfResult) Then

					End If
				End If
			End If

			FormSplash = Me
			' The tabs stay disabled while Timer1 starts at a 50 ms interval, and SetCtls(False)
			' is called again afterwards.
			SSTab1.Enabled = False
			Timer1.Interval = 50
			Timer1.Enabled = True

			SetCtls(False) ' second call so I can see the screen time

		Catch exM As Exception
			Ern = Err.Number()
			Erd = exM.Message

			OutString = "frm main Err=" & Err.Number() & " " & exM.Message
			' The inner exception message is added to the error text, and the stack trace is added
			' only in testing mode.
			If exM.InnerException IsNot Nothing Then OutString &= " " & exM.InnerException.Message
			Microsoft.VisualBasic.Right(exM.StackTrace, 20)
			If MyTesting Then If exM.StackTrace IsNot Nothing Then OutString = OutString & " " + exM.StackTrace.ToString()
			If MyTesting Then Stop
			DoErrorsNoReturn(OutString, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & OutString,
							 "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
		End Try

	End Sub

End Class
