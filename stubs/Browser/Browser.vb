' Browser: a stand-in for the system's web browser, written for this project. It loads the page given
' on its command line, follows its redirects (such as the sign-in relay's back to the program's
' loopback address) and prints the address it ended on and that page's text. A local file or file:
' address (the desktop opener's job) it opens and prints its path and its first line.
' Usage: Browser <url or file>
Module Browser
    Function Main(args() As String) As Integer
        If args.Length < 1 Then
            Console.Error.WriteLine("Usage: Browser <url or file>")
            Return 2
        End If
        Dim file = If(args(0).StartsWith("file:", StringComparison.OrdinalIgnoreCase), New Uri(args(0)).LocalPath, args(0))
        If IO.File.Exists(file) Then
            Using reader As New IO.StreamReader(file)
                Console.WriteLine(file)
                Console.WriteLine(reader.ReadLine())
            End Using
            Return 0
        End If
        Dim request = CType(WebRequest.Create(args(0)), HttpWebRequest)
        request.AllowAutoRedirect = True
        Dim response As HttpWebResponse
        Try
            response = CType(request.GetResponse(), HttpWebResponse)
        Catch ex As WebException When ex.Response IsNot Nothing
            response = CType(ex.Response, HttpWebResponse)
        Catch ex As WebException
            Console.Error.WriteLine(args(0) & ": " & ex.Message)
            Return 1
        End Try
        Using reader As New IO.StreamReader(response.GetResponseStream())
            Console.WriteLine(response.ResponseUri.ToString() & " " & CInt(response.StatusCode))
            Console.WriteLine(reader.ReadToEnd())
        End Using
        Return If(CInt(response.StatusCode) < 400, 0, 1)
    End Function
End Module
