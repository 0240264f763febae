Imports System.Xml.Linq

'Importing a CSV file as each purchase transaction type and as the vendors list, through the program as a user runs it:
'the settings (ini) a user saved with the type and the column letters, then the file selected and Go, or the file given
'on the command line (imported at start, then the program closes). Checked in the local service's store and the log.
Public Class PurchaseImportTests
    Private Const Realm As String = "9130350000000001"
    'Vendor A, date B, ref no C, account D, amount E, description F.
    Private Const Mapped As String = "optSalesNone=True|cboCol(17)=A|cboCol(35)=B|cboCol(36)=C|cboCol(49)=D|cboCol(52)=E|cboCol(7)=F"
    Private Const Header As String = "Vendor,Date,RefNo,Account,Amount,Memo"

    'Rows go into one bill per ref no and vendor; a line with an item (column G) is an item line, else an expense line
    'on its account. A vendor in the company is used, a new one is added, and so are a new item and a new account.
    <Fact>
    Public Sub BillFileSelectedAndGoAddsOneBillPerRefNo()
        Using run As New ProgramRun
            run.Seed(Realm, {}, {}, {"Flour Mill Supply"})
            run.WriteInput("OptBill=True|cboCol(1)=G|cboCol(4)=H|" & Mapped, "Sample_bill.csv", Header & ",Item,Qty",
                               "Flour Mill Supply,01/15/2026,B-100,Office Expenses,120.50,Flour sacks,,",
                               "Flour Mill Supply,01/15/2026,B-100,,50.00,Rye,Rye Flour,4",
                           "Grain Traders,01/16/2026,B-101,Supplies,75.25,Oats,,")
            run.StartAndConnect()
            run.Click("Go Import$")
            run.Click("^Yes$")
            Assert.True(run.WaitWindow("^Complete for file=Sample_bill.csv Transactions added=2, .*Items Added=1, Items Changed=0, Vendors Added=1, .*Errs=0, warnings=0$"), run.Log())
            run.Click("^See Import Results$")
            Assert.True(run.WaitWindow("^Transactions=2  Items=1  Vendors=1", 10))
            run.EndWith("^Quit \(Don't save Settings\)$")

            Dim b = run.Entities(Realm, "Bill")
            Assert.Equal({"B-100 2026-01-15 Flour Mill Supply 170.5", "B-101 2026-01-16 Grain Traders 75.25"}, b.Select(AddressOf Head))
            Assert.Equal({"Office Expenses  120.5 Flour sacks", "Rye Flour 4 50 Rye"}, Lines(b(0)))
            Assert.Equal({"Supplies  75.25 Oats"}, Lines(b(1)))
            Assert.Equal({"Flour Mill Supply", "Grain Traders"}, run.Entities(Realm, "Vendor").Select(Function(v) v.<DisplayName>.Value))
            Assert.Contains(run.Entities(Realm, "Account"), Function(a) a.<Name>.Value = "Supplies")
            Assert.Contains("TRNS (Bill)  Added  RefNo=B-100, Name=Flour Mill Supply Amt=170.50", run.Logged())
        End Using
    End Sub

    'A bill whose date does not parse is reported and skipped; the bill after it is posted.
    <Fact>
    Public Sub BillWithAnInvalidDateIsSkipped()
        Using run As New ProgramRun
            run.Import("OptBill=True|" & Mapped, Header, "Flour Mill Supply,13/45/2026,B-200,Office Expenses,20.00,Paper",
                       "Flour Mill Supply,01/16/2026,B-201,Office Expenses,30.00,Pens")
            Assert.Equal({"B-201 2026-01-16 Flour Mill Supply 30"}, run.Entities(Realm, "Bill").Select(AddressOf Head))
            Assert.Contains("Trns date is invalid (13/45/2026)", run.Logged())
        End Using
    End Sub

    'A vendor credit with "Make ALL Credits numbers always positive": the negative amounts of the file are posted positive.
    <Fact>
    Public Sub VendorCreditWithCreditsMadePositive()
        Using run As New ProgramRun
            run.Import("optVendorCredit=True|lstOptSettingsPro[Make ALL Credits numbers always positive]=True|" & Mapped, Header,
                       "Flour Mill Supply,01/15/2026,VC-1,Office Expenses,-20.00,Returned sacks",
                       "Flour Mill Supply,01/15/2026,VC-1,Office Expenses,-5.00,Fee")
            Dim vc = run.Entities(Realm, "VendorCredit").Single()
            Assert.Equal("VC-1 2026-01-15 Flour Mill Supply 25", Head(vc))
            Assert.Equal({"Office Expenses  20 Returned sacks", "Office Expenses  5 Fee"}, Lines(vc))
            Assert.Contains("Transactions added=1, Customers Added=0, Customers Changed=0, Items Added=0, Items Changed=0, Vendors Added=1, ", run.Logged())
        End Using
    End Sub

    'Checks draw on the bank account of the settings; a payee not in the company is refused ("Do not add" is the default
    'for check payees) and nothing is posted for it.
    <Fact>
    Public Sub CheckOfAKnownPayeeAndARefusedOne()
        Using run As New ProgramRun
            run.Seed(Realm, {}, {}, {"Flour Mill Supply"})
            run.Import("optCheck=True|cboAccnt3Default=Checking|" & Mapped, Header,
                       "Flour Mill Supply,01/15/2026,1001,Office Expenses,20.00,Paper",
                       "Flour Mill Supply,01/15/2026,1001,Office Expenses,5.00,Pens",
                       "Stranger,01/17/2026,1002,Office Expenses,7.50,Stamps")
            Dim c = run.Entities(Realm, "Purchase").Single()
            Assert.Equal("1001 2026-01-15 Flour Mill Supply 25 Check Checking ", Card(c))
            Assert.Equal({"Office Expenses  20 Paper", "Office Expenses  5 Pens"}, Lines(c))
            Assert.Single(run.Entities(Realm, "Vendor"))
            Assert.Contains("Unable to determin check payee type name=Stranger", run.Logged())
            Assert.Contains("Transactions added=1, Customers Added=0, Customers Changed=0, Items Added=0, Items Changed=0, Vendors Added=0, Vendors Changed=0, Classes Added=0, Accounts Added=0, Errs=1, ", run.Logged())
        End Using
    End Sub

    'A purchase order (Import Types: Purchase Order) of item lines with qty and cost, row by row (consolidated input).
    <Fact>
    Public Sub PurchaseOrderRowByRow()
        Using run As New ProgramRun
            run.Import("chks(1)=True|chkConsolidatedInputNO=False|optSalesNone=True|cboCol(17)=A|cboCol(35)=B|cboCol(36)=C|cboCol(1)=D|cboCol(4)=E|cboCol(3)=F|cboCol(52)=G",
                       "Vendor,Date,PO,Item,Qty,Cost,Amount", "Flour Mill Supply,01/20/2026,PO-7,Rye Flour,4,12.50,50.00",
                       "Flour Mill Supply,01/20/2026,PO-7,Yeast,2,3.00,6.00")
            Dim po = run.Entities(Realm, "PurchaseOrder").Single()
            Assert.Equal("PO-7 2026-01-20 Flour Mill Supply 56", Head(po))
            Assert.Equal({"Rye Flour 4 50 ", "Yeast 2 6 "}, Lines(po))
            Assert.Equal({"12.5", "3"}, po...<UnitPrice>.Select(Function(p) N(p.Value)))
            Assert.Contains("Transactions added=1, Customers Added=0, Customers Changed=0, Items Added=2, Items Changed=0, Vendors Added=1, ", run.Logged())
        End Using
    End Sub

    'Credit card charges on the card account of the settings; their vendors must be in the company: an unknown one is
    'refused and the charges before and after it are posted.
    <Fact>
    Public Sub CreditCardChargesAndARefusedVendor()
        Using run As New ProgramRun
            run.Seed(Realm, {}, {}, {"Flour Mill Supply", "Grain Traders"}, {"Visa Card"})
            run.Import("chkCreditCard=True|optCreditCardChg=True|cboAccnt3Default=Visa Card|" & Mapped, Header,
                       "Flour Mill Supply,01/21/2026,CC-1,Office Expenses,42.00,Toner",
                       "Flour Mill Supply,01/21/2026,CC-1,Office Expenses,3.00,Paper",
                       "Stranger,01/22/2026,CC-2,Office Expenses,9.00,Gift",
                       "Grain Traders,01/22/2026,CC-3,Office Expenses,8.00,Tape")
            Dim cc = run.Entities(Realm, "Purchase")
            Assert.Equal({"CC-1 2026-01-21 Flour Mill Supply 45 CreditCard Visa Card ", "CC-3 2026-01-22 Grain Traders 8 CreditCard Visa Card "}, cc.Select(AddressOf Card))
            Assert.Equal({"Office Expenses  42 Toner", "Office Expenses  3 Paper"}, Lines(cc(0)))
            Assert.Contains("Vendor Stranger not found in QuickBooks", run.Logged())
            Assert.Contains("Transactions added=2, ", run.Logged())
        End Using
    End Sub

    'With "Skip rows with Blank Amts" a last row with no amount is skipped, and the charge is still posted.
    <Fact>
    Public Sub CreditCardChargeWithASkippedBlankAmountLastRow()
        Using run As New ProgramRun
            run.Seed(Realm, {}, {}, {"Flour Mill Supply"}, {"Visa Card"})
            run.Import("chkCreditCard=True|optCreditCardChg=True|cboAccnt3Default=Visa Card|lstOptSettings[Skip rows with Blank Amts]=True|" & Mapped, Header,
                       "Flour Mill Supply,01/21/2026,CC-1,Office Expenses,42.00,Toner",
                       "Flour Mill Supply,01/21/2026,CC-1,Office Expenses,,Note")
            Dim cc = run.Entities(Realm, "Purchase")
            Assert.Equal({"CC-1 2026-01-21 Flour Mill Supply 42 CreditCard Visa Card "}, cc.Select(AddressOf Card))
            Assert.Equal({"Office Expenses  42 Toner"}, Lines(cc(0)))
        End Using
    End Sub

    'Credit card credits: a negative amount makes a credit (Credit set), a positive one a charge.
    <Fact>
    Public Sub CreditCardCreditsByTheSignOfTheAmount()
        Using run As New ProgramRun
            run.Seed(Realm, {}, {}, {"Flour Mill Supply"}, {"Visa Card"})
            run.Import("chkCreditCard=True|optCreditCardCredit=True|cboAccnt3Default=Visa Card|" & Mapped, Header,
                       "Flour Mill Supply,01/23/2026,R-1,Office Expenses,-12.00,Refund",
                       "Flour Mill Supply,01/24/2026,R-2,Office Expenses,4.00,Rebate")
            Assert.Equal({"R-1 2026-01-23 Flour Mill Supply -12 CreditCard Visa Card true", "R-2 2026-01-24 Flour Mill Supply 4 CreditCard Visa Card "},
                         run.Entities(Realm, "Purchase").Select(AddressOf Card))
            Assert.Contains("Transactions added=2, ", run.Logged())
        End Using
    End Sub

    'The vendors list (row by row): a new vendor is added with its address, phone and e-mail, one in the company changed.
    <Fact>
    Public Sub VendorsList()
        Using run As New ProgramRun
            run.Seed(Realm, {}, {}, {"Flour Mill Supply"})
            run.Import("optSalesNone=True|optVendors=True|chkConsolidatedInputNO=False|cboCol(17)=A|cboCol(19)=B|cboCol(23)=C|cboCol(24)=D|cboCol(25)=E|cboCol(76)=F|cboCol(74)=G",
                       "Vendor,Street,City,State,Zip,Phone,Email", "Grain Traders,9 Silo Ave,Salem,OR,97301,555-0199,sales@grain.example",
                       "Flour Mill Supply,2 Oak St,Eugene,OR,97401,555-0111,")
            Assert.Equal({"Flour Mill Supply 2 Oak St Eugene OR 97401 555-0111 ", "Grain Traders 9 Silo Ave Salem OR 97301 555-0199 sales@grain.example"},
                         run.Entities(Realm, "Vendor").Select(Function(v) String.Join(" ", v.<DisplayName>.Value, v.<BillAddr>.<Line1>.Value, v.<BillAddr>.<City>.Value,
                             v.<BillAddr>.<CountrySubDivisionCode>.Value, v.<BillAddr>.<PostalCode>.Value, v.<PrimaryPhone>.<FreeFormNumber>.Value, v.<PrimaryEmailAddr>.<Address>.Value)))
            Assert.Contains("Vendor Flour Mill Supply  Changed", run.Logged())
            Assert.Contains("Transactions added=0, Customers Added=0, Customers Changed=0, Items Added=0, Items Changed=0, Vendors Added=1, Vendors Changed=1, ", run.Logged())
        End Using
    End Sub

    'Ref no, date, vendor (or payee) and total of a transaction.
    Private Shared Function Head(t As XElement) As String
        Return String.Join(" ", t.<DocNumber>.Value, Left(t.<TxnDate>.Value, 10), If(t.<VendorRef>.<name>.Value, t.<EntityRef>.<name>.Value), N(t.<TotalAmt>.Value))
    End Function

    'A check or credit card purchase: its head, payment type, bank or card account and credit flag.
    Private Shared Function Card(t As XElement) As String
        Return String.Join(" ", Head(t), t.<PaymentType>.Value, t.<AccountRef>.<name>.Value, t.<Credit>.Value)
    End Function

    'Account or item, qty, amount and description of each line.
    Private Shared Function Lines(t As XElement) As String()
        Return t.<Line>.<Line>.Select(Function(l) String.Join(" ", If(l...<AccountRef>.<name>.Value, l...<ItemRef>.<name>.Value), N(l...<Qty>.Value),
                                                              N(l.<Amount>.Value), l.<Description>.Value)).ToArray()
    End Function
End Class
