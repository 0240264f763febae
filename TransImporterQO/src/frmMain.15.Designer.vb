Partial Class frmMain
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me._chkTrnsTypeMatchCase_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkTrnsTypeMatchCase_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkTrnsTypeMatchCase_1.Location = New System.Drawing.Point(288, 56)
        Me._chkTrnsTypeMatchCase_1.Name = "_chkTrnsTypeMatchCase_1"
        Me._chkTrnsTypeMatchCase_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkTrnsTypeMatchCase_1.Size = New System.Drawing.Size(17, 17)
        Me._chkTrnsTypeMatchCase_1.TabIndex = 151
        Me._chkTrnsTypeMatchCase_1.Tag = "chkTrnsTypeMatchCase"
        Me._chkTrnsTypeMatchCase_1.Text = "Match Case"
        Me.ToolTip1.SetToolTip(Me._chkTrnsTypeMatchCase_1, "Match Case")
        Me._chkTrnsTypeMatchCase_1.UseVisualStyleBackColor = False
        Me._chkTrnsTypeAny_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkTrnsTypeAny_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkTrnsTypeAny_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkTrnsTypeAny_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkTrnsTypeAny_0.Location = New System.Drawing.Point(312, 32)
        Me._chkTrnsTypeAny_0.Name = "_chkTrnsTypeAny_0"
        Me._chkTrnsTypeAny_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkTrnsTypeAny_0.Size = New System.Drawing.Size(17, 17)
        Me._chkTrnsTypeAny_0.TabIndex = 149
        Me._chkTrnsTypeAny_0.Tag = "chkTrnsTypeAny"
        Me._chkTrnsTypeAny_0.Text = "Match Case"
        Me.ToolTip1.SetToolTip(Me._chkTrnsTypeAny_0, "AnyWhere if field if checked")
        Me._chkTrnsTypeAny_0.UseVisualStyleBackColor = False
        Me._txtTrnsType_0.AcceptsReturn = True
        Me._txtTrnsType_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtTrnsType_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtTrnsType_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTrnsType_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtTrnsType_0.Location = New System.Drawing.Point(192, 32)
        Me._txtTrnsType_0.MaxLength = 0
        Me._txtTrnsType_0.Name = "_txtTrnsType_0"
        Me._txtTrnsType_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTrnsType_0.Size = New System.Drawing.Size(89, 20)
        Me._txtTrnsType_0.TabIndex = 147
        Me._txtTrnsType_0.Tag = "txtTrnsType"
        Me.ToolTip1.SetToolTip(Me._txtTrnsType_0, "Value to Compare, wildcards can be used")
        Me._chkTrnsTypeMatchCase_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkTrnsTypeMatchCase_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkTrnsTypeMatchCase_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkTrnsTypeMatchCase_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkTrnsTypeMatchCase_0.Location = New System.Drawing.Point(288, 32)
        Me._chkTrnsTypeMatchCase_0.Name = "_chkTrnsTypeMatchCase_0"
        Me._chkTrnsTypeMatchCase_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkTrnsTypeMatchCase_0.Size = New System.Drawing.Size(17, 17)
        Me._chkTrnsTypeMatchCase_0.TabIndex = 144
        Me._chkTrnsTypeMatchCase_0.Tag = "chkTrnsTypeMatchCase"
        Me._chkTrnsTypeMatchCase_0.Text = "Match Case"
        Me.ToolTip1.SetToolTip(Me._chkTrnsTypeMatchCase_0, "Match Case")
        Me._chkTrnsTypeMatchCase_0.UseVisualStyleBackColor = False
        Me._cboCol_107.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_107.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_107.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboCol_107.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_107.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_107.Location = New System.Drawing.Point(16, 32)
        Me._cboCol_107.Name = "_cboCol_107"
        Me._cboCol_107.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_107.Size = New System.Drawing.Size(49, 22)
        Me._cboCol_107.TabIndex = 592
        Me._cboCol_107.Tag = "cboCol"
        Me.ToolTip1.SetToolTip(Me._cboCol_107, "Enter a Subtotal Item after a break on this field. See Special Tab (Gold Edition " &
        "or Better)")
        Me._cboCol_103.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_103.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_103.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboCol_103.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_103.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_103.Location = New System.Drawing.Point(334, 32)
        Me._cboCol_103.Name = "_cboCol_103"
        Me._cboCol_103.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_103.Size = New System.Drawing.Size(49, 22)
        Me._cboCol_103.TabIndex = 590
        Me._cboCol_103.Tag = "cboCol"
        Me.ToolTip1.SetToolTip(Me._cboCol_103, "Enter a extra space lines aftera break on this field. See Special Tab (Gold Editio" &
        "n or Better)")
        Me._lblCboCols_107.AutoSize = True
        Me._lblCboCols_107.BackColor = System.Drawing.SystemColors.Control
        Me._lblCboCols_107.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_107.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_107.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_107.Location = New System.Drawing.Point(8, 16)
        Me._lblCboCols_107.Name = "_lblCboCols_107"
        Me._lblCboCols_107.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_107.Size = New System.Drawing.Size(261, 14)
        Me._lblCboCols_107.TabIndex = 591
        Me._lblCboCols_107.Text = "Subtotal On   Lines Before     After         Subtotal Item"
        Me.ToolTip1.SetToolTip(Me._lblCboCols_107, "Enter a Subtotal Item after a break on this field. See Special Tab - Gold Edition" &
        " or Better")
        Me._lblCboCols_103.BackColor = System.Drawing.SystemColors.Control
        Me._lblCboCols_103.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_103.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_103.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_103.Location = New System.Drawing.Point(325, 16)
        Me._lblCboCols_103.Name = "_lblCboCols_103"
        Me._lblCboCols_103.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_103.Size = New System.Drawing.Size(201, 17)
        Me._lblCboCols_103.TabIndex = 589
        Me._lblCboCols_103.Text = "Extra Lines      Before          After"
        Me.ToolTip1.SetToolTip(Me._lblCboCols_103, "Enter a extra space lines aftera break on this field. See Special Tab  - Gold Edit" &
        "ion or Better")
        Me.fraAccnts.BackColor = System.Drawing.SystemColors.Control
        Me.fraAccnts.Controls.Add(Me._cboAccnt_0)
        Me.fraAccnts.Controls.Add(Me._cboAccnt_1)
        Me.fraAccnts.Controls.Add(Me._cboAccnt_2)
        Me.fraAccnts.Controls.Add(Me._cboAccnt_3)
        Me.fraAccnts.Controls.Add(Me._cboAccnt_4)
        Me.fraAccnts.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraAccnts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraAccnts.Location = New System.Drawing.Point(6, 137)
        Me.fraAccnts.Name = "fraAccnts"
        Me.fraAccnts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraAccnts.Size = New System.Drawing.Size(369, 153)
        Me.fraAccnts.TabIndex = 343
        Me.fraAccnts.TabStop = False
        Me.fraAccnts.Text = "Account for each Horizontal Group (Gold Edition or Better)"
        Me.ToolTip1.SetToolTip(Me.fraAccnts, "These accounts will be used if not in file.")
        Me._cboAccnt_0.BackColor = System.Drawing.SystemColors.Window
        Me._cboAccnt_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboAccnt_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboAccnt_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboAccnt_0.Location = New System.Drawing.Point(16, 24)
        Me._cboAccnt_0.Name = "_cboAccnt_0"
        Me._cboAccnt_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboAccnt_0.Size = New System.Drawing.Size(345, 22)
        Me._cboAccnt_0.TabIndex = 348
        Me._cboAccnt_0.Tag = "cboAccnt"
        Me.ToolTip1.SetToolTip(Me._cboAccnt_0, "The Account if not provided in the file (Gold Edition or Better)")
        Me._cboAccnt_1.BackColor = System.Drawing.SystemColors.Window
        Me._cboAccnt_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboAccnt_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboAccnt_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboAccnt_1.Location = New System.Drawing.Point(16, 48)
        Me._cboAccnt_1.Name = "_cboAccnt_1"
        Me._cboAccnt_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboAccnt_1.Size = New System.Drawing.Size(345, 22)
        Me._cboAccnt_1.TabIndex = 347
        Me._cboAccnt_1.Tag = "cboAccnt"
        Me.ToolTip1.SetToolTip(Me._cboAccnt_1, "The Account if not provided in the file (Gold Edition or Better)")
        Me._cboAccnt_2.BackColor = System.Drawing.SystemColors.Window
        Me._cboAccnt_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboAccnt_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboAccnt_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboAccnt_2.Location = New System.Drawing.Point(16, 72)
        Me._cboAccnt_2.Name = "_cboAccnt_2"
        Me._cboAccnt_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboAccnt_2.Size = New System.Drawing.Size(345, 22)
        Me._cboAccnt_2.TabIndex = 346
        Me._cboAccnt_2.Tag = "cboAccnt"
        Me.ToolTip1.SetToolTip(Me._cboAccnt_2, "The Account if not provided in the file (Gold Edition or Better)")
        Me._cboAccnt_3.BackColor = System.Drawing.SystemColors.Window
        Me._cboAccnt_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboAccnt_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboAccnt_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboAccnt_3.Location = New System.Drawing.Point(16, 96)
        Me._cboAccnt_3.Name = "_cboAccnt_3"
        Me._cboAccnt_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboAccnt_3.Size = New System.Drawing.Size(345, 22)
        Me._cboAccnt_3.TabIndex = 345
        Me._cboAccnt_3.Tag = "cboAccnt"
        Me.ToolTip1.SetToolTip(Me._cboAccnt_3, "The Account if not provided in the file (Gold Edition or Better)")
        Me._cboAccnt_4.BackColor = System.Drawing.SystemColors.Window
        Me._cboAccnt_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboAccnt_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboAccnt_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboAccnt_4.Location = New System.Drawing.Point(16, 120)
        Me._cboAccnt_4.Name = "_cboAccnt_4"
        Me._cboAccnt_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboAccnt_4.Size = New System.Drawing.Size(345, 22)
        Me._cboAccnt_4.TabIndex = 344
        Me._cboAccnt_4.Tag = "cboAccnt"
        Me.ToolTip1.SetToolTip(Me._cboAccnt_4, "The Account if not provided in the file (Gold Edition or Better)")
        Me._chkSpecAny_2.BackColor = System.Drawing.SystemColors.Control
        Me._chkSpecAny_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkSpecAny_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkSpecAny_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkSpecAny_2.Location = New System.Drawing.Point(302, 98)
        Me._chkSpecAny_2.Name = "_chkSpecAny_2"
        Me._chkSpecAny_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkSpecAny_2.Size = New System.Drawing.Size(17, 17)
        Me._chkSpecAny_2.TabIndex = 395
        Me._chkSpecAny_2.Tag = "chkSpecAny"
        Me._chkSpecAny_2.Text = "Match Case"
        Me.ToolTip1.SetToolTip(Me._chkSpecAny_2, "AnyWhere if field if checked")
        Me._chkSpecAny_2.UseVisualStyleBackColor = False
        Me._chkSpecMatchCase_2.BackColor = System.Drawing.SystemColors.Control
        Me._chkSpecMatchCase_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkSpecMatchCase_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkSpecMatchCase_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkSpecMatchCase_2.Location = New System.Drawing.Point(286, 98)
        Me._chkSpecMatchCase_2.Name = "_chkSpecMatchCase_2"
        Me._chkSpecMatchCase_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkSpecMatchCase_2.Size = New System.Drawing.Size(17, 17)
        Me._chkSpecMatchCase_2.TabIndex = 391
        Me._chkSpecMatchCase_2.Tag = "chkSpecMatchCase"
        Me._chkSpecMatchCase_2.Text = "Match Case"
        Me.ToolTip1.SetToolTip(Me._chkSpecMatchCase_2, "Match Case")
        Me._chkSpecMatchCase_2.UseVisualStyleBackColor = False
        Me._cboSpecAction_2.BackColor = System.Drawing.SystemColors.Window
        Me._cboSpecAction_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboSpecAction_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboSpecAction_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboSpecAction_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboSpecAction_2.Location = New System.Drawing.Point(350, 98)
        Me._cboSpecAction_2.Name = "_cboSpecAction_2"
        Me._cboSpecAction_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboSpecAction_2.Size = New System.Drawing.Size(81, 22)
        Me._cboSpecAction_2.TabIndex = 390
        Me._cboSpecAction_2.Tag = "cboSpecAction"
        Me.ToolTip1.SetToolTip(Me._cboSpecAction_2, "Action to Take")
        Me._txtSpec_2.AcceptsReturn = True
        Me._txtSpec_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtSpec_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtSpec_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtSpec_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtSpec_2.Location = New System.Drawing.Point(190, 98)
        Me._txtSpec_2.MaxLength = 0
        Me._txtSpec_2.Name = "_txtSpec_2"
        Me._txtSpec_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtSpec_2.Size = New System.Drawing.Size(89, 20)
        Me._txtSpec_2.TabIndex = 389
        Me._txtSpec_2.Tag = "txtSpec"
        Me.ToolTip1.SetToolTip(Me._txtSpec_2, "Value to Compare, wildcards can be used")
        Me._chkSpecAny_1.BackColor = System.Drawing.SystemColors.Control
        Me._chkSpecAny_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkSpecAny_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkSpecAny_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkSpecAny_1.Location = New System.Drawing.Point(302, 70)
        Me._chkSpecAny_1.Name = "_chkSpecAny_1"
        Me._chkSpecAny_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkSpecAny_1.Size = New System.Drawing.Size(17, 17)
        Me._chkSpecAny_1.TabIndex = 383
        Me._chkSpecAny_1.Tag = "chkSpecAny"
        Me._chkSpecAny_1.Text = "Match Case"
        Me.ToolTip1.SetToolTip(Me._chkSpecAny_1, "AnyWhere if field if checked")
        Me._chkSpecAny_1.UseVisualStyleBackColor = False
        Me._chkSpecMatchCase_1.BackColor = System.Drawing.SystemColors.Control
        Me._chkSpecMatchCase_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkSpecMatchCase_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkSpecMatchCase_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkSpecMatchCase_1.Location = New System.Drawing.Point(286, 70)
        Me._chkSpecMatchCase_1.Name = "_chkSpecMatchCase_1"
        Me._chkSpecMatchCase_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkSpecMatchCase_1.Size = New System.Drawing.Size(17, 17)
        Me._chkSpecMatchCase_1.TabIndex = 379
        Me._chkSpecMatchCase_1.Tag = "chkSpecMatchCase"
        Me._chkSpecMatchCase_1.Text = "Match Case"
        Me.ToolTip1.SetToolTip(Me._chkSpecMatchCase_1, "Match Case")
        Me._chkSpecMatchCase_1.UseVisualStyleBackColor = False
        Me._cboSpecAction_1.BackColor = System.Drawing.SystemColors.Window
        Me._cboSpecAction_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboSpecAction_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboSpecAction_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboSpecAction_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboSpecAction_1.Location = New System.Drawing.Point(350, 70)
        Me._cboSpecAction_1.Name = "_cboSpecAction_1"
        Me._cboSpecAction_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboSpecAction_1.Size = New System.Drawing.Size(81, 22)
        Me._cboSpecAction_1.TabIndex = 378
        Me._cboSpecAction_1.Tag = "cboSpecAction"
        Me.ToolTip1.SetToolTip(Me._cboSpecAction_1, "Action to Take")
        Me._txtSpec_1.AcceptsReturn = True
        Me._txtSpec_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtSpec_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtSpec_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtSpec_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtSpec_1.Location = New System.Drawing.Point(190, 70)
        Me._txtSpec_1.MaxLength = 0
        Me._txtSpec_1.Name = "_txtSpec_1"
        Me._txtSpec_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtSpec_1.Size = New System.Drawing.Size(89, 20)
        Me._txtSpec_1.TabIndex = 377
        Me._txtSpec_1.Tag = "txtSpec"
        Me.ToolTip1.SetToolTip(Me._txtSpec_1, "Value to Compare, wildcards can be used")
        Me._cboCol_99.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_99.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_99.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboCol_99.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_99.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_99.Location = New System.Drawing.Point(8, 16)
        Me._cboCol_99.Name = "_cboCol_99"
        Me._cboCol_99.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_99.Size = New System.Drawing.Size(49, 22)
        Me._cboCol_99.TabIndex = 321
        Me._cboCol_99.Tag = "cboCol"
        Me.ToolTip1.SetToolTip(Me._cboCol_99, "Transaction Type (Gold Edition or Better)")
        Me._txtSpec_0.AcceptsReturn = True
        Me._txtSpec_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtSpec_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtSpec_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtSpec_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtSpec_0.Location = New System.Drawing.Point(190, 44)
        Me._txtSpec_0.MaxLength = 0
        Me._txtSpec_0.Name = "_txtSpec_0"
        Me._txtSpec_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtSpec_0.Size = New System.Drawing.Size(89, 20)
        Me._txtSpec_0.TabIndex = 320
        Me._txtSpec_0.Tag = "txtSpec"
        Me.ToolTip1.SetToolTip(Me._txtSpec_0, "Value to Compare, wildcards can be used")
        Me._cboSpecAction_0.BackColor = System.Drawing.SystemColors.Window
        Me._cboSpecAction_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboSpecAction_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboSpecAction_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboSpecAction_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboSpecAction_0.Location = New System.Drawing.Point(350, 44)
        Me._cboSpecAction_0.Name = "_cboSpecAction_0"
        Me._cboSpecAction_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboSpecAction_0.Size = New System.Drawing.Size(81, 22)
        Me._cboSpecAction_0.TabIndex = 319
        Me._cboSpecAction_0.Tag = "cboSpecAction"
        Me.ToolTip1.SetToolTip(Me._cboSpecAction_0, "Action to Take")
        Me._chkSpecMatchCase_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkSpecMatchCase_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkSpecMatchCase_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkSpecMatchCase_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkSpecMatchCase_0.Location = New System.Drawing.Point(286, 44)
        Me._chkSpecMatchCase_0.Name = "_chkSpecMatchCase_0"
        Me._chkSpecMatchCase_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkSpecMatchCase_0.Size = New System.Drawing.Size(17, 17)
        Me._chkSpecMatchCase_0.TabIndex = 317
        Me._chkSpecMatchCase_0.Tag = "chkSpecMatchCase"
        Me._chkSpecMatchCase_0.Text = "Match Case"
        Me.ToolTip1.SetToolTip(Me._chkSpecMatchCase_0, "Match Case")
        Me._chkSpecMatchCase_0.UseVisualStyleBackColor = False
        Me._chkSpecAny_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkSpecAny_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkSpecAny_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkSpecAny_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkSpecAny_0.Location = New System.Drawing.Point(302, 44)
        Me._chkSpecAny_0.Name = "_chkSpecAny_0"
        Me._chkSpecAny_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkSpecAny_0.Size = New System.Drawing.Size(17, 17)
        Me._chkSpecAny_0.TabIndex = 313
        Me._chkSpecAny_0.Tag = "chkSpecAny"
        Me._chkSpecAny_0.Text = "Match Case"
        Me.ToolTip1.SetToolTip(Me._chkSpecAny_0, "AnyWhere if field if checked")
        Me._chkSpecAny_0.UseVisualStyleBackColor = False
        Me.fraNewEntity.BackColor = System.Drawing.SystemColors.Control
        Me.fraNewEntity.Controls.Add(Me.Label11)
        Me.fraNewEntity.Controls.Add(Me._cboTerms_0)
        Me.fraNewEntity.Controls.Add(Me._cboTerms_1)
        Me.fraNewEntity.Controls.Add(Me._lbl_5)
        Me.fraNewEntity.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraNewEntity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraNewEntity.Location = New System.Drawing.Point(8, 16)
        Me.fraNewEntity.Name = "fraNewEntity"
        Me.fraNewEntity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraNewEntity.Size = New System.Drawing.Size(489, 94)
        Me.fraNewEntity.TabIndex = 489
        Me.fraNewEntity.TabStop = False
        Me.fraNewEntity.Text = "New Customer / Vendor Defaults - Silver Edition or Better"
        Me.ToolTip1.SetToolTip(Me.fraNewEntity, "(Silver Edition or Better)")
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(138, 26)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(43, 14)
        Me.Label11.TabIndex = 493
        Me.Label11.Text = "Terms"
        Me._cboTerms_0.BackColor = System.Drawing.SystemColors.Window
        Me._cboTerms_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTerms_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTerms_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTerms_0.Location = New System.Drawing.Point(8, 56)
        Me._cboTerms_0.Name = "_cboTerms_0"
        Me._cboTerms_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTerms_0.Size = New System.Drawing.Size(161, 22)
        Me._cboTerms_0.TabIndex = 491
        Me._cboTerms_0.Tag = "cboTerms"
        Me.ToolTip1.SetToolTip(Me._cboTerms_0, "Default Sales Terms if not if File")
        Me._cboTerms_1.BackColor = System.Drawing.SystemColors.Window
        Me._cboTerms_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTerms_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTerms_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTerms_1.Location = New System.Drawing.Point(176, 56)
        Me._cboTerms_1.Name = "_cboTerms_1"
        Me._cboTerms_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTerms_1.Size = New System.Drawing.Size(153, 22)
        Me._cboTerms_1.TabIndex = 490
        Me._cboTerms_1.Tag = "cboTerms"
        Me.ToolTip1.SetToolTip(Me._cboTerms_1, "Default Purchase Terms if not if File")
        Me._lbl_5.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_5.Location = New System.Drawing.Point(16, 40)
        Me._lbl_5.Name = "_lbl_5"
        Me._lbl_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_5.Size = New System.Drawing.Size(305, 17)
        Me._lbl_5.TabIndex = 492
        Me._lbl_5.Text = "Customer                                     Vendor"
        Me.ToolTip1.SetToolTip(Me._lbl_5, "New customers / Vendors will get these unless specified in file")
        Me.txtVendorMsg.AcceptsReturn = True
        Me.txtVendorMsg.BackColor = System.Drawing.SystemColors.Window
        Me.txtVendorMsg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVendorMsg.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVendorMsg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVendorMsg.Location = New System.Drawing.Point(179, 308)
        Me.txtVendorMsg.MaxLength = 0
        Me.txtVendorMsg.Name = "txtVendorMsg"
        Me.txtVendorMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVendorMsg.Size = New System.Drawing.Size(585, 20)
        Me.txtVendorMsg.TabIndex = 475
        Me.txtVendorMsg.Tag = "txtVendorMsg"
        Me.ToolTip1.SetToolTip(Me.txtVendorMsg, "Put this on each PO (Silver Edition)")
        Me.txtVendorMsg.Visible = False
        Me.cboAccntReceivables.BackColor = System.Drawing.SystemColors.Window
        Me.cboAccntReceivables.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAccntReceivables.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAccntReceivables.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAccntReceivables.Location = New System.Drawing.Point(16, 116)
        Me.cboAccntReceivables.Name = "cboAccntReceivables"
        Me.cboAccntReceivables.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAccntReceivables.Size = New System.Drawing.Size(233, 22)
        Me.cboAccntReceivables.TabIndex = 461
        Me.cboAccntReceivables.Tag = "cboAccntReceivables"
        Me.ToolTip1.SetToolTip(Me.cboAccntReceivables, "Default if not in file AR accnt  (Silver Edition or Better)")
        Me.cboAccntPayables.BackColor = System.Drawing.SystemColors.Window
        Me.cboAccntPayables.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAccntPayables.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAccntPayables.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAccntPayables.Location = New System.Drawing.Point(256, 116)
        Me.cboAccntPayables.Name = "cboAccntPayables"
        Me.cboAccntPayables.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAccntPayables.Size = New System.Drawing.Size(233, 22)
        Me.cboAccntPayables.TabIndex = 460
        Me.cboAccntPayables.Tag = "cboAccntPayables"
        Me.ToolTip1.SetToolTip(Me.cboAccntPayables, "Default if not in file - AP accnt  (Silver Edition or Better)")
        Me._lbl_0.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_0.Location = New System.Drawing.Point(16, 60)
        Me._lbl_0.Name = "_lbl_0"
        Me._lbl_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_0.Size = New System.Drawing.Size(473, 17)
        Me._lbl_0.TabIndex = 466
        Me._lbl_0.Text = "Sales Class  (optional)                                       Purchase Class  (optional)"
        Me.ToolTip1.SetToolTip(Me._lbl_0, "(Silver Edition or Better)")
        Me.cmdGo.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdGo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGo.Location = New System.Drawing.Point(1011, 28)
        Me.cmdGo.Name = "cmdGo"
        Me.cmdGo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGo.Size = New System.Drawing.Size(149, 41)
        Me.cmdGo.TabIndex = 3
        Me.cmdGo.Text = "&Go Import"
        Me.ToolTip1.SetToolTip(Me.cmdGo, "Import the selected file.")
        Me.cmdGo.UseVisualStyleBackColor = False
        Me.lblWorkingFolder.AutoSize = True
        Me.lblWorkingFolder.BackColor = System.Drawing.SystemColors.Control
        Me.lblWorkingFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWorkingFolder.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWorkingFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWorkingFolder.Location = New System.Drawing.Point(8, 686)
        Me.lblWorkingFolder.Name = "lblWorkingFolder"
        Me.lblWorkingFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWorkingFolder.Size = New System.Drawing.Size(106, 16)
        Me.lblWorkingFolder.TabIndex = 488
        Me.lblWorkingFolder.Text = "Working Folder"
        Me.ToolTip1.SetToolTip(Me.lblWorkingFolder, "Working folder - where the settings and logs are kept. Double click on this to exp" &
        "lore.")
        Me.lstOptSettingsPro.BackColor = System.Drawing.SystemColors.Window
        Me.lstOptSettingsPro.CheckOnClick = True
        Me.lstOptSettingsPro.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstOptSettingsPro.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstOptSettingsPro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstOptSettingsPro.Items.AddRange(New Object() {"Update Customer Credit Card Info", "Lookup Cust invoice for Payment", "Use Account No if name not there (Either Cust or Vend)", "Use Account No ALWAYS (Either Cust or Vend)", "Use Account No if name not there (Cust only)", "Use Account No ALWAYS (Cust only)", "Use Account No if name not there (Vendor only)", "Use Account No ALWAYS (Vendor only)", "Update Vendor Record", "Copy Previous Row Data", "Truncate if Customer name is over max", "Truncate if Vendor name is over max", "Truncate if Item name is over max", "Make ALL Credits numbers always positive"})
        Me.lstOptSettingsPro.Location = New System.Drawing.Point(372, 30)
        Me.lstOptSettingsPro.Name = "lstOptSettingsPro"
        Me.lstOptSettingsPro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstOptSettingsPro.Size = New System.Drawing.Size(291, 154)
        Me.lstOptSettingsPro.TabIndex = 615
        Me.lstOptSettingsPro.Tag = "lstOptSettingsPro"
        Me.ToolTip1.SetToolTip(Me.lstOptSettingsPro, "(Silver Edition or Better)")
        Me._cboCol_50.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_50.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_50.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_50.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_50.Location = New System.Drawing.Point(615, 196)
        Me._cboCol_50.Name = "_cboCol_50"
        Me._cboCol_50.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_50.Size = New System.Drawing.Size(88, 22)
        Me._cboCol_50.TabIndex = 440
        Me._cboCol_50.Tag = "cboCol"
        Me.ToolTip1.SetToolTip(Me._cboCol_50, "Accnt2 - For JEs this is the Debit Account, AR account for Payments, Desposit To " &
        "Accnt for  Sales Receipts, used for sales or purchase trans ")
        Me._lblCboCols_50.BackColor = System.Drawing.SystemColors.Control
        Me._lblCboCols_50.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_50.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_50.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_50.Location = New System.Drawing.Point(617, 178)
        Me._lblCboCols_50.Name = "_lblCboCols_50"
        Me._lblCboCols_50.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_50.Size = New System.Drawing.Size(49, 17)
        Me._lblCboCols_50.TabIndex = 441
        Me._lblCboCols_50.Text = "Accnt2"
        Me._lblCboCols_50.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me._lblCboCols_50, "Accnt2 - For JEs this is the Debit Account, Deposit To Field for Sales Receipts, u" &
        "sed for sales or purchase trans ")
        Me.txtPrefixNames.AcceptsReturn = True
        Me.txtPrefixNames.BackColor = System.Drawing.SystemColors.Window
        Me.txtPrefixNames.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrefixNames.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrefixNames.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrefixNames.Location = New System.Drawing.Point(808, 44)
        Me.txtPrefixNames.MaxLength = 0
        Me.txtPrefixNames.Name = "txtPrefixNames"
        Me.txtPrefixNames.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrefixNames.Size = New System.Drawing.Size(89, 20)
        Me.txtPrefixNames.TabIndex = 591
        Me.txtPrefixNames.Tag = "txtPrefixNames"
        Me.ToolTip1.SetToolTip(Me.txtPrefixNames, "Prefix names with this. Use a ~ for a space")
        Me.cboSheet.FormattingEnabled = True
        Me.cboSheet.Location = New System.Drawing.Point(192, 202)
        Me.cboSheet.Name = "cboSheet"
        Me.cboSheet.Size = New System.Drawing.Size(163, 22)
        Me.cboSheet.TabIndex = 616
        Me.cboSheet.Tag = "cboSheet"
        Me.ToolTip1.SetToolTip(Me.cboSheet, "List of Sheets for the selected file when opened")
        Me.cmdFTPDownloadAndImport.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdFTPDownloadAndImport.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFTPDownloadAndImport.Enabled = False
        Me.cmdFTPDownloadAndImport.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFTPDownloadAndImport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFTPDownloadAndImport.Location = New System.Drawing.Point(1011, 358)
        Me.cmdFTPDownloadAndImport.Name = "cmdFTPDownloadAndImport"
        Me.cmdFTPDownloadAndImport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFTPDownloadAndImport.Size = New System.Drawing.Size(149, 41)
        Me.cmdFTPDownloadAndImport.TabIndex = 529
        Me.cmdFTPDownloadAndImport.Text = "FTP download and Import"
        Me.ToolTip1.SetToolTip(Me.cmdFTPDownloadAndImport, "Download from FTP and Import")
        Me.cmdFTPDownloadAndImport.UseVisualStyleBackColor = False
        Me.cmdFTPDownloadOnly.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdFTPDownloadOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFTPDownloadOnly.Enabled = False
        Me.cmdFTPDownloadOnly.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFTPDownloadOnly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFTPDownloadOnly.Location = New System.Drawing.Point(1011, 311)
        Me.cmdFTPDownloadOnly.Name = "cmdFTPDownloadOnly"
        Me.cmdFTPDownloadOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFTPDownloadOnly.Size = New System.Drawing.Size(149, 41)
        Me.cmdFTPDownloadOnly.TabIndex = 530
        Me.cmdFTPDownloadOnly.Text = "FTP download only"
        Me.ToolTip1.SetToolTip(Me.cmdFTPDownloadOnly, "Download the files from the FTP screens. (Gold Edition or Better)")
        Me.cmdFTPDownloadOnly.UseVisualStyleBackColor = False
        Me._chks_15.BackColor = System.Drawing.SystemColors.Control
        Me._chks_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._chks_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chks_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chks_15.Location = New System.Drawing.Point(80, 152)
        Me._chks_15.Name = "_chks_15"
        Me._chks_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chks_15.Size = New System.Drawing.Size(169, 17)
        Me._chks_15.TabIndex = 495
        Me._chks_15.Text = "Temp Journal"
        Me.ToolTip1.SetToolTip(Me._chks_15, "Create a Purchase Order Also (Silver Edition or Better)")
        Me._chks_15.UseVisualStyleBackColor = False
        Me._cboCol_115.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_115.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_115.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_115.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_115.Location = New System.Drawing.Point(97, 104)
        Me._cboCol_115.Name = "_cboCol_115"
        Me._cboCol_115.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_115.Size = New System.Drawing.Size(88, 22)
        Me._cboCol_115.TabIndex = 602
        Me._cboCol_115.Tag = "cboCol"
        Me.ToolTip1.SetToolTip(Me._cboCol_115, "Check # (etc)  for deposits -  (Used on Deposits)")
        Me._lblCboCols_115.BackColor = System.Drawing.SystemColors.Control
        Me._lblCboCols_115.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_115.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_115.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_115.Location = New System.Drawing.Point(97, 88)
        Me._lblCboCols_115.Name = "_lblCboCols_115"
        Me._lblCboCols_115.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_115.Size = New System.Drawing.Size(57, 19)
        Me._lblCboCols_115.TabIndex = 603
        Me._lblCboCols_115.Text = "Ref # 3"
        Me.ToolTip1.SetToolTip(Me._lblCboCols_115, "Check # (etc)  for deposits -  (Used on Deposits)")
        Me.grpRefundSettings.Controls.Add(Me.TabCreditMemo)
        Me.grpRefundSettings.Location = New System.Drawing.Point(3, 17)
        Me.grpRefundSettings.Name = "grpRefundSettings"
        Me.grpRefundSettings.Size = New System.Drawing.Size(389, 224)
        Me.grpRefundSettings.TabIndex = 617
        Me.grpRefundSettings.TabStop = False
        Me.grpRefundSettings.Text = "Credit Memos / Refund Settings- Gold Edition or Bettter"
        Me.ToolTip1.SetToolTip(Me.grpRefundSettings, "How to process Credit Memos (Gold Edition or Better)")
        Me.TabCreditMemo.Controls.Add(Me.TabPage11)
        Me.TabCreditMemo.Controls.Add(Me.TabPage12)
        Me.TabCreditMemo.Location = New System.Drawing.Point(20, 19)
        Me.TabCreditMemo.Name = "TabCreditMemo"
        Me.TabCreditMemo.SelectedIndex = 0
        Me.TabCreditMemo.Size = New System.Drawing.Size(348, 184)
        Me.TabCreditMemo.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.TabCreditMemo, "Use This for Refunds / Credit memos")
        Me.TabPage11.Controls.Add(Me.chkCreditMemoAsJE)
        Me.TabPage11.Controls.Add(Me.optCreditMemoRetain)
        Me.TabPage11.Controls.Add(Me.chkCreditMemoRefundCheckToPrint)
        Me.TabPage11.Controls.Add(Me.optCreditMemoRefundCheck)
        Me.TabPage11.Controls.Add(Me.optCreditMemoAuto)
        Me.TabPage11.Controls.Add(Me.optCreditMemoApply)
        Me.TabPage11.Controls.Add(Me.cboCreditMemoRefundAccntBank)
        Me.TabPage11.Location = New System.Drawing.Point(4, 23)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage11.Size = New System.Drawing.Size(340, 157)
        Me.TabPage11.TabIndex = 0
        Me.TabPage11.Text = "Handling"
        Me.TabPage11.UseVisualStyleBackColor = True
        Me.chkCreditMemoAsJE.AutoSize = True
        Me.chkCreditMemoAsJE.Location = New System.Drawing.Point(18, 111)
        Me.chkCreditMemoAsJE.Name = "chkCreditMemoAsJE"
        Me.chkCreditMemoAsJE.Size = New System.Drawing.Size(209, 18)
        Me.chkCreditMemoAsJE.TabIndex = 6
        Me.chkCreditMemoAsJE.Tag = "chkCreditMemoAsJE"
        Me.chkCreditMemoAsJE.Text = "Use a Journal Entry not a Credit Memo"
        Me.chkCreditMemoAsJE.UseVisualStyleBackColor = True
        Me.optCreditMemoRetain.AutoSize = True
        Me.optCreditMemoRetain.Location = New System.Drawing.Point(6, 11)
        Me.optCreditMemoRetain.Name = "optCreditMemoRetain"
        Me.optCreditMemoRetain.Size = New System.Drawing.Size(145, 18)
        Me.optCreditMemoRetain.TabIndex = 0
        Me.optCreditMemoRetain.Tag = "optCreditMemoRetain"
        Me.optCreditMemoRetain.Text = "Retain as available credit"
        Me.ToolTip1.SetToolTip(Me.optCreditMemoRetain, "Automatic.  If Paid issue Check, if not then Apply to the Invoice.")
        Me.optCreditMemoRetain.UseVisualStyleBackColor = True
        Me.chkCreditMemoRefundCheckToPrint.AutoSize = True
        Me.chkCreditMemoRefundCheckToPrint.Location = New System.Drawing.Point(227, 57)
        Me.chkCreditMemoRefundCheckToPrint.Name = "chkCreditMemoRefundCheckToPrint"
        Me.chkCreditMemoRefundCheckToPrint.Size = New System.Drawing.Size(61, 18)
        Me.chkCreditMemoRefundCheckToPrint.TabIndex = 5
        Me.chkCreditMemoRefundCheckToPrint.Tag = "chkCreditMemoRefundCheckToPrint"
        Me.chkCreditMemoRefundCheckToPrint.Text = "To Print"
        Me.ToolTip1.SetToolTip(Me.chkCreditMemoRefundCheckToPrint, "Indicate to Print otherwise use Ref#")
        Me.chkCreditMemoRefundCheckToPrint.UseVisualStyleBackColor = True
        Me.optCreditMemoRefundCheck.AutoSize = True
        Me.optCreditMemoRefundCheck.Location = New System.Drawing.Point(6, 36)
        Me.optCreditMemoRefundCheck.Name = "optCreditMemoRefundCheck"
        Me.optCreditMemoRefundCheck.Size = New System.Drawing.Size(243, 18)
        Me.optCreditMemoRefundCheck.TabIndex = 1
        Me.optCreditMemoRefundCheck.Tag = "optCreditMemoRefundCheck"
        Me.optCreditMemoRefundCheck.Text = "Give a refund - Issue a Check, Bank is below"
        Me.optCreditMemoRefundCheck.UseVisualStyleBackColor = True
        Me.optCreditMemoAuto.AutoSize = True
        Me.optCreditMemoAuto.Checked = True
        Me.optCreditMemoAuto.Location = New System.Drawing.Point(170, 11)
        Me.optCreditMemoAuto.Name = "optCreditMemoAuto"
        Me.optCreditMemoAuto.Size = New System.Drawing.Size(48, 18)
        Me.optCreditMemoAuto.TabIndex = 4
        Me.optCreditMemoAuto.TabStop = True
        Me.optCreditMemoAuto.Tag = "optCreditMemoAuto"
        Me.optCreditMemoAuto.Text = "Auto"
        Me.optCreditMemoAuto.UseVisualStyleBackColor = True
        Me.optCreditMemoApply.AutoSize = True
        Me.optCreditMemoApply.Location = New System.Drawing.Point(6, 79)
        Me.optCreditMemoApply.Name = "optCreditMemoApply"
        Me.optCreditMemoApply.Size = New System.Drawing.Size(261, 18)
        Me.optCreditMemoApply.TabIndex = 2
        Me.optCreditMemoApply.Tag = "optCreditMemoApply"
        Me.optCreditMemoApply.Text = "Apply to an Invoice by Invoice Number (Paying #)"
        Me.ToolTip1.SetToolTip(Me.optCreditMemoApply, "To apply to an invoice the invoice number must be used to find the invoice otherw" &
        "ise it will be left as an available credit")
        Me.optCreditMemoApply.UseVisualStyleBackColor = True
        Me.cboCreditMemoRefundAccntBank.FormattingEnabled = True
        Me.cboCreditMemoRefundAccntBank.Location = New System.Drawing.Point(25, 51)
        Me.cboCreditMemoRefundAccntBank.Name = "cboCreditMemoRefundAccntBank"
        Me.cboCreditMemoRefundAccntBank.Size = New System.Drawing.Size(186, 22)
        Me.cboCreditMemoRefundAccntBank.TabIndex = 3
        Me.cboCreditMemoRefundAccntBank.Tag = "cboCreditMemoRefundAccntBank"
        Me.TabPage12.Location = New System.Drawing.Point(4, 23)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage12.Size = New System.Drawing.Size(340, 157)
        Me.TabPage12.TabIndex = 1
        Me.TabPage12.Text = "Transaction Type"
        Me.TabPage12.UseVisualStyleBackColor = True
        Me.cmdHideTabs.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHideTabs.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHideTabs.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHideTabs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHideTabs.Location = New System.Drawing.Point(1008, 421)
        Me.cmdHideTabs.Name = "cmdHideTabs"
        Me.cmdHideTabs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHideTabs.Size = New System.Drawing.Size(73, 33)
        Me.cmdHideTabs.TabIndex = 531
        Me.cmdHideTabs.Text = "Hide Tabs"
        Me.ToolTip1.SetToolTip(Me.cmdHideTabs, "(For Testing Only)")
        Me.cmdHideTabs.UseVisualStyleBackColor = False
        Me._chks_20.AutoSize = True
        Me._chks_20.BackColor = System.Drawing.SystemColors.Control
        Me._chks_20.Cursor = System.Windows.Forms.Cursors.Default
        Me._chks_20.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chks_20.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chks_20.Location = New System.Drawing.Point(169, 16)
        Me._chks_20.Name = "_chks_20"
        Me._chks_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chks_20.Size = New System.Drawing.Size(117, 18)
        Me._chks_20.TabIndex = 541
        Me._chks_20.Tag = "chks"
        Me._chks_20.Text = "1 Transaction / File"
        Me.ToolTip1.SetToolTip(Me._chks_20, "1 Transaction" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "per file")
        Me._chks_20.UseVisualStyleBackColor = False
        Me._lblCboCols_98.AutoSize = True
        Me._lblCboCols_98.BackColor = System.Drawing.SystemColors.Control
        Me._lblCboCols_98.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_98.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_98.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_98.Location = New System.Drawing.Point(517, 131)
        Me._lblCboCols_98.Name = "_lblCboCols_98"
        Me._lblCboCols_98.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_98.Size = New System.Drawing.Size(86, 14)
        Me._lblCboCols_98.TabIndex = 310
        Me._lblCboCols_98.Text = "Line Entity Name"
        Me._lblCboCols_98.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me._lblCboCols_98, "Customer / Vendor depending upon the transaction (i.e. Customer/Job for Time Track" &
        "ing)")
        Me._cboCol_33.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_33.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_33.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_33.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_33.Location = New System.Drawing.Point(163, 177)
        Me._cboCol_33.Name = "_cboCol_33"
        Me._cboCol_33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_33.Size = New System.Drawing.Size(88, 22)
        Me._cboCol_33.TabIndex = 85
        Me._cboCol_33.Tag = "cboCol"
        Me.ToolTip1.SetToolTip(Me._cboCol_33, "Ship Post Code -  (Used on All transactions that support an address field)")
        Me._cboCol_34.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_34.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_34.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_34.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_34.Location = New System.Drawing.Point(163, 205)
        Me._cboCol_34.Name = "_cboCol_34"
        Me._cboCol_34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_34.Size = New System.Drawing.Size(88, 22)
        Me._cboCol_34.TabIndex = 86
        Me._cboCol_34.Tag = "cboCol"
        Me.ToolTip1.SetToolTip(Me._cboCol_34, "Ship Country -  (Used on All transactions that support an address field)")
        Me.TabHdr.BackColor = System.Drawing.SystemColors.Control
        Me.TabHdr.Controls.Add(Me.grpCustomFlds)
        Me.TabHdr.Controls.Add(Me.Label80)
        Me.TabHdr.Controls.Add(Me._lblCboCols_125)
        Me.TabHdr.Controls.Add(Me._cboCol_125)
        Me.TabHdr.Controls.Add(Me._cboCol_124)
        Me.TabHdr.Controls.Add(Me._lblCboCols_124)
        Me.TabHdr.Controls.Add(Me.chkFilterSkipIfFound)
        Me.TabHdr.Controls.Add(Me.Label18)
        Me.TabHdr.Controls.Add(Me.txtFilterValues)
        Me.TabHdr.Controls.Add(Me._lblCboCols_123)
        Me.TabHdr.Controls.Add(Me._cboCol_123)
        Me.TabHdr.Controls.Add(Me._cboCol_119)
        Me.TabHdr.Controls.Add(Me._lblCboCols_119)
        Me.TabHdr.Controls.Add(Me._cboCol_116)
        Me.TabHdr.Controls.Add(Me._lblCboCols_116)
        Me.TabHdr.Controls.Add(Me.Label27)
        Me.TabHdr.Controls.Add(Me._lblCboCols_17)
        Me.TabHdr.Controls.Add(Me._cboCol_67)
        Me.TabHdr.Controls.Add(Me._lblCboCols_67)
        Me.TabHdr.Controls.Add(Me.Label21)
        Me.TabHdr.Controls.Add(Me._lblCboCols_37)
        Me.TabHdr.Controls.Add(Me._lblCboCols_35)
        Me.TabHdr.Controls.Add(Me._lblCboCols_36)
        Me.TabHdr.Controls.Add(Me._cboCol_56)
        Me.TabHdr.Controls.Add(Me._cboCol_58)
        Me.TabHdr.Controls.Add(Me._lblCboCols_39)
        Me.TabHdr.Controls.Add(Me._lblCboCols_40)
        Me.TabHdr.Controls.Add(Me._lblCboCols_41)
        Me.TabHdr.Controls.Add(Me._cboCol_69)
        Me.TabHdr.Controls.Add(Me._cboCol_46)
        Me.TabHdr.Controls.Add(Me._lblCboCols_46)
        Me.TabHdr.Controls.Add(Me._lblCboCols_69)
        Me.TabHdr.Controls.Add(Me._cboCol_41)
        Me.TabHdr.Controls.Add(Me._cboCol_40)
        Me.TabHdr.Controls.Add(Me._lblCboCols_58)
        Me.TabHdr.Controls.Add(Me._cboCol_39)
        Me.TabHdr.Controls.Add(Me._lblCboCols_56)
        Me.TabHdr.Controls.Add(Me._cboCol_17)
        Me.TabHdr.Controls.Add(Me._cboCol_37)
        Me.TabHdr.Controls.Add(Me._cboCol_35)
        Me.TabHdr.Controls.Add(Me._cboCol_36)
        Me.TabHdr.Location = New System.Drawing.Point(4, 25)
        Me.TabHdr.Name = "TabHdr"
        Me.TabHdr.Padding = New System.Windows.Forms.Padding(3)
        Me.TabHdr.Size = New System.Drawing.Size(946, 308)
        Me.TabHdr.TabIndex = 0
        Me.TabHdr.Text = "Trans Hdr"
        Me.ToolTip1.SetToolTip(Me.TabHdr, resources.GetString("TabHdr.ToolTip"))
        Me.TabHdr.ToolTipText = "Enter the Column name i.e. A, B, AE the file header row title i.e. Name or a litte" &
    "ral but put within pipes i.e. |literal|"
        Me.grpCustomFlds.Controls.Add(Me.Label7)
	End Sub
#End Region 
End Class
