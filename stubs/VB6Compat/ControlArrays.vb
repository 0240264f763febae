' A stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility.VB6), written for this project:
' the control arrays the upgraded designers build (SetIndex per element) and whose events the forms handle.

Namespace Microsoft.VisualBasic.Compatibility.VB6

    ' Elements by index (indices may have gaps); For Each runs in index order. An element's events are
    ' raised by the array with the element as sender, so a handler finds its index with GetIndex(sender).
    Public MustInherit Class BaseControlArray(Of T As Component)
        Inherits Component
        Implements ISupportInitialize, IEnumerable

        Private ReadOnly elements As New SortedList(Of Short, T)

        Public Sub New()
        End Sub

        Public Sub New(ByVal Container As IContainer)
            If Container IsNot Nothing Then Container.Add(Me)
        End Sub

        Public Sub SetIndex(ByVal o As T, ByVal Index As Short)
            Dim old As Integer = elements.IndexOfValue(o)
            If old >= 0 Then
                elements.RemoveAt(old)
            Else
                HookUpEvents(o)
            End If
            elements(Index) = o
        End Sub

        Public Function GetIndex(ByVal o As T) As Short
            Dim i As Integer = elements.IndexOfValue(o)
            If i < 0 Then Throw New ArgumentException("The object is not an element of this control array.", NameOf(o))
            Return elements.Keys(i)
        End Function

        Default Public ReadOnly Property Item(ByVal Index As Short) As T
            Get
                Dim o As T = Nothing
                If Not elements.TryGetValue(Index, o) Then Throw New IndexOutOfRangeException("Control array element " & Index & " doesn't exist.")
                Return o
            End Get
        End Property

        Public Function Count() As Short
            Return CShort(elements.Count)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return elements.Values.GetEnumerator()
        End Function

        Protected MustOverride Sub HookUpEvents(ByVal o As T)

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class LabelArray
        Inherits BaseControlArray(Of Label)

        Public Event DoubleClick As EventHandler

        Public Sub New()
        End Sub

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub

        ''' <summary>
        ''' Only DoubleClick is forwarded in this stub; the library's LabelArray also raises Click,
        ''' MouseDown and the label's other events.
        ''' </summary>
        Protected Overrides Sub HookUpEvents(ByVal o As Label)
            AddHandler o.DoubleClick, AddressOf OnDoubleClick
        End Sub

        Private Sub OnDoubleClick(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent DoubleClick(sender, e)
        End Sub
    End Class

    Public Class TextBoxArray
        Inherits BaseControlArray(Of TextBox)

        Public Event Validating As CancelEventHandler

        Public Sub New()
        End Sub

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub

        ''' <summary>
        ''' Only Validating is forwarded here; the library's TextBoxArray also raises TextChanged,
        ''' KeyPress and the text box's other events.
        ''' </summary>
        Protected Overrides Sub HookUpEvents(ByVal o As TextBox)
            AddHandler o.Validating, AddressOf OnValidating
        End Sub

        Private Sub OnValidating(ByVal sender As Object, ByVal e As CancelEventArgs)
            RaiseEvent Validating(sender, e)
        End Sub
    End Class

    Public Class GroupBoxArray
        Inherits BaseControlArray(Of GroupBox)

        Public Sub New()
        End Sub

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub

        ''' <summary>
        ''' No event is hooked in this stub, so a GroupBoxArray raises none, unlike the library's,
        ''' which forwards the group boxes' events.
        ''' </summary>
        Protected Overrides Sub HookUpEvents(ByVal o As GroupBox)
        End Sub
    End Class

    Public Class ToolStripMenuItemArray
        Inherits BaseControlArray(Of ToolStripMenuItem)

        Public Event Click As EventHandler

        Public Sub New()
        End Sub

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub

        Protected Overrides Sub HookUpEvents(ByVal o As ToolStripMenuItem)
            AddHandler o.Click, AddressOf OnClick
        End Sub

        Private Sub OnClick(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent Click(sender, e)
        End Sub
    End Class

End Namespace
