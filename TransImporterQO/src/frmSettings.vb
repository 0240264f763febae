' Declares the controls of a settings form: a tab control with group boxes, combo boxes, text
' boxes, check boxes, a date picker, labels and buttons. It also declares public lists that gather
' controls of one kind so they can be reached by index. Nothing in this class creates or fills any
' of these fields; each starts at its type's default. Option Strict Off permits late binding and
' implicit narrowing conversions throughout the class.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSettings
	Inherits System.Windows.Forms.Form
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' Declared without WithEvents, so no Handles clause can bind to this tooltip's events.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' WithEvents lets methods attach to this control and the others through Handles clauses.
	''' Assigning a different control to the field moves those handlers onto the new instance.
	''' </summary>
	Friend WithEvents cboDLM As System.Windows.Forms.ComboBox
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents grpFormatting As System.Windows.Forms.GroupBox
	Friend WithEvents txtPriceDecimals As System.Windows.Forms.TextBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents cboCustRemoveAfter As System.Windows.Forms.ComboBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents dtpDupNumStart As System.Windows.Forms.DateTimePicker
	Friend WithEvents TabLookupRep As System.Windows.Forms.TabPage
	Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
	Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
	Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents cboCustomizationCostRule As System.Windows.Forms.ComboBox
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents cboItemRemoveAfter As System.Windows.Forms.ComboBox
	Friend WithEvents txtFormatCost As System.Windows.Forms.TextBox
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents txtFormatPrice As System.Windows.Forms.TextBox
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents txtFormatAmt As System.Windows.Forms.TextBox
	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents txtFormatQty As System.Windows.Forms.TextBox
	Friend WithEvents Label9 As System.Windows.Forms.Label
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents grpWording As System.Windows.Forms.GroupBox
	Friend WithEvents Label11 As System.Windows.Forms.Label
	Friend WithEvents txtWordingGrpEnd As System.Windows.Forms.TextBox
	Friend WithEvents Label12 As System.Windows.Forms.Label
	Friend WithEvents txtWordingGrpStart As System.Windows.Forms.TextBox
	Friend WithEvents grpExpands As System.Windows.Forms.GroupBox
	Friend WithEvents grpExpandsGroup As System.Windows.Forms.GroupBox
	Friend WithEvents chkExpandsGrpNameLines As System.Windows.Forms.CheckBox
	''' <summary>
	''' Hosts the TabPage fields declared around it, which split the settings into pages.
	''' </summary>
	Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
	Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
	Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
	Friend WithEvents cmdItemsMoved As System.Windows.Forms.Button
	Friend WithEvents Label13 As System.Windows.Forms.Label
	Friend WithEvents cmdControlGoTo As System.Windows.Forms.Button

	''' <summary>
	''' Starts at 0 until something assigns it.
	''' </summary>
	Private OrigcboAccntWidth As Integer
	''' <summary>
	''' Starts as False.
	''' </summary>
	Private iniRead As Boolean
	''' <summary>
	''' Every list field starts as Nothing. Each one must be assigned a new List before Add, Count
	''' or indexing is used, or a NullReferenceException is thrown.
	''' </summary>
	Public txtHeaderDetailFillCell As List(Of TextBox)
	Public txtHeaderDetailID As List(Of TextBox)
	Public txtFldIgnore As List(Of TextBox)
	Public TxtFldEnhanceFun As List(Of TextBox)
	Public txtItemsSplit As List(Of TextBox)
	Public optPartNo As List(Of RadioButton)
	Public optTaxesNewCust As List(Of RadioButton)
	Public optItemLookUpDesc As List(Of RadioButton)
	Public lstOptsName As List(Of CheckedListBox)
	Public chkHeaderDetailAnywhere As List(Of CheckBox)
	Public chkHeaderDetailFillColor As List(Of CheckBox)
	Public chkHeaderDetailFillIgnore As List(Of CheckBox)
	Public chkQBOEUseShippingItems As List(Of CheckBox)
	Public chkQBOEUseTaxItems As List(Of CheckBox)
	Public chkHeaderDetailCase As List(Of CheckBox)
	Public chkTaxDoLineSetNonTax As List(Of CheckBox)
	Public chkColsIgnoreActive As List(Of CheckBox)
	Public chkDoTrns As List(Of CheckBox)
	Public chkFldEnhance As List(Of CheckBox)
	Public txtSalesTaxState As List(Of TextBox)
	Public txtNamePhoneDigits As List(Of TextBox)
	Public cboItemTax As List(Of ComboBox)
	Public cboColFldEnhance As List(Of ComboBox)
	Public cboColAlt As List(Of ComboBox)
	Public cboTaxCode As List(Of ComboBox)
	Public cboColIgnore As List(Of ComboBox)
	''' <summary>
	''' Starts as Nothing rather than an empty string, so a comparison that does not allow for
	''' Nothing may not behave as expected.
	''' </summary>
	Private TabName As String
End Class
