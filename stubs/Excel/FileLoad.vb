' Part of the stand-in for the Excel interop, written for this project: opens a file as Excel would and saves
' it back. .xls/.xlsx/.xlsm go to NPOI; .csv (comma) and other text (tab) are split and typed as Excel types
' them on opening; SpreadsheetML 2003 (.xml) is read with System.Xml. All become one NPOI workbook.

Namespace Microsoft.Office.Interop.Excel

    Friend Enum FileKind
        Book
        Csv
        Tabbed
        SpreadsheetMl
    End Enum

    Friend Module FileLoad

        Private ReadOnly Ansi As Encoding = Encoding.GetEncoding(1252)

        Friend Function Open(pPath As String, ByRef pKind As FileKind) As IWorkbook
            Dim bytes = File.ReadAllBytes(pPath)
            Dim name = pPath.Split("\"c, "/"c).Last()
            Dim ext = Path.GetExtension(name).ToLowerInvariant()
            Dim isBook = bytes.Length >= 4 AndAlso ((bytes(0) = &HD0 AndAlso bytes(1) = &HCF) OrElse (bytes(0) = &H50 AndAlso bytes(1) = &H4B))
            If ext.StartsWith(".xls") OrElse (isBook AndAlso ext <> ".csv") Then
                pKind = FileKind.Book
                Return WorkbookFactory.Create(New MemoryStream(bytes))
            End If
            If ext = ".xml" Then
                pKind = FileKind.SpreadsheetMl
                Return FromXml(bytes)
            End If
            pKind = If(ext = ".csv", FileKind.Csv, FileKind.Tabbed)
            Return FromText(bytes, If(ext = ".csv", ","c, ControlChars.Tab), Path.GetFileNameWithoutExtension(name))
        End Function

        Friend Sub Save(pBook As IWorkbook, pKind As FileKind, pPath As String)
            Select Case pKind
                Case FileKind.Book
                    Using fs = New FileStream(pPath, FileMode.Create, FileAccess.Write)
                        pBook.Write(fs)
                    End Using
                Case FileKind.Csv, FileKind.Tabbed
                    ' Only the first sheet, as shown, as Excel saves delimited text.
                    Dim delim = If(pKind = FileKind.Csv, ",", ControlChars.Tab)
                    Dim sheet = pBook.GetSheetAt(0)
                    Dim width = 0
                    For Each row As IRow In sheet
                        width = Math.Max(width, CInt(row.LastCellNum))
                    Next
                    Dim sb As New StringBuilder
                    For r = 0 To sheet.LastRowNum
                        Dim row = sheet.GetRow(r)
                        For c = 0 To width - 1
                            If c > 0 Then sb.Append(delim)
                            Dim s = Range.CellText(row?.GetCell(c))
                            If s.IndexOfAny((delim & """" & vbCrLf).ToCharArray()) >= 0 Then s = """" & s.Replace("""", """""") & """"
                            sb.Append(s)
                        Next
                        sb.Append(vbCrLf)
                    Next
                    File.WriteAllText(pPath, sb.ToString(), Ansi)
                Case Else
                    ' Saving a book opened from SpreadsheetML 2003 throws in this stub, whereas
                    ' Excel can write that format back on Close with SaveChanges.
                    Throw New NotSupportedException("Saving a SpreadsheetML 2003 file is not supported")
            End Select
        End Sub

        Private Function FromText(pBytes As Byte(), pDelim As Char, pSheetName As String) As IWorkbook
            Dim text As String
            If pBytes.Length >= 3 AndAlso pBytes(0) = &HEF AndAlso pBytes(1) = &HBB AndAlso pBytes(2) = &HBF Then
                text = Encoding.UTF8.GetString(pBytes, 3, pBytes.Length - 3)
            Else
                text = Ansi.GetString(pBytes)
            End If
            Dim wb As New XSSFWorkbook
            Dim sheet = wb.CreateSheet(WorkbookUtil.CreateSafeSheetName(pSheetName))
            Dim styles As New Dictionary(Of String, ICellStyle)
            Dim records As New List(Of List(Of String)), rec As New List(Of String), field As New StringBuilder
            Dim quoted = False, fieldStart = True
            Dim i = 0
            While i < text.Length
                Dim ch = text(i)
                If quoted Then
                    If ch <> """"c Then
                        field.Append(ch)
                    ElseIf i + 1 < text.Length AndAlso text(i + 1) = """"c Then
                        field.Append(ch) : i += 1
                    Else
                        quoted = False
                    End If
                ElseIf ch = """"c AndAlso fieldStart Then
                    quoted = True
                ElseIf ch = pDelim Then
                    rec.Add(field.ToString()) : field.Clear()
                ElseIf ch = ControlChars.Cr OrElse ch = ControlChars.Lf Then
                    If ch = ControlChars.Cr AndAlso i + 1 < text.Length AndAlso text(i + 1) = ControlChars.Lf Then i += 1
                    rec.Add(field.ToString()) : field.Clear()
                    records.Add(rec) : rec = New List(Of String)
                Else
                    field.Append(ch)
                End If
                fieldStart = Not quoted AndAlso (ch = pDelim OrElse ch = ControlChars.Cr OrElse ch = ControlChars.Lf)
                i += 1
            End While
            If field.Length > 0 OrElse rec.Count > 0 Then rec.Add(field.ToString()) : records.Add(rec)
            For r = 0 To records.Count - 1
                For c = 0 To records(r).Count - 1
                    PutTyped(wb, sheet, styles, r, c, records(r)(c))
                Next
            Next
            Return wb
        End Function

        ''' <summary>Types a text field as Excel does on opening delimited text: TRUE/FALSE, percentages,
        ''' numbers (with thousands separators or currency), dates and times by the current culture, else
        ''' text.</summary>
        Private Sub PutTyped(wb As IWorkbook, sheet As ISheet, styles As Dictionary(Of String, ICellStyle), r As Integer, c As Integer, s As String)
            If s = "" Then Return
            Dim cell = If(sheet.GetRow(r), sheet.CreateRow(r)).CreateCell(c)
            Dim t = s.Trim()
            Dim culture = CultureInfo.CurrentCulture
            Dim d As Double, dt As Date, fmt As String = Nothing
            If String.Equals(t, "TRUE", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(t, "FALSE", StringComparison.OrdinalIgnoreCase) Then
                cell.SetCellValue(t.ToUpperInvariant() = "TRUE") : Return
            End If
            If t.EndsWith("%") AndAlso Double.TryParse(t.TrimEnd("%"c), NumberStyles.Float Or NumberStyles.AllowThousands, culture, d) Then
                d /= 100 : fmt = If(t.Contains(culture.NumberFormat.NumberDecimalSeparator), "0.00%", "0%")
            ElseIf Double.TryParse(t, NumberStyles.Float Or NumberStyles.AllowThousands, culture, d) Then
                fmt = Nothing
            ElseIf Double.TryParse(t, NumberStyles.Currency, culture, d) Then
                fmt = "#,##0.00"
                If t.Contains(culture.NumberFormat.CurrencySymbol) Then fmt = culture.NumberFormat.CurrencySymbol & fmt
            ElseIf t.IndexOfAny("/-:".ToCharArray()) > 0 AndAlso Date.TryParse(t, culture, DateTimeStyles.NoCurrentDateDefault, dt) Then
                Dim hasDate = t.IndexOfAny("/-".ToCharArray()) > 0
                d = If(hasDate, dt.ToOADate(), dt.TimeOfDay.TotalDays)
                fmt = If(hasDate, If(dt.TimeOfDay.Ticks = 0, "m/d/yyyy", "m/d/yyyy h:mm"), "h:mm")
            Else
                cell.SetCellValue(s) : Return
            End If
            cell.SetCellValue(d)
            If fmt IsNot Nothing Then cell.CellStyle = StyleFor(wb, styles, fmt)
        End Sub

        Private Function StyleFor(wb As IWorkbook, styles As Dictionary(Of String, ICellStyle), fmt As String) As ICellStyle
            Dim st As ICellStyle = Nothing
            If Not styles.TryGetValue(fmt, st) Then
                st = wb.CreateCellStyle()
                st.DataFormat = wb.CreateDataFormat().GetFormat(fmt)
                styles(fmt) = st
            End If
            Return st
        End Function

        Private ReadOnly NamedFormats As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"General Date", "m/d/yyyy h:mm"}, {"Short Date", "m/d/yyyy"}, {"Medium Date", "d-mmm-yy"},
            {"Long Date", "dddd, mmmm d, yyyy"}, {"Short Time", "h:mm"}, {"Medium Time", "h:mm AM/PM"},
            {"Long Time", "h:mm:ss AM/PM"}, {"Fixed", "0.00"}, {"Standard", "#,##0.00"}, {"Percent", "0.00%"},
            {"Scientific", "0.00E+00"}, {"Currency", "$#,##0.00"}, {"General Number", "General"}}

        Private Function FromXml(pBytes As Byte()) As IWorkbook
            Dim ns As XNamespace = "urn:schemas-microsoft-com:office:spreadsheet"
            Dim doc = XDocument.Load(New MemoryStream(pBytes))
            Dim wb As New XSSFWorkbook
            Dim styles As New Dictionary(Of String, ICellStyle)
            Dim formats As New Dictionary(Of String, String)
            For Each st In doc.Descendants(ns + "Style")
                Dim f = st.Element(ns + "NumberFormat")?.Attribute(ns + "Format")?.Value
                If f IsNot Nothing Then formats(st.Attribute(ns + "ID").Value) = If(NamedFormats.ContainsKey(f), NamedFormats(f), f)
            Next
            For Each wsx In doc.Root.Elements(ns + "Worksheet")
                Dim sheet = wb.CreateSheet(wsx.Attribute(ns + "Name").Value)
                Dim r = 0
                ' Only Row elements are read; Column elements are skipped, so column widths and
                ' hidden columns in the file are lost, unlike Excel, which keeps them.
                For Each rx In wsx.Elements(ns + "Table").Elements(ns + "Row")
                    r = If(rx.Attribute(ns + "Index") Is Nothing, r + 1, CInt(rx.Attribute(ns + "Index").Value))
                    Dim row = sheet.CreateRow(r - 1)
                    If rx.Attribute(ns + "Hidden")?.Value = "1" Then row.ZeroHeight = True
                    Dim c = 0
                    For Each cx In rx.Elements(ns + "Cell")
                        c = If(cx.Attribute(ns + "Index") Is Nothing, c + 1, CInt(cx.Attribute(ns + "Index").Value))
                        ' Only a cell's Data value and its number format are taken; any
                        ' ss:Formula, font or fill is dropped, so the cell holds just the stored
                        ' value and Interior.Color reads it as unfilled, while Excel keeps the
                        ' formula and formatting from the file.
                        Dim data = cx.Element(ns + "Data")
                        If data IsNot Nothing Then
                            Dim cell = row.CreateCell(c - 1)
                            Dim v = data.Value
                            Select Case data.Attribute(ns + "Type")?.Value
                                Case "Number" : cell.SetCellValue(Double.Parse(v, CultureInfo.InvariantCulture))
                                Case "DateTime" : cell.SetCellValue(Date.Parse(v, CultureInfo.InvariantCulture).ToOADate())
                                Case "Boolean" : cell.SetCellValue(v = "1")
                                Case "Error" : cell.SetCellErrorValue(FormulaError.ForString(v).Code)
                                Case Else : cell.SetCellValue(v)
                            End Select
                            Dim f As String = Nothing
                            Dim sid = cx.Attribute(ns + "StyleID")?.Value
                            If sid IsNot Nothing AndAlso formats.TryGetValue(sid, f) Then cell.CellStyle = StyleFor(wb, styles, f)
                        End If
                        Dim merge = cx.Attribute(ns + "MergeAcross")
                        ' MergeAcross only moves the column counter past the spanned cells; no
                        ' merged region is created, unlike Excel, which opens those cells merged.
                        If merge IsNot Nothing Then c += CInt(merge.Value)
                    Next
                Next
            Next
            ' Names at book level (Workbook/Names) or sheet level (Worksheet/Names); "=Sheet1!R2C1:R5C3" form.
            For Each nx In doc.Descendants(ns + "NamedRange")
                Dim nm = wb.CreateName()
                Dim scope = nx.Parent.Parent
                If scope.Name = ns + "Worksheet" Then nm.SheetIndex = wb.GetSheetIndex(scope.Attribute(ns + "Name").Value)
                nm.NameName = nx.Attribute(ns + "Name").Value
                nm.RefersToFormula = Regex.Replace(nx.Attribute(ns + "RefersTo").Value.TrimStart("="c), "R(\d+)C(\d+)",
                    Function(m) "$" & Range.ColName(CInt(m.Groups(2).Value)) & "$" & m.Groups(1).Value)
            Next
            Return wb
        End Function
    End Module
End Namespace
