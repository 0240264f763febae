' Splits a combo box column's text on a separator and joins the per-item results of
' GetIfThereEither into one string, keeping the split items in the shared MemoOnStatementLO list.
Option Strict Off
Option Explicit On

Module _000WorkingOn
    Public MemoOnStatementLO As List(Of String)
    Public MemoOnTransLO As List(Of String)
    Public Function StringIntoListOf(ByVal ps As String,
    Optional ByVal pSep As String = ",", Optional ByRef pOutReason As String = "") As List(Of String)

        Dim lo = New List(Of String)   'used in transcheckpostinst
        Dim lo_ErrCaptions = New List(Of String)

        ' Only the first character of pSep is the delimiter, so "a,b" with "," gives two items,
        ' and an empty ps gives one empty item.
        Dim ls As String() = ps.Split(CChar(pSep))

        lo = ls.ToList

        Return lo
    End Function

    Public Function MemoLO2String(pCBOColEn As Integer, Optional ByVal pSep As String = ",") As String
        Dim i As Integer
        Dim lsComposite As String = ""

        Dim TentativeKeys As String = aTransImporterM.FormMain.cboCol(pCBOColEn).Text
        Dim lsIndividualEvaluation = ""
        ' This overwrites the shared list on every call.
        MemoOnStatementLO = StringIntoListOf(TentativeKeys, pSep)
        For i = 0 To MemoOnStatementLO.Count - 1
            Call GetIfThereEither(lsIndividualEvaluation, cboColsMsgMemoEn, False, Nothing, Nothing, False, False, "", 0, True, -4, MemoOnStatementLO.Item(i), "")
            ' Results are joined with no separator between them.
            lsComposite = lsComposite & lsIndividualEvaluation
        Next
        Return lsComposite
    End Function

End Module
