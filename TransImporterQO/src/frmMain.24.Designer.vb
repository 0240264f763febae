Partial Class frmMain
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart16()
        Me.optStopOnInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optStopOnInfo.Location = New System.Drawing.Point(16, 67)
        Me.optStopOnInfo.Name = "optStopOnInfo"
        Me.optStopOnInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optStopOnInfo.Size = New System.Drawing.Size(89, 17)
        Me.optStopOnInfo.TabIndex = 470
        Me.optStopOnInfo.TabStop = True
        Me.optStopOnInfo.Tag = "optStopOnInfo"
        Me.optStopOnInfo.Text = "Info + Higher"
        Me.optStopOnInfo.UseVisualStyleBackColor = False
        Me.cboProfiles.BackColor = System.Drawing.SystemColors.Window
        Me.cboProfiles.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboProfiles.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboProfiles.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboProfiles.Location = New System.Drawing.Point(11, 366)
        Me.cboProfiles.Name = "cboProfiles"
        Me.cboProfiles.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboProfiles.Size = New System.Drawing.Size(433, 24)
        Me.cboProfiles.Sorted = True
        Me.cboProfiles.TabIndex = 269
        Me.cboQBCountry.BackColor = System.Drawing.SystemColors.Window
        Me.cboQBCountry.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboQBCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQBCountry.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboQBCountry.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboQBCountry.Location = New System.Drawing.Point(732, 293)
        Me.cboQBCountry.Name = "cboQBCountry"
        Me.cboQBCountry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboQBCountry.Size = New System.Drawing.Size(121, 22)
        Me.cboQBCountry.TabIndex = 12
        Me.cboQBCountry.Tag = "cboQBCountry"
        Me.chkKeepDate.BackColor = System.Drawing.SystemColors.Control
        Me.chkKeepDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkKeepDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkKeepDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKeepDate.Location = New System.Drawing.Point(316, 12)
        Me.chkKeepDate.Name = "chkKeepDate"
        Me.chkKeepDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkKeepDate.Size = New System.Drawing.Size(264, 17)
        Me.chkKeepDate.TabIndex = 11
        Me.chkKeepDate.Tag = "chkKeepDate"
        Me.chkKeepDate.Text = "Keep the Date to the right over program restarts"
        Me.chkKeepDate.UseVisualStyleBackColor = False
        Me._lbl_17.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_17.Location = New System.Drawing.Point(695, 12)
        Me._lbl_17.Name = "_lbl_17"
        Me._lbl_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_17.Size = New System.Drawing.Size(155, 20)
        Me._lbl_17.TabIndex = 614
        Me._lbl_17.Text = "Transaction Date (if not in file)"
        Me._lbl_16.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_16.Location = New System.Drawing.Point(200, 72)
        Me._lbl_16.Name = "_lbl_16"
        Me._lbl_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_16.Size = New System.Drawing.Size(657, 17)
        Me._lbl_16.TabIndex = 611
        Me._lbl_16.Text = "Please note that the above drop downs will not be populated if the Bypass Intial " &
    "Query is checked on the Settings Base/Performace screen."
        Me.TabImportTypes.AutoScroll = True
        Me.TabImportTypes.BackColor = System.Drawing.SystemColors.Control
        Me.TabImportTypes.Controls.Add(Me._fraBase_1)
        Me.TabImportTypes.Location = New System.Drawing.Point(4, 22)
        Me.TabImportTypes.Name = "TabImportTypes"
        Me.TabImportTypes.Size = New System.Drawing.Size(972, 552)
        Me.TabImportTypes.TabIndex = 1
        Me.TabImportTypes.Text = "Import Types"
        Me.TabMapping.AutoScroll = True
        Me.TabMapping.BackColor = System.Drawing.SystemColors.Control
        Me.TabMapping.Controls.Add(Me._fraBase_2)
        Me.TabMapping.Controls.Add(Me._fraMappnig_1)
        Me.TabMapping.Location = New System.Drawing.Point(4, 22)
        Me.TabMapping.Name = "TabMapping"
        Me.TabMapping.Size = New System.Drawing.Size(972, 552)
        Me.TabMapping.TabIndex = 2
        Me.TabMapping.Text = "Input Mapping"
        Me._fraMappnig_1.BackColor = System.Drawing.SystemColors.Control
        Me._fraMappnig_1.Controls.Add(Me.Label28)
        Me._fraMappnig_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fraMappnig_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fraMappnig_1.Location = New System.Drawing.Point(3, 118)
        Me._fraMappnig_1.Name = "_fraMappnig_1"
        Me._fraMappnig_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraMappnig_1.Size = New System.Drawing.Size(918, 382)
        Me._fraMappnig_1.TabIndex = 16
        Me._fraMappnig_1.TabStop = False
        Me._fraMappnig_1.Text = "Trans Header  "
        Me.Label28.AutoEllipsis = True
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.SystemColors.Control
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(176, 11)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label28.Size = New System.Drawing.Size(521, 14)
        Me.Label28.TabIndex = 502
        Me.Label28.Text = "Please note that some fields common to the Entity and the Transaction will be one" &
    " or another tab - not both."
        Me.TabSettings.AutoScroll = True
        Me.TabSettings.BackColor = System.Drawing.SystemColors.Control
        Me.TabSettings.Controls.Add(Me._fraBase_3)
        Me.TabSettings.Location = New System.Drawing.Point(4, 22)
        Me.TabSettings.Name = "TabSettings"
        Me.TabSettings.Size = New System.Drawing.Size(972, 552)
        Me.TabSettings.TabIndex = 3
        Me.TabSettings.Text = "Settings"
        Me._fraBase_3.BackColor = System.Drawing.SystemColors.Control
        Me._fraBase_3.Controls.Add(Me.TabControlSettings)
        Me._fraBase_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fraBase_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fraBase_3.Location = New System.Drawing.Point(3, 4)
        Me._fraBase_3.Name = "_fraBase_3"
        Me._fraBase_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraBase_3.Size = New System.Drawing.Size(949, 548)
        Me._fraBase_3.TabIndex = 13
        Me._fraBase_3.TabStop = False
        Me.TabControlSettings.Controls.Add(Me.TabSettingsByEdition)
        Me.TabControlSettings.Controls.Add(Me.TabSettingsSpecial)
        Me.TabControlSettings.Controls.Add(Me.tabAlerts)
        Me.TabControlSettings.Controls.Add(Me.tabPControl)
        Me.TabControlSettings.Controls.Add(Me.TabPage8)
        Me.TabControlSettings.Location = New System.Drawing.Point(6, 2)
        Me.TabControlSettings.Name = "TabControlSettings"
        Me.TabControlSettings.SelectedIndex = 0
        Me.TabControlSettings.Size = New System.Drawing.Size(960, 546)
        Me.TabControlSettings.TabIndex = 618
        Me.TabSettingsByEdition.BackColor = System.Drawing.SystemColors.Control
        Me.TabSettingsByEdition.Controls.Add(Me.Panel1)
        Me.TabSettingsByEdition.Location = New System.Drawing.Point(4, 23)
        Me.TabSettingsByEdition.Name = "TabSettingsByEdition"
        Me.TabSettingsByEdition.Padding = New System.Windows.Forms.Padding(3)
        Me.TabSettingsByEdition.Size = New System.Drawing.Size(952, 519)
        Me.TabSettingsByEdition.TabIndex = 0
        Me.TabSettingsByEdition.Text = "By Edition"
        Me.Panel1.Controls.Add(Me.Label50)
        Me.Panel1.Controls.Add(Me.lstOptSettingsPlatinum)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.lstOptSettings)
        Me.Panel1.Controls.Add(Me._lbl_14)
        Me.Panel1.Controls.Add(Me.lstOptSettingsPremier)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.lstOptSettingsPro)
        Me.Panel1.Location = New System.Drawing.Point(6, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(950, 511)
        Me.Panel1.TabIndex = 617
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(372, 290)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(122, 14)
        Me.Label50.TabIndex = 618
        Me.Label50.Text = "Platinum Edition Settings"
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(372, 206)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(105, 14)
        Me.Label1.TabIndex = 614
        Me.Label1.Text = "Gold Edition Settings"
        Me.lstOptSettings.BackColor = System.Drawing.SystemColors.Window
        Me.lstOptSettings.CheckOnClick = True
        Me.lstOptSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstOptSettings.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstOptSettings.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstOptSettings.Items.AddRange(New Object() {"Reverse Signs on Amts", "Reserse Signs on Qty", "Skip Zero/Blank Price and Amount", "Skip Blank/Zero Quantities", "Skip Blank/Zero Quantities and Amounts", "Do NOT check QuickBooks Item", "Skip TAX Items", "Use Zero Tax Item if tax item included", "Create Redo File", "Use Estimate Markup X Qty", "Skip Hidden Rows", "Takes Commas out of Ref NOs", "Allow JE's with Zero Amounts", "Use Desc if Item is blank", "Item Price/Amt includes Taxes (non US)", "Match SubItems to Items", "Set To Print", "Set To Email", "Mark Pending", "DON'T Add Customer if not in QuickBooks", "DON'T Add Customer job if not in QuickBooks", "Update Customer Always", "Update Customer ONLY if the phones, fax, terms, rep changes", "Update Customer ONLY if the above or Shipping Address changes", "DON'T Add Vendor if not in QuickBooks (not checks)", "Display Results message after import", "Do NOT add Terms (Name Only)", "Do NOT add Customer Msg if not in QuickBooks", "Do NOT use absolute payment amounts", "Skip rows with Blank Amts", "Skip Blank Quantities", "Do NOT add Class if not in QuickBooks", "Do NOT add Customer Type", "Do NOT add Vendor Type", "Do NOT make Credit Amounts positive", "Do NOT add Accounts if not in QuickBooks", "DO NOT Add Employees", "Allow Blank Reference Numbers", "Do NOT add Item desc when creating items in QuickBooks", "Using Named Cells in Column Dropdowns", "Do NOT add Department/Location if not in QuickBooks", "Create Journal Entry to match FILE account with Item account", "Reverse Signs on Debit Amts", "Reverse Signs on Credit Amts", "Use Customer Shipping address if not in file or settings"})
        Me.lstOptSettings.Location = New System.Drawing.Point(6, 24)
        Me.lstOptSettings.Name = "lstOptSettings"
        Me.lstOptSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstOptSettings.Size = New System.Drawing.Size(363, 484)
        Me.lstOptSettings.TabIndex = 553
        Me.lstOptSettings.Tag = "lstOptSettings"
        Me._lbl_14.AutoSize = True
        Me._lbl_14.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_14.Location = New System.Drawing.Point(3, 9)
        Me._lbl_14.Name = "_lbl_14"
        Me._lbl_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_14.Size = New System.Drawing.Size(99, 14)
        Me._lbl_14.TabIndex = 554
        Me._lbl_14.Text = "General Settings"
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(383, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(110, 14)
        Me.Label3.TabIndex = 616
        Me.Label3.Text = "Silver Edition Settings"
        Me.TabSettingsSpecial.BackColor = System.Drawing.SystemColors.Control
        Me.TabSettingsSpecial.Controls.Add(Me.Panel2)
        Me.TabSettingsSpecial.Location = New System.Drawing.Point(4, 23)
        Me.TabSettingsSpecial.Name = "TabSettingsSpecial"
        Me.TabSettingsSpecial.Padding = New System.Windows.Forms.Padding(3)
        Me.TabSettingsSpecial.Size = New System.Drawing.Size(952, 519)
        Me.TabSettingsSpecial.TabIndex = 1
        Me.TabSettingsSpecial.Text = "Credits/Refunds/Special"
        Me.Panel2.Controls.Add(Me.Label59)
        Me.Panel2.Controls.Add(Me.txtAccntSep)
        Me.Panel2.Controls.Add(Me.fraNextNumber)
        Me.Panel2.Controls.Add(Me.grpRefundSettings)
        Me.Panel2.Controls.Add(Me._fraSettings_2)
        Me.Panel2.Location = New System.Drawing.Point(7, 9)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(836, 573)
        Me.Panel2.TabIndex = 0
        Me._fraSettings_2.BackColor = System.Drawing.SystemColors.Control
        Me._fraSettings_2.Controls.Add(Me.chkCustomerNameReverse)
        Me._fraSettings_2.Controls.Add(Me.cboUOMSetNames)
        Me._fraSettings_2.Controls.Add(Me._lbl_15)
        Me._fraSettings_2.Controls.Add(Me.chkRemoveCommasSpaces)
        Me._fraSettings_2.Controls.Add(Me.chkConsolidatedInputNO)
        Me._fraSettings_2.Controls.Add(Me._chks_18)
        Me._fraSettings_2.Controls.Add(Me.chkAmtIncludesTaxes)
        Me._fraSettings_2.Controls.Add(Me._chks_2)
        Me._fraSettings_2.Controls.Add(Me.cboShipMethod)
        Me._fraSettings_2.Controls.Add(Me.chkAddMethods)
        Me._fraSettings_2.Controls.Add(Me.chkAddTerms)
        Me._fraSettings_2.Controls.Add(Me._lbl_36)
        Me._fraSettings_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fraSettings_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fraSettings_2.Location = New System.Drawing.Point(398, 17)
        Me._fraSettings_2.Name = "_fraSettings_2"
        Me._fraSettings_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraSettings_2.Size = New System.Drawing.Size(208, 327)
        Me._fraSettings_2.TabIndex = 566
        Me._fraSettings_2.TabStop = False
        Me._fraSettings_2.Text = "Special Settings"
        Me.cboUOMSetNames.BackColor = System.Drawing.SystemColors.Window
        Me.cboUOMSetNames.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboUOMSetNames.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboUOMSetNames.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboUOMSetNames.Location = New System.Drawing.Point(2, 182)
        Me.cboUOMSetNames.Name = "cboUOMSetNames"
        Me.cboUOMSetNames.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboUOMSetNames.Size = New System.Drawing.Size(189, 22)
        Me.cboUOMSetNames.TabIndex = 580
        Me.cboUOMSetNames.Visible = False
        Me._lbl_15.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_15.Location = New System.Drawing.Point(2, 166)
        Me._lbl_15.Name = "_lbl_15"
        Me._lbl_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_15.Size = New System.Drawing.Size(177, 17)
        Me._lbl_15.TabIndex = 581
        Me._lbl_15.Text = "UOM Set Names"
        Me._lbl_15.Visible = False
        Me._lbl_36.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_36.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_36.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_36.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_36.Location = New System.Drawing.Point(6, 50)
        Me._lbl_36.Name = "_lbl_36"
        Me._lbl_36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_36.Size = New System.Drawing.Size(193, 17)
        Me._lbl_36.TabIndex = 571
        Me._lbl_36.Text = "Use Below Ship Method if not supplied"
        Me.tabAlerts.BackColor = System.Drawing.SystemColors.Control
        Me.tabAlerts.Controls.Add(Me.grpEmailNotifications)
        Me.tabAlerts.Location = New System.Drawing.Point(4, 23)
        Me.tabAlerts.Name = "tabAlerts"
        Me.tabAlerts.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAlerts.Size = New System.Drawing.Size(952, 519)
        Me.tabAlerts.TabIndex = 2
        Me.tabAlerts.Text = "Notifications/Alerts"
        Me.grpEmailNotifications.Controls.Add(Me.GroupBox13)
        Me.grpEmailNotifications.Controls.Add(Me.grpNotifications)
        Me.grpEmailNotifications.Location = New System.Drawing.Point(6, 6)
        Me.grpEmailNotifications.Name = "grpEmailNotifications"
        Me.grpEmailNotifications.Size = New System.Drawing.Size(913, 498)
        Me.grpEmailNotifications.TabIndex = 14
        Me.grpNotifications.Controls.Add(Me.lstOptNotificationsWhen)
        Me.grpNotifications.Controls.Add(Me.chkNotificationsByEmail)
        Me.grpNotifications.Controls.Add(Me.chkNotificationsByBallon)
        Me.grpNotifications.Controls.Add(Me.chkNotificationsByNotifications)
        Me.grpNotifications.Location = New System.Drawing.Point(15, 12)
        Me.grpNotifications.Name = "grpNotifications"
        Me.grpNotifications.Size = New System.Drawing.Size(721, 105)
        Me.grpNotifications.TabIndex = 0
        Me.grpNotifications.TabStop = False
        Me.grpNotifications.Text = "Notification are used at various places on the Windows Screen"
        Me.tabPControl.BackColor = System.Drawing.SystemColors.Control
        Me.tabPControl.Controls.Add(Me.grpThrottle)
        Me.tabPControl.Controls.Add(Me.fraInputFileDisposition)
        Me.tabPControl.Controls.Add(Me.fraFolderMonitoring)
        Me.tabPControl.Location = New System.Drawing.Point(4, 23)
        Me.tabPControl.Name = "tabPControl"
        Me.tabPControl.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPControl.Size = New System.Drawing.Size(952, 519)
        Me.tabPControl.TabIndex = 3
        Me.tabPControl.Text = "Control"
        Me.fraInputFileDisposition.BackColor = System.Drawing.SystemColors.Control
        Me.fraInputFileDisposition.Controls.Add(Me.chkDispDontOverwrite)
        Me.fraInputFileDisposition.Controls.Add(Me.optDispRenameFileWithPrefix)
        Me.fraInputFileDisposition.Controls.Add(Me.txtDispRenameFileWithPrefix)
        Me.fraInputFileDisposition.Controls.Add(Me.optDispRenameFileWithPrefixDT)
        Me.fraInputFileDisposition.Controls.Add(Me.optDispRenameFileDont)
        Me.fraInputFileDisposition.Controls.Add(Me.optDispRenameFile)
        Me.fraInputFileDisposition.Controls.Add(Me.optDispDeleteFile)
        Me.fraInputFileDisposition.Controls.Add(Me.optDispMoveFile)
        Me.fraInputFileDisposition.Controls.Add(Me.txtDispMoveToFolder)
        Me.fraInputFileDisposition.Controls.Add(Me.optDispRenameFileDone)
        Me.fraInputFileDisposition.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraInputFileDisposition.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraInputFileDisposition.Location = New System.Drawing.Point(15, 14)
        Me.fraInputFileDisposition.Name = "fraInputFileDisposition"
        Me.fraInputFileDisposition.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraInputFileDisposition.Size = New System.Drawing.Size(428, 295)
        Me.fraInputFileDisposition.TabIndex = 295
        Me.fraInputFileDisposition.TabStop = False
        Me.fraInputFileDisposition.Text = "Import File Disposition"
        Me.optDispRenameFileWithPrefix.AutoSize = True
        Me.optDispRenameFileWithPrefix.BackColor = System.Drawing.SystemColors.Control
        Me.optDispRenameFileWithPrefix.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDispRenameFileWithPrefix.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDispRenameFileWithPrefix.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDispRenameFileWithPrefix.Location = New System.Drawing.Point(178, 39)
        Me.optDispRenameFileWithPrefix.Name = "optDispRenameFileWithPrefix"
        Me.optDispRenameFileWithPrefix.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDispRenameFileWithPrefix.Size = New System.Drawing.Size(138, 18)
        Me.optDispRenameFileWithPrefix.TabIndex = 290
        Me.optDispRenameFileWithPrefix.TabStop = True
        Me.optDispRenameFileWithPrefix.Tag = "optDispRenameFileWithPrefix"
        Me.optDispRenameFileWithPrefix.Text = "Rename File With Prefix"
        Me.optDispRenameFileWithPrefix.UseVisualStyleBackColor = False
        Me.txtDispRenameFileWithPrefix.AcceptsReturn = True
        Me.txtDispRenameFileWithPrefix.BackColor = System.Drawing.SystemColors.Window
        Me.txtDispRenameFileWithPrefix.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDispRenameFileWithPrefix.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDispRenameFileWithPrefix.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDispRenameFileWithPrefix.Location = New System.Drawing.Point(332, 37)
        Me.txtDispRenameFileWithPrefix.MaxLength = 0
        Me.txtDispRenameFileWithPrefix.Name = "txtDispRenameFileWithPrefix"
        Me.txtDispRenameFileWithPrefix.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDispRenameFileWithPrefix.Size = New System.Drawing.Size(49, 20)
        Me.txtDispRenameFileWithPrefix.TabIndex = 289
        Me.txtDispRenameFileWithPrefix.Tag = "txtDispRenameFileWithPrefix"
        Me.txtDispRenameFileWithPrefix.Text = "~"
        Me.optDispRenameFileWithPrefixDT.BackColor = System.Drawing.SystemColors.Control
        Me.optDispRenameFileWithPrefixDT.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDispRenameFileWithPrefixDT.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDispRenameFileWithPrefixDT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDispRenameFileWithPrefixDT.Location = New System.Drawing.Point(178, 63)
        Me.optDispRenameFileWithPrefixDT.Name = "optDispRenameFileWithPrefixDT"
        Me.optDispRenameFileWithPrefixDT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDispRenameFileWithPrefixDT.Size = New System.Drawing.Size(203, 33)
        Me.optDispRenameFileWithPrefixDT.TabIndex = 288
        Me.optDispRenameFileWithPrefixDT.TabStop = True
        Me.optDispRenameFileWithPrefixDT.Tag = "optDispRenameFileWithPrefixDT"
        Me.optDispRenameFileWithPrefixDT.Text = "Rename File With Prefix and date_time"
        Me.optDispRenameFileWithPrefixDT.UseVisualStyleBackColor = False
        Me.optDispDeleteFile.AutoSize = True
        Me.optDispDeleteFile.BackColor = System.Drawing.SystemColors.Control
        Me.optDispDeleteFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDispDeleteFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDispDeleteFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDispDeleteFile.Location = New System.Drawing.Point(178, 104)
        Me.optDispDeleteFile.Name = "optDispDeleteFile"
        Me.optDispDeleteFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDispDeleteFile.Size = New System.Drawing.Size(74, 18)
        Me.optDispDeleteFile.TabIndex = 285
        Me.optDispDeleteFile.TabStop = True
        Me.optDispDeleteFile.Tag = "optDispDeleteFile"
        Me.optDispDeleteFile.Text = "Delete File"
        Me.optDispDeleteFile.UseVisualStyleBackColor = False
        Me.optDispMoveFile.AutoSize = True
        Me.optDispMoveFile.BackColor = System.Drawing.SystemColors.Control
        Me.optDispMoveFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDispMoveFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDispMoveFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDispMoveFile.Location = New System.Drawing.Point(8, 127)
        Me.optDispMoveFile.Name = "optDispMoveFile"
        Me.optDispMoveFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDispMoveFile.Size = New System.Drawing.Size(82, 18)
        Me.optDispMoveFile.TabIndex = 284
        Me.optDispMoveFile.TabStop = True
        Me.optDispMoveFile.Tag = "optDispMoveFile"
        Me.optDispMoveFile.Text = "Move File to"
        Me.optDispMoveFile.UseVisualStyleBackColor = False
        Me.txtDispMoveToFolder.AcceptsReturn = True
        Me.txtDispMoveToFolder.BackColor = System.Drawing.SystemColors.Window
        Me.txtDispMoveToFolder.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDispMoveToFolder.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDispMoveToFolder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDispMoveToFolder.Location = New System.Drawing.Point(6, 149)
        Me.txtDispMoveToFolder.MaxLength = 0
        Me.txtDispMoveToFolder.Name = "txtDispMoveToFolder"
        Me.txtDispMoveToFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDispMoveToFolder.Size = New System.Drawing.Size(395, 20)
        Me.txtDispMoveToFolder.TabIndex = 283
        Me.txtDispMoveToFolder.Tag = "txtDispMoveToFolder"
        Me.optDispRenameFileDone.AutoSize = True
        Me.optDispRenameFileDone.BackColor = System.Drawing.SystemColors.Control
        Me.optDispRenameFileDone.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDispRenameFileDone.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDispRenameFileDone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDispRenameFileDone.Location = New System.Drawing.Point(8, 39)
        Me.optDispRenameFileDone.Name = "optDispRenameFileDone"
        Me.optDispRenameFileDone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDispRenameFileDone.Size = New System.Drawing.Size(157, 18)
        Me.optDispRenameFileDone.TabIndex = 282
        Me.optDispRenameFileDone.TabStop = True
        Me.optDispRenameFileDone.Tag = "optDispRenameFileDone"
        Me.optDispRenameFileDone.Text = "Rename to extension DONE"
        Me.optDispRenameFileDone.UseVisualStyleBackColor = False
        Me.fraFolderMonitoring.BackColor = System.Drawing.SystemColors.Control
        Me.fraFolderMonitoring.Controls.Add(Me.Label106)
        Me.fraFolderMonitoring.Controls.Add(Me.nupFolderMonStaleSecs)
        Me.fraFolderMonitoring.Controls.Add(Me.chkFolderMonitoringActiveFTP)
        Me.fraFolderMonitoring.Controls.Add(Me._Frame3_2)
        Me.fraFolderMonitoring.Controls.Add(Me.txtFolderMonitoringSecs)
        Me.fraFolderMonitoring.Controls.Add(Me.chkFolderMonitoringActive)
        Me.fraFolderMonitoring.Controls.Add(Me.Label105)
        Me.fraFolderMonitoring.Controls.Add(Me._lbl_18)
        Me.fraFolderMonitoring.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraFolderMonitoring.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraFolderMonitoring.Location = New System.Drawing.Point(552, 14)
        Me.fraFolderMonitoring.Name = "fraFolderMonitoring"
        Me.fraFolderMonitoring.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraFolderMonitoring.Size = New System.Drawing.Size(355, 295)
        Me.fraFolderMonitoring.TabIndex = 294
        Me.fraFolderMonitoring.TabStop = False
        Me.fraFolderMonitoring.Text = "Folder Monitoring - Gold Edition or Better"
        Me.Label106.AutoSize = True
        Me.Label106.BackColor = System.Drawing.SystemColors.Control
        Me.Label106.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label106.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label106.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label106.Location = New System.Drawing.Point(16, 220)
        Me.Label106.Name = "Label106"
        Me.Label106.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label106.Size = New System.Drawing.Size(89, 28)
        Me.Label106.TabIndex = 396
        Me.Label106.Text = "Folder Monitoring" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Stale Seconds"
        Me._Frame3_2.BackColor = System.Drawing.SystemColors.Control
        Me._Frame3_2.Controls.Add(Me.optStopOnInfoMonitoring)
        Me._Frame3_2.Controls.Add(Me.optStopOnNoneMonitoring)
        Me._Frame3_2.Controls.Add(Me.optStopOnAlMonitoring)
        Me._Frame3_2.Controls.Add(Me.optStopOnWarningMonitoring)
        Me._Frame3_2.Controls.Add(Me.optStopOnErrorMonitoring)
        Me._Frame3_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Frame3_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Frame3_2.Location = New System.Drawing.Point(16, 88)
        Me._Frame3_2.Name = "_Frame3_2"
        Me._Frame3_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame3_2.Size = New System.Drawing.Size(121, 113)
        Me._Frame3_2.TabIndex = 294
        Me._Frame3_2.TabStop = False
        Me._Frame3_2.Text = "Stop On Error Level"
        Me.optStopOnInfoMonitoring.BackColor = System.Drawing.SystemColors.Control
        Me.optStopOnInfoMonitoring.Cursor = System.Windows.Forms.Cursors.Default
        Me.optStopOnInfoMonitoring.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optStopOnInfoMonitoring.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optStopOnInfoMonitoring.Location = New System.Drawing.Point(8, 64)
        Me.optStopOnInfoMonitoring.Name = "optStopOnInfoMonitoring"
        Me.optStopOnInfoMonitoring.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optStopOnInfoMonitoring.Size = New System.Drawing.Size(89, 17)
        Me.optStopOnInfoMonitoring.TabIndex = 299
        Me.optStopOnInfoMonitoring.TabStop = True
        Me.optStopOnInfoMonitoring.Tag = "optStopOnInfoMonitoring"
        Me.optStopOnInfoMonitoring.Text = "Info"
        Me.optStopOnInfoMonitoring.UseVisualStyleBackColor = False
        Me.optStopOnNoneMonitoring.BackColor = System.Drawing.SystemColors.Control
        Me.optStopOnNoneMonitoring.Cursor = System.Windows.Forms.Cursors.Default
        Me.optStopOnNoneMonitoring.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optStopOnNoneMonitoring.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optStopOnNoneMonitoring.Location = New System.Drawing.Point(8, 80)
        Me.optStopOnNoneMonitoring.Name = "optStopOnNoneMonitoring"
        Me.optStopOnNoneMonitoring.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optStopOnNoneMonitoring.Size = New System.Drawing.Size(73, 17)
        Me.optStopOnNoneMonitoring.TabIndex = 298
        Me.optStopOnNoneMonitoring.TabStop = True
        Me.optStopOnNoneMonitoring.Tag = "optStopOnNoneMonitoring"
        Me.optStopOnNoneMonitoring.Text = "None"
        Me.optStopOnNoneMonitoring.UseVisualStyleBackColor = False
        Me.optStopOnAlMonitoring.BackColor = System.Drawing.SystemColors.Control
        Me.optStopOnAlMonitoring.Checked = True
        Me.optStopOnAlMonitoring.Cursor = System.Windows.Forms.Cursors.Default
        Me.optStopOnAlMonitoring.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optStopOnAlMonitoring.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optStopOnAlMonitoring.Location = New System.Drawing.Point(8, 16)
        Me.optStopOnAlMonitoring.Name = "optStopOnAlMonitoring"
        Me.optStopOnAlMonitoring.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optStopOnAlMonitoring.Size = New System.Drawing.Size(81, 17)
        Me.optStopOnAlMonitoring.TabIndex = 297
        Me.optStopOnAlMonitoring.TabStop = True
        Me.optStopOnAlMonitoring.Tag = "optStopOnAlMonitoringl"
        Me.optStopOnAlMonitoring.Text = "All"
        Me.optStopOnAlMonitoring.UseVisualStyleBackColor = False
        Me.optStopOnWarningMonitoring.BackColor = System.Drawing.SystemColors.Control
        Me.optStopOnWarningMonitoring.Cursor = System.Windows.Forms.Cursors.Default
        Me.optStopOnWarningMonitoring.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optStopOnWarningMonitoring.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optStopOnWarningMonitoring.Location = New System.Drawing.Point(8, 48)
        Me.optStopOnWarningMonitoring.Name = "optStopOnWarningMonitoring"
        Me.optStopOnWarningMonitoring.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optStopOnWarningMonitoring.Size = New System.Drawing.Size(105, 17)
        Me.optStopOnWarningMonitoring.TabIndex = 296
        Me.optStopOnWarningMonitoring.TabStop = True
        Me.optStopOnWarningMonitoring.Tag = "optStopOnWarningMonitoring"
        Me.optStopOnWarningMonitoring.Text = "Warning + Higher"
        Me.optStopOnWarningMonitoring.UseVisualStyleBackColor = False
        Me.optStopOnErrorMonitoring.BackColor = System.Drawing.SystemColors.Control
        Me.optStopOnErrorMonitoring.Cursor = System.Windows.Forms.Cursors.Default
        Me.optStopOnErrorMonitoring.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optStopOnErrorMonitoring.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optStopOnErrorMonitoring.Location = New System.Drawing.Point(8, 32)
        Me.optStopOnErrorMonitoring.Name = "optStopOnErrorMonitoring"
        Me.optStopOnErrorMonitoring.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optStopOnErrorMonitoring.Size = New System.Drawing.Size(89, 17)
        Me.optStopOnErrorMonitoring.TabIndex = 295
        Me.optStopOnErrorMonitoring.TabStop = True
        Me.optStopOnErrorMonitoring.Tag = "optStopOnErrorMonitoring"
        Me.optStopOnErrorMonitoring.Text = "Error only"
        Me.optStopOnErrorMonitoring.UseVisualStyleBackColor = False
        Me.Label105.AutoSize = True
        Me.Label105.BackColor = System.Drawing.SystemColors.Control
        Me.Label105.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label105.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label105.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label105.Location = New System.Drawing.Point(24, 72)
        Me.Label105.Name = "Label105"
        Me.Label105.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label105.Size = New System.Drawing.Size(206, 14)
        Me.Label105.TabIndex = 301
        Me.Label105.Text = "Use this Error Stop level when Monitoring"
        Me.TabPage8.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage8.Location = New System.Drawing.Point(4, 23)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(952, 519)
        Me.TabPage8.TabIndex = 4
        Me.TabPage8.Text = "TabPage8"
        Me.TabSettings2.BackColor = System.Drawing.SystemColors.Control
        Me.TabSettings2.Location = New System.Drawing.Point(4, 22)
        Me.TabSettings2.Name = "TabSettings2"
        Me.TabSettings2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabSettings2.Size = New System.Drawing.Size(972, 552)
        Me.TabSettings2.TabIndex = 17
        Me.TabSettings2.Text = "Tab Settings2"
        Me.TabMultiTrans.AutoScroll = True
        Me.TabMultiTrans.BackColor = System.Drawing.SystemColors.Control
        Me.TabMultiTrans.Controls.Add(Me._fraBase_8)
        Me.TabMultiTrans.Location = New System.Drawing.Point(4, 22)
        Me.TabMultiTrans.Name = "TabMultiTrans"
        Me.TabMultiTrans.Size = New System.Drawing.Size(972, 552)
        Me.TabMultiTrans.TabIndex = 8
        Me.TabMultiTrans.Text = "Multiple Trans"
        Me._fraBase_8.BackColor = System.Drawing.SystemColors.Control
        Me._fraBase_8.Controls.Add(Me.lstOptDyna)
        Me._fraBase_8.Controls.Add(Me._cboCol_51)
        Me._fraBase_8.Controls.Add(Me._lbl_66)
        Me._fraBase_8.Controls.Add(Me._Frame2_2)
        Me._fraBase_8.Controls.Add(Me._fraBase_8x)
        Me._fraBase_8.Location = New System.Drawing.Point(10, 14)
        Me._fraBase_8.Name = "_fraBase_8"
        Me._fraBase_8.Size = New System.Drawing.Size(942, 528)
        Me._fraBase_8.TabIndex = 265
        Me._fraBase_8.TabStop = False
        Me.lstOptDyna.BackColor = System.Drawing.SystemColors.Window
        Me.lstOptDyna.CheckOnClick = True
        Me.lstOptDyna.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstOptDyna.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstOptDyna.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstOptDyna.Items.AddRange(New Object() {"Blank is Previous", "Error if not found above", "Numericic compares for above contains values"})
        Me.lstOptDyna.Location = New System.Drawing.Point(6, 282)
        Me.lstOptDyna.Name = "lstOptDyna"
        Me.lstOptDyna.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstOptDyna.Size = New System.Drawing.Size(345, 49)
        Me.lstOptDyna.TabIndex = 407
        Me.lstOptDyna.Tag = "lstOptDyna"
        Me._lbl_66.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_66.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_66.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_66.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_66.Location = New System.Drawing.Point(75, 19)
        Me._lbl_66.Name = "_lbl_66"
        Me._lbl_66.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_66.Size = New System.Drawing.Size(617, 25)
        Me._lbl_66.TabIndex = 264
        Me._lbl_66.Text = "Trans Type Default Column (must be specified to enable) - Gold Edition or Better"
        Me._Frame2_2.BackColor = System.Drawing.SystemColors.Control
        Me._Frame2_2.Controls.Add(Me._cboDynaTrnsClass_5)
        Me._Frame2_2.Controls.Add(Me._cboDynaTrnsClass_4)
        Me._Frame2_2.Controls.Add(Me._cboDynaTrnsClass_3)
        Me._Frame2_2.Controls.Add(Me._cboDynaTrnsClass_2)
        Me._Frame2_2.Controls.Add(Me._cboDynaTrnsClass_1)
        Me._Frame2_2.Controls.Add(Me._cboDynaTrnsClass_0)
        Me._Frame2_2.Controls.Add(Me._cboDynaTemplate_0)
        Me._Frame2_2.Controls.Add(Me._cboDynaTemplate_1)
        Me._Frame2_2.Controls.Add(Me._cboDynaTemplate_2)
        Me._Frame2_2.Controls.Add(Me._cboDynaTemplate_3)
        Me._Frame2_2.Controls.Add(Me._cboDynaTemplate_4)
        Me._Frame2_2.Controls.Add(Me._cboDynaTemplate_5)
        Me._Frame2_2.Controls.Add(Me._lblTrnsType_0)
        Me._Frame2_2.Controls.Add(Me._lblTrnsType_1)
        Me._Frame2_2.Controls.Add(Me._lblTrnsType_2)
        Me._Frame2_2.Controls.Add(Me._lblTrnsType_3)
        Me._Frame2_2.Controls.Add(Me._lblTrnsType_4)
        Me._Frame2_2.Controls.Add(Me._lbl_63)
        Me._Frame2_2.Controls.Add(Me._lblTrnsType_5)
        Me._Frame2_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Frame2_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Frame2_2.Location = New System.Drawing.Point(366, 282)
        Me._Frame2_2.Name = "_Frame2_2"
        Me._Frame2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame2_2.Size = New System.Drawing.Size(553, 104)
        Me._Frame2_2.TabIndex = 130
        Me._Frame2_2.TabStop = False
        Me._Frame2_2.Text = "For Transaction            Classes  "
        Me._cboDynaTrnsClass_5.BackColor = System.Drawing.SystemColors.Window
        Me._cboDynaTrnsClass_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboDynaTrnsClass_5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboDynaTrnsClass_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboDynaTrnsClass_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboDynaTrnsClass_5.Location = New System.Drawing.Point(352, 36)
        Me._cboDynaTrnsClass_5.Name = "_cboDynaTrnsClass_5"
        Me._cboDynaTrnsClass_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboDynaTrnsClass_5.Size = New System.Drawing.Size(169, 22)
        Me._cboDynaTrnsClass_5.TabIndex = 331
        Me._cboDynaTrnsClass_5.Tag = "cboDynaTrnsClass"
        Me._cboDynaTrnsClass_4.BackColor = System.Drawing.SystemColors.Window
        Me._cboDynaTrnsClass_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboDynaTrnsClass_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboDynaTrnsClass_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboDynaTrnsClass_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboDynaTrnsClass_4.Location = New System.Drawing.Point(352, 12)
        Me._cboDynaTrnsClass_4.Name = "_cboDynaTrnsClass_4"
        Me._cboDynaTrnsClass_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboDynaTrnsClass_4.Size = New System.Drawing.Size(169, 22)
        Me._cboDynaTrnsClass_4.TabIndex = 330
        Me._cboDynaTrnsClass_4.Tag = "cboDynaTrnsClass"
        Me._cboDynaTrnsClass_3.BackColor = System.Drawing.SystemColors.Window
        Me._cboDynaTrnsClass_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboDynaTrnsClass_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboDynaTrnsClass_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboDynaTrnsClass_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboDynaTrnsClass_3.Location = New System.Drawing.Point(82, 67)
        Me._cboDynaTrnsClass_3.Name = "_cboDynaTrnsClass_3"
        Me._cboDynaTrnsClass_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboDynaTrnsClass_3.Size = New System.Drawing.Size(169, 22)
        Me._cboDynaTrnsClass_3.TabIndex = 329
        Me._cboDynaTrnsClass_3.Tag = "cboDynaTrnsClass"
        Me._cboDynaTrnsClass_2.BackColor = System.Drawing.SystemColors.Window
        Me._cboDynaTrnsClass_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboDynaTrnsClass_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboDynaTrnsClass_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboDynaTrnsClass_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboDynaTrnsClass_2.Location = New System.Drawing.Point(368, 61)
        Me._cboDynaTrnsClass_2.Name = "_cboDynaTrnsClass_2"
        Me._cboDynaTrnsClass_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboDynaTrnsClass_2.Size = New System.Drawing.Size(169, 22)
        Me._cboDynaTrnsClass_2.TabIndex = 328
        Me._cboDynaTrnsClass_2.Tag = "cboDynaTrnsClass"
        Me._cboDynaTrnsClass_2.Visible = False
        Me._cboDynaTrnsClass_1.BackColor = System.Drawing.SystemColors.Window
        Me._cboDynaTrnsClass_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboDynaTrnsClass_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboDynaTrnsClass_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboDynaTrnsClass_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboDynaTrnsClass_1.Location = New System.Drawing.Point(82, 39)
        Me._cboDynaTrnsClass_1.Name = "_cboDynaTrnsClass_1"
        Me._cboDynaTrnsClass_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboDynaTrnsClass_1.Size = New System.Drawing.Size(169, 22)
        Me._cboDynaTrnsClass_1.TabIndex = 327
        Me._cboDynaTrnsClass_1.Tag = "cboDynaTrnsClass"
        Me._cboDynaTrnsClass_0.BackColor = System.Drawing.SystemColors.Window
        Me._cboDynaTrnsClass_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboDynaTrnsClass_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboDynaTrnsClass_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboDynaTrnsClass_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cboDynaTrnsClass_0.Location = New System.Drawing.Point(82, 15)
        Me._cboDynaTrnsClass_0.Name = "_cboDynaTrnsClass_0"
        Me._cboDynaTrnsClass_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboDynaTrnsClass_0.Size = New System.Drawing.Size(169, 22)
        Me._cboDynaTrnsClass_0.TabIndex = 326
        Me._cboDynaTrnsClass_0.Tag = "cboDynaTrnsClass"
        Me._lblTrnsType_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblTrnsType_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTrnsType_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTrnsType_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblTrnsType_0.Location = New System.Drawing.Point(6, 18)
        Me._lblTrnsType_0.Name = "_lblTrnsType_0"
        Me._lblTrnsType_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTrnsType_0.Size = New System.Drawing.Size(81, 17)
        Me._lblTrnsType_0.TabIndex = 143
        Me._lblTrnsType_0.Text = "Invoice"
        Me._lblTrnsType_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblTrnsType_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTrnsType_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTrnsType_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblTrnsType_1.Location = New System.Drawing.Point(6, 42)
        Me._lblTrnsType_1.Name = "_lblTrnsType_1"
        Me._lblTrnsType_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTrnsType_1.Size = New System.Drawing.Size(81, 17)
        Me._lblTrnsType_1.TabIndex = 142
        Me._lblTrnsType_1.Text = "Sales Receipt"
        Me._lblTrnsType_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblTrnsType_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTrnsType_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTrnsType_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblTrnsType_2.Location = New System.Drawing.Point(309, 61)
        Me._lblTrnsType_2.Name = "_lblTrnsType_2"
        Me._lblTrnsType_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTrnsType_2.Size = New System.Drawing.Size(81, 17)
        Me._lblTrnsType_2.TabIndex = 141
        Me._lblTrnsType_2.Text = "Sales Order"
        Me._lblTrnsType_2.Visible = False
        Me._lblTrnsType_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblTrnsType_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTrnsType_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTrnsType_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblTrnsType_3.Location = New System.Drawing.Point(6, 70)
        Me._lblTrnsType_3.Name = "_lblTrnsType_3"
        Me._lblTrnsType_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTrnsType_3.Size = New System.Drawing.Size(81, 17)
        Me._lblTrnsType_3.TabIndex = 140
        Me._lblTrnsType_3.Text = "Estimate"
        Me._lblTrnsType_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblTrnsType_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTrnsType_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTrnsType_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblTrnsType_4.Location = New System.Drawing.Point(288, 15)
        Me._lblTrnsType_4.Name = "_lblTrnsType_4"
        Me._lblTrnsType_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTrnsType_4.Size = New System.Drawing.Size(81, 17)
        Me._lblTrnsType_4.TabIndex = 139
        Me._lblTrnsType_4.Text = "Credit Memo"
        Me._lbl_63.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_63.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_63.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_63.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_63.Location = New System.Drawing.Point(154, 39)
        Me._lbl_63.Name = "_lbl_63"
        Me._lbl_63.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_63.Size = New System.Drawing.Size(49, 17)
        Me._lbl_63.TabIndex = 138
        Me._lblTrnsType_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblTrnsType_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTrnsType_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTrnsType_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblTrnsType_5.Location = New System.Drawing.Point(288, 39)
        Me._lblTrnsType_5.Name = "_lblTrnsType_5"
        Me._lblTrnsType_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTrnsType_5.Size = New System.Drawing.Size(81, 17)
        Me._lblTrnsType_5.TabIndex = 137
        Me._lblTrnsType_5.Text = "Purchase Order"
        Me._fraBase_8x.BackColor = System.Drawing.SystemColors.Control
        Me._fraBase_8x.Controls.Add(Me.cmdMultiReset)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsType_0)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsType_1)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsType_2)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsType_3)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsType_4)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsType_5)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsType_6)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsType_7)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsType_8)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsType_9)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsType_10)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsType_11)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsType_12)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsType_13)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsType_14)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsType_15)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsTypeCol_0)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsTypeCol_1)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsTypeCol_2)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsTypeCol_3)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsTypeCol_4)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsTypeCol_5)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsTypeCol_6)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsTypeCol_7)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsTypeCol_8)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsTypeCol_9)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsTypeCol_10)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsTypeCol_11)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsTypeCol_12)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsTypeCol_13)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsTypeCol_14)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsTypeCol_15)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsTypeIf_0)
        Me._fraBase_8x.Controls.Add(Me._cboTrnsTypeIf_1)
    End Sub
#End Region
End Class
