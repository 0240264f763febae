' Normalizes account references and adds classification lines during transaction import. FixAccnt
' turns raw account text into an account number or name, while DoLineClassification resolves a
' classification account and appends a line to the shared IPPLineAR collection, counting it in
' iLineCntThisOrder. Both return their problems through pOutReason and use module-level row state
' such as TheName and InCntWorkingOn for messages.
Option Explicit On
Option Strict Off
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Exception
Imports Intuit.Ipp.DataService
Imports Intuit.Ipp.QueryFilter
Imports QBOAPIV3DT
Partial Module aTransImporterM
  Public Enum lstOptNotificationsWhenEn
    OnEachDataRecord
    AtStartOfCycle
    AtEndOfCyle
  End Enum
  Public Enum lstOptLookupRep
    ClassEn
    LineClassEn
  End Enum

  ''' <summary>
  ''' Returns one side of a "number · name" account, so "4000 · Sales" with pGet "Num" in any case
  ''' gives "4000" and otherwise "Sales"; pOutNo and pOutName stay empty when no middle dot is
  ''' found.
  ''' </summary>
  Public Function FixAccnt(pAccnt As String, ByRef pOutNo As String, ByRef pOutName As String, Optional ByRef pGet As String = "Num", Optional ByRef pOutReason As String = "") As String
    Dim iLoc As Short
    FixAccnt = "" : RetB = Nothing : pOutReason = "" : pOutNo = "" : pOutName = ""
    FixAccnt = B4DLM(pAccnt)
    ' The separator typed on the main form is applied only when it is not blank.
    If Trim(FormMain.txtAccntSep.Text) <> "" Then FixAccnt = B4DLM(FixAccnt, Trim(FormMain.txtAccntSep.Text))
    FixAccnt = FixAccnt : iLoc = InStr(FixAccnt, "·")
    If iLoc > 0 Then
      pOutNo = Trim(Left(FixAccnt, iLoc - 1))
      pOutName = Trim(Mid(FixAccnt, iLoc + 1))
      If UCase(pGet) = "NUM" Then
        FixAccnt = pOutNo
      Else
        FixAccnt = pOutName
      End If
    End If
    ' Spaces around colons are removed, so "Expenses : Rent" becomes "Expenses:Rent".
    FixAccnt = Replace(FixAccnt, " : ", ":") : FixAccnt = Replace(FixAccnt, " :", ":") : FixAccnt = Replace(FixAccnt, ": ", ":")
  End Function

  ''' <summary>
  ''' Returns True only when the line was added; every early exit leaves False with the reason in
  ''' pOutReason.
  ''' </summary>
  Public Function DoLineClassification(pAccntClass As String, Optional pAccntClassId As String = "", Optional ByRef pOutReason As String = "") As Boolean
    DoLineClassification = False : pOutReason = ""
    Try
      fnDebug("Do Line Classification Entered " & pAccntClass & "/" & pAccntClassId, 5, False, True, True)
      ' Editions below 7 in thisPV are rejected before any lookup.
      If thisPV < 7 Then pOutReason = "Not supported in this Edition " : Exit Try
      If pAccntClass = "" And pAccntClassId = "" Then pOutReason = "Classification account missing" : Exit Try
      ' With no id given, the account is looked up by name; a negative index ends the call with
      ' the item, name and row in the reason.
      If pAccntClassId = "" Then
        If QBAPIV3Cl.GetAccountNdx(pAccntClass, False, "", True, "", CType(-3, AccountTypeEnum), False, AccountTypeEnum.Bank, True, pAccntClassId, "", Nothing, "true", False, False, False, False, False, pOutReason) < 0 Then pOutReason = "Line Classification account (" & pAccntClass & ") Not found item=" & Item & " name=" & TheName & " row=" & InCntWorkingOn : Exit Try
      End If
      If QBAPIV3Cl.QBAPIAccountBasedExpenseLineAdd(IPPLineAR, "0", pAccntClass, pAccntClassId, Nothing, Nothing, Nothing, Nothing, Nothing, "", "", "", "", Nothing, "", False, "N", False, pOutReason) = False Then
        pOutReason = "Add Line classification (" & pAccntClass & "/" & pAccntClassId & ") failed " & pOutReason & " Name=" & TheName & " Row#=" & InCntWorkingOn
        ' A failed add is reported as ERROR with the row and name, letting the user continue or
        ' stop.
        DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, vbNo, False, False, True, False, Nothing)
        Exit Try
      End If
      ' Only successful adds advance the per-order line count.
      iLineCntThisOrder += 1 : DoLineClassification = True
    Catch ex As Exception
      ' Exceptions become CRITICAL entries; in testing the stack trace is appended and execution
      ' breaks into the debugger.
      pOutReason = "Do Line Classification Err=" & Err.Number & " " & ex.Message
      If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
      If MyTesting Then If ex.StackTrace IsNot Nothing Then pOutReason &= " " & ex.StackTrace.ToString
      If MyTesting Then Stop
      DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, vbNo, False, False, True, False, Nothing)
    End Try
    fnDebug("Do Line Classification Exit " & DoLineClassification & " " & pOutReason & " AccntId=" & pAccntClassId, 5, False, True, True)
  End Function

End Module
