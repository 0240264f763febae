' Fills Windows Forms combo boxes with QuickBooks Online vendor and account names, turns a combo's
' column-letter text into a column number, and opens a renewal payment page in the default
' handler. The two list routines work the same way: they clear every target combo down to one
' blank entry, query through qbCommonQBOV3.aQBCom, and then copy results from the shared QBAPIV3Cl
' collections and arrays. Most routines trap errors with On Error. Under MyTesting the handler
' breaks into the debugger; otherwise it shows a Yes/No prompt and resumes at Done, where the exit
' result is logged.
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.VisualBasic.FileIO
Imports DevDefined.OAuth.Framework
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Net.Mail
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.QueryFilter
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Exception
Imports Intuit.Ipp.Security
Imports DevDefined.OAuth.Consumer
Imports DevDefined.OAuth.Storage.Basic
Imports RestSharp
Imports System.Web
Imports Newtonsoft.Json
Imports QBOAPIV3DT
Partial Module aTransImporterM

#Region "GetVendorsPopulateCBOs"
    Function GetVendorsPopulateCBOs(pCBOListOf As List(Of ComboBox), Optional pForm As Form = Nothing _
                                    , Optional ByRef pOutReason As String = "") As Boolean
        Dim n As Integer
        On Error GoTo Err_Renamed
        Dim theForm As Object = My.Forms.frmMain
        If pForm IsNot Nothing Then theForm = pForm
        ' Status text goes to frmMain's lblMsg unless pForm is given; the form is late-bound, so
        ' any form with an lblMsg label works.
        fnDebug("Get Vendors Populate CBOs ", 5, False, True, True)
        theForm.lblMsg.Text = "Gettings vendors from QuickBooks"
        theForm.lblMsg.Refresh()
        QBAPIV3Cl.CheckVendorBounds(True, 0, 1000, -33, False, False, "")
        ' The vendor collection is emptied before the query, so old vendors are not left behind if
        ' the query returns fewer.
        CollectionClear(qbCommonQBOV3.VendorCollection, "")
        For Each CBO In pCBOListOf
            CBO.Items.Clear()
            CBO.Items.Add("")
        Next
        ' When txtIterationMax holds a positive number, the query is limited to that many
        ' iterations; otherwise the limit flag is False. The function returns True only when this
        ' query succeeds, and then every combo has been filled.
        If qbCommonQBOV3.aQBCom.VendorQuerySub("", "", "", True, qbCommonQBOV3.VendorCollection, Nothing,
                                               Val(FormSettingsBase.txtIterationMax.Text) > 0,
                                               CInt(Val(FormSettingsBase.txtIterationMax.Text)),
                                               "", "", "", "", Nothing, "", "", True, True, "", "", Nothing, pOutReason) Then
            For Each CBO In pCBOListOf
                ' Names are read from VendorNameAR up to VendorNdx, stopping at the first empty
                ' name. Each combo gets the same list and is left on the blank entry at index 0.
                For n = 0 To QBAPIV3Cl.VendorNdx
                    If Len(QBAPIV3Cl.VendorNameAR(n)) = 0 Then Exit For
                    CBO.Items.Add(QBAPIV3Cl.VendorNameAR(n))
                Next
                CBO.SelectedIndex = 0
            Next
            theForm.lblMsg.Text = "Gettings vendors from QuickBooks complete count=" &
                Format(qbCommonQBOV3.VendorCollection.Count, "#,###,##0")
            GetVendorsPopulateCBOs = True
        End If
Done:
        fnDebug("Get Vendors Populate CBOs exit " & GetVendorsPopulateCBOs & " " & pOutReason, 5, False, True, True)
        Exit Function
Err_Renamed:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Get Vendors and Populate2 CBO Err=" & CStr(Ern) & " hex(" & Hex(Ern) & ") " & Erd
        If MyTesting Then Stop : Resume
        ' These two error codes are only logged, with no prompt. Control then falls through to End
        ' Function, so the result stays False and the exit is not logged.
        If Ern = 1030 Or Ern = -2147220725 Then
            fnDebug(Msg, 5, False, True, True)
        Else
            DoErrorsNoReturnCancel(Msg, "ERROR" & vbTab & InCntWorkingOn & vbTab & vbTab & Msg,
                                   "Hit YES to continue, NO to terminate, Cancel to cancel operation",
                                   MsgBoxStyle.YesNo, 7, False, False, True, Nothing)
            Resume Done
        End If
    End Function
#End Region

#Region "PopulateAccountsInCBOs"
    Function PopulateAccountsInCBOs(pCBOAR As ComboBox(), Optional pCBOAccntTypesAR As AccountTypeEnum() = Nothing _
                                    , Optional pForm As Object = Nothing, Optional pActiveAll As Boolean = True _
                                    , Optional pDoQuery As Boolean = False, Optional ByRef pOutReason As String = "") As Boolean
        Dim activeStr As String
        Dim nameWidth As Integer
        On Error GoTo Err_Renamed
        Dim theForm As Object = My.Forms.frmMain
        If pForm IsNot Nothing Then theForm = pForm
        ' retB stays 0 when no prompt is shown, so only pDoQuery or a Yes answer leads to the
        ' account query below.
        retB = 0
        pOutReason = ""
        Dim n, padLen As Integer
        Dim typeStr, padStr, acctName, fullName As String
        Dim isActive As Boolean
        Dim acctType As AccountTypeEnum
        For n = 0 To pCBOAR.Length - 1
            pCBOAR(n).Items.Clear()
            pCBOAR(n).Items.Add("")
        Next
        If Not pDoQuery Then
            ' When the caller does not ask for a query and no accounts are loaded yet, the user is
            ' asked whether to fetch them. Answering No leaves the combos holding only the blank
            ' entry, and the function still returns True if the collection is not Nothing.
            If QBAPIV3Cl.AccountCollection Is Nothing OrElse QBAPIV3Cl.AccountCollection.Count = 0 Then
                Msg = "Is appears that the Accounts have not been retrieved from QuickBooks.  Do it now?"
                retB = MsgBox(Msg, MsgBoxStyle.YesNo)
            End If
        End If
        If pDoQuery OrElse retB = MsgBoxResult.Yes Then
            If Not qbCommonQBOV3.aQBCom.AccountQuerySub(Nothing, "", "", "",
                                                        "FullyQualifiedName,Name,Desc,AccountType,IsActive,ParentRef,ListID",
                                                        True, True, "", False, "", "", "true", pOutReason) Then
                ' If the query fails, the function exits with False and pOutReason carries the
                ' reason set by AccountQuerySub.
                GoTo Done
            End If
        End If
        If QBAPIV3Cl.AccountCollection Is Nothing Then GoTo Done
        ' The first pass only finds the longest full name, falling back to Name when
        ' FullyQualifiedName is empty. The second pass uses that width to line up the "~" before
        ' each type.
        For Each qbCommonQBOV3.AccountRet In QBAPIV3Cl.AccountCollection
            fullName = qbCommonQBOV3.AccountRet.FullyQualifiedName
            If fullName = "" Then fullName = qbCommonQBOV3.AccountRet.Name
            If Len(fullName) > nameWidth Then nameWidth = Len(fullName)
        Next
        For Each qbCommonQBOV3.AccountRet In QBAPIV3Cl.AccountCollection
            QBAPIV3Cl.QBGetVal(qbCommonQBOV3.AccountRet.Active, activeStr, False, False, False)
            acctName = qbCommonQBOV3.AccountRet.Name
            fullName = qbCommonQBOV3.AccountRet.FullyQualifiedName
            If fullName = "" Then fullName = acctName
            isActive = True
            ' isActive stays True only when QBGetVal leaves activeStr empty. With pActiveAll
            ' False, any account with a non-empty activeStr is skipped.
            CommonM.B = False
            If activeStr = "" Then CommonM.B = True
            If Not CommonM.B Then isActive = False
            If pActiveAll Or isActive Then
                acctType = qbCommonQBOV3.AccountRet.AccountType
                typeStr = qbCommonQBOV3.AccountRet.AccountType.ToString()
                ' Worked example: if the widest name is 20 characters, "Cash" gets 16 spaces, then
                ' 7 more spaces and "~", then the type name. The "~" therefore lands after column
                ' 27 in every entry.
                padLen = nameWidth - Len(fullName)
                If padLen < 0 Then padLen = 0
                padStr = Space(padLen) & "       ~"
                typeStr = padStr & typeStr
                For n = 0 To pCBOAR.Length - 1
                    ' With no type array, every combo gets every account and no selection is made.
                    ' With a type array, combo n only receives accounts whose type equals
                    ' pCBOAccntTypesAR(n), so that array must be at least as long as pCBOAR.
                    If pCBOAccntTypesAR Is Nothing OrElse pCBOAccntTypesAR.Length = 0 Then
                        pCBOAR(n).Items.Add(fullName & typeStr)
                    ElseIf acctType = pCBOAccntTypesAR(n) Then
                        pCBOAR(n).Items.Add(fullName & typeStr)
                        ' Only the first matching account is selected; later matches are added
                        ' without changing the selection.
                        If pCBOAR(n).SelectedIndex < 0 Then
                            pCBOAR(n).SelectedIndex = pCBOAR(n).Items.Count - 1
                        End If
                    End If
                Next
            End If
        Next
        PopulateAccountsInCBOs = True
Done:
        fnDebug("Populate Accounts In CBO Exit " & PopulateAccountsInCBOs & " " & pOutReason, 5, False, True, True)
        Exit Function
Err_Renamed:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Populate Accounts In CBO Err=" & CStr(Ern) & " hex(" & Hex(Ern) & ") " & Erd
        If MyTesting Then Stop : Resume
        If Ern = 1030 Or Ern = -2147220725 Then
            fnDebug(Msg, 5, False, True, True)
        Else
            DoErrorsNoReturnCancel(Msg, "ERROR" & vbTab & InCntWorkingOn & vbTab & vbTab & Msg,
                                   "Hit YES to continue, NO to terminate, Cancel to cancel operation",
                                   MsgBoxStyle.YesNo, 7, False, False, True, Nothing)
            Resume Done
        End If
    End Function
#End Region

#Region "GetColNoFromCBONG"
    Function GetColNoFromCBONG(ByRef pColEn As Short, ByRef pCBOCOL As Object) As Short
        Dim colNo As Integer = 0
        On Error GoTo Err_Renamed
        ' The result is -1 when the combo text is empty, three or more characters long, or starts
        ' with a double quote. Only short text such as one or two column letters is passed to
        ' Col2Int.
        colNo = -1
        If pCBOCOL(pColEn).Text <> "" AndAlso Len(pCBOCOL(pColEn).Text) < 3 _
            AndAlso Left(pCBOCOL(pColEn).Text, 1) <> """" Then
            colNo = ExcelStuffM.Col2Int(pCBOCOL(pColEn).Text, Nothing, "", -9, "", 0, "")
        End If
        Return CShort(colNo)
Err_Renamed:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Get Col No From CBO=" & CStr(Ern) & " " & Erd
        ' Error 340 is an index error when the combo array has no element at pColEn. When WhereAT
        ' equals Ignore340Con it is only logged, and -3 is returned so callers can tell it apart
        ' from -1.
        If Ern = 340 AndAlso WhereAT = Ignore340Con Then
            fnDebug(Msg, 5, False, True, True)
            Return -3
            Resume Next
        End If
        If MyTesting Then Stop : Resume
        ' For any other error a Yes/No/Cancel prompt is shown. Execution then reaches End
        ' Function, which returns the default 0.
        DoErrorsNoReturnStdCancel(Msg, "CRITICAL" & vbTab & Msg,
                                  "Hit YES to continue, NO to terminate, Cancel to cancel operation",
                                  MsgBoxStyle.YesNoCancel, 7, False, False, True, 1, False, Nothing)
    End Function
#End Region

#Region "payForRenewal"
    Public Sub DoPayForRenewal(Optional ByRef pOutReason As String = "")
        ' Intent: Open this web page to pay for a renewal

        Dim myLevel As Integer = CommonM.thisPV
        Dim url = ""
        ' A level below 2 falls back to ProductDBPV and is then clamped to 0. The result indexes
        ' pvLevelsAR to choose the opt value in the query string.
        If myLevel < 2 Then myLevel = CommonM.ProductDBPV
        If myLevel < 0 Then myLevel = 0
        url = "http://www.renewals.example/ZenCart/index.php?main_page=product_info" _
            & "&cPath=77&products_id=" & ProdRenewalId & "&opt=" _
            & CommonM.pvLevelsAR(myLevel)

        ' The URL is passed to ShellExecute, which opens it with the system's default handler,
        ' using AaaTeXEXEPath as the working directory. The result is stored in CommonM.retB.
        CommonM.retB = ShellExecute(0, Nothing, url, Nothing, OSCommon.
                                       AaaTeXEXEPath, 1)

    End Sub


#End Region


#Region "AssemblyExpand"
    'pOutNewQtyStr as string, pOutNewPriceStr as string
    Function AssemblyExpand(ByRef pOutNewQtyStr As String, ByRef pOutNewPriceStr As String _
                            , Optional ByRef pOutReason As String = "") As Boolean

Done:
        fnDebug("Assembly Expand Exit " & AssemblyExpand & " " & pOutReason &
                " Item=" & qbCommonQBOV3.Item & " newPrice=" & pOutNewPriceStr & " new qty=" & pOutNewQtyStr,
                5, False, True, True)
        Exit Function
Err_Renamed:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Assembly Expand err=" & CStr(Ern) & " " & Erd
        If MyTesting Then Stop : Resume
        ' The error message is copied into pOutReason before the prompt, so the caller and the
        ' exit log at Done both see it.
        pOutReason = Msg

        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & Msg,
                         "Hit YES to continue, NO to terminate",
                         MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)

        Resume Done
    End Function

#End Region

#Region "GroupExpand"
    Function GroupExpand(Optional ByRef pOutNewQtyStr As String = "" _
            , Optional ByRef pOutNewPriceStr As String = "" _
         , Optional ByRef pOutReason As String = "") As Boolean
    End Function

#End Region


End Module
