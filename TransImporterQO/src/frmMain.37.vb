Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.ComponentModel
Imports QBOAPIV3DT
'after changing any link to a 3rd party dll, eg excel, be sure to :
'  - remove from the project 
'  - clean the solution 
'  - REALLY, REALLY, clean the solution, else new linkages may not properly occur
'  - add back to project
'IMPORTANT note: - when switching between projects, some (many) 
'      of which (which?) run in either QB Dsktp& QBO (using diff classes)
'      AND have either (or both) form versions and command line versions,
'      be sure to check all properties for DEBUG - some set everything to debug, some to release,
'      and make sure that the proper STARTUP form and/or other is set
'IMPORTANT NOTE:
'      May need to unload form1 (start form) in the new form load NOT in sub main,
'      to allow new form to set up properly, as do other conversions

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds the sales tax for the current order to pTransAddObj, following the tax options in
    ''' FormSettings. The result is False when a tax line cannot be added, when pTransAddObj is Nothing
    ''' at the end, or when the error handler is reached with the result still False. A non-numeric tax amount is reported
    ''' through bGoodAll instead.
    ''' </summary>
    Public Function AddTaxLines(ByRef pTransAddObj As Object, ByRef bGoodAll As Boolean, ByRef bGood As Boolean, ByRef pFlds() As String) As Boolean
        Dim myAddAllTaxLines As Boolean
        Dim retc As Boolean
        Dim DoOnceVar As Integer = 0
        'note:  tax code MUST go on any Tax member in line detail OR
        '   header taxcode member or taxcodeid element in XML
        '   tax code MUST go on any Tax member in line detail OR
        '   header taxcode member or taxcodeid element in XML

        'HOWEVER, http://ippdocs.intuit.com/IPPTaxTransaction/Intuit.Ipp.Data/TaxClassification_V3.htm 
        ' shows TaxClassification is ObjectRef, displayed as Namevalue (name value type object object)
        'so, create default tax classification named 'Tax' of Type 'Accounting'  ??????

        'IMPORTANT - FIRST CHECK that the ID for the TaxCodeID is the one from the 
        '   selected TaxCodeRef for the item we are using!!!

        On Error GoTo ErrHandler

        fnDebug("Do Trans Taxes Entered ", msgSeverity.reg, False, True, True)
        Dim sTempFlds() As String
        sTempFlds = VB6CopyArray(pFlds)

        '*************************************************************************************************************************
        'one problem I have is in the desktop version, I NEVER knew if sales tax was truly included in the 
        '  eCommerce amount, and relied on the user to tell.  Also, if they check the box to use the QB tax item,
        '  then I put at the header level the percent of the total tax to the sum of all amounts in the lines,
        '  which could put in the trailing factional pennies in the wrong place.
        '  With QBO/QBOE, when they setup the tax method, I do believe that when they say the eCommerce amount
        '   DOES include tax, they must make sure that the tax item that we use is a tax group (incl ALL taxes), or
        '   the amouint we would put in would not be correct.  But, in the global header level, what I do
        '   is check to see if the amount that was included in the detail lines is < than the 
        '   overall Total amount values, and if so, put the tax under the Tax1Total tax, and hope it
        '   captures all the taxes???   Must find out!!!
        '   This seems better than having it all squeezed into one tax code.
        '*************************************************************************************************************************
        sTempFlds = VB6CopyArray(pFlds)
        ' This snapshot is taken before this order's tax is added. It is taken again further down,
        ' once the total includes this order.
        OrigTotalTaxDBLAR(ThisTaxNdx) = TotalTaxDblAR(ThisTaxNdx)

        ' Both bypass branches below keep this True. They jump straight to the Nothing check at
        ' Bypissit.
        AddTaxLines = True 'assume all is well

        'NOTE!! we must do taxes for EVERY LINE, not just the FIRST because 
        ' when tax J1P used, tax multiplier will be different for each Juris!

        'BUT, for THIS line, ONLY do it if THIS line total amount is > 0!!!

        '*** NOTE: WISH I would have a flag to tell me that the eCommerce 
        '    includes the tax amounts or not! I would NOT have to ask the user,
        '   and we could handle both situations properly...   BUT, since I 
        '   will also want to support QBO and QBOE, I think I need to
        '   abort if they have it included and we have a tax code, OR
        '   make them put everything into one QBO tax code,
        '   BUT that should put all the @#!Hide tax into QBO/QBOE, which is NOT what they want.
        '  OR I need to have them choose some flag to tell me if the 
        '   tax is in the amounts or not, and handle it accordingly,
        '  BUT that then means (default is QB Company control setting) and should NOT
        '  be dependent upon me being the user and not them doing the reading IF I can find
        ' AND I must handle the case where it is NOT in the lines AND NOT indicated by the header.

        'NOTES:
        'get the tax amts and effective rates and se if they change much.  Mostly all off by tiny fraction, BUT with Pima it changes group/calcs per line due to tye monthly max amount...
        'for now, i will use the state level, but am basically combining all into city Max, as if no recovery/max, which results in a VERY small expense, just needs to be added to clas amounts...
        'I will then need to figure out how i got no differenece in parish when city was also Max - they HAVE to be different/varied amounts


        'Must add ALL lines to one line if using balanced reversing lines...
        If qbCommonQBOV3.PaySalesTax < 0 And Not qbCommonQBOV3.DoingQBOE Then

            ' The custom tax item and code are cleared so that nothing from the previous order is
            ' carried into this transaction.
            UseCustTaxItem = ""
            UseCustTaxCode = ""
            AddTaxLines = True
            GoTo Bypissit

        ElseIf Not DoSalesTax Then 'skip FULL TAX setup, ie dont change Sales Tax start to E and reset weirdness...
            'we just dont do the Add Sales Tax Line since Full Tax was used and is at line item level...
            AddTaxLines = True
            GoTo Bypissit
        End If

        bGoodAll = True
        TheAmt = ""

        fnDebug("Add Tax Lines  check line cnt=" & iLineCntThisOrder & " myAddAllTaxLines=" & myAddAllTaxLines, msgSeverity.reg, False, True, True)
        ' The tax amount is added to the running total TotalTaxDblAR. Reading it on every line
        ' would add the same order tax once per line, so it is read only on the first line.
        If iLineCntThisOrder = 1 Or myAddAllTaxLines Then 'have to only do the first line since we add everything, else add tax will add in additional tax if not careful
            qbCommonQBOV3.AmtStr = ""
            GetIfThereEither(TheAmt, cboColsSalesTaxAmtEn, False, Nothing, sTempFlds, False, False, "", 0, True, -4, "", "")

            ' FixVal reports through bGood whether TheAmt was numeric. A bad amount is still added
            ' here, but the check below stops before any tax line is written.
            TotalTaxDblAR(ThisTaxNdx) += FixVal(TheAmt, bGood, False)
            fnDebug("Add Tax Lines  Total Tax Dbl AR=" & TotalTaxDblAR(ThisTaxNdx) & " + " & TheAmt & " bood=" & bGood, msgSeverity.reg, False, True, True)

            If Not bGood Then
                bGoodAll = False 'do not let run amount ANY tax w bad tax amount
            End If

            TheAmt = ""
            ' This exit leaves the function result True. Callers have to look at bGoodAll to see
            ' that the tax amount was rejected.
            If Not bGoodAll Then

                Msg = "Invalid sales Tax" & " - not numeric, rec#=" & InCnt
                DoErrorsNoReturn(Msg, "ERROR" & vbTab & InCntWorkingOn & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, msgSeverity.crit, False, False, True, False, Nothing)
                Exit Function

            End If
        End If

        'dont do if using percent...
        WhereAT = "ATL - before sales tax"

        ' This snapshot includes the amount just added for this order.
        OrigTotalTaxDBLAR(ThisTaxNdx) = TotalTaxDblAR(ThisTaxNdx)
        ' The tax item from cboTaxItem is applied only when there is tax and neither "let
        ' QuickBooks calculate" option is selected. With either option selected, UseTaxCode and
        ' UseTaxItem keep their previous values.
        If TotalTaxDblAR(ThisTaxNdx) > 0 Then
            If Not FormSettings.optTaxLetQBCalculateCheckWarning.Checked _
                And Not FormSettings.optTaxLetQBCalculateCheckNoWarning.Checked Then

                'test this on a live trans to make sure the above items taxline details and header is ok before testing tax
                'NOT work, error 2050,Success + 1,1,Reason is Required. The reason for this status change will be emailed to the customer.
                'IGNORED, error 2050,Success + 1,1,Reason is Required. The reason for this status change will be emailed to the customer.
                'also failed with errorlog 18,Success + 1,1,Reason is Required. The reason for this status change will be emailed to the customer.
                'note most do well when resubmitted after a Reseen.  But, NOT on missing tax! Using a template does fine with a successful status.

                Dim CBname As String = FormSettings.cboTaxItem.Text
                Dim CBValu As String = ""
                UseCustTaxItem = FormSettings.cboTaxItem.Text
                ' CBValu is passed ByRef and comes back holding the tax code that belongs to the
                ' chosen item, if one was found.
                retc = TaxesM.DoTransSalesTaxBy(pTransAddObj, CBname, CBValu, True, False, "", "")

                UseCustTaxCode = CBValu
                ' When an item is named but no code comes back, the company's default taxable code
                ' is used. This keeps the item from being sent without a code.
                If UseCustTaxCode = "" And Not CBname = "" Then 'assume using Value of TaxItemRef[0].ID
                    UseCustTaxCode = qbCommonQBOV3.DefaultTaxableSalesTaxCode
                End If

                'NOTE: if IS 0, use TxnTaxCodeRef.Code , IE there will STILL be a TxnTaxCodeRef - uise and set it the way it was....
                '####*** For Now UseTaxItem and (UseTaxCode -  which is defaulted from above) SHOULD be the same
                UseTaxCode = UseCustTaxCode
                UseTaxItem = CBname
                UseTaxItemNOTUSED = UseCustTaxItem 'assume can only use the cboTaxItem alone, not .Text

                If Not retc Then
                    DoOnceVar = DoOnceVar
                End If

                'ok there are two ways...
                '  - each line gets same TaxCodeRef and no header
                '  - each line has none and header has it.  Same only way in idds I think.

            End If

        End If 'check for taxamtdbl>0

        ' When the company is set to use tax items, no separate tax line is added and
        ' SetTaxStuffForTrans is not called.
        If Not FormSettings.chkQBOEUseTaxItems(ThisCompanyNdx).Checked Then

            ' With bDoQBOETax set, the line is added even when the total tax is zero. Otherwise it
            ' is added only for a positive total. The rate text has its percent sign removed, so
            ' "8.25%" is passed as "8.25".
            If bDoQBOETax Then

                'Body    Line detail: use user specified tax item with this code
                'set tax code to a specific name
                'can be fooled into thinking is extra dependancy when using a tax group with items?
                'probably only tests during the add and has nothing to do with the liability account

                retc = LineAddSalesTax(UseCustNm, "", "", "", Replace(FormSettings.txtSalesTaxRate.Text, "%", ""), Format(TotalTaxDblAR(ThisTaxNdx), FormatAmt), "" _
                            , False, ShipMethod, Template, Rep, UseClass, "", aTransImporterM.mMarkPending _
                            , False, "", "", "", "", "", "", "")

                If Not retc Then
                    AddTaxLines = False
                    GoTo Bypissit
                End If

            ElseIf TotalTaxDblAR(ThisTaxNdx) > 0 Then

                retc = LineAddSalesTax(UseCustNm, "", "", "", Replace(FormSettings.txtSalesTaxRate.Text, "%", ""), VB6.Format(TotalTaxDblAR(ThisTaxNdx), FormatAmt) _
                    , "", False, ShipMethod, Template, Rep, UseClass, "", aTransImporterM.mMarkPending _
                    , False, "", "", "", "", "", "", "")

                If Not retc Then
                    AddTaxLines = False
                    GoTo Bypissit
                End If

            End If

            DoOnceVar = DoOnceVar
            Call TaxesM.SetTaxStuffForTrans("B", "")
            AddTaxLines = True
        End If

' Every path ends here, including the bypass branches and failed tax line adds.
Bypissit:
        If AddTaxLines Then
            If pTransAddObj Is Nothing Then

                fnDebug("Do Trans Taxes - - - - - - - -   pTransAddObj is nothing ", msgSeverity.reg, False, True, True)
                AddTaxLines = False

            End If
        Else
            DoOnceVar = DoOnceVar
        End If

        Exit Function

ErrHandler:

        Ern = Err.Number
        Erd = Err.Description
        Msg = "Do Taxes Err=" & Ern & " " & Erd & " " & WhereAT
        If MyTesting Then
            If Ern = 438 Or Ern = -2147220725 Then Resume Next 'property or method not supported - ex=  using updatetransaction and its a ReceivePayment txn which does not support it 
            Stop
            If Ern = 438 Or Ern = -2147220725 Then Resume Next 'property or method not supported - ex=  using updatetransaction and its a ReceivePayment txn which does not support it 
            ' Resume runs the failing statement again. It is reached only when MyTesting is set,
            ' after Stop.
            Resume
        Else
            ' Outside testing, these two codes continue with the next statement. Any other error
            ' is reported below and ends the function with whatever result was set before the
            ' error.
            If Ern = 438 Or Ern = -2147220725 Then Resume Next 'property or method not supported - ex=  using updatetransaction and its a ReceivePayment txn which does not support it 

        End If

        'do we goof any setups here???
        DoErrorsNoReturnCancel(Msg, "INFO" & vbTab & InCntWorkingOn & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate, " & "Cancel to cancel operation" _
                    , MsgBoxStyle.YesNo, msgSeverity.crit)

    End Function 'AddTaxLines


    ''' <summary>
    ''' Stores the returned object in the field for its transaction type, then reads its document
    ''' number, total and tax amounts into shared fields. Returns False for Nothing, an unsupported
    ''' type, or an exception, and the reason is given in pOutReason.
    ''' </summary>
    Public Function GetQBRets(ByRef pRet As Object, Optional ByRef pOutReason As String = "") As Boolean
        Dim ErrNumb As Integer
        Dim bRet As Boolean

        Dim sOrigTotalDisc As String = ""
        Dim sTxDisc As String = ""

        Try 'once cage

            ' These are cleared first so that a non-invoice return does not keep the previous
            ' invoice's AR account.
            ThisARAccntListID = ""
            ThisARAccnt = ""
            'for now only invoices, but change later...
            If pRet Is Nothing Then
                pOutReason = "Ret Object is nothing "
                GoTo ExitNow

            End If

            Dim sRetType As String = QBAPIV3Cl.GetQBTypeStr(pRet)
            Select Case sRetType

                Case "Invoice"

                    InvoiceRet = pRet
                    ' ARAccountRef can be Nothing. In that case the AR account fields stay empty.
                    If pRet.ARAccountRef Is Nothing Then
                    Else
                        ThisARAccnt = pRet.ARAccountRef.Name
                        ThisARAccntListID = pRet.ARAccountRef.Value
                    End If

                ' SalesReceipt, SalesOrder, Estimate and CreditMemo leave the Select and carry on
                ' at showRet, the same as Charge.
                Case "SalesReceipt"
                    SalesReceiptRet = pRet
                Case "SalesOrder"
                    SalesOrderRet = pRet
                Case "Estimate"
                    EstimateRet = pRet
                Case "CreditMemo"
                    CreditMemoRet = pRet

                ' Payments take only the document number and exit without reading totals. The
                ' subtotal, tax and amount fields still hold the previous transaction's values.
                Case "ReceivePayment", "Payment"
                    ReceivePaymentRet = pRet
                    QBAPIV3Cl.QBGetVal(ReceivePaymentRet.DocNumber, tDocNum, False, False, False)

                    bRet = True
                    GoTo ExitNow

                Case "CHARGE", "Charge"
                    bRet = True
                    GoTo showRet

                ' ClassRet is accepted with no values read.
                Case "ClassRet" 'ClassRet or how it already is
                    bRet = True
                    GoTo ExitNow
                Case Else

                    'NOT GGetting COA as None exists

                    Msg = "Get QuickBooks Rets - not supported " & sRetType
                    DoErrorsNoReturn(Msg, "CRITICAL" & vbTab & Msg _
                    , "Hit YES to continue, NO to terminate" _
                    , MsgBoxStyle.YesNo, msgSeverity.crit, False, False, True, False, Nothing)
                    ' An unsupported type returns False, because bRet is still unset.
                    GoTo ExitNow
            End Select

showRet:
            ' These are reset so that a member missing from the returned type leaves empty or zero
            ' values, not the previous transaction's.
            tDocNum = ""
            SubTotRetFromQBStr = ""
            SubTotRetFromQBDbl = 0

            'UTIL STUFF THAT CAN/SHOULD BE DONE ANYTIME

            'used for Class and Charge and Estimate and receivepavment?
            '#####issolated Doc numbers? or others always default or set in multiple places to out own DocNumber
            '#####PROBABLY not- and maybe it is the invoice# in other like salesrecieipt 
            Try

                ' pRet is late bound, so a type without DocNumber throws here. The exception is
                ' ignored and tDocNum stays empty.
                QBAPIV3Cl.QBGetVal(pRet.DocNumber, tDocNum, False, False, False)
            Catch ex As Exception
                ErrNumb = ErrNumb
            End Try

            Try 'since using LateGet two vsrs may not hav it.

                QBAPIV3Cl.QBGetVal(pRet.TotalAmt, SubTotRetFromQBDbl, False, False, False)
            Catch ex As Exception

            End Try

            SubTotRetFromQBStr = Format(SubTotRetFromQBDbl, "0.00")

            'These next 9 values are always filled in on any Order/Invoice.  TxnTax and TaxCode were 
            '  only provided by TxnTaxCode (header) and taxcode (line 0n eBay import,
            '  and we quit doing the TxnTaxCode header ourselves when we put in the tax on the lines instead,
            '  so this should always default to no TxnTax...
            '   taxcodes are ONLY set as % not dollars 'use sumtax vars...
            '  They ARE populated at the HEADER level we THINK strictly from discounts in Ebay, or by calccus internally!!!
            TaxTotRetFromQBDbl = 0
            Tax1RetFromQBDbl = 0
            Tax2RetFromQBDbl = 0

            'ok since these get rolled into the disc calcs, use the price adjusted vars if exist (??)
            '$$$$TxnTax & the lines tax can be (correct alertnatively) either at the header or in the line detail 
            sTxDisc = ""
            sOrigTotalDisc = ""

            TaxTotRetFromQBDbl = TaxTotRetFromQBDbl + FixVal(sOrigTotalDisc, False, True) + FixVal(sTxDisc, False, True)
            SubTotRetFromQBDbl = SubTotRetFromQBDbl - TaxTotRetFromQBDbl
            sQBRetTxnTaxTotal = Format(TaxTotRetFromQBDbl, "0.00")

            Try 'since using LateGet two vsrs may not hav it.

                ' Late-bound member lookup in VB ignores case, so this finds a Tax1Total member if
                ' the type has one. If it does not, the value stays 0.
                QBAPIV3Cl.QBGetVal(pRet.tax1total, Tax1RetFromQBDbl, False, False, False)

            Catch ex As Exception
                ErrNumb = ErrNumb
            End Try

            Try 'since using LateGet two vsrs may not hav it.

                QBAPIV3Cl.QBGetVal(pRet.tax2total, Tax2RetFromQBDbl, False, False, False)

            Catch ex As Exception
                ErrNumb = ErrNumb
            End Try

            ' The subtotal is the returned total less the header tax and both tax totals, and the
            ' amount adds them back. For example, 110.00 - 0 - 8.00 - 2.00 gives "100.00".
            SubTotRetFromQBDbl = SubTotRetFromQBDbl - Tax1RetFromQBDbl - Tax2RetFromQBDbl
            SubTotRetFromQBStr = Format(SubTotRetFromQBDbl, "0.00")
            'tax1total, tax2total (not used), tax3total

            Tax1RetFromQBStr = Format(Tax1RetFromQBDbl, "0.00")
            Tax2RetFromQBStr = Format(Tax2RetFromQBDbl, "0.00")
            AmtRetFromQBDbl = SubTotRetFromQBDbl + TaxTotRetFromQBDbl + Tax1RetFromQBDbl + Tax2RetFromQBDbl
            AmtRetFromQBStr = Format(AmtRetFromQBDbl, "0.00")


            bRet = True
        Catch ex As Exception

            ' Inside a Catch block, VB sets Err from the caught exception, so Err.Number matches
            ' ex.
            pOutReason = "Get QuickBooks Rets Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
            If MyTesting Then
                If ex.StackTrace IsNot Nothing Then pOutReason &= " " & ex.StackTrace.ToString
            End If
            If MyTesting Then
                Stop
            End If
            fnDebug(pOutReason, msgSeverity.reg, False, True, True)

        End Try 'once cage

' Reached either by GoTo from inside the Try or after it. bRet is False unless a branch set it.
ExitNow:
        fnDebug("Get QuickBooks Rets Exit " & bRet & " " & pOutReason, msgSeverity.reg, False, True, True)
        GetQBRets = bRet
    End Function

End Class
