' Converts a duration string into a Short array of time parts. It accepts colon-separated values,
' decimal hours, or a bare number whose meaning depends on a unit code. A leading minus is removed
' and kept as a flag at index 3 rather than applied to the parts. The result is padded to at least
' four elements.
Imports System.Data.OleDb
Imports Intuit.Ipp.Data
Imports DevDefined.OAuth.Logging
Imports System.Web
Imports QBOAPIV3DT.Domain
Imports Newtonsoft.Json

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns a Short array with the sign flag at index 3; pOutReason is cleared here and may be
    ''' filled by the unit lookup.
    ''' </summary>
    Function DoTimeTrackingTransDuration(ByVal pQtyStr As String, Optional ByRef pOutReason As String = "") As Short()
        Dim i, ItemCount As Integer
        Dim LessThanHundred As String = ""
        Dim SplitAry() As String
        DoTimeTrackingTransDuration = Nothing
        pOutReason = ""
        retB = 0
        Dim MinusSym As Boolean = False
        ' The minus is stripped before splitting so it never reaches a part; converting True to
        ' Short later stores it as -1.
        If Strings.Left(pQtyStr, 1) = "-" Then
            MinusSym = True
            pQtyStr = Mid(pQtyStr, 2)
        End If
        SplitAry = Split(pQtyStr, ":")
        ItemCount = UBound(SplitAry)
        Dim DHMType As String = ""
        ' Reads the unit code into DHMType; a blank code or "M" makes a bare number count as
        ' minutes.
        GetIfThereEither(DHMType, cboColsUOMEn, True, Nothing, Nothing, False, B2, "", 0, True, -4, "", pOutReason)
        ' For decimal input such as "1.5", the fraction becomes minutes: "5" gives 5/10*60 = "30",
        ' so Dur starts as {1, 30}.
        If ItemCount = 0 AndAlso InStr(pQtyStr, ".") > 0 Then
            ItemCount = InStr(pQtyStr, ".")
            SplitAry = Split(pQtyStr, ".")
            ItemCount = UBound(SplitAry)
            i = Len(SplitAry(1))
            If i = 1 Then
                LessThanHundred = Format(Val(SplitAry(1) / 10) * 60, "00")
                SplitAry(1) = LessThanHundred
            ElseIf i = 2 Then
                LessThanHundred = Format(Val(SplitAry(1) / 100) * 60, "00")
                SplitAry(1) = LessThanHundred
            ElseIf i > 2 Then  'Probably not necessary
                LessThanHundred = Format(Val("." & SplitAry(1)) * 60, "00")
                SplitAry(1) = LessThanHundred
            End If
        ElseIf SplitAry.Length = 1 Then
            ReDim Preserve SplitAry(2)
            L = Val(pQtyStr)
            ' Splits minutes into hours and remainder, e.g. 90 gives SplitAry {1, 30} plus an
            ' unset third slot, and ItemCount becomes 2.
            If DHMType = "" OrElse DHMType = "M" Then
                ItemCount = L \ 60
                SplitAry(1) = L Mod 60
                SplitAry(0) = ItemCount
                ItemCount = UBound(SplitAry)
            ElseIf DHMType = "H" Then
                SplitAry = Split(pQtyStr, ".")
                If SplitAry.Length = 1 Then
                    SplitAry(0) = L
                Else
                    ItemCount = L \ 60
                    SplitAry(1) = L Mod 60
                    SplitAry(0) = ItemCount
                End If
            End If
        Else
            ItemCount = ItemCount
        End If
        Dim Dur(ItemCount) As Short
        For i = 0 To ItemCount
            Dur(i) = Val(SplitAry(i))
        Next
        ' Padding guarantees index 3 exists for the sign writes below.
        If ItemCount < 3 Then
            ReDim Preserve Dur(3)
        End If
        If ItemCount = 0 AndAlso pQtyStr <> "" Then
            ' A single part read as whole units still carries the sign at index 3.
            Dur(3) = MinusSym
        End If
        If ItemCount <> 0 AndAlso
            pQtyStr <> "" Then
            If InStr(pQtyStr, ".") > 0 Then
                ' For decimal input, Dur(2) is zeroed and Dur(3) then takes the sign.
                Dim DecHrVal As Double = Math.Round(FixVal(pQtyStr, False, True) * 60, 2)
                Dim TotalMinStr As String = CInt(DecHrVal)
                ItemCount = FixVal(pQtyStr, False, True)
                i = DecHrVal Mod 60
                Dur(2) = "0"
            End If
            Dur(3) = MinusSym
            ItemCount = ItemCount
        End If
        DoTimeTrackingTransDuration = Dur

    End Function
End Class
