' Creates import profiles, sorts an Excel worksheet by chosen columns, and holds the credit memo
' routines of the main form. Creating a profile saves the current settings into an ini named after
' the profile, writes a one-line .Apf file that points to it, and selects the new profile in the
' profile combo. The sort takes its key columns and directions from the sort combos and checkboxes
' on FormMain unless the caller passes them, and it returns the first data row. Each routine logs
' through fnDebug and sends errors to DoErrorsNoReturn, and thisPV gates the profile and sort
' features.
Imports System.Data.OleDb

Imports System.IO
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.Exception
Imports Intuit.Ipp.DataService
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Security
Imports Intuit.Ipp.QueryFilter

Imports System.Runtime.InteropServices

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Sort Pane"

#End Region

#Region "Sort"
    ''' <summary>
    ''' Rejects a name already listed in filProfiles by asking again, and asks before replacing an
    ''' existing .Apf or ini.
    ''' </summary>
    Private Sub cmdProfileAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProfileAdd.Click
        Dim X As Integer = 0
        Dim y As String = ""
        Dim prefy As String = ""
        Dim FFN As String = ""
        Dim IniCheckFFN As String = ""

        On Error GoTo Err_

        Dim TheProfileName As String = ""
        If thisPV < 7 Then MsgBox("This feature is only available on production versions " + pvLevelsAR(7) + " Edition") : Exit Sub

' After a duplicate name, GoTo returns here with TheProfileName cleared so the prompt runs again;
' an empty or cancelled answer ends the handler.
RedundantName:
        If TheProfileName = "" Then
' At level 9 and above, with per-company profiles checked, the prompt is prefilled with the
' cleaned company name.
prefy = "" : If thisPV >= 9 Then If chkProfilePerCompany.Checked Then prefy = CleanFileName(QBCompanyName)
        y = InputBox("Enter Profile Name.  Do not use special characters i.e. \ / : * ?  < > | """, , prefy)
        y = CleanFileName(y)
            If y = "" Then Exit Sub
            TheProfileName = y
        End If

        For X = 0 To filProfiles.Items.Count - 1
            If y = UCase(filProfiles.Items(X)) Then
                retB = MsgBox(TheProfileName & " already exists, enter new name?", MsgBoxStyle.YesNo)
                If retB <> MsgBoxResult.Yes Then Exit Sub
                TheProfileName = ""
                GoTo RedundantName
            End If
        Next X

        FFN = ProdPath + TheProfileName + ".Apf"
        If My.Computer.FileSystem.FileExists(FFN) Then
            retB = MsgBox("Profile " & TheProfileName & " already exist. Replace it?", MsgBoxStyle.YesNo)
        Else
            retB = MsgBox("Add a new profile with name = " & TheProfileName & "?", MsgBoxStyle.YesNo)
        End If

        ' Only Yes goes on; in the ini check below, No and Cancel both end the handler before
        ' anything is written.
        If retB = MsgBoxResult.No Then Exit Sub

        IniCheckFFN = ProdPath + TheProfileName + ".ini"
        If My.Computer.FileSystem.FileExists(IniCheckFFN) Then
            Msg = "ini file already exists for " + TheProfileName
            retB = MsgBox("ini file already exists for " & TheProfileName & " Overwrite it?", MsgBoxStyle.YesNoCancel)
            If retB = MsgBoxResult.Cancel Then Exit Sub
            If retB = MsgBoxResult.No Then Exit Sub
        End If

        ' iniFn and iniFFn must point at the new profile's ini before SaveSettings, so the current
        ' settings land in that file.
        iniFn = TheProfileName + ".ini"
        iniFFn = ProdPath + iniFn
        iniChanged = True
        SaveSettings(Nothing, False, "", "", True, True, 5, "")

        FFN = ProdPath + TheProfileName + ".Apf"
        X = FreeFile()
        ' The .Apf holds one line, for example INI=Sales for a profile named Sales, naming the ini
        ' that carries its settings.
        FileOpen(X, FFN, OpenMode.Output)
        PrintLine(X, "INI=" + TheProfileName)
        FileClose(X)

        lblMsg.Text = "Profle " & TheProfileName & " created"
        cboProfiles.Items.Add(TheProfileName)
        ' MainComplete is cleared only while the combo text is set to the new profile, and is set
        ' again straight after.
        MainComplete = False
        cboProfiles.Text = TheProfileName
        MainComplete = True
        iniChanged = True
        SaveSettings(Nothing, False, "", "", True, True, 5, "")
        WriteLog(lblMsg.Text, False, False, "", "", "", "", "", "", "added")
        fnDebug(lblMsg.Text, 5, False, True, True)

        filProfiles.Refresh()

Done:
        Exit Sub

Err_:
        ' In testing builds, execution stops and Resume retries the failing line; otherwise the
        ' error is reported and Resume Done leaves the handler.
        Ern = Err.Number : Erd = Err.Description : Msg = "Cmd Prifile Add Err=" & Ern & " " & Erd & " " & WhereAT : If MyTesting Then Stop : Resume
        DoErrorsNoReturn(Msg, "ERROR" + vbTab + Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, MsgBoxResult.No, False, False, True, False, Nothing)
        Resume Done

    End Sub
    ''' <summary>
    ''' Sorts the worksheet's used area by up to three keys with Range.Sort and returns True on
    ''' success. pCols is a colon-separated list of key cells such as B1:D1; when it is empty, the
    ''' list is built from the sort combos.
    ''' </summary>
    Private Function DoSortXLS(ByRef pCols As String, ByRef pWS As Excel.Worksheet, Optional ByRef pOutRowStart As Integer = -3, Optional ByRef pOutReason As String = "") As Boolean
        Dim X As Integer = 0
        Dim SortSpec As String = ""
        Dim y As String = ""
        Dim Delim As String = ""
        Dim UpLeftCell As String = ""
        Dim FNme As String = ""
        Dim cond As Excel.XlYesNoGuess
        Dim Hdr As Excel.XlYesNoGuess   'XlYes, XlNo, XlGuess
        Dim SortAr(3) As Excel.XlSortOrder
        Dim SortYN As String
        Dim C1 As Excel.Range
        Dim D1 As Excel.Range
        Dim ColsSorted As Boolean
        Dim C() As String

        Dim SortCols As Short

        retB = False : B = False
        Try

            ' Below level 7, the function skips to Done and returns False.
            If thisPV < 7 Then GoTo Done

            fnDebug("Do Sort XLS ENtered " + pCols, 5, False, True, True)
            TheFFN = pWS.Parent.fullName

            ' Every key starts ascending; only a checked descending box changes its slot.
            For X = 0 To UBound(SortAr)
                SortAr(X) = Excel.XlSortOrder.xlAscending
            Next X

            WhereAT = "DoSortXLS 11111 "
            ' The sort area runs from A1 to the used column's name and row count, e.g. 5 columns
            ' and 40 rows give A1: plus ColNames(5) and 40. The cap keeps the ColNames lookup in
            ' range.
            X = CInt(pWS.UsedRange.Columns.Count())
            If X >= ColNames.Length Then X = ColNames.Length - 1
            UpLeftCell = "A1:" + ColNames(X) & pWS.UsedRange.Rows.Count()

            y = "" : Delim = ":"
            If pCols = "" Then
                WhereAT = "DoSortXLS 2222 "
                For Each CBO In cboColSort
                    CBOIndex = GetIndex(CBO)
                    WhereAT = "DoSortXLS 33333 " & CBOIndex
                    If CBO.Text <> "" Then
                        ' Each filled combo adds its column with row 1 and a colon: for combos B
                        ' then D, y becomes B1: and then B1:D1:, so the split counts give key
                        ' slots 0 then 1. Empty combos take no slot.
                        y = y + CBO.Text + "1" + Delim
                        WhereAT = "DoSortXLS 44444AAAA " & CBOIndex & "///" + y
                        CBOIndex = cboColSort.IndexOf(CBO) ' the combo's place in cboColSort, not its cboCol index (143-145)
                        WhereAT = "DoSortXLS 44444 " & CBOIndex
                        ' The order goes to the sort key's place, the count of columns in y before this one.
                        If FormMain.chkSortDesc(CBOIndex).Checked Then SortAr(UBound(Split(y, Delim)) - 1) = Excel.XlSortOrder.xlDescending
                        WhereAT = "DoSortXLS 55555 " & CBOIndex

                    End If
                Next
                WhereAT = "DoSortXLS 666666 "
                ' Trimming the trailing colon leaves B1:D1, so the split below yields no empty
                ' key.
                If Microsoft.VisualBasic.Right(y, Len(Delim)) = Delim Then
                    y = Microsoft.VisualBasic.Left(y, Len(y) - Len(Delim))
                End If

            Else
                y = pCols
            End If

            If y = "" Then GoTo Done
            WhereAT = "DoSortXLS 888888 " & CBOIndex
            C = Split(y, Delim)
            ' SortCols is one less than the key count: 0 sorts by one key, 1 by two, and any
            ' larger value by the first three keys only.
            SortCols = UBound(C)
            Hdr = Excel.XlYesNoGuess.xlYes
            If FormMain.chkSortHeaderRow.Checked = False Then Hdr = Excel.XlYesNoGuess.xlNo
            ColsSorted = False
            fnDebug("Do Sort XML Entered (2) " & y & "/" & SortCols & "/" & UpLeftCell, 5, False, True, True)

            C1 = pWS.Range(UpLeftCell)
            If SortCols = 0 Then
                pWS.Range(C1).Sort(ExcelGlobal_definst.Range(C(0)), SortAr(0), , , Excel.XlSortOrder.xlAscending, , Excel.XlSortOrder.xlAscending, Hdr, 1, False, Excel.XlSortOrientation.xlSortColumns, Excel.XlSortMethod.xlPinYin)
                ColsSorted = True
            ElseIf SortCols = 1 Then
                pWS.Range(UpLeftCell).Sort(ExcelGlobal_definst.Range(C(0)), SortAr(0), ExcelGlobal_definst.Range(C(1)), , SortAr(1), , Excel.XlSortOrder.xlAscending, Hdr, 1, False, Excel.XlSortOrientation.xlSortColumns, Excel.XlSortMethod.xlPinYin)
                ColsSorted = True
            Else
                'Excel can do only 3 cols deep
                pWS.Range(UpLeftCell).Sort(ExcelGlobal_definst.Range(C(0)), SortAr(0), ExcelGlobal_definst.Range(C(1)), , SortAr(1), ExcelGlobal_definst.Range(C(2)), SortAr(2), Hdr, 1, False, Excel.XlSortOrientation.xlSortColumns, Excel.XlSortMethod.xlPinYin)
                ColsSorted = True

            End If

            ' With a header row, the data starts on row 2; otherwise it starts on row 1.
            If ColsSorted Then
                pOutRowStart = 2
                If FormMain.chkSortHeaderRow.Checked = False Then pOutRowStart = 1
            End If
            ' Checking the show box makes Excel visible; a window that is already visible is never
            ' hidden here.
            ExcelAppObj.Visible = ExcelAppObj.Visible OrElse FormMain.chkSortShow.Checked

            B = True
            If MyTesting AndAlso B = False Then retB = 2
            DoSortXLS = B

        Catch ex As Exception
            ' The reason adds the inner exception's message when there is one, and the function
            ' then returns its default False.
            pOutReason = "Do Sort XLS" + " Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason = pOutReason & " " & ex.InnerException.Message
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, MsgBoxResult.No, False, False, True, False, Nothing)
        End Try

Done:
        ' Logged on every exit, including the early exits for product level and empty keys.
        fnDebug("Do Sort XLS Exit " & CStr(DoSortXLS) & ", Reason=" & pOutReason, 5, False, True, True)
    End Function
#End Region

#Region "Credit Memo"
    ''' <summary>
    ''' Copies the current TheAmt, TheRefNo and TheName into locals, logs the name, reference and
    ''' amount it was given, and at Done logs its result and reason.
    ''' </summary>
    Private Function DoCMRefund(Optional ByVal pName As String = "", Optional ByVal pRefNo As String = "", Optional ByVal pAmtStr As String = "", Optional ByVal pDoRPDel As Boolean = True, Optional ByVal pDoCreditMemo As Boolean = False, Optional ByVal pBaseRetObj As Object = Nothing, Optional ByVal pBaseTypeIorSRStr As String = "", Optional ByVal pCMTxnID As String = "", Optional ByRef pOutReason As String = "") As Boolean
        Dim myAmt As String = TheAmt
        Dim myRefNo As String = TheRefNo
        Dim myName As String = TheName
        Dim myLT As Integer
        Dim myParent As String = ""
        Dim myFullName As String = ""

        On Error GoTo Err_

        fnDebug("Do CM Refund Entered " + pName + " ref=" + pRefNo + " amt=" + pAmtStr, 5, False, True, True)

Done:
        fnDebug("Do CM Refund Exit " & CStr(DoCMRefund) & " " & pOutReason, 5, False, True, True)
        Exit Function

Err_:
        ' Testing builds stop and retry the failing line; otherwise the error is reported and
        ' Resume Done runs the exit log.
        Ern = Err.Number : Erd = Err.Description : Msg = "DO CM Refund Err=" & Ern & " " & Erd : If MyTesting Then Stop : Resume
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, MsgBoxResult.No, True, False, True, False, Nothing)
        Resume Done

    End Function

    Public Function DoCreditMemoFrom(ByRef myName As String, ByRef myRefNo As String, ByRef myRet As Invoice, ByRef myOrLineRetList As List(Of Invoice), ByRef myORLineRet As Line, ByRef myLineRet As Line, ByRef myLineGroupRet As Line, ByRef myInvoiceTxnID As String, ByRef myAmtStr As String, ByRef myCMTxnID As String, Optional ByRef pOutReason As String = "") As Boolean
        Dim myAmt As String = TheAmt
        Dim B As Boolean


        On Error GoTo Err_

        ' Exit Function keeps the normal path from running into the error handler below.
        Exit Function

Err_:
        Ern = Err.Number : Erd = Err.Description : Msg = "Do Credit Memo From Err=" & Ern & " " & Erd : If MyTesting Then Stop : Resume
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, MsgBoxResult.No, True, False, True, False, Nothing)
        ' After the error is reported, the function returns the local flag B as its result.
        Return B

    End Function

#End Region

End Class
