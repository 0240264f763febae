' Named numbers the program uses; each value is the one the code uses for the same thing elsewhere
' (cboCol column indexes = cboCols*En constants, TheCountsAR slots, lstOptSettings item positions).

''' <summary>fnDebug level (5, as every other call) and the DoErrors terminate-on answer (vbNo).</summary>
Public Enum msgSeverity As Short
    reg = 5
    crit = 7
End Enum

''' <summary>The pTermOn answer of DoErrors calls: No (7) terminates, as in all other callers.</summary>
Public Enum enErrType As Short
    NotSetDefault = 7
    QBWCErr = 7
End Enum

''' <summary>TheCountsAR slots counted by AddModTheVendor: 11 vendors added, 12 vendors changed.</summary>
Public Enum CountsAREnu
    addCnt = 11
    modCnt = 12
End Enum

''' <summary>
''' cboCol columns of a name list row. There is no fourth or fifth custom field column, so
''' colCustField5 is -1, which GetIfThereEither reads as "".
''' </summary>
Public Enum ColHeadNameEnum
    colVendorName = 17
    colAddress1 = 19
    colCity = 23
    colState = 24
    colZip = 25
    colCountry = 26
    colTerms = 41
    colNote = 44
    colPayMeth = 69
    colEMail = 74
    colFax = 75
    colPhone1 = 76
    colPhone2 = 77
    colCrLimit = 85
    colTaxID = 87
    colCustField1 = 146
    colCustField2 = 147
    colCustField3 = 148
    colBusContact = 152
    colCustField5 = -1
End Enum

''' <summary>cboCol columns of a transaction row: Name, Date, Ref No and Line Amount.</summary>
Public Enum ColName
    Name = 17
    DateT = 35
    RefNo = 36
    Amount = 52
End Enum

''' <summary>cboCol columns of a payment row: message/memo, deposit-to account, credit amount.</summary>
Public Enum fncolumn
    Memo = 63
    CreditMemoAMT = 100
    DepositTo = 116
End Enum

''' <summary>lstOptSettings items that skip time-tracking rows.</summary>
Public Enum OpTsIdx
    SkipZeroAmt = 2
    SkipBlankMemo = 3
    SkipBlankAmt = 29
    SkipBlankQty = 30
End Enum
