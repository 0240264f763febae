' Holds the program-wide state and constants for posting transactions to QuickBooks Online through
' Intuit's IPP .NET SDK. It covers the service context and data service, a query/add/return/list
' variable per entity, and name and ID caches kept in arrays and Collections. It also defines
' string and numeric codes for transaction kinds, address slots, item kinds and error numbers.
' Members of a VB Module are shared and visible across the project without qualification, so every
' routine reads and writes one copy, and values left by one import remain for the next until
' reassigned. No field is initialized here: Lists, arrays and objects start as Nothing, Booleans
' as False and numbers as zero, and fields typed Object are late-bound.
Option Explicit On

Imports System.Data.SqlClient
Imports System.ComponentModel


Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.Exception
Imports Intuit.Ipp.QueryFilter
Imports Intuit.Ipp.Security
Imports Intuit.Ipp.DataService

Module qbCommonQBOV3


#Region "Variable Declarations"

    ''' <summary>
    ''' Starts False and nothing in this module sets it, so any check that reads it before other
    ''' code assigns it sees categories as unsupported.
    ''' </summary>
    Public ItemCategorySupported As Boolean

    Public QBOIsTrial As Boolean

    ''' <summary>
    ''' Private, so other files see only the combined _dummyURL, never the protocol or host part
    ''' alone.
    ''' </summary>
    Private Const _dummyProtocol As String = "http://"
    Private Const _dummyHost As String = "www.example.com"
    Public Const _dummyURL As String = "http://www.example.com"

    ''' <summary>
    ''' Declared but never created here: it stays Nothing until some code assigns a New List(Of
    ''' JournalEntry), and calling Add before that throws NullReferenceException.
    ''' </summary>
    Public JournalEntryAddsPostNormalLO As List(Of JournalEntry) ' normal journals to post 10/3/13 --lo
    ''' <summary>
    ''' A list of lists, so creating the outer list is not enough; each inner List(Of Line) must
    ''' also be created with New before lines can be added to it.
    ''' </summary>
    Public JEIIPLinesLO As List(Of List(Of Line)) ' split

    ''' <summary>
    ''' The single As clause covers both names, so ThisJEPostNdx and TheJEPostNdx are both Int32 and
    ''' both start at 0.
    ''' </summary>
    Public ThisJEPostNdx, TheJEPostNdx As Int32

    ' to track idle session
    Public TimerIdleLogoff As Int32
    ''' <summary>
    ''' A one-letter code. Under the default Option Compare Binary, the = operator is
    ''' case-sensitive, so a lowercase "n" would not match it.
    ''' </summary>
    Public Const QBConnectionStateNewCon As String = "N"

    ''' <summary>
    ''' Holds a bare file name with no folder, so any code that loads or locates it must supply the
    ''' directory itself.
    ''' </summary>
    Public Const QBODllFn As String = "QBOAPIV3DT.dll"


    Public QBCompanySelectedFromForm As String
    ''' <summary>
    ''' Dynamic array with no bounds: it is Nothing until a ReDim, and calling UBound or indexing it
    ''' before then throws.
    ''' </summary>
    Public QBCompanySelectedFromFormAR() As String

    Public ThisVendorNdx As Int32

    ''' <summary>
    ''' One As clause applies to every name in the list, so ClassPurchase and TemplatePurchase are
    ''' both String; the same holds for the multi-name declarations below.
    ''' </summary>
    Public ClassPurchase, TemplatePurchase As String
    Public ClassSalesLine, ClassSales, TemplateSales As String
    Public ClassPurchaseLine As String

    ' addresses
    Public Const AddrLinesEn As Int16 = 5 ' number of address lines
    ''' <summary>
    ''' Fixed Int16 slot numbers: AddrLinesEn counts five line slots, followed by type 10, note 11,
    ''' county 12, city 13, state 14, zip 15 and country 16, all below the AddrMaxEn bound of 20,
    ''' which leaves 17 to 20 unnamed.
    ''' </summary>
    Public Const AddrTypeEn As Int16 = 10 ' address type
    Public Const AddrNoteEn As Int16 = 11 ' address note
    ''' <summary>
    ''' Defined from AddrNoteEn rather than as a literal, so both names evaluate to 11, and changing
    ''' AddrNoteEn moves this alias with it.
    ''' </summary>
    Public Const AddrNotesEn As Int16 = AddrNoteEn ' address note in QBO5
    Public Const AddrCountyEn As Int16 = 12 ' me.Line4
    Public Const AddrCityEn As Int16 = 13 ' me.City
    Public Const AddrStateEn As Int16 = 14 ' me.State
    ''' <summary>
    ''' The v3 country-subdivision name and the state name are the same value, 14, and they stay
    ''' equal because this one is defined from AddrStateEn.
    ''' </summary>
    Public Const AddrCountrySubDivisionEn As Int16 = AddrStateEn ' qbo v3

    Public Const AddrZipEn As Int16 = 15 ' me.PostalCode
    ''' <summary>
    ''' Same pattern as above: AddrPostalCodeEn follows AddrZipEn, so both evaluate to 15.
    ''' </summary>
    Public Const AddrPostalCodeEn As Int16 = AddrZipEn ' new v3
    Public Const AddrCountryEn As Int16 = 16 ' me.Country
    Public Const AddrMaxEn As Int16 = 20 ' QBO All Addr
    '

    ' from qbCommon
    Public EmployeeRet As Employee
    ''' <summary>
    ''' Typed Object, so every member call on it is late-bound. That needs Option Strict Off, and a
    ''' misspelled member fails only at run time.
    ''' </summary>
    Public WhichRequestMsgSet As Object
    Public TxnIDAR() As String
    ''' <summary>
    ''' Separate from TxnIDAR: each array needs its own ReDim, and nothing in this module keeps the
    ''' two lengths in step.
    ''' </summary>
    Public EditSequenceAR() As String
    Public bEstimatesSupported As Boolean
    Public bCanDoCC As Boolean


    '  objects for v3

    Public TheContext As ServiceContext ' QBO Serv Context
    ''' <summary>
    ''' In the IPP SDK a DataService is constructed from a ServiceContext, and a ServiceContext
    ''' takes a realm ID and a request validator such as an OAuth2RequestValidator. These fields are
    ''' therefore filled in the order validator, context, service, and TheDataService is usable only
    ''' after TheContext is set.
    ''' </summary>
    Public TheDataService As DataService ' service for Entities
    Public _ippRealmOAuthProfile As IppRealmOAuthProfile
    Public oauthValidator As OAuth2RequestValidator
    ''' <summary>
    ''' Same type as _ippRealmOAuthProfile but a separate field; assigning one does not set the
    ''' other.
    ''' </summary>
    Public _ippRealmOAuthProfilex As IppRealmOAuthProfile


#End Region

#Region "Licensing Keys"

    Const TheCyberKeyNG1 As String = "YOUR_KEY_PART_NG1"
    Const TheCyberKey2 As String = "YOUR_KEY_PART_2"
    Const TheCyberKeyNG3 As String = "YOUR_KEY_PART_NG3"
    Const TheCyberKey4 As String = "YOUR_KEY_PART_4"
    Const TheCyberKey5NG As String = "YOUR_KEY_PART_5NG"
    Const TheCyberKey3 As String = "YOUR_KEY_PART_3"

    Const TheCyberKey1 As String = "YOUR_KEY_PART_1"
    Const TheCyberKeyNG2 As String = "YOUR_KEY_PART_NG2"

#End Region

    ''' <summary>
    ''' Spelled out as Intuit.Ipp.Data.Line, which is the same type as the bare Line used elsewhere
    ''' in this module through the Imports.
    ''' </summary>
    Public IPPLineAR As List(Of Intuit.Ipp.Data.Line)
    ''' <summary>
    ''' Int16, so any maximum length stored here is capped at 32767.
    ''' </summary>
    Public CustomerMaxLen As Int16
    Public CustomerQuery As Customer
    ''' <summary>
    ''' Both names are Customer, and they are independent references; setting CustomerRet2 leaves
    ''' CustomerRet as it was.
    ''' </summary>
    Public CustomerRet, CustomerRet2 As Customer
    Public CustomerRetList As List(Of Customer)
    ''' <summary>
    ''' A Visual Basic Collection, so its items are numbered from 1, not 0, unlike the List fields
    ''' in this module; this holds for every Collection declared here.
    ''' </summary>
    Public CustomerCollection As Collection
    Public CustomerEditSequence, CustomerListID, CustomerJob As String


    ' errors for which all we know is there was a XML parse error or WaitFor error
    Public CustomerMsgRet As Object
    Public CustomerMsgCollection As Collection

    'for customer error messages
    Public CustomerMsgAR() As String
    Public CustomerSalesTaxItem As String
    Public CustomerSalesTaxCode As String

    ''' <summary>
    ''' Both start at 0 and are separate from the ThisQBVer constants below; a version check has to
    ''' compare these against those constants explicitly.
    ''' </summary>
    Public qbVerMajor, qbVerMinor As Int16 ' major, minor version numbers for QB Transaction Processor
    ''' <summary>
    ''' Duplicated by qbVerMyMajor and qbVerMyMinor, which carry the same 11 and 0. They are
    ''' independent constants, so a version change must update both pairs.
    ''' </summary>
    Public Const ThisQBVerMajor As Int16 = 11 ' 1.1 means qbfc11
    Public Const ThisQBVerMinor As Int16 = 0 ' 1.0 means qbfc10.dll
    Public Const CountryMaxQBMax As Int16 = 8

    ''' <summary>
    ''' A negative index value, so it can never equal a valid array subscript; it is also distinct
    ''' from ThisItemNdxAlreadyDoneCon further down.
    ''' </summary>
    Public Const ThisItemNdxNotInQB As Int32 = -99999939

    ''' <summary>
    ''' Short is the Visual Basic alias of Int16, so these have the same type as ThisQBVerMajor and
    ''' ThisQBVerMinor.
    ''' </summary>
    Public Const qbVerMyMajor As Short = 11
    Public Const qbVerMyMinor As Short = 0

#Region "Live Keys"

    Public Const xx As String = "YOUR_KEY_XX"

    ' test keys
    Public Const TheConsumerKeyTest As String = "YOUR_CONSUMER_KEY_TEST"
    Public Const xx2 As String = "YOUR_KEY_XX2"
    Public Const TheConsumerSecretTest As String = "YOUR_CONSUMER_SECRET_TEST"
    Public Const xx23 As String = "YOUR_KEY_XX23"

#End Region


    ' QB SDK version info for creating the request message set 
    Public TrnsAdd As Object ' these used by several files to return transaction info

    ' SDK version number maxima
    'most recent version processed here
    Public qbXMLMaxVerMajor, qbXMLMaxVerMinor As Int16
    ''' <summary>
    ''' The SDK's TimeActivity entity holds what the TimeTracking constant below names.
    ''' </summary>
    Public TimeTrackingRet As TimeActivity

    ' AutoApply  2008
    Public Const AutoApplyTrue As String = "TRUE"
    ''' <summary>
    ''' Spelled with a different case from AutoApplyTrue ("TRUE"), so a case-sensitive = comparison
    ''' must use these exact strings.
    ''' </summary>
    Public Const AutoApplyFalse As String = "False"
    Public Const AutoApplyByTxnId As String = "BYTXNID" ' AutoApplyByTxnIdEn
    ''' <summary>
    ''' Chr(34) appends a double quote, giving the 18-character text QuickBooks Terms" (10 letters,
    ''' a space, 5 letters, a space, the quote).
    ''' </summary>
    Public Const QBTermsCon As String = "QuickBooks Terms " & Chr(34)
    ''' <summary>
    ''' Built the same way: 7 letters, a space, 6 letters, a space and a quote, 16 characters in
    ''' all.
    ''' </summary>
    Public Const QBPayMethodCon As String = "Payment Method " & Chr(34)
    ''' <summary>
    ''' Holds the same text as InvoiceFullC, and EstimateC likewise matches EstimateFullC, so a test
    ''' on these values cannot tell the short form from the full form for single-word types.
    ''' </summary>
    Public Const InvoiceC = "Invoice"
    Public Const EstimateC = "Estimate"
    Public Const SalesOrderC = "SalesOrder"
    Public Const SalesReceiptC = "SalesReceipt"
    Public Const ReceivePaymentC = "ReceivePayment"
    Public Const ReceivePaymentFullC = "Receive Payment"
    Public Const CreditMemoC = "CreditMemo"
    Public Const InvoiceFullC = "Invoice"
    Public Const EstimateFullC = "Estimate"
    ''' <summary>
    ''' The full forms put spaces between words, so "Sales Order" here differs from "SalesOrder" in
    ''' SalesOrderC; multi-word types have distinct short and full strings.
    ''' </summary>
    Public Const SalesOrderFullC = "Sales Order"
    Public Const SalesReceiptFullC = "Sales Receipt"
    Public Const CreditMemoFullC = "Credit Memo"
    Public Const JournalEntryFullC = "Journal Entry"
    Public Const StatementChargeFullC = "Statement Charge"
    Public Const StatementChargeC = "StatementCharge"
    ''' <summary>
    ''' Holds "Check" despite its name, and differs from the Check constant ("CHECK") only in case.
    ''' </summary>
    Public Const CreditC As String = "Check"
    ''' <summary>
    ''' Equal to JournalEntryFullC, so both names yield "Journal Entry".
    ''' </summary>
    Public Const JournalC As String = "Journal Entry"

    '
    Public Const Invoice As String = "INVOICE" ' similar to credit memo
    ''' <summary>
    ''' These type codes are all uppercase and some contain spaces (e.g. "CASH SALE"), unlike the
    ''' camel-case values in the group above.
    ''' </summary>
    Public Const Payment As String = "PAYMENT"
    Public Const CashSale As String = "CASH SALE"
    Public Const CreditMemo As String = "CREDIT MEMO" ' similar credit memo
    Public Const GeneralJournal As String = "GENERAL JOURNAL"
    Public Const SalesReceipt As String = "SALES RECEIPT"
    Public Const StatementCharges As String = "STATEMENT CHARGE" ' not QB
    '
    Public Const Estimate As String = "ESTIMATE"
    ''' <summary>
    ''' An abbreviation, "PURCHORD", not the spaced wording the other codes use.
    ''' </summary>
    Public Const PurchaseOrder As String = "PURCHORD"
    Public Const CreditCard As String = "CREDIT CARD"
    ''' <summary>
    ''' "BILLPMT", "BILLPAYMENT" and "BILLPAYMENTCHECK" are three different strings; code matching
    ''' one of them will not match the others.
    ''' </summary>
    Public Const BillPMT As String = "BILLPMT"
    Public Const SalesOrder As String = "SALES ORDER"

    ' vendor credit check and deposit
    Public Const VendorCreditC As String = "Vendor Credit"
    ''' <summary>
    ''' Under binary comparison, "CHECK" and CreditC's "Check" are not equal.
    ''' </summary>
    Public Const Check As String = "CHECK"
    Public Const Deposit As String = "DEPOSIT"
    Public Const BillPaymentCheck As String = "BILLPAYMENTCHECK"
    Public Const BillPayment As String = "BILLPAYMENT"

    '
    Public Const TimeTracking As String = "TimeTracking"
    Public Const Bill As String = "BILL"
    ''' <summary>
    ''' Written without spaces, so "CREDITCARDCHARGE" and "CREDITCARDCREDIT" differ from the
    ''' CreditCard code "CREDIT CARD".
    ''' </summary>
    Public Const CreditCardCharge As String = "CREDITCARDCHARGE"
    Public Const CreditCardCredit As String = "CREDITCARDCREDIT"

    'VendorCredit
    Public VendorCreditAdd, VendorCreditQuery, VendorCreditRet As VendorCredit
    Public VendorCreditRetList As List(Of Intuit.Ipp.Data.VendorCredit)
    Public VendorCreditCollection As Collection
    ''' <summary>
    ''' Int16 elements and an Int16 pointer, so positions above 32767 overflow.
    ''' </summary>
    Public VendorCreditAnsPtrsAR() As Int16
    Public VendorCreditAnsPtr As Int16
    ''' <summary>
    ''' An Int32 pointer, while the cache arrays below are separate String arrays. Each array needs
    ''' its own ReDim; nothing here keeps them the same length.
    ''' </summary>
    Public VendorCreditCachePtr As Int32
    Public VendorCreditCacheRefNoAR() As String
    ''' <summary>
    ''' Dates are kept as text, so comparisons and sorts are by characters, not by calendar order.
    ''' </summary>
    Public VendorCreditCacheDateAR() As String
    Public VendorCreditCacheTxnNOAR() As String
    Public VendorCreditCacheNameAR() As String
    Public VendorCreditCacheListIDAR() As String
    ''' <summary>
    ''' Amounts are held as String; compared as text, "10.00" sorts before "9.00".
    ''' </summary>
    Public VendorCreditCacheAmtAR() As String

    ' BillPyment
    Public BillPaymentCheckAdd As BillPayment
    ''' <summary>
    ''' In the QuickBooks Online API a BillPayment carries a pay type of check or credit card, so
    ''' the check and credit-card variables below share this one type.
    ''' </summary>
    Public BillPaymentCheckRet As BillPayment
    Public BillPaymentCheckRetList As List(Of BillPayment)
    Public BillPaymentCheckQuery As BillPayment
    Public BillPaymentCreditCardAdd As BillPayment


    ' CreditCardCharge
    Public CreditCardChargeAdd As Purchase
    ''' <summary>
    ''' The API's Purchase entity covers checks, cash and credit-card purchases, told apart by its
    ''' payment type. That is why credit-card charges, credit-card credits and checks (CheckQuery
    ''' and the fields after it) are all typed Purchase.
    ''' </summary>
    Public CreditCardChargeQuery As Purchase
    Public CreditCardChargeRet As Purchase
    Public CreditCardChargeRetList As List(Of Purchase)

    '  CreditCardCredit
    Public CreditCardCreditAdd As Purchase
    Public CreditCardCreditQuery As Purchase
    Public CreditCardCreditRet As Purchase
    Public CreditCardCreditRetList As List(Of Purchase)


    ' Credit Card
    Public CreditCardInfo As Object

    ' XLAttachmentAdd pf2XLAttach
    ' XLAttachment pf2XLAttach 
    ' AttachableQuery() pf2XLAttach
    Public AttachableRet As Attachable
    Public AttachableAdd As Attachable


    ' Registry Key variables
    Public Const QBOEKeyCon As String = "Software\Intuit\QBOEQBXMLRP\"
    ''' <summary>
    ''' Value names used with the QBOEKeyCon path, which already ends in a backslash, so a name can
    ''' be appended without adding a separator.
    ''' </summary>
    Public Const QBOEKeyInstallIDCon As String = "InstallationID"
    Public Const QBOEKeyConnTktCon As String = "ConnTkt"

    ' Budget
    Public BudgetAdd, BudgetUpdate, BudgetRet As Budget

    ' Report Programs  6/29/07 & 7/4/07
    Public sRepPgmNamesAR() As String
    Public iRepNdxAR() As Int32
    ''' <summary>
    ''' These report counters and field indexes are Int32 and start at 0 until assigned.
    ''' </summary>
    Public iRepMax As Int32
    Public iRepFDate As Int32
    Public iRepFAmount As Int32
    Public iRepFType As Int32
    Public iRepFRefNo As Int32
    Public iRepFOpenBal As Int32
    Public iRepFQty As Int32
    Public iRepPFCofSales As Int32
    Public iRepFAvgPrice As Int32
    Public QBOpenTimer As Double
    ''' <summary>
    ''' A DateTime field, so it starts at DateTime.MinValue rather than Nothing until assigned.
    ''' </summary>
    Public QBOpenTime As DateTime

    ' Inventory Sites pf2InventorySites
    Public IsInventorySitesSupported As Boolean

    Public TaxCode, TaxNonCode As String
    Public TaxNamesAR() As String
    Public TaxNamesNdx As Int32
    ''' <summary>
    ''' Holds ItemTypeEnum values, not names; it is an array separate from TaxNamesAR and needs its
    ''' own ReDim.
    ''' </summary>
    Public TaxNameTypeAR() As ItemTypeEnum
    Public QBMaxAddrLines As Int16

    Public TaxCodeCollection As Collection
    Public Memo As String
    Public UPC As String
    Public MPN As String
    Public ASin As String
    Public ISBN As String
    Public ProductTaxCode As String
    ' Currency Exchange Rate stuff
    Public CurrencyNameVendor As String
    Public CurrencyNameCustomer As String
    Public CurrencyNameInput As String
    Public CurrencyCodeInput As String
    Public CurrencyCodeCustomer As String
    Public CurrencyCodeVendor As String
    Public CurrencyCustomerNdx As Int16
    Public CurrencyInputNdx As Int16
    Public CurrencyVendorNdx As Int16
    ''' <summary>
    ''' A binary Double, so exchange rates such as 0.1 are not stored exactly.
    ''' </summary>
    Public CurrencyXRateInputDbl As Double
    Public CurrencyHomeName As String
    Public CurrencyHomeCode As String
    Public CurrencyHomeNdx As Int16
    Public CurrencyHomeFormat As String
    Public CurrencyHomeDecDigits As Int16
    ''' <summary>
    ''' Matches CurrencyPurchaseFormat: "0.00" has two decimal places and no grouping, so 1234.5
    ''' formats as "1234.50" and 7 as "7.00".
    ''' </summary>
    Public Const CurrencyPurchaseDecDigits As Int16 = 2
    Public Const CurrencyPurchaseFormat As String = "0.00"
    ''' <summary>
    ''' Two arrays declared in one statement, each with its own As clause; both are String and start
    ''' as Nothing.
    ''' </summary>
    Public RepCustPriceLvlFndAR() As String, RepCustPriceLvlRepAR() As String
    Public RepCustPriceLvlNdx As Int32

    ' Multiple currencies pf2CurrencyCurrency
    Public CurrencyQuery As Currency
    Public CurrencyRet As Currency
    Public CurrencyRetList As List(Of Currency)
    Public CurrencyNameAR() As String
    Public CurrencyCodeAR() As String
    ''' <summary>
    ''' Short here and Int16 for ThisCurrencyNdx are the same type, so either can index the currency
    ''' arrays without conversion.
    ''' </summary>
    Public CurrencyNdx As Short
    Public CurrencyDecPlacesIntAR() As Short
    Public CurrencySymbolAR() As String
    Public CurrencyThousandSepAR() As String
    Public CurrencySysmbolPosAR() As Short
    ''' <summary>
    ''' The currency arrays mix types (String names and codes, Short decimal places and symbol
    ''' positions, Double rates), so each is dimensioned on its own.
    ''' </summary>
    Public CurrencyXRateAR() As Double
    Public CurrencyDecSepAR() As String
    Public ThisCurrencyNdx As Int16
    Public CurrencyCollection As Collection

    'JnlEnt
    Public ORJournalLineList As JournalEntry
    Public JournalEntryCollection As Collection
    Public JournalEntryLinesCollection As Collection
    Public JournalEntryQuery As JournalEntry
    Public JournalEntryRet As JournalEntry
    Public JournalEntryRetList As List(Of JournalEntry)

    ''' <summary>
    ''' The two names share the JournalEntryLineDetail type; in the SDK a detail's posting type
    ''' marks it as a debit or a credit.
    ''' </summary>
    Public JournalCreditLine, JournalDebitLine As JournalEntryLineDetail
    ' OtherListIDs

    Public bQBOthersNotSupported As Boolean 'VSVW
    ''' <summary>
    ''' Every Other marker begins with "--Other", so a StartsWith("--Other") test matches this value
    ''' and all four below, while an exact = test tells them apart.
    ''' </summary>
    Public Const QBOtherNNInd As String = "--Other" ' no longer used. here if used prior vers
    Public Const QBOtherInd As String = "--Other--"
    Public Const QBOther1Ind As String = "--Other1--"
    Public Const QBOther2Ind As String = "--Other2--"
    Public Const QBOther3Ind As String = "--Other3--"

    Public CompanyRet As Company

    Public bIterationNotSupported As Boolean ' to mng vers w/o iteration of Items'
    ' this qbc doesnt need this to work, since the old item scheme now is not used
    ' but some apps call this quietly (before ppd supported again) so leave here

    Public ItemOtherChargeRetList As List(Of Item) ' for other items pf2OtherItemsRet
    Public ItemHandlingListID, ItemDonationsListID, ItemDiscountListID As String
    Public ItemFeesListID, ItemShippingListID, ItemShippingDesc As String
    ''' <summary>
    ''' Both are Object and late-bound, unlike ItemShippingOrType, which is a typed enum.
    ''' </summary>
    Public ItemShippingOrObj, ItemShippingObj As Object
    Public ItemShippingOrType As ItemTypeEnum
    Public ItemOtherListID, ItemOtherDesc As String ' 01/03/09
    Public ItemOtherOrObj, ItemOtherObj As Object
    Public ItemOtherOrType As ItemTypeEnum

    ' item xptrs assigned in Item Query
    Public ItemOtherItemXPtr As Int32, ItemHandlingItemXPtr As Int32, ItemDonationsItemXPtr As Int32, ItemDiscountItemXPtr As Int32
    ''' <summary>
    ''' Int32 pointers that start at 0 until assigned.
    ''' </summary>
    Public ItemShippingItemXPtr As Int32, ItemFeesItemXPtr As Int32

    'msg set lists- for returning PO info
    Public PORespMsgSetCollection, POInvoiceMsgSetCollection As Collection
    Public BillRespMsgSetCollection, BillInvoiceMsgSetCollection As Collection
    Public ReportDataAR(,) As String ' for returning pgm info
    Public ReportTitleAR() As String
    Public ReportColDescAR() As String
    ''' <summary>
    ''' A two-dimensional array: ReDim Preserve can resize only its last dimension, so growing the
    ''' first dimension loses the data. The same applies to ReportDataAR and SalesTaxCodesRateDblAR.
    ''' </summary>
    Public RepDataAR(,) As String ' for returning pgm info
    Public RepTitleAR() As String
    Public RepTotalAR() As String
    Public QBCompanyFileNameCurr As String ' to get current co from QBOpen
    Public QBCompanyFileNameCurrTLG As String ' to get current co from QBOpen

    ' Versions where RetEls and DEs are not supported. must test  before allow.
    Public IncludeRetElNOTSupported As Boolean

    ' data ext on whatever sales form or whaterver "" means take the one programmed here
    Public DataExt As Object
    Public bQBLineDEsNotSupported As Boolean
    Public IncludeRetElementsNOTSupported As Boolean

    ' HostResponse
    Public HostResponse, SupportedVersions As Object
    Public TheTdet, TheLDet As Object
    ''' <summary>
    ''' The String and Double fields in this group are separate copies of returned amounts; updating
    ''' one does not update its counterpart.
    ''' </summary>
    Public Tax2RetFromQBStr As String
    Public sQBRetTxnTaxTotal As String
    Public AmtRetFromQBStr As String
    Public Tax1RetFromQBStr As String
    Public SubTotRetFromQBStr As String 'or net amount
    Public Tax2RetFromQBDbl As Double 'or other tax
    Public TaxTotRetFromQBDbl As Double
    Public AmtRetFromQBDbl As Double
    Public Tax1RetFromQBDbl As Double
    Public SubTotRetFromQBDbl As Double
    Public PreferencesRet As Preferences '
    Public Cust1ListID As String
    Public Cust1Name As String
    Public Cust1Ret As Customer
    Public Cust1ListIDAR() As String
    ''' <summary>
    ''' An array of Customer references alongside the String array Cust1ListIDAR; the two are
    ''' dimensioned separately.
    ''' </summary>
    Public Cust1RetAR() As Customer
    '
    Public CustomerNewName As String
    Public TheCustomerId As String
    Public UseCustomerTerms As String
    Public UseCustomerType As String
    '
    Public qbMaj, qbMin As Int16
    Public CostDbl As Double
    Public CostAmtStr As String
    Public CostAmtDbl As Double
    Public QBCompFile As String ' string the name of the QBCompFile from input file
    Public Doing As String
    Public ClassNameMaxLen As Int16 ' length of a class name field
    Public ReqMinLen As Int16 ' length of a ReqD minor version field

    ' Addresses countries only allowed in new addresses
    Public QBMaxAddrLen As Int16

    Public DocNumWithPrefix As String
    Public UseDocNum As String
    Public UseDocNumPrefix As String
    Public iDocNumMaxLen As Int16
    Public bTaxIsGroup As Boolean

    ' QB Errors
    Public Const InstallQBFC As Boolean = True ' must be true to use QBFC
    ''' <summary>
    ''' 429 and 438 are standard Visual Basic runtime error numbers, so they match what Err.Number
    ''' reports, unlike the large negative QuickBooks codes below.
    ''' </summary>
    Public Const ErrActiveXNotInstalled As Int16 = 429 ' QBFC TK not installed
    Public Const ErrFunctionNotSupported438 As Int16 = 438
    Public Const qbErrNotInVer As Int32 = -2147220725
    Public Const qbErrCommErr As Int32 = -2147220477 ' Comm error
    ''' <summary>
    ''' Same value as qbErrCommErr, -2147220477, so a Select Case cannot tell these two apart.
    ''' </summary>
    Public Const QBErrCouldNotAsIs As Int32 = -2147220477 'VSPJ
    Public Const qbErrStringTooLong As Int32 = -2147220732
    Public Const qbErrQBOEConnNotInstalled As Int32 = -2147220728
    Public Const qbErrNotAuth As Int32 = -2147220460 ' 2147220460  ; a differdent one in QBOE
    Public Const qbErrNotAuth2 As Int32 = -2147220454 ' QBCPUser(2013) trying to call QBOpen
    Public Const qbErrNotOpen As Int32 = -2147220457 ' session not open
    Public Const qbErrNotUp As Int32 = -2147220458 'VSI not open-not up before 10/11/10
    ''' <summary>
    ''' Equal to qbErrNotUp, -2147220458; a test on either name matches both conditions.
    ''' </summary>
    Public Const qbErrNotStarted As Int32 = -2147220458 'VSI error code when QB not running
    Public Const qbErrNeedsConnector As Int32 = -2147220433 'VSI error code when connector req'd
    Public Const qbErrNotUp2 As Int32 = -2147220472 ' not sure what this is. usually seen right after not genned to 8.0
    Public Const qbErrWrongVer As Int32 = -2147220445
    Public Const qbErrOELoginFailed As Int32 = -2147220735 'RR
    ''' <summary>
    ''' Shares -2147220735 with qbErrOELoginFailed, so login failure and the unexpected-tag case
    ''' produce the same number.
    ''' </summary>
    Public Const qbErrOEUnexceptedTag As Int32 = -2147220735 'RR
    Public Country As String
    Public QBCountry As String

    ' Handler option codes
    Public Const qbErrIgnore As Int16 = 530 ' ignore this error (takes string or int) also user can select ignore when given choice
    ''' <summary>
    ''' Handler option codes are small positive Int16 values, so they cannot collide with the
    ''' negative Int32 error codes around them.
    ''' </summary>
    Public Const qbErrNotSupported As Int16 = 1030 ' ignore is error is unsupported feature

    Public Const qbErrOENoConn As Int32 = -2147220448 ' comm error

    ' 501-999 Defined Errors
    Public Const QBErrOETooMany As Short = 540 'RR not defined anywhere/

    ' Customer
    Public Email As String
    Public Desc As String
    Public State As String
    Public City As String
    Public PostalCode As String
    ''' <summary>
    ''' Named Class_Renamed rather than Class, since Class is a reserved word in Visual Basic.
    ''' </summary>
    Public Class_Renamed As String
    Public ShipMethod As String
    Public PhoneNo As String
    Public PhoneNo2 As String
    Public nxtPhoneNo As String
    Public nxtPhoneNo2 As String

    '' QBOE 

    Public RegistryConnTkt As String
    Public RegistryAppLogin As String
    Public RegistryAppID As String
    Public RegistryInstallationID As String

    'Input file version numbers               
    Public Const cAppLoginOld As String = "YOUR_APP_LOGIN" ' old for new qbe 4.0 updates and provision
    Public Const cAppIDOld As String = "YOUR_APP_ID"

    Public Const cAppLogin As String = "YOUR_APP_LOGIN" ' old for new qbe 4.0 updates and provision
    Public Const cAppID As String = "YOUR_APP_ID"



    ' QB Variables
    Public ENConnection As Object ' the ver of connection we use

    Public qbTicket As Object '
    Public qbPost As Object
    Public TrnsAddObj As Object ' used by most TrnsAdd  subs -to call Waitfor and parse response -object
    ''' <summary>
    ''' The typed enum is HowPaySalesTax, while PaySalesTax below is a plain Short that can also
    ''' hold the negative PaySalesTax sentinels.
    ''' </summary>
    Public HowPaySalesTax As PaySalesTaxEnum
    Public PaySalesTax As Short

    '
    Public DefaultNonTaxableSalesTaxCode As String
    Public DefaultItemSalesTax As String
    Public DefaultTaxableSalesTaxCode As String
    Public ZeroSalesTaxName As String ''
    Public ZeroSalesTaxListID As String ' VSPJ
    ' says if ItemListIDAR is alread assigned. created sr QBQuery for 
    Public Const PaySalesTaxDontKnowCon As Short = -33
    Public Const PaySalesTaxDontKnow2Con As Short = -22 ' 'vsph
    ''' <summary>
    ''' The three sentinels, -33, -22 and -11, are distinct negative values within Short range.
    ''' </summary>
    Public Const PaySalesTaxNone As Short = -11
    Public IsNotUsingCustomerTaxCode As Boolean
    Public IsNotUsingVendorTaxCode As Boolean 'VSTV 1/7/11
    Public IsNotUsingAmountsIncludeTax As Boolean 'VSTV 1/7/11

    Public ClassCollection As Collection
    Public ClassName As String
    '
    Public ClassQuery As [Class]
    ''' <summary>
    ''' The brackets around Class let the SDK's Class type be named despite Class being a keyword.
    ''' </summary>
    Public ClassRetList As List(Of [Class])
    Public ClassRet As [Class]
    Public ClassAdd As [Class]

    Public SalesTaxCodeQuery As TaxCode
    Public SalesTaxCodeRet As TaxCode
    Public SalesTaxCodeRetList As List(Of TaxCode)
    Public SalesTaxCodeCollection As Collection
    Public SalesTaxCodesAR() As String
    Public SalesTaxCodeIsTaxableAR() As Boolean
    Public SalesTaxCodeName, upItemTaxCode As String
    Public sTaxNdx As Short
    ''' <summary>
    ''' Indexed by two subscripts; its Double rates pair with SalesTaxCodesAR only through whatever
    ''' index the calling code uses.
    ''' </summary>
    Public SalesTaxCodesRateDblAR(,) As Double
    Public SalesRepNamesAR() As Object
    Public SalesRepInitialsAR() As Object
    Public SalesRepNdx As Short 'Integer
    Public SalesRepCollection As Collection
    Public Rep As String
    Public SalesRepQuery As Object
    Public SalesRepMod As Object 'SalesRepMod
    '
    Public SalesRepRetList As List(Of Object) ' ISalesRepRetListEn Implements
    Public SalesRepRet As Object 'SalesRepRet  IISalesRetEn

    ' PaymentMethodRet and PaymentMethodQuery
    Public PaymethMethodCollection As Collection
    Public PayMethAR() As Object
    Public PayMethListIDAR() As Object
    Public PayMNdx As Int16
    Public PayMethSyncTokenAR() As Object
    ''' <summary>
    ''' A different Collection from PaymethMethodCollection above, despite the similar name; items
    ''' added to one are not in the other.
    ''' </summary>
    Public PaymentMethodCollection As Collection

    '
    Public PaymentMethodQuery As PaymentMethod
    Public PaymentMethodAdd As PaymentMethod
    Public PaymentMethodRetList As List(Of PaymentMethod)
    Public PaymentMethodRet As PaymentMethod

    ' PaymentTxn
    Public PaymentLine As Line

    ' TransactionRet
    Public TransactionCollection As Collection
    ''' <summary>
    ''' Every name in these two statements is Object, so each filter or result is late-bound.
    ''' </summary>
    Public TransactionQuery, TransactionRet, TransactionRetList, TransactionTypeFilter, TransactionModifiedDateRangeFilter, TransactionItemFilter As Object
    Public TransactionFilter, TransactionEntityFilter, TransactionDateRangeFilter, TransactionClassFilter, TransactionAccountFilter As Object

    ' InvoiceLineA
    Public InvoiceLineAdd, orInvoiceLineAdd As Line
    Public InvoiceCollection, InvoiceLineCollection As Collection
    Public InvoiceRetList As List(Of Invoice)

    ' EstimateLineRet EstimateLineAdd EstimateLineGroupRet EstimateLineGroupAdd Estimate
    Public EstimateCollection As Collection
    Public EstimateAdd As Estimate
    Public EstimateLineAdd As Line

    Public EstimateLineRetList As List(Of Line)
    Public EstimateLineRet As Line
    Public EstimateLineGroupRet As Line
    Public orEstimateLineAdd As Line
    Public EstimateLineGroupAdd As Line

    Public EstimateQuery As Estimate
    Public EstimateRetList As List(Of Estimate)
    Public EstimateRet As Estimate
    Public EstimateMod As Estimate

    ' SalesOrderLineRet SalesOrderLineAdd SalesOrderLineGroupRet SalesOrderLineGroupAdd SalesOrder
    Public SalesOrderCollection As Collection
    Public SalesOrderAdd As SalesOrder
    Public SalesOrderLineAdd As Line
    Public SalesOrderLineRet As Line

    Public SalesOrderRet As SalesOrder
    ''' <summary>
    ''' Typed as a list of Line, so it holds line items rather than SalesOrder objects.
    ''' </summary>
    Public SalesOrderRetList As List(Of Line)
    Public SalesOrderLineGroupAdd As Line
    Public SalesOrderMod As SalesOrder
    Public orSalesOrderLineMod As Line
    Public SalesOrderQuery As SalesOrder
    Public SalesOrderLineGroupRet As Line

    ' SalesReceiptLineRet SalesReceiptLineAdd SalesReceiptLineGroupRet SalesReceiptLineGroupAdd SalesReceipt
    Public SalesReceiptCollection As Collection
    Public SalesReceiptAdd As SalesReceipt
    Public SalesReceiptLineAdd As Line
    Public SalesReceiptLineRet As Line
    Public SalesReceiptRet As SalesReceipt
    Public SalesReceiptRetList As List(Of SalesReceipt)
    Public SalesReceiptLineGroupAdd As Line
    Public orSalesReceiptLineAdd As Line
    Public OrSalesReceiptLineRet As Line
    Public SalesReceiptLineCollection As Collection
    ''' <summary>
    ''' SalesReceiptQuery and SalesReceiptMod are typed Line, not SalesReceipt.
    ''' </summary>
    Public SalesReceiptQuery As Line
    Public SalesReceiptLineGroupRet As Line
    Public SalesReceiptMod As Line

    ' CreditMemoLineA
    Public EntityQuery As Object
    Public EntityFilter, OREntityFilter, OREntityRet, OREntityRetList As Object

    Public CreditMemoQuery As CreditMemo
    Public CreditMemoRetList As List(Of CreditMemo)
    Public CreditMemoRet As CreditMemo
    Public CreditMemoLineRet As Line
    Public CreditMemoLineRetList As List(Of Line)
    Public CreditMemoLineCollection As Collection
    Public CreditMemoCollection As Collection
    Public CreditMemoAppliedCollection As Collection
    Public CreditMemoAdd As CreditMemo
    Public orCreditMemoLineAdd, CreditMemoLineAdd As Line
    Public CreditMemoLineGroupAdd As Line

    ' InventoryAdjustment

    Public InventoryAdjustmentQuery, InventoryAdjustmentLineRet, InventoryAdjustmentLineRetList, InventoryAdjustmentRet, InventoryAdjustmentRetList As Object
    Public InventoryAdjustmentCollection, InventoryAdjustmentLineCollection As Collection

    ' Customer
    Public ThisCustomerRet As Customer ' cache returns here until you check for
    Public CustomerAdd As Customer
    Public CustomerMod As Customer
    Public CustomerNm, RealCustomerNm As String 'vscz
    ''' <summary>
    ''' A Short counter, capped at 32767.
    ''' </summary>
    Public CustModCnt As Short
    Public bIsOrigCustNm As Boolean 'vspv
    Public CustTaxCode As String 'vstx
    Public CustTaxItem As String 'vstx

    ' CustomerTypeRet
    Public CustomerTypeAdd, CustomerTypeQuery As Object
    ''' <summary>
    ''' Object-typed lists accept any element; CustomerTypeRetList and VendorTypeRetList are
    ''' separate lists.
    ''' </summary>
    Public CustomerTypeRetList As List(Of Object)
    Public CustomerTypeRet As Object
    Public CustomerTypeCollection As Collection
    Public VendorTypeAdd, VendorTypeQuery As Object
    Public VendorTypeRetList As List(Of Object)
    Public VendorTypeRet As Object
    Public VendorTypeCollection As Collection
    Public CustType As String

    ' Deposit
    Public DepositRet As Deposit
    Public DepositAdd As Deposit
    Public DepositAddAR() As Deposit
    ''' <summary>
    ''' Left as Object while DepositAdd is a typed Deposit.
    ''' </summary>
    Public DepositLineAdd As Object

    ' ReceivePayment
    Public ReceivePaymentRet As Payment
    Public ReceivePaymentRetList As List(Of Payment)
    Public ReceivePaymentQuery As Payment
    Public ReceivePaymentAdd As Payment
    Public ReceivePaymentMod As Payment
    Public AppliedToTxnAdd, AppliedToTxnRet As Object ' AppliedToTxnRet AppliedToTxnAdd
    Public ReceivePaymentCollection As Collection
    Public SetCredit As Object 'SetCredit

    ' PO
    Public POVendorsAR() As String 'VSLS
    Public ThisPOVendorNdx As Short
    Public POVNdx As Short
    Public ThisPONdx As Short
    Public RequestMsgSetPOAR() As Object '
    Public ResponseMsgSetPOAR() As Object ' also to allow return
    Public RequestMsgSetBillAR() As Object '
    ''' <summary>
    ''' These PO and Bill message-set arrays hold Object elements, and each needs its own ReDim.
    ''' </summary>
    Public ResponseMsgSetBIllAR() As Object ' also to allow retu

    ' Vendor'
    Public VendorAdd As Vendor
    Public VendorMod As Vendor
    Public VendorQuery As Vendor
    Public VendorRet As Vendor
    Public VendorRetList As List(Of Vendor)
    Public VendorCollection As Collection

    ' PurchaseOrderLineRet PurchaseOrderLineAdd PurchaseOrderLineGroupRet PurchaseOrderLineGroupAdd PurchaseOrder
    Public PurchaseOrderLineCollection As Collection
    Public PurchaseOrderCollection As Collection
    Public ORPurchaseOrderLineRetList As List(Of Line)
    ''' <summary>
    ''' Typed PurchaseOrder, while the neighbouring OR line list holds Line objects.
    ''' </summary>
    Public ORPurchaseOrderLineRet As PurchaseOrder
    Public orPurchaseOrderLineAdd As Line
    Public PurchaseOrderLineRet As Object '
    Public PurchaseOrderLineAdd As Object ' POLineA

    Public PurchaseOrderQuery As PurchaseOrder
    ''' <summary>
    ''' Holds AccountBasedExpenseLineDetail objects, the detail part of an expense line, not the
    ''' Line objects that ExpenseLineAddList holds.
    ''' </summary>
    Public ExpenseLineRetList As List(Of AccountBasedExpenseLineDetail)
    Public ExpenseLineRet As AccountBasedExpenseLineDetail
    Public PurchaseOrderRetList As List(Of PurchaseOrder)
    Public PurchaseOrderRet As PurchaseOrder
    Public PurchaseOrderMod As PurchaseOrder
    Public PurchaseOrderAdd As PurchaseOrder
    Public PurchaseOrderAddAR() As PurchaseOrder
    Public BillAddAR() As Bill

    ' Item'

    ' ItemLineAdd
    Public ORItemLineAdd As Item
    Public ItemLineAdd As Line ' lao
    Public ItemGroupLineAdd As Line ' lao

    ' ShipMethodRet ShipMethodQuery
    Public ShipMethodAdd, ShipMethodQuery As ShipMethod
    Public ShipMethodRetList As List(Of ShipMethod)
    Public ShipMethodRet As ShipMethod
    Public ShipMethodCollection As Collection

    '
    Public ItemTaxCode, UseItemTaxCode As String 'VSPQ

    ' Item Inventory Add
    Public ItemInventoryAdd As Item
    Public SalesTaxItemsAR() As String   ' VSTT
    ''' <summary>
    ''' The rates are Double and the names are String, in two arrays that are sized separately.
    ''' </summary>
    Public dSalesTaxItemsRateAR() As Double ' VSTT
    Public SalesTaxNdx As Short ' array ptr VSTT

    ' Sales Tax Item
    Public SalesTaxGroupNdx As Short ' VSTQ10
    Public SalesTaxGroupItemsAR() As String ' VSTQ10
    Public ItemSalesTaxGroupRet As Item
    Public ItemSalesTaxCollection As Collection
    Public ItemSalesTaxGroupCollection As Collection
    Public ItemSalesTaxQuery As Item
    Public ItemSalesTaxGroupRetList As List(Of Item)

    ' ItemInventoryModRq | Mod puts BuildAssembly items 
    Public ItemInventoryMod As Item
    Public ItemNonInventoryMod As Item
    ' Item Non Inventory
    Public ItemNonInventoryAdd As Item

    Public ItemInventoryAssemblyRet As Item
    ''' <summary>
    ''' ItemInventoryAssemblyCollection is Object, not Collection; only ItemSubTotalCollection after
    ''' the comma is a Collection.
    ''' </summary>
    Public ItemInventoryAssemblyCollection As Object, ItemSubTotalCollection As Collection
    Public ItemSubTotalRet As Item
    Public BuildAssemblyCollection, ComponentItemLineCollection As Collection
    Public ItemReceiptLineCollection As Collection

    '
    Public ItemServiceMod As Item
    Public ItemObj As Object
    ''' <summary>
    ''' Both limits are Int16 and start at 0 until assigned.
    ''' </summary>
    Public ItemMaxLen, NameMaxLen As Int16
    Public ItemSalesTaxRet, ItemOtherChargeRet As Item
    Public ItemSalesTaxRetList As List(Of Item) 'ItemSalesTaxRet
    Public orItemRetList As List(Of Item)
    Public ORItemRet As Item
    Public ItemQuery As Item
    Public ItemInventoryRet As Item
    Public ItemNonInventoryRet As Item
    Public ItemNonInventoryRetList As List(Of Item)
    Public ItemInventoryRetList As List(Of Item)
    Public ItemDiscountCollection, ItemPaymentCollection As Collection
    Public ItemDiscountQuery As Item
    Public ItemDiscountRetList As List(Of Item)
    Public ItemDiscountRet As Item
    Public ItemFixedAssetRet As Item
    Public ItemPaymentRet As Item
    Public ItemFN As String
    '
    Public ItemServiceAdd As Item
    Public ItemServiceRet As Item

    ' TxnLineDetailA
    Public TxnLineID, TxnId, Template, SyncToken, ListID As String
    '
    Public SalesTxnTxnIDAR() As String
    Public SalesTxnSyncTokenAR() As String
    Public SalesTxnNoAR() As String
    ''' <summary>
    ''' Amounts are stored as text in these sales and purchase transaction arrays, so numeric use
    ''' requires a conversion.
    ''' </summary>
    Public SalesTxnAmtAR() As String
    Public SalesTxnNameAR() As String

    Public SalesTxnPaymentTxnIDAR() As String
    Public SalesTxnPaymentSyncTokenAR() As String
    Public SalesTxnPaymentNoAR() As String
    Public SalesTxnPaymentAmtAR() As String
    Public SalesTxnPaymentNameAR() As String
    '
    Public PurchaseTxnTxnIDAR() As String
    Public PurchaseTxnSyncTokenAR() As String
    Public PurchaseTxnNoAR() As String
    Public PurchaseTxnAmtAR() As String
    Public PurchaseTxnNameAR() As String
    'VersionSupportedCollection
    Public QBMaxVer, QBFCLatestVersion As Double
    Public VersionSupportedAR() As String

    Public EstimateSyncToken As String
    Public EstimateTxnId As String
    Public CustomerIdfromEstimate As String

    ' Check
    Public CheckQuery As Purchase
    Public CheckRet As Purchase
    Public CheckRetList As List(Of Purchase)
    Public CheckAdd As Purchase
    Public CheckCollection As Collection

    Public EstimateLineCollection As Collection

    ' MsgSetResponse
    Public StatusCode As Int32
    Public StatusMessage As String
    Public StatusSeverity As String
    Public Response As Object ' 
    ''' <summary>
    ''' A Short, distinct from the Int32 StatusCode above it.
    ''' </summary>
    Public ResponseType As Short

    ' Bill
    Public BillQuery As Bill
    Public BillFilter As Bill
    Public BillRet As Bill
    Public BillRetList As List(Of Bill) 'msg set sg
    Public BillLineCollection As Collection
    Public BillCollection As Collection
    Public BillAdd As Bill
    Public ExpenseLineAdd As Line '  ExpenseLineA
    ''' <summary>
    ''' A list of Line objects, separate from the single ExpenseLineAdd field; it starts as Nothing.
    ''' </summary>
    Public ExpenseLineAddList As List(Of Line)

    'ItemChangeNOTNeeded 'vstn
    Public ItemChangedNdx As Int32
    Public ThisItemChangedNdx As Int32
    Public ItemChangedNamedAR() As String ' 1/6/11
    Public ItemChangedFNAR() As String ' 1/6/11
    Public ItemChangedListIDAR() As String
    Public ItemChangedMPNAR() As String
    Public ItemChangedDBIDAR() As String ' vsz
    ''' <summary>
    ''' The quantity arrays are Double, the pointers Int32 and the queried flags Boolean, so each
    ''' array in this item-change group is dimensioned on its own.
    ''' </summary>
    Public ItemChangedQtyOnHandAR() As Double
    Public ItemChangedQtyOnPOAR() As Double
    Public ItemChangedQtyOnSOAR() As Double
    Public ItemChangedQtyChangedNotUsedAR() As Double
    Public ItemChangedXPtrAR() As Int32 'VSLM
    Public ItemChangedAlreadyQueriedBolAR() As Boolean 'VSLN

    Public ItemLogicalType As String
    Public Const ItemLogicalTypeNormCon As String = ""
    Public Const ItemLogicalTypeShippingCon As String = "S"
    Public Const ItemLogicalTypeOtherCon As String = "O"
    Public Const ItemLogicalTypeTaxCon As String = "T"
    Public Const ItemLogicalTypeFeesCon As String = "F"
    Public Const ItemLogicalTypeDiscCon As String = "D"
    Public Const ItemLogicalTypePaymentCon As String = "P"
    ''' <summary>
    ''' The only two-character code in this group; a test of just the first character would read
    ''' "ST" as the shipping code "S".
    ''' </summary>
    Public Const ItemLogicalTypeSubTotalCon As String = "ST"
    '
    Public ItemTypeCode As ItemTypeEnum 'bjc
    Public ItemOption As String 'VSZH
    Public ItemOptionsAR() As String ' $VSZH

    ''' <summary>
    ''' A negative sentinel, -9992999, which differs from ThisItemNdxNotInQB (-99999939), so the two
    ''' cases can be told apart.
    ''' </summary>
    Public Const ThisItemNdxAlreadyDoneCon As Int32 = -9992999 ' 'VSPV

    ' ItemGroupLineRet ItemGroupLineAdd ItemGroupRet ItemGroupLineMod
    Public InvoiceLineGroupAdd As Item
    Public ItemGroupLineRet As Item
    Public ItemGroupRet As Item
    ''' <summary>
    ''' The group fields above are typed Item, while InvoiceLineGroupRet further down is a Line.
    ''' </summary>
    Public ItemGroupCollection As Collection

    ' TemplateRet TemplateQuery 
    Public TemplateRet As Object
    Public TemplateRetList As List(Of Object)
    ''' <summary>
    ''' The template fields are late-bound Object values in a List(Of Object), not an SDK type.
    ''' </summary>
    Public TemplateCollection As Collection

    ' EstimateLineRet
    Public EstLineNdx As Short
    Public orEstimateLineRet As Line
    Public estNdx As Short '
    Public ORItemLineRetList As List(Of Line)
    Public ORItemLineRet As Line
    Public OrSalesOrderLineRet As Line
    ''' <summary>
    ''' Object, so its members are resolved at run time.
    ''' </summary>
    Public ResponseList As Object

    ' InvoiceLineRet
    Public orInvoiceLineMod As Line
    Public InvoiceAdd As Invoice ' InvoiceA Invoice
    Public InvoiceLineRet As Line
    Public InvoiceLineGroupRet As Line
    Public orInvoiceLineRet As Line
    Public InvoiceMod As Invoice
    ''' <summary>
    ''' Typed Line like the other sales order line fields, and separate from orSalesOrderLineMod.
    ''' </summary>
    Public orSalesOrderLineAdd As Line

    ' ItemColls
    Public ItemInventoryUpdateCol As Collection
    Public ItemSubNamesCollection As Collection
    Public ItemNonInventoryCollection As Collection
    Public ItemInventoryCollection As Collection
    Public ItemServiceCollection As Collection
    ''' <summary>
    ''' Collections numbered from 1; each one is independent and starts as Nothing.
    ''' </summary>
    Public ItemOtherChargeCollection As Collection

    Public AccountCollection As Collection
    Public AccountRet As Account
    Public AccountNameAR() As String
    Public AccountFNAR() As String
    Public AccountNoAR() As String
    Public AccountTypeStrAR() As String
    Public AccountListIDAR() As String
    ''' <summary>
    ''' AccountTypeEnum values, held in a separate array from the String type names in
    ''' AccountTypeStrAR.
    ''' </summary>
    Public AccountTypeAR() As AccountTypeEnum
    Public AccountNdx As Int32

    ' TxnLineDetailB
    Public PriceStr As String
    Public QtyStr As String
    Public PoNum As String ' Join check2 'vspj
    Public Contact As String
    Public AmtStr As String
    Public SoNum As String
    ''' <summary>
    ''' PriceStr/PriceDbl and QtyStr/QtyDBL are separate text and number copies; setting one does
    ''' not change the other.
    ''' </summary>
    Public QtyDBL As Double
    Public QtyReservedDbl As Double
    Public PriceDbl As Double

    ' TxnLineDetailA
    Public IsSampleCompany As Boolean
    Public LineAmtStr As String
    Public LineAmtDbl As Double ' VSTQ 11
    Public cName As String ' default company name vscm
    Public Terms As String ' vsos
    ''' <summary>
    ''' Object, so it can hold a Date or text; any date arithmetic on it is late-bound.
    ''' </summary>
    Public InvDate As Object
    Public StandardTermsAdd As Term
    Public TermsCollection As Collection
    Public TermsNamesAR() As Object
    ''' <summary>
    ''' Short index, capped at 32767.
    ''' </summary>
    Public TermsNdx As Short
    Public TermsQuery As Term
    Public Term As Term
    Public ORTermsRetList As List(Of Term)
    Public SalesTermTypeEnum As SalesTermTypeEnum
    Public DateDrivenTermsRet As Term

    Public ItemGrp As String
    Public ItemNo As String
    Public Description As String
    Public custNm As String
    Public InvNo As Object
    Public ItemTotAmt As Object
    Public InvAmt As Object
    ''' <summary>
    ''' These four are Object and late-bound.
    ''' </summary>
    Public Pending As Object

    ' CompanyInfo
    Public CompanyPhone As String
    Public CompanyLegalProvince As String
    Public CompanyProvince As String ' my substitute for banks for US companies to match company file data
    Public CompanyLegalState As String
    Public CompanyLegalAddr4 As String
    Public CompanyLegalAddr2 As String
    Public CompanyCountry As String

    Public CompanyState As String
    Public CompanyAddr4 As String
    Public CompanyAddr2 As String
    ''' <summary>
    ''' Both names are String.
    ''' </summary>
    Public CompanyLegalName, QBCompanyName As String
    ' for the country code, which has the same name as its value, too tough to parse.
    Public CompanyAddr1 As String
    Public CompanyAddr3 As String
    Public CompanyCity As String
    Public CompanyPostalCode As String
    Public CompanyLegalAddr1 As String
    Public CompanyLegalAddr3 As String
    Public CompanyLegalCity As String
    Public CompanyLegalPostalCode As String
    Public CompanyWebSite As String
    Public CompanyEmail As String
    Public CompanyFax As String
    '
    Public CompanyLegalCountry As String
    Public CompanyQuery As Company

    Public SalesOrderLineCollection As Collection

    ' RequestMsgSet
    Public RequestMsgSetJE As Object ' JournalEntry
    Public RequestMsgSetBill As Object
    Public RequestMsgSet1 As Object 'general
    Public RequestMsgSetV, RequestMsgSetI, RequestMsgSetD, RequestMsgSetP As Object
    Public RequestMsgSetPurchase As Object ' PurchCombo
    Public RequestMsgSet, RequestMsgSetC, RequestMsgSetQ, RequestMsgSetE, RequestMsgSetTQ As Object
    Public RequestMsgSetX As Object ' line detail also here 
    Public RequestMsgSetPO As Object
    Public RequestMsgSetRpt As Object ' for report
    ''' <summary>
    ''' Request message sets are all Object and late-bound.
    ''' </summary>
    Public RequestMsgSetRefund, RequestMsgSetOn, RequestMsgSetTT, RequestMsgSetVM, RequestMsgSetCheck As Object
    ' Rseponse Msg Sets
    Public ResponseMsgSetJE As Object ' JournalEntry
    Public ResponseMsgSetBill As Object
    Public ResponseMsgSet1 As Object ' general SalesOrderLine
    Public ResponseMsgSetV, ResponseMsgSetI As Object
    Public ResponseMsgSetQ As Object
    Public ResponseMsgSetE As Object
    Public ResponseMsgSet, ResponseMsgSetC As Object
    Public ResponseMsgSetP As Object
    Public ResponseMsgSetPurchase As Object  ' ResponseMsgSetP also set in PurchaseCombo
    Public ResponseMsgSetD As Object
    Public ResponseMsgSetTQ As Object
    Public ResponseMsgSetX As Object
    Public ResponseMsgSetPO As Object  ' PO response msg set
    Public ResponseMsgSetRpt As Object
    ''' <summary>
    ''' Response message sets follow the same pattern, one Object per request set.
    ''' </summary>
    Public ResponseMsgSetRefund, ResponseMsgSetOn, ResponseMsgSetTT, ResponseMsgSetVM, ResponseMsgSetCheck As Object
    ''' <summary>
    ''' One statement declares both the request and response sets for terms as Object.
    ''' </summary>
    Public RequestMsgSetTrm, ResponseMsgSetTrm As Object

    Public RequestMsgSetAR() As Object '
    ''' <summary>
    ''' Object array, Nothing until ReDim.
    ''' </summary>
    Public ResponseMsgSetAR() As Object ' also to allow return

    '' move
    'vsg
    Public InvoiceAddAR() As Invoice
    Public ORInvoiceAddLineAR() As Line
    Public InvoiceLineAddAR() As Line
    Public InvoiceLineGroupAddAR() As Line
    Public ExpenseLineAR As List(Of Line)
    Public SalesLineAR As List(Of Line)
    Public InvoiceQuery As Invoice
    Public InvoiceFilter As Invoice
    Public InvoiceRet As Invoice
    Public rsList As Object
    ''' <summary>
    ''' A Boolean that starts False until other code sets it.
    ''' </summary>
    Public QBOpened As Boolean

    ' public version
    Public Vers As Object
    Public CustFldAR() As String
    ''' <summary>
    ''' Short indexes that start at 0 until assigned.
    ''' </summary>
    Public cf4Indx As Short
    Public CFndx As Short
    Public cf4Cndx As Short
    Public CustFldUserAR() As String
    ''' <summary>
    ''' String array, Nothing until ReDim, and sized separately from CustFldAR and CustFldUserAR.
    ''' </summary>
    Public CustFld4ItemsAR() As String

End Module
