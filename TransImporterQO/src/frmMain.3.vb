Imports System.Collections.Generic
Imports System.Threading.Thread
Imports DevDefined.OAuth.Framework
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.IO

Imports Scripting.Dictionary
Imports Excel = Microsoft.Office.Interop.Excel
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.Security
Imports Intuit.Ipp.QueryFilter
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Exception
Imports Intuit.Ipp.DataService
Imports Newtonsoft.Json
Imports RestSharp

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

	Dim vNConnects As Integer

	''' <summary>
	''' Declared WithEvents so a Handles clause can bind to this timer's Tick event; the field is
	''' Nothing until a Timer is assigned, and no Tick is raised before then.
	''' </summary>
	Friend WithEvents tmrWaitForReply As System.Windows.Forms.Timer
	Friend WithEvents tmrReStartProcessingFile As System.Windows.Forms.Timer
	''' <summary>
	''' Every control in InitializeComponentPart4 registers its hint through this one ToolTip, so it
	''' must be created before that method runs.
	''' </summary>
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

	Public Const QBFC_OK As Short = &H0S

	Dim sndPlayer As System.Media.SoundPlayer
	''' <summary>
	''' Unlike the Shared lookups, each form instance gets its own map, created with the field so it
	''' is never Nothing; String keys compare case-sensitively, and Add throws on a repeated key.
	''' </summary>
	Friend ExcelFileAccountIDDictionary As New Dictionary(Of String, ExcelAcctInfo)

	Const ModuleName As String = "frmMain.vb"
	Friend Shared QBPrefs As QBPrefsInfo
	''' <summary>
	''' These lookups are Shared, so every frmMain instance reads and writes the same dictionaries.
	''' </summary>
	Friend Shared glopaymentMethDictionary As Scripting.Dictionary
	''' <summary>
	''' Declared without New, so this stays Nothing until a Scripting.Dictionary is assigned.
	''' </summary>
	Friend Shared gloItemDictionary As Scripting.Dictionary
	Friend Shared gloJobsDictionary As Scripting.Dictionary
	Friend Shared gloItemByQBSalesDesc As Scripting.Dictionary
	''' <summary>
	''' Because this is a False constant, any branch tested on it is fixed when compiled.
	''' </summary>
	Const Block2005MemorizedTransaction As Boolean = False

	''' <summary>
	''' 0 is the success value and must stay distinct from the other status code.
	''' </summary>
	Const Pkg_gloOK As Short = 0
	Const Pkg_gloCouldNotFindVariantDesc As Short = 1
	''' <summary>
	''' Auto-implemented Shared flag that starts False and is shared by every frmMain instance.
	''' </summary>
	Friend Shared Property BoolQBOFlagforQBAccess As Boolean
	Friend Shared Property BoolQBOFlagforQBEntity As Boolean

	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponentPart4()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
		Me.txtHorizontalFldCnt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtHorizontalFldCnt.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtHorizontalFldCnt.Location = New System.Drawing.Point(205, 39)
		Me.txtHorizontalFldCnt.MaxLength = 0
		Me.txtHorizontalFldCnt.Name = "txtHorizontalFldCnt"
		Me.txtHorizontalFldCnt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtHorizontalFldCnt.Size = New System.Drawing.Size(41, 20)
		Me.txtHorizontalFldCnt.TabIndex = 340
		Me.txtHorizontalFldCnt.Tag = "txtHorizontalFldCnt"
		Me.ToolTip1.SetToolTip(Me.txtHorizontalFldCnt, "If Items/Acccounts are horizaontal then the number of cols in each group (Silver Edition or Better)")
		Me._cboCol_71.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_71.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_71.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_71.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_71.Location = New System.Drawing.Point(615, 146)
		Me._cboCol_71.Name = "_cboCol_71"
		Me._cboCol_71.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_71.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_71.TabIndex = 120
		Me._cboCol_71.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_71, "Paying# - Ref# of trans being paid (Invoice #)  (Used on Receive Payment, Bill Payment)")
		Me._cboCol_70.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_70.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_70.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_70.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_70.Location = New System.Drawing.Point(515, 23)
		Me._cboCol_70.Name = "_cboCol_70"
		Me._cboCol_70.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_70.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_70.TabIndex = 118
		Me._cboCol_70.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_70, "LINE Based CLASS  (Used on ALL transactions supporting Line ItemClass)")
		Me._cboCol_48.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_48.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_48.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_48.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_48.Location = New System.Drawing.Point(724, 102)
		Me._cboCol_48.Name = "_cboCol_48"
		Me._cboCol_48.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_48.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_48.TabIndex = 105
		Me._cboCol_48.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_48, "For JEs / Invoice + Payment on a line by line basis")
		Me._cboCol_42.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_42.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_42.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_42.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_42.Location = New System.Drawing.Point(515, 62)
		Me._cboCol_42.Name = "_cboCol_42"
		Me._cboCol_42.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_42.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_42.TabIndex = 85
		Me._cboCol_42.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_42, "Service Date - The line Service date (Used on Invoices, Sales Receipts, Sales Order)")
		Me._cboCol_113.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_113.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_113.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_113.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_113.Location = New System.Drawing.Point(236, 40)
		Me._cboCol_113.Name = "_cboCol_113"
		Me._cboCol_113.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_113.Size = New System.Drawing.Size(70, 22)
		Me._cboCol_113.TabIndex = 607
		Me._cboCol_113.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_113, "Desc14 - for Items (Used on Invoices, Estimates, Sales Receipts, Credit Memos, Bills, Purchase Orders, Bill Payments)")
		Me._cboCol_111.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_111.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_111.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_111.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_111.Location = New System.Drawing.Point(236, 16)
		Me._cboCol_111.Name = "_cboCol_111"
		Me._cboCol_111.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_111.Size = New System.Drawing.Size(70, 22)
		Me._cboCol_111.TabIndex = 605
		Me._cboCol_111.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_111, "Desc13 - for Items (Used on Invoices, Estimates, Sales Receipts, Credit Memos, Bills, Purchase Orders, Bill Payments)")
		Me._cboCol_110.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_110.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_110.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_110.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_110.Location = New System.Drawing.Point(160, 88)
		Me._cboCol_110.Name = "_cboCol_110"
		Me._cboCol_110.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_110.Size = New System.Drawing.Size(70, 22)
		Me._cboCol_110.TabIndex = 604
		Me._cboCol_110.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_110, "Desc12 - for Items (Used on Invoices, Estimates, Sales Receipts, Credit Memos, Bills, Purchase Orders, Bill Payments)")
		Me.chkDescApendToQB.AutoSize = True
		Me.chkDescApendToQB.BackColor = System.Drawing.SystemColors.Control
		Me.chkDescApendToQB.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDescApendToQB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkDescApendToQB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDescApendToQB.Location = New System.Drawing.Point(8, 157)
		Me.chkDescApendToQB.Name = "chkDescApendToQB"
		Me.chkDescApendToQB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDescApendToQB.Size = New System.Drawing.Size(186, 18)
		Me.chkDescApendToQB.TabIndex = 418
		Me.chkDescApendToQB.Tag = "chkDescApendToQB"
		Me.chkDescApendToQB.Text = "Append to QuickBooks Item Desc"
		Me.ToolTip1.SetToolTip(Me.chkDescApendToQB, "Append to the QuickBooks Item Desc (Gold Edition or Better)")
		Me.chkDescApendToQB.UseVisualStyleBackColor = False
		Me.chkDescSepAppend.AutoSize = True
		Me.chkDescSepAppend.BackColor = System.Drawing.SystemColors.Control
		Me.chkDescSepAppend.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDescSepAppend.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkDescSepAppend.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDescSepAppend.Location = New System.Drawing.Point(8, 143)
		Me.chkDescSepAppend.Name = "chkDescSepAppend"
		Me.chkDescSepAppend.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDescSepAppend.Size = New System.Drawing.Size(125, 18)
		Me.chkDescSepAppend.TabIndex = 368
		Me.chkDescSepAppend.Tag = "chkDescSepAppend"
		Me.chkDescSepAppend.Text = "Append Sep (Force)"
		Me.ToolTip1.SetToolTip(Me.chkDescSepAppend, "Append even if there is only 1 desc field")
		Me.chkDescSepAppend.UseVisualStyleBackColor = False
		Me.txtDescSep.AcceptsReturn = True
		Me.txtDescSep.BackColor = System.Drawing.SystemColors.Window
		Me.txtDescSep.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDescSep.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDescSep.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDescSep.Location = New System.Drawing.Point(16, 112)
		Me.txtDescSep.MaxLength = 0
		Me.txtDescSep.Name = "txtDescSep"
		Me.txtDescSep.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDescSep.Size = New System.Drawing.Size(33, 20)
		Me.txtDescSep.TabIndex = 58
		Me.txtDescSep.Tag = "txtDescSep"
		Me.txtDescSep.Text = "/"
		Me.ToolTip1.SetToolTip(Me.txtDescSep, "Separates the values - use ~ for ending or starting spaces")
		Me._cboCol_15.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_15.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_15.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_15.Location = New System.Drawing.Point(160, 16)
		Me._cboCol_15.Name = "_cboCol_15"
		Me._cboCol_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_15.Size = New System.Drawing.Size(70, 22)
		Me._cboCol_15.TabIndex = 56
		Me._cboCol_15.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_15, "Desc9 - for Items (Used on Invoices, Estimates, Sales Receipts, Credit Memos, Bills, Purchase Orders, Bill Payments)")
		Me._cboCol_14.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_14.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_14.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_14.Location = New System.Drawing.Point(84, 88)
		Me._cboCol_14.Name = "_cboCol_14"
		Me._cboCol_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_14.Size = New System.Drawing.Size(70, 22)
		Me._cboCol_14.TabIndex = 55
		Me._cboCol_14.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_14, "Desc8 - for Items (Used on Invoices, Estimates, Sales Receipts, Credit Memos, Bills, Purchase Orders, Bill Payments)")
		Me._cboCol_13.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_13.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_13.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_13.Location = New System.Drawing.Point(84, 64)
		Me._cboCol_13.Name = "_cboCol_13"
		Me._cboCol_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_13.Size = New System.Drawing.Size(70, 22)
		Me._cboCol_13.TabIndex = 54
		Me._cboCol_13.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_13, "Desc7 - for Items (Used on Invoices, Estimates, Sales Receipts, Credit Memos, Bills, Purchase Orders, Bill Payments)")
		Me._cboCol_12.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_12.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_12.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_12.Location = New System.Drawing.Point(84, 40)
		Me._cboCol_12.Name = "_cboCol_12"
		Me._cboCol_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_12.Size = New System.Drawing.Size(70, 22)
		Me._cboCol_12.TabIndex = 53
		Me._cboCol_12.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_12, "Desc6 - for Items (Used on Invoices, Estimates, Sales Receipts, Credit Memos, Bills, Purchase Orders, Bill Payments)")
		Me._cboCol_11.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_11.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_11.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_11.Location = New System.Drawing.Point(84, 16)
		Me._cboCol_11.Name = "_cboCol_11"
		Me._cboCol_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_11.Size = New System.Drawing.Size(70, 22)
		Me._cboCol_11.TabIndex = 52
		Me._cboCol_11.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_11, "Desc5 - for Items (Used on Invoices, Estimates, Sales Receipts, Credit Memos, Bills, Purchase Orders, Bill Payments)")
		Me._cboCol_10.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_10.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_10.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_10.Location = New System.Drawing.Point(8, 88)
		Me._cboCol_10.Name = "_cboCol_10"
		Me._cboCol_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_10.Size = New System.Drawing.Size(70, 22)
		Me._cboCol_10.TabIndex = 51
		Me._cboCol_10.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_10, "Desc4 - for Items (Used on Invoices, Estimates, Sales Receipts, Credit Memos, Bills, Purchase Orders, Bill Payments)")
		Me._cboCol_9.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_9.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_9.Location = New System.Drawing.Point(8, 64)
		Me._cboCol_9.Name = "_cboCol_9"
		Me._cboCol_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_9.Size = New System.Drawing.Size(70, 22)
		Me._cboCol_9.TabIndex = 50
		Me._cboCol_9.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_9, "Desc3 - for Items (Used on Invoices, Estimates, Sales Receipts, Credit Memos, Bills, Purchase Orders, Bill Payments)")
		Me._cboCol_8.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_8.Location = New System.Drawing.Point(8, 40)
		Me._cboCol_8.Name = "_cboCol_8"
		Me._cboCol_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_8.Size = New System.Drawing.Size(70, 22)
		Me._cboCol_8.TabIndex = 49
		Me._cboCol_8.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_8, "Desc2 - for Items (Used on Invoices, Estimates, Sales Receipts, Credit Memos, Bills, Purchase Orders, Bill Payments)")
		Me._cboCol_7.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_7.Location = New System.Drawing.Point(8, 16)
		Me._cboCol_7.Name = "_cboCol_7"
		Me._cboCol_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_7.Size = New System.Drawing.Size(70, 22)
		Me._cboCol_7.TabIndex = 48
		Me._cboCol_7.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_7, "Desc - for Items (Used on Invoices, Estimates, Sales Receipts, Credit Memos, Bills, Purchase Orders, Bill Payments)")
		Me._cboCol_6.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_6.Location = New System.Drawing.Point(565, 202)
		Me._cboCol_6.Name = "_cboCol_6"
		Me._cboCol_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_6.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_6.TabIndex = 41
		Me._cboCol_6.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_6, "Markup - (Used on Estimates)")
		Me._cboCol_6.Visible = False
		Me._cboCol_3.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_3.Location = New System.Drawing.Point(615, 102)
		Me._cboCol_3.Name = "_cboCol_3"
		Me._cboCol_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_3.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_3.TabIndex = 40
		Me._cboCol_3.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_3, "Cost - (Used on Estimates, All AP, Bills, Purchase Orders, Vendor Credit, Bill Payments)")
		Me._cboCol_2.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_2.Location = New System.Drawing.Point(615, 62)
		Me._cboCol_2.Name = "_cboCol_2"
		Me._cboCol_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_2.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_2.TabIndex = 39
		Me._cboCol_2.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_2, "Price - or Rate (Used on for Invoices, Sales Orders, Sales Receipts, Credit Memos and Time Tracking as Hourly Rate)")
		Me._lblCboCols_108.AutoSize = True
		Me._lblCboCols_108.BackColor = System.Drawing.SystemColors.Control
		Me._lblCboCols_108.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_108.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_108.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_108.Location = New System.Drawing.Point(721, 6)
		Me._lblCboCols_108.Name = "_lblCboCols_108"
		Me._lblCboCols_108.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_108.Size = New System.Drawing.Size(75, 14)
		Me._lblCboCols_108.TabIndex = 601
		Me._lblCboCols_108.Text = "Tax Code Line"
		Me._lblCboCols_108.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.ToolTip1.SetToolTip(Me._lblCboCols_108, "Sales Tax Code i.e. Non, Tax, etc. for line Items")
		Me._lblCboCols_68.AutoSize = True
		Me._lblCboCols_68.BackColor = System.Drawing.SystemColors.Control
		Me._lblCboCols_68.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_68.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_68.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_68.Location = New System.Drawing.Point(728, 178)
		Me._lblCboCols_68.Name = "_lblCboCols_68"
		Me._lblCboCols_68.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_68.Size = New System.Drawing.Size(68, 14)
		Me._lblCboCols_68.TabIndex = 498
		Me._lblCboCols_68.Text = "D/C Indicator"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_68, "D/C Ind - Debit Credit Indicator (Used On Journal Entries)")
		Me._lblCboCols_59.AutoSize = True
		Me._lblCboCols_59.BackColor = System.Drawing.SystemColors.Control
		Me._lblCboCols_59.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_59.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_59.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_59.Location = New System.Drawing.Point(518, 86)
		Me._lblCboCols_59.Name = "_lblCboCols_59"
		Me._lblCboCols_59.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_59.Size = New System.Drawing.Size(40, 14)
		Me._lblCboCols_59.TabIndex = 453
		Me._lblCboCols_59.Text = "Billable"
		Me._lblCboCols_59.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.ToolTip1.SetToolTip(Me._lblCboCols_59, "Paying this reference number (Receive Payment or Bill Payment)")
		Me._lblCboCols_49.AutoSize = True
		Me._lblCboCols_49.BackColor = System.Drawing.SystemColors.Control
		Me._lblCboCols_49.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_49.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_49.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_49.Location = New System.Drawing.Point(517, 178)
		Me._lblCboCols_49.Name = "_lblCboCols_49"
		Me._lblCboCols_49.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_49.Size = New System.Drawing.Size(73, 14)
		Me._lblCboCols_49.TabIndex = 442
		Me._lblCboCols_49.Text = "Accnt1 (Line)"
		Me._lblCboCols_49.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.ToolTip1.SetToolTip(Me._lblCboCols_49, "Accnt1 - For JEs this is the Credit Account. For sales it is the income account. For purchases this is the Expense account")
		Me._lbl_8.AutoSize = True
		Me._lbl_8.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_8.Location = New System.Drawing.Point(205, 8)
		Me._lbl_8.Name = "_lbl_8"
		Me._lbl_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_8.Size = New System.Drawing.Size(202, 28)
		Me._lbl_8.TabIndex = 341
		Me._lbl_8.Text = "Horizontal Field Cnt Max number of items" & vbCrLf & "Flds      Max Groups"
		Me.ToolTip1.SetToolTip(Me._lbl_8, "If Items/Acccounts are horizaontal then the number of cols in each group (Silver Edition or Better)")
		Me._lblCboCols_71.AutoSize = True
		Me._lblCboCols_71.BackColor = System.Drawing.SystemColors.Control
		Me._lblCboCols_71.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_71.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_71.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_71.Location = New System.Drawing.Point(612, 131)
		Me._lblCboCols_71.Name = "_lblCboCols_71"
		Me._lblCboCols_71.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_71.Size = New System.Drawing.Size(113, 14)
		Me._lblCboCols_71.TabIndex = 121
		Me._lblCboCols_71.Text = "Paying# (i.e. Invoice#)"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_71, "Ref # of trans being paid -  (Used on Receive Payment, Bill Payment)")
		Me._lblCboCols_70.BackColor = System.Drawing.SystemColors.Control
		Me._lblCboCols_70.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_70.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_70.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_70.Location = New System.Drawing.Point(514, 6)
		Me._lblCboCols_70.Name = "_lblCboCols_70"
		Me._lblCboCols_70.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_70.Size = New System.Drawing.Size(34, 14)
		Me._lblCboCols_70.TabIndex = 119
		Me._lblCboCols_70.Text = "Class Line"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_70, "Class Line")
		Me._lblCboCols_48.BackColor = System.Drawing.SystemColors.Control
		Me._lblCboCols_48.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_48.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_48.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_48.Location = New System.Drawing.Point(723, 86)
		Me._lblCboCols_48.Name = "_lblCboCols_48"
		Me._lblCboCols_48.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_48.Size = New System.Drawing.Size(41, 14)
		Me._lblCboCols_48.TabIndex = 115
		Me._lblCboCols_48.Text = "Amt 2"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_48, "For JEs / Invoice + Payment on a line by line basis- Silver Edition or Better ")
		Me._lblCboCols_52.BackColor = System.Drawing.SystemColors.Control
		Me._lblCboCols_52.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCboCols_52.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCboCols_52.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCboCols_52.Location = New System.Drawing.Point(721, 46)
		Me._lblCboCols_52.Name = "_lblCboCols_52"
		Me._lblCboCols_52.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCboCols_52.Size = New System.Drawing.Size(49, 14)
		Me._lblCboCols_52.TabIndex = 98
		Me._lblCboCols_52.Text = "Line Amt"
		Me.ToolTip1.SetToolTip(Me._lblCboCols_52, "Line Amt - Extended Price or Amt 1 for JEs, Payments, etc.")
		Me._chks_4.AutoSize = True
		Me._chks_4.BackColor = System.Drawing.SystemColors.Control
		Me._chks_4.Checked = True
		Me._chks_4.CheckState = System.Windows.Forms.CheckState.Checked
		Me._chks_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._chks_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chks_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chks_4.Location = New System.Drawing.Point(8, 16)
		Me._chks_4.Name = "_chks_4"
		Me._chks_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chks_4.Size = New System.Drawing.Size(127, 18)
		Me._chks_4.TabIndex = 27
		Me._chks_4.Tag = "chks"
		Me._chks_4.Text = "Multiple Lines / Trans"
		Me.ToolTip1.SetToolTip(Me._chks_4, "The file has more than 1 transaction")
		Me._chks_4.UseVisualStyleBackColor = False
		Me._cboCol_65.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_65.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_65.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_65.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_65.Location = New System.Drawing.Point(449, 71)
		Me._cboCol_65.Name = "_cboCol_65"
		Me._cboCol_65.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_65.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_65.TabIndex = 486
		Me._cboCol_65.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_65, "Sales Tax Code for Transaction (not line item)")
		Me._cboCol_64.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_64.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_64.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_64.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_64.Location = New System.Drawing.Point(16, 94)
		Me._cboCol_64.Name = "_cboCol_64"
		Me._cboCol_64.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_64.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_64.TabIndex = 484
		Me._cboCol_64.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_64, "Customer Sales Tax Code i.e. Non, Tax, etc. - (Used on Customers)")
		Me._cboCol_5.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_5.Location = New System.Drawing.Point(118, 30)
		Me._cboCol_5.Name = "_cboCol_5"
		Me._cboCol_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_5.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_5.TabIndex = 482
		Me._cboCol_5.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_5, "Vendor 1099 - Vendor1099 for tax purposes (Used on Vendors) ")
		Me._cboCol_62.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_62.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_62.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_62.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_62.Location = New System.Drawing.Point(681, 71)
		Me._cboCol_62.Name = "_cboCol_62"
		Me._cboCol_62.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_62.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_62.TabIndex = 478
		Me._cboCol_62.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_62, "Sales Tax Amount - (Used on Invoices, Sales Orders, Sales Receipts, Estimates)")
		Me._cboCol_60.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_60.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_60.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_60.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_60.Location = New System.Drawing.Point(3, 105)
		Me._cboCol_60.Name = "_cboCol_60"
		Me._cboCol_60.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_60.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_60.TabIndex = 454
		Me._cboCol_60.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_60, "Use this when transaction line is paying this reference # (Used on Invoice+Payment only)")
		Me._cboCol_56.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_56.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_56.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_56.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_56.Location = New System.Drawing.Point(275, 16)
		Me._cboCol_56.Name = "_cboCol_56"
		Me._cboCol_56.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_56.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_56.TabIndex = 437
		Me._cboCol_56.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_56, resources.GetString("_cboCol_56.ToolTip"))
		Me._cboCol_57.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_57.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_57.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_57.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_57.Location = New System.Drawing.Point(345, 180)
		Me._cboCol_57.Name = "_cboCol_57"
		Me._cboCol_57.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_57.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_57.TabIndex = 432
		Me._cboCol_57.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_57, "(For Testing Only)")
		Me._cboCol_57.Visible = False
		Me._cboCol_0.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_0.Location = New System.Drawing.Point(538, 247)
		Me._cboCol_0.Name = "_cboCol_0"
		Me._cboCol_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_0.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_0.TabIndex = 427
		Me._cboCol_0.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_0, "Sales Tax Amount - (Used on Invoices, Sales Orders, Sales Receipts, Estimates)")
		Me._cboCol_0.Visible = False
		Me._cboCol_55.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_55.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_55.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_55.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_55.Location = New System.Drawing.Point(4, 167)
		Me._cboCol_55.Name = "_cboCol_55"
		Me._cboCol_55.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_55.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_55.TabIndex = 408
		Me._cboCol_55.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_55, "Vendor Name for Credit Cards - (Used on Credit Card Charge, Credit Card Credit)")
		Me._cboCol_54.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_54.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_54.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_54.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_54.Location = New System.Drawing.Point(726, 146)
		Me._cboCol_54.Name = "_cboCol_54"
		Me._cboCol_54.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_54.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_54.TabIndex = 399
		Me._cboCol_54.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_54, "Payment Amount - Total Payment Amount for Invoice + Payments Only  (Used on Invoice+Payment Only)  (Gold Edition or Better)")
		Me._cboCol_47.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_47.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_47.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_47.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_47.Location = New System.Drawing.Point(609, 4)
		Me._cboCol_47.Name = "_cboCol_47"
		Me._cboCol_47.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_47.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_47.TabIndex = 332
		Me._cboCol_47.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_47, "(Used On Invoices, Sales Receipts, Sales Orders, Estimates, Purchase Orders)")
		Me._cboCol_47.Visible = False
		Me._cboCol_73.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_73.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_73.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_73.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_73.Location = New System.Drawing.Point(126, 126)
		Me._cboCol_73.Name = "_cboCol_73"
		Me._cboCol_73.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_73.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_73.TabIndex = 243
		Me._cboCol_73.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_73, "Set To Email - Can be True, T, Yes, Y, False, F, 0=false, 1=true (Used on Invoices, Sales ")
		Me._cboCol_69.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_69.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_69.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_69.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_69.Location = New System.Drawing.Point(801, 113)
		Me._cboCol_69.Name = "_cboCol_69"
		Me._cboCol_69.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_69.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_69.TabIndex = 116
		Me._cboCol_69.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_69, "Payment Method (Use on Sales Receipts, Receipt Payments)")
		Me._cboCol_46.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_46.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_46.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_46.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_46.Location = New System.Drawing.Point(442, 12)
		Me._cboCol_46.Name = "_cboCol_46"
		Me._cboCol_46.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_46.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_46.TabIndex = 93
		Me._cboCol_46.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_46, "Class on Transaction Level - (Used on ALL transactions supporting Transaction Class)")
		Me._cboCol_45.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_45.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_45.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_45.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_45.Location = New System.Drawing.Point(697, 135)
		Me._cboCol_45.Name = "_cboCol_45"
		Me._cboCol_45.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_45.Size = New System.Drawing.Size(104, 22)
		Me._cboCol_45.TabIndex = 91
		Me._cboCol_45.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_45, "(Used on All transactions supporting templates)")
		Me._cboCol_45.Visible = False
		Me._cboCol_43.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_43.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_43.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_43.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_43.Location = New System.Drawing.Point(491, 73)
		Me._cboCol_43.Name = "_cboCol_43"
		Me._cboCol_43.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_43.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_43.TabIndex = 87
		Me._cboCol_43.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_43, "PO# - Not the Reference number for POs (use Ref #) (Used on Invoices, Sales Receipts, Sales Orders, Credit Memos)")
		Me._cboCol_43.Visible = False
		Me._cboCol_66.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_66.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_66.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_66.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_66.Location = New System.Drawing.Point(172, 29)
		Me._cboCol_66.Name = "_cboCol_66"
		Me._cboCol_66.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_66.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_66.TabIndex = 495
		Me._cboCol_66.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_66, "Name on Check -  (Used on Vendors)")
		Me._cboCol_89.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_89.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_89.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_89.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_89.Location = New System.Drawing.Point(397, 143)
		Me._cboCol_89.Name = "_cboCol_89"
		Me._cboCol_89.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_89.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_89.TabIndex = 275
		Me._cboCol_89.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_89, "Pager -   (Used on QuickBooks, Customers, Vendors)")
		Me._cboCol_88.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_88.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_88.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_88.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_88.Location = New System.Drawing.Point(397, 114)
		Me._cboCol_88.Name = "_cboCol_88"
		Me._cboCol_88.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_88.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_88.TabIndex = 274
		Me._cboCol_88.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_88, "Alt Phone - Pager -   (Used on Customers, Vendors)")
		Me._cboCol_83.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_83.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_83.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_83.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_83.Location = New System.Drawing.Point(79, 27)
		Me._cboCol_83.Name = "_cboCol_83"
		Me._cboCol_83.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_83.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_83.TabIndex = 272
		Me._cboCol_83.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_83, "Company Name")
		Me._cboCol_85.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_85.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_85.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_85.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_85.Location = New System.Drawing.Point(132, 225)
		Me._cboCol_85.Name = "_cboCol_85"
		Me._cboCol_85.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_85.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_85.TabIndex = 261
		Me._cboCol_85.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_85, "Limit -   (Used  Customers, Vendors)")
		Me._cboCol_85.Visible = False
		Me._cboCol_84.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_84.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_84.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_84.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_84.Location = New System.Drawing.Point(22, 29)
		Me._cboCol_84.Name = "_cboCol_84"
		Me._cboCol_84.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_84.Size = New System.Drawing.Size(72, 22)
		Me._cboCol_84.TabIndex = 259
		Me._cboCol_84.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_84, "Type -  Customer or Vendor type  (Used on Customers, Vendors, Employees)")
		Me._cboCol_84.Visible = False
		Me._cboCol_82.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_82.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_82.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_82.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_82.Location = New System.Drawing.Point(173, 81)
		Me._cboCol_82.Name = "_cboCol_82"
		Me._cboCol_82.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_82.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_82.TabIndex = 258
		Me._cboCol_82.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_82, "Middle Initials -  (Used on Customers, Vendors, Employees)")
		Me._cboCol_81.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_81.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_81.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_81.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_81.Location = New System.Drawing.Point(79, 108)
		Me._cboCol_81.Name = "_cboCol_81"
		Me._cboCol_81.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_81.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_81.TabIndex = 257
		Me._cboCol_81.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_81, "Last Name -  (Used on Customers, Vendors, Employees)")
		Me._cboCol_80.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_80.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_80.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_80.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_80.Location = New System.Drawing.Point(79, 81)
		Me._cboCol_80.Name = "_cboCol_80"
		Me._cboCol_80.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_80.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_80.TabIndex = 255
		Me._cboCol_80.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_80, "First Name -  (Used on Customers, Vendors, Employees)")
		Me._cboCol_79.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_79.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_79.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_79.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_79.Location = New System.Drawing.Point(79, 163)
		Me._cboCol_79.Name = "_cboCol_79"
		Me._cboCol_79.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_79.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_79.TabIndex = 254
		Me._cboCol_79.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_79, "Bill with Parent  -  only applies to Jobs")
		Me._cboCol_79.Visible = False
		Me._cboCol_78.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_78.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_78.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_78.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_78.Location = New System.Drawing.Point(79, 135)
		Me._cboCol_78.Name = "_cboCol_78"
		Me._cboCol_78.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_78.Size = New System.Drawing.Size(182, 22)
		Me._cboCol_78.TabIndex = 252
		Me._cboCol_78.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_78, "Contact - (Used on Customers, Vendors)")
		Me._cboCol_77.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_77.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_77.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_77.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_77.Location = New System.Drawing.Point(397, 60)
		Me._cboCol_77.Name = "_cboCol_77"
		Me._cboCol_77.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_77.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_77.TabIndex = 250
		Me._cboCol_77.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_77, "Alt Phone - (Used on QuickBooks, Customers, Vendors)")
		Me._cboCol_76.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_76.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_76.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_76.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_76.Location = New System.Drawing.Point(397, 33)
		Me._cboCol_76.Name = "_cboCol_76"
		Me._cboCol_76.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_76.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_76.TabIndex = 249
		Me._cboCol_76.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_76, "Phone -   (Used on QuickBooks, Customers, Vendors, Employees)")
		Me._cboCol_75.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_75.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_75.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_75.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_75.Location = New System.Drawing.Point(397, 86)
		Me._cboCol_75.Name = "_cboCol_75"
		Me._cboCol_75.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_75.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_75.TabIndex = 247
		Me._cboCol_75.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_75, "Fax - (Used on Customers, Vendors)")
		Me._cboCol_74.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_74.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_74.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_74.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_74.Location = New System.Drawing.Point(397, 171)
		Me._cboCol_74.Name = "_cboCol_74"
		Me._cboCol_74.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_74.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_74.TabIndex = 245
		Me._cboCol_74.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_74, "Email -  (Used on Customers, Vendors)")
		Me._cboCol_32.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_32.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_32.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_32.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_32.Location = New System.Drawing.Point(163, 153)
		Me._cboCol_32.Name = "_cboCol_32"
		Me._cboCol_32.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_32.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_32.TabIndex = 76
		Me._cboCol_32.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_32, "Ship State -  or Province (Used on All transactions that support an address field)")
		Me._cboCol_31.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_31.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_31.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_31.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_31.Location = New System.Drawing.Point(163, 125)
		Me._cboCol_31.Name = "_cboCol_31"
		Me._cboCol_31.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_31.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_31.TabIndex = 75
		Me._cboCol_31.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_31, "Ship City -  (Used on All transactions that support an address field)")
		Me._cboCol_30.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_30.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_30.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_30.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_30.Location = New System.Drawing.Point(163, 100)
		Me._cboCol_30.Name = "_cboCol_30"
		Me._cboCol_30.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_30.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_30.TabIndex = 74
		Me._cboCol_30.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_30, "SAddr4 - Ship Address Line 4 - (Used on All transactions that support an address field)")
		Me._cboCol_29.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_29.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCol_29.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCol_29.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCol_29.Location = New System.Drawing.Point(163, 75)
		Me._cboCol_29.Name = "_cboCol_29"
		Me._cboCol_29.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCol_29.Size = New System.Drawing.Size(88, 22)
		Me._cboCol_29.TabIndex = 73
		Me._cboCol_29.Tag = "cboCol"
		Me.ToolTip1.SetToolTip(Me._cboCol_29, "SAddr3 - Shipping Address Line 3 - (Used on All transactions that support an address field)")
		Me._cboCol_28.BackColor = System.Drawing.SystemColors.Window
		Me._cboCol_28.Cursor = System.Windows.Forms.Cursors.Default
	End Sub
End Class
