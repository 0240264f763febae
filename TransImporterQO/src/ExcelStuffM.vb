Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
''' <summary>
''' Shared Excel state for the whole program: one Excel instance in ExcelAppObj, the open books and
''' sheets, and the column lookups filled from named cells. Routines here read and write these
''' globals rather than passing them.
''' </summary>
Module ExcelStuffM
    '======================================================================================================
    Public Const ExcelOpenErrWhereAT As String = "Excel Open Where"
    Public UsedRowsInt As Integer
    Public UsedColsSht As Short
    Public Const ExcelCheckedChr As String = "v"

    Public WSUsedColsI As Short
    Public Const MyExcelErrCellReplCon As String = "[LorveTor AQI Invalid Excel Cell]"
    Public Const MyExcelErrWhereAtCon As String = "Excel Cell"
    '
    'Excel stuff
    Public ExcelAppObj As Excel.Application
    Public WB3 As Excel.Workbook
    Public WB As Excel.Workbook
    Public WB2 As Excel.Workbook
    Public wbT As Excel.Workbook
    Public wsC As Excel.Worksheet
    Public wsA As Excel.Worksheet
    Public WS As Excel.Worksheet
    Public wsE As Excel.Worksheet
    Public wsB As Excel.Worksheet
    Public wsT As Excel.Worksheet
    '  
    Public RepWSar() As Excel.Worksheet
    Public wbAR() As Excel.Workbook
    Public RepWSnDx As Short
    Public wsRep As Excel.Worksheet

    Public Row As Integer
    ''' <summary>
    ''' True once openSS has a workbook; while it is True, openSS returns at once.
    ''' </summary>
    Public ssOpened As Boolean
    ''' <summary>
    ''' False when openSS attached to a book already open in a running Excel; closeSS and
    ''' CloseSSBook then leave that book and Excel open.
    ''' </summary>
    Public ssDoCloseSave As Boolean

    Public RowStart As Short
    Public bRows As Short
    Public RowHeader As Short
    Public repRowAR() As Short
    Public Const Alpha As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
    ''' <summary>
    ''' Indexed by 1-based column number, 1..260 for A..IZ, built by ExcelHouseKeeper; slot 0 is
    ''' empty.
    ''' </summary>
    Public ColNames() As String
    Public War As Object
    Public Cell As Object

    ''' <summary>
    ''' Indexed by the *En constants below and sized 0..wsEnMax by ExcelHouseKeeper. GetNamedCells
    ''' fills the column number, letters and row of each named cell.
    ''' </summary>
    Public wsColNoAR() As Short
    Public wsColAR() As String
    Public wsRowsAR() As Short

    Public wsCellAR() As String
    ''' <summary>
    ''' Slots shared by cColAR and the ws...AR arrays; each value must be unique and not above
    ''' wsEnMax.
    ''' </summary>
    Public Const chkItemsEn As Short = 0
    Public Const ItemsEn As Short = 1
    Public Const QtyEn As Short = 2
    Public Const PriceEn As Short = 3
    Public Const UnitsEn As Short = 4
    Public Const CostEn As Short = 5
    Public Const CustomersEn As Short = 6
    Public Const chkCustomersEn As Short = 7
    Public Const VendorsEn As Short = 8
    Public Const InvoiceEn As Short = 9
    Public Const wsEnMax As Short = 100 'help keep array right ind come

    ''' <summary>
    ''' Names of the worksheet named ranges, by *En slot; empty slots are skipped.
    ''' </summary>
    Public cColAR() As Object
    Public xlsFN As Object
    Public FontAR() As Object
    Public FontSizeAR() As Object
    Public wsNumberFormatAR() As Object
    Public ColWidthAR() As Object
    '==================== error constants, if needed
    Public Const ExcelSheetMissingErr As Integer = -2147417848
    Public Const ExcelObjectRequiredErr As Short = 424
    '=================================================================================================================================\
    Public Function ExcelFixPC(ByRef pFrom As Object, ByRef pOutTo As Object, ByRef pColNo As Object, Optional ByRef pCell As Object = "") As Boolean
        Dim PCStr As String
        Dim CommentCellStr As String
        On Error GoTo L0

100:
        ' Done first so pOutTo holds the input on every path, including errors.
        pOutTo = pFrom
101:
        CommentCellStr = ColNames(pColNo) & Row
        PCStr = WS.Range(CommentCellStr).NumberFormat
300:
        If Microsoft.VisualBasic.Right(PCStr, 1) = "%" Then
301:
            ' Text already ending in "%", and empty or non-numeric text, pass through unchanged
            ' with False.
            If Microsoft.VisualBasic.Right(pFrom, 1) <> "%" Then
302:
                If pFrom <> "" Then
303:
                    If IsNumeric(pFrom) Then
304:
                        D = Val(pFrom)
305:
                        D = D * 100
306:
                        pOutTo = D & "%"
307:
                        ExcelFixPC = True
                    End If
                End If
            End If
        End If
308:
        Exit Function
L0:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Excel Fix PC Err=" & Ern & " Hex(" & Hex(Ern) & ") " & Erd
        If MyTesting Then Stop : Resume
309:
        ' A type mismatch gives fixed placeholder text and True, so the caller sees a changed
        ' value. Other errors go to the dialog, and a Cancel (retB 2) sets the cancel label.
        If Ern = 13 Then
            pOutTo = "LorveTor Error in field/formula cannot read it"
            ExcelFixPC = True
        Else
310:
            DoErrorsNoReturnCancelStop(Msg, "ERROR", "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
311:
            If retB = 2 Then
312:
                frmMain.lblMsg.Text = "Canceled (EFPC000053)"
            End If
        End If
    End Function
    ''' <summary>
    ''' Closes WB, WB2 and WB3 with SaveChanges False, then quits Excel and drops the references.
    ''' Errors are ignored, so a book that was never opened is simply skipped.
    ''' </summary>
    Public Sub closeSS()
        fnDebug("close SS Entered ", 5, False, True, True)
100:
        ' ssOpened is cleared before the ownership test, so even an attached session counts as
        ' closed, and the next openSS call opens or attaches again.
        ssOpened = False
        On Error Resume Next
101:
        ' When openSS attached to a book already open in a running Excel, ssDoCloseSave is False
        ' and this returns here, so that book and that Excel stay open. Only a session this module
        ' started is closed and quit.
        If Not ssDoCloseSave Then
102:                Exit Sub
        End If
103:    WB.Close(False)
104:    WB2.Close(False)
105:    WB3.Close(False)


106:    ExcelAppObj.Quit()
107:    WB = Nothing
108:    WB2 = Nothing
109:    WB3 = Nothing
110:    ExcelAppObj = Nothing
    End Sub

    ''' <summary>What Sheets or Worksheets takes for a sheet text: its position when the text is a number, else its name.</summary>
    Private Function SheetKey(ByVal pSheet As String) As Object
        If IsNumeric(pSheet) Then Return CInt(Val(pSheet))
        Return pSheet
    End Function

    ''' <summary>
    ''' Opens pFFn and returns the book in pWB and the sheet in pWS. While ssOpened is True it does
    ''' nothing and returns True, leaving pWB and pWS as the caller passed them, so a second file
    ''' needs closeSS first. Each fresh open runs ExcelHouseKeeper, which resets the column arrays.
    ''' </summary>
    Public Function openSS(ByRef pFFn As String, ByRef pWB As Excel.Workbook, ByRef pWS As Excel.Worksheet, Optional ByRef pSheet As String = "1", Optional ByRef pVisible As Boolean = False, Optional ByRef pHow As String = "O", Optional ByRef pOutHow As String = Nothing, Optional ByRef pOutReason As String = "") As Boolean
        Dim SheetNumI As Integer
        Dim ColsInt As Integer
        Dim RetStr As String
        Dim tStr As String
        Dim NewAppB As Boolean
        '
        'pHow either "O" ot "I", used on output to pOutHow returns "N" new process or "I" existing process
        '    This may be null and is ignored.
        'pOutReason, returns null if OK, else error - this should flow to teh user via commonM.msg (teh short msg) fnDebug (a longer msg)
        '    However it case a caller has different prcessing in the future.
        'pSheet and visible default to 1st sheet, not visibile
        On Error GoTo L2
100:        retB = 0
101:        pOutReason = ""
102:        If Not ssOpened Then
            ' With pHow "I" and the setting unchecked, a running Excel is tried first. Only the
            ' file name after the last backslash is compared with open books, case-insensitively
            ' and without the folder, so a same-named book from another folder is taken. A match
            ' sets ssDoCloseSave False. With no match, a new Excel instance is started and the
            ' running one is left as it is.
            fnDebug("Open SS File=" & pFFn & " " & pHow & ", Sheet=" & pSheet & ", chkExcelOpenFileNotOpenSheet=" & frmSettingsBase.chkExcelOpenFileNotOpenSheet.CheckState, 5, False, True, True)

103:            tStr = "1"
104:            If Not IsNothing(pSheet) Then
105:                If pSheet <> "" Then
106:                    tStr = pSheet
                    End If
            End If
            '
            ExcelHouseKeeper()
            '
            ssDoCloseSave = True
107:            If pHow = "I" Then
108:                If frmSettingsBase.chkExcelOpenFileNotOpenSheet.CheckState <> CheckState.Checked Then
                        'procceing if already open
109:                    fnDebug("Open SS Get Object ", 5, False, True, True)
110:                    On Error Resume Next
111:                    Err.Clear()
112:                    ExcelAppObj = GetObject(, "Excel.Application")
113:                    Ern = Err.Number
114:                    Erd = Err.Description
115:                    On Error GoTo L2
116:                    If Ern = 0 Then
117:                        If ExcelAppObj.Workbooks.Count = 0 Then
                                ' A running Excel with no workbooks is reused, and the file is
                                ' opened in it below. Since ssDoCloseSave stays True, closeSS will
                                ' later quit that instance.
                                GoTo L0
                            End If
118:                        sAR = Split(pFFn, "\")
119:                        SheetNumI = UBound(sAR)
120:                        RetStr = UCase(sAR(SheetNumI))
121:                        For Each pWB In ExcelAppObj.Workbooks 'this opens the last books......
122:                            If RetStr = UCase(pWB.Name) Then
123:                                pWS = pWB.Worksheets.Item(SheetKey(tStr))
124:                                ssOpened = True
125:                                ssDoCloseSave = False
                                    'and is superfelous code and will blow up
126:                                On Error Resume Next
127:                                fnDebug("Open SS Get Object ws.name=" & pWS.Name & ",Sheets=" & pWB.Worksheets.Count, 5, False, True, True)
128:                                If Not IsNothing(pOutHow) Then
129:                                    pOutHow = "I"
130:                                    GoTo ExitWithOpenSS
                                    Else
131:                                    GoTo ExitWithOpenSS
                                    End If
                                End If
                            Next
                        End If
                    End If
                    End If 'not use ole ss
132:                fnDebug("Open SS new app ", 5, False, True, True)
133:                FormMain.lblMsg.Text = "Attempting to open Excel  "
134:                FormMain.lblMsg.Refresh()
135:                ExcelAppObj = New Excel.Application
                    NewAppB = True
136:                FormMain.lblMsg.Text = "Excel Openned "
137:                FormMain.lblMsg.Refresh()
138:                fnDebug(FormMain.lblMsg.Text, 5, False, True, True)
' Both the reused empty instance and a new one arrive here. Numeric sheet text selects by
' position, so the default "1" is the first sheet; other text selects by name. Workbooks.Open is
' passed True for UpdateLinks.
L0:
139:            WhereAT = "OSS, No Books"
140:            ExcelAppObj.Visible = pVisible
141:            pWB = ExcelAppObj.Workbooks.Open(pFFn, True)
142:            If IsNumeric(tStr) Then
143:                WhereAT = "OSS, No Books sheet number=" & tStr
144:                SheetNumI = Val(tStr)
145:                pWS = CType(pWB.Worksheets(SheetNumI), Excel.Worksheet)
            Else
146:                WhereAT = "OSS, No Books sheet name=" & tStr
147:                pWS = pWB.Worksheets.Item(tStr)
            End If
148:            If Not IsNothing(pOutHow) Then
149:                pOutHow = "N"
            End If
150:            ssOpened = True
151:            SheetNumI = -9
152:            tStr = "no sheet "
            ' These counts feed only the debug line. A failure leaves -9 and "no sheet " and does
            ' not stop the open. Rows.Count is the sheet's full row count, not the used rows.
            On Error Resume Next
153:            SheetNumI = pWB.Worksheets.Count
154:            ColsInt = pWS.UsedRange.Columns.Count
155:            tStr = pWS.Name & ",Sheets=" & SheetNumI & " rows=" & pWS.Rows.Count & " Cols=" & ColsInt
156:            On Error GoTo L2
157:            fnDebug("Open SS Object ws.name=" & tStr, 5, False, True, True)

        End If
' Both the attach path and the new-open path end here; the version is read only for the log.
ExitWithOpenSS:
158:        tStr = "no vers"
        On Error Resume Next
159:        If ExcelAppObj IsNot Nothing Then
160:            tStr = ExcelAppObj.Version
        End If
161:        fnDebug("Open SS Exit " & ssOpened & " " & pOutReason & " How=" & pOutHow & " Excel Version=" & tStr, 5, False, True, True)
162:        Return ssOpened
' Error 9 with a sheet name gets the sheet hint, and error 429 gets the Excel-not-installed hint.
' Every error ends in the critical dialog and a False return.
L2:
163:    Ern = Err.Number
164:    Erd = Err.Description
165:    Msg = "Open SS err=" & Ern & " " & Erd
166:    If MyTesting Then Stop : Resume
        If NewAppB AndAlso ExcelAppObj IsNot Nothing Then ExcelAppObj.Quit() : ExcelAppObj = Nothing
167:    If Ern = 9 Then
            If pSheet <> "" Then
168:            Msg = "Excel WorkSheet name (" & pSheet & ") not found. Check the Sheet on the General tab" & vbNewLine & vbNewLine & Msg
            End If
        End If
169:    If Ern = 429 Then
170:            Msg &= vbNewLine & vbNewLine & vbNewLine & "It looks like Excel is not installed on this system" & vbNewLine & vbNewLine
        End If
171:    DoErrorsNoReturn(Msg, "CRITICAL" & vbTab & Msg, "", MsgBoxStyle.Critical, 7, False, False, True, False, Nothing)
1110:        Exit Function
    End Function

    Public Sub openSSSheet(ByRef pFFn As String, ByRef pWB As Excel.Workbook, ByRef pWS As Excel.Worksheet, Optional ByRef pSheet As String = "1", Optional ByRef pVisible As Boolean = False, Optional ByRef pHow As String = "O", Optional ByRef pOutHow As Object = Nothing)
        With frmMain
            ' With nothing open this is openSS. Otherwise the open Excel instance is reused: a
            ' given pWB just switches to pSheet and pFFn is not used, and with no pWB the file is
            ' opened in that instance.
            If Not ssOpened OrElse ExcelAppObj Is Nothing Then
100:            If Not openSS(pFFn, pWB, pWS, pSheet, pVisible, pHow, pOutHow, "") Then Exit Sub
            Else
105:            If pWB IsNot Nothing Then
106:                pWS = pWB.Sheets(SheetKey(pSheet))
                Else
108:                pWB = ExcelAppObj.Workbooks.Open(pFFn, True)
109:                pWS = pWB.Sheets(SheetKey(pSheet))
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' Ensures a session through openSS, then always calls Workbooks.Open on pFFn in ExcelAppObj,
    ''' so pWB and pWS come from that call. ExcelAppObj must be set whenever ssOpened is True.
    ''' </summary>
    Public Sub openSSBook(ByRef pFFn As String, ByRef pWB As Excel.Workbook, ByRef pWS As Excel.Worksheet, Optional ByRef pSheet As String = "1", Optional ByRef pVisible As Boolean = False, Optional ByRef pHow As Object = "O", Optional ByRef pOutHow As Object = Nothing)
        'This opens the work full worksheet
        With frmMain
101:        If Not ssOpened Then
                'don't have to open the ss, but does state open, and return the correct sheets
102:            If Not openSS(pFFn, pWB, pWS, pSheet, pVisible, pHow, pOutHow, "") Then Exit Sub
            End If
103:        pWB = ExcelAppObj.Workbooks.Open(pFFn, True)
104:        pWS = pWB.Sheets(SheetKey(pSheet))
        End With
    End Sub

    ''' <summary>
    ''' Does nothing when pWB is Nothing or the session is attached (ssDoCloseSave False), and in
    ''' that case pWB is not cleared. A non-empty pNewName is passed to Close as the file name.
    ''' Errors are ignored.
    ''' </summary>
    Public Sub CloseSSBook(ByRef pWB As Excel.Workbook, Optional ByRef pSave As Boolean = False, Optional ByRef pNewName As Object = "")
        'only close the book
        On Error Resume Next
100:        If pWB Is Nothing Then Exit Sub
101:        If Not ssDoCloseSave Then Exit Sub
102:        If Len(pNewName) > 0 Then
103:            pWB.Close(pSave, pNewName)
        Else
105:            pWB.Close(pSave)
        End If
106:    pWB = Nothing
    End Sub
    ''' <summary>
    ''' Resets the per-column arrays to slots 0..wsEnMax, all zero or empty, and builds
    ''' ColNames(1..260) as Excel letters A..IZ, with slot 0 left empty. GetNamedCells relies on
    ''' this reset before each call.
    ''' </summary>
    Public Sub ExcelHouseKeeper()
        '
        'do once, builds housekeeping arrays
        '
        Dim NdxInt As Integer
        Dim FirstDig As Integer
        Dim SecDig As Integer
        Dim ThirdDig As Integer
        Dim Chr1 As String

100:        ReDim wsColNoAR(wsEnMax), wsColAR(wsEnMax), wsRowsAR(wsEnMax), wsCellAR(wsEnMax)
101:        ReDim ColNames(260)
103:        For NdxInt = 1 To UBound(ColNames)
104:            If NdxInt <= 26 Then
105:                ColNames(NdxInt) = Mid(Alpha, NdxInt, 1)
                    'index is j+1
                Else

106:                If NdxInt <= 52 Then
107:                    FirstDig = (NdxInt - 1) \ 26 '25\26=0 26/26=1
108:                    ColNames(NdxInt) = Mid(Alpha, FirstDig, 1) & Mid(Alpha, NdxInt - 26, 1)
                    Else
120:                    FirstDig = (NdxInt - 1) \ 26
121:                    SecDig = NdxInt - FirstDig
132:                    SecDig = NdxInt Mod 26
                        ' Mod gives 0 for every 26th column, and 26 selects Z. Example: 78 gives
                        ' (77\26)=2 for "B" and 26 for "Z", so "BZ"; 79 gives "CA"; 260 gives
                        ' "IZ". Columns 27..52 use the branch above: 27 is "AA" and 52 is "AZ".
                        If SecDig = 0 Then SecDig = 26
137:                    ThirdDig = NdxInt - 52
139:                    Chr1 = Mid(Alpha, FirstDig, 1) & Mid(Alpha, ThirdDig, 1)
140:                    ColNames(NdxInt) = Mid(Alpha, FirstDig, 1) & Mid(Alpha, SecDig, 1)
                    End If
                End If
        Next
177:        NdxInt = NdxInt
    End Sub
    '======================= files
    Public Sub DoTheFiles(ByRef pFromFN As String, ByRef pToFN As String, ByRef pPth As String, Optional ByRef pAddDate As Boolean = False)
        '
        'pToFn translates %date% to todays date, and also %date;10% truncates
        'it to 10 or whatever length. last chars 
        'ALWAYS / ALWAYS trims to 10 char
        'D%ate% = %Date;10%
        '
        '
        'ALso Alwqays forces .xls extension
        '
        Dim I As Integer
        Dim N As Integer
        Dim ofst As Integer
        Dim isize As Integer
        Dim DtStr As String
        Dim DateDataStr As String
        ' With pAddDate and two % signs, the first pair and all text between them are replaced by
        ' the date. A single % or pAddDate False leaves the name as is. Example: "Out%date%.xls"
        ' has % at 4 and 9, so ofst is 13-9=4, giving "Out" & date & ".xls". Names ending in XLS
        ' or XLSX in any case are kept, and anything else gets ".xls" added, so "Report.csv"
        ' becomes "Report.csv.xls".
        Dim TheOutFnStr As String
        ' CStr(Today) is split on "/", and parts 0, 1 and 2 are written as part2_part0_part1, each
        ' padded to at least two digits, so a four-digit year stays four. With a month/day/year
        ' short date this gives year_month_day. A short date without "/" leaves one part, and
        ' DateAR(1) then raises an error this routine does not catch.
        Dim DateAR() As String
        '
        DateDataStr = ""
        DtStr = ""
        fnDebug("Do The Files Entered", 5, False, True, True)
100:    TheOutFnStr = pToFN
101:    N = InStr(TheOutFnStr, "%")
102:    If N > 0 Then
103:        If pAddDate Then
104:            I = InStr(N + 1, TheOutFnStr, "%")
105:            If I > 0 Then
                    '
107:                    DateAR = Split(CStr(Today), "/")
108:                    DateAR(0) = VB6.Format(DateAR(0), "00")
109:                    DateAR(1) = VB6.Format(DateAR(1), "00")
110:                    DateAR(2) = VB6.Format(DateAR(2), "00")
111:                    DtStr = DateAR(2) & "_" & DateAR(0) & "_" & DateAR(1)
112:                    ofst = Len(TheOutFnStr) - I
113:                    If ofst > 0 Then
114:                        TheOutFnStr = Microsoft.VisualBasic.Left(TheOutFnStr, (N - 1)) & DtStr & Mid(TheOutFnStr, (I + 1), (ofst))
                    Else
116:                        TheOutFnStr = Microsoft.VisualBasic.Left(TheOutFnStr, (N - 1)) & DtStr
                        End If
                End If
            End If
        End If
        'lets extension it
118:    If Microsoft.VisualBasic.Right(UCase(TheOutFnStr), 3) = "XLS" OrElse Microsoft.VisualBasic.Right(UCase(TheOutFnStr), 4) = "XLSX" Then
119:        pToFN = TheOutFnStr
        Else
122:        pToFN = TheOutFnStr & ".xls"
        End If
        '
L0:
200:    If My.Computer.FileSystem.FileExists(pPth & pToFN) Then
201:        On Error GoTo L1
202:        Kill(pPth & pToFN)
203:        GoTo L2
' Error 70 (file in use) asks to retry. No (7) calls CloseEnd, and Yes returns to L0 to test the
' file again.
L1:
204:        If Err.Number = 70 Then
205:                Msg = "The file (" & pPth & pToFN & ") is being used by another process. Retry?"
                    fnDebug("Do The Files " & Msg, 5, False, True, True)
206:                retB = MsgBox(Msg, MsgBoxStyle.YesNo, "TransImporterQO")
207:                If retB = 7 Then
209:                    CloseEnd()
                    End If
                    Resume L0
            End If
            ' Any other error turns handling off, and Resume repeats the Kill, so a second failure
            ' raises to the caller.
            On Error GoTo 0
            Resume
    End If
' pPth is joined by plain concatenation, so it must end with a path separator or be empty.
L2:
210:    SysFileObj.CopyFile(pPth & pFromFN, pPth & pToFN, True)
L3:
211:    If Not My.Computer.FileSystem.FileExists(pPth & pToFN) Then
            '
212:        On Error GoTo L4
213:            Kill(pPth & pToFN)
            On Error GoTo 0
            Exit Sub
L4:
214:            Msg = "File " & pPth & pToFN & " can not be accessed. Retry?"
215:        retB = MsgBox(Msg, MsgBoxStyle.YesNo, "TransImporterQO")
216:        If retB = 7 Then
217:                CloseEnd()
        End If
            Resume L3
218:    End If
    End Sub
    ''' <summary>
    ''' Looks up each name in cColAR as a named range on WS and stores its column number, column
    ''' letters and row under the same *En slot. It needs ColNames built and WS set. It returns True
    ''' when it reaches the end; a fault outside the per-name lookups goes to L0 and returns False.
    ''' </summary>
    Public Function GetNamedCells() As Boolean
        Dim ColNm As String
        Dim n As Integer
100:    fnDebug("Get Named Cells Entered ", 5, False, True, True)
        On Error Resume Next
101:        Err.Clear()
102:        Ern = Err.Number
        Erd = Err.Description
103:        If Ern = ExcelSheetMissingErr Then
104:            closeSS()
105:            Exit Function
        End If
106:        If Ern <> 0 Then
107:            Msg = "Sheet Missing " & Erd
108:            If MyTesting Then Stop

109:            CloseWmsg(Msg)
110:            retB = MsgBox(Msg, MsgBoxStyle.Information, "TransImporterQO")
        End If
        'if it blows up here you need to go to the excel sheet and name the colums cells
        On Error GoTo L0
        'conceptulay pointless, excel uses teh nams, we need the index to interchange t ot eh xl sheet columns
    ' fill col names to run to teh max
111:        ReDim cColAR(wsEnMax)
112:        cColAR(chkItemsEn) = "chkItems"
113:        cColAR(ItemsEn) = "Items"
114:        cColAR(QtyEn) = "Qty"
115:        cColAR(UnitsEn) = "Units"
116:        cColAR(chkCustomersEn) = "chkCustomers"
117:        cColAR(CustomersEn) = "Customers"
118:        cColAR(VendorsEn) = "Vendors"
119:        cColAR(PriceEn) = "Price"
120:        cColAR(CostEn) = "Cost"
121:        cColAR(InvoiceEn) = "Invoice"
122:        Msg = ""
            ' *** NumOfCols is the nuber of hte real columns - need to set this otherwise it up to 100
123:        For n = 0 To UBound(cColAR)
124:            ColNm = cColAR(n) '"chkItems", "Qty", "Price", "Units", "Cost", "Class"}
125:            If Len(ColNm) > 0 Then
126:                If wsColNoAR(n) > 0 Then CloseWmsg("ws COl No AR (i) > 0 " & wsColNoAR(n))
127:                Err.Clear()
                ' wsColNoAR must still be zero at this point, which is why ExcelHouseKeeper has to
                ' run before each call. A missing name only adds to Msg, and all missing names are
                ' reported once after the loop. A named column beyond IZ (260) has no ColNames
                ' entry and ends in the L0 handler.
                On Error Resume Next
128:                wsColNoAR(n) = WS.Range(ColNm).Column
129:                Ern = Err.Number
130:                Erd = Err.Description
131:                On Error GoTo L0
132:                If Ern <> 0 Then
133:                    Msg = Msg & ColNm & " "
                    Else
134:                    wsColAR(n) = ColNames(wsColNoAR(n))
135:                    wsRowsAR(n) = WS.Range(ColNm).Row
                    End If
                End If
            Next n
136:        If Len(Msg) > 0 Then
137:            Msg &= vbNewLine & "Names cells are missing "
138:            CloseWmsg(Msg)
            End If

            ' Slots 1..30 hold widths of columns A..AD at RowStart; slot 0 is unused.
            ReDim ColWidthAR(30)
            ReDim FontAR(UBound(ColWidthAR)), FontSizeAR(UBound(ColWidthAR)), wsNumberFormatAR(UBound(ColWidthAR))
            ' The first data row is the row under the "Items" named cell. If that name is missing,
            ' wsRowsAR(1) is 0 and RowStart becomes 1.
            RowStart = wsRowsAR(1) + 1 '+1 over header

139:        For n = 1 To UBound(ColWidthAR)
140:            ColNm = ColNames(n) & RowStart
141:            ColWidthAR(n) = WS.Range(ColNm).ColumnWidth
        Next n

143:        GetNamedCells = True
144:        fnDebug("Get Named Cells Exit " & GetNamedCells, 5, False, True, True)
        Exit Function
L0:
146:        Ern = Err.Number
147:        Erd = Err.Description
148:        Msg = "Get Named Cells err=" & Ern & " " & Erd
149:        If MyTesting Then Stop : Resume
150:        DoErrorsNoReturn(Msg, "CRITICAL" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
1510:        Exit Function
    End Function
    ''' <summary>
    ''' Converts one or two column letters to a 1-based number: "A"=1, "Z"=26, "AA"=1+26*1=27,
    ''' "BA"=1+26*2=53, "ZZ"=26+26*26=702. The result matches the ColNames index up to IZ (260).
    ''' Letters must be upper case: Asc("a") is 97, so "a" yields 33.
    ''' </summary>
    Function Col2Int(ByRef pCol As String, Optional ByRef pLblCBOCOl As Object = Nothing, Optional ByRef pUseColHeadingStr As String = "", Optional ByVal pIndex As Short = -9, Optional ByRef pOutData As String = "", Optional pHorizontalTempOffset As Integer = 0, Optional ByRef pOutReason As String = "") As Short
        'This takes either a number or a letter - 1 to 26 or A to Z
        '   Called from two places. Test Last Row and 1st Data row
        'it can return up to AA 27 To ZZ 26,25,676
        'FUTURE alas calls to this have to be changed, it can return up to AA 27 To ZZ 26,25,676
        'if there is aan error it passes it ack as a short positive. 
        'to allow values of zero, this can be fixed by calling a temp void short
        'G roup alpha will be converted and returned to pointer field as A=1
        'Group DD will be converted and returned to pointer field as ROW.
        'Group "DD" will return -1 and pass its  text to vars in OutData
        'Digit wil return -2, empty str -3, short string -4, double starting " -5

        'ALSO NodeOffset comes in NON ZERO IF THERE IS AN OFFSET (for use multiple nodes, when created)
        Dim ComboCntI As Short
        Dim sFirst As String
        Dim sLast As String
        Dim MaxArrayInt As Short
        Dim Error_Renamed As Short
        '
        Dim Int1 As Short = 0
        Dim Int1b As Short = 0
        Dim ColStr As String = ""
        Dim LtrStr As String = ""
        Dim Int2 As Short = -9
        Dim fVal As Single
        Dim IntVal As Short
        Dim MsgReturn As MsgBoxResult
        pOutReason = ""
        pOutData = ""

        ' The checks run in this order: empty text returns -3, more than two characters returns -4
        ' (after GetFldIfThere when pIndex is 0 or more), and a leading double quote returns -5. A
        ' quoted text of three or more characters therefore returns -4.
        Try

100:        Dim UseColHeadings As Boolean = frmMain.Chks(chkItemsEn).CheckState = CheckState.Checked
            If pUseColHeadingStr <> "" Then UseColHeadings = CBool(pUseColHeadingStr)
101:        Dim LblCBOCOL As Object = frmMain.lblCboCols
            If pLblCBOCOl IsNot Nothing Then LblCBOCOL = pLblCBOCOl
102:        Int2 = 0
103:        If pCol = "" Then
104:            Col2Int = -3
                Exit Function
            ElseIf Len(pCol) > 2 Then
106:            If pIndex > -1 Then GetFldIfThere(LtrStr, pIndex, False, pHorizontalTempOffset, -99, "")
107:            Col2Int = -4
                Exit Function
            ElseIf pCol.StartsWith(Chr(34)) Then
109:            Col2Int = -5
                Exit Function
            End If
            'Lets just do number. or aletter - what the hell does it hurt to allow it
            'perhaps have "check box to alloow names - default off
111:            B = False
112:            If B Then
113:                If UseColHeadings Then
114:                    With frmMain
                            'too be continued
115:                        If Len(pCol) = 1 Then
116:                            Int1 = Val(Asc(pCol)) - Asc("A") + 1
                            ElseIf Len(pCol) = 2 Then
118:                            LtrStr = UCase(Mid(pCol, 1, 1))
119:                            sLast = UCase(Mid(pCol, 2, 1))
120:                            Int1 = Val(Asc(LtrStr)) - Asc("A") + 1
121:                            Int1 = Int1 * 26
122:                            Int1b = Val(Asc(sLast)) - Asc("A") + 1
123:                            Int1 = Int1 + Int1b
                            End If
124:                        ColStr = ""
125:                        Ern = 0
126:                        Try
127:                            ColStr = Trim(UCase(Replace(Replace(CStr(LblCBOCOL(Int1)), " ", ""), "#", "No")))
                            Catch ex As Exception
129:                            Ern = Err.Number
130:                            Erd = ex.Message
                            End Try
                            '
131:                        For Each CBO In frmMain.cboCol 'frmSett.cboCol(0)
132:                            If CBO.Text = pCol Then
133:                                If CBO.Text <> "" Then
                                        '0 based index
134:                                    Int1 = GetIndex(CBO)
135:                                    ColStr = ""
136:                                    Ern = 0
137:                                    Try
138:                                        ColStr = Trim(UCase(Replace(Replace(CStr(LblCBOCOL), " ", ""), "#", "No")))
                                            GoTo ColFnd
                                        Catch ex As Exception
140:                                        Ern = Err.Number
141:                                        Erd = ex.Message
                                        End Try
142:                                    If Ern = 0 Then
143:                                        GoTo ColFnd
                                        Else
144:                                        Int1 = Int1
                                        End If
                                End If
                            End If
                        Next
                        GoTo ColExit
ColFnd:
                        'this is it
                        MaxArrayInt = UBound(PgmNamesAR)
                        Int1 = 0
145:                    For Int1 = 0 To MaxArrayInt
146:                        If ColStr = UCase(PgmNamesAR(Int1)) Then
147:                            If PgmNamesAR(Int1) <> "" Then
148:                                    Int2 = TheNdxAR(Int1)
149:                                    GoTo ColExit
                                End If
                            End If
                        Next Int1
                        GoTo ColExit
                    End With
                End If
            End If
            'question if no heading?
151:            If Len(pCol) = 1 Then
152:                Int2 = Asc(pCol) - Asc("A") + 1
            ElseIf Len(pCol) = 2 Then
154:                sFirst = Microsoft.VisualBasic.Right(pCol, 1)
155:                Int1 = Asc(pCol) - Asc("A") + 1
156:                Int2 = Asc(sFirst) - Asc("A") + 1 + (26 * Int1)
157:                Int1 = Int1
            End If
        Catch ex As Exception
159:            pOutReason = "Col2 Int Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
            If MyTesting AndAlso ex.StackTrace IsNot Nothing Then pOutReason &= " " & ex.StackTrace.ToString
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        End Try
' After a caught exception the result is Int2 as it stood: -9 if the fault came before the reset
' to 0, otherwise 0.
ColExit:

158:        Col2Int = Int2
    End Function
    ''' <summary>
    ''' Same letter arithmetic and return codes as Col2Int, without pIndex, pOutData or the offset.
    ''' </summary>
    Function Col2IntANew(ByRef pCol As String, Optional ByRef pLblCBOCOl As Object = Nothing, Optional ByRef pUseColHeadingStr As String = "", Optional ByRef pOutReason As String = "") As Short
        'This takes either a number or a letter 
        '   Called from two places. Test Last Row and 1st Data row
        'it can return up to AA 27 To ZZ 26,25,676
        'FUTURE alas calls to this have to be changed, it can return up to AA 27 To ZZ 26,25,676
        'if there is aan error it passes it ack as a short positive. 
        'to allow values of zero, this can be fixed by calling a temp void short
        'G roup alpha will be converted and returned to pointer field as A=1
        'Group "DD" will return -1 and pass its  text to vars in OutData
        'Digit wil return -2, empty str -3, short string -4, double starting " -5


        'ALSO NodeOffset comes in NON ZERO IF THERE IS AN OFFSET (for use multiple nodes, when created)
        Dim ComboCntI As Short
        Dim sFirst As String
        Dim sLast As String
        Dim MaxArrayInt As Short
        Dim Error_Renamed As Short
        '
        Dim Int1 As Short = 0
        Dim Int1b As Short = 0
        Dim ColStr As String = ""
        Dim LtrStr As String = ""
        Dim Int2 As Short = -9
        Dim fVal As Single
        Dim IntVal As Short
        Dim MsgReturn As MsgBoxResult
        pOutReason = ""

        Try

100:        Dim UseColHeadings As Boolean = frmMain.Chks(chkItemsEn).CheckState = CheckState.Checked
            If pUseColHeadingStr <> "" Then UseColHeadings = CBool(pUseColHeadingStr)
101:        Dim LblCBOCOL As Object = frmMain.lblCboCols
            If pLblCBOCOl IsNot Nothing Then LblCBOCOL = pLblCBOCOl
102:        Int2 = 0
103:        If pCol = "" Then
104:            Col2IntANew = -3
                Exit Function
            ElseIf Len(pCol) > 2 Then

107:            Col2IntANew = -4
                Exit Function
            ElseIf pCol.StartsWith(Chr(34)) Then
109:            Col2IntANew = -5
                Exit Function
            End If
            'Lets just do number. or aletter - what the hell does it hurt to allow it
            'perhaps have "check box to alloow names - default off
111:            B = False
112:            If B Then
113:                If UseColHeadings Then
114:                    With frmMain
                            'too be continued
115:                        If Len(pCol) = 1 Then
                                Int1 = ValDecSymFun(Asc(pCol), "") - Asc("A") + 1
                            ElseIf Len(pCol) = 2 Then
117:                            LtrStr = Mid(pCol, 1, 1)
120:                            sLast = Mid(pCol, 2, 1)
121:                            Int1 = ValDecSymFun(Asc(LtrStr), "") - Asc("A") + 1
122:                            Int1 = Int1 * 26
123:                            Int1b = ValDecSymFun(Asc(sLast), "") - Asc("A") + 1
124:                            Int1 = Int1 + Int1b
                            End If
125:                    ColStr = ""
                        Try
                            Ern = 0
                            ColStr = Trim(UCase(Replace(Replace(CStr(LblCBOCOL(Int1)), " ", ""), "#", "No")))
                        Catch ex As Exception
127:                        Ern = Err.Number
128:                        Erd = ex.Message
                        End Try
                        '
129:                    For Each CBO As ComboBox In frmMain.cboCol 'frmSett.cboCol(0)
130:                        If CBO.Text = pCol Then
131:                            If CBO.Text <> "" Then
                                    '0 based index
132:                                    Int1 = GetIndex(CBO)
133:                                    ColStr = ""
135:                                    Try
134:                                        Ern = 0
136:                                        ColStr = Trim(UCase(Replace(Replace(CStr(LblCBOCOL), " ", ""), "#", "No")))
                                        Catch ex As Exception
138:                                        Ern = Err.Number
139:                                        Erd = ex.Message
                                        End Try
140:                                    If Ern = 0 Then
141:                                        GoTo ColFnd
                                        Else
142:                                        Int1 = Int1
                                        End If
                                End If
                            End If
                    Next
                    GoTo ColExit
ColFnd:
                    'this is it
144:                    MaxArrayInt = UBound(PgmNamesAR)
145:                    Int1 = 0
146:                    For Int1 = 0 To MaxArrayInt
147:                        If ColStr = UCase(PgmNamesAR(Int1)) Then
148:                            If PgmNamesAR(Int1) <> "" Then
149:                                Int2 = TheNdxAR(Int1)
150:                                    GoTo ColExit
                                End If
                            End If
                    Next Int1
                    GoTo ColExit
                End With
                End If
            End If
                If Len(pCol) = 1 Then
158:                Int2 = Asc(pCol) - Asc("A") + 1
            ElseIf Len(pCol) = 2 Then
160:                sFirst = Microsoft.VisualBasic.Right(pCol, 1)
161:                Int1 = Asc(pCol) - Asc("A") + 1
162:                Int2 = Asc(sFirst) - Asc("A") + 1 + (26 * Int1)
163:                Int1 = Int1
            End If
        Catch ex As Exception
            pOutReason = "Col2 Int Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
            If MyTesting AndAlso ex.StackTrace IsNot Nothing Then pOutReason &= " " & ex.StackTrace.ToString
            If MyTesting Then Stop
            ' This test reads the shared Ern, not ex, so it depends on the last value stored in
            ' Ern. A 340 there is only logged; anything else shows the dialog.
            If Ern = 340 Then
                fnDebug(pOutReason, 5, False, True, True)
            Else
                DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
            End If
        End Try
ColExit:
            Col2IntANew = Int2
    End Function
    ''' <summary>
    ''' Same letter arithmetic and return codes as Col2Int, with On Error handling instead of Try.
    ''' </summary>
    Public Function Col2IntANew_2021_02_11(ByRef pCol As String, Optional ByRef pLblCBOCOl As Object = Nothing, Optional ByRef pUseColHeadingStr As String = "") As Short
        'This takes either a number or a letter - 1 to 26 or A to Z
        '   Called from two places. Test Last Row and 1st Data row
        'it can return up to AA 27 To ZZ 26,25,676
        'FUTURE alas calls to this have to be changed, it can return up to AA 27 To ZZ 26,25,676
        'if there is aan error it passes it ack as a short positive. 
        'to allow values of zero, this can be fixed by calling a temp void short
        'G roup alpha will be converted and returned to pointer field as A=1
        'Group DD will be converted and returned to pointer field as ROW.
        'Group "DD" will return -1 and pass its  text to vars in OutData
        'Digit wil return -2, empty str -3, short string -4, double starting " -5

        'ALSO NodeOffset comes in NON ZERO IF THERE IS AN OFFSET (for use multiple nodes, when created)
        Dim ComboCntI As Short
        Dim sFirst As String
        Dim sLast As String
        Dim MaxArrayInt As Short
        Dim Error_Renamed As Short
        '
        Dim Int1 As Short = 0
        Dim Int1b As Short = 0
        Dim ColStr As String = ""
        Dim LtrStr As String = ""
        Dim Int2 As Short = -9
        Dim fVal As Single
        Dim IntVal As Short
        Dim MsgReturn As MsgBoxResult
        '
        'assume state of items used
        On Error GoTo L2
100:        Dim UseColHeadings As Boolean = frmMain.Chks(chkItemsEn).CheckState = CheckState.Checked
        If pUseColHeadingStr <> "" Then UseColHeadings = CBool(pUseColHeadingStr)
101:        Dim LblCBOCOL As Object = frmMain.lblCboCols
        If pLblCBOCOl IsNot Nothing Then LblCBOCOL = pLblCBOCOl
102:        Int2 = 0
103:        If pCol = "" Then
104:            Col2IntANew_2021_02_11 = -3
                Exit Function
        ElseIf Len(pCol) > 2 Then
106:            Col2IntANew_2021_02_11 = -4
                Exit Function
        ElseIf pCol.StartsWith(Chr(34)) Then
108:            Col2IntANew_2021_02_11 = -5
                Exit Function
        End If
            'Lets just do number. or aletter - what the hell does it hurt to allow it
            'perhaps have "check box to alloow names - default off
110:            B = False
111:            If B AndAlso UseColHeadings Then
113:                    With frmMain
                            'too be continued
114:                        If Len(pCol) = 1 Then
115:                            Int1 = Val(Asc(pCol)) - Asc("A") + 1
                            ElseIf Len(pCol) = 2 Then
117:                            LtrStr = Mid(pCol, 1, 1)
119:                            sLast = Mid(pCol, 2, 1)
120:                            Int1 = Val(Asc(LtrStr)) - Asc("A") + 1
121:                            Int1 = Int1 * 26
122:                            Int1b = Val(Asc(sLast)) - Asc("A") + 1
123:                            Int1 = Int1 + Int1b
                            End If
124:                    ColStr = ""
125:                    On Error Resume Next
126:                    ColStr = Trim(UCase(Replace(Replace(CStr(LblCBOCOL(Int1)), " ", ""), "#", "No")))
127:                    Ern = Err.Number
128:                    Erd = Err.Description
129:                    On Error GoTo L2
                        '
130:                    For Each CBO As ComboBox In frmMain.cboCol 'frmSett.cboCol(0)
131:                        If CBO.Text = pCol Then
132:                            If CBO.Text <> "" Then
                                    '0 based index
133:                                    Int1 = GetIndex(CBO)
134:                                    ColStr = ""
135:                                    On Error Resume Next
136:                                    ColStr = Trim(UCase(Replace(Replace(CStr(LblCBOCOL), " ", ""), "#", "No")))
137:                                    Ern = Err.Number
138:                                    Erd = Err.Description
139:                                    On Error GoTo L2
140:                                    If Ern = 0 Then
141:                                        GoTo ColFnd
                                        Else
142:                                        Int1 = Int1 'should never happen
                                        End If
                                End If
                            End If
                    Next
                    Exit Function
ColFnd:
                    'this is it
144:                    MaxArrayInt = UBound(PgmNamesAR)
145:                    Int1 = 0
146:                    For Int1 = 0 To MaxArrayInt
147:                        If ColStr = UCase(PgmNamesAR(Int1)) Then
148:                            If PgmNamesAR(Int1) <> "" Then
149:                                Int2 = TheNdxAR(Int1)
                                Exit For
                            End If
                        End If
                Next Int1
                End With
        ElseIf Len(pCol) = 1 Then
152:            Int2 = Asc(pCol) - Asc("A") + 1
        ElseIf Len(pCol) = 2 Then
154:            sFirst = Right(pCol, 1)
155:            Int1 = Asc(pCol) - Asc("A") + 1
156:            Int2 = Asc(sFirst) - Asc("A") + 1 + (26 * Int1)
157:            Int1 = Int1
            End If
158:        Col2IntANew_2021_02_11 = Int2
        Exit Function
' Error 340 returns 0 without a message. Other errors show the dialog with Cancel and also return
' 0, since the result is never set on this path.
L2:
160:    Ern = Err.Number
161:    Erd = Err.Description
162:    If MyTesting Then Stop : Resume
163:    If Ern = 340 Then Exit Function
164:        If MyTesting Then Stop : Resume
165:        Msg = "Col2 Int Err=" & Ern & " " & Hex(Ern) & " " & Erd
166:        DoErrorsNoReturnStdCancel(Msg, "ERROR", "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, 7, False, False, True, 1, False, Nothing)
1610:    Exit Function
    End Function
    ''' <summary>
    ''' Same as Col2IntANew_2021_02_11, including the 0 result on error 340 and after the dialog.
    ''' </summary>
    Function Col2IntCheckOut(ByRef pCol As String, Optional ByRef pLblCBOCOl As Object = Nothing, Optional ByRef pUseColHeadingStr As String = "") As Short
        'This takes either a number or a letter - 1 to 26 or A to Z
        '   Called from two places. Test Last Row and 1st Data row
        'it can return up to AA 27 To ZZ 26,25,676
        'FUTURE alas calls to this have to be changed, it can return up to AA 27 To ZZ 26,25,676
        'if there is aan error it passes it ack as a short positive. 
        'to allow values of zero, this can be fixed by calling a temp void short
        'G roup alpha will be converted and returned to pointer field as A=1
        'Group DD will be converted and returned to pointer field as ROW.
        'Group "DD" will return -1 and pass its  text to vars in OutData
        'Digit wil return -2, empty str -3, short string -4, double starting " -5

        'ALSO NodeOffset comes in NON ZERO IF THERE IS AN OFFSET (for use multiple nodes, when created)
        Dim ComboCntI As Short
        Dim sFirst As String
        Dim sLast As String
        Dim MaxArrayInt As Short
        Dim Error_Renamed As Short
        '
        Dim Int1 As Short = 0
        Dim Int1b As Short = 0
        Dim ColStr As String = ""
        Dim LtrStr As String = ""
        Dim Int2 As Short = -9
        Dim fVal As Single
        Dim IntVal As Short
        Dim MsgReturn As MsgBoxResult
        '
        'assume state of items used
        On Error GoTo L2
100:        Dim UseColHeadings As Boolean = frmMain.Chks(chkItemsEn).CheckState = CheckState.Checked
        If pUseColHeadingStr <> "" Then UseColHeadings = CBool(pUseColHeadingStr)
101:        Dim LblCBOCOL As Object = frmMain.lblCboCols
        If pLblCBOCOl IsNot Nothing Then LblCBOCOL = pLblCBOCOl
102:        Int2 = 0
103:        If pCol = "" Then
104:            Col2IntCheckOut = -3
                Exit Function
        ElseIf Len(pCol) > 2 Then
106:            Col2IntCheckOut = -4
                Exit Function
        ElseIf pCol.StartsWith(Chr(34)) Then
108:            Col2IntCheckOut = -5
                Exit Function
        End If
            'Lets just do number. or aletter - what the hell does it hurt to allow it
            'perhaps have "check box to alloow names - default off
110:            B = False
111:            If B AndAlso UseColHeadings Then
113:                    With frmMain
                            'too be continued
114:                        If Len(pCol) = 1 Then
115:                            Int1 = Val(Asc(pCol)) - Asc("A") + 1
                            ElseIf Len(pCol) = 2 Then
117:                            LtrStr = Mid(pCol, 1, 1)
119:                            sLast = Mid(pCol, 2, 1)
120:                            Int1 = Val(Asc(LtrStr)) - Asc("A") + 1
121:                            Int1 = Int1 * 26
122:                            Int1b = Val(Asc(sLast)) - Asc("A") + 1
123:                            Int1 = Int1 + Int1b
                            End If
124:                    ColStr = ""
125:                    On Error Resume Next
126:                    ColStr = Trim(UCase(Replace(Replace(CStr(LblCBOCOL(Int1)), " ", ""), "#", "No")))
127:                    Ern = Err.Number
128:                    Erd = Err.Description
129:                    On Error GoTo L2
                        '
130:                    For Each CBO In frmMain.cboCol 'frmSett.cboCol(0)
131:                        If CBO.Text = pCol Then
132:                            If CBO.Text <> "" Then
                                    '0 based index
133:                                    Int1 = GetIndex(CBO)
134:                                    ColStr = ""
135:                                    On Error Resume Next
136:                                    ColStr = Trim(UCase(Replace(Replace(CStr(LblCBOCOL), " ", ""), "#", "No")))
137:                                    Ern = Err.Number
138:                                    Erd = Err.Description
139:                                    On Error GoTo L2
140:                                    If Ern = 0 Then
141:                                        GoTo ColFnd
                                        Else
142:                                        Int1 = Int1 'should never happen
                                        End If
                                End If
                            End If
                    Next
                    Exit Function
ColFnd:
                    'this is it
144:                    MaxArrayInt = UBound(PgmNamesAR)
145:                    Int1 = 0
146:                    For Int1 = 0 To MaxArrayInt
147:                        If ColStr = UCase(PgmNamesAR(Int1)) Then
148:                            If PgmNamesAR(Int1) <> "" Then
149:                                Int2 = TheNdxAR(Int1)
                                Exit For
                            End If
                        End If
                Next Int1
                End With
        ElseIf Len(pCol) = 1 Then
152:            Int2 = Asc(pCol) - Asc("A") + 1
        ElseIf Len(pCol) = 2 Then
154:            sFirst = Right(pCol, 1)
155:            Int1 = Asc(pCol) - Asc("A") + 1
156:            Int2 = Asc(sFirst) - Asc("A") + 1 + (26 * Int1)
157:            Int1 = Int1
            End If
158:        Col2IntCheckOut = Int2
        Exit Function
L2:
160:    Ern = Err.Number
161:    Erd = Err.Description
162:    If MyTesting Then Stop : Resume
163:    If Ern = 340 Then Exit Function
164:        If MyTesting Then Stop : Resume
165:        Msg = "Col2 Int Err=" & Ern & " " & Hex(Ern) & " " & Erd
166:        DoErrorsNoReturnStdCancel(Msg, "ERROR", "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, 7, False, False, True, 1, False, Nothing)
1610:    Exit Function
    End Function
    ''' <summary>
    ''' Returns the program column index for header slot pColNdx. With the Items box checked, the
    ''' header label text has spaces removed, "#" turned into "No" and is upper-cased, so "Item #"
    ''' becomes "ITEMNO". It is then matched against PgmNamesAR, which is only upper-cased, so an
    ''' entry containing a space never matches. Otherwise the combo text is read as column letters,
    ''' as in Col2Int.
    ''' </summary>
    Function Col2IntHdr(ByRef pColNdx As Object) As Short
        'This takes either a number or a letter - 1 to 26 or A to Z
        'This takes the row ndx of the header  - 1 to 30 or so and looks and it ould be cont in funk
        'if there is aan error it passes it ack as a short positive. 
        'to allow values of zero, this can be fixed by calling a temp void short
        'G roup Group "DD" will return -1 and pass its  text to vars in OutData
        'Digit wil return -2, empty str -3, short string -4, double starting " -5
        'ALSO NodeOffset comes in NON ZERO IF THERE IS AN OFFSET (for use multiple nodes, when created)

        '
        Dim Int1 As Short = 0
        Dim Int1b As Short = 0
        Dim ColStr As String = ""
        Dim LtrStr As String = ""
        Dim Int2 As Short = -1
        Dim fVal As Single
        Dim IntVal As Short
        Dim MsgReturn As MsgBoxResult
        '
        'assume state of items used
        On Error GoTo L0
100:        If pColNdx < 0 Then GoTo ColExit
101:        With frmMain
102:            If frmMain.Chks(chkItemsEn).Checked Then
103:                Int1 = CShort(pColNdx)
104:                ColStr = Trim(UCase(Replace(Replace(.lblCboCols(Int1).Text, " ", ""), "#", "No")))
                    If ColStr = "" Then Int1 = Int1
105:                Dim MaxArrayInt As Short = UBound(PgmNamesAR)
106:                Int1 = 0
107:                For Int1 = 0 To MaxArrayInt
108:                    If ColStr = UCase(PgmNamesAR(Int1)) Then
109:                        If ColStr <> "" Then
110:                            Int2 = TheNdxAR(Int1)
                        End If
                    End If
            Next Int1
            Else
113:                ColStr = .cboCol(pColNdx).Text
114:                If Len(ColStr) = 1 Then
115:                    Int2 = Asc(ColStr) - Asc("A") + 1
                ElseIf Len(ColStr) = 2 Then
117:                    LtrStr = Microsoft.VisualBasic.Right(ColStr, 1)
118:                    Int1 = Asc(ColStr) - Asc("A") + 1
119:                    Int2 = Asc(LtrStr) - Asc("A") + 1 + (26 * Int1)
120:                    Int1 = Int1
                    End If
                End If
            End With
' The result is -1 for a negative pColNdx or when no name matches. With several matches, the last
' TheNdxAR entry wins because the loop does not stop.
ColExit:
121:            Col2IntHdr = Int2
Exit Function
' Error 340 returns 0, not -1, since the result is not yet set; the dialog path also returns 0.
L0:
155:    Ern = Err.Number
156:    Erd = Err.Description
157:    If Ern = 340 Then Exit Function
158:        If MyTesting Then Stop : Resume
159:    Msg = "Col2 Int Hdr Err=" & Ern & " " & Hex(Ern) & " " & Erd
1510:    DoErrorsNoReturnStdCancel(Msg, "ERROR", "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, 7, False, False, True, 1, False, Nothing)
1511:    Exit Function
    End Function
    ''' <summary>
    ''' Returns a row number. Numeric text is the row itself. Non-numeric text of three or more
    ''' characters is a range name or address with an optional trailing -N or +N offset: "Items-1"
    ''' is one row above the Items cell, and "A10" is 10. Two-character non-numeric text such as
    ''' "A5" goes through Val and gives 0.
    ''' </summary>
    Public Function GetRowFromFldOrCell(ByVal pS As String, Optional ByVal pWS As Excel.Worksheet = Nothing, Optional ByRef pOutReason As String = "") As Short
        Dim RowNum As Short
        Dim DashPos As Integer
        Dim I As Integer
        Dim WSS As Excel.Worksheet
        Dim OffSetInt As Integer
        Dim SaveS As String
        '
        SaveS = pS
        On Error GoTo L1
            WhereAT = "GRFFoC "
148:        WSS = WS
149:        If pWS IsNot Nothing Then WSS = pWS
            ' Numeric text above 32767 overflows Short here, goes to L1 and returns 0 after the
            ' dialog.
            Dim ColNumber As Short = Val(pS)
            ' 7 2019 fixe dproblem msg when in other combo box, and the rowupper is a field name
150:        If Not IsNumeric(pS) AndAlso Len(pS) > 2 Then
                'when using pre namned varables vba ignore the row - have to go to the field + offset
                'find the - number if any
151:            DashPos = InStr(SaveS, "-")
152:                If DashPos = 0 Then DashPos = InStr(SaveS, "+")
                ' "-" is searched first, and "+" only when there is no "-". The offset counts only
                ' if everything from the sign on is numeric, so in "My-Name" the whole text stays
                ' the name.
                OffSetInt = 0
153:            If DashPos > 0 Then
154:                    If IsNumeric(Mid(SaveS, DashPos)) Then
155:                        OffSetInt = Val(Mid(SaveS, DashPos))
156:                        SaveS = Trim(Microsoft.VisualBasic.Left(SaveS, DashPos - 1))
                        End If
                    End If
                ' If the name is not found or its row does not fit in Short, the assignment is
                ' skipped and the result stays Val of the input, usually 0.
                On Error Resume Next
157:                ColNumber = WSS.Range(SaveS).Row() + OffSetInt
158:                Ern = Err.Number
159:                Erd = Err.Description
            On Error GoTo L1
            End If
L0:
161:        Return ColNumber
' Error 340 returns 0. Other errors show the dialog and resume at L0 with the value held so far.
L1:
162:        Ern = Err.Number
163:            Erd = Err.Description
164:            If Ern = 340 Then Exit Function
165:            If MyTesting Then Stop : Resume
166:        Msg = "Get Row From Fld or Cell err=" & Ern & " " & Hex(Ern) & " " & Erd
167:            DoErrorsNoReturnStdCancel(Msg, "ERROR", "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, 7, False, False, True, 1, False, Nothing)
1610:    Resume L0
    End Function
    Public Function WSCellNamesIntoArrayNG(ByVal pWS As Excel.Worksheet, ByRef pOutNamesAR() As String) As Boolean
        Dim NameCount As Integer
        ReDim pOutNamesAR(NameCount)
        Dim CntL As Integer = pWS.Names.Count
        On Error GoTo L1
        ReDim pOutNamesAR(NameCount)
        Dim NdxMaxI As Integer = NameCount
        For NdxI As Integer = 0 To NdxMaxI
            V = pWS.Names
        Next NdxI
L0:
        Exit Function
L1:
        Ern = Err.Number
        Erd = Err.Description
        If Ern = 340 Then Exit Function
        If MyTesting Then Stop : Resume
        Msg = "WSCellNamesIntoArray Int Hdr Err=" & Ern & " " & Hex(Ern) & " " & Erd
        DoErrorsNoReturnStdCancel(Msg, "ERROR", "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, 7, False, False, True, 1, False, Nothing)
        Resume L0
    End Function
End Module
