' Declares more designer controls for the main form and two setup routines. DesignerExtensions
' shrinks the form to fit the primary screen, stores the fitted size in LastSize, then calls
' PopulateListOFs. AddHandlers goes through the form's control collections and attaches one shared
' handler per event to every control in each group, so a single routine serves a whole group of
' checkboxes, combos, text boxes or buttons. AddHandlers reports errors through its ByRef
' pOutReason instead of raising them, and logs its exit through fnDebug.
#Region " Imports "

Imports System.Management
Imports Cts = System.Threading.CancellationTokenSource
Imports System.ComponentModel
Imports DevDefined.OAuth
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.QueryFilter
Imports Intuit.Ipp.Security
Imports System.Web

Imports CDataCache = QBOAPIV3DT.CDataCache
Imports CDataCache_doc = QBOAPIV3DT.CDataCache_doc
Imports CDTFile360 = MiscSupport.CDTFile360
Imports Constants = MiscSupport.Constants
Imports Enums = MiscSupport.Enums

Imports FileDSN = MiscSupport.FileDSN
Imports Intuit.Ipp.Data
Imports LVItm = System.Windows.Forms.ListViewItem
Imports LVSubItm = System.Windows.Forms.ListViewItem.ListViewSubItem
Imports MapXClass = TransImporterQO.MapX.MapXClass
Imports Mxs = MiscSupport.Strings
Imports QBOAPIV3DT
Imports SR = System.Resources.ResourceManager
Imports Xls = Microsoft.Office.Interop.Excel
Imports Xlt = MiscSupport.Xlator
Imports Xmap = TransImporterQO.MapX.Maps
Imports Xq = QBOAPIV3DT.Query

#End Region ' Imports

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    Public WithEvents _lbl_18 As Label
    Public WithEvents _cboCol_102 As ComboBox
    Public WithEvents _lblCboCols_102 As Label
    Public WithEvents chkUseDescFor1stOnly As CheckBox
    Public WithEvents chkLineAmtsSeparateGroup As CheckBox
    Public WithEvents Label106 As Label
    Public WithEvents _lblCboCols_150 As Label
    Public WithEvents _cboCol_150 As ComboBox
    Public WithEvents chkRPDoPaymentIfNoInvoice As CheckBox
    Public WithEvents _lblCboCols_151 As Label
    Public WithEvents _cboCol_151 As ComboBox
    Public WithEvents Label60 As Label
    Public WithEvents _cboCol_153 As ComboBox
    Public WithEvents _lblCboCols_153 As Label
    Public WithEvents _cboCol_152 As ComboBox
    Public WithEvents _lblCboCols_18 As Label
    Public WithEvents _cboCol_18 As ComboBox
    ''' <summary>
    ''' The tray menu fields are Private while the controls above are Public, so only this class can
    ''' reach the tray menu items.
    ''' </summary>
    Private WithEvents SysTrayMenu As ContextMenuStrip
    Private WithEvents SysTrayMenuOpen As ToolStripMenuItem
    Private WithEvents SysTrayMenuCloseSave As ToolStripMenuItem
    Private WithEvents SysTrayMenuQuit As ToolStripMenuItem
    Private WithEvents SysTrayMenuSaveSettings As ToolStripMenuItem
    Private WithEvents mnuSep1 As ToolStripSeparator
    Private WithEvents mnuDisplayForm As ToolStripMenuItem

#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
    Private Sub DesignerExtensions()
        ' designer was sizing the form on 768 screen without scroll bars.  
        If Width > Screen.PrimaryScreen.Bounds.Width Then
            Width = Screen.PrimaryScreen.Bounds.Width
        End If
        If Height > Screen.PrimaryScreen.Bounds.Height Then
            Height = Screen.PrimaryScreen.Bounds.Height

        End If
        ' LastSize is captured after clamping, so it holds the fitted size rather than the
        ' designer size.
        LastSize = Size

        PopulateListOFs()

    End Sub
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths

    ''' <summary>
    ''' Handlers are attached only to controls already in each collection when this runs; controls
    ''' added later get none. AddHandler does not check for duplicates, so a second call would make
    ''' every event fire twice.
    ''' </summary>
    Private Sub AddHandlers(Optional ByRef pOutReason As String = "")
        ' note that I use pOutReason to communicate between routines and it is the first step to keep
        '  interrupting running code with events.  if pOutReason <> "" then the running code should exit.

        Const EntryName As String = "Add List Of Handlers"  ' + name of this function to build error messages
        Dim blnAns As Boolean

        ' Any failure while wiring jumps to ErrorHandler, and the remaining groups are left
        ' without handlers.
        On Error GoTo ErrorHandler

        ' The loop variables are not declared here, so they must resolve to names defined
        ' elsewhere in the class.
        For Each CHK In Chks
            AddHandler CHK.CheckStateChanged, AddressOf chks_CheckStateChanged
        Next
        For Each CHK In chkSpecPerRow
            AddHandler CHK.CheckStateChanged, AddressOf chkSpecPerRow_CheckStateChanged
        Next
        For Each CHK In chkSpecPerRowCombine
            AddHandler CHK.CheckStateChanged, AddressOf chkSpecPerRowCombine_CheckStateChanged
        Next
        ' Each column combo gets five handlers, covering both the Leave/Validated path and the
        ' LostFocus path, so code changed in one of them may need matching changes in the others.
        For Each CBO In cboCol
            AddHandler CBO.TextChanged, AddressOf cboCol_TextChanged

            AddHandler CBO.Leave, AddressOf cboCol_Leave
            AddHandler CBO.Validated, AddressOf cboCol_Validated
            AddHandler CBO.DropDown, AddressOf cboCol_DropDown
            AddHandler CBO.LostFocus, AddressOf cboCol_LostFocus
        Next

        For Each txt In txtItemExtra
            AddHandler txt.DoubleClick, AddressOf txtItemExtra_DoubleClick
        Next

        For Each CBO In cboVendors
            AddHandler CBO.DropDown, AddressOf cboVendors_DropDown
        Next

        For Each CBO In cboCustomer
            AddHandler CBO.DropDown, AddressOf cboCustomer_DropDown
        Next
        For Each CBO In cboSpecAccnt1
            AddHandler CBO.TextChanged, AddressOf cboSpecAccnt1_TextChanged
            AddHandler CBO.Validating, AddressOf cboSpecAccnt1_Validating
        Next
        For Each CBO In cboSpecAccnt2
            ' The second account combos reuse the first group's TextChanged handler but have their
            ' own Validating handler.
            AddHandler CBO.TextChanged, AddressOf cboSpecAccnt1_TextChanged
            AddHandler CBO.Validating, AddressOf cboSpecAccnt2_Validating
        Next

        For Each CBO In cboTrnsType
            AddHandler CBO.SelectedIndexChanged, AddressOf cboTrnsType_SelectedIndexChanged
        Next
        For Each CBO In cboSpecTrnsType
            AddHandler CBO.SelectedIndexChanged, AddressOf cboSpecTrnsType_SelectedIndexChanged
        Next

        For Each CHK In chkDupOrdIgnoreIfSame
            AddHandler CHK.CheckStateChanged, AddressOf chkDupOrdIgnoreIfSame_CheckStateChanged
        Next

        For Each CHK In chkSpecActive
            AddHandler CHK.CheckStateChanged, AddressOf chkSpecActive_CheckStateChanged
        Next

        For Each CHK In chkPaymentARAccnt
            AddHandler CHK.CheckStateChanged, AddressOf chkPaymentARAccnt_CheckStateChanged
        Next

        For Each txt In txtExtraSpaceLines
            AddHandler txt.Validating, AddressOf txtExtraSpaceLines_Validating
        Next
        ' Every mapping button shares cmdMapping_Click, so that handler must tell the buttons
        ' apart from its sender.
        For Each CMD In cmdMapping
            AddHandler CMD.Click, AddressOf cmdMapping_Click
        Next
        For Each CHK In chkTrnsTypeActive
            AddHandler CHK.CheckStateChanged, AddressOf chkTrnsTypeActive_CheckStateChanged
        Next

Finished:
        ' On success pOutReason stays whatever the caller passed in. On error it holds the message
        ' built below.
        fnDebug(EntryName & " Exit " & CStr(blnAns) & " " & pOutReason, 5, False, True, True)
        Exit Sub

ErrorHandler: ' unhandled exceptions cannot occur.  All errors must be handled within the routine
        Ern = Err.Number
        Erd = Err.Description
        Msg = EntryName & " Err=" & CStr(Ern) & " " & Erd

        ' In testing builds Stop breaks into the debugger, and Resume then re-runs the statement
        ' that failed.
        If MyTesting Then
            Stop
            Resume
        End If

        ' Resume Finished clears the error state and jumps to the exit log, so the caller sees the
        ' failure only through pOutReason.
        pOutReason = Msg
        Resume Finished

    End Sub


End Class
