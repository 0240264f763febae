<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInternal
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        PopulateListOFs()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public WithEvents fraTempSales As System.Windows.Forms.GroupBox
    Public WithEvents optTempInvoice As System.Windows.Forms.RadioButton
    Public WithEvents optTempInvoicePayment As System.Windows.Forms.RadioButton
    Public WithEvents optTempCreditMemo As System.Windows.Forms.RadioButton
    Public WithEvents optTempEstimate As System.Windows.Forms.RadioButton
    Public WithEvents optTempSalesOrder As System.Windows.Forms.RadioButton
    Public WithEvents optTempSalesReceipt As System.Windows.Forms.RadioButton
    Public WithEvents optTempStatementCharges As System.Windows.Forms.RadioButton
    Public WithEvents optTempReceivePayment As System.Windows.Forms.RadioButton
    Public WithEvents optTempSalesNone As System.Windows.Forms.RadioButton
    Public WithEvents fraTempPurchase As System.Windows.Forms.GroupBox
    Public WithEvents optTempBill As System.Windows.Forms.RadioButton
    Public WithEvents optTempVendorCredit As System.Windows.Forms.RadioButton
    Public WithEvents optTempBillPaymentCheck As System.Windows.Forms.RadioButton
    Public WithEvents optTempItemReceipt As System.Windows.Forms.RadioButton
    Public WithEvents optTempCheck As System.Windows.Forms.RadioButton
    Public WithEvents optTempPurchaseNeither As System.Windows.Forms.RadioButton
    Public WithEvents fraTempOther As System.Windows.Forms.GroupBox
    Public WithEvents optTempDeposit As System.Windows.Forms.RadioButton
    Public WithEvents optTempTransfer As System.Windows.Forms.RadioButton
    Public WithEvents optTempTimeTracking As System.Windows.Forms.RadioButton
    Public WithEvents optTempOtherNone As System.Windows.Forms.RadioButton
    Public WithEvents fraTempCreditCard As System.Windows.Forms.GroupBox
    Public WithEvents chkTempCreditCard As System.Windows.Forms.CheckBox
    Public WithEvents optTempCreditCardChg As System.Windows.Forms.RadioButton
    Public WithEvents optTempCreditCardCredit As System.Windows.Forms.RadioButton
    Public WithEvents optTempCreditCardNone As System.Windows.Forms.RadioButton
    Public WithEvents fraTempLists As System.Windows.Forms.GroupBox
    Public WithEvents optTempCustomers As System.Windows.Forms.RadioButton
    Public WithEvents optTempVendors As System.Windows.Forms.RadioButton
    Public WithEvents optTempItems As System.Windows.Forms.RadioButton
    Public WithEvents optTempTaxRates As System.Windows.Forms.RadioButton
    Public WithEvents optTempItemAssmb As System.Windows.Forms.RadioButton
    Public WithEvents fraChks As System.Windows.Forms.GroupBox
    Public WithEvents _Chks_0 As System.Windows.Forms.CheckBox
    Public WithEvents _Chks_1 As System.Windows.Forms.CheckBox
    Public WithEvents _Chks_2 As System.Windows.Forms.CheckBox
    Public WithEvents _Chks_3 As System.Windows.Forms.CheckBox
    Public WithEvents _Chks_4 As System.Windows.Forms.CheckBox
    Public WithEvents _Chks_5 As System.Windows.Forms.CheckBox
    Public WithEvents _Chks_6 As System.Windows.Forms.CheckBox
    Public WithEvents _Chks_7 As System.Windows.Forms.CheckBox
    Public WithEvents _Chks_8 As System.Windows.Forms.CheckBox
    Public WithEvents _Chks_9 As System.Windows.Forms.CheckBox
    Public WithEvents _Chks_10 As System.Windows.Forms.CheckBox
    Public WithEvents _Chks_11 As System.Windows.Forms.CheckBox
    Public WithEvents _Chks_12 As System.Windows.Forms.CheckBox
    Public WithEvents _Chks_13 As System.Windows.Forms.CheckBox
    Public WithEvents _Chks_14 As System.Windows.Forms.CheckBox
    Public WithEvents _Chks_15 As System.Windows.Forms.CheckBox
    Public WithEvents fraInternal As System.Windows.Forms.GroupBox
    Public WithEvents chkReadXLS As System.Windows.Forms.CheckBox
    Public WithEvents chkDontUseNewTaxes As System.Windows.Forms.CheckBox
    Public WithEvents chkDontDoSpecial As System.Windows.Forms.CheckBox
    Public WithEvents lblSpaceReplace As System.Windows.Forms.Label
    Public WithEvents txtSpaceReplace As System.Windows.Forms.TextBox
    Public WithEvents lblDebugLevel As System.Windows.Forms.Label
    Public WithEvents txtDebugLevel As System.Windows.Forms.TextBox
    Public WithEvents lblMsg As System.Windows.Forms.Label
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents cmdReturn As System.Windows.Forms.Button
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.fraTempSales = New System.Windows.Forms.GroupBox()
        Me.optTempInvoice = New System.Windows.Forms.RadioButton()
        Me.optTempInvoicePayment = New System.Windows.Forms.RadioButton()
        Me.optTempCreditMemo = New System.Windows.Forms.RadioButton()
        Me.optTempEstimate = New System.Windows.Forms.RadioButton()
        Me.optTempSalesOrder = New System.Windows.Forms.RadioButton()
        Me.optTempSalesReceipt = New System.Windows.Forms.RadioButton()
        Me.optTempStatementCharges = New System.Windows.Forms.RadioButton()
        Me.optTempReceivePayment = New System.Windows.Forms.RadioButton()
        Me.optTempSalesNone = New System.Windows.Forms.RadioButton()
        Me.fraTempPurchase = New System.Windows.Forms.GroupBox()
        Me.optTempBill = New System.Windows.Forms.RadioButton()
        Me.optTempVendorCredit = New System.Windows.Forms.RadioButton()
        Me.optTempBillPaymentCheck = New System.Windows.Forms.RadioButton()
        Me.optTempItemReceipt = New System.Windows.Forms.RadioButton()
        Me.optTempCheck = New System.Windows.Forms.RadioButton()
        Me.optTempPurchaseNeither = New System.Windows.Forms.RadioButton()
        Me.fraTempOther = New System.Windows.Forms.GroupBox()
        Me.optTempDeposit = New System.Windows.Forms.RadioButton()
        Me.optTempTransfer = New System.Windows.Forms.RadioButton()
        Me.optTempTimeTracking = New System.Windows.Forms.RadioButton()
        Me.optTempOtherNone = New System.Windows.Forms.RadioButton()
        Me.fraTempCreditCard = New System.Windows.Forms.GroupBox()
        Me.chkTempCreditCard = New System.Windows.Forms.CheckBox()
        Me.optTempCreditCardChg = New System.Windows.Forms.RadioButton()
        Me.optTempCreditCardCredit = New System.Windows.Forms.RadioButton()
        Me.optTempCreditCardNone = New System.Windows.Forms.RadioButton()
        Me.fraTempLists = New System.Windows.Forms.GroupBox()
        Me.optTempCustomers = New System.Windows.Forms.RadioButton()
        Me.optTempVendors = New System.Windows.Forms.RadioButton()
        Me.optTempItems = New System.Windows.Forms.RadioButton()
        Me.optTempTaxRates = New System.Windows.Forms.RadioButton()
        Me.optTempItemAssmb = New System.Windows.Forms.RadioButton()
        Me.fraChks = New System.Windows.Forms.GroupBox()
        Me._Chks_0 = New System.Windows.Forms.CheckBox()
        Me._Chks_1 = New System.Windows.Forms.CheckBox()
        Me._Chks_2 = New System.Windows.Forms.CheckBox()
        Me._Chks_3 = New System.Windows.Forms.CheckBox()
        Me._Chks_4 = New System.Windows.Forms.CheckBox()
        Me._Chks_5 = New System.Windows.Forms.CheckBox()
        Me._Chks_6 = New System.Windows.Forms.CheckBox()
        Me._Chks_7 = New System.Windows.Forms.CheckBox()
        Me._Chks_8 = New System.Windows.Forms.CheckBox()
        Me._Chks_9 = New System.Windows.Forms.CheckBox()
        Me._Chks_10 = New System.Windows.Forms.CheckBox()
        Me._Chks_11 = New System.Windows.Forms.CheckBox()
        Me._Chks_12 = New System.Windows.Forms.CheckBox()
        Me._Chks_13 = New System.Windows.Forms.CheckBox()
        Me._Chks_14 = New System.Windows.Forms.CheckBox()
        Me._Chks_15 = New System.Windows.Forms.CheckBox()
        Me.fraInternal = New System.Windows.Forms.GroupBox()
        Me.chkReadXLS = New System.Windows.Forms.CheckBox()
        Me.chkDontUseNewTaxes = New System.Windows.Forms.CheckBox()
        Me.chkDontDoSpecial = New System.Windows.Forms.CheckBox()
        Me.lblSpaceReplace = New System.Windows.Forms.Label()
        Me.txtSpaceReplace = New System.Windows.Forms.TextBox()
        Me.lblDebugLevel = New System.Windows.Forms.Label()
        Me.txtDebugLevel = New System.Windows.Forms.TextBox()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdReturn = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fraTempSales.SuspendLayout()
        Me.fraTempPurchase.SuspendLayout()
        Me.fraTempOther.SuspendLayout()
        Me.fraTempCreditCard.SuspendLayout()
        Me.fraTempLists.SuspendLayout()
        Me.fraChks.SuspendLayout()
        Me.fraInternal.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraTempSales
        '
        Me.fraTempSales.Controls.Add(Me.optTempInvoice)
        Me.fraTempSales.Controls.Add(Me.optTempInvoicePayment)
        Me.fraTempSales.Controls.Add(Me.optTempCreditMemo)
        Me.fraTempSales.Controls.Add(Me.optTempEstimate)
        Me.fraTempSales.Controls.Add(Me.optTempSalesOrder)
        Me.fraTempSales.Controls.Add(Me.optTempSalesReceipt)
        Me.fraTempSales.Controls.Add(Me.optTempStatementCharges)
        Me.fraTempSales.Controls.Add(Me.optTempReceivePayment)
        Me.fraTempSales.Controls.Add(Me.optTempSalesNone)
        Me.fraTempSales.Location = New System.Drawing.Point(8, 8)
        Me.fraTempSales.Name = "fraTempSales"
        Me.fraTempSales.Size = New System.Drawing.Size(200, 230)
        Me.fraTempSales.TabIndex = 0
        Me.fraTempSales.Text = "Sales"
        '
        'optTempInvoice
        '
        Me.optTempInvoice.Location = New System.Drawing.Point(10, 20)
        Me.optTempInvoice.Name = "optTempInvoice"
        Me.optTempInvoice.Size = New System.Drawing.Size(180, 20)
        Me.optTempInvoice.TabIndex = 1
        Me.optTempInvoice.Text = "Invoice"
        '
        'optTempInvoicePayment
        '
        Me.optTempInvoicePayment.Location = New System.Drawing.Point(10, 42)
        Me.optTempInvoicePayment.Name = "optTempInvoicePayment"
        Me.optTempInvoicePayment.Size = New System.Drawing.Size(180, 20)
        Me.optTempInvoicePayment.TabIndex = 2
        Me.optTempInvoicePayment.Text = "Invoice and Payment"
        '
        'optTempCreditMemo
        '
        Me.optTempCreditMemo.Location = New System.Drawing.Point(10, 64)
        Me.optTempCreditMemo.Name = "optTempCreditMemo"
        Me.optTempCreditMemo.Size = New System.Drawing.Size(180, 20)
        Me.optTempCreditMemo.TabIndex = 3
        Me.optTempCreditMemo.Text = "Credit Memo"
        '
        'optTempEstimate
        '
        Me.optTempEstimate.Location = New System.Drawing.Point(10, 86)
        Me.optTempEstimate.Name = "optTempEstimate"
        Me.optTempEstimate.Size = New System.Drawing.Size(180, 20)
        Me.optTempEstimate.TabIndex = 4
        Me.optTempEstimate.Text = "Estimate"
        '
        'optTempSalesOrder
        '
        Me.optTempSalesOrder.Location = New System.Drawing.Point(10, 108)
        Me.optTempSalesOrder.Name = "optTempSalesOrder"
        Me.optTempSalesOrder.Size = New System.Drawing.Size(180, 20)
        Me.optTempSalesOrder.TabIndex = 5
        Me.optTempSalesOrder.Text = "Sales Order"
        '
        'optTempSalesReceipt
        '
        Me.optTempSalesReceipt.Location = New System.Drawing.Point(10, 130)
        Me.optTempSalesReceipt.Name = "optTempSalesReceipt"
        Me.optTempSalesReceipt.Size = New System.Drawing.Size(180, 20)
        Me.optTempSalesReceipt.TabIndex = 6
        Me.optTempSalesReceipt.Text = "Sales Receipt"
        '
        'optTempStatementCharges
        '
        Me.optTempStatementCharges.Location = New System.Drawing.Point(10, 152)
        Me.optTempStatementCharges.Name = "optTempStatementCharges"
        Me.optTempStatementCharges.Size = New System.Drawing.Size(180, 20)
        Me.optTempStatementCharges.TabIndex = 7
        Me.optTempStatementCharges.Text = "Statement Charges"
        '
        'optTempReceivePayment
        '
        Me.optTempReceivePayment.Location = New System.Drawing.Point(10, 174)
        Me.optTempReceivePayment.Name = "optTempReceivePayment"
        Me.optTempReceivePayment.Size = New System.Drawing.Size(180, 20)
        Me.optTempReceivePayment.TabIndex = 8
        Me.optTempReceivePayment.Text = "Receive Payment"
        '
        'optTempSalesNone
        '
        Me.optTempSalesNone.Location = New System.Drawing.Point(10, 196)
        Me.optTempSalesNone.Name = "optTempSalesNone"
        Me.optTempSalesNone.Size = New System.Drawing.Size(180, 20)
        Me.optTempSalesNone.TabIndex = 9
        Me.optTempSalesNone.Checked = True
        Me.optTempSalesNone.Text = "None"
        '
        'fraTempPurchase
        '
        Me.fraTempPurchase.Controls.Add(Me.optTempBill)
        Me.fraTempPurchase.Controls.Add(Me.optTempVendorCredit)
        Me.fraTempPurchase.Controls.Add(Me.optTempBillPaymentCheck)
        Me.fraTempPurchase.Controls.Add(Me.optTempItemReceipt)
        Me.fraTempPurchase.Controls.Add(Me.optTempCheck)
        Me.fraTempPurchase.Controls.Add(Me.optTempPurchaseNeither)
        Me.fraTempPurchase.Location = New System.Drawing.Point(216, 8)
        Me.fraTempPurchase.Name = "fraTempPurchase"
        Me.fraTempPurchase.Size = New System.Drawing.Size(200, 160)
        Me.fraTempPurchase.TabIndex = 10
        Me.fraTempPurchase.Text = "Purchases"
        '
        'optTempBill
        '
        Me.optTempBill.Location = New System.Drawing.Point(10, 20)
        Me.optTempBill.Name = "optTempBill"
        Me.optTempBill.Size = New System.Drawing.Size(180, 20)
        Me.optTempBill.TabIndex = 11
        Me.optTempBill.Text = "Bill"
        '
        'optTempVendorCredit
        '
        Me.optTempVendorCredit.Location = New System.Drawing.Point(10, 42)
        Me.optTempVendorCredit.Name = "optTempVendorCredit"
        Me.optTempVendorCredit.Size = New System.Drawing.Size(180, 20)
        Me.optTempVendorCredit.TabIndex = 12
        Me.optTempVendorCredit.Text = "Vendor Credit"
        '
        'optTempBillPaymentCheck
        '
        Me.optTempBillPaymentCheck.Location = New System.Drawing.Point(10, 64)
        Me.optTempBillPaymentCheck.Name = "optTempBillPaymentCheck"
        Me.optTempBillPaymentCheck.Size = New System.Drawing.Size(180, 20)
        Me.optTempBillPaymentCheck.TabIndex = 13
        Me.optTempBillPaymentCheck.Text = "Bill Payment Check"
        '
        'optTempItemReceipt
        '
        Me.optTempItemReceipt.Location = New System.Drawing.Point(10, 86)
        Me.optTempItemReceipt.Name = "optTempItemReceipt"
        Me.optTempItemReceipt.Size = New System.Drawing.Size(180, 20)
        Me.optTempItemReceipt.TabIndex = 14
        Me.optTempItemReceipt.Text = "Item Receipt"
        '
        'optTempCheck
        '
        Me.optTempCheck.Location = New System.Drawing.Point(10, 108)
        Me.optTempCheck.Name = "optTempCheck"
        Me.optTempCheck.Size = New System.Drawing.Size(180, 20)
        Me.optTempCheck.TabIndex = 15
        Me.optTempCheck.Text = "Check"
        '
        'optTempPurchaseNeither
        '
        Me.optTempPurchaseNeither.Location = New System.Drawing.Point(10, 130)
        Me.optTempPurchaseNeither.Name = "optTempPurchaseNeither"
        Me.optTempPurchaseNeither.Size = New System.Drawing.Size(180, 20)
        Me.optTempPurchaseNeither.TabIndex = 16
        Me.optTempPurchaseNeither.Checked = True
        Me.optTempPurchaseNeither.Text = "Neither"
        '
        'fraTempOther
        '
        Me.fraTempOther.Controls.Add(Me.optTempDeposit)
        Me.fraTempOther.Controls.Add(Me.optTempTransfer)
        Me.fraTempOther.Controls.Add(Me.optTempTimeTracking)
        Me.fraTempOther.Controls.Add(Me.optTempOtherNone)
        Me.fraTempOther.Location = New System.Drawing.Point(216, 172)
        Me.fraTempOther.Name = "fraTempOther"
        Me.fraTempOther.Size = New System.Drawing.Size(200, 116)
        Me.fraTempOther.TabIndex = 17
        Me.fraTempOther.Text = "Other"
        '
        'optTempDeposit
        '
        Me.optTempDeposit.Location = New System.Drawing.Point(10, 20)
        Me.optTempDeposit.Name = "optTempDeposit"
        Me.optTempDeposit.Size = New System.Drawing.Size(180, 20)
        Me.optTempDeposit.TabIndex = 18
        Me.optTempDeposit.Text = "Deposit"
        '
        'optTempTransfer
        '
        Me.optTempTransfer.Location = New System.Drawing.Point(10, 42)
        Me.optTempTransfer.Name = "optTempTransfer"
        Me.optTempTransfer.Size = New System.Drawing.Size(180, 20)
        Me.optTempTransfer.TabIndex = 19
        Me.optTempTransfer.Text = "Transfer"
        '
        'optTempTimeTracking
        '
        Me.optTempTimeTracking.Location = New System.Drawing.Point(10, 64)
        Me.optTempTimeTracking.Name = "optTempTimeTracking"
        Me.optTempTimeTracking.Size = New System.Drawing.Size(180, 20)
        Me.optTempTimeTracking.TabIndex = 20
        Me.optTempTimeTracking.Text = "Time Tracking"
        '
        'optTempOtherNone
        '
        Me.optTempOtherNone.Location = New System.Drawing.Point(10, 86)
        Me.optTempOtherNone.Name = "optTempOtherNone"
        Me.optTempOtherNone.Size = New System.Drawing.Size(180, 20)
        Me.optTempOtherNone.TabIndex = 21
        Me.optTempOtherNone.Checked = True
        Me.optTempOtherNone.Text = "None"
        '
        'fraTempCreditCard
        '
        Me.fraTempCreditCard.Controls.Add(Me.chkTempCreditCard)
        Me.fraTempCreditCard.Controls.Add(Me.optTempCreditCardChg)
        Me.fraTempCreditCard.Controls.Add(Me.optTempCreditCardCredit)
        Me.fraTempCreditCard.Controls.Add(Me.optTempCreditCardNone)
        Me.fraTempCreditCard.Location = New System.Drawing.Point(424, 8)
        Me.fraTempCreditCard.Name = "fraTempCreditCard"
        Me.fraTempCreditCard.Size = New System.Drawing.Size(200, 116)
        Me.fraTempCreditCard.TabIndex = 22
        Me.fraTempCreditCard.Text = "Credit Card"
        '
        'chkTempCreditCard
        '
        Me.chkTempCreditCard.Location = New System.Drawing.Point(10, 20)
        Me.chkTempCreditCard.Name = "chkTempCreditCard"
        Me.chkTempCreditCard.Size = New System.Drawing.Size(180, 20)
        Me.chkTempCreditCard.TabIndex = 23
        Me.chkTempCreditCard.Text = "Credit Card"
        '
        'optTempCreditCardChg
        '
        Me.optTempCreditCardChg.Location = New System.Drawing.Point(10, 42)
        Me.optTempCreditCardChg.Name = "optTempCreditCardChg"
        Me.optTempCreditCardChg.Size = New System.Drawing.Size(180, 20)
        Me.optTempCreditCardChg.TabIndex = 24
        Me.optTempCreditCardChg.Text = "Credit Card Charge"
        '
        'optTempCreditCardCredit
        '
        Me.optTempCreditCardCredit.Location = New System.Drawing.Point(10, 64)
        Me.optTempCreditCardCredit.Name = "optTempCreditCardCredit"
        Me.optTempCreditCardCredit.Size = New System.Drawing.Size(180, 20)
        Me.optTempCreditCardCredit.TabIndex = 25
        Me.optTempCreditCardCredit.Text = "Credit Card Credit"
        '
        'optTempCreditCardNone
        '
        Me.optTempCreditCardNone.Location = New System.Drawing.Point(10, 86)
        Me.optTempCreditCardNone.Name = "optTempCreditCardNone"
        Me.optTempCreditCardNone.Size = New System.Drawing.Size(180, 20)
        Me.optTempCreditCardNone.TabIndex = 26
        Me.optTempCreditCardNone.Checked = True
        Me.optTempCreditCardNone.Text = "None"
        '
        'fraTempLists
        '
        Me.fraTempLists.Controls.Add(Me.optTempCustomers)
        Me.fraTempLists.Controls.Add(Me.optTempVendors)
        Me.fraTempLists.Controls.Add(Me.optTempItems)
        Me.fraTempLists.Controls.Add(Me.optTempTaxRates)
        Me.fraTempLists.Controls.Add(Me.optTempItemAssmb)
        Me.fraTempLists.Location = New System.Drawing.Point(424, 128)
        Me.fraTempLists.Name = "fraTempLists"
        Me.fraTempLists.Size = New System.Drawing.Size(200, 138)
        Me.fraTempLists.TabIndex = 27
        Me.fraTempLists.Text = "Lists"
        '
        'optTempCustomers
        '
        Me.optTempCustomers.Location = New System.Drawing.Point(10, 20)
        Me.optTempCustomers.Name = "optTempCustomers"
        Me.optTempCustomers.Size = New System.Drawing.Size(180, 20)
        Me.optTempCustomers.TabIndex = 28
        Me.optTempCustomers.Text = "Customers"
        '
        'optTempVendors
        '
        Me.optTempVendors.Location = New System.Drawing.Point(10, 42)
        Me.optTempVendors.Name = "optTempVendors"
        Me.optTempVendors.Size = New System.Drawing.Size(180, 20)
        Me.optTempVendors.TabIndex = 29
        Me.optTempVendors.Text = "Vendors"
        '
        'optTempItems
        '
        Me.optTempItems.Location = New System.Drawing.Point(10, 64)
        Me.optTempItems.Name = "optTempItems"
        Me.optTempItems.Size = New System.Drawing.Size(180, 20)
        Me.optTempItems.TabIndex = 30
        Me.optTempItems.Text = "Items"
        '
        'optTempTaxRates
        '
        Me.optTempTaxRates.Location = New System.Drawing.Point(10, 86)
        Me.optTempTaxRates.Name = "optTempTaxRates"
        Me.optTempTaxRates.Size = New System.Drawing.Size(180, 20)
        Me.optTempTaxRates.TabIndex = 31
        Me.optTempTaxRates.Text = "Tax Rates"
        '
        'optTempItemAssmb
        '
        Me.optTempItemAssmb.Location = New System.Drawing.Point(10, 108)
        Me.optTempItemAssmb.Name = "optTempItemAssmb"
        Me.optTempItemAssmb.Size = New System.Drawing.Size(180, 20)
        Me.optTempItemAssmb.TabIndex = 32
        Me.optTempItemAssmb.Text = "Item Assemblies"
        '
        'fraChks
        '
        Me.fraChks.Controls.Add(Me._Chks_0)
        Me.fraChks.Controls.Add(Me._Chks_1)
        Me.fraChks.Controls.Add(Me._Chks_2)
        Me.fraChks.Controls.Add(Me._Chks_3)
        Me.fraChks.Controls.Add(Me._Chks_4)
        Me.fraChks.Controls.Add(Me._Chks_5)
        Me.fraChks.Controls.Add(Me._Chks_6)
        Me.fraChks.Controls.Add(Me._Chks_7)
        Me.fraChks.Controls.Add(Me._Chks_8)
        Me.fraChks.Controls.Add(Me._Chks_9)
        Me.fraChks.Controls.Add(Me._Chks_10)
        Me.fraChks.Controls.Add(Me._Chks_11)
        Me.fraChks.Controls.Add(Me._Chks_12)
        Me.fraChks.Controls.Add(Me._Chks_13)
        Me.fraChks.Controls.Add(Me._Chks_14)
        Me.fraChks.Controls.Add(Me._Chks_15)
        Me.fraChks.Location = New System.Drawing.Point(8, 294)
        Me.fraChks.Name = "fraChks"
        Me.fraChks.Size = New System.Drawing.Size(616, 112)
        Me.fraChks.TabIndex = 33
        Me.fraChks.Text = "Transaction switches"
        '
        '_Chks_0
        '
        Me._Chks_0.Location = New System.Drawing.Point(10, 20)
        Me._Chks_0.Name = "_Chks_0"
        Me._Chks_0.Size = New System.Drawing.Size(115, 20)
        Me._Chks_0.TabIndex = 34
        Me._Chks_0.Enabled = False
        Me._Chks_0.Text = "Not Used 0"
        '
        '_Chks_1
        '
        Me._Chks_1.Location = New System.Drawing.Point(10, 42)
        Me._Chks_1.Name = "_Chks_1"
        Me._Chks_1.Size = New System.Drawing.Size(115, 20)
        Me._Chks_1.TabIndex = 35
        Me._Chks_1.Text = "Purchase Order"
        Me._Chks_1.Tag = "Chks"
        '
        '_Chks_2
        '
        Me._Chks_2.Location = New System.Drawing.Point(10, 64)
        Me._Chks_2.Name = "_Chks_2"
        Me._Chks_2.Size = New System.Drawing.Size(115, 20)
        Me._Chks_2.TabIndex = 36
        Me._Chks_2.Enabled = False
        Me._Chks_2.Text = "Not Used 2"
        '
        '_Chks_3
        '
        Me._Chks_3.Location = New System.Drawing.Point(10, 86)
        Me._Chks_3.Name = "_Chks_3"
        Me._Chks_3.Size = New System.Drawing.Size(115, 20)
        Me._Chks_3.TabIndex = 37
        Me._Chks_3.Enabled = False
        Me._Chks_3.Text = "Not Used 3"
        '
        '_Chks_4
        '
        Me._Chks_4.Location = New System.Drawing.Point(130, 20)
        Me._Chks_4.Name = "_Chks_4"
        Me._Chks_4.Size = New System.Drawing.Size(195, 20)
        Me._Chks_4.TabIndex = 38
        Me._Chks_4.Enabled = False
        Me._Chks_4.Text = "Not Used 4"
        '
        '_Chks_5
        '
        Me._Chks_5.Location = New System.Drawing.Point(130, 42)
        Me._Chks_5.Name = "_Chks_5"
        Me._Chks_5.Size = New System.Drawing.Size(195, 20)
        Me._Chks_5.TabIndex = 39
        Me._Chks_5.Text = "Purchase Order (this import)"
        '
        '_Chks_6
        '
        Me._Chks_6.Location = New System.Drawing.Point(130, 64)
        Me._Chks_6.Name = "_Chks_6"
        Me._Chks_6.Size = New System.Drawing.Size(195, 20)
        Me._Chks_6.TabIndex = 40
        Me._Chks_6.Enabled = False
        Me._Chks_6.Text = "Not Used 6"
        '
        '_Chks_7
        '
        Me._Chks_7.Location = New System.Drawing.Point(130, 86)
        Me._Chks_7.Name = "_Chks_7"
        Me._Chks_7.Size = New System.Drawing.Size(195, 20)
        Me._Chks_7.TabIndex = 41
        Me._Chks_7.Enabled = False
        Me._Chks_7.Text = "Not Used 7"
        '
        '_Chks_8
        '
        Me._Chks_8.Location = New System.Drawing.Point(330, 20)
        Me._Chks_8.Name = "_Chks_8"
        Me._Chks_8.Size = New System.Drawing.Size(115, 20)
        Me._Chks_8.TabIndex = 42
        Me._Chks_8.Enabled = False
        Me._Chks_8.Text = "Not Used 8"
        '
        '_Chks_9
        '
        Me._Chks_9.Location = New System.Drawing.Point(330, 42)
        Me._Chks_9.Name = "_Chks_9"
        Me._Chks_9.Size = New System.Drawing.Size(115, 20)
        Me._Chks_9.TabIndex = 43
        Me._Chks_9.Enabled = False
        Me._Chks_9.Text = "Not Used 9"
        '
        '_Chks_10
        '
        Me._Chks_10.Location = New System.Drawing.Point(330, 64)
        Me._Chks_10.Name = "_Chks_10"
        Me._Chks_10.Size = New System.Drawing.Size(115, 20)
        Me._Chks_10.TabIndex = 44
        Me._Chks_10.Enabled = False
        Me._Chks_10.Text = "Not Used 10"
        '
        '_Chks_11
        '
        Me._Chks_11.Location = New System.Drawing.Point(330, 86)
        Me._Chks_11.Name = "_Chks_11"
        Me._Chks_11.Size = New System.Drawing.Size(115, 20)
        Me._Chks_11.TabIndex = 45
        Me._Chks_11.Enabled = False
        Me._Chks_11.Text = "Not Used 11"
        '
        '_Chks_12
        '
        Me._Chks_12.Location = New System.Drawing.Point(450, 20)
        Me._Chks_12.Name = "_Chks_12"
        Me._Chks_12.Size = New System.Drawing.Size(160, 20)
        Me._Chks_12.TabIndex = 46
        Me._Chks_12.Enabled = False
        Me._Chks_12.Text = "Not Used 12"
        '
        '_Chks_13
        '
        Me._Chks_13.Location = New System.Drawing.Point(450, 42)
        Me._Chks_13.Name = "_Chks_13"
        Me._Chks_13.Size = New System.Drawing.Size(160, 20)
        Me._Chks_13.TabIndex = 47
        Me._Chks_13.Enabled = False
        Me._Chks_13.Text = "Not Used 13"
        '
        '_Chks_14
        '
        Me._Chks_14.Location = New System.Drawing.Point(450, 64)
        Me._Chks_14.Name = "_Chks_14"
        Me._Chks_14.Size = New System.Drawing.Size(160, 20)
        Me._Chks_14.TabIndex = 48
        Me._Chks_14.Enabled = False
        Me._Chks_14.Text = "Not Used 14"
        '
        '_Chks_15
        '
        Me._Chks_15.Location = New System.Drawing.Point(450, 86)
        Me._Chks_15.Name = "_Chks_15"
        Me._Chks_15.Size = New System.Drawing.Size(160, 20)
        Me._Chks_15.TabIndex = 49
        Me._Chks_15.Text = "Journal Entry (this import)"
        '
        'fraInternal
        '
        Me.fraInternal.Controls.Add(Me.chkReadXLS)
        Me.fraInternal.Controls.Add(Me.chkDontUseNewTaxes)
        Me.fraInternal.Controls.Add(Me.chkDontDoSpecial)
        Me.fraInternal.Controls.Add(Me.lblSpaceReplace)
        Me.fraInternal.Controls.Add(Me.txtSpaceReplace)
        Me.fraInternal.Controls.Add(Me.lblDebugLevel)
        Me.fraInternal.Controls.Add(Me.txtDebugLevel)
        Me.fraInternal.Location = New System.Drawing.Point(8, 412)
        Me.fraInternal.Name = "fraInternal"
        Me.fraInternal.Size = New System.Drawing.Size(616, 96)
        Me.fraInternal.TabIndex = 50
        Me.fraInternal.Text = "Internal settings"
        '
        'chkReadXLS
        '
        Me.chkReadXLS.Location = New System.Drawing.Point(10, 20)
        Me.chkReadXLS.Name = "chkReadXLS"
        Me.chkReadXLS.Size = New System.Drawing.Size(290, 20)
        Me.chkReadXLS.TabIndex = 51
        Me.chkReadXLS.Text = "Read input files through Excel"
        Me.chkReadXLS.Tag = "chkReadXLS"
        '
        'chkDontUseNewTaxes
        '
        Me.chkDontUseNewTaxes.Location = New System.Drawing.Point(10, 42)
        Me.chkDontUseNewTaxes.Name = "chkDontUseNewTaxes"
        Me.chkDontUseNewTaxes.Size = New System.Drawing.Size(290, 20)
        Me.chkDontUseNewTaxes.TabIndex = 52
        Me.chkDontUseNewTaxes.Text = "Don't use the new tax handling"
        Me.chkDontUseNewTaxes.Tag = "chkDontUseNewTaxes"
        '
        'chkDontDoSpecial
        '
        Me.chkDontDoSpecial.Location = New System.Drawing.Point(10, 64)
        Me.chkDontDoSpecial.Name = "chkDontDoSpecial"
        Me.chkDontDoSpecial.Size = New System.Drawing.Size(290, 20)
        Me.chkDontDoSpecial.TabIndex = 53
        Me.chkDontDoSpecial.Text = "Don't encode registration data"
        Me.chkDontDoSpecial.Tag = "chkDontDoSpecial"
        '
        'lblSpaceReplace
        '
        Me.lblSpaceReplace.Location = New System.Drawing.Point(310, 23)
        Me.lblSpaceReplace.Name = "lblSpaceReplace"
        Me.lblSpaceReplace.Size = New System.Drawing.Size(200, 16)
        Me.lblSpaceReplace.TabIndex = 54
        Me.lblSpaceReplace.Text = "Text that stands for a space"
        '
        'txtSpaceReplace
        '
        Me.txtSpaceReplace.Location = New System.Drawing.Point(516, 20)
        Me.txtSpaceReplace.Name = "txtSpaceReplace"
        Me.txtSpaceReplace.Size = New System.Drawing.Size(90, 20)
        Me.txtSpaceReplace.TabIndex = 55
        Me.txtSpaceReplace.Text = "{SP}"
        Me.txtSpaceReplace.Tag = "txtSpaceReplace"
        Me.ToolTip1.SetToolTip(Me.txtSpaceReplace, "Used in description separators, e.g. {SP} is replaced by a space")
        '
        'lblDebugLevel
        '
        Me.lblDebugLevel.Location = New System.Drawing.Point(310, 47)
        Me.lblDebugLevel.Name = "lblDebugLevel"
        Me.lblDebugLevel.Size = New System.Drawing.Size(200, 16)
        Me.lblDebugLevel.TabIndex = 56
        Me.lblDebugLevel.Text = "Debug level (blank = unchanged)"
        '
        'txtDebugLevel
        '
        Me.txtDebugLevel.Location = New System.Drawing.Point(516, 44)
        Me.txtDebugLevel.Name = "txtDebugLevel"
        Me.txtDebugLevel.Size = New System.Drawing.Size(90, 20)
        Me.txtDebugLevel.TabIndex = 57
        Me.txtDebugLevel.Tag = "txtDebugLevel"
        '
        'lblMsg
        '
        Me.lblMsg.Location = New System.Drawing.Point(8, 518)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(400, 30)
        Me.lblMsg.TabIndex = 58
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(446, 516)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(86, 30)
        Me.cmdClose.TabIndex = 59
        Me.cmdClose.Text = "Save and Close"
        '
        'cmdReturn
        '
        Me.cmdReturn.Location = New System.Drawing.Point(538, 516)
        Me.cmdReturn.Name = "cmdReturn"
        Me.cmdReturn.Size = New System.Drawing.Size(86, 30)
        Me.cmdReturn.TabIndex = 60
        Me.cmdReturn.Text = "Return"
        '
        'ToolTip1
        '
        '
        'frmInternal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(632, 556)
        Me.Controls.Add(Me.cmdReturn)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.fraInternal)
        Me.Controls.Add(Me.fraChks)
        Me.Controls.Add(Me.fraTempLists)
        Me.Controls.Add(Me.fraTempCreditCard)
        Me.Controls.Add(Me.fraTempOther)
        Me.Controls.Add(Me.fraTempPurchase)
        Me.Controls.Add(Me.fraTempSales)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "frmInternal"
        Me.Text = "Internal Settings"
        Me.fraTempSales.ResumeLayout(False)
        Me.fraTempPurchase.ResumeLayout(False)
        Me.fraTempOther.ResumeLayout(False)
        Me.fraTempCreditCard.ResumeLayout(False)
        Me.fraTempLists.ResumeLayout(False)
        Me.fraChks.ResumeLayout(False)
        Me.fraInternal.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
