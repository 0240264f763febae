Partial Class frmMain
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code"
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart11()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me._cboColItemExtra_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboColItemExtra_2.Size = New System.Drawing.Size(88, 22)
        Me._cboColItemExtra_2.TabIndex = 48
        Me._cboColItemExtra_2.Tag = "cboColItemExtra"
        Me.ToolTip1.SetToolTip(Me._cboColItemExtra_2, "Column for Extra Item (Gold Edition or Better)")
        Me._cboColItemExtra_3.BackColor = System.Drawing.SystemColors.Window
        Me._cboColItemExtra_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboColItemExtra_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboColItemExtra_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboColItemExtra_3.Location = New System.Drawing.Point(6, 106)
        Me._cboColItemExtra_3.Name = "_cboColItemExtra_3"
        Me._cboColItemExtra_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboColItemExtra_3.Size = New System.Drawing.Size(88, 22)
        Me._cboColItemExtra_3.TabIndex = 49
        Me._cboColItemExtra_3.Tag = "cboColItemExtra"
        Me.ToolTip1.SetToolTip(Me._cboColItemExtra_3, "Column for Extra Item (Gold Edition or Better)")
        Me._cboColItemExtra_4.BackColor = System.Drawing.SystemColors.Window
        Me._cboColItemExtra_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboColItemExtra_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboColItemExtra_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboColItemExtra_4.Location = New System.Drawing.Point(6, 134)
        Me._cboColItemExtra_4.Name = "_cboColItemExtra_4"
        Me._cboColItemExtra_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboColItemExtra_4.Size = New System.Drawing.Size(88, 22)
        Me._cboColItemExtra_4.TabIndex = 50
        Me._cboColItemExtra_4.Tag = "cboColItemExtra"
        Me.ToolTip1.SetToolTip(Me._cboColItemExtra_4, "Column for Extra Item (Gold Edition or Better)")
        Me.lblItemExtra.AutoSize = True
        Me.lblItemExtra.BackColor = System.Drawing.SystemColors.Control
        Me.lblItemExtra.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblItemExtra.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemExtra.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblItemExtra.Location = New System.Drawing.Point(3, 51)
        Me.lblItemExtra.Name = "lblItemExtra"
        Me.lblItemExtra.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblItemExtra.Size = New System.Drawing.Size(94, 28)
        Me.lblItemExtra.TabIndex = 46
        Me.lblItemExtra.Text = "Item Line Amounts" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Columns"
        Me.ToolTip1.SetToolTip(Me.lblItemExtra, "Columns for the Item Line Amounts")
        Me.chkExtrItemNameInHdr.AutoSize = True
        Me.chkExtrItemNameInHdr.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkExtrItemNameInHdr.Location = New System.Drawing.Point(103, 51)
        Me.chkExtrItemNameInHdr.Name = "chkExtrItemNameInHdr"
        Me.chkExtrItemNameInHdr.Size = New System.Drawing.Size(295, 32)
        Me.chkExtrItemNameInHdr.TabIndex = 56
        Me.chkExtrItemNameInHdr.Tag = "chkExtrItemNameInHdr"
        Me.chkExtrItemNameInHdr.Text = "QuickBooks Item Name or Account below if unchecked. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "If checked Name is in header." & ""
        Me.ToolTip1.SetToolTip(Me.chkExtrItemNameInHdr, "QuickBooks Item Name or Account below if unchecked.  If checked Name is in header " &
                "of the same column.")
        Me.chkExtrItemNameInHdr.UseVisualStyleBackColor = True
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.SystemColors.Control
        Me.Label33.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label33.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label33.Location = New System.Drawing.Point(13, 8)
        Me.Label33.Name = "Label33"
        Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label33.Size = New System.Drawing.Size(738, 30)
        Me.Label33.TabIndex = 57
        Me.Label33.Text = "Extra Items can be specified as an amount only.  The item name can be in the drop" &
        "down box or you can have it in the header row.  " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Gold Edtion or Better for 5.  Plat" &
        "inum up to 10 "
        Me.ToolTip1.SetToolTip(Me.Label33, "Extra Items can be specified as an amount only.  The item name can be in the dro" &
                "pdown box or you can have it in the header row.  - Gold Edtion or Better for 5. " &
                " Platinum up to 10 ")
        Me._cboColItemExtra_5.BackColor = System.Drawing.SystemColors.Window
        Me._cboColItemExtra_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboColItemExtra_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboColItemExtra_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboColItemExtra_5.Location = New System.Drawing.Point(6, 21)
        Me._cboColItemExtra_5.Name = "_cboColItemExtra_5"
        Me._cboColItemExtra_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboColItemExtra_5.Size = New System.Drawing.Size(88, 22)
        Me._cboColItemExtra_5.TabIndex = 58
        Me._cboColItemExtra_5.Tag = "cboColItemExtra"
        Me.ToolTip1.SetToolTip(Me._cboColItemExtra_5, "Column for Extra Item (Platinum Edition or Better)")
        Me._cboColItemExtra_6.BackColor = System.Drawing.SystemColors.Window
        Me._cboColItemExtra_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboColItemExtra_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboColItemExtra_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboColItemExtra_6.Location = New System.Drawing.Point(6, 49)
        Me._cboColItemExtra_6.Name = "_cboColItemExtra_6"
        Me._cboColItemExtra_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboColItemExtra_6.Size = New System.Drawing.Size(88, 22)
        Me._cboColItemExtra_6.TabIndex = 64
        Me._cboColItemExtra_6.Tag = "cboColItemExtra"
        Me.ToolTip1.SetToolTip(Me._cboColItemExtra_6, "Column for Extra Item (Platinum Edition or Better)")
        Me._cboColItemExtra_7.BackColor = System.Drawing.SystemColors.Window
        Me._cboColItemExtra_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboColItemExtra_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboColItemExtra_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboColItemExtra_7.Location = New System.Drawing.Point(6, 77)
        Me._cboColItemExtra_7.Name = "_cboColItemExtra_7"
        Me._cboColItemExtra_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboColItemExtra_7.Size = New System.Drawing.Size(88, 22)
        Me._cboColItemExtra_7.TabIndex = 66
        Me._cboColItemExtra_7.Tag = "cboColItemExtra"
        Me.ToolTip1.SetToolTip(Me._cboColItemExtra_7, "Column for Extra Item (Platinum Edition or Better)")
        Me._cboColItemExtra_8.BackColor = System.Drawing.SystemColors.Window
        Me._cboColItemExtra_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboColItemExtra_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboColItemExtra_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboColItemExtra_8.Location = New System.Drawing.Point(6, 105)
        Me._cboColItemExtra_8.Name = "_cboColItemExtra_8"
        Me._cboColItemExtra_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboColItemExtra_8.Size = New System.Drawing.Size(88, 22)
        Me._cboColItemExtra_8.TabIndex = 68
        Me._cboColItemExtra_8.Tag = "cboColItemExtra"
        Me.ToolTip1.SetToolTip(Me._cboColItemExtra_8, "Column for Extra Item (Platinum Edition or Better)")
        Me._cboColItemExtra_9.BackColor = System.Drawing.SystemColors.Window
        Me._cboColItemExtra_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboColItemExtra_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboColItemExtra_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboColItemExtra_9.Location = New System.Drawing.Point(6, 133)
        Me._cboColItemExtra_9.Name = "_cboColItemExtra_9"
        Me._cboColItemExtra_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboColItemExtra_9.Size = New System.Drawing.Size(88, 22)
        Me._cboColItemExtra_9.TabIndex = 70
        Me._cboColItemExtra_9.Tag = "cboColItemExtra"
        Me.ToolTip1.SetToolTip(Me._cboColItemExtra_9, "Column for Extra Item (Platinum Edition or Better)")
        Me.Label40.AutoSize = True
        Me.Label40.BackColor = System.Drawing.SystemColors.Control
        Me.Label40.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label40.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label40.Location = New System.Drawing.Point(539, 63)
        Me.Label40.Name = "Label40"
        Me.Label40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label40.Size = New System.Drawing.Size(171, 14)
        Me.Label40.TabIndex = 72
        Me.Label40.Text = "Item if not specified in header row"
        Me.ToolTip1.SetToolTip(Me.Label40, "Columns for the Item Line Amounts")
        Me.Label42.AutoSize = True
        Me.Label42.BackColor = System.Drawing.SystemColors.Control
        Me.Label42.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label42.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label42.Location = New System.Drawing.Point(426, 55)
        Me.Label42.Name = "Label42"
        Me.Label42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label42.Size = New System.Drawing.Size(94, 28)
        Me.Label42.TabIndex = 73
        Me.Label42.Text = "Item Line Amounts" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Columns"
        Me.ToolTip1.SetToolTip(Me.Label42, "Columns for the Item Line Amounts")
        Me._chkExtraIaAccnt_0.AutoSize = True
        Me._chkExtraIaAccnt_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkExtraIaAccnt_0.Location = New System.Drawing.Point(327, 27)
        Me._chkExtraIaAccnt_0.Name = "_chkExtraIaAccnt_0"
        Me._chkExtraIaAccnt_0.Size = New System.Drawing.Size(15, 14)
        Me._chkExtraIaAccnt_0.TabIndex = 74
        Me._chkExtraIaAccnt_0.Tag = "chkExtraIaAccnt"
        Me.ToolTip1.SetToolTip(Me._chkExtraIaAccnt_0, "For purchases if checked then this is an Expense Account not an item (Gold Editio" &
                "n or Better)")
        Me._chkExtraIaAccnt_0.UseVisualStyleBackColor = True
        Me._chkExtraIaAccnt_1.AutoSize = True
        Me._chkExtraIaAccnt_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkExtraIaAccnt_1.Location = New System.Drawing.Point(327, 53)
        Me._chkExtraIaAccnt_1.Name = "_chkExtraIaAccnt_1"
        Me._chkExtraIaAccnt_1.Size = New System.Drawing.Size(15, 14)
        Me._chkExtraIaAccnt_1.TabIndex = 77
        Me._chkExtraIaAccnt_1.Tag = "chkExtraIaAccnt"
        Me.ToolTip1.SetToolTip(Me._chkExtraIaAccnt_1, "For purchases if checked then this is an Expense Account not an item (Gold Editio" &
                "n or Better)")
        Me._chkExtraIaAccnt_1.UseVisualStyleBackColor = True
        Me._chkExtraIaAccnt_2.AutoSize = True
        Me._chkExtraIaAccnt_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkExtraIaAccnt_2.Location = New System.Drawing.Point(327, 82)
        Me._chkExtraIaAccnt_2.Name = "_chkExtraIaAccnt_2"
        Me._chkExtraIaAccnt_2.Size = New System.Drawing.Size(15, 14)
        Me._chkExtraIaAccnt_2.TabIndex = 78
        Me._chkExtraIaAccnt_2.Tag = "chkExtraIaAccnt"
        Me.ToolTip1.SetToolTip(Me._chkExtraIaAccnt_2, "For purchases if checked then this is an Expense Account not an item (Gold Editio" &
                "n or Better)")
        Me._chkExtraIaAccnt_2.UseVisualStyleBackColor = True
        Me._chkExtraIaAccnt_3.AutoSize = True
        Me._chkExtraIaAccnt_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkExtraIaAccnt_3.Location = New System.Drawing.Point(327, 114)
        Me._chkExtraIaAccnt_3.Name = "_chkExtraIaAccnt_3"
        Me._chkExtraIaAccnt_3.Size = New System.Drawing.Size(15, 14)
        Me._chkExtraIaAccnt_3.TabIndex = 79
        Me._chkExtraIaAccnt_3.Tag = "chkExtraIaAccnt"
        Me.ToolTip1.SetToolTip(Me._chkExtraIaAccnt_3, "For purchases if checked then this is an Expense Account not an item (Gold Editio" &
                "n or Better)")
        Me._chkExtraIaAccnt_3.UseVisualStyleBackColor = True
        Me._chkExtraIaAccnt_4.AutoSize = True
        Me._chkExtraIaAccnt_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkExtraIaAccnt_4.Location = New System.Drawing.Point(327, 141)
        Me._chkExtraIaAccnt_4.Name = "_chkExtraIaAccnt_4"
        Me._chkExtraIaAccnt_4.Size = New System.Drawing.Size(15, 14)
        Me._chkExtraIaAccnt_4.TabIndex = 80
        Me._chkExtraIaAccnt_4.Tag = "chkExtraIaAccnt"
        Me.ToolTip1.SetToolTip(Me._chkExtraIaAccnt_4, "For purchases if checked then this is an Expense Account not an item (Gold Editio" &
                "n or Better)")
        Me._chkExtraIaAccnt_4.UseVisualStyleBackColor = True
        Me._chkExtraIaAccnt_5.AutoSize = True
        Me._chkExtraIaAccnt_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkExtraIaAccnt_5.Location = New System.Drawing.Point(329, 25)
        Me._chkExtraIaAccnt_5.Name = "_chkExtraIaAccnt_5"
        Me._chkExtraIaAccnt_5.Size = New System.Drawing.Size(15, 14)
        Me._chkExtraIaAccnt_5.TabIndex = 81
        Me._chkExtraIaAccnt_5.Tag = "chkExtraIaAccnt"
        Me.ToolTip1.SetToolTip(Me._chkExtraIaAccnt_5, "For purchases if checked then this is an Expense Account not an item (Platinum Ed" &
                "ition or Better)")
        Me._chkExtraIaAccnt_5.UseVisualStyleBackColor = True
        Me._chkExtraIaAccnt_6.AutoSize = True
        Me._chkExtraIaAccnt_6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkExtraIaAccnt_6.Location = New System.Drawing.Point(329, 53)
        Me._chkExtraIaAccnt_6.Name = "_chkExtraIaAccnt_6"
        Me._chkExtraIaAccnt_6.Size = New System.Drawing.Size(15, 14)
        Me._chkExtraIaAccnt_6.TabIndex = 83
        Me._chkExtraIaAccnt_6.Tag = "chkExtraIaAccnt"
        Me.ToolTip1.SetToolTip(Me._chkExtraIaAccnt_6, "For purchases if checked then this is an Expense Account not an item (Platinum Ed" &
                "ition or Better)")
        Me._chkExtraIaAccnt_6.UseVisualStyleBackColor = True
        Me._chkExtraIaAccnt_7.AutoSize = True
        Me._chkExtraIaAccnt_7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkExtraIaAccnt_7.Location = New System.Drawing.Point(329, 82)
        Me._chkExtraIaAccnt_7.Name = "_chkExtraIaAccnt_7"
        Me._chkExtraIaAccnt_7.Size = New System.Drawing.Size(15, 14)
        Me._chkExtraIaAccnt_7.TabIndex = 84
        Me._chkExtraIaAccnt_7.Tag = "chkExtraIaAccnt"
        Me.ToolTip1.SetToolTip(Me._chkExtraIaAccnt_7, "For purchases if checked then this is an Expense Account not an item (Platinum Ed" &
                "ition or Better)")
        Me._chkExtraIaAccnt_7.UseVisualStyleBackColor = True
        Me._chkExtraIaAccnt_8.AutoSize = True
        Me._chkExtraIaAccnt_8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkExtraIaAccnt_8.Location = New System.Drawing.Point(329, 109)
        Me._chkExtraIaAccnt_8.Name = "_chkExtraIaAccnt_8"
        Me._chkExtraIaAccnt_8.Size = New System.Drawing.Size(15, 14)
        Me._chkExtraIaAccnt_8.TabIndex = 85
        Me._chkExtraIaAccnt_8.Tag = "chkExtraIaAccnt"
        Me.ToolTip1.SetToolTip(Me._chkExtraIaAccnt_8, "For purchases if checked then this is an Expense Account not an item (Platinum Ed" &
                "ition or Better)")
        Me._chkExtraIaAccnt_8.UseVisualStyleBackColor = True
        Me._chkExtraIaAccnt_9.AutoSize = True
        Me._chkExtraIaAccnt_9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkExtraIaAccnt_9.Location = New System.Drawing.Point(329, 137)
        Me._chkExtraIaAccnt_9.Name = "_chkExtraIaAccnt_9"
        Me._chkExtraIaAccnt_9.Size = New System.Drawing.Size(15, 14)
        Me._chkExtraIaAccnt_9.TabIndex = 86
        Me._chkExtraIaAccnt_9.Tag = "chkExtraIaAccnt"
        Me.ToolTip1.SetToolTip(Me._chkExtraIaAccnt_9, "For purchases if checked then this is an Expense Account not an item (Platinum Ed" &
                "ition or Better)")
        Me._chkExtraIaAccnt_9.UseVisualStyleBackColor = True
        Me._txtItemExtra_0.Location = New System.Drawing.Point(101, 23)
        Me._txtItemExtra_0.Name = "_txtItemExtra_0"
        Me._txtItemExtra_0.Size = New System.Drawing.Size(220, 22)
        Me._txtItemExtra_0.TabIndex = 87
        Me._txtItemExtra_0.Tag = "txtItemExtra"
        Me.ToolTip1.SetToolTip(Me._txtItemExtra_0, "Item or Expense Account (or Purchases) to use for this column (Gold Edition or Be" &
                "tter)")
        Me._txtItemExtra_1.Location = New System.Drawing.Point(101, 51)
        Me._txtItemExtra_1.Name = "_txtItemExtra_1"
        Me._txtItemExtra_1.Size = New System.Drawing.Size(220, 22)
        Me._txtItemExtra_1.TabIndex = 88
        Me._txtItemExtra_1.Tag = "txtItemExtra"
        Me.ToolTip1.SetToolTip(Me._txtItemExtra_1, "Item or Expense Account (or Purchases) to use for this column (Gold Edition or Be" &
                "tter)")
        Me._txtItemExtra_2.Location = New System.Drawing.Point(101, 80)
        Me._txtItemExtra_2.Name = "_txtItemExtra_2"
        Me._txtItemExtra_2.Size = New System.Drawing.Size(220, 22)
        Me._txtItemExtra_2.TabIndex = 89
        Me._txtItemExtra_2.Tag = "txtItemExtra"
        Me.ToolTip1.SetToolTip(Me._txtItemExtra_2, "Item or Expense Account (or Purchases) to use for this column (Gold Edition or Be" &
                "tter)")
        Me._txtItemExtra_3.Location = New System.Drawing.Point(101, 108)
        Me._txtItemExtra_3.Name = "_txtItemExtra_3"
        Me._txtItemExtra_3.Size = New System.Drawing.Size(220, 22)
        Me._txtItemExtra_3.TabIndex = 90
        Me._txtItemExtra_3.Tag = "txtItemExtra"
        Me.ToolTip1.SetToolTip(Me._txtItemExtra_3, "Item or Expense Account (or Purchases) to use for this column (Gold Edition or Be" &
                "tter)")
        Me._txtItemExtra_4.Location = New System.Drawing.Point(101, 136)
        Me._txtItemExtra_4.Name = "_txtItemExtra_4"
        Me._txtItemExtra_4.Size = New System.Drawing.Size(220, 22)
        Me._txtItemExtra_4.TabIndex = 91
        Me._txtItemExtra_4.Tag = "txtItemExtra"
        Me.ToolTip1.SetToolTip(Me._txtItemExtra_4, "Item or Expense Account (or Purchases) to use for this column (Gold Edition or Be" &
                "tter)")
        Me._txtItemExtra_5.Location = New System.Drawing.Point(103, 21)
        Me._txtItemExtra_5.Name = "_txtItemExtra_5"
        Me._txtItemExtra_5.Size = New System.Drawing.Size(220, 22)
        Me._txtItemExtra_5.TabIndex = 92
        Me._txtItemExtra_5.Tag = "txtItemExtra"
        Me.ToolTip1.SetToolTip(Me._txtItemExtra_5, "Item or Expense Account (or Purchases) to use for this column (Platinum Edition o" &
                "r Better)")
        Me._txtItemExtra_6.Location = New System.Drawing.Point(103, 49)
        Me._txtItemExtra_6.Name = "_txtItemExtra_6"
        Me._txtItemExtra_6.Size = New System.Drawing.Size(220, 22)
        Me._txtItemExtra_6.TabIndex = 93
        Me._txtItemExtra_6.Tag = "txtItemExtra"
        Me.ToolTip1.SetToolTip(Me._txtItemExtra_6, "Item or Expense Account (or Purchases) to use for this column (Platinum Edition o" &
                "r Better)")
        Me._txtItemExtra_7.Location = New System.Drawing.Point(103, 78)
        Me._txtItemExtra_7.Name = "_txtItemExtra_7"
        Me._txtItemExtra_7.Size = New System.Drawing.Size(220, 22)
        Me._txtItemExtra_7.TabIndex = 94
        Me._txtItemExtra_7.Tag = "txtItemExtra"
        Me.ToolTip1.SetToolTip(Me._txtItemExtra_7, "Item or Expense Account (or Purchases) to use for this column (Platinum Edition o" &
                "r Better)")
        Me._txtItemExtra_8.Location = New System.Drawing.Point(103, 105)
        Me._txtItemExtra_8.Name = "_txtItemExtra_8"
        Me._txtItemExtra_8.Size = New System.Drawing.Size(220, 22)
        Me._txtItemExtra_8.TabIndex = 95
        Me._txtItemExtra_8.Tag = "txtItemExtra"
        Me.ToolTip1.SetToolTip(Me._txtItemExtra_8, "Item or Expense Account (or Purchases) to use for this column (Platinum Edition o" &
                "r Better)")
        Me._txtItemExtra_9.Location = New System.Drawing.Point(103, 133)
        Me._txtItemExtra_9.Name = "_txtItemExtra_9"
        Me._txtItemExtra_9.Size = New System.Drawing.Size(220, 22)
        Me._txtItemExtra_9.TabIndex = 96
        Me._txtItemExtra_9.Tag = "txtItemExtra"
        Me.ToolTip1.SetToolTip(Me._txtItemExtra_9, "Item or Expense Account (or Purchases) to use for this column (Platinum Edition o" &
                "r Better)")
        Me.Label49.AutoSize = True
        Me.Label49.BackColor = System.Drawing.SystemColors.Control
        Me.Label49.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label49.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label49.Location = New System.Drawing.Point(7, 163)
        Me.Label49.Name = "Label49"
        Me.Label49.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label49.Size = New System.Drawing.Size(560, 15)
        Me.Label49.TabIndex = 99
        Me.Label49.Text = "You can type or paste the item or account names into the text box or Double Click " &
        "on it to get a list."
        Me.ToolTip1.SetToolTip(Me.Label49, "You can type or paste the item or account names into the text box or Double Clic" &
                "k on it to get a list.")
        Me.Label49.Visible = False
        Me.fraBPApply.BackColor = System.Drawing.SystemColors.Control
        Me.fraBPApply.Controls.Add(Me.chkTryOtherSPLsIf)
        Me.fraBPApply.Controls.Add(Me.chkBPNegPayWriteAndIgnore)
        Me.fraBPApply.Controls.Add(Me._chkBPAutoLUAlpha_0)
        Me.fraBPApply.Controls.Add(Me.chkBPMakeJEforUnApplied)
        Me.fraBPApply.Controls.Add(Me._chkBPAutoLUAlpha_1)
        Me.fraBPApply.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraBPApply.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraBPApply.Location = New System.Drawing.Point(0, 77)
        Me.fraBPApply.Name = "fraBPApply"
        Me.fraBPApply.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraBPApply.Size = New System.Drawing.Size(333, 118)
        Me.fraBPApply.TabIndex = 77
        Me.fraBPApply.TabStop = False
        Me.ToolTip1.SetToolTip(Me.fraBPApply, " (For Testing Only)")
        Me.fraBPApply.Visible = False
        Me.chkTryOtherSPLsIf.AutoSize = True
        Me.chkTryOtherSPLsIf.BackColor = System.Drawing.SystemColors.Control
        Me.chkTryOtherSPLsIf.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTryOtherSPLsIf.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTryOtherSPLsIf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTryOtherSPLsIf.Location = New System.Drawing.Point(6, 100)
        Me.chkTryOtherSPLsIf.Name = "chkTryOtherSPLsIf"
        Me.chkTryOtherSPLsIf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTryOtherSPLsIf.Size = New System.Drawing.Size(157, 18)
        Me.chkTryOtherSPLsIf.TabIndex = 78
        Me.chkTryOtherSPLsIf.Tag = "chkTryOtherSPLsIf"
        Me.chkTryOtherSPLsIf.Text = "Do other Rows if not found"
        Me.ToolTip1.SetToolTip(Me.chkTryOtherSPLsIf, "(For Testing Only)")
        Me.chkTryOtherSPLsIf.UseVisualStyleBackColor = False
        Me.chkBPNegPayWriteAndIgnore.AutoSize = True
        Me.chkBPNegPayWriteAndIgnore.BackColor = System.Drawing.SystemColors.Control
        Me.chkBPNegPayWriteAndIgnore.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBPNegPayWriteAndIgnore.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBPNegPayWriteAndIgnore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBPNegPayWriteAndIgnore.Location = New System.Drawing.Point(6, 76)
        Me.chkBPNegPayWriteAndIgnore.Name = "chkBPNegPayWriteAndIgnore"
        Me.chkBPNegPayWriteAndIgnore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBPNegPayWriteAndIgnore.Size = New System.Drawing.Size(177, 18)
        Me.chkBPNegPayWriteAndIgnore.TabIndex = 53
        Me.chkBPNegPayWriteAndIgnore.Tag = "chkBPNegPayWriteAndIgnore"
        Me.chkBPNegPayWriteAndIgnore.Text = "Neg Pay Write to log and Ignore"
        Me.ToolTip1.SetToolTip(Me.chkBPNegPayWriteAndIgnore, "IF negative payment, write to log then ignore (For Testing Only)")
        Me.chkBPNegPayWriteAndIgnore.UseVisualStyleBackColor = False
        Me._chkBPAutoLUAlpha_0.AutoSize = True
        Me._chkBPAutoLUAlpha_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkBPAutoLUAlpha_0.Checked = True
        Me._chkBPAutoLUAlpha_0.CheckState = System.Windows.Forms.CheckState.Checked
        Me._chkBPAutoLUAlpha_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBPAutoLUAlpha_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkBPAutoLUAlpha_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkBPAutoLUAlpha_0.Location = New System.Drawing.Point(6, 19)
        Me._chkBPAutoLUAlpha_0.Name = "_chkBPAutoLUAlpha_0"
        Me._chkBPAutoLUAlpha_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBPAutoLUAlpha_0.Size = New System.Drawing.Size(131, 18)
        Me._chkBPAutoLUAlpha_0.TabIndex = 52
        Me._chkBPAutoLUAlpha_0.Tag = "chkBPAutoLUAlpha"
        Me._chkBPAutoLUAlpha_0.Text = "Do Lookup with Alpha"
        Me.ToolTip1.SetToolTip(Me._chkBPAutoLUAlpha_0, "(For Testing Only)")
        Me._chkBPAutoLUAlpha_0.UseVisualStyleBackColor = False
        Me._chkBPAutoLUAlpha_0.Visible = False
        Me.chkBPMakeJEforUnApplied.AutoSize = True
        Me.chkBPMakeJEforUnApplied.BackColor = System.Drawing.SystemColors.Control
        Me.chkBPMakeJEforUnApplied.Checked = True
        Me.chkBPMakeJEforUnApplied.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBPMakeJEforUnApplied.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBPMakeJEforUnApplied.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBPMakeJEforUnApplied.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBPMakeJEforUnApplied.Location = New System.Drawing.Point(6, 59)
        Me.chkBPMakeJEforUnApplied.Name = "chkBPMakeJEforUnApplied"
        Me.chkBPMakeJEforUnApplied.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBPMakeJEforUnApplied.Size = New System.Drawing.Size(320, 18)
        Me.chkBPMakeJEforUnApplied.TabIndex = 50
        Me.chkBPMakeJEforUnApplied.Tag = "chkBPMakeJEforUnApplied"
        Me.chkBPMakeJEforUnApplied.Text = "Make a Journal Entry if no match or left over payment amount"
        Me.ToolTip1.SetToolTip(Me.chkBPMakeJEforUnApplied, "If payment left over make a journal entry  (For Testing Only)")
        Me.chkBPMakeJEforUnApplied.UseVisualStyleBackColor = False
        Me._chkBPAutoLUAlpha_1.AutoSize = True
        Me._chkBPAutoLUAlpha_1.BackColor = System.Drawing.SystemColors.Control
        Me._chkBPAutoLUAlpha_1.Checked = True
        Me._chkBPAutoLUAlpha_1.CheckState = System.Windows.Forms.CheckState.Checked
        Me._chkBPAutoLUAlpha_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBPAutoLUAlpha_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkBPAutoLUAlpha_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkBPAutoLUAlpha_1.Location = New System.Drawing.Point(6, 35)
        Me._chkBPAutoLUAlpha_1.Name = "_chkBPAutoLUAlpha_1"
        Me._chkBPAutoLUAlpha_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBPAutoLUAlpha_1.Size = New System.Drawing.Size(118, 18)
        Me._chkBPAutoLUAlpha_1.TabIndex = 51
        Me._chkBPAutoLUAlpha_1.Tag = "chkBPAutoLUAlpha"
        Me._chkBPAutoLUAlpha_1.Text = "Do Lookup By Date"
        Me.ToolTip1.SetToolTip(Me._chkBPAutoLUAlpha_1, "(For Testing Only)")
        Me._chkBPAutoLUAlpha_1.UseVisualStyleBackColor = False
        Me._chkBPAutoLUAlpha_1.Visible = False
        Me.fraBPLookUp.BackColor = System.Drawing.SystemColors.Control
        Me.fraBPLookUp.Controls.Add(Me.optBPUseRefNo)
        Me.fraBPLookUp.Controls.Add(Me.optVendLookUP)
        Me.fraBPLookUp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraBPLookUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraBPLookUp.Location = New System.Drawing.Point(338, 96)
        Me.fraBPLookUp.Name = "fraBPLookUp"
        Me.fraBPLookUp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraBPLookUp.Size = New System.Drawing.Size(152, 52)
        Me.fraBPLookUp.TabIndex = 76
        Me.fraBPLookUp.TabStop = False
        Me.fraBPLookUp.Text = "Look Up How"
        Me.ToolTip1.SetToolTip(Me.fraBPLookUp, " (For Testing Only)")
        Me.optBPUseRefNo.AutoSize = True
        Me.optBPUseRefNo.BackColor = System.Drawing.SystemColors.Control
        Me.optBPUseRefNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.optBPUseRefNo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBPUseRefNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBPUseRefNo.Location = New System.Drawing.Point(16, 32)
        Me.optBPUseRefNo.Name = "optBPUseRefNo"
        Me.optBPUseRefNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optBPUseRefNo.Size = New System.Drawing.Size(92, 18)
        Me.optBPUseRefNo.TabIndex = 76
        Me.optBPUseRefNo.TabStop = True
        Me.optBPUseRefNo.Tag = "optBPUseRefNo"
        Me.optBPUseRefNo.Text = "Use Trns Ref "
        Me.optBPUseRefNo.UseVisualStyleBackColor = False
        Me.optVendLookUP.AutoSize = True
        Me.optVendLookUP.BackColor = System.Drawing.SystemColors.Control
        Me.optVendLookUP.Checked = True
        Me.optVendLookUP.Cursor = System.Windows.Forms.Cursors.Default
        Me.optVendLookUP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optVendLookUP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optVendLookUP.Location = New System.Drawing.Point(16, 16)
        Me.optVendLookUP.Name = "optVendLookUP"
        Me.optVendLookUP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optVendLookUP.Size = New System.Drawing.Size(102, 18)
        Me.optVendLookUP.TabIndex = 75
        Me.optVendLookUP.TabStop = True
        Me.optVendLookUP.Tag = "optVendLookUP"
        Me.optVendLookUP.Text = "Vendor Look UP"
        Me.optVendLookUP.UseVisualStyleBackColor = False
        Me.optBPAutoApplyByAmt.BackColor = System.Drawing.SystemColors.Control
        Me.optBPAutoApplyByAmt.Cursor = System.Windows.Forms.Cursors.Default
        Me.optBPAutoApplyByAmt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBPAutoApplyByAmt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBPAutoApplyByAmt.Location = New System.Drawing.Point(14, 38)
        Me.optBPAutoApplyByAmt.Name = "optBPAutoApplyByAmt"
        Me.optBPAutoApplyByAmt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optBPAutoApplyByAmt.Size = New System.Drawing.Size(49, 17)
        Me.optBPAutoApplyByAmt.TabIndex = 71
        Me.optBPAutoApplyByAmt.TabStop = True
        Me.optBPAutoApplyByAmt.Tag = "optBPAutoApplyByAmt"
        Me.optBPAutoApplyByAmt.Text = "Auto"
        Me.ToolTip1.SetToolTip(Me.optBPAutoApplyByAmt, "Applies to bill with the same amount (Silver Edition or Better)")
        Me.optBPAutoApplyByAmt.UseVisualStyleBackColor = False
        Me.optBPApplyByTrans.BackColor = System.Drawing.SystemColors.Control
        Me.optBPApplyByTrans.Checked = True
        Me.optBPApplyByTrans.Cursor = System.Windows.Forms.Cursors.Default
        Me.optBPApplyByTrans.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBPApplyByTrans.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBPApplyByTrans.Location = New System.Drawing.Point(14, 17)
        Me.optBPApplyByTrans.Name = "optBPApplyByTrans"
        Me.optBPApplyByTrans.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optBPApplyByTrans.Size = New System.Drawing.Size(73, 17)
        Me.optBPApplyByTrans.TabIndex = 70
        Me.optBPApplyByTrans.TabStop = True
        Me.optBPApplyByTrans.Tag = "optBPApplyByTrans"
        Me.optBPApplyByTrans.Text = "By Trans"
        Me.ToolTip1.SetToolTip(Me.optBPApplyByTrans, "Applies to Bill with same ref no.(Silver Edition or Better)")
        Me.optBPApplyByTrans.UseVisualStyleBackColor = False
        Me.chkDoPartialPayments.AutoSize = True
        Me.chkDoPartialPayments.BackColor = System.Drawing.SystemColors.Control
        Me.chkDoPartialPayments.Checked = True
        Me.chkDoPartialPayments.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDoPartialPayments.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDoPartialPayments.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDoPartialPayments.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDoPartialPayments.Location = New System.Drawing.Point(93, 15)
        Me.chkDoPartialPayments.Name = "chkDoPartialPayments"
        Me.chkDoPartialPayments.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDoPartialPayments.Size = New System.Drawing.Size(178, 18)
        Me.chkDoPartialPayments.TabIndex = 69
        Me.chkDoPartialPayments.Tag = "chkDoPartialPayments"
        Me.chkDoPartialPayments.Text = "Do Bill Partial/Mutlitple Payments"
        Me.ToolTip1.SetToolTip(Me.chkDoPartialPayments, "Auto will allow paying of multiple bills or just partials (Silver Edition or Bett" &
                "er)")
        Me.chkDoPartialPayments.UseVisualStyleBackColor = False
        Me._Frame6_1.BackColor = System.Drawing.SystemColors.Control
        Me._Frame6_1.Controls.Add(Me.chkRPAlphaLUCustNotUsed)
        Me._Frame6_1.Controls.Add(Me.optDoAutoApplyHidden)
        Me._Frame6_1.Controls.Add(Me.optCustLookUPHidden)
        Me._Frame6_1.Controls.Add(Me.chkRPAAHidden)
        Me._Frame6_1.Controls.Add(Me.fraTransIDTypes)
        Me._Frame6_1.Controls.Add(Me.chkRPAAifErrHidden)
        Me._Frame6_1.Controls.Add(Me.optAlphaLookUpHidden)
        Me._Frame6_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Frame6_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Frame6_1.Location = New System.Drawing.Point(14, 182)
        Me._Frame6_1.Name = "_Frame6_1"
        Me._Frame6_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame6_1.Size = New System.Drawing.Size(416, 131)
        Me._Frame6_1.TabIndex = 105
        Me._Frame6_1.TabStop = False
        Me._Frame6_1.Text = "Receive Payments options"
        Me.ToolTip1.SetToolTip(Me._Frame6_1, "(For Testing Only)")
        Me.chkRPAlphaLUCustNotUsed.AutoSize = True
        Me.chkRPAlphaLUCustNotUsed.BackColor = System.Drawing.SystemColors.Control
        Me.chkRPAlphaLUCustNotUsed.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRPAlphaLUCustNotUsed.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRPAlphaLUCustNotUsed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRPAlphaLUCustNotUsed.Location = New System.Drawing.Point(8, 32)
        Me.chkRPAlphaLUCustNotUsed.Name = "chkRPAlphaLUCustNotUsed"
        Me.chkRPAlphaLUCustNotUsed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRPAlphaLUCustNotUsed.Size = New System.Drawing.Size(164, 18)
        Me.chkRPAlphaLUCustNotUsed.TabIndex = 110
        Me.chkRPAlphaLUCustNotUsed.Tag = "chkRPAlphaLUCust"
        Me.chkRPAlphaLUCustNotUsed.Text = "RP Alpha LU Cust NOT USED"
        Me.ToolTip1.SetToolTip(Me.chkRPAlphaLUCustNotUsed, "for testing")
        Me.chkRPAlphaLUCustNotUsed.UseVisualStyleBackColor = False
        Me.chkRPAlphaLUCustNotUsed.Visible = False
        Me.optDoAutoApplyHidden.AutoSize = True
        Me.optDoAutoApplyHidden.BackColor = System.Drawing.SystemColors.Control
        Me.optDoAutoApplyHidden.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDoAutoApplyHidden.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDoAutoApplyHidden.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDoAutoApplyHidden.Location = New System.Drawing.Point(289, 107)
        Me.optDoAutoApplyHidden.Name = "optDoAutoApplyHidden"
        Me.optDoAutoApplyHidden.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDoAutoApplyHidden.Size = New System.Drawing.Size(93, 18)
        Me.optDoAutoApplyHidden.TabIndex = 102
        Me.optDoAutoApplyHidden.TabStop = True
        Me.optDoAutoApplyHidden.Tag = "optDoAutoApply"
        Me.optDoAutoApplyHidden.Text = "Do Auto Apply"
        Me.ToolTip1.SetToolTip(Me.optDoAutoApplyHidden, "(For Testing Only)")
        Me.optDoAutoApplyHidden.UseVisualStyleBackColor = False
        Me.optCustLookUPHidden.AutoSize = True
        Me.optCustLookUPHidden.BackColor = System.Drawing.SystemColors.Control
        Me.optCustLookUPHidden.Checked = True
        Me.optCustLookUPHidden.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCustLookUPHidden.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCustLookUPHidden.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCustLookUPHidden.Location = New System.Drawing.Point(176, 104)
        Me.optCustLookUPHidden.Name = "optCustLookUPHidden"
        Me.optCustLookUPHidden.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCustLookUPHidden.Size = New System.Drawing.Size(89, 18)
        Me.optCustLookUPHidden.TabIndex = 101
        Me.optCustLookUPHidden.TabStop = True
        Me.optCustLookUPHidden.Tag = "optCustLookUP"
        Me.optCustLookUPHidden.Text = "Cust Look UP"
        Me.ToolTip1.SetToolTip(Me.optCustLookUPHidden, "(For Testing Only)")
        Me.optCustLookUPHidden.UseVisualStyleBackColor = False
        Me.chkRPAAHidden.AutoSize = True
        Me.chkRPAAHidden.BackColor = System.Drawing.SystemColors.Control
        Me.chkRPAAHidden.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRPAAHidden.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRPAAHidden.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRPAAHidden.Location = New System.Drawing.Point(8, 48)
        Me.chkRPAAHidden.Name = "chkRPAAHidden"
        Me.chkRPAAHidden.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRPAAHidden.Size = New System.Drawing.Size(54, 18)
        Me.chkRPAAHidden.TabIndex = 109
        Me.chkRPAAHidden.Tag = "chkRPAA"
        Me.chkRPAAHidden.Text = "RPAA"
        Me.ToolTip1.SetToolTip(Me.chkRPAAHidden, "for testing")
        Me.chkRPAAHidden.UseVisualStyleBackColor = False
        Me.chkRPAAHidden.Visible = False
        Me.fraTransIDTypes.BackColor = System.Drawing.SystemColors.Control
        Me.fraTransIDTypes.Controls.Add(Me.optTrnsBothHidden)
        Me.fraTransIDTypes.Controls.Add(Me.optTrnsAlphaHidden)
        Me.fraTransIDTypes.Controls.Add(Me.optTrnsNumericHidden)
        Me.fraTransIDTypes.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraTransIDTypes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraTransIDTypes.Location = New System.Drawing.Point(239, 19)
        Me.fraTransIDTypes.Name = "fraTransIDTypes"
        Me.fraTransIDTypes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraTransIDTypes.Size = New System.Drawing.Size(117, 85)
        Me.fraTransIDTypes.TabIndex = 105
        Me.fraTransIDTypes.TabStop = False
        Me.fraTransIDTypes.Text = "ID Types to do"
        Me.ToolTip1.SetToolTip(Me.fraTransIDTypes, "for testing")
        Me.fraTransIDTypes.Visible = False
        Me.optTrnsBothHidden.AutoSize = True
        Me.optTrnsBothHidden.BackColor = System.Drawing.SystemColors.Control
        Me.optTrnsBothHidden.Cursor = System.Windows.Forms.Cursors.Default
        Me.optTrnsBothHidden.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTrnsBothHidden.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTrnsBothHidden.Location = New System.Drawing.Point(8, 56)
        Me.optTrnsBothHidden.Name = "optTrnsBothHidden"
        Me.optTrnsBothHidden.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optTrnsBothHidden.Size = New System.Drawing.Size(47, 18)
        Me.optTrnsBothHidden.TabIndex = 108
        Me.optTrnsBothHidden.TabStop = True
        Me.optTrnsBothHidden.Tag = "optTrnsBoth"
        Me.optTrnsBothHidden.Text = "Both"
        Me.optTrnsBothHidden.UseVisualStyleBackColor = False
        Me.optTrnsAlphaHidden.AutoSize = True
        Me.optTrnsAlphaHidden.BackColor = System.Drawing.SystemColors.Control
        Me.optTrnsAlphaHidden.Cursor = System.Windows.Forms.Cursors.Default
        Me.optTrnsAlphaHidden.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTrnsAlphaHidden.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTrnsAlphaHidden.Location = New System.Drawing.Point(8, 32)
        Me.optTrnsAlphaHidden.Name = "optTrnsAlphaHidden"
        Me.optTrnsAlphaHidden.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optTrnsAlphaHidden.Size = New System.Drawing.Size(53, 18)
        Me.optTrnsAlphaHidden.TabIndex = 107
        Me.optTrnsAlphaHidden.TabStop = True
        Me.optTrnsAlphaHidden.Tag = "optTrnsAlpha"
        Me.optTrnsAlphaHidden.Text = "Alpha"
        Me.optTrnsAlphaHidden.UseVisualStyleBackColor = False
        Me.optTrnsNumericHidden.AutoSize = True
        Me.optTrnsNumericHidden.BackColor = System.Drawing.SystemColors.Control
        Me.optTrnsNumericHidden.Checked = True
        Me.optTrnsNumericHidden.Cursor = System.Windows.Forms.Cursors.Default
        Me.optTrnsNumericHidden.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTrnsNumericHidden.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTrnsNumericHidden.Location = New System.Drawing.Point(8, 16)
        Me.optTrnsNumericHidden.Name = "optTrnsNumericHidden"
        Me.optTrnsNumericHidden.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optTrnsNumericHidden.Size = New System.Drawing.Size(52, 18)
        Me.optTrnsNumericHidden.TabIndex = 106
        Me.optTrnsNumericHidden.TabStop = True
        Me.optTrnsNumericHidden.Tag = "optTrnsNumeric"
        Me.optTrnsNumericHidden.Text = "Nums"
        Me.optTrnsNumericHidden.UseVisualStyleBackColor = False
        Me.chkRPAAifErrHidden.AutoSize = True
        Me.chkRPAAifErrHidden.BackColor = System.Drawing.SystemColors.Control
        Me.chkRPAAifErrHidden.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRPAAifErrHidden.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRPAAifErrHidden.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRPAAifErrHidden.Location = New System.Drawing.Point(8, 64)
        Me.chkRPAAifErrHidden.Name = "chkRPAAifErrHidden"
        Me.chkRPAAifErrHidden.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRPAAifErrHidden.Size = New System.Drawing.Size(120, 18)
        Me.chkRPAAifErrHidden.TabIndex = 104
        Me.chkRPAAifErrHidden.Tag = "chkRPAAifErr"
        Me.chkRPAAifErrHidden.Text = "RP Auto Apply If Err"
        Me.ToolTip1.SetToolTip(Me.chkRPAAifErrHidden, "for testing")
        Me.chkRPAAifErrHidden.UseVisualStyleBackColor = False
        Me.chkRPAAifErrHidden.Visible = False
        Me.optAlphaLookUpHidden.AutoSize = True
        Me.optAlphaLookUpHidden.BackColor = System.Drawing.SystemColors.Control
        Me.optAlphaLookUpHidden.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAlphaLookUpHidden.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAlphaLookUpHidden.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAlphaLookUpHidden.Location = New System.Drawing.Point(8, 104)
        Me.optAlphaLookUpHidden.Name = "optAlphaLookUpHidden"
        Me.optAlphaLookUpHidden.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAlphaLookUpHidden.Size = New System.Drawing.Size(138, 18)
        Me.optAlphaLookUpHidden.TabIndex = 100
        Me.optAlphaLookUpHidden.TabStop = True
        Me.optAlphaLookUpHidden.Tag = "optAlphaLookUp"
        Me.optAlphaLookUpHidden.Text = "Alpha Look Up Ref num"
        Me.ToolTip1.SetToolTip(Me.optAlphaLookUpHidden, "(For Testing Only)")
        Me.optAlphaLookUpHidden.UseVisualStyleBackColor = False
        Me.chkRPForceInvLU.AutoSize = True
        Me.chkRPForceInvLU.BackColor = System.Drawing.SystemColors.Control
        Me.chkRPForceInvLU.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRPForceInvLU.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRPForceInvLU.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRPForceInvLU.Location = New System.Drawing.Point(6, 88)
        Me.chkRPForceInvLU.Name = "chkRPForceInvLU"
        Me.chkRPForceInvLU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRPForceInvLU.Size = New System.Drawing.Size(135, 32)
        Me.chkRPForceInvLU.TabIndex = 112
        Me.chkRPForceInvLU.Tag = "chkRPForceInvLU"
        Me.chkRPForceInvLU.Text = "Force Invoice# Lookup" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in QuickBooks"
        Me.ToolTip1.SetToolTip(Me.chkRPForceInvLU, resources.GetString("chkRPForceInvLU.ToolTip"))
        Me.chkRPForceInvLU.UseVisualStyleBackColor = False
        Me.chkRPAutoLUAlpha.AutoSize = True
        Me.chkRPAutoLUAlpha.BackColor = System.Drawing.SystemColors.Control
        Me.chkRPAutoLUAlpha.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRPAutoLUAlpha.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRPAutoLUAlpha.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRPAutoLUAlpha.Location = New System.Drawing.Point(185, 88)
        Me.chkRPAutoLUAlpha.Name = "chkRPAutoLUAlpha"
        Me.chkRPAutoLUAlpha.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRPAutoLUAlpha.Size = New System.Drawing.Size(159, 18)
        Me.chkRPAutoLUAlpha.TabIndex = 111
        Me.chkRPAutoLUAlpha.Tag = "chkRPAutoLUAlpha"
        Me.chkRPAutoLUAlpha.Text = "Lookup if Inv # non-numeric"
        Me.ToolTip1.SetToolTip(Me.chkRPAutoLUAlpha, "If paying by Invoice # and the Invoice # is not numerice this will cause a scan by" &
                " all invoices for customer for performance reasons. (For Testing only)")
        Me.chkRPAutoLUAlpha.UseVisualStyleBackColor = False
        Me.cboAccnt3Default.BackColor = System.Drawing.SystemColors.Window
        Me.cboAccnt3Default.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAccnt3Default.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAccnt3Default.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAccnt3Default.Location = New System.Drawing.Point(76, 77)
        Me.cboAccnt3Default.Name = "cboAccnt3Default"
        Me.cboAccnt3Default.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAccnt3Default.Size = New System.Drawing.Size(323, 22)
        Me.cboAccnt3Default.TabIndex = 473
        Me.cboAccnt3Default.Tag = "cboAccnt3Default"
        Me.ToolTip1.SetToolTip(Me.cboAccnt3Default, "Varies per transactions: " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "For BillPayment the acc" &
                "ount to draw from i.e. Bank,  For Customer (Receive Payments) it is the Deposit " &
                "To Account.")
        Me.cboAccnt1Default.BackColor = System.Drawing.SystemColors.Window
        Me.cboAccnt1Default.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAccnt1Default.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAccnt1Default.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAccnt1Default.Location = New System.Drawing.Point(76, 21)
        Me.cboAccnt1Default.Name = "cboAccnt1Default"
        Me.cboAccnt1Default.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAccnt1Default.Size = New System.Drawing.Size(323, 22)
        Me.cboAccnt1Default.TabIndex = 471
        Me.cboAccnt1Default.Tag = "cboAccnt1Default"
        Me.ToolTip1.SetToolTip(Me.cboAccnt1Default, "Varies per transactions: " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "For BillPayment Journal En" &
                "trries overages the Expense Account")
        Me._cboItemExtraType_0.BackColor = System.Drawing.SystemColors.Window
        Me._cboItemExtraType_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboItemExtraType_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboItemExtraType_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboItemExtraType_0.Items.AddRange(New Object() {"", "--Normal Non Tax item --", "TAX"})
        Me._cboItemExtraType_0.Location = New System.Drawing.Point(344, 21)
        Me._cboItemExtraType_0.Name = "_cboItemExtraType_0"
        Me._cboItemExtraType_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboItemExtraType_0.Size = New System.Drawing.Size(47, 22)
        Me._cboItemExtraType_0.TabIndex = 100
        Me._cboItemExtraType_0.Tag = "cboItemExtraType"
        Me.ToolTip1.SetToolTip(Me._cboItemExtraType_0, "Special Type of Item i.e. Tax.   (Gold Edition or Better) (For Testing Only)")
        Me.GroupBox2.Controls.Add(Me._cboItemExtraType_4)
        Me.GroupBox2.Controls.Add(Me._cboItemExtraType_3)
        Me.GroupBox2.Controls.Add(Me._cboItemExtraType_2)
        Me.GroupBox2.Controls.Add(Me._cboItemExtraType_1)
        Me.GroupBox2.Controls.Add(Me.Label49)
        Me.GroupBox2.Controls.Add(Me._cboColItemExtra_0)
        Me.GroupBox2.Controls.Add(Me._cboItemExtraType_0)
        Me.GroupBox2.Controls.Add(Me._cboColItemExtra_1)
        Me.GroupBox2.Controls.Add(Me._cboColItemExtra_2)
        Me.GroupBox2.Controls.Add(Me._cboColItemExtra_3)
        Me.GroupBox2.Controls.Add(Me._cboColItemExtra_4)
        Me.GroupBox2.Controls.Add(Me._chkExtraIaAccnt_0)
        Me.GroupBox2.Controls.Add(Me._chkExtraIaAccnt_1)
        Me.GroupBox2.Controls.Add(Me._chkExtraIaAccnt_2)
        Me.GroupBox2.Controls.Add(Me._chkExtraIaAccnt_3)
        Me.GroupBox2.Controls.Add(Me._chkExtraIaAccnt_4)
        Me.GroupBox2.Controls.Add(Me._txtItemExtra_4)
        Me.GroupBox2.Controls.Add(Me._txtItemExtra_0)
        Me.GroupBox2.Controls.Add(Me._txtItemExtra_3)
        Me.GroupBox2.Controls.Add(Me._txtItemExtra_1)
        Me.GroupBox2.Controls.Add(Me._txtItemExtra_2)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 88)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(415, 174)
        Me.GroupBox2.TabIndex = 101
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Column           Item or Account                 Is Account         Type"
        Me.ToolTip1.SetToolTip(Me.GroupBox2, "Extra column for items / accounts - Gold Edition or Better")
        Me._cboItemExtraType_4.BackColor = System.Drawing.SystemColors.Window
        Me._cboItemExtraType_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboItemExtraType_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboItemExtraType_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboItemExtraType_4.Items.AddRange(New Object() {"", "--Normal Non Tax item --", "TAX"})
        Me._cboItemExtraType_4.Location = New System.Drawing.Point(344, 131)
        Me._cboItemExtraType_4.Name = "_cboItemExtraType_4"
        Me._cboItemExtraType_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboItemExtraType_4.Size = New System.Drawing.Size(47, 22)
        Me._cboItemExtraType_4.TabIndex = 104
        Me._cboItemExtraType_4.Tag = "cboItemExtraType"
        Me.ToolTip1.SetToolTip(Me._cboItemExtraType_4, "Special Type of Item i.e. Tax.   (Gold Edition or Better) (For Testing Only)")
        Me._cboItemExtraType_3.BackColor = System.Drawing.SystemColors.Window
        Me._cboItemExtraType_3.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
#End Region
End Class
