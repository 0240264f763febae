' Builds indexed collections over the form's numbered controls so that other code can reach them
' by position instead of by name. Most groups are filled through MakeCtlArray, which is handed the
' group's first control, the collection to fill, a count and the form. Labels and group boxes are
' found by searching the form for names like "_lbl_7", and the remaining groups are listed out by
' hand. Every collection is created anew here, so code that indexes them depends on this routine
' having run first. AddHandlers runs last, once all groups exist. Any runtime error jumps to one
' handler that reports it.
Imports System.Exception

Imports System.Data.OleDb
Imports Intuit.Ipp.Exception
Imports System.Web

Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub PopulateListOFs()
        Dim i As Integer = 0
        Dim ctlName As String = ""
        Dim baseName As String = ""
        ' From here on, any runtime error jumps straight to ErrHandler, and the statements after
        ' the failing one are skipped. A missing control or a bad index therefore leaves the later
        ' collections unbuilt.
        On Error GoTo ErrHandler
        Dim Ctrl() As Control
        ' Each call passes the group's _0 control, the collection to fill, a count and the form.
        ' How the count is used is decided by MakeCtlArray.
        MakeCtlArray(Me._cboItemExtraType_0, cboItemExtraType, 20, Me)
        MakeCtlArray(Me._fraBase_0, fraBase, 20, Me)
        MakeCtlArray(Me._chks_0, Chks, 22, Me)
        MakeCtlArray(Me._chkBPAutoLUAlpha_0, chkBPAutoLUAlpha, 2, Me)
        MakeCtlArray(Me._chkSpecPerRowCombine_0, chkSpecPerRowCombine, 3, Me)
        MakeCtlArray(Me._chkSpecPerRow_0, chkSpecPerRow, 3, Me)
        MakeCtlArray(Me._chkSpecMatchCase_0, chkSpecMatchCase, 3, Me)
        MakeCtlArray(Me._cboCol_0, cboCol, 200, Me)
        ' The count is taken from cboCol, so this call must stay after cboCol is filled. For
        ' example, 200 entries in cboCol give a count of 201. Moving the call above the cboCol
        ' call would pass a different count.
        MakeCtlArray(Me._lblCboCols_0, lblCboCols, cboCol.Count + 1, Me)
        MakeCtlArray(Me._chkTrnsTypeActive_0, chkTrnsTypeActive, 20, Me)
        MakeCtlArray(Me._chkTrnsTypeAny_0, chkTrnsTypeAny, 20, Me)
        MakeCtlArray(Me._chkTrnsTypeMatchCase_0, chkTrnsTypeMatchCase, 20, Me)
        MakeCtlArray(Me._optCCExpiredErr_0, optCCExpiredErr, 4, Me)
        MakeCtlArray(Me._cmdMapping_0, cmdMapping, 2, Me)
        MakeCtlArray(Me._txtTrnsType_0, txtTrnsType, 20, Me)
        MakeCtlArray(Me._txtExtraSpaceLines_0, txtExtraSpaceLines, 4, Me)
        MakeCtlArray(Me._txtSpec_0, txtSpec, 3, Me)
        MakeCtlArray(Me._lblTrnsType_0, lblTrnsType, 5, Me)
        MakeCtlArray(Me._chkSortDesc_0, chkSortDesc, 4, Me)
        ' cboColSort holds no new controls. It exposes the cboCol entries at indexes 143, 144 and
        ' 145 as its items 0, 1 and 2, so cboCol must already hold at least 146 entries.
        cboColSort = New List(Of ComboBox)
        For i = 143 To 145
            cboColSort.Add(cboCol(i))
        Next
        MakeCtlArray(Me._txtItemAssmbCell_0, txtItemAssmbCell, 5, Me)
        MakeCtlArray(Me._cboCFCust_0, cboCFCust, 10, Me)
        ' These are three consecutive cboCol entries counted from aTransImporterM.cboColsCF1En. A
        ' start of k gives entries k, k+1 and k+2, which become items 0 to 2 here.
        cboColCFCust = New List(Of ComboBox)
        For i = 0 To 2
            cboColCFCust.Add(cboCol(aTransImporterM.cboColsCF1En + i))
        Next
        MakeCtlArray(Me._txtNextNo_0, txtNextNo, 20, Me)

        ' Only names that exist are added, so a list position matches the number in the name only
        ' while there are no gaps. If _lbl_5 were absent, _lbl_6 would become lbl(5) and every
        ' later label would shift down by one.
        lbl = New List(Of Label)
        baseName = "lbl"
        For i = 0 To 110
            ctlName = "_" & baseName & "_" & (i)
            ' The True argument searches nested containers as well, so labels inside group boxes
            ' or tabs are found. Find returns an empty array when there is no match, which the
            ' Length test below guards against.
            Ctrl = Me.Controls.Find(ctlName, True)
            If Ctrl IsNot Nothing AndAlso Ctrl.Length > 0 Then
                ' Only the first match is used. If the named control is not a Label, the cast
                ' throws and control passes to ErrHandler.
                lblCtl = CType(Ctrl(0), Label)
                lbl.Add(lblCtl)
            End If
        Next


        ' This uses the same search-by-name pattern for _fraTrans_0 through _fraTrans_15. Absent
        ' numbers are skipped in the same way, so indexes can shift.
        fraTrans = New List(Of GroupBox)
        baseName = "fraTrans"
        For i = 0 To 15
            ctlName = "_" & baseName & "_" & (i)
            Ctrl = Me.Controls.Find(ctlName, True)
            If Ctrl IsNot Nothing AndAlso Ctrl.Length > 0 Then
                FRA = CType(Ctrl(0), System.Windows.Forms.GroupBox)
                fraTrans.Add(FRA)
            End If
        Next


        ' This is the same pattern for _fraMapping_0 through _fraMapping_15, with one more Nothing
        ' check before each group box is added.
        fraMapping = New List(Of GroupBox)
        baseName = "fraMapping"
        For i = 0 To 15
            ctlName = "_" & baseName & "_" & (i)
            Ctrl = Me.Controls.Find(ctlName, True)
            If Ctrl IsNot Nothing AndAlso Ctrl.Length > 0 Then
                FRA = CType(Ctrl(0), System.Windows.Forms.GroupBox)
                If FRA IsNot Nothing Then

                    fraMapping.Add(FRA)
                End If
            End If
        Next

        ' From here the lists are built by hand, and the order of the Add calls fixes each
        ' control's index. Inserting a line in the middle renumbers every entry after it.
        chkPaymentARAccnt = New List(Of CheckBox)
        chkPaymentARAccnt.Add(Me._chkPaymentARAccnt_0)
        chkPaymentARAccnt.Add(Me._chkPaymentARAccnt_1)

        chkSpecActive = New List(Of CheckBox)
        chkSpecActive.Add(_chkSpecActive_0)
        chkSpecActive.Add(_chkSpecActive_1)
        chkSpecActive.Add(_chkSpecActive_2)

        chkDupOrdIgnoreIfSame = New List(Of CheckBox)
        chkDupOrdIgnoreIfSame.Add(_chkDupOrdIgnoreIfSame_0)
        chkDupOrdIgnoreIfSame.Add(_chkDupOrdIgnoreIfSame_1)
        chkDupOrdIgnoreIfSame.Add(_chkDupOrdIgnoreIfSame_2)


        cboSpecTrnsType = New List(Of ComboBox)
        cboSpecTrnsType.Add(_cboSpecTrnsType_0)
        cboSpecTrnsType.Add(_cboSpecTrnsType_1)
        cboSpecTrnsType.Add(_cboSpecTrnsType_2)

        chkSpecAny = New List(Of CheckBox)
        chkSpecAny.Add(_chkSpecAny_0)
        chkSpecAny.Add(_chkSpecAny_1)
        chkSpecAny.Add(_chkSpecAny_2)

        cboSpecIf = New List(Of ComboBox)
        cboSpecIf.Add(_cboSpecIf_0)
        cboSpecIf.Add(_cboSpecIf_1)
        cboSpecIf.Add(_cboSpecIf_2)
        cboAccnt = New List(Of ComboBox)
        cboAccnt.Add(_cboAccnt_0)
        cboAccnt.Add(_cboAccnt_1)
        cboAccnt.Add(_cboAccnt_2)
        cboAccnt.Add(_cboAccnt_3)
        cboAccnt.Add(_cboAccnt_4)


        ' This list has only two entries, so only indexes 0 and 1 are valid.
        cboTerms = New List(Of ComboBox)
        cboTerms.Add(_cboTerms_0)
        cboTerms.Add(_cboTerms_1)

        cboTrnsTypeIF = New List(Of ComboBox)
        cboTrnsTypeIF.Add(_cboTrnsTypeIf_0)
        cboTrnsTypeIF.Add(_cboTrnsTypeIf_1)
        cboTrnsTypeIF.Add(_cboTrnsTypeIf_2)
        cboTrnsTypeIF.Add(_cboTrnsTypeIf_3)
        cboTrnsTypeIF.Add(_cboTrnsTypeIf_4)
        cboTrnsTypeIF.Add(_cboTrnsTypeIf_5)
        cboTrnsTypeIF.Add(_cboTrnsTypeIf_6)
        cboTrnsTypeIF.Add(_cboTrnsTypeIf_7)
        cboTrnsTypeIF.Add(_cboTrnsTypeIf_8)
        cboTrnsTypeIF.Add(_cboTrnsTypeIf_9)
        cboTrnsTypeIF.Add(_cboTrnsTypeIf_10)
        cboTrnsTypeIF.Add(_cboTrnsTypeIf_11)
        cboTrnsTypeIF.Add(_cboTrnsTypeIf_12)
        cboTrnsTypeIF.Add(_cboTrnsTypeIf_13)
        cboTrnsTypeIF.Add(_cboTrnsTypeIf_14)
        cboTrnsTypeIF.Add(_cboTrnsTypeIf_15)

        MakeCtlArray(Me._cboTrnsTypeCol_0, cboTrnsTypeCol, 20, Me)
        MakeCtlArray(Me._cboTrnsType_0, cboTrnsType, 20, Me)


        cboSpecCol = New List(Of ComboBox)
        cboSpecCol.Add(_cboSpecCol_0)
        cboSpecCol.Add(_cboSpecCol_1)
        cboSpecCol.Add(_cboSpecCol_2)
        cboSpecAction = New List(Of ComboBox)
        cboSpecAction.Add(_cboSpecAction_0)
        cboSpecAction.Add(_cboSpecAction_1)
        cboSpecAction.Add(_cboSpecAction_2)
        cboSpecAccnt1 = New List(Of ComboBox)
        cboSpecAccnt1.Add(_cboSpecAccnt1_0)
        cboSpecAccnt1.Add(_cboSpecAccnt1_1)
        cboSpecAccnt1.Add(_cboSpecAccnt1_2)
        cboSpecAccnt2 = New List(Of ComboBox)
        cboSpecAccnt2.Add(_cboSpecAccnt2_0)
        cboSpecAccnt2.Add(_cboSpecAccnt2_1)
        cboSpecAccnt2.Add(_cboSpecAccnt2_2)

        cboDynaTrnsClass = New List(Of ComboBox)
        cboDynaTrnsClass.Add(_cboDynaTrnsClass_0)
        cboDynaTrnsClass.Add(_cboDynaTrnsClass_1)
        cboDynaTrnsClass.Add(_cboDynaTrnsClass_2)
        cboDynaTrnsClass.Add(_cboDynaTrnsClass_3)
        cboDynaTrnsClass.Add(_cboDynaTrnsClass_4)
        cboDynaTrnsClass.Add(_cboDynaTrnsClass_5)

        cboDynaTemplate = New List(Of Windows.Forms.ComboBox)
        cboDynaTemplate.Add(_cboDynaTemplate_0)
        cboDynaTemplate.Add(_cboDynaTemplate_1)
        cboDynaTemplate.Add(_cboDynaTemplate_2)
        cboDynaTemplate.Add(_cboDynaTemplate_3)
        cboDynaTemplate.Add(_cboDynaTemplate_4)
        cboDynaTemplate.Add(_cboDynaTemplate_5)

        ' These are the same _cboTrnsType_n controls whose first one seeds the cboTrnsType call
        ' above. This list gives direct positional access to sixteen of them, at indexes 0 to 15.
        cboTrnsTypeListOf = New List(Of ComboBox)
        cboTrnsTypeListOf.Add(_cboTrnsType_0)
        cboTrnsTypeListOf.Add(_cboTrnsType_1)
        cboTrnsTypeListOf.Add(_cboTrnsType_2)
        cboTrnsTypeListOf.Add(_cboTrnsType_3)
        cboTrnsTypeListOf.Add(_cboTrnsType_4)
        cboTrnsTypeListOf.Add(_cboTrnsType_5)
        cboTrnsTypeListOf.Add(_cboTrnsType_6)
        cboTrnsTypeListOf.Add(_cboTrnsType_7)
        cboTrnsTypeListOf.Add(_cboTrnsType_8)
        cboTrnsTypeListOf.Add(_cboTrnsType_9)
        cboTrnsTypeListOf.Add(_cboTrnsType_10)
        cboTrnsTypeListOf.Add(_cboTrnsType_11)
        cboTrnsTypeListOf.Add(_cboTrnsType_12)
        cboTrnsTypeListOf.Add(_cboTrnsType_13)
        cboTrnsTypeListOf.Add(_cboTrnsType_14)
        cboTrnsTypeListOf.Add(_cboTrnsType_15)


        ' There are eighteen entries, indexes 0 to 17, more than the sixteen in the
        ' transaction-type lists above. A loop shared with those lists must not assume equal
        ' lengths.
        chkHorizontalItems = New List(Of CheckBox)
        chkHorizontalItems.Add(_chkHorizontalItems_0)
        chkHorizontalItems.Add(_chkHorizontalItems_1)
        chkHorizontalItems.Add(_chkHorizontalItems_2)
        chkHorizontalItems.Add(_chkHorizontalItems_3)
        chkHorizontalItems.Add(_chkHorizontalItems_4)
        chkHorizontalItems.Add(_chkHorizontalItems_5)
        chkHorizontalItems.Add(_chkHorizontalItems_6)
        chkHorizontalItems.Add(_chkHorizontalItems_7)
        chkHorizontalItems.Add(_chkHorizontalItems_8)
        chkHorizontalItems.Add(_chkHorizontalItems_9)
        chkHorizontalItems.Add(_chkHorizontalItems_10)
        chkHorizontalItems.Add(_chkHorizontalItems_11)
        chkHorizontalItems.Add(_chkHorizontalItems_12)
        chkHorizontalItems.Add(_chkHorizontalItems_13)
        chkHorizontalItems.Add(_chkHorizontalItems_14)
        chkHorizontalItems.Add(_chkHorizontalItems_15)
        chkHorizontalItems.Add(_chkHorizontalItems_16)
        chkHorizontalItems.Add(_chkHorizontalItems_17)

        cboColItemExtra = New List(Of ComboBox)
        cboColItemExtra.Add(_cboColItemExtra_0)
        cboColItemExtra.Add(_cboColItemExtra_1)
        cboColItemExtra.Add(_cboColItemExtra_2)
        cboColItemExtra.Add(_cboColItemExtra_3)
        cboColItemExtra.Add(_cboColItemExtra_4)
        cboColItemExtra.Add(_cboColItemExtra_5)
        cboColItemExtra.Add(_cboColItemExtra_6)
        cboColItemExtra.Add(_cboColItemExtra_7)
        cboColItemExtra.Add(_cboColItemExtra_8)
        cboColItemExtra.Add(_cboColItemExtra_9)

        txtItemExtra = New List(Of TextBox)
        txtItemExtra.Add(_txtItemExtra_0)
        txtItemExtra.Add(_txtItemExtra_1)
        txtItemExtra.Add(_txtItemExtra_2)
        txtItemExtra.Add(_txtItemExtra_3)
        txtItemExtra.Add(_txtItemExtra_4)
        txtItemExtra.Add(_txtItemExtra_5)
        txtItemExtra.Add(_txtItemExtra_6)
        txtItemExtra.Add(_txtItemExtra_7)
        txtItemExtra.Add(_txtItemExtra_8)
        txtItemExtra.Add(_txtItemExtra_9)
        chkExtraIaAccnt = New List(Of CheckBox)
        chkExtraIaAccnt.Add(_chkExtraIaAccnt_0)
        chkExtraIaAccnt.Add(_chkExtraIaAccnt_1)
        chkExtraIaAccnt.Add(_chkExtraIaAccnt_2)
        chkExtraIaAccnt.Add(_chkExtraIaAccnt_3)
        chkExtraIaAccnt.Add(_chkExtraIaAccnt_4)
        chkExtraIaAccnt.Add(_chkExtraIaAccnt_5)
        chkExtraIaAccnt.Add(_chkExtraIaAccnt_6)
        chkExtraIaAccnt.Add(_chkExtraIaAccnt_7)
        chkExtraIaAccnt.Add(_chkExtraIaAccnt_8)
        chkExtraIaAccnt.Add(_chkExtraIaAccnt_9)
        ' This list has a single entry, so only index 0 is valid.
        cboVendors = New List(Of ComboBox)
        cboVendors.Add(Me._cboVendors_0)

        cboCustomer = New List(Of ComboBox)
        cboCustomer.Add(Me._cboCustomer_0)
        cboCustomer.Add(Me._cboCustomer_1)

        ' This is called only after every collection above has been built, so it must stay at the
        ' end of the success path.
        AddHandlers("")

        ' This keeps a successful run from falling through into the handler.
        Exit Sub
ErrHandler:
        ' The error number and description are copied into the shared Ern, Erd and Msg first,
        ' before the debugger or the report can change the Err state.
        Ern = Err.Number
        Erd = Err.Description
        Msg = "frm Main Populate List Ofs err=" & Ern & " " & Erd
        ' In testing mode the debugger stops here, and Resume then re-runs the statement that
        ' failed. If the cause is still present, the error recurs and execution comes back to this
        ' point.
        If MyTesting = True Then
            Debugger.Break()
            Resume
        End If
        ' Outside testing, the message is passed to DoErrorsNoReturn with a Yes/No prompt, Yes to
        ' continue and No to terminate. The routine ends after this call, so collections not yet
        ' built when the error occurred stay unbuilt.
        DoErrorsNoReturn(Msg, "CRITICAL" & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
    End Sub
End Class
