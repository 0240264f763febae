Partial Class frmMain
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart12()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
		Me._cboItemExtraType_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboItemExtraType_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboItemExtraType_3.Items.AddRange(New Object(){"", "--Normal Non Tax item --", "TAX"})
		Me._cboItemExtraType_3.Location = New System.Drawing.Point(344, 104)
		Me._cboItemExtraType_3.Name = "_cboItemExtraType_3"
		Me._cboItemExtraType_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboItemExtraType_3.Size = New System.Drawing.Size(47, 22)
		Me._cboItemExtraType_3.TabIndex = 103
		Me._cboItemExtraType_3.Tag = "cboItemExtraType"
		Me.ToolTip1.SetToolTip(Me._cboItemExtraType_3, "Special Type of Item i.e. Tax.   (Gold Edition or Better) (For Testing Only)")
		Me._cboItemExtraType_2.BackColor = System.Drawing.SystemColors.Window
		Me._cboItemExtraType_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboItemExtraType_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboItemExtraType_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboItemExtraType_2.Items.AddRange(New Object(){"", "--Normal Non Tax item --", "TAX"})
		Me._cboItemExtraType_2.Location = New System.Drawing.Point(344, 76)
		Me._cboItemExtraType_2.Name = "_cboItemExtraType_2"
		Me._cboItemExtraType_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboItemExtraType_2.Size = New System.Drawing.Size(47, 22)
		Me._cboItemExtraType_2.TabIndex = 102
		Me._cboItemExtraType_2.Tag = "cboItemExtraType"
		Me.ToolTip1.SetToolTip(Me._cboItemExtraType_2, "Special Type of Item i.e. Tax.   (Gold Edition or Better) (For Testing Only)")
		Me._cboItemExtraType_1.BackColor = System.Drawing.SystemColors.Window
		Me._cboItemExtraType_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboItemExtraType_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboItemExtraType_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboItemExtraType_1.Items.AddRange(New Object(){"", "--Normal Non Tax item --", "TAX"})
		Me._cboItemExtraType_1.Location = New System.Drawing.Point(344, 49)
		Me._cboItemExtraType_1.Name = "_cboItemExtraType_1"
		Me._cboItemExtraType_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboItemExtraType_1.Size = New System.Drawing.Size(47, 22)
		Me._cboItemExtraType_1.TabIndex = 101
		Me._cboItemExtraType_1.Tag = "cboItemExtraType"
		Me.ToolTip1.SetToolTip(Me._cboItemExtraType_1, "Special Type of Item i.e. Tax.   (Gold Edition or Better) (For Testing Only)")
		Me._cboItemExtraType_9.BackColor = System.Drawing.SystemColors.Window
		Me._cboItemExtraType_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboItemExtraType_9.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboItemExtraType_9.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboItemExtraType_9.Items.AddRange(New Object(){"", "--Normal Non Tax item --", "TAX"})
		Me._cboItemExtraType_9.Location = New System.Drawing.Point(350, 129)
		Me._cboItemExtraType_9.Name = "_cboItemExtraType_9"
		Me._cboItemExtraType_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboItemExtraType_9.Size = New System.Drawing.Size(47, 22)
		Me._cboItemExtraType_9.TabIndex = 109
		Me._cboItemExtraType_9.Tag = "cboItemExtraType"
		Me.ToolTip1.SetToolTip(Me._cboItemExtraType_9, "Special Type of Item i.e. Tax.   (Gold Edition or Better) (For Testing Only)")
		Me._cboItemExtraType_8.BackColor = System.Drawing.SystemColors.Window
		Me._cboItemExtraType_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboItemExtraType_8.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboItemExtraType_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboItemExtraType_8.Items.AddRange(New Object(){"", "--Normal Non Tax item --", "TAX"})
		Me._cboItemExtraType_8.Location = New System.Drawing.Point(350, 102)
		Me._cboItemExtraType_8.Name = "_cboItemExtraType_8"
		Me._cboItemExtraType_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboItemExtraType_8.Size = New System.Drawing.Size(47, 22)
		Me._cboItemExtraType_8.TabIndex = 108
		Me._cboItemExtraType_8.Tag = "cboItemExtraType"
		Me.ToolTip1.SetToolTip(Me._cboItemExtraType_8, "Special Type of Item i.e. Tax.   (Gold Edition or Better) (For Testing Only)")
		Me._cboItemExtraType_7.BackColor = System.Drawing.SystemColors.Window
		Me._cboItemExtraType_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboItemExtraType_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboItemExtraType_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboItemExtraType_7.Items.AddRange(New Object(){"", "--Normal Non Tax item --", "TAX"})
		Me._cboItemExtraType_7.Location = New System.Drawing.Point(350, 74)
		Me._cboItemExtraType_7.Name = "_cboItemExtraType_7"
		Me._cboItemExtraType_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboItemExtraType_7.Size = New System.Drawing.Size(47, 22)
		Me._cboItemExtraType_7.TabIndex = 107
		Me._cboItemExtraType_7.Tag = "cboItemExtraType"
		Me.ToolTip1.SetToolTip(Me._cboItemExtraType_7, "Special Type of Item i.e. Tax.   (Gold Edition or Better) (For Testing Only)")
		Me._cboItemExtraType_6.BackColor = System.Drawing.SystemColors.Window
		Me._cboItemExtraType_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboItemExtraType_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboItemExtraType_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboItemExtraType_6.Items.AddRange(New Object(){"", "--Normal Non Tax item --", "TAX"})
		Me._cboItemExtraType_6.Location = New System.Drawing.Point(350, 47)
		Me._cboItemExtraType_6.Name = "_cboItemExtraType_6"
		Me._cboItemExtraType_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboItemExtraType_6.Size = New System.Drawing.Size(47, 22)
		Me._cboItemExtraType_6.TabIndex = 106
		Me._cboItemExtraType_6.Tag = "cboItemExtraType"
		Me.ToolTip1.SetToolTip(Me._cboItemExtraType_6, "Special Type of Item i.e. Tax.   (Gold Edition or Better) (For Testing Only)")
		Me._cboItemExtraType_5.BackColor = System.Drawing.SystemColors.Window
		Me._cboItemExtraType_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboItemExtraType_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboItemExtraType_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboItemExtraType_5.Items.AddRange(New Object(){"", "--Normal Non Tax item --", "TAX"})
		Me._cboItemExtraType_5.Location = New System.Drawing.Point(350, 19)
		Me._cboItemExtraType_5.Name = "_cboItemExtraType_5"
		Me._cboItemExtraType_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboItemExtraType_5.Size = New System.Drawing.Size(47, 22)
		Me._cboItemExtraType_5.TabIndex = 105
		Me._cboItemExtraType_5.Tag = "cboItemExtraType"
		Me.ToolTip1.SetToolTip(Me._cboItemExtraType_5, "Special Type of Item i.e. Tax.   (Gold Edition or Better) (For Testing Only)")
		Me.chkRPDoOverpayment.AutoSize = True
		Me.chkRPDoOverpayment.BackColor = System.Drawing.SystemColors.Control
		Me.chkRPDoOverpayment.Checked = True
		Me.chkRPDoOverpayment.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkRPDoOverpayment.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkRPDoOverpayment.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkRPDoOverpayment.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkRPDoOverpayment.Location = New System.Drawing.Point(6, 67)
		Me.chkRPDoOverpayment.Name = "chkRPDoOverpayment"
		Me.chkRPDoOverpayment.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkRPDoOverpayment.Size = New System.Drawing.Size(110, 18)
		Me.chkRPDoOverpayment.TabIndex = 424
		Me.chkRPDoOverpayment.Tag = "chkRPDoOverpayment"
		Me.chkRPDoOverpayment.Text = "Do  Overpayment"
		Me.ToolTip1.SetToolTip(Me.chkRPDoOverpayment, "Do Allow Overpayment - will generate an error message if payment exceeds invoice "& "open amount (Silver Edition or Better)")
		Me.chkRPDoOverpayment.UseVisualStyleBackColor = False
		Me.cboAccnt2Default.BackColor = System.Drawing.SystemColors.Window
		Me.cboAccnt2Default.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboAccnt2Default.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboAccnt2Default.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboAccnt2Default.Location = New System.Drawing.Point(76, 49)
		Me.cboAccnt2Default.Name = "cboAccnt2Default"
		Me.cboAccnt2Default.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboAccnt2Default.Size = New System.Drawing.Size(323, 22)
		Me.cboAccnt2Default.TabIndex = 472
		Me.cboAccnt2Default.Tag = "cboAccnt2Default"
		Me.ToolTip1.SetToolTip(Me.cboAccnt2Default, "Varies per transactions: For Customer (Receive Payments) it is the AR Account.")
		Me.Label15.AutoSize = True
		Me.Label15.BackColor = System.Drawing.SystemColors.Control
		Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label15.Location = New System.Drawing.Point(8, 77)
		Me.Label15.Name = "Label15"
		Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label15.Size = New System.Drawing.Size(47, 14)
		Me.Label15.TabIndex = 470
		Me.Label15.Text = "Accnt 3"
		Me.ToolTip1.SetToolTip(Me.Label15, "Varies per transactions:")
		Me.Label14.AutoSize = True
		Me.Label14.BackColor = System.Drawing.SystemColors.Control
		Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label14.Location = New System.Drawing.Point(8, 52)
		Me.Label14.Name = "Label14"
		Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label14.Size = New System.Drawing.Size(47, 14)
		Me.Label14.TabIndex = 469
		Me.Label14.Text = "Accnt 2"
		Me.ToolTip1.SetToolTip(Me.Label14, "Varies per transactions:")
		Me.Label13.AutoSize = True
		Me.Label13.BackColor = System.Drawing.SystemColors.Control
		Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label13.Location = New System.Drawing.Point(8, 24)
		Me.Label13.Name = "Label13"
		Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label13.Size = New System.Drawing.Size(47, 14)
		Me.Label13.TabIndex = 468
		Me.Label13.Text = "Accnt 1"
		Me.ToolTip1.SetToolTip(Me.Label13, "Varies per transactions:")
		Me.chkAmtIncludesTaxes.BackColor = System.Drawing.SystemColors.Control
		Me.chkAmtIncludesTaxes.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAmtIncludesTaxes.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAmtIncludesTaxes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAmtIncludesTaxes.Location = New System.Drawing.Point(3, 138)
		Me.chkAmtIncludesTaxes.Name = "chkAmtIncludesTaxes"
		Me.chkAmtIncludesTaxes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAmtIncludesTaxes.Size = New System.Drawing.Size(177, 25)
		Me.chkAmtIncludesTaxes.TabIndex = 579
		Me.chkAmtIncludesTaxes.Text = "Amount Includes Tax"
		Me.ToolTip1.SetToolTip(Me.chkAmtIncludesTaxes, "Non US - Check if the amount includes the tax (For Testing Only)")
		Me.chkAmtIncludesTaxes.UseVisualStyleBackColor = False
		Me.chkRemoveCommasSpaces.AutoSize = True
		Me.chkRemoveCommasSpaces.Checked = True
		Me.chkRemoveCommasSpaces.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkRemoveCommasSpaces.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkRemoveCommasSpaces.Location = New System.Drawing.Point(3, 258)
		Me.chkRemoveCommasSpaces.Name = "chkRemoveCommasSpaces"
		Me.chkRemoveCommasSpaces.Size = New System.Drawing.Size(166, 32)
		Me.chkRemoveCommasSpaces.TabIndex = 4
		Me.chkRemoveCommasSpaces.Tag = "chkRemoveCommasSpaces"
		Me.chkRemoveCommasSpaces.Text = "Remove Commas Spaces for"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&" Customer name lookups"
		Me.ToolTip1.SetToolTip(Me.chkRemoveCommasSpaces, "Removes commas and spaces when doing looksups for customers (Gold Edition or Bett"& "er)")
		Me.chkRemoveCommasSpaces.UseVisualStyleBackColor = True
		Me.chkCustomerNameReverse.AutoSize = True
		Me.chkCustomerNameReverse.Checked = True
		Me.chkCustomerNameReverse.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkCustomerNameReverse.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkCustomerNameReverse.Location = New System.Drawing.Point(3, 296)
		Me.chkCustomerNameReverse.Name = "chkCustomerNameReverse"
		Me.chkCustomerNameReverse.Size = New System.Drawing.Size(168, 18)
		Me.chkCustomerNameReverse.TabIndex = 5
		Me.chkCustomerNameReverse.Tag = "chkCustomerNameReverse"
		Me.chkCustomerNameReverse.Text = "Do Customer Name Reverses"
		Me.ToolTip1.SetToolTip(Me.chkCustomerNameReverse, "Check for reverse names i.e. John Smith or Smith John in customer lookups. Also do"& "es a Remove Commas Spaces (Gold Edition or Better)")
		Me.chkCustomerNameReverse.UseVisualStyleBackColor = True
		Me.chkQBOEItemsNotTaxable.AutoSize = True
		Me.chkQBOEItemsNotTaxable.BackColor = System.Drawing.SystemColors.Control
		Me.chkQBOEItemsNotTaxable.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkQBOEItemsNotTaxable.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkQBOEItemsNotTaxable.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkQBOEItemsNotTaxable.Location = New System.Drawing.Point(36, 204)
		Me.chkQBOEItemsNotTaxable.Name = "chkQBOEItemsNotTaxable"
		Me.chkQBOEItemsNotTaxable.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkQBOEItemsNotTaxable.Size = New System.Drawing.Size(205, 18)
		Me.chkQBOEItemsNotTaxable.TabIndex = 243
		Me.chkQBOEItemsNotTaxable.Tag = "chkQBOEItemsNotTaxable"
		Me.chkQBOEItemsNotTaxable.Text = "Above QuickBooks Items not taxable "
		Me.ToolTip1.SetToolTip(Me.chkQBOEItemsNotTaxable, "If these items are NOT taxable on Transactions (QuickBooks only)")
		Me.chkQBOEItemsNotTaxable.UseVisualStyleBackColor = False
		Me.cboAccntMaster.BackColor = System.Drawing.SystemColors.Window
		Me.cboAccntMaster.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboAccntMaster.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboAccntMaster.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboAccntMaster.Items.AddRange(New Object(){"", "--USE LookUp/Rep--"})
		Me.cboAccntMaster.Location = New System.Drawing.Point(6, 33)
		Me.cboAccntMaster.Name = "cboAccntMaster"
		Me.cboAccntMaster.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboAccntMaster.Size = New System.Drawing.Size(323, 22)
		Me.cboAccntMaster.TabIndex = 475
		Me.cboAccntMaster.Tag = "cboAccntMaster"
		Me.ToolTip1.SetToolTip(Me.cboAccntMaster, "All accounts added will be under this account as a sub-account. Silver Edition or"& " Better")
		Me.Label46.AutoSize = True
		Me.Label46.BackColor = System.Drawing.SystemColors.Control
		Me.Label46.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label46.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label46.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label46.Location = New System.Drawing.Point(6, 16)
		Me.Label46.Name = "Label46"
		Me.Label46.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label46.Size = New System.Drawing.Size(94, 14)
		Me.Label46.TabIndex = 474
		Me.Label46.Text = "Master Account"
		Me.ToolTip1.SetToolTip(Me.Label46, "All accounts added will be under this account as a sub-account.")
		Me.GroupBox5.Controls.Add(Me.cboAccntType)
		Me.GroupBox5.Controls.Add(Me.Label47)
		Me.GroupBox5.Controls.Add(Me.cboAccntMaster)
		Me.GroupBox5.Controls.Add(Me.Label46)
		Me.GroupBox5.Location = New System.Drawing.Point(16, 349)
		Me.GroupBox5.Name = "GroupBox5"
		Me.GroupBox5.Size = New System.Drawing.Size(776, 63)
		Me.GroupBox5.TabIndex = 495
		Me.GroupBox5.TabStop = False
		Me.GroupBox5.Text = "Adding Accounts Overrides - Silver Edition or Better"
		Me.ToolTip1.SetToolTip(Me.GroupBox5, "Overrides to existing adding of accounts. (Silver Edition or Better)")
		Me.cboAccntType.BackColor = System.Drawing.SystemColors.Window
		Me.cboAccntType.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboAccntType.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboAccntType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboAccntType.Items.AddRange(New Object(){"", "Accounts Receivable", "Accounts Payable", "Asset", "Bank", "Cost Of Goods Sold", "Credit Card", "Equity", "Expense", "Fixed Asset", "Income", "Long Term Liability", "NonPosting", "Other Asset", "Other Current Asset", "Other Current Liability", "Other Expense", "Other Income"})
		Me.cboAccntType.Location = New System.Drawing.Point(335, 33)
		Me.cboAccntType.Name = "cboAccntType"
		Me.cboAccntType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboAccntType.Size = New System.Drawing.Size(323, 22)
		Me.cboAccntType.TabIndex = 477
		Me.cboAccntType.Tag = "cboAccntType"
		Me.ToolTip1.SetToolTip(Me.cboAccntType, "Account type to screate (Silver Edition or Better)")
		Me.Label47.AutoSize = True
		Me.Label47.BackColor = System.Drawing.SystemColors.Control
		Me.Label47.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label47.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label47.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label47.Location = New System.Drawing.Point(335, 16)
		Me.Label47.Name = "Label47"
		Me.Label47.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label47.Size = New System.Drawing.Size(81, 14)
		Me.Label47.TabIndex = 476
		Me.Label47.Text = "Account Type"
		Me.ToolTip1.SetToolTip(Me.Label47, "All accounts added will use this type (Silver Edition or Better)")
		Me.chkProfilePerCompany.AutoSize = True
		Me.chkProfilePerCompany.BackColor = System.Drawing.SystemColors.Control
		Me.chkProfilePerCompany.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkProfilePerCompany.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkProfilePerCompany.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkProfilePerCompany.Location = New System.Drawing.Point(106, 335)
		Me.chkProfilePerCompany.Name = "chkProfilePerCompany"
		Me.chkProfilePerCompany.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkProfilePerCompany.Size = New System.Drawing.Size(123, 18)
		Me.chkProfilePerCompany.TabIndex = 622
		Me.chkProfilePerCompany.Tag = "chkProfilePerCompany"
		Me.chkProfilePerCompany.Text = "Profile Per Company"
		Me.ToolTip1.SetToolTip(Me.chkProfilePerCompany, "Profile is per company. Profile Name = QuickBooks company Name. This checkbox mus" & "t be in the Defaults Settings (Diamond Edition or Better)")
		Me.chkProfilePerCompany.UseVisualStyleBackColor = False
		Me.lstOptSettingsPlatinum.BackColor = System.Drawing.SystemColors.Window
		Me.lstOptSettingsPlatinum.CheckOnClick = True
		Me.lstOptSettingsPlatinum.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstOptSettingsPlatinum.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstOptSettingsPlatinum.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstOptSettingsPlatinum.Items.AddRange(New Object(){"Account Lookup-Rep value Not Found is an ERROR"})
		Me.lstOptSettingsPlatinum.Location = New System.Drawing.Point(372, 307)
		Me.lstOptSettingsPlatinum.Name = "lstOptSettingsPlatinum"
		Me.lstOptSettingsPlatinum.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstOptSettingsPlatinum.Size = New System.Drawing.Size(296, 64)
		Me.lstOptSettingsPlatinum.TabIndex = 617
		Me.lstOptSettingsPlatinum.Tag = "lstOptSettingsPlatinum"
		Me.ToolTip1.SetToolTip(Me.lstOptSettingsPlatinum, "(Platinum Edition or Better)")
		Me.chkPaymentPostInvoice.AutoSize = True
		Me.chkPaymentPostInvoice.BackColor = System.Drawing.SystemColors.Control
		Me.chkPaymentPostInvoice.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkPaymentPostInvoice.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkPaymentPostInvoice.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkPaymentPostInvoice.Location = New System.Drawing.Point(198, 33)
		Me.chkPaymentPostInvoice.Name = "chkPaymentPostInvoice"
		Me.chkPaymentPostInvoice.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkPaymentPostInvoice.Size = New System.Drawing.Size(84, 18)
		Me.chkPaymentPostInvoice.TabIndex = 425
		Me.chkPaymentPostInvoice.Tag = "chkPaymentPostInvoice"
		Me.chkPaymentPostInvoice.Text = "Post Invoice"
		Me.ToolTip1.SetToolTip(Me.chkPaymentPostInvoice, "Just Change Payment to Post to Invoice (For Testing Only)")
		Me.chkPaymentPostInvoice.UseVisualStyleBackColor = False
		''
		''fraNextNumber
		''
		Me.fraNextNumber.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.fraNextNumber.Controls.Add(Me._txtNextNo_6)
		Me.fraNextNumber.Controls.Add(Me._txtNextNo_5)
		Me.fraNextNumber.Controls.Add(Me._txtNextNo_4)
		Me.fraNextNumber.Controls.Add(Me._txtNextNo_3)
		Me.fraNextNumber.Controls.Add(Me._txtNextNo_2)
		Me.fraNextNumber.Controls.Add(Me._txtNextNo_1)
		Me.fraNextNumber.Controls.Add(Me._txtNextNo_0)
		Me.fraNextNumber.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraNextNumber.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraNextNumber.Location = New System.Drawing.Point(13, 429)
		Me.fraNextNumber.Name = "fraNextNumber"
		Me.fraNextNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraNextNumber.Size = New System.Drawing.Size(689, 57)
		Me.fraNextNumber.TabIndex = 618
		Me.fraNextNumber.TabStop = False
		Me.fraNextNumber.Text = "Next Sequence Numbers for Invoices, Sales Receipts, Sales Orders, Estimates,   Pu"& "rchase Orders, Journal Entries, Statement Charges"
		Me.ToolTip1.SetToolTip(Me.fraNextNumber, "Next Transaction Sequence for each transaction type")
		Me.fraNextNumber.Visible = False
		''
		''_txtNextNo_6
		''
		Me._txtNextNo_6.AcceptsReturn = True
		Me._txtNextNo_6.BackColor = System.Drawing.SystemColors.Window
		Me._txtNextNo_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtNextNo_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtNextNo_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtNextNo_6.Location = New System.Drawing.Point(570, 16)
		Me._txtNextNo_6.MaxLength = 0
		Me._txtNextNo_6.Name = "_txtNextNo_6"
		Me._txtNextNo_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtNextNo_6.Size = New System.Drawing.Size(65, 20)
		Me._txtNextNo_6.TabIndex = 121
		Me._txtNextNo_6.Tag = "txtNextNo"
		Me.ToolTip1.SetToolTip(Me._txtNextNo_6, "(Gold Edition or Better)(For Testing Only)")
		''
		''_txtNextNo_5
		''
		Me._txtNextNo_5.AcceptsReturn = True
		Me._txtNextNo_5.BackColor = System.Drawing.SystemColors.Window
		Me._txtNextNo_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtNextNo_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtNextNo_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtNextNo_5.Location = New System.Drawing.Point(499, 16)
		Me._txtNextNo_5.MaxLength = 0
		Me._txtNextNo_5.Name = "_txtNextNo_5"
		Me._txtNextNo_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtNextNo_5.Size = New System.Drawing.Size(65, 20)
		Me._txtNextNo_5.TabIndex = 120
		Me._txtNextNo_5.Tag = "txtNextNo"
		Me.ToolTip1.SetToolTip(Me._txtNextNo_5, "(Gold Edition or Better) (For Testing Only)")
		''
		''_txtNextNo_4
		''
		Me._txtNextNo_4.AcceptsReturn = True
		Me._txtNextNo_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtNextNo_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtNextNo_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtNextNo_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtNextNo_4.Location = New System.Drawing.Point(414, 16)
		Me._txtNextNo_4.MaxLength = 0
		Me._txtNextNo_4.Name = "_txtNextNo_4"
		Me._txtNextNo_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtNextNo_4.Size = New System.Drawing.Size(65, 20)
		Me._txtNextNo_4.TabIndex = 119
		Me._txtNextNo_4.Tag = "txtNextNo"
		Me.ToolTip1.SetToolTip(Me._txtNextNo_4, "(Gold Edition or Better)")
		''
		''_txtNextNo_3
		''
		Me._txtNextNo_3.AcceptsReturn = True
		Me._txtNextNo_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtNextNo_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtNextNo_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtNextNo_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtNextNo_3.Location = New System.Drawing.Point(343, 16)
		Me._txtNextNo_3.MaxLength = 0
		Me._txtNextNo_3.Name = "_txtNextNo_3"
		Me._txtNextNo_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtNextNo_3.Size = New System.Drawing.Size(65, 20)
		Me._txtNextNo_3.TabIndex = 118
		Me._txtNextNo_3.Tag = "txtNextNo"
		Me.ToolTip1.SetToolTip(Me._txtNextNo_3, "(Gold Edition or Better)")
		''
		''_txtNextNo_2
		''
		Me._txtNextNo_2.AcceptsReturn = True
		Me._txtNextNo_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtNextNo_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtNextNo_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtNextNo_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtNextNo_2.Location = New System.Drawing.Point(272, 16)
		Me._txtNextNo_2.MaxLength = 0
		Me._txtNextNo_2.Name = "_txtNextNo_2"
		Me._txtNextNo_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtNextNo_2.Size = New System.Drawing.Size(65, 20)
		Me._txtNextNo_2.TabIndex = 117
		Me._txtNextNo_2.Tag = "txtNextNo"
		Me.ToolTip1.SetToolTip(Me._txtNextNo_2, "(Gold Edition or Better)")
		''
		''_txtNextNo_1
		''
		Me._txtNextNo_1.AcceptsReturn = True
		Me._txtNextNo_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtNextNo_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtNextNo_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtNextNo_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtNextNo_1.Location = New System.Drawing.Point(201, 16)
		Me._txtNextNo_1.MaxLength = 0
		Me._txtNextNo_1.Name = "_txtNextNo_1"
		Me._txtNextNo_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtNextNo_1.Size = New System.Drawing.Size(65, 20)
		Me._txtNextNo_1.TabIndex = 116
		Me._txtNextNo_1.Tag = "txtNextNo"
		Me.ToolTip1.SetToolTip(Me._txtNextNo_1, "(Gold Edition or Better)")
		''
		''_txtNextNo_0
		''
		Me._txtNextNo_0.AcceptsReturn = True
		Me._txtNextNo_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtNextNo_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtNextNo_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtNextNo_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtNextNo_0.Location = New System.Drawing.Point(128, 16)
		Me._txtNextNo_0.MaxLength = 0
		Me._txtNextNo_0.Name = "_txtNextNo_0"
		Me._txtNextNo_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtNextNo_0.Size = New System.Drawing.Size(65, 20)
		Me._txtNextNo_0.TabIndex = 115
		Me._txtNextNo_0.Tag = "txtNextNo"
		Me.ToolTip1.SetToolTip(Me._txtNextNo_0, "(Gold Edition or Better)")
		Me.optCreditCardChg.AutoSize = True
		Me.optCreditCardChg.BackColor = System.Drawing.SystemColors.Control
		Me.optCreditCardChg.Cursor = System.Windows.Forms.Cursors.Default
		Me.optCreditCardChg.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optCreditCardChg.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optCreditCardChg.Location = New System.Drawing.Point(8, 20)
		Me.optCreditCardChg.Name = "optCreditCardChg"
		Me.optCreditCardChg.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optCreditCardChg.Size = New System.Drawing.Size(180, 18)
		Me.optCreditCardChg.TabIndex = 447
		Me.optCreditCardChg.TabStop = True
		Me.optCreditCardChg.Tag = "optCreditCardChg"
		Me.optCreditCardChg.Text = "Charge or Credit (f Amt is + or -)"
		Me.ToolTip1.SetToolTip(Me.optCreditCardChg, "Credit Card Charge if positive. If negative then a credit")
		Me.optCreditCardChg.UseVisualStyleBackColor = False
		Me.chkStepThru.BackColor = System.Drawing.SystemColors.Control
		Me.chkStepThru.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkStepThru.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkStepThru.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkStepThru.Location = New System.Drawing.Point(571, 112)
		Me.chkStepThru.Name = "chkStepThru"
		Me.chkStepThru.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkStepThru.Size = New System.Drawing.Size(139, 73)
		Me.chkStepThru.TabIndex = 623
		Me.chkStepThru.Tag = "chkStepThru"
		Me.chkStepThru.Text = "TEST MODE "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"(Order Stepping) Step Through (Stop after each order impor"& "ted)."
		Me.ToolTip1.SetToolTip(Me.chkStepThru, "Step through each order being imported. Mostly used to test.")
		Me.chkStepThru.UseVisualStyleBackColor = False
		Me.lblResumeRecordNo.AutoSize = True
		Me.lblResumeRecordNo.BackColor = System.Drawing.SystemColors.Control
		Me.lblResumeRecordNo.CausesValidation = False
		Me.lblResumeRecordNo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblResumeRecordNo.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblResumeRecordNo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblResumeRecordNo.Location = New System.Drawing.Point(568, 256)
		Me.lblResumeRecordNo.Name = "lblResumeRecordNo"
		Me.lblResumeRecordNo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblResumeRecordNo.Size = New System.Drawing.Size(93, 14)
		Me.lblResumeRecordNo.TabIndex = 625
		Me.lblResumeRecordNo.Text = "Resume Record #"
		Me.ToolTip1.SetToolTip(Me.lblResumeRecordNo, "Resume at this record # (Gold Edition or Better) (For Testing Only)")
		Me.lblResumeRecordNo.Visible = False
		Me.txtResumeRecNo.AcceptsReturn = True
		Me.txtResumeRecNo.BackColor = System.Drawing.SystemColors.Window
		Me.txtResumeRecNo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtResumeRecNo.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtResumeRecNo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtResumeRecNo.Location = New System.Drawing.Point(571, 273)
		Me.txtResumeRecNo.MaxLength = 0
		Me.txtResumeRecNo.Name = "txtResumeRecNo"
		Me.txtResumeRecNo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtResumeRecNo.Size = New System.Drawing.Size(81, 20)
		Me.txtResumeRecNo.TabIndex = 624
		Me.ToolTip1.SetToolTip(Me.txtResumeRecNo, "Resumes at this record number (Skips the preceding)(Gold Edition or Better) (For "& "Testing Only)")
		Me.txtResumeRecNo.Visible = False
		Me.optTaxRates.AutoSize = True
		Me.optTaxRates.BackColor = System.Drawing.SystemColors.Control
		Me.optTaxRates.Cursor = System.Windows.Forms.Cursors.Default
		Me.optTaxRates.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optTaxRates.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optTaxRates.Location = New System.Drawing.Point(5, 54)
		Me.optTaxRates.Name = "optTaxRates"
		Me.optTaxRates.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optTaxRates.Size = New System.Drawing.Size(73, 18)
		Me.optTaxRates.TabIndex = 427
		Me.optTaxRates.TabStop = True
		Me.optTaxRates.Tag = "optTaxRate"
		Me.optTaxRates.Text = "Tax Rates"
		Me.ToolTip1.SetToolTip(Me.optTaxRates, "(Silver Edition or Better)")
		Me.optTaxRates.UseVisualStyleBackColor = False
		Me.optEstimate.AutoSize = True
		Me.optEstimate.BackColor = System.Drawing.SystemColors.Control
		Me.optEstimate.Cursor = System.Windows.Forms.Cursors.Default
		Me.optEstimate.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optEstimate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optEstimate.Location = New System.Drawing.Point(85, 64)
		Me.optEstimate.Name = "optEstimate"
		Me.optEstimate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optEstimate.Size = New System.Drawing.Size(65, 18)
		Me.optEstimate.TabIndex = 508
		Me.optEstimate.Tag = "optEstimate"
		Me.optEstimate.Text = "Estimate"
		Me.ToolTip1.SetToolTip(Me.optEstimate, "(For Testing Only)")
		Me.optEstimate.UseVisualStyleBackColor = False
		Me.cmdDisconnect.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.cmdDisconnect.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDisconnect.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdDisconnect.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDisconnect.Location = New System.Drawing.Point(1008, 489)
		Me.cmdDisconnect.Name = "cmdDisconnect"
		Me.cmdDisconnect.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDisconnect.Size = New System.Drawing.Size(152, 40)
		Me.cmdDisconnect.TabIndex = 575
		Me.cmdDisconnect.Text = "Disconnect"
		Me.ToolTip1.SetToolTip(Me.cmdDisconnect, "Disconnects from QuickBooks. Re-connection requires re-authorization.")
		Me.cmdDisconnect.UseVisualStyleBackColor = False
		Me.tabControlMappings.Controls.Add(Me.TabHdr)
		Me.tabControlMappings.Controls.Add(Me.TabLines)
		Me.tabControlMappings.Controls.Add(Me.tabEntity)
		Me.tabControlMappings.Controls.Add(Me.tabBottom)
		Me.tabControlMappings.Controls.Add(Me.TabPage1)
		Me.tabControlMappings.Controls.Add(Me.TabMappingExtraItems)
		Me.tabControlMappings.Controls.Add(Me.TabPage2)
		Me.tabControlMappings.Controls.Add(Me.tabItems)
		Me.tabControlMappings.Controls.Add(Me.tabMisc)
		Me.tabControlMappings.Controls.Add(Me.TabPage15)
		Me.tabControlMappings.Controls.Add(Me.TabPage7)
		Me.tabControlMappings.Location = New System.Drawing.Point(4, 3)
		Me.tabControlMappings.Name = "tabControlMappings"
		Me.tabControlMappings.SelectedIndex = 0
		Me.tabControlMappings.Size = New System.Drawing.Size(954, 337)
		Me.tabControlMappings.TabIndex = 590
		Me.ToolTip1.SetToolTip(Me.tabControlMappings, resources.GetString("tabControlMappings.ToolTip"))
		Me.TabMappingExtraItems.BackColor = System.Drawing.SystemColors.Control
		Me.TabMappingExtraItems.Controls.Add(Me.pnlMappingExtraItems)
		Me.TabMappingExtraItems.Location = New System.Drawing.Point(4, 25)
		Me.TabMappingExtraItems.Name = "TabMappingExtraItems"
		Me.TabMappingExtraItems.Padding = New System.Windows.Forms.Padding(3)
		Me.TabMappingExtraItems.Size = New System.Drawing.Size(946, 308)
		Me.TabMappingExtraItems.TabIndex = 5
		Me.TabMappingExtraItems.Text = "Extra Item/Expense Lines"
		Me.pnlMappingExtraItems.BackColor = System.Drawing.SystemColors.Control
		Me.pnlMappingExtraItems.Controls.Add(Me.cmdPickAccnt)
		Me.pnlMappingExtraItems.Controls.Add(Me.GroupBox3)
		Me.pnlMappingExtraItems.Controls.Add(Me.cmdPickItems)
		Me.pnlMappingExtraItems.Controls.Add(Me.GroupBox2)
		Me.pnlMappingExtraItems.Controls.Add(Me.Label45)
		Me.pnlMappingExtraItems.Controls.Add(Me.Label42)
		Me.pnlMappingExtraItems.Controls.Add(Me.Label40)
		Me.pnlMappingExtraItems.Controls.Add(Me.Label33)
		Me.pnlMappingExtraItems.Controls.Add(Me.chkExtrItemNameInHdr)
		Me.pnlMappingExtraItems.Controls.Add(Me.lblItemExtra)
		Me.pnlMappingExtraItems.Location = New System.Drawing.Point(3, 6)
		Me.pnlMappingExtraItems.Name = "pnlMappingExtraItems"
		Me.pnlMappingExtraItems.Size = New System.Drawing.Size(925, 274)
		Me.pnlMappingExtraItems.TabIndex = 0
		Me.ToolTip1.SetToolTip(Me.pnlMappingExtraItems, resources.GetString("pnlMappingExtraItems.ToolTip"))
		Me.cmdPickAccnt.AutoSize = True
		Me.cmdPickAccnt.BackColor = System.Drawing.Color.Lime
		Me.cmdPickAccnt.Location = New System.Drawing.Point(811, 99)
		Me.cmdPickAccnt.Name = "cmdPickAccnt"
		Me.cmdPickAccnt.Size = New System.Drawing.Size(104, 42)
		Me.cmdPickAccnt.TabIndex = 98
		Me.cmdPickAccnt.Text = "Pick Account "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"from list"
		Me.cmdPickAccnt.UseVisualStyleBackColor = False
		Me.cmdPickAccnt.Visible = False
		Me.GroupBox3.Controls.Add(Me._cboItemExtraType_9)
		Me.GroupBox3.Controls.Add(Me._cboItemExtraType_8)
		Me.GroupBox3.Controls.Add(Me._cboItemExtraType_7)
		Me.GroupBox3.Controls.Add(Me._cboItemExtraType_6)
		Me.GroupBox3.Controls.Add(Me._cboItemExtraType_5)
		Me.GroupBox3.Controls.Add(Me._cboColItemExtra_5)
		Me.GroupBox3.Controls.Add(Me._txtItemExtra_9)
		Me.GroupBox3.Controls.Add(Me._cboColItemExtra_6)
		Me.GroupBox3.Controls.Add(Me._txtItemExtra_8)
		Me.GroupBox3.Controls.Add(Me._cboColItemExtra_7)
		Me.GroupBox3.Controls.Add(Me._txtItemExtra_7)
		Me.GroupBox3.Controls.Add(Me._cboColItemExtra_8)
		Me.GroupBox3.Controls.Add(Me._txtItemExtra_6)
		Me.GroupBox3.Controls.Add(Me._cboColItemExtra_9)
		Me.GroupBox3.Controls.Add(Me._txtItemExtra_5)
		Me.GroupBox3.Controls.Add(Me._chkExtraIaAccnt_5)
		Me.GroupBox3.Controls.Add(Me._chkExtraIaAccnt_9)
		Me.GroupBox3.Controls.Add(Me._chkExtraIaAccnt_6)
		Me.GroupBox3.Controls.Add(Me._chkExtraIaAccnt_8)
		Me.GroupBox3.Controls.Add(Me._chkExtraIaAccnt_7)
		Me.GroupBox3.Location = New System.Drawing.Point(427, 90)
		Me.GroupBox3.Name = "GroupBox3"
		Me.GroupBox3.Size = New System.Drawing.Size(414, 176)
		Me.GroupBox3.TabIndex = 102
		Me.GroupBox3.TabStop = False
		Me.GroupBox3.Text = "Column           Item or Account                 Is Account           Type"
		Me.cmdPickItems.AutoSize = True
		Me.cmdPickItems.BackColor = System.Drawing.Color.Lime
		Me.cmdPickItems.Location = New System.Drawing.Point(826, 158)
		Me.cmdPickItems.Name = "cmdPickItems"
		Me.cmdPickItems.Size = New System.Drawing.Size(93, 42)
		Me.cmdPickItems.TabIndex = 97
		Me.cmdPickItems.Text = "Pick Item"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"from list"
		Me.cmdPickItems.UseVisualStyleBackColor = False
		Me.cmdPickItems.Visible = False
		Me.Label45.AutoSize = True
		Me.Label45.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label45.Location = New System.Drawing.Point(426, 36)
		Me.Label45.Name = "Label45"
		Me.Label45.Size = New System.Drawing.Size(313, 14)
		Me.Label45.TabIndex = 75
		Me.Label45.Text = "------------------------- Platinum Edition FIelds ------------------------"
		Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
		Me.TabPage2.Controls.Add(Me.pnlMappingInternal)
		Me.TabPage2.Location = New System.Drawing.Point(4, 25)
		Me.TabPage2.Name = "TabPage2"
		Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
		Me.TabPage2.Size = New System.Drawing.Size(946, 308)
		Me.TabPage2.TabIndex = 6
		Me.TabPage2.Text = "TabPage2"
		Me.pnlMappingInternal.Controls.Add(Me._lblCboCols_142)
		Me.pnlMappingInternal.Controls.Add(Me.cboColControl)
		Me.pnlMappingInternal.Controls.Add(Me._chks_19)
		Me.pnlMappingInternal.Controls.Add(Me._lblCboCols_9)
		Me.pnlMappingInternal.Controls.Add(Me._cboCol_142)
		Me.pnlMappingInternal.Controls.Add(Me._cmdMapping_1)
		Me.pnlMappingInternal.Controls.Add(Me._lblCboCols_8)
		Me.pnlMappingInternal.Controls.Add(Me._lblCboCols_14)
		Me.pnlMappingInternal.Controls.Add(Me._chks_0)
		Me.pnlMappingInternal.Controls.Add(Me._cboCol_122)
		Me.pnlMappingInternal.Controls.Add(Me._lblCboCols_99)
		Me.pnlMappingInternal.Controls.Add(Me._chks_11)
		Me.pnlMappingInternal.Controls.Add(Me._lblCboCols_13)
		Me.pnlMappingInternal.Controls.Add(Me._lblCboCols_122)
		Me.pnlMappingInternal.Controls.Add(Me._cboCol_0)
		Me.pnlMappingInternal.Controls.Add(Me._lblCboCols_0)
		Me.pnlMappingInternal.Controls.Add(Me._cboCol_45)
		Me.pnlMappingInternal.Controls.Add(Me._lblCboCols_114)
		Me.pnlMappingInternal.Controls.Add(Me._cboCol_117)
		Me.pnlMappingInternal.Controls.Add(Me._lblCboCols_113)
		Me.pnlMappingInternal.Controls.Add(Me._lblCboCols_6)
		Me.pnlMappingInternal.Controls.Add(Me._cboCol_6)
		Me.pnlMappingInternal.Controls.Add(Me._lblCboCols_112)
		Me.pnlMappingInternal.Controls.Add(Me._cboCol_43)
		Me.pnlMappingInternal.Controls.Add(Me._lblCboCols_45)
		Me.pnlMappingInternal.Controls.Add(Me._lblCboCols_43)
		Me.pnlMappingInternal.Controls.Add(Me._lblCboCols_38)
		Me.pnlMappingInternal.Controls.Add(Me._lblCboCols_117)
		Me.pnlMappingInternal.Controls.Add(Me._cboCol_61)
		Me.pnlMappingInternal.Controls.Add(Me._cboCol_47)
		Me.pnlMappingInternal.Controls.Add(Me._lblCboCols_47)
		Me.pnlMappingInternal.Controls.Add(Me._lblCboCols_111)
		Me.pnlMappingInternal.Controls.Add(Me._cboCol_38)
		Me.pnlMappingInternal.Controls.Add(Me._lblCboCols_51)
		Me.pnlMappingInternal.Controls.Add(Me._lblCboCols_16)
		Me.pnlMappingInternal.Controls.Add(Me._lblCboCols_15)
		Me.pnlMappingInternal.Controls.Add(Me._lblCboCols_12)
		Me.pnlMappingInternal.Controls.Add(Me._lblCboCols_11)
		Me.pnlMappingInternal.Controls.Add(Me._lblCboCols_61)
		Me.pnlMappingInternal.Controls.Add(Me._lblCboCols_10)
		Me.pnlMappingInternal.Controls.Add(Me._lblCboCols_77)
		Me.pnlMappingInternal.Controls.Add(Me._lblCboCols_110)
		Me.pnlMappingInternal.Controls.Add(Me._lblCboCols_81)
		Me.pnlMappingInternal.Controls.Add(Me._lblCboCols_109)
		Me.pnlMappingInternal.Location = New System.Drawing.Point(5, 7)
		Me.pnlMappingInternal.Name = "pnlMappingInternal"
		Me.pnlMappingInternal.Size = New System.Drawing.Size(890, 295)
		Me.pnlMappingInternal.TabIndex = 0
		Me._lblCboCols_142.AutoSize = True
		Me._lblCboCols_142.BackColor = System.Drawing.SystemColors.Control
		Me._lblCboCols_142.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_142.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_142.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_142.Location = New System.Drawing.Point(667, 253)
		Me._lblCboCols_142.Name = "_lblCboCols_142"
		Me._lblCboCols_142.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_142.Size = New System.Drawing.Size(44, 14)
		Me._lblCboCols_142.TabIndex = 675
		Me._lblCboCols_142.Text = "Contact"
		Me._lblCboCols_142.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblCboCols_142.Visible = False
		Me.cboColControl.BackColor = System.Drawing.SystemColors.Window
		Me.cboColControl.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboColControl.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboColControl.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboColControl.Location = New System.Drawing.Point(512, 26)
		Me.cboColControl.Name = "cboColControl"
		Me.cboColControl.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboColControl.Size = New System.Drawing.Size(88, 22)
		Me.cboColControl.TabIndex = 641
		Me.cboColControl.Tag = ""
		Me.cboColControl.Visible = False
		Me._lblCboCols_9.AutoSize = True
		Me._lblCboCols_9.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_9.Cursor = System.Windows.Forms.Cursors.WaitCursor
		Me._lblCboCols_9.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_9.Location = New System.Drawing.Point(68, 151)
		Me._lblCboCols_9.Name = "_lblCboCols_9"
		Me._lblCboCols_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_9.Size = New System.Drawing.Size(38, 14)
		Me._lblCboCols_9.TabIndex = 670
		Me._lblCboCols_9.Text = "Desc3"
		Me._lblCboCols_9.UseWaitCursor = True
		Me._cboCol_142.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_142.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_142.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_142.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_142.Location = New System.Drawing.Point(735, 250)
		Me._cboCol_142.Name = "_cboCol_142"
		Me._cboCol_142.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_142.Size = New System.Drawing.Size(97, 22)
		Me._cboCol_142.TabIndex = 672
		Me._cboCol_142.Tag = ""
		Me.ToolTip1.SetToolTip(Me._cboCol_142, "Resale (Y/N, T/F, 0-false, 1=True)  (Standard Edition or Better)")
		Me._cboCol_142.Visible = False
		Me._lblCboCols_8.AutoSize = True
		Me._lblCboCols_8.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_8.Cursor = System.Windows.Forms.Cursors.WaitCursor
		Me._lblCboCols_8.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_8.Location = New System.Drawing.Point(19, 151)
		Me._lblCboCols_8.Name = "_lblCboCols_8"
		Me._lblCboCols_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_8.Size = New System.Drawing.Size(38, 14)
		Me._lblCboCols_8.TabIndex = 669
		Me._lblCboCols_8.Text = "Desc2"
		Me._lblCboCols_8.UseWaitCursor = True
		Me._lblCboCols_14.AutoSize = True
		Me._lblCboCols_14.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_14.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_14.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_14.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_14.Location = New System.Drawing.Point(8, 258)
		Me._lblCboCols_14.Name = "_lblCboCols_14"
		Me._lblCboCols_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_14.Size = New System.Drawing.Size(38, 14)
		Me._lblCboCols_14.TabIndex = 664
		Me._lblCboCols_14.Text = "Desc8"
		Me._lblCboCols_14.Visible = False
		Me._lblCboCols_13.AutoSize = True
		Me._lblCboCols_13.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_13.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_13.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_13.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_13.Location = New System.Drawing.Point(8, 239)
		Me._lblCboCols_13.Name = "_lblCboCols_13"
		Me._lblCboCols_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_13.Size = New System.Drawing.Size(38, 14)
		Me._lblCboCols_13.TabIndex = 663
		Me._lblCboCols_13.Text = "Desc7"
		Me._lblCboCols_13.Visible = False
		Me._lblCboCols_0.AutoSize = True
		Me._lblCboCols_0.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_0.Location = New System.Drawing.Point(535, 237)
		Me._lblCboCols_0.Name = "_lblCboCols_0"
		Me._lblCboCols_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_0.Size = New System.Drawing.Size(103, 14)
		Me._lblCboCols_0.TabIndex = 426
		Me._lblCboCols_0.Text = "Free -Tax $ Invisible"
		Me._lblCboCols_0.Visible = False
		Me._lblCboCols_114.AutoSize = True
		Me._lblCboCols_114.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_114.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_114.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_114.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_114.Location = New System.Drawing.Point(260, 172)
		Me._lblCboCols_114.Name = "_lblCboCols_114"
		Me._lblCboCols_114.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_114.Size = New System.Drawing.Size(29, 14)
		Me._lblCboCols_114.TabIndex = 629
		Me._lblCboCols_114.Text = "Free"
		Me._lblCboCols_114.Visible = False
		Me._lblCboCols_113.AutoSize = True
		Me._lblCboCols_113.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_113.Cursor = System.Windows.Forms.Cursors.Default
	End Sub
#End Region
End Class
