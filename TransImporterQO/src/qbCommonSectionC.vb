Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.Exception
Imports Intuit.Ipp.Security

Imports MiscSupport
Module qbCommonSectionC
    ''' <summary>
    ''' WithEvents makes any Handles clause follow each new instance assigned here; qbCommonOAuth2
    ''' declares the same name, so references from other modules must qualify it.
    ''' </summary>
    Public WithEvents oauthValidator As OAuth2RequestValidator

    Public rc As Integer
    Public QuickReference As String
    Public mydebug As Boolean = False


    Public SaveOutProgStatsTmr As Integer = 5000

 
End Module
