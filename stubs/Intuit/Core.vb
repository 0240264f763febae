' A stand-in for the accounting service SDK's context, configuration, security, exception and linked-service types,
' written for this project. Only what the program and its service library use.
Namespace Intuit.Ipp.Core

    Public Enum IntuitServicesType
        QBO = 0
    End Enum

    ''' <summary>Which company (realm) the calls go to, with whose token, and the SDK settings.</summary>
    Partial Public Class ServiceContext
        Public Sub New(realmId As String, serviceType As IntuitServicesType, requestValidator As Global.Intuit.Ipp.Security.OAuth2RequestValidator)
            Me.RealmId = realmId
            Me.RequestValidator = requestValidator
            IppConfiguration = New Configuration.IppConfiguration()
        End Sub
        Public Property RealmId As String
        Public Property RequestValidator As Global.Intuit.Ipp.Security.OAuth2RequestValidator
        Public Property IppConfiguration As Configuration.IppConfiguration
    End Class

End Namespace

Namespace Intuit.Ipp.Core.Configuration

    Public Enum SerializationFormat
        Xml = 0
        Json = 1
        Custom = 2
    End Enum

    Partial Public Class IppConfiguration
        Public Property BaseUrl As New BaseUrl()
        Public Property Message As New Message()
    End Class

    Partial Public Class BaseUrl
        Public Property Qbo As String = "https://quickbooks.api.intuit.com/"
    End Class

    Partial Public Class Message
        Public Property Request As New Request()
        Public Property Response As New Response()
    End Class

    Partial Public Class Request
        Public Property SerializationFormat As SerializationFormat
    End Class

    Partial Public Class Response
        Public Property SerializationFormat As SerializationFormat
    End Class

End Namespace

Namespace Intuit.Ipp.Security

    ''' <summary>Carries the OAuth 2 access token of the signed-in company.</summary>
    Partial Public Class OAuth2RequestValidator
        Public Sub New(accessToken As String)
            Me.AccessToken = accessToken
        End Sub
        Public Property AccessToken As String
    End Class

End Namespace

Namespace Intuit.Ipp.Exception

    ''' <summary>A failed call to the service. Faults of the service carry a ValidationException with the error items as InnerException.</summary>
    Partial Public Class IdsException
        Inherits System.Exception
        Public Sub New()
        End Sub
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
        Public Sub New(message As String, innerException As System.Exception)
            MyBase.New(message, innerException)
        End Sub
        Public Sub New(message As String, errorCode As String, source As String, innerException As System.Exception)
            MyBase.New(message, innerException)
            Me.ErrorCode = errorCode
            Me.Source = source
        End Sub
        Public Property ErrorCode As String
    End Class

    ''' <summary>One error item of a fault: Message (e.g. "Duplicate Name Exists Error"), ErrorCode, Element, Detail.</summary>
    Partial Public Class IdsError
        Public Sub New(message As String, errorCode As String, element As String, detail As String)
            Me.Message = message
            Me.ErrorCode = errorCode
            Me.Element = element
            Me.Detail = detail
        End Sub
        Public ReadOnly Property Message As String
        Public ReadOnly Property ErrorCode As String
        Public ReadOnly Property Element As String
        Public ReadOnly Property Detail As String
    End Class

    Partial Public Class ValidationException
        Inherits IdsException
        Public Sub New(errors As IList(Of IdsError))
            MyBase.New("Validation Exception was thrown.")
            InnerExceptions = New System.Collections.ObjectModel.ReadOnlyCollection(Of IdsError)(errors)
        End Sub
        Public ReadOnly Property InnerExceptions As System.Collections.ObjectModel.ReadOnlyCollection(Of IdsError)
    End Class

End Namespace

Namespace Intuit.Ipp.LinkedService

    Partial Public Class QBOAuth2User
    End Class

End Namespace
