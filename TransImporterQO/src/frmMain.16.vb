' Handlers on the main form flatten a delimited text file or a spreadsheet of invoice lines into a
' tab-separated .tdt file, delete sales receipts through the Intuit IPP data service, and run a
' test routine. The convert handler reads one row ahead. At each step it holds the current row in
' Flds, the next row in nxtFlds and the record waiting to be written in PrevFlds; these arrays are
' not local to the handler. A row whose first column is empty counts as a continuation, and its
' column J text is appended to the waiting record. A record is written only when a new one begins
' or after the loop ends.
Imports Intuit.Ipp.Data
Imports EDIDataAccessUtilities
Imports System.Math
Imports System.IO
Imports System.Xml
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.FileIO

Imports System.Web
Imports QBOAPIV3DT
Imports DateTime = System.DateTime
Imports System.Threading
Imports TransImporterQO.CommonM

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes one tab-joined line per record to the input name plus ".tdt". It leaves through
    ''' XitPoint3 when no file is selected or the spreadsheet fails to open.
    ''' </summary>
    Private Sub cmdSpecialConvert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSpecialConvert.Click

		Dim InOneFile As Boolean
		Dim D1 As Double
		Dim FI1 As Integer
		Dim NLns As Integer
		Dim fileP As Double
		Dim PctDone As Integer
		Dim PctDoneTrig As Integer
		Dim S As String
		Dim Result As Boolean
		Dim FFN As String
		Dim fln As Integer
		Dim iCnt As Integer
		Dim FE As Boolean
		Dim DestRow As Integer
		Dim LnH As String
		Dim SS As String

		Dim sFFN As String
		Dim s1 As String
		Dim s2 As String
		Dim s3 As String
		Dim s4 As String
		Dim FOldNew As Short

		Dim k As Integer
		Dim KK As Integer
		Dim MO As String


		Dim MDIGCL As Integer
		Dim PrevTmpAry() As String

		Dim ISRID As Double
		Dim lRec As String
		Dim NPrev As Double
		Dim InCntIn As Integer
		Dim needRead As Boolean
		Dim XLStartRow As Integer
		Dim sCust As String
		Dim SalesDocBreak As Integer
		Dim prevDoc As String
		Dim NxtDoc As String
		Dim iCntIn As Integer
		Dim i As Integer

		Dim deli As String
		Dim WarX(,) As Object
		Dim Itms(-1) As String

		Dim InvoiceNumber_Col As String

		Dim PrevTmpStr As String
		Dim TmpStr As String
		fln = 3
		If MyTesting Then Stop

		Row = 0
		TheFFN = "Z:\t\Invoice Test file.xlsx"
		If filInput.SelectedItem Is Nothing Then
			lblMsg.Text = "No file selected "
			GoTo XitPoint3
		End If
		TheFFN = SlashAdd(filInput.Path, "\") & filInput.SelectedItem.ToString

		ReDim Flds(0)
		ReDim nxtFlds(0)
		ReDim PrevFlds(0)

		InvoiceNumber_Col = ""
		FI1 = 0
		deli = vbTab

		' The extension is the text after the last dot, lowercased, and stays "txt" when there is
		' no dot. For example, "Orders.CSV" gives "csv" and a comma delimiter, "Book.xlsx" sets
		' DoingXLS, and any other extension is read as tab-delimited.
		sAR = Split(TheFFN, ".")
		sarCnt = UBound(sAR)
		FExt = "txt"
		If sAR.Length > 1 Then
			FExt = sAR(sarCnt).ToLower
		End If

		If FExt = "csv" Then deli = ","

		DoingXLS = (FExt.StartsWith("xls") = True) Or (FExt = "xml")

		Row = 0
		InCnt = 0
		InCntWorkingOn = 0

		If DoingXLS = True Then
			Result = openSS(TheFFN, WB, WS, "1", False, "O", Nothing, "")
			If Result = False Then
				lblMsg.Text = "Open SS Failed "
				GoTo XitPoint3
			End If

			ExcelAppObj.Visible = True
			If InOneFile Then
                wsA = WB.Worksheets.Add(Type.Missing, Type.Missing, Type.Missing, Type.Missing)
                wsA.Name = "Import"
            End If

            'need to max cols in excel for reading entire set into varible , war, read by col, entire sheet. easyest way, but problem for large sheets
            fln = fln
			' The used range's column and row counts bound the reads and the loop below.
			UsedColsSht = WS.UsedRange.Columns.Count
			UsedRowsInt = WS.UsedRange.Rows.Count
		Else
			FI1 = FreeFile()
			FileOpen(FI1, TheFFN, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
			' A text file has no known row count, so the bound is set very high and the loop ends
			' on EOF.
			UsedRowsInt = 99999999
		End If
		fln = fln

		MDIGCL = 9 '//index 0, 9 is index 9 = col J

		DestRow = 1


		' The output name is built from the full input name, so "Orders.csv" becomes
		' "Orders.csv.tdt". Fixed file number 44 is closed at XitPoint3.
		TheFFN = TheFFN & ".tdt"
		FileOpen(44, TheFFN, OpenMode.Output)

		D1 = 0
		fileP = DateAndTime.Timer
		Dim StartedAt As Date = Now

		XLStartRow = 1
		NLns = UsedRowsInt

		Dim L As Integer
		Dim C As Integer
		Dim BP As String
		Dim doIt As Boolean
        Dim j As Integer
        Dim RegCnt As Integer
        Dim mystr As String
		Row = XLStartRow
		While Row <= NLns

			FE = False
			If DoingXLS Then
				' Each pass reads the block from A1 down to the next row, so War(Row, C) is the
				' current row and War(Row + 1, C) is the next one. On the last used row, the next
				' row lies past the used range.
				LnH = "A1:" & ColNames(UsedColsSht) & CStr((Row + 1))
				War = WS.Range(LnH).Value
				ReDim Flds(UBound(War, 2) + 2)
				ReDim nxtFlds(UBound(War, 2) + 2)
				For C = 1 To UBound(War, 2)
					Flds(C - 1) = Trim(War(Row, C))
				Next
				For C = 1 To UBound(War, 2)
					nxtFlds(C - 1) = Trim(War(Row + 1, C))
				Next
			Else
				' The first text line fills nxtFlds and PrevFlds and skips the merge logic; from the next
				' pass on, Flds holds the earlier line and nxtFlds the one just read.
				If Row = 1 Then
					lRec = LineInput(FI1)
                    ' iFlds comes back as the line's field count and later becomes UsedColsSht.
                    ParseCSV(lRec, nxtFlds, deli, True, 90, True, 0, iFlds)
                    PrevFlds = VB6CopyArray(nxtFlds)
                    GoTo BReadPrev
                End If

                Flds = VB6CopyArray(nxtFlds)

				' Flds now holds the previous line. At end of file the loop ends, and the waiting
				' record is written after it.
				If EOF(FI1) Then C = C : Exit While

				FE = False

				lRec = LineInput(FI1)
                ParseCSV(lRec, nxtFlds, deli, True, 90, True, 0, iFlds)
                UsedColsSht = iFlds
            End If

			'for reg and merge lns, same doc
			doIt = False
			' Only the spreadsheet path gets here with Row = 1, because the text path jumps to
			' BReadPrev on its first line.
			If Row = 1 Then
				'start new doc
				doIt = True
				PrevFlds = VB6CopyArray(Flds)
			Else
				' The choice depends on column A of the current and next rows. For example, take
				' lines A (INV1), B (empty column A) and C (INV2). Reading B appends B's column J
				' to A's. Reading C writes the merged A and makes C the waiting record. C itself
				' is written after the loop.
				If Flds(0) <> "" AndAlso nxtFlds(0) <> "" Then
					'new row and new invoice
					doIt = True
				ElseIf Flds(0) <> "" AndAlso nxtFlds(0) <> "" Then
					'new row and new invoice
					doIt = True
				ElseIf Flds(0) = "" AndAlso nxtFlds(0) <> "" Then
					'merge line new doc but we dont write prev doc,merge to new doc
					doIt = True

				ElseIf Flds(0) = "" AndAlso nxtFlds(0) = "" Then
                    'skip prev and this one 
                    doIt = False

				ElseIf Flds(0) <> "" AndAlso nxtFlds(0) = "" Then
                    'bad code, it or next line
                    doIt = False
				ElseIf Join(nxtFlds, "") = "" Then
                    doIt = False
                Else
					'same doc same row , another lne with same machine yr doi
					C = C
				End If
			End If

            If doIt Then

				S = nxtFlds(MDIGCL)
				L = InStr(S, vbCr)
				i = InStr(S, vbLf)
				If L > 0 Or i > 0 Then C = C

				' The waiting record is written before it is replaced by the next row, so each
				' record goes out once with all of its merged continuation text.
				PrintLine(44, Join(PrevFlds, vbTab))

				'not doing any changes - prob has more to come
				For C = 1 To UBound(PrevFlds)
					LnH = ColNames(C) & CStr(DestRow)
					If InOneFile Then wsA.Range(LnH).Value = PrevFlds(C - 1)
				Next
				DestRow += 1
				PrevFlds = VB6CopyArray(nxtFlds)
			Else
				'Same SO, add itm detail, add lns to mdig
				S = nxtFlds(MDIGCL)
				L = InStr(S, vbCr)
				i = InStr(S, vbLf)
				If L > 0 Or i > 0 Then C = C

				' "\l" is a literal two-character separator, not an escape, so the merged text
				' stays on one output line.
				PrevFlds(MDIGCL) = PrevFlds(MDIGCL) & "\l" & nxtFlds(MDIGCL)
			End If

BReadPrev:
			' Every 50 rows the handler pumps the UI with DoEvents and updates the label. D2 is
			' the time since the last update, and D3 is that time divided by 50, a per-row
			' average.
			PctDone = PctDone + 1
            PctDoneTrig = 50
            If PctDone > PctDoneTrig - 1 Then
                PctDone = 0
                DoEvents()
                If D1 <> 0 Then
                    D2 = DateAndTime.Timer - D1
                End If
                MO = " time diff=" & Format(D2, "#,##0.00000")
                D3 = D2 / PctDoneTrig
                MO = MO & " Avg time=" & Format(D3, "#,##0.000000")
                lblMsg.Text = "Doing Row " & CStr(Row) & " of " & CStr(UsedRowsInt) & " togo " & CStr(UsedRowsInt - Row) & " " & MO
                lblMsg.Refresh()
                Refresh()
                D1 = DateAndTime.Timer
            End If

Row = Row + 1
        End While


XitPoint2:

		' The loop never writes the last waiting record, so it is written here.
		PrintLine(44, Join(PrevFlds, vbTab))

		For C = 1 To UBound(PrevFlds)
			LnH = ColNames(C) & CStr(DestRow)
			If InOneFile Then wsA.Range(LnH).Value = PrevFlds(C - 1)
		Next
		fnDebug("Ended", 5, False, True, True)

		Result = True
		iCnt = 99


XitPoint3:
		closeSS()
		FileClose(44)
		' FI1 is set only on the text path, so the spreadsheet path skips this close.
		If FI1 > 0 Then
			FileClose(FI1)
			FI1 = -44
		End If

XitPoint9:
    End Sub

    ''' <summary>
    ''' Queries sales receipts with SalesReceiptQuerySub and deletes each one through
    ''' TheDataService. Returns True if at least one delete did not throw. Returns False if the
    ''' query fails, yields no collection, or every delete fails.
    ''' </summary>
    Private Function DeleteSub() As Boolean
        Dim Result As Boolean
        Dim i As Integer
        Dim ErrString As String = ""
        Dim KeyNm As String

        ' Requests and responses are switched to XML serialization before the query and the
        ' deletes.
        TheContext.IppConfiguration.Message.Request.SerializationFormat = Intuit.Ipp.Core.Configuration.SerializationFormat.Xml
        TheContext.IppConfiguration.Message.Response.SerializationFormat = Intuit.Ipp.Core.Configuration.SerializationFormat.Xml

        Dim SRet As Boolean
        With aQBCom
            if .SalesReceiptQuerySub("", "", True, "", "", True, "", "", "", "", "", "", "", False, Nothing, "", SalesReceiptCollection, Nothing, ErrString) = True then

                Dim SaveRcpts As New List(Of Intuit.Ipp.Data.SalesReceipt)
                If (Not (SalesReceiptCollection) Is Nothing) Then
                    For Each SalesReceiptRet In SalesReceiptCollection

                        Dim ent As Intuit.Ipp.Data.IEntity
                        ent = SalesReceiptRet
                        Try

                            ' A failed delete is reported in a message box and the loop moves on
                            ' to the next receipt. Result keeps any earlier success.
                            V = TheDataService.Delete(ent)
                            Result = True
                        Catch ex As Exception
                            ' The message shown comes from the deepest exception, up to two inner
                            ' levels down, that has one.
                            ErrString = ex.Message
                            If (ex.InnerException IsNot Nothing AndAlso ex.InnerException.Message IsNot Nothing) Then
                                ErrString = ex.InnerException.Message
                            End If
                            If (ex.InnerException IsNot Nothing AndAlso ex.InnerException.InnerException IsNot Nothing AndAlso ex.InnerException.InnerException.Message IsNot Nothing) Then
                                ErrString = ex.InnerException.InnerException.Message
                            End If
                            MsgBox(ErrString)

                        End Try

                    Next
                Else
                    L = L

                End If
            Else
                L = L

            End If

        End With
        Return Result

    End Function


    ''' <summary>
    ''' The button is disabled while this runs. Stop breaks into the debugger before the two
    ''' MemoLO2String calls, which use a comma separator.
    ''' </summary>
    Private Sub cmdTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTest.Click
        Dim FI As Integer = 0
        Dim ErrString As String = ""
        cmdTest.Enabled = False
        Stop

        MemoLO2String(cboColsMemoOnStatementEn, ",")
        MemoLO2String(cboColsMsgMemoEn, ",")

        cmdTest.Enabled = True


    End Sub



End Class
