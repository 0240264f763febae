' Maps spreadsheet columns onto the form's column combos and handles the main form's combo and
' check box events: combos that widen on drop-down and shrink back, edition-level gates, loading
' customers, items and vendors on request, switching profiles or company mode with a restart, and
' one-of-many check groups. SetCBOsFromMap walks the program names in CommonHeadingsM, finds the
' combo whose label heading matches each one, and writes the mapped column name into that combo.
' Many handlers do nothing until the shared MainComplete flag is set, and the check-group handler
' also clears it while it changes boxes itself. Long loads run between SetCtls(False) and
' SetCtls(True), and errors go to fnDebug or DoErrorsNoReturn.
Imports TransImporterQO.ExcelStuffM
Imports DSUtilities
Imports OAuthAppLib
Imports QBOAPIV3DT
Imports Intuit.Ipp.Data
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    '--------------------------------------------------------------------------
    Public Function SetCBOsFromMap() As Boolean
        ' Returns True once every program name has been tried, and False if the Fx handler runs
        ' and returns. Each non-empty name in CommonHeadingsM.PgmNamesAR is compared with the
        ' label heading of each combo in cboCol, and the first match gets the ColNames entry at
        ' that name's TheNdxAR position. Header keeps the last heading read without error so that
        ' a later combo whose label read fails can borrow it.
        Dim Header As String = Nothing
        Dim Missed As Integer

        ' Errors outside the label read jump to Fx, which reports them together with the current
        ' row.
        On Error GoTo Fx
        '-----------------------------------
        SetCBOsFromMap = False
        ' Runs before the loop, so any combo this loop does not set keeps whatever ClearCBOCols
        ' leaves in it.
        ClearCBOCols()
        '******
        Missed = Missed
        Dim i As Short
        Dim FoundPgmName As String
        Dim FoundDefinedHeading As String
        Dim ndx As Short

        ' Names whose TheNdxAR entry is below zero are skipped, because that entry is used as an
        ' index into ColNames below.
        For i = 0 To UBound(CommonHeadingsM.PgmNamesAR)
            If CommonHeadingsM.PgmNamesAR(i) <> "" And CommonHeadingsM.TheNdxAR(i) > -1 Then
                FoundPgmName = UCase(CommonHeadingsM.PgmNamesAR(i))
                '******
                Missed = Missed
                If i > 47 Then
                    Missed = Missed
                End If
                ' CommonM.CBO is a shared field used as the loop variable, so after Exit For it
                ' still refers to the combo that matched.
                For Each CommonM.CBO In cboCol
                    ndx = CommonM.GetIndex((CommonM.CBO))
                    ' If the label read at ndx fails, Resume Next lets the loop go on and Ern
                    ' records the error. The On Error statement also clears Err, so Ern reflects
                    ' only this one read.
                    On Error Resume Next
                    FoundDefinedHeading = UCase(Trim(lblCboCols(ndx).Text))
                    Ern = Err.Number
                    Erd = Err.Description
                    On Error GoTo Fx
                    If FoundDefinedHeading = "REF#" Or (ndx = 36 And i = 60) Then
                        '******"ItNo Missed Missed/notused column"
                        Missed = Missed
                    End If
                    ' A failed read leaves FoundDefinedHeading holding the previous combo's
                    ' heading, and the branches below build a name from that stale value and ndx.
                    If Ern = 0 Then
                        Header = FoundDefinedHeading
                    Else
                        '******
                        Missed = Missed
                        '---ADDRESS1 and DESC 1 are sometimes the same program name because only one array item again
                        '--- so DESC is equal DESC1 or DESC2 or similar after done with ADDRESS
                        If FoundDefinedHeading = "DESC" Then
                            ' With the stale heading and Header both DESC and ndx 8, this builds
                            ' "DESC" & 2, giving DESC2. Clearing Ern lets the built name be
                            ' compared below.
                            FoundDefinedHeading = Header & (ndx - 7 + 1)
                            '******
                            Missed = Missed
                            Ern = 0
                        ElseIf Strings.Left(FoundDefinedHeading, 5) = "SHIP " Or (ndx >= 27 And ndx <= 34) Then
                            ' Indexes 27 to 30 give SHIP ADDR1 to SHIP ADDR4, and 31 to 34 give
                            ' city, state, post code and country. Index 26 is reached only when
                            ' the stale heading starts with "SHIP ". For any other index the stale
                            ' heading is kept, and clearing Ern lets it be compared anyway.
                            If ndx >= 27 And ndx <= 30 Then
                                FoundDefinedHeading = "SHIP ADDR" & (ndx - 27 + 1)
                            ElseIf ndx = 31 Then
                                FoundDefinedHeading = "SHIP CITY"
                            ElseIf ndx = 32 Then
                                FoundDefinedHeading = "SHIP STATE"
                            ElseIf ndx = 33 Then
                                FoundDefinedHeading = "SHIP POST CODE"
                            ElseIf ndx = 34 Then
                                FoundDefinedHeading = "SHIP COUNTRY"
                            ElseIf ndx = 26 Then
                                FoundDefinedHeading = "SHIP COUNTY"
                            End If
                            Ern = 0
                        End If
                        '------
                    End If
                    '------
                    If i >= 0 And (FoundDefinedHeading = "NAME" Or FoundPgmName = "xBREAKON") And Ern = 0 Then
                        '******
                        Missed = Missed
                    End If
                    If Ern = 0 Then
                        ' The first combo whose heading equals the program name, spaces aside
                        ' ("Ref #" is Ref#), takes the column and the search stops. Each program
                        ' name fills at most one combo, even if later headings repeat it.
                        If Replace(FoundPgmName, " ", "") = Replace(FoundDefinedHeading, " ", "") Then
                            '---- find the first one that matches
                            If Strings.Left(FoundDefinedHeading, 4) = "DESC" Then
                                '******
                                Missed = Missed
                            End If
                            ' The combo gets the ColNames entry at TheNdxAR(i), so TheNdxAR holds
                            ' column positions, not combo indexes.
                            CommonM.CBO.Text = ColNames(CommonHeadingsM.TheNdxAR(i))
                            Exit For
                        End If
                    Else
                        '******
                        Missed = Missed
                    End If
                Next
                '******
                Missed = Missed
            End If
        Next i
        ' Reached only when both loops finish without a jump to Fx.
        SetCBOsFromMap = True
        '-----------------------------------

        Return SetCBOsFromMap

        '-----------------------------------
Fx:
        Ern = Err.Number
        Erd = Err.Description
        ' WhereAT and InCntWorkingOn are shared progress fields, so the message names whatever
        ' location and row other code last recorded.
        Msg = "Add Purchase Trns Err=" & Ern & " " & Erd & " " & WhereAT
        If MyTesting Then
            Stop
            ' In testing, the debugger stops here and Resume retries the failing statement.
            Resume
        End If
        Msg = Msg & vbCrLf & "row=" & InCntWorkingOn
        ' Otherwise the user gets a Yes/No prompt; if DoErrorsNoReturn returns, the function ends
        ' with its initial False.
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, True, False, True, False, Nothing)

    End Function
    '--------------------------------------------------------------------------
    Private Sub cboCol_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' A non-blank choice whose GetPVLevel is above thisPV is refused: the user is told which
        ' edition it needs, and the combo is reset to item 0.
        Dim Index As Short = GetIndex(eventSender)

        If MainComplete Then
            Dim ReturnReason As String
            If GetPVLevel(cboCol(Index), ReturnReason, (ToolTip1), "") > thisPV And cboCol(Index).Text <> "" Then
                Msg = "This feature is available at the " & ReturnReason & " edition or better"
                MsgBox(Msg)
                cboCol(Index).SelectedIndex = 0
                Exit Sub
            End If
            ' Choices that pass shrink the combo back to its resting width after the drop-down
            ' widened it.
            CboColOrigWidthSub(eventSender)
        End If

    End Sub
    '--------------------------------------------------------------------------
    Private Sub cboCol_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Leave, LostFocus and Validated all restore the resting width. The reason string is
        ' dropped here, because CboColOrigWidthSub already logs failures through fnDebug.
        Dim ReturnReason As String = ""
        CboColOrigWidthSub(eventSender, ReturnReason)
    End Sub
    '--------------------------------------------------------------------------
    Private Sub cboCol_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim ReturnReason As String = ""
        CboColOrigWidthSub(eventSender, ReturnReason)
    End Sub
    '--------------------------------------------------------------------------
    Private Sub cboCol_Validated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim ReturnReason As String = ""
        CboColOrigWidthSub(eventSender, ReturnReason)
    End Sub
    '--------------------------------------------------------------------------
    Private Sub cboCol_DropDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Opening the list widens the combo so that long column names fit.
        CboColExpandWidth(eventSender, eventArgs)
    End Sub
    '--------------------------------------------------------------------------
    Private Sub CboColExpandWidth(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' A combo narrower than cboColControl grows twice as much. With width 100, cboColControl
        ' 150 and cboColExpandFactor 1.5, the new width is 100 * 1.5 * 2 = 300. Width is read
        ' through late binding on Object, so any control with a width member can be passed.
        Dim factor As Double = 1
        If eventSender.width < cboColControl.Width Then factor = 2
        eventSender.width = eventSender.width * (cboColExpandFactor * factor)
    End Sub
    '--------------------------------------------------------------------------
    Private Sub CboColOrigWidthSub(ByVal eventSender As System.Object, Optional ByRef pOutReason As String = "")
        ' Sets the resting width by combo, and the width is left as it was if an exception occurs.
        ' In that case pOutReason gets the error text, including any inner exception message, and
        ' fnDebug logs it.
        Dim tName As String = eventSender.name
        pOutReason = ""
        Dim ttext As String = eventSender.text
        Dim ndx As Integer
        Try
            ndx = GetCTLIndex(eventSender)
            ' Indexes 7 to 16 and 109 to 114 use cboColOriginalWidthDesc. The controls named
            ' _cboCol_63 and _cboCol_44 get a fixed 375, and all other combos use
            ' cboColOriginalWidth.
            If (ndx >= 7 And ndx <= 16) Or (ndx >= 109 And ndx <= 114) Then
                eventSender.width = cboColOriginalWidthDesc
            ElseIf eventSender.name <> "_cboCol_63" AndAlso eventSender.name <> "_cboCol_44" Then
                eventSender.width = cboColOriginalWidth
            Else
                eventSender.width = 375
            End If
        Catch ex As Exception
            pOutReason = "Cbo Col Origin Width Err=" & Err.Number & " " & ex.Message
            If Not ex.InnerException Is Nothing Then
                pOutReason &= " " & ex.InnerException.Message
            End If
            If MyTesting Then Stop
            fnDebug(pOutReason, 5, False, True, True)

        End Try

    End Sub
    '--------------------------------------------------------------------------
    Private Sub cboCompanyCurr_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboCompanyCurr.SelectedIndexChanged
        '-----------------------------------
        '--- currencies are enabled only if more than EC 8, Online edition
        If Not MainComplete Then Exit Sub
        ' Editions below 9 return here. Beyond that, the only trigger is chkOnlineEdition no
        ' longer matching OriginalchkOnlineEdition, and switching modes needs a restart.
        If thisPV < 9 Then Exit Sub
        If chkOnlineEdition.Checked <> OriginalchkOnlineEdition Then
            '--- a reboot is needed before proceeding
            If MainComplete Then
                Msg = "Program must be restarted to switch copmanies. Restart now?"
                ' Only Yes restarts. No or Cancel puts chkOnlineEdition back to its original value
                ' and leaves.
                retB = MyMsgBox(Msg, MsgBoxStyle.YesNoCancel, "TransImporterQO", Nothing, Nothing)
                If retB = MsgBoxResult.Yes Then
                    Dim progWOext As String = AppPath
                    If UCase(Strings.Right(progWOext, 1)) <> "\" Then
                        progWOext = progWOext & "\"
                    End If
                    progWOext = progWOext & My.Application.Info.AssemblyName

                    If retB = MsgBoxResult.Cancel Then
                        '--- change back
                        chkOnlineEdition.Checked = OriginalchkOnlineEdition
                        Exit Sub
                    ElseIf retB = MsgBoxResult.Yes Then
                        ' Settings are saved, and closeSS and QBClose run, before the new process
                        ' is launched.
                        iniChanged = True
                        SaveSettings(Nothing, False, "", "", True, True, 5, "")
                        closeSS()
                        Call QBClose()
                        Dim tPath As String = AppPath
                        If UCase(Strings.Right(tPath, 1)) <> "\" Then
                            tPath = tPath & "\"
                        End If
                        ' From here on errors are skipped, so a failed launch still reaches
                        ' CloseEnd.
                        On Error Resume Next
                        Dim tPrflParm As String = ""
                        If cboProfiles.Text <> "" Then
                            tPrflParm = "/PROFILE=" & cboProfiles.Text
                        End If
                        ' With profile P1 the command line is the application path, the assembly
                        ' name, ".exe /PROFILE=P1 restarting/PROFILE=P1". With no profile it ends
                        ' in " restarting".
                        Dim tProg As String = tPath & My.Application.Info.AssemblyName & ".exe " & tPrflParm & " restarting" & tPrflParm
                        fnDebug("Cbo Company Curr, Shelling " & tProg, 5, False, True, True)
                        Shell(MachinePath(tProg), AppWinStyle.NormalFocus)
                        Call CloseEnd()
                    Else
                        '--- change back
                        chkOnlineEdition.Checked = OriginalchkOnlineEdition
                        Exit Sub
                    End If
                Else
                    '--- change back
                    chkOnlineEdition.Checked = OriginalchkOnlineEdition
                    Exit Sub
                End If
            Else
                '--- change back
                chkOnlineEdition.Checked = OriginalchkOnlineEdition
                Exit Sub
            End If
        End If

    End Sub
    '--------------------------------------------------------------------------
    Private Sub cboCustomer_DropDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Loads customers only on request. When CustomerCollection is missing or empty the user is
        ' asked, and Yes disables the controls while GetCustomersPopulateCBOs runs, then shows the
        ' count in lblMsg. A filled collection skips the prompt, because retB stays 0.
        Dim Index As Short = GetIndex(eventSender)
        If MainComplete Then
            '------------
            retB = 0
            If qbCommonQBOV3.CustomerCollection Is Nothing Then
                retB = MyMsgBox("It appears that the customers were not yet loaded. Load then now?", MsgBoxStyle.YesNo, "", Nothing, Nothing)
            ElseIf qbCommonQBOV3.CustomerCollection.Count = 0 Then
                retB = MyMsgBox("It appears that the customers were not yet loaded or there where no customers. Load then now?", MsgBoxStyle.YesNo, "", Nothing, Nothing)
            End If
            If retB = MsgBoxResult.Yes Then
                SetCtls(False)
                Dim Msg$ = ""
                If Not GetCustomersPopulateCBOs(Msg) Then
                    lblMsg.Text = "Customers failed to load "
                Else
                    lblMsg.Text = "Customers loaded count=" & VB6.Format(qbCommonQBOV3.CustomerCollection.Count, "#,###,##0")
                End If
            End If
            ' Runs whether or not a load happened, so controls are re-enabled on every drop-down
            ' once MainComplete is set.
            SetCtls(True)
        End If
    End Sub
    '--------------------------------------------------------------------------
    Private Sub txtItemExtra_DropDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Outreason As String = ""
        Dim Missed As Integer
        ' The opened control goes through the usual load prompt first. Then every other
        ' txtItemExtra control is filled, passing False for the query flag. A failed fill leaves
        ' that control as it is, and the loop goes on.
        DoItemDropDown(eventSender, True)
        Dim i As Integer = 0
        ' CTLIndex is a shared field, so other code sees the index of the drop-down last opened
        ' here.
        CTLIndex = GetCTLIndex((eventSender))
        For i = 0 To txtItemExtra.Count - 1
            If i <> CTLIndex Then
                lblMsg.Text = "Populating items in control " & i
                lblMsg.Refresh()
                SetCtls(False)
                If Not GetItemsAndPopulateCBO(txtItemExtra.Item(i), False, Nothing, Outreason) Then
                    Missed = Missed
                End If
            End If
        Next
        lblMsg.Text = "Items Populated into dropdowns"
        SetCtls(True)
    End Sub
    '--------------------------------------------------------------------------
    Private Sub cboItem_DropDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboItem.DropDown
        Dim OutReason As String = ""
        DoItemDropDown(eventSender, True, OutReason)

    End Sub
    '--------------------------------------------------------------------------
    Private Sub DoItemDropDown(ByRef pCBO As System.Object, Optional ByVal pDoQuery As Boolean = True, Optional ByRef pOutReason As String = "")
        ' Uses the same on-request load as customers, but against QBAPIV3Cl.ItemCollection.
        ' pDoQuery and pOutReason are passed straight to GetItemsAndPopulateCBO, and pOutReason is
        ' cleared first so that no earlier reason is returned.
        If MainComplete Then
            '------------
            retB = 0
            pOutReason = ""
            If QBAPIV3Cl.ItemCollection Is Nothing Then
                retB = MyMsgBox("It appears that the items were not yet loaded. Load then now?", MsgBoxStyle.YesNo, "", Nothing, Nothing)
            ElseIf QBAPIV3Cl.ItemCollection.Count = 0 Then
                retB = MyMsgBox("It appears that the items were not yet loaded or there where no items. Load then now?", MsgBoxStyle.YesNo, "", Nothing, Nothing)
            End If
            If retB = MsgBoxResult.Yes Then
                SetCtls(False)
                If Not GetItemsAndPopulateCBO(pCBO, pDoQuery, Nothing, pOutReason) Then
                    lblMsg.Text = "Items failed to load "
                Else
                    lblMsg.Text = "Items loaded count=" & VB6.Format(QBAPIV3Cl.ItemCollection.Count, "#,###,##0")
                End If
            End If
            SetCtls(True)
        End If

    End Sub
    '--------------------------------------------------------------------------
    Private Sub cboVendors_DropDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Vendors load into cboVendors through GetVendorsPopulateCBOs when VendorCollection is
        ' missing or empty and the user says Yes. Controls are not disabled first, but
        ' SetCtls(True) still runs afterwards.
        Dim Index As Short = GetCTLIndex(eventSender)
        If MainComplete Then
            '------------
            retB = 0
            If qbCommonQBOV3.VendorCollection Is Nothing Then
                retB = MyMsgBox("It appears that the vendors were not yet loaded. Try loading then now?", MsgBoxStyle.YesNo, "", Nothing, Nothing)
            ElseIf qbCommonQBOV3.VendorCollection.Count = 0 Then
                retB = MyMsgBox("It appears that the vendors were not yet loaded or there where no vendors. Try loading then now?", MsgBoxStyle.YesNo, "", Nothing, Nothing)
            End If
            If retB = MsgBoxResult.Yes Then
                Dim Msg$ = ""
                Dim tcbo = cboVendors
                If Not GetVendorsPopulateCBOs(tcbo, Nothing, Msg) Then
                    lblMsg.Text = "Vendors failed to load "
                Else
                    lblMsg.Text = "Vendors loaded count=" & VB6.Format(qbCommonQBOV3.VendorCollection.Count, "#,###,##0")
                End If
            End If
            SetCtls(True)
        End If
    End Sub
    '--------------------------------------------------------------------------
    Private Sub cboProfiles_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboProfiles.SelectedIndexChanged
        '------------
        '--- the selected index might not have changed... 
        '--- they want to change the profile name (path)
        Dim cnt As Integer = 0
        ' Acts only when the chosen profile differs from ProfileName, ignoring case, and the user
        ' confirms the change.
        If MainComplete AndAlso UCase(cboProfiles.Text) <> UCase(ProfileName) Then
            Dim tmp2 As String
            Dim tmpProf As String = "No Profile"
            '--- are they moving from one profile to another?
            '--- changing from a profile to NO profile? 
            If ProfileName <> cboProfiles.Text Then
                If cboProfiles.Text <> "" Then
                    tmpProf = cboProfiles.Text
                End If
                retB = MsgBox("Change profile to " & tmpProf, MsgBoxStyle.YesNo)
                If retB <> MsgBoxResult.No Then
                    tmp2 = UCase(tmpProf)
                    Dim y As String
                    Dim Found As Boolean = False
                    If cboProfiles.Text <> "" Then
                        ' Each file name in filProfiles loses its last extension before the
                        ' compare. "Sales.v2.ini" splits into three parts, the last is dropped,
                        ' and the rest rejoins as SALES.V2. A name with no dot is kept whole.
                        For cnt = 0 To filProfiles.Items.Count - 1
                            sAR = Split(filProfiles.Items(cnt), ".")
                            sarCnt = UBound(sAR)
                            y = UCase(filProfiles.Items(cnt))
                            If sarCnt > 0 Then ReDim Preserve sAR(sarCnt - 1)
                            y = UCase(Join(sAR, "."))
                            If tmp2 = UCase(y) Then
                                Found = True
                                Exit For
                            End If
                        Next
                        ' A profile with no matching file can still be chosen. Answering No leaves
                        ' ProfileName and the settings unchanged.
                        If Not Found Then
                            retB = MsgBox("File not found. Create new? " & tmp2, MsgBoxStyle.YesNo)
                            If retB = MsgBoxResult.No Then
                                '---no, so bail
                                Exit Sub
                            End If
                        End If
                        ProfileName = tmpProf
                        iniChanged = True
                        SaveSettings(Nothing, False, "", "", True, True, 5, "")
                        iniFn = ProfileName & ".ini"
                    Else
                        '----- no profile
                        ProfileName = ""
                        iniChanged = True
                        SaveSettings(Nothing, False, "", "", True, True, 5, "")
                        iniFn = "TransImporterQO.ini"
                        ' Selecting item 0 raises SelectedIndexChanged again if the index changes,
                        ' which runs this handler with item 0's text.
                        cboProfiles.SelectedIndex = 0
                    End If
                    ' iniFFn joins ProdPath with the file name set above. For profile P1 that is
                    ' ProdPath plus P1.ini, and with no profile it is ProdPath plus
                    ' TransImporterQO.ini.
                    iniFFn = ProdPath & iniFn
                    lblMsg.Text = "Profile set to " & ProfileName
                    retB = MsgBox("The program must be restarted for this to take effect. Restart now?", MsgBoxStyle.YesNo)
                    If retB = MsgBoxResult.Yes Then
                        Dim ProgWOExt As String = SlashAdd(OSCommon.AppPath, "\") & My.Application.Info.AssemblyName & ".exe"
                        Dim tPrflParm As String = " restarting"
                        If cboProfiles.Text <> "" Then
                            tPrflParm = tPrflParm & "/PROFILE=" & cboProfiles.Text
                        End If
                        ' The restart text appears more than once. Profile P1 gives the exe
                        ' followed by "restarting/PROFILE=P1 restarting restarting/PROFILE=P1",
                        ' and no profile gives three " restarting" words.
                        Dim tProg As String = ProgWOExt & tPrflParm & " restarting" & tPrflParm
                        fnDebug("Cbo profiles, Shelling " & tProg, 5, False, True, True)
                        Shell(MachinePath(tProg), AppWinStyle.NormalFocus)
                        ' CloseEnd runs only when the user agrees to restart; otherwise
                        ' ProfileName and the ini names stay changed in this session.
                        Call CloseEnd()
                    End If
                End If
            End If
        End If
    End Sub
    '--------------------------------------------------------------------------
    Private Sub cboSpecAccnt1_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = GetIndex(eventSender)

        If MainComplete Then
            ' Item 0's ItemData caches the combo's width the first time, while it is still 0, and
            ' Text is then set to three times that width. For example, a width of 120 gives Text
            ' 360. The combo needs an item 0 for GetItemData to read.
            If VB6.GetItemData(cboSpecAccnt1(Index), 0) = 0 Then
                VB6.SetItemData(cboSpecAccnt1(Index), 0, cboSpecAccnt1(Index).Width)
            End If
            cboSpecAccnt1(Index).Text = VB6.GetItemData(cboSpecAccnt1(Index), 0) * 3
        End If

    End Sub
    '--------------------------------------------------------------------------
    Private Sub cboSpecAccnt2_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = GetIndex(eventSender)

        If MainComplete Then
            ' Uses the same width cache and Text rule as cboSpecAccnt1.
            If VB6.GetItemData(cboSpecAccnt2(Index), 0) = 0 Then
                VB6.SetItemData(cboSpecAccnt2(Index), 0, cboSpecAccnt2(Index).Width)
            End If
            cboSpecAccnt2(Index).Text = VB6.GetItemData(cboSpecAccnt2(Index), 0) * 3
        End If

    End Sub
    '--------------------------------------------------------------------------
    Private Sub cboSpecAccnt1_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs)
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim Index As Short = GetIndex(eventSender)
        ' Leaving either account combo calls ResetCBOAccnt. Cancel is read and written back
        ' unchanged, so this handler never blocks focus from moving.
        ResetCBOAccnt()
        eventArgs.Cancel = Cancel
    End Sub
    '--------------------------------------------------------------------------
    Private Sub cboSpecAccnt2_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs)
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim Index As Short = GetIndex(eventSender)
        ResetCBOAccnt()
        eventArgs.Cancel = Cancel
    End Sub
    '--------------------------------------------------------------------------
    Private Sub chkCustomerSorted_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCustomerSorted.CheckStateChanged
        ' Editions below 5 leave both combos as they are. Otherwise checking shows cboCustomer(1)
        ' and hides cboCustomer(0), and clearing does the reverse.
        If thisPV < 5 Then
        Else
            If chkCustomerSorted.Checked Then
                cboCustomer(0).Visible = False
                cboCustomer(1).Visible = True
            Else
                cboCustomer(0).Visible = True
                cboCustomer(1).Visible = False
            End If

        End If
    End Sub
    '--------------------------------------------------------------------------
    Private Sub chkDupOrdIgnoreIfSame_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = GetIndex(eventSender)

        If MainComplete Then
            ' aj marks an uncheck made by this handler, so the nested event it raises returns at
            ' once.
            If aj Then
                Exit Sub
            End If
            CHK = chkDupOrdIgnoreIfSame(Index)
            If chkDupOrdIgnoreIfSame(Index).Checked Then
                '--- do ea other time the checked status changes, which is currently two times
                '--- turn off the other ones, there can only be one
                For Each CommonM.CHK In chkDupOrdIgnoreIfSame
                    If GetIndex((CommonM.CHK)) <> Index Then
                        MainComplete = False
                        aj = True
                        CHK.Checked = False
                        MainComplete = True
                    End If
                Next
            End If
            ' Cleared on every pass, including passes where the box was unchecked.
            aj = False
        End If
    End Sub
    '--------------------------------------------------------------------------
    Private Sub chkPaymentARAccnt_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = GetIndex(eventSender)

        Dim i As Short
        ' Only a check clears the others. The unchecks it makes fire this handler with Checked
        ' False, which does nothing, so no guard flag is needed here.
        If chkPaymentARAccnt(Index).Checked Then
            For i = 0 To chkPaymentARAccnt.Count - 1
                If i <> Index Then
                    chkPaymentARAccnt(i).Checked = False
                End If
            Next
        End If

    End Sub
End Class
