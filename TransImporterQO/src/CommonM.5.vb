' Normalises date text to year-month-day form, applies edition-based enabling and test/internal
' hiding to a form's controls and menus, works out a licence level from a customer name or the
' machine's registration, and splits a multi-line address into a fixed-size array. The routines
' share module-level state. sAR is a split buffer reused by FixDate and PutAddrIntoAR. thisPV,
' which CustomerSetup sets for a sample company, is the level that SetPVEnables compares control
' tags against. MyTesting turns each error handler into a break-and-retry loop. Errors are
' recorded in Ern, Erd, Msg and WhereAT before going to the shared error routines.
Option Strict Off
Option Explicit On
Imports Microsoft.Office.Interop
Imports Intuit.Ipp.Serialization
Imports System.Web
Imports QBOAPIV3DT
Imports Newtonsoft.Json

Partial Module CommonM

    ''' <summary>
    ''' Writes a yyyy-MM-dd string into pTo and returns True when one was produced. pEuro and
    ''' pOutReason are never read. Empty input returns False with pTo empty.
    ''' </summary>
    Public Function FixDate(ByRef pTo As String, ByRef pFrom As String, Optional ByRef pEuro As Boolean = False, Optional ByRef pOutReason As String = "") As Boolean
        FixDate = False
        Dim i As Integer = 0
        Dim j As Integer = 0
        pTo = ""
        Dim d1 As String = "", d2 As String = "", d3 As String = ""
        d1 = ""
        d2 = ""
        Dim pIsEuro As Boolean = False
        If Len(pFrom) = 0 Then Exit Function
        i = InStr(pFrom, " ")
        Dim e1 As String = pFrom
        pTo = e1
        d3 = pTo
        ' Only the text before the first space is examined first, so a trailing time in "3/5/2024
        ' 10:00" is dropped before IsDate runs.
        If i > 0 Then e1 = Trim(Left(e1, i - 1))
        d3 = e1
        If IsDate(d3) Then
            Dim d As Date = d3
            d2 = Year(d)
            If Len(d2) = 2 Then
                d2 = "20" + d2
            End If
            ' Format pads each part, so a parsed date of 5 March 2024 becomes "2024-03-05".
            d3 = Format(Year(d), "0000") & "-" & Format(Month(d), "00") & "-" & Format(d.Day, "00")
            pTo = d3
            pIsEuro = True
        Else
            ' A dash at position 5 is taken as already year-first, and e1 is kept as it is. Text
            ' with no dash is tried as a month name, then as eight digits.
            i = InStr(e1, "-")
            If i > 0 Then
                If i = 5 Then
                    sAR = Split(e1, "-")
                    j = UBound(sAR)
                    d1 = Trim(sAR(0))
                    d2 = Format(Val(sAR(1)), "00")
                    Dim d4 As String = Format(Val(sAR(2)), "00")
                    d3 = e1
                End If
            Else
                Dim x As Short = -1
                If Not IsNumeric(Left(e1, 1)) Then
                    ' The first three letters are compared case-insensitively with entries 1 to 12
                    ' of MonthsAR. If none match, x stays -1 and d3 keeps e1.
                    For i = 1 To 12
                        If UCase(Left(e1, 3)) = UCase(Left(MonthsAR(i), 3)) Then
                            x = i
                            Exit For
                        End If
                    Next
                    If x > -1 Then
                        d2 = Format(x, "00")
                        ' The whole of pFrom is split here, not e1, because the year follows the
                        ' comma.
                        sAR = Split(pFrom, ",")
                        j = UBound(sAR)
                        ' With no comma there is no year part, so the function returns False and
                        ' pTo still holds the original pFrom.
                        If j < 1 Then Exit Function
                        If j > 0 Then
                            For i = 0 To j
                                sAR(i) = Trim(sAR(i))
                            Next
                        End If
                        ' A two-digit year gets "20" in front, so "24" becomes "2024".
                        If Len(sAR(1)) = 2 Then sAR(1) = "20" + sAR(1)
                        i = InStr(pFrom, " ")
                        ' The day is the text between the first space and the next comma. Tracing
                        ' "Mar 5, 24": month 03, year "2024", day "05", giving "2024-03-05".
                        j = InStr(i, pFrom, ",")
                        Dim d5 As String = Format(Val(Trim(Mid(pFrom, i + 1, j - i - 1))), "00")
                        d3 = Format(Val(sAR(1)), "0000") & "-" & d2 & "-" & d5
                    End If
                Else
                    ' Only exactly eight characters are split, read in yyyymmdd order, so
                    ' "20240305" becomes "2024-03-05". The digits are not checked.
                    If Len(e1) = 8 Then
                        d1 = Left(e1, 4)
                        d2 = Mid(e1, 5, 2)
                        Dim d5 As String = Mid(e1, 7, 2)
                        d3 = d1 & "-" & d2 & "-" & d5
                    End If
                End If
            End If
            ' d3 already holds e1 from before the IsDate test, so a shape that no branch rewrites
            ' comes back as its first word with True.
            pTo = d3
            If Len(d3) > 0 Then pIsEuro = True
        End If
        FixDate = pIsEuro
    End Function

    Public Function FixEuroDate(ByRef pFrom As Object) As String
        On Error GoTo ErrHand
        Dim retS As String = ""
        Exit Function
ExitHere:
        Return retS
ErrHand:
        Ern = Err.Number
        Erd = Err.Description
        QBMsg = "Fix Euro Date err=" & Err.Number & " " & Erd & NL & WhereAT
        If MyTesting Then
            Stop
            Resume
        End If
        Dim s As String = "ERROR" & vbTab & qbCommonQBOV3.CustomerNm & vbTab & aTransImporterM.sDocNum & vbTab & QBMsg
        QBAddToErrorAR(s)
        GoTo ExitHere
    End Function

    ''' <summary>
    ''' Walks the control collection registered for pForm. For each control it looks for an "(name
    ''' Edition" or "(name Version" marker, maps the name to its index in pvLevelsAR, and disables
    ''' controls whose index exceeds thisPV. Controls marked with pTesting or pInternal are also
    ''' hidden or disabled outside testing mode. The function returns False when the form has no
    ''' collection entry.
    ''' </summary>
    Public Function SetPVEnables(ByRef pForm As System.Windows.Forms.Form,
                        Optional ByRef pTesting As String = "for testing",
                        Optional ByRef pSetOff As Boolean = True,
                        Optional ByRef pVisibleTesting As Boolean = False,
                        Optional ByRef pVisibleInternal As Boolean = False,
                        Optional ByRef pInternal As String = "internal use",
                        Optional pToolTip As ToolTip = Nothing) As Boolean

        Dim VerText As String = ""
        Dim coli As Short = 0, colj As Short = 0, XL As Short = 0, XR As Short = 0
        Dim Boi As Boolean
        On Error GoTo ErrHand
        fnDebug("Set PV Enables " & pForm.Name & ", thisPV=" & thisPV, 5, False, True, True)
        WhereAT = "SetPVE,  Entry "
        Dim colTxt As String
        Dim propS As String
        Dim CtlS As String = ""
        Dim CtlPVS As String = ""
        Dim CtlPVNo As Short
        Dim colCtlPVS As String
        Dim CtlVisible As Boolean
        Dim CtlTagS As String
        Dim uPV As String = ""
        Dim uCtlPV As String = ""
        ' Ndx is treated as 1-based. A value of 0 means the form is unknown, and Ndx - 1 indexes
        ' CtlCollectionAR.
        Dim Ndx As Short = GetARCollNdxFromFormName(pForm.Name)
        If Ndx = 0 Then
            Msg = "Set PV Enables Cannot find name in collection " & pForm.Name
            fnDebug(Msg, 5, False, True, True)
            retB = 0
            Return False
        End If
        If Ndx - 1 > UBound(CtlCollectionAR) Then
            Msg = "Set PV Enables Cannot Index > collection count " & pForm.Name
            fnDebug(Msg, 5, False, True, True)
            retB = 0
            Return False
        End If
        Dim col As Collection = CtlCollectionAR(Ndx - 1)
        Dim ttS As String = ""
        For Each CTL In CtlCollectionAR(Ndx - 1)
            colCtlPVS = ""
            CtlS = ""
            CtlVisible = True
            CtlPVS = ""
            CtlPVNo = -2
            VerText = ""
            ' The tag and tooltip are read under Resume Next, so a failing read leaves colCtlPVS
            ' empty or partial instead of ending the loop.
            On Error Resume Next
            colCtlPVS = ""
            colTxt = UCase(CTL.Tag)
            coli = InStr(colTxt, "\")
            If coli > 0 Then
                colCtlPVS = Trim(Mid(colTxt, coli + 1))
            End If
            On Error Resume Next
            If Not pToolTip Is Nothing Then
                colCtlPVS = colCtlPVS + pToolTip.GetToolTip(CTL).ToString
            End If
            On Error GoTo ErrHand
            ' The text searched from here on is the upper-cased tag, then its part after any
            ' backslash, then the tooltip text.
            colTxt = colTxt & ttS & colCtlPVS
            colCtlPVS = colTxt
            Boi = CTL.Enabled
            CtlS = CTL.Name
            CtlTagS = CTL.Tag
            CtlVisible = CTL.Visible
            On Error GoTo ErrHand
            If CtlS = "txtHorizontalFldCnt" AndAlso pForm.Name = "frmMain" Then
                coli = coli
                coli = coli
            End If
            ' A control with no tag or tooltip text skips the edition checks. The marker checks at
            ' GetNextCTL then find nothing.
            If Len(colCtlPVS) = 0 Then GoTo GetNextCTL
            If colCtlPVS.ToUpper.Contains("(GOLD") Or colCtlPVS.ToUpper.Contains("(SILVER") Then
                coli = coli
            End If
            colCtlPVS = Replace(Replace(Replace(Replace(Replace(colCtlPVS, "(Gold Edition", "(Gold Edition"), "(Platimum Edition", "(Platinum Edition"), "(Silver Edition", "(Silver Edition"), "(Standard Edition", "(Standard Edition"), "(Diamond Edition", "(Diamond Edition")
            ' Controls with these names skip the edition parsing but still go through the testing
            ' and internal checks.
            If CtlS = "opts" Or CtlS = "chks" Or CtlS = "dtps" Or CtlS = "cmds" Or CtlS = "cbos" Or CtlS = "lbls" Then GoTo GetNextCTL
            If CtlS = "chkAddItem" Then coli = coli
            WhereAT = "SetPVE,  aaaaaaaa "
            ' For "(GOLD EDITION)", XL lands on "EDITION" and XR on the closing parenthesis, so
            ' propS is "EDITION" and CtlPVS is "GOLD". Any other word in that position skips the
            ' control.
            coli = InStr(colCtlPVS, "(")
            If coli > 0 Then
                XL = InStr(coli + 1, colCtlPVS, " ")
                If XL = 0 Then GoTo GetNextCTL
                XL = XL + 1
                XR = InStr(XL, colCtlPVS, " ")
                If XR = 0 Then XR = InStr(XL, colCtlPVS, ")")
                propS = UCase(Trim(Mid(colCtlPVS, XL, XR - XL)))
                If propS = "EDITION" OrElse propS = "VERSION" Then
                    coli = coli
                Else
                    GoTo GetNextCTL
                End If
                CtlPVS = Trim(Mid(colCtlPVS, coli + 1, XL - coli - 1))
            Else
                ' For "{DESKTOP}" with no later space, colj is the length of the text, so Mid
                ' drops the closing brace and VerText is "DESKTOP".
                coli = InStr(colCtlPVS, "{")
                If coli > 0 Then
                    colj = InStr(coli + 1, colCtlPVS, " ")
                    If colj = 0 Then colj = Len(colCtlPVS)
                    VerText = UCase(Trim(Mid(colCtlPVS, coli + 1, colj - coli - 1)))
                End If
            End If
            WhereAT = "SetPVE,  aaaaaaaa1111 "
            If Len(colCtlPVS) = 0 Then GoTo GetNextCTL
            uCtlPV = UCase(CtlPVS)
            WhereAT = "SetPVE,  aaaaaaaa222 "
            ' CtlPVNo becomes the index of the non-empty pvLevelsAR entry equal to CtlPVS. A
            ' control whose edition equals pvLevelsAR(2) never gets a number and stays at -2.
            For coli = 0 To UBound(pvLevelsAR)
                uPV = UCase(pvLevelsAR(coli))
                If Not Len(uPV) > 0 Then Continue For
                If Len(colCtlPVS) > 0 Then
                    If Len(CtlPVS) > 0 Then
                        If UCase(CtlPVS) <> UCase(pvLevelsAR(2)) Then
                            If uCtlPV = uPV Then
                                CtlPVNo = coli
                                Exit For
                            End If
                        End If
                    End If
                End If
            Next
            'When setting from Add New Customer, disable any control that is not allowed and uncheck those checkboxes.
            WhereAT = "SetPVE,  bbbbbbbbb "
            ' The control is disabled only when both levels are known and its level is higher.
            ' With thisPV 3, a control at index 5 is disabled. A radio button is always unchecked,
            ' and a check box only when pSetOff is True.
            If CtlPVNo > thisPV AndAlso CtlPVNo > -1 AndAlso thisPV > -1 Then
                CTL.Enabled = False
                fnDebug("Set PV Turning off uCtlPV <> uPV " & uCtlPV & "<>" & uPV & " CtlPVNo > thisPV " & CtlPVNo & ">" & thisPV & " name=" & CtlS & "/" & colCtlPVS, 6, False, True, True)
                If TypeOf CTL Is CheckBox Then
                    CHK = CTL
                    If pSetOff Then CHK.Checked = False
                ElseIf TypeOf CTL Is RadioButton Then
                    OPT = CTL
                    OPT.Checked = False
                End If
            End If
GetNextCTL:
            ' The marker match is a case-insensitive substring test. In testing mode marked
            ' controls are forced on and shown; otherwise they are disabled, and pVisibleTesting
            ' decides whether they stay visible.
            If Len(pTesting) > 0 Then
                If InStr(UCase(colCtlPVS), UCase(pTesting)) > 0 Then
                    If MyTesting Then
                        CTL.Enabled = True
                        CTL.Visible = True
                    Else
                        CTL.Enabled = False
                        CTL.Visible = pVisibleTesting
                    End If
                End If
            End If
            If Len(pInternal) > 0 Then
                If InStr(UCase(colCtlPVS), UCase(pInternal)) > 0 Then
                    If MyTesting Then
                        CTL.Enabled = True
                        CTL.Visible = True
                    Else
                        CTL.Enabled = False
                        CTL.Visible = pVisibleInternal
                    End If
                End If
            End If
            ' Desktop-only controls are disabled and cleared when DoingQBOE is set outside testing
            ' mode. Each branch then leaves the control loop with Exit For, so controls after the
            ' first such one are not visited.
            If Len(VerText) > 0 Then
                If VerText = "DESKTOP" Then
                    If qbCommonQBOV3.DoingQBOE Then
                        If Not MyTesting Then
                            CTL.Enabled = False
                            If TypeOf CTL Is RadioButton Then
                                OPT = CTL
                                OPT.Checked = False
                                Exit For
                            ElseIf TypeOf CTL Is CheckBox Then
                                CHK = CTL
                                CHK.Checked = False
                                Exit For
                            Else
                                Exit For
                            End If
                        End If
                    End If
                End If
            End If
        Next
        ' The menu pass runs only for the main form. Top-level items and their drop-down items
        ' whose lower-cased tooltip contains either marker are visible only in testing mode.
        If pForm.Name = frmMain.Name Then
            If frmMain.MainMenu1 IsNot Nothing Then
                For Each MNU In frmMain.MainMenu1.Items
                    colTxt = MNU.Name
                    If MNU.ToolTipText IsNot Nothing Then
                        colTxt = LCase(MNU.ToolTipText)
                        If InStr(colTxt, LCase(pTesting)) > 0 Or InStr(colTxt, LCase(pInternal)) > 0 Then
                            MNU.Visible = MyTesting
                        End If
                    End If
                    colTxt = "" : ttS = ""
                    For Each mnui As ToolStripItem In MNU.DropDownItems
                        ttS = mnui.Name
                        colTxt = LCase(mnui.ToolTipText)
                        If InStr(colTxt, LCase(pTesting)) > 0 Or InStr(colTxt, LCase(pInternal)) > 0 Then
                            mnui.Visible = MyTesting
                        End If
                    Next
                Next
            End If
            coli = coli
        End If
        fnDebug("Set PV Enables Exit " & pForm.Name & ", thisPV=" & thisPV, 5, False, True, True)
        Return True
        Exit Function
ErrHand:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Set PV Enables Err=" & Ern & " " & Erd
        If Ern = 13 Then
            ' Error 13 for a ToolStripSeparator would come from a menu loop typed as
            ' ToolStripMenuItem; resuming skips the separator and goes on with the next item.
            If InStr(Erd, " type 'System.Windows.Forms.ToolStripSeparator' to type") > 0 Then
                Resume Next
            End If
        End If
        If MyTesting Then
            Stop
            Resume
        End If
        ErrorHandling.DoErrorsNoReturn(Msg, "INFO" & vbTab & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        If MyTesting Then
            Stop
            Resume
        End If
        ' After the report, execution continues with the statement after the one that failed.
        Resume Next
    End Function

    ''' <summary>
    ''' Returns a licence level for pCust. A sample company always gets thisPV. Otherwise a name
    ''' match uses MyCustLevelAR and a registration match jumps to ok1. With no match the result is
    ''' -9999.
    ''' </summary>
    Public Function CustomerSetup(ByRef pCust As String, Optional ByRef pReportErr As Boolean = False) As Short
        Dim i As Integer = 0
        On Error GoTo ErrHand
        fnDebug("CSUP Entered " & pCust, 5, False, True, True)
        Dim i1 As Integer
        Dim CustLevel As Short = -7373
        Dim n As Integer, uC As String, uC1 As String, uC2 As String
        ' For a sample company thisPV is 7, or 3 when DoingForIntuitBol is set. CustLevel ends
        ' equal to thisPV and pvTrial is cleared.
        If qbCommonQBOV3.IsSampleCompany Then
            pvTrial = False
            thisPV = 7
            If DoingForIntuitBol Then thisPV = 3
            CustLevel = 7
            fnDebug("CSUP, IsSample " & thisPV, 5, False, True, True)
            CustLevel = thisPV
            GoTo ExitHere
        End If
        uC2 = UCase(pCust)
        n = UBound(MyCustAR)
        For i = 0 To n
            If MyCustAR(i) = "" Then Continue For
            uC1 = UCase(MyCustAR(i))
            ' The match is a substring test on upper-cased text, so an entry "NORTH" matches the
            ' customer "North River Supply".
            If InStr(uC2, uC1) > 0 Then
                MyCustFound = True
                GoTo 6
            End If
        Next
        uC = UCase(OSCommon.RegisteredOwner)
        uC2 = UCase(OSCommon.RegisteredOrg)
        i1 = UBound(MyRegOwnerAR)
        For i = 0 To i1
            ' The scan stops at the first slot where both owner and organisation are empty. Like
            ' lets entries use wildcards such as "*".
            If MyRegOwnerAR(i) = "" AndAlso MyRegOrgAR(i) = "" Then Exit For
            If uC Like UCase(MyRegOwnerAR(i)) Then
                If uC2 Like UCase(MyRegOrgAR(i)) Then
                    GoTo ok1
                End If
            End If
        Next
        If Not qbCommonQBOV3.IsSampleCompany Then CustLevel = -9999
        ' The not-licensed message is shown only when pReportErr is False.
        If pReportErr = False Then
            Msg = "TransImporterQO is not licensed for " & pCust & " " & OSCommon.RegisteredOwner & " " & OSCommon.RegisteredOrg
            ErrorHandling.DoErrorsNoReturn(Msg, "CRITICAL" & vbTab & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, True, False, True, False, Nothing)
        End If
        fnDebug("CSUP Exiting false ", 5, False, True, True)
        GoTo ExitHere
ok1:
        fnDebug("CSUP Reg G R", 5, False, True, True)
        CustLevel = MyRegLevelAR(i)
        MyDate = ""
        pvTrial = False
        If MyTesting Then
            MyDate = ""
            CustLevel = 3
        End If
        fnDebug("CSUP reg Exit " & CustLevel & pvTrial, 5, False, True, True)
        CustLevel = -1
        GoTo ExitHere
6:
        fnDebug("CSUP G C ", 5, False, True, True)
        If Not MyTesting Then
            ' CustLevel still holds -7373 on this path, so outside testing the level always comes
            ' from MyCustLevelAR at the matched index i. Val turns text that isn't numeric into 0.
            If CustLevel < 0 Then CustLevel = Val(MyCustLevelAR(i))
        End If
        MyDate = ""
        pvTrial = False
        If MyTesting Then
            MyDate = ""
            pvTrial = False
        End If
ExitHere:
        fnDebug("CSUP Exit " & CustLevel & pvTrial, 5, False, True, True)
        Return CustLevel
        Exit Function
ErrHand:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Customer Set up Err=" & Ern & " " & Erd & " " & WhereAT
        If MyTesting Then
            Stop
            Resume
        End If
        CloseWmsg(Msg)
    End Function

    Public Function PutAddrIntoAR(ByRef pS As Object, ByRef pAR As Object) As Boolean
        On Error GoTo ErrHand
        Dim s As String = Trim(pS)
        ' pAR is replaced by a 21-slot array (indices 0 to 20); the split lines go into the
        ' shared sAR and are copied into pAR.
        pAR = New Object(20) {}
        ' Empty or blank input returns False and leaves pAR with every slot Nothing.
        If s = "" Then Exit Function
        ' The untrimmed pS is split, so leading blank lines are kept as empty entries. Math.Min
        ' drops any lines past the 21st.
        sAR = Split(pS, NL)
        For i As Integer = 0 To Math.Min(UBound(sAR), 20)
            pAR(i) = sAR(i)
        Next
        PutAddrIntoAR = True
        Exit Function
ErrHand:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Put Addr Into AR Err=" & Ern & " " & Erd & " " & WhereAT
        If MyTesting Then
            Stop
            Resume
        End If
        CloseWmsg(Msg)
    End Function
End Module
