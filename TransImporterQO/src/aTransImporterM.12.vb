' Works with QuickBooks data through the Intuit IPP and QBOAPIV3DT libraries to decide which
' received payments qualify for automatic deposit linking, and to load items into a combo box.
' IsPay2DepEligible reads the deposit options on frmMain and picks a bank. AddToPay2Dep calls it
' and, on success, appends the payment to four module-level parallel arrays that share
' Payment2DepTxnNdx as their next free slot. GetItemsAndPopulateCBO refreshes ItemCollection
' through the API wrapper when needed, then fills the combo from the ItemX arrays. Each function
' uses an On Error handler that reports through DoErrorsNoReturn or DoErrorsNoReturnCancel and
' logs through fnDebug.
Imports System.Text    'for stringbuilder
Imports System.Collections.Generic 'for List
Imports QBOAPIV3DT.QBAPIV3Cl
Imports DevDefined.OAuth
Imports Intuit.Ipp.DataService

Imports Intuit.Ipp.Data

Imports Intuit.Ipp.Core
Imports Newtonsoft.Json

Partial Module aTransImporterM

    ' set to true to stop processing in the bottom half of import transactions dialog

#Region "Deposit Feature"
    ''' <summary>
    ''' Goes straight to CleanUp, which closes the error log and writes an exit debug line; nothing
    ''' sets the result, so it returns False.
    ''' </summary>
    Public Function ReceivePaymentsLinkToDeposits(Optional ByRef pOutReason As String = "") As Boolean
        ''''''''''''''''''''''''''''
        ' Purpose: Process all existing Receive Payments Link To Deposits
        ' Input: 
        '  pOutReason - reason
        ' Output:
        '  true successful
        '  pOutReason - reason
        '''''''''''''''''''''''''''
        On Error GoTo vbErrHandler
        '
CleanUp:
        '
        CloseErrLog()
        fnDebug("Receive Payments Link To Deposits  Exit " & ReceivePaymentsLinkToDeposits & " " & pOutReason, 5, False, True, True)
        Exit Function
vbErrHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Receive Payments Link To Deposits Err=" & Ern & " " & Erd
        ' In testing mode, Stop breaks into the debugger and Resume retries the failing statement;
        ' otherwise the error is reported and control goes to CleanUp so the log is still closed.
        If MyTesting = True Then Stop : Resume
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        Resume CleanUp
    End Function

    ''' <summary>
    ''' Returns True when the payment method passes the include or exclude filters on frmMain, and
    ''' sets pBank from the semicolon-separated bank list; rejections return False with a short
    ''' pOutReason. Matching uses Like, so list entries can carry wildcards, e.g. "VISA*" matches
    ''' "VISA GOLD".
    ''' </summary>
    Public Function IsPay2DepEligible(pPaymentMethod As String, ByRef pBank As String, Optional ByRef pOutReason As String = "") As Boolean
        ''''''''''''''''''''''''''''''''''''''''''
        ' Determine if the entry is eligible for Payout deposit
        ' Input:
        '  pPaymentMethod - the Payment method for lookup
        ' Output:
        '  true if eligible
        '  pOutReason - reason
        '  pBank - Bank that goes with Pay Method
        ' Dependencies:
        '''''''''''''''''''''''''''''''''''''
        Dim i As Integer
        Dim TempStrU, TempStr, OnePaymentMeth, pmType As String
        ' ElmNum records which list entry matched; it stays -3 when nothing matched, which later
        ' selects the first bank.
        Dim ElmNum As Short = -3
        '
        On Error GoTo vbErrHandler
        '
        TempStrU = UCase(Trim(pPaymentMethod))
        With frmMain
            '
            If thisPV < 7 Then
                pOutReason = "Not supported in edition " & thisPV
                GoTo CleanUp
            End If
            '
            '
            If .optDepositAutoOff.Checked = True Then
                pOutReason = "Not Active"
                GoTo CleanUp
            End If
            fnDebug("Is Pay 2 Dep Eligible Check " & pPaymentMethod & " InclPM=" & .cboDepositAutoPaymentPM.Text & " InclPMType=" & .cboDepositAutoPaymentPMType.Text & " include=" & .optDepositAutoInclude.Checked, 5, False, True, True)
            '
            If .optDepositAutoInclude.Checked = True Then
                '
                If .cboDepositAutoPaymentPM.Text <> "" Then
                    If TempStrU = "" Then
                        pOutReason = "No PM"
                        GoTo CleanUp
                    End If

                    ' Include by method: the whole list is uppercased, each comma-separated entry
                    ' goes through B4DLM, and the first entry the method matches gives ElmNum. An
                    ' empty method is rejected with "No PM".
                    sAR = Split(UCase(.cboDepositAutoPaymentPM.Text), ",")
                    sarCnt = UBound(sAR)
                    For i = 0 To sarCnt
                        TempStr = UCase(B4DLM(sAR(i), "", "", Nothing))
                        If TempStrU Like TempStr Then
                            ElmNum = i
                            GoTo MatchFound
                        End If
                    Next
                    pOutReason = "No Match"
                    GoTo CleanUp
                ' Include by type: the method is found in PaymentMethodCollection, with the
                ' collection's name as the Like pattern. Its Type must then equal one list entry,
                ' ignoring case. An empty method returns False with no reason set.
                ElseIf .cboDepositAutoPaymentPMType.Text <> "" Then
                    If TempStrU = "" Then
                        GoTo CleanUp
                    End If
                    sAR = Split(.cboDepositAutoPaymentPMType.Text, ",")
                    sarCnt = UBound(sAR)
                    TempStr = ""
                    For Each PaymentMethodRet In PaymentMethodCollection
                        OnePaymentMeth = PaymentMethodRet.Name
                        If TempStrU Like UCase(OnePaymentMeth) Then
                            TempStr = PaymentMethodRet.Type
                            Exit For
                        End If
                    Next
                    ' An unknown method, or one whose type is blank, is rejected in include mode.
                    If TempStr = "" Then
                        pOutReason = "No Match Type Blank "
                        GoTo CleanUp
                    End If
                    pmType = UCase(TempStr)
                    For i = 0 To sarCnt
                        If pmType = UCase(sAR(i)) Then
                            ElmNum = i
                            GoTo MatchFound
                        End If
                    Next
                    pOutReason = "No Match on type "
                    GoTo CleanUp
                Else
                    '
                    'No Criteria Specified, always elig
                    GoTo MatchFound
                End If
            Else
                '
                ' Exclude
                '
                If .cboDepositAutoPaymentPM.Text <> "" Then
                    ' Exclude by method: an empty method is eligible, and a method matching any
                    ' entry is rejected with "No Excl". If nothing matches, control falls past End
                    ' If into MatchFound with ElmNum still -3.
                    If TempStrU = "" Then
                        GoTo MatchFound
                    End If
                    ' Here B4DLM is applied to the whole list before splitting, and again to each
                    ' entry.
                    TempStr = B4DLM(.cboDepositAutoPaymentPM.Text, "", "", Nothing)
                    sAR = Split(TempStr, ",")
                    sarCnt = UBound(sAR)
                    For i = 0 To sarCnt
                        TempStr = UCase(B4DLM(sAR(i), "", "", Nothing))
                        If TempStrU Like TempStr Then
                            ElmNum = i
                            pOutReason = "No Excl " & TempStrU
                            GoTo CleanUp
                        End If
                    Next
                ' Exclude by type: unlike include mode, types are compared with Like, so entries
                ' may be patterns. An empty or unknown method is eligible.
                ElseIf .cboDepositAutoPaymentPMType.Text <> "" Then
                    If TempStrU = "" Then
                        GoTo MatchFound
                    End If
                    sAR = Split(.cboDepositAutoPaymentPMType.Text, ",")
                    sarCnt = UBound(sAR)
                    TempStr = ""
                    For Each PaymentMethodRet In PaymentMethodCollection
                        OnePaymentMeth = PaymentMethodRet.Name
                        If TempStrU Like UCase(OnePaymentMeth) Then
                            TempStr = PaymentMethodRet.Type
                            Exit For
                        End If
                    Next
                    If TempStr = "" Then
                        GoTo MatchFound
                    End If
                    pmType = UCase(TempStr)
                    For i = 0 To sarCnt
                        If pmType Like UCase(sAR(i)) Then
                            ElmNum = i
                            pOutReason = "No Excl " & pmType
                            GoTo CleanUp
                        End If
                    Next ' I
                Else
                    ' With neither list set in exclude mode, the result is True but pBank is left
                    ' unchanged.
                    GoTo FinishCheck
                End If
            End If
MatchFound:
            '
            ' resolve bank 
            TempStr = B4DLM(.cboDepositAutoAccnt.Text, "", "", Nothing)
            ' The entry at the matched index is used when it exists, else the first. E.g. methods
            ' "CASH,CHECK,VISA" with banks "Checking;Savings": CHECK gives ElmNum 1 and "Savings";
            ' VISA gives 2, beyond sar2Cnt 1, so "Checking".
            sAR2 = Split(TempStr, ";")
            sar2Cnt = UBound(sAR2)
            i = 0
            If ElmNum > 0 Then
                If ElmNum <= sar2Cnt Then
                    i = ElmNum
                End If
            End If
            pBank = B4DLM(sAR2(i), "", "", Nothing)
FinishCheck:
            '
        End With
        IsPay2DepEligible = True
CleanUp:
        '
        fnDebug("Receive Payments Link To Deposits  Exit " & IsPay2DepEligible & " " & pOutReason & " bank=" & pBank, 5, False, True, True)
        Exit Function
' If the report returns, no Resume follows, so the function ends with its current result and skips
' the exit log.
vbErrHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Receive Payments Link To Deposits Err=" & Ern & " " & Erd
        If MyTesting = True Then Stop : Resume
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
    End Function
    ''' <summary>
    ''' Stores bank, method, transaction Id and customer name at index Payment2DepTxnNdx of four
    ''' parallel arrays, then advances that index; ineligible payments are left out and return
    ''' False.
    ''' </summary>
    Public Function AddToPay2Dep(pReceivePaymentRet As Payment, Optional ByRef pOutReason As String = "") As Boolean

        '''''''''''''''''''''''''''''''''''''''''''''
        ' Add current Receive Payment Txn to the arrays and bank for deposit link
        ' Input:
        '  pReceivePaymentRet - current pReceivePaymentRet
        ' Output:
        '  true if successful
        '  pOutReason - resulting reason
        '  Payment2DepTxnIDAR
        '  Payment2DepPMAR
        '  Payment2DepEntityAR
        '  Payment2DepBankAR
        '  Payment2DepTxnNdx
        ' Dependencies:
        '''''''''''''''''''''''''''
        On Error GoTo vbErrHandler
        '

        Dim Bank As String

        ' PaymentMethod is module-level state; when it is empty, GetFldIfThere is called with it
        ' before the eligibility check.
        If PaymentMethod = "" Then

            GetFldIfThere(PaymentMethod, 69, False, 0, -99, "")


        End If

        If IsPay2DepEligible(PaymentMethod, Bank, pOutReason) = False Then '
            GoTo CleanUp
        End If
        '
        If Payment2DepTxnNdx > UBound(Payment2DepTxnIDAR) Then
            ReDim Preserve Payment2DepTxnIDAR(Payment2DepTxnNdx + 30)
            ReDim Preserve Payment2DepPMAR(Payment2DepTxnNdx + 30)
            ReDim Preserve Payment2DepEntityAR(Payment2DepTxnNdx + 30)
            ReDim Preserve Payment2DepBankAR(Payment2DepTxnNdx + 30)
        End If
        '
        Payment2DepBankAR(Payment2DepTxnNdx) = Bank
        Payment2DepPMAR(Payment2DepTxnNdx) = PaymentMethod
        Payment2DepTxnIDAR(Payment2DepTxnNdx) = pReceivePaymentRet.Id
        Payment2DepEntityAR(Payment2DepTxnNdx) = pReceivePaymentRet.CustomerRef.name
        Payment2DepTxnNdx += 1
        AddToPay2Dep = True
CleanUp:
        '
        fnDebug("Receive Payments Link To Deposits  Exit " & AddToPay2Dep & " " & pOutReason, 5, False, True, True)
        Exit Function
vbErrHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Receive Payments Link To Deposits Err=" & Ern & " " & Erd
        If MyTesting = True Then Stop : Resume
        ' The error text becomes the reason, so callers see it even though the function then ends
        ' without the exit log.
        pOutReason = Msg
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
    End Function

#End Region

    ''' <summary>
    ''' Loads QuickBooks items into ItemCollection when needed and fills pCBO with the names of
    ''' selected item types.
    ''' </summary>
    Public Function GetItemsAndPopulateCBO(pCBO As Object, Optional pDoQuery As Boolean = True, Optional pForm As Object = Nothing, Optional ByRef pOutReason As String = "") As Boolean
        ''''''''''''''''''''''''''''''''''''''''''
        ' Purpose: Get the items from QuickBooks and fill the combo box
        ' Input:
        '  pCBO - combo box to fill, Nothing to only get the items
        '  pDoQuery - true to query QuickBooks even when items are loaded
        '  pForm - form that shows the message, Nothing for frmMain
        ' Output:
        '  true if successful
        '  pOutReason - reason
        '''''''''''''''''''''''''''''''''''''''''
        Dim i As Integer
        Dim TempStr, CountStr As String
        Dim TheForm As Object
        '
        On Error GoTo vbErrHandler
        retB = 0
        pOutReason = ""
        '
        If bStop = True Then
            bStop = False
            retB = 2
            GoTo CleanUp
        End If
        fnDebug("Get Items Populate CBO Entry ", 5, False, True, True)
        ' Status text goes to pForm when given, otherwise to frmMain; TheForm is late-bound, so
        ' pForm needs a lblMsg label.
        TheForm = frmMain
        If pForm IsNot Nothing Then
            TheForm = pForm
        End If
        TheForm.lblMsg.Text = "Gettings items from QuickBooks"
        TheForm.lblMsg.Refresh()
        ThisItemNdx = -8383
        ' The query runs when items were never loaded or the caller forces it. A False result from
        ' ItemQuerySub ends the function with its pOutReason.
        If ItemCollection Is Nothing OrElse ItemCollection.Count = 0 OrElse pDoQuery Then
            CheckItemXBounds(True, 50, 100, -33, False, False, "")
            If qbCommonQBOV3.aQBCom.ItemQuerySub("", QBOAPIV3DT.QBCommonCL.ENActiveStatus.ActiveOnly, "", "", "", "", -9, "", Nothing, "", False, True, 100, "",
                                                 Nothing, Nothing, -3, False, "", "", ItemCollection, True, "", "",
                                                 QBOAPIV3DT.QBCommonCL.ENMatchCriterion.NotSet, True, -5, "", "", Nothing, Nothing, Nothing, -33, Nothing,
                                                 Nothing, False, 0, True, False, "", False, True, False, Nothing, False, pOutReason) = False Then
                GoTo CleanUp
            End If
        End If
        ' frmMain.GetItems runs on every path that gets this far, even when pCBO is Nothing and no
        ' query ran.
        frmMain.GetItems("")
        If pCBO IsNot Nothing Then
            pCBO.Items.Clear()
            ' A blank first entry lets the user choose no item.
            pCBO.Items.Add("")
        End If
        If pCBO IsNot Nothing Then
            ' ItemXFNAR and ItemXTypeStrAR are read as parallel arrays with the same index. Only
            ' non-blank names of the six listed types are added, so other item types never appear.
            For i = 0 To UBound(ItemXFNAR)
                TempStr = ItemXTypeStrAR(i)
                If ItemXFNAR(i) <> "" Then
                    If TempStr = "ItemInventory" OrElse TempStr = "ItemNonInventory" OrElse TempStr = "ItemService" OrElse TempStr = "ItemOtherChg" OrElse TempStr = "ItemGroup" OrElse TempStr = "ItemInventoryAssemblyAddSub" Then
                        pCBO.Items.Add(ItemXFNAR(i))
                    End If
                End If
            Next
        End If
        GetItemsAndPopulateCBO = True
        ' Only the success path sets the completion message on the label.
        TheForm.lblMsg.Text = "Gettings items from QuickBooks complete count=" & Format(ItemCollection.Count, "#,###,##0")
CleanUp:
        '
        If ItemCollection IsNot Nothing Then
            ' CleanUp is also reached after a stopped or failed query, so a Nothing collection is
            ' reported as "none".
            CountStr = Format(ItemCollection.Count, "#,###,##0")
        Else
            CountStr = "none "
        End If
        fnDebug("Get Items and Polulate CBO exit " & GetItemsAndPopulateCBO & " " & pOutReason & " count=" & CountStr, 5, False, True, True)
        Exit Function
vbErrHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Get Items and Populate CBO Err=" & Ern & " hex(" & Hex(Ern) & ") " & Erd
        If MyTesting = True Then Stop : Return False : Resume
        ' Errors 1030 and -2147220725 are only logged, with no dialog, and the function then ends
        ' with its current result and no exit log. Other errors show a Yes/No/Cancel dialog and
        ' resume at CleanUp.
        If Ern = 1030 Or Ern = -2147220725 Then
            fnDebug(Msg, 5, False, True, True)
        Else
            DoErrorsNoReturnCancel(Msg, "ERROR" & vbTab & InCntWorkingOn & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, Nothing)
            Resume CleanUp
        End If
    End Function

    '
End Module
