Partial Class frmMain
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart18()
        Me._chkTrnsTypeActive_10.TabIndex = 210
        Me._chkTrnsTypeActive_10.Tag = "chkTrnsTypeActive"
        Me._chkTrnsTypeActive_10.Text = "Match Case"
        Me._chkTrnsTypeActive_10.UseVisualStyleBackColor = False
        Me._chkTrnsTypeActive_11.BackColor = System.Drawing.SystemColors.Control
        Me._chkTrnsTypeActive_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkTrnsTypeActive_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkTrnsTypeActive_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkTrnsTypeActive_11.Location = New System.Drawing.Point(720, 104)
        Me._chkTrnsTypeActive_11.Name = "_chkTrnsTypeActive_11"
        Me._chkTrnsTypeActive_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkTrnsTypeActive_11.Size = New System.Drawing.Size(17, 17)
        Me._chkTrnsTypeActive_11.TabIndex = 216
        Me._chkTrnsTypeActive_11.Tag = "chkTrnsTypeActive"
        Me._chkTrnsTypeActive_11.Text = "Match Case"
        Me._chkTrnsTypeActive_11.UseVisualStyleBackColor = False
        Me._chkTrnsTypeActive_12.BackColor = System.Drawing.SystemColors.Control
        Me._chkTrnsTypeActive_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkTrnsTypeActive_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkTrnsTypeActive_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkTrnsTypeActive_12.Location = New System.Drawing.Point(720, 128)
        Me._chkTrnsTypeActive_12.Name = "_chkTrnsTypeActive_12"
        Me._chkTrnsTypeActive_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkTrnsTypeActive_12.Size = New System.Drawing.Size(17, 17)
        Me._chkTrnsTypeActive_12.TabIndex = 222
        Me._chkTrnsTypeActive_12.Tag = "chkTrnsTypeActive"
        Me._chkTrnsTypeActive_12.Text = "Match Case"
        Me._chkTrnsTypeActive_12.UseVisualStyleBackColor = False
        Me._chkTrnsTypeActive_13.BackColor = System.Drawing.SystemColors.Control
        Me._chkTrnsTypeActive_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkTrnsTypeActive_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkTrnsTypeActive_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkTrnsTypeActive_13.Location = New System.Drawing.Point(720, 152)
        Me._chkTrnsTypeActive_13.Name = "_chkTrnsTypeActive_13"
        Me._chkTrnsTypeActive_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkTrnsTypeActive_13.Size = New System.Drawing.Size(17, 17)
        Me._chkTrnsTypeActive_13.TabIndex = 228
        Me._chkTrnsTypeActive_13.Tag = "chkTrnsTypeActive"
        Me._chkTrnsTypeActive_13.Text = "Match Case"
        Me._chkTrnsTypeActive_13.UseVisualStyleBackColor = False
        Me._chkTrnsTypeActive_14.BackColor = System.Drawing.SystemColors.Control
        Me._chkTrnsTypeActive_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkTrnsTypeActive_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkTrnsTypeActive_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkTrnsTypeActive_14.Location = New System.Drawing.Point(720, 176)
        Me._chkTrnsTypeActive_14.Name = "_chkTrnsTypeActive_14"
        Me._chkTrnsTypeActive_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkTrnsTypeActive_14.Size = New System.Drawing.Size(17, 17)
        Me._chkTrnsTypeActive_14.TabIndex = 234
        Me._chkTrnsTypeActive_14.Tag = "chkTrnsTypeActive"
        Me._chkTrnsTypeActive_14.Text = "Match Case"
        Me._chkTrnsTypeActive_14.UseVisualStyleBackColor = False
        Me._chkTrnsTypeActive_15.BackColor = System.Drawing.SystemColors.Control
        Me._chkTrnsTypeActive_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkTrnsTypeActive_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkTrnsTypeActive_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkTrnsTypeActive_15.Location = New System.Drawing.Point(720, 200)
        Me._chkTrnsTypeActive_15.Name = "_chkTrnsTypeActive_15"
        Me._chkTrnsTypeActive_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkTrnsTypeActive_15.Size = New System.Drawing.Size(17, 17)
        Me._chkTrnsTypeActive_15.TabIndex = 240
        Me._chkTrnsTypeActive_15.Tag = "chkTrnsTypeActive"
        Me._chkTrnsTypeActive_15.Text = "Match Case"
        Me._chkTrnsTypeActive_15.UseVisualStyleBackColor = False
        Me._lbl_53.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_53.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_53.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_53.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_53.Location = New System.Drawing.Point(5, 15)
        Me._lbl_53.Name = "_lbl_53"
        Me._lbl_53.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_53.Size = New System.Drawing.Size(749, 14)
        Me._lbl_53.TabIndex = 585
        Me._lbl_53.Text = "Transaction               if column    =/NE     contains             Case  Any  A" &
    "ctive         Transaction               if column    =/NE    contains           Case  Any " &
    " Active"
        Me.TabSpecial.AutoScroll = True
        Me.TabSpecial.BackColor = System.Drawing.SystemColors.Control
        Me.TabSpecial.Controls.Add(Me._fraBase_9)
        Me.TabSpecial.Location = New System.Drawing.Point(4, 22)
        Me.TabSpecial.Name = "TabSpecial"
        Me.TabSpecial.Size = New System.Drawing.Size(972, 552)
        Me.TabSpecial.TabIndex = 9
        Me.TabSpecial.Text = "Special"
        Me._fraBase_9.BackColor = System.Drawing.SystemColors.Control
        Me._fraBase_9.Controls.Add(Me._lblCboCols_101)
        Me._fraBase_9.Controls.Add(Me.txtPrefixNames)
        Me._fraBase_9.Controls.Add(Me.Label17)
        Me._fraBase_9.Controls.Add(Me.Label16)
        Me._fraBase_9.Controls.Add(Me.fraSpecialBreaks)
        Me._fraBase_9.Controls.Add(Me.lstOptInput)
        Me._fraBase_9.Controls.Add(Me.fraPaymentByCreditMemo)
        Me._fraBase_9.Controls.Add(Me.fraAccnts)
        Me._fraBase_9.Controls.Add(Me.fraSpecialFunctions)
        Me._fraBase_9.Controls.Add(Me._lbl_10)
        Me._fraBase_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fraBase_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fraBase_9.Location = New System.Drawing.Point(3, 14)
        Me._fraBase_9.Name = "_fraBase_9"
        Me._fraBase_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraBase_9.Size = New System.Drawing.Size(949, 538)
        Me._fraBase_9.TabIndex = 128
        Me._fraBase_9.TabStop = False
        Me._lblCboCols_101.AutoSize = True
        Me._lblCboCols_101.BackColor = System.Drawing.Color.Transparent
        Me._lblCboCols_101.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_101.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_101.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_101.Location = New System.Drawing.Point(820, 195)
        Me._lblCboCols_101.Name = "_lblCboCols_101"
        Me._lblCboCols_101.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_101.Size = New System.Drawing.Size(29, 14)
        Me._lblCboCols_101.TabIndex = 610
        Me._lblCboCols_101.Text = "Free"
        Me._lblCboCols_101.Visible = False
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(805, 27)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(107, 14)
        Me.Label17.TabIndex = 590
        Me.Label17.Text = "Prefix all names with"
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(21, 294)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(44, 14)
        Me.Label16.TabIndex = 589
        Me.Label16.Text = "Options"
        Me.fraSpecialBreaks.BackColor = System.Drawing.SystemColors.Control
        Me.fraSpecialBreaks.Controls.Add(Me.Label30)
        Me.fraSpecialBreaks.Controls.Add(Me.txtItemSubtotalDesc)
        Me.fraSpecialBreaks.Controls.Add(Me.chkSubtotalDataInDesc)
        Me.fraSpecialBreaks.Controls.Add(Me._txtExtraSpaceLines_3)
        Me.fraSpecialBreaks.Controls.Add(Me._txtExtraSpaceLines_2)
        Me.fraSpecialBreaks.Controls.Add(Me._txtExtraSpaceLines_0)
        Me.fraSpecialBreaks.Controls.Add(Me._txtExtraSpaceLines_1)
        Me.fraSpecialBreaks.Controls.Add(Me.cboItemSubtotal)
        Me.fraSpecialBreaks.Controls.Add(Me._cboCol_107)
        Me.fraSpecialBreaks.Controls.Add(Me._cboCol_103)
        Me.fraSpecialBreaks.Controls.Add(Me._lblCboCols_107)
        Me.fraSpecialBreaks.Controls.Add(Me._lblCboCols_103)
        Me.fraSpecialBreaks.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraSpecialBreaks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSpecialBreaks.Location = New System.Drawing.Point(390, 288)
        Me.fraSpecialBreaks.Name = "fraSpecialBreaks"
        Me.fraSpecialBreaks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSpecialBreaks.Size = New System.Drawing.Size(532, 94)
        Me.fraSpecialBreaks.TabIndex = 588
        Me.fraSpecialBreaks.TabStop = False
        Me.fraSpecialBreaks.Text = "Sales Transactions Special formatting"
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(183, 64)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(115, 14)
        Me.Label30.TabIndex = 600
        Me.Label30.Text = "Use Subtotal Desc ="
        Me.chkSubtotalDataInDesc.AutoSize = True
        Me.chkSubtotalDataInDesc.Location = New System.Drawing.Point(20, 64)
        Me.chkSubtotalDataInDesc.Name = "chkSubtotalDataInDesc"
        Me.chkSubtotalDataInDesc.Size = New System.Drawing.Size(161, 18)
        Me.chkSubtotalDataInDesc.TabIndex = 598
        Me.chkSubtotalDataInDesc.Tag = "chkSubtotalDataInDesc"
        Me.chkSubtotalDataInDesc.Text = "Put Subtotal Data In Desc"
        Me.chkSubtotalDataInDesc.UseVisualStyleBackColor = True
        Me._txtExtraSpaceLines_3.AcceptsReturn = True
        Me._txtExtraSpaceLines_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtExtraSpaceLines_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtExtraSpaceLines_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtExtraSpaceLines_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtExtraSpaceLines_3.Location = New System.Drawing.Point(88, 32)
        Me._txtExtraSpaceLines_3.MaxLength = 0
        Me._txtExtraSpaceLines_3.Name = "_txtExtraSpaceLines_3"
        Me._txtExtraSpaceLines_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtExtraSpaceLines_3.Size = New System.Drawing.Size(33, 20)
        Me._txtExtraSpaceLines_3.TabIndex = 597
        Me._txtExtraSpaceLines_3.Tag = "txtExtraSpaceLines"
        Me._txtExtraSpaceLines_2.AcceptsReturn = True
        Me._txtExtraSpaceLines_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtExtraSpaceLines_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtExtraSpaceLines_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtExtraSpaceLines_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtExtraSpaceLines_2.Location = New System.Drawing.Point(144, 32)
        Me._txtExtraSpaceLines_2.MaxLength = 0
        Me._txtExtraSpaceLines_2.Name = "_txtExtraSpaceLines_2"
        Me._txtExtraSpaceLines_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtExtraSpaceLines_2.Size = New System.Drawing.Size(33, 20)
        Me._txtExtraSpaceLines_2.TabIndex = 596
        Me._txtExtraSpaceLines_2.Tag = "txtExtraSpaceLines"
        Me._txtExtraSpaceLines_0.AcceptsReturn = True
        Me._txtExtraSpaceLines_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtExtraSpaceLines_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtExtraSpaceLines_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtExtraSpaceLines_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtExtraSpaceLines_0.Location = New System.Drawing.Point(406, 32)
        Me._txtExtraSpaceLines_0.MaxLength = 0
        Me._txtExtraSpaceLines_0.Name = "_txtExtraSpaceLines_0"
        Me._txtExtraSpaceLines_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtExtraSpaceLines_0.Size = New System.Drawing.Size(33, 20)
        Me._txtExtraSpaceLines_0.TabIndex = 595
        Me._txtExtraSpaceLines_0.Tag = "txtExtraSpaceLines"
        Me._txtExtraSpaceLines_1.AcceptsReturn = True
        Me._txtExtraSpaceLines_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtExtraSpaceLines_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtExtraSpaceLines_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtExtraSpaceLines_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtExtraSpaceLines_1.Location = New System.Drawing.Point(462, 32)
        Me._txtExtraSpaceLines_1.MaxLength = 0
        Me._txtExtraSpaceLines_1.Name = "_txtExtraSpaceLines_1"
        Me._txtExtraSpaceLines_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtExtraSpaceLines_1.Size = New System.Drawing.Size(33, 20)
        Me._txtExtraSpaceLines_1.TabIndex = 594
        Me._txtExtraSpaceLines_1.Tag = "txtExtraSpaceLines"
        Me.cboItemSubtotal.BackColor = System.Drawing.SystemColors.Window
        Me.cboItemSubtotal.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboItemSubtotal.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboItemSubtotal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboItemSubtotal.Location = New System.Drawing.Point(192, 32)
        Me.cboItemSubtotal.Name = "cboItemSubtotal"
        Me.cboItemSubtotal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboItemSubtotal.Size = New System.Drawing.Size(81, 22)
        Me.cboItemSubtotal.TabIndex = 593
        Me.cboItemSubtotal.Tag = "cboItemSubtotal"
        Me.lstOptInput.BackColor = System.Drawing.SystemColors.Window
        Me.lstOptInput.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstOptInput.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstOptInput.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstOptInput.Items.AddRange(New Object() {"Balancing Entries Format", "Purchases does NOT use Items but accounts"})
        Me.lstOptInput.Location = New System.Drawing.Point(22, 311)
        Me.lstOptInput.Name = "lstOptInput"
        Me.lstOptInput.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstOptInput.Size = New System.Drawing.Size(245, 34)
        Me.lstOptInput.TabIndex = 499
        Me.lstOptInput.Tag = "lstOptInput"
        Me.fraPaymentByCreditMemo.BackColor = System.Drawing.SystemColors.Control
        Me.fraPaymentByCreditMemo.Controls.Add(Me.lstPaymentCreditOptions)
        Me.fraPaymentByCreditMemo.Controls.Add(Me._cboCol_101)
        Me.fraPaymentByCreditMemo.Controls.Add(Me._cboCol_100)
        Me.fraPaymentByCreditMemo.Controls.Add(Me._lblCboCols_100)
        Me.fraPaymentByCreditMemo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraPaymentByCreditMemo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraPaymentByCreditMemo.Location = New System.Drawing.Point(390, 137)
        Me.fraPaymentByCreditMemo.Name = "fraPaymentByCreditMemo"
        Me.fraPaymentByCreditMemo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraPaymentByCreditMemo.Size = New System.Drawing.Size(337, 145)
        Me.fraPaymentByCreditMemo.TabIndex = 359
        Me.fraPaymentByCreditMemo.TabStop = False
        Me.fraPaymentByCreditMemo.Text = "Payment Via Credit Memos (Gold Edition or Better)"
        Me.lstPaymentCreditOptions.BackColor = System.Drawing.SystemColors.Window
        Me.lstPaymentCreditOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstPaymentCreditOptions.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstPaymentCreditOptions.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstPaymentCreditOptions.Items.AddRange(New Object() {"Credit Amount Is Part Of total paymemt Amoumt", "Must be only 1 Credit Memo for Exact Amount"})
        Me.lstPaymentCreditOptions.Location = New System.Drawing.Point(8, 64)
        Me.lstPaymentCreditOptions.Name = "lstPaymentCreditOptions"
        Me.lstPaymentCreditOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstPaymentCreditOptions.Size = New System.Drawing.Size(297, 64)
        Me.lstPaymentCreditOptions.TabIndex = 366
        Me.lstPaymentCreditOptions.Tag = "lstPaymentCreditOptions"
        Me._cboCol_101.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_101.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_101.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboCol_101.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_101.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_101.Location = New System.Drawing.Point(192, 32)
        Me._cboCol_101.Name = "_cboCol_101"
        Me._cboCol_101.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_101.Size = New System.Drawing.Size(49, 22)
        Me._cboCol_101.TabIndex = 365
        Me._cboCol_101.Tag = "cboCol"
        Me._cboCol_101.Visible = False
        Me._cboCol_100.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_100.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_100.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboCol_100.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_100.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_100.Location = New System.Drawing.Point(16, 32)
        Me._cboCol_100.Name = "_cboCol_100"
        Me._cboCol_100.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_100.Size = New System.Drawing.Size(49, 22)
        Me._cboCol_100.TabIndex = 364
        Me._cboCol_100.Tag = "cboCol"
        Me._lblCboCols_100.AutoSize = True
        Me._lblCboCols_100.BackColor = System.Drawing.SystemColors.Control
        Me._lblCboCols_100.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_100.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_100.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_100.Location = New System.Drawing.Point(8, 16)
        Me._lblCboCols_100.Name = "_lblCboCols_100"
        Me._lblCboCols_100.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_100.Size = New System.Drawing.Size(56, 14)
        Me._lblCboCols_100.TabIndex = 361
        Me._lblCboCols_100.Text = "Credit Amt"
        Me.fraSpecialFunctions.BackColor = System.Drawing.SystemColors.Control
        Me.fraSpecialFunctions.Controls.Add(Me._chkSpecPerRowCombine_2)
        Me.fraSpecialFunctions.Controls.Add(Me._chkSpecActive_2)
        Me.fraSpecialFunctions.Controls.Add(Me._chkSpecAny_2)
        Me.fraSpecialFunctions.Controls.Add(Me._cboSpecTrnsType_2)
        Me.fraSpecialFunctions.Controls.Add(Me._cboSpecCol_2)
        Me.fraSpecialFunctions.Controls.Add(Me._cboSpecIf_2)
        Me.fraSpecialFunctions.Controls.Add(Me._chkSpecMatchCase_2)
        Me.fraSpecialFunctions.Controls.Add(Me._cboSpecAction_2)
        Me.fraSpecialFunctions.Controls.Add(Me._txtSpec_2)
        Me.fraSpecialFunctions.Controls.Add(Me._cboSpecAccnt1_2)
        Me.fraSpecialFunctions.Controls.Add(Me._cboSpecAccnt2_2)
        Me.fraSpecialFunctions.Controls.Add(Me._chkSpecPerRow_2)
        Me.fraSpecialFunctions.Controls.Add(Me._chkSpecPerRowCombine_1)
        Me.fraSpecialFunctions.Controls.Add(Me._chkSpecActive_1)
        Me.fraSpecialFunctions.Controls.Add(Me._chkSpecAny_1)
        Me.fraSpecialFunctions.Controls.Add(Me._cboSpecTrnsType_1)
        Me.fraSpecialFunctions.Controls.Add(Me._cboSpecCol_1)
        Me.fraSpecialFunctions.Controls.Add(Me._cboSpecIf_1)
        Me.fraSpecialFunctions.Controls.Add(Me._chkSpecMatchCase_1)
        Me.fraSpecialFunctions.Controls.Add(Me._cboSpecAction_1)
        Me.fraSpecialFunctions.Controls.Add(Me._txtSpec_1)
        Me.fraSpecialFunctions.Controls.Add(Me._cboSpecAccnt1_1)
        Me.fraSpecialFunctions.Controls.Add(Me._cboSpecAccnt2_1)
        Me.fraSpecialFunctions.Controls.Add(Me._chkSpecPerRow_1)
        Me.fraSpecialFunctions.Controls.Add(Me._chkSpecPerRowCombine_0)
        Me.fraSpecialFunctions.Controls.Add(Me._chkSpecPerRow_0)
        Me.fraSpecialFunctions.Controls.Add(Me._cboSpecAccnt2_0)
        Me.fraSpecialFunctions.Controls.Add(Me._cboSpecAccnt1_0)
        Me.fraSpecialFunctions.Controls.Add(Me.cmdSpecReset)
        Me.fraSpecialFunctions.Controls.Add(Me._cboCol_99)
        Me.fraSpecialFunctions.Controls.Add(Me._txtSpec_0)
        Me.fraSpecialFunctions.Controls.Add(Me._cboSpecAction_0)
        Me.fraSpecialFunctions.Controls.Add(Me._chkSpecMatchCase_0)
        Me.fraSpecialFunctions.Controls.Add(Me._cboSpecIf_0)
        Me.fraSpecialFunctions.Controls.Add(Me._cboSpecCol_0)
        Me.fraSpecialFunctions.Controls.Add(Me._cboSpecTrnsType_0)
        Me.fraSpecialFunctions.Controls.Add(Me._chkSpecAny_0)
        Me.fraSpecialFunctions.Controls.Add(Me._chkSpecActive_0)
        Me.fraSpecialFunctions.Controls.Add(Me._lbl_9)
        Me.fraSpecialFunctions.Controls.Add(Me._lbl_105)
        Me.fraSpecialFunctions.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraSpecialFunctions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSpecialFunctions.Location = New System.Drawing.Point(8, 8)
        Me.fraSpecialFunctions.Name = "fraSpecialFunctions"
        Me.fraSpecialFunctions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSpecialFunctions.Size = New System.Drawing.Size(777, 123)
        Me.fraSpecialFunctions.TabIndex = 311
        Me.fraSpecialFunctions.TabStop = False
        Me.fraSpecialFunctions.Text = "Special Functions"
        Me._chkSpecPerRowCombine_2.BackColor = System.Drawing.SystemColors.Control
        Me._chkSpecPerRowCombine_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkSpecPerRowCombine_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkSpecPerRowCombine_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkSpecPerRowCombine_2.Location = New System.Drawing.Point(742, 98)
        Me._chkSpecPerRowCombine_2.Name = "_chkSpecPerRowCombine_2"
        Me._chkSpecPerRowCombine_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkSpecPerRowCombine_2.Size = New System.Drawing.Size(17, 17)
        Me._chkSpecPerRowCombine_2.TabIndex = 397
        Me._chkSpecPerRowCombine_2.Tag = "chkSpecPerRowCombine"
        Me._chkSpecPerRowCombine_2.Text = "Match Case"
        Me._chkSpecPerRowCombine_2.UseVisualStyleBackColor = False
        Me._chkSpecActive_2.BackColor = System.Drawing.SystemColors.Control
        Me._chkSpecActive_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkSpecActive_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkSpecActive_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkSpecActive_2.Location = New System.Drawing.Point(326, 98)
        Me._chkSpecActive_2.Name = "_chkSpecActive_2"
        Me._chkSpecActive_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkSpecActive_2.Size = New System.Drawing.Size(17, 17)
        Me._chkSpecActive_2.TabIndex = 396
        Me._chkSpecActive_2.Tag = "chkSpecActive"
        Me._chkSpecActive_2.Text = "Match Case"
        Me._chkSpecActive_2.UseVisualStyleBackColor = False
        Me._cboSpecTrnsType_2.BackColor = System.Drawing.SystemColors.Window
        Me._cboSpecTrnsType_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboSpecTrnsType_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboSpecTrnsType_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboSpecTrnsType_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboSpecTrnsType_2.Location = New System.Drawing.Point(6, 98)
        Me._cboSpecTrnsType_2.Name = "_cboSpecTrnsType_2"
        Me._cboSpecTrnsType_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboSpecTrnsType_2.Size = New System.Drawing.Size(105, 22)
        Me._cboSpecTrnsType_2.TabIndex = 394
        Me._cboSpecTrnsType_2.Tag = "cboSpecTrnsType"
        Me._cboSpecCol_2.BackColor = System.Drawing.SystemColors.Window
        Me._cboSpecCol_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboSpecCol_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboSpecCol_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboSpecCol_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboSpecCol_2.Location = New System.Drawing.Point(110, 98)
        Me._cboSpecCol_2.Name = "_cboSpecCol_2"
        Me._cboSpecCol_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboSpecCol_2.Size = New System.Drawing.Size(41, 22)
        Me._cboSpecCol_2.TabIndex = 393
        Me._cboSpecCol_2.Tag = "cboSpecCol"
        Me._cboSpecIf_2.BackColor = System.Drawing.SystemColors.Window
        Me._cboSpecIf_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboSpecIf_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboSpecIf_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboSpecIf_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboSpecIf_2.Location = New System.Drawing.Point(150, 98)
        Me._cboSpecIf_2.Name = "_cboSpecIf_2"
        Me._cboSpecIf_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboSpecIf_2.Size = New System.Drawing.Size(41, 22)
        Me._cboSpecIf_2.TabIndex = 392
        Me._cboSpecIf_2.Tag = "cboSpecIf"
        Me._cboSpecAccnt1_2.BackColor = System.Drawing.SystemColors.Window
        Me._cboSpecAccnt1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboSpecAccnt1_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboSpecAccnt1_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboSpecAccnt1_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboSpecAccnt1_2.Location = New System.Drawing.Point(430, 98)
        Me._cboSpecAccnt1_2.Name = "_cboSpecAccnt1_2"
        Me._cboSpecAccnt1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboSpecAccnt1_2.Size = New System.Drawing.Size(145, 22)
        Me._cboSpecAccnt1_2.TabIndex = 388
        Me._cboSpecAccnt1_2.Tag = "cboSpecAccnt1"
        Me._cboSpecAccnt2_2.BackColor = System.Drawing.SystemColors.Window
        Me._cboSpecAccnt2_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboSpecAccnt2_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboSpecAccnt2_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboSpecAccnt2_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboSpecAccnt2_2.Location = New System.Drawing.Point(574, 98)
        Me._cboSpecAccnt2_2.Name = "_cboSpecAccnt2_2"
        Me._cboSpecAccnt2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboSpecAccnt2_2.Size = New System.Drawing.Size(145, 22)
        Me._cboSpecAccnt2_2.TabIndex = 387
        Me._cboSpecAccnt2_2.Tag = "cboSpecAccnt2"
        Me._chkSpecPerRow_2.BackColor = System.Drawing.SystemColors.Control
        Me._chkSpecPerRow_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkSpecPerRow_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkSpecPerRow_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkSpecPerRow_2.Location = New System.Drawing.Point(718, 98)
        Me._chkSpecPerRow_2.Name = "_chkSpecPerRow_2"
        Me._chkSpecPerRow_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkSpecPerRow_2.Size = New System.Drawing.Size(17, 17)
        Me._chkSpecPerRow_2.TabIndex = 386
        Me._chkSpecPerRow_2.Tag = "chkSpecPerRow"
        Me._chkSpecPerRow_2.Text = "Match Case"
        Me._chkSpecPerRow_2.UseVisualStyleBackColor = False
        Me._chkSpecPerRowCombine_1.BackColor = System.Drawing.SystemColors.Control
        Me._chkSpecPerRowCombine_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkSpecPerRowCombine_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkSpecPerRowCombine_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkSpecPerRowCombine_1.Location = New System.Drawing.Point(742, 70)
        Me._chkSpecPerRowCombine_1.Name = "_chkSpecPerRowCombine_1"
        Me._chkSpecPerRowCombine_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkSpecPerRowCombine_1.Size = New System.Drawing.Size(17, 17)
        Me._chkSpecPerRowCombine_1.TabIndex = 385
        Me._chkSpecPerRowCombine_1.Tag = "chkSpecPerRowCombine"
        Me._chkSpecPerRowCombine_1.Text = "Match Case"
        Me._chkSpecPerRowCombine_1.UseVisualStyleBackColor = False
        Me._chkSpecActive_1.BackColor = System.Drawing.SystemColors.Control
        Me._chkSpecActive_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkSpecActive_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkSpecActive_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkSpecActive_1.Location = New System.Drawing.Point(326, 70)
        Me._chkSpecActive_1.Name = "_chkSpecActive_1"
        Me._chkSpecActive_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkSpecActive_1.Size = New System.Drawing.Size(17, 17)
        Me._chkSpecActive_1.TabIndex = 384
        Me._chkSpecActive_1.Tag = "chkSpecActive"
        Me._chkSpecActive_1.Text = "Match Case"
        Me._chkSpecActive_1.UseVisualStyleBackColor = False
        Me._cboSpecTrnsType_1.BackColor = System.Drawing.SystemColors.Window
        Me._cboSpecTrnsType_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboSpecTrnsType_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboSpecTrnsType_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboSpecTrnsType_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboSpecTrnsType_1.Location = New System.Drawing.Point(6, 70)
        Me._cboSpecTrnsType_1.Name = "_cboSpecTrnsType_1"
        Me._cboSpecTrnsType_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboSpecTrnsType_1.Size = New System.Drawing.Size(105, 22)
        Me._cboSpecTrnsType_1.TabIndex = 382
        Me._cboSpecTrnsType_1.Tag = "cboSpecTrnsType"
        Me._cboSpecCol_1.BackColor = System.Drawing.SystemColors.Window
        Me._cboSpecCol_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboSpecCol_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboSpecCol_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboSpecCol_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboSpecCol_1.Location = New System.Drawing.Point(110, 70)
        Me._cboSpecCol_1.Name = "_cboSpecCol_1"
        Me._cboSpecCol_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboSpecCol_1.Size = New System.Drawing.Size(41, 22)
        Me._cboSpecCol_1.TabIndex = 381
        Me._cboSpecCol_1.Tag = "cboSpecCol"
        Me._cboSpecIf_1.BackColor = System.Drawing.SystemColors.Window
        Me._cboSpecIf_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboSpecIf_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboSpecIf_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboSpecIf_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboSpecIf_1.Location = New System.Drawing.Point(150, 70)
        Me._cboSpecIf_1.Name = "_cboSpecIf_1"
        Me._cboSpecIf_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboSpecIf_1.Size = New System.Drawing.Size(41, 22)
        Me._cboSpecIf_1.TabIndex = 380
        Me._cboSpecIf_1.Tag = "cboSpecIf"
        Me._cboSpecAccnt1_1.BackColor = System.Drawing.SystemColors.Window
        Me._cboSpecAccnt1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboSpecAccnt1_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboSpecAccnt1_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboSpecAccnt1_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboSpecAccnt1_1.Location = New System.Drawing.Point(430, 70)
        Me._cboSpecAccnt1_1.Name = "_cboSpecAccnt1_1"
        Me._cboSpecAccnt1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboSpecAccnt1_1.Size = New System.Drawing.Size(145, 22)
        Me._cboSpecAccnt1_1.TabIndex = 376
        Me._cboSpecAccnt1_1.Tag = "cboSpecAccnt1"
        Me._cboSpecAccnt2_1.BackColor = System.Drawing.SystemColors.Window
        Me._cboSpecAccnt2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboSpecAccnt2_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboSpecAccnt2_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboSpecAccnt2_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboSpecAccnt2_1.Location = New System.Drawing.Point(574, 70)
        Me._cboSpecAccnt2_1.Name = "_cboSpecAccnt2_1"
        Me._cboSpecAccnt2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboSpecAccnt2_1.Size = New System.Drawing.Size(145, 22)
        Me._cboSpecAccnt2_1.TabIndex = 375
        Me._cboSpecAccnt2_1.Tag = "cboSpecAccnt2"
        Me._chkSpecPerRow_1.BackColor = System.Drawing.SystemColors.Control
        Me._chkSpecPerRow_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkSpecPerRow_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkSpecPerRow_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkSpecPerRow_1.Location = New System.Drawing.Point(718, 70)
        Me._chkSpecPerRow_1.Name = "_chkSpecPerRow_1"
        Me._chkSpecPerRow_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkSpecPerRow_1.Size = New System.Drawing.Size(17, 17)
        Me._chkSpecPerRow_1.TabIndex = 374
        Me._chkSpecPerRow_1.Tag = "chkSpecPerRow"
        Me._chkSpecPerRow_1.Text = "Match Case"
        Me._chkSpecPerRow_1.UseVisualStyleBackColor = False
        Me._chkSpecPerRowCombine_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkSpecPerRowCombine_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkSpecPerRowCombine_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkSpecPerRowCombine_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkSpecPerRowCombine_0.Location = New System.Drawing.Point(742, 44)
        Me._chkSpecPerRowCombine_0.Name = "_chkSpecPerRowCombine_0"
        Me._chkSpecPerRowCombine_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkSpecPerRowCombine_0.Size = New System.Drawing.Size(17, 17)
        Me._chkSpecPerRowCombine_0.TabIndex = 372
        Me._chkSpecPerRowCombine_0.Tag = "chkSpecPerRowCombine"
        Me._chkSpecPerRowCombine_0.Text = "Match Case"
        Me._chkSpecPerRowCombine_0.UseVisualStyleBackColor = False
        Me._chkSpecPerRow_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkSpecPerRow_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkSpecPerRow_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkSpecPerRow_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkSpecPerRow_0.Location = New System.Drawing.Point(718, 44)
        Me._chkSpecPerRow_0.Name = "_chkSpecPerRow_0"
        Me._chkSpecPerRow_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkSpecPerRow_0.Size = New System.Drawing.Size(17, 17)
        Me._chkSpecPerRow_0.TabIndex = 371
        Me._chkSpecPerRow_0.Tag = "chkSpecPerRow"
        Me._chkSpecPerRow_0.Text = "Match Case"
        Me._chkSpecPerRow_0.UseVisualStyleBackColor = False
        Me._cboSpecAccnt2_0.BackColor = System.Drawing.SystemColors.Window
        Me._cboSpecAccnt2_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboSpecAccnt2_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboSpecAccnt2_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboSpecAccnt2_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboSpecAccnt2_0.Location = New System.Drawing.Point(574, 44)
        Me._cboSpecAccnt2_0.Name = "_cboSpecAccnt2_0"
        Me._cboSpecAccnt2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboSpecAccnt2_0.Size = New System.Drawing.Size(145, 22)
        Me._cboSpecAccnt2_0.TabIndex = 325
        Me._cboSpecAccnt2_0.Tag = "cboSpecAccnt2"
        Me._cboSpecAccnt1_0.BackColor = System.Drawing.SystemColors.Window
        Me._cboSpecAccnt1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboSpecAccnt1_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboSpecAccnt1_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboSpecAccnt1_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboSpecAccnt1_0.Location = New System.Drawing.Point(430, 44)
        Me._cboSpecAccnt1_0.Name = "_cboSpecAccnt1_0"
        Me._cboSpecAccnt1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboSpecAccnt1_0.Size = New System.Drawing.Size(145, 22)
        Me._cboSpecAccnt1_0.TabIndex = 324
        Me._cboSpecAccnt1_0.Tag = "cboSpecAccnt1"
        Me.cmdSpecReset.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.cmdSpecReset.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSpecReset.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSpecReset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSpecReset.Location = New System.Drawing.Point(712, 8)
        Me.cmdSpecReset.Name = "cmdSpecReset"
        Me.cmdSpecReset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSpecReset.Size = New System.Drawing.Size(57, 25)
        Me.cmdSpecReset.TabIndex = 323
        Me.cmdSpecReset.Text = "Reset"
        Me.cmdSpecReset.UseVisualStyleBackColor = False
        Me._cboSpecIf_0.BackColor = System.Drawing.SystemColors.Window
        Me._cboSpecIf_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboSpecIf_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboSpecIf_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboSpecIf_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboSpecIf_0.Location = New System.Drawing.Point(150, 44)
        Me._cboSpecIf_0.Name = "_cboSpecIf_0"
        Me._cboSpecIf_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboSpecIf_0.Size = New System.Drawing.Size(41, 22)
        Me._cboSpecIf_0.TabIndex = 316
        Me._cboSpecIf_0.Tag = "cboSpecIf"
        Me._cboSpecCol_0.BackColor = System.Drawing.SystemColors.Window
        Me._cboSpecCol_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboSpecCol_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboSpecCol_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboSpecCol_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboSpecCol_0.Location = New System.Drawing.Point(110, 44)
        Me._cboSpecCol_0.Name = "_cboSpecCol_0"
        Me._cboSpecCol_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboSpecCol_0.Size = New System.Drawing.Size(41, 22)
        Me._cboSpecCol_0.TabIndex = 315
        Me._cboSpecCol_0.Tag = "cboSpecCol"
        Me._cboSpecTrnsType_0.BackColor = System.Drawing.SystemColors.Window
        Me._cboSpecTrnsType_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboSpecTrnsType_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboSpecTrnsType_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboSpecTrnsType_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboSpecTrnsType_0.Location = New System.Drawing.Point(6, 44)
        Me._cboSpecTrnsType_0.Name = "_cboSpecTrnsType_0"
        Me._cboSpecTrnsType_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboSpecTrnsType_0.Size = New System.Drawing.Size(105, 22)
        Me._cboSpecTrnsType_0.TabIndex = 314
        Me._cboSpecTrnsType_0.Tag = "cboSpecTrnsType"
        Me._chkSpecActive_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkSpecActive_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkSpecActive_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkSpecActive_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkSpecActive_0.Location = New System.Drawing.Point(326, 44)
        Me._chkSpecActive_0.Name = "_chkSpecActive_0"
        Me._chkSpecActive_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkSpecActive_0.Size = New System.Drawing.Size(17, 17)
        Me._chkSpecActive_0.TabIndex = 312
        Me._chkSpecActive_0.Tag = "chkSpecActive"
        Me._chkSpecActive_0.Text = "Match Case"
        Me._chkSpecActive_0.UseVisualStyleBackColor = False
        Me._lbl_9.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_9.Location = New System.Drawing.Point(8, 32)
        Me._lbl_9.Name = "_lbl_9"
        Me._lbl_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_9.Size = New System.Drawing.Size(761, 17)
        Me._lbl_9.TabIndex = 373
        Me._lbl_105.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_105.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_105.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_105.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_105.Location = New System.Drawing.Point(72, 16)
        Me._lbl_105.Name = "_lbl_105"
        Me._lbl_105.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_105.Size = New System.Drawing.Size(337, 25)
        Me._lbl_105.TabIndex = 322
        Me._lbl_105.Text = "Default Column (must be specified to enable)"
        Me._lbl_10.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_10.Location = New System.Drawing.Point(136, 256)
        Me._lbl_10.Name = "_lbl_10"
        Me._lbl_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_10.Size = New System.Drawing.Size(177, 17)
        Me._lbl_10.TabIndex = 342
        Me.TabOther.AutoScroll = True
        Me.TabOther.BackColor = System.Drawing.SystemColors.Control
        Me.TabOther.Controls.Add(Me._fraBase_11)
        Me.TabOther.Location = New System.Drawing.Point(4, 22)
        Me.TabOther.Name = "TabOther"
        Me.TabOther.Size = New System.Drawing.Size(972, 552)
        Me.TabOther.TabIndex = 11
        Me.TabOther.Text = "Classes / Other"
        Me._fraBase_11.BackColor = System.Drawing.SystemColors.Control
        Me._fraBase_11.Controls.Add(Me.GroupBox5)
        Me._fraBase_11.Controls.Add(Me.grpDepositAuto)
        Me._fraBase_11.Controls.Add(Me.grpAccntDefaults)
        Me._fraBase_11.Controls.Add(Me.Label10)
        Me._fraBase_11.Controls.Add(Me.Label9)
        Me._fraBase_11.Controls.Add(Me.fraNewEntity)
        Me._fraBase_11.Controls.Add(Me.cboCustMsg)
        Me._fraBase_11.Controls.Add(Me.txtVendorMsg)
        Me._fraBase_11.Controls.Add(Me._lbl_3)
        Me._fraBase_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fraBase_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fraBase_11.Location = New System.Drawing.Point(3, 8)
        Me._fraBase_11.Name = "_fraBase_11"
        Me._fraBase_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraBase_11.Size = New System.Drawing.Size(949, 544)
        Me._fraBase_11.TabIndex = 459
        Me._fraBase_11.TabStop = False
        Me.grpAccntDefaults.Controls.Add(Me.cboAccnt3Default)
        Me.grpAccntDefaults.Controls.Add(Me.cboAccnt2Default)
        Me.grpAccntDefaults.Controls.Add(Me.cboAccnt1Default)
        Me.grpAccntDefaults.Controls.Add(Me.Label15)
        Me.grpAccntDefaults.Controls.Add(Me.Label14)
        Me.grpAccntDefaults.Controls.Add(Me.Label13)
        Me.grpAccntDefaults.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpAccntDefaults.Location = New System.Drawing.Point(8, 118)
        Me.grpAccntDefaults.Name = "grpAccntDefaults"
        Me.grpAccntDefaults.Size = New System.Drawing.Size(404, 110)
        Me.grpAccntDefaults.TabIndex = 493
        Me.grpAccntDefaults.TabStop = False
        Me.grpAccntDefaults.Text = "Accounts if not in file (Defaults) - Use varies per transaction type"
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(16, 308)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(153, 17)
        Me.Label10.TabIndex = 491
        Me.Label10.Text = "Vendor Message "
        Me.Label10.Visible = False
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(16, 270)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(153, 30)
        Me.Label9.TabIndex = 490
        Me.Label9.Text = "Customer Message "
        Me.Label9.Visible = False
        Me.cboCustMsg.BackColor = System.Drawing.SystemColors.Window
        Me.cboCustMsg.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCustMsg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cboCustMsg.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCustMsg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCustMsg.Location = New System.Drawing.Point(179, 276)
        Me.cboCustMsg.Name = "cboCustMsg"
        Me.cboCustMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCustMsg.Size = New System.Drawing.Size(585, 22)
        Me.cboCustMsg.TabIndex = 476
        Me.cboCustMsg.Tag = ""
        Me.cboCustMsg.Visible = False
        Me._lbl_3.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_3.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._lbl_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_3.Location = New System.Drawing.Point(16, 253)
        Me._lbl_3.Name = "_lbl_3"
        Me._lbl_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_3.Size = New System.Drawing.Size(153, 17)
        Me._lbl_3.TabIndex = 477
        Me._lbl_3.Text = "Messages"
        Me.TabSecure.AutoScroll = True
        Me.TabSecure.BackColor = System.Drawing.SystemColors.Control
        Me.TabSecure.Controls.Add(Me._fraBase_4)
        Me.TabSecure.Location = New System.Drawing.Point(4, 22)
        Me.TabSecure.Name = "TabSecure"
        Me.TabSecure.Padding = New System.Windows.Forms.Padding(3)
        Me.TabSecure.Size = New System.Drawing.Size(972, 552)
        Me.TabSecure.TabIndex = 13
        Me.TabSecure.Text = "Secure Settings (Credit Cards)"
        Me._fraBase_4.BackColor = System.Drawing.SystemColors.Control
        Me._fraBase_4.Controls.Add(Me.fraPersonal)
        Me._fraBase_4.Controls.Add(Me.fraCreditCards)
        Me._fraBase_4.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fraBase_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fraBase_4.Location = New System.Drawing.Point(6, 6)
        Me._fraBase_4.Name = "_fraBase_4"
        Me._fraBase_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraBase_4.Size = New System.Drawing.Size(943, 549)
        Me._fraBase_4.TabIndex = 96
        Me._fraBase_4.TabStop = False
        Me.fraCreditCards.BackColor = System.Drawing.SystemColors.Control
        Me.fraCreditCards.Controls.Add(Me.Label4)
        Me.fraCreditCards.Controls.Add(Me._lblCboCols_97)
        Me.fraCreditCards.Controls.Add(Me._lblCboCols_92)
        Me.fraCreditCards.Controls.Add(Me._Frame6_2)
        Me.fraCreditCards.Controls.Add(Me._lblCboCols_93)
        Me.fraCreditCards.Controls.Add(Me._lblCboCols_91)
        Me.fraCreditCards.Controls.Add(Me._lblCboCols_96)
        Me.fraCreditCards.Controls.Add(Me._lblCboCols_94)
        Me.fraCreditCards.Controls.Add(Me._lblCboCols_90)
        Me.fraCreditCards.Controls.Add(Me._cboCol_97)
        Me.fraCreditCards.Controls.Add(Me._lblCboCols_95)
        Me.fraCreditCards.Controls.Add(Me._cboCol_96)
        Me.fraCreditCards.Controls.Add(Me._cboCol_95)
        Me.fraCreditCards.Controls.Add(Me._cboCol_94)
        Me.fraCreditCards.Controls.Add(Me._cboCol_93)
        Me.fraCreditCards.Controls.Add(Me._cboCol_92)
        Me.fraCreditCards.Controls.Add(Me._cboCol_90)
        Me.fraCreditCards.Controls.Add(Me._cboCol_91)
        Me.fraCreditCards.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraCreditCards.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraCreditCards.Location = New System.Drawing.Point(0, 13)
        Me.fraCreditCards.Name = "fraCreditCards"
        Me.fraCreditCards.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraCreditCards.Size = New System.Drawing.Size(695, 214)
        Me.fraCreditCards.TabIndex = 278
        Me.fraCreditCards.TabStop = False
        Me.fraCreditCards.Text = "Credit Cards"
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(6, 127)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(459, 72)
        Me.Label4.TabIndex = 624
        Me.Label4.Text = "PLEASE NOTE: The use of unencrypted " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "credit card numbers are NOT recommen" &
    "ded " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and maybe a PCI violation"
        Me._lblCboCols_97.AutoSize = True
    End Sub
#End Region
End Class
