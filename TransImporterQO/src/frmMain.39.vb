' Turns one row of the imported sheet into purchase order, bill, vendor credit or check lines,
' driven by the column mappings and option lists on the main and settings forms. DoPurchaseTrans
' reads the header values (vendor, date, reference number) for this row and for the next one. For
' each horizontal group of columns and each split item it resolves the item, accounts,
' description, amounts and customer, adds a transaction header when one is due, and then adds the
' line through aQBCom. Form-level state such as retB, bSkipOrder, SkipSPLs, bDoHdrPurchase,
' HdrDone and the DoPurchaseTrans_ vendor, reference and date fields carries over between calls,
' so rows must be fed in sheet order. After the lines, a break test compares this row with the
' next and decides whether DoBreakPurchase closes the transaction.
Imports System.IO
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports Microsoft.Office.Interop
Imports Microsoft
Imports Intuit
Imports Intuit.Ipp
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.Security
Imports Intuit.Ipp.Exception
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.DataService
Imports MiscSupport
Imports QBOAPIV3DT

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when the row finishes normally, when the row is blank, when the order is being
    ''' skipped after failed list lookups, and when no header add object is available; every other
    ''' early exit and any exception return False. pOutReason carries the last error text back to
    ''' the caller. A retB of 2 means the operator chose cancel, and each cancel path leaves the Try
    ''' at once so the caller can stop the import.
    ''' </summary>
    Private Function DoPurchaseTrans(Optional ByRef pOutReason As String = "") As Boolean
        'post purchase trans (po, bill, check, vendor credit)

        Dim RowOp As Short, CellOp As Short, Op1 As Short, Op2 As Short, ItmCntr As Short
        Dim Ndx1 As Integer, I As Integer, J As Integer
        Dim TmpStr As String = "", StrX1 As String = "", res As String = "", TmpQ As String = ""
        Dim VendorStr As String, ColJ As String, TmpTheSpecText As String
        Dim InvStr As String, ColE As String, ColHHH As String, TmpAccnt4 As String
        Dim LineTax As String = "", TmpTax As String = ""
        Dim TmpStrA As String, TmpStrA2 As String, TmpStrB As String
        Dim TmpOk As Boolean, TmpBool As Boolean, F As Boolean
        Dim ItemAdd As Object, HdrAdd As Object, ItemRetL As Object
        Dim lit As Intuit.Ipp.Data.Item, enmType As Intuit.Ipp.Data.ItemTypeEnum
        Dim LineAddRs As String
        Dim TestingFlg As Boolean

        ' TestingFlg is the return value; it stays False unless a path below sets it just before
        ' leaving.
        TestingFlg = False
        Try

            ' retB is cleared so that a cancel or skip answer left over from an earlier row is not
            ' taken as one given during this row.
            retB = 0
            pOutReason = ""

            fnDebug("Do Purchase Trans entry ", 5, False, True, True)

            ' StrX1 starts as the whole row joined by spaces, and the log entry for a replaced
            ' expense account quotes it. Later steps reuse the variable for other field values,
            ' including the date text read just before the blank-line test.
            StrX1 = Trim(Join(Flds, " "))

            GetFldIfThere(TmpStr, pgmFTrnsType, True, 0, -99, "")

            ' The calls below that pass nxtFlds fill VendorStr, NxtRefNo and NxtTrnsDateRaw, which
            ' the break test at Wind compares with this row's values; the calls passing Nothing
            ' there fill this row's values.
            GetIfThereEither(TmpTheSpecText, cboColsShipToEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

            'in case the name is from a different column WITH prefix
            GetIfThereEither(TheName, cboColsNameEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            ' A prefix in txtPrefixNames is put in front of a non-empty name, with each "~" turned
            ' into a space; for example, prefix "EX~" and name "North" give "EX North".
            If txtPrefixNames.Text <> "" Then
                If TheName <> "" Then
                    TheName = Replace(txtPrefixNames.Text, "~", " ") & TheName
                End If
            End If

            ' Fallback order for TheName is the name column, then the vendor column (tried only
            ' when no vendor is chosen in cboVendors(0)), and finally the chosen vendor itself.
            If TheName = "" Then
                If cboVendors(0).Text = "" Then
                    GetIfThereEither(TheName, cboColsVendorEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                End If
            End If

            If TheName = "" Then
                TheName = cboVendors(0).Text
            End If

            'in case the name is from a different column
            GetIfThereEither(VendorStr, cboColsNameEn, False, Nothing, nxtFlds, False, False, "", 0, True, -4, "", "")

            ' VendorStr, read from the next row, follows its own fallback chain: name column,
            ' first billing-address column, vendor column (only with no vendor chosen), then
            ' cboVendors(0). The break test compares it with this row's vendor.
            If VendorStr = "" Then
                GetIfThereEither(VendorStr, cboColsBAddr1En, False, Nothing, nxtFlds, False, False, "", 0, True, -4, "", "")
            End If

            If VendorStr = "" Then
                If cboVendors(0).Text = "" Then
                    GetIfThereEither(VendorStr, cboColsVendorEn, False, Nothing, nxtFlds, False, False, "", 0, True, -4, "", "")
                End If
            End If

            If VendorStr = "" Then
                VendorStr = cboVendors(0).Text
            End If

            GetIfThereEither(TheDate, cboColsTrnsDateEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            ' A blank date cell falls back to the date picked in dtpTrnsDate, and
            ' TheDateStrOurFormat takes the result.
            If TheDate = "" Then
                TheDate = dtpTrnsDate.Value
            End If
            TheDateStrOurFormat = TheDate

            GetIfThereEither(TheRefNo, cboColsRefNoEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

            ' TheRefNoRaw keeps this row's reference number as read, so the break test can compare
            ' it with NxtRefNo, the next row's value.
            TheRefNoRaw = TheRefNo

            GetIfThereEither(NxtRefNo, cboColsRefNoEn, False, Nothing, nxtFlds, False, False, "", 0, True, -4, "", "")

            GetIfThereEither(qbCommonQBOV3.LineAmtStr, cboColsLineAmtEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

            GetIfThereEither(TrnsDateRaw, cboColsTrnsDateEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            GetIfThereEither(NxtTrnsDateRaw, cboColsTrnsDateEn, False, Nothing, nxtFlds, False, False, "", 0, True, -4, "", "")
            ' Only the part before the first space of each raw date is kept, so a cell holding a
            ' date followed by a time compares by date alone; text "X Y" becomes "X", and text
            ' without a space gives Ndx1 = 0 and stays unchanged.
            Ndx1 = InStr(TrnsDateRaw, " ")
            If Ndx1 > 0 Then
                TrnsDateRaw = Trim(Strings.Left(TrnsDateRaw, Ndx1 - 1))
            End If
            Ndx1 = InStr(NxtTrnsDateRaw, " ")
            If Ndx1 > 0 Then
                NxtTrnsDateRaw = Trim(Strings.Left(NxtTrnsDateRaw, Ndx1 - 1))
            End If

            WhereAT = "DTP, Set Dyna "
            ' The dynamic settings run only while DynaNotDoneThisRow is False, and the flag is set
            ' True first, so later calls treat them as done until the flag is reset. A failure
            ' with retB 6 jumps to the break test at Wind; any other failure leaves with False. A
            ' retB of 7 after the call also jumps to Wind, skipping all line work for this row.
            If DynaNotDoneThisRow = False Then
                DynaNotDoneThisRow = True
                If SetDynamicStuff(True, True, False, "") = False Then
                    If retB = 6 Then
                        pOutReason = "Dyna Failed 0 "
                        GoTo Wind
                    Else
                        WhereAT = "PI, Failure after Set Dyna Stuff "

                        pOutReason = "Dyna Failed 1"
                        Exit Try
                    End If

                End If

                If retB = 7 Then GoTo Wind

            End If

            'item inventory type from the data
            GetIfThereEither(TmpStr, cboColsSettingsItemTypeEn, False, aTransImporterM.FormMain.cboCol, Nothing, False, False, "", 0, True, -4, "", "")
            ' Only the first letter of the item-type cell counts, case-insensitively: "inventory"
            ' gives Inventory and "non-stock" gives Non-Inventory. When DoingQBOE is set, any
            ' non-empty value becomes Service. Any other letter raises an error, and only a cancel
            ' (retB 2) stops the row; otherwise work goes on with cboTempInvItemType unchanged.
            If TmpStr <> "" Then
                TmpQ = UCase(Strings.Left(TmpStr, 1))
                If (TmpQ = "S") OrElse (qbCommonQBOV3.DoingQBOE) Then
                    aTransImporterM.FormMain.cboTempInvItemType.Text = "Service"
                ElseIf (TmpQ = "I") Then
                    aTransImporterM.FormMain.cboTempInvItemType.Text = "Inventory"
                ElseIf (TmpQ = "N") Then
                    aTransImporterM.FormMain.cboTempInvItemType.Text = "Non-Inventory"
                ElseIf (TmpQ = "A") Then
                    aTransImporterM.FormMain.cboTempInvItemType.Text = "Assembly"
                ElseIf (TmpQ = "G") Then
                    aTransImporterM.FormMain.cboTempInvItemType.Text = "Group"
                Else
                    Msg = "Invalid Item Inventory type=" & TmpStr & " row=" & InCntWorkingOn
                    DoErrorsNoReturnCancel(Msg, "ERROR" & vbTab & InCntWorkingOn & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, Nothing)
                    If retB = 2 Then
                        lblMsg.Text = "Canceled (PI002381) " & Msg
                        pOutReason = lblMsg.Text
                        Exit Try
                    End If
                End If
            End If

            ' res holds the vendor read from the row so that, whatever GetDataFromFile leaves in
            ' VendorStr, the read value is put back below. A vendor missing from the translation
            ' table marks the order to be skipped, and retB 2 ends the row.
            res = VendorStr

            'a vendor in the excel rep
            If GetDataFromFile(DoPurchaseTrans_MyVendor, VendorStr, cboVendors(0), "", False, "") = False Then  'not in translation table
                bSkipOrder = True
                If retB = 2 Then
                    'operator has selected to cancel the entire import operation
                    Exit Try
                End If
            End If

            If res <> VendorStr Then
                VendorStr = res
            End If

            GetIfThereEither(NxtRefNo, cboColsRefNoEn, False, Nothing, nxtFlds, False, False, "", 0, True, -4, "", "")

            ' The quantity is checked only when a quantity column is mapped in cboCol(4). A
            ' non-numeric entry is reported and, unless the operator cancels, the row goes on.
            ' With FormatQty set, the quantity is reformatted; for example, "2" with "0.00"
            ' becomes "2.00".
            If cboCol(4).Text <> "" Then  'qty
                GetIfThereEither(qbCommonQBOV3.QtyStr, cboColsQty2En, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                If qbCommonQBOV3.QtyStr <> "" Then
                    If IsNumeric(qbCommonQBOV3.QtyStr) = False Then
                        pOutReason = "Quantity (" & qbCommonQBOV3.QtyStr & ") is not numeric row=" & Row
                        DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & TheName & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                        If retB = 2 Then
                            retB = 2
                            Exit Try
                        End If
                    End If

                End If

                If (qbCommonQBOV3.QtyStr <> "") And (FormatQty <> "") Then
                    qbCommonQBOV3.QtyStr = Format(Val(qbCommonQBOV3.QtyStr), FormatQty)
                End If
            End If

            GetIfThereEither(qbCommonQBOV3.QtyStr, 4, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

            ' Purchase-order mode takes the purchase class from cboClassPurchase. A template
            ' already held in UseTemplatePurchase is kept; otherwise the template comes from the
            ' template box (only when not a dynamic transaction) and then the template column.
            ' TheName falls back to the vendor column and the vendor box. DoPurchaseTrans_MyVendor
            ' is set to TheName, so the per-line vendor steps below find it already filled.
            If ChksARs(5).Checked = True Then  'purchase orders
                qbCommonQBOV3.ClassPurchase = B4DLM(cboClassPurchase.Text, "", "", Nothing)

                If UseTemplatePurchase = "" Then
                    If DoingDynaTrns = False Then
                        UseTemplatePurchase = B4DLM(cboTemplatePurchase.Text, "", "", Nothing)
                    End If

                    If UseTemplatePurchase = "" Then
                        GetIfThereEither(UseTemplatePurchase, cboColsTemplateEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                    End If
                End If

                If DoingDynaTrns = False Then
                    qbCommonQBOV3.TemplatePurchase = UseTemplatePurchase
                End If

                If TheName = "" Then
                    GetIfThereEither(TheName, cboColsVendorEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                End If

                If TheName = "" Then
                    TheName = cboVendors(ThisVendorNdxZero).Text
                End If

                TmpStr = TheName

                DoPurchaseTrans_MyVendor = TheName

            End If

            ItmCntr += 1
            If ItmCntr >= 99 Then
                ItmCntr = 0
                lblMsg.Text = "Reading Purchase row " & Format(Row, "#,###")
                lblMsg.Refresh()
            End If

            ' Op1 is the number of columns per repeated line group. Group RowOp reads its fields
            ' at CellOp = RowOp * Op1 columns to the right of the mapped ones; for example, with
            ' Op1 = 3, group 2 reads each mapped column six places further right.
            Op1 = Val(txtHorizontalFldCnt.Text)
            Op2 = Val(txtHorizontalMax.Text)

            WhereAT = "DPT, start LOOP " & CStr(Op1)
            ' A zero or blank group width becomes 1 so the offset arithmetic below still yields a
            ' valid column for group 0.
            If Op1 = 0 Then Op1 = 1
            ' Up to 1000 groups are tried. The loop ends when a group's line-amount column lies
            ' past the last used sheet column, or after the first group when no group width is
            ' entered.
            For RowOp = 0 To 999
                V = Nothing
                V2 = Nothing

                WhereAT = "DPT, LOOP " & CStr(RowOp)
                ItemSplitNdx = 0
                CellOp = RowOp * Op1

                ' Per-group values are cleared so nothing from the previous group or row leaks
                ' into this line.
                qbCommonQBOV3.Item = ""
                qbCommonQBOV3.Desc = ""
                aTransImporterM.PartNo = ""
                aTransImporterM.Accnt = ""
                aTransImporterM.Accnt2 = ""
                aTransImporterM.Accnt3 = ""
                AccntDepositTo = ""
                qbCommonQBOV3.ClassPurchaseLine = ""

                InvStr = ""
                ColE = ""
                TmpAccnt4 = ""

                ' For example, if the line-amount column maps to index 8, UsedColsSht is 12 and
                ' Op1 is 3, then group 1 checks 11 and runs, while group 2 checks 14 and ends the
                ' loop.
                Ndx1 = Col2Int(cboCol(cboColsLineAmtEn).Text, Nothing, "", -9, "", 0, "") + CellOp
                If Ndx1 > ExcelStuffM.UsedColsSht Then
                    Exit For
                End If

                WhereAT = "DPT, tax 111 " & CStr(RowOp)
                GetIfThereEither(LineTax, cboColsTaxCodeOnTransEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                GetIfThereEither(TmpTax, cboColsSalesTaxAmtEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

                ' The line class comes from this group's line-class field, optionally mapped
                ' through the line-class lookup table, and is then matched against the known class
                ' list so the stored full name is used. An unmatched class is kept as typed, and
                ' an empty one falls back to the header purchase class box.
                GetIfThereEither(qbCommonQBOV3.ClassPurchaseLine, pgmFLineClass, False, Nothing, Nothing, False, False, "", CellOp, True, -4, "", "")
                If aTransImporterM.FormSettings.lstOptLookupRep.GetItemChecked(1) Then 'checked then set the line class from the lookup table when available
                    qbCommonQBOV3.ClassPurchaseLine = MakeReplace(qbCommonQBOV3.ClassPurchaseLine, RepLineClassFndAR, RepLineClassAR, RepLCNdx, Nothing, "", False, Nothing, False, "", -4, False, "")
                End If

                If qbCommonQBOV3.ClassPurchaseLine <> "" Then
                    L3 = GetClassNdx(qbCommonQBOV3.ClassPurchaseLine)
                    If L3 > -1 Then
                        qbCommonQBOV3.ClassPurchaseLine = QBAPIV3Cl.ClassFNAR(L3)
                    End If
                Else
                    qbCommonQBOV3.ClassPurchaseLine = cboClassPurchase.Text
                End If

                WhereAT = "DPT, tax 222 " & CStr(RowOp) & "/" & LineTax & "/" & TmpTax

                'the items in QB
                If lstOptInput.GetItemChecked(1) = False Then
                    If Len(cboCol(1).Text) > 0 Then
                        WhereAT = "DPT, Get item" & CStr(RowOp) & "/" & LineTax & "/" & TmpTax

                        qbCommonQBOV3.Item = GetInvItem("", 0, 0, pOutReason)
                        WhereAT = "DPT, back from Get item" & CStr(RowOp) & "/" & LineTax & "/" & TmpTax & " item=" & qbCommonQBOV3.Item & " OutReason=" & pOutReason

                        If qbCommonQBOV3.Item = "" Then
                            If retB = 2 Then Exit Try
                            'skip this line (return badly)
                            If retB = 6 Then
                                bSkipLine = True
                            Else
                                If retB = 7 Then
                                    bSkipOrder = True
                                End If
                            End If
                        End If
                    ElseIf (lstOptSettingsPremier.GetItemChecked(1)) Then 'input data is actually Items from QB
                        qbCommonQBOV3.Item = GetInvItem("", CellOp, 0, "")
                        If qbCommonQBOV3.Item = "" Then
                            If retB = 2 Then Exit Try
                            If retB = 6 Then
                                bSkipLine = True
                            End If
                            If retB = 7 Then
                                bSkipOrder = True
                            End If
                        End If
                    ElseIf (lstOptSettingsPremier.GetItemChecked(2)) Then 'input data is actually Items from QB, but PartNo not included

                        qbCommonQBOV3.Item = GetInvItem("", CellOp, 0, "")
                        If qbCommonQBOV3.Item = "" Then
                            If retB = 2 Then Exit Try
                            If retB = 6 Then
                                bSkipLine = True
                            End If
                            If retB = 7 Then
                                bSkipOrder = True
                            End If
                        End If
                    Else
                        qbCommonQBOV3.Item = cboItem.Text

                    End If

                    InvStr = qbCommonQBOV3.Item
                End If
                WhereAT = "DPT, back from Get item 2222 " & CStr(RowOp) & "/" & LineTax & "/" & TmpTax & " item=" & qbCommonQBOV3.Item

                ' A split delimiter set for the current store lets one cell yield several lines,
                ' with "~" standing for a space. For example, delimiter "+" and item "A+B+C" give
                ' three entries and ItemSplitNdx 2, so the loop below runs three times. With no
                ' delimiter the array holds the single item and ItemSplitNdx stays 0. The
                ' delimiter is cached in ItemSplitDLM the first time it is seen.
                ReDim ItemSplitAR(0)
                ItemSplitAR(0) = qbCommonQBOV3.Item
                ItemSplitOrig = qbCommonQBOV3.Item
                If aTransImporterM.FormSettings.txtItemsSplit(ThisStoreNdx).Text <> "" Then
                    'split item and create multiple rows
                    If ItemSplitDLM = "" Then
                        ItemSplitDLM = Replace(aTransImporterM.FormSettings.txtItemsSplit(ThisStoreNdx).Text, "~", " ")
                    End If
                    ItemSplitAR = Split(qbCommonQBOV3.Item, ItemSplitDLM)

                    ItemSplitNdx = UBound(ItemSplitAR)
                    fnDebug("Do Purchase Trans - Split ndx=" & ItemSplitNdx & " Item=" & qbCommonQBOV3.Item, 5, False, True, True)
                End If

                WhereAT = "DPT, b4 split " & CStr(RowOp) & "/" & LineTax & "/" & TmpTax & " item=" & qbCommonQBOV3.Item & " Split Ndx=" & ItemSplitNdx
                ' Everything up to the matching Next builds and adds one line per split piece;
                ' qbCommonQBOV3.Item is replaced by the current piece, so all later steps see only
                ' that piece.
                For ItemSplitPtr = 0 To ItemSplitNdx
                    WhereAT = "DPT, split " & CStr(RowOp) & "/" & LineTax & "/" & TmpTax & " item=" & qbCommonQBOV3.Item & " Split Ndx=" & ItemSplitNdx & " ptr=" & ItemSplitPtr

                    qbCommonQBOV3.Item = ItemSplitAR(ItemSplitPtr)

                    qbCommonQBOV3.AmtStr = ""
                    ' This group's line amount is read and cleaned through FixAmt. An empty cell
                    ' leaves AmtStr empty, which the bill branch later turns into cost times
                    ' quantity.
                    GetIfThereEither(TmpStr, cboColsLineAmtEn, False, Nothing, Nothing, False, False, "", CellOp, True, -4, "", "")

                    If TmpStr <> "" Then
                        qbCommonQBOV3.AmtStr = FixAmt(TmpStr, False, True)
                    End If
                    V = Nothing
                    V2 = Nothing
                    ' The expense account is read from the first account column at this group's
                    ' offset. When Chks(13) is set, the value comes from the saved header-row copy
                    ' HdrFlds instead of the current row's Flds.
                    If (cboCol(cboColsAccnt1En).Text <> "") AndAlso (cboCol(cboColsAccnt1En).Text <> "") Then
                        'account name
                        If (Chks(13).Checked = True) Then  'sort shows header flds AS hdr flds in reports
                            'used to get the accnt ID from HDR list when sorted
                            aTransImporterM.Accnt = FixAccnt(HdrFlds(Col2Int(cboCol(cboColsAccnt1En).Text, Nothing, "", -9, "", 0, "") + CellOp), V, V2, "Num", "")

                        Else
                            aTransImporterM.Accnt = FixAccnt(Flds(Col2Int(cboCol(cboColsAccnt1En).Text, Nothing, "", -9, "", 0, "") + CellOp), V, V2, "Num", "")

                        End If

                        ' A master account is joined in front with ":". For example, master
                        ' "Expenses" and account "Rent" give "Expenses:Rent".
                        If aTransImporterM.FormMain.cboAccntMaster.Text <> "" Then   'so, if cboaccnt master <> blank, then accnt=master : accnt

                            ' With the master box set to AccntMasterUseLookupCon, the master part
                            ' is looked up from the account value in the expense-account lookup
                            ' table. A hit gives "found:account". A miss ("NOT FOUND" in
                            ' pOutReason) keeps the bare account; with Platinum option 0 on, it
                            ' also raises an error, and only a cancel turns that into an exit.
                            If aTransImporterM.FormMain.cboAccntMaster.Text = AccntMasterUseLookupCon Then
                                'try to find this Accnt value in the lookup rep
                                TmpStr = MakeReplace(aTransImporterM.Accnt, aTransImporterM.RepExpenseAccountFndAR, aTransImporterM.RepExpenseAccountRepAR, aTransImporterM.RepExpenseAccountNdx, Nothing, "", False, Nothing, False, "", -4, False, pOutReason)
                                If UCase(pOutReason) <> "NOT FOUND" Then
                                    aTransImporterM.Accnt = TmpStr & ":" & aTransImporterM.Accnt

                                Else
                                    If lstOptSettingsPlatinum.GetItemChecked(0) Then 'and no master = then error out and skip line
                                        pOutReason = "Account Not found in Lookup/Rep table account=" & aTransImporterM.Accnt & " Row=" & CStr(InCntWorkingOn)
                                        DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & aTransImporterM.Accnt & vbTab & vbTab & pOutReason, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, -4, False, False, True, False, Nothing)
                                        If retB = 2 Then Exit Try
                                    End If
                                End If
                            Else
                                aTransImporterM.Accnt = B4DLM(aTransImporterM.FormMain.cboAccntMaster.Text, "", "", Nothing) & ":" & aTransImporterM.Accnt 'this MASTER group/folder description to prepend to accnt
                            End If

                            ' An empty master leaves a leading colon, as in ":Rent", which is
                            ' stripped to "Rent".
                            If aTransImporterM.Accnt.StartsWith(":") Then
                                aTransImporterM.Accnt = Mid(aTransImporterM.Accnt, 2)
                            End If

                        End If

                        WhereAT = "DPT, accnt 000 accnt=" & aTransImporterM.Accnt & "/" & CStr(RowOp) & "/" & LineTax & "/" & TmpTax & " item=" & qbCommonQBOV3.Item & " Split Ndx=" & ItemSplitNdx & " ptr=" & ItemSplitPtr
                    End If

                    V = Nothing
                    V2 = Nothing

                    'EXPENSE ACCOUNT
                    If (aTransImporterM.Accnt <> "") AndAlso (thisPV >= 7) AndAlso (lstOptSettingsPremier.GetItemChecked(6)) Then
                        'premier
                        Ndx1 = QBAPIV3Cl.GetAccountNdx(aTransImporterM.Accnt, False, "", True, "", -3, False, 0, True, "", "", Nothing, "true", False, False, False, False, False, pOutReason)
                        If (Ndx1 < 0) Then
                            If retB = 2 Then Exit Try
                            If Not lstOptSettings.GetItemChecked(35) Then

                                'add account but do NOT add if in an LOE

                                If Not aQBRelated.AddTheAccount(aTransImporterM.Accnt, -78, "", "", "", "", "", "", pOutReason) Then
                                    If retB = 2 Then Exit Try
                                End If

                            Else
                                pOutReason = "Purchase Account not found. Account=" & aTransImporterM.Accnt & " row=" & Row & vbCrLf & "Continue?" & vbCrLf
                                DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & aTransImporterM.Accnt & vbTab & pOutReason, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                                If retB = 2 Then Exit Try
                            End If

                        End If
                    End If

                    'lookup the expense accnt
                    If (aTransImporterM.Accnt <> "") AndAlso aTransImporterM.FormSettings.lstOptLookupRep.GetItemChecked(3) Then
                        res = MakeReplace(aTransImporterM.Accnt, aTransImporterM.RepExpenseAccountFndAR, aTransImporterM.RepExpenseAccountRepAR, aTransImporterM.RepExpenseAccountNdx, Nothing, "", False, Nothing, False, "", -4, False, pOutReason)
                        If res <> aTransImporterM.Accnt Then
                            WriteLog("INFO" & vbTab & InCntWorkingOn & vbTab & aTransImporterM.Accnt & vbTab & aTransImporterM.Accnt & "Replaced with " & StrX1, False, False, "", "", "", "", "", "", "added")
                            aTransImporterM.Accnt = res

                        End If
                    End If

                    'here if no accnt put in a default acount from the cbo
                    If aTransImporterM.Accnt = "" Then
                        aTransImporterM.Accnt = FixAccnt(B4DLM(cboAccnt1Default.Text, "", "", Nothing), V, V2, "Num", "")
                    End If

                    WhereAT = "DPT, accnt 1 " & CStr(RowOp) & "/" & LineTax & "/" & TmpTax & " item=" & qbCommonQBOV3.Item & " Split Ndx=" & ItemSplitNdx & " ptr=" & ItemSplitPtr

                    ' Accnt3 comes from the transaction-account column, or from the header copy
                    ' when Chks(13) is set. Otherwise it is read from field slot 56 at this
                    ' group's offset through GetFldIfThere.
                    If (cboCol(cboColsAccntTransEn).Text <> "") AndAlso (cboCol(cboColsAccntTransEn).Text <> "") Then

                        If (Chks(13).Checked = True) Then  'sort shows header flds AS hdr flds in reports

                            'used to get the accnt ID from HDR list when sorted
                            aTransImporterM.Accnt3 = FixAccnt(HdrFlds(Col2Int(cboCol(cboColsAccntTransEn).Text, Nothing, "", -9, "", 0, "") + CellOp), V, V2, "Num", "")

                        Else
                            GetFldIfThere(TmpStr, 56, False, CellOp, -99, "")

                            aTransImporterM.Accnt3 = FixAccnt(TmpStr, V, V2, "Num", "")
                        End If
                    End If

                    ' On the first pass of a report-style import (Chks(18) set and no header
                    ' captured yet), transactions other than bills and vendor credits take the
                    ' expense account from the transaction-account column, overriding what was
                    ' found above.
                    If (Chks(18).Checked = True) AndAlso (HdrDone = False) Then  'add exl, get data from report, first time thru
                        fnDebug("DPT, from report " & CStr(RowOp) & "/" & LineTax & "/" & TmpTax & " item=" & qbCommonQBOV3.Item & " Split Ndx=" & ItemSplitNdx & " ptr=" & ItemSplitPtr, 5, False, True, True)
                        If (aTransImporterM.FormInternal.optTempBill.Checked) OrElse (aTransImporterM.FormInternal.optTempVendorCredit.Checked) Then
                            Ndx1 = Ndx1
                        ElseIf (cboCol(cboColsAccntTransEn).Text <> "") AndAlso (cboCol(cboColsAccntTransEn).Text <> "") Then  'misc
                            If (Chks(13).Checked = True) Then  'sort shows header flds AS hdr flds in reports
                                'used to get the accnt ID from HDR list when sorted
                                aTransImporterM.Accnt = FixAccnt(HdrFlds(Col2Int(cboCol(cboColsAccntTransEn).Text, Nothing, "", -9, "", 0, "") + CellOp), V, V2, "Num", "")

                            Else
                                GetFldIfThere(TmpStr, 56, False, CellOp, -99, "")

                                aTransImporterM.Accnt = FixAccnt(TmpStr, V, V2, "Num", "")
                            End If

                            WhereAT = "DPT, accnt 222 accnt=" & aTransImporterM.Accnt & "/" & CStr(RowOp) & "/" & LineTax & "/" & TmpTax & " item=" & qbCommonQBOV3.Item & " Split Ndx=" & ItemSplitNdx & " ptr=" & ItemSplitPtr

                        End If
                    End If
                    ' TmpAccnt4 remembers the account as found before the per-group fallbacks
                    ' below fill empty values.
                    TmpAccnt4 = aTransImporterM.Accnt

                    ' For empty accounts, Accnt and Accnt3 fall back to the account box for this
                    ' group, cboAccnt(RowOp), and Accnt3 then falls back to cboAccnt3Default.
                    If aTransImporterM.Accnt = "" Then
                        aTransImporterM.Accnt = FixAccnt(B4DLM(cboAccnt(RowOp).Text, "", "", Nothing), V, V2, "Num", "")
                    End If

                    'accnt3
                    If aTransImporterM.Accnt3 = "" Then
                        aTransImporterM.Accnt3 = FixAccnt(B4DLM(cboAccnt(RowOp).Text, "", "", Nothing), V, V2, "Num", "")
                    End If

                    If aTransImporterM.Accnt3 = "" Then
                        aTransImporterM.Accnt3 = FixAccnt(B4DLM(cboAccnt3Default.Text, "", "", Nothing), V, V2, "Num", "")
                    End If
                    WhereAT = "DPT, accnt 444 accnt3=" & aTransImporterM.Accnt3 & "/" & CStr(RowOp) & "/" & LineTax & "/" & TmpTax & " item=" & qbCommonQBOV3.Item & " Split Ndx=" & ItemSplitNdx & " ptr=" & ItemSplitPtr

                    ' This is the same Premier existence check as for the expense account, applied
                    ' to Accnt3 with its own error text.
                    If (aTransImporterM.Accnt3 <> "") AndAlso (thisPV >= 7) AndAlso (lstOptSettingsPremier.GetItemChecked(6)) Then
                        'premier
                        Ndx1 = QBAPIV3Cl.GetAccountNdx(aTransImporterM.Accnt3, False, "", True, "", -3, False, 0, True, "", "", Nothing, "true", False, False, False, False, False, pOutReason)
                        If (Ndx1 < 0) Then
                            If retB = 2 Then Exit Try
                            If Not lstOptSettings.GetItemChecked(35) Then

                                'add account but do NOT add if in an LOE

                                If Not aQBRelated.AddTheAccount(aTransImporterM.Accnt3, -78, "", "", "", "", "", "", pOutReason) Then
                                    If retB = 2 Then Exit Try
                                End If

                            Else
                                pOutReason = "Purchase Account (3) not found. Account=" & aTransImporterM.Accnt3 & " row=" & Row & vbCrLf & "Continue?" & vbCrLf
                                DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & aTransImporterM.Accnt3 & vbTab & pOutReason, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                                If retB = 2 Then Exit Try
                            End If

                        End If
                    End If

                    qbCommonQBOV3.Desc = ""
                    ' When chkDescApendToQB is on and an item is known, the description starts
                    ' with the item's stored description plus strDescSep. With no current index,
                    ' the cached item list is searched case-insensitively by full name or name. If
                    ' the item is still not found, it is queried and added to the cache, and the
                    ' description is used only if a valid index results.
                    If (qbCommonQBOV3.Item <> "") AndAlso (chkDescApendToQB.Checked = True) Then 'an Inv item is available

                        If (QBAPIV3Cl.ThisItemNdx < 0) Then 'fresh start
                            TmpStr = UCase(qbCommonQBOV3.Item)
                            'find the Item in the AR
                            For Ndx1 = 0 To QBAPIV3Cl.ItemXndx - 1
                                If (TmpStr = UCase(QBAPIV3Cl.ItemXFNAR(Ndx1))) OrElse (TmpStr = UCase(QBAPIV3Cl.ItemXNameAR(Ndx1))) Then
                                    QBAPIV3Cl.ThisItemNdx = Ndx1
                                    Exit For
                                End If
                            Next

                        End If

                        If (QBAPIV3Cl.ThisItemNdx < 0) Then
                            If aQBCom.ItemQuerySub(qbCommonQBOV3.Item, CType(1, QBCommonCL.ENActiveStatus), "", "", "", "", -9, "", Nothing, "", False, True, 100, "", ItemRetL, lit, enmType, False, "", "", Nothing, True, "", "", CType(-4, QBCommonCL.ENMatchCriterion), True, -5, "", "", Nothing, Nothing, Nothing, -33, Nothing, Nothing, False, 0, False, False, "", True, False, False, Nothing, False, "") Then
                                WhereAT = "DPT, AITARandCol /" & CStr(RowOp) & "/" & LineTax & "/" & TmpTax & " item=" & qbCommonQBOV3.Item & " Split Ndx=" & ItemSplitNdx & " ptr=" & ItemSplitPtr
                                QBAPIV3Cl.AddItemToARandCollection(qbCommonQBOV3.Item, lit, enmType, ItemRetL, -9999, False, Nothing, False, "")
                                WhereAT = "DPT, back AITARandCol /" & CStr(RowOp) & "/" & LineTax & "/" & TmpTax & " item=" & qbCommonQBOV3.Item & " Split Ndx=" & ItemSplitNdx & " ptr=" & ItemSplitPtr
                            End If
                        End If

                        If QBAPIV3Cl.ThisItemNdx > -1 Then
                            qbCommonQBOV3.Desc = QBAPIV3Cl.ItemXDescAR(QBAPIV3Cl.ThisItemNdx) & strDescSep
                        End If

                    End If

                    WhereAT = "DPT, b4 desc " & CStr(RowOp) & "/" & LineTax & "/" & TmpTax & " item=" & qbCommonQBOV3.Item & " Split Ndx=" & ItemSplitNdx & " ptr=" & ItemSplitPtr
                    ' Optional description fields (slots 7 to 16 and 109 to 114) are appended in
                    ' order, each followed by strDescSep, and empty cells are skipped. With
                    ' separator " / " and values "Red" and "Large", Desc becomes "Red / Large / ".
                    For Ndx1 = 7 To 16
                        TmpStr = cboCol(Ndx1).Text
                        If Len(TmpStr) > 0 Then ' this is a defined input col
                            'here we need to get the value from the file
                            GetIfThereEither(StrX1, Ndx1, False, Nothing, Nothing, False, False, "", CellOp, True, -4, "", "")
                            If Len(StrX1) > 0 Then
                                qbCommonQBOV3.Desc = Trim(qbCommonQBOV3.Desc & StrX1) & strDescSep
                            End If

                        End If

                    Next

                    For Ndx1 = 109 To 114
                        TmpStr = cboCol(Ndx1).Text
                        If Len(TmpStr) > 0 Then
                            GetIfThereEither(StrX1, Ndx1, False, Nothing, Nothing, False, False, "", CellOp, True, -4, "", "")
                            If Len(StrX1) > 0 Then
                                qbCommonQBOV3.Desc = Trim(qbCommonQBOV3.Desc & StrX1) & strDescSep
                            End If
                        End If
                    Next
                    'end of optional desc from the additional desc fields

                    If chkDescSepAppend.Checked = False Then
                        ' Unless chkDescSepAppend is on, one trailing separator is removed,
                        ' turning "Red / Large / " into "Red / Large".
                        If Strings.Right(qbCommonQBOV3.Desc, Len(strDescSep)) = strDescSep Then
                            qbCommonQBOV3.Desc = Strings.Left(qbCommonQBOV3.Desc, Len(qbCommonQBOV3.Desc) - Len(strDescSep))
                        End If

                    End If
                    ' ColE and ColHHH keep the description before the part number is merged in;
                    ' ColHHH is passed to the line add calls alongside Desc.
                    ColE = qbCommonQBOV3.Desc
                    ColHHH = qbCommonQBOV3.Desc

                    If Len(cboCol(0).Text) > 0 Then  'check to confirm part # is named
                        GetFldIfThere(aTransImporterM.PartNo, 0, False, CellOp, -99, "")
                    End If
                    'part no
                    If qbCommonQBOV3.Item = "" Then
                        'get the item from the data when cboItem is NOT set
                        If lstOptInput.GetItemChecked(1) = False Then
                            ' An item still empty at this point takes cboItem, but only when input
                            ' option 1 is unchecked.
                            qbCommonQBOV3.Item = cboItem.Text
                        End If
                    End If

                    'line amount
                    aQBRelated.LineAmountDbl = 0
                    ' LineAmountDbl starts at zero, so a group without a mapped line-amount column
                    ' does not carry a figure from the previous group into the checks below.
                    If Len(cboCol(cboColsLineAmtEn).Text) > 0 Then  'line amount
                        GetIfThereEither(aQBRelated.LineAmountStr, cboColsLineAmtEn, False, Nothing, Nothing, False, False, "", CellOp, True, -4, "", "")
                        aQBRelated.LineAmountDbl = FixVal(qbCommonQBOV3.LineAmtStr, False, True)
                    End If

                    'price
                    If cboCol(2).Text <> "" Then

                        ' Price and cost cells are reformatted with FormatPrice and FormatCost
                        ' when present. An empty cell leaves the string empty, so later steps can
                        ' tell "not given" from zero.
                        GetIfThereEither(qbCommonQBOV3.PriceStr, 2, False, Nothing, Nothing, False, False, "", CellOp, True, -4, "", "")
                        If (qbCommonQBOV3.PriceStr <> "") Then

                            D = Val(qbCommonQBOV3.PriceStr)

                            qbCommonQBOV3.PriceStr = Format(D, FormatPrice)
                        End If

                    End If

                    If cboCol(3).Text <> "" Then  'item cost

                        GetIfThereEither(qbCommonQBOV3.CostStr, 3, False, Nothing, Nothing, False, False, "", CellOp, True, -4, "", "")
                        If qbCommonQBOV3.CostStr <> "" Then
                            D = FixVal(qbCommonQBOV3.CostStr, False, True)
                            qbCommonQBOV3.CostStr = Format(D, FormatCost)
                        End If

                    End If

                    ' Cost and price are multiplied by SignChange, so -1 flips the sign, and then
                    ' divided evenly across the ItemSplitNdx + 1 split pieces. For example, a cost
                    ' of 30 split into three items (ItemSplitNdx 2) gives 10 per line, while an
                    ' unsplit item divides by 1.
                    If (qbCommonQBOV3.CostStr <> "") Then
                        qbCommonQBOV3.CostStr = CStr(SignChange * FixVal(qbCommonQBOV3.CostStr, False, True))

                        If (ItemSplitNdx > -1) AndAlso (qbCommonQBOV3.CostStr <> "") Then
                            D = Val(qbCommonQBOV3.CostStr) / (ItemSplitNdx + 1)
                            qbCommonQBOV3.CostStr = Format(D, FormatAmt)
                        End If
                    End If

                    If (qbCommonQBOV3.PriceStr <> "") Then
                        qbCommonQBOV3.PriceStr = CStr(SignChange * FixVal(qbCommonQBOV3.PriceStr, False, True))

                        If (ItemSplitNdx > -1) AndAlso (qbCommonQBOV3.PriceStr <> "") Then
                            D = Val(qbCommonQBOV3.PriceStr) / (ItemSplitNdx + 1)
                            qbCommonQBOV3.PriceStr = Format(D, FormatAmt)
                        End If

                    End If

                    ' The line amount and the amount string get the same sign change but are not
                    ' divided across split pieces.
                    If (aQBRelated.LineAmountStr <> "") Then
                        aQBRelated.LineAmountStr = CStr(SignChange * FixVal(aQBRelated.LineAmountStr, False, True))
                    End If

                    If (qbCommonQBOV3.AmtStr <> "") Then
                        qbCommonQBOV3.AmtStr = Format(SignChange * Val(qbCommonQBOV3.AmtStr), FormatAmt)
                    End If

                    aQBRelated.LineAmountDbl = FixVal(aQBRelated.LineAmountStr, False, True)

                    ' When the line carries anything, the part number is joined to the description
                    ' with the separator from txtPartNoSep, line feeds removed. Part-number
                    ' options 0 and 3 leave Desc alone, option 2 puts the description first, and
                    ' any other option puts the part number first. With "-", "A1" and "Bolt" give
                    ' "Bolt-A1" or "A1-Bolt".
                    If (qbCommonQBOV3.Item <> "") OrElse (aTransImporterM.PartNo <> "") OrElse (qbCommonQBOV3.Desc <> "") OrElse (qbCommonQBOV3.AmtStr <> "") OrElse (aTransImporterM.Accnt <> "") Then
                        TmpStr = Replace(aTransImporterM.FormSettings.txtPartNoSep.Text, vbLf, "")
                        If aTransImporterM.FormSettings.optPartNo(0).Checked = False AndAlso aTransImporterM.FormSettings.optPartNo(3).Checked = False Then
                            If aTransImporterM.FormSettings.optPartNo(2).Checked = True Then
                                'desc first
                                qbCommonQBOV3.Desc = Trim(qbCommonQBOV3.Desc & TmpStr & aTransImporterM.PartNo)
                            Else
                                'partno first
                                qbCommonQBOV3.Desc = Trim(aTransImporterM.PartNo & TmpStr & qbCommonQBOV3.Desc)
                            End If
                        End If
                    End If

                    ' The line's vendor is resolved only when not already known for this order:
                    ' the name column with prefix, then the vendor column, then the selected
                    ' vendor box. B keeps the result of the name read and is handed to the next
                    ' name read below.
                    If (Len(cboCol(cboColsNameEn).Text) > 0) AndAlso (DoPurchaseTrans_MyVendor = "") Then
                        B = GetIfThereEither(DoPurchaseTrans_MyVendor, cboColsNameEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")  'vendor
                        If (txtPrefixNames.Text <> "") AndAlso (DoPurchaseTrans_MyVendor <> "") Then
                            DoPurchaseTrans_MyVendor = Replace(txtPrefixNames.Text, "~", " ") & DoPurchaseTrans_MyVendor
                        End If

                    End If
                    If (DoPurchaseTrans_MyVendor = "") AndAlso (Len(cboCol(cboColsVendorEn).Text) > 0) Then
                        GetIfThereEither(DoPurchaseTrans_MyVendor, cboColsVendorEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")  'misc name/vendor
                    End If

                    If (DoPurchaseTrans_MyVendor = "") Then
                        DoPurchaseTrans_MyVendor = cboVendors(ThisVendorNdxZero).Text
                    End If

                    qbCommonQBOV3.custNm = ""
                    ' The customer comes from the line-entity column at this group's offset.
                    ' GetDataFromFileLookups may replace it with a mapped name, which is kept
                    ' unless it is empty or "/". With no customer, the first visible customer box
                    ' supplies one.
                    If Len(cboCol(cboColsLineEntityEn).Text) > 0 Then
                        qbCommonQBOV3.custNm = Flds(Col2Int(cboCol(cboColsLineEntityEn).Text, Nothing, "", -9, "", 0, "") + CellOp)
                        GetIfThereEither(qbCommonQBOV3.custNm, cboColsLineEntityEn, False, Nothing, Nothing, False, False, "", CellOp, True, -4, "", "")
                    End If

                    If qbCommonQBOV3.custNm <> "" Then
                        If GetDataFromFileLookups(TmpStr, StrX1, cboCustomer(chkCustomerSorted.CheckState), res, "C", pOutReason) = False Then
                            If retB = 2 Then
                                'user cancel code
                                Exit Try
                            End If
                        Else
                            If (TmpStr <> "") AndAlso (TmpStr <> "/") Then
                                qbCommonQBOV3.custNm = TmpStr
                            End If
                        End If
                    End If 'end of optional cust name in col from input to pgm

                    If (qbCommonQBOV3.custNm = "") AndAlso (cboCustomer(0).Visible = True) Then
                        qbCommonQBOV3.custNm = cboCustomer(0).Text
                    End If
                    If (qbCommonQBOV3.custNm = "") AndAlso (cboCustomer(1).Visible = True) Then
                        qbCommonQBOV3.custNm = cboCustomer(1).Text
                    End If

                    ' Markup, service date and manufacturer number are read straight from Flds at
                    ' the mapped column plus CellOp.
                    qbCommonQBOV3.sMarkUP = ""
                    If (Len(cboCol(6).Text) > 0) Then
                        qbCommonQBOV3.sMarkUP = Flds(Col2Int(cboCol(6).Text, Nothing, "", -9, "", 0, "") + CellOp)
                    End If

                    'the service date entry
                    sServiceDate = ""
                    If (Len(cboCol(cboColsServiceDateEn).Text) > 0) Then
                        sServiceDate = Flds(Col2Int(cboCol(cboColsServiceDateEn).Text, Nothing, "", -9, "", 0, "") + CellOp)
                    End If

                    MfgNo = ""
                    If (Len(cboCol(cboColsMfgNoEn).Text) > 0) Then
                        MfgNo = Flds(Col2Int(cboCol(cboColsMfgNoEn).Text, Nothing, "", -9, "", 0, "") + CellOp)
                    End If

                    WhereAT = "DPT, 44444 " & CStr(RowOp) & "/" & LineTax & "/" & TmpTax & " item=" & qbCommonQBOV3.Item & " Split Ndx=" & ItemSplitNdx & " ptr=" & ItemSplitPtr

                    qbCommonQBOV3.CustomerNm = qbCommonQBOV3.custNm

                    ' Vendor, reference number and date are read again to identify this row's
                    ' header. The date is parsed into Dt1 only when the read reports success and
                    ' the text is non-empty, so an empty date keeps the earlier Dt1, while text
                    ' that does not parse sets it to DateTime.MinValue.
                    GetIfThereEither(res, cboColsNameEn, True, Nothing, Nothing, False, B, "", 0, True, -4, "", pOutReason)  'vendor
                    GetIfThereEither(TmpStr, cboColsRefNoEn, True, Nothing, Nothing, False, B1, "", 0, True, -4, "", pOutReason)  'Ref no
                    GetIfThereEither(StrX1, cboColsTrnsDateEn, True, Nothing, Nothing, False, B2, "", 0, True, -4, "", pOutReason)  'txn date

                    If B2 AndAlso (StrX1 <> "") Then
                        DateTime.TryParse(StrX1, Dt1)
                    End If

                    'the hdr matches when vendor, ref no and date are all the same
                    If UCase(DoPurchaseTrans_MyVendor_new) = res Then
                        If (DoPurchaseTrans_RefNo <> "") AndAlso (TmpStr = DoPurchaseTrans_RefNo) AndAlso (Dt1 = DoPurchaseTrans_Date) Then
                            Ndx1 = Ndx1
                        Else
                            bSkipOrder = False 'next row=diff hdr
                            aTransImporterM.bStop = False
                        End If
                    Else
                        bSkipOrder = False 'next row=diff hdr
                        aTransImporterM.bStop = False

                        bDoHdrPurchase = True

                    End If
                    DoPurchaseTrans_MyVendor_new = res
                    DoPurchaseTrans_RefNo = TmpStr
                    DoPurchaseTrans_Date = Dt1

                    qbCommonQBOV3.VendorName = DoPurchaseTrans_MyVendor

                    ' The resolved accounts are copied into the shared fields before the list
                    ' lookups and header add that follow.
                    TheAccnt = aTransImporterM.Accnt
                    TheAccnt2 = aTransImporterM.Accnt2
                    TheAccnt3 = aTransImporterM.Accnt3
                    TheAccntDepositTo = AccntDepositTo

                    ' DoListLookups checks the row's names against the dropdown lists, and success
                    ' jumps to Step2. On failure the operator is asked: retB 6 retries, up to four
                    ' attempts in all, and Cancel ends the row. Any other answer, or a fourth
                    ' failure, falls through to set both SkipSPLs and bSkipOrder. A skip flag
                    ' already set on entry leaves the split loop.
                    J = 0
                    Do
                        If SkipSPLs OrElse bSkipOrder Then
                            Exit For
                        End If
                        If qbCommonQBOV3.DoListLookups(Flds, "P", pOutReason) Then 'check dropdown lists
                            GoTo Step2
                        End If
                        If retB = 2 Then Exit Try
                        'was canceled by user, so quit
                        If SkipSPLs OrElse bSkipOrder Then
                            Exit Try
                        End If
                        J = J + 1

                        pOutReason = "Could not add purchase/check line do to missing list items in QuickBooks Name=" & DoPurchaseTrans_MyVendor &
                            vbCrLf & " Row#=" & Row & vbCrLf & pOutReason
                        DoErrorsNoReturnStdCancel(pOutReason, "ERROR", "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, 7, False, False, True, 1, False, Nothing)
                    Loop While (retB = 6) AndAlso (J < 4)
                    If (retB = 2) Then  'CANCEL importing
                        Exit Try
                    End If
                    SkipSPLs = True
                    bSkipOrder = True

Step2:
                    ' A skipped order leaves the row at once, returning True, with bDoHdrPurchase
                    ' set so a header is requested again on a later row.
                    If bSkipOrder OrElse SkipSPLs Then
                        TestingFlg = True
                        bDoHdrPurchase = True
                        Exit Try
                    End If
                    ' Headers are added only on the first group and first split piece of a row.
                    ' Without ChksARs(4), a header is added only for the sheet's first data row,
                    ' using the selected vendor or, when none is chosen, the name column with
                    ' prefix. Checks and bill payment checks get an empty account and other types
                    ' get Accnt3; a failed add skips the order.
                    If (RowOp = 0) AndAlso (ItemSplitPtr = 0) Then

                        If (ChksARs(4).Checked = False) AndAlso (InCntWorkingOn = ExcelStuffM.RowStart) Then
                            'for account then vendor then add hdr
                            DoPurchaseTrans_MyVendor = cboVendors(ThisVendorNdxZero).Text
                            If (cboVendors(ThisVendorNdxZero).Text) = "" Then
                                TmpStr = cboCol(cboColsNameEn).Text
                                DoPurchaseTrans_MyVendor = ""
                                bHdrDoneButNeedsCust = True
                                If (TmpStr <> "") Then
                                    GetIfThereEither(DoPurchaseTrans_MyVendor, cboColsNameEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")  'vendor
                                    If (txtPrefixNames.Text <> "") AndAlso (DoPurchaseTrans_MyVendor <> "") Then
                                        DoPurchaseTrans_MyVendor = Replace(txtPrefixNames.Text, "~", " ") & DoPurchaseTrans_MyVendor
                                    End If
                                End If
                            End If

                            WhereAT = "DPT, b4 add hdr p " & CStr(RowOp) & "/" & LineTax & "/" & TmpTax & " item=" & qbCommonQBOV3.Item & " Split Ndx=" & ItemSplitNdx & " ptr=" & ItemSplitPtr

                            If (aTransImporterM.FormInternal.optTempBillPaymentCheck.Checked = True) OrElse (aTransImporterM.FormInternal.optTempCheck.Checked = True) Then
                                TmpOk = AddTrnsHdrPurchase(DoPurchaseTrans_MyVendor, qbCommonQBOV3.ShipMethod, VendorStr, "", pOutReason)
                            Else
                                TmpOk = AddTrnsHdrPurchase(DoPurchaseTrans_MyVendor, qbCommonQBOV3.ShipMethod, VendorStr, aTransImporterM.Accnt3, pOutReason)
                            End If
                            WhereAT = "DPT, after add hdr p worked=" & TmpOk & " lhc=" & CStr(RowOp) & "/" & LineTax & "/" & TmpTax & " item=" & qbCommonQBOV3.Item & " Split Ndx=" & ItemSplitNdx & " ptr=" & ItemSplitPtr

                            If (TmpOk = False) Then  'the hdr add to purchases failed

                                bSkipOrder = True
                                If (retB = 2) Then
                                    lblMsg.Text = "Operation terminated (DPS33)"
                                    SetCtls(True)
                                    Exit Try
                                End If
                            End If

                        ElseIf (ChksARs(4).Checked = True) Then
                            ' With ChksARs(4), a header is added whenever bDoHdrPurchase asks for
                            ' one. Its account is Accnt3, or Accnt2 for bill payment types; the
                            ' payables box replaces it when set, and the transaction-account
                            ' column fills it when still empty. Success clears bDoHdrPurchase and
                            ' SkipSPLs, and failure skips the order.
                            If bDoHdrPurchase Then  'set by the test for when to do the next order data
                                bSkipOrder = False  'lines without a hdr do strange things in QB
                                bSkipOrder = False
                                TmpStr = aTransImporterM.Accnt3
                                If DoingTrns = "BILLPAYMENTCHECK" OrElse DoingTrns = "BILLPAYMENT" OrElse DoingTrns = UCase("BillPaymentCreditCard") Then
                                    TmpStr = aTransImporterM.Accnt2
                                End If
                                If cboAccntPayables.Text <> "" Then
                                    TmpStr = cboAccntPayables.Text
                                End If
                                If TmpStr = "" Then
                                    GetIfThereEither(TmpStr, cboColsAccntTransEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                                End If

                                If AddTrnsHdrPurchase(DoPurchaseTrans_MyVendor, qbCommonQBOV3.ShipMethod, VendorStr, TmpStr, "") = False Then
                                    'PO/bill hdr failed to add because the vendor was not found in the QB

                                    bSkipOrder = True
                                    If (retB = 2) Then
                                        Exit Try
                                    End If
                                    bSkipOrder = True
                                Else
                                    ' A skip the header set (GetHdrData: an invalid date, for
                                    ' example) is kept for the break.
                                    bDoHdrPurchase = False
                                    SkipSPLs = False
                                End If
                            End If
                        ElseIf (ChksARs(6).Checked = True) AndAlso bDoHdrPurchase Then
                            ' ChksARs(6) works the same way, except that checks and bill payment
                            ' checks use only the payables box, and other types use Accnt3 unless
                            ' the payables box is set.
                            bSkipOrder = False  'lines without a hdr do strange things in QB
                            If (aTransImporterM.FormInternal.optTempBillPaymentCheck.Checked = True) OrElse (aTransImporterM.FormInternal.optTempCheck.Checked = True) Then
                                TmpStr = ""
                                If cboAccntPayables.Text <> "" Then
                                    TmpStr = cboAccntPayables.Text
                                End If
                                TmpBool = AddTrnsHdrPurchase(DoPurchaseTrans_MyVendor, qbCommonQBOV3.ShipMethod, VendorStr, TmpStr, "")
                            Else
                                TmpStr = aTransImporterM.Accnt3
                                If cboAccntPayables.Text <> "" Then
                                    TmpStr = cboAccntPayables.Text
                                End If
                                TmpBool = AddTrnsHdrPurchase(DoPurchaseTrans_MyVendor, qbCommonQBOV3.ShipMethod, VendorStr, TmpStr, "")
                            End If
                            If (TmpBool = False) Then
                                'PO/bill hdr failed to add because the vendor was not found in the QB

                                bSkipOrder = True
                                If (retB = 2) Then
                                    Exit Try
                                End If
                            Else
                                bDoHdrPurchase = False
                                bSkipOrder = False
                            End If
                        End If
                    End If

                    ' A row whose fields are all blank adds no line and skips the break test,
                    ' returning True.
                    If (Trim(Join(Flds, "")) = "") Then
                        GoTo GetOut
                    End If

                    'LINE level code begins here
                    If qbCommonQBOV3.Item = "" Then
                        ColHHH = qbCommonQBOV3.Desc
                    End If

                    ' The header object the line attaches to is chosen by transaction type in this
                    ' order: bill, vendor credit, check, purchase order. With none selected, the
                    ' row ends as a critical error and returns False.
                    HdrAdd = qbCommonQBOV3.PurchaseOrderAdd
                    If aTransImporterM.FormInternal.optTempBill.Checked Then
                        HdrAdd = qbCommonQBOV3.BillAdd
                    ElseIf aTransImporterM.FormInternal.optTempVendorCredit.Checked Then
                        HdrAdd = qbCommonQBOV3.VendorCreditAdd
                    ElseIf aTransImporterM.FormInternal.optTempCheck.Checked Then
                        HdrAdd = qbCommonQBOV3.CheckAdd
                    ElseIf ChksARs(5).Checked OrElse aTransImporterM.FormInternal.Chks(5).Checked Then
                        HdrAdd = qbCommonQBOV3.PurchaseOrderAdd
                    Else
                        Msg = "Trns Type not checked in Do Purchase Trns row=" & InCntWorkingOn
                        DoErrorsNoReturn(Msg, "CRITICAL" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                        Exit Try
                    End If

                    ' Without a header object no line can be attached, so the row ends returning
                    ' True with a reason.
                    If HdrAdd Is Nothing Then
                        TestingFlg = True
                        pOutReason = "My Add Obj = nothing "
                        Exit Try
                    End If

                    ' A non-numeric price is reported only when no amount is given. In that case
                    ' this piece adds no line and work goes on with the next piece or group.
                    If (Len(qbCommonQBOV3.PriceStr) > 0) AndAlso (IsNumeric(qbCommonQBOV3.PriceStr) = False) AndAlso (qbCommonQBOV3.AmtStr = "") Then
                        Msg = "Price on row=" & InCntWorkingOn & " is invalid"
                        DoErrorsNoReturn(Msg, "ERROR" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                    Else
                        ' With settings option 3, a line whose quantity is empty or zero and whose
                        ' cost and line amount are both zero leaves the split loop without adding
                        ' anything.
                        If (qbCommonQBOV3.QtyStr = "") OrElse (FixVal(qbCommonQBOV3.QtyStr, False, True) = 0) Then
                            If (FixVal(qbCommonQBOV3.CostStr, False, True) = 0) AndAlso (aQBRelated.LineAmountDbl = 0) AndAlso lstOptSettings.GetItemChecked(3) Then
                                retB = 0
                                fnDebug("Do Purchase Trans - Skipping Qty 0 record=" & InCntWorkingOn & ", Item=" & qbCommonQBOV3.Item, 5, False, True, True)
                                Exit For
                            End If
                        End If

                        ' The line amount, cost and quantity are reread at offset 0, and zero
                        ' values are blanked. Their text is joined with StrX1, which here holds
                        ' the date read above. If all of it and the quantity are empty, the split
                        ' loop ends without a line unless dynamic option 0 is on.
                        GetIfThereEither(ColJ, cboColsLineAmtEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                        TmpQ = ColJ
                        If Val(TmpQ) = 0 Then
                            TmpQ = ""
                        End If
                        GetIfThereEither(TmpStr, 3, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                        If Val(TmpStr) = 0 Then
                            TmpStr = ""
                        End If
                        GetIfThereEither(qbCommonQBOV3.QtyStr, 4, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                        If (qbCommonQBOV3.QtyStr <> "") AndAlso (IsNumeric(qbCommonQBOV3.QtyStr) = False) Then
                            pOutReason = "Quantity value (" & qbCommonQBOV3.QtyStr & ") is not numeric row=" & Row
                            DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & TheName & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                            If retB = 2 Then
                                retB = 2
                                Exit Try
                            End If
                        End If
                        If Val(qbCommonQBOV3.QtyStr) = 0 Then
                            qbCommonQBOV3.QtyStr = ""
                        End If
                        GetIfThereEither(TmpQ, cboColsLineAmtEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                        If Val(TmpQ) = 0 Then
                            TmpQ = ""
                        End If
                        GetIfThereEither(res, 3, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                        If Val(res) = 0 Then
                            res = ""
                        End If
                        res = Trim(ColJ & TmpStr & StrX1 & res & TmpQ)
                        If (lstOptDyna.GetItemChecked(0) = False) AndAlso (res = "") AndAlso (qbCommonQBOV3.QtyStr = "") Then
                            Exit For
                        End If

                        ' With chkCustomVCAddAmt2, the second amount column is added to the cost,
                        ' and when the item is split into more than two pieces the sum is divided
                        ' and rounded to cents. For example, cost 10 and second amount 5 give 15,
                        ' and with ItemSplitNdx 2 each piece gets 5.
                        If aTransImporterM.FormSettings.chkCustomVCAddAmt2.Checked Then
                            GetIfThereEither(TmpStr, cboColsLineAmt2En, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                            If TmpStr <> "" Then
                                D = Val(qbCommonQBOV3.CostStr)
                                D2 = FixVal(TmpStr, False, True) + D
                                If ItemSplitNdx > 1 Then
                                    D2 = Math.Round(D2 / (ItemSplitNdx + 1), 2)
                                End If
                                qbCommonQBOV3.CostStr = Format(D2, FormatAmt)
                            End If
                        End If

                        WhereAT = "DPT Add Line "

                        ' On the first pass of a report-style import, this row is stored as the
                        ' header row (HdrFlds, plus an uppercase copy in hdrUCFlds) and no line is
                        ' added. HdrDone stays set until a break clears it.
                        If (Chks(18).Checked = True) AndAlso (HdrDone = False) Then 'add exl, get data from report, first time thru
                            HdrFlds = VB6CopyArray(Flds)
                            hdrUCFlds = HdrFlds.Clone()
                            For Ndx1 = 0 To hdrUCFlds.Count - 1
                                hdrUCFlds(Ndx1) = UCase(hdrUCFlds(Ndx1))
                            Next
                            HdrDone = True
                            Exit For
                        End If
                        TmpStrA = ""
                        TmpStrA2 = ""
                        TmpStrB = ""

                        ' For a purchase order line, TmpStrA "N" flags a line without a customer.
                        ' On failure the operator is prompted and the row ends, returning False.
                        If ChksARs(5).Checked OrElse aTransImporterM.FormInternal.Chks(5).Checked Then  'purchase order
                            If (qbCommonQBOV3.custNm = "") Then
                                TmpStrA = "N"
                            End If

                            fnDebug("Do Purchase Trans - Go to aQBCom Name=" & DoPurchaseTrans_MyVendor & " Item=" & qbCommonQBOV3.Item & " Accnt=" & TmpStrB, 5, False, True, True)

                            If aQBCom.PurchaseLineAddSub(qbCommonQBOV3.IPPLineAR, DoPurchaseTrans_MyVendor, sTrnsDate, qbCommonQBOV3.Item, "", qbCommonQBOV3.QtyStr, qbCommonQBOV3.CostStr, qbCommonQBOV3.LineAmtStr,
                                    qbCommonQBOV3.Desc, qbCommonQBOV3.custNm, "", qbCommonQBOV3.ClassPurchaseLine, "", ColHHH, TmpStrB, TmpStrA2, LineTax, "", Nothing, Nothing, False, F, False, Nothing, TmpStrA, pOutReason) = False Then

                                pOutReason = "Add Purchase Order line item (" & qbCommonQBOV3.Item & ") failed " & pOutReason & " Name=" & TheName & " Row#=" & InCntWorkingOn
                                DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                                If retB = 7 Then
                                    If retB = 2 Then
                                        Exit For
                                    End If
                                End If
                                Exit Try

                            End If
                            iLineCntThisOrder = iLineCntThisOrder + 1  'bad line adds cause this to = 0 which = error in create invoice process

                            ' Premier purchase order lines also get a class from field slot 151
                            ' when no account was passed. A failure to create it ends the row
                            ' after an error prompt.
                            If (thisPV >= 7) AndAlso (TmpStrB = "") AndAlso (DoingTrns = "PURCHORD") Then
                                'premier add class to the po line if we have a class to add

                                'look for class to put in line item from master col data
                                GetIfThereEither(TmpStr, 151, False, Nothing, Nothing, False, B4, "", 0, True, -4, "", pOutReason)

                                If (TmpStr <> "") AndAlso (DoLineClassification(TmpStr, "", pOutReason) = False) Then

                                    If retB = 2 Then Exit Try
                                    pOutReason = "Add Purchase Order line item (" & TmpStr & ") failed to create classifiction " & pOutReason & " Name=" & TheName & " Row#=" & InCntWorkingOn
                                    DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                                    Exit Try
                                End If

                            End If

                        End If

                        If aTransImporterM.FormInternal.optTempPurchaseNeither.Checked Then
                            Ndx1 = Ndx1
                        ElseIf aTransImporterM.FormInternal.optTempBill.Checked = True Then  'bill
                            ' For a bill line without an amount, cost times quantity is used; cost
                            ' 2.5 and quantity 4 give 10, formatted with FormatAmt, and an empty
                            ' quantity leaves the cost as the amount. A failed add ends the row
                            ' after the prompt.
                            LineAddRs = "BillAddRs"

                            If qbCommonQBOV3.AmtStr = "" Then
                                'no amount, use cost times qty
                                D = Val(qbCommonQBOV3.CostStr)
                                If qbCommonQBOV3.QtyStr <> "" Then
                                    D = D * FixVal(qbCommonQBOV3.QtyStr, False, True)
                                End If
                                qbCommonQBOV3.AmtStr = Format(D, FormatAmt)
                            End If

                            If aQBCom.PurchaseLineAddSub(qbCommonQBOV3.IPPLineAR, DoPurchaseTrans_MyVendor, dtpTrnsDate.Text, qbCommonQBOV3.Item, "", qbCommonQBOV3.QtyStr, qbCommonQBOV3.CostStr, qbCommonQBOV3.AmtStr, qbCommonQBOV3.Desc, qbCommonQBOV3.custNm, "", qbCommonQBOV3.ClassPurchaseLine, "", ColHHH, aTransImporterM.Accnt, "", LineTax, TmpTax, Nothing, ItemAdd, False, False, False, HdrAdd, "", pOutReason) Then
                                iLineCntThisOrder = iLineCntThisOrder + 1  'bad line adds cause this to = 0 which = error in create invoice process
                            Else

                                pOutReason = "Unable to create purchase line item  Name=" & DoPurchaseTrans_MyVendor & " item=" & qbCommonQBOV3.Item & " Row#=" & InCntWorkingOn & " " & pOutReason

                                DoErrorsNoReturnCancelStop(pOutReason, "ERROR", "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)

                                Exit Try

                            End If

                        ElseIf (aTransImporterM.FormInternal.optTempVendorCredit.Checked) = True Then
                            LineAddRs = "VendorCreditAddRs"

                            ' For a vendor credit with Pro option 13 on, quantity, cost and amount
                            ' are made positive and reformatted, so a quantity of -3 becomes 3. A
                            ' failed line add ends the row only on cancel.
                            If lstOptSettingsPro.GetItemChecked(13) Then
                                If (qbCommonQBOV3.QtyStr <> "") Then
                                    qbCommonQBOV3.QtyStr = CStr(Math.Abs(FixVal(qbCommonQBOV3.QtyStr, False, True)))
                                End If

                                If (qbCommonQBOV3.QtyStr <> "") And (FormatQty <> "") Then
                                    qbCommonQBOV3.QtyStr = Format(Val(qbCommonQBOV3.QtyStr), FormatQty)
                                End If

                                If (qbCommonQBOV3.CostStr <> "") Then
                                    qbCommonQBOV3.CostStr = CStr(Math.Abs(FixVal(qbCommonQBOV3.CostStr, False, True)))
                                End If

                                If (qbCommonQBOV3.CostStr <> "") And (FormatCost <> "") Then
                                    qbCommonQBOV3.CostStr = Format(Val(qbCommonQBOV3.CostStr), FormatCost)
                                End If

                                If (qbCommonQBOV3.AmtStr <> "") Then
                                    qbCommonQBOV3.AmtStr = CStr(Math.Abs(FixVal(qbCommonQBOV3.AmtStr, False, True)))
                                End If

                                If (qbCommonQBOV3.AmtStr <> "") And (FormatAmt <> "") Then
                                    qbCommonQBOV3.AmtStr = Format(Val(qbCommonQBOV3.AmtStr), FormatAmt)
                                End If
                            End If

                            If aQBCom.PurchaseLineAddSub(qbCommonQBOV3.IPPLineAR, DoPurchaseTrans_MyVendor, dtpTrnsDate.Text, qbCommonQBOV3.Item, "", qbCommonQBOV3.QtyStr, qbCommonQBOV3.CostStr, qbCommonQBOV3.AmtStr, qbCommonQBOV3.Desc, qbCommonQBOV3.custNm, "", qbCommonQBOV3.ClassPurchaseLine, "", ColHHH, aTransImporterM.Accnt, "", LineTax, TmpTax, Nothing, ItemAdd, False, False, False, HdrAdd, "", pOutReason) Then
                                iLineCntThisOrder = iLineCntThisOrder + 1  'bad line adds cause this to = 0 which = error in create invoice process
                            Else
                                If (retB = 2) Then
                                    Exit Try
                                End If
                            End If

                        ElseIf (aTransImporterM.FormInternal.optTempCheck.Checked = True) Then
                            ' A check line uses the same call as the bill; after a failure only a
                            ' cancel ends the row, and no prompt is shown here.
                            LineAddRs = "CheckAddRs"

                            If aQBCom.PurchaseLineAddSub(qbCommonQBOV3.IPPLineAR, DoPurchaseTrans_MyVendor, dtpTrnsDate.Text, qbCommonQBOV3.Item, "", qbCommonQBOV3.QtyStr, qbCommonQBOV3.CostStr, qbCommonQBOV3.AmtStr, qbCommonQBOV3.Desc, qbCommonQBOV3.custNm, "", qbCommonQBOV3.ClassPurchaseLine, "", ColHHH, aTransImporterM.Accnt, "", LineTax, TmpTax, Nothing, ItemAdd, False, False, False, HdrAdd, "", pOutReason) Then
                                iLineCntThisOrder = iLineCntThisOrder + 1  'bad line adds cause this to = 0 which = error in create invoice process
                            Else
                                If (retB = 2) Then
                                    Exit Try
                                End If
                            End If

                        ElseIf (aTransImporterM.FormInternal.optTempBillPaymentCheck.Checked = False) Then
                            ' Any other type except bill payment check is treated as invalid and
                            ' cancels the import with retB 2; bill payment checks add no line in
                            ' this step.
                            DoErrorsNoReturn("Invalid Trns option ", "CRITICAL", "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                            retB = 2
                            pOutReason = "Invalid Trans option"
                            Exit Try
                        End If

                        ' ItemAdd is inspected only to write a debug note when an item line was
                        ' attempted and no line object came back.
                        If (ItemAdd IsNot Nothing) AndAlso (LineAddRs <> "") AndAlso (qbCommonQBOV3.Item <> "") Then
                            Ndx1 = Ndx1

                        ElseIf (ItemAdd Is Nothing) AndAlso (LineAddRs <> "") AndAlso (qbCommonQBOV3.Item <> "") Then
                            fnDebug("Do Purchase Trans - My Line Add is nothing ", 5, False, True, True)

                        End If
                    End If

                Next

                ' Without a horizontal group width, only group 0 is processed.
                If (Op1 < 1) OrElse (txtHorizontalFldCnt.Text = "") OrElse (Op1 = 0) OrElse (txtHorizontalFldCnt.Text = "") Then
                    Exit For
                End If

            Next

            WhereAT = "DPT Aft lines"

            ' Extra item lines run only for Premier. A line is added for each extra-item column
            ' that is mapped, or for every one when the item name comes from the header row,
            ' provided its amount cell is non-empty. A non-numeric amount ends the row, returning
            ' False. The item name comes from HdrFlds at that column or from the matching
            ' txtItemExtra box.
            If thisPV >= 7 Then  'premier
                For Each CBO In cboColItemExtra
                    If (CBO.Text <> "") OrElse chkExtrItemNameInHdr.Checked Then

                        CTLIndex = GetCTLIndex(CBO)
                        GetIfThereEither(qbCommonQBOV3.LineAmtStr, CTLIndex, False, cboColItemExtra, Nothing, False, False, "", 0, True, -4, "", pOutReason)

                        If qbCommonQBOV3.LineAmtStr <> "" Then
                            'add a line to this trans, if amt present

                            D = FixVal(qbCommonQBOV3.LineAmtStr, B3, True)
                            If B3 = False Then
                                pOutReason = "Extra Item amount (" & qbCommonQBOV3.LineAmtStr & ") is not numeric row=" & Row

                                DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & Row & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                                Exit Try
                            End If

                            If chkExtrItemNameInHdr.Checked Then
                                'read the item from the header row(s) rather than the data
                                I = Col2Int(CBO.Text, Nothing, "", -9, "", 0, "")
                                qbCommonQBOV3.Item = HdrFlds(I)
                            Else
                                qbCommonQBOV3.Item = txtItemExtra(CTLIndex).Text
                            End If

                            If qbCommonQBOV3.Item <> "" Then
                                B3 = (qbCommonQBOV3.Doing <> "L")

                                ' DynaSwitchSignBol stores the negated extra amount in aQBRelated;
                                ' for example, 12.5 becomes -12.5.
                                If DynaSwitchSignBol Then
                                    aQBRelated.LineAmountDbl = -Val(qbCommonQBOV3.LineAmtStr)
                                    aQBRelated.LineAmountStr = aQBRelated.LineAmountDbl.ToString(FormatAmt)
                                End If

                                ' A line marked in chkExtraIaAccnt becomes an expense line, except
                                ' on purchase orders. Other extra lines go through LineAdd, with
                                ' B3 True unless Doing is "L". A failure of either call does not
                                ' stop the row.
                                If (chkExtraIaAccnt(CTLIndex).Checked = True) AndAlso (DoingTrns.StartsWith("PurchaseO") = False) Then 'then write expense line instead of item line
                                    Ndx1 = Ndx1
                                    If (aQBCom.ExpenseLineAddSub(qbCommonQBOV3.LineAmtStr, qbCommonQBOV3.IPPLineAR, "",
                                                  qbCommonQBOV3.Item, "", qbCommonQBOV3.ClassPurchaseLine, "",
                                                  qbCommonQBOV3.CustomerNm, "", "", "", "", HdrAdd, pOutReason) = False) Then
                                        Ndx1 = Ndx1
                                    End If
                                ElseIf LineAdd(qbCommonQBOV3.VendorName, "", qbCommonQBOV3.Item, "", "", qbCommonQBOV3.LineAmtStr, "",
                                           True, "", "", "", "", "",
                                           False, False,
                                           "", "", "", "", "", "", "", "",
                                           B3, False, "", "", pOutReason) = False Then 'add Item Lines From extra
                                    Ndx1 = Ndx1
                                End If

                            End If

                        End If
                    End If
                Next
            End If

            ' The header request is cleared once the lines are done, so another header needs a
            ' fresh request from the comparison in the line loop.
            bDoHdrPurchase = False

Wind:
            ' The break test is reached after the lines and also directly from the
            ' dynamic-settings step. A pending stop request cancels the import before any break.
            fnDebug("DPT, Check for Break " & CStr(InCntWorkingOn), 5, False, True, True)

            WhereAT = "DPT CFB "

            If (aTransImporterM.bStop = True) Then
                aTransImporterM.bStop = False
                retB = 2
                lblMsg.Text = "User Stopped"
                'user push stop button
                Exit Try
            End If

            ' With ChksARs(20) no break is made here. Under ChksARs(4) or ChksARs(6), the
            ' transaction is closed in any of these cases: the next row's vendor differs (unless
            ' input option 0 is on), both dates are present and differ, ChksARs(6) itself is set
            ' (so every row closes), the transaction field differs without wildcards, or the
            ' reference number or break data differs.
            If ChksARs(20).Checked Then
                Ndx1 = Ndx1
            ElseIf (ChksARs(4).Checked = True) OrElse (ChksARs(6).Checked = True) Then
                If ((UCase(DoPurchaseTrans_MyVendor) <> UCase(VendorStr)) AndAlso (lstOptInput.GetItemChecked(0) = False)) OrElse ((UCase(TrnsDateRaw) <> UCase(NxtTrnsDateRaw)) AndAlso (NxtTrnsDateRaw <> "") AndAlso (TrnsDateRaw <> "")) OrElse ((ChksARs(6).Checked = True) OrElse ((NxtTrnsField <> "") AndAlso (UCase(ThisTrnsField) <> UCase(NxtTrnsField)) AndAlso (ThisTrnsField <> "") AndAlso (ThisTrnsField.Contains("*") = False) AndAlso (ThisTrnsField.Contains("?") = False)) OrElse ((UCase(TheRefNoRaw) <> UCase(NxtRefNo)) OrElse (UCase(ThisBreakData) <> UCase(NxtBreakData)))) Then

                    ' A break clears HdrDone so a report-style import captures a new header row. A
                    ' failed break ends the row only on cancel; otherwise ClearAfterPurchaseBreak
                    ' runs after each break attempt.
                    HdrDone = False
                    LastWasNSOBol = False

                    If aTransImporterM.bStop Then
                        aTransImporterM.bStop = False
                        retB = 2
                        lblMsg.Text = "User Stopped"
                        Exit Try

                    End If

                    If (DoBreakPurchase(DoPurchaseTrans_MyVendor, pOutReason) = False) Then

                        If retB = 2 Then
                            pOutReason = "Do Break Failed "
                            TestingFlg = False
                            Exit Try
                        End If
                    End If

                    ClearAfterPurchaseBreak()

                End If

            End If

            If aTransImporterM.bStop Then
                aTransImporterM.bStop = False
                retB = 2
                lblMsg.Text = "User Stopped"
                'user push stop button
                Exit Try

            End If
            ' The progress text reads TheCountsAR slots 4, 0 and 1 as transactions added, errors
            ' and warnings.
            lblMsg.Text = "Doing row=" & InCntWorkingOn & " Trans Added=" & CStr(TheCountsAR(4)) & ", Errs=" & CStr(TheCountsAR(0)) & ", Warnings=" & CStr(TheCountsAR(1))

GetOut:

            ' Normal completion returns True; the blank-row jump lands here too.
            TestingFlg = True
        Catch exl As System.Exception
            ' Any exception ends the row, returning False. The message includes Err.Number and the
            ' inner exception's message when there is one, the debugger is entered when MyTesting
            ' is set, and the error is reported as CRITICAL.
            pOutReason = "do Purchases trans Err=" & Err.Number & " " & exl.Message

            If Not exl.InnerException Is Nothing Then
                pOutReason = pOutReason & " " & exl.InnerException.Message
            End If
            If MyTesting Then
                System.Diagnostics.Debugger.Break()
            End If
            DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)

        End Try

        WhereAT = "DPT Complete"

        fnDebug("Do Purchase Trans Exit " & CStr(TestingFlg) & " " & pOutReason, 5, False, True, True)

        Return TestingFlg
    End Function

End Class
