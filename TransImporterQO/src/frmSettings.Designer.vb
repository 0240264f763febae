Partial Class frmSettings
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If br = False Then
                Form_Terminate_Renamed()
                br = True
            End If
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Public WithEvents cmdReturn As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents cmdSaveSettings As System.Windows.Forms.Button
    Public WithEvents cboItemIfBlank As System.Windows.Forms.ComboBox
    Public WithEvents _lbl_0 As System.Windows.Forms.Label
    Public WithEvents chkItemLookUpDescPurchase As System.Windows.Forms.CheckBox
    Public WithEvents _optItemLookUpDesc_3 As System.Windows.Forms.RadioButton
    Public WithEvents _optItemLookUpDesc_2 As System.Windows.Forms.RadioButton
    Public WithEvents _optItemLookUpDesc_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optItemLookUpDesc_0 As System.Windows.Forms.RadioButton
    Public WithEvents fraItemLookup As System.Windows.Forms.GroupBox
    Public WithEvents ssTab1_Items As System.Windows.Forms.TabPage
    Public WithEvents optViewLogWithin As System.Windows.Forms.RadioButton
    Public WithEvents optViewLogDefault As System.Windows.Forms.RadioButton
    Public WithEvents optViewLogExcel As System.Windows.Forms.RadioButton
    Public WithEvents optViewLogNotePad As System.Windows.Forms.RadioButton
    Public WithEvents _Frame5_5 As System.Windows.Forms.GroupBox
    Public WithEvents chkBPDateIgnore As System.Windows.Forms.CheckBox
    Public WithEvents txtCustNameTrancChars As System.Windows.Forms.TextBox
    Public WithEvents _lbl_6 As System.Windows.Forms.Label
    Public WithEvents fraAdjustCustomerName As System.Windows.Forms.GroupBox
    Public WithEvents _txtNamePhoneDigits_0 As System.Windows.Forms.TextBox
    Public WithEvents _lstOptsName_0 As System.Windows.Forms.CheckedListBox
    Public WithEvents chkAddTerms As System.Windows.Forms.CheckBox
    Public WithEvents chkDynaAddPaymentMethod As System.Windows.Forms.CheckBox
    Public WithEvents chkDynaAddShipMethod As System.Windows.Forms.CheckBox
    Public WithEvents _chkQBOEUseShippingItems_0 As System.Windows.Forms.CheckBox
    Public WithEvents _chkQBOEUseTaxItems_0 As System.Windows.Forms.CheckBox
    Public WithEvents _fraQBOE_0 As System.Windows.Forms.GroupBox
    Public WithEvents chkVendor1099 As System.Windows.Forms.CheckBox
    Public WithEvents optAddIfErrCustomer As System.Windows.Forms.RadioButton
    Public WithEvents optAddIfErrEmployee As System.Windows.Forms.RadioButton
    Public WithEvents optAddIfErrVendor As System.Windows.Forms.RadioButton
    Public WithEvents optAddIfErrOther As System.Windows.Forms.RadioButton
    Public WithEvents optAddIfErrNone As System.Windows.Forms.RadioButton
    Public WithEvents fraAddIfErr As System.Windows.Forms.GroupBox
    Public WithEvents _lbl_5 As System.Windows.Forms.Label
    Public WithEvents _fraBase_1 As System.Windows.Forms.GroupBox
    Public WithEvents ssTab1_Other As System.Windows.Forms.TabPage
    Public WithEvents chkDontSetCustomerTaxCodeIfTaxAmt As System.Windows.Forms.CheckBox
    Public WithEvents _chkTaxDoLineSetNonTax_0 As System.Windows.Forms.CheckBox
    Public WithEvents opttTaxSetCustTaxCodeToZeroTax As System.Windows.Forms.RadioButton
    Public WithEvents optTaxLetQBCalculate As System.Windows.Forms.RadioButton
    Public WithEvents optTaxAmtAndCodeDecide As System.Windows.Forms.RadioButton
    Public WithEvents optTaxLetQBCalculateCheckWarning As System.Windows.Forms.RadioButton
    Public WithEvents optTaxLetQBCalculateCheckChange As System.Windows.Forms.RadioButton
    Public WithEvents _chkTaxDoLineSetNonTax_1 As System.Windows.Forms.CheckBox
    Public WithEvents _chkTaxDoLineSetNonTax_2 As System.Windows.Forms.CheckBox
    Public WithEvents fraTaxes As System.Windows.Forms.GroupBox
    Public WithEvents _optTaxesNewCust_0 As System.Windows.Forms.RadioButton
    Public WithEvents _optTaxesNewCust_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optTaxesNewCust_2 As System.Windows.Forms.RadioButton
    Public WithEvents _optTaxesNewCust_3 As System.Windows.Forms.RadioButton
    Public WithEvents _optTaxesNewCust_4 As System.Windows.Forms.RadioButton
    Public WithEvents _optTaxesNewCust_5 As System.Windows.Forms.RadioButton
    Public WithEvents _optTaxesNewCust_6 As System.Windows.Forms.RadioButton
    Public WithEvents fraTaxesCustomer As System.Windows.Forms.GroupBox
    Public WithEvents _txtSalesTaxState_5 As System.Windows.Forms.TextBox
    Public WithEvents _cboTaxCode_5 As System.Windows.Forms.ComboBox
    Public WithEvents _txtSalesTaxState_4 As System.Windows.Forms.TextBox
    Public WithEvents _cboTaxCode_4 As System.Windows.Forms.ComboBox
    Public WithEvents _txtSalesTaxState_3 As System.Windows.Forms.TextBox
    Public WithEvents _cboTaxCode_3 As System.Windows.Forms.ComboBox
    Public WithEvents _txtSalesTaxState_2 As System.Windows.Forms.TextBox
    Public WithEvents _cboTaxCode_2 As System.Windows.Forms.ComboBox
#End Region
End Class
