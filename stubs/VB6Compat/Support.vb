' A stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility.VB6), written for this project:
' the Support functions, FormShowConstants and FixedLengthString the program calls.

Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Enum FormShowConstants
        Modeless = 0
        Modal = 1
    End Enum

    Public Module Support

        ' ItemData per list control: item index -> value.
        Private ReadOnly ItemDataTable As New ConditionalWeakTable(Of Control, Dictionary(Of Integer, Integer))

        ' VB6 Format: the VB runtime's Format reads the same styles, but (on Mono) formats a string as it is, so
        ' a numeric or date string is converted first as VB6 does ("7" with "00" gives "07"); other text stays.
        Public Function Format(ByVal Expression As Object, Optional ByVal Style As String = "") As String
            If TypeOf Expression Is String AndAlso Style <> "" Then
                If IsNumeric(Expression) Then
                    Expression = CDbl(Expression)
                ElseIf IsDate(Expression) Then
                    Expression = CDate(Expression)
                Else
                    Return CStr(Expression)
                End If
            End If
            Return Strings.Format(Expression, Style)
        End Function

        Public Function GetItemData(ByVal lst As Control, ByVal Item As Integer) As Integer
            Dim data As Dictionary(Of Integer, Integer) = Nothing
            CheckItem(lst, Item)
            If ItemDataTable.TryGetValue(lst, data) AndAlso data.ContainsKey(Item) Then Return data(Item)
            Return 0
        End Function

        Public Sub SetItemData(ByVal lst As Control, ByVal Item As Integer, ByVal ItemData As Integer)
            CheckItem(lst, Item)
            ItemDataTable.GetOrCreateValue(lst)(Item) = ItemData
        End Sub

        ' ItemData belongs to an item of a ListBox or ComboBox, so the item must exist.
        Private Sub CheckItem(ByVal lst As Control, ByVal Item As Integer)
            Dim count As Integer
            If TypeOf lst Is ListBox Then
                count = DirectCast(lst, ListBox).Items.Count
            ElseIf TypeOf lst Is ComboBox Then
                count = DirectCast(lst, ComboBox).Items.Count
            Else
                Throw New ArgumentException("ItemData needs a ListBox or ComboBox.", NameOf(lst))
            End If
            If Item < 0 OrElse Item >= count Then Throw New ArgumentOutOfRangeException(NameOf(Item))
        End Sub

        Public Function FontChangeBold(ByVal CurrentFont As Font, ByVal Bold As Boolean) As Font
            Dim style As FontStyle = If(Bold, CurrentFont.Style Or FontStyle.Bold, CurrentFont.Style And Not FontStyle.Bold)
            Return New Font(CurrentFont, style)
        End Function

    End Module

    ' A string that always holds MaxChars characters: shorter values are padded with spaces, longer ones cut.
    Public Class FixedLengthString
        Private ReadOnly maxChars As Integer
        Private text As String

        Public Sub New(ByVal MaxChars As Integer)
            Me.maxChars = MaxChars
            text = New String(ChrW(0), MaxChars)
        End Sub

        Public Property Value As String
            Get
                Return text
            End Get
            Set(ByVal value As String)
                If value Is Nothing Then value = ""
                text = If(value.Length >= maxChars, value.Substring(0, maxChars), value.PadRight(maxChars))
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return text
        End Function
    End Class

End Namespace
