Imports System.ComponentModel

Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <DebuggerStepThrough()> _
    Private Sub InitializeComponentPart14()
        Dim resources As ComponentResourceManager = New ComponentResourceManager(GetType(frmMain))
        Me.grpSort.Controls.Add(Me._cboCol_144)
        Me.grpSort.Controls.Add(Me._chkSortDesc_0)
        Me.grpSort.Controls.Add(Me._cboCol_143)
        Me.grpSort.Controls.Add(Me._lblCBOCols_143)
        Me.grpSort.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpSort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpSort.Location = New System.Drawing.Point(14, 6)
        Me.grpSort.Name = "grpSort"
        Me.grpSort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpSort.Size = New System.Drawing.Size(354, 185)
        Me.grpSort.TabIndex = 153
        Me.grpSort.TabStop = False
        Me.grpSort.Text = "Sorting Columns (Gold Edition or Better)"
        Me.ToolTip1.SetToolTip(Me.grpSort, " (Gold Editino or Better)")
        Me._lblCBOCols_145.AutoSize = True
        Me._lblCBOCols_145.BackColor = System.Drawing.SystemColors.Control
        Me._lblCBOCols_145.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me._lblCBOCols_145.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCBOCols_145.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCBOCols_145.Location = New System.Drawing.Point(16, 105)
        Me._lblCBOCols_145.Name = "_lblCBOCols_145"
        Me._lblCBOCols_145.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCBOCols_145.Size = New System.Drawing.Size(74, 14)
        Me._lblCBOCols_145.TabIndex = 275
        Me._lblCBOCols_145.Text = "Sort Column 2"
        Me._lblCBOCols_145.UseWaitCursor = True
        Me._lblCBOCols_145.Visible = False
        Me.Label81.BackColor = System.Drawing.SystemColors.Control
        Me.Label81.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label81.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label81.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label81.Location = New System.Drawing.Point(9, 145)
        Me.Label81.Name = "Label81"
        Me.Label81.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label81.Size = New System.Drawing.Size(233, 33)
        Me.Label81.TabIndex = 161
        Me.Label81.Text = "Sorting requires Row Start to be row 1 or 2 depending if there is a header row"
        Me._lblCBOCols_144.AutoSize = True
        Me._lblCBOCols_144.BackColor = System.Drawing.SystemColors.Control
        Me._lblCBOCols_144.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me._lblCBOCols_144.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCBOCols_144.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCBOCols_144.Location = New System.Drawing.Point(16, 65)
        Me._lblCBOCols_144.Name = "_lblCBOCols_144"
        Me._lblCBOCols_144.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCBOCols_144.Size = New System.Drawing.Size(74, 14)
        Me._lblCBOCols_144.TabIndex = 274
        Me._lblCBOCols_144.Text = "Sort Column 2"
        Me._lblCBOCols_144.UseWaitCursor = True
        Me._lblCBOCols_144.Visible = False
        Me.Label93.AutoSize = True
        Me.Label93.BackColor = System.Drawing.SystemColors.Control
        Me.Label93.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label93.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label93.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label93.Location = New System.Drawing.Point(134, 24)
        Me.Label93.Name = "Label93"
        Me.Label93.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label93.Size = New System.Drawing.Size(64, 14)
        Me.Label93.TabIndex = 273
        Me.Label93.Text = "Descending"
        Me.chkSortShow.AutoSize = True
        Me.chkSortShow.BackColor = System.Drawing.SystemColors.Control
        Me.chkSortShow.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSortShow.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSortShow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSortShow.Location = New System.Drawing.Point(204, 98)
        Me.chkSortShow.Name = "chkSortShow"
        Me.chkSortShow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSortShow.Size = New System.Drawing.Size(107, 18)
        Me.chkSortShow.TabIndex = 272
        Me.chkSortShow.Tag = "chkSortShow"
        Me.chkSortShow.Text = "Show Sorted file"
        Me.chkSortShow.UseVisualStyleBackColor = False
        Me.chkSortHeaderRow.AutoSize = True
        Me.chkSortHeaderRow.BackColor = System.Drawing.SystemColors.Control
        Me.chkSortHeaderRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSortHeaderRow.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSortHeaderRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSortHeaderRow.Location = New System.Drawing.Point(204, 34)
        Me.chkSortHeaderRow.Name = "chkSortHeaderRow"
        Me.chkSortHeaderRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSortHeaderRow.Size = New System.Drawing.Size(87, 18)
        Me.chkSortHeaderRow.TabIndex = 160
        Me.chkSortHeaderRow.Tag = "chkSortHeaderRow"
        Me.chkSortHeaderRow.Text = "Header Row"
        Me.chkSortHeaderRow.UseVisualStyleBackColor = False
        Me._chkSortDesc_2.BackColor = System.Drawing.SystemColors.Control
        Me._chkSortDesc_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkSortDesc_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkSortDesc_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkSortDesc_2.Location = New System.Drawing.Point(156, 120)
        Me._chkSortDesc_2.Name = "_chkSortDesc_2"
        Me._chkSortDesc_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkSortDesc_2.Size = New System.Drawing.Size(17, 13)
        Me._chkSortDesc_2.TabIndex = 159
        Me._chkSortDesc_2.Tag = "chkSortDesc"
        Me._chkSortDesc_2.Text = "Descending"
        Me.ToolTip1.SetToolTip(Me._chkSortDesc_2, "Check for Descending order")
        Me._chkSortDesc_2.UseVisualStyleBackColor = False
        Me._cboCol_145.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_145.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_145.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_145.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_145.Location = New System.Drawing.Point(12, 120)
        Me._cboCol_145.Name = "_cboCol_145"
        Me._cboCol_145.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_145.Size = New System.Drawing.Size(126, 22)
        Me._cboCol_145.TabIndex = 158
        Me._cboCol_145.Tag = "cboCol"
        Me.ToolTip1.SetToolTip(Me._cboCol_145, "(Gold Edition or Better)")
        Me._chkSortDesc_1.BackColor = System.Drawing.SystemColors.Control
        Me._chkSortDesc_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkSortDesc_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkSortDesc_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkSortDesc_1.Location = New System.Drawing.Point(156, 83)
        Me._chkSortDesc_1.Name = "_chkSortDesc_1"
        Me._chkSortDesc_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkSortDesc_1.Size = New System.Drawing.Size(17, 13)
        Me._chkSortDesc_1.TabIndex = 157
        Me._chkSortDesc_1.Tag = "chkSortDesc"
        Me._chkSortDesc_1.Text = "Descending"
        Me.ToolTip1.SetToolTip(Me._chkSortDesc_1, "Check for Descending order")
        Me._chkSortDesc_1.UseVisualStyleBackColor = False
        Me._cboCol_144.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_144.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_144.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_144.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_144.Location = New System.Drawing.Point(12, 80)
        Me._cboCol_144.Name = "_cboCol_144"
        Me._cboCol_144.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_144.Size = New System.Drawing.Size(126, 22)
        Me._cboCol_144.TabIndex = 156
        Me._cboCol_144.Tag = "cboCol"
        Me.ToolTip1.SetToolTip(Me._cboCol_144, "(Gold Edition or Better)")
        Me._chkSortDesc_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkSortDesc_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkSortDesc_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkSortDesc_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkSortDesc_0.Location = New System.Drawing.Point(156, 42)
        Me._chkSortDesc_0.Name = "_chkSortDesc_0"
        Me._chkSortDesc_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkSortDesc_0.Size = New System.Drawing.Size(17, 13)
        Me._chkSortDesc_0.TabIndex = 154
        Me._chkSortDesc_0.Tag = "chkSortDesc"
        Me._chkSortDesc_0.Text = "Descending"
        Me.ToolTip1.SetToolTip(Me._chkSortDesc_0, "Check for Descending order")
        Me._chkSortDesc_0.UseVisualStyleBackColor = False
        Me._cboCol_143.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_143.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_143.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_143.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_143.Location = New System.Drawing.Point(12, 40)
        Me._cboCol_143.Name = "_cboCol_143"
        Me._cboCol_143.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_143.Size = New System.Drawing.Size(126, 22)
        Me._cboCol_143.TabIndex = 153
        Me._cboCol_143.Tag = "cboCol"
        Me.ToolTip1.SetToolTip(Me._cboCol_143, "(Gold Edition or Better)")
        Me._lblCBOCols_143.AutoSize = True
        Me._lblCBOCols_143.BackColor = System.Drawing.SystemColors.Control
        Me._lblCBOCols_143.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me._lblCBOCols_143.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCBOCols_143.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCBOCols_143.Location = New System.Drawing.Point(16, 24)
        Me._lblCBOCols_143.Name = "_lblCBOCols_143"
        Me._lblCBOCols_143.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCBOCols_143.Size = New System.Drawing.Size(74, 14)
        Me._lblCBOCols_143.TabIndex = 155
        Me._lblCBOCols_143.Text = "Sort Column 1"
        Me._lblCBOCols_143.UseWaitCursor = True
        Me.TabPage15.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage15.Controls.Add(Me.Panel6)
        Me.TabPage15.Location = New System.Drawing.Point(4, 25)
        Me.TabPage15.Name = "TabPage15"
        Me.TabPage15.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage15.Size = New System.Drawing.Size(946, 308)
        Me.TabPage15.TabIndex = 9
        Me.TabPage15.Text = "TabPage15"
        Me.Panel6.Controls.Add(Me.fraAssembliesO)
        Me.Panel6.Location = New System.Drawing.Point(3, 3)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(881, 297)
        Me.Panel6.TabIndex = 0
        Me.fraAssembliesO.BackColor = System.Drawing.SystemColors.Control
        Me.fraAssembliesO.Controls.Add(Me.Frame4)
        Me.fraAssembliesO.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraAssembliesO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraAssembliesO.Location = New System.Drawing.Point(13, 19)
        Me.fraAssembliesO.Name = "fraAssembliesO"
        Me.fraAssembliesO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraAssembliesO.Size = New System.Drawing.Size(345, 167)
        Me.fraAssembliesO.TabIndex = 9
        Me.fraAssembliesO.TabStop = False
        Me.fraAssembliesO.Text = "Bundles"
        Me.fraAssembliesO.Visible = False
        Me.Frame4.BackColor = System.Drawing.SystemColors.Control
        Me.Frame4.Controls.Add(Me._txtItemAssmbCell_0)
        Me.Frame4.Controls.Add(Me._txtItemAssmbCell_1)
        Me.Frame4.Controls.Add(Me.fraAssembliesComp)
        Me.Frame4.Controls.Add(Me._txtItemAssmbCell_2)
        Me.Frame4.Controls.Add(Me._txtItemAssmbCell_3)
        Me.Frame4.Controls.Add(Me._lblColItemAssmb_0)
        Me.Frame4.Controls.Add(Me._lblColItemAssmb_1)
        Me.Frame4.Controls.Add(Me._lblColItemAssmb_2)
        Me.Frame4.Controls.Add(Me._lblColItemAssmb_3)
        Me.Frame4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame4.Location = New System.Drawing.Point(8, 16)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(329, 146)
        Me.Frame4.TabIndex = 9
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "Cells (not columns) that contain"
        Me._txtItemAssmbCell_0.AcceptsReturn = True
        Me._txtItemAssmbCell_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtItemAssmbCell_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtItemAssmbCell_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtItemAssmbCell_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtItemAssmbCell_0.Location = New System.Drawing.Point(56, 13)
        Me._txtItemAssmbCell_0.MaxLength = 0
        Me._txtItemAssmbCell_0.Name = "_txtItemAssmbCell_0"
        Me._txtItemAssmbCell_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtItemAssmbCell_0.Size = New System.Drawing.Size(41, 20)
        Me._txtItemAssmbCell_0.TabIndex = 13
        Me._txtItemAssmbCell_0.Tag = "txtItemAssmbCell"
        Me.ToolTip1.SetToolTip(Me._txtItemAssmbCell_0, "Cell that contains Name of Assembly")
        Me._txtItemAssmbCell_1.AcceptsReturn = True
        Me._txtItemAssmbCell_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtItemAssmbCell_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtItemAssmbCell_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtItemAssmbCell_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtItemAssmbCell_1.Location = New System.Drawing.Point(152, 16)
        Me._txtItemAssmbCell_1.MaxLength = 0
        Me._txtItemAssmbCell_1.Name = "_txtItemAssmbCell_1"
        Me._txtItemAssmbCell_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtItemAssmbCell_1.Size = New System.Drawing.Size(41, 20)
        Me._txtItemAssmbCell_1.TabIndex = 12
        Me._txtItemAssmbCell_1.Tag = "txtItemAssmbCell"
        Me.ToolTip1.SetToolTip(Me._txtItemAssmbCell_1, "Cell that contains Description")
        Me.fraAssembliesComp.BackColor = System.Drawing.SystemColors.Control
        Me.fraAssembliesComp.Controls.Add(Me._cboCol_141)
        Me.fraAssembliesComp.Controls.Add(Me._lblCboCols_141)
        Me.fraAssembliesComp.Controls.Add(Me._cboCol_140)
        Me.fraAssembliesComp.Controls.Add(Me._lblCboCols_140)
        Me.fraAssembliesComp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraAssembliesComp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraAssembliesComp.Location = New System.Drawing.Point(11, 80)
        Me.fraAssembliesComp.Name = "fraAssembliesComp"
        Me.fraAssembliesComp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraAssembliesComp.Size = New System.Drawing.Size(312, 50)
        Me.fraAssembliesComp.TabIndex = 18
        Me.fraAssembliesComp.TabStop = False
        Me.fraAssembliesComp.Text = "Component Details"
        Me._cboCol_141.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_141.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_141.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_141.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_141.Location = New System.Drawing.Point(128, 28)
        Me._cboCol_141.Name = "_cboCol_141"
        Me._cboCol_141.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_141.Size = New System.Drawing.Size(97, 22)
        Me._cboCol_141.TabIndex = 676
        Me._cboCol_141.Tag = ""
        Me.ToolTip1.SetToolTip(Me._cboCol_141, "Bundle Component Item Quantity")
        Me._cboCol_141.Visible = False
        Me._lblCboCols_141.BackColor = System.Drawing.SystemColors.Control
        Me._lblCboCols_141.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_141.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_141.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_141.Location = New System.Drawing.Point(128, 16)
        Me._lblCboCols_141.Name = "_lblCboCols_141"
        Me._lblCboCols_141.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_141.Size = New System.Drawing.Size(33, 17)
        Me._lblCboCols_141.TabIndex = 22
        Me._lblCboCols_141.Text = "Free Bundle Compone Qty"
        Me._lblCboCols_141.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me._lblCboCols_141, "Component Quantity in the Assembly")
        Me._cboCol_140.BackColor = System.Drawing.SystemColors.Window
        Me._cboCol_140.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboCol_140.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboCol_140.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboCol_140.Location = New System.Drawing.Point(25, 36)
        Me._cboCol_140.Name = "_cboCol_140"
        Me._cboCol_140.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboCol_140.Size = New System.Drawing.Size(97, 22)
        Me._cboCol_140.TabIndex = 675
        Me._cboCol_140.Tag = ""
        Me.ToolTip1.SetToolTip(Me._cboCol_140, "Bundle Component Item Name")
        Me._cboCol_140.Visible = False
        Me._lblCboCols_140.BackColor = System.Drawing.SystemColors.Control
        Me._lblCboCols_140.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCboCols_140.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCboCols_140.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblCboCols_140.Location = New System.Drawing.Point(8, 16)
        Me._lblCboCols_140.Name = "_lblCboCols_140"
        Me._lblCboCols_140.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCboCols_140.Size = New System.Drawing.Size(41, 17)
        Me._lblCboCols_140.TabIndex = 21
        Me._lblCboCols_140.Text = "Free Bundle Name"
        Me._lblCboCols_140.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me._lblCboCols_140, "Payment Amount for Invoice + Payments Only (Gold Edition or Better)")
        Me._txtItemAssmbCell_2.AcceptsReturn = True
        Me._txtItemAssmbCell_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtItemAssmbCell_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtItemAssmbCell_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtItemAssmbCell_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtItemAssmbCell_2.Location = New System.Drawing.Point(56, 48)
        Me._txtItemAssmbCell_2.MaxLength = 0
        Me._txtItemAssmbCell_2.Name = "_txtItemAssmbCell_2"
        Me._txtItemAssmbCell_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtItemAssmbCell_2.Size = New System.Drawing.Size(41, 20)
        Me._txtItemAssmbCell_2.TabIndex = 11
        Me._txtItemAssmbCell_2.Tag = "txtItemAssmbCell"
        Me.ToolTip1.SetToolTip(Me._txtItemAssmbCell_2, "Cell that contains the price")
        Me._txtItemAssmbCell_3.AcceptsReturn = True
        Me._txtItemAssmbCell_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtItemAssmbCell_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtItemAssmbCell_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtItemAssmbCell_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtItemAssmbCell_3.Location = New System.Drawing.Point(152, 48)
        Me._txtItemAssmbCell_3.MaxLength = 0
        Me._txtItemAssmbCell_3.Name = "_txtItemAssmbCell_3"
        Me._txtItemAssmbCell_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtItemAssmbCell_3.Size = New System.Drawing.Size(41, 20)
        Me._txtItemAssmbCell_3.TabIndex = 10
        Me._txtItemAssmbCell_3.Tag = "txtItemAssmbCell"
        Me.ToolTip1.SetToolTip(Me._txtItemAssmbCell_3, "Cell that contains the cost")
        Me._lblColItemAssmb_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblColItemAssmb_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblColItemAssmb_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblColItemAssmb_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblColItemAssmb_0.Location = New System.Drawing.Point(8, 16)
        Me._lblColItemAssmb_0.Name = "_lblColItemAssmb_0"
        Me._lblColItemAssmb_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblColItemAssmb_0.Size = New System.Drawing.Size(42, 17)
        Me._lblColItemAssmb_0.TabIndex = 17
        Me._lblColItemAssmb_0.Text = "Name"
        Me._lblColItemAssmb_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblColItemAssmb_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblColItemAssmb_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblColItemAssmb_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblColItemAssmb_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblColItemAssmb_1.Location = New System.Drawing.Point(96, 16)
        Me._lblColItemAssmb_1.Name = "_lblColItemAssmb_1"
        Me._lblColItemAssmb_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblColItemAssmb_1.Size = New System.Drawing.Size(49, 17)
        Me._lblColItemAssmb_1.TabIndex = 16
        Me._lblColItemAssmb_1.Text = "Desc"
        Me._lblColItemAssmb_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblColItemAssmb_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblColItemAssmb_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblColItemAssmb_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblColItemAssmb_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblColItemAssmb_2.Location = New System.Drawing.Point(17, 45)
        Me._lblColItemAssmb_2.Name = "_lblColItemAssmb_2"
        Me._lblColItemAssmb_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblColItemAssmb_2.Size = New System.Drawing.Size(33, 17)
        Me._lblColItemAssmb_2.TabIndex = 15
        Me._lblColItemAssmb_2.Text = "Price"
        Me._lblColItemAssmb_2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblColItemAssmb_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblColItemAssmb_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblColItemAssmb_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblColItemAssmb_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblColItemAssmb_3.Location = New System.Drawing.Point(112, 48)
        Me._lblColItemAssmb_3.Name = "_lblColItemAssmb_3"
        Me._lblColItemAssmb_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblColItemAssmb_3.Size = New System.Drawing.Size(33, 17)
        Me._lblColItemAssmb_3.TabIndex = 14
        Me._lblColItemAssmb_3.Text = "Cost"
        Me._lblColItemAssmb_3.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.TabPage7.Location = New System.Drawing.Point(4, 25)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(946, 308)
        Me.TabPage7.TabIndex = 10
        Me.TabPage7.Text = "TabPage7"
        Me.TabPage7.UseVisualStyleBackColor = True
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(164, 6)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(559, 24)
        Me.Label52.TabIndex = 13
        Me.Label52.Text = "Normal (123) Mode. After the setup just follow the numbers."
        Me.ToolTip1.SetToolTip(Me.Label52, "Just follow the numbers.")
        Me.cmdExpertMode.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdExpertMode.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.cmdExpertMode.Location = New System.Drawing.Point(20, 529)
        Me.cmdExpertMode.Name = "cmdExpertMode"
        Me.cmdExpertMode.Size = New System.Drawing.Size(101, 61)
        Me.cmdExpertMode.TabIndex = 7
        Me.cmdExpertMode.Text = "Expert Mode (see more)"
        Me.ToolTip1.SetToolTip(Me.cmdExpertMode, "For those who need more and not afraid of all of the options.  " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Contact support@vendor.example if you need help. ")
        Me.cmdExpertMode.UseVisualStyleBackColor = False
        Me.cmdQB.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cmdQB.Image = CType(resources.GetObject("cmdQB.Image"), System.Drawing.Image)
        Me.cmdQB.Location = New System.Drawing.Point(714, 65)
        Me.cmdQB.Name = "cmdQB"
        Me.cmdQB.Size = New System.Drawing.Size(128, 128)
        Me.cmdQB.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.cmdQB, "See import Results")
        Me.cmdQB.UseVisualStyleBackColor = False
        Me.cmdNavigateGo.BackColor = System.Drawing.Color.Lime
        Me.cmdNavigateGo.Enabled = False
        Me.cmdNavigateGo.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNavigateGo.Location = New System.Drawing.Point(193, 112)
        Me.cmdNavigateGo.Name = "cmdNavigateGo"
        Me.cmdNavigateGo.Size = New System.Drawing.Size(515, 42)
        Me.cmdNavigateGo.TabIndex = 3
        Me.cmdNavigateGo.Text = "====> Import ===>"
        Me.ToolTip1.SetToolTip(Me.cmdNavigateGo, "Click here or on the Go (Import) button to begin the import.")
        Me.cmdNavigateGo.UseVisualStyleBackColor = False
        Me.cmdNavigateBrowse.Enabled = False
        Me.cmdNavigateBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNavigateBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNavigateBrowse.Location = New System.Drawing.Point(20, 62)
        Me.cmdNavigateBrowse.Name = "cmdNavigateBrowse"
        Me.cmdNavigateBrowse.Size = New System.Drawing.Size(167, 146)
        Me.cmdNavigateBrowse.TabIndex = 0
        Me.cmdNavigateBrowse.Text = "Select " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "File " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(click he" &
    "re to browse)"
        Me.ToolTip1.SetToolTip(Me.cmdNavigateBrowse, "Click on this to browse to the folder/file to import.  The folder name can be rem" &
        "embered by doing a Save Settings..")
        Me.cmdNavigateBrowse.UseVisualStyleBackColor = True
        Me.cmdNormalMode.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdNormalMode.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.cmdNormalMode.Location = New System.Drawing.Point(10, 478)
        Me.cmdNormalMode.Name = "cmdNormalMode"
        Me.cmdNormalMode.Size = New System.Drawing.Size(101, 61)
        Me.cmdNormalMode.TabIndex = 626
        Me.cmdNormalMode.Text = "Normal (123) Mode" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " (see less)"
        Me.ToolTip1.SetToolTip(Me.cmdNormalMode, "Shows less. Does not show all of the above controls. You may switch back and forth" &
        ". ")
        Me.cmdNormalMode.UseVisualStyleBackColor = False
        Me._fraBase_1.BackColor = System.Drawing.SystemColors.Control
        Me._fraBase_1.Controls.Add(Me._fraTrans_7)
        Me._fraBase_1.Controls.Add(Me.cmdRPMore)
        Me._fraBase_1.Controls.Add(Me.cmdHideShowTransFrames)
        Me._fraBase_1.Controls.Add(Me._fraTrans_0)
        Me._fraBase_1.Controls.Add(Me._fraTrans_1)
        Me._fraBase_1.Controls.Add(Me._fraTrans_2)
        Me._fraBase_1.Controls.Add(Me._fraTrans_5)
        Me._fraBase_1.Controls.Add(Me._fraTrans_3)
        Me._fraBase_1.Controls.Add(Me._fraTrans_4)
        Me._fraBase_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fraBase_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fraBase_1.Location = New System.Drawing.Point(3, 3)
        Me._fraBase_1.Name = "_fraBase_1"
        Me._fraBase_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraBase_1.Size = New System.Drawing.Size(966, 549)
        Me._fraBase_1.TabIndex = 10
        Me._fraBase_1.TabStop = False
        Me._fraBase_1.Text = "Transaction and list Types to create and how.  Check the appropriate transaction " &
    "types or list to import as"
        Me.ToolTip1.SetToolTip(Me._fraBase_1, resources.GetString("_fraBase_1.ToolTip"))
        Me.cmdRPMore.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdRPMore.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRPMore.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRPMore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRPMore.Location = New System.Drawing.Point(422, 25)
        Me.cmdRPMore.Name = "cmdRPMore"
        Me.cmdRPMore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRPMore.Size = New System.Drawing.Size(361, 67)
        Me.cmdRPMore.TabIndex = 424
        Me.cmdRPMore.Text = "Click here See more settings for Payments on the Payments Settings tab"
        Me.cmdRPMore.UseVisualStyleBackColor = False
        Me.cmdHideShowTransFrames.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdHideShowTransFrames.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHideShowTransFrames.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHideShowTransFrames.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHideShowTransFrames.Location = New System.Drawing.Point(859, 9)
        Me.cmdHideShowTransFrames.Name = "cmdHideShowTransFrames"
        Me.cmdHideShowTransFrames.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHideShowTransFrames.Size = New System.Drawing.Size(73, 65)
        Me.cmdHideShowTransFrames.TabIndex = 526
        Me.cmdHideShowTransFrames.Tag = "cmdHideShowTransFrames"
        Me.cmdHideShowTransFrames.Text = HideCon
        Me.cmdHideShowTransFrames.UseVisualStyleBackColor = False
        Me._fraTrans_1.BackColor = System.Drawing.SystemColors.Control
        Me._fraTrans_1.Controls.Add(Me.optInvoicePayment)
        Me._fraTrans_1.Controls.Add(Me.optReceivePayment)
        Me._fraTrans_1.Controls.Add(Me.optCreditMemo)
        Me._fraTrans_1.Controls.Add(Me.optSalesNone)
        Me._fraTrans_1.Controls.Add(Me.optInvoice)
        Me._fraTrans_1.Controls.Add(Me.optSalesReceipt)
        Me._fraTrans_1.Controls.Add(Me.optSalesOrder)
        Me._fraTrans_1.Controls.Add(Me.optEstimate)
        Me._fraTrans_1.Controls.Add(Me.optStatementCharges)
        Me._fraTrans_1.Controls.Add(Me._Label18_1)
        Me._fraTrans_1.Controls.Add(Me._Label18_0)
        Me._fraTrans_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fraTrans_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fraTrans_1.Location = New System.Drawing.Point(8, 16)
        Me._fraTrans_1.Name = "_fraTrans_1"
        Me._fraTrans_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraTrans_1.Size = New System.Drawing.Size(194, 185)
        Me._fraTrans_1.TabIndex = 506
        Me._fraTrans_1.TabStop = False
        Me._fraTrans_1.Text = "Sales Transactions"
        Me.optCreditMemo.AutoSize = True
        Me.optCreditMemo.BackColor = System.Drawing.SystemColors.Control
        Me.optCreditMemo.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCreditMemo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCreditMemo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCreditMemo.Location = New System.Drawing.Point(8, 108)
        Me.optCreditMemo.Name = "optCreditMemo"
        Me.optCreditMemo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCreditMemo.Size = New System.Drawing.Size(84, 18)
        Me.optCreditMemo.TabIndex = 513
        Me.optCreditMemo.Tag = "optCreditMemo"
        Me.optCreditMemo.Text = "Credit Memo"
        Me.optCreditMemo.UseVisualStyleBackColor = False
        Me.optSalesNone.AutoSize = True
        Me.optSalesNone.BackColor = System.Drawing.SystemColors.Control
        Me.optSalesNone.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSalesNone.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSalesNone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSalesNone.Location = New System.Drawing.Point(8, 162)
        Me.optSalesNone.Name = "optSalesNone"
        Me.optSalesNone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSalesNone.Size = New System.Drawing.Size(50, 18)
        Me.optSalesNone.TabIndex = 512
        Me.optSalesNone.Tag = "optSalesNone"
        Me.optSalesNone.Text = "None"
        Me.optSalesNone.UseVisualStyleBackColor = False
        Me.optInvoice.AutoSize = True
        Me.optInvoice.BackColor = System.Drawing.SystemColors.Control
        Me.optInvoice.Checked = True
        Me.optInvoice.Cursor = System.Windows.Forms.Cursors.Default
        Me.optInvoice.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optInvoice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optInvoice.Location = New System.Drawing.Point(8, 11)
        Me.optInvoice.Name = "optInvoice"
        Me.optInvoice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optInvoice.Size = New System.Drawing.Size(59, 18)
        Me.optInvoice.TabIndex = 511
        Me.optInvoice.TabStop = True
        Me.optInvoice.Tag = "optInvoice"
        Me.optInvoice.Text = "Invoice"
        Me.optInvoice.UseVisualStyleBackColor = False
        Me.optSalesReceipt.AutoSize = True
        Me.optSalesReceipt.BackColor = System.Drawing.SystemColors.Control
        Me.optSalesReceipt.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSalesReceipt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSalesReceipt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSalesReceipt.Location = New System.Drawing.Point(8, 45)
        Me.optSalesReceipt.Name = "optSalesReceipt"
        Me.optSalesReceipt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSalesReceipt.Size = New System.Drawing.Size(127, 18)
        Me.optSalesReceipt.TabIndex = 510
        Me.optSalesReceipt.Tag = "optSalesReceipt"
        Me.optSalesReceipt.Text = "Sales (Cash) Receipt"
        Me.optSalesReceipt.UseVisualStyleBackColor = False
        Me.optSalesOrder.AutoSize = True
        Me.optSalesOrder.BackColor = System.Drawing.SystemColors.Control
        Me.optSalesOrder.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSalesOrder.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSalesOrder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSalesOrder.Location = New System.Drawing.Point(114, 66)
        Me.optSalesOrder.Name = "optSalesOrder"
        Me.optSalesOrder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSalesOrder.Size = New System.Drawing.Size(83, 18)
        Me.optSalesOrder.TabIndex = 509
        Me.optSalesOrder.Tag = "optSalesOrder"
        Me.optSalesOrder.Text = "Sales Order"
        Me.optSalesOrder.UseVisualStyleBackColor = False
        Me.optSalesOrder.Visible = False
        Me.optStatementCharges.AutoSize = True
        Me.optStatementCharges.BackColor = System.Drawing.SystemColors.Control
        Me.optStatementCharges.Cursor = System.Windows.Forms.Cursors.Default
        Me.optStatementCharges.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optStatementCharges.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optStatementCharges.Location = New System.Drawing.Point(73, 11)
        Me.optStatementCharges.Name = "optStatementCharges"
        Me.optStatementCharges.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optStatementCharges.Size = New System.Drawing.Size(117, 18)
        Me.optStatementCharges.TabIndex = 507
        Me.optStatementCharges.Tag = "optStatementCharges"
        Me.optStatementCharges.Text = "Statement Charges"
        Me.optStatementCharges.UseVisualStyleBackColor = False
        Me.optStatementCharges.Visible = False
        Me._Label18_1.AutoSize = True
        Me._Label18_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label18_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label18_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label18_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label18_1.Location = New System.Drawing.Point(8, 96)
        Me._Label18_1.Name = "_Label18_1"
        Me._Label18_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label18_1.Size = New System.Drawing.Size(91, 14)
        Me._Label18_1.TabIndex = 517
        Me._Label18_1.Text = "Payments/Credits"
        Me._Label18_0.AutoSize = True
        Me._Label18_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label18_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label18_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label18_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label18_0.Location = New System.Drawing.Point(8, 66)
        Me._Label18_0.Name = "_Label18_0"
        Me._Label18_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label18_0.Size = New System.Drawing.Size(64, 14)
        Me._Label18_0.TabIndex = 516
        Me._Label18_0.Text = "Non Posting"
        Me._Label18_0.Visible = False
        Me._fraTrans_2.BackColor = System.Drawing.SystemColors.Control
        Me._fraTrans_2.Controls.Add(Me.optCreditCardBySignNegIsCharge)
        Me._fraTrans_2.Controls.Add(Me.optCreditCardBySignNegIsCredit)
        Me._fraTrans_2.Controls.Add(Me.chkCreditCard)
        Me._fraTrans_2.Controls.Add(Me.optCreditCardCredit)
        Me._fraTrans_2.Controls.Add(Me.optCreditCardChg)
        Me._fraTrans_2.Controls.Add(Me.optCreditCardNone)
        Me._fraTrans_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fraTrans_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fraTrans_2.Location = New System.Drawing.Point(208, 16)
        Me._fraTrans_2.Name = "_fraTrans_2"
        Me._fraTrans_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraTrans_2.Size = New System.Drawing.Size(208, 130)
        Me._fraTrans_2.TabIndex = 445
        Me._fraTrans_2.TabStop = False
        Me._fraTrans_2.Text = "Credit Card Transactions"
        Me.optCreditCardNone.AutoSize = True
        Me.optCreditCardNone.BackColor = System.Drawing.SystemColors.Control
        Me.optCreditCardNone.Checked = True
        Me.optCreditCardNone.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCreditCardNone.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCreditCardNone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCreditCardNone.Location = New System.Drawing.Point(8, 108)
        Me.optCreditCardNone.Name = "optCreditCardNone"
        Me.optCreditCardNone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCreditCardNone.Size = New System.Drawing.Size(50, 18)
        Me.optCreditCardNone.TabIndex = 446
        Me.optCreditCardNone.TabStop = True
        Me.optCreditCardNone.Tag = "optCreditCardNone"
        Me.optCreditCardNone.Text = "None"
        Me.optCreditCardNone.UseVisualStyleBackColor = False
        Me._fraTrans_5.BackColor = System.Drawing.SystemColors.Control
        Me._fraTrans_5.Controls.Add(Me.optVehicleMileage)
        Me._fraTrans_5.Controls.Add(Me.optTimeTracking)
        Me._fraTrans_5.Controls.Add(Me.optOtherNone)
        Me._fraTrans_5.Controls.Add(Me.optTransfer)
        Me._fraTrans_5.Controls.Add(Me.optDeposit)
        Me._fraTrans_5.Controls.Add(Me._chks_12)
        Me._fraTrans_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fraTrans_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fraTrans_5.Location = New System.Drawing.Point(211, 151)
        Me._fraTrans_5.Name = "_fraTrans_5"
        Me._fraTrans_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraTrans_5.Size = New System.Drawing.Size(199, 105)
        Me._fraTrans_5.TabIndex = 416
        Me._fraTrans_5.TabStop = False
        Me._fraTrans_5.Text = "Other Transactions"
        Me.optOtherNone.AutoSize = True
        Me.optOtherNone.BackColor = System.Drawing.SystemColors.Control
        Me.optOtherNone.Checked = True
        Me.optOtherNone.Cursor = System.Windows.Forms.Cursors.Default
        Me.optOtherNone.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optOtherNone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optOtherNone.Location = New System.Drawing.Point(6, 85)
        Me.optOtherNone.Name = "optOtherNone"
        Me.optOtherNone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optOtherNone.Size = New System.Drawing.Size(50, 18)
        Me.optOtherNone.TabIndex = 431
        Me.optOtherNone.TabStop = True
        Me.optOtherNone.Tag = "optOtherNone"
        Me.optOtherNone.Text = "None"
        Me.optOtherNone.UseVisualStyleBackColor = False
        Me._fraTrans_3.BackColor = System.Drawing.SystemColors.Control
        Me._fraTrans_3.Controls.Add(Me.optTaxRates)
        Me._fraTrans_3.Controls.Add(Me.optVehicles)
        Me._fraTrans_3.Controls.Add(Me.optListNone)
        Me._fraTrans_3.Controls.Add(Me.optItemAssmb)
        Me._fraTrans_3.Controls.Add(Me.optItems)
        Me._fraTrans_3.Controls.Add(Me.optVendors)
        Me._fraTrans_3.Controls.Add(Me.optCustomers)
        Me._fraTrans_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fraTrans_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fraTrans_3.Location = New System.Drawing.Point(211, 257)
        Me._fraTrans_3.Name = "_fraTrans_3"
        Me._fraTrans_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraTrans_3.Size = New System.Drawing.Size(211, 100)
        Me._fraTrans_3.TabIndex = 410
        Me._fraTrans_3.TabStop = False
        Me._fraTrans_3.Text = "Lists (not part of transaction)"
        Me.optListNone.AutoSize = True
        Me.optListNone.BackColor = System.Drawing.SystemColors.Control
        Me.optListNone.Checked = True
        Me.optListNone.Cursor = System.Windows.Forms.Cursors.Default
        Me.optListNone.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optListNone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optListNone.Location = New System.Drawing.Point(5, 73)
        Me.optListNone.Name = "optListNone"
        Me.optListNone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optListNone.Size = New System.Drawing.Size(50, 18)
        Me.optListNone.TabIndex = 425
        Me.optListNone.TabStop = True
        Me.optListNone.Tag = "OptListNone"
        Me.optListNone.Text = "None"
        Me.optListNone.UseVisualStyleBackColor = False
        Me.optItemAssmb.AutoSize = True
        Me.optItemAssmb.BackColor = System.Drawing.SystemColors.Control
        Me.optItemAssmb.Cursor = System.Windows.Forms.Cursors.Default
        Me.optItemAssmb.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optItemAssmb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optItemAssmb.Location = New System.Drawing.Point(94, 34)
        Me.optItemAssmb.Name = "optItemAssmb"
        Me.optItemAssmb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optItemAssmb.Size = New System.Drawing.Size(102, 18)
        Me.optItemAssmb.TabIndex = 414
        Me.optItemAssmb.TabStop = True
        Me.optItemAssmb.Tag = "optItemAssmb"
        Me.optItemAssmb.Text = "Item Assemblies"
        Me.optItemAssmb.UseVisualStyleBackColor = False
        Me.optItemAssmb.Visible = False
        Me.optItems.AutoSize = True
        Me.optItems.BackColor = System.Drawing.SystemColors.Control
        Me.optItems.Cursor = System.Windows.Forms.Cursors.Default
        Me.optItems.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optItems.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optItems.Location = New System.Drawing.Point(5, 35)
        Me.optItems.Name = "optItems"
        Me.optItems.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optItems.Size = New System.Drawing.Size(50, 18)
        Me.optItems.TabIndex = 413
        Me.optItems.TabStop = True
        Me.optItems.Tag = "optItems"
        Me.optItems.Text = "Items"
        Me.optItems.UseVisualStyleBackColor = False
        Me.optVendors.AutoSize = True
        Me.optVendors.BackColor = System.Drawing.SystemColors.Control
        Me.optVendors.Cursor = System.Windows.Forms.Cursors.Default
        Me.optVendors.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optVendors.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optVendors.Location = New System.Drawing.Point(94, 16)
        Me.optVendors.Name = "optVendors"
        Me.optVendors.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optVendors.Size = New System.Drawing.Size(66, 18)
        Me.optVendors.TabIndex = 412
        Me.optVendors.TabStop = True
        Me.optVendors.Tag = "optVendors"
        Me.optVendors.Text = "Vendors"
        Me.optVendors.UseVisualStyleBackColor = False
        Me.optCustomers.AutoSize = True
        Me.optCustomers.BackColor = System.Drawing.SystemColors.Control
        Me.optCustomers.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCustomers.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCustomers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCustomers.Location = New System.Drawing.Point(5, 16)
        Me.optCustomers.Name = "optCustomers"
        Me.optCustomers.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCustomers.Size = New System.Drawing.Size(77, 18)
        Me.optCustomers.TabIndex = 411
        Me.optCustomers.TabStop = True
        Me.optCustomers.Tag = "optCustomers"
        Me.optCustomers.Text = "Customers"
        Me.optCustomers.UseVisualStyleBackColor = False
        Me.Label79.AutoSize = True
        Me.Label79.BackColor = System.Drawing.SystemColors.Control
        Me.Label79.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label79.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label79.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label79.Location = New System.Drawing.Point(203, 185)
        Me.Label79.Name = "Label79"
        Me.Label79.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label79.Size = New System.Drawing.Size(149, 14)
        Me.Label79.TabIndex = 619
        Me.Label79.Text = "Work Sheet Name or Number "
        Me.ToolTip1.SetToolTip(Me.Label79, "Excel WorkSheet if not the first / only")
        Me.cmdCustomFields.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdCustomFields.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCustomFields.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCustomFields.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCustomFields.Location = New System.Drawing.Point(505, 37)
        Me.cmdCustomFields.Name = "cmdCustomFields"
        Me.cmdCustomFields.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCustomFields.Size = New System.Drawing.Size(137, 25)
        Me.cmdCustomFields.TabIndex = 533
        Me.cmdCustomFields.Text = "Custom Fields"
        Me.ToolTip1.SetToolTip(Me.cmdCustomFields, "(For Testing Only)")
        Me.cmdCustomFields.UseVisualStyleBackColor = False
        Me.cmdCustomFields.Visible = False
        Me.chkSysTray.AutoSize = True
        Me.chkSysTray.BackColor = System.Drawing.SystemColors.Control
        Me.chkSysTray.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSysTray.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSysTray.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSysTray.Location = New System.Drawing.Point(750, 501)
        Me.chkSysTray.Name = "chkSysTray"
        Me.chkSysTray.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSysTray.Size = New System.Drawing.Size(169, 18)
        Me.chkSysTray.TabIndex = 632
        Me.chkSysTray.Tag = "chkSysTray"
        Me.chkSysTray.Text = "Run in Background (SysTray)"
        Me.ToolTip1.SetToolTip(Me.chkSysTray, "Reduce to SysTray (Gold Edition or Better) ")
        Me.chkSysTray.UseVisualStyleBackColor = False
        Me.chkNotificationsByNotifications.AutoSize = True
        Me.chkNotificationsByNotifications.Location = New System.Drawing.Point(7, 40)
        Me.chkNotificationsByNotifications.Name = "chkNotificationsByNotifications"
        Me.chkNotificationsByNotifications.Size = New System.Drawing.Size(154, 18)
        Me.chkNotificationsByNotifications.TabIndex = 0
        Me.chkNotificationsByNotifications.Tag = "chkNotificationsByNotifications"
        Me.chkNotificationsByNotifications.Text = "Windows Notification Area"
        Me.ToolTip1.SetToolTip(Me.chkNotificationsByNotifications, "Use the historic notications usually associated with Windows 10")
        Me.chkNotificationsByNotifications.UseVisualStyleBackColor = True
        Me.chkNotificationsByBallon.AutoSize = True
        Me.chkNotificationsByBallon.Location = New System.Drawing.Point(6, 19)
        Me.chkNotificationsByBallon.Name = "chkNotificationsByBallon"
        Me.chkNotificationsByBallon.Size = New System.Drawing.Size(102, 18)
        Me.chkNotificationsByBallon.TabIndex = 1
        Me.chkNotificationsByBallon.Tag = "chkNotificationsByBallon"
        Me.chkNotificationsByBallon.Text = "Systray Ballons"
        Me.ToolTip1.SetToolTip(Me.chkNotificationsByBallon, "Use Systray ballon popups. No history")
        Me.chkNotificationsByBallon.UseVisualStyleBackColor = True
        Me.cboAlertOnSeverity.FormattingEnabled = True
        Me.cboAlertOnSeverity.Items.AddRange(New Object() {"--NONE--", "Error or Critical", "Warning"})
        Me.cboAlertOnSeverity.Location = New System.Drawing.Point(240, 21)
        Me.cboAlertOnSeverity.Name = "cboAlertOnSeverity"
        Me.cboAlertOnSeverity.Size = New System.Drawing.Size(130, 22)
        Me.cboAlertOnSeverity.TabIndex = 2
        Me.cboAlertOnSeverity.Tag = "cboAlertOnSeverity"
        Me.ToolTip1.SetToolTip(Me.cboAlertOnSeverity, "Send Email/Text Alert of message Severity (Platinum Edition or Better)")
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(96, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(122, 14)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Send Alert at what level"
        Me.ToolTip1.SetToolTip(Me.Label8, "There are various levels. Critical, Error, Warning and Info. Pick which you want " &
        "to receive Alerts on")
        Me.GroupBox13.Controls.Add(Me.Label8)
        Me.GroupBox13.Controls.Add(Me.Label57)
        Me.GroupBox13.Controls.Add(Me.cboAlertOnSeverity)
        Me.GroupBox13.Controls.Add(Me.Label86)
        Me.GroupBox13.Controls.Add(Me.chkShowPW)
    End Sub

End Class
