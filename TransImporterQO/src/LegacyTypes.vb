' Types that declarations of the program name but never use: the Excel account lookup value
' (frmMain.ExcelFileAccountIDDictionary), the company preferences (frmMain.QBPrefs) and the
' read direction of qbCommonSectionB's fill routines. They hold nothing.

Friend Class ExcelAcctInfo
End Class

Friend Class QBPrefsInfo
End Class

Public Class rd_Reading
End Class
