' A stand-in for the Microsoft Scripting Runtime (FileSystemObject and friends), written for this project.
' Only the members the program calls, done over System.IO. Text is ANSI (code page 1252) as on Windows unless
' Unicode is asked for; no byte order mark is detected or written in ANSI mode.

Namespace Scripting

    Public Enum IOMode
        ForReading = 1
        ForWriting = 2
        ForAppending = 8
    End Enum

    Public Enum Tristate
        TristateTrue = -1
        TristateFalse = 0
    End Enum

    ''' <summary>Declared by the program, never used; nothing to hold.</summary>
    <ProgId("Scripting.Dictionary")>
    Public Class Dictionary
    End Class

    <ProgId("Scripting.FileSystemObject")>
    Public Class FileSystemObject

        Friend Shared Function TextEncoding(pFormat As Tristate) As Encoding
            If pFormat = Tristate.TristateTrue Then Return New UnicodeEncoding(False, True)
            Return Encoding.GetEncoding(1252)
        End Function

        ''' <summary>Raises error 53 (file not found) when the file is missing, as the FSO does.</summary>
        Public Function GetFile(FilePath As String) As File
            If Not System.IO.File.Exists(FilePath) Then Throw New FileNotFoundException("File not found", FilePath)
            Return New File(FilePath)
        End Function

        Public Function CreateTextFile(FileName As String, Optional Overwrite As Boolean = True, Optional Unicode As Boolean = False) As TextStream
            If Not Overwrite AndAlso System.IO.File.Exists(FileName) Then Throw New IOException("File already exists: " & FileName)
            Dim enc = TextEncoding(If(Unicode, Tristate.TristateTrue, Tristate.TristateFalse))
            Return New TextStream(New StreamWriter(New FileStream(FileName, FileMode.Create, FileAccess.Write, FileShare.Read), enc))
        End Function

        Public Function FolderExists(FolderSpec As String) As Boolean
            Return Directory.Exists(FolderSpec)
        End Function

        ''' <summary>"C:\x" gives "C:", "\\server\share\x" gives "\\server\share", anything else "".</summary>
        Public Function GetDriveName(Path As String) As String
            If Path Is Nothing Then Return ""
            If Path.Length >= 2 AndAlso Path(1) = ":"c AndAlso Char.IsLetter(Path(0)) Then Return Path.Substring(0, 2)
            If Path.StartsWith("\\") Then
                Dim parts = Path.Substring(2).Split("\"c)
                If parts.Length >= 2 Then Return "\\" & parts(0) & "\" & parts(1)
            End If
            Return ""
        End Function

        Public Sub CopyFile(Source As String, Destination As String, Optional OverWriteFiles As Boolean = True)
            If Destination.EndsWith("\") OrElse Destination.EndsWith("/") Then Destination &= System.IO.Path.GetFileName(Source)
            System.IO.File.Copy(Source, Destination, OverWriteFiles)
        End Sub
    End Class

    Public Interface IFile
        Function OpenAsTextStream(Optional IOMode As IOMode = IOMode.ForReading, Optional Format As Tristate = Tristate.TristateFalse) As TextStream
        ReadOnly Property DateLastModified As Date
        ReadOnly Property Size As Object
    End Interface

    Public Class File
        Implements IFile

        Private ReadOnly _path As String

        Friend Sub New(pPath As String)
            _path = pPath
        End Sub

        Public ReadOnly Property DateLastModified As Date Implements IFile.DateLastModified
            Get
                Return System.IO.File.GetLastWriteTime(_path)
            End Get
        End Property

        Public ReadOnly Property Size As Object Implements IFile.Size
            Get
                Return New FileInfo(_path).Length
            End Get
        End Property

        Public Function OpenAsTextStream(Optional IOMode As IOMode = IOMode.ForReading, Optional Format As Tristate = Tristate.TristateFalse) As TextStream Implements IFile.OpenAsTextStream
            Dim enc = FileSystemObject.TextEncoding(Format)
            If IOMode = IOMode.ForReading Then
                ' The Unicode reader skips its own byte order mark; the ANSI one keeps every byte.
                Dim fs = New FileStream(_path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Return New TextStream(New StreamReader(fs, enc, Format = Tristate.TristateTrue))
            End If
            Dim mode = If(IOMode = IOMode.ForAppending, FileMode.Append, FileMode.Create)
            Return New TextStream(New StreamWriter(New FileStream(_path, mode, FileAccess.Write, FileShare.Read), enc))
        End Function
    End Class

    Public Class TextStream
        Private _reader As StreamReader
        Private _writer As StreamWriter

        Friend Sub New(pReader As StreamReader)
            _reader = pReader
        End Sub

        Friend Sub New(pWriter As StreamWriter)
            _writer = pWriter
        End Sub

        Private Function Reader() As StreamReader
            If _reader Is Nothing Then Throw New IOException("Bad file mode")
            Return _reader
        End Function

        Public ReadOnly Property AtEndOfStream As Boolean
            Get
                Return Reader().Peek() < 0
            End Get
        End Property

        Public ReadOnly Property AtEndOfLine As Boolean
            Get
                Dim c = Reader().Peek()
                Return c < 0 OrElse c = 13 OrElse c = 10
            End Get
        End Property

        ''' <summary>Raises error 62 (input past end of file) at the end, as the FSO does; Err.Raise gives
        ''' that number on Mono's VB runtime too.</summary>
        Public Function ReadLine() As String
            Dim s = Reader().ReadLine()
            If s Is Nothing Then Err.Raise(62, "TextStream", "Input past end of file")
            Return s
        End Function

        Public Function ReadAll() As String
            If AtEndOfStream Then Err.Raise(62, "TextStream", "Input past end of file")
            Return _reader.ReadToEnd()
        End Function

        Public Sub Write(Text As String)
            If _writer Is Nothing Then Throw New IOException("Bad file mode")
            _writer.Write(Text)
        End Sub

        Public Sub Close()
            If _reader IsNot Nothing Then _reader.Dispose() : _reader = Nothing
            If _writer IsNot Nothing Then _writer.Dispose() : _writer = Nothing
        End Sub
    End Class
End Namespace
