' Builds the header of one imported transaction from the current input row inside the main form.
' GetHdrData reads the rep, terms, PO, payment method, ship date, class, memo, account, party
' name, date, reference number and templates into shared form-level and qbCommonQBOV3 fields that
' later steps read. The name is taken from the caller through pInOutName, or from a default
' customer or vendor combo chosen by pType and pTrnsType. Runtime errors jump to one handler, and
' WhereAT records the current stage so the error message can name it.
Imports System.Data.Odbc
Imports System.Dynamic
Imports QBOAPIV3DT.QBAPIV3Cl
Imports System.Configuration
Imports System.Drawing.Color
Imports EDIUtils
Imports Newtonsoft.Json
Imports System.Reflection
Imports System.Xml.Serialization

Imports System.Management

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    Private at As Boolean

    ''' <summary>
    ''' Get Data for the Trns Header
    ''' 11-09-17 pInOutName will be passed in to use
    ''' </summary>
    ''' <param name="pInOutName"></param>
    ''' <param name="pShipMethod"></param>
    ''' <param name="pType"></param>
    ''' <param name="pTrnsType"></param>
    ''' <param name="pOutNxtName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetHdrData(Optional ByRef pInOutName As String = "",
        Optional ByRef pShipMethod As String = "", Optional ByRef pType As String = "Sales",
        Optional ByRef pTrnsType As String = "", Optional ByRef pOutNxtName As String = "",
        Optional ByRef pOutMsg As String = "", Optional ByRef pOutReason As String = "") As Boolean

        Dim s As String
        Dim A1 As Boolean
        Dim CnctNdx As Integer = 0
        Dim ReplaceWord As String


        ' Any runtime error, such as CDate failing on an unreadable ship date, jumps to ERH. The
        ' function returns True only if it reaches the assignment just before Ext2, so every early
        ' exit returns False.
        On Error GoTo ERH
        ' retB is reset so that a dialog answer left from an earlier row is not read by the Cancel
        ' checks further down.
        retB = 0
        pOutReason = ""
        ' Do we have Cols in columns A and B to Make a % Address
        If MakeAddrArray() = False Then


        End If

        ' These header fields are shared across rows and are cleared first, so a row with empty
        ' columns does not inherit the previous row's rep, terms or classes.
        qbCommonQBOV3.Rep = ""
        qbCommonQBOV3.Terms = ""
        UseClass = ""
        qbCommonQBOV3.ClassSales = ""
        qbCommonQBOV3.ClassPurchase = ""

        GetIfThereEither(qbCommonQBOV3.Rep, cboColsRepEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

        ' Only a rep value longer than five characters is treated as a full name. It is compared
        ' case-insensitively with each sales rep entity name and replaced by that rep's Initial.
        ' For example, "jane doe" matching "Jane Doe" becomes that rep's initials; with no match
        ' the value stays as read.
        If Len(qbCommonQBOV3.Rep) > 5 And qbCommonQBOV3.SalesRepCollection IsNot Nothing And thisPV >= 5 Then

            Dim Rep2 As String = UCase(qbCommonQBOV3.Rep)
            Dim Rep3 As String
            ' The loop variable is the shared qbCommonQBOV3.SalesRepRet field itself, so after the
            ' loop it still holds the matched rep, or the last rep visited.
            For Each qbCommonQBOV3.SalesRepRet In qbCommonQBOV3.SalesRepCollection

                Rep3 = UCase(qbCommonQBOV3.SalesRepRet.SalesRepEntityRef.Name)

                If Rep2 = Rep3 Then
                    qbCommonQBOV3.Rep = qbCommonQBOV3.SalesRepRet.Initial
                    Exit For
                End If
            Next
        End If
        GetIfThereEither(qbCommonQBOV3.Terms, cboColsTermsEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

        WhereAT = "ATH, SPO "
        GetIfThereEither(PORef, cboColsPOEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

        ' With ChksARs(7) checked, commas are stripped from the PO, so "12,345" becomes "12345".
        ' sRefNo gets the same treatment further down.
        If ChksARs(7).Checked Then
            PORef = Replace(PORef, ",", "")
        End If

        WhereAT = "ATH, Line Amt "

        GetIfThereEither(PaymentMethod, cboColsPaymentMethodEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

        'take blank date off bill 
        GetIfThereEither(ShipDateStr, cboColsShipDateEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
        ' A blank ship date is left blank. Otherwise it is normalised through QBFixDate and stored
        ' both as text and as a Date.
        If ShipDateStr <> "" Then
            s = QBFixDate(ShipDateStr)
            ShipDateStr = s
            ShipDate = CDate(s)

        End If
        ' CHG ***************************************************
        qbCommonQBOV3.ClassSales = cboClassSales.Text
        ' The class column overrides the class chosen in the combo. If lookup option 0 is checked,
        ' the value is then passed through the class replacement tables.
        GetIfThereEither(ReplaceWord, cboColsClassEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

        If ReplaceWord <> "" Then
            qbCommonQBOV3.ClassSales = ReplaceWord
            If FormSettings.lstOptLookupRep.GetItemChecked(0) = True Then
                qbCommonQBOV3.ClassSales = MakeReplace(qbCommonQBOV3.ClassSales, RepClassFndAR, RepClassAR, RepCLNdx, Nothing, "", False, Nothing, False, "", -4, False, "")
            End If

        End If

        ' A class found by GetClassNdx is swapped for the ClassFNAR entry at the same index. An
        ' index of -1 keeps the text unchanged.
        If qbCommonQBOV3.ClassSales <> "" Then
            L3 = QBOAPIV3DT.QBAPIV3Cl.GetClassNdx(qbCommonQBOV3.ClassSales, "", True, pOutReason)
            If L3 > -1 Then qbCommonQBOV3.ClassSales = ClassFNAR(L3)
        End If

        GetIfThereEither(qbCommonQBOV3.Memo, cboColsMsgMemoEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
        qbCommonQBOV3.Memo = ToSpecChars(qbCommonQBOV3.Memo)

        WhereAT = "ATH, name "
        ' AndAlso binds tighter than OrElse, so at this line and the ones below a checked option 3
        ' (or 7) sets A1 whatever the name is. A1 later decides whether a missing customer is
        ' reported as an error.
        A1 = lstOptSettingsPro.GetItemChecked(2) OrElse lstOptSettingsPro.GetItemChecked(3)
        If FormInternal.optTempVendorCredit.Checked = False _
                        AndAlso FormInternal.optTempBillPaymentCheck.Checked = False _
                        AndAlso FormInternal.optTempBill.Checked = False Then
            A1 = ChksARs(5).Checked
        End If

        ' Vendor Credit now fixed by taking out setting off by OptSettings(0)
        A1 = pInOutName = "" AndAlso lstOptSettingsPro.GetItemChecked(2) OrElse lstOptSettingsPro.GetItemChecked(3)

        If A1 = False AndAlso FormInternal.optTempVendorCredit.Checked Then
            A1 = pInOutName = "" AndAlso lstOptSettingsPro.GetItemChecked(6) OrElse lstOptSettingsPro.GetItemChecked(7)
        End If

        If A1 = False AndAlso FormInternal.optTempCustomers.Checked Then
            'V15.0.0.19 OK for Customer
            A1 = (lstOptSettingsPro.GetItemChecked(4) = True AndAlso pInOutName = "") 'First try to have customers with customer in col C
            If A1 = False Then A1 = lstOptSettingsPro.GetItemChecked(5)

        End If
        GetIfThereEither(Accnt, cboColsAccnt1En, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

        ' If the account column gives nothing after FixAccnt, the text of the default account
        ' combo is used instead.
        Accnt = FixAccnt(Accnt, V2, V3, "Num", "")
        ' 12-31-17
        If Accnt = "" Then
            Accnt = FixAccnt(B4DLM(cboAccnt1Default.Text, "", "", Nothing), V2, V3, "Num", "")
        End If

        If pInOutName <> "" Then
            If FormSettings.lstOptLookupRep.GetItemChecked(4) = True Then

                ' A replacement is applied only when it is non-empty and different. It is logged
                ' as INFO and written to both pInOutName and TheName, so the caller sees the new
                ' name.
                ReplaceWord = MakeReplace(pInOutName, RepNameFndAR, RepNameRepAR, RepNameNdx, Nothing, "", False, Nothing, False, "", -4, False, pOutReason)

                If ReplaceWord <> "" AndAlso ReplaceWord <> pInOutName Then
                    ErrorHandling.WriteLog("INFO" & vbTab & InCntWorkingOn & vbTab & pInOutName & vbTab & pInOutName & " replace with " & ReplaceWord, False, False, "", "", "", "", "", "", "added")
                    pInOutName = ReplaceWord
                    TheName = ReplaceWord
                End If
            End If
        Else
            WhereAT = "GHD, name blank "

            fnDebug("Get Hdr Data - cbo Custs " & cboCustomer(0).Text & "/" & cboCustomer(1).Text & " sort=" & chkCustomerSorted.CheckState, 5, False, True, True)
            ' With no name on the row, the branch is picked by pType's first letter ("S" or empty
            ' means sales, "P" means purchase) and by pTrnsType. The combo index comes from
            ' chkCustomerSorted's CheckState.
            If Strings.Left(pType, 1) = "S" Or pType = "" Then
                'V12.2.10 MOVE THIS
                If cboCustomer(CInt(chkCustomerSorted.CheckState)).Text = "" Then ' Sales, no Cust name use default
                    ' With no default customer, the name-column combo text is used, or MakeCustNm
                    ' builds a name from Flds.
                    s = cboCol(cboColsNameEn).Text
                    If s = "" Then
                        s = MakeCustNm(Flds, "", "", lstOptSettingsPremier.GetItemChecked(0), "")
                    End If
                    WhereAT = "GHD, name blank get either " & 71
                    GetIfThereEither(ReplaceWord, cboColsPayingRefNoEn, False, Nothing, Nothing, False, B2, "", 0, True, -4, "", "")

                    ' Receive-payment templates, or a ReceivePayment that has a paying reference
                    ' while option 1 is on, and the no-sales template all pass without a name.
                    ' Otherwise a blank name with A1 False raises the dialog. Cancel leaves the
                    ' function, and any other answer sets bSkipOrder for this row.
                    If FormInternal.optTempReceivePayment.Checked = True OrElse (DoingTrns = "ReceivePayment" And s = "" AndAlso lstOptSettingsPro.GetItemChecked(1) = True AndAlso ReplaceWord <> "") Then
                        'Leave as is
                    ElseIf FormInternal.optTempSalesNone.Checked = True Then
                        'Leave as is
                    ElseIf s = "" AndAlso A1 = False Then
                        Msg = "No customer for record at row=" & InCntWorkingOn & " and there is no default customer"
                        pOutReason = Msg
                        ErrorHandling.DoErrorsNoReturn(Msg, "ERROR" & vbTab & InCntWorkingOn & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", vbYesNoCancel, 7, False, False, True, False, Nothing)
                        If retB = MsgBoxResult.Cancel Then
                            lblMsg.Text = "Operation Canceled (22)"
                            GoTo Ext2
                        End If
                        bSkipOrder = True
                    End If

                Else
                    WhereAT = "ATH, No Cust 111 "

                    'V12.7.4 Do not use when making the trns

                    Msg = "No customer for record at row=" & InCntWorkingOn & " use default customer (" & cboCustomer(CInt(chkCustomerSorted.CheckState)).Text & ")" ' default customer)
                    If MsgBoxResult.Yes Or retB = MsgBoxResult.Yes Then
                        ' The default customer becomes both the in/out name and pOutNxtName. If
                        ' the combo is empty, the order is skipped.
                        pInOutName = cboCustomer(CInt(chkCustomerSorted.CheckState)).Text
                        pOutNxtName = pInOutName
                        If pInOutName = "" Then
                            Msg = "Customer name is missing"
                            bSkipOrder = True
                        End If
                    Else
                        bSkipOrder = True
                    End If
                End If
                WhereAT = "GHD, name blank end "
            ElseIf Strings.Left(pType, 1) = "P" AndAlso Strings.Left(pTrnsType, 1) = "P" Then
                'V12.2.10 MOVE THIS
                If cboVendors(ThisVendorNdxZero).Text = "" Then ' Sales, no Cust name use default
                    s = cboCol(cboColsNameEn).Text
                    If s = "" Then
                        Msg = "No Name for record at row=" & InCntWorkingOn & " and there is no default Vendor"
                        pOutReason = Msg
                        ErrorHandling.DoErrorsNoReturn(Msg, "ERROR" & vbTab & InCntWorkingOn & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", vbYesNoCancel, 7, False, False, True, False, Nothing)
                        If retB = MsgBoxResult.Cancel Then
                            lblMsg.Text = "Operation Canceled (22)"
                            GoTo Ext2
                        End If
                        bSkipOrder = True
                    End If
                Else
                    WhereAT = "ATH, No Vend 111 "
                    Msg = "No Vendor for record at row=" & InCntWorkingOn & " use default Vendor (" & cboVendors(ThisVendorNdxZero).Text & ")" ' default Vendor)
                    pOutReason = Msg
                    If MsgBoxResult.Yes Or retB = MsgBoxResult.Yes Then
                        pOutNxtName = pInOutName
                        pInOutName = cboVendors(ThisVendorNdxZero).Text
                        pOutNxtName = pInOutName
                        If pInOutName = "" Then
                            Msg = "Vendor name is missing"
                        End If
                    End If
                End If
                '======================================= END SINGLE VENDOR ==================================
            ElseIf pTrnsType = "CREDITCARDCHARGE" Then
                WhereAT = "GHD, name blank type " & pTrnsType & qbCommonQBOV3.ThisVendorNdx
                ' A negative vendor index is clamped to 0 before the vendor combo is consulted.
                If qbCommonQBOV3.ThisVendorNdx < 0 Then qbCommonQBOV3.ThisVendorNdx = 0
                If cboVendors(ThisVendorNdxZero).Text = "" Then ' Sales, no Cust name use default

                    ' With no default vendor, the payee comes from the vendor column, then the
                    ' name column. A non-empty txtPrefixNames is prepended with "~" turned into
                    ' spaces, so prefix "CC~" and name "Shop" give "CC Shop".
                    GetIfThereEither(pInOutName, cboColsVendorEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

                    'Payee may end up with ~name if the other option is chosed for bills
                    If pInOutName = "" Then GetIfThereEither(pInOutName, cboColsNameEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                    If txtPrefixNames.Text <> "" AndAlso pInOutName <> "" Then
                        pInOutName = Replace(txtPrefixNames.Text, "~", " ") & pInOutName

                    End If

                Else
                    pInOutName = cboVendors(ThisVendorNdxZero).Text
                End If
            ElseIf Strings.Left(pType, 1) = "P" Then
                'V15.0.0.17
                If cboVendors(ThisVendorNdxZero).Text = "" Then ' Sales, no Cust name use default
                    s = cboCol(cboColsNameEn).Text
                    ' A missing vendor is not an error when DoingTrns is "CHECK". With option 6
                    ' checked and option 7 unchecked, the dialog and the skip are both bypassed.
                    If s = "" AndAlso
                        DoingTrns <> "CHECK" Then
                        Msg = "No Name for record at row=" & InCntWorkingOn & " and there is no default Vendor"
                        pOutReason = Msg
                        'V16.2.1.7 modify to not ask for Check
                        If FormMain.lstOptSettingsPro.GetItemChecked(6) = False _
                            OrElse FormMain.lstOptSettingsPro.GetItemChecked(7) = True Then
                            ErrorHandling.DoErrorsNoReturn(Msg, "ERROR" & vbTab & InCntWorkingOn & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", vbYesNoCancel, 7, False, False, True, False, Nothing)
                            If retB = MsgBoxResult.Cancel Then
                                lblMsg.Text = "Operation Canceled (22)"
                                GoTo Ext2
                            End If
                            bSkipOrder = True
                        End If
                    End If
                Else
                    WhereAT = "ATH, No Vend 111 "
                    Msg = "No Vendor for record at row=" & InCntWorkingOn & " use default Vendor (" & cboVendors(ThisVendorNdxZero).Text & ")" ' default Vendor)
                    pOutReason = Msg
                    'V15.0.0.17
                    If MsgBoxResult.Yes Or retB = MsgBoxResult.Yes Then

                        pInOutName = cboVendors(ThisVendorNdxZero).Text
                        pOutNxtName = pInOutName
                        If pInOutName = "" Then
                            Msg = "Vendor name is missing"
                        End If

                        ' The default vendor name gets the same "~"-to-space prefix as the credit
                        ' card charge branch.
                        If txtPrefixNames.Text <> "" And pInOutName <> "" Then
                            pInOutName = Replace(txtPrefixNames.Text, "~", " ") & pInOutName

                        End If
                    End If
                End If

            End If
            WhereAT = "ATH, sTrnsDate "

        End If

        sTrnsDate = GetTrnsDate(Flds, TrnsDate)
        ' DoEvents lets pending form events run, so a stop request made during the lookups is seen
        ' here. bStop is cleared, retB is set to Cancel and the function returns False.
        DoEvents()
        If bStop = True Then
            bStop = False
            retB = MsgBoxResult.Cancel
            lblMsg.Text = "User Cancelled (GHD000573)"
            GoTo Ext2
        End If
        'NOW We have a date see if we need to deposit, can we do that while doing sales
        WhereAT = "ATH, sRefNo "
        sRefNo = ""
        TheRefNoRaw = sRefNo
        ' GetRefNo supplies the starting reference, and the reference column may then replace it.
        ' TheRefNoRaw keeps the value before any commas are stripped.
        sRefNo = GetRefNo(B, False, pOutReason)

        GetIfThereEither(sRefNo, cboColsRefNoEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

        TheRefNoRaw = sRefNo
        If ChksARs(7).Checked Then
            sRefNo = Replace(sRefNo, ",", "")
        End If

        ' Future need to add code to detect if this is for purchase or sales
        If DoingDynaTrns = False Then UseTemplateSales = B4DLM(cboTemplateSales.Text, "", "", Nothing)

        ' The purchase class and template are always refreshed from their combos. The sales
        ' template is refreshed only when DoingDynaTrns is False.
        qbCommonQBOV3.ClassPurchase = B4DLM(cboClassPurchase.Text, "", "", Nothing)
        qbCommonQBOV3.TemplatePurchase = B4DLM(cboTemplatePurchase.Text, "", "", Nothing)

        ' A purchase template already set is kept. Otherwise it comes from the combo, and if that
        ' is empty, from the template column. Outside dynamic transactions it then overwrites the
        ' TemplatePurchase value assigned just above.
        If UseTemplatePurchase = "" Then
            If DoingDynaTrns = False Then UseTemplatePurchase = B4DLM(cboTemplatePurchase.Text, "       ~", "", Nothing)
            'Make it so that if Vendor template is blank
            If UseTemplatePurchase = "" Then GetIfThereEither(UseTemplatePurchase, cboColsTemplateEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
        End If
        If DoingDynaTrns = False Then qbCommonQBOV3.TemplatePurchase = UseTemplatePurchase
        GetHdrData = True

Ext2:
        fnDebug("Get Hdr Data Exit " & GetHdrData, 5, False, True, True)
        Exit Function

ERH:
        ' The error number, description and WhereAT stage are captured before the handler makes
        ' any other calls, since those calls could reset Err.
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Get Hdr Data Err=" & Ern & " " & Erd & " " & WhereAT
        ' In testing mode execution breaks into the debugger, Cancel is recorded, and the function
        ' exits returning False.
        If MyTesting Then
            Stop
            retB = MsgBoxResult.Cancel
            Resume Ext2
            Resume
        End If
        Msg = "A problem in processing is preventing this record from being imported row=" & InCntWorkingOn & vbCrLf & Msg
        ' Outside testing the row's failure is reported with a Yes/No dialog. Execution then
        ' resumes at Ext2, so the function returns False for this record.
        ErrorHandling.DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", vbYesNo, 7, True, False, True, False, Nothing)
        If MyTesting Then
            Stop
            Resume
        End If
        Resume Ext2

    End Function


End Class
