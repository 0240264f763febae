Imports RestSharp
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.QueryFilter
Imports Intuit.Ipp.Exception
Imports Intuit.Ipp.LinkedService
Imports Intuit.Ipp.DataService

Imports System.Web

Module qbCommonQBOV3
    ''' <summary>
    ''' Sent as the appNo query value on every relay request.
    ''' </summary>
    Public OAuth2AppNo As String = "13"
    Public QBCompanySelectedFromForm As String
    Public QBConnectURL As String = ""
        Public QBUserReAuthRequested As Boolean
        ''' <summary>
        ''' Compared as a substring of exception text, so it must match the framework's message
        ''' wording exactly.
        ''' </summary>
        Public QBUnauthorizedCon As String = "The remote server returned an error: (401) Unauthorized."
    Public _CoInfoCompany As CompanyInfo
    Public _ValidAccountProfile As New List(Of Intuit.Ipp.LinkedService.QBOAuth2User)
    Public _ValidQBOCompany As List(Of Intuit.Ipp.Data.Company)
    Public _ValidCompanies As List(Of Intuit.Ipp.Data.CompanyInfo)
    Public LastCallTime As DateTime
    ''' <summary>
    ''' The current company's tokens. UnMakeSData replaces this object, and RefreshTokens copies its
    ''' fields into the API helpers.
    ''' </summary>
    Public _ippRealmOAuthProfile As IppRealmOAuthProfile
    Public TheContext As ServiceContext
    Public TheDataService As DataService
    End Module
