<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmCells
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip

    Const CommaRep As String = "\c\"


    '---------------------------------------------------------------
    '--For Entity Name
    '---------------------------------------------------------------
    Const CellsNameEn As Short = 0
    Const CellsFNameEn As Integer = 1
    Const CellsMNameEn As Short = 1
    Const CellsLNameEn As Short = 2
    Const CellsContactEn As Short = 3
    Const CellsContact2En As Short = 4
    Const CellsPhoneEn As Short = 5
    Const CellsPhone2En As Short = 6 '-- 2012.05.16 Second Phone Number 
    Const CellsFaxEn As Short = 7
    Const CellsAccntEn As Short = 8
    Const CellsEmailEn As Short = 9
    Const CellsCompanyEn As Short = 10
    Const CellsTermsEn As Short = 11
    Const CellsResaleEn As Short = 12
    Const CellsRepEn As Short = 13
    '---------------------------------------------------------------
    '--For Billing Address
    '---------------------------------------------------------------
    Const CellBAddr1En As Short = 30
    Const CellBAddr3En As Short = 32
    Const CellBAddr4En As Short = 33
    Const CellBAddr5En As Short = 34
    Const CellBCityEn As Short = 35
    Const CellBStateEn As Short = 36
    Const CellBZipEn As Short = 37
    Const CellBCountryEn As Short = 38
    Const CellBNotesEn As Short = 39
    Const CellBCpuntyEn As Short = 40
    '---------------------------------------------------------------
    '--For Shipping Address
    '---------------------------------------------------------------
    Const CellSAddr1En As Short = 51
    Const CellSAddr2En As Integer = 52
    Const CellSAddr3En As Short = 53
    Const CellSAddr4En As Short = 54
    Const CellSAddr5En As Short = 55
    Const CellSCityEn As Short = 56
    Const CellSStateEn As Short = 57
    Const CellSZipEn As Short = 58
    Const CellSCountryEn As Short = 59
    Const CellSNotesEn As Short = 60
    Const CellSCpuntyEn As Short = 61
    '---------------------------------------------------------------
    '--For Transaction: Deposit, Check, Payment, Credit
    '---------------------------------------------------------------
    Const CellRefNoEn As Short = 70
    Const CellDateEn As Integer = 71
    Const CellFree1En As Short = 72
    Const CellDueDateEn As Short = 73
    Const CellPONumEn As Short = 74

End Class
