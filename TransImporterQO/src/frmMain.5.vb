' Declares, as one part of the partial frmMain form, labels, combo boxes, group boxes, radio
' buttons and check boxes as public WithEvents fields, so the form's methods can bind handlers to
' their events with Handles clauses and read or set their state.
Imports Microsoft.Office.Interop

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Because frmMain is Friend, these Public fields can be reached through a form instance only
    ''' from inside the same assembly.
    ''' </summary>
    Public WithEvents _lblCBOCols_120 As System.Windows.Forms.Label
    Public WithEvents _cboCol_121 As System.Windows.Forms.ComboBox
    Public WithEvents _lblCBOCols_121 As System.Windows.Forms.Label
    Public WithEvents cboItemExtraDiscount As System.Windows.Forms.ComboBox
    Public WithEvents cboItemExtraShipping As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' The _cboColItemExtra fields are ten separate fields, not an array, and are declared in the
    ''' order 4 to 0, then 5, then 9 to 6, so only the numeric suffix tells them apart.
    ''' </summary>
    Public WithEvents _cboColItemExtra_4 As System.Windows.Forms.ComboBox
    Public WithEvents _cboColItemExtra_3 As System.Windows.Forms.ComboBox
    Public WithEvents _cboColItemExtra_2 As System.Windows.Forms.ComboBox
    Public WithEvents _cboColItemExtra_1 As System.Windows.Forms.ComboBox
    Public WithEvents _cboColItemExtra_0 As System.Windows.Forms.ComboBox
    Public WithEvents lblItemExtra As System.Windows.Forms.Label
    Public WithEvents _cboColItemExtra_5 As System.Windows.Forms.ComboBox
    Public WithEvents Label33 As System.Windows.Forms.Label
    Public WithEvents _cboColItemExtra_9 As System.Windows.Forms.ComboBox
    Public WithEvents _cboColItemExtra_8 As System.Windows.Forms.ComboBox
    Public WithEvents _cboColItemExtra_7 As System.Windows.Forms.ComboBox
    Public WithEvents _cboColItemExtra_6 As System.Windows.Forms.ComboBox
    Public WithEvents Label42 As System.Windows.Forms.Label
    Public WithEvents Label40 As System.Windows.Forms.Label
    Public WithEvents Label49 As System.Windows.Forms.Label
    ''' <summary>
    ''' WithEvents fields start as Nothing, so a handler can only fire once a control object has
    ''' been assigned to the field.
    ''' </summary>
    Public WithEvents fraBillPmt As System.Windows.Forms.GroupBox
    Public WithEvents fraBPLookUp As System.Windows.Forms.GroupBox
    Public WithEvents optBPUseRefNo As System.Windows.Forms.RadioButton
    Public WithEvents optVendLookUP As System.Windows.Forms.RadioButton
    Public WithEvents optBPAutoApplyByAmt As System.Windows.Forms.RadioButton
    Public WithEvents optBPApplyByTrans As System.Windows.Forms.RadioButton
    Public WithEvents chkDoPartialPayments As System.Windows.Forms.CheckBox
    Public WithEvents fraBPApply As System.Windows.Forms.GroupBox
    Public WithEvents chkBPNegPayWriteAndIgnore As System.Windows.Forms.CheckBox
    Public WithEvents _chkBPAutoLUAlpha_0 As System.Windows.Forms.CheckBox
    Public WithEvents chkBPMakeJEforUnApplied As System.Windows.Forms.CheckBox
    Public WithEvents _chkBPAutoLUAlpha_1 As System.Windows.Forms.CheckBox
    Public WithEvents chkTryOtherSPLsIf As System.Windows.Forms.CheckBox
    Public WithEvents _Frame6_1 As System.Windows.Forms.GroupBox
    Public WithEvents chkRPForceInvLU As System.Windows.Forms.CheckBox
    Public WithEvents chkRPAutoLUAlpha As System.Windows.Forms.CheckBox
End Class
