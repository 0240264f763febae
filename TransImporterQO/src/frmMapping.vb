''' <summary>
''' Shows the columns of the input file chosen on FormMain as grid rows and lets the user map each
''' file header to one of FormMain's field combo boxes. On load the grid is first filled with each
''' header and its first data value by DoPreview2 and its helper, which read the file as delimited
''' text or through Excel. PopulateMappingGrid then fills the dropdown with field labels and marks
''' the rows already tied to a combo. A dropdown pick is committed at once and applied in
''' DoCellChange, which moves the header text into the matching combo. Mappings can be saved to, or
''' reloaded from, a "Header=Field" .MAP file named after the profile, and the form shares
''' FormMain's controls and the module-level arrays HdrFlds, Flds, PrevFlds and War.
''' </summary>
Public Class frmMapping

    ''' <summary>
    ''' Caption without the file name. Load builds the title from this value, so the " File=" suffix
    ''' is added to the base caption and never to a caption that already carries one.
    ''' </summary>
    Dim myOrigText As String = Me.Text
    ''' <summary>
    ''' Upper-cased header text mapped to the grid rows that matched it. PopulateMappingGrid
    ''' replaces it, and SelectGridCBOValueFor1 adds a row index each time a real header (not an
    ''' added literal or unsupported row) is matched, so a header matched twice holds the same row
    ''' twice.
    ''' </summary>
    Dim thisFileHeaderDict As New Dictionary(Of String, List(Of Integer))

    Private Sub frmMapping_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        lblCopyRight.Text = My.Application.Info.Copyright

        '20200812
        If MyTesting = False Then
            SetPVEnables(Me, "for testing", True, False, False, "internal use", ToolTip1)
            ' Outside testing the control-name column is hidden and its width is given to the tip
            ' column, so the grid keeps its overall width.
            dgvCCtlName.Visible = False
            dgvCTip.Width += dgvCCtlName.Width
        End If
        '20200812

        dgvMapping.Rows.Clear()
        ' The dropdown list is rebuilt by PopulateMappingGrid. It must run after DoPreview2 has
        ' filled the header cells, because the mapping step searches those cells.
        dgvCMappedTo.Items.Clear()
        ' Loads the header row and first data row of the selected file into the grid; the workbook
        ' is closed again before this call returns.
        DoPreview2()

        ' The field initialiser can run before the designer has set the caption, so the caption is
        ' read again here if it was still empty.
        If Me.myOrigText = "" Then Me.myOrigText = Me.Text

        PopulateMappingGrid()

        ' An index below 0 means no file is selected.
        If FormMain.filInput.SelectedIndex < 0 Then
            lblMsg.Text = "Ready: File must be selected first. "
        Else
            lblMsg.Text = "Ready: Please drop down to select the field to be mapped to the file header row on the left"
        End If

        ' The title is built from the control's Path and FileName, so it reads "\" plus the file
        ' name when nothing is selected.
        Me.Text = Me.myOrigText & " File=" & FormMain.filInput.Path & "\" & FormMain.filInput.FileName

    End Sub
    ''' <summary>
    ''' Fills the dropdown list and then maps each FormMain combo that holds text onto a grid row.
    ''' Returns True only when every combo was processed; errors go to pOutReason and the error
    ''' dialog.
    ''' </summary>
    Private Function PopulateMappingGrid(Optional ByRef pOutReason As String = "") As Boolean

        Dim VisCnt As Integer
        Dim i As Integer
        Dim RetVal As Boolean
        Dim myLabel As String = ""

        Dim bIdx As Integer = 0
        Dim myDTGVButtonColumn0 As DataGridViewComboBoxColumn

        ' The MappedTo column is cast to its combo type so its shared item list can be filled. A
        ' value written into one of its cells later must be one of these items.
        myDTGVButtonColumn0 = DirectCast(dgvMapping.Columns(dgvCMappedTo.Index), DataGridViewComboBoxColumn)
        ' A blank first item lets a row be set back to unmapped.
        myDTGVButtonColumn0.Items.Add("")

        Try
            thisFileHeaderDict = New Dictionary(Of String, List(Of Integer))

            ' try Mapping by another exact column name frmMain
            For i = 0 To FormMain.cboCol.Count - 1
                myLabel = FormMain.lblCboCols(i).Text
                Dim myTip As String = FormMain.ToolTip1.GetToolTip(FormMain.cboCol(i)).ToString
                If FormMain.cboCol(i).Enabled = True Then
                    If Not myLabel.ToLower.StartsWith("free") Then
                        myDTGVButtonColumn0.Items.Add(myLabel)
                        VisCnt += 1
                    Else
                        i = i
                    End If
                Else
                    i = i
                End If
            Next i

            ' Second pass: each combo whose trimmed text is not blank is tied to a grid row by
            ' SelectGridCBOValueFor1. The combos are taken in index order, so when two combos name
            ' the same header, the earlier one gets the original row and the later one gets a
            ' copy.
            For i = 0 To FormMain.cboCol.Count - 1
                myLabel = FormMain.lblCboCols(i).Text
                If myLabel.ToLower.StartsWith("accnt") Then
                    i = i
                End If
                Dim myTip As String = FormMain.ToolTip1.GetToolTip(FormMain.cboCol(i)).ToString
                Dim myCopyOfCBO As String = Trim(FormMain.cboCol(i).Text)
                Dim myCtlName As String = FormMain.cboCol(i).Name
                Dim myTag As String = FormMain.cboCol(i).Tag
                If myCopyOfCBO <> "" Then
                    RetVal = SelectGridCBOValueFor1(FormMain.cboCol(i), FormMain.lblCboCols(i), bIdx, pOutReason)
                    ' A failed mapping ends the whole pass only when retB is 2, and the function
                    ' then returns False. Any other failure moves on to the next combo.
                    If RetVal = False AndAlso retB = 2 Then GoTo PopulateMappingGridExit
                End If
            Next i
            ' Reached only when both loops finished without an exception.
            PopulateMappingGrid = True

        Catch ex As Exception
            pOutReason = "Populate Mapping Grid Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason &= " " & ex.InnerException.Message
            End If
            If MyTesting = True Then Stop
            ErrorHandling.DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & vbTab & vbTab & pOutReason, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, False, Nothing)
        End Try

PopulateMappingGridExit:

    End Function
    ''' <summary>
    ''' Maps one combo: its text is a file header, a literal, or an unsupported cell or column
    ''' reference. Literal and unsupported entries get a new row of their own. A header is searched
    ''' for among the grid header cells, and the first row that matches, ignoring case, is tied to
    ''' pLbl. Returns True when a row was tied or added, and False for blank text or when no header
    ''' matched.
    ''' </summary>
    Private Function SelectGridCBOValueFor1(pCBO As ComboBox, pLbl As Label, pRow As Integer,
                                            Optional ByRef pOutReason As String = "") As Boolean

        Dim i As Integer
        Dim myLabel As String
        Dim thisRow As Integer = 0
        Dim toolTipMsg As String = ""
        Dim RetVal As Boolean

        Dim myDTGVButtonColumn0 As DataGridViewComboBoxColumn
        ' retB is cleared here so that PopulateMappingGrid's test reads only what happens during
        ' this call.
        retB = 0
        pOutReason = ""

        myDTGVButtonColumn0 = DirectCast(dgvMapping.Columns(dgvCMappedTo.Index), DataGridViewComboBoxColumn)

        If Trim(pCBO.Text) <> "" Then

            Dim colHdr As String = pCBO.Text
            Dim colHdrUCase As String = colHdr.ToUpper
            Dim myTextVal As String = ""

            Try
                ' Match exactly
                If colHdr.StartsWith("|") OrElse colHdr.StartsWith("""") Then ' Literal values start with vertical bar
                    Dim myRow As Integer = dgvMapping.Rows.Add()
                    ' Marks the tip of a literal row. toolTipMsg is still empty here, and the loop
                    ' below writes the tip again with the control's tip added.
                    myTextVal = "--LITERAL--"
                    dgvMapping(dgvCData.Index, myRow).Value = Mid(colHdr, 2, colHdr.Length - 2)
                    dgvMapping(dgvCTip.Index, myRow).Value = myTextVal & toolTipMsg
                    dgvMapping(dgvCCtlName.Index, myRow).Value = pCBO.Name
                    thisRow = myRow
                    RetVal = True
                ElseIf colHdr.StartsWith("#") Then
                    Dim myRow As Integer = dgvMapping.Rows.Add()
                    dgvMapping(dgvCData.Index, myRow).Value = "Cell " & colHdr & " not supported at this time"
                    dgvMapping(dgvCTip.Index, myRow).Value = toolTipMsg
                    dgvMapping(dgvCCtlName.Index, myRow).Value = pCBO.Name
                    thisRow = myRow
                    RetVal = True
                ElseIf colHdr.Contains(",") Then
                    Dim myRow As Integer = dgvMapping.Rows.Add()
                    dgvMapping(dgvCData.Index, myRow).Value = "Cell " & colHdr & " not supported at this time"
                    dgvMapping(dgvCTip.Index, myRow).Value = toolTipMsg
                    dgvMapping(dgvCCtlName.Index, myRow).Value = pCBO.Name
                    thisRow = myRow
                    RetVal = True
                ElseIf colHdr.Length < 3 Then
                    Dim myRow As Integer = dgvMapping.Rows.Add()
                    dgvMapping(dgvCData.Index, myRow).Value = "Column " & colHdr & " not supported at this time"
                    dgvMapping(dgvCTip.Index, myRow).Value = toolTipMsg
                    dgvMapping(dgvCCtlName.Index, myRow).Value = pCBO.Name
                    thisRow = myRow
                    RetVal = True
                Else
                    ' An ordinary header: the search starts at row 0.
                    thisRow = thisRow
                End If

                ' RetVal is True when a row was just added, which makes the first pass match that
                ' new row at once. Otherwise the header cells are compared in order until one
                ' equals the combo text.
                For thisRow = thisRow To dgvMapping.Rows.Count - 1
                    myLabel = pLbl.Text
                    toolTipMsg = FormMain.ToolTip1.GetToolTip(pCBO).ToString
                    If toolTipMsg = "" Then toolTipMsg = FormMain.ToolTip1.GetToolTip(pLbl).ToString
                    Dim val1 As String = Trim(UCase(dgvMapping(dgvCHeader.Index, thisRow).Value))
                    ' Only the grid side is trimmed before the compare. Both sides are
                    ' upper-cased, so "amount" matches a header cell holding " AMOUNT ".
                    If colHdrUCase = Trim(UCase(dgvMapping(dgvCHeader.Index, thisRow).Value)) OrElse RetVal = True Then
                        If RetVal = False Then
                            If thisFileHeaderDict.ContainsKey(colHdrUCase) Then
                                thisFileHeaderDict(colHdrUCase).Add(thisRow)
                            Else
                                Dim myList As New List(Of Integer) From {thisRow}
                                thisFileHeaderDict.Add(colHdrUCase, myList)
                            End If
                        End If

                        ' An empty or unset cell compares equal to "", so only a row already tied
                        ' to another field takes this branch. That row is copied, every column
                        ' included, into a new row at the end, and the copy is tied to this label,
                        ' so one file column can feed several fields.
                        If dgvMapping(dgvCMappedTo.Index, thisRow).Value <> "" Then
                            Dim tmpRow As Integer = thisRow
                            Dim dgvRows(dgvMapping.Rows.Count - tmpRow) As DataGridViewRow
                            Dim myRowToCopy As New DataGridViewRow
                            Dim newRowIndex As Integer = dgvMapping.Rows.Add()
                            For i = 0 To dgvMapping.ColumnCount - 1
                                dgvMapping(i, newRowIndex).Value = dgvMapping(i, thisRow).Value
                            Next
                            dgvMapping(dgvCMappedTo.Index, newRowIndex).Value = pLbl.Text
                            ' There could be duplicate headers, so create a new row with the same data but mapped to lbl
                            ' We got the label because the header matched
                            RetVal = True
                            Exit For
                        Else
                            ' The row is still free, so it gets the label, the control's tip
                            ' (taken from the combo, or from its label when the combo has none)
                            ' and the control name that DoCellChange uses later.
                            Dim DGVCB0 As DataGridViewComboBoxCell = CType(dgvMapping.Rows(thisRow).Cells(dgvCMappedTo.Index), DataGridViewComboBoxCell)
                            Dim myDTGVButtonColumn1 As DataGridViewComboBoxColumn
                            Dim myDTGVButtonColumn2 As DataGridViewComboBoxColumn
                            myDTGVButtonColumn1 = DirectCast(dgvMapping.Columns(dgvCMappedTo.Index), DataGridViewComboBoxColumn)
                            myDTGVButtonColumn2 = DirectCast(dgvMapping.Columns(dgvCMappedTo.Index), DataGridViewComboBoxColumn)
                            DGVCB0.Value = pLbl.Text
                            dgvMapping(dgvCTip.Index, thisRow).Value = myTextVal & toolTipMsg
                            dgvMapping(dgvCCtlName.Index, thisRow).Value = pCBO.Name
                            RetVal = True
                            Exit For
                        End If
                    End If
                Next thisRow
                If RetVal = False Then thisRow = thisRow

                thisRow = thisRow
            Catch ex As Exception
                pOutReason = "Select Grid CBO Value Err=" & Err.Number & " " & ex.Message
                If ex.InnerException IsNot Nothing Then
                    pOutReason &= " " & ex.InnerException.Message
                End If
                If MyTesting = True Then Stop
                ErrorHandling.DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & vbTab & vbTab & pOutReason, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, False, Nothing)
            End Try
        End If

SelectedGridExit:

        SelectGridCBOValueFor1 = RetVal

    End Function
    ''' <summary>
    ''' Clears the grid and refills it with the selected file's headers and first data row through
    ''' DoPreview2GetFileAndDisp. Whatever the outcome, the exit block releases the worksheet,
    ''' closes the workbook, calls closeSS and clears DoingXLS. Returns True only when the helper
    ''' reported success.
    ''' </summary>
    Public Function DoPreview2(Optional ByRef pFlds() As String = Nothing,
                                Optional ByRef pOutReason As String = "") As Boolean

        ' This version does it all in one loop
        Dim i As Integer
        Dim VisCnt As Short
        Dim NotVisCnt As Short

        Dim GridRowCnt As Integer
        Dim myRowStartLess1 As Short
        Dim myColNo As Integer = 0
        ' These are Static, but the exit block sets both to Nothing on every call, so each preview
        ' opens the sheet again unless the helper reuses an open one.
        Static myWkBk As Excel.Workbook
        Static myWS As Excel.Worksheet
        Dim MyRowStart As Short

        Dim TotCnt As Short
        Dim BlankCnt As Short
        Dim NotBlankCnt As Short
        Dim ErrCnt As Short
        Dim C As Integer

        pOutReason = ""

        On Error GoTo DoPreview2Err

        Me.dgvMapping.Columns.Item(0).DefaultCellStyle.BackColor = Color.Beige

        fnDebug("Do Preview 2 Entered", 5, False, True, True)

        lblMsg.Text = ""

        dgvMapping.Rows.Clear()

        GridRowCnt = 0

        C = 0
        C += 1
        C += 1
        C += 1

        ReDim sAR(3)
        GridRowCnt = 0

        ' The helper returns its DoneOne flag as an Object. False skips the success result, but
        ' the cleanup at the exit label still runs.
        If Not DoPreview2GetFileAndDisp(VisCnt, NotVisCnt, myWS, myWkBk, C, GridRowCnt,
                                    myRowStartLess1, TotCnt, myColNo, BlankCnt, NotBlankCnt, ErrCnt, MyRowStart, "ExcelXX", True, pOutReason) Then
            GoTo DoPreview2Exit
        End If

        i = i

        ' From here errors are ignored, so nothing after a successful read can reach the error
        ' handler.
        On Error Resume Next

        GridRowCnt = 0

        DoPreview2 = True

        GoTo DoPreview2Exit

DoPreview2Err:

        Ern = Err.Number

        Erd = Err.Description

        ' InCntWorkingOn is added to the message as an approximate record number.
        Msg = "Do Preview 2 Err=" & Ern & " " & Erd & ", apx rec#=" & InCntWorkingOn
        ' In testing, L is set to 0 before Stop. Changing it in the debugger chooses between
        ' retrying the failing line, resuming after it, returning False and exiting.
        If MyTesting = True Then
            L = 0
            Stop
            If L = 0 Then Resume
            If L = 1 Then Resume Next
            If L = 2 Then Return False
            If L = 3 Then Exit Function
        End If

        ' Error 13 (type mismatch) raised during the Excel read gets a hint about sheet formulas.
        ' An "Input past end of file" error (62) is ignored and the next statement runs.
        If Ern = 13 AndAlso WhereAT = "ExcelXX" Then
            Msg = "There may be an error in the spreadsheet formulas" & vbCrLf & vbCrLf & Msg
        ElseIf Ern = 62 AndAlso InStr(Erd, "Input past") > 0 Then
            Resume Next
        End If

        pOutReason = Msg

        ErrorHandling.DoErrorsNoReturn(Msg, "ERROR" & vbTab & InCntWorkingOn & vbTab & vbTab & vbTab & Msg,
                 "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, False, Nothing)

        If MyTesting = True Then Stop

        If MyTesting = True Then Stop

        ' Resuming to the exit label clears the error, and the workbook cleanup still runs.
        Resume DoPreview2Exit

DoPreview2Exit:
        fnDebug("Do Preview Exit " & DoPreview2 & " " & DoPreview2, 5, False, True, True)

        ' Cleanup must not raise. Clearing DoingXLS makes the next preview choose between text and
        ' Excel again from the extension and settings.
        On Error Resume Next
        If myWS IsNot Nothing Then
            myWS = Nothing
        End If
        If myWkBk IsNot Nothing Then
            myWkBk.Close()
            myWkBk = Nothing
        End If
        closeSS()
        DoingXLS = False

    End Function
    ''' <summary>
    ''' Reads the header row and first data row of the selected FormMain.filInput entry. The rows go
    ''' into the shared HdrFlds and hdrUCFlds (headers, upper-cased copy), Flds (data), PrevFlds and
    ''' War. Field i is then written to grid row i - 1. Text files are read with LineInput and
    ''' ParseCSV, and workbooks through openSS and range reads. The return value is DoneOne: False
    ''' when the file is missing or no sheet is open.
    ''' </summary>
    Private Function DoPreview2GetFileAndDisp(ByRef VisCnt As Integer, ByRef NotVisCnt As Integer, ByRef MyWS As Excel.Worksheet, ByRef MyWb As Excel.Workbook, _
        ByRef C As Integer, ByRef R As Integer, ByRef myRowStartLess1 As Integer, ByRef TotCnt As Integer, ByRef myColNo As Integer _
        , ByRef BlankCnt As Integer, ByRef NotBlankCnt As Integer, _
                                                            ByRef ErrCnt As Integer, ByRef MyRowStart As Integer, _
                                                            Optional ByVal ExcelXX As String = "ExcelXX", _
                                                            Optional ByVal pDoDisp As Boolean = True,
                                                            Optional ByRef pOutReason As String = "") As Object

        Dim i As Integer   ' Array ptr into picture off file
        Dim L As Integer   ' Array ptr into Dta ie 1st tm in picture
        Dim TrnsFile As String = ""
        Dim myLastCol As Integer
        Dim myRange As String = ""

        Dim DoneOne As Boolean ' When reading the file we only want the first tm line array

        Dim myRecCnt As Integer
        Dim RSMaxCol As Integer

        pOutReason = ""

        ' -3 means no file handle is open, so the exit block skips FileClose.
        Dim fileNum As Integer = -3

        On Error GoTo DoMapPreview2Err

        ' txtRowStart is the first data row, and the row before it is the header row. Both are
        ' kept at 1 or more: RowStart 3 gives header row 2, while RowStart 1 or blank gives 1 for
        ' both.
        MyRowStart = Val(FormMain.txtRowStart.Text)
        If MyRowStart < 1 Then MyRowStart = 1

        myRowStartLess1 = MyRowStart - 1
        If myRowStartLess1 < 1 Then myRowStartLess1 = 1

        ' Preview first myRowStartLess1 (Range), not rows
        For myRecCnt = 0 To FormMain.filInput.Items.Count - 1
            ' The path is built from the control's Path and FileName. The first selected item that
            ' gets read leaves the loop through the exit label.
            If FormMain.filInput.GetSelected(myRecCnt) = True Then
                TrnsFile = FormMain.filInput.Path
                If Microsoft.VisualBasic.Right(TrnsFile, 1) <> "\" Then TrnsFile = TrnsFile & "\"
                TrnsFile = TrnsFile & FormMain.filInput.FileName

                ' This parses any qualifiers e.g. csv may actually be xlsx
                sAR = Split(TrnsFile, ".")
                ' The extension is the text after the last dot, lower-cased, so "data.2020.CSV"
                ' gives "csv". A name with no dot leaves FExt as it was.
                sarCnt = UBound(sAR)
                If sarCnt > 0 Then FExt = sAR(sarCnt).ToLower

                ' The Excel route is used when it is forced by the internal check box, was already
                ' chosen, or the extension contains "xls", is "xml", or is "csv" with the
                ' Excel-for-CSV setting on.
                If FormInternal.chkReadXLS.Checked = True OrElse DoingXLS = True OrElse InStr(FExt, "xls") > 0 OrElse FExt = "xml" OrElse (FExt = "csv" AndAlso frmSettingsBase.chkUseExcelForCSV.Checked = True) Then
                    DoingXLS = True
                End If

                ' A missing file returns DoneOne False and sets a reason.
                If My.Computer.FileSystem.FileExists(TrnsFile) = False Then
                    pOutReason = "File not found so cannot map it at this time File=" & TrnsFile
                    GoTo DoPreview2GetFileAndDispExit
                End If

                fileNum = FreeFile()

                If DoingXLS = False Then
                    Microsoft.VisualBasic.FileOpen(fileNum, TrnsFile, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)

                    ' Tab-delimited unless the extension is csv.
                    Dim myDelim As String = vbTab
                    If FExt = "csv" Then myDelim = ","
                    ' Get the first rows (prior to the header rows)
                    If myRowStartLess1 > 0 Then
                        For i = 1 To myRowStartLess1
                            TrnsFile = LineInput(fileNum)
                        Next i
                        ParseCSV(TrnsFile, PrevFlds, myDelim, True, 90, True, 1, myLastCol)
                    Else
                        i = 1
                    End If

                    ' Get the first header row
                    HdrFlds = VB6CopyArray(PrevFlds)
                    ' Upper-cased copy of the headers, kept for case-insensitive lookups.
                    hdrUCFlds = VB6CopyArray(HdrFlds)
                    For L = 0 To hdrUCFlds.Count - 1
                        hdrUCFlds(L) = UCase(hdrUCFlds(L))
                    Next L

                    ' Get 1st data row
                    For i = i To MyRowStart
                        TrnsFile = LineInput(fileNum)
                    Next i
                    ParseCSV(TrnsFile, Flds, myDelim, True, 90, True, 1, myLastCol)

                    If fileNum > 0 Then FileClose(fileNum)

                    ' Same layout as the array Excel returns for a range: row 1 holds headers and
                    ' row 2 holds data, with column indexes running 0 to myLastCol.
                    ReDim War(2, myLastCol)
                    For i = 0 To myLastCol
                        War(1, i) = PrevFlds(i)
                    Next
                    For i = 0 To myLastCol
                        War(2, i) = Flds(i)
                    Next

                    HdrFlds = VB6CopyArray(PrevFlds)
                    DoneOne = True

                Else
                    ' Refresh makes the message show before the Excel open blocks the form.
                    lblMsg.Text = "Opening File " & TrnsFile & " with Excel"
                    lblMsg.Refresh()

                    ' An open shared sheet WS is reused. Otherwise openSS opens the file on the
                    ' sheet named in FormMain.cboSheet, and its result becomes DoneOne.
                    If MyWS Is Nothing OrElse ssOpened = False OrElse ExcelAppObj Is Nothing Then
                        DoneOne = openSS(TrnsFile, MyWb, MyWS, FormMain.cboSheet.Text, False, "O", Nothing, "")
                    Else
                        i = i
                        MyWS = WS
                        MyWb = WS.Parent
                        DoneOne = True
                    End If

                    If MyWS Is Nothing Then
                        lblMsg.Text = "Worksheet is nothing "
                        GoTo DoPreview2GetFileAndDispExit
                    Else

                        ' The used column count is capped at ColNames.Length - 1, so that
                        ' ColNames(RSMaxCol) is always a valid index when the range address is
                        ' built.
                        RSMaxCol = MyWS.UsedRange.Columns.Count
                        If RSMaxCol >= ColNames.Length Then
                            lblMsg.Text = "Do Preview 2 Used Range=" & RSMaxCol & " > Column supported Col#=" & ColNames.Count & " Something incorrect in that sheet"
                            fnDebug(lblMsg.Text, 5, False, True, True)
                            RSMaxCol = ColNames.Length - 1
                        End If

                        ' 20200904
                        ' Get 1st header row- enhancement in case the header row changes and we need to shift all the values
                        If FormMain.txtRowHeader.Text = "" Then FormMain.txtRowHeader.Text = "1"
                        ' The range runs from column A of the header row to the last used column
                        ' of the data row. For example, header "1", RowStart 2 and RSMaxCol 5 give
                        ' "A1:" & ColNames(5) & "2".
                        myRange = "A" & FormMain.txtRowHeader.Text & ":" _
                        & ColNames(RSMaxCol) & MyRowStart
                        ' A multi-cell Range.Value is a 2-D array whose indexes start at 1, so
                        ' War(1, i) is the i-th cell of the header row.
                        War = MyWS.Range(myRange).Value
                        ' GetLength(1) is the column count. TrnsFlds is resized only when its
                        ' upper bound differs, so index 0 is left empty and fields sit at 1..n.
                        If TrnsFlds Is Nothing OrElse UBound(TrnsFlds) <> War.getlength(1) Then
                            ReDim TrnsFlds(War.getlength(1))
                        End If

                        For i = 1 To War.getlength(1)
                            TrnsFlds(i) = War(1, i)
                        Next i

                        HdrFlds = VB6CopyArray(TrnsFlds)
                        hdrUCFlds = VB6CopyArray(HdrFlds)
                        For L = 0 To hdrUCFlds.Count - 1
                            hdrUCFlds(L) = UCase(hdrUCFlds(L))
                        Next L

                        ' Get 1st row after headers
                        myRange = "A" & myRowStartLess1 & ":" _
                        & ColNames(RSMaxCol) & MyRowStart
                        ' The second read starts one row above RowStart, so that War(2, i) is the
                        ' RowStart row. For example, RowStart 3 reads "A2:...3".
                        War = MyWS.Range(myRange).Value

                        ' iFlds is shared and sets both the size of Flds and the number of grid
                        ' rows added below.
                        iFlds = MyWS.UsedRange.Columns.Count

                        ReDim Flds(iFlds)   ' Don't forget the first one 0 based array

                        For i = 1 To War.getlength(1)
                            Flds(i) = War(2, i)
                        Next
                    End If

                End If

                If DoneOne = True Then
                    ' Adds iFlds empty rows. Fields start at index 1 and rows at 0, so HdrFlds(1)
                    ' and Flds(1) go to row 0.
                    dgvMapping.Rows.Add(iFlds)

                    TotCnt = 0
                    ErrCnt = 0
                    VisCnt = 0
                    BlankCnt = 0
                    NotBlankCnt = 0

                    For i = 1 To HdrFlds.Length - 1

                        Dim myCol As String = ColNames(i)

                        ' Filling stops at the first field index that is not below the grid's row
                        ' count.
                        If i < dgvMapping.Rows.Count Then
                            dgvMapping(dgvCHeader.Index, i - 1).Value = HdrFlds(i)
                            dgvMapping(dgvCData.Index, i - 1).Value = Flds(i)
                        Else
                            GoTo DoPreview2GetFileAndDispExit
                        End If

                    Next

                    ' Only one file is shown, so the loop is left once the grid is filled.
                    GoTo DoPreview2GetFileAndDispExit

                End If

            End If

        Next myRecCnt

        ' Reached when no selected item was read, so the call reports success and the grid stays
        ' empty.
        DoneOne = True

DoPreview2GetFileAndDispExit:
        ' Closes the text file on every exit, including exits after an error.
        If fileNum > 0 Then FileClose(fileNum)

        fnDebug("DO previouw 2 Get File and Disp Exit " & DoneOne & ", Reason=" & pOutReason, 5, False, True, True)

        Return (DoneOne)

DoMapPreview2Err:

        pOutReason = "DO Mapping previouw 2 Get File and Disp err=" & Err.Number & " " & Err.Description

        ' In testing, after Stop, the current value of L decides how to continue. Otherwise the
        ' error is reported and the exit path runs.
        If MyTesting = True Then
            Stop
            If L = 0 Then Resume
            If L = 1 Then Resume Next
            If L = 2 Then Resume DoPreview2GetFileAndDispExit
            If L = 3 Then Return (DoneOne)
            If L = 4 Then Return (True)
            If L = 5 Then Return (False)
        End If

        ErrorHandling.DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & vbTab & vbTab & pOutReason, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, False, Nothing)

        Resume DoPreview2GetFileAndDispExit

    End Function
    ''' <summary>
    ''' Lists FormMain's combos in their own order. Column 0 of row R gets the combo's label, and
    ''' for a combo with text, columns 1 and 2 get the header and data found for it, after which R
    ''' moves on. A blank combo counts in BlankCnt and leaves R in place, so the next combo
    ''' overwrites that row. The counters are passed ByRef and accumulate across the loop.
    ''' </summary>
    Private Function DoPreview2OrderByCboCol(ByRef TotCnt As Integer, ByRef R As Integer, ByRef C As Integer, _
                                             ByRef ErrCnt As Integer, ByRef MyColNo As Integer, _
                                             ByRef VisCnt As Integer, ByRef NotVisCnt As Integer, _
                                             ByRef myWS As Excel.Worksheet, ByRef ExcelXX As String, _
                                             ByRef myRowStartLess1 As Integer, _
                                             ByRef BlankCnt As Integer, ByRef NotBlankCnt As Integer, _
                                             Optional ByRef pOutReason As String = "") As Boolean

        Dim i As Integer
        Dim cboPtr As Integer
        Dim offSetCBOIdx As Integer
        Dim L As Integer

        Dim myName As String = ""
        Dim myHdr As String = ""
        Dim tmpStr As String = ""
        Dim myCntLbl As String = ""

        pOutReason = ""

        On Error GoTo DoPreviewOurByColCBOErr

        Ern = 0

        For cboPtr = 0 To FormMain.cboCol.Count - 1

            ' For all others -  Set up one at a time

            CBO = FormMain.cboCol(cboPtr)

            TotCnt += 1

            VisCnt += 1

            ' CBOIndex, the control's own index, is used for the label lookups rather than the
            ' loop position.
            CBOIndex = GetIndex(CBO)
            If CBOIndex <> cboPtr Then
                i = i
            End If
            C = 0
            If R = 11 Then
                i = i
            End If

            ' Now have to worry about order by
            If R >= dgvMapping.RowCount Then
                ' Grows the grid one row at a time as R passes its end.
                dgvMapping.Rows.Add(1)
            End If

            myCntLbl = ""
            ' And binds tighter than OrElse, so indexes 7–16 and 109–114 write no label.
            If CBOIndex >= 7 AndAlso CBOIndex <= 16 OrElse CBOIndex >= 109 AndAlso CBOIndex <= 114 Then
                i = i
                i = i

            ElseIf CBOIndex >= 27 AndAlso CBOIndex <= 34 Then
                ' Indexes 27–34 show the label eight places lower, prefixed with "S". For example,
                ' index 27 shows "S" plus the text of label 19.
                offSetCBOIdx = CBOIndex - 8
                dgvMapping(C, R).Value = "S" & FormMain.lblCboCols(offSetCBOIdx).Text
                Ern = Err.Number
                Erd = Err.Description
                myHdr = dgvMapping(C, R).Value
                myName = FormMain.cboCol(offSetCBOIdx).Name
                myCntLbl = FormMain.lblCboCols(CBOIndex).Name
                i = i
            Else
                dgvMapping(C, R).Value = FormMain.lblCboCols(CBOIndex).Text
                Ern = Err.Number
                Erd = Err.Description
                myHdr = dgvMapping(C, R).Value
                If myHdr = "Site Location" Then i = i
                myName = FormMain.cboCol(CBOIndex).Name
                If CBOIndex < FormMain.lblCboCols.Count Then
                    myCntLbl = FormMain.lblCboCols(CBOIndex).Name
                End If

                i = i
            End If

            ' A nonzero captured error counts in ErrCnt and blanks the label cell.
            If Ern <> 0 Then
                ErrCnt += 1
                dgvMapping(C, R).Value = ""
                If Ern <> 340 Then i = i
            Else
                If CBO.Text <> "" Then
                    NotBlankCnt += 1
                    ' Text not starting with "|", a double quote or "<" is a column reference. A
                    ' two-cell range is built from it, so "C" with myRowStartLess1 4 gives
                    ' "C4:C5".
                    If CBO.Text.StartsWith("|") = False AndAlso CBO.Text.StartsWith("""") = False AndAlso CBO.Text.StartsWith("<") = False Then
                        myName = CBO.Text & myRowStartLess1 & ":" & CBO.Text & (myRowStartLess1 + 1)
                        WhereAT = ExcelXX
                        MyColNo = Col2Int(CBO.Text, Nothing, "", -9, "", 0, "")
                        ' When the text cannot be read as a column number, GetIfThereEither
                        ' supplies MyColNo for this control.
                        If MyColNo < 1 Then ' MyColNo must be in order by. If this is a label then calc by cnt
                            i = GetCTLIndex(CBO)
                            GetIfThereEither(tmpStr, i, False, Nothing, Nothing, False, B3, "", 0, True, MyColNo, "", "")
                        End If

                        ' Excel reads the two cells from the sheet. Text files take the same two
                        ' values from PrevFlds and Flds, so War(1, 1) is the header and War(2, 1)
                        ' is the data either way.
                        If DoingXLS = True Then
                            War = myWS.Range(myName).Value
                        Else
                            War(1, 1) = PrevFlds(MyColNo)
                            War(2, 1) = Flds(MyColNo)
                        End If

                    Else
                        ' A literal or "<" entry gets its two values from GetIfThereEither, the
                        ' second call being given PrevFlds, instead of from a file column.
                        i = GetCTLIndex(CBO)
                        GetIfThereEither(myHdr, i, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
                        GetIfThereEither(myName, i, False, Nothing, PrevFlds, False, False, "", 0, True, -4, "", "")

                        War(1, 1) = myName
                        War(2, 1) = myHdr

                    End If

                    C = 1
                    dgvMapping(C, R).Value = War(1, 1)
                    C = 2
                    dgvMapping(C, R).Value = War(2, 1)
                    WhereAT = "After " & ExcelXX
                    ' R moves on only after a filled row, so rows are packed without gaps.
                    R += 1

                Else
                    ' The label already written is cleared so that the row the next combo reuses
                    ' starts empty.
                    dgvMapping(C, R).Value = "" ' need to blank out a skipped row
                    BlankCnt += 1
                    GoTo NextIsIt
                End If
            End If

NextIsIt:

        Next cboPtr

        DoPreview2OrderByCboCol = True

DoPreviewOurByColCBOExit:

        fnDebug("Do Preview 2 Order By CBO Col Exit " & DoPreview2OrderByCboCol & ", Reason=" & pOutReason, 5, False, True, True)

        Exit Function

DoPreviewOurByColCBOErr:

        pOutReason = "xxx err=" & Err.Number & " " & Err.Description

        If MyTesting = True Then
            Stop
            If L = 0 Then Resume
            If L = 1 Then Resume Next
            If L = 2 Then Resume DoPreviewOurByColCBOExit
            If L = 3 Then Return (DoPreview2OrderByCboCol)
            If L = 4 Then Return (True)
            If L = 5 Then Return (False)
        End If

        ErrorHandling.DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & vbTab & vbTab & pOutReason, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, False, Nothing)
        Resume DoPreviewOurByColCBOExit

    End Function

    Private Sub cmdTest_Click(sender As Object, e As EventArgs) Handles cmdTest.Click
        Stop

    End Sub

    Private Sub dgvMapping_CurrentCellChanged(sender As Object, e As EventArgs) Handles dgvMapping.CurrentCellChanged
    End Sub

    ''' <summary>
    ''' Committing a dirty combo edit raises this event again with the cell no longer dirty, and
    ''' that second pass calls DoCellChange. A dropdown pick therefore takes effect at once instead
    ''' of when the cell is left. Tip is blanked on both passes; DoCellChange blanks CtlName after
    ''' reading it.
    ''' </summary>
    Private Sub dgvMapping_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dgvMapping.CurrentCellDirtyStateChanged
        dgvMapping(dgvCTip.Index, dgvMapping.CurrentRow.Index).Value = ""

        If dgvMapping.IsCurrentCellDirty = True Then
            dgvMapping.CommitEdit(DataGridViewDataErrorContexts.Commit)
        Else
            DoCellChange(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' Applies a dropdown pick on the current row. First the combo tied to this row through the
    ''' CtlName cell is cleared. Then the first non-FREE label whose text equals the pick, ignoring
    ''' case, is found, and its combo gets this row's file header, so FormMain follows the grid. The
    ''' row records that combo's name and tip, and its data cell is refreshed from Flds when the
    ''' header is found in HdrFlds.
    ''' </summary>
    Private Sub DoCellChange(sender As Object, e As EventArgs)
        Dim i As Integer
        Dim colHdr As String = ""
        Dim colHdrUCase As String = ""
        Dim myReason As String = ""

        Dim myVariant As String
        Dim GotOne As Boolean
        Dim GridRowPtr As Integer  ' 0 based
        Dim myCtlNameStr As String
        Dim myCtlNameVal As Integer
        Dim ioCtlToolTip As String
        Dim L As Integer

        On Error GoTo DoCellChangeErr

        i = i

        ' Copy the value of this pop down box to the header cell of the mapped col in the 1st col cell. Careful, there could be a dup

        ' put value of this pop down in the current cell
        GridRowPtr = dgvMapping.CurrentCell.RowIndex

        ' sender is the grid, reached late-bound. The header cell of the current row is the file
        ' column the user is mapping.
        myVariant = sender.item(dgvCHeader.Index, GridRowPtr).value

        ' The picked field label, which is matched against FormMain's labels below.
        colHdr = dgvMapping.CurrentCell.Value
        colHdrUCase = UCase(colHdr)

        myCtlNameStr = dgvMapping(dgvCCtlName.Index, dgvMapping.CurrentCell.RowIndex).Value
        ' The old link is read and then cleared, so a row that ends up with no match keeps no
        ' stale control name.
        dgvMapping(dgvCCtlName.Index, GridRowPtr).Value = ""
        myCtlNameVal = -3
        ioCtlToolTip = ""

        If myCtlNameStr <> "" Then
            ' The control index is the number after the last "_", so "cboCol_12" gives 12. A name
            ' without "_" is passed to Val whole.
            myCtlNameVal = Val(Split(myCtlNameStr, "_").Last)
            If myCtlNameStr.Contains("_") = False Then
                myCtlNameVal = Val(myCtlNameStr)
            End If
        End If

        ' -3 means the row had no link. Otherwise the combo that was mapped before is emptied so
        ' that one header does not feed two fields, and its tip stays as the fallback.
        If myCtlNameVal > -1 Then
            ioCtlToolTip = FormMain.ToolTip1.GetToolTip(FormMain.cboCol(myCtlNameVal)).ToString
            If ioCtlToolTip = "" Then ioCtlToolTip = ""
            FormMain.cboCol(myCtlNameVal).Text = ""
        End If

        GotOne = False
        i = 0
        ' Stops at the first match. A label starting with FREE is never mapped, even if its text
        ' equals the pick.
        Do While i <= FormMain.lblCboCols.Count - 1
            If colHdrUCase = UCase(FormMain.lblCboCols(i).Text) AndAlso UCase(FormMain.lblCboCols(i).Text).StartsWith("FREE") = False Then
                myCtlNameVal = i
                ioCtlToolTip = FormMain.ToolTip1.GetToolTip(FormMain.cboCol(myCtlNameVal)).ToString
                If ioCtlToolTip = "" Then ioCtlToolTip = FormMain.ToolTip1.GetToolTip(FormMain.lblCboCols(myCtlNameVal)).ToString
                dgvMapping(dgvCMappedTo.Index, GridRowPtr).Value = colHdr
                dgvMapping(dgvCCtlName.Index, GridRowPtr).Value = FormMain.cboCol(myCtlNameVal).Name
                dgvMapping(dgvCTip.Index, GridRowPtr).Value = ioCtlToolTip

                FormMain.cboCol(myCtlNameVal).Text = myVariant
                FormMain.cboCol(myCtlNameVal).Refresh()

                GotOne = True
                Exit Do
            End If
            i += 1
        Loop

        ' IndexOf is exact and case-sensitive. Only a match at index 1 or above refreshes the data
        ' cell; index 0, or no match (-1), leaves the cell as it was.
        i = Array.IndexOf(HdrFlds, myVariant)
        If i > 0 Then
            dgvMapping(dgvCData.Index, GridRowPtr).Value = Flds(i)
        End If
        ' Rewritten on both outcomes. With no match the row shows the previous combo's tip, or
        ' nothing.
        dgvMapping(dgvCTip.Index, GridRowPtr).Value = ioCtlToolTip
        i = i

        GoTo DoCellChangeExit

DoCellChangeErr:
        myReason = "xxx err=" & Err.Number & " " & Err.Description

        If MyTesting = True Then
            Stop
            If L = 0 Then Resume
            If L = 1 Then Resume Next
            If L = 2 Then Resume DoCellChangeExit
            If L = 3 Then Exit Sub
            If L = 4 Then Exit Sub
            If L = 5 Then Exit Sub
        End If

        ErrorHandling.DoErrorsNoReturn(myReason, "CRITICAL" & vbTab & vbTab & vbTab & myReason, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, False, Nothing)
        Resume DoCellChangeExit

DoCellChangeExit:

    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        ' Marks the settings as changed before SaveSettings runs. Close writes them the same way
        ' Save Settings does, then closes the form.
        iniChanged = True
        SaveSettings(Nothing, False, "", "", True, True, 5, "")
        Me.Close()
    End Sub

    Private Sub cmdSaveSettings_Click(sender As Object, e As EventArgs) Handles cmdSaveSettings.Click
        iniChanged = True
        SaveSettings(Nothing, False, "", "", True, True, 5, "")
        lblMsg.Text = "Settings Saved"
    End Sub

    Private Sub cmdQuit_Click(sender As Object, e As EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes one "Header=Field" line for each row that has both a header and a mapped field. The
    ''' first line starts with ";", so DoMapFileLoad skips it.
    ''' </summary>
    Private Sub cmdMapFIleSave_Click(sender As Object, e As EventArgs) Handles cmdMapFIleSave.Click
        Dim i As Integer
        Dim myLabel As String = ""
        Dim cboText As String = ""
        Dim myList As New List(Of String)
        myList.Add(";FileHeader=Field")

        For i = 0 To dgvMapping.Rows.Count - 1
            myLabel = Trim(dgvMapping(dgvCHeader.Index, i).Value)
            If myLabel <> "" Then
                cboText = Trim(dgvMapping(dgvCMappedTo.Index, i).Value)
                If cboText <> "" Then
                    myLabel &= "=" & cboText
                    myList.Add(myLabel)
                End If
            End If
        Next i

        ' Count is at least 1 because of the first line, so a file is written even when no row is
        ' mapped.
        If myList.Count > 0 Then
            Dim myValue As String = ProfileName
            If ProfileName = "" Then myValue = "TransImporterQO"
            TheFN = myValue & ".MAP"
            TheFFN = OSCommon.MapPath & TheFN

            ' The current map becomes .MAP.Bak. An older .Bak is deleted first because RenameFile
            ' fails when the target name already exists.
            If My.Computer.FileSystem.FileExists(TheFFN) = True Then

                If My.Computer.FileSystem.FileExists(OSCommon.MapPath & TheFN & ".Bak") = True Then Kill(OSCommon.MapPath & TheFN & ".Bak")
                My.Computer.FileSystem.RenameFile(TheFFN, TheFN & ".Bak")
            End If

            ' Lines are joined with CRLF, matching the split in DoMapFileLoad, and the file is
            ' overwritten, not appended to.
            My.Computer.FileSystem.WriteAllText(TheFFN, Join(myList.ToArray, vbCrLf), False)

            lblMsg.Text = "Map file saved name=" & TheFN
        End If

    End Sub

    Private Sub cmdMapFileLoad_Click(sender As Object, e As EventArgs) Handles cmdMapFileLoad.Click
        Dim myReason As String = ""

        DoMapFileLoad(myReason)
    End Sub

    ''' <summary>
    ''' Clears FormMain's combos and the grid, then reads the profile's .MAP file line by line. Each
    ''' usable "Header=Field" line fills the next grid row. The combo whose label equals the field,
    ''' ignoring case, gets the field text and lends its tip to the row. Returns True once the file
    ''' is read, even if some fields had no matching label. A missing file or a read error goes to
    ''' the outer Catch.
    ''' </summary>
    Private Function DoMapFileLoad(Optional ByRef pOutReason As String = "") As Boolean

        Dim RetVal As Boolean
        Dim msgs() As String
        Dim myRowCnt As Integer
        Dim cmtPos As Integer
        Dim myStr1 As String = ""
        Dim myMapVal As String = ""
        Dim myTipVal As String = ""

        pOutReason = ""

        Dim myTMValSplit() As String = Nothing
        Dim startColCnt As Integer = -1

        retB = 0

        TheFFN = ""

        Try
            FormMain.ClearRegCBOCols("")
            dgvMapping.Rows.Clear()

            myStr1 = ProfileName
            If myStr1 = "" Then myStr1 = "TransImporterQO"
            TheFN = myStr1 & ".MAP"
            TheFFN = OSCommon.MapPath & TheFN

            ' ReadAllText throws when the file is missing, and the outer Catch reports it.
            msgs = Split(My.Computer.FileSystem.ReadAllText(TheFFN), vbCrLf)

            ' One row is added per file line, so blank, comment and skipped lines leave empty rows
            ' at the end of the grid.
            dgvMapping.Rows.Add(msgs.Length)

            For Each myStr1 In msgs
                ' The line number is used only in the error messages.
                myRowCnt += 1
                myStr1 = Trim(myStr1)
                If myStr1 <> "" Then
                    If myStr1.StartsWith(";") = False Then
                        ' Splits on every "=" and uses the first two parts, so "Amount=Total //
                        ' note" gives header "Amount" and, after the comment is cut, field
                        ' "Total".
                        myTMValSplit = Split(myStr1, "=")
                        If myTMValSplit.Length > 1 Then
                            myTMValSplit(0) = Trim(myTMValSplit(0))
                            myTMValSplit(1) = Trim(myTMValSplit(1))
                            ' Trim the comment line
                            cmtPos = myTMValSplit(1).IndexOf("//")
                            ' "//" is looked for first, and ";" only when there is no "//".
                            ' Everything from the marker onward is dropped.
                            If cmtPos < 0 Then cmtPos = myTMValSplit(1).IndexOf(";")
                            If cmtPos > -1 Then
                                myTMValSplit(1) = Trim(Microsoft.VisualBasic.Left(myTMValSplit(1), cmtPos))
                            End If
                            ' If the value is null assume that the skip or default value has no Header
                            If myTMValSplit(0) = "" Then Continue For
                            ' A line with an empty field neither uses a row nor advances
                            ' startColCnt.
                            If myTMValSplit(1) <> "" Then

                                Ern = 0
                                ' startColCnt moves only for lines that have both parts, so the
                                ' filled rows sit together from row 0 on.
                                startColCnt += 1
                                Try
                                    ' Writing a value the dropdown does not accept is caught here.
                                    ' The header is then left out for that row, and the load stops
                                    ' only when retB is 2 after the error dialog.
                                    dgvMapping(dgvCMappedTo.Index, startColCnt).Value = myTMValSplit(1)
                                Catch ex As Exception
                                    Ern = Err.Number
                                    pOutReason = "Map file load data (" & myTMValSplit(1) & ") err=" & ex.Message
                                    If ex.InnerException IsNot Nothing Then
                                        pOutReason &= " " & ex.InnerException.Message
                                    End If
                                    If MyTesting = True Then Stop
                                    lblMsg.Text = pOutReason
                                    ErrorHandling.DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & myRowCnt & vbTab & myTMValSplit(1) & vbTab & pOutReason, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, False, Nothing)
                                    If retB = 2 Then GoTo LoadMappingDictForFileHeaderExit
                                End Try
                                If Ern = 0 Then dgvMapping(dgvCHeader.Index, startColCnt).Value = myTMValSplit(0)
                                myMapVal = UCase(myTMValSplit(1))
                                Dim startColPtr As Integer = -1
                                Dim gotCtl As Boolean = False
                                ' startColPtr counts the labels and is used to index cboCol, so a
                                ' label and its combo must share an index.
                                For Each myCBO As Label In FormMain.lblCboCols
                                    startColPtr += 1
                                    If myMapVal = UCase(myCBO.Text) Then
                                        FormMain.cboCol(startColPtr).Text = myTMValSplit(1)
                                        myStr1 = FormMain.ToolTip1.GetToolTip(FormMain.lblCboCols(startColPtr)).ToString
                                        myTipVal = FormMain.ToolTip1.GetToolTip(FormMain.cboCol(startColPtr)).ToString

                                        ' The combo's tip is preferred, and the label's tip is
                                        ' used when the combo has none.
                                        If myTipVal = "" Then myTipVal = myStr1
                                        dgvMapping(dgvCTip.Index, startColCnt).Value = myTipVal

                                        If Flds IsNot Nothing Then
                                            startColPtr = startColPtr
                                        Else
                                            startColPtr = startColPtr
                                        End If
                                        gotCtl = True
                                        Exit For
                                    End If
                                Next

                                ' No label matched the field name

                                If gotCtl = False Then
                                    ' A later unmatched field overwrites this message, so only the
                                    ' last one stays, and the load still reports success.
                                    pOutReason = "Control not found for " & myTMValSplit(1)
                                End If

                            End If
                        End If
                    End If
                End If
            Next myStr1

            RetVal = True
            lblMsg.Text = "Map Loaded"

        Catch ex As Exception
            Ern = Err.Number
            pOutReason = "Do Map file load err=" & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason &= " " & ex.InnerException.Message
            End If
            If MyTesting = True Then Stop
            lblMsg.Text = pOutReason
            Dim myErrVal As String = ""
            If myTMValSplit IsNot Nothing AndAlso myTMValSplit.Length > 1 Then myErrVal = myTMValSplit(1)
            ErrorHandling.DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & myRowCnt & vbTab & myErrVal & vbTab & pOutReason, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, False, Nothing)
            ' After an error the load stops only when retB is 2; otherwise control reaches the
            ' same exit.
            If retB = 2 Then GoTo LoadMappingDictForFileHeaderExit
        End Try

LoadMappingDictForFileHeaderExit:
        ' startColCnt is the index of the last filled row, or -1 when none was filled.
        fnDebug("DoMap File Load Exit " & RetVal & ", Reason=" & pOutReason & " Recs in file=" & InCnt & " Rows processed=" & startColCnt & " File=" & TheFFN, 5, False, True, True)
        Return (RetVal)
    End Function

End Class
