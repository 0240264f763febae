' Resolves the list references of the current import record against QuickBooks Online through
' QBAPIV3Cl and aQBCom: classes, department, several accounts, the item, the tax code and the
' customer, vendor or employee name. Missing entries are added when the option settings allow it;
' otherwise the reason goes into pOutReason and a dialog is shown. Lookup inputs come from
' module-level state such as DoingTrns, ClassName, TheAccnt, TheName and CustomerNm. Results are
' left in the QBAPIV3Cl.This*Ndx fields, TheNameTypeStr and TheNameListId. The steps run in a
' fixed order, and retB = 2 after any of them ends the run early.
Option Strict Off
Option Explicit On

Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.Exception
Imports Intuit.Ipp.QueryFilter
Imports Intuit.Ipp.Security
Imports QBOAPIV3DT

Partial Module qbCommonQBOV3


    ''' <summary>
    ''' Returns True only when pOutReason is empty at the end, or when the user chooses to skip
    ''' after a vendor add fails. pWhereFrom selects the source: blank or "L" for list lookups, "T",
    ''' "S" and "P" for transaction paths. pOutReason collects the reasons from every failed or
    ''' noisy lookup.
    ''' </summary>
    Function DoListLookups(pFlds() As String, pWhereFrom As String, Optional ByRef pOutReason As String = "") As Boolean
        Dim tNdx As Int32
        Dim tLookupNm As String = ""
        Dim tEntityNm As String = ""
        Dim tReason As String = ""
        Dim ZZ As String = ""
        Dim X As String = UCase(pWhereFrom)
        ' Y keeps the uppercased source code for the list-versus-transaction choice at the name
        ' step. X is soon replaced by the normalized transaction type.
        Dim Y As String = UCase(pWhereFrom)
        Dim zAcctTyp As Intuit.Ipp.Data.AccountTypeEnum
        Dim zAcct As String = ""
        Dim Z As String = ""
        Dim TheAcntNdxARtoUse As Int32
        Dim ZdoCreateME As Int32 = -876
        Dim zNdx As Int32
        Dim zAcctId As String
        Dim IsACheck As Boolean
        Dim ignoreEm As Boolean
        Dim NsRet As Intuit.Ipp.Data.Department
        Dim tEntity As Object

        pOutReason = ""
        ' Clears retB so that a Cancel answer left over from an earlier record cannot trigger an
        ' early exit here. The function compares retB against 2 (MsgBoxResult.Cancel) and 7
        ' (MsgBoxResult.No).
        retB = 0

        Try

            ' -876 serves as the "unresolved" marker for every cached index. Later tests only ask
            ' whether an index is negative or above -1, so any earlier record's indexes are
            ' discarded here.
            QBAPIV3Cl.ThisAccntNdx = -876
            QBAPIV3Cl.ThisTaxCodeNdx = -876
            QBAPIV3Cl.ThisItemNdx = -876
            QBAPIV3Cl.ThisClassNdx = -876
            QBAPIV3Cl.ThisCustomerNdx = -876
            QBAPIV3Cl.ThisVendorNdx = -876
            QBAPIV3Cl.ThisEmployeeNdx = -876

            ' zNdx keeps the TheAccnt (bank) index so the journal branch can fall back on it when
            ' no account index is set.
            zNdx = -876

            ' These two are filled only by the journal path's EntityQuerySub call. Clearing them
            ' stops a previous record's name type from carrying over.
            TheNameListId = ""
            TheNameTypeStr = ""

            ' Normalizes the transaction type for prefix tests; for example "Sales Receipt"
            ' becomes "SALESRECEIPT". Because spaces are removed, all later StartsWith checks on X
            ' compare against run-together words.
            X = UCase(Replace(DoingTrns, " ", ""))

            If pWhereFrom = "" OrElse pWhereFrom.StartsWith("L") Then
                ' from List lookups 
                X = UCase(Replace(DoingTrns, " ", ""))
            ElseIf pWhereFrom.StartsWith("T") Then
                ' For transaction sources the type column is read into X, then X is immediately
                ' rebuilt from DoingTrns. The prefix tests therefore always see the normalized
                ' DoingTrns value.
                Call GetIfThereEither(X, cboColsTrnsTypeEn, True, Nothing, Flds, False, False, "", 0, True, -4, "", "")
                X = UCase(Replace(DoingTrns, " ", ""))
            ElseIf pWhereFrom.StartsWith("S") Then
                ' from SPL
                Call GetIfThereEither(X, cboColsTrnsTypeEn, True, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                X = UCase(Replace(DoingTrns, " ", ""))
            End If

            ' The header-level class is preferred. Only when it is blank is the split-line class
            ' column consulted.
            tLookupNm = ClassName

            If tLookupNm = "" Then
                ' no trans level class. see if spl level
                Call GetIfThereEither(tLookupNm, cboColsClassEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            End If

            If Not tLookupNm = "" Then
                QBAPIV3Cl.ThisClassNdx = QBAPIV3Cl.GetClassNdx(tLookupNm, "", True, tReason)

                ' A negative index means the class is not in the cached QuickBooks class list.
                If QBAPIV3Cl.ThisClassNdx < 0 Then
                    pOutReason = Trim(pOutReason & tReason)
                    ' Option 31 unchecked means missing classes are created automatically. When it
                    ' is checked, the missing class is reported instead.
                    If Not FormMain.lstOptSettings.GetItemChecked(31) Then
                        ' Retries the add for as long as the user answers Yes after fixing things
                        ' in QuickBooks. A successful add leaves the loop, and Cancel jumps to the
                        ' exit. A No answer ends the loop with pOutReason still holding text, so
                        ' the function returns False unless a later step clears it.
                        Do
                            If QBAPIV3Cl.QBAPIClassAddSub(tLookupNm, "", "", "", "", Nothing, "", tReason) Then Exit Do
                            pOutReason = pOutReason & "Failed To add Class " & tLookupNm & " " & Trim(pOutReason & tReason)
                            Call DoErrorsNoReturnStdFix(pOutReason, "ERROR", "Hit YES to continue after you Fix in QuickBooks, NO to Skip, Cancel to STOP Import", MsgBoxStyle.YesNoCancel, -9, False, False, True, 1, False, Nothing)
                            If retB = MsgBoxResult.Cancel Then
                                GoTo DoneListLookups
                            End If
                        Loop While retB = MsgBoxResult.Yes
                    Else
                        pOutReason = "Class Not found In QuickBooks " &
                        "Class=" & tLookupNm & " " &
                        "Name=" & TheName & " " &
                        "Row=" & CStr(InCntWorkingOn)
                        Call DoErrorsNoReturnStdCancel(pOutReason, "ERROR",
                                                            "Hit YES to continue, NO to terminate, Cancel to cancel operation",
                                                            MsgBoxStyle.YesNoCancel, 7, False, False, True, 1, False, Nothing)
                        ' 2 is the value of MsgBoxResult.Cancel, which here means stop the whole
                        ' lookup.
                        If retB = 2 Then
                            GoTo DoneListLookups
                        End If
                    End If
                End If
            End If

            ' The purchase-line class is resolved after the header class and overwrites
            ' ThisClassNdx. Unlike the header class, it gets a single add attempt with no retry
            ' loop.
            tLookupNm = ClassPurchaseLine
            If Not tLookupNm = "" Then
                QBAPIV3Cl.ThisClassNdx = QBAPIV3Cl.GetClassNdx(tLookupNm, "", True, tReason)

                If QBAPIV3Cl.ThisClassNdx < 0 Then
                    pOutReason = Trim(pOutReason & tReason)
                    If Not FormMain.lstOptSettings.GetItemChecked(31) Then
                        If Not QBAPIV3Cl.QBAPIClassAddSub(tLookupNm, "", "", "", "", Nothing, "", tReason) Then
                            pOutReason = pOutReason & "Failed To add Class " & tLookupNm & Trim(pOutReason & tReason)
                            Call DoErrorsNoReturnStdFix(pOutReason, "ERROR", "Hit YES to continue after you Fix in QuickBooks, NO to Skip, Cancel to STOP Import", MsgBoxStyle.YesNoCancel, -9, False, False, True, 1, False, Nothing)
                            If retB = 2 Then
                                GoTo DoneListLookups
                            End If
                        End If

                    Else
                        pOutReason = "Class Not found In QuickBooks " &
                        "Class=" & tLookupNm & " " &
                        "Name=" & TheName & " " &
                        "Row=" & CStr(InCntWorkingOn)
                        Call DoErrorsNoReturnStdCancel(pOutReason, "ERROR",
                                            "Hit YES to continue, NO to terminate, Cancel to cancel operation",
                                            MsgBoxStyle.YesNoCancel, 7, False, False, True, 1, False, Nothing)
                        If retB = 2 Then
                            GoTo DoneListLookups
                        End If
                    End If

                End If
            End If

            Call GetIfThereEither(tLookupNm, cboColsDepartmentEn, True, Nothing, Flds, False, False, "", 0, True, -4, "", "")

            ' The header department is used directly. The split-level department is not needed
            ' because the department sits on the transaction header.
            tLookupNm = TheDepartment ' no need to put in tDepartmentPL here as it is on the Trns (Header)
            If Not tLookupNm = "" Then
                ' With option 40 checked, the department add is attempted after the lookup
                ' whatever the lookup found. A successful add is logged as "Added". With option 40
                ' unchecked, only the lookup's reason text is kept.
                QBAPIV3Cl.ThisDepartmentNdx = QBAPIV3Cl.GetDepartmentNdx(tLookupNm, "", False, True, tReason)
                If FormMain.lstOptSettings.GetItemChecked(40) Then
                    If QBAPIV3Cl.QBAPIDepartmentAddSub(tLookupNm, "", tReason, "", NsRet, pOutReason) = False Then
                        pOutReason = "Unable To add department/Location " & tLookupNm &
                                        " Name=" & TheName & " " &
                                        "Record#" & CStr(InCntWorkingOn)
                        Call DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & CStr(InCntWorkingOn) & vbTab &
                                        tLookupNm & vbTab &
                                        pOutReason,
                                        "Hit YES to continue, NO to terminate, Cancel to cancel operation",
                                        MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                        ' Only the Cancel value stops the function. Any other answer continues
                        ' with the rest of the lookups, with pOutReason already set so the final
                        ' result is False.
                        If retB = 2 Then
                            ' No wants to Exit
                            GoTo DoneListLookups
                        End If
                    Else
                        Call CreditMemoFromIIFI.DoWriteLog(tLookupNm, "", "", "", "Department", tReason, Nothing, "Added")
                    End If
                Else
                    pOutReason = Trim(pOutReason & tReason)
                End If

            End If


            tLookupNm = TheAccnt ' this is Bank
            If Not tLookupNm = "" Then
                ' The same long argument list is used for every account lookup below. Only the
                ' account name differs, and tNdx below zero means the account was not found.
                tNdx = QBAPIV3Cl.GetAccountNdx(tLookupNm, False, "", True, "", -3, False, 0, True, "", "", Nothing, "true", False, False, False, False, False, tReason)
                zNdx = tNdx
                If tNdx < 0 Then
                    pOutReason = Trim(pOutReason & tReason)
                    ' Accounts are added when option 35 is unchecked. They are also added when the
                    ' product version is 7 or higher, Premier option 6 is checked and the source
                    ' is exactly "P". For example, with option 35 checked, thisPV = 8, Premier
                    ' option 6 checked and pWhereFrom = "P", the account is still created.
                    If (Not FormMain.lstOptSettings.GetItemChecked(35)) OrElse ((thisPV >= 7) AndAlso FormMain.lstOptSettingsPremier.GetItemChecked(6) AndAlso pWhereFrom = "P") Then
                        ' The account type for the new bank-field account comes from the
                        ' transaction prefix. Bills and checks give OtherCurrentLiability, while
                        ' invoices, sales receipts and credit memos give CreditCard. Any other
                        ' type leaves zAcctTyp at its declared default.
                        If X.StartsWith(Bill) OrElse X.StartsWith(Check) Then
                            zAcctTyp = AccountTypeEnum.OtherCurrentLiability
                        ElseIf X.StartsWith(Invoice) OrElse X.StartsWith("SALESRECEIPT") OrElse X.StartsWith("CREDITMEMO") Then
                            zAcctTyp = AccountTypeEnum.CreditCard
                        End If
                        If Not aQBCom.AccountAddSub(tLookupNm, zAcctTyp, "", "", "", "", "", "", "", "", Nothing, "", "", True, tReason) Then
                            ' retB is 0 from entry unless a call since then changed it, so this
                            ' exit happens only if retB is 2 at this point.
                            If retB = 2 Then
                                GoTo DoneListLookups
                            End If
                        End If
                        ' Takes one below QBAPIV3Cl.AccountNdx as the new account's index; for
                        ' example, with AccountNdx at 12 after the add, tNdx is 11.
                        tNdx = QBAPIV3Cl.AccountNdx - 1

                    Else
                        pOutReason = "Account Not found In QuickBooks " &
                        "Account=" & tLookupNm & " " &
                        "Name=" & TheName & " " &
                        "Row=" & CStr(InCntWorkingOn)
                        Call DoErrorsNoReturnStdCancel(pOutReason, "ERROR",
                                                "Hit YES to continue, NO to terminate, Cancel to cancel operation",
                                                MsgBoxStyle.YesNoCancel, 7, False, False, True, 1, False, Nothing)
                        If retB = 2 Then
                            GoTo DoneListLookups
                        End If
                    End If
                Else
                    ' When the account exists, its QuickBooks Id is read from the cached Id array
                    ' at the same index.
                    zAcctId = QBAPIV3Cl.AccountIDAR(zNdx)
                End If
            End If


            tLookupNm = TheAccnt2  ' this can be Bank or Accounts Receivable
            If Not tLookupNm = "" Then
                ' TheAccnt2 is looked up the same way as the bank account. It does not update
                ' zNdx, so the journal fallback keeps the TheAccnt index.
                tNdx = QBAPIV3Cl.GetAccountNdx(tLookupNm, False, "", True, "", -3, False, 0, True, "", "", Nothing, "true", False, False, False, False, False, tReason)

                If tNdx < 0 Then
                    pOutReason = Trim(pOutReason & tReason)

                    If (Not FormMain.lstOptSettings.GetItemChecked(35)) OrElse ((thisPV >= 7) AndAlso FormMain.lstOptSettingsPremier.GetItemChecked(6) AndAlso pWhereFrom = "P") Then
                        If X.StartsWith("B") Then
                            zAcctTyp = AccountTypeEnum.OtherCurrentLiability
                        ElseIf X.StartsWith("I") OrElse X.StartsWith("SALESR") OrElse X.StartsWith("CREDITM") Then
                            zAcctTyp = AccountTypeEnum.CreditCard
                        End If
                        ' Account2 
                        If Not aQBCom.AccountAddSub(tLookupNm, AccountTypeEnum.AccountsReceivable, "", "", "", "", "", "", "", "", Nothing, "", "", True, tReason) Then
                            pOutReason = Trim(pOutReason & tReason)
                            If retB = 2 Then
                                GoTo DoneListLookups
                            End If
                        End If
                    Else
                        pOutReason = "Account2 Not found In QuickBooks " &
                        "Account=" & tLookupNm & " " &
                        "Name=" & TheName & " " &
                        "Row=" & CStr(InCntWorkingOn)
                        Call DoErrorsNoReturnStdCancel(pOutReason, "ERROR",
                                                "Hit YES to continue, NO to terminate, Cancel to cancel operation",
                                                MsgBoxStyle.YesNoCancel, 7, False, False, True, 1, False, Nothing)
                        If retB = 2 Then
                            GoTo DoneListLookups
                        End If
                    End If
                End If
            End If

            tLookupNm = TheAccnt3
            If Not tLookupNm = "" Then
                tNdx = QBAPIV3Cl.GetAccountNdx(tLookupNm, False, "", True, "", -3, False, 0, True, "", "", Nothing, "true", False, False, False, False, False, tReason)
                If tNdx < 0 Then
                    pOutReason = Trim(pOutReason & tReason)

                    If (Not FormMain.lstOptSettings.GetItemChecked(35)) OrElse ((thisPV >= 7) AndAlso FormMain.lstOptSettingsPremier.GetItemChecked(6) AndAlso pWhereFrom = "P") Then
                        ' Resets zAcctTyp so that a type chosen for an earlier account does not
                        ' carry into this one when no prefix below matches.
                        zAcctTyp = Nothing

                        ' Bills and credit card charges map to Equity, invoices, sales orders and
                        ' credit memos to OtherCurrentAsset, and types starting with "E" to
                        ' NonPosting.
                        If X.StartsWith("B") OrElse Replace(X, " ", "").StartsWith("CREDITCARD") Then
                            zAcctTyp = AccountTypeEnum.Equity
                        ElseIf X.StartsWith("I") OrElse Replace(X, " ", "").ToUpper.StartsWith("SALESO") OrElse X.StartsWith("CREDITMEMO") Then
                            zAcctTyp = AccountTypeEnum.OtherCurrentAsset
                        ElseIf X.StartsWith("E") Then
                            zAcctTyp = AccountTypeEnum.NonPosting

                        End If


                        If Not aQBCom.AccountAddSub(tLookupNm, zAcctTyp, "", "", "", "", "", "", "", "", Nothing, "", "", True, tReason) Then
                            pOutReason = Trim(pOutReason & tReason)
                            If retB = 2 Then
                                GoTo DoneListLookups
                            End If
                        End If
                    Else
                        pOutReason = "Account3 Not found In QuickBooks " &
                        "Account=" & tLookupNm & " " &
                        "Name=" & TheName & " " &
                        "Row=" & CStr(InCntWorkingOn)
                        Call DoErrorsNoReturnStdCancel(pOutReason, "ERROR",
                                                "Hit YES to continue, NO to terminate, Cancel to cancel operation",
                                                MsgBoxStyle.YesNoCancel, 7, False, False, True, 1, False, Nothing)
                        If retB = 2 Then
                            GoTo DoneListLookups
                        End If
                    End If
                End If
            End If


            tLookupNm = TheAccntTrans
            If Not tLookupNm = "" Then
                tNdx = QBAPIV3Cl.GetAccountNdx(tLookupNm, False, "", True, "", -3, False, 0, True, "", "", Nothing, "true", False, False, False, False, False, tReason)
                If tNdx < 0 Then

                    pOutReason = Trim(pOutReason & tReason)
                    ' This account uses a narrower rule than the others: only option 35 decides
                    ' whether it may be added, and the Premier setting only chooses the type.
                    If Not FormMain.lstOptSettings.GetItemChecked(35) Then

                        ' For the "P" source the type follows the same prefix table as TheAccnt3.
                        ' For the "S" source it comes from comparing DoingTrns itself (not X) with
                        ' the Invoice, SalesReceipt and Estimate constants. Other sources leave
                        ' zAcctTyp as set by earlier steps.
                        If FormMain.lstOptSettingsPremier.GetItemChecked(6) AndAlso pWhereFrom = "P" Then
                            zAcctTyp = Nothing
                            If X.StartsWith("B") OrElse Replace(X, " ", "").StartsWith("CREDITCARD") Then
                                zAcctTyp = AccountTypeEnum.Equity
                            ElseIf X.StartsWith("I") OrElse Replace(X, " ", "").ToUpper.StartsWith("SALESO") OrElse X.StartsWith("CREDITMEMO") Then
                                zAcctTyp = AccountTypeEnum.OtherCurrentAsset
                            ElseIf X.StartsWith("E") Then
                                zAcctTyp = AccountTypeEnum.NonPosting
                            End If

                        ElseIf pWhereFrom = "S" Then
                            If DoingTrns = Invoice Then
                                zAcctTyp = AccountTypeEnum.OtherCurrentAsset
                            ElseIf DoingTrns = SalesReceipt Then
                                zAcctTyp = AccountTypeEnum.Bank
                            ElseIf DoingTrns = Estimate Then
                                zAcctTyp = AccountTypeEnum.NonPosting
                            End If
                        End If

                        If Not aQBCom.AccountAddSub(tLookupNm, zAcctTyp, "", "", "", "", "", "", "", "", Nothing, "", "", True, tReason) Then
                            pOutReason = Trim(pOutReason & tReason)
                            If retB = 2 Then
                                GoTo DoneListLookups
                            End If
                        End If
                    Else
                        pOutReason = "Trans Account Not found In QuickBooks " &
                        "Account=" & tLookupNm & " " &
                        "Name=" & TheName & " " &
                        "Row=" & CStr(InCntWorkingOn)
                        Call DoErrorsNoReturnStdCancel(pOutReason, "ERROR",
                                                "Hit YES to continue, NO to terminate, Cancel to cancel operation",
                                                MsgBoxStyle.YesNoCancel, 7, False, False, True, 1, False, Nothing)
                        If retB = 2 Then
                            GoTo DoneListLookups
                        End If
                    End If


                End If
            End If

            tLookupNm = TheAccntDepositTo
            If Not tLookupNm = "" Then
                tNdx = QBAPIV3Cl.GetAccountNdx(tLookupNm, False, "", True, "", -3, False, 0, True, "", "", Nothing, "true", False, False, False, False, False, tReason)
                If tNdx < 0 Then
                    pOutReason = Trim(pOutReason & tReason)
                    If (Not FormMain.lstOptSettings.GetItemChecked(35)) OrElse ((thisPV >= 7) AndAlso FormMain.lstOptSettingsPremier.GetItemChecked(6) AndAlso pWhereFrom = "P") Then

                        ' A missing deposit-to account is always created as a Bank account when
                        ' adding is allowed.
                        If Not aQBCom.AccountAddSub(tLookupNm, AccountTypeEnum.Bank, "", "", "", "", "", "", "", "", Nothing, "", "", True, tReason) Then
                            pOutReason = Trim(pOutReason & tReason)
                            If retB = 2 Then
                                GoTo DoneListLookups
                            End If
                        End If
                    Else
                        pOutReason = "Account Deposit To Not found In QuickBooks " &
                        "Account=" & tLookupNm & " " &
                        "Name=" & TheName & " " &
                        "Row=" & CStr(InCntWorkingOn)
                        Call DoErrorsNoReturnStdCancel(pOutReason, "ERROR",
                                                "Hit YES to continue, NO to terminate, Cancel to cancel operation",
                                                MsgBoxStyle.YesNoCancel, 7, False, False, True, 1, False, Nothing)
                        If retB = 2 Then
                            GoTo DoneListLookups
                        End If
                    End If
                End If
            End If

            ' The item name is read from the column with index 1. Lookup failures only matter when
            ' the item index is negative and item adding is on.
            Call GetIfThereEither(Item, 1, False, Nothing, Nothing, False, B3, "", 0, True, -4, "", "")
            If Not Item = "" Then
                QBAPIV3Cl.ThisItemNdx = QBAPIV3Cl.GetThisItemNdx(Item, -4, "", True, Nothing, Nothing, Nothing, False, Nothing, False, False, True, "", -9, "", "", "", 0, False, False, False, "", True, "", Nothing, pOutReason)

                If QBAPIV3Cl.ThisItemNdx < 0 Then
                    ' With chkAddItem unchecked, a missing item is neither added nor reported
                    ' here, and the row continues.
                    If FormMain.chkAddItem.Checked Then
                        ' we get here *BEFORE* going to QB, That is, before we even know for sure 
                        ' that we need to add the item (it is needed) 
                        If Not FormMain.PreAddTheItem(Item, "", "", pOutReason) Then
                            pOutReason = "Failed To add item " & Item & " " & pOutReason
                            Call DoErrorsNoReturnStdCancel(pOutReason, "ERROR",
                                                    "Hit YES to continue, NO to terminate, Cancel to cancel operation",
                                               MsgBoxStyle.YesNoCancel, 7, False, False, True, 1, False, Nothing)

                            If retB = 2 Then
                                GoTo DoneListLookups
                            End If
                        End If
                    End If
                End If
            End If

            Call GetIfThereEither(TaxCode, cboColsCustSalesTaxCodeEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

            If Not TaxCode = "" Then
                ' A missing tax code is never created. The user is asked to fix it in QuickBooks,
                ' and only Cancel stops the function.
                QBAPIV3Cl.ThisTaxCodeNdx = QBAPIV3Cl.GetTaxCodeNdx(TaxCode, True, "", pOutReason)
                If QBAPIV3Cl.ThisTaxCodeNdx < 0 Then
                    pOutReason = "Tax Code Not found  " & TaxCode & " In QuickBooks"
                    Call DoErrorsNoReturnStdFix(pOutReason, "ERROR",
                                    "Hit YES to continue after you Fix in QuickBooks, NO to Skip, Cancel to STOP Import",
                                    MsgBoxStyle.YesNoCancel, -9, False, False, True, 1, False, Nothing)
                    If retB = 2 Then
                        GoTo DoneListLookups
                    End If
                End If
            End If

            ' The entity name comes from the header name first. The split-line entity column is
            ' used only when the header name is blank.
            Z = TheName

            If Z = "" Then
                Call GetIfThereEither(Z, cboColsLineEntityEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                If Not Z = "" Then
                    tNdx = tNdx
                End If
            End If

            ' The list-lookup source only looks names up and never adds them. The customer, vendor
            ' or employee list is chosen by the prefix of the normalized type, for example
            ' "CUSTOMER" or "VENDOR".
            If Y = "" OrElse Y.StartsWith("L") Then

                If Not Z = "" Then
                    If X.ToUpper.StartsWith("CUST") Then
                        QBAPIV3Cl.ThisCustomerNdx = QBAPIV3Cl.GetCustomerNdx(Z, False, False, "", True, "", "", Nothing, "", "", False, "", False, tReason)
                        ' The lookup's reason text is appended even when the lookup succeeds, so
                        ' any message it returns makes the function return False.
                        pOutReason = Trim(pOutReason & tReason)
                    ElseIf X.ToUpper.StartsWith("VEND") Then
                        QBAPIV3Cl.ThisVendorNdx = QBAPIV3Cl.GetVendorNdx(Z, False, True, "", "", Nothing, "", "", tReason)
                        pOutReason = Trim(pOutReason & tReason)
                    ElseIf X.ToUpper.StartsWith("EMP") Then
                        QBAPIV3Cl.ThisEmployeeNdx = QBAPIV3Cl.GetEmployeeNdx(Z, False, True, Nothing, "", "", "", "", "", False, False, pOutReason)
                    End If
                End If

            ElseIf Not Y.ToUpper.StartsWith("L") Then

                ' Sales-side types (invoices, sales receipts, sales orders, estimates, credit
                ' memos and payments) resolve the name as a customer.
                If X.StartsWith("I") OrElse X.StartsWith("S") OrElse X.StartsWith("E") OrElse X.StartsWith("CREDIT M") OrElse X.StartsWith("CREDITM") OrElse X.StartsWith(Payment) Then

                    If Not Z = "" AndAlso Not zAcct = "AUTOSTAX" Then
                        QBAPIV3Cl.ThisCustomerNdx = QBAPIV3Cl.GetCustomerNdx(Z, True, False, "", True, "", "", Nothing, "", "", False, "", False, tReason)
                        If QBAPIV3Cl.ThisCustomerNdx < 0 Then
                            pOutReason = Trim(pOutReason & tReason)
                            ' Option 19 unchecked allows a missing customer to be created. When it
                            ' is checked, the not-found reason already appended makes the result
                            ' False.
                            If Not FormMain.lstOptSettings.GetItemChecked(19) Then
                                ' ZZ is shared with the later DoListLookUpEntityName call. On a
                                ' failed add, Cancel exits, and any other answer jumps past the
                                ' rest of the name logic to the final entity check.
                                If FormMain.AddModTheCustomer(False, "", "", Z, ZZ, True, "", -44, "") = False Then
                                    pOutReason = "Failed To add Customer " & Z & pOutReason
                                    If retB = 2 Then
                                        GoTo DoneListLookups
                                    Else
                                        GoTo DoneWCustNmCk
                                    End If
                                End If
                                ' Looks the name up again so ThisCustomerNdx points at the newly
                                ' added customer rather than staying negative.
                                QBAPIV3Cl.ThisCustomerNdx = QBAPIV3Cl.GetCustomerNdx(Z, True, False, "", True, "", "", Nothing, "", "", False, "", False, tReason)
                            End If
                        End If
                    End If

                ElseIf X.StartsWith(Bill) OrElse X.StartsWith(Check) OrElse X.StartsWith("V") OrElse X.StartsWith("CREDITCARD") _
                        OrElse X = PurchaseOrder Then
                    ' A check only marks IsACheck, which skips the final line-entity check, and
                    ' does no vendor work in this branch.
                    If X.StartsWith(Check) Then
                        IsACheck = True
                        tNdx = tNdx  ' just spot in case use later
                    ElseIf X.StartsWith(Estimate) Then
                        If ZdoCreateME > -1 Then
                            QBAPIV3Cl.ThisCustomerNdx = ZdoCreateME
                        End If
                    Else
                        ' Once a row has been marked for skipping, vendor handling is bypassed and
                        ' the function returns False at the exit.
                        If SkipSPLs OrElse bSkipOrder Then
                            GoTo DoneListLookups
                        End If

                        QBAPIV3Cl.ThisVendorNdx = QBAPIV3Cl.GetVendorNdx(Z, False, True, "", "", Nothing, "", "", tReason)
                        pOutReason = Trim(pOutReason & tReason)
                        ' Setting IsACheck here also keeps the final DoListLookUpEntityName check
                        ' from running for vendor-side types.
                        IsACheck = True
                        If QBAPIV3Cl.ThisVendorNdx < 0 Then

                            ' Option 24 unchecked allows a missing vendor to be created. When it
                            ' is checked, the reason is only appended.
                            If Not FormMain.lstOptSettings.GetItemChecked(24) Then
                                ' Each pass either leaves through a GoTo or sets ignoreEm, so the
                                ' body runs once per missing vendor.
                                Do Until ignoreEm

                                    If Not FormMain.AddModTheVendor(False, "", "", Z, "", True, pOutReason) Then
                                        ' A name clash usually means the name is used by another
                                        ' list, such as customers, so the user gets a different
                                        ' message asking them to rename it in QuickBooks.
                                        If pOutReason.Contains("already exists") OrElse pOutReason.Contains("already using this name") Then
                                            pOutReason = "Name may exist As a customer In QuickBooks " &
                                                         "name=" & Z & " " &
                                                         "(row=" & CStr(InCnt) & ") " & vbCrLf &
                                                         pOutReason & vbCrLf & vbCrLf &
                                                         "Manually correct In QuickBooks?"

                                            Call DoErrorsNoReturnStdCancel(pOutReason, "ERROR", vbCrLf &
                                        "Yes, To Continue AFTER you correct the situation i.e. change the customer name, No To SKIP this transaction, Cancel To abort import",
                                                  MsgBoxStyle.YesNoCancel, -3, False, False, True, 1, False, Nothing)
                                        Else
                                            pOutReason = "Failed To add Vendor " & Z & " (row=" & CStr(InCnt) & ") " & vbCrLf &
                                             pOutReason & vbCrLf & vbCrLf &
                                             "Manually Enter Vendor?"

                                            Call DoErrorsNoReturnStdCancel(pOutReason, "ERROR", vbCrLf &
                                    "Yes, To Continue AFTER you add the vendor To QuickBooks yourself, No To SKIP this transaction, Cancel To abort import",
                                                        MsgBoxStyle.YesNoCancel, -3, False, False, True, 1, False, Nothing)
                                        End If
                                        ' Cancel stops with a False result. No marks the split and
                                        ' order as skipped and returns True, so the caller skips
                                        ' the row without treating it as a failure. Yes continues
                                        ' on the assumption that the user has fixed the vendor.
                                        If retB = 2 Then
                                            GoTo DoneListLookups
                                        ElseIf retB = 7 Then
                                            SkipSPLs = True
                                            bSkipOrder = True
                                            DoListLookups = True
                                            GoTo DoneListLookups
                                        Else
                                            ignoreEm = True
                                        End If
                                    Else
                                        ignoreEm = True
                                    End If

                                Loop
                            Else
                                pOutReason = pOutReason & tReason & " "
                            End If
                        End If


                        ' The split-level name from field 98, when given, is also added as a
                        ' customer, whatever the vendor result above.
                        Call GetIfThereEither(tEntityNm, cboColsLineEntityEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                        ' Option 19 blocks the customer add here just as it does on the sales
                        ' side.
                        If tEntityNm <> "" AndAlso Not FormMain.lstOptSettings.GetItemChecked(19) Then
                            If FormMain.AddModTheCustomer(False, "", "", tEntityNm, ZZ, True, "", -44, pOutReason) = False Then
                                pOutReason = "Failed To add Customer " & Z & pOutReason
                                If retB = 2 Then
                                    GoTo DoneListLookups
                                Else
                                    GoTo DoneWCustNmCk
                                End If
                            End If
                            QBAPIV3Cl.ThisCustomerNdx = QBAPIV3Cl.GetCustomerNdx(tEntityNm, True, False, "", True, "", "", Nothing, "", "", False, "", False, tReason)
                            ' Counts a newly added customer in slot 6 of TheCountsAR only when the
                            ' add message does not report that the name already exists.
                            If Not pOutReason.Contains("already exists") AndAlso Not pOutReason.Contains("already using this name") Then
                                TheCountsAR(6) += 1
                            End If
                            ' Clears all reasons gathered so far, including any vendor lookup
                            ' text, so this path can still return True.
                            pOutReason = ""
                        End If

                    End If
                ElseIf X.StartsWith("JOURNAL") OrElse X.StartsWith("GENERAL") Then

                    ' For journal entries the name type follows the account's type. When no
                    ' account index is set, the bank account index from the TheAccnt lookup is
                    ' used.
                    If QBAPIV3Cl.ThisAccntNdx < 0 Then
                        If zNdx > -1 Then
                            QBAPIV3Cl.ThisAccntNdx = zNdx
                        End If
                    End If

                    If QBAPIV3Cl.ThisAccntNdx > -1 Then
                        ' An Equity account is paired with a vendor name, and an OtherCurrentAsset
                        ' account with a customer name; other types skip this header-name step.
                        If QBAPIV3Cl.AccountTypeAR(QBAPIV3Cl.ThisAccntNdx) = Intuit.Ipp.Data.AccountTypeEnum.Equity Then
                            QBAPIV3Cl.ThisVendorNdx = QBAPIV3Cl.GetVendorNdx(Z, False, True, "", "", Nothing, "", "", tReason)
                            If QBAPIV3Cl.ThisVendorNdx < 0 Then
                                pOutReason = Trim(pOutReason & tReason)

                                If Not QBAPIV3Cl.QBAPIVendorAddSub(Z, "", Nothing, Nothing, Nothing, "", "", "", Nothing, Nothing, Nothing, Nothing,
                                  Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing,
                                  Nothing, Nothing, Nothing, False, False, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing,
                                  Nothing, "", Nothing, "", "", "", Nothing, Nothing, Nothing, False, False, pOutReason) Then

                                    pOutReason = "Failed To add Vendor " & Z & "(Row=" & CStr(ExcelStuffM.Row) & ")" & pOutReason
                                    Call DoErrorsNoReturnStdCancel(pOutReason, "ERROR", vbCrLf &
                            "Yes, To Continue AFTER you add the Vendor To QuickBooks yourself, No To SKIP transaction, Cancel To abort import",
                            MsgBoxStyle.YesNoCancel, -3, False, False, True, 1, False, Nothing)
                                    If retB = 2 Then
                                        GoTo DoneListLookups
                                    ElseIf retB = 7 Then
                                        ' Unlike the vendor-side branch, a No answer here only
                                        ' sets the skip flags. Processing continues to the line
                                        ' entity instead of returning.
                                        SkipSPLs = True
                                        bSkipOrder = True
                                    End If
                                End If
                            End If
                        ElseIf QBAPIV3Cl.AccountTypeAR(QBAPIV3Cl.ThisAccntNdx) = Intuit.Ipp.Data.AccountTypeEnum.OtherCurrentAsset Then
                            QBAPIV3Cl.ThisCustomerNdx = QBAPIV3Cl.GetCustomerNdx(Z, True, False, "", True, "", "", Nothing, "", "", False, "", False, tReason)
                            If QBAPIV3Cl.ThisCustomerNdx < 0 Then
                                pOutReason = Trim(pOutReason & tReason)

                                ' Adds the customer directly through QBAPIV3Cl with mostly empty
                                ' fields. Only Cancel on the follow-up dialog ends the function.
                                If Not QBAPIV3Cl.QBAPICustomerAddSub(Z, "", Nothing, Nothing, Nothing, Nothing, "", "", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing,
                                     Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "", Nothing, False, False, Nothing, Nothing, Nothing, Nothing, Nothing,
                                     Nothing, Nothing, "", "", "", "", Nothing, "", "", True, True, False, "", "", "", 9, -11, pOutReason) Then
                                    pOutReason = "Failed To add Customer " & Z & pOutReason
                                    Call DoErrorsNoReturnStdCancel(pOutReason, "ERROR", vbCrLf &
                        "Yes, To Continue AFTER you add the customer To QuickBooks yourself, No To Terminate, Cancel To abort import",
                        MsgBoxStyle.YesNoCancel, 7, False, False, True, 1, False, Nothing)
                                    If retB = 2 Then
                                        GoTo DoneListLookups
                                    End If
                                End If
                            End If
                        End If
                    End If
                    ' Z is refreshed from the split-line entity column. The line's name is then
                    ' resolved against the same account type as the header.
                    Call GetIfThereEither(Z, cboColsLineEntityEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                    If Not Z = "" Then
                        IsACheck = True
                        If QBAPIV3Cl.ThisAccntNdx > -1 Then
                            If QBAPIV3Cl.AccountTypeAR(QBAPIV3Cl.ThisAccntNdx) = Intuit.Ipp.Data.AccountTypeEnum.OtherCurrentAsset Then
                                ' A found customer sets TheNameTypeStr to "Customer". A missing
                                ' one is added unless option 19 is checked, and then looked up
                                ' again for its index.
                                If Not aQBCom.CustomerQuerySub(Z, "", "", "", "", "", "", "", True, 500, Nothing, False, "", False, "", "", Nothing, False, "", "",
                                                               False, "", Nothing, Nothing, "", False, pOutReason) Then
                                    If Not FormMain.lstOptSettings.GetItemChecked(19) Then
                                        If FormMain.AddModTheCustomer(False, "", "", Z, ZZ, True, "", -44, pOutReason) = False Then
                                            pOutReason = "Failed To add Customer " & Z & pOutReason
                                            If retB = 2 Then
                                                GoTo DoneListLookups
                                            Else
                                                GoTo DoneWCustNmCk
                                            End If
                                        End If
                                        QBAPIV3Cl.ThisCustomerNdx = QBAPIV3Cl.GetCustomerNdx(Z, True, False, "", True, "", "", Nothing, "", "", False, "", False, tReason)
                                        TheNameTypeStr = "Customer"
                                    End If
                                Else
                                    TheNameTypeStr = "Customer"
                                End If
                            ElseIf QBAPIV3Cl.AccountTypeAR(QBAPIV3Cl.ThisAccntNdx) = Intuit.Ipp.Data.AccountTypeEnum.Equity Then
                                ' The vendor side mirrors the customer side: query first, add if
                                ' option 24 allows, then record "Vendor" as the name type.
                                If Not aQBCom.VendorQuerySub(Z, "", "", 1, Nothing, Nothing, True, 100, "", "", "", "", Nothing, "", "", False, True, "", "",
                                                             Nothing, pOutReason) Then
                                    If Not FormMain.lstOptSettings.GetItemChecked(24) Then
                                        If Not aQBCom.VendorAddSub(Z, Nothing, Nothing, Nothing, "", "", "", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing,
                                            Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, False, Nothing, Nothing, Nothing, Nothing, Nothing,
                                            Nothing, Nothing, "", Nothing, "", "", "", Nothing, "", "", Nothing, "", "", "", Nothing, False, pOutReason) Then
                                            pOutReason = "Failed To add Vendor " & Z & pOutReason
                                            ' The vendor index is refreshed even after a failed
                                            ' add, before the Cancel check decides between exiting
                                            ' and the final entity check.
                                            QBAPIV3Cl.ThisVendorNdx = QBAPIV3Cl.GetVendorNdx(Z, False, True, "", "", Nothing, "", "", tReason)
                                            If retB = 2 Then
                                                GoTo DoneListLookups
                                            Else
                                                GoTo DoneWCustNmCk
                                            End If
                                        End If
                                        TheNameTypeStr = "Vendor"
                                    End If
                                Else
                                    TheNameTypeStr = "Vendor"
                                End If
                            Else
                                ' For other account types the entity kind is not known in advance.
                                ' EntityQuerySub receives TheNameTypeStr and TheNameListId to
                                ' fill. If it fails, the function exits after the dialog whatever
                                ' the answer.
                                If Not aQBCom.EntityQuerySub(Z, "", "", tEntity, Nothing, TheNameTypeStr, "", TheNameListId, False, True, "", 0, Nothing, pOutReason) Then
                                    pOutReason = "Name Not found And unable To determine type Of entity (i.e. Customer, Vendor, etc.) " & pOutReason
                                    Call DoErrorsNoReturnStdCancel(pOutReason, "ERROR", vbCrLf &
                                "Yes, To Continue AFTER you add the customer To QuickBooks yourself, No To Terminate, Cancel To abort import",
                                MsgBoxStyle.YesNoCancel, 7, False, False, True, 1, False, Nothing)
                                    GoTo DoneListLookups
                                End If
                                ' A reason saying the name is already in a list is not an error
                                ' for this step, so it is cleared to keep the result True.
                                If pOutReason.ToLower().Contains("already in") Then
                                    pOutReason = ""
                                End If
                            End If
                        End If
                    End If

                Else
                    ' An unrecognized transaction type is only logged at debug level 5. No name
                    ' lookup happens, and the final entity check still runs unless IsACheck was
                    ' set.
                    Call fnDebug("Unknown Trans type " & X, 5, False, True, True)
                    tNdx = tNdx
                End If
            End If

DoneWCustNmCk:
            ' Every path that handled the name through the vendor, check or journal-entity logic
            ' sets IsACheck. Only other paths reach this general entity-name check.
            If Not IsACheck Then

                ' Cancel ends the function right away. Any other failure is reported and also ends
                ' the function with a False result.
                If Not DoListLookUpEntityName(X, ZZ, True, pOutReason) Then
                    If retB = 2 Then
                        GoTo DoneListLookups
                    End If
                    pOutReason = "Line Entity Name Not found And uable To determine type Of entity (i.e. Customer, Vendor, etc.) " & pOutReason
                    Call DoErrorsNoReturnStdCancel(pOutReason, "ERROR", vbCrLf &
                "Yes, To Continue AFTER you add the customer To QuickBooks yourself, No To Terminate, Cancel To abort import",
                MsgBoxStyle.YesNoCancel, 7, False, False, True, 1, False, Nothing)

                    GoTo DoneListLookups

                End If

            End If

            ' When a separate customer name is set and differs from the line name, ThisCustomerNdx
            ' is pointed at that customer, and any lookup reason joins pOutReason.
            If Not Z = CustomerNm AndAlso Not CustomerNm = "" Then
                QBAPIV3Cl.ThisCustomerNdx = QBAPIV3Cl.GetCustomerNdx(CustomerNm, True, False, "", True, "", "", Nothing, "", "", False, "", False, tReason)
                pOutReason = Trim(pOutReason & tReason)
            End If

            If pOutReason.Contains("Found Accnt No. ID=") Then
                tNdx = tNdx

            End If

            ' Success means no step left reason text. A blank pOutReason is the only route to True
            ' here.
            DoListLookups = (pOutReason = "")

        Catch excpt As Exception
            ' The return value stays False on an exception. The inner exception's message is added
            ' because it often carries the QuickBooks service detail.
            pOutReason = "Do List Lookups Err=" & excpt.Message
            If Not excpt.InnerException Is Nothing Then
                pOutReason = pOutReason & " " & excpt.InnerException.Message
            End If
            ' MyTesting stops in an attached debugger before the critical dialog is shown.
            If MyTesting Then
                Debugger.Break()
            End If
            Call DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & CStr(InCntWorkingOn) & vbTab & TheName & vbTab &
              pOutReason,
               "Hit YES to continue, NO to terminate",
               MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        End Try

' Every early exit lands here as well as the normal path, so the exit log line records the final
' result and reason in all cases.
DoneListLookups:
        Call fnDebug("Do List Lookups Exit " & CStr(DoListLookups) & " " & pOutReason, 5, False, True, True)
        If Not DoListLookups Then
            tNdx = tNdx
        End If
    End Function


End Module
