' Named numbers the program uses; each value is the one the code uses for the same thing elsewhere
' (cboCol column indexes = cboCols*En constants, TheCountsAR slots, lstOptSettings item positions).

''' <summary>fnDebug level (5, as every other call) and the DoErrors terminate-on answer (vbNo).</summary>
Public Enum msgSeverity As Short
    reg = 5
    crit = vbNo
End Enum

''' <summary>The pTermOn answer of DoErrors calls: No (7) terminates, as in all other callers.</summary>
Public Enum enErrType As Short
    NotSetDefault = vbNo
    QBWCErr = vbNo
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
    colVendorName = cboColsNameEn
    colAddress1 = cboColsBAddr1En
    colCity = cboColsBCityEn
    colState = cboColsBStateEn
    colZip = cboColsBPostalCodeEn
    colCountry = cboColsBCountryEn
    colTerms = cboColsTermsEn
    colNote = cboColsMemoOnStatementEn
    colPayMeth = cboColsPaymentMethodEn
    colEMail = cboColsEmailEn
    colFax = cboColsFaxEn
    colPhone1 = cboColsPhone1En
    colPhone2 = cboColsPhone2En
    colCrLimit = cboColsLimitEn
    colTaxID = cboColsResaleNoEn
    colCustField1 = 146
    colCustField2 = 147
    colCustField3 = 148
    colBusContact = cboColsContact1En
    colCustField5 = -1
End Enum

''' <summary>cboCol columns of a transaction row: Name, Date, Ref No and Line Amount.</summary>
Public Enum ColName
    Name = cboColsNameEn
    DateT = cboColsTrnsDateEn
    RefNo = cboColsRefNoEn
    Amount = cboColsLineAmtEn
End Enum

''' <summary>cboCol columns of a payment row: message/memo, deposit-to account, credit amount.</summary>
Public Enum fncolumn
    Memo = cboColsMsgMemoEn
    CreditMemoAMT = cboColsPaymentCreditAmtEn
    DepositTo = cboColsAccntDepositToEn
End Enum

''' <summary>lstOptSettings items that skip time-tracking rows.</summary>
Public Enum OpTsIdx
    SkipZeroAmt = 2
    SkipBlankMemo = 3
    SkipBlankAmt = 29
    SkipBlankQty = 30
End Enum
