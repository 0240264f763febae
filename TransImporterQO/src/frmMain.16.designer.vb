Partial Class frmMain
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart8()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.grpCustomFlds.Controls.Add(Label6)
        Me.grpCustomFlds.Controls.Add(Label5)
        Me.grpCustomFlds.Controls.Add(_cboCFCust_2)
        Me.grpCustomFlds.Controls.Add(_cboCol_148)
        Me.grpCustomFlds.Controls.Add(_lblCboCols_148)
        Me.grpCustomFlds.Controls.Add(_cboCFCust_1)
        Me.grpCustomFlds.Controls.Add(_cboCol_147)
        Me.grpCustomFlds.Controls.Add(_lblCboCols_147)
        Me.grpCustomFlds.Controls.Add(_cboCFCust_0)
        Me.grpCustomFlds.Controls.Add(_cboCol_146)
        Me.grpCustomFlds.Controls.Add(_lblCboCols_146)
        Me.grpCustomFlds.Location = New System.Drawing.Point(9, 170)
        Me.grpCustomFlds.Name = "grpCustomFlds"
        Me.grpCustomFlds.Size = New System.Drawing.Size(880, 68)
        Me.grpCustomFlds.TabIndex = 654
        Me.grpCustomFlds.TabStop = False
        Me.grpCustomFlds.Text = "Custom Fields"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(253, 38)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(99, 14)
        Me.Label7.TabIndex = 653
        Me.Label7.Text = "Custom Fld Name 2"
        Me.ToolTip1.SetToolTip(Me.Label7, "Custom Field Name in QuickBooks")
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(3, 41)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(99, 14)
        Me.Label6.TabIndex = 652
        Me.Label6.Text = "Custom Fld Name 1"
        Me.ToolTip1.SetToolTip(Me.Label6, "Custom Field Name in QuickBooks")
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(508, 38)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(99, 14)
        Me.Label5.TabIndex = 651
        Me.Label5.Text = "Custom Fld Name 3"
        Me.ToolTip1.SetToolTip(Me.Label5, "Custom Field Name in QuickBooks")
        '
        '_cboCFCust_2
        '
        Me._cboCFCust_2.BackColor = System.Drawing.SystemColors.Window
        Me._cboCFCust_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCFCust_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCFCust_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCFCust_2.Location = New System.Drawing.Point(612, 38)
        Me._cboCFCust_2.Name = "_cboCFCust_2"
        Me._cboCFCust_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCFCust_2.Size = New System.Drawing.Size(129, 22)
        Me._cboCFCust_2.TabIndex = 650
        Me._cboCFCust_2.Tag = "cboCFCust"
        Me.ToolTip1.SetToolTip(Me._cboCFCust_2, "Custom field name in QuickBooks")
        '
        '_cboCol_148
        '
        Me._cboCol_148.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_148.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_148.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_148.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_148.Location = New System.Drawing.Point(612, 10)
        Me._cboCol_148.Name = "_cboCol_148"
        Me._cboCol_148.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_148.Size = New System.Drawing.Size(88, 22)
        Me._cboCol_148.TabIndex = 649
        Me._cboCol_148.Tag = "cboCol"
        Me.ToolTip1.SetToolTip(Me._cboCol_148, "Custom Field 1")
        '
        '_lblCboCols_148
        '
        Me._lblCboCols_148.AutoSize = True
        Me._lblCboCols_148.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_148.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_148.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_148.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_148.Location = New System.Drawing.Point(508, 13)
        Me._lblCboCols_148.Name = "_lblCboCols_148"
        Me._lblCboCols_148.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_148.Size = New System.Drawing.Size(69, 14)
        Me._lblCboCols_148.TabIndex = 648
        Me._lblCboCols_148.Text = "Custom Fld 3"
        Me.ToolTip1.SetToolTip(Me._lblCboCols_148, "Custom Field 1  File Column")
        '
        '_cboCFCust_1
        '
        Me._cboCFCust_1.BackColor = System.Drawing.SystemColors.Window
        Me._cboCFCust_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCFCust_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCFCust_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCFCust_1.Location = New System.Drawing.Point(354, 38)
        Me._cboCFCust_1.Name = "_cboCFCust_1"
        Me._cboCFCust_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCFCust_1.Size = New System.Drawing.Size(129, 22)
        Me._cboCFCust_1.TabIndex = 647
        Me._cboCFCust_1.Tag = "cboCFCust"
        Me.ToolTip1.SetToolTip(Me._cboCFCust_1, "Custom field name in QuickBooks")
        '
        '_cboCol_147
        '
        Me._cboCol_147.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_147.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_147.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_147.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_147.Location = New System.Drawing.Point(354, 10)
        Me._cboCol_147.Name = "_cboCol_147"
        Me._cboCol_147.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_147.Size = New System.Drawing.Size(88, 22)
        Me._cboCol_147.TabIndex = 646
        Me._cboCol_147.Tag = "cboCol"
        Me.ToolTip1.SetToolTip(Me._cboCol_147, "Custom Field 1")
        '
        '_lblCboCols_147
        '
        Me._lblCboCols_147.AutoSize = True
        Me._lblCboCols_147.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_147.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_147.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_147.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_147.Location = New System.Drawing.Point(253, 13)
        Me._lblCboCols_147.Name = "_lblCboCols_147"
        Me._lblCboCols_147.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_147.Size = New System.Drawing.Size(69, 14)
        Me._lblCboCols_147.TabIndex = 645
        Me._lblCboCols_147.Text = "Custom Fld 2"
        Me.ToolTip1.SetToolTip(Me._lblCboCols_147, "Custom Field 2 File Column")
        '
        '_cboCFCust_0
        '
        Me._cboCFCust_0.BackColor = System.Drawing.SystemColors.Window
        Me._cboCFCust_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCFCust_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCFCust_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCFCust_0.Location = New System.Drawing.Point(118, 38)
        Me._cboCFCust_0.Name = "_cboCFCust_0"
        Me._cboCFCust_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCFCust_0.Size = New System.Drawing.Size(129, 22)
        Me._cboCFCust_0.TabIndex = 644
        Me._cboCFCust_0.Tag = "cboCFCust"
        Me.ToolTip1.SetToolTip(Me._cboCFCust_0, "Custom field name in QuickBooks")
        '
        '_cboCol_146
        '
        Me._cboCol_146.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_146.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_146.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_146.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_146.Location = New System.Drawing.Point(120, 10)
        Me._cboCol_146.Name = "_cboCol_146"
        Me._cboCol_146.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_146.Size = New System.Drawing.Size(88, 22)
        Me._cboCol_146.TabIndex = 643
        Me._cboCol_146.Tag = "cboCol"
        Me.ToolTip1.SetToolTip(Me._cboCol_146, "Custom Field 1")
        '
        '_lblCboCols_146
        '
        Me._lblCboCols_146.AutoSize = True
        Me._lblCboCols_146.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_146.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_146.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_146.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_146.Location = New System.Drawing.Point(6, 18)
        Me._lblCboCols_146.Name = "_lblCboCols_146"
        Me._lblCboCols_146.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_146.Size = New System.Drawing.Size(69, 14)
        Me._lblCboCols_146.TabIndex = 642
        Me._lblCboCols_146.Text = "Custom Fld 1"
        Me.ToolTip1.SetToolTip(Me._lblCboCols_146, "Custom Field 1  File Column")
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label80.Location = New System.Drawing.Point(3, 264)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(743, 38)
        Me.Label80.TabIndex = 641
        Me.Label80.Text = resources.GetString("Label80.Text")
        Me.Label80.Visible = False
        '
        '_lblCboCols_125
        '
        Me._lblCboCols_125.AutoSize = True
        Me._lblCboCols_125.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_125.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_125.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_125.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_125.Location = New System.Drawing.Point(195, 113)
        Me._lblCboCols_125.Name = "_lblCboCols_125"
        Me._lblCboCols_125.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_125.Size = New System.Drawing.Size(69, 14)
        Me._lblCboCols_125.TabIndex = 640
        Me._lblCboCols_125.Text = "TrackingNum"
        Me.ToolTip1.SetToolTip(Me._lblCboCols_125, "Tracking Number")
        '
        '_cboCol_125
        '
        Me._cboCol_125.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_125.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_125.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_125.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_125.Location = New System.Drawing.Point(275, 109)
        Me._cboCol_125.Name = "_cboCol_125"
        Me._cboCol_125.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_125.Size = New System.Drawing.Size(88, 22)
        Me._cboCol_125.TabIndex = 639
        Me._cboCol_125.Tag = "cboCol"
        Me.ToolTip1.SetToolTip(Me._cboCol_125, "Tracking Number")
        '
        '_cboCol_124
        '
        Me._cboCol_124.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_124.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_124.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_124.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_124.Location = New System.Drawing.Point(652, 15)
        Me._cboCol_124.Name = "_cboCol_124"
        Me._cboCol_124.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_124.Size = New System.Drawing.Size(88, 22)
        Me._cboCol_124.TabIndex = 637
        Me._cboCol_124.Tag = "cboCol"
        Me.ToolTip1.SetToolTip(Me._cboCol_124, "Department / Location / Division ")
        '
        '_lblCboCols_124
        '
        Me._lblCboCols_124.AutoSize = True
        Me._lblCboCols_124.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_124.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_124.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_124.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_124.Location = New System.Drawing.Point(545, 19)
        Me._lblCboCols_124.Name = "_lblCboCols_124"
        Me._lblCboCols_124.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_124.Size = New System.Drawing.Size(91, 14)
        Me._lblCboCols_124.TabIndex = 638
        Me._lblCboCols_124.Text = "Dept/Location/Div"
        Me.ToolTip1.SetToolTip(Me._lblCboCols_124, "Department/Location may be classed several things according to your QuickBooks se" &
        "ttings")
        '
        'chkFilterSkipIfFound
        '
        Me.chkFilterSkipIfFound.AutoSize = True
        Me.chkFilterSkipIfFound.Location = New System.Drawing.Point(586, 142)
        Me.chkFilterSkipIfFound.Name = "chkFilterSkipIfFound"
        Me.chkFilterSkipIfFound.Size = New System.Drawing.Size(107, 20)
        Me.chkFilterSkipIfFound.TabIndex = 636
        Me.chkFilterSkipIfFound.Text = "Skip if found"
        Me.ToolTip1.SetToolTip(Me.chkFilterSkipIfFound, "Skip if found otherwise accepts if found")
        Me.chkFilterSkipIfFound.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.SystemColors.Control
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(379, 139)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(40, 28)
        Me.Label18.TabIndex = 635
        Me.Label18.Text = "Filter " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Values"
        '
        'txtFilterValues
        '
        Me.txtFilterValues.Location = New System.Drawing.Point(419, 143)
        Me.txtFilterValues.Name = "txtFilterValues"
        Me.txtFilterValues.Size = New System.Drawing.Size(161, 22)
        Me.txtFilterValues.TabIndex = 634
        Me.txtFilterValues.Tag = "txtFilterValues"
        Me.ToolTip1.SetToolTip(Me.txtFilterValues, "Filter values separated by a comma")
        '
        '_lblCboCols_123
        '
        Me._lblCboCols_123.AutoSize = True
        Me._lblCboCols_123.BackColor = System.Drawing.SystemColors.Control
        Me._lblCboCols_123.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_123.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_123.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_123.Location = New System.Drawing.Point(235, 148)
        Me._lblCboCols_123.Name = "_lblCboCols_123"
        Me._lblCboCols_123.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_123.Size = New System.Drawing.Size(30, 14)
        Me._lblCboCols_123.TabIndex = 633
        Me._lblCboCols_123.Text = "Filter"
        '
        '_cboCol_123
        '
        Me._cboCol_123.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_123.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_123.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_123.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_123.Location = New System.Drawing.Point(275, 145)
        Me._cboCol_123.Name = "_cboCol_123"
        Me._cboCol_123.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_123.Size = New System.Drawing.Size(88, 22)
        Me._cboCol_123.TabIndex = 632
        Me._cboCol_123.Tag = "cboCol"
        Me.ToolTip1.SetToolTip(Me._cboCol_123, "First Name -  (Used on Customers, Vendors, Employees)")
        '
        '_cboCol_119
        '
        Me._cboCol_119.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_119.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_119.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_119.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_119.Location = New System.Drawing.Point(794, 13)
        Me._cboCol_119.Name = "_cboCol_119"
        Me._cboCol_119.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_119.Size = New System.Drawing.Size(88, 22)
        Me._cboCol_119.TabIndex = 593
        Me._cboCol_119.Tag = "cboCol"
        Me.ToolTip1.SetToolTip(Me._cboCol_119, "Purchase Order DropShip Ship to Customer name (Silver Edition or Better)")
        '
        '_lblCboCols_119
        '
        Me._lblCboCols_119.AutoSize = True
        Me._lblCboCols_119.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_119.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_119.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_119.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_119.Location = New System.Drawing.Point(746, 16)
        Me._lblCboCols_119.Name = "_lblCboCols_119"
        Me._lblCboCols_119.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_119.Size = New System.Drawing.Size(42, 14)
        Me._lblCboCols_119.TabIndex = 594
        Me._lblCboCols_119.Text = "Ship To"
        Me.ToolTip1.SetToolTip(Me._lblCboCols_119, "For Purchase Orders. Drop Ship Custom Name - Silver Edition or Better")
        '
        '_cboCol_116
        '
        Me._cboCol_116.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_116.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_116.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_116.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_116.Location = New System.Drawing.Point(275, 50)
        Me._cboCol_116.Name = "_cboCol_116"
        Me._cboCol_116.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_116.Size = New System.Drawing.Size(88, 22)
        Me._cboCol_116.TabIndex = 591
        Me._cboCol_116.Tag = "cboCol"
        Me.ToolTip1.SetToolTip(Me._cboCol_116, "For Receive Payments DepositTo Accnt if Trans Accnt is not specified" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "For Sales Receipt this is the Deposit" &
        " To Accnt")
        '
        '_lblCboCols_116
        '
        Me._lblCboCols_116.AutoSize = True
        Me._lblCboCols_116.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_116.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_116.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_116.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_116.Location = New System.Drawing.Point(214, 44)
        Me._lblCboCols_116.Name = "_lblCboCols_116"
        Me._lblCboCols_116.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_116.Size = New System.Drawing.Size(55, 28)
        Me._lblCboCols_116.TabIndex = 592
        Me._lblCboCols_116.Text = "Accnt" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Depost To"
        Me._lblCboCols_116.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me._lblCboCols_116, "For Receive Payments DepositTo Accnt if Trans Accnt is not specified" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "For Sales Receipt this is the Deposit" &
        " To Accnt")
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(5, 242)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(646, 16)
        Me.Label27.TabIndex = 590
        Me.Label27.Text = "Some fields common to the Entity (i.e. Customer/Vendor) and the transaction will " &
        "be on the Entity tab"
        '
        '_cboCol_67
        '
        Me._cboCol_67.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_67.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_67.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_67.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_67.Location = New System.Drawing.Point(89, 118)
        Me._cboCol_67.Name = "_cboCol_67"
        Me._cboCol_67.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_67.Size = New System.Drawing.Size(88, 22)
        Me._cboCol_67.TabIndex = 587
        Me._cboCol_67.Tag = "cboCol"
        Me.ToolTip1.SetToolTip(Me._cboCol_67, "Any value in the file that when changed will cause a break and a transaction to b" &
        "e created")
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.SystemColors.WindowText
        Me.Label21.Location = New System.Drawing.Point(10, 77)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(900, 2)
        Me.Label21.TabIndex = 589
        '
        '_cboCol_58
        '
        Me._cboCol_58.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_58.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_58.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_58.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_58.Location = New System.Drawing.Point(89, 86)
        Me._cboCol_58.Name = "_cboCol_58"
        Me._cboCol_58.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_58.Size = New System.Drawing.Size(88, 22)
        Me._cboCol_58.TabIndex = 435
        Me._cboCol_58.Tag = "cboCol"
        Me.ToolTip1.SetToolTip(Me._cboCol_58, "Project Name / Sub customer")
        '
        '_lblCboCols_39
        '
        Me._lblCboCols_39.AutoSize = True
        Me._lblCboCols_39.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_39.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_39.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_39.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_39.Location = New System.Drawing.Point(555, 113)
        Me._lblCboCols_39.Name = "_lblCboCols_39"
        Me._lblCboCols_39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_39.Size = New System.Drawing.Size(51, 14)
        Me._lblCboCols_39.TabIndex = 31
        Me._lblCboCols_39.Text = "Due Date"
        '
        '_lblCboCols_40
        '
        Me._lblCboCols_40.AutoSize = True
        Me._lblCboCols_40.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_40.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_40.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_40.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_40.Location = New System.Drawing.Point(742, 86)
        Me._lblCboCols_40.Name = "_lblCboCols_40"
        Me._lblCboCols_40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_40.Size = New System.Drawing.Size(53, 14)
        Me._lblCboCols_40.TabIndex = 33
        Me._lblCboCols_40.Text = "Ship Date"
        '
        '_lblCboCols_41
        '
        Me._lblCboCols_41.AutoSize = True
        Me._lblCboCols_41.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_41.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_41.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_41.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_41.Location = New System.Drawing.Point(380, 111)
        Me._lblCboCols_41.Name = "_lblCboCols_41"
        Me._lblCboCols_41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_41.Size = New System.Drawing.Size(36, 14)
        Me._lblCboCols_41.TabIndex = 35
        Me._lblCboCols_41.Text = "Terms"
        '
        '_lblCboCols_46
        '
        Me._lblCboCols_46.AutoSize = True
        Me._lblCboCols_46.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_46.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_46.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_46.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_46.Location = New System.Drawing.Point(379, 15)
        Me._lblCboCols_46.Name = "_lblCboCols_46"
        Me._lblCboCols_46.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_46.Size = New System.Drawing.Size(67, 14)
        Me._lblCboCols_46.TabIndex = 94
        Me._lblCboCols_46.Text = "Class (Trns)"
        Me.ToolTip1.SetToolTip(Me._lblCboCols_46, "Class on Transaction Level")
        '
        '_cboCol_41
        '
        Me._cboCol_41.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_41.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_41.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_41.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_41.Location = New System.Drawing.Point(419, 109)
        Me._cboCol_41.Name = "_cboCol_41"
        Me._cboCol_41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_41.Size = New System.Drawing.Size(88, 22)
        Me._cboCol_41.TabIndex = 34
        Me._cboCol_41.Tag = "cboCol"
        '
        '_cboCol_40
        '
        Me._cboCol_40.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_40.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_40.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_40.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_40.Location = New System.Drawing.Point(801, 86)
        Me._cboCol_40.Name = "_cboCol_40"
        Me._cboCol_40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_40.Size = New System.Drawing.Size(88, 22)
        Me._cboCol_40.TabIndex = 32
        Me._cboCol_40.Tag = "cboCol"
        Me.ToolTip1.SetToolTip(Me._cboCol_40, "Shipping date usually used on Invoices")
        '
        '_cboCol_17
        '
        Me._cboCol_17.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_17.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_17.Location = New System.Drawing.Point(45, 16)
        Me._cboCol_17.Name = "_cboCol_17"
        Me._cboCol_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_17.Size = New System.Drawing.Size(88, 22)
        Me._cboCol_17.TabIndex = 17
        Me._cboCol_17.Tag = "cboCol"
        Me.ToolTip1.SetToolTip(Me._cboCol_17, "Entity name i.e. Customer, Vendor depending upon transction type")
        '
        '_lblCboCols_99
        '
        Me._lblCboCols_99.AutoSize = True
        Me._lblCboCols_99.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_99.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_99.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_99.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_99.Location = New System.Drawing.Point(488, 163)
        Me._lblCboCols_99.Name = "_lblCboCols_99"
        Me._lblCboCols_99.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_99.Size = New System.Drawing.Size(29, 14)
        Me._lblCboCols_99.TabIndex = 606
        Me._lblCboCols_99.Text = "Free"
        Me.ToolTip1.SetToolTip(Me._lblCboCols_99, "(For Testing Only)")
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(11, 111)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(53, 19)
        Me.Label20.TabIndex = 498
        Me.Label20.Text = "Last Nm"
        Me.ToolTip1.SetToolTip(Me.Label20, "For customer / Vendor Adds")
        '
        '_lblCboCols_82
        '
        Me._lblCboCols_82.AutoSize = True
        Me._lblCboCols_82.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_82.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_82.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_82.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_82.Location = New System.Drawing.Point(271, 84)
        Me._lblCboCols_82.Name = "_lblCboCols_82"
        Me._lblCboCols_82.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_82.Size = New System.Drawing.Size(37, 14)
        Me._lblCboCols_82.TabIndex = 499
        Me._lblCboCols_82.Text = "Middle"
        Me.ToolTip1.SetToolTip(Me._lblCboCols_82, "For customer / Vendor Adds")
        '
        '_lblCboCols_152
        '
        Me._lblCboCols_152.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_152.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_152.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_152.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_152.Location = New System.Drawing.Point(11, 190)
        Me._lblCboCols_152.Name = "_lblCboCols_152"
        Me._lblCboCols_152.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_152.Size = New System.Drawing.Size(63, 18)
        Me._lblCboCols_152.TabIndex = 501
        Me._lblCboCols_152.Text = "Contact"
        Me.ToolTip1.SetToolTip(Me._lblCboCols_152, "For customer / Vendor Adds")
        Me._lblCboCols_152.Visible = False
        '
        '_cboCol_87
        '
        Me._cboCol_87.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_87.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_87.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_87.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_87.Location = New System.Drawing.Point(269, 30)
        Me._cboCol_87.Name = "_cboCol_87"
        Me._cboCol_87.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_87.Size = New System.Drawing.Size(72, 22)
        Me._cboCol_87.TabIndex = 484
        Me._cboCol_87.Tag = "cboCol"
        Me.ToolTip1.SetToolTip(Me._cboCol_87, "Resale # - or taxid   (Used on Customers, Vendors)")
        '
        '_lblCboCols_87
        '
        Me._lblCboCols_87.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_87.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_87.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_87.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_87.Location = New System.Drawing.Point(266, 10)
        Me._lblCboCols_87.Name = "_lblCboCols_87"
        Me._lblCboCols_87.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_87.Size = New System.Drawing.Size(50, 17)
        Me._lblCboCols_87.TabIndex = 485
        Me._lblCboCols_87.Text = "Resale # / Tax ID"
        Me.ToolTip1.SetToolTip(Me._lblCboCols_87, "For customer / Vendor Adds Resale #")
        '
        'txtItemSubtotalDesc
        '
        Me.txtItemSubtotalDesc.AcceptsReturn = True
        Me.txtItemSubtotalDesc.BackColor = System.Drawing.SystemColors.Window
        Me.txtItemSubtotalDesc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemSubtotalDesc.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemSubtotalDesc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtItemSubtotalDesc.Location = New System.Drawing.Point(304, 62)
        Me.txtItemSubtotalDesc.MaxLength = 0
        Me.txtItemSubtotalDesc.Name = "txtItemSubtotalDesc"
        Me.txtItemSubtotalDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemSubtotalDesc.Size = New System.Drawing.Size(191, 20)
        Me.txtItemSubtotalDesc.TabIndex = 599
        Me.txtItemSubtotalDesc.Tag = "txtItemSubtotalDesc"
        Me.ToolTip1.SetToolTip(Me.txtItemSubtotalDesc, "Uses this not the QuickBooks desc.  ~ for a space at the begging or end")
        '
        'grpDepositAuto
        '
        Me.grpDepositAuto.Controls.Add(Me.optDepositAutoExclude)
        Me.grpDepositAuto.Controls.Add(Me.optDepositAutoInclude)
        Me.grpDepositAuto.Controls.Add(Me.optDepositAutoOff)
        Me.grpDepositAuto.Controls.Add(Me.txtDepositAutoMemo)
        Me.grpDepositAuto.Controls.Add(Me.Label37)
        Me.grpDepositAuto.Controls.Add(Me.Label35)
        Me.grpDepositAuto.Controls.Add(Me.cboDepositAutoPaymentPMType)
        Me.grpDepositAuto.Controls.Add(Me.Label34)
        Me.grpDepositAuto.Controls.Add(Me.cboDepositAutoAccnt)
        Me.grpDepositAuto.Controls.Add(Me.Label32)
        Me.grpDepositAuto.Controls.Add(Me.cboDepositAutoPaymentPM)
        Me.grpDepositAuto.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpDepositAuto.Location = New System.Drawing.Point(514, 19)
        Me.grpDepositAuto.Name = "grpDepositAuto"
        Me.grpDepositAuto.Size = New System.Drawing.Size(355, 240)
        Me.grpDepositAuto.TabIndex = 494
        Me.grpDepositAuto.TabStop = False
        Me.grpDepositAuto.Text = "Auto Deposit of Payments at end of the file - Gold Edition or Better"
        Me.ToolTip1.SetToolTip(Me.grpDepositAuto, "At the end of the file customer Receive Payments will be put into a new Deposit Tr" &
        "ansaction -Gold Edition or Better")
        '
        'optDepositAutoExclude
        '
        Me.optDepositAutoExclude.AutoSize = True
        Me.optDepositAutoExclude.Location = New System.Drawing.Point(221, 16)
        Me.optDepositAutoExclude.Name = "optDepositAutoExclude"
        Me.optDepositAutoExclude.Size = New System.Drawing.Size(95, 32)
        Me.optDepositAutoExclude.TabIndex = 15
        Me.optDepositAutoExclude.Tag = "optDepositAutoExclude"
        Me.optDepositAutoExclude.Text = "On - EXCLUDE" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "below types" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.ToolTip1.SetToolTip(Me.optDepositAutoExclude, "On using the below to EXCLUDE - (Gold Edition or Better)")
        Me.optDepositAutoExclude.UseVisualStyleBackColor = True
        '
        'optDepositAutoInclude
        '
        Me.optDepositAutoInclude.AutoSize = True
        Me.optDepositAutoInclude.Location = New System.Drawing.Point(100, 16)
        Me.optDepositAutoInclude.Name = "optDepositAutoInclude"
        Me.optDepositAutoInclude.Size = New System.Drawing.Size(85, 32)
        Me.optDepositAutoInclude.TabIndex = 14
        Me.optDepositAutoInclude.Tag = "optDepositAutoInclude"
        Me.optDepositAutoInclude.Text = "On - Include" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "below types"
        Me.ToolTip1.SetToolTip(Me.optDepositAutoInclude, "On using the below to INCLUDE - (Gold Edition or Better)")
        Me.optDepositAutoInclude.UseVisualStyleBackColor = True
        '
        'optDepositAutoOff
        '
        Me.optDepositAutoOff.AutoSize = True
        Me.optDepositAutoOff.Checked = True
        Me.optDepositAutoOff.Location = New System.Drawing.Point(11, 16)
        Me.optDepositAutoOff.Name = "optDepositAutoOff"
        Me.optDepositAutoOff.Size = New System.Drawing.Size(41, 18)
        Me.optDepositAutoOff.TabIndex = 13
        Me.optDepositAutoOff.TabStop = True
        Me.optDepositAutoOff.Tag = "optDepositAutoOff"
        Me.optDepositAutoOff.Text = "Off"
        Me.optDepositAutoOff.UseVisualStyleBackColor = True
        '
        'txtDepositAutoMemo
        '
        Me.txtDepositAutoMemo.Location = New System.Drawing.Point(9, 199)
        Me.txtDepositAutoMemo.Name = "txtDepositAutoMemo"
        Me.txtDepositAutoMemo.Size = New System.Drawing.Size(289, 20)
        Me.txtDepositAutoMemo.TabIndex = 12
        Me.txtDepositAutoMemo.Tag = "txtDepositAutoMemo"
        Me.txtDepositAutoMemo.Text = "LorveTor TransImporter Auto Deposit"
        Me.ToolTip1.SetToolTip(Me.txtDepositAutoMemo, "Memo to put put on the Deposit")
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(8, 179)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(35, 14)
        Me.Label37.TabIndex = 11
        Me.Label37.Text = "Memo"
        Me.ToolTip1.SetToolTip(Me.Label37, "Memo to put put on the Deposit")
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(6, 96)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(233, 14)
        Me.Label35.TabIndex = 8
        Me.Label35.Text = "or Accept these Payment Method TYPES ONLY"
        Me.ToolTip1.SetToolTip(Me.Label35, "Only these payment methods will be auto deposited - mutliples can be separated by" &
        " commas")
        '
        'cboDepositAutoPaymentPMType
        '
        Me.cboDepositAutoPaymentPMType.FormattingEnabled = True
        Me.cboDepositAutoPaymentPMType.Location = New System.Drawing.Point(6, 112)
        Me.cboDepositAutoPaymentPMType.Name = "cboDepositAutoPaymentPMType"
        Me.cboDepositAutoPaymentPMType.Size = New System.Drawing.Size(343, 22)
        Me.cboDepositAutoPaymentPMType.TabIndex = 7
        Me.cboDepositAutoPaymentPMType.Tag = "cboDepositAutoPaymentPMType"
        Me.ToolTip1.SetToolTip(Me.cboDepositAutoPaymentPMType, "Accept only these Payment Method TYPEs for Auto Deposit")
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(3, 137)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(136, 14)
        Me.Label34.TabIndex = 6
        Me.Label34.Text = "Bank Account to deposit to"
        Me.ToolTip1.SetToolTip(Me.Label34, "Banks for  Auto Deposit - mutliples can be separated by semi-colons ;s")
        '
        'cboDepositAutoAccnt
        '
        Me.cboDepositAutoAccnt.FormattingEnabled = True
        Me.cboDepositAutoAccnt.Location = New System.Drawing.Point(6, 154)
        Me.cboDepositAutoAccnt.Name = "cboDepositAutoAccnt"
        Me.cboDepositAutoAccnt.Size = New System.Drawing.Size(340, 22)
        Me.cboDepositAutoAccnt.TabIndex = 5
        Me.cboDepositAutoAccnt.Tag = "cboDepositAutoAccnt"
        Me.ToolTip1.SetToolTip(Me.cboDepositAutoAccnt, "Banks for  Auto Deposit - mutliples can be separated by semi-colons ;s")
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(6, 53)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(349, 14)
        Me.Label32.TabIndex = 2
        Me.Label32.Text = "Accept these Payment Methods ONLY - separate multiples by a comma"
        Me.ToolTip1.SetToolTip(Me.Label32, "Only these payment methods will be auto deposited - mutliples can be separated by" &
        " commas")
        '
        'cboDepositAutoPaymentPM
        '
        Me.cboDepositAutoPaymentPM.FormattingEnabled = True
        Me.cboDepositAutoPaymentPM.Location = New System.Drawing.Point(6, 69)
        Me.cboDepositAutoPaymentPM.Name = "cboDepositAutoPaymentPM"
        Me.cboDepositAutoPaymentPM.Size = New System.Drawing.Size(343, 22)
        Me.cboDepositAutoPaymentPM.TabIndex = 0
        Me.cboDepositAutoPaymentPM.Tag = "cboDepositAutoPaymentPM"
        Me.ToolTip1.SetToolTip(Me.cboDepositAutoPaymentPM, "Accept only these Payment Methods for Auto Deposit  - separate multiples by a com" &
        "ma")
        '
        'cmdHideShowMapping
        '
        Me.cmdHideShowMapping.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdHideShowMapping.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHideShowMapping.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHideShowMapping.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHideShowMapping.Location = New System.Drawing.Point(786, 13)
        Me.cmdHideShowMapping.Name = "cmdHideShowMapping"
        Me.cmdHideShowMapping.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHideShowMapping.Size = New System.Drawing.Size(161, 26)
        Me.cmdHideShowMapping.TabIndex = 528
        Me.cmdHideShowMapping.Tag = ""
        Me.cmdHideShowMapping.Text = "Use Easy Mapping Wizard"
        Me.ToolTip1.SetToolTip(Me.cmdHideShowMapping, "Map the fields by the field headers values. (For Testing Only)")
        Me.cmdHideShowMapping.UseVisualStyleBackColor = False
        '
        '_cboCol_117
        '
        Me._cboCol_117.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_117.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_117.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_117.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_117.Location = New System.Drawing.Point(691, 82)
        Me._cboCol_117.Name = "_cboCol_117"
        Me._cboCol_117.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_117.Size = New System.Drawing.Size(88, 22)
        Me._cboCol_117.TabIndex = 604
        Me._cboCol_117.Tag = "cboCol"
        Me.ToolTip1.SetToolTip(Me._cboCol_117, "Inventory Site Name  (Gold Edition or Better)")
        Me._cboCol_117.Visible = False
        '
        '_lblCboCols_117
        '
        Me._lblCboCols_117.AutoSize = True
        Me._lblCboCols_117.BackColor = System.Drawing.SystemColors.Control
        Me._lblCboCols_117.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_117.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_117.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_117.Location = New System.Drawing.Point(690, 68)
        Me._lblCboCols_117.Name = "_lblCboCols_117"
        Me._lblCboCols_117.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_117.Size = New System.Drawing.Size(98, 14)
        Me._lblCboCols_117.TabIndex = 605
        Me._lblCboCols_117.Text = "Free Inventory Site"
        Me._lblCboCols_117.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me._lblCboCols_117, "For QuickBooks Advanced Inventory  - Gold Edition or Better ")
        Me._lblCboCols_117.Visible = False
        '
        '_cboCol_53
        '
        Me._cboCol_53.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_53.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_53.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_53.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_53.Location = New System.Drawing.Point(97, 63)
        Me._cboCol_53.Name = "_cboCol_53"
        Me._cboCol_53.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_53.Size = New System.Drawing.Size(88, 22)
        Me._cboCol_53.TabIndex = 369
        Me._cboCol_53.Tag = "cboCol"
        Me.ToolTip1.SetToolTip(Me._cboCol_53, "Used when quantity is Qty2 less Qty 1 (For Testing Only)")
        '
        '_lblCboCols_53
        '
        Me._lblCboCols_53.AutoSize = True
        Me._lblCboCols_53.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_53.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_53.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_53.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_53.Location = New System.Drawing.Point(97, 48)
        Me._lblCboCols_53.Name = "_lblCboCols_53"
        Me._lblCboCols_53.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_53.Size = New System.Drawing.Size(85, 14)
        Me._lblCboCols_53.TabIndex = 370
        Me._lblCboCols_53.Text = "Quantity 2 (end)"
        Me.ToolTip1.SetToolTip(Me._lblCboCols_53, "Used when quantity is Qty2 less Qty 1 - Qty can be used for start, Qty 2 for end." &
        " (For Testing Only)")
        '
        'optVehicleMileage
        '
        Me.optVehicleMileage.AutoSize = True
        Me.optVehicleMileage.BackColor = System.Drawing.SystemColors.Control
        Me.optVehicleMileage.Cursor = System.Windows.Forms.Cursors.Default
        Me.optVehicleMileage.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optVehicleMileage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optVehicleMileage.Location = New System.Drawing.Point(35, 115)
        Me.optVehicleMileage.Name = "optVehicleMileage"
        Me.optVehicleMileage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optVehicleMileage.Size = New System.Drawing.Size(102, 18)
        Me.optVehicleMileage.TabIndex = 444
        Me.optVehicleMileage.TabStop = True
        Me.optVehicleMileage.Tag = "optVehicleMileage"
        Me.optVehicleMileage.Text = "Vehicle Mileage "
        Me.ToolTip1.SetToolTip(Me.optVehicleMileage, "Vehicle Mileage (Silver Edition or Better) (For Testing Only)")
        Me.optVehicleMileage.UseVisualStyleBackColor = False
        Me.optVehicleMileage.Visible = False
        '
        'optVehicles
        '
        Me.optVehicles.AutoSize = True
        Me.optVehicles.BackColor = System.Drawing.SystemColors.Control
        Me.optVehicles.Cursor = System.Windows.Forms.Cursors.Default
        Me.optVehicles.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optVehicles.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optVehicles.Location = New System.Drawing.Point(94, 58)
        Me.optVehicles.Name = "optVehicles"
        Me.optVehicles.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optVehicles.Size = New System.Drawing.Size(66, 18)
        Me.optVehicles.TabIndex = 426
        Me.optVehicles.TabStop = True
        Me.optVehicles.Tag = "optVehicles"
        Me.optVehicles.Text = "Vehicles"
        Me.ToolTip1.SetToolTip(Me.optVehicles, "Vehicle Add (For Testing Only)")
        Me.optVehicles.UseVisualStyleBackColor = False
        '
        'chkItemNamesInHeader
        '
        Me.chkItemNamesInHeader.BackColor = System.Drawing.SystemColors.Control
        Me.chkItemNamesInHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkItemNamesInHeader.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkItemNamesInHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkItemNamesInHeader.Location = New System.Drawing.Point(6, 13)
        Me.chkItemNamesInHeader.Name = "chkItemNamesInHeader"
        Me.chkItemNamesInHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkItemNamesInHeader.Size = New System.Drawing.Size(193, 33)
        Me.chkItemNamesInHeader.TabIndex = 606
        Me.chkItemNamesInHeader.Tag = "chkItemNamesInHeader"
        Me.chkItemNamesInHeader.Text = "Item Names in Header Row for Sales Transactions"
        Me.ToolTip1.SetToolTip(Me.chkItemNamesInHeader, "Item Names are in Header Row  (For Silver Edition or Better) ")
        Me.chkItemNamesInHeader.UseVisualStyleBackColor = False
        '
        '_chkHorizontalItems_7
        '
        Me._chkHorizontalItems_7.AutoSize = True
        Me._chkHorizontalItems_7.BackColor = System.Drawing.SystemColors.Control
        Me._chkHorizontalItems_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkHorizontalItems_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkHorizontalItems_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkHorizontalItems_7.Location = New System.Drawing.Point(92, 45)
        Me._chkHorizontalItems_7.Name = "_chkHorizontalItems_7"
        Me._chkHorizontalItems_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkHorizontalItems_7.Size = New System.Drawing.Size(48, 18)
        Me._chkHorizontalItems_7.TabIndex = 630
        Me._chkHorizontalItems_7.Tag = "chkHorizontalItems"
        Me._chkHorizontalItems_7.Text = "Cost"
        Me.ToolTip1.SetToolTip(Me._chkHorizontalItems_7, "Cost  (For Silver Edition or Better) ")
        Me._chkHorizontalItems_7.UseVisualStyleBackColor = False
        '
        '_chkHorizontalItems_9
        '
        Me._chkHorizontalItems_9.AutoSize = True
        Me._chkHorizontalItems_9.BackColor = System.Drawing.SystemColors.Control
        Me._chkHorizontalItems_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkHorizontalItems_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkHorizontalItems_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkHorizontalItems_9.Location = New System.Drawing.Point(233, 26)
        Me._chkHorizontalItems_9.Name = "_chkHorizontalItems_9"
        Me._chkHorizontalItems_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkHorizontalItems_9.Size = New System.Drawing.Size(61, 18)
        Me._chkHorizontalItems_9.TabIndex = 632
        Me._chkHorizontalItems_9.Tag = "chkHorizontalItems"
        Me._chkHorizontalItems_9.Text = "Vendor"
        Me.ToolTip1.SetToolTip(Me._chkHorizontalItems_9, "Item Names are in Header Row  (For Silver Edition or Better) ")
        Me._chkHorizontalItems_9.UseVisualStyleBackColor = False
        '
        '_chkHorizontalItems_11
        '
        Me._chkHorizontalItems_11.AutoSize = True
        Me._chkHorizontalItems_11.BackColor = System.Drawing.SystemColors.Control
        Me._chkHorizontalItems_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkHorizontalItems_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkHorizontalItems_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkHorizontalItems_11.Location = New System.Drawing.Point(327, 56)
        Me._chkHorizontalItems_11.Name = "_chkHorizontalItems_11"
        Me._chkHorizontalItems_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkHorizontalItems_11.Size = New System.Drawing.Size(49, 18)
        Me._chkHorizontalItems_11.TabIndex = 634
        Me._chkHorizontalItems_11.Tag = "chkHorizontalItems"
        Me._chkHorizontalItems_11.Text = "UOM"
        Me.ToolTip1.SetToolTip(Me._chkHorizontalItems_11, "Item Names are in Header Row  (For Silver Edition or Better) ")
        Me._chkHorizontalItems_11.UseVisualStyleBackColor = False
        Me._chkHorizontalItems_11.Visible = False
        '
        '_chkHorizontalItems_10
        '
        Me._chkHorizontalItems_10.AutoSize = True
        Me._chkHorizontalItems_10.BackColor = System.Drawing.SystemColors.Control
        Me._chkHorizontalItems_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkHorizontalItems_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkHorizontalItems_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkHorizontalItems_10.Location = New System.Drawing.Point(233, 45)
        Me._chkHorizontalItems_10.Name = "_chkHorizontalItems_10"
        Me._chkHorizontalItems_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkHorizontalItems_10.Size = New System.Drawing.Size(71, 18)
        Me._chkHorizontalItems_10.TabIndex = 633
        Me._chkHorizontalItems_10.Tag = "chkHorizontalItems"
        Me._chkHorizontalItems_10.Text = "Tax Code"
        Me.ToolTip1.SetToolTip(Me._chkHorizontalItems_10, "Tax code  (For Silver Edition or Better) ")
        Me._chkHorizontalItems_10.UseVisualStyleBackColor = False
        '
        'grpHorizontalItems
        '
        Me.grpHorizontalItems.Controls.Add(Me._chkHorizontalItems_17)
        Me.grpHorizontalItems.Controls.Add(Me._chkHorizontalItems_16)
        Me.grpHorizontalItems.Controls.Add(Me._chkHorizontalItems_15)
        Me.grpHorizontalItems.Controls.Add(Me._chkHorizontalItems_14)
        Me.grpHorizontalItems.Controls.Add(Me._chkHorizontalItems_12)
        Me.grpHorizontalItems.Controls.Add(Me._chkHorizontalItems_13)
        Me.grpHorizontalItems.Controls.Add(Me._chkHorizontalItems_11)
        Me.grpHorizontalItems.Controls.Add(Me._chkHorizontalItems_0)
        Me.grpHorizontalItems.Controls.Add(Me._chkHorizontalItems_10)
        Me.grpHorizontalItems.Controls.Add(Me._chkHorizontalItems_1)
        Me.grpHorizontalItems.Controls.Add(Me._chkHorizontalItems_9)
        Me.grpHorizontalItems.Controls.Add(Me._chkHorizontalItems_2)
        Me.grpHorizontalItems.Controls.Add(Me._chkHorizontalItems_8)
        Me.grpHorizontalItems.Controls.Add(Me._chkHorizontalItems_3)
        Me.grpHorizontalItems.Controls.Add(Me._chkHorizontalItems_7)
        Me.grpHorizontalItems.Controls.Add(Me._chkHorizontalItems_4)
        Me.grpHorizontalItems.Controls.Add(Me._chkHorizontalItems_6)
        Me.grpHorizontalItems.Controls.Add(Me._chkHorizontalItems_5)
        Me.grpHorizontalItems.Location = New System.Drawing.Point(6, 65)
        Me.grpHorizontalItems.Name = "grpHorizontalItems"
        Me.grpHorizontalItems.Size = New System.Drawing.Size(423, 191)
        Me.grpHorizontalItems.TabIndex = 623
        Me.grpHorizontalItems.TabStop = False
        Me.grpHorizontalItems.Tag = ""
        Me.grpHorizontalItems.Text = "Check if this field is part of the group - Silver Edition or Better"
        Me.ToolTip1.SetToolTip(Me.grpHorizontalItems, "Is this field part of the item group (i.e. in in each)? If not in every group then" &
        " leave unchecked.  (Silver Edition or Better)")
        '
        '_chkHorizontalItems_17
        '
        Me._chkHorizontalItems_17.AutoSize = True
        Me._chkHorizontalItems_17.BackColor = System.Drawing.SystemColors.Control
        Me._chkHorizontalItems_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkHorizontalItems_17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkHorizontalItems_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkHorizontalItems_17.Location = New System.Drawing.Point(327, 42)
        Me._chkHorizontalItems_17.Name = "_chkHorizontalItems_17"
        Me._chkHorizontalItems_17.RightToLeft = System.Windows.Forms.RightToLeft.No
    End Sub
#End Region
End Class
