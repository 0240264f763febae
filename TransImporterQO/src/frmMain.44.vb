' Serves as the main form's menu and button handlers. It opens auxiliary dialogs, runs the
' confirm-then-shut-down paths for Close and Quit, and lets the user browse for an input
' spreadsheet or delimited file. Browsing copies the chosen folder into the form's file list, the
' shared path fields and the data path. FillCBOAccnts reads the shared account collection from the
' QuickBooks Online API wrapper and repopulates every account combo box on the form. Shared
' CommonM fields carry state between these handlers: retB, WhereAT, Pth and iniChanged.
Option Strict Off
Option Explicit On
Imports Intuit.Ipp.Data
Imports QBOAPIV3DT

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub mnuLoadSamples2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLoadSamples2.Click
        frmLoadSamples.ShowDialog()
    End Sub

    Public Sub mnuOtherOfferings_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOtherOfferings.Click

        ' Errors are swallowed, so if Logical_Form_Load raises, bLoaded keeps its default False
        ' and the dialog is not shown.
        On Error Resume Next


        Dim bLoaded As Boolean = frmFreeAds.Logical_Form_Load(1, True)
        If bLoaded Then frmFreeAds.ShowDialog()
    End Sub

    Public Sub mnuQuickOverView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuQuickOverView.Click
        DoShowForm(frmQuickOverview)
    End Sub

    Public Sub mnuQuit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuQuit.Click
        CommonM.fnDebug("mnuQuit_Click Entered ", 5, False, True, True)
        DoQuit()
    End Sub

    Public Sub mnuRegister_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRegister.Click
        frmRegister.ShowDialog()
    End Sub

    Public Sub mnuSaveSettings_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSaveSettings.Click
        CommonM.fnDebug("mnuSaveSettings_Click Entered ", 5, False, True, True)
        cmdSaveSettings_Click(cmdSaveSettings, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only when called directly; it forwards to the Go button's
    ''' handler with that button as sender.
    ''' </summary>
    Private Sub mnuGo_click()
        CommonM.fnDebug("mnuGo_click Entered ", 5, False, True, True)
        cmdGo_Click(cmdGo, New System.EventArgs())
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        DoClose()
    End Sub

    ''' <summary>
    ''' Both the close button and the menu route here; each step below still runs if an earlier one
    ''' fails, because of Resume Next.
    ''' </summary>
    Private Sub DoClose()
        On Error Resume Next

        CommonM.retB = MsgBox("Are you sure your want to save settings and close?", MsgBoxStyle.YesNo)
        If CommonM.retB = MsgBoxResult.No Then Exit Sub
        CommonM.fnDebug("cmdClose_Click Entered ", 5, False, True, True)
        ' Marks the settings as changed before SaveSettings runs, so the save is made even if
        ' nothing was edited.
        CommonM.iniChanged = True
        CommonM.SaveSettings(Nothing, False, "", "", True, True, 5, "")
        If CommonM.pvTrial Then MsgBox("Trial days left " & iTrialDaysLeft)
        ' Passes True here, where DoQuit passes False, and DoQuit also skips saving settings and
        ' never calls Me.Close.
        WB.Close(True)

        CommonM.CloseEnd()
        Me.Close()
    End Sub


    Private Sub cmdQuit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdQuit.Click
        DoQuit()
    End Sub

    Private Sub DoQuit()
        CommonM.fnDebug("cmdQuit_Click Entered ", 5, False, True, True)

        On Error Resume Next

        ' In trial mode the days-left message appears before the confirmation and again after it.
        If pvTrial And (Not MyTesting) Then MsgBox(iTrialDaysLeft & " days left in trial")

        CommonM.retB = MsgBox("Are you sure your want to Quit?", MsgBoxStyle.YesNo)
        If CommonM.retB = MsgBoxResult.No Then Exit Sub

        If pvTrial Then MsgBox("Trial days left " & iTrialDaysLeft)
        WB.Close(False)

        CommonM.CloseEnd()
    End Sub

    Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
        CommonM.fnDebug("cmdBrowse _Click Entered ", 5, False, True, True)
        Dim Loc As Integer
        Dim Path As String
        ' stFileName is never assigned before use, so Len returns 0 and the default name below is
        ' always built.
        Dim stFileName, stHold As Object
        Dim cdOF As OpenFileDialog = CDOpen

        ' Checks to see if the InitDir ends with a backslash and if not then adds one on'
        Loc = Loc
        Path = Me.filInput.Path

        ' Both the shared path and the local folder are given a trailing backslash so later
        ' concatenation yields a valid path.
        If Microsoft.VisualBasic.Right(CommonM.Pth, 1) <> "\" Then
            CommonM.Pth = CommonM.Pth & "\"
        End If
        If Microsoft.VisualBasic.Right(Path, 1) <> "\" Then
            Path = Path & "\"
        End If

        If Len(stFileName) = 0 Then
            stFileName = Path & "\" & Me.txtPattern.Text
        End If
        ' The shared path is only a fallback; an existing folder shown in lblPath overrides it
        ' just below.
        If cdOF.InitialDirectory = "" Then cdOF.InitialDirectory = CommonM.Pth

        Loc = InStr(stFileName, ".")

        If My.Computer.FileSystem.DirectoryExists(Me.lblPath.Text) Then
            cdOF.InitialDirectory = Me.lblPath.Text
        End If
        If Loc > 0 Then Path = Microsoft.VisualBasic.Left(stFileName, Loc - 1)


        cdOF.Filter = "All xls* (*.xls*)|*.xls*|All csv (*.csv)|*.csv|All tab delimited text (*.tab;*.tdt,*.tsv;*.txt)|*.tab;*.tdt;*.tsv;*.txt|All Excel (*.xls*;*.csv)|*.xls*;*.csv|All files (*.*)|*.*"
        ' FilterIndex is 1-based, so 4 selects the combined "All Excel (*.xls*;*.csv)" entry.
        cdOF.FilterIndex = 4

        CommonM.WhereAT = "cmd browse Show Open"
        stHold = cdOF.FileName
        cdOF.ShowDialog()
        CommonM.fnDebug("cmdCD_Click showopen returned " & stFileName, 5, False, True, True)
        ' Stops when the dialog was cancelled (empty name), returned a wildcard, or returned the
        ' same name built above.
        If stFileName = cdOF.FileName OrElse cdOF.FileName = "" OrElse cdOF.FileName.Contains("*") Then Exit Sub
        CommonM.WhereAT = "cmd browse Show cont "

        stFileName = Replace(cdOF.FileName, "/", "\")
        Me.lblMsg.Text = ""
        CommonM.fnDebug("cmdCD_Click showopen returned OK " & stFileName, 5, False, True, True)


        'show the new input file;

        Loc = Len(stFileName)
        ' Scans backward for the last backslash; for "C:\data\trans.csv" Loc ends at 8, the
        ' position of the backslash before "trans.csv".
        While Loc >= 1
            If Mid(stFileName, Loc, 1) = "\" Then
                Exit While
            End If
            Loc = Loc - 1
        End While

        Refresh()
        cdOF = Nothing
        'Store the new path'
        If Loc > 0 Then
            ' With Loc 8, Path becomes "trans.csv" and stHold becomes "C:\data\", which is then
            ' stored in the file list, CommonM.Pth and OSCommon.DataPath.
            Path = Trim(Mid(stFileName, Loc + 1))
            stHold = Trim(Microsoft.VisualBasic.Left(stFileName, Loc - 1))
            If Microsoft.VisualBasic.Right(stHold, 1) <> "\" Then
                stHold = stHold & "\"
            End If
            Me.filInput.Path = stHold
            CommonM.Pth = stHold
            OSCommon.DataPath = stHold
        End If

        CommonM.WhereAT = "cmd browse refresh "
        Me.filInput.Refresh()
        ' The pattern uses the last four characters of the name, so "trans.csv" gives "*.csv" and
        ' "book.xlsx" gives "*xlsx".
        stHold = Microsoft.VisualBasic.Right(stFileName, 4)
        Me.filInput.Pattern = "*" & stHold

        ' Find the file that was selected and preselect it'
        For Loc = 0 To Me.filInput.Items.Count - 1
            ' Preselects the chosen file by matching its bare name against the refreshed list.
            If Me.filInput.Items(Loc) = Path Then
                Me.filInput.SetSelected(Loc, True)
                Exit For
            End If
        Next Loc
        CommonM.WhereAT = "cmd browse lbl path "
        Me.lblPath.Text = Me.filInput.Path
        If Microsoft.VisualBasic.Right(Me.lblPath.Text, 1) <> "\" Then Me.lblPath.Text = Me.lblPath.Text & "\"
        Me.Refresh()
        CommonM.fnDebug("cmd Browse exit ", 5, False, True, True)
    End Sub

    ''' <summary>
    ''' Returns True only if every fill step finishes; otherwise it returns False and explains why
    ''' in pOutReason.
    ''' </summary>
    Private Function FillCBOAccnts(Optional ByRef pOutReason As String = "") As Boolean
        Dim Cntr As Integer
        Dim AccntIdx As Integer
        Dim HoldAccnt As String
        Dim IsOK As Boolean
        Dim ObjAT As AccountTypeEnum
        On Error GoTo L1
        WhereAT = "FCA, Entry "
        cboDepositAutoAccnt.Items.Clear()
        cboAccntARPayments.Items.Clear()
        ' Every list gets a blank first entry, so index 0 means no account is selected.
        cboAccntARPayments.Items.Add("")
        cboAccntReceivables.Items.Clear()
        cboAccntReceivables.Items.Add("")
        cboAccntPayables.Items.Clear()
        cboAccntPayables.Items.Add("")
        cboAccnt1Default.Items.Clear()
        cboAccnt1Default.Items.Add("")
        cboAccnt2Default.Items.Clear()
        cboAccnt2Default.Items.Add("")
        cboAccnt3Default.Items.Clear()
        cboAccnt3Default.Items.Add("")
        cboCreditMemoRefundAccntBank.Items.Clear()
        cboCreditMemoRefundAccntBank.Items.Add("")

        ' With no accounts loaded or no second special-account array, it fills nothing further and
        ' returns False.
        If QBAPIV3Cl.AccountCollection Is Nothing OrElse QBAPIV3Cl.AccountCollection.Count = 0 Then
            pOutReason = "Account collection is nothing or empty"
        ElseIf cboSpecAccnt2 Is Nothing OrElse cboSpecAccnt2.Count = 0 Then
            pOutReason = "cboSpecAccnt2 is nothing or empty"
        Else


            Dim AccntType As String
            Cntr = 0

            WhereAT = "FCA, b4 sa1 "
            For Each CBO In cboSpecAccnt1
                ' Each combo in the first special array is paired with the combo at the same index
                ' in cboSpecAccnt2, and both are rebuilt together.
                Cntr = GetIndex(CBO)
                'Reset the CBO accnts and indexes - Note but each form has its own copy of these vars;'
                WhereAT = "FCA, for each index=" & Cntr
                CBO.Items.Clear()
                CBO.Items.Add("")
                cboSpecAccnt2.Item(Cntr).Items.Clear()
                cboSpecAccnt2.Item(Cntr).Items.Add("")
                WhereAT = "FCA, b4 each accnt "
                ' The master list is cleared and rebuilt on every outer pass, so its final
                ' contents come from the last combo processed.
                cboAccntMaster.Items.Clear()
                cboAccntMaster.Items.Add("")
                cboAccntMaster.Items.Add(AccntMasterUseLookupCon)
                For Each AccountRet In QBAPIV3Cl.AccountCollection

                    QBAPIV3Cl.QBGetVal(AccountRet.Active, HoldAccnt, False, False, False)
                    ' Expand this to show the AT, only if Not already

                    B = True
                    ' An empty Active value counts as active; otherwise the text is converted with
                    ' CBool, and inactive accounts are left out of these lists.
                    If HoldAccnt <> "" Then B = CBool(HoldAccnt)
                    If B Then
                        HoldAccnt = AccountRet.FullyQualifiedName
                        AccntType = CStr(AccountRet.AccountType)
                        ObjAT = AccountRet.AccountType
                        AccntType = AccountRet.AccountType.ToString
                        ' Entries read "FullName       ~Type [SubType]", with the type text after
                        ' the tilde.
                        AccntType = AccntType & " [" & AccountRet.AccountSubType.ToString & "]"


                        CBO.Items.Add(HoldAccnt & "       ~" & AccntType)
                        cboSpecAccnt2(Cntr).Items.Add(HoldAccnt & "       ~" & AccntType)
                        cboAccntMaster.Items.Add(HoldAccnt & "       ~" & AccntType)
                        ' The single shared combos are filled only during the pass for index 0, so
                        ' they receive each account once rather than once per array entry.
                        If Cntr = 0 Then
                            If AccountRet.AccountType = AccountTypeEnum.AccountsReceivable Then
                                cboAccntARPayments.Items.Add(HoldAccnt & "       ~" & AccntType)
                                ' The receivables and payables lists take the bare account name
                                ' without the type suffix.
                                cboAccntReceivables.Items.Add(HoldAccnt)
                            ElseIf AccountRet.AccountType = AccountTypeEnum.AccountsPayable Then
                                cboAccntPayables.Items.Add(HoldAccnt)
                            End If
                            cboAccnt1Default.Items.Add(HoldAccnt & "       ~" & AccntType)
                            cboAccnt2Default.Items.Add(HoldAccnt & "       ~" & AccntType)
                            cboAccnt3Default.Items.Add(HoldAccnt & "       ~" & AccntType)
                        End If
                    End If
                    If Cntr = 0 AndAlso B Then
                        If ObjAT = AccountTypeEnum.Bank Then
                            cboCreditMemoRefundAccntBank.Items.Add(HoldAccnt)
                        End If
                    End If
                Next
            Next
            WhereAT = "FCA, After CBO Loop " & Cntr
            ' Select the first bank accnt found;
            If cboCreditMemoRefundAccntBank.Items.Count = 2 Then
                cboCreditMemoRefundAccntBank.SelectedIndex = 1
            End If

            IsOK = True
            For Each CBO In cboAccnt
                AccntIdx = GetIndex(CBO)
                'Reset the CBO accnts and indexes - Note but each form has its own copy of these vars;'

                CBO.Items.Clear()
                CBO.Items.Add("")
                cboAccnt.Item(AccntIdx).Items.Clear()
                cboAccnt.Item(AccntIdx).Items.Add("")


                ' These general account lists include every account, active or not, and show the
                ' type without its sub-type.
                For Each AccountRet In QBAPIV3Cl.AccountCollection

                    HoldAccnt = ""
                    IsOK = True
                    If IsOK Then

                        HoldAccnt = AccountRet.FullyQualifiedName
                        AccntType = CStr(AccountRet.AccountType)
                        AccntType = AccountRet.AccountType.ToString
                        CBO.Items.Add(HoldAccnt & "       ~" & AccntType)

                    End If
                Next
            Next
            WhereAT = "FCA, After CBO Loop " & Cntr


            For Each AccountRet In QBAPIV3Cl.AccountCollection

                ' For the deposit list, accounts are not checked for Active when DoingQBOE is set,
                ' and this list gets no blank first entry.
                If Not DoingQBOE Then
                    QBAPIV3Cl.QBGetVal(AccountRet.Active, B, False, False, False)
                Else
                    B = True
                End If
                If B Then
                    ObjAT = AccountRet.AccountType
                    If ObjAT = AccountTypeEnum.Bank Then
                        HoldAccnt = AccountRet.FullyQualifiedName
                        cboDepositAutoAccnt.Items.Add(HoldAccnt)
                    End If
                End If
            Next
            FillCBOAccnts = True

        End If
L0:
        fnDebug("Fill CBO Accnts exit " & FillCBOAccnts & ", Reason=" & pOutReason, 5, False, True, True)
        Exit Function
L1:
        ' Error number and description go into pOutReason so the caller can show or log them.
        Ern = Err.Number
        Erd = Err.Description
        pOutReason = "Fill CBO Accnts Err=" & Ern & " " & Erd
        Dim ReturnWhat As Integer
        ' ReturnWhat is never assigned, so after Stop it is 0 and Resume retries the failing line
        ' unless it is changed in the debugger.
        If MyTesting Then
            Stop
            Select Case ReturnWhat
                Case 0 : Resume
                Case 1 : Resume Next
                Case 2 : Resume L0
                Case 3 : Exit Function
                Case 4 : Return True
                Case 5 : Return False
            End Select
        End If


        pOutReason = "Functions requiring accounts may not function propery due to this error" & vbCrLf & pOutReason
        ErrorHandling.DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & vbTab & vbTab & vbTab & pOutReason,
         "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)

        ' After the user answers the prompt, control returns to the exit log; an error raised
        ' before the True assignment leaves the result False.
        Resume L0
    End Function

End Class
