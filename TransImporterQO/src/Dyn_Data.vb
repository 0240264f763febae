' Exposes one Boolean option, CreateModules, with Category and Description attributes so a
' property grid can group and describe it.
#Region "Imports"

Imports Microsoft.VisualBasic

Imports System.Text.RegularExpressions   ' used in MatchStr()
Imports System.ComponentModel


#End Region

#Region " Class Properties Attributes "
Public Class Dyn_Data
    <Category("Options"), _
    Description("Create code modules, forms, and classes from GP smartlists.")> _
    Public Property CreateModules() As Boolean
        Get
            Return mCreateModules
        End Get
        Set(ByVal value As Boolean)
            mCreateModules = value
        End Set
    End Property
    ''' <summary>
    ''' Backing field, so the option is off until it is set.
    ''' </summary>
    Private mCreateModules As Boolean = False

   
End Class
#End Region
