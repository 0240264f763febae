' Fills the settings form's sales-tax dropdowns from the lists and collections held in
' qbCommonQBOV3, drops unfinished tabs, and reacts to choices in the lookup-replacement checklist.
' SettingsDoRestOfLoad builds the tax item and tax code lists, then calls PopulateTaxCBOs when the
' company file is open. lstOptLookupRep_SelectedIndexChanged picks a Rep routine by list position.
' Each Rep routine either passes its table's arrays to GetReplFile or shrinks them back to one
' slot, and reports back through the shared TabName, TabRecords and retB. Several places clear
' MainComplete around changes they make to the checklist themselves, because the handlers return
' at once while it is False.
Imports System.ComponentModel
Imports System.Windows.Forms

Imports QBOAPIV3DT

Imports Intuit.Ipp.Data
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmSettings
    Inherits System.Windows.Forms.Form

    '2019-0606 added for moved code

    Private Sub SettingsDoRestOfLoad()
        'check tax items tax codes are given set them
        Dim Ndx As Integer
        ' Set True only when PaySalesTax is above -1; while False, every tax dropdown below is
        ' left untouched.
        Dim FndSalesTax As Boolean
        ' Starts at 0 and changes only when a code named Z is found.
        Dim CodeNdx As Integer
        Dim sTmp As String

        On Error GoTo L1


        If qbCommonQBOV3.PaySalesTax > -1 Then
            FndSalesTax = True
            ' Resume Next lets an unallocated array's UBound error be captured into Ern instead of
            ' jumping to L1. Outside CA a missing item list turns the tax setup off, while in CA
            ' setup goes on without it.
            On Error Resume Next
            Ndx = UBound(qbCommonQBOV3.SalesTaxItemsAR)
            Ern = Err.Number
            Erd = Err.Description
            On Error GoTo L1
            If Ern Then
                If qbCommonQBOV3.QBCountry <> "CA" Then FndSalesTax = False
            End If
            ' A missing tax code list turns the setup off in every country.
            On Error Resume Next
            Ndx = UBound(qbCommonQBOV3.SalesTaxCodesAR)
            Ern = Err.Number
            Erd = Err.Description
            If Ern Then
                FndSalesTax = False
            End If

            On Error GoTo L1
        End If

        If FndSalesTax Then
            ' Each combo in the cboItemTax array gets a blank first entry, then every non-empty
            ' item. The loop stops one short of UBound, so with UBound 3 only entries 0 to 2 are
            ' added.
            For Each CBO In cboItemTax
                CBO.Items.Clear()
                CBO.Items.Add("")
                For Ndx = 0 To UBound(qbCommonQBOV3.SalesTaxItemsAR) - 1
                    sTmp = qbCommonQBOV3.SalesTaxItemsAR(Ndx)
                    If sTmp <> "" Then
                        CBO.Items.Add(sTmp)
                    End If

                Next

            Next

            ' The NZ and Zero lists are cleared once, before the cboTaxCode loop. They are filled
            ' only during the pass for the control where GetIndex returns 0, so they are not
            ' duplicated once per control.
            cboTaxCodeNZ.Items.Clear()
            cboTaxCodeNZ.Items.Add("")
            cboTaxCodeZero.Items.Clear()
            cboTaxCodeZero.Items.Add("")

            For Each CBO In cboTaxCode
                CBO.Items.Clear()
                CBO.Items.Add("")

                For Ndx = 0 To UBound(qbCommonQBOV3.SalesTaxCodesAR) - 1
                    sTmp = qbCommonQBOV3.SalesTaxCodesAR(Ndx)
                    If sTmp <> "" Then
                        CBO.Items.Add(sTmp)
                        'FIGURE OUT IF NOT 0 THEN PUT IN NZ CBO
                        If GetIndex(CBO) = 0 Then
                            ' For US files the zero and non-zero split is skipped, so both lists
                            ' keep only their blank entry.
                            If Not qbCommonQBOV3.QBCountry = "US" Then
                                ' Row 0 of the rate array's second dimension lines up with the
                                ' code list. If there are fewer rates than codes, Exit For ends
                                ' the code loop for this control.
                                If Ndx > UBound(qbCommonQBOV3.SalesTaxCodesRateDblAR, 2) Then Exit For
                                ' A rate of exactly 0 sends the code to the Zero list; any other
                                ' rate sends it to the NZ list.
                                If qbCommonQBOV3.SalesTaxCodesRateDblAR(0, Ndx) = 0.0# Then
                                    cboTaxCodeZero.Items.Add(sTmp)
                                    ' force Z to be set
                                    If sTmp = "Z" Then
                                        ' Records Z's position counting the blank entry. For
                                        ' example, blank, "E", "Z" gives Count 3 and CodeNdx 2.
                                        CodeNdx = cboTaxCodeZero.Items.Count - 1
                                    End If
                                Else
                                    cboTaxCodeNZ.Items.Add(sTmp)
                                End If
                            End If
                        End If
                    End If
                Next
            Next
            ' CodeNdx starts at 0, so when no Z code was found the blank first entry is selected.
            If CodeNdx > -1 Then
                cboTaxCodeZero.SelectedIndex = CodeNdx
            End If
        End If

        'on load check tabs remove those that hve not been worked on
        If Not MyTesting Then
            ' Walks backwards so RemoveAt does not shift pages that are still to be checked. Pages
            ' whose caption starts with "Tab " are removed unless MyTesting is set.
            For Ndx = ssTab1.TabPages.Count - 1 To 0 Step -1
                If Strings.Left(ssTab1.TabPages.Item(Ndx).Text, 4) = "Tab " Then
                    ssTab1.TabPages.RemoveAt(Ndx)
                End If
            Next
        End If
        ' PopulateTaxCBOs also returns early by itself when the file is not open.
        If qbCommonQBOV3.QBOpened Then PopulateTaxCBOs()
        Exit Sub
L1:     ' take defaults
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Settings Do Rest Of Load Err=" & Ern & " hex(" & Hex(Ern) & ") " & Erd
        If MyTesting Then
            ' Under MyTesting, Stop breaks into the debugger and Resume retries the failing
            ' statement.
            Stop
            Resume
        Else
            ' These two error numbers skip the failing statement and carry on at the next line.
            ' Every other error goes to DoErrorsNoReturn.
            If Ern = 438 Or
               Ern = -2147220725 Then
                Resume Next
            End If
            ErrorHandling.DoErrorsNoReturn(Msg, "INFO" & vbTab & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Returns True when it finishes or when there is no sales tax item collection. It returns
    ''' False when the company file is not open or an error reaches L0.
    ''' </summary>
    Public Function PopulateTaxCBOs() As Boolean

        Dim ItemNdx As Short
        Dim ldfltNotTaxableItem As Short

        On Error GoTo L0
        If Not qbCommonQBOV3.QBOpened Then
            Exit Function
        End If

        'check tax items tax codes required make sure set
        cboTaxItem.Items.Clear()
        cboTaxItem.Items.Add("")
        cboNonTaxItem.Items.Clear()
        cboNonTaxItem.Items.Add("")

        ldfltNotTaxableItem = -2 'select non set #=> none going to have to use I added to qbo
        ' With no collection, both combos keep just their blank entry, nothing is selected, and
        ' the result is still True.
        If qbCommonQBOV3.ItemSalesTaxCollection Is Nothing Then
            PopulateTaxCBOs = True
            Exit Function
        End If
        'this is built using a different collection and dropdown
        CBO = cboNonTaxItem
        With CBO
            ' A combo holding only the blank entry gets that entry selected.
            If .Items.Count = 1 Then
                .SelectedIndex = 0
            Else
                If .Items.Count > 1 Then
                    If ldfltNotTaxableItem > -1 Then
                        .SelectedIndex = ldfltNotTaxableItem
                    End If
                End If
            End If
        End With

        CBO = cboTaxItem
        With CBO
            If .Items.Count = 1 Then
                .SelectedIndex = 0
            End If
        End With

        ' ItemNdx only stores the count. Charge items are added to cboTaxItem only while
        ' chkCanUseOtherChargesForTaxItems is checked.
        If Not qbCommonQBOV3.ItemOtherChargeCollection Is Nothing Then
            ItemNdx = CShort(qbCommonQBOV3.ItemOtherChargeCollection.Count)
            If chkCanUseOtherChargesForTaxItems.Checked = True Then

                For Each ChargeItem As Item In qbCommonQBOV3.ItemOtherChargeCollection
                    ' Each item passes through the shared qbCommonQBOV3 fields, so after the loop
                    ' they hold the last charge item.
                    qbCommonQBOV3.ItemOtherChargeRet = ChargeItem
                    qbCommonQBOV3.Item = ""
                    qbCommonQBOV3.ItemFN = ""
                    qbCommonQBOV3.Item = qbCommonQBOV3.ItemOtherChargeRet.Name
                    qbCommonQBOV3.ItemFN = qbCommonQBOV3.ItemOtherChargeRet.FullyQualifiedName
                    ' Falls back to the short Name when the fully qualified name is empty. An item
                    ' with both names empty is not listed.
                    If qbCommonQBOV3.ItemFN = "" Then qbCommonQBOV3.ItemFN = qbCommonQBOV3.Item

                    D = 0

                    If qbCommonQBOV3.ItemFN <> "" Then
                        cboTaxItem.Items.Add(qbCommonQBOV3.ItemFN)
                    End If
                Next
            End If
        End If

        ' Exactly one real entry besides the blank is selected automatically. For example, Count 2
        ' means blank plus one item, so index 1 is chosen.
        If cboNonTaxItem.Items.Count = 2 Then
            cboNonTaxItem.SelectedIndex = 1
        End If
        If cboTaxItem.Items.Count = 2 Then
            cboTaxItem.SelectedIndex = 1
        End If


        PopulateTaxCBOs = True
        Exit Function
L0:     ' take defaults

        Ern = Err.Number
        Erd = Err.Description
        Msg = "Populate Tax CBOs Err=" & Ern & " " & Erd
        If MyTesting Then
            Stop
            Resume
        Else
            ErrorHandling.DoErrorsNoReturn(Msg, "INFO" & vbTab & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        End If

        ' After DoErrorsNoReturn returns, the function leaves with its default False result.
        Exit Function

    End Function


#Region "Properties"

    'supplimental screen close for sub windows excpt trnsfr
    Private Sub SSTab1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ssTab1.SelectedIndexChanged


        Static lngOldNdx As Short = CShort(ssTab1.SelectedIndex)
        '   for testing / debugging only

        cboReset()


        lngOldNdx = CShort(ssTab1.SelectedIndex)

    End Sub

    ''' <summary>
    ''' A double-click calls cboReset, just as a tab change does.
    ''' </summary>
    Private Sub SSTab1_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ssTab1.DoubleClick
        '   set combo boxes to reset in case of probs if combo box left up
        cboReset()
    End Sub

    '2019-0416 not sure how this code works really gets invoked on instantiation
    ' needs testing actually if even used abandon for checkboxes with index tho
    'only allow one to be checked
    Private Sub chkHeaderDetailFillIgnore_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        ' Unchecking the partner box can raise this handler again; the Static flag makes that
        ' nested call return at once.
        Static blnCheckedChanging As Boolean

        Dim Ndx As Short

        Dim I As Short

        Ndx = GetIndex(eventSender)

        If blnCheckedChanging = True Then Exit Sub

        blnCheckedChanging = True

        If chkHeaderDetailFillIgnore(Ndx).Checked = True Then
            ' With Ndx 0, Not CBool(0) is True, CInt(True) is -1 and Abs gives 1. With Ndx 1 the
            ' result is 0. So checking either box of the pair unchecks the other.
            B = Not CBool(Ndx)
            I = CShort(Math.Abs(CInt(B)))
            chkHeaderDetailFillIgnore(I).CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        blnCheckedChanging = False

    End Sub

    Private Sub Form_Terminate_Renamed()
        Me.Hide()
    End Sub

    Private Sub frmSettings_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Cancel goes through a local and is written back, so a change FormQueryUnload makes to it
        ' decides whether the close goes ahead.
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        Call FormQueryUnload(Me, UnloadMode, Cancel)
        eventArgs.Cancel = Cancel
    End Sub

    Private Sub frmSettings_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'User has closed this Form

        On Error Resume Next
        ' Any error raised by Hide is ignored.
        Me.Hide()

    End Sub


    Private Sub txtPriceDecimals_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPriceDecimals.Validating
        'revalidate '2019-0417 added main complete test 
        txtPriceDecimals.Text = Trim(txtPriceDecimals.Text)
        ' Empty text is accepted. The range check runs only once MainComplete is set, so values
        ' placed in the box while the form is loading are not rejected.
        If txtPriceDecimals.Text <> "" Then
            If MainComplete Then
                ' Rejects non-numeric text or a value under 2 or over 9; e.Cancel keeps focus in the box.
                If Not IsNumeric(txtPriceDecimals.Text) OrElse Val(txtPriceDecimals.Text) < 2 OrElse Val(txtPriceDecimals.Text) > 9 Then
                    MsgBox("Invalid must be numeric and between 2 and 9 ")
                    e.Cancel = True
                End If
            End If
        End If
    End Sub


    Private Sub cmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTest.Click
        ' Stop breaks into the debugger when one is attached.
        Stop
    End Sub

    'beyond uncut cost can change item description which needs realitycheck on all records to see if same
    '' '2019-0412 changedd cost string to be in cls
    Public Function CustomCostRule(ByRef pOutInCostStr As String, ByRef pOutVendor As String, Optional ByRef pOutReason As String = "") As Boolean

        'this is written to test itself or ay COTS.
        retB = 0
        '2019-0402 forc another item costing
        pOutReason = ""
        ' Results come back through pOutReason and the qbCommonQBOV3 vendor and cost fields. The
        ' function's own return value is never assigned here.
        pOutVendor = ""
        If cboCustomizationCostRule.Text <> "" Then
            ' Acts only when the rule text is "Lowest By Vendor:Cost" or the second entry is
            ' selected.
            If cboCustomizationCostRule.Text = "Lowest By Vendor:Cost" OrElse
              cboCustomizationCostRule.SelectedIndex = 1 Then
                If pOutInCostStr <> "" Then
                    ' Input with no colon leaves everything unset. "ABC:12.50" gives VendorName
                    ' "ABC", CostStr "12.50" and CostDbl 12.5. With more colons, only the first
                    ' two parts are used.
                    sAR = Split(pOutInCostStr, ":")
                    If CShort(UBound(sAR)) >= 1 Then
                        qbCommonQBOV3.VendorName = sAR(0)
                        If Not IsNumeric(sAR(1)) Then
                            ' For example, "ABC:x" returns the reason "Price Not Numeric x" and
                            ' skips the vendor lookups.
                            pOutReason = "Price Not Numeric " & sAR(1)
                        Else
                            qbCommonQBOV3.ThisVendorNdx = QBAPIV3Cl.GetVendorNdx(qbCommonQBOV3.VendorName, False, True, "", "", Nothing, "", "", "")
                            qbCommonQBOV3.CostStr = sAR(1)
                            qbCommonQBOV3.CostDbl = Val(qbCommonQBOV3.CostStr)
                            ' The second lookup differs from the first only in its second argument
                            ' and the reason it fills. A negative index puts the vendor name in
                            ' front of any reason that lookup returned.
                            If QBAPIV3Cl.GetVendorNdx(qbCommonQBOV3.VendorName, True, True, "", "", Nothing, "", "", pOutReason) < 0 Then
                                'the vendor is not in book
                                pOutReason = "Vendor Name (" & qbCommonQBOV3.VendorName & " ) not found " & pOutReason
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Function


    Private Sub lstOptLookupRep_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstOptLookupRep.SelectedIndexChanged


        ' Every path, including the error path, ends by calling SetCtls(True) to undo the
        ' SetCtls(False) below.
        On Error GoTo L1
        retB = 0

        If Not MainComplete Then Exit Sub

        Dim Cls As Short
        Dim ClsStr As String
        SetCtls(False, Nothing)
        ' TabName and TabRecords are reset so the message below describes only this load.
        TabName = ""
        TabRecords = 0
        Cls = CShort(lstOptLookupRep.SelectedIndex)
        ' List positions 0 to 5 map to classes, line classes, items, expense account, names and
        ' customer names. Any other position is reported as unsupported.
        Select Case lstOptLookupRep.SelectedIndex

            Case 0
                RepClasses()
            Case 1
                RepLineClasses()
            Case 4
                RepNames()
            Case 5
                RepCustomerNames()

            Case 2
                RepItems()
            Case 3
                RepExpenseAccount()
                '2019-0128 somther non working here change

            Case Else
                ClsStr = lstOptLookupRep.SelectedItem.ToString

                lblMsg.Text = "Replacement Unknown / Not yet supported " & ClsStr

                MsgBox(lblMsg.Text)

                ' MainComplete is cleared while the item is unchecked, so this handler ignores the
                ' change.
                MainComplete = False
                lstOptLookupRep.SetItemChecked(lstOptLookupRep.SelectedIndex, False)
                MainComplete = True
                GoTo Continue_Renamed
        End Select

        ' A retB of 2 skips the status message but still re-enables the controls.
        If retB = 2 Then GoTo Cancel_Renamed
        If lstOptLookupRep.GetItemChecked(lstOptLookupRep.SelectedIndex) Then
            If TabName <> "" Then
                ' The record count is formatted with grouping, so 1234 shows as "1,234".
                lblMsg.Text = "Table Loaded Records=" & Support.Format(TabRecords, "#,###,##0") & " File=" & TabName
            Else
                Cls = CShort(lstOptLookupRep.SelectedIndex)
                lblMsg.Text = "Table for file not found "
            End If
        Else
            lblMsg.Text = "Table Cleared"
        End If
Continue_Renamed:
Cancel_Renamed:
        SetCtls(True, Nothing)

        Exit Sub
L1:     ' take defaults
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Lst Opt Adcvanced Click Err=" & Ern & " " & Erd
        If MyTesting Then
            Stop
            Resume
        End If
        ' After the error dialog returns, the controls are re-enabled.
        ErrorHandling.DoErrorsNoReturn(Msg, "CRITICAL" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        SetCtls(True, Nothing)

        If MyTesting Then
            Stop
            Resume
        End If

    End Sub

    'for testing for parts etc selective replacement
    ' each replacment method is a private that invokes a dedicated reusable public function
    Private Sub RepCustTypeFromItem()
        ' Item 29 depends on item 2, the items table. Unchecking 29 shrinks its arrays to one
        ' slot. The Static flag makes calls made during the reload below return at once.
        Dim OldMainComplete As Boolean 'come in here to to reactivate it
        Static blnCustomerTypeLoad As Boolean

        If blnCustomerTypeLoad Then Exit Sub
        OldMainComplete = MainComplete

        If Not lstOptLookupRep.GetItemChecked(29) Then
            RepCustTypeNdx = 0
            ReDim RepCustTypeAR(RepCustTypeNdx)
            ReDim RepCustTypeFndAR(RepCustTypeNdx)
        Else
            If Not lstOptLookupRep.GetItemChecked(2) Then
                retB = MsgBox("Items not set and required for Customer type by items. Set it now? ", vbYesNoCancel)

                ' Yes checks item 2 and returns. Cancel unchecks 29 with MainComplete cleared. No
                ' leaves TabName as "Not set " with zero records.
                If retB = vbYes Then
                    lstOptLookupRep.SetItemChecked(2, True)
                    'below now handled by callback as form load
                    Exit Sub
                ElseIf retB = vbCancel Then
                    OldMainComplete = MainComplete
                    MainComplete = False
                    lstOptLookupRep.SetItemChecked(29, False)
                    MainComplete = OldMainComplete
                    Exit Sub
                Else
                    TabName = "Not set "
                    TabRecords = 0
                    Exit Sub
                End If
            Else
                'reset items
                retB = MsgBox("Must reload item table to get customer types. Do it now?", vbYesNoCancel)

                If retB = vbCancel Then
                    MainComplete = False
                    lstOptLookupRep.SetItemChecked(29, False)
                    MainComplete = OldMainComplete
                    Exit Sub
                ElseIf retB = vbYes Then
                    ' MainComplete is cleared while selections change, but it is restored for the
                    ' off-then-on toggle of item 2. Selection then returns to item 29.
                    blnCustomerTypeLoad = True
                    MainComplete = False
                    lstOptLookupRep.SelectedIndex = 2
                    MainComplete = OldMainComplete
                    lstOptLookupRep.SetItemChecked(2, False)
                    lstOptLookupRep.SetItemChecked(2, True)
                    MainComplete = False
                    lstOptLookupRep.SelectedIndex = 29
                    MainComplete = OldMainComplete
                    blnCustomerTypeLoad = False
                    Exit Sub
                Else
                    Exit Sub
                End If
            End If
        End If
    End Sub

    Private Sub RepExpenseAccount()

        ' A checked item 3 hands the ExpenseAccount table name and arrays to GetReplFile, which
        ' fills TabName by reference. Here the replacement array is passed in both array
        ' positions.
        If lstOptLookupRep.GetItemChecked(3) Then
            GetReplFile("ExpenseAccount", RepExpenseAccountFndAR, RepExpenseAccountRepAR, RepExpenseAccountNdx, 0, RepExpenseAccountRepAR, Nothing, TabName, Nothing, "", Nothing, Nothing, "")
        Else
            If Not lstOptLookupRep.GetItemChecked(3) Then
                ' Arrays are reset to a single slot only when something was loaded. The inner Not
                ' test repeats the Else condition.
                If RepExpenseAccountNdx > 0 Then
                    RepExpenseAccountNdx = 0
                    ReDim RepExpenseAccountFndAR(RepExpenseAccountNdx)
                    ReDim RepExpenseAccountRepAR(RepExpenseAccountNdx)
                End If
            End If
        End If

    End Sub
    Private Sub RepSalesTaxAccnt()

        ' List item 22 controls the sales tax account table, with the same load-or-reset pattern.
        If lstOptLookupRep.GetItemChecked(22) Then
            GetReplFile("SalesTaxAccnt", RepSalesTaxAccntFndAR, RepSalesTaxAccntAR, RepSalesTaxAccntNdx, 0, RepSalesTaxAccntAR, Nothing, TabName, Nothing, "", Nothing, Nothing, "")
        Else
            If Not lstOptLookupRep.GetItemChecked(22) Then
                If RepSalesTaxAccntNdx > 0 Then
                    RepSalesTaxAccntNdx = 0
                    ReDim RepSalesTaxAccntFndAR(RepSalesTaxAccntNdx)
                    ReDim RepSalesTaxAccntAR(RepSalesTaxAccntNdx)
                End If
            End If
        End If

    End Sub

    Private Sub RepPaymentItem(Optional ByRef pForce As Boolean = False)


        ' pForce loads the table even when item 30 is unchecked. The reset clears the found and
        ' replacement arrays but leaves RepPaymentItem3AR as it is.
        If lstOptLookupRep.GetItemChecked(30) Or pForce Then
            GetReplFile("PaymentItem", RepPaymentItemFndAR, RepPaymentItemAR, RepPaymentItemNdx, 0, RepPaymentItem3AR, Nothing, TabName, Nothing, "", Nothing, Nothing, "")
        Else
            If Not lstOptLookupRep.GetItemChecked(30) Then
                If RepPaymentItemNdx > 0 Then
                    RepPaymentItemNdx = 0
                    ReDim RepPaymentItemFndAR(RepPaymentItemNdx)
                    ReDim RepPaymentItemAR(RepPaymentItemNdx)
                End If
            End If
        End If

    End Sub

    Private Sub RepInventorySite(Optional ByRef pForce As Boolean = False)


        ' Item 31 or pForce loads the table. Unlike the payment item reset, this reset also
        ' shrinks the third array.
        If lstOptLookupRep.GetItemChecked(31) Or pForce Then
            GetReplFile("InventorySite", RepInventorySiteFndAR, RepInventorySiteAR, RepInventorySiteNdx, 0, RepInventorySite3AR, Nothing, TabName, Nothing, "", Nothing, Nothing, "")
        Else
            If Not lstOptLookupRep.GetItemChecked(31) Then
                If RepInventorySiteNdx > 0 Then
                    RepInventorySiteNdx = 0
                    ReDim RepInventorySiteFndAR(RepInventorySiteNdx)
                    ReDim RepInventorySiteAR(RepInventorySiteNdx)
                    ReDim RepInventorySite3AR(RepInventorySiteNdx)
                End If
            End If
        End If

    End Sub

    Private Sub RepCompany(Optional ByRef pForce As Boolean = False)


        ' Item 32 or pForce loads the company table. The reset shrinks all three arrays.
        If lstOptLookupRep.GetItemChecked(32) Or pForce Then
            GetReplFile("Company", RepCompanyFndAR, RepCompanyAR, RepCompanyNdx, 0, RepCompany3AR, Nothing, TabName, Nothing, "", Nothing, Nothing, "")
        Else
            If Not lstOptLookupRep.GetItemChecked(32) Then
                If RepCompanyNdx > 0 Then
                    RepCompanyNdx = 0
                    ReDim RepCompanyFndAR(RepCompanyNdx)
                    ReDim RepCompanyAR(RepCompanyNdx)
                    ReDim RepCompany3AR(RepCompanyNdx)
                End If
            End If
        End If

    End Sub

    Private Sub RepTrnsType(Optional ByRef pForce As Boolean = False)


        ' Item 33 or pForce loads the table, passing Nothing in place of a third array, so the
        ' reset covers only two arrays.
        If lstOptLookupRep.GetItemChecked(33) OrElse pForce Then
            GetReplFile("TrnsType", RepTrnsTypeFndAR, RepTrnsTypeAR, RepTrnsTypeNdx, 0, Nothing, Nothing, TabName, Nothing, "", Nothing, Nothing, "")
        Else
            If Not lstOptLookupRep.GetItemChecked(33) Then
                If RepTrnsTypeNdx > 0 Then
                    RepTrnsTypeNdx = 0
                    ReDim RepTrnsTypeFndAR(RepTrnsTypeNdx)
                    ReDim RepTrnsTypeAR(RepTrnsTypeNdx)
                End If
            End If
        End If

    End Sub


#End Region


End Class
