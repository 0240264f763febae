Partial Class frmMain
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponentPart9()
		Me._chkHorizontalItems_17.Size = New System.Drawing.Size(61, 18)
		Me._chkHorizontalItems_17.TabIndex = 640
		Me._chkHorizontalItems_17.Tag = "chkHorizontalItems"
		Me._chkHorizontalItems_17.Text = "Markup"
		Me.ToolTip1.SetToolTip(Me._chkHorizontalItems_17, "Markup for Estimates, etc. (For Silver Edition or Better) ")
		Me._chkHorizontalItems_17.UseVisualStyleBackColor = False
		Me._chkHorizontalItems_17.Visible = False
		Me._chkHorizontalItems_16.AutoSize = True
		Me._chkHorizontalItems_16.BackColor = System.Drawing.SystemColors.Control
		Me._chkHorizontalItems_16.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkHorizontalItems_16.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkHorizontalItems_16.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chkHorizontalItems_16.Location = New System.Drawing.Point(92, 108)
		Me._chkHorizontalItems_16.Name = "_chkHorizontalItems_16"
		Me._chkHorizontalItems_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkHorizontalItems_16.Size = New System.Drawing.Size(89, 18)
		Me._chkHorizontalItems_16.TabIndex = 639
		Me._chkHorizontalItems_16.Tag = "chkHorizontalItems"
		Me._chkHorizontalItems_16.Text = "Asset Accnt "
		Me.ToolTip1.SetToolTip(Me._chkHorizontalItems_16, "Asset Accout for Inventory Items are in Header Row  (For Silver Edition or Better" &
        ") ")
		Me._chkHorizontalItems_16.UseVisualStyleBackColor = False
		Me._chkHorizontalItems_15.AutoSize = True
		Me._chkHorizontalItems_15.BackColor = System.Drawing.SystemColors.Control
		Me._chkHorizontalItems_15.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkHorizontalItems_15.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkHorizontalItems_15.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chkHorizontalItems_15.Location = New System.Drawing.Point(92, 87)
		Me._chkHorizontalItems_15.Name = "_chkHorizontalItems_15"
		Me._chkHorizontalItems_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkHorizontalItems_15.Size = New System.Drawing.Size(135, 18)
		Me._chkHorizontalItems_15.TabIndex = 638
		Me._chkHorizontalItems_15.Tag = "chkHorizontalItems"
		Me._chkHorizontalItems_15.Text = "COGS/Expense Accnt "
		Me.ToolTip1.SetToolTip(Me._chkHorizontalItems_15, "COGS/Exp Account for Inventory items or those bought and sold  are in Header Row " &
        " (For Silver Edition or Better) ")
		Me._chkHorizontalItems_15.UseVisualStyleBackColor = False
		Me._chkHorizontalItems_14.AutoSize = True
		Me._chkHorizontalItems_14.BackColor = System.Drawing.SystemColors.Control
		Me._chkHorizontalItems_14.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkHorizontalItems_14.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkHorizontalItems_14.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chkHorizontalItems_14.Location = New System.Drawing.Point(92, 66)
		Me._chkHorizontalItems_14.Name = "_chkHorizontalItems_14"
		Me._chkHorizontalItems_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkHorizontalItems_14.Size = New System.Drawing.Size(94, 18)
		Me._chkHorizontalItems_14.TabIndex = 637
		Me._chkHorizontalItems_14.Tag = "chkHorizontalItems"
		Me._chkHorizontalItems_14.Text = "Income Accnt "
		Me.ToolTip1.SetToolTip(Me._chkHorizontalItems_14, "Income Accounts are in Header Row  (For Silver Edition or Better) ")
		Me._chkHorizontalItems_14.UseVisualStyleBackColor = False
		Me._chkHorizontalItems_12.BackColor = System.Drawing.SystemColors.Control
		Me._chkHorizontalItems_12.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkHorizontalItems_12.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkHorizontalItems_12.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chkHorizontalItems_12.Location = New System.Drawing.Point(343, 24)
		Me._chkHorizontalItems_12.Name = "_chkHorizontalItems_12"
		Me._chkHorizontalItems_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkHorizontalItems_12.Size = New System.Drawing.Size(58, 24)
		Me._chkHorizontalItems_12.TabIndex = 636
		Me._chkHorizontalItems_12.Tag = "chkHorizontalItems"
		Me._chkHorizontalItems_12.Text = "MPN"
		Me.ToolTip1.SetToolTip(Me._chkHorizontalItems_12, "Item Names are in Header Row  (For Silver Edition or Better) ")
		Me._chkHorizontalItems_12.UseVisualStyleBackColor = False
		Me._chkHorizontalItems_12.Visible = False
		Me._chkHorizontalItems_13.AutoSize = True
		Me._chkHorizontalItems_13.BackColor = System.Drawing.SystemColors.Control
		Me._chkHorizontalItems_13.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkHorizontalItems_13.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkHorizontalItems_13.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chkHorizontalItems_13.Location = New System.Drawing.Point(327, 101)
		Me._chkHorizontalItems_13.Name = "_chkHorizontalItems_13"
		Me._chkHorizontalItems_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkHorizontalItems_13.Size = New System.Drawing.Size(58, 18)
		Me._chkHorizontalItems_13.TabIndex = 635
		Me._chkHorizontalItems_13.Tag = "chkHorizontalItems"
		Me._chkHorizontalItems_13.Text = "PartNo"
		Me.ToolTip1.SetToolTip(Me._chkHorizontalItems_13, "Item Names are in Header Row  (For Silver Edition or Better) ")
		Me._chkHorizontalItems_13.UseVisualStyleBackColor = False
		Me._chkHorizontalItems_13.Visible = False
		Me._chkHorizontalItems_0.AutoSize = True
		Me._chkHorizontalItems_0.BackColor = System.Drawing.SystemColors.Control
		Me._chkHorizontalItems_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkHorizontalItems_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkHorizontalItems_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chkHorizontalItems_0.Location = New System.Drawing.Point(6, 26)
		Me._chkHorizontalItems_0.Name = "_chkHorizontalItems_0"
		Me._chkHorizontalItems_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkHorizontalItems_0.Size = New System.Drawing.Size(69, 18)
		Me._chkHorizontalItems_0.TabIndex = 623
		Me._chkHorizontalItems_0.Tag = "chkHorizontalItems"
		Me._chkHorizontalItems_0.Text = "Name/No"
		Me._chkHorizontalItems_0.UseVisualStyleBackColor = False
		Me._chkHorizontalItems_1.AutoSize = True
		Me._chkHorizontalItems_1.BackColor = System.Drawing.SystemColors.Control
		Me._chkHorizontalItems_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkHorizontalItems_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkHorizontalItems_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chkHorizontalItems_1.Location = New System.Drawing.Point(6, 47)
		Me._chkHorizontalItems_1.Name = "_chkHorizontalItems_1"
		Me._chkHorizontalItems_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkHorizontalItems_1.Size = New System.Drawing.Size(50, 18)
		Me._chkHorizontalItems_1.TabIndex = 624
		Me._chkHorizontalItems_1.Tag = "chkHorizontalItems"
		Me._chkHorizontalItems_1.Text = "Price"
		Me._chkHorizontalItems_1.UseVisualStyleBackColor = False
		Me._chkHorizontalItems_2.AutoSize = True
		Me._chkHorizontalItems_2.BackColor = System.Drawing.SystemColors.Control
		Me._chkHorizontalItems_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkHorizontalItems_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkHorizontalItems_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chkHorizontalItems_2.Location = New System.Drawing.Point(6, 68)
		Me._chkHorizontalItems_2.Name = "_chkHorizontalItems_2"
		Me._chkHorizontalItems_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkHorizontalItems_2.Size = New System.Drawing.Size(45, 18)
		Me._chkHorizontalItems_2.TabIndex = 625
		Me._chkHorizontalItems_2.Tag = "chkHorizontalItems"
		Me._chkHorizontalItems_2.Text = "Amt"
		Me._chkHorizontalItems_2.UseVisualStyleBackColor = False
		Me._chkHorizontalItems_8.AutoSize = True
		Me._chkHorizontalItems_8.BackColor = System.Drawing.SystemColors.Control
		Me._chkHorizontalItems_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkHorizontalItems_8.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkHorizontalItems_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chkHorizontalItems_8.Location = New System.Drawing.Point(314, 84)
		Me._chkHorizontalItems_8.Name = "_chkHorizontalItems_8"
		Me._chkHorizontalItems_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkHorizontalItems_8.Size = New System.Drawing.Size(92, 18)
		Me._chkHorizontalItems_8.TabIndex = 631
		Me._chkHorizontalItems_8.Tag = "chkHorizontalItems"
		Me._chkHorizontalItems_8.Text = "Inventory Site"
		Me._chkHorizontalItems_8.UseVisualStyleBackColor = False
		Me._chkHorizontalItems_8.Visible = False
		Me._chkHorizontalItems_3.AutoSize = True
		Me._chkHorizontalItems_3.BackColor = System.Drawing.SystemColors.Control
		Me._chkHorizontalItems_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkHorizontalItems_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkHorizontalItems_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chkHorizontalItems_3.Location = New System.Drawing.Point(6, 89)
		Me._chkHorizontalItems_3.Name = "_chkHorizontalItems_3"
		Me._chkHorizontalItems_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkHorizontalItems_3.Size = New System.Drawing.Size(43, 18)
		Me._chkHorizontalItems_3.TabIndex = 626
		Me._chkHorizontalItems_3.Tag = "chkHorizontalItems"
		Me._chkHorizontalItems_3.Text = "Qty"
		Me._chkHorizontalItems_3.UseVisualStyleBackColor = False
		Me._chkHorizontalItems_4.AutoSize = True
		Me._chkHorizontalItems_4.BackColor = System.Drawing.SystemColors.Control
		Me._chkHorizontalItems_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkHorizontalItems_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkHorizontalItems_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chkHorizontalItems_4.Location = New System.Drawing.Point(6, 110)
		Me._chkHorizontalItems_4.Name = "_chkHorizontalItems_4"
		Me._chkHorizontalItems_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkHorizontalItems_4.Size = New System.Drawing.Size(51, 18)
		Me._chkHorizontalItems_4.TabIndex = 627
		Me._chkHorizontalItems_4.Tag = "chkHorizontalItems"
		Me._chkHorizontalItems_4.Text = "Desc"
		Me._chkHorizontalItems_4.UseVisualStyleBackColor = False
		Me._chkHorizontalItems_6.AutoSize = True
		Me._chkHorizontalItems_6.BackColor = System.Drawing.SystemColors.Control
		Me._chkHorizontalItems_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkHorizontalItems_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkHorizontalItems_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chkHorizontalItems_6.Location = New System.Drawing.Point(233, 62)
		Me._chkHorizontalItems_6.Name = "_chkHorizontalItems_6"
		Me._chkHorizontalItems_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkHorizontalItems_6.Size = New System.Drawing.Size(88, 18)
		Me._chkHorizontalItems_6.TabIndex = 629
		Me._chkHorizontalItems_6.Tag = "chkHorizontalItems"
		Me._chkHorizontalItems_6.Text = "Service Date"
		Me._chkHorizontalItems_6.UseVisualStyleBackColor = False
		Me._chkHorizontalItems_5.AutoSize = True
		Me._chkHorizontalItems_5.BackColor = System.Drawing.SystemColors.Control
		Me._chkHorizontalItems_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkHorizontalItems_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkHorizontalItems_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chkHorizontalItems_5.Location = New System.Drawing.Point(92, 24)
		Me._chkHorizontalItems_5.Name = "_chkHorizontalItems_5"
		Me._chkHorizontalItems_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkHorizontalItems_5.Size = New System.Drawing.Size(53, 18)
		Me._chkHorizontalItems_5.TabIndex = 628
		Me._chkHorizontalItems_5.Tag = "chkHorizontalItems"
		Me._chkHorizontalItems_5.Text = "Class"
		Me._chkHorizontalItems_5.UseVisualStyleBackColor = False
		Me.cmdSpecialConvert.AutoSize = True
		Me.cmdSpecialConvert.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.cmdSpecialConvert.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSpecialConvert.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSpecialConvert.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSpecialConvert.Location = New System.Drawing.Point(1011, 606)
		Me.cmdSpecialConvert.Name = "cmdSpecialConvert"
		Me.cmdSpecialConvert.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSpecialConvert.Size = New System.Drawing.Size(103, 33)
		Me.cmdSpecialConvert.TabIndex = 532
		Me.cmdSpecialConvert.Tag = ""
		Me.cmdSpecialConvert.Text = "Special Convert"
		Me.ToolTip1.SetToolTip(Me.cmdSpecialConvert, "(For Testing Only)")
		Me.cmdSpecialConvert.UseVisualStyleBackColor = False
		Me.cboItemHorizonalDesc.FormattingEnabled = True
		Me.cboItemHorizonalDesc.Location = New System.Drawing.Point(513, 148)
		Me.cboItemHorizonalDesc.Name = "cboItemHorizonalDesc"
		Me.cboItemHorizonalDesc.Size = New System.Drawing.Size(245, 24)
		Me.cboItemHorizonalDesc.TabIndex = 625
		Me.cboItemHorizonalDesc.Tag = "cboItemHorizonalDesc"
		Me.cboItemHorizonalDesc.Text = "Description"
		Me.ToolTip1.SetToolTip(Me.cboItemHorizonalDesc, "This item is for description only")
		Me.cboCurrency.BackColor = System.Drawing.SystemColors.Window
		Me.cboCurrency.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboCurrency.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboCurrency.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboCurrency.Location = New System.Drawing.Point(736, 248)
		Me.cboCurrency.Name = "cboCurrency"
		Me.cboCurrency.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboCurrency.Size = New System.Drawing.Size(119, 22)
		Me.cboCurrency.TabIndex = 620
		Me.cboCurrency.Tag = "cboCurrency"
		Me.ToolTip1.SetToolTip(Me.cboCurrency, "Force the currency for all transactions and customers from this file (Gold Editio" &
        "n or Better)")
		Me._cboCol_118.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_118.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_118.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_118.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_118.Location = New System.Drawing.Point(79, 54)
		Me._cboCol_118.Name = "_cboCol_118"
		Me._cboCol_118.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_118.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_118.TabIndex = 502
		Me._cboCol_118.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_118, "Salutation")
		Me._lblCboCols_118.AutoSize = True
		Me._lblCboCols_118.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_118.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_118.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_118.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_118.Location = New System.Drawing.Point(11, 60)
		Me._lblCboCols_118.Name = "_lblCboCols_118"
		Me._lblCboCols_118.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_118.Size = New System.Drawing.Size(50, 14)
		Me._lblCboCols_118.TabIndex = 503
		Me._lblCboCols_118.Text = "Mr./Ms./.."
		Me.ToolTip1.SetToolTip(Me._lblCboCols_118, "For customer / Vendor Adds")
		Me.TabLines.BackColor = System.Drawing.SystemColors.Control
		Me.TabLines.Controls.Add(Me.pnlMappingLineItems)
		Me.TabLines.Location = New System.Drawing.Point(4, 25)
		Me.TabLines.Name = "TabLines"
		Me.TabLines.Padding = New System.Windows.Forms.Padding(3)
		Me.TabLines.Size = New System.Drawing.Size(946, 308)
		Me.TabLines.TabIndex = 1
		Me.TabLines.Text = "Line Items"
		Me.ToolTip1.SetToolTip(Me.TabLines, "Line items are defined here")
		Me.pnlMappingLineItems.Controls.Add(Me.tabLineItems)
		Me.pnlMappingLineItems.Location = New System.Drawing.Point(3, 6)
		Me.pnlMappingLineItems.Name = "pnlMappingLineItems"
		Me.pnlMappingLineItems.Size = New System.Drawing.Size(940, 299)
		Me.pnlMappingLineItems.TabIndex = 0
		Me.tabLineItems.Controls.Add(Me.TabPage5)
		Me.tabLineItems.Controls.Add(Me.TabPage13)
		Me.tabLineItems.Location = New System.Drawing.Point(0, 8)
		Me.tabLineItems.Name = "tabLineItems"
		Me.tabLineItems.SelectedIndex = 0
		Me.tabLineItems.Size = New System.Drawing.Size(935, 288)
		Me.tabLineItems.TabIndex = 613
		Me.TabPage5.BackColor = System.Drawing.SystemColors.Control
		Me.TabPage5.Controls.Add(Me.Panel4)
		Me.TabPage5.Location = New System.Drawing.Point(4, 25)
		Me.TabPage5.Name = "TabPage5"
		Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
		Me.TabPage5.Size = New System.Drawing.Size(927, 259)
		Me.TabPage5.TabIndex = 0
		Me.TabPage5.Text = "Transactions"
		Me.Panel4.Controls.Add(Me._lblCboCols_151)
		Me.Panel4.Controls.Add(Me._cboCol_151)
		Me.Panel4.Controls.Add(Me._cboCol_102)
		Me.Panel4.Controls.Add(Me._lblCboCols_86)
		Me.Panel4.Controls.Add(Me._lblCboCols_102)
		Me.Panel4.Controls.Add(Me._lblCboCols_1)
		Me.Panel4.Controls.Add(Me._lblCboCols_128)
		Me.Panel4.Controls.Add(Me._cboCol_128)
		Me.Panel4.Controls.Add(Me.Label38)
		Me.Panel4.Controls.Add(Me._lblCboCols_4)
		Me.Panel4.Controls.Add(Me._lblCboCols_108)
		Me.Panel4.Controls.Add(Me._lblCboCols_70)
		Me.Panel4.Controls.Add(Me._lblCboCols_2)
		Me.Panel4.Controls.Add(Me._cboCol_126)
		Me.Panel4.Controls.Add(Me._lblCboCols_3)
		Me.Panel4.Controls.Add(Me._lblCboCols_126)
		Me.Panel4.Controls.Add(Me._lblCboCols_42)
		Me.Panel4.Controls.Add(Me._lblCboCols_52)
		Me.Panel4.Controls.Add(Me._lblCboCols_53)
		Me.Panel4.Controls.Add(Me._lblCboCols_48)
		Me.Panel4.Controls.Add(Me._cboCol_53)
		Me.Panel4.Controls.Add(Me._lblCboCols_71)
		Me.Panel4.Controls.Add(Me._lblCboCols_55)
		Me.Panel4.Controls.Add(Me._cboCol_86)
		Me.Panel4.Controls.Add(Me._lblCboCols_98)
		Me.Panel4.Controls.Add(Me._cboCol_55)
		Me.Panel4.Controls.Add(Me._lblCboCols_50)
		Me.Panel4.Controls.Add(Me._cboCol_115)
		Me.Panel4.Controls.Add(Me._lblCboCols_49)
		Me.Panel4.Controls.Add(Me._lblCboCols_115)
		Me.Panel4.Controls.Add(Me._lblCboCols_59)
		Me.Panel4.Controls.Add(Me._cboCol_108)
		Me.Panel4.Controls.Add(Me._lblCboCols_68)
		Me.Panel4.Controls.Add(Me._cboCol_4)
		Me.Panel4.Controls.Add(Me._cboCol_54)
		Me.Panel4.Controls.Add(Me._cboCol_1)
		Me.Panel4.Controls.Add(Me._cboCol_60)
		Me.Panel4.Controls.Add(Me._cboCol_2)
		Me.Panel4.Controls.Add(Me._cboCol_68)
		Me.Panel4.Controls.Add(Me._cboCol_3)
		Me.Panel4.Controls.Add(Me._lblCboCols_60)
		Me.Panel4.Controls.Add(Me.fraInputLineItemsDesc)
		Me.Panel4.Controls.Add(Me._cboCol_59)
		Me.Panel4.Controls.Add(Me._cboCol_42)
		Me.Panel4.Controls.Add(Me._lblCboCols_54)
		Me.Panel4.Controls.Add(Me._cboCol_52)
		Me.Panel4.Controls.Add(Me._cboCol_50)
		Me.Panel4.Controls.Add(Me._cboCol_48)
		Me.Panel4.Controls.Add(Me._cboCol_49)
		Me.Panel4.Controls.Add(Me._cboCol_70)
		Me.Panel4.Controls.Add(Me._cboCol_98)
		Me.Panel4.Controls.Add(Me._cboCol_71)
		Me.Panel4.Location = New System.Drawing.Point(7, 10)
		Me.Panel4.Name = "Panel4"
		Me.Panel4.Size = New System.Drawing.Size(914, 228)
		Me.Panel4.TabIndex = 0
		Me._lblCboCols_151.AutoSize = True
		Me._lblCboCols_151.BackColor = System.Drawing.SystemColors.Control
		Me._lblCboCols_151.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_151.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_151.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_151.Location = New System.Drawing.Point(822, 178)
		Me._lblCboCols_151.Name = "_lblCboCols_151"
		Me._lblCboCols_151.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_151.Size = New System.Drawing.Size(51, 14)
		Me._lblCboCols_151.TabIndex = 615
		Me._lblCboCols_151.Text = "Category"
		Me._lblCboCols_151.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.ToolTip1.SetToolTip(Me._lblCboCols_151, "Category account for Purchase Orders  - Gold Edition of Better")
		Me._cboCol_151.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_151.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_151.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_151.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_151.Location = New System.Drawing.Point(822, 196)
		Me._cboCol_151.Name = "_cboCol_151"
		Me._cboCol_151.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_151.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_151.TabIndex = 614
		Me._cboCol_151.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_151, "Category account for Purchase Orders  -(Gold Edition of Better)")
		Me._cboCol_102.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_102.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_102.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_102.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_102.Location = New System.Drawing.Point(821, 21)
		Me._cboCol_102.Name = "_cboCol_102"
		Me._cboCol_102.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_102.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_102.TabIndex = 609
		Me._cboCol_102.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_102, "For Time Activity (ONLY) H for hour, M=minutes, S=Seconds")
		Me._cboCol_102.Visible = False
		Me._lblCboCols_86.AutoSize = True
		Me._lblCboCols_86.BackColor = System.Drawing.SystemColors.Control
		Me._lblCboCols_86.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_86.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_86.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_86.Location = New System.Drawing.Point(412, 178)
		Me._lblCboCols_86.Name = "_lblCboCols_86"
		Me._lblCboCols_86.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_86.Size = New System.Drawing.Size(61, 14)
		Me._lblCboCols_86.TabIndex = 613
		Me._lblCboCols_86.Text = "Payroll Item"
		Me._lblCboCols_86.TextAlign = System.Drawing.ContentAlignment.BottomLeft
		Me.ToolTip1.SetToolTip(Me._lblCboCols_86, "Payment Item for Time Tracking / Time Sheets")
		Me._lblCboCols_102.AutoSize = True
		Me._lblCboCols_102.BackColor = System.Drawing.SystemColors.Control
		Me._lblCboCols_102.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_102.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_102.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_102.Location = New System.Drawing.Point(820, 7)
		Me._lblCboCols_102.Name = "_lblCboCols_102"
		Me._lblCboCols_102.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_102.Size = New System.Drawing.Size(30, 14)
		Me._lblCboCols_102.TabIndex = 610
		Me._lblCboCols_102.Text = "UOM"
		Me._lblCboCols_102.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.ToolTip1.SetToolTip(Me._lblCboCols_102, "For Time Activity (ONLY) H for hour, M=minutes, S=Seconds")
		Me._lblCboCols_102.Visible = False
		Me._lblCboCols_1.AutoSize = True
		Me._lblCboCols_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblCboCols_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_1.Location = New System.Drawing.Point(3, 6)
		Me._lblCboCols_1.Name = "_lblCboCols_1"
		Me._lblCboCols_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_1.Size = New System.Drawing.Size(56, 14)
		Me._lblCboCols_1.TabIndex = 44
		Me._lblCboCols_1.Text = "Item Name"
		Me._lblCboCols_128.AutoSize = True
		Me._lblCboCols_128.BackColor = System.Drawing.SystemColors.Control
		Me._lblCboCols_128.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_128.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_128.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_128.Location = New System.Drawing.Point(609, 6)
		Me._lblCboCols_128.Name = "_lblCboCols_128"
		Me._lblCboCols_128.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_128.Size = New System.Drawing.Size(44, 14)
		Me._lblCboCols_128.TabIndex = 612
		Me._lblCboCols_128.Text = "Taxable"
		Me._lblCboCols_128.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.ToolTip1.SetToolTip(Me._lblCboCols_128, "Taxable Y/N, 1/0, T/F")
		Me._cboCol_128.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_128.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_128.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_128.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_128.Location = New System.Drawing.Point(615, 23)
		Me._cboCol_128.Name = "_cboCol_128"
		Me._cboCol_128.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_128.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_128.TabIndex = 611
		Me._cboCol_128.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_128, "Taxable Yes/No, 1/0, T/F")
		Me.Label38.AutoSize = True
		Me.Label38.Location = New System.Drawing.Point(0, 192)
		Me.Label38.Name = "Label38"
		Me.Label38.Size = New System.Drawing.Size(343, 32)
		Me.Label38.TabIndex = 606
		Me.Label38.Text = "More Item columns on the Items tab. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Click on the Items button below or double click h" &
        "ere."
		Me._lblCboCols_4.AutoSize = True
		Me._lblCboCols_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblCboCols_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_4.Location = New System.Drawing.Point(97, 6)
		Me._lblCboCols_4.Name = "_lblCboCols_4"
		Me._lblCboCols_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_4.Size = New System.Drawing.Size(47, 14)
		Me._lblCboCols_4.TabIndex = 42
		Me._lblCboCols_4.Text = "Quantity"
		Me._lblCboCols_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblCboCols_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_2.Location = New System.Drawing.Point(617, 46)
		Me._lblCboCols_2.Name = "_lblCboCols_2"
		Me._lblCboCols_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_2.Size = New System.Drawing.Size(41, 14)
		Me._lblCboCols_2.TabIndex = 43
		Me._lblCboCols_2.Text = "Price"
		Me._cboCol_126.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_126.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_126.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_126.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_126.Location = New System.Drawing.Point(3, 64)
		Me._cboCol_126.Name = "_cboCol_126"
		Me._cboCol_126.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_126.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_126.TabIndex = 609
		Me._cboCol_126.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_126, "SKU field")
		Me._lblCboCols_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblCboCols_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_3.Location = New System.Drawing.Point(617, 86)
		Me._lblCboCols_3.Name = "_lblCboCols_3"
		Me._lblCboCols_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_3.Size = New System.Drawing.Size(41, 14)
		Me._lblCboCols_3.TabIndex = 45
		Me._lblCboCols_3.Text = "Cost"
		Me._lblCboCols_126.BackColor = System.Drawing.SystemColors.Control
		Me._lblCboCols_126.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_126.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_126.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_126.Location = New System.Drawing.Point(6, 49)
		Me._lblCboCols_126.Name = "_lblCboCols_126"
		Me._lblCboCols_126.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_126.Size = New System.Drawing.Size(57, 17)
		Me._lblCboCols_126.TabIndex = 610
		Me._lblCboCols_126.Text = "SKU"
		Me._lblCboCols_42.BackColor = System.Drawing.SystemColors.Control
		Me._lblCboCols_42.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_42.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_42.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_42.Location = New System.Drawing.Point(518, 46)
		Me._lblCboCols_42.Name = "_lblCboCols_42"
		Me._lblCboCols_42.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_42.Size = New System.Drawing.Size(81, 14)
		Me._lblCboCols_42.TabIndex = 86
		Me._lblCboCols_42.Text = "Service Date"
		Me._cboCol_4.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_4.Location = New System.Drawing.Point(97, 23)
		Me._cboCol_4.Name = "_cboCol_4"
		Me._cboCol_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_4.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_4.TabIndex = 37
		Me._cboCol_4.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_4, "Quantity" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "For Time Activity if has : then HH:MM or HH:MM:SS" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "otherwise total minutes i.e. 12" &
        "0=2 hours" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "If has decimal point then hours")
		Me._cboCol_1.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_1.Location = New System.Drawing.Point(3, 23)
		Me._cboCol_1.Name = "_cboCol_1"
		Me._cboCol_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_1.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_1.TabIndex = 38
		Me._cboCol_1.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_1, "Product/Service Item Name")
		Me.fraInputLineItemsDesc.BackColor = System.Drawing.SystemColors.Control
		Me.fraInputLineItemsDesc.Controls.Add(Me._cboCol_114)
		Me.fraInputLineItemsDesc.Controls.Add(Me._cboCol_113)
		Me.fraInputLineItemsDesc.Controls.Add(Me._cboCol_112)
		Me.fraInputLineItemsDesc.Controls.Add(Me._cboCol_111)
		Me.fraInputLineItemsDesc.Controls.Add(Me._cboCol_110)
		Me.fraInputLineItemsDesc.Controls.Add(Me._cboCol_109)
		Me.fraInputLineItemsDesc.Controls.Add(Me.txtHorizontalMaxDesc)
		Me.fraInputLineItemsDesc.Controls.Add(Me.chkDescApendToQB)
		Me.fraInputLineItemsDesc.Controls.Add(Me.chkDescSepAppend)
		Me.fraInputLineItemsDesc.Controls.Add(Me.txtDescSep)
		Me.fraInputLineItemsDesc.Controls.Add(Me._cboCol_16)
		Me.fraInputLineItemsDesc.Controls.Add(Me._cboCol_15)
		Me.fraInputLineItemsDesc.Controls.Add(Me._cboCol_14)
		Me.fraInputLineItemsDesc.Controls.Add(Me._cboCol_13)
		Me.fraInputLineItemsDesc.Controls.Add(Me._cboCol_12)
		Me.fraInputLineItemsDesc.Controls.Add(Me._cboCol_11)
		Me.fraInputLineItemsDesc.Controls.Add(Me._cboCol_10)
		Me.fraInputLineItemsDesc.Controls.Add(Me._cboCol_9)
		Me.fraInputLineItemsDesc.Controls.Add(Me._cboCol_8)
		Me.fraInputLineItemsDesc.Controls.Add(Me._cboCol_7)
		Me.fraInputLineItemsDesc.Controls.Add(Me._lblCboCols_7)
		Me.fraInputLineItemsDesc.Controls.Add(Me._lbl_6)
		Me.fraInputLineItemsDesc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraInputLineItemsDesc.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraInputLineItemsDesc.Location = New System.Drawing.Point(191, 6)
		Me.fraInputLineItemsDesc.Name = "fraInputLineItemsDesc"
		Me.fraInputLineItemsDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraInputLineItemsDesc.Size = New System.Drawing.Size(318, 175)
		Me.fraInputLineItemsDesc.TabIndex = 47
		Me.fraInputLineItemsDesc.TabStop = False
		Me.fraInputLineItemsDesc.Text = "Descriptions / Memo (Down then across)"
		Me.ToolTip1.SetToolTip(Me.fraInputLineItemsDesc, "Up to 16 columns can be used. The order is starting at the top left then down then" &
        " to the right.")
		Me._cboCol_114.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_114.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_114.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_114.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_114.Location = New System.Drawing.Point(236, 88)
		Me._cboCol_114.Name = "_cboCol_114"
		Me._cboCol_114.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_114.Size = New System.Drawing.Size(70, 22)
		Me._cboCol_114.TabIndex = 608
		Me._cboCol_114.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_114, "Desc16 - for Items (Used on Invoices, Estimates, Sales Receipts, Credit Memos, Bi" &
        "lls, Purchase Orders, Bill Payments)")
		Me._cboCol_112.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_112.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_112.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_112.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_112.Location = New System.Drawing.Point(236, 64)
		Me._cboCol_112.Name = "_cboCol_112"
		Me._cboCol_112.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_112.Size = New System.Drawing.Size(70, 22)
		Me._cboCol_112.TabIndex = 606
		Me._cboCol_112.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_112, "Desc15 - for Items (Used on Invoices, Estimates, Sales Receipts, Credit Memos, Bi" &
        "lls, Purchase Orders, Bill Payments)")
		Me._cboCol_109.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_109.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_109.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_109.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_109.Location = New System.Drawing.Point(160, 64)
		Me._cboCol_109.Name = "_cboCol_109"
		Me._cboCol_109.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_109.Size = New System.Drawing.Size(70, 22)
		Me._cboCol_109.TabIndex = 603
		Me._cboCol_109.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_109, "Desc11 - for Items (Used on Invoices, Estimates, Sales Receipts, Credit Memos, Bi" &
        "lls, Purchase Orders, Bill Payments)")
		Me.txtHorizontalMaxDesc.AcceptsReturn = True
		Me.txtHorizontalMaxDesc.BackColor = System.Drawing.SystemColors.Window
		Me.txtHorizontalMaxDesc.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtHorizontalMaxDesc.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtHorizontalMaxDesc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtHorizontalMaxDesc.Location = New System.Drawing.Point(157, 119)
		Me.txtHorizontalMaxDesc.MaxLength = 0
		Me.txtHorizontalMaxDesc.Name = "txtHorizontalMaxDesc"
		Me.txtHorizontalMaxDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtHorizontalMaxDesc.Size = New System.Drawing.Size(41, 20)
		Me.txtHorizontalMaxDesc.TabIndex = 434
		Me._cboCol_16.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_16.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_16.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_16.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_16.Location = New System.Drawing.Point(160, 40)
		Me._cboCol_16.Name = "_cboCol_16"
		Me._cboCol_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_16.Size = New System.Drawing.Size(70, 22)
		Me._cboCol_16.TabIndex = 57
		Me._cboCol_16.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_16, "Desc10 - for Items (Used on Invoices, Estimates, Sales Receipts, Credit Memos, Bi" &
        "lls, Purchase Orders, Bill Payments)")
		Me._lblCboCols_7.BackColor = System.Drawing.SystemColors.Control
		Me._lblCboCols_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_7.Enabled = False
		Me._lblCboCols_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_7.Location = New System.Drawing.Point(56, 16)
		Me._lblCboCols_7.Name = "_lblCboCols_7"
		Me._lblCboCols_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_7.Size = New System.Drawing.Size(70, 22)
		Me._lblCboCols_7.TabIndex = 530
		Me._lblCboCols_7.Text = "Desc"
		Me._lblCboCols_7.Visible = False
		Me._lbl_6.AutoSize = True
		Me._lbl_6.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_6.Location = New System.Drawing.Point(56, 112)
		Me._lbl_6.Name = "_lbl_6"
		Me._lbl_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_6.Size = New System.Drawing.Size(95, 28)
		Me._lbl_6.TabIndex = 59
		Me._lbl_6.Text = "=Separator,  " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "consecutive cols="
		Me._cboCol_52.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_52.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_52.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_52.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_52.Location = New System.Drawing.Point(724, 62)
		Me._cboCol_52.Name = "_cboCol_52"
		Me._cboCol_52.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_52.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_52.TabIndex = 97
		Me._cboCol_52.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_52, "Line Amount (qty x price) or Payment Amount")
		Me._cboCol_98.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_98.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_98.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_98.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_98.Location = New System.Drawing.Point(515, 146)
		Me._cboCol_98.Name = "_cboCol_98"
		Me._cboCol_98.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_98.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_98.TabIndex = 309
		Me._cboCol_98.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_98, "Entity Name for certain transactions that may need a customer for the line item e" &
        "xpense.")
		Me.TabPage13.BackColor = System.Drawing.SystemColors.Control
		Me.TabPage13.Location = New System.Drawing.Point(4, 25)
		Me.TabPage13.Name = "TabPage13"
		Me.TabPage13.Padding = New System.Windows.Forms.Padding(3)
		Me.TabPage13.Size = New System.Drawing.Size(927, 259)
		Me.TabPage13.TabIndex = 1
		Me.TabPage13.Text = "Tab List"
		Me.TabPage13.ToolTipText = "This is mostly used for when creating new items. Not for transactions"
		Me._cboCol_122.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_122.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_122.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_122.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_122.Location = New System.Drawing.Point(583, 112)
		Me._cboCol_122.Name = "_cboCol_122"
		Me._cboCol_122.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_122.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_122.TabIndex = 607
		Me._cboCol_122.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_122, "Inventory Site Name  (Gold Edition or Better) (For Testing Only)")
		Me._cboCol_122.Visible = False
		Me._lblCboCols_122.AutoSize = True
		Me._lblCboCols_122.BackColor = System.Drawing.SystemColors.Control
		Me._lblCboCols_122.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_122.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_122.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_122.Location = New System.Drawing.Point(582, 98)
		Me._lblCboCols_122.Name = "_lblCboCols_122"
		Me._lblCboCols_122.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_122.Size = New System.Drawing.Size(94, 14)
		Me._lblCboCols_122.TabIndex = 608
		Me._lblCboCols_122.Text = "Free Site Location"
		Me._lblCboCols_122.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.ToolTip1.SetToolTip(Me._lblCboCols_122, "For QuickBooks Advanced Inventory  - Gold Edition or Better  (For Testing Only)")
		Me._lblCboCols_122.Visible = False
		Me.tabEntity.BackColor = System.Drawing.SystemColors.Control
		Me.tabEntity.Controls.Add(Me.pnlMappingEntity)
		Me.tabEntity.Location = New System.Drawing.Point(4, 25)
		Me.tabEntity.Name = "tabEntity"
		Me.tabEntity.Padding = New System.Windows.Forms.Padding(3)
		Me.tabEntity.Size = New System.Drawing.Size(946, 308)
		Me.tabEntity.TabIndex = 2
		Me.tabEntity.Text = "Entity (Customer/Vendor)"
		Me.ToolTip1.SetToolTip(Me.tabEntity, "For customers and vendors i.e. addresses")
		Me.pnlMappingEntity.Controls.Add(Me.tabCEntityDetails)
		Me.pnlMappingEntity.Location = New System.Drawing.Point(9, 10)
		Me.pnlMappingEntity.Name = "pnlMappingEntity"
		Me.pnlMappingEntity.Size = New System.Drawing.Size(919, 347)
		Me.pnlMappingEntity.TabIndex = 0
		Me.tabCEntityDetails.Controls.Add(Me.TabPage4)
		Me.tabCEntityDetails.Controls.Add(Me.tabEntityAddtl)
		Me.tabCEntityDetails.Controls.Add(Me.TabPage6)
		Me.tabCEntityDetails.Location = New System.Drawing.Point(3, 3)
		Me.tabCEntityDetails.Name = "tabCEntityDetails"
		Me.tabCEntityDetails.SelectedIndex = 0
		Me.tabCEntityDetails.Size = New System.Drawing.Size(913, 292)
		Me.tabCEntityDetails.TabIndex = 498
		Me.ToolTip1.SetToolTip(Me.tabCEntityDetails, "The column dropdowns can be the column name i.e. A, B or C")
		Me.TabPage4.AutoScroll = True
		Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
		Me.TabPage4.Controls.Add(Me._cboCol_153)
		Me.TabPage4.Controls.Add(Me._lblCboCols_153)
		Me.TabPage4.Controls.Add(Me._cboCol_152)
		Me.TabPage4.Controls.Add(Me.Label29)
		Me.TabPage4.Controls.Add(Me.Label39)
		Me.TabPage4.Controls.Add(Me._cboCol_118)
		Me.TabPage4.Controls.Add(Me._lblCboCols_118)
		Me.TabPage4.Controls.Add(Me._lblCboCols_152)
		Me.TabPage4.Controls.Add(Me.Label23)
		Me.TabPage4.Controls.Add(Me._lblCboCols_82)
		Me.TabPage4.Controls.Add(Me.Label20)
		Me.TabPage4.Controls.Add(Me.GroupBox4)
		Me.TabPage4.Controls.Add(Me._cboCol_89)
		Me.TabPage4.Controls.Add(Me._cboCol_66)
		Me.TabPage4.Controls.Add(Me._cboCol_75)
		Me.TabPage4.Controls.Add(Me._cboCol_82)
		Me.TabPage4.Controls.Add(Me._cboCol_74)
		Me.TabPage4.Controls.Add(Me._cboCol_88)
		Me.TabPage4.Controls.Add(Me._cboCol_81)
		Me.TabPage4.Controls.Add(Me._lblCboCols_83)
		Me.TabPage4.Controls.Add(Me._cboCol_80)
		Me.TabPage4.Controls.Add(Me._cboCol_83)
		Me.TabPage4.Controls.Add(Me._lblCboCols_66)
		Me.TabPage4.Controls.Add(Me._lblCboCols_78)
		Me.TabPage4.Controls.Add(Me._cboCol_78)
		Me.TabPage4.Controls.Add(Me._cboCol_79)
		Me.TabPage4.Controls.Add(Me._lblCboCols_76)
		Me.TabPage4.Controls.Add(Me._cboCol_77)
		Me.TabPage4.Controls.Add(Me._lblCboCols_89)
		Me.TabPage4.Controls.Add(Me._lblCboCols_79)
		Me.TabPage4.Controls.Add(Me._cboCol_76)
		Me.TabPage4.Controls.Add(Me._lblCboCols_88)
		Me.TabPage4.Controls.Add(Me._lblCboCols_80)
		Me.TabPage4.Controls.Add(Me._lblCboCols_74)
		Me.TabPage4.Controls.Add(Me._lblCboCols_75)
		Me.TabPage4.Location = New System.Drawing.Point(4, 25)
		Me.TabPage4.Name = "TabPage4"
		Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
		Me.TabPage4.Size = New System.Drawing.Size(905, 263)
		Me.TabPage4.TabIndex = 0
		Me.TabPage4.Text = "Address"
		Me._cboCol_153.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_153.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_153.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_153.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_153.Location = New System.Drawing.Point(172, 186)
		Me._cboCol_153.Name = "_cboCol_153"
		Me._cboCol_153.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_153.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_153.TabIndex = 599
		Me._cboCol_153.Tag = "cboCol"
		Me._cboCol_153.Visible = False
		Me._lblCboCols_153.AutoSize = True
		Me._lblCboCols_153.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_153.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_153.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_153.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_153.Location = New System.Drawing.Point(266, 190)
		Me._lblCboCols_153.Name = "_lblCboCols_153"
		Me._lblCboCols_153.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_153.Size = New System.Drawing.Size(60, 14)
		Me._lblCboCols_153.TabIndex = 598
		Me._lblCboCols_153.Text = "Alt Contact"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_153, "For customer / Vendor Adds")
		Me._lblCboCols_153.Visible = False
		Me._cboCol_152.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_152.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_152.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_152.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_152.Location = New System.Drawing.Point(79, 186)
		Me._cboCol_152.Name = "_cboCol_152"
		Me._cboCol_152.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_152.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_152.TabIndex = 597
		Me._cboCol_152.Tag = "cboCol"
		Me._cboCol_152.Visible = False
		Me.Label29.AutoEllipsis = True
		Me.Label29.AutoSize = True
		Me.Label29.BackColor = System.Drawing.SystemColors.Control
		Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label29.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label29.Location = New System.Drawing.Point(99, 248)
		Me.Label29.Name = "Label29"
		Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label29.Size = New System.Drawing.Size(629, 14)
		Me.Label29.TabIndex = 591
	End Sub
#End Region 
End Class
