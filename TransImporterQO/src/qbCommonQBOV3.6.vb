' Decides whether an account, given by name or number, is an Accounts Receivable or Accounts
' Payable account by scanning the shared QBAPIV3Cl.AccountCollection. Each function uppercases its
' input and compares it with uppercased account fields. Each returns False when the collection is
' Nothing, so it must be loaded before any call. IsARorAP, ISAR and ISAP also compare account
' numbers when PreferencesRet turns them on. IsItAR and IsItAP pass a fixed type to IsItARorAP,
' which matches fully qualified names only and hands back the matched account and its type through
' ByRef arguments.
#Region "Imports"
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.Security

Imports System.IO
Imports System.Reflection

Imports QBOAPIV3DT
Imports QBOAPIV3DT.QBAPIV3Cl
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.FileIO

Imports TransImporterQO.QBOAPIV3CL
Imports Appl
Imports System.Drawing
Imports Intuit.Ipp.QueryFilter
Imports DevDefined.OAuth.Framework
Imports OAuthAppLib._OAuthCommonV2QBOv3
Imports Newtonsoft.Json
Imports System.Management
Imports System.Net.Mail
Imports Intuit.Ipp.Exception
Imports RestSharp
Imports System.Web

Imports System.Web.UI.WebControls.WebControl
Imports System.Runtime.InteropServices
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Security.AccessControl

Imports System.Security.Principal
Imports TransImporterQO.qbCommonQBOV3
Imports System.Diagnostics.CodeAnalysis
#End Region

Partial Module qbCommonQBOV3

    ''' <summary>
    ''' Returns True on the first account whose number or FullyQualifiedName equals pAccnt and whose
    ''' type is AR or AP. pOutWhichAbv is written only on that hit, so on a miss it keeps the
    ''' caller's value. pOutWhich receives the type name of any name match, even one that is not AR
    ''' or AP. Because the scan then continues, a later match can overwrite it.
    ''' </summary>
    Public Function IsARorAP(pAccnt As String, ByRef pOutWhichAbv As String, Optional ByRef pOutWhich As String = "", Optional pUseNoOnly As Boolean = False) As Boolean
        Dim L1 As Integer, I As Integer
        Dim bItsARorAP As Boolean, bIsAcctNoUsed As Boolean, sPayEntitySav As String
        Dim GotIt As Boolean, sAlternate2 As String, sWhich As String, sAccntAcctNum As String, sAccntFQN As String
        Dim NDEx As Integer, sAccnt As String

        'use default if not passed
        sAccnt = UCase(pAccnt) : bItsARorAP = False : bIsAcctNoUsed = False : IsARorAP = False
        GotIt = False : NDEx = 0
        L1 = 0 : I = 0 : sWhich = "" : sAccntAcctNum = "" : sAccntFQN = ""
        If QBAPIV3Cl.AccountCollection Is Nothing Then GoTo zExit
        If QBAPIV3Cl.AccountCollection.Count = 0 Then GoTo zExit
        ' Account numbers are compared only when DoingQBOE is off and PreferencesRet and its
        ' AccountingInfoPrefs both exist. Otherwise bIsAcctNoUsed stays False and only names are
        ' compared.
        If Not DoingQBOE Then
            If PreferencesRet Is Nothing Then GoTo GoTryIt
            If PreferencesRet.AccountingInfoPrefs Is Nothing Then GoTo GoTryIt
            bIsAcctNoUsed = PreferencesRet.AccountingInfoPrefs.UseAccountNumbers
        End If
GoTryIt:
        ' CommonM.L4 is reset here and counted up after each non-hit. On an AR/AP hit it holds the
        ' zero-based position of that account; otherwise it ends equal to the collection count. An
        ' empty or missing collection exits before this reset, so L4 keeps its old value.
        CommonM.L4 = 0

        For Each AccountRet In QBAPIV3Cl.AccountCollection

            'get correct name (name or num used)
            If bIsAcctNoUsed Then
                Call QBGetVal(AccountRet.AcctNum, sAccntAcctNum, False, False, False)
                ' An account with no number gets a dash placeholder instead of an empty string.
                ' Without it, an empty pAccnt would match every unnumbered account.
                If sAccntAcctNum = "" Then sAccntAcctNum = "----------------------------------------------------------------------"
            Else
                sAccntAcctNum = "----------------------------------------------------------------------"
            End If

            sAccntFQN = UCase(AccountRet.FullyQualifiedName)
            If sAccntFQN.ToUpper.StartsWith("ACCOUNTS PAYABL") OrElse AccountRet.AccountType = AccountTypeEnum.AccountsPayable Then
                L1 = L1
            End If
            ' The name side uses FullyQualifiedName, so a subaccount must be passed by its full
            ' path rather than its short name.
            If sAccnt = sAccntAcctNum OrElse sAccnt = sAccntFQN Then ' name matches input something 
                pOutWhich = AccountRet.AccountType.ToString
                If AccountRet.AccountType = AccountTypeEnum.AccountsReceivable Then 'AR
                    bItsARorAP = True : pOutWhichAbv = "AR" : GoTo zExit
                End If
                If AccountRet.AccountType = AccountTypeEnum.AccountsPayable Then 'AP
                    bItsARorAP = True : pOutWhichAbv = "AP" : GoTo zExit
                End If
            End If
            CommonM.L4 = CommonM.L4 + 1
        Next AccountRet
zExit:
        Return bItsARorAP
    End Function
    ''' <summary>
    ''' Uses the short Name rather than FullyQualifiedName. A match whose type is not
    ''' AccountsReceivable is skipped and the scan goes on, so True means some matching account is
    ''' AR.
    ''' </summary>
    Public Function ISAR(pAccnt As String) As Boolean
        Dim iii As Boolean, kk As Integer, sAcct As String, i As Integer
        Dim bIsAcctNoUsed As Boolean, sAccntAcctNum As String
        'default if not passed
        ISAR = False
        sAcct = UCase(pAccnt) : iii = False : kk = 0 : i = 0
        If QBAPIV3Cl.AccountCollection Is Nothing Then GoTo zExit
        If QBAPIV3Cl.AccountCollection.Count = 0 Then GoTo zExit

        ' These are the same preference conditions as in IsARorAP, written as nested Ifs instead
        ' of GoTo.
        If Not DoingQBOE And Not PreferencesRet Is Nothing Then
            If Not PreferencesRet.AccountingInfoPrefs Is Nothing Then
                bIsAcctNoUsed = PreferencesRet.AccountingInfoPrefs.UseAccountNumbers
            End If
        End If
        sAcct = UCase(pAccnt)
        For Each AccountRet In QBAPIV3Cl.AccountCollection

            'get correct name (name or num used)
            If bIsAcctNoUsed Then
                Call QBGetVal(AccountRet.AcctNum, sAccntAcctNum, False, False, False)
                If sAccntAcctNum = "" Then sAccntAcctNum = "----------------------------------------------------------------------"
            Else
                sAccntAcctNum = "----------------------------------------------------------------------"
            End If

            If sAcct = sAccntAcctNum Or sAcct = UCase(AccountRet.Name) Then
                If AccountRet.AccountType = AccountTypeEnum.AccountsReceivable Then 'AR 
                    iii = True : GoTo zExit
                End If
            End If
        Next AccountRet
zExit:
        Return iii
    End Function
    ''' <summary>
    ''' Mirrors ISAR, but only an AccountsPayable type returns True.
    ''' </summary>
    Public Function ISAP(pAccnt As String) As Boolean
        Dim iii As Boolean, kk As Integer, sAcct As String, i As Integer
        Dim bIsAcctNoUsed As Boolean, sAccntAcctNum As String
        'default if not passed
        ISAP = False
        sAcct = UCase(pAccnt) : iii = False : kk = 0 : i = 0
        If QBAPIV3Cl.AccountCollection Is Nothing Then GoTo zExit
        If QBAPIV3Cl.AccountCollection.Count = 0 Then GoTo zExit
        If Not DoingQBOE Then
            If PreferencesRet Is Nothing Then GoTo GoTryIt
            If PreferencesRet.AccountingInfoPrefs Is Nothing Then GoTo GoTryIt
            bIsAcctNoUsed = PreferencesRet.AccountingInfoPrefs.UseAccountNumbers
        End If
GoTryIt:
        sAcct = UCase(pAccnt)

        For Each AccountRet In QBAPIV3Cl.AccountCollection

            'get correct name (name or num used)
            If bIsAcctNoUsed Then
                Call QBGetVal(AccountRet.AcctNum, sAccntAcctNum, False, False, False)
                If sAccntAcctNum = "" Then sAccntAcctNum = "----------------------------------------------------------------------"
            Else
                sAccntAcctNum = "----------------------------------------------------------------------"
            End If

            If sAcct = sAccntAcctNum Or sAcct = UCase(AccountRet.Name) Then
                If AccountRet.AccountType = AccountTypeEnum.AccountsPayable Then 'AP
                    iii = True : GoTo zExit
                End If
            End If
        Next AccountRet
zExit:
        Return iii
    End Function
    ''' <summary>
    ''' AccountsReceivable is always passed to IsItARorAP, whatever pWhich holds; IsItAP below
    ''' passes AccountsPayable the same way.
    ''' </summary>
    Public Function IsItAR(pAccnt As String, pWhich As AccountTypeEnum, Optional ByRef pOutWhichStr As String = "", Optional ByRef pOutWhichType As AccountTypeEnum = -1, Optional ByRef pOutAccountRet As Account = Nothing) As Boolean
        Return IsItARorAP(pAccnt, AccountTypeEnum.AccountsReceivable, pOutWhichStr, pOutWhichType, pOutAccountRet)
    End Function
    Public Function IsItAP(pAccnt As String, pWhich As AccountTypeEnum, Optional ByRef pOutWhichStr As String = "", Optional ByRef pOutWhichType As AccountTypeEnum = -1, Optional ByRef pOutAccountRet As Account = Nothing) As Boolean
        Return IsItARorAP(pAccnt, AccountTypeEnum.AccountsPayable, pOutWhichStr, pOutWhichType, pOutAccountRet)
    End Function
    ''' <summary>
    ''' pOutWhichStr and pOutWhichType are set only on a name match, so on a miss they keep the
    ''' caller's values (-1 by default for the type).
    ''' </summary>
    Public Function IsItARorAP(pAccnt As String, pWhich As AccountTypeEnum, Optional ByRef pOutWhichStr As String = "", Optional ByRef pOutWhichType As AccountTypeEnum = -1, Optional ByRef pOutAccountRet As Account = Nothing) As Boolean
        Dim sName As String, I As Integer, L1 As Integer

        sName = "" : L1 = 0 : I = 0
        If QBAPIV3Cl.AccountCollection Is Nothing Then GoTo zExit
        ' The ByRef pOutAccountRet serves as the loop variable. When the function leaves through
        ' zExit after a name match, the caller gets the matched Account back in it.
        For Each pOutAccountRet In QBAPIV3Cl.AccountCollection
            If pOutAccountRet.FullyQualifiedName.ToUpper.StartsWith("ACCOUNTS PAY") OrElse pOutAccountRet.AccountType = AccountTypeEnum.AccountsPayable OrElse pOutAccountRet.AccountType = AccountTypeEnum.AccountsReceivable Then
                L1 = L1
            End If
            sName = pOutAccountRet.FullyQualifiedName.ToUpper
            If UCase(pAccnt) = sName Then ' name matches input something 
                pOutWhichStr = pOutAccountRet.AccountType.ToString : pOutWhichType = pOutAccountRet.AccountType
                If pWhich = pOutWhichType Then 'it's a match 
                    IsItARorAP = True
                End If
                If pWhich >= 0 OrElse (pOutWhichType <> AccountTypeEnum.AccountsReceivable AndAlso pOutWhichType <> AccountTypeEnum.AccountsPayable) Then GoTo zExit '>1 account if pwhich<0 above 
                If pOutWhichType = AccountTypeEnum.AccountsReceivable OrElse pOutWhichType = AccountTypeEnum.AccountsPayable Then
                    IsItARorAP = True : GoTo zExit
                End If
            End If
            I = I + 1
        Next pOutAccountRet
zExit:
        Return IsItARorAP
    End Function

End Module
