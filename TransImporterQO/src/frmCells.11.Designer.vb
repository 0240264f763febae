Partial Class frmCells
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()>
Private Sub InitializeComponentPart4()
		Me.SSTab1.Size = New System.Drawing.Size(857, 537)
		Me.SSTab1.TabIndex = 0
		Me._SSTab1_TabPage0.Controls.Add(_fraBase_0)
		Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
		Me._SSTab1_TabPage0.Size = New System.Drawing.Size(849, 511)
		Me._SSTab1_TabPage0.TabIndex = 0
		Me._SSTab1_TabPage0.Text = "Fixed Cells 1 per File"
		Me._SSTab1_TabPage1.Controls.Add(_fraBase_1)
		Me._SSTab1_TabPage1.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
		Me._SSTab1_TabPage1.Size = New System.Drawing.Size(849, 511)
		Me._SSTab1_TabPage1.TabIndex = 1
		Me._SSTab1_TabPage1.Text = "Fixed Fields in each row"
		Me._fraBase_1.BackColor = System.Drawing.SystemColors.Control
		Me._fraBase_1.Controls.Add(_txtStart_0)
		Me._fraBase_1.Controls.Add(_txtEnd_0)
		Me._fraBase_1.Controls.Add(_txtLen_0)
		Me._fraBase_1.Controls.Add(_txtStart_1)
		Me._fraBase_1.Controls.Add(_txtEnd_1)
		Me._fraBase_1.Controls.Add(_txtLen_1)
		Me._fraBase_1.Controls.Add(_txtStart_2)
		Me._fraBase_1.Controls.Add(_txtEnd_2)
		Me._fraBase_1.Controls.Add(_txtLen_2)
		Me._fraBase_1.Controls.Add(_txtStart_3)
		Me._fraBase_1.Controls.Add(_txtEnd_3)
		Me._fraBase_1.Controls.Add(_txtLen_3)
		Me._fraBase_1.Controls.Add(_txtStart_4)
		Me._fraBase_1.Controls.Add(_txtEnd_4)
		Me._fraBase_1.Controls.Add(_txtLen_4)
		Me._fraBase_1.Controls.Add(_txtStart_5)
		Me._fraBase_1.Controls.Add(_txtEnd_5)
		Me._fraBase_1.Controls.Add(_txtLen_5)
		Me._fraBase_1.Controls.Add(_txtStart_6)
		Me._fraBase_1.Controls.Add(_txtEnd_6)
		Me._fraBase_1.Controls.Add(_txtLen_6)
		Me._fraBase_1.Controls.Add(_txtStart_7)
		Me._fraBase_1.Controls.Add(_txtEnd_7)
		Me._fraBase_1.Controls.Add(_txtLen_7)
		Me._fraBase_1.Controls.Add(_txtStart_8)
		Me._fraBase_1.Controls.Add(_txtEnd_8)
		Me._fraBase_1.Controls.Add(_txtLen_8)
		Me._fraBase_1.Controls.Add(_txtStart_9)
		Me._fraBase_1.Controls.Add(_txtEnd_9)
		Me._fraBase_1.Controls.Add(_txtLen_9)
		Me._fraBase_1.Controls.Add(_txtStart_10)
		Me._fraBase_1.Controls.Add(_txtEnd_10)
		Me._fraBase_1.Controls.Add(_txtLen_10)
		Me._fraBase_1.Controls.Add(_txtStart_11)
		Me._fraBase_1.Controls.Add(_txtEnd_11)
		Me._fraBase_1.Controls.Add(_txtLen_11)
		Me._fraBase_1.Controls.Add(_txtStart_12)
		Me._fraBase_1.Controls.Add(_txtEnd_12)
		Me._fraBase_1.Controls.Add(_txtLen_12)
		Me._fraBase_1.Controls.Add(_txtStart_13)
		Me._fraBase_1.Controls.Add(_txtEnd_13)
		Me._fraBase_1.Controls.Add(_txtLen_13)
		Me._fraBase_1.Controls.Add(_txtStart_14)
		Me._fraBase_1.Controls.Add(_txtEnd_14)
		Me._fraBase_1.Controls.Add(_txtLen_14)
		Me._fraBase_1.Controls.Add(_txtStart_15)
		Me._fraBase_1.Controls.Add(_txtEnd_15)
		Me._fraBase_1.Controls.Add(_txtLen_15)
		Me._fraBase_1.Controls.Add(_txtLen_16)
		Me._fraBase_1.Controls.Add(_txtEnd_16)
		Me._fraBase_1.Controls.Add(_txtStart_16)
		Me._fraBase_1.Controls.Add(_txtLen_17)
		Me._fraBase_1.Controls.Add(_txtEnd_17)
		Me._fraBase_1.Controls.Add(_txtStart_17)
		Me._fraBase_1.Controls.Add(_txtLen_18)
		Me._fraBase_1.Controls.Add(_txtEnd_18)
		Me._fraBase_1.Controls.Add(_txtStart_18)
		Me._fraBase_1.Controls.Add(_txtLen_19)
		Me._fraBase_1.Controls.Add(_txtEnd_19)
		Me._fraBase_1.Controls.Add(_txtStart_19)
		Me._fraBase_1.Controls.Add(_txtLen_20)
		Me._fraBase_1.Controls.Add(_txtEnd_20)
		Me._fraBase_1.Controls.Add(_txtStart_20)
		Me._fraBase_1.Controls.Add(_txtLen_21)
		Me._fraBase_1.Controls.Add(_txtEnd_21)
		Me._fraBase_1.Controls.Add(_txtStart_21)
		Me._fraBase_1.Controls.Add(_txtLen_22)
		Me._fraBase_1.Controls.Add(_txtEnd_22)
		Me._fraBase_1.Controls.Add(_txtStart_22)
		Me._fraBase_1.Controls.Add(_txtLen_23)
		Me._fraBase_1.Controls.Add(_txtEnd_23)
		Me._fraBase_1.Controls.Add(_txtStart_23)
		Me._fraBase_1.Controls.Add(_txtLen_24)
		Me._fraBase_1.Controls.Add(_txtEnd_24)
		Me._fraBase_1.Controls.Add(_txtStart_24)
		Me._fraBase_1.Controls.Add(_txtLen_25)
		Me._fraBase_1.Controls.Add(_txtEnd_25)
		Me._fraBase_1.Controls.Add(_txtStart_25)
		Me._fraBase_1.Controls.Add(_txtLen_26)
		Me._fraBase_1.Controls.Add(_txtEnd_26)
		Me._fraBase_1.Controls.Add(_txtStart_26)
		Me._fraBase_1.Controls.Add(_txtLen_27)
		Me._fraBase_1.Controls.Add(_txtEnd_27)
		Me._fraBase_1.Controls.Add(_txtStart_27)
		Me._fraBase_1.Controls.Add(_txtLen_28)
		Me._fraBase_1.Controls.Add(_txtEnd_28)
		Me._fraBase_1.Controls.Add(_txtStart_28)
		Me._fraBase_1.Controls.Add(_txtLen_29)
		Me._fraBase_1.Controls.Add(_txtEnd_29)
		Me._fraBase_1.Controls.Add(_txtStart_29)
		Me._fraBase_1.Controls.Add(_txtLen_30)
		Me._fraBase_1.Controls.Add(_txtEnd_30)
		Me._fraBase_1.Controls.Add(_txtStart_30)
		Me._fraBase_1.Controls.Add(_txtLen_31)
		Me._fraBase_1.Controls.Add(_txtEnd_31)
		Me._fraBase_1.Controls.Add(_txtStart_31)
		Me._fraBase_1.Controls.Add(_txtLen_32)
		Me._fraBase_1.Controls.Add(_txtEnd_32)
		Me._fraBase_1.Controls.Add(_txtStart_32)
		Me._fraBase_1.Controls.Add(_txtLen_33)
		Me._fraBase_1.Controls.Add(_txtEnd_33)
		Me._fraBase_1.Controls.Add(_txtStart_33)
		Me._fraBase_1.Controls.Add(_txtLen_34)
		Me._fraBase_1.Controls.Add(_txtEnd_34)
		Me._fraBase_1.Controls.Add(_txtStart_34)
		Me._fraBase_1.Controls.Add(_txtLen_35)
		Me._fraBase_1.Controls.Add(_txtEnd_35)
		Me._fraBase_1.Controls.Add(_txtStart_35)
		Me._fraBase_1.Controls.Add(_txtLen_36)
		Me._fraBase_1.Controls.Add(_txtEnd_36)
		Me._fraBase_1.Controls.Add(_txtStart_36)
		Me._fraBase_1.Controls.Add(_txtLen_37)
		Me._fraBase_1.Controls.Add(_txtEnd_37)
		Me._fraBase_1.Controls.Add(_txtStart_37)
		Me._fraBase_1.Controls.Add(_txtLen_38)
		Me._fraBase_1.Controls.Add(_txtEnd_38)
		Me._fraBase_1.Controls.Add(_txtStart_38)
		Me._fraBase_1.Controls.Add(_txtLen_39)
		Me._fraBase_1.Controls.Add(_txtEnd_39)
		Me._fraBase_1.Controls.Add(_txtStart_39)
		Me._fraBase_1.Controls.Add(_txtLen_40)
		Me._fraBase_1.Controls.Add(_txtEnd_40)
		Me._fraBase_1.Controls.Add(_txtStart_40)
		Me._fraBase_1.Controls.Add(_txtLen_41)
		Me._fraBase_1.Controls.Add(_txtEnd_41)
		Me._fraBase_1.Controls.Add(_txtStart_41)
		Me._fraBase_1.Controls.Add(_txtLen_42)
		Me._fraBase_1.Controls.Add(_txtEnd_42)
		Me._fraBase_1.Controls.Add(_txtStart_42)
		Me._fraBase_1.Controls.Add(_txtLen_43)
		Me._fraBase_1.Controls.Add(_txtEnd_43)
		Me._fraBase_1.Controls.Add(_txtStart_43)
		Me._fraBase_1.Controls.Add(_txtLen_44)
		Me._fraBase_1.Controls.Add(_txtEnd_44)
		Me._fraBase_1.Controls.Add(_txtStart_44)
		Me._fraBase_1.Controls.Add(_txtLen_45)
		Me._fraBase_1.Controls.Add(_txtEnd_45)
		Me._fraBase_1.Controls.Add(_txtStart_45)
		Me._fraBase_1.Controls.Add(_txtLen_46)
		Me._fraBase_1.Controls.Add(_txtEnd_46)
		Me._fraBase_1.Controls.Add(_txtStart_46)
		Me._fraBase_1.Controls.Add(_txtLen_47)
		Me._fraBase_1.Controls.Add(_txtEnd_47)
		Me._fraBase_1.Controls.Add(_txtStart_47)
		Me._fraBase_1.Controls.Add(_lbl_2)
		Me._fraBase_1.Controls.Add(_lblCol_0)
		Me._fraBase_1.Controls.Add(_lblCol_1)
		Me._fraBase_1.Controls.Add(_lblCol_2)
		Me._fraBase_1.Controls.Add(_lblCol_3)
		Me._fraBase_1.Controls.Add(_lblCol_4)
		Me._fraBase_1.Controls.Add(_lblCol_5)
		Me._fraBase_1.Controls.Add(_lblCol_6)
		Me._fraBase_1.Controls.Add(_lblCol_7)
		Me._fraBase_1.Controls.Add(_lblCol_8)
		Me._fraBase_1.Controls.Add(_lblCol_9)
		Me._fraBase_1.Controls.Add(_lblCol_10)
		Me._fraBase_1.Controls.Add(_lblCol_11)
		Me._fraBase_1.Controls.Add(_lblCol_12)
		Me._fraBase_1.Controls.Add(_lblCol_13)
		Me._fraBase_1.Controls.Add(_lblCol_14)
		Me._fraBase_1.Controls.Add(_lblCol_15)
		Me._fraBase_1.Controls.Add(_lbl_0)
		Me._fraBase_1.Controls.Add(_Line1_0)
		Me._fraBase_1.Controls.Add(_Line1_1)
		Me._fraBase_1.Controls.Add(_lblCol_16)
		Me._fraBase_1.Controls.Add(_lblCol_17)
		Me._fraBase_1.Controls.Add(_lblCol_18)
		Me._fraBase_1.Controls.Add(_lblCol_19)
		Me._fraBase_1.Controls.Add(_lblCol_20)
		Me._fraBase_1.Controls.Add(_lblCol_21)
		Me._fraBase_1.Controls.Add(_lblCol_22)
		Me._fraBase_1.Controls.Add(_lblCol_23)
		Me._fraBase_1.Controls.Add(_lblCol_24)
		Me._fraBase_1.Controls.Add(_lblCol_25)
		Me._fraBase_1.Controls.Add(_lblCol_26)
		Me._fraBase_1.Controls.Add(_lblCol_27)
		Me._fraBase_1.Controls.Add(_lblCol_28)
		Me._fraBase_1.Controls.Add(_lblCol_29)
		Me._fraBase_1.Controls.Add(_lblCol_30)
		Me._fraBase_1.Controls.Add(_lblCol_31)
		Me._fraBase_1.Controls.Add(_lblCol_32)
		Me._fraBase_1.Controls.Add(_lblCol_33)
		Me._fraBase_1.Controls.Add(_lblCol_34)
		Me._fraBase_1.Controls.Add(_lblCol_35)
		Me._fraBase_1.Controls.Add(_lblCol_36)
		Me._fraBase_1.Controls.Add(_lblCol_37)
		Me._fraBase_1.Controls.Add(_lblCol_38)
		Me._fraBase_1.Controls.Add(_lblCol_39)
		Me._fraBase_1.Controls.Add(_lblCol_40)
		Me._fraBase_1.Controls.Add(_lblCol_41)
		Me._fraBase_1.Controls.Add(_lblCol_42)
		Me._fraBase_1.Controls.Add(_lblCol_43)
		Me._fraBase_1.Controls.Add(_lblCol_44)
		Me._fraBase_1.Controls.Add(_lblCol_45)
		Me._fraBase_1.Controls.Add(_lblCol_46)
		Me._fraBase_1.Controls.Add(_lblCol_47)
		Me._fraBase_1.Controls.Add(_lbl_1)
		Me._fraBase_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fraBase_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraBase.SetIndex(_fraBase_1, CType(1, Short))
		Me._fraBase_1.Location = New System.Drawing.Point(8, 40)
		Me._fraBase_1.Name = "_fraBase_1"
		Me._fraBase_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraBase_1.Size = New System.Drawing.Size(817, 465)
		Me._fraBase_1.TabIndex = 170
		Me._fraBase_1.TabStop = False
		Me._fraBase_1.Text = "Fixed Lenth fields - Create a Column A-AV for the fixed locations then map on Inp" &
"ut Mapping Tab"
		Me._txtStart_0.AcceptsReturn = True
		Me._txtStart_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtStart_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStart_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtStart_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStart.SetIndex(_txtStart_0, CType(0, Short))
		Me._txtStart_0.Location = New System.Drawing.Point(64, 40)
		Me._txtStart_0.MaxLength = 0
		Me._txtStart_0.Name = "_txtStart_0"
		Me._txtStart_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStart_0.Size = New System.Drawing.Size(33, 19)
		Me._txtStart_0.TabIndex = 314
		Me._txtStart_0.Tag = "txtStart"
		Me._txtEnd_0.AcceptsReturn = True
		Me._txtEnd_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtEnd_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtEnd_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtEnd_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEnd.SetIndex(_txtEnd_0, CType(0, Short))
		Me._txtEnd_0.Location = New System.Drawing.Point(104, 40)
		Me._txtEnd_0.MaxLength = 0
		Me._txtEnd_0.Name = "_txtEnd_0"
		Me._txtEnd_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtEnd_0.Size = New System.Drawing.Size(33, 19)
		Me._txtEnd_0.TabIndex = 313
		Me._txtEnd_0.Tag = "txtEnd"
		Me._txtLen_0.AcceptsReturn = True
		Me._txtLen_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtLen_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtLen_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtLen_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLen.SetIndex(_txtLen_0, CType(0, Short))
		Me._txtLen_0.Location = New System.Drawing.Point(144, 40)
		Me._txtLen_0.MaxLength = 0
		Me._txtLen_0.Name = "_txtLen_0"
		Me._txtLen_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtLen_0.Size = New System.Drawing.Size(33, 19)
		Me._txtLen_0.TabIndex = 312
		Me._txtLen_0.Tag = "txtLen"
		Me._txtStart_1.AcceptsReturn = True
		Me._txtStart_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtStart_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStart_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtStart_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStart.SetIndex(_txtStart_1, CType(1, Short))
		Me._txtStart_1.Location = New System.Drawing.Point(64, 64)
		Me._txtStart_1.MaxLength = 0
		Me._txtStart_1.Name = "_txtStart_1"
		Me._txtStart_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStart_1.Size = New System.Drawing.Size(33, 19)
		Me._txtStart_1.TabIndex = 311
		Me._txtStart_1.Tag = "txtStart"
		Me._txtEnd_1.AcceptsReturn = True
		Me._txtEnd_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtEnd_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtEnd_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtEnd_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEnd.SetIndex(_txtEnd_1, CType(1, Short))
		Me._txtEnd_1.Location = New System.Drawing.Point(104, 64)
		Me._txtEnd_1.MaxLength = 0
		Me._txtEnd_1.Name = "_txtEnd_1"
		Me._txtEnd_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtEnd_1.Size = New System.Drawing.Size(33, 19)
		Me._txtEnd_1.TabIndex = 310
		Me._txtEnd_1.Tag = "txtEnd"
		Me._txtLen_1.AcceptsReturn = True
		Me._txtLen_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtLen_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtLen_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtLen_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLen.SetIndex(_txtLen_1, CType(1, Short))
		Me._txtLen_1.Location = New System.Drawing.Point(144, 64)
		Me._txtLen_1.MaxLength = 0
		Me._txtLen_1.Name = "_txtLen_1"
		Me._txtLen_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtLen_1.Size = New System.Drawing.Size(33, 19)
		Me._txtLen_1.TabIndex = 309
		Me._txtLen_1.Tag = "txtLen"
		Me._txtStart_2.AcceptsReturn = True
		Me._txtStart_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtStart_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStart_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtStart_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStart.SetIndex(_txtStart_2, CType(2, Short))
		Me._txtStart_2.Location = New System.Drawing.Point(64, 88)
		Me._txtStart_2.MaxLength = 0
		Me._txtStart_2.Name = "_txtStart_2"
		Me._txtStart_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStart_2.Size = New System.Drawing.Size(33, 19)
		Me._txtStart_2.TabIndex = 308
		Me._txtStart_2.Tag = "txtStart"
		Me._txtEnd_2.AcceptsReturn = True
		Me._txtEnd_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtEnd_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtEnd_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtEnd_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEnd.SetIndex(_txtEnd_2, CType(2, Short))
		Me._txtEnd_2.Location = New System.Drawing.Point(104, 88)
		Me._txtEnd_2.MaxLength = 0
		Me._txtEnd_2.Name = "_txtEnd_2"
		Me._txtEnd_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtEnd_2.Size = New System.Drawing.Size(33, 19)
		Me._txtEnd_2.TabIndex = 307
		Me._txtEnd_2.Tag = "txtEnd"
		Me._txtLen_2.AcceptsReturn = True
		Me._txtLen_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtLen_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtLen_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtLen_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLen.SetIndex(_txtLen_2, CType(2, Short))
		Me._txtLen_2.Location = New System.Drawing.Point(144, 88)
		Me._txtLen_2.MaxLength = 0
		Me._txtLen_2.Name = "_txtLen_2"
		Me._txtLen_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtLen_2.Size = New System.Drawing.Size(33, 19)
		Me._txtLen_2.TabIndex = 306
		Me._txtLen_2.Tag = "txtLen"
		Me._txtStart_3.AcceptsReturn = True
		Me._txtStart_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtStart_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStart_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtStart_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStart.SetIndex(_txtStart_3, CType(3, Short))
		Me._txtStart_3.Location = New System.Drawing.Point(64, 112)
		Me._txtStart_3.MaxLength = 0
		Me._txtStart_3.Name = "_txtStart_3"
		Me._txtStart_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStart_3.Size = New System.Drawing.Size(33, 19)
		Me._txtStart_3.TabIndex = 305
		Me._txtStart_3.Tag = "txtStart"
		Me._txtEnd_3.AcceptsReturn = True
		Me._txtEnd_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtEnd_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtEnd_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtEnd_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEnd.SetIndex(_txtEnd_3, CType(3, Short))
		Me._txtEnd_3.Location = New System.Drawing.Point(104, 112)
		Me._txtEnd_3.MaxLength = 0
		Me._txtEnd_3.Name = "_txtEnd_3"
		Me._txtEnd_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtEnd_3.Size = New System.Drawing.Size(33, 19)
		Me._txtEnd_3.TabIndex = 304
		Me._txtEnd_3.Tag = "txtEnd"
		Me._txtLen_3.AcceptsReturn = True
		Me._txtLen_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtLen_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtLen_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtLen_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLen.SetIndex(_txtLen_3, CType(3, Short))
		Me._txtLen_3.Location = New System.Drawing.Point(144, 112)
		Me._txtLen_3.MaxLength = 0
		Me._txtLen_3.Name = "_txtLen_3"
		Me._txtLen_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtLen_3.Size = New System.Drawing.Size(33, 19)
		Me._txtLen_3.TabIndex = 303
		Me._txtLen_3.Tag = "txtLen"
		Me._txtStart_4.AcceptsReturn = True
		Me._txtStart_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtStart_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStart_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtStart_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStart.SetIndex(_txtStart_4, CType(4, Short))
		Me._txtStart_4.Location = New System.Drawing.Point(64, 136)
		Me._txtStart_4.MaxLength = 0
		Me._txtStart_4.Name = "_txtStart_4"
		Me._txtStart_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStart_4.Size = New System.Drawing.Size(33, 19)
		Me._txtStart_4.TabIndex = 302
		Me._txtStart_4.Tag = "txtStart"
		Me._txtEnd_4.AcceptsReturn = True
		Me._txtEnd_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtEnd_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtEnd_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtEnd_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEnd.SetIndex(_txtEnd_4, CType(4, Short))
		Me._txtEnd_4.Location = New System.Drawing.Point(104, 136)
		Me._txtEnd_4.MaxLength = 0
		Me._txtEnd_4.Name = "_txtEnd_4"
		Me._txtEnd_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtEnd_4.Size = New System.Drawing.Size(33, 19)
		Me._txtEnd_4.TabIndex = 301
		Me._txtEnd_4.Tag = "txtEnd"
		Me._txtLen_4.AcceptsReturn = True
		Me._txtLen_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtLen_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtLen_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtLen_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLen.SetIndex(_txtLen_4, CType(4, Short))
		Me._txtLen_4.Location = New System.Drawing.Point(144, 136)
		Me._txtLen_4.MaxLength = 0
		Me._txtLen_4.Name = "_txtLen_4"
		Me._txtLen_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtLen_4.Size = New System.Drawing.Size(33, 19)
		Me._txtLen_4.TabIndex = 300
		Me._txtLen_4.Tag = "txtLen"
		Me._txtStart_5.AcceptsReturn = True
		Me._txtStart_5.BackColor = System.Drawing.SystemColors.Window
		Me._txtStart_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStart_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtStart_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStart.SetIndex(_txtStart_5, CType(5, Short))
		Me._txtStart_5.Location = New System.Drawing.Point(64, 160)
		Me._txtStart_5.MaxLength = 0
		Me._txtStart_5.Name = "_txtStart_5"
		Me._txtStart_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStart_5.Size = New System.Drawing.Size(33, 19)
		Me._txtStart_5.TabIndex = 299
		Me._txtStart_5.Tag = "txtStart"
		Me._txtEnd_5.AcceptsReturn = True
		Me._txtEnd_5.BackColor = System.Drawing.SystemColors.Window
		Me._txtEnd_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtEnd_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtEnd_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEnd.SetIndex(_txtEnd_5, CType(5, Short))
		Me._txtEnd_5.Location = New System.Drawing.Point(104, 160)
		Me._txtEnd_5.MaxLength = 0
		Me._txtEnd_5.Name = "_txtEnd_5"
		Me._txtEnd_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtEnd_5.Size = New System.Drawing.Size(33, 19)
		Me._txtEnd_5.TabIndex = 298
		Me._txtEnd_5.Tag = "txtEnd"
		Me._txtLen_5.AcceptsReturn = True
		Me._txtLen_5.BackColor = System.Drawing.SystemColors.Window
		Me._txtLen_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtLen_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtLen_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLen.SetIndex(_txtLen_5, CType(5, Short))
		Me._txtLen_5.Location = New System.Drawing.Point(144, 160)
		Me._txtLen_5.MaxLength = 0
		Me._txtLen_5.Name = "_txtLen_5"
		Me._txtLen_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtLen_5.Size = New System.Drawing.Size(33, 19)
		Me._txtLen_5.TabIndex = 297
		Me._txtLen_5.Tag = "txtLen"
		Me._txtStart_6.AcceptsReturn = True
		Me._txtStart_6.BackColor = System.Drawing.SystemColors.Window
		Me._txtStart_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStart_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtStart_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStart.SetIndex(_txtStart_6, CType(6, Short))
		Me._txtStart_6.Location = New System.Drawing.Point(64, 184)
		Me._txtStart_6.MaxLength = 0
		Me._txtStart_6.Name = "_txtStart_6"
		Me._txtStart_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStart_6.Size = New System.Drawing.Size(33, 19)
		Me._txtStart_6.TabIndex = 296
		Me._txtStart_6.Tag = "txtStart"
		Me._txtEnd_6.AcceptsReturn = True
		Me._txtEnd_6.BackColor = System.Drawing.SystemColors.Window
		Me._txtEnd_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtEnd_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtEnd_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEnd.SetIndex(_txtEnd_6, CType(6, Short))
		Me._txtEnd_6.Location = New System.Drawing.Point(104, 184)
		Me._txtEnd_6.MaxLength = 0
		Me._txtEnd_6.Name = "_txtEnd_6"
		Me._txtEnd_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtEnd_6.Size = New System.Drawing.Size(33, 19)
		Me._txtEnd_6.TabIndex = 295
		Me._txtEnd_6.Tag = "txtEnd"
		Me._txtLen_6.AcceptsReturn = True
		Me._txtLen_6.BackColor = System.Drawing.SystemColors.Window
		Me._txtLen_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtLen_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtLen_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLen.SetIndex(_txtLen_6, CType(6, Short))
		Me._txtLen_6.Location = New System.Drawing.Point(144, 184)
		Me._txtLen_6.MaxLength = 0
		Me._txtLen_6.Name = "_txtLen_6"
		Me._txtLen_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtLen_6.Size = New System.Drawing.Size(33, 19)
		Me._txtLen_6.TabIndex = 294
		Me._txtLen_6.Tag = "txtLen"
		Me._txtStart_7.AcceptsReturn = True
		Me._txtStart_7.BackColor = System.Drawing.SystemColors.Window
		Me._txtStart_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStart_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtStart_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStart.SetIndex(_txtStart_7, CType(7, Short))
		Me._txtStart_7.Location = New System.Drawing.Point(64, 208)
		Me._txtStart_7.MaxLength = 0
		Me._txtStart_7.Name = "_txtStart_7"
		Me._txtStart_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStart_7.Size = New System.Drawing.Size(33, 19)
		Me._txtStart_7.TabIndex = 293
		Me._txtStart_7.Tag = "txtStart"
		Me._txtEnd_7.AcceptsReturn = True
		Me._txtEnd_7.BackColor = System.Drawing.SystemColors.Window
		Me._txtEnd_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtEnd_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtEnd_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEnd.SetIndex(_txtEnd_7, CType(7, Short))
		Me._txtEnd_7.Location = New System.Drawing.Point(104, 208)
		Me._txtEnd_7.MaxLength = 0
		Me._txtEnd_7.Name = "_txtEnd_7"
		Me._txtEnd_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtEnd_7.Size = New System.Drawing.Size(33, 19)
		Me._txtEnd_7.TabIndex = 292
		Me._txtEnd_7.Tag = "txtEnd"
		Me._txtLen_7.AcceptsReturn = True
		Me._txtLen_7.BackColor = System.Drawing.SystemColors.Window
		Me._txtLen_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtLen_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtLen_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLen.SetIndex(_txtLen_7, CType(7, Short))
		Me._txtLen_7.Location = New System.Drawing.Point(144, 208)
		Me._txtLen_7.MaxLength = 0
		Me._txtLen_7.Name = "_txtLen_7"
		Me._txtLen_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtLen_7.Size = New System.Drawing.Size(33, 19)
		Me._txtLen_7.TabIndex = 291
		Me._txtLen_7.Tag = "txtLen"
		Me._txtStart_8.AcceptsReturn = True
		Me._txtStart_8.BackColor = System.Drawing.SystemColors.Window
		Me._txtStart_8.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStart_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtStart_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStart.SetIndex(_txtStart_8, CType(8, Short))
		Me._txtStart_8.Location = New System.Drawing.Point(64, 232)
		Me._txtStart_8.MaxLength = 0
		Me._txtStart_8.Name = "_txtStart_8"
		Me._txtStart_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStart_8.Size = New System.Drawing.Size(33, 19)
		Me._txtStart_8.TabIndex = 290
		Me._txtStart_8.Tag = "txtStart"
		Me._txtEnd_8.AcceptsReturn = True
		Me._txtEnd_8.BackColor = System.Drawing.SystemColors.Window
		Me._txtEnd_8.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtEnd_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtEnd_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEnd.SetIndex(_txtEnd_8, CType(8, Short))
		Me._txtEnd_8.Location = New System.Drawing.Point(104, 232)
		Me._txtEnd_8.MaxLength = 0
		Me._txtEnd_8.Name = "_txtEnd_8"
		Me._txtEnd_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtEnd_8.Size = New System.Drawing.Size(33, 19)
		Me._txtEnd_8.TabIndex = 289
		Me._txtEnd_8.Tag = "txtEnd"
		Me._txtLen_8.AcceptsReturn = True
		Me._txtLen_8.BackColor = System.Drawing.SystemColors.Window
		Me._txtLen_8.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtLen_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtLen_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLen.SetIndex(_txtLen_8, CType(8, Short))
		Me._txtLen_8.Location = New System.Drawing.Point(144, 232)
		Me._txtLen_8.MaxLength = 0
		Me._txtLen_8.Name = "_txtLen_8"
		Me._txtLen_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtLen_8.Size = New System.Drawing.Size(33, 19)
		Me._txtLen_8.TabIndex = 288
		Me._txtLen_8.Tag = "txtLen"
		Me._txtStart_9.AcceptsReturn = True
		Me._txtStart_9.BackColor = System.Drawing.SystemColors.Window
		Me._txtStart_9.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStart_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtStart_9.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStart.SetIndex(_txtStart_9, CType(9, Short))
		Me._txtStart_9.Location = New System.Drawing.Point(64, 256)
		Me._txtStart_9.MaxLength = 0
		Me._txtStart_9.Name = "_txtStart_9"
		Me._txtStart_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStart_9.Size = New System.Drawing.Size(33, 19)
		Me._txtStart_9.TabIndex = 287
		Me._txtStart_9.Tag = "txtStart"
		Me._txtEnd_9.AcceptsReturn = True
		Me._txtEnd_9.BackColor = System.Drawing.SystemColors.Window
		Me._txtEnd_9.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtEnd_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtEnd_9.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEnd.SetIndex(_txtEnd_9, CType(9, Short))
		Me._txtEnd_9.Location = New System.Drawing.Point(104, 256)
		Me._txtEnd_9.MaxLength = 0
		Me._txtEnd_9.Name = "_txtEnd_9"
		Me._txtEnd_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtEnd_9.Size = New System.Drawing.Size(33, 19)
		Me._txtEnd_9.TabIndex = 286
		Me._txtEnd_9.Tag = "txtEnd"
		Me._txtLen_9.AcceptsReturn = True
		Me._txtLen_9.BackColor = System.Drawing.SystemColors.Window
		Me._txtLen_9.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtLen_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtLen_9.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLen.SetIndex(_txtLen_9, CType(9, Short))
		Me._txtLen_9.Location = New System.Drawing.Point(144, 256)
		Me._txtLen_9.MaxLength = 0
		Me._txtLen_9.Name = "_txtLen_9"
		Me._txtLen_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtLen_9.Size = New System.Drawing.Size(33, 19)
		Me._txtLen_9.TabIndex = 285
		Me._txtLen_9.Tag = "txtLen"
		Me._txtStart_10.AcceptsReturn = True
		Me._txtStart_10.BackColor = System.Drawing.SystemColors.Window
		Me._txtStart_10.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStart_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtStart_10.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStart.SetIndex(_txtStart_10, CType(10, Short))
		Me._txtStart_10.Location = New System.Drawing.Point(64, 280)
		Me._txtStart_10.MaxLength = 0
		Me._txtStart_10.Name = "_txtStart_10"
		Me._txtStart_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStart_10.Size = New System.Drawing.Size(33, 19)
		Me._txtStart_10.TabIndex = 284
		Me._txtStart_10.Tag = "txtStart"
		Me._txtEnd_10.AcceptsReturn = True
		Me._txtEnd_10.BackColor = System.Drawing.SystemColors.Window
		Me._txtEnd_10.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtEnd_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtEnd_10.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEnd.SetIndex(_txtEnd_10, CType(10, Short))
		Me._txtEnd_10.Location = New System.Drawing.Point(104, 280)
		Me._txtEnd_10.MaxLength = 0
		Me._txtEnd_10.Name = "_txtEnd_10"
		Me._txtEnd_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtEnd_10.Size = New System.Drawing.Size(33, 19)
		Me._txtEnd_10.TabIndex = 283
		Me._txtEnd_10.Tag = "txtEnd"
		Me._txtLen_10.AcceptsReturn = True
		Me._txtLen_10.BackColor = System.Drawing.SystemColors.Window
		Me._txtLen_10.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtLen_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtLen_10.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLen.SetIndex(_txtLen_10, CType(10, Short))
		Me._txtLen_10.Location = New System.Drawing.Point(144, 280)
		Me._txtLen_10.MaxLength = 0
		Me._txtLen_10.Name = "_txtLen_10"
		Me._txtLen_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtLen_10.Size = New System.Drawing.Size(33, 19)
		Me._txtLen_10.TabIndex = 282
		Me._txtLen_10.Tag = "txtLen"
		Me._txtStart_11.AcceptsReturn = True
		Me._txtStart_11.BackColor = System.Drawing.SystemColors.Window
		Me._txtStart_11.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStart_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtStart_11.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStart.SetIndex(_txtStart_11, CType(11, Short))
		Me._txtStart_11.Location = New System.Drawing.Point(64, 304)
		Me._txtStart_11.MaxLength = 0
		Me._txtStart_11.Name = "_txtStart_11"
		Me._txtStart_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStart_11.Size = New System.Drawing.Size(33, 19)
		Me._txtStart_11.TabIndex = 281
		Me._txtStart_11.Tag = "txtStart"
		Me._txtEnd_11.AcceptsReturn = True
		Me._txtEnd_11.BackColor = System.Drawing.SystemColors.Window
		Me._txtEnd_11.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtEnd_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtEnd_11.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEnd.SetIndex(_txtEnd_11, CType(11, Short))
		Me._txtEnd_11.Location = New System.Drawing.Point(104, 304)
		Me._txtEnd_11.MaxLength = 0
		Me._txtEnd_11.Name = "_txtEnd_11"
		Me._txtEnd_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtEnd_11.Size = New System.Drawing.Size(33, 19)
		Me._txtEnd_11.TabIndex = 280
		Me._txtEnd_11.Tag = "txtEnd"
		Me._txtLen_11.AcceptsReturn = True
		Me._txtLen_11.BackColor = System.Drawing.SystemColors.Window
		Me._txtLen_11.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtLen_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtLen_11.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLen.SetIndex(_txtLen_11, CType(11, Short))
		Me._txtLen_11.Location = New System.Drawing.Point(144, 304)
		Me._txtLen_11.MaxLength = 0
		Me._txtLen_11.Name = "_txtLen_11"
		Me._txtLen_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtLen_11.Size = New System.Drawing.Size(33, 19)
		Me._txtLen_11.TabIndex = 279
		Me._txtLen_11.Tag = "txtLen"
		Me._txtStart_12.AcceptsReturn = True
		Me._txtStart_12.BackColor = System.Drawing.SystemColors.Window
		Me._txtStart_12.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStart_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtStart_12.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStart.SetIndex(_txtStart_12, CType(12, Short))
		Me._txtStart_12.Location = New System.Drawing.Point(64, 328)
		Me._txtStart_12.MaxLength = 0
		Me._txtStart_12.Name = "_txtStart_12"
		Me._txtStart_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStart_12.Size = New System.Drawing.Size(33, 19)
		Me._txtStart_12.TabIndex = 278
		Me._txtStart_12.Tag = "txtStart"
		Me._txtEnd_12.AcceptsReturn = True
		Me._txtEnd_12.BackColor = System.Drawing.SystemColors.Window
		Me._txtEnd_12.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtEnd_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtEnd_12.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEnd.SetIndex(_txtEnd_12, CType(12, Short))
		Me._txtEnd_12.Location = New System.Drawing.Point(104, 328)
		Me._txtEnd_12.MaxLength = 0
		Me._txtEnd_12.Name = "_txtEnd_12"
		Me._txtEnd_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtEnd_12.Size = New System.Drawing.Size(33, 19)
		Me._txtEnd_12.TabIndex = 277
		Me._txtEnd_12.Tag = "txtEnd"
		Me._txtLen_12.AcceptsReturn = True
		Me._txtLen_12.BackColor = System.Drawing.SystemColors.Window
		Me._txtLen_12.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtLen_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtLen_12.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLen.SetIndex(_txtLen_12, CType(12, Short))
		Me._txtLen_12.Location = New System.Drawing.Point(144, 328)
		Me._txtLen_12.MaxLength = 0
		Me._txtLen_12.Name = "_txtLen_12"
		Me._txtLen_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtLen_12.Size = New System.Drawing.Size(33, 19)
		Me._txtLen_12.TabIndex = 276
		Me._txtLen_12.Tag = "txtLen"
		Me._txtStart_13.AcceptsReturn = True
		Me._txtStart_13.BackColor = System.Drawing.SystemColors.Window
		Me._txtStart_13.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStart_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtStart_13.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStart.SetIndex(_txtStart_13, CType(13, Short))
		Me._txtStart_13.Location = New System.Drawing.Point(64, 352)
		Me._txtStart_13.MaxLength = 0
		Me._txtStart_13.Name = "_txtStart_13"
		Me._txtStart_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStart_13.Size = New System.Drawing.Size(33, 19)
		Me._txtStart_13.TabIndex = 275
		Me._txtStart_13.Tag = "txtStart"
		Me._txtEnd_13.AcceptsReturn = True
		Me._txtEnd_13.BackColor = System.Drawing.SystemColors.Window
		Me._txtEnd_13.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtEnd_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtEnd_13.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEnd.SetIndex(_txtEnd_13, CType(13, Short))
		Me._txtEnd_13.Location = New System.Drawing.Point(104, 352)
		Me._txtEnd_13.MaxLength = 0
		Me._txtEnd_13.Name = "_txtEnd_13"
		Me._txtEnd_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtEnd_13.Size = New System.Drawing.Size(33, 19)
		Me._txtEnd_13.TabIndex = 274
		Me._txtEnd_13.Tag = "txtEnd"
		Me._txtLen_13.AcceptsReturn = True
		Me._txtLen_13.BackColor = System.Drawing.SystemColors.Window
		Me._txtLen_13.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtLen_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtLen_13.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLen.SetIndex(_txtLen_13, CType(13, Short))
		Me._txtLen_13.Location = New System.Drawing.Point(144, 352)
		Me._txtLen_13.MaxLength = 0
		Me._txtLen_13.Name = "_txtLen_13"
		Me._txtLen_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtLen_13.Size = New System.Drawing.Size(33, 19)
		Me._txtLen_13.TabIndex = 273
		Me._txtLen_13.Tag = "txtLen"
		Me._txtStart_14.AcceptsReturn = True
		Me._txtStart_14.BackColor = System.Drawing.SystemColors.Window
		Me._txtStart_14.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStart_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtStart_14.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStart.SetIndex(_txtStart_14, CType(14, Short))
		Me._txtStart_14.Location = New System.Drawing.Point(64, 376)
		Me._txtStart_14.MaxLength = 0
		Me._txtStart_14.Name = "_txtStart_14"
		Me._txtStart_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStart_14.Size = New System.Drawing.Size(33, 19)
		Me._txtStart_14.TabIndex = 272
		Me._txtStart_14.Tag = "txtStart"
		Me._txtEnd_14.AcceptsReturn = True
		Me._txtEnd_14.BackColor = System.Drawing.SystemColors.Window
		Me._txtEnd_14.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtEnd_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtEnd_14.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEnd.SetIndex(_txtEnd_14, CType(14, Short))
		Me._txtEnd_14.Location = New System.Drawing.Point(104, 376)
		Me._txtEnd_14.MaxLength = 0
		Me._txtEnd_14.Name = "_txtEnd_14"
		Me._txtEnd_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtEnd_14.Size = New System.Drawing.Size(33, 19)
		Me._txtEnd_14.TabIndex = 271
		Me._txtEnd_14.Tag = "txtEnd"
		Me._txtLen_14.AcceptsReturn = True
		Me._txtLen_14.BackColor = System.Drawing.SystemColors.Window
		Me._txtLen_14.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtLen_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtLen_14.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLen.SetIndex(_txtLen_14, CType(14, Short))
		Me._txtLen_14.Location = New System.Drawing.Point(144, 376)
		Me._txtLen_14.MaxLength = 0
		Me._txtLen_14.Name = "_txtLen_14"
		Me._txtLen_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtLen_14.Size = New System.Drawing.Size(33, 19)
		Me._txtLen_14.TabIndex = 270
		Me._txtLen_14.Tag = "txtLen"
		Me._txtStart_15.AcceptsReturn = True
		Me._txtStart_15.BackColor = System.Drawing.SystemColors.Window
		Me._txtStart_15.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStart_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtStart_15.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStart.SetIndex(_txtStart_15, CType(15, Short))
		Me._txtStart_15.Location = New System.Drawing.Point(64, 400)
		Me._txtStart_15.MaxLength = 0
		Me._txtStart_15.Name = "_txtStart_15"
		Me._txtStart_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStart_15.Size = New System.Drawing.Size(33, 19)
		Me._txtStart_15.TabIndex = 269
		Me._txtStart_15.Tag = "txtStart"
		Me._txtEnd_15.AcceptsReturn = True
		Me._txtEnd_15.BackColor = System.Drawing.SystemColors.Window
		Me._txtEnd_15.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtEnd_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtEnd_15.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEnd.SetIndex(_txtEnd_15, CType(15, Short))
		Me._txtEnd_15.Location = New System.Drawing.Point(104, 400)
		Me._txtEnd_15.MaxLength = 0
		Me._txtEnd_15.Name = "_txtEnd_15"
		Me._txtEnd_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtEnd_15.Size = New System.Drawing.Size(33, 19)
		Me._txtEnd_15.TabIndex = 268
		Me._txtEnd_15.Tag = "txtEnd"
		Me._txtLen_15.AcceptsReturn = True
		Me._txtLen_15.BackColor = System.Drawing.SystemColors.Window
		Me._txtLen_15.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtLen_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtLen_15.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLen.SetIndex(_txtLen_15, CType(15, Short))
		Me._txtLen_15.Location = New System.Drawing.Point(144, 400)
		Me._txtLen_15.MaxLength = 0
		Me._txtLen_15.Name = "_txtLen_15"
		Me._txtLen_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtLen_15.Size = New System.Drawing.Size(33, 19)
		Me._txtLen_15.TabIndex = 267
		Me._txtLen_15.Tag = "txtLen"
		Me._txtLen_16.AcceptsReturn = True
		Me._txtLen_16.BackColor = System.Drawing.SystemColors.Window
		Me._txtLen_16.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtLen_16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtLen_16.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLen.SetIndex(_txtLen_16, CType(16, Short))
		Me._txtLen_16.Location = New System.Drawing.Point(328, 40)
		Me._txtLen_16.MaxLength = 0
		Me._txtLen_16.Name = "_txtLen_16"
		Me._txtLen_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtLen_16.Size = New System.Drawing.Size(33, 19)
		Me._txtLen_16.TabIndex = 266
		Me._txtLen_16.Tag = "txtLen"
		Me._txtEnd_16.AcceptsReturn = True
		Me._txtEnd_16.BackColor = System.Drawing.SystemColors.Window
		Me._txtEnd_16.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtEnd_16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtEnd_16.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEnd.SetIndex(_txtEnd_16, CType(16, Short))
		Me._txtEnd_16.Location = New System.Drawing.Point(288, 40)
		Me._txtEnd_16.MaxLength = 0
		Me._txtEnd_16.Name = "_txtEnd_16"
		Me._txtEnd_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtEnd_16.Size = New System.Drawing.Size(33, 19)
		Me._txtEnd_16.TabIndex = 265
		Me._txtEnd_16.Tag = "txtEnd"
		Me._txtStart_16.AcceptsReturn = True
		Me._txtStart_16.BackColor = System.Drawing.SystemColors.Window
		Me._txtStart_16.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStart_16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtStart_16.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStart.SetIndex(_txtStart_16, CType(16, Short))
		Me._txtStart_16.Location = New System.Drawing.Point(248, 40)
		Me._txtStart_16.MaxLength = 0
		Me._txtStart_16.Name = "_txtStart_16"
		Me._txtStart_16.RightToLeft = System.Windows.Forms.RightToLeft.No
	End Sub
#End Region
End Class
