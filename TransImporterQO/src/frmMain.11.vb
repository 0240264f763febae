' Adds the header of a purchase-side transaction to QuickBooks Online from the current import row,
' choosing between purchase order, vendor credit, bill and check from the form's option buttons.
' First it reads header columns, fills the name, ship method, terms and due date through
' GetHdrData, and strips any sub-name after a colon. It then runs an optional duplicate check
' through OrderQuerySub and works out a due date from "NET n" terms. Last it calls the matching
' QBAPIV3Cl or aQBCom add routine and stores the created object in qbCommonQBOV3.TrnsAdd. Shared
' state in CommonM, aTransImporterM and qbCommonQBOV3 carries values in and out, and CommonM.retB
' = 2 is treated as a request to stop.
Imports QBOAPIV3DT

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Returns True only when the header was built and the chosen add call succeeded; every failure
	''' or skip sets pOutReason and returns False. pName is read as the vendor or payee name, and
	''' the ByRef parameters pOutNxtName and pOutReason report back to the caller.
	''' </summary>
	Public Function AddTrnsHdrPurchase(Optional ByRef pName As String = "", Optional ByRef pShipMethod As String = "", Optional ByRef pOutNxtName As String = "", Optional ByRef pAccntAP As String = "", Optional ByRef pOutReason As String = "") As Boolean

		Dim TypePreFix As String
		Dim VendorMsgOrig As String
		Dim ValStr As String
		Dim PrintFldFound As Boolean
		Dim PrintFldStr As String
		Dim NetTermDays As Short
		Dim RealTrnsTypeName As String
		Dim FoundTrans As Object
		Dim CusacctStr As String
		Dim RefNumber As String
		Dim TrnsDateStr As String
		Dim AltPhoneStr As String
		Dim EmlAddr As String
		Dim CountryStr As String
		Dim TaxIdStr As String
		Dim WebStr As String
		Dim ZipStr As String
		Dim CityStr As String
		Dim StateStr As String
		Dim FaxStr As String
		Dim AcctNumStr As String
		Dim ContactStr As String
		Dim Phone1 As String
		Dim AddrLine4 As String
		Dim NoteLines() As String
		Dim EntityObj As Object
		Dim ResaleNumStr As String
		Dim ErrCount As Integer

		Dim TmpRefNum As String
		Dim TollFreeStr As String
		Dim VendorMsg As String
		Dim TmpStr4 As String
		Dim IfThereEitherStr As String = ""
		Dim TmpAccntStr As String
		Dim TmpVendStr As String
		Dim ForceBillShipDates As Boolean
		Dim ForceShipDatesR As Boolean
		Dim DueDateStr As String
		Dim WrkTermStr As String
		Dim TermNameStr As String
		Dim WrkTermStr2 As String
		Dim tStr As String
		Dim LevelStr As String
		Dim TnStr As String
		Dim TxnDateStr As String
		Dim FoundDate As Date
		Dim PayeeLabel As String
		Dim TypeNameStr As String
		Dim ToBePrinted As Boolean

		' Starts as False so that every jump to GoOut before the end of the Try returns failure.
		AddTrnsHdrPurchase = False

		Try
			' Clearing this flag lets the duplicate check below run once for this header.
			aTransImporterM.DupOrderChecked = False
			' All later lookups and add calls use TmpRefNum, so the colon trimming below never
			' changes the caller's pName.
			TmpRefNum = pName

			CommonM.fnDebug("Add Purchase Trns Hdr Entered " & pName & " " & pShipMethod & " Doing=" & qbCommonQBOV3.Doing)

			CommonM.WhereAT = "APTH, Init "

			CommonM.GetIfThereEither(IfThereEitherStr, 119)

			CommonM.GetIfThereEither(qbCommonQBOV3.Terms, 41)

			CommonM.GetIfThereEither(PrintFldStr, cboColsSetToPrintEn, True, , , , PrintFldFound)

			VendorMsg = txtVendorMsg.Text
			' A memo or message column in the row overrides the vendor message typed on the form,
			' but only when the column is non-empty.
			CommonM.GetIfThereEither(VendorMsgOrig, cboColsMsgMemoEn, , , , , False)
			If VendorMsgOrig <> "" Then
				VendorMsg = VendorMsgOrig
			End If
			' Snapshots the current field array and heading index so the header code works from
			' copies rather than the shared arrays.
			CommonHeaderIIFM.TrnsFlds = CommonM.VB6CopyArray(CommonM.Flds)
			CommonHeaderIIFM.tNdxAR = CommonM.VB6CopyArray(CommonHeadingsM.TheNdxAR)

			' The label passed to GetHdrData defaults to "Purchase Order" and is replaced by the
			' first transaction-type option that is checked.
			TollFreeStr = "Purchase Order"

			If aTransImporterM.FormInternal.optTempBill.Checked Then
				TollFreeStr = "BILL"

			ElseIf aTransImporterM.FormInternal.optTempBillPaymentCheck.Checked Then
				TollFreeStr = "BILLPAYMENTCHECK"

			ElseIf aTransImporterM.FormInternal.optTempCheck.Checked Then
				TollFreeStr = "CHECK"

			ElseIf aTransImporterM.FormInternal.optTempDeposit.Checked Then
				TollFreeStr = "DEPOSIT"

			End If

			TmpAccntStr = aTransImporterM.Accnt
			If GetHdrData(TmpRefNum, pShipMethod, "Purchase", TollFreeStr, pOutNxtName) = False Then
				' A retB of 2 is left as it is so the caller sees the stop request; any other
				' failure resets retB to 0.
				If CommonM.retB = 2 Then
					CommonM.fnDebug("Add Trns Hdr Pur failed Get Hdr Data")
					pOutReason = "Get Hdr Failed "
					GoTo GoOut
				Else
					pOutReason = "Get Hdr Failed 2 "
					CommonM.retB = 0

					GoTo GoOut
				End If

			End If

			' For example "Parent:Child" is split, the user is asked whether to continue, and if
			' retB is not 2 only "Parent" is used from here on.
			If TmpRefNum.Contains(":") Then  'vendors do not support sub items
				CommonM.sAR = TmpRefNum.Split(":"c)
				pOutReason = "Vendors do not support sub-names (i.e. with Colons)." & vbCrLf &
						"Use just the first part (" & CommonM.sAR.First & ") of (" & TmpRefNum & ")?" &
						vbCrLf
				ErrorHandling.DoErrorsNoReturn(pOutReason, "WARNING" & vbTab & CommonM.InCntWorkingOn & vbTab & TmpRefNum & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, MsgBoxResult.No, False, False, True, False)

				If CommonM.retB = 2 Then GoTo GoOut

				TmpRefNum = CommonM.sAR.First
			End If

			If TmpAccntStr <> "" Then aTransImporterM.Accnt = TmpAccntStr

			CommonM.WhereAT = "APTH, opt Temps "

			TmpVendStr = TmpRefNum
			TmpStr4 = sTrnsDate
			' With no transaction date text from the row, the date picker value is used as the
			' transaction date string.
			If TmpStr4 = "" Then TmpStr4 = CStr(dtpTrnsDate.Value)

			' Each flag starts from its option-list setting, and a row value that begins with T, Y
			' or 1 can switch it on but never off.
			ForceBillShipDates = lstOptSettings.GetItemChecked(16)
			CommonM.GetIfThereEither(TmpVendStr, cboColsSetToPrintEn, True)
			If TmpVendStr <> "" Then
				TmpVendStr = Strings.Left(TmpVendStr, 1)
				If TmpVendStr = "T" Or TmpVendStr = "Y" Or TmpVendStr = "1" Then
					ForceBillShipDates = True
				End If
			End If

			ForceShipDatesR = lstOptSettings.GetItemChecked(17)
			CommonM.GetIfThereEither(TmpVendStr, cboColsSetToEmailEn, True)
			If TmpVendStr <> "" Then
				TmpVendStr = Strings.Left(TmpVendStr, 1)
				If TmpVendStr = "T" OrElse TmpVendStr = "Y" OrElse TmpVendStr = "1" Then
					ForceShipDatesR = True
				End If
			End If

			DueDateStr = ""
			CommonM.GetIfThereEither(TmpVendStr, 39)
			' A due date column, if present, is normalized by QBFixDate and takes precedence;
			' terms are only consulted when it comes out empty.
			DueDateStr = aTransImporterM.QBFixDate(TmpVendStr)

			If qbCommonQBOV3.DoingQBOE = True Then
				' Terms need a non-empty name and a valid transaction date to produce a due date.
				If DueDateStr = "" AndAlso qbCommonQBOV3.Terms <> "" AndAlso IsDate(TmpStr4) Then
					WrkTermStr = UCase(qbCommonQBOV3.Terms)
					If qbCommonQBOV3.TermsCollection IsNot Nothing Then
						' Walks the company's terms, leaving the last one visited in
						' qbCommonQBOV3.Term and stopping early at a case-insensitive name match.
						For Each aTermRet As Intuit.Ipp.Data.Term In qbCommonQBOV3.TermsCollection
							qbCommonQBOV3.Term = aTermRet

							qbCommonQBOV3.DateDrivenTermsRet = qbCommonQBOV3.Term
							qbCommonQBOV3.SalesTermTypeEnum = qbCommonQBOV3.Term.Type

							If qbCommonQBOV3.Term IsNot Nothing Then
								TermNameStr = qbCommonQBOV3.Term.Name
								WrkTermStr2 = UCase(TermNameStr)
								If WrkTermStr = WrkTermStr2 Then

									Exit For

								End If

							End If
						Next

					Else
						'OK can do days or Net xx addDays to invoice 
						If Strings.Left(WrkTermStr, 4) = "NET " Then
							NetTermDays = CShort(Val(Mid(WrkTermStr, 5)))
						End If

					End If
				End If
			End If

			' Runs when a duplicate option other than "none" is selected and only once per call,
			' and only when a reference number exists.
			If optDupOrdNone.Checked = False And aTransImporterM.DupOrderChecked = False Then
				aTransImporterM.DupOrderChecked = True   'only check once per Add
				If Len(sRefNo) > 0 Then
					CommonM.WhereAT = "Process - Dup order check " & aTransImporterM.sDocNum
					' On a hit, OrderQuerySub returns the found transaction, its real type name,
					' date, account name and ref number, which the branches below compare against
					' the current row.
					If OrderQuerySub(sRefNo, FoundTrans, RealTrnsTypeName, TrnsDateStr, CusacctStr, RefNumber) = True Then
						tStr = RealTrnsTypeName
						' Option 0 skips every duplicate reference number, logging at INFO unless
						' the error or warning option raises the level.
						If chkDupOrdIgnoreIfSame(0).Checked = True Then  'its a dup so skip 

							CommonM.Msg = "Duplicate transaction being bypassed " & sRefNo
							LevelStr = "INFO"
							If optDupOrdErr.Checked = True Then
								LevelStr = "ERROR"
							ElseIf optDupOrdWarn.Checked = True Then
								LevelStr = "WARNING"
							End If

							ErrorHandling.DoErrorsNoReturnCancel(CommonM.Msg, LevelStr & vbTab & CommonM.InCntWorkingOn & vbTab & CommonM.Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, MsgBoxResult.No, False, False, True)

							CommonM.bSkipOrder = True
							pOutReason = "Dup Ignore "
							GoTo GoOut

						ElseIf chkDupOrdIgnoreIfSame(1).Checked = True Then

							TnStr = ""
							TxnDateStr = ""

							' Without the cached transaction report, the vendor name and date are
							' read from the found object, falling back to the returned account
							' name when no object came back; with the cache, the values returned
							' by the query are used directly.
							If aTransImporterM.FormSettingsBase.chkCacheTransReportEnabled.Checked = False Then
								TnStr = CusacctStr

								If FoundTrans IsNot Nothing Then
									QBAPIV3Cl.QBGetValFN(FoundTrans.VendorRef, TnStr)
									QBAPIV3Cl.QBGetVal(FoundTrans.TxnDate, TxnDateStr)
								End If

							Else
								TnStr = CusacctStr
								TxnDateStr = TrnsDateStr
							End If

							' FoundDate defaults to the OLE automation zero date so an unreadable
							' date never equals the row's date.
							FoundDate = Date.FromOADate(0)
							If IsDate(TxnDateStr) Then FoundDate = CDate(TxnDateStr)

							' Option 1 skips only when the vendor name matches the row's name,
							' ignoring case.
							If UCase(TnStr) = UCase(aTransImporterM.TheName) Then

								CommonM.Msg = "Skipping Duplicate transaction # " & sRefNo & " for cust=" & aTransImporterM.TheName & ", Date=" & aTransImporterM.TheDate & ", Type=" & tStr & ", rec#=" & CommonM.InCntWorkingOn
								ErrorHandling.WriteLogFormated(aTransImporterM.TheName, sRefNo, CommonM.InCntWorkingOn, CommonM.Msg, aTransImporterM.DoingTrns, "INFO")
								CommonM.bSkipOrder = True

								GoTo GoOut

							End If

						ElseIf chkDupOrdIgnoreIfSame(2).Checked = True Then
							TnStr = ""
							TxnDateStr = ""
							If aTransImporterM.FormSettingsBase.chkCacheTransReportEnabled.Checked = False Then
								TnStr = CusacctStr
								If FoundTrans IsNot Nothing Then
									QBAPIV3Cl.QBGetValFN(FoundTrans.VendorRef, TnStr)
									QBAPIV3Cl.QBGetVal(FoundTrans.TxnDate, TxnDateStr)

								End If

							Else
								TnStr = CusacctStr
								TxnDateStr = TrnsDateStr

							End If

							FoundDate = Date.FromOADate(0)
							If IsDate(TxnDateStr) Then FoundDate = CDate(TxnDateStr)

							' Option 2 also needs the row's date to equal the found date; AndAlso
							' keeps CDate from running on an empty TheDate.
							If UCase(TnStr) = UCase(aTransImporterM.TheName) AndAlso aTransImporterM.TheDate <> "" AndAlso FoundDate = CDate(aTransImporterM.TheDate) Then

								CommonM.Msg = "Skipping Duplicate transaction # " & sRefNo & " for cust=" & aTransImporterM.TheName & ", Date=" & aTransImporterM.TheDate & ", Type=" & tStr & ", rec#=" & CommonM.InCntWorkingOn
								ErrorHandling.WriteLogFormated(aTransImporterM.TheName, sRefNo, CommonM.InCntWorkingOn, CommonM.Msg, aTransImporterM.DoingTrns, "INFO")
								CommonM.bSkipOrder = True
								pOutReason = "Skip Dup "
								GoTo GoOut
							End If

						Else  'no special flags just checked for all dup bill #
							PayeeLabel = "Vendor"
							If aTransImporterM.FormInternal.optTempCheck.Checked = True Then PayeeLabel = "Payee"
							CommonM.Msg = "Duplicate transaction Number " & sRefNo & " for " & PayeeLabel & " " & aTransImporterM.TheName & ", Type=" & tStr & ", rec#=" & CommonM.InCntWorkingOn
							LevelStr = "WARNING"
							If optDupOrdErr.Checked = True Then
								LevelStr = "ERROR"
							ElseIf optDupOrdInfo.Checked = True Then
								LevelStr = "INFO"
							End If

							ErrorHandling.DoErrorsNoReturnStd(CommonM.Msg, LevelStr, "Hit YES to continue, NO to terminate, Cancel to Stop Import", MsgBoxStyle.YesNoCancel, MsgBoxResult.No, False, False, True, 1, False)
							If CommonM.retB = 2 Then
								lblMsg.Text = "Import Stopped (PIT3350P)"
								GoTo GoOut
							End If

							' Creation continues only if the level is not ERROR or the user
							' answered Yes (6), and only when "do not create duplicates" is
							' unchecked; otherwise the row is skipped.
							If (LevelStr <> "ERROR" OrElse CommonM.retB = 6) AndAlso chkDupsDoNotCreate.Checked = False Then
							Else
								CommonM.bSkipOrder = True
								pOutReason = "Skip Dup 3"
								GoTo GoOut
							End If
						End If
					ElseIf CommonM.retB = 2 Then

						GoTo GoOut
					End If

				End If

			End If

			' The due date is worked out from the term days, for example a transaction on the 15th
			' of January with NET 30 gives a due date of the 14th of February, and this replaces
			' any date read from the column.
			If NetTermDays > 0 And IsDate(TmpStr4) Then

				CommonM.Dt1 = CDate(TmpStr4)
				CommonM.Dt2 = Date.FromOADate(CommonM.Dt1.ToOADate + NetTermDays)
				DueDateStr = CStr(CommonM.Dt2)

			End If

			' A purchase order is added when check box 5 is ticked on either form, separately from
			' the transaction-type choice below, and its failure ends the call.
			If CommonM.ChksARs(5).Checked = True OrElse aTransImporterM.FormInternal.Chks(5).Checked = True Then
				If QBAPIV3Cl.QBAPIPurchaseOrderAddSub(qbCommonQBOV3.PurchaseOrderAdd, Nothing, TmpRefNum, TmpStr4, sRefNo, False, qbCommonQBOV3.Memo,
																			 VendorMsg, aTransImporterM.BAddrAR, aTransImporterM.SAddrAR, Nothing, DueDateStr, Nothing, ShipDateStr,
																			 ForceBillShipDates, ForceShipDatesR, aTransImporterM.Accnt, "", False, Nothing, True, Nothing, Nothing, qbCommonQBOV3.Terms,
																			 Nothing, Nothing, Nothing, 0, True, Nothing, Nothing, Nothing, Nothing, Nothing, False, Nothing, pOutReason) = False Then
					pOutReason = "PO Add Failed " & pOutReason
					GoTo GoOut
				End If
			End If

			CommonHeaderIIFM.sNdxAR = CommonM.VB6CopyArray(CommonHeadingsM.TheNdxAR)
			CommonHeaderIIFM.tNdxAR = CommonM.VB6CopyArray(CommonHeadingsM.TheNdxAR)

			TypeNameStr = ""

			' With the "neither" option checked, no further transaction is added and the call
			' succeeds after the purchase order step.
			If Not aTransImporterM.FormInternal.optTempPurchaseNeither.Checked Then
				If aTransImporterM.FormInternal.optTempVendorCredit.Checked = True Then
					QBTag = "VendorCreditAddRs"
					CommonM.WhereAT = "APTH, opt " & QBTag

					CommonM.retB = 0  'No errors yet
					' When sign switching is on, the amount is negated (Cost is used if Amount is
					' empty), so "125.50" becomes -125.5 and is formatted with FormatAmt.
					If aTransImporterM.DynaSwitchSignBol = True Then
						If qbCommonQBOV3.AmtStr = "" AndAlso qbCommonQBOV3.CostStr <> "" Then qbCommonQBOV3.AmtStr = qbCommonQBOV3.CostStr

						CommonM.D = -Val(qbCommonQBOV3.AmtStr)

						qbCommonQBOV3.AmtStr = CommonM.D.ToString(CommonM.FormatAmt)
					End If

					If qbCommonQBOV3.aQBCom.VendorCreditAddSub(qbCommonQBOV3.VendorCreditAdd, TmpRefNum, "", sTrnsDate, sRefNo, qbCommonQBOV3.Memo, "", "", "",
																	 "", "", "", Nothing, pAccntAP, "", Nothing, "", "", "", pOutReason) = False Then
						If CommonM.retB <> 2 Then CommonM.retB = 0
						pOutReason = "Vendor Credit Failed - " & pOutReason
						GoTo GoOut

					End If

					' TrnsAdd holds the created header object for the rest of the import to use.
					qbCommonQBOV3.TrnsAdd = qbCommonQBOV3.VendorCreditAdd

				ElseIf aTransImporterM.FormInternal.optTempBill.Checked = True Then
					QBTag = "BillAddRs"
					CommonM.WhereAT = "APTH, opt " & QBTag
					CommonM.retB = 0  'No errors yet

					If qbCommonQBOV3.aQBCom.BillAddSub(qbCommonQBOV3.BillAdd, TmpRefNum, "", sTrnsDate, sRefNo, qbCommonQBOV3.Memo, "", "",
																				qbCommonQBOV3.Terms, "", "", "",
																				Nothing, pAccntAP, "", Nothing, DueDateStr, "", "", "", False, Nothing,
																				pOutReason) = False Then
						If CommonM.retB <> 2 Then CommonM.retB = 0

						CommonM.fnDebug("Add Trns Hdr Purchase - Bill Add Sub Failed ")
						GoTo GoOut
					End If

					qbCommonQBOV3.TrnsAdd = qbCommonQBOV3.BillAdd

				ElseIf aTransImporterM.FormInternal.optTempItemReceipt.Checked = True Then

				ElseIf aTransImporterM.FormInternal.optTempCheck.Checked = True Then

					QBTag = "CheckAddRs"
					CommonM.WhereAT = "APTH, opt " & QBTag

					' TypeNameStr is always empty here; the entity lookup runs unless Doing is
					' "L".
					If TypeNameStr = "" AndAlso qbCommonQBOV3.Doing <> "L" Then

						CommonM.fnDebug("Add Trns Hdr Purchase MyType=nil, Doing<>L name=" & TmpRefNum)

						' If no vendor, customer or employee with this name is found, the
						' add-if-missing setting decides which kind is created; if none is chosen,
						' the type stays empty.
						If qbCommonQBOV3.aQBCom.EntityQuerySub(TmpRefNum, "", "", EntityObj, Nothing, TypeNameStr, TypePreFix, ValStr, False, True, "", ErrCount, Nothing, pOutReason) = False Then

							If aTransImporterM.FormSettings.optAddIfErrVendor.Checked = True Then  'add vendors

								If qbCommonQBOV3.aQBCom.VendorAddSub(qbCommonQBOV3.VendorName, Phone1, EmlAddr, Phone1, "", "", "",
																		AddrLine4, Nothing, Nothing, CityStr, StateStr, Nothing, Nothing, ZipStr, NoteLines, CountryStr,
																		Nothing, Nothing, FaxStr, WebStr, Nothing, Nothing, Nothing, False, Nothing, Nothing, qbCommonQBOV3.Terms,
																		Nothing, Nothing, Nothing, AcctNumStr, "", Date.MinValue, "", "", TaxIdStr, qbCommonQBOV3.VendorRet,
																		"", "", Nothing, "", "", "", Nothing, False, pOutReason) Then
									TypeNameStr = "Vendor"
									' Adding the new vendor to the local list failing is only
									' written to the debug log and does not stop the check.
									If QBAPIV3Cl.AddVendorToArray(qbCommonQBOV3.VendorRet, True, True, -3, pOutReason) = False Then
										CommonM.fnDebug("ATHP, Could not and Vendor to AR and COl " & qbCommonQBOV3.VendorName & " " & pOutReason)
									End If
								End If

							ElseIf aTransImporterM.FormSettings.optAddIfErrCustomer.Checked = True Then  'Add as customer

								If qbCommonQBOV3.aQBCom.CustomerAddSub(qbCommonQBOV3.VendorName, Phone1, EmlAddr, Phone1, "", "", AddrLine4,
																		Nothing, Nothing, CityStr, StateStr, Nothing, ZipStr, Nothing, Nothing, CountryStr,
																		Nothing, Nothing, FaxStr, WebStr, ContactStr, Nothing, AltPhoneStr, Nothing, False, False,
																		Nothing, Nothing, qbCommonQBOV3.Terms, Nothing, Nothing, Nothing, AcctNumStr, "", "", "",
																		Date.MinValue, TaxIdStr, ResaleNumStr, Nothing, "", "",
																		"", "", "", "", "", "", "", "", "",
																		Nothing, False, False, True, "", "", "", "", -49, "", pOutReason) Then
									TypeNameStr = "Customer"
									DoWriteLog("", "", "", "", "Customer", qbCommonQBOV3.ListID, Nothing, "Added", "")
								End If

							ElseIf aTransImporterM.FormSettings.optAddIfErrEmployee.Checked = True Then

								If qbCommonQBOV3.aQBCom.EmployeeAddSub(qbCommonQBOV3.EmployeeRet, qbCommonQBOV3.VendorName, Phone1, EmlAddr, Phone1, "", "", "",
																		Nothing, Nothing, Nothing, CityStr, StateStr, Nothing, ZipStr, Nothing, CountryStr,
																		Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, False, False,
																		Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "", Date.MinValue, AcctNumStr,
																		"", "", pOutReason) Then
									TypeNameStr = "Employee"

									If QBAPIV3Cl.AddEmployeeToAR(qbCommonQBOV3.EmployeeRet, True, True, pOutReason) = False Then
										CommonM.fnDebug("ATHP, Could not and employee to AR and COl " & qbCommonQBOV3.VendorName & " " & pOutReason)

									End If

								End If

							End If
						Else 'entity query
							' When the query succeeds, the entity type name it returned is kept as
							' the prefix.
							TypePreFix = TypeNameStr
						End If

					End If
					' A check needs a payee type, so an unresolved name is reported as an error
					' and the call returns False.
					If TypeNameStr = "" Then
						pOutReason = "Unable to determin check payee type name=" & TmpRefNum & " row=" & ExcelStuffM.Row
						ErrorHandling.DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & ExcelStuffM.Row & vbTab & qbCommonQBOV3.VendorName & vbTab & pOutReason, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, MsgBoxResult.No, False, False, True, False)
						GoTo GoOut

					End If

					' To-be-printed starts from option-list item 16; a print column value that
					' begins with Y, T or 1, or is exactly "TO PRINT", decides it instead.
					ToBePrinted = lstOptSettings.GetItemChecked(16)
					If PrintFldFound AndAlso PrintFldStr <> "" Then

						ToBePrinted = Strings.Left(PrintFldStr, 1) = "Y" OrElse Strings.Left(PrintFldStr, 1) = "T" OrElse Strings.Left(PrintFldStr, 1) = "1" OrElse PrintFldStr = "TO PRINT"

					End If

					' ValStr from the entity query and the payee type name are passed so the check
					' refers to the matching entity.
					If qbCommonQBOV3.aQBCom.CheckAddSub(TmpRefNum, TmpStr4, ValStr, TypeNameStr, sRefNo, aTransImporterM.BAddrAR, qbCommonQBOV3.Memo, "", "", aTransImporterM.Accnt3, "", "", "", ToBePrinted, "", Nothing, "", qbCommonQBOV3.CheckAdd, False, Nothing, Intuit.Ipp.Data.PaymentTypeEnum.Check, pOutReason) = False Then
						pOutReason = "Check Add Failed name=" & TmpRefNum & " Row#=" & CommonM.InCntWorkingOn & " type=" & TypeNameStr & " " & pOutReason
						ErrorHandling.DoErrorsNoReturnStdCancel(pOutReason, "ERROR", "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, MsgBoxResult.No, False, False, True, 1, False)
						GoTo GoOut
					End If

					qbCommonQBOV3.TrnsAdd = qbCommonQBOV3.CheckAdd

				ElseIf aTransImporterM.FormInternal.optTempEstimate.Checked = True Then

				Else
					' Reached when no transaction-type option is checked; the user is told and
					' focus moves to the invoice option.
					CommonM.WhereAT = "APTH, No type "

					MsgBox("No Purchase Trans type selected")
					optInvoice.Focus()
					If CommonM.retB <> 2 Then CommonM.retB = 0

					pOutReason = CommonM.WhereAT
					GoTo GoOut

				End If
			End If

			CommonM.fnDebug("Add Purchase Trns Hdr Exit Good ")
			AddTrnsHdrPurchase = True

		Catch ex As Exception
			' Exceptions are turned into a CRITICAL message with any inner exception text, and
			' test mode adds the stack trace and breaks into the debugger.
			pOutReason = "Add Purchase Trns Hdr Err=" & Err.Number & " " & ex.Message
			If ex.InnerException IsNot Nothing Then
				pOutReason = pOutReason & " " & ex.InnerException.Message
			End If
			If CommonM.MyTesting AndAlso ex.StackTrace IsNot Nothing Then
				pOutReason = pOutReason & " " & ex.StackTrace.ToString
			End If
			If CommonM.MyTesting Then
				Debugger.Break()
			End If
			ErrorHandling.DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & CommonM.InCntWorkingOn & vbTab & aTransImporterM.TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, MsgBoxResult.No, False, False, True, False)
		End Try

' Every exit, good or bad, goes through here so the result and reason are always logged before
' returning.
GoOut:
		CommonM.fnDebug("Add Purchase Trns Hdr Exit " & AddTrnsHdrPurchase & " " & pOutReason)
		Return AddTrnsHdrPurchase
	End Function
End Class
