' Turns the current import row into a receive payment and gathers its custom-field values, as part
' of the main form. DoSalesPayment reads the amount, reference number and another column from the
' row, chooses an apply mode from the form's option controls, and passes the work to
' aTransImporterM.DoReceivePayments. In apply-by-amount mode it first looks up an existing payment
' by customer and reference. It shares state with the rest of the form through fields such as
' retB, D, ReceivePaymentRet, ReceivePaymentAdd and RPTotalSoFarDbl, and raises
' aTransImporterM.iLineCntThisOrder for each row it handles. DoCustomFlds maps the row's
' custom-field columns into a three-slot array of name and value pairs, and DoCustomFldsLists only
' logs.
Imports System.IO.FileStream

Imports System.Data.OleDb

Imports DevDefined.OAuth.Consumer
Imports DevDefined.OAuth.Framework
Imports System.Security.Permissions


Imports RestSharp
Imports RestSharp.Authenticators

Imports Intuit.Ipp.Data
Imports Intuit.Ipp.DataService
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Exception
Imports Intuit.Ipp.QueryFilter
Imports Intuit.Ipp.Security
Imports System.Net.Mail
Imports QBOAPIV3DT

#Disable Warning IDE1006
Partial Friend Class frmMain
#Enable Warning IDE1006
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when the row counts as handled, and pOutReason carries any message. Every
    ''' branch leaves through the SkipRPNow label outside the Try, so a GoTo from any point skips
    ''' the remaining steps.
    ''' </summary>
    Private Function DoSalesPayment(
        ByRef pLineAmtStr As String,
        ByRef pRefNo As String,
        Optional ByRef pAppliedTxnID As String = "",
        Optional ByRef pAutoApply As String = "BYTXNID",
        Optional ByRef pMemo As String = "",
        Optional ByRef pOutReason As String = "") As Boolean

        Dim nStop As Integer
        Dim tCount As Integer

        Dim tRetStr As String
        Dim pmtRefNo As String

        Dim VRet As Boolean

        Dim cFNm As String

        Dim ReceivePayments As Collection

        Dim Ndx As Integer
        Dim MinNdx As Integer

        Dim MinVal As Integer

        Dim tStr As String
        Dim tStr2 As String

        ' retB is checked after each query and post call. A value of 2 sends every branch straight
        ' to SkipRPNow with no further work.
        retB = 0  ' assume no data found - I hope
        pOutReason = ""
        If MyTesting Then
        End If

        Try

            fnDebug("Do Sales Payment Entered ", 5, , True, True)

            ' When the caller passes no amount, the amount column is read into the form's
            ' LineAmtStr, multiplied by SignChange and formatted to two decimals. pLineAmtStr
            ' itself stays empty.
            If pLineAmtStr = "" Then
                Call GetIfThereEither(LineAmtStr, cboColsPaymentAmtEn,,,,, B)
                If LineAmtStr <> "" Then LineAmtStr = Format(Val(LineAmtStr) * SignChange, "0.00")
            End If

            ' The reference falls back to column 36 when none is passed. With ChksARs(7) checked,
            ' commas are stripped, so "1,234" becomes "1234".
            tStr = pRefNo
            If tStr = "" Then Call GetIfThereEither(tStr, 36)
            If ChksARs(7).Checked Then
                tStr = Replace(tStr, ",", "")
            End If
            D = FixVal(pLineAmtStr)

            ' tStr2 is the amount handed to DoReceivePayments. Column 48 supplies it when the
            ' caller passes none.
            tStr2 = pLineAmtStr
            If tStr2 = "" Then Call GetIfThereEither(tStr2, 48)
            ' The negation is taken from tStr2 itself and is converted back to
            ' a string, so 12.5 gives "-12.5".
            If tStr2 <> "" AndAlso chkRPChangeSign.Checked Then tStr2 = -FixVal(tStr2)

            ' cFNm comes from column 71 and is passed as the third argument to every
            ' DoReceivePayments call.
            Call GetIfThereEither(cFNm, 71)

            ' Apply-by-amount mode. Only when chkPaymentPostInvoice is checked is an existing
            ' payment looked up first; otherwise control goes straight to the post at doRT.
            If optRPApplyByAmt.Checked Then
                nStop = nStop

                If FormMain.chkPaymentPostInvoice.Checked Then
                    GetIfThereEither(pmtRefNo, cboColsRefNoEn,,,,, B,,,,,, tRetStr)

                    ' A payment reference is needed for the lookup. Without one, the row is
                    ' reported and skipped with VRet False.
                    If pmtRefNo = "" Then
                        pOutReason = "Receive Payment does not have a reference number " +
                    "invoice amt(" & tStr2 & ") " &
                    "name=" & aTransImporterM.TheName & " row=" & Row
                        DoErrorsNoReturnCancelStop(pOutReason,
                    "ERROR" & vbTab & Row & vbTab & aTransImporterM.TheName &
                    vbTab & vbTab & pOutReason,
                "Hit YES to continue, NO to terminate, Cancel to cancel operation")
                        GoTo SkipRPNow

                    End If
                    ' The customer name falls back to column 17 when it is empty.
                    If aTransImporterM.TheName = "" Then ' check if Customer not filled in for this pOrdNum
                        Call GetIfThereEither(aTransImporterM.TheName, 17)
                    End If

                    ' Queries payments by customer name and payment reference, returning the
                    ' matches in ReceivePayments and tCount. On a failed query, retB 2 stops the
                    ' row; any other failure still goes on to post at doRT.
                    If Not aQBCom.ReceivePaymentQuerySub(aTransImporterM.TheName, pmtRefNo, "", "", "", "", "",
                                                         ReceivePayments, True, Nothing, "", "", "", "",
                                                         ReceivePaymentRet, tCount, pOutReason) Then
                        If retB = 2 Then GoTo SkipRPNow
                        GoTo doRT
                    End If

                    If ReceivePayments Is Nothing Then
                        pOutReason = "Receive Payment Collection is empty - " & "no receivepayments found for " &
                    "ref #=" & pmtRefNo &
                    " Name=" & aTransImporterM.TheName & " row=" & Row
                        DoErrorsNoReturnCancelStop(pOutReason,
                            "ERROR" & vbTab & Row & vbTab & aTransImporterM.TheName &
            vbTab & vbTab & pOutReason,
                            "Hit YES to continue, NO to terminate, Cancel to cancel operation")
                        GoTo SkipRPNow
                    ElseIf tCount <> 0 OrElse ReceivePayments.Count <> 1 Then
                        Ndx = 0
                        MinNdx = 0
                        MinVal = -3
                        '' need to check and see if exact amount exists
                        If ReceivePayments.Count > 1 Then ' we have multiples
                            Dim RPO
                            For Each RPO In ReceivePayments

                                ReceivePaymentRet = RPO

                                MinNdx += 1

                                D = ReceivePaymentRet.UnappliedAmt
                                If D >= Val(tStr2) Then
                                    Ndx += 1
                                    If MinVal < 0 Then MinVal = MinNdx
                                End If
                            Next
                            ' The first candidate that covers the amount is chosen. With unapplied
                            ' 5, 20 and 30 against 15, MinVal is 2, so the 20 is chosen.
                            If MinVal > 0 Then
                                ReceivePaymentRet = ReceivePayments(MinVal)
                            End If
                        End If

                        ' If no payment covers the amount, the row is rejected as having multiple
                        ' matches. The one exception is when the query reported exactly one match,
                        ' which is then checked below.
                        If MinVal <= 0 Then
                            If tCount <> 1 OrElse ReceivePayments.Count <> 1 Then
                                pOutReason = "Multiple Receive Payments found " & "for " &
                        "ref #=" & pmtRefNo &
                        " Name=" & aTransImporterM.TheName & " row=" & Row
                                DoErrorsNoReturnCancelStop(pOutReason,
                                "ERROR" & vbTab & Row & vbTab & aTransImporterM.TheName &
                vbTab & vbTab & pOutReason,
                                "Hit YES to continue, NO to terminate, Cancel to cancel operation")
                                GoTo SkipRPNow
                            End If
                        End If
                    End If
                    ' From here D holds the payment's unapplied amount. The
                    ' row is rejected when that amount is below this row's amount.
                    QBAPIV3Cl.QBGetVal(ReceivePaymentRet.UnappliedAmt, D, False, False, False)

                    If D < Val(tStr2) Then
                        pOutReason = "Unsued Payment(" & D & ") < invoice amt(" & tStr2 & ") " &
                        "name=" & aTransImporterM.TheName & " row=" & Row
                        DoErrorsNoReturnCancelStop(pOutReason,
                        "ERROR" & vbTab & Row & vbTab & aTransImporterM.TheName &
            vbTab & vbTab & pOutReason,
                "Hit YES to continue, NO to terminate, Cancel to cancel operation")
                        GoTo SkipRPNow
                    End If

                    ' we have data, so save it
                    EditSequence = ReceivePaymentRet.SyncToken
                    TxnId = ReceivePaymentRet.Id

                End If

doRT:
                ' Posts with no applied transaction, using pAutoApply and this row's reference
                ' tStr. A failure with retB 2, or with a request shorter than MinReqSize, leaves
                ' with VRet False. Any other failure still reaches doRPNoDel and returns True.
                VRet = aTransImporterM.DoReceivePayments(CustomerNm, tStr2, cFNm, TheDate, "", pAutoApply, tStr,
                                                         pMemo, pOutReason)
                If VRet = False Then
                    If retB = 2 Then GoTo SkipRPNow
                    If RequestMsgSet.ToXMLString.Length < MinReqSize Then GoTo SkipRPNow
                    GoTo doRPNoDel

                End If
                ' A missing or zero TotalAmt is filled from PaymentAmtDbl rounded to two places,
                ' so 10.456 becomes 10.46.
                If ReceivePaymentAdd IsNot Nothing Then
                    If Not ReceivePaymentAdd.TotalAmtSpecified OrElse ReceivePaymentAdd.TotalAmt = 0 Then
                        ReceivePaymentAdd.TotalAmt = Math.Round(PaymentAmtDbl, 2)
                    End If
                End If

doRPNoDel:
                VRet = True
                GoTo SkipRPNow
            ElseIf pAutoApply = "BYTXNID" AndAlso pAppliedTxnID <> "" Then
                VRet = aTransImporterM.DoReceivePayments(CustomerNm, tStr2, cFNm, TheDate, pAppliedTxnID, "BYTXNID", tStr, pMemo, pOutReason)
                If VRet = False Then
                    If retB = 2 Then GoTo SkipRPNow
                    If IPPLineAR Is Nothing OrElse IPPLineAR.Count < 0 Then GoTo SkipRPNow
                    pOutReason = "Payment failed, name=" & CustomerNm & " RefNo=" & TheRefNo & " Record#=" & InCntWorkingOn
                    DoErrorsNoReturnCancel(pOutReason,
                    "ERROR" & vbTab & InCntWorkingOn & vbTab & CustomerNm &
                    vbTab & pOutReason,
                    "Hit YES to continue, NO to terminate, Cancel to cancel operation")
                    If retB = 2 Then GoTo SkipRPNow
                    GoTo doATVRP

                End If

                If ReceivePaymentAdd IsNot Nothing Then
                    If Not ReceivePaymentAdd.TotalAmtSpecified OrElse ReceivePaymentAdd.TotalAmt = 0 Then
                        ReceivePaymentAdd.TotalAmt = Math.Round(PaymentAmtDbl, 2)
                    End If
                End If
                GoTo SkipRPNow
            ElseIf pAutoApply <> "BYTXNID" OrElse optRPApplyAuto.Checked Then
                VRet = aTransImporterM.DoReceivePayments(CustomerNm, tStr2, cFNm, TheDate, "", pAutoApply, tStr,
                                                         pMemo, pOutReason)
                If VRet = False Then
                    If retB = 2 Then GoTo SkipRPNow
                    If IPPLineAR Is Nothing OrElse IPPLineAR.Count < 0 Then GoTo SkipRPNow
                    pOutReason = "Failed to do the payment " & pOutReason &
                        " name=" & CustomerNm &
                     " RefNo=" & TheRefNo & " Record#=" & InCntWorkingOn
                    DoErrorsNoReturnCancel(pOutReason,
                    "ERROR" & vbTab & InCntWorkingOn & vbTab & CustomerNm &
                    vbTab & pOutReason,
                    "Hit YES to continue, NO to terminate, Cancel to cancel operation")
                    If retB = 2 Then GoTo SkipRPNow
                    GoTo doRPDone

                End If

                If ReceivePaymentAdd IsNot Nothing Then
                    If Not ReceivePaymentAdd.TotalAmtSpecified OrElse ReceivePaymentAdd.TotalAmt = 0 Then
                        ReceivePaymentAdd.TotalAmt = Math.Round(PaymentAmtDbl, 2)
                    End If
                End If
doRPDone:
                VRet = True
                GoTo SkipRPNow

            End If

' Reached when no branch above matched, or from a failed BYTXNID post. No match means BYTXNID with
' an empty applied TxnID, with apply-by-amount and auto-apply both off. Both posts below use
' TheRefNo, not the tStr built earlier.
doATVRP:
            If (Not optRPApplyAuto.Checked OrElse pAppliedTxnID <> "") Then
                ' With Chks(4) off, retB 7 also counts as failure, and only a zero TotalAmt is
                ' filled from PaymentAmtDbl. With it on, a failure sets bSkipOrder to SkipSPLs,
                ' and a success sets TotalAmt from the running RPTotalSoFarDbl.
                If Not Chks(4).Checked Then
                    VRet = aTransImporterM.DoReceivePayments(CustomerNm, tStr2, cFNm, TheDate, pAppliedTxnID, "BYTXNID", TheRefNo, pMemo, pOutReason)
                    If VRet = False And retB = 2 Then GoTo SkipRPNow
                    If RequestMsgSet.ToXMLString.Length < MinReqSize Then GoTo SkipRPNow
                    ' retB 7 turns a call that returned True into a failure for this row.
                    If retB = 7 Then VRet = False
                    If Not VRet Then GoTo SkipRPNow
                    If VRet Then
                        If ReceivePaymentAdd IsNot Nothing Then
                            If ReceivePaymentAdd.TotalAmt = 0 Then ReceivePaymentAdd.TotalAmt = Math.Round(PaymentAmtDbl, 2)
                        End If
                    End If
                Else
                    VRet = aTransImporterM.DoReceivePayments(CustomerNm, tStr2, cFNm, TheDate, pAppliedTxnID, "BYTXNID", TheRefNo, pMemo, pOutReason)
                    If VRet = False Then
                        bSkipOrder = SkipSPLs  ' give up - go next record

                        ' retB 2 also clears the running total, so RPTotalSoFarDbl starts from
                        ' zero.
                        If retB = 2 Then
                            RPTotalSoFarDbl = 0
                            GoTo SkipRPNow
                        End If
                        If RequestMsgSet.ToXMLString.Length < MinReqSize Then GoTo SkipRPNow
                        GoTo SkipRPNow
                    Else
                        If ReceivePaymentAdd IsNot Nothing Then
                            ' Replaces whatever TotalAmt the call set with the running total
                            ' rounded to two places.
                            ReceivePaymentAdd.TotalAmt = Math.Round(RPTotalSoFarDbl, 2)
                        End If
                    End If
                End If
            Else
                ' Reached only with auto-apply checked and no applied TxnID. It posts by TxnID
                ' when settings item 1 is checked, and handles failure the same way as the Chks(4)
                ' case above.
                If optRPApplyByTrans.Checked And lstOptSettingsPro.GetItemChecked(1) Then
                    ' 1 = auto apply by txnID
                    VRet = aTransImporterM.DoReceivePayments(CustomerNm, tStr2, cFNm, TheDate, pAppliedTxnID, "BYTXNID", TheRefNo, pMemo, pOutReason)
                    If VRet = False Then
                        bSkipOrder = SkipSPLs  ' give up - go next record
                        If retB = 2 Then
                            RPTotalSoFarDbl = 0
                            GoTo SkipRPNow
                        End If

                        If RequestMsgSet.ToXMLString.Length < MinReqSize Then GoTo SkipRPNow
                        GoTo SkipRPNow
                    End If
                    nStop = nStop
                End If
                GoTo doARVRP
            End If
doARVRP:
            ' This point counts as success; a failed call leaves through SkipRPNow before it.
            VRet = True

        Catch ex As Exception
            ' The reason combines Err.Number, the message and any inner message, plus the stack
            ' trace when MyTesting is set. Stop then pauses under a debugger, and the error is
            ' reported as CRITICAL.
            pOutReason = "Do Sales Payment Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If
            If MyTesting Then
                If ex.StackTrace IsNot Nothing Then
                    pOutReason = pOutReason & " " & ex.StackTrace.ToString
                End If
            End If

            If MyTesting Then
                Stop
            End If

            DoErrorsNoReturn(pOutReason,
                "CRITICAL" & vbTab & InCntWorkingOn & vbTab & aTransImporterM.TheName & vbTab & pOutReason,
         "Hit YES to continue, NO to terminate")

        End Try
' Shared exit. A row ending with VRet True raises iLineCntThisOrder by one, and the result is
' logged at level 5.
SkipRPNow:
        If VRet Then
            nStop = nStop
            aTransImporterM.iLineCntThisOrder += 1
        End If

        Call fnDebug("Do Sales Payment Exit " & VRet & " " & pOutReason & " Line Cnt=" & aTransImporterM.iLineCntThisOrder, 5, , True, True)

        Return VRet

    End Function

    ''' <summary>
    ''' Fills pOutCFAR with "name&lt;TAB&gt;value" entries for custom fields that have both a chosen
    ''' field name and data in the row. Returns True in every case, even after an exception, so
    ''' pOutReason is the only sign of failure.
    ''' </summary>
    Private Function DoCustomFlds(
        ByRef pTransObj As Object,
        ByRef pOutCFAR() As String,
    Optional ByRef pTransLineObj As Object = Nothing,
    Optional ByRef pOutReason As String = "") As Boolean

        Dim VRet As Boolean

        Dim inString As String = ""
        pOutReason = ""

        Dim tStr As String

        Dim ndxFF As Short

        Dim cboCFs As List(Of ComboBox)
        Dim rdoCFTs As List(Of RadioButton)

        Dim t As Short = 0
        Dim cI As Short

        Dim i2 As Integer
        Dim nbrCFsActual As Short
        Dim iNdx As Integer

        Dim oCL As List(Of ComboBox)

        Try
            retB = 0
            pOutReason = ""
            inString = tStr

            cboCFs = FormCustomFlds.cboCFCust
            oCL = FormCustomFlds.cboColCFCust

            rdoCFTs = New List(Of RadioButton)
            ndxFF = 0
            ' pOutCFAR is replaced with three slots, 0 to 2. A slot number above 2 from
            ' GetCustomFldNdx would throw and land in the Catch.
            ReDim pOutCFAR(2)
            cI = CShort(oCL.Count - 1)
            ' This first pass only counts. ndxFF counts columns that have both a mapped field name
            ' and a value, reading each at cboColsCFsEn plus its position. cboCFs is indexed by
            ' oCL's positions, so it must be at least as long as oCL.
            For t = 0 To cI
                i2 = t + cboColsCFsEn
                Call GetIfThereEither(inString, i2,,, Flds)
                If inString <> "" AndAlso cboCFs(t).Text <> "" Then
                    tStr = cboCFs(t).Text

                    qbCommonQBOV3.DataExtMaxLen = 31
                    ndxFF += 1S
                End If
            Next

            ' The second pass covers only the first three fields. GetCustomFldNdx gives each
            ' name's slot, and a result below 0 skips that field. A field in slot 1 with row value
            ' "Blue" gives pOutCFAR(1) = its name, a tab, then "Blue".
            If ndxFF > 0 Then
                nbrCFsActual = 0
                For t = 0 To 2
                    If cboCFs(t).Text <> "" Then
                        iNdx = QBAPIV3Cl.GetCustomFldNdx(cboCFs(t).Text, "C", "", -3, pOutReason)
                        If iNdx > -1 Then

                            ' Here the value is read through the column selector
                            ' FormCustomFlds.cboColCFCust at position t.
                            Call GetIfThereEither(inString, t,, FormCustomFlds.cboColCFCust,,, B2)

                            If inString <> "" AndAlso FormCustomFlds.cboColCFCust(t).Text <> "" Then
                                pOutCFAR(iNdx) = cboCFs(t).Text & vbTab & inString
                                nbrCFsActual += 1
                            End If
                        End If

                    End If
                Next
            End If

            VRet = True
        Catch ex As Exception
            pOutReason = "do Custom Flds Err Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If

            If MyTesting Then
                Stop
            End If

            DoErrorsNoReturn(pOutReason,
              "CRITICAL" & vbTab & InCntWorkingOn & vbTab & aTransImporterM.TheName & vbTab & pOutReason,
              "Hit YES to continue, NO to terminate")

        End Try

        Call fnDebug("Do Custom Fields exit " & VRet & " " & pOutReason, 5, , True, True)

        ' Returns True whatever VRet holds.
        Return True

    End Function

    ''' <summary>
    ''' Leaves pObj unchanged, logs at level 5 with the same "Do Custom Fields exit" text as
    ''' DoCustomFlds, and always returns True.
    ''' </summary>
    Private Function DoCustomFldsLists(
        ByRef pObj As Object,
           Optional ByRef pOutReason As String = "") As Boolean

        Dim VRet As Boolean = True

        Call fnDebug("Do Custom Fields exit " & VRet & " " & pOutReason, 5, , True, True)

        Return True

    End Function

End Class
