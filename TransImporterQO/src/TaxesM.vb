' Picks the sales tax code and tax item for a customer record or an imported transaction from the
' settings controls, the billing and shipping address, and an optional key table searched by
' state, postal code or county. DoCustomerSalesTaxBy and DoTransSalesTaxBy copy the tax option
' buttons into OptsTaxesAR and choose an address value as the lookup key. They try
' FindTaxCodeTable against the parallel TaxCodesTab arrays, then fall back to the per-state rows
' on the settings form, and default to the taxable code when a nonzero tax flag arrives with
' nothing chosen. SetTaxStuffForTrans instead reads the current record's tax fields and
' TotalTaxDblAR(ThisTaxNdx) and writes module-level UseCustTaxCode and UseCustTaxItem overrides.
' ThisTaxNdx, TotalTaxDblAR and the table arrays are read here but never filled, so they must be
' set before these functions run.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports Intuit.Ipp.Data
Imports QBOAPIV3DT

Module TaxesM
    '29863 
    Public CustTaxCode As String
    Public CustTaxItem As String
    Public TaxCodeDefaultToQBBol As Boolean
    Public dTotalTaxSetIn4Line As Double '29863
    Public ItemsTaxNamesAllAR() As String
    Public UseCustTaxCode As String
    Public UseTaxItemNOTUSED As String
    Public UseCustTaxItem As String
    Public CustTaxItemFromFile As String
    Public CustTaxCodeFromFile As String
    ''' <summary>
    ''' Row found by the last FindTaxCodeTable lookup, or a negative marker when no lookup ran or
    ''' nothing matched.
    ''' </summary>
    Public ThisTaxCodesTabNdx As Short

    ''' <summary>
    ''' Positions in OptsTaxesAR, which is filled in the same order as the optTaxesNewCust option
    ''' controls, so these values must follow that control order.
    ''' </summary>
    Public Const ChksTaxesQBDoesEn As Short = 0
    Public Const ChksTaxesOnEn As Short = 1
    Public Const ChksTaxesOffEn As Short = 2
    Public Const ChksTaxesBillingEn As Short = 3
    Public Const ChksTaxesShippingEn As Short = 4
    Public Const ChksTaxesBillOrShipEn As Short = 5
    Public Const ChksTaxesIfCollectedEn As Short = 6
    ''' <summary>
    ''' Sized to the control count plus one, because ReDim takes an upper bound, so the extra last
    ''' slot always stays False.
    ''' </summary>
    Public OptsTaxesAR() As Boolean
    '29863 
    Public ThisTaxNdx As Short
    Public TotalTaxDblAR() As Double
    Public OrigTotalTaxDBLAR() As Double
    Public Const TaxTotalEn As Short = 0
    Public Const TaxGSTEn As Short = 1
    Public Const TaxPSTEn As Short = 2
    Public Const TaxMaxEn As Short = 5
    Public Const DiscMaxEn As Short = 3
    ''' <summary>
    ''' Column positions for the key table, whose columns are held in the parallel arrays below.
    ''' </summary>
    Public Const TaxCodeTabKeyEn As Short = 0
    Public Const TaxCodeTabTaxItemEn As Short = 1
    Public Const TaxCodeTabCodeEn As Short = 2
    Public Const TaxCodeTabRateEn As Short = 3
    Public Const TaxCodeTabShippingEn As Short = 4
    Public Const TaxCodeTabMaxEn As Short = 4
    ''' <summary>
    ''' Number of loaded key-table rows: the parallel arrays are read from 0 to TaxCodesTabNdx - 1,
    ''' and a value below 1 turns the table lookup off.
    ''' </summary>
    Public TaxCodesTabNdx As Integer
    Public TaxCodesTabKeyAR() As String
    Public TaxCodesTabItemAR() As String
    Public TaxCodesTabCodeAR() As String
    Public TaxCodesTabRateStrAR() As String
    Public TaxCodesShippingAR() As String

    ''' <summary>
    ''' Returns True when the decision finishes, even if it sets nothing, and False when new taxes
    ''' are switched off or an exception is caught. The outputs are not cleared on entry, so any
    ''' path that assigns nothing leaves the caller's incoming code and item in place.
    ''' </summary>
    Function DoCustomerSalesTaxBy(ByRef pAddModObj As Object, ByRef pOutTaxItem As String, ByRef pOutTaxCode As String, ByRef pTaxAmtNot0TF As String, Optional ByRef pIfTaxAmtTaxIsOn As Boolean = False, _
            Optional ByRef pOutReason As String = "") As Boolean
        Dim lOurCustPostalCode As String
        Dim lOurCustSt As String
        Dim lOurShipPostalCode As String
        Dim lOurShipSt As String
        Dim lOurCustCity As String
        Dim lOurShipCity As String
        Dim lOurCity As String
        Dim lTaste As String
        Dim lReturnS As String
        Dim lTaxState As String
        Dim lTaxPostalCode As String
        Dim lTaxCity As String
        Dim lOurDiscKey As String
        Dim lTaxAmtNot0TF As String
        Dim i As Integer
        Dim DoCustomerRet As Boolean

        retB = 0
        pOutReason = ""
        Try
            fnDebug("Do Customer Sales Tas By Entered ", 5, False, True, True)
            ' Exit Try jumps past the line that sets the True result, so this early exit returns
            ' False.
            If frmInternal.chkDontUseNewTaxes.Checked = True Then
                Exit Try
            End If

            lReturnS = ""
            lTaste = ""
            lOurCity = ""
            ' Only US and UK companies are handled; for any other country the function returns
            ' True with the outputs untouched.
            If qbCommonQBOV3.QBCountry = "US" Or qbCommonQBOV3.QBCountry = "UK" Then '24313
                If qbCommonQBOV3.QBCountry <> "CA" Then '18443
                    ReDim OptsTaxesAR(FormSettings.optTaxesNewCust.Count)
                    For i = 0 To FormSettings.optTaxesNewCust.Count - 1
                        OptsTaxesAR(i) = FormSettings.optTaxesNewCust(i).Checked
                    Next
                    ' A negative PaySalesTax skips all choosing unless the company is on QBOE.
                    If qbCommonQBOV3.PaySalesTax >= 0 Or qbCommonQBOV3.DoingQBOE Then '28084
                        If OptsTaxesAR(ChksTaxesQBDoesEn) = False Then '18434
                            If OptsTaxesAR(ChksTaxesOffEn) Then '18434
                                pOutTaxCode = qbCommonQBOV3.DefaultNonTaxableSalesTaxCode
                                pOutTaxItem = frmSettings.cboTaxItem.Text
                                If pOutTaxCode = "" Then '18171
                                    pOutTaxCode = qbCommonQBOV3.DefaultNonTaxableSalesTaxCode  'NON
                                End If
                            ElseIf OptsTaxesAR(ChksTaxesOnEn) Then
                                pOutTaxCode = qbCommonQBOV3.DefaultTaxableSalesTaxCode
                                pOutTaxItem = frmSettings.cboTaxItem.Text
                                If pOutTaxCode = "" Then '18171
                                    pOutTaxCode = qbCommonQBOV3.DefaultTaxableSalesTaxCode  'TAX
                                End If
                            Else
                                ' City values are read from the county fields and later serve as
                                ' the county lookup key.
                                GetFldIfThere(lOurCustCity, pgmFBCounty, True, 0, -99, "")
                                GetFldIfThere(lOurShipCity, pgmFSCounty, True, 0, -99, "")
                                ' Only the state lookups are guarded by the inner Try, so a bill
                                ' address without a usable ship address can still yield a
                                ' bill-side state; any failure there is dropped silently.
                                If IsNothing(pAddModObj.BillAddr) = False Then
                                    Try
                                        QBAPIV3Cl.QBGetVal(pAddModObj.BillAddr.CountrySubDivisionCode, lOurCustSt, False, False, False) '18171
                                        If lOurCustSt = "" Then '15461
                                            QBAPIV3Cl.QBGetVal(pAddModObj.BillAddr.Province, lOurCustSt, False, False, False) '15461
                                        End If
                                        QBAPIV3Cl.QBGetVal(pAddModObj.ShipAddr.CountrySubDivisionCode, lOurShipSt, False, False, False)
                                        If lOurShipSt = "" Then '15461
                                            QBAPIV3Cl.QBGetVal(pAddModObj.ShipAddr.Province, lOurShipSt, False, False, False) '15461
                                        End If
                                    Catch lAddrEx As Exception
                                    End Try
                                    ' Unlike the state lookups, this read is outside the inner
                                    ' Try, so a failure here goes to the outer Catch and the
                                    ' function returns False.
                                    QBAPIV3Cl.QBGetVal(pAddModObj.BillAddr.PostalCode, lOurCustPostalCode, False, False, False)
                                End If
                                If IsNothing(pAddModObj.ShipAddr) = False Then
                                    QBAPIV3Cl.QBGetVal(pAddModObj.ShipAddr.PostalCode, lOurShipPostalCode, False, False, False)
                                End If
                                ' With the if-collected option, the address is ignored and the
                                ' choice depends only on the current tax total and the incoming
                                ' flag.
                                If OptsTaxesAR(ChksTaxesIfCollectedEn) Then
                                    B = False
                                    ' A flag starting with "Y" counts as True. Otherwise CBool
                                    ' reads "True", "False" and numbers; a value it cannot read
                                    ' raises and goes to the Catch below. An empty flag counts as
                                    ' False.
                                    If UCase(Left(pTaxAmtNot0TF, 1)) = "Y" Then
                                        B = True
                                    ElseIf pTaxAmtNot0TF <> "" Then
                                        B = CBool(pTaxAmtNot0TF)
                                    End If
                                    ' Example: a total of 0 with a flag of "Yes" still picks the
                                    ' taxable code and item; a total of 0 with an empty flag picks
                                    ' the non-taxable pair.
                                    If TotalTaxDblAR(ThisTaxNdx) <> 0 Or B = True Then
                                        pOutTaxCode = qbCommonQBOV3.DefaultTaxableSalesTaxCode
                                        pOutTaxItem = FormSettings.cboTaxItem.Text
                                    Else
                                        pOutTaxCode = qbCommonQBOV3.DefaultNonTaxableSalesTaxCode
                                        pOutTaxItem = FormSettings.cboNonTaxItem.Text
                                    End If
                                Else
                                    ' Billing and shipping modes each prefer their own address and
                                    ' fall back to the other for state and postal code, but not
                                    ' for city.
                                    If OptsTaxesAR(ChksTaxesBillingEn) Then
                                        lTaste = lOurCustSt
                                        If lTaste = "" Then
                                            lTaste = lOurShipSt
                                        End If
                                        lReturnS = lOurCustPostalCode
                                        If lReturnS = "" Then
                                            lReturnS = lOurShipPostalCode
                                        End If
                                        lOurCity = lOurCustCity
                                    ElseIf OptsTaxesAR(ChksTaxesShippingEn) Then
                                        lTaste = lOurShipSt
                                        If lTaste = "" Then
                                            lTaste = lOurCustSt
                                        End If
                                        lReturnS = lOurShipPostalCode
                                        If lReturnS = "" Then
                                            lReturnS = lOurCustPostalCode
                                        End If
                                        lOurCity = lOurShipCity
                                    ElseIf OptsTaxesAR(ChksTaxesBillOrShipEn) Then
                                        lTaste = lOurCustSt & vbTab & lOurShipSt
                                        lReturnS = lOurCustPostalCode & vbTab & lOurShipPostalCode
                                        lOurCity = lOurCustCity & vbTab & lOurShipCity
                                    End If
                                    If qbCommonQBOV3.QBCountry = "US" Then '23525
                                        ' Example: "2134" becomes "02134". A joined bill/ship
                                        ' value with a tab in it is not padded this way unless it
                                        ' happens to be four characters long.
                                        If Len(lReturnS) = 4 Then '13175
                                            lReturnS = "0" & lReturnS '12722 US Post Codes need to be 5 digits 
                                        End If
                                    End If
                                    lTaxState = UCase(lTaste)
                                    lTaxPostalCode = UCase(lReturnS)
                                    lTaxCity = UCase(lOurCity)
                                    ' Marker value that remains when the table lookup below does
                                    ' not run.
                                    ThisTaxCodesTabNdx = -23939 '19280
                                    If FormSettings.optTaxUseStateCodeExternalFile.Checked = True Or FormSettings.optTaxUsePostalCodeExternalFile.Checked = True _
                                        Or FormSettings.optTaxUseCountyExternalFile.Checked = True Then
                                        ' With no rows loaded, the table options fall through to
                                        ' the drop-down matching.
                                        If TaxCodesTabNdx > 0 Then '18290
                                            lOurCustSt = ""
                                            lOurShipSt = ""
                                            lOurDiscKey = ""
                                            ' State is the default key; the postal and county
                                            ' options replace it.
                                            lOurDiscKey = lTaxState '18171
                                            If FormSettings.optTaxUsePostalCodeExternalFile.Checked = True Then
                                                lOurDiscKey = lTaxPostalCode
                                            ElseIf FormSettings.optTaxUseCountyExternalFile.Checked = True Then
                                                lOurDiscKey = lTaxCity
                                            End If
                                            ThisTaxCodesTabNdx = FindTaxCodeTable(lOurDiscKey) '19280
                                            ' Both a match and a miss (-1 or -2) jump past the
                                            ' drop-down matching, so with a loaded table a miss
                                            ' leaves the outputs as they were on entry.
                                            Select Case ThisTaxCodesTabNdx
                                                Case Is > -1  '19280
                                                    pOutTaxCode = TaxCodesTabCodeAR(ThisTaxCodesTabNdx) '18290

                                                    pOutTaxItem = TaxCodesTabItemAR(ThisTaxCodesTabNdx) '18290
                                                    GoTo DCSTBContinue

                                                Case Else
                                                    GoTo DCSTBContinue '19280
                                            End Select
                                        End If
                                    End If
                                    ' Drop-down mode clears both outputs first, so with no state
                                    ' match both end empty and only the fallback below can fill
                                    ' them.
                                    If FormSettings.optTaxUseDropDown.Checked = True Then
                                        pOutTaxItem = ""
                                        pOutTaxCode = ""
                                        For i = 0 To FormSettings.cboItemTax.Count - 1 '15461
                                            '17433 Use first tax code when States match
                                            If FormSettings.txtSalesTaxState(i).Enabled = True Then '17433 
                                                If FormSettings.txtSalesTaxState(i).Text <> "" Then '17433 
                                                    If lTaxState = UCase(FormSettings.txtSalesTaxState(i).Text) Then '17433
                                                        pOutTaxItem = FormSettings.cboItemTax(i).Text '17433
                                                        pOutTaxCode = FormSettings.cboTaxCode(i).Text '17433
                                                        If pOutTaxCode <> "" Then '17433
                                                            Exit For '17433
                                                        Else '17433
                                                            pOutTaxCode = qbCommonQBOV3.DefaultTaxableSalesTaxCode '17433
                                                            Exit For
                                                        End If '17433
                                                    End If '17433
                                                End If '17433
                                            End If '17433
                                        Next i
                                    End If
DCSTBContinue:
                                    ' Only the first character of the flag is used, so "True",
                                    ' "Yes" and "1" all count.
                                    lTaxAmtNot0TF = UCase(Left(pTaxAmtNot0TF, 1)) '21648
                                    'Fix If TaxCode or Item not set then Set Tax code and Tax Item to Default on non-Zero lines
                                    B = lTaxAmtNot0TF = "T" Or lTaxAmtNot0TF = "Y" Or lTaxAmtNot0TF = "1"
                                    ' The fallback fires only when both outputs are empty, the
                                    ' flag is true, and the caller passed pIfTaxAmtTaxIsOn.
                                    If pOutTaxCode = "" And pOutTaxItem = "" And B = True Then 'was Or - 20245
                                        If pIfTaxAmtTaxIsOn = True Then 'Fix If Tax rate doesn't exist then Set Tax code and Tax Item to Default on non-Zero lines - 23546
                                            pOutTaxCode = qbCommonQBOV3.DefaultTaxableSalesTaxCode
                                            pOutTaxItem = FormSettings.cboTaxItem.Text
                                        End If
                                    End If '20245
                                End If
                            End If '22571
                        End If '22229 
                    End If '23994
                End If '26537
            End If '18505
            DoCustomerRet = True
        Catch lEx As Exception
            ' The result stays False here because the True assignment was never reached.
            pOutReason = "Do Customer Sales Tax By Err=" & Err.Number & " " & lEx.Message
            If lEx.InnerException Is Nothing = False Then
                pOutReason = pOutReason & " " & lEx.InnerException.Message
            End If
            If MyTesting = True AndAlso lEx.StackTrace Is Nothing = False Then
                pOutReason = pOutReason & " " & lEx.StackTrace.ToString
            End If
            If MyTesting = True Then Stop
            ' Reports through the shared error handler with a CRITICAL tag and the current record
            ' context.
            ErrorHandling.DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        End Try
        ' Logs the final result, reason, code and item on every exit, including the early ones.
        fnDebug("Do Customer Sales Tax By Exit " & DoCustomerRet & " " & pOutReason & " Code=" & pOutTaxCode & " Item=" & pOutTaxItem, 5, False, True, True)
        Return DoCustomerRet
    End Function

    'For QBO API tax by line added Sep 2015 - 19833
    Function DoTransSalesTaxBy(ByRef pTransAdd As Object, ByRef pOutTaxItem As String, ByRef pOutTaxCode As String, ByRef pTaxAmtNot0TF As String, Optional ByRef pIfTaxAmtTaxIsOn As Boolean = False, _
       Optional ByRef pWhere As String = "", Optional ByRef pOutReason As String = "") As Boolean
        Dim lAddrState As String
        Dim lAddrPostalCode As String
        Dim lAddrCity As String
        Dim lShipToCountry As String
        Dim lShipSt As String
        Dim lShipPostalCode As String
        Dim lShipCountry As String
        Dim lTaste As String
        Dim lReturnS As String
        Dim lTaxState As String
        Dim lTaxPostalCode As String
        Dim lTaxCity As String
        Dim lOurDiscKey As String
        Dim i As Integer
        Dim lTaxCodeTabNdx As Integer
        Dim fs As frmSettings

        On Error GoTo ERH
        ' This early exit returns False and, unlike the later exits, leaves the outputs as the
        ' caller passed them.
        If frmInternal.chkDontUseNewTaxes.Checked = True Then
            DoTransSalesTaxBy = False
            Exit Function
        End If
        fs = frmSettings
        ReDim OptsTaxesAR(fs.optTaxesNewCust.Count)
        For i = 0 To fs.optTaxesNewCust.Count - 1
            OptsTaxesAR(i) = fs.optTaxesNewCust(i).Checked
        Next
        ' Outputs are cleared before the PaySalesTax and QB-does-it exits, so those exits return
        ' True with both empty.
        pOutTaxItem = ""
        pOutTaxCode = ""
        If qbCommonQBOV3.PaySalesTax < 0 Then DoTransSalesTaxBy = True : Exit Function
        lReturnS = ""
        lTaste = ""
        lShipToCountry = ""
        If OptsTaxesAR(ChksTaxesQBDoesEn) Then DoTransSalesTaxBy = True : Exit Function
        If OptsTaxesAR(ChksTaxesOffEn) Then
            pOutTaxCode = qbCommonQBOV3.DefaultNonTaxableSalesTaxCode
            DoTransSalesTaxBy = True
            pOutTaxItem = frmSettings.cboTaxItem.Text
            If pOutTaxCode = "" Then  'NON
                pOutTaxCode = qbCommonQBOV3.DefaultNonTaxableSalesTaxCode
            End If
        ElseIf OptsTaxesAR(ChksTaxesOnEn) Then
            pOutTaxCode = qbCommonQBOV3.DefaultTaxableSalesTaxCode
            pOutTaxItem = frmSettings.cboTaxItem.Text
            If pOutTaxCode = "" Then  'TAX
                pOutTaxCode = qbCommonQBOV3.DefaultTaxableSalesTaxCode
            End If
            DoTransSalesTaxBy = True
        Else
            ' Resume Next only covers the state lookups, so a missing subdivision or province
            ' value is skipped; the postal code and country reads go back to ERH.
            If IsNothing(pTransAdd.BillAddr) = False Then
                On Error Resume Next
                QBAPIV3Cl.QBGetVal(pTransAdd.BillAddr.CountrySubDivisionCode, lAddrState, False, False, False)
                If lAddrState = "" Then
                    QBAPIV3Cl.QBGetVal(pTransAdd.BillAddr.Province, lAddrState, False, False, False) ' 18171
                End If
                On Error GoTo ERH
                QBAPIV3Cl.QBGetVal(pTransAdd.BillAddr.PostalCode, lAddrPostalCode, False, False, False)
                ' The bill address country is stored in lAddrCity and used as a country, not a
                ' city, from here on.
                QBAPIV3Cl.QBGetVal(pTransAdd.BillAddr.Country, lAddrCity, False, False, False)
            End If
            If IsNothing(pTransAdd.ShipAddr) = False Then
                On Error Resume Next
                QBAPIV3Cl.QBGetVal(pTransAdd.ShipAddr.CountrySubDivisionCode, lShipSt, False, False, False)
                If lShipSt = "" Then
                    QBAPIV3Cl.QBGetVal(pTransAdd.ShipAddr.Province, lShipSt, False, False, False) ' 18171
                End If
                On Error GoTo ERH
                QBAPIV3Cl.QBGetVal(pTransAdd.ShipAddr.PostalCode, lShipPostalCode, False, False, False)
                QBAPIV3Cl.QBGetVal(pTransAdd.ShipAddr.Country, lShipCountry, False, False, False)
            End If
            If OptsTaxesAR(ChksTaxesBillingEn) Then
                lTaste = lAddrState '18171
                If lTaste = "" Then
                    lTaste = lShipSt '18171
                End If
                lReturnS = lAddrPostalCode
                If lReturnS = "" Then
                    lReturnS = lShipPostalCode '18171
                End If
                lShipToCountry = lAddrCity
                If lShipToCountry = "" Then
                    lShipToCountry = lShipCountry
                End If
            ElseIf OptsTaxesAR(ChksTaxesShippingEn) Then
                lTaste = lShipSt '21648
                If lTaste = "" Then
                    lTaste = lAddrState '21648
                End If
                lReturnS = lShipPostalCode '21648
                If lReturnS = "" Then
                    lReturnS = lAddrPostalCode
                End If
                lShipToCountry = lShipCountry
                If lShipToCountry = "" Then
                    lShipToCountry = lAddrCity
                End If
            ElseIf OptsTaxesAR(ChksTaxesBillOrShipEn) Then
                lTaste = lAddrState & vbTab & lShipSt '18171
                lReturnS = lAddrPostalCode & vbTab & lShipPostalCode '21648
                ' Both halves of this joined country value come from the bill address.
                lShipToCountry = lAddrCity & vbTab & lAddrCity '21648
            Else '21648 Grab the Ship To State if there is one
                lTaste = lShipSt '21648
                lReturnS = lShipPostalCode '21648
                lShipToCountry = lShipCountry
                If lShipToCountry = "" Then
                    lShipToCountry = lAddrCity ' '21648
                End If
            End If
            lTaxState = UCase(lTaste)
            lTaxPostalCode = UCase(lReturnS)
            lTaxCity = UCase(lShipToCountry)
            ' A country that differs from the company country, including an empty one, presets the
            ' non-taxable code and item. A table hit or state match below can still replace them.
            If lTaxCity <> UCase(qbCommonQBOV3.QBCountry) Then
                pOutTaxCode = qbCommonQBOV3.DefaultNonTaxableSalesTaxCode
                pOutTaxItem = frmSettings.cboNonTaxItem.Text
            End If
            ThisTaxCodesTabNdx = -11231
            ' Unlike the customer version, only state and postal-code tables are checked here; the
            ' county option is ignored.
            If fs.optTaxUseStateCodeExternalFile.Checked = True Or fs.optTaxUsePostalCodeExternalFile.Checked = True Then
                If TaxCodesTabNdx > 0 Then
                    lAddrState = ""
                    lShipSt = "" '21956
                    lOurDiscKey = "" '21648
                    lOurDiscKey = lTaxState '18171
                    If fs.optTaxUsePostalCodeExternalFile.Checked = True Then
                        lOurDiscKey = lTaxPostalCode
                    End If
                    lTaxCodeTabNdx = FindTaxCodeTable(lOurDiscKey)
                    ThisTaxCodesTabNdx = lTaxCodeTabNdx
                    ' As in the customer version, a miss also skips the per-state rows, so the
                    ' foreign-country preset or empty outputs stand.
                    Select Case lTaxCodeTabNdx
                        Case Is > -1  '18171
                            pOutTaxCode = TaxCodesTabCodeAR(lTaxCodeTabNdx) '18171
                            pOutTaxItem = TaxCodesTabItemAR(lTaxCodeTabNdx) '18171
                            GoTo DoTransContinue1
                        Case Else
                            GoTo DoTransContinue1
                    End Select
                End If
            End If
            ' The first enabled row with a non-blank state equal to the chosen state, ignoring
            ' case, wins; a blank code on that row falls back to the default taxable code.
            For i = 0 To fs.cboItemTax.Count - 1
                ' Outputs are cleared on every pass only for a home-country address, so the
                ' non-taxable choice made for a foreign country survives this loop unless a row
                ' matches, and no match otherwise leaves both empty.
                If lTaxCity = UCase(qbCommonQBOV3.QBCountry) Then
                    pOutTaxItem = ""
                    pOutTaxCode = ""
                End If
                If fs.txtSalesTaxState(i).Enabled = True Then
                    If fs.txtSalesTaxState(i).Text <> "" Then
                        If lTaxState = UCase(fs.txtSalesTaxState(i).Text) Then
                            pOutTaxItem = fs.cboItemTax(i).Text
                            pOutTaxCode = fs.cboTaxCode(i).Text
                            If pOutTaxCode = "" Then
                                pOutTaxCode = qbCommonQBOV3.DefaultTaxableSalesTaxCode
                            End If
                            Exit For
                        End If
                    End If
                End If
            Next i
DoTransContinue1:
            ' The postal code is no longer needed past this point, so its variable is reused for
            ' the first character of the tax flag.
            lTaxPostalCode = UCase(Left(pTaxAmtNot0TF, 1)) '21648

            'Fix If TaxCode or Item not set then Set Tax code and Tax Item to Default on non-Zero lines
            B = lTaxPostalCode = "T" Or lTaxPostalCode = "Y" Or lTaxPostalCode = "1" '21648
            ' Unlike the customer version, this fallback does not need pIfTaxAmtTaxIsOn; a flag
            ' starting with T, Y or 1 and two empty outputs are enough.
            If pOutTaxCode = "" And pOutTaxItem = "" And B = True Then
                pOutTaxCode = qbCommonQBOV3.DefaultTaxableSalesTaxCode
                pOutTaxItem = fs.cboTaxItem.Text
            End If
            DoTransSalesTaxBy = True
            fs = Nothing
        End If
DoTransExit:
        Exit Function
ERH:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Do Trans Sales Tax By Err=" & Ern & " " & Erd
        ' While testing, execution breaks, and Resume then retries the failing statement.
        If MyTesting = True Then
            Stop
            Resume
        End If
        ' These two error numbers are skipped and execution goes on with the next statement; any
        ' other error is reported and the function returns without setting a True result.
        If Ern = 438 Or Ern = -2147220725 Then
            Resume Next
        End If
        ErrorHandling.DoErrorsNoReturn(Msg, "INFO" & vbTab & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        Resume DoTransExit
    End Function

    ''' <summary>
    ''' Sets the UseCustTaxCode and UseCustTaxItem overrides for the current record. An empty
    ''' override means the customer's own code or item is kept. Returns True when the overrides are
    ''' decided and False on an error or when new taxes are off. pWhere is logged, and the value "B"
    ''' skips the original-total snapshot.
    ''' </summary>
    Public Function SetTaxStuffForTrans(ByRef pWhere As Object, Optional ByRef pTaxCode As Object = "") As Boolean
        Dim lTaxyn As String
        Dim lTaxAmt As String
        Dim lTaxCode As String
        Dim n As Integer = 0 '18059 Was -1 for which lines taxed
        Dim lHandleErrAsWarn As Boolean
        Dim lHandlingErr As Boolean
        Dim SetTaxRet As Boolean
        Dim fs As frmSettings

        lTaxyn = ""
        lTaxAmt = ""
        fs = frmSettings
        On Error GoTo ERH
        ' Exits before any override is touched, so earlier override values remain and the result
        ' is False.
        If frmInternal.chkDontUseNewTaxes.Checked = True Then Exit Function
        ' A negative PaySalesTax without QBOE clears both overrides and returns True.
        If qbCommonQBOV3.PaySalesTax < 0 AndAlso qbCommonQBOV3.DoingQBOE = False Then
            SetTaxRet = True '20245
            If qbCommonQBOV3.PaySalesTax < 0 Then
                UseCustTaxItem = ""
                UseCustTaxCode = ""
                GoTo SetTaxTransContinue
            End If
        End If
        'Only use non Taxable tax code if all lines Tax are $.00 for 2 tax line CA
        If qbCommonQBOV3.QBCountry = "CA" Then 'THIS should be QBCountry 26528
            D = 0
            For n = 0 To UBound(TotalTaxDblAR)
                D = D + TotalTaxDblAR(n)
            Next
            If TotalTaxDblAR(0) = 0 Then
                qbCommonQBOV3.UseItemTaxCode = frmSettings.cboTaxCodeZero.Text '21798
                SetTaxRet = True
                GoTo SetTaxTransContinue
            End If
        End If
        UseCustTaxCode = ""
        UseCustTaxItem = ""
        ' Assigning from the Object parameter converts it to a string; the value is not used in
        ' the decision below.
        lTaxCode = pTaxCode
        If fs.optTaxLetQBCalculate.Checked = True _
                    Or fs.optTaxLetQBCalculateCheckChange.Checked = True _
                    Or fs.optTaxLetQBCalculateCheckWarning.Checked = True _
                    Or frmSettings.optTaxLetQBCalculateCheckNoWarning.Checked = True _
                    Then '21402
            fnDebug("Set Tax Let QuickBooks Do it where=" & pWhere, 5, False, True, True)
        End If
        fnDebug("Set Tax " & pWhere & " " & " optTaxAmtAndCodeDecide=" & fs.optTaxAmtAndCodeDecide.Checked & ", opttTaxSetCustTaxCodeToZeroTax=" & fs.opttTaxSetCustTaxCodeToZeroTax.Checked & ",optTaxLetQBCalculate=" & fs.optTaxLetQBCalculate.Checked & ",opttTaxSetCustTaxCodeToZeroTax=" & fs.opttTaxSetCustTaxCodeToZeroTax.Checked & ", chkTaxDoLineSetNonTax=" & fs.chkTaxDoLineSetNonTax(0).CheckState, 5, False, True, True)
        ' A customer taxable flag of exactly "Y" seeds the code override with the default taxable
        ' code; the branches below may keep or clear it.
        GetFldIfThere(lTaxyn, pgmFCustomerIsTaxable, True, 0, -99, "")
        If lTaxyn = "Y" Then UseCustTaxCode = qbCommonQBOV3.DefaultTaxableSalesTaxCode '17513 
        D = 0
        ' Relies on the field numbers from pgmFSalesTax to pgmFSalesTax3 being consecutive, and
        ' adds each field's amount through FixVal.
        For n = pgmFSalesTax To pgmFSalesTax3
            GetFldIfThere(lTaxyn, n, False, 0, -99, "")
            D = D + FixVal(lTaxyn, False, True)
        Next
        ' Formatting the sum with FormatAmt and parsing it back rounds it to that format's
        ' precision before it is compared with zero.
        lTaxAmt = VB6.Format(D, FormatAmt)
        fnDebug("Set Tax is " & lTaxAmt & ", Taxable=" & lTaxyn & ", UseCustTaxCode=" & UseCustTaxCode & ", CustTaxCode=" & CustTaxCode & ", CustTaxItem=" & CustTaxItem, 5, False, True, True)
        lHandleErrAsWarn = False
        lHandlingErr = True
        D = FixVal(lTaxAmt, lHandleErrAsWarn, lHandlingErr)

        ' The zero-tax option leaves both overrides as set above.
        If fs.opttTaxSetCustTaxCodeToZeroTax.Checked Then
        ElseIf fs.optTaxLetQBCalculate.Checked Or fs.optTaxLetQBCalculateCheckChange.Checked _
                        Or fs.optTaxLetQBCalculateCheckWarning.Checked _
                        Or frmSettings.optTaxLetQBCalculateCheckNoWarning.Checked Then
            ' Saves the current tax total as the original before the overrides change, except when
            ' pWhere is "B".
            If pWhere <> "B" Then OrigTotalTaxDBLAR(ThisTaxNdx) = TotalTaxDblAR(ThisTaxNdx) '18059
            UseTaxItemNOTUSED = ""
            UseCustTaxCode = ""
            UseCustTaxItem = ""
            ' The customer combo used is the one indexed by the sorted checkbox's CheckState, so a
            ' sorted and an unsorted combo are told apart by 0 and 1.
            If frmMain.cboCustomer(frmMain.chkCustomerSorted.CheckState).Text <> "" Then '19247
                ' Under QB calculation, an override is only set where the customer's own code or
                ' item differs from the default taxable pair, and only when the tax total is
                ' nonzero.
                If TotalTaxDblAR(ThisTaxNdx) <> 0 Then '18059
                    If CustTaxCode <> qbCommonQBOV3.DefaultTaxableSalesTaxCode Then
                        UseCustTaxCode = qbCommonQBOV3.DefaultTaxableSalesTaxCode
                    End If
                    If CustTaxItem <> fs.cboTaxItem.Text Then
                        UseCustTaxItem = fs.cboTaxItem.Text
                    End If
                End If
            End If '18059
        ElseIf frmMain.cboCustomer(frmMain.chkCustomerSorted.CheckState).Text <> "" Then '19247
            ' With a customer chosen, either a nonzero total or a nonzero field tax sets the
            ' taxable item. The code is switched only when the customer's code is the non-taxable
            ' default.
            If TotalTaxDblAR(ThisTaxNdx) <> 0 Or D <> 0 Then
                UseTaxItemNOTUSED = frmSettings.cboTaxItem.Text
                UseCustTaxItem = frmSettings.cboTaxItem.Text
                If CustTaxCode = qbCommonQBOV3.DefaultNonTaxableSalesTaxCode Then
                    UseCustTaxCode = qbCommonQBOV3.DefaultTaxableSalesTaxCode
                End If
            End If
        ElseIf TotalTaxDblAR(ThisTaxNdx) <> 0 Or D <> 0 Then
            UseTaxItemNOTUSED = ""
            UseCustTaxItem = ""
            If CustTaxCode = qbCommonQBOV3.DefaultNonTaxableSalesTaxCode Then
                UseCustTaxCode = qbCommonQBOV3.DefaultTaxableSalesTaxCode
                fnDebug("Set Tax setting to default tax code=" & qbCommonQBOV3.DefaultTaxableSalesTaxCode, 5, False, True, True)
            End If
        End If
        ' When the chosen tax item equals the customer's own item, the override is cleared so
        ' the customer's item is kept.
        If UseCustTaxItem <> "" Then
            If UseCustTaxItem = CustTaxItem Then
                UseCustTaxItem = ""
                fnDebug("Set Tax setting use cust tax code=" & UseCustTaxItem, 5, False, True, True)
            End If
        End If
        SetTaxRet = True
SetTaxTransContinue:
        fnDebug("Set Tax Stuff Code/Item=" & UseCustTaxCode & "/" & UseCustTaxItem, 5, False, True, True)
        ' An error skips this assignment, so the handler's path returns False.
        SetTaxStuffForTrans = SetTaxRet
        Exit Function
ERH:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Set Tax Stuff Err=" & Ern & " " & Erd
        If MyTesting = True Then
            Stop
            Resume
        End If
        ErrorHandling.DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        fs = Nothing
        Exit Function
    End Function

    ''' <summary>
    ''' Returns the first table row whose key, used as a Like pattern, matches the trimmed,
    ''' upper-cased key or any of its tab-separated parts. It returns -1 for an empty table or empty
    ''' key and -2 when nothing matches.
    ''' </summary>
    Function FindTaxCodeTable(ByRef pkey As Object) As Integer
        Dim lUseToFind As String
        Dim lTestKey As String
        Dim lTest As Integer
        Dim lToTestFor() As String
        Dim i As Integer

        On Error GoTo ERH
        FindTaxCodeTable = -1
        lUseToFind = UCase(Trim(pkey))
        ' Splitting happens before the emptiness check, but an empty key leaves by the next test
        ' anyway.
        lToTestFor = Split(lUseToFind, vbTab)
        If TaxCodesTabNdx < 1 Then Exit Function
        If lUseToFind = "" Then Exit Function
        ' Rows are scanned in table order and parts are tried within each row, so row order
        ' decides ties. Example: key "CA<tab>NY" against rows "NY", "CA" returns 0, because row 0
        ' matches the NY part.
        For i = 0 To TaxCodesTabNdx - 1
            lTestKey = UCase(TaxCodesTabKeyAR(i))
            If lTestKey = "" Then GoTo NextFTCT
            For lTest = 0 To UBound(lToTestFor)
                lUseToFind = lToTestFor(lTest)
                If lUseToFind = "" Then GoTo NextFindTaxCodeTest
                ' The table key is the pattern, so a row key such as "9*" matches postal code
                ' "90210", and a key without wildcards needs an exact match.
                If lUseToFind Like lTestKey Then
                    FindTaxCodeTable = i
                    Exit Function
                End If
NextFindTaxCodeTest:
            Next
NextFTCT:
        Next i
        FindTaxCodeTable = -2
        Exit Function
ERH:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Find Tax Code Table Err=" & Ern & " " & Erd
        If MyTesting = True Then
            Stop
            Resume
        End If
        ' These two error numbers resume at the next statement, so a bad row can be skipped rather
        ' than end the search.
        If Ern = 438 Or Ern = -2147220725 Then
            Resume Next
        End If
        ErrorHandling.DoErrorsNoReturn(Msg, "INFO" & vbTab & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        Exit Function
    End Function

    ''' <summary>
    ''' Returns False whatever arguments are passed.
    ''' </summary>
    Function TransLineSetTaxNotUsed(ByRef pLineObj As Object, ByRef pSLineObj As SalesItemLineDetail, Optional ByRef pWasSetOn As Boolean = False, _
                Optional ByRef pAddObj As Object = Nothing, Optional ByRef pTaxCode As String = "", Optional ByRef pOutReason As String = "") As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Returns True when the item's tax code in QBAPIV3Cl equals pZedCode ("Z" by default) and
    ''' False when the item is not found or has another code.
    ''' </summary>
    Function IsItCAZedTaxCode(ByRef pItem As String, Optional ByRef pZedCode As String = "Z") As Boolean
        Dim mThisItemNdx As Integer
        On Error GoTo HandleErr
        IsItCAZedTaxCode = False
        ' The lookup writes QBAPIV3Cl.ThisItemNdx, which is shared state, so any earlier value
        ' there is replaced by this item's index.
        QBAPIV3Cl.ThisItemNdx = QBAPIV3Cl.GetThisItemNdx(pItem, -4, "", True, Nothing, Nothing, Nothing, False, Nothing, False, False, True, "", -9, "", "", "", 0, False, False, False, "", True, "", Nothing, "")
        mThisItemNdx = QBAPIV3Cl.ThisItemNdx
        ' A negative index means the item was not found, and the result stays False.
        If mThisItemNdx > -1 Then
            If QBAPIV3Cl.ItemXTaxCodeAR(mThisItemNdx) = pZedCode Then
                IsItCAZedTaxCode = True
            End If
        End If
        Exit Function
HandleErr:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Is It CA Zed Tax Code Err=" & Ern & " " & Erd

        fnDebug(Msg, 5, False, True, True)
        If MyTesting Then
            Stop
            Resume
        End If
        ErrorHandling.DoErrorsNoReturnStd(Msg, "ERROR", "Hit YES to continue, NO to terminate, Cancel to cancel operation", _
                    MsgBoxStyle.YesNoCancel, 7, False, False, True, 1, False, Nothing)

        ' When retB is 2 after the report, the status label shows the cancel message; either way
        ' the function returns False.
        If retB = 2 Then
            frmMain.lblMsg.Text = "Operation Canceled (DSP2275)"
            Exit Function
        End If
        Exit Function
    End Function
End Module
