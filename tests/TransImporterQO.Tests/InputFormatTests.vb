Imports System.Globalization
Imports System.Text.RegularExpressions
Imports System.Xml.Linq
Imports NPOI.SS.UserModel

'The same invoice rows imported from each input format, through the program as a user runs it: the file chosen (Browse,
'the file list or its pattern), the sheet and rows set, the columns mapped, the file previewed and imported with Go.
'Checked in the local service's store, where every format must give the same invoices.
Public Class InputFormatTests
    Private Const Realm As String = "9130350000000001"
    'Expert mode (the file list shown); customer A, date B, ref no C, item D, qty E, price F, description G.
    Private Const Mapped As String = "chkNormalMode=False|cboCol(17)=A|cboCol(35)=B|cboCol(36)=C|cboCol(1)=D|cboCol(4)=E|cboCol(2)=F|cboCol(7)=G"
    Private Shared ReadOnly Header As String() = {"Customer", "Date", "InvNo", "Item", "Qty", "Price", "Desc"}
    'A quoted name with a comma, a description with a comma and doubled quotes.
    Private Shared ReadOnly Data As String()() = {
        New String() {"Smith, Jane", "12/01/2026", "1001", "Delivery Fee", "2", "10.50", "Said ""hi"", twice"},
        New String() {"Alder Street Cafe", "12/02/2026", "1002", "Window Cleaning", "1", "40", "Front"}}
    Private Shared ReadOnly Expected As String() = {
        "1001 2026-12-01 Smith, Jane 21 | Delivery Fee 2 10.5 Said ""hi"", twice",
        "1002 2026-12-02 Alder Street Cafe 40 | Window Cleaning 1 40 Front"}

    'C1 Browse picks the file (its folder into the list, the file selected); D1 the columns typed into the mapping tab's
    'drop-downs; C2 the preview of the file; then the CSV imported: the header row skipped, quoted fields kept whole.
    <Fact>
    Public Sub CsvFileBrowsedMappedPreviewedAndImported()
        Using run As New ProgramRun
            run.Seed(Realm, {}, {"Delivery Fee", "Window Cleaning"}, {})
            Dim dir = Path.Combine(run.RunDir, "Input Files")
            Directory.CreateDirectory(dir)
            File.WriteAllLines(Path.Combine(dir, "inv.csv"), {Header}.Concat(Data).Select(AddressOf CsvLine))
            run.StartAndConnect()
            run.Click("^\.\.\. Browse$")
            Assert.True(run.WaitWindow("^Open$", 10), "no Open dialog")
            TypeKeys(Path.Combine(dir, "inv.csv"))
            Assert.True(run.WaitWindow("^.tmp.tiqo[0-9a-f]+.Input Files.$", 10), "Browse did not show the folder")
            Assert.True(run.WaitWindow("^inv.csv Selected Last Modif", 10), "Browse did not select the file")
            run.Click(ProgramRun.MainWindow, 10, 257, 48)
            For Each c In {(114, 160, "A"), (680, 228, "B"), (488, 225, "C")}
                run.Click(ProgramRun.MainWindow, 10, c.Item1, c.Item2)
                TypeKeys(c.Item3, False)
            Next
            run.Click(ProgramRun.MainWindow, 10, 145, 122)
            For Each c In {(82, 212, "D"), (177, 212, "E"), (694, 252, "F"), (271, 212, "G")}
                run.Click(ProgramRun.MainWindow, 10, c.Item1, c.Item2)
                TypeKeys(c.Item3, False)
            Next
            run.Click("^Preview Selected File")
            Assert.True(run.WaitWindow("^Preview File TransImporterQO", 20))
            Assert.Contains("DO previouw 2 Get File and Disp Exit True", run.Log())
            run.Click("^Return$")
            Import(run, "inv.csv")
            Assert.Equal(Expected, Invoices(run))
        End Using
    End Sub

    'Read row by row (Do NOT use Consolidated Input off): tab-delimited text with the automatic delimiter, then
    'pipe-delimited text once the delimiter is set to | in the Xtra Settings (cboDLM); each file listed by its pattern.
    <Fact>
    Public Sub TabThenPipeDelimitedText()
        Using run As New ProgramRun
            run.Seed(Realm, {}, {"Delivery Fee", "Window Cleaning"}, {})
            run.WriteInput(Mapped & "|chkConsolidatedInputNO=False", "Sample_tab.txt", {Header}.Concat(Data).Select(Function(r) Delimited(r, vbTab)).ToArray())
            File.WriteAllLines(Path.Combine(run.WorkDir, "Sample_pipe.txt"), {Header}.Concat(Data).Select(Function(r) Delimited(r, "|")))
            run.StartAndConnect()
            Pattern(run, "*_tab.*")
            Import(run, "Sample_tab.txt")
            run.Menu(76, 7)
            run.Click("^Extra Settings$", 10, 433, 12)
            run.Click("^Extra Settings$", 10, 545, 62)
            TypeKeys("|", False)
            run.Click("^Return$")
            Pattern(run, "*_pipe.*")
            Import(run, "Sample_pipe.txt")
            Assert.Equal(Expected.Concat(Expected), Invoices(run))
        End Using
    End Sub

    'C3 the workbook's sheets listed and the second one picked; its title row, header row 2 and the hidden row are
    'passed over (start row 3, Skip Hidden Rows); C2 the sheet previewed, after the one-column first sheet.
    <Fact>
    Public Sub XlsxSheetListedPickedPreviewedAndImported()
        Using run As New ProgramRun
            run.Seed(Realm, {}, {"Delivery Fee", "Window Cleaning"}, {})
            run.WriteInput(Mapped & "|txtRowHeader=2|txtRowStart=3|lstOptSettings[Skip Hidden Rows]=True", "Sample_inv.xlsx")
            Dim hidden = New String() {"Hidden Row Ltd", "12/03/2026", "1003", "Delivery Fee", "1", "5", "hidden"}
            WriteBook(Path.Combine(run.WorkDir, "Sample_inv.xlsx"), {New String() {"Title row"}, Header, Data(0), hidden, Data(1)}, 3)
            run.StartAndConnect()
            run.Click(ProgramRun.MainWindow, 10, 62, 217)
            run.Click("^Open File to get Sheets Names$")
            run.Click(ProgramRun.MainWindow, 10, 257, 48)
            run.Click("^Preview Selected File")
            Assert.True(ProgramRun.Until(Function() run.Log().Contains("DO previouw 2 Get File and Disp Exit True"), 20), "the one-column sheet was not previewed")
            run.Click("^Return$")
            run.Click(ProgramRun.MainWindow, 10, 60, 48)
            run.Click(ProgramRun.MainWindow, 10, 380, 376)
            run.Click(ProgramRun.MainWindow, 10, 252, 423)
            run.Click(ProgramRun.MainWindow, 10, 257, 48)
            run.Click("^Preview Selected File")
            Assert.True(run.WaitWindow("^Opening File .*Sample_inv.xlsx with Excel$", 20))
            Assert.Contains("DO previouw 2 Get File and Disp Exit True", run.Log())
            Assert.True(ProgramRun.Until(Function() Regex.Matches(run.Log(), "Get File and Disp Exit True").Count = 2, 20), "the second sheet was not previewed")
            Assert.DoesNotContain("Get File and Disp Err", run.Log())
            run.Click("^Return$")
            Import(run, "Sample_inv.xlsx", "Invoices")
            Assert.Equal(Expected, Invoices(run))
        End Using
    End Sub

    'An .xls sheet sorted on import by the ref no column (Sort Columns, header row kept on top): rows given 1002 first
    'arrive 1001 first; with the first sort box left empty and the second one descending, rows given 1001 first arrive
    '1002 first.
    <Theory>
    <InlineData("cboCol(143)=C", False)>
    <InlineData("cboCol(144)=C|chkSortDesc(1)=True", True)>
    Public Sub XlsSortedByColumnAndImported(sort As String, desc As Boolean)
        Using run As New ProgramRun
            run.Seed(Realm, {}, {"Delivery Fee", "Window Cleaning"}, {})
            run.WriteInput(Mapped & "|chkConsolidatedInputNO=False|" & sort & "|chkSortHeaderRow=True", "Sample_inv.xls")
            WriteBook(Path.Combine(run.WorkDir, "Sample_inv.xls"), {Header, Data(If(desc, 0, 1)), Data(If(desc, 1, 0))}, -1)
            run.StartAndConnect()
            run.Click(ProgramRun.MainWindow, 10, 62, 217)
            Import(run, "Sample_inv.xls")
            Assert.Equal(If(desc, Expected.Reverse(), Expected), Invoices(run))
        End Using
    End Sub

    'The Item lookup table ticked in Lookup and Replace ([profile]Item.rep) and saved; at the next start the import reads
    'it again: an exact and a wildcard file value replaced by item names on the invoice lines (the one the company lacks
    'is added).
    <Fact>
    Public Sub LookupTableReplacesItemNames()
        Using run As New ProgramRun
            run.Seed(Realm, {}, {"Window Cleaning"}, {})
            Dim rows = Data.Select(Function(r) r.ToArray()).ToArray()
            rows(0)(3) = "DELFEE"
            rows(1)(3) = "WIN-42"
            run.WriteInput(Mapped, "Sample_rep.csv", {Header}.Concat(rows).Select(AddressOf CsvLine).ToArray())
            File.WriteAllLines(Path.Combine(run.WorkDir, "Item.rep"), {";File" & vbTab & "QuickBooks Full Name" & vbTab & "Opts", "DELFEE" & vbTab & "Delivery Fee" & vbTab, "WIN*" & vbTab & "Window Cleaning" & vbTab})
            run.StartAndConnect()
            run.Menu(76, 6)
            run.Click("^Extra Settings$", 10, 54, 79)
            Assert.True(run.WaitWindow("^Table Loaded Records=2 File=.*Item.rep$", 10))
            run.Click("^Save and Close$")
            run.EndWith("^Quit \(Don't save Settings\)$")
            run.Start()
            run.PickCompany()
            run.WaitReady()
            run.Click(ProgramRun.MainWindow, 10, 62, 217)
            Import(run, "Sample_rep.csv")
            Assert.Equal(Expected, Invoices(run))
        End Using
    End Sub

    'Uses Column Heading Row and Map File (chks(0)): the map's program names bound to the file's own headings, which come
    'in another order; the drop-downs are set from the map. The ref nos (7721, 7722) are not the company's next numbers.
    'Also a map whose first line ends with its delimiter (DLM=|), one with a setting left blank, and a file whose lines
    'end in a bare line feed.
    <Theory>
    <InlineData(vbTab, "", "")>
    <InlineData("|", "|DLM=|", "")>
    <InlineData(vbTab, "", "MaxBlankRows=")>
    <InlineData(vbTab, "", "", vbLf)>
    Public Sub HeadingMapFileBindsTheFileHeadings(dlm As String, firstLineEnd As String, settingLine As String, Optional lineEnd As String = vbCrLf)
        Using run As New ProgramRun
            run.Seed(Realm, {}, {"Delivery Fee", "Window Cleaning"}, {})
            Dim order = {6, 2, 0, 3, 4, 5, 1}
            Dim headings = {"Client", "Invoice Date", "Number", "Product", "Units", "Rate", "Notes"}
            Dim rows = Data.Select(Function(r) r.ToArray()).ToArray()
            rows(0)(2) = "7721"
            rows(1)(2) = "7722"
            run.WriteInput("chkNormalMode=False|chks(0)=True", "Sample_map.csv", {headings}.Concat(rows).Select(Function(r) CsvLine(order.Select(Function(i) r(i)).ToArray())).ToArray())
            Dim f = Path.Combine(run.WorkDir, "Sample_map.csv")
            File.WriteAllText(f, File.ReadAllText(f).Replace(vbCrLf, lineEnd))
            ImportByMap(run, {";Program name" & dlm & "File heading" & firstLineEnd, settingLine}.Concat(
                {"Name", "Date", "Ref#", "Item Name", "Quantity", "Price", "Desc"}.Select(Function(p, i) p & dlm & headings(i))))
            Assert.Equal(Expected.Select(Function(e) Regex.Replace(e, "^100", "772")), Invoices(run))
        End Using
    End Sub

    'A map's RowStartData line: the data from row 3, a row under the headings passed over.
    <Fact>
    Public Sub HeadingMapRowStartDataSkipsARow()
        Using run As New ProgramRun
            run.Seed(Realm, {}, {"Delivery Fee", "Window Cleaning"}, {})
            Dim skipped = New String() {"Hidden Row Ltd", "12/03/2026", "1003", "Delivery Fee", "1", "5", "hidden"}
            run.WriteInput("chkNormalMode=False|chks(0)=True", "Sample_map.csv", {Header, skipped}.Concat(Data).Select(AddressOf CsvLine).ToArray())
            ImportByMap(run, {";Map", "RowStartData=3"}.Concat(
                {"Name", "Date", "Ref#", "Item Name", "Quantity", "Price", "Desc"}.Select(Function(p, i) p & vbTab & Header(i))))
            Assert.Equal(Expected, Invoices(run))
        End Using
    End Sub

    'Bills by a map: each takes the A/P account of its Trans Accnt column, not the settings' default account.
    <Fact>
    Public Sub HeadingMapBillTakesTheTransAccntColumn()
        Using run As New ProgramRun
            run.Seed(Realm, {}, {}, {"Flour Mill Supply"})
            Dim heads = {"Vendor", "Date", "RefNo", "AP", "Amount"}
            run.WriteInput("chkNormalMode=False|chks(0)=True|cboAccnt1Default=Office Expenses|cboAccnt3Default=Checking", "Sample_map.csv", String.Join(",", heads),
                           "Flour Mill Supply,01/15/2026,B-1,Accounts Payable (A/P),20.00", "Flour Mill Supply,01/16/2026,B-2,Accounts Payable (A/P),5.00")
            ImportByMap(run, {";Map", "ImportType=Bill"}.Concat(
                {"Name", "Date", "Ref#", "Trans Accnt", "Line Amt"}.Select(Function(p, i) p & vbTab & heads(i))))
            Assert.Equal({"Accounts Payable (A/P)", "Accounts Payable (A/P)"}, run.Entities(Realm, "Bill").Select(Function(t) t.<APAccountRef>.<name>.Value))
        End Using
    End Sub

    'A map's ImportType line picks the form the rows are posted as (a credit memo kept as available credit).
    <Theory>
    <InlineData("Sales Receipt", "SalesReceipt")>
    <InlineData("Estimate", "Estimate")>
    <InlineData("Credit Memo", "CreditMemo")>
    <InlineData("Purchase Order", "PurchaseOrder")>
    Public Sub HeadingMapImportTypePicksTheForm(importType As String, entity As String)
        Using run As New ProgramRun
            run.Seed(Realm, {}, {"Delivery Fee", "Window Cleaning"}, {})
            run.WriteInput("chkNormalMode=False|chks(0)=True|optCreditMemoRetain=True", "Sample_map.csv", {Header}.Concat(Data).Select(AddressOf CsvLine).ToArray())
            ImportByMap(run, {";Map", "ImportType=" & importType}.Concat(
                {"Name", "Date", "Ref#", "Item Name", "Quantity", "Price", "Desc"}.Select(Function(p, i) p & vbTab & Header(i))))
            Assert.Equal({"1001", "1002"}, run.Entities(Realm, entity).Select(Function(t) t.<DocNumber>.Value))
        End Using
    End Sub

    'E6 Special Convert (shown with SpecialConvert.ini in the working folder) writes the selected text file to .tdt, a line
    'with an empty first column merged into the one before (its column J appended after \l), the first line too.
    <Fact>
    Public Sub SpecialConvertMergesContinuationLines()
        Using run As New ProgramRun
            run.WriteInput("txtPattern=*.txt", "conv.txt", "1001" & StrDup(9, vbTab) & "first", StrDup(9, vbTab) & "more", "1002" & StrDup(9, vbTab) & "second")
            File.WriteAllText(Path.Combine(run.WorkDir, "SpecialConvert.ini"), "")
            run.StartAndConnect()
            run.Click(ProgramRun.MainWindow, 10, 1020, 615)
            Dim tdt = Path.Combine(run.WorkDir, "conv.txt.tdt")
            Assert.True(ProgramRun.Until(Function() File.Exists(tdt) AndAlso ProgramRun.ReadShared(tdt).Contains("second"), 20), run.Log())
            Assert.Equal({"1001" & StrDup(9, vbTab) & "first\lmore", "1002" & StrDup(9, vbTab) & "second"}, File.ReadAllLines(tdt).Select(Function(l) l.TrimEnd(vbTab(0))))
        End Using
    End Sub

    'Types the file list's pattern and selects the one file it lists.
    Private Shared Sub Pattern(run As ProgramRun, pattern As String)
        run.Click(ProgramRun.MainWindow, 10, 135, 375)
        TypeKeys(pattern, False)
        run.Click(ProgramRun.MainWindow, 10, 62, 217)
    End Sub


    'Writes the map file TransImporterQO.MAP (its lines), starts and connects, selects Sample_map.csv and imports it.
    Private Shared Sub ImportByMap(run As ProgramRun, map As IEnumerable(Of String))
        File.WriteAllLines(Path.Combine(run.WorkDir, "TransImporterQO.MAP"), map)
        run.StartAndConnect()
        run.Click(ProgramRun.MainWindow, 10, 62, 217)
        Import(run, "Sample_map.csv")
    End Sub

    'Clicks Go, answers Yes to "Import file? ... from sheet=" (also shown below) and waits for the summary of the file's
    'two invoices.
    Private Shared Sub Import(run As ProgramRun, file As String, Optional sheet As String = "{default} Sheet 1")
        run.Click("Go Import$")
        Assert.True(run.WaitWindow("^Importing File. .*" & Rx(file) & " from sheet=" & Rx(sheet) & "$", 20), "no Import file? question")
        run.Click("^Yes$")
        Assert.True(run.WaitWindow("^Complete for file=" & Rx(file) & " Transactions added=2, .*Errs=0, warnings=0$", 60), String.Join(vbLf, run.Errors()))
    End Sub

    'A pattern for xdotool's regular expressions that matches the text (any character but letters, digits and spaces
    'matched by ".").
    Private Shared Function Rx(text As String) As String
        Return Regex.Replace(text, "[^A-Za-z0-9 ]", ".")
    End Function

    'Types text into the focused control (replacing its text), then Return when asked.
    Private Shared Sub TypeKeys(text As String, Optional enter As Boolean = True)
        ProgramRun.Xdo("key ctrl+a")
        ProgramRun.Xdo("type --delay 20 """ & text.Replace("""", "\""") & """")
        If enter Then ProgramRun.Xdo("key Return")
        Threading.Thread.Sleep(500)
    End Sub

    Private Shared Function CsvLine(fields As String()) As String
        Return Delimited(fields, ",")
    End Function

    'The fields joined by the delimiter; one holding the delimiter or a quote is quoted, its quotes doubled.
    Private Shared Function Delimited(fields As String(), dlm As String) As String
        Return String.Join(dlm, fields.Select(Function(f) If(f.Contains(dlm) OrElse f.Contains(""""), """" & f.Replace("""", """""") & """", f)))
    End Function

    'A workbook (.xls or .xlsx by the name) with a Notes sheet before the data sheet Invoices when hiddenRow >= 0, that
    'row (0-based) hidden; numbers as number cells.
    Private Shared Sub WriteBook(file As String, rows As String()(), hiddenRow As Integer)
        Dim wb As IWorkbook = If(file.EndsWith("x"), CType(New NPOI.XSSF.UserModel.XSSFWorkbook(), IWorkbook), New NPOI.HSSF.UserModel.HSSFWorkbook())
        If hiddenRow >= 0 Then wb.CreateSheet("Notes").CreateRow(0).CreateCell(0).SetCellValue("Nothing to import here")
        Dim sh = wb.CreateSheet("Invoices")
        For r = 0 To rows.Length - 1
            Dim row = sh.CreateRow(r)
            For c = 0 To rows(r).Length - 1
                Dim d As Double
                If Double.TryParse(rows(r)(c), NumberStyles.Float, CultureInfo.InvariantCulture, d) Then row.CreateCell(c).SetCellValue(d) Else row.CreateCell(c).SetCellValue(rows(r)(c))
            Next
        Next
        If hiddenRow >= 0 Then sh.GetRow(hiddenRow).ZeroHeight = True
        Using f = IO.File.Create(file)
            wb.Write(f)
        End Using
    End Sub

    'Ref no, date, customer and total of each invoice, then item (the company's item its reference points to), qty,
    'price and description of its lines.
    Private Shared Function Invoices(run As ProgramRun) As String()
        Dim items = run.Entities(Realm, "Item").ToDictionary(Function(i) i.<Id>.Value, Function(i) i.<Name>.Value)
        Return run.Entities(Realm, "Invoice").Select(
            Function(t) String.Join(" ", t.<DocNumber>.Value, Left(t.<TxnDate>.Value, 10), t.<CustomerRef>.<name>.Value, N(t.<TotalAmt>.Value)) & " | " &
                String.Join(" / ", t.<Line>.<Line>.Select(Function(l) String.Join(" ", items(l...<ItemRef>.<Value>.Value), N(l...<Qty>.Value), N(l...<UnitPrice>.Value), l.<Description>.Value)))).ToArray()
    End Function
End Class
