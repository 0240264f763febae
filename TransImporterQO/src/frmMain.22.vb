' Pulls one import row's customer or vendor identity, transaction dates, reference number, break
' value and ship method out of the mapped file columns, reading each value from both the current
' fields (Flds) and the look-ahead fields (nxtFlds). Results come back partly through ByRef
' parameters and partly through form-level fields such as TrnsDate, NxtTrnsDate, sRefNo, NxtRefNo,
' ThisBreakData, NxtBreakData, sAcctNo, ListID and TheName, so callers must have loaded both field
' sets for the row first. When the settings call for it, an account-number lookup against parallel
' vendor or customer arrays replaces the file name, and a name combo acts as the fallback. User
' answers to error prompts come back in retB and bSkipOrder; the inventory routine only reads a
' label and reports any exception.
Imports QBOAPIV3DT.QBAPIV3Cl

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    'these came from writedataforcustomer BUT have to be instantiated BEFORE doing an do (if) (A.K.A.GetCustAddress function)

    Public Function GetDataFromFile(ByRef pThisName As String, ByRef pNxtName As String, ByRef pCBOName As ComboBox, Optional ByRef pNxtNameAcctNO As String = "", Optional ByRef pDoJobLookup As Boolean = False, Optional ByRef pOutReason As String = "") As Boolean
        ' Returns True only when a usable name was settled; every prompt, cancel, skip or error
        ' path jumps to ExitTrace with the result still False, so callers must also check retB (2
        ' means cancel) and bSkipOrder.
        Dim cnt As Integer
        Dim sName As String
        Dim bDoingAnyLookUP As Boolean
        Dim bJobLookUpReq As Boolean
        Dim bFound As Boolean
        Dim S As String
        Dim sDateData As String
        Dim sNxtTrnsDate As String
        Dim TheseFlds() As String
        Dim EntNames() As String
        Dim th1() As String

        On Error GoTo ErrHandler

        fnDebug("Get Customer Data From File Entered ", 5, False, True, True)
        pOutReason = ""
        ' The ship method is cleared on each call so a previous row's value never carries over;
        ' the mapped column wins, and the combo is used only when that yields nothing.
        ShipMethod = "" '072014
        'see if uses shipmtd from file
        If cboCol(cboColsShipMethodEn).Text <> "" Then GetIfThereEither(ShipMethod, cboColsShipMethodEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "") '031321
        If ShipMethod = "" Then ShipMethod = cboShipMethod.Text

        pThisName = ""
        pNxtName = ""
        NxtRefNo = ""
        sNxtTrnsDate = ""
        ThisBreakData = ""
        NxtBreakData = ""

        'changed really to def CNO
        S = cboCol(cboColsNameEn).Text '09/09/05
        ' In these reads, Nothing in the fifth argument takes the value from the current row and
        ' nxtFlds takes it from the look-ahead row, as the paired calls throughout show.
        GetIfThereEither(pThisName, cboColsNameEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

        If txtPrefixNames.Text <> "" And pThisName <> "" Then
            ' A tilde in the prefix becomes a space, so prefix "AB~" with name "Smith" gives "AB
            ' Smith"; an empty name gets no prefix.
            pThisName = Replace(txtPrefixNames.Text, "~", " ") & pThisName
        End If

        GetIfThereEither(pNxtName, cboColsNameEn, False, Nothing, nxtFlds, False, False, "", 0, True, -4, "", "")

        If txtPrefixNames.Text <> "" And pNxtName <> "" Then
            pNxtName = Replace(txtPrefixNames.Text, "~", " ") & pNxtName
        End If

        ' Item 0 of the premier settings list picks the main-name form of MakeCustNm; both
        ' branches assign both names from the two field sets.
        If lstOptSettingsPremier.GetItemChecked(0) = True Then
            '09/15/09 Get Main Name
            pThisName = MakeCustNm(Flds, "", "", True, "")
            pNxtName = MakeCustNm(nxtFlds, "", "", True, "")
        Else
            'use first name ONLY
            pThisName = MakeCustNm(Flds, "", sName, pDoJobLookup, "")
            pNxtName = MakeCustNm(nxtFlds, "", sName, pDoJobLookup, "")
        End If
        sDateData = GetTrnsDate(Flds, TrnsDate) '05/09/24
        ' An empty date together with retB = 2 means the user canceled inside GetTrnsDate, so the
        ' row is abandoned.
        If sDateData = "" AndAlso retB = 2 Then GoTo ExitTrace

        S = cboCol(cboColsTrnsDateEn).Text 'TrnsDateFldInFile
        If cboCol(cboColsTrnsDateEn).Text <> "" Then
            GetIfThereEither(sDateData, cboColsTrnsDateEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            If sDateData <> "" Then
                sTrnsDate = aTransImporterM.QBFixDate(sDateData)
                ' QBFixDate returning empty or an unparseable string is a hard stop for the
                ' current row; it prompts and exits with False whether or not the user canceled.
                If sTrnsDate = "" Or Not IsDate(sTrnsDate) Then
                    Msg = "Trns date is invalid (" & sDateData & "), row#=" & InCntWorkingOn
                    pOutReason = Msg
                    DoErrorsNoReturnCancelStop(Msg, "ERROR" & vbTab & InCntWorkingOn & pThisName & vbTab & Msg,
                    "Hit YES to continue, NO to terminate, Cancel to cancel operation", vbYesNo, 7, False, False, True, False, Nothing)
                    If retB = 2 Then lblMsg.Text = "Operation Canceled (GCDF1141)" : GoTo ExitTrace
                    GoTo ExitTrace
                End If
                TrnsDate = CDate(sTrnsDate)
            Else
                ' An empty date cell is not an error; the NoDateCon sentinel marks "no date" so
                ' later code can tell it from a real date.
                TrnsDate = NoDateCon '04/01/12
                sTrnsDate = ""
            End If

            ' The look-ahead date is treated leniently: empty, unconvertible or invalid values all
            ' become NoDateCon with no prompt.
            GetIfThereEither(sDateData, cboColsTrnsDateEn, False, Nothing, nxtFlds, False, False, "", 0, True, -4, "", "")
            If sDateData <> "" Then
                sNxtTrnsDate = aTransImporterM.QBFixDate(sDateData)
                If sNxtTrnsDate = "" Then
                    NxtTrnsDate = NoDateCon '04/01/12
                ElseIf IsDate(sNxtTrnsDate) Then
                    NxtTrnsDate = CDate(sNxtTrnsDate)
                Else
                    NxtTrnsDate = NoDateCon '04/01/12
                End If
            Else
                NxtTrnsDate = NoDateCon '04/01/12
            End If
        Else
            sTrnsDate = ""
            sNxtTrnsDate = ""
            TrnsDate = NoDateCon '04/01/12
            NxtTrnsDate = NoDateCon '04/01/12
        End If

        'see if uses REFNO(BATCH) from file
        sRefNo = ""
        NxtRefNo = ""

        If cboCol(cboColsRefNoEn).Text <> "" Then
            S = cboCol(cboColsRefNoEn).Text
            GetIfThereEither(sRefNo, cboColsRefNoEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            GetIfThereEither(NxtRefNo, cboColsRefNoEn, False, Nothing, nxtFlds, False, False, "", 0, True, -4, "", "")
        End If

        If cboCol(cboColsBreakOnEn).Text <> "" Then
            S = cboCol(cboColsBreakOnEn).Text
            GetIfThereEither(ThisBreakData, cboColsBreakOnEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            GetIfThereEither(NxtBreakData, cboColsBreakOnEn, False, Nothing, nxtFlds, False, False, "", 0, True, -4, "", "")
        End If

        'auto lookup could only be for ACCTNO
        sAcctNo = ""

        ' The three arrays are parallel (account numbers, names, IDs share an index), copied from
        ' the vendor set for vendor-side templates or ChksARs(5), else from the customer set.
        If aTransImporterM.FormInternal.optTempVendorCredit.Checked = True _
        OrElse aTransImporterM.FormInternal.optTempBillPaymentCheck.Checked = True _
           OrElse aTransImporterM.FormInternal.optTempBill.Checked = True _
           OrElse ChksARs(5).Checked = True Then

            TheseFlds = VB6CopyArray(VendorAccntNoAR)
            EntNames = VB6CopyArray(VendorNameAR)
            th1 = VB6CopyArray(VendorIDAR)
        Else
            TheseFlds = VB6CopyArray(CustomerAccntNoAR)
            EntNames = VB6CopyArray(CustomerFNAR)
            th1 = VB6CopyArray(CustomerIDAR)
        End If

        If bJobLookUpReq = False Then
            ' AndAlso binds tighter than OrElse, so this is (name empty and option 2) or option 3;
            ' with option 3 checked the lookup is required even when a name was found.
            bJobLookUpReq = pThisName = "" AndAlso lstOptSettingsPro.GetItemChecked(2) OrElse lstOptSettingsPro.GetItemChecked(3) 'always do a serch on employees since could be a vendor 0102/13
        End If
        ' Customer lookup via options 6 and 7 is considered only when no earlier rule required a
        ' lookup, the vendor and purchase-neither templates are off and Chks(1) is on.
        If Not bJobLookUpReq AndAlso aTransImporterM.FormInternal.optTempVendors.Checked = False _
        AndAlso aTransImporterM.FormInternal.optTempPurchaseNeither.Checked = False _
        AndAlso aTransImporterM.FormInternal.Chks(1).Checked = True Then

            bJobLookUpReq = pThisName = "" AndAlso lstOptSettingsPro.GetItemChecked(6) OrElse lstOptSettingsPro.GetItemChecked(7) 'do a serch on Customers
        End If
        If bJobLookUpReq = False Then
            ' Option 4 requires the lookup only when no name came from the file; option 5 forces
            ' it regardless.
            If aTransImporterM.FormInternal.optTempCustomers.Checked = True _
            OrElse aTransImporterM.FormInternal.optTempSalesNone.Checked = False Then '02/05/15
                '02/20/09 see if currently checked for doing name lookup
                bJobLookUpReq = lstOptSettingsPro.GetItemChecked(4) _
                AndAlso pThisName = "" 'can't just do a lookup since we don't have cust# or id
                If bJobLookUpReq = False Then bJobLookUpReq = lstOptSettingsPro.GetItemChecked(5)
            End If
        End If

        'when we DO a lookup pThisName = "" (at getcustadder routine
        fnDebug("Get Data From File use Accnt Look UP=" & bJobLookUpReq & "/" & pThisName & "/" & bDoingAnyLookUP, 5, False, True, True)

        If bJobLookUpReq = False Then GoTo NotLookUpByNm
NotLookUpByNm:

        ' A lookup needs the account-number column mapped; the current row's number drives the
        ' search and the next row's number is returned in pNxtNameAcctNO.
        If bJobLookUpReq = True And cboCol(cboColsAcctNoEn).Text <> "" Then '110216
            GetIfThereEither(sAcctNo, cboColsAcctNoEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            If cboCol(cboColsAcctNoEn).Text = "" Then
                pNxtNameAcctNO = ""
            Else
                GetIfThereEither(pNxtNameAcctNO, cboColsAcctNoEn, False, Nothing, nxtFlds, False, False, "", 0, True, -4, "", "")
                cnt = cnt
            End If

            sName = UCase(sAcctNo)
            If sName <> "" Then
                bDoingAnyLookUP = True
                'First see if same case
                cnt = Array.IndexOf(TheseFlds, sAcctNo)
                If cnt < 0 Then cnt = Array.IndexOf(TheseFlds, sName)
                If cnt < 0 Then cnt = 0

                ' Blank account entries are skipped, and the first case-insensitive match sets the
                ' name, TheName and ListID from the same index.
                For cnt = cnt To UBound(TheseFlds)
                    S = UCase(TheseFlds(cnt))
                    If S <> "" Then
                        If S = sName Then
                            pThisName = EntNames(cnt) '041110 vendor name from array
                            TheName = pThisName
                            ListID = th1(cnt)
                            bFound = True
                            Exit For
                        End If
                    End If
                Next 'cnt
            End If
        ElseIf bJobLookUpReq = True And cboCol(cboColsAcctNoEn).Text = "" Then
            cnt = cnt
        End If

        If bFound = False Then cnt = cnt

        fnDebug("Get Data From File DoingAnyLookUp and LookUpFnd=" & bDoingAnyLookUP & bFound, 5, False, True, True)
        DoEvents()
        ' DoEvents lets the UI run a stop request; the flag is reset so the next run starts clean,
        ' and retB = 2 reports a cancel to the caller.
        If bStop = True Then
            bStop = False
            retB = 2
            GoTo ExitTrace
        End If
        If bDoingAnyLookUP = True Then
            ' After a lookup the next name is forced equal to this one, so a failed lookup leaves
            ' both empty.
            If bFound = False Then pThisName = ""
            pNxtName = pThisName

            If pThisName = "" Then
                ' With no default name the row can only be skipped; bSkipOrder tells the caller to
                ' drop the transaction.
                If pCBOName.Text = "" Then
                    Msg = "No account found for record at row=" & InCntWorkingOn & ", accnt=" & sAcctNo
                    pOutReason = Msg
                    DoErrorsNoReturnCancelStop(Msg, "ERROR" & vbTab & InCntWorkingOn & vbTab & vbTab & Msg,
                    "Hit YES to Continue skipping transaction, No to terminate program, Cancel to cancel import", vbYesNo, 7, False, False, True, False, Nothing)
                    If retB = 2 Then lblMsg.Text = "Canceled (GDFF02076)" : GoTo ExitTrace
                    bSkipOrder = True
                    GoTo ExitTrace
                Else
                    Msg = "No account found for record at row=" & InCntWorkingOn & ", accnt=" & sAcctNo & vbNewLine & "Use default customer (" & pCBOName.Text & ")"
                    pOutReason = Msg
                    DoErrorsNoReturn(Msg, "ERROR" & vbTab & InCntWorkingOn & vbTab & vbTab & Msg,
                    "Hit Yes to continue using default customer, No to terminate, Cancel to skip transaction", vbYesNoCancel, 7, False, False, True, False, Nothing)
                    ' Only Yes substitutes the default name and returns True; any other answer
                    ' marks the transaction skipped.
                    If retB = MsgBoxResult.Yes Then
                        pThisName = pCBOName.Text
                        pNxtName = pThisName
                        GetDataFromFile = True
                        GoTo ExitTrace
                    End If
                    bSkipOrder = True
                    GoTo ExitTrace

                End If
            End If
        ElseIf bDoingAnyLookUP = True And bFound = False Then
            fnDebug("Get Data From File doing lookup and NOT FOUND " & UBound(TheseFlds), 5, False, True, True)
        End If

        ' Without a lookup, the default combo fills whichever of the two names is still empty.
        If bDoingAnyLookUP = False Then
            If pCBOName.Text <> "" Then
                If pNxtName = "" Then pNxtName = pCBOName.Text

                If pThisName = "" Then pThisName = pCBOName.Text
            End If
        End If

        GetDataFromFile = True

ExitTrace:
        fnDebug("Get Data from File exit " & GetDataFromFile & " " & pOutReason, 5, False, True, True)
        Exit Function

ErrHandler:
        ' Err state is captured first because building the message and showing the dialog could
        ' replace it.
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Get Customer Data From File Err=" & Ern & " " & Erd
        ' In testing mode the debugger halts and Resume retries the failing statement.
        If MyTesting = True Then Stop : Resume
        retB = 0
        Msg = "The program had an error trying to Get Customer Data from file, around row=" & InCntWorkingOn & vbNewLine & Msg
        Msg = Msg & vbNewLine & "row=" & InCntWorkingOn
        pOutReason = Msg
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & Msg,
        "Hit YES to continue, NO to terminate",
        vbYesNo, 7, False, False, True, False, Nothing)
        ' Resume ExitTrace clears the error and leaves through the normal exit, so the function
        ' returns False with pOutReason set.
        Resume ExitTrace
    End Function

    ''' <summary>
    ''' Reads a column label under nested Try blocks and, if anything escapes, builds pOutReason
    ''' from the exception and any inner exception, then shows a CRITICAL prompt.
    ''' </summary>
    Public Function DoInventoryStuff(Optional ByRef pOutReason As String = "") As Boolean
        Dim i As Integer
        Dim S As String
        Try
            Try
                ' i is never assigned, so this reads label index 0; a failure here is caught
                ' locally and only Err.Number is kept.
                S = lblCboCols(i).Text
            Catch ex1 As Exception
                Ern = Err.Number
            End Try
            Ern = Err.Number
        Catch ex As Exception
            Ern = Err.Number
            Erd = ex.Message
            ' Appending the inner exception's message gives the prompt and the caller the
            ' underlying cause, not just the wrapper text.
            pOutReason = "Do Inventory Stuff Err=" & Err.Number & " " & ex.Message
            If Not ex.InnerException Is Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If

            S = Microsoft.VisualBasic.Right(ex.StackTrace, 20)
            If MyTesting = True Then Stop

            ' The log line carries the row counter and TheName, so the message can be traced to
            ' the record being processed.
            DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason,
            "Hit YES to continue, NO to terminate",
            vbYesNo, 7, False, False, True, False, Nothing)
        End Try

    End Function

End Class
