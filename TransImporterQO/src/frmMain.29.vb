' Builds credit card transactions from imported rows, one input row per call, adding one line per
' horizontal column group and posting the transaction when the next row starts a new one. Each
' call saves the row, reads customer, vendor, class and per-group item, quantity, amount, cost,
' description and account values, builds the header on the first group of a new transaction, and
' adds lines through qbCommonQBOV3.aQBCom. At NextRow the row's ref no, break data, vendor,
' transaction field and date are compared with the next row's, and on a change or at the last row
' the pending request is sent through qbDoRequest and the shared state is reset. Form-level state
' carries the transaction across calls: bDoHdr, bSkipOrder, bSkipLine, iLineCntThisOrder, saveAR
' and the charge object in qbCommonQBOV3. retB carries the answer from the error dialogs and the
' item helpers: 2 leaves through ExitRoutine, 6 skips the current line and 7 skips the whole
' pending transaction.
Option Strict Off
Option Explicit On
Imports Excel = Microsoft.Office.Interop.Excel
Imports VB = Microsoft.VisualBasic
Imports System.Net.Mail
Imports Microsoft.VisualBasic.FileIO
Imports System.Math
Imports Microsoft.VisualBasic.Compatibility
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.LinqExtender
Imports QBOAPIV3DT

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Paths that jump to ExitRoutine keep the last value assigned to the result. On the first
	''' group it is reset to False and then set by the line add. Reaching the end of the NextRow
	''' block without a stop sets it to True. pOutReason collects failure text from the header and
	''' line adders and from the request call.
	''' </summary>
	Private Function DoCreditCardTrans(Optional ByRef pOutReason As String = "") As Boolean
		Dim i As Integer
		Dim LastBreakdown As String
		Dim NxtBreakdown As String
		' Number of columns between two horizontal groups in one row. It ends up as 1 when the
		' field count is blank or not numeric.
		Dim iFldSep As Short
		' Upper bound of the group loop, so the loop runs iLinesThises + 1 times at most.
		Dim iLinesThises As Short
		Dim oItem As Object
		Dim Cat As String = ""
		Dim s As String = ""
		Dim LastCust As String = ""
		Dim Nud As String
		Dim indnt As Short
		Dim FldNdx As Short
		Dim QOH As Integer
		Dim TheQty As Integer
		' TO2BEDONE and TO2BEDONEB hold the line and header objects that DoCustomFlds fills after
		' a successful line add.
		Dim TO2BEDONE As Object
		Dim TO2BEDONEB As Object
		Dim bReqOK As Boolean
		' zzA and zzB are used only by the error handler to split WhereAT into words.
		Dim zzA() As String
		Dim zzB As Short
		
		' UBound on a DebugAmtAR that was never dimensioned raises an error, which Resume Next
		' swallows. The array is then allocated with indexes 0 to 90.
		If MyTesting Then
			On Error Resume Next
			i = UBound(DebugAmtAR)
			Ern = Err.Number
			Erd = Err.Description
			If Ern <> 0 Then
				ReDim DebugAmtAR(90)
			End If
		End If
		' From here on, runtime errors go to DoErrorHandler. That handler can resume past an error
		' whose number matches an "Ignore N" ending on WhereAT.
		On Error GoTo DoErrorHandler
		
		V = Nothing
		V2 = Nothing
		V3 = Nothing
		QBAPIV3Cl.ThisItemNdx = -999
		
		' The row's fields, joined with tabs, are appended to saveAR, which grows by 10 slots when
		' full. For example, with UBound 20 and saveNdx 20 it is resized to 30. saveNdx is reset
		' to 0 only when a transaction is closed, so saveAR holds every row of the pending
		' transaction.
		Saves = Join(Flds, vbTab)
		
		If saveNdx >= UBound(saveAR) Then
			ReDim Preserve saveAR(saveNdx + 10)
		End If
		saveAR(saveNdx) = Saves
		saveNdx = saveNdx + 1
		
		' Clears any dialog answer left from the previous call, so that a later test of retB only
		' sees answers given for this row.
		retB = 0
		pOutReason = ""
		
		PrevFlds = VB6CopyArray(Flds)
		
		qbCommonQBOV3.CustomerNm = ""
		qbCommonQBOV3.VendorName = ""
		
		WhereAT = "DSS, Get customer Data 2 " & CStr(InCntWorkingOn)
		
		' If the customer lookup fails, an abort answer ends the call. Any other answer marks the
		' pending transaction as skipped, and the row still reaches the break check.
		If GetDataFromFile(s, LastCust, cboCustomer(CShort(chkCustomerSorted.CheckState)), NxtCustomerAcctNO, False, "") = False Then
			If retB = 2 Then
				GoTo ExitRoutine
			Else
				bSkipOrder = True
			End If
		End If
		' GetDataFromFile leaves NxtRefNo empty; the next row's ref no is read here for the break test.
		GetIfThereEither(NxtRefNo, cboColsRefNoEn, False, Nothing, nxtFlds, False, False, "", 0, True, -4, "", "")
		L2 = 0
		If False And (ExcelStuffM.WS Is Nothing) = False Then
			L2 = CInt(ExcelStuffM.WS.Range("A" & ExcelStuffM.Row & ":A" & ExcelStuffM.Row).Interior.Color)
			For i = 0 To 1
				If FormSettings.chkHeaderDetailFillColor(i).Checked = True And L2 = HeaderDetailFillColorAR(i) Then
					HeaderDetail = CShort(i)
					If FormSettings.chkHeaderDetailFillIgnore(i).Checked = True Then
						GoTo NextRow
					End If
				End If
			Next i
		End If
		
		' LastBreakdown comes from this row's vendor column and NxtBreakdown from the next row's
		' fields. A difference between them closes the transaction at NextRow.
		LastBreakdown = ""
		NxtBreakdown = ""
		GetIfThereEither(qbCommonQBOV3.CustomerNm, cboColsLineEntityEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
		GetIfThereEither(LastBreakdown, cboColsVendorEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
		GetIfThereEither(NxtBreakdown, cboColsVendorEn, False, Nothing, nxtFlds, False, False, "", 0, True, -4, "", "")
		
		' Once a row supplies a customer name, the pending need for a customer after the header is
		' cleared.
		If qbCommonQBOV3.CustomerNm <> "" And bHdrDoneButNeedsCust = True Then
			bHdrDoneButNeedsCust = False
		End If
		
		If qbCommonQBOV3.CustomerNm = "" Then
			' The customer combo is picked by the sort checkbox state, so unchecked uses the first
			' combo and checked uses the second.
			qbCommonQBOV3.CustomerNm = cboCustomer(CShort(chkCustomerSorted.CheckState)).Text
		End If
		
		qbCommonQBOV3.VendorName = TheName
		
		If qbCommonQBOV3.VendorName = "" Then
			qbCommonQBOV3.VendorName = cboVendors(0).Text
		End If
		
		bSkipLine = False
		WhereAT = "DSS, Get customer Data 32232 " & CStr(InCntWorkingOn) & " DCCT "
		
		' The horizontal field count is trimmed and kept only when numeric. Otherwise iFldSep
		' stays 0 and is later forced to 1.
		txtHorizontalFldCnt.Text = VB.Trim(txtHorizontalFldCnt.Text)
		If txtHorizontalFldCnt.Text <> "" Then
			If Microsoft.VisualBasic.IsNumeric(txtHorizontalFldCnt.Text) Then
				iFldSep = CShort(VB.Val(txtHorizontalFldCnt.Text))
			End If
		End If
		
		If txtHorizontalMax.Text <> "" Then
			If Microsoft.VisualBasic.IsNumeric(txtHorizontalMax.Text) Then
				' The max is a group count, stored minus one as the loop's upper bound. For
				' example 4 gives indnt 0..3. A max of 0 or blank means no limit (999), and a
				' negative max leaves a single group.
				iLinesThises = CShort(VB.Val(txtHorizontalMax.Text) - 1)
			End If
		End If
		
		If VB.Val(txtHorizontalMax.Text) = 0 Then
			iLinesThises = 999
		End If
		If iLinesThises < 0 Then
			iLinesThises = 0
		End If
		
		' The line class is read at offset 0 for the header. It is mapped through the replacement
		' table when lookup option 1 is checked. A match found by GetClassNdx then replaces it
		' with the full name from ClassFNAR. The same steps run again per group inside the loop.
		GetIfThereEither(ClassCreditCardLine, cboColsLineClassEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
		
		If FormSettings.lstOptLookupRep.GetItemChecked(1) = True Then
			ClassCreditCardLine = MakeReplace(ClassCreditCardLine, RepLineClassFndAR, RepLineClassAR, RepLCNdx, Nothing, "", False, Nothing, False, "", -4, False, "")
		End If
		L3 = GetClassNdx(ClassCreditCardLine)
		If L3 > -1 Then
			ClassCreditCardLine = QBAPIV3Cl.ClassFNAR(L3)
		End If
		
		If DoingXLS = True Then
			' OrElse binds looser than AndAlso, so hidden rows are skipped when option 10 is
			' checked, or when check 16 is on and thisPV is 5 or more.
			If lstOptSettings.GetItemChecked(10) OrElse Chks(16).Checked AndAlso thisPV >= 5 Then
				B = ExcelStuffM.WS.Rows(ExcelStuffM.Row).Hidden
				If B = True Then
					GoTo NextRow
				End If
			End If
		End If
		
		' With a spacing of 1, groups sit in adjacent columns. With 3, FldNdx runs 0, 3, 6 and so
		' on.
		If iFldSep = 0 Then
			iFldSep = 1
		End If
		
		For indnt = 0 To iLinesThises Step 1
			
			ItemSplitNdx = 0
			
			' FldNdx is the column offset added to mapped columns for this group. Cost,
			' description, markup and most accounts are read without it and so repeat for every
			' group.
			FldNdx = CShort(indnt * iFldSep)
			qbCommonQBOV3.Item = ""
			qbCommonQBOV3.Desc = ""
			PartNo = ""
			Accnt = ""
			Accnt2 = ""
			Accnt3 = ""
			
			qbCommonQBOV3.QtyStr = ""
			' This applies only when the item column is a short column reference of under 3
			' characters that is not a quoted constant. The group's item column is then the item
			' column's index plus FldNdx, and a group beyond the sheet's used columns ends the
			' loop.
			If VB.Len(cboCol(1).Text) < 3 And cboCol(1).Text.StartsWith("""") = False Then
				i = CShort(ExcelStuffM.Col2IntANew(cboCol(1).Text, Nothing, "", "") + FldNdx)
				If i > ExcelStuffM.UsedColsSht Then
					Exit For
				End If
				If cboCol(4).Text <> "" Then
					GetIfThereEither(qbCommonQBOV3.QtyStr, 4, False, Nothing, Nothing, False, False, "", FldNdx, True, -4, "", "")
					If qbCommonQBOV3.QtyStr <> "" Then
						If FormatQty <> "" Then
							qbCommonQBOV3.QtyStr = Format(VB.Val(qbCommonQBOV3.QtyStr), FormatQty)
						End If
					End If
				End If
			End If
			
			' The amount uses the group offset but the cost is always read at offset 0. Both are
			' read here for the blank and zero skips below, and read again further down.
			GetIfThereEither(qbCommonQBOV3.LineAmtStr, cboColsLineAmtEn, False, Nothing, Nothing, False, False, "", FldNdx, True, -4, "", "")
			GetIfThereEither(qbCommonQBOV3.CostStr, 3, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
			
			' These skips leave the group loop and still reach NextRow, so the row runs the
			' break check and can post the pending transaction.
			If lstOptSettings.GetItemChecked(29) = True Then
				If qbCommonQBOV3.LineAmtStr = "" And qbCommonQBOV3.CostStr = "" Then
					fnDebug("Do CreditCard Trans - Skipping blank amt " & CStr(InCntWorkingOn), 5, False, True, True)
					DoCreditCardTrans = True
					If indnt = 0 Then GoTo NextRow
					Exit For
				End If
			End If
			
			If lstOptSettings.GetItemChecked(30) = True Then
				If qbCommonQBOV3.QtyStr = "" Then
					fnDebug("Do CreditCard Trans - Skipping blank Qty " & CStr(InCntWorkingOn), 5, False, True, True)
					DoCreditCardTrans = True
					If indnt = 0 Then GoTo NextRow
					Exit For
				End If
			End If
			
			' A blank or zero quantity is handled only outside receive-payment mode. Option 4
			' skips the line when cost and amount are also zero, and option 3 skips it whatever
			' the amounts.
			If qbCommonQBOV3.QtyStr = "" OrElse FixVal(qbCommonQBOV3.QtyStr, False, True) = 0 Then
				If FormInternal.optTempReceivePayment.Checked = False Then
					If lstOptSettings.GetItemChecked(4) = True Then
						If FixVal(qbCommonQBOV3.CostStr, False, True) = 0 Then
							If FixVal(qbCommonQBOV3.LineAmtStr, False, True) = 0 Then
								retB = 0
								fnDebug("Do CreditCard Trans - Skipping item with 0 Cost/amt (0) " & CStr(InCntWorkingOn), 5, False, True, True)
								DoCreditCardTrans = True
								If indnt = 0 Then GoTo NextRow
								Exit For
							End If
						End If
					End If
					If lstOptSettings.GetItemChecked(3) = True Then
						retB = 0
						fnDebug("Do CreditCard Trans - Skipping Qty 0 record=" & CStr(InCntWorkingOn), 5, False, True, True)
						DoCreditCardTrans = True
						If indnt = 0 Then GoTo NextRow
						Exit For
					End If
				End If
			End If
			
			GetIfThereEither(ClassCreditCardLine, cboColsLineClassEn, False, Nothing, Nothing, False, False, "", FldNdx, True, -4, "", "")
			
			If FormSettings.lstOptLookupRep.GetItemChecked(1) = True Then
				ClassCreditCardLine = MakeReplace(ClassCreditCardLine, RepLineClassFndAR, RepLineClassAR, RepLCNdx, Nothing, "", False, Nothing, False, "", -4, False, "")
			End If
			L3 = GetClassNdx(ClassCreditCardLine)
			If L3 > -1 Then
				ClassCreditCardLine = QBAPIV3Cl.ClassFNAR(L3)
			End If
			
			WhereAT = "DSS, Get customer Data 333355 " & CStr(InCntWorkingOn)
			
			' Progress text is refreshed on every ninth line processed, counting across rows, so
			' the label does not redraw on every line.
			RowCntDoneSoFar = CShort(RowCntDoneSoFar + 1)
			If RowCntDoneSoFar >= 9 Then
				RowCntDoneSoFar = 0
				lblMsg.Text = "Doing row " & VB6.Format(ExcelStuffM.Row, "#,###") & ", Trns Added=" & VB6.Format(TheCountsAR(4), "#,##0") & ", Customers Added=" & VB6.Format(TheCountsAR(6), "#,##0") & ", errs=" & CStr(TheCountsAR(0))
				
				lblMsg.Refresh()
			End If
			
			retB = 0
			
			' The billable column is read into LastCust, which is reused here as a scratch value.
			' Nud stays blank for an empty value and passes "H" through unchanged. Any other value
			' becomes "True" when it is Y, 1 or T or starts with a lowercase v, and "False"
			' otherwise. For example, "N" gives "False".
			GetIfThereEither(LastCust, cboColsBillableEn, True, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
			B = False
			Nud = ""
			If LastCust <> "" Then
				B = (LastCust = "Y" Or LastCust = "1" Or LastCust = "T" Or Asc(LastCust) = Asc("v"))
				If LastCust = "H" Then
					Nud = LastCust
				Else
					Nud = CStr(B)
				End If
			End If
			
			' The item comes from GetInvItem at the group offset when an item column is mapped or
			' either premier option is checked, and from the item combo otherwise. An empty result
			' is routed by retB: 2 aborts, 6 skips this line and 7 skips the transaction.
			If VB.Len(cboCol(1).Text) > 0 Then
				s = cboCol(CShort(1 + FldNdx)).Text & CStr(InCntWorkingOn)
				qbCommonQBOV3.Item = GetInvItem("", FldNdx, 0, "")
				If qbCommonQBOV3.Item = "" Then
					If retB = 2 Then
						GoTo ExitRoutine
					ElseIf retB = 6 Then
						bSkipLine = True
					ElseIf retB = 7 Then
						bSkipOrder = True
					End If
				End If
				Cat = UCase(qbCommonQBOV3.Item)
			ElseIf lstOptSettingsPremier.GetItemChecked(1) = True Then
				qbCommonQBOV3.Item = GetInvItem("", FldNdx, 0, "")
				If qbCommonQBOV3.Item = "" Then
					If retB = 2 Then
						GoTo ExitRoutine
					ElseIf retB = 6 Then
						bSkipLine = True
					ElseIf retB = 7 Then
						bSkipOrder = True
					End If
				End If
			ElseIf lstOptSettingsPremier.GetItemChecked(2) = True Then
				qbCommonQBOV3.Item = GetInvItem("", FldNdx, 0, "")
				If qbCommonQBOV3.Item = "" Then
					If retB = 2 Then
						GoTo ExitRoutine
					ElseIf retB = 6 Then
						bSkipLine = True
					ElseIf retB = 7 Then
						bSkipOrder = True
					End If
				End If
			Else
				qbCommonQBOV3.Item = cboItem.Text
			End If
			
			fnDebug("Do CreditCard, Stuff Prior to Inv check " & qbCommonQBOV3.Item, 5, False, True, True)
			' The inventory check runs only when ChksARs(2) is checked and the form is not in
			' credit memo mode. If the item is not found, the dialog is shown and the row ends
			' with either answer.
			If qbCommonQBOV3.Item <> "" Then
				If ChksARs(2).Checked = True Then
					If FormInternal.optTempCreditMemo.Checked = False Then
						fnDebug("Do CreditCard, Doing Item Q for inventory", 5, False, True, True)
						If qbCommonQBOV3.aQBCom.ItemQuerySub(qbCommonQBOV3.Item, QBCommonCL.ENActiveStatus.ActiveOnly, "", "", "", "", -9, "", Nothing, "", False, True, 100, "",
							oItem, Nothing, -3, False, "", "", Nothing, True, "", "", -4, True, -5,
							"", "", Nothing, Nothing, Nothing, -33, Nothing, Nothing, False, 0, False, False, "", True, False, False, Nothing, False, "") = False Then
							WhereAT = "DSS, Item Failed  " & CStr(InCntWorkingOn) & " " & qbCommonQBOV3.Item
							Msg = "Item (" & qbCommonQBOV3.Item & ") was not found, row=" & CStr(InCntWorkingOn)
							DoErrorsNoReturn(Msg, "ERROR" & vbTab & CStr(InCntWorkingOn) & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, 7, False, False, True, False, Nothing)
							If retB = 2 Then
								lblMsg.Text = "Operation Aborted (DSS23A)"
								SetCtls(True)
								GoTo ExitRoutine
							Else
								GoTo ExitRoutine
							End If
						Else
							WhereAT = "DSS, Item ok  " & CStr(InCntWorkingOn) & " " & qbCommonQBOV3.Item
							Cat = CStr(oItem.Type)
							' The stock test applies only to inventory-type items, and a blank
							' quantity counts as 1. For example, 3 on hand against a quantity of 5
							' raises the warning. The answer 6 then skips only this line, and any
							' other answer skips the transaction.
							If VB.Left(Cat, Len("ItemInventory")) = "ItemInventory" Then
								QBAPIV3Cl.QBGetVal(oItem.QuantityOnHand, Cat, False, False, False)
								WhereAT = "DSS -  QOH=" & Cat
								fnDebug("Do CreditCard, QOH=" & Cat, 5, False, True, True)
								If Cat <> "" Then
									QOH = CInt(VB.Val(Cat))
									TheQty = CInt(VB.Val(qbCommonQBOV3.QtyStr))
									If qbCommonQBOV3.QtyStr = "" Then
										TheQty = 1
									End If
									If TheQty > QOH Then
										Msg = "transaction Qty (" & VB6.Format(TheQty, "#,##0") & ") exceeds Quantity on hand (" & VB6.Format(QOH, "#,##0") & ") for item (" & qbCommonQBOV3.Item & "), Customer (" & qbCommonQBOV3.CustomerNm & "), row=" & CStr(InCntWorkingOn)
										DoErrorsNoReturn(Msg, "WARNING" & vbTab & CStr(InCntWorkingOn) & vbTab & qbCommonQBOV3.Item & vbTab & Msg, "Hit YES to skip Item only, NO to TERMINATE program, CANCEL to skip transaction", MsgBoxStyle.YesNoCancel, 7, False, False, True, False, Nothing)
										If retB = 6 Then
											bSkipLine = True
										Else
											bSkipOrder = True
										End If
									End If
								Else
									fnDebug("Do CreditCard, QOH=blank", 5, False, True, True)
								End If
							End If
						End If
					End If
				End If
			End If
			
			WhereAT = "DSS, Get customer Data 888878 DCCT " & CStr(InCntWorkingOn)
			
			PartNo = ""
			qbCommonQBOV3.Desc = ""
			' The description joins the non-empty values of columns 7 to 16 and 109 to 114, adding
			' strDescSep after each one. With separator "/" and values A and B it becomes "A/B/",
			' and the trailing separator is removed unless chkDescSepAppend is checked.
			For i = 7 To 16
				GetIfThereEither(s, i, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
				Cat = cboCol(i).Text
				If VB.Len(s) > 0 Then
					qbCommonQBOV3.Desc = VB.Trim(qbCommonQBOV3.Desc & s) & strDescSep
				End If
			Next i
			For i = 109 To 114
				GetIfThereEither(s, i, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
				If VB.Len(s) > 0 Then
					qbCommonQBOV3.Desc = VB.Trim(qbCommonQBOV3.Desc & s) & strDescSep
				End If
			Next i
			If chkDescSepAppend.CheckState <> 1 And VB.Right(qbCommonQBOV3.Desc, Len(strDescSep)) = strDescSep Then
				qbCommonQBOV3.Desc = VB.Left(qbCommonQBOV3.Desc, Len(qbCommonQBOV3.Desc) - Len(strDescSep))
			End If
			
			If VB.Len(cboCol(0).Text) > 0 Then
				GetIfThereEither(PartNo, 0, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
			End If
			' Line feeds are removed from the part number separator. Part number options 0 and 3
			' leave the description alone, option 2 appends the separator and part number, and any
			' other option puts them in front.
			Cat = Replace(FormSettings.txtPartNoSep.Text, vbLf, "")
			If FormSettings.optPartNo(0).Checked = True Then
			ElseIf FormSettings.optPartNo(3).Checked = True Then
			Else
				If FormSettings.optPartNo(2).Checked = True Then
					qbCommonQBOV3.Desc = VB.Trim(qbCommonQBOV3.Desc & Cat & PartNo)
				Else
					qbCommonQBOV3.Desc = VB.Trim(PartNo & Cat & qbCommonQBOV3.Desc)
				End If
			End If
			
			qbCommonQBOV3.sMarkUP = ""
			If VB.Len(cboCol(6).Text) > 0 Then
				GetIfThereEither(qbCommonQBOV3.sMarkUP, 6, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
			End If
			' A trailing percent sign is dropped only for the numeric test, so "15%" passes while
			' sMarkUP keeps its text. A non-numeric markup reports an error and ends the row with
			' no line added.
			If VB.Len(qbCommonQBOV3.sMarkUP) > 0 Then
				Cat = qbCommonQBOV3.sMarkUP
				If VB.Right(qbCommonQBOV3.sMarkUP, 1) = "%" Then
					Cat = VB.Left(qbCommonQBOV3.sMarkUP, Len(qbCommonQBOV3.sMarkUP) - 1)
				End If
				If Microsoft.VisualBasic.IsNumeric(Cat) = False Then
					Msg = "MarkUp on row=" & CStr(InCntWorkingOn) & " is invalid"
					DoErrorsNoReturn(Msg, "ERROR" & vbTab & CStr(InCntWorkingOn) & vbTab & TheName & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
					GoTo ExitRoutine
				End If
			End If
			
			GetIfThereEither(qbCommonQBOV3.CostStr, 3, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
			
			' A non-numeric cost ends the row whatever the answer. The cancel answer only changes
			' the status text.
			If VB.Len(qbCommonQBOV3.CostStr) > 0 And Microsoft.VisualBasic.IsNumeric(qbCommonQBOV3.CostStr) = False Then
				Msg = "Cost on row=" & CStr(InCntWorkingOn) & " is invalid" & vbCrLf & qbCommonQBOV3.CostStr & vbCrLf
				DoErrorsNoReturnCancelStop(Msg, "ERROR" & vbTab & CStr(InCntWorkingOn) & vbTab & TheName & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, 7, False, False, True, False, Nothing)
				If retB = 2 Then
					lblMsg.Text = "Operation Canceled (DST02889)"
					GoTo ExitRoutine
				Else
					GoTo ExitRoutine
				End If
			End If
			GetIfThereEither(qbCommonQBOV3.LineAmtStr, cboColsLineAmtEn, False, Nothing, Nothing, False, False, "", FldNdx, True, -4, "", "")
			GetIfThereEither(qbCommonQBOV3.CostStr, 3, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
			
			' When Chks(13) is on and the account column is a short column reference, the account
			' is taken from the header row at that column plus FldNdx through FixAccnt. Otherwise
			' it is read from the row at offset 0. The same pattern is used for the second and
			' transaction accounts below.
			If Me.cboCol(cboColsAccnt1En).Text <> "" Then
				If Chks(13).Checked = True And VB.Len(cboCol(cboColsAccnt1En).Text) < 3 AndAlso cboCol(cboColsAccnt1En).Text.StartsWith("""") = False Then
					Accnt = FixAccnt(HdrFlds(CShort(ExcelStuffM.Col2IntANew(cboCol(cboColsAccnt1En).Text, Nothing, "", "") + FldNdx)), V, V2, "Num", "")
				Else
					GetIfThereEither(Accnt, cboColsAccnt1En, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
				End If
			End If
			' An empty account falls back to the default combo text passed through B4DLM.
			If Accnt = "" Then
				Accnt = B4DLM(cboAccnt1Default.Text, "", "", Nothing)
			End If
			If Me.cboCol(cboColsAccnt2En).Text <> "" Then
				If Chks(13).Checked = True And VB.Len(cboCol(cboColsAccnt2En).Text) < 3 AndAlso cboCol(cboColsAccnt2En).Text.StartsWith("""") = False Then
					Accnt2 = FixAccnt(HdrFlds(CShort(ExcelStuffM.Col2IntANew(cboCol(cboColsAccnt2En).Text, Nothing, "", "") + FldNdx)), V, V2, "Num", "")
				Else
					GetIfThereEither(Accnt2, cboColsAccnt2En, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
				End If
			End If
			If Accnt2 = "" Then
				Accnt2 = B4DLM(cboAccnt2Default.Text, "", "", Nothing)
			End If
			If Me.cboCol(cboColsAccntTransEn).Text <> "" Then
				If Chks(13).Checked = True And VB.Len(cboCol(cboColsAccntTransEn).Text) < 3 AndAlso cboCol(cboColsAccntTransEn).Text.StartsWith("""") = False Then
					Accnt3 = FixAccnt(HdrFlds(CShort(ExcelStuffM.Col2IntANew(cboCol(cboColsAccntTransEn).Text, Nothing, "", "") + FldNdx)), V, V2, "Num", "")
				Else
					GetIfThereEither(Accnt3, cboColsAccntTransEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
				End If
			End If
			If Accnt3 = "" Then
				Accnt3 = B4DLM(cboAccnt3Default.Text, "", "", Nothing)
			End If
			' The transaction account used for the header falls back to the second account when
			' both its column and its default are empty.
			If Accnt3 = "" Then Accnt3 = Accnt2
			
			' Header work happens only on the first group of the row. bDoHdr is set True after
			' each transaction closes and cleared after the group loop, so a header is built once
			' per transaction.
			If indnt = 0 Then
				If ChksARs(4).Checked = False Then
					TransDoneThisFile = True
					qbCommonQBOV3.CustomerNm = cboCustomer(CShort(chkCustomerSorted.CheckState)).Text
					
					If qbCommonQBOV3.CustomerNm = "" Then
						GetIfThereEither(qbCommonQBOV3.CustomerNm, cboColsLineEntityEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
					End If
					' In the customer prefix, "~" stands for a space. For example, prefix "AB~"
					' and customer "Smith" give "AB Smith".
					If txtPrefixNames.Text <> "" And qbCommonQBOV3.CustomerNm <> "" Then
						qbCommonQBOV3.CustomerNm = Replace(txtPrefixNames.Text, "~", " ") & qbCommonQBOV3.CustomerNm
					End If
					
					NxtCustomer = qbCommonQBOV3.CustomerNm
					If bDoHdr = True Then
						' If the header add fails, an abort returns at once. Otherwise the failure
						' is reported and the transaction is marked skipped, so its lines are
						' ignored and nothing is posted at the break.
						If AddTrnsHdrCreditCard(qbCommonQBOV3.VendorName, qbCommonQBOV3.ShipMethod, "", Accnt3, pOutReason) = False Then
							If retB = 2 Then
								lblMsg.Text = "Operation terminated (33)"
								SetCtls(True)
								GoTo ExitRoutine
							End If
							pOutReason = "Add Trns Hdr Credit Card Failed Skipping " & pOutReason & vbCrLf & " Name=" & TheName & " Record#" & CStr(InCntWorkingOn)
							DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & CStr(InCntWorkingOn) & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
							If retB = 2 Then
								GoTo ExitRoutine
							Else
								bSkipOrder = True
								fnDebug("Add Trns Hdr Credit Card Failed Skipping " & pOutReason, 5, False, True, True)
							End If
						End If
					End If
					NxtCustomer = qbCommonQBOV3.CustomerNm
				ElseIf ChksARs(4).Checked = True Then
					' In this mode the header is given NxtCustomer, which holds the customer from
					' an earlier first group. bSkipOrder is set from this header's outcome.
					If bDoHdr = True And indnt = 0 Then
						bSkipOrder = False
						If AddTrnsHdrCreditCard(qbCommonQBOV3.VendorName, qbCommonQBOV3.ShipMethod, NxtCustomer, Accnt3, pOutReason) = False Then
							If retB = 2 Then
								GoTo ExitRoutine
							End If
							pOutReason = "Add Trns Hdr Credit Card Failed Skipping " & pOutReason & vbCrLf & " Name=" & TheName & " Record#" & CStr(InCntWorkingOn)
							DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & CStr(InCntWorkingOn) & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
							If retB = 2 Then
								GoTo ExitRoutine
							Else
								bSkipOrder = True
							End If
						Else
							bSkipOrder = False
						End If
					End If
				End If
				
				WhereAT = "DSS, Get customer 343 B4 CC " & CStr(InCntWorkingOn)
				fnDebug("Do CreditCard Trans, Doing Add Lines Qty=" & qbCommonQBOV3.QtyStr & " Item=" & qbCommonQBOV3.Item, 5, False, True, True)
				
				' The result starts as False for this row, so it becomes True only through a
				' successful line add or the normal end of NextRow.
				DoCreditCardTrans = False
				
				' A stop request is checked once the header step is done, before any line is
				' added.
				If bStop = True Then
					bStop = False
					retB = 2
					lblMsg.Text = "User Stopped"
					GoTo ExitRoutine
				End If
			End If
			
			' A line is skipped when flagged, when its transaction is being skipped, or when item,
			' description, qty, cost and amount are all blank.
			If bSkipLine = True Or bSkipOrder = True Or ((qbCommonQBOV3.Item = "" And qbCommonQBOV3.Desc = "") And qbCommonQBOV3.QtyStr = "" And qbCommonQBOV3.CostStr = "" And qbCommonQBOV3.LineAmtStr = "") Then
			Else
				' Option 2 drops lines whose cost and amount both evaluate to zero, and the header
				' stays in place.
				B = lstOptSettings.GetItemChecked(2)
				If VB.Val(qbCommonQBOV3.CostStr) = 0 AndAlso VB.Val(qbCommonQBOV3.LineAmtStr) = 0 AndAlso lstOptSettings.GetItemChecked(2) = True Then
					fnDebug("Do CreditCard Trans - Skipping item with 0 Cost/amt " & CStr(InCntWorkingOn), 5, False, True, True)
				Else
					' SignChange is applied to the amount when present, and otherwise to the cost.
					' For example, a SignChange of -1 turns an amount of "12.5" into "-12.5".
					If qbCommonQBOV3.LineAmtStr <> "" Then
						qbCommonQBOV3.LineAmtStr = CStr(SignChange * VB.Val(qbCommonQBOV3.LineAmtStr))
					Else
						If qbCommonQBOV3.CostStr <> "" Then qbCommonQBOV3.CostStr = CStr(SignChange * VB.Val(qbCommonQBOV3.CostStr))
					End If
					
					GetIfThereEither(sDate, cboColsTrnsDateEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
					' A blank date column falls back to the date picker value.
					If sDate = "" Then sDate = CStr(dtpTrnsDate.Value)
					
					QBTag = "CreditCard"
					
					' Here a non-numeric cost skips only this line through NextCol, unless the
					' answer is abort.
					If VB.Len(qbCommonQBOV3.CostStr) > 0 AndAlso Microsoft.VisualBasic.IsNumeric(qbCommonQBOV3.CostStr) = False Then
						Msg = "Cost on row=" & CStr(InCntWorkingOn) & " is invalid"
						DoErrorsNoReturnCancelStop(Msg, "ERROR" & vbTab & CStr(InCntWorkingOn) & vbTab & TheName & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
						
						If retB = 2 Then
							lblMsg.Text = "Operation Canceled DST02921"
							GoTo ExitRoutine
						Else
							GoTo NextCol
						End If
					End If
					If bSkipLine = False Then
						TO2BEDONE = Nothing
						TO2BEDONEB = Nothing
						' The charge object is created on the first line of a transaction and
						' reused for later lines. It is cleared only when the transaction closes.
						' CreditCardCreditAdd is pointed at the same object.
						If qbCommonQBOV3.CreditCardChargeAdd Is Nothing = True Then
							If qbCommonQBOV3.aQBCom.CreditCardChargeAddSub(TheName, TheDate, "", "Vendor", TheRefNo, Nothing, qbCommonQBOV3.Memo, qbCommonQBOV3.ClassName, "", Accnt3, "", TheDepartment, "", True, "", Nothing, TheAmt, False, qbCommonQBOV3.CreditCardChargeAdd, True, Nothing, pOutReason) = False Then
								pOutReason = "Unable to create Credit Card Add " & pOutReason & vbCrLf & " Name=" & TheName & " Record#=" & CStr(InCntWorkingOn)
								DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & CStr(InCntWorkingOn) & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
								GoTo ExitRoutine
							End If
						End If
						qbCommonQBOV3.CreditCardCreditAdd = qbCommonQBOV3.CreditCardChargeAdd
						' TO2BEDONE is set to the expense line when there is no item and to the
						' item line otherwise. In the credit branch, QBTag is changed so the
						' request at the break is labelled as a credit.
						If FormInternal.chkTempCreditCard.Checked OrElse FormInternal.optTempCreditCardNone.Checked = False Then
							Cat = qbCommonQBOV3.ClassName
							D = VB.Val(qbCommonQBOV3.CostStr)
							If qbCommonQBOV3.CostStr = "" Then
								D = VB.Val(qbCommonQBOV3.LineAmtStr)
							Else
								If lstOptSettings.GetItemChecked(0) = True Then D = -D
							End If
							If qbCommonQBOV3.Item = "" Then
								TO2BEDONE = qbCommonQBOV3.ExpenseLineAdd
							Else
								TO2BEDONE = qbCommonQBOV3.ItemLineAdd
							End If
							DoCreditCardTrans = qbCommonQBOV3.aQBCom.CreditCardCreditLineAddSub(qbCommonQBOV3.IPPLineAR, qbCommonQBOV3.CustomerNm, sDate, qbCommonQBOV3.Item, "", qbCommonQBOV3.QtyStr, qbCommonQBOV3.CostStr, qbCommonQBOV3.LineAmtStr, qbCommonQBOV3.Desc, "", "", ClassCreditCardLine, "", "", Accnt, "", "", "", Nothing, Nothing, False, False, False, Nothing, Nud, pOutReason)
						ElseIf FormInternal.optTempCreditCardCredit.Checked = True Then
							QBTag = "CreditCardCreditAddRs"
							DoCreditCardTrans = qbCommonQBOV3.aQBCom.CreditCardCreditLineAddSub(qbCommonQBOV3.IPPLineAR, qbCommonQBOV3.CustomerNm, sDate, qbCommonQBOV3.Item, "", qbCommonQBOV3.QtyStr, qbCommonQBOV3.CostStr, qbCommonQBOV3.LineAmtStr, qbCommonQBOV3.Desc, "", "", ClassCreditCardLine, "", "", Accnt, "", "", "", Nothing, Nothing, False, False, False, Nothing, Nud, pOutReason)
							TO2BEDONEB = qbCommonQBOV3.CreditCardCreditAdd
							If qbCommonQBOV3.Item = "" Then
								TO2BEDONE = qbCommonQBOV3.ExpenseLineAdd
							Else
								TO2BEDONE = qbCommonQBOV3.ItemLineAdd
							End If
						Else
							Msg = "Doing CreditCard Transaction  - Invalid Trns"
							DoErrorsNoReturnCancelStop(Msg, "INFO" & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
							If retB = 2 Then
								lblMsg.Text = "Operation Canceled DST2892"
								GoTo ExitRoutine
							End If
						End If
						
						' After a successful line add, custom fields are applied to the header and
						' line objects. iLineCntThisOrder is then incremented, and that count
						' decides whether anything is posted at the break.
						If DoCreditCardTrans = True Then
							
							If DoCustomFlds(TO2BEDONEB, TO2BEDONE, Nothing, pOutReason) = False Then
								
								If retB = 2 Then
									GoTo ExitRoutine
								End If
							End If
							iLineCntThisOrder = CShort(iLineCntThisOrder + 1)
							
						ElseIf retB = 2 Then
							GoTo ExitRoutine
						End If
					End If
				End If
			End If
' With no horizontal field count, the loop always stops after the first group, so the group
' maximum only matters when a field count is set.
NextCol:
			If txtHorizontalFldCnt.Text = "" Then
				Exit For
			End If
		Next indnt
		
		WhereAT = "DSS, Get customer After e994 " & CStr(InCntWorkingOn)
		
		' Later rows of the same transaction skip the header step.
		bDoHdr = False
		
' Rows skipped earlier by a jump to NextRow still reach the stop check, the DoSpecials calls and
' the break test, so a pending transaction can close on such a row.
NextRow:
		If bStop = True Then
			bStop = False
			retB = 2
			lblMsg.Text = "User Stopped"
		Else
			DoSpecials(True, "")
			If bStop = True Then
				bStopIgnore = False
				retB = 2
			Else
				' The transaction closes when the ref no changes (unless dynamic option 0 is
				' checked), when the break data or vendor changes, or when the transaction field
				' changes and has no wildcard. It also closes when both raw dates are present and
				' differ, when ChksARs(6) makes each row its own transaction, or on the last used
				' row. For example, refs 100, 100, 101 close after the second row.
				If (UCase(TheRefNoRaw) <> UCase(NxtRefNo) AndAlso NxtRefNo <> "" AndAlso lstOptDyna.GetItemChecked(0) = False) OrElse (UCase(ThisBreakData) <> UCase(NxtBreakData) OrElse UCase(LastBreakdown) <> UCase(NxtBreakdown) OrElse (NxtTrnsField <> "" AndAlso UCase(ThisTrnsField) <> UCase(NxtTrnsField) AndAlso ThisTrnsField <> "" AndAlso InStr(ThisTrnsField, "*") = 0 AndAlso InStr(ThisTrnsField, "?") = 0) OrElse (UCase(TrnsDateRaw) <> UCase(NxtTrnsDateRaw) AndAlso NxtTrnsDateRaw <> "" AndAlso TrnsDateRaw <> "") OrElse (ChksARs(6).Checked = True OrElse ExcelStuffM.Row >= ExcelStuffM.UsedRowsInt - ExcelStuffM.RowStart)) Then
					
					LastWasNSOBol = False
					
					L = 3377
					
					' A transaction with no lines added gets a warning instead of a request, and
					' the running total is cleared.
					If 3377 > MinReqSize And iLineCntThisOrder = 0 Then
						Msg = "Skipping transaction with no lines for " & qbCommonQBOV3.CustomerNm & ", row=" & CStr(InCntWorkingOn)
						DoErrorsNoReturnCancelStop(Msg, "WARNING" & vbTab & CStr(InCntWorkingOn) & vbTab & qbCommonQBOV3.CustomerNm & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
						RPTotalSoFarDbl = 0
						If retB = 2 Then
							lblMsg.Text = "Import Canceled (DST2770X)"
							GoTo ExitRoutine
						End If
					End If
					
					DoSpecials(False, "")
					
					' The per-transaction arrays are reallocated with 11 empty slots for the next
					' transaction.
					itrnNdx = 0
					ReDim TrnsNoAR(itrnNdx + 10)
					ReDim qbCommonQBOV3.TxnIDAR(itrnNdx + 10)
					ReDim dTrnsAmtAR(itrnNdx + 10)
					ReDim TrnsARAccntFromInvAR(itrnNdx + 10)
					ReDim TrnsBalAmtAR(itrnNdx + 10)
					
					L = 3377
					
					' A request is sent only when the transaction was not skipped and at least one
					' line was added. Tax setup runs first, and an abort during it leaves without
					' posting.
					If bSkipOrder = False AndAlso iLineCntThisOrder > 0 Then
						ThisTransRet = Nothing
						
						If GetCustTaxInfoAndSetTransTaxItem(TheName, qbCommonQBOV3.TrnsAdd, "", "") = False Then
							If retB = 2 Then
								GoTo ExitRoutine
							End If
						End If
						
						bReqOK = qbCommonQBOV3.qbDoRequest(QBTag & " XML", False, Nothing, Nothing, True, True, Nothing, True, False, False, "", "", "", True, "", ThisTransRet, Nothing, Nothing, pOutReason)
						' In product levels 1 and 2, each request attempt counts toward the limit
						' in pvTrialMaxAR(0). A limit of 0 means no limit. Going past it ends the
						' run.
						If thisPV = 1 Or thisPV = 2 Then
							FreeTransCnt = CShort(FreeTransCnt + 1)
							If FreeTransCnt > pvTrialMaxAR(0) AndAlso pvTrialMaxAR(0) > 0 Then
								lblMsg.Text = "Max Lite/Free/Trial Transactions reached "
								MsgBox(lblMsg.Text, MsgBoxStyle.OkOnly)
								retB = 2
								GoTo ExitRoutine
							End If
						End If
						TaxItemPresentBol = False
						RPTotalSoFarDbl = 0
						iLineCntThisOrder = 0
						' When the request fails, it is written for a later retry if ChksARs(8) is
						' checked. When it succeeds, the added count is raised, amounts and a log
						' entry are recorded, and in invoice payment mode the payment is applied
						' using ThisTransRet.
						If bReqOK = False Then
							If retB = 2 Then
								GoTo ExitRoutine
							End If
							If ChksARs(8).Checked = True Then
								WriteRedo()
							End If
							
						Else
							TheCountsAR(4) = TheCountsAR(4) + 1
							
							AddAmtsToArray(qbCommonQBOV3.ResponseList, "")
							
							DoWriteLog("", "", "", "", "TRNS", "", Nothing, "Added", "")
							If FormInternal.optTempInvoicePayment.Checked = True Then
								If DoInvoicePayment(ThisTransRet, "") = False Then
									If retB = 2 Then GoTo ExitRoutine
								End If
							End If
						End If
						RPTotalSoFarDbl = 0
						
					End If
					
					' Shared state is reset whether or not the request was sent, so nothing from
					' this transaction carries into the next.
					RPTotalSoFarDbl = 0
					bDoHdr = True
					bSkipOrder = False
					bSkipLine = False
					SkipSPLs = False
					DupOrderChecked = False
					saveNdx = 0
					ReDim saveAR(saveNdx + 20)
					UsePaymentARAccnt = ""
					qbCommonQBOV3.CreditCardChargeAdd = Nothing
					qbCommonQBOV3.CreditCardCreditAdd = Nothing
					If qbCommonQBOV3.IPPLineAR IsNot Nothing Then qbCommonQBOV3.IPPLineAR.Clear()
				End If
				
				' The trial counter rises on every row that gets past the stop checks, not once
				' per transaction. Going past pvTrialMax returns with retB 7.
				If pvTrial = True AndAlso pvTrialMax <> 0 Then
					pvTrialCnt = CShort(pvTrialCnt + 1)
					If pvTrialCnt > pvTrialMax Then
						Msg = "Trial max transactions reached "
						DoErrorsNoReturn(Msg, ErrorToString(), "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, True, False, True, False, Nothing)
						retB = 7
						GoTo ExitRoutine
					End If
				End If
				' Clears retB so that no dialog answer from this row carries into the next call.
				retB = 0
				DoCreditCardTrans = True
			End If
		End If
		
ExitRoutine:
		
		fnDebug("do CreditCard trans Exit " & CStr(DoCreditCardTrans) & ", Reason=" & pOutReason, 5, False, True, True)
		
		Exit Function
		
' If WhereAT ends with "Ignore" followed by the current error number, execution continues after
' the failing line. For example, "... Ignore 91" lets error 91 pass.
DoErrorHandler:
		Ern = Err.Number
		Erd = Err.Description
		Msg = "do CreditCard trans Err=" & CStr(Ern) & " " & Erd & " " & WhereAT
		zzA = Split(WhereAT, " ")
		zzB = CShort(UBound(zzA))
		If zzB > 0 Then
			If zzA(zzB - 1) = "Ignore" And Val(zzA(zzB)) = Ern Then
				Resume Next
			End If
		End If
		
		' In testing mode the debugger stops here. Setting L to 0, 1, 2 or 3 then retries,
		' continues, leaves, or goes to ExitRoutine.
		If MyTesting = True Then
			L = 0
			Stop
			If L = 0 Then
				Resume
			ElseIf L = 1 Then
				Resume Next
			ElseIf L = 2 Then
				Exit Function
			ElseIf L = 3 Then
				Resume ExitRoutine
			End If
		End If
		
		' Error 13, a type mismatch, is reported as a probable bad cell near the row, and the
		' pending transaction is marked skipped. Any other error is reported with retB cleared.
		' Both cases leave through ExitRoutine.
		If Ern = 13 Then
			Msg = "Do Credit Card Trans - There is a problem which may be an error in a cell around row=" & CStr(InCntWorkingOn) & vbCrLf & Msg
			DoErrorsNoReturn(Msg, "ERROR" & vbTab & CStr(InCntWorkingOn - 1) & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
			bSkipOrder = True
			If MyTesting = True Then
				Resume ExitRoutine
			Else
				Resume ExitRoutine
			End If
		Else
			retB = 0
			Msg = "The program had an error trying to do a CreditCard trans " & vbCrLf & Msg
			Msg = Msg & vbCrLf & "row=" & CStr(InCntWorkingOn)
			DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
			Resume ExitRoutine
		End If
	End Function
End Class
