Partial Class frmMain
	Inherits System.Windows.Forms.Form

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponentPart2()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
		optStopOnNoneMonitoring = New System.Windows.Forms.RadioButton()
		optStopOnAlMonitoring = New System.Windows.Forms.RadioButton()
		optStopOnWarningMonitoring = New System.Windows.Forms.RadioButton()
		optStopOnErrorMonitoring = New System.Windows.Forms.RadioButton()
		Label105 = New System.Windows.Forms.Label()
		TabPage8 = New System.Windows.Forms.TabPage()
		TabSettings2 = New System.Windows.Forms.TabPage()
		TabMultiTrans = New System.Windows.Forms.TabPage()
		_fraBase_8 = New System.Windows.Forms.GroupBox()
		lstOptDyna = New System.Windows.Forms.CheckedListBox()
		_lbl_66 = New System.Windows.Forms.Label()
		_Frame2_2 = New System.Windows.Forms.GroupBox()
		_cboDynaTrnsClass_5 = New System.Windows.Forms.ComboBox()
		_cboDynaTrnsClass_4 = New System.Windows.Forms.ComboBox()
		_cboDynaTrnsClass_3 = New System.Windows.Forms.ComboBox()
		_cboDynaTrnsClass_2 = New System.Windows.Forms.ComboBox()
		_cboDynaTrnsClass_1 = New System.Windows.Forms.ComboBox()
		_cboDynaTrnsClass_0 = New System.Windows.Forms.ComboBox()
		_lblTrnsType_0 = New System.Windows.Forms.Label()
		_lblTrnsType_1 = New System.Windows.Forms.Label()
		_lblTrnsType_2 = New System.Windows.Forms.Label()
		_lblTrnsType_3 = New System.Windows.Forms.Label()
		_lblTrnsType_4 = New System.Windows.Forms.Label()
		_lbl_63 = New System.Windows.Forms.Label()
		_lblTrnsType_5 = New System.Windows.Forms.Label()
		_fraBase_8x = New System.Windows.Forms.GroupBox()
		cmdMultiReset = New System.Windows.Forms.Button()
		_cboTrnsType_0 = New System.Windows.Forms.ComboBox()
		_cboTrnsType_1 = New System.Windows.Forms.ComboBox()
		_cboTrnsType_2 = New System.Windows.Forms.ComboBox()
		_cboTrnsType_3 = New System.Windows.Forms.ComboBox()
		_cboTrnsType_4 = New System.Windows.Forms.ComboBox()
		_cboTrnsType_5 = New System.Windows.Forms.ComboBox()
		_cboTrnsType_6 = New System.Windows.Forms.ComboBox()
		_cboTrnsType_7 = New System.Windows.Forms.ComboBox()
		_cboTrnsType_8 = New System.Windows.Forms.ComboBox()
		_cboTrnsType_9 = New System.Windows.Forms.ComboBox()
		_cboTrnsType_10 = New System.Windows.Forms.ComboBox()
		_cboTrnsType_11 = New System.Windows.Forms.ComboBox()
		_cboTrnsType_12 = New System.Windows.Forms.ComboBox()
		_cboTrnsType_13 = New System.Windows.Forms.ComboBox()
		_cboTrnsType_14 = New System.Windows.Forms.ComboBox()
		_cboTrnsType_15 = New System.Windows.Forms.ComboBox()
		_cboTrnsTypeCol_0 = New System.Windows.Forms.ComboBox()
		_cboTrnsTypeCol_1 = New System.Windows.Forms.ComboBox()
		_cboTrnsTypeCol_2 = New System.Windows.Forms.ComboBox()
		_cboTrnsTypeCol_3 = New System.Windows.Forms.ComboBox()
		_cboTrnsTypeCol_4 = New System.Windows.Forms.ComboBox()
		_cboTrnsTypeCol_5 = New System.Windows.Forms.ComboBox()
		_cboTrnsTypeCol_6 = New System.Windows.Forms.ComboBox()
		_cboTrnsTypeCol_7 = New System.Windows.Forms.ComboBox()
		_cboTrnsTypeCol_8 = New System.Windows.Forms.ComboBox()
		_cboTrnsTypeCol_9 = New System.Windows.Forms.ComboBox()
		_cboTrnsTypeCol_10 = New System.Windows.Forms.ComboBox()
		_cboTrnsTypeCol_11 = New System.Windows.Forms.ComboBox()
		_cboTrnsTypeCol_12 = New System.Windows.Forms.ComboBox()
		_cboTrnsTypeCol_13 = New System.Windows.Forms.ComboBox()
		_cboTrnsTypeCol_14 = New System.Windows.Forms.ComboBox()
		_cboTrnsTypeCol_15 = New System.Windows.Forms.ComboBox()
		_cboTrnsTypeIf_0 = New System.Windows.Forms.ComboBox()
		_cboTrnsTypeIf_1 = New System.Windows.Forms.ComboBox()
		_cboTrnsTypeIf_2 = New System.Windows.Forms.ComboBox()
		_cboTrnsTypeIf_3 = New System.Windows.Forms.ComboBox()
		_cboTrnsTypeIf_4 = New System.Windows.Forms.ComboBox()
		_cboTrnsTypeIf_5 = New System.Windows.Forms.ComboBox()
		_cboTrnsTypeIf_6 = New System.Windows.Forms.ComboBox()
		_cboTrnsTypeIf_7 = New System.Windows.Forms.ComboBox()
		_cboTrnsTypeIf_8 = New System.Windows.Forms.ComboBox()
		_cboTrnsTypeIf_9 = New System.Windows.Forms.ComboBox()
		_cboTrnsTypeIf_10 = New System.Windows.Forms.ComboBox()
		_cboTrnsTypeIf_11 = New System.Windows.Forms.ComboBox()
		_cboTrnsTypeIf_12 = New System.Windows.Forms.ComboBox()
		_cboTrnsTypeIf_13 = New System.Windows.Forms.ComboBox()
		_cboTrnsTypeIf_14 = New System.Windows.Forms.ComboBox()
		_cboTrnsTypeIf_15 = New System.Windows.Forms.ComboBox()
		_chkTrnsTypeActive_0 = New System.Windows.Forms.CheckBox()
		_chkTrnsTypeActive_1 = New System.Windows.Forms.CheckBox()
		_chkTrnsTypeActive_2 = New System.Windows.Forms.CheckBox()
		_chkTrnsTypeActive_3 = New System.Windows.Forms.CheckBox()
		_chkTrnsTypeActive_4 = New System.Windows.Forms.CheckBox()
		_chkTrnsTypeActive_5 = New System.Windows.Forms.CheckBox()
		_chkTrnsTypeActive_6 = New System.Windows.Forms.CheckBox()
		_chkTrnsTypeActive_7 = New System.Windows.Forms.CheckBox()
		_chkTrnsTypeActive_8 = New System.Windows.Forms.CheckBox()
		_chkTrnsTypeActive_9 = New System.Windows.Forms.CheckBox()
		_chkTrnsTypeActive_10 = New System.Windows.Forms.CheckBox()
		_chkTrnsTypeActive_11 = New System.Windows.Forms.CheckBox()
		_chkTrnsTypeActive_12 = New System.Windows.Forms.CheckBox()
		_chkTrnsTypeActive_13 = New System.Windows.Forms.CheckBox()
		_chkTrnsTypeActive_14 = New System.Windows.Forms.CheckBox()
		_chkTrnsTypeActive_15 = New System.Windows.Forms.CheckBox()
		_lbl_53 = New System.Windows.Forms.Label()
		TabSpecial = New System.Windows.Forms.TabPage()
		_fraBase_9 = New System.Windows.Forms.GroupBox()
		_lblCboCols_101 = New System.Windows.Forms.Label()
		Label17 = New System.Windows.Forms.Label()
		Label16 = New System.Windows.Forms.Label()
		fraSpecialBreaks = New System.Windows.Forms.GroupBox()
		Label30 = New System.Windows.Forms.Label()
		chkSubtotalDataInDesc = New System.Windows.Forms.CheckBox()
		_txtExtraSpaceLines_3 = New System.Windows.Forms.TextBox()
		_txtExtraSpaceLines_2 = New System.Windows.Forms.TextBox()
		_txtExtraSpaceLines_0 = New System.Windows.Forms.TextBox()
		_txtExtraSpaceLines_1 = New System.Windows.Forms.TextBox()
		cboItemSubtotal = New System.Windows.Forms.ComboBox()
		lstOptInput = New System.Windows.Forms.CheckedListBox()
		fraPaymentByCreditMemo = New System.Windows.Forms.GroupBox()
		lstPaymentCreditOptions = New System.Windows.Forms.CheckedListBox()
		_cboCol_101 = New System.Windows.Forms.ComboBox()
		_cboCol_100 = New System.Windows.Forms.ComboBox()
		_lblCboCols_100 = New System.Windows.Forms.Label()
		fraSpecialFunctions = New System.Windows.Forms.GroupBox()
		_chkSpecPerRowCombine_2 = New System.Windows.Forms.CheckBox()
		_chkSpecActive_2 = New System.Windows.Forms.CheckBox()
		_cboSpecTrnsType_2 = New System.Windows.Forms.ComboBox()
		_cboSpecCol_2 = New System.Windows.Forms.ComboBox()
		_cboSpecIf_2 = New System.Windows.Forms.ComboBox()
		_cboSpecAccnt1_2 = New System.Windows.Forms.ComboBox()
		_cboSpecAccnt2_2 = New System.Windows.Forms.ComboBox()
		_chkSpecPerRow_2 = New System.Windows.Forms.CheckBox()
		_chkSpecPerRowCombine_1 = New System.Windows.Forms.CheckBox()
		_chkSpecActive_1 = New System.Windows.Forms.CheckBox()
		_cboSpecTrnsType_1 = New System.Windows.Forms.ComboBox()
		_cboSpecCol_1 = New System.Windows.Forms.ComboBox()
		_cboSpecIf_1 = New System.Windows.Forms.ComboBox()
		_cboSpecAccnt1_1 = New System.Windows.Forms.ComboBox()
		_cboSpecAccnt2_1 = New System.Windows.Forms.ComboBox()
		_chkSpecPerRow_1 = New System.Windows.Forms.CheckBox()
		_chkSpecPerRowCombine_0 = New System.Windows.Forms.CheckBox()
		_chkSpecPerRow_0 = New System.Windows.Forms.CheckBox()
		_cboSpecAccnt2_0 = New System.Windows.Forms.ComboBox()
		_cboSpecAccnt1_0 = New System.Windows.Forms.ComboBox()
		cmdSpecReset = New System.Windows.Forms.Button()
		_cboSpecIf_0 = New System.Windows.Forms.ComboBox()
		_cboSpecCol_0 = New System.Windows.Forms.ComboBox()
		_cboSpecTrnsType_0 = New System.Windows.Forms.ComboBox()
		_chkSpecActive_0 = New System.Windows.Forms.CheckBox()
		_lbl_9 = New System.Windows.Forms.Label()
		_lbl_105 = New System.Windows.Forms.Label()
		_lbl_10 = New System.Windows.Forms.Label()
		TabOther = New System.Windows.Forms.TabPage()
		_fraBase_11 = New System.Windows.Forms.GroupBox()
		grpAccntDefaults = New System.Windows.Forms.GroupBox()
		Label10 = New System.Windows.Forms.Label()
		Label9 = New System.Windows.Forms.Label()
		cboCustMsg = New System.Windows.Forms.ComboBox()
		_lbl_3 = New System.Windows.Forms.Label()
		TabSecure = New System.Windows.Forms.TabPage()
		_fraBase_4 = New System.Windows.Forms.GroupBox()
		fraCreditCards = New System.Windows.Forms.GroupBox()
		Label4 = New System.Windows.Forms.Label()
		_lblCboCols_97 = New System.Windows.Forms.Label()
		_lblCboCols_92 = New System.Windows.Forms.Label()
		_lblCboCols_93 = New System.Windows.Forms.Label()
		_lblCboCols_91 = New System.Windows.Forms.Label()
		_lblCboCols_96 = New System.Windows.Forms.Label()
		_lblCboCols_94 = New System.Windows.Forms.Label()
		_lblCboCols_90 = New System.Windows.Forms.Label()
		_lblCboCols_95 = New System.Windows.Forms.Label()
		_cboCol_94 = New System.Windows.Forms.ComboBox()
		TabPaymentSettings = New System.Windows.Forms.TabPage()
		GroupBox1 = New System.Windows.Forms.GroupBox()
		TabInternal = New System.Windows.Forms.TabPage()
		_framBase_12 = New System.Windows.Forms.GroupBox()
		Button2 = New System.Windows.Forms.Button()
		Button1 = New System.Windows.Forms.Button()
		chkNormalMode = New System.Windows.Forms.CheckBox()
		_chks_17 = New System.Windows.Forms.CheckBox()
		_chks_14 = New System.Windows.Forms.CheckBox()
		_chks_10 = New System.Windows.Forms.CheckBox()
		_chks_3 = New System.Windows.Forms.CheckBox()
		TabInternal2 = New System.Windows.Forms.TabPage()
		_fraBase_5 = New System.Windows.Forms.GroupBox()
		_chks_8 = New System.Windows.Forms.CheckBox()
		TabPage3 = New System.Windows.Forms.TabPage()
		Panel3 = New System.Windows.Forms.Panel()
		Label12 = New System.Windows.Forms.Label()
		cboTemplatePurchase = New System.Windows.Forms.ComboBox()
		cboClassPurchase = New System.Windows.Forms.ComboBox()
		cboClassSales = New System.Windows.Forms.ComboBox()
		cboTemplateSales = New System.Windows.Forms.ComboBox()
		_lbl_11 = New System.Windows.Forms.Label()
		_lbl_4 = New System.Windows.Forms.Label()
		_lbl_104 = New System.Windows.Forms.Label()
		PB = New System.Windows.Forms.ProgressBar()
		CDOpen = New System.Windows.Forms.OpenFileDialog()
		lblCopyRight = New System.Windows.Forms.Label()
		lblMsg = New System.Windows.Forms.Label()
		mnuViews = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(components)
		_mnuViews_0 = New System.Windows.Forms.ToolStripMenuItem()
		_mnuViews_1 = New System.Windows.Forms.ToolStripMenuItem()
		_mnuViews_2 = New System.Windows.Forms.ToolStripMenuItem()
		_mnuViews_3 = New System.Windows.Forms.ToolStripMenuItem()
		_mnuViews_4 = New System.Windows.Forms.ToolStripMenuItem()
		_mnuViews_5 = New System.Windows.Forms.ToolStripMenuItem()
		_mnuViews_6 = New System.Windows.Forms.ToolStripMenuItem()
		_mnuViews_7 = New System.Windows.Forms.ToolStripMenuItem()
		_mnuViews_8 = New System.Windows.Forms.ToolStripMenuItem()
		MainMenu1 = New System.Windows.Forms.MenuStrip()
		mnuFile = New System.Windows.Forms.ToolStripMenuItem()
		mnuClose = New System.Windows.Forms.ToolStripMenuItem()
		mnuQuit = New System.Windows.Forms.ToolStripMenuItem()
		mnuMappingWizardFromFile = New System.Windows.Forms.ToolStripMenuItem()
		mnuSaveSettings = New System.Windows.Forms.ToolStripMenuItem()
		mnuQBOESep = New System.Windows.Forms.ToolStripMenuItem()
		mnuCloseOpenQB = New System.Windows.Forms.ToolStripMenuItem()
		mnuLoadQBCustomers = New System.Windows.Forms.ToolStripMenuItem()
		mnuLoadQBItems = New System.Windows.Forms.ToolStripMenuItem()
		mnuLoadQBVendors = New System.Windows.Forms.ToolStripMenuItem()
		mnuCloseQB = New System.Windows.Forms.ToolStripMenuItem()
		ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
		mnuAddQBCompany = New System.Windows.Forms.ToolStripMenuItem()
		ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
		mnuFolderMonitorStart = New System.Windows.Forms.ToolStripMenuItem()
		mnuFolderMonitorStop = New System.Windows.Forms.ToolStripMenuItem()
		ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
		FTPDownloadAndImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		FTODownloadONLYToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		TestDotToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		TestColonToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
		mnuClearColDropDownsAll = New System.Windows.Forms.ToolStripMenuItem()
		mnuCustomFields = New System.Windows.Forms.ToolStripMenuItem()
		mnuEditInternal = New System.Windows.Forms.ToolStripMenuItem()
		mnuSettingsBase = New System.Windows.Forms.ToolStripMenuItem()
		FolderMonitoringSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		mnuMappingWizard = New System.Windows.Forms.ToolStripMenuItem()
		FTPSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		LookupAndReplaceMappingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		mnuXtraSettings = New System.Windows.Forms.ToolStripMenuItem()
		ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		IncreaseFontToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		DecreaseFontToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		MinimizeToSysTrayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		ExpertModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		NormalModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		mnuTools = New System.Windows.Forms.ToolStripMenuItem()
		mnuToolsMappingWiz = New System.Windows.Forms.ToolStripMenuItem()
		mnuToolsOptions = New System.Windows.Forms.ToolStripMenuItem()
		mnuView = New System.Windows.Forms.ToolStripMenuItem()
		mnuLoadSamples = New System.Windows.Forms.ToolStripMenuItem()
		mnuDisconnectQB = New System.Windows.Forms.ToolStripMenuItem()
		mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
		mnuAbout = New System.Windows.Forms.ToolStripMenuItem()
		mnuRegister = New System.Windows.Forms.ToolStripMenuItem()
		mnuCheckForUpdate = New System.Windows.Forms.ToolStripMenuItem()
		ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
		mnuLoadSamples2 = New System.Windows.Forms.ToolStripMenuItem()
		mnuGettingHelp = New System.Windows.Forms.ToolStripMenuItem()
		mnuQuickOverView = New System.Windows.Forms.ToolStripMenuItem()
		mnuSeeDoc = New System.Windows.Forms.ToolStripMenuItem()
		mnuSeeReadMe = New System.Windows.Forms.ToolStripMenuItem()
		mnuHelpSeeLog = New System.Windows.Forms.ToolStripMenuItem()
		SeeReleaseNotesFromOurWebSiteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		mnuSeeReleaseNotes = New System.Windows.Forms.ToolStripMenuItem()
		mnuOtherOfferings = New System.Windows.Forms.ToolStripMenuItem()
		mnuViewDebugLogs = New System.Windows.Forms.ToolStripMenuItem()
		ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
		mnuTestNotification = New System.Windows.Forms.ToolStripMenuItem()
		TroubleShootingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
		PayFoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		BuyMeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		mnuWriteReview = New System.Windows.Forms.ToolStripMenuItem()
		pnlMappingEntityAddr = New System.Windows.Forms.Panel()
		lblBackItUp = New System.Windows.Forms.Label()
		pnlNavigate = New System.Windows.Forms.Panel()
		Label61 = New System.Windows.Forms.Label()
		chkShowFileControlDetails = New System.Windows.Forms.CheckBox()
		pnlPlacementFileStuffNormal = New System.Windows.Forms.Panel()
		lblExpertInstructions = New System.Windows.Forms.Label()
		lblAd = New System.Windows.Forms.Label()
		Label51 = New System.Windows.Forms.Label()
		Label53 = New System.Windows.Forms.Label()
		Label75 = New System.Windows.Forms.Label()
		Label76 = New System.Windows.Forms.Label()
		Label77 = New System.Windows.Forms.Label()
		Label78 = New System.Windows.Forms.Label()
		lblNavigateFolderName = New System.Windows.Forms.Label()
		lblNavigateFileName = New System.Windows.Forms.Label()
		lblPleaseWait = New System.Windows.Forms.Label()
		tmrLogoff = New System.Windows.Forms.Timer(components)
		NotifyIcon1 = New System.Windows.Forms.NotifyIcon(components)
		tmrTest = New System.Windows.Forms.Timer(components)
		FSW = New System.IO.FileSystemWatcher()
		cmdManageConnection = New System.Windows.Forms.Button()
		grpThrottle = New System.Windows.Forms.GroupBox()
		nudThrottleRetrySecs = New System.Windows.Forms.NumericUpDown()
		Label125 = New System.Windows.Forms.Label()
		nudThrottleRetries = New System.Windows.Forms.NumericUpDown()
		Label126 = New System.Windows.Forms.Label()
		_fraTrans_7.SuspendLayout()
		_fraTrans_0.SuspendLayout()
		_fraTrans_4.SuspendLayout()
		fraPersonal.SuspendLayout()
		_Frame6_2.SuspendLayout()
		fraAccnts.SuspendLayout()
		fraNewEntity.SuspendLayout()
		grpRefundSettings.SuspendLayout()
		TabCreditMemo.SuspendLayout()
		TabPage11.SuspendLayout()
		TabHdr.SuspendLayout()
		grpCustomFlds.SuspendLayout()
		grpDepositAuto.SuspendLayout()
		grpHorizontalItems.SuspendLayout()
		TabLines.SuspendLayout()
		pnlMappingLineItems.SuspendLayout()
		tabLineItems.SuspendLayout()
		TabPage5.SuspendLayout()
		Panel4.SuspendLayout()
		fraInputLineItemsDesc.SuspendLayout()
		tabEntity.SuspendLayout()
		pnlMappingEntity.SuspendLayout()
		tabCEntityDetails.SuspendLayout()
		TabPage4.SuspendLayout()
		GroupBox4.SuspendLayout()
		tabEntityAddtl.SuspendLayout()
		TabPage6.SuspendLayout()
		tabBottom.SuspendLayout()
		grpAttachments.SuspendLayout()
		grpMappingTrnsBottom.SuspendLayout()
		TabPage1.SuspendLayout()
		pnlMappingHorizontalItems.SuspendLayout()
		grpHoriozontalItems.SuspendLayout()
		GroupBox7.SuspendLayout()
		fraBPApply.SuspendLayout()
		fraBPLookUp.SuspendLayout()
		_Frame6_1.SuspendLayout()
		fraTransIDTypes.SuspendLayout()
		GroupBox2.SuspendLayout()
		GroupBox5.SuspendLayout()
		fraNextNumber.SuspendLayout()
		tabControlMappings.SuspendLayout()
		TabMappingExtraItems.SuspendLayout()
		pnlMappingExtraItems.SuspendLayout()
		GroupBox3.SuspendLayout()
		TabPage2.SuspendLayout()
		pnlMappingInternal.SuspendLayout()
		tabItems.SuspendLayout()
		GroupBox6.SuspendLayout()
		_Frame3_0.SuspendLayout()
		fraItems.SuspendLayout()
		tabMisc.SuspendLayout()
		Panel5.SuspendLayout()
		grpSort.SuspendLayout()
		TabPage15.SuspendLayout()
		Panel6.SuspendLayout()
		fraAssembliesO.SuspendLayout()
		Frame4.SuspendLayout()
		fraAssembliesComp.SuspendLayout()
		_fraBase_1.SuspendLayout()
		_fraTrans_1.SuspendLayout()
		_fraTrans_2.SuspendLayout()
		_fraTrans_5.SuspendLayout()
		_fraTrans_3.SuspendLayout()
		GroupBox13.SuspendLayout()
		CType(nupFolderMonStaleSecs, System.ComponentModel.ISupportInitialize).BeginInit()
		_fraBase_2.SuspendLayout()
		pnlMappings.SuspendLayout()
		fraMappingRows.SuspendLayout()
		fraMappingCMDs.SuspendLayout()
		_fraTrans_6.SuspendLayout()
		_Frame1_1.SuspendLayout()
		grpRPOpts.SuspendLayout()
		fraBillPmt.SuspendLayout()
		SSTab1.SuspendLayout()
		TabGeneral.SuspendLayout()
		_fraBase_0.SuspendLayout()
		pnlFileStuff.SuspendLayout()
		_Frame3_1.SuspendLayout()
		TabImportTypes.SuspendLayout()
		TabMapping.SuspendLayout()
		_fraMappnig_1.SuspendLayout()
		TabSettings.SuspendLayout()
		_fraBase_3.SuspendLayout()
		TabControlSettings.SuspendLayout()
		TabSettingsByEdition.SuspendLayout()
		Panel1.SuspendLayout()
		TabSettingsSpecial.SuspendLayout()
		Panel2.SuspendLayout()
		_fraSettings_2.SuspendLayout()
		tabAlerts.SuspendLayout()
		grpEmailNotifications.SuspendLayout()
		grpNotifications.SuspendLayout()
		tabPControl.SuspendLayout()
		fraInputFileDisposition.SuspendLayout()
		fraFolderMonitoring.SuspendLayout()
		_Frame3_2.SuspendLayout()
		TabMultiTrans.SuspendLayout()
		_fraBase_8.SuspendLayout()
		_Frame2_2.SuspendLayout()
		_fraBase_8x.SuspendLayout()
		TabSpecial.SuspendLayout()
		_fraBase_9.SuspendLayout()
		fraSpecialBreaks.SuspendLayout()
		fraPaymentByCreditMemo.SuspendLayout()
		fraSpecialFunctions.SuspendLayout()
		TabOther.SuspendLayout()
		_fraBase_11.SuspendLayout()
		grpAccntDefaults.SuspendLayout()
		TabSecure.SuspendLayout()
		_fraBase_4.SuspendLayout()
		fraCreditCards.SuspendLayout()
		TabPaymentSettings.SuspendLayout()
		GroupBox1.SuspendLayout()
		TabInternal.SuspendLayout()
		_framBase_12.SuspendLayout()
		TabInternal2.SuspendLayout()
		_fraBase_5.SuspendLayout()
		TabPage3.SuspendLayout()
		Panel3.SuspendLayout()
		CType(mnuViews, System.ComponentModel.ISupportInitialize).BeginInit()
		MainMenu1.SuspendLayout()
		pnlMappingEntityAddr.SuspendLayout()
		pnlNavigate.SuspendLayout()
		CType(FSW, System.ComponentModel.ISupportInitialize).BeginInit()
		grpThrottle.SuspendLayout()
		CType(nudThrottleRetrySecs, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(nudThrottleRetries, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'_cmdMapping_0
		'
		_cmdMapping_0.BackColor = System.Drawing.Color.LawnGreen
		_cmdMapping_0.Cursor = System.Windows.Forms.Cursors.Default
		_cmdMapping_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_cmdMapping_0.ForeColor = System.Drawing.SystemColors.ControlText
		_cmdMapping_0.Location = New System.Drawing.Point(1008, 527)
		_cmdMapping_0.Name = "_cmdMapping_0"
		_cmdMapping_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		_cmdMapping_0.Size = New System.Drawing.Size(97, 49)
		_cmdMapping_0.TabIndex = 527
		_cmdMapping_0.Text = "Easy Mapping Wizard"
		ToolTip1.SetToolTip(_cmdMapping_0, "Bring up Mapping Wizard Dialog (For Testing Only)")
		_cmdMapping_0.UseVisualStyleBackColor = False
		_cmdMapping_0.Visible = False
		'
		'cmdTest
		'
		cmdTest.BackColor = System.Drawing.SystemColors.Control
		cmdTest.Cursor = System.Windows.Forms.Cursors.Default
		cmdTest.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		cmdTest.ForeColor = System.Drawing.SystemColors.ControlText
		cmdTest.Location = New System.Drawing.Point(1005, 404)
		cmdTest.Name = "cmdTest"
		cmdTest.RightToLeft = System.Windows.Forms.RightToLeft.No
		cmdTest.Size = New System.Drawing.Size(72, 24)
		cmdTest.TabIndex = 505
		cmdTest.Text = "Test"
		ToolTip1.SetToolTip(cmdTest, "(For Testing Only)")
		cmdTest.UseVisualStyleBackColor = False
		'
		'cmdMakePgmNames
		'
		cmdMakePgmNames.BackColor = System.Drawing.SystemColors.Control
		cmdMakePgmNames.Cursor = System.Windows.Forms.Cursors.Default
		cmdMakePgmNames.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		cmdMakePgmNames.ForeColor = System.Drawing.SystemColors.ControlText
		cmdMakePgmNames.Location = New System.Drawing.Point(1011, 579)
		cmdMakePgmNames.Name = "cmdMakePgmNames"
		cmdMakePgmNames.RightToLeft = System.Windows.Forms.RightToLeft.No
		cmdMakePgmNames.Size = New System.Drawing.Size(73, 49)
		cmdMakePgmNames.TabIndex = 504
		cmdMakePgmNames.Text = "Make Pgm" & vbCrLf & " Names"
		ToolTip1.SetToolTip(cmdMakePgmNames, "(For Testing Only)")
		cmdMakePgmNames.UseVisualStyleBackColor = False
		'
		'cmdDetails
		'
		cmdDetails.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		cmdDetails.Cursor = System.Windows.Forms.Cursors.Default
		cmdDetails.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		cmdDetails.ForeColor = System.Drawing.SystemColors.ControlText
		cmdDetails.Location = New System.Drawing.Point(1011, 222)
		cmdDetails.Name = "cmdDetails"
		cmdDetails.RightToLeft = System.Windows.Forms.RightToLeft.No
		cmdDetails.Size = New System.Drawing.Size(149, 41)
		cmdDetails.TabIndex = 456
		cmdDetails.Text = "See Import Results"
		ToolTip1.SetToolTip(cmdDetails, "See the results of the import")
		cmdDetails.UseVisualStyleBackColor = False
		'
		'_cboCustomer_0
		'
		_cboCustomer_0.BackColor = System.Drawing.SystemColors.Window
		_cboCustomer_0.Cursor = System.Windows.Forms.Cursors.Default
		_cboCustomer_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_cboCustomer_0.ForeColor = System.Drawing.SystemColors.WindowText
		_cboCustomer_0.Location = New System.Drawing.Point(32, 48)
		_cboCustomer_0.Name = "_cboCustomer_0"
		_cboCustomer_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		_cboCustomer_0.Size = New System.Drawing.Size(273, 22)
		_cboCustomer_0.TabIndex = 552
		_cboCustomer_0.Tag = "cboCustomer"
		ToolTip1.SetToolTip(_cboCustomer_0, resources.GetString("_cboCustomer_0.ToolTip"))
		'
		'cboItem
		'
		cboItem.BackColor = System.Drawing.SystemColors.Window
		cboItem.Cursor = System.Windows.Forms.Cursors.Default
		cboItem.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		cboItem.ForeColor = System.Drawing.SystemColors.WindowText
		cboItem.Location = New System.Drawing.Point(608, 48)
		cboItem.Name = "cboItem"
		cboItem.RightToLeft = System.Windows.Forms.RightToLeft.No
		cboItem.Size = New System.Drawing.Size(257, 22)
		cboItem.TabIndex = 551
		cboItem.Tag = "cboItem"
		ToolTip1.SetToolTip(cboItem, resources.GetString("cboItem.ToolTip"))
		'
		'chkCustomerSorted
		'
		chkCustomerSorted.BackColor = System.Drawing.SystemColors.Control
		chkCustomerSorted.Cursor = System.Windows.Forms.Cursors.Default
		chkCustomerSorted.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		chkCustomerSorted.ForeColor = System.Drawing.SystemColors.ControlText
		chkCustomerSorted.Location = New System.Drawing.Point(24, 72)
		chkCustomerSorted.Name = "chkCustomerSorted"
		chkCustomerSorted.RightToLeft = System.Windows.Forms.RightToLeft.No
		chkCustomerSorted.Size = New System.Drawing.Size(122, 21)
		chkCustomerSorted.TabIndex = 550
		chkCustomerSorted.Tag = "chkCustomerSorted"
		chkCustomerSorted.Text = "Sort Customers above"
		ToolTip1.SetToolTip(chkCustomerSorted, "(Silver Edition or Better)")
		chkCustomerSorted.UseVisualStyleBackColor = False
		'
		'_cboCustomer_1
		'
		_cboCustomer_1.BackColor = System.Drawing.SystemColors.Window
		_cboCustomer_1.Cursor = System.Windows.Forms.Cursors.Default
		_cboCustomer_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_cboCustomer_1.ForeColor = System.Drawing.SystemColors.WindowText
		_cboCustomer_1.Location = New System.Drawing.Point(24, 48)
		_cboCustomer_1.Name = "_cboCustomer_1"
		_cboCustomer_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		_cboCustomer_1.Size = New System.Drawing.Size(273, 22)
		_cboCustomer_1.Sorted = True
		_cboCustomer_1.TabIndex = 549
		_cboCustomer_1.Tag = "cboCustomer"
		ToolTip1.SetToolTip(_cboCustomer_1, resources.GetString("_cboCustomer_1.ToolTip"))
		_cboCustomer_1.Visible = False
		'
		'_cboVendors_0
		'
		_cboVendors_0.BackColor = System.Drawing.SystemColors.Window
		_cboVendors_0.Cursor = System.Windows.Forms.Cursors.Default
		_cboVendors_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_cboVendors_0.ForeColor = System.Drawing.SystemColors.WindowText
		_cboVendors_0.Location = New System.Drawing.Point(352, 48)
		_cboVendors_0.Name = "_cboVendors_0"
		_cboVendors_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		_cboVendors_0.Size = New System.Drawing.Size(249, 22)
		_cboVendors_0.TabIndex = 548
		_cboVendors_0.Tag = "cboVendors"
		ToolTip1.SetToolTip(_cboVendors_0, resources.GetString("_cboVendors_0.ToolTip"))
		'
		'cmdDeleteCompany
		'
		cmdDeleteCompany.BackColor = System.Drawing.SystemColors.ActiveBorder
		cmdDeleteCompany.Cursor = System.Windows.Forms.Cursors.Default
		cmdDeleteCompany.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		cmdDeleteCompany.ForeColor = System.Drawing.SystemColors.ControlText
		cmdDeleteCompany.Location = New System.Drawing.Point(582, 335)
		cmdDeleteCompany.Name = "cmdDeleteCompany"
		cmdDeleteCompany.RightToLeft = System.Windows.Forms.RightToLeft.No
		cmdDeleteCompany.Size = New System.Drawing.Size(193, 25)
		cmdDeleteCompany.TabIndex = 406
		cmdDeleteCompany.Text = "Delete Below Company from List"
		ToolTip1.SetToolTip(cmdDeleteCompany, "Delete the company from the list - If blank(Diamond Edition or Better)")
		cmdDeleteCompany.UseVisualStyleBackColor = False
		'
		'cboCompanyCurr
		'
		Me.cboCompanyCurr.BackColor = System.Drawing.SystemColors.Window
		cboCompanyCurr.Cursor = System.Windows.Forms.Cursors.Default
		cboCompanyCurr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		cboCompanyCurr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		cboCompanyCurr.ForeColor = System.Drawing.SystemColors.WindowText
		cboCompanyCurr.Location = New System.Drawing.Point(521, 365)
		cboCompanyCurr.Name = "cboCompanyCurr"
		cboCompanyCurr.RightToLeft = System.Windows.Forms.RightToLeft.No
		cboCompanyCurr.Size = New System.Drawing.Size(337, 22)
		cboCompanyCurr.TabIndex = 405
		cboCompanyCurr.Tag = "cboCompanyCurr"
		ToolTip1.SetToolTip(cboCompanyCurr, "Current Company File /all/ (Diamond Edition or Better)")
		'
		'chkOnlineEdition
		'
		chkOnlineEdition.AutoSize = True
		chkOnlineEdition.BackColor = System.Drawing.SystemColors.Control
		chkOnlineEdition.Checked = True
		chkOnlineEdition.CheckState = System.Windows.Forms.CheckState.Checked
		chkOnlineEdition.Cursor = System.Windows.Forms.Cursors.Default
		chkOnlineEdition.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		chkOnlineEdition.ForeColor = System.Drawing.SystemColors.ControlText
		chkOnlineEdition.Location = New System.Drawing.Point(607, 94)
		chkOnlineEdition.Name = "chkOnlineEdition"
		chkOnlineEdition.RightToLeft = System.Windows.Forms.RightToLeft.No
		chkOnlineEdition.Size = New System.Drawing.Size(150, 18)
		chkOnlineEdition.TabIndex = 349
		chkOnlineEdition.Tag = "chkOnlineEdition"
		chkOnlineEdition.Text = "QuickBooks Online Edition"
		ToolTip1.SetToolTip(chkOnlineEdition, "Check for QuickBooks Online")
		chkOnlineEdition.UseVisualStyleBackColor = False
		chkOnlineEdition.Visible = False
		'
		'cmdProfileDelete
		'
		cmdProfileDelete.BackColor = System.Drawing.SystemColors.Control
		cmdProfileDelete.Cursor = System.Windows.Forms.Cursors.Default
		cmdProfileDelete.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		cmdProfileDelete.ForeColor = System.Drawing.SystemColors.ControlText
		cmdProfileDelete.Location = New System.Drawing.Point(281, 336)
		cmdProfileDelete.Name = "cmdProfileDelete"
		cmdProfileDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
		cmdProfileDelete.Size = New System.Drawing.Size(89, 25)
		cmdProfileDelete.TabIndex = 268
		cmdProfileDelete.Text = "Profile Delete"
		ToolTip1.SetToolTip(cmdProfileDelete, "Delete the profile above")
		cmdProfileDelete.UseVisualStyleBackColor = False
		'
		'filProfiles
		'
		filProfiles.BackColor = System.Drawing.SystemColors.Window
		filProfiles.Cursor = System.Windows.Forms.Cursors.Default
		filProfiles.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		filProfiles.ForeColor = System.Drawing.SystemColors.WindowText
		filProfiles.FormattingEnabled = True
		filProfiles.Location = New System.Drawing.Point(376, 339)
		filProfiles.Name = "filProfiles"
		filProfiles.Pattern = "*.Apf"
		filProfiles.Size = New System.Drawing.Size(145, 20)
		filProfiles.TabIndex = 267
		ToolTip1.SetToolTip(filProfiles, "(Internal)")
		filProfiles.Visible = False
		'
		'cmdProfileAdd
		'
		cmdProfileAdd.BackColor = System.Drawing.SystemColors.Control
		cmdProfileAdd.Cursor = System.Windows.Forms.Cursors.Default
		cmdProfileAdd.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		cmdProfileAdd.ForeColor = System.Drawing.SystemColors.ControlText
		cmdProfileAdd.Location = New System.Drawing.Point(11, 335)
		cmdProfileAdd.Name = "cmdProfileAdd"
		cmdProfileAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
		cmdProfileAdd.Size = New System.Drawing.Size(89, 25)
		cmdProfileAdd.TabIndex = 266
		cmdProfileAdd.Text = "Profile Add "
		ToolTip1.SetToolTip(cmdProfileAdd, "Add a new profile")
		cmdProfileAdd.UseVisualStyleBackColor = False
		'
		'cmdBrowse
		'
		cmdBrowse.BackColor = System.Drawing.SystemColors.Control
		cmdBrowse.Cursor = System.Windows.Forms.Cursors.Default
		cmdBrowse.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		cmdBrowse.ForeColor = System.Drawing.SystemColors.ControlText
		cmdBrowse.Location = New System.Drawing.Point(444, 45)
		cmdBrowse.Name = "cmdBrowse"
		cmdBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
		cmdBrowse.Size = New System.Drawing.Size(89, 29)
		cmdBrowse.TabIndex = 8
		cmdBrowse.Text = "... Browse"
		ToolTip1.SetToolTip(cmdBrowse, "Browse for file")
		cmdBrowse.UseVisualStyleBackColor = False
		'
		'filInput
		'
		filInput.BackColor = System.Drawing.SystemColors.Window
		filInput.Cursor = System.Windows.Forms.Cursors.Default
		filInput.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		filInput.ForeColor = System.Drawing.SystemColors.WindowText
		filInput.FormattingEnabled = True
		filInput.Location = New System.Drawing.Point(5, 46)
		filInput.Name = "filInput"
		filInput.Pattern = "*.csv;*.xls*"
		filInput.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
		filInput.Size = New System.Drawing.Size(433, 130)
		filInput.TabIndex = 7
		filInput.Tag = "filInput"
		ToolTip1.SetToolTip(filInput, "Select the file to import. Change the pattern below to reduce list or use the browse command ... above.")
		'
		'txtPattern
		'
		txtPattern.AcceptsReturn = True
		txtPattern.BackColor = System.Drawing.SystemColors.Window
		txtPattern.Cursor = System.Windows.Forms.Cursors.IBeam
		txtPattern.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		txtPattern.ForeColor = System.Drawing.SystemColors.WindowText
		txtPattern.Location = New System.Drawing.Point(5, 202)
		txtPattern.MaxLength = 0
		txtPattern.Name = "txtPattern"
		txtPattern.RightToLeft = System.Windows.Forms.RightToLeft.No
		txtPattern.Size = New System.Drawing.Size(185, 20)
		txtPattern.TabIndex = 6
		txtPattern.Tag = "txtPattern"
		txtPattern.Text = "Sample*.*"
		ToolTip1.SetToolTip(txtPattern, "Pattern to be used for the above file list")
		'
		'_lbl_1
		'
		_lbl_1.BackColor = System.Drawing.SystemColors.Control
		_lbl_1.Cursor = System.Windows.Forms.Cursors.Default
		_lbl_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_lbl_1.ForeColor = System.Drawing.SystemColors.ControlText
		_lbl_1.Location = New System.Drawing.Point(8, 32)
		_lbl_1.Name = "_lbl_1"
		_lbl_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		_lbl_1.Size = New System.Drawing.Size(777, 17)
		_lbl_1.TabIndex = 584
		_lbl_1.Text = "Customer / Job for sales trans (optional) if not in file                  Vendor (if not if file)                                                 Item if not in file"
		ToolTip1.SetToolTip(_lbl_1, "This drop downs are populated only if the corresponding list Initial Bypass is not checked on the Settings Base Screen. You can just type in or copy and paste into these fields")
		'
		'_lbl_81
		'
		_lbl_81.BackColor = System.Drawing.SystemColors.Control
		_lbl_81.Cursor = System.Windows.Forms.Cursors.Default
		_lbl_81.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_lbl_81.ForeColor = System.Drawing.SystemColors.ControlText
		_lbl_81.Location = New System.Drawing.Point(5, 505)
		_lbl_81.Name = "_lbl_81"
		_lbl_81.RightToLeft = System.Windows.Forms.RightToLeft.No
		_lbl_81.Size = New System.Drawing.Size(569, 17)
		_lbl_81.TabIndex = 265
		ToolTip1.SetToolTip(_lbl_81, "A profile holds all the screen settings so you can switch between them.")
		'
		'lblPath
		'
		lblPath.AutoSize = True
		lblPath.BackColor = System.Drawing.SystemColors.Control
		lblPath.Cursor = System.Windows.Forms.Cursors.Default
		lblPath.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		lblPath.ForeColor = System.Drawing.SystemColors.ControlText
		lblPath.Location = New System.Drawing.Point(12, 24)
		lblPath.Name = "lblPath"
		lblPath.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblPath.Size = New System.Drawing.Size(88, 14)
		lblPath.TabIndex = 14
		lblPath.Text = "Import File Folder"
		ToolTip1.SetToolTip(lblPath, "Path of the input files. Double click to explore.")
		'
		'_lbl_2
		'
		_lbl_2.AutoSize = True
		_lbl_2.BackColor = System.Drawing.SystemColors.Control
		_lbl_2.Cursor = System.Windows.Forms.Cursors.Default
		_lbl_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_lbl_2.ForeColor = System.Drawing.SystemColors.ControlText
		_lbl_2.Location = New System.Drawing.Point(5, 182)
		_lbl_2.Name = "_lbl_2"
		_lbl_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		_lbl_2.Size = New System.Drawing.Size(114, 14)
		_lbl_2.TabIndex = 9
		_lbl_2.Text = "Pattern for above files"
		ToolTip1.SetToolTip(_lbl_2, "Pattern to be used for the above file list")
		'
		'_fraTrans_7
		'
		_fraTrans_7.BackColor = System.Drawing.SystemColors.Control
		_fraTrans_7.Controls.Add(Label2)
		_fraTrans_7.Controls.Add(_chkDupOrdIgnoreIfSame_1)
		_fraTrans_7.Controls.Add(_chkDupOrdIgnoreIfSame_0)
		_fraTrans_7.Controls.Add(chkDupsDoNotCreate)
		_fraTrans_7.Controls.Add(_chkDupOrdIgnoreIfSame_2)
		_fraTrans_7.Controls.Add(optDupOrdInfo)
		_fraTrans_7.Controls.Add(optDupOrdWarn)
		_fraTrans_7.Controls.Add(optDupOrdErr)
		_fraTrans_7.Controls.Add(optDupOrdNone)
		_fraTrans_7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_fraTrans_7.ForeColor = System.Drawing.SystemColors.ControlText
		_fraTrans_7.Location = New System.Drawing.Point(422, 121)
		_fraTrans_7.Name = "_fraTrans_7"
		_fraTrans_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		_fraTrans_7.Size = New System.Drawing.Size(376, 143)
		_fraTrans_7.TabIndex = 572
		_fraTrans_7.TabStop = False
		_fraTrans_7.Text = "Duplicate Order Numbers Checking (Silver Edition or better)"
		ToolTip1.SetToolTip(_fraTrans_7, "The incoming order # can be check against QuickBooks and an error or warning can be set. - Silver Edition or Better")
		'
		'Label2
		'
		Label2.AutoSize = True
		Label2.BackColor = System.Drawing.SystemColors.Control
		Label2.Cursor = System.Windows.Forms.Cursors.Default
		Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Label2.Location = New System.Drawing.Point(6, 110)
		Label2.Name = "Label2"
		Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Label2.Size = New System.Drawing.Size(358, 28)
		Label2.TabIndex = 611
		Label2.Text = "To allow duplicate numbers in QuickBooks Custom Transaction " & vbCrLf & "Number must be OFF (unchecked)"
		ToolTip1.SetToolTip(Label2, "Use a ~ as a space")
		'
		'_chkDupOrdIgnoreIfSame_1
		'
		_chkDupOrdIgnoreIfSame_1.AutoSize = True
		_chkDupOrdIgnoreIfSame_1.BackColor = System.Drawing.SystemColors.Control
		_chkDupOrdIgnoreIfSame_1.Cursor = System.Windows.Forms.Cursors.Default
		_chkDupOrdIgnoreIfSame_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_chkDupOrdIgnoreIfSame_1.ForeColor = System.Drawing.SystemColors.ControlText
		_chkDupOrdIgnoreIfSame_1.Location = New System.Drawing.Point(80, 48)
		_chkDupOrdIgnoreIfSame_1.Name = "_chkDupOrdIgnoreIfSame_1"
		_chkDupOrdIgnoreIfSame_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		_chkDupOrdIgnoreIfSame_1.Size = New System.Drawing.Size(178, 18)
		_chkDupOrdIgnoreIfSame_1.TabIndex = 610
		_chkDupOrdIgnoreIfSame_1.Tag = "chkDupOrdIgnoreIfSame"
		_chkDupOrdIgnoreIfSame_1.Text = "Ignore if same RefNo and Name"
		ToolTip1.SetToolTip(_chkDupOrdIgnoreIfSame_1, "Ignore if same Ref No. and Name but NOT date")
		_chkDupOrdIgnoreIfSame_1.UseVisualStyleBackColor = False
		'
		'_chkDupOrdIgnoreIfSame_0
		'
		_chkDupOrdIgnoreIfSame_0.AutoSize = True
		_chkDupOrdIgnoreIfSame_0.BackColor = System.Drawing.SystemColors.Control
		_chkDupOrdIgnoreIfSame_0.Cursor = System.Windows.Forms.Cursors.Default
		_chkDupOrdIgnoreIfSame_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_chkDupOrdIgnoreIfSame_0.ForeColor = System.Drawing.SystemColors.ControlText
		_chkDupOrdIgnoreIfSame_0.Location = New System.Drawing.Point(80, 32)
		_chkDupOrdIgnoreIfSame_0.Name = "_chkDupOrdIgnoreIfSame_0"
		_chkDupOrdIgnoreIfSame_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		_chkDupOrdIgnoreIfSame_0.Size = New System.Drawing.Size(127, 18)
		_chkDupOrdIgnoreIfSame_0.TabIndex = 609
		_chkDupOrdIgnoreIfSame_0.Tag = "chkDupOrdIgnoreIfSame"
		_chkDupOrdIgnoreIfSame_0.Text = "Ignore if same RefNo"
		ToolTip1.SetToolTip(_chkDupOrdIgnoreIfSame_0, "Ignore if same Ref No.")
		_chkDupOrdIgnoreIfSame_0.UseVisualStyleBackColor = False
		'
		'chkDupsDoNotCreate
		'
		chkDupsDoNotCreate.AutoSize = True
		chkDupsDoNotCreate.BackColor = System.Drawing.SystemColors.Control
		chkDupsDoNotCreate.Cursor = System.Windows.Forms.Cursors.Default
		chkDupsDoNotCreate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		chkDupsDoNotCreate.ForeColor = System.Drawing.SystemColors.ControlText
		chkDupsDoNotCreate.Location = New System.Drawing.Point(80, 86)
		chkDupsDoNotCreate.Name = "chkDupsDoNotCreate"
		chkDupsDoNotCreate.RightToLeft = System.Windows.Forms.RightToLeft.No
		chkDupsDoNotCreate.Size = New System.Drawing.Size(219, 18)
		chkDupsDoNotCreate.TabIndex = 598
		chkDupsDoNotCreate.Tag = "chkDupsDoNotCreate"
		chkDupsDoNotCreate.Text = "Do not create transaction in QuickBooks"
		ToolTip1.SetToolTip(chkDupsDoNotCreate, "Do not create Transaction even if Warning or Info. Error will still not be put into QuickBooks")
		chkDupsDoNotCreate.UseVisualStyleBackColor = False
		'
		'_chkDupOrdIgnoreIfSame_2
		'
		_chkDupOrdIgnoreIfSame_2.AutoSize = True
		_chkDupOrdIgnoreIfSame_2.BackColor = System.Drawing.SystemColors.Control
		_chkDupOrdIgnoreIfSame_2.Cursor = System.Windows.Forms.Cursors.Default
		_chkDupOrdIgnoreIfSame_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_chkDupOrdIgnoreIfSame_2.ForeColor = System.Drawing.SystemColors.ControlText
		_chkDupOrdIgnoreIfSame_2.Location = New System.Drawing.Point(80, 65)
		_chkDupOrdIgnoreIfSame_2.Name = "_chkDupOrdIgnoreIfSame_2"
		_chkDupOrdIgnoreIfSame_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		_chkDupOrdIgnoreIfSame_2.Size = New System.Drawing.Size(206, 18)
		_chkDupOrdIgnoreIfSame_2.TabIndex = 577
		_chkDupOrdIgnoreIfSame_2.Tag = "ChkDupOrdIgnoreIfSame"
		_chkDupOrdIgnoreIfSame_2.Text = "Ignore if same RefNo, Name and Date"
		ToolTip1.SetToolTip(_chkDupOrdIgnoreIfSame_2, "Ignore if same RefNo Date and Name")
		_chkDupOrdIgnoreIfSame_2.UseVisualStyleBackColor = False
		'
		'optDupOrdInfo
		'
		optDupOrdInfo.AutoSize = True
		optDupOrdInfo.BackColor = System.Drawing.SystemColors.Control
		optDupOrdInfo.Cursor = System.Windows.Forms.Cursors.Default
		optDupOrdInfo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		optDupOrdInfo.ForeColor = System.Drawing.SystemColors.ControlText
		optDupOrdInfo.Location = New System.Drawing.Point(6, 67)
		optDupOrdInfo.Name = "optDupOrdInfo"
		optDupOrdInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		optDupOrdInfo.Size = New System.Drawing.Size(43, 18)
		optDupOrdInfo.TabIndex = 576
		optDupOrdInfo.TabStop = True
		optDupOrdInfo.Tag = "optDupOrdInfo"
		optDupOrdInfo.Text = "Info"
		ToolTip1.SetToolTip(optDupOrdInfo, "Info Message - Order WILL BE IMPOTERED (Silver Edition or Better)")
		optDupOrdInfo.UseVisualStyleBackColor = False
		'
		'optDupOrdWarn
		'
		optDupOrdWarn.AutoSize = True
		optDupOrdWarn.BackColor = System.Drawing.SystemColors.Control
		optDupOrdWarn.Cursor = System.Windows.Forms.Cursors.Default
		optDupOrdWarn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		optDupOrdWarn.ForeColor = System.Drawing.SystemColors.ControlText
		optDupOrdWarn.Location = New System.Drawing.Point(6, 51)
		optDupOrdWarn.Name = "optDupOrdWarn"
		optDupOrdWarn.RightToLeft = System.Windows.Forms.RightToLeft.No
		optDupOrdWarn.Size = New System.Drawing.Size(65, 18)
		optDupOrdWarn.TabIndex = 575
		optDupOrdWarn.TabStop = True
		optDupOrdWarn.Tag = "optDupOrdWarn"
		optDupOrdWarn.Text = "Warning"
		ToolTip1.SetToolTip(optDupOrdWarn, "Warning Messages - Order WILL BE IMPOTERED (Silver Edition or Better)")
		optDupOrdWarn.UseVisualStyleBackColor = False
		'
		'optDupOrdErr
		'
		optDupOrdErr.AutoSize = True
		optDupOrdErr.BackColor = System.Drawing.SystemColors.Control
		optDupOrdErr.Cursor = System.Windows.Forms.Cursors.Default
		optDupOrdErr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		optDupOrdErr.ForeColor = System.Drawing.SystemColors.ControlText
		optDupOrdErr.Location = New System.Drawing.Point(6, 35)
		optDupOrdErr.Name = "optDupOrdErr"
		optDupOrdErr.RightToLeft = System.Windows.Forms.RightToLeft.No
		optDupOrdErr.Size = New System.Drawing.Size(49, 18)
		optDupOrdErr.TabIndex = 574
		optDupOrdErr.TabStop = True
		optDupOrdErr.Tag = "optDupOrdErr"
		optDupOrdErr.Text = "Error"
		ToolTip1.SetToolTip(optDupOrdErr, "Error Message - Order will not NOT imported  (Silver Edition or Better)")
		optDupOrdErr.UseVisualStyleBackColor = False
		'
		'optDupOrdNone
		'
		optDupOrdNone.AutoSize = True
		optDupOrdNone.BackColor = System.Drawing.SystemColors.Control
		optDupOrdNone.Checked = True
		optDupOrdNone.Cursor = System.Windows.Forms.Cursors.Default
		optDupOrdNone.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		optDupOrdNone.ForeColor = System.Drawing.SystemColors.ControlText
		optDupOrdNone.Location = New System.Drawing.Point(6, 19)
		optDupOrdNone.Name = "optDupOrdNone"
		optDupOrdNone.RightToLeft = System.Windows.Forms.RightToLeft.No
		optDupOrdNone.Size = New System.Drawing.Size(50, 18)
		optDupOrdNone.TabIndex = 573
		optDupOrdNone.TabStop = True
		optDupOrdNone.Tag = "optDupOrdNone"
		optDupOrdNone.Text = "None"
		ToolTip1.SetToolTip(optDupOrdNone, "Do not check for duplicate numbers")
		optDupOrdNone.UseVisualStyleBackColor = False
		'
		'_fraTrans_0
		'
		_fraTrans_0.BackColor = System.Drawing.SystemColors.Control
		_fraTrans_0.Controls.Add(optCheck)
		_fraTrans_0.Controls.Add(_chks_1)
		_fraTrans_0.Controls.Add(optPurchaseNeither)
		_fraTrans_0.Controls.Add(OptBill)
		_fraTrans_0.Controls.Add(optItemReceipt)
		_fraTrans_0.Controls.Add(optBillPaymentCheck)
		_fraTrans_0.Controls.Add(optVendorCredit)
		_fraTrans_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_fraTrans_0.ForeColor = System.Drawing.SystemColors.ControlText
		_fraTrans_0.Location = New System.Drawing.Point(8, 205)
		_fraTrans_0.Name = "_fraTrans_0"
		_fraTrans_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		_fraTrans_0.Size = New System.Drawing.Size(199, 114)
		_fraTrans_0.TabIndex = 518
		_fraTrans_0.TabStop = False
		_fraTrans_0.Text = "Purchase Transactions"
		ToolTip1.SetToolTip(_fraTrans_0, "Transactions for Purchase")
		'
		'optCheck
		'
		optCheck.BackColor = System.Drawing.SystemColors.Control
		optCheck.Cursor = System.Windows.Forms.Cursors.Default
		optCheck.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		optCheck.ForeColor = System.Drawing.SystemColors.ControlText
		optCheck.Location = New System.Drawing.Point(8, 70)
		optCheck.Name = "optCheck"
		optCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
		optCheck.Size = New System.Drawing.Size(65, 15)
		optCheck.TabIndex = 525
		optCheck.TabStop = True
		optCheck.Tag = "optCheck"
		optCheck.Text = "Check"
		optCheck.UseVisualStyleBackColor = False
		'
		'_chks_1
		'
		_chks_1.BackColor = System.Drawing.SystemColors.Control
		_chks_1.Cursor = System.Windows.Forms.Cursors.Default
	End Sub
End Class
