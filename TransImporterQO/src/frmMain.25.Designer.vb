Partial Class frmMain
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart17()
        Me._fraBase_8x.Controls.Add(Me._cboTrnsTypeIf_2)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsTypeIf_3)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsTypeIf_4)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsTypeIf_5)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsTypeIf_6)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsTypeIf_7)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsTypeIf_8)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsTypeIf_9)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsTypeIf_10)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsTypeIf_11)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsTypeIf_12)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsTypeIf_13)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsTypeIf_14)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsTypeIf_15)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeActive_0)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeActive_1)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeActive_2)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeActive_3)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeActive_4)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeActive_5)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeActive_6)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeActive_7)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeActive_8)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeActive_9)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeActive_10)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeActive_11)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeActive_12)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeActive_13)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeActive_14)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeActive_15)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeAny_0)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeAny_1)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeAny_2)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeAny_3)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeAny_4)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeAny_5)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeAny_6)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeAny_7)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeAny_8)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeAny_9)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeAny_10)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeAny_11)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeAny_12)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeAny_13)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeAny_14)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeAny_15)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeMatchCase_0)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeMatchCase_1)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeMatchCase_2)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeMatchCase_3)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeMatchCase_4)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeMatchCase_5)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeMatchCase_6)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeMatchCase_7)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeMatchCase_8)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeMatchCase_9)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeMatchCase_10)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeMatchCase_11)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeMatchCase_12)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeMatchCase_13)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeMatchCase_14)
        Me._fraBase_8x.Controls.Add(Me._chkTrnsTypeMatchCase_15)
        Me._fraBase_8x.Controls.Add(Me._txtTrnsType_0)
        Me._fraBase_8x.Controls.Add(Me._txtTrnsType_1)
        Me._fraBase_8x.Controls.Add(Me._txtTrnsType_2)
        Me._fraBase_8x.Controls.Add(Me._txtTrnsType_3)
        Me._fraBase_8x.Controls.Add(Me._txtTrnsType_4)
        Me._fraBase_8x.Controls.Add(Me._txtTrnsType_5)
        Me._fraBase_8x.Controls.Add(Me._txtTrnsType_6)
        Me._fraBase_8x.Controls.Add(Me._txtTrnsType_7)
        Me._fraBase_8x.Controls.Add(Me._txtTrnsType_8)
        Me._fraBase_8x.Controls.Add(Me._txtTrnsType_9)
        Me._fraBase_8x.Controls.Add(Me._txtTrnsType_10)
        Me._fraBase_8x.Controls.Add(Me._txtTrnsType_11)
        Me._fraBase_8x.Controls.Add(Me._txtTrnsType_12)
        Me._fraBase_8x.Controls.Add(Me._txtTrnsType_13)
        Me._fraBase_8x.Controls.Add(Me._txtTrnsType_14)
        Me._fraBase_8x.Controls.Add(Me._txtTrnsType_15)
        Me._fraBase_8x.Controls.Add(Me._lbl_53)
        Me._fraBase_8x.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fraBase_8x.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fraBase_8x.Location = New System.Drawing.Point(19, 43)
        Me._fraBase_8x.Name = "_fraBase_8x"
        Me._fraBase_8x.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraBase_8x.Size = New System.Drawing.Size(912, 231)
        Me._fraBase_8x.TabIndex = 114
        Me._fraBase_8x.TabStop = False
        '
        'cmdMultiReset
        '
        Me.cmdMultiReset.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMultiReset.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMultiReset.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMultiReset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMultiReset.Location = New System.Drawing.Point(773, 19)
        Me.cmdMultiReset.Name = "cmdMultiReset"
        Me.cmdMultiReset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMultiReset.Size = New System.Drawing.Size(57, 25)
        Me.cmdMultiReset.TabIndex = 307
        Me.cmdMultiReset.Text = "Reset"
        Me.cmdMultiReset.UseVisualStyleBackColor = False
        '
        '_cboTrnsType_0
        '
        Me._cboTrnsType_0.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsType_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsType_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsType_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsType_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsType_0.Location = New System.Drawing.Point(8, 32)
        Me._cboTrnsType_0.Name = "_cboTrnsType_0"
        Me._cboTrnsType_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsType_0.Size = New System.Drawing.Size(105, 22)
        Me._cboTrnsType_0.TabIndex = 148
        Me._cboTrnsType_0.Tag = "cboTrnsType"
        '
        '_cboTrnsType_1
        '
        Me._cboTrnsType_1.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsType_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsType_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsType_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsType_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsType_1.Location = New System.Drawing.Point(8, 56)
        Me._cboTrnsType_1.Name = "_cboTrnsType_1"
        Me._cboTrnsType_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsType_1.Size = New System.Drawing.Size(105, 22)
        Me._cboTrnsType_1.TabIndex = 154
        Me._cboTrnsType_1.Tag = "cboTrnsType"
        '
        '_cboTrnsType_2
        '
        Me._cboTrnsType_2.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsType_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsType_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsType_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsType_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsType_2.Location = New System.Drawing.Point(8, 80)
        Me._cboTrnsType_2.Name = "_cboTrnsType_2"
        Me._cboTrnsType_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsType_2.Size = New System.Drawing.Size(105, 22)
        Me._cboTrnsType_2.TabIndex = 160
        Me._cboTrnsType_2.Tag = "cboTrnsType"
        '
        '_cboTrnsType_3
        '
        Me._cboTrnsType_3.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsType_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsType_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsType_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsType_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsType_3.Location = New System.Drawing.Point(8, 104)
        Me._cboTrnsType_3.Name = "_cboTrnsType_3"
        Me._cboTrnsType_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsType_3.Size = New System.Drawing.Size(105, 22)
        Me._cboTrnsType_3.TabIndex = 166
        Me._cboTrnsType_3.Tag = "cboTrnsType"
        '
        '_cboTrnsType_4
        '
        Me._cboTrnsType_4.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsType_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsType_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsType_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsType_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsType_4.Location = New System.Drawing.Point(8, 128)
        Me._cboTrnsType_4.Name = "_cboTrnsType_4"
        Me._cboTrnsType_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsType_4.Size = New System.Drawing.Size(105, 22)
        Me._cboTrnsType_4.TabIndex = 172
        Me._cboTrnsType_4.Tag = "cboTrnsType"
        '
        '_cboTrnsType_5
        '
        Me._cboTrnsType_5.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsType_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsType_5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsType_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsType_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsType_5.Location = New System.Drawing.Point(8, 152)
        Me._cboTrnsType_5.Name = "_cboTrnsType_5"
        Me._cboTrnsType_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsType_5.Size = New System.Drawing.Size(105, 22)
        Me._cboTrnsType_5.TabIndex = 178
        Me._cboTrnsType_5.Tag = "cboTrnsType"
        '
        '_cboTrnsType_6
        '
        Me._cboTrnsType_6.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsType_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsType_6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsType_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsType_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsType_6.Location = New System.Drawing.Point(8, 176)
        Me._cboTrnsType_6.Name = "_cboTrnsType_6"
        Me._cboTrnsType_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsType_6.Size = New System.Drawing.Size(105, 22)
        Me._cboTrnsType_6.TabIndex = 184
        Me._cboTrnsType_6.Tag = "cboTrnsType"
        '
        '_cboTrnsType_7
        '
        Me._cboTrnsType_7.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsType_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsType_7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsType_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsType_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsType_7.Location = New System.Drawing.Point(8, 200)
        Me._cboTrnsType_7.Name = "_cboTrnsType_7"
        Me._cboTrnsType_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsType_7.Size = New System.Drawing.Size(105, 22)
        Me._cboTrnsType_7.TabIndex = 190
        Me._cboTrnsType_7.Tag = "cboTrnsType"
        '
        '_cboTrnsType_8
        '
        Me._cboTrnsType_8.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsType_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsType_8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsType_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsType_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsType_8.Location = New System.Drawing.Point(392, 32)
        Me._cboTrnsType_8.Name = "_cboTrnsType_8"
        Me._cboTrnsType_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsType_8.Size = New System.Drawing.Size(105, 22)
        Me._cboTrnsType_8.TabIndex = 196
        Me._cboTrnsType_8.Tag = "cboTrnsType"
        '
        '_cboTrnsType_9
        '
        Me._cboTrnsType_9.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsType_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsType_9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsType_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsType_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsType_9.Location = New System.Drawing.Point(392, 56)
        Me._cboTrnsType_9.Name = "_cboTrnsType_9"
        Me._cboTrnsType_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsType_9.Size = New System.Drawing.Size(105, 22)
        Me._cboTrnsType_9.TabIndex = 202
        Me._cboTrnsType_9.Tag = "cboTrnsType"
        '
        '_cboTrnsType_10
        '
        Me._cboTrnsType_10.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsType_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsType_10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsType_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsType_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsType_10.Location = New System.Drawing.Point(392, 80)
        Me._cboTrnsType_10.Name = "_cboTrnsType_10"
        Me._cboTrnsType_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsType_10.Size = New System.Drawing.Size(105, 22)
        Me._cboTrnsType_10.TabIndex = 208
        Me._cboTrnsType_10.Tag = "cboTrnsType"
        '
        '_cboTrnsType_11
        '
        Me._cboTrnsType_11.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsType_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsType_11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsType_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsType_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsType_11.Location = New System.Drawing.Point(392, 104)
        Me._cboTrnsType_11.Name = "_cboTrnsType_11"
        Me._cboTrnsType_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsType_11.Size = New System.Drawing.Size(105, 22)
        Me._cboTrnsType_11.TabIndex = 214
        Me._cboTrnsType_11.Tag = "cboTrnsType"
        '
        '_cboTrnsType_12
        '
        Me._cboTrnsType_12.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsType_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsType_12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsType_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsType_12.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsType_12.Location = New System.Drawing.Point(392, 128)
        Me._cboTrnsType_12.Name = "_cboTrnsType_12"
        Me._cboTrnsType_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsType_12.Size = New System.Drawing.Size(105, 22)
        Me._cboTrnsType_12.TabIndex = 220
        Me._cboTrnsType_12.Tag = "cboTrnsType"
        '
        '_cboTrnsType_13
        '
        Me._cboTrnsType_13.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsType_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsType_13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsType_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsType_13.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsType_13.Location = New System.Drawing.Point(392, 152)
        Me._cboTrnsType_13.Name = "_cboTrnsType_13"
        Me._cboTrnsType_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsType_13.Size = New System.Drawing.Size(105, 22)
        Me._cboTrnsType_13.TabIndex = 226
        Me._cboTrnsType_13.Tag = "cboTrnsType"
        '
        '_cboTrnsType_14
        '
        Me._cboTrnsType_14.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsType_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsType_14.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsType_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsType_14.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsType_14.Location = New System.Drawing.Point(392, 176)
        Me._cboTrnsType_14.Name = "_cboTrnsType_14"
        Me._cboTrnsType_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsType_14.Size = New System.Drawing.Size(105, 22)
        Me._cboTrnsType_14.TabIndex = 232
        Me._cboTrnsType_14.Tag = "cboTrnsType"
        '
        '_cboTrnsType_15
        '
        Me._cboTrnsType_15.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsType_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsType_15.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsType_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsType_15.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsType_15.Location = New System.Drawing.Point(392, 200)
        Me._cboTrnsType_15.Name = "_cboTrnsType_15"
        Me._cboTrnsType_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsType_15.Size = New System.Drawing.Size(105, 22)
        Me._cboTrnsType_15.TabIndex = 238
        Me._cboTrnsType_15.Tag = "cboTrnsType"
        '
        '_cboTrnsTypeCol_0
        '
        Me._cboTrnsTypeCol_0.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsTypeCol_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsTypeCol_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsTypeCol_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsTypeCol_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsTypeCol_0.Location = New System.Drawing.Point(112, 32)
        Me._cboTrnsTypeCol_0.Name = "_cboTrnsTypeCol_0"
        Me._cboTrnsTypeCol_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsTypeCol_0.Size = New System.Drawing.Size(41, 22)
        Me._cboTrnsTypeCol_0.TabIndex = 146
        Me._cboTrnsTypeCol_0.Tag = "cboTrnsTypeCol"
        '
        '_cboTrnsTypeCol_1
        '
        Me._cboTrnsTypeCol_1.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsTypeCol_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsTypeCol_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsTypeCol_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsTypeCol_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsTypeCol_1.Location = New System.Drawing.Point(112, 56)
        Me._cboTrnsTypeCol_1.Name = "_cboTrnsTypeCol_1"
        Me._cboTrnsTypeCol_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsTypeCol_1.Size = New System.Drawing.Size(41, 22)
        Me._cboTrnsTypeCol_1.TabIndex = 152
        Me._cboTrnsTypeCol_1.Tag = "cboTrnsTypeCol"
        '
        '_cboTrnsTypeCol_2
        '
        Me._cboTrnsTypeCol_2.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsTypeCol_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsTypeCol_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsTypeCol_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsTypeCol_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsTypeCol_2.Location = New System.Drawing.Point(112, 80)
        Me._cboTrnsTypeCol_2.Name = "_cboTrnsTypeCol_2"
        Me._cboTrnsTypeCol_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsTypeCol_2.Size = New System.Drawing.Size(41, 22)
        Me._cboTrnsTypeCol_2.TabIndex = 158
        Me._cboTrnsTypeCol_2.Tag = "cboTrnsTypeCol"
        '
        '_cboTrnsTypeCol_3
        '
        Me._cboTrnsTypeCol_3.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsTypeCol_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsTypeCol_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsTypeCol_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsTypeCol_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsTypeCol_3.Location = New System.Drawing.Point(112, 104)
        Me._cboTrnsTypeCol_3.Name = "_cboTrnsTypeCol_3"
        Me._cboTrnsTypeCol_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsTypeCol_3.Size = New System.Drawing.Size(41, 22)
        Me._cboTrnsTypeCol_3.TabIndex = 164
        Me._cboTrnsTypeCol_3.Tag = "cboTrnsTypeCol"
        '
        '_cboTrnsTypeCol_4
        '
        Me._cboTrnsTypeCol_4.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsTypeCol_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsTypeCol_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsTypeCol_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsTypeCol_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsTypeCol_4.Location = New System.Drawing.Point(112, 128)
        Me._cboTrnsTypeCol_4.Name = "_cboTrnsTypeCol_4"
        Me._cboTrnsTypeCol_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsTypeCol_4.Size = New System.Drawing.Size(41, 22)
        Me._cboTrnsTypeCol_4.TabIndex = 170
        Me._cboTrnsTypeCol_4.Tag = "cboTrnsTypeCol"
        '
        '_cboTrnsTypeCol_5
        '
        Me._cboTrnsTypeCol_5.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsTypeCol_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsTypeCol_5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsTypeCol_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsTypeCol_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsTypeCol_5.Location = New System.Drawing.Point(112, 152)
        Me._cboTrnsTypeCol_5.Name = "_cboTrnsTypeCol_5"
        Me._cboTrnsTypeCol_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsTypeCol_5.Size = New System.Drawing.Size(41, 22)
        Me._cboTrnsTypeCol_5.TabIndex = 176
        Me._cboTrnsTypeCol_5.Tag = "cboTrnsTypeCol"
        '
        '_cboTrnsTypeCol_6
        '
        Me._cboTrnsTypeCol_6.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsTypeCol_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsTypeCol_6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsTypeCol_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsTypeCol_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsTypeCol_6.Location = New System.Drawing.Point(112, 176)
        Me._cboTrnsTypeCol_6.Name = "_cboTrnsTypeCol_6"
        Me._cboTrnsTypeCol_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsTypeCol_6.Size = New System.Drawing.Size(41, 22)
        Me._cboTrnsTypeCol_6.TabIndex = 182
        Me._cboTrnsTypeCol_6.Tag = "cboTrnsTypeCol"
        '
        '_cboTrnsTypeCol_7
        '
        Me._cboTrnsTypeCol_7.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsTypeCol_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsTypeCol_7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsTypeCol_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsTypeCol_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsTypeCol_7.Location = New System.Drawing.Point(112, 200)
        Me._cboTrnsTypeCol_7.Name = "_cboTrnsTypeCol_7"
        Me._cboTrnsTypeCol_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsTypeCol_7.Size = New System.Drawing.Size(41, 22)
        Me._cboTrnsTypeCol_7.TabIndex = 188
        Me._cboTrnsTypeCol_7.Tag = "cboTrnsTypeCol"
        '
        '_cboTrnsTypeCol_8
        '
        Me._cboTrnsTypeCol_8.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsTypeCol_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsTypeCol_8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsTypeCol_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsTypeCol_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsTypeCol_8.Location = New System.Drawing.Point(496, 32)
        Me._cboTrnsTypeCol_8.Name = "_cboTrnsTypeCol_8"
        Me._cboTrnsTypeCol_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsTypeCol_8.Size = New System.Drawing.Size(41, 22)
        Me._cboTrnsTypeCol_8.TabIndex = 194
        Me._cboTrnsTypeCol_8.Tag = "cboTrnsTypeCol"
        '
        '_cboTrnsTypeCol_9
        '
        Me._cboTrnsTypeCol_9.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsTypeCol_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsTypeCol_9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsTypeCol_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsTypeCol_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsTypeCol_9.Location = New System.Drawing.Point(496, 56)
        Me._cboTrnsTypeCol_9.Name = "_cboTrnsTypeCol_9"
        Me._cboTrnsTypeCol_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsTypeCol_9.Size = New System.Drawing.Size(41, 22)
        Me._cboTrnsTypeCol_9.TabIndex = 200
        Me._cboTrnsTypeCol_9.Tag = "cboTrnsTypeCol"
        '
        '_cboTrnsTypeCol_10
        '
        Me._cboTrnsTypeCol_10.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsTypeCol_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsTypeCol_10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsTypeCol_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsTypeCol_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsTypeCol_10.Location = New System.Drawing.Point(496, 80)
        Me._cboTrnsTypeCol_10.Name = "_cboTrnsTypeCol_10"
        Me._cboTrnsTypeCol_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsTypeCol_10.Size = New System.Drawing.Size(41, 22)
        Me._cboTrnsTypeCol_10.TabIndex = 206
        Me._cboTrnsTypeCol_10.Tag = "cboTrnsTypeCol"
        '
        '_cboTrnsTypeCol_11
        '
        Me._cboTrnsTypeCol_11.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsTypeCol_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsTypeCol_11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsTypeCol_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsTypeCol_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsTypeCol_11.Location = New System.Drawing.Point(496, 104)
        Me._cboTrnsTypeCol_11.Name = "_cboTrnsTypeCol_11"
        Me._cboTrnsTypeCol_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsTypeCol_11.Size = New System.Drawing.Size(41, 22)
        Me._cboTrnsTypeCol_11.TabIndex = 212
        Me._cboTrnsTypeCol_11.Tag = "cboTrnsTypeCol"
        '
        '_cboTrnsTypeCol_12
        '
        Me._cboTrnsTypeCol_12.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsTypeCol_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsTypeCol_12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsTypeCol_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsTypeCol_12.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsTypeCol_12.Location = New System.Drawing.Point(496, 128)
        Me._cboTrnsTypeCol_12.Name = "_cboTrnsTypeCol_12"
        Me._cboTrnsTypeCol_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsTypeCol_12.Size = New System.Drawing.Size(41, 22)
        Me._cboTrnsTypeCol_12.TabIndex = 218
        Me._cboTrnsTypeCol_12.Tag = "cboTrnsTypeCol"
        '
        '_cboTrnsTypeCol_13
        '
        Me._cboTrnsTypeCol_13.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsTypeCol_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsTypeCol_13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsTypeCol_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsTypeCol_13.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsTypeCol_13.Location = New System.Drawing.Point(496, 152)
        Me._cboTrnsTypeCol_13.Name = "_cboTrnsTypeCol_13"
        Me._cboTrnsTypeCol_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsTypeCol_13.Size = New System.Drawing.Size(41, 22)
        Me._cboTrnsTypeCol_13.TabIndex = 224
        Me._cboTrnsTypeCol_13.Tag = "cboTrnsTypeCol"
        '
        '_cboTrnsTypeCol_14
        '
        Me._cboTrnsTypeCol_14.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsTypeCol_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsTypeCol_14.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsTypeCol_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsTypeCol_14.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsTypeCol_14.Location = New System.Drawing.Point(496, 176)
        Me._cboTrnsTypeCol_14.Name = "_cboTrnsTypeCol_14"
        Me._cboTrnsTypeCol_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsTypeCol_14.Size = New System.Drawing.Size(41, 22)
        Me._cboTrnsTypeCol_14.TabIndex = 230
        Me._cboTrnsTypeCol_14.Tag = "cboTrnsTypeCol"
        '
        '_cboTrnsTypeCol_15
        '
        Me._cboTrnsTypeCol_15.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsTypeCol_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsTypeCol_15.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsTypeCol_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsTypeCol_15.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsTypeCol_15.Location = New System.Drawing.Point(496, 200)
        Me._cboTrnsTypeCol_15.Name = "_cboTrnsTypeCol_15"
        Me._cboTrnsTypeCol_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsTypeCol_15.Size = New System.Drawing.Size(41, 22)
        Me._cboTrnsTypeCol_15.TabIndex = 236
        Me._cboTrnsTypeCol_15.Tag = "cboTrnsTypeCol"
        '
        '_cboTrnsTypeIf_0
        '
        Me._cboTrnsTypeIf_0.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsTypeIf_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsTypeIf_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsTypeIf_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsTypeIf_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsTypeIf_0.Location = New System.Drawing.Point(152, 32)
        Me._cboTrnsTypeIf_0.Name = "_cboTrnsTypeIf_0"
        Me._cboTrnsTypeIf_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsTypeIf_0.Size = New System.Drawing.Size(41, 22)
        Me._cboTrnsTypeIf_0.TabIndex = 145
        Me._cboTrnsTypeIf_0.Tag = "cboTrnsTypeIf"
        '
        '_cboTrnsTypeIf_1
        '
        Me._cboTrnsTypeIf_1.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsTypeIf_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsTypeIf_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsTypeIf_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsTypeIf_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsTypeIf_1.Location = New System.Drawing.Point(152, 56)
        Me._cboTrnsTypeIf_1.Name = "_cboTrnsTypeIf_1"
        Me._cboTrnsTypeIf_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsTypeIf_1.Size = New System.Drawing.Size(41, 22)
        Me._cboTrnsTypeIf_1.TabIndex = 292
        Me._cboTrnsTypeIf_1.Tag = "cboTrnsTypeIf"
        '
        '_cboTrnsTypeIf_2
        '
        Me._cboTrnsTypeIf_2.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsTypeIf_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsTypeIf_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsTypeIf_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsTypeIf_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsTypeIf_2.Location = New System.Drawing.Point(152, 80)
        Me._cboTrnsTypeIf_2.Name = "_cboTrnsTypeIf_2"
        Me._cboTrnsTypeIf_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsTypeIf_2.Size = New System.Drawing.Size(41, 22)
        Me._cboTrnsTypeIf_2.TabIndex = 293
        Me._cboTrnsTypeIf_2.Tag = "cboTrnsTypeIf"
        '
        '_cboTrnsTypeIf_3
        '
        Me._cboTrnsTypeIf_3.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsTypeIf_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsTypeIf_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsTypeIf_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsTypeIf_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsTypeIf_3.Location = New System.Drawing.Point(152, 104)
        Me._cboTrnsTypeIf_3.Name = "_cboTrnsTypeIf_3"
        Me._cboTrnsTypeIf_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsTypeIf_3.Size = New System.Drawing.Size(41, 22)
        Me._cboTrnsTypeIf_3.TabIndex = 294
        Me._cboTrnsTypeIf_3.Tag = "cboTrnsTypeIf"
        '
        '_cboTrnsTypeIf_4
        '
        Me._cboTrnsTypeIf_4.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsTypeIf_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsTypeIf_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsTypeIf_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsTypeIf_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsTypeIf_4.Location = New System.Drawing.Point(152, 128)
        Me._cboTrnsTypeIf_4.Name = "_cboTrnsTypeIf_4"
        Me._cboTrnsTypeIf_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsTypeIf_4.Size = New System.Drawing.Size(41, 22)
        Me._cboTrnsTypeIf_4.TabIndex = 295
        Me._cboTrnsTypeIf_4.Tag = "cboTrnsTypeIf"
        '
        '_cboTrnsTypeIf_5
        '
        Me._cboTrnsTypeIf_5.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsTypeIf_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsTypeIf_5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsTypeIf_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsTypeIf_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsTypeIf_5.Location = New System.Drawing.Point(152, 152)
        Me._cboTrnsTypeIf_5.Name = "_cboTrnsTypeIf_5"
        Me._cboTrnsTypeIf_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsTypeIf_5.Size = New System.Drawing.Size(41, 22)
        Me._cboTrnsTypeIf_5.TabIndex = 296
        Me._cboTrnsTypeIf_5.Tag = "cboTrnsTypeIf"
        '
        '_cboTrnsTypeIf_6
        '
        Me._cboTrnsTypeIf_6.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsTypeIf_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsTypeIf_6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsTypeIf_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsTypeIf_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsTypeIf_6.Location = New System.Drawing.Point(152, 176)
        Me._cboTrnsTypeIf_6.Name = "_cboTrnsTypeIf_6"
        Me._cboTrnsTypeIf_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsTypeIf_6.Size = New System.Drawing.Size(41, 22)
        Me._cboTrnsTypeIf_6.TabIndex = 297
        Me._cboTrnsTypeIf_6.Tag = "cboTrnsTypeIf"
        '
        '_cboTrnsTypeIf_7
        '
        Me._cboTrnsTypeIf_7.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsTypeIf_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsTypeIf_7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsTypeIf_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsTypeIf_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsTypeIf_7.Location = New System.Drawing.Point(152, 200)
        Me._cboTrnsTypeIf_7.Name = "_cboTrnsTypeIf_7"
        Me._cboTrnsTypeIf_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsTypeIf_7.Size = New System.Drawing.Size(41, 22)
        Me._cboTrnsTypeIf_7.TabIndex = 298
        Me._cboTrnsTypeIf_7.Tag = "cboTrnsTypeIf"
        '
        '_cboTrnsTypeIf_8
        '
        Me._cboTrnsTypeIf_8.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsTypeIf_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsTypeIf_8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsTypeIf_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsTypeIf_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsTypeIf_8.Location = New System.Drawing.Point(536, 32)
        Me._cboTrnsTypeIf_8.Name = "_cboTrnsTypeIf_8"
        Me._cboTrnsTypeIf_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsTypeIf_8.Size = New System.Drawing.Size(41, 22)
        Me._cboTrnsTypeIf_8.TabIndex = 299
        Me._cboTrnsTypeIf_8.Tag = "cboTrnsTypeIf"
        '
        '_cboTrnsTypeIf_9
        '
        Me._cboTrnsTypeIf_9.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsTypeIf_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsTypeIf_9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsTypeIf_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsTypeIf_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsTypeIf_9.Location = New System.Drawing.Point(536, 56)
        Me._cboTrnsTypeIf_9.Name = "_cboTrnsTypeIf_9"
        Me._cboTrnsTypeIf_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsTypeIf_9.Size = New System.Drawing.Size(41, 22)
        Me._cboTrnsTypeIf_9.TabIndex = 300
        Me._cboTrnsTypeIf_9.Tag = "cboTrnsTypeIf"
        '
        '_cboTrnsTypeIf_10
        '
        Me._cboTrnsTypeIf_10.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsTypeIf_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsTypeIf_10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsTypeIf_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsTypeIf_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsTypeIf_10.Location = New System.Drawing.Point(536, 80)
        Me._cboTrnsTypeIf_10.Name = "_cboTrnsTypeIf_10"
        Me._cboTrnsTypeIf_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsTypeIf_10.Size = New System.Drawing.Size(41, 22)
        Me._cboTrnsTypeIf_10.TabIndex = 301
        Me._cboTrnsTypeIf_10.Tag = "cboTrnsTypeIf"
        '
        '_cboTrnsTypeIf_11
        '
        Me._cboTrnsTypeIf_11.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsTypeIf_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsTypeIf_11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsTypeIf_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsTypeIf_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsTypeIf_11.Location = New System.Drawing.Point(536, 104)
        Me._cboTrnsTypeIf_11.Name = "_cboTrnsTypeIf_11"
        Me._cboTrnsTypeIf_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsTypeIf_11.Size = New System.Drawing.Size(41, 22)
        Me._cboTrnsTypeIf_11.TabIndex = 302
        Me._cboTrnsTypeIf_11.Tag = "cboTrnsTypeIf"
        '
        '_cboTrnsTypeIf_12
        '
        Me._cboTrnsTypeIf_12.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsTypeIf_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsTypeIf_12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsTypeIf_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsTypeIf_12.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsTypeIf_12.Location = New System.Drawing.Point(536, 128)
        Me._cboTrnsTypeIf_12.Name = "_cboTrnsTypeIf_12"
        Me._cboTrnsTypeIf_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsTypeIf_12.Size = New System.Drawing.Size(41, 22)
        Me._cboTrnsTypeIf_12.TabIndex = 303
        Me._cboTrnsTypeIf_12.Tag = "cboTrnsTypeIf"
        '
        '_cboTrnsTypeIf_13
        '
        Me._cboTrnsTypeIf_13.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsTypeIf_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsTypeIf_13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsTypeIf_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsTypeIf_13.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsTypeIf_13.Location = New System.Drawing.Point(536, 152)
        Me._cboTrnsTypeIf_13.Name = "_cboTrnsTypeIf_13"
        Me._cboTrnsTypeIf_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsTypeIf_13.Size = New System.Drawing.Size(41, 22)
        Me._cboTrnsTypeIf_13.TabIndex = 304
        Me._cboTrnsTypeIf_13.Tag = "cboTrnsTypeIf"
        '
        '_cboTrnsTypeIf_14
        '
        Me._cboTrnsTypeIf_14.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsTypeIf_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsTypeIf_14.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsTypeIf_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsTypeIf_14.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsTypeIf_14.Location = New System.Drawing.Point(536, 176)
        Me._cboTrnsTypeIf_14.Name = "_cboTrnsTypeIf_14"
        Me._cboTrnsTypeIf_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsTypeIf_14.Size = New System.Drawing.Size(41, 22)
        Me._cboTrnsTypeIf_14.TabIndex = 305
        Me._cboTrnsTypeIf_14.Tag = "cboTrnsTypeIf"
        '
        '_cboTrnsTypeIf_15
        '
        Me._cboTrnsTypeIf_15.BackColor = System.Drawing.SystemColors.Window
        Me._cboTrnsTypeIf_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboTrnsTypeIf_15.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboTrnsTypeIf_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboTrnsTypeIf_15.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboTrnsTypeIf_15.Location = New System.Drawing.Point(536, 200)
        Me._cboTrnsTypeIf_15.Name = "_cboTrnsTypeIf_15"
        Me._cboTrnsTypeIf_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboTrnsTypeIf_15.Size = New System.Drawing.Size(41, 22)
        Me._cboTrnsTypeIf_15.TabIndex = 306
        Me._cboTrnsTypeIf_15.Tag = "cboTrnsTypeIf"
        '
        '_chkTrnsTypeActive_0
        '
        Me._chkTrnsTypeActive_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkTrnsTypeActive_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkTrnsTypeActive_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkTrnsTypeActive_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkTrnsTypeActive_0.Location = New System.Drawing.Point(336, 32)
        Me._chkTrnsTypeActive_0.Name = "_chkTrnsTypeActive_0"
        Me._chkTrnsTypeActive_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkTrnsTypeActive_0.Size = New System.Drawing.Size(17, 17)
        Me._chkTrnsTypeActive_0.TabIndex = 150
        Me._chkTrnsTypeActive_0.Tag = "chkTrnsTypeActive"
        Me._chkTrnsTypeActive_0.Text = "Match Case"
        Me._chkTrnsTypeActive_0.UseVisualStyleBackColor = False
        '
        '_chkTrnsTypeActive_1
        '
        Me._chkTrnsTypeActive_1.BackColor = System.Drawing.SystemColors.Control
        Me._chkTrnsTypeActive_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkTrnsTypeActive_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkTrnsTypeActive_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkTrnsTypeActive_1.Location = New System.Drawing.Point(336, 56)
        Me._chkTrnsTypeActive_1.Name = "_chkTrnsTypeActive_1"
        Me._chkTrnsTypeActive_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkTrnsTypeActive_1.Size = New System.Drawing.Size(17, 17)
        Me._chkTrnsTypeActive_1.TabIndex = 156
        Me._chkTrnsTypeActive_1.Tag = "chkTrnsTypeActive"
        Me._chkTrnsTypeActive_1.Text = "Match Case"
        Me._chkTrnsTypeActive_1.UseVisualStyleBackColor = False
        '
        '_chkTrnsTypeActive_2
        '
        Me._chkTrnsTypeActive_2.BackColor = System.Drawing.SystemColors.Control
        Me._chkTrnsTypeActive_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkTrnsTypeActive_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkTrnsTypeActive_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkTrnsTypeActive_2.Location = New System.Drawing.Point(336, 80)
        Me._chkTrnsTypeActive_2.Name = "_chkTrnsTypeActive_2"
        Me._chkTrnsTypeActive_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkTrnsTypeActive_2.Size = New System.Drawing.Size(17, 17)
        Me._chkTrnsTypeActive_2.TabIndex = 162
        Me._chkTrnsTypeActive_2.Tag = "chkTrnsTypeActive"
        Me._chkTrnsTypeActive_2.Text = "Match Case"
        Me._chkTrnsTypeActive_2.UseVisualStyleBackColor = False
        '
        '_chkTrnsTypeActive_3
        '
        Me._chkTrnsTypeActive_3.BackColor = System.Drawing.SystemColors.Control
        Me._chkTrnsTypeActive_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkTrnsTypeActive_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkTrnsTypeActive_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkTrnsTypeActive_3.Location = New System.Drawing.Point(336, 104)
        Me._chkTrnsTypeActive_3.Name = "_chkTrnsTypeActive_3"
        Me._chkTrnsTypeActive_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkTrnsTypeActive_3.Size = New System.Drawing.Size(17, 17)
        Me._chkTrnsTypeActive_3.TabIndex = 168
        Me._chkTrnsTypeActive_3.Tag = "chkTrnsTypeActive"
        Me._chkTrnsTypeActive_3.Text = "Match Case"
        Me._chkTrnsTypeActive_3.UseVisualStyleBackColor = False
        '
        '_chkTrnsTypeActive_4
        '
        Me._chkTrnsTypeActive_4.BackColor = System.Drawing.SystemColors.Control
        Me._chkTrnsTypeActive_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkTrnsTypeActive_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkTrnsTypeActive_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkTrnsTypeActive_4.Location = New System.Drawing.Point(336, 128)
        Me._chkTrnsTypeActive_4.Name = "_chkTrnsTypeActive_4"
        Me._chkTrnsTypeActive_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkTrnsTypeActive_4.Size = New System.Drawing.Size(17, 17)
        Me._chkTrnsTypeActive_4.TabIndex = 174
        Me._chkTrnsTypeActive_4.Tag = "chkTrnsTypeActive"
        Me._chkTrnsTypeActive_4.Text = "Match Case"
        Me._chkTrnsTypeActive_4.UseVisualStyleBackColor = False
        '
        '_chkTrnsTypeActive_5
        '
        Me._chkTrnsTypeActive_5.BackColor = System.Drawing.SystemColors.Control
        Me._chkTrnsTypeActive_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkTrnsTypeActive_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkTrnsTypeActive_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkTrnsTypeActive_5.Location = New System.Drawing.Point(336, 152)
        Me._chkTrnsTypeActive_5.Name = "_chkTrnsTypeActive_5"
        Me._chkTrnsTypeActive_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkTrnsTypeActive_5.Size = New System.Drawing.Size(17, 17)
        Me._chkTrnsTypeActive_5.TabIndex = 180
        Me._chkTrnsTypeActive_5.Tag = "chkTrnsTypeActive"
        Me._chkTrnsTypeActive_5.Text = "Match Case"
        Me._chkTrnsTypeActive_5.UseVisualStyleBackColor = False
        '
        '_chkTrnsTypeActive_6
        '
        Me._chkTrnsTypeActive_6.BackColor = System.Drawing.SystemColors.Control
        Me._chkTrnsTypeActive_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkTrnsTypeActive_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkTrnsTypeActive_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkTrnsTypeActive_6.Location = New System.Drawing.Point(336, 176)
        Me._chkTrnsTypeActive_6.Name = "_chkTrnsTypeActive_6"
        Me._chkTrnsTypeActive_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkTrnsTypeActive_6.Size = New System.Drawing.Size(17, 17)
        Me._chkTrnsTypeActive_6.TabIndex = 186
        Me._chkTrnsTypeActive_6.Tag = "chkTrnsTypeActive"
        Me._chkTrnsTypeActive_6.Text = "Match Case"
        Me._chkTrnsTypeActive_6.UseVisualStyleBackColor = False
        '
        '_chkTrnsTypeActive_7
        '
        Me._chkTrnsTypeActive_7.BackColor = System.Drawing.SystemColors.Control
        Me._chkTrnsTypeActive_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkTrnsTypeActive_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkTrnsTypeActive_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkTrnsTypeActive_7.Location = New System.Drawing.Point(336, 200)
        Me._chkTrnsTypeActive_7.Name = "_chkTrnsTypeActive_7"
        Me._chkTrnsTypeActive_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkTrnsTypeActive_7.Size = New System.Drawing.Size(17, 17)
        Me._chkTrnsTypeActive_7.TabIndex = 192
        Me._chkTrnsTypeActive_7.Tag = "chkTrnsTypeActive"
        Me._chkTrnsTypeActive_7.Text = "Match Case"
        Me._chkTrnsTypeActive_7.UseVisualStyleBackColor = False
        '
        '_chkTrnsTypeActive_8
        '
        Me._chkTrnsTypeActive_8.BackColor = System.Drawing.SystemColors.Control
        Me._chkTrnsTypeActive_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkTrnsTypeActive_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkTrnsTypeActive_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkTrnsTypeActive_8.Location = New System.Drawing.Point(720, 32)
        Me._chkTrnsTypeActive_8.Name = "_chkTrnsTypeActive_8"
        Me._chkTrnsTypeActive_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkTrnsTypeActive_8.Size = New System.Drawing.Size(17, 17)
        Me._chkTrnsTypeActive_8.TabIndex = 198
        Me._chkTrnsTypeActive_8.Tag = "chkTrnsTypeActive"
        Me._chkTrnsTypeActive_8.Text = "Match Case"
        Me._chkTrnsTypeActive_8.UseVisualStyleBackColor = False
        '
        '_chkTrnsTypeActive_9
        '
        Me._chkTrnsTypeActive_9.BackColor = System.Drawing.SystemColors.Control
        Me._chkTrnsTypeActive_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkTrnsTypeActive_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkTrnsTypeActive_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkTrnsTypeActive_9.Location = New System.Drawing.Point(720, 56)
        Me._chkTrnsTypeActive_9.Name = "_chkTrnsTypeActive_9"
        Me._chkTrnsTypeActive_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkTrnsTypeActive_9.Size = New System.Drawing.Size(17, 17)
        Me._chkTrnsTypeActive_9.TabIndex = 204
        Me._chkTrnsTypeActive_9.Tag = "chkTrnsTypeActive"
        Me._chkTrnsTypeActive_9.Text = "Match Case"
        Me._chkTrnsTypeActive_9.UseVisualStyleBackColor = False
        '
        '_chkTrnsTypeActive_10
        '
        Me._chkTrnsTypeActive_10.BackColor = System.Drawing.SystemColors.Control
        Me._chkTrnsTypeActive_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkTrnsTypeActive_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkTrnsTypeActive_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkTrnsTypeActive_10.Location = New System.Drawing.Point(720, 80)
        Me._chkTrnsTypeActive_10.Name = "_chkTrnsTypeActive_10"
        Me._chkTrnsTypeActive_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkTrnsTypeActive_10.Size = New System.Drawing.Size(17, 17)
    End Sub
#End Region
End Class
