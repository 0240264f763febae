Partial Class frmMain
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()>
 Private Sub InitializeComponentPart5()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
		Me._cboCol_28.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_28.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_28.Location = New System.Drawing.Point(163, 51)
		Me._cboCol_28.Name = "_cboCol_28"
		Me._cboCol_28.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_28.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_28.TabIndex = 72
		Me._cboCol_28.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_28, "SAddr2 - Ship Address Line 2 - (Used on All transactions that support an address f" & "ield)")
		Me._cboCol_27.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_27.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_27.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_27.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_27.Location = New System.Drawing.Point(163, 27)
		Me._cboCol_27.Name = "_cboCol_27"
		Me._cboCol_27.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_27.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_27.TabIndex = 71
		Me._cboCol_27.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_27, "SAddr1 - Ship Address Line 1 - Normally the name (Used on All transactions that su" & "pport an address field)")
		Me._cboCol_26.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_26.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_26.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_26.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_26.Location = New System.Drawing.Point(9, 204)
		Me._cboCol_26.Name = "_cboCol_26"
		Me._cboCol_26.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_26.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_26.TabIndex = 70
		Me._cboCol_26.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_26, "Country - (Used on All transactions that support an address field)")
		Me._cboCol_25.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_25.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_25.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_25.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_25.Location = New System.Drawing.Point(9, 179)
		Me._cboCol_25.Name = "_cboCol_25"
		Me._cboCol_25.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_25.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_25.TabIndex = 69
		Me._cboCol_25.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_25, "Post Code - (Used on All transactions that support an address field)")
		Me._cboCol_24.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_24.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_24.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_24.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_24.Location = New System.Drawing.Point(9, 155)
		Me._cboCol_24.Name = "_cboCol_24"
		Me._cboCol_24.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_24.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_24.TabIndex = 68
		Me._cboCol_24.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_24, "State - or Province (Used on All transactions that support an address field)")
		Me._cboCol_23.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_23.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_23.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_23.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_23.Location = New System.Drawing.Point(9, 128)
		Me._cboCol_23.Name = "_cboCol_23"
		Me._cboCol_23.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_23.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_23.TabIndex = 67
		Me._cboCol_23.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_23, "City- First Billing or only Address line  (Used on All transactions that support " & "an address field)")
		Me._cboCol_22.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_22.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_22.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_22.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_22.Location = New System.Drawing.Point(9, 100)
		Me._cboCol_22.Name = "_cboCol_22"
		Me._cboCol_22.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_22.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_22.TabIndex = 66
		Me._cboCol_22.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_22, "Addr4 - Address Line 4 Billing or only Address line (Used on All transactions tha" & "t support an address field)")
		Me._cboCol_21.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_21.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_21.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_21.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_21.Location = New System.Drawing.Point(9, 76)
		Me._cboCol_21.Name = "_cboCol_21"
		Me._cboCol_21.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_21.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_21.TabIndex = 65
		Me._cboCol_21.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_21, "Addr3 - Address Line 3 Billing or only Address line  (Used on All transactions th" & "at support an address field)")
		Me._cboCol_20.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_20.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_20.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_20.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_20.Location = New System.Drawing.Point(9, 52)
		Me._cboCol_20.Name = "_cboCol_20"
		Me._cboCol_20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_20.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_20.TabIndex = 64
		Me._cboCol_20.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_20, "Addr2 - Address Line 2 Billing or only Address line (Used on All transactions tha" & "t support an address field)")
		Me._cboCol_19.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_19.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_19.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_19.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_19.Location = New System.Drawing.Point(9, 27)
		Me._cboCol_19.Name = "_cboCol_19"
		Me._cboCol_19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_19.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_19.TabIndex = 63
		Me._cboCol_19.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_19, "Addr1 - Address Line First Billing or only Address line normally the name (Used " & "on All transactions that support an address field)")
		Me._lblCboCols_66.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_66.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_66.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_66.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_66.Location = New System.Drawing.Point(266, 32)
		Me._lblCboCols_66.Name = "_lblCboCols_66"
		Me._lblCboCols_66.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_66.Size = New System.Drawing.Size(54, 14)
		Me._lblCboCols_66.TabIndex = 496
		Me._lblCboCols_66.Text = "On Check"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_66, "Name on Check for Vendors")
		Me._lblCboCols_85.AutoSize = True
		Me._lblCboCols_85.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_85.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_85.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_85.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_85.Location = New System.Drawing.Point(73, 228)
		Me._lblCboCols_85.Name = "_lblCboCols_85"
		Me._lblCboCols_85.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_85.Size = New System.Drawing.Size(53, 14)
		Me._lblCboCols_85.TabIndex = 262
		Me._lblCboCols_85.Text = "Free Limit"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_85, "For customer / Vendor Adds")
		Me._lblCboCols_85.Visible = False
		Me._lblCboCols_84.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_84.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_84.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_84.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_84.Location = New System.Drawing.Point(19, 10)
		Me._lblCboCols_84.Name = "_lblCboCols_84"
		Me._lblCboCols_84.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_84.Size = New System.Drawing.Size(50, 17)
		Me._lblCboCols_84.TabIndex = 260
		Me._lblCboCols_84.Text = "Type"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_84, "For customer / Vendor Adds")
		Me._lblCboCols_84.Visible = False
		Me._lblCboCols_80.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_80.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_80.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_80.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_80.Location = New System.Drawing.Point(11, 82)
		Me._lblCboCols_80.Name = "_lblCboCols_80"
		Me._lblCboCols_80.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_80.Size = New System.Drawing.Size(53, 19)
		Me._lblCboCols_80.TabIndex = 256
		Me._lblCboCols_80.Text = "First Nm"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_80, "For customer / Vendor Adds")
		Me._lblCboCols_78.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_78.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_78.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_78.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_78.Location = New System.Drawing.Point(11, 138)
		Me._lblCboCols_78.Name = "_lblCboCols_78"
		Me._lblCboCols_78.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_78.Size = New System.Drawing.Size(57, 18)
		Me._lblCboCols_78.TabIndex = 253
		Me._lblCboCols_78.Text = "Parent"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_78, "Parent name for customers")
		Me._lblCboCols_75.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_75.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_75.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_75.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_75.Location = New System.Drawing.Point(340, 87)
		Me._lblCboCols_75.Name = "_lblCboCols_75"
		Me._lblCboCols_75.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me._lblCboCols_75.Size = New System.Drawing.Size(50, 17)
		Me._lblCboCols_75.TabIndex = 248
		Me._lblCboCols_75.Text = "Fax"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_75, "For customer / Vendor Adds")
		Me._lblCboCols_74.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_74.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_74.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_74.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_74.Location = New System.Drawing.Point(357, 171)
		Me._lblCboCols_74.Name = "_lblCboCols_74"
		Me._lblCboCols_74.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me._lblCboCols_74.Size = New System.Drawing.Size(33, 17)
		Me._lblCboCols_74.TabIndex = 246
		Me._lblCboCols_74.Text = "eMail"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_74, "Email - For customer / Vendor Adds (Used on Customers)")
		Me._lblCboCols_25.AutoSize = True
		Me._lblCboCols_25.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_25.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_25.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_25.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_25.Location = New System.Drawing.Point(103, 179)
		Me._lblCboCols_25.Name = "_lblCboCols_25"
		Me._lblCboCols_25.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_25.Size = New System.Drawing.Size(56, 14)
		Me._lblCboCols_25.TabIndex = 81
		Me._lblCboCols_25.Text = "Post Code"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_25, "Post Code - (Used on All transactions that support an address field)")
		Me._cboCol_39.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_39.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_39.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_39.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_39.Location = New System.Drawing.Point(612, 113)
		Me._cboCol_39.Name = "_cboCol_39"
		Me._cboCol_39.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_39.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_39.TabIndex = 30
		Me._cboCol_39.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_39, "Due date (Used on Invoices). If not present the QuickBooks will calcuate using th" & "e Terms")
		Me._cboCol_38.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_38.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_38.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_38.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_38.Location = New System.Drawing.Point(474, -2)
		Me._cboCol_38.Name = "_cboCol_38"
		Me._cboCol_38.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_38.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_38.TabIndex = 28
		Me._cboCol_38.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_38, "Sales Rep Initials")
		Me._cboCol_38.Visible = False
		Me._cboCol_37.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_37.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_37.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_37.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_37.Location = New System.Drawing.Point(275, 81)
		Me._cboCol_37.Name = "_cboCol_37"
		Me._cboCol_37.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_37.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_37.TabIndex = 21
		Me._cboCol_37.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_37, "Ship Method -  also known as ShipVia  (Used on Invoices, Sales Receipts, Sales or" & "ders, Purchase Orders)")
		Me._cboCol_36.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_36.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_36.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_36.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_36.Location = New System.Drawing.Point(419, 81)
		Me._cboCol_36.Name = "_cboCol_36"
		Me._cboCol_36.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_36.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_36.TabIndex = 20
		Me._cboCol_36.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_36, "Reference Number -  to be created i.e. Invoice Number, Bill #, Check # (Used on A" & "LL)")
		Me._cboCol_35.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_35.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_35.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_35.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_35.Location = New System.Drawing.Point(612, 84)
		Me._cboCol_35.Name = "_cboCol_35"
		Me._cboCol_35.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_35.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_35.TabIndex = 19
		Me._cboCol_35.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_35, "Transaction Date (Used on ALL)")
		Me._lblCboCols_67.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_67.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_67.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_67.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_67.Location = New System.Drawing.Point(6, 124)
		Me._lblCboCols_67.Name = "_lblCboCols_67"
		Me._lblCboCols_67.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_67.Size = New System.Drawing.Size(69, 16)
		Me._lblCboCols_67.TabIndex = 586
		Me._lblCboCols_67.Text = "Break On"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_67, "Break on this field")
		Me._lblCboCols_65.AutoSize = True
		Me._lblCboCols_65.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_65.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_65.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_65.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_65.Location = New System.Drawing.Point(446, 50)
		Me._lblCboCols_65.Name = "_lblCboCols_65"
		Me._lblCboCols_65.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_65.Size = New System.Drawing.Size(140, 14)
		Me._lblCboCols_65.TabIndex = 487
		Me._lblCboCols_65.Text = "Tax Rate/Code Name (Trns)"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_65, "Sales Tax Rate Name for this Transaction")
		Me._lblCboCols_64.AutoSize = True
		Me._lblCboCols_64.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_64.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_64.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_64.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_64.Location = New System.Drawing.Point(13, 77)
		Me._lblCboCols_64.Name = "_lblCboCols_64"
		Me._lblCboCols_64.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_64.Size = New System.Drawing.Size(89, 14)
		Me._lblCboCols_64.TabIndex = 485
		Me._lblCboCols_64.Text = "Tax Code (Entity)"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_64, "Sales Tax Code i.e. Non, Tax, etc.")
		Me._lblCboCols_5.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_5.Location = New System.Drawing.Point(123, 10)
		Me._lblCboCols_5.Name = "_lblCboCols_5"
		Me._lblCboCols_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_5.Size = New System.Drawing.Size(91, 20)
		Me._lblCboCols_5.TabIndex = 483
		Me._lblCboCols_5.Text = "Vendor 1099"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_5, "1099 Vendor")
		Me._lblCboCols_63.AutoSize = True
		Me._lblCboCols_63.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_63.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_63.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_63.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_63.Location = New System.Drawing.Point(6, 11)
		Me._lblCboCols_63.Name = "_lblCboCols_63"
		Me._lblCboCols_63.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_63.Size = New System.Drawing.Size(97, 28)
		Me._lblCboCols_63.TabIndex = 481
		Me._lblCboCols_63.Text = "Message/Memo to " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Customer/Vendor"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_63, "Vendor / Customer Transaction Message/Memo that they can see on transaction")
		Me._lblCboCols_62.AutoSize = True
		Me._lblCboCols_62.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_62.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_62.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_62.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_62.Location = New System.Drawing.Point(678, 54)
		Me._lblCboCols_62.Name = "_lblCboCols_62"
		Me._lblCboCols_62.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_62.Size = New System.Drawing.Size(75, 14)
		Me._lblCboCols_62.TabIndex = 479
		Me._lblCboCols_62.Text = "Sales Tax Amt"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_62, "Sales Tax Amount - (Used on Invoices, Sales Orders, Sales Receipts, Estimates)")
		Me._lblCboCols_60.BackColor = System.Drawing.SystemColors.Control
		Me._lblCboCols_60.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_60.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_60.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_60.Location = New System.Drawing.Point(6, 88)
		Me._lblCboCols_60.Name = "_lblCboCols_60"
		Me._lblCboCols_60.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_60.Size = New System.Drawing.Size(33, 17)
		Me._lblCboCols_60.TabIndex = 455
		Me._lblCboCols_60.Text = "Ref # 2"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_60, "Use this when transaction line is paying this reference # (Used on Invoice+Paymen" & "t only)")
		Me._lblCboCols_56.AutoSize = True
		Me._lblCboCols_56.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_56.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_56.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_56.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_56.Location = New System.Drawing.Point(205, 16)
		Me._lblCboCols_56.Name = "_lblCboCols_56"
		Me._lblCboCols_56.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_56.Size = New System.Drawing.Size(66, 14)
		Me._lblCboCols_56.TabIndex = 438
		Me._lblCboCols_56.Text = "Trans Accnt"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_56, resources.GetString("_lblCboCols_56.ToolTip"))
		Me._lblCboCols_58.AutoSize = True
		Me._lblCboCols_58.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_58.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_58.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_58.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_58.Location = New System.Drawing.Point(10, 84)
		Me._lblCboCols_58.Name = "_lblCboCols_58"
		Me._lblCboCols_58.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_58.Size = New System.Drawing.Size(73, 28)
		Me._lblCboCols_58.TabIndex = 436
		Me._lblCboCols_58.Text = "Job/Project" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "sub customer"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_58, "Job as part of the Customer Name  (Used on ALL AR, Invoices, Estimates, Sales Ord" & "er, Sales Receipt, Receive Payment) ")
		Me._lblCboCols_57.AutoSize = True
		Me._lblCboCols_57.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_57.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_57.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_57.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_57.Location = New System.Drawing.Point(252, 180)
		Me._lblCboCols_57.Name = "_lblCboCols_57"
		Me._lblCboCols_57.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_57.Size = New System.Drawing.Size(94, 14)
		Me._lblCboCols_57.TabIndex = 433
		Me._lblCboCols_57.Text = "Fee Account Type"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_57, "(For Testing Only)")
		Me._lblCboCols_57.Visible = False
		Me._lblCboCols_55.BackColor = System.Drawing.SystemColors.Control
		Me._lblCboCols_55.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_55.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_55.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_55.Location = New System.Drawing.Point(6, 149)
		Me._lblCboCols_55.Name = "_lblCboCols_55"
		Me._lblCboCols_55.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_55.Size = New System.Drawing.Size(44, 17)
		Me._lblCboCols_55.TabIndex = 409
		Me._lblCboCols_55.Text = "Vendor"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_55, "Vendor Name - Break on this field. Vendor Name for Credit Cards - (Used on Credit" & " Card Charge, Credit Card Credit)")
		Me._lblCboCols_54.AutoSize = True
		Me._lblCboCols_54.BackColor = System.Drawing.SystemColors.Control
		Me._lblCboCols_54.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_54.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_54.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_54.Location = New System.Drawing.Point(728, 131)
		Me._lblCboCols_54.Name = "_lblCboCols_54"
		Me._lblCboCols_54.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_54.Size = New System.Drawing.Size(69, 14)
		Me._lblCboCols_54.TabIndex = 404
		Me._lblCboCols_54.Text = "Payment Amt"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_54, "Payment Amt - for Invoice + Payments Only - Gold Edition or Better")
		Me._lblCboCols_73.AutoSize = True
		Me._lblCboCols_73.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_73.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_73.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_73.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_73.Location = New System.Drawing.Point(122, 110)
		Me._lblCboCols_73.Name = "_lblCboCols_73"
		Me._lblCboCols_73.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_73.Size = New System.Drawing.Size(92, 14)
		Me._lblCboCols_73.TabIndex = 244
		Me._lblCboCols_73.Text = "Set To Email Later"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_73, "Can be True, T, Yes, Y, False, F, 0=false, 1=true")
		Me._lblCboCols_72.AutoSize = True
		Me._lblCboCols_72.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_72.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_72.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_72.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_72.Location = New System.Drawing.Point(3, 110)
		Me._lblCboCols_72.Name = "_lblCboCols_72"
		Me._lblCboCols_72.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_72.Size = New System.Drawing.Size(87, 14)
		Me._lblCboCols_72.TabIndex = 242
		Me._lblCboCols_72.Text = "Set to Print Later"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_72, "Can be True, T, Yes, Y, False, F, 0=false, 1=true")
		Me._lblCboCols_69.AutoSize = True
		Me._lblCboCols_69.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_69.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_69.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_69.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_69.Location = New System.Drawing.Point(709, 118)
		Me._lblCboCols_69.Name = "_lblCboCols_69"
		Me._lblCboCols_69.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_69.Size = New System.Drawing.Size(86, 14)
		Me._lblCboCols_69.TabIndex = 117
		Me._lblCboCols_69.Text = "Payment Method"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_69, "Payment Method for Sales Receipts and Payments")
		Me._lblCboCols_43.AutoSize = True
		Me._lblCboCols_43.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_43.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_43.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_43.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_43.Location = New System.Drawing.Point(457, 77)
		Me._lblCboCols_43.Name = "_lblCboCols_43"
		Me._lblCboCols_43.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_43.Size = New System.Drawing.Size(52, 14)
		Me._lblCboCols_43.TabIndex = 88
		Me._lblCboCols_43.Text = "Free PO#"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_43, "PO# - Not the Reference number for POs (use Ref #) (Used on Invoices, Sales Recei" & "pts, Sales Orders, Credit Memos)")
		Me._lblCboCols_43.Visible = False
		Me._lblCboCols_38.AutoSize = True
		Me._lblCboCols_38.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_38.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_38.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_38.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_38.Location = New System.Drawing.Point(433, 4)
		Me._lblCboCols_38.Name = "_lblCboCols_38"
		Me._lblCboCols_38.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_38.Size = New System.Drawing.Size(51, 14)
		Me._lblCboCols_38.TabIndex = 29
		Me._lblCboCols_38.Text = "Free Rep"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_38, "Sales Rep Initials")
		Me._lblCboCols_38.Visible = False
		Me._lblCboCols_36.AutoSize = True
		Me._lblCboCols_36.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_36.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_36.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_36.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_36.Location = New System.Drawing.Point(383, 83)
		Me._lblCboCols_36.Name = "_lblCboCols_36"
		Me._lblCboCols_36.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_36.Size = New System.Drawing.Size(33, 14)
		Me._lblCboCols_36.TabIndex = 26
		Me._lblCboCols_36.Text = "Ref #"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_36, "Reference Number to be created i.e. Invoice Number, Bill #, Check #")
		Me._lblCboCols_35.AutoSize = True
		Me._lblCboCols_35.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_35.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_35.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_35.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_35.Location = New System.Drawing.Point(577, 86)
		Me._lblCboCols_35.Name = "_lblCboCols_35"
		Me._lblCboCols_35.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_35.Size = New System.Drawing.Size(29, 14)
		Me._lblCboCols_35.TabIndex = 25
		Me._lblCboCols_35.Text = "Date"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_35, "Transaction Date")
		Me._lblCboCols_37.AutoSize = True
		Me._lblCboCols_37.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_37.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_37.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_37.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_37.Location = New System.Drawing.Point(195, 89)
		Me._lblCboCols_37.Name = "_lblCboCols_37"
		Me._lblCboCols_37.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_37.Size = New System.Drawing.Size(66, 14)
		Me._lblCboCols_37.TabIndex = 24
		Me._lblCboCols_37.Text = "Ship Method"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_37, "Ship Method also known as ShipVia")
		Me._lblCboCols_17.AutoSize = True
		Me._lblCboCols_17.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_17.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_17.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_17.Location = New System.Drawing.Point(5, 16)
		Me._lblCboCols_17.Name = "_lblCboCols_17"
		Me._lblCboCols_17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_17.Size = New System.Drawing.Size(34, 14)
		Me._lblCboCols_17.TabIndex = 22
		Me._lblCboCols_17.Text = "Name"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_17, "Entity Name for transactions. Varies with transaction type i.e. Customer, Vendor," & " etc.")
		Me.chkConsolidatedInputNO.BackColor = System.Drawing.SystemColors.Control
		Me.chkConsolidatedInputNO.Checked = True
		Me.chkConsolidatedInputNO.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkConsolidatedInputNO.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkConsolidatedInputNO.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkConsolidatedInputNO.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkConsolidatedInputNO.Location = New System.Drawing.Point(6, 210)
		Me.chkConsolidatedInputNO.Name = "chkConsolidatedInputNO"
		Me.chkConsolidatedInputNO.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkConsolidatedInputNO.Size = New System.Drawing.Size(185, 17)
		Me.chkConsolidatedInputNO.TabIndex = 613
		Me.chkConsolidatedInputNO.Tag = "chkConsolidatedInputNO"
		Me.chkConsolidatedInputNO.Text = "Do NOT use Consolidated Input"
		Me.ToolTip1.SetToolTip(Me.chkConsolidatedInputNO, "(Standard Edition or Better)")
		Me.chkConsolidatedInputNO.UseVisualStyleBackColor = False
		Me._chks_18.BackColor = System.Drawing.SystemColors.Control
		Me._chks_18.Cursor = System.Windows.Forms.Cursors.Default
		Me._chks_18.Enabled = False
		Me._chks_18.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chks_18.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chks_18.Location = New System.Drawing.Point(5, 233)
		Me._chks_18.Name = "_chks_18"
		Me._chks_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chks_18.Size = New System.Drawing.Size(121, 17)
		Me._chks_18.TabIndex = 612
		Me._chks_18.Tag = "chks"
		Me._chks_18.Text = "From QuickBooks Report"
		Me.ToolTip1.SetToolTip(Me._chks_18, "Supports Multiple Expense Lines (For Silver Edition or Better) (For Testing Only" &
			")")
		Me._chks_18.UseVisualStyleBackColor = False
		Me.lstOptSettingsPremier.BackColor = System.Drawing.SystemColors.Window
		Me.lstOptSettingsPremier.CheckOnClick = True
		Me.lstOptSettingsPremier.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstOptSettingsPremier.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstOptSettingsPremier.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstOptSettingsPremier.Items.AddRange(New Object() {"Lookup Job if No Name", "Lookup Item by Manuf Part No.", "Lookup Item by Description", "Qty is blank if not numeric", "Turn Off Email if Error", "Lookup Account as sub-account", "Verify Purchase Accounts Immediately"})
		Me.lstOptSettingsPremier.Location = New System.Drawing.Point(372, 223)
		Me.lstOptSettingsPremier.Name = "lstOptSettingsPremier"
		Me.lstOptSettingsPremier.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstOptSettingsPremier.Size = New System.Drawing.Size(296, 64)
		Me.lstOptSettingsPremier.TabIndex = 599
		Me.lstOptSettingsPremier.Tag = "lstOptSettingsPremier"
		Me.ToolTip1.SetToolTip(Me.lstOptSettingsPremier, "(Gold Edition or Better)")
		Me._chks_2.BackColor = System.Drawing.SystemColors.Control
		Me._chks_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._chks_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chks_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chks_2.Location = New System.Drawing.Point(6, 12)
		Me._chks_2.Name = "_chks_2"
		Me._chks_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chks_2.Size = New System.Drawing.Size(196, 33)
		Me._chks_2.TabIndex = 570
		Me._chks_2.Tag = "chks"
		Me._chks_2.Text = "Check Inventory and warn if not enough"
		Me.ToolTip1.SetToolTip(Me._chks_2, "Generates a warning if not enough and skips item (Silver Edition or better)")
		Me._chks_2.UseVisualStyleBackColor = False
		Me.cboShipMethod.BackColor = System.Drawing.SystemColors.Window
		Me.cboShipMethod.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboShipMethod.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboShipMethod.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboShipMethod.Location = New System.Drawing.Point(6, 68)
		Me.cboShipMethod.Name = "cboShipMethod"
		Me.cboShipMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboShipMethod.Size = New System.Drawing.Size(185, 22)
		Me.cboShipMethod.TabIndex = 569
		Me.cboShipMethod.Tag = "cboShipMethod"
		Me.ToolTip1.SetToolTip(Me.cboShipMethod, "(Silver Edition)")
		Me.chkAddMethods.BackColor = System.Drawing.SystemColors.Control
		Me.chkAddMethods.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAddMethods.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAddMethods.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAddMethods.Location = New System.Drawing.Point(3, 102)
		Me.chkAddMethods.Name = "chkAddMethods"
		Me.chkAddMethods.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAddMethods.Size = New System.Drawing.Size(201, 17)
		Me.chkAddMethods.TabIndex = 568
		Me.chkAddMethods.Tag = "chkAddMethods"
		Me.chkAddMethods.Text = "Add Payment and Ship Methods"
		Me.ToolTip1.SetToolTip(Me.chkAddMethods, "Add Ship and Payment Methods in not in QuickBooks (For Testing Only)")
		Me.chkAddMethods.UseVisualStyleBackColor = False
		Me.chkAddTerms.BackColor = System.Drawing.SystemColors.Control
		Me.chkAddTerms.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAddTerms.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAddTerms.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAddTerms.Location = New System.Drawing.Point(2, 117)
		Me.chkAddTerms.Name = "chkAddTerms"
		Me.chkAddTerms.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAddTerms.Size = New System.Drawing.Size(201, 17)
		Me.chkAddTerms.TabIndex = 567
		Me.chkAddTerms.Tag = "chkAddTerms"
		Me.chkAddTerms.Text = "Add Terms Name"
		Me.ToolTip1.SetToolTip(Me.chkAddTerms, "Add Terms Name Only  (For Testing Only)")
		Me.chkAddTerms.UseVisualStyleBackColor = False
		Me.fraPersonal.BackColor = System.Drawing.SystemColors.Control
		Me.fraPersonal.Controls.Add(Me._lblCboCols_105)
		Me.fraPersonal.Controls.Add(Me._cboCol_106)
		Me.fraPersonal.Controls.Add(Me._lblCboCols_106)
		Me.fraPersonal.Controls.Add(Me._cboCol_105)
		Me.fraPersonal.Controls.Add(Me._lblCboCols_104)
		Me.fraPersonal.Controls.Add(Me._cboCol_104)
		Me.fraPersonal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraPersonal.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraPersonal.Location = New System.Drawing.Point(701, 15)
		Me.fraPersonal.Name = "fraPersonal"
		Me.fraPersonal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraPersonal.Size = New System.Drawing.Size(192, 118)
		Me.fraPersonal.TabIndex = 287
		Me.fraPersonal.TabStop = False
		Me.fraPersonal.Text = "Employee Personal"
		Me.ToolTip1.SetToolTip(Me.fraPersonal, "(For Testing Only)")
		Me._lblCboCols_105.AutoSize = True
		Me._lblCboCols_105.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_105.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_105.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_105.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_105.Location = New System.Drawing.Point(9, 46)
		Me._lblCboCols_105.Name = "_lblCboCols_105"
		Me._lblCboCols_105.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_105.Size = New System.Drawing.Size(66, 14)
		Me._lblCboCols_105.TabIndex = 613
		Me._lblCboCols_105.Text = "Emp Gender"
		Me._cboCol_106.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_106.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_106.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboCol_106.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_106.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_106.Location = New System.Drawing.Point(84, 70)
		Me._cboCol_106.Name = "_cboCol_106"
		Me._cboCol_106.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_106.Size = New System.Drawing.Size(90, 22)
		Me._cboCol_106.TabIndex = 291
		Me._cboCol_106.Tag = "cboCol"
		Me._lblCboCols_106.AutoSize = True
		Me._lblCboCols_106.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_106.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_106.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_106.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_106.Location = New System.Drawing.Point(9, 70)
		Me._lblCboCols_106.Name = "_lblCboCols_106"
		Me._lblCboCols_106.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_106.Size = New System.Drawing.Size(52, 14)
		Me._lblCboCols_106.TabIndex = 614
		Me._lblCboCols_106.Text = "Emp DOB"
		Me._cboCol_105.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_105.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_105.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboCol_105.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_105.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_105.Location = New System.Drawing.Point(84, 46)
		Me._cboCol_105.Name = "_cboCol_105"
		Me._cboCol_105.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_105.Size = New System.Drawing.Size(90, 22)
		Me._cboCol_105.TabIndex = 290
		Me._cboCol_105.Tag = "cboCol"
		Me._lblCboCols_104.AutoSize = True
		Me._lblCboCols_104.BackColor = System.Drawing.Color.Transparent
		Me._lblCboCols_104.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_104.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_104.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_104.Location = New System.Drawing.Point(9, 24)
		Me._lblCboCols_104.Name = "_lblCboCols_104"
		Me._lblCboCols_104.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_104.Size = New System.Drawing.Size(36, 14)
		Me._lblCboCols_104.TabIndex = 612
		Me._lblCboCols_104.Text = "Emp #"
		Me._cboCol_104.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_104.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_104.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboCol_104.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_104.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_104.Location = New System.Drawing.Point(84, 22)
		Me._cboCol_104.Name = "_cboCol_104"
		Me._cboCol_104.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_104.Size = New System.Drawing.Size(90, 22)
		Me._cboCol_104.TabIndex = 288
		Me._cboCol_104.Tag = "cboCol"
		Me._cboCol_97.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_97.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_97.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboCol_97.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_97.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_97.Location = New System.Drawing.Point(103, 98)
		Me._cboCol_97.Name = "_cboCol_97"
		Me._cboCol_97.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_97.Size = New System.Drawing.Size(90, 22)
		Me._cboCol_97.TabIndex = 358
		Me._cboCol_97.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_97, "(For Silver Edition or Better)")
		Me._cboCol_96.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_96.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_96.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboCol_96.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_96.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_96.Location = New System.Drawing.Point(3, 98)
		Me._cboCol_96.Name = "_cboCol_96"
		Me._cboCol_96.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_96.Size = New System.Drawing.Size(90, 22)
		Me._cboCol_96.TabIndex = 357
		Me._cboCol_96.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_96, "(For Silver Edition or Better)")
		Me._cboCol_95.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_95.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_95.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboCol_95.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_95.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_95.Location = New System.Drawing.Point(106, 48)
		Me._cboCol_95.Name = "_cboCol_95"
		Me._cboCol_95.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_95.Size = New System.Drawing.Size(90, 22)
		Me._cboCol_95.TabIndex = 355
		Me._cboCol_95.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_95, "(For Silver Edition or Better)")
		Me._Frame6_2.BackColor = System.Drawing.SystemColors.Control
		Me._Frame6_2.Controls.Add(Me._optCCExpiredErr_3)
		Me._Frame6_2.Controls.Add(Me._optCCExpiredErr_2)
		Me._Frame6_2.Controls.Add(Me._optCCExpiredErr_1)
		Me._Frame6_2.Controls.Add(Me._optCCExpiredErr_0)
		Me._Frame6_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Frame6_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Frame6_2.Location = New System.Drawing.Point(518, 9)
		Me._Frame6_2.Name = "_Frame6_2"
		Me._Frame6_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Frame6_2.Size = New System.Drawing.Size(129, 113)
		Me._Frame6_2.TabIndex = 350
		Me._Frame6_2.TabStop = False
		Me._Frame6_2.Text = "Expired Credit Card is"
		Me.ToolTip1.SetToolTip(Me._Frame6_2, "Expired Expiration dates can NOT be put into QuickBooks")
		Me._optCCExpiredErr_3.BackColor = System.Drawing.SystemColors.Control
		Me._optCCExpiredErr_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._optCCExpiredErr_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optCCExpiredErr_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optCCExpiredErr_3.Location = New System.Drawing.Point(8, 98)
		Me._optCCExpiredErr_3.Name = "_optCCExpiredErr_3"
		Me._optCCExpiredErr_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optCCExpiredErr_3.Size = New System.Drawing.Size(65, 17)
		Me._optCCExpiredErr_3.TabIndex = 354
		Me._optCCExpiredErr_3.TabStop = True
		Me._optCCExpiredErr_3.Tag = "optCCExpiredErr"
		Me._optCCExpiredErr_3.Text = "Info"
		Me.ToolTip1.SetToolTip(Me._optCCExpiredErr_3, "Info Message - Customer and Order WILL BE IMPORTED (Silver Edition or Better)")
		Me._optCCExpiredErr_3.UseVisualStyleBackColor = False
		Me._optCCExpiredErr_2.BackColor = System.Drawing.SystemColors.Control
		Me._optCCExpiredErr_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._optCCExpiredErr_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optCCExpiredErr_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optCCExpiredErr_2.Location = New System.Drawing.Point(8, 74)
		Me._optCCExpiredErr_2.Name = "_optCCExpiredErr_2"
		Me._optCCExpiredErr_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optCCExpiredErr_2.Size = New System.Drawing.Size(73, 17)
		Me._optCCExpiredErr_2.TabIndex = 353
		Me._optCCExpiredErr_2.TabStop = True
		Me._optCCExpiredErr_2.Tag = "optCCExpiredErr"
		Me._optCCExpiredErr_2.Text = "Warning"
		Me.ToolTip1.SetToolTip(Me._optCCExpiredErr_2, "Warning Messages - Customerand Order WILL BE IMPORTED (Silver Edition or Better)")
		Me._optCCExpiredErr_2.UseVisualStyleBackColor = False
		Me._optCCExpiredErr_1.BackColor = System.Drawing.SystemColors.Control
		Me._optCCExpiredErr_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optCCExpiredErr_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optCCExpiredErr_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optCCExpiredErr_1.Location = New System.Drawing.Point(8, 50)
		Me._optCCExpiredErr_1.Name = "_optCCExpiredErr_1"
		Me._optCCExpiredErr_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optCCExpiredErr_1.Size = New System.Drawing.Size(65, 17)
		Me._optCCExpiredErr_1.TabIndex = 352
		Me._optCCExpiredErr_1.TabStop = True
		Me._optCCExpiredErr_1.Tag = "optCCExpiredErr"
		Me._optCCExpiredErr_1.Text = "Error"
		Me.ToolTip1.SetToolTip(Me._optCCExpiredErr_1, "Error Message - Custom's CC# info WILL NO be IMPORTED / Order WILL NOT IMPORTED " &
			" (Silver Edition or Better)")
		Me._optCCExpiredErr_1.UseVisualStyleBackColor = False
		Me._optCCExpiredErr_0.BackColor = System.Drawing.SystemColors.Control
		Me._optCCExpiredErr_0.Checked = True
		Me._optCCExpiredErr_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optCCExpiredErr_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
	End Sub
#End Region 
End Class
