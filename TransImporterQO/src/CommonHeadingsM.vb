Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Module CommonHeadingsM
    'names of flds for headings ------------------------------------------------------------------------------------------------------------------------------------------
    Public iMapOrderNoNameCol As Short
    Public iMapOrderDateNameCol As Short
    Public sMapORderDateName As String
    Public MapName As String
    Public sMapOrderNoName As String
    Public sMapOrderIDNameNotUsed As String

    Public FMapName As String
    Public useMapName As String
    ''' <summary>
    ''' Upper bound used to size the name and index tables, giving 501 slots (0 to 500).
    ''' </summary>
    Public Const FldsMax As Short = 500
    Public Const NameTabMaxEn As Short = 500 ' # of fields in NAMES Excel Tab
    Public OthNamesAR() As String ' will hold the value in column A
    ''' <summary>
    ''' Fixed at NameTabMaxEn + 1 entries.
    ''' </summary>
    Public OthNdxAR(NameTabMaxEn) As Short ' 'will hold the connecting field # in ExpFilename
    Public OthNamesCntAR() As Short
    Public oNmNdx As Short
    Public OthOptsAR() As String 'to be used to hold If there are more options that come after the
    '...............................................Col 2
    Public Const OptsUseItemCon As String = "ITEM(" ' if the opts column starts with this string
    Public Const OptsUseItemMoreCon As String = "+" '...then if the opts col starts with this value the fld(s) after join with it
    'General fields
    '-------------------- most likely used as CNDXxx in ProcParmsToFlds()

    Public pgmFRefNo As Short 'needs to match the database name
    Public pgmFInvItemE As Short
    Public pgmFInvItemC As Short
    Public pgmFInvItemA As Short
    Public pgmFInvItem8 As Short
    Public pgmFInvItem6 As Short
    Public pgmFInvItem4 As Short
    Public pgmFInvItem2 As Short
    Public pgmFInvItem As Short
    Public pgmFInvItem3 As Short
    Public pgmFInvItem5 As Short
    Public pgmFInvItem7 As Short
    Public pgmFInvItem9 As Short
    Public pgmFInvItemB As Short
    Public pgmFInvItemD As Short
    Public pgmFInvItemF As Short
    'Note: fnMapParseInvItem has a hard coded max value of 15 it must match what is in the ....Names... Excel Sheet 
    Public pgmFItemModel As Short
    Public pgmFItemOPE As Short
    Public pgmFItemOPC As Short
    Public pgmFItemOPA As Short
    Public pgmFItemOP8 As Short
    Public pgmFItemOP6 As Short
    Public pgmFItemOP4 As Short
    Public pgmFItemOP2 As Short
    Public pgmFItemOP1 As Short 'may not be here if in map it will point to other than 1001 manu           
    Public pgmFItemOP3 As Short
    Public pgmFItemOP5 As Short
    Public pgmFItemOP7 As Short
    Public pgmFItemOP9 As Short
    Public pgmFItemOPB As Short
    Public pgmFItemOPD As Short
    Public pgmFItemOPF As Short
    Public Const pgmFItemOPsCntEn As Short = 15 ' number of ItemOPx fields in Names Tab

    Public pgmFMName As Short
    Public pgmFName As Short
    Public pgmFFname As Short
    Public pgmFLname As Short


    Public pgmfBAddr12 As Short
    Public pgmFBPOSTALCODE As Short
    Public pgmFBCITY As Short
    Public pgmfBAddrNote As Short
    Public pgmFBADDR4 As Short
    Public pgmFBADDR2 As Short
    Public pgmFBADDR1 As Short
    Public pgmfBAddr3 As Short
    Public pgmFBAddr5 As Short 'country also (if used, use B43 ...0022.33.00 to hold the country)
    Public pgmFBCounty As Short 'not sure if used...only in FedEx Layout ...0022.33.00
    Public pgmFBSTATE As Short
    Public pgmFBCOUNTRY As Short
    Public pgmfBAddr13 As Short

    Public pgmfSAddr12 As Short
    Public pgmFSPOSTALCODE As Short
    Public pgmFSCITY As Short
    Public pgmfSAddrNote As Short
    Public pgmFSADDR4 As Short
    Public pgmFSADDR2 As Short
    Public pgmFSADDR1 As Short
    Public pgmfSAddr3 As Short
    Public pgmFSAddr5 As Short 'country also (if used, use B43 ...for the country)
    Public pgmFSCounty As Short 'not sure if used...only in FedEx Layout ...0022.33.00
    Public pgmFSSTATE As Short
    Public pgmFSCOUNTRY As Short
    Public pgmfSAddr13 As Short

    Public pgmFEMAIL As Short
    Public pgmFPHONE As Short
    Public pgmFPHONE2 As Short
    Public pgmfDATE As Short
    Public pgmFCCCompanyName As Short
    Public pgmFCCAddr As Short
    Public pgmFCCDATE As Short
    'Mapfields to recieve the LineNos
    Public pgmFCC As Short
    Public pgmFCCName As Short
    Public pgmFCCPostalCode As Short
    Public pgmFCCCVS As Short

    Public pgmFLineTrackNo As Short
    Public pgmFCCDateMM As Short
    Public pgmfCCDateYY As Short
    Public pgmfTrackNo As Short

    Public pgmFServiceDate As Short

    Public pgmFDueDate As Short
    Public pgmFDesc19 As Short
    Public pgmFDesc17 As Short
    Public pgmFDesc15 As Short
    Public pgmFDesc13 As Short
    Public pgmFDesc11 As Short
    Public pgmFDesc9 As Short
    Public pgmFDesc7 As Short
    Public pgmFDesc5 As Short
    Public pgmFDesc3 As Short
    Public pgmFDesc As Short 'do not change this this is overlapped by selecting FMDesc here
    Public pgmFDesc2 As Short
    Public pgmFDesc4 As Short
    Public pgmFDesc6 As Short
    Public pgmFDesc8 As Short
    Public pgmFDesc10 As Short
    Public pgmFDesc12 As Short
    Public pgmFDesc14 As Short
    Public pgmFDesc16 As Short
    Public pgmFDesc18 As Short
    Public pgmFDesc20 As Short
    Public Const pgmFDescNoOf As Short = 10
    'Desc fields using modulo 4 math
    Public pgmFDescB5 As Short
    Public pgmFDescB3 As Short
    Public pgmFDescB As Short 'do not change this this is overlapped by selecting FMDesc here
    Public pgmFDescB2 As Short
    Public pgmFDescB4 As Short
    Public pgmFDescB6 As Short
    Public Const pgmFDescBNoOf As Short = 6
    '
    Public pgmFShipMethod As Short
    Public pgmFAmt As Short
    Public pgmFMemo3 As Short
    Public pgmFMemo As Short
    Public pgmFMemo2 As Short
    Public pgmFQty As Short
    Public pgmFShipDate As Short
    Public pgmFFOB As Short
    Public pgmFOther1 As Short
    Public pgmFPrice As Short
    Public pgmFLineAmt As Short
    Public pgmFOther2 As Short
    '
    'FNAddressM
    Public pgmFFax As Short
    Public pgmFSalesTax As Short
    '
    '
    Public pgmFPaymentResult As Short
    Public pgmFPaymentMethod3 As Short
    Public pgmFPaymentMethod As Short
    Public pgmFPaymentMethod2 As Short
    '
    Public pgmFPaymentType As Short
    Public pgmFIsPaid As Short
    Public pgmFSalesTax2 As Short
    Public pgmFSalesTax3
    Public pgmFDuplicatePayment As Short
    Public pgmFAddToEachPrice8 As Short
    Public pgmFAddToEachPrice6 As Short
    Public pgmFAddToEachPrice4 As Short 'extended amt
    Public pgmFAddToEachPrice2 As Short
    Public pgmFAddToEachPrice1 As Short
    Public pgmFAddToEachPrice3 As Short
    Public pgmFAddToEachPrice5 As Short
    Public pgmFAddToEachPrice7 As Short
    Public pgmFAddToEachPrice9 As Short

    Public pgmFAddToExtPrice2 As Short
    Public pgmFAddToExtPrice1 As Short
    Public pgmFAddToExtPrice3 As Short
    Public pgmFLineShippingAmt As Short
    Public pgmFShippingAmt2 As Short
    Public pgmFLineShipByOrderSize As Short
    Public pgmFLineShipMethodExtra As Short

    Public pgmFShippingAmt As Short
    Public pgmFShippingAmt3 As Short
    Public pgmFLineHandlingAmt As Short
    Public pgmFHandlingAmt2 As Short
    Public pgmFLineHandlingByOrderSize As Short
    Public pgmFLineHandlingMethodExtra As Short
    Public pgmFHandlingAmt As Short
    Public pgmFHandlingAmt3 As Short
    Public pgmFClass As Short
    Public pgmFRep As Short
    Public pgmFLineClass As Short
    Public pgmFPaymentAmt As Short
    Public pgmFItemIsTaxable As Short
    Public pgmFPONum As Short
    Public pgmFPayAmt As Short
    Public pgmFCompany As Short
    Public pgmFCustomerIsTaxable As Short
    Public pgmFDetails As Short
    Public pgmFSMName As Short
    Public pgmFSFName As Short
    Public pgmFSLName As Short
    Public pgmFOrderStatus As Short
    Public pgmFItemType As Short
    Public pgmFDiscountAmt3 As Short
    Public pgmFDiscountAmt As Short
    Public pgmFDiscountAmt2 As Short
    Public pgmFDiscountAmt4 As Short
    Public pgmFDiscountCode3 As Short
    Public pgmFDiscountCode As Short
    Public pgmFDiscountCode2 As Short
    Public pgmFDiscountCode4 As Short
    Public pgmFLineDiscountAmt3 As Short
    Public pgmFLineDiscountAmt As Short
    Public pgmFLineDiscountAmt2 As Short
    Public pgmFLineDiscountAmt4 As Short
    Public pgmFLineDiscountCode3 As Short
    Public pgmFLineDiscountCode As Short
    Public pgmFLineDiscountCode2 As Short
    Public pgmFLineDiscountCode4 As Short
    Public pgmFDonationAmt3 As Short
    Public pgmFDonationAmt As Short
    Public pgmFDonationAmt2 As Short
    Public pgmFTerms As Short
    Public pgmFCCApprovalCode As Short

    Public pgmFCustomFldItem01 As Short
    Public pgmFCustomFldItem02 As Short
    Public pgmFCustomFldItem03 As Short
    Public pgmFCustomFldItem04 As Short
    Public pgmFCustomFldItem05 As Short
    Public pgmFCustomFldItem06 As Short
    Public pgmFCustomFldItem07 As Short
    Public pgmFCustomFldItem08 As Short
    Public pgmFCustomFldItem09 As Short

    Public pgmFCustomFldCust01 As Short
    Public pgmFCustomFldCust02 As Short
    Public pgmFCustomFldCust03 As Short
    Public pgmFCustomFldCust04 As Short
    Public pgmFCustomFldCust05 As Short
    Public pgmFCustomFldCust06 As Short
    Public pgmFCustomFldCust07 As Short
    Public pgmFCustomFldCust08 As Short
    Public pgmFCustomFldCust09 As Short
    Public pgmFCustomFldCust10 As Short

    Public pgmFCustomFldCust11 As Short
    Public pgmFCustomFldCust12 As Short
    Public pgmFCustomFldCust13 As Short
    Public pgmFCustomFldCust14 As Short
    Public pgmFCustomFldCust15 As Short
    Public pgmFItemRetailPrice As Short
    Public pgmFTrnsType As Short
    Public pgmFCheckNum As Short
    Public pgmFOtherAmt2 As Short
    Public pgmFOtherAmt As Short
    Public pgmFOtherAmt3 As Short
    Public pgmFLineCostAmt As Short
    Public pgmFCost As Short
    Public pgmFVendor As Short
    Public pgmFOrderID As Short
    Public pgmFSysDateTime As Short ' Date time stamp
    Public pgmFOrderTableName As Short
    Public pgmFOrderDate As Short
    Public pgmFItemCategory As Short 'used to hold Present or Preferred selection or any other type of category   
    'the first fnDBOrderID(pTbl, pNFld...will put the ID back into this field
    Public pgmfDBDateTime As Short
    Public pgmFDBOrderDate As Short
    Public pgmFDBOrderID As Short
    Public pgmFDBOrderNo As Short
    Public pgmFShippingDetails As Short
    Public pgmFGiftMsg As Short
    Public pgmFShipItemAppend As Short
    Public pgmFPaymentDetails As Short
    Public pgmFDiscountDetails As Short
    'Customer CC Infor recieved result values... note:Data may not be valid
    Public pgmFCCRAuthStamp As Short
    Public pgmFCCResultCode As Short
    Public pgmFCCRPayStatus As Short
    Public pgmFCCRMAC As Short
    Public pgmFCCRAVSPostalCode As Short
    Public pgmFCCRApprovalCode As Short
    Public pgmFCCRAVSStreet As Short
    Public pgmFCCRTrnsID As Short
    Public pgmFCCRPayGrpCode As Short
    Public pgmFCCReconBatchID As Short
    Public pgmFCCResultMsg As Short
    Public pgmFCCRAuthTime As Short

    Public pgmFPriceType As Short
    Public pgmFCX0 As Short
    Public pgmFCX8 As Short
    Public pgmFCX6 As Short
    Public pgmFCX4 As Short
    Public pgmFCX2 As Short
    Public pgmFCX1 As Short
    Public pgmFCX3 As Short
    Public pgmFCX5 As Short
    Public pgmFCX7 As Short
    Public pgmFCX9 As Short
    Public pgmFCCkey As Short
    Public pgmfDBPrefix As Short
    Public pgmFResaleNo As Short

    Public pgmFHorizontalLineFlds As Short

    Public pgmfCustType As Short 'optional field to indicate bill or ship customer is ret.,rept, rep,...
    '   Note: The layout maps ragardless of the Lst_LayoutFldNoList records are created into the above names
    'ProcAppMov the names above will be set by searching the name in the Lst_LayoutFldNoList table   
    'Field names in the Lst_LayoutFldNoList File as are the variables above
    Public pgmFItemsStart As Short 'the first item start
    Public pgmFSalutation As Short 'indicates Mr. Ms. .... as defined
    Public pgmfDBNameQBImportedFlag As Short 'Field name in the Databases tab for the databases were orders get put into
    Public pgmfSpecialProcess As Short
    Public pgmfCustAccntNo As Short 'used to import the customer/ bill. addr account number to the database
    'following not as important as above
    '
    '-------------------------------------------------------------------------------------------------------------------
    Public pgmFDBType As Short
    'message from Customer or General Oder Comments can be stored in the database, 
    '" used for adding customer comments back into the database.
    'maybe if you take the first 255 char. 000,013
    Public pgmfMobile As Short
    Public pgmfPager As Short
    Public pgmFDBOrderTime As Short
    Public pgmFOrderTime As Short
    'Line by Line Fees
    Public pgmFLineFeeAmt4 As Short
    Public pgmFLineFeeAmt2 As Short
    Public pgmFLineFeeAmt As Short
    Public pgmFLineFeeAmt3 As Short
    Public pgmFLineFeeAmt5 As Short
    'Non Line by Line Fees
    Public pgmFFeeAmt4 As Short
    Public pgmFFeeAmt2 As Short
    Public pgmFFeeAmt As Short
    Public pgmFFeeAmt3 As Short
    Public pgmFFeeAmt5 As Short
    'Used to store options to be applied to inv items dynamically
    Public pgmFItemOP15 As Short
    Public pgmFItemOP13 As Short
    Public pgmFItemOP11 As Short
    Public pgmFItemOP12 As Short
    Public pgmFItemOP14 As Short
    Public pgmFItemOP16 As Short
    Public pgmFItemOP25 As Short
    Public pgmFItemOP23 As Short
    Public pgmFItemOP21 As Short
    Public pgmFItemOP22 As Short
    Public pgmFItemOP24 As Short
    Public pgmFItemOP26 As Short
    Public pgmFItemOP35 As Short
    Public pgmFItemOP33 As Short
    Public pgmFItemOP31 As Short
    Public pgmFItemOP32 As Short
    Public pgmFItemOP34 As Short
    Public pgmFItemOP36 As Short
    Public pgmFItemOP45 As Short
    Public pgmFItemOP43 As Short
    Public pgmFItemOP41 As Short
    Public pgmFItemOP42 As Short
    Public pgmFItemOP44 As Short
    Public pgmFItemOP46 As Short
    Public pgmFItemOP55 As Short
    Public pgmFItemOP53 As Short
    Public pgmFItemOP51 As Short
    Public pgmFItemOP52 As Short
    Public pgmFItemOP54 As Short
    Public pgmFItemOP56 As Short
    Public pgmFItemOP65 As Short
    Public pgmFItemOP63 As Short
    Public pgmFItemOP61 As Short
    Public pgmFItemOP62 As Short
    Public pgmFItemOP64 As Short
    Public pgmFItemOP66 As Short
    Public pgmFItemOP75 As Short
    Public pgmFItemOP73 As Short
    Public pgmFItemOP71 As Short
    Public pgmFItemOP72 As Short
    Public pgmFItemOP74 As Short
    Public pgmFItemOP76 As Short
    Public pgmFItemOP85 As Short
    Public pgmFItemOP83 As Short
    Public pgmFItemOP81 As Short
    Public pgmFItemOP82 As Short
    Public pgmFItemOP84 As Short
    Public pgmFItemOP86 As Short
    Public pgmFItemOP95 As Short
    Public pgmFItemOP93 As Short
    Public pgmFItemOP91 As Short
    Public pgmFItemOP92 As Short
    Public pgmFItemOP94 As Short
    Public pgmFItemOP96 As Short
    Public pgmFItemOPA5 As Short
    Public pgmFItemOPA3 As Short
    Public pgmFItemOPA1 As Short
    Public pgmFItemOPA2 As Short
    Public pgmFItemOPA4 As Short
    Public pgmFItemOPA6 As Short
    Public pgmFItemOPB5 As Short
    Public pgmFItemOPB3 As Short
    Public pgmFItemOPB1 As Short
    Public pgmFItemOPB2 As Short
    Public pgmFItemOPB4 As Short
    Public pgmFItemOPB6 As Short
    Public pgmFItemOPC5 As Short
    Public pgmFItemOPC3 As Short
    Public pgmFItemOPC1 As Short
    Public pgmFItemOPC2 As Short
    Public pgmFItemOPC4 As Short
    Public pgmFItemOPC6 As Short
    Public pgmFItemOPD5 As Short
    Public pgmFItemOPD3 As Short
    Public pgmFItemOPD1 As Short
    Public pgmFItemOPD2 As Short
    Public pgmFItemOPD4 As Short
    Public pgmFItemOPD6 As Short
    Public pgmFItemOPE5 As Short
    Public pgmFItemOPE3 As Short
    Public pgmFItemOPE1 As Short
    Public pgmFItemOPE2 As Short
    Public pgmFItemOPE4 As Short
    Public pgmFItemOPE6 As Short
    Public pgmFItemOPF5 As Short
    Public pgmFItemOPF3 As Short
    Public pgmFItemOPF1 As Short
    Public pgmFItemOPF2 As Short
    Public pgmFItemOPF4 As Short
    Public pgmFItemOPF6 As Short
    Public pgmFLineWeightExt As Short
    Public pgmFLineWeightItem As Short
    Public pgmFWeightOrder As Short
    Public pgmFCurrency As Short
    Public pgmFItemQtyF As Short
    Public pgmFItemPriceF As Short
    Public pgmFItemQtyE As Short
    Public pgmFItemPriceE As Short
    Public pgmFItemQtyD As Short
    Public pgmFItemPriceD As Short
    Public pgmFItemQtyC As Short
    Public pgmFItemPriceC As Short
    Public pgmFItemQtyB As Short
    Public pgmFItemPriceB As Short
    Public pgmFItemQtyA As Short
    Public pgmFItemPriceA As Short
    Public pgmFItemQty9 As Short
    Public pgmFItemPrice9 As Short
    Public pgmFItemQty8 As Short
    Public pgmFItemPrice8 As Short
    Public pgmFItemQty7 As Short
    Public pgmFItemPrice7 As Short
    Public pgmFItemQty6 As Short
    Public pgmFItemPrice6 As Short
    Public pgmFItemQty5 As Short
    Public pgmFItemPrice5 As Short
    Public pgmFItemQty4 As Short
    Public pgmFItemPrice4 As Short
    Public pgmFItemQty3 As Short
    Public pgmFItemPrice3 As Short
    Public pgmFItemQty2 As Short
    Public pgmFItemPrice2 As Short
    '
    Public pgmFItemAmt2 As Short
    Public pgmFDescription2 As Short
    Public pgmFItemAmt3 As Short
    Public pgmFDescription3 As Short
    Public pgmFItemAmt4 As Short
    Public pgmFDescription4 As Short
    Public pgmFItemAmt5 As Short
    Public pgmFDescription5 As Short
    Public pgmFItemAmt6 As Short
    Public pgmFDescription6 As Short
    Public pgmFItemAmt7 As Short
    Public pgmFDescription7 As Short
    Public pgmFItemAmt8 As Short
    Public pgmFDescription8 As Short
    Public pgmFItemAmt9 As Short
    Public pgmFDescription9 As Short
    Public pgmFItemAmtA As Short
    Public pgmFDescriptionA As Short
    Public pgmFItemAmtB As Short
    Public pgmFDescriptionB As Short
    Public pgmFItemAmtC As Short
    Public pgmFDescriptionC As Short
    Public pgmFItemAmtD As Short
    Public pgmFDescriptionD As Short
    Public pgmFItemAmtE As Short
    Public pgmFDescriptionE As Short
    Public pgmFItemAmtF As Short
    Public pgmFDescriptionF As Short
    Public pgmFDeliveryMethod As Short
    Public pgmFDBProductID As Short
    Public pgmFDBTabNameInventory As Short
    Public pgmFDBNameProductID As Short
    Public pgmFDBNameInventoryLinkID As Short
    Public pgmFDBNameQtyONSO As String
    Public pgmFDBNameQtyOH As String
    Public pgmFDBNameQtyPO As String
    Public pgmfDBTabNameAttributes As Short
    Public pgmfDBNameLineID As Short
    Public pgmFProductCode As Short
    Public pgmFDBTABNameProducts As Short
    Public pgmFDBNameProductCode As Short
    Public pgmFDBNameInventoryProductID As Short
    Public pgmFUOMonPO As Short
    Public pgmFUOM As Short
    Public pgmFUOMPOEDI As Short
    Public pgmFProductParentID As Short
    Public pgmFDBItemType As Short
    Public pgmFContact2 As Short
    Public pgmFContact As Short
    Public pgmFContact3 As Short
    Public pgmFContactAlt2 As Short
    Public pgmFContactAlt As Short
    Public pgmFContactAlt3 As Short
    Public pgmfPaymentDate As Short
    Public pgmFLineTaxCode As Short
    Public pgmFLineTaxCode2 As Short
    Public pgmFDepositTo As Short
    Public pgmFPaymentMethodOther As Short
    Public pgmFDepositToOther As Short
    Public pgmFAccnt As Short
    Public pgmFCleared As Short
    Public pgmFAccntType As Short
    Public pgmFTxnNo As Short
    Public pgmFBreakOn As Short


    ''' <summary>
    ''' MapKeyMax counts keyword lines read from the map; both arrays hold upper-cased text.
    ''' </summary>
    Public MapKeyWordAR() As Object, MapKeyMax As Short
    Public MapKeyValAR() As Object

    Public PgmMapNmAR() As String
    Public othMapNmAR() As String
    '
    Public PgmNamesAR() As String
    Public PgmNamesNMax, MapMax, PgmNamesFmax As Short
    Public PgmFCheckDetails As Short
    Public TheNdxAR() As Short

    ''' <summary>
    ''' Compares without regard to case unless pMatchCase; the first match in pAR wins, and pOthAR
    ''' must be at least as long as pAR because the same index is read from it.
    ''' </summary>
    Public Function GetOthMapNm(ByRef pNm As String, ByRef pAR() As String, ByRef pOthAR() As String,
                                ByRef pOutIndex As Integer, ByRef pOutName As String, Optional ByRef pMatchCase As Boolean = False) As Boolean

        '   pAR - Map or Pgm Names array to use to search for pNm string returns True or False FNDxxx 
        '       by design if GetOTHMApNM called with pAr =PgmNamesAR and PgmNamess matches it sets
        '       TheNdxAR(ndx to PGMNamesAR) 
        '   pOthNamesAR - Map or PgmNames array 
        On Error GoTo L0
        GetOthMapNm = False
        ' On an empty pNm or no match the result is False with pOutIndex -1 and pOutName "".
        pOutIndex = -1 'default none
        pOutName = "" ' default none
        '
        If pNm = "" Then Exit Function
        'Do until no found or found
        Dim pNmUse As String = ""
        Dim i As Integer
        pNmUse = pNm
        If pMatchCase = False Then pNmUse = UCase(pNmUse)

        Dim s As String
        For i = 0 To UBound(pAR)
            s = pAR(i)
            If pMatchCase = False Then s = UCase(s)
            If s = pNmUse Then
                GetOthMapNm = (i > 0) 'Name must be found
                pOutIndex = i
                pOutName = pOthAR(i)
                GetOthMapNm = True
                Exit Function
            End If
        Next i
        '
        Exit Function
' Errors are reported and the function returns False.
L0:
        Ern = Err.Number : Erd = Err.Description
        Msg = "Get Oth Map Nm Err=" & Ern & " " & Erd
        If MyTesting = True Then Stop : Exit Function  ' Resume
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
    End Function

    ''' <summary>
    ''' Returns the first PgmNamesAR position whose name equals pNm, without regard to case unless
    ''' pMatchCase; -2 means empty input or no match. Blank slots are skipped, so "" never matches.
    ''' </summary>
    Public Function GetPgmNdxFromNm(ByRef pNm, Optional ByRef pMatchCase = False) As Short
        ' sets GetPgmIndex if a name matches 
        Dim i As Integer
        Dim s As String = "", sNm As String = ""
        On Error GoTo L0
        GetPgmNdxFromNm = -2 ' the value set at start dont change these
        If pNm = "" Then Exit Function
        If Not pMatchCase Then sNm = UCase(pNm) Else sNm = pNm

        For i = 0 To UBound(PgmNamesAR)
            s = PgmNamesAR(i)
            If s = "" Then Continue For
            If Not pMatchCase Then s = UCase(s)
            If s = sNm Then
                GetPgmNdxFromNm = i
                Exit Function
            End If
        Next
        Exit Function
L0:     'Error trap
        Ern = Err.Number : Erd = Err.Description
        Msg = "Get Pgm Ndx From Nm Err=" & Ern & " " & Erd
        If MyTesting = True Then Stop ' Resume
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
    End Function
    ''' <summary>
    ''' Binds each file heading to map entries and program names: pOthNdxAR(map entry) and
    ''' lTheNdxAR(program-name position) receive the column number, and pOutOthNamesAR /
    ''' pOutOthNamesCntAR receive the names and duplicate counts. Returns True only when it reaches
    ''' the end.
    ''' </summary>
    Public Function FillNameFldNdxAR(ByRef pOthNdxAR() As Short, ByRef pMaxNdx As Short,
                                     ByRef pFlds() As String, ByRef pOthMapNmAR() As String, ByRef pOutOthNamesAR() As String,
                                     ByRef pOutOthNamesCntAR() As Short, ByRef pTheNdxAR() As Short, ByRef pPgmNamesAR() As String,
                                     Optional ByRef pFldsMax As Short = -3, Optional ByRef pPgmNamesNMax As Short = -3)
        'Parse out a Name Existing name array,
        'Loads the base field name into the pOutOthNamesAR, duplicate names are set with ..03 etc
        '   to match the pFields...03...
        'Loads the pOthNdxAR with the NAMES indext0 pFlds  THIS SETS THE ndx from the Lst_pgmName_Map
        '   which was loaded from the NAMES Excel tab
        'Counts the of names encountered
        'pOthmapNmAR() is loaded with the actual NAMES from the Excel Names tab COLA
        'pPgmNamesAR() is loaded with the actual names from the Names Excel Tab Col B array loaded in LoadPgmNames()
        Dim i, s As Int32
        Dim Msg2 As String = ""
        Dim s2 As Short, s3 As Short
        Dim lPgm As Int32
        Dim pOthName As String = ""
        On Error GoTo L2

        Dim lPgmNamesAR() As String = PgmNamesAR : Dim lTheNdxAR() As Short = TheNdxAR
        Dim lFldsMax As Short = FldsMax
        Dim lPgmNamesNMax As Short = PgmNamesNMax
        If pPgmNamesNMax > -1 Then lPgmNamesNMax = pPgmNamesNMax

        ' The parameter arrays replace the global defaults straight away; PgmNamesNMax and FldsMax
        ' apply only when the optional counts are left at -3.
        lPgmNamesAR = pPgmNamesAR : lTheNdxAR = pTheNdxAR

        If pFldsMax > -1 Then lFldsMax = pFldsMax

        ' Both output arrays are sized from the FldsMax constant, not lFldsMax, so more than 501
        ' distinct non-blank headings raise an error and go to L2.
        ReDim pOutOthNamesAR(FldsMax)
        ReDim pOutOthNamesCntAR(FldsMax) : oNmNdx = 0

        ' Resizing discards whatever the caller passed in pTheNdxAR; every slot is then set to
        ' -1000 so any negative value reads as not mapped.
        ReDim lTheNdxAR(lFldsMax) ' just carries the ndx to PgmNames


        'Load base name
        'Set map field indexes to the base names which are in order in the names tab
        Dim MsgNoFound As String

        For i = 0 To UBound(lTheNdxAR)
            lTheNdxAR(i) = -1000
        Next

        iMapOrderNoNameCol = -3 'so get column will not be invalid
        iMapOrderDateNameCol = -3

        For i = 0 To UBound(pFlds)

            Dim pCkAR() As String = Split(pFlds(i), "|")
            Dim pCkARMax As Short = UBound(pCkAR)
            If pCkARMax > -1 Then
                pOthName = pCkAR(pCkARMax)
            End If
            ' Blank headings are skipped without taking an oNmNdx slot, but i still advances, so
            ' every index stored below stays the real column position in pFlds.
            If Len(pFlds(i)) > 0 Then
                ' Duplicate headings get a two-digit suffix so each column keeps a distinct name.
                ' The compare here is case sensitive and the count sits on the first occurrence:
                ' three columns named Desc become Desc, Desc..01 and Desc..02, so a map must name
                ' Desc..01 to reach the second one. pFlds is ByRef, so the caller's headings are
                ' renamed too.
                For s = 0 To oNmNdx - 1 'look for matching each name
                    If pFlds(i) = pOutOthNamesAR(s) AndAlso Len(pFlds(i)) > 0 Then
                        pOutOthNamesCntAR(s) = pOutOthNamesCntAR(s) + 1
                        If pFlds(i) = "CUSTOMER" Then
                            Msg2 = Msg2 ' trap
                        End If
                        pFlds(i) = pFlds(i) & ".." & VB6.Format(pOutOthNamesCntAR(s), "00")
                        Exit For
                    End If
                Next s
                pOutOthNamesAR(oNmNdx) = pFlds(i)
                oNmNdx = oNmNdx + 1
                Dim foundMatchOthNm As Boolean = False
                ' pOthNdxAR is never cleared here; entries for map rows with no matching heading
                ' keep whatever the caller left in them.
                For s2 = 0 To pMaxNdx - 1
                    If Len(pFlds(i)) = 0 Then GoTo L1
                    Dim pCkAR2() As String = Split(pOthMapNmAR(s2), "|")
                    Dim pCkARMax2 As Short = UBound(pCkAR2)
                    If pCkARMax2 > -1 Then
                        pOthName = pCkAR2(pCkARMax2)
                    End If

                    'Name match extension needed added here
                    If UCase(pFlds(i)) = UCase(pOthMapNmAR(s2)) Then
                        pOthNdxAR(s2) = i
                        foundMatchOthNm = True
                        ' The program name is taken from the global PgmMapNmAR at the same index
                        ' as the map entry, not from a parameter, and is looked up in positions 0
                        ' to lPgmNamesNMax - 1.
                        For s3 = 0 To lPgmNamesNMax - 1 'PGM names array
                            If UCase(lPgmNamesAR(s3)) = UCase(PgmMapNmAR(s2)) Then
                                ' The first heading bound to a program name wins; a later column
                                ' mapped to the same name leaves lTheNdxAR unchanged.
                                If lTheNdxAR(s3) < 0 Then ' only unique names point to
                                    'not founnd yet if the map col 2 points to an undefined pgmname
                                    lTheNdxAR(s3) = i
                                    If UCase(pFlds(i)) = UCase(sMapOrderNoName) Then
                                        If Len(sMapOrderNoName) > 0 Then
                                            If iMapOrderNoNameCol < 0 Then
                                                iMapOrderNoNameCol = i
                                            End If
                                        End If
                                    End If

                                    If UCase(pFlds(i)) = UCase(sMapORderDateName) Then
                                        If Len(sMapORderDateName) > 0 Then
                                            If iMapOrderDateNameCol < 0 Then iMapOrderDateNameCol = i
                                        End If
                                    End If
                                    lPgm += 1 'counter
                                    GoTo L0
                                Else
                                    GoTo L0
                                    ' if pgmName exists the pgm names array was already loaded, the first 
                                    'now load into Othnames(pFldsMaxNames0 Othnames index to the PgmNamesAR(index)
                                End If

                            End If
                        Next s3
                        ' Reached only when no program name equals this map entry, so Msg2
                        ' collects map entries that matched a heading but name no known program
                        ' field.
                        Msg2 = Msg2 & PgmMapNmAR(s2) & "   "
                    End If
L0:
                Next s2
            End If
L1:
        Next i

        ' if you have not used a type/ position (then if not reset it

        Msg = ""
        ' Fewer than five bound headings is taken to mean the map and the file do not belong
        ' together. The function then returns without a result and without writing back pTheNdxAR
        ' or pPgmNamesAR.
        If lPgm < 5 Then
            MsgNoFound = ""
            Msg = "Column headings not found. Map does not match the file headings. " & MsgNoFound
            Call fnDebug(Join(pFlds, "|"), 5, False, True, True)
            DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation",
                             MsgBoxStyle.YesNoCancel, 7, True, False, True, False, Nothing)
            If retB = 2 Then frmMain.lblMsg.Text = "Operation aborted (232)"
            Cursor.Current = Cursors.Default
            Exit Function
        End If

        ' Program names left unbound are only logged; the call still goes on to succeed.
        For s = 0 To lPgmNamesNMax - 1
            If lTheNdxAR(s) < 0 Then
                If Len(Msg) = 0 Then
                    Msg = "Not all columns found " & lPgmNamesAR(s)
                Else
                    Msg = Msg & ", " & lPgmNamesAR(s)
                End If

            End If
        Next

        If Len(Msg) > 0 Then Call fnDebug(Msg, 5, False, True, True)
        If Len(Msg2) > 0 Then
            Msg = "The following map COL A fields are invalid " & vbCrLf & Msg2
            DoErrorsNoReturnCancel(Msg, "WARNING", "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, Nothing)
            ' A retB of 2 after the prompt ends the call without a result and without writing back
            ' the tables.
            If retB = 2 Then frmMain.lblMsg.Text = "Canceled (FNFNA00401)" : Exit Function
        End If

        ' The local tables are copied back to the ByRef arguments only here, so every early exit
        ' leaves the caller's index table as it was.
        pPgmNamesAR = lPgmNamesAR : pTheNdxAR = lTheNdxAR : Return (True)

L2:     'Error trap
        Ern = Err.Number : Erd = Err.Description
        Msg = "Fill Name Flds Ndx AR Err=" & Ern & " " & Erd
        If MyTesting = True Then Stop ' Resume
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
    End Function
    ''' <summary>
    ''' Keys are held upper case, so pFnd matches in any case; the first of duplicate keys wins, and
    ''' no match returns "" with pOutNdx unchanged.
    ''' </summary>
    Public Function MappingGetKeyWordVal(ByRef pFnd As String, ByRef pOutNdx As Short) As String

        'Searches all cols for the column fields containing pFund, returns Fld# Colx

        MappingGetKeyWordVal = ""
        Dim i As Short
        For i = 0 To MapKeyMax - 1
            If UCase(pFnd) = MapKeyWordAR(i) Then pOutNdx = i : Return (MapKeyValAR(i))
        Next

    End Function

    ''' <summary>
    ''' The profile map is preferred when ProfileName is set and its file exists, otherwise the
    ''' standard map. When neither exists the result is False and pOutMapName stays "". TheFFN and
    ''' useMapName are set as side effects.
    ''' </summary>
    Function GetMapName(ByRef pOutMapName As String) As Boolean
        On Error GoTo L1


        pOutMapName = ""
        If ProfileName <> "" Then ' not a pointer to default so set it up 
            TheFFN = OSCommon.MapPath & ProfileName & ".MAP" ' .MAP as the mapping wizard writes it (names are case sensitive off Windows)
            If My.Computer.FileSystem.FileExists(TheFFN) = True Then 'OK
                useMapName = TheFFN
                GoTo L0
            End If
        End If
        '
        'If you get to here use the Standard 
        TheFFN = OSCommon.MapPath & "TransImporterQO.MAP"
        If My.Computer.FileSystem.FileExists(TheFFN) = True Then 'OK
            useMapName = TheFFN
        Else
            Exit Function
        End If
        '
L0:
        pOutMapName = TheFFN
        Return (True)

L1:

        Ern = Err.Number : Erd = Err.Description
        Msg = "Get Map Name Err=" & Ern & " " & Erd
        If MyTesting = True Then Stop ' Resume
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
    End Function
    ''' <summary>
    ''' Reads the map file line by line: keyword lines set form options and
    ''' MapKeyWordAR/MapKeyValAR, name lines fill PgmMapNmAR and othMapNmAR and may bind fixed
    ''' columns into TheNdxAR. Returns True only when the map loaded with no blocking warning.
    ''' </summary>
    Public Function MappingHouseKeeper(Optional ByRef pMapName As String = "", Optional ByRef pReportErr As Boolean = False,
                                       Optional ByRef pIgnoreErrWithPrefix As String = "", Optional ByRef pReportOptsErr As Boolean = True,
                                       Optional ByRef pOutReason As String = "")
        'OPen a map and Load or Reload pgm names with index to OthNames
        'reLoad sets up field name arrays for the names
        '* Column names colAR - 1st layer of NameFldNdxAR() contains the colA name as delivered to the fnFindLineItem(
        '   The 2nd layer contains the value from the PGFmName = "QTY".

        'PLEASE READ NOTES
        'NOTE: This and my examples in the MapnmNew.xls assume that pgmFxxx names will never change.
        'For new fields beyond fMaxPgmNamesEn the field names must be extened each is on a unique number
        'FNPgmNamesAR() must match the pgmFxxx positions in this module
        '---------------------------------------------------------------------------------------------------------------------
        'we cant set field positions in this module because they are brought into the array by column name and column
        '       sequence depending on which names are in the map. so by using the mapFld...say 'FNTransNo' which pointed to 
        '       the ndx (information loaded below) It would be an invalid way as the pgm names array number may or may not
        '       be here.
        ' The FNPgmNamesAR() array is what is loaded with the pgmFxxx variables names.
        'WHAT WOULD CHANGE THIS-- TO maintain compatability with the map layout. The first naming tab or just the first
        '       sub-header which determines the column layout in the Name Tab. The pgmFxxx names will always be those 
        ' names no matter the order in the map.

        Static pgmMapsLoaded As Boolean
        Static mapNameInUse As String
        Dim bLoaded As Boolean = False
        Dim iTmp As Int32 = 0
        Dim pTmp1 As String = ""
        Dim pTmp2 As String = ""
        Dim pTmp3 As String = ""
        Dim t4 As Short

        pTmp1 = "" : pTmp2 = "" : pTmp3 = ""

        On Error GoTo L5 'esc to error process

        retB = 0

        'Load map
        Dim mapnm1 As String = frmMain.cboProfiles.Text ' if the profilename is blank then the little map will be used
        Dim i As Int32 : Dim mapFullName As String = ""
        If mapnm1 = "" Then mapFullName = OSCommon.MapPath & "TransImporterQO.map" Else mapFullName = OSCommon.MapPath & mapnm1 & ".map"
        ' A given pMapName is used as is; otherwise GetMapName's choice replaces the name built
        ' from the profile box.
        If Len(pMapName) > 0 Then
            mapFullName = pMapName
        ElseIf Not GetMapName(mapFullName) Then
            Msg = "Map not found " & mapFullName : pOutReason = Msg
            If pReportErr = True Then
                DoErrorsNoReturn(Msg, "ERROR" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                Return (False)
            Else
                Return (False)
            End If
        End If

        Dim MsgNoFound As String = "" : sMapOrderNoName = "" : sMapORderDateName = ""
        ' Every load starts from empty tables with TheNdxAR all -1000, so a map that fails part
        ' way leaves no bindings from the previous map.
        ReDim TheNdxAR(FldsMax)

        For i = 0 To UBound(TheNdxAR) : TheNdxAR(i) = -1000 : Next
        ReDim OthNamesAR(FldsMax) : ReDim OthNamesCntAR(FldsMax) : ReDim OthOptsAR(0)

        mapNameInUse = mapFullName
        FMapName = mapFullName
        If Len(Pth) = 0 Then Pth = OSCommon.ProdPath

        If My.Computer.FileSystem.FileExists(FMapName) = False Then 'OK
            If FMapName = "" Then 'the user dont know value is blank and the init didnt find it
                Msg = "Required Install file (MapName) is blank " : pOutReason = Msg
                DoErrorsNoReturn(Msg, "CRITICAL" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                GoTo L4
            Else
                If GetMapName(FMapName) = False Then 'OK
                    Msg = "Required Install file MapName " & FMapName & " not found" : pOutReason = Msg
                    DoErrorsNoReturn(Msg, "CRITICAL" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                    GoTo L4
                End If
            End If
        End If
        mapNameInUse = FMapName

        Dim s As String = "", s1 As String = "" : Dim a As String = ""
        ' Handle 19 is closed first so a file left open by an earlier failed load does not block
        ' FileOpen.
        FileClose(19)
        fnDebug("Mapping House Keeper, Opening " & FMapName, 5, False, True, True)
        FileOpen(19, FMapName, OpenMode.Input)
        ' The arrays are sized from the previous load's counts before the counts are reset to 0,
        ' so reloading the same map seldom has to grow them.
        ReDim PgmMapNmAR(MapMax + 1) : ReDim othMapNmAR(MapMax + 1) : ReDim MapKeyWordAR(MapKeyMax + 1) : ReDim MapKeyValAR(MapKeyMax + 1) : MapMax = 0 : MapKeyMax = 0
        Dim iLne As Int32 = 0, iDlmPos As Int32 : Dim pDlmCol As String = vbTab
        Do While Not EOF(19)

            s = LineInput(19) : iLne = iLne + 1
            s = Trim(s)
            If iLne = 1 Then
                iDlmPos = InStr(UCase(s), "DLM=")
                If iDlmPos > 0 AndAlso iDlmPos + 4 <= Len(s) Then
                    pDlmCol = Mid(s, iDlmPos + 4, 1)
                Else
                    If InStr(s, vbTab) = 0 Then
                        If InStr(s, ",") > 0 Then pDlmCol = ","
                    End If
                End If
            End If
            Dim sToLog As String = s

            fnDebug(Replace(s, vbTab, "|"), 5, True, True, True)

            ' Name arrays grow just before slot MapMax would be out of range; comment lines are
            ' skipped before any growth.
            If MapMax > UBound(PgmMapNmAR) Then
                If Left(s, 1) = ";" Then Continue Do
                ReDim Preserve PgmMapNmAR(MapMax + 1) : ReDim Preserve othMapNmAR(MapMax + 1)
            End If

            Dim ar() As String = Split(s, pDlmCol)
            iFlds = UBound(ar)
            Dim a1 As Int32
            'remove starting and ending dbl quotes and reset the dbl quotes to single
            For a1 = 0 To iFlds
                ' Quoted cells lose their outer quotes and doubled quotes collapse, so "A ""B"""
                ' reads as A "B".
                If Left(ar(a1), 1) = Chr(34) And Right(ar(a1), 1) = Chr(34) Then ar(a1) = Replace(Mid(ar(a1), 2, Len(ar(a1)) - 2), Chr(34) & Chr(34), Chr(34))
            Next
            Dim t As Object = ar 'debug
            If iFlds > 0 Then If UCase(Left(ar(0), 6)) = "ITEMOP" Then a1 = a1
            For a1 = 0 To iFlds : t(a1) = Trim(t(a1)) : Next a1
            For a1 = 0 To iFlds : ar(a1) = Trim(ar(a1)) : Next


            If iLne = 1 Then ' get the menus for opts 
                If True = True Then '
                    Dim menu As String = ""
                    'Menus and option choices will be combined if menusareright=true
                    If iFlds > 1 Then

                        If iFlds > 1 Then menu = UCase(ar(2))
                        If InStr(menu, "OPT") > 0 Then ReDim OthOptsAR(UBound(PgmNamesAR) + 10)
                    End If
                End If

            End If
            If Len(s) = 0 Or Left(s, 1) = "*" Or Left(s, 1) = ";" Then Continue Do ' ignore comment and blank lines

            '2nd Special seach keyword with equate
            iDlmPos = InStr(ar(0), "=")
            ' A "=" in column A makes the line a keyword; keyword lines never become name entries.
            If iDlmPos > 0 Then 'these are the handled keywords to be put into the addapp menus
                Dim SearchKW As String = Trim(Left(ar(0), iDlmPos - 1))
                Dim sValue As String = Trim(Mid(ar(0), iDlmPos + 1))
                If MapKeyMax >= UBound(MapKeyWordAR) Then ReDim Preserve MapKeyWordAR(MapKeyMax + 1)
                ReDim Preserve MapKeyValAR(MapKeyMax + 1)


                ' Keys are stored upper case and values upper case with one leading and one
                ' trailing quote removed, so MappingGetKeyWordVal matches a key in any case.
                MapKeyWordAR(MapKeyMax) = UCase(Trim(Left(ar(0), iDlmPos - 1))) ' the key always becomes uppercase
                MapKeyValAR(MapKeyMax) = UCase(Trim(Mid(ar(0), iDlmPos + 1)))  'the values are upper cased by default
                If Left(MapKeyValAR(MapKeyMax), 1) = Chr(34) Then MapKeyValAR(MapKeyMax) = Mid(MapKeyValAR(MapKeyMax), 2)
                If Right(MapKeyValAR(MapKeyMax), 1) = Chr(34) Then
                    MapKeyValAR(MapKeyMax) = Left(MapKeyValAR(MapKeyMax), Len(MapKeyValAR(MapKeyMax)) - 1)
                End If

                With frmMain
                    ' An empty value after "=" takes column B instead, trimmed but not
                    ' upper-cased.
                    If Len(MapKeyValAR(MapKeyMax)) = 0 Then
                        If iFlds > 0 Then MapKeyValAR(MapKeyMax) = Trim(ar(1))
                    ElseIf UCase(SearchKW) = "IMPORTTYPE" Then
                        ' sValue keeps its original case; the form fields get that text, not the
                        ' upper-cased copy in MapKeyValAR.
                        Dim almostImpType As String = sValue
                        Dim pTmp11 As String = UCase(Left(almostImpType, 1))
                        'check multiple transactionsa
                        'Use one Character for ImportType: for classic: Possibles Chosen Invoice or Payment or (PV=P) Vendor Bill:
                        sAR = Split(almostImpType, " ") : sarCnt = UBound(sAR)
                        ' With several words pTmp11 is their initials: "Sales Receipt" gives "SR".
                        If sarCnt > 0 Then
                            pTmp11 = "" 'force multiple menu selects
                            For i = 0 To sarCnt : pTmp11 &= UCase(Left(sAR(i), 1)) : Next i
                        End If

                        .TransOptsClear(pReportErr)

                        .optInvoice.Checked = (pTmp11 = "I")
                        .optSalesReceipt.Checked = (pTmp11 = "SR")
                        .optSalesOrder.Checked = (pTmp11 = "SO")
                        .optEstimate.Checked = (pTmp11 = "E")
                        .optCreditMemo.Checked = (pTmp11 = "CM")
                        .optReceivePayment.Checked = (pTmp11 = "RP")
                        .OptBill.Checked = (pTmp11 = "B")
                        .optItemReceipt.Checked = (pTmp11 = "IR")
                        .optBillPaymentCheck.Checked = (pTmp11 = "BPC")
                        .Chks(1).Checked = (pTmp11 = "PO") 'bill
                        .Chks(12).Checked = ((pTmp11 = "JE") OrElse (pTmp11 = "GJ"))
                        .optDeposit.Checked = (pTmp11 = "D")
                        .optTransfer.Checked = (pTmp11 = "T")
                        ' This test is on the whole value and is case sensitive.
                        .optCreditCardChg.Checked = (almostImpType = "Credit Card Charge")
                        .SetupOptTempFromOpts(pReportOptsErr, "")
                    ElseIf UCase(SearchKW) = "ROWHEADER" Then
                        ' ROWHEADER=3 puts "3" into txtRowHeader.
                        .txtRowHeader.Text = sValue
                    ElseIf UCase(SearchKW) = "ROWSTARTDATA" Then
                        .txtRowStart.Text = sValue
                    ElseIf UCase(SearchKW) = "ROWHEADER" Then
                        .txtRowHeader.Text = sValue
                    ElseIf UCase(SearchKW) = "MAXBLANKROWS" Then
                        .txtMaxBlankRows.Text = sValue
                    End If
                End With
                MapKeyMax = MapKeyMax + 1 : Continue Do

            End If


            'Now load the map names into the 2 array
            If Len(ar(0)) > 0 Then
                ' Lines with only one column are dropped with no count and no warning.
                If iFlds > 0 Then
                    PgmMapNmAR(MapMax) = Trim(ar(0))
                    othMapNmAR(MapMax) = Trim(ar(1))
                    If UCase(PgmMapNmAR(MapMax)) = "REF#" Or UCase(PgmMapNmAR(MapMax)) = "ORDERDATE" Then t4 = t4
                    ' The scan runs through PgmNamesNMax inclusive, so index 86 is read after
                    ' LoadPgmNamesNewer; blank slots, including slot 0, are skipped.
                    For j As Short = 0 To PgmNamesNMax
                        If Len(PgmNamesAR(j)) > 0 Then
                            a = UCase(PgmNamesAR(j))
                            If j = 60 Then a = a
                        Else : Continue For
                        End If
                        If UCase(ar(0)) = UCase(PgmNamesAR(j)) Then
                            If UBound(OthOptsAR) > 0 Then
                                OthOptsAR(j) = "" 'clear the 'Default it
                                If iFlds > 1 Then
                                    If ar(2) <> "" Then If Left(ar(2), 1) = Chr(34) Then ar(2) = Replace(ar(2), Chr(34), "")
                                    'Menuname is optional
                                    s1 = ar(2) 'menu name
                                    If Left(s1, 1) = Chr(34) And Right(s1, 1) = Chr(34) Then s1 = Mid(s1, 2, Len(s1) - 2)
                                    OthOptsAR(j) = s1
                                End If
                            End If
                            ' A column B starting with -, = or # names a fixed column instead of a
                            ' heading. Only the text up to the first space counts: "=3 qty" binds
                            ' the field to column 3.
                            If Left(ar(1), 1) = "-" Or Left(ar(1), 1) = "=" Or Left(ar(1), 1) = "#" Then

                                s = UCase(Trim(Mid(ar(1), 2)))
                                iDlmPos = InStr(s, " ")
                                If iDlmPos > 0 Then s = Trim(Left(s, iDlmPos - 1))
                                If IsNumeric(s) Then 'Negative values set by user excluded
                                    iTmp = Val(s)
                                    ' A refused line is listed in MsgNoFound and skips L2, so
                                    ' MapMax does not advance and the next name line overwrites
                                    ' this slot.
                                    If iTmp < 0 Then MsgNoFound = MsgNoFound & sToLog & vbCrLf : Continue Do
                                    TheNdxAR(j) = iTmp : GoTo L2
                                Else
                                    ' A non-numeric value is looked up in ColNames starting at
                                    ' index Len(s) - 1, so "AB" starts the search at 1.
                                    iDlmPos = Len(s) - 1
                                    For i = iDlmPos To UBound(ColNames)
                                        If s = ColNames(i) Then TheNdxAR(j) = i : GoTo L2
                                    Next
                                    MsgNoFound = MsgNoFound & sToLog & vbCrLf
                                    Continue Do

                                End If
                            Else
                                ' Ordinary headings are counted here; binding them to a column
                                ' happens later in FillNameFldNdxAR.
                                GoTo L2
                            End If ' for IsNumeric(s) 

                        End If
                    Next j
                    '--------------------------------
                    If pIgnoreErrWithPrefix = "" Or Left(ar(0), Len(pIgnoreErrWithPrefix)) <> pIgnoreErrWithPrefix Then pTmp1 = pTmp1 & ar(0) & ", "
L2:
                    MapMax = MapMax + 1
                End If
            End If
        Loop
        FileClose(19) : ' Mapping has been loaded for piutput names now
        '
        If Len(pTmp1) > 0 Then
            Msg = "The following Pgm names in the map file were not found" & vbCrLf & pTmp1 & vbCrLf & vbCrLf &
                useMapName
            fnDebug(Msg, 5, False, True, True)
            ' With pReportErr False unknown names are only logged and the load still succeeds; a
            ' retB of 2 after the prompt fails the load.
            If pReportErr = True Then
                DoErrorsNoReturn(Msg, "WARNING" & vbTab & vbTab & Msg, "Hit Yes to Continue, No to TERMINATE, or Cancel",
                                 MsgBoxStyle.YesNoCancel, 7, False, False, True, False, Nothing)
                If retB = 2 Then frmMain.lblMsg.Text = "Operation Cancelled (MHK3838)" : GoTo L4
            End If
        End If
        '
        If MsgNoFound <> "" Then
            Msg = "The following Map records were invalid, COL B must be > 1 or a valid column" & vbCrLf & MsgNoFound
            fnDebug(Msg, 5, False, True, True)
            ' With pReportErr True any refused fixed-column line fails the load whatever the
            ' answer; without reporting it is only logged and the load succeeds.
            If pReportErr = True Then
                pOutReason = Msg
                DoErrorsNoReturn(Msg, "WARNING" & vbTab & vbTab & Msg, "Hit Yes to Continue, No to TERMINATE, or Cancel",
                                 MsgBoxStyle.YesNoCancel, 7, False, False, True, False, Nothing)
                GoTo L4
            End If
        End If
        '
        pgmMapsLoaded = True
        bLoaded = True
L4:
        Return (bLoaded)
' On an error the function reports and returns Nothing, as no result has been set.
L5:     'Error trap
        Ern = Err.Number : Erd = Err.Description
        Msg = "Mapping HouseKeeper Err=" & Ern & " " & Erd
        If MyTesting = True Then Stop ' Resume
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
    End Function
    Public Function LoadPgmNamesNew()

        '15-Sep0blows the exp down  ... (..CCDate added and should be swithch with CCSecCode
        'Select Fld Names Tab with the NAMES of the used column fields in the Filename column
        'Else Select a NAMES Tab with the location of the column def in the Filename column
        'use TheNdxAR(n) use elements or'n' here as an index to the used fields. if 0 then this 'n' is not used
        'You can use any variable instead of |NEWLAYOUT| just think of it as a switch name
    End Function
    Public Sub LoadPgmNamesNewer()
        'Call this erarly and often, maybe in form load
        'If the FieldNames Tab exists then use it to override the defeaults below
        On Error GoTo L0

        Dim i As Int32
        'Names listed below must be exact duplocates of the pgmFxxxx names
        'please do not change the sequence they were inserted into the master names tab today/ also the # may change in the maps

        'Translate the relative pgmFxxx pgmname possitions to the pgmFxxx absolute possitions
        'load Name 0000.01 number field Names in the map using the i Pointer

        'PgmNamesAR(0)= blank
        Dim l As Int32 = 1
        PgmNamesAR(l) = "Accnt1" : l += 1
        PgmNamesAR(l) = "Accnt2" : l += 1
        PgmNamesAR(l) = "Trans Accnt" : l += 1
        PgmNamesAR(l) = "Accnt No" : l += 1 'pgmFType (CustType) AS IVALUE
        PgmNamesAR(l) = "Account Type" : l += 1 'the BoxTrans option name  as vale IVALUE1
        PgmNamesAR(l) = "Addr1" : l += 1
        PgmNamesAR(l) = "Addr2" : l += 1
        PgmNamesAR(l) = "Addr3" : l += 1
        PgmNamesAR(l) = "Addr4" : l += 1
        PgmNamesAR(l) = "City" : l += 1
        PgmNamesAR(l) = "State" : l += 1
        PgmNamesAR(l) = "Post Code" : l += 1
        PgmNamesAR(l) = "Country" : l += 1
        '
        PgmNamesAR(l) = "Amt 2" : l += 1
        PgmNamesAR(l) = "Billable" : l += 1
        PgmNamesAR(l) = "Break On" : l += 1
        PgmNamesAR(l) = "Class" : l += 1
        PgmNamesAR(l) = "Company" : l += 1
        PgmNamesAR(l) = "Contact" : l += 1

        PgmNamesAR(l) = "Cost" : l += 1
        PgmNamesAR(l) = "D/C Ind" : l += 1
        PgmNamesAR(l) = "Date" : l += 1 'IDate
        PgmNamesAR(l) = "Desc" : l += 1 'The value In The Name Col A is usually the incoming field name 4(5&3|03)
        PgmNamesAR(l) = "Desc2" : l += 1 'For fnExp functiosn the fncollas could be the same name until unique sat
        PgmNamesAR(l) = "Desc3" : l += 1 'Advise to set to overlapped base name always pgmDesc unless a overide is expected
        PgmNamesAR(l) = "Desc4" : l += 1
        PgmNamesAR(l) = "Desc5" : l += 1
        PgmNamesAR(l) = "Desc6" : l += 1
        PgmNamesAR(l) = "Desc7" : l += 1
        PgmNamesAR(l) = "Desc8" : l += 1
        PgmNamesAR(l) = "Desc9" : l += 1
        PgmNamesAR(l) = "Due Date" : l += 1
        PgmNamesAR(l) = "eMail" : l += 1
        PgmNamesAR(l) = "Line Amt" : l += 1
        PgmNamesAR(l) = "Fax" : l += 1
        PgmNamesAR(l) = "First Nm" : l += 1
        PgmNamesAR(l) = "FOB" : l += 1
        PgmNamesAR(l) = "Item Name" : l += 1
        PgmNamesAR(l) = "Job" : l += 1
        PgmNamesAR(l) = "Limit" : l += 1
        PgmNamesAR(l) = "Line Class" : l += 1 'QB Write only
        PgmNamesAR(l) = "Line Name" : l += 1
        PgmNamesAR(l) = "Markup" : l += 1
        PgmNamesAR(l) = "Memo" : l += 1
        PgmNamesAR(l) = "Message" : l += 1
        PgmNamesAR(l) = "Mfg #" : l += 1
        PgmNamesAR(l) = "Moble" : l += 1
        PgmNamesAR(l) = "Name" : l += 1
        PgmNamesAR(l) = "On Chk" : l += 1
        PgmNamesAR(l) = "Pager" : l += 1
        PgmNamesAR(l) = "Paying #" : l += 1
        'blank cell zero then ship
        PgmNamesAR(l) = "Payment Method" : l += 1
        PgmNamesAR(l) = "Payroll Item" : l += 1
        PgmNamesAR(l) = "Phones" : l += 1 ' full
        PgmNamesAR(l) = "Payment Amt" : l += 1
        PgmNamesAR(l) = "PO#" : l += 1
        PgmNamesAR(l) = "Price" : l += 1
        PgmNamesAR(l) = "Quantity" : l += 1 '20000.02.
        PgmNamesAR(l) = "Qty 2" : l += 1 '20000.02.
        PgmNamesAR(l) = "Ref#" : l += 1
        PgmNamesAR(l) = "Ref2 #" : l += 1
        PgmNamesAR(l) = "Rep" : l += 1
        PgmNamesAR(l) = "Resale#" : l += 1
        '
        PgmNamesAR(l) = "Sales Tax$" : l += 1 'pgmFTerms then '0022.33.00   fnProcParmsToFldsNamesTab
        '                                       Enter the actual value
        PgmNamesAR(l) = "Service Date" : l += 1
        PgmNamesAR(l) = "Set To Email" : l += 1 'On Accnt  setup
        PgmNamesAR(l) = "Set to Print" : l += 1 'On Accnt  setup
        PgmNamesAR(l) = "Ship Addr1" : l += 1
        PgmNamesAR(l) = "Ship Addr2" : l += 1
        PgmNamesAR(l) = "Ship Addr3" : l += 1
        PgmNamesAR(l) = "Ship Addr4" : l += 1
        PgmNamesAR(l) = "Ship City" : l += 1
        PgmNamesAR(l) = "Ship State" : l += 1
        PgmNamesAR(l) = "Ship Post Code" : l += 1
        PgmNamesAR(l) = "Ship Country" : l += 1
        PgmNamesAR(l) = "Ship Date" : l += 1
        PgmNamesAR(l) = "ShipMethod" : l += 1
        PgmNamesAR(l) = "Tax $" : l += 1
        PgmNamesAR(l) = "Tax Code" : l += 1
        PgmNamesAR(l) = "Tax Item" : l += 1
        'Allowed for mail merge to all fields
        PgmNamesAR(l) = "Template" : l += 1
        '
        PgmNamesAR(l) = "Terms" : l += 1
        PgmNamesAR(l) = "Type" : l += 1
        PgmNamesAR(l) = "Vendor" : l += 1
        PgmNamesAR(l) = "Vendor 1099" : l += 1

        ' PgmNamesNMax is one past the last name, 86 here, so loops that stop at PgmNamesNMax - 1
        ' still cover every name.
        PgmNamesNMax = l 'set up call to constants
        PgmNamesFmax = l

        'Build new set of names arrray
        Dim xAR(UBound(PgmNamesAR)) As String

        'MasterFld = Name in this array, NdxPgmAR() is loaded with the index to PgmNamesAR() which has the same name
        'pgmFx=Value(The sequence number which may be from the Lst_MAP ({header})
        i = 17 : xAR(i) = "Name" : pgmFName = i : i += 1
        i = 80 : xAR(i) = "Fname" : pgmFFname = i : i += 1
        i = 82 : xAR(i) = "MName" : pgmFMName = i : i += 1
        i = 81 : xAR(i) = "Lname" : pgmFLname = i : i += 1
        i = 36 : xAR(i) = "RefNo" : pgmFRefNo = i : i += 1
        'Bill address lines
        i = 19 : xAR(i) = "Addr 1" : pgmFBADDR1 = i : i += 1
        i = 20 : xAR(i) = "Addr 2" : pgmFBADDR2 = i : i += 1
        i = 21 : xAR(i) = "Addr 3" : pgmfBAddr3 = i : i += 1
        i = 22 : xAR(i) = "Addr 4" : pgmFBADDR4 = i : i += 1
        i = 23 : xAR(i) = "BCITY" : pgmFBCITY = i : i += 1
        i = 24 : xAR(i) = "BSTATE" : pgmFBSTATE = i : i += 1
        i = 25 : xAR(i) = "BPOSTALCODE" : pgmFBPOSTALCODE = i : i += 1
        i = 26 : xAR(i) = "BCOUNTRY" : pgmFBCOUNTRY = i : i += 1
        i = 76 : xAR(i) = "PHONE" : pgmFPHONE = i : i += 1

        i = 27 : xAR(i) = "Ship Addr1" : pgmFSADDR1 = i : i += 1
        i = 28 : xAR(i) = "Ship Addr2" : pgmFSADDR2 = i : i += 1
        i = 29 : xAR(i) = "Ship Addr3" : pgmfSAddr3 = i : i += 1
        i = 30 : xAR(i) = "Ship Addr4" : pgmFSADDR4 = i : i += 1
        i = 31 : xAR(i) = "Ship City" : pgmFSCITY = i : i += 1
        i = 32 : xAR(i) = "Ship State" : pgmFSSTATE = i : i += 1
        i = 33 : xAR(i) = "Ship Post Code" : pgmFSPOSTALCODE = i : i += 1
        i = 34 : xAR(i) = "Ship Country" : pgmFSCOUNTRY = i : i += 1
        i = 77 : xAR(i) = "PHONE2" : pgmFPHONE2 = i : i += 1
        i = 74 : xAR(i) = "EMAIL" : pgmFEMAIL = i : i += 1
        i = 39 : xAR(i) = "DueDate" : pgmFDueDate = i : i += 1     '
        i = 7 : xAR(i) = "Desc" : pgmFDesc = i : i += 1
        i = 8 : xAR(i) = "Desc2" : pgmFDesc2 = i : i += 1
        i = 9 : xAR(i) = "Desc3" : pgmFDesc3 = i : i += 1
        i = 10 : xAR(i) = "Desc4" : pgmFDesc4 = i : i += 1
        i = 11 : xAR(i) = "Desc5" : pgmFDesc5 = i : i += 1
        i = 12 : xAR(i) = "Desc6" : pgmFDesc6 = i : i += 1
        i = 13 : xAR(i) = "Desc7" : pgmFDesc7 = i : i += 1
        i = 14 : xAR(i) = "Desc8" : pgmFDesc8 = i : i += 1
        i = 15 : xAR(i) = "Desc9" : pgmFDesc9 = i : i += 1
        i = 16 : xAR(i) = "Desc10" : pgmFDesc10 = i : i += 1
        i = 16 : xAR(i) = "Desc11" : pgmFDescB = i : i += 1 'Desc Only numeric field for converting to ITEM()
        i = 16 : xAR(i) = "Desc12" : pgmFDescB2 = i : i += 1
        i = 16 : xAR(i) = "Desc13" : pgmFDescB3 = i : i += 1
        i = 16 : xAR(i) = "Desc14" : pgmFDescB4 = i : i += 1
        i = 16 : xAR(i) = "Desc15" : pgmFDescB5 = i : i += 1
        i = 16 : xAR(i) = "Desc16" : pgmFDescB6 = i : i += 1
        i = 44 : xAR(i) = "Memo" : pgmFMemo = i : i += 1
        i = 4 : xAR(i) = "Qty" : pgmFQty = i : i += 1
        i = 40 : xAR(i) = "ShipDate" : pgmFShipDate = i : i += 1
        i = 37 : xAR(i) = "ShipMethod" : pgmFShipMethod = i : i += 1
        i = 47 : xAR(i) = "FOB" : pgmFFOB = i : i += 1 '0001.00.00.
        i = 52 : xAR(i) = "ExtAmt" : pgmFLineAmt = i : i += 1 '0001.00.00.
        i = 2 : xAR(i) = "Price" : pgmFPrice = i : i += 1
        i = 35 : xAR(i) = "Date" : pgmfDATE = i : i += 1
        i = 42 : xAR(i) = "ServiceDate" : pgmFServiceDate = i : i += 1
        'Used to parse cc no into card type and CC num
        i = 90 : xAR(i) = "CC" : pgmFCC = i : i += 1
        'Used for map as CCDate for default sep "-" ccdd-ccmm and sep is required to be i then CCDate
        i = 91 : xAR(i) = "CCDATE" : pgmFCCDATE = i : i += 1
        i = 92 : xAR(i) = "CCDATEMM" : pgmFCCDateMM = i : i += 1
        i = 93 : xAR(i) = "CCDATEYY" : pgmfCCDateYY = i : i += 1
        i = 95 : xAR(i) = "CCName" : pgmFCCName = i : i += 1

        i = 96 : xAR(i) = "CCAddr" : pgmFCCAddr = i : i += 1
        i = 97 : xAR(i) = "CCAPostalCode" : pgmFCCPostalCode = i : i += 1
        i = 94 : xAR(i) = "CCCVS" : pgmFCCCVS = i : i += 1
        i = 75 : xAR(i) = "Fax" : pgmFFax = i : i += 1              '0001.00.00.
        i = 69 : xAR(i) = "PaymentMethod" : pgmFPaymentMethod = i : i += 1 '0001.00.00.
        i = 62 : xAR(i) = "SalesTax" : pgmFSalesTax = i : i += 1        '0001.00.00.
        i = 38 : xAR(i) = "Rep" : pgmFRep = i : i += 1              '0030.13.00.
        i = 46 : xAR(i) = "Class" : pgmFClass = i : i += 1
        i = 70 : xAR(i) = "LineClass" : pgmFLineClass = i : i += 1
        i = 83 : xAR(i) = "Company" : pgmFCompany = i : i += 1
        i = 43 : xAR(i) = "PONum" : pgmFPONum = i : i += 1
        i = 132 : xAR(i) = "ItemType" : pgmFItemType = i : i += 1
        i = 41 : xAR(i) = "Terms" : pgmFTerms = i : i += 1
        '0025.08.00.
        i = l - i + 1
        i = 51 : xAR(i) = "TrnsType" : pgmFTrnsType = i : i += 1
        i = 60 : xAR(i) = "CheckNum" : pgmFCheckNum = i : i += 1
        i = 3 : xAR(i) = "Cost" : pgmFCost = i : i += 1
        i = 55 : xAR(i) = "Vendor" : pgmFVendor = i : i += 1
        i = 84 : xAR(i) = "CustType" : pgmfCustType = i : i += 1
        i = 87 : xAR(i) = "ResaleNo" : pgmFResaleNo = i : i += 1
        i = 18 : xAR(i) = "CustAccntNo" : pgmfCustAccntNo = i : i += 1  '.....
        i = 88 : xAR(i) = "Mobile" : pgmfMobile = i : i += 1
        i = 89 : xAR(i) = "Pager" : pgmfPager = i : i += 1
        i = 54 : xAR(i) = "PaymentAmt" : pgmFPaymentAmt = i : i += 1
        i = 152 : xAR(i) = "Contact" : pgmFContact = i : i += 1
        i = 153 : xAR(i) = "ContactAlt" : pgmFContactAlt = i : i += 1
        i = 56 : xAR(i) = "DepositTo" : pgmFDepositTo = i : i += 1
        i = 49 : xAR(i) = "Accnt" : pgmFAccnt = i : i += 1
        i = 67 : xAR(i) = "BreakOn" : pgmFBreakOn = i : i += 1


        ' The last i here is 67 + 1 = 68, so TheNdxAR runs 0 to 71 filled with -1011; higher
        ' positions such as pgmFContact (152) give False from GetIfThere until MappingHouseKeeper
        ' resizes the table to FldsMax.
        ReDim TheNdxAR(i + 3)
        For i = 0 To UBound(TheNdxAR)
            TheNdxAR(i) = -1011
        Next


        Exit Sub

L0:     'Error trap
        Ern = Err.Number : Erd = Err.Description
        Msg = "Load Pgm Names New Err=" & Ern & " " & Erd
        If MyTesting = True Then Stop ' Resume
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate",
                         MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
    End Sub
    Public Function GetFldIfThere(ByRef pTo As String, ByRef pNdx As Short, Optional ByRef pUCase As Boolean = False,
                Optional ByRef pOffSet As Short = 0, Optional ByRef pOutColInt As Int32 = -99, Optional ByRef pOutReason As String = "") As Boolean
        pOutReason = "" : pOutColInt = -33
        'return pTo value if pNdxAR(pNdY) is defined (>=0) and exists
        'fields can be offset into the fields array if/when ITEMXXXX...005... etc. etc. is used a 
        Return (GetIfThere(pTo, TheNdxAR, pNdx, Flds, pUCase, pOffSet, , pOutColInt, pOutReason))
    End Function
    ''' <summary>
    ''' Returns True with the trimmed cell in pTo when the slot for pNdx holds a column that, plus
    ''' pOffSet, lies inside pFlds. Example: a slot value of 7 with pOffSet 5 reads pFlds(12).
    ''' </summary>
    Public Function GetIfThere(ByRef pTo As String, ByVal pNdxAR() As Short, ByVal pNdx As Short,
                ByRef pFlds() As String, Optional ByVal pUCase As Boolean = False, Optional ByVal pOffSet As Short = 0,
                Optional ByRef pOutIsDefined As Boolean = False, Optional ByRef pOutColInt As Int32 = -99,
                Optional ByRef pOutReason As String = "") As Boolean
        'return pTo value if Fld #(pNdy) is defined (>=0) and exists (>=0)
        'fields can be offset into the fields array 
        'returns FALSE if not
        'use GetIfThere before using getifless
        Dim i As Int32
        ' pTo is cleared first so every False return leaves it "".
        pOutReason = "" : pOutColInt = -88 : pTo = ""
        Try
            If pNdx > UBound(pNdxAR) Then Exit Function 'no longer is translatable
            If pNdxAR(pNdx) < 0 Then Return (False) 'It may not be defined
            If Not IsArray(pFlds) Then Exit Function
            If pNdxAR(pNdx) > UBound(pFlds) Then Exit Function ' in this case the received ar may not have been sized
            ' pOutIsDefined is True once the slot holds an in-range column, even if the offset
            ' then pushes past the end.
            pOutIsDefined = True
            Ern = 0
            Try
                i = UBound(pFlds)
            Catch ex1 As Exception
                Ern = Err.Number : Erd = ex1.Message
                Return (False)
            End Try
            If i = 1 Then i = i
            If Ern <> 0 Then Return (False)
            If (pNdxAR(pNdx) + pOffSet) > UBound(pFlds) Then Return (False)
            If pUCase = True Then pTo = UCase(Trim(pFlds(pOffSet + pNdxAR(pNdx))))
            If pUCase = False Then pTo = Trim(pFlds(pOffSet + pNdxAR(pNdx)))
            pOutColInt = (pNdxAR(pNdx))
            Return (True)

        Catch ex As Exception
            pOutReason = "Get If There Err=" & Err.Number & " " & ex.Message
            If Not ex.InnerException Is Nothing Then pOutReason = pOutReason & " " & ex.InnerException.Message
            If MyTesting = True AndAlso Not ex.StackTrace Is Nothing Then pOutReason = pOutReason & " " & ex.StackTrace.ToString
            If MyTesting = True Then Stop ' Resume
            DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate",
                             MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        End Try

    End Function
    Public Function PutFldIfThere(ByRef pFrom As String, ByRef pNdx As Short, Optional ByRef pOffSet As Short = 0) As Boolean
        Return (PutIfThere(pFrom, TheNdxAR, pNdx, Flds, pOffSet))
    End Function
    Public Function PutIfThere(ByRef pFrom As String, ByRef pNdxAR() As Short, ByRef pNdx As Short,
                                        ByRef pFlds() As String, Optional ByRef pOffSet As Short = 0) As Boolean
        ' This check runs before the error trap, so a pNdx outside pNdxAR raises to the caller
        ' instead of being reported here.
        If pNdxAR(pNdx) < 0 Then Exit Function
        On Error GoTo L0
        ' Only the base column is bound-checked; an offset past the end is caught by the error
        ' trap.
        If pNdxAR(pNdx) > UBound(pFlds) Then Return (False)
        pFlds(pOffSet + pNdxAR(pNdx)) = pFrom
        Return (True)
L0:     'Error trap
        Ern = Err.Number : Erd = Err.Description
        Msg = "Put If There Err=" & Ern & " " & Erd
        If MyTesting = True Then Stop : Exit Function ' Resume
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
    End Function
    ''' <summary>
    ''' Returns "" when the options column is off (one element) or pNdx is beyond it; On Error
    ''' Resume Next turns any other failure into "".
    ''' </summary>
    Public Function GetOptIfThere(ByRef pNdx) As String
        On Error Resume Next

        If UBound(OthOptsAR) < 1 Or pNdx > UBound(OthOptsAR) Then Return ("")
        Ern = Err.Number : Erd = Err.Description
        If Ern <> 0 Then Return ("")
        Return (OthOptsAR(pNdx))

    End Function
    Public Function DoParseMapOptsData(ByRef pNdx As Short, Optional ByRef pReportErr As Boolean = True) As Boolean
        'pNdx=the ipos for optfld in the name record
        '   The value Namelist.xxx,yyy,...
        'THe data name list as 
        Dim pName As String : Dim n As Int32 = 0 : Dim s As String : Dim iDlm As Int32 = 0
        On Error GoTo L0

        Call GetFldIfThere(pName, pNdx, False)
        If Left(pName, 5) = "Quote" Then n = n

        ' A blank or unmapped field, or options not starting with P(, leave everything unchanged
        ' and return True.
        If pName <> "" Then
            Dim sBeg As String = GetOptIfThere(pNdx)
            Dim s1 As String = UCase(sBeg) : Dim sArg1 As String = "" : Dim sArg2 As String = ""
            If s1 <> "" Then
                fnDebug("Do Parse Map Opts Data, entered with opts=" & s1 & " data=" & pName, 5, False, True, True)
                ' Options of the form P(d),NAME1,NAME2 split the field on d and write each part
                ' into the named program field. With "P(/),CITY,STATE" and data "Springfield/IL",
                ' City gets Springfield and State gets IL. The options text is upper-cased first,
                ' so a letter used as delimiter is matched in upper case.
                If Left(s1, 2) = "P(" Then ' is a parse defined
                    iDlm = InStr(s1, ")")
                    sArg1 = Mid(s1, 3, iDlm - 3) 'field name delimiter
                    ' The + 2 skips the ")" and the comma after it.
                    sArg2 = Mid(s1, iDlm + 2) 'field Names( skip the COMMA
                    Dim ar() As String = Split(sArg2, ",")
                    Dim ar2() As String = Split(pName, sArg1)
                    Dim tmpCnt As Short = UBound(ar2)
                    iDlm = UBound(ar)

                    ' The loop bound is fixed when the loop starts; reusing iDlm inside does not
                    ' change how many names are visited.
                    For n = 0 To iDlm
                        If n <= UBound(ar2) Then s = ar2(n) Else s = ""
                        ' An empty name drops its part: "P(/),,STATE" skips the first part.
                        If ar(n) <> "" Then
                            iDlm = GetPgmNdxFromNm(ar(n))
                            ' An unknown name stops at once with False; parts already written stay
                            ' written.
                            If iDlm < 0 Then
                                Msg = "Field " & ar(n) & " in not in the map"
                                If pReportErr = True Then DoErrorsNoReturn(Msg, "ERROR" & vbTab & InCntWorkingOn & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                                Return (False)
                            End If
                            Call PutFldIfThere(Trim(s), iDlm)
                        End If

                    Next n
                End If
            End If
        End If

        Return (True)

L0:     'Error trap
        Ern = Err.Number : Erd = Err.Description
        Msg = "Do Parse Map Options  Err=" & Ern & " " & Erd
        If MyTesting = True Then Stop ' Resume
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
    End Function
    Private Function GetKWFrom(ByRef pName, ByRef pAR)
        'fills list box with key words filtered on the most used

        On Error GoTo L1

        Exit Function

L1:     'Error trap
        Ern = Err.Number : Erd = Err.Description
        Msg = "Get KW From Err=" & Ern & " " & Erd
        If MyTesting = True Then Stop ' Resume
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
    End Function

End Module
