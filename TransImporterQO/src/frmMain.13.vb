' Event handlers and helpers for the main import form. They keep related option checkboxes
' consistent, refuse features whose required level (from GetPVLevel) is above thisPV, fill
' transaction-type rows with defaults, remove a connected company and its stored profile, and
' recolour the column labels typically used by the selected transaction types. DoingChks and
' MainComplete act as guards: while set or cleared, nested CheckStateChanged and
' SelectedIndexChanged events do nothing, so programmatic changes inside one handler don't set off
' others.
Imports TransImporterQO.CommonM
Imports TransImporterQO.ErrorHandling
Imports TransImporterQO.OSCommon
Imports TransImporterQO.qbCommonQBOV3

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Handles the Chks checkbox array. DoingChks must be set before any Checked assignment,
	''' because each assignment raises this handler again for another box. Without the guard the
	''' exclusion rules below would cascade and undo each other.
	''' </summary>
	Private Sub chks_CheckStateChanged(eventSender As Object, eventArgs As EventArgs)

        ' GetIndex maps the sending control to its position in the Chks array, and every rule
        ' below keys off that position.
        Dim imDR As Short = GetIndex(DirectCast(eventSender, Control))
		Dim cPV As Integer
		Dim PVLevel As String
		If Not DoingChks Then
			DoingChks = True
			Call ToolTip1.GetToolTip(CType(Chks(imDR), Control))
			cPV = GetPVLevel(Chks(imDR), PVLevel, ToolTip1, "")
            ' If the feature needs a higher level than the running one, the box is unchecked. The
            ' re-entrant event this raises is ignored because DoingChks is still True. The guard
            ' is then cleared before leaving, or every later click would be ignored.
            If cPV > thisPV Then
				MsgBox("This feature is supported at the " & PVLevel & " version or better")
				If Chks(imDR).Checked Then Chks(imDR).Checked = False
				DoingChks = False
				Exit Sub
			End If
			' Box 6 excludes 4, 11 and 20. Box 4 checked clears 6 and 20. Box 11 checked forces 4
			' on and clears 6. Unchecking 4 also clears 11, so 11 can only stay on while 4 is on.
			If imDR = 6 And Chks(6).Checked Then
				Chks(4).Checked = False
				Chks(11).Checked = False
				Chks(20).Checked = False
            ElseIf imDR = 4 And Chks(imDR).Checked Then
                Chks(6).Checked = False
                Chks(20).Checked = False
            ElseIf imDR = 11 And Chks(imDR).Checked Then
                Chks(6).Checked = False
                Chks(4).Checked = True
            ElseIf imDR = 4 And Chks(imDR).Checked = False Then
                Chks(11).Checked = False
            ElseIf imDR = 11 And Chks(imDR).Checked Then
                Chks(6).Checked = False
                Chks(4).Checked = True
            ElseIf imDR = 20 And Chks(imDR).Checked Then
                Chks(6).Checked = False
                Chks(4).Checked = False
                Chks(11).Checked = False
            Else
                ' Box 18 turns on box 0 whether 18 was checked or unchecked. Box 19 just shows or
                ' hides cmdFixFields to match its own state.
                If imDR = 18 Then
                    Chks(0).Checked = True
                ElseIf imDR = 19 Then
                    If Chks(19).Checked Then
                        cmdFixFields.Visible = True
                    Else
                        cmdFixFields.Visible = False
                    End If
                End If
            End If
            If Not Chks(6).Checked And Not Chks(imDR).Checked Then
            End If
            ' Cleared here so the next user click is processed.
            DoingChks = False
        End If
	End Sub
	
	''' <summary>
	''' Finds a feature level from the ToolTipText of a late-bound control. It takes the text inside
	''' the first parentheses and the word before a qualifier phrase, then matches that word
	''' case-insensitively against pvLevelsAR. It returns the matching index, -1 when nothing
	''' matches and -33 after a handled error. pOutLevelString receives the array entry, or stays
	''' "Invalid".
	''' </summary>
	Function GetPVLevelOld(ByRef pCtl As Object, ByRef pOutLevelString As String) As Short

        Dim pos1, pos21, pos2 As Short
        Dim FirstIncludeLine, lin As String
        Dim curPVobj As Short = -3
        On Error GoTo L1
        curPVobj = -1
        pOutLevelString = "Invalid"

        ' Reading ToolTipText through a late-bound object can fail when the object has no such
        ' property. The error is captured into Ern, and the lookup below is skipped rather than
        ' sent to the handler.
        On Error Resume Next
        FirstIncludeLine = pCtl.ToolTipText
        Ern = Err.Number
        Erd = Err.Description

        On Error GoTo L1
        If Ern <> 0 Then
            pos1 = pos1
        Else
            pos1 = InStr(UCase(FirstIncludeLine), "(")
            If pos1 = 0 Then Exit Function
            pos21 = 0
            If pos21 = 0 Then pos21 = pos1
            pos2 = InStr(pos21, FirstIncludeLine, ")")
            ' lin is the text between the first "(" and the next ")". For example, "Maps fields
            ' (Advanced VERSION ONLY)" gives lin "Advanced VERSION ONLY".
            lin = Trim(Mid(FirstIncludeLine, pos21 + 1, pos2 - pos21 - 1))
            ' Longer qualifiers are tried before the bare "ONLY", so pos1 lands where the
            ' qualifier starts. In the example pos1 is 10, and Left(lin, 9) gives "ADVANCED".
            pos1 = InStr(UCase(lin), "VERSION ONLY")
            If pos1 = 0 Then pos1 = InStr(UCase(lin), "VERSION or BETTER")
            If pos1 = 0 Then pos1 = InStr(UCase(lin), "EDITION ONLY")
            If pos1 = 0 Then pos1 = InStr(UCase(lin), "EDITION or BETTER")
            If pos1 = 0 Then pos1 = InStr(UCase(lin), "ONLY")
            If pos1 = 0 Then pos1 = InStr(UCase(lin), "or BETTER")
            If pos1 = 0 Then pos1 = InStr(pos1, lin, " ")
            lin = UCase(Trim(Strings.Left(lin, pos1 - 1)))
            If pos1 = 0 Then Exit Function
            ' pos1 is reused as the loop index. The first case-insensitive match wins, and its
            ' position is the returned level.
            For pos1 = 0 To UBound(pvLevelsAR)
                If UCase(pvLevelsAR(pos1)) = lin Then
                    curPVobj = pos1
                    pOutLevelString = pvLevelsAR(pos1)
                    Exit For
                End If
            Next
        End If

L0:

		Return curPVobj

' Shared error exit. In MyTesting mode it stops and retries the failing line. Otherwise the user
' is asked; answering No (7) calls CloseEnd. In either case the level is reported as -33.
L1: 
		Ern = Err.Number
		Erd = Err.Description
		Msg = "Get Pv Level err=" & Ern & " " & Erd
		If MyTesting = True Then Stop : Resume
		retB = MyMsgBox(Msg, MsgBoxStyle.YesNo, "", Nothing, Nothing)
		If retB = 7 Then 'No
			Call CloseEnd()
		End If
		curPVobj = -33
		Resume L0

    End Function

    Function GetPVLevelOld(ByRef pCtl As System.Windows.Forms.Control, ByRef pOutLevelString As String) As Short
        Dim lin As String
        Dim pos, pos1, pos2 As Short
    End Function
	
	''' <summary>
	''' Fills in a transaction-type row when it is made active. This only happens once MainComplete
	''' is set, only when the row's column is still blank, and only when a main transaction-type
	''' column has been chosen in cboCol.
	''' </summary>
	Private Sub chkTrnsTypeActive_Change(ByRef Index As Short)
        If MainComplete Then
            If chkTrnsTypeActive(Index).Checked Then
                If cboTrnsTypeCol(Index).Text = "" Then
                    If cboCol(cboColsTrnsTypeEn).Text <> "" Then
                        TrnsTypesFill(Index)
                    End If
                End If
            End If
        End If
    End Sub
	
	''' <summary>
	''' Refuses a transaction type above the current level by resetting the combo to its first
	''' entry. Otherwise it fills the row's remaining defaults. Events raised before the form is
	''' fully loaded are ignored.
	''' </summary>
	Private Sub cboTrnsType_SelectedIndexChanged(eventSender As Object, eventArgs As EventArgs)
        Dim lItemIndex As Short = GetIndex(DirectCast(eventSender, Control))
		Dim cPV As Short
		Dim PVLevel As String
		If Not MainComplete Then Exit Sub
		
		cPV = GetPVLevel(cboTrnsType(lItemIndex), PVLevel, ToolTip1, "")
        If cPV > thisPV Then
			Msg = "This feature is available at the " & PVLevel & " edition or better"
			MsgBox(Msg)
            cboTrnsType(lItemIndex).SelectedIndex = 0
            Exit Sub
		End If
		
		TrnsTypesFill(lItemIndex)
	End Sub
	
	''' <summary>
	''' Sets defaults only for fields that are still blank, so user choices are kept. MainComplete
	''' is cleared while the controls change, so that their own handlers (for example
	''' chkTrnsTypeActive_CheckStateChanged and chkTrnsTypeActive_Change) skip their checks. It is
	''' restored afterwards. Example: selecting "Invoice" on a blank row sets the text to "Invoice",
	''' the column to the main column's index, the condition to "EQ", and activates the row.
	''' </summary>
	Private Function TrnsTypesFill(ByRef Index As Short) As Object

        If MainComplete Then
            If cboTrnsType(Index).Text = "" Then Exit Function
            MainComplete = False
            If txtTrnsType(Index).Text = "" Then txtTrnsType(Index).Text = cboTrnsType(Index).Text
            If cboTrnsTypeCol(Index).Text = "" Then cboTrnsTypeCol(Index).SelectedIndex = cboCol(cboColsTrnsTypeEn).SelectedIndex
            If cboTrnsTypeIF(Index).Text = "" Then cboTrnsTypeIF(Index).Text = "EQ"
            chkTrnsTypeActive(Index).Checked = True
            MainComplete = True
        End If
    End Function
	
	''' <summary>
	''' Unchecking the per-row option also clears its Combine partner, since Combine only applies
	''' while the per-row option is on.
	''' </summary>
	Private Sub chkSpecPerRow_CheckStateChanged(eventSender As Object, eventArgs As EventArgs)
        Dim imDR As Short = GetIndex(DirectCast(eventSender, Control))
        If chkSpecPerRowCombine(imDR).Checked And chkSpecPerRow(imDR).CheckState <> CheckState.Checked Then
			chkSpecPerRowCombine(imDR).Checked = False
		End If
	End Sub
	
	''' <summary>
	''' The reverse rule: checking Combine turns on the per-row option for the same index.
	''' </summary>
	Private Sub chkSpecPerRowCombine_CheckStateChanged(eventSender As Object, eventArgs As EventArgs)
        Dim imDR As Short = GetIndex(DirectCast(eventSender, Control))
        If chkSpecPerRowCombine(imDR).Checked And chkSpecPerRow(imDR).CheckState <> CheckState.Checked Then
			chkSpecPerRow(imDR).Checked = True
		End If
	End Sub
	
	Private Sub chkTrnsTypeActive_CheckStateChanged(eventSender As Object, eventArgs As EventArgs)
        Dim imDR As Short = GetIndex(DirectCast(eventSender, Control))
        Dim PVLevel As String
        If MainComplete Then
            Dim cPV As Short
            cPV = GetPVLevel(chkTrnsTypeActive(imDR), PVLevel, ToolTip1, "")
            ' The level check applies only when a row is being turned on, so a row can always be
            ' deactivated.
            If cPV > thisPV And chkTrnsTypeActive(imDR).Checked Then
                Msg = "This feature is available at the " & PVLevel & " edition or better"
                MsgBox(Msg)
                chkTrnsTypeActive(imDR).Checked = False
            End If
        End If
    End Sub
	
    ''' <summary>
    ''' Removes the selected company from the list and deletes its stored connection profile. It
    ''' does not touch the company's accounting data. Every exit path, including early ones, goes
    ''' through L0, which sets MainComplete back to True.
    ''' </summary>
    Private Sub cmdDeleteCompany_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles cmdDeleteCompany.Click

        Dim i, FN As Integer
        If thisPV < 9 Then GoTo L0 'This tool is only supported in QBO

        If cboCompanyCurr.Items.Count = 0 Then Exit Sub


        retB = MsgBox("Are your sure you want to close and remove " & cboCompanyCurr.Text & " from the company list? It doesn't delete your QuickBooks data.", MsgBoxStyle.YesNo)

        ' MsgBox returns 6 for Yes; any other answer leaves the list unchanged.
        If retB <> 6 Then
            GoTo L0
        End If

        Dim tempCoName As String = qbCommonQBOV3.QBCompanyName
        ' The per-company profile name is the company name with the listed filename-unsafe
        ' characters replaced by "_", followed by "_" and OAuthProfileFn, inside ProdPath.
        TheFFN = ProdPath & MakeCleanFileName(cboCompanyCurr.Text, "@\/:*?""<>|#%&{}~", "_") & "_" & qbCommonQBOV3.OAuthProfileFn

        If My.Computer.FileSystem.FileExists(TheFFN) Then Kill(TheFFN)

        'Remove company from the list of companies we have authorized with QBO
        cboCompanyCurr.Items.RemoveAt(cboCompanyCurr.SelectedIndex)

        ' If the shared company array was never loaded, it is rebuilt from the combo items that
        ' remain after the removal above.
        If qbCommonQBOV3.QBCompanySelectedFromFormAR Is Nothing Then
            ReDim qbCommonQBOV3.QBCompanySelectedFromFormAR(cboCompanyCurr.Items.Count - 1)  '' has the list of current companies
            For i = 0 To cboCompanyCurr.Items.Count - 1
                qbCommonQBOV3.QBCompanySelectedFromFormAR(i) = cboCompanyCurr.Items.Item(i).ToString
            Next i
        End If
        ' The entry matching the currently connected company name (captured before the removal) is
        ' blanked rather than removed, so the array length stays the same.
        For i = 0 To qbCommonQBOV3.QBCompanySelectedFromFormAR.Length - 1
            If tempCoName = qbCommonQBOV3.QBCompanySelectedFromFormAR(i) Then
                qbCommonQBOV3.QBCompanySelectedFromFormAR(i) = ""
                MainComplete = False
                Exit For
            End If
        Next i

        'write company list back to the list file
        TheFFN = ProdPath & "CompanyNames.Dat"
        ' CompanyNames.Dat is rewritten from scratch with one name per line. Blanked entries are
        ' skipped, which is how the removed company leaves the file.
        FN = FreeFile()
        FileOpen(FN, TheFFN, OpenMode.Output)
        For i = 0 To qbCommonQBOV3.QBCompanySelectedFromFormAR.Length - 1
            If qbCommonQBOV3.QBCompanySelectedFromFormAR(i) <> "" Then PrintLine(FN, qbCommonQBOV3.QBCompanySelectedFromFormAR(i))
        Next i
        FileClose(FN)


        ' The active connection's profile file is deleted as well, and the QuickBooks session is
        ' closed. After this, reaching the company requires authorizing again.
        TheFFN = qbCommonQBOV3.OAuthProfileFFn
        If My.Computer.FileSystem.FileExists(TheFFN) Then Kill(TheFFN)
        Call doCloseQB(Nothing)

        lblMsg.Text = "Company " & qbCommonQBOV3.QBCompanyName & " removed from the list.  Re-connection/authorization will be required to access that company again."
        ErrorHandling.WriteLog("INFO" & vbTab & vbTab & vbTab & qbCommonQBOV3.QBCompanyName & " company file removed from the program's list ", False, False, "", "", "", "", "", "", "added")

L0:
        MainComplete = True
    End Sub
	
	Private Sub cmdDetails_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdDetails.Click
		Call ShowImportResults()
	End Sub
	
	Private Sub mnuSeeResults_Click()
		Call ShowImportResults()
	End Sub
	
	''' <summary>
	''' Opens the import results form only if its Logical_Form_Load succeeds. A form that is already
	''' visible is brought to the front instead of being shown again.
	''' </summary>
	Private Sub ShowImportResults()
        With frmImportResults
            If .Logical_Form_Load("") Then
                If frmImportResults.Visible = False Then
                    frmImportResults.Show()

                Else
                    frmImportResults.BringToFront()
                End If
            End If
        End With
    End Sub
	
	Private Sub cmdHideShowUnusedCBOCol_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdHideShowUnusedCBOCol.Click
		' B is True when the caption does not start with "Hide", that is when it reads "Show All
		' Columns". In that case all columns are shown and the caption flips, so the button
		' alternates between the two modes.
		B = Strings.Left(cmdHideShowUnusedCBOCol.Text, 4) <> "Hide"
		If B = True Then
			cmdHideShowUnusedCBOCol.Text = "Hide Unused Columns"
		Else
			cmdHideShowUnusedCBOCol.Text = "Show All Columns"
		End If
		
		Call HideShowUnusedCols(B)
		
	End Sub
	
	''' <summary>
	''' When pTF is False, hides each mapping combo with no text, together with the label at the
	''' same index. When pTF is True, shows them all again. Only combos that were enabled originally
	''' (CBOColOrigEnabledAR) and are still enabled are touched; the rest keep their current
	''' visibility.
	''' </summary>
	Sub HideShowUnusedCols(ByRef pTF As Boolean)
		Dim i As Short
		Dim showCol As Boolean
		
		On Error GoTo L0
		
		showCol = True
		
		For Each CBO In cboCol
			i = GetIndex(CBO)
            showCol = True
            If CBOColOrigEnabledAR(i) = True And CBO.Enabled() = True Then
                If CBO.Text = "" And pTF = False Then showCol = False
                If CBO.Visible Then
                    i = i
                End If
                CBO.Visible = showCol

                'getting out of range error here very occasionally
                On Error Resume Next

                lblCboCols(GetIndex(CBO)).Visible = showCol
                On Error GoTo L0
            End If
        Next
		
		Exit Sub
		
L0: 
		Ern = Err.Number
		Erd = Err.Description
		Msg = "Hide Sho wUnused Cols Err=" & Ern & " " & Erd
		If MyTesting = True Then Stop : Resume
		lblMsg.Text = Msg
		
	End Sub
	
	''' <summary>
	''' Resets every column label to the unused colour, then paints red the labels typically needed
	''' by each selected transaction option. The blocks after the first If/ElseIf chain are
	''' independent, so several selections add their columns together.
	''' </summary>
	Private Sub cmdHiLite_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdHiLite.Click
		Dim tempS As String = ""
		Dim iCol As Short
		On Error GoTo L1
		
		' Static locals are initialised only on the first call. The frame's original colour is
		' therefore captured once and restored on every later click before re-highlighting.
		Static OrigLblColor As System.Drawing.Color = fraInputLineItemsDesc.ForeColor
		
		Call DoShowMappings(False)
		
		fraInputLineItemsDesc.ForeColor = OrigLblColor
		
		If Not MyTesting = True Then
			retB = MsgBox("This will highlight the transactions fields typically used based on the transactions type selected on the Advanced Settings - Trans Type tab")
		End If
		
		Static UnUsedColor As System.Drawing.Color = System.Drawing.Color.DarkKhaki
        ' DarkKhaki serves as a "not yet captured" marker. On the first call it is replaced with
        ' label 0's current colour, so the labels' original colour becomes the reset colour for
        ' every later call.
        If UnUsedColor = System.Drawing.Color.DarkKhaki Then UnUsedColor = lblCboCols(0).ForeColor
        For Each lblCtl In lblCboCols
            lblCtl.ForeColor = UnUsedColor
        Next
        If MyTesting Then
        End If
        tempS = ""
		If optInvoice.Checked Or optInvoicePayment.Checked Or optSalesReceipt.Checked Or optSalesOrder.Checked Or optEstimate.Checked Or optCreditMemo.Checked Then
			tempS = "Sales Trans"
			fraInputLineItemsDesc.ForeColor = Color.Red
            lblCboCols(17).ForeColor = Color.Red
            lblCboCols(1).ForeColor = Color.Red
            lblCboCols(4).ForeColor = Color.Red
            lblCboCols(18).ForeColor = Color.Red
            lblCboCols(42).ForeColor = Color.Red
            lblCboCols(7).ForeColor = Color.Red

            ' Estimates highlight labels 6 and 3 instead of label 2.
            If Not optEstimate.Checked Then
                lblCboCols(2).ForeColor = Color.Red
            Else
                lblCboCols(6).ForeColor = Color.Red
                lblCboCols(3).ForeColor = Color.Red
            End If
            lblCboCols(40).ForeColor = Color.Red
            lblCboCols(37).ForeColor = Color.Red
            lblCboCols(38).ForeColor = Color.Red
            lblCboCols(72).ForeColor = Color.Red
            lblCboCols(73).ForeColor = Color.Red
            lblCboCols(47).ForeColor = Color.Red

            lblCboCols(41).ForeColor = Color.Red
            lblCboCols(43).ForeColor = Color.Red
            lblCboCols(46).ForeColor = Color.Red
            lblCboCols(44).ForeColor = Color.Red
            lblCboCols(45).ForeColor = Color.Red

            If optInvoicePayment.Checked = True Then
                'customer payments
                lblCboCols(17).ForeColor = Color.Red
                lblCboCols(52).ForeColor = Color.Red
                lblCboCols(54).ForeColor = Color.Red
                lblCboCols(71).ForeColor = Color.Red
                lblCboCols(69).ForeColor = Color.Red
                lblCboCols(52).ForeColor = Color.Red
            Else
                lblCboCols(39).ForeColor = Color.Red
                ' Labels 19 through 26 inclusive (eight labels) are highlighted as a group.
                For iCol = 19 To 26
                    lblCboCols(iCol).ForeColor = Color.Red
                Next
            End If
        ElseIf optStatementCharges.Checked Then
            lblCboCols(17).ForeColor = Color.Red
            lblCboCols(1).ForeColor = Color.Red
            lblCboCols(4).ForeColor = Color.Red
            lblCboCols(18).ForeColor = Color.Red
            lblCboCols(2).ForeColor = Color.Red
            lblCboCols(46).ForeColor = Color.Red
            fraInputLineItemsDesc.ForeColor = Color.Red
        ElseIf optReceivePayment.Checked = True Then
			tempS = tempS & " Cust Payment "
            lblCboCols(17).ForeColor = Color.Red
            lblCboCols(52).ForeColor = Color.Red
            lblCboCols(54).ForeColor = Color.Red
            lblCboCols(71).ForeColor = Color.Red
            lblCboCols(69).ForeColor = Color.Red
            lblCboCols(52).ForeColor = Color.Red
        End If
		
		If OptBill.Checked Or optCheck.Checked Or optBillPaymentCheck.Checked Or Chks(1).Checked = True Or optItemReceipt.Checked Then
			tempS = tempS & " Payables "
            lblCboCols(17).ForeColor = Color.Red
            lblCboCols(1).ForeColor = Color.Red
            lblCboCols(44).ForeColor = Color.Red
            lblCboCols(52).ForeColor = Color.Red
            lblCboCols(3).ForeColor = Color.Red
			fraInputLineItemsDesc.ForeColor = Color.Red
			
			If Chks(1).Checked Then 
				tempS = tempS & " PO "
                lblCboCols(45).ForeColor = Color.Red
				fraInputLineItemsDesc.ForeColor = Color.Red
			End If
			' Item receipts and bills skip the 19–26 group and label 41; those are highlighted
			' only for checks and bill payments.
			If optItemReceipt.Checked = False And OptBill.Checked = False Then
                For iCol = 19 To 26
                    lblCboCols(iCol).ForeColor = Color.Red
                Next
                lblCboCols(41).ForeColor = Color.Red
            End If
            If optCheck.Checked = True Or optBillPaymentCheck.Checked Then
                lblCboCols(56).ForeColor = Color.Red
                If optBillPaymentCheck.Checked Then lblCboCols(71).ForeColor = Color.Red
            Else
                lblCboCols(4).ForeColor = Color.Red
                lblCboCols(46).ForeColor = Color.Red
            End If
        End If

        ' Journal entries add their columns on top of any sales or payables highlighting already
        ' applied.
        If Chks(12).Checked = True Then
            tempS = tempS & " JE "
            lblCboCols(52).ForeColor = Color.Red
            lblCboCols(49).ForeColor = Color.Red
            lblCboCols(50).ForeColor = Color.Red
            lblCboCols(48).ForeColor = Color.Red
            lblCboCols(17).ForeColor = Color.Red
            lblCboCols(44).ForeColor = Color.Red
            lblCboCols(7).ForeColor = Color.Red
        End If

        ' Labels 35 and 36 are highlighted only when neither inventory option is selected.
        If chkInventoryAdjustments.Checked Then
            lblCboCols(49).ForeColor = Color.Red
            lblCboCols(17).ForeColor = Color.Red
            lblCboCols(1).ForeColor = Color.Red
            lblCboCols(4).ForeColor = Color.Red
        ElseIf chkInventoryTransfer.Checked Then
            lblCboCols(49).ForeColor = Color.Red
            lblCboCols(50).ForeColor = Color.Red
            lblCboCols(17).ForeColor = Color.Red
            lblCboCols(1).ForeColor = Color.Red
            lblCboCols(4).ForeColor = Color.Red
        Else
            lblCboCols(35).ForeColor = Color.Red
            lblCboCols(36).ForeColor = Color.Red
        End If


        ' Time tracking sets label 36 to the frame's current colour, which is red if an earlier
        ' block already reddened the frame. It also replaces tempS, so the message names only time
        ' tracking.
        If optTimeTracking.Checked Then
            lblCboCols(36).ForeColor = fraInputLineItemsDesc.ForeColor
            lblCboCols(17).ForeColor = Color.Red
            lblCboCols(35).ForeColor = Color.Red
            lblCboCols(4).ForeColor = Color.Red
            lblCboCols(1).ForeColor = Color.Red
            lblCboCols(86).ForeColor = Color.Red
            lblCboCols(59).ForeColor = Color.Red
            lblCboCols(7).ForeColor = Color.Red
            lblCboCols(2).ForeColor = Color.Red

            lblCboCols(98).ForeColor = Color.Red
            lblCboCols(70).ForeColor = Color.Red
            lblCboCols(98).ForeColor = Color.Red
            lblCboCols(71).ForeColor = Color.Red
            tempS = "Time Tracking "
        End If
        If chkCreditCard.Checked = True Or optCreditCardChg.Checked = True Or optCreditCardBySignNegIsCharge.Checked = True Or optCreditCardBySignNegIsCredit.Checked = True Then
            lblCboCols(56).ForeColor = Color.Red
            lblCboCols(49).ForeColor = Color.Red
        End If
        If chkInventoryTransfer.Checked = True Then
            lblCboCols(1).ForeColor = Color.Red
            lblCboCols(4).ForeColor = Color.Red
            lblCboCols(49).ForeColor = Color.Red
            lblCboCols(50).ForeColor = Color.Red
        End If
        lblMsg.Text = "Typical fields used for " & tempS & " you might need more or less. These are just typical fields."

L0:
		Exit Sub
' Any error ends the highlighting and shows the error number and text in lblMsg. In MyTesting mode
' it stops and retries instead.
L1: 
		Ern = Err.Number
		Erd = Err.Description
		Msg = "Cmd Hi Lite Err=" & Ern & " " & Erd
		If MyTesting = True Then Stop : Resume
		lblMsg.Text = Msg
		Resume L0
	End Sub
	
	Private Sub cmdItems_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdItems.Click
		tabControlMappings.SelectTab(tabItems)
	End Sub
	
	''' <summary>
	''' Opens the settings form modally on its first tab, but only if its Logical_Form_Load reports
	''' success.
	''' </summary>
	Private Sub DoItemsCols()
		With FormSettings
			If .Logical_Form_Load(Nothing, "") Then
				.ssTab1.SelectedIndex = 0
				.ShowDialog()
			End If
		End With
	End Sub
End Class
