' Handles the main form's menu commands, tab switching, text box validation and the mapping of the
' chosen transaction option into shared state. Menu handlers open the read-me through the shell,
' show settings dialogs, reconnect through qbCommonQBOV3 and show or hide tab pages through
' mnuViewsClick, where each mnuViews entry and tab page share an index. The Validating handlers
' trim their box and, once MainComplete is set, cancel the focus change when CheckNumerics rejects
' the value. SetupOptTempFromOpts reads this form's options, mirrors them onto FormInternal's temp
' controls and sets DoingTrns and DoingTrnsNdx, with later option groups overwriting earlier ones.
Imports System.ComponentModel

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds a company as the connect dialog's "Sign in as another user / company" does: the connection
    ''' is closed and opened again through the dialog, which signs in through the browser at once; the
    ''' company authorised there joins the saved user's list and is connected.
    ''' </summary>
    Sub mnuAddQBCompany_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAddQBCompany.Click
        Dim MyQBCompanyList As Short = thisPV
        ' Closing first makes the QBOpen below go through the connect dialog again instead of
        ' reusing the open session.
        qbCommonQBOV3.QBClose()
        ' The flag is raised only around this one QBOpen call and lowered right after, so later
        ' opens show the dialog without starting the browser sign-in at once.
        FormQBConnectDist.SignInOnShow = True
        ' The caption changes only when the open succeeds; on failure it keeps showing the
        ' previous company name.
        If qbCommonQBOV3.QBOpen() Then Me.Text = MainCaptionB4Company & qbCommonQBOV3.QBCompanyName
        FormQBConnectDist.SignInOnShow = False
        ' The dialog's status text is copied whether or not the open succeeded, so the user sees
        ' why a sign-in failed.
        lblMsg.Text = FormQBConnectDist.lblMsg.Text
    End Sub

    Sub mnuSeeReadMe_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSeeReadMe.Click
        ' The existence check turns a missing file into a message box instead of a shell call that
        ' would open nothing.
        If My.Computer.FileSystem.FileExists(ProdPath & "ReadMe.pdf") Then
            ' A null verb asks the shell for the file type's default action; AaaTeXEXEPath is the
            ' working directory and 1 asks for a normal window.
            retB = ShellExecute(0, vbNullString, ProdPath & "ReadMe.pdf", vbNullString, AaaTeXEXEPath, 1)
        Else
            MsgBox(ProdPath & "ReadMe.pdf not available.")
        End If
    End Sub

    Sub mnuSettingsBase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSettingsBase.Click
        ' ShowDialog cannot be called on a form that is already visible, so it is hidden first.
        If FormSettingsBase.Visible = True Then FormSettingsBase.Hide()

        ' The dialog is shown only when Logical_Form_Load returns True.
        If FormSettingsBase.Logical_Form_Load Then
            FormSettingsBase.ShowDialog()
        End If

    End Sub

    Sub mnuToolsOptions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuToolsOptions.Click
        Dim Index As Short = 3
        ' If the Tools Options tab was hidden or its menu entry disabled, the tab is shown and its
        ' entry checked, so the menu and tab stay in step before it is selected.
        If Not mnuViews(Index).Enabled Or Not SSTab1.TabPages.Item(Index).Visible Then
            mnuViews(Index).Checked = True
            SSTab1.TabPages.Item(Index).Visible = True
        End If
        SSTab1.SelectedIndex = Index
    End Sub

    Sub mnuViews_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViews.Click
        Dim Index As Short = mnuViews.GetIndex(eventSender)
        mnuViewsClick(Index)

    End Sub

    ''' <summary>
    ''' Entry 0 shows every tab, the last entry hides them, and each entry in between toggles the
    ''' tab page with its own index; tab 0 is never touched. Returns True on success and False when
    ''' the handler at L1 catches an error.
    ''' </summary>
    Public Function mnuViewsClick(ByRef Index As Short) As Boolean
        On Error GoTo L1
        Dim I As Short
        Dim N As Short

        Dim pB As Boolean
        B = mnuViews(Index).Checked
        If (B = True) Then
            I = 1
        Else
            I = 1
        End If
        Dim mnuViewsUBound As Short = mnuViews.Count() - 1
        Dim UBound1 As Short
        Dim UBound11 As Short
        ' Example: with 8 entries, Index 0 shows and checks tabs 1 to 6, and Index 7 hides and
        ' unchecks the same six.
        If Index = 0 Then
            UBound1 = mnuViews.Count() - 2
            For I = 1 To UBound1
                SSTab1.TabPages.Item(I).Visible = True
                mnuViews(I).Checked = True
            Next
        ElseIf Index = mnuViewsUBound Then
            UBound11 = mnuViews.Count() - 2
            For I = 1 To UBound11
                SSTab1.TabPages.Item(I).Visible = False
                mnuViews(I).Checked = False
            Next
        Else
            B = mnuViews(Index).Checked
            mnuViews(Index).Checked = Not B
            ' The tab stays visible while the show-all entry is still checked, since entry 0 is
            ' only brought up to date after the loop below.
            B3 = mnuViews(Index).Checked Or mnuViews(0).Checked
            Dim q As String = SSTab1.TabPages.Item(Index).Text
            SSTab1.TabPages.Item(Index).Visible = B3
            I = I
        End If

        ' Recount after the change: N counts checked entries and pB records that at least one
        ' entry is unchecked.
        Dim CountOfMenuItemsBD As Short = mnuViews.Count() - 2
        For I = 1 To CountOfMenuItemsBD
            B = mnuViews(I).Checked
            If mnuViews(I).Checked Then
                N = N + 1
            Else
                pB = True
            End If
            ' Outside MyTesting, tabs whose caption starts with "Tab " or "Internal" are hidden on
            ' every call, whatever their menu entry says.
            If Not MyTesting And (Strings.Left(SSTab1.TabPages.Item(I).Text, 4) = "Tab " Or Strings.Left(SSTab1.TabPages.Item(I).Text, 8) = "Internal") Then
                SSTab1.TabPages.Item(I).Visible = False
            End If
        Next
        B1 = (pB = False)
        B2 = (N = 0)


        ' Show-all is checked only when all middle entries are checked and hide-all only when none
        ' is; with 6 entries and 6 checked, entry 0 is checked and the last is not.
        mnuViews(0).Checked = pB = False
        mnuViews(mnuViewsUBound).Checked = N = 0
        mnuViewsClick = True

        Exit Function
' In testing the code stops and retries the failing line; otherwise the error goes to fnDebug and
' the function returns False.
L1:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Menu views Err=" & Ern & " " & Erd
        If MyTesting Then Stop : Resume
        fnDebug(Msg, 5, False, True, True)

    End Function

    Sub mnuXtraSettings_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuXtraSettings.Click
        ' The result of Logical_Form_Load is not checked here, so the dialog is shown even when
        ' loading reports failure.
        FormSettings.Logical_Form_Load(Nothing, "")
        FormSettings.ShowDialog()
    End Sub

	Private Sub optOtherNone_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optOtherNone.CheckedChanged
		' Only the button being checked acts, and only after MainComplete, so changes made while
		' the form fills are ignored; eventSender.Checked is read late bound.
		If eventSender.Checked AndAlso MainComplete Then
			If optOtherNone.Checked Then
                ' Chks may not exist yet, so entry 12 is cleared only when the array is there.
                If Chks IsNot Nothing Then
                    Chks(12).Checked = False
                End If
            End If
		End If
	End Sub
	Private Sub SSTab1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSTab1.SelectedIndexChanged

        ' A Static is set only on the first call and keeps its value between calls.
        Static PrevTabIndex As Short = SSTab1.SelectedIndex

        ' Indexes 3 and any not listed leave the previous hint in lblMsg.
        Select Case SSTab1.SelectedIndex
            Case 0
                lblMsg.Text = "Select the file and hit Go Import. You can also set the Stop on options, customer or vendor, etc."
            Case 1
                lblMsg.Text = "Select the transaction type and / or other settings"
            Case 2
                lblMsg.Text = "Use the drop down for the column for the fields in your file. Use the Highlight Typical fields for the transaction you selected on the previous tab or use our Load Samples Menu to get started"

            Case 4
                lblMsg.Text = "This Gold Feature allows you to have file info to indicate what function / Transaction to be used. Select the column, field data and what function"
            Case 6
                lblMsg.Text = "Set Templates, Classes, etc."
            Case 5
                lblMsg.Text = "Special Advanced Settings"

            Case Else

        End Select
        PrevTabIndex = SSTab1.SelectedIndex
    End Sub
    Private Sub txtExtraSpaceLines_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs)
        ' Cancel is copied, may be set, and written back so an invalid value keeps the focus in
        ' the box.
        Dim Cancel As Boolean = eventArgs.Cancel
        ' The box is part of a control array, so its index comes from the sender.
        Dim Index As Short = GetIndex(eventSender)
        txtExtraSpaceLines.Item(Index).Text = Strings.Trim(txtExtraSpaceLines.Item(Index).Text)
        If MainComplete = True Then
            ' An empty box is accepted without a range check.
            If (txtExtraSpaceLines.Item(Index).Text <> "") Then
                Dim WorkErr As String
                ' The accepted range is 0 to 10; WorkErr receives the detail shown in the message.
                If CheckNumerics(txtExtraSpaceLines.Item(Index).Text, 0, 10, False, False, True, -5, False, False, WorkErr) = False Then
                    Cancel = True
                    MsgBox("Invalid numerics. Must be between " & 0 & "-" & 10 & " " & WorkErr)
                End If
            End If
        End If
        eventArgs.Cancel = Cancel
    End Sub

    Private Sub txtHorizontalMaxDesc_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtHorizontalMaxDesc.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        txtHorizontalMaxDesc.Text = Trim(txtHorizontalMaxDesc.Text)
        ' The trimmed text is kept even when the check is skipped for an empty box or an
        ' unfinished form.
        If txtHorizontalMaxDesc.Text = "" Or MainComplete = False Then Exit Sub
        Dim WorkErr As String
        If CheckNumerics((txtHorizontalMaxDesc.Text), 0, 30, False, False, True, -5, False, False, WorkErr) = False Then
            Cancel = True
            retB = MsgBox("Invalid numerics must be between " & 0 & "-" & 30 & " " & WorkErr)
        End If
        eventArgs.Cancel = Cancel
    End Sub
    Private Sub txtMaxBlankRows_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtMaxBlankRows.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        txtMaxBlankRows.Text = Strings.Trim(txtMaxBlankRows.Text)
        ' Unlike the extra space lines box, an empty value is not exempted here and goes to
        ' CheckNumerics.
        If MainComplete = False Then Exit Sub
        Dim WorkErr As String
        ' Range is 0 to 99; WorkErr is filled but not shown in this message.
        If CheckNumerics(txtMaxBlankRows.Text, 0, 99, False, False, True, -5, False, False, WorkErr) = False Then
            Msg = "Invalid numerics - must be between 0 - " & 99
            MsgBox(Msg)
            Cancel = True
        End If
        eventArgs.Cancel = Cancel
    End Sub
    Private Sub txtRowStart_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtRowStart.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        txtRowStart.Text = Strings.Trim(txtRowStart.Text)
        If MainComplete = False Then Exit Sub
        Dim WorkErr As String
        ' Same 0 to 99 check as the blank rows box; an empty value is not exempted.
        If CheckNumerics(txtRowStart.Text, 0, 99, False, False, True, -5, False, False, WorkErr) = False Then
            Msg = "Invalid numerics - must be between 0 - " & 99
            MsgBox(Msg)
            Cancel = True
        End If

        eventArgs.Cancel = Cancel
    End Sub

    Private Sub txtPattern_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPattern.TextChanged
        ' Any error, such as a pattern the file list refuses, is passed over silently.
        On Error Resume Next
        If Not MainComplete Then
            Exit Sub
        End If
        ' An empty pattern is not applied, so the file list keeps its previous filter.
        If Len(txtPattern.Text) > 0 Then
            filInput.Pattern = txtPattern.Text
            filInput.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Returns True once DoingTrns is set or Chks(0) is checked; returns False when no type is
    ''' chosen or an error occurs, with pOutReason holding the error text. Each later option group
    ''' that matches overwrites DoingTrns, so the last match wins.
    ''' </summary>
    Public Function SetupOptTempFromOpts(Optional ByRef pReportErr As Boolean = True, Optional ByRef pOutReason As String = "") As Boolean
        pOutReason = ""
        On Error GoTo SetupOptTempFromOptsError
        ' With the first dynamic option unchecked, the current type is cleared and its index set
        ' to the sentinel -9484.
        If Not lstOptDyna.GetItemChecked(0) Then
            ThisTrnsType = ""
            ThisTrnsNdx = -9484
        End If
        ' FormInternal's temp options are reset to none before the selected one is mirrored
        ' across.
        FormInternal.optTempSalesNone.Checked = True
        FormInternal.optTempPurchaseNeither.Checked = True
        chkTempAR(5) = CheckState.Unchecked
        chkTempAR(15) = CheckState.Unchecked
        FormInternal.optTempOtherNone.Checked = True
        DoingTrns = ""
        ' DoingTrnsNdx stays -10 when no option in the first group sets it, as with Receive
        ' Payment.
        DoingTrnsNdx = -10

        ' Only the first checked option in this chain counts; Invoice and Invoice Payment both
        ' give INVOICE with index 0.
        If optInvoice.Checked Then
            FormInternal.optTempInvoice.Checked = True
            DoingTrns = "INVOICE"
            DoingTrnsNdx = 0
        ElseIf optInvoicePayment.Checked Then
            FormInternal.optTempInvoicePayment.Checked = True
            DoingTrns = "INVOICE"
            DoingTrnsNdx = 0

        ElseIf optCreditMemo.Checked Then
            FormInternal.optTempCreditMemo.Checked = True
            DoingTrns = "CREDIT MEMO"
            DoingTrnsNdx = 4
        ElseIf optEstimate.Checked Then
            FormInternal.optTempEstimate.Checked = True
            DoingTrns = "ESTIMATE"
            DoingTrnsNdx = 3
        ElseIf optSalesOrder.Checked Then
            FormInternal.optTempSalesOrder.Checked = True
            DoingTrns = "SALES ORDER"
            DoingTrnsNdx = 2
        ElseIf optSalesReceipt.Checked Then
            FormInternal.optTempSalesReceipt.Checked = True
            DoingTrns = "SALES RECEIPT"
            DoingTrnsNdx = 1
        ElseIf optStatementCharges.Checked Then
            FormInternal.optTempStatementCharges.Checked = True
            DoingTrns = "STATEMENT CHARGE"
            DoingTrnsNdx = 6

        ElseIf OptBill.Checked Then
            FormInternal.optTempBill.Checked = True
            DoingTrns = "BILL"
            DoingTrnsNdx = 7

        ElseIf optVendorCredit.Checked Then
            FormInternal.optTempVendorCredit.Checked = True
            DoingTrns = "Vendor Credit"
            DoingTrnsNdx = 8
        ElseIf optBillPaymentCheck.Checked Then
            FormInternal.optTempBillPaymentCheck.Checked = True
            DoingTrns = "BILLPAYMENTCHECK"
            DoingTrnsNdx = 9
        ElseIf optItemReceipt.Checked Then
            FormInternal.optTempItemReceipt.Checked = True
            DoingTrns = "Item Receipt"
            DoingTrnsNdx = 10
        ElseIf optReceivePayment.Checked Then
            FormInternal.optTempReceivePayment.Checked = True
            DoingTrns = "Receive Payment"
        ElseIf chkInventoryAdjustments.Checked Then
            chkTempInventoryAdjustments = CheckState.Checked
            DoingTrns = "Inventory Adjustments"
            DoingTrnsNdx = 11
        ElseIf chkInventoryTransfer.Checked Then
            chkTempInventoryTransfer = CheckState.Checked
            DoingTrns = "Transfer Inventory"
            DoingTrnsNdx = 12
        ElseIf ChksARs(12).Checked Then
            ChksARs(15).Checked = True
            FormInternal.Chks(15).Checked = True
            DoingTrns = "Journal Entry"
            DoingTrnsNdx = 13
        End If


        ' This chain overwrites DoingTrns from the first group but leaves DoingTrnsNdx as that
        ' group set it.
        If ChksARs(1).Checked OrElse Chks(1).Checked Then
            ChksARs(5).Checked = True
            ChksARs(1).Checked = True
            Chks(5).Checked = True
            FormInternal.Chks(5).Checked = True
            DoingTrns = "PURCHORD"
        ElseIf optCheck.Checked Then
            FormInternal.optTempCheck.Checked = True
            DoingTrns = "CHECK"
        ElseIf optDeposit.Checked Then
            FormInternal.optTempDeposit.Checked = True
            DoingTrns = "DEPOSIT"
        ElseIf optTransfer.Checked Then
            FormInternal.optTempTransfer.Checked = True
            DoingTrns = "TRANSFER"
        ElseIf optTimeTracking.Checked Then
            FormInternal.optTempTimeTracking.Checked = True
            DoingTrns = "TimeTracking"
        End If

        ' List types give one- or two-letter codes, which the length check below clears.
        If optCustomers.Checked Then
            DoingTrns = "C"
        ElseIf optVendors.Checked Then
            DoingTrns = "V"
        ElseIf optItems.Checked Then
            DoingTrns = "I"
        ElseIf optItemAssmb.Checked Then
            DoingTrns = "IA"
        ElseIf optTaxRates.Checked Then
            DoingTrns = "TR"
        End If

        FormInternal.chkTempCreditCard.CheckState = chkCreditCard.CheckState
        ' The credit card box overrides any transaction chosen above.
        If chkCreditCard.Checked Then DoingTrns = "CREDITCARDCHARGE"

        FormInternal.optTempCustomers.Checked = optCustomers.Checked
        FormInternal.optTempVendors.Checked = optVendors.Checked
        FormInternal.optTempItems.Checked = optItems.Checked

        FormInternal.optTempTaxRates.Checked = optTaxRates.Checked


        FormInternal.optTempItemAssmb.Checked = optItemAssmb.Checked

        ' Credit card charge or credit is applied last, so it takes precedence over every earlier
        ' group.
        If optCreditCardChg.Checked Then
            DoingTrns = "CREDITCARDCHARGE"
            FormInternal.optTempCreditCardChg.Checked = True
        ElseIf optCreditCardCredit.Checked Then
            DoingTrns = "CREDITCARDCREDIT"
            FormInternal.optTempCreditCardCredit.Checked = True
        End If
        Dim idx As Short
        ' ReDim without Preserve clears the array; each check box is then stored at its own
        ' control index, with room for indexes past the count.
        ReDim ChksARs(Chks.Count + 10)
        For Each CHK In Chks
            idx = GetIndex(CHK)
            ChksARs(idx) = Chks(idx)
        Next

        ' Entries 15 and 5 point at FormInternal's boxes instead of this form's.
        ChksARs(15) = FormInternal.Chks(15)
        ChksARs(5) = FormInternal.Chks(5)

        ' Example: no option chosen and Chks(0) unchecked gives an optional message, retB 2 and a
        ' False result.
        If DoingTrns = "" AndAlso Not Chks(0).Checked Then

            Msg = "Transaction/List type not selected "
            If pReportErr Then
                DoErrorsNoReturn(Msg, "INFO" & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, True, False, True, False, Nothing)
            End If
            retB = 2
            GoTo TSetupOptTempFromOptsExitSub
        ElseIf Len(DoingTrns) < 3 Then
            DoingTrns = ""
        End If
        SetupOptTempFromOpts = True
        GoTo TSetupOptTempFromOptsExitSub

SetupOptTempFromOptsError:
        Ern = Err.Number
        Erd = Err.Description
        pOutReason = "Set Up Opt Tmpe From Opts Err=" & Ern & " " & Erd
        If MyTesting Then Stop : Resume

        ' After reporting, control resumes at the exit label, leaving the result False.
        DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        Resume TSetupOptTempFromOptsExitSub
TSetupOptTempFromOptsExitSub:
        ' Every exit, normal or failed, logs the result and the reason.
        fnDebug("Setup Opt Temp from Opts Exit " & SetupOptTempFromOpts & " " & pOutReason, 5, False, True, True)
    End Function


End Class
