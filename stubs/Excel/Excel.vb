' A stand-in for the Excel interop (Microsoft.Office.Interop.Excel), written for this project.
' Only the members the program calls. NPOI reads and writes .xls/.xlsx; CSV, other delimited text and
' SpreadsheetML 2003 (.xml) are read into an in-memory NPOI workbook (see FileLoad.vb), as Excel opens them.
' Members are Public so that calls late-bound through Object work. Indexes are 1-based as in Excel.

Namespace Microsoft.Office.Interop.Excel

    Public Enum XlSortOrder
        xlAscending = 1
        xlDescending = 2
    End Enum

    Public Enum XlYesNoGuess
        xlGuess = 0
        xlYes = 1
        xlNo = 2
    End Enum

    Public Enum XlSortOrientation
        xlSortColumns = 1
    End Enum

    Public Enum XlSortMethod
        xlPinYin = 1
    End Enum

    ''' <summary>An Excel session: the books it has open. Nothing is shown, so Visible is only kept.</summary>
    <ProgId("Excel.Application")>
    Public Class Application
        Public Property Visible As Boolean
        Public ReadOnly Property Workbooks As New Workbooks(Me)

        Public ReadOnly Property Version As String
            Get
                Return "NPOI " & GetType(IWorkbook).Assembly.GetName().Version.ToString()
            End Get
        End Property

        ''' <summary>Drops every open book without saving.</summary>
        Public Sub Quit()
            Workbooks.List.Clear()
        End Sub
    End Class

    Public Class Workbooks
        Implements IEnumerable

        Friend ReadOnly List As New List(Of Workbook)
        Private ReadOnly _app As Application

        Friend Sub New(pApp As Application)
            _app = pApp
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Function Open(Filename As String, Optional UpdateLinks As Object = Nothing, Optional [ReadOnly] As Object = Nothing) As Workbook
            Dim wb = New Workbook(_app, Filename)
            List.Add(wb)
            Return wb
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.ToList().GetEnumerator()
        End Function
    End Class

    Public Class Workbook
        Private ReadOnly _app As Application
        Private _kind As FileKind
        Friend Book As IWorkbook
        Friend Dirty As Boolean
        Public ReadOnly Property FullName As String
        Public ReadOnly Property Worksheets As Sheets
        Public ReadOnly Property Sheets As Sheets

        Friend Sub New(pApp As Application, pFileName As String)
            _app = pApp
            FullName = pFileName
            Book = FileLoad.Open(pFileName, _kind)
            Worksheets = New Sheets(Me)
            Sheets = Worksheets
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return FullName.Split("\"c, "/"c).Last()
            End Get
        End Property

        ''' <summary>Saves only a changed book (as Excel skips a saved one), to Filename if given, in the
        ''' format it was opened in; the book is closed even when saving fails.</summary>
        Public Sub Close(Optional SaveChanges As Object = Nothing, Optional Filename As Object = Nothing)
            Try
                If SaveChanges IsNot Nothing AndAlso CBool(SaveChanges) AndAlso Dirty Then
                    Dim target = If(Filename Is Nothing OrElse CStr(Filename) = "", FullName, CStr(Filename))
                    FileLoad.Save(Book, _kind, target)
                    Dirty = False
                End If
            Finally
                _app.Workbooks.List.Remove(Me)
            End Try
        End Sub
    End Class

    ''' <summary>The Worksheets (or Sheets) collection of a book; an index is a number or a sheet name.</summary>
    Public Class Sheets
        Implements IEnumerable

        Private ReadOnly _wb As Workbook
        Private ReadOnly _cache As New Dictionary(Of ISheet, Worksheet)

        Friend Sub New(pWB As Workbook)
            _wb = pWB
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _wb.Book.NumberOfSheets
            End Get
        End Property

        ''' <summary>A String index is a name (even "1", as in Excel); a missing sheet raises error 9.</summary>
        Default Public ReadOnly Property Item(Index As Object) As Worksheet
            Get
                Dim i As Integer
                If TypeOf Index Is String Then
                    i = _wb.Book.GetSheetIndex(CStr(Index))
                Else
                    i = CInt(Index) - 1
                End If
                If i < 0 OrElse i >= _wb.Book.NumberOfSheets Then Throw New IndexOutOfRangeException("Subscript out of range: sheet " & CStr(Index))
                Return Wrap(_wb.Book.GetSheetAt(i))
            End Get
        End Property

        ''' <summary>Adds a sheet at the end, named SheetN with the first free N.</summary>
        Public Function Add(Optional Before As Object = Nothing, Optional After As Object = Nothing, Optional Count As Object = Nothing, Optional Type As Object = Nothing) As Worksheet
            Dim n = _wb.Book.NumberOfSheets + 1
            While _wb.Book.GetSheetIndex("Sheet" & n) >= 0
                n += 1
            End While
            _wb.Dirty = True
            Return Wrap(_wb.Book.CreateSheet("Sheet" & n))
        End Function

        Private Function Wrap(pSheet As ISheet) As Worksheet
            Dim ws As Worksheet = Nothing
            If Not _cache.TryGetValue(pSheet, ws) Then
                ws = New Worksheet(_wb, pSheet)
                _cache(pSheet) = ws
            End If
            Return ws
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Enumerable.Range(1, Count).Select(Function(i) Item(i)).ToList().GetEnumerator()
        End Function
    End Class

    Public Class Worksheet
        Friend ReadOnly Sheet As ISheet
        Public ReadOnly Property Parent As Workbook

        Friend Sub New(pWB As Workbook, pSheet As ISheet)
            Parent = pWB
            Sheet = pSheet
        End Sub

        Public Property Name As String
            Get
                Return Sheet.SheetName
            End Get
            Set(value As String)
                Parent.Book.SetSheetName(Parent.Book.GetSheetIndex(Sheet), value)
                Parent.Dirty = True
            End Set
        End Property

        Friend ReadOnly Property MaxRow As Integer
            Get
                Return If(TypeOf Parent.Book Is HSSFWorkbook, 65536, 1048576)
            End Get
        End Property

        Friend ReadOnly Property MaxColumn As Integer
            Get
                Return If(TypeOf Parent.Book Is HSSFWorkbook, 256, 16384)
            End Get
        End Property

        ''' <summary>The names scoped to this sheet.</summary>
        Public ReadOnly Property Names As Names
            Get
                Return New Names(Me)
            End Get
        End Property

        ''' <summary>Cell1 is an address ("B3", "$A$1:$H$9", "A:C", "2:5"), a defined name, or a Range;
        ''' with Cell2 the result spans both.</summary>
        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Dim a = Area(Cell1)
                If Cell2 IsNot Nothing Then
                    Dim b = Area(Cell2)
                    a = New Integer() {Math.Min(a(0), b(0)), Math.Min(a(1), b(1)), Math.Max(a(2), b(2)), Math.Max(a(3), b(3))}
                End If
                Return New Range(Me, a(0), a(1), a(2), a(3))
            End Get
        End Property

        Private Function Area(pCell As Object) As Integer()
            If TypeOf pCell Is Range Then
                Dim r = DirectCast(pCell, Range)
                Return New Integer() {r.R1, r.C1, r.R2, r.C2}
            End If
            Dim s = CStr(pCell).Trim()
            Dim a = Excel.Range.ParseAddress(s, MaxRow, MaxColumn)
            If a IsNot Nothing Then Return a
            Return NamedArea(s)
        End Function

        ''' <summary>A name of this sheet wins over a book-level one; a name on another sheet is an error,
        ''' as in Excel.</summary>
        Private Function NamedArea(pName As String) As Integer()
            Dim book = Parent.Book
            Dim found As IName = Nothing
            Dim mySheet = book.GetSheetIndex(Sheet)
            For i = 0 To book.NumberOfNames - 1
                Dim nm = book.GetNameAt(i)
                If String.Equals(nm.NameName, pName, StringComparison.OrdinalIgnoreCase) Then
                    If nm.SheetIndex = mySheet Then found = nm : Exit For
                    If nm.SheetIndex < 0 Then found = nm
                End If
            Next
            If found Is Nothing Then Throw New ArgumentException("Method 'Range' of object '_Worksheet' failed: no cell or name '" & pName & "'")
            Dim ref = found.RefersToFormula
            Dim bang = ref.LastIndexOf("!"c)
            If bang >= 0 Then
                Dim sheetName = ref.Substring(0, bang).Trim("'"c).Replace("''", "'")
                If Not String.Equals(sheetName, Sheet.SheetName, StringComparison.OrdinalIgnoreCase) Then
                    Throw New ArgumentException("Method 'Range' of object '_Worksheet' failed: '" & pName & "' is on sheet " & sheetName)
                End If
                ref = ref.Substring(bang + 1)
            End If
            Dim a = Excel.Range.ParseAddress(ref, MaxRow, MaxColumn)
            If a Is Nothing Then Throw New ArgumentException("Method 'Range' of object '_Worksheet' failed: name '" & pName & "' refers to " & found.RefersToFormula)
            Return a
        End Function

        ''' <summary>From the first to the last row and column that hold a cell; A1 on an empty sheet.</summary>
        Public ReadOnly Property UsedRange As Range
            Get
                Dim r1 = Integer.MaxValue, r2 = -1, c1 = Integer.MaxValue, c2 = -1
                For Each row As IRow In Sheet
                    If row.LastCellNum > 0 Then
                        r1 = Math.Min(r1, row.RowNum) : r2 = Math.Max(r2, row.RowNum)
                        c1 = Math.Min(c1, CInt(row.FirstCellNum)) : c2 = Math.Max(c2, row.LastCellNum - 1)
                    End If
                Next
                If r2 < 0 Then Return New Range(Me, 1, 1, 1, 1)
                Return New Range(Me, r1 + 1, c1 + 1, r2 + 1, c2 + 1)
            End Get
        End Property

        ''' <summary>All rows of the sheet; Rows(k) is row k.</summary>
        Public ReadOnly Property Rows As Range
            Get
                Return New Range(Me, 1, 1, MaxRow, MaxColumn, RangeKind.Rows)
            End Get
        End Property
    End Class

    Public Class Names
        Private ReadOnly _ws As Worksheet

        Friend Sub New(pWS As Worksheet)
            _ws = pWS
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Dim book = _ws.Parent.Book
                Dim mySheet = book.GetSheetIndex(_ws.Sheet)
                Return Enumerable.Range(0, book.NumberOfNames).Count(Function(i) book.GetNameAt(i).SheetIndex = mySheet)
            End Get
        End Property
    End Class

    ''' <summary>Excel's global object; Range gives an address without a sheet, used as a sort key.</summary>
    Public Class [Global]
        Public ReadOnly Property Range(Cell1 As Object) As Range
            Get
                Dim a = Excel.Range.ParseAddress(CStr(Cell1), 1048576, 16384)
                If a Is Nothing Then Throw New ArgumentException("Method 'Range' of object '_Global' failed: '" & CStr(Cell1) & "'")
                Return New Range(Nothing, a(0), a(1), a(2), a(3))
            End Get
        End Property
    End Class

    Public Class Interior
        Private ReadOnly _range As Range

        Friend Sub New(pRange As Range)
            _range = pRange
        End Sub

        ''' <summary>The fill colour of the first cell as Excel's BGR number; 16777215 (white) for no fill.</summary>
        Public ReadOnly Property Color As Object
            Get
                Dim c = _range.FirstCell()
                If c Is Nothing OrElse c.CellStyle.FillPattern = FillPattern.NoFill Then Return 16777215.0
                Dim rgb As Byte() = Nothing
                Dim fg = c.CellStyle.FillForegroundColorColor
                If TypeOf fg Is XSSFColor Then rgb = DirectCast(fg, XSSFColor).RGB
                If TypeOf fg Is NPOI.HSSF.Util.HSSFColor Then rgb = DirectCast(fg, NPOI.HSSF.Util.HSSFColor).RGB
                If rgb Is Nothing Then Return 16777215.0
                Return CDbl(rgb(0)) + rgb(1) * 256.0 + rgb(2) * 65536.0
            End Get
        End Property
    End Class
End Namespace

''' <summary>What the VB upgrade wizard gives upgraded Excel code: the global object as a field.</summary>
Public Module UpgradeSupport
    Public ExcelGlobal_definst As New Microsoft.Office.Interop.Excel.Global
End Module
