Partial Class frmCells
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCells))
        Me._lblCol_34.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCol_34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCol.SetIndex(Me._lblCol_34, CType(34, Short))
        Me._lblCol_34.Location = New System.Drawing.Point(392, 88)
        Me._lblCol_34.Name = "_lblCol_34"
        Me._lblCol_34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCol_34.Size = New System.Drawing.Size(33, 17)
        Me._lblCol_34.TabIndex = 329
        Me._lblCol_34.Text = "lblCol"
        Me._lblCol_35.BackColor = System.Drawing.SystemColors.Control
        Me._lblCol_35.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCol_35.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCol_35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCol.SetIndex(Me._lblCol_35, CType(35, Short))
        Me._lblCol_35.Location = New System.Drawing.Point(392, 112)
        Me._lblCol_35.Name = "_lblCol_35"
        Me._lblCol_35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCol_35.Size = New System.Drawing.Size(33, 17)
        Me._lblCol_35.TabIndex = 328
        Me._lblCol_35.Text = "lblCol"
        Me._lblCol_36.BackColor = System.Drawing.SystemColors.Control
        Me._lblCol_36.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCol_36.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCol_36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCol.SetIndex(Me._lblCol_36, CType(36, Short))
        Me._lblCol_36.Location = New System.Drawing.Point(392, 136)
        Me._lblCol_36.Name = "_lblCol_36"
        Me._lblCol_36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCol_36.Size = New System.Drawing.Size(33, 17)
        Me._lblCol_36.TabIndex = 327
        Me._lblCol_36.Text = "lblCol"
        Me._lblCol_37.BackColor = System.Drawing.SystemColors.Control
        Me._lblCol_37.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCol_37.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCol_37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCol.SetIndex(Me._lblCol_37, CType(37, Short))
        Me._lblCol_37.Location = New System.Drawing.Point(392, 160)
        Me._lblCol_37.Name = "_lblCol_37"
        Me._lblCol_37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCol_37.Size = New System.Drawing.Size(33, 17)
        Me._lblCol_37.TabIndex = 326
        Me._lblCol_37.Text = "lblCol"
        Me._lblCol_38.BackColor = System.Drawing.SystemColors.Control
        Me._lblCol_38.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCol_38.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCol_38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCol.SetIndex(Me._lblCol_38, CType(38, Short))
        Me._lblCol_38.Location = New System.Drawing.Point(392, 184)
        Me._lblCol_38.Name = "_lblCol_38"
        Me._lblCol_38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCol_38.Size = New System.Drawing.Size(33, 17)
        Me._lblCol_38.TabIndex = 325
        Me._lblCol_38.Text = "lblCol"
        Me._lblCol_39.BackColor = System.Drawing.SystemColors.Control
        Me._lblCol_39.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCol_39.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCol_39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCol.SetIndex(Me._lblCol_39, CType(39, Short))
        Me._lblCol_39.Location = New System.Drawing.Point(392, 208)
        Me._lblCol_39.Name = "_lblCol_39"
        Me._lblCol_39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCol_39.Size = New System.Drawing.Size(33, 17)
        Me._lblCol_39.TabIndex = 324
        Me._lblCol_39.Text = "lblCol"
        Me._lblCol_40.BackColor = System.Drawing.SystemColors.Control
        Me._lblCol_40.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCol_40.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCol_40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCol.SetIndex(Me._lblCol_40, CType(40, Short))
        Me._lblCol_40.Location = New System.Drawing.Point(392, 232)
        Me._lblCol_40.Name = "_lblCol_40"
        Me._lblCol_40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCol_40.Size = New System.Drawing.Size(33, 17)
        Me._lblCol_40.TabIndex = 323
        Me._lblCol_40.Text = "lblCol"
        Me._lblCol_41.BackColor = System.Drawing.SystemColors.Control
        Me._lblCol_41.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCol_41.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCol_41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCol.SetIndex(Me._lblCol_41, CType(41, Short))
        Me._lblCol_41.Location = New System.Drawing.Point(392, 256)
        Me._lblCol_41.Name = "_lblCol_41"
        Me._lblCol_41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCol_41.Size = New System.Drawing.Size(33, 17)
        Me._lblCol_41.TabIndex = 322
        Me._lblCol_41.Text = "lblCol"
        Me._lblCol_42.BackColor = System.Drawing.SystemColors.Control
        Me._lblCol_42.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCol_42.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCol_42.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCol.SetIndex(Me._lblCol_42, CType(42, Short))
        Me._lblCol_42.Location = New System.Drawing.Point(392, 280)
        Me._lblCol_42.Name = "_lblCol_42"
        Me._lblCol_42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCol_42.Size = New System.Drawing.Size(33, 17)
        Me._lblCol_42.TabIndex = 321
        Me._lblCol_42.Text = "lblCol"
        Me._lblCol_43.BackColor = System.Drawing.SystemColors.Control
        Me._lblCol_43.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCol_43.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCol_43.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCol.SetIndex(Me._lblCol_43, CType(43, Short))
        Me._lblCol_43.Location = New System.Drawing.Point(392, 304)
        Me._lblCol_43.Name = "_lblCol_43"
        Me._lblCol_43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCol_43.Size = New System.Drawing.Size(33, 17)
        Me._lblCol_43.TabIndex = 320
        Me._lblCol_43.Text = "lblCol"
        Me._lblCol_44.BackColor = System.Drawing.SystemColors.Control
        Me._lblCol_44.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCol_44.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCol_44.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCol.SetIndex(Me._lblCol_44, CType(44, Short))
        Me._lblCol_44.Location = New System.Drawing.Point(392, 328)
        Me._lblCol_44.Name = "_lblCol_44"
        Me._lblCol_44.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCol_44.Size = New System.Drawing.Size(33, 17)
        Me._lblCol_44.TabIndex = 319
        Me._lblCol_44.Text = "lblCol"
        Me._lblCol_45.BackColor = System.Drawing.SystemColors.Control
        Me._lblCol_45.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCol_45.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCol_45.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCol.SetIndex(Me._lblCol_45, CType(45, Short))
        Me._lblCol_45.Location = New System.Drawing.Point(392, 352)
        Me._lblCol_45.Name = "_lblCol_45"
        Me._lblCol_45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCol_45.Size = New System.Drawing.Size(33, 17)
        Me._lblCol_45.TabIndex = 318
        Me._lblCol_45.Text = "lblCol"
        Me._lblCol_46.BackColor = System.Drawing.SystemColors.Control
        Me._lblCol_46.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCol_46.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCol_46.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCol.SetIndex(Me._lblCol_46, CType(46, Short))
        Me._lblCol_46.Location = New System.Drawing.Point(392, 376)
        Me._lblCol_46.Name = "_lblCol_46"
        Me._lblCol_46.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCol_46.Size = New System.Drawing.Size(33, 17)
        Me._lblCol_46.TabIndex = 317
        Me._lblCol_46.Text = "lblCol"
        Me._lblCol_47.BackColor = System.Drawing.SystemColors.Control
        Me._lblCol_47.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCol_47.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCol_47.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCol.SetIndex(Me._lblCol_47, CType(47, Short))
        Me._lblCol_47.Location = New System.Drawing.Point(392, 400)
        Me._lblCol_47.Name = "_lblCol_47"
        Me._lblCol_47.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCol_47.Size = New System.Drawing.Size(33, 17)
        Me._lblCol_47.TabIndex = 316
        Me._lblCol_47.Text = "lblCol"
        Me._lbl_1.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl.SetIndex(Me._lbl_1, CType(1, Short))
        Me._lbl_1.Location = New System.Drawing.Point(8, 424)
        Me._lbl_1.Name = "_lbl_1"
        Me._lbl_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_1.Size = New System.Drawing.Size(769, 17)
        Me._lbl_1.TabIndex = 315
        Me._lbl_1.Text = " For each 'column' you need specify the starting position (from 1), ending positi" &
    "on or length"
        Me.lblMsg.BackColor = System.Drawing.SystemColors.Control
        Me.lblMsg.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMsg.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMsg.Location = New System.Drawing.Point(8, 552)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMsg.Size = New System.Drawing.Size(857, 25)
        Me.lblMsg.TabIndex = 2
        Me.lblCopyRight.BackColor = System.Drawing.SystemColors.Control
        Me.lblCopyRight.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCopyRight.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyRight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCopyRight.Location = New System.Drawing.Point(8, 592)
        Me.lblCopyRight.Name = "lblCopyRight"
        Me.lblCopyRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCopyRight.Size = New System.Drawing.Size(673, 17)
        Me.lblCopyRight.TabIndex = 1
        Me.lblCopyRight.Text = "Copyright 2007-2009 LorveTor Corp Springfield ST USA. All Rights Reserved"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1021, 620)
        Me.Controls.Add(Me.cmdTest)
        Me.Controls.Add(Me.cmdSaveSettings)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdReturn)
        Me.Controls.Add(Me.SSTab1)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.lblCopyRight)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 30)
        Me.Name = "frmCells"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Fixed Cells"
        Me._fraBase_0.ResumeLayout(False)
        Me.fraTrans.ResumeLayout(False)
        Me.fraAddrBilling.ResumeLayout(False)
        Me.fraAddrShipping.ResumeLayout(False)
        Me.fraEntity.ResumeLayout(False)
        Me.SSTab1.ResumeLayout(False)
        Me._SSTab1_TabPage0.ResumeLayout(False)
        Me._SSTab1_TabPage1.ResumeLayout(False)
        Me._fraBase_1.ResumeLayout(False)
        CType(Me.Line1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fraBase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCell, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCell, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
