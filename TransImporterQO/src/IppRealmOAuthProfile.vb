''' <summary>
''' Holds one realm's OAuth access token, secret, realm id, data source and expiry time as a plain
''' serializable record. Each property reads and writes its own backing field with no checks, so
''' empty or Nothing values pass through unchanged.
''' </summary>
<Serializable()> _
Public Class IppRealmOAuthProfile

    Public Sub New()
    End Sub

    ''' <summary>
    ''' With the Serializable attribute these private fields form the stored shape, so renaming or
    ''' retyping them changes what serialized profiles contain.
    ''' </summary>
    Private m_accessToken As String
    Private m_accessSecret As String
    Private m_realmId As String
    Private m_dataSource As String
    ''' <summary>
    ''' As a DateTime this is never Nothing; an unset profile holds DateTime.MinValue.
    ''' </summary>
    Private m_expirationDateTime As DateTime

    Public Property accessToken() As String
        Get
            Return m_accessToken
        End Get
        Set(ByVal value As String)
            m_accessToken = value
        End Set
    End Property

    Public Property accessSecret() As String
        Get
            Return m_accessSecret
        End Get
        Set(ByVal value As String)
            m_accessSecret = value
        End Set
    End Property

    Public Property realmId() As String
        Get
            Return m_realmId
        End Get
        Set(ByVal value As String)
            m_realmId = value
        End Set
    End Property

    Public Property dataSource() As String
        Get
            Return m_dataSource
        End Get
        Set(ByVal value As String)
            m_dataSource = value
        End Set
    End Property

    Public Property expirationDateTime() As DateTime
        Get
            Return m_expirationDateTime
        End Get
        Set(ByVal value As DateTime)
            m_expirationDateTime = value
        End Set
    End Property

End Class
