' Creates or updates an inventory, non-inventory or service item in QuickBooks Online for the
' import row being processed. It works through shared globals in qbCommonQBOV3 and QBAPIV3Cl and
' through the form's settings controls. PreAddModTheItem reads price and cost, then queries for
' the item. If the query reports failure it hands off to PreAddTheItem; otherwise it picks a
' modify call by the item's type. PreAddTheItem builds the full item name, optionally under a
' parent item, and returns early when the cache already holds it; otherwise it works out tax code,
' accounts, cost, unit of measure and SKU before calling AddTheItem.
Imports EDI.Constant
Imports EDI.MapPath
Imports System.Web
Imports DevDefined.OAuth.Framework
Imports Microsoft.Office.Interop.Excel
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Data
Imports System.Management
Imports TransImporterQO.qbFunctionsQBOV3
Imports TransImporterQO.qbCommonQBOV3
Imports QBOAPIV3DT
Imports Newtonsoft.Json
Imports OutlookDateTimePicker
Imports Intuit.Ipp.QueryFilter
Imports TransImporterQO.PayrollM

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when a modify call succeeds or when the add path through PreAddTheItem
    ''' succeeds. On the modify path, a success also bumps counter 17, logs the change and updates
    ''' custom fields; a failure raises the row error dialog.
    ''' </summary>
    Function PreAddModTheItem(Optional pName As String = "", Optional pTaxable As String = "", Optional ByRef pOutReason As String = "") As Boolean
        Dim EWI As Integer
        Dim myResponse As Boolean
        Dim ItemPriceStr, ItemCostStr As String

        Try
            ' Fills the shared PriceStr and CostStr from indexes 2 and 3; PreAddTheItem later
            ' passes these same globals to AddTheItem.
            GetIfThereEither(qbCommonQBOV3.PriceStr, 2, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

            GetIfThereEither(qbCommonQBOV3.CostStr, 3, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

            ' A blank name leaves the Try with myResponse False, so the method returns False with
            ' this reason and no error dialog is shown.
            If pName = "" Then
                pOutReason = "Item Name is blank "
                Exit Try
            End If

            qbCommonQBOV3.Desc = GetDesc(0, True, "")

            ' When the query returns False the item is treated as new and the result is
            ' PreAddTheItem's alone. Exit Try skips the counter, change log and failure dialog
            ' below. pOutReason is not passed on, so the caller sees only what the query left in
            ' it.
            If Not qbCommonQBOV3.aQBCom.ItemQuerySub(pName, QBCommonCL.ENActiveStatus.AL, "", "", "",
                                     "", -9, "", Nothing, "", False, True, 100, "", Nothing, Nothing, -3, False, "", "", Nothing, True, "", "", QBCommonCL.ENMatchCriterion.AU, True, -5, ItemPriceStr, ItemCostStr, Nothing, Nothing, Nothing, -33, Nothing, Nothing, False, 0, False, False, "", True, False, False, Nothing, False, pOutReason) Then
                myResponse = PreAddTheItem(pName, pTaxable)
                Exit Try
            End If

            ' Looks the name up in the cached item arrays; a result of -1 or lower means it is not
            ' cached, and the type then comes from the template box instead.
            QBAPIV3Cl.ThisItemNdx = QBAPIV3Cl.GetThisItemNdx(pName, -4, "", True, Nothing, Nothing, 0, False, Nothing, False, False, True, "", -9, "", "", "", 0, False, False, False, "", True, "", Nothing, "")

            If QBAPIV3Cl.ThisItemNdx > -1 Then
                ' ItemXTypeAR holds each cached item's type. OtherCharge and Assembly make no
                ' call, so myResponse stays False and the failure dialog runs.
                If QBAPIV3Cl.ItemXTypeAR(QBAPIV3Cl.ThisItemNdx) = Intuit.Ipp.Data.ItemTypeEnum.Inventory Then
                    myResponse = qbCommonQBOV3.aQBCom.ItemInventoryModSub(ItemPriceStr, ItemCostStr, "", "", "", "", "", Nothing, "", "", pOutReason)
                ElseIf QBAPIV3Cl.ItemXTypeAR(QBAPIV3Cl.ThisItemNdx) = Intuit.Ipp.Data.ItemTypeEnum.NonInventory Then
                    myResponse = qbCommonQBOV3.aQBCom.ItemNonInventoryModSub(ItemPriceStr, ItemCostStr, pOutReason)
                ElseIf QBAPIV3Cl.ItemXTypeAR(QBAPIV3Cl.ThisItemNdx) = Intuit.Ipp.Data.ItemTypeEnum.Service Then
                    myResponse = qbCommonQBOV3.aQBCom.ItemServiceModSub(ItemPriceStr, ItemCostStr, "", "", "", "", "", "", "", "", "", "", "", "", "", "", Nothing, "", "", "", pOutReason)
                ElseIf QBAPIV3Cl.ItemXTypeAR(QBAPIV3Cl.ThisItemNdx) = Intuit.Ipp.Data.ItemTypeEnum.OtherCharge Then
                ElseIf QBAPIV3Cl.ItemXTypeAR(QBAPIV3Cl.ThisItemNdx) = Intuit.Ipp.Data.ItemTypeEnum.Assembly Then
                Else
                    ' This branch sets its own reason; the failure path below then prefixes it
                    ' with the item name and row.
                    pOutReason = "Item Type unknown " & CStr(QBAPIV3Cl.ItemXTypeAR(QBAPIV3Cl.ThisItemNdx)) & " " & QBAPIV3Cl.ItemXTypeStrAR(QBAPIV3Cl.ThisItemNdx)
                End If
            Else
                ' Without a cached index the type comes from the first letter of the template type
                ' box: I, N or S. An O or A makes no call and ends on the failure path.
                If Strings.Left(formMain.cboTempInvItemType.Text(), 1) = "I" Then
                    myResponse = qbCommonQBOV3.aQBCom.ItemInventoryModSub(ItemPriceStr, ItemCostStr, "", "", "", "", "", Nothing, "", "", pOutReason)
                ElseIf Strings.Left(formMain.cboTempInvItemType.Text(), 1) = "N" Then
                    myResponse = qbCommonQBOV3.aQBCom.ItemNonInventoryModSub(ItemPriceStr, ItemCostStr, pOutReason)
                ElseIf Strings.Left(formMain.cboTempInvItemType.Text(), 1) = "S" Then
                    myResponse = qbCommonQBOV3.aQBCom.ItemServiceModSub(ItemPriceStr, ItemCostStr, "", "", "", "", "", "", "", "", "", "", "", "", "", "", Nothing, "", "", "", pOutReason)
                ElseIf Strings.Left(formMain.cboTempInvItemType.Text(), 1) = "O" Then
                ElseIf Strings.Left(formMain.cboTempInvItemType.Text(), 1) = "A" Then
                Else
                    pOutReason = "This Item Type unknown " & formMain.cboTempInvItemType.Text()
                End If
            End If

            ' On success the ID from the shared Response is stored in ListID and the item is
            ' logged as changed; TheCountsAR(17) counts successful changes in this run.
            If myResponse Then
                TheCountsAR(17) += 1
                If myResponse Then
                    qbCommonQBOV3.ListID = qbCommonQBOV3.Response.Detail.ID
                End If
                DoWriteLog("", "", "", "", "Item", qbCommonQBOV3.ListID, qbCommonQBOV3.Response.Detail, " Changed", "")
            End If
            If myResponse Then
                ' A custom-field failure does not change the result: it stays True and only
                ' pOutReason may change.
                If Not DoCustomFldsLists(qbCommonQBOV3.Response.Detail, pOutReason) Then
                    EWI = EWI
                End If
            Else
                ' Example: item Widget failing on row 12 gives "Failed to Add / modifify the item
                ' Widget on row=12", a blank line, then the inner reason. The tab-separated log
                ' copy flattens CR/LF to spaces.
                pOutReason = "Failed to Add / modifify the item " & pName & " on row=" & InCntWorkingOn & vbCrLf & vbCrLf & pOutReason
                ErrorHandling.DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & pName & vbTab & Replace(pOutReason, vbCrLf, " "), "Hit YES to continue, NO to terminate, Cancel to cancel operation", Microsoft.VisualBasic.MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
            End If

        Catch ex As Exception
            ' Any exception lands here; the result stays whatever myResponse held, so an error
            ' after a successful modify still returns True. The message includes the inner
            ' exception's text when one exists.
            Ern = Err.Number
            Erd = ex.Message
            pOutReason = "Pre Add Mod Item Err=" & Err.Number & " " & ex.Message
            If Not ex.InnerException Is Nothing Then pOutReason = pOutReason & " " & ex.InnerException.Message
            Dim StackTraceStr As String = Strings.Right(ex.StackTrace, 20)
            If MyTesting Then Stop
            ErrorHandling.DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", Microsoft.VisualBasic.MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        End Try

        fnDebug("Pre Add Mod the Item Exit " & myResponse & " " & pOutReason & " Item=" & pName, 5, False, True, True)
        PreAddModTheItem = myResponse
    End Function

    ''' <summary>
    ''' Returns True when the prefixed name is already cached, when AddTheItem succeeds, or when
    ''' AddTheItem fails but retB is 7. Runtime errors go to the handler at the end through On
    ''' Error.
    ''' </summary>
    Function PreAddTheItem(Optional pName As String = "", Optional pTaxable As String = "", Optional ByRef pFrom As String = "", Optional ByRef pOutReason As String = "") As Boolean
        Dim EWS As String
        Dim I As Integer
        Dim TaxableSalesTaxCode As String
        Dim tmpSalesAcct As String
        Dim tmpCOGSAcct As String
        Dim myAcct As String
        Dim expAccnt As String
        Dim tmp10 As String = ""
        Dim newItemType As Object
        Dim ItemI As Object
        Dim EWSNumber As String
        Dim ParentTagFound As String
        EWS = ""
        Dim TheItemParts As String
        Dim mSettings As frmSettings
        mSettings = FormSettings
        On Error GoTo errPreAddMItemAccounts
        ParentTagFound = ""

        ' The shared qbCommonQBOV3.Item is the default name; a non-blank pName takes precedence.
        TheItemParts = qbCommonQBOV3.Item
        If Not pName = "" Then TheItemParts = pName

        fnDebug("Pre Add the Item item=" & TheItemParts & "/" & pTaxable, 5, False, True, True)

        If TheItemParts = "" Then
            pOutReason = "Item Blank"
            GoTo OutOfHere
        End If
        ' The colon separates parent and sub-item levels: up to five segments pass, e.g.
        ' A:B:C:D:E, while A:B:C:D:E:F fails. The count is taken before any parent prefix is added
        ' below, so a five-segment name can still grow to six.
        sAR = Split(TheItemParts, ":")
        If sAR.Length > 5 Then
            pOutReason = "Too Many sub-items cnt=" & sAR.Length & " item=" & TheItemParts & " row=" & CStr(Row)
            ErrorHandling.DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & Row & vbTab & TheItemParts & vbTab & pOutReason, "Hit YES to continue, NO to terminate, Cancel to cancel operation", Microsoft.VisualBasic.MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        Else
            ' Length is checked only for names with no colon, and only when ItemMaxLen is
            ' positive. After the dialog, a retB of 2 (the value of MsgBoxResult.Cancel) ends the
            ' method; any other value goes on to add the over-long name.
            If ItemMaxLen > 0 And Strings.Len(pName) > ItemMaxLen And InStr(pName, ":") = 0 Then
                fnDebug("Pre Add the item name exceeds max len=" & Len(pName) & " max=" & ItemMaxLen & " row=" & InCntWorkingOn, 5, False, True, True)
                pOutReason = "item name (" & pName & ") exceeds max len=" & Len(pName) & " max=" & ItemMaxLen
                EWS = "ERROR"
                ErrorHandling.DoErrorsNoReturnCancelStop(pOutReason, EWS & vbTab & InCntWorkingOn & vbTab & pName & vbTab & pOutReason, "Hit YES to continue, NO to terminate, Cancel to cancel operation", Microsoft.VisualBasic.MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                If retB = 2 Then GoTo OutOfHere
            End If

            ' With this option on, the parent box and ParentItemGlobal both non-blank, and a name
            ' not already starting with the parent, the parent is prepended: parent Tools and item
            ' Hammer become Tools:Hammer. The new name is written back to Item and UseItem.
            If formMain.lstOptFrmSettingsItem.GetItemChecked(3) Then   '   Prefix
                If (Not (formMain.cboItemsParent.Text = "")) AndAlso
                         (Not (Strings.Left(TheItemParts, Strings.Len(ParentItemGlobal)) = ParentItemGlobal)) AndAlso
                         (Not (ParentItemGlobal = "")) Then
                    TheItemParts = ParentItemGlobal & ":" & TheItemParts
                    '   Make the globals so they don't get overwritten
                    qbCommonQBOV3.Item = TheItemParts
                    qbCommonQBOV3.UseItem = qbCommonQBOV3.Item
                    tmp10 = UCase(TheItemParts)
                    ParentTagFound = ParentItemGlobalOrTypeCodeStr
                    '   See if item is already on list
                    For I = 0 To QBAPIV3Cl.ItemXndx - 1
                        If tmp10 = UCase(QBAPIV3Cl.ItemXFNAR(I)) Then
                            PreAddTheItem = True
                            QBAPIV3Cl.ThisItemNdx = I
                            ParentTagFound = Strings.Left(ParentItemGlobalOrTypeStr, 1)
                            If ParentItemGlobalOrType = 0 Then
                                ParentTagFound = "A"
                                GoTo OutOfHere
                            Else
                                GoTo OutOfHere
                            End If
                        End If
                    Next I
                End If

            End If
            '
            '   Not a parent item makup

            TaxableSalesTaxCode = DefaultNonTaxableSalesTaxCode
            ' The tax code switches to taxable when PaySalesTax is above -1 or pTaxable starts
            ' with T or Y in any case, e.g. "yes" or "True". The not-taxable box then overrides
            ' both, and a non-blank tax code read below overrides everything.
            If PaySalesTax > -1 OrElse UCase(Strings.Left(pTaxable, 1)) = "T" OrElse
            UCase(Strings.Left(pTaxable, 1)) = "Y" Then
                TaxableSalesTaxCode = DefaultTaxableSalesTaxCode
            Else
                TaxableSalesTaxCode = DefaultNonTaxableSalesTaxCode
            End If

            If formMain.chkItemIsNotTaxable.Checked Then
                TaxableSalesTaxCode = DefaultNonTaxableSalesTaxCode
            End If

            ' PreAddModTheItem passes no pFrom, so calls from there always read the tax code
            ' value.
            If Not pFrom = "QB" Then
                GetIfThereEither(tmp10, cboColsSettingsTaxCodeItemEn, False, formMain.cboCol, Nothing, False, False, "", 0, True, -4, "", "")

                If Not tmp10 = "" Then
                    TaxableSalesTaxCode = tmp10
                End If
            End If

            GetIfThereEither(EWSNumber, cboColsUOMEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            ' ListID and EditSequence are shared; they are emptied before AddTheItem runs so the
            ' add starts without a previous item's values.
            qbCommonQBOV3.ListID = ""
            qbCommonQBOV3.EditSequence = ""
            fnDebug("Add the Item Entered ", 5, False, True, True)
            tmpSalesAcct = B4DLM(formMain.cboAccntIncome.Text, "", "", Nothing)
            tmpCOGSAcct = B4DLM(formMain.cboAccntCOGS.Text, "", "", Nothing)
            myAcct = B4DLM(formMain.cboAccntAsset.Text, "", "", Nothing)
            ' The expense account reuses the COGS account; B4DLM is applied to each account box's
            ' text first.
            expAccnt = tmpCOGSAcct
            GetIfThereEither(tmp10, 3, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

            ' A cost already set by the earlier read is kept; only an empty CostStr takes index
            ' 3's value.
            If qbCommonQBOV3.CostStr = "" Then qbCommonQBOV3.CostStr = tmp10

            GetIfThereEither(TheSKU, cboColsSKUEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

            ' With the ask-when-not-found box checked, nothing is added and the method returns
            ' False.
            If formMain.chkItemNotFoundAsk.Checked Then
                I = I
            Else

                '   item still has the "category prefix" on it from qb

                tmp10 = Strings.Left(formMain.cboTempInvItemType.Text(), 1)
                ' ParentTagFound is non-blank here only when a parent prefix was added without a
                ' cache match. It then holds ParentItemGlobalOrTypeCodeStr and replaces the
                ' template's type letter.
                If Not ParentTagFound = "" Then
                    tmp10 = ParentTagFound
                End If
                PreAddTheItem = AddTheItem(TheItemParts, tmp10, newItemType, ItemI, tmpSalesAcct, tmpCOGSAcct, myAcct, expAccnt, qbCommonQBOV3.PriceStr, qbCommonQBOV3.CostStr, TaxableSalesTaxCode, "", "", "", EWSNumber, pOutReason)

                If PreAddTheItem = False Then
                    ' A failed add still counts as success when retB is 7, the value of
                    ' MsgBoxResult.No.
                    If retB = 7 Then PreAddTheItem = True

                End If
            End If
        End If

OutOfHere:
        fnDebug("Pre add the Item Exit " & PreAddTheItem & " " & pOutReason, 5, False, True, True)

        ' Exit Function keeps the normal path from running into the error handler.
        Exit Function

errPreAddMItemAccounts:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Pre Add The mItem err=" & Ern & " " & Erd & " " & WhereAT
        ' In testing, Stop breaks into the debugger and Resume retries the failing statement.
        ' Otherwise the dialog runs, and Resume OutOfHere logs and returns the result set so far.
        If MyTesting Then
            Stop
            Resume
        End If
        ErrorHandling.DoErrorsNoReturnStd(Msg, "ERROR", "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, 1, False, Nothing)
        Resume OutOfHere
    End Function


End Class
