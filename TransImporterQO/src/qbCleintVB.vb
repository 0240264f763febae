Imports System.Net.NetworkInformation

Imports Microsoft.VisualBasic
Imports System.Security.Cryptography
Imports System.Text

Imports System.Management
Imports Microsoft.Win32
Imports System.Security

Imports System.Text.RegularExpressions   ' used in MatchStr()
''' <summary>
''' Declares no members, so this module adds no state or behaviour to the project.
''' </summary>
Module qbCleintVB
 
End Module
