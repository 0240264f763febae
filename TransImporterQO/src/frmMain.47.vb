' Applies user-defined special rules to the current transaction. Each active rule compares one
' field of the row against a text value. On a match with the "Reverse" action, it posts a two-line
' journal entry that moves the amount from one account to another. The first rule that matches
' ends the loop. PerRowTotalAmt and PerRowCreateNewJE persist between calls: a call with
' pFromRowLevelBol True adds to a rule's total, and a call with False posts combined totals and
' then clears the array.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Class frmMain
    Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Running amount per rule index, summed on row-level calls and posted as one amount by a
  ''' non-row-level call; sized to the rule count.
  ''' </summary>
  Private PerRowTotalAmt() As Double
  ''' <summary>
  ''' Set when the next posting must start a new journal entry; cleared just before
  ''' JournalEntryAddSub is attempted.
  ''' </summary>
  Private PerRowCreateNewJE As Boolean

#Region "Dynamic Vars"
  ''' <summary>
  ''' Clears the selected template check boxes and selects the none or neither option of each
  ''' template option group.
  ''' </summary>
  Private Sub SetDynameSetAllOff()
    FormInternal.optTempItems.Checked = False
    chkTempAR(5) = CheckState.Unchecked
    chkTempAR(15) = CheckState.Unchecked
    ChksARs(5).Checked = False
    Chks(5).Checked = False
    FormInternal.optTempPurchaseNeither.Checked = True
    FormInternal.optTempSalesNone.Checked = True
    FormInternal.optTempSalesNone.Checked = True
    FormInternal.optTempOtherNone.Checked = True
    FormInternal.optTempCreditCardNone.Checked = True
  End Sub
  ''' <summary>
  ''' Returns True on every path that reaches the end. If the error handler returns, the function
  ''' ends without a Return and so yields False.
  ''' </summary>
  Private Function DoSpecials(ByRef pFromRowLevelBol As Boolean, Optional ByRef pOutReason As String = "") As Boolean
    Dim Acct1 As String
    Dim Acct2 As String
    Dim LstIdx As Integer
    Dim IFInfo As String
    Dim ErCode As Integer = 0
    Dim SplitType As Integer = 0
    ' UBound on an unallocated array raises error 9, so errors are suspended here to size the
    ' array to the rule count on first use.
    On Error Resume Next
    WhereAT = "Do Specials Entered "
    ErCode = UBound(PerRowTotalAmt)
    Ern = Err.Number
    Erd = Err.Description
    On Error GoTo CloseAsap
    If Ern = 9 Then
      ReDim PerRowTotalAmt(cboSpecTrnsType.Count)
    End If
    retB = 0
    ' When thisPV is below 7, no rules are evaluated and the call succeeds.
    If thisPV < 7 Then Return True
    Dim NewName As String
    Dim CreateJERet As String
    GetIfThereEither(IFInfo, cboColsSpecEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
    ' IFInfo is the default column for rules that leave their own column blank; if it is empty,
    ' nothing is evaluated.
    If IFInfo = "" Then
      Return True
    End If
    retB = vbNo
    For Each CBO In cboSpecTrnsType
      LstIdx = GetIndex(CBO)
      If chkSpecActive(LstIdx).Checked Then
        Dim CBO1 = cboSpecIf(LstIdx)
        Dim CBO2 = cboSpecCol(LstIdx)
        txt = txtSpec(LstIdx)
        CHK = chkSpecMatchCase(LstIdx)
        Dim TryThis1 As String = CBO2.Text
        Dim TryThis As String = TryThis1
        If TryThis = "" Then TryThis = IFInfo
        ' Type, operator, column and text must all be filled, or the rule is skipped.
        If CBO.Text <> "" AndAlso CBO1.Text <> "" AndAlso TryThis <> "" AndAlso txt.Text <> "" Then
        Else
          Continue For
        End If
        ' An empty rule type matches every transaction type.
        If cboSpecTrnsType(LstIdx).Text = "" OrElse cboSpecTrnsType(LstIdx).Text = ThisTrnsType Then
          'OK good to go
        Else
          Continue For
        End If
        Dim ThisString = txt.Text
        ' Without match case, both the rule text and the field value are upper-cased, so
        ' comparisons ignore case.
        If CHK.CheckState <> CheckState.Checked Then ThisString = UCase(ThisString)
        Dim TransString = ""
        ' If the column gives no positive index, TransString stays empty and ThisTrnsField keeps
        ' its earlier value.
        SplitType = Col2Int(TryThis, Nothing, "", -9, "", 0, "")
        If SplitType > 0 Then
          TransString = Flds(SplitType)
          ThisTrnsField = TransString
          NxtTrnsField = nxtFlds(SplitType)
        End If
        ThisTrnsFieldRaw = ThisTrnsField
        NxtTrnsFieldRaw = NxtTrnsField
        If Not CHK.Checked Then TransString = UCase(TransString)
        If chkSpecActive(LstIdx).Checked Then
          ' With "any" and EQ, the rule matches when the text occurs anywhere in the field. Plain
          ' EQ uses Like, so * and ? act as wildcards, e.g. "AMZ*" matches "AMZN MKTP". The other
          ' operators compare strings, so "9" > "10".
          If chkSpecAny(LstIdx).Checked And CBO1.Text = "EQ" Then
            If CBO1.Text = "EQ" And InStr(TransString, ThisString) > 0 Then
              'OK
            Else
              Continue For
            End If
          Else
            Select Case CBO1.Text
              Case "EQ"
                If TransString Like ThisString Then
                Else
                  Continue For
                End If
              Case "NE"
                If TransString <> ThisString Then
                Else
                  Continue For
                End If
              Case ">"
                If TransString > ThisString Then
                Else
                  Continue For
                End If
              Case "<"
                If TransString < ThisString Then
                Else
                  Continue For
                End If
              Case ">="
                If TransString >= ThisString Then
                Else
                  Continue For
                End If
              Case "<="
                If TransString <= ThisString Then
                Else
                  Continue For
                End If
              Case Else
                ' An unknown operator is reported and the rule is skipped.
                NewName = "Do Dynamic Invalid case " & CBO1.Text : CloseWmsg(NewName)
                Continue For
            End Select
          End If
          'Add it
          Dim ActVal = cboSpecAction(LstIdx).Text
          Select Case ActVal
            Case "Reverse"
              ' On a non-row-level call, a combining rule posts its accumulated total. A rule that
              ' does not combine only flags a new entry and stops.
              If Not pFromRowLevelBol Then
                If chkSpecPerRowCombine(LstIdx).Checked Then
                  CreateJERet = "1"
                Else
                  PerRowCreateNewJE = True
                  Exit For
                End If
              Else
                ' On a row-level call, only per-row rules add the row's amount. Combining rules
                ' stop so that posting waits for the non-row-level call, while the others post
                ' each row at once.
                If chkSpecPerRow(LstIdx).Checked Then
                  PerRowTotalAmt(LstIdx) = PerRowTotalAmt(LstIdx) + Val(TheAmt)
                  If chkSpecPerRowCombine(LstIdx).CheckState = CheckState.Checked Then
                    Exit For
                  Else
                    CreateJERet = "2"
                  End If
                Else
                  Exit For
                End If
              End If
              If iLineCntThisOrder > 0 And 3377 Then
                If Not pFromRowLevelBol Then
                  If chkSpecPerRowCombine(LstIdx).Checked Then
                    ' The combined amount is the running total formatted to two decimals, e.g.
                    ' rows of 10.5 and 4.25 give "14.75".
                    TheAmt = VB6.Format(PerRowTotalAmt(LstIdx), "0.00")
                  End If
                End If
                ' A new entry is started when flagged, when none exists, or when the rule does not
                ' combine; otherwise lines are appended to the current entry. If the add fails,
                ' nothing is posted.
                If PerRowCreateNewJE Or qbCommonQBOV3.JournalEntryAdd Is Nothing Or chkSpecPerRowCombine(LstIdx).CheckState <> CheckState.Checked Then
                  PerRowCreateNewJE = False
                  Dim JournalEntryID As Object = Nothing
                  Dim Lid As String = ""
                  If qbCommonQBOV3.aQBCom.JournalEntryAddSub(qbCommonQBOV3.JournalEntryAdd, TheDate, qbCommonQBOV3.IPPLineAR, "", TheRefNo, False, JournalEntryID, "", Lid, "", "", pOutReason) Then
                  Else
                    Exit For
                  End If
                End If
                Acct1 = B4DLM(cboSpecAccnt1(LstIdx).Text, "       ~", "", Nothing)
                Acct2 = B4DLM(cboSpecAccnt2(LstIdx).Text, "       ~", "", Nothing)
                NewName = TheName
                ' The negated amount goes to the first account with the name, then the positive
                ' amount to the second, so the lines balance. The second line is added only if the
                ' first succeeds.
                If qbCommonQBOV3.aQBCom.JournalEntryLineAddSub(
                          -CDbl(TheAmt), qbCommonQBOV3.IPPLineAR, Acct1, "", TheDate, "", NewName, "", "", TheRefNo, "", "", "",
                                      qbCommonQBOV3.JournalEntryAdd, "", "", False, "", "", "", pOutReason) Then
                  NewName = ""
                  qbCommonQBOV3.aQBCom.JournalEntryLineAddSub(
                            TheAmt, qbCommonQBOV3.IPPLineAR, Acct2, "", TheDate, "", NewName, "", "", TheRefNo, "", "", "",
                                        qbCommonQBOV3.JournalEntryAdd, "", "", False, "", "", "", pOutReason)
                End If
              End If
              ' "1" forces a fresh entry for the next posting; "2" needs nothing more; any other
              ' value is reported as critical.
              If CreateJERet = "1" Then
                PerRowCreateNewJE = True
              ElseIf CreateJERet = "2" Then
              Else
                Msg = "Do Specials - Invalid Create JE return " & CreateJERet
                ErrorHandling.DoErrorsNoReturn(Msg, "CRITICAL" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, vbNo, False, False, True, False, Nothing)
              End If
          End Select 'ActVal
          Exit For
        End If
      End If
    Next
    ' After a non-row-level call, the totals are discarded by re-creating the array.
    If Not pFromRowLevelBol Then
      ReDim PerRowTotalAmt(cboSpecTrnsType.Count)
    End If
    WhereAT = "Do Specials Exit "
    ThisTrnsField = ""
    ThisTrnsFieldRaw = ThisTrnsField
    Return True
CloseAsap:
    Ern = Err.Number
    Erd = Err.Description
    Msg = "Do Specials Err=" & Ern & " " & Erd
    ' In testing, Stop breaks into the debugger and Resume retries the failing statement.
    If MyTesting Then
      Stop
      Resume
    End If
    retB = 0
    Msg = "The program had an error trying to process " & vbCrLf & Msg
    ' The row number is added so the report identifies which input row failed.
    Msg = Msg & vbCrLf & "row=" & InCntWorkingOn
    ErrorHandling.DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, vbNo, False, False, True, False, Nothing)
  End Function
#End Region 'Dynamic Vars

End Class
