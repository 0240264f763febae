''' <summary>
''' Holds transaction records loaded from XML as parallel arrays that share one index. It searches
''' those arrays by reference number, name and date, and decides whether the current import line
''' belongs to an NSO transaction. XMLNdx must hold the last used index before FindBillXML or
''' FindBPXML run; both scan from 0 and return the first match or -999. IsItNSO reads the current
''' line in Flds and the next line in nxtFlds. For most types it falls back to LastWasNSOBol, so
''' later lines of a document depend on that flag holding the previous line's result.
''' </summary>
Module SpecialsM
    ''' <summary>
    ''' IsItNSO returns this when the current line shows no NSO marker, for the bill, deposit, check
    ''' and sales groups alike.
    ''' </summary>
    Public LastWasNSOBol As Boolean 'to let the below Item or Acct if NS or NSO can scan

    ''' <summary>
    ''' Matched case-sensitively: against the first three characters of a class field, and anywhere
    ''' inside a BANK account name.
    ''' </summary>
    Public Const NSOword As String = "NSO"  'if find TrnsType as such and "NSO" in Doc Nu ignore this transaction, DO once for label

    ''' <summary>
    ''' This is a last index, not a count: both finders loop 0 To XMLNdx inclusive, so an empty set
    ''' needs a value below 0.
    ''' </summary>
    Public XMLNdx As Integer
    ''' <summary>
    ''' Entry i of every XML array describes the same record i. FindBPXML reads XMLRefNoAR,
    ''' XMLNameAR and XMLTxnDateAR, while FindBillXML reads XMLPayingRefNoAR, XMLNameAR and
    ''' XMLPayingBillDateAR.
    ''' </summary>
    Public XMLTxnNoAR() As String
    Public XMLTxnIDAR() As String
    Public XMLRefNoAR() As String
    Public XMLAccntAR() As Object
    Public XMLNameAR() As String
    Public XMLTxnDateAR() As String
    Public XMLAmtDblAR() As Double
    Public XMLPayingRefNoAR() As String
    Public XMLPayingAmtDblAR() As Double
    Public XMLPayingTypeAR() As String
    Public XMLPayingBillDateAR() As String
    Public XMLPayingTxnIDAR() As String
    Public XMLOtherNdxAR() As Short
    Public XMLothMapNmAR() As String
    Public XMLOthNamesAR() As String
    Public XMLOthNamesCntAR() As Short
    Public XMLMapMax As Short

    Public XMLPgmNamesAR() As String
    ''' <summary>
    ''' A negative entry marks a field absent from the input, and CopyIfThere then leaves its target
    ''' unchanged.
    ''' </summary>
    Public XMLTheNdxAR() As Short  'Points to the actual field
    Public Const XMLFldsMax As Short = 20
    Dim XMLPgmNamesNMax As Short

    Dim XMLpgmFApBal As Short
    Dim XMLpgmFApRefNo As Short
    Dim XMLpgmFApType As Short
    Dim XMLpgmFAccnt As Short
    Dim XMLpgmFListID As Short
    Dim XMLpgmFTxnID As Short
    Dim XMLpgmFname As Short
    Dim XMLpgmFTxnDate As Short
    Dim XMLpgmFTxnNo As Short
    Dim XMLpgmFAmt As Short
    Dim XMLpgmFRefNo As Short
    Dim XMLpgmFAPDate As Short
    Dim XMLpgmFApAmt As Short
    Dim XMLpgmFApTxnID As Short

    Dim MyFlds() As String
    Dim MyIFlds As Short
    Dim RecAR() As String
    Dim RecCnt As Integer

    Public Function FindBillXML(ByRef pBillRefNo As Object, Optional ByRef pName As String = "*", Optional ByRef pBillTxnDate As String = "*", Optional ByRef pBillTxnAmt As Double = 0) As Integer 'look for the PayBills Object matching the unique key
        'Returns ndx to the record if found, else -999
        On Error GoTo L0
        ' Outside testing, an error jumps to L0 and leaves this -999, which is the same answer as
        ' no match.
        FindBillXML = -999
        Dim RecNdx As Integer
        For RecNdx = 0 To XMLNdx
            ' pName is a Like pattern compared in upper case, so the default "*" accepts every
            ' name and "AB*" accepts any name starting with AB.
            If UCase(XMLNameAR(RecNdx)) Like UCase(pName) Then
                B = True
                ' An empty or "*" date skips this filter. Otherwise the stored bill date must
                ' parse and equal pBillTxnDate as a date, so different spellings of one day still
                ' match. A pBillTxnDate that is not a date makes CDate raise.
                If pBillTxnDate <> "" AndAlso pBillTxnDate <> "*" Then
                    If Not IsDate(XMLPayingBillDateAR(RecNdx)) OrElse CDate(XMLPayingBillDateAR(RecNdx)) <> CDate(pBillTxnDate) Then
                        B = False
                    End If
                End If
                If B = True Then
                    ' When both refs are numeric they are compared by Val, so "0042" finds "42",
                    ' and an unequal numeric pair is never retried with Like. Otherwise pBillRefNo
                    ' acts as a case-insensitive Like pattern.
                    If IsNumeric(pBillRefNo) AndAlso IsNumeric(XMLPayingRefNoAR(RecNdx)) Then
                        If Val(pBillRefNo) = Val(XMLPayingRefNoAR(RecNdx)) Then
                            FindBillXML = RecNdx
                            Exit For
                        Else
                            'Keep looking
                        End If
                    ElseIf UCase(XMLPayingRefNoAR(RecNdx)) Like UCase(pBillRefNo) Then
                        FindBillXML = RecNdx
                        Exit For
                    End If
                End If
            End If
        Next RecNdx
        RecNdx = RecNdx
        Exit Function
L0:
        ' Only MSG records the failure; under MyTesting the code halts at Stop, and Resume retries
        ' the failing statement.
        Ern = Err.Number
        Erd = Err.Description
        MSG = "Find Bill XML Err=" & Ern & " " & Erd
        If MyTesting = True Then
            Stop
            Resume
        End If
    End Function

    ''' <summary>
    ''' Runs the same search as FindBillXML over the record's own RefNo and TxnDate. It has no error
    ''' handler, so a failing CDate on pTxnDate raises to the caller.
    ''' </summary>
    Public Function FindBPXML(ByRef pRefNo As Object, Optional ByRef pName As String = "*", Optional ByRef pTxnDate As String = "*", Optional ByRef pTxnAmt As Double = 0) As Integer
        FindBPXML = -999
        Dim RecNdx As Integer
        For RecNdx = 0 To XMLNdx
            ' A row passes this prefilter when its ref Like-matches pRefNo or when both refs are
            ' numeric; numeric pairs are then decided by value below, so "7" against "007" passes
            ' both steps.
            If (UCase(XMLRefNoAR(RecNdx)) Like UCase(pRefNo) OrElse (IsNumeric(pRefNo) AndAlso IsNumeric(XMLRefNoAR(RecNdx)))) AndAlso
                UCase(XMLNameAR(RecNdx)) Like UCase(pName) Then
                B = True
                If pTxnDate <> "" AndAlso pTxnDate <> "*" Then
                    If Not IsDate(XMLTxnDateAR(RecNdx)) OrElse CDate(XMLTxnDateAR(RecNdx)) <> CDate(pTxnDate) Then
                        B = False
                    End If
                End If
                If B = True Then
                    If IsNumeric(pRefNo) AndAlso IsNumeric(XMLRefNoAR(RecNdx)) Then
                        If Val(pRefNo) <> Val(XMLRefNoAR(RecNdx)) Then
                            'Keep looking
                        Else
                            FindBPXML = RecNdx
                            Exit For
                        End If
                    ElseIf UCase(XMLRefNoAR(RecNdx)) Like UCase(pRefNo) Then
                        FindBPXML = RecNdx
                        Exit For
                    End If
                End If
            End If
        Next RecNdx
        RecNdx = RecNdx
    End Function

    ''' <summary>
    ''' Copies mapped field pNdx of MyFlds into pTo and returns it. An unmapped or empty field, or
    ''' an error such as an index past MyFlds, leaves pTo as it was and returns Nothing.
    ''' </summary>
    Private Function CopyIfThere(ByRef pTo As Object, ByRef pNdx As Short) As String
        On Error GoTo L0
        If XMLTheNdxAR(pNdx) < 0 Then Exit Function
        If MyFlds(XMLTheNdxAR(pNdx)) = "" Then Exit Function 'they passed empty so ignore
        CopyIfThere = MyFlds(XMLTheNdxAR(pNdx))
        pTo = MyFlds(XMLTheNdxAR(pNdx))
        Exit Function
L0:
        Ern = Err.Number
        Erd = Err.Description
        MSG = "Copy If There Err=" & Ern & " hex(" & Hex(Ern) & ") " & Erd
        If MyTesting = True Then
            Stop
            Exit Function
            Resume
        End If
    End Function

    Public Function IsItNSO(ByRef pTrnsType As String) As Boolean 'See if pTrnsType OK
        'Given a transaction where TrxnType is  pTrnsType
        'See if current Txn is NSO
        IsItNSO = False
        Dim AcctFull As String
        Dim AcctBase As String
        Dim AcctBaseType As String
        Dim ClassName As String
        Dim DocNumber As String
        Dim AcctType As String
        Dim Dummy As Integer

        ' This is an exact, case-sensitive match on the type text; types not listed here return
        ' False.
        Select Case pTrnsType 'only with following do we NSO this doc
            Case "BILL", "CREDIT", "VENDOR CREDIT", "BILL CREDIT"
                GetFldIfThere(ClassName, pgmFClass, True, 0, -99, "")
                ' Reads the next line's class field, which only counts when that line shares this
                ' TxnNo; for example, a BILL whose second line's class starts with NSO is flagged
                ' already at its first line.
                GetIfThere(DocNumber, TheNdxAR, pgmFClass, nxtFlds, True, 0, False, -99, "")
                If Flds(TheNdxAR(pgmFTxnNo)) = nxtFlds(TheNdxAR(pgmFTxnNo)) AndAlso Left(DocNumber, 3) = NSOword Then
                    IsItNSO = True
                    Exit Function
                End If
                If Left(ClassName, 3) = NSOword Then
                    IsItNSO = True
                    Exit Function
                Else
                    IsItNSO = LastWasNSOBol  'second or third lines of docno = NSO
                    Exit Function
                End If

            Case "DEPOSIT", "TRANSFER"
                GetFldIfThere(AcctFull, pgmFAccnt, True, 0, -99, "")
                ' When the next line is in the same transaction, its account and type are fetched;
                ' otherwise both stay empty and the ElseIf test below cannot succeed.
                If Flds(TheNdxAR(pgmFTxnNo)) = nxtFlds(TheNdxAR(pgmFTxnNo)) Then
                    GetIfThere(AcctBase, TheNdxAR, pgmFAccnt, nxtFlds, True, 0, False, -99, "")
                    GetIfThere(AcctBaseType, TheNdxAR, pgmFAccntType, nxtFlds, True, 0, False, -99, "")
                End If
                GetFldIfThere(AcctType, pgmFAccntType, True, 0, -99, "")
                If AcctType = "BANK" AndAlso InStr(AcctFull, NSOword) > 0 Then  'NSO pass pbIsOK=false
                    IsItNSO = True
                    Exit Function
                ElseIf AcctBaseType = "BANK" AndAlso InStr(AcctBase, NSOword) > 0 Then  'NSO pass pbIsOK=false
                    IsItNSO = True
                    Exit Function
                Else
                    IsItNSO = LastWasNSOBol 'first line is NSO and second/third = NSO 
                    Exit Function
                End If
            Case "CHECK", "BILL PMT -CHECK" 'only if the Bank Acct is NSO do we not import the whole transaction
                GetFldIfThere(AcctFull, pgmFAccnt, True, 0, -99, "")
                If Flds(TheNdxAR(pgmFTxnNo)) = nxtFlds(TheNdxAR(pgmFTxnNo)) Then    ' Last header line?
                    GetIfThere(AcctBase, TheNdxAR, pgmFAccnt, nxtFlds, True, 0, False, -99, "")
                End If
                GetFldIfThere(AcctType, pgmFAccntType, True, 0, -99, "")
                ' Only the current line's BANK account decides here; any other line takes the
                ' previous line's result.
                If AcctType = "BANK" AndAlso InStr(AcctFull, NSOword) > 0 Then  'NSO pass pbIsOK=false
                    IsItNSO = True
                    Exit Function
                Else
                    IsItNSO = LastWasNSOBol 'first line is NSO and second/third = NSO
                    Exit Function
                End If
            Case "CREDIT MEMO", "INVOICE", "SALES RECEIPT", "PAYMENT"
                GetFldIfThere(ClassName, pgmFClass, True, 0, -99, "")
                GetIfThere(DocNumber, TheNdxAR, pgmFClass, nxtFlds, True, 0, False, -99, "")
                If Flds(TheNdxAR(pgmFTxnNo)) = nxtFlds(TheNdxAR(pgmFTxnNo)) AndAlso Left(DocNumber, 3) = NSOword Then
                    IsItNSO = True
                ElseIf Left(ClassName, 3) = NSOword Then
                    IsItNSO = True
                Else
                    IsItNSO = LastWasNSOBol  'on the first line NSO must be there or must see the Bank Acct with NSO tag
                End If
                ' Sales receipts and payments get one more chance through the current line's BANK
                ' account, as deposits do.
                If IsItNSO = False AndAlso (pTrnsType = "SALES RECEIPT" OrElse pTrnsType = "PAYMENT") Then
                    GetFldIfThere(AcctFull, pgmFAccnt, True, 0, -99, "")
                    GetFldIfThere(AcctType, pgmFAccntType, True, 0, -99, "")
                    If AcctType = "BANK" AndAlso InStr(AcctFull, NSOword) > 0 Then
                        IsItNSO = True
                    End If
                End If
            ' These types, like any unlisted type, leave IsItNSO False and ignore LastWasNSOBol.
            Case "LIABILITY ADJUST", "GENERAL JOURNAL"
            Case Else
                Dummy = Dummy
        End Select
    End Function
End Module
