Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports System
Partial Friend Class frmCells
	Inherits System.Windows.Forms.Form

	Private Const CellBAddr2En As Integer = 31

	'***************************************************************************
	Private Sub cmdReturn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReturn.Click
		
		frmMain.SSTab1.SelectedIndex = 0
		HideDialog(Me)
	End Sub
	
	Private Sub cmdSaveSettings_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSaveSettings.Click
		iniChanged = True
		
		SaveSettings(Nothing, False, "", "", True, True, 5, "")
		lblMsg.Text = "Settings Saved"
	End Sub
	
	Private Sub cmdTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTest.Click
		Dim i As Short
		Dim s100 As String
		' Builds a 100-char sample row. Mid positions are 1-based, so the last value fills 31 to
		' 34.
		s100 = New String(" ", 100)
		Mid(s100, 1, 5) = "1-5.."
		Mid(s100, 11, 3) = "1A."
		Mid(s100, 21, 3) = "21#"
		Mid(s100, CellBAddr2En, 4) = "1234"
        If MapFixedPosToCols(s100, Flds, True, -100, 1, iFlds) = False Then
        End If
	End Sub
	
	Private Sub frmCells_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Static makes the setup below run only once, however often the form is loaded again.
        Static BeenHereBefore As Boolean
		'Loads all the Controls and picks up their Default
		'property values... Needed to redim the lblCol array.
		'Must be in a MODULE
		Dim i As Integer
		If BeenHereBefore = True Then
			fnDebug("frmUp Form_Load Entered Been Here Before", 5, False, True, True)
			Exit Sub
		End If
		BeenHereBefore = True
        CreateCtlCollection(Me, -3)

        For Each lblCtl In lblCol
            i = lblCol.GetIndex(lblCtl) + 1
            ' ColNames is read at the label index plus one.
            lblCtl.Text = ColNames(i)
        Next lblCtl
		If MyTesting = False Then
			' The loop starts at 1, so the first tab is never hidden.
			For i = 1 To SSTab1.TabPages.Count - 1
				If Microsoft.VisualBasic.Left(SSTab1.TabPages(i).Text, 4) = "Tab " Or Microsoft.VisualBasic.Left(SSTab1.TabPages(i).Text, 8) = "Internal" Then SSTab1.TabPages(i).Visible = False
			Next 
		End If
		ReadIni(Me, True, True, Nothing, False)
        'set some bits up
        SetPVEnables(Me, "for testing", True, False, False, "internal use", ToolTip1)
    End Sub

    Function Logical_Form_Load() As Object
        Logical_Form_Load = True
    End Function
	
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        ' Errors while saving do not stop the form from hiding.
        On Error Resume Next
        frmMain.SSTab1.SelectedIndex = 2
        iniChanged = True
		SaveSettings(Nothing, False, "", "", True, True, 5, "")
		HideDialog(Me)
	End Sub

    Private Sub cmdQuit_Click()
        fnDebug("cmdQuit_Click Entered ", 5, False, True, True)
        On Error Resume Next

        If pvTrial Then
            MsgBox(iTrialDaysLeft & " days left in trial")
        End If
        retB = MsgBox("Are you sure your want to Quit?", MsgBoxStyle.YesNo) 'Default-Yes
        ' Answering No leaves the workbook and program open.
        If retB = vbNo Then
            Exit Sub
        End If
        ' False closes the workbook without saving changes.
        WB.Close(False)
        CloseEnd()
    End Sub

    Private Sub txtEnd_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtEnd.Validating
        ' Cancel is passed back unchanged, so these handlers never hold focus in the box.
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim Index As Short = txtEnd.GetIndex(eventSender)
        ' Trimming first means a box holding only spaces counts as empty in CalcPositions.
        txtEnd(Index).Text = Trim(txtEnd(Index).Text) 'Cleanup input

        ' MainComplete is cleared while Length is blanked and set again before CalcPositions,
        ' which exits at once when it is False. A blank Length lets the "E" case work it out from
        ' Start and End.
        If MainComplete Then
            MainComplete = False
            txtLen(Index).Text = ""
            MainComplete = True
            CalcPositions(Index, "E")
        End If

        eventArgs.Cancel = Cancel
    End Sub
	'let slen, send or start be empty.. user has specified the other two.
	Private Sub CalcPositions(ByRef Index As Short, ByRef pWhich As String)
		'pWhich is "L" or "E" International only deals with START and END
		'	pWhich is "S" or "L" This is the Fixed Width Delimit code only deals with START and LENGTH
		Dim iEnd As Short
		Dim iStart As Short 'Integers used for working out ends, starts and lengths
		
		' MainComplete guards against re-entry while this routine writes into the boxes. It is
		' always restored at the end.
		If MainComplete = False Then Exit Sub
		MainComplete = False
		Select Case pWhich
			Case "E"
				If txtStart(Index).Text <> "" AndAlso txtEnd(Index).Text <> "" AndAlso txtLen(Index).Text = "" Then
					'User is entering ending delimiter, lets do the Length
					iStart = Val(txtStart(Index).Text)
					iEnd = Val(txtEnd(Index).Text)
					' Length counts both ends, so Start 11 and End 13 give 3.
					txtLen(Index).Text = CStr(iEnd - iStart + 1)
				End If
			Case "L"
				If txtStart(Index).Text <> "" AndAlso txtEnd(Index).Text = "" AndAlso txtLen(Index).Text <> "" Then 'User must have specified START + SLEN, work out END
					iStart = Val(txtStart(Index).Text)
					iEnd = Val(txtLen(Index).Text)
					' Start 21 with Length 3 gives End 23.
					txtEnd(Index).Text = CStr(iEnd + iStart - 1)
				End If
			Case "S"
				If txtEnd(Index).Text <> "" AndAlso txtLen(Index).Text = "" Then
					'user must have specified START and END.. work out SLEN
					iStart = Val(txtStart(Index).Text)
					iEnd = Val(txtEnd(Index).Text)
					txtLen(Index).Text = CStr(iEnd - iStart + 1)
				ElseIf txtEnd(Index).Text = "" AndAlso txtLen(Index).Text <> "" Then
					iStart = Val(txtStart(Index).Text)
					iEnd = Val(txtLen(Index).Text)
					txtEnd(Index).Text = CStr(iEnd + iStart - 1)
                ElseIf txtEnd(Index).Text <> "" Then
                    iStart = Val(txtStart(Index).Text)
                    iEnd = Val(txtEnd(Index).Text)
                    txtLen(Index).Text = CStr(iEnd - iStart + 1)
                End If
		End Select
        MainComplete = True
    End Sub
	
	Private Sub txtLen_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtLen.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		Dim Index As Short = txtLen.GetIndex(eventSender)
		txtLen(Index).Text = Trim(txtLen(Index).Text) 'Cleanup input

        If MainComplete Then
            MainComplete = False
            ' End is blanked under the same guard so the "L" case recomputes it from Start and
            ' Length.
            txtEnd(Index).Text = ""
            MainComplete = True

            CalcPositions(Index, "L")
        End If

        eventArgs.Cancel = Cancel
	End Sub
	
	Private Sub txtStart_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtStart.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		Dim Index As Short = txtStart.GetIndex(eventSender)
		txtStart(Index).Text = Trim(txtStart(Index).Text) 'Cleanup input
		'Mustn't be blank to do path
		If txtStart(Index).Text <> "" Then
			If MainComplete Then
				Dim iStart, iEnd As Short
				Call CalcPositions(Index, "S")
				If txtEnd(Index).Text <> "" AndAlso txtLen(Index).Text = "" Then
					iStart = Val(txtStart(Index).Text)
					iEnd = Val(txtEnd(Index).Text)
					txtLen(Index).Text = CStr(iEnd - iStart + 1)
				End If
				
			End If
		End If
		eventArgs.Cancel = Cancel
	End Sub
	
	Function MapFixedPosToCols(ByRef pS As String, ByRef pOutFlds() As String, Optional ByRef pTrim As Boolean = True, Optional ByRef pSize As Short = -100, Optional ByRef pStartNo As Short = 1, Optional ByRef pOutIFlds As Short = -4) As Boolean
		'Maps Fixed Fields Columns from Text file to Database Fields. The incoming row from File is pointed to by pS
		Dim iLen As Integer 'number of non Empty Labels on ProfileSheet
		Dim s As String 'Constructing String
		Dim iCol As Short
		Dim iStart, iSLen, iEnd As Integer
		Dim bFlag As Boolean
		
		On Error GoTo LocalError
		
		With frmMain
			' When this option is not ticked the function returns False without touching pOutFlds.
			If .chks(19).CheckState <> System.Windows.Forms.CheckState.Checked Then Exit Function
		End With ' frmMain
		
		fnDebug("frm Cells, Map Fixed Post to Cells entered ", 5, False, True, True)
		s = pS
		iLen = lblCol.Count()
		' A positive pSize overrides the label count. The default -100 keeps the label count.
		If pSize > 0 Then iLen = pSize
		
		ReDim pOutFlds(iLen)
		
		
		For	Each lblCtl In lblCol
			' A label whose text still equals its name has no column mapped and is skipped.
			If lblCtl.Text <> lblCtl.Name Then 'We have a column reference
				lblIndex = lblCol.GetIndex(lblCtl)
				iCol = Col2Int(lblCtl.Text, Nothing, "", -9, "", 0, "")
				iStart = Val(txtStart(lblIndex).Text)
				iSLen = Val(txtLen(lblIndex).Text)
				iEnd = Val(txtEnd(lblIndex).Text)
				
				' All three positions must be positive. Only Start and Length cut the text, and
				' End is just checked. Mid returns "" when Start is past the end of the row.
				If iStart > 0 And iSLen > 0 And iEnd > 0 Then
					s = Mid(pS, iStart, iSLen)
					If iCol > pOutIFlds Then pOutIFlds = iCol
					
					If pTrim = True Then s = Trim(s)
					' The value goes to the slot for the mapped column, not the label's slot. iCol
					' must fit the bounds set above, or the error goes to LocalError.
					pOutFlds(iCol) = s
					bFlag = True
				End If
			End If
		Next lblCtl
		
		
		' pOutIFlds is the last mapped column (or the caller's value when higher); the array is cut
		' down to it.
		ReDim Preserve pOutFlds(pOutIFlds)
		fnDebug("frm Cells, Map Fixed Post to Cells exit " & bFlag, 5, False, True, True)
		MapFixedPosToCols = bFlag
		Exit Function
		
LocalError: 
		Ern = Err.Number
		Erd = Err.Description
		Msg = "MapFixedPosToCols Err=" & Ern & " " & Erd
		' While testing, Resume retries the failing line after Stop.
		If MyTesting = True Then Stop : Resume

		
		'Handle the Drop--- most Common Errors EOF, Drop, Permission, type mismatch etc
        retB = 0
        Msg = "The program had an error trying to Get Customer Data from file, around row=" & Row & vbCrLf & Msg
        Msg = Msg & vbCrLf & "row=" & Row
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, vbNo, False, False, True, False, Nothing) 'default no
        ' The function returns False after the error is reported.
        Exit Function
	End Function
End Class
