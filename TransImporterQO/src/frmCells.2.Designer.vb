Partial Class frmCells
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer

    Public WithEvents cmdTest As System.Windows.Forms.Button
    Public WithEvents cmdSaveSettings As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents cmdReturn As System.Windows.Forms.Button
    Public WithEvents _txtCell_12 As System.Windows.Forms.TextBox
    Public WithEvents _txtCell_14 As System.Windows.Forms.TextBox
    Public WithEvents _txtCell_79 As System.Windows.Forms.TextBox
    Public WithEvents _txtCell_78 As System.Windows.Forms.TextBox
    Public WithEvents _txtCell_77 As System.Windows.Forms.TextBox
    Public WithEvents _txtCell_76 As System.Windows.Forms.TextBox
    Public WithEvents _txtCell_75 As System.Windows.Forms.TextBox
    Public WithEvents _txtCell_74 As System.Windows.Forms.TextBox
    Public WithEvents _txtCell_73 As System.Windows.Forms.TextBox
    Public WithEvents _txtCell_72 As System.Windows.Forms.TextBox
    Public WithEvents _txtCell_71 As System.Windows.Forms.TextBox
    Public WithEvents _txtCell_70 As System.Windows.Forms.TextBox
    Public WithEvents _lblCell_12 As System.Windows.Forms.Label
    Public WithEvents _lblCell_14 As System.Windows.Forms.Label
    Public WithEvents _lblCell_78 As System.Windows.Forms.Label
    Public WithEvents _lblCell_77 As System.Windows.Forms.Label
    Public WithEvents _lblCell_76 As System.Windows.Forms.Label
    Public WithEvents _lblCell_75 As System.Windows.Forms.Label
    Public WithEvents _lblCell_74 As System.Windows.Forms.Label
    Public WithEvents _lblCell_73 As System.Windows.Forms.Label
    Public WithEvents _lblCell_72 As System.Windows.Forms.Label
    Public WithEvents _lblCell_71 As System.Windows.Forms.Label
    Public WithEvents _lblCell_69 As System.Windows.Forms.Label
    Public WithEvents _lblCell_70 As System.Windows.Forms.Label
    Public WithEvents fraTrans As System.Windows.Forms.GroupBox
    Public WithEvents _txtCell_49 As System.Windows.Forms.TextBox
    Public WithEvents _txtCell_48 As System.Windows.Forms.TextBox
    Public WithEvents _txtCell_47 As System.Windows.Forms.TextBox
    Public WithEvents _txtCell_46 As System.Windows.Forms.TextBox
    Public WithEvents _txtCell_45 As System.Windows.Forms.TextBox
    Public WithEvents _txtCell_44 As System.Windows.Forms.TextBox
    Public WithEvents _txtCell_43 As System.Windows.Forms.TextBox
    Public WithEvents _txtCell_42 As System.Windows.Forms.TextBox
    Public WithEvents _txtCell_41 As System.Windows.Forms.TextBox
    Public WithEvents _txtCell_30 As System.Windows.Forms.TextBox
    Public WithEvents _txtCell_31 As System.Windows.Forms.TextBox
    Public WithEvents _txtCell_32 As System.Windows.Forms.TextBox
    Public WithEvents _txtCell_33 As System.Windows.Forms.TextBox
    Public WithEvents _txtCell_34 As System.Windows.Forms.TextBox
    Public WithEvents _txtCell_35 As System.Windows.Forms.TextBox
    Public WithEvents _txtCell_36 As System.Windows.Forms.TextBox
    Public WithEvents _txtCell_37 As System.Windows.Forms.TextBox
    Public WithEvents _txtCell_38 As System.Windows.Forms.TextBox
    Public WithEvents _txtCell_39 As System.Windows.Forms.TextBox
    Public WithEvents _txtCell_40 As System.Windows.Forms.TextBox
    Public WithEvents _lblCell_48 As System.Windows.Forms.Label
    Public WithEvents _lblCell_47 As System.Windows.Forms.Label
    Public WithEvents _lblCell_46 As System.Windows.Forms.Label
    Public WithEvents _lblCell_45 As System.Windows.Forms.Label
    Public WithEvents _lblCell_44 As System.Windows.Forms.Label
    Public WithEvents _lblCell_43 As System.Windows.Forms.Label
    Public WithEvents _lblCell_41 As System.Windows.Forms.Label
    Public WithEvents _lblCell_30 As System.Windows.Forms.Label
    Public WithEvents _lblCell_31 As System.Windows.Forms.Label
    Public WithEvents _lblCell_32 As System.Windows.Forms.Label
    Public WithEvents _lblCell_33 As System.Windows.Forms.Label
    Public WithEvents _lblCell_34 As System.Windows.Forms.Label
    Public WithEvents _lblCell_35 As System.Windows.Forms.Label
    Public WithEvents _lblCell_36 As System.Windows.Forms.Label
    Public WithEvents _lblCell_37 As System.Windows.Forms.Label
    Public WithEvents _lblCell_38 As System.Windows.Forms.Label
    Public WithEvents _lblCell_39 As System.Windows.Forms.Label
    Public WithEvents _lblCell_40 As System.Windows.Forms.Label
    Public WithEvents _lblCell_42 As System.Windows.Forms.Label
    Public WithEvents fraAddrBilling As System.Windows.Forms.GroupBox
    Public WithEvents _txtCell_69 As System.Windows.Forms.TextBox
    Public WithEvents _txtCell_68 As System.Windows.Forms.TextBox
    Public WithEvents _txtCell_67 As System.Windows.Forms.TextBox
End Class
