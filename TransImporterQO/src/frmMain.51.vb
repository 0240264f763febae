' Creates items in the connected company through aQBCom, choosing an inventory, non-inventory or
' service add from the first letter of the item type, and loads the hidden helper forms the main
' form relies on. AddTheItem first settles the tax code and description, then calls one add
' routine, then turns the outcome into a Boolean and a reason in pOutReason, prompting the user on
' failures. The methods share form-level state instead of passing values: retB holds the user's
' last prompt answer, bSkipLine tells the caller to skip the current input row, and Desc holds the
' description. Response, ItemServiceRet, StatusCode and StatusMessage hold what the add routines
' leave behind. Error paths report through the DoErrors helpers and then read retB to decide
' whether to stop.
Option Strict Off
Option Explicit On

Imports Intuit.Ipp.Data

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when the item was added, or when the add failed with StatusCode 3100 and a
    ''' message containing "already in". pOutOrItemType receives the chosen type, and pOutObj
    ''' receives the returned object for non-inventory and service adds. Every jump to TheExit3
    ''' returns b as it stands at that moment. An exception is reported as CRITICAL and gives False.
    ''' </summary>
    Public Function AddTheItem(ByRef pItem As String, ByRef pItemType As String, ByRef pOutOrItemType As ItemTypeEnum, ByRef pOutObj As Object, ByRef pAI As String,
                               ByRef pAC As String, ByRef pAA As String, ByRef pAE As String, ByRef pPrice As String, ByRef pCost As String,
                               ByRef pTaxCode As String,
                               Optional ByRef pTaxable As String = "",
                               Optional ByRef pMfgNo As String = "", Optional ByVal pVendor As String = "",
                               Optional ByVal pUOM As String = "", Optional ByRef pOutReason As String = "") As Boolean
        Dim i As Integer
        Dim b As Boolean
        Dim myItemInfoRet As Object
        Dim myError As String
        Dim myItemAssembly As String

        myError = ""
        myItemAssembly = ""

        fnDebug("Pre Add The Item/Type/pTaxCode/Taxable " & pItem & "/" & pItemType & "/" & pTaxCode & "/" & pTaxable, 5, False)

        Dim myItem As String = pItem
        Dim myItemExp As String = ""
        Dim myTaxCode As String
        Dim myAsstRet As Object
        Try
            ' sAR and sarCnt are form-level fields and are not read again in this method. For
            ' "A:B:C" the split gives three parts, so sarCnt is 2.
            sAR = Split(pItem, ":")
            sarCnt = UBound(sAR)
            ' The length check applies only when ItemMaxLen is positive, and only to names without
            ' ":". A name containing ":" passes at any length, and when option 12 of
            ' lstOptSettingsPro is checked an over-long name also passes unchanged.
            If ItemMaxLen > 0 Then
                If Len(myItem) > ItemMaxLen Then
                    If InStr(myItem, ":") = 0 Then
                        If lstOptSettingsPro.GetItemChecked(12) Then
                            'Skip it or remove all the lines in a :
                        Else
                            fnDebug("Add the item name exceeds max len=" & Len(myItem) & " max=" & ItemMaxLen, 5, False)
                            pOutReason = "Item name (" & myItem & ") exceeds QuickBooks's max len=" & Len(myItem) & " max=" & ItemMaxLen & "row=" & InCntWorkingOn
                            myError = "ERROR"
                            DoErrorsNoReturnCancelStop(pOutReason, myError & vbTab & InCntWorkingOn & vbTab & pItem & vbTab & pOutReason,
                                                "Hit YES to continue, NO to terminate, Cancel to cancel operation",
                                                MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                            ' The user's answer is read back from retB. Only Cancel leaves here,
                            ' returning False; any other answer carries on with the same name.
                            If retB = vbCancel Then GoTo TheExit3 ' Exit Function
                        End If
                    End If
                End If
            End If
            ' A non-empty pTaxCode is used as given. Only when it is empty, pTaxable is not, and
            ' PaySalesTax is not negative, is the code derived from pTaxable's first letter,
            ' ignoring case. "Taxable" or "yes" gives DefaultTaxableSalesTaxCode; "No" or any
            ' other first letter gives the non-taxable default.
            myTaxCode = pTaxCode
            If pTaxCode = "" And pTaxable <> "" Then
                If PaySalesTax > -1 Then
                    If UCase(Strings.Left(pTaxable, 1)) = "T" Or UCase(Strings.Left(pTaxable, 1)) = "Y" Then
                        myTaxCode = DefaultTaxableSalesTaxCode
                    Else
                        myTaxCode = DefaultNonTaxableSalesTaxCode
                    End If
                End If
            End If
            ' The chkItemIsNotTaxable box overrides every earlier choice, including an explicit
            ' pTaxCode.
            If FormMain.chkItemIsNotTaxable.Checked Then
                myTaxCode = DefaultNonTaxableSalesTaxCode
            End If


            ' b and pOutObj are reset so that a path which adds nothing reports False with no
            ' object.
            b = False
            pOutObj = Nothing

            GetIfThereEither(VendorName, cboColsVendorEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            ' Desc is form-level and may already hold a description. GetDesc runs only when Desc
            ' is empty and option 38 of lstOptSettings is unchecked.
            If Desc = "" Then
                If Not lstOptSettings.GetItemChecked(38) Then
                    Desc = GetDesc(0, True, pOutReason)
                End If

            End If

            ' The trademark sign is replaced with a space in every case before Desc is sent.
            Desc = Replace(Desc, "™", " ")
            ' With option 0 also checked, the full pItem, including any ":" path, becomes the
            ' description.
            If FormMain.lstOptFrmSettingsItem.GetItemChecked(1) Then ' I Like Item name = Desc...as well if not then Desc is descorig
                If FormMain.lstOptFrmSettingsItem.GetItemChecked(0) Then
                    Desc = pItem
                Else
                    Desc = DescOrig
                End If
            End If

            ' Only the first letter of pItemType counts, in any case, so "Inventory" and "i" both
            ' choose inventory. An empty type falls through to the unknown-type branch.
            If UCase(Strings.Left(pItemType, 1)) = "I" Then
                'Inventory
                pOutOrItemType = ItemTypeEnum.Inventory
                Dim myStartDate As String = ""
                GetIfThereEither(myStartDate, cboColsSettingsItemInventoryStartDateEn, False, FormMain.cboCol, Nothing, False, False, "", 0, True, -4, "", "")
                ' Without a start-date column value, the start date is twelve months before today,
                ' sent as text in the current culture's date format.
                If myStartDate = "" Then
                    myStartDate = DateAdd(DateInterval.Month, -12, Today).ToString()
                End If
                b = aQBCom.ItemInventoryAddSub(myItem, "", Desc, "", pPrice, pAI, "",
                    pAC, "",
                    pAA, "", "", "",
                    pCost, "",
                    myStartDate, Nothing, "", "", TheSKU, myTaxCode, False, pOutReason)
                If b = False And retB = vbCancel Then GoTo TheExit3 ' Then Exit Function
                ' A failed inventory add is reported here and marked bSkipLine. The jump to
                ' TheExit3 bypasses the shared failure block below, so the "already in" check
                ' never applies to inventory items.
                If Not b Then
                    pOutReason = "Failed to add inventory item=" & myItem & " Record#=" & InCntWorkingOn & " " & pOutReason
                    DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & myItem & vbTab & pOutReason,
                                               "Hit YES to continue, NO to terminate, Cancel to cancel operation",
                                               MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                    If retB = vbCancel Then GoTo TheExit3 ' Exit Function
                    bSkipLine = True
                    GoTo TheExit3 ' Function
                End If

            ElseIf UCase(Strings.Left(pItemType, 1)) = "N" Then
                'Non Inventory
                pOutOrItemType = ItemTypeEnum.NonInventory
                b = aQBCom.ItemNonInventoryAddSub(myItem, myItemExp, Desc, "", pPrice, pAI, "",
                                pAE, "", "", "",
                                pCost, Nothing, "", "", TheSKU, myTaxCode, False, pOutReason)
                ' On a non-inventory failure, No or a retB of 0 skips the row. A success whose
                ' Response has no Detail also sets bSkipLine, yet still returns True.
                If b = False And retB = vbCancel Then
                    GoTo TheExit3 ' Exit Function
                Else
                    If Not b Then
                        If retB = vbNo Or retB = 0 Then
                            bSkipLine = True
                            GoTo TheExit3 ' Exit Function
                        End If
                    End If
                    If Response Is Nothing OrElse Response.Detail Is Nothing Then
                        bSkipLine = True
                        GoTo TheExit3 ' Exit Function
                    End If
                End If
                ' The added object comes from the shared Response left by ItemNonInventoryAddSub,
                ' not from a return value. It is kept in ItemNonInventoryRet as well as pOutObj.
                ItemNonInventoryRet = Response.Detail
                pOutObj = ItemNonInventoryRet

            ElseIf UCase(Strings.Left(pItemType, 1)) = "S" Then
                'Service
                pOutOrItemType = ItemTypeEnum.Service
                ' The service add writes its result into the shared ItemServiceRet. That object
                ' becomes pOutObj and drives the custom-field and collection steps further down.
                b = aQBCom.ItemServiceAddSub(myItem, Desc, pPrice, pAI, "",
                                pAE, "", "",
                                "", myItemExp, Desc, "",
                                pCost, pVendor, ItemServiceRet, myTaxCode,
                                "", pUOM, "",
                                "", "", TheSKU, False, "", "", pOutReason)
                If Not b Then
                    If retB = vbCancel Then
                        GoTo TheExit3 ' Exit Function
                    Else
                        ' A failed service add gets its own Yes/No/Cancel prompt here, so the user
                        ' may be asked twice: once here and once in the shared failure block.
                        DoErrorsNoReturnStdCancel("Failed to add the item in QuickBooks Item=" & myItem & vbCrLf & pOutReason & " name=" & TheName & " Row=" & InCntWorkingOn,
                                                  "ERROR", "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, 7, False, False, True, 1, False, Nothing)
                        If retB = vbCancel Then
                            GoTo TheExit3 ' Exit Function
                        End If
                    End If
                    ' This check is still inside the failure branch. No, or retB left at 0, skips
                    ' the row. After Yes, the row reaches the shared failure handling only if
                    ' Response has a Detail.
                    If retB = vbNo Or retB = 0 Then
                        bSkipLine = True
                        GoTo TheExit3 ' Exit Function
                    End If
                    If Response Is Nothing OrElse Response.Detail Is Nothing Then
                        bSkipLine = True
                        GoTo TheExit3 ' Exit Function
                    End If
                End If
                pOutObj = ItemServiceRet

            Else
                ' Any other type letter is reported and leaves b False, which sends it through the
                ' shared failure block.
                Msg = "Unknown Item Type in Pre Add The Item=" & pItemType
                DoErrorsNoReturnStdCancel(Msg, ErrorToString(), "Hit YES to continue, NO to terminate, Cancel to cancel operation",
                                          MsgBoxStyle.YesNoCancel, 7, False, False, True, 1, False, Nothing)
                If retB = vbCancel Then
                    lblMsg.Text = "Operation Canceled (DTIA5332)"
                End If
                b = False
            End If

            ' The shared failure handling runs unless the user cancelled. Status 3100 with
            ' "already in" in the message is logged as INFO and returns True. Otherwise the status
            ' text, or Ern and Erd when StatusCode is 0, goes into the prompt.
            If Not b Then
                If b OrElse retB <> vbCancel Then

                    myError = "ERROR"
                    If StatusCode = 3100 AndAlso InStr(StatusMessage, "already in") > 0 Then
                        myError = "INFO"
                        Msg = "Add Item failed rec#=" & InCntWorkingOn & " " & pItem & vbCrLf & StatusCode & " " & StatusMessage
                        WriteLog(Msg, False, False, "", "", "", "", "", "", "added")
                        b = True
                        GoTo TheExit3
                    End If
                    If StatusCode <> 0 Then
                        myItemAssembly = StatusCode & " " & StatusMessage
                    Else
                        myItemAssembly = Ern & " " & Erd
                    End If
                    Msg = "Add Item failed rec#=" & InCntWorkingOn & " " & pItem & vbCrLf & myItemAssembly
                    DoErrorsNoReturn(Msg, myError & vbTab & InCntWorkingOn & vbTab & pItem & vbTab & Msg,
                                     "Hit YES to continue, NO to terminate, Cancel to cancel operation",
                                     MsgBoxStyle.YesNoCancel, 7, False, False, True, False, Nothing)
                    If retB = vbCancel Then
                        lblMsg.Text = "Operation Stopped (DTIA5341)"
                    Else
                        ' myError can only be ERROR here, so b is False on return whatever the
                        ' user answers.
                        b = (myError = "INFO")
                    End If
                End If

            ElseIf b Then
                ' On success, slot 10 of TheCountsAR goes up by one per added item, even when
                ' pOutObj is missing.
                If pOutObj Is Nothing Then
                    lblMsg.Text = "Do The Item Add - pOutObj is nothing " & pItem
                    fnDebug(lblMsg.Text, 5, False)
                Else
                    Dim myOutId As String = pOutObj.ID
                End If
                TheCountsAR(10) = TheCountsAR(10) + 1

                ' The follow-up steps key on ItemServiceRet, the object that the service add
                ' fills.
                myAsstRet = ItemServiceRet
                If Not myAsstRet Is Nothing Then
                    If Not DoCustomFldsLists(myAsstRet, pOutReason) Then
                        If retB = vbCancel Then
                            GoTo TheExit3 ' Exit Function
                        End If
                    End If
                    ' ListID and EditSequence are form-level fields and take that object's ID and
                    ' SyncToken. DoWriteLog below records ListID.
                    ListID = myAsstRet.ID
                    EditSequence = myAsstRet.SyncToken
                    If myItemInfoRet Is Nothing Then
                        myItemInfoRet = pOutObj
                    End If
                    ' b is replaced by the result of AddItemToARandCollection, so if storing the
                    ' item there fails, the method returns False even though the add itself
                    ' succeeded.
                    b = QBOAPIV3DT.QBAPIV3Cl.AddItemToARandCollection(pItem, myItemInfoRet, pOutOrItemType, pOutObj, -9999, False, Nothing, False, pOutReason)
                Else : i = i
                End If
                DoWriteLog(myItem, "", "", "", "Item", ListID, Nothing, "Added", "")
            End If

' Every early exit lands here. pOutReason carries the last reason that was set.
TheExit3:

            fnDebug("Add the Item Exit " & b & " " & pOutReason & " item=" & pItem, 5, False)
            Return b
        Catch ex As Exception
            pOutReason = "Add The Item Err=" & ex.Message
            If Not ex.InnerException Is Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If
            ' With MyTesting set, execution halts in the debugger before the report.
            If MyTesting Then
                Stop
            End If
            DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        End Try
        Return False
    End Function


    ''' <summary>
    ''' Loads FormSettings and frmImportResults, and frmFTPSettings when thisPV is above 4. The FTP
    ''' download buttons are enabled only when URL, user and password are all filled in. A failed
    ''' FormSettings load goes to CloseWmsg; the other load results do not change the outcome. After
    ''' an error is reported, the function ends with the default False.
    ''' </summary>
    Private Function LoadOtherFormsAfterQB(Optional ByRef pOutReason As String = "") As Boolean
        On Error GoTo LoadErrorAfterQB
        Dim saveFormX As Integer
        pOutReason = ""
        saveFormX = FormSettings.Left
        If Not FormSettings.Logical_Form_Load(Nothing, "") Then
            CloseWmsg("Cannot start frm Settings ")
        End If
        FormSettings.Visible = False
        If Not frmImportResults.Logical_Form_Load("") Then
            saveFormX = saveFormX
        End If
        ' CInt raises an error for non-numeric thisPV text, and that error goes to
        ' LoadErrorAfterQB.
        If CInt(thisPV) > 4 Then
            If Not frmFTPSettings.Logical_Form_Load() Then
                saveFormX = saveFormX
            Else
                With frmFTPSettings
                    If .txtFTPURL.Text <> "" AndAlso .txtFTPUser.Text <> "" AndAlso .txtFTPPw.Text <> "" Then
                        cmdFTPDownloadAndImport.Enabled = True
                        cmdFTPDownloadOnly.Enabled = True
                    End If
                End With
            End If
        End If
        Return True

LoadErrorAfterQB:
        Ern = Err.Number
        Erd = Err.Description

        Msg = "Load Other Forms After QuickBooks Err=" & Ern & " " & Erd
        If MyTesting Then
            ' Under MyTesting, Stop breaks into the debugger and Resume retries the failing
            ' statement.
            Stop : Resume
        End If
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & vbTab, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)

    End Function
    ''' <summary>
    ''' Loads FormInternal and FormSettingsBase and keeps both hidden. DebugLevel is taken from
    ''' FormInternal's debug-level box when it is not empty; Val gives 0 for "abc" and 3 for "3x".
    ''' It returns True whenever it completes, and a False from either load is ignored.
    ''' </summary>
    Private Function LoadOtherFormsB4QB() As Boolean
        Dim saveForm1 As Integer


        saveForm1 = FormInternal.Left
        FormInternal.Visible = False
        If Not FormInternal.Logical_Form_Load() Then
            saveForm1 = saveForm1
        End If
        If Not FormInternal.txtDebugLevel.Text = "" Then
            DebugLevel = Val(FormInternal.txtDebugLevel.Text)
        End If
        FormInternal.Visible = False
        FormSettingsBase.Visible = False
        If Not FormSettingsBase.Logical_Form_Load() Then
            saveForm1 = saveForm1
        End If
        FormSettingsBase.Visible = False

        Return True

    End Function


    ''' <summary>
    ''' Logs its exit with b and pOutReason, then returns b.
    ''' </summary>
    Public Function DoItemAssemblyRow(Optional ByRef pOutReason As String = "") As Boolean
        Dim i As Integer
        Dim b As Boolean

TheExit:
        If Not b Then
            i = i
        End If
        fnDebug("Do Item Assembly Row Exit " & b & " " & pOutReason, 5, False)
        Return b
' The error path clears SkipSPLs and copies lblMsg.Text into pOutReason. The caller therefore sees
' the cancel text only after Cancel; otherwise it gets whatever lblMsg already showed.
DoItemAssemblyError:
        Ern = Err.Number
        Erd = Err.Description
        ' The error number also appears in hexadecimal; for example, 13 shows as hex(D).
        Msg = "Do Item Assembly Row Err=" & Ern & " hex(" & Hex(Ern) & ") " & Erd
        If MyTesting Then
            Stop : Resume
        End If

        DoErrorsNoReturnCancelStop(Msg, "ERROR" & vbTab & Msg,
                                   "Hit YES to continue, NO to terminate, Cancel to cancel operation",
                                   MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        SkipSPLs = False
        If retB = vbCancel Then
            lblMsg.Text = "Operation Canceled Web Download (LFL01759)"
        End If
        pOutReason = lblMsg.Text
        Resume TheExit
    End Function

    ''' <summary>
    ''' Returns b, which stays False unless it is set. Errors are reported with WhereAT and the
    ''' current row, and then Resume TheExit leaves the function.
    ''' </summary>
    Private Function DoItemAssemblyHdr(ByVal MyItemRet As Object, ByVal MyORItemRet As Item, ByVal MyOrItemType As ItemTypeEnum,
                                       ByVal AA As String, ByVal AC As String, ByVal AI As String, ByVal pMyTax As String,
                                       Optional ByRef pOutReason As String = "" _
                                       ) As Boolean
        On Error GoTo DoItemAssemblyError
        Dim b As Boolean

        DoItemAssemblyHdr = b
TheExit:
        Exit Function
DoItemAssemblyError:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Do Item Assembly Hdr Err=" & Ern & " " & Erd & " " & WhereAT
        If MyTesting Then
            Stop : Resume
            GoTo TheExit
        End If
        Msg = Msg & vbCrLf & "row=" & InCntWorkingOn
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate",
                         MsgBoxStyle.YesNo, 7, True, False, True, False, Nothing)
        Resume TheExit
    End Function

    Private Function DoBuildAssembly(ByRef pItemInventoryAssemblyRet As Item,
                                     ByRef pQtyDbl As Double, Optional ByRef pClear As Object = True) As Boolean

    End Function


End Class
