' Holds the program-wide state of the importer: numeric constants that name positions in option
' lists, combo boxes, tab pages and column mappings, plus public variables and arrays that carry
' the current transaction, lookup tables and open forms between routines. Every member sits in a
' Module and most are Public, so each is a single shared copy, reachable by bare name from
' anywhere in the program, that lives for the whole run. Arrays are declared without bounds, so
' each stays Nothing until it is ReDim'd or assigned. Scalars start at their type defaults: False,
' 0, Nothing or the minimum Date.
Option Strict Off
Option Explicit On

Imports System.Math
Imports DevDefined.OAuth
Imports Intuit.Ipp.Data

Partial Module aTransImporterM
    ''' <summary>
    ''' These run-state flags start False. A value set in one routine stays visible to every other
    ''' routine until something resets it, because there is only one copy.
    ''' </summary>
    Public DoingFSWInstantMonitoring As Boolean
    Public RunningFileNowBol As Boolean
    ''' <summary>
    ''' The dictionary is declared without New, so it is Nothing until assigned, and calling Add or
    ''' using the indexer before then throws. With the default String comparer, keys match
    ''' case-sensitively, so "Amount" and "amount" would be separate entries.
    ''' </summary>
    Public HdrNames2ColumnNamesDict As Dictionary(Of String, String)
    ''' <summary>
    ''' DynaSwitchSignBol and DynaNotDoneThisRow are plain shared Booleans. Whatever one row sets
    ''' remains in place for the next row unless it is cleared between rows.
    ''' </summary>
    Public DynaSwitchSignBol As Boolean
    Public DynaNotDoneThisRow As Boolean
    ''' <summary>
    ''' This is an unbounded String array. Reading an element before it is ReDim'd or assigned
    ''' throws NullReferenceException.
    ''' </summary>
    Public CFData1PerLineAR() As String

    ''' <summary>
    ''' Each lookup constant is a zero-based position in one option list, running from 0 to 33. The
    ''' values are literals rather than being computed from each other, so inserting a position
    ''' means renumbering every later constant by hand.
    ''' </summary>
    Public Const lstOptLookupClassEn As Short = 0S
    Public Const lstOptLookupLineClassEn As Short = 1S
    Public Const lstOptLookupItemEn As Short = 2S
    Public Const lstOptLookupAccntExpEn As Short = 3S
    Public Const lstOptLookupNameEn As Short = 4S
    Public Const lstOptLookupCustomerNameEn As Short = 5S
    Public Const lstOptLookupDepositToAccntEn As Short = 5S
    Public Const lstOptLookupCountriesEn As Short = 6S
    Public Const lstOptLookupCustomerTypeEn As Short = 7S
    Public Const lstOptLookupIncomeAccntEn As Short = 8S
    Public Const lstOptLookupItemOptionsEn As Short = 9S
    Public Const lstOptLookupItemTypeEn As Short = 10S
    Public Const lstOptLookupOrderStatusCodesEn As Short = 11S
    Public Const lstOptLookupPaymentMethodEn As Short = 12S
    Public Const lstOptLookupRepEn As Short = 13S
    Public Const lstOptLookupShippingMethodEn As Short = 14S
    Public Const lstOptLookupTaxItemEn As Short = 15S
    Public Const lstOptLookupTermsEn As Short = 16S
    Public Const lstOptLookupVendorEn As Short = 17S
    Public Const lstOptLookupPaymentStatusEn As Short = 18S
    Public Const lstOptLookupCouponCodeEn As Short = 19S
    Public Const lstOptLookupCurrencyCodeEn As Short = 20S
    Public Const lstOptLookupCurrencyNameEn As Short = 21S
    Public Const lstOptLookupSalesTaxAccntEn As Short = 22S
    Public Const lstOptLookupReplCustomerPriceLvlEn As Short = 23S
    Public Const lstOptLookupJobStatusEn As Short = 24S
    Public Const lstOptLookupJobTypeEn As Short = 25S
    Public Const lstOptLookupJobNameEn As Short = 26S
    Public Const lstOptLookupBStateEn As Short = 27S
    Public Const lstOptLookupSStateEn As Short = 28S
    Public Const lstOptLookupCustTypeFromItemEn As Short = 29S  'LookupCustTypeFromItem() lkupGetCustType
    Public Const lstOptLookupRepPaymentItemEn As Short = 30S  'LookupPaymentItem() lkupGetPaymentItem
    Public Const lstOptLookupRepInventorySiteEn As Short = 31S
    Public Const lstOptLookupRepCompanyEn As Short = 32S
    Public Const lstOptLookupRepTrnsTypeEn As Short = 33S

    ''' <summary>
    ''' These are shared slots for a pick result. PickReturnIndex defaults to 0, which is also a
    ''' valid first position, so a 0 on its own cannot show that nothing was chosen.
    ''' </summary>
    Public PickReturnValue As String
    Public PickReturnValue2 As String
    Public PickReturnIndex As Integer
    ''' <summary>
    ''' One array is paired with two separate Integer counters, RecsPtr and RecsNdx. Both start at 0
    ''' and move independently of the array's actual bounds.
    ''' </summary>
    Public RecsAR() As String
    Public RecsPtr As Integer
    Public RecsNdx As Integer

    ''' <summary>
    ''' This group holds the array, source text, delimiter and two Short counters for an item split.
    ''' Short counters cap at 32,767, so a split into more pieces than that would overflow them.
    ''' </summary>
    Public ItemSplitAR() As String
    Public ItemSplitOrig As String
    Public ItemSplitDLM As String
    Public ItemSplitNdx As Short
    Public ItemSplitPtr As Short

    ''' <summary>
    ''' The constant has no As clause, so its type is taken from the literal and it is a String.
    ''' </summary>
    Public Const KWQBNameCon = "%qbn%"
    'QuickBooks
    Public Const HorizontalItemsNameEn As Short = 0S
    ''' <summary>
    ''' The Horizontal item constants run from 0 through 17 with no gaps, giving eighteen per-item
    ''' slots. A loop from HorizontalItemsNameEn to HorizontalItemMarkupEn therefore visits each
    ''' slot once.
    ''' </summary>
    Public Const HorizontalItemsPriceEn As Short = 1S
    Public Const HorizontalItemsAmtEn As Short = 2S
    Public Const HorizontalItemsQtyEn As Short = 3S
    Public Const HorizontalItemsDescEn As Short = 4S
    Public Const HorizontalItemsClassEn As Short = 5S
    Public Const HorizontalItemsServiceDateEn As Short = 6S
    Public Const HorizontalItemsCostEn As Short = 7S
    Public Const HorizontalItemsInventorySiteEn As Short = 8S
    Public Const HorizontalItemsVendorEn As Short = 9S
    Public Const HorizontalItemsTaxCodeEn As Short = 10S
    Public Const HorizontalItemsUOMEn As Short = 11S
    Public Const HorizontalItemMPNEn As Short = 12S
    Public Const HorizontalItemPartNoEn As Short = 13S
    Public Const HorizontalItemAccntIncomeEn As Short = 14S
    Public Const HorizontalItemAccntCOGSEXPEn As Short = 15S
    Public Const HorizontalItemAccntAssetEn As Short = 16S
    Public Const HorizontalItemMarkupEn As Short = 17S

    'TheFORMAT.initialize.variable.TXN_ID of BillPayment transaction, PayEntityID of BillPayment transactio, bank ACctid( ACctrans.Accntid of BillPayment, Credit Amt of ACcctrans LineID is same as one of Bill transactions above
    Public Payment2DepTxnIDAR() As String 'TxnID of Paymen transaction
    ''' <summary>
    ''' These Payment2Dep arrays are parallel: the element at index i in each one belongs to the
    ''' same payment. Growing one array without the others with ReDim Preserve would misalign every
    ''' later index.
    ''' </summary>
    Public Payment2DepEntityAR() As String 'Entity ID sed with TxnID  as key
    Public Payment2DepBankAR() As String ' Bank ACCTRAns.LineID from the TxnID which is used as key
    Public Payment2DepPMAR() As String 'PaymentMethodName used with the TxnID as the key
    Public Payment2DepTxnNdx As Integer 'Ndx set by the linkreplaceuse caller to and should be checked by the called sub for the right TxnID
    Public Payment2DepLineTxnIDAR() As String 'LineID of which the customer creditalso refers to
    Public Payment2DepLineTxnNdx As Integer 'LineID Ndx of which the custoemr credit also refers to

    '-------------------------------------------------------------------------
    'UWFTP
    '-------------------------------------------------------------------------
    Public Const FTPDispWhenDownEachCon As String = "DownloadEach"
    ''' <summary>
    ''' The FTP display modes are plain strings. A match against them needs the exact spelling,
    ''' including the "Importload" wording.
    ''' </summary>
    Public Const FTPDispWhenDownAllCon As String = "DownloadAll"
    Public Const FTPDispWhenImportEachCon As String = "ImportloadEach"
    Public Const FTPDispWhenImportAllCon As String = "ImportloadAll"

    '----------------------------------------------
    'QB Company
    '----------------------------------------------
    Public chkBypassItemQueryLogical As Boolean 'True=yes bypass item query
    ''' <summary>
    ''' All three bypass flags default to False, which means no query is bypassed until one of them
    ''' is set.
    ''' </summary>
    Public chkBypassCustomerQueryLogcal As Boolean ''True=yes bypass item query
    Public chkBypassVendorQueryLogical As Boolean ''True=yes bypass item query

    Public FormQBCompany As frmMain 'This form must be first in the main sub right under Call Initialize()
    Public FormFTPSettings As frmFTPSettings
    Public FormSettingsBase As frmSettingsBase
    Public FormSpecial As frmSpecial
    Public FormQBCompanyWhich As frmQBCompanyWhich
    Public FormQBConnectDist As frmQBConnectDist
    ''' <summary>
    ''' FormCustomFlds and FormSplash share the frmMain type with FormQBCompany, so these three
    ''' fields may point to one instance or to separate ones depending on what is assigned.
    ''' </summary>
    Public FormCustomFlds As frmMain
    Public OrigCaption As String

    Public FormInternal As frmInternal
    Public FormSplash As frmMain

    Public FormPickList As frmPickList

    ''' <summary>
    ''' MaxQBVer is inferred as a String. A string comparison puts "3" after "22", so any numeric
    ''' version check has to convert the text first.
    ''' </summary>
    Public Const MaxQBVer = "22"
    ''' <summary>
    ''' The four name constants hold identical text, so any one of them yields the same value.
    ''' </summary>
    Public Const Program As String = "TransImporterQO"
    Public Const TheProgram As String = "TransImporterQO"
    Public Const Product As String = "TransImporterQO"
    Public Const TheProduct As String = "TransImporterQO"
    Public Const ProductURL As String = "QuickBook_TransImporterQO_Excel_Prices.htm"

    ''' <summary>
    ''' Until they are assigned, these Date fields hold the Date minimum of 1/1/0001, which compares
    ''' earlier than any real date.
    ''' </summary>
    Public ProductDBEndDate As Date
    Public ProductDBPhoneEndDate As Date
    Public ProductDBUpdatesEndDate As Date
    Public Const ProdID As String = "TIQBO1"
    Public Const ProdRenewalIdNew As String = "291"
    Public Const ProdRenewalIdGrandFather As String = "307"
    Public Const LorveTorProductId As String = "290" ' 260 If cloned make certain and a new ID 

    ''' <summary>
    ''' The AllFlds and AllItems arrays have Short counters, which cap at 32,767 entries. Each
    ''' counter starts at 0 independently of its array's length.
    ''' </summary>
    Public AllFldsAR() As String
    Public AllFlds() As String
    Public AllItemsAR() As String
    Public AllVendAR() As String
    Public AllItemsNdx As Short
    Public AllFldsNdx As Short
    Public AllCustNdx As Short
    Public AllVendNdx As Short
    ''' <summary>
    ''' The three duplicate-order options take positions 0 to 2, ordered from matching on reference
    ''' alone up to reference, name and date.
    ''' </summary>
    Public Const chkDupOrdIgnoreIfSameRefEn As Short = 0
    Public Const chkDupOrdIgnoreIfSameRefNameEn As Short = 1
    Public Const chkDupOrdIgnoreIfSameRefNameDateEn As Short = 2

    Public MainCaptionB4Company As String

    ''' <summary>
    ''' This array holds one Boolean per combo column. It is Nothing until sized, so reading it
    ''' before then throws.
    ''' </summary>
    Public CBOColOrigEnabledAR() As Boolean

    ''' <summary>
    ''' The frame constants cover 0 to 7. fraTransMaxEn equals fraTransDupEn, so a loop from 0 To
    ''' fraTransMaxEn visits all eight frames.
    ''' </summary>
    Public Const fraTransPoEn As Short = 0S
    Public Const fraTransSalesEn As Short = 1S
    Public Const fraTransCCEn As Short = 2S
    Public Const fraTransListEn As Short = 3S
    Public Const fraTransInvAdjEn As Short = 4S
    Public Const fraTransOtherEn As Short = 5S
    Public Const fraTransRPEn As Short = 6S
    Public Const fraTransDupEn As Short = 7S
    Public Const fraTransMaxEn As Short = 7S
    ''' <summary>
    ''' TextStream comes from the COM Scripting runtime and is accessed through its members, such as
    ''' ReadLine and AtEndOfStream. It is Nothing until a stream is opened and assigned.
    ''' </summary>
    Public InputTextStream As Scripting.TextStream
    ''' <summary>
    ''' The ignore list pairs its array with a Short count, Data2IgnoreNdx. Only the entries below
    ''' that count are meaningful.
    ''' </summary>
    Public Data2IgnoreAR() As String
    Public Data2IgnoreNdx As Short
    Public ThisStoreNdx As Short
    Public HdrRowFlds() As String
    ''' <summary>
    ''' RowWithHdr is fixed at 1, the first row.
    ''' </summary>
    Public Const RowWithHdr As Short = 1S

    ''' <summary>
    ''' The Gold options take positions 0 to 6 in their own list. The Platinum constant starts again
    ''' at 0, so it indexes a separate list.
    ''' </summary>
    Public Const LstOptSettingsGoldJobLookUpEn As Short = 0S
    Public Const LstOptSettingsGoldItemLookUpMPNEn As Short = 1S
    Public Const LstOptSettingsGoldItemLookUpDescEn As Short = 2S
    Public Const LstOptSettingsGoldQtyIsBlankIfNotNumEn As Short = 3S
    Public Const LstOptSettingsGoldTurnOffEmailIfErrEn As Short = 4S
    Public Const LstOptSettingsGoldAccountSubLookupEn As Short = 5S
    Public Const LstOptSettingsGoldVerifyPurAccntImmEn As Short = 6S
    Public Const LstOptSettingsPlatinumAccntRepNFisErrEn As Short = 0S
    ''' <summary>
    ''' The customer naming options run from 0 to 14 without gaps: fifteen choices, with
    ''' LstOptCustNotSetUpEn as the last one.
    ''' </summary>
    Public Const LstOptCustNameOnlyEn As Short = 0S
    Public Const LstOptCustFLNamePhoneEn As Short = 1S
    Public Const LstOptCustFLNameSpPhoneEn As Short = 2S
    Public Const lstOptCustLFNamePhoneEn As Short = 3S
    Public Const lstOptCustFLNameEn As Short = 4S
    Public Const lstOptCustLFNameEn As Short = 5S
    Public Const lstOptNameEmailEn As Short = 6S
    Public Const lstOptNamePhoneEn As Short = 7S
    Public Const LstOptCustCompanyEn As Short = 8S
    Public Const LstOptCustNameIDEn As Short = 9S
    Public Const LstOptCustFLNameIDEn As Short = 10S
    Public Const LstOptCustLFNameIDEn As Short = 11S
    Public Const lstOptCustUserNameEn As Short = 12S
    Public Const lstOptCust1NameEn As Short = 13S
    Public Const LstOptCustNotSetUpEn As Short = 14S

    ''' <summary>
    ''' RemoveAR is paired with a Short counter, rmNdx, which starts at 0.
    ''' </summary>
    Public RemoveAR() As String
    Public rmNdx As Short
    Public OrigLblTipsAR() As String
    ''' <summary>
    ''' These two constants pick the customer side (0) or the vendor side (1).
    ''' </summary>
    Public Const CustomerEn As Short = 0S
    Public Const VendorEn As Short = 1S

    Public iAddedLines As Integer
    Public mMarkPending As Boolean
    Public ARAccnt As String
    Public UseClass As String
    ''' <summary>
    ''' Each per-transaction value here keeps whatever the previous transaction left in it until it
    ''' is overwritten.
    ''' </summary>
    Public bDoQBOETax As Boolean 'there may not be any order accounts or like and thus this fakes one in for one where there arent any accounts
    Public ThisCompanyNdx As Short
    Public DoSalesTax As Boolean
    Public tDocNum As String
    ''' <summary>
    ''' The transaction tax is held twice, once as a Double and once as text. The two can differ if
    ''' only one of them is updated.
    ''' </summary>
    Public dTransTaxFromQB As Double
    Public sTransTaxFromQB As String
    Public ThisARAccntListID As String
    Public ThisARAccnt As String


    ''' <summary>
    ''' The Double and String discount arrays run in parallel, with ThisDiscNdx as the shared
    ''' position. Its Short type limits it to 32,767.
    ''' </summary>
    Public TotalDiscountDblAR() As Double
    Public TotalDiscountThisTransDbl As Double
    Public TotalDiscountStrAR() As String
    Public ThisDiscNdx As Short
    ''' <summary>
    ''' These arrays are typed Object, so their elements are bound at run time under Option Strict
    ''' Off. A wrong member name fails only when that line runs.
    ''' </summary>
    Public UseItemDiscountAR() As Object
    Public UseDiscountDescAR() As Object

    ''' <summary>
    ''' The line-tax options are numbered 0 to 2: non-taxable, taxable only if tax was collected,
    ''' and taxable.
    ''' </summary>
    Public Const chkTaxDoLineSetNonTaxEn As Short = 0S
    Public Const chkTaxDoLineSetIfTaxCollectedEn As Short = 1S
    Public Const chkTaxDoLineSetTaxableEn As Short = 2S
    Public lblMsgCurr As System.Windows.Forms.Label 'current label to show message

    ''' <summary>
    ''' The four cache status strings start as Nothing. The status codes declared just below are
    ''' one-character strings.
    ''' </summary>
    Public CacheCustomersStatusOrigStr As String
    Public CacheStatusOrigStr As String
    Public CacheItemsStatusOrigStr As String
    Public CacheVendorsStatusOrigStr As String
    ''' <summary>
    ''' The status codes are text, not numbers, so "1" does not equal the Integer 1 in a strict
    ''' comparison. Under Option Strict Off, mixed comparisons convert implicitly.
    ''' </summary>
    Public Const StatusDisabledNowCon = "D"
    Public Const StatusDisabledCon = "0"
    Public Const StatusEnabledCon = "1"

    'for cboDoTrns.selectedIndex
    Public Const cbosDoTrnsBillEn As Short = 15S

    ''' <summary>
    ''' The combo positions 100 and 101 lie well above the ordinary transaction indexes, such as 15
    ''' for Bill, which keeps the two group choices apart from single types.
    ''' </summary>
    Public Const cbosDoTrnsAllSupportedEn As Short = 100S
    Public Const cbosDoTrnsAllBUTEn As Short = 101S

    ''' <summary>
    ''' The header flag and the row list describe the transaction currently being assembled.
    ''' RowsForThisTrnsNdx is a Short count of the rows held.
    ''' </summary>
    Public DoingHeaderBol As Boolean
    Public RowsForThisTransAR() As String
    Public RowsForThisTrnsNdx As Short

    ''' <summary>
    ''' Despite its name, this field is a 32-bit Integer.
    ''' </summary>
    Public TimerRunningLng As Integer
    'true if the pgm is currently running the following
    Public DoingMonitorRun As Boolean
    'true if the pgm is currently running the following
    Public DoingFTPRun As Boolean 'UWFTP 9/14/20016

    Public ResaleNumber As String

    ''' <summary>
    ''' Because DoingNSO is a Const, its False value is fixed for the build and cannot be switched
    ''' at run time.
    ''' </summary>
    Public Const DoingNSO As Boolean = False 'False = True= TI for QB Online, false = For Adv version of TI for QB

    Public ClassCreditCardLine As String 'Class Name for Credit Card Liness

    ''' <summary>
    ''' SizesAR holds Object elements, so any access to their members is resolved at run time.
    ''' </summary>
    Public SizesAR() As Object
    Public InvNoStr As String
    Public FileToImport As String

    Public bIsItemGroup As Boolean
    Public TabRecords As Integer

    ''' <summary>
    ''' Each lookup below follows one shape: a ...FndAR array, a matching array read at the same
    ''' index, and an Integer count. Some groups add a third array, such as ...ItemAR, ...OptsAR,
    ''' ...3AR or ...OtherAR, also read at that index. The arrays of a group must be grown and
    ''' filled together, or entries end up paired with the wrong partner.
    ''' </summary>
    Public RepCouponCodeFndAR() As String
    Public RepCouponCodeAR() As String
    Public RepCouponCodeNdx As Integer
    Public RepCouponCodeItemAR() As String

    Public RepItemOptionFndAR() As String
    Public RepItemOptionAR() As String
    Public RepItemOptionNdx As Integer
    Public RepItemOptionOptsAR() As String
    ''' <summary>
    ''' This is a single file-name string kept beside the item option arrays, not an array of its
    ''' own.
    ''' </summary>
    Public RepItemOptionFFN As String
    Public RepPaymentItemFndAR() As String
    Public RepPaymentItemAR() As String
    Public RepPaymentItem3AR() As String
    Public RepPaymentItemNdx As Integer
    Public RepCountriesFndAR() As String
    Public RepCountriesAR() As String
    Public RepCountriesNdx As Integer
    Public RepOrderStatusFndAR() As String
    Public RepOrderStatusAR() As String
    Public RepOrderStatusNdx As Integer
    ''' <summary>
    ''' RepFndAR and RepRepAR follow the same two-array pattern, with RepRepNdx as their count.
    ''' </summary>
    Public RepFndAR() As String
    Public RepRepAR() As String
    Public RepRepNdx As Integer
    Public RepJobStatusFndAR() As String
    Public RepJobStatusAR() As String
    Public RepJobStatusNdx As Integer
    Public RepJobTypeFndAR() As String
    Public RepJobTypeAR() As String
    Public RepJobTypeNdx As Integer
    Public RepJobNameFndAR() As String
    Public RepJobNameAR() As String
    Public RepJobNameNdx As Integer
    Public RepShipMethodFndAR() As String
    Public RepShipMethodAR() As String
    Public RepShipMethodItemAR() As String
    Public RepSMNdx As Integer
    Public RepTaxItemFndAR() As String
    Public RepTaxItemAR() As String
    Public RepTaxItemNdx As Integer
    Public RepPayMethodFndAR() As String
    Public RepPayMethodAR() As String
    Public RepPMNdx As Integer
    Public RepPayMethodOtherAR() As String
    Public RepDepositToFndAR() As String
    Public RepDepositToAR() As String
    Public RepD2Ndx As Integer
    Public RepDepositToOtherAR() As String
    Public RepAccntTransFndAR() As String
    Public RepAccntTransRepAR() As String
    Public RepAccntTransNdx As Integer
    Public RepAccnt1FndAR() As String
    Public RepAccnt1RepAR() As String
    Public RepAccnt1Ndx As Integer
    Public RepAccnt2FndAR() As String
    Public RepAccnt2RepAR() As String
    Public RepAccnt2Ndx As Integer
    Public RepAccnt3FndAR() As String
    Public RepAccnt3RepAR() As String
    Public RepAccnt3Ndx As Integer
    ''' <summary>
    ''' The customer name helper arrays have no count of their own; their valid length comes from
    ''' whatever sized them.
    ''' </summary>
    Public RepCustomerNameTempAR() As String 'used by the following two
    Public RepCustomerNameListIDAR() As String
    Public RepVendorFndAR() As String
    Public RepVendorAR() As String
    Public RepVendorNdx As Integer
    Public RepVendorTempAR() As String
    Public RepVendorListIDAR() As String
    Public RepAccntIncomeFndAR() As String
    Public RepAccntIncomeAR() As String
    Public RepAccntIncomeNdx As Integer
    Public RepPaymentStatusFndAR() As String
    Public RepPaymentStatusAR() As String
    Public RepPaymentStatusNdx As Integer
    Public RepCustTypeFndAR() As String
    Public RepCustTypeAR() As String
    Public RepCustTypeNdx As Integer
    Public RepDepartmentFndAR() As String
    Public RepDepartmentAR() As String
    Public RepDepartmentNdx As Integer
    Public RepItemTypeFndAR() As String
    Public RepItemTypeAR() As String
    Public RepItemTypeNdx As Integer
    ''' <summary>
    ''' Currency has two independent lookups, code and name, each with its own pair of arrays and
    ''' its own count.
    ''' </summary>
    Public RepCurrencyCodeFndAR() As String
    Public RepCurrencyCodeAR() As String
    Public RepCurrencyNameFndAR() As String
    Public RepCurrencyNameAR() As String
    Public RepCurrencyCodeNdx As Integer
    Public RepCurrencyNameNdx As Integer
    Public RepSalesTaxAccntFndAR() As String
    Public RepSalesTaxAccntAR() As String
    Public RepSalesTaxAccntNdx As Integer
    Public RepSStateFndAR() As String
    Public RepSStateAR() As String
    Public RepSStateNdx As Integer
    Public RepBStateFndAR() As String
    Public RepBStateAR() As String
    Public RepBStateNdx As Integer
    ''' <summary>
    ''' The inventory site and company groups each carry a third array, read at the same index as
    ''' the first two.
    ''' </summary>
    Public RepInventorySiteFndAR() As String
    Public RepInventorySiteAR() As String
    Public RepInventorySite3AR() As String
    Public RepInventorySiteNdx As Integer

    Public RepCompanyFndAR() As String
    Public RepCompanyAR() As String
    Public RepCompany3AR() As String
    Public RepCompanyNdx As Integer

    ''' <summary>
    ''' The transaction-type lookup uses the same paired-array shape with its own count.
    ''' </summary>
    Public RepTrnsTypeFndAR() As String
    Public RepTrnsTypeAR() As String
    Public RepTrnsTypeNdx As Integer

    'RepCustPriceLvlFnd & Rep use orig csv order just easier

    Public RepCustPriceLvlFndAR() As String
    ''' <summary>
    ''' RepCustPriceLvlNdx counts the entries of the two price-level arrays above it.
    ''' </summary>
    Public RepCustPriceLvlRepAR() As String
    Public RepCustPriceLvlNdx As Integer
    Public SignChange As Short 'used with cboDyna See...1... Is used for change some signs when only some of the values can be used

    ''' <summary>
    ''' The assembly text columns are numbered 0 to 3: name, description, price and cost.
    ''' </summary>
    Public Const TxtColAssmbNameEn As Short = 0S
    Public Const TxtColAssmbDescEn As Short = 1S
    Public Const TxtColAssmbPriceEn As Short = 2S
    Public Const TxtColAssmbCostEn As Short = 3S

    ''' <summary>
    ''' These two temporary switches are Shorts rather than Booleans, so they can hold values other
    ''' than 0 and 1.
    ''' </summary>
    Public chkTempInventoryAdjustments As Short
    Public chkTempInventoryTransfer As Short
    Public AssemNameSave As String
    Public TaxItemPresentBol As Boolean
    Public UseTaxCode As String
    Public UseTaxItem As String

    ''' <summary>
    ''' The Dyna options take positions 0 and 1. The input-format group that follows restarts at 0
    ''' and runs to 2 in its own list.
    ''' </summary>
    Public Const LstOptDynaBlankIsPrevEn As Short = 0S
    Public Const lstoptDynaErrIfNotMatchEn As Short = 1S
    Public Const lstOptInputFormatBalanceEn As Short = 0S
    Public Const lstOptPurchasesDoesNotUseItemsEn As Short = 1S
    Public Const lstOptDynaNumbersAsNumeric As Short = 2S

    ''' <summary>
    ''' The general settings run from 0 to 44 with no gaps, making 45 list positions. Adding an
    ''' entry in the middle means shifting every later value.
    ''' </summary>
    Public Const lstOptSettingChangeSignAmtsEn As Short = 0S
    Public Const lstOptSettingChangeSignQtyEn As Short = 1S
    Public Const lstOptSettingsSkip0PriceAmtEn As Short = 2S
    Public Const lstOptSettingSkipZeroQtyEn As Short = 3S
    Public Const lstOptSettingSkipZeroQtyAndAmtsEn As Short = 4S
    Public Const lstOptSettingsDontCheckItemInQBEn As Short = 5S
    Public Const lstOptSettingsSkipTaxesEn As Short = 6S
    Public Const lstOptSettingsTaxesUse0ItemEn As Short = 7S
    Public Const lstOptSettingsCreateRedoFileEn As Short = 8S
    Public Const lstOptSettingsUseEstimatMarkupXQtyEn As Short = 9S
    Public Const lstOptSettingsSkipHiddenRowsEn As Short = 10S
    Public Const lstOptSettingsTakesCommasIOutOfRefNOsEn As Short = 11S
    Public Const lstOptSettingsAllowJE0AmtEn As Short = 12S
    Public Const lstOptSettingsUseDescIfItemBlankEn As Short = 13S
    Public Const lstOptSettingsTaxIncludedEn As Short = 14S
    Public Const lstOptSettingsMatchSubItemsEn As Short = 15S
    Public Const lstOptSettingsSetToPrintEn As Short = 16S
    Public Const lstOptSettingsSetToEMailEn As Short = 17S
    Public Const lstOptSettingsMarkPendingEn As Short = 18S
    Public Const lstOptSettingsDontAddCustEn As Short = 19S
    Public Const lstOptSettingsAddDontCustJobEn As Short = 20S
    Public Const lstOptSettingsUpdateCustEn As Short = 21S 'UpdateEn are set by user if to update the customer record
    Public Const lstOptSettingsAddCustIfChangeEn As Short = 22S
    Public Const lstOptSettingsUpdateCustIfShippingEn As Short = 23S

    Public Const lstOptSettingsDontAddVendorEn As Short = 24S
    Public Const lstOptSettingsDisplayResultsBoxEn As Short = 25S
    Public Const lstOptSettingsDontAddTermsNameEn As Short = 26S
    Public Const lstOptSettingsDontUsePaymentAbsEn As Short = 27S
    Public Const lstOptSettingsDontAddCustMsgEn As Short = 28S
    Public Const lstOptSettingsSkipBlankAmtEn As Short = 29S
    Public Const lstOptSettingsSkipBlankQtyEn As Short = 30S
    Public Const lstOptSettingsDontAddClassEn As Short = 31S
    Public Const lstOptSettingsDontAddCustTypeEn As Short = 32S
    Public Const lstOptSettingsDontAddVendTypeEn As Short = 33S
    Public Const lstOptSettingsDontMakeCMPositiveEn As Short = 34S
    Public Const lstOptSettingsDontAddAccntsEn As Short = 35S
    Public Const lstOPtSettingsDontAddEmployeeEn As Short = 36S
    Public Const lstOptSettingsAllowBlankRefNosEn As Short = 37S
    Public Const lstOptSettingsDontUseDesc4NewItemsEn As Short = 38S
    Public Const lstOptSettingsUsingNamedCellsEn As Short = 39S
    Public Const lstOptSettingsDONTAddDeptEn As Short = 40S
    Public Const lstOptSettingsCreateJEIncomeAccntEN As Short = 41S 'if this is used the pgm will create a JE it will create JEs for each Income and the AR account will be totaled in a single JE
    Public Const lstOptSettingChangeSignAmtsOnDebEn As Short = 42S
    Public Const lstOptSettingChangeSignAmtsOnCreEn As Short = 43S
    Public Const lstOptSettingUseCustShipIfBlankEn As Short = 44S

    ''' <summary>
    ''' The Pro and Silver settings share a separate list numbered 0 to 14, starting again at 0
    ''' instead of continuing from the general settings.
    ''' </summary>
    Public Const lstOptSettingsProUpdateCustCCEn As Short = 0S 'This bit if on allows way to add a CC on import on update of employees only
    ''' <summary>
    ''' This constant alone is declared as Integer. The Short literal 1S widens to Integer without
    ''' loss.
    ''' </summary>
    Public Const LstOptSettingsProRPLookupInvEn As Integer = 1S

    Public Const lstOptSettingsAccntNoIfNoNameEitherEn As Short = 2S
    Public Const lstOptSettingsAccntNoIfALWAYSEitherEn As Short = 3S
    Public Const lstOptSettingsAccntNoIfNoNameCustEn As Short = 4S
    Public Const lstOptSettingsAccntNoIfALWAYSCustEn As Short = 5S
    Public Const lstOptSettingsAccntNoIfNoNameVendEn As Short = 6S
    Public Const lstOptSettingsAccntNoIfALWAYSVendEn As Short = 7S

    Public Const lstOptSettingsUpdateVendorEn As Short = 8S
    Public Const lstOptSettingsCopyPrevEn As Short = 9S

    Public Const lstOptSettingsSilverTruncCustEn As Short = 10S
    Public Const lstOptSettingsSilverTruncVendEn As Short = 11S
    Public Const lstOptSettingsSilverTruncItemEn As Short = 12S
    Public Const lstOptSettingsSilverCreditsPosAllEn As Short = 13S
    Public Const lstOptSettingsSilverSpComma2CommaSpEn As Short = 14S

    Public Const IgnoreIt As String = "--IGNORE--" 'if the whole string is exactly this then do nothing

    ''' <summary>
    ''' The item settings options are numbered 0 to 3.
    ''' </summary>
    Public Const LstOptFrmSettingsItemsUseName4DescEn As Short = 0S
    Public Const LstOptFrmSettingsItemsUseDescQB As Short = 1S
    Public Const LstOptFrmSettingsItemsPutNameInFrontEn As Short = 2S
    Public Const LstOptFrmSettingsItemsNewOnlyEn As Short = 3S

    ''' <summary>
    ''' ThisTransRet is typed Object, so calls on it are late bound and resolved when they run.
    ''' </summary>
    Public ThisTransRet As Object

    ''' <summary>
    ''' HeaderDetail is a Short that starts at 0.
    ''' </summary>
    Public HeaderDetail As Short

    ''' <summary>
    ''' The custom field scope options are 0 to 3: none, transaction only, both, and entity.
    ''' </summary>
    Public Const optCFNoneEn As Short = 0S
    Public Const optCFTransOnlyEn As Short = 1S
    Public Const optCFBothEn As Short = 2S
    Public Const optCFEntityEn As Short = 3S

    ''' <summary>
    ''' The payment credit options take 0 and 1. The expired card levels that follow take 0 to 3,
    ''' from none up to info.
    ''' </summary>
    Public Const lstPaymentCreditOptionsPartOfEn As Short = 0S
    Public Const lstPaymentCreditOptionsOnly1En As Short = 1S

    Public Const optCCExpiredErrNoneEn As Short = 0S
    Public Const optCCExpiredErrErrorEn As Short = 1S
    Public Const optCCExpiredErrWarningEn As Short = 2S
    Public Const optCCExpiredErrInfoEn As Short = 3S


    ''' <summary>
    ''' The item query modes are numbered 0 to 2: always, never, and only when bypass applies.
    ''' </summary>
    Public Const optItemQueryAlwaysEn As Short = 0S
    Public Const optItemQueryNeverEn As Short = 1S
    Public Const optItemQueryIfBypassEn As Short = 2S

    ''' <summary>
    ''' These fields describe the most recently resolved parent item. ParentItemGlobalItemXPtr is an
    ''' Integer index, which at its default of 0 is indistinguishable from the first array slot.
    ''' </summary>
    Public ParentItemGlobalOrTypeStr As String
    Public ParentItemGlobal As String
    Public ParentItemGlobalListID As String
    Public ParentItemGlobalOrTypeCodeStr As String
    Public ParentItemGlobalOrType As Short
    Public ParentItemGlobalItemXPtr As Integer ' location of the Parent Item in the array
    Public DescOrig As String
    Public DoingTrns As String

    ''' <summary>
    ''' oJunk is typed Object and is late bound when used.
    ''' </summary>
    Public oJunk As Object
    Public bStop As Boolean 'used to track if the user cancelled the program
    Public bStopIgnore As Boolean 'used to allow skipping 340 Payee and even additional checks if checked by the user
    Public DupOrderChecked As Boolean
    Public strDescSep As String

    ''' <summary>
    ''' The login string ends with a dot.
    ''' </summary>
    Public Const cAppLogin As String = "transimporter."
    Public Const cAppID As String = "YOUR_APP_ID" '<===suggest change each timer new app is created   

    ''' <summary>
    ''' UsePaymentARAccnt starts as Nothing. The two constants after it choose between forcing the
    ''' account (0) and taking it from the combo (1).
    ''' </summary>
    Public UsePaymentARAccnt As String
    Public Const chkPayAccntForceEn As Short = 0S
    Public Const chkPayAccntCBOEn As Short = 1S

    ''' <summary>
    ''' The current transaction's name, reference, dates and discount are all held as text, so any
    ''' date or amount arithmetic needs a conversion first.
    ''' </summary>
    Public sSaveName As String
    Public sDocNum As String
    Public sSaveDocNum As String
    Public sDate As String
    Public FOB As String
    Public TaxName As String
    Public sDueDate As String
    Public sDiscAmt As String
    Public Accnt As String
    Public Accnt3 As String

    Public AccntDepositTo As String
    Public UOMName As String
    Public UOMSetName As String

    ''' <summary>
    ''' This untyped Const is inferred as Boolean from True.
    ''' </summary>
    Public Const optDoMinTrnsSize = True
    '--------------------

    Public PaymentAmtDbl As Double
    ''' <summary>
    ''' The payment totals are binary Doubles; adding 0.1 and 0.2 gives 0.30000000000000004, so
    ''' equality tests against entered amounts need rounding first.
    ''' </summary>
    Public PaymentLinesTotalAmtDbl As Double

    ''' <summary>
    ''' IX is a Short, limiting it to values up to 32,767.
    ''' </summary>
    Public PayAmtStr As String
    Public IX As Short
    Public TheAmt As String
    ''' <summary>
    ''' The transaction date is kept as formatted text rather than as a Date.
    ''' </summary>
    Public TheDateStrOurFormat As String
    Public UseCustNm As String
    Public TheNameListId As String
    Public TheNameTypeStr As String
    Public TheDepartment As String
    Public TheAccnt As String
    Public TheAccnt2 As String
    Public TheAccnt3 As String
    Public TheAccntTrans As String
    Public TheAccntDepositTo As String

    ''' <summary>
    ''' TheSKU starts as Nothing.
    ''' </summary>
    Public TheSKU As String
    Public bAR() As Boolean 'used for multipurposes
    Public Const chkBPAutoLUAlphaYesEn As Short = 0S
    Public Const chkBPAutoLUAlphaByDateEn As Short = 1S

    ''' <summary>
    ''' These two strings record what is currently running. Nothing resets them automatically
    ''' between calls.
    ''' </summary>
    Public RPDoing As String
    Public DoingFunction As String ' sub or function to let various coders about looping errorrs

    ''' <summary>
    ''' The This... and Nxt... fields hold the current and the following transaction field together,
    ''' each in a raw and a processed form.
    ''' </summary>
    Public ThisTrnsNdx As Short
    Public NxtTrnsField As String
    Public ThisTrnsType As String
    Public MxtTrnsType As String
    Public ThisTrnsField As String
    Public ThisTrnsFieldRaw As String 'will be used for SE 1
    Public NxtTrnsFieldRaw As String

    Public NameNdx As Short
    '---------------------------------------------------------------------------------------------------------
    Public TrnsIDAR() As String
    Public TrnsDateAR() As Date  'year month day order  so sortable
    ''' <summary>
    ''' TrnsIDAR, TrnsDateAR and TrnsXNdxAR are parallel, so element i of each describes one
    ''' transaction. Sorting one of them by date means moving the matching entries in the other two
    ''' as well.
    ''' </summary>
    Public TrnsXNdxAR() As Integer
    ''' <summary>
    ''' BpVcPtr is a Short position into the BpVc arrays.
    ''' </summary>
    Public BpVcPtr As Short

    ''' <summary>
    ''' The amount, transaction ID and account arrays are parallel and are indexed together through
    ''' BpVcPtr.
    ''' </summary>
    Public BpVcAmtDblAR() As Double
    Public BpVcTxnIDAR() As String
    Public BpVCAPAccntAR() As String
    ''' <summary>
    ''' Both cache flags start False.
    ''' </summary>
    Public BillTxnCacheBol As Boolean ', sets up 
    Public InvoiceTxnCacheBol As Boolean 'invoice from which to pull items from
    '------------------------------------------
    '
    Public sRepPgmNamesAR() As String
    ''' <summary>
    ''' The report name array and the index array pair up, with iRepMax as a Short limit.
    ''' </summary>
    Public iRepNdxAR() As Short
    Public iRepMax As Short

    ''' <summary>
    ''' Transaction amounts are stored as Doubles, with the same rounding care needed as for the
    ''' payment totals.
    ''' </summary>
    Public dTrnsAmtAR() As Double
    Public AgingTitleAR() As String
    ''' <summary>
    ''' AgingRepDataAR is a two-dimensional String array, addressed as (row, column) or (column,
    ''' row) depending on how it is ReDim'd.
    ''' </summary>
    Public AgingRepDataAR(,) As String
    ''' <summary>
    ''' The aging constants start at 1 rather than 0, so index 0 of that dimension has no name here.
    ''' </summary>
    Public Const AgingRepNameEn As Short = 1S
    Public Const AgingRepCurrentEn As Short = 2S
    ''' <summary>
    ''' ColsAZMax is a Short bound that starts at 0.
    ''' </summary>
    Public ColsAZMax As Short
    ''' <summary>
    ''' This marker is compared as exact text, including spaces and capitals.
    ''' </summary>
    Public Const Ignore340Con As String = "Do Ignore 340"

    Public bDoHdr As Boolean ' do header
    Public bDoHdrPurchase As Boolean ' This forces the Purchase Total for Header

    ''' <summary>
    ''' TheDlm starts as Nothing, so a split on it before assignment has no delimiter to work with.
    ''' </summary>
    Public TheDlm As String

    ''' <summary>
    ''' The report title and total arrays sit alongside the two-dimensional RepDataAR. The iRepF...
    ''' Shorts below hold column positions into them.
    ''' </summary>
    Public RepTitleAR() As String
    Public RepDataAR(,) As String
    Public RepTotalAR() As String
    ''' <summary>
    ''' The column position fields all default to 0. Until they are set, each one points at the
    ''' first column.
    ''' </summary>
    Public iRepFOpenBal As Short
    Public iRepFAmount As Short
    Public iRepFDate As Short
    Public iRepFName As Short
    Public iRepFType As Short 'Were not printing UNDO

    Public iRepFRefNo As Short
    Public iRepRefNum As Short
    Public iLineCntThisOrder As Short ' Used for editing to find the first line of the transaction

    ''' <summary>
    ''' Both template names start as Nothing.
    ''' </summary>
    Public UseTemplateSales As String
    Public UseTemplatePurchase As String

    ''' <summary>
    ''' The check option values skip 3, 10, 14 and 17, so they are not contiguous. A loop over 0 to
    ''' 20 reaches positions that have no constant here.
    ''' </summary>
    Public Const chksUseColHeadingsEn As Short = 0S
    'transaction types
    Public Const chksPurchaseOrderEn As Short = 1S 'if multi transactions and purchase orders add extra test at end of Purchase Order is good
    Public Const chksCheckInventoryEn As Short = 2S
    'multiple transactions
    Public Const chksMultipleTrnsEn As Short = 4S

    Public Const chksTempPurchaseOrderEn As Short = 5S

    Public Const chks1Row1TransEn As Short = 6S
    Public Const chksTakeCommasOutEn As Short = 7S
    Public Const chksCreateRedoFileEn As Short = 8S
    Public Const chksUsingEuroDatesEn As Short = 9S
    '------------------- ONLY UP IF THIS4 LEFT = = REMEMBER
    Public Const chksBreakOnRefNoEn As Short = 11S
    '------------------ ONLY ABOVE IF THE FOLLOWING = REMEMBER IF ADDED
    Public Const chksJournalEntryEn As Short = 12S
    Public Const chksAccntsInHdrEn As Short = 13S
    Public Const chksTempJournalEntryEn As Short = 15S
    '==================================
    Public Const chksSkipHiddenRowsEn As Short = 16S
    Public Const chksFromQBReportEn As Short = 18S
    Public Const chksFixLenFldsEn As Short = 19S
    Public Const chksBreakOnNone1TransEn As Short = 20S

    ''' <summary>
    ''' The settings tabs run 0 to 2, and the main tabs run 0 to 8, nine pages in total.
    ''' </summary>
    Public Const TabSettingsItemsEn As Short = 0S
    Public Const TabSettingsOtherEn As Short = 1S
    Public Const TabSettingsSortEn As Short = 1S
    Public Const TabSettingsTaxesEn As Short = 2S
    Public Const TabsGenEn As Short = 0S
    Public Const TabsImportTypesEn As Short = 1S
    Public Const TabsMappingEn As Short = 2S
    Public Const TabsSettingsEn As Short = 3S
    Public Const TabsMultiEn As Short = 4S

    Public Const TabsSpecialEn As Short = 5S
    Public Const TabsTemplateEn As Short = 6S
    Public Const TabsSecureEn As Short = 7S
    Public Const TabsInternal As Short = 8S

    ''' <summary>
    ''' The Dyna transaction kinds cover 0 to 14, fifteen entries ending with the receive-payment
    ''' transfer.
    ''' </summary>
    Public Const cboDynaInvoiceEn As Short = 0S
    Public Const cboDynaSalesReceiptEn As Short = 1S
    Public Const cboDynaSalesOrderEn As Short = 2S
    Public Const cboDynaEstimateEn As Short = 3S
    Public Const cboDynaCreditMemoEn As Short = 4S
    Public Const cboDynaPurchaseOrderEn As Short = 5S
    Public Const cboDynaStatementChargesEn As Short = 6S
    Public Const cboDynaBillEn As Short = 7S 'pp not updated here down
    Public Const cboDynaVendorCreditEn As Short = 8S
    Public Const cboDynaBillPaymentCheckEn As Short = 9S
    Public Const cboDynaItemREceiptEn As Short = 10S
    Public Const cboDynaInventoryAdjustmentsEn As Short = 11S
    Public Const cboDynaTransferInventoryEn As Short = 12S
    Public Const cboDynaJournalEntryEn As Short = 13S
    Public Const cboDynaTransferReceivePaymentEn As Short = 14S

    ' pp means postint point is not used

    '--------------------------------------------------------------------------------next group is as
    '        "All Supported"

    '--------------------------------------------------------------------------------next group is as
    '          "All BUT"
    '----------The next group is located in Setting Multi Settingscolumnprefix form

    Public Const cboColsLookUpEn As Short = 0S
    '---LOOKUPs in order used rearrange EXCEPT cboColsLookupEn must STAY at 0

    Public Const cboColsPartNoEn As Short = 0S

    ''' <summary>
    ''' The column constants are not declared in ascending order further down; for example, 52 is
    ''' declared between 46 and 47. The text order of the declarations gives no numbering.
    ''' </summary>
    Public Const cboColsItemNoEn As Short = 1S

    Public Const cboColsPriceEn As Short = 2S
    Public Const cboColsCostEn As Short = 3S

    Public Const cboColsQtyEn As Short = 4S
    Public Const cboColsButtonNoEn As Short = 4S

    Public Const cboColsMarkUpEn As Short = 6S
    Public Const cboColsDescEn As Short = 7S
    ''' <summary>
    ''' The description columns span 7 to 16 inclusive, which is ten slots.
    ''' </summary>
    Public Const cboColsDescLastEn As Short = 16S


    Public Const cboColsDescBEn As Short = 109S
    Public Const cboColsDescBLastEn As Short = 114S
    ''' <summary>
    ''' The DescB block runs from 109 to 114, and 114 − 109 + 1 = 6 matches cboColsDescBNoOfEn.
    ''' </summary>
    Public Const cboColsDescBNoOfEn As Short = 6S

    ''' <summary>
    ''' Name is 17, the column directly after the last description slot.
    ''' </summary>
    Public Const cboColsNameEn As Short = 17S
    Public Const cboColsAcctNoEn As Short = 18S
    Public Const cboColsBAddr1En As Short = 19S
    Public Const cboColsBAddr2En As Short = 20S
    Public Const cboColsBAddr3En As Short = 21S
    Public Const cboColsBAddr4En As Short = 22S
    ''' <summary>
    ''' The billing address lines take 19 to 22, four in all, and cboColsBAddrLastEn marks the end
    ''' of that run.
    ''' </summary>
    Public Const cboColsBAddrLastEn As Short = 22S
    Public Const cboColsBCityEn As Short = 23S
    Public Const cboColsBStateEn As Short = 24S
    Public Const cboColsBPostalCodeEn As Short = 25S
    Public Const cboColsBCountryEn As Short = 26S
    Public Const cboColsBCountyEn As Short = 26S
    Public Const cboColsSCountyEn As Short = 26S

    ''' <summary>
    ''' The whole billing block spans 19 to 26.
    ''' </summary>
    Public Const cboColsBLastEn As Short = 26S
    ''' <summary>
    ''' The shipping block, 27 to 34, has the same eight-column width as billing, so each shipping
    ''' field equals its billing field plus 8: BCity 23 gives SCity 31, BState 24 gives SState 32,
    ''' and BAddr1 19 gives SAddr1 27.
    ''' </summary>
    Public Const cboColsSAddr1En As Short = 27S
    Public Const cboColsSAddr2En As Short = 28S
    Public Const cboColsSAddr3En As Short = 29S
    Public Const cboColsSAddr4En As Short = 30S
    Public Const cboColsSAddrLastEn As Short = 30S
    Public Const cboColsSCityEn As Short = 31S
    Public Const cboColsSStateEn As Short = 32S
    Public Const cboColsSPostalCodeEn As Short = 33S
    Public Const cboColsSCountryEn As Short = 34S
    ''' <summary>
    ''' cboColsSLastEn (34) equals cboColsSCountryEn, closing the shipping block.
    ''' </summary>
    Public Const cboColsSLastEn As Short = 34S

    'More columns for Custome,

    'cboColsReceivePmtAmtEn has to be set up in appordrep introducerption
    'Note the next 4 are in order so just add NameEn to number desired
    'RESERVED SPACE
    Public Const cboColsTrnsDateEn As Short = 35S


    Public Const cboColsRefNoEn As Short = 36S

    Public Const cboColsShipMethodEn As Short = 37S
    Public Const cboColsRepEn As Short = 38S

    Public Const cboColsDueDateEn As Short = 39S ''''set the CheckdueDate in the above form

    Public Const cboColsShipDateEn As Short = 40S '''See abovecboColsDueDateEn in .VB

    Public Const cboColsTermsEn As Short = 41S
    Public Const cboColsServiceDateEn As Short = 42S
    Public Const cboColsPOEn As Short = 43S
    Public Const cboColsMemoOnStatementEn As Short = 44S

    Public Const cboColsTemplateEn As Short = 45S
    Public Const cboColsClassEn As Short = 46S
    Public Const cboColsLineAmtEn As Short = 52S
    Public Const cboColsFOBEn As Short = 47S
    Public Const cboColsLineAmt2En As Short = 48S
    Public Const cboColsTrnsTypeEn As Short = 51S
    Public Const cboColsAccnt1En As Short = 49S
    Public Const cboColsAccnt2En As Short = 50S

    'RESERVED SPACE
    Public Const cboColsNameOnEn As Short = 66S
    Public Const cboColsDisplayNameEn As Short = 66S
    Public Const cboColsBreakOnEn As Short = 67S
    Public Const cboColsDebitCrIndEn As Short = 68S
    Public Const cboColsPaymentMethodEn As Short = 69S
    Public Const cboColsLineClassEn As Short = 70S
    Public Const cboColsPayingRefNoEn As Short = 71S
    Public Const cboColsSetToPrintEn As Short = 72S
    Public Const cboColsSetToEmailEn As Short = 73S
    Public Const cboColsEmailEn As Short = 74S
    Public Const cboColsFaxEn As Short = 75S
    Public Const cboColsPhone1En As Short = 76S
    Public Const cboColsPhone2En As Short = 77S
    'vvvvvvvvvvvvvvvvvvvvvvvvvvv
    Public Const cboColsParentEn As Short = 78S
    Public Const cboColsBillWithEn As Short = 79S
    Public Const cboColsFNameEn As Short = 80S
    Public Const cboColsLNameEn As Short = 81S
    Public Const cboColsMNameEn As Short = 82S
    Public Const cboColsCompanyEn As Short = 83S
    Public Const cboColsTypeEn As Short = 84S
    Public Const cboColsLimitEn As Short = 85S
    Public Const cboColsResaleNoEn As Short = 87S
    Public Const cboColsMobileEn As Short = 88S
    Public Const cboColsPagerEn As Short = 89S
    Public Const cboColsCreditCardEn As Short = 90S
    Public Const cboColsCreditCardDateEn As Short = 91S
    ''' <summary>
    ''' These values have no S suffix. Each Integer literal fits in a Short, so the constant
    ''' conversion succeeds.
    ''' </summary>
    Public Const cboColsCreditCardDateMMEn As Short = 92
    Public Const cboColsCreditCardDateYYEn As Short = 93
    Public Const cboColsCreditCardCVVEn As Short = 94
    Public Const cboColsCreditCardName As Short = 95
    Public Const cboColsCreditCardAddr As Short = 96
    Public Const cboColsCreditCardPostal As Short = 97

    Public Const cboColsLineEntityEn As Short = 98S
    Public Const cboColsSpecEn As Short = 99S

    ''' <summary>
    ''' Vendor, Qty2, PaymentAmt and AccntTrans take 53 to 56, filling gaps beside LineAmt at 52.
    ''' </summary>
    Public Const cboColsVendorEn As Short = 55S
    Public Const cboColsQty2En As Short = 53S
    Public Const cboColsPaymentCreditAmtEn As Short = 100S
    Public Const cboColsPaymentAmtEn As Short = 54S
    Public Const cboColsAccntTransEn As Short = 56S
    Public Const cboColsBillableEn As Short = 59S
    Public Const cboColsRefNo2En As Short = 60S

    Public Const cboColsMfgNoEn As Short = 61S

    Public Const cboColsSalesTaxAmtEn As Short = 62S
    Public Const cboColsCustSalesTaxCodeEn As Short = 64S

    Public Const cboColsMsgMemoEn As Short = 63S


    ''' <summary>
    ''' The 1099 column is 5, below Name, while the payroll item column is 86.
    ''' </summary>
    Public Const cboCols1099En As Short = 5S
    Public Const cboColsItemPayrollEn As Short = 86S

    Public Const cboColsUOMEn As Short = 102S
    Public Const cboColsSubTotalEn As Short = 107S
    Public Const cboColsExtraLinesEn As Short = 103S
    Public Const cboColsJobEn As Short = 58S
    '''''''''!!!!!!!!!!!!!!!!!!!!!!!ALL ITEMs PER TYPE are set up in General to here UP of is LookUpIDs!
    ' doesnt need LookUpNameEn
    Public Const cboColsRefNo3En As Short = 115S
    Public Const cboColsAccntDepositToEn As Short = 116S

    Public Const cboColsDepartmentEn As Short = 124S
    Public Const cboColsTrackingNumEn As Short = 125S
    Public Const cboColsSKUEn As Short = 126S
    Public Const cboColsSalesTaxCodeOnItemEn As Short = 108S

    Public Const cboColsTaxCodeOnTransEn As Short = 65S

    Public Const cboColsDepositEn As Short = 127S

    Public Const cboColsInventorySiteEn As Short = 117S
    Public Const cboColsSalutationEn As Short = 118S
    Public Const cboColsShipToEn As Short = 119S
    Public Const cboColsShippingAmtEn As Short = 120S
    Public Const cboColsDiscountAmtEn As Short = 121S
    Public Const cboColsSiteLocation = 122S
    Public Const cboColsFilterEn As Short = 123S
    '----------------------------------------------------vvvnot checked below ---------use as a macro panel
    Public Const cboColsTaxableItemEn As Short = 128S
    Public Const cboColsNewItemAccntIncEn As Short = 129S
    Public Const cboColsNewItemAccntCOGSEn As Short = 130S
    Public Const cboColsNewItemAccntAssetEn As Short = 131S
    Public Const cboColsSettingsItemTypeEn As Short = 132S
    Public Const cboColsSettingsTaxCodeItemEn As Short = 133S
    Public Const cboColsSettingsItemInventoryStartDateEn As Short = 134S
    Public Const cboColsItemReOrderPtEn As Short = 135S
    Public Const cboColsItemMaxEn As Short = 136S
    Public Const cboColsItemCategoryEn As Short = 137S
    Public Const cboColsItemDescPurchaseEn As Short = 138S
    Public Const cboColsItemResaleEn As Short = 139S
    Public Const CboColsItemBundleItemNameEn As Short = 140S
    Public Const CboColsItemBundleItemQtyEn As Short = 141S
    Public Const cboColsCFNoOf As Short = 3S
    ''' <summary>
    ''' Taken as a start and a count, cboColsSort1En (143) and cboColsSortNoOf (3) cover 143, 144
    ''' and 145.
    ''' </summary>
    Public Const cboColsSort1En As Short = 143S
    Public Const cboColsSortNoOf As Short = 3S
    Public Const cboColsAccntNoEnXXX As Short = 149S

    Public Const cboColsAttachEn As Short = 150S
    '-----------------------------------------------------------up to here not checked which items qbi only
    Public Const CBOColsCategoryEn As Short = 151S 'Category for task in timeactivities
    Public Const cboColsContact1En As Short = 152S
    Public Const cboColsContact2En As Short = 153S

    'note one extra one because Name is a keyword
    Public Const cboColsContactAlt As Short = 153S
    ''' <summary>
    ''' The Alt constants form their own index space, restarting at 0 and running to 14 with 11
    ''' unused.
    ''' </summary>
    Public Const cboColsAltBAddr1En As Short = 0S
    Public Const cboColsAltBAddr2En As Short = 1S
    Public Const cboColsAltBAddr3En As Short = 2S
    Public Const cboColsAltBAddr4En As Short = 3S
    Public Const cboColsAltBAddr5En As Short = 4S
    Public Const cboColsAltBCityEn As Short = 5S
    Public Const cboColsAltBStateEn As Short = 6S
    Public Const cboColsAltBPostCode4En As Short = 7S
    Public Const cboColsAltBCountryEn As Short = 8S
    Public Const cboColsAltBNotesEn As Short = 9S
    Public Const cboColsAltBCountyEn As Short = 10S
    Public Const cboColsAltFNameEn As Short = 12S
    Public Const cboColsAltMNameEn As Short = 13S
    Public Const cboCOlsAltLNameEn As Short = 14S

    ''' <summary>
    ''' The billing and shipping address arrays start as Nothing.
    ''' </summary>
    Public BAddrAR() As String
    Public SAddrAR() As String


    ''' <summary>
    ''' The part number placement options are 0 to 3: none, in front, after, and custom field.
    ''' </summary>
    Public Const OptPartNoNoneEn As Short = 0S
    Public Const OptPartNoInFrontEn As Short = 1S
    Public Const OptPartNoAfterEn As Short = 2S
    Public Const OptPartNoCFEn As Short = 3S

    ''' <summary>
    ''' These constants are Private, so only code inside this module can use them.
    ''' </summary>
    Private Const NameEn As Short = 0S
    Private Const QtyEn As Short = 1S
    Private Const InvTypeEn As Short = 2S
    Private Const TypeEn As Short = 3S
    '---
    Private Const CMaxEn As Short = 3S

    ''' <summary>
    ''' cOffSetsAR is an Object array, so its elements are late bound.
    ''' </summary>
    Public cOffSetsAR() As Object 'current offsets array
    Public PartNo As String 'mfg partnumber and or provided item number
    ''' <summary>
    ''' iTrialDaysLeft is a Short that starts at 0.
    ''' </summary>
    Public iTrialDaysLeft As Short
    ''' <summary>"Beta" for a build whose minor revision is not 0, appended to AppVer.</summary>
    Public Beta As String = ""

    ''' <summary>
    ''' GuidGen holds a GUID as text. To get a Guid value from it, the text must be parsed.
    ''' </summary>
    Public Const GuidGen As String = "{7FC2F311-D811-4C3C-A2C1-E47873D05556}"
    Public InputFN As String
    Public InputFFn As String

    ''' <summary>
    ''' The upload name and quantity arrays are Private and parallel, with index i in each referring
    ''' to the same entry.
    ''' </summary>
    Private UploadNamesAR() As String
    Private UploadQtyAR() As String


End Module
