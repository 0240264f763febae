' A stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility.VB6), written for this project:
' FileListBox (the files of Path that match Pattern) and DirListBox (the folders of Path).

Namespace Microsoft.VisualBasic.Compatibility.VB6

    ' Lists the bare names of the files in Path that match any ";"-separated wildcard of Pattern, matched
    ' case-insensitively as on Windows, sorted by name; hidden and system files are left out. Setting Path or
    ' Pattern to a new value, or calling Refresh, reads the folder again. The items stay editable.
    Public Class FileListBox
        Inherits ListBox

        Private folder As String = Directory.GetCurrentDirectory()
        Private filePattern As String = "*.*"

        Public Property Path As String
            Get
                Return folder
            End Get
            Set(ByVal value As String)
                value = TrimFolder(value)
                If Not Directory.Exists(LocalPath(value)) Then Throw New DirectoryNotFoundException("Path not found: " & value)
                If value = folder Then Return
                folder = value
                Refresh()
            End Set
        End Property

        Public Property Pattern As String
            Get
                Return filePattern
            End Get
            Set(ByVal value As String)
                If value Is Nothing Then value = ""
                If value = filePattern Then Return
                filePattern = value
                Refresh()
            End Set
        End Property

        ' The name of the selected file ("" when none is selected).
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property FileName As String
            Get
                If SelectedIndex < 0 Then Return ""
                Return GetItemText(Items(SelectedIndex))
            End Get
        End Property

        ' Shadows (not Overrides): the ListBox itself calls the virtual Refresh whenever its items change.
        Public Shadows Sub Refresh()
            Dim matchers As New List(Of Regex)
            For Each p As String In filePattern.Split(";"c)
                If p.Trim() <> "" Then matchers.Add(WildcardRegex(p.Trim()))
            Next
            Dim names As New List(Of String)
            Dim dir As String = LocalPath(folder)
            If Directory.Exists(dir) Then
                For Each f As String In Directory.GetFiles(dir)
                    If (File.GetAttributes(f) And (FileAttributes.Hidden Or FileAttributes.System)) <> 0 Then Continue For
                    Dim name As String = IO.Path.GetFileName(f)
                    If matchers.Exists(Function(m) m.IsMatch(name)) Then names.Add(name)
                Next
            End If
            names.Sort(StringComparer.OrdinalIgnoreCase)
            BeginUpdate()
            Items.Clear()
            Items.AddRange(names.ToArray())
            EndUpdate()
            MyBase.Refresh()
        End Sub

        ' "*" is any run of characters, "?" one character; a trailing ".*" also matches a name without a dot.
        Private Shared Function WildcardRegex(ByVal p As String) As Regex
            Dim body As String = Regex.Escape(p).Replace("\*", ".*").Replace("\?", ".")
            If body.EndsWith("\..*") Then body = body.Substring(0, body.Length - 4) & "(\..*)?"
            Return New Regex("^" & body & "$", RegexOptions.IgnoreCase Or RegexOptions.CultureInvariant)
        End Function

        Friend Shared Function TrimFolder(ByVal value As String) As String
            If value Is Nothing Then value = ""
            Dim t As String = value.TrimEnd("\"c, "/"c)
            If t = "" OrElse t.EndsWith(":") Then Return If(value = "", "", t & value.Substring(t.Length, 1))
            Return t
        End Function

        ' The program writes folders with "\"; on Linux the file system wants "/".
        Friend Shared Function LocalPath(ByVal value As String) As String
            If IO.Path.DirectorySeparatorChar = "/"c Then Return value.Replace("\"c, "/"c)
            Return value
        End Function
    End Class

    ' Lists the sub-folders of Path (the program only sets Path).
    Public Class DirListBox
        Inherits ListBox

        Private folder As String = Directory.GetCurrentDirectory()

        Public Property Path As String
            Get
                Return folder
            End Get
            Set(ByVal value As String)
                value = FileListBox.TrimFolder(value)
                Dim dir As String = FileListBox.LocalPath(value)
                If Not Directory.Exists(dir) Then Throw New DirectoryNotFoundException("Path not found: " & value)
                folder = value
                Dim names As New List(Of String)
                For Each d As String In Directory.GetDirectories(dir)
                    names.Add(IO.Path.GetFileName(d))
                Next
                names.Sort(StringComparer.OrdinalIgnoreCase)
                Items.Clear()
                Items.AddRange(names.ToArray())
            End Set
        End Property
    End Class

End Namespace
