' Collects per-row address and transaction-date values for the import by reading mapped
' spreadsheet columns through GetIfThereEither and storing them in form-level state. MakeAddrArray
' refills the shared BAddrAR and SAddrAR arrays from fixed column slots. It can also copy
' alternate-address columns into output fields starting at pgmFBADDR1, and it splits a
' comma-separated fourth line into slots 13 to 15 when those came back empty. GetTrnsDate returns
' the row's transaction date as text without its time, falling back to the dtpTrnsDate picker.
' Both routines label their progress in WhereAT or Msg and send failures to DoErrorsNoReturn with
' a continue-or-terminate prompt.
Imports DevDefined.OAuth.Logging
Imports System.Data.OleDb
Imports QBOAPIV3DT
Imports Intuit.Ipp.Data

Imports QBOAPIV3DT.Module1

Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.Office.Interop

Imports MiscSupport

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True once both arrays are filled; after a trapped error the handler reports and
    ''' control falls off the end, so the Boolean default False is returned.
    ''' </summary>
    Public Function MakeAddrArray() As Boolean
        Dim n As Integer
        Dim i As Integer
        Dim x As Integer
        Dim ndx As Integer
        Dim IsThere As Boolean
        Dim a As String = ""
        Dim b As String = ""
        Dim sWk2 As String = ""
        Dim sWk3 As String = ""
        Dim MsgLineNdx As Short = 3

        Const ActiveName As String = "ATH, " 'rename to avoid conflicts

        On Error GoTo ERH
        ' ReDim without Preserve discards the previous row's values, so each call starts from
        ' empty slots 0 to 20: slots 0 to 3 hold address lines and 13 to 16 hold the single fields
        ' read below.
        ReDim BAddrAR(20)
        ReDim SAddrAR(20)
        ' WhereAT is relabelled at each stage so an error report shows which part was running.
        WhereAT = ActiveName & "Entry "

        sWk3 = ""

        'addr split option
        If FormSettings.chkAltActive.Checked And thisPV >= 7 Then
            ' This first pass only tests whether any alternate column yields a value, stopping at
            ' the first hit or after the combo at index 10 or above.
            For Each CBO In FormSettings.cboColAlt
                ndx = CommonM.GetIndex(CBO)
                CommonM.GetIfThereEither(sWk3, ndx, False, FormSettings.cboColAlt, Nothing, False, False, "", 0, True, -4, "", "")
                If sWk3 <> "" Then
                    IsThere = True
                    Exit For
                End If
                If CommonM.GetIndex(CBO) >= 10 Then Exit For
            Next
            ' Cleared so the probe value is not carried into the copy loop.
            sWk3 = ""

            If IsThere Then
                For Each CBO In FormSettings.cboColAlt
                    ndx = CommonM.GetIndex(CBO)
                    ' Col2Int turns the combo text into a column number; TheNdxAR keeps an
                    ' existing mapping and only fills entries that are still negative.
                    n = ExcelStuffM.Col2Int(FormSettings.cboColAlt(ndx).Text, Nothing, "", -9, "", 0, "")
                    If TheNdxAR(ndx) < 0 Then TheNdxAR(ndx) = n
                    CommonM.GetIfThereEither(sWk3, ndx, False, FormSettings.cboColAlt, Nothing, False, False, "", 0, True, -4, "", "")
                    If sWk3 <> "" Then
                        ' Each non-empty alternate value is written to the field offset by its
                        ' combo index, e.g. combo index 2 goes to pgmFBADDR1 + 2.
                        n = pgmFBADDR1 + ndx
                        If MyTesting Then
                            GetFldIfThere(sWk2, pgmFBADDR1 + ndx, False, 0, -99, "")
                            i = ndx
                        End If
                        PutFldIfThere(sWk3, n, 0)
                    End If

                    If CommonM.GetIndex(CBO) >= 10 Then Exit For
                Next

                'for each must go thru itns in the collection! sheeeeit!
                If FormSettings.txtAltNameAsLine.Text <> "" Then
                    ' Joins the cboColsAltFNameEn value and the combo-14 value with a space and
                    ' writes it to the line number typed in txtAltNameAsLine; Val gives 0 for
                    ' non-numeric text, which targets pgmFBADDR1 itself.
                    CommonM.GetIfThereEither(b, cboColsAltFNameEn, False, FormSettings.cboColAlt, Nothing, False, False, "", 0, True, -4, "", "")
                    CommonM.GetIfThereEither(a, 14, False, FormSettings.cboColAlt, Nothing, False, False, "", 0, True, -4, "", "")
                    sWk3 = b & " " & a
                    i = Val(FormSettings.txtAltNameAsLine.Text)
                    PutFldIfThere(sWk3, pgmFBADDR1 + i, 0)
                End If
            End If
        End If


        sWk3 = ""   '2 jic
        ' iAD counts the non-empty address lines found in the loop below.
        iAD = 0
        MsgLineNdx = 3
        ' Columns 19 to 22 land in BAddrAR slots 0 to 3, and a slot is read only when its combo
        ' has a column chosen.
        For ndx = 19 To 22
            sWk3 = cboCol(ndx).Text
            If sWk3 <> "" Then
                CommonM.GetIfThereEither(BAddrAR(ndx - 19), ndx, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                If BAddrAR(ndx - 19) <> "" Then iAD += 1
            End If
        Next

        WhereAT = ActiveName & "BAddr "
        ' Columns 23 to 26 fill slots 13 to 16.
        CommonM.GetIfThereEither(BAddrAR(13), 23, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "") 'city
        WhereAT = ActiveName & "BState "
        CommonM.GetIfThereEither(BAddrAR(14), 24, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "") 'state
        CommonM.GetIfThereEither(BAddrAR(15), 25, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "") 'COUNTRY
        CommonM.GetIfThereEither(BAddrAR(16), 26, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "") 'postNo
        MsgLineNdx = 3
        ' The fallback runs only when slots 13, 14 and 15 are all empty and column 22 (slot 3) is
        ' mapped.
        If BAddrAR(15) = "" AndAlso BAddrAR(13) = "" AndAlso BAddrAR(14) = "" _
        AndAlso cboCol(22).Text <> "" Then 'none of the 3, so see if junk in address line 1 that may have it
            CommonM.GetIfThereEither(sWk3, 22, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            If sWk3 <> "" Then
                ' Shrinks runs of spaces so Split does not yield empty words, e.g. six spaces
                ' become three after the first Replace and then one.
                sWk3 = Replace(Replace(Replace(sWk3, "    ", " "), "   ", " "), "  ", " ")   'added
                ' For "Town, ST 12345", slot 13 gets "Town", the rest splits into two words,
                ' sarCnt is 1, "12345" goes to slot 15 and "ST" to slot 14.
                ndx = InStr(sWk3, ",")
                If ndx > 0 Then
                    BAddrAR(13) = Trim(Strings.Left(sWk3, ndx - 1))
                    sWk3 = Trim(Mid(sWk3, ndx + 1))
                    sAR = Split(sWk3, " ")
                    sarCnt = UBound(sAR)
                    ' With a single word after the comma sarCnt is 0, so only slot 13 is set and
                    ' the line stays in slot 3.
                    If sarCnt > 0 Then
                        BAddrAR(15) = sAR(sarCnt)
                        sAR(sarCnt) = ""
                        BAddrAR(14) = Trim(Join(sAR, " "))
                        ' MsgLineNdx is 3, so the parsed line in slot 3 is blanked and its text is
                        ' not output twice.
                        If MsgLineNdx > 1 Then BAddrAR(MsgLineNdx) = ""
                    End If
                End If
            End If
        End If

        'now do ship to addr
        iAD = 0
        ' The ship-to set mirrors the block above: columns 27 to 30 go to SAddrAR slots 0 to 3,
        ' and 31 to 34 go to slots 13 to 16.
        For ndx = 27 To 30
            sWk3 = cboCol(ndx).Text
            If sWk3 <> "" Then
                CommonM.GetIfThereEither(SAddrAR(ndx - 27), ndx, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                If SAddrAR(ndx - 27) <> "" Then iAD += 1
            End If
        Next

        WhereAT = ActiveName & "saddr "
        CommonM.GetIfThereEither(SAddrAR(13), 31, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "") 'city
        WhereAT = ActiveName & "BState "
        CommonM.GetIfThereEither(SAddrAR(14), 32, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "") 'state
        CommonM.GetIfThereEither(SAddrAR(15), 33, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "") 'COUNTRY
        CommonM.GetIfThereEither(SAddrAR(16), 34, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "") 'postNo
        MsgLineNdx = 3
        ' Same fallback as above, parsing column 30, which also feeds slot 3.
        If SAddrAR(15) = "" AndAlso SAddrAR(13) = "" AndAlso SAddrAR(14) = "" _
        AndAlso cboCol(30).Text <> "" Then 'none of the 3, so see if junk in address line 1 that may have it
            CommonM.GetIfThereEither(sWk3, 30, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            If sWk3 <> "" Then
                sWk3 = Replace(Replace(Replace(sWk3, "    ", " "), "   ", " "), "  ", " ")   'added
                ndx = InStr(sWk3, ",")
                If ndx > 0 Then
                    SAddrAR(13) = Trim(Strings.Left(sWk3, ndx - 1))
                    sWk3 = Trim(Mid(sWk3, ndx + 1))
                    sAR = Split(sWk3, " ") 'array of words
                    sarCnt = UBound(sAR)
                    If sarCnt > 0 Then
                        SAddrAR(15) = sAR(sarCnt)
                        sAR(sarCnt) = ""
                        SAddrAR(14) = Trim(Join(sAR, " "))
                        ' The test uses > 0 here, but with MsgLineNdx at 3 it still blanks slot 3.
                        If MsgLineNdx > 0 Then SAddrAR(MsgLineNdx) = ""
                    End If
                End If
            End If
        End If

        x = ndx

        WhereAT = ActiveName & "SAddr "
        Return True
        Exit Function
        '-----------------------------
ERH:
        ' Under MyTesting, Stop breaks into the debugger and Resume reruns the failing statement;
        ' otherwise the error is reported with a YES/NO prompt.
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Make Addr Array Err=" & Ern & " " & Erd
        If MyTesting Then
            Stop
            Resume
        End If
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & CStr(InCntWorkingOn) & vbTab & TheName & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
    End Function

    ''' <summary>
    ''' Returns the date text for the current row and sets pOutTrnsDate only when that text parses.
    ''' On cancel or a trapped error it returns Nothing and leaves pOutTrnsDate unchanged.
    ''' </summary>
    Private Function GetTrnsDate(ByRef pFlds As Object, ByRef pOutTrnsDate As Date) As String
        Dim s As String
        Dim sOut As String
        On Error GoTo L2
        s = "" 'until noyw

        Dim DefaultDate As Date = Nothing
        Dim NoDateP As Date = NoDateCon

        Dim ndx As Integer
        Dim UsePV As Boolean
        Dim xCBO As List(Of ComboBox) = Nothing

        Dim ndxAR() As String = Nothing
        Dim UseTAC As Boolean
        Dim HdrNm As String = ""
        Dim QBFldNm As Integer
        Dim NeedOne As Boolean = True
        Dim TargRow As Integer = -4
        Dim Fld1 As String = ""
        ' The block below runs only when B is True after this lookup; otherwise the picker date is
        ' used.
        GetIfThereEither(s, cboColsTrnsDateEn, UsePV, xCBO, ndxAR, UseTAC, B, HdrNm, QBFldNm, NeedOne, TargRow, Fld1, sOut)
        If B Then
            If s <> "" Then
                ' An all-zero time value is treated as no date, so the picker value replaces it
                ' below.
                If s = "00:00.0" OrElse s = "00:00:00" Then
                    s = ""
                ElseIf Not IsDate(s) Then
                    ' QBFixDate gets one chance to turn the text into something IsDate accepts
                    ' before the row is reported.
                    s = QBFixDate(s)
                    If Not IsDate(s) Then
                        Msg = "Invalid Trns Date (2) " & s & ", row=" & CStr(ExcelStuffM.Row)
                        DoErrorsNoReturn(Msg, "ERROR" & vbTab & CStr(InCntWorkingOn) & vbTab & TheName & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, 7, False, False, True, False, Nothing)
                        ' A retB of 2 matches MsgBoxResult.Cancel and ends the function, returning
                        ' Nothing.
                        If retB = 2 Then
                            Me.lblMsg.Text = "Operation Canceled (GHD0204)"
                            Exit Function 'button method!
                        End If
                    End If
                End If
            End If

            If s = "" Then
                ' The picker's Date becomes text here and may carry a time part, which is cut off
                ' below.
                s = dtpTrnsDate.Value
                DefaultDate = dtpTrnsDate.Value
            Else
                If IsDate(s) = False Then
                    Msg = "Trns date-2 (" & s & ") is invalid, row=" & CStr(InCntWorkingOn)
                    DoErrorsNoReturn(Msg, "ERROR" & vbTab & CStr(InCntWorkingOn) & vbTab & TheName & CustomerNm & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, 7, False, False, True, False, Nothing)
                    If retB = 2 Then
                        Me.lblMsg.Text = "Operation Canceled (GHD0210)" : Exit Function
                    End If
                    ' Choosing to continue past an unparseable date sets bSkipOrder and still
                    ' returns the invalid text, without setting pOutTrnsDate.
                    bSkipOrder = True
                Else
                    DefaultDate = CDate(s)
                End If
            End If
        Else
            s = dtpTrnsDate.Value
            DefaultDate = dtpTrnsDate.Value
        End If

        If IsDate(s) Then pOutTrnsDate = CDate(s)
        ' Keeps only the text before the first space, so a date followed by a time is returned as
        ' the date alone.
        ndx = InStr(s, " ") 'take off time
        If ndx > 0 Then s = Trim(Strings.Left(s, ndx - 1))
        Return s
L1:
        Exit Function
L2:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Get Trns Date Err=" & Ern & " " & Erd
        If MyTesting Then
            Stop
            Resume
        End If
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & CStr(InCntWorkingOn) & vbTab & TheName & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        ' Resume L1 clears the error and leaves through Exit Function, so the caller receives
        ' Nothing.
        Resume L1
    End Function

End Class
