' Closes out a sales transaction being built for QuickBooks Online and resets shared state before
' the next one. DoSalesTransEnd reads shipping, discount and tax-code columns for the current row.
' It turns those amounts into extra lines through LineAdd, and it can set a transaction-level tax
' detail on the object being added. DoCommonAfterBreak clears the line list, totals, tax arrays,
' skip flags and per-transaction arrays held in shared modules, so the next transaction starts
' from empty values. Both methods work through module-level state rather than through their
' parameters.
Imports System.Runtime.InteropServices
Imports QBOAPIV3DT
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    Private savedColor As Color
    Private savedFlag As Boolean
    Private savedValue As Object

#Disable Warning BC42105 ' Function doesn't return a value on all code paths 06-09-2021
    ''' <summary>
    ''' Returns True only when control reaches the assignment before L1. Each GoTo L1 before it,
    ''' from a declined numeric prompt or a missing tax code, leaves the Boolean default of False.
    ''' iSign scales only the shipping amount. pWhere = "PI" forces shipping and discount to "0",
    ''' and pOutReason carries the last failure text back to the caller.
    ''' </summary>
    Private Function DoSalesTransEnd(ByRef MyDataSubTotalPrev As String, ByRef pAddObj As Object, ByVal iSign As Integer, ByVal pWhere As String, Optional ByRef pOutReason As String = "") As Boolean
#Enable Warning BC42105 ' Function doesn't return a value on all code paths 06-09-2021
        Dim N As Integer                        '8-11-14

        Dim s As String
        Dim A As String
        Dim ItemSVCStr As String
        Dim ExtraLinesObj As Object
        Dim tmpstr() As String
        Dim LTmpStr As Short

        On Error GoTo L2
        ' Cleared so that only a value set by the error prompts below can trigger the retB = 2
        ' jumps to L1.
        retB = 0
        pOutReason = ""

        QBAPIV3Cl.ThisItemNdx = -119                             '6-26-13 need to set this when getting lor

        WhereAT = "DST at txtExtra Space LinesB4STEn "
        s = txtExtraSpaceLines(3).Text

        ' N holds this line count only until the tax-code lookup further down reuses N for an
        ' index.
        N = Val(s)                              'none at this time

        ' When thisPV is below 7, none of the line or tax work runs, and the function still
        ' returns True after clearing the journal entry list.
        If thisPV >= 7 Then

            ExtraLinesObj = Nothing
            ' With "PI" both amounts become "0", so the shipping branch still calls LineAdd with a
            ' zero amount when an extra shipping item is chosen, while the discount branch logs
            ' and skips it.
            If pWhere = "PI" Then
                ItemSVCStr = "0" : A = "0"                        '6-24-17
            Else
                Call GetIfThereEither(ItemSVCStr, cboColsShippingAmtEn, False, Nothing, Nothing, False, B, "", 0, True, -4, "", "")       '6-7-14
                If ItemSVCStr <> "" Then
                    ' FixAmt sets B2 False on bad numerics. The user is then prompted, and a retB
                    ' of 2 abandons the transaction unsuccessfully; any other answer goes on with
                    ' whatever FixAmt returned.
                    A = FixAmt(ItemSVCStr, B2, True)   '6-7-14
                    If Not B2 Then
                        pOutReason = "Invalid numerics for shipping amount (" & ItemSVCStr & ")  name=" & aTransImporterM.TheName & " row=" & ExcelStuffM.Row
                        Call ErrorHandling.DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & ExcelStuffM.Row & vbTab & aTransImporterM.TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo + MsgBoxStyle.ApplicationModal, 7, False, False, True, False, Nothing)
                        If retB = 2 Then GoTo L1
                    End If
                    ' The sign is applied before formatting: iSign = -1 with a column value of
                    ' 12.5 gives -12.5 rendered through FormatAmt.
                    A = Format(iSign * Val(A), FormatAmt)
                End If
            End If
            If ItemSVCStr <> "" Then
                QBAPIV3Cl.ThisItemNdx = -3321

                If cboItemExtraShipping.Text = "" Then

                    If ExtraLinesObj IsNot Nothing AndAlso Val(A) <> 0 Then                              '2-14-15
                        ExtraLinesObj.ShippingLineAdd.Amount.SetAsString(A)
                    End If
                Else
                    If cboItemExtraShipping.Text <> "" Then
                        B3 = False                        '10-11-15 this holds if it found taxIDAR, then found .IsTaxIncludedInAmount  and was set to true
                        If Not LineAdd("", "", cboItemExtraShipping.Text, "", "", A, "", True, "", "", "", "", "", False, False, "", "", "", "", "", "", "", "", B3, False, "", "", pOutReason) Then
                            N = N
                        End If
                    End If
                End If

            End If

            If pWhere = "PI" Then
                ItemSVCStr = "0" : A = "0"                        '6-24-17
            Else
                Call GetIfThereEither(ItemSVCStr, cboColsDiscountAmtEn, False, Nothing, Nothing, False, B, "", 0, True, -4, "", "")       '6-7-14
                If ItemSVCStr <> "" Then
                    A = FixAmt(ItemSVCStr, B2, True)   '6-7-14
                    If Not B2 Then
                        pOutReason = "Invalid numerics for Discount amount (" & ItemSVCStr & ")  name=" & aTransImporterM.TheName & " row=" & ExcelStuffM.Row
                        Call ErrorHandling.DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & ExcelStuffM.Row & vbTab & aTransImporterM.TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo + MsgBoxStyle.ApplicationModal, 7, False, False, True, False, Nothing)
                        If retB = 2 Then GoTo L1
                    End If
                    ' Only the magnitude is kept here; the sign is applied when the line is added.
                    ' For example, a column value of -5 or 5 both become 5 at this point.
                    A = Math.Abs(Val(A))       '6-27-16 MUST do in opposite manner
                End If
            End If
            If ItemSVCStr <> "" Then
                ' With the per-item discount option, the column value is replaced by the discount
                ' accumulated over the transaction's lines, which DoCommonAfterBreak resets to 0.
                If chkItemExtraDiscPer1Item.Checked Then '1-22-08
                    A = Format(aTransImporterM.TotalDiscountThisTransDbl, FormatAmt)
                End If

                If cboItemExtraDiscount.Text = "" Then
                    If ExtraLinesObj IsNot Nothing AndAlso Val(A) <> 0 Then                              '2-14-15
                        ExtraLinesObj.DiscountLineAdd.ORDiscountLineAdd.Amount.SetAsString(A)
                    End If
                Else
                    If cboItemExtraDiscount.Text <> "" Then
                        ' Zero discounts are logged and skipped, unlike shipping, which is passed
                        ' to LineAdd even at zero.
                        If Val(A) = 0 Then
                            fnDebug("Do Sales Trans Skipping 0 value discount row=" & ExcelStuffM.Row & " name=" & aTransImporterM.TheName, 5, False, True, True)        '2-2-20
                        Else
                            ' The discount line is always negative: 5 from above becomes -5 here.
                            A = -Math.Abs(Val(A))
                            If Not LineAdd("", "", cboItemExtraDiscount.Text, "", "", A, "", True, "", "", "", "", "", False, False, "", "", "", "", "", "", "", "", False, False, "", "", pOutReason) Then N = N
                        End If
                    End If

                End If

            End If

            ' The tax detail is written only when there is an add object, the accumulated line tax
            ' is non-zero, per-item sales tax is checked and automated sales tax is not supported.
            WhereAT = "DSTE, Check last taxes " & TaxesM.dTotalTaxSetIn4Line

            '1-16-15
            If pAddObj IsNot Nothing AndAlso
               TaxesM.dTotalTaxSetIn4Line <> 0 AndAlso
               chkSalesTaxPer1Item.Checked AndAlso
               QBAPIV3Cl.AutomatedSalesTaxSupported = False Then
                WhereAT = "DSTE, Doing last taxes " & TaxesM.dTotalTaxSetIn4Line

                ' Created when missing so that the tax code reference and total can be assigned on
                ' it.
                If pAddObj.TxnTaxDetail Is Nothing Then pAddObj.TxnTaxDetail = New Intuit.Ipp.Data.TxnTaxDetail
                Call GetIfThereEither(ItemSVCStr, cboColsTaxCodeOnTransEn, False, Nothing, Nothing, False, B4, "", 0, True, -4, "", pOutReason)       '2-27-14 need B4
                If ItemSVCStr <> "" Then
                    N = QBAPIV3Cl.GetTaxCodeNdx(ItemSVCStr, True, "", pOutReason)        '3-3-15

                    ' A negative index means the tax code name was not found. After the prompt the
                    ' function exits through L1 with a False result.
                    If N < 0 Then
                        pOutReason = "Tax Rate Name not found " & ItemSVCStr
                        Call ErrorHandling.DoErrorsNoReturnCancel(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & ItemSVCStr & vbTab & pOutReason, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo + MsgBoxStyle.ApplicationModal, 7, False, False, True, Nothing)       '8-19-16 set back when undone
                        GoTo L1
                    End If

                    A = QBAPIV3Cl.TaxCodeIDAR(N)              '9-10-14
                    pAddObj.TxnTaxDetail.TxnTaxCodeRef = New Intuit.Ipp.Data.ReferenceType With {.Value = A, .name = ItemSVCStr}       '3-29-15

                    ' TotalTax is the tax summed from the individual lines, formatted with
                    ' FormatAmt.
                    pAddObj.TxnTaxDetail.TotalTax = TaxesM.dTotalTaxSetIn4Line.ToString(FormatAmt)  '11-25-15

                    pAddObj.TxnTaxDetail.TotalTaxSpecified = True           '8-8-14
                End If
            End If

        End If

        DoSalesTransEnd = True
L1:
        ' Runs on every exit path, success, abandoned or error, so journal entries never carry
        ' over to the next transaction.
        If qbCommonQBOV3.JournalEntryAddsPostNormalLO IsNot Nothing Then qbCommonQBOV3.JournalEntryAddsPostNormalLO.Clear()

        If Not DoSalesTransEnd Then N = N

        fnDebug("Do Sales Trans end Exit " & DoSalesTransEnd & " " & pOutReason, 5, False, True, True)

        Exit Function
L2:
        ' The error number and description are captured before any later call can reset Err.
        Ern = Err.Number : Erd = Err.Description
        Msg = "do Sales trans End Err=" & Ern & " " & Erd & " " & WhereAT
        ' An error is ignored when WhereAT ends with "Ignore" followed by that error number. For
        ' example, WhereAT ending "Ignore 91" with Err 91 resumes at the next statement.
        tmpstr = Split(WhereAT, " ")
        LTmpStr = UBound(tmpstr)
        If LTmpStr > 0 Then
            If tmpstr(LTmpStr - 1) = "Ignore" And Val(tmpstr(LTmpStr)) = Ern Then
                Resume Next
            End If
        End If

        ' In testing mode, execution breaks into the debugger, and Resume retries the failing
        ' statement.
        If MyTesting Then
            Stop
            Resume
        End If

        ' On type mismatch the whole order is flagged to be skipped through bSkipOrder, which
        ' DoCommonAfterBreak clears. The result stays False unless the error came after the
        ' success assignment.
        If (Ern = 13) Then                  'type mismatch, probably an R where an N should be
            Msg = "Do Sales Trans - There is a problem which may be an error in a cell around row=" & InCntWorkingOn & vbCrLf & Msg
            Call ErrorHandling.DoErrorsNoReturn(Msg, "ERROR" & vbTab & (InCntWorkingOn - 1) & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo + MsgBoxStyle.ApplicationModal, 7, False, False, True, False, Nothing)       '8-19-16 set back when undone
            bSkipOrder = True
            Resume L1
        End If

        ' Any other error is reported, and the function returns False through L1 so that cleanup
        ' and the exit log still run.
        retB = 0
        Msg = "The program had an error trying to do a sales trans " & vbCrLf & Msg
        Msg = Msg & vbCrLf & "row=" & InCntWorkingOn
        Call ErrorHandling.DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo + MsgBoxStyle.ApplicationModal, 7, False, False, True, False, Nothing)        '8-19-16 set back when undone

        If MyTesting Then
            Resume
        End If

        DoSalesTransEnd = False

        Resume L1
    End Function

    '7-15-16 After the doSalesTran from a break, these things need to be reset to 0 or the project will bomb if it hits a Lcount(y) with y>4

    Private Function DoCommonAfterBreak() As Boolean
        ' Emptied or newly created so the next transaction's lines start from an empty, non-null
        ' list.
        If qbCommonQBOV3.IPPLineAR IsNot Nothing Then qbCommonQBOV3.IPPLineAR.Clear() Else qbCommonQBOV3.IPPLineAR = New List(Of Intuit.Ipp.Data.Line)
        If qbCommonQBOV3.JournalEntryAddsPostNormalLO IsNot Nothing Then qbCommonQBOV3.JournalEntryAddsPostNormalLO.Clear()

        aTransImporterM.RPTotalSoFarDbl = 0                 '5-8-18
        aTransImporterM.bDoHdr = True                       '5-11-18
        aTransImporterM.ThisTransRet = Nothing                    '1-26-16

        qbCommonQBOV3.ReceivePaymentAdd = Nothing

        ' ReDim without Preserve gives fresh arrays of six zeros, indices 0 to 5, dropping all
        ' earlier tax totals.
        ReDim TaxesM.TotalTaxDblAR(5)                           '5-11-13 error zeroed all out, but get.  ??zero at that level
        ReDim TaxesM.OrigTotalTaxDBLAR(5)                           '5-11-13 error zeroed all out, but get.  ??zero at that level
        TaxesM.dTotalTaxSetIn4Line = 0                 '12-27-15

        CustTaxItemFromFile = ""                            '7-7-14
        CustTaxCodeFromFile = ""                            '7-7-14
        UseCustTaxItem = ""                                 '7-7-14
        UseCustTaxCode = ""                            '7-7-14

        aTransImporterM.PaymentLinesTotalAmtDbl = 0                        '1-6-15

        aTransImporterM.TotalDiscountThisTransDbl = 0

        ' Points the request set back to the normal one so later code finds a value in it.
        qbCommonQBOV3.WhichRequestMsgSet = qbCommonQBOV3.RequestMsgSet        '4-21-15 make sure it has a value here
        qbCommonQBOV3.Doing = ""                            '9-16-13

        aTransImporterM.bDoHdr = True
        ' Clears the skip flag that the type-mismatch error path sets, so the next transaction is
        ' processed normally.
        bSkipOrder = False                              '5-11-11           'reset this in any case
        bSkipLine = False
        SkipSPLs = False                      '6-29-07
        aTransImporterM.DupOrderChecked = False                      'false when a new trans is started

        saveNdx = 0                               '2-15-18 
        ' saveAR is reallocated with 21 empty slots, 0 to 20, matching saveNdx = 0.
        ReDim saveAR(saveNdx + 20)                              '3-2-18
        aTransImporterM.UsePaymentARAccnt = ""                           '2-4-19  could not find accnt on payment, use first in PI

        ' With itrnNdx at 0, each of the five parallel arrays below is reallocated to 11 elements,
        ' 0 to 10, so they stay the same length and lose all earlier contents.
        aTransImporterM.itrnNdx = 0                               '5-11-18 
        ReDim aTransImporterM.TrnsNoAR(aTransImporterM.itrnNdx + 10)
        ReDim qbCommonQBOV3.TxnIDAR(aTransImporterM.itrnNdx + 10)
        ReDim aTransImporterM.dTrnsAmtAR(aTransImporterM.itrnNdx + 10)
        ReDim aTransImporterM.TrnsARAccntFromInvAR(aTransImporterM.itrnNdx + 10)
        ReDim aTransImporterM.TrnsBalAmtAR(aTransImporterM.itrnNdx + 10)     '9-23-17
        ' Always True; no step here reports failure.
        Return True
    End Function

End Class
