Imports System.Xml.Linq

'Importing a CSV file as each sales transaction type and as the customer and item lists, through the program as a user
'runs it: the settings (ini) a user saved with the type and the column letters, then the file selected and Go, or the
'file given on the command line (imported at start, then the program closes). Checked in the local service's store.
Public Class SalesImportTests
    Private Const Realm As String = "9130350000000001"
    'Customer A, date B, ref no C, item D, qty E, price F, amount G.
    Private Const Mapped As String = "cboCol(17)=A|cboCol(35)=B|cboCol(36)=C|cboCol(1)=D|cboCol(4)=E|cboCol(2)=F|cboCol(52)=G"
    Private Const Header As String = "Customer,Date,RefNo,Item,Qty,Price,Amount"

    <Fact>
    Public Sub InvoiceFileSelectedAndGoAddsOneInvoicePerRefNo()
        Using run As New ProgramRun
            run.Seed(Realm, {"Alder Street Cafe"}, {"Delivery Fee"}, {})
            run.WriteInput("optInvoice=True|" & Mapped, "Sample_inv.csv", Header,
                       "Alder Street Cafe,12/01/2026,1001,Delivery Fee,2,10.50,21.00",
                       "Alder Street Cafe,12/01/2026,1001,Window Cleaning,1,""1,234.50"",""1,234.50""",
                       "Birch Road Books,12/02/2026,1002,Delivery Fee,1,$5,$5",
                       "Birch Road Books,12/02/2026,1002,Window Cleaning,1,(1.50),(1.50)")
            run.StartAndConnect()
            run.Click("Go Import$")
            run.Click("^Yes$")
            Assert.True(run.WaitWindow("^Complete for file=Sample_inv.csv Transactions added=2, Customers Added=1, Customers Changed=0, Items Added=1, .*Errs=0, warnings=0$"), run.Log())
            run.Click("^See Import Results$")
            Assert.True(run.WaitWindow("^Transactions=2  Customers=1  Items=1", 10))
            run.EndWith("^Quit \(Don't save Settings\)$")

            Dim inv = run.Entities(Realm, "Invoice")
            Assert.Equal({"1001 2026-12-01 Alder Street Cafe 1255.5", "1002 2026-12-02 Birch Road Books 3.5"}, inv.Select(AddressOf Head))
            Assert.Equal({"Delivery Fee 2 10.5 21", "Window Cleaning 1 1234.5 1234.5"}, Lines(inv(0)))
            Assert.Equal({"Delivery Fee 1 5 5", "Window Cleaning 1 -1.5 -1.5"}, Lines(inv(1)))
            Assert.Equal({"Alder Street Cafe", "Birch Road Books"}, run.Entities(Realm, "Customer").Select(Function(c) c.<DisplayName>.Value))
            Assert.Equal({"Delivery Fee", "Window Cleaning"}, run.Entities(Realm, "Item").Select(Function(c) c.<Name>.Value))
            Assert.Contains("TRNS (Invoice)  Added  RefNo=1001, Name=Alder Street Cafe Amt=1255.50", run.Logged())
        End Using
    End Sub

    'F4: Load Samples brings the sample invoices shipped in the program's folder to the file list, where the saved
    'mapping imports them; with none picked, it stays open and says so.
    <Fact>
    Public Sub LoadedSampleInvoicesImport()
        Using run As New ProgramRun
            run.WriteIni("chkNormalMode=False|optInvoice=True|" & Mapped)
            run.StartAndConnect()
            run.Click(ProgramRun.MainWindow, 10, 270, 14)
            run.Click("^Load$")
            Assert.True(run.WaitWindow("^No samples were picked"), run.Log())
            run.Click("^Samples$", 10, 30, 78)
            run.Click("^Load$")
            run.Click(ProgramRun.MainWindow, 10, 62, 217)
            run.Click("Go Import$")
            run.Click("^Yes$")
            Assert.True(run.WaitWindow("^Complete for file=SampleInvoices.csv Transactions added=2, .*Errs=0, warnings=0$"), run.Log())
            Assert.Equal({"S1001 2026-12-01 Sample Customer One 62.5", "S1002 2026-12-02 Sample Customer Two 75"}, run.Entities(Realm, "Invoice").Select(AddressOf Head))
        End Using
    End Sub

    'Each sales form the program posts, with its own settings (a credit memo kept as available credit).
    <Theory>
    <InlineData("optSalesReceipt=True", "SalesReceipt")>
    <InlineData("optCreditMemo=True|optCreditMemoRetain=True", "CreditMemo")>
    <InlineData("optEstimate=True", "Estimate")>
    Public Sub SalesFormFromTheCommandLine(settings As String, entity As String)
        Using run As New ProgramRun
            run.Import(settings & "|" & Mapped, Header,
                   "Cedar Lane Deli,11/30/2026,S-9,Sourdough Loaf,3,4.25,12.75",
                   "Cedar Lane Deli,11/30/2026,S-9,Rye Loaf,1,6,6")
            Dim e = run.Entities(Realm, entity).Single()
            Assert.Equal("S-9 2026-11-30 Cedar Lane Deli 18.75", Head(e))
            Assert.Equal({"Sourdough Loaf 3 4.25 12.75", "Rye Loaf 1 6 6"}, Lines(e))
            Assert.Contains("TRNS (" & entity & ")  Added  RefNo=S-9", run.Logged())
            Assert.Contains("Transactions added=1, Customers Added=1, Customers Changed=0, Items Added=2, Items Changed=0, Vendors Added=0, Vendors Changed=0, Classes Added=0, Accounts Added=0, Errs=0, warnings=0", run.Logged())
        End Using
    End Sub

    'Custom Fld 1-2 mapped to columns H and I, named as the company's sales form custom fields: the invoice carries
    'each column's value under its field's name.
    <Fact>
    Public Sub InvoiceCustomFieldsCarryTheColumnValues()
        Using run As New ProgramRun
            'The company (its store made by Seed) defines the sales form custom fields Region and Crew in its preferences.
            run.Seed(Realm, {}, {}, {})
            Dim prefs = Path.Combine(run.ProgDir, "LocalService", Realm, "Preferences.xml")
            File.WriteAllText(prefs, File.ReadAllText(prefs).Replace("</SalesFormsPrefs>", "<CustomField>" & String.Concat({"Region", "Crew"}.Select(
                Function(n) "<CustomField><Type>StringType</Type><AnyIntuitObject xsi:type=""xsd:string"">" & n & "</AnyIntuitObject></CustomField>")) & "</CustomField></SalesFormsPrefs>"))
            run.Import("optInvoice=True|cboCol(146)=H|cboCol(147)=I|cboCFCust(0)=Region|cboCFCust(1)=Crew|" & Mapped, Header & ",Region,Crew",
                   "Alder Street Cafe,12/01/2026,1001,Delivery Fee,2,10.50,21.00,North,Team A")
            Assert.Equal({"Region=North", "Crew=Team A"}, run.Entities(Realm, "Invoice").Single().<CustomField>.<CustomField>.Select(Function(c) c.<Name>.Value & "=" & c.<AnyIntuitObject>.Value))
        End Using
    End Sub

    'A column rule after a colon: ParseMulti(sep,n,dlm,field) takes segment n of the cell (here the fifth), then its field.
    <Fact>
    Public Sub ColumnRuleTakesTheFifthSegment()
        Using run As New ProgramRun
            run.Import("optInvoice=True|cboCol(7)=H:ParseMulti(-,5,/,1)|" & Mapped, Header & ",Note",
                   "Alder Street Cafe,12/01/2026,1001,Delivery Fee,2,10.50,21.00,Route-North-Van-Shelf-B2/Front")
            Assert.Equal("B2", run.Entities(Realm, "Invoice").Single().<Line>.<Line>.First().<Description>.Value)
        End Using
    End Sub

    'Invoice + Payment pays each invoice as it is added (Paid column H); Receive Payment then pays what is left by its
    'invoice number (Paying # column D).
    <Fact>
    Public Sub InvoicePlusPaymentThenReceivePayment()
        Using run As New ProgramRun
            run.Import("optInvoicePayment=True|cboCol(54)=H|" & Mapped, Header & ",Paid",
                   "Alder Street Cafe,12/01/2026,1001,Delivery Fee,2,10.50,21.00,20.00",
                   "Birch Road Books,12/02/2026,1002,Delivery Fee,1,5,5,5")
            Assert.Equal({"1001 1", "1002 0"}, run.Entities(Realm, "Invoice").Select(Function(i) i.<DocNumber>.Value & " " & N(i.<Balance>.Value)))
            Dim ids = run.Entities(Realm, "Invoice").Select(Function(i) i.<Id>.Value).ToArray()
            Assert.Equal({"20 " & ids(0), "5 " & ids(1)}, run.Entities(Realm, "Payment").Select(AddressOf PaidLine))
            Assert.Contains("Transactions added=4, Customers Added=2, Customers Changed=0, Items Added=1, Items Changed=0, Vendors Added=0, Vendors Changed=0, Classes Added=0, Accounts Added=0, Errs=0, warnings=0", run.Logged())

            run.Import("optReceivePayment=True|cboCol(17)=A|cboCol(35)=B|cboCol(36)=C|cboCol(71)=D|cboCol(52)=E",
                   "Customer,Date,PayRef,Invoice,Amount", "Alder Street Cafe,12/05/2026,P-77,1001,1.00")
            Dim rp = run.Entities(Realm, "Payment").Last()
            Assert.Equal("P-77 2026-12-05 Alder Street Cafe 1 " & ids(0), String.Join(" ", rp.<PaymentRefNum>.Value, Left(rp.<TxnDate>.Value, 10), rp.<CustomerRef>.<name>.Value, PaidLine(rp)))
            Assert.Equal("0", N(run.Entities(Realm, "Invoice")(0).<Balance>.Value))
        End Using
    End Sub

    'Receive Payment by an invoice number that is not numeric: the customer's invoices are looked up and it is paid.
    <Fact>
    Public Sub ReceivePaymentOfANonNumericInvoiceNumber()
        Using run As New ProgramRun
            run.Import("optInvoice=True|" & Mapped, Header, "Cedar Lane Deli,12/01/2026,INV-201,Delivery Fee,2,10.50,21.00")
            run.Import("optReceivePayment=True|cboCol(17)=A|cboCol(35)=B|cboCol(36)=C|cboCol(71)=D|cboCol(52)=E",
                   "Customer,Date,PayRef,Invoice,Amount", "Cedar Lane Deli,12/05/2026,P-78,INV-201,21.00")
            Dim rp = run.Entities(Realm, "Payment").Single()
            Assert.Equal("P-78 2026-12-05 Cedar Lane Deli 21 " & run.Entities(Realm, "Invoice")(0).<Id>.Value, String.Join(" ", rp.<PaymentRefNum>.Value, Left(rp.<TxnDate>.Value, 10), rp.<CustomerRef>.<name>.Value, PaidLine(rp)))
            Assert.Equal("0", N(run.Entities(Realm, "Invoice")(0).<Balance>.Value))
        End Using
    End Sub

    'With the name rule "First Last and ID" (Settings) an invoice's customer is named by the first and last name and
    'the ID/Number column.
    <Fact>
    Public Sub CustomerNamedFirstLastAndID()
        Using run As New ProgramRun
            run.Import("optInvoice=True|cboCol(80)=A|cboCol(81)=B|cboCol(18)=C|cboCol(35)=D|cboCol(36)=E|cboCol(1)=F|cboCol(4)=G|cboCol(2)=H|[]|[frmSettings]|lstOptsName(0)[First Last and ID]=True",
                       "First,Last,ID,Date,RefNo,Item,Qty,Price", "Dana,Reyes,77,12/01/2026,1001,Delivery Fee,1,5")
            Assert.Equal({"1001 2026-12-01 Dana Reyes77 5"}, run.Entities(Realm, "Invoice").Select(AddressOf Head))
        End Using
    End Sub

    <Fact>
    Public Sub CustomersList()
        Using run As New ProgramRun
            run.Import("optSalesNone=True|optCustomers=True|chkConsolidatedInputNO=False|cboCol(17)=A|cboCol(76)=B|cboCol(74)=C|cboCol(23)=D|cboCol(24)=E|cboCol(25)=F",
                   "Name,Phone,Email,City,State,Zip", "Cedar Lane Deli,555-0101,deli@example.com,Springfield,IL,62701",
                   "Dogwood Florist,555-0102,flowers@example.com,Shelbyville,IL,62565")
            Assert.Equal({"Cedar Lane Deli 555-0101 deli@example.com Springfield IL 62701", "Dogwood Florist 555-0102 flowers@example.com Shelbyville IL 62565"},
                         run.Entities(Realm, "Customer").Select(Function(c) String.Join(" ", c.<DisplayName>.Value, c.<PrimaryPhone>.<FreeFormNumber>.Value,
                             c.<PrimaryEmailAddr>.<Address>.Value, c.<BillAddr>.<City>.Value, c.<BillAddr>.<CountrySubDivisionCode>.Value, c.<BillAddr>.<PostalCode>.Value)))
            Assert.Contains("Transactions added=0, Customers Added=2, Customers Changed=0, Items Added=0, Items Changed=0, Vendors Added=0, Vendors Changed=0, Classes Added=0, Accounts Added=0, Errs=0, warnings=0", run.Logged())
        End Using
    End Sub

    'With "Update Customer Always" a customer already in the company is changed (its phone) once its add has failed
    '(reported).
    <Fact>
    Public Sub CustomerInTheCompanyUpdated()
        Using run As New ProgramRun
            run.Seed(Realm, {"Cedar Lane Deli"}, {}, {})
            run.Import("optSalesNone=True|optCustomers=True|chkConsolidatedInputNO=False|lstOptSettings[Update Customer Always]=True|cboCol(17)=A|cboCol(76)=B",
                   "Name,Phone", "Cedar Lane Deli,555-0101")
            Assert.Equal({"Cedar Lane Deli 555-0101 1"}, run.Entities(Realm, "Customer").Select(Function(c) String.Join(" ", c.<DisplayName>.Value, c.<PrimaryPhone>.<FreeFormNumber>.Value, c.<SyncToken>.Value)))
            Assert.Contains("Cedar Lane Deli" & vbTab & "BadRequest Validation Exception was thrown. Duplicate Name Exists", run.Logged())
            Assert.Contains("Customers Added=0, Customers Changed=1, ", run.Logged())
        End Using
    End Sub

    'An item already in the company is changed (its price), a new one is added.
    <Fact>
    Public Sub ItemsList()
        Using run As New ProgramRun
            run.Seed(Realm, {}, {"Delivery Fee"}, {})
            run.Import("optSalesNone=True|optItems=True|chkConsolidatedInputNO=False|cboCol(1)=A|cboCol(7)=B|cboCol(2)=C",
                   "Item,Description,Price", "Delivery Fee,Van delivery,12.00", "Rye Loaf,Dark rye,""1,234.50""")
            Assert.Equal({"Delivery Fee 12", "Rye Loaf 1234.5 Dark rye"}, run.Entities(Realm, "Item").Select(Function(i) (i.<Name>.Value & " " & N(i.<UnitPrice>.Value) & " " & i.<Description>.Value).Trim()))
            Assert.Contains("Items Added=1, Items Changed=1, ", run.Logged())
            Assert.Contains("Item Added  RefNo=, Name=Rye Loaf", run.Logged())
        End Using
    End Sub

    'With "DON'T Add Customer if not in QuickBooks" a row whose customer is missing is an error and nothing is added for
    'it; the row of a customer in the company is imported.
    <Fact>
    Public Sub MissingCustomerIsAnErrorWhenAddingIsOff()
        Using run As New ProgramRun
            run.Seed(Realm, {"Alder Street Cafe"}, {"Delivery Fee"}, {})
            run.Import("optInvoice=True|lstOptSettings[DON'T Add Customer if not in QuickBooks]=True|" & Mapped, Header,
                   "Alder Street Cafe,12/01/2026,1001,Delivery Fee,2,10.50,21.00", "Zed Missing,12/02/2026,1002,Delivery Fee,1,5,5")
            Assert.Equal({"1001 2026-12-01 Alder Street Cafe 21"}, run.Entities(Realm, "Invoice").Select(AddressOf Head))
            Assert.Equal({"Alder Street Cafe"}, run.Entities(Realm, "Customer").Select(Function(c) c.<DisplayName>.Value))
            Assert.Contains("ERROR" & vbTab & "3" & vbTab & "Zed Missing" & vbTab & "1002" & vbTab & "Customer Zed Missing not found in QuickBooks", run.Logged())
            Assert.Contains("Transactions added=1, Customers Added=0, Customers Changed=0, Items Added=0, Items Changed=0, Vendors Added=0, Vendors Changed=0, Classes Added=0, Accounts Added=0, Errs=1, ", run.Logged())
        End Using
    End Sub

    'With "Skip rows with Blank Amts" the last row of an invoice, with no price and amount, is skipped, and the invoice is
    'still posted on its own.
    <Fact>
    Public Sub SkippedBlankAmountLastRowStillEndsTheInvoice()
        Using run As New ProgramRun
            run.Seed(Realm, {"Alder Street Cafe"}, {"Delivery Fee"}, {})
            run.Import("optInvoice=True|lstOptSettings[Skip rows with Blank Amts]=True|" & Mapped, Header,
                   "Alder Street Cafe,12/01/2026,1001,Delivery Fee,2,10.50,21.00", "Alder Street Cafe,12/01/2026,1001,Delivery Fee,1,,",
                   "Alder Street Cafe,12/02/2026,1002,Delivery Fee,1,5,5")
            Assert.Equal({"1001 2026-12-01 Alder Street Cafe 21", "1002 2026-12-02 Alder Street Cafe 5"}, run.Entities(Realm, "Invoice").Select(AddressOf Head))
        End Using
    End Sub

    'The trial reads rows up to row 200 (row by row, with consolidated input off): the rest of a 205-row invoice is left,
    'and the open invoice is posted once.
    <Fact>
    Public Sub TrialStopsAtItsRowLimit()
        Using run As New ProgramRun
            run.Seed(Realm, {"Alder Street Cafe"}, {"Delivery Fee"}, {})
            run.Import("optInvoice=True|chkConsolidatedInputNO=False|" & Mapped,
                   {Header}.Concat(Enumerable.Repeat("Alder Street Cafe,12/01/2026,2001,Delivery Fee,1,1.00,1.00", 205)).ToArray())
            Assert.Equal({"2001 2026-12-01 Alder Street Cafe 199"}, run.Entities(Realm, "Invoice").Select(AddressOf Head))
            Assert.Equal(199, run.Entities(Realm, "Invoice")(0).<Line>.<Line>.Count())
            Assert.Contains("Max Free/Trial rows has been reached", run.Log())
        End Using
    End Sub

    'Ref no, date, customer and total of a transaction.
    Private Shared Function Head(t As XElement) As String
        Return String.Join(" ", t.<DocNumber>.Value, Left(t.<TxnDate>.Value, 10), t.<CustomerRef>.<name>.Value, N(t.<TotalAmt>.Value))
    End Function

    'Item, qty, rate and amount of each line.
    Private Shared Function Lines(t As XElement) As String()
        Return t.<Line>.<Line>.Select(Function(l) String.Join(" ", l...<ItemRef>.<name>.Value, N(l...<Qty>.Value), N(l...<UnitPrice>.Value), N(l.<Amount>.Value))).ToArray()
    End Function

    'Amount and invoice of a payment's line.
    Private Shared Function PaidLine(p As XElement) As String
        Return String.Join(" ", N(p.<Line>.<Line>.<Amount>.Value), p.<Line>.<Line>...<TxnId>.Value)
    End Function
End Class
