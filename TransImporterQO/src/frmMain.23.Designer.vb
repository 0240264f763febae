Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart15()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.GroupBox13.Controls.Add(Me.chkAlertEmailActive)
        Me.GroupBox13.Controls.Add(Me.Label43)
        Me.GroupBox13.Controls.Add(Me.cmdEmailTest)
        Me.GroupBox13.Controls.Add(Me.txtEmailFrom)
        Me.GroupBox13.Controls.Add(Me.chkEmailSSL)
        Me.GroupBox13.Controls.Add(Me.Label44)
        Me.GroupBox13.Controls.Add(Me.txtEmailSMTPport)
        Me.GroupBox13.Controls.Add(Me.txtEmailTo)
        Me.GroupBox13.Controls.Add(Me.Label83)
        Me.GroupBox13.Controls.Add(Me.Label54)
        Me.GroupBox13.Controls.Add(Me.txtEmailSMTPhost)
        Me.GroupBox13.Controls.Add(Me.txtEmailUser)
        Me.GroupBox13.Controls.Add(Me.Label55)
        Me.GroupBox13.Controls.Add(Me.Label56)
        Me.GroupBox13.Controls.Add(Me.txtEmailPassword)
        Me.GroupBox13.Location = New System.Drawing.Point(15, 169)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(910, 323)
        Me.GroupBox13.TabIndex = 18
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Alerts via Email / SMS Text  - Platinum Edition or Better"
        Me.ToolTip1.SetToolTip(Me.GroupBox13, "Alerts via Email / SMS Text (Platinum Edition or Better)")
        Me.GroupBox13.Visible = False
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(442, 89)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(375, 56)
        Me.Label57.TabIndex = 18
        Me.Label57.Text = resources.GetString("Label57.Text")
        Me.ToolTip1.SetToolTip(Me.Label57, "There are various levels. Critical, Error, Warning and Info. Pick which you want " &
        "to receive Alerts on")
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(442, 41)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(333, 42)
        Me.Label86.TabIndex = 17
        Me.Label86.Text = "For Text messages to your mobile device use your carrier's domain " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "i.e. 555555555@" &
        "txt.att.net" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Separate multiples by a comma."
        '
        'chkShowPW
        '
        Me.chkShowPW.AutoSize = True
        Me.chkShowPW.Location = New System.Drawing.Point(445, 157)
        Me.chkShowPW.Name = "chkShowPW"
        Me.chkShowPW.Size = New System.Drawing.Size(187, 18)
        Me.chkShowPW.TabIndex = 16
        Me.chkShowPW.Tag = ""
        Me.chkShowPW.Text = "Show when entering from blanks"
        Me.chkShowPW.UseVisualStyleBackColor = True
        '
        'chkAlertEmailActive
        '
        Me.chkAlertEmailActive.AutoSize = True
        Me.chkAlertEmailActive.Location = New System.Drawing.Point(17, 20)
        Me.chkAlertEmailActive.Name = "chkAlertEmailActive"
        Me.chkAlertEmailActive.Size = New System.Drawing.Size(57, 18)
        Me.chkAlertEmailActive.TabIndex = 15
        Me.chkAlertEmailActive.Tag = "chkAlertEmailActive"
        Me.chkAlertEmailActive.Text = "Active"
        Me.ToolTip1.SetToolTip(Me.chkAlertEmailActive, "(Platium Edition or Better)")
        Me.chkAlertEmailActive.UseVisualStyleBackColor = True
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(14, 105)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(58, 14)
        Me.Label43.TabIndex = 0
        Me.Label43.Text = "From Email"
        '
        'cmdEmailTest
        '
        Me.cmdEmailTest.Location = New System.Drawing.Point(300, 240)
        Me.cmdEmailTest.Name = "cmdEmailTest"
        Me.cmdEmailTest.Size = New System.Drawing.Size(92, 29)
        Me.cmdEmailTest.TabIndex = 14
        Me.cmdEmailTest.Text = "Test Email/SMS Text"
        Me.cmdEmailTest.UseVisualStyleBackColor = True
        '
        'txtEmailFrom
        '
        Me.txtEmailFrom.Location = New System.Drawing.Point(99, 102)
        Me.txtEmailFrom.Name = "txtEmailFrom"
        Me.txtEmailFrom.Size = New System.Drawing.Size(337, 20)
        Me.txtEmailFrom.TabIndex = 1
        Me.txtEmailFrom.Tag = "txtEmailFrom"
        Me.ToolTip1.SetToolTip(Me.txtEmailFrom, "(Platium Edition or Better)")
        '
        'chkEmailSSL
        '
        Me.chkEmailSSL.AutoSize = True
        Me.chkEmailSSL.Location = New System.Drawing.Point(181, 242)
        Me.chkEmailSSL.Name = "chkEmailSSL"
        Me.chkEmailSSL.Size = New System.Drawing.Size(87, 18)
        Me.chkEmailSSL.TabIndex = 13
        Me.chkEmailSSL.Tag = "chkEmailSSL"
        Me.chkEmailSSL.Text = "SSL Enabled"
        Me.ToolTip1.SetToolTip(Me.chkEmailSSL, "(Gold Edition or Better)")
        Me.chkEmailSSL.UseVisualStyleBackColor = True
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(14, 54)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(51, 14)
        Me.Label44.TabIndex = 2
        Me.Label44.Text = "To Emails"
        Me.ToolTip1.SetToolTip(Me.Label44, "To emails. Separate multiples with a comma")
        '
        'txtEmailSMTPport
        '
        Me.txtEmailSMTPport.Location = New System.Drawing.Point(99, 240)
        Me.txtEmailSMTPport.Name = "txtEmailSMTPport"
        Me.txtEmailSMTPport.Size = New System.Drawing.Size(59, 20)
        Me.txtEmailSMTPport.TabIndex = 11
        Me.txtEmailSMTPport.Tag = "txtEmailSMTPport"
        Me.txtEmailSMTPport.Text = "25"
        Me.ToolTip1.SetToolTip(Me.txtEmailSMTPport, "(Platium Edition or Better)")
        '
        'txtEmailTo
        '
        Me.txtEmailTo.Location = New System.Drawing.Point(99, 51)
        Me.txtEmailTo.Name = "txtEmailTo"
        Me.txtEmailTo.Size = New System.Drawing.Size(337, 20)
        Me.txtEmailTo.TabIndex = 3
        Me.txtEmailTo.Tag = "txtEmailTo"
        Me.ToolTip1.SetToolTip(Me.txtEmailTo, "To emails. Separate multiples with a comma (Platium Edition or Better)")
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(14, 243)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(56, 14)
        Me.Label83.TabIndex = 10
        Me.Label83.Text = "SMTP Port"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(14, 131)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(41, 14)
        Me.Label54.TabIndex = 4
        Me.Label54.Text = "User Id"
        '
        'txtEmailSMTPhost
        '
        Me.txtEmailSMTPhost.Location = New System.Drawing.Point(99, 202)
        Me.txtEmailSMTPhost.Name = "txtEmailSMTPhost"
        Me.txtEmailSMTPhost.Size = New System.Drawing.Size(337, 20)
        Me.txtEmailSMTPhost.TabIndex = 9
        Me.txtEmailSMTPhost.Tag = "txtEmailSMTPhost"
        Me.ToolTip1.SetToolTip(Me.txtEmailSMTPhost, "(Platium Edition or Better)")
        '
        'txtEmailUser
        '
        Me.txtEmailUser.Location = New System.Drawing.Point(99, 128)
        Me.txtEmailUser.Name = "txtEmailUser"
        Me.txtEmailUser.Size = New System.Drawing.Size(337, 20)
        Me.txtEmailUser.TabIndex = 5
        Me.txtEmailUser.Tag = "txtEmailUser"
        Me.ToolTip1.SetToolTip(Me.txtEmailUser, "(Platium Edition or Better)")
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(14, 205)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(59, 14)
        Me.Label55.TabIndex = 8
        Me.Label55.Text = "SMTP Host"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(14, 157)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(57, 14)
        Me.Label56.TabIndex = 6
        Me.Label56.Text = "Password"
        '
        'txtEmailPassword
        '
        Me.txtEmailPassword.Location = New System.Drawing.Point(99, 154)
        Me.txtEmailPassword.Name = "txtEmailPassword"
        Me.txtEmailPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtEmailPassword.Size = New System.Drawing.Size(337, 20)
        Me.txtEmailPassword.TabIndex = 7
        Me.txtEmailPassword.Tag = "txtEmailPassword"
        Me.ToolTip1.SetToolTip(Me.txtEmailPassword, "(Platium Edition or Better)")
        '
        'chkNotificationsByEmail
        '
        Me.chkNotificationsByEmail.AutoSize = True
        Me.chkNotificationsByEmail.Location = New System.Drawing.Point(7, 64)
        Me.chkNotificationsByEmail.Name = "chkNotificationsByEmail"
        Me.chkNotificationsByEmail.Size = New System.Drawing.Size(50, 18)
        Me.chkNotificationsByEmail.TabIndex = 2
        Me.chkNotificationsByEmail.Tag = "chkNotificationsByEmail"
        Me.chkNotificationsByEmail.Text = "Email"
        Me.ToolTip1.SetToolTip(Me.chkNotificationsByEmail, "Use Systray ballon popups. No history")
        Me.chkNotificationsByEmail.UseVisualStyleBackColor = True
        '
        'lstOptNotificationsWhen
        '
        Me.lstOptNotificationsWhen.CheckOnClick = True
        Me.lstOptNotificationsWhen.FormattingEnabled = True
        Me.lstOptNotificationsWhen.Items.AddRange(New Object() {"At each data record (Order) Imported", "At Start of Cycle", "At End of Cycle With Data"})
        Me.lstOptNotificationsWhen.Location = New System.Drawing.Point(224, 25)
        Me.lstOptNotificationsWhen.Name = "lstOptNotificationsWhen"
        Me.lstOptNotificationsWhen.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.lstOptNotificationsWhen.Size = New System.Drawing.Size(291, 64)
        Me.lstOptNotificationsWhen.TabIndex = 5
        Me.lstOptNotificationsWhen.Tag = "lstOptNotificationsWhen"
        Me.ToolTip1.SetToolTip(Me.lstOptNotificationsWhen, "When are notifications to be sent")
        '
        'chkDispDontOverwrite
        '
        Me.chkDispDontOverwrite.AutoSize = True
        Me.chkDispDontOverwrite.BackColor = System.Drawing.SystemColors.Control
        Me.chkDispDontOverwrite.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDispDontOverwrite.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDispDontOverwrite.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDispDontOverwrite.Location = New System.Drawing.Point(154, 128)
        Me.chkDispDontOverwrite.Name = "chkDispDontOverwrite"
        Me.chkDispDontOverwrite.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDispDontOverwrite.Size = New System.Drawing.Size(152, 18)
        Me.chkDispDontOverwrite.TabIndex = 392
        Me.chkDispDontOverwrite.Tag = "chkDispDontOverwrite"
        Me.chkDispDontOverwrite.Text = "Do NOT Overwrite if there"
        Me.ToolTip1.SetToolTip(Me.chkDispDontOverwrite, "If there do NOT overwrite the file but append a suffix i.e. (n)")
        Me.chkDispDontOverwrite.UseVisualStyleBackColor = False
        '
        'optDispRenameFileDont
        '
        Me.optDispRenameFileDont.BackColor = System.Drawing.SystemColors.Control
        Me.optDispRenameFileDont.Checked = True
        Me.optDispRenameFileDont.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDispRenameFileDont.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDispRenameFileDont.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDispRenameFileDont.Location = New System.Drawing.Point(8, 16)
        Me.optDispRenameFileDont.Name = "optDispRenameFileDont"
        Me.optDispRenameFileDont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDispRenameFileDont.Size = New System.Drawing.Size(121, 17)
        Me.optDispRenameFileDont.TabIndex = 287
        Me.optDispRenameFileDont.TabStop = True
        Me.optDispRenameFileDont.Tag = "optDispRenameFileDont"
        Me.optDispRenameFileDont.Text = "Don't Do Anything"
        Me.ToolTip1.SetToolTip(Me.optDispRenameFileDont, "After Import Don't Rename File")
        Me.optDispRenameFileDont.UseVisualStyleBackColor = False
        '
        'optDispRenameFile
        '
        Me.optDispRenameFile.AutoSize = True
        Me.optDispRenameFile.BackColor = System.Drawing.SystemColors.Control
        Me.optDispRenameFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDispRenameFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDispRenameFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDispRenameFile.Location = New System.Drawing.Point(8, 67)
        Me.optDispRenameFile.Name = "optDispRenameFile"
        Me.optDispRenameFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDispRenameFile.Size = New System.Drawing.Size(157, 18)
        Me.optDispRenameFile.TabIndex = 286
        Me.optDispRenameFile.TabStop = True
        Me.optDispRenameFile.Tag = "optDispRenameFile"
        Me.optDispRenameFile.Text = "Rename to name_date_time"
        Me.ToolTip1.SetToolTip(Me.optDispRenameFile, "To OldName_yyyymmdd_hhmmss")
        Me.optDispRenameFile.UseVisualStyleBackColor = False
        '
        'chkFolderMonitoringActiveFTP
        '
        Me.chkFolderMonitoringActiveFTP.AutoSize = True
        Me.chkFolderMonitoringActiveFTP.BackColor = System.Drawing.SystemColors.Control
        Me.chkFolderMonitoringActiveFTP.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFolderMonitoringActiveFTP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFolderMonitoringActiveFTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFolderMonitoringActiveFTP.Location = New System.Drawing.Point(223, 194)
        Me.chkFolderMonitoringActiveFTP.Name = "chkFolderMonitoringActiveFTP"
        Me.chkFolderMonitoringActiveFTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFolderMonitoringActiveFTP.Size = New System.Drawing.Size(119, 32)
        Me.chkFolderMonitoringActiveFTP.TabIndex = 302
        Me.chkFolderMonitoringActiveFTP.Tag = "chkFolderMonitoringActiveFTP"
        Me.chkFolderMonitoringActiveFTP.Text = "Use for FTP Folder " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "NOT a local folder"
        Me.ToolTip1.SetToolTip(Me.chkFolderMonitoringActiveFTP, "FTP Folder Monitoring (Gold Edition or Better)")
        Me.chkFolderMonitoringActiveFTP.UseVisualStyleBackColor = False
        '
        'txtFolderMonitoringSecs
        '
        Me.txtFolderMonitoringSecs.AcceptsReturn = True
        Me.txtFolderMonitoringSecs.BackColor = System.Drawing.SystemColors.Window
        Me.txtFolderMonitoringSecs.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFolderMonitoringSecs.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFolderMonitoringSecs.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFolderMonitoringSecs.Location = New System.Drawing.Point(223, 29)
        Me.txtFolderMonitoringSecs.MaxLength = 0
        Me.txtFolderMonitoringSecs.Name = "txtFolderMonitoringSecs"
        Me.txtFolderMonitoringSecs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFolderMonitoringSecs.Size = New System.Drawing.Size(49, 20)
        Me.txtFolderMonitoringSecs.TabIndex = 293
        Me.txtFolderMonitoringSecs.Tag = "txtFolderMonitoringSecs"
        Me.txtFolderMonitoringSecs.Text = "0"
        Me.ToolTip1.SetToolTip(Me.txtFolderMonitoringSecs, "Seconds betwen monitor checks. Between 10 - 86400 secs (14.4 hours)  (Gold Editio" &
        "n or Better)")
        '
        'chkFolderMonitoringActive
        '
        Me.chkFolderMonitoringActive.AutoSize = True
        Me.chkFolderMonitoringActive.BackColor = System.Drawing.SystemColors.Control
        Me.chkFolderMonitoringActive.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFolderMonitoringActive.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFolderMonitoringActive.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFolderMonitoringActive.Location = New System.Drawing.Point(16, 16)
        Me.chkFolderMonitoringActive.Name = "chkFolderMonitoringActive"
        Me.chkFolderMonitoringActive.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFolderMonitoringActive.Size = New System.Drawing.Size(57, 18)
        Me.chkFolderMonitoringActive.TabIndex = 292
        Me.chkFolderMonitoringActive.Tag = "chkFolderMonitoringActive"
        Me.chkFolderMonitoringActive.Text = "Active"
        Me.ToolTip1.SetToolTip(Me.chkFolderMonitoringActive, "Activate Folder Monitoring - Monitoring must be started from the File Menu (Gold" &
        " Edition or Better)")
        Me.chkFolderMonitoringActive.UseVisualStyleBackColor = False
        '
        '_lbl_18
        '
        Me._lbl_18.AutoSize = True
        Me._lbl_18.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_18.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_18.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_18.Location = New System.Drawing.Point(16, 32)
        Me._lbl_18.Name = "_lbl_18"
        Me._lbl_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_18.Size = New System.Drawing.Size(201, 28)
        Me._lbl_18.TabIndex = 300
        Me._lbl_18.Text = "Seconds between Monitor Cycles=" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Use 0 for Instant Local Folder Monitori" &
    "ng"
        Me.ToolTip1.SetToolTip(Me._lbl_18, "Between 10 - 86400 secs (14.4 hours)")
        '
        'lblDragDrop1
        '
        Me.lblDragDrop1.AutoSize = True
        Me.lblDragDrop1.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDragDrop1.Location = New System.Drawing.Point(329, 529)
        Me.lblDragDrop1.Name = "lblDragDrop1"
        Me.lblDragDrop1.Size = New System.Drawing.Size(360, 16)
        Me.lblDragDrop1.TabIndex = 633
        Me.lblDragDrop1.Text = "Just drag one or more files anywhere on this screen to import them"
        Me.ToolTip1.SetToolTip(Me.lblDragDrop1, "Just drag one or more files anywhere on this screen to import them")
        '
        'lblDragDrop2
        '
        Me.lblDragDrop2.AutoSize = True
        Me.lblDragDrop2.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDragDrop2.Location = New System.Drawing.Point(240, 567)
        Me.lblDragDrop2.Name = "lblDragDrop2"
        Me.lblDragDrop2.Size = New System.Drawing.Size(360, 16)
        Me.lblDragDrop2.TabIndex = 541
        Me.lblDragDrop2.Text = "Just drag one or more files anywhere on this screen to import them"
        Me.ToolTip1.SetToolTip(Me.lblDragDrop2, "Just drag one or more files anywhere on this screen to import them")
        '
        'txtMaxBlankRows
        '
        Me.txtMaxBlankRows.AcceptsReturn = True
        Me.txtMaxBlankRows.BackColor = System.Drawing.SystemColors.Window
        Me.txtMaxBlankRows.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMaxBlankRows.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaxBlankRows.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMaxBlankRows.Location = New System.Drawing.Point(227, 11)
        Me.txtMaxBlankRows.MaxLength = 0
        Me.txtMaxBlankRows.Name = "txtMaxBlankRows"
        Me.txtMaxBlankRows.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMaxBlankRows.Size = New System.Drawing.Size(32, 20)
        Me.txtMaxBlankRows.TabIndex = 542
        Me.txtMaxBlankRows.Tag = "txtMaxBlankRows"
        Me.txtMaxBlankRows.Text = "5"
        Me.ToolTip1.SetToolTip(Me.txtMaxBlankRows, "This many blank consecutive rows will be considered the end of the file")
        '
        'nupFolderMonStaleSecs
        '
        Me.nupFolderMonStaleSecs.Location = New System.Drawing.Point(19, 251)
        Me.nupFolderMonStaleSecs.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.nupFolderMonStaleSecs.Name = "nupFolderMonStaleSecs"
        Me.nupFolderMonStaleSecs.Size = New System.Drawing.Size(44, 20)
        Me.nupFolderMonStaleSecs.TabIndex = 395
        Me.nupFolderMonStaleSecs.Tag = "nupFolderMonStaleSecs"
        Me.ToolTip1.SetToolTip(Me.nupFolderMonStaleSecs, "When monitoring a folder this is the time in seconds if the same file name is use" &
        "d and the previous would be considered stale or old and should be imported")
        Me.nupFolderMonStaleSecs.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'chkRPDoPaymentIfNoInvoice
        '
        Me.chkRPDoPaymentIfNoInvoice.AutoSize = True
        Me.chkRPDoPaymentIfNoInvoice.BackColor = System.Drawing.SystemColors.Control
        Me.chkRPDoPaymentIfNoInvoice.Checked = True
        Me.chkRPDoPaymentIfNoInvoice.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRPDoPaymentIfNoInvoice.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRPDoPaymentIfNoInvoice.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRPDoPaymentIfNoInvoice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRPDoPaymentIfNoInvoice.Location = New System.Drawing.Point(185, 43)
        Me.chkRPDoPaymentIfNoInvoice.Name = "chkRPDoPaymentIfNoInvoice"
        Me.chkRPDoPaymentIfNoInvoice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRPDoPaymentIfNoInvoice.Size = New System.Drawing.Size(144, 18)
        Me.chkRPDoPaymentIfNoInvoice.TabIndex = 425
        Me.chkRPDoPaymentIfNoInvoice.Tag = "chkRPDoPaymentIfNoInvoice"
        Me.chkRPDoPaymentIfNoInvoice.Text = "Do Payment if no invoice"
        Me.ToolTip1.SetToolTip(Me.chkRPDoPaymentIfNoInvoice, "Do Payment if no invoice found (Silver Edition or Better)")
        Me.chkRPDoPaymentIfNoInvoice.UseVisualStyleBackColor = False
        '
        'txtAccntSep
        '
        Me.txtAccntSep.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccntSep.Location = New System.Drawing.Point(23, 300)
        Me.txtAccntSep.Name = "txtAccntSep"
        Me.txtAccntSep.Size = New System.Drawing.Size(100, 29)
        Me.txtAccntSep.TabIndex = 619
        Me.txtAccntSep.Tag = "txtAccntSep"
        Me.ToolTip1.SetToolTip(Me.txtAccntSep, "Account Number / Name Separator. Use ~ for a space")
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(20, 286)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(263, 14)
        Me.Label59.TabIndex = 620
        Me.Label59.Text = "Account Number / Name separator (Use ~ for space)"
        Me.ToolTip1.SetToolTip(Me.Label59, "This value separates the account number from the name. Use ~ for a space.")
        '
        '_fraBase_2
        '
        Me._fraBase_2.BackColor = System.Drawing.SystemColors.Control
        Me._fraBase_2.Controls.Add(Me.Label31)
        Me._fraBase_2.Controls.Add(Me.pnlMappings)
        Me._fraBase_2.Controls.Add(Me._chks_20)
        Me._fraBase_2.Controls.Add(Me.fraMappingRows)
        Me._fraBase_2.Controls.Add(Me.fraMappingCMDs)
        Me._fraBase_2.Controls.Add(Me.cmdHideShowMapping)
        Me._fraBase_2.Controls.Add(Me._chks_13)
        Me._fraBase_2.Controls.Add(Me._chks_16)
        Me._fraBase_2.Controls.Add(Me._chks_6)
        Me._fraBase_2.Controls.Add(Me._chks_4)
        Me._fraBase_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fraBase_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fraBase_2.Location = New System.Drawing.Point(3, 7)
        Me._fraBase_2.Name = "_fraBase_2"
        Me._fraBase_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraBase_2.Size = New System.Drawing.Size(966, 536)
        Me._fraBase_2.TabIndex = 15
        Me._fraBase_2.TabStop = False
        Me._fraBase_2.Text = "Define the Input Fields (columns in your spreadsheet). Just use the drop down to " &
    "map the fields to the column."
        Me.ToolTip1.SetToolTip(Me._fraBase_2, "Enter the Column name i.e. A, B, AE the file header row title i.e. Name or a lit" &
        "teral but put within pipes i.e. |literal|")
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(-2, 482)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(917, 37)
        Me.Label31.TabIndex = 536
        Me.Label31.Text = resources.GetString("Label31.Text")
        '
        'pnlMappings
        '
        Me.pnlMappings.AutoScroll = True
        Me.pnlMappings.Controls.Add(Me.tabControlMappings)
        Me.pnlMappings.Location = New System.Drawing.Point(1, 45)
        Me.pnlMappings.Name = "pnlMappings"
        Me.pnlMappings.Size = New System.Drawing.Size(959, 352)
        Me.pnlMappings.TabIndex = 0
        '
        'fraMappingRows
        '
        Me.fraMappingRows.BackColor = System.Drawing.SystemColors.Control
        Me.fraMappingRows.Controls.Add(Me.txtRowStart)
        Me.fraMappingRows.Controls.Add(Me.txtMaxBlankRows)
        Me.fraMappingRows.Controls.Add(Me.txtRowHeader)
        Me.fraMappingRows.Controls.Add(Me._lbl_13)
        Me.fraMappingRows.Controls.Add(Me._lbl_12)
        Me.fraMappingRows.Controls.Add(Me._lbl_7)
        Me.fraMappingRows.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraMappingRows.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraMappingRows.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraMappingRows.Location = New System.Drawing.Point(6, 403)
        Me.fraMappingRows.Name = "fraMappingRows"
        Me.fraMappingRows.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraMappingRows.Size = New System.Drawing.Size(273, 75)
        Me.fraMappingRows.TabIndex = 540
        '
        '_lbl_12
        '
        Me._lbl_12.AutoSize = True
        Me._lbl_12.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_12.Location = New System.Drawing.Point(8, 35)
        Me._lbl_12.Name = "_lbl_12"
        Me._lbl_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_12.Size = New System.Drawing.Size(86, 14)
        Me._lbl_12.TabIndex = 545
        Me._lbl_12.Text = "Data Row Start"
        '
        '_lbl_7
        '
        Me._lbl_7.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_7.Location = New System.Drawing.Point(3, 11)
        Me._lbl_7.Name = "_lbl_7"
        Me._lbl_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_7.Size = New System.Drawing.Size(86, 17)
        Me._lbl_7.TabIndex = 544
        Me._lbl_7.Text = "Header Row"
        '
        'fraMappingCMDs
        '
        Me.fraMappingCMDs.BackColor = System.Drawing.SystemColors.Control
        Me.fraMappingCMDs.Controls.Add(Me.cmdHideShowUnusedCBOCol)
        Me.fraMappingCMDs.Controls.Add(Me.cmdPreview)
        Me.fraMappingCMDs.Controls.Add(Me.cmdItems)
        Me.fraMappingCMDs.Controls.Add(Me.cmdFixFields)
        Me.fraMappingCMDs.Controls.Add(Me.cmdHiLite)
        Me.fraMappingCMDs.Controls.Add(Me.cmdGoToSecure)
        Me.fraMappingCMDs.Controls.Add(Me.cmdSortOrder)
        Me.fraMappingCMDs.Controls.Add(Me.cmdCustomFields)
        Me.fraMappingCMDs.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraMappingCMDs.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraMappingCMDs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraMappingCMDs.Location = New System.Drawing.Point(281, 403)
        Me.fraMappingCMDs.Name = "fraMappingCMDs"
        Me.fraMappingCMDs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraMappingCMDs.Size = New System.Drawing.Size(634, 75)
        Me.fraMappingCMDs.TabIndex = 532
        '
        'cmdPreview
        '
        Me.cmdPreview.AutoSize = True
        Me.cmdPreview.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdPreview.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPreview.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPreview.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPreview.Location = New System.Drawing.Point(276, 37)
        Me.cmdPreview.Name = "cmdPreview"
        Me.cmdPreview.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPreview.Size = New System.Drawing.Size(138, 38)
        Me.cmdPreview.TabIndex = 539
        Me.cmdPreview.Text = "Preview Selected File " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and Fields"
        Me.cmdPreview.UseVisualStyleBackColor = False
        '
        'cmdItems
        '
        Me.cmdItems.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdItems.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdItems.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdItems.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdItems.Location = New System.Drawing.Point(0, 0)
        Me.cmdItems.Name = "cmdItems"
        Me.cmdItems.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdItems.Size = New System.Drawing.Size(137, 38)
        Me.cmdItems.TabIndex = 538
        Me.cmdItems.Text = "Items"
        Me.cmdItems.UseVisualStyleBackColor = False
        '
        'cmdGoToSecure
        '
        Me.cmdGoToSecure.AutoSize = True
        Me.cmdGoToSecure.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdGoToSecure.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGoToSecure.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGoToSecure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGoToSecure.Location = New System.Drawing.Point(137, 0)
        Me.cmdGoToSecure.Name = "cmdGoToSecure"
        Me.cmdGoToSecure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGoToSecure.Size = New System.Drawing.Size(140, 38)
        Me.cmdGoToSecure.TabIndex = 535
        Me.cmdGoToSecure.Text = "Secure Settings " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Credit Cards)"
        Me.cmdGoToSecure.UseVisualStyleBackColor = False
        '
        'cmdSortOrder
        '
        Me.cmdSortOrder.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdSortOrder.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSortOrder.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSortOrder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSortOrder.Location = New System.Drawing.Point(0, 40)
        Me.cmdSortOrder.Name = "cmdSortOrder"
        Me.cmdSortOrder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSortOrder.Size = New System.Drawing.Size(137, 32)
        Me.cmdSortOrder.TabIndex = 534
        Me.cmdSortOrder.Text = "Sort Columns"
        Me.cmdSortOrder.UseVisualStyleBackColor = False
        '
        '_fraTrans_6
        '
        Me._fraTrans_6.BackColor = System.Drawing.SystemColors.Control
        Me._fraTrans_6.Controls.Add(Me.chkPaymentPostInvoice)
        Me._fraTrans_6.Controls.Add(Me.optRPApplyNot)
        Me._fraTrans_6.Controls.Add(Me.chkRPCombineRowsInto1)
        Me._fraTrans_6.Controls.Add(Me.cboAccntARPayments)
        Me._fraTrans_6.Controls.Add(Me._chkPaymentARAccnt_1)
        Me._fraTrans_6.Controls.Add(Me._chkPaymentARAccnt_0)
        Me._fraTrans_6.Controls.Add(Me.chkRPChangeSign)
        Me._fraTrans_6.Controls.Add(Me.optRPApplyByAmt)
        Me._fraTrans_6.Controls.Add(Me.optRPApplyByTrans)
        Me._fraTrans_6.Controls.Add(Me.optRPApplyAuto)
        Me._fraTrans_6.Controls.Add(Me.optRPApplyAutoBySPL)
        Me._fraTrans_6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fraTrans_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fraTrans_6.Location = New System.Drawing.Point(20, 344)
        Me._fraTrans_6.Name = "_fraTrans_6"
        Me._fraTrans_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraTrans_6.Size = New System.Drawing.Size(431, 101)
        Me._fraTrans_6.TabIndex = 100
        Me._fraTrans_6.TabStop = False
        Me._fraTrans_6.Text = "Receive Payments Apply"
        '
        'optRPApplyAuto
        '
        Me.optRPApplyAuto.AutoSize = True
        Me.optRPApplyAuto.BackColor = System.Drawing.SystemColors.Control
        Me.optRPApplyAuto.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRPApplyAuto.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optRPApplyAuto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRPApplyAuto.Location = New System.Drawing.Point(366, 52)
        Me.optRPApplyAuto.Name = "optRPApplyAuto"
        Me.optRPApplyAuto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRPApplyAuto.Size = New System.Drawing.Size(48, 18)
        Me.optRPApplyAuto.TabIndex = 102
        Me.optRPApplyAuto.Tag = "optRPApplyAuto"
        Me.optRPApplyAuto.Text = "Auto"
        Me.optRPApplyAuto.UseVisualStyleBackColor = False
        Me.optRPApplyAuto.Visible = False
        '
        '_Frame1_1
        '
        Me._Frame1_1.BackColor = System.Drawing.SystemColors.Control
        Me._Frame1_1.Controls.Add(Me.grpRPOpts)
        Me._Frame1_1.Controls.Add(Me._Frame6_1)
        Me._Frame1_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Frame1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Frame1_1.Location = New System.Drawing.Point(6, 19)
        Me._Frame1_1.Name = "_Frame1_1"
        Me._Frame1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame1_1.Size = New System.Drawing.Size(436, 319)
        Me._Frame1_1.TabIndex = 104
        Me._Frame1_1.TabStop = False
        Me._Frame1_1.Text = "Customer (Receive) Payments"
        '
        'grpRPOpts
        '
        Me.grpRPOpts.Controls.Add(Me.chkRPDoPaymentIfNoInvoice)
        Me.grpRPOpts.Controls.Add(Me.chkRPMultiDoMatchingAmtsFirst)
        Me.grpRPOpts.Controls.Add(Me.chkRPForceInvLU)
        Me.grpRPOpts.Controls.Add(Me.chkRPMulti)
        Me.grpRPOpts.Controls.Add(Me.chkRPDoOverpayment)
        Me.grpRPOpts.Controls.Add(Me.chkRPDoPartialPayments)
        Me.grpRPOpts.Controls.Add(Me.chkRPAutoLUAlpha)
        Me.grpRPOpts.Controls.Add(Me._lbl_74)
        Me.grpRPOpts.Controls.Add(Me.txtRPDaysBack)
        Me.grpRPOpts.Location = New System.Drawing.Point(14, 19)
        Me.grpRPOpts.Name = "grpRPOpts"
        Me.grpRPOpts.Size = New System.Drawing.Size(416, 151)
        Me.grpRPOpts.TabIndex = 425
        Me.grpRPOpts.TabStop = False
        Me.grpRPOpts.Text = "Options "
        '
        '_lbl_74
        '
        Me._lbl_74.AutoSize = True
        Me._lbl_74.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_74.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_74.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_74.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_74.Location = New System.Drawing.Point(3, 125)
        Me._lbl_74.Name = "_lbl_74"
        Me._lbl_74.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_74.Size = New System.Drawing.Size(185, 14)
        Me._lbl_74.TabIndex = 127
        Me._lbl_74.Text = "Check Days back from Payment Date"
        '
        'fraBillPmt
        '
        Me.fraBillPmt.BackColor = System.Drawing.SystemColors.Control
        Me.fraBillPmt.Controls.Add(Me.fraBPApply)
        Me.fraBillPmt.Controls.Add(Me.fraBPLookUp)
        Me.fraBillPmt.Controls.Add(Me.optBPAutoApplyByAmt)
        Me.fraBillPmt.Controls.Add(Me.optBPApplyByTrans)
        Me.fraBillPmt.Controls.Add(Me.chkDoPartialPayments)
        Me.fraBillPmt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraBillPmt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraBillPmt.Location = New System.Drawing.Point(448, 19)
        Me.fraBillPmt.Name = "fraBillPmt"
        Me.fraBillPmt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraBillPmt.Size = New System.Drawing.Size(493, 319)
        Me.fraBillPmt.TabIndex = 75
        Me.fraBillPmt.TabStop = False
        Me.fraBillPmt.Text = "Bill Payments"
        '
        'Timer1
        '
        Me.Timer1.Interval = 10000
        '
        'cmdQuit
        '
        Me.cmdQuit.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdQuit.CausesValidation = False
        Me.cmdQuit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdQuit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdQuit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdQuit.Location = New System.Drawing.Point(1011, 125)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdQuit.Size = New System.Drawing.Size(149, 41)
        Me.cmdQuit.TabIndex = 360
        Me.cmdQuit.Text = "Quit (Don't save Settings)"
        Me.cmdQuit.UseVisualStyleBackColor = False
        '
        'filFind
        '
        Me.filFind.BackColor = System.Drawing.SystemColors.Window
        Me.filFind.Cursor = System.Windows.Forms.Cursors.Default
        Me.filFind.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.filFind.ForeColor = System.Drawing.SystemColors.WindowText
        Me.filFind.FormattingEnabled = True
        Me.filFind.Location = New System.Drawing.Point(1045, 642)
        Me.filFind.Name = "filFind"
        Me.filFind.Pattern = "*.*"
        Me.filFind.Size = New System.Drawing.Size(25, 18)
        Me.filFind.TabIndex = 339
        Me.filFind.Visible = False
        '
        'cmdStop
        '
        Me.cmdStop.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdStop.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStop.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStop.Location = New System.Drawing.Point(1011, 265)
        Me.cmdStop.Name = "cmdStop"
        Me.cmdStop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStop.Size = New System.Drawing.Size(149, 41)
        Me.cmdStop.TabIndex = 337
        Me.cmdStop.Text = "Stop"
        Me.cmdStop.UseVisualStyleBackColor = False
        '
        'cboSort
        '
        Me.cboSort.BackColor = System.Drawing.SystemColors.Window
        Me.cboSort.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSort.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSort.Location = New System.Drawing.Point(469, 368)
        Me.cboSort.Name = "cboSort"
        Me.cboSort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSort.Size = New System.Drawing.Size(26, 22)
        Me.cboSort.Sorted = True
        Me.cboSort.TabIndex = 122
        Me.cboSort.Visible = False
        '
        'cmdSaveSettings
        '
        Me.cmdSaveSettings.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdSaveSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSaveSettings.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSaveSettings.Location = New System.Drawing.Point(1011, 176)
        Me.cmdSaveSettings.Name = "cmdSaveSettings"
        Me.cmdSaveSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSaveSettings.Size = New System.Drawing.Size(149, 41)
        Me.cmdSaveSettings.TabIndex = 1
        Me.cmdSaveSettings.Text = "Save Settings"
        Me.cmdSaveSettings.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(1011, 75)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(149, 41)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.Text = "Close (Save Settings)"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'SSTab1
        '
        Me.SSTab1.Controls.Add(Me.TabGeneral)
        Me.SSTab1.Controls.Add(Me.TabImportTypes)
        Me.SSTab1.Controls.Add(Me.TabMapping)
        Me.SSTab1.Controls.Add(Me.TabSettings)
        Me.SSTab1.Controls.Add(Me.TabSettings2)
        Me.SSTab1.Controls.Add(Me.TabMultiTrans)
        Me.SSTab1.Controls.Add(Me.TabSpecial)
        Me.SSTab1.Controls.Add(Me.TabOther)
        Me.SSTab1.Controls.Add(Me.TabSecure)
        Me.SSTab1.Controls.Add(Me.TabPaymentSettings)
        Me.SSTab1.Controls.Add(Me.TabInternal)
        Me.SSTab1.Controls.Add(Me.TabInternal2)
        Me.SSTab1.Controls.Add(Me.TabPage3)
        Me.SSTab1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab1.Location = New System.Drawing.Point(8, 12)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 2
        Me.SSTab1.Size = New System.Drawing.Size(980, 578)
        Me.SSTab1.TabIndex = 2
        '
        'TabGeneral
        '
        Me.TabGeneral.AutoScroll = True
        Me.TabGeneral.BackColor = System.Drawing.SystemColors.Control
        Me.TabGeneral.Controls.Add(Me._fraBase_0)
        Me.TabGeneral.Location = New System.Drawing.Point(4, 22)
        Me.TabGeneral.Name = "TabGeneral"
        Me.TabGeneral.Size = New System.Drawing.Size(972, 552)
        Me.TabGeneral.TabIndex = 0
        Me.TabGeneral.Text = "General (Files and Go)"
        '
        '_fraBase_0
        '
        Me._fraBase_0.BackColor = System.Drawing.SystemColors.Control
        Me._fraBase_0.Controls.Add(Me.lblDragDrop1)
        Me._fraBase_0.Controls.Add(Me.chkSysTray)
        Me._fraBase_0.Controls.Add(Me.pnlPlacementFileStuffExpert)
        Me._fraBase_0.Controls.Add(Me.pnlFileStuff)
        Me._fraBase_0.Controls.Add(Me.cmdNormalMode)
        Me._fraBase_0.Controls.Add(Me.lblResumeRecordNo)
        Me._fraBase_0.Controls.Add(Me.txtResumeRecNo)
        Me._fraBase_0.Controls.Add(Me.chkStepThru)
        Me._fraBase_0.Controls.Add(Me.chkProfilePerCompany)
        Me._fraBase_0.Controls.Add(Me.Label36)
        Me._fraBase_0.Controls.Add(Me.cboCurrency)
        Me._fraBase_0.Controls.Add(Me.Label19)
        Me._fraBase_0.Controls.Add(Me.cboSort)
        Me._fraBase_0.Controls.Add(Me.dtpTrnsDate)
        Me._fraBase_0.Controls.Add(Me._cboCustomer_0)
        Me._fraBase_0.Controls.Add(Me.cboItem)
        Me._fraBase_0.Controls.Add(Me.chkCustomerSorted)
        Me._fraBase_0.Controls.Add(Me._cboCustomer_1)
        Me._fraBase_0.Controls.Add(Me._cboVendors_0)
        Me._fraBase_0.Controls.Add(Me._Frame3_1)
        Me._fraBase_0.Controls.Add(Me.cmdDeleteCompany)
        Me._fraBase_0.Controls.Add(Me.cboCompanyCurr)
        Me._fraBase_0.Controls.Add(Me.cboProfiles)
        Me._fraBase_0.Controls.Add(Me.cmdProfileDelete)
        Me._fraBase_0.Controls.Add(Me.filProfiles)
        Me._fraBase_0.Controls.Add(Me.cmdProfileAdd)
        Me._fraBase_0.Controls.Add(Me.cboQBCountry)
        Me._fraBase_0.Controls.Add(Me.chkKeepDate)
        Me._fraBase_0.Controls.Add(Me._lbl_17)
        Me._fraBase_0.Controls.Add(Me._lbl_16)
        Me._fraBase_0.Controls.Add(Me._lbl_1)
        Me._fraBase_0.Controls.Add(Me._lbl_81)
        Me._fraBase_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fraBase_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fraBase_0.Location = New System.Drawing.Point(3, 7)
        Me._fraBase_0.Name = "_fraBase_0"
        Me._fraBase_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraBase_0.Size = New System.Drawing.Size(966, 545)
        Me._fraBase_0.TabIndex = 4
        Me._fraBase_0.TabStop = False
        '
        'pnlPlacementFileStuffExpert
        '
        Me.pnlPlacementFileStuffExpert.Location = New System.Drawing.Point(471, 421)
        Me.pnlPlacementFileStuffExpert.Name = "pnlPlacementFileStuffExpert"
        Me.pnlPlacementFileStuffExpert.Size = New System.Drawing.Size(130, 101)
        Me.pnlPlacementFileStuffExpert.TabIndex = 631
        Me.pnlPlacementFileStuffExpert.Visible = False
        '
        'pnlFileStuff
        '
        Me.pnlFileStuff.Controls.Add(Me.Label79)
        Me.pnlFileStuff.Controls.Add(Me.filInput)
        Me.pnlFileStuff.Controls.Add(Me._lbl_25)
        Me.pnlFileStuff.Controls.Add(Me.lblPath)
        Me.pnlFileStuff.Controls.Add(Me._lbl_2)
        Me.pnlFileStuff.Controls.Add(Me.txtPattern)
        Me.pnlFileStuff.Controls.Add(Me.cboSheet)
        Me.pnlFileStuff.Controls.Add(Me.cmdSelectAll)
        Me.pnlFileStuff.Controls.Add(Me.cmdDeSelectAll)
        Me.pnlFileStuff.Controls.Add(Me.cmdOpen)
        Me.pnlFileStuff.Controls.Add(Me.cmdBrowse)
        Me.pnlFileStuff.Controls.Add(Me.cmdRefresh)
        Me.pnlFileStuff.Location = New System.Drawing.Point(11, 99)
        Me.pnlFileStuff.Name = "pnlFileStuff"
        Me.pnlFileStuff.Size = New System.Drawing.Size(551, 230)
        Me.pnlFileStuff.TabIndex = 627
        '
        '_lbl_25
        '
        Me._lbl_25.AutoSize = True
        Me._lbl_25.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_25.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_25.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_25.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_25.Location = New System.Drawing.Point(12, 7)
        Me._lbl_25.Name = "_lbl_25"
        Me._lbl_25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_25.Size = New System.Drawing.Size(364, 19)
        Me._lbl_25.TabIndex = 400
        Me._lbl_25.Text = "Input File to be Imported (Browse if not shown)"
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelectAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelectAll.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelectAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelectAll.Location = New System.Drawing.Point(444, 116)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSelectAll.Size = New System.Drawing.Size(89, 29)
        Me.cmdSelectAll.TabIndex = 420
        Me.cmdSelectAll.Text = "Select All"
        Me.cmdSelectAll.UseVisualStyleBackColor = False
        '
        'cmdDeSelectAll
        '
        Me.cmdDeSelectAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDeSelectAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDeSelectAll.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDeSelectAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDeSelectAll.Location = New System.Drawing.Point(444, 150)
        Me.cmdDeSelectAll.Name = "cmdDeSelectAll"
        Me.cmdDeSelectAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDeSelectAll.Size = New System.Drawing.Size(89, 29)
        Me.cmdDeSelectAll.TabIndex = 421
        Me.cmdDeSelectAll.Text = "De-Select All"
        Me.cmdDeSelectAll.UseVisualStyleBackColor = False
        '
        'cmdOpen
        '
        Me.cmdOpen.Location = New System.Drawing.Point(368, 194)
        Me.cmdOpen.Name = "cmdOpen"
        Me.cmdOpen.Size = New System.Drawing.Size(165, 28)
        Me.cmdOpen.TabIndex = 617
        Me.cmdOpen.Text = "Open File to get Sheets Names"
        Me.cmdOpen.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdOpen.UseVisualStyleBackColor = True
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Location = New System.Drawing.Point(444, 82)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(89, 29)
        Me.cmdRefresh.TabIndex = 618
        Me.cmdRefresh.Text = "Refresh"
        Me.cmdRefresh.UseVisualStyleBackColor = True
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(733, 234)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(165, 14)
        Me.Label36.TabIndex = 621
        Me.Label36.Text = "Currency to be applied to this file"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(734, 276)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(45, 14)
        Me.Label19.TabIndex = 619
        Me.Label19.Text = "Country"
        '
        'dtpTrnsDate
        '
        Me.dtpTrnsDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpTrnsDate.Location = New System.Drawing.Point(579, 9)
        Me.dtpTrnsDate.Name = "dtpTrnsDate"
        Me.dtpTrnsDate.Size = New System.Drawing.Size(110, 20)
        Me.dtpTrnsDate.TabIndex = 615
        Me.dtpTrnsDate.Tag = "dtpTrnsDate"
        Me.dtpTrnsDate.Value = New Date(2018, 1, 1, 0, 0, 0, 0)
        '
        '_Frame3_1
        '
        Me._Frame3_1.BackColor = System.Drawing.SystemColors.Control
        Me._Frame3_1.Controls.Add(Me.optStopOnError)
        Me._Frame3_1.Controls.Add(Me.optStopOnWarning)
        Me._Frame3_1.Controls.Add(Me.optStopOnAll)
        Me._Frame3_1.Controls.Add(Me.optStopOnNone)
        Me._Frame3_1.Controls.Add(Me.optStopOnInfo)
        Me._Frame3_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Frame3_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Frame3_1.Location = New System.Drawing.Point(734, 116)
        Me._Frame3_1.Name = "_Frame3_1"
        Me._Frame3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame3_1.Size = New System.Drawing.Size(131, 115)
        Me._Frame3_1.TabIndex = 469
        Me._Frame3_1.TabStop = False
        Me._Frame3_1.Text = "Stop On Error Level"
        '
        'optStopOnError
        '
        Me.optStopOnError.BackColor = System.Drawing.SystemColors.Control
        Me.optStopOnError.Cursor = System.Windows.Forms.Cursors.Default
        Me.optStopOnError.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optStopOnError.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optStopOnError.Location = New System.Drawing.Point(16, 34)
        Me.optStopOnError.Name = "optStopOnError"
        Me.optStopOnError.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optStopOnError.Size = New System.Drawing.Size(73, 17)
        Me.optStopOnError.TabIndex = 474
        Me.optStopOnError.TabStop = True
        Me.optStopOnError.Tag = "optStopOnError"
        Me.optStopOnError.Text = "Error only"
        Me.optStopOnError.UseVisualStyleBackColor = False
        '
        'optStopOnWarning
        '
        Me.optStopOnWarning.BackColor = System.Drawing.SystemColors.Control
        Me.optStopOnWarning.Cursor = System.Windows.Forms.Cursors.Default
        Me.optStopOnWarning.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optStopOnWarning.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optStopOnWarning.Location = New System.Drawing.Point(16, 51)
        Me.optStopOnWarning.Name = "optStopOnWarning"
        Me.optStopOnWarning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optStopOnWarning.Size = New System.Drawing.Size(105, 17)
        Me.optStopOnWarning.TabIndex = 473
        Me.optStopOnWarning.TabStop = True
        Me.optStopOnWarning.Tag = "optStopOnWarning"
        Me.optStopOnWarning.Text = "Warning + Higher"
        Me.optStopOnWarning.UseVisualStyleBackColor = False
        '
        'optStopOnAll
        '
        Me.optStopOnAll.BackColor = System.Drawing.SystemColors.Control
        Me.optStopOnAll.Checked = True
        Me.optStopOnAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.optStopOnAll.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optStopOnAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optStopOnAll.Location = New System.Drawing.Point(16, 19)
        Me.optStopOnAll.Name = "optStopOnAll"
        Me.optStopOnAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optStopOnAll.Size = New System.Drawing.Size(65, 17)
        Me.optStopOnAll.TabIndex = 472
        Me.optStopOnAll.TabStop = True
        Me.optStopOnAll.Tag = "optStopOnAll"
        Me.optStopOnAll.Text = "All"
        Me.optStopOnAll.UseVisualStyleBackColor = False
        '
        'optStopOnNone
        '
        Me.optStopOnNone.BackColor = System.Drawing.SystemColors.Control
        Me.optStopOnNone.Cursor = System.Windows.Forms.Cursors.Default
        Me.optStopOnNone.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optStopOnNone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optStopOnNone.Location = New System.Drawing.Point(16, 83)
        Me.optStopOnNone.Name = "optStopOnNone"
        Me.optStopOnNone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optStopOnNone.Size = New System.Drawing.Size(65, 17)
        Me.optStopOnNone.TabIndex = 471
        Me.optStopOnNone.TabStop = True
        Me.optStopOnNone.Tag = "optStopOnNone"
        Me.optStopOnNone.Text = "None"
        Me.optStopOnNone.UseVisualStyleBackColor = False
        '
        'optStopOnInfo
        '
        Me.optStopOnInfo.BackColor = System.Drawing.SystemColors.Control
        Me.optStopOnInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.optStopOnInfo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    End Sub
#End Region
End Class
