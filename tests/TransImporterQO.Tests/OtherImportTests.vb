Imports System.Xml.Linq

'Importing a CSV file as journal entries, time tracking and tax rates, and with a transaction type column, through the
'program as a user runs it: the settings (ini) a user saved with the type and the column letters, then the file given on
'the command line (imported at start, then the program closes) or selected and Go. Checked in the local service's store,
'the error log and the results window.
Public Class OtherImportTests
    Private Const Realm As String = "9130350000000001"
    'General Journal; date A, entry no B, account C, debit D, credit E.
    Private Const JE As String = "optInvoice=False|optSalesNone=True|chks(12)=True|cboCol(35)=A|cboCol(36)=B|cboCol(49)=C|cboCol(52)=D|cboCol(48)=E"
    Private Const JEHeader As String = "Date,Entry,Account,Debit,Credit"

    'The rows of an entry number make one entry, each debit and credit a line of it; an entry that does not balance is
    'refused by the service and reported, and the entries after it (the last one too) are still posted.
    <Fact>
    Public Sub JournalEntriesOnePerEntryNumberAndAnUnbalancedOneReported()
        Using run As New ProgramRun
            run.Import(JE, JEHeader, "12/01/2026,J1,Checking,100.00,", "12/01/2026,J1,Sales of Product Income,,100.00",
                       "12/02/2026,J2,Office Expenses,40.00,", "12/02/2026,J2,Checking,,35.00",
                       "12/03/2026,J3,Office Expenses,12.50,", "12/03/2026,J3,Services,7.50,", "12/03/2026,J3,Checking,,20.00")
            Assert.Equal({"J1 2026-12-01 Debit Checking 100|Credit Sales of Product Income 100",
                          "J3 2026-12-03 Debit Office Expenses 12.5|Debit Services 7.5|Credit Checking 20"}, run.Entities(Realm, "JournalEntry").Select(AddressOf Entry))
            Assert.Contains("ERROR" & vbTab & "5" & vbTab & "J2" & vbTab & "QuickBooks Do Requested failed", run.Logged())
            Assert.Contains("the journal entry is not balanced (debits 40.00, credits 35)", run.Log())
            Assert.Contains("Transactions added=2, Customers Added=0, Customers Changed=0, Items Added=0, Items Changed=0, Vendors Added=0, Vendors Changed=0, Classes Added=0, Accounts Added=0, Errs=1, ", run.Logged())
        End Using
    End Sub

    'An empty line between the entries of the text file does not end the import: the entry after it is posted too.
    <Fact>
    Public Sub JournalEntryAfterAnEmptyLineIsPosted()
        Using run As New ProgramRun
            run.Import(JE, JEHeader, "12/01/2026,J1,Checking,100.00,", "12/01/2026,J1,Sales of Product Income,,100.00", "",
                       "12/02/2026,J2,Office Expenses,40.00,", "12/02/2026,J2,Checking,,40.00")
            Assert.Equal({"J1", "J2"}, run.Entities(Realm, "JournalEntry").Select(Function(j) j.<DocNumber>.Value))
        End Using
    End Sub

    'Test mode (Order Stepping) asks after each entry: Yes goes on, Cancel ends the import (the entry just sent stays);
    'the results window (the QuickBooks picture of the main window) lists what was counted.
    <Fact>
    Public Sub SteppingCancelEndsTheImportAndResultsShowWhatWasAdded()
        Using run As New ProgramRun
            run.WriteInput(JE & "|chkStepThru=True", "Sample_je.csv", JEHeader, "12/01/2026,J1,Checking,10,", "12/01/2026,J1,Services,,10",
                           "12/02/2026,J2,Checking,20,", "12/02/2026,J2,Services,,20", "12/03/2026,J3,Checking,30,", "12/03/2026,J3,Services,,30")
            run.StartAndConnect()
            run.Click("Go Import$")
            run.Click("^Yes$")
            Assert.True(run.WaitWindow("^Cancel$", 20), run.Log())
            run.Click("^Yes$")
            Threading.Thread.Sleep(1000)
            run.Click("^Cancel$")
            Assert.True(run.WaitWindow("^Canceled - from Stepping ", 20), run.Log())
            run.Click(ProgramRun.MainWindow, 10, 788, 156)
            Assert.True(run.WaitWindow("^Transactions=1  $", 10))
            run.EndWith("^Quit \(Don't save Settings\)$")
            Assert.Equal({"J1", "J2"}, run.Entities(Realm, "JournalEntry").Select(Function(j) j.<DocNumber>.Value))
        End Using
    End Sub

    'A time activity per row for the employee or vendor named; a name in neither list is added as a vendor (the setting
    'of Settings). The hours are h:mm, decimal hours or minutes.
    <Fact>
    Public Sub TimeTrackingForEmployeesAndVendors()
        Using run As New ProgramRun
            run.Seed(Realm, {}, {}, {}, Nothing, {"Dana Reyes"})
            run.Import("optInvoice=False|optSalesNone=True|optTimeTracking=True|cboCol(17)=A|cboCol(35)=B|cboCol(4)=C|cboCol(44)=D|[]|[frmSettings]|optTimeTrackAddIfErrVendor=True",
                       "Name,Date,Hours,Memo", "Dana Reyes,12/03/2026,1:30,Oven repair", "Eli Moss,12/04/2026,2.25,Deliveries", "Dana Reyes,12/05/2026,45,Cleanup")
            Assert.Equal({"2026-12-03 Employee Dana Reyes 1:30 Oven repair", "2026-12-04 Vendor Eli Moss 2:15 Deliveries", "2026-12-05 Employee Dana Reyes 0:45 Cleanup"},
                         run.Entities(Realm, "TimeActivity").Select(Function(t) String.Join(" ", Left(t.<TxnDate>.Value, 10), t.<NameOf>.Value, t.<AnyIntuitObject>.<name>.Value,
                                                                                            t.<Hours>.Value & ":" & t.<Minutes>.Value.PadLeft(2, "0"c), t.<Description>.Value)))
            Assert.Equal({"Eli Moss"}, run.Entities(Realm, "Vendor").Select(Function(v) v.<DisplayName>.Value))
            Assert.Contains("Transactions added=3, Customers Added=0, Customers Changed=0, Items Added=0, Items Changed=0, Vendors Added=1, Vendors Changed=0, Classes Added=0, Accounts Added=0, Errs=0, warnings=0", run.Logged())
        End Using
    End Sub

    'Each row a tax rate of its name and percent, with its tax code (rows one by one: consolidated input off).
    <Fact>
    Public Sub TaxRates()
        Using run As New ProgramRun
            run.Import("optInvoice=False|optSalesNone=True|optTaxRate=True|chkConsolidatedInputNO=False|cboCol(1)=A|cboCol(52)=B|cboCol(55)=C",
                       "Rate,Percent,Agency", "County Tax,1.5,County Revenue", "City Tax,8.25,City Treasurer")
            Assert.Equal({"County Tax 1.5", "City Tax 8.25"}, run.Entities(Realm, "TaxRate").Select(Function(r) r.<Name>.Value & " " & N(r.<RateValue>.Value)))
            Assert.Equal({"TAX", "NON", "County Tax", "City Tax"}, run.Entities(Realm, "TaxCode").Select(Function(c) c.<Name>.Value))
            Assert.Contains("Errs=0, warnings=0", run.Logged())
        End Using
    End Sub

    'A tax rate already in the company (the same file imported again) is kept as it is, with no error.
    <Fact>
    Public Sub TaxRateAlreadyThereIsKept()
        Using run As New ProgramRun
            For i = 1 To 2
                run.Import("optInvoice=False|optSalesNone=True|optTaxRate=True|chkConsolidatedInputNO=False|cboCol(1)=A|cboCol(52)=B|cboCol(55)=C",
                           "Rate,Percent,Agency", "County Tax,1.5,County Revenue")
            Next
            Assert.Equal({"County Tax 1.5"}, run.Entities(Realm, "TaxRate").Select(Function(r) r.<Name>.Value & " " & N(r.<RateValue>.Value)))
            Assert.DoesNotContain("ERROR", run.Logged())
        End Using
    End Sub

    'The transaction type column (Multiple Trans tab, Gold) picks each row's type by its rules; with "Error if not found
    'above" a row no rule fits is reported and left out.
    <Fact>
    Public Sub TypeColumnSwitchesTheTransactionTypePerRow()
        Using run As New ProgramRun
            run.Seed(Realm, {"Alder Street Cafe"}, {"Delivery Fee"}, {})
            run.Import("cboCol(51)=A|cboCol(36)=B|cboCol(35)=C|cboCol(17)=D|cboCol(1)=E|cboCol(4)=F|cboCol(2)=G|cboTrnsType(0)=Invoice|txtTrnsType(0)=INV|" &
                       "chkTrnsTypeActive(0)=True|cboTrnsType(1)=Sales Receipt|txtTrnsType(1)=SR|chkTrnsTypeActive(1)=True|lstOptDyna[Error if not found above]=True",
                       "Type,Ref,Date,Customer,Item,Qty,Price", "INV,1001,12/07/2026,Alder Street Cafe,Delivery Fee,1,25", "SR,2001,12/07/2026,Alder Street Cafe,Delivery Fee,2,25",
                       "XX,3001,12/07/2026,Alder Street Cafe,Delivery Fee,2,25", "INV,1002,12/08/2026,Alder Street Cafe,Delivery Fee,3,25")
            Assert.Equal({"1001 25", "1002 75"}, run.Entities(Realm, "Invoice").Select(Function(i) i.<DocNumber>.Value & " " & N(i.<TotalAmt>.Value)))
            Assert.Equal({"2001 50"}, run.Entities(Realm, "SalesReceipt").Select(Function(i) i.<DocNumber>.Value & " " & N(i.<TotalAmt>.Value)))
            Assert.Contains("ERROR" & vbTab & "4" & vbTab & "Alder Street Cafe" & vbTab & "No Multiple Trans rule fits the transaction type (XX), row=4", run.Logged())
        End Using
    End Sub

    'The trial counts the journal rows read and stops after 200: of 103 two-line entries the first 100 are posted.
    <Fact>
    Public Sub TrialStopsJournalEntriesAtItsRowLimit()
        Using run As New ProgramRun
            run.Import(JE, {JEHeader}.Concat(Enumerable.Range(1, 103).SelectMany(Function(i) {"12/01/2026,T" & i & ",Checking,1,", "12/01/2026,T" & i & ",Services,,1"})).ToArray())
            Assert.Equal(Enumerable.Range(1, 100).Select(Function(i) "T" & i), run.Entities(Realm, "JournalEntry").Select(Function(j) j.<DocNumber>.Value))
            Assert.Contains("Trial max transactions reached", run.Log())
        End Using
    End Sub

    'Import=<file> on the command line points the file list at the file, imports it at start, then the program closes.
    <Fact>
    Public Sub ImportSwitchImportsTheFileAtStart()
        Using run As New ProgramRun
            run.Start("'Import=" & run.WriteInput("cboCol(17)=A|cboCol(35)=B|cboCol(36)=C|cboCol(1)=D|cboCol(4)=E|cboCol(2)=F", "in.csv",
                                                  "Customer,Date,Ref,Item,Qty,Price", "Alder Street Cafe,12/07/2026,1001,Delivery Fee,2,10") & "'")
            run.Click("^Connect$", 120)
            run.EndWith(Nothing)
            Assert.Equal({"1001 20"}, run.Entities(Realm, "Invoice").Select(Function(i) i.<DocNumber>.Value & " " & N(i.<TotalAmt>.Value)))
        End Using
    End Sub

    'Entry no, date and its lines (posting, account, amount).
    Private Shared Function Entry(j As XElement) As String
        Return j.<DocNumber>.Value & " " & Left(j.<TxnDate>.Value, 10) & " " &
            String.Join("|", j.<Line>.<Line>.Select(Function(l) l...<PostingType>.Value & " " & l...<AccountRef>.<name>.Value & " " & N(l.<Amount>.Value)))
    End Function
End Class
