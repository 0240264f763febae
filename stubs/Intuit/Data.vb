' A stand-in for the accounting service SDK's data types (Intuit.Ipp.Data), written for this project.
' Only the types and members the program and its service library use; names, namespaces and enum values as they use them.
' Plain XmlSerializer-friendly classes: the local service (LocalService.vb) stores them as XML.
Namespace Intuit.Ipp.Data

    Public Interface IEntity
    End Interface

    Partial Public Class ModificationMetaData
        Public Property CreateTime As Date
        Public Property LastUpdatedTime As Date
    End Class

    Partial Public Class IntuitEntity
        Implements IEntity
        ''' <summary>
        ''' The SDK's entity classes carry XML attributes that place them in the service schema's
        ''' namespace; this stub's classes have none, so XmlSerializer writes them with no
        ''' namespace.
        ''' </summary>
        Public Property Id As String
        Public Property SyncToken As String
        Public Property MetaData As ModificationMetaData
    End Class

    Partial Public Class ReferenceType
        Public Property name As String
        Public Property [type] As String
        Public Property Value As String
    End Class

    Partial Public Class MemoRef
        Public Property Value As String
    End Class

    Partial Public Class PhysicalAddress
        Public Property Id As String
        Public Property Line1 As String
        Public Property Line2 As String
        Public Property Line3 As String
        Public Property Line4 As String
        Public Property Line5 As String
        Public Property City As String
        Public Property Country As String
        Public Property CountrySubDivisionCode As String
        Public Property PostalCode As String
        Public Property Note As String
    End Class

    Partial Public Class EmailAddress
        Public Property Address As String
    End Class

    Partial Public Class TelephoneNumber
        Public Property FreeFormNumber As String
    End Class

    Partial Public Class WebSiteAddress
        Public Property URI As String
    End Class

    Partial Public Class LinkedTxn
        Public Property TxnId As String
        Public Property TxnType As String
    End Class

    Partial Public Class EntityTypeRef
        Public Property [Type] As EntityTypeEnum
        Public Property TypeSpecified As Boolean
        Public Property EntityRef As ReferenceType
    End Class

    ' ---- lines and line details ----
    Partial Public Class Line
        Public Property Id As String
        Public Property LineNum As String
        Public Property Description As String
        Public Property Amount As Decimal
        Public Property AmountSpecified As Boolean
        Public Property DetailType As LineDetailTypeEnum
        Public Property DetailTypeSpecified As Boolean
        ''' <summary>The line's detail object (SalesItemLineDetail, JournalEntryLineDetail, ...).</summary>
        Public Property AnyIntuitObject As Object
        Public Property LinkedTxn As LinkedTxn()
    End Class

    Partial Public Class SalesItemLineDetail
        Public Property ItemRef As ReferenceType
        Public Property ClassRef As ReferenceType
        Public Property UnitPrice As Decimal
        Public Property UnitPriceSpecified As Boolean
        Public Property Qty As Decimal
        Public Property QtySpecified As Boolean
        Public Property TaxCodeRef As ReferenceType
        Public Property ServiceDate As Date
        Public Property ServiceDateSpecified As Boolean
    End Class

    Partial Public Class ItemBasedExpenseLineDetail
        Public Property ItemRef As ReferenceType
        Public Property ClassRef As ReferenceType
        Public Property UnitPrice As Decimal
        Public Property UnitPriceSpecified As Boolean
        Public Property Qty As Decimal
        Public Property QtySpecified As Boolean
        Public Property CustomerRef As ReferenceType
        Public Property TaxCodeRef As ReferenceType
        Public Property BillableStatus As BillableStatusEnum
        Public Property BillableStatusSpecified As Boolean
    End Class

    Partial Public Class AccountBasedExpenseLineDetail
        Public Property AccountRef As ReferenceType
        Public Property ClassRef As ReferenceType
        Public Property CustomerRef As ReferenceType
        Public Property TaxCodeRef As ReferenceType
        Public Property BillableStatus As BillableStatusEnum
        Public Property BillableStatusSpecified As Boolean
    End Class

    Partial Public Class JournalEntryLineDetail
        Public Property PostingType As PostingTypeEnum
        Public Property PostingTypeSpecified As Boolean
        Public Property AccountRef As ReferenceType
        Public Property ClassRef As ReferenceType
        Public Property DepartmentRef As ReferenceType
        Public Property Entity As EntityTypeRef
    End Class

    Partial Public Class DiscountLineDetail
        Public Property PercentBased As Boolean
        Public Property DiscountPercent As Decimal
    End Class

    Partial Public Class TxnTaxDetail
        Public Property TxnTaxCodeRef As ReferenceType
        Public Property TotalTax As Decimal
        Public Property TotalTaxSpecified As Boolean
        Public Property TaxLine As Line()
    End Class

    ' ---- transactions ----
    Partial Public Class Transaction
        Inherits IntuitEntity
        Public Property DocNumber As String
        Public Property TxnDate As Date
        Public Property TxnDateSpecified As Boolean
        Public Property PrivateNote As String
        Public Property DepartmentRef As ReferenceType
        Public Property Line As Line()
        Public Property TxnTaxDetail As TxnTaxDetail
        Public Property LinkedTxn As LinkedTxn()
    End Class

    Partial Public Class SalesTransaction
        Inherits Transaction
        Public Property CustomerRef As ReferenceType
        Public Property CustomerMemo As MemoRef
        Public Property BillAddr As PhysicalAddress
        Public Property ShipAddr As PhysicalAddress
        Public Property ClassRef As ReferenceType
        Public Property SalesTermRef As ReferenceType
        Public Property DueDate As Date
        Public Property DueDateSpecified As Boolean
        Public Property ShipMethodRef As ReferenceType
        Public Property ShipDate As Date
        Public Property ShipDateSpecified As Boolean
        Public Property TrackingNum As String
        Public Property TotalAmt As Decimal
        Public Property TotalAmtSpecified As Boolean
        Public Property Balance As Decimal
        Public Property BalanceSpecified As Boolean
        Public Property ARAccountRef As ReferenceType
        Public Property DepositToAccountRef As ReferenceType
        Public Property PaymentMethodRef As ReferenceType
        Public Property PaymentRefNum As String
        Public Property TemplateRef As ReferenceType
        Public Property PrintStatus As PrintStatusEnum
        Public Property PrintStatusSpecified As Boolean
        Public Property EmailStatus As EmailStatusEnum
        Public Property EmailStatusSpecified As Boolean
    End Class

    Partial Public Class Invoice
        Inherits SalesTransaction
    End Class

    Partial Public Class SalesReceipt
        Inherits SalesTransaction
    End Class

    Partial Public Class CreditMemo
        Inherits SalesTransaction
    End Class

    Partial Public Class Estimate
        Inherits SalesTransaction
    End Class

    Partial Public Class SalesOrder
        Inherits SalesTransaction
    End Class

    Partial Public Class PurchaseByVendor
        Inherits Transaction
        Public Property VendorRef As ReferenceType
        Public Property APAccountRef As ReferenceType
        Public Property SalesTermRef As ReferenceType
        Public Property DueDate As Date
        Public Property DueDateSpecified As Boolean
        Public Property TotalAmt As Decimal
        Public Property TotalAmtSpecified As Boolean
    End Class

    Partial Public Class Bill
        Inherits PurchaseByVendor
        Public Property Balance As Decimal
        Public Property BalanceSpecified As Boolean
    End Class

    Partial Public Class VendorCredit
        Inherits PurchaseByVendor
    End Class

    Partial Public Class PurchaseOrder
        Inherits PurchaseByVendor
        Public Property VendorAddr As PhysicalAddress
        Public Property ShipAddr As PhysicalAddress
        Public Property ShipMethodRef As ReferenceType
    End Class

    ''' <summary>Check, credit card charge and credit card credit.</summary>
    Partial Public Class Purchase
        Inherits Transaction
        Public Property AccountRef As ReferenceType
        Public Property PaymentType As PaymentTypeEnum
        Public Property PaymentTypeSpecified As Boolean
        Public Property EntityRef As ReferenceType
        Public Property Credit As Boolean
        Public Property CreditSpecified As Boolean
        Public Property RemitToAddr As PhysicalAddress
        Public Property PaymentMethodRef As ReferenceType
        Public Property PrintStatus As PrintStatusEnum
        Public Property PrintStatusSpecified As Boolean
        Public Property TotalAmt As Decimal
        Public Property TotalAmtSpecified As Boolean
    End Class

    Partial Public Class Payment
        Inherits Transaction
        Public Property CustomerRef As ReferenceType
        Public Property ARAccountRef As ReferenceType
        Public Property DepositToAccountRef As ReferenceType
        Public Property PaymentMethodRef As ReferenceType
        Public Property PaymentRefNum As String
        Public Property TotalAmt As Decimal
        Public Property TotalAmtSpecified As Boolean
        Public Property UnappliedAmt As Decimal
        Public Property UnappliedAmtSpecified As Boolean
    End Class

    Partial Public Class BillPayment
        Inherits Transaction
        Public Property VendorRef As ReferenceType
        Public Property APAccountRef As ReferenceType
        Public Property TotalAmt As Decimal
        Public Property TotalAmtSpecified As Boolean
    End Class

    Partial Public Class JournalEntry
        Inherits Transaction
    End Class

    Partial Public Class Deposit
        Inherits Transaction
        Public Property DepositToAccountRef As ReferenceType
        Public Property TotalAmt As Decimal
        Public Property TotalAmtSpecified As Boolean
    End Class

    Partial Public Class TimeActivity
        Inherits IntuitEntity
        Public Property TxnDate As Date
        Public Property TxnDateSpecified As Boolean
        Public Property [NameOf] As TimeActivityEmployeeTypeEnum
        Public Property NameOfSpecified As Boolean
        ''' <summary>The employee or vendor the time is for.</summary>
        Public Property AnyIntuitObject As ReferenceType
        Public Property CustomerRef As ReferenceType
        Public Property ItemRef As ReferenceType
        Public Property ClassRef As ReferenceType
        Public Property DepartmentRef As ReferenceType
        Public Property BillableStatus As BillableStatusEnum
        Public Property BillableStatusSpecified As Boolean
        Public Property HourlyRate As Decimal
        Public Property HourlyRateSpecified As Boolean
        Public Property Hours As Integer
        Public Property HoursSpecified As Boolean
        Public Property Minutes As Integer
        Public Property MinutesSpecified As Boolean
        Public Property Description As String
    End Class

    ' ---- names and lists ----
    Partial Public Class Customer
        Inherits IntuitEntity
        Public Property DisplayName As String
        Public Property CompanyName As String
        Public Property Title As String
        Public Property GivenName As String
        Public Property MiddleName As String
        Public Property FamilyName As String
        Public Property Suffix As String
        Public Property PrintOnCheckName As String
        Public Property FullyQualifiedName As String
        Public Property Active As Boolean
        Public Property ActiveSpecified As Boolean
        Public Property PrimaryEmailAddr As EmailAddress
        Public Property PrimaryPhone As TelephoneNumber
        Public Property AlternatePhone As TelephoneNumber
        Public Property Mobile As TelephoneNumber
        Public Property Fax As TelephoneNumber
        Public Property WebAddr As WebSiteAddress
        Public Property BillAddr As PhysicalAddress
        Public Property ShipAddr As PhysicalAddress
        Public Property Notes As String
        Public Property Job As Boolean
        Public Property JobSpecified As Boolean
        Public Property ParentRef As ReferenceType
        Public Property Level As Integer
        Public Property LevelSpecified As Boolean
        Public Property Taxable As Boolean
        Public Property TaxableSpecified As Boolean
        Public Property SalesTermRef As ReferenceType
        Public Property PaymentMethodRef As ReferenceType
        Public Property ResaleNum As String
        Public Property Balance As Decimal
        Public Property BalanceSpecified As Boolean
    End Class

    Partial Public Class Vendor
        Inherits IntuitEntity
        Public Property DisplayName As String
        Public Property CompanyName As String
        Public Property Title As String
        Public Property GivenName As String
        Public Property MiddleName As String
        Public Property FamilyName As String
        Public Property Suffix As String
        Public Property PrintOnCheckName As String
        Public Property Active As Boolean
        Public Property ActiveSpecified As Boolean
        Public Property PrimaryEmailAddr As EmailAddress
        Public Property PrimaryPhone As TelephoneNumber
        Public Property AlternatePhone As TelephoneNumber
        Public Property Mobile As TelephoneNumber
        Public Property Fax As TelephoneNumber
        Public Property WebAddr As WebSiteAddress
        Public Property BillAddr As PhysicalAddress
        Public Property AcctNum As String
        Public Property TaxIdentifier As String
        Public Property Vendor1099 As Boolean
        Public Property Vendor1099Specified As Boolean
        Public Property TermRef As ReferenceType
        Public Property BillRate As Decimal
        Public Property BillRateSpecified As Boolean
        Public Property Balance As Decimal
        Public Property BalanceSpecified As Boolean
    End Class

    Partial Public Class Employee
        Inherits IntuitEntity
        Public Property DisplayName As String
        Public Property Title As String
        Public Property GivenName As String
        Public Property MiddleName As String
        Public Property FamilyName As String
        Public Property Suffix As String
        Public Property PrintOnCheckName As String
        Public Property Active As Boolean
        Public Property ActiveSpecified As Boolean
        Public Property PrimaryEmailAddr As EmailAddress
        Public Property PrimaryPhone As TelephoneNumber
        Public Property Mobile As TelephoneNumber
        Public Property PrimaryAddr As PhysicalAddress
        Public Property EmployeeNumber As String
        Public Property BillRate As Decimal
        Public Property BillRateSpecified As Boolean
    End Class

    Partial Public Class Item
        Inherits IntuitEntity
        Public Property Name As String
        Public Property Sku As String
        Public Property Description As String
        Public Property Active As Boolean
        Public Property ActiveSpecified As Boolean
        Public Property SubItem As Boolean
        Public Property SubItemSpecified As Boolean
        Public Property ParentRef As ReferenceType
        Public Property Level As Integer
        Public Property LevelSpecified As Boolean
        Public Property FullyQualifiedName As String
        Public Property Taxable As Boolean
        Public Property TaxableSpecified As Boolean
        Public Property UnitPrice As Decimal
        Public Property UnitPriceSpecified As Boolean
        Public Property [Type] As ItemTypeEnum
        Public Property TypeSpecified As Boolean
        Public Property IncomeAccountRef As ReferenceType
        Public Property PurchaseDesc As String
        Public Property PurchaseCost As Decimal
        Public Property PurchaseCostSpecified As Boolean
        Public Property ExpenseAccountRef As ReferenceType
        Public Property AssetAccountRef As ReferenceType
        Public Property TrackQtyOnHand As Boolean
        Public Property TrackQtyOnHandSpecified As Boolean
        ''' <summary>
        ''' The SDK's Item also has the QtyOnHand amount that this flag belongs to; this stub has
        ''' only the flag, so a quantity on hand cannot be carried.
        ''' </summary>
        Public Property QtyOnHandSpecified As Boolean
        Public Property InvStartDate As Date
        Public Property InvStartDateSpecified As Boolean
        Public Property SalesTaxCodeRef As ReferenceType
    End Class

    Partial Public Class Account
        Inherits IntuitEntity
        Public Property Name As String
        Public Property SubAccount As Boolean
        Public Property SubAccountSpecified As Boolean
        Public Property ParentRef As ReferenceType
        Public Property Description As String
        Public Property FullyQualifiedName As String
        Public Property Active As Boolean
        Public Property ActiveSpecified As Boolean
        Public Property AccountType As AccountTypeEnum
        Public Property AccountTypeSpecified As Boolean
        Public Property AccountSubType As String
        Public Property AcctNum As String
    End Class

    Partial Public Class Term
        Inherits IntuitEntity
        Public Property Name As String
        Public Property Active As Boolean
        Public Property ActiveSpecified As Boolean
        ''' <summary>"STANDARD" or "DATE_DRIVEN".</summary>
        Public Property [Type] As String
        Public Property DueDays As Integer
    End Class

    Partial Public Class PaymentMethod
        Inherits IntuitEntity
        Public Property Name As String
        Public Property Active As Boolean
        Public Property ActiveSpecified As Boolean
        ''' <summary>"CREDIT_CARD" or "NON_CREDIT_CARD".</summary>
        Public Property [Type] As String
    End Class

    Partial Public Class TaxCode
        Inherits IntuitEntity
        Public Property Name As String
        Public Property Description As String
        Public Property Active As Boolean
        Public Property ActiveSpecified As Boolean
        Public Property Taxable As Boolean
        Public Property TaxableSpecified As Boolean
    End Class

    Partial Public Class TaxRate
        Inherits IntuitEntity
        Public Property Name As String
        Public Property Description As String
        Public Property Active As Boolean
        Public Property ActiveSpecified As Boolean
        Public Property RateValue As Decimal
        Public Property RateValueSpecified As Boolean
        Public Property AgencyRef As ReferenceType
    End Class

    Partial Public Class [Class]
        Inherits IntuitEntity
        Public Property Name As String
        Public Property SubClass As Boolean
        Public Property SubClassSpecified As Boolean
        Public Property ParentRef As ReferenceType
        Public Property FullyQualifiedName As String
        Public Property Active As Boolean
        Public Property ActiveSpecified As Boolean
    End Class

    Partial Public Class Department
        Inherits IntuitEntity
        Public Property Name As String
        Public Property SubDepartment As Boolean
        Public Property SubDepartmentSpecified As Boolean
        Public Property ParentRef As ReferenceType
        Public Property FullyQualifiedName As String
        Public Property Active As Boolean
        Public Property ActiveSpecified As Boolean
    End Class

    Partial Public Class Currency
        Inherits IntuitEntity
        Public Property Name As String
        Public Property Code As String
        Public Property Active As Boolean
        Public Property ActiveSpecified As Boolean
    End Class

    Partial Public Class ShipMethod
        Inherits IntuitEntity
        Public Property Name As String
        Public Property Active As Boolean
        Public Property ActiveSpecified As Boolean
    End Class

    ' ---- company ----
    Partial Public Class Company
        Inherits IntuitEntity
        Public Property CompanyName As String
        Public Property LegalName As String
        Public Property CompanyAddr As PhysicalAddress
        Public Property LegalAddr As PhysicalAddress
        Public Property Email As EmailAddress
        Public Property PrimaryPhone As TelephoneNumber
        Public Property Fax As TelephoneNumber
        Public Property WebSite As WebSiteAddress
        Public Property EmployerId As String
    End Class

    Partial Public Class CompanyInfo
        Inherits IntuitEntity
        Public Property CompanyName As String
        Public Property LegalName As String
        Public Property CompanyAddr As PhysicalAddress
        Public Property LegalAddr As PhysicalAddress
        Public Property Country As String
        Public Property Email As EmailAddress
        Public Property PrimaryPhone As TelephoneNumber
        Public Property WebAddr As WebSiteAddress
        Public Property EmployerId As String
        Public Property CompanyStartDate As Date
    End Class

    Partial Public Class CompanyAccountingPrefs
        Public Property UseAccountNumbers As Boolean
    End Class

    Partial Public Class SalesFormsPrefs
        Public Property CustomTxnNumbers As Boolean
    End Class

    Partial Public Class TaxPrefs
        Public Property UsingSalesTax As Boolean
        Public Property PartnerTaxEnabled As Boolean
    End Class

    Partial Public Class CurrencyPrefs
        Public Property MultiCurrencyEnabled As Boolean
        Public Property HomeCurrency As ReferenceType
    End Class

    Partial Public Class Preferences
        Inherits IntuitEntity
        Public Property AccountingInfoPrefs As CompanyAccountingPrefs
        Public Property SalesFormsPrefs As SalesFormsPrefs
        Public Property TaxPrefs As TaxPrefs
        Public Property CurrencyPrefs As CurrencyPrefs
    End Class

    ' ---- budgets and attachments ----
    Partial Public Class Budget
        Inherits IntuitEntity
        Public Property Name As String
        Public Property StartDate As Date
        Public Property EndDate As Date
        Public Property BudgetType As BudgetTypeEnum
        Public Property BudgetTypeSpecified As Boolean
        Public Property BudgetEntryType As BudgetEntryTypeEnum
        Public Property BudgetEntryTypeSpecified As Boolean
        Public Property BudgetDetail As BudgetDetail()
        Public Property Active As Boolean
        Public Property ActiveSpecified As Boolean
    End Class

    Partial Public Class BudgetDetail
        Public Property BudgetDate As Date
        Public Property BudgetDateSpecified As Boolean
        Public Property Amount As Decimal
        Public Property AmountSpecified As Boolean
        Public Property AccountRef As ReferenceType
        Public Property CustomerRef As ReferenceType
        Public Property ClassRef As ReferenceType
        Public Property DepartmentRef As ReferenceType
    End Class

    Partial Public Class Attachable
        Inherits IntuitEntity
        Public Property FileName As String
        Public Property Note As String
    End Class

    ' ---- enums (the service SDK's names and numeric values) ----
    Public Enum AccountTypeEnum
        Bank = 0
        AccountsReceivable = 1
        OtherCurrentAsset = 2
        FixedAsset = 3
        OtherAsset = 4
        AccountsPayable = 5
        CreditCard = 6
        OtherCurrentLiability = 7
        LongTermLiability = 8
        Equity = 9
        Income = 10
        CostofGoodsSold = 11
        Expense = 12
        OtherIncome = 13
        OtherExpense = 14
        NonPosting = 15
    End Enum

    Public Enum ItemTypeEnum
        Assembly = 0
        Category = 1
        FixedAsset = 2
        Group = 3
        Inventory = 4
        NonInventory = 5
        OtherCharge = 6
        Payment = 7
        Service = 8
        Subtotal = 9
        Discount = 10
        Tax = 11
        TaxGroup = 12
        Bundle = 13
    End Enum

    Public Enum PostingTypeEnum
        Credit = 0
        Debit = 1
    End Enum

    Public Enum PaymentTypeEnum
        Cash = 0
        Check = 1
        CreditCard = 2
        Expense = 3
        Other = 4
    End Enum

    ''' <summary>Upper-case names, so that ToString equals the text of Term.Type.</summary>
    Public Enum SalesTermTypeEnum
        DATE_DRIVEN = 0
        STANDARD = 1
    End Enum

    Public Enum PaySalesTaxEnum
        Annually = 0
        Monthly = 1
        Quarterly = 2
    End Enum

    Public Enum BudgetEntryTypeEnum
        Yearly = 0
        Quarterly = 1
        Monthly = 2
    End Enum

    Public Enum BudgetTypeEnum
        ProfitAndLoss = 0
        BalanceSheet = 1
    End Enum

    Public Enum LineDetailTypeEnum
        PaymentLineDetail = 0
        DiscountLineDetail = 1
        TaxLineDetail = 2
        SalesItemLineDetail = 3
        SubTotalLineDetail = 4
        DescriptionOnly = 5
        ItemBasedExpenseLineDetail = 6
        AccountBasedExpenseLineDetail = 7
        DepositLineDetail = 8
        JournalEntryLineDetail = 9
        GroupLineDetail = 10
    End Enum

    Public Enum BillableStatusEnum
        Billable = 0
        NotBillable = 1
        HasBeenBilled = 2
    End Enum

    Public Enum EntityTypeEnum
        Customer = 0
        Employee = 1
        Job = 2
        Other = 3
        Vendor = 4
    End Enum

    Public Enum PrintStatusEnum
        NotSet = 0
        NeedToPrint = 1
        PrintComplete = 2
    End Enum

    Public Enum EmailStatusEnum
        NotSet = 0
        NeedToSend = 1
        EmailSent = 2
    End Enum

    Public Enum TimeActivityEmployeeTypeEnum
        Employee = 0
        Other = 1
        Vendor = 2
    End Enum

End Namespace
