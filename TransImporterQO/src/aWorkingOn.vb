' Declares numeric codes for each importable transaction and list type, plus shared arrays and a
' string dictionary. Codes run in groups that each end in a None code: AR 0 to 8, AP 9 to 15,
' credit card 16 to 21, other 22 to 26 and lists 27 to 31, followed by inventory adjustment at 32.
Option Strict Off
Option Explicit On

Imports Microsoft.Office.Core
Module aWorkingOn
    Public Const optTrnARNoneEn As Short = 8
    Public Const optTrnReceiptPaymentEn As Short = 7
    Public Const optTrnCreditMemoEn As Short = 6
    Public Const optTrnSalesOrderEn As Short = 5
    Public Const optTrnEstimateEn As Short = 4
    Public Const optTrnStatementChgEn As Short = 3
    Public Const optTrnSalesReceiptEn As Short = 2
    Public Const optTrnInvoicePaymentEn As Short = 1

    Public Const optTrnInvoiceEn As Short = 0

    ''' <summary>
    ''' Constants without an As clause take the type of their literal, so from here on they are
    ''' Integer rather than Short.
    ''' </summary>
    Public Const optTrnAPNoneEn = 15
    Public Const optTrnCheckEn = 14
    Public Const optTrnItemReceiptEn = 13
    Public Const optTrnVendorCreditEn = 12
    Public Const optTrnBillPaymentCheckEn = 11
    Public Const optTrnBillEn = 10
    Public Const optTrnPurchaseOrderEn = 9

    Public Const optTrnCreditCardNoneEn = 21
    Public Const optTrnCreditCardNegIsChargeEn = 20
    Public Const optTrnCreditCardNegIsCreditEn = 19
    Public Const optTrnCreditCartCreditEn = 18
    Public Const optTrnCreditCardChargeEn = 17
    Public Const optTrnCreditCardEn = 16

    Public Const optTrnJournalEntryEn = 22

    Public Const optTrnDepositEn = 23
    Public Const optTrnTransferEn = 24


    Public Const optTrnTimeTrackingEn = 25

    Public Const optTrnOtherNoneEn = 26

    Public Const optTrnCustomerEn = 27
    Public Const optTrnVendorEn = 28


    Public Const optTrnItemsEn = 29
    Public Const optTrnItemAssembliesEn = 30

    Public Const optTrnListNoneEn = 31

    Public Const opTrnInventoryAdjEn = 32 'showing up non AR filter list

    ''' <summary>
    ''' Equals the highest code declared above, inventory adjustment at 32.
    ''' </summary>
    Public Const optTrnMaxEn As Short = 32

    Public OptTrnConAR() As String

    Public optTrnAR() As Boolean

    ''' <summary>
    ''' Created once when the module loads and shared by every caller; keys and values are strings.
    ''' </summary>
    Public AttachConetentDict As New Dictionary(Of String, String)


End Module
