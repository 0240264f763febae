Imports System.Web

Imports MiscSupport
Imports System.Web.Script.Serialization
Imports Microsoft.VisualBasic.FileIO
Module qbCommonSectionA

    ''' <summary>
    ''' As a public module field it is visible project-wide without qualification and holds 0 until
    ''' something assigns it.
    ''' </summary>
    Public LastModuleVar As Integer
End Module
