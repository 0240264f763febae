' Layout of the extra-settings window, written for this project: creates, names, places and captions every
' control the frmSettings pieces declare. Names are the field names (MakeCtlArray finds _x_n by name), and the
' Tag of every input control is its ini key (its name, or x for an array element _x_n).
Partial Class frmSettings
    ''' <summary>Dispose guard: Form_Terminate_Renamed runs once.</summary>
    Private br As Boolean
    ''' <summary>Load guard: the Load body runs once per instance.</summary>
    Private bs As Boolean
    ''' <summary>Longest customer display name the online service accepts.</summary>
    Public CustNameMaxLen As Integer = 100

    Private Function NewCtl(Of T As {Control, New})(pName As String, pParent As Control, pX As Integer, pY As Integer, pW As Integer, pH As Integer, Optional pText As String = "", Optional pTip As String = "") As T
        Dim C As New T
        C.Name = pName
        C.SetBounds(pX, pY, pW, pH)
        If pText <> "" Then C.Text = pText
        If TypeOf C Is CheckBox OrElse TypeOf C Is RadioButton OrElse TypeOf C Is TextBox OrElse TypeOf C Is ListControl OrElse TypeOf C Is DateTimePicker Then
            C.Tag = If(pName.StartsWith("_"), pName.Split("_"c)(1), pName)
        End If
        C.TabIndex = pParent.Controls.Count
        pParent.Controls.Add(C)
        If pTip <> "" Then ToolTip1.SetToolTip(C, pTip)
        Return C
    End Function

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Const Gold As String = "(Gold Edition or Better)"
        components = New System.ComponentModel.Container()
        ToolTip1 = New System.Windows.Forms.ToolTip(components)
        SuspendLayout()
        Name = "frmSettings"
        Text = "Extra Settings"
        Font = New System.Drawing.Font("Arial", 8.0!)
        ClientSize = New System.Drawing.Size(900, 612)
        StartPosition = FormStartPosition.CenterScreen

        ssTab1 = NewCtl(Of TabControl)("ssTab1", Me, 4, 4, 892, 530)
        ssTab1_Items = NewCtl(Of TabPage)("ssTab1_Items", ssTab1, 0, 0, 884, 504, "Items")
        ssTab1_Other = NewCtl(Of TabPage)("ssTab1_Other", ssTab1, 0, 0, 884, 504, "Names / Other")
        ssTab1_Taxes = NewCtl(Of TabPage)("ssTab1_Taxes", ssTab1, 0, 0, 884, 504, "Taxes")
        _SSTab1_TabPage4 = NewCtl(Of TabPage)("_SSTab1_TabPage4", ssTab1, 0, 0, 884, 504, "Header / Detail / Part No")
        ssTab1_Custom = NewCtl(Of TabPage)("ssTab1_Custom", ssTab1, 0, 0, 884, 504, "Custom Columns")
        TabPage2 = NewCtl(Of TabPage)("TabPage2", ssTab1, 0, 0, 884, 504, "Formatting")
        TabLookupRep = NewCtl(Of TabPage)("TabLookupRep", ssTab1, 0, 0, 884, 504, "Lookup / Replace")
        ssTab1_Control = NewCtl(Of TabPage)("ssTab1_Control", ssTab1, 0, 0, 884, 504, "Control")
        ' Nothing reads its boxes, so it stays hidden outside testing (RemoveTabPages).
        _SSTab1_TabPage3 = NewCtl(Of TabPage)("_SSTab1_TabPage3", ssTab1, 0, 0, 884, 504, "Tab 3 Transactions")
        cmdSaveSettings = NewCtl(Of Button)("cmdSaveSettings", Me, 4, 540, 120, 28, "Save Settings")
        cmdClose = NewCtl(Of Button)("cmdClose", Me, 130, 540, 120, 28, "Save and Close")
        cmdReturn = NewCtl(Of Button)("cmdReturn", Me, 256, 540, 120, 28, "Return", "Close without saving")
        cmdTest = NewCtl(Of Button)("cmdTest", Me, 776, 540, 120, 28, "Test", "for testing only")
        lblMsg = NewCtl(Of Label)("lblMsg", Me, 4, 574, 892, 18)
        lblMsg.ForeColor = System.Drawing.Color.Red
        lblCopyRight = NewCtl(Of Label)("lblCopyRight", Me, 4, 594, 892, 16)

        ' Items
        _fraBase_8 = NewCtl(Of GroupBox)("_fraBase_8", ssTab1_Items, 0, 0, 884, 504)
        _fraBase_8.Dock = DockStyle.Fill
        fraItemLookup = NewCtl(Of GroupBox)("fraItemLookup", _fraBase_8, 8, 14, 330, 150, "Item lookup by description")
        _optItemLookUpDesc_0 = NewCtl(Of RadioButton)("_optItemLookUpDesc_0", fraItemLookup, 10, 20, 310, 18, "No lookup by description")
        _optItemLookUpDesc_1 = NewCtl(Of RadioButton)("_optItemLookUpDesc_1", fraItemLookup, 10, 40, 310, 18, "Description ends with the item text")
        _optItemLookUpDesc_2 = NewCtl(Of RadioButton)("_optItemLookUpDesc_2", fraItemLookup, 10, 60, 310, 18, "Description starts with the item text")
        _optItemLookUpDesc_3 = NewCtl(Of RadioButton)("_optItemLookUpDesc_3", fraItemLookup, 10, 80, 310, 18, "Description contains the item text")
        _optItemLookUpDesc_0.Checked = True
        chkItemLookUpDescPurchase = NewCtl(Of CheckBox)("chkItemLookUpDescPurchase", fraItemLookup, 10, 106, 310, 34, "Compare with the purchase description instead of the sales description")
        _lbl_0 = NewCtl(Of Label)("_lbl_0", _fraBase_8, 8, 177, 150, 18, "Item to use when blank:")
        cboItemIfBlank = NewCtl(Of ComboBox)("cboItemIfBlank", _fraBase_8, 160, 174, 178, 21)
        chkCustomVCAddAmt2 = NewCtl(Of CheckBox)("chkCustomVCAddAmt2", _fraBase_8, 8, 206, 330, 34, "Add the second amount column to the unit cost")
        _fraItemsSpecial_0 = NewCtl(Of GroupBox)("_fraItemsSpecial_0", _fraBase_8, 350, 14, 330, 56, "Split item names")
        Label1 = NewCtl(Of Label)("Label1", _fraItemsSpecial_0, 10, 24, 200, 18, "Split the item name at (~ = space):")
        _txtItemsSplit_0 = NewCtl(Of TextBox)("_txtItemsSplit_0", _fraItemsSpecial_0, 215, 22, 60, 20)
        GroupBox2 = NewCtl(Of GroupBox)("GroupBox2", _fraBase_8, 350, 78, 330, 84, "Remove from names what follows (~ = space)")
        Label3 = NewCtl(Of Label)("Label3", GroupBox2, 10, 25, 110, 18, "Customer name:")
        cboCustRemoveAfter = NewCtl(Of ComboBox)("cboCustRemoveAfter", GroupBox2, 125, 22, 190, 21, "", Gold)
        Label5 = NewCtl(Of Label)("Label5", GroupBox2, 10, 53, 110, 18, "Item name:")
        cboItemRemoveAfter = NewCtl(Of ComboBox)("cboItemRemoveAfter", GroupBox2, 125, 50, 190, 21, "", Gold)
        GroupBox3 = NewCtl(Of GroupBox)("GroupBox3", _fraBase_8, 350, 170, 330, 56, "Customization cost")
        Label4 = NewCtl(Of Label)("Label4", GroupBox3, 10, 25, 70, 18, "Cost rule:")
        cboCustomizationCostRule = NewCtl(Of ComboBox)("cboCustomizationCostRule", GroupBox3, 85, 22, 230, 21)
        cboCustomizationCostRule.DropDownStyle = ComboBoxStyle.DropDownList
        cboCustomizationCostRule.Items.AddRange(New Object() {"", "Lowest By Vendor:Cost"})
        cmdItemsMoved = NewCtl(Of Button)("cmdItemsMoved", _fraBase_8, 8, 250, 170, 26, "Go to Items mapping")
        Label13 = NewCtl(Of Label)("Label13", _fraBase_8, 185, 250, 495, 30, "The item mapping settings are on the Items tab of the Mapping page of the main window.")

        ' Names / Other
        _fraBase_1 = NewCtl(Of GroupBox)("_fraBase_1", ssTab1_Other, 0, 0, 884, 504)
        _fraBase_1.Dock = DockStyle.Fill
        _fraQBOE_0 = NewCtl(Of GroupBox)("_fraQBOE_0", _fraBase_1, 8, 8, 340, 372, "Customer names")
        _lstOptsName_0 = NewCtl(Of CheckedListBox)("_lstOptsName_0", _fraQBOE_0, 10, 18, 320, 244, "", "The first ticked rule builds the customer name")
        _lstOptsName_0.CheckOnClick = True
        _lstOptsName_0.Items.AddRange(New Object() {"Name only", "First Last and phone digits", "First Last, space, phone digits",
            "Last, First and phone digits", "First Last", "Last, First", "E-mail", "Name and phone digits", "Company name",
            "Name and ID", "First Last and ID", "Last, First and ID", "User name", "One name - the customer picked in the main window",
            "Not set up"})
        _lbl_5 = NewCtl(Of Label)("_lbl_5", _fraQBOE_0, 10, 269, 230, 18, "Characters from the end of the name field:")
        _txtNamePhoneDigits_0 = NewCtl(Of TextBox)("_txtNamePhoneDigits_0", _fraQBOE_0, 245, 266, 40, 20, "", "Phone or ID characters added to the name; blank = 20")
        chkAddTerms = NewCtl(Of CheckBox)("chkAddTerms", _fraQBOE_0, 10, 292, 320, 18, "Add terms that are not found")
        chkDynaAddPaymentMethod = NewCtl(Of CheckBox)("chkDynaAddPaymentMethod", _fraQBOE_0, 10, 310, 320, 18, "Add payment methods that are not found")
        chkDynaAddShipMethod = NewCtl(Of CheckBox)("chkDynaAddShipMethod", _fraQBOE_0, 10, 328, 320, 18, "Add ship methods that are not found")
        _chkQBOEUseShippingItems_0 = NewCtl(Of CheckBox)("_chkQBOEUseShippingItems_0", _fraQBOE_0, 10, 346, 155, 18, "Use shipping items")
        _chkQBOEUseTaxItems_0 = NewCtl(Of CheckBox)("_chkQBOEUseTaxItems_0", _fraQBOE_0, 170, 346, 160, 18, "Use tax items", "Tax goes on tax items; no separate tax line is added")
        fraAdjustCustomerName = NewCtl(Of GroupBox)("fraAdjustCustomerName", _fraBase_1, 8, 386, 340, 50, "Adjust customer name")
        _lbl_6 = NewCtl(Of Label)("_lbl_6", fraAdjustCustomerName, 10, 23, 180, 18, "Cut the name at (~ = space):")
        txtCustNameTrancChars = NewCtl(Of TextBox)("txtCustNameTrancChars", fraAdjustCustomerName, 195, 20, 130, 20)
        chkBPDateIgnore = NewCtl(Of CheckBox)("chkBPDateIgnore", _fraBase_1, 8, 442, 340, 18, "Ignore the bill payment date")
        fraAddIfErr = NewCtl(Of GroupBox)("fraAddIfErr", _fraBase_1, 356, 8, 260, 150, "Name not found: add it as")
        optAddIfErrNone = NewCtl(Of RadioButton)("optAddIfErrNone", fraAddIfErr, 10, 20, 240, 18, "Do not add")
        optAddIfErrCustomer = NewCtl(Of RadioButton)("optAddIfErrCustomer", fraAddIfErr, 10, 40, 240, 18, "Customer")
        optAddIfErrVendor = NewCtl(Of RadioButton)("optAddIfErrVendor", fraAddIfErr, 10, 60, 240, 18, "Vendor")
        optAddIfErrEmployee = NewCtl(Of RadioButton)("optAddIfErrEmployee", fraAddIfErr, 10, 80, 240, 18, "Employee")
        optAddIfErrOther = NewCtl(Of RadioButton)("optAddIfErrOther", fraAddIfErr, 10, 100, 240, 18, "Other name")
        optAddIfErrNone.Checked = True
        chkVendor1099 = NewCtl(Of CheckBox)("chkVendor1099", fraAddIfErr, 10, 124, 240, 18, "Added vendors are 1099 vendors")
        fraTimeTrackAddIfErr = NewCtl(Of GroupBox)("fraTimeTrackAddIfErr", _fraBase_1, 356, 166, 260, 110, "Time tracking, name not found: add as")
        optTimeTrackAddIfErrNone = NewCtl(Of RadioButton)("optTimeTrackAddIfErrNone", fraTimeTrackAddIfErr, 10, 20, 240, 18, "Do not add")
        optTimeTrackAddIfErrEmployee = NewCtl(Of RadioButton)("optTimeTrackAddIfErrEmployee", fraTimeTrackAddIfErr, 10, 40, 240, 18, "Employee")
        optTimeTrackAddIfErrVendor = NewCtl(Of RadioButton)("optTimeTrackAddIfErrVendor", fraTimeTrackAddIfErr, 10, 60, 240, 18, "Vendor")
        optTimeTrackAddIfErrNone.Checked = True
        chkTimeTrackVendor1099 = NewCtl(Of CheckBox)("chkTimeTrackVendor1099", fraTimeTrackAddIfErr, 10, 84, 240, 18, "Added vendors are 1099 vendors")
        _Frame5_5 = NewCtl(Of GroupBox)("_Frame5_5", _fraBase_1, 624, 8, 250, 110, "View the log with")
        optViewLogWithin = NewCtl(Of RadioButton)("optViewLogWithin", _Frame5_5, 10, 20, 230, 18, "This program")
        optViewLogDefault = NewCtl(Of RadioButton)("optViewLogDefault", _Frame5_5, 10, 40, 230, 18, "The default program")
        optViewLogExcel = NewCtl(Of RadioButton)("optViewLogExcel", _Frame5_5, 10, 60, 230, 18, "Excel")
        optViewLogNotePad = NewCtl(Of RadioButton)("optViewLogNotePad", _Frame5_5, 10, 80, 230, 18, "Notepad")
        optViewLogDefault.Checked = True

        ' Taxes
        _fraBase_0 = NewCtl(Of GroupBox)("_fraBase_0", ssTab1_Taxes, 0, 0, 884, 504)
        _fraBase_0.Dock = DockStyle.Fill
        fraTaxes = NewCtl(Of GroupBox)("fraTaxes", _fraBase_0, 8, 8, 310, 262, "Sales tax on transactions")
        optTaxAmtAndCodeDecide = NewCtl(Of RadioButton)("optTaxAmtAndCodeDecide", fraTaxes, 10, 20, 290, 18, "Tax amount and code from the file decide")
        opttTaxSetCustTaxCodeToZeroTax = NewCtl(Of RadioButton)("opttTaxSetCustTaxCodeToZeroTax", fraTaxes, 10, 40, 290, 18, "Set the customer tax code to zero tax")
        optTaxLetQBCalculate = NewCtl(Of RadioButton)("optTaxLetQBCalculate", fraTaxes, 10, 60, 290, 18, "Let QuickBooks calculate the tax")
        optTaxLetQBCalculateCheckWarning = NewCtl(Of RadioButton)("optTaxLetQBCalculateCheckWarning", fraTaxes, 10, 80, 290, 18, "Let QuickBooks calculate, warn if it differs")
        optTaxLetQBCalculateCheckChange = NewCtl(Of RadioButton)("optTaxLetQBCalculateCheckChange", fraTaxes, 10, 100, 290, 18, "Let QuickBooks calculate, check and change")
        optTaxLetQBCalculateCheckNoWarning = NewCtl(Of RadioButton)("optTaxLetQBCalculateCheckNoWarning", fraTaxes, 10, 120, 290, 18, "Let QuickBooks calculate, check, no warning")
        optTaxAmtAndCodeDecide.Checked = True
        _chkTaxDoLineSetNonTax_0 = NewCtl(Of CheckBox)("_chkTaxDoLineSetNonTax_0", fraTaxes, 10, 148, 290, 18, "Lines always non-taxable")
        _chkTaxDoLineSetNonTax_1 = NewCtl(Of CheckBox)("_chkTaxDoLineSetNonTax_1", fraTaxes, 10, 168, 290, 18, "Lines taxable only when tax was collected")
        _chkTaxDoLineSetNonTax_2 = NewCtl(Of CheckBox)("_chkTaxDoLineSetNonTax_2", fraTaxes, 10, 188, 290, 18, "Lines always taxable")
        chkDontSetCustomerTaxCodeIfTaxAmt = NewCtl(Of CheckBox)("chkDontSetCustomerTaxCodeIfTaxAmt", fraTaxes, 10, 212, 290, 34, "Don't set the customer tax code when the file has a tax amount")
        fraTaxesCustomer = NewCtl(Of GroupBox)("fraTaxesCustomer", _fraBase_0, 8, 276, 310, 170, "Tax for new customers")
        _optTaxesNewCust_0 = NewCtl(Of RadioButton)("_optTaxesNewCust_0", fraTaxesCustomer, 10, 20, 290, 18, "QuickBooks decides")
        _optTaxesNewCust_1 = NewCtl(Of RadioButton)("_optTaxesNewCust_1", fraTaxesCustomer, 10, 40, 290, 18, "Taxable")
        _optTaxesNewCust_2 = NewCtl(Of RadioButton)("_optTaxesNewCust_2", fraTaxesCustomer, 10, 60, 290, 18, "Non-taxable")
        _optTaxesNewCust_3 = NewCtl(Of RadioButton)("_optTaxesNewCust_3", fraTaxesCustomer, 10, 80, 290, 18, "By billing address")
        _optTaxesNewCust_4 = NewCtl(Of RadioButton)("_optTaxesNewCust_4", fraTaxesCustomer, 10, 100, 290, 18, "By shipping address")
        _optTaxesNewCust_5 = NewCtl(Of RadioButton)("_optTaxesNewCust_5", fraTaxesCustomer, 10, 120, 290, 18, "By billing or shipping address")
        _optTaxesNewCust_6 = NewCtl(Of RadioButton)("_optTaxesNewCust_6", fraTaxesCustomer, 10, 140, 290, 18, "Taxable if tax was collected")
        _optTaxesNewCust_0.Checked = True
        fraTaxMapping = NewCtl(Of GroupBox)("fraTaxMapping", _fraBase_0, 326, 8, 330, 330, "Tax item and code by state")
        optTaxUseNone = NewCtl(Of RadioButton)("optTaxUseNone", fraTaxMapping, 10, 20, 155, 18, "Not used")
        optTaxUseDropDown = NewCtl(Of RadioButton)("optTaxUseDropDown", fraTaxMapping, 10, 40, 155, 18, "Use the table below")
        optTaxUseStateCodeExternalFile = NewCtl(Of RadioButton)("optTaxUseStateCodeExternalFile", fraTaxMapping, 170, 20, 155, 18, "State code from file")
        optTaxUsePostalCodeExternalFile = NewCtl(Of RadioButton)("optTaxUsePostalCodeExternalFile", fraTaxMapping, 170, 40, 155, 18, "Postal code from file")
        optTaxUseCountyExternalFile = NewCtl(Of RadioButton)("optTaxUseCountyExternalFile", fraTaxMapping, 170, 60, 155, 18, "County from file")
        optTaxUseNone.Checked = True
        txtTaxUsePostalCodeFFn = NewCtl(Of TextBox)("txtTaxUsePostalCodeFFn", fraTaxMapping, 10, 84, 310, 20, "", "Tax table file")
        _Line2_0 = NewCtl(Of Label)("_Line2_0", fraTaxMapping, 10, 110, 310, 2)
        _Line2_0.BorderStyle = BorderStyle.Fixed3D
        _lbl_2 = NewCtl(Of Label)("_lbl_2", fraTaxMapping, 10, 116, 55, 16, "State")
        _lbl_57 = NewCtl(Of Label)("_lbl_57", fraTaxMapping, 70, 116, 250, 16, "Tax item and tax code")
        _txtSalesTaxState_0 = NewCtl(Of TextBox)("_txtSalesTaxState_0", fraTaxMapping, 10, 136, 55, 20)
        _cboItemTax_0 = NewCtl(Of ComboBox)("_cboItemTax_0", fraTaxMapping, 70, 136, 140, 21)
        _cboTaxCode_0 = NewCtl(Of ComboBox)("_cboTaxCode_0", fraTaxMapping, 215, 136, 105, 21)
        _txtSalesTaxState_1 = NewCtl(Of TextBox)("_txtSalesTaxState_1", fraTaxMapping, 10, 162, 55, 20)
        _cboItemTax_1 = NewCtl(Of ComboBox)("_cboItemTax_1", fraTaxMapping, 70, 162, 140, 21)
        _cboTaxCode_1 = NewCtl(Of ComboBox)("_cboTaxCode_1", fraTaxMapping, 215, 162, 105, 21)
        _txtSalesTaxState_2 = NewCtl(Of TextBox)("_txtSalesTaxState_2", fraTaxMapping, 10, 188, 55, 20)
        _cboItemTax_2 = NewCtl(Of ComboBox)("_cboItemTax_2", fraTaxMapping, 70, 188, 140, 21)
        _cboTaxCode_2 = NewCtl(Of ComboBox)("_cboTaxCode_2", fraTaxMapping, 215, 188, 105, 21)
        _txtSalesTaxState_3 = NewCtl(Of TextBox)("_txtSalesTaxState_3", fraTaxMapping, 10, 214, 55, 20)
        _cboItemTax_3 = NewCtl(Of ComboBox)("_cboItemTax_3", fraTaxMapping, 70, 214, 140, 21)
        _cboTaxCode_3 = NewCtl(Of ComboBox)("_cboTaxCode_3", fraTaxMapping, 215, 214, 105, 21)
        _txtSalesTaxState_4 = NewCtl(Of TextBox)("_txtSalesTaxState_4", fraTaxMapping, 10, 240, 55, 20)
        _cboItemTax_4 = NewCtl(Of ComboBox)("_cboItemTax_4", fraTaxMapping, 70, 240, 140, 21)
        _cboTaxCode_4 = NewCtl(Of ComboBox)("_cboTaxCode_4", fraTaxMapping, 215, 240, 105, 21)
        _txtSalesTaxState_5 = NewCtl(Of TextBox)("_txtSalesTaxState_5", fraTaxMapping, 10, 266, 55, 20)
        _cboItemTax_5 = NewCtl(Of ComboBox)("_cboItemTax_5", fraTaxMapping, 70, 266, 140, 21)
        _cboTaxCode_5 = NewCtl(Of ComboBox)("_cboTaxCode_5", fraTaxMapping, 215, 266, 105, 21)
        _Line2_1 = NewCtl(Of Label)("_Line2_1", fraTaxMapping, 10, 296, 310, 2)
        _Line2_1.BorderStyle = BorderStyle.Fixed3D
        _Frame5_1 = NewCtl(Of GroupBox)("_Frame5_1", _fraBase_0, 664, 8, 212, 270, "Tax items and codes")
        _lbl_32 = NewCtl(Of Label)("_lbl_32", _Frame5_1, 10, 20, 190, 16, "Tax item:")
        cboTaxItem = NewCtl(Of ComboBox)("cboTaxItem", _Frame5_1, 10, 38, 190, 21)
        _lbl_33 = NewCtl(Of Label)("_lbl_33", _Frame5_1, 10, 66, 190, 16, "Non-tax item:")
        cboNonTaxItem = NewCtl(Of ComboBox)("cboNonTaxItem", _Frame5_1, 10, 84, 190, 21)
        lblTaxRateOE = NewCtl(Of Label)("lblTaxRateOE", _Frame5_1, 10, 112, 190, 16, "Tax rate %:")
        txtSalesTaxRate = NewCtl(Of TextBox)("txtSalesTaxRate", _Frame5_1, 10, 130, 60, 20)
        cboTaxCodeZero = NewCtl(Of ComboBox)("cboTaxCodeZero", _Frame5_1, 10, 160, 190, 21, "", "Zero-rated tax code")
        cboTaxCodeNZ = NewCtl(Of ComboBox)("cboTaxCodeNZ", _Frame5_1, 10, 188, 190, 21, "", "Tax code with a rate above zero")
        chkCanUseOtherChargesForTaxItems = NewCtl(Of CheckBox)("chkCanUseOtherChargesForTaxItems", _Frame5_1, 10, 216, 190, 34, "Other charge items may be tax items")

        ' Header / Detail / Part No
        _fraBase_4 = NewCtl(Of GroupBox)("_fraBase_4", _SSTab1_TabPage4, 0, 0, 884, 504)
        _fraBase_4.Dock = DockStyle.Fill
        fraHeaderDetail = NewCtl(Of GroupBox)("fraHeaderDetail", _fraBase_4, 8, 8, 610, 104, "Header row (first line) and detail row (second line)")
        _lbl_89 = NewCtl(Of Label)("_lbl_89", fraHeaderDetail, 10, 18, 590, 16, "ID column    ID text")
        _cboCol_85 = NewCtl(Of ComboBox)("_cboCol_85", fraHeaderDetail, 10, 38, 70, 21, "", "Column holding the header ID")
        _txtHeaderDetailID_0 = NewCtl(Of TextBox)("_txtHeaderDetailID_0", fraHeaderDetail, 85, 38, 120, 20)
        _chkHeaderDetailCase_0 = NewCtl(Of CheckBox)("_chkHeaderDetailCase_0", fraHeaderDetail, 210, 39, 92, 18, "Match case")
        _chkHeaderDetailAnywhere_0 = NewCtl(Of CheckBox)("_chkHeaderDetailAnywhere_0", fraHeaderDetail, 304, 39, 80, 18, "Anywhere")
        _txtHeaderDetailFillCell_0 = NewCtl(Of TextBox)("_txtHeaderDetailFillCell_0", fraHeaderDetail, 388, 38, 46, 20, "", "Cell whose fill color marks a header row, e.g. A1")
        _chkHeaderDetailFillColor_0 = NewCtl(Of CheckBox)("_chkHeaderDetailFillColor_0", fraHeaderDetail, 440, 39, 80, 18, "Fill color")
        _chkHeaderDetailFillIgnore_0 = NewCtl(Of CheckBox)("_chkHeaderDetailFillIgnore_0", fraHeaderDetail, 524, 39, 80, 18, "Ignore")
        _cboCol_86 = NewCtl(Of ComboBox)("_cboCol_86", fraHeaderDetail, 10, 68, 70, 21, "", "Column holding the detail ID")
        _txtHeaderDetailID_1 = NewCtl(Of TextBox)("_txtHeaderDetailID_1", fraHeaderDetail, 85, 68, 120, 20)
        _chkHeaderDetailCase_1 = NewCtl(Of CheckBox)("_chkHeaderDetailCase_1", fraHeaderDetail, 210, 69, 92, 18, "Match case")
        _chkHeaderDetailAnywhere_1 = NewCtl(Of CheckBox)("_chkHeaderDetailAnywhere_1", fraHeaderDetail, 304, 69, 80, 18, "Anywhere")
        _txtHeaderDetailFillCell_1 = NewCtl(Of TextBox)("_txtHeaderDetailFillCell_1", fraHeaderDetail, 388, 68, 46, 20, "", "Cell whose fill color marks a detail row, e.g. A2")
        _chkHeaderDetailFillColor_1 = NewCtl(Of CheckBox)("_chkHeaderDetailFillColor_1", fraHeaderDetail, 440, 69, 80, 18, "Fill color")
        _chkHeaderDetailFillIgnore_1 = NewCtl(Of CheckBox)("_chkHeaderDetailFillIgnore_1", fraHeaderDetail, 524, 69, 80, 18, "Ignore")
        Frame17 = NewCtl(Of GroupBox)("Frame17", _fraBase_4, 8, 118, 610, 56, "Fill colors")
        _lbl_11 = NewCtl(Of Label)("_lbl_11", Frame17, 10, 18, 590, 32, "A row whose fill color is that of its fill cell is taken as a header or detail row; with Ignore ticked it is skipped.")
        fraReplace = NewCtl(Of GroupBox)("fraReplace", _fraBase_4, 8, 182, 300, 250, "Replace")
        chkReplaceItems = NewCtl(Of CheckBox)("chkReplaceItems", fraReplace, 10, 20, 280, 18, "Items")
        chkReplaceItemType = NewCtl(Of CheckBox)("chkReplaceItemType", fraReplace, 10, 40, 280, 18, "Item types")
        chkReplaceClass = NewCtl(Of CheckBox)("chkReplaceClass", fraReplace, 10, 60, 280, 18, "Classes")
        chkReplaceCustType = NewCtl(Of CheckBox)("chkReplaceCustType", fraReplace, 10, 80, 280, 18, "Customer types")
        chkReplaceTerms = NewCtl(Of CheckBox)("chkReplaceTerms", fraReplace, 10, 100, 280, 18, "Terms")
        chkReplaceOrderStatus = NewCtl(Of CheckBox)("chkReplaceOrderStatus", fraReplace, 10, 120, 280, 18, "Order status")
        chkReplaceCountries = NewCtl(Of CheckBox)("chkReplaceCountries", fraReplace, 10, 140, 280, 18, "Countries")
        chkReplaceShipMethod = NewCtl(Of CheckBox)("chkReplaceShipMethod", fraReplace, 10, 160, 280, 18, "Ship methods")
        chkReplaceRep = NewCtl(Of CheckBox)("chkReplaceRep", fraReplace, 10, 180, 280, 18, "Reps")
        chkReplaceTax = NewCtl(Of CheckBox)("chkReplaceTax", fraReplace, 10, 200, 280, 18, "Tax items")
        chkReplacePayMethod = NewCtl(Of CheckBox)("chkReplacePayMethod", fraReplace, 10, 220, 280, 18, "Payment methods")
        _Frame9_0 = NewCtl(Of GroupBox)("_Frame9_0", _fraBase_4, 316, 182, 302, 150, "Part number in the description")
        _optPartNo_0 = NewCtl(Of RadioButton)("_optPartNo_0", _Frame9_0, 10, 20, 280, 18, "Do not add the part number")
        _optPartNo_1 = NewCtl(Of RadioButton)("_optPartNo_1", _Frame9_0, 10, 40, 280, 18, "Part number before the description")
        _optPartNo_2 = NewCtl(Of RadioButton)("_optPartNo_2", _Frame9_0, 10, 60, 280, 18, "Part number after the description")
        _optPartNo_3 = NewCtl(Of RadioButton)("_optPartNo_3", _Frame9_0, 10, 80, 280, 18, "Description as in the file")
        _optPartNo_0.Checked = True
        _lbl_15 = NewCtl(Of Label)("_lbl_15", _Frame9_0, 10, 111, 70, 18, "Separator:")
        txtPartNoSep = NewCtl(Of TextBox)("txtPartNoSep", _Frame9_0, 85, 108, 60, 20)

        ' Custom Columns
        _fraBase_5 = NewCtl(Of GroupBox)("_fraBase_5", ssTab1_Custom, 0, 0, 884, 504)
        _fraBase_5.Dock = DockStyle.Fill
        frmIgnoreCol = NewCtl(Of GroupBox)("frmIgnoreCol", _fraBase_5, 8, 8, 420, 122, "Ignore rows by column value")
        _lbl_10 = NewCtl(Of Label)("_lbl_10", frmIgnoreCol, 10, 18, 400, 16, "On    Column         Values to ignore, separated by ;")
        _chkColsIgnoreActive_0 = NewCtl(Of CheckBox)("_chkColsIgnoreActive_0", frmIgnoreCol, 10, 40, 20, 18)
        _cboColIgnore_0 = NewCtl(Of ComboBox)("_cboColIgnore_0", frmIgnoreCol, 35, 38, 80, 21)
        _txtFldIgnore_0 = NewCtl(Of TextBox)("_txtFldIgnore_0", frmIgnoreCol, 120, 38, 290, 20)
        _chkColsIgnoreActive_1 = NewCtl(Of CheckBox)("_chkColsIgnoreActive_1", frmIgnoreCol, 10, 66, 20, 18)
        _cboColIgnore_1 = NewCtl(Of ComboBox)("_cboColIgnore_1", frmIgnoreCol, 35, 64, 80, 21)
        _txtFldIgnore_1 = NewCtl(Of TextBox)("_txtFldIgnore_1", frmIgnoreCol, 120, 64, 290, 20)
        _chkColsIgnoreActive_2 = NewCtl(Of CheckBox)("_chkColsIgnoreActive_2", frmIgnoreCol, 10, 92, 20, 18)
        _cboColIgnore_2 = NewCtl(Of ComboBox)("_cboColIgnore_2", frmIgnoreCol, 35, 90, 80, 21)
        _txtFldIgnore_2 = NewCtl(Of TextBox)("_txtFldIgnore_2", frmIgnoreCol, 120, 90, 290, 20)
        fraFldcEnhancements = NewCtl(Of GroupBox)("fraFldcEnhancements", _fraBase_5, 8, 138, 420, 122, "Field enhancements")
        _lbl_12 = NewCtl(Of Label)("_lbl_12", fraFldcEnhancements, 10, 18, 400, 16, "On    Column         Function applied to the column's text")
        _chkFldEnhance_0 = NewCtl(Of CheckBox)("_chkFldEnhance_0", fraFldcEnhancements, 10, 40, 20, 18, "", "(Platinum Edition or Better)")
        _cboColFldEnhance_0 = NewCtl(Of ComboBox)("_cboColFldEnhance_0", fraFldcEnhancements, 35, 38, 80, 21)
        _TxtFldEnhanceFun_0 = NewCtl(Of TextBox)("_TxtFldEnhanceFun_0", fraFldcEnhancements, 120, 38, 290, 20)
        _chkFldEnhance_1 = NewCtl(Of CheckBox)("_chkFldEnhance_1", fraFldcEnhancements, 10, 66, 20, 18, "", "(Platinum Edition or Better)")
        _cboColFldEnhance_1 = NewCtl(Of ComboBox)("_cboColFldEnhance_1", fraFldcEnhancements, 35, 64, 80, 21)
        _TxtFldEnhanceFun_1 = NewCtl(Of TextBox)("_TxtFldEnhanceFun_1", fraFldcEnhancements, 120, 64, 290, 20)
        _chkFldEnhance_2 = NewCtl(Of CheckBox)("_chkFldEnhance_2", fraFldcEnhancements, 10, 92, 20, 18, "", "(Platinum Edition or Better)")
        _cboColFldEnhance_2 = NewCtl(Of ComboBox)("_cboColFldEnhance_2", fraFldcEnhancements, 35, 90, 80, 21)
        _TxtFldEnhanceFun_2 = NewCtl(Of TextBox)("_TxtFldEnhanceFun_2", fraFldcEnhancements, 120, 90, 290, 20)
        fraAlternates = NewCtl(Of GroupBox)("fraAlternates", _fraBase_5, 436, 8, 440, 240, "Alternate columns for the bill address")
        chkAltActive = NewCtl(Of CheckBox)("chkAltActive", fraAlternates, 10, 18, 200, 18, "Use the alternate columns", Gold)
        chkAltUseIfAny = NewCtl(Of CheckBox)("chkAltUseIfAny", fraAlternates, 215, 18, 215, 18, "Use them if any one has data")
        _lblcboColAlt_0 = NewCtl(Of Label)("_lblcboColAlt_0", fraAlternates, 10, 44, 100, 16, "Addr 1")
        _lblcboColAlt_1 = NewCtl(Of Label)("_lblcboColAlt_1", fraAlternates, 115, 44, 100, 16, "Addr 2")
        _lblcboColAlt_2 = NewCtl(Of Label)("_lblcboColAlt_2", fraAlternates, 220, 44, 100, 16, "Addr 3")
        _lblcboColAlt_3 = NewCtl(Of Label)("_lblcboColAlt_3", fraAlternates, 325, 44, 100, 16, "Addr 4")
        _cboColAlt_0 = NewCtl(Of ComboBox)("_cboColAlt_0", fraAlternates, 10, 62, 100, 21, "", "Addr 1")
        _cboColAlt_1 = NewCtl(Of ComboBox)("_cboColAlt_1", fraAlternates, 115, 62, 100, 21, "", "Addr 2")
        _cboColAlt_2 = NewCtl(Of ComboBox)("_cboColAlt_2", fraAlternates, 220, 62, 100, 21, "", "Addr 3")
        _cboColAlt_3 = NewCtl(Of ComboBox)("_cboColAlt_3", fraAlternates, 325, 62, 100, 21, "", "Addr 4")
        _lbl_8 = NewCtl(Of Label)("_lbl_8", fraAlternates, 10, 90, 420, 16, "City, state, postal code, country")
        _cboColAlt_4 = NewCtl(Of ComboBox)("_cboColAlt_4", fraAlternates, 10, 108, 100, 21, "", "City")
        _cboColAlt_5 = NewCtl(Of ComboBox)("_cboColAlt_5", fraAlternates, 115, 108, 100, 21, "", "State")
        _cboColAlt_6 = NewCtl(Of ComboBox)("_cboColAlt_6", fraAlternates, 220, 108, 100, 21, "", "Postal code")
        _cboColAlt_7 = NewCtl(Of ComboBox)("_cboColAlt_7", fraAlternates, 325, 108, 100, 21, "", "Country")
        _lbl_7 = NewCtl(Of Label)("_lbl_7", fraAlternates, 10, 136, 420, 16, "Ship addr 1, 2, 3 and one more")
        _cboColAlt_8 = NewCtl(Of ComboBox)("_cboColAlt_8", fraAlternates, 10, 154, 100, 21, "", "Ship Addr1")
        _cboColAlt_9 = NewCtl(Of ComboBox)("_cboColAlt_9", fraAlternates, 115, 154, 100, 21, "", "Ship Addr2")
        _cboColAlt_10 = NewCtl(Of ComboBox)("_cboColAlt_10", fraAlternates, 220, 154, 100, 21, "", "Ship Addr3")
        _cboColAlt_11 = NewCtl(Of ComboBox)("_cboColAlt_11", fraAlternates, 325, 154, 100, 21)
        _lbl_9 = NewCtl(Of Label)("_lbl_9", fraAlternates, 10, 182, 420, 16, "Name part 1 and 2 columns, and the address line 1-4 for the name")
        _cboColAlt_12 = NewCtl(Of ComboBox)("_cboColAlt_12", fraAlternates, 10, 200, 100, 21, "", "Name part 1")
        _cboColAlt_13 = NewCtl(Of ComboBox)("_cboColAlt_13", fraAlternates, 115, 200, 100, 21)
        _cboColAlt_14 = NewCtl(Of ComboBox)("_cboColAlt_14", fraAlternates, 220, 200, 100, 21, "", "Name part 2")
        txtAltNameAsLine = NewCtl(Of TextBox)("txtAltNameAsLine", fraAlternates, 325, 200, 40, 20, "", "Address line 1-4 that gets the name")

        ' Formatting
        grpFormatting = NewCtl(Of GroupBox)("grpFormatting", TabPage2, 8, 8, 300, 160, "Number formats")
        Label8 = NewCtl(Of Label)("Label8", grpFormatting, 10, 23, 100, 18, "Amount:")
        txtFormatAmt = NewCtl(Of TextBox)("txtFormatAmt", grpFormatting, 115, 20, 120, 20, "0.00")
        Label6 = NewCtl(Of Label)("Label6", grpFormatting, 10, 49, 100, 18, "Price:")
        txtFormatPrice = NewCtl(Of TextBox)("txtFormatPrice", grpFormatting, 115, 46, 120, 20, "#.00###")
        Label7 = NewCtl(Of Label)("Label7", grpFormatting, 10, 75, 100, 18, "Cost:")
        txtFormatCost = NewCtl(Of TextBox)("txtFormatCost", grpFormatting, 115, 72, 120, 20, "#.00###")
        Label9 = NewCtl(Of Label)("Label9", grpFormatting, 10, 101, 100, 18, "Quantity:")
        txtFormatQty = NewCtl(Of TextBox)("txtFormatQty", grpFormatting, 115, 98, 120, 20, "0")
        Label2 = NewCtl(Of Label)("Label2", grpFormatting, 10, 127, 100, 18, "Price decimals:")
        txtPriceDecimals = NewCtl(Of TextBox)("txtPriceDecimals", grpFormatting, 115, 124, 40, 20, "", "2 to 9; blank = as formatted")
        GroupBox1 = NewCtl(Of GroupBox)("GroupBox1", TabPage2, 316, 8, 300, 60, "Input file delimiter")
        Label10 = NewCtl(Of Label)("Label10", GroupBox1, 10, 25, 170, 18, "Delimiter, blank = automatic:")
        cboDLM = NewCtl(Of ComboBox)("cboDLM", GroupBox1, 185, 22, 100, 21)
        cboDLM.Items.AddRange(New Object() {"", "[TAB]", ",", ";", "|"})

        ' Lookup / Replace
        _fraBase_7 = NewCtl(Of GroupBox)("_fraBase_7", TabLookupRep, 0, 0, 884, 504)
        _fraBase_7.Dock = DockStyle.Fill
        fraDeluxeSettings = NewCtl(Of GroupBox)("fraDeluxeSettings", _fraBase_7, 8, 8, 640, 470, "Lookup and replace tables - tick a table to load its .rep file")
        lstOptLookupRep = NewCtl(Of CheckedListBox)("lstOptLookupRep", fraDeluxeSettings, 10, 20, 300, 440)
        lstOptLookupRep.CheckOnClick = True
        lstOptLookupRep.Items.AddRange(New Object() {"Class", "Line Class", "Item", "Expense Account", "Name",
            "Customer Name / Deposit To", "Countries", "Customer Type", "Income Account", "Item Options", "Item Type",
            "Order Status", "Payment Method", "Rep", "Ship Method", "Tax Item", "Terms", "Vendor", "Payment Status",
            "Coupon Code", "Currency Code", "Currency Name", "Sales Tax Account", "Customer Price Level", "Job Status",
            "Job Type", "Job Name", "Bill State", "Ship State", "Customer Type From Item", "Payment Item",
            "Inventory Site", "Company", "Transaction Type"})
        chkItemRepNoQuery = NewCtl(Of CheckBox)("chkItemRepNoQuery", fraDeluxeSettings, 320, 20, 310, 34, "Don't check replaced items against the company's items")
        _lbl_41 = NewCtl(Of Label)("_lbl_41", fraDeluxeSettings, 320, 63, 310, 18, "Item table column with the customer type, C-Z:")
        txtItemCustTypeCol = NewCtl(Of TextBox)("txtItemCustTypeCol", fraDeluxeSettings, 320, 84, 40, 20)

        ' Control
        _fraBase_6 = NewCtl(Of GroupBox)("_fraBase_6", ssTab1_Control, 0, 0, 884, 504)
        _fraBase_6.Dock = DockStyle.Fill
        cmdControlGoTo = NewCtl(Of Button)("cmdControlGoTo", _fraBase_6, 8, 16, 220, 26, "Go to the main window's Control settings")
        chkDontCheckUpdates = NewCtl(Of CheckBox)("chkDontCheckUpdates", _fraBase_6, 8, 54, 300, 18, "Don't check for program updates")
        dtpDupNumStart = NewCtl(Of DateTimePicker)("dtpDupNumStart", _fraBase_6, 8, 82, 200, 20, "", "Start date for duplicate number checks")

        ' Tab 3 (hidden): transactions, group expansion and wording
        _fraBase_3 = NewCtl(Of GroupBox)("_fraBase_3", _SSTab1_TabPage3, 0, 0, 884, 504)
        _fraBase_3.Dock = DockStyle.Fill
        fraDoTrans = NewCtl(Of GroupBox)("fraDoTrans", _fraBase_3, 8, 8, 560, 240, "Transactions to do")
        _chkDoTrns_0 = NewCtl(Of CheckBox)("_chkDoTrns_0", fraDoTrans, 10, 20, 170, 18, "Type 0")
        _chkDoTrns_1 = NewCtl(Of CheckBox)("_chkDoTrns_1", fraDoTrans, 10, 40, 170, 18, "Type 1")
        _chkDoTrns_2 = NewCtl(Of CheckBox)("_chkDoTrns_2", fraDoTrans, 10, 60, 170, 18, "Type 2")
        _chkDoTrns_3 = NewCtl(Of CheckBox)("_chkDoTrns_3", fraDoTrans, 10, 80, 170, 18, "Type 3")
        _chkDoTrns_4 = NewCtl(Of CheckBox)("_chkDoTrns_4", fraDoTrans, 10, 100, 170, 18, "Type 4")
        _chkDoTrns_5 = NewCtl(Of CheckBox)("_chkDoTrns_5", fraDoTrans, 10, 120, 170, 18, "Type 5")
        _chkDoTrns_6 = NewCtl(Of CheckBox)("_chkDoTrns_6", fraDoTrans, 10, 140, 170, 18, "Type 6")
        _chkDoTrns_7 = NewCtl(Of CheckBox)("_chkDoTrns_7", fraDoTrans, 10, 160, 170, 18, "Type 7")
        _chkDoTrns_8 = NewCtl(Of CheckBox)("_chkDoTrns_8", fraDoTrans, 10, 180, 170, 18, "Type 8")
        _chkDoTrns_9 = NewCtl(Of CheckBox)("_chkDoTrns_9", fraDoTrans, 10, 200, 170, 18, "Type 9")
        _chkDoTrns_10 = NewCtl(Of CheckBox)("_chkDoTrns_10", fraDoTrans, 190, 20, 170, 18, "Type 10")
        _chkDoTrns_11 = NewCtl(Of CheckBox)("_chkDoTrns_11", fraDoTrans, 190, 40, 170, 18, "Type 11")
        _chkDoTrns_12 = NewCtl(Of CheckBox)("_chkDoTrns_12", fraDoTrans, 190, 60, 170, 18, "Type 12")
        _chkDoTrns_13 = NewCtl(Of CheckBox)("_chkDoTrns_13", fraDoTrans, 190, 80, 170, 18, "Type 13")
        _chkDoTrns_14 = NewCtl(Of CheckBox)("_chkDoTrns_14", fraDoTrans, 190, 100, 170, 18, "Type 14")
        _chkDoTrns_15 = NewCtl(Of CheckBox)("_chkDoTrns_15", fraDoTrans, 190, 120, 170, 18, "Bill")
        _chkDoTrns_16 = NewCtl(Of CheckBox)("_chkDoTrns_16", fraDoTrans, 190, 140, 170, 18, "Type 16")
        _chkDoTrns_17 = NewCtl(Of CheckBox)("_chkDoTrns_17", fraDoTrans, 190, 160, 170, 18, "Type 17")
        _chkDoTrns_18 = NewCtl(Of CheckBox)("_chkDoTrns_18", fraDoTrans, 190, 180, 170, 18, "Type 18")
        _chkDoTrns_19 = NewCtl(Of CheckBox)("_chkDoTrns_19", fraDoTrans, 190, 200, 170, 18, "Type 19")
        _chkDoTrns_20 = NewCtl(Of CheckBox)("_chkDoTrns_20", fraDoTrans, 370, 20, 180, 18, "Type 20")
        _chkDoTrns_21 = NewCtl(Of CheckBox)("_chkDoTrns_21", fraDoTrans, 370, 40, 180, 18, "Type 21")
        _chkDoTrns_22 = NewCtl(Of CheckBox)("_chkDoTrns_22", fraDoTrans, 370, 60, 180, 18, "Type 22")
        _chkDoTrns_23 = NewCtl(Of CheckBox)("_chkDoTrns_23", fraDoTrans, 370, 80, 180, 18, "Type 23")
        _chkDoTrns_24 = NewCtl(Of CheckBox)("_chkDoTrns_24", fraDoTrans, 370, 100, 180, 18, "Type 24")
        _chkDoTrns_25 = NewCtl(Of CheckBox)("_chkDoTrns_25", fraDoTrans, 370, 120, 180, 18, "Type 25")
        _chkDoTrns_26 = NewCtl(Of CheckBox)("_chkDoTrns_26", fraDoTrans, 370, 140, 180, 18, "Type 26")
        _chkDoTrns_27 = NewCtl(Of CheckBox)("_chkDoTrns_27", fraDoTrans, 370, 160, 180, 18, "Type 27")
        _chkDoTrns_100 = NewCtl(Of CheckBox)("_chkDoTrns_100", fraDoTrans, 370, 180, 180, 18, "All supported")
        _chkDoTrns_101 = NewCtl(Of CheckBox)("_chkDoTrns_101", fraDoTrans, 370, 200, 180, 18, "All but the ticked ones")
        TabControl1 = NewCtl(Of TabControl)("TabControl1", _fraBase_3, 576, 8, 300, 240)
        TabPage1 = NewCtl(Of TabPage)("TabPage1", TabControl1, 0, 0, 292, 214, "TabPage1")
        TabPage3 = NewCtl(Of TabPage)("TabPage3", TabControl1, 0, 0, 292, 214, "TabPage3")
        TabPage4 = NewCtl(Of TabPage)("TabPage4", TabControl1, 0, 0, 292, 214, "TabPage4")
        grpExpands = NewCtl(Of GroupBox)("grpExpands", TabPage1, 0, 0, 292, 214, "Expand")
        grpExpands.Dock = DockStyle.Fill
        grpExpandsGroup = NewCtl(Of GroupBox)("grpExpandsGroup", grpExpands, 6, 16, 278, 88, "Groups")
        chkGroupExpand = NewCtl(Of CheckBox)("chkGroupExpand", grpExpandsGroup, 10, 20, 260, 18, "Expand groups")
        chkGroupExpand1stINSItem = NewCtl(Of CheckBox)("chkGroupExpand1stINSItem", grpExpandsGroup, 10, 40, 260, 18, "Expand from the first item")
        chkExpandsGrpNameLines = NewCtl(Of CheckBox)("chkExpandsGrpNameLines", grpExpandsGroup, 10, 60, 260, 18, "Group name lines")
        chkAssemblyExpand1 = NewCtl(Of CheckBox)("chkAssemblyExpand1", grpExpands, 16, 112, 260, 18, "Expand assemblies")
        CheckedListBox1 = NewCtl(Of CheckedListBox)("CheckedListBox1", TabPage3, 6, 6, 278, 196)
        grpWording = NewCtl(Of GroupBox)("grpWording", TabPage4, 0, 0, 292, 214, "Group wording")
        grpWording.Dock = DockStyle.Fill
        Label12 = NewCtl(Of Label)("Label12", grpWording, 10, 25, 80, 18, "Group start:")
        txtWordingGrpStart = NewCtl(Of TextBox)("txtWordingGrpStart", grpWording, 95, 22, 180, 20)
        Label11 = NewCtl(Of Label)("Label11", grpWording, 10, 53, 80, 18, "Group end:")
        txtWordingGrpEnd = NewCtl(Of TextBox)("txtWordingGrpEnd", grpWording, 95, 50, 180, 20)

        For Each CB As ComboBox In New ComboBox() {_cboColAlt_0, _cboColAlt_1, _cboColAlt_2, _cboColAlt_3, _cboColAlt_4, _cboColAlt_5,
                _cboColAlt_6, _cboColAlt_7, _cboColAlt_8, _cboColAlt_9, _cboColAlt_10, _cboColAlt_11, _cboColAlt_12, _cboColAlt_13,
                _cboColAlt_14, _cboColIgnore_0, _cboColIgnore_1, _cboColIgnore_2, _cboColFldEnhance_0, _cboColFldEnhance_1, _cboColFldEnhance_2}
            CB.DropDownStyle = ComboBoxStyle.DropDownList   ' filled with the column names by loadStuff
        Next
        ResumeLayout(False)
    End Sub
End Class
