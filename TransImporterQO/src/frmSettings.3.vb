' Runs the settings dialog. It builds control arrays from the designer's numbered controls and
' fills the column pickers. It loads saved values once, guarded by iniRead, and saves them from
' the Save and Close buttons. Logical_Form_Load and the Load event both check iniRead, so
' whichever runs first does the one-time setup, and the bs flag stops the Load event body from
' running twice. DoCustomDescFld matches a column letter against the enhancement rows and passes
' that row's function text to ParseInput.
Option Strict Off
Option Explicit On

Partial Friend Class frmSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both callers run this only while iniRead is False and before ReadIni, so the arrays exist by
    ''' the time saved values are loaded into them.
    ''' </summary>
    Private Sub PopulateListOFs()
        'List Of  texts et al
        MakeCtlArray(_cboColAlt_0, cboColAlt, 20, Me)
        MakeCtlArray(_cboColFldEnhance_0, cboColFldEnhance, 4, Me)
        MakeCtlArray(_cboTaxCode_0, cboTaxCode, 7, Me)
        MakeCtlArray(_cboItemTax_0, cboItemTax, 7, Me)
        MakeCtlArray(_optPartNo_0, optPartNo, 5, Me)
        MakeCtlArray(_optTaxesNewCust_0, optTaxesNewCust, 8, Me)
        MakeCtlArray(_cboColIgnore_0, cboColIgnore, 4, Me)
        MakeCtlArray(_chkQBOEUseTaxItems_0, chkQBOEUseTaxItems, 2, Me)
        MakeCtlArray(_chkHeaderDetailCase_0, chkHeaderDetailCase, 3, Me)
        MakeCtlArray(_txtSalesTaxState_0, txtSalesTaxState, 7, Me)
        MakeCtlArray(_txtNamePhoneDigits_0, txtNamePhoneDigits, 2, Me)
        MakeCtlArray(_chkTaxDoLineSetNonTax_0, chkTaxDoLineSetNonTax, 4, Me)
        MakeCtlArray(_chkColsIgnoreActive_0, chkColsIgnoreActive, 3, Me)
        MakeCtlArray(_chkDoTrns_0, chkDoTrns, 3, Me)
        MakeCtlArray(_chkFldEnhance_0, chkFldEnhance, 4, Me)
        MakeCtlArray(_chkHeaderDetailAnywhere_0, chkHeaderDetailAnywhere, 2, Me)
        MakeCtlArray(_chkHeaderDetailFillColor_0, chkHeaderDetailFillColor, 2, Me)
        MakeCtlArray(_chkHeaderDetailFillIgnore_0, chkHeaderDetailFillIgnore, 2, Me)
        MakeCtlArray(_chkQBOEUseShippingItems_0, chkQBOEUseShippingItems, 2, Me)
        MakeCtlArray(_lstOptsName_0, lstOptsName, 2, Me)
        MakeCtlArray(_optItemLookUpDesc_0, optItemLookUpDesc, 4, Me)
        MakeCtlArray(_txtHeaderDetailFillCell_0, txtHeaderDetailFillCell, 4, Me)
        MakeCtlArray(_txtHeaderDetailID_0, txtHeaderDetailID, 4, Me)
        MakeCtlArray(_txtFldIgnore_0, txtFldIgnore, 4, Me)
        MakeCtlArray(_TxtFldEnhanceFun_0, TxtFldEnhanceFun, 4, Me)
        MakeCtlArray(_txtItemsSplit_0, txtItemsSplit, 2, Me)
        ' Runs only after every array above has been built.
        AddHandlers()
        Exit Sub


    End Sub



    Private Sub cboAccntIncome_SelectedIndexChanged(eventSender As Object, eventArgs As EventArgs)
        cboReset()
    End Sub

    Private Sub cboReset()

    End Sub

    Private Sub cmdClose_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdClose.Click
        ' Close saves exactly as cmdSaveSettings does, then hides the dialog instead of showing a
        ' confirmation.
        iniChanged = True
        SaveSettings(Nothing, False, "", "", True, True, 5, "")
        HideDialog(Me)
    End Sub

    Private Sub frmSettings_Click(eventSender As Object, eventArgs As EventArgs) Handles Me.Click
        cboReset()
    End Sub

    Private Sub txtAltNameAsLine_Validating(eventSender As Object, eventArgs As System.ComponentModel.CancelEventArgs) Handles txtAltNameAsLine.Validating
        ' Cancel starts from the incoming value and is only ever set to False, so a bad entry
        ' shows a warning but never keeps focus in the box.
        Dim Cancel As Boolean = eventArgs.Cancel
        ' Trimming first means " 3 " is checked as "3" and passes the 1 to 4 range, while "7"
        ' shows the warning.
        txtAltNameAsLine.Text = Trim(txtAltNameAsLine.Text)
        Dim ErrReason As String
        ' No check is made until MainComplete is set, so values loaded during startup are not
        ' validated.
        If MainComplete Then
            If Not CheckNumerics((txtAltNameAsLine.Text), 1, 4, False, False, True, -5, False, False, ErrReason) Then
                Cancel = False
                MsgBox("Invalid - must be numeric between " & 1 & " " & 4 & " " & ErrReason)
            End If
        End If
        eventArgs.Cancel = Cancel
    End Sub

    Private Sub txtCustNameTrancChars_TextChanged(eventSender As Object, eventArgs As EventArgs) Handles txtCustNameTrancChars.TextChanged
        Dim Trimmed As String = Trim(txtCustNameTrancChars.Text)
        ' Setting Text raises TextChanged again, but on that second pass Trimmed equals Text, so
        ' the handler stops there.
        If Trimmed <> txtCustNameTrancChars.Text Then
            txtCustNameTrancChars.Text = Trimmed
            ' Assigning Text moves the caret to the start, so it is put back at the end to let
            ' typing continue.
            txtCustNameTrancChars.SelectionStart = Len(Trimmed)
        End If
    End Sub


    Private Sub txtPartNoSep_Validating(eventSender As Object, eventArgs As System.ComponentModel.CancelEventArgs) Handles txtPartNoSep.Validating
        Dim Cancel As Boolean = eventArgs.Cancel

        ' The separator always ends up with exactly one trailing line feed, for example "-"
        ' becomes "-" & vbLf, while text that already ends with vbLf is left alone.
        If Not txtPartNoSep.Text.EndsWith(vbLf) Then txtPartNoSep.Text = txtPartNoSep.Text & vbLf
        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' Returns pS unchanged unless thisPV is 8 or more and a checked enhancement row has pColLetter
    ''' selected with non-empty function text. In that case it returns ParseInput's result for that
    ''' row. On error the message is put in pOutReason and RetStr is returned as it stood.
    ''' </summary>
    Function DoCustomDescFld(ByRef pS As String, ByRef pNo As Short, ByRef pColLetter As String, Optional ByRef pOutReason As String = "") As String
        On Error GoTo Err_
        Dim RetStr As String = pS
        retB = 0
        pOutReason = ""
        Dim I As Short
        If thisPV < 8 Then GoTo L1
        For Each CBO In cboColFldEnhance
            ' The index ties this combo to the checkbox and function text box at the same position
            ' in their arrays.
            I = GetIndex(CBO)
            If pColLetter = CBO.Text Then
                If chkFldEnhance(I).Checked Then
                    'Invalid column AE specified at setting Cannot be the same as selected Item Part No column AE: 2 Fld Name: Location
                    'Invalid column C specified at setting Cannot be the same as selected Item Part No column C Fld Name: Col C Label
                    If TxtFldEnhanceFun(I).Text <> "" Then
                        Dim LL As Integer = Len(TxtFldEnhanceFun(I).Text)
                        RetStr = ParseInput(pS, TxtFldEnhanceFun(I).Text, -22,
                                        0, False, -4, False, False, pOutReason)
                        ' Leaving at the first match means any later row with the same column
                        ' letter is ignored.
                        GoTo L1
                    End If
                End If
            End If
        Next CBO
L1:
        fnDebug("Do Custom Desc Fld Exit " & RetStr & " " & pOutReason, 5, False, True, True)
        Return RetStr
Err_:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Do Custom Desc Fld Err=" & CStr(Ern) & Erd
        ' When testing, Stop breaks into the debugger and Resume retries the failing statement.
        If MyTesting Then
            Stop
            Resume
        End If
        pOutReason = Msg
        DoErrorsNoReturnStdCancel(Msg, "CRITICAL", "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, 7, False, False, True, 1, False, Nothing)
        Resume L1
    End Function

    ''' <summary>
    ''' Does the one-time setup in a fixed order. loadStuff walks the arrays that PopulateListOFs
    ''' passes to MakeCtlArray, and ReadIni runs after loadStuff's SelectedIndex = 0 defaults, so
    ''' saved values replace them. Returns True on success, or False with pOutReason set after an
    ''' error is reported.
    ''' </summary>
    Function Logical_Form_Load(Optional pTabPage As TabPage = Nothing, Optional ByRef pOutReason As String = "") As Boolean
        On Error GoTo Err_
        retB = 0
        pOutReason = ""
        If Not iniRead Then
            fnDebug("frm Settings Logical Form Load initial Entered  ", 5, False, True, True)
            CreateCtlCollection(Me, -3)
            PopulateListOFs()
            loadStuff()
            SettingsDoRestOfLoad()
            ReadIni(Me, True, True, Nothing, False)
            iniRead = True
        End If
        ' The requested tab is selected on every call, even when setup has already been done.
        If pTabPage IsNot Nothing Then
            ssTab1.SelectTab(pTabPage)
        End If
        Logical_Form_Load = True
L0:
        fnDebug("frm Settings Logical From Load Exit " & CStr(Logical_Form_Load) & " " & pOutReason, 5, False, True, True)
        Exit Function

Err_:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "frm Settings Logical forms load err=" & CStr(Ern) & " " & Erd
        If MyTesting Then
            Stop
            Resume
        End If
        pOutReason = Msg
        DoErrorsNoReturn(Msg, "CRITICAL" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        Resume L0

    End Function

    ''' <summary>
    ''' If Logical_Form_Load already ran, iniRead is True, so only the labels and tab removal happen
    ''' here. This path never calls loadStuff.
    ''' </summary>
    Private Sub frmSettings_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load
        On Error GoTo Err_
        If bs Then
            fnDebug("frmUp Form_Load Entered Been Here Before", 5, False, True, True)
            Exit Sub
        End If
        ' Set before any work, so a second Load event exits at the check above.
        bs = True
        lblMsg.Text = ""
        lblCopyRight.Text = My.Application.Info.Copyright
        lblMsg.Text = ""
        RemoveTabPages(ssTab1, False)

        If Not iniRead Then
            PopulateListOFs()
            ReadIni(Me, True, True, Nothing, False)
            iniRead = True
            RemoveTabPages(TabControl1, False)
        End If

        Exit Sub

Err_:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "frm Settings Load Err=" & Ern & " " & Erd
        If MyTesting Then
            Stop
            Resume

        End If
        DoErrorsNoReturn(Msg, "CRITICAL" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)

    End Sub
    Private Sub cmdReturn_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdReturn.Click
        HideDialog(Me)
    End Sub

    ''' <summary>
    ''' Saves the same way as Close, but keeps the form open and shows a message instead.
    ''' </summary>
    Private Sub cmdSaveSettings_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdSaveSettings.Click
        iniChanged = True
        SaveSettings(Nothing, False, "", "", True, True, 5, "")
        lblMsg.Text = "Settings Saved"
    End Sub

    ''' <summary>
    ''' Each of the three column-picker arrays gets a blank entry at index 0, followed by
    ''' ColNames(1) to ColNames(ColsAZMax). Item k therefore stands for ColNames(k), and the blank
    ''' is selected by default.
    ''' </summary>
    Private Sub loadStuff()
        Dim I As Integer
        On Error GoTo Err_
        For Each CBO In cboColFldEnhance
            ' Clearing first keeps a repeat call from appending the column list a second time.
            CBO.Items.Clear()
            CBO.Items.Add("")
            For I = 1 To ColsAZMax
                CBO.Items.Add(ColNames(I))
            Next I
            CBO.SelectedIndex = 0
        Next CBO
        For Each CBO In cboColAlt
            CBO.Items.Clear()
            CBO.Items.Add("")
            For I = 1 To ColsAZMax
                CBO.Items.Add(ColNames(I))
            Next I
            CBO.SelectedIndex = 0
        Next CBO
        For Each CBO In cboColIgnore
            CBO.Items.Clear()
            CBO.Items.Add("")
            For I = 1 To ColsAZMax
                CBO.Items.Add(ColNames(I))
            Next I
            CBO.SelectedIndex = 0
        Next CBO
        ssTab1.SelectedIndex = 0
        If Not MyTesting Then
            ' Stepping backward lets RemoveAt drop a tab without shifting the tabs still to be
            ' checked. Index 0 is never removed.
            For I = ssTab1.TabPages.Count - 1 To 1 Step -1
                If Strings.Left(ssTab1.TabPages.Item(I).Text, 4) = "Tab " Then ssTab1.TabPages.RemoveAt(I)
            Next I
        End If
        SetPVEnables(Me, "for testing", True, False, False, "internal use", ToolTip1)
        If QBOpened Then
            ' Only the first sales tax state box is filled, and only when QuickBooks is open.
            txtSalesTaxState(0).Text = CompanyState
            lblMsg.Text = ""
        Else
            lblMsg.Text = "QuickBooks Not Opened "
        End If
        Exit Sub
Err_:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Settings Load Stuff Err=" & CStr(Ern) & " hex(" & Hex(Ern) & ") " & Erd
        If MyTesting Then
            Stop
            Resume

        End If
        ' These two error numbers skip the failing statement and continue without a message. Any
        ' other error is reported as INFO, and the remaining steps are not run.
        If Ern = 438 Or Ern = -2147220725 Then Resume Next

        DoErrorsNoReturn(Msg, "INFO" & vbTab & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
    End Sub

End Class
