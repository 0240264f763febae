' Holds module-wide QuickBooks Online state used by other modules: connect URL, re-authorization
' flag, company lists and last call time.
Imports RestSharp
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.QueryFilter
Imports Intuit.Ipp.Exception
Imports Intuit.Ipp.LinkedService
Imports Intuit.Ipp.DataService

Imports System.Web

Module qbCommonQBOV3
    Public QBConnectURL As String = ""
        Public QBUserReAuthRequested As Boolean
        ''' <summary>
        ''' TestIfRefreshRequired looks for this exact text in exception messages to spot a 401
        ''' reply.
        ''' </summary>
        Public QBUnauthorizedCon As String = "The remote server returned an error: (401) Unauthorized."
    Public _CoInfoCompany As CompanyInfo
    Public _ValidAccountProfile As New List(Of Intuit.Ipp.LinkedService.QBOAuth2User)
    Public _ValidQBOCompany As List(Of Intuit.Ipp.Data.Company)
    Public _ValidCompanies As List(Of Intuit.Ipp.Data.CompanyInfo)
    Public LastCallTime As DateTime
    End Module
