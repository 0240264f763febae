' Adds QuickBooks Online transaction lines and fills payment-terms combo boxes for the main import
' form, plus two handlers that open folders in Explorer. LineAdd picks the transaction kind from
' the template radio buttons on FormInternal. When asked, it first starts the header through the
' matching aQBCom *AddSub call, then adds the line through the matching *LineAddSub call,
' reporting failure as a False result with text in the ByRef pOutReason. PopulateCBOTerms reads
' the shared TermsCollection into each passed combo box and leaves the last date-driven term in
' DateDrivenTermsRet. Exceptions in both functions go to DoErrorsNoReturn and both log entry and
' exit through CommonM.fnDebug.
Imports System.Math
Imports System.Data.OleDb
Imports System.Reflection
Imports DevDefined.OAuth.Consumer
Imports OAuthAppLib
Imports System.Web
Imports System.Security.Cryptography.X509Certificates
Imports Newtonsoft.Json
Imports System.Runtime.InteropServices

Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.DataService
Imports Intuit.Ipp.Diagnostics
Imports Intuit.Ipp.LinqExtender
Imports Intuit.Ipp.QueryFilter
Imports Intuit.Ipp.Security
Imports Microsoft.Office.Interop.Excel
Imports QBOAPIV3DT

Imports Attach = Intuit.Ipp.Data.Attachable

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when a transaction branch ran and the header reference it read on entry
    ''' (InvoiceAdd, CreditMemoAdd or SalesReceiptAdd) is set. Every GoTo GetOut after a failed
    ''' sub-call returns False with pOutReason as that call left it. With pDoTransAdd False the
    ''' header call is skipped and only the line is added.
    ''' </summary>
    Public Function LineAdd(ByVal pName As String, Optional pDate As String = "", Optional pItem As String = "", Optional pQty As String = "", Optional pPrice As String = "",
                            Optional pAmt As String = "", Optional pDesc As String = "", Optional pDoTax As Boolean = True,
                            Optional pShipMethod As String = "", Optional pTemplate As String = "", Optional pRep As String = "", Optional pClass As String = "", Optional pClassListID As String = "",
                            Optional pPending As Boolean = False, Optional pGroup As Boolean = False, Optional pServiceDate As String = "", Optional pPONum As String = "",
                            Optional pMemo As String = "", Optional pAccntRec As String = "", Optional pListID As String = "", Optional pRefNo As String = "",
                            Optional pItemListID As String = "", Optional pTaxCode As String = "", Optional pDoTransAdd As Boolean = True, Optional pBlankLine As Boolean = False,
                            Optional pInventorySite As String = "", Optional ByVal pCost As String = "", Optional ByRef pOutReason As String = "") As Boolean

        Dim i As Integer, V As String, Ret As Boolean = False, RefNum As String
        Dim TheMemo As String = pMemo
        Try

            CommonM.fnDebug("Line Add Entered " & pItem & "/" & pAmt, 5, False, True, True)


            ' A non-empty TheRefNo overrides pRefNo, so pRefNo "100" with TheRefNo "200" gives
            ' RefNum "200". RefNum is passed only to the sales receipt header.
            RefNum = pRefNo
            V = TheRefNo
            If (V <> "") Then RefNum = V


            Dim tObj As Object = Nothing
            Dim TheDefaultItem As String, ItemRet As Intuit.Ipp.Data.Item, ItemFromQBO As Intuit.Ipp.Data.Item,
                TheIntuitType As ItemTypeEnum, PassedRequired As Boolean,
                TheDefaultSetting As Collection, DontDoSub As Boolean, TheDesc As Boolean, DoSubC As Boolean, TheEntity As String,
                TheFactor As Short = -9, AccountCodeC As String, doQB As Boolean, TheItemName As String,
                ItemList As List(Of Intuit.Ipp.Data.Item)

            B = FormSettingsBase.optItemQuery(0).Checked
            B1 = True

            ' The item lookup runs only when item-query option 0 is checked and ThisItemNdx is
            ' negative but not -99999939. All ByRef outputs are reset first so GetThisItemNdx
            ' starts from known values. Its result is stored back in ThisItemNdx, so once it is
            ' non-negative later calls skip the lookup.
            If QBAPIV3Cl.ThisItemNdx < 0 AndAlso B AndAlso QBAPIV3Cl.ThisItemNdx <> -99999939 Then
                i = -4
                TheDefaultItem = ""

                ItemRet = Nothing : ItemFromQBO = Nothing
                TheIntuitType = Nothing
                PassedRequired = False
                TheDefaultSetting = Nothing
                DontDoSub = False
                TheDesc = False
                DoSubC = True
                TheEntity = ""
                TheFactor = -9
                doQB = True
                TheItemName = ""
                ItemList = Nothing
                AccountCodeC = ""

                QBAPIV3Cl.ThisItemNdx = QBAPIV3Cl.GetThisItemNdx(pItem, i, TheDefaultItem, True, ItemRet, ItemFromQBO, TheIntuitType, PassedRequired, TheDefaultSetting, DontDoSub, TheDesc,
                                          DoSubC, TheEntity, TheFactor, "", "", "", 0, False, False, False, "",
                                          doQB, TheItemName, ItemList, AccountCodeC)

            End If


            ' The radio buttons are tested in the order invoice, credit memo, sales receipt,
            ' estimate. The estimate branch does nothing, so tObj stays Nothing and the reason
            ' becomes "No Trans Created".
            If (FormInternal.optTempInvoice.Checked) Then
                tObj = InvoiceAdd
                If pDoTransAdd Then
                    ' An empty customer name records a reason with the current row, but execution
                    ' still goes on to the header call.
                    If (pName = "") Then
                        i = i
                        pOutReason = "Customer is missing for line add row#=" & Row & " (LADD)"
                    End If

                    If (aQBCom.InvoiceAddSub(pName, "", pShipMethod, TheMemo, pAccntRec, "", "", "", "", "", pRep, "", "", "", "", "", False, False, False, "", "", Nothing, Nothing,
                                         Nothing, True, "", "", "", "", "", "", "", 0D, True, "", False, Nothing, False, Nothing, True, "", "", "", "", "",
                                         Date.MinValue, "", True, True, True, "") = False) Then
                        GoTo GetOut
                    End If
                End If
                If aQBCom.InvoiceLineAddSub(pName, IPPLineAR, pDate, pServiceDate, "", "", pItem, True, pQty, pPrice, pAmt, pDesc, "", pDoTax, pPending, pShipMethod, "", "", "", "", "", "",
                                           pGroup, "", "", "", False, "", Nothing, "", pTaxCode, "", pInventorySite, False, "", "", "", pBlankLine, False, Nothing, "", "", pOutReason) = False Then
                    GoTo GetOut
                End If
            ElseIf (FormInternal.optTempCreditMemo.Checked) Then
                tObj = CreditMemoAdd
                If (pDoTransAdd) Then
                    If aQBCom.CreditMemoAddSub(pName, "", TheMemo, "", "", "", TemplateSales, "", pShipMethod, pRep, "", "", "", "", "", False, False, False, "", "",
                                           Nothing, Nothing, pAccntRec, "", Nothing, True, False, "", "", "", "", "", "", Nothing, "", "", Date.MinValue, "", "",
                                           True, 0D, "", False, "", "", "", "", "", "") = False Then GoTo GetOut
                End If
                ' When item 13 of lstOptSettingsPro is checked, Abs drops the sign of each
                ' non-empty quantity, price and amount, so a FixVal result of -3 is stored back as
                ' "3". Empty strings are left as they are.
                If lstOptSettingsPro.GetItemChecked(13) Then
                    If pQty <> "" Then pQty = Abs(FixVal(pQty, False, True))
                    If pPrice <> "" Then pPrice = Abs(FixVal(pPrice, False, True))
                    If pAmt <> "" Then pAmt = Abs(FixVal(pAmt, False, True))
                End If
                If aQBCom.CreditMemoLineAddSub(IPPLineAR, "", "", pServiceDate, pItem, pQty, pPrice, pAmt, pDesc, pDoTax, "", "", "", "", "",
                                               "", "", "", "", pGroup, "", "", "", False, "", Nothing, "", pTaxCode, "", "", "", False, "", Nothing,
                                               pInventorySite, pOutReason) = False Then GoTo GetOut
            ElseIf (FormInternal.optTempSalesReceipt.Checked) Then
                tObj = SalesReceiptAdd
                If (pDoTransAdd) Then
                    ' V still holds TheRefNo and is passed with index 116 to GetIfThereEither. If
                    ' V is empty afterwards, B4DLM of the default account combo text is used, and
                    ' V becomes the account argument of the receipt header.
                    i = 116

                    GetIfThereEither(V, i, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

                    If (V = "") Then
                        V = B4DLM(cboAccnt2Default.Text, "", "", Nothing)
                    End If
                    If aQBCom.SalesReceiptAddSub(pName, "", TheMemo, Nothing, Nothing, "", "", "", "", Nothing, Nothing, pRep, "", "", "", "", "", "", "", "",
                         "", RefNum, Nothing, False, True, "", "", "", "", "", "", pShipMethod, "", "", "", "", "", 0D, "", True,
                         Nothing, V, "", "", "", False, Nothing, "", "", "", "", Date.MinValue, pOutReason) = False Then GoTo GetOut
                End If

                ' The line tax flag is True only when pDoTax is True and TaxCodeDefaultToQBBol is
                ' False. When TaxCodeDefaultToQBBol is True the flag is False regardless of
                ' pDoTax.
                B3 = pDoTax And Not TaxCodeDefaultToQBBol
                If aQBCom.SalesReceiptLineAddSub(pName, IPPLineAR, pDate, "", "", pItem, pQty, pPrice, pAmt, pDesc, B3, pPending, pShipMethod, pTemplate, "", "", "", "", "", "", pServiceDate, False, "",
                                                Nothing, "", pTaxCode, "", "", False, "", False, "", pInventorySite, "", False, "", "", "", "", "", "", "", "", False, Nothing, False, pOutReason) = False Then GoTo GetOut
            ElseIf (FormInternal.optTempEstimate.Checked) Then
            End If

            If (tObj IsNot Nothing) Then
                Ret = True
            Else
                pOutReason = "No Trans Created "
            End If


        Catch ex As Exception
            ' Ern and Erd keep the error number and message in shared fields. pOutReason adds the
            ' inner exception message so the caller sees the underlying cause.
            Ern = Err.Number : Erd = ex.Message

            pOutReason = "Line Add Err=" & Err.Number & " " & ex.Message

            If (ex.InnerException IsNot Nothing) Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If

            Dim StackInfo As String = Strings.Right(ex.StackTrace, 20)
            ' With MyTesting set, execution pauses in the debugger before the error is reported.
            If MyTesting Then Stop
            ' Reported as CRITICAL with the input count, name and reason separated by tabs.
            ' Control then falls to GetOut with Ret still False.
            Call DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7,
                                  False, False, True, False, Nothing)

        End Try
' Every path, including failed sub-calls and exceptions, logs the result, the reason and the item
' here at debug level 5.
GetOut:
        CommonM.fnDebug("Line Add Exit " & Ret & " " & pOutReason & " item=" & pItem, 5, False, True, True)


        Return Ret

    End Function

    Private Sub mnuViewDebugLogs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewDebugLogs.Click
        On Error Resume Next        'Just in case the winDIR (command.COM) is wrong???
        Dim X As String
        ' The quotes keep a path containing spaces as one Explorer argument, and /e opens it in
        ' explorer view. Shell's result goes to retB, and On Error Resume Next drops any launch
        ' error.
        X = WinDir & "\Explorer.exe /e, """ & OSCommon.AppDataLocalPath & """"
        retB = Shell(X, vbNormalFocus)
    End Sub

    Private Sub lblWorkingFolder_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblWorkingFolder.DoubleClick
        On Error Resume Next        'Just in case the winDIR (command.COM) is wrong???
        Dim X As String
        ' Same Explorer launch as the debug-log menu, but opening ProdPath when the label is
        ' double-clicked.
        X = WinDir & "\Explorer.exe /e, """ & ProdPath & """"
        retB = Shell(X, vbNormalFocus)
    End Sub

    ''' <summary>
    ''' Each element of pCBOCOL is taken as a ComboBox. Returns False with "Collection is nothing"
    ''' and leaves the combos untouched when TermsCollection is not loaded.
    ''' </summary>
    Public Function PopulateCBOTerms(ByRef pCBOCOL As Object, Optional ByRef pExtra As Object = Nothing,
            Optional ByRef pOutReason As String = "") As Boolean

        Dim Ret As Boolean, TheDef As String, myCBO As ComboBox, i As Short, TermObj As Object
        pOutReason = ""

        Try
            CommonM.fnDebug("Populate CBO Terms Entered ", 5, False, True, True)

            If (TermsCollection Is Nothing) Then
                pOutReason = "Collection is nothing"
                GoTo GetOut
            End If

            For Each myCBO In pCBOCOL
                CBO = myCBO
                ' Each combo is rebuilt from scratch: a blank first entry, then pExtra (every
                ' element if it is an array, otherwise the single value), then the terms. For
                ' example, pExtra {"Net 10","COD"} with two active terms gives five items.
                CBO.Items.Clear()
                CBO.Items.Add("")
                If (Not IsNothing(pExtra)) Then
                    If (IsArray(pExtra) = True) Then
                        For i = 0 To UBound(pExtra)
                            CBO.Items.Add(pExtra(i))
                        Next i
                    Else
                        CBO.Items.Add(pExtra)
                    End If
                End If
                For Each Term In TermsCollection
                    TermObj = Nothing
                    ' B starts True, so a term whose Active value comes back empty is still
                    ' listed. Only STANDARD and DATE_DRIVEN types set TermObj; terms of any other
                    ' type are skipped.
                    B = True
                    If Term.Type = Intuit.Ipp.Data.SalesTermTypeEnum.STANDARD.ToString Then
                        TermObj = Term
                        qbCommonQBOV3.SalesTermTypeEnum = Intuit.Ipp.Data.SalesTermTypeEnum.STANDARD
                        QBAPIV3Cl.QBGetVal(Term.Active, TheDef, False, False, False)
                        If (TheDef <> "") Then B = TheDef  'only when explicitly False does it get set to false
                    ElseIf Term.Type = Intuit.Ipp.Data.SalesTermTypeEnum.DATE_DRIVEN.ToString Then
                        TermObj = Term
                        ' DateDrivenTermsRet is shared state. After the loops it holds the last
                        ' date-driven term seen, whether or not that term is active.
                        DateDrivenTermsRet = Term
                        QBAPIV3Cl.QBGetVal(DateDrivenTermsRet.Active, TheDef, False, False, False)
                        If (TheDef <> "") Then B = TheDef  'only when explicitly False does it get set to false
                    End If

                    ' TheDef, which held the Active text, is reused here for the term name that is
                    ' added to the list.
                    If (TermObj IsNot Nothing AndAlso B = True) Then
                        TheDef = TermObj.Name
                        CBO.Items.Add(TheDef)
                    End If
                Next
            Next


            ' Reached only after every combo has been filled, so True means all of them were
            ' rebuilt.
            Ret = True


        Catch ex As Exception
            Ern = Err.Number : Erd = ex.Message

            pOutReason = "Populate CBO Terms  Err=" & Err.Number & " " & ex.Message

            If (ex.InnerException IsNot Nothing) Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If

            Dim StackInfo As String = Strings.Right(ex.StackTrace, 10)
            If MyTesting Then Stop
            ' Same reporting as in LineAdd but at ERROR level. The combos may already be partly
            ' filled when this happens.
            Call DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7,
                                  False, False, True, False, Nothing)

        End Try
GetOut:
        ' Logs the result and reason on every path, including the early exit for a missing
        ' TermsCollection.
        CommonM.fnDebug("Populate CBO Terms Exit " & Ret & " " & pOutReason, 5, False, True, True)

        Return Ret

    End Function

End Class
