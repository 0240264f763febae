' Declares the main Windows Forms window as a designer-generated partial class. It holds fields
' for its controls, a file system watcher, and many form-level working fields. The WithEvents
' control fields let handler methods attach through Handles clauses. The Public List(Of control)
' fields let related controls be reached by index. No field here has an initializer, so each
' starts at its type's default (Nothing, False, zero or Date.MinValue) until code assigns it.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared without WithEvents, so no Handles clause can target this dialog; any of its events
    ''' would have to be wired with AddHandler.
    ''' </summary>
    Public CDOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents pnlMappingExtraItems As System.Windows.Forms.Panel
    Friend WithEvents chkExtrItemNameInHdr As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Ten numbered check boxes with suffixes 0 to 9, each declared on its own; the chkExtraIaAccnt
    ''' list field can hold them for indexed access once it has been built.
    ''' </summary>
    Friend WithEvents _chkExtraIaAccnt_9 As System.Windows.Forms.CheckBox
    Friend WithEvents _chkExtraIaAccnt_8 As System.Windows.Forms.CheckBox
    Friend WithEvents _chkExtraIaAccnt_7 As System.Windows.Forms.CheckBox
    Friend WithEvents _chkExtraIaAccnt_6 As System.Windows.Forms.CheckBox
    Friend WithEvents _chkExtraIaAccnt_5 As System.Windows.Forms.CheckBox
    Friend WithEvents _chkExtraIaAccnt_4 As System.Windows.Forms.CheckBox
    Friend WithEvents _chkExtraIaAccnt_3 As System.Windows.Forms.CheckBox
    Friend WithEvents _chkExtraIaAccnt_2 As System.Windows.Forms.CheckBox
    Friend WithEvents _chkExtraIaAccnt_1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents _chkExtraIaAccnt_0 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The matching ten numbered text boxes, suffixes 0 to 9, which the txtItemExtra list field can
    ''' likewise hold by index.
    ''' </summary>
    Friend WithEvents _txtItemExtra_9 As System.Windows.Forms.TextBox
    Friend WithEvents _txtItemExtra_8 As System.Windows.Forms.TextBox
    Friend WithEvents _txtItemExtra_7 As System.Windows.Forms.TextBox
    Friend WithEvents _txtItemExtra_6 As System.Windows.Forms.TextBox
    Friend WithEvents _txtItemExtra_5 As System.Windows.Forms.TextBox
    Friend WithEvents _txtItemExtra_4 As System.Windows.Forms.TextBox
    Friend WithEvents _txtItemExtra_3 As System.Windows.Forms.TextBox
    Friend WithEvents _txtItemExtra_2 As System.Windows.Forms.TextBox
    Friend WithEvents _txtItemExtra_1 As System.Windows.Forms.TextBox
    Friend WithEvents _txtItemExtra_0 As System.Windows.Forms.TextBox
    Friend WithEvents cmdPickAccnt As System.Windows.Forms.Button
    Friend WithEvents cmdPickItems As System.Windows.Forms.Button
    Friend WithEvents FolderMonitoringSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TabInternal As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' FileSystemWatcher raises its events on thread-pool threads unless SynchronizingObject is
    ''' set, so handlers that touch controls need that property or Invoke.
    ''' </summary>
    Friend WithEvents FSW As System.IO.FileSystemWatcher
    Friend WithEvents lblDragDrop1 As System.Windows.Forms.Label
    Friend WithEvents lblDragDrop2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal, so using it as a number of seconds needs a conversion;
    ''' setting it in code outside Minimum..Maximum throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents nupFolderMonStaleSecs As System.Windows.Forms.NumericUpDown
    Friend WithEvents mnuWriteReview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents grpAttachments As System.Windows.Forms.GroupBox
    Friend WithEvents txtAttachmentFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents mnuViewDebugLogs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents txtAccntSep As System.Windows.Forms.TextBox
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents cmdManageConnection As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents grpThrottle As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Retry delay and retry count come from two separate NumericUpDown controls, each bounded by
    ''' its own Minimum and Maximum.
    ''' </summary>
    Friend WithEvents nudThrottleRetrySecs As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label125 As System.Windows.Forms.Label
    Friend WithEvents nudThrottleRetries As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label126 As System.Windows.Forms.Label

    ''' <summary>
    ''' Fields named after a method keep that method's values between calls, because a form-level
    ''' field lives as long as the form instance rather than for one call.
    ''' </summary>
    Private SetDynamicStuff_LastFileTransType As String
    Private SetDynamicStuff_LastFileTrns As String
    Private SetDynamicStuff_FileTrnsFldNo As Short

    ''' <summary>
    ''' Boolean fields start False, so any flag here reads as unset until something assigns it.
    ''' </summary>
    Private DoWriteLog_SkipIt As Boolean
    Private DoPurchaseTrans_MyVendor As String
    Private DoPurchaseTrans_RefNo As String
    Private DoPurchaseTrans_MyVendor_new As String
    ''' <summary>
    ''' An unassigned Date field holds Date.MinValue rather than Nothing, so "not yet set" cannot be
    ''' tested with Is Nothing.
    ''' </summary>
    Private DoPurchaseTrans_Date As Date

    ''' <summary>
    ''' Short counter: incrementing past 32767 throws OverflowException while integer overflow
    ''' checks are on, which is the Visual Basic default.
    ''' </summary>
    Private DoSalesTransIxCnt As Short
    ''' <summary>
    ''' Integer counters have far more headroom than the Short counter above.
    ''' </summary>
    Private MainDropDragCnt As Integer
    Private DoStylesDragCnt As Integer

    Private MainDropDragInHere As Boolean


    'Graphic Stuff
    ''' <summary>
    ''' Widths are kept as Double while Control.Width is Integer, so every write back rounds. CInt
    ''' rounds halves to even: 120.5 becomes 120 and 121.5 becomes 122. Repeated expand-and-shrink
    ''' cycles can therefore drift by a pixel, which restoring from the stored original width
    ''' avoids.
    ''' </summary>
    Private cboColOriginalWidth As Double
    ''' <summary>
    ''' Kept apart from cboColOriginalWidth so each width can be restored on its own, under the same
    ''' rounding behaviour.
    ''' </summary>
    Private cboColOriginalWidthDesc As Double
    ''' <summary>
    ''' Short fields hold only -32768 to 32767; larger sizes or lengths overflow on assignment.
    ''' </summary>
    Public MinReqSize As Short
    Public ClearMsgLen As Short

    Private notifyCloseBol As Boolean
    Private ThisTransLineObj As Object
    Private ThisTransAddObj As Object
    Private MyDataSubTotalPrev As String

    ''' <summary>
    ''' Size is a structure, so assigning it copies the width and height, and an unset field equals
    ''' Size.Empty (0, 0).
    ''' </summary>
    Public LastSize As System.Drawing.Size
    Public OrigTop As Integer
    Public OrigLeft As Integer
    Public OrigSize As System.Drawing.Size

    ''' <summary>
    ''' Each list is only declared here and stays Nothing until assigned, so indexing it earlier
    ''' throws NullReferenceException.
    ''' </summary>
    Public fraBase As List(Of GroupBox)
    Public Chks As List(Of CheckBox)
    Public chkBPAutoLUAlpha As List(Of CheckBox)
    Public chkHorizontalItems As List(Of CheckBox)
    Public cboTrnsTypeListOf As List(Of ComboBox)
    Public cboItemExtraType As List(Of ComboBox)
    Public cboColItemExtra As List(Of ComboBox)

    Public txtItemExtra As List(Of TextBox)
    Public chkExtraIaAccnt As List(Of CheckBox)


    Public cboVendors As List(Of ComboBox)
    Public cboCFCust As List(Of ComboBox)
    Public cboColCFCust As List(Of ComboBox)

    ''' <summary>
    ''' Compile-time constants are substituted at every use, so editing the text here changes each
    ''' place that uses the name.
    ''' </summary>
    Private Const ShowAllCon As String = "Show All"
    Private Const HideCon As String = "Hide Not Used"

    Private Const txtExtraSpaceLinesB4En As Short = 0
    Private Const txtExtraSpaceLinesAftEn As Short = 1
    Private Const txtExtraSpaceLinesB4STEn As Short = 3
    Private Const txtExtraSpaceLinesAftSTEn As Short = 2

    ''' <summary>
    ''' Dim at class level makes the field Private.
    ''' </summary>
    Dim HdrDone As Boolean

    ''' <summary>
    ''' The array is Nothing until it is sized; because DebugAmtNdx is a Short, it can address at
    ''' most 32768 elements starting from index 0.
    ''' </summary>
    Private DebugAmtAR As Double()
    Private DebugAmtNdx As Short
    Private DebugAmtTotal As Double

    Private TransSettingsOrigFrameCaption As String
    Private OriginalchkOnlineEdition As Boolean

    Private bEOF As Boolean
    Private bHdrDoneButNeedsCust As Boolean
    Private bFirst As Boolean
    Private bIsItemGroup As Boolean
    Private TransDoneThisFile As Boolean

    Dim ServiceDate As String
    ''' <summary>
    ''' Declared with no type, so SheetNo is Object and any member access or arithmetic on it binds
    ''' late at run time.
    ''' </summary>
    Dim SheetNo
    Dim bRows As Short
    Dim sComments As String
    Dim sPO As String
    Dim sCity As String
    Dim sTrnsNo As String
    Dim sServiceDate As String
    Dim sName As String
    Dim sJob As String
    Dim sState As String
    Dim sTrip As String
    Dim sJobNo As String
    Dim MfgNo As String

    Private ItmCol As Short
    ''' <summary>
    ''' Also untyped Object fields: each keeps the runtime type of whatever was last assigned, and
    ''' operations on them are late-bound.
    ''' </summary>
    Private ThisMsg
    Private ThisListID

    Dim mRow As Short
    Dim Dte As Date
    Dim lPrevReading As Integer

    Dim PrevString As String
    Dim PrevDate As String
    Dim UseReadingDate As String
    Dim HdrRow As String
    Dim Code As String
    Dim iCode As Short
    Dim iNextCmdBut As Short

    ''' <summary>
    ''' The string array is Nothing until assigned, so check it before reading Length or indexing
    ''' it.
    ''' </summary>
    Dim TheFldsAR As String()

    Private sTrnsDate As String
    Private sRefNo As String

    Private TheRefNoRaw As String
    ''' <summary>
    ''' TrnsDate and NxtTrnsDate are two independent Date fields; copying one into the other copies
    ''' the value.
    ''' </summary>
    Private TrnsDate As Date
    Private NxtTrnsDate As Date

    Private TrnsDateRaw As String
    Private NxtTrnsDateRaw As String

    Private PORef As String
    Private sAcctNo As String
    Private NxtCustomerAcctNO As String

    Private NxtCustomer As String
    Private NxtCustomerJob As String
    Private NxtRefNo As String

    Private ThisBreakData As String
    Private NxtBreakData As String

    Private QBTag As String


    ''' <summary>
    ''' ShipDateStr is Nothing and ShipDate is Date.MinValue until set, so the two fields start in
    ''' different empty states.
    ''' </summary>
    Private ShipDateStr As String
    Private ShipDate As Date

    ''' <summary>
    ''' These lists, like the ones above, have no initializer in this declaration.
    ''' </summary>
    Public cboDynaTemplate As List(Of ComboBox)
    Public cboDynaTrnsClass As List(Of ComboBox)

    Public cboSpecIf As List(Of ComboBox)
    Public cboSpecTrnsType As List(Of ComboBox)
    Public cboSpecAccnt1 As List(Of ComboBox)
    Public cboSpecAccnt2 As List(Of ComboBox)
    Public cboSpecAction As List(Of ComboBox)
    Public cboSpecCol As List(Of ComboBox)

    Public cboTrnsType As List(Of ComboBox)
    Public cboTrnsTypeCol As List(Of ComboBox)
    Public cboTrnsTypeIF As List(Of ComboBox)

    Public cboTerms As List(Of ComboBox)
    Public cboAccnt As List(Of ComboBox)
    Public cboCustomer As List(Of ComboBox)

    Public chkSpecActive As List(Of CheckBox)
    Public chkSpecAny As List(Of CheckBox)

    Public chkDupOrdIgnoreIfSame As List(Of CheckBox)
    Public chkPaymentARAccnt As List(Of CheckBox)

    Public lblTrnsType As List(Of Label)
    Public lblCboCols As List(Of Label)
    Public lbl As List(Of Label)
    Public fraTrans As List(Of GroupBox)
    Public fraMapping As List(Of GroupBox)
    Public txtTrnsType As List(Of TextBox)
    Public txtExtraSpaceLines As List(Of TextBox)

    Public txtSpec As List(Of TextBox)
    Public cmdMapping As List(Of Button)

    Public optCCExpiredErr As List(Of RadioButton)

    Public chkSpecPerRowCombine As List(Of CheckBox)
    Public chkSpecPerRow As List(Of CheckBox)
    Public chkSpecMatchCase As List(Of CheckBox)


    Public chkTrnsTypeActive As List(Of CheckBox)
    Public chkTrnsTypeAny As List(Of CheckBox)
    Public chkTrnsTypeMatchCase As List(Of CheckBox)

    ''' <summary>
    ''' cboCol and cboColSort are separate lists, so the same index points to related controls only
    ''' if both lists are filled in the same order.
    ''' </summary>
    Public cboCol As List(Of ComboBox)
    Public cboColSort As List(Of ComboBox)
    Public txtNextNo As List(Of TextBox)
    Public chkSortDesc As List(Of CheckBox)

    ''' <summary>
    ''' Last control list; it is also Nothing until assigned.
    ''' </summary>
    Public txtItemAssmbCell As List(Of TextBox)

End Class
