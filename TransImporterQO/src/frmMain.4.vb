Option Explicit On
Imports System.IO
Imports Microsoft.Win32
Imports DevDefined.OAuth.Framework
Imports DevDefined.OAuth.Consumer
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.QueryFilter
Imports Intuit.Ipp.Security
Imports Intuit.Ipp.Exception
Imports Intuit.Ipp.DataService
Imports System.Security.Cryptography.X509Certificates
Imports System.Net
Imports Newtonsoft.Json


Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponentPart19()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
    Me._lblCboCols_97.BackColor = System.Drawing.Color.Transparent
    Me._lblCboCols_97.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblCboCols_97.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me._lblCboCols_97.ForeColor = System.Drawing.SystemColors.ControlText
    Me._lblCboCols_97.Location = New System.Drawing.Point(100, 79)
    Me._lblCboCols_97.Name = "_lblCboCols_97"
    Me._lblCboCols_97.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblCboCols_97.Size = New System.Drawing.Size(53, 14)
    Me._lblCboCols_97.TabIndex = 622
    Me._lblCboCols_97.Text = "CC Postal"
    '
    '_lblCboCols_92
    '
    Me._lblCboCols_92.AutoSize = True
    Me._lblCboCols_92.BackColor = System.Drawing.Color.Transparent
    Me._lblCboCols_92.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblCboCols_92.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me._lblCboCols_92.ForeColor = System.Drawing.SystemColors.ControlText
    Me._lblCboCols_92.Location = New System.Drawing.Point(323, 29)
    Me._lblCboCols_92.Name = "_lblCboCols_92"
    Me._lblCboCols_92.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblCboCols_92.Size = New System.Drawing.Size(53, 14)
    Me._lblCboCols_92.TabIndex = 617
    Me._lblCboCols_92.Text = "CC Month"
    '
    '_lblCboCols_93
    '
    Me._lblCboCols_93.AutoSize = True
    Me._lblCboCols_93.BackColor = System.Drawing.Color.Transparent
    Me._lblCboCols_93.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblCboCols_93.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me._lblCboCols_93.ForeColor = System.Drawing.SystemColors.ControlText
    Me._lblCboCols_93.Location = New System.Drawing.Point(419, 31)
    Me._lblCboCols_93.Name = "_lblCboCols_93"
    Me._lblCboCols_93.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblCboCols_93.Size = New System.Drawing.Size(47, 14)
    Me._lblCboCols_93.TabIndex = 618
    Me._lblCboCols_93.Text = "CC Year"
    '
    '_lblCboCols_91
    '
    Me._lblCboCols_91.AutoSize = True
    Me._lblCboCols_91.BackColor = System.Drawing.Color.Transparent
    Me._lblCboCols_91.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblCboCols_91.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me._lblCboCols_91.ForeColor = System.Drawing.SystemColors.ControlText
    Me._lblCboCols_91.Location = New System.Drawing.Point(212, 24)
    Me._lblCboCols_91.Name = "_lblCboCols_91"
    Me._lblCboCols_91.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblCboCols_91.Size = New System.Drawing.Size(67, 14)
    Me._lblCboCols_91.TabIndex = 616
    Me._lblCboCols_91.Text = "CC Exp Date"
    '
    '_lblCboCols_96
    '
    Me._lblCboCols_96.AutoSize = True
    Me._lblCboCols_96.BackColor = System.Drawing.Color.Transparent
    Me._lblCboCols_96.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblCboCols_96.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me._lblCboCols_96.ForeColor = System.Drawing.SystemColors.ControlText
    Me._lblCboCols_96.Location = New System.Drawing.Point(6, 76)
    Me._lblCboCols_96.Name = "_lblCboCols_96"
    Me._lblCboCols_96.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblCboCols_96.Size = New System.Drawing.Size(43, 14)
    Me._lblCboCols_96.TabIndex = 621
    Me._lblCboCols_96.Text = "CC Add"
    '
    '_lblCboCols_94
    '
    Me._lblCboCols_94.AutoSize = True
    Me._lblCboCols_94.BackColor = System.Drawing.Color.Transparent
    Me._lblCboCols_94.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblCboCols_94.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me._lblCboCols_94.ForeColor = System.Drawing.SystemColors.ControlText
    Me._lblCboCols_94.Location = New System.Drawing.Point(212, 77)
    Me._lblCboCols_94.Name = "_lblCboCols_94"
    Me._lblCboCols_94.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblCboCols_94.Size = New System.Drawing.Size(47, 14)
    Me._lblCboCols_94.TabIndex = 619
    Me._lblCboCols_94.Text = "CC CVV"
    '
    '_lblCboCols_90
    '
    Me._lblCboCols_90.AutoSize = True
    Me._lblCboCols_90.BackColor = System.Drawing.Color.Transparent
    Me._lblCboCols_90.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblCboCols_90.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me._lblCboCols_90.ForeColor = System.Drawing.SystemColors.ControlText
    Me._lblCboCols_90.Location = New System.Drawing.Point(6, 27)
    Me._lblCboCols_90.Name = "_lblCboCols_90"
    Me._lblCboCols_90.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblCboCols_90.Size = New System.Drawing.Size(61, 14)
    Me._lblCboCols_90.TabIndex = 623
    Me._lblCboCols_90.Text = "CC Number"
    '
    '_lblCboCols_95
    '
    Me._lblCboCols_95.AutoSize = True
    Me._lblCboCols_95.BackColor = System.Drawing.Color.Transparent
    Me._lblCboCols_95.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblCboCols_95.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me._lblCboCols_95.ForeColor = System.Drawing.SystemColors.ControlText
    Me._lblCboCols_95.Location = New System.Drawing.Point(109, 26)
    Me._lblCboCols_95.Name = "_lblCboCols_95"
    Me._lblCboCols_95.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblCboCols_95.Size = New System.Drawing.Size(51, 14)
    Me._lblCboCols_95.TabIndex = 620
    Me._lblCboCols_95.Text = "CC Name"
    '
    '_cboCol_94
    '
    Me._cboCol_94.BackColor = System.Drawing.SystemColors.Window
    Me._cboCol_94.Cursor = System.Windows.Forms.Cursors.Default
    Me._cboCol_94.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me._cboCol_94.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me._cboCol_94.ForeColor = System.Drawing.SystemColors.WindowText
    Me._cboCol_94.Location = New System.Drawing.Point(215, 98)
    Me._cboCol_94.Name = "_cboCol_94"
    Me._cboCol_94.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._cboCol_94.Size = New System.Drawing.Size(90, 22)
    Me._cboCol_94.TabIndex = 285
    Me._cboCol_94.Tag = "cboCol"
    '
    'TabPaymentSettings
    '
    Me.TabPaymentSettings.AutoScroll = True
    Me.TabPaymentSettings.BackColor = System.Drawing.SystemColors.Control
    Me.TabPaymentSettings.Controls.Add(Me.GroupBox1)
    Me.TabPaymentSettings.Location = New System.Drawing.Point(4, 22)
    Me.TabPaymentSettings.Name = "TabPaymentSettings"
    Me.TabPaymentSettings.Padding = New System.Windows.Forms.Padding(3)
    Me.TabPaymentSettings.Size = New System.Drawing.Size(972, 552)
    Me.TabPaymentSettings.TabIndex = 14
    Me.TabPaymentSettings.Text = "Payment Settings"
    '
    'GroupBox1
    '
    Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
    Me.GroupBox1.Controls.Add(Me._Frame1_1)
    Me.GroupBox1.Controls.Add(Me.fraBillPmt)
    Me.GroupBox1.Controls.Add(Me._fraTrans_6)
    Me.GroupBox1.Location = New System.Drawing.Point(3, 6)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(955, 543)
    Me.GroupBox1.TabIndex = 0
    Me.GroupBox1.TabStop = False
    Me.GroupBox1.Text = "Payment settings (Customer Receive Payments and Vendor Bill Payments)"
    '
    'TabInternal
    '
    Me.TabInternal.BackColor = System.Drawing.SystemColors.Control
    Me.TabInternal.Controls.Add(Me._framBase_12)
    Me.TabInternal.Location = New System.Drawing.Point(4, 22)
    Me.TabInternal.Name = "TabInternal"
    Me.TabInternal.Padding = New System.Windows.Forms.Padding(3)
    Me.TabInternal.Size = New System.Drawing.Size(972, 552)
    Me.TabInternal.TabIndex = 15
    Me.TabInternal.Text = "Internal"
    '
    '_framBase_12
    '
    Me._framBase_12.BackColor = System.Drawing.SystemColors.Control
    Me._framBase_12.Controls.Add(Me.Button2)
    Me._framBase_12.Controls.Add(Me.Button1)
    Me._framBase_12.Controls.Add(Me.chkNormalMode)
    Me._framBase_12.Controls.Add(Me.chkQBOEItemsNotTaxable)
    Me._framBase_12.Controls.Add(Me._chks_17)
    Me._framBase_12.Controls.Add(Me._chks_14)
    Me._framBase_12.Controls.Add(Me._chks_10)
    Me._framBase_12.Controls.Add(Me._chks_3)
    Me._framBase_12.Controls.Add(Me.chkOnlineEdition)
    Me._framBase_12.Location = New System.Drawing.Point(9, 8)
    Me._framBase_12.Name = "_framBase_12"
    Me._framBase_12.Size = New System.Drawing.Size(866, 495)
    Me._framBase_12.TabIndex = 0
    Me._framBase_12.TabStop = False
    Me._framBase_12.Text = "GroupBox2"
    '
    'Button2
    '
    Me.Button2.AutoSize = True
    Me.Button2.BackColor = System.Drawing.Color.Transparent
    Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
    Me.Button2.Location = New System.Drawing.Point(36, 311)
    Me.Button2.Name = "Button2"
    Me.Button2.Size = New System.Drawing.Size(229, 53)
    Me.Button2.TabIndex = 637
    Me.Button2.UseVisualStyleBackColor = False
    Me.Button2.Visible = False
    '
    'Button1
    '
    Me.Button1.AutoSize = True
    Me.Button1.BackColor = System.Drawing.Color.Transparent
    Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
    Me.Button1.Location = New System.Drawing.Point(36, 267)
    Me.Button1.Name = "Button1"
    Me.Button1.Size = New System.Drawing.Size(172, 38)
    Me.Button1.TabIndex = 636
    Me.Button1.UseVisualStyleBackColor = False
    Me.Button1.Visible = False
    '
    'chkNormalMode
    '
    Me.chkNormalMode.AutoSize = True
    Me.chkNormalMode.Checked = True
    Me.chkNormalMode.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkNormalMode.Location = New System.Drawing.Point(733, 41)
    Me.chkNormalMode.Name = "chkNormalMode"
    Me.chkNormalMode.Size = New System.Drawing.Size(88, 18)
    Me.chkNormalMode.TabIndex = 543
    Me.chkNormalMode.Tag = "chkNormalMode"
    Me.chkNormalMode.Text = "Normal Mode"
    Me.chkNormalMode.UseVisualStyleBackColor = True
    '
    '_chks_17
    '
    Me._chks_17.AutoSize = True
    Me._chks_17.Location = New System.Drawing.Point(50, 139)
    Me._chks_17.Name = "_chks_17"
    Me._chks_17.Size = New System.Drawing.Size(85, 18)
    Me._chks_17.TabIndex = 3
    Me._chks_17.Text = "Not Used 17"
    Me._chks_17.UseVisualStyleBackColor = True
    '
    '_chks_14
    '
    Me._chks_14.AutoSize = True
    Me._chks_14.Location = New System.Drawing.Point(50, 115)
    Me._chks_14.Name = "_chks_14"
    Me._chks_14.Size = New System.Drawing.Size(85, 18)
    Me._chks_14.TabIndex = 2
    Me._chks_14.Text = "Not Used 14"
    Me._chks_14.UseVisualStyleBackColor = True
    '
    '_chks_10
    '
    Me._chks_10.AutoSize = True
    Me._chks_10.Location = New System.Drawing.Point(50, 84)
    Me._chks_10.Name = "_chks_10"
    Me._chks_10.Size = New System.Drawing.Size(85, 18)
    Me._chks_10.TabIndex = 1
    Me._chks_10.Text = "Not Used 10"
    Me._chks_10.UseVisualStyleBackColor = True
    '
    '_chks_3
    '
    Me._chks_3.AutoSize = True
    Me._chks_3.Location = New System.Drawing.Point(50, 60)
    Me._chks_3.Name = "_chks_3"
    Me._chks_3.Size = New System.Drawing.Size(79, 18)
    Me._chks_3.TabIndex = 0
    Me._chks_3.Text = "Not Used 3"
    Me._chks_3.UseVisualStyleBackColor = True
    '
    'TabInternal2
    '
    Me.TabInternal2.BackColor = System.Drawing.SystemColors.Control
    Me.TabInternal2.Controls.Add(Me._fraBase_5)
    Me.TabInternal2.Location = New System.Drawing.Point(4, 22)
    Me.TabInternal2.Name = "TabInternal2"
    Me.TabInternal2.Padding = New System.Windows.Forms.Padding(3)
    Me.TabInternal2.Size = New System.Drawing.Size(972, 552)
    Me.TabInternal2.TabIndex = 16
    Me.TabInternal2.Text = "Internal 2"
    '
    '_fraBase_5
    '
    Me._fraBase_5.BackColor = System.Drawing.SystemColors.Control
    Me._fraBase_5.Controls.Add(Me._chks_15)
    Me._fraBase_5.Controls.Add(Me._chks_9)
    Me._fraBase_5.Controls.Add(Me._chks_7)
    Me._fraBase_5.Controls.Add(Me._chks_8)
    Me._fraBase_5.Controls.Add(Me._chks_5)
    Me._fraBase_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me._fraBase_5.ForeColor = System.Drawing.SystemColors.ControlText
    Me._fraBase_5.Location = New System.Drawing.Point(6, 11)
    Me._fraBase_5.Name = "_fraBase_5"
    Me._fraBase_5.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._fraBase_5.Size = New System.Drawing.Size(652, 456)
    Me._fraBase_5.TabIndex = 95
    Me._fraBase_5.TabStop = False
    '
    '_chks_8
    '
    Me._chks_8.BackColor = System.Drawing.SystemColors.Control
    Me._chks_8.Cursor = System.Windows.Forms.Cursors.Default
    Me._chks_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me._chks_8.ForeColor = System.Drawing.SystemColors.ControlText
    Me._chks_8.Location = New System.Drawing.Point(280, 72)
    Me._chks_8.Name = "_chks_8"
    Me._chks_8.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._chks_8.Size = New System.Drawing.Size(233, 17)
    Me._chks_8.TabIndex = 444
    Me._chks_8.Text = "ReDo Temp - where did it go"
    Me._chks_8.UseVisualStyleBackColor = False
    '
    'TabPage3
    '
    Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
    Me.TabPage3.Controls.Add(Me.Panel3)
    Me.TabPage3.Location = New System.Drawing.Point(4, 22)
    Me.TabPage3.Name = "TabPage3"
    Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
    Me.TabPage3.Size = New System.Drawing.Size(972, 552)
    Me.TabPage3.TabIndex = 18
    Me.TabPage3.Text = "TabPage3"
    '
    'Panel3
    '
    Me.Panel3.Controls.Add(Me.Label12)
    Me.Panel3.Controls.Add(Me.cboTemplatePurchase)
    Me.Panel3.Controls.Add(Me.cboClassPurchase)
    Me.Panel3.Controls.Add(Me.cboClassSales)
    Me.Panel3.Controls.Add(Me.cboTemplateSales)
    Me.Panel3.Controls.Add(Me.cboAccntReceivables)
    Me.Panel3.Controls.Add(Me.cboAccntPayables)
    Me.Panel3.Controls.Add(Me._lbl_11)
    Me.Panel3.Controls.Add(Me._lbl_0)
    Me.Panel3.Controls.Add(Me._lbl_4)
    Me.Panel3.Location = New System.Drawing.Point(62, 71)
    Me.Panel3.Name = "Panel3"
    Me.Panel3.Size = New System.Drawing.Size(491, 154)
    Me.Panel3.TabIndex = 496
    '
    'Label12
    '
    Me.Label12.BackColor = System.Drawing.SystemColors.Control
    Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label12.Location = New System.Drawing.Point(253, 20)
    Me.Label12.Name = "Label12"
    Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label12.Size = New System.Drawing.Size(180, 14)
    Me.Label12.TabIndex = 492
    Me.Label12.Text = "Purchase Template (optional)"
    Me.Label12.Visible = False
    '
    'cboTemplatePurchase
    '
    Me.cboTemplatePurchase.BackColor = System.Drawing.SystemColors.Window
    Me.cboTemplatePurchase.Cursor = System.Windows.Forms.Cursors.Default
    Me.cboTemplatePurchase.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cboTemplatePurchase.ForeColor = System.Drawing.SystemColors.WindowText
    Me.cboTemplatePurchase.Location = New System.Drawing.Point(256, 36)
    Me.cboTemplatePurchase.Name = "cboTemplatePurchase"
    Me.cboTemplatePurchase.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cboTemplatePurchase.Size = New System.Drawing.Size(233, 22)
    Me.cboTemplatePurchase.TabIndex = 465
    Me.cboTemplatePurchase.Tag = "cboTemplatePurchase"
    Me.cboTemplatePurchase.Visible = False
    '
    'cboClassPurchase
    '
    Me.cboClassPurchase.BackColor = System.Drawing.SystemColors.Window
    Me.cboClassPurchase.Cursor = System.Windows.Forms.Cursors.Default
    Me.cboClassPurchase.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cboClassPurchase.ForeColor = System.Drawing.SystemColors.WindowText
    Me.cboClassPurchase.Location = New System.Drawing.Point(256, 76)
    Me.cboClassPurchase.Name = "cboClassPurchase"
    Me.cboClassPurchase.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cboClassPurchase.Size = New System.Drawing.Size(233, 22)
    Me.cboClassPurchase.TabIndex = 464
    Me.cboClassPurchase.Tag = "cboClassPurchase"
    '
    'cboClassSales
    '
    Me.cboClassSales.BackColor = System.Drawing.SystemColors.Window
    Me.cboClassSales.Cursor = System.Windows.Forms.Cursors.Default
    Me.cboClassSales.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cboClassSales.ForeColor = System.Drawing.SystemColors.WindowText
    Me.cboClassSales.Location = New System.Drawing.Point(16, 76)
    Me.cboClassSales.Name = "cboClassSales"
    Me.cboClassSales.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cboClassSales.Size = New System.Drawing.Size(233, 22)
    Me.cboClassSales.TabIndex = 463
    Me.cboClassSales.Tag = "cboClassSales"
    '
    'cboTemplateSales
    '
    Me.cboTemplateSales.BackColor = System.Drawing.SystemColors.Window
    Me.cboTemplateSales.Cursor = System.Windows.Forms.Cursors.Default
    Me.cboTemplateSales.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cboTemplateSales.ForeColor = System.Drawing.SystemColors.WindowText
    Me.cboTemplateSales.Location = New System.Drawing.Point(16, 36)
    Me.cboTemplateSales.Name = "cboTemplateSales"
    Me.cboTemplateSales.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cboTemplateSales.Size = New System.Drawing.Size(233, 22)
    Me.cboTemplateSales.TabIndex = 462
    Me.cboTemplateSales.Tag = "cboTemplateSales"
    Me.cboTemplateSales.Visible = False
    '
    '_lbl_11
    '
    Me._lbl_11.BackColor = System.Drawing.SystemColors.Control
    Me._lbl_11.Cursor = System.Windows.Forms.Cursors.Default
    Me._lbl_11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me._lbl_11.ForeColor = System.Drawing.SystemColors.ControlText
    Me._lbl_11.Location = New System.Drawing.Point(16, 100)
    Me._lbl_11.Name = "_lbl_11"
    Me._lbl_11.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lbl_11.Size = New System.Drawing.Size(417, 17)
    Me._lbl_11.TabIndex = 468
    Me._lbl_11.Text = "Accounts Receivable default                            Accounts Payable default"
    '
    '_lbl_4
    '
    Me._lbl_4.BackColor = System.Drawing.SystemColors.Control
    Me._lbl_4.Cursor = System.Windows.Forms.Cursors.Default
    Me._lbl_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me._lbl_4.ForeColor = System.Drawing.SystemColors.ControlText
    Me._lbl_4.Location = New System.Drawing.Point(16, 12)
    Me._lbl_4.Name = "_lbl_4"
    Me._lbl_4.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lbl_4.Size = New System.Drawing.Size(481, 17)
    Me._lbl_4.TabIndex = 467
    Me._lbl_4.Text = " Sales Template (optional)"
    Me._lbl_4.Visible = False
    '
    '_lbl_104
    '
    Me._lbl_104.BackColor = System.Drawing.SystemColors.Control
    Me._lbl_104.Cursor = System.Windows.Forms.Cursors.Default
    Me._lbl_104.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me._lbl_104.ForeColor = System.Drawing.SystemColors.ControlText
    Me._lbl_104.Location = New System.Drawing.Point(202, 658)
    Me._lbl_104.Name = "_lbl_104"
    Me._lbl_104.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lbl_104.Size = New System.Drawing.Size(720, 17)
    Me._lbl_104.TabIndex = 318
    '
    'PB
    '
    Me.PB.Location = New System.Drawing.Point(11, 629)
    Me.PB.Name = "PB"
    Me.PB.Size = New System.Drawing.Size(987, 10)
    Me.PB.TabIndex = 573
    '
    'lblCopyRight
    '
    Me.lblCopyRight.AutoSize = True
    Me.lblCopyRight.BackColor = System.Drawing.SystemColors.Control
    Me.lblCopyRight.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblCopyRight.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblCopyRight.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblCopyRight.Location = New System.Drawing.Point(8, 720)
    Me.lblCopyRight.Name = "lblCopyRight"
    Me.lblCopyRight.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblCopyRight.Size = New System.Drawing.Size(399, 14)
    Me.lblCopyRight.TabIndex = 363
    Me.lblCopyRight.Text = "Copyright 2011-2023 LorveTor Corp. Anytown, ST. All Rights Reserved."
    '
    'lblMsg
    '
    Me.lblMsg.BackColor = System.Drawing.SystemColors.Control
    Me.lblMsg.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblMsg.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblMsg.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblMsg.Location = New System.Drawing.Point(8, 641)
    Me.lblMsg.Name = "lblMsg"
    Me.lblMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblMsg.Size = New System.Drawing.Size(997, 45)
    Me.lblMsg.TabIndex = 362
    Me.lblMsg.Text = "lblMsg"
    '
    '_mnuViews_0
    '
    Me.mnuViews.SetIndex(Me._mnuViews_0, CType(0, Short))
    Me._mnuViews_0.Name = "_mnuViews_0"
    Me._mnuViews_0.Size = New System.Drawing.Size(266, 22)
    Me._mnuViews_0.Text = "All"
    '
    '_mnuViews_1
    '
    Me.mnuViews.SetIndex(Me._mnuViews_1, CType(1, Short))
    Me._mnuViews_1.Name = "_mnuViews_1"
    Me._mnuViews_1.Size = New System.Drawing.Size(266, 22)
    Me._mnuViews_1.Text = "Addtional Settings - Trans Types"
    '
    '_mnuViews_2
    '
    Me.mnuViews.SetIndex(Me._mnuViews_2, CType(2, Short))
    Me._mnuViews_2.Name = "_mnuViews_2"
    Me._mnuViews_2.Size = New System.Drawing.Size(266, 22)
    Me._mnuViews_2.Text = "Input Mappings"
    '
    '_mnuViews_3
    '
    Me.mnuViews.SetIndex(Me._mnuViews_3, CType(3, Short))
    Me._mnuViews_3.Name = "_mnuViews_3"
    Me._mnuViews_3.Size = New System.Drawing.Size(266, 22)
    Me._mnuViews_3.Text = "Settings"
    '
    '_mnuViews_4
    '
    Me.mnuViews.SetIndex(Me._mnuViews_4, CType(4, Short))
    Me._mnuViews_4.Name = "_mnuViews_4"
    Me._mnuViews_4.Size = New System.Drawing.Size(266, 22)
    Me._mnuViews_4.Text = "Secure Mappings (Credit Cards, etc.)"
    '
    '_mnuViews_5
    '
    Me.mnuViews.SetIndex(Me._mnuViews_5, CType(5, Short))
    Me._mnuViews_5.Name = "_mnuViews_5"
    Me._mnuViews_5.Size = New System.Drawing.Size(266, 22)
    Me._mnuViews_5.Text = "Multiple Transaction"
    '
    '_mnuViews_6
    '
    Me.mnuViews.SetIndex(Me._mnuViews_6, CType(6, Short))
    Me._mnuViews_6.Name = "_mnuViews_6"
    Me._mnuViews_6.Size = New System.Drawing.Size(266, 22)
    Me._mnuViews_6.Text = "Special"
    '
    '_mnuViews_7
    '
    Me.mnuViews.SetIndex(Me._mnuViews_7, CType(7, Short))
    Me._mnuViews_7.Name = "_mnuViews_7"
    Me._mnuViews_7.Size = New System.Drawing.Size(266, 22)
    Me._mnuViews_7.Text = "Templates/Classes/Other"
    '
    '_mnuViews_8
    '
    Me.mnuViews.SetIndex(Me._mnuViews_8, CType(8, Short))
    Me._mnuViews_8.Name = "_mnuViews_8"
    Me._mnuViews_8.Size = New System.Drawing.Size(266, 22)
    Me._mnuViews_8.Text = "Minimum"
    '
    'MainMenu1
    '
    Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.ViewToolStripMenuItem, Me.mnuTools, Me.mnuView, Me.mnuLoadSamples, Me.mnuDisconnectQB, Me.mnuHelp})
    Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
    Me.MainMenu1.Name = "MainMenu1"
    Me.MainMenu1.Size = New System.Drawing.Size(2087, 24)
    Me.MainMenu1.TabIndex = 528
    '
    'mnuFile
    '
    Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuClose, Me.mnuQuit, Me.mnuMappingWizardFromFile, Me.mnuSaveSettings, Me.mnuQBOESep, Me.mnuCloseOpenQB, Me.mnuLoadQBCustomers, Me.mnuLoadQBItems, Me.mnuLoadQBVendors, Me.mnuCloseQB, Me.ToolStripSeparator1, Me.mnuAddQBCompany, Me.ToolStripSeparator2, Me.mnuFolderMonitorStart, Me.mnuFolderMonitorStop, Me.ToolStripSeparator3, Me.FTPDownloadAndImportToolStripMenuItem, Me.FTODownloadONLYToolStripMenuItem, Me.TestDotToolStripMenuItem, Me.TestColonToolStripMenuItem})
    Me.mnuFile.Name = "mnuFile"
    Me.mnuFile.Size = New System.Drawing.Size(37, 20)
    Me.mnuFile.Text = "&File"
    '
    'mnuClose
    '
    Me.mnuClose.Name = "mnuClose"
    Me.mnuClose.Size = New System.Drawing.Size(321, 22)
    Me.mnuClose.Text = "&Close"
    '
    'mnuQuit
    '
    Me.mnuQuit.Name = "mnuQuit"
    Me.mnuQuit.Size = New System.Drawing.Size(321, 22)
    Me.mnuQuit.Text = "&Quit"
    '
    'mnuMappingWizardFromFile
    '
    Me.mnuMappingWizardFromFile.Name = "mnuMappingWizardFromFile"
    Me.mnuMappingWizardFromFile.Size = New System.Drawing.Size(321, 22)
    Me.mnuMappingWizardFromFile.Text = "Easy Mapping Wizard"
    Me.mnuMappingWizardFromFile.Visible = False
    '
    'mnuSaveSettings
    '
    Me.mnuSaveSettings.Name = "mnuSaveSettings"
    Me.mnuSaveSettings.Size = New System.Drawing.Size(321, 22)
    Me.mnuSaveSettings.Text = "Save Settings"
    '
    'mnuQBOESep
    '
    Me.mnuQBOESep.Enabled = False
    Me.mnuQBOESep.Name = "mnuQBOESep"
    Me.mnuQBOESep.Size = New System.Drawing.Size(321, 22)
    Me.mnuQBOESep.Text = "-------------------------------------------"
    '
    'mnuCloseOpenQB
    '
    Me.mnuCloseOpenQB.Name = "mnuCloseOpenQB"
    Me.mnuCloseOpenQB.Size = New System.Drawing.Size(321, 22)
    Me.mnuCloseOpenQB.Text = "Close QuickBooks"
    '
    'mnuLoadQBCustomers
    '
    Me.mnuLoadQBCustomers.Name = "mnuLoadQBCustomers"
    Me.mnuLoadQBCustomers.Size = New System.Drawing.Size(321, 22)
    Me.mnuLoadQBCustomers.Text = "Load QuickBooks Customers"
    '
    'mnuLoadQBItems
    '
    Me.mnuLoadQBItems.Name = "mnuLoadQBItems"
    Me.mnuLoadQBItems.Size = New System.Drawing.Size(321, 22)
    Me.mnuLoadQBItems.Text = "Load QuickBooks Items"
    '
    'mnuLoadQBVendors
    '
    Me.mnuLoadQBVendors.Name = "mnuLoadQBVendors"
    Me.mnuLoadQBVendors.Size = New System.Drawing.Size(321, 22)
    Me.mnuLoadQBVendors.Text = "Load QuickBooks Vendors"
    '
    'mnuCloseQB
    '
    Me.mnuCloseQB.Name = "mnuCloseQB"
    Me.mnuCloseQB.Size = New System.Drawing.Size(321, 22)
    Me.mnuCloseQB.Text = "Disconnect from QuickBooks Online"
    Me.mnuCloseQB.ToolTipText = "Will require re-authorization to connect again by a QuickBooks Administrator"
    '
    'ToolStripSeparator1
    '
    Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
    Me.ToolStripSeparator1.Size = New System.Drawing.Size(318, 6)
    '
    'mnuAddQBCompany
    '
    Me.mnuAddQBCompany.Name = "mnuAddQBCompany"
    Me.mnuAddQBCompany.Size = New System.Drawing.Size(321, 22)
    Me.mnuAddQBCompany.Text = "Add QuickBooks Company"
    '
    'ToolStripSeparator2
    '
    Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
    Me.ToolStripSeparator2.Size = New System.Drawing.Size(318, 6)
    '
    'mnuFolderMonitorStart
    '
    Me.mnuFolderMonitorStart.Name = "mnuFolderMonitorStart"
    Me.mnuFolderMonitorStart.Size = New System.Drawing.Size(321, 22)
    Me.mnuFolderMonitorStart.Text = "Start Folder Monitoring (Gold Edition or Better)"
    '
    'mnuFolderMonitorStop
    '
    Me.mnuFolderMonitorStop.Enabled = False
    Me.mnuFolderMonitorStop.Name = "mnuFolderMonitorStop"
    Me.mnuFolderMonitorStop.Size = New System.Drawing.Size(321, 22)
    Me.mnuFolderMonitorStop.Text = "Stop Folder Monitoring (Gold Edition or Better)"
    '
    'ToolStripSeparator3
    '
    Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
    Me.ToolStripSeparator3.Size = New System.Drawing.Size(318, 6)
    '
    'FTPDownloadAndImportToolStripMenuItem
    '
    Me.FTPDownloadAndImportToolStripMenuItem.Name = "FTPDownloadAndImportToolStripMenuItem"
    Me.FTPDownloadAndImportToolStripMenuItem.Size = New System.Drawing.Size(321, 22)
    Me.FTPDownloadAndImportToolStripMenuItem.Text = "FTP Download and Import"
    '
    'FTODownloadONLYToolStripMenuItem
    '
    Me.FTODownloadONLYToolStripMenuItem.Name = "FTODownloadONLYToolStripMenuItem"
    Me.FTODownloadONLYToolStripMenuItem.Size = New System.Drawing.Size(321, 22)
    Me.FTODownloadONLYToolStripMenuItem.Text = "FTP Download ONLY"
    '
    'TestDotToolStripMenuItem
    '
    Me.TestDotToolStripMenuItem.Name = "TestDotToolStripMenuItem"
    Me.TestDotToolStripMenuItem.Size = New System.Drawing.Size(321, 22)
    Me.TestDotToolStripMenuItem.Tag = ""
    Me.TestDotToolStripMenuItem.Text = "Excel Test Dot in range"
    '
    'TestColonToolStripMenuItem
    '
    Me.TestColonToolStripMenuItem.Name = "TestColonToolStripMenuItem"
    Me.TestColonToolStripMenuItem.Size = New System.Drawing.Size(321, 22)
    Me.TestColonToolStripMenuItem.Text = "Excel Test Colon in range"
    '
    'mnuEdit
    '
    Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuClearColDropDownsAll, Me.mnuCustomFields, Me.mnuEditInternal, Me.mnuSettingsBase, Me.FolderMonitoringSettingsToolStripMenuItem, Me.mnuMappingWizard, Me.FTPSettingsToolStripMenuItem, Me.LookupAndReplaceMappingToolStripMenuItem, Me.mnuXtraSettings})
    Me.mnuEdit.Name = "mnuEdit"
    Me.mnuEdit.Size = New System.Drawing.Size(39, 20)
    Me.mnuEdit.Text = "Edit"
    '
    'mnuClearColDropDownsAll
    '
    Me.mnuClearColDropDownsAll.Name = "mnuClearColDropDownsAll"
    Me.mnuClearColDropDownsAll.Size = New System.Drawing.Size(247, 22)
    Me.mnuClearColDropDownsAll.Text = "Clear Column Drop downs ALL"
    '
    'mnuCustomFields
    '
    Me.mnuCustomFields.Name = "mnuCustomFields"
    Me.mnuCustomFields.Size = New System.Drawing.Size(247, 22)
    Me.mnuCustomFields.Text = "Custom Fields"
    '
    'mnuEditInternal
    '
    Me.mnuEditInternal.Name = "mnuEditInternal"
    Me.mnuEditInternal.Size = New System.Drawing.Size(247, 22)
    Me.mnuEditInternal.Text = "Internal Settings"
    '
    'mnuSettingsBase
    '
    Me.mnuSettingsBase.Name = "mnuSettingsBase"
    Me.mnuSettingsBase.Size = New System.Drawing.Size(247, 22)
    Me.mnuSettingsBase.Text = "Base Settings (Performance, etc.)"
    '
    'FolderMonitoringSettingsToolStripMenuItem
    '
    Me.FolderMonitoringSettingsToolStripMenuItem.Name = "FolderMonitoringSettingsToolStripMenuItem"
    Me.FolderMonitoringSettingsToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
    Me.FolderMonitoringSettingsToolStripMenuItem.Text = "Folder Monitoring Settings"
    '
    'mnuMappingWizard
    '
    Me.mnuMappingWizard.Name = "mnuMappingWizard"
    Me.mnuMappingWizard.Size = New System.Drawing.Size(247, 22)
    Me.mnuMappingWizard.Text = "Easy Mapping Wizard"
    Me.mnuMappingWizard.Visible = False
    '
    'FTPSettingsToolStripMenuItem
    '
    Me.FTPSettingsToolStripMenuItem.Name = "FTPSettingsToolStripMenuItem"
    Me.FTPSettingsToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
    Me.FTPSettingsToolStripMenuItem.Text = "FTP Settings"
    Me.FTPSettingsToolStripMenuItem.ToolTipText = "("
    '
    'LookupAndReplaceMappingToolStripMenuItem
    '
    Me.LookupAndReplaceMappingToolStripMenuItem.Name = "LookupAndReplaceMappingToolStripMenuItem"
    Me.LookupAndReplaceMappingToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
    Me.LookupAndReplaceMappingToolStripMenuItem.Text = "Lookup and Replace Mapping"
    '
    'mnuXtraSettings
    '
    Me.mnuXtraSettings.Name = "mnuXtraSettings"
    Me.mnuXtraSettings.Size = New System.Drawing.Size(247, 22)
    Me.mnuXtraSettings.Text = "Xtra Settings (Taxes, etc)"
    '
    'ViewToolStripMenuItem
    '
    Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IncreaseFontToolStripMenuItem, Me.DecreaseFontToolStripMenuItem, Me.MinimizeToSysTrayToolStripMenuItem, Me.ExpertModeToolStripMenuItem, Me.NormalModeToolStripMenuItem})
    Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
    Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
    Me.ViewToolStripMenuItem.Text = "View"
    '
    'IncreaseFontToolStripMenuItem
    '
    Me.IncreaseFontToolStripMenuItem.Name = "IncreaseFontToolStripMenuItem"
    Me.IncreaseFontToolStripMenuItem.Size = New System.Drawing.Size(290, 22)
    Me.IncreaseFontToolStripMenuItem.Text = "Increase Font"
    '
    'DecreaseFontToolStripMenuItem
    '
    Me.DecreaseFontToolStripMenuItem.Name = "DecreaseFontToolStripMenuItem"
    Me.DecreaseFontToolStripMenuItem.Size = New System.Drawing.Size(290, 22)
    Me.DecreaseFontToolStripMenuItem.Text = "Decrease Font"
    '
    'MinimizeToSysTrayToolStripMenuItem
    '
    Me.MinimizeToSysTrayToolStripMenuItem.Name = "MinimizeToSysTrayToolStripMenuItem"
    Me.MinimizeToSysTrayToolStripMenuItem.Size = New System.Drawing.Size(290, 22)
    Me.MinimizeToSysTrayToolStripMenuItem.Text = "Run in Background (Minimize to SysTray)"
    '
    'ExpertModeToolStripMenuItem
    '
    Me.ExpertModeToolStripMenuItem.Name = "ExpertModeToolStripMenuItem"
    Me.ExpertModeToolStripMenuItem.Size = New System.Drawing.Size(290, 22)
    Me.ExpertModeToolStripMenuItem.Text = "Expert Mode"
    '
    'NormalModeToolStripMenuItem
    '
    Me.NormalModeToolStripMenuItem.Name = "NormalModeToolStripMenuItem"
    Me.NormalModeToolStripMenuItem.Size = New System.Drawing.Size(290, 22)
    Me.NormalModeToolStripMenuItem.Text = "Normal (123) Mode"
    '
    'mnuTools
    '
    Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolsMappingWiz, Me.mnuToolsOptions})
    Me.mnuTools.Name = "mnuTools"
    Me.mnuTools.Size = New System.Drawing.Size(46, 20)
    Me.mnuTools.Text = "Tools"
    '
    'mnuToolsMappingWiz
    '
    Me.mnuToolsMappingWiz.Name = "mnuToolsMappingWiz"
    Me.mnuToolsMappingWiz.Size = New System.Drawing.Size(187, 22)
    Me.mnuToolsMappingWiz.Text = "Easy Mapping Wizard"
    Me.mnuToolsMappingWiz.Visible = False
    '
    'mnuToolsOptions
    '
    Me.mnuToolsOptions.Name = "mnuToolsOptions"
    Me.mnuToolsOptions.Size = New System.Drawing.Size(187, 22)
    Me.mnuToolsOptions.Text = "Options / Settings"
    '
    'mnuView
    '
    Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnuViews_0, Me._mnuViews_1, Me._mnuViews_2, Me._mnuViews_3, Me._mnuViews_4, Me._mnuViews_5, Me._mnuViews_6, Me._mnuViews_7, Me._mnuViews_8})
    Me.mnuView.Name = "mnuView"
    Me.mnuView.Size = New System.Drawing.Size(66, 20)
    Me.mnuView.Text = "View Old"
    Me.mnuView.Visible = False
    '
    'mnuLoadSamples
    '
    Me.mnuLoadSamples.Name = "mnuLoadSamples"
    Me.mnuLoadSamples.Size = New System.Drawing.Size(92, 20)
    Me.mnuLoadSamples.Text = "Load Samples"
    '
    'mnuDisconnectQB
    '
    Me.mnuDisconnectQB.Name = "mnuDisconnectQB"
    Me.mnuDisconnectQB.Size = New System.Drawing.Size(173, 20)
    Me.mnuDisconnectQB.Text = "Disconnect from QuickBooks"
    Me.mnuDisconnectQB.ToolTipText = "Disconnect From QuickBooks - Requires re-authorize to re-connect"
    '
    'mnuHelp
    '
    Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAbout, Me.mnuRegister, Me.mnuCheckForUpdate, Me.ToolStripSeparator4, Me.mnuLoadSamples2, Me.mnuGettingHelp, Me.mnuQuickOverView, Me.mnuSeeDoc, Me.mnuSeeReadMe, Me.mnuHelpSeeLog, Me.SeeReleaseNotesFromOurWebSiteToolStripMenuItem, Me.mnuSeeReleaseNotes, Me.mnuOtherOfferings, Me.mnuViewDebugLogs, Me.ToolStripSeparator6, Me.mnuTestNotification, Me.TroubleShootingToolStripMenuItem, Me.ToolStripSeparator5, Me.PayFoToolStripMenuItem, Me.BuyMeToolStripMenuItem, Me.mnuWriteReview})
    Me.mnuHelp.Name = "mnuHelp"
    Me.mnuHelp.Size = New System.Drawing.Size(44, 20)
    Me.mnuHelp.Text = "&Help"
    '
    'mnuAbout
    '
    Me.mnuAbout.Name = "mnuAbout"
    Me.mnuAbout.Size = New System.Drawing.Size(305, 22)
    Me.mnuAbout.Text = "&About"
    '
    'mnuRegister
    '
    Me.mnuRegister.Name = "mnuRegister"
    Me.mnuRegister.Size = New System.Drawing.Size(305, 22)
    Me.mnuRegister.Text = "Activate"
    '
    'mnuCheckForUpdate
    '
    Me.mnuCheckForUpdate.Name = "mnuCheckForUpdate"
    Me.mnuCheckForUpdate.Size = New System.Drawing.Size(305, 22)
    Me.mnuCheckForUpdate.Text = "Check for Update"
    '
    'ToolStripSeparator4
    '
    Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
    Me.ToolStripSeparator4.Size = New System.Drawing.Size(302, 6)
    '
    'mnuLoadSamples2
    '
    Me.mnuLoadSamples2.Name = "mnuLoadSamples2"
    Me.mnuLoadSamples2.Size = New System.Drawing.Size(305, 22)
    Me.mnuLoadSamples2.Text = "Load Samples"
    '
    'mnuGettingHelp
    '
    Me.mnuGettingHelp.Name = "mnuGettingHelp"
    Me.mnuGettingHelp.Size = New System.Drawing.Size(305, 22)
    Me.mnuGettingHelp.Text = "Getting Help"
    '
    'mnuQuickOverView
    '
    Me.mnuQuickOverView.Name = "mnuQuickOverView"
    Me.mnuQuickOverView.Size = New System.Drawing.Size(305, 22)
    Me.mnuQuickOverView.Text = "Quick Overview"
    '
    'mnuSeeDoc
    '
    Me.mnuSeeDoc.Name = "mnuSeeDoc"
    Me.mnuSeeDoc.Size = New System.Drawing.Size(305, 22)
    Me.mnuSeeDoc.Text = "See Doc (Operations.pdf)"
    '
    'mnuSeeReadMe
    '
    Me.mnuSeeReadMe.Name = "mnuSeeReadMe"
    Me.mnuSeeReadMe.Size = New System.Drawing.Size(305, 22)
    Me.mnuSeeReadMe.Text = "See Doc (ReadMe.pdf)"
    '
    'mnuHelpSeeLog
    '
    Me.mnuHelpSeeLog.Name = "mnuHelpSeeLog"
    Me.mnuHelpSeeLog.Size = New System.Drawing.Size(305, 22)
    Me.mnuHelpSeeLog.Text = "See Log (of Activity, errors, etc.)"
    '
    'SeeReleaseNotesFromOurWebSiteToolStripMenuItem
    '
    Me.SeeReleaseNotesFromOurWebSiteToolStripMenuItem.Name = "SeeReleaseNotesFromOurWebSiteToolStripMenuItem"
    Me.SeeReleaseNotesFromOurWebSiteToolStripMenuItem.Size = New System.Drawing.Size(305, 22)
    Me.SeeReleaseNotesFromOurWebSiteToolStripMenuItem.Text = "See Release Notes from our Web Site"
    '
    'mnuSeeReleaseNotes
    '
    Me.mnuSeeReleaseNotes.Name = "mnuSeeReleaseNotes"
    Me.mnuSeeReleaseNotes.Size = New System.Drawing.Size(305, 22)
    Me.mnuSeeReleaseNotes.Text = "See Release Notes on your Computer"
    '
    'mnuOtherOfferings
    '
    Me.mnuOtherOfferings.Name = "mnuOtherOfferings"
    Me.mnuOtherOfferings.Size = New System.Drawing.Size(305, 22)
    Me.mnuOtherOfferings.Text = "See other LorveTor Offerings"
    '
    'mnuViewDebugLogs
    '
    Me.mnuViewDebugLogs.Name = "mnuViewDebugLogs"
    Me.mnuViewDebugLogs.Size = New System.Drawing.Size(305, 22)
    Me.mnuViewDebugLogs.Text = "View Debug Logs"
    Me.mnuViewDebugLogs.ToolTipText = "(For Testing Only)"
    '
    'ToolStripSeparator6
    '
    Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
    Me.ToolStripSeparator6.Size = New System.Drawing.Size(302, 6)
    '
    'mnuTestNotification
    '
    Me.mnuTestNotification.Name = "mnuTestNotification"
    Me.mnuTestNotification.Size = New System.Drawing.Size(305, 22)
    Me.mnuTestNotification.Text = "Test Notifications"
    '
    'TroubleShootingToolStripMenuItem
    '
    Me.TroubleShootingToolStripMenuItem.Name = "TroubleShootingToolStripMenuItem"
    Me.TroubleShootingToolStripMenuItem.Size = New System.Drawing.Size(305, 22)
    Me.TroubleShootingToolStripMenuItem.Text = "TroubleShooting Files"
    '
    'ToolStripSeparator5
    '
    Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
    Me.ToolStripSeparator5.Size = New System.Drawing.Size(302, 6)
    '
    'PayFoToolStripMenuItem
    '
    Me.PayFoToolStripMenuItem.Name = "PayFoToolStripMenuItem"
    Me.PayFoToolStripMenuItem.Size = New System.Drawing.Size(305, 22)
    Me.PayFoToolStripMenuItem.Text = "Pay for Renewal"
    '
    'BuyMeToolStripMenuItem
    '
    Me.BuyMeToolStripMenuItem.Name = "BuyMeToolStripMenuItem"
    Me.BuyMeToolStripMenuItem.Size = New System.Drawing.Size(305, 22)
    Me.BuyMeToolStripMenuItem.Text = "Buy Me"
    '
    'mnuWriteReview
    '
    Me.mnuWriteReview.Name = "mnuWriteReview"
    Me.mnuWriteReview.Size = New System.Drawing.Size(305, 22)
    Me.mnuWriteReview.Text = "Write a Good Review on Intuit's App Center."
    '
    'pnlMappingEntityAddr
    '
    Me.pnlMappingEntityAddr.Controls.Add(Me.SSTab1)
    Me.pnlMappingEntityAddr.Location = New System.Drawing.Point(11, 27)
    Me.pnlMappingEntityAddr.Name = "pnlMappingEntityAddr"
    Me.pnlMappingEntityAddr.Size = New System.Drawing.Size(994, 596)
    Me.pnlMappingEntityAddr.TabIndex = 529
    '
    'lblBackItUp
    '
    Me.lblBackItUp.AutoSize = True
    Me.lblBackItUp.BackColor = System.Drawing.SystemColors.Control
    Me.lblBackItUp.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblBackItUp.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblBackItUp.ForeColor = System.Drawing.Color.Red
    Me.lblBackItUp.Location = New System.Drawing.Point(8, 702)
    Me.lblBackItUp.Name = "lblBackItUp"
    Me.lblBackItUp.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblBackItUp.Size = New System.Drawing.Size(183, 18)
    Me.lblBackItUp.TabIndex = 574
    Me.lblBackItUp.Text = "Don't forget to back it up"
    '
    'pnlNavigate
    '
    Me.pnlNavigate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
    Me.pnlNavigate.Controls.Add(Me.Label61)
    Me.pnlNavigate.Controls.Add(Me.lblDragDrop2)
    Me.pnlNavigate.Controls.Add(Me.chkShowFileControlDetails)
    Me.pnlNavigate.Controls.Add(Me.pnlPlacementFileStuffNormal)
    Me.pnlNavigate.Controls.Add(Me.lblExpertInstructions)
    Me.pnlNavigate.Controls.Add(Me.lblAd)
    Me.pnlNavigate.Controls.Add(Me.Label51)
    Me.pnlNavigate.Controls.Add(Me.Label52)
    Me.pnlNavigate.Controls.Add(Me.Label53)
    Me.pnlNavigate.Controls.Add(Me.Label75)
    Me.pnlNavigate.Controls.Add(Me.Label76)
    Me.pnlNavigate.Controls.Add(Me.Label77)
    Me.pnlNavigate.Controls.Add(Me.Label78)
    Me.pnlNavigate.Controls.Add(Me.cmdExpertMode)
    Me.pnlNavigate.Controls.Add(Me.cmdQB)
    Me.pnlNavigate.Controls.Add(Me.cmdNavigateGo)
    Me.pnlNavigate.Controls.Add(Me.lblNavigateFolderName)
    Me.pnlNavigate.Controls.Add(Me.lblNavigateFileName)
    Me.pnlNavigate.Controls.Add(Me.cmdNavigateBrowse)
    Me.pnlNavigate.Location = New System.Drawing.Point(1166, 27)
    Me.pnlNavigate.Name = "pnlNavigate"
    Me.pnlNavigate.Size = New System.Drawing.Size(921, 596)
    Me.pnlNavigate.TabIndex = 576
    '
    'Label61
    '
    Me.Label61.AutoSize = True
    Me.Label61.Location = New System.Drawing.Point(736, 205)
    Me.Label61.Name = "Label61"
    Me.Label61.Size = New System.Drawing.Size(64, 14)
    Me.Label61.TabIndex = 542
    Me.Label61.Text = "QuickBooks"
    '
    'chkShowFileControlDetails
    '
    Me.chkShowFileControlDetails.AutoSize = True
    Me.chkShowFileControlDetails.Location = New System.Drawing.Point(201, 199)
    Me.chkShowFileControlDetails.Name = "chkShowFileControlDetails"
    Me.chkShowFileControlDetails.Size = New System.Drawing.Size(146, 18)
    Me.chkShowFileControlDetails.TabIndex = 540
    Me.chkShowFileControlDetails.Tag = "chkShowFileControlDetails"
    Me.chkShowFileControlDetails.Text = "Show File Control Details"
    Me.chkShowFileControlDetails.UseVisualStyleBackColor = True
    '
    'pnlPlacementFileStuffNormal
    '
    Me.pnlPlacementFileStuffNormal.BackColor = System.Drawing.SystemColors.Control
    Me.pnlPlacementFileStuffNormal.Location = New System.Drawing.Point(26, 242)
    Me.pnlPlacementFileStuffNormal.Name = "pnlPlacementFileStuffNormal"
    Me.pnlPlacementFileStuffNormal.Size = New System.Drawing.Size(551, 230)
    Me.pnlPlacementFileStuffNormal.TabIndex = 539
    Me.pnlPlacementFileStuffNormal.Visible = False
    '
    'lblExpertInstructions
    '
    Me.lblExpertInstructions.AutoSize = True
    Me.lblExpertInstructions.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblExpertInstructions.Location = New System.Drawing.Point(127, 482)
    Me.lblExpertInstructions.Name = "lblExpertInstructions"
    Me.lblExpertInstructions.Size = New System.Drawing.Size(704, 44)
    Me.lblExpertInstructions.TabIndex = 536
    Me.lblExpertInstructions.Text = "Once you have completed the setup with the mappings, etc. in Expert Mode" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "you can just use this scre" & _
    "en to import."
    '
    'lblAd
    '
    Me.lblAd.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblAd.ForeColor = System.Drawing.Color.Red
    Me.lblAd.Location = New System.Drawing.Point(475, 396)
    Me.lblAd.Name = "lblAd"
    Me.lblAd.Size = New System.Drawing.Size(427, 69)
    Me.lblAd.TabIndex = 535
    Me.lblAd.Text = "lblAd"
    Me.lblAd.Visible = False
    '
    'Label51
    '
    Me.Label51.AutoSize = True
    Me.Label51.BackColor = System.Drawing.Color.Transparent
    Me.Label51.ForeColor = System.Drawing.Color.Red
    Me.Label51.Location = New System.Drawing.Point(759, 224)
    Me.Label51.Name = "Label51"
    Me.Label51.Size = New System.Drawing.Size(13, 14)
    Me.Label51.TabIndex = 15
    Me.Label51.Text = "/\" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
    '
    'Label53
    '
    Me.Label53.AutoSize = True
    Me.Label53.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label53.ForeColor = System.Drawing.Color.Red
    Me.Label53.Location = New System.Drawing.Point(670, 240)
    Me.Label53.Name = "Label53"
    Me.Label53.Size = New System.Drawing.Size(256, 88)
    Me.Label53.TabIndex = 12
    Me.Label53.Text = "3 - See Results ========> " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "You may also go into your " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "QuickBooks and view " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Recent Transactions"
    '
    'Label75
    '
    Me.Label75.AutoSize = True
    Me.Label75.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label75.ForeColor = System.Drawing.Color.Red
    Me.Label75.Location = New System.Drawing.Point(211, 55)
    Me.Label75.Name = "Label75"
    Me.Label75.Size = New System.Drawing.Size(296, 44)
    Me.Label75.TabIndex = 11
    Me.Label75.Text = "2 - Click on Import below or the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Go Import button"
    '
    'Label76
    '
    Me.Label76.AutoSize = True
    Me.Label76.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label76.ForeColor = System.Drawing.Color.Red
    Me.Label76.Location = New System.Drawing.Point(27, 30)
    Me.Label76.Name = "Label76"
    Me.Label76.Size = New System.Drawing.Size(595, 22)
    Me.Label76.TabIndex = 10
    Me.Label76.Text = "1 - Select a File or Drop and Drag a file anywhere on this screen"
    '
    'Label77
    '
    Me.Label77.AutoSize = True
    Me.Label77.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label77.Location = New System.Drawing.Point(22, 220)
    Me.Label77.Name = "Label77"
    Me.Label77.Size = New System.Drawing.Size(82, 19)
    Me.Label77.TabIndex = 9
    Me.Label77.Text = "In Folder:"
    '
    'Label78
    '
    Me.Label78.AutoSize = True
    Me.Label78.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label78.Location = New System.Drawing.Point(193, 177)
    Me.Label78.Name = "Label78"
    Me.Label78.Size = New System.Drawing.Size(154, 19)
    Me.Label78.TabIndex = 8
    Me.Label78.Text = "Selected File Name"
    '
    'lblNavigateFolderName
    '
    Me.lblNavigateFolderName.AutoSize = True
    Me.lblNavigateFolderName.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblNavigateFolderName.Location = New System.Drawing.Point(110, 220)
    Me.lblNavigateFolderName.Name = "lblNavigateFolderName"
    Me.lblNavigateFolderName.Size = New System.Drawing.Size(105, 18)
    Me.lblNavigateFolderName.TabIndex = 2
    Me.lblNavigateFolderName.Text = "none selected"
    '
    'lblNavigateFileName
    '
    Me.lblNavigateFileName.AutoSize = True
    Me.lblNavigateFileName.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblNavigateFileName.Location = New System.Drawing.Point(353, 177)
    Me.lblNavigateFileName.Name = "lblNavigateFileName"
    Me.lblNavigateFileName.Size = New System.Drawing.Size(105, 18)
    Me.lblNavigateFileName.TabIndex = 1
    Me.lblNavigateFileName.Text = "none selected"
    '
    'lblPleaseWait
    '
    Me.lblPleaseWait.AutoSize = True
    Me.lblPleaseWait.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblPleaseWait.ForeColor = System.Drawing.Color.Red
    Me.lblPleaseWait.Location = New System.Drawing.Point(294, 659)
    Me.lblPleaseWait.Name = "lblPleaseWait"
    Me.lblPleaseWait.Size = New System.Drawing.Size(347, 16)
    Me.lblPleaseWait.TabIndex = 577
    Me.lblPleaseWait.Text = "Please wait for the program to complete initialization"
    '
    'tmrLogoff
    '
    Me.tmrLogoff.Interval = 60000
    '
    'NotifyIcon1
    '
    Me.NotifyIcon1.BalloonTipText = "LorveTor's TransImporterQO"
    Me.NotifyIcon1.BalloonTipTitle = "LorveTor's TransImporterQO for Importing into QuickBooks Online"
    Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
    Me.NotifyIcon1.Text = "LorveTor's TransImporterQO"
    '
    'tmrTest
    '
    Me.tmrTest.Interval = 5000
    '
    'FSW
    '
    Me.FSW.EnableRaisingEvents = True
    Me.FSW.Filter = "*.IIF"
    '
  End Sub

End Class
