' Turns the sheet row in CommonM.Flds into one or more QuickBooks sales lines, then compares it
' with the next row in CommonM.nxtFlds to decide whether the pending transaction is complete and
' must be sent. Line values are read under the form's column and option settings into shared
' fields on qbCommonQBOV3 and aTransImporterM, and AddTheSalesLine or LineAdd appends them to the
' transaction. At a break, DoSalesTransEnd, DoSpecials, AddTaxLines and qbDoRequest finish and
' post it, then per-transaction totals are reset. Both rows must be loaded before the call;
' CommonM.retB carries dialog answers: 2 cancels, 6 is Yes, 7 is No.
Imports Intuit.Ipp.Data
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles one sheet row (CommonM.Flds) as one or more sales lines, then checks it against the
    ''' next row (nxtFlds) to decide whether to post the pending transaction. Returns True on normal
    ''' completion, including after a caught exception. Returns False on any GoTo L5 path, except
    ''' the early True exit when no header object exists.
    ''' pOutReason is cleared on entry and holds the last message.
    ''' </summary>
    Private Function DoSalesTrans(Optional ByRef pOutReason As String = "") As Boolean
        Dim i As Integer
        Dim cnt As Integer
        ' Zero-based index of the last horizontal item group read from this row; the group loop
        ' runs ThisChk from 0 up to this value.
        Dim myHorizontalMax As Short
        Dim sChgTaxID As String
        Dim sChgTaxType As String
        Dim sChgTaxRate As String
        Dim sChgTaxApplyF As String
        ' Starts False for each call and is set from the Pro option checks further down. When
        ' True, a row that already has a customer name keeps it instead of going through
        ' MakeCustNm, and a blank name does not raise the blank-customer error.
        Dim NoActionSkips As Boolean

        'items
        Dim InvItemObj As Object
        ' These three receive the results of the second ItemQuerySub call, made when the item is
        ' not yet in the cached item arrays, and are passed on to AddItemToARandCollection so the
        ' item joins that cache.
        Dim InvItemBareObj As Object
        Dim InvItemTmp As Intuit.Ipp.Data.Item
        Dim ItemType As ItemTypeEnum

        ' Set when the break test finds that the next row starts a different transaction, or when
        ' the company changes; it is one of the conditions that make this call post the pending
        ' transaction.
        Dim DoNewTransType As Boolean
        ' Receives each journal entry returned by the follow-up journal posts, so that DoWriteLog
        ' can record it.
        Dim JournalEntryRetTmp As JournalEntry
        Dim R As Integer
        Dim iHdrCol As Integer
        Dim Ord As String = ""
        Dim sx As String = ""
        Dim sQtyOut As String = ""
        Dim X As String = ""
        Dim ItemTmp As String = ""
        ' Local sign multiplier, -1 when the first general option is checked. It is passed only to
        ' DoSalesTransEnd; line quantities, prices and amounts are signed with
        ' aTransImporterM.SignChange instead.
        Dim SignChange As Integer = 1

        ' Cleared first so that a dialog answer left by the previous row cannot steer any of the
        ' retB tests below.
        CommonM.retB = 0
        pOutReason = ""

        Dim myHorizontal As Boolean
        Dim XX As Boolean
        ' ThisL is the number of columns in one horizontal item group, ThisChk the zero-based
        ' group number, and ThisCnt = ThisChk * ThisL is the column offset added to each
        ' configured column when reading that group.
        Dim ThisL As Short
        Dim ThisChk As Short
        Dim ThisCnt As Short
        Dim L11 As Short
        Dim L12 As Short
        Dim AcctNo As String
        Dim RefNo As String
        Dim NxtTrnsFld As String
        Dim bRequestOK As Boolean
        Dim L As Integer
        Dim idx As Integer
        ' Passed to GetDesc; True when the item's stored QuickBooks description has been placed in
        ' Desc ahead of the sheet description.
        Dim bDescLine2 As Boolean
        Dim myAddAllTaxLines As Boolean
        Dim OrderTmp As String
        ' DoingTrnsSave holds the current transaction type while queued journal entries are posted
        ' under "GENERAL JOURNAL", so it can be restored after each one.
        Dim iJECnt As Integer
        Dim DoingTrnsSave As String

        Try
            CommonM.fnDebug("Do Sales Trans Entered ", 5, False, True, True)
            ' V and V2 are passed by reference to FixAccnt in the account lookups below; clearing
            ' them here and before each lookup keeps values from an earlier row or account out of
            ' the next lookup.
            CommonM.V = Nothing
            CommonM.V2 = Nothing
            CommonM.V3 = Nothing
            If lstOptSettings.GetItemChecked(0) Then SignChange = -1

            ' Horizontal description mode needs all three settings at once. Example: the
            ' item-description check is on, the field count is "4" and a description item is
            ' chosen, so after the group loop one extra line with that item carries the
            ' description, and each group's own line is added with a blank Desc.
            myHorizontal = chkItemDescUseItem.Checked AndAlso Val(txtHorizontalFldCnt.Text) > 0 AndAlso cboItemHorizonalDesc.Text <> ""

            ' Resets the cached item position for this row, so the description block searches the
            ' cached item arrays again instead of reusing the previous row's match.
            QBOAPIV3DT.QBAPIV3Cl.ThisItemNdx = -999

            ' Each row is kept tab-joined in saveAR. When saveNdx reaches the upper bound the
            ' array grows by ten slots: with UBound 9 and saveNdx 9 it is resized to hold indexes
            ' up to 19 before the store.
            CommonM.Saves = Join(CommonM.Flds, vbTab)
            If CommonM.saveNdx >= UBound(CommonM.saveAR) Then
                ReDim Preserve CommonM.saveAR(CommonM.saveNdx + 10)
            End If
            CommonM.saveAR(CommonM.saveNdx) = CommonM.Saves
            CommonM.saveNdx = CommonM.saveNdx + 1

            ' Retries the list lookups for this row. Each pass reloads the three accounts, falling
            ' back to the default combos for accounts one and two, because DoListLookups may
            ' depend on them and a Yes answer lets the user add the missing entries before the
            ' next try.
            Do
                CommonM.retB = 0
                CommonM.GetIfThereEither(aTransImporterM.TheAccntTrans, cboColsAccntTransEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                CommonM.GetIfThereEither(aTransImporterM.TheAccnt, cboColsAccnt1En, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                CommonM.GetIfThereEither(aTransImporterM.TheAccnt2, cboColsAccnt2En, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                If aTransImporterM.TheAccnt = "" Then aTransImporterM.TheAccnt = CommonM.B4DLM(cboAccnt1Default.Text, "", "", Nothing)
                If aTransImporterM.TheAccnt2 = "" Then aTransImporterM.TheAccnt2 = CommonM.B4DLM(cboAccnt2Default.Text, "", "", Nothing)
                aTransImporterM.TheAccnt3 = CommonM.B4DLM(cboAccnt3Default.Text, "", "", Nothing)

                ' Success jumps past the flags below, so a row whose lookups pass is processed
                ' normally.
                If qbCommonQBOV3.DoListLookups(CommonM.Flds, "S", pOutReason) = True Then GoTo L0
                If CommonM.retB = 2 Then GoTo L5
                cnt = cnt + 1
                pOutReason = "Could not add sales line do to missing list entities in QuickBooks Name=" & aTransImporterM.TheName & " Row#=" & CommonM.InCntWorkingOn & " " & pOutReason
                ErrorHandling.DoErrorsNoReturnStdCancel(pOutReason, "ERROR", "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, 7, False, False, True, 1, False, Nothing)
            Loop While CommonM.retB = 6 AndAlso cnt < 6
            ' A No answer, or a Yes after six failures, leaves the loop with retB other than 2;
            ' the row is then kept out of the order and specials by setting both skip flags, while
            ' the break test at L4 still runs.
            If CommonM.retB = 2 Then GoTo L5
            CommonM.SkipSPLs = True
            CommonM.bSkipOrder = True
L0:

            ' Cleared so that a customer name from the previous row is never reused when this
            ' row's name cannot be read.
            qbCommonQBOV3.CustomerNm = ""

            ' All line work is bypassed when the order is being skipped; control then falls
            ' through to L4, where the break test still decides whether to post or discard the
            ' pending transaction.
            If CommonM.bSkipOrder = False Then

                CommonHeadingsM.GetFldIfThere(Ord, CommonHeadingsM.pgmFTrnsType, True, 0, -99, "")

                'set stuff for dynamics
                If Not SetDynamicStuff(True, True, aTransImporterM.DoingDynaTrns, pOutReason) Then
                    ' A Yes answer from SetDynamicStuff skips the row's lines but still runs the
                    ' break test; a cancel or any other failure ends the call through L5.
                    If CommonM.retB = 6 Then GoTo L4
                    If CommonM.retB = 2 Then
                        pOutReason = "Set Dyna Cancel"
                        GoTo L5
                    End If
                    CommonM.WhereAT = "ST, Failure after Set Dyna Stuff "
                    pOutReason = CommonM.WhereAT
                    GoTo L5
                End If

                ' A No answer (7) left by SetDynamicStuff means this row contributes no lines, so
                ' processing resumes at L4.
                If CommonM.retB <> 7 Then

                    If aTransImporterM.DoingDynaTrns Then
                        i = i
                    End If

                    XX = lstOptSettingsPremier.GetItemChecked(0)

                    CommonM.WhereAT = "DSS, Get customer Data 2 " & CommonM.InCntWorkingOn

                    ' Reads the customer for this row and for the next one, using the customer
                    ' column combo selected by the sorted check state. On failure without a
                    ' cancel, the row's order is skipped but the rest of the setup still runs.
                    If GetDataFromFile(qbCommonQBOV3.CustomerNm, NxtCustomer, cboCustomer(chkCustomerSorted.CheckState), NxtCustomerAcctNO, XX, "") = False Then
                        If CommonM.retB = 2 Then GoTo L5
                        CommonM.bSkipOrder = True
                    End If
                    aTransImporterM.TheName = qbCommonQBOV3.CustomerNm
                    ' The next row's reference number and job are read now because the break test
                    ' compares them with this row's values.
                    CommonM.GetIfThereEither(NxtRefNo, cboColsRefNoEn, False, Nothing, CommonM.nxtFlds, False, False, "", 0, True, -4, "", "")
                    ' Both names are adjusted the same way, so the break comparison between this
                    ' row and the next is made on equal terms.
                    NxtCustomer = CustNmAdjust(NxtCustomer)
                    qbCommonQBOV3.CustomerNm = CustNmAdjust(qbCommonQBOV3.CustomerNm)
                    CommonM.GetIfThereEither(qbCommonQBOV3.CustomerJob, cboColsJobEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                    CommonM.GetIfThereEither(NxtCustomerJob, cboColsJobEn, False, Nothing, CommonM.nxtFlds, False, False, "", 0, True, -4, "", "")

                    ' Joins all fields with no separator and trims the result; a row whose cells
                    ' are all blank or spaces therefore adds no lines and goes straight to L4.
                    Ord = Trim(Join(CommonM.Flds, ""))
                    If Ord <> "" Then

                        CommonM.L2 = 0
                        ' bHdrDoneButNeedsCust is set when a header was created for a row with a
                        ' blank customer; the first later row with a name fills in the header's
                        ' customer reference and clears the flag.
                        If qbCommonQBOV3.CustomerNm <> "" AndAlso bHdrDoneButNeedsCust = True Then
                            bHdrDoneButNeedsCust = False
                            If Not qbCommonQBOV3.TrnsAdd Is Nothing Then
                                QBOAPIV3DT.QBAPIV3Cl.QBSetVal(qbCommonQBOV3.TrnsAdd.CustomerRef.FullyQualifiedName, qbCommonQBOV3.CustomerNm, False, False, False, True, False, -4, "")
                            End If
                        End If

                        CommonM.bSkipLine = False
                        CommonM.WhereAT = "DSS, Get customer Data 32232 " & CommonM.InCntWorkingOn & " DST "
                        QBOAPIV3DT.QBAPIV3Cl.CheckCustomerBounds(False, 500, 100, -33, False, False, "")

                        txtHorizontalFldCnt.Text = Trim(txtHorizontalFldCnt.Text)

                        ' Val of the trimmed field count; a blank or non-numeric entry gives 0,
                        ' which is raised to 1 before the group loop.
                        ThisL = Val(txtHorizontalFldCnt.Text)

                        ' Converts the one-based maximum to the loop's zero-based bound: "3" gives
                        ' 2, so groups 0, 1 and 2 are read.
                        If txtHorizontalMax.Text <> "" Then
                            If IsNumeric(txtHorizontalMax.Text) Then myHorizontalMax = Val(txtHorizontalMax.Text) - 1
                        End If

                        ' A blank, non-numeric or 0 max means no limit (9999). A negative max
                        ' becomes 0, so only group 0 runs.
                        If Val(txtHorizontalMax.Text) = 0 Then myHorizontalMax = 9999
                        If myHorizontalMax < 0 Then myHorizontalMax = 0

                        ' The row-level line class is read, optionally passed through the replace
                        ' table, then swapped for the full name of a matching class when
                        ' GetClassNdx finds one (index above -1); a class with no match is kept as
                        ' typed.
                        CommonM.GetIfThereEither(qbCommonQBOV3.ClassSalesLine, cboColsLineClassEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

                        If aTransImporterM.FormSettings.lstOptLookupRep.GetItemChecked(1) Then
                            qbCommonQBOV3.ClassSalesLine = aTransImporterM.MakeReplace(qbCommonQBOV3.ClassSalesLine, aTransImporterM.RepLineClassFndAR, aTransImporterM.RepLineClassAR, aTransImporterM.RepLCNdx, Nothing, "", False, Nothing, False, "", -4, False, "")
                        End If

                        CommonM.L3 = GetClassNdx(qbCommonQBOV3.ClassSalesLine)
                        If CommonM.L3 > -1 Then
                            qbCommonQBOV3.ClassSalesLine = QBOAPIV3DT.QBAPIV3Cl.ClassFNAR(CommonM.L3)
                        End If

                        ' Each ignore slot holds a semicolon-separated pattern list, which is
                        ' trimmed, uppercased and has "~" turned into a space, so "no~sale; void*"
                        ' becomes "NO SALE" and "VOID*". Only checked slots with a column compare
                        ' patterns against the row.
                        For L11 = 0 To aTransImporterM.FormSettings.chkColsIgnoreActive.Count - 1
                            aTransImporterM.Data2IgnoreAR = Split(aTransImporterM.FormSettings.txtFldIgnore(L11).Text, ";")
                            aTransImporterM.Data2IgnoreNdx = UBound(aTransImporterM.Data2IgnoreAR)
                            For i = 0 To aTransImporterM.Data2IgnoreNdx
                                aTransImporterM.Data2IgnoreAR(i) = UCase(Replace(Trim(aTransImporterM.Data2IgnoreAR(i)), "~", " "))
                            Next

                            If aTransImporterM.FormSettings.chkColsIgnoreActive(L11).Checked Then
                                sx = aTransImporterM.FormSettings.cboColIgnore(L11).Text
                                If sx <> "" Then
                                    R = ExcelStuffM.Col2IntCheckOut(sx, Nothing, "")
                                    X = UCase(CommonM.Flds(R))
                                    ' A blank value in a checked column stops checking all
                                    ' remaining slots, not just this one.
                                    If X = "" Then Exit For

                                    For L12 = 0 To aTransImporterM.Data2IgnoreNdx
                                        ItemTmp = aTransImporterM.Data2IgnoreAR(L12)
                                        ' VB Like matching on uppercased text, so "VOID*" matches
                                        ' "VOID-123". A match marks the line skipped and jumps to
                                        ' L4, which leaves the group loop, so no line from this
                                        ' row is added.
                                        If X Like ItemTmp Then
                                            If X <> "" Then
                                                CommonM.fnDebug("Do Sales Trans Setting Skip Line Cond=" & X & " like" & ItemTmp, 5, False, True, True)
                                                CommonM.bSkipLine = True
                                                GoTo L4
                                            End If
                                        End If
                                    Next
                                End If
                            End If
                        Next

                        If aTransImporterM.FormInternal.optTempVendorCredit.Checked = True Or aTransImporterM.FormInternal.optTempBillPaymentCheck.Checked = True Then
                        ElseIf aTransImporterM.FormInternal.optTempBill.Checked Then
                        ElseIf CommonM.ChksARs(5).Checked Then
                        End If

                        ' Blank customer with Pro option 2, or Pro option 3 alone, sets the flag;
                        ' otherwise a blank customer with option 4, or option 5 alone, sets it.
                        If Not NoActionSkips Then
                            NoActionSkips = (qbCommonQBOV3.CustomerNm = "" AndAlso lstOptSettingsPro.GetItemChecked(2)) OrElse lstOptSettingsPro.GetItemChecked(3)
                        End If

                        If NoActionSkips = False Then
                            NoActionSkips = lstOptSettingsPro.GetItemChecked(4) AndAlso qbCommonQBOV3.CustomerNm = ""
                            If NoActionSkips = False Then
                                NoActionSkips = lstOptSettingsPro.GetItemChecked(5)
                            End If
                        End If

                        ' With no horizontal field count, ThisL becomes 1, so ThisCnt equals
                        ' ThisChk.
                        If ThisL = 0 Then ThisL = 1

                        ' One pass per horizontal item group. A non-horizontal layout has a blank
                        ' field count and leaves the loop after group 0 at the bottom test.
                        For ThisChk = 0 To myHorizontalMax
                            aTransImporterM.ItemSplitNdx = 0
                            ' Checked at the start of each group so a stop request ends the call
                            ' with retB 2 and a False result.
                            If aTransImporterM.bStop Then
                                aTransImporterM.bStop = False
                                lblMsg.Text = "Stopped"
                                CommonM.retB = 2
                                GoTo L5
                            End If

                            ' Example: with 4 columns per group, group 2 reads every configured
                            ' column shifted 8 columns to the right.
                            ThisCnt = ThisChk * ThisL
                            idx = ThisCnt

                            qbCommonQBOV3.Item = ""
                            qbCommonQBOV3.Desc = ""
                            aTransImporterM.PartNo = ""
                            aTransImporterM.Accnt = ""
                            aTransImporterM.Accnt2 = ""
                            aTransImporterM.Accnt3 = ""
                            aTransImporterM.AccntDepositTo = ""
                            aTransImporterM.TheSKU = ""
                            qbCommonQBOV3.QtyStr = ""
                            qbCommonQBOV3.LineAmtStr = ""
                            ' Per-line fields are cleared first so values from the previous group
                            ' or row never leak into this line.
                            i = ExcelStuffM.Col2Int(cboCol(1).Text, Nothing, "", -9, "", 0, "") + ThisCnt

                            ' Stops reading groups once the shifted item column lies past the
                            ' sheet's last used column, so a row with fewer groups than the
                            ' maximum ends early.
                            If i > ExcelStuffM.UsedColsSht Then Exit For

                            CommonM.retB = 0
                            ' With an item column, GetInvItem resolves the item for this group. An
                            ' empty result with Cancel ends the call, Yes skips only this line,
                            ' and No skips the whole order.
                            If Len(cboCol(1).Text) > 0 Then
                                sx = cboCol(1 + ThisCnt).Text & ExcelStuffM.Row
                                qbCommonQBOV3.Item = GetInvItem("", ThisCnt, 0, "")
                                If qbCommonQBOV3.Item = "" Then
                                    If CommonM.retB = 2 Then GoTo L5
                                    If CommonM.retB = 6 Then CommonM.bSkipLine = True
                                    If CommonM.retB = 7 Then CommonM.bSkipOrder = True
                                End If
                                Ord = UCase(qbCommonQBOV3.Item)
                                i = i
                            Else
                                ' Without an item column, Premier options 1 and 2 still resolve
                                ' the item through GetInvItem with the same answer handling;
                                ' otherwise every line uses the fixed item from cboItem.
                                If lstOptSettingsPremier.GetItemChecked(1) Then
                                    qbCommonQBOV3.Item = GetInvItem("", ThisCnt, 0, "")
                                    If qbCommonQBOV3.Item = "" Then
                                        If CommonM.retB = 2 Then GoTo L5
                                        If CommonM.retB = 6 Then CommonM.bSkipLine = True
                                        If CommonM.retB = 7 Then CommonM.bSkipOrder = True
                                    End If
                                ElseIf lstOptSettingsPremier.GetItemChecked(2) Then
                                    qbCommonQBOV3.Item = GetInvItem("", ThisCnt, 0, "")
                                    If qbCommonQBOV3.Item = "" Then
                                        If CommonM.retB = 2 Then GoTo L5
                                        If CommonM.retB = 6 Then CommonM.bSkipLine = True
                                        If CommonM.retB = 7 Then CommonM.bSkipOrder = True
                                    End If
                                Else
                                    qbCommonQBOV3.Item = cboItem.Text
                                End If
                            End If

                            ' The item tax code is read from the group's offset only when item
                            ' names sit in the header or horizontal flag 10 is on. A blank value
                            ' leaves UseItemTaxCode and ItemTaxCode as they were, since this loop
                            ' does not clear them.
                            If chkItemNamesInHeader.Checked OrElse chkHorizontalItems(10).Checked = True Then
                                idx = ThisCnt
                            Else
                                idx = 0
                            End If
                            CommonHeadingsM.GetFldIfThere(sx, 65, False, idx, -99, "")
                            If sx <> "" Then
                                qbCommonQBOV3.UseItemTaxCode = sx
                                qbCommonQBOV3.ItemTaxCode = sx
                            End If

                            ' The quantity uses the group offset only with header item names and
                            ' horizontal flag 3; otherwise every group reads the quantity at the
                            ' base column.
                            If chkItemNamesInHeader.Checked AndAlso (chkHorizontalItems(3).Checked) Then
                                idx = ThisCnt
                            Else
                                idx = 0
                            End If

                            If cboCol(4).Text <> "" Then
                                CommonM.GetIfThereEither(qbCommonQBOV3.QtyStr, 4, False, Nothing, Nothing, False, False, "", idx, True, -4, "", sQtyOut)
                            End If

                            ' With Premier option 3, a non-numeric quantity is treated as blank.
                            ' Otherwise a non-blank non-numeric quantity raises an error; only
                            ' Cancel ends the call, and the text is kept as read.
                            If IsNumeric(qbCommonQBOV3.QtyStr) = False AndAlso lstOptSettingsPremier.GetItemChecked(3) Then
                                qbCommonQBOV3.QtyStr = ""
                            Else
                                If qbCommonQBOV3.QtyStr <> "" AndAlso (IsNumeric(qbCommonQBOV3.QtyStr) = False) Then
                                    pOutReason = "Quantity for sales transaction (" & qbCommonQBOV3.QtyStr & ") is not numeric row=" & ExcelStuffM.Row
                                    ErrorHandling.DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & CommonM.InCntWorkingOn & vbTab & aTransImporterM.TheName & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                                    If CommonM.retB = 2 Then
                                        CommonM.retB = 2
                                        GoTo L5
                                    End If
                                End If

                                If qbCommonQBOV3.QtyStr <> "" AndAlso CommonM.FormatQty <> "" Then
                                    qbCommonQBOV3.QtyStr = Format(Val(qbCommonQBOV3.QtyStr), CommonM.FormatQty)
                                End If
                            End If

                            If CommonM.MyTesting Then
                                If CommonM.FixVal(qbCommonQBOV3.QtyStr, False, True) <= 0 Then
                                    i = i
                                End If
                            End If

                            ' A non-zero quantity bypasses the zero-quantity skip tests below.
                            If qbCommonQBOV3.QtyStr <> "" Then If CommonM.FixVal(qbCommonQBOV3.QtyStr, False, True) <> 0 Then GoTo L1

                            ' For zero or blank quantities outside Receive Payment, option 4 skips
                            ' lines whose price and amount are both zero, and option 3 skips all
                            ' of them. Jumping to L4 leaves the group loop, so later groups on
                            ' this row are not read.
                            If aTransImporterM.FormInternal.optTempReceivePayment.Checked = False Then

                                If lstOptSettings.GetItemChecked(4) = True Then
                                    If CommonM.FixVal(qbCommonQBOV3.PriceStr, False, True) = 0 Then
                                        If CommonM.FixVal(qbCommonQBOV3.LineAmtStr, False, True) = 0 Then
                                            CommonM.retB = 0
                                            CommonM.fnDebug("Do Sales Trans - Skipping Qty / Amt 0 record=" & CommonM.InCntWorkingOn & ", Item=" & qbCommonQBOV3.Item & " row=" & CommonM.InCntWorkingOn, 5, False, True, True)
                                            GoTo L4
                                        End If
                                    End If
                                End If

                                If lstOptSettings.GetItemChecked(3) Then
                                    CommonM.retB = 0
                                    CommonM.fnDebug("Do Sales Trans - Skipping Qty 0 record=" & CommonM.InCntWorkingOn & ", Item=" & qbCommonQBOV3.Item & " row=" & CommonM.InCntWorkingOn, 5, False, True, True)
                                    GoTo L4
                                End If
                            End If
L1:
                            ' Option 30 skips lines with a blank quantity, except on Receive
                            ' Payment; this test runs before a blank quantity can be defaulted to
                            ' 1.
                            If lstOptSettings.GetItemChecked(30) = True AndAlso qbCommonQBOV3.QtyStr = "" Then
                                If aTransImporterM.FormInternal.optTempReceivePayment.Checked = False Then
                                    CommonM.fnDebug("Do Sales Trans - Skipping blank Qty " & CommonM.InCntWorkingOn & ", Item=" & qbCommonQBOV3.Item & " row=" & CommonM.InCntWorkingOn, 5, False, True, True)
                                    GoTo L4
                                End If
                            End If

                            ' Unless DontChangeBlankTo1 is set, a blank quantity becomes 1, so a
                            ' row with only a price still produces one unit.
                            If Not ChangeControl.DontChangeBlankTo1 Then
                                If qbCommonQBOV3.QtyStr = "" Then qbCommonQBOV3.QtyStr = "1"
                            End If

                            If CommonM.MyTesting = True Then
                                If Strings.Left(qbCommonQBOV3.QBCompanyName, 13) = "SAMPLE TRADER" Then
                                    idx = 0
                                End If
                            End If

                            ' The price is cleared each group and read with the group offset only
                            ' when item names are in the header and horizontal flag 1 is on.
                            qbCommonQBOV3.PriceStr = ""
                            If Len(cboCol(2).Text) > 0 Then
                                Ord = cboCol(2).Text & ExcelStuffM.Row
                                If chkItemNamesInHeader.Checked AndAlso (chkHorizontalItems(1).Checked = True) Then
                                    idx = ThisCnt
                                Else
                                    idx = 0
                                End If

                                CommonM.GetIfThereEither(qbCommonQBOV3.PriceStr, 2, False, Nothing, Nothing, False, False, "", idx, True, -4, "", "")

                                If qbCommonQBOV3.PriceStr <> "" Then
                                    ' FixAmt reports validity through CommonM.B3. An invalid price
                                    ' jumps to L3, which skips adding this line but keeps the loop
                                    ' going; Cancel ends the call. Valid prices are reformatted
                                    ' with FormatPrice.
                                    sx = CommonM.FixAmt(qbCommonQBOV3.PriceStr, CommonM.B3, True)
                                    If IsNumeric(sx) = False OrElse CommonM.B3 = False Then
                                        CommonM.Msg = "Price on row=" & CommonM.InCntWorkingOn & " is invalid" & vbNewLine & qbCommonQBOV3.PriceStr & vbNewLine
                                        ErrorHandling.DoErrorsNoReturnCancelStop(CommonM.Msg, "ERROR" & vbTab & CommonM.InCntWorkingOn & vbTab & aTransImporterM.TheName & CommonM.Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, 7, False, False, True, False, Nothing)
                                        If CommonM.retB = 2 Then
                                            lblMsg.Text = "Operation Canceled (DST02889B)"
                                            GoTo L5
                                        Else
                                            GoTo L3
                                        End If
                                    End If
                                    CommonM.D = Val(sx)
                                    qbCommonQBOV3.PriceStr = Format(CommonM.D, CommonM.FormatPrice)
                                End If
                            End If

                            qbCommonQBOV3.LineAmtStr = ""
                            ' Net effect: the amount uses the group offset whenever horizontal
                            ' flag 2 is checked, and the base column otherwise, whatever the
                            ' header setting.
                            idx = ThisCnt
                            If chkItemNamesInHeader.Checked AndAlso (chkHorizontalItems(2).Checked = True) Then
                                idx = ThisCnt
                            ElseIf chkHorizontalItems(2).Checked = False Then
                                idx = 0
                            End If

                            ' With separate amount groups on product level 7 or higher, the amount
                            ' comes straight from the shifted column in Flds rather than through
                            ' GetIfThereEither.
                            If chkLineAmtsSeparateGroup.Checked AndAlso CommonM.thisPV >= 7 Then 'assume amt only on first line
                                i = ExcelStuffM.Col2Int(cboCol(cboColsLineAmtEn).Text, Nothing, "", -9, "", 0, "") + ThisCnt
                                qbCommonQBOV3.LineAmtStr = CommonM.Flds(i)
                            Else
                                CommonM.GetIfThereEither(qbCommonQBOV3.LineAmtStr, cboColsLineAmtEn, False, Nothing, Nothing, False, CommonM.B, "", idx, True, -4, "", "")
                            End If

                            If CommonM.B = False Then
                                i = i
                            End If

                            ' FixAmt normalizes a non-blank amount; its validity result is not
                            ' checked here.
                            If qbCommonQBOV3.LineAmtStr <> "" Then qbCommonQBOV3.LineAmtStr = CommonM.FixAmt(qbCommonQBOV3.LineAmtStr, False, True)

                            ' Option 29 with blank amount and price skips the line through L4,
                            ' so the break test still runs for this row.
                            If lstOptSettings.GetItemChecked(29) = True AndAlso qbCommonQBOV3.LineAmtStr = "" AndAlso qbCommonQBOV3.PriceStr = "" Then
                                CommonM.fnDebug("Do Sales Trans - Skipping blank amt " & CommonM.InCntWorkingOn, 5, False, True, True)
                                DoSalesTrans = True
                                GoTo L4
                            End If

                            ' The same zero-quantity tests run again after the price and amount
                            ' are read. They only take effect when the quantity is still zero or
                            ' blank, for example when DontChangeBlankTo1 kept it blank.
                            If qbCommonQBOV3.QtyStr <> "" Then If CommonM.FixVal(qbCommonQBOV3.QtyStr, False, True) <> 0 Then GoTo L2

                            If aTransImporterM.FormInternal.optTempReceivePayment.Checked = False Then
                                If lstOptSettings.GetItemChecked(4) And CommonM.FixVal(qbCommonQBOV3.PriceStr, False, True) = 0 And CommonM.FixVal(qbCommonQBOV3.LineAmtStr, False, True) = 0 Then
                                    CommonM.retB = 0
                                    CommonM.fnDebug("Do Sales Trans - Skipping Qty / Amt 0 record=" & CommonM.InCntWorkingOn & ", Item=" & qbCommonQBOV3.Item & " row=" & CommonM.InCntWorkingOn, 5, False, True, True)
                                    GoTo L4
                                End If

                                If lstOptSettings.GetItemChecked(3) = True Then
                                    CommonM.retB = 0
                                    CommonM.fnDebug("Do Sales Trans - Skipping Qty 0 record=" & CommonM.InCntWorkingOn & ", Item=" & qbCommonQBOV3.Item & " row=" & CommonM.InCntWorkingOn, 5, False, True, True)
                                    GoTo L4
                                End If
                            End If
' Option 30 repeats here for the path that reaches L2 with a non-zero quantity skip.
L2:
                            If lstOptSettings.GetItemChecked(30) = True AndAlso qbCommonQBOV3.QtyStr = "" Then
                                If aTransImporterM.FormInternal.optTempReceivePayment.Checked = False Then
                                    CommonM.fnDebug("Do Sales Trans - Skipping blank Qty " & CommonM.InCntWorkingOn & ", Item=" & qbCommonQBOV3.Item & " row=" & CommonM.InCntWorkingOn, 5, False, True, True)
                                    GoTo L4
                                End If
                            End If

                            ' Applies the module sign to the quantity after FixVal; with
                            ' aTransImporterM.SignChange at -1, "3" becomes "-3", then FormatQty
                            ' is applied when set.
                            If qbCommonQBOV3.QtyStr <> "" Then qbCommonQBOV3.QtyStr = CStr(CommonM.FixVal(qbCommonQBOV3.QtyStr, False, True) * aTransImporterM.SignChange)
                            If qbCommonQBOV3.QtyStr <> "" AndAlso CommonM.FormatQty <> "" Then
                                qbCommonQBOV3.QtyStr = Format(Val(qbCommonQBOV3.QtyStr), CommonM.FormatQty)
                            End If

                            If CommonM.MyTesting = True Then
                                If CommonM.FixVal(qbCommonQBOV3.QtyStr, False, True) <= 0 Then
                                    i = i
                                End If
                            End If

                            ' The line class is read again per group, with the offset only for
                            ' header item names plus horizontal flag 5, and goes through the same
                            ' replace and class-name lookup as the row-level class.
                            If chkItemNamesInHeader.Checked AndAlso (chkHorizontalItems(5).Checked = True) Then
                                idx = ThisCnt
                            Else
                                idx = 0
                            End If

                            'Class
                            CommonM.GetIfThereEither(qbCommonQBOV3.ClassSalesLine, cboColsLineClassEn, False, Nothing, Nothing, False, False, "", idx, True, -4, "", "")
                            If aTransImporterM.FormSettings.lstOptLookupRep.GetItemChecked(1) Then
                                qbCommonQBOV3.ClassSalesLine = aTransImporterM.MakeReplace(qbCommonQBOV3.ClassSalesLine, aTransImporterM.RepLineClassFndAR, aTransImporterM.RepLineClassAR, aTransImporterM.RepLCNdx, Nothing, "", False, Nothing, False, "", -4, False, "")
                            End If
                            CommonM.L3 = GetClassNdx(qbCommonQBOV3.ClassSalesLine)
                            If CommonM.L3 > -1 Then
                                qbCommonQBOV3.ClassSalesLine = QBOAPIV3DT.QBAPIV3Cl.ClassFNAR(CommonM.L3)
                            End If

                            CommonM.WhereAT = "DSS, Get customer Data 333355 " & CommonM.InCntWorkingOn
                            ' DoSalesTransIxCnt lives on the form and counts groups across calls;
                            ' the status label is rebuilt and refreshed on every second group,
                            ' which limits screen updates on large imports.
                            Me.DoSalesTransIxCnt = Me.DoSalesTransIxCnt + 1
                            If Me.DoSalesTransIxCnt >= 2 Then
                                Me.DoSalesTransIxCnt = 0

                                lblMsg.Text = "Doing row " & VB6.Format(ExcelStuffM.Row, "#,###") _
                                    & ", Trns Added=" & VB6.Format(CommonM.TheCountsAR(4), "#,##0") _
                                    & ", Customers Added=" & VB6.Format(CommonM.TheCountsAR(6), "#,##0") _
                                    & ", errs=" & CommonM.TheCountsAR(0) _
                                    & " file=" & filInput.Text
                                lblMsg.Refresh()
                            End If

                            CommonM.fnDebug("Do Sales, Stuff Prior to Inv check " & qbCommonQBOV3.Item, 5, False, True, True)

                            'Abort whole trans if any item not found
                            If qbCommonQBOV3.Item <> "" AndAlso CommonM.ChksARs(2).Checked AndAlso aTransImporterM.FormInternal.optTempCreditMemo.Checked = False Then
                                CommonM.fnDebug("Do Sales, Doing Item Q for inventory", 5, False, True, True)

                                If qbCommonQBOV3.aQBCom.ItemQuerySub(qbCommonQBOV3.Item, QBOAPIV3DT.QBCommonCL.ENActiveStatus.ActiveOnly, "", "", "", "", -9, "", Nothing, "", False, True, 100, "", InvItemObj, Nothing, -3, False, "", "", Nothing, True, "", "", -4, True, -5, "", "", Nothing, Nothing, Nothing, -33, Nothing, Nothing, False, 0, False, False, "", True, False, False, Nothing, False, "") = False Then

                                    CommonM.WhereAT = "DSS, Item Failed  " & CommonM.InCntWorkingOn & " " & qbCommonQBOV3.Item
                                    CommonM.Msg = "Item (" & qbCommonQBOV3.Item & ") was not found, row=" & CommonM.InCntWorkingOn
                                    ErrorHandling.DoErrorsNoReturn(CommonM.Msg, "ERROR" & vbTab & CommonM.InCntWorkingOn & vbTab & vbTab & CommonM.Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, 7, False, False, True, False, Nothing)

                                    If CommonM.retB = 2 Then
                                        lblMsg.Text = "Operation Aborted (DSS23A)"
                                        SetCtls(True)
                                    End If
                                    GoTo L5
                                End If
                                CommonM.WhereAT = "DSS, Item ok  " & CommonM.InCntWorkingOn & " " & qbCommonQBOV3.Item
                                Ord = InvItemObj.Type
                                ' Quantity on hand is checked only for items whose late-bound Type
                                ' starts with "ItemInventory"; other item types pass without a
                                ' stock test.
                                If Strings.Left(Ord, Len("ItemInventory")) = "ItemInventory" Then
                                    QBOAPIV3DT.QBAPIV3Cl.QBGetVal(InvItemObj.QuantityOnHand, Ord, False, False, False)

                                    CommonM.WhereAT = "DSS -  QOH=" & Ord
                                    CommonM.fnDebug("Do Sales, QOH=" & Ord, 5, False, True, True)
                                    If Ord <> "" Then
                                        Dim BalNum As Integer
                                        Dim QtyNum As Integer
                                        ' Both values go through Val into Integers, and a blank
                                        ' quantity counts as 1. Example: on hand "5", quantity "7"
                                        ' gives 7 > 5 and a warning; Yes skips only this line, any
                                        ' other answer skips the order.
                                        BalNum = Val(Ord)
                                        QtyNum = Val(qbCommonQBOV3.QtyStr)
                                        If qbCommonQBOV3.QtyStr = "" Then QtyNum = 1
                                        If QtyNum > BalNum Then

                                            CommonM.Msg = "transaction Qty (" & VB6.Format(QtyNum, "#,##0") & ") exceeds Quantity on hand (" & VB6.Format(BalNum, "#,##0") & ") for item (" & qbCommonQBOV3.Item & "), Customer (" & qbCommonQBOV3.CustomerNm & "), row=" & CommonM.InCntWorkingOn
                                            ErrorHandling.DoErrorsNoReturn(CommonM.Msg, "WARNING" & vbTab & CommonM.InCntWorkingOn & vbTab & qbCommonQBOV3.Item & vbTab & CommonM.Msg, "Hit YES to skip Item only, NO to TERMINATE program, CANCEL to skip transaction", MsgBoxStyle.YesNoCancel, 7, False, False, True, False, Nothing)
                                            If CommonM.retB = 6 Then
                                                CommonM.bSkipLine = True
                                            Else
                                                CommonM.bSkipOrder = True
                                            End If
                                        End If
                                    Else
                                        CommonM.fnDebug("Do Sales, QOH=blank", 5, False, True, True)
                                    End If
                                End If
                            End If

                            CommonM.WhereAT = "DSS, Get customer Data 888878 DST" & CommonM.InCntWorkingOn

                            aTransImporterM.PartNo = ""
                            qbCommonQBOV3.Desc = ""
                            bDescLine2 = False
                            ' On product level 7 or higher with the append option, the item's
                            ' stored QuickBooks description is placed ahead of the sheet
                            ' description. ThisItemNdx is only looked up while it is negative.
                            If qbCommonQBOV3.Item <> "" AndAlso CommonM.thisPV >= 7 AndAlso chkDescApendToQB.Checked = True Then

                                bDescLine2 = True
                                If QBOAPIV3DT.QBAPIV3Cl.ThisItemNdx < 0 Then

                                    Ord = UCase(qbCommonQBOV3.Item)
                                    ' An exact case-sensitive match on full names is tried first;
                                    ' if none, a case-insensitive scan over full names and names
                                    ' covers entries up to ItemXndx - 1.
                                    i = Array.IndexOf(QBOAPIV3DT.QBAPIV3Cl.ItemXFNAR, qbCommonQBOV3.Item)

                                    If i < 0 Then
                                        For i = 0 To QBOAPIV3DT.QBAPIV3Cl.ItemXndx - 1
                                            If Ord = UCase(QBOAPIV3DT.QBAPIV3Cl.ItemXFNAR(i)) OrElse Ord = UCase(QBOAPIV3DT.QBAPIV3Cl.ItemXNameAR(i)) Then
                                                QBOAPIV3DT.QBAPIV3Cl.ThisItemNdx = i
                                                Exit For
                                            End If
                                        Next i
                                    Else
                                        QBOAPIV3DT.QBAPIV3Cl.ThisItemNdx = i
                                    End If
                                End If
                                ' Still not found in the cache: the item is queried from
                                ' QuickBooks and, when found, added to the cached arrays and
                                ' collection.
                                If QBOAPIV3DT.QBAPIV3Cl.ThisItemNdx < 0 Then
                                    CommonM.WhereAT = "DSS, do Item Q "
                                    If qbCommonQBOV3.aQBCom.ItemQuerySub(qbCommonQBOV3.Item, QBOAPIV3DT.QBCommonCL.ENActiveStatus.ActiveOnly, "", "", "", "", -9, "", Nothing, "", False, True, 100, "", InvItemBareObj, InvItemTmp, ItemType, False, "", "", Nothing, True, "", "", -4, True, -5, "", "", Nothing, Nothing, Nothing, -33, Nothing, Nothing, False, 0, False, False, "", True, False, False, Nothing, False, "") Then
                                        QBOAPIV3DT.QBAPIV3Cl.AddItemToARandCollection(qbCommonQBOV3.Item, InvItemTmp, ItemType, InvItemBareObj, -9999, False, Nothing, False, pOutReason)
                                    End If
                                End If

                                ' A found item with a non-blank stored description contributes
                                ' that text plus strDescSep, so GetDesc can append the sheet
                                ' description after it.
                                If QBOAPIV3DT.QBAPIV3Cl.ThisItemNdx > -1 Then
                                    If QBOAPIV3DT.QBAPIV3Cl.ItemXDescAR(QBOAPIV3DT.QBAPIV3Cl.ThisItemNdx) <> "" Then
                                        qbCommonQBOV3.Desc = QBOAPIV3DT.QBAPIV3Cl.ItemXDescAR(QBOAPIV3DT.QBAPIV3Cl.ThisItemNdx) & aTransImporterM.strDescSep
                                    End If
                                End If
                            End If
                            CommonM.WhereAT = "DSS, B4 get desc "

                            R = 0
                            GetDesc(R, bDescLine2, pOutReason)
                            CommonM.WhereAT = "DSS, do get desc "
                            ' The part number column uses the group offset only for header item
                            ' names plus horizontal flag 13, the manufacturer number below with
                            ' flag 12.
                            If Len(cboCol(0).Text) > 0 Then
                                If chkItemNamesInHeader.Checked AndAlso (chkHorizontalItems(13).Checked) Then
                                    idx = ThisCnt
                                Else
                                    idx = 0
                                End If
                                Ord = cboCol(0).Text & CommonM.InCntWorkingOn
                                aTransImporterM.PartNo = CommonM.Flds(ExcelStuffM.Col2Int(cboCol(0).Text, Nothing, "", -9, "", 0, "") + idx)
                            End If

                            MfgNo = ""
                            If chkItemNamesInHeader.Checked AndAlso (chkHorizontalItems(12).Checked) Then
                                idx = ThisCnt
                            Else
                                idx = 0
                            End If
                            If Len(cboCol(cboColsMfgNoEn).Text) > 0 Then
                                MfgNo = CommonM.Flds(ExcelStuffM.Col2Int(cboCol(cboColsMfgNoEn).Text, Nothing, "", -9, "", 0, "") + idx)
                            End If

                            CommonM.WhereAT = "DSS, do get part no "

                            ' Line feeds are stripped from the separator. Part options 0 and 3
                            ' leave Desc alone; option 2 appends the part number and the others
                            ' prepend it. Example: part "A1", separator " - ", desc "Widget" gives
                            ' "Widget - A1" with option 2 and "A1 - Widget" otherwise.
                            Ord = Replace(aTransImporterM.FormSettings.txtPartNoSep.Text, vbLf, "")
                            If Not aTransImporterM.FormSettings.optPartNo(0).Checked AndAlso Not aTransImporterM.FormSettings.optPartNo(3).Checked Then
                                If aTransImporterM.FormSettings.optPartNo(2).Checked Then
                                    qbCommonQBOV3.Desc = Trim(qbCommonQBOV3.Desc & Ord & aTransImporterM.PartNo)
                                Else
                                    qbCommonQBOV3.Desc = Trim(aTransImporterM.PartNo & Ord & qbCommonQBOV3.Desc)
                                End If
                            End If

                            qbCommonQBOV3.sMarkUP = ""
                            If Len(cboCol(6).Text) > 0 Then
                                If chkItemNamesInHeader.Checked AndAlso (chkHorizontalItems(17).Checked) Then 'markup
                                    idx = ThisCnt
                                Else
                                    idx = 0
                                End If
                                Ord = cboCol(6).Text & CommonM.InCntWorkingOn
                                qbCommonQBOV3.sMarkUP = Trim(CommonM.Flds(ExcelStuffM.Col2Int(cboCol(6).Text, Nothing, "", -9, "", 0, "") + idx))
                            End If

                            CommonM.WhereAT = "DSS, do get markup "

                            ' One trailing "%" is removed only for the numeric test, so "12%"
                            ' passes while sMarkUP keeps "12%". A non-numeric markup such as "abc"
                            ' ends the call with a False result whatever the answer.
                            If Len(qbCommonQBOV3.sMarkUP) > 0 Then

                                Ord = qbCommonQBOV3.sMarkUP
                                If Strings.Right(qbCommonQBOV3.sMarkUP, 1) = "%" Then
                                    Ord = Strings.Left(qbCommonQBOV3.sMarkUP, Len(qbCommonQBOV3.sMarkUP) - 1)
                                End If
                                If IsNumeric(Ord) = False Then
                                    CommonM.Msg = "MarkUp on row=" & CommonM.InCntWorkingOn & " is invalid"
                                    pOutReason = CommonM.Msg
                                    ErrorHandling.DoErrorsNoReturn(CommonM.Msg, "ERROR" & vbTab & CommonM.InCntWorkingOn & vbTab & aTransImporterM.TheName & CommonM.Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                                    GoTo L5
                                End If
                            End If

                            qbCommonQBOV3.CostStr = ""
                            If cboCol(3).Text <> "" Then
                                If chkItemNamesInHeader.Checked AndAlso (chkHorizontalItems(7).Checked) Then 'cost
                                    idx = ThisCnt
                                Else
                                    idx = 0
                                End If
                                Ord = cboCol(3).Text & CommonM.InCntWorkingOn
                                CommonM.GetIfThereEither(qbCommonQBOV3.CostStr, 3, False, Nothing, Nothing, False, False, "", idx, True, -4, "", "")
                            End If
                            ' A non-numeric cost ends the call with a False result whatever the
                            ' dialog answer; Cancel only changes the status text.
                            If Len(qbCommonQBOV3.CostStr) > 0 AndAlso IsNumeric(qbCommonQBOV3.CostStr) = False Then
                                CommonM.Msg = "Cost on row=" & CommonM.InCntWorkingOn & " is invalid" & vbNewLine & qbCommonQBOV3.CostStr & vbNewLine
                                pOutReason = CommonM.Msg
                                ErrorHandling.DoErrorsNoReturnCancelStop(CommonM.Msg, "ERROR" & vbTab & CommonM.InCntWorkingOn & vbTab & aTransImporterM.TheName & CommonM.Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, 7, False, False, True, False, Nothing)
                                If CommonM.retB = 2 Then
                                    lblMsg.Text = "Operation Canceled (DST02889)"
                                End If
                                GoTo L5
                            End If

                            CommonM.V = Nothing
                            CommonM.V2 = Nothing

                            ServiceDate = ""

                            ' The service date is read per group, using the offset only with
                            ' header item names and horizontal flag 6.
                            If cboCol(cboColsServiceDateEn).Text <> "" Then
                                If chkItemNamesInHeader.Checked AndAlso (chkHorizontalItems(6).Checked) Then
                                    idx = ThisCnt
                                Else
                                    idx = 0
                                End If
                                CommonM.GetIfThereEither(ServiceDate, cboColsServiceDateEn, False, Nothing, Nothing, False, False, "", idx, True, -4, "", "")
                            End If

                            CommonM.V = Nothing
                            CommonM.V2 = Nothing
                            ' Account 1 uses the group offset for header item names plus flag 14.
                            ' With Chks(13) checked the account is taken from the header row
                            ' (HdrFlds) instead of this row, and a blank result falls back to the
                            ' default combo.
                            If cboCol(cboColsAccnt1En).Text <> "" Then
                                If chkItemNamesInHeader.Checked AndAlso (chkHorizontalItems(14).Checked) Then 'accnt lu
                                    idx = ThisCnt
                                Else
                                    idx = 0
                                End If

                                If Chks(13).Checked = True Then
                                    aTransImporterM.Accnt = aTransImporterM.FixAccnt(CommonM.HdrFlds(ExcelStuffM.Col2Int(cboCol(cboColsAccnt1En).Text, Nothing, "", -9, "", 0, "") + idx), CommonM.V, CommonM.V2, "Num", "")
                                Else
                                    aTransImporterM.Accnt = aTransImporterM.FixAccnt(CommonM.Flds(ExcelStuffM.Col2Int(cboCol(cboColsAccnt1En).Text, Nothing, "", -9, "", 0, "") + idx), CommonM.V, CommonM.V2, "Num", "")
                                End If
                                If aTransImporterM.Accnt = "" Then aTransImporterM.Accnt = CommonM.B4DLM(cboAccnt1Default.Text, "", "", Nothing)
                            End If

                            CommonM.WhereAT = "DSS, do get acct "
                            ' The deposit-to account is read with whatever idx the preceding
                            ' blocks left.
                            CommonM.GetIfThereEither(aTransImporterM.AccntDepositTo, cboColsAccntDepositToEn, False, Nothing, Nothing, False, False, "", idx, True, -4, "", "")
                            If cboCol(cboColsAccnt2En).Text <> "" Then
                                CommonM.V = Nothing
                                CommonM.V2 = Nothing
                                If Chks(13).Checked = True Then
                                    aTransImporterM.Accnt2 = aTransImporterM.FixAccnt(CommonM.HdrFlds(ExcelStuffM.Col2Int(cboCol(cboColsAccnt2En).Text, Nothing, "", -9, "", 0, "") + idx), CommonM.V, CommonM.V2, "Num", "")
                                Else
                                    aTransImporterM.Accnt2 = aTransImporterM.FixAccnt(CommonM.Flds(ExcelStuffM.Col2Int(cboCol(cboColsAccnt2En).Text, Nothing, "", -9, "", 0, "") + idx), CommonM.V, CommonM.V2, "Num", "")
                                End If
                                If aTransImporterM.Accnt2 = "" Then
                                    aTransImporterM.Accnt2 = CommonM.B4DLM(cboAccnt2Default.Text, "", "", Nothing)
                                End If
                            End If

                            ' With no deposit-to value, the deposit account falls back to account
                            ' 2.
                            If aTransImporterM.AccntDepositTo = "" Then
                                aTransImporterM.AccntDepositTo = aTransImporterM.Accnt2
                            End If
                            CommonM.V = Nothing
                            CommonM.V2 = Nothing

                            CommonM.WhereAT = "DSS, do get acct 2222 "

                            ' Account 3 follows the same header-row rule as accounts 1 and 2; when
                            ' still blank, its default combo text goes through FixAccnt rather
                            ' than B4DLM.
                            If cboCol(cboColsAccntTransEn).Text <> "" Then 'AcctFrom, paid not applied or receivable
                                If Chks(13).Checked = True Then
                                    CommonM.WhereAT = "DSS, do fix acct 333 A "
                                    aTransImporterM.Accnt3 = aTransImporterM.FixAccnt(CommonM.HdrFlds(ExcelStuffM.Col2Int(cboCol(cboColsAccntTransEn).Text, Nothing, "", -9, "", 0, "") + idx), CommonM.V, CommonM.V2, "Num", "")
                                Else
                                    CommonM.WhereAT = "DSS, do fix acct 333 B "
                                    aTransImporterM.Accnt3 = aTransImporterM.FixAccnt(CommonM.Flds(ExcelStuffM.Col2Int(cboCol(cboColsAccntTransEn).Text, Nothing, "", -9, "", 0, "") + idx), CommonM.V, CommonM.V2, "Num", "")
                                End If
                            End If
                            CommonM.WhereAT = "DSS, do fix acct 333 C "
                            If aTransImporterM.Accnt3 = "" Then
                                aTransImporterM.Accnt3 = aTransImporterM.FixAccnt(cboAccnt3Default.Text, CommonM.V, CommonM.V2, "Num", "")
                            End If
                            ' The transaction date is only defaulted from the date picker when
                            ' nothing has set it yet.
                            If sTrnsDate = "" Then
                                sTrnsDate = dtpTrnsDate.Value
                            End If

                            CommonM.WhereAT = "DSS, do Accnt LU "

                            ' With the first-only description option, later groups add their lines
                            ' with a blank Desc, while group 0 takes its description from GetDesc.
                            If ThisChk > 0 Then
                                If chkUseDescFor1stOnly.Checked AndAlso CommonM.thisPV >= 7 Then
                                    qbCommonQBOV3.Desc = ""
                                End If
                            Else

                                If chkUseDescFor1stOnly.Checked AndAlso CommonM.thisPV >= 7 Then
                                    qbCommonQBOV3.Desc = GetDesc(0, True, pOutReason)
                                End If
                                ' With ChksARs(4) unchecked a header is created for this row. A
                                ' blank customer, unless NoActionSkips applies, raises an error
                                ' and marks bHdrDoneButNeedsCust so a later row can supply the
                                ' name; any answer but Cancel skips the order.
                                If CommonM.ChksARs(4).Checked = False Then
                                    TransDoneThisFile = True

                                    If NoActionSkips = False OrElse qbCommonQBOV3.CustomerNm = "" Then
                                        qbCommonQBOV3.CustomerNm = MakeCustNm(CommonM.Flds, "", "", lstOptSettingsPremier.GetItemChecked(0), "")
                                    End If

                                    CommonM.WhereAT = "DSS, Nxt Customer = Cust "

                                    NxtCustomer = qbCommonQBOV3.CustomerNm

                                    If qbCommonQBOV3.CustomerNm = "" AndAlso NoActionSkips = False Then
                                        bHdrDoneButNeedsCust = True
                                        CommonM.Msg = "Customer name cannot be blank row=" & CommonM.InCntWorkingOn
                                        pOutReason = CommonM.Msg
                                        ErrorHandling.DoErrorsNoReturnCancel(CommonM.Msg, "ERROR" & vbTab & CommonM.InCnt & vbTab & vbTab & CommonM.Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, Nothing)
                                        If CommonM.retB = 2 Then
                                            lblMsg.Text = "Operation terminated (DST2599)"
                                            SetCtls(True)
                                            GoTo L5
                                        Else
                                            CommonM.bSkipOrder = True
                                        End If
                                    End If

                                    CommonM.WhereAT = "DSS, after Nxt Customer = Cust "

                                    If Not AddTrnsHdrSales(qbCommonQBOV3.CustomerNm, qbCommonQBOV3.ShipMethod, "", aTransImporterM.Accnt3, "") Then
                                        If CommonM.retB = 2 Then
                                            lblMsg.Text = "Operation terminated (33)"
                                            SetCtls(True)
                                            GoTo L5
                                        End If
                                        CommonM.bSkipOrder = True
                                    End If
                                    ' NxtCustomer is set to this customer so the break test does
                                    ' not see a customer change caused by this row alone.
                                    NxtCustomer = qbCommonQBOV3.CustomerNm

                                ElseIf CommonM.ChksARs(4).Checked = True AndAlso aTransImporterM.bDoHdr = True AndAlso ThisChk = 0 Then
                                    CommonM.bSkipOrder = False
                                    CommonM.WhereAT = "DSS, Add Trns Hdr Sales "
                                    If Not AddTrnsHdrSales(qbCommonQBOV3.CustomerNm, qbCommonQBOV3.ShipMethod, NxtCustomer, aTransImporterM.Accnt3, pOutReason) Then
                                        If CommonM.retB = 2 Then GoTo L5
                                        CommonM.bSkipOrder = True
                                    Else
                                        CommonM.bSkipOrder = False
                                    End If
                                    aTransImporterM.bDoHdr = False
                                End If
                                CommonM.WhereAT = "DSS, Get customer Data ab4545 " & CommonM.InCntWorkingOn
                                ' The template name is read once, from the row's template column
                                ' without a group offset. While it is still blank, this block runs
                                ' for each group.
                                If CommonM.bSkipOrder = False AndAlso aTransImporterM.UseTemplateSales = "" Then
                                    Ord = cboCol(cboColsTemplateEn).Text
                                    If Ord <> "" Then
                                        aTransImporterM.UseTemplateSales = CommonM.Flds(ExcelStuffM.Col2Int(Ord, Nothing, "", -9, "", 0, ""))
                                    End If

                                    If aTransImporterM.FormInternal.optTempReceivePayment.Checked = False Then
                                        ' The template is set on an existing header except for
                                        ' statement charges. With no header object the call
                                        ' returns True at once without adding a line.
                                        If Not qbCommonQBOV3.TrnsAdd Is Nothing Then
                                            If aTransImporterM.FormInternal.optTempStatementCharges.Checked = False Then
                                                QBOAPIV3DT.QBAPIV3Cl.QBSetValRN(qbCommonQBOV3.TrnsAdd.TemplateRef, aTransImporterM.UseTemplateSales, False, "")
                                            End If

                                        Else
                                            If CommonM.MyTesting = True Then
                                            End If
                                            If qbCommonQBOV3.CustomerNm = "" Then
                                                CommonM.fnDebug("Do Sales Trans - customer nm is still blank ", 5, False, True, True)
                                            End If

                                            DoSalesTrans = True
                                            GoTo L5
                                        End If
                                    End If

                                End If
                                CommonM.WhereAT = "DSS, Get customer 343 B4 " & CommonM.InCntWorkingOn
                                CommonM.fnDebug("Do Sales Trans, Doing Add Lines Qty=" & qbCommonQBOV3.QtyStr & " Item=" & qbCommonQBOV3.Item, 5, False, True, True)
                                ' Marks the line-adding part as running; the True result is only
                                ' set again if the call reaches its normal end.
                                DoSalesTrans = False
                                CommonM.DoEvents()
                                If aTransImporterM.bStop = True Then
                                    aTransImporterM.bStop = False
                                    CommonM.retB = 2
                                    lblMsg.Text = "User Stopped"
                                    GoTo L5
                                End If
                            End If

                            ' A line is skipped when flagged, or when item, description, quantity,
                            ' price and amount are all blank outside Receive Payment; L3 keeps the
                            ' group loop going.
                            If CommonM.bSkipLine OrElse (qbCommonQBOV3.Item = "" AndAlso qbCommonQBOV3.Desc = "" AndAlso qbCommonQBOV3.QtyStr = "" AndAlso qbCommonQBOV3.PriceStr = "" AndAlso qbCommonQBOV3.LineAmtStr = "" AndAlso
                                    aTransImporterM.FormInternal.optTempReceivePayment.Checked = False) Then
                                CommonM.Msg = "Skipping Row with no item, desc, qty. price or amount or Skip Line set Row=" & ExcelStuffM.Row & " SkipLine=" & CommonM.bSkipLine
                                ErrorHandling.WriteLog(CommonM.Msg, False, False, aTransImporterM.TheName, "", "", "", "", "", "added")
                                GoTo L3
                            End If

                            'If the amount on a line is zero, don't add the line
                            CommonM.B = lstOptSettings.GetItemChecked(2)
                            ' Option 2 drops lines whose price and amount are both zero or blank,
                            ' since Val("") is 0.
                            If Val(qbCommonQBOV3.PriceStr) = 0 AndAlso Val(qbCommonQBOV3.LineAmtStr) = 0 AndAlso lstOptSettings.GetItemChecked(2) Then
                                CommonM.fnDebug("Do Sales Trans - Skipping item with 0 price/amt " & CommonM.InCntWorkingOn, 5, False, True, True)
                                GoTo L3
                            End If

                            ' The module sign goes to the amount when there is one, otherwise to
                            ' the price, so a line is never negated twice. Example: amount "10"
                            ' with sign -1 becomes "-10".
                            If qbCommonQBOV3.LineAmtStr <> "" Then
                                qbCommonQBOV3.LineAmtStr = aTransImporterM.SignChange * Val(qbCommonQBOV3.LineAmtStr)
                            ElseIf qbCommonQBOV3.PriceStr <> "" Then
                                qbCommonQBOV3.PriceStr = Format(aTransImporterM.SignChange * Val(qbCommonQBOV3.PriceStr), CommonM.FormatPrice)
                            End If
                            i = i

                            ' With a cached item and no amount, a blank price or cost is filled
                            ' from the item's stored price and cost.
                            If QBOAPIV3DT.QBAPIV3Cl.ThisItemNdx > -1 AndAlso qbCommonQBOV3.LineAmtStr = "" Then
                                If qbCommonQBOV3.PriceStr = "" Then qbCommonQBOV3.PriceStr = Format(Val(QBOAPIV3DT.QBAPIV3Cl.ItemXPriceAR(QBOAPIV3DT.QBAPIV3Cl.ThisItemNdx)), CommonM.FormatPrice)
                                If qbCommonQBOV3.CostStr = "" Then qbCommonQBOV3.CostStr = Format(Val(QBOAPIV3DT.QBAPIV3Cl.ItemXCostAR(QBOAPIV3DT.QBAPIV3Cl.ThisItemNdx)), CommonM.FormatCost)
                            End If

                            ' A price that is still non-numeric skips the line through L3, or ends
                            ' the call on Cancel.
                            If Len(qbCommonQBOV3.PriceStr) > 0 AndAlso Not IsNumeric(qbCommonQBOV3.PriceStr) Then
                                CommonM.Msg = "Price on row=" & CommonM.InCntWorkingOn & " is invalid"
                                ErrorHandling.DoErrorsNoReturnCancelStop(CommonM.Msg, "ERROR" & vbTab & CommonM.InCntWorkingOn & vbTab & aTransImporterM.TheName & CommonM.Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                                If CommonM.retB = 2 Then
                                    lblMsg.Text = "Operation Canceled DST02921"
                                    GoTo L5
                                End If
                                GoTo L3
                            End If

                            If CommonM.bSkipLine = False Then

                                ' Desc is saved and blanked in horizontal mode so the group's line
                                ' carries no description, then restored so the description line
                                ' after the loop can use it.
                                OrderTmp = qbCommonQBOV3.Desc

                                If myHorizontal = True Then qbCommonQBOV3.Desc = ""

                                If AddTheSalesLine(ThisTransLineObj, ThisTransAddObj, 0, "") = False Then
                                    If CommonM.retB = 2 Then GoTo L5
                                End If
                                qbCommonQBOV3.Desc = OrderTmp

                                ' A skip-order flag raised while adding the line leaves the group
                                ' loop and goes to the break test.
                                If CommonM.bSkipOrder = True Then GoTo L4
                            End If
L3:
                            ' With per-item sales tax in a US company, the row's tax amount column
                            ' is added to TaxesM.dTotalTaxSetIn4Line. A non-numeric value clears
                            ' bGoodAll, which stays False for later rows, and raises an error.
                            myAddAllTaxLines = chkSalesTaxPer1Item.Checked
                            CommonM.fnDebug("Do Sales Trans  check line cnt=" & aTransImporterM.iLineCntThisOrder & " myAddAllTaxLines=" & myAddAllTaxLines, 5, False, True, True)
                            If myAddAllTaxLines AndAlso qbCommonQBOV3.QBCountry = "US" Then
                                CommonM.GetIfThereEither(Ord, cboColsSalesTaxAmtEn, False, Nothing, CommonM.Flds, False, False, "", 0, True, -4, "", "")
                                If Ord <> "" Then
                                    TaxesM.dTotalTaxSetIn4Line = TaxesM.dTotalTaxSetIn4Line + CommonM.FixVal(Ord, CommonM.bGood, False)
                                    CommonM.fnDebug("Do Sales Trans  Total Tax Dbl AR=" & TaxesM.dTotalTaxSetIn4Line & " + " & Ord & " bood=" & CommonM.bGood, 5, False, True, True)

                                    If CommonM.bGood = False Then CommonM.bGoodAll = False
                                    Ord = ""
                                    If CommonM.bGood = False Then

                                        CommonM.Msg = "Invalid sales Tax Amount - not numeric, rec#=" & CommonM.InCntWorkingOn

                                        ErrorHandling.DoErrorsNoReturn(CommonM.Msg, "ERROR" & vbTab & CommonM.InCntWorkingOn & vbTab & CommonM.Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                                        If CommonM.retB = 2 Then GoTo L5
                                    End If
                                End If

                            End If

                            ' A blank horizontal field count means a non-horizontal layout, so
                            ' only group 0 is processed.
                            If txtHorizontalFldCnt.Text = "" Then Exit For
                        Next
                        ' Adds the single description line for horizontal mode, using the chosen
                        ' description item and whatever Desc now holds, with quantity, price,
                        ' amount, account, class and unit cleared.
                        If myHorizontal = True Then
                            i = i
                            qbCommonQBOV3.Item = cboItemHorizonalDesc.Text
                            qbCommonQBOV3.PriceStr = ""
                            qbCommonQBOV3.QtyStr = ""
                            qbCommonQBOV3.LineAmtStr = ""
                            aTransImporterM.Accnt = ""
                            qbCommonQBOV3.ClassSalesLine = ""
                            aTransImporterM.UOMName = ""
                            AddTheSalesLine(ThisTransLineObj, ThisTransAddObj, 0, pOutReason)
                        End If

                        ' Each extra-item column holding a numeric amount adds a line through
                        ' LineAdd. The item name comes from the header row at that column or from
                        ' the matching txtItemExtra box; a non-numeric amount ends the call.
                        For Each CommonM.CBO In cboColItemExtra
                            If CommonM.CBO.Text <> "" Then
                                CommonM.CTLIndex = CommonM.GetCTLIndex(CommonM.CBO)

                                CommonM.GetIfThereEither(qbCommonQBOV3.LineAmtStr, CommonM.CTLIndex, False, cboColItemExtra, Nothing, False, False, "", 0, True, -4, "", pOutReason)

                                If qbCommonQBOV3.LineAmtStr <> "" Then
                                    CommonM.D = CommonM.FixVal(qbCommonQBOV3.LineAmtStr, CommonM.B3, True)
                                    If Not CommonM.B3 Then
                                        pOutReason = "Extra Item amount (" & qbCommonQBOV3.LineAmtStr & ") is not numeric row=" & ExcelStuffM.Row
                                        ErrorHandling.DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & ExcelStuffM.Row & vbTab & aTransImporterM.TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)

                                        GoTo L5
                                    Else
                                        If chkExtrItemNameInHdr.Checked Then
                                            iHdrCol = ExcelStuffM.Col2Int(CommonM.CBO.Text, Nothing, "", -9, "", 0, "")
                                            qbCommonQBOV3.Item = CommonM.HdrFlds(iHdrCol)
                                        Else
                                            qbCommonQBOV3.Item = txtItemExtra(CommonM.CTLIndex).Text
                                        End If
                                        If qbCommonQBOV3.Item <> "" Then
                                            CommonM.B3 = qbCommonQBOV3.Doing <> "L"
                                            LineAdd(qbCommonQBOV3.CustomerNm, "", qbCommonQBOV3.Item, "", "", qbCommonQBOV3.LineAmtStr, "", True,
                                                "", "", "", "", "", False, False, "", "", "", "", "", "", "", "", CommonM.B3, False, "", "", pOutReason)
                                        End If
                                    End If
                                End If
                            End If
                        Next

                        If CommonM.thisPV >= 7 Then
                            If sChgTaxID <> sChgTaxType Then
                                i = i
                            Else
                                If sChgTaxRate <> sChgTaxApplyF Then
                                    X = txtExtraSpaceLines(1).Text
                                    R = Val(X)
                                    If R > 0 Then
                                        For i = 1 To R
                                            If LineAdd("", "", "", "", "", "", "", True, "", "", "", "", "", False, False, "", "", "", "", "", "", "", "", False, True, "", "", "") = False Then
                                                i = i
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                        End If
                        CommonM.WhereAT = "DSS, Get customer After e994 " & CommonM.InCntWorkingOn
                        ' Once the transaction holds lines, bDoHdr is cleared so no further header
                        ' is created for it.
                        If qbCommonQBOV3.IPPLineAR IsNot Nothing Then
                            If qbCommonQBOV3.IPPLineAR.Count > 0 Then
                                aTransImporterM.bDoHdr = False
                            End If
                        End If

                        ' The discount is taken as an absolute value. With the per-item discount
                        ' option it is multiplied by the current quantity and added to the
                        ' transaction total: "-2.50" with quantity "4" adds 10.
                        CommonM.GetIfThereEither(Ord, cboColsDiscountAmtEn, False, Nothing, Nothing, False, CommonM.B, "", 0, True, -4, "", "")
                        If Ord <> "" Then
                            sx = CommonM.FixAmt(Ord, CommonM.B2, True)
                            If CommonM.B2 = False Then
                                pOutReason = "Invalid numerics for Discount amt (" & Ord & ")  name=" & aTransImporterM.TheName & " row=" & ExcelStuffM.Row
                                ErrorHandling.DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & ExcelStuffM.Row & vbTab & aTransImporterM.TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                                If CommonM.retB = 2 Then GoTo L5
                            End If
                            sx = Math.Abs(Val(sx))

                            If chkItemExtraDiscPer1Item.Checked Then
                                aTransImporterM.TotalDiscountThisTransDbl = aTransImporterM.TotalDiscountThisTransDbl + (Val(sx) * Val(qbCommonQBOV3.QtyStr))
                            End If
                        End If
                    End If
                End If
            End If
L4:
            ' Every path through the row, including skips, reaches this stop check before the
            ' break test.
            If aTransImporterM.bStop = True Then
                aTransImporterM.bStop = False
                CommonM.retB = 2
                lblMsg.Text = "User Stopped"
                GoTo L5
            End If

            ' DoSpecials with True runs for the row while the order is not skipped; the False call
            ' is made only when the transaction breaks.
            If CommonM.bSkipOrder = False Then
                If DoSpecials(True, pOutReason) = False Then
                    If CommonM.retB = 2 Then GoTo L5
                End If
            End If

            CommonM.WhereAT = "DST at break "

            ' Break values for the next row; with the first dynamic option, blank next values fall
            ' back to this row's values so they compare as unchanged.
            AcctNo = NxtCustomerAcctNO
            RefNo = NxtRefNo
            NxtTrnsFld = aTransImporterM.NxtTrnsField

            If lstOptDyna.GetItemChecked(0) Then
                If AcctNo = "" Then AcctNo = sAcctNo
                If RefNo = "" Then RefNo = sRefNo
                If NxtTrnsFld = "" Then NxtTrnsFld = aTransImporterM.ThisTrnsField
            End If

            Dim J As String
            Dim K As String

            J = ""
            K = ""
            CommonM.WhereAT = "DST at optTemp Receiv ePayment "
            ' For Receive Payment the paying reference numbers of both rows are read; they appear
            ' only in the break debug message.
            If aTransImporterM.FormInternal.optTempReceivePayment.Checked Then
                CommonM.GetIfThereEither(J, cboColsPayingRefNoEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                CommonM.GetIfThereEither(K, cboColsPayingRefNoEn, False, Nothing, CommonM.nxtFlds, False, False, "", 0, True, -4, "", "")
            End If

            If ExcelStuffM.Row >= 66 Then
                i = i
            End If

            ' The check state picks which customer combo is consulted in the break test.
            L = Me.chkCustomerSorted.CheckState
            If aTransImporterM.ThisTrnsType = "" Then aTransImporterM.ThisTrnsType = aTransImporterM.DoingTrns

            Dim DoNewCustomer As Boolean
            Dim NoNewCustomer As Boolean
            Dim DoNewDate As Boolean
            Dim DoNewTheRefNo As Boolean
            Dim DoStartStopCancel As Boolean
            Dim DoMultCompBreak As Boolean

            ' Name changes are compared ignoring case, so "ACME" followed by "acme" is no change.
            ' A name change counts only while the selected customer combo has no text; a job
            ' change counts either way.
            DoNewCustomer = (UCase(qbCommonQBOV3.CustomerNm) <> UCase(NxtCustomer) AndAlso cboCustomer(L).Text = "") OrElse UCase(qbCommonQBOV3.CustomerJob) <> UCase(NxtCustomerJob)

            ' A date change counts only when both raw dates are non-blank, so a row with no date
            ' never forces a break.
            DoNewDate = UCase(TrnsDateRaw) <> UCase(NxtTrnsDateRaw) AndAlso NxtTrnsDateRaw <> "" AndAlso TrnsDateRaw <> ""

            ' A reference change counts only when this row has a reference; a blank current
            ' reference never breaks on its own.
            DoNewTheRefNo = TheRefNoRaw <> "" AndAlso UCase(TheRefNoRaw) <> UCase(RefNo)

            ' A transaction-field change breaks only when the next value is non-blank and this
            ' row's field is a plain value with no "*" or "?" wildcard.
            DoMultCompBreak = aTransImporterM.NxtTrnsFieldRaw <> "" AndAlso UCase(aTransImporterM.ThisTrnsFieldRaw) <> UCase(aTransImporterM.NxtTrnsFieldRaw) AndAlso (aTransImporterM.ThisTrnsField <> "" AndAlso (Not aTransImporterM.ThisTrnsField.Contains("*") AndAlso Not aTransImporterM.ThisTrnsField.Contains("?")))

            DoStartStopCancel = NxtCustomer = "" AndAlso AcctNo = "" AndAlso NxtBreakData = "" AndAlso RefNo = ""

            NoNewCustomer = Not chkRPCombineRowsInto1.Checked AndAlso aTransImporterM.ThisTrnsType = "Receive Payment"

            ' One-row-per-transaction mode (ChksARs(6)) always sets DoNewTransType; grouping mode
            ' (ChksARs(4)) sets it on any customer, date, reference or transaction-field change.
            If CommonM.ChksARs(6).Checked OrElse
                (CommonM.ChksARs(4).Checked AndAlso (DoNewCustomer OrElse DoNewDate OrElse DoNewTheRefNo OrElse DoMultCompBreak)) Then
                DoNewTransType = True
            ElseIf CommonM.ChksARs(4).Checked Then
                NoNewCustomer = False
            End If

            ' On product level 9 or higher a change of company between rows reopens QuickBooks on
            ' the next company and forces a break.
            If CommonM.thisPV >= 9 AndAlso UCase(TheQBCompanyRaw) <> UCase(nxtQBCompanyRaw) Then
                qbCommonQBOV3.DoCloseThenOpenQB(nxtQBCompany, "")
                DoNewTransType = True
            End If

            ' Example in grouping mode: customer "ACME" followed by "Beta" with the combo blank
            ' breaks. A next row lacking customer, account number, break data and reference, such
            ' as a blank row after the data, also breaks.
            If DoNewTransType OrElse CommonM.ChksARs(6).Checked OrElse
                (CommonM.ChksARs(4).Checked AndAlso ((UCase(qbCommonQBOV3.CustomerNm) <> UCase(NxtCustomer) AndAlso cboCustomer(L).Text = "") OrElse
                    (UCase(qbCommonQBOV3.CustomerJob) <> UCase(NxtCustomerJob) OrElse NoNewCustomer OrElse DoMultCompBreak OrElse DoNewTheRefNo) OrElse
                    (UCase(sAcctNo) <> UCase(AcctNo) AndAlso AcctNo <> "") OrElse
                    UCase(ThisBreakData) <> UCase(NxtBreakData) OrElse
                    (UCase(TrnsDateRaw) <> UCase(NxtTrnsDateRaw) AndAlso NxtTrnsDateRaw <> "" AndAlso TrnsDateRaw <> ""))) OrElse
                (NxtCustomer = "" AndAlso AcctNo = "" AndAlso NxtBreakData = "" AndAlso RefNo = "") Then
                CommonM.fnDebug("Do Sales Trans Breaking 1Row1Trans=" & CommonM.ChksARs(6).Checked &
                    ",c=" & qbCommonQBOV3.CustomerNm & "=nC=" & NxtCustomer &
                    ",j=" & qbCommonQBOV3.CustomerJob & "=nj=" & NxtCustomerJob &
                    ",cboc=" & cboCustomer(chkCustomerSorted.CheckState).Text &
                    ",RpCR=" & chkRPCombineRowsInto1.Checked &
                    ",tt=" & aTransImporterM.ThisTrnsType &
                    ",an=" & sAcctNo & "=uxna=" & AcctNo &
                    ",rn=" & TheRefNoRaw & "=nn=" & RefNo &
                    ",b=" & ThisBreakData & "=nb=" & NxtBreakData &
                    ",ttf=" & aTransImporterM.ThisTrnsField & "=nttf=" & NxtTrnsFld &
                    ",dt=" & TrnsDateRaw & "=ndt=" & NxtTrnsDateRaw &
                    ",i=" & J & "=ni=" & K, 5, False, True, True)
                ' HdrDone is cleared so the next transaction gets a fresh header, and
                ' DoSalesTransEnd receives the local sign multiplier.
                SpecialsM.LastWasNSOBol = False
                HdrDone = False
                If DoSalesTransEnd(MyDataSubTotalPrev, qbCommonQBOV3.TrnsAdd, SignChange, "DST", pOutReason) = False Then
                    If CommonM.retB = 2 Then
                        GoTo L5
                    End If
                End If
                CommonM.WhereAT = "DST at msg set len "

                CommonM.L = 3377

                ' CommonM.L holds the same constant; the no-lines warning fires only when
                ' MinReqSize is below it and the order has no lines, outside Receive Payment, and
                ' it also zeroes the running payment total.
                If 3377 > MinReqSize AndAlso aTransImporterM.iLineCntThisOrder = 0 Then
                    If aTransImporterM.FormInternal.optTempReceivePayment.Checked = False Then

                        CommonM.Msg = "Skipping transaction with no lines for " & qbCommonQBOV3.CustomerNm & ", row=" & CommonM.InCntWorkingOn
                        pOutReason = CommonM.Msg
                        ErrorHandling.DoErrorsNoReturnCancelStop(CommonM.Msg, "WARNING" & vbTab & CommonM.InCntWorkingOn & vbTab & qbCommonQBOV3.CustomerNm & CommonM.Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                        aTransImporterM.RPTotalSoFarDbl = 0
                        If CommonM.retB = 2 Then
                            lblMsg.Text = "Import Canceled (DST2770X)"
                            GoTo L5
                        End If
                    End If

                End If
                ' DoSpecials with False handles break-time specials, then tax lines are added when
                ' a transaction object exists, using the accumulated tax-validity flags.
                If DoSpecials(False, pOutReason) = False Then
                    If CommonM.retB = 2 Then GoTo L5
                End If
                If ThisTransAddObj IsNot Nothing Then
                    CommonM.WhereAT = "DSS, do add tax lines "
                    If AddTaxLines(ThisTransAddObj, CommonM.bGoodAll, CommonM.bGood, CommonM.Flds) = False Then
                        CommonM.fnDebug("Do the break - Do Trans Taxes failed ", 5, False, True, True)
                    End If
                Else
                    CommonM.fnDebug("My Trans Add Obj is nothing ", 5, False, True, True)
                End If

                CommonM.L = 3377

                CommonM.DoEvents()
                If aTransImporterM.bStop = True Then
                    aTransImporterM.bStopIgnore = False
                    CommonM.retB = 2
                    GoTo L5
                End If

                ' A transaction is sent only when the order is not skipped and it has lines, or
                ' when it is a Receive Payment.
                If CommonM.bSkipOrder = False Then
                    If aTransImporterM.iLineCntThisOrder > 0 OrElse aTransImporterM.FormInternal.optTempReceivePayment.Checked Then
                        aTransImporterM.ThisTransRet = Nothing
                        CommonM.WhereAT = "DST at Get Cust Tax Info "
                        If GetCustTaxInfoAndSetTransTaxItem(aTransImporterM.TheName, qbCommonQBOV3.TrnsAdd, "", "") = False AndAlso CommonM.retB = 2 Then
                            GoTo L5
                        End If

                        ' For Receive Payment with no payment amount column value, a payment
                        ' object is created if needed and its total set from the summed payment
                        ' lines. Example: lines of 40 and 60 give 100. A failed create ends the
                        ' call.
                        If aTransImporterM.DoingTrns.ToUpper.Replace(" ", "") = "ReceivePayment".ToUpper Then

                            CommonM.GetIfThereEither(Ord, cboColsPaymentAmtEn, False, Nothing, Nothing, False, CommonM.B3, "", 0, True, -4, "", "")
                            If Ord = "" Then
                                If aTransImporterM.PaymentLinesTotalAmtDbl <> 0 Then
                                    If qbCommonQBOV3.ReceivePaymentAdd Is Nothing Then
                                        If qbCommonQBOV3.aQBCom.ReceivePaymentAddSub(qbCommonQBOV3.ReceivePaymentAdd, qbCommonQBOV3.CustomerNm, "", aTransImporterM.TheDate, aTransImporterM.TheRefNo, aTransImporterM.PaymentLinesTotalAmtDbl, "",
                                                aTransImporterM.PaymentMethod, qbCommonQBOV3.Memo, aTransImporterM.Accnt2, "", True, "", "", aTransImporterM.UsePaymentARAccnt, "", Nothing, "", "",
                                                False, "", False, True, True, True, False, False, "", "", Date.MinValue, False, "", False, pOutReason) = False Then

                                            ErrorHandling.DoErrorsNoReturnStdCancel(CommonM.Msg, "ERROR", "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, 7, False, False, True, 1, False, Nothing)
                                            If CommonM.retB = 2 Then
                                                aTransImporterM.FormMain.lblMsg.Text = "Import Aborted (DRP2743XD)"
                                            End If
                                            GoTo L5
                                        End If
                                    End If
                                    qbCommonQBOV3.ReceivePaymentAdd.TotalAmt = aTransImporterM.PaymentLinesTotalAmtDbl

                                End If
                            End If
                        End If

                        CommonM.WhereAT = "DST at After Get Cust tax, do QuickBooks "
                        ' Sends the pending request; on success the returned transaction lands in
                        ' aTransImporterM.ThisTransRet for the follow-up steps.
                        bRequestOK = qbCommonQBOV3.qbDoRequest(QBTag & " XML", False, Nothing, Nothing, True, True,
                           Nothing, True, False, False, "", "", "", True, "", aTransImporterM.ThisTransRet, Nothing, Nothing, "")

                        ' Queued journal entries are posted only after a successful main request.
                        ' DoingTrns is switched to "GENERAL JOURNAL" for each post and restored
                        ' afterwards, and each success adds to the counts in slots 4 and 24. The
                        ' queue is cleared once all have been tried.
                        If bRequestOK AndAlso qbCommonQBOV3.JournalEntryAddsPostNormalLO IsNot Nothing AndAlso qbCommonQBOV3.JournalEntryAddsPostNormalLO.Count > 0 Then
                            iJECnt = 0
                            DoingTrnsSave = aTransImporterM.DoingTrns
                            aTransImporterM.DoingTrns = "GENERAL JOURNAL"
                            For Each qbCommonQBOV3.JournalEntryAdd In qbCommonQBOV3.JournalEntryAddsPostNormalLO
                                aTransImporterM.DoingTrns = "GENERAL JOURNAL"

                                CommonM.B = qbCommonQBOV3.qbDoRequest("Sales Item JEs", False, Nothing, Nothing, False, True,
                                    Nothing, False, False, False, "", sx, "", True, "", JournalEntryRetTmp, qbCommonQBOV3.JournalEntryAdd.Line.ToList(), qbCommonQBOV3.JournalEntryAdd, "")
                                If CommonM.B = False Then
                                    i = i
                                    aTransImporterM.DoingTrns = DoingTrnsSave
                                    ' A failed journal post ends the call only on Cancel;
                                    ' otherwise the remaining entries are still tried.
                                    If CommonM.retB = 2 Then GoTo L5
                                Else
                                    CommonM.TheCountsAR(4) += 1
                                    CommonM.TheCountsAR(24) += 1
                                    DoWriteLog("", "", "", "", "TRNS", sx, JournalEntryRetTmp, "Added", "")

                                    aTransImporterM.DoingTrns = DoingTrnsSave

                                    If CommonM.B AndAlso CommonM.retB = 2 Then GoTo L5
                                    iJECnt = iJECnt + 1
                                End If
                            Next
                            aTransImporterM.DoingTrns = DoingTrnsSave
                            qbCommonQBOV3.JournalEntryAddsPostNormalLO.Clear()
                        End If

                        ' For thisPV 1 or 2, each send counts toward the trial limit, including
                        ' failed ones, since the count is taken before bRequestOK is checked. With
                        ' a limit of 20 the 21st stops the import with retB 2.
                        If CommonM.thisPV = 1 OrElse CommonM.thisPV = 2 Then
                            CommonM.FreeTransCnt = CommonM.FreeTransCnt + 1
                            If CommonM.FreeTransCnt > CommonM.pvTrialMaxAR(0) AndAlso CommonM.pvTrialMaxAR(0) > 0 Then
                                lblMsg.Text = "Max Lite/Free/Trial Transactions reached "

                                MsgBox(lblMsg.Text)
                                CommonM.retB = 2
                                GoTo L5
                            End If
                        End If

                        ' Per-transaction accumulators are reset whether or not the request
                        ' worked, so the next transaction starts from zero lines and totals.
                        aTransImporterM.TaxItemPresentBol = False

                        aTransImporterM.RPTotalSoFarDbl = 0
                        aTransImporterM.PaymentLinesTotalAmtDbl = 0
                        aTransImporterM.iLineCntThisOrder = 0

                        ' On failure, Cancel ends the call; otherwise the row can be written out
                        ' for a redo when ChksARs(8) is checked, and the import continues.
                        If bRequestOK = False Then
                            CommonM.WhereAT = "DST at QuickBooks not worked "
                            If CommonM.retB = 2 Then GoTo L5

                            If CommonM.ChksARs(8).Checked Then
                                CommonM.WriteRedo()
                            End If
                            i = i
                        Else
                            CommonM.WhereAT = "DST at QuickBooks Woreked pst sales tran "

                            ' On success amounts are recorded, post-save steps run, the
                            ' transaction count in slot 4 rises and the result is logged; an
                            ' invoice-payment template also applies a payment to the new
                            ' transaction.
                            AddAmtsToArray(qbCommonQBOV3.ResponseList, "")

                            If DoPostSalesTrans(aTransImporterM.ThisTransRet, "", pOutReason) = False Then
                                If CommonM.retB = 2 Then GoTo L5
                            End If

                            CommonM.TheCountsAR(4) += 1
                            DoWriteLog("", "", "", "", "TRNS", "", aTransImporterM.ThisTransRet, "Added", "")

                            If aTransImporterM.FormInternal.optTempInvoicePayment.Checked Then
                                If DoInvoicePayment(aTransImporterM.ThisTransRet, "") = False Then
                                    If CommonM.retB = 2 Then GoTo L5
                                End If
                            End If
                        End If
                        aTransImporterM.RPTotalSoFarDbl = 0
                        qbCommonQBOV3.WhichRequestMsgSet = qbCommonQBOV3.RequestMsgSet
                        CommonM.WhereAT = "DST near end "

                    End If
                End If

                ' A skipped order has its request message set replaced the same way, so its unsent
                ' content is not carried into the next transaction.
                If CommonM.bSkipOrder = True Then
                    qbCommonQBOV3.WhichRequestMsgSet = qbCommonQBOV3.RequestMsgSet
                End If

                ' Shared after-break cleanup runs for every break, whether the transaction was
                ' sent, failed or skipped.
                DoCommonAfterBreak()
            End If

            ' Clearing retB on normal completion keeps this row's dialog answers from affecting
            ' the caller or the next row.
            CommonM.retB = 0
            CommonM.WhereAT = "DST at end "

        Catch ex As Exception
            ' Any unexpected error is reported with its number, message and inner message; the
            ' stack trace and the Stop are added only while testing.
            CommonM.Ern = Err.Number
            pOutReason = "do Sales trans Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If
            If CommonM.MyTesting AndAlso ex.StackTrace IsNot Nothing Then
                pOutReason = pOutReason & " " & ex.StackTrace
            End If
            If CommonM.MyTesting = True Then Stop

            ErrorHandling.DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & CommonM.InCntWorkingOn & vbTab & aTransImporterM.TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)

            ' The customer name and line array are cleared after an error so the failed
            ' transaction's lines are not carried into the next one.
            qbCommonQBOV3.CustomerNm = ""
            qbCommonQBOV3.IPPLineAR = Nothing
        End Try

        ' Reached only by normal completion or after a caught error; every jump to L5 bypasses
        ' this assignment.
        DoSalesTrans = True

' Jumps here return whatever DoSalesTrans last held: False unless an earlier assignment set True,
' as at the missing-header exit.
L5:

        If DoSalesTrans = False Then i = i

        ' The exit result and last reason are logged for every path, including the early exits.
        CommonM.fnDebug("Do Sales Trans Exit " & DoSalesTrans & " " & pOutReason, 5, False, True, True)

    End Function

End Class
