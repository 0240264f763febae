' Reads input rows and decides deposit breaks for the import form. DoReadRow keeps a one-row
' lookahead. Flds holds the current row and nxtFlds the next. In Excel mode both rows come from
' one two-row range. Otherwise nxtFlds shifts into Flds and a fresh line is parsed from a stream
' or from the RecsAR buffer. DoDepositStuff compares current values with the lookahead's to decide
' when DoBreakDeposit closes a deposit and a new header starts. retB is set to 2 when input runs
' out, and also after a reported read error.
Option Explicit On

Imports System.IO
Imports System.Xml
Imports System.Web
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.DataService
Imports Intuit.Ipp.Exception
Imports Intuit.Ipp.Security
Imports Newtonsoft

Partial Friend Class frmMain
  Inherits Form

  Private an As Color

  ''' <summary>
  ''' Returns True once the break check completes; an error before the assignment is reported,
  ''' control resumes at L0 and the result stays False.
  ''' </summary>
  Private Function DoDepositStuff() As Boolean
    Dim I As Integer

    On Error GoTo ErrHnd
    Dim RequestMsgSet As Object = WhichRequestMsgSet

    ' Breaks on any of: ChksARs(6); a changed reference number (case-insensitive) with option 0;
    ' changed break data; a changed transaction field when the current one holds no * or ?; a next
    ' reference number with option 0; or two known dates that differ. For example, "A100" against
    ' "a100" does not break, and "A1*" never triggers the field clause.
    If ChksARs(6).Checked OrElse (ChksARs(4).Checked AndAlso
      UCase(TheRefNoRaw) <> UCase(NxtRefNo) AndAlso
      NxtRefNo <> "" AndAlso
      lstOptDyna.GetItemChecked(0)) OrElse
        UCase(ThisBreakData) <> UCase(NxtBreakData) OrElse (
      NxtTrnsField <> "" AndAlso
      UCase(ThisTrnsField) <> UCase(NxtTrnsField) AndAlso
      ThisTrnsField <> "" AndAlso
      Not ThisTrnsField.Contains("*") AndAlso Not ThisTrnsField.Contains("?")) OrElse (
      NxtRefNo <> "" And lstOptDyna.GetItemChecked(0)) OrElse (
      TrnsDate <> NxtTrnsDate AndAlso
      NxtTrnsDate <> NoDateCon AndAlso
      TrnsDate <> NoDateCon                                  ' 08-28-15
    ) Then
      I = I
      ' Header state is cleared before the break so the following row writes a new header.
      HdrDone = False
      LastWasNSOBol = False
      DoBreakDeposit(RequestMsgSet)
      bDoHdr = True
    End If

    DoDepositStuff = True

L0:
    fnDebug("Do Deposit Stuff " & DoDepositStuff, 5, False, True, True)
    Exit Function
ErrHnd:
    Ern = Err.Number
    Erd = Err.Description
    Msg = "Do Deposit Stuff Err=" & Ern & " " & Erd
    ' In testing, execution stops in the debugger and the failing line is retried.
    If MyTesting Then Stop : Resume
    retB = 0
    Msg = "The program had an error trying to Get Customer Data from file, around row=" & CStr(InCntWorkingOn) & vbCrLf & Msg
    Msg &= vbCrLf & "row=" & CStr(InCntWorkingOn)
    Call DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
    Resume L0
  End Function
  ''' <summary>reads the next row</summary>
  Public Function DoReadRow(Optional ByRef pTS As Scripting.TextStream = Nothing) As String
    Dim I As Integer
    Dim nxtFields As Integer
    Dim CmntFld As String
    Dim Col2Nm As String
    Dim lineIn As String
    Dim retS As String = ""
    Dim s As String

    On Error GoTo ErrHnd
    ''dont need to increment because datemodifier incremets before wjem we get here. ok? OK!!!
    InCntWorkingOn = Row - 1
    ' Per-row values are cleared so nothing carries over from the previous row.
    QtyStr = ""
    PriceStr = ""
    Desc = ""
    Item = ""
    CostStr = ""
    sMarkUP = ""
    LineAmtStr = ""
    Col2Nm = cboCol(4).Text & CStr(InCntWorkingOn)
    retB = 0

    ' The Excel path reads cells directly, for xls*, xml, csv through Excel, or when either flag
    ' is set.
    If FormInternal.chkReadXLS.Checked OrElse DoingXLS OrElse
      FExt.StartsWith("xls") OrElse FExt = "xml" OrElse
      (FExt = "csv" AndAlso FormSettingsBase.chkUseExcelForCSV.Checked) Then

      If Row > 86 Then I = I
      'this is all verified from 8-18-14

      If UsedColsSht > UBound(ColNames) Then UsedColsSht = CShort(UBound(ColNames))
      'use read from cells, gonna speed this sucker up!
      s = "A" & Row & ":" & ColNames(UsedColsSht) & Row + 1
      War = WS.Range(s).Value

      WhereAT = "WarExcel"
      ' Range values are 1-based, so index 0 of Flds stays empty and the loops start at 1.
      ReDim Flds(UBound(War, 2))
      iFlds = CShort(UBound(Flds))
      '-------just plugging in the fix from IIF processing to avoid phantom tab cuz of nbsp
      For I = 1 To iFlds

        Flds(I) = Trim(War(1, I))

        If ExcelFixPC(Flds(I), CmntFld, I, "") Then Flds(I) = CmntFld

      Next
      WhereAT = "WarExcel2"
      ' With option 9, CopyPrevRow fills from the prior row; when it fails and sets retB to 2, an
      ' empty string is returned.
      If lstOptSettingsPro.GetItemChecked(9) Then
        If Not CopyPrevRow(PrevFlds, Flds, CmntFld) Then
          I = I
          If retB = 2 Then GoTo L10
        End If
      End If

      ReDim nxtFlds(UBound(War, 2))
      nxtFields = UBound(nxtFlds)

      For I = 1 To nxtFields
        nxtFlds(I) = War(2, I)
        ' Fixed-position input keeps its blanks because column positions depend on them.
        If Not Chks(19).Checked Then nxtFlds(I) = Trim(nxtFlds(I)) '- need to leave blanks for the fixed pos files!
        '-------just plugging in the fix from IIF processing
        If ExcelFixPC(nxtFlds(I), CmntFld, I, "") Then nxtFlds(I) = CmntFld

      Next I
      WhereAT = "After WarExcel"
      If lstOptSettingsPro.GetItemChecked(9) Then
        If Not CopyPrevRow(Flds, nxtFlds, CmntFld) Then
          I = I
          If retB = 2 Then GoTo L10
        End If
      End If
      ' In Excel mode the counters follow Row rather than advancing here.
      InCnt = Row
      InCntWorkingOn = InCnt
      retS = Join(Flds, vbTab)
      WhereAT = "DSS -  xls rows " & InCntWorkingOn & "  / Sales Stuff"

    Else
      ' Text mode: the previous lookahead becomes the current row before a new line is parsed into
      ' nxtFlds.
      Flds = VB6CopyArray(nxtFlds)

      ' Streaming without a stream: the first call marks EOF, blanks the lookahead and hands out
      ' the buffered row; the next call returns Nothing.
      If FormSettingsBase.chkDontReadAll.Checked AndAlso pTS Is Nothing Then
        If bEOF Then
          Exit Function
        End If
        bEOF = True
        ReDim nxtFlds(UBound(Flds))
        GoTo L4
      ElseIf (FormSettingsBase.chkDontReadAll.Checked AndAlso pTS.AtEndOfStream) Then
        If bEOF Then
          retB = 2
          GoTo L10
        End If
        bEOF = True
        ReDim nxtFlds(UBound(Flds))
        GoTo L4
      End If

L1:
      ' The buffer is exhausted once RecsPtr passes RecsNdx; the same two-step EOF applies.
      If (Not FormSettingsBase.chkDontReadAll.Checked AndAlso (RecsPtr > RecsNdx)) Then
        ReDim nxtFlds(UBound(Flds))
        If bEOF Then
          retB = 2
          GoTo L10
        End If
        bEOF = True
      Else
L2:
        If Not FormSettingsBase.chkDontReadAll.Checked AndAlso
          (RecsAR Is Nothing OrElse RecsAR.Length() < 1) Then
          ReDim nxtFlds(UBound(Flds))
          If bEOF Then
            retB = 2
            GoTo L10
          End If
          bEOF = True
          GoTo L4
        End If

L3d:
        If FormSettingsBase.chkDontReadAll.Checked Then
          If pTS.AtEndOfStream Then I = I
          lineIn = pTS.ReadLine()
          '### U+FEFF
          If lineIn <> "" AndAlso lineIn.StartsWith("ï»¿") Then lineIn = Mid(lineIn, "ï»¿".Length + 1)
          If pTS.AtEndOfStream Then I = I
        Else
          lineIn = RecsAR(RecsPtr)
          RecsPtr += 1
        End If

        'if doing xls then comma change not roqd - leav ref across the forms this f fiat is downn to form leveland here
        If TheDlm = "" AndAlso lineIn <> "" Then
          If lineIn.Contains(vbTab) Then
            TheDlm = vbTab
          ElseIf FExt = "csv" Then
            TheDlm = ","
          Else
            TheDlm = vbTab
          End If
        End If

        If Chks(19).Checked Then
L3a:
          ' The fields cut by fixed position are not parsed again as delimited text.
          If frmCells.MapFixedPosToCols(lineIn, nxtFlds, True, -100, 1, -4) Then
            '2 cant get here cuz that takes place in xls cells on read
            I = I
            GoTo L3b
          End If

        End If

        ' A parse failure that sets retB to 2 ends the read with an empty string.
        If Not ParseCSV(lineIn, nxtFlds, TheDlm, True, 90, True, 1, 0) Then
          If retB = 2 Then
            retS = ""
            GoTo L10
          End If
        End If
L3b:
L3:
        ' The working row trails InCnt by one because the current row was read on the previous
        ' call. After the third line, InCnt is 3 and row 2 is processed.
        InCnt += 1
        Row = InCnt
        InCntWorkingOn = InCnt - 1
        lineIn = Join(Flds, vbTab)
        WhereAT = "DSS -  txt rows " & InCntWorkingOn
      End If

L4:
      If lstOptSettingsPro.GetItemChecked(9) Then
        If Not CopyPrevRow(Flds, nxtFlds, CmntFld) Then
          I = I
          GoTo L10
        End If
      End If
      retS = Join(Flds, vbTab)
    End If

L10:
    DoReadRow = retS
    Exit Function

ErrHnd:
    Ern = Err.Number
    Erd = Err.Description
    Msg = "Do Read Row Err=" & Ern & " " & Erd
    ' Error 340 is skipped only while WhereAT marks it as ignorable.
    If ((Err.Number = 340) And (WhereAT = "Do Ignore 340")) Then
      Resume Next
    End If
    If MyTesting Then Stop : Resume
    ' Type mismatch on an Excel error cell stores "Error Cell " in the field being filled and
    ' continues with the next line.
    If WhereAT = "WarExcel" And Ern = 13 Then Flds(I) = "Error Cell " : Resume Next
    If WhereAT = "WarExcel2" And Ern = 13 Then nxtFlds(I) = "Error Cell " : Resume Next
    If MyTesting Then Stop
    retB = 0
    Msg = "The program had an error trying to process " & vbCrLf & Msg
    Msg &= vbCrLf & "row=" & CStr(InCntWorkingOn)

    Call DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
    ' No Resume follows, so the function returns without a row value.
    retB = 2
    'not all retB 2 get here 
  End Function

  ''' <summary>
  ''' Converts the one- or two-character text of combo pCBOCOL(pColEn), not starting with a quote,
  ''' into a column number via Col2Int; any other text gives -1. Ignored error 340 gives -3, and
  ''' other reported errors leave 0.
  ''' </summary>
  Public Function GetColNoFromCBONG(ByRef pColEn As Short, ByRef pCBOCOL As Object) As Short
    Dim ColEn As Integer = 0

    On Error GoTo ErrHnd
    ColEn = -1
    If pCBOCOL(pColEn).Text <> "" And Len(pCBOCOL(pColEn).Text) < 3 And Strings.Left(pCBOCOL(pColEn).Text, 1) <> """" Then
      'need to get around the exceptions ni thje convqlrt funcion here too to prevent excptioons
      With pCBOCOL(pColEn)
        Dim tempCol As Object = Nothing
        Dim OptExtra As String = ""
        Dim fileLine1 As String = ""
        Dim iFlds As Integer = 0
        Dim NewText As String = ""
        ' The temporaries only absorb Col2Int's extra outputs, which are discarded.
        ColEn = ExcelStuffM.Col2Int(.Text, tempCol, OptExtra, -9, fileLine1, iFlds, NewText)
      End With
    End If
    GetColNoFromCBONG = CShort(ColEn)
L0:
    Exit Function
ErrHnd:
    Ern = Err.Number
    Erd = Err.Description
    Msg = "Get Col No From CBO=" & Ern & " " & Erd
    If ((Err.Number = 340) And (WhereAT = "Do Ignore 340")) Then
      fnDebug(Msg, 5, False, True, True)
      GetColNoFromCBONG = -3
      GoTo L0
      Resume Next
    End If
    If MyTesting Then Stop : Resume

    Call DoErrorsNoReturnStdCancel(Msg, "CRITICAL" & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, 7, False, False, True, 1, False, Nothing)
  End Function


End Class
