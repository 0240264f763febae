''' <summary>
''' Offers two worksheet-fill functions with identical signatures that fill nothing and only return
''' fixed integers.
''' </summary>
Module qbCommonSectionB

    ''' <summary>
    ''' With an empty body, VB returns the Integer default, so each call gives 0 whatever the
    ''' arguments.
    ''' </summary>
    Public Function Logical_FillWS(ByVal theFill As String, ByVal theName As String, ByVal theRange As String, ByVal thePath As String, ByVal pWShtName As String, ByVal pSource As Excel.Range, ByVal theTargetWorkBook As Excel.Workbook, ByVal el2 As String, Optional fmex As String = "n", Optional ByVal LookFwd As rd_Reading = Nothing) As Integer
    End Function
    ''' <summary>
    ''' Unlike Logical_FillWS, every call returns Integer.MinValue rather than 0.
    ''' </summary>
    Public Function Logical_FillWS2(ByVal theFill As String, ByVal theName As String, ByVal theRange As String, ByVal thePath As String, ByVal pWShtName As String, ByVal pSource As Excel.Range, ByVal theTargetWorkBook As Excel.Workbook, ByVal el2 As String, Optional fmex As String = "n", Optional ByVal LookFwd As rd_Reading = Nothing) As Integer
        Return Integer.MinValue
    End Function

End Module
