' Part of the main import form: it looks up vendor credit transactions in a cache held by
' qbCommonQBOV3, builds a line description from mapped input columns, finds a class index by name,
' and resets the transaction-type options. It also lets the user pick an input file and then
' points the file list, pattern and file watcher at that file's folder. GetDesc reads the current
' record through Flds and GetIfThereEither and leaves its text in the form-level Desc.
' DoDispFolderBrowse and cmdNavigateBrowse_Click share lblPath, filInput, Fn and Pth. The
' MainComplete flag is cleared while options are reset, and DoDispFolderBrowse does nothing unless
' it is set.
Imports Microsoft.VisualBasic.Compatibility
Imports System.IO
Imports DevDefined.OAuth
Imports Intuit.Ipp.QueryFilter
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.DataService
Imports Intuit.Ipp.Security
Imports System.Management
Imports AaaTeXFTPclient
Imports MiscSupport
Imports System.ComponentModel
Imports System.Web
Imports QBOAPIV3DT

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Finds every cached vendor credit whose reference number and vendor name both match, ignoring
    ''' case, and returns True if at least one does. The matching cache row indexes go to
    ''' qbCommonQBOV3.VendorCreditAnsPtrsAR, the transaction numbers go to pOutTxnAR, and the match
    ''' count goes to VendorCreditAnsPtr. For example, matches at rows 3 and 7 give AnsPtrsAR = {3,
    ''' 7, 0}, pOutTxnAR = {txn(3), txn(7), Nothing} and AnsPtr = 2. With an empty cache the result
    ''' is False and both arrays keep an upper bound of 3.
    ''' </summary>
    Function GetVendorCreditTxnID(ByRef pFndNm As Object, ByRef pFndRefNo As Object, ByRef pOutTxnAR As Object, Optional ByRef pFndAmt As Object = Nothing) As Boolean
        Dim xFndRt As Boolean
        Dim xPtr As Integer
        Dim xVendName As String = ""
        Dim xVendFundRef As String = ""
        Dim xIgnRowAR() As Boolean

        ' The answer count is reset on each call, so earlier results are discarded.
        qbCommonQBOV3.VendorCreditAnsPtr = 0
        ReDim pOutTxnAR(qbCommonQBOV3.VendorCreditAnsPtr + 3)
        ReDim qbCommonQBOV3.VendorCreditAnsPtrsAR(qbCommonQBOV3.VendorCreditAnsPtr + 3)
        xVendName = UCase(pFndNm)
        xVendFundRef = UCase(pFndRefNo)
        ReDim xIgnRowAR(qbCommonQBOV3.VendorCreditCachePtr)
        ' Only the first VendorCreditCachePtr entries are scanned; the name, reference number and
        ' transaction arrays are read at the same index.
        For xPtr = 0 To qbCommonQBOV3.VendorCreditCachePtr - 1
            If xVendFundRef = UCase(qbCommonQBOV3.VendorCreditCacheRefNoAR(xPtr)) And xVendName = UCase(qbCommonQBOV3.VendorCreditCacheNameAR(xPtr)) And Not xIgnRowAR(xPtr) Then
                xFndRt = True
                If qbCommonQBOV3.VendorCreditAnsPtr > UBound(qbCommonQBOV3.VendorCreditAnsPtrsAR) Then
                    ReDim Preserve pOutTxnAR(qbCommonQBOV3.VendorCreditAnsPtr + 3)
                End If
                ' pOutTxnAR already reaches index AnsPtr, from the first ReDim or the trim after
                ' the last match. Only the pointer array is grown here, before both are written.
                ReDim Preserve qbCommonQBOV3.VendorCreditAnsPtrsAR(qbCommonQBOV3.VendorCreditAnsPtr + 3)
                qbCommonQBOV3.VendorCreditAnsPtrsAR(qbCommonQBOV3.VendorCreditAnsPtr) = xPtr
                pOutTxnAR(qbCommonQBOV3.VendorCreditAnsPtr) = qbCommonQBOV3.VendorCreditCacheTxnNOAR(xPtr)
                qbCommonQBOV3.VendorCreditAnsPtr += 1
                ' Both arrays are trimmed to an upper bound equal to the new count, which leaves
                ' one empty slot after the last match.
                ReDim Preserve pOutTxnAR(qbCommonQBOV3.VendorCreditAnsPtr)
                ReDim Preserve qbCommonQBOV3.VendorCreditAnsPtrsAR(qbCommonQBOV3.VendorCreditAnsPtr)
            End If
        Next xPtr
        GetVendorCreditTxnID = xFndRt
    End Function
    Function VendorCreditQuerySubObso(ByRef pName As String, Optional ByRef pRefNo As String = "", Optional ByRef pFromDate As String = "", Optional ByRef pToDate As String = "", Optional ByRef pGetLines As Boolean = False, Optional ByRef pMaxNum As String = "", Optional ByRef pColTrns As Object = Nothing, Optional ByRef pColLines As Object = Nothing, Optional ByRef pPaidStatus As String = "", Optional ByRef pTxnIDAR As Object = Nothing, Optional ByRef pDoCollection As Object = True, Optional ByRef pUseIteration As Boolean = True, Optional ByRef pIterationMax As Short = 500) As Boolean
        Return True
        Exit Function
ERH:

        MsgBox("VendorCredit Query Sub " & Err.Description, MsgBoxStyle.Exclamation, "Error")
        Exit Function
        pRefNo = pRefNo
        pFromDate = pFromDate
        pToDate = pToDate
        pGetLines = pGetLines
        pMaxNum = pMaxNum
        pColTrns = pColTrns
        pColLines = pColLines
        pPaidStatus = pPaidStatus
        pTxnIDAR = pTxnIDAR
        pIterationMax = pIterationMax
        pDoCollection = pDoCollection
        Exit Function
ERH1:

        Ern = Err.Number
        Erd = Err.Description
        Msg = "Vendor Credit Query Sub Err= " & Ern & " " & Erd

        If MyTesting Then Stop : Resume Next
        If MyTesting = False Then
            TlbStatusImport.ButtonClick = 7
        End If
        Err.Clear()
    End Function


    ''' <summary>
    ''' Both the button and the menu item call DoAPPDisconnect; the error text it returns is not
    ''' read.
    ''' </summary>
    Private Sub cmdDisconnect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDisconnect.Click
        Dim pError As String = ""
        DoAPPDisconnect(pError)
    End Sub

    Private Sub mnuDisconnectQB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDisconnectQB.Click
        Dim xError As String = ""
        DoAPPDisconnect(xError)
    End Sub
    ''' <summary>
    ''' Builds the description for the current record. Mapped columns 7 to 16 come first, then 109
    ''' to 114, and each is read with pOffSet and passed through DoCustomDescFld. Non-blank values
    ''' are joined with strDescSep. Then escape tokens are expanded and the result is stored in
    ''' Desc. For example, "Widget" and "Blue" with separator " - " build "Widget - Blue - ", and
    ''' the trailing separator is then dropped unless chkDescSepAppend is checked.
    ''' </summary>
    Public Function GetDesc(Optional ByVal pOffSet As Integer = 0, Optional ByVal pForItemBol As Boolean = True, Optional ByRef pOutReason As String = "") As String
        Dim i As Integer
        Dim xFld As String
        Dim xDum As Integer
        Dim xDesc As String
        Dim xCntr As Integer
        Dim xTemp As String
        Dim xCol As Integer
        Dim xFldNm As String
        Dim xDumB As Boolean
        Dim xNum As Integer
        Dim xNam As String
        Dim xXfld As String
        Dim xDescField As Integer
        Dim xTot As Integer

        Try
            WhereAT = "Get Desc Entered " & pForItemBol
            pOutReason = ""
            If pForItemBol AndAlso DoingQBOE AndAlso QBAPIV3Cl.ThisItemNdx > -1 Then
                If Desc = "" Then
                    Desc = QBAPIV3Cl.ItemXDescAR(QBAPIV3Cl.ThisItemNdx)
                    DescPurchase = QBAPIV3Cl.ItemXDescPurchAR(QBAPIV3Cl.ThisItemNdx)
                End If
            End If
            xTemp = ""
            WhereAT = "Get Desc B4 Loop 1 "
            For i = 7 To 16
                WhereAT = "Get Desc Loop 1 " & i
                xFld = cboCol(i).Text
                If xFld <> "" Then
                    xXfld = xFld
                    xDumB = False
                    xNum = -4
                    xNam = ""
                    Call GetIfThereEither(xDesc, i, xDumB, Nothing, Nothing, False, False, "", pOffSet, True, xNum, "", xNam)

                    xDesc = FormSettings.DoCustomDescFld(xDesc, i, cboCol(i).Text, "")
                    If Len(xDesc) > 0 Then
                        ' Trim runs before the separator is added, so the separator sits between
                        ' values and keeps its own spacing.
                        xTemp = Trim(xTemp & xDesc) & strDescSep
                    End If
                    xCntr = xCntr
                End If
            Next i

            WhereAT = "Get Desc B4 Loop 2 "
            For i = 109 To 114
                WhereAT = "Get Desc Loop 2 " & i
                xFld = cboCol(i).Text
                If Len(xFld) > 0 Then
                    xXfld = xFld
                    xDumB = False
                    xNum = -4
                    xNam = ""
                    Call GetIfThereEither(xDesc, i, xDumB, Nothing, Nothing, False, False, "", pOffSet, True, xNum, "", xNam)
                    xDesc = FormSettings.DoCustomDescFld(xDesc, i, cboCol(i).Text, "")

                    If Len(xDesc) > 0 Then
                        xTemp = Trim(xTemp & xDesc) & strDescSep
                    End If
                End If
            Next i
            WhereAT = "Get Desc After Loops "
            ' Horizontal descriptions read N extra fields straight after the last mapped
            ' description column. For example, a column index of 20, offset 0 and a max of 3 read
            ' Flds(21), Flds(22) and Flds(23).
            If pForItemBol AndAlso Val(txtHorizontalMaxDesc.Text) > 0 AndAlso thisPV >= 7 Then
                WhereAT = "Get Desc After Loops AAAA "
                xDum = CInt(Val(txtHorizontalMaxDesc.Text))

                xDescField = Col2Int(xXfld, Nothing, "", -9, "", 0, "") + pOffSet
                xNum = CInt(Val(txtHorizontalMaxDesc.Text))

                For xTot = 1 To xNum
                    WhereAT = "Get Desc After Loops AAAA Loop " & xTot
                    xDesc = Trim(Flds(xDescField + xTot))

                    If Len(xDesc) > 0 Then
                        xTemp = Trim(xTemp & xDesc) & strDescSep
                    End If
                Next
            End If
            WhereAT = "Get Desc After IT "

            If Not chkDescSepAppend.Checked Then
                If Strings.Right(xTemp, Len(strDescSep)) = strDescSep Then
                    xTemp = Strings.Left(xTemp, Len(xTemp) - Len(strDescSep))
                End If
            End If
            WhereAT = "Get Desc B4 DoCommonTranslate "
            ' The translate call may rewrite xTemp in place; a False return does not stop the
            ' method.
            If Not DoCommonTranslate(Nothing, -3, Nothing, xTemp, pOutReason) Then
                xCntr = xCntr
            End If

            GetDesc = Replace(xTemp, "™", " ")

            GetDesc = Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(GetDesc, FormInternal.txtSpaceReplace.Text, " "), "<br>", vbNewLine), "<br />", vbNewLine), "<p>", vbCr), "{NL}", vbCrLf), "{CR}", vbCr), "{LF}", vbLf), "\n", vbCrLf), "\l", vbLf), "\r", vbCr), "\t", vbTab)

            'replace Desc
            If pForItemBol AndAlso Desc <> "" Then
                ' For items, new text is added after any existing Desc; otherwise Desc is replaced
                ' outright.
                Desc = Desc & strDescSep & GetDesc
            Else
                Desc = GetDesc
            End If

        Catch ex As Exception
            pOutReason = "Get Desc Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason &= " " + ex.InnerException.Message
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        End Try

    End Function
    ''' <summary>
    ''' Returns the first index where the trimmed, upper-cased name equals either ClassFNAR or
    ''' ClassNameAR, ignoring case. It returns -2 for a blank name or no match. The loop runs by
    ''' ClassFNAR's bounds, so ClassNameAR must be at least as long.
    ''' </summary>
    Public Function GetClassNdx(ByRef pName As String) As Integer
        Dim i As Integer
        Dim xName As String
        Dim xFilNm As String
        Dim xFilNmRO As String
        Dim xFilNMU As String

        GetClassNdx = -2
        xFilNmRO = UCase(Trim(pName))
        If xFilNmRO <> "" Then
            For i = 0 To UBound(QBAPIV3Cl.ClassFNAR)
                xFilNMU = UCase(QBAPIV3Cl.ClassFNAR(i))
                xFilNm = UCase(QBAPIV3Cl.ClassNameAR(i))

                If xFilNmRO = xFilNMU Or xFilNmRO = xFilNm Then
                    GetClassNdx = i
                    Exit For
                End If
            Next i
        End If

    End Function
    Public Sub TurnOffAllTransOpts()
        Dim i As Integer
        ' Clearing MainComplete lets handlers that test it, such as DoDispFolderBrowse, return
        ' early while the options change. It is set back to True at the end.
        MainComplete = False
        optSalesNone.Checked = True
        optPurchaseNeither.Checked = True
        Chks(1).Checked = False

        optOtherNone.Checked = True

        Chks(12).Checked = False
        optListNone.Checked = True

        chkInventoryAdjustments.Checked = False
        chkInventoryTransfer.Checked = False

        chkCreditCard.Checked = False
        optCreditCardNone.Checked = True

        MainComplete = True
    End Sub
    ''' <summary>
    ''' Starts the browse from the folder already shown. Afterwards the navigate labels copy
    ''' filInput and lblPath, so after a cancelled browse they take the unchanged values, and Go is
    ''' enabled either way.
    ''' </summary>
    Private Sub cmdNavigateBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNavigateBrowse.Click
        Dim xRes As String = ""
        Dim xPth As String = ""
        fnDebug("cmd cmdNavigateBrowse B4 lblNavigateFolderName=" & lblNavigateFolderName.Text & " filInput=" & filInput.Text & " lblPath=" & lblPath.Text, 5, False, True, True)
        xPth = lblNavigateFolderName.Text
        DoDispFolderBrowse(xPth, xRes)
        fnDebug("cmd cmdNavigateBrowse after lblNavigateFolderName=" & lblNavigateFolderName.Text & " filInput=" & filInput.Text & " lblPath=" & lblPath.Text, 5, False, True, True)
        lblNavigateFileName.Text = filInput.Text
        lblNavigateFolderName.Text = lblPath.Text
        lblMsg.Text = lblNavigateFileName.Text & " selected "
        cmdNavigateGo.Enabled = True
    End Sub
    ''' <summary>
    ''' Lets the user pick a file, then splits its path into a folder and a name. Example:
    ''' "C:\In\Batch.csv" sets Fn to "Batch.csv", lblPath to "C:\In\" and the pattern to "*.csv". A
    ''' name with no dot, like "Batch", gives the pattern "*.Batch". Nothing changes if lblPath
    ''' holds a wildcard or no file is returned.
    ''' </summary>
    Public Sub DoDispFolderBrowse(Optional ByVal pInitFolder As String = "", Optional ByRef pOutReason As String = "")
        Dim i As Integer
        Dim xTries As Integer
        Dim xCntr As Integer
        Dim xFN As String
        Dim xItemAR() As String
        Dim xtmpAR() As String
        Dim xb As Boolean
        Dim xFNAR() As String
        Dim xNum As Integer
        Dim xExt As String
        Dim xDir As String
        Dim xFil As String
        Dim xsubfilnam As String
        Dim xIx As Integer
        Dim xFileName As String
        Dim xReason As String
        Dim xFound As Boolean
        Dim xInitDir As String
        Dim xfnd As Boolean

        On Error GoTo ErrHandler
        pOutReason = ""

        fnDebug("Do Disp Folder Browse Entry  pInitFolder=" & pInitFolder & " ,lblNavigateFolderName=" & lblNavigateFolderName.Text & " filInput=" & filInput.Text & " lblPath=" & lblPath.Text, 5, False, True, True)
        If Not MainComplete Then pOutReason = "Not maincomplete" : GoTo CloseUP
        If pInitFolder = "" Then
            xInitDir = lblPath.Text
        Else
            xInitDir = pInitFolder
        End If
        fnDebug("Do Disp Folder Browse doing browse  pInitFolder=" & xInitDir, 5, False, True, True)
        If DoBrowse(xInitDir, "", xFN, "", 1, "") Then
            If InStr(lblPath.Text, "*") = 0 Then
                If Len(xFN) > 0 Then
                    xItemAR = Split(xFN, "\")
                    xIx = UBound(xItemAR)
                    xtmpAR = Split(xItemAR(xIx), ".")
                    xNum = UBound(xtmpAR)

                    ' Blanking the last segment before the join leaves the folder with a trailing
                    ' backslash.
                    xItemAR(xIx) = ""
                    Fn = Join(xtmpAR, ".")
                    lblPath.Text = Join(xItemAR, "\")
                    ' The watcher is moved to the new folder only if it was already watching.
                    ' Events are turned off while Path, Filter and NotifyFilter change, and the
                    ' polling timer is turned off.
                    If FormMain.FSW.EnableRaisingEvents Then
                        FormMain.FSW.EnableRaisingEvents = False
                        FormMain.FSW.Path = MachinePath(lblPath.Text)
                        FormMain.FSW.Filter = txtPattern.Text
                        lblMsg.Text = "Instant Montoring folder set to " & FormMain.FSW.Path
                        FormMain.FSW.NotifyFilter = IO.NotifyFilters.FileName Or IO.NotifyFilters.DirectoryName Or IO.NotifyFilters.LastAccess
                        FormMain.FSW.EnableRaisingEvents = True
                        Timer1.Enabled = False
                        fnDebug(lblMsg.Text, 5, False, True, True)
                    End If

                    filInput.Path = lblPath.Text
                    Refresh()
                    filInput.Refresh()
                    txtPattern.Text = "*." & xtmpAR(xNum)
                    filInput.Pattern = txtPattern.Text
                    ' Selects the chosen file in the refreshed list when it is present under the
                    ' new pattern.
                    For xCntr = 0 To filInput.Items.Count - 1
                        If filInput.Items(xCntr) = Fn Then filInput.SetSelected(xCntr, True) : Exit For
                    Next
                    ' lblPath is rebuilt from the file list's own path, and the watcher is set
                    ' again from this value.
                    lblPath.Text = filInput.Path & "\"
                    If FormMain.FSW.EnableRaisingEvents Then
                        FormMain.FSW.EnableRaisingEvents = False
                        FormMain.FSW.Path = MachinePath(lblPath.Text)
                        FormMain.FSW.Filter = txtPattern.Text
                        lblMsg.Text = "Instant Montoring folder set to " & FormMain.FSW.Path
                        FormMain.FSW.NotifyFilter = IO.NotifyFilters.FileName Or IO.NotifyFilters.DirectoryName Or IO.NotifyFilters.LastAccess
                        FormMain.FSW.EnableRaisingEvents = True
                        Timer1.Enabled = False
                        fnDebug(lblMsg.Text, 5, False, True, True)
                    End If

                    filInput.Refresh()
                    Pth = lblPath.Text
                    Refresh()
                    xFound = True
                End If
            End If
        End If
CloseUP:
        fnDebug("Do Disp Folder Browse Exit " & xFound & " " & pOutReason & " lblNavigateFolderName=" & lblNavigateFolderName.Text & " filInput=" & filInput.Text & " lblPath=" & lblPath.Text, 5, False, True, True)
        Exit Sub

ErrHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Do disp Folder Browse Err=" & Ern & " " & Erd
        ' While testing, execution stops and resumes at the next statement; otherwise the error is
        ' reported and control goes to CloseUP for the exit log.
        If MyTesting Then Stop : Resume Next
        If MyTesting = False Then
            DoErrorsNoReturnStd(Msg, "CRITICAL", "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, 1, False, Nothing)
        End If
        Err.Clear()
        Resume CloseUP


    End Sub

    ''' <summary>
    ''' Resets the same option groups and checkboxes as TurnOffAllTransOpts, but leaves
    ''' MainComplete, Chks(12) and chkCreditCard as they are. It then passes pReportErr to
    ''' SetupOptTempFromOpts.
    ''' </summary>
    Public Sub TransOptsClear(Optional ByRef pReportErr As Boolean = True)
        optSalesNone.Checked = True
        optPurchaseNeither.Checked = True
        optOtherNone.Checked = True
        optCreditCardNone.Checked = True
        optListNone.Checked = True

        chkInventoryAdjustments.Checked = False
        chkInventoryTransfer.Checked = False
        Chks(1).Checked = False
        SetupOptTempFromOpts(pReportErr, "")
    End Sub

End Class
