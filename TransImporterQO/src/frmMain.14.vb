' Handles the main form's menu and button events. These export the column label names to a text
' file, report the file picked for mapping, keep related option checkboxes consistent, and open
' help, the error log and the release notes. They also load QuickBooks customers, items and
' vendors into combo boxes, reset the multi and special transaction-type control arrays, and
' delete a profile along with its ini file if the user agrees. The shared MainComplete flag ties
' the handlers together: code sets it False before changing controls itself, so the change events
' it fires exit at once, then sets it True again. Shared fields retB, Msg, Ern and Erd hold
' message results and error details across handlers.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.Office.Interop
Imports QBOAPIV3DT
Imports OAuthAppLib
Imports DevDefined.OAuth
Imports DevDefined.OAuth.Framework
Imports DevDefined.OAuth.Consumer

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    Private be As Object

    ''' <summary>
    ''' Rebuilds cboSort from the text of every label in lblCboCols, then writes one line of
    ''' assignment text per entry to a fixed output file. Chr(34) is a double quote, so a label
    ''' "Date" yields the line PgmNamesAR(i)="Date" : i = i + 1.
    ''' </summary>
    Private Sub cmdMakePgmNames_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMakePgmNames.Click
        Dim i As Integer
        Dim pFN As Integer = 0
        Dim pLine As String
        cboSort.Items.Clear()
        ' FreeFile supplies an unused file number, and OpenMode.Output replaces any existing file
        ' of that name.
        pFN = FreeFile()
        FileOpen(pFN, "Z:\PGMNames.txt", OpenMode.Output)
        ' The loop variable is the shared field CommonM.lblCtl, so after the loop it still refers
        ' to the last label visited.
        For Each CommonM.lblCtl In lblCboCols
            cboSort.Items.Add(CommonM.lblCtl.Text)
        Next

        For i = 0 To cboSort.Items.Count - 1
            pLine = "PgmNamesAR(i)=" & Chr(34) & cboSort.Items(i).ToString & Chr(34) & " : i = i + 1 "
            PrintLine(pFN, pLine)
        Next
        If pFN > 0 Then FileClose(pFN)
    End Sub

    ''' <summary>
    ''' Has no Handles clause; the three mapping-wizard menu items call it directly, passing the
    ''' first cmdMapping button as the sender.
    ''' </summary>
    Private Sub cmdMapping_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = CommonM.GetIndex(eventSender)
        Dim i As Short
        ' Stops at the first selected file. If none is selected, i finishes at Items.Count (for
        ' example 3 with three files), which the next test catches.
        For i = 0 To filInput.Items.Count - 1
            If Me.filInput.GetSelected(i) Then
                Exit For
            End If
        Next
        If i > filInput.Items.Count - 1 Then
            lblMsg.Text = "Please Selected a file to map "
            MsgBox(lblMsg.Text)
            Exit Sub
        End If
        lblMsg.Text = "File Selected " & filInput.Path & "\" & filInput.Items(i)
    End Sub

    ''' <summary>
    ''' Only warns: item 15 and the bypass-item-query setting conflict, but the check is left in
    ''' place. The MainComplete test keeps it quiet while the form is still loading.
    ''' </summary>
    Private Sub lstOptSettings_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstOptSettings.SelectedIndexChanged
        If MainComplete = False Then Exit Sub
        If lstOptSettings.CheckedIndices.Count = 0 Then Exit Sub
        If lstOptSettings.GetItemChecked(15) = False Then Exit Sub
        If chkBypassItemQueryLogical = False Then Exit Sub
        Msg = "Matching sub items to items (Advanced Setting) is mutually exclusive with Bypassomg Intial Item Query  (Settings Base, Preformance Screen) - msg 1"
        retB = MyMsgBox(Msg, MsgBoxStyle.Information, "", Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Makes items 1 and 2 mutually exclusive. MainComplete is cleared first so that the
    ''' SetItemChecked calls below do not re-enter this handler, and it is restored at the end.
    ''' </summary>
    Private Sub lstOptSettingsPremier_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstOptSettingsPremier.SelectedIndexChanged
        If MainComplete = False Then Exit Sub
        MainComplete = False
        Dim pItem As Short = lstOptSettingsPremier.SelectedIndex
        If pItem = 1 Then
            If lstOptSettingsPremier.GetItemChecked(pItem) = True Then
                lstOptSettingsPremier.SetItemChecked(2, False)
            End If
        ElseIf pItem = 2 Then
            If lstOptSettingsPremier.GetItemChecked(pItem) = True Then
                lstOptSettingsPremier.SetItemChecked(1, False)
            End If
        End If
        If lstOptSettingsPremier.GetItemChecked(pItem) = True Then
            If pItem = 1 Then 'item must be borth cached and fetched
                ' Warns only when the initial item query is bypassed and item caching is off,
                ' either the cache itself or item caching. In that case the lookup would have no
                ' items to search.
                If (chkBypassItemQueryLogical And (FormSettingsBase.chkCacheEnabled.Checked = False Or FormSettingsBase.chkCacheItems.Checked = False)) Then
                    lblMsg.Text = "Item MPN lookup requires getting the items. Bypass Initial Item Query must not be checked on the Settings Base form"
                    MsgBox(lblMsg.Text)
                End If
            End If
            If pItem = 2 Then 'item must be borth cached and fetched
                If (chkBypassItemQueryLogical And (FormSettingsBase.chkCacheEnabled.Checked = False Or FormSettingsBase.chkCacheItems.Checked = False)) Then
                    lblMsg.Text = "Item Desc lookup requires getting the items. Bypass Initial Item Query must not be checked on the Settings Base form"
                    MsgBox(lblMsg.Text)
                End If
            End If
        End If
        MainComplete = True
    End Sub

    Public Sub mnuGettingHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGettingHelp.Click
        DoShowForm(frmGettingHelp)
    End Sub

    ''' <summary>
    ''' Brings an open form forward instead of calling Show again on a form that is already visible.
    ''' </summary>
    Private Sub DoShowForm(ByVal pForm As System.Windows.Forms.Form)

        If pForm.Visible = True Then
            pForm.BringToFront() 'if already up, just bring to front
        Else
            pForm.Show()
        End If
    End Sub

    ''' <summary>
    ''' Closes the error log first so that the viewer can read it. It remembers in pWasOpen whether
    ''' the log was open, and only the Notepad path reopens it afterwards, in APPEND mode.
    ''' </summary>
    Public Sub mnuHelpSeeLog_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpSeeLog.Click
        Dim cmd As String = ""
        On Error GoTo ErrHandler
        Dim pWasOpen As Boolean = ErrLogOpened
        Dim pErrFn As String = TheErrFFN

        If ErrLogOpened = True Then
            CloseErrLog()
        End If

        If TheErrFFN = "" Then Exit Sub
        sAR = Split(TheErrFFN, "\")
        sarCnt = UBound(sAR)
        If sarCnt < 1 Then
            Exit Sub
        End If
        ' For C:\Logs\err.txt the split gives three parts, and the last becomes "~err.txt". A path
        ' with no backslash gives sarCnt 0 and the handler exits.
        sAR(sarCnt) = "~" & sAR(sarCnt) 'indicate is a temp copy
        Dim FN2 As String = Join(sAR, "\")
        ' FN2 is replaced here, so the Excel viewer opens CommonM.TheErrFn. The existence check,
        ' Notepad and ShellExecute all use TheErrFFN.
        FN2 = CommonM.TheErrFn
        If My.Computer.FileSystem.FileExists(TheErrFFN) = False Then

            MsgBox("Log file not found " & vbCrLf & TheErrFFN)
            Exit Sub
        End If

        ' The viewer is picked by option buttons on FormSettings: Excel, then Notepad, otherwise
        ' the application associated with the file, started through ShellExecute.
        If FormSettings.optViewLogExcel.Checked = True Then
            Call ExcelStuffM.openSS(FN2, WB, ExcelStuffM.WS, "1", True, "O", Nothing, "")
            Exit Sub
        End If

        If FormSettings.optViewLogNotePad.Checked = True Then
            cmd = "Notepad """ & TheErrFFN & """"
            Shell(cmd, AppWinStyle.NormalFocus)
            Application.DoEvents()
            ' Waits one second after starting Notepad before reopening the log for appending.
            Sleep(1000)
            If pWasOpen = True Then
                OpenErrLog("APPEND", True, True)
            End If
            Exit Sub
        End If

        retB = ShellExecute(0&, Nothing, TheErrFFN, vbNullString, AaaTeXEXEPath, 1)
        Exit Sub
ErrHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "mnu Help See Log Err=" & Ern & " " & Erd

        ' Error 70 is permission denied. The user is asked to free the file; retB equal to 2 is
        ' treated as cancel, and any other value makes Resume retry the statement that failed.
        If Ern = 70 Then 'permission denied
            Msg = "Another process is using the file(s). Hit OK when it is freed" & vbCrLf & TheErrFFN _
             & vbCrLf & "or" & FN2 & vbCrLf & Msg & vbCrLf
            DoErrorsNoReturn(Msg, "WARNING" & vbTab & vbTab & vbTab & Msg, _
            "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
            If retB = 2 Then
                lblMsg.Text = "Operation canceled (mnuVL(22)"
            Else
                Resume
            End If
        ElseIf MyTesting = True Then
            ' In testing mode the error is shown and Stop breaks into the debugger.
            MyMsgBox(Msg, MsgBoxStyle.OkOnly, "", Nothing, Nothing)
            Stop
            Exit Sub
            Resume
        Else
            DoErrorsNoReturn(Msg, "CRITICAL" & vbTab & vbTab & vbTab & vbTab & Msg, _
            "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' SetCtls(False) disables the controls while QuickBooks is queried and SetCtls(True) enables
    ''' them again. The count comes from CustomerCollection whether or not the load succeeded; the
    ''' format "#,###,##0" shows 12345 as "12,345" and 0 as "0".
    ''' </summary>
    Public Sub mnuLoadQBCustomers_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLoadQBCustomers.Click
        Call SetCtls(False)
        lblMsg.Text = "Getting customers from QuickBooks"
        If GetCustomersPopulateCBOs("") = False Then
            L = L
        End If
        Call SetCtls(True)
        lblMsg.Text = "Getting customers from QuickBooks complete count=" & VB6.Format(qbCommonQBOV3.CustomerCollection.Count, "#,###,##0")
    End Sub

    ''' <summary>
    ''' Works like the customer load but fills cboItem and reports the count from
    ''' QBAPIV3Cl.ItemCollection.
    ''' </summary>
    Public Sub mnuLoadQBItems_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLoadQBItems.Click
        lblMsg.Text = "Getting items from QuickBooks"
        Call SetCtls(False)
        If GetItemsAndPopulateCBO(cboItem, True, Nothing, "") = False Then
            L = L
        End If
        Call SetCtls(True)
        lblMsg.Text = "Getting items from QuickBooks complete count=" & VB6.Format(QBAPIV3Cl.ItemCollection.Count, "#,###,##0")

    End Sub

    ''' <summary>
    ''' Works like the customer load but fills cboVendors and reports the count from
    ''' VendorCollection.
    ''' </summary>
    Public Sub mnuLoadQBVendors_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLoadQBVendors.Click
        lblMsg.Text = "Getting Vendors from QuickBooks"
        Call SetCtls(False)
        If GetVendorsPopulateCBOs(cboVendors, Nothing, "") = False Then
            L = L
        End If
        Call SetCtls(True)
        lblMsg.Text = "Getting Vendors from QuickBooks complete count=" & VB6.Format(qbCommonQBOV3.VendorCollection.Count, "#,###,##0")
    End Sub

    Public Sub mnuSeeReleaseNotes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSeeReleaseNotes.Click
        Dim FNm As String = ""
        ' ProdPath is joined directly to the file name, so it has to end with a backslash for this
        ' path to be valid.
        FNm = ProdPath & "ReleaseNotes.txt"
        If My.Computer.FileSystem.FileExists(FNm) = True Then
            retB = ShellExecute(0&, Nothing, FNm, vbNullString, AaaTeXEXEPath, 1)
            Exit Sub
        End If
        MyMsgBox(FNm & " not available.", MsgBoxStyle.OkOnly, "", Nothing, Nothing)
    End Sub

    Private Sub SeeReleaseNotesFromOurWebSiteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SeeReleaseNotesFromOurWebSiteToolStripMenuItem.Click
        Dim FNm As String = "ReleaseNotes.txt"
        FNm = "http://www.vendor.example/Doc/TransImporterQO/" & FNm

        ' ShellExecute hands the web address to the system's default handler.
        retB = ShellExecute(0&, Nothing, FNm, vbNullString, AaaTeXEXEPath, 1)

    End Sub
    ''' <summary>
    ''' This and the next two menu items all run the same mapping check.
    ''' </summary>
    Public Sub mnuToolsMappingWiz_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuToolsMappingWiz.Click
        Call cmdMapping_Click(cmdMapping.Item(0), New System.EventArgs())

    End Sub
    Public Sub mnuMappingWizardFromFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMappingWizardFromFile.Click
        Call cmdMapping_Click(cmdMapping.Item(0), New System.EventArgs())
    End Sub

    Public Sub mnuMappingWizard_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMappingWizard.Click
        Call cmdMapping_Click(cmdMapping.Item(0), New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Puts every row of the multi transaction-type arrays back to its first entry, with empty text
    ''' and all boxes unchecked. The loop count comes from cboTrnsTypeIF, so each of the other
    ''' arrays needs at least that many elements. MainComplete is cleared so the change handlers
    ''' stay idle during the reset.
    ''' </summary>
    Private Sub cmdMultiReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMultiReset.Click
        Dim idx As Integer = 0
        retB = MsgBox("Reset all Multi Trans controls?", MsgBoxStyle.YesNo)
        If retB = MsgBoxResult.No Then Exit Sub
        MainComplete = False
        For idx = 0 To cboTrnsTypeIF.Count - 1
            cboTrnsTypeIF.Item(idx).SelectedIndex = 0
            cboTrnsTypeCol.Item(idx).SelectedIndex = 0
            cboTrnsType.Item(idx).SelectedIndex = 0
            txtTrnsType.Item(idx).Text = ""
            chkTrnsTypeActive.Item(idx).Checked = False
            chkTrnsTypeAny.Item(idx).Checked = False
            chkTrnsTypeMatchCase.Item(idx).Checked = False
        Next idx
        cboCol.Item(51).SelectedIndex = 0
        MainComplete = True
    End Sub

    Private Sub chkSpecActive_Change(ByRef Index As Short)
        If MainComplete = False Then Exit Sub
        ' Fills in defaults only when the row is being activated, its column is still empty and
        ' cboCol(99) holds a column to copy.
        If chkSpecActive.Item(Index).Checked = True And cboSpecCol.Item(Index).Text = "" And cboCol.Item(99).Text <> "" Then
            SpecTrnsTypesFill(Index)
        End If
    End Sub

    Private Sub cboSpecTrnsType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = CommonM.GetIndex(eventSender)
        If MainComplete = True Then
            Dim PVNm As String
            ' Feature gate: GetPVLevel returns the edition level the control needs and sets PVNm
            ' to that edition's name. If the level is above thisPV, the selection goes back to
            ' index 0 and no fill takes place.
            If (GetPVLevel(cboSpecTrnsType.Item(Index), PVNm, ToolTip1, "") > thisPV) Then
                Msg = "This feature is available at the " & PVNm & " edition or better"
                MsgBox(Msg)
                cboSpecTrnsType.Item(Index).SelectedIndex = 0
                Exit Sub
            End If
            Call SpecTrnsTypesFill(Index)
        End If
    End Sub

    ''' <summary>
    ''' Sets only the fields that are still empty: the text from the type name, the column from
    ''' cboCol(99) and the condition "EQ". It then ticks the row's active box. MainComplete is False
    ''' during this, so the check change does not run the edition gate or re-enter this fill.
    ''' </summary>
    Private Function SpecTrnsTypesFill(ByRef Index As Short)
        If MainComplete = False Then Exit Function
        If cboSpecTrnsType.Item(Index).Text = "" Then Exit Function
        MainComplete = False
        If txtSpec.Item(Index).Text = "" Then
            txtSpec.Item(Index).Text = cboSpecTrnsType.Item(Index).Text
        End If
        If cboSpecCol.Item(Index).Text = "" Then
            cboSpecCol.Item(Index).SelectedIndex = cboCol.Item(99).SelectedIndex ' Risky but usually is it
        End If
        If cboSpecIf.Item(Index).Text = "" Then
            cboSpecIf.Item(Index).Text = "EQ"
        End If
        chkSpecActive.Item(Index).Checked = True
        MainComplete = True
    End Function

    Private Sub chkSpecActive_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = CommonM.GetIndex(eventSender)
        If MainComplete = False Then Exit Sub
        Dim PVNm As String
        ' The edition test applies only when the box is being checked. Unchecking is always
        ' allowed.
        If (GetPVLevel(chkSpecActive.Item(Index), PVNm, ToolTip1, "") > thisPV) And chkSpecActive.Item(Index).Checked = True Then
            Msg = "This feature is available at the " & PVNm & " edition or better"
            MsgBox(Msg)
            chkSpecActive.Item(Index).Checked = False
            Exit Sub
        End If
    End Sub
    Private Sub cmdPreview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPreview.Click
        Call DoShowForm(frmPreview)
    End Sub

    Private Sub cmdSelectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelectAll.Click
        Dim Idx As Integer = 0
        ' Returns early when the list allows only a single selection, so the select-all and
        ' deselect-all loops run only on multi-select lists.
        If filInput.SelectionMode = SelectionMode.One Then Exit Sub
        For Idx = 0 To filInput.Items.Count - 1
            filInput.SetSelected(Idx, True)
        Next
    End Sub

    Private Sub cmdDeSelectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDeSelectAll.Click
        Dim Idx As Integer = 0
        If filInput.SelectionMode = SelectionMode.One Then Exit Sub
        For Idx = 0 To filInput.Items.Count - 1
            filInput.SetSelected(Idx, False)

        Next
    End Sub

    Private Sub cmdSortOrder_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSortOrder.Click
        tabControlMappings.SelectTab(tabMisc)
    End Sub
    ''' <summary>
    ''' Resets the special transaction-type rows in the same way as the multi reset, using cboSpecIf
    ''' for the count and clearing cboCol(99) as the shared column.
    ''' </summary>
    Private Sub cmdSpecReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSpecReset.Click
        Dim idx As Integer = 0
        retB = MsgBox("Reset all Multi Trans controls?", MsgBoxStyle.YesNo)
        If retB = MsgBoxResult.No Then Exit Sub
        MainComplete = False
        For idx = 0 To cboSpecIf.Count - 1
            cboSpecIf.Item(idx).SelectedIndex = 0
            cboSpecCol.Item(idx).SelectedIndex = 0
            cboSpecTrnsType.Item(idx).SelectedIndex = 0
            txtSpec.Item(idx).Text = ""
            chkSpecActive.Item(idx).Checked = False
            chkSpecAny.Item(idx).Checked = False
            chkSpecMatchCase.Item(idx).Checked = False

        Next idx
        cboCol.Item(99).SelectedIndex = 0
        MainComplete = True
    End Sub

    Private Sub cmdProfileDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProfileDelete.Click
        Dim FFn As String
        Dim ProfAR() As String
        Dim ProfArCnt As Short
        Dim LclProfName = cboProfiles.Text

        If filProfiles.Items.Count = 0 Then
            MsgBox("There are no profiles to delete ")
            Exit Sub
        End If
        If LclProfName = "" Then
            MsgBox("You must specify a profile above ")
            Exit Sub
        End If
        On Error GoTo ErrHandler
        ' The part before the first dot names the ini file. For the profile "Sales.v2" the handler
        ' deletes "<profiles path>\Sales.v2.Apf" and offers to delete ProdPath & "Sales.ini".
        ProfAR = Split(LclProfName, ".")
        ProfArCnt = UBound(ProfAR)
Td:
        Dim FN As String = filProfiles.Path
        ' Adds a backslash only when the profiles path lacks one, so both "C:\P" and "C:\P\"
        ' produce "C:\P\Sales.v2".
        If VB.Right(FN, 1) <> "\" Then FN = FN & "\"
        FFn = FN & LclProfName
        retB = MsgBox("Confirm deletion of profile " & LclProfName, MsgBoxStyle.YesNo)
        If retB = MsgBoxResult.No Then Exit Sub

        lblMsg.Text = "Deleting Profile " & FFn
        WriteLog(lblMsg.Text, False, False, "", "", "", "", "", "", "added")
        ' Resume Next is used only around Kill, so a missing or locked file is stored in Ern and
        ' reported. Without it, ErrHandler would take over and end the handler.
        On Error Resume Next
        Kill(FFn & ".Apf")
        Ern = Err.Number
        Erd = Err.Description
        On Error GoTo ErrHandler
        If Ern <> 0 Then
            lblMsg.Text = "Could not delete profile " & FFn & " " & Ern & " " & Erd
            MsgBox(lblMsg.Text)
        Else
            ' The combo entry is removed only after the file has been deleted, so the list and the
            ' folder stay in step.
            cboProfiles.Items.RemoveAt(cboProfiles.SelectedIndex)
            filProfiles.Refresh()
            cboProfiles.Refresh()
            If ProfArCnt >= 0 Then

                Dim msg2 As String = ProdPath & ProfAR(0) & ".ini"
                If My.Computer.FileSystem.FileExists(msg2) Then
                    retB = MsgBox("Delete ini file also?", MsgBoxStyle.YesNo)
                    If retB = MsgBoxResult.Yes Then
                        ' A failure to delete the ini file is shown in the status text and the
                        ' log.
                        On Error Resume Next
                        Kill(msg2)
                        Ern = Err.Number
                        Erd = Err.Description
                        On Error GoTo ErrHandler
                        If Ern <> 0 Then
                            lblMsg.Text = lblMsg.Text & " could not delete ini " & msg2 & " " & Ern & " " & Erd
                            MsgBox(lblMsg.Text)
                        Else
                            lblMsg.Text = lblMsg.Text & " ini deleted"
                        End If
                        WriteLog(lblMsg.Text, False, False, "", "", "", "", "", "", "added")
                    End If
                End If
            End If
        End If
Try_To_Del_ini:
        ' Points the shared iniFn and iniFFn back at the program's default ini in ProdPath after
        ' any profile deletion, whether or not it succeeded.
        iniFn = "TransImporterQO.ini"
        iniFFn = ProdPath & iniFn
Exit_Profile_Delete:

        Exit Sub
' Errors raised outside the two guarded Kill calls arrive here and are reported together with
' WhereAT.
ErrHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "cmd Profile delete Err=" & Ern & " " & Erd & " " & WhereAT
        If MyTesting = True Then Stop
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & Msg, _
        "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
    End Sub
End Class
