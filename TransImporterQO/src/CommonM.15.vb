Option Strict Off
Option Explicit On

Partial Module CommonM

    ''' <summary>
    ''' Windows' short date format (HKCU Control Panel\International sShortDate), read by DoCountries;
    ''' QBFixDate takes day-first dates when it starts with "d". Empty where the value is not set.
    ''' </summary>
    Public WindowsRegistryDateFormat As String = ""

    ''' <summary>
    ''' The program field number of Memo (pgmFMemo in LoadPgmNamesNewer), where DoCommonTranslate
    ''' puts a translated field back.
    ''' </summary>
    Public Const fMEMO As Short = 44

    ''' <summary>
    ''' The numeric value of an amount text, cleaned as FixAmt does (parentheses for negative, currency
    ''' symbols, thousands marks and bold/break tags). Blank or non-numeric text gives 0 and pbGood False.
    ''' </summary>
    Public Function FixVal(ByVal pAmt As String, Optional ByRef pbGood As Boolean = False, Optional ByVal pBlankIsErr As Boolean = True) As Double
        Dim S As String = FixAmt(pAmt, pbGood, pBlankIsErr)
        If IsNumeric(S) Then Return CDbl(S)
        Return 0
    End Function

    ''' <summary>
    ''' Splits one delimited line into pOutFlds, field k (counting from 0) going to index k + pStartNdx,
    ''' so 1 gives Excel-like column numbers. A field that starts with a quote may hold the delimiter,
    ''' and "" inside it stands for one quote; pStripQuotes drops the enclosing quotes. The array is
    ''' rebuilt with at least pMaxFlds (and its former size) slots, the unused ones "", and pOutUB gets
    ''' the last index filled. False only when the line could not be split.
    ''' </summary>
    Public Function ParseCSV(ByVal pS As String, ByRef pOutFlds() As String, Optional ByVal pDelim As String = ",",
                             Optional ByVal pTrim As Boolean = True, Optional ByVal pMaxFlds As Short = 90,
                             Optional ByVal pStripQuotes As Boolean = True, Optional ByVal pStartNdx As Short = 1,
                             Optional ByRef pOutUB As Integer = 0) As Boolean
        Dim Fields As New List(Of String), Fld As New System.Text.StringBuilder
        Dim i As Integer, k As Integer, n As Integer, InQ As Boolean, c As Char
        Try
            If pS Is Nothing Then pS = ""
            If pDelim Is Nothing Then pDelim = ""
            Do While i < pS.Length
                c = pS(i)
                If InQ Then
                    If c = """"c AndAlso i + 1 < pS.Length AndAlso pS(i + 1) = """"c Then
                        Fld.Append(If(pStripQuotes, """", """"""))
                        i += 1
                    ElseIf c = """"c Then
                        InQ = False
                        If Not pStripQuotes Then Fld.Append(c)
                    Else
                        Fld.Append(c)
                    End If
                ElseIf pDelim <> "" AndAlso String.CompareOrdinal(pS, i, pDelim, 0, pDelim.Length) = 0 Then
                    Fields.Add(Fld.ToString)
                    Fld.Length = 0
                    i += pDelim.Length
                    Continue Do
                ElseIf c = """"c AndAlso Trim(Fld.ToString) = "" Then
                    InQ = True
                    Fld.Length = 0
                    If Not pStripQuotes Then Fld.Append(c)
                Else
                    Fld.Append(c)
                End If
                i += 1
            Loop
            Fields.Add(Fld.ToString)

            pOutUB = Fields.Count - 1 + pStartNdx
            n = Math.Max(pOutUB, CInt(pMaxFlds))
            If pOutFlds IsNot Nothing Then n = Math.Max(n, UBound(pOutFlds))
            ReDim pOutFlds(n)
            For k = 0 To n
                pOutFlds(k) = ""
            Next
            For k = 0 To Fields.Count - 1
                pOutFlds(k + pStartNdx) = If(pTrim, Trim(Fields(k)), Fields(k))
            Next
            Return True
        Catch ex As Exception
            fnDebug("Parse CSV Err=" & ex.Message & " line=" & pS, 5, False, True, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Ends the program with a reason: the message goes to the debug and error logs, is shown unless
    ''' the run is from the command line or silent, and CloseEnd then shuts everything down.
    ''' </summary>
    Public Sub CloseWmsg(ByVal pMsg As String)
        fnDebug("Close W Msg " & pMsg, 5, False, True, True)
        WriteErr("CRITICAL" & vbTab & pMsg, False)
        If MyCommand = "" AndAlso Not SilentMode Then MsgBox(pMsg, MsgBoxStyle.Critical, "TransImporterQO")
        CloseEnd()
    End Sub

    ''' <summary>
    ''' Splits a full file name at its last backslash (or slash): folder with the separator, file name
    ''' with its extension, and the extension without the dot ("" when there is none). Returns the folder.
    ''' </summary>
    Public Function GetPathData(ByVal pFFn As String, Optional ByRef pOutPath As String = "", Optional ByRef pOutFN As String = "",
                                Optional ByRef pOutExt As String = "", Optional ByRef pOutReason As String = "") As String
        Dim i As Integer
        pOutReason = ""
        pOutPath = ""
        pOutFN = ""
        pOutExt = ""
        If pFFn = "" Then
            pOutReason = "No file name"
            Return ""
        End If
        i = Math.Max(InStrRev(pFFn, "\"), InStrRev(pFFn, "/"))
        pOutPath = Left(pFFn, i)
        pOutFN = Mid(pFFn, i + 1)
        i = InStrRev(pOutFN, ".")
        If i > 0 Then pOutExt = Mid(pOutFN, i + 1)
        Return pOutPath
    End Function

End Module
