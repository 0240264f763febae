' Keeps the lookup/replace tables held on aTransImporterM in line with the checked items of
' lstOptLookupRep, and adds two buttons that move the main form to another tab and hide this
' dialog. Each Rep routine reads one fixed checkbox index. When the item is checked, it calls
' GetReplFile with a table name and that table's find array, replace array and count. When it is
' unchecked, it sets the count back to zero and shrinks the arrays. Most routines treat a zero
' count as "not loaded", so they load only then, and clearing lets a later check load again. The
' shared TabName field is passed into most loads and is overwritten by RepItems, so the order in
' which these routines run changes what later loads receive.
Partial Friend Class frmSettings
    Inherits System.Windows.Forms.Form

#Region "Windows Control"
#End Region

#Region " Lookup/Replace"

    ''' <summary>
    ''' Checkbox index 21 controls the currency name table. Unlike most routines here, there is no
    ''' count guard and the GetReplFile result is discarded. A checked item therefore reloads on
    ''' every call, and a failed load shows no message. The replace array is passed a second time in
    ''' the slot that other routines use for an extra per-table array.
    ''' </summary>
    Private Sub RepCurrencyName()
        If lstOptLookupRep.GetItemChecked(21) = True Then
retryCN:
            GetReplFile("CurrencyName", aTransImporterM.RepCurrencyNameFndAR, aTransImporterM.RepCurrencyNameAR, aTransImporterM.RepCurrencyNameNdx, 0, aTransImporterM.RepCurrencyNameAR, Nothing, TabName, Nothing, "", Nothing, Nothing, "")
        ElseIf lstOptLookupRep.GetItemChecked(21) = False Then
            ' Clearing only when the count is positive skips the resize for a table that was never
            ' loaded. ReDim to index 0 leaves one-element arrays, not empty ones, so code reading
            ' these arrays must rely on the count rather than on the array length.
            If aTransImporterM.RepCurrencyNameNdx > 0 Then
                aTransImporterM.RepCurrencyNameNdx = 0
                ReDim aTransImporterM.RepCurrencyNameFndAR(aTransImporterM.RepCurrencyNameNdx)
                ReDim aTransImporterM.RepCurrencyNameAR(aTransImporterM.RepCurrencyNameNdx)
            End If
        End If
    End Sub
    Private Sub RepCurrencyCode()
        ' No Ndx guard here, so a checked item reloads the currency code table on every call.
        ' A failed load is reported to the user.
        If lstOptLookupRep.GetItemChecked(20) = True Then
retryCC:
            If GetReplFile("CurrencyCode", aTransImporterM.RepCurrencyCodeFndAR, aTransImporterM.RepCurrencyCodeAR, aTransImporterM.RepCurrencyCodeNdx, 0, aTransImporterM.RepCurrencyCodeAR, Nothing, TabName, Nothing, "", Nothing, Nothing, "") = False Then
                If retB = 2 Then Exit Sub 'user canceled
                MsgBox("Failed to load table")
                Exit Sub
            End If
        ElseIf lstOptLookupRep.GetItemChecked(20) = False Then
            If aTransImporterM.RepCurrencyCodeNdx > 0 Then
                aTransImporterM.RepCurrencyCodeNdx = 0
                ReDim aTransImporterM.RepCurrencyCodeFndAR(aTransImporterM.RepCurrencyCodeNdx)
                ReDim aTransImporterM.RepCurrencyCodeAR(aTransImporterM.RepCurrencyCodeNdx)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Checkbox index 19 controls coupon codes. Like the currency name table, this one reloads on
    ''' every checked call and ignores the load result. RepCouponCodeItemAR goes in the extra-array
    ''' slot, but the clear branch resizes only the find and replace arrays, so the item array keeps
    ''' its old size.
    ''' </summary>
    Private Sub RepCouponCode()
        If lstOptLookupRep.GetItemChecked(19) = True Then
retryCPCT:
            GetReplFile("CouponCode", aTransImporterM.RepCouponCodeFndAR, aTransImporterM.RepCouponCodeAR, aTransImporterM.RepCouponCodeNdx, 0, aTransImporterM.RepCouponCodeItemAR, Nothing, TabName, Nothing, "", Nothing, Nothing, "")
        ElseIf lstOptLookupRep.GetItemChecked(19) = False Then
            If aTransImporterM.RepCouponCodeNdx > 0 Then
                aTransImporterM.RepCouponCodeNdx = 0
                ReDim aTransImporterM.RepCouponCodeFndAR(aTransImporterM.RepCouponCodeNdx)
                ReDim aTransImporterM.RepCouponCodeAR(aTransImporterM.RepCouponCodeNdx)
            End If
        End If
    End Sub
#Region "lookup replace"
    ''' <summary>
    ''' Checkbox index 15 controls tax items. Because the table loads only while RepTaxItemNdx is 0,
    ''' calling this again with the item still checked keeps the table already in memory instead of
    ''' reading it again.
    ''' </summary>
    Private Sub RepTaxItem()
        If lstOptLookupRep.GetItemChecked(15) = True Then
            If aTransImporterM.RepTaxItemNdx = 0 Then
retyTI:
                If GetReplFile("TaxItem", aTransImporterM.RepTaxItemFndAR, aTransImporterM.RepTaxItemAR, aTransImporterM.RepTaxItemNdx, 0, Nothing, Nothing, TabName, Nothing, "", Nothing, Nothing, "") = False Then
                    ' retB is set outside this routine. A value of 2 means the user canceled, so
                    ' the routine ends quietly. Any other value is treated as a real failure and
                    ' the user sees a message. The same test is repeated in every routine below
                    ' that checks the load result.
                    If retB = 2 Then Exit Sub 'user canceled
                    MsgBox("Failed to load  Tax Item table")
                    Exit Sub
                End If
            End If
        ElseIf lstOptLookupRep.GetItemChecked(15) = False Then
            If aTransImporterM.RepTaxItemNdx > 0 Then
                aTransImporterM.RepTaxItemNdx = 0
                ReDim aTransImporterM.RepTaxItemFndAR(aTransImporterM.RepTaxItemNdx)
                ReDim aTransImporterM.RepTaxItemAR(aTransImporterM.RepTaxItemNdx)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the main form to its mapping tab and then to the items page inside it, so the items
    ''' page becomes visible before this dialog is hidden.
    ''' </summary>
    Private Sub cmdItemsMoved_Click(sender As Object, e As System.EventArgs) Handles cmdItemsMoved.Click
        Dim ErrSource As String = ""
        Try
            FormMain.SSTab1.SelectTab(FormMain.TabMapping)
            FormMain.tabControlMappings.SelectTab(FormMain.tabItems)
            HideDialog(Me)
        Catch ex As Exception
            ' Err.Number is still filled in by the runtime inside a Try block, so both the legacy
            ' error number and the exception message go into the text. An inner exception's
            ' message is appended when one exists.
            ErrSource = "cmdItems Moved.Click Err=" & CStr(Err.Number) & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                ErrSource = ErrSource & " " & ex.InnerException.Message
            End If

            ' In testing mode, execution breaks into the debugger here before the error is
            ' reported.
            If CommonM.MyTesting = True Then Stop
            ' Reports the error with a tab-separated CRITICAL record that carries the current
            ' InCntWorkingOn value and aTransImporterM.TheName, and asks the user to answer yes or
            ' no.
            DoErrorsNoReturn(ErrSource, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & aTransImporterM.TheName & vbTab & ErrSource, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)

        End Try
    End Sub
    ''' <summary>
    ''' Checkbox index 18 controls the payment status table. It follows the guarded pattern: load
    ''' only when the count is 0, show a message on a failure that is not a cancel, and shrink both
    ''' arrays when unchecked.
    ''' </summary>
    Private Sub RepPaymentStatus()
        If lstOptLookupRep.GetItemChecked(18) = True Then
            If aTransImporterM.RepPaymentStatusNdx = 0 Then
retySTCode:
                If GetReplFile("PaymentStatus", aTransImporterM.RepPaymentStatusFndAR, aTransImporterM.RepPaymentStatusAR, aTransImporterM.RepPaymentStatusNdx, 0, Nothing, Nothing, TabName, Nothing, "", Nothing, Nothing, "") = False Then
                    If retB = 2 Then Exit Sub 'user canceled
                    MsgBox("Failed to load  payment status table")
                    Exit Sub
                End If
            End If
        ElseIf lstOptLookupRep.GetItemChecked(18) = False Then
            If aTransImporterM.RepPaymentStatusNdx > 0 Then
                aTransImporterM.RepPaymentStatusNdx = 0
                ReDim aTransImporterM.RepPaymentStatusFndAR(aTransImporterM.RepPaymentStatusNdx)
                ReDim aTransImporterM.RepPaymentStatusAR(aTransImporterM.RepPaymentStatusNdx)
            End If
        End If
    End Sub
    Private Sub RepItems()
        Dim TempTabName As String = ""
        ' retB is reset before the load so that a value of 2 left over from another routine cannot
        ' be mistaken for a cancel of this load.
        retB = 0

        TempTabName = ""
        ' Checkbox index 2 controls items. This load passes more state than the others: temp,
        ' record and list ID arrays, RepItemFFN in the slot where others pass TabName,
        ' ItemRepRec1, and a local TempTabName as the last argument.
        If lstOptLookupRep.GetItemChecked(2) = True Then
            If aTransImporterM.RepItemNdx = 0 Then
retyI:
                If GetReplFile("Item", aTransImporterM.RepItemFndAR, aTransImporterM.RepItemAR, aTransImporterM.RepItemNdx, 0, Nothing, aTransImporterM.RepItemTempAR, aTransImporterM.RepItemFFN, aTransImporterM.RepItemRecsAR, aTransImporterM.ItemRepRec1, aTransImporterM.RepItemListIDAR, Nothing, TempTabName) = False Then
                    ' Unlike the other guarded routines, this branch does not exit after the
                    ' failure message, so a failed load that was not canceled still reaches the
                    ' TabName assignment.
                    If retB = 2 Then Exit Sub 'user canceled
                    MsgBox("Failed to load table")
                End If
                ' Copies RepItemFFN into the shared TabName. Routines that run after this one and
                ' pass TabName to GetReplFile receive this value.
                TabName = aTransImporterM.RepItemFFN
            Else
                L = L

            End If
        ElseIf lstOptLookupRep.GetItemChecked(2) = False Then
            ' Unchecking resizes the find, replace, temp and list ID arrays. RepItemRecsAR is not
            ' resized here.
            If aTransImporterM.RepItemNdx > 0 Then
                aTransImporterM.RepItemNdx = 0
                ReDim aTransImporterM.RepItemFndAR(aTransImporterM.RepItemNdx)
                ReDim aTransImporterM.RepItemAR(aTransImporterM.RepItemNdx)
                ReDim aTransImporterM.RepItemTempAR(aTransImporterM.RepItemNdx)
                ReDim aTransImporterM.RepItemListIDAR(aTransImporterM.RepItemNdx)
                L = L

            End If
        End If
    End Sub
    ''' <summary>
    ''' Checkbox index 9 controls item options. This load passes an empty string instead of TabName,
    ''' so it does not depend on what RepItems left in that field. The options array is also resized
    ''' when the item is unchecked.
    ''' </summary>
    Private Sub RepItemOptions()
        If lstOptLookupRep.GetItemChecked(9) = True Then
            If aTransImporterM.RepItemOptionNdx = 0 Then
retyIO:
                If GetReplFile("ItemOption", aTransImporterM.RepItemOptionFndAR, aTransImporterM.RepItemOptionAR, aTransImporterM.RepItemOptionNdx, 0, aTransImporterM.RepItemOptionOptsAR, Nothing, "", Nothing, "", Nothing, Nothing, "") = False Then
                    If retB = 2 Then Exit Sub 'user canceled
                    MsgBox("Failed to load table")
                    Exit Sub
                End If
            End If
        ElseIf lstOptLookupRep.GetItemChecked(9) = False Then
            If aTransImporterM.RepItemOptionNdx > 0 Then
                aTransImporterM.RepItemOptionNdx = 0
                ReDim aTransImporterM.RepItemOptionFndAR(aTransImporterM.RepItemOptionNdx)
                ReDim aTransImporterM.RepItemOptionAR(aTransImporterM.RepItemOptionNdx)
                ReDim aTransImporterM.RepItemOptionOptsAR(aTransImporterM.RepItemOptionNdx)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Checkbox index 4 controls names. The replacements go into RepNameRepAR, and a local
    ''' TempTabName is passed as the last argument.
    ''' </summary>
    Private Sub RepNames()
        Dim TempTabName As String = ""
        If lstOptLookupRep.GetItemChecked(4) = True Then
            If aTransImporterM.RepNameNdx = 0 Then
retyN:
                If GetReplFile("Name", aTransImporterM.RepNameFndAR, aTransImporterM.RepNameRepAR, aTransImporterM.RepNameNdx, 0, Nothing, Nothing, TabName, Nothing, "", Nothing, Nothing, TempTabName) = False Then
                    If retB = 2 Then Exit Sub 'user canceled
                    MsgBox("Failed to load table")
                    Exit Sub
                End If
            End If
        ElseIf lstOptLookupRep.GetItemChecked(4) = False Then
            If aTransImporterM.RepNameNdx > 0 Then
                aTransImporterM.RepNameNdx = 0
                ' ReDim with an upper bound of -1 gives zero-length arrays, whereas the other
                ' routines leave a single element at index 0.
                ReDim aTransImporterM.RepNameFndAR(-1)
                ReDim aTransImporterM.RepNameRepAR(-1)
            End If
        End If
    End Sub
#End Region

#End Region
    ''' <summary>
    ''' Selects the Settings tab and then the control page inside it, then hides this dialog. There
    ''' is no error handling, so an exception here propagates out of the click handler.
    ''' </summary>
    Private Sub cmdControlGoTo_Click(sender As Object, e As System.EventArgs) Handles cmdControlGoTo.Click
        FormMain.SSTab1.SelectTab(FormMain.TabSettings)
        FormMain.TabControlSettings.SelectTab(FormMain.tabPControl)
        HideDialog(Me)
    End Sub

#Region " Lookup/Replace"

    ''' <summary>
    ''' Checkbox index 5 controls customer names. The clear branch also resizes the temp and list ID
    ''' arrays, even though the load passes Nothing in those slots.
    ''' </summary>
    Private Sub RepCustomerNames()
        Dim TempTabName As String = ""
        If lstOptLookupRep.GetItemChecked(5) = True Then
            If aTransImporterM.RepCustomerNameNdx = 0 Then
retyCP:
                If GetReplFile("CustomerName", aTransImporterM.RepCustomerNameFndAR, aTransImporterM.RepCustomerNameAR, aTransImporterM.RepCustomerNameNdx, 0, Nothing, Nothing, TabName, Nothing, "", Nothing, Nothing, TempTabName) = False Then
                    If retB = 2 Then Exit Sub 'user canceled
                    MsgBox("Failed to load table")
                    Exit Sub
                End If
            End If
        ElseIf lstOptLookupRep.GetItemChecked(5) = False Then
            If aTransImporterM.RepCustomerNameNdx > 0 Then
                aTransImporterM.RepCustomerNameNdx = 0
                ReDim aTransImporterM.RepCustomerNameFndAR(aTransImporterM.RepCustomerNameNdx)
                ReDim aTransImporterM.RepCustomerNameAR(aTransImporterM.RepCustomerNameNdx)
                ReDim aTransImporterM.RepCustomerNameTempAR(aTransImporterM.RepCustomerNameNdx)
                ReDim aTransImporterM.RepCustomerNameListIDAR(aTransImporterM.RepCustomerNameNdx)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Checkbox index 7 controls customer types. It follows the guarded load-once, clear-on-uncheck
    ''' pattern with two arrays.
    ''' </summary>
    Private Sub RepCustTypes()
        If lstOptLookupRep.GetItemChecked(7) = True Then
            If aTransImporterM.RepCustTypeNdx = 0 Then
retyCT:
                If GetReplFile("CustomerType", aTransImporterM.RepCustTypeFndAR, aTransImporterM.RepCustTypeAR, aTransImporterM.RepCustTypeNdx, 0, Nothing, Nothing, TabName, Nothing, "", Nothing, Nothing, "") = False Then
                    If retB = 2 Then Exit Sub 'user canceled
                    MsgBox("Failed to load table")
                    Exit Sub
                End If
            End If
        ElseIf lstOptLookupRep.GetItemChecked(7) = False Then
            If aTransImporterM.RepCustTypeNdx > 0 Then
                aTransImporterM.RepCustTypeNdx = 0
                ReDim aTransImporterM.RepCustTypeFndAR(aTransImporterM.RepCustTypeNdx)
                ReDim aTransImporterM.RepCustTypeAR(aTransImporterM.RepCustTypeNdx)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checkbox index 17 controls vendors. When unchecked, the temp and list ID arrays are resized
    ''' along with the find and replace arrays, although only the find and replace arrays and the
    ''' count are passed to the load.
    ''' </summary>
    Private Sub RepVendors()
        If lstOptLookupRep.GetItemChecked(17) = True Then
            If aTransImporterM.RepVendorNdx = 0 Then
retyV:
                If GetReplFile("Vendor", aTransImporterM.RepVendorFndAR, aTransImporterM.RepVendorAR, aTransImporterM.RepVendorNdx, 0, Nothing, Nothing, TabName, Nothing, "", Nothing, Nothing, "") = False Then
                    If retB = 2 Then Exit Sub 'user canceled
                    MsgBox("Failed to load table")
                    Exit Sub
                End If
            End If
        ElseIf lstOptLookupRep.GetItemChecked(17) = False Then
            If aTransImporterM.RepVendorNdx > 0 Then
                aTransImporterM.RepVendorNdx = 0
                ReDim aTransImporterM.RepVendorFndAR(aTransImporterM.RepVendorNdx)
                ReDim aTransImporterM.RepVendorAR(aTransImporterM.RepVendorNdx)
                ReDim aTransImporterM.RepVendorTempAR(aTransImporterM.RepVendorNdx)
                ReDim aTransImporterM.RepVendorListIDAR(aTransImporterM.RepVendorNdx)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Checkbox index 12 controls payment methods, and its count is kept in RepPMNdx.
    ''' RepPayMethodOtherAR is passed as the extra array, but unchecking leaves it at its current
    ''' size.
    ''' </summary>
    Private Sub RepPaymentMethods()
        If lstOptLookupRep.GetItemChecked(12) = True Then
            If aTransImporterM.RepPMNdx = 0 Then
retyPM:
                If GetReplFile("Paymethod", aTransImporterM.RepPayMethodFndAR, aTransImporterM.RepPayMethodAR, aTransImporterM.RepPMNdx, 0, aTransImporterM.RepPayMethodOtherAR, Nothing, TabName, Nothing, "", Nothing, Nothing, "") = False Then
                    If retB = 2 Then Exit Sub 'user canceled
                    MsgBox("Failed to load table")
                    Exit Sub
                End If
            End If
        ElseIf lstOptLookupRep.GetItemChecked(12) = False Then
            If aTransImporterM.RepPMNdx > 0 Then
                aTransImporterM.RepPMNdx = 0
                ReDim aTransImporterM.RepPayMethodFndAR(aTransImporterM.RepPMNdx)
                ReDim aTransImporterM.RepPayMethodAR(aTransImporterM.RepPMNdx)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Checkbox index 14 controls ship methods, and its count is kept in RepSMNdx. It uses legacy
    ''' On Error handling instead of Try/Catch, so any runtime error jumps to ErrHandler.
    ''' </summary>
    Private Sub RepShipMethods()
        On Error GoTo ErrHandler
        If lstOptLookupRep.GetItemChecked(14) = True Then
            If aTransImporterM.RepSMNdx = 0 Then
retySM:
                If GetReplFile("ShipMethod", aTransImporterM.RepShipMethodFndAR, aTransImporterM.RepShipMethodAR, aTransImporterM.RepSMNdx, 0, aTransImporterM.RepShipMethodItemAR, Nothing, TabName, Nothing, "", Nothing, Nothing, "") = False Then
                    If retB = 2 Then Exit Sub 'user canceled
                    MsgBox("Failed to load table")
                    Exit Sub
                End If
            End If
        ElseIf lstOptLookupRep.GetItemChecked(14) = False Then
            If aTransImporterM.RepSMNdx > 0 Then
                aTransImporterM.RepSMNdx = 0
                ReDim aTransImporterM.RepShipMethodFndAR(aTransImporterM.RepSMNdx)
                ReDim aTransImporterM.RepShipMethodAR(aTransImporterM.RepSMNdx)
                ReDim aTransImporterM.RepShipMethodItemAR(aTransImporterM.RepSMNdx)
            End If
        End If
        ' This exit keeps the normal path from falling through into the error handler below.
        Exit Sub

ErrHandler:
        ' The error number and description are copied first because later statements could reset
        ' the Err object.
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Rep SHip Methods Err=" & CStr(Ern) & " " & Erd
        ' In testing mode, Stop breaks into the debugger and Resume then re-runs the statement
        ' that failed.
        If CommonM.MyTesting = True Then Stop : Resume
        ' Re-raises the error to the caller with the same number, this routine's message as the
        ' Source and the original description as the Description.
        Err.Raise(Ern, Msg, Erd)

    End Sub

    ''' <summary>
    ''' Reads checkbox index 5 and loads the deposit-to table into RepDepositToFndAR and
    ''' RepDepositToAR, with RepD2Ndx as the count. RepDepositToOtherAR goes in the extra-array slot
    ''' and is not resized when the item is unchecked.
    ''' </summary>
    Private Sub RepDepositTo()
        If lstOptLookupRep.GetItemChecked(5) = True Then
            If aTransImporterM.RepD2Ndx = 0 Then
retyD2:
                If GetReplFile("DepositTo", aTransImporterM.RepDepositToFndAR, aTransImporterM.RepDepositToAR, aTransImporterM.RepD2Ndx, 0, aTransImporterM.RepDepositToOtherAR, Nothing, TabName, Nothing, "", Nothing, Nothing, "") = False Then
                    If retB = 2 Then Exit Sub 'user canceled
                    MsgBox("Failed to load table")
                    Exit Sub
                End If
            End If
        ElseIf lstOptLookupRep.GetItemChecked(5) = False Then
            If aTransImporterM.RepD2Ndx > 0 Then
                aTransImporterM.RepD2Ndx = 0
                ReDim aTransImporterM.RepDepositToFndAR(aTransImporterM.RepD2Ndx)
                ReDim aTransImporterM.RepDepositToAR(aTransImporterM.RepD2Ndx)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Checkbox index 11 controls order status. It follows the guarded load-once pattern and
    ''' shrinks its find and replace arrays when unchecked.
    ''' </summary>
    Private Sub RepOrderStatus()
        If lstOptLookupRep.GetItemChecked(11) = True Then
            If aTransImporterM.RepOrderStatusNdx = 0 Then
retyOS:
                If GetReplFile("OrderStatus", aTransImporterM.RepOrderStatusFndAR, aTransImporterM.RepOrderStatusAR, aTransImporterM.RepOrderStatusNdx, 0, Nothing, Nothing, TabName, Nothing, "", Nothing, Nothing, "") = False Then
                    If retB = 2 Then Exit Sub 'user canceled
                    MsgBox("Failed to load table")
                    Exit Sub
                End If
            End If
        ElseIf lstOptLookupRep.GetItemChecked(11) = False Then
            If aTransImporterM.RepOrderStatusNdx > 0 Then
                aTransImporterM.RepOrderStatusNdx = 0
                ReDim aTransImporterM.RepOrderStatusFndAR(aTransImporterM.RepOrderStatusNdx)
                ReDim aTransImporterM.RepOrderStatusAR(aTransImporterM.RepOrderStatusNdx)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Checkbox index 16 controls terms. The replacements go into RepTermsRepAR, and unchecking
    ''' resizes only RepTermsFndAR.
    ''' </summary>
    Private Sub RepTerms()
        If lstOptLookupRep.GetItemChecked(16) = True Then
            If aTransImporterM.RepTermsNdx = 0 Then
retyTMS:
                If GetReplFile("Terms", aTransImporterM.RepTermsFndAR, aTransImporterM.RepTermsRepAR, aTransImporterM.RepTermsNdx, 0, Nothing, Nothing, TabName, Nothing, "", Nothing, Nothing, "") = False Then
                    If retB = 2 Then Exit Sub 'user canceled
                    MsgBox("Failed to load table")
                    Exit Sub
                End If
            End If
        ElseIf lstOptLookupRep.GetItemChecked(16) = False Then
            If aTransImporterM.RepTermsNdx > 0 Then
                aTransImporterM.RepTermsNdx = 0
                ReDim aTransImporterM.RepTermsFndAR(aTransImporterM.RepTermsNdx)

            End If
        End If
    End Sub
    ''' <summary>
    ''' Checkbox index 10 controls item types. It follows the guarded pattern with two arrays and
    ''' the RepItemTypeNdx count.
    ''' </summary>
    Private Sub RepItemTypes()
        If lstOptLookupRep.GetItemChecked(10) = True Then
            If aTransImporterM.RepItemTypeNdx = 0 Then
retyVT:
                If GetReplFile("ItemType", aTransImporterM.RepItemTypeFndAR, aTransImporterM.RepItemTypeAR, aTransImporterM.RepItemTypeNdx, 0, Nothing, Nothing, TabName, Nothing, "", Nothing, Nothing, "") = False Then
                    If retB = 2 Then Exit Sub 'user canceled
                    MsgBox("Failed to load table")
                    Exit Sub
                End If
            End If
        ElseIf lstOptLookupRep.GetItemChecked(10) = False Then
            If aTransImporterM.RepItemTypeNdx > 0 Then
                aTransImporterM.RepItemTypeNdx = 0
                ReDim aTransImporterM.RepItemTypeFndAR(aTransImporterM.RepItemTypeNdx)
                ReDim aTransImporterM.RepItemTypeAR(aTransImporterM.RepItemTypeNdx)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Checkbox index 13 controls reps. The find array is RepFndAR, the replace array is RepRepAR,
    ''' and the count is RepRepNdx.
    ''' </summary>
    Private Sub RepReps()

        If lstOptLookupRep.GetItemChecked(13) = True Then
            If aTransImporterM.RepRepNdx = 0 Then
retyCL:
                If GetReplFile("Rep", aTransImporterM.RepFndAR, aTransImporterM.RepRepAR, aTransImporterM.RepRepNdx, 0, Nothing, Nothing, TabName, Nothing, "", Nothing, Nothing, "") = False Then
                    If retB = 2 Then Exit Sub 'user canceled
                    MsgBox("Failed to load table")
                    Exit Sub
                End If
            End If
        ElseIf lstOptLookupRep.GetItemChecked(13) = False Then
            If aTransImporterM.RepRepNdx > 0 Then
                aTransImporterM.RepRepNdx = 0
                ReDim aTransImporterM.RepFndAR(aTransImporterM.RepCLNdx)
                ReDim aTransImporterM.RepRepAR(aTransImporterM.RepRepNdx)
            End If
        End If
    End Sub

#End Region


End Class
