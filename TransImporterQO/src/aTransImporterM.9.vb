' Keeps the import's find/replace lookup tables in module-level arrays and provides three routines
' around them. Each table is a pair of parallel find and replacement arrays plus a count of filled
' rows. GetReplacementFiles fills the tables picked in the settings list through GetReplFile and
' stops at the first failure. For the item table it also makes sure each replacement item is held
' in the QuickBooks Online item cache, querying for those that are missing. RepUpdateFile writes
' one table back out as tab-separated find and replacement pairs. GetCCDate stands apart from the
' tables and normalises a card expiry value to MMYY.
Imports Microsoft.VisualBasic.Compatibility
Imports System.IO


Imports Intuit.Ipp.Core
Imports Intuit.Ipp.LinqExtender
Imports Intuit.Ipp.QueryFilter
Imports Intuit.Ipp.Security
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.Utility
Imports Intuit.Ipp.DataService
Imports Intuit.Ipp.Exception
Imports Intuit.Ipp.Diagnostics
Imports DevDefined.OAuth.Consumer
Imports DevDefined.OAuth.Framework
Imports System.Security.Cryptography.X509Certificates
Imports System.ServiceModel.Security.Tokens
Imports QBOAPIV3DT
Imports Newtonsoft.Json
Imports System.Security.Cryptography
Imports System.Web
Imports System.Reflection
Imports System.Management
Imports Microsoft.Win32

Module aTransImporterM
    ''' <summary>
    ''' Settings form whose checked list and check boxes decide which tables GetReplacementFiles
    ''' loads and whether items are queried, so it must be assigned before that function runs.
    ''' </summary>
    Public FormSettings As frmSettings

    Public ItemRepRec1 As String

    ''' <summary>
    ''' GetReplacementFiles sets this to each replacement item's ListID, or clears it when the row
    ''' has none, and passes it to the item query; being public, it keeps the last row's value after
    ''' the loop.
    ''' </summary>
    Public ThisItemListID As String

    ''' <summary>
    ''' Item table arrays are read over indexes 0 to RepItemNdx - 1; RepUpdateFile leaves out rows
    ''' whose RepItemTempAR flag is True.
    ''' </summary>
    Public RepItemFndAR As String()
    Public RepItemAR As String()
    Public RepItemTempAR As Boolean()
    Public RepItemNdx As Integer
    Public RepItemFFN As String
    Public RepItemRecsAR As String()
    Public RepItemListIDAR As String()
    Public RepItemQtyAR As String()
    Public RepItemCustTypeColPtr As Short

    ''' <summary>
    ''' Each remaining table is a find array, a replacement array and a row count, loaded when its
    ''' entry in the settings list is checked.
    ''' </summary>
    Public RepTermsFndAR As String()
    Public RepTermsRepAR As String()
    Public RepTermsNdx As Integer
    Public RepNameFndAR As String()
    Public RepNameRepAR As String()
    Public RepNameNdx As Integer
    Public RepCustomerNameFndAR As String()
    Public RepCustomerNameAR As String()
    Public RepCustomerNameNdx As Integer
    Public RepClassFndAR As String()
    Public RepClassAR As String()
    Public RepCLNdx As Integer
    Public RepLineClassFndAR As String()
    Public RepLineClassAR As String()
    Public RepLCNdx As Integer
    Public RepExpenseAccountFndAR As String()
    Public RepExpenseAccountRepAR As String()
    Public RepExpenseAccountNdx As Integer

    ''' <summary>
    ''' Writes the month and year parts to pToMo and pToYYYYY and returns MMYY; returns an empty
    ''' string for empty, malformed or expired input, and Nothing when a short date-like value does
    ''' not split into exactly two parts.
    ''' </summary>
    Public Function GetCCDate(ByRef pToMo As Object, ByRef pToYYYYY As Object, ByRef pFrom As Object) As String


        Dim n As Short = 0
        Dim S As String
        Dim InExpMo As String
        Dim InExpYr As String
        Dim WorkDate As String
        Dim WorkMo As String
        Dim WorkCurMo As String
        Dim WorkCurYr As String

        Dim frm = frmMain

        pToMo = ""
        pToYYYYY = ""

        ' A full date gives its month and four-digit year; a value of five characters or fewer,
        ' such as 12/25 if accepted as a date, is split on the slash into month 12 and year 2025
        ' and returns 1225.
        If IsDate(pFrom) Then
            If Len(pFrom) > 5 Then
                Dim r As Date = pFrom
                pToMo = VB6.Format(Month(r), "00")
                pToYYYYY = VB6.Format(Year(r), "0000")
            Else
                sAR = Split(pFrom, "/")
                sarCnt = UBound(sAR)

                If sarCnt <> 1 Then Exit Function
                pToMo = VB6.Format(Val(sAR(0)), "00")
                S = VB6.Format(Val(sAR(1)), "00")
                If Len(S) <> 4 Then S = "20" & S
                pToYYYYY = S
            End If
            GetCCDate = pToMo & Right(pToYYYYY, 2)
            Exit Function
        End If '  IsDate(pFrom)

        S = pFrom

        GetCCDate = ""
        If Len(S) = 0 Then Exit Function
        WorkDate = S

        WorkMo = ""
        ' Current year and month as two digits each, used only by the expiry check below.
        WorkCurYr = Right(Year(Today), 2)
        WorkCurMo = Month(Today)
        If Len(WorkCurMo) = 1 Then WorkCurMo = "0" & WorkCurMo

        Dim ExpAR As Object = Split(pFrom, "/")
        n = UBound(ExpAR)
        ' Three slash-separated parts are read as month/day/year, taking the last two characters
        ' of the third part as the year, and no expiry check is made.
        If n = 2 Then
            InExpYr = Right(ExpAR(n), 2)
            InExpMo = VB6.Format(Val(ExpAR(0)), "00")
            pToMo = InExpMo
            pToYYYYY = (InExpYr)
            GetCCDate = InExpMo & Right(InExpYr, 2)
            Exit Function
        End If
        
        ' Otherwise the value is read as MMYY or MYY with no separator, so 0927 and 927 both give
        ' month 09 and year 27.
        WorkMo = Right(S, 2)
        InExpYr = WorkMo
        If Len(S) = 3 Then
            S = "0" & Left(S, 1)
        Else
            S = Left(S, 2)

        End If
        InExpMo = S
        If Not IsNumeric(S) Or Not IsNumeric(WorkMo) Then

            pToMo = InExpMo
            pToYYYYY = InExpYr
            ' A month of -- skips validation and the expiry check and returns -- followed by the
            ' year.
            If S = "--" Then GoTo chkEmptyCC
            Msg = "Invalid CC Date (" & WorkDate & "& in rec#" & InCnt
            fnDebug(Msg, 5, False, True, True)
            Exit Function
        End If
        ' Comparing YYMM numbers orders expiries by time: 0927 becomes 2709 and is treated as
        ' expired only when the current YYMM is larger.
        Dim CardYear As Short = Val(Right(InExpYr, 2) & InExpMo)
        Dim CurYearMonth As Short = Val(WorkCurYr & WorkCurMo)
        pToMo = InExpMo
        pToYYYYY = InExpYr

        If CardYear < CurYearMonth Then
            Msg = "Credit Card Date Expired mo=" & InExpMo & " yr=" & InExpYr
            GetCCDate = ""
            fnDebug(Msg, 5, False, True, True)
            Exit Function
        End If
chkEmptyCC:
        pToMo = InExpMo
        pToYYYYY = InExpYr
        GetCCDate = InExpMo & Right(InExpYr, 2)
    End Function

    ''' <summary>
    ''' Loads each table checked in lstOptLookupRep (entries 4, 16, 2, 0, 1, 3 and 5, in that order)
    ''' through GetReplFile; returns True only if every load succeeds, otherwise False with the
    ''' cause in pOutReason.
    ''' </summary>
    Public Function GetReplacementFiles(Optional ByRef pOutReason As String = "") As Boolean

        Dim n As Short
        Dim QBOItem As Object
        Dim QBOWd As Intuit.Ipp.Data.Item
        Dim QBOItemType As Intuit.Ipp.Data.ItemTypeEnum
        Dim NotFoundItems As String
        Dim retb As Boolean


        Dim ItemNdx As Integer
        Dim ItemIdx As Integer
        Dim Cnt As Integer = 0
        Dim ItemName As String = ""
        Dim More As String = ""
        Dim LkupDir() As String


        On Error GoTo Err_

        fnDebug("Get Replacement Files Entered ", 5, False, True, True)


        If FormSettings.lstOptLookupRep.GetItemChecked(4) Then
            If Not GetReplFile("Name", RepNameFndAR, RepNameRepAR, RepNameNdx, 0, Nothing, Nothing, "", Nothing, "", Nothing, Nothing, pOutReason) Then GoTo Xit
        End If

        If FormSettings.lstOptLookupRep.GetItemChecked(16) Then
            If Not GetReplFile("Terms", RepTermsFndAR, RepTermsRepAR, RepTermsNdx, 0, Nothing, Nothing, "", Nothing, "", Nothing, Nothing, pOutReason) Then GoTo Xit
        End If

        RepItemCustTypeColPtr = -33

        If FormSettings.lstOptLookupRep.GetItemChecked(2) Then
            If Not GetReplFile("Item", RepItemFndAR, RepItemAR, RepItemNdx, 0, RepItemQtyAR, RepItemTempAR, RepItemFFN, RepItemRecsAR, ItemRepRec1, RepItemListIDAR, Nothing, pOutReason) Then GoTo Xit
            ItemIdx = 0
            ReDim LkupDir(RepItemNdx)

            ' Blank names are skipped; rows without a ListID are also skipped when their
            ' upper-cased name is already in ItemXFNAR, while rows with a ListID bypass that name
            ' check and pass their ListID to the query.
            For ItemNdx = 0 To RepItemNdx - 1
                ItemName = UCase(RepItemAR(ItemNdx))
                If ItemName = "" Then GoTo chkregzbetc1
                If RepItemListIDAR(ItemNdx) = "" Then
                    ThisItemListID = ""
                    For Cnt = 0 To QBAPIV3Cl.ItemXndx - 1
                        If ItemName = UCase(QBAPIV3Cl.ItemXFNAR(Cnt)) Then GoTo chkregzbetc1
                    Next
                Else
                    ThisItemListID = RepItemListIDAR(ItemNdx)

                End If


                ' With chkItemRepNoQuery checked the item table is still loaded, but no item is
                ' looked up.
                If FormSettings.chkItemRepNoQuery.Checked = False Then

                    If ItemNdx = 0 Then
                        ItemIdx = 0
                        ReDim LkupDir(RepItemNdx)
                    End If
                    ' LkupDir holds the ItemIdx upper-cased names already looked up in this call,
                    ' so a repeated replacement name is looked up only once.
                    For Cnt = 0 To ItemIdx - 1
                        If ItemName = LkupDir(Cnt) Then GoTo chkregzbetc1
                    Next

                    LkupDir(Cnt) = ItemName
                    ItemIdx += 1

                    L = QBAPIV3Cl.GetThisItemNdx(RepItemAR(ItemNdx), -4, "", False, Nothing, Nothing, Nothing, False, Nothing, False, False, True, "", -9, "", "", "", 0, False, False, False, "", False, "", Nothing, "")
                    If L >= 0 Then
                        GoTo chkregzbetc1
                    End If

                    ' n counts only items that reach the query, so the progress label updates
                    ' every 100th query rather than every 100th row.
                    n += 1
                    If n >= 100 Then
                        n = 0
                        FormSettings.lblMsg.Text = "Get Replacment items from QuickBooks for " & RepItemAR(ItemNdx) & " " & Format(ItemNdx, "#,###,##0") & " out of " & Format(RepItemNdx, "#,###,##")
                        FormSettings.lblMsg.Refresh()
                    End If
                    ' Queries active items for the replacement name with ThisItemListID passed
                    ' along; on success the item is added to the cache under its fully qualified
                    ' name, falling back to its plain name.
                    retb = qbCommonQBOV3.aQBCom.ItemQuerySub(RepItemAR(ItemNdx), QBOAPIV3DT.QBCommonCL.ENActiveStatus.eActiveOnly,
                            "", "", "", "", -9, "", Nothing, ThisItemListID, False, True, 100, "", QBOItem, QBOWd, QBOItemType,
                            False, "", "", Nothing, True, "", "", -4, True, -5, "", "", Nothing, Nothing, Nothing, -33, Nothing, Nothing,
                            False, 0, False, False, "", True, False, False, Nothing, False, pOutReason)
                    If retb Then
                        ItemName = ""
                        If QBOItemType <> 7 Then
                            ' QBOItem is late-bound, so reading FullyQualifiedName runs under
                            ' Resume Next; if that fails ItemName stays empty and Name is read
                            ' instead.
                            On Error Resume Next
                            QBAPIV3Cl.QBGetVal(QBOItem.FullyQualifiedName, ItemName, False, True, False)
                        End If
                        On Error GoTo Err_
                        If ItemName = "" Then
                            QBAPIV3Cl.QBGetVal(QBOItem.Name, ItemName, False, True, False)
                        End If
                        QBAPIV3Cl.AddItemToARandCollection(ItemName, QBOWd, QBOItemType, Nothing, -9999, False, Nothing, False, "")
                    Else
                        More = ""
                        If RepItemListIDAR(ItemNdx) <> "" Then
                            More = " by ListID " & RepItemListIDAR(ItemNdx)
                        End If
                        ' Misses are collected with their 1-based table row and any ListID used,
                        ' then logged once after the loop.
                        NotFoundItems = NotFoundItems & RepItemAR(ItemNdx) & More & ", Rep Rec#" & (ItemNdx + 1) & "; "
                    End If
                End If


chkregzbetc1:
            Next
            If NotFoundItems <> "" Then fnDebug("Replacement items not found: " & NotFoundItems, 5, False, True, True)
        End If
chkregzbetc2:

        ' These tables load after the item pass, so a failure here leaves the item cache as
        ' already filled above.
        If FormSettings.lstOptLookupRep.GetItemChecked(0) Then
            If Not GetReplFile("Class", RepClassFndAR, RepClassAR, RepCLNdx, 0, Nothing, Nothing, "", Nothing, "", Nothing, Nothing, pOutReason) Then GoTo Xit
        End If
        If FormSettings.lstOptLookupRep.GetItemChecked(1) Then
            If Not GetReplFile("LineClass", RepLineClassFndAR, RepLineClassAR, RepLCNdx, 0, Nothing, Nothing, "", Nothing, "", Nothing, Nothing, pOutReason) Then GoTo Xit
        End If
        If FormSettings.lstOptLookupRep.GetItemChecked(3) Then
            If Not GetReplFile("ExpenseAccount", RepExpenseAccountFndAR, RepExpenseAccountRepAR, RepExpenseAccountNdx, 0, Nothing, Nothing, "", Nothing, "", Nothing, Nothing, pOutReason) Then GoTo Xit
        End If
        If FormSettings.lstOptLookupRep.GetItemChecked(5) Then
            If Not GetReplFile("CustomerName", RepCustomerNameFndAR, RepCustomerNameAR, RepCustomerNameNdx, 0, Nothing, Nothing, "", Nothing, "", Nothing, Nothing, pOutReason) Then GoTo Xit
        End If

        GetReplacementFiles = True
Xit:
        fnDebug("Get Replacement Files Exit " & GetReplacementFiles & ", Reason=" & pOutReason, 5, False, True, True)
        Exit Function
Err_:
        ' Records the error in pOutReason; under MyTesting execution stops and retries the failing
        ' line, otherwise the error is reported and the function leaves through Xit returning
        ' False.
        Ern = Err.Number
        Erd = Err.Description
        pOutReason = "Get Repl Files err=" & Ern & " " & Erd
        If MyTesting Then
            Stop
            Resume
        End If
        DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & vbTab & vbTab & vbTab & pOutReason, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, False, Nothing)
        Resume Xit

    End Function '  GetReplacementFiles

    ''' <summary>
    ''' Rewrites pRepTabName with one find TAB replacement TAB line per row whose pTempAR flag is
    ''' False, preceded by pRec1 when set; returns True when written or when chkRepTabsDontUpdate
    ''' suppresses writing, and False for an empty file name or an unretried error.
    ''' </summary>
    Public Function RepUpdateFile(ByRef pFtype As String, ByRef pFndAR() As String, ByRef pRepAR() As String, ByRef pNdx As Integer, Optional ByRef pMaxLen As Short = 0, Optional ByRef pTab3AR As Object = Nothing, Optional ByRef pTempAR As Object = Nothing, Optional ByRef pRepTabName As String = "", Optional ByRef pOpenHow As String = "Append", Optional ByRef pRec1 As String = "") As Boolean


        Dim FNx As Integer
        Dim FF As Short

        Dim Cnt As Integer = 0

        On Error GoTo Err_

        If frmSpecial.chkRepTabsDontUpdate.Checked = True Then
            RepUpdateFile = True
            Exit Function
        End If

        If pRepTabName = "" Then Exit Function

        Dim frm = frmMain

        fnDebug("Put Repl File Entry " & pRepTabName & " " & pOpenHow, 5, False, True, True)

        Dim nl As String
        FF = 0
        For FNx = 0 To pNdx - 1


            ' The file is opened only at the first row to write, so when every row is flagged the
            ' existing file is left untouched; OpenMode.Output replaces any earlier content.
            If Not pTempAR(FNx) Then
                nl = pFndAR(FNx) & vbTab & pRepAR(FNx) & vbTab
                If Cnt = 0 Then
                    FF = FreeFile()
                    FileOpen(FF, pRepTabName, OpenMode.Output)
                    If Not pRec1 = "" Then
                        PrintLine(FF, pRec1)
                        Cnt += 1
                    End If
                End If
                PrintLine(FF, nl)
                Cnt += 1
            End If
        Next
        ' FF stays 0 unless a file was opened, because FreeFile numbers start at 1.
        If FF Then FileClose(FF)
        ' FNx equals pNdx after the loop, so the logged count includes skipped rows.
        fnDebug("Put Repl File Exit " & pRepTabName & ", cnt=" & FNx, 5, False, True, True)

        Return True
Err_:
        Ern = Err.Number
        Erd = Err.Description
        If MyTesting Then
            Stop
            Resume
        End If

        ' Error 75 is the runtime's path/file access error; YES resumes at the failing statement
        ' to try again, and NO calls CloseEnd.
        If Ern = 75 Then
            retB = MsgBox("The files is being locked by another process. Release it then hit YES" & vbCrLf & pRepTabName, vbYesNo)
            If retB = vbNo Then
                CloseEnd()
            End If
            Resume
        End If
        ' Closes any opened file before reporting, after which the function ends returning False.
        If FF Then FileClose(FF)
        Msg = "Put Repl File err=" & Ern & " " & Erd
        DoErrorsNoReturn(Msg, "CRITICAL" & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, True, False, Nothing)
    End Function

End Module
