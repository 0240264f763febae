' A stand-in for the Excel interop Range, written for this project: a block of cells of one sheet, read and
' written through NPOI. Value gives Double, Date (date-formatted numbers), String, Boolean, Int32 error codes
' (as COM gives CVErr values) or Nothing for a blank; a block gives Object(1 To rows, 1 To columns).

Namespace Microsoft.Office.Interop.Excel

    Friend Enum RangeKind
        Cells
        Rows
        Columns
    End Enum

    Public Class Range
        Friend ReadOnly WS As Worksheet   ' Nothing for an address taken from the global object
        Friend ReadOnly R1, C1, R2, C2 As Integer
        Private ReadOnly _kind As RangeKind

        Friend Sub New(pWS As Worksheet, pR1 As Integer, pC1 As Integer, pR2 As Integer, pC2 As Integer, Optional pKind As RangeKind = RangeKind.Cells)
            WS = pWS : R1 = pR1 : C1 = pC1 : R2 = pR2 : C2 = pC2 : _kind = pKind
        End Sub

        Public ReadOnly Property Row As Integer
            Get
                Return R1
            End Get
        End Property

        Public ReadOnly Property Column As Integer
            Get
                Return C1
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return New Range(WS, R1, C1, R2, C2, RangeKind.Rows)
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return New Range(WS, R1, C1, R2, C2, RangeKind.Columns)
            End Get
        End Property

        ''' <summary>Cells, or rows / columns for a Rows / Columns range.</summary>
        Public ReadOnly Property Count As Integer
            Get
                Select Case _kind
                    Case RangeKind.Rows : Return R2 - R1 + 1
                    Case RangeKind.Columns : Return C2 - C1 + 1
                End Select
                Return (R2 - R1 + 1) * (C2 - C1 + 1)
            End Get
        End Property

        ''' <summary>Row n of a Rows range, column n of a Columns range, else the cell at (RowIndex,
        ''' ColumnIndex) of the block, or the n-th cell counted across the rows.</summary>
        Default Public ReadOnly Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Object
            Get
                ' RowIndex and ColumnIndex both pass through CInt, so a column letter such as
                ' Cells(2, "B") fails here; Excel accepts a column letter.
                Dim r = CInt(RowIndex)
                Select Case _kind
                    Case RangeKind.Rows : Return New Range(WS, R1 + r - 1, C1, R1 + r - 1, C2, RangeKind.Rows)
                    Case RangeKind.Columns : Return New Range(WS, R1, C1 + r - 1, R2, C1 + r - 1, RangeKind.Columns)
                End Select
                Dim c As Integer
                If ColumnIndex Is Nothing Then
                    Dim w = C2 - C1 + 1
                    c = (r - 1) Mod w + 1 : r = (r - 1) \ w + 1
                Else
                    c = CInt(ColumnIndex)
                End If
                Return New Range(WS, R1 + r - 1, C1 + c - 1, R1 + r - 1, C1 + c - 1)
            End Get
        End Property

        ''' <summary>True when every row of the range is hidden.</summary>
        Public ReadOnly Property Hidden As Object
            Get
                For r = R1 To R2
                    Dim row = WS.Sheet.GetRow(r - 1)
                    If row Is Nothing OrElse Not row.ZeroHeight Then Return False
                Next
                Return True
            End Get
        End Property

        ''' <summary>Width of the first column in characters.</summary>
        Public ReadOnly Property ColumnWidth As Object
            Get
                ' This stub gives the first column's width even when the columns of the range
                ' differ; Excel gives Null then.
                Return WS.Sheet.GetColumnWidth(C1 - 1) / 256.0
            End Get
        End Property

        ''' <summary>Number format of the first cell ("General" when none).</summary>
        Public ReadOnly Property NumberFormat As Object
            Get
                ' This stub reads only the first cell; Excel gives Null when the cells of the
                ' range have different number formats.
                Dim c = FirstCell()
                If c Is Nothing Then Return "General"
                Return c.CellStyle.GetDataFormatString()
            End Get
        End Property

        ''' <summary>The first cell as shown, formatted by its number format.</summary>
        Public ReadOnly Property Text As Object
            Get
                ' This stub always shows the first cell, even for a block; Excel gives Null when
                ' the cells of a block show different texts.
                Return CellText(FirstCell())
            End Get
        End Property

        Public ReadOnly Property Interior As Interior
            Get
                Return New Interior(Me)
            End Get
        End Property

        Public Property Value As Object
            Get
                If R1 = R2 AndAlso C1 = C2 Then Return CellValue(CellAt(R1, C1))
                Dim a = Array.CreateInstance(GetType(Object), {R2 - R1 + 1, C2 - C1 + 1}, {1, 1})
                Dim lastRow = WS.Sheet.LastRowNum + 1
                For r = R1 To Math.Min(R2, lastRow)
                    Dim row = WS.Sheet.GetRow(r - 1)
                    If row Is Nothing Then Continue For
                    For c = C1 To Math.Min(C2, CInt(row.LastCellNum))
                        a.SetValue(CellValue(row.GetCell(c - 1)), r - R1 + 1, c - C1 + 1)
                    Next
                Next
                Return a
            End Get
            Set(value As Object)
                Dim arr = TryCast(value, Array)
                For r = R1 To R2
                    For c = C1 To C2
                        If arr IsNot Nothing AndAlso arr.Rank = 2 Then
                            Dim i = arr.GetLowerBound(0) + r - R1, j = arr.GetLowerBound(1) + c - C1
                            ' In this stub, a 2-D array smaller than the block leaves the extra
                            ' cells blank; Excel fills them with #N/A.
                            SetCell(r, c, If(i <= arr.GetUpperBound(0) AndAlso j <= arr.GetUpperBound(1), arr.GetValue(i, j), Nothing))
                        Else
                            ' In this stub, a 1-D array is not spread across the row as Excel
                            ' does; it reaches SetCell whole, where the CDbl conversion throws.
                            SetCell(r, c, value)
                        End If
                    Next
                Next
                WS.Parent.Dirty = True
            End Set
        End Property

        ''' <summary>"$A$1" or "$A$1:$H$120"; RowAbsolute / ColumnAbsolute False drop the "$".</summary>
        Public Function Address(Optional RowAbsolute As Object = True, Optional ColumnAbsolute As Object = True) As String
            Dim rd = If(CBool(RowAbsolute), "$", ""), cd = If(CBool(ColumnAbsolute), "$", "")
            Dim s = cd & ColName(C1) & rd & R1
            If R1 <> R2 OrElse C1 <> C2 Then s &= ":" & cd & ColName(C2) & rd & R2
            Return s
        End Function

        ''' <summary>Sorts the rows of the range top to bottom on up to three key columns (a one-cell Range or
        ''' address each). Like Excel: numbers &lt; text (case-insensitive unless MatchCase) &lt; booleans &lt;
        ''' errors, blanks last either way, stable; with Header = xlYes the first row stays on top.
        ''' Formulas are kept as their values.</summary>
        Public Function Sort(Optional Key1 As Object = Nothing, Optional Order1 As Object = Nothing, Optional Key2 As Object = Nothing,
                             Optional Type As Object = Nothing, Optional Order2 As Object = Nothing, Optional Key3 As Object = Nothing,
                             Optional Order3 As Object = Nothing, Optional Header As Object = Nothing, Optional OrderCustom As Object = Nothing,
                             Optional MatchCase As Object = Nothing, Optional Orientation As Object = Nothing, Optional SortMethod As Object = Nothing) As Object
            ' This stub ignores Type, OrderCustom, Orientation and SortMethod, so rows are always
            ' sorted top to bottom in the plain order that Compare defines.
            Dim keys As New List(Of Integer), desc As New List(Of Boolean)
            For Each k In {New Object() {Key1, Order1}, New Object() {Key2, Order2}, New Object() {Key3, Order3}}
                If k(0) Is Nothing Then Continue For
                Dim col = If(TypeOf k(0) Is Range, DirectCast(k(0), Range).C1, WS.Range(k(0)).C1)
                ' Excel reports a bad sort key through a COMException, not an ArgumentException.
                If col < C1 OrElse col > C2 Then Throw New ArgumentException("The sort reference is not valid")
                keys.Add(col - C1)
                desc.Add(k(1) IsNot Nothing AndAlso CInt(k(1)) = XlSortOrder.xlDescending)
            Next
            ' In this stub, only xlYes keeps a header row; xlGuess is taken as no header rather
            ' than guessed as Excel does.
            Dim first = R1 + If(Header IsNot Nothing AndAlso CInt(Header) = XlYesNoGuess.xlYes, 1, 0)
            Dim last = Math.Min(R2, WS.Sheet.LastRowNum + 1)
            If keys.Count = 0 OrElse first >= last Then Return True
            Dim cmpText = If(MatchCase IsNot Nothing AndAlso CBool(MatchCase), CompareOptions.None, CompareOptions.IgnoreCase)
            Dim rows As New List(Of CellCopy())
            For r = first To last
                Dim copy(C2 - C1) As CellCopy
                For c = C1 To C2
                    copy(c - C1) = CellCopy.Take(CellAt(r, c))
                Next
                rows.Add(copy)
            Next
            Dim order = Comparer(Of CellCopy()).Create(
                Function(a, b)
                    For i = 0 To keys.Count - 1
                        Dim x = CellCopy.Compare(a(keys(i)), b(keys(i)), desc(i), cmpText)
                        If x <> 0 Then Return x
                    Next
                    Return 0
                End Function)
            Dim sorted = rows.OrderBy(Function(x) x, order).ToList()
            For i = 0 To sorted.Count - 1
                Dim row = If(WS.Sheet.GetRow(first + i - 1), WS.Sheet.CreateRow(first + i - 1))
                For c = C1 To C2
                    Dim old = row.GetCell(c - 1)
                    If old IsNot Nothing Then row.RemoveCell(old)
                    sorted(i)(c - C1)?.Put(row, c - 1)
                Next
            Next
            WS.Parent.Dirty = True
            Return True
        End Function

        Friend Function FirstCell() As ICell
            Return CellAt(R1, C1)
        End Function

        Private Function CellAt(r As Integer, c As Integer) As ICell
            Return WS.Sheet.GetRow(r - 1)?.GetCell(c - 1)
        End Function

        Private Sub SetCell(r As Integer, c As Integer, v As Object)
            Dim row = If(WS.Sheet.GetRow(r - 1), WS.Sheet.CreateRow(r - 1))
            Dim cell = If(row.GetCell(c - 1), row.CreateCell(c - 1))
            If v Is Nothing OrElse (TypeOf v Is String AndAlso CStr(v) = "") Then
                cell.SetCellType(CellType.Blank)
            ElseIf TypeOf v Is String Then
                cell.SetCellValue(CStr(v))
            ElseIf TypeOf v Is Boolean Then
                cell.SetCellValue(CBool(v))
            ElseIf TypeOf v Is Date Then
                cell.SetCellValue(CDate(v).ToOADate())
            Else
                cell.SetCellValue(CDbl(v))
            End If
        End Sub

        Friend Shared Function CellValue(cell As ICell) As Object
            If cell Is Nothing Then Return Nothing
            Dim t = cell.CellType
            If t = CellType.Formula Then t = cell.CachedFormulaResultType
            Select Case t
                Case CellType.Numeric
                    Dim d = cell.NumericCellValue
                    If d >= 0 AndAlso d < 2958466 AndAlso DateUtil.IsCellDateFormatted(cell) Then Return Date.FromOADate(d)
                    Return d
                Case CellType.String : Return cell.StringCellValue
                Case CellType.Boolean : Return cell.BooleanCellValue
                Case CellType.Error : Return ErrorValue(cell.ErrorCellValue)
            End Select
            Return Nothing
        End Function

        ''' <summary>COM's CVErr number for an Excel error code (#DIV/0! is 7: -2146826281).</summary>
        Friend Shared Function ErrorValue(pCode As Byte) As Integer
            Return -2146828288 + 2000 + pCode
        End Function

        Private Shared ReadOnly Formatter As New DataFormatter(CultureInfo.CurrentCulture)

        Friend Shared Function CellText(cell As ICell) As String
            If cell Is Nothing Then Return ""
            If cell.CellType <> CellType.Formula Then Return Formatter.FormatCellValue(cell)
            Select Case cell.CachedFormulaResultType
                Case CellType.Numeric
                    Return Formatter.FormatRawCellContents(cell.NumericCellValue, cell.CellStyle.DataFormat, cell.CellStyle.GetDataFormatString())
                Case CellType.String : Return cell.StringCellValue
                Case CellType.Boolean : Return If(cell.BooleanCellValue, "TRUE", "FALSE")
                Case CellType.Error : Return FormulaError.ForInt(cell.ErrorCellValue).String
            End Select
            Return ""
        End Function

        Friend Shared Function ColName(c As Integer) As String
            Dim s = ""
            While c > 0
                s = ChrW(AscW("A"c) + (c - 1) Mod 26) & s
                c = (c - 1) \ 26
            End While
            Return s
        End Function

        Private Shared ReadOnly PartRx As New Regex("^\$?([A-Za-z]{1,3})?\$?([0-9]+)?$")

        ''' <summary>{row1, col1, row2, col2} for "B3", "$A$1:$H$9", "A:C" or "2:5"; Nothing when the text is no
        ''' address (then it may be a name).</summary>
        Friend Shared Function ParseAddress(s As String, pMaxRow As Integer, pMaxCol As Integer) As Integer()
            Dim parts = s.Trim().Split(":"c)
            If parts.Length > 2 Then Return Nothing
            Dim v(3) As Integer
            For i = 0 To parts.Length - 1
                Dim m = PartRx.Match(parts(i).Trim())
                If Not m.Success Then Return Nothing
                Dim hasCol = m.Groups(1).Success, hasRow = m.Groups(2).Success
                If Not hasCol AndAlso Not hasRow Then Return Nothing
                If parts.Length = 1 AndAlso Not (hasCol AndAlso hasRow) Then Return Nothing
                Dim col = 0
                For Each ch In m.Groups(1).Value.ToUpperInvariant()
                    col = col * 26 + AscW(ch) - AscW("A"c) + 1
                Next
                Dim row = If(hasRow, CLng(m.Groups(2).Value), 0L)
                If col > pMaxCol OrElse row > pMaxRow OrElse (hasRow AndAlso row < 1) Then Return Nothing
                v(i * 2) = If(hasRow, CInt(row), If(i = 0, 1, pMaxRow))
                v(i * 2 + 1) = If(hasCol, col, If(i = 0, 1, pMaxCol))
            Next
            If parts.Length = 1 Then v(2) = v(0) : v(3) = v(1)
            Return {Math.Min(v(0), v(2)), Math.Min(v(1), v(3)), Math.Max(v(0), v(2)), Math.Max(v(1), v(3))}
        End Function
    End Class

    ''' <summary>A cell's content and style, taken out and put back by Sort.</summary>
    Friend Class CellCopy
        Private _type As CellType
        Private _value As Object
        Private _style As ICellStyle

        Friend Shared Function Take(cell As ICell) As CellCopy
            If cell Is Nothing Then Return Nothing
            Dim t = If(cell.CellType = CellType.Formula, cell.CachedFormulaResultType, cell.CellType)
            Dim v As Object = Nothing
            Select Case t
                Case CellType.Numeric : v = cell.NumericCellValue
                Case CellType.String : v = cell.StringCellValue
                Case CellType.Boolean : v = cell.BooleanCellValue
                Case CellType.Error : v = cell.ErrorCellValue
                Case Else : t = CellType.Blank
            End Select
            Return New CellCopy With {._type = t, ._value = v, ._style = cell.CellStyle}
        End Function

        Friend Sub Put(row As IRow, col As Integer)
            Dim cell = row.CreateCell(col)
            cell.CellStyle = _style
            Select Case _type
                Case CellType.Numeric : cell.SetCellValue(CDbl(_value))
                Case CellType.String : cell.SetCellValue(CStr(_value))
                Case CellType.Boolean : cell.SetCellValue(CBool(_value))
                Case CellType.Error : cell.SetCellErrorValue(CByte(_value))
            End Select
        End Sub

        Private Shared Function Rank(c As CellCopy) As Integer
            If c Is Nothing OrElse c._type = CellType.Blank Then Return 9
            Select Case c._type
                Case CellType.Numeric : Return 0
                Case CellType.String : Return 1
                Case CellType.Boolean : Return 2
            End Select
            Return 3
        End Function

        Friend Shared Function Compare(a As CellCopy, b As CellCopy, pDesc As Boolean, pText As CompareOptions) As Integer
            Dim ra = Rank(a), rb = Rank(b)
            If ra = 9 OrElse rb = 9 Then Return ra.CompareTo(rb)
            Dim x As Integer
            If ra <> rb Then
                x = ra.CompareTo(rb)
            ElseIf ra = 1 Then
                x = String.Compare(CStr(a._value), CStr(b._value), CultureInfo.CurrentCulture, pText)
            ElseIf ra = 0 Then
                x = CDbl(a._value).CompareTo(CDbl(b._value))
            ElseIf ra = 2 Then
                x = CBool(a._value).CompareTo(CBool(b._value))
            End If
            Return If(pDesc, -x, x)
        End Function
    End Class
End Namespace
