<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSettingsBase
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			Static fTerminateCalled As Boolean
			If Not fTerminateCalled Then
				Form_Terminate_Renamed()
				fTerminateCalled = True
			End If
            If Not components Is Nothing Then
                components.Dispose()
            End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents txtCombineRequestsAmt As System.Windows.Forms.TextBox
    Public WithEvents chkCombineRequests As System.Windows.Forms.CheckBox
    Public WithEvents fraCombine As System.Windows.Forms.GroupBox
    Public WithEvents txtDeleteDays As System.Windows.Forms.TextBox
    Public WithEvents txtDeleteDaysDebugErr As System.Windows.Forms.TextBox
    Public WithEvents txtDeleteDaysErrLog As System.Windows.Forms.TextBox
    Public WithEvents _lbl_29 As System.Windows.Forms.Label
    Public WithEvents Frame0 As System.Windows.Forms.GroupBox
    Public WithEvents chkCacheTransReportAutoLoad As System.Windows.Forms.CheckBox
    Public WithEvents txtCacheTransDaysBack As System.Windows.Forms.TextBox
    Public WithEvents chkCacheTransReportEnabled As System.Windows.Forms.CheckBox
    Public WithEvents txtIterationMaxTrans As System.Windows.Forms.TextBox
    Public WithEvents cmdCacheTransRptWrite As System.Windows.Forms.Button
    Public WithEvents cmdCacheTransRtpLoadFromFile As System.Windows.Forms.Button
    Public WithEvents cmdCacheTransLoadFromQB As System.Windows.Forms.Button
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents _lbl_0 As System.Windows.Forms.Label
    Public WithEvents fraCacheTrans As System.Windows.Forms.GroupBox
    Public WithEvents txtCacheFN As System.Windows.Forms.TextBox
    Public WithEvents chkCacheEnabled As System.Windows.Forms.CheckBox
    Public WithEvents chkBypassVendorQuery As System.Windows.Forms.CheckBox
    Public WithEvents chkBypassCustomerQuery As System.Windows.Forms.CheckBox
    Public WithEvents chkBypassItemQuery As System.Windows.Forms.CheckBox
    Public WithEvents _optItemQuery_2 As System.Windows.Forms.RadioButton
    Public WithEvents _optItemQuery_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optItemQuery_0 As System.Windows.Forms.RadioButton
    Public WithEvents _Frame2_4 As System.Windows.Forms.GroupBox
    Public WithEvents txtIterationMax As System.Windows.Forms.TextBox
    Public WithEvents chkSkipIncludeRet As System.Windows.Forms.CheckBox
    Public WithEvents chkCacheDeltaQuery As System.Windows.Forms.CheckBox
    Public WithEvents chkCacheItems As System.Windows.Forms.CheckBox
    Public WithEvents chkCacheCustomers As System.Windows.Forms.CheckBox
    Public WithEvents chkCacheVendors As System.Windows.Forms.CheckBox
    Public WithEvents _lbl_57 As System.Windows.Forms.Label
    Public WithEvents fraPerformanceLists As System.Windows.Forms.GroupBox
    Public WithEvents _Frame9_1 As System.Windows.Forms.GroupBox
    Public WithEvents ckkQBOEQueryEachTime As System.Windows.Forms.CheckBox
    Public WithEvents fraQBOE As System.Windows.Forms.GroupBox
    Public WithEvents _fraBase_0 As System.Windows.Forms.GroupBox
    Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents chkTruncLeft As System.Windows.Forms.CheckBox
    Public WithEvents cmdUseCurrentQB As System.Windows.Forms.Button
    Public WithEvents chkUseExcelForCSV As System.Windows.Forms.CheckBox
    Public WithEvents chkExcelOpenFileNotOpenSheet As System.Windows.Forms.CheckBox
    Public WithEvents chkClipboardDisabled As System.Windows.Forms.CheckBox
    Public WithEvents chkUnattendedModeEnable As System.Windows.Forms.CheckBox
    Public WithEvents txtQBFFn As System.Windows.Forms.TextBox
    Public WithEvents txtLastDateTimeNowLessSecs As System.Windows.Forms.TextBox
    Public WithEvents _txtTimeDiff_1 As System.Windows.Forms.TextBox
    Public WithEvents _txtTimeDiff_20 As System.Windows.Forms.TextBox
    Public WithEvents _lbl_16 As System.Windows.Forms.Label
    Public WithEvents _Label1_1 As System.Windows.Forms.Label
    Public WithEvents _Label1_0 As System.Windows.Forms.Label
    Public WithEvents fraDateTime As System.Windows.Forms.GroupBox
    Public WithEvents _fraBase_1 As System.Windows.Forms.GroupBox
    Public WithEvents _SSTab1_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents txtQBOETimeTrackHasBeenBilled As System.Windows.Forms.TextBox
    Public WithEvents _lbl_1 As System.Windows.Forms.Label
    Public WithEvents _fraBase_2 As System.Windows.Forms.GroupBox
    Public WithEvents _SSTab1_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents SSTab1 As System.Windows.Forms.TabControl
    Public WithEvents cmdSaveSettings As System.Windows.Forms.Button
    Public WithEvents cmdReturn As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents lblMsg As System.Windows.Forms.Label
    Public WithEvents lblCopyRight As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettingsBase))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkCombineRequests = New System.Windows.Forms.CheckBox
        Me.Frame0 = New System.Windows.Forms.GroupBox
        Me.chkDontLogAllCtls = New System.Windows.Forms.CheckBox
        Me.txtDeleteDays = New System.Windows.Forms.TextBox
        Me.txtDeleteDaysDebugErr = New System.Windows.Forms.TextBox
        Me.txtDeleteDaysErrLog = New System.Windows.Forms.TextBox
        Me._lbl_29 = New System.Windows.Forms.Label
        Me.fraCacheTrans = New System.Windows.Forms.GroupBox
        Me.dtpCacheLastQTime = New System.Windows.Forms.DateTimePicker
        Me.dtpCacheLastQDate = New System.Windows.Forms.DateTimePicker
        Me.dtpCacheTransDaysBack = New System.Windows.Forms.DateTimePicker
        Me.chkCacheTransReportAutoLoad = New System.Windows.Forms.CheckBox
        Me.txtCacheTransDaysBack = New System.Windows.Forms.TextBox
        Me.chkCacheTransReportEnabled = New System.Windows.Forms.CheckBox
        Me.txtIterationMaxTrans = New System.Windows.Forms.TextBox
        Me.cmdCacheTransRptWrite = New System.Windows.Forms.Button
        Me.cmdCacheTransRtpLoadFromFile = New System.Windows.Forms.Button
        Me.cmdCacheTransLoadFromQB = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me._lbl_0 = New System.Windows.Forms.Label
        Me.chkCacheEnabled = New System.Windows.Forms.CheckBox
        Me.chkBypassVendorQuery = New System.Windows.Forms.CheckBox
        Me.chkBypassCustomerQuery = New System.Windows.Forms.CheckBox
        Me.chkBypassItemQuery = New System.Windows.Forms.CheckBox
        Me._Frame2_4 = New System.Windows.Forms.GroupBox
        Me.optItemQueryAsRequired = New System.Windows.Forms.RadioButton
        Me._optItemQuery_2 = New System.Windows.Forms.RadioButton
        Me._optItemQuery_1 = New System.Windows.Forms.RadioButton
        Me._optItemQuery_0 = New System.Windows.Forms.RadioButton
        Me.chkSkipIncludeRet = New System.Windows.Forms.CheckBox
        Me.chkCacheDeltaQuery = New System.Windows.Forms.CheckBox
        Me.chkCacheItems = New System.Windows.Forms.CheckBox
        Me.chkCacheCustomers = New System.Windows.Forms.CheckBox
        Me.chkCacheVendors = New System.Windows.Forms.CheckBox
        Me.ckkQBOEQueryEachTime = New System.Windows.Forms.CheckBox
        Me.chkTruncLeft = New System.Windows.Forms.CheckBox
        Me.chkClipboardDisabled = New System.Windows.Forms.CheckBox
        Me.chkUnattendedModeEnable = New System.Windows.Forms.CheckBox
        Me.fraDateTime = New System.Windows.Forms.GroupBox
        Me.nupQBLogoff = New System.Windows.Forms.NumericUpDown
        Me.txtLastDateTimeNowLessSecs = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me._txtTimeDiff_1 = New System.Windows.Forms.TextBox
        Me._txtTimeDiff_20 = New System.Windows.Forms.TextBox
        Me._lbl_16 = New System.Windows.Forms.Label
        Me._Label1_1 = New System.Windows.Forms.Label
        Me._Label1_0 = New System.Windows.Forms.Label
        Me.fraQBBugs = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboExpirationDaysReset = New System.Windows.Forms.ComboBox
        Me.chkQBBugChangeAmtsTaxIncluded = New System.Windows.Forms.CheckBox
        Me.chkDontReadAll = New System.Windows.Forms.CheckBox
        Me.chkDontUseItemSubMatchLookup = New System.Windows.Forms.CheckBox
        Me.grpAccntLookup = New System.Windows.Forms.GroupBox
        Me._optAccntQuery_1 = New System.Windows.Forms.RadioButton
        Me._optAccntQuery_3 = New System.Windows.Forms.RadioButton
        Me._optAccntQuery_2 = New System.Windows.Forms.RadioButton
        Me._optAccntQuery_0 = New System.Windows.Forms.RadioButton
        Me.chkBypassIAccntQuery = New System.Windows.Forms.CheckBox
        Me.chkDontUseScriptAutoAns = New System.Windows.Forms.CheckBox
        Me.chkUseOldWebControlMethod = New System.Windows.Forms.CheckBox
        Me.SSTab1 = New System.Windows.Forms.TabControl
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage
        Me._fraBase_0 = New System.Windows.Forms.GroupBox
        Me._Frame9_1 = New System.Windows.Forms.GroupBox
        Me.fraPerformanceLists = New System.Windows.Forms.GroupBox
        Me.txtCacheFN = New System.Windows.Forms.TextBox
        Me.txtIterationMax = New System.Windows.Forms.TextBox
        Me._lbl_57 = New System.Windows.Forms.Label
        Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage
        Me._fraBase_1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtQBOIEVer = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtQBContextMinorVersion = New System.Windows.Forms.TextBox
        Me.chkDontAdjustScreen = New System.Windows.Forms.CheckBox
        Me.chkDontConvertPgmChars = New System.Windows.Forms.CheckBox
        Me.cmdUseCurrentQB = New System.Windows.Forms.Button
        Me.chkUseExcelForCSV = New System.Windows.Forms.CheckBox
        Me.chkExcelOpenFileNotOpenSheet = New System.Windows.Forms.CheckBox
        Me.txtQBFFn = New System.Windows.Forms.TextBox
        Me._SSTab1_TabPage2 = New System.Windows.Forms.TabPage
        Me._fraBase_2 = New System.Windows.Forms.GroupBox
        Me.fraCombine = New System.Windows.Forms.GroupBox
        Me.txtCombineRequestsAmt = New System.Windows.Forms.TextBox
        Me.txtQBOETimeTrackHasBeenBilled = New System.Windows.Forms.TextBox
        Me._lbl_1 = New System.Windows.Forms.Label
        Me.fraQBOE = New System.Windows.Forms.GroupBox
        Me.cmdSaveSettings = New System.Windows.Forms.Button
        Me.cmdReturn = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.lblMsg = New System.Windows.Forms.Label
        Me.lblCopyRight = New System.Windows.Forms.Label
        Me.txtActivateDLM = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Frame0.SuspendLayout()
        Me.fraCacheTrans.SuspendLayout()
        Me._Frame2_4.SuspendLayout()
        Me.fraDateTime.SuspendLayout()
        CType(Me.nupQBLogoff, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraQBBugs.SuspendLayout()
        Me.grpAccntLookup.SuspendLayout()
        Me.SSTab1.SuspendLayout()
        Me._SSTab1_TabPage0.SuspendLayout()
        Me._fraBase_0.SuspendLayout()
        Me._Frame9_1.SuspendLayout()
        Me.fraPerformanceLists.SuspendLayout()
        Me._SSTab1_TabPage1.SuspendLayout()
        Me._fraBase_1.SuspendLayout()
        Me._SSTab1_TabPage2.SuspendLayout()
        Me._fraBase_2.SuspendLayout()
        Me.fraCombine.SuspendLayout()
        Me.fraQBOE.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkCombineRequests
        '
        Me.chkCombineRequests.BackColor = System.Drawing.SystemColors.Control
        Me.chkCombineRequests.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCombineRequests.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCombineRequests.Location = New System.Drawing.Point(16, 24)
        Me.chkCombineRequests.Name = "chkCombineRequests"
        Me.chkCombineRequests.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCombineRequests.Size = New System.Drawing.Size(153, 17)
        Me.chkCombineRequests.TabIndex = 64
        Me.chkCombineRequests.Tag = "chkCombineRequests"
        Me.chkCombineRequests.Text = "Combine Requests   No of="
        Me.ToolTip1.SetToolTip(Me.chkCombineRequests, "Combine QuickBooks Request for faster importing (Gold Edition or Better)")
        Me.chkCombineRequests.UseVisualStyleBackColor = False
        '
        'Frame0
        '
        Me.Frame0.BackColor = System.Drawing.SystemColors.Control
        Me.Frame0.Controls.Add(Me.chkDontLogAllCtls)
        Me.Frame0.Controls.Add(Me.txtDeleteDays)
        Me.Frame0.Controls.Add(Me.txtDeleteDaysDebugErr)
        Me.Frame0.Controls.Add(Me.txtDeleteDaysErrLog)
        Me.Frame0.Controls.Add(Me._lbl_29)
        Me.Frame0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame0.Location = New System.Drawing.Point(8, 320)
        Me.Frame0.Name = "Frame0"
        Me.Frame0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame0.Size = New System.Drawing.Size(250, 94)
        Me.Frame0.TabIndex = 40
        Me.Frame0.TabStop = False
        Me.Frame0.Text = "Delete Files after these days"
        Me.ToolTip1.SetToolTip(Me.Frame0, "The files will be deleted after these number of days")
        '
        'chkDontLogAllCtls
        '
        Me.chkDontLogAllCtls.BackColor = System.Drawing.SystemColors.Control
        Me.chkDontLogAllCtls.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDontLogAllCtls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDontLogAllCtls.Location = New System.Drawing.Point(16, 73)
        Me.chkDontLogAllCtls.Name = "chkDontLogAllCtls"
        Me.chkDontLogAllCtls.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDontLogAllCtls.Size = New System.Drawing.Size(113, 15)
        Me.chkDontLogAllCtls.TabIndex = 46
        Me.chkDontLogAllCtls.Tag = "chkDontLogAllCtls"
        Me.chkDontLogAllCtls.Text = "Don't Log All Ctls"
        Me.ToolTip1.SetToolTip(Me.chkDontLogAllCtls, "If checked debug control settings are NOT traced")
        Me.chkDontLogAllCtls.UseVisualStyleBackColor = False
        '
        'txtDeleteDays
        '
        Me.txtDeleteDays.AcceptsReturn = True
        Me.txtDeleteDays.BackColor = System.Drawing.SystemColors.Window
        Me.txtDeleteDays.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDeleteDays.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDeleteDays.Location = New System.Drawing.Point(103, 32)
        Me.txtDeleteDays.MaxLength = 0
        Me.txtDeleteDays.Name = "txtDeleteDays"
        Me.txtDeleteDays.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDeleteDays.Size = New System.Drawing.Size(25, 20)
        Me.txtDeleteDays.TabIndex = 43
        Me.txtDeleteDays.Tag = "txtDeleteDays"
        Me.txtDeleteDays.Text = "7"
        Me.txtDeleteDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDeleteDays.Visible = False
        '
        'txtDeleteDaysDebugErr
        '
        Me.txtDeleteDaysDebugErr.AcceptsReturn = True
        Me.txtDeleteDaysDebugErr.BackColor = System.Drawing.SystemColors.Window
        Me.txtDeleteDaysDebugErr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDeleteDaysDebugErr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDeleteDaysDebugErr.Location = New System.Drawing.Point(24, 32)
        Me.txtDeleteDaysDebugErr.MaxLength = 0
        Me.txtDeleteDaysDebugErr.Name = "txtDeleteDaysDebugErr"
        Me.txtDeleteDaysDebugErr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDeleteDaysDebugErr.Size = New System.Drawing.Size(25, 20)
        Me.txtDeleteDaysDebugErr.TabIndex = 42
        Me.txtDeleteDaysDebugErr.Tag = "txtDeleteDaysDebugErr"
        Me.txtDeleteDaysDebugErr.Text = "7"
        Me.txtDeleteDaysDebugErr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDeleteDaysErrLog
        '
        Me.txtDeleteDaysErrLog.AcceptsReturn = True
        Me.txtDeleteDaysErrLog.BackColor = System.Drawing.SystemColors.Window
        Me.txtDeleteDaysErrLog.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDeleteDaysErrLog.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDeleteDaysErrLog.Location = New System.Drawing.Point(56, 32)
        Me.txtDeleteDaysErrLog.MaxLength = 0
        Me.txtDeleteDaysErrLog.Name = "txtDeleteDaysErrLog"
        Me.txtDeleteDaysErrLog.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDeleteDaysErrLog.Size = New System.Drawing.Size(25, 20)
        Me.txtDeleteDaysErrLog.TabIndex = 41
        Me.txtDeleteDaysErrLog.Tag = "txtDeleteDaysErrLog"
        Me.txtDeleteDaysErrLog.Text = "7"
        Me.txtDeleteDaysErrLog.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lbl_29
        '
        Me._lbl_29.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_29.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_29.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_29.Location = New System.Drawing.Point(8, 16)
        Me._lbl_29.Name = "_lbl_29"
        Me._lbl_29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_29.Size = New System.Drawing.Size(89, 17)
        Me._lbl_29.TabIndex = 44
        Me._lbl_29.Text = "       Debug/Err"
        '
        'fraCacheTrans
        '
        Me.fraCacheTrans.BackColor = System.Drawing.SystemColors.Control
        Me.fraCacheTrans.Controls.Add(Me.dtpCacheLastQTime)
        Me.fraCacheTrans.Controls.Add(Me.dtpCacheLastQDate)
        Me.fraCacheTrans.Controls.Add(Me.dtpCacheTransDaysBack)
        Me.fraCacheTrans.Controls.Add(Me.chkCacheTransReportAutoLoad)
        Me.fraCacheTrans.Controls.Add(Me.txtCacheTransDaysBack)
        Me.fraCacheTrans.Controls.Add(Me.chkCacheTransReportEnabled)
        Me.fraCacheTrans.Controls.Add(Me.txtIterationMaxTrans)
        Me.fraCacheTrans.Controls.Add(Me.cmdCacheTransRptWrite)
        Me.fraCacheTrans.Controls.Add(Me.cmdCacheTransRtpLoadFromFile)
        Me.fraCacheTrans.Controls.Add(Me.cmdCacheTransLoadFromQB)
        Me.fraCacheTrans.Controls.Add(Me.Label2)
        Me.fraCacheTrans.Controls.Add(Me._lbl_0)
        Me.fraCacheTrans.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraCacheTrans.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraCacheTrans.Location = New System.Drawing.Point(436, 16)
        Me.fraCacheTrans.Name = "fraCacheTrans"
        Me.fraCacheTrans.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraCacheTrans.Size = New System.Drawing.Size(335, 221)
        Me.fraCacheTrans.TabIndex = 27
        Me.fraCacheTrans.TabStop = False
        Me.fraCacheTrans.Text = "Cache Transactions"
        Me.ToolTip1.SetToolTip(Me.fraCacheTrans, "Controls Caching of Transactions for Rapid Searches (Gold Edition or Better) (Fo" & _
                "r Testing Only)")
        '
        'dtpCacheLastQTime
        '
        Me.dtpCacheLastQTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpCacheLastQTime.Location = New System.Drawing.Point(112, 156)
        Me.dtpCacheLastQTime.Name = "dtpCacheLastQTime"
        Me.dtpCacheLastQTime.Size = New System.Drawing.Size(84, 20)
        Me.dtpCacheLastQTime.TabIndex = 42
        Me.ToolTip1.SetToolTip(Me.dtpCacheLastQTime, "(For Testing Only)")
        Me.dtpCacheLastQTime.Value = New Date(1900, 1, 1, 0, 0, 0, 0)
        '
        'dtpCacheLastQDate
        '
        Me.dtpCacheLastQDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpCacheLastQDate.Location = New System.Drawing.Point(112, 132)
        Me.dtpCacheLastQDate.Name = "dtpCacheLastQDate"
        Me.dtpCacheLastQDate.Size = New System.Drawing.Size(84, 20)
        Me.dtpCacheLastQDate.TabIndex = 41
        Me.ToolTip1.SetToolTip(Me.dtpCacheLastQDate, "(For Testing Only)")
        '
        'dtpCacheTransDaysBack
        '
        Me.dtpCacheTransDaysBack.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpCacheTransDaysBack.Location = New System.Drawing.Point(112, 88)
        Me.dtpCacheTransDaysBack.Name = "dtpCacheTransDaysBack"
        Me.dtpCacheTransDaysBack.Size = New System.Drawing.Size(84, 20)
        Me.dtpCacheTransDaysBack.TabIndex = 40
        '
        'chkCacheTransReportAutoLoad
        '
        Me.chkCacheTransReportAutoLoad.BackColor = System.Drawing.SystemColors.Control
        Me.chkCacheTransReportAutoLoad.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCacheTransReportAutoLoad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCacheTransReportAutoLoad.Location = New System.Drawing.Point(8, 40)
        Me.chkCacheTransReportAutoLoad.Name = "chkCacheTransReportAutoLoad"
        Me.chkCacheTransReportAutoLoad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCacheTransReportAutoLoad.Size = New System.Drawing.Size(137, 17)
        Me.chkCacheTransReportAutoLoad.TabIndex = 34
        Me.chkCacheTransReportAutoLoad.Tag = "chkCacheTransReportAutoLoad"
        Me.chkCacheTransReportAutoLoad.Text = "Auto Load at StartUp"
        Me.ToolTip1.SetToolTip(Me.chkCacheTransReportAutoLoad, "(For Testing Only)")
        Me.chkCacheTransReportAutoLoad.UseVisualStyleBackColor = False
        '
        'txtCacheTransDaysBack
        '
        Me.txtCacheTransDaysBack.AcceptsReturn = True
        Me.txtCacheTransDaysBack.BackColor = System.Drawing.SystemColors.Window
        Me.txtCacheTransDaysBack.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCacheTransDaysBack.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCacheTransDaysBack.Location = New System.Drawing.Point(120, 64)
        Me.txtCacheTransDaysBack.MaxLength = 0
        Me.txtCacheTransDaysBack.Name = "txtCacheTransDaysBack"
        Me.txtCacheTransDaysBack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCacheTransDaysBack.Size = New System.Drawing.Size(41, 20)
        Me.txtCacheTransDaysBack.TabIndex = 33
        Me.txtCacheTransDaysBack.Tag = "txtCacheTransDaysBack"
        Me.txtCacheTransDaysBack.Text = "120"
        Me.ToolTip1.SetToolTip(Me.txtCacheTransDaysBack, "If blank do all")
        '
        'chkCacheTransReportEnabled
        '
        Me.chkCacheTransReportEnabled.BackColor = System.Drawing.SystemColors.Control
        Me.chkCacheTransReportEnabled.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCacheTransReportEnabled.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCacheTransReportEnabled.Location = New System.Drawing.Point(8, 24)
        Me.chkCacheTransReportEnabled.Name = "chkCacheTransReportEnabled"
        Me.chkCacheTransReportEnabled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCacheTransReportEnabled.Size = New System.Drawing.Size(89, 17)
        Me.chkCacheTransReportEnabled.TabIndex = 32
        Me.chkCacheTransReportEnabled.Tag = "chkCacheTransReportEnabled"
        Me.chkCacheTransReportEnabled.Text = "Enabled"
        Me.ToolTip1.SetToolTip(Me.chkCacheTransReportEnabled, "Will enable use of a Cache for Transanstions ")
        Me.chkCacheTransReportEnabled.UseVisualStyleBackColor = False
        '
        'txtIterationMaxTrans
        '
        Me.txtIterationMaxTrans.AcceptsReturn = True
        Me.txtIterationMaxTrans.BackColor = System.Drawing.SystemColors.Window
        Me.txtIterationMaxTrans.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIterationMaxTrans.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIterationMaxTrans.Location = New System.Drawing.Point(32, 120)
        Me.txtIterationMaxTrans.MaxLength = 0
        Me.txtIterationMaxTrans.Name = "txtIterationMaxTrans"
        Me.txtIterationMaxTrans.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIterationMaxTrans.Size = New System.Drawing.Size(41, 20)
        Me.txtIterationMaxTrans.TabIndex = 31
        Me.txtIterationMaxTrans.Tag = "txtIterationMaxTrans"
        Me.txtIterationMaxTrans.Text = "250"
        Me.txtIterationMaxTrans.Visible = False
        '
        'cmdCacheTransRptWrite
        '
        Me.cmdCacheTransRptWrite.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCacheTransRptWrite.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCacheTransRptWrite.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCacheTransRptWrite.Location = New System.Drawing.Point(236, 131)
        Me.cmdCacheTransRptWrite.Name = "cmdCacheTransRptWrite"
        Me.cmdCacheTransRptWrite.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCacheTransRptWrite.Size = New System.Drawing.Size(81, 49)
        Me.cmdCacheTransRptWrite.TabIndex = 30
        Me.cmdCacheTransRptWrite.Text = "Write Cache Trans File"
        Me.ToolTip1.SetToolTip(Me.cmdCacheTransRptWrite, "(For Testing Only)")
        Me.cmdCacheTransRptWrite.UseVisualStyleBackColor = False
        '
        'cmdCacheTransRtpLoadFromFile
        '
        Me.cmdCacheTransRtpLoadFromFile.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCacheTransRtpLoadFromFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCacheTransRtpLoadFromFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCacheTransRtpLoadFromFile.Location = New System.Drawing.Point(236, 75)
        Me.cmdCacheTransRtpLoadFromFile.Name = "cmdCacheTransRtpLoadFromFile"
        Me.cmdCacheTransRtpLoadFromFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCacheTransRtpLoadFromFile.Size = New System.Drawing.Size(81, 49)
        Me.cmdCacheTransRtpLoadFromFile.TabIndex = 29
        Me.cmdCacheTransRtpLoadFromFile.Text = "Load Cache Trans From File"
        Me.ToolTip1.SetToolTip(Me.cmdCacheTransRtpLoadFromFile, "(For Testing Only)")
        Me.cmdCacheTransRtpLoadFromFile.UseVisualStyleBackColor = False
        '
        'cmdCacheTransLoadFromQB
        '
        Me.cmdCacheTransLoadFromQB.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCacheTransLoadFromQB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCacheTransLoadFromQB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCacheTransLoadFromQB.Location = New System.Drawing.Point(236, 35)
        Me.cmdCacheTransLoadFromQB.Name = "cmdCacheTransLoadFromQB"
        Me.cmdCacheTransLoadFromQB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCacheTransLoadFromQB.Size = New System.Drawing.Size(81, 41)
        Me.cmdCacheTransLoadFromQB.TabIndex = 28
        Me.cmdCacheTransLoadFromQB.Text = "Load Cache Trans From QuickBooks"
        Me.cmdCacheTransLoadFromQB.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(61, 28)
        Me.Label2.TabIndex = 39
        Me.Label2.Text = "Days back " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "from Today"
        Me.ToolTip1.SetToolTip(Me.Label2, "Cache will be set from this many days back from today")
        '
        '_lbl_0
        '
        Me._lbl_0.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_0.Location = New System.Drawing.Point(8, 104)
        Me._lbl_0.Name = "_lbl_0"
        Me._lbl_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_0.Size = New System.Drawing.Size(89, 17)
        Me._lbl_0.TabIndex = 38
        Me._lbl_0.Text = "Iteration (0 = none)"
        Me._lbl_0.Visible = False
        '
        'chkCacheEnabled
        '
        Me.chkCacheEnabled.BackColor = System.Drawing.SystemColors.Control
        Me.chkCacheEnabled.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCacheEnabled.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCacheEnabled.Location = New System.Drawing.Point(6, 187)
        Me.chkCacheEnabled.Name = "chkCacheEnabled"
        Me.chkCacheEnabled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCacheEnabled.Size = New System.Drawing.Size(153, 18)
        Me.chkCacheEnabled.TabIndex = 24
        Me.chkCacheEnabled.Tag = "chkCacheEnabled"
        Me.chkCacheEnabled.Text = "Caching Enabled (Lists)"
        Me.ToolTip1.SetToolTip(Me.chkCacheEnabled, "Uses a file instead of a QuickBooks Query to get intial lists for Customers, Vend" & _
                "ors, and Items. (Pre Edition or Better)")
        Me.chkCacheEnabled.UseVisualStyleBackColor = False
        '
        'chkBypassVendorQuery
        '
        Me.chkBypassVendorQuery.BackColor = System.Drawing.SystemColors.Control
        Me.chkBypassVendorQuery.Checked = True
        Me.chkBypassVendorQuery.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBypassVendorQuery.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBypassVendorQuery.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBypassVendorQuery.Location = New System.Drawing.Point(16, 88)
        Me.chkBypassVendorQuery.Name = "chkBypassVendorQuery"
        Me.chkBypassVendorQuery.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBypassVendorQuery.Size = New System.Drawing.Size(105, 37)
        Me.chkBypassVendorQuery.TabIndex = 23
        Me.chkBypassVendorQuery.Tag = "chkBypassVendorQuery"
        Me.chkBypassVendorQuery.Text = "Bypass Initial Vendor Query"
        Me.ToolTip1.SetToolTip(Me.chkBypassVendorQuery, "This will bypass the initial vendor query")
        Me.chkBypassVendorQuery.UseVisualStyleBackColor = False
        '
        'chkBypassCustomerQuery
        '
        Me.chkBypassCustomerQuery.BackColor = System.Drawing.SystemColors.Control
        Me.chkBypassCustomerQuery.Checked = True
        Me.chkBypassCustomerQuery.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBypassCustomerQuery.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBypassCustomerQuery.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBypassCustomerQuery.Location = New System.Drawing.Point(16, 24)
        Me.chkBypassCustomerQuery.Name = "chkBypassCustomerQuery"
        Me.chkBypassCustomerQuery.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBypassCustomerQuery.Size = New System.Drawing.Size(105, 33)
        Me.chkBypassCustomerQuery.TabIndex = 22
        Me.chkBypassCustomerQuery.Tag = "chkBypassCustomerQuery"
        Me.chkBypassCustomerQuery.Text = "Bypass Initial Customer Query"
        Me.ToolTip1.SetToolTip(Me.chkBypassCustomerQuery, "This will bypass the initial customer query")
        Me.chkBypassCustomerQuery.UseVisualStyleBackColor = False
        '
        'chkBypassItemQuery
        '
        Me.chkBypassItemQuery.BackColor = System.Drawing.SystemColors.Control
        Me.chkBypassItemQuery.Checked = True
        Me.chkBypassItemQuery.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBypassItemQuery.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBypassItemQuery.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBypassItemQuery.Location = New System.Drawing.Point(16, 56)
        Me.chkBypassItemQuery.Name = "chkBypassItemQuery"
        Me.chkBypassItemQuery.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBypassItemQuery.Size = New System.Drawing.Size(105, 33)
        Me.chkBypassItemQuery.TabIndex = 21
        Me.chkBypassItemQuery.Tag = "chkBypassItemQuery"
        Me.chkBypassItemQuery.Text = "Bypass Initial Item Query"
        Me.ToolTip1.SetToolTip(Me.chkBypassItemQuery, "This will bypass the initial Items query - Cannot be used with Matching by Sub-it" & _
                "em")
        Me.chkBypassItemQuery.UseVisualStyleBackColor = False
        '
        '_Frame2_4
        '
        Me._Frame2_4.BackColor = System.Drawing.SystemColors.Control
        Me._Frame2_4.Controls.Add(Me.optItemQueryAsRequired)
        Me._Frame2_4.Controls.Add(Me._optItemQuery_2)
        Me._Frame2_4.Controls.Add(Me._optItemQuery_1)
        Me._Frame2_4.Controls.Add(Me._optItemQuery_0)
        Me._Frame2_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Frame2_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Frame2_4.Location = New System.Drawing.Point(256, 16)
        Me._Frame2_4.Name = "_Frame2_4"
        Me._Frame2_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame2_4.Size = New System.Drawing.Size(145, 85)
        Me._Frame2_4.TabIndex = 17
        Me._Frame2_4.TabStop = False
        Me._Frame2_4.Text = "Item Lookup"
        Me.ToolTip1.SetToolTip(Me._Frame2_4, "(For Testing Only)")
        Me._Frame2_4.Visible = False
        '
        'optItemQueryAsRequired
        '
        Me.optItemQueryAsRequired.AutoSize = True
        Me.optItemQueryAsRequired.BackColor = System.Drawing.SystemColors.Control
        Me.optItemQueryAsRequired.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optItemQueryAsRequired.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optItemQueryAsRequired.Location = New System.Drawing.Point(8, 30)
        Me.optItemQueryAsRequired.Name = "optItemQueryAsRequired"
        Me.optItemQueryAsRequired.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optItemQueryAsRequired.Size = New System.Drawing.Size(82, 18)
        Me.optItemQueryAsRequired.TabIndex = 21
        Me.optItemQueryAsRequired.Tag = "optItemQuery"
        Me.optItemQueryAsRequired.Text = "As required"
        Me.optItemQueryAsRequired.UseVisualStyleBackColor = False
        '
        '_optItemQuery_2
        '
        Me._optItemQuery_2.AutoSize = True
        Me._optItemQuery_2.BackColor = System.Drawing.SystemColors.Control
        Me._optItemQuery_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optItemQuery_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optItemQuery_2.Location = New System.Drawing.Point(8, 61)
        Me._optItemQuery_2.Name = "_optItemQuery_2"
        Me._optItemQuery_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optItemQuery_2.Size = New System.Drawing.Size(126, 18)
        Me._optItemQuery_2.TabIndex = 20
        Me._optItemQuery_2.Tag = "optItemQuery"
        Me._optItemQuery_2.Text = "Item Query If Bypass"
        Me._optItemQuery_2.UseVisualStyleBackColor = False
        '
        '_optItemQuery_1
        '
        Me._optItemQuery_1.AutoSize = True
        Me._optItemQuery_1.BackColor = System.Drawing.SystemColors.Control
        Me._optItemQuery_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optItemQuery_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optItemQuery_1.Location = New System.Drawing.Point(8, 46)
        Me._optItemQuery_1.Name = "_optItemQuery_1"
        Me._optItemQuery_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optItemQuery_1.Size = New System.Drawing.Size(109, 18)
        Me._optItemQuery_1.TabIndex = 19
        Me._optItemQuery_1.Tag = "optItemQuery"
        Me._optItemQuery_1.Text = "Item Query Never"
        Me._optItemQuery_1.UseVisualStyleBackColor = False
        '
        '_optItemQuery_0
        '
        Me._optItemQuery_0.AutoSize = True
        Me._optItemQuery_0.BackColor = System.Drawing.SystemColors.Control
        Me._optItemQuery_0.Checked = True
        Me._optItemQuery_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optItemQuery_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optItemQuery_0.Location = New System.Drawing.Point(8, 16)
        Me._optItemQuery_0.Name = "_optItemQuery_0"
        Me._optItemQuery_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optItemQuery_0.Size = New System.Drawing.Size(117, 18)
        Me._optItemQuery_0.TabIndex = 18
        Me._optItemQuery_0.TabStop = True
        Me._optItemQuery_0.Tag = "optItemQuery"
        Me._optItemQuery_0.Text = "Item Query Always"
        Me._optItemQuery_0.UseVisualStyleBackColor = False
        '
        'chkSkipIncludeRet
        '
        Me.chkSkipIncludeRet.BackColor = System.Drawing.SystemColors.Control
        Me.chkSkipIncludeRet.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSkipIncludeRet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSkipIncludeRet.Location = New System.Drawing.Point(248, 107)
        Me.chkSkipIncludeRet.Name = "chkSkipIncludeRet"
        Me.chkSkipIncludeRet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSkipIncludeRet.Size = New System.Drawing.Size(161, 17)
        Me.chkSkipIncludeRet.TabIndex = 15
        Me.chkSkipIncludeRet.Tag = "chkSkipIncludeRet"
        Me.chkSkipIncludeRet.Text = "Skip Include Ret Elements"
        Me.ToolTip1.SetToolTip(Me.chkSkipIncludeRet, "Using this will make Customer Queries faster but no SHIP addresses are returned")
        Me.chkSkipIncludeRet.UseVisualStyleBackColor = False
        '
        'chkCacheDeltaQuery
        '
        Me.chkCacheDeltaQuery.BackColor = System.Drawing.SystemColors.Control
        Me.chkCacheDeltaQuery.Checked = True
        Me.chkCacheDeltaQuery.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCacheDeltaQuery.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCacheDeltaQuery.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCacheDeltaQuery.Location = New System.Drawing.Point(248, 187)
        Me.chkCacheDeltaQuery.Name = "chkCacheDeltaQuery"
        Me.chkCacheDeltaQuery.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCacheDeltaQuery.Size = New System.Drawing.Size(153, 15)
        Me.chkCacheDeltaQuery.TabIndex = 14
        Me.chkCacheDeltaQuery.Tag = "chkCacheDeltaQuery"
        Me.chkCacheDeltaQuery.Text = "Enable Delta Query"
        Me.ToolTip1.SetToolTip(Me.chkCacheDeltaQuery, "Query for additions after the cache file data")
        Me.chkCacheDeltaQuery.UseVisualStyleBackColor = False
        '
        'chkCacheItems
        '
        Me.chkCacheItems.BackColor = System.Drawing.SystemColors.Control
        Me.chkCacheItems.Checked = True
        Me.chkCacheItems.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCacheItems.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCacheItems.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCacheItems.Location = New System.Drawing.Point(248, 231)
        Me.chkCacheItems.Name = "chkCacheItems"
        Me.chkCacheItems.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCacheItems.Size = New System.Drawing.Size(89, 15)
        Me.chkCacheItems.TabIndex = 13
        Me.chkCacheItems.Tag = "chkCacheItems"
        Me.chkCacheItems.Text = "Cache Items"
        Me.ToolTip1.SetToolTip(Me.chkCacheItems, "Check Items")
        Me.chkCacheItems.UseVisualStyleBackColor = False
        '
        'chkCacheCustomers
        '
        Me.chkCacheCustomers.BackColor = System.Drawing.SystemColors.Control
        Me.chkCacheCustomers.Checked = True
        Me.chkCacheCustomers.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCacheCustomers.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCacheCustomers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCacheCustomers.Location = New System.Drawing.Point(248, 207)
        Me.chkCacheCustomers.Name = "chkCacheCustomers"
        Me.chkCacheCustomers.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCacheCustomers.Size = New System.Drawing.Size(113, 15)
        Me.chkCacheCustomers.TabIndex = 12
        Me.chkCacheCustomers.Tag = "chkCacheCustomers"
        Me.chkCacheCustomers.Text = "Cache Customers"
        Me.ToolTip1.SetToolTip(Me.chkCacheCustomers, "Cache Customers")
        Me.chkCacheCustomers.UseVisualStyleBackColor = False
        '
        'chkCacheVendors
        '
        Me.chkCacheVendors.BackColor = System.Drawing.SystemColors.Control
        Me.chkCacheVendors.Checked = True
        Me.chkCacheVendors.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCacheVendors.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCacheVendors.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCacheVendors.Location = New System.Drawing.Point(248, 252)
        Me.chkCacheVendors.Name = "chkCacheVendors"
        Me.chkCacheVendors.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCacheVendors.Size = New System.Drawing.Size(113, 15)
        Me.chkCacheVendors.TabIndex = 11
        Me.chkCacheVendors.Tag = "chkCacheVendors"
        Me.chkCacheVendors.Text = "Cache Vendors"
        Me.ToolTip1.SetToolTip(Me.chkCacheVendors, "Cache Vendors")
        Me.chkCacheVendors.UseVisualStyleBackColor = False
        '
        'ckkQBOEQueryEachTime
        '
        Me.ckkQBOEQueryEachTime.BackColor = System.Drawing.SystemColors.Control
        Me.ckkQBOEQueryEachTime.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckkQBOEQueryEachTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckkQBOEQueryEachTime.Location = New System.Drawing.Point(16, 16)
        Me.ckkQBOEQueryEachTime.Name = "ckkQBOEQueryEachTime"
        Me.ckkQBOEQueryEachTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ckkQBOEQueryEachTime.Size = New System.Drawing.Size(145, 17)
        Me.ckkQBOEQueryEachTime.TabIndex = 8
        Me.ckkQBOEQueryEachTime.Tag = "ckkQBOEQueryEachTime"
        Me.ckkQBOEQueryEachTime.Text = "Query Name Each Time"
        Me.ToolTip1.SetToolTip(Me.ckkQBOEQueryEachTime, "For QuickBooks Online Edition - Query the Name each time")
        Me.ckkQBOEQueryEachTime.UseVisualStyleBackColor = False
        '
        'chkTruncLeft
        '
        Me.chkTruncLeft.BackColor = System.Drawing.SystemColors.Control
        Me.chkTruncLeft.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTruncLeft.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTruncLeft.Location = New System.Drawing.Point(24, 281)
        Me.chkTruncLeft.Name = "chkTruncLeft"
        Me.chkTruncLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTruncLeft.Size = New System.Drawing.Size(137, 17)
        Me.chkTruncLeft.TabIndex = 59
        Me.chkTruncLeft.Tag = "chkTruncLeft"
        Me.chkTruncLeft.Text = "Trucate  on Left"
        Me.ToolTip1.SetToolTip(Me.chkTruncLeft, "If field is over max len in QuickBooks truncate on the left")
        Me.chkTruncLeft.UseVisualStyleBackColor = False
        '
        'chkClipboardDisabled
        '
        Me.chkClipboardDisabled.BackColor = System.Drawing.SystemColors.Control
        Me.chkClipboardDisabled.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkClipboardDisabled.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkClipboardDisabled.Location = New System.Drawing.Point(24, 352)
        Me.chkClipboardDisabled.Name = "chkClipboardDisabled"
        Me.chkClipboardDisabled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkClipboardDisabled.Size = New System.Drawing.Size(121, 17)
        Me.chkClipboardDisabled.TabIndex = 55
        Me.chkClipboardDisabled.Tag = "chkClipboardDisabled"
        Me.chkClipboardDisabled.Text = "Clipboard Disabled"
        Me.ToolTip1.SetToolTip(Me.chkClipboardDisabled, "Turn off use of clipboard for saving names during import.  If you work while impor" & _
                "ting this can disrupt the copying / pasting that you might do.")
        Me.chkClipboardDisabled.UseVisualStyleBackColor = False
        '
        'chkUnattendedModeEnable
        '
        Me.chkUnattendedModeEnable.BackColor = System.Drawing.SystemColors.Control
        Me.chkUnattendedModeEnable.CausesValidation = False
        Me.chkUnattendedModeEnable.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUnattendedModeEnable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUnattendedModeEnable.Location = New System.Drawing.Point(24, 208)
        Me.chkUnattendedModeEnable.Name = "chkUnattendedModeEnable"
        Me.chkUnattendedModeEnable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUnattendedModeEnable.Size = New System.Drawing.Size(361, 17)
        Me.chkUnattendedModeEnable.TabIndex = 54
        Me.chkUnattendedModeEnable.Tag = "chkUnattendedModeEnable"
        Me.chkUnattendedModeEnable.Text = "Unattended Mode Enabled - Use path and File Name below"
        Me.ToolTip1.SetToolTip(Me.chkUnattendedModeEnable, "Allows the program to run with QuickBooks down. This must be authorized in QuickB" & _
                "ooks Preferences.")
        Me.chkUnattendedModeEnable.UseVisualStyleBackColor = False
        Me.chkUnattendedModeEnable.Visible = False
        '
        'fraDateTime
        '
        Me.fraDateTime.BackColor = System.Drawing.SystemColors.Control
        Me.fraDateTime.Controls.Add(Me.nupQBLogoff)
        Me.fraDateTime.Controls.Add(Me.txtLastDateTimeNowLessSecs)
        Me.fraDateTime.Controls.Add(Me.Label9)
        Me.fraDateTime.Controls.Add(Me._txtTimeDiff_1)
        Me.fraDateTime.Controls.Add(Me._txtTimeDiff_20)
        Me.fraDateTime.Controls.Add(Me._lbl_16)
        Me.fraDateTime.Controls.Add(Me._Label1_1)
        Me.fraDateTime.Controls.Add(Me._Label1_0)
        Me.fraDateTime.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraDateTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraDateTime.Location = New System.Drawing.Point(16, 24)
        Me.fraDateTime.Name = "fraDateTime"
        Me.fraDateTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraDateTime.Size = New System.Drawing.Size(290, 178)
        Me.fraDateTime.TabIndex = 46
        Me.fraDateTime.TabStop = False
        Me.fraDateTime.Text = "Date Time"
        Me.ToolTip1.SetToolTip(Me.fraDateTime, "(For Testing Only)")
        '
        'nupQBLogoff
        '
        Me.nupQBLogoff.Location = New System.Drawing.Point(19, 138)
        Me.nupQBLogoff.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.nupQBLogoff.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nupQBLogoff.Name = "nupQBLogoff"
        Me.nupQBLogoff.Size = New System.Drawing.Size(60, 20)
        Me.nupQBLogoff.TabIndex = 402
        Me.nupQBLogoff.Tag = "nupQBLogoff"
        Me.ToolTip1.SetToolTip(Me.nupQBLogoff, "Idle minutes when you will be logoff on QuickBooks")
        Me.nupQBLogoff.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'txtLastDateTimeNowLessSecs
        '
        Me.txtLastDateTimeNowLessSecs.AcceptsReturn = True
        Me.txtLastDateTimeNowLessSecs.BackColor = System.Drawing.SystemColors.Window
        Me.txtLastDateTimeNowLessSecs.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastDateTimeNowLessSecs.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLastDateTimeNowLessSecs.Location = New System.Drawing.Point(104, 96)
        Me.txtLastDateTimeNowLessSecs.MaxLength = 0
        Me.txtLastDateTimeNowLessSecs.Name = "txtLastDateTimeNowLessSecs"
        Me.txtLastDateTimeNowLessSecs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLastDateTimeNowLessSecs.Size = New System.Drawing.Size(49, 20)
        Me.txtLastDateTimeNowLessSecs.TabIndex = 49
        Me.txtLastDateTimeNowLessSecs.Tag = "txtLastDateTimeNowLessSecs"
        Me.txtLastDateTimeNowLessSecs.Text = "2"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(16, 121)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(244, 14)
        Me.Label9.TabIndex = 401
        Me.Label9.Text = "QuickBooks Idle Logoff minutes (max 30 Minutes)"
        '
        '_txtTimeDiff_1
        '
        Me._txtTimeDiff_1.AcceptsReturn = True
        Me._txtTimeDiff_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtTimeDiff_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTimeDiff_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtTimeDiff_1.Location = New System.Drawing.Point(16, 64)
        Me._txtTimeDiff_1.MaxLength = 0
        Me._txtTimeDiff_1.Name = "_txtTimeDiff_1"
        Me._txtTimeDiff_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTimeDiff_1.Size = New System.Drawing.Size(33, 20)
        Me._txtTimeDiff_1.TabIndex = 48
        Me._txtTimeDiff_1.Tag = "txtTimeDiff"
        Me.ToolTip1.SetToolTip(Me._txtTimeDiff_1, "GMT Time Difference from local time")
        '
        '_txtTimeDiff_20
        '
        Me._txtTimeDiff_20.AcceptsReturn = True
        Me._txtTimeDiff_20.BackColor = System.Drawing.SystemColors.Window
        Me._txtTimeDiff_20.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTimeDiff_20.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtTimeDiff_20.Location = New System.Drawing.Point(16, 32)
        Me._txtTimeDiff_20.MaxLength = 0
        Me._txtTimeDiff_20.Name = "_txtTimeDiff_20"
        Me._txtTimeDiff_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTimeDiff_20.Size = New System.Drawing.Size(33, 20)
        Me._txtTimeDiff_20.TabIndex = 47
        Me._txtTimeDiff_20.Tag = "txtTimeDiff"
        Me._txtTimeDiff_20.Text = "5"
        Me.ToolTip1.SetToolTip(Me._txtTimeDiff_20, "GMT Time Difference from local time")
        '
        '_lbl_16
        '
        Me._lbl_16.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_16.Location = New System.Drawing.Point(16, 88)
        Me._lbl_16.Name = "_lbl_16"
        Me._lbl_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_16.Size = New System.Drawing.Size(81, 33)
        Me._lbl_16.TabIndex = 52
        Me._lbl_16.Text = "Last Date Time less minutes ="
        '
        '_Label1_1
        '
        Me._Label1_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_1.Location = New System.Drawing.Point(64, 64)
        Me._Label1_1.Name = "_Label1_1"
        Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_1.Size = New System.Drawing.Size(113, 17)
        Me._Label1_1.TabIndex = 51
        Me._Label1_1.Text = "Store Time Difference"
        '
        '_Label1_0
        '
        Me._Label1_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_0.Location = New System.Drawing.Point(64, 32)
        Me._Label1_0.Name = "_Label1_0"
        Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_0.Size = New System.Drawing.Size(113, 17)
        Me._Label1_0.TabIndex = 50
        Me._Label1_0.Text = "GMT Time Difference"
        '
        'fraQBBugs
        '
        Me.fraQBBugs.Controls.Add(Me.Label4)
        Me.fraQBBugs.Controls.Add(Me.cboExpirationDaysReset)
        Me.fraQBBugs.Controls.Add(Me.chkQBBugChangeAmtsTaxIncluded)
        Me.fraQBBugs.Location = New System.Drawing.Point(448, 24)
        Me.fraQBBugs.Name = "fraQBBugs"
        Me.fraQBBugs.Size = New System.Drawing.Size(316, 153)
        Me.fraQBBugs.TabIndex = 60
        Me.fraQBBugs.TabStop = False
        Me.fraQBBugs.Text = "Corrections"
        Me.ToolTip1.SetToolTip(Me.fraQBBugs, "This area are options for QuickBooks Corrections (Bugs and Fixes)")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(55, 55)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(207, 14)
        Me.Label4.TabIndex = 6
        Me.Label4.Tag = ""
        Me.Label4.Text = "Days to renew connection to QuickBooks"
        Me.ToolTip1.SetToolTip(Me.Label4, "The QuickBooks Connections expires every 6 months. The program automaticall renew" & _
                "s this connection in the this days.")
        Me.Label4.Visible = False
        '
        'cboExpirationDaysReset
        '
        Me.cboExpirationDaysReset.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExpirationDaysReset.FormattingEnabled = True
        Me.cboExpirationDaysReset.Items.AddRange(New Object() {"30", "20", "15", "5"})
        Me.cboExpirationDaysReset.Location = New System.Drawing.Point(58, 75)
        Me.cboExpirationDaysReset.Name = "cboExpirationDaysReset"
        Me.cboExpirationDaysReset.Size = New System.Drawing.Size(107, 22)
        Me.cboExpirationDaysReset.TabIndex = 5
        Me.cboExpirationDaysReset.Tag = "cboExpirationDaysReset"
        Me.cboExpirationDaysReset.Visible = False
        '
        'chkQBBugChangeAmtsTaxIncluded
        '
        Me.chkQBBugChangeAmtsTaxIncluded.AutoSize = True
        Me.chkQBBugChangeAmtsTaxIncluded.Checked = True
        Me.chkQBBugChangeAmtsTaxIncluded.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkQBBugChangeAmtsTaxIncluded.Location = New System.Drawing.Point(16, 19)
        Me.chkQBBugChangeAmtsTaxIncluded.Name = "chkQBBugChangeAmtsTaxIncluded"
        Me.chkQBBugChangeAmtsTaxIncluded.Size = New System.Drawing.Size(246, 18)
        Me.chkQBBugChangeAmtsTaxIncluded.TabIndex = 0
        Me.chkQBBugChangeAmtsTaxIncluded.Tag = "chkQBBugChangeAmtsTaxIncluded"
        Me.chkQBBugChangeAmtsTaxIncluded.Text = "Change prices/amts for non-US IsTaxIncluded"
        Me.chkQBBugChangeAmtsTaxIncluded.UseVisualStyleBackColor = True
        '
        'chkDontReadAll
        '
        Me.chkDontReadAll.BackColor = System.Drawing.SystemColors.Control
        Me.chkDontReadAll.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDontReadAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDontReadAll.Location = New System.Drawing.Point(304, 304)
        Me.chkDontReadAll.Name = "chkDontReadAll"
        Me.chkDontReadAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDontReadAll.Size = New System.Drawing.Size(145, 17)
        Me.chkDontReadAll.TabIndex = 62
        Me.chkDontReadAll.Tag = "chkDontReadAll"
        Me.chkDontReadAll.Text = "Do NOT use read all method"
        Me.ToolTip1.SetToolTip(Me.chkDontReadAll, "For files not read by Excel the program will NOT read the entire file at once")
        Me.chkDontReadAll.UseVisualStyleBackColor = False
        '
        'chkDontUseItemSubMatchLookup
        '
        Me.chkDontUseItemSubMatchLookup.AutoSize = True
        Me.chkDontUseItemSubMatchLookup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDontUseItemSubMatchLookup.Location = New System.Drawing.Point(-2, 237)
        Me.chkDontUseItemSubMatchLookup.Name = "chkDontUseItemSubMatchLookup"
        Me.chkDontUseItemSubMatchLookup.Size = New System.Drawing.Size(194, 33)
        Me.chkDontUseItemSubMatchLookup.TabIndex = 51
        Me.chkDontUseItemSubMatchLookup.Tag = "chkDontUseItemSubMatchLookup"
        Me.chkDontUseItemSubMatchLookup.Text = "Don't Use Item Sub Item " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Lookup Gold Edition or Better"
        Me.ToolTip1.SetToolTip(Me.chkDontUseItemSubMatchLookup, "Don't do an item lookup.  Use advanced QuickBooks Query (Gold Edition or Better)")
        Me.chkDontUseItemSubMatchLookup.UseVisualStyleBackColor = True
        '
        'grpAccntLookup
        '
        Me.grpAccntLookup.BackColor = System.Drawing.SystemColors.Control
        Me.grpAccntLookup.Controls.Add(Me._optAccntQuery_1)
        Me.grpAccntLookup.Controls.Add(Me._optAccntQuery_3)
        Me.grpAccntLookup.Controls.Add(Me._optAccntQuery_2)
        Me.grpAccntLookup.Controls.Add(Me._optAccntQuery_0)
        Me.grpAccntLookup.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpAccntLookup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpAccntLookup.Location = New System.Drawing.Point(530, 329)
        Me.grpAccntLookup.Name = "grpAccntLookup"
        Me.grpAccntLookup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpAccntLookup.Size = New System.Drawing.Size(145, 85)
        Me.grpAccntLookup.TabIndex = 41
        Me.grpAccntLookup.TabStop = False
        Me.grpAccntLookup.Text = "Account Lookup"
        Me.ToolTip1.SetToolTip(Me.grpAccntLookup, "(For Testing Only)")
        Me.grpAccntLookup.Visible = False
        '
        '_optAccntQuery_1
        '
        Me._optAccntQuery_1.AutoSize = True
        Me._optAccntQuery_1.BackColor = System.Drawing.SystemColors.Control
        Me._optAccntQuery_1.Checked = True
        Me._optAccntQuery_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optAccntQuery_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optAccntQuery_1.Location = New System.Drawing.Point(8, 30)
        Me._optAccntQuery_1.Name = "_optAccntQuery_1"
        Me._optAccntQuery_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optAccntQuery_1.Size = New System.Drawing.Size(82, 18)
        Me._optAccntQuery_1.TabIndex = 21
        Me._optAccntQuery_1.TabStop = True
        Me._optAccntQuery_1.Tag = "optAccntQuery"
        Me._optAccntQuery_1.Text = "As required"
        Me._optAccntQuery_1.UseVisualStyleBackColor = False
        '
        '_optAccntQuery_3
        '
        Me._optAccntQuery_3.AutoSize = True
        Me._optAccntQuery_3.BackColor = System.Drawing.SystemColors.Control
        Me._optAccntQuery_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optAccntQuery_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optAccntQuery_3.Location = New System.Drawing.Point(8, 61)
        Me._optAccntQuery_3.Name = "_optAccntQuery_3"
        Me._optAccntQuery_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optAccntQuery_3.Size = New System.Drawing.Size(68, 18)
        Me._optAccntQuery_3.TabIndex = 20
        Me._optAccntQuery_3.Text = "Not used"
        Me._optAccntQuery_3.UseVisualStyleBackColor = False
        Me._optAccntQuery_3.Visible = False
        '
        '_optAccntQuery_2
        '
        Me._optAccntQuery_2.AutoSize = True
        Me._optAccntQuery_2.BackColor = System.Drawing.SystemColors.Control
        Me._optAccntQuery_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optAccntQuery_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optAccntQuery_2.Location = New System.Drawing.Point(8, 46)
        Me._optAccntQuery_2.Name = "_optAccntQuery_2"
        Me._optAccntQuery_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optAccntQuery_2.Size = New System.Drawing.Size(87, 18)
        Me._optAccntQuery_2.TabIndex = 19
        Me._optAccntQuery_2.Tag = "optAccntQuery"
        Me._optAccntQuery_2.Text = "Query Never"
        Me._optAccntQuery_2.UseVisualStyleBackColor = False
        '
        '_optAccntQuery_0
        '
        Me._optAccntQuery_0.AutoSize = True
        Me._optAccntQuery_0.BackColor = System.Drawing.SystemColors.Control
        Me._optAccntQuery_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optAccntQuery_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optAccntQuery_0.Location = New System.Drawing.Point(8, 16)
        Me._optAccntQuery_0.Name = "_optAccntQuery_0"
        Me._optAccntQuery_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optAccntQuery_0.Size = New System.Drawing.Size(95, 18)
        Me._optAccntQuery_0.TabIndex = 18
        Me._optAccntQuery_0.Tag = "optAccntQuery"
        Me._optAccntQuery_0.Text = "Query Always"
        Me._optAccntQuery_0.UseVisualStyleBackColor = False
        '
        'chkBypassIAccntQuery
        '
        Me.chkBypassIAccntQuery.BackColor = System.Drawing.SystemColors.Control
        Me.chkBypassIAccntQuery.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBypassIAccntQuery.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBypassIAccntQuery.Location = New System.Drawing.Point(16, 132)
        Me.chkBypassIAccntQuery.Name = "chkBypassIAccntQuery"
        Me.chkBypassIAccntQuery.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBypassIAccntQuery.Size = New System.Drawing.Size(105, 33)
        Me.chkBypassIAccntQuery.TabIndex = 52
        Me.chkBypassIAccntQuery.Tag = "chkBypassAccntQuery"
        Me.chkBypassIAccntQuery.Text = "Bypass Initial Account Query"
        Me.ToolTip1.SetToolTip(Me.chkBypassIAccntQuery, "This will bypass the initial Account query - Cannot be used with Matching by Sub-" & _
                "item")
        Me.chkBypassIAccntQuery.UseVisualStyleBackColor = False
        '
        'chkDontUseScriptAutoAns
        '
        Me.chkDontUseScriptAutoAns.AutoSize = True
        Me.chkDontUseScriptAutoAns.BackColor = System.Drawing.SystemColors.Control
        Me.chkDontUseScriptAutoAns.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDontUseScriptAutoAns.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDontUseScriptAutoAns.Location = New System.Drawing.Point(304, 327)
        Me.chkDontUseScriptAutoAns.Name = "chkDontUseScriptAutoAns"
        Me.chkDontUseScriptAutoAns.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDontUseScriptAutoAns.Size = New System.Drawing.Size(201, 18)
        Me.chkDontUseScriptAutoAns.TabIndex = 81
        Me.chkDontUseScriptAutoAns.Tag = "chkDontUseScriptAutoAns"
        Me.chkDontUseScriptAutoAns.Text = "Don't Use Script Errors auto answer"
        Me.ToolTip1.SetToolTip(Me.chkDontUseScriptAutoAns, "Don't Use Script Errors auto answer")
        Me.chkDontUseScriptAutoAns.UseVisualStyleBackColor = False
        '
        'chkUseOldWebControlMethod
        '
        Me.chkUseOldWebControlMethod.AutoSize = True
        Me.chkUseOldWebControlMethod.BackColor = System.Drawing.SystemColors.Control
        Me.chkUseOldWebControlMethod.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUseOldWebControlMethod.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseOldWebControlMethod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseOldWebControlMethod.Location = New System.Drawing.Point(612, 260)
        Me.chkUseOldWebControlMethod.Name = "chkUseOldWebControlMethod"
        Me.chkUseOldWebControlMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUseOldWebControlMethod.Size = New System.Drawing.Size(164, 18)
        Me.chkUseOldWebControlMethod.TabIndex = 398
        Me.chkUseOldWebControlMethod.Tag = "chkUseOldWebControlMethod"
        Me.chkUseOldWebControlMethod.Text = "Use Old Web Control Method"
        Me.ToolTip1.SetToolTip(Me.chkUseOldWebControlMethod, "Do not check for updates upon startup - needs internet access (For Testing Only)")
        Me.chkUseOldWebControlMethod.UseVisualStyleBackColor = False
        '
        'SSTab1
        '
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage2)
        Me.SSTab1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab1.Location = New System.Drawing.Point(24, 16)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 2
        Me.SSTab1.Size = New System.Drawing.Size(825, 477)
        Me.SSTab1.TabIndex = 5
        '
        '_SSTab1_TabPage0
        '
        Me._SSTab1_TabPage0.Controls.Add(Me._fraBase_0)
        Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
        Me._SSTab1_TabPage0.Size = New System.Drawing.Size(817, 451)
        Me._SSTab1_TabPage0.TabIndex = 0
        Me._SSTab1_TabPage0.Text = "Performance"
        '
        '_fraBase_0
        '
        Me._fraBase_0.BackColor = System.Drawing.SystemColors.Control
        Me._fraBase_0.Controls.Add(Me.grpAccntLookup)
        Me._fraBase_0.Controls.Add(Me.Frame0)
        Me._fraBase_0.Controls.Add(Me._Frame9_1)
        Me._fraBase_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fraBase_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fraBase_0.Location = New System.Drawing.Point(3, 3)
        Me._fraBase_0.Name = "_fraBase_0"
        Me._fraBase_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraBase_0.Size = New System.Drawing.Size(800, 445)
        Me._fraBase_0.TabIndex = 6
        Me._fraBase_0.TabStop = False
        '
        '_Frame9_1
        '
        Me._Frame9_1.BackColor = System.Drawing.SystemColors.Control
        Me._Frame9_1.Controls.Add(Me.fraCacheTrans)
        Me._Frame9_1.Controls.Add(Me.fraPerformanceLists)
        Me._Frame9_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Frame9_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Frame9_1.Location = New System.Drawing.Point(8, 16)
        Me._Frame9_1.Name = "_Frame9_1"
        Me._Frame9_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame9_1.Size = New System.Drawing.Size(764, 298)
        Me._Frame9_1.TabIndex = 9
        Me._Frame9_1.TabStop = False
        Me._Frame9_1.Text = "Performance Features"
        '
        'fraPerformanceLists
        '
        Me.fraPerformanceLists.BackColor = System.Drawing.SystemColors.Control
        Me.fraPerformanceLists.Controls.Add(Me.chkBypassIAccntQuery)
        Me.fraPerformanceLists.Controls.Add(Me.chkDontUseItemSubMatchLookup)
        Me.fraPerformanceLists.Controls.Add(Me.txtCacheFN)
        Me.fraPerformanceLists.Controls.Add(Me.chkCacheEnabled)
        Me.fraPerformanceLists.Controls.Add(Me.chkBypassVendorQuery)
        Me.fraPerformanceLists.Controls.Add(Me.chkBypassCustomerQuery)
        Me.fraPerformanceLists.Controls.Add(Me.chkBypassItemQuery)
        Me.fraPerformanceLists.Controls.Add(Me._Frame2_4)
        Me.fraPerformanceLists.Controls.Add(Me.txtIterationMax)
        Me.fraPerformanceLists.Controls.Add(Me.chkSkipIncludeRet)
        Me.fraPerformanceLists.Controls.Add(Me.chkCacheDeltaQuery)
        Me.fraPerformanceLists.Controls.Add(Me.chkCacheItems)
        Me.fraPerformanceLists.Controls.Add(Me.chkCacheCustomers)
        Me.fraPerformanceLists.Controls.Add(Me.chkCacheVendors)
        Me.fraPerformanceLists.Controls.Add(Me._lbl_57)
        Me.fraPerformanceLists.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraPerformanceLists.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraPerformanceLists.Location = New System.Drawing.Point(8, 16)
        Me.fraPerformanceLists.Name = "fraPerformanceLists"
        Me.fraPerformanceLists.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraPerformanceLists.Size = New System.Drawing.Size(409, 276)
        Me.fraPerformanceLists.TabIndex = 10
        Me.fraPerformanceLists.TabStop = False
        Me.fraPerformanceLists.Text = "Lists (i.e. Customers, Items, Vendors)"
        '
        'txtCacheFN
        '
        Me.txtCacheFN.AcceptsReturn = True
        Me.txtCacheFN.BackColor = System.Drawing.SystemColors.Window
        Me.txtCacheFN.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCacheFN.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCacheFN.Location = New System.Drawing.Point(6, 211)
        Me.txtCacheFN.MaxLength = 0
        Me.txtCacheFN.Name = "txtCacheFN"
        Me.txtCacheFN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCacheFN.Size = New System.Drawing.Size(161, 20)
        Me.txtCacheFN.TabIndex = 25
        Me.txtCacheFN.Tag = "txtCacheFN"
        Me.txtCacheFN.Text = "LorveTorCache.iif"
        '
        'txtIterationMax
        '
        Me.txtIterationMax.AcceptsReturn = True
        Me.txtIterationMax.BackColor = System.Drawing.SystemColors.Window
        Me.txtIterationMax.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIterationMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIterationMax.Location = New System.Drawing.Point(209, 24)
        Me.txtIterationMax.MaxLength = 0
        Me.txtIterationMax.Name = "txtIterationMax"
        Me.txtIterationMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIterationMax.Size = New System.Drawing.Size(41, 20)
        Me.txtIterationMax.TabIndex = 16
        Me.txtIterationMax.Tag = "txtIterationMax"
        Me.txtIterationMax.Text = "250"
        '
        '_lbl_57
        '
        Me._lbl_57.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_57.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_57.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_57.Location = New System.Drawing.Point(136, 24)
        Me._lbl_57.Name = "_lbl_57"
        Me._lbl_57.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_57.Size = New System.Drawing.Size(67, 29)
        Me._lbl_57.TabIndex = 26
        Me._lbl_57.Text = "Iteration (0 = none)"
        '
        '_SSTab1_TabPage1
        '
        Me._SSTab1_TabPage1.Controls.Add(Me._fraBase_1)
        Me._SSTab1_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
        Me._SSTab1_TabPage1.Size = New System.Drawing.Size(817, 451)
        Me._SSTab1_TabPage1.TabIndex = 1
        Me._SSTab1_TabPage1.Text = "Environment / Localization"
        '
        '_fraBase_1
        '
        Me._fraBase_1.BackColor = System.Drawing.SystemColors.Control
        Me._fraBase_1.Controls.Add(Me.Label3)
        Me._fraBase_1.Controls.Add(Me.txtActivateDLM)
        Me._fraBase_1.Controls.Add(Me.chkUseOldWebControlMethod)
        Me._fraBase_1.Controls.Add(Me.Label1)
        Me._fraBase_1.Controls.Add(Me.txtQBOIEVer)
        Me._fraBase_1.Controls.Add(Me.Label14)
        Me._fraBase_1.Controls.Add(Me.txtQBContextMinorVersion)
        Me._fraBase_1.Controls.Add(Me.chkDontUseScriptAutoAns)
        Me._fraBase_1.Controls.Add(Me.chkDontAdjustScreen)
        Me._fraBase_1.Controls.Add(Me.chkDontReadAll)
        Me._fraBase_1.Controls.Add(Me.chkDontConvertPgmChars)
        Me._fraBase_1.Controls.Add(Me.fraQBBugs)
        Me._fraBase_1.Controls.Add(Me.chkTruncLeft)
        Me._fraBase_1.Controls.Add(Me.cmdUseCurrentQB)
        Me._fraBase_1.Controls.Add(Me.chkUseExcelForCSV)
        Me._fraBase_1.Controls.Add(Me.chkExcelOpenFileNotOpenSheet)
        Me._fraBase_1.Controls.Add(Me.chkClipboardDisabled)
        Me._fraBase_1.Controls.Add(Me.chkUnattendedModeEnable)
        Me._fraBase_1.Controls.Add(Me.txtQBFFn)
        Me._fraBase_1.Controls.Add(Me.fraDateTime)
        Me._fraBase_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fraBase_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fraBase_1.Location = New System.Drawing.Point(16, 28)
        Me._fraBase_1.Name = "_fraBase_1"
        Me._fraBase_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraBase_1.Size = New System.Drawing.Size(801, 409)
        Me._fraBase_1.TabIndex = 45
        Me._fraBase_1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(613, 281)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 14)
        Me.Label1.TabIndex = 85
        Me.Label1.Text = "QuickBooks IE Ver"
        '
        'txtQBOIEVer
        '
        Me.txtQBOIEVer.Location = New System.Drawing.Point(616, 298)
        Me.txtQBOIEVer.Name = "txtQBOIEVer"
        Me.txtQBOIEVer.Size = New System.Drawing.Size(47, 20)
        Me.txtQBOIEVer.TabIndex = 84
        Me.txtQBOIEVer.Tag = "txtQBOIEVer"
        Me.txtQBOIEVer.Text = "11000"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(613, 205)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(151, 14)
        Me.Label14.TabIndex = 83
        Me.Label14.Text = "QuickBooks API Minor Version"
        '
        'txtQBContextMinorVersion
        '
        Me.txtQBContextMinorVersion.Location = New System.Drawing.Point(616, 222)
        Me.txtQBContextMinorVersion.Name = "txtQBContextMinorVersion"
        Me.txtQBContextMinorVersion.Size = New System.Drawing.Size(47, 20)
        Me.txtQBContextMinorVersion.TabIndex = 82
        Me.txtQBContextMinorVersion.Tag = "txtQBContextMinorVersion"
        Me.txtQBContextMinorVersion.Text = "26"
        '
        'chkDontAdjustScreen
        '
        Me.chkDontAdjustScreen.AutoSize = True
        Me.chkDontAdjustScreen.BackColor = System.Drawing.SystemColors.Control
        Me.chkDontAdjustScreen.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDontAdjustScreen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDontAdjustScreen.Location = New System.Drawing.Point(24, 385)
        Me.chkDontAdjustScreen.Name = "chkDontAdjustScreen"
        Me.chkDontAdjustScreen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDontAdjustScreen.Size = New System.Drawing.Size(121, 18)
        Me.chkDontAdjustScreen.TabIndex = 77
        Me.chkDontAdjustScreen.Tag = "chkDontAdjustScreen"
        Me.chkDontAdjustScreen.Text = "Don't Adjust Screen"
        Me.chkDontAdjustScreen.UseVisualStyleBackColor = False
        '
        'chkDontConvertPgmChars
        '
        Me.chkDontConvertPgmChars.AutoSize = True
        Me.chkDontConvertPgmChars.Location = New System.Drawing.Point(489, 351)
        Me.chkDontConvertPgmChars.Name = "chkDontConvertPgmChars"
        Me.chkDontConvertPgmChars.Size = New System.Drawing.Size(207, 18)
        Me.chkDontConvertPgmChars.TabIndex = 61
        Me.chkDontConvertPgmChars.Tag = "chkDontConvertPgmChars"
        Me.chkDontConvertPgmChars.Text = "Don't Convert Control Chars \n, \t, \r, \l"
        Me.chkDontConvertPgmChars.UseVisualStyleBackColor = True
        '
        'cmdUseCurrentQB
        '
        Me.cmdUseCurrentQB.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUseCurrentQB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUseCurrentQB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUseCurrentQB.Location = New System.Drawing.Point(416, 200)
        Me.cmdUseCurrentQB.Name = "cmdUseCurrentQB"
        Me.cmdUseCurrentQB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUseCurrentQB.Size = New System.Drawing.Size(169, 25)
        Me.cmdUseCurrentQB.TabIndex = 58
        Me.cmdUseCurrentQB.Text = "Use Current File Name"
        Me.cmdUseCurrentQB.UseVisualStyleBackColor = False
        Me.cmdUseCurrentQB.Visible = False
        '
        'chkUseExcelForCSV
        '
        Me.chkUseExcelForCSV.BackColor = System.Drawing.SystemColors.Control
        Me.chkUseExcelForCSV.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseExcelForCSV.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseExcelForCSV.Location = New System.Drawing.Point(24, 304)
        Me.chkUseExcelForCSV.Name = "chkUseExcelForCSV"
        Me.chkUseExcelForCSV.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUseExcelForCSV.Size = New System.Drawing.Size(145, 17)
        Me.chkUseExcelForCSV.TabIndex = 57
        Me.chkUseExcelForCSV.Tag = "chkUseExcelForCSV"
        Me.chkUseExcelForCSV.Text = "Use Excel For CSV files"
        Me.chkUseExcelForCSV.UseVisualStyleBackColor = False
        '
        'chkExcelOpenFileNotOpenSheet
        '
        Me.chkExcelOpenFileNotOpenSheet.BackColor = System.Drawing.SystemColors.Control
        Me.chkExcelOpenFileNotOpenSheet.Checked = True
        Me.chkExcelOpenFileNotOpenSheet.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkExcelOpenFileNotOpenSheet.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkExcelOpenFileNotOpenSheet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkExcelOpenFileNotOpenSheet.Location = New System.Drawing.Point(24, 320)
        Me.chkExcelOpenFileNotOpenSheet.Name = "chkExcelOpenFileNotOpenSheet"
        Me.chkExcelOpenFileNotOpenSheet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkExcelOpenFileNotOpenSheet.Size = New System.Drawing.Size(201, 17)
        Me.chkExcelOpenFileNotOpenSheet.TabIndex = 56
        Me.chkExcelOpenFileNotOpenSheet.Tag = "chkExcelOpenFileNotOpenSheet"
        Me.chkExcelOpenFileNotOpenSheet.Text = "Excel Open File Not Open Sheet"
        Me.chkExcelOpenFileNotOpenSheet.UseVisualStyleBackColor = False
        '
        'txtQBFFn
        '
        Me.txtQBFFn.AcceptsReturn = True
        Me.txtQBFFn.BackColor = System.Drawing.SystemColors.Window
        Me.txtQBFFn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQBFFn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtQBFFn.Location = New System.Drawing.Point(24, 224)
        Me.txtQBFFn.MaxLength = 0
        Me.txtQBFFn.Name = "txtQBFFn"
        Me.txtQBFFn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtQBFFn.Size = New System.Drawing.Size(561, 20)
        Me.txtQBFFn.TabIndex = 53
        Me.txtQBFFn.Tag = "txtQBFFn"
        Me.txtQBFFn.Visible = False
        '
        '_SSTab1_TabPage2
        '
        Me._SSTab1_TabPage2.Controls.Add(Me._fraBase_2)
        Me._SSTab1_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage2.Name = "_SSTab1_TabPage2"
        Me._SSTab1_TabPage2.Size = New System.Drawing.Size(817, 451)
        Me._SSTab1_TabPage2.TabIndex = 2
        Me._SSTab1_TabPage2.Text = "Tab 2"
        '
        '_fraBase_2
        '
        Me._fraBase_2.BackColor = System.Drawing.SystemColors.Control
        Me._fraBase_2.Controls.Add(Me.fraCombine)
        Me._fraBase_2.Controls.Add(Me.txtQBOETimeTrackHasBeenBilled)
        Me._fraBase_2.Controls.Add(Me._lbl_1)
        Me._fraBase_2.Controls.Add(Me.fraQBOE)
        Me._fraBase_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fraBase_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fraBase_2.Location = New System.Drawing.Point(16, 28)
        Me._fraBase_2.Name = "_fraBase_2"
        Me._fraBase_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraBase_2.Size = New System.Drawing.Size(793, 409)
        Me._fraBase_2.TabIndex = 60
        Me._fraBase_2.TabStop = False
        '
        'fraCombine
        '
        Me.fraCombine.BackColor = System.Drawing.SystemColors.Control
        Me.fraCombine.Controls.Add(Me.txtCombineRequestsAmt)
        Me.fraCombine.Controls.Add(Me.chkCombineRequests)
        Me.fraCombine.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraCombine.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraCombine.Location = New System.Drawing.Point(11, 118)
        Me.fraCombine.Name = "fraCombine"
        Me.fraCombine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraCombine.Size = New System.Drawing.Size(305, 52)
        Me.fraCombine.TabIndex = 63
        Me.fraCombine.TabStop = False
        Me.fraCombine.Text = "Combining QuickBooks Reqiest"
        Me.fraCombine.Visible = False
        '
        'txtCombineRequestsAmt
        '
        Me.txtCombineRequestsAmt.AcceptsReturn = True
        Me.txtCombineRequestsAmt.BackColor = System.Drawing.SystemColors.Window
        Me.txtCombineRequestsAmt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCombineRequestsAmt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCombineRequestsAmt.Location = New System.Drawing.Point(168, 24)
        Me.txtCombineRequestsAmt.MaxLength = 0
        Me.txtCombineRequestsAmt.Name = "txtCombineRequestsAmt"
        Me.txtCombineRequestsAmt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCombineRequestsAmt.Size = New System.Drawing.Size(41, 20)
        Me.txtCombineRequestsAmt.TabIndex = 65
        Me.txtCombineRequestsAmt.Tag = "txtCombineRequestsAmt"
        Me.txtCombineRequestsAmt.Text = "20"
        '
        'txtQBOETimeTrackHasBeenBilled
        '
        Me.txtQBOETimeTrackHasBeenBilled.AcceptsReturn = True
        Me.txtQBOETimeTrackHasBeenBilled.BackColor = System.Drawing.SystemColors.Window
        Me.txtQBOETimeTrackHasBeenBilled.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQBOETimeTrackHasBeenBilled.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtQBOETimeTrackHasBeenBilled.Location = New System.Drawing.Point(184, 48)
        Me.txtQBOETimeTrackHasBeenBilled.MaxLength = 0
        Me.txtQBOETimeTrackHasBeenBilled.Name = "txtQBOETimeTrackHasBeenBilled"
        Me.txtQBOETimeTrackHasBeenBilled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtQBOETimeTrackHasBeenBilled.Size = New System.Drawing.Size(25, 20)
        Me.txtQBOETimeTrackHasBeenBilled.TabIndex = 61
        Me.txtQBOETimeTrackHasBeenBilled.Tag = "txtQBOETimeTrackHasBeenBilled"
        Me.txtQBOETimeTrackHasBeenBilled.Text = "1"
        Me.txtQBOETimeTrackHasBeenBilled.Visible = False
        '
        '_lbl_1
        '
        Me._lbl_1.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_1.Location = New System.Drawing.Point(8, 48)
        Me._lbl_1.Name = "_lbl_1"
        Me._lbl_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_1.Size = New System.Drawing.Size(169, 17)
        Me._lbl_1.TabIndex = 62
        Me._lbl_1.Text = "QuickBooks TimeTrack HasBeenBilled="
        Me._lbl_1.Visible = False
        '
        'fraQBOE
        '
        Me.fraQBOE.BackColor = System.Drawing.SystemColors.Control
        Me.fraQBOE.Controls.Add(Me.ckkQBOEQueryEachTime)
        Me.fraQBOE.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraQBOE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraQBOE.Location = New System.Drawing.Point(10, 176)
        Me.fraQBOE.Name = "fraQBOE"
        Me.fraQBOE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraQBOE.Size = New System.Drawing.Size(185, 57)
        Me.fraQBOE.TabIndex = 7
        Me.fraQBOE.TabStop = False
        Me.fraQBOE.Text = "QuickBooks Online Edition"
        Me.fraQBOE.Visible = False
        '
        'cmdSaveSettings
        '
        Me.cmdSaveSettings.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdSaveSettings.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSaveSettings.Location = New System.Drawing.Point(872, 184)
        Me.cmdSaveSettings.Name = "cmdSaveSettings"
        Me.cmdSaveSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSaveSettings.Size = New System.Drawing.Size(89, 41)
        Me.cmdSaveSettings.TabIndex = 4
        Me.cmdSaveSettings.Text = "Save Settings"
        Me.cmdSaveSettings.UseVisualStyleBackColor = False
        '
        'cmdReturn
        '
        Me.cmdReturn.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdReturn.CausesValidation = False
        Me.cmdReturn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReturn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReturn.Location = New System.Drawing.Point(872, 88)
        Me.cmdReturn.Name = "cmdReturn"
        Me.cmdReturn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReturn.Size = New System.Drawing.Size(89, 49)
        Me.cmdReturn.TabIndex = 3
        Me.cmdReturn.Text = "Return (Don't save Settings)"
        Me.cmdReturn.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(872, 16)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(89, 41)
        Me.cmdClose.TabIndex = 2
        Me.cmdClose.Text = "Close (Save Settings)"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'lblMsg
        '
        Me.lblMsg.BackColor = System.Drawing.SystemColors.Control
        Me.lblMsg.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.ForeColor = System.Drawing.Color.Red
        Me.lblMsg.Location = New System.Drawing.Point(8, 496)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMsg.Size = New System.Drawing.Size(897, 33)
        Me.lblMsg.TabIndex = 1
        '
        'lblCopyRight
        '
        Me.lblCopyRight.BackColor = System.Drawing.SystemColors.Control
        Me.lblCopyRight.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyRight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCopyRight.Location = New System.Drawing.Point(8, 552)
        Me.lblCopyRight.Name = "lblCopyRight"
        Me.lblCopyRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCopyRight.Size = New System.Drawing.Size(849, 17)
        Me.lblCopyRight.TabIndex = 0
        Me.lblCopyRight.Text = "Label1"
        '
        'txtActivateDLM
        '
        Me.txtActivateDLM.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtActivateDLM.Location = New System.Drawing.Point(304, 384)
        Me.txtActivateDLM.Name = "txtActivateDLM"
        Me.txtActivateDLM.Size = New System.Drawing.Size(47, 26)
        Me.txtActivateDLM.TabIndex = 399
        Me.txtActivateDLM.Tag = "txtActivateDLM"
        Me.txtActivateDLM.Text = "|||"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(301, 367)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 14)
        Me.Label3.TabIndex = 400
        Me.Label3.Text = "Activate Delimiter"
        '
        'frmSettingsBase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(967, 582)
        Me.Controls.Add(Me.SSTab1)
        Me.Controls.Add(Me.cmdSaveSettings)
        Me.Controls.Add(Me.cmdReturn)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.lblCopyRight)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 30)
        Me.Name = "frmSettingsBase"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Base Settings for Performance and other functions before QuickBooks is opened"
        Me.Frame0.ResumeLayout(False)
        Me.Frame0.PerformLayout()
        Me.fraCacheTrans.ResumeLayout(False)
        Me.fraCacheTrans.PerformLayout()
        Me._Frame2_4.ResumeLayout(False)
        Me._Frame2_4.PerformLayout()
        Me.fraDateTime.ResumeLayout(False)
        Me.fraDateTime.PerformLayout()
        CType(Me.nupQBLogoff, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraQBBugs.ResumeLayout(False)
        Me.fraQBBugs.PerformLayout()
        Me.grpAccntLookup.ResumeLayout(False)
        Me.grpAccntLookup.PerformLayout()
        Me.SSTab1.ResumeLayout(False)
        Me._SSTab1_TabPage0.ResumeLayout(False)
        Me._fraBase_0.ResumeLayout(False)
        Me._Frame9_1.ResumeLayout(False)
        Me.fraPerformanceLists.ResumeLayout(False)
        Me.fraPerformanceLists.PerformLayout()
        Me._SSTab1_TabPage1.ResumeLayout(False)
        Me._fraBase_1.ResumeLayout(False)
        Me._fraBase_1.PerformLayout()
        Me._SSTab1_TabPage2.ResumeLayout(False)
        Me._fraBase_2.ResumeLayout(False)
        Me._fraBase_2.PerformLayout()
        Me.fraCombine.ResumeLayout(False)
        Me.fraCombine.PerformLayout()
        Me.fraQBOE.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents fraQBBugs As System.Windows.Forms.GroupBox
    Friend WithEvents chkQBBugChangeAmtsTaxIncluded As System.Windows.Forms.CheckBox
    Public WithEvents chkDontLogAllCtls As System.Windows.Forms.CheckBox
	Friend WithEvents chkDontConvertPgmChars As System.Windows.Forms.CheckBox
    Public WithEvents chkDontReadAll As System.Windows.Forms.CheckBox
	Friend WithEvents dtpCacheLastQTime As System.Windows.Forms.DateTimePicker
	Friend WithEvents dtpCacheLastQDate As System.Windows.Forms.DateTimePicker
	Friend WithEvents dtpCacheTransDaysBack As System.Windows.Forms.DateTimePicker
    Public WithEvents chkDontAdjustScreen As System.Windows.Forms.CheckBox
	Friend WithEvents chkDontUseItemSubMatchLookup As System.Windows.Forms.CheckBox
	Public WithEvents optItemQueryAsRequired As System.Windows.Forms.RadioButton
	Public WithEvents grpAccntLookup As System.Windows.Forms.GroupBox
	Public WithEvents _optAccntQuery_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optAccntQuery_3 As System.Windows.Forms.RadioButton
	Public WithEvents _optAccntQuery_2 As System.Windows.Forms.RadioButton
	Public WithEvents _optAccntQuery_0 As System.Windows.Forms.RadioButton
	Public WithEvents chkBypassIAccntQuery As System.Windows.Forms.CheckBox
    Public WithEvents chkDontUseScriptAutoAns As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtQBContextMinorVersion As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtQBOIEVer As System.Windows.Forms.TextBox
    Public WithEvents chkUseOldWebControlMethod As System.Windows.Forms.CheckBox
    Friend WithEvents nupQBLogoff As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboExpirationDaysReset As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtActivateDLM As System.Windows.Forms.TextBox
#End Region
End Class
