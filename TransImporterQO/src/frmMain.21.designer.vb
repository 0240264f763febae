Partial Class frmMain
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart13()
        Me._lblCboCols_113.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_113.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_113.Location = New System.Drawing.Point(260, 153)
        Me._lblCboCols_113.Name = "_lblCboCols_113"
        Me._lblCboCols_113.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_113.Size = New System.Drawing.Size(29, 14)
        Me._lblCboCols_113.TabIndex = 628
        Me._lblCboCols_113.Text = "Free"
        Me._lblCboCols_113.Visible = False
        Me._lblCboCols_6.AutoSize = True
        Me._lblCboCols_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblCboCols_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_6.Location = New System.Drawing.Point(565, 188)
        Me._lblCboCols_6.Name = "_lblCboCols_6"
        Me._lblCboCols_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_6.Size = New System.Drawing.Size(42, 14)
        Me._lblCboCols_6.TabIndex = 46
        Me._lblCboCols_6.Text = "Markup"
        Me._lblCboCols_6.Visible = False
        Me._lblCboCols_112.AutoSize = True
        Me._lblCboCols_112.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_112.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_112.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_112.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_112.Location = New System.Drawing.Point(208, 172)
        Me._lblCboCols_112.Name = "_lblCboCols_112"
        Me._lblCboCols_112.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_112.Size = New System.Drawing.Size(29, 14)
        Me._lblCboCols_112.TabIndex = 627
        Me._lblCboCols_112.Text = "Free"
        Me._lblCboCols_112.Visible = False
        Me._lblCboCols_45.AutoSize = True
        Me._lblCboCols_45.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_45.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_45.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_45.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_45.Location = New System.Drawing.Point(700, 112)
        Me._lblCboCols_45.Name = "_lblCboCols_45"
        Me._lblCboCols_45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_45.Size = New System.Drawing.Size(74, 14)
        Me._lblCboCols_45.TabIndex = 92
        Me._lblCboCols_45.Text = "Free Template"
        Me._lblCboCols_45.Visible = False
        Me._cboCol_61.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_61.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_61.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_61.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_61.Location = New System.Drawing.Point(661, 176)
        Me._cboCol_61.Name = "_cboCol_61"
        Me._cboCol_61.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_61.Size = New System.Drawing.Size(88, 22)
        Me._cboCol_61.TabIndex = 457
        Me._cboCol_61.Tag = "cboCol"
        Me._cboCol_61.Visible = False
        Me._lblCboCols_47.AutoSize = True
        Me._lblCboCols_47.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_47.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_47.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_47.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_47.Location = New System.Drawing.Point(568, 4)
        Me._lblCboCols_47.Name = "_lblCboCols_47"
        Me._lblCboCols_47.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_47.Size = New System.Drawing.Size(53, 14)
        Me._lblCboCols_47.TabIndex = 333
        Me._lblCboCols_47.Text = "Free FOB"
        Me._lblCboCols_47.Visible = False
        Me._lblCboCols_111.AutoSize = True
        Me._lblCboCols_111.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_111.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_111.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_111.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_111.Location = New System.Drawing.Point(208, 153)
        Me._lblCboCols_111.Name = "_lblCboCols_111"
        Me._lblCboCols_111.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_111.Size = New System.Drawing.Size(29, 14)
        Me._lblCboCols_111.TabIndex = 626
        Me._lblCboCols_111.Text = "Free"
        Me._lblCboCols_111.Visible = False
        Me._lblCboCols_51.AutoSize = True
        Me._lblCboCols_51.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_51.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_51.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_51.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_51.Location = New System.Drawing.Point(154, 239)
        Me._lblCboCols_51.Name = "_lblCboCols_51"
        Me._lblCboCols_51.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_51.Size = New System.Drawing.Size(29, 14)
        Me._lblCboCols_51.TabIndex = 651
        Me._lblCboCols_51.Text = "Free"
        Me._lblCboCols_51.Visible = False
        Me._lblCboCols_16.AutoSize = True
        Me._lblCboCols_16.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_16.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_16.Location = New System.Drawing.Point(60, 225)
        Me._lblCboCols_16.Name = "_lblCboCols_16"
        Me._lblCboCols_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_16.Size = New System.Drawing.Size(29, 14)
        Me._lblCboCols_16.TabIndex = 648
        Me._lblCboCols_16.Text = "Free"
        Me._lblCboCols_16.Visible = False
        Me._lblCboCols_15.AutoSize = True
        Me._lblCboCols_15.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_15.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_15.Location = New System.Drawing.Point(60, 206)
        Me._lblCboCols_15.Name = "_lblCboCols_15"
        Me._lblCboCols_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_15.Size = New System.Drawing.Size(29, 14)
        Me._lblCboCols_15.TabIndex = 647
        Me._lblCboCols_15.Text = "Free"
        Me._lblCboCols_15.Visible = False
        Me._lblCboCols_12.AutoSize = True
        Me._lblCboCols_12.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_12.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_12.Location = New System.Drawing.Point(8, 225)
        Me._lblCboCols_12.Name = "_lblCboCols_12"
        Me._lblCboCols_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_12.Size = New System.Drawing.Size(38, 14)
        Me._lblCboCols_12.TabIndex = 646
        Me._lblCboCols_12.Text = "Desc6"
        Me._lblCboCols_12.Visible = False
        Me._lblCboCols_11.AutoSize = True
        Me._lblCboCols_11.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_11.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me._lblCboCols_11.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_11.Location = New System.Drawing.Point(8, 206)
        Me._lblCboCols_11.Name = "_lblCboCols_11"
        Me._lblCboCols_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_11.Size = New System.Drawing.Size(38, 14)
        Me._lblCboCols_11.TabIndex = 645
        Me._lblCboCols_11.Text = "Desc5"
        Me._lblCboCols_11.UseWaitCursor = True
        Me._lblCboCols_11.Visible = False
        Me._lblCboCols_61.BackColor = System.Drawing.SystemColors.Control
        Me._lblCboCols_61.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_61.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_61.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_61.Location = New System.Drawing.Point(661, 161)
        Me._lblCboCols_61.Name = "_lblCboCols_61"
        Me._lblCboCols_61.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_61.Size = New System.Drawing.Size(57, 17)
        Me._lblCboCols_61.TabIndex = 458
        Me._lblCboCols_61.Text = "Free MPN"
        Me._lblCboCols_61.Visible = False
        Me._lblCboCols_10.AutoSize = True
        Me._lblCboCols_10.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_10.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me._lblCboCols_10.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_10.Location = New System.Drawing.Point(3, 192)
        Me._lblCboCols_10.Name = "_lblCboCols_10"
        Me._lblCboCols_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_10.Size = New System.Drawing.Size(38, 14)
        Me._lblCboCols_10.TabIndex = 644
        Me._lblCboCols_10.Text = "Desc4"
        Me._lblCboCols_10.UseWaitCursor = True
        Me._lblCboCols_10.Visible = False
        Me._lblCboCols_77.AutoSize = True
        Me._lblCboCols_77.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_77.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_77.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_77.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_77.Location = New System.Drawing.Point(354, 120)
        Me._lblCboCols_77.Name = "_lblCboCols_77"
        Me._lblCboCols_77.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_77.Size = New System.Drawing.Size(29, 14)
        Me._lblCboCols_77.TabIndex = 595
        Me._lblCboCols_77.Text = "Free"
        Me._lblCboCols_77.Visible = False
        Me._lblCboCols_110.AutoSize = True
        Me._lblCboCols_110.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_110.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_110.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_110.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_110.Location = New System.Drawing.Point(307, 139)
        Me._lblCboCols_110.Name = "_lblCboCols_110"
        Me._lblCboCols_110.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_110.Size = New System.Drawing.Size(29, 14)
        Me._lblCboCols_110.TabIndex = 613
        Me._lblCboCols_110.Text = "Free"
        Me._lblCboCols_110.Visible = False
        Me._lblCboCols_81.AutoSize = True
        Me._lblCboCols_81.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_81.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_81.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_81.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_81.Location = New System.Drawing.Point(406, 120)
        Me._lblCboCols_81.Name = "_lblCboCols_81"
        Me._lblCboCols_81.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_81.Size = New System.Drawing.Size(29, 14)
        Me._lblCboCols_81.TabIndex = 597
        Me._lblCboCols_81.Text = "Free"
        Me._lblCboCols_81.Visible = False
        Me._lblCboCols_109.AutoSize = True
        Me._lblCboCols_109.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_109.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_109.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_109.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_109.Location = New System.Drawing.Point(307, 120)
        Me._lblCboCols_109.Name = "_lblCboCols_109"
        Me._lblCboCols_109.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_109.Size = New System.Drawing.Size(29, 14)
        Me._lblCboCols_109.TabIndex = 612
        Me._lblCboCols_109.Text = "Free"
        Me._lblCboCols_109.Visible = False
        Me.tabItems.BackColor = System.Drawing.SystemColors.Control
        Me.tabItems.Controls.Add(GroupBox6)
        Me.tabItems.Location = New System.Drawing.Point(4, 25)
        Me.tabItems.Name = "tabItems"
        Me.tabItems.Padding = New System.Windows.Forms.Padding(3)
        Me.tabItems.Size = New System.Drawing.Size(946, 308)
        Me.tabItems.TabIndex = 7
        Me.tabItems.Text = "Items/Products/Services"
        Me.GroupBox6.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox6.Controls.Add(_Frame3_0)
        Me.GroupBox6.Controls.Add(fraItems)
        Me.GroupBox6.Controls.Add(Label99)
        Me.GroupBox6.Controls.Add(cboItemIfNotFound)
        Me.GroupBox6.Controls.Add(cboItemsParent)
        Me.GroupBox6.Controls.Add(_lbl_26)
        Me.GroupBox6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox6.Location = New System.Drawing.Point(3, 6)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox6.Size = New System.Drawing.Size(899, 296)
        Me.GroupBox6.TabIndex = 7
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "New Item Definitions"
        Me.ToolTip1.SetToolTip(Me.GroupBox6, "This screen is used for new items to be created.")
        Me._Frame3_0.BackColor = System.Drawing.SystemColors.Control
        Me._Frame3_0.Controls.Add(_cboCol_129)
        Me._Frame3_0.Controls.Add(_lblCboCols_137)
        Me._Frame3_0.Controls.Add(_cboCol_130)
        Me._Frame3_0.Controls.Add(_cboCol_137)
        Me._Frame3_0.Controls.Add(_cboCol_131)
        Me._Frame3_0.Controls.Add(_lblCboCols_132)
        Me._Frame3_0.Controls.Add(_lblCboCols_129)
        Me._Frame3_0.Controls.Add(_cboCol_139)
        Me._Frame3_0.Controls.Add(_lblCboCols_130)
        Me._Frame3_0.Controls.Add(_lblCboCols_131)
        Me._Frame3_0.Controls.Add(_lblCboCols_133)
        Me._Frame3_0.Controls.Add(_lblCboCols_139)
        Me._Frame3_0.Controls.Add(_cboCol_132)
        Me._Frame3_0.Controls.Add(_cboCol_138)
        Me._Frame3_0.Controls.Add(_cboCol_133)
        Me._Frame3_0.Controls.Add(_lblCboCols_138)
        Me._Frame3_0.Controls.Add(_lblCboCols_134)
        Me._Frame3_0.Controls.Add(_lblCboCols_135)
        Me._Frame3_0.Controls.Add(_cboCol_134)
        Me._Frame3_0.Controls.Add(_lblCboCols_136)
        Me._Frame3_0.Controls.Add(_cboCol_136)
        Me._Frame3_0.Controls.Add(_cboCol_135)
        Me._Frame3_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Frame3_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Frame3_0.Location = New System.Drawing.Point(448, 16)
        Me._Frame3_0.Name = "_Frame3_0"
        Me._Frame3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame3_0.Size = New System.Drawing.Size(432, 204)
        Me._Frame3_0.TabIndex = 7
        Me._Frame3_0.TabStop = False
        Me._Frame3_0.Text = "Column Mappings"
        Me._cboCol_129.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_129.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_129.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_129.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_129.Location = New System.Drawing.Point(7, 32)
        Me._cboCol_129.Name = "_cboCol_129"
        Me._cboCol_129.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_129.Size = New System.Drawing.Size(97, 22)
        Me._cboCol_129.TabIndex = 26
        Me._cboCol_129.Tag = "cboCol"
        Me.ToolTip1.SetToolTip(Me._cboCol_129, "Income Account")
        Me._lblCboCols_137.AutoSize = True
        Me._lblCboCols_137.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_137.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_137.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_137.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_137.Location = New System.Drawing.Point(7, 156)
        Me._lblCboCols_137.Name = "_lblCboCols_137"
        Me._lblCboCols_137.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_137.Size = New System.Drawing.Size(51, 14)
        Me._lblCboCols_137.TabIndex = 661
        Me._lblCboCols_137.Text = "Category"
        Me._lblCboCols_137.Visible = False
        Me._cboCol_130.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_130.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_130.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_130.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_130.Location = New System.Drawing.Point(130, 32)
        Me._cboCol_130.Name = "_cboCol_130"
        Me._cboCol_130.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_130.Size = New System.Drawing.Size(97, 22)
        Me._cboCol_130.TabIndex = 25
        Me._cboCol_130.Tag = "cboCol"
        Me.ToolTip1.SetToolTip(Me._cboCol_130, "AccntCOGS - COGS or Excense Account. COGS account for Inventory Items, Expense ac" &
        "count for other items what are purchased and sold)")
        Me._cboCol_137.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_137.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_137.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_137.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_137.Location = New System.Drawing.Point(7, 172)
        Me._cboCol_137.Name = "_cboCol_137"
        Me._cboCol_137.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_137.Size = New System.Drawing.Size(97, 22)
        Me._cboCol_137.TabIndex = 660
        Me._cboCol_137.Tag = ""
        Me._cboCol_137.Visible = False
        Me._cboCol_131.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_131.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_131.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_131.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_131.Location = New System.Drawing.Point(242, 32)
        Me._cboCol_131.Name = "_cboCol_131"
        Me._cboCol_131.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_131.Size = New System.Drawing.Size(97, 22)
        Me._cboCol_131.TabIndex = 24
        Me._cboCol_131.Tag = "cboCol"
        Me.ToolTip1.SetToolTip(Me._cboCol_131, "AccntAsset - Asset account for Inventory Items (Used on Invetory Items)")
        Me._lblCboCols_132.AutoSize = True
        Me._lblCboCols_132.BackColor = System.Drawing.SystemColors.Control
        Me._lblCboCols_132.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_132.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_132.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_132.Location = New System.Drawing.Point(11, 57)
        Me._lblCboCols_132.Name = "_lblCboCols_132"
        Me._lblCboCols_132.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_132.Size = New System.Drawing.Size(52, 14)
        Me._lblCboCols_132.TabIndex = 94
        Me._lblCboCols_132.Text = "Item Type"
        Me._lblCboCols_132.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCboCols_129.AutoSize = True
        Me._lblCboCols_129.BackColor = System.Drawing.SystemColors.Control
        Me._lblCboCols_129.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_129.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_129.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_129.Location = New System.Drawing.Point(11, 15)
        Me._lblCboCols_129.Name = "_lblCboCols_129"
        Me._lblCboCols_129.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_129.Size = New System.Drawing.Size(95, 14)
        Me._lblCboCols_129.TabIndex = 29
        Me._lblCboCols_129.Tag = "lblCBOCols"
        Me._lblCboCols_129.Text = "Accnt Income Item"
        Me._lblCboCols_129.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me._lblCboCols_129, "AccntIncome - Income account (Used On ALL Items)")
        Me._cboCol_139.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_139.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_139.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_139.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_139.Location = New System.Drawing.Point(242, 173)
        Me._cboCol_139.Name = "_cboCol_139"
        Me._cboCol_139.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_139.Size = New System.Drawing.Size(97, 22)
        Me._cboCol_139.TabIndex = 668
        Me._cboCol_139.Tag = ""
        Me.ToolTip1.SetToolTip(Me._cboCol_139, "Resale (Y/N, T/F, 0-false, 1=True)  (Standard Edition or Better)")
        Me._cboCol_139.Visible = False
        Me._lblCboCols_130.AutoSize = True
        Me._lblCboCols_130.BackColor = System.Drawing.SystemColors.Control
        Me._lblCboCols_130.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_130.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_130.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_130.Location = New System.Drawing.Point(126, 16)
        Me._lblCboCols_130.Name = "_lblCboCols_130"
        Me._lblCboCols_130.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_130.Size = New System.Drawing.Size(114, 14)
        Me._lblCboCols_130.TabIndex = 28
        Me._lblCboCols_130.Text = "Accnt COGS/Expense"
        Me._lblCboCols_130.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me._lblCboCols_130, "AccntCOGS - COGS or Excense Account. COGS account for Inventory Items, Expense ac" &
        "count for other items what are purchased and sold)")
        Me._lblCboCols_131.AutoSize = True
        Me._lblCboCols_131.BackColor = System.Drawing.SystemColors.Control
        Me._lblCboCols_131.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_131.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_131.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_131.Location = New System.Drawing.Point(250, 15)
        Me._lblCboCols_131.Name = "_lblCboCols_131"
        Me._lblCboCols_131.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_131.Size = New System.Drawing.Size(67, 14)
        Me._lblCboCols_131.TabIndex = 27
        Me._lblCboCols_131.Text = "Accnt Asset"
        Me._lblCboCols_131.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me._lblCboCols_131, "Asset account for Inventory Items (Used on Invetory Items)")
        Me._lblCboCols_133.AutoSize = True
        Me._lblCboCols_133.BackColor = System.Drawing.SystemColors.Control
        Me._lblCboCols_133.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_133.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_133.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_133.Location = New System.Drawing.Point(128, 57)
        Me._lblCboCols_133.Name = "_lblCboCols_133"
        Me._lblCboCols_133.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_133.Size = New System.Drawing.Size(100, 14)
        Me._lblCboCols_133.TabIndex = 203
        Me._lblCboCols_133.Text = "Tax Code New Item"
        Me._lblCboCols_133.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me._lblCboCols_133, "Sales Tax Code i.e. Non, Tax, etc.")
        Me._lblCboCols_139.AutoSize = True
        Me._lblCboCols_139.BackColor = System.Drawing.SystemColors.Control
        Me._lblCboCols_139.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_139.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_139.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_139.Location = New System.Drawing.Point(250, 156)
        Me._lblCboCols_139.Name = "_lblCboCols_139"
        Me._lblCboCols_139.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_139.Size = New System.Drawing.Size(66, 14)
        Me._lblCboCols_139.TabIndex = 669
        Me._lblCboCols_139.Text = "Resale (T/F)"
        Me._lblCboCols_139.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me._lblCboCols_139, "Unit of Mesasure Name  - Standard Edition or Bette")
        Me._lblCboCols_139.Visible = False
        Me._cboCol_132.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_132.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_132.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_132.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_132.Location = New System.Drawing.Point(7, 77)
        Me._cboCol_132.Name = "_cboCol_132"
        Me._cboCol_132.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_132.Size = New System.Drawing.Size(97, 22)
        Me._cboCol_132.TabIndex = 93
        Me._cboCol_132.Tag = "cboCol"
        Me.ToolTip1.SetToolTip(Me._cboCol_132, "Payment Amount for Invoice + Payments Only (Gold Edition or Better)")
        Me._cboCol_138.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_138.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_138.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_138.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_138.Location = New System.Drawing.Point(130, 173)
        Me._cboCol_138.Name = "_cboCol_138"
        Me._cboCol_138.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_138.Size = New System.Drawing.Size(97, 22)
        Me._cboCol_138.TabIndex = 666
        Me._cboCol_138.Tag = ""
        Me.ToolTip1.SetToolTip(Me._cboCol_138, "If blank will use the sales description")
        Me._cboCol_138.Visible = False
        Me._cboCol_133.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_133.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_133.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_133.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_133.Location = New System.Drawing.Point(130, 77)
        Me._cboCol_133.Name = "_cboCol_133"
        Me._cboCol_133.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_133.Size = New System.Drawing.Size(97, 22)
        Me._cboCol_133.TabIndex = 202
        Me._cboCol_133.Tag = "cboCol"
        Me.ToolTip1.SetToolTip(Me._cboCol_133, "Sales Tax Code i.e. Non, Tax, etc.")
        Me._lblCboCols_138.AutoSize = True
        Me._lblCboCols_138.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_138.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_138.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_138.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_138.Location = New System.Drawing.Point(127, 156)
        Me._lblCboCols_138.Name = "_lblCboCols_138"
        Me._lblCboCols_138.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_138.Size = New System.Drawing.Size(110, 14)
        Me._lblCboCols_138.TabIndex = 667
        Me._lblCboCols_138.Text = "Purchase Description"
        Me._lblCboCols_138.Visible = False
        Me._lblCboCols_134.AutoSize = True
        Me._lblCboCols_134.BackColor = System.Drawing.SystemColors.Control
        Me._lblCboCols_134.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_134.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_134.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_134.Location = New System.Drawing.Point(235, 57)
        Me._lblCboCols_134.Name = "_lblCboCols_134"
        Me._lblCboCols_134.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_134.Size = New System.Drawing.Size(103, 14)
        Me._lblCboCols_134.TabIndex = 205
        Me._lblCboCols_134.Text = "Inventory Start Date"
        Me._lblCboCols_134.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCboCols_135.AutoSize = True
        Me._lblCboCols_135.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_135.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_135.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_135.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_135.Location = New System.Drawing.Point(13, 107)
        Me._lblCboCols_135.Name = "_lblCboCols_135"
        Me._lblCboCols_135.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_135.Size = New System.Drawing.Size(78, 14)
        Me._lblCboCols_135.TabIndex = 658
        Me._lblCboCols_135.Text = "Re-Order Point"
        Me._lblCboCols_135.Visible = False
        Me._cboCol_134.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_134.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_134.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_134.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_134.Location = New System.Drawing.Point(242, 76)
        Me._cboCol_134.Name = "_cboCol_134"
        Me._cboCol_134.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_134.Size = New System.Drawing.Size(97, 22)
        Me._cboCol_134.TabIndex = 204
        Me._cboCol_134.Tag = "cboCol"
        Me.ToolTip1.SetToolTip(Me._cboCol_134, "Invenotry Start Date is required by QuickBooks")
        Me._lblCboCols_136.AutoSize = True
        Me._lblCboCols_136.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_136.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_136.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_136.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_136.Location = New System.Drawing.Point(127, 108)
        Me._lblCboCols_136.Name = "_lblCboCols_136"
        Me._lblCboCols_136.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_136.Size = New System.Drawing.Size(27, 14)
        Me._lblCboCols_136.TabIndex = 659
        Me._lblCboCols_136.Text = "Max"
        Me._lblCboCols_136.Visible = False
        Me._cboCol_136.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_136.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_136.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_136.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_136.Location = New System.Drawing.Point(130, 123)
        Me._cboCol_136.Name = "_cboCol_136"
        Me._cboCol_136.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_136.Size = New System.Drawing.Size(97, 22)
        Me._cboCol_136.TabIndex = 657
        Me._cboCol_136.Tag = ""
        Me._cboCol_136.Visible = False
        Me._cboCol_135.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_135.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_135.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_135.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_135.Location = New System.Drawing.Point(7, 123)
        Me._cboCol_135.Name = "_cboCol_135"
        Me._cboCol_135.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_135.Size = New System.Drawing.Size(97, 22)
        Me._cboCol_135.TabIndex = 656
        Me._cboCol_135.Tag = ""
        Me._cboCol_135.Visible = False
        Me.fraItems.BackColor = System.Drawing.SystemColors.Control
        Me.fraItems.Controls.Add(chkItemModify)
        Me.fraItems.Controls.Add(chkItemIsNotTaxable)
        Me.fraItems.Controls.Add(cboTempInvItemType)
        Me.fraItems.Controls.Add(chkItemNotFoundAsk)
        Me.fraItems.Controls.Add(lstOptFrmSettingsItem)
        Me.fraItems.Controls.Add(cboInvItemType)
        Me.fraItems.Controls.Add(cboAccntIncome)
        Me.fraItems.Controls.Add(cboAccntCOGS)
        Me.fraItems.Controls.Add(cboAccntAsset)
        Me.fraItems.Controls.Add(chkItemSale4Cust)
        Me.fraItems.Controls.Add(chkAddItem)
        Me.fraItems.Controls.Add(_lbl_52)
        Me.fraItems.Controls.Add(_lbl_47)
        Me.fraItems.Controls.Add(_Label5_1)
        Me.fraItems.Controls.Add(_lbl_48)
        Me.fraItems.Controls.Add(_lbl_49)
        Me.fraItems.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraItems.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraItems.Location = New System.Drawing.Point(6, 11)
        Me.fraItems.Name = "fraItems"
        Me.fraItems.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraItems.Size = New System.Drawing.Size(443, 267)
        Me.fraItems.TabIndex = 30
        Me.fraItems.TabStop = False
        Me.ToolTip1.SetToolTip(Me.fraItems, "New Items Defaults")
        Me.chkItemModify.AutoSize = True
        Me.chkItemModify.BackColor = System.Drawing.SystemColors.Control
        Me.chkItemModify.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkItemModify.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkItemModify.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkItemModify.Location = New System.Drawing.Point(259, 45)
        Me.chkItemModify.Name = "chkItemModify"
        Me.chkItemModify.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkItemModify.Size = New System.Drawing.Size(117, 18)
        Me.chkItemModify.TabIndex = 222
        Me.chkItemModify.Text = "Modify Item if there"
        Me.ToolTip1.SetToolTip(Me.chkItemModify, "If the Item exists in QuickBooks Modify it")
        Me.chkItemModify.UseVisualStyleBackColor = False
        Me.chkItemModify.Visible = False
        Me.chkItemIsNotTaxable.BackColor = System.Drawing.SystemColors.Control
        Me.chkItemIsNotTaxable.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkItemIsNotTaxable.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkItemIsNotTaxable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkItemIsNotTaxable.Location = New System.Drawing.Point(347, 9)
        Me.chkItemIsNotTaxable.Name = "chkItemIsNotTaxable"
        Me.chkItemIsNotTaxable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkItemIsNotTaxable.Size = New System.Drawing.Size(89, 21)
        Me.chkItemIsNotTaxable.TabIndex = 181
        Me.chkItemIsNotTaxable.Tag = "chkItemIsNotTaxable"
        Me.chkItemIsNotTaxable.Text = "Not Taxable"
        Me.chkItemIsNotTaxable.UseVisualStyleBackColor = False
        Me.cboTempInvItemType.BackColor = System.Drawing.SystemColors.Window
        Me.cboTempInvItemType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTempInvItemType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTempInvItemType.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTempInvItemType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTempInvItemType.Items.AddRange(New Object() {"Inventory", "Non-Inventory", "Service", "Assembly", "Group", "OtherCharge"})
        Me.cboTempInvItemType.Location = New System.Drawing.Point(107, 50)
        Me.cboTempInvItemType.Name = "cboTempInvItemType"
        Me.cboTempInvItemType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTempInvItemType.Size = New System.Drawing.Size(121, 22)
        Me.cboTempInvItemType.TabIndex = 91
        Me.ToolTip1.SetToolTip(Me.cboTempInvItemType, "QuickBooks ONLINE is limited to only SERVICE items")
        Me.cboTempInvItemType.Visible = False
        Me.chkItemNotFoundAsk.BackColor = System.Drawing.SystemColors.Control
        Me.chkItemNotFoundAsk.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkItemNotFoundAsk.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkItemNotFoundAsk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkItemNotFoundAsk.Location = New System.Drawing.Point(186, 12)
        Me.chkItemNotFoundAsk.Name = "chkItemNotFoundAsk"
        Me.chkItemNotFoundAsk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkItemNotFoundAsk.Size = New System.Drawing.Size(52, 18)
        Me.chkItemNotFoundAsk.TabIndex = 39
        Me.chkItemNotFoundAsk.Text = "Ask for info"
        Me.ToolTip1.SetToolTip(Me.chkItemNotFoundAsk, "Open Dialog (Silver Edition or Better)")
        Me.chkItemNotFoundAsk.UseVisualStyleBackColor = False
        Me.chkItemNotFoundAsk.Visible = False
        Me.lstOptFrmSettingsItem.BackColor = System.Drawing.SystemColors.Window
        Me.lstOptFrmSettingsItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstOptFrmSettingsItem.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstOptFrmSettingsItem.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstOptFrmSettingsItem.Items.AddRange(New Object() {"Use Item Name for NEW Item Description if the Desc is blank or not to be used from" & " the input", "Use Item Desc In QuickBooks", "Put Item Name in front of Desc", "Add Parent for NEW Items ONLY"})
        Me.lstOptFrmSettingsItem.Location = New System.Drawing.Point(0, 218)
        Me.lstOptFrmSettingsItem.Name = "lstOptFrmSettingsItem"
        Me.lstOptFrmSettingsItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstOptFrmSettingsItem.Size = New System.Drawing.Size(433, 49)
        Me.lstOptFrmSettingsItem.TabIndex = 37
        Me.lstOptFrmSettingsItem.Tag = "lstOptFrmSettingsItem"
        Me.cboInvItemType.BackColor = System.Drawing.SystemColors.Window
        Me.cboInvItemType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboInvItemType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInvItemType.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboInvItemType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboInvItemType.Items.AddRange(New Object() {"Inventory", "Non-Inventory", "Service"})
        Me.cboInvItemType.Location = New System.Drawing.Point(6, 50)
        Me.cboInvItemType.Name = "cboInvItemType"
        Me.cboInvItemType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboInvItemType.Size = New System.Drawing.Size(193, 22)
        Me.cboInvItemType.TabIndex = 36
        Me.cboInvItemType.Tag = "cboInvItemType"
        Me.ToolTip1.SetToolTip(Me.cboInvItemType, "QuickBooks ONLINE is limited to only SERVICE items")
        Me.cboAccntIncome.BackColor = System.Drawing.SystemColors.Window
        Me.cboAccntIncome.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAccntIncome.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAccntIncome.Location = New System.Drawing.Point(9, 95)
        Me.cboAccntIncome.Name = "cboAccntIncome"
        Me.cboAccntIncome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAccntIncome.Size = New System.Drawing.Size(377, 22)
        Me.cboAccntIncome.TabIndex = 35
        Me.cboAccntIncome.Tag = "cboAccntIncome"
        Me.ToolTip1.SetToolTip(Me.cboAccntIncome, "Income account to be used when adding a product / service to QuickBooks")
        Me.cboAccntCOGS.BackColor = System.Drawing.SystemColors.Window
        Me.cboAccntCOGS.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAccntCOGS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAccntCOGS.Location = New System.Drawing.Point(9, 140)
        Me.cboAccntCOGS.Name = "cboAccntCOGS"
        Me.cboAccntCOGS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAccntCOGS.Size = New System.Drawing.Size(377, 22)
        Me.cboAccntCOGS.TabIndex = 34
        Me.cboAccntCOGS.Tag = "cboAccntCOGS"
        Me.ToolTip1.SetToolTip(Me.cboAccntCOGS, "COGS/Expense account to be used when adding a product/service  to QuickBooks")
        Me.cboAccntAsset.BackColor = System.Drawing.SystemColors.Window
        Me.cboAccntAsset.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAccntAsset.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAccntAsset.Location = New System.Drawing.Point(6, 187)
        Me.cboAccntAsset.Name = "cboAccntAsset"
        Me.cboAccntAsset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAccntAsset.Size = New System.Drawing.Size(377, 22)
        Me.cboAccntAsset.TabIndex = 33
        Me.cboAccntAsset.Tag = "cboAccntAsset"
        Me.ToolTip1.SetToolTip(Me.cboAccntAsset, "Asset account to be used when adding a inventory product to QuickBooks")
        Me.chkItemSale4Cust.BackColor = System.Drawing.SystemColors.Control
        Me.chkItemSale4Cust.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkItemSale4Cust.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkItemSale4Cust.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkItemSale4Cust.Location = New System.Drawing.Point(259, 18)
        Me.chkItemSale4Cust.Name = "chkItemSale4Cust"
        Me.chkItemSale4Cust.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkItemSale4Cust.Size = New System.Drawing.Size(81, 21)
        Me.chkItemSale4Cust.TabIndex = 32
        Me.chkItemSale4Cust.Tag = "chkItemSale4Cust"
        Me.chkItemSale4Cust.Text = "For Resale"
        Me.chkItemSale4Cust.UseVisualStyleBackColor = False
        Me.chkAddItem.AutoSize = True
        Me.chkAddItem.BackColor = System.Drawing.SystemColors.Control
        Me.chkAddItem.Checked = True
        Me.chkAddItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAddItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAddItem.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAddItem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAddItem.Location = New System.Drawing.Point(8, 16)
        Me.chkAddItem.Name = "chkAddItem"
        Me.chkAddItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAddItem.Size = New System.Drawing.Size(172, 18)
        Me.chkAddItem.TabIndex = 31
        Me.chkAddItem.Tag = "chkAddItem"
        Me.chkAddItem.Text = "Add Item if NOT in QuickBooks"
        Me.ToolTip1.SetToolTip(Me.chkAddItem, "Dynamically add the item ")
        Me.chkAddItem.UseVisualStyleBackColor = False
        Me._lbl_52.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_52.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_52.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_52.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_52.Location = New System.Drawing.Point(6, 34)
        Me._lbl_52.Name = "_lbl_52"
        Me._lbl_52.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_52.Size = New System.Drawing.Size(249, 25)
        Me._lbl_52.TabIndex = 45
        Me._lbl_52.Text = "Type (Inventory, Non-inventory, Service)"
        Me._lbl_47.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_47.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_47.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_47.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_47.Location = New System.Drawing.Point(6, 75)
        Me._lbl_47.Name = "_lbl_47"
        Me._lbl_47.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_47.Size = New System.Drawing.Size(297, 17)
        Me._lbl_47.TabIndex = 44
        Me._lbl_47.Text = "Income Accnt                                                  (For all Types)"
        Me.ToolTip1.SetToolTip(Me._lbl_47, "Income account to be used when adding a product / service to QuickBooks")
        Me._Label5_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label5_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label5_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label5_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label5_1.Location = New System.Drawing.Point(16, 152)
        Me._Label5_1.Name = "_Label5_1"
        Me._Label5_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label5_1.Size = New System.Drawing.Size(9, 1)
        Me._Label5_1.TabIndex = 43
        Me._Label5_1.Text = "Label5"
        Me._lbl_48.AutoSize = True
        Me._lbl_48.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_48.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_48.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_48.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_48.Location = New System.Drawing.Point(6, 123)
        Me._lbl_48.Name = "_lbl_48"
        Me._lbl_48.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_48.Size = New System.Drawing.Size(306, 14)
        Me._lbl_48.TabIndex = 42
        Me._lbl_48.Text = "COGS/Expense Accnt                        (For Inventory or Resale)"
        Me.ToolTip1.SetToolTip(Me._lbl_48, "COGS/Expense account to be used when adding a product/service  to QuickBooks")
        Me._lbl_49.AutoSize = True
        Me._lbl_49.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_49.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_49.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_49.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_49.Location = New System.Drawing.Point(6, 171)
        Me._lbl_49.Name = "_lbl_49"
        Me._lbl_49.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_49.Size = New System.Drawing.Size(301, 14)
        Me._lbl_49.TabIndex = 41
        Me._lbl_49.Text = "Asset Accnt                                                      (For Inventory)"
        Me.ToolTip1.SetToolTip(Me._lbl_49, "Asset account to be used when adding a inventory product to QuickBooks")
        Me.Label99.AutoSize = True
        Me.Label99.BackColor = System.Drawing.SystemColors.Control
        Me.Label99.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label99.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label99.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label99.Location = New System.Drawing.Point(661, 224)
        Me.Label99.Name = "Label99"
        Me.Label99.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label99.Size = New System.Drawing.Size(149, 14)
        Me.Label99.TabIndex = 58
        Me.Label99.Text = "Item if file iitem is NOT FOUND"
        Me.ToolTip1.SetToolTip(Me.Label99, "Use this item if item is not found in QuickBooks (For Testing Only)")
        Me.cboItemIfNotFound.BackColor = System.Drawing.SystemColors.Window
        Me.cboItemIfNotFound.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboItemIfNotFound.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboItemIfNotFound.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboItemIfNotFound.Location = New System.Drawing.Point(664, 241)
        Me.cboItemIfNotFound.Name = "cboItemIfNotFound"
        Me.cboItemIfNotFound.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboItemIfNotFound.Size = New System.Drawing.Size(184, 22)
        Me.cboItemIfNotFound.TabIndex = 57
        Me.cboItemIfNotFound.Tag = "cboItemIfNotFound"
        Me.ToolTip1.SetToolTip(Me.cboItemIfNotFound, "Use this Item if file item is blank (Silver Edition or Better) (For Testing Only)")
        Me.cboItemsParent.BackColor = System.Drawing.SystemColors.Window
        Me.cboItemsParent.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboItemsParent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboItemsParent.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboItemsParent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboItemsParent.Location = New System.Drawing.Point(458, 241)
        Me.cboItemsParent.Name = "cboItemsParent"
        Me.cboItemsParent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboItemsParent.Size = New System.Drawing.Size(184, 22)
        Me.cboItemsParent.TabIndex = 38
        Me.cboItemsParent.Tag = "cboItemsParent"
        Me.ToolTip1.SetToolTip(Me.cboItemsParent, "This will be appended to the Item's name (Silver Edition or Better)(For Testing O" &
        "nly)")
        Me._lbl_26.AutoSize = True
        Me._lbl_26.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_26.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_26.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_26.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_26.Location = New System.Drawing.Point(455, 224)
        Me._lbl_26.Name = "_lbl_26"
        Me._lbl_26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_26.Size = New System.Drawing.Size(148, 14)
        Me._lbl_26.TabIndex = 40
        Me._lbl_26.Text = "All Items are sub to category:"
        Me.ToolTip1.SetToolTip(Me._lbl_26, "This will be appended to the Item's name (Silver Edition or Better)(For Testing O" &
        "nly)")
        Me.tabMisc.BackColor = System.Drawing.SystemColors.Control
        Me.tabMisc.Controls.Add(Panel5)
        Me.tabMisc.Location = New System.Drawing.Point(4, 25)
        Me.tabMisc.Name = "tabMisc"
        Me.tabMisc.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMisc.Size = New System.Drawing.Size(946, 308)
        Me.tabMisc.TabIndex = 8
        Me.tabMisc.Text = "Misc Sorting, etc."
        Me.Panel5.Controls.Add(grpSort)
        Me.Panel5.Location = New System.Drawing.Point(4, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(881, 302)
        Me.Panel5.TabIndex = 0
        Me.grpSort.BackColor = System.Drawing.SystemColors.Control
        Me.grpSort.Controls.Add(_lblCBOCols_145)
        Me.grpSort.Controls.Add(Label81)
        Me.grpSort.Controls.Add(_lblCBOCols_144)
        Me.grpSort.Controls.Add(Label93)
        Me.grpSort.Controls.Add(chkSortShow)
        Me.grpSort.Controls.Add(chkSortHeaderRow)
        Me.grpSort.Controls.Add(_chkSortDesc_2)
        Me.grpSort.Controls.Add(_cboCol_145)
        Me.grpSort.Controls.Add(_chkSortDesc_1)
    End Sub
#End Region
End Class
