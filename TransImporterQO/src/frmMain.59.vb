' Partial code for the main import form that disconnects from QuickBooks Online, resolves the
' customer or vendor name for an import row by account-number lookup, switches between expert and
' normal layouts, starts an import run, tests a spreadsheet range delimiter and checks custom
' field mappings. The methods share form and module state such as retB (the last message-box
' answer), lblMsg, the OAuth realm profile and the QBAPIV3Cl lookup arrays. Error details go back
' through ByRef pOutReason strings, and failures are reported through DoErrorsNoReturn.
' DoCmdGoClick brackets its work with SetCtls(False) and SetCtls(True), and so does the disconnect
' path.
Option Strict Off
Option Explicit On
Imports System.Collections.Generic
Imports Intuit.Ipp.QueryFilter
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.DataService
Imports System.Threading
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Security
Imports DevDefined.OAuth
Imports System.Web
Imports System.IO
Imports QBOAPIV3DT
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks whether to also drop the QuickBooks connection only when a realm is present, then,
    ''' whatever the answer, clears the realm profile and rebuilds the connect and disconnect
    ''' controls from QBOpened.
    ''' </summary>
    Private Sub DoAPPDisconnect(Optional ByRef pOutReason As String = "")

        ' Turning the logoff timer off first means no Tick event runs while the disconnect prompt
        ' is open.
        tmrLogoff.Enabled = False
        If QBOpened = False Then
            lblMsg.Text = "QuickBooks Already Closed"
        End If
        ' The caption is rebuilt from OrigCaption plus the edition text that pvLevelsAR holds at
        ' index thisPV.
        Me.Text = OrigCaption & " " & pvLevelsAR(thisPV) & " Edition "

        ' A missing profile, a Nothing realmId or a zero realmId all count as not connected, so no
        ' prompt is shown; OrElse makes realmId be read only when the profile exists.
        If _ippRealmOAuthProfile Is Nothing OrElse _ippRealmOAuthProfile.realmId Is Nothing OrElse _ippRealmOAuthProfile.realmId = 0 Then
            L = L
        Else
            ' retB holds the button the user pressed, and only Yes continues to the disconnect
            ' call.
            retB = MsgBox("Disconnect from QuickBooks also?" & vbNewLine & "Requires re-starting of this app to reconnect", MsgBoxStyle.YesNo)
            If retB = MsgBoxResult.Yes Then
                FormQBConnectDist.Logical_Form_Load(False, False, True, False, "", pOutReason)
                ' The same not-connected test is run again after Logical_Form_Load, so the label
                ' reports whether the realm was really cleared.
                If _ippRealmOAuthProfile Is Nothing OrElse _ippRealmOAuthProfile.realmId Is Nothing OrElse _ippRealmOAuthProfile.realmId = 0 Then
                    lblMsg.Text = "Disconnected "
                Else
                    lblMsg.Text = " Still Connected "
                End If
                ' Controls stay disabled while QBClose runs; SetCtls(True) at the end turns them
                ' back on.
                SetCtls(False)
                QBClose()
                lblMsg.Text &= " QuickBooks Closed "
                Me.Text = OrigCaption & " " & pvLevelsAR(thisPV) & " Edition "
            End If
        End If

        ' The disconnect menu and button are shown only while QBOpened is True, and Manage
        ' Connection only while it is False.
        mnuDisconnectQB.Visible = QBOpened
        mnuDisconnectQB.Enabled = QBOpened
        cmdDisconnect.Visible = QBOpened
        cmdDisconnect.Enabled = QBOpened
        cmdManageConnection.Visible = Not QBOpened
        cmdGo.Visible = QBOpened

        ' The profile reference is cleared on the form, on aQBCom and on QBAPIV3Cl even when the
        ' user answered No or no realm was present.
        _ippRealmOAuthProfile = Nothing
        aQBCom._IppRealmOAuthProfile = Nothing
        QBAPIV3Cl._ippRealmOAuthProfile = Nothing

        SetCtls(True)


    End Sub


    ''' <summary>
    ''' Fills pOutThisName from the account-number column when a lookup option applies, and
    ''' otherwise falls back to the default name in pCBOName; pNxtNameAcctNo receives the account
    ''' number read with nxtFlds, and pForceTypeStr "C" forces the customer lists.
    ''' </summary>
    Private Function GetDataFromFileLookups(ByRef pOutThisName As String, ByRef pOutNxtName As String, ByRef pCBOName As ComboBox, ByRef pNxtNameAcctNo As String,
                                            Optional pForceTypeStr As String = "", Optional ByRef pOutReason As String = "") As Boolean
        Dim LookUpFnd As Boolean
        Dim DoAnyLookUP As Boolean
        Dim TestM As String = ""
        Dim TestI As String
        Dim DoGetData As Boolean
        Dim UseThisArrayName() As String
        Dim UseThisArrayAccountNo() As String
        Dim UseThisArrayID() As String
        Dim UseVendOrCust As Boolean
        Dim UseVendOrCustCBO As Boolean
        Dim MyRtnStrOnlyNmPos As Integer

        On Error GoTo UhOh

        retB = 0
        TestI = ""
        pOutReason = ""
        ' Vendor lists are used for the vendor credit, bill payment check and bill templates, or
        ' when ChksARs(5) is checked.
        UseVendOrCust = aTransImporterM.FormInternal.optTempVendorCredit.Checked Or aTransImporterM.FormInternal.optTempBillPaymentCheck.Checked Or aTransImporterM.FormInternal.optTempBill.Checked Or
                        ChksARs(5).Checked
        UseVendOrCustCBO = (Not aTransImporterM.FormInternal.optTempSalesNone.Checked) Or (pForceTypeStr <> "" AndAlso pForceTypeStr = "C")
        ' Passing "C" overrides the template choice; for example, with optTempBill checked,
        ' UseVendOrCust is first True but is set False here, so the customer arrays are used.
        If pForceTypeStr <> "" AndAlso pForceTypeStr = "C" Then
            UseVendOrCustCBO = True
            UseVendOrCust = Not UseVendOrCustCBO
        End If

        ' The account-number, name and ID arrays are parallel, so the index matched in the account
        ' array selects the name and ListID at the same position.
        If UseVendOrCust Then
            UseThisArrayAccountNo = VB6CopyArray(QBAPIV3Cl.VendorAccntNoAR)
            UseThisArrayName = VB6CopyArray(QBAPIV3Cl.VendorNameAR)
            UseThisArrayID = VB6CopyArray(QBAPIV3Cl.VendorIDAR)
        Else
            UseThisArrayAccountNo = VB6CopyArray(QBAPIV3Cl.CustomerAccntNoAR)
            UseThisArrayName = VB6CopyArray(QBAPIV3Cl.CustomerFNAR)
            UseThisArrayID = VB6CopyArray(QBAPIV3Cl.CustomerIDAR)
        End If


        ' DoAnyLookUP starts False, so this test always runs; settings items 2, 6 and 4 apply only
        ' when no name has been given yet, while items 3, 7 and 5 apply either way.
        If DoAnyLookUP = False Then DoAnyLookUP = (pOutThisName = "" And lstOptSettingsPro.GetItemChecked(2)) Or lstOptSettingsPro.GetItemChecked(3)

        ' Vendor lookup settings count for vendor, bill and bill-payment templates, or when a
        ' purchase type is selected and Chks(1) is checked.
        Dim DoVendorLookUp As Boolean = aTransImporterM.FormInternal.optTempVendors.Checked Or aTransImporterM.FormInternal.optTempBill.Checked Or
                                        aTransImporterM.FormInternal.optTempBillPaymentCheck.Checked Or
                                       (Not aTransImporterM.FormInternal.optTempPurchaseNeither.Checked AndAlso aTransImporterM.FormInternal.Chks(1).Checked)
        If DoAnyLookUP = False Then
            If DoVendorLookUp Then
                DoAnyLookUP = (pOutThisName = "" And lstOptSettingsPro.GetItemChecked(6)) Or lstOptSettingsPro.GetItemChecked(7)
            End If
        End If
        If DoAnyLookUP = False Then
            ' Customer lookup settings count for the customers template, any sales type, or a
            ' forced customer lookup.
            If aTransImporterM.FormInternal.optTempCustomers.Checked OrElse Not aTransImporterM.FormInternal.optTempSalesNone.Checked OrElse UseVendOrCustCBO = True Then
                DoAnyLookUP = (lstOptSettingsPro.GetItemChecked(4) And pOutThisName = "")
                If DoAnyLookUP = False Then
                    DoAnyLookUP = lstOptSettingsPro.GetItemChecked(5)
                End If
            End If
        End If

        DoGetData = False

        fnDebug("Get Data From File use Accnt Look UP=" & DoAnyLookUP & "/" & pOutThisName & "/" & DoGetData, 5, False, True, True)
        ' When no setting asks for a lookup, the account column is not read and only the
        ' default-name fallback below applies.
        If Not DoAnyLookUP Then GoTo JustGetName

        'Get Customer Account No
        If DoAnyLookUP AndAlso cboCol(cboColsAcctNoEn).Text <> "" Then
            ' The account column is read twice: once into sAcctNo for the current row, and once
            ' with nxtFlds into pNxtNameAcctNo, which is blanked when the column combo is empty.
            GetIfThereEither(sAcctNo, cboColsAcctNoEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            If cboCol(cboColsAcctNoEn).Text = "" Then
                pNxtNameAcctNo = ""
            Else
                GetIfThereEither(pNxtNameAcctNo, cboColsAcctNoEn, False, Nothing, nxtFlds, False, False, "", 0, True, -4, "", "")
                MyRtnStrOnlyNmPos = MyRtnStrOnlyNmPos
            End If
            ' Matching ignores case: TestM is the uppercased account number, and each array entry
            ' is uppercased before it is compared.
            TestM = UCase(sAcctNo)

            If TestM <> "" Then
                ' IndexOf is an exact match and only sets where the scan starts; it tries the raw
                ' value, then the uppercased value, then index 0. For example, "ab12" against
                ' "AB12" at index 7 starts the scan at 7 and matches there at once, while "Ab12"
                ' fails both IndexOf calls and is found by the scan from 0.
                MyRtnStrOnlyNmPos = Array.IndexOf(UseThisArrayAccountNo, sAcctNo)
                If MyRtnStrOnlyNmPos < 0 Then MyRtnStrOnlyNmPos = Array.IndexOf(UseThisArrayAccountNo, TestM)
                If MyRtnStrOnlyNmPos < 0 Then MyRtnStrOnlyNmPos = 0
                For MyRtnStrOnlyNmPos = MyRtnStrOnlyNmPos To UBound(UseThisArrayAccountNo)
                    TestI = UCase(UseThisArrayAccountNo(MyRtnStrOnlyNmPos))
                    ' Blank account entries are skipped, so an empty account number in the list
                    ' never matches.
                    If TestI <> "" Then
                        If TestI = TestM Then
                            pOutThisName = UseThisArrayName(MyRtnStrOnlyNmPos)
                            TheName = pOutThisName
                            MyRtnStrOnlyNmPos = MyRtnStrOnlyNmPos
                            ' On a match, the name, the global TheName and qbCommonQBOV3.ListID
                            ' all come from the same index, and the loop stops at the first match.
                            qbCommonQBOV3.ListID = UseThisArrayID(MyRtnStrOnlyNmPos)
                            LookUpFnd = True
                            Exit For
                        End If
                    End If
                Next
                ' A failed lookup only records the reason here; the function carries on to the
                ' fallback and can still return True.
                If Not LookUpFnd Then
                    pOutReason = "Lookup value not found " & sAcctNo
                End If
            End If
        ElseIf DoAnyLookUP AndAlso cboCol(cboColsAcctNoEn).Text = "" Then
            MyRtnStrOnlyNmPos = MyRtnStrOnlyNmPos
        End If

JustGetName:

        fnDebug("Get Data From File DoingAnyLookUp and LookUpFnd=" & DoGetData & LookUpFnd, 5, False, True, True)
        ' DoEvents processes pending UI messages before bStop is checked.
        DoEvents()

        ' When bStop is set, retB becomes Cancel and the function returns False because its result
        ' is never assigned.
        If bStop = True Then
            bStopIgnore = False
            retB = MsgBoxResult.Cancel
        Else
            If DoGetData Then
                If LookUpFnd = True Then
                    pOutNxtName = pOutThisName
                    If pOutThisName = "" Then
                        If pCBOName.Text = "" Then
                            Msg = "No account found for record at row=" & CStr(InCntWorkingOn) & ", accnt=" & sAcctNo
                            pOutReason = Msg
                            DoErrorsNoReturnCancelStop(Msg, "ERROR" & vbTab & CStr(InCntWorkingOn) & vbTab & vbTab & Msg, "Hit YES to Continue skipping transaction, No to terminate program, Cancel to cancel import", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                            If retB = MsgBoxResult.Cancel Then
                                lblMsg.Text = "Canceled (GDFF02076)"
                                GoTo jmpHereGetDataFromFileLookups
                            End If
                            bSkipOrder = True
                        Else
                            Msg = "No account found for record at row=" & CStr(InCntWorkingOn) & ", accnt=" & sAcctNo & vbNewLine & "Use default customer (" & pCBOName.Text & ")"
                            pOutReason = Msg
                            DoErrorsNoReturn(Msg, "ERROR" & vbTab & CStr(InCntWorkingOn) & vbTab & vbTab & Msg, "Hit Yes to continue using default customer, No to terminate, Cancel to skip transaction", MsgBoxStyle.YesNoCancel, 7, False, False, True, False, Nothing)
                            If retB = MsgBoxResult.Yes Then
                                pOutThisName = pCBOName.Text
                                pOutNxtName = pOutThisName
                                GetDataFromFileLookups = True
                                GoTo jmpHereGetDataFromFileLookups
                            End If
                            bSkipOrder = True
                        End If
                        GoTo jmpHereGetDataFromFileLookups
                    Else
                        GoTo JustPassCustomerThrough
                    End If
                End If
            End If
            If DoGetData = True AndAlso LookUpFnd = False Then
                TestI = "None"
                If UseThisArrayAccountNo IsNot Nothing Then TestI = UseThisArrayAccountNo.Length
                fnDebug("Get Data From File doing lookup and NOT FOUND len of AR=" & TestI, 5, False, True, True)

                If DoAnyLookUP AndAlso LookUpFnd = False Then
                    pOutReason = "Customer account number not found " & sAcctNo & " Record#=" & CStr(InCntWorkingOn)
                    FormMain.lblMsg.Text = pOutReason
                    FormMain.lblMsg.Refresh()
                    DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & CStr(InCntWorkingOn) & vbTab & sAcctNo & vbTab & pOutReason, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                    If retB = MsgBoxResult.Cancel Then
                        GoTo jmpHereGetDataFromFileLookups
                    End If
                End If
            End If
JustPassCustomerThrough:
            ' Names left blank take the default combo text, and a name found by the lookup is
            ' kept; the function then returns True.
            If DoGetData = False Then
                If pCBOName.Text <> "" Then
                    If pOutNxtName = "" Then pOutNxtName = pCBOName.Text
                    If pOutThisName = "" Then pOutThisName = pCBOName.Text
                End If
            End If
            GetDataFromFileLookups = True

        End If
jmpHereGetDataFromFileLookups:
        fnDebug("Get Data from File Lookups exit " & GetDataFromFileLookups & " " & pOutReason & " name=" & pOutThisName & " NxtName=" & pOutNxtName & " NxtAcctNo=" & pNxtNameAcctNo, 5, False, True, True)
        Exit Function

' With MyTesting set, Stop breaks into the debugger and Resume retries the failing line; otherwise
' the error and row go to pOutReason and DoErrorsNoReturn, and the function exits returning False.
UhOh:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Get Customer Data From File Lookups Err=" & Ern & " " & Erd
        If MyTesting Then
            Stop
            Resume
        End If
        retB = 0
        Msg = "The program had an error trying to Get Customer Data from file lookups, around row=" & CStr(InCntWorkingOn) & vbCrLf & Msg
        Msg &= vbCrLf & "row=" & CStr(InCntWorkingOn)
        pOutReason = Msg
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        Resume jmpHereGetDataFromFileLookups
    End Function



    ''' <summary>
    ''' True shows the tab control and moves the file panel into _fraBase_0; False needs the
    ''' settings file iniFFn and moves the panel back under pnlNavigate.
    ''' </summary>
    Private Sub SetExpertMode(ByVal pTF As Boolean)
        pnlNavigate.Visible = Not pTF
        Me.SSTab1.Visible = pTF
        Me.chkNormalMode.Checked = Not pTF
        cmdNormalMode.Enabled = True
        cmdExpertMode.Enabled = True
        If pTF = True Then
            pnlNavigate.Controls.Remove(pnlFileStuff)
            _fraBase_0.Controls.Add(pnlFileStuff)
            pnlFileStuff.Top = pnlPlacementFileStuffExpert.Top
            pnlFileStuff.Left = pnlPlacementFileStuffExpert.Left
            cmdBrowse.Visible = True
            pnlFileStuff.Visible = True
        Else
            ' When this early exit is taken, the navigation panel, tab control and checkbox
            ' changes above are already applied, but the file panel stays where it was.
            If My.Computer.FileSystem.FileExists(iniFFn) = False Then
                lblMsg.Text = "Settings and mappings not yet set and saved. Please check and settings/mappings and save them. Please see our Help, Quick Overview menu for instructions"
                Exit Sub
            End If
            ' The file panel is moved between containers and placed at the position of the
            ' matching placeholder panel for each mode.
            _fraBase_0.Controls.Remove(pnlFileStuff)
            pnlNavigate.Controls.Add(pnlFileStuff)
            pnlFileStuff.Top = pnlPlacementFileStuffNormal.Top
            pnlFileStuff.Left = pnlPlacementFileStuffNormal.Left
            cmdBrowse.Visible = False
            ' In normal mode the panel's visibility follows chkShowFileControlDetails, which its
            ' CheckedChanged handler also keeps in step.
            pnlFileStuff.Visible = chkShowFileControlDetails.Checked
        End If
        fnDebug("Set Export Mode Exit " & Me.cmdExpertMode.Enabled & "/" & Me.cmdNormalMode.Enabled, 5, False, True, True)
    End Sub


    Private Sub ExpertModeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExpertModeToolStripMenuItem.Click
        SetExpertMode(True)
    End Sub
    Private Sub NormalModeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NormalModeToolStripMenuItem.Click
        SetExpertMode(False)
    End Sub

    Private Sub cmdExpertMode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExpertMode.Click
        SetExpertMode(True)
    End Sub

    Private Sub cmdNormalMode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNormalMode.Click
        ' The folder and file chosen in expert mode are copied into the navigation labels, which
        ' DoCmdGoClick later uses to select the file again.
        lblNavigateFolderName.Text = lblPath.Text
        lblNavigateFileName.Text = filInput.FileName
        SetExpertMode(False)
    End Sub

    ''' <summary>
    ''' Brings the results form to the front if it is open; otherwise it is shown only when
    ''' Logical_Form_Load succeeds, and the load's reason text goes to lblMsgCurr.
    ''' </summary>
    Private Sub cmdQB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdQB.Click
        Dim tempRefParam As String
        Dim UseReason As String

        UseReason = ""
        If frmImportResults.Visible Then
            frmImportResults.BringToFront()
        Else
            tempRefParam = UseReason
            If frmImportResults.Logical_Form_Load(tempRefParam) = True Then
                frmImportResults.Show()
            Else
                UseReason = tempRefParam
                aTransImporterM.lblMsgCurr.Text = UseReason
            End If
        End If
    End Sub

    Private Sub cmdNavigateGo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNavigateGo.Click
        DoCmdGoClick()
    End Sub

    ''' <summary>
    ''' Checks the product grace date, disables controls, selects the file named in normal mode,
    ''' runs PreDoIt and then enables the controls again.
    ''' </summary>
    Public Sub DoCmdGoClick()

        Dim n As Integer
        Dim i As Integer
        Dim reason As String

        ' The prompt appears only when ProductMsgDate is set and the grace end date is already
        ' past; any answer but Yes leaves before SetCtls(False), so the controls are untouched.
        If ProductMsgDate <> "" AndAlso ProductEndGraceDateEnd < Today Then
            retB = MsgBox(ProductMsgDate & vbCrLf & "Hit Yes to Continue otherwise will not import", MsgBoxStyle.YesNoCancel)
            If retB <> MsgBoxResult.Yes Then GoTo jmpExit
        End If
        SetCtls(False)
        ' In normal mode the file list is matched against the navigation label without regard to
        ' case; if no entry matches, the current selection is left as it was.
        If chkNormalMode.Checked = True Then
            filInput.Refresh()
            If lblNavigateFileName.Text <> "" Then

                n = filInput.Items.Count - 1
                For i = 0 To n

                    If UCase(lblNavigateFileName.Text) = UCase(filInput.Items(i)) Then
                        filInput.SetSelected(i, True)
                        Exit For
                    End If

                Next

            End If
        End If

        reason = ""


        If PreDoIt(reason) = False Then L = L
        ' Controls are enabled again whatever PreDoIt returned.
        SetCtls(True)
jmpExit:
    End Sub

    Private Sub chkShowFileControlDetails_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkShowFileControlDetails.CheckedChanged
        pnlFileStuff.Visible = chkShowFileControlDetails.Checked
    End Sub

    Private Sub TestDotToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TestDotToolStripMenuItem.Click
        DoDotTest(".")
    End Sub

    Private Sub TestColonToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles TestColonToolStripMenuItem.Click
        DoDotTest(":")
    End Sub

    ''' <summary>
    ''' Checks whether the open workbook accepts pDLM as a range separator; "." becomes "A1.C2" and
    ''' ":" becomes "A1:C2", and the result is read from the sheet named in cboSheet.
    ''' </summary>
    Private Sub DoDotTest(Optional ByVal pDLM As String = ".", Optional ByRef pOutReason As String = "")
        Dim DummyI As Integer
        Dim JustTestStr As String
        JustTestStr = ""
        TheFFN = SlashAdd(filInput.Path, "\") & filInput.FileName
        ' A missing file ends the test before any workbook is opened.
        If My.Computer.FileSystem.FileExists(TheFFN) = False Then
            MsgBox("File not found " & TheFFN)
            Exit Sub
        End If
        If openSS(TheFFN, WB, WS, cboSheet.Text, False, "O", Nothing, lblMsg.Text) = True Then
            lblMsg.Text = "Testing " & pDLM
            lblMsg.Refresh()
            JustTestStr = "A1.C2".Replace(".", pDLM)
            Try
                War = WS.Range(JustTestStr).Value
                lblMsg.Text = pDLM & " Worked "
            Catch ex As Exception
                pOutReason = "Failed " & Err.Number & " " & ex.Message
                ' The inner exception message is appended because the outer message alone may not
                ' say why the range failed.
                If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
                If MyTesting Then Stop
                lblMsg.Text = pOutReason
                DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & vbTab & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
            End Try
            Try
                ' closeSS is called after both success and failure, and any error it raises is
                ' ignored.
                closeSS()
            Catch ex As Exception
                DummyI = DummyI
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Refills the customer custom-field combos when thisPV is 5 or higher, then requires each
    ''' column combo and its paired field combo to be both set or both blank; the first mismatch
    ''' shows a message and returns False.
    ''' </summary>
    Public Function FillCFControls(Optional ByRef pOutReason As String = "") As Boolean

        Dim cboIndex As Short
        Dim tPos As Short

        On Error GoTo UhOh

        pOutReason = ""

        If thisPV >= 5 Then
            For Each CBO In cboCFCust
                CBO.Items.Clear()
                CBO.Items.Add("")
                ' Each field combo gets a blank first entry, then entries 0 to cf4Cndx - 1 of
                ' CustFld4CustAR; when cf4Cndx is 0, only the blank entry is added.
                For tPos = 0 To cf4Cndx - 1 Step 1
                    CBO.Items.Add(CustFld4CustAR(tPos))
                Next
            Next
        End If
        For Each CBO In cboColCFCust
            ' The column combo's position in cboColCFCust is the position of its paired field
            ' combo in cboCFCust.
            cboIndex = cboColCFCust.IndexOf(CBO)
            ' For example, column "F" with a blank field combo, or a chosen field with no column,
            ' stops the check with pOutReason set.
            If CBO.Text <> "" Then
                If cboCFCust.Item(cboIndex).Text = "" Then
                    Msg = "Customer Custom Field setting col=" & CBO.Text & " is blank (not set)"
                    pOutReason = Msg
                    MsgBox(Msg)
                    GoTo jmpHere
                End If
            ElseIf cboCFCust.Item(cboIndex).Text <> "" Then
                Msg = "Customer Custom Field setting for " & cboCFCust.Item(cboIndex).Text & " is blank (not set)"
                pOutReason = Msg
                MsgBox(Msg)
                GoTo jmpHere
            End If
        Next

        FillCFControls = True

jmpHere:
        Exit Function

' Uses the same error pattern as the lookup handler: MyTesting stops and retries, otherwise the
' error is reported and the function returns False.
UhOh:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Custom Flds Fill Controls  err=" & Ern & " " & Erd
        If MyTesting Then
            Stop
            Resume
        End If
        pOutReason = Msg
        DoErrorsNoReturn(Msg, "CRITICAL" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        Resume jmpHere
    End Function


End Class
