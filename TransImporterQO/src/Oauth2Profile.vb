''' <summary>
''' A plain data holder that pairs a realm id and a company name with an sData string. Each property
''' reads and writes its backing field directly, with no checks, so any value is stored and returned
''' exactly as given.
''' </summary>
Public Class Oauth2Profile
    Private _Realmid As String
    Private _CompanyName As String
    Private _sData As String

    Public Property Realmid As String
        Get
            Return _Realmid
        End Get
        Set(value As String)
            _Realmid = value
        End Set
    End Property

    Public Property CompanyName As String
        Get
            Return _CompanyName
        End Get
        Set(value As String)
            _CompanyName = value
        End Set
    End Property

    Public Property sData As String
        Get
            Return _sData
        End Get
        Set(value As String)
            _sData = value
        End Set
    End Property
End Class
