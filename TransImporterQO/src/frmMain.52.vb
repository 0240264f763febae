' Part of the main import form: it fills in sales-tax fields for the transaction being built, adds
' the header of a credit card charge or credit for a vendor, and runs a timer-driven folder
' monitor that pushes every listed input file through PreDoIt. The routines share form-level state
' rather than passing it. WhereAT holds a progress marker for error messages, and retB = 2 means
' the user cancelled from an error dialog. UseCustTaxCode and UseCustTaxItem carry the chosen tax
' values onward, and TimerRunningLng is the monitor countdown. Timer1_Tick calls Logical_Form_Load
' until MainComplete is set, and only after that counts down and calls DoFolderMonitor.
Option Strict Off
Option Explicit On

Imports QBOAPIV3DT
Imports QBOAPIV3DT.QBCommonCL
Imports QBOAPIV3DT.QBAPIV3Cl
Imports Intuit.Ipp.Data

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the new-taxes branch completes (bAns is set only at its end). It
    ''' returns False for the old-taxes branch, a blank customer name, a cancel or a caught
    ''' exception. In the new branch each later source overwrites the tax code and item chosen
    ''' earlier: DoCustomerSalesTaxBy first, then the mapped tax-code columns, and last
    ''' CustTaxItemFromFile and CustTaxCodeFromFile, so a non-blank file value always wins.
    ''' </summary>
    Public Function GetCustTaxInfoAndSetTransTaxItem(ByRef pName As String, ByRef pAddObj As Object, Optional ByRef pTaxAmtNot0TF As String = "", Optional ByRef pOutReason As String = "") As Boolean

        '  Returns bAns = true for newTaxes, false for Oldtaxes
        Dim sCustSalesByTax As String
        Dim sTempCustID As String
        Dim sCustTaxValue As String
        Dim sCustIDTax As String
        Dim TaxEx As String
        Dim CustomerRet As Object
        Dim TheCustomer As Customer = Nothing
        Dim bRetSTB As Boolean
        Dim bAns As Boolean = False

        Try
            ' retB is cleared so that a retB = 2 test below reflects only a dialog raised during
            ' this call.
            retB = 0
            pOutReason = ""
            QBAPIV3Cl.CheckCustomerBounds(False, 500, 100, -33, False, False, "")
            fnDebug("Do Taxes Entered " & pName, 5, False, True, True)

            WhereAT = "GCTIASTTI, Entry "

            If pAddObj IsNot Nothing Then

                ' sTempCustID is reused: in the new-taxes branch GetIfThereEither refills it from
                ' the mapped sales-tax-amount column before it is read.
                sTempCustID = qbCommonQBOV3.CustomerListID

                ' The new-taxes branch runs only when the "don't use new taxes" box is unticked
                ' and no tax item is present on the transaction.
                If FormInternal.chkDontUseNewTaxes.Checked = False AndAlso TaxItemPresentBol = False Then ' should be for bill or check TaxItemPresentBol - taxes
                    WhereAT = "GCTIASTTI, New Taxes "
                    ' With either of these options ticked, the customer lookup is skipped and
                    ' bRetSTB = True marks the customer as found, so no customer is added further
                    ' down.
                    If Me.lstOptSettingsPro.GetItemChecked(2) = True OrElse Me.lstOptSettingsPro.GetItemChecked(4) Then
                        bRetSTB = True
                    Else
                        ' A lookup is needed only when no customer index is current yet; a
                        ' non-negative ThisCustomerNdx counts as already found.
                        If QBAPIV3Cl.ThisCustomerNdx < 0 Then
                            Dim bActiveTF As Boolean
                            ' has customer got a name  - if not don't query
                            If pName = "" Then
                                ' A blank name leaves by veryearly with bAns still False and none
                                ' of the tax values changed.
                                pOutReason = "Customer query on blank name "
                                GoTo veryearly
                            Else
                                bActiveTF = Me.lstOptSettingsPremier.GetItemChecked(0)
                                bRetSTB = aQBRelated.CustomerQueryFromTabOrQB(pName, "", "", bActiveTF, True, Nothing, True, False, False, pOutReason)
                            End If
                        Else
                            bRetSTB = True
                        End If
                    End If

                    GetIfThereEither(sTempCustID, cboColsSalesTaxAmtEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                    ' An amount such as "12.50" passes IsNumeric; something like "12a" raises the
                    ' dialog. Choosing Cancel (retB = 2) stops the row, and any other answer drops
                    ' the bad value by blanking it.
                    If sTempCustID <> "" AndAlso Not IsNumeric(sTempCustID) Then
                        Msg = "Sales tax amount (" & sTempCustID & ") is not numeric Cust=" & vbTab & TheName & ", row=" & InCntWorkingOn
                        DoErrorsNoReturnCancel(Msg, "ERROR" & vbTab & InCntWorkingOn & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, Nothing)
                        If retB = 2 Then
                            Me.lblMsg.Text = "Cancelled (DTX12006)" & Msg
                            GoTo veryearly
                        Else
                            sTempCustID = ""
                        End If
                    End If

                    '   sTempCustID has tax amount - if so assume SalesTax in mapped  for bill or check but not SR
                    WhereAT = "GCTIASTTI, Do Sales BY  "
                    ' A non-blank amount turns into the text "True" for the sales-by-tax flag; a
                    ' blank amount leaves the flag unset.
                    If sTempCustID <> "" Then sCustSalesByTax = CStr(True)

                    ' The outputs of DoCustomerSalesTaxBy are copied only when it returns True;
                    ' otherwise the Use values stay as they were until the overrides below.
                    If DoCustomerSalesTaxBy(pAddObj, sCustIDTax, TaxEx, sCustSalesByTax, False, pOutReason) Then
                        UseCustTaxCode = TaxEx
                        UseCustTaxItem = sCustIDTax
                    End If

                    ' Going to assume all taxcodes are from cust because first line is normally the one that's used  
                    GetIfThereEither(sCustTaxValue, cboColsCustSalesTaxCodeEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                    ' A non-blank value in the customer tax-code column replaces both the shared
                    ' code and the local TaxEx.
                    If sCustTaxValue <> "" Then
                        UseCustTaxCode = sCustTaxValue
                        TaxEx = sCustTaxValue
                    End If

                    GetIfThereEither(sCustTaxValue, cboColsSalesTaxCodeOnItemEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                    If sCustTaxValue <> "" Then
                        UseCustTaxItem = sCustTaxValue
                        sCustIDTax = sCustTaxValue
                    End If
                    ' The file-level values are checked last so that they take precedence over
                    ' every column value read above.
                    If CustTaxItemFromFile <> "" Then

                        UseCustTaxItem = CustTaxItemFromFile
                        sCustIDTax = CustTaxItemFromFile

                    End If

                    If CustTaxCodeFromFile <> "" Then

                        UseCustTaxCode = CustTaxCodeFromFile
                        TaxEx = CustTaxCodeFromFile

                    End If

                    WhereAT = "GCTIASTTI, New Taxes Done True"
                    ' The customer is added only when the lookup did not find it and option 19 is
                    ' unticked. On success the current index is recorded and CustomerNdx moves on,
                    ' so the next added customer gets a fresh slot.
                    If bRetSTB = False AndAlso lstOptSettings.GetItemChecked(19) = False Then

                        If AddModTheCustomer(False, "", "", pName, "", True, "", -44, "") Then
                            ThisCustomerNdx = CustomerNdx
                            CustomerNdx += 1
                        Else
                            If retB = 2 Then GoTo veryearly
                        End If
                    End If
                    ' bAns is True here even when the add failed without a cancel.
                    bAns = True
                    GoTo veryearly
                End If
                ' Old-taxes branch: the customer defaults and chosen tax values are cleared first,
                ' so a value from an earlier row cannot carry over when nothing below sets it
                ' again.
                qbCommonQBOV3.CustomerSalesTaxItem = ""
                qbCommonQBOV3.CustomerSalesTaxCode = ""
                UseTaxCode = ""
                UseTaxItem = ""

                If lstOptSettings.GetItemChecked(7) And TaxItemPresentBol = True Then

                    sTempCustID = FormSettings.cboNonTaxItem.Text

                    If pName <> "" Then
                        ' When the query finds the customer, its default sales-tax item and code
                        ' are copied into the shared fields. Each copy sits in its own Try, so a
                        ' missing reference leaves that field blank without blocking the other.
                        If qbCommonQBOV3.aQBCom.CustomerQuerySub(pName, "", "", "", "", "", "", "", True, 500, Nothing, False, "", False, "", "", TheCustomer, False, "", "", False, "", DateTime.MinValue, DateTime.MinValue, "", False, "") Then
                            qbCommonQBOV3.CustomerSalesTaxCode = ""
                            qbCommonQBOV3.CustomerSalesTaxItem = ""
                            qbCommonQBOV3.CustomerRet = TheCustomer
                            CustomerRet = TheCustomer
                            With CustomerRet 'get the default taxcode/item for this customer
                                Try
                                    QBAPIV3Cl.QBGetValFN(.ItemSalesTaxRef, qbCommonQBOV3.CustomerSalesTaxItem, False, False)
                                Catch ex As Exception
                                End Try
                                Try
                                    QBAPIV3Cl.QBGetValFN(.SalesTaxCodeRef, qbCommonQBOV3.CustomerSalesTaxCode, False, False)
                                Catch ex As Exception
                                End Try
                            End With
                        End If
                    End If

                    ' The non-tax item from settings becomes the transaction's only tax item.
                    UseTaxItem = FormSettings.cboNonTaxItem.Text ' set the one and only tax item to the nontax item
                    If UseTaxItem <> "" Then
                        Try  ' Try to get the Tax item from the item's tax ref
                            ' This is a late-bound assignment on the transaction object (Option
                            ' Strict Off). A failure is recorded in Ern and Erd instead of being
                            ' raised.
                            pAddObj.ItemSalesTaxRef.FullyQualifiedName = UseTaxItem
                        Catch ex As Exception
                            Ern = Err.Number : Erd = ex.Message
                        End Try
                    End If
                End If
            End If
        Catch ex As Exception
            ' After the error is reported, control falls through to veryearly with bAns still
            ' False.
            pOutReason = "Get Cust Tax Info and Set Trans Tax Item Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
            If MyTesting AndAlso ex.StackTrace IsNot Nothing Then pOutReason &= " " & ex.StackTrace.ToString
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        End Try

veryearly:
        ' The exit is logged only for a False result or when a reason was set.
        If bAns = False OrElse pOutReason <> "" Then
            fnDebug("Get Cust Tax Info and Set Trans Tax Item Exit " & bAns & " " & pOutReason, 5, False, True, True)
        End If
        Return bAns
    End Function

    Private Sub MarkAccordingToFunction()
    End Sub


    ''' <summary>
    ''' Picks a transaction-type label from the template radio buttons, defaulting to "Purchase
    ''' Order", and passes it to GetHdrData with the vendor. If that succeeds, a credit card credit
    ''' is added for a negative amount and a charge otherwise. The result is returned, and any error
    ''' is routed to the handler at the end.
    ''' </summary>
    Public Function AddTrnsHdrCreditCard(Optional ByRef pName As String = "", Optional ByRef pShipMethod As String = "", Optional ByRef pOutNxtName As String = "", Optional ByRef pAccntCC As String = "", Optional ByRef pOutReason As String = "") As Boolean
        Dim sBillEx As String
        Dim sTranDate As String
        Dim bRetSTB As Boolean
        Dim oAdditional As Object
        On Error GoTo AddTrnsHdrBill_GoTo

        qbCommonQBOV3.VendorName = pName
        pOutReason = ""
        fnDebug("Add Trns Hdr Credit Card Entered " & pName & " " & pShipMethod, 5, False, True, True)

        sTranDate = ""
        oAdditional = ""


        WhereAT = "APTH, Init "
        sBillEx = "Purchase Order"

        If FormInternal.optTempBill.Checked Then
            sBillEx = "BILL"
        ElseIf FormInternal.optTempCheck.Checked Then
            sBillEx = "CHECK"
        ElseIf FormInternal.optTempBillPaymentCheck.Checked Then
            sBillEx = "BILLPAYMENTCHECK"
        ElseIf FormInternal.optTempCreditCardChg.Checked Then
            sBillEx = "CREDITCARDCHARGE"

        End If

        ' Get Vendor info and set VendorListID, set VendorName if not already set
        If qbCommonQBOV3.VendorName = "" Then qbCommonQBOV3.VendorName = cboVendors(0).Text
        ' A False result skips the add entirely and returns False.
        bRetSTB = GetHdrData(qbCommonQBOV3.VendorName, pShipMethod, "Purchase", sBillEx, pOutNxtName, "", pOutReason)
        If bRetSTB = False Then
            If retB = 2 Then
            End If
            GoTo veryearly
        Else

            WhereAT = "APTH, opt Temps "
            sBillEx = qbCommonQBOV3.VendorName
            sTranDate = sTrnsDate
            If sTranDate = "" Then
                sTranDate = dtpTrnsDate.Value
            End If
            oAdditional = FormInternal.optTempPurchaseNeither.Checked
            ' The sign of the fixed amount picks the call: -25.00 adds a credit, while 0 or 25.00
            ' adds a charge.
            D = FixVal(TheAmt, False, True)
            ' The account column is read only when Accnt3 has not already been set.
            If Accnt3 = "" Then GetIfThereEither(Accnt3, cboColsAccntTransEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            If D < 0 Then
                bRetSTB = qbCommonQBOV3.aQBCom.CreditCardCreditAddSub(qbCommonQBOV3.VendorName, TheDate, "", "V", TheRefNo, Nothing, qbCommonQBOV3.Memo, qbCommonQBOV3.ClassName, "", Accnt3, "", "", "", True, "", Nothing, "", True, qbCommonQBOV3.CreditCardCreditAdd, False, Nothing, pOutReason)
                ' Both shared fields end up holding the same added object, so later code can read
                ' either one whichever type was created.
                qbCommonQBOV3.CreditCardChargeAdd = qbCommonQBOV3.CreditCardCreditAdd
            Else
                bRetSTB = qbCommonQBOV3.aQBCom.CreditCardChargeAddSub(qbCommonQBOV3.VendorName, TheDate, "", "Vendor", TheRefNo, Nothing, qbCommonQBOV3.Memo, qbCommonQBOV3.ClassName, "", Accnt3, "", "", "", True, "", Nothing, "", False, qbCommonQBOV3.CreditCardChargeAdd, False, Nothing, pOutReason)
                qbCommonQBOV3.CreditCardCreditAdd = qbCommonQBOV3.CreditCardChargeAdd
            End If

        End If

veryearly:
        fnDebug("Add Trns Hdr Credit Cardr Exit " & bRetSTB & ", Reason=" & pOutReason, 5, False, True, True)
        Return bRetSTB

AddTrnsHdrBill_GoTo:
        ' WhereAT in the message shows how far the routine got before failing.
        Ern = Err.Number : Erd = Err.Description : Msg = "Add Trns Hdr Credit Card Err=" & Ern & " " & Erd & " " & WhereAT
        ' In testing mode execution stops and Resume retries the failing statement.
        If MyTesting Then Stop : Resume
        Msg = Msg & vbNewLine & "row=" & InCntWorkingOn : pOutReason = Msg
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, True, False, True, False, Nothing)
        ' After the dialog, execution returns through veryearly with whatever bRetSTB held at the
        ' time.
        Resume veryearly
    End Function

    ''' <summary>
    ''' Locks the controls via SetCtls, selects every file in the input list and runs PreDoIt with
    ''' the monitoring stop setting applied. It then restores the user's stop setting and unlocks
    ''' the controls. It returns False only when PreDoIt fails.
    ''' </summary>
    Private Function DoFolderMonitor(Optional ByRef pOutReason As String = "") As Boolean
        Dim r As Short
        Dim DefaultStopRadBtn As RadioButton = Nothing
        Dim MonitoringValue As Object

        DoFolderMonitor = True
        fnDebug("Do FOlder Monitor Entered ", 5, False, True, True)

        MonitoringValue = False
        SetCtls(MonitoringValue)
        filInput.Refresh()
        DoingMonitorRun = True
        ' With an empty list nothing is processed, but the controls are still unlocked and True is
        ' returned.
        If filInput.Items.Count > 0 Then
            ' save default stop settings reset on completion
            If optStopOnAll.Checked = True Then
                DefaultStopRadBtn = optStopOnAll
            ElseIf optStopOnError.Checked = True Then
                DefaultStopRadBtn = optStopOnError
            ElseIf optStopOnWarning.Checked = True Then
                DefaultStopRadBtn = optStopOnWarning
            ElseIf optStopOnNone.Checked = True Then
                DefaultStopRadBtn = optStopOnNone
            End If
            ' set temp stop settings to monitor values
            If aTransImporterM.FormMain.optStopOnNoneMonitoring.Checked = True Then
                optStopOnNone.Checked = True
            ElseIf aTransImporterM.FormMain.optStopOnErrorMonitoring.Checked = True Then
                optStopOnError.Checked = True
            ElseIf aTransImporterM.FormMain.optStopOnWarningMonitoring.Checked = True Then
                optStopOnWarning.Checked = True
            ElseIf aTransImporterM.FormMain.optStopOnAlMonitoring.Checked = True Then
                optStopOnAll.Checked = True
            End If

            For r = 0 To filInput.Items.Count - 1
                filInput.SetSelected(CInt(r), True)
            Next
            If PreDoIt(pOutReason) = False Then
                lblMsg.Text = "Errors - monitoring stopped "
                lblMsg.Refresh()
                pOutReason = lblMsg.Text
                DoFolderMonitor = False
            End If
            filInput.Refresh()
        End If
        ' reset stop settings to default
        If DefaultStopRadBtn IsNot Nothing Then DefaultStopRadBtn.Checked = True

        DoingMonitorRun = False
        MonitoringValue = True
        SetCtls(MonitoringValue)
        If aTransImporterM.FormMain.chkFolderMonitoringActive.Checked = False Then
            lblMsg.Text = "Monitoring has been deactivated " & lblMsg.Text
            lblMsg.Refresh()
            fnDebug(lblMsg.Text, 5, False, True, True)
        End If
        If DoFolderMonitor = False OrElse pOutReason <> "" Then
            fnDebug("Do FOlder Monitor Exit " & DoFolderMonitor & " " & pOutReason, 5, False, True, True)
        End If
        Return DoFolderMonitor
    End Function
    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        Dim pOutReason As String
        Dim sName As String
        Dim i As Integer
        Dim j As Integer
        Dim MyCurrentThreadID As Integer

        pOutReason = ""
        ' The timer is switched off at the start of every tick, so a long run cannot re-enter. It
        ' starts again only where the code below re-enables it.
        Timer1.Enabled = False   'When Frames is called the second time seems the Timer is reactivated.
        pOutReason = "" : i = 0 : Dim strs As String
        Dim t As Threading.Thread = Threading.Thread.CurrentThread
        sName = t.Name : strs = t.ManagedThreadId.ToString : i = t.ManagedThreadId : B2 = t.IsAlive : B3 = t.IsBackground : MyCurrentThreadID = AppDomain.GetCurrentThreadId
        If MainComplete = False Then
            Logical_Form_Load(pOutReason)
        Else
            ' Val returns 0 for blank or non-numeric text as well, so any of these keeps the timer
            ' off, unless the instant watcher (FSW_Created) armed it for a new file.
            If Val(txtFolderMonitoringSecs.Text) = 0 AndAlso Not DoingFSWInstantMonitoring Then
                fnDebug("Folder Monitor = 0 but going through timer - disabling timer ", 5, False, True, True)
                Timer1.Enabled = False
            Else
                ' The countdown drops by one interval per tick. For example, a 30-second setting
                ' (30000) with a 10000 ms interval reaches 0 on the third tick, which then runs
                ' the monitor.
                TimerRunningLng = TimerRunningLng - Timer1.Interval
                If TimerRunningLng <= 0 Then
                    ' If the monitor run fails, the timer stays off, so monitoring stops until
                    ' something enables it again.
                    If DoFolderMonitor(pOutReason) = False Then GoTo veryearly
                    ' The countdown is reset to the setting in seconds, scaled to milliseconds.
                    TimerRunningLng = CInt(ValDecSymFun(FormMain.txtFolderMonitoringSecs.Text, "") * 1000)
                End If
                If FormMain.chkFolderMonitoringActive.Checked = True Then
                    sName = lblMsg.Text
                    ' An existing bracketed status tag is rewritten in place, keeping the text
                    ' before and after it, so repeated ticks don't keep appending new tags. For
                    ' example, "To Go=20 secs" becomes the new remaining time.
                    j = lblMsg.Text.IndexOf("[Folder Monitor")
                    If lblMsg.Text.Contains("[Folder Monitor") = True Then ' could have had an error
                        i = lblMsg.Text.IndexOf("]", j)
                        ' If there is no closing bracket after the tag, IndexOf gives -1 and the
                        ' label text is left unchanged.
                        If i > 1 Then
                            If i > j Then
                                sName = sName.Substring(0, j) & "[Folder Monitor Timer Running, To Go=" & Format(TimerRunningLng / 1000, "#,##0") & " secs]" & sName.Substring(i + 1)
                            End If
                        End If
                        lblMsg.Text = sName : lblMsg.Refresh()
                    Else
                        lblMsg.Text &= " [Folder Monitor Timer Running, To Go=" & Format(TimerRunningLng / 1000, "#,##0") & " secs]" : lblMsg.Refresh()
                    End If
                    If TimerRunningLng > 0 Then Timer1.Enabled = True
                End If
                ' This is a one-line If, so every statement after Else belongs to the Else branch.
                ' When files are waiting, the interval drops to 500 ms, the countdown is zeroed
                ' and the timer is enabled, so the next tick runs the monitor at once. With no
                ' files the interval becomes 10000 ms, and the timer runs only if it was enabled
                ' above.
                If filInput.Items.Count = 0 Then Timer1.Interval = 10000 Else Timer1.Interval = 500 : TimerRunningLng = 0 : Timer1.Enabled = True 'buttonpressing timer speed up
            End If
        End If

veryearly:
    End Sub
    Private Sub Timer1_TickOld(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    End Sub

    Public Function GetBillTxnID(ByRef pFndNm As String, ByRef pFndRefNo As String, ByRef pOutTxnAR() As String, Optional ByRef pFndAmt As String = "", Optional ByRef pOutReason As String = "") As Boolean
1:      On Error GoTo GetBillID_GoTo
        Exit Function

GetBillID_GoTo:
        Ern = Err.Number : Erd = Err.Description : Msg = "Get Bill TxnID Err=" & Ern & " " & Erd
        If MyTesting Then Stop : Resume
        Msg = "Unable to process Bill Cache " & vbNewLine & Msg
        pOutReason = Msg
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        aQBRelated.BillCachePtr = 0
        Resume 1
    End Function
End Class
