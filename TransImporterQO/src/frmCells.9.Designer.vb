Partial Class frmCells
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart2()
        Me._txtCell_42.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_42.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(_txtCell_42, CType(42, Short))
        Me._txtCell_42.Location = New System.Drawing.Point(72, 328)
        Me._txtCell_42.MaxLength = 0
        Me._txtCell_42.Name = "_txtCell_42"
        Me._txtCell_42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_42.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_42.TabIndex = 118
        Me._txtCell_42.Visible = False
        Me._txtCell_41.AcceptsReturn = True
        Me._txtCell_41.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_41.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_41.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_41.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(_txtCell_41, CType(41, Short))
        Me._txtCell_41.Location = New System.Drawing.Point(72, 280)
        Me._txtCell_41.MaxLength = 0
        Me._txtCell_41.Name = "_txtCell_41"
        Me._txtCell_41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_41.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_41.TabIndex = 116
        Me._txtCell_41.Visible = False
        Me._txtCell_30.AcceptsReturn = True
        Me._txtCell_30.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_30.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_30.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_30.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(_txtCell_30, CType(30, Short))
        Me._txtCell_30.Location = New System.Drawing.Point(72, 16)
        Me._txtCell_30.MaxLength = 0
        Me._txtCell_30.Name = "_txtCell_30"
        Me._txtCell_30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_30.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_30.TabIndex = 98
        Me._txtCell_31.AcceptsReturn = True
        Me._txtCell_31.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_31.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_31.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_31.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(_txtCell_31, CType(CellBAddr2En, Short))
        Me._txtCell_31.Location = New System.Drawing.Point(72, 40)
        Me._txtCell_31.MaxLength = 0
        Me._txtCell_31.Name = "_txtCell_31"
        Me._txtCell_31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_31.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_31.TabIndex = 97
        Me._txtCell_32.AcceptsReturn = True
        Me._txtCell_32.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_32.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_32.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_32.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(_txtCell_32, CType(32, Short))
        Me._txtCell_32.Location = New System.Drawing.Point(72, 64)
        Me._txtCell_32.MaxLength = 0
        Me._txtCell_32.Name = "_txtCell_32"
        Me._txtCell_32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_32.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_32.TabIndex = 96
        Me._txtCell_33.AcceptsReturn = True
        Me._txtCell_33.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_33.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_33.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_33.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(_txtCell_33, CType(33, Short))
        Me._txtCell_33.Location = New System.Drawing.Point(72, 88)
        Me._txtCell_33.MaxLength = 0
        Me._txtCell_33.Name = "_txtCell_33"
        Me._txtCell_33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_33.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_33.TabIndex = 95
        Me._txtCell_34.AcceptsReturn = True
        Me._txtCell_34.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_34.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_34.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_34.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(_txtCell_34, CType(34, Short))
        Me._txtCell_34.Location = New System.Drawing.Point(72, 112)
        Me._txtCell_34.MaxLength = 0
        Me._txtCell_34.Name = "_txtCell_34"
        Me._txtCell_34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_34.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_34.TabIndex = 94
        Me._txtCell_34.Visible = False
        Me._txtCell_35.AcceptsReturn = True
        Me._txtCell_35.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_35.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_35.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_35.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(_txtCell_35, CType(35, Short))
        Me._txtCell_35.Location = New System.Drawing.Point(72, 136)
        Me._txtCell_35.MaxLength = 0
        Me._txtCell_35.Name = "_txtCell_35"
        Me._txtCell_35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_35.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_35.TabIndex = 93
        Me._txtCell_36.AcceptsReturn = True
        Me._txtCell_36.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_36.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_36.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_36.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(_txtCell_36, CType(36, Short))
        Me._txtCell_36.Location = New System.Drawing.Point(72, 160)
        Me._txtCell_36.MaxLength = 0
        Me._txtCell_36.Name = "_txtCell_36"
        Me._txtCell_36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_36.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_36.TabIndex = 92
        Me._txtCell_37.AcceptsReturn = True
        Me._txtCell_37.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_37.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_37.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_37.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(_txtCell_37, CType(37, Short))
        Me._txtCell_37.Location = New System.Drawing.Point(72, 184)
        Me._txtCell_37.MaxLength = 0
        Me._txtCell_37.Name = "_txtCell_37"
        Me._txtCell_37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_37.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_37.TabIndex = 91
        Me._txtCell_38.AcceptsReturn = True
        Me._txtCell_38.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_38.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_38.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_38.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(_txtCell_38, CType(38, Short))
        Me._txtCell_38.Location = New System.Drawing.Point(72, 208)
        Me._txtCell_38.MaxLength = 0
        Me._txtCell_38.Name = "_txtCell_38"
        Me._txtCell_38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_38.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_38.TabIndex = 90
        Me._txtCell_39.AcceptsReturn = True
        Me._txtCell_39.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_39.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_39.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_39.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(_txtCell_39, CType(39, Short))
        Me._txtCell_39.Location = New System.Drawing.Point(72, 232)
        Me._txtCell_39.MaxLength = 0
        Me._txtCell_39.Name = "_txtCell_39"
        Me._txtCell_39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_39.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_39.TabIndex = 89
        Me._txtCell_40.AcceptsReturn = True
        Me._txtCell_40.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_40.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_40.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_40.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(_txtCell_40, CType(40, Short))
        Me._txtCell_40.Location = New System.Drawing.Point(72, 256)
        Me._txtCell_40.MaxLength = 0
        Me._txtCell_40.Name = "_txtCell_40"
        Me._txtCell_40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_40.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_40.TabIndex = 88
        Me._txtCell_40.Visible = False
        Me._lblCell_48.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_48.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_48.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_48.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(_lblCell_48, CType(48, Short))
        Me._lblCell_48.Location = New System.Drawing.Point(24, 424)
        Me._lblCell_48.Name = "_lblCell_48"
        Me._lblCell_48.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_48.Size = New System.Drawing.Size(41, 17)
        Me._lblCell_48.TabIndex = 130
        Me._lblCell_48.Text = "County"
        Me._lblCell_48.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_48.Visible = False
        Me._lblCell_47.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_47.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_47.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_47.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(_lblCell_47, CType(47, Short))
        Me._lblCell_47.Location = New System.Drawing.Point(16, 424)
        Me._lblCell_47.Name = "_lblCell_47"
        Me._lblCell_47.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_47.Size = New System.Drawing.Size(41, 17)
        Me._lblCell_47.TabIndex = 128
        Me._lblCell_47.Text = "County"
        Me._lblCell_47.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_47.Visible = False
        Me._lblCell_46.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_46.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_46.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_46.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(_lblCell_46, CType(46, Short))
        Me._lblCell_46.Location = New System.Drawing.Point(32, 416)
        Me._lblCell_46.Name = "_lblCell_46"
        Me._lblCell_46.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_46.Size = New System.Drawing.Size(41, 17)
        Me._lblCell_46.TabIndex = 126
        Me._lblCell_46.Text = "County"
        Me._lblCell_46.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_46.Visible = False
        Me._lblCell_45.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_45.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_45.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_45.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(_lblCell_45, CType(45, Short))
        Me._lblCell_45.Location = New System.Drawing.Point(24, 400)
        Me._lblCell_45.Name = "_lblCell_45"
        Me._lblCell_45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_45.Size = New System.Drawing.Size(41, 17)
        Me._lblCell_45.TabIndex = 124
        Me._lblCell_45.Text = "County"
        Me._lblCell_45.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_45.Visible = False
        Me._lblCell_44.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_44.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_44.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_44.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(_lblCell_44, CType(44, Short))
        Me._lblCell_44.Location = New System.Drawing.Point(32, 384)
        Me._lblCell_44.Name = "_lblCell_44"
        Me._lblCell_44.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_44.Size = New System.Drawing.Size(41, 17)
        Me._lblCell_44.TabIndex = 122
        Me._lblCell_44.Text = "County"
        Me._lblCell_44.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_44.Visible = False
        Me._lblCell_43.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_43.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_43.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_43.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(_lblCell_43, CType(43, Short))
        Me._lblCell_43.Location = New System.Drawing.Point(32, 368)
        Me._lblCell_43.Name = "_lblCell_43"
        Me._lblCell_43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_43.Size = New System.Drawing.Size(41, 17)
        Me._lblCell_43.TabIndex = 120
        Me._lblCell_43.Text = "County"
        Me._lblCell_43.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_43.Visible = False
        Me._lblCell_41.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_41.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_41.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(_lblCell_41, CType(41, Short))
        Me._lblCell_41.Location = New System.Drawing.Point(24, 328)
        Me._lblCell_41.Name = "_lblCell_41"
        Me._lblCell_41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_41.Size = New System.Drawing.Size(41, 17)
        Me._lblCell_41.TabIndex = 117
        Me._lblCell_41.Text = "County"
        Me._lblCell_41.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_41.Visible = False
        Me._lblCell_30.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_30.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_30.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(_lblCell_30, CType(30, Short))
        Me._lblCell_30.Location = New System.Drawing.Point(40, 16)
        Me._lblCell_30.Name = "_lblCell_30"
        Me._lblCell_30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_30.Size = New System.Drawing.Size(25, 17)
        Me._lblCell_30.TabIndex = 110
        Me._lblCell_30.Text = "1"
        Me._lblCell_30.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_31.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_31.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_31.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(_lblCell_31, CType(CellBAddr2En, Short))
        Me._lblCell_31.Location = New System.Drawing.Point(40, 40)
        Me._lblCell_31.Name = "_lblCell_31"
        Me._lblCell_31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_31.Size = New System.Drawing.Size(25, 17)
        Me._lblCell_31.TabIndex = 109
        Me._lblCell_31.Text = "2"
        Me._lblCell_31.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_32.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_32.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_32.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(_lblCell_32, CType(32, Short))
        Me._lblCell_32.Location = New System.Drawing.Point(40, 64)
        Me._lblCell_32.Name = "_lblCell_32"
        Me._lblCell_32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_32.Size = New System.Drawing.Size(25, 17)
        Me._lblCell_32.TabIndex = 108
        Me._lblCell_32.Text = "3"
        Me._lblCell_32.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_33.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_33.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_33.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(_lblCell_33, CType(33, Short))
        Me._lblCell_33.Location = New System.Drawing.Point(40, 88)
        Me._lblCell_33.Name = "_lblCell_33"
        Me._lblCell_33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_33.Size = New System.Drawing.Size(25, 17)
        Me._lblCell_33.TabIndex = 107
        Me._lblCell_33.Text = "4"
        Me._lblCell_33.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_34.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_34.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_34.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(_lblCell_34, CType(34, Short))
        Me._lblCell_34.Location = New System.Drawing.Point(40, 112)
        Me._lblCell_34.Name = "_lblCell_34"
        Me._lblCell_34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_34.Size = New System.Drawing.Size(25, 17)
        Me._lblCell_34.TabIndex = 106
        Me._lblCell_34.Text = "5"
        Me._lblCell_34.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_34.Visible = False
        Me._lblCell_35.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_35.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_35.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(_lblCell_35, CType(35, Short))
        Me._lblCell_35.Location = New System.Drawing.Point(40, 136)
        Me._lblCell_35.Name = "_lblCell_35"
        Me._lblCell_35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_35.Size = New System.Drawing.Size(25, 17)
        Me._lblCell_35.TabIndex = 105
        Me._lblCell_35.Text = "City"
        Me._lblCell_35.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_36.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_36.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_36.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(_lblCell_36, CType(36, Short))
        Me._lblCell_36.Location = New System.Drawing.Point(40, 160)
        Me._lblCell_36.Name = "_lblCell_36"
        Me._lblCell_36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_36.Size = New System.Drawing.Size(25, 17)
        Me._lblCell_36.TabIndex = 104
        Me._lblCell_36.Text = "State"
        Me._lblCell_36.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_37.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_37.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_37.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(_lblCell_37, CType(37, Short))
        Me._lblCell_37.Location = New System.Drawing.Point(40, 184)
        Me._lblCell_37.Name = "_lblCell_37"
        Me._lblCell_37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_37.Size = New System.Drawing.Size(25, 17)
        Me._lblCell_37.TabIndex = 103
        Me._lblCell_37.Text = "Zip"
        Me._lblCell_37.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_38.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_38.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_38.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(_lblCell_38, CType(38, Short))
        Me._lblCell_38.Location = New System.Drawing.Point(24, 208)
        Me._lblCell_38.Name = "_lblCell_38"
        Me._lblCell_38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_38.Size = New System.Drawing.Size(41, 17)
        Me._lblCell_38.TabIndex = 102
        Me._lblCell_38.Text = "Country"
        Me._lblCell_38.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_39.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_39.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_39.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(_lblCell_39, CType(39, Short))
        Me._lblCell_39.Location = New System.Drawing.Point(24, 232)
        Me._lblCell_39.Name = "_lblCell_39"
        Me._lblCell_39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_39.Size = New System.Drawing.Size(41, 17)
        Me._lblCell_39.TabIndex = 101
        Me._lblCell_39.Text = "Notes"
        Me._lblCell_39.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_40.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_40.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_40.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(_lblCell_40, CType(40, Short))
        Me._lblCell_40.Location = New System.Drawing.Point(24, 256)
        Me._lblCell_40.Name = "_lblCell_40"
        Me._lblCell_40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_40.Size = New System.Drawing.Size(41, 17)
        Me._lblCell_40.TabIndex = 100
        Me._lblCell_40.Text = "County"
        Me._lblCell_40.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_40.Visible = False
        Me._lblCell_42.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_42.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_42.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_42.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(_lblCell_42, CType(42, Short))
        Me._lblCell_42.Location = New System.Drawing.Point(24, 280)
        Me._lblCell_42.Name = "_lblCell_42"
        Me._lblCell_42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_42.Size = New System.Drawing.Size(41, 17)
        Me._lblCell_42.TabIndex = 99
        Me._lblCell_42.Text = "County"
        Me._lblCell_42.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_42.Visible = False
        Me.fraAddrShipping.BackColor = System.Drawing.SystemColors.Control
        Me.fraAddrShipping.Controls.Add(_txtCell_69)
        Me.fraAddrShipping.Controls.Add(_txtCell_68)
        Me.fraAddrShipping.Controls.Add(_txtCell_67)
        Me.fraAddrShipping.Controls.Add(_txtCell_66)
        Me.fraAddrShipping.Controls.Add(_txtCell_65)
        Me.fraAddrShipping.Controls.Add(_txtCell_64)
        Me.fraAddrShipping.Controls.Add(_txtCell_63)
        Me.fraAddrShipping.Controls.Add(_txtCell_50)
        Me.fraAddrShipping.Controls.Add(_txtCell_62)
        Me.fraAddrShipping.Controls.Add(_txtCell_61)
        Me.fraAddrShipping.Controls.Add(_txtCell_60)
        Me.fraAddrShipping.Controls.Add(_txtCell_59)
        Me.fraAddrShipping.Controls.Add(_txtCell_58)
        Me.fraAddrShipping.Controls.Add(_txtCell_57)
        Me.fraAddrShipping.Controls.Add(_txtCell_56)
        Me.fraAddrShipping.Controls.Add(_txtCell_55)
        Me.fraAddrShipping.Controls.Add(_txtCell_54)
        Me.fraAddrShipping.Controls.Add(_txtCell_53)
        Me.fraAddrShipping.Controls.Add(_txtCell_52)
        Me.fraAddrShipping.Controls.Add(_txtCell_51)
        Me.fraAddrShipping.Controls.Add(_lblCell_68)
        Me.fraAddrShipping.Controls.Add(_lblCell_67)
        Me.fraAddrShipping.Controls.Add(_lblCell_66)
        Me.fraAddrShipping.Controls.Add(_lblCell_65)
        Me.fraAddrShipping.Controls.Add(_lblCell_64)
        Me.fraAddrShipping.Controls.Add(_lblCell_63)
        Me.fraAddrShipping.Controls.Add(_lblCell_50)
        Me.fraAddrShipping.Controls.Add(_lblCell_49)
        Me.fraAddrShipping.Controls.Add(_lblCell_62)
        Me.fraAddrShipping.Controls.Add(_lblCell_61)
        Me.fraAddrShipping.Controls.Add(_lblCell_60)
        Me.fraAddrShipping.Controls.Add(_lblCell_59)
        Me.fraAddrShipping.Controls.Add(_lblCell_58)
        Me.fraAddrShipping.Controls.Add(_lblCell_57)
        Me.fraAddrShipping.Controls.Add(_lblCell_56)
        Me.fraAddrShipping.Controls.Add(_lblCell_55)
        Me.fraAddrShipping.Controls.Add(_lblCell_54)
        Me.fraAddrShipping.Controls.Add(_lblCell_53)
        Me.fraAddrShipping.Controls.Add(_lblCell_52)
        Me.fraAddrShipping.Controls.Add(_lblCell_51)
        Me.fraAddrShipping.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraAddrShipping.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraAddrShipping.Location = New System.Drawing.Point(648, 16)
        Me.fraAddrShipping.Name = "fraAddrShipping"
        Me.fraAddrShipping.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraAddrShipping.Size = New System.Drawing.Size(169, 457)
        Me.fraAddrShipping.TabIndex = 64
        Me.fraAddrShipping.TabStop = False
        Me.fraAddrShipping.Text = "Shipping  Address"
        ToolTip1.SetToolTip(Me.fraAddrShipping, "Entity Shipping  Address")
        Me._txtCell_69.AcceptsReturn = True
        Me._txtCell_69.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_69.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_69.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_69.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(_txtCell_69, CType(69, Short))
        Me._txtCell_69.Location = New System.Drawing.Point(88, 408)
        Me._txtCell_69.MaxLength = 0
        Me._txtCell_69.Name = "_txtCell_69"
        Me._txtCell_69.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_69.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_69.TabIndex = 146
        Me._txtCell_69.Visible = False
        Me._txtCell_68.AcceptsReturn = True
        Me._txtCell_68.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_68.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_68.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_68.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(_txtCell_68, CType(68, Short))
        Me._txtCell_68.Location = New System.Drawing.Point(80, 400)
        Me._txtCell_68.MaxLength = 0
        Me._txtCell_68.Name = "_txtCell_68"
        Me._txtCell_68.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_68.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_68.TabIndex = 144
        Me._txtCell_68.Visible = False
        Me._txtCell_67.AcceptsReturn = True
        Me._txtCell_67.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_67.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_67.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_67.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(_txtCell_67, CType(67, Short))
        Me._txtCell_67.Location = New System.Drawing.Point(88, 384)
        Me._txtCell_67.MaxLength = 0
        Me._txtCell_67.Name = "_txtCell_67"
        Me._txtCell_67.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_67.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_67.TabIndex = 142
        Me._txtCell_67.Visible = False
        Me._txtCell_66.AcceptsReturn = True
        Me._txtCell_66.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_66.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_66.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_66.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(_txtCell_66, CType(66, Short))
        Me._txtCell_66.Location = New System.Drawing.Point(88, 368)
        Me._txtCell_66.MaxLength = 0
        Me._txtCell_66.Name = "_txtCell_66"
        Me._txtCell_66.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_66.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_66.TabIndex = 140
        Me._txtCell_66.Visible = False
        Me._txtCell_65.AcceptsReturn = True
        Me._txtCell_65.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_65.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_65.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_65.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(_txtCell_65, CType(65, Short))
        Me._txtCell_65.Location = New System.Drawing.Point(88, 352)
        Me._txtCell_65.MaxLength = 0
        Me._txtCell_65.Name = "_txtCell_65"
        Me._txtCell_65.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_65.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_65.TabIndex = 138
        Me._txtCell_65.Visible = False
        Me._txtCell_64.AcceptsReturn = True
        Me._txtCell_64.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_64.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_64.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_64.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(_txtCell_64, CType(64, Short))
        Me._txtCell_64.Location = New System.Drawing.Point(88, 336)
        Me._txtCell_64.MaxLength = 0
        Me._txtCell_64.Name = "_txtCell_64"
        Me._txtCell_64.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_64.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_64.TabIndex = 136
        Me._txtCell_64.Visible = False
        Me._txtCell_63.AcceptsReturn = True
        Me._txtCell_63.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_63.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_63.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_63.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(_txtCell_63, CType(63, Short))
        Me._txtCell_63.Location = New System.Drawing.Point(88, 328)
        Me._txtCell_63.MaxLength = 0
        Me._txtCell_63.Name = "_txtCell_63"
        Me._txtCell_63.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_63.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_63.TabIndex = 134
        Me._txtCell_63.Visible = False
        Me._txtCell_50.AcceptsReturn = True
        Me._txtCell_50.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_50.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_50.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_50.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(_txtCell_50, CType(50, Short))
        Me._txtCell_50.Location = New System.Drawing.Point(88, 312)
        Me._txtCell_50.MaxLength = 0
        Me._txtCell_50.Name = "_txtCell_50"
        Me._txtCell_50.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_50.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_50.TabIndex = 132
        Me._txtCell_50.Visible = False
        Me._txtCell_62.AcceptsReturn = True
        Me._txtCell_62.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_62.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_62.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_62.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(_txtCell_62, CType(62, Short))
        Me._txtCell_62.Location = New System.Drawing.Point(88, 280)
        Me._txtCell_62.MaxLength = 0
        Me._txtCell_62.Name = "_txtCell_62"
        Me._txtCell_62.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_62.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_62.TabIndex = 112
        Me._txtCell_62.Visible = False
        Me._txtCell_61.AcceptsReturn = True
        Me._txtCell_61.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_61.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_61.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_61.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(_txtCell_61, CType(61, Short))
        Me._txtCell_61.Location = New System.Drawing.Point(88, 256)
        Me._txtCell_61.MaxLength = 0
        Me._txtCell_61.Name = "_txtCell_61"
        Me._txtCell_61.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_61.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_61.TabIndex = 75
        Me._txtCell_61.Visible = False
        Me._txtCell_60.AcceptsReturn = True
        Me._txtCell_60.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_60.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_60.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_60.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(_txtCell_60, CType(60, Short))
        Me._txtCell_60.Location = New System.Drawing.Point(88, 232)
        Me._txtCell_60.MaxLength = 0
        Me._txtCell_60.Name = "_txtCell_60"
        Me._txtCell_60.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_60.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_60.TabIndex = 74
        Me._txtCell_59.AcceptsReturn = True
        Me._txtCell_59.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_59.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_59.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_59.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(_txtCell_59, CType(59, Short))
        Me._txtCell_59.Location = New System.Drawing.Point(88, 208)
        Me._txtCell_59.MaxLength = 0
        Me._txtCell_59.Name = "_txtCell_59"
        Me._txtCell_59.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_59.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_59.TabIndex = 73
        Me._txtCell_58.AcceptsReturn = True
        Me._txtCell_58.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_58.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_58.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_58.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(_txtCell_58, CType(58, Short))
        Me._txtCell_58.Location = New System.Drawing.Point(88, 184)
        Me._txtCell_58.MaxLength = 0
        Me._txtCell_58.Name = "_txtCell_58"
        Me._txtCell_58.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_58.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_58.TabIndex = 72
        Me._txtCell_57.AcceptsReturn = True
        Me._txtCell_57.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_57.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_57.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_57.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(_txtCell_57, CType(57, Short))
        Me._txtCell_57.Location = New System.Drawing.Point(88, 160)
        Me._txtCell_57.MaxLength = 0
        Me._txtCell_57.Name = "_txtCell_57"
        Me._txtCell_57.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_57.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_57.TabIndex = CellDateEn
        Me._txtCell_56.AcceptsReturn = True
        Me._txtCell_56.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_56.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_56.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_56.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(_txtCell_56, CType(56, Short))
        Me._txtCell_56.Location = New System.Drawing.Point(88, 136)
        Me._txtCell_56.MaxLength = 0
        Me._txtCell_56.Name = "_txtCell_56"
        Me._txtCell_56.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_56.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_56.TabIndex = 70
        Me._txtCell_55.AcceptsReturn = True
        Me._txtCell_55.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_55.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_55.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_55.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(_txtCell_55, CType(55, Short))
        Me._txtCell_55.Location = New System.Drawing.Point(88, 112)
        Me._txtCell_55.MaxLength = 0
        Me._txtCell_55.Name = "_txtCell_55"
        Me._txtCell_55.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_55.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_55.TabIndex = 69
        Me._txtCell_55.Visible = False
        Me._txtCell_54.AcceptsReturn = True
        Me._txtCell_54.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_54.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_54.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_54.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(_txtCell_54, CType(54, Short))
        Me._txtCell_54.Location = New System.Drawing.Point(88, 88)
        Me._txtCell_54.MaxLength = 0
        Me._txtCell_54.Name = "_txtCell_54"
        Me._txtCell_54.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_54.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_54.TabIndex = 68
        Me._txtCell_53.AcceptsReturn = True
        Me._txtCell_53.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_53.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_53.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_53.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(_txtCell_53, CType(53, Short))
        Me._txtCell_53.Location = New System.Drawing.Point(88, 64)
        Me._txtCell_53.MaxLength = 0
        Me._txtCell_53.Name = "_txtCell_53"
        Me._txtCell_53.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_53.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_53.TabIndex = 67
        Me._txtCell_52.AcceptsReturn = True
        Me._txtCell_52.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_52.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_52.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_52.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(_txtCell_52, CType(CellSAddr2En, Short))
        Me._txtCell_52.Location = New System.Drawing.Point(88, 40)
        Me._txtCell_52.MaxLength = 0
        Me._txtCell_52.Name = "_txtCell_52"
        Me._txtCell_52.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_52.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_52.TabIndex = 66
        Me._txtCell_51.AcceptsReturn = True
        Me._txtCell_51.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_51.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_51.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_51.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(_txtCell_51, CType(51, Short))
        Me._txtCell_51.Location = New System.Drawing.Point(88, 16)
        Me._txtCell_51.MaxLength = 0
        Me._txtCell_51.Name = "_txtCell_51"
        Me._txtCell_51.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_51.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_51.TabIndex = 65
        Me._lblCell_68.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_68.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_68.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_68.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(_lblCell_68, CType(68, Short))
        Me._lblCell_68.Location = New System.Drawing.Point(24, 408)
        Me._lblCell_68.Name = "_lblCell_68"
        Me._lblCell_68.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_68.Size = New System.Drawing.Size(41, 17)
        Me._lblCell_68.TabIndex = 147
        Me._lblCell_68.Text = "Ship2Name"
        Me._lblCell_68.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_68.Visible = False
        Me._lblCell_67.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_67.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_67.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_67.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(_lblCell_67, CType(67, Short))
        Me._lblCell_67.Location = New System.Drawing.Point(16, 400)
        Me._lblCell_67.Name = "_lblCell_67"
        Me._lblCell_67.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_67.Size = New System.Drawing.Size(41, 17)
        Me._lblCell_67.TabIndex = 145
        Me._lblCell_67.Text = "Ship2Name"
        Me._lblCell_67.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_67.Visible = False
        Me._lblCell_66.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_66.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_66.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_66.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(_lblCell_66, CType(66, Short))
        Me._lblCell_66.Location = New System.Drawing.Point(24, 384)
        Me._lblCell_66.Name = "_lblCell_66"
        Me._lblCell_66.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_66.Size = New System.Drawing.Size(41, 17)
        Me._lblCell_66.TabIndex = 143
        Me._lblCell_66.Text = "Ship2Name"
        Me._lblCell_66.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_66.Visible = False
        Me._lblCell_65.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_65.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_65.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_65.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(_lblCell_65, CType(65, Short))
        Me._lblCell_65.Location = New System.Drawing.Point(24, 368)
        Me._lblCell_65.Name = "_lblCell_65"
        Me._lblCell_65.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_65.Size = New System.Drawing.Size(41, 17)
        Me._lblCell_65.TabIndex = 141
        Me._lblCell_65.Text = "Ship2Name"
        Me._lblCell_65.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_65.Visible = False
        Me._lblCell_64.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_64.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_64.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_64.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(_lblCell_64, CType(64, Short))
        Me._lblCell_64.Location = New System.Drawing.Point(24, 352)
        Me._lblCell_64.Name = "_lblCell_64"
        Me._lblCell_64.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_64.Size = New System.Drawing.Size(41, 17)
        Me._lblCell_64.TabIndex = 139
        Me._lblCell_64.Text = "Ship2Name"
        Me._lblCell_64.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_64.Visible = False
        Me._lblCell_63.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_63.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_63.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_63.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(_lblCell_63, CType(63, Short))
        Me._lblCell_63.Location = New System.Drawing.Point(24, 336)
        Me._lblCell_63.Name = "_lblCell_63"
        Me._lblCell_63.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_63.Size = New System.Drawing.Size(41, 17)
        Me._lblCell_63.TabIndex = 137
        Me._lblCell_63.Text = "Ship2Name"
        Me._lblCell_63.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_63.Visible = False
        Me._lblCell_50.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_50.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_50.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_50.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(_lblCell_50, CType(50, Short))
        Me._lblCell_50.Location = New System.Drawing.Point(24, 328)
        Me._lblCell_50.Name = "_lblCell_50"
        Me._lblCell_50.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_50.Size = New System.Drawing.Size(41, 17)
        Me._lblCell_50.TabIndex = 135
        Me._lblCell_50.Text = "Ship2Name"
        Me._lblCell_50.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_50.Visible = False
        Me._lblCell_49.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_49.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_49.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_49.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(_lblCell_49, CType(49, Short))
        Me._lblCell_49.Location = New System.Drawing.Point(24, 312)
        Me._lblCell_49.Name = "_lblCell_49"
        Me._lblCell_49.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_49.Size = New System.Drawing.Size(41, 17)
        Me._lblCell_49.TabIndex = 133
        Me._lblCell_49.Text = "Ship2Name"
        Me._lblCell_49.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_49.Visible = False
        Me._lblCell_62.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_62.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_62.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_62.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(_lblCell_62, CType(62, Short))
        Me._lblCell_62.Location = New System.Drawing.Point(8, 280)
        Me._lblCell_62.Name = "_lblCell_62"
        Me._lblCell_62.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_62.Size = New System.Drawing.Size(73, 17)
        Me._lblCell_62.TabIndex = 113
        Me._lblCell_62.Text = "Ship to Name"
        Me._lblCell_62.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_62.Visible = False
        Me._lblCell_61.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_61.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_61.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_61.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(_lblCell_61, CType(61, Short))
        Me._lblCell_61.Location = New System.Drawing.Point(8, 256)
        Me._lblCell_61.Name = "_lblCell_61"
        Me._lblCell_61.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_61.Size = New System.Drawing.Size(73, 17)
        Me._lblCell_61.TabIndex = 86
        Me._lblCell_61.Text = "County"
        Me._lblCell_61.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_61.Visible = False
        Me._lblCell_60.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_60.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_60.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_60.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(_lblCell_60, CType(60, Short))
        Me._lblCell_60.Location = New System.Drawing.Point(8, 232)
        Me._lblCell_60.Name = "_lblCell_60"
        Me._lblCell_60.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_60.Size = New System.Drawing.Size(73, 17)
        Me._lblCell_60.TabIndex = 85
        Me._lblCell_60.Text = "Notes"
        Me._lblCell_60.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_59.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_59.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_59.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_59.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(_lblCell_59, CType(59, Short))
        Me._lblCell_59.Location = New System.Drawing.Point(8, 208)
        Me._lblCell_59.Name = "_lblCell_59"
        Me._lblCell_59.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_59.Size = New System.Drawing.Size(73, 17)
        Me._lblCell_59.TabIndex = 84
        Me._lblCell_59.Text = "Country"
        Me._lblCell_59.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_58.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_58.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_58.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_58.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(_lblCell_58, CType(58, Short))
        Me._lblCell_58.Location = New System.Drawing.Point(8, 184)
        Me._lblCell_58.Name = "_lblCell_58"
        Me._lblCell_58.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_58.Size = New System.Drawing.Size(73, 17)
        Me._lblCell_58.TabIndex = 83
        Me._lblCell_58.Text = "Zip"
        Me._lblCell_58.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_57.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_57.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_57.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_57.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(_lblCell_57, CType(57, Short))
        Me._lblCell_57.Location = New System.Drawing.Point(8, 160)
        Me._lblCell_57.Name = "_lblCell_57"
        Me._lblCell_57.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_57.Size = New System.Drawing.Size(73, 17)
        Me._lblCell_57.TabIndex = 82
        Me._lblCell_57.Text = "State"
        Me._lblCell_57.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_56.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_56.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
#End Region
End Class
