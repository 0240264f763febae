' Part of the stand-in for the sign-in relay, written for this project: the names that the program's
' StringCipher.vb (compiled in as is) uses beside its cipher. The relay keeps no log of them.
Module ErrorHandling
    Public WhereAT As String
    Public MyTesting As Boolean
    Public InCntWorkingOn As Integer
    Public TheName As String

    Sub fnDebug(ParamArray pArgs() As Object)
    End Sub

    Sub DoErrorsNoReturn(ParamArray pArgs() As Object)
    End Sub
End Module
