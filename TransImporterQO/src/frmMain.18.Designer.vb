Partial Class frmMain
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart10()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
		Label29.Text = "Above layout copies the look of a typical QuickBooks Transaction - Some transactions may be different but all the fields are there"
		Label39.AutoSize = True
		Label39.Location = New Point(13, 3)
		Label39.Name = "Label39"
		Label39.Size = New Size(453, 16)
		Label39.TabIndex = 504
		Label39.Text = "For Customer / Vendor the 'Name' is on the Trans Hdr tab under Name."
		Label23.AutoSize = True
		Label23.BackColor = Color.Transparent
		Label23.Cursor = Cursors.Default
		Label23.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		Label23.ForeColor = SystemColors.ControlText
		Label23.Location = New Point(338, 64)
		Label23.Name = "Label23"
		Label23.RightToLeft = RightToLeft.Yes
		Label23.Size = New Size(52, 14)
		Label23.TabIndex = 500
		Label23.Text = "Phone Alt"
		GroupBox4.Controls.Add(_lblCboCols_32)
		GroupBox4.Controls.Add(_lblCboCols_31)
		GroupBox4.Controls.Add(_lblCboCols_28)
		GroupBox4.Controls.Add(_lblCboCols_27)
		GroupBox4.Controls.Add(_lblCboCols_30)
		GroupBox4.Controls.Add(_lblCboCols_29)
		GroupBox4.Controls.Add(_lblCboCols_34)
		GroupBox4.Controls.Add(_lblCboCols_33)
		GroupBox4.Controls.Add(_cboCol_34)
		GroupBox4.Controls.Add(_cboCol_33)
		GroupBox4.Controls.Add(_lblCboCols_19)
		GroupBox4.Controls.Add(_lblCboCols_20)
		GroupBox4.Controls.Add(_lblCboCols_23)
		GroupBox4.Controls.Add(_cboCol_32)
		GroupBox4.Controls.Add(_lblCboCols_24)
		GroupBox4.Controls.Add(_cboCol_31)
		GroupBox4.Controls.Add(_lblCboCols_25)
		GroupBox4.Controls.Add(_cboCol_30)
		GroupBox4.Controls.Add(_lblCboCols_26)
		GroupBox4.Controls.Add(_lblCboCols_21)
		GroupBox4.Controls.Add(_cboCol_29)
		GroupBox4.Controls.Add(_lblCboCols_22)
		GroupBox4.Controls.Add(_cboCol_28)
		GroupBox4.Controls.Add(_cboCol_19)
		GroupBox4.Controls.Add(_cboCol_20)
		GroupBox4.Controls.Add(_cboCol_27)
		GroupBox4.Controls.Add(_cboCol_21)
		GroupBox4.Controls.Add(_cboCol_26)
		GroupBox4.Controls.Add(_cboCol_22)
		GroupBox4.Controls.Add(_cboCol_25)
		GroupBox4.Controls.Add(_cboCol_23)
		GroupBox4.Controls.Add(_cboCol_24)
		GroupBox4.Location = New Point(491, 6)
		GroupBox4.Name = "GroupBox4"
		GroupBox4.Size = New Size(297, 230)
		GroupBox4.TabIndex = 497
		GroupBox4.TabStop = False
		GroupBox4.Text = " Billing -----   Address  ----- Shipping"
		_lblCboCols_32.AutoSize = True
		_lblCboCols_32.BackColor = Color.Transparent
		_lblCboCols_32.Cursor = Cursors.Default
		_lblCboCols_32.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_lblCboCols_32.ForeColor = SystemColors.ControlText
		_lblCboCols_32.Location = New Point(257, 106)
		_lblCboCols_32.Name = "_lblCboCols_32"
		_lblCboCols_32.RightToLeft = RightToLeft.No
		_lblCboCols_32.Size = New Size(76, 14)
		_lblCboCols_32.TabIndex = 676
		_lblCboCols_32.Text = "Shipping State"
		_lblCboCols_32.Visible = False
		_lblCboCols_31.AutoSize = True
		_lblCboCols_31.BackColor = Color.Transparent
		_lblCboCols_31.Cursor = Cursors.Default
		_lblCboCols_31.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_lblCboCols_31.ForeColor = SystemColors.ControlText
		_lblCboCols_31.Location = New Point(258, 90)
		_lblCboCols_31.Name = "_lblCboCols_31"
		_lblCboCols_31.RightToLeft = RightToLeft.No
		_lblCboCols_31.Size = New Size(69, 14)
		_lblCboCols_31.TabIndex = 675
		_lblCboCols_31.Text = "Shipping City"
		_lblCboCols_31.Visible = False
		_lblCboCols_28.AutoSize = True
		_lblCboCols_28.BackColor = Color.Transparent
		_lblCboCols_28.Cursor = Cursors.Default
		_lblCboCols_28.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_lblCboCols_28.ForeColor = SystemColors.ControlText
		_lblCboCols_28.Location = New Point(257, 49)
		_lblCboCols_28.Name = "_lblCboCols_28"
		_lblCboCols_28.RightToLeft = RightToLeft.No
		_lblCboCols_28.Size = New Size(80, 14)
		_lblCboCols_28.TabIndex = 674
		_lblCboCols_28.Text = "Shipping Addr2"
		_lblCboCols_28.Visible = False
		_lblCboCols_27.AutoSize = True
		_lblCboCols_27.BackColor = Color.Transparent
		_lblCboCols_27.Cursor = Cursors.Default
		_lblCboCols_27.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_lblCboCols_27.ForeColor = SystemColors.ControlText
		_lblCboCols_27.Location = New Point(257, 35)
		_lblCboCols_27.Name = "_lblCboCols_27"
		_lblCboCols_27.RightToLeft = RightToLeft.No
		_lblCboCols_27.Size = New Size(80, 14)
		_lblCboCols_27.TabIndex = 673
		_lblCboCols_27.Text = "Shipping Addr1"
		_lblCboCols_27.Visible = False
		_lblCboCols_30.AutoSize = True
		_lblCboCols_30.BackColor = Color.Transparent
		_lblCboCols_30.Cursor = Cursors.Default
		_lblCboCols_30.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_lblCboCols_30.ForeColor = SystemColors.ControlText
		_lblCboCols_30.Location = New Point(257, 76)
		_lblCboCols_30.Name = "_lblCboCols_30"
		_lblCboCols_30.RightToLeft = RightToLeft.No
		_lblCboCols_30.Size = New Size(80, 14)
		_lblCboCols_30.TabIndex = 672
		_lblCboCols_30.Text = "Shipping Addr4"
		_lblCboCols_30.Visible = False
		_lblCboCols_29.AutoSize = True
		_lblCboCols_29.BackColor = Color.Transparent
		_lblCboCols_29.Cursor = Cursors.Default
		_lblCboCols_29.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_lblCboCols_29.ForeColor = SystemColors.ControlText
		_lblCboCols_29.Location = New Point(257, 62)
		_lblCboCols_29.Name = "_lblCboCols_29"
		_lblCboCols_29.RightToLeft = RightToLeft.No
		_lblCboCols_29.Size = New Size(80, 14)
		_lblCboCols_29.TabIndex = 671
		_lblCboCols_29.Text = "Shipping Addr3"
		_lblCboCols_29.Visible = False
		_lblCboCols_34.AutoSize = True
		_lblCboCols_34.BackColor = Color.Transparent
		_lblCboCols_34.Cursor = Cursors.Default
		_lblCboCols_34.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_lblCboCols_34.ForeColor = SystemColors.ControlText
		_lblCboCols_34.Location = New Point(257, 134)
		_lblCboCols_34.Name = "_lblCboCols_34"
		_lblCboCols_34.RightToLeft = RightToLeft.No
		_lblCboCols_34.Size = New Size(89, 14)
		_lblCboCols_34.TabIndex = 670
		_lblCboCols_34.Text = "Shipping Country"
		_lblCboCols_34.Visible = False
		_lblCboCols_33.AutoSize = True
		_lblCboCols_33.BackColor = Color.Transparent
		_lblCboCols_33.Cursor = Cursors.Default
		_lblCboCols_33.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_lblCboCols_33.ForeColor = SystemColors.ControlText
		_lblCboCols_33.Location = New Point(257, 120)
		_lblCboCols_33.Name = "_lblCboCols_33"
		_lblCboCols_33.RightToLeft = RightToLeft.No
		_lblCboCols_33.Size = New Size(100, 14)
		_lblCboCols_33.TabIndex = 669
		_lblCboCols_33.Text = "Shipping Post Code"
		_lblCboCols_33.Visible = False
		_lblCboCols_19.AutoSize = True
		_lblCboCols_19.BackColor = Color.Transparent
		_lblCboCols_19.Cursor = Cursors.Default
		_lblCboCols_19.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_lblCboCols_19.ForeColor = SystemColors.ControlText
		_lblCboCols_19.Location = New Point(103, 30)
		_lblCboCols_19.Name = "_lblCboCols_19"
		_lblCboCols_19.RightToLeft = RightToLeft.No
		_lblCboCols_19.Size = New Size(37, 14)
		_lblCboCols_19.TabIndex = 77
		_lblCboCols_19.Text = "Addr1"
		_lblCboCols_20.AutoSize = True
		_lblCboCols_20.BackColor = Color.Transparent
		_lblCboCols_20.Cursor = Cursors.Default
		_lblCboCols_20.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_lblCboCols_20.ForeColor = SystemColors.ControlText
		_lblCboCols_20.Location = New Point(103, 53)
		_lblCboCols_20.Name = "_lblCboCols_20"
		_lblCboCols_20.RightToLeft = RightToLeft.No
		_lblCboCols_20.Size = New Size(37, 14)
		_lblCboCols_20.TabIndex = 78
		_lblCboCols_20.Text = "Addr2"
		_lblCboCols_23.AutoSize = True
		_lblCboCols_23.BackColor = Color.Transparent
		_lblCboCols_23.Cursor = Cursors.Default
		_lblCboCols_23.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_lblCboCols_23.ForeColor = SystemColors.ControlText
		_lblCboCols_23.Location = New Point(103, 128)
		_lblCboCols_23.Name = "_lblCboCols_23"
		_lblCboCols_23.RightToLeft = RightToLeft.No
		_lblCboCols_23.Size = New Size(25, 14)
		_lblCboCols_23.TabIndex = 79
		_lblCboCols_23.Text = "City"
		_lblCboCols_24.AutoSize = True
		_lblCboCols_24.BackColor = Color.Transparent
		_lblCboCols_24.Cursor = Cursors.Default
		_lblCboCols_24.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_lblCboCols_24.ForeColor = SystemColors.ControlText
		_lblCboCols_24.Location = New Point(103, 155)
		_lblCboCols_24.Name = "_lblCboCols_24"
		_lblCboCols_24.RightToLeft = RightToLeft.No
		_lblCboCols_24.Size = New Size(32, 14)
		_lblCboCols_24.TabIndex = 80
		_lblCboCols_24.Text = "State"
		_lblCboCols_26.AutoSize = True
		_lblCboCols_26.BackColor = Color.Transparent
		_lblCboCols_26.Cursor = Cursors.Default
		_lblCboCols_26.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_lblCboCols_26.ForeColor = SystemColors.ControlText
		_lblCboCols_26.Location = New Point(103, 207)
		_lblCboCols_26.Name = "_lblCboCols_26"
		_lblCboCols_26.RightToLeft = RightToLeft.No
		_lblCboCols_26.Size = New Size(45, 14)
		_lblCboCols_26.TabIndex = 82
		_lblCboCols_26.Text = "Country"
		_lblCboCols_21.AutoSize = True
		_lblCboCols_21.BackColor = Color.Transparent
		_lblCboCols_21.Cursor = Cursors.Default
		_lblCboCols_21.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_lblCboCols_21.ForeColor = SystemColors.ControlText
		_lblCboCols_21.Location = New Point(103, 82)
		_lblCboCols_21.Name = "_lblCboCols_21"
		_lblCboCols_21.RightToLeft = RightToLeft.No
		_lblCboCols_21.Size = New Size(37, 14)
		_lblCboCols_21.TabIndex = 83
		_lblCboCols_21.Text = "Addr3"
		_lblCboCols_22.AutoSize = True
		_lblCboCols_22.BackColor = Color.Transparent
		_lblCboCols_22.Cursor = Cursors.Default
		_lblCboCols_22.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_lblCboCols_22.ForeColor = SystemColors.ControlText
		_lblCboCols_22.Location = New Point(103, 106)
		_lblCboCols_22.Name = "_lblCboCols_22"
		_lblCboCols_22.RightToLeft = RightToLeft.No
		_lblCboCols_22.Size = New Size(37, 14)
		_lblCboCols_22.TabIndex = 84
		_lblCboCols_22.Text = "Addr4"
		_lblCboCols_83.BackColor = Color.Transparent
		_lblCboCols_83.Cursor = Cursors.Default
		_lblCboCols_83.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_lblCboCols_83.ForeColor = SystemColors.ControlText
		_lblCboCols_83.Location = New Point(11, 29)
		_lblCboCols_83.Name = "_lblCboCols_83"
		_lblCboCols_83.RightToLeft = RightToLeft.No
		_lblCboCols_83.Size = New Size(57, 17)
		_lblCboCols_83.TabIndex = 273
		_lblCboCols_83.Text = "Company"
		_lblCboCols_76.BackColor = Color.Transparent
		_lblCboCols_76.Cursor = Cursors.Default
		_lblCboCols_76.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_lblCboCols_76.ForeColor = SystemColors.ControlText
		_lblCboCols_76.Location = New Point(349, 34)
		_lblCboCols_76.Name = "_lblCboCols_76"
		_lblCboCols_76.RightToLeft = RightToLeft.Yes
		_lblCboCols_76.Size = New Size(41, 17)
		_lblCboCols_76.TabIndex = 251
		_lblCboCols_76.Text = "Phone"
		_lblCboCols_89.BackColor = Color.Transparent
		_lblCboCols_89.Cursor = Cursors.Default
		_lblCboCols_89.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_lblCboCols_89.ForeColor = SystemColors.ControlText
		_lblCboCols_89.Location = New Point(349, 140)
		_lblCboCols_89.Name = "_lblCboCols_89"
		_lblCboCols_89.RightToLeft = RightToLeft.Yes
		_lblCboCols_89.Size = New Size(41, 17)
		_lblCboCols_89.TabIndex = 276
		_lblCboCols_89.Text = "Pager"
		_lblCboCols_79.AutoSize = True
		_lblCboCols_79.BackColor = Color.Transparent
		_lblCboCols_79.Cursor = Cursors.Default
		_lblCboCols_79.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_lblCboCols_79.ForeColor = SystemColors.ControlText
		_lblCboCols_79.Location = New Point(11, 162)
		_lblCboCols_79.Name = "_lblCboCols_79"
		_lblCboCols_79.RightToLeft = RightToLeft.No
		_lblCboCols_79.Size = New Size(44, 14)
		_lblCboCols_79.TabIndex = 596
		_lblCboCols_79.Text = "Bill with"
		ToolTip1.SetToolTip(_lblCboCols_79, "Bill with Parent  -  only applies to Jobs")
		_lblCboCols_88.BackColor = Color.Transparent
		_lblCboCols_88.Cursor = Cursors.Default
		_lblCboCols_88.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_lblCboCols_88.ForeColor = SystemColors.ControlText
		_lblCboCols_88.Location = New Point(340, 111)
		_lblCboCols_88.Name = "_lblCboCols_88"
		_lblCboCols_88.RightToLeft = RightToLeft.Yes
		_lblCboCols_88.Size = New Size(50, 17)
		_lblCboCols_88.TabIndex = 277
		_lblCboCols_88.Text = "Moble"
		tabEntityAddtl.AutoScroll = True
		tabEntityAddtl.BackColor = SystemColors.Control
		tabEntityAddtl.Controls.Add(_cboCol_18)
		tabEntityAddtl.Controls.Add(_cboCol_149)
		tabEntityAddtl.Controls.Add(_lblCboCols_18)
		tabEntityAddtl.Controls.Add(Label26)
		tabEntityAddtl.Controls.Add(_lblCboCols_149)
		tabEntityAddtl.Controls.Add(_cboCol_64)
		tabEntityAddtl.Controls.Add(_lblCboCols_64)
		tabEntityAddtl.Controls.Add(cmdCustomFields2)
		tabEntityAddtl.Controls.Add(_cboCol_87)
		tabEntityAddtl.Controls.Add(_lblCboCols_87)
		tabEntityAddtl.Controls.Add(_cboCol_84)
		tabEntityAddtl.Controls.Add(_lblCboCols_84)
		tabEntityAddtl.Controls.Add(_cboCol_5)
		tabEntityAddtl.Controls.Add(_lblCboCols_5)
		tabEntityAddtl.Location = New Point(4, 25)
		tabEntityAddtl.Name = "tabEntityAddtl"
		tabEntityAddtl.Padding = New Padding(3)
		tabEntityAddtl.Size = New Size(905, 263)
		tabEntityAddtl.TabIndex = 1
		tabEntityAddtl.Text = "Additional"
		ToolTip1.SetToolTip(tabEntityAddtl, resources.GetString("tabEntityAddtl.ToolTip"))
		_cboCol_18.BackColor = SystemColors.Window
		_cboCol_18.Cursor = Cursors.Default
		_cboCol_18.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_cboCol_18.ForeColor = SystemColors.WindowText
		_cboCol_18.Location = New Point(268, 94)
		_cboCol_18.Name = "_cboCol_18"
		_cboCol_18.RightToLeft = RightToLeft.No
		_cboCol_18.Size = New Size(88, 22)
		_cboCol_18.TabIndex = 601
		_cboCol_18.Tag = "cboCol"
		ToolTip1.SetToolTip(_cboCol_18, "Employee Number")
		_cboCol_149.BackColor = SystemColors.Window
		_cboCol_149.Cursor = Cursors.Default
		_cboCol_149.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_cboCol_149.ForeColor = SystemColors.WindowText
		_cboCol_149.Location = New Point(118, 94)
		_cboCol_149.Name = "_cboCol_149"
		_cboCol_149.RightToLeft = RightToLeft.No
		_cboCol_149.Size = New Size(88, 22)
		_cboCol_149.TabIndex = 435
		_cboCol_149.Tag = "cboCol"
		ToolTip1.SetToolTip(_cboCol_149, "Vendor Account No on the Payment Tab in QuickBooks or the Employe ID No")
		_cboCol_149.Visible = False
		_lblCboCols_18.AutoSize = True
		_lblCboCols_18.BackColor = Color.Transparent
		_lblCboCols_18.Cursor = Cursors.Default
		_lblCboCols_18.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_lblCboCols_18.ForeColor = SystemColors.ControlText
		_lblCboCols_18.Location = New Point(266, 77)
		_lblCboCols_18.Name = "_lblCboCols_18"
		_lblCboCols_18.RightToLeft = RightToLeft.No
		_lblCboCols_18.Size = New Size(104, 14)
		_lblCboCols_18.TabIndex = 600
		_lblCboCols_18.Text = "ID/Number/Accnt No"
		ToolTip1.SetToolTip(_lblCboCols_18, "For Employees")
		Label26.AutoSize = True
		Label26.Location = New Point(13, 119)
		Label26.Name = "Label26"
		Label26.Size = New Size(634, 16)
		Label26.TabIndex = 535
		Label26.Text = "Fields common to the Entity (i.e. Customer/Vendor and the transaction will be on" &
	" the Trans Hdr tab)"
		_lblCboCols_149.BackColor = Color.Transparent
		_lblCboCols_149.Cursor = Cursors.Default
		_lblCboCols_149.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_lblCboCols_149.ForeColor = SystemColors.ControlText
		_lblCboCols_149.Location = New Point(123, 77)
		_lblCboCols_149.Name = "_lblCboCols_149"
		_lblCboCols_149.RightToLeft = RightToLeft.No
		_lblCboCols_149.Size = New Size(69, 16)
		_lblCboCols_149.TabIndex = 436
		_lblCboCols_149.Text = "Accnt No"
		ToolTip1.SetToolTip(_lblCboCols_149, "Employee Number, Vendo Number in QuickBooks")
		_lblCboCols_149.Visible = False
		cmdCustomFields2.BackColor = SystemColors.ActiveBorder
		cmdCustomFields2.Cursor = Cursors.Default
		cmdCustomFields2.Font = New Font("Arial", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
		cmdCustomFields2.ForeColor = SystemColors.ControlText
		cmdCustomFields2.Location = New Point(661, 10)
		cmdCustomFields2.Name = "cmdCustomFields2"
		cmdCustomFields2.RightToLeft = RightToLeft.No
		cmdCustomFields2.Size = New Size(137, 25)
		cmdCustomFields2.TabIndex = 534
		cmdCustomFields2.Text = "Custom Fields"
		cmdCustomFields2.UseVisualStyleBackColor = False
		TabPage6.BackColor = SystemColors.Control
		TabPage6.Controls.Add(Label25)
		TabPage6.Controls.Add(_lblCboCols_85)
		TabPage6.Controls.Add(_cboCol_85)
		TabPage6.Controls.Add(_cboCol_57)
		TabPage6.Controls.Add(_lblCboCols_57)
		TabPage6.Location = New Point(4, 25)
		TabPage6.Name = "TabPage6"
		TabPage6.Padding = New Padding(3)
		TabPage6.Size = New Size(905, 263)
		TabPage6.TabIndex = 2
		TabPage6.Text = "Tab Payment"
		Label25.AutoSize = True
		Label25.Location = New Point(6, 97)
		Label25.Name = "Label25"
		Label25.Size = New Size(634, 16)
		Label25.TabIndex = 434
		Label25.Text = "Fields common to the Entity (i.e. Customer/Vendor and the transaction will be on" &
	" the Trans Hdr tab)"
		_cmdMapping_1.BackColor = Color.Green
		_cmdMapping_1.Cursor = Cursors.Default
		_cmdMapping_1.Font = New Font("Arial", 12.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
		_cmdMapping_1.ForeColor = SystemColors.ControlText
		_cmdMapping_1.Location = New Point(11, 24)
		_cmdMapping_1.Name = "_cmdMapping_1"
		_cmdMapping_1.RightToLeft = RightToLeft.No
		_cmdMapping_1.Size = New Size(425, 81)
		_cmdMapping_1.TabIndex = 529
		_cmdMapping_1.Text = "Click Here to use Easy Mapping Wizard - This can be use for most mappings. If you" &
	" require a more complex mapping please use Expert Mode."
		ToolTip1.SetToolTip(_cmdMapping_1, "(For Testing Only)")
		_cmdMapping_1.UseVisualStyleBackColor = False
		tabBottom.BackColor = SystemColors.Control
		tabBottom.Controls.Add(grpAttachments)
		tabBottom.Controls.Add(grpMappingTrnsBottom)
		tabBottom.Location = New Point(4, 25)
		tabBottom.Name = "tabBottom"
		tabBottom.Padding = New Padding(3)
		tabBottom.Size = New Size(946, 308)
		tabBottom.TabIndex = 3
		tabBottom.Text = "Trans Bottom"
		ToolTip1.SetToolTip(tabBottom, "Bottom of the transactions i.e. memo, taxes, setc.")
		grpAttachments.Controls.Add(_lblCboCols_150)
		grpAttachments.Controls.Add(_cboCol_150)
		grpAttachments.Controls.Add(txtAttachmentFolder)
		grpAttachments.Controls.Add(Label58)
		grpAttachments.Location = New Point(16, 224)
		grpAttachments.Name = "grpAttachments"
		grpAttachments.Size = New Size(890, 83)
		grpAttachments.TabIndex = 1
		grpAttachments.TabStop = False
		grpAttachments.Text = "Attachments - Platinum Edition or Better)"
		ToolTip1.SetToolTip(grpAttachments, "(For Platinum Edition or Better) (For Texting Only")
		_lblCboCols_150.AutoSize = True
		_lblCboCols_150.BackColor = Color.Transparent
		_lblCboCols_150.Cursor = Cursors.Default
		_lblCboCols_150.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_lblCboCols_150.ForeColor = SystemColors.ControlText
		_lblCboCols_150.Location = New Point(3, 24)
		_lblCboCols_150.Name = "_lblCboCols_150"
		_lblCboCols_150.RightToLeft = RightToLeft.No
		_lblCboCols_150.Size = New Size(111, 14)
		_lblCboCols_150.TabIndex = 244
		_lblCboCols_150.Text = "Attachment File Name"
		ToolTip1.SetToolTip(_lblCboCols_150, "Can be True, T, Yes, Y, False, F, 0=false, 1=true")
		_cboCol_150.BackColor = SystemColors.Window
		_cboCol_150.Cursor = Cursors.Default
		_cboCol_150.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_cboCol_150.ForeColor = SystemColors.WindowText
		_cboCol_150.Location = New Point(-6, 39)
		_cboCol_150.Name = "_cboCol_150"
		_cboCol_150.RightToLeft = RightToLeft.No
		_cboCol_150.Size = New Size(88, 22)
		_cboCol_150.TabIndex = 243
		_cboCol_150.Tag = "cboCol"
		ToolTip1.SetToolTip(_cboCol_150, "Attachment File Name")
		txtAttachmentFolder.Location = New Point(311, 41)
		txtAttachmentFolder.Name = "txtAttachmentFolder"
		txtAttachmentFolder.Size = New Size(384, 22)
		txtAttachmentFolder.TabIndex = 1
		txtAttachmentFolder.Tag = "txtAttachmentFolder"
		Label58.AutoSize = True
		Label58.Location = New Point(307, 22)
		Label58.Name = "Label58"
		Label58.Size = New Size(190, 16)
		Label58.TabIndex = 0
		Label58.Text = "Folder Name if not in the file"
		grpMappingTrnsBottom.BackColor = SystemColors.Control
		grpMappingTrnsBottom.Controls.Add(Label60)
		grpMappingTrnsBottom.Controls.Add(chkSalesTaxPer1Item)
		grpMappingTrnsBottom.Controls.Add(Label94)
		grpMappingTrnsBottom.Controls.Add(Label82)
		grpMappingTrnsBottom.Controls.Add(_cboCol_127)
		grpMappingTrnsBottom.Controls.Add(_lblCboCols_127)
		grpMappingTrnsBottom.Controls.Add(chkItemExtraDiscPer1Item)
		grpMappingTrnsBottom.Controls.Add(Label41)
		grpMappingTrnsBottom.Controls.Add(_lblCBOCols_121)
		grpMappingTrnsBottom.Controls.Add(cboItemExtraDiscount)
		grpMappingTrnsBottom.Controls.Add(cboItemExtraShipping)
		grpMappingTrnsBottom.Controls.Add(_cboCol_121)
		grpMappingTrnsBottom.Controls.Add(_cboCol_120)
		grpMappingTrnsBottom.Controls.Add(_lblCBOCols_120)
		grpMappingTrnsBottom.Controls.Add(cmdPSMCF)
		grpMappingTrnsBottom.Controls.Add(_cboCol_65)
		grpMappingTrnsBottom.Controls.Add(_lblCboCols_65)
		grpMappingTrnsBottom.Controls.Add(_cboCol_63)
		grpMappingTrnsBottom.Controls.Add(_cboCol_73)
		grpMappingTrnsBottom.Controls.Add(_lblCboCols_73)
		grpMappingTrnsBottom.Controls.Add(_lblCboCols_44)
		grpMappingTrnsBottom.Controls.Add(_lblCboCols_72)
		grpMappingTrnsBottom.Controls.Add(_lblCboCols_62)
		grpMappingTrnsBottom.Controls.Add(_cboCol_62)
		grpMappingTrnsBottom.Controls.Add(_cboCol_44)
		grpMappingTrnsBottom.Controls.Add(_cboCol_72)
		grpMappingTrnsBottom.Controls.Add(_lblCboCols_63)
		grpMappingTrnsBottom.Location = New Point(4, 3)
		grpMappingTrnsBottom.Name = "grpMappingTrnsBottom"
		grpMappingTrnsBottom.Size = New Size(895, 211)
		grpMappingTrnsBottom.TabIndex = 0
		grpMappingTrnsBottom.TabStop = False
		ToolTip1.SetToolTip(grpMappingTrnsBottom, "Set to Print Later")
		Label60.AutoSize = True
		Label60.BackColor = SystemColors.Control
		Label60.Cursor = Cursors.Default
		Label60.Font = New Font("Arial", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
		Label60.ForeColor = SystemColors.ControlText
		Label60.Location = New Point(187, 11)
		Label60.Name = "Label60"
		Label60.RightToLeft = RightToLeft.No
		Label60.Size = New Size(565, 14)
		Label60.TabIndex = 563
		Label60.Text = "Literals can be put into the boxes instead of the column letter or title if embedd" &
	"ed in pipes i.e. |literal|"
		chkSalesTaxPer1Item.AutoSize = True
		chkSalesTaxPer1Item.Font = New Font("Arial", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		chkSalesTaxPer1Item.Location = New Point(806, 71)
		chkSalesTaxPer1Item.Name = "chkSalesTaxPer1Item"
		chkSalesTaxPer1Item.Size = New Size(64, 18)
		chkSalesTaxPer1Item.TabIndex = 562
		chkSalesTaxPer1Item.Tag = "chkSalesTaxPer1Item"
		chkSalesTaxPer1Item.Text = "Per Item"
		ToolTip1.SetToolTip(chkSalesTaxPer1Item, "Sales Tax is per Line Item. (Gold Edition or Better)")
		chkSalesTaxPer1Item.UseVisualStyleBackColor = True
		Label94.AutoSize = True
		Label94.BackColor = SystemColors.Control
		Label94.Cursor = Cursors.Default
		Label94.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		Label94.ForeColor = SystemColors.ControlText
		Label94.Location = New Point(530, 151)
		Label94.Name = "Label94"
		Label94.RightToLeft = RightToLeft.No
		Label94.Size = New Size(270, 14)
		Label94.TabIndex = 561
		Label94.Text = "---- DISCOUNT----- Item Name  --- Gold Edition or Better"
		Label82.AutoSize = True
		Label82.BackColor = SystemColors.Control
		Label82.Cursor = Cursors.Default
		Label82.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		Label82.ForeColor = SystemColors.ControlText
		Label82.Location = New Point(522, 116)
		Label82.Name = "Label82"
		Label82.RightToLeft = RightToLeft.No
		Label82.Size = New Size(268, 14)
		Label82.TabIndex = 560
		Label82.Text = " ---- SHIPPING----- Item Name  --- Gold Edition or Better"
		_cboCol_127.BackColor = SystemColors.Window
		_cboCol_127.Cursor = Cursors.Default
		_cboCol_127.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_cboCol_127.ForeColor = SystemColors.WindowText
		_cboCol_127.Location = New Point(6, 186)
		_cboCol_127.Name = "_cboCol_127"
		_cboCol_127.RightToLeft = RightToLeft.No
		_cboCol_127.Size = New Size(88, 22)
		_cboCol_127.TabIndex = 559
		_cboCol_127.Tag = "cboCol"
		ToolTip1.SetToolTip(_cboCol_127, "Set To Email - Can be True, T, Yes, Y, False, F, 0=false, 1=true (Used on Invoic" &
	"es, Sales ")
		_lblCboCols_127.AutoSize = True
		_lblCboCols_127.BackColor = Color.Transparent
		_lblCboCols_127.Cursor = Cursors.Default
		_lblCboCols_127.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_lblCboCols_127.ForeColor = SystemColors.ControlText
		_lblCboCols_127.Location = New Point(6, 168)
		_lblCboCols_127.Name = "_lblCboCols_127"
		_lblCboCols_127.RightToLeft = RightToLeft.No
		_lblCboCols_127.Size = New Size(134, 14)
		_lblCboCols_127.TabIndex = 558
		_lblCboCols_127.Text = "Deposit Amount on Invoice"
		chkItemExtraDiscPer1Item.AutoSize = True
		chkItemExtraDiscPer1Item.Font = New Font("Arial", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		chkItemExtraDiscPer1Item.Location = New Point(806, 167)
		chkItemExtraDiscPer1Item.Name = "chkItemExtraDiscPer1Item"
		chkItemExtraDiscPer1Item.Size = New Size(64, 18)
		chkItemExtraDiscPer1Item.TabIndex = 556
		chkItemExtraDiscPer1Item.Tag = "chkItemExtraDiscPer1Item"
		chkItemExtraDiscPer1Item.Text = "Per Item"
		ToolTip1.SetToolTip(chkItemExtraDiscPer1Item, "Discount is per 1 item not a total. Total transaction discount will be qty x disco" &
	"unt amt for all items. (Gold Edition or Better)")
		chkItemExtraDiscPer1Item.UseVisualStyleBackColor = True
		Label41.AutoSize = True
		Label41.Location = New Point(451, 100)
		Label41.Name = "Label41"
		Label41.Size = New Size(322, 16)
		Label41.TabIndex = 555
		Label41.Text = "If shipping and discounts are in separate columns"
		_lblCBOCols_121.AutoSize = True
		_lblCBOCols_121.BackColor = SystemColors.Control
		_lblCBOCols_121.Cursor = Cursors.Default
		_lblCBOCols_121.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_lblCBOCols_121.ForeColor = SystemColors.ControlText
		_lblCBOCols_121.Location = New Point(447, 154)
		_lblCBOCols_121.Name = "_lblCBOCols_121"
		_lblCBOCols_121.RightToLeft = RightToLeft.No
		_lblCBOCols_121.Size = New Size(70, 14)
		_lblCBOCols_121.TabIndex = 554
		_lblCBOCols_121.Text = "Discount Amt"
		cboItemExtraDiscount.BackColor = SystemColors.Window
		cboItemExtraDiscount.Cursor = Cursors.Default
		cboItemExtraDiscount.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		cboItemExtraDiscount.ForeColor = SystemColors.WindowText
		cboItemExtraDiscount.Location = New Point(543, 168)
		cboItemExtraDiscount.Name = "cboItemExtraDiscount"
		cboItemExtraDiscount.RightToLeft = RightToLeft.No
		cboItemExtraDiscount.Size = New Size(257, 22)
		cboItemExtraDiscount.TabIndex = 553
		cboItemExtraDiscount.Tag = "cboItemExtraDiscount"
		ToolTip1.SetToolTip(cboItemExtraDiscount, resources.GetString("cboItemExtraDiscount.ToolTip"))
		cboItemExtraShipping.BackColor = SystemColors.Window
		cboItemExtraShipping.Cursor = Cursors.Default
		cboItemExtraShipping.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		cboItemExtraShipping.ForeColor = SystemColors.WindowText
		cboItemExtraShipping.Location = New Point(543, 128)
		cboItemExtraShipping.Name = "cboItemExtraShipping"
		cboItemExtraShipping.RightToLeft = RightToLeft.No
		cboItemExtraShipping.Size = New Size(257, 22)
		cboItemExtraShipping.TabIndex = 552
		cboItemExtraShipping.Tag = "cboItemExtraShipping"
		ToolTip1.SetToolTip(cboItemExtraShipping, resources.GetString("cboItemExtraShipping.ToolTip"))
		_cboCol_121.BackColor = SystemColors.Window
		_cboCol_121.Cursor = Cursors.Default
		_cboCol_121.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_cboCol_121.ForeColor = SystemColors.WindowText
		_cboCol_121.Location = New Point(449, 168)
		_cboCol_121.Name = "_cboCol_121"
		_cboCol_121.RightToLeft = RightToLeft.No
		_cboCol_121.Size = New Size(88, 22)
		_cboCol_121.TabIndex = 537
		_cboCol_121.Tag = "cboCol"
		ToolTip1.SetToolTip(_cboCol_121, "Discount amount for transaction")
		_cboCol_120.BackColor = SystemColors.Window
		_cboCol_120.Cursor = Cursors.Default
		_cboCol_120.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_cboCol_120.ForeColor = SystemColors.WindowText
		_cboCol_120.Location = New Point(449, 130)
		_cboCol_120.Name = "_cboCol_120"
		_cboCol_120.RightToLeft = RightToLeft.No
		_cboCol_120.Size = New Size(88, 22)
		_cboCol_120.TabIndex = 535
		_cboCol_120.Tag = "cboCol"
		_lblCBOCols_120.AutoSize = True
		_lblCBOCols_120.BackColor = SystemColors.Control
		_lblCBOCols_120.Cursor = Cursors.Default
		_lblCBOCols_120.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_lblCBOCols_120.ForeColor = SystemColors.ControlText
		_lblCBOCols_120.Location = New Point(448, 116)
		_lblCBOCols_120.Name = "_lblCBOCols_120"
		_lblCBOCols_120.RightToLeft = RightToLeft.No
		_lblCBOCols_120.Size = New Size(69, 14)
		_lblCBOCols_120.TabIndex = 536
		_lblCBOCols_120.Text = "Shipping Amt"
		cmdPSMCF.BackColor = SystemColors.ActiveBorder
		cmdPSMCF.Cursor = Cursors.Default
		cmdPSMCF.Font = New Font("Arial", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
		cmdPSMCF.ForeColor = SystemColors.ControlText
		cmdPSMCF.Location = New Point(244, 121)
		cmdPSMCF.Name = "cmdPSMCF"
		cmdPSMCF.RightToLeft = RightToLeft.No
		cmdPSMCF.Size = New Size(137, 25)
		cmdPSMCF.TabIndex = 534
		cmdPSMCF.Text = "Preferred Send Method Custom Field"
		cmdPSMCF.UseVisualStyleBackColor = False
		_cboCol_63.BackColor = SystemColors.Window
		_cboCol_63.Cursor = Cursors.Default
		_cboCol_63.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_cboCol_63.ForeColor = SystemColors.WindowText
		_cboCol_63.Location = New Point(6, 42)
		_cboCol_63.Name = "_cboCol_63"
		_cboCol_63.RightToLeft = RightToLeft.No
		_cboCol_63.Size = New Size(375, 22)
		_cboCol_63.TabIndex = 480
		_cboCol_63.Tag = "cboCol"
		ToolTip1.SetToolTip(_cboCol_63, "Message on the bottom to the Customer (used on Invoices)")
		_lblCboCols_44.AutoSize = True
		_lblCboCols_44.BackColor = Color.Transparent
		_lblCboCols_44.Cursor = Cursors.Default
		_lblCboCols_44.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_lblCboCols_44.ForeColor = SystemColors.ControlText
		_lblCboCols_44.Location = New Point(6, 67)
		_lblCboCols_44.Name = "_lblCboCols_44"
		_lblCboCols_44.RightToLeft = RightToLeft.No
		_lblCboCols_44.Size = New Size(101, 14)
		_lblCboCols_44.TabIndex = 90
		_lblCboCols_44.Text = "Memo on Statement"
		ToolTip1.SetToolTip(_lblCboCols_44, "Message seen by Customer on Statement")
		_cboCol_44.BackColor = SystemColors.Window
		_cboCol_44.Cursor = Cursors.Default
		_cboCol_44.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_cboCol_44.ForeColor = SystemColors.WindowText
		_cboCol_44.Location = New Point(6, 85)
		_cboCol_44.Name = "_cboCol_44"
		_cboCol_44.RightToLeft = RightToLeft.No
		_cboCol_44.Size = New Size(375, 22)
		_cboCol_44.TabIndex = 89
		_cboCol_44.Tag = "cboCol"
		ToolTip1.SetToolTip(_cboCol_44, "Statement Memo")
		_cboCol_72.BackColor = SystemColors.Window
		_cboCol_72.Cursor = Cursors.Default
		_cboCol_72.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_cboCol_72.ForeColor = SystemColors.WindowText
		_cboCol_72.Location = New Point(6, 127)
		_cboCol_72.Name = "_cboCol_72"
		_cboCol_72.RightToLeft = RightToLeft.No
		_cboCol_72.Size = New Size(88, 22)
		_cboCol_72.TabIndex = 241
		_cboCol_72.Tag = "cboCol"
		ToolTip1.SetToolTip(_cboCol_72, "Set to Print Later")
		TabPage1.BackColor = SystemColors.Control
		TabPage1.Controls.Add(pnlMappingHorizontalItems)
		TabPage1.Location = New Point(4, 25)
		TabPage1.Name = "TabPage1"
		TabPage1.Padding = New Padding(3)
		TabPage1.Size = New Size(946, 308)
		TabPage1.TabIndex = 4
		TabPage1.Text = "Horizontal Items"
		ToolTip1.SetToolTip(TabPage1, "If you file has mulitple items on the same row. ")
		pnlMappingHorizontalItems.BackColor = SystemColors.Control
		pnlMappingHorizontalItems.Controls.Add(grpHoriozontalItems)
		pnlMappingHorizontalItems.Location = New Point(6, 5)
		pnlMappingHorizontalItems.Name = "pnlMappingHorizontalItems"
		pnlMappingHorizontalItems.Size = New Size(932, 297)
		pnlMappingHorizontalItems.TabIndex = 0
		grpHoriozontalItems.Controls.Add(GroupBox7)
		grpHoriozontalItems.Controls.Add(cboItemHorizonalDesc)
		grpHoriozontalItems.Controls.Add(chkItemDescUseItem)
		grpHoriozontalItems.Controls.Add(grpHorizontalItems)
		grpHoriozontalItems.Controls.Add(Label48)
		grpHoriozontalItems.Controls.Add(chkItemNamesInHeader)
		grpHoriozontalItems.Controls.Add(txtHorizontalMax)
		grpHoriozontalItems.Controls.Add(_lbl_8)
		grpHoriozontalItems.Controls.Add(txtHorizontalFldCnt)
		grpHoriozontalItems.Location = New Point(3, 4)
		grpHoriozontalItems.Name = "grpHoriozontalItems"
		grpHoriozontalItems.Size = New Size(926, 278)
		grpHoriozontalItems.TabIndex = 1
		grpHoriozontalItems.TabStop = False
		grpHoriozontalItems.Text = "Horizontal Item Groups"
		ToolTip1.SetToolTip(grpHoriozontalItems, resources.GetString("grpHoriozontalItems.ToolTip"))
		GroupBox7.Controls.Add(chkLineAmtsSeparateGroup)
		GroupBox7.Controls.Add(chkUseDescFor1stOnly)
		GroupBox7.Font = New Font("Arial Narrow", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		GroupBox7.Location = New Point(477, 194)
		GroupBox7.Name = "GroupBox7"
		GroupBox7.Size = New Size(214, 77)
		GroupBox7.TabIndex = 628
		GroupBox7.TabStop = False
		GroupBox7.Text = "Gold Edition Features"
		chkLineAmtsSeparateGroup.AutoSize = True
		chkLineAmtsSeparateGroup.BackColor = SystemColors.Control
		chkLineAmtsSeparateGroup.Cursor = Cursors.Default
		chkLineAmtsSeparateGroup.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		chkLineAmtsSeparateGroup.ForeColor = SystemColors.ControlText
		chkLineAmtsSeparateGroup.Location = New Point(6, 55)
		chkLineAmtsSeparateGroup.Name = "chkLineAmtsSeparateGroup"
		chkLineAmtsSeparateGroup.RightToLeft = RightToLeft.No
		chkLineAmtsSeparateGroup.Size = New Size(171, 18)
		chkLineAmtsSeparateGroup.TabIndex = 627
		chkLineAmtsSeparateGroup.Tag = "chkLineAmtsSeparateGroup"
		chkLineAmtsSeparateGroup.Text = "Line Amounts Separate Group"
		ToolTip1.SetToolTip(chkLineAmtsSeparateGroup, "The line amounts are in a separate group of columns  (Gold Edition or Better)")
		chkLineAmtsSeparateGroup.UseVisualStyleBackColor = False
		chkUseDescFor1stOnly.AutoSize = True
		chkUseDescFor1stOnly.BackColor = SystemColors.Control
		chkUseDescFor1stOnly.Cursor = Cursors.Default
		chkUseDescFor1stOnly.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		chkUseDescFor1stOnly.ForeColor = SystemColors.ControlText
		chkUseDescFor1stOnly.Location = New Point(6, 26)
		chkUseDescFor1stOnly.Name = "chkUseDescFor1stOnly"
		chkUseDescFor1stOnly.RightToLeft = RightToLeft.No
		chkUseDescFor1stOnly.Size = New Size(175, 18)
		chkUseDescFor1stOnly.TabIndex = 626
		chkUseDescFor1stOnly.Tag = "chkUseDescFor1stOnly"
		chkUseDescFor1stOnly.Text = "Description is for first item only"
		ToolTip1.SetToolTip(chkUseDescFor1stOnly, "The description on the Line Item mapping screen to be used for the first item of t" &
	"he group only (Gold Edition or Better)")
		chkUseDescFor1stOnly.UseVisualStyleBackColor = False
		chkItemDescUseItem.AutoSize = True
		chkItemDescUseItem.BackColor = SystemColors.Control
		chkItemDescUseItem.Cursor = Cursors.Default
		chkItemDescUseItem.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		chkItemDescUseItem.ForeColor = SystemColors.ControlText
		chkItemDescUseItem.Location = New Point(501, 113)
		chkItemDescUseItem.Name = "chkItemDescUseItem"
		chkItemDescUseItem.RightToLeft = RightToLeft.No
		chkItemDescUseItem.Size = New Size(181, 32)
		chkItemDescUseItem.TabIndex = 624
		chkItemDescUseItem.Tag = "chkItemDescUseItem"
		chkItemDescUseItem.Text = "Description has a seperate item " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of the same name as below"
		chkItemDescUseItem.UseVisualStyleBackColor = False
		Label48.AutoSize = True
		Label48.Location = New Point(498, 15)
		Label48.Name = "Label48"
		Label48.Size = New Size(304, 64)
		Label48.TabIndex = 622
		Label48.Text = "An item group is a set of adjacent columns " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "that has the Item info.  These can " &
	"be repeated " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in adjacent columns but the position of each " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "must be the same"
		_cboColItemExtra_0.BackColor = SystemColors.Window
		_cboColItemExtra_0.Cursor = Cursors.Default
		_cboColItemExtra_0.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_cboColItemExtra_0.ForeColor = SystemColors.WindowText
		_cboColItemExtra_0.Location = New Point(6, 21)
		_cboColItemExtra_0.Name = "_cboColItemExtra_0"
		_cboColItemExtra_0.RightToLeft = RightToLeft.No
		_cboColItemExtra_0.Size = New Size(88, 22)
		_cboColItemExtra_0.TabIndex = 45
		_cboColItemExtra_0.Tag = "cboColItemExtra"
		ToolTip1.SetToolTip(_cboColItemExtra_0, "Column for Extra Item (Gold Edition or Better)")
		_cboColItemExtra_1.BackColor = SystemColors.Window
		_cboColItemExtra_1.Cursor = Cursors.Default
		_cboColItemExtra_1.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_cboColItemExtra_1.ForeColor = SystemColors.WindowText
		_cboColItemExtra_1.Location = New Point(6, 49)
		_cboColItemExtra_1.Name = "_cboColItemExtra_1"
		_cboColItemExtra_1.RightToLeft = RightToLeft.No
		_cboColItemExtra_1.Size = New Size(88, 22)
		_cboColItemExtra_1.TabIndex = 47
		_cboColItemExtra_1.Tag = "cboColItemExtra"
		ToolTip1.SetToolTip(_cboColItemExtra_1, "Column for Extra Item (Gold Edition or Better)")
		_cboColItemExtra_2.BackColor = SystemColors.Window
		_cboColItemExtra_2.Cursor = Cursors.Default
		_cboColItemExtra_2.Font = New Font("Arial", 8!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		_cboColItemExtra_2.ForeColor = SystemColors.WindowText
		_cboColItemExtra_2.Location = New Point(6, 77)
		_cboColItemExtra_2.Name = "_cboColItemExtra_2"
	End Sub
#End Region 
End Class
