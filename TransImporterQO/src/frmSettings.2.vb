' Part of the settings form: it declares a set of the form's controls as WithEvents fields and
' provides a routine that connects one shared CheckStateChanged handler to every checkbox in the
' chkHeaderDetailFillIgnore collection, so each of those boxes reports its changes through the
' same method.
Partial Friend Class frmSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each field is declared WithEvents, so any Handles clause that names it is attached
    ''' automatically when a control is assigned to the field.
    ''' </summary>
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents chkCustomVCAddAmt2 As System.Windows.Forms.CheckBox
    Public WithEvents cmdTest As System.Windows.Forms.Button
    Public WithEvents optTaxLetQBCalculateCheckNoWarning As System.Windows.Forms.RadioButton
    Public WithEvents _fraItemsSpecial_0 As System.Windows.Forms.GroupBox
    Public WithEvents _txtItemsSplit_0 As System.Windows.Forms.TextBox
    Public WithEvents _fraBase_7 As System.Windows.Forms.GroupBox
    Public WithEvents _fraBase_8 As System.Windows.Forms.GroupBox
    Public WithEvents fraDeluxeSettings As System.Windows.Forms.GroupBox
    Public WithEvents txtItemCustTypeCol As System.Windows.Forms.TextBox
    Public WithEvents lstOptLookupRep As System.Windows.Forms.CheckedListBox
    Public WithEvents _lbl_41 As System.Windows.Forms.Label
    Public WithEvents chkItemRepNoQuery As System.Windows.Forms.CheckBox
    Public WithEvents chkGroupExpand As System.Windows.Forms.CheckBox
    Public WithEvents chkAssemblyExpand1 As System.Windows.Forms.CheckBox
    Public WithEvents chkGroupExpand1stINSItem As System.Windows.Forms.CheckBox
    Public WithEvents fraTimeTrackAddIfErr As System.Windows.Forms.GroupBox
    Public WithEvents optTimeTrackAddIfErrEmployee As System.Windows.Forms.RadioButton
    Public WithEvents optTimeTrackAddIfErrVendor As System.Windows.Forms.RadioButton
    Public WithEvents optTimeTrackAddIfErrNone As System.Windows.Forms.RadioButton
    Public WithEvents chkTimeTrackVendor1099 As System.Windows.Forms.CheckBox
    Public WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Public WithEvents chkDontCheckUpdates As System.Windows.Forms.CheckBox

    Private Sub AddHandlers()
        ' The loop variable is CommonM.CHK rather than a local, so after the loop it still refers
        ' to the last checkbox visited.
        For Each CommonM.CHK In chkHeaderDetailFillIgnore
            ' Handlers accumulate, so calling this routine a second time makes each change run the
            ' handler twice.
            AddHandler CommonM.CHK.CheckStateChanged, AddressOf chkHeaderDetailFillIgnore_CheckStateChanged
        Next
    End Sub

End Class
