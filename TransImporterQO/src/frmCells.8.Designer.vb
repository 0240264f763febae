Partial Class frmCells
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdTest = New System.Windows.Forms.Button()
        Me._fraBase_0 = New System.Windows.Forms.GroupBox()
        Me.fraTrans = New System.Windows.Forms.GroupBox()
        Me._txtCell_12 = New System.Windows.Forms.TextBox()
        Me._txtCell_14 = New System.Windows.Forms.TextBox()
        Me._txtCell_79 = New System.Windows.Forms.TextBox()
        Me._txtCell_78 = New System.Windows.Forms.TextBox()
        Me._txtCell_77 = New System.Windows.Forms.TextBox()
        Me._txtCell_76 = New System.Windows.Forms.TextBox()
        Me._txtCell_75 = New System.Windows.Forms.TextBox()
        Me._txtCell_74 = New System.Windows.Forms.TextBox()
        Me._txtCell_73 = New System.Windows.Forms.TextBox()
        Me._txtCell_72 = New System.Windows.Forms.TextBox()
        Me._txtCell_71 = New System.Windows.Forms.TextBox()
        Me._txtCell_70 = New System.Windows.Forms.TextBox()
        Me._lblCell_12 = New System.Windows.Forms.Label()
        Me._lblCell_14 = New System.Windows.Forms.Label()
        Me._lblCell_78 = New System.Windows.Forms.Label()
        Me._lblCell_77 = New System.Windows.Forms.Label()
        Me._lblCell_76 = New System.Windows.Forms.Label()
        Me._lblCell_75 = New System.Windows.Forms.Label()
        Me._lblCell_74 = New System.Windows.Forms.Label()
        Me._lblCell_73 = New System.Windows.Forms.Label()
        Me._lblCell_72 = New System.Windows.Forms.Label()
        Me._lblCell_71 = New System.Windows.Forms.Label()
        Me._lblCell_69 = New System.Windows.Forms.Label()
        Me._lblCell_70 = New System.Windows.Forms.Label()
        Me.fraAddrBilling = New System.Windows.Forms.GroupBox()
        Me._txtCell_49 = New System.Windows.Forms.TextBox()
        Me._txtCell_48 = New System.Windows.Forms.TextBox()
        Me._txtCell_47 = New System.Windows.Forms.TextBox()
        Me._txtCell_46 = New System.Windows.Forms.TextBox()
        Me._txtCell_45 = New System.Windows.Forms.TextBox()
        Me._txtCell_44 = New System.Windows.Forms.TextBox()
        Me._txtCell_43 = New System.Windows.Forms.TextBox()
        Me._txtCell_42 = New System.Windows.Forms.TextBox()
        Me._txtCell_41 = New System.Windows.Forms.TextBox()
        Me._txtCell_30 = New System.Windows.Forms.TextBox()
        Me._txtCell_31 = New System.Windows.Forms.TextBox()
        Me._txtCell_32 = New System.Windows.Forms.TextBox()
        Me._txtCell_33 = New System.Windows.Forms.TextBox()
        Me._txtCell_34 = New System.Windows.Forms.TextBox()
        Me._txtCell_35 = New System.Windows.Forms.TextBox()
        Me._txtCell_36 = New System.Windows.Forms.TextBox()
        Me._txtCell_37 = New System.Windows.Forms.TextBox()
        Me._txtCell_38 = New System.Windows.Forms.TextBox()
        Me._txtCell_39 = New System.Windows.Forms.TextBox()
        Me._txtCell_40 = New System.Windows.Forms.TextBox()
        Me._lblCell_48 = New System.Windows.Forms.Label()
        Me._lblCell_47 = New System.Windows.Forms.Label()
        Me._lblCell_46 = New System.Windows.Forms.Label()
        Me._lblCell_45 = New System.Windows.Forms.Label()
        Me._lblCell_44 = New System.Windows.Forms.Label()
        Me._lblCell_43 = New System.Windows.Forms.Label()
        Me._lblCell_41 = New System.Windows.Forms.Label()
        Me._lblCell_30 = New System.Windows.Forms.Label()
        Me._lblCell_31 = New System.Windows.Forms.Label()
        Me._lblCell_32 = New System.Windows.Forms.Label()
        Me._lblCell_33 = New System.Windows.Forms.Label()
        Me._lblCell_34 = New System.Windows.Forms.Label()
        Me._lblCell_35 = New System.Windows.Forms.Label()
        Me._lblCell_36 = New System.Windows.Forms.Label()
        Me._lblCell_37 = New System.Windows.Forms.Label()
        Me._lblCell_38 = New System.Windows.Forms.Label()
        Me._lblCell_39 = New System.Windows.Forms.Label()
        Me._lblCell_40 = New System.Windows.Forms.Label()
        Me._lblCell_42 = New System.Windows.Forms.Label()
        Me.fraAddrShipping = New System.Windows.Forms.GroupBox()
        Me._txtCell_69 = New System.Windows.Forms.TextBox()
        Me._txtCell_68 = New System.Windows.Forms.TextBox()
        Me._txtCell_67 = New System.Windows.Forms.TextBox()
        Me._txtCell_66 = New System.Windows.Forms.TextBox()
        Me._txtCell_65 = New System.Windows.Forms.TextBox()
        Me._txtCell_64 = New System.Windows.Forms.TextBox()
        Me._txtCell_63 = New System.Windows.Forms.TextBox()
        Me._txtCell_50 = New System.Windows.Forms.TextBox()
        Me._txtCell_62 = New System.Windows.Forms.TextBox()
        Me._txtCell_61 = New System.Windows.Forms.TextBox()
        Me._txtCell_60 = New System.Windows.Forms.TextBox()
        Me._txtCell_59 = New System.Windows.Forms.TextBox()
        Me._txtCell_58 = New System.Windows.Forms.TextBox()
        Me._txtCell_57 = New System.Windows.Forms.TextBox()
        Me._txtCell_56 = New System.Windows.Forms.TextBox()
        Me._txtCell_55 = New System.Windows.Forms.TextBox()
        Me._txtCell_54 = New System.Windows.Forms.TextBox()
        Me._txtCell_53 = New System.Windows.Forms.TextBox()
        Me._txtCell_52 = New System.Windows.Forms.TextBox()
        Me._txtCell_51 = New System.Windows.Forms.TextBox()
        Me._lblCell_68 = New System.Windows.Forms.Label()
        Me._lblCell_67 = New System.Windows.Forms.Label()
        Me._lblCell_66 = New System.Windows.Forms.Label()
        Me._lblCell_65 = New System.Windows.Forms.Label()
        Me._lblCell_64 = New System.Windows.Forms.Label()
        Me._lblCell_63 = New System.Windows.Forms.Label()
        Me._lblCell_50 = New System.Windows.Forms.Label()
        Me._lblCell_49 = New System.Windows.Forms.Label()
        Me._lblCell_62 = New System.Windows.Forms.Label()
        Me._lblCell_61 = New System.Windows.Forms.Label()
        Me._lblCell_60 = New System.Windows.Forms.Label()
        Me._lblCell_59 = New System.Windows.Forms.Label()
        Me._lblCell_58 = New System.Windows.Forms.Label()
        Me._lblCell_57 = New System.Windows.Forms.Label()
        Me._lblCell_56 = New System.Windows.Forms.Label()
        Me._lblCell_55 = New System.Windows.Forms.Label()
        Me._lblCell_54 = New System.Windows.Forms.Label()
        Me._lblCell_53 = New System.Windows.Forms.Label()
        Me._lblCell_52 = New System.Windows.Forms.Label()
        Me._lblCell_51 = New System.Windows.Forms.Label()
        Me.fraEntity = New System.Windows.Forms.GroupBox()
        Me._txtCell_29 = New System.Windows.Forms.TextBox()
        Me._txtCell_28 = New System.Windows.Forms.TextBox()
        Me._txtCell_27 = New System.Windows.Forms.TextBox()
        Me._txtCell_26 = New System.Windows.Forms.TextBox()
        Me._txtCell_25 = New System.Windows.Forms.TextBox()
        Me._txtCell_24 = New System.Windows.Forms.TextBox()
        Me._txtCell_23 = New System.Windows.Forms.TextBox()
        Me._txtCell_22 = New System.Windows.Forms.TextBox()
        Me._txtCell_21 = New System.Windows.Forms.TextBox()
        Me._txtCell_20 = New System.Windows.Forms.TextBox()
        Me._txtCell_19 = New System.Windows.Forms.TextBox()
        Me._txtCell_18 = New System.Windows.Forms.TextBox()
        Me._txtCell_17 = New System.Windows.Forms.TextBox()
        Me._txtCell_16 = New System.Windows.Forms.TextBox()
        Me._txtCell_15 = New System.Windows.Forms.TextBox()
        Me._txtCell_13 = New System.Windows.Forms.TextBox()
        Me._txtCell_11 = New System.Windows.Forms.TextBox()
        Me._txtCell_10 = New System.Windows.Forms.TextBox()
        Me._txtCell_9 = New System.Windows.Forms.TextBox()
        Me._txtCell_8 = New System.Windows.Forms.TextBox()
        Me._txtCell_7 = New System.Windows.Forms.TextBox()
        Me._txtCell_6 = New System.Windows.Forms.TextBox()
        Me._txtCell_5 = New System.Windows.Forms.TextBox()
        Me._txtCell_4 = New System.Windows.Forms.TextBox()
        Me._txtCell_3 = New System.Windows.Forms.TextBox()
        Me._txtCell_2 = New System.Windows.Forms.TextBox()
        Me._txtCell_1 = New System.Windows.Forms.TextBox()
        Me._txtCell_0 = New System.Windows.Forms.TextBox()
        Me._lblCell_29 = New System.Windows.Forms.Label()
        Me._lblCell_28 = New System.Windows.Forms.Label()
        Me._lblCell_27 = New System.Windows.Forms.Label()
        Me._lblCell_26 = New System.Windows.Forms.Label()
        Me._lblCell_25 = New System.Windows.Forms.Label()
        Me._lblCell_24 = New System.Windows.Forms.Label()
        Me._lblCell_23 = New System.Windows.Forms.Label()
        Me._lblCell_22 = New System.Windows.Forms.Label()
        Me._lblCell_21 = New System.Windows.Forms.Label()
        Me._lblCell_20 = New System.Windows.Forms.Label()
        Me._lblCell_19 = New System.Windows.Forms.Label()
        Me._lblCell_18 = New System.Windows.Forms.Label()
        Me._lblCell_17 = New System.Windows.Forms.Label()
        Me._lblCell_16 = New System.Windows.Forms.Label()
        Me._lblCell_15 = New System.Windows.Forms.Label()
        Me._lblCell_13 = New System.Windows.Forms.Label()
        Me._lblCell_11 = New System.Windows.Forms.Label()
        Me._lblCell_10 = New System.Windows.Forms.Label()
        Me._lblCell_9 = New System.Windows.Forms.Label()
        Me._lblCell_8 = New System.Windows.Forms.Label()
        Me._lblCell_7 = New System.Windows.Forms.Label()
        Me._lblCell_6 = New System.Windows.Forms.Label()
        Me._lblCell_5 = New System.Windows.Forms.Label()
        Me._lblCell_4 = New System.Windows.Forms.Label()
        Me._lblCell_3 = New System.Windows.Forms.Label()
        Me._lblCell_2 = New System.Windows.Forms.Label()
        Me._lblCell_1 = New System.Windows.Forms.Label()
        Me._lblCell_0 = New System.Windows.Forms.Label()
        Me.cmdSaveSettings = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdReturn = New System.Windows.Forms.Button()
        Me.SSTab1 = New System.Windows.Forms.TabControl()
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage()
        Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage()
        Me._fraBase_1 = New System.Windows.Forms.GroupBox()
        Me._txtStart_0 = New System.Windows.Forms.TextBox()
        Me._txtEnd_0 = New System.Windows.Forms.TextBox()
        Me._txtLen_0 = New System.Windows.Forms.TextBox()
        Me._txtStart_1 = New System.Windows.Forms.TextBox()
        Me._txtEnd_1 = New System.Windows.Forms.TextBox()
        Me._txtLen_1 = New System.Windows.Forms.TextBox()
        Me._txtStart_2 = New System.Windows.Forms.TextBox()
        Me._txtEnd_2 = New System.Windows.Forms.TextBox()
        Me._txtLen_2 = New System.Windows.Forms.TextBox()
        Me._txtStart_3 = New System.Windows.Forms.TextBox()
        Me._txtEnd_3 = New System.Windows.Forms.TextBox()
        Me._txtLen_3 = New System.Windows.Forms.TextBox()
        Me._txtStart_4 = New System.Windows.Forms.TextBox()
        Me._txtEnd_4 = New System.Windows.Forms.TextBox()
        Me._txtLen_4 = New System.Windows.Forms.TextBox()
        Me._txtStart_5 = New System.Windows.Forms.TextBox()
        Me._txtEnd_5 = New System.Windows.Forms.TextBox()
        Me._txtLen_5 = New System.Windows.Forms.TextBox()
        Me._txtStart_6 = New System.Windows.Forms.TextBox()
        Me._txtEnd_6 = New System.Windows.Forms.TextBox()
        Me._txtLen_6 = New System.Windows.Forms.TextBox()
        Me._txtStart_7 = New System.Windows.Forms.TextBox()
        Me._txtEnd_7 = New System.Windows.Forms.TextBox()
        Me._txtLen_7 = New System.Windows.Forms.TextBox()
        Me._txtStart_8 = New System.Windows.Forms.TextBox()
        Me._txtEnd_8 = New System.Windows.Forms.TextBox()
        Me._txtLen_8 = New System.Windows.Forms.TextBox()
        Me._txtStart_9 = New System.Windows.Forms.TextBox()
        Me._txtEnd_9 = New System.Windows.Forms.TextBox()
        Me._txtLen_9 = New System.Windows.Forms.TextBox()
        Me._txtStart_10 = New System.Windows.Forms.TextBox()
        Me._txtEnd_10 = New System.Windows.Forms.TextBox()
        Me._txtLen_10 = New System.Windows.Forms.TextBox()
        Me._txtStart_11 = New System.Windows.Forms.TextBox()
        Me._txtEnd_11 = New System.Windows.Forms.TextBox()
        Me._txtLen_11 = New System.Windows.Forms.TextBox()
        Me._txtStart_12 = New System.Windows.Forms.TextBox()
        Me._txtEnd_12 = New System.Windows.Forms.TextBox()
        Me._txtLen_12 = New System.Windows.Forms.TextBox()
        Me._txtStart_13 = New System.Windows.Forms.TextBox()
        Me._txtEnd_13 = New System.Windows.Forms.TextBox()
        Me._txtLen_13 = New System.Windows.Forms.TextBox()
        Me._txtStart_14 = New System.Windows.Forms.TextBox()
        Me._txtEnd_14 = New System.Windows.Forms.TextBox()
        Me._txtLen_14 = New System.Windows.Forms.TextBox()
        Me._txtStart_15 = New System.Windows.Forms.TextBox()
        Me._txtEnd_15 = New System.Windows.Forms.TextBox()
        Me._txtLen_15 = New System.Windows.Forms.TextBox()
        Me._txtLen_16 = New System.Windows.Forms.TextBox()
        Me._txtEnd_16 = New System.Windows.Forms.TextBox()
        Me._txtStart_16 = New System.Windows.Forms.TextBox()
        Me._txtLen_17 = New System.Windows.Forms.TextBox()
        Me._txtEnd_17 = New System.Windows.Forms.TextBox()
        Me._txtStart_17 = New System.Windows.Forms.TextBox()
        Me._txtLen_18 = New System.Windows.Forms.TextBox()
        Me._txtEnd_18 = New System.Windows.Forms.TextBox()
        Me._txtStart_18 = New System.Windows.Forms.TextBox()
        Me._txtLen_19 = New System.Windows.Forms.TextBox()
        Me._txtEnd_19 = New System.Windows.Forms.TextBox()
        Me._txtStart_19 = New System.Windows.Forms.TextBox()
        Me._txtLen_20 = New System.Windows.Forms.TextBox()
        Me._txtEnd_20 = New System.Windows.Forms.TextBox()
        Me._txtStart_20 = New System.Windows.Forms.TextBox()
        Me._txtLen_21 = New System.Windows.Forms.TextBox()
        Me._txtEnd_21 = New System.Windows.Forms.TextBox()
        Me._txtStart_21 = New System.Windows.Forms.TextBox()
        Me._txtLen_22 = New System.Windows.Forms.TextBox()
        Me._txtEnd_22 = New System.Windows.Forms.TextBox()
        Me._txtStart_22 = New System.Windows.Forms.TextBox()
        Me._txtLen_23 = New System.Windows.Forms.TextBox()
        Me._txtEnd_23 = New System.Windows.Forms.TextBox()
        Me._txtStart_23 = New System.Windows.Forms.TextBox()
        Me._txtLen_24 = New System.Windows.Forms.TextBox()
        Me._txtEnd_24 = New System.Windows.Forms.TextBox()
        Me._txtStart_24 = New System.Windows.Forms.TextBox()
        Me._txtLen_25 = New System.Windows.Forms.TextBox()
        Me._txtEnd_25 = New System.Windows.Forms.TextBox()
        Me._txtStart_25 = New System.Windows.Forms.TextBox()
        Me._txtLen_26 = New System.Windows.Forms.TextBox()
        Me._txtEnd_26 = New System.Windows.Forms.TextBox()
        Me._txtStart_26 = New System.Windows.Forms.TextBox()
        Me._txtLen_27 = New System.Windows.Forms.TextBox()
        Me._txtEnd_27 = New System.Windows.Forms.TextBox()
        Me._txtStart_27 = New System.Windows.Forms.TextBox()
        Me._txtLen_28 = New System.Windows.Forms.TextBox()
        Me._txtEnd_28 = New System.Windows.Forms.TextBox()
        Me._txtStart_28 = New System.Windows.Forms.TextBox()
        Me._txtLen_29 = New System.Windows.Forms.TextBox()
        Me._txtEnd_29 = New System.Windows.Forms.TextBox()
        Me._txtStart_29 = New System.Windows.Forms.TextBox()
        Me._txtLen_30 = New System.Windows.Forms.TextBox()
        Me._txtEnd_30 = New System.Windows.Forms.TextBox()
        Me._txtStart_30 = New System.Windows.Forms.TextBox()
        Me._txtLen_31 = New System.Windows.Forms.TextBox()
        Me._txtEnd_31 = New System.Windows.Forms.TextBox()
        Me._txtStart_31 = New System.Windows.Forms.TextBox()
        Me._txtLen_32 = New System.Windows.Forms.TextBox()
        Me._txtEnd_32 = New System.Windows.Forms.TextBox()
        Me._txtStart_32 = New System.Windows.Forms.TextBox()
        Me._txtLen_33 = New System.Windows.Forms.TextBox()
        Me._txtEnd_33 = New System.Windows.Forms.TextBox()
        Me._txtStart_33 = New System.Windows.Forms.TextBox()
        Me._txtLen_34 = New System.Windows.Forms.TextBox()
        Me._txtEnd_34 = New System.Windows.Forms.TextBox()
        Me._txtStart_34 = New System.Windows.Forms.TextBox()
        Me._txtLen_35 = New System.Windows.Forms.TextBox()
        Me._txtEnd_35 = New System.Windows.Forms.TextBox()
        Me._txtStart_35 = New System.Windows.Forms.TextBox()
        Me._txtLen_36 = New System.Windows.Forms.TextBox()
        Me._txtEnd_36 = New System.Windows.Forms.TextBox()
        Me._txtStart_36 = New System.Windows.Forms.TextBox()
        Me._txtLen_37 = New System.Windows.Forms.TextBox()
        Me._txtEnd_37 = New System.Windows.Forms.TextBox()
        Me._txtStart_37 = New System.Windows.Forms.TextBox()
        Me._txtLen_38 = New System.Windows.Forms.TextBox()
        Me._txtEnd_38 = New System.Windows.Forms.TextBox()
        Me._txtStart_38 = New System.Windows.Forms.TextBox()
        Me._txtLen_39 = New System.Windows.Forms.TextBox()
        Me._txtEnd_39 = New System.Windows.Forms.TextBox()
        Me._txtStart_39 = New System.Windows.Forms.TextBox()
        Me._txtLen_40 = New System.Windows.Forms.TextBox()
        Me._txtEnd_40 = New System.Windows.Forms.TextBox()
        Me._txtStart_40 = New System.Windows.Forms.TextBox()
        Me._txtLen_41 = New System.Windows.Forms.TextBox()
        Me._txtEnd_41 = New System.Windows.Forms.TextBox()
        Me._txtStart_41 = New System.Windows.Forms.TextBox()
        Me._txtLen_42 = New System.Windows.Forms.TextBox()
        Me._txtEnd_42 = New System.Windows.Forms.TextBox()
        Me._txtStart_42 = New System.Windows.Forms.TextBox()
        Me._txtLen_43 = New System.Windows.Forms.TextBox()
        Me._txtEnd_43 = New System.Windows.Forms.TextBox()
        Me._txtStart_43 = New System.Windows.Forms.TextBox()
        Me._txtLen_44 = New System.Windows.Forms.TextBox()
        Me._txtEnd_44 = New System.Windows.Forms.TextBox()
        Me._txtStart_44 = New System.Windows.Forms.TextBox()
        Me._txtLen_45 = New System.Windows.Forms.TextBox()
        Me._txtEnd_45 = New System.Windows.Forms.TextBox()
        Me._txtStart_45 = New System.Windows.Forms.TextBox()
        Me._txtLen_46 = New System.Windows.Forms.TextBox()
        Me._txtEnd_46 = New System.Windows.Forms.TextBox()
        Me._txtStart_46 = New System.Windows.Forms.TextBox()
        Me._txtLen_47 = New System.Windows.Forms.TextBox()
        Me._txtEnd_47 = New System.Windows.Forms.TextBox()
        Me._txtStart_47 = New System.Windows.Forms.TextBox()
        Me._lbl_2 = New System.Windows.Forms.Label()
        Me._lblCol_0 = New System.Windows.Forms.Label()
        Me._lblCol_1 = New System.Windows.Forms.Label()
        Me._lblCol_2 = New System.Windows.Forms.Label()
        Me._lblCol_3 = New System.Windows.Forms.Label()
        Me._lblCol_4 = New System.Windows.Forms.Label()
        Me._lblCol_5 = New System.Windows.Forms.Label()
        Me._lblCol_6 = New System.Windows.Forms.Label()
        Me._lblCol_7 = New System.Windows.Forms.Label()
        Me._lblCol_8 = New System.Windows.Forms.Label()
        Me._lblCol_9 = New System.Windows.Forms.Label()
        Me._lblCol_10 = New System.Windows.Forms.Label()
        Me._lblCol_11 = New System.Windows.Forms.Label()
        Me._lblCol_12 = New System.Windows.Forms.Label()
        Me._lblCol_13 = New System.Windows.Forms.Label()
        Me._lblCol_14 = New System.Windows.Forms.Label()
        Me._lblCol_15 = New System.Windows.Forms.Label()
        Me._lbl_0 = New System.Windows.Forms.Label()
        Me._Line1_0 = New System.Windows.Forms.Label()
        Me._Line1_1 = New System.Windows.Forms.Label()
        Me._lblCol_16 = New System.Windows.Forms.Label()
        Me._lblCol_17 = New System.Windows.Forms.Label()
        Me._lblCol_18 = New System.Windows.Forms.Label()
        Me._lblCol_19 = New System.Windows.Forms.Label()
        Me._lblCol_20 = New System.Windows.Forms.Label()
        Me._lblCol_21 = New System.Windows.Forms.Label()
        Me._lblCol_22 = New System.Windows.Forms.Label()
        Me._lblCol_23 = New System.Windows.Forms.Label()
        Me._lblCol_24 = New System.Windows.Forms.Label()
        Me._lblCol_25 = New System.Windows.Forms.Label()
        Me._lblCol_26 = New System.Windows.Forms.Label()
        Me._lblCol_27 = New System.Windows.Forms.Label()
        Me._lblCol_28 = New System.Windows.Forms.Label()
        Me._lblCol_29 = New System.Windows.Forms.Label()
        Me._lblCol_30 = New System.Windows.Forms.Label()
        Me._lblCol_31 = New System.Windows.Forms.Label()
        Me._lblCol_32 = New System.Windows.Forms.Label()
        Me._lblCol_33 = New System.Windows.Forms.Label()
        Me._lblCol_34 = New System.Windows.Forms.Label()
        Me._lblCol_35 = New System.Windows.Forms.Label()
        Me._lblCol_36 = New System.Windows.Forms.Label()
        Me._lblCol_37 = New System.Windows.Forms.Label()
        Me._lblCol_38 = New System.Windows.Forms.Label()
        Me._lblCol_39 = New System.Windows.Forms.Label()
        Me._lblCol_40 = New System.Windows.Forms.Label()
        Me._lblCol_41 = New System.Windows.Forms.Label()
        Me._lblCol_42 = New System.Windows.Forms.Label()
        Me._lblCol_43 = New System.Windows.Forms.Label()
        Me._lblCol_44 = New System.Windows.Forms.Label()
        Me._lblCol_45 = New System.Windows.Forms.Label()
        Me._lblCol_46 = New System.Windows.Forms.Label()
        Me._lblCol_47 = New System.Windows.Forms.Label()
        Me._lbl_1 = New System.Windows.Forms.Label()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.lblCopyRight = New System.Windows.Forms.Label()
        Me.Line1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.fraBase = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lbl = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblCell = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblCol = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.txtCell = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtEnd = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtLen = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtStart = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me._fraBase_0.SuspendLayout()
        Me.fraTrans.SuspendLayout()
        Me.fraAddrBilling.SuspendLayout()
        Me.fraAddrShipping.SuspendLayout()
        Me.fraEntity.SuspendLayout()
        Me.SSTab1.SuspendLayout()
        Me._SSTab1_TabPage0.SuspendLayout()
        Me._SSTab1_TabPage1.SuspendLayout()
        Me._fraBase_1.SuspendLayout()
        CType(Me.Line1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fraBase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCell, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCell, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdTest
        '
        Me.cmdTest.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdTest.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTest.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTest.Location = New System.Drawing.Point(896, 304)
        Me.cmdTest.Name = "cmdTest"
        Me.cmdTest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTest.Size = New System.Drawing.Size(105, 33)
        Me.cmdTest.TabIndex = 366
        Me.cmdTest.Text = "Test"
        Me.ToolTip1.SetToolTip(Me.cmdTest, "(For Testing Only)")
        Me.cmdTest.UseVisualStyleBackColor = False
        '
        '_fraBase_0
        '
        Me._fraBase_0.BackColor = System.Drawing.SystemColors.Control
        Me._fraBase_0.Controls.Add(Me.fraTrans)
        Me._fraBase_0.Controls.Add(Me.fraAddrBilling)
        Me._fraBase_0.Controls.Add(Me.fraAddrShipping)
        Me._fraBase_0.Controls.Add(Me.fraEntity)
        Me._fraBase_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fraBase_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraBase.SetIndex(Me._fraBase_0, CType(0, Short))
        Me._fraBase_0.Location = New System.Drawing.Point(8, 32)
        Me._fraBase_0.Name = "_fraBase_0"
        Me._fraBase_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraBase_0.Size = New System.Drawing.Size(833, 497)
        Me._fraBase_0.TabIndex = 6
        Me._fraBase_0.TabStop = False
        Me._fraBase_0.Text = "Fixed Cells Enter the Cell or Cell Name - Silver Edition or Better"
        Me.ToolTip1.SetToolTip(Me._fraBase_0, "You can enter the cell as A1 or the cell name.  (Silver Edition or Better)")
        '
        'fraTrans
        '
        Me.fraTrans.BackColor = System.Drawing.SystemColors.Control
        Me.fraTrans.Controls.Add(Me._txtCell_12)
        Me.fraTrans.Controls.Add(Me._txtCell_14)
        Me.fraTrans.Controls.Add(Me._txtCell_79)
        Me.fraTrans.Controls.Add(Me._txtCell_78)
        Me.fraTrans.Controls.Add(Me._txtCell_77)
        Me.fraTrans.Controls.Add(Me._txtCell_76)
        Me.fraTrans.Controls.Add(Me._txtCell_75)
        Me.fraTrans.Controls.Add(Me._txtCell_74)
        Me.fraTrans.Controls.Add(Me._txtCell_73)
        Me.fraTrans.Controls.Add(Me._txtCell_72)
        Me.fraTrans.Controls.Add(Me._txtCell_71)
        Me.fraTrans.Controls.Add(Me._txtCell_70)
        Me.fraTrans.Controls.Add(Me._lblCell_12)
        Me.fraTrans.Controls.Add(Me._lblCell_14)
        Me.fraTrans.Controls.Add(Me._lblCell_78)
        Me.fraTrans.Controls.Add(Me._lblCell_77)
        Me.fraTrans.Controls.Add(Me._lblCell_76)
        Me.fraTrans.Controls.Add(Me._lblCell_75)
        Me.fraTrans.Controls.Add(Me._lblCell_74)
        Me.fraTrans.Controls.Add(Me._lblCell_73)
        Me.fraTrans.Controls.Add(Me._lblCell_72)
        Me.fraTrans.Controls.Add(Me._lblCell_71)
        Me.fraTrans.Controls.Add(Me._lblCell_69)
        Me.fraTrans.Controls.Add(Me._lblCell_70)
        Me.fraTrans.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraTrans.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraTrans.Location = New System.Drawing.Point(272, 16)
        Me.fraTrans.Name = "fraTrans"
        Me.fraTrans.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraTrans.Size = New System.Drawing.Size(185, 457)
        Me.fraTrans.TabIndex = 111
        Me.fraTrans.TabStop = False
        Me.fraTrans.Text = "Transaction Header"
        Me.ToolTip1.SetToolTip(Me.fraTrans, "Transaction Header")
        '
        '_txtCell_12
        '
        Me._txtCell_12.AcceptsReturn = True
        Me._txtCell_12.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_12.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_12, CType(12, Short))
        Me._txtCell_12.Location = New System.Drawing.Point(80, 264)
        Me._txtCell_12.MaxLength = 0
        Me._txtCell_12.Name = "_txtCell_12"
        Me._txtCell_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_12.Size = New System.Drawing.Size(81, 19)
        Me._txtCell_12.TabIndex = 167
        '
        '_txtCell_14
        '
        Me._txtCell_14.AcceptsReturn = True
        Me._txtCell_14.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_14.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_14.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_14, CType(14, Short))
        Me._txtCell_14.Location = New System.Drawing.Point(80, 312)
        Me._txtCell_14.MaxLength = 0
        Me._txtCell_14.Name = "_txtCell_14"
        Me._txtCell_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_14.Size = New System.Drawing.Size(81, 19)
        Me._txtCell_14.TabIndex = 166
        Me._txtCell_14.Visible = False
        '
        '_txtCell_79
        '
        Me._txtCell_79.AcceptsReturn = True
        Me._txtCell_79.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_79.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_79.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_79.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_79, CType(79, Short))
        Me._txtCell_79.Location = New System.Drawing.Point(80, 232)
        Me._txtCell_79.MaxLength = 0
        Me._txtCell_79.Name = "_txtCell_79"
        Me._txtCell_79.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_79.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_79.TabIndex = 164
        Me._txtCell_79.Visible = False
        '
        '_txtCell_78
        '
        Me._txtCell_78.AcceptsReturn = True
        Me._txtCell_78.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_78.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_78.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_78.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_78, CType(78, Short))
        Me._txtCell_78.Location = New System.Drawing.Point(80, 208)
        Me._txtCell_78.MaxLength = 0
        Me._txtCell_78.Name = "_txtCell_78"
        Me._txtCell_78.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_78.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_78.TabIndex = 162
        Me._txtCell_78.Visible = False
        '
        '_txtCell_77
        '
        Me._txtCell_77.AcceptsReturn = True
        Me._txtCell_77.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_77.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_77.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_77.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_77, CType(77, Short))
        Me._txtCell_77.Location = New System.Drawing.Point(80, 184)
        Me._txtCell_77.MaxLength = 0
        Me._txtCell_77.Name = "_txtCell_77"
        Me._txtCell_77.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_77.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_77.TabIndex = 160
        Me._txtCell_77.Visible = False
        '
        '_txtCell_76
        '
        Me._txtCell_76.AcceptsReturn = True
        Me._txtCell_76.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_76.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_76.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_76.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_76, CType(76, Short))
        Me._txtCell_76.Location = New System.Drawing.Point(80, 160)
        Me._txtCell_76.MaxLength = 0
        Me._txtCell_76.Name = "_txtCell_76"
        Me._txtCell_76.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_76.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_76.TabIndex = 158
        Me._txtCell_76.Visible = False
        '
        '_txtCell_75
        '
        Me._txtCell_75.AcceptsReturn = True
        Me._txtCell_75.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_75.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_75.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_75.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_75, CType(75, Short))
        Me._txtCell_75.Location = New System.Drawing.Point(80, 136)
        Me._txtCell_75.MaxLength = 0
        Me._txtCell_75.Name = "_txtCell_75"
        Me._txtCell_75.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_75.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_75.TabIndex = 156
        Me._txtCell_75.Visible = False
        '
        '_txtCell_74
        '
        Me._txtCell_74.AcceptsReturn = True
        Me._txtCell_74.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_74.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_74.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_74.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_74, CType(74, Short))
        Me._txtCell_74.Location = New System.Drawing.Point(80, 112)
        Me._txtCell_74.MaxLength = 0
        Me._txtCell_74.Name = "_txtCell_74"
        Me._txtCell_74.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_74.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_74.TabIndex = 154
        '
        '_txtCell_73
        '
        Me._txtCell_73.AcceptsReturn = True
        Me._txtCell_73.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_73.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_73.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_73.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_73, CType(73, Short))
        Me._txtCell_73.Location = New System.Drawing.Point(80, 88)
        Me._txtCell_73.MaxLength = 0
        Me._txtCell_73.Name = "_txtCell_73"
        Me._txtCell_73.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_73.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_73.TabIndex = 152
        '
        '_txtCell_72
        '
        Me._txtCell_72.AcceptsReturn = True
        Me._txtCell_72.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_72.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_72.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_72.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_72, CType(72, Short))
        Me._txtCell_72.Location = New System.Drawing.Point(80, 64)
        Me._txtCell_72.MaxLength = 0
        Me._txtCell_72.Name = "_txtCell_72"
        Me._txtCell_72.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_72.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_72.TabIndex = 150
        Me._txtCell_72.Visible = False
        '
        '_txtCell_71
        '
        Me._txtCell_71.AcceptsReturn = True
        Me._txtCell_71.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_71.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_71.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_71.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_71, CType(CellDateEn, Short))
        Me._txtCell_71.Location = New System.Drawing.Point(80, 40)
        Me._txtCell_71.MaxLength = 0
        Me._txtCell_71.Name = "_txtCell_71"
        Me._txtCell_71.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_71.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_71.TabIndex = 148
        '
        '_txtCell_70
        '
        Me._txtCell_70.AcceptsReturn = True
        Me._txtCell_70.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_70.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_70.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_70.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_70, CType(70, Short))
        Me._txtCell_70.Location = New System.Drawing.Point(80, 16)
        Me._txtCell_70.MaxLength = 0
        Me._txtCell_70.Name = "_txtCell_70"
        Me._txtCell_70.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_70.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_70.TabIndex = 114
        '
        '_lblCell_12
        '
        Me._lblCell_12.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_12, CType(12, Short))
        Me._lblCell_12.Location = New System.Drawing.Point(16, 264)
        Me._lblCell_12.Name = "_lblCell_12"
        Me._lblCell_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_12.Size = New System.Drawing.Size(57, 17)
        Me._lblCell_12.TabIndex = 169
        Me._lblCell_12.Text = "Terms:"
        Me._lblCell_12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblCell_14
        '
        Me._lblCell_14.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_14, CType(14, Short))
        Me._lblCell_14.Location = New System.Drawing.Point(32, 312)
        Me._lblCell_14.Name = "_lblCell_14"
        Me._lblCell_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_14.Size = New System.Drawing.Size(41, 17)
        Me._lblCell_14.TabIndex = 168
        Me._lblCell_14.Text = "Rep:"
        Me._lblCell_14.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_14.Visible = False
        '
        '_lblCell_78
        '
        Me._lblCell_78.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_78.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_78.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_78.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_78, CType(78, Short))
        Me._lblCell_78.Location = New System.Drawing.Point(32, 232)
        Me._lblCell_78.Name = "_lblCell_78"
        Me._lblCell_78.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_78.Size = New System.Drawing.Size(41, 17)
        Me._lblCell_78.TabIndex = 165
        Me._lblCell_78.Text = "Ref #"
        Me._lblCell_78.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_78.Visible = False
        '
        '_lblCell_77
        '
        Me._lblCell_77.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_77.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_77.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_77.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_77, CType(77, Short))
        Me._lblCell_77.Location = New System.Drawing.Point(32, 208)
        Me._lblCell_77.Name = "_lblCell_77"
        Me._lblCell_77.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_77.Size = New System.Drawing.Size(41, 17)
        Me._lblCell_77.TabIndex = 163
        Me._lblCell_77.Text = "Ref #"
        Me._lblCell_77.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_77.Visible = False
        '
        '_lblCell_76
        '
        Me._lblCell_76.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_76.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_76.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_76.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_76, CType(76, Short))
        Me._lblCell_76.Location = New System.Drawing.Point(32, 184)
        Me._lblCell_76.Name = "_lblCell_76"
        Me._lblCell_76.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_76.Size = New System.Drawing.Size(41, 17)
        Me._lblCell_76.TabIndex = 161
        Me._lblCell_76.Text = "Ref #"
        Me._lblCell_76.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_76.Visible = False
        '
        '_lblCell_75
        '
        Me._lblCell_75.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_75.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_75.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_75.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_75, CType(75, Short))
        Me._lblCell_75.Location = New System.Drawing.Point(32, 160)
        Me._lblCell_75.Name = "_lblCell_75"
        Me._lblCell_75.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_75.Size = New System.Drawing.Size(41, 17)
        Me._lblCell_75.TabIndex = 159
        Me._lblCell_75.Text = "Ref #"
        Me._lblCell_75.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_75.Visible = False
        '
        '_lblCell_74
        '
        Me._lblCell_74.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_74.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_74.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_74.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_74, CType(74, Short))
        Me._lblCell_74.Location = New System.Drawing.Point(32, 136)
        Me._lblCell_74.Name = "_lblCell_74"
        Me._lblCell_74.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_74.Size = New System.Drawing.Size(41, 17)
        Me._lblCell_74.TabIndex = 157
        Me._lblCell_74.Text = "Ref #"
        Me._lblCell_74.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_74.Visible = False
        '
        '_lblCell_73
        '
        Me._lblCell_73.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_73.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_73.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_73.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_73, CType(73, Short))
        Me._lblCell_73.Location = New System.Drawing.Point(32, 112)
        Me._lblCell_73.Name = "_lblCell_73"
        Me._lblCell_73.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_73.Size = New System.Drawing.Size(41, 17)
        Me._lblCell_73.TabIndex = 155
        Me._lblCell_73.Text = "PO #"
        Me._lblCell_73.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblCell_72
        '
        Me._lblCell_72.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_72.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_72.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_72.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_72, CType(72, Short))
        Me._lblCell_72.Location = New System.Drawing.Point(8, 88)
        Me._lblCell_72.Name = "_lblCell_72"
        Me._lblCell_72.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_72.Size = New System.Drawing.Size(65, 17)
        Me._lblCell_72.TabIndex = 153
        Me._lblCell_72.Text = "Due Date"
        Me._lblCell_72.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblCell_71
        '
        Me._lblCell_71.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_71.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_71.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_71.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_71, CType(CellDateEn, Short))
        Me._lblCell_71.Location = New System.Drawing.Point(16, 64)
        Me._lblCell_71.Name = "_lblCell_71"
        Me._lblCell_71.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_71.Size = New System.Drawing.Size(57, 17)
        Me._lblCell_71.TabIndex = 151
        Me._lblCell_71.Text = "Resale#:"
        Me._lblCell_71.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCell_71.Visible = False
        '
        '_lblCell_69
        '
        Me._lblCell_69.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_69.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_69.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_69.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_69, CType(69, Short))
        Me._lblCell_69.Location = New System.Drawing.Point(32, 40)
        Me._lblCell_69.Name = "_lblCell_69"
        Me._lblCell_69.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_69.Size = New System.Drawing.Size(41, 17)
        Me._lblCell_69.TabIndex = 149
        Me._lblCell_69.Text = "Date"
        Me._lblCell_69.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblCell_70
        '
        Me._lblCell_70.BackColor = System.Drawing.SystemColors.Control
        Me._lblCell_70.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCell_70.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCell_70.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCell.SetIndex(Me._lblCell_70, CType(70, Short))
        Me._lblCell_70.Location = New System.Drawing.Point(32, 16)
        Me._lblCell_70.Name = "_lblCell_70"
        Me._lblCell_70.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCell_70.Size = New System.Drawing.Size(41, 17)
        Me._lblCell_70.TabIndex = 115
        Me._lblCell_70.Text = "Ref #"
        Me._lblCell_70.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'fraAddrBilling
        '
        Me.fraAddrBilling.BackColor = System.Drawing.SystemColors.Control
        Me.fraAddrBilling.Controls.Add(Me._txtCell_49)
        Me.fraAddrBilling.Controls.Add(Me._txtCell_48)
        Me.fraAddrBilling.Controls.Add(Me._txtCell_47)
        Me.fraAddrBilling.Controls.Add(Me._txtCell_46)
        Me.fraAddrBilling.Controls.Add(Me._txtCell_45)
        Me.fraAddrBilling.Controls.Add(Me._txtCell_44)
        Me.fraAddrBilling.Controls.Add(Me._txtCell_43)
        Me.fraAddrBilling.Controls.Add(Me._txtCell_42)
        Me.fraAddrBilling.Controls.Add(Me._txtCell_41)
        Me.fraAddrBilling.Controls.Add(Me._txtCell_30)
        Me.fraAddrBilling.Controls.Add(Me._txtCell_31)
        Me.fraAddrBilling.Controls.Add(Me._txtCell_32)
        Me.fraAddrBilling.Controls.Add(Me._txtCell_33)
        Me.fraAddrBilling.Controls.Add(Me._txtCell_34)
        Me.fraAddrBilling.Controls.Add(Me._txtCell_35)
        Me.fraAddrBilling.Controls.Add(Me._txtCell_36)
        Me.fraAddrBilling.Controls.Add(Me._txtCell_37)
        Me.fraAddrBilling.Controls.Add(Me._txtCell_38)
        Me.fraAddrBilling.Controls.Add(Me._txtCell_39)
        Me.fraAddrBilling.Controls.Add(Me._txtCell_40)
        Me.fraAddrBilling.Controls.Add(Me._lblCell_48)
        Me.fraAddrBilling.Controls.Add(Me._lblCell_47)
        Me.fraAddrBilling.Controls.Add(Me._lblCell_46)
        Me.fraAddrBilling.Controls.Add(Me._lblCell_45)
        Me.fraAddrBilling.Controls.Add(Me._lblCell_44)
        Me.fraAddrBilling.Controls.Add(Me._lblCell_43)
        Me.fraAddrBilling.Controls.Add(Me._lblCell_41)
        Me.fraAddrBilling.Controls.Add(Me._lblCell_30)
        Me.fraAddrBilling.Controls.Add(Me._lblCell_31)
        Me.fraAddrBilling.Controls.Add(Me._lblCell_32)
        Me.fraAddrBilling.Controls.Add(Me._lblCell_33)
        Me.fraAddrBilling.Controls.Add(Me._lblCell_34)
        Me.fraAddrBilling.Controls.Add(Me._lblCell_35)
        Me.fraAddrBilling.Controls.Add(Me._lblCell_36)
        Me.fraAddrBilling.Controls.Add(Me._lblCell_37)
        Me.fraAddrBilling.Controls.Add(Me._lblCell_38)
        Me.fraAddrBilling.Controls.Add(Me._lblCell_39)
        Me.fraAddrBilling.Controls.Add(Me._lblCell_40)
        Me.fraAddrBilling.Controls.Add(Me._lblCell_42)
        Me.fraAddrBilling.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraAddrBilling.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraAddrBilling.Location = New System.Drawing.Point(496, 16)
        Me.fraAddrBilling.Name = "fraAddrBilling"
        Me.fraAddrBilling.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraAddrBilling.Size = New System.Drawing.Size(153, 457)
        Me.fraAddrBilling.TabIndex = 87
        Me.fraAddrBilling.TabStop = False
        Me.fraAddrBilling.Text = "Billing Address"
        Me.ToolTip1.SetToolTip(Me.fraAddrBilling, "Entity Billing Address")
        '
        '_txtCell_49
        '
        Me._txtCell_49.AcceptsReturn = True
        Me._txtCell_49.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_49.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_49.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_49.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_49, CType(49, Short))
        Me._txtCell_49.Location = New System.Drawing.Point(72, 424)
        Me._txtCell_49.MaxLength = 0
        Me._txtCell_49.Name = "_txtCell_49"
        Me._txtCell_49.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_49.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_49.TabIndex = 131
        Me._txtCell_49.Visible = False
        '
        '_txtCell_48
        '
        Me._txtCell_48.AcceptsReturn = True
        Me._txtCell_48.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_48.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_48.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_48.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_48, CType(48, Short))
        Me._txtCell_48.Location = New System.Drawing.Point(64, 424)
        Me._txtCell_48.MaxLength = 0
        Me._txtCell_48.Name = "_txtCell_48"
        Me._txtCell_48.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_48.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_48.TabIndex = 129
        Me._txtCell_48.Visible = False
        '
        '_txtCell_47
        '
        Me._txtCell_47.AcceptsReturn = True
        Me._txtCell_47.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_47.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_47.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_47.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_47, CType(47, Short))
        Me._txtCell_47.Location = New System.Drawing.Point(80, 416)
        Me._txtCell_47.MaxLength = 0
        Me._txtCell_47.Name = "_txtCell_47"
        Me._txtCell_47.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_47.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_47.TabIndex = 127
        Me._txtCell_47.Visible = False
        '
        '_txtCell_46
        '
        Me._txtCell_46.AcceptsReturn = True
        Me._txtCell_46.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_46.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_46.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_46.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_46, CType(46, Short))
        Me._txtCell_46.Location = New System.Drawing.Point(72, 400)
        Me._txtCell_46.MaxLength = 0
        Me._txtCell_46.Name = "_txtCell_46"
        Me._txtCell_46.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_46.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_46.TabIndex = 125
        Me._txtCell_46.Visible = False
        '
        '_txtCell_45
        '
        Me._txtCell_45.AcceptsReturn = True
        Me._txtCell_45.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_45.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_45.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_45.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_45, CType(45, Short))
        Me._txtCell_45.Location = New System.Drawing.Point(80, 384)
        Me._txtCell_45.MaxLength = 0
        Me._txtCell_45.Name = "_txtCell_45"
        Me._txtCell_45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_45.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_45.TabIndex = 123
        Me._txtCell_45.Visible = False
        '
        '_txtCell_44
        '
        Me._txtCell_44.AcceptsReturn = True
        Me._txtCell_44.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_44.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_44.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_44.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_44, CType(44, Short))
        Me._txtCell_44.Location = New System.Drawing.Point(80, 368)
        Me._txtCell_44.MaxLength = 0
        Me._txtCell_44.Name = "_txtCell_44"
        Me._txtCell_44.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_44.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_44.TabIndex = 121
        Me._txtCell_44.Visible = False
        '
        '_txtCell_43
        '
        Me._txtCell_43.AcceptsReturn = True
        Me._txtCell_43.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_43.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCell_43.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCell_43.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCell.SetIndex(Me._txtCell_43, CType(43, Short))
        Me._txtCell_43.Location = New System.Drawing.Point(80, 352)
        Me._txtCell_43.MaxLength = 0
        Me._txtCell_43.Name = "_txtCell_43"
        Me._txtCell_43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCell_43.Size = New System.Drawing.Size(73, 19)
        Me._txtCell_43.TabIndex = 119
        Me._txtCell_43.Visible = False
        '
        '_txtCell_42
        '
        Me._txtCell_42.AcceptsReturn = True
        Me._txtCell_42.BackColor = System.Drawing.SystemColors.Window
        Me._txtCell_42.Cursor = System.Windows.Forms.Cursors.IBeam
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
        InitializeComponentPart7()
	End Sub
#End Region 
End Class
