Partial Class frmCells
    Inherits System.Windows.Forms.Form

#Disable Warning IDE1006 ' Naming Styles
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()
#Enable Warning IDE1006 ' Naming Styles
        Me._lblCell_56.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_56.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_56, CType(56, Short))
        Me._lblCell_56.Location = New System.Drawing.Point(8, 136)
        Me._lblCell_56.Name = "_lblCell_56"
        Me._lblCell_56.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_56.Size = New System.Drawing.Size(73, 17)
        Me._lblCell_56.TabIndex = 81
        Me._lblCell_56.Text = "City"
        Me._lblCell_56.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblCell_55
        '
        Me._lblCell_55.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_55.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_55.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_55.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_55, CType(55, Short))
        Me._lblCell_55.Location = New System.Drawing.Point(8, 112)
        Me._lblCell_55.Name = "_lblCell_55"
        Me._lblCell_55.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_55.Size = New System.Drawing.Size(73, 17)
        Me._lblCell_55.TabIndex = 80
        Me._lblCell_55.Text = "5"
        Me._lblCell_55.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_55.Visible = False
        '
        '_lblCell_54
        '
        Me._lblCell_54.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_54.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_54.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_54.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_54, CType(54, Short))
        Me._lblCell_54.Location = New System.Drawing.Point(8, 88)
        Me._lblCell_54.Name = "_lblCell_54"
        Me._lblCell_54.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_54.Size = New System.Drawing.Size(73, 17)
        Me._lblCell_54.TabIndex = 79
        Me._lblCell_54.Text = "4"
        Me._lblCell_54.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblCell_53
        '
        Me._lblCell_53.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_53.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_53.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_53.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_53, CType(53, Short))
        Me._lblCell_53.Location = New System.Drawing.Point(8, 64)
        Me._lblCell_53.Name = "_lblCell_53"
        Me._lblCell_53.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_53.Size = New System.Drawing.Size(73, 17)
        Me._lblCell_53.TabIndex = 78
        Me._lblCell_53.Text = "3"
        Me._lblCell_53.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblCell_52
        '
        Me._lblCell_52.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_52.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_52.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_52.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_52, CType(Me.CellSAddr2En, Short))
        Me._lblCell_52.Location = New System.Drawing.Point(8, 40)
        Me._lblCell_52.Name = "_lblCell_52"
        Me._lblCell_52.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_52.Size = New System.Drawing.Size(73, 17)
        Me._lblCell_52.TabIndex = 77
        Me._lblCell_52.Text = "2"
        Me._lblCell_52.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblCell_51
        '
        Me._lblCell_51.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_51.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_51.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_51.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_51, CType(51, Short))
        Me._lblCell_51.Location = New System.Drawing.Point(8, 16)
        Me._lblCell_51.Name = "_lblCell_51"
        Me._lblCell_51.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_51.Size = New System.Drawing.Size(73, 17)
        Me._lblCell_51.TabIndex = 76
        Me._lblCell_51.Text = "1"
        Me._lblCell_51.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'fraEntity
        '
        Me.fraEntity.BackColor = System.Drawing.SystemColors.Control
        Me.fraEntity.Controls.Add(Me._txtCell_29)
        Me.fraEntity.Controls.Add(Me._txtCell_28)
        Me.fraEntity.Controls.Add(Me._txtCell_27)
        Me.fraEntity.Controls.Add(Me._txtCell_26)
        Me.fraEntity.Controls.Add(Me._txtCell_25)
        Me.fraEntity.Controls.Add(Me._txtCell_24)
        Me.fraEntity.Controls.Add(Me._txtCell_23)
        Me.fraEntity.Controls.Add(Me._txtCell_22)
        Me.fraEntity.Controls.Add(Me._txtCell_21)
        Me.fraEntity.Controls.Add(Me._txtCell_20)
        Me.fraEntity.Controls.Add(Me._txtCell_19)
        Me.fraEntity.Controls.Add(Me._txtCell_18)
        Me.fraEntity.Controls.Add(Me._txtCell_17)
        Me.fraEntity.Controls.Add(Me._txtCell_16)
        Me.fraEntity.Controls.Add(Me._txtCell_15)
        Me.fraEntity.Controls.Add(Me._txtCell_13)
        Me.fraEntity.Controls.Add(Me._txtCell_11)
        Me.fraEntity.Controls.Add(Me._txtCell_10)
        Me.fraEntity.Controls.Add(Me._txtCell_9)
        Me.fraEntity.Controls.Add(Me._txtCell_8)
        Me.fraEntity.Controls.Add(Me._txtCell_7)
        Me.fraEntity.Controls.Add(Me._txtCell_6)
        Me.fraEntity.Controls.Add(Me._txtCell_5)
        Me.fraEntity.Controls.Add(Me._txtCell_4)
        Me.fraEntity.Controls.Add(Me._txtCell_3)
        Me.fraEntity.Controls.Add(Me._txtCell_2)
        Me.fraEntity.Controls.Add(Me._txtCell_1)
        Me.fraEntity.Controls.Add(Me._txtCell_0)
        Me.fraEntity.Controls.Add(Me._lblCell_29)
        Me.fraEntity.Controls.Add(Me._lblCell_28)
        Me.fraEntity.Controls.Add(Me._lblCell_27)
        Me.fraEntity.Controls.Add(Me._lblCell_26)
        Me.fraEntity.Controls.Add(Me._lblCell_25)
        Me.fraEntity.Controls.Add(Me._lblCell_24)
        Me.fraEntity.Controls.Add(Me._lblCell_23)
        Me.fraEntity.Controls.Add(Me._lblCell_22)
        Me.fraEntity.Controls.Add(Me._lblCell_21)
        Me.fraEntity.Controls.Add(Me._lblCell_20)
        Me.fraEntity.Controls.Add(Me._lblCell_19)
        Me.fraEntity.Controls.Add(Me._lblCell_18)
        Me.fraEntity.Controls.Add(Me._lblCell_17)
        Me.fraEntity.Controls.Add(Me._lblCell_16)
        Me.fraEntity.Controls.Add(Me._lblCell_15)
        Me.fraEntity.Controls.Add(Me._lblCell_13)
        Me.fraEntity.Controls.Add(Me._lblCell_11)
        Me.fraEntity.Controls.Add(Me._lblCell_10)
        Me.fraEntity.Controls.Add(Me._lblCell_9)
        Me.fraEntity.Controls.Add(Me._lblCell_8)
        Me.fraEntity.Controls.Add(Me._lblCell_7)
        Me.fraEntity.Controls.Add(Me._lblCell_6)
        Me.fraEntity.Controls.Add(Me._lblCell_5)
        Me.fraEntity.Controls.Add(Me._lblCell_4)
        Me.fraEntity.Controls.Add(Me._lblCell_3)
        Me.fraEntity.Controls.Add(Me._lblCell_2)
        Me.fraEntity.Controls.Add(Me._lblCell_1)
        Me.fraEntity.Controls.Add(Me._lblCell_0)
        Me.fraEntity.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraEntity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEntity.Location = New System.Drawing.Point(16, 16)
        Me.fraEntity.Name = "fraEntity"
        Me.fraEntity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraEntity.Size = New System.Drawing.Size(257, 457)
        Me.fraEntity.TabIndex = 7
        Me.fraEntity.TabStop = False
        Me.fraEntity.Text = "Entity Info"
        Me.ToolTip1.SetToolTip(Me.fraEntity, "Entity Name, etc.")
        '
        '_txtCell_29
        '
        Me._txtCell_29.AcceptsReturn = True
        Me._txtCell_29.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_29.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_29.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_29.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_29, CType(29, Short))
        Me._txtCell_29.Location = New System.Drawing.Point(160, 416)
        Me._txtCell_29.MaxLength = 0
        Me._txtCell_29.Name = "_txtCell_29"
        Me._txtCell_29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_29.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_29.TabIndex = 35
        Me._txtCell_29.Visible = False
        '
        '_txtCell_28
        '
        Me._txtCell_28.AcceptsReturn = True
        Me._txtCell_28.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_28.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_28.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_28.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_28, CType(28, Short))
        Me._txtCell_28.Location = New System.Drawing.Point(160, 336)
        Me._txtCell_28.MaxLength = 0
        Me._txtCell_28.Name = "_txtCell_28"
        Me._txtCell_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_28.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_28.TabIndex = 34
        Me._txtCell_28.Visible = False
        '
        '_txtCell_27
        '
        Me._txtCell_27.AcceptsReturn = True
        Me._txtCell_27.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_27.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_27.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_27.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_27, CType(27, Short))
        Me._txtCell_27.Location = New System.Drawing.Point(152, 424)
        Me._txtCell_27.MaxLength = 0
        Me._txtCell_27.Name = "_txtCell_27"
        Me._txtCell_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_27.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_27.TabIndex = 33
        Me._txtCell_27.Visible = False
        '
        '_txtCell_26
        '
        Me._txtCell_26.AcceptsReturn = True
        Me._txtCell_26.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_26.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_26.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_26.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_26, CType(26, Short))
        Me._txtCell_26.Location = New System.Drawing.Point(144, 416)
        Me._txtCell_26.MaxLength = 0
        Me._txtCell_26.Name = "_txtCell_26"
        Me._txtCell_26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_26.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_26.TabIndex = 32
        Me._txtCell_26.Visible = False
        '
        '_txtCell_25
        '
        Me._txtCell_25.AcceptsReturn = True
        Me._txtCell_25.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_25.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_25.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_25.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_25, CType(25, Short))
        Me._txtCell_25.Location = New System.Drawing.Point(144, 352)
        Me._txtCell_25.MaxLength = 0
        Me._txtCell_25.Name = "_txtCell_25"
        Me._txtCell_25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_25.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_25.TabIndex = Me.CellBAddr2En
        Me._txtCell_25.Visible = False
        '
        '_txtCell_24
        '
        Me._txtCell_24.AcceptsReturn = True
        Me._txtCell_24.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_24.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_24.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_24.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_24, CType(24, Short))
        Me._txtCell_24.Location = New System.Drawing.Point(152, 384)
        Me._txtCell_24.MaxLength = 0
        Me._txtCell_24.Name = "_txtCell_24"
        Me._txtCell_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_24.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_24.TabIndex = 30
        Me._txtCell_24.Visible = False
        '
        '_txtCell_23
        '
        Me._txtCell_23.AcceptsReturn = True
        Me._txtCell_23.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_23.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_23.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_23.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_23, CType(23, Short))
        Me._txtCell_23.Location = New System.Drawing.Point(104, 424)
        Me._txtCell_23.MaxLength = 0
        Me._txtCell_23.Name = "_txtCell_23"
        Me._txtCell_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_23.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_23.TabIndex = 29
        Me._txtCell_23.Visible = False
        '
        '_txtCell_22
        '
        Me._txtCell_22.AcceptsReturn = True
        Me._txtCell_22.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_22.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_22.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_22.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_22, CType(22, Short))
        Me._txtCell_22.Location = New System.Drawing.Point(128, 432)
        Me._txtCell_22.MaxLength = 0
        Me._txtCell_22.Name = "_txtCell_22"
        Me._txtCell_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_22.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_22.TabIndex = 28
        Me._txtCell_22.Visible = False
        '
        '_txtCell_21
        '
        Me._txtCell_21.AcceptsReturn = True
        Me._txtCell_21.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_21.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_21.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_21.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_21, CType(21, Short))
        Me._txtCell_21.Location = New System.Drawing.Point(104, 416)
        Me._txtCell_21.MaxLength = 0
        Me._txtCell_21.Name = "_txtCell_21"
        Me._txtCell_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_21.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_21.TabIndex = 27
        Me._txtCell_21.Visible = False
        '
        '_txtCell_20
        '
        Me._txtCell_20.AcceptsReturn = True
        Me._txtCell_20.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_20.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_20.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_20.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_20, CType(20, Short))
        Me._txtCell_20.Location = New System.Drawing.Point(96, 416)
        Me._txtCell_20.MaxLength = 0
        Me._txtCell_20.Name = "_txtCell_20"
        Me._txtCell_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_20.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_20.TabIndex = 26
        Me._txtCell_20.Visible = False
        '
        '_txtCell_19
        '
        Me._txtCell_19.AcceptsReturn = True
        Me._txtCell_19.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_19.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_19.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_19.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_19, CType(19, Short))
        Me._txtCell_19.Location = New System.Drawing.Point(136, 416)
        Me._txtCell_19.MaxLength = 0
        Me._txtCell_19.Name = "_txtCell_19"
        Me._txtCell_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_19.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_19.TabIndex = 25
        Me._txtCell_19.Visible = False
        '
        '_txtCell_18
        '
        Me._txtCell_18.AcceptsReturn = True
        Me._txtCell_18.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_18.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_18.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_18.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_18, CType(18, Short))
        Me._txtCell_18.Location = New System.Drawing.Point(120, 416)
        Me._txtCell_18.MaxLength = 0
        Me._txtCell_18.Name = "_txtCell_18"
        Me._txtCell_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_18.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_18.TabIndex = 24
        Me._txtCell_18.Visible = False
        '
        '_txtCell_17
        '
        Me._txtCell_17.AcceptsReturn = True
        Me._txtCell_17.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_17.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_17.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_17, CType(17, Short))
        Me._txtCell_17.Location = New System.Drawing.Point(96, 432)
        Me._txtCell_17.MaxLength = 0
        Me._txtCell_17.Name = "_txtCell_17"
        Me._txtCell_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_17.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_17.TabIndex = 23
        Me._txtCell_17.Visible = False
        '
        '_txtCell_16
        '
        Me._txtCell_16.AcceptsReturn = True
        Me._txtCell_16.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_16.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_16.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_16, CType(16, Short))
        Me._txtCell_16.Location = New System.Drawing.Point(112, 424)
        Me._txtCell_16.MaxLength = 0
        Me._txtCell_16.Name = "_txtCell_16"
        Me._txtCell_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_16.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_16.TabIndex = 22
        Me._txtCell_16.Visible = False
        '
        '_txtCell_15
        '
        Me._txtCell_15.AcceptsReturn = True
        Me._txtCell_15.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_15.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_15.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_15, CType(15, Short))
        Me._txtCell_15.Location = New System.Drawing.Point(112, 432)
        Me._txtCell_15.MaxLength = 0
        Me._txtCell_15.Name = "_txtCell_15"
        Me._txtCell_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_15.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_15.TabIndex = 21
        Me._txtCell_15.Visible = False
        '
        '_txtCell_13
        '
        Me._txtCell_13.AcceptsReturn = True
        Me._txtCell_13.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_13.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_13.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_13, CType(13, Short))
        Me._txtCell_13.Location = New System.Drawing.Point(88, 328)
        Me._txtCell_13.MaxLength = 0
        Me._txtCell_13.Name = "_txtCell_13"
        Me._txtCell_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_13.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_13.TabIndex = 20
        '
        '_txtCell_11
        '
        Me._txtCell_11.AcceptsReturn = True
        Me._txtCell_11.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_11.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_11, CType(11, Short))
        Me._txtCell_11.Location = New System.Drawing.Point(88, 280)
        Me._txtCell_11.MaxLength = 0
        Me._txtCell_11.Name = "_txtCell_11"
        Me._txtCell_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_11.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_11.TabIndex = 19
        '
        '_txtCell_10
        '
        Me._txtCell_10.AcceptsReturn = True
        Me._txtCell_10.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_10.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_10, CType(10, Short))
        Me._txtCell_10.Location = New System.Drawing.Point(88, 256)
        Me._txtCell_10.MaxLength = 0
        Me._txtCell_10.Name = "_txtCell_10"
        Me._txtCell_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_10.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_10.TabIndex = 18
        '
        '_txtCell_9
        '
        Me._txtCell_9.AcceptsReturn = True
        Me._txtCell_9.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_9, CType(9, Short))
        Me._txtCell_9.Location = New System.Drawing.Point(88, 232)
        Me._txtCell_9.MaxLength = 0
        Me._txtCell_9.Name = "_txtCell_9"
        Me._txtCell_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_9.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_9.TabIndex = 17
        '
        '_txtCell_8
        '
        Me._txtCell_8.AcceptsReturn = True
        Me._txtCell_8.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_8, CType(8, Short))
        Me._txtCell_8.Location = New System.Drawing.Point(88, 208)
        Me._txtCell_8.MaxLength = 0
        Me._txtCell_8.Name = "_txtCell_8"
        Me._txtCell_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_8.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_8.TabIndex = 16
        '
        '_txtCell_7
        '
        Me._txtCell_7.AcceptsReturn = True
        Me._txtCell_7.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_7, CType(7, Short))
        Me._txtCell_7.Location = New System.Drawing.Point(88, 184)
        Me._txtCell_7.MaxLength = 0
        Me._txtCell_7.Name = "_txtCell_7"
        Me._txtCell_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_7.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_7.TabIndex = 15
        '
        '_txtCell_6
        '
        Me._txtCell_6.AcceptsReturn = True
        Me._txtCell_6.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_6, CType(6, Short))
        Me._txtCell_6.Location = New System.Drawing.Point(88, 160)
        Me._txtCell_6.MaxLength = 0
        Me._txtCell_6.Name = "_txtCell_6"
        Me._txtCell_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_6.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_6.TabIndex = 14
        '
        '_txtCell_5
        '
        Me._txtCell_5.AcceptsReturn = True
        Me._txtCell_5.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_5, CType(5, Short))
        Me._txtCell_5.Location = New System.Drawing.Point(88, 136)
        Me._txtCell_5.MaxLength = 0
        Me._txtCell_5.Name = "_txtCell_5"
        Me._txtCell_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_5.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_5.TabIndex = 13
        '
        '_txtCell_4
        '
        Me._txtCell_4.AcceptsReturn = True
        Me._txtCell_4.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_4, CType(4, Short))
        Me._txtCell_4.Location = New System.Drawing.Point(88, 112)
        Me._txtCell_4.MaxLength = 0
        Me._txtCell_4.Name = "_txtCell_4"
        Me._txtCell_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_4.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_4.TabIndex = 12
        '
        '_txtCell_3
        '
        Me._txtCell_3.AcceptsReturn = True
        Me._txtCell_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_3, CType(3, Short))
        Me._txtCell_3.Location = New System.Drawing.Point(88, 88)
        Me._txtCell_3.MaxLength = 0
        Me._txtCell_3.Name = "_txtCell_3"
        Me._txtCell_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_3.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_3.TabIndex = 11
        '
        '_txtCell_2
        '
        Me._txtCell_2.AcceptsReturn = True
        Me._txtCell_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_2, CType(2, Short))
        Me._txtCell_2.Location = New System.Drawing.Point(88, 64)
        Me._txtCell_2.MaxLength = 0
        Me._txtCell_2.Name = "_txtCell_2"
        Me._txtCell_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_2.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_2.TabIndex = 10
        '
        '_txtCell_1
        '
        Me._txtCell_1.AcceptsReturn = True
        Me._txtCell_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_1, CType(1, Short))
        Me._txtCell_1.Location = New System.Drawing.Point(88, 40)
        Me._txtCell_1.MaxLength = 0
        Me._txtCell_1.Name = "_txtCell_1"
        Me._txtCell_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_1.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_1.TabIndex = 9
        '
        '_txtCell_0
        '
        Me._txtCell_0.AcceptsReturn = True
        Me._txtCell_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_0, CType(0, Short))
        Me._txtCell_0.Location = New System.Drawing.Point(88, 16)
        Me._txtCell_0.MaxLength = 0
        Me._txtCell_0.Name = "_txtCell_0"
        Me._txtCell_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_0.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_0.TabIndex = 8
        '
        '_lblCell_29
        '
        Me._lblCell_29.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_29.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_29.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_29, CType(29, Short))
        Me._lblCell_29.Location = New System.Drawing.Point(88, 416)
        Me._lblCell_29.Name = "_lblCell_29"
        Me._lblCell_29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_29.Size = New System.Drawing.Size(57, 17)
        Me._lblCell_29.TabIndex = 63
        Me._lblCell_29.Text = "Company:"
        Me._lblCell_29.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_29.Visible = False
        '
        '_lblCell_28
        '
        Me._lblCell_28.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_28.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_28.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_28, CType(28, Short))
        Me._lblCell_28.Location = New System.Drawing.Point(40, 384)
        Me._lblCell_28.Name = "_lblCell_28"
        Me._lblCell_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_28.Size = New System.Drawing.Size(57, 17)
        Me._lblCell_28.TabIndex = 62
        Me._lblCell_28.Text = "Company:"
        Me._lblCell_28.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_28.Visible = False
        '
        '_lblCell_27
        '
        Me._lblCell_27.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_27.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_27.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_27, CType(27, Short))
        Me._lblCell_27.Location = New System.Drawing.Point(80, 424)
        Me._lblCell_27.Name = "_lblCell_27"
        Me._lblCell_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_27.Size = New System.Drawing.Size(57, 17)
        Me._lblCell_27.TabIndex = 61
        Me._lblCell_27.Text = "Company:"
        Me._lblCell_27.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_27.Visible = False
        '
        '_lblCell_26
        '
        Me._lblCell_26.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_26.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_26.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_26, CType(26, Short))
        Me._lblCell_26.Location = New System.Drawing.Point(72, 416)
        Me._lblCell_26.Name = "_lblCell_26"
        Me._lblCell_26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_26.Size = New System.Drawing.Size(57, 17)
        Me._lblCell_26.TabIndex = 60
        Me._lblCell_26.Text = "Company:"
        Me._lblCell_26.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_26.Visible = False
        '
        '_lblCell_25
        '
        Me._lblCell_25.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_25.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_25.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_25, CType(25, Short))
        Me._lblCell_25.Location = New System.Drawing.Point(16, 392)
        Me._lblCell_25.Name = "_lblCell_25"
        Me._lblCell_25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_25.Size = New System.Drawing.Size(57, 17)
        Me._lblCell_25.TabIndex = 59
        Me._lblCell_25.Text = "Company:"
        Me._lblCell_25.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_25.Visible = False
        '
        '_lblCell_24
        '
        Me._lblCell_24.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_24.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_24.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_24, CType(24, Short))
        Me._lblCell_24.Location = New System.Drawing.Point(136, 368)
        Me._lblCell_24.Name = "_lblCell_24"
        Me._lblCell_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_24.Size = New System.Drawing.Size(57, 17)
        Me._lblCell_24.TabIndex = 58
        Me._lblCell_24.Text = "Company:"
        Me._lblCell_24.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_24.Visible = False
        '
        '_lblCell_23
        '
        Me._lblCell_23.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_23.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_23.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_23, CType(23, Short))
        Me._lblCell_23.Location = New System.Drawing.Point(64, 400)
        Me._lblCell_23.Name = "_lblCell_23"
        Me._lblCell_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_23.Size = New System.Drawing.Size(57, 17)
        Me._lblCell_23.TabIndex = 57
        Me._lblCell_23.Text = "Company:"
        Me._lblCell_23.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_23.Visible = False
        '
        '_lblCell_22
        '
        Me._lblCell_22.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_22.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_22.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_22, CType(22, Short))
        Me._lblCell_22.Location = New System.Drawing.Point(56, 432)
        Me._lblCell_22.Name = "_lblCell_22"
        Me._lblCell_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_22.Size = New System.Drawing.Size(57, 17)
        Me._lblCell_22.TabIndex = 56
        Me._lblCell_22.Text = "Company:"
        Me._lblCell_22.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_22.Visible = False
        '
        '_lblCell_21
        '
        Me._lblCell_21.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_21.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_21.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_21, CType(21, Short))
        Me._lblCell_21.Location = New System.Drawing.Point(16, 400)
        Me._lblCell_21.Name = "_lblCell_21"
        Me._lblCell_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_21.Size = New System.Drawing.Size(57, 17)
        Me._lblCell_21.TabIndex = 55
        Me._lblCell_21.Text = "Resale#:"
        Me._lblCell_21.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_21.Visible = False
        '
        '_lblCell_20
        '
        Me._lblCell_20.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_20.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_20.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_20, CType(20, Short))
        Me._lblCell_20.Location = New System.Drawing.Point(16, 368)
        Me._lblCell_20.Name = "_lblCell_20"
        Me._lblCell_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_20.Size = New System.Drawing.Size(57, 17)
        Me._lblCell_20.TabIndex = 54
        Me._lblCell_20.Text = "Company:"
        Me._lblCell_20.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_20.Visible = False
        '
        '_lblCell_19
        '
        Me._lblCell_19.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_19.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_19, CType(19, Short))
        Me._lblCell_19.Location = New System.Drawing.Point(64, 416)
        Me._lblCell_19.Name = "_lblCell_19"
        Me._lblCell_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_19.Size = New System.Drawing.Size(57, 17)
        Me._lblCell_19.TabIndex = 53
        Me._lblCell_19.Text = "Company:"
        Me._lblCell_19.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_19.Visible = False
        '
        '_lblCell_18
        '
        Me._lblCell_18.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_18.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_18, CType(18, Short))
        Me._lblCell_18.Location = New System.Drawing.Point(48, 416)
        Me._lblCell_18.Name = "_lblCell_18"
        Me._lblCell_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_18.Size = New System.Drawing.Size(57, 17)
        Me._lblCell_18.TabIndex = Me.CellSAddr2En
        Me._lblCell_18.Text = "Company:"
        Me._lblCell_18.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_18.Visible = False
        '
        '_lblCell_17
        '
        Me._lblCell_17.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_17, CType(17, Short))
        Me._lblCell_17.Location = New System.Drawing.Point(24, 432)
        Me._lblCell_17.Name = "_lblCell_17"
        Me._lblCell_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_17.Size = New System.Drawing.Size(57, 17)
        Me._lblCell_17.TabIndex = 51
        Me._lblCell_17.Text = "Company:"
        Me._lblCell_17.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_17.Visible = False
        '
        '_lblCell_16
        '
        Me._lblCell_16.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_16, CType(16, Short))
        Me._lblCell_16.Location = New System.Drawing.Point(40, 424)
        Me._lblCell_16.Name = "_lblCell_16"
        Me._lblCell_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_16.Size = New System.Drawing.Size(57, 17)
        Me._lblCell_16.TabIndex = 50
        Me._lblCell_16.Text = "Company:"
        Me._lblCell_16.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_16.Visible = False
        '
        '_lblCell_15
        '
        Me._lblCell_15.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_15, CType(15, Short))
        Me._lblCell_15.Location = New System.Drawing.Point(40, 432)
        Me._lblCell_15.Name = "_lblCell_15"
        Me._lblCell_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_15.Size = New System.Drawing.Size(57, 17)
        Me._lblCell_15.TabIndex = 49
        Me._lblCell_15.Text = "Company:"
        Me._lblCell_15.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_15.Visible = False
        '
        '_lblCell_13
        '
        Me._lblCell_13.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_13, CType(13, Short))
        Me._lblCell_13.Location = New System.Drawing.Point(24, 328)
        Me._lblCell_13.Name = "_lblCell_13"
        Me._lblCell_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_13.Size = New System.Drawing.Size(57, 17)
        Me._lblCell_13.TabIndex = 48
        Me._lblCell_13.Text = "Resale#:"
        Me._lblCell_13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblCell_11
        '
        Me._lblCell_11.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_11, CType(11, Short))
        Me._lblCell_11.Location = New System.Drawing.Point(16, 280)
        Me._lblCell_11.Name = "_lblCell_11"
        Me._lblCell_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_11.Size = New System.Drawing.Size(57, 17)
        Me._lblCell_11.TabIndex = 47
        Me._lblCell_11.Text = "Company:"
        Me._lblCell_11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblCell_10
        '
        Me._lblCell_10.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_10, CType(10, Short))
        Me._lblCell_10.Location = New System.Drawing.Point(16, 256)
        Me._lblCell_10.Name = "_lblCell_10"
        Me._lblCell_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_10.Size = New System.Drawing.Size(57, 17)
        Me._lblCell_10.TabIndex = 46
        Me._lblCell_10.Text = "Email:"
        Me._lblCell_10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblCell_9
        '
        Me._lblCell_9.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_9, CType(9, Short))
        Me._lblCell_9.Location = New System.Drawing.Point(16, 232)
        Me._lblCell_9.Name = "_lblCell_9"
        Me._lblCell_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_9.Size = New System.Drawing.Size(57, 17)
        Me._lblCell_9.TabIndex = 45
        Me._lblCell_9.Text = "Accnt No:"
        Me._lblCell_9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblCell_8
        '
        Me._lblCell_8.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_8, CType(8, Short))
        Me._lblCell_8.Location = New System.Drawing.Point(16, 208)
        Me._lblCell_8.Name = "_lblCell_8"
        Me._lblCell_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_8.Size = New System.Drawing.Size(57, 17)
        Me._lblCell_8.TabIndex = 44
        Me._lblCell_8.Text = "Fax:"
        Me._lblCell_8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblCell_7
        '
        Me._lblCell_7.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_7, CType(7, Short))
        Me._lblCell_7.Location = New System.Drawing.Point(16, 184)
        Me._lblCell_7.Name = "_lblCell_7"
        Me._lblCell_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_7.Size = New System.Drawing.Size(57, 17)
        Me._lblCell_7.TabIndex = 43
        Me._lblCell_7.Text = "Phone 2:"
        Me._lblCell_7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblCell_6
        '
        Me._lblCell_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_6, CType(6, Short))
        Me._lblCell_6.Location = New System.Drawing.Point(16, 160)
        Me._lblCell_6.Name = "_lblCell_6"
        Me._lblCell_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_6.Size = New System.Drawing.Size(57, 17)
        Me._lblCell_6.TabIndex = 42
        Me._lblCell_6.Text = "Phone:"
        Me._lblCell_6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblCell_5
        '
        Me._lblCell_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_5, CType(5, Short))
        Me._lblCell_5.Location = New System.Drawing.Point(16, 136)
        Me._lblCell_5.Name = "_lblCell_5"
        Me._lblCell_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_5.Size = New System.Drawing.Size(57, 17)
        Me._lblCell_5.TabIndex = 41
        Me._lblCell_5.Text = "Contact 2:"
        Me._lblCell_5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblCell_4
        '
        Me._lblCell_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_4, CType(4, Short))
        Me._lblCell_4.Location = New System.Drawing.Point(16, 112)
        Me._lblCell_4.Name = "_lblCell_4"
        Me._lblCell_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_4.Size = New System.Drawing.Size(57, 17)
        Me._lblCell_4.TabIndex = 40
        Me._lblCell_4.Text = "Contact:"
        Me._lblCell_4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblCell_3
        '
        Me._lblCell_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_3, CType(3, Short))
        Me._lblCell_3.Location = New System.Drawing.Point(16, 88)
        Me._lblCell_3.Name = "_lblCell_3"
        Me._lblCell_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_3.Size = New System.Drawing.Size(57, 17)
        Me._lblCell_3.TabIndex = 39
        Me._lblCell_3.Text = "Last Name:"
        Me._lblCell_3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblCell_2
        '
        Me._lblCell_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_2, CType(2, Short))
        Me._lblCell_2.Location = New System.Drawing.Point(16, 64)
        Me._lblCell_2.Name = "_lblCell_2"
        Me._lblCell_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_2.Size = New System.Drawing.Size(57, 17)
        Me._lblCell_2.TabIndex = 38
        Me._lblCell_2.Text = "Middle Init:"
        Me._lblCell_2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblCell_1
        '
        Me._lblCell_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_1, CType(1, Short))
        Me._lblCell_1.Location = New System.Drawing.Point(16, 40)
        Me._lblCell_1.Name = "_lblCell_1"
        Me._lblCell_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_1.Size = New System.Drawing.Size(57, 17)
        Me._lblCell_1.TabIndex = 37
        Me._lblCell_1.Text = "Frist Name:"
        Me._lblCell_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblCell_0
        '
        Me._lblCell_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_0, CType(0, Short))
        Me._lblCell_0.Location = New System.Drawing.Point(32, 16)
        Me._lblCell_0.Name = "_lblCell_0"
        Me._lblCell_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_0.Size = New System.Drawing.Size(41, 17)
        Me._lblCell_0.TabIndex = 36
        Me._lblCell_0.Text = "Name:"
        Me._lblCell_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdSaveSettings
        '
        Me.cmdSaveSettings.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdSaveSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSaveSettings.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSaveSettings.Location = New System.Drawing.Point(904, 192)
        Me.cmdSaveSettings.Name = "cmdSaveSettings"
        Me.cmdSaveSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSaveSettings.Size = New System.Drawing.Size(105, 33)
        Me.cmdSaveSettings.TabIndex = 5
        Me.cmdSaveSettings.Text = "Save Settings"
        Me.cmdSaveSettings.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(904, 32)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(105, 41)
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.Text = "Close (Save Settings)"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdReturn
        '
        Me.cmdReturn.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdReturn.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReturn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReturn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReturn.Location = New System.Drawing.Point(904, 96)
        Me.cmdReturn.Name = "cmdReturn"
        Me.cmdReturn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReturn.Size = New System.Drawing.Size(105, 41)
        Me.cmdReturn.TabIndex = 3
        Me.cmdReturn.Text = "Return (Don't save Settings)"
        Me.cmdReturn.UseVisualStyleBackColor = False
        '
        'SSTab1
        '
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
        Me.SSTab1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab1.Location = New System.Drawing.Point(16, 8)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
    End Sub

End Class
