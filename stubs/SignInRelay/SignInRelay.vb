' SignInRelay: a stand-in for the maker's sign-in relay, written for this project. It holds made-up
' tokens for the companies of a companies file and serves, under <prefix>oauth2login/ and
' <prefix>oauth2logintest/:
'   OAuthApp<n>.aspx?redirect_uri=<address>: signs in at once as the test user (the user of the
'     file's first company), connects that user's companies and sends the browser to
'     <address>?e=<e-mail, StringCipher.Encrypt with the key>&c=<company>&r=<realm id>;
'   api/Importer/?appNo=&Email=<encrypted e-mail>[&realmID=]: the user's connected companies as
'     JSON [{"Realmid","CompanyName","sData"}]; sData is "token~secret~realm id" with each character
'     of the alphabet moved on by half the alphabet's length;
'   api/Disconnect/?appNo=&Email=<encrypted e-mail>&realmID= (or &company_name=): disconnects the
'     company, answering true, or false when none fits.
' Usage: SignInRelay <prefix, e.g. http://127.0.0.1:18431/> <companies file> <cipher key>
' Companies file: tab-separated RealmId, CompanyName, Country, Line1, City, CountrySubDivisionCode,
' PostalCode, UserEmail; '#' lines are comments.
Module SignInRelay
    Const Alphabet As String = "abcdefghijklmnopqrstuvwxyz0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ"

    Class Company
        Public RealmId, CompanyName, UserEmail, Token, Secret As String
        Public Connected As Boolean = True
    End Class

    ReadOnly Companies As New List(Of Company)
    ReadOnly Rnd As New Random()
    Dim CipherKey As String
    Dim PrefixPath As String

    Function Main(args() As String) As Integer
        If args.Length < 3 Then
            Console.Error.WriteLine("Usage: SignInRelay <prefix> <companies file> <cipher key>")
            Return 2
        End If
        CipherKey = args(2)
        For Each line In IO.File.ReadAllLines(args(1))
            Dim f = line.Split(vbTab)
            If line.StartsWith("#") OrElse f.Length < 8 Then Continue For
            Companies.Add(New Company With {.RealmId = f(0).Trim, .CompanyName = f(1).Trim, .UserEmail = f(7).Trim, .Token = MakeToken(), .Secret = MakeToken()})
        Next
        PrefixPath = New Uri(args(0)).AbsolutePath
        Dim listener As New HttpListener
        listener.Prefixes.Add(args(0))
        listener.Start()
        Console.WriteLine("Sign-in relay on " & args(0) & " with " & Companies.Count & " companies")
        Do
            Dim ctx = listener.GetContext()
            Console.WriteLine(ctx.Request.HttpMethod & " " & ctx.Request.RawUrl)
            Try
                Serve(ctx)
            Catch ex As Exception
                Send(ctx, 500, "text/plain", ex.Message)
            End Try
        Loop
    End Function

    Sub Serve(ctx As HttpListenerContext)
        Dim q = ctx.Request.QueryString
        Dim path = ctx.Request.Url.AbsolutePath
        Dim parts = If(path.StartsWith(PrefixPath), path.Substring(PrefixPath.Length), "").Trim("/"c).ToLower.Split("/"c)
        If parts(0) <> "oauth2login" AndAlso parts(0) <> "oauth2logintest" Then
            Send(ctx, 404, "text/html", Page("Not found"))
        ElseIf parts.Length = 2 AndAlso parts(1).StartsWith("oauthapp") AndAlso parts(1).EndsWith(".aspx") Then
            Login(ctx, q("redirect_uri"))
        ElseIf parts.Length = 3 AndAlso parts(1) = "api" AndAlso (parts(2) = "importer" OrElse parts(2) = "disconnect") Then
            Dim reason As String = ""
            Dim user = StringCipher.Decrypt(q("Email"), CipherKey, False, reason)
            If user = "" Then
                Send(ctx, 500, "application/json", New JavaScriptSerializer().Serialize(New Dictionary(Of String, String) From {{"Message", "An error has occurred."}, {"ExceptionMessage", reason}}))
                Return
            End If
            Dim realm = q("realmID")
            Dim own = Companies.Where(Function(c) c.Connected AndAlso String.Equals(c.UserEmail, user, StringComparison.OrdinalIgnoreCase)).ToList
            If parts(2) = "importer" Then
                Dim list = own.Where(Function(c) String.IsNullOrEmpty(realm) OrElse c.RealmId = realm).Select(Function(c) New Dictionary(Of String, String) From {
                    {"Realmid", c.RealmId}, {"CompanyName", c.CompanyName}, {"sData", Shift(c.Token & "~" & c.Secret & "~" & c.RealmId)}}).ToList
                Send(ctx, 200, "application/json", New JavaScriptSerializer().Serialize(list))
            Else
                Dim hit = own.Where(Function(c) If(String.IsNullOrEmpty(realm), c.CompanyName = q("company_name"), c.RealmId = realm)).ToList
                hit.ForEach(Sub(c) c.Connected = False)
                Send(ctx, 200, "application/json", If(hit.Count > 0, "true", "false"))
            End If
        Else
            Send(ctx, 404, "text/html", Page("Not found"))
        End If
    End Sub

    Sub Login(ctx As HttpListenerContext, back As String)
        If String.IsNullOrEmpty(back) Then
            Send(ctx, 400, "text/html", Page("redirect_uri is missing"))
        ElseIf Companies.Count = 0 Then
            Redirect(ctx, back & "?error=" & Uri.EscapeDataString("The user has no company"))
        Else
            Dim user = Companies(0).UserEmail
            For Each c In Companies.Where(Function(x) x.UserEmail = user AndAlso Not x.Connected)
                c.Token = MakeToken()
                c.Secret = MakeToken()
                c.Connected = True
            Next
            Redirect(ctx, back & "?e=" & StringCipher.Encrypt(user, CipherKey) & "&c=" & Uri.EscapeDataString(Companies(0).CompanyName) & "&r=" & Companies(0).RealmId)
        End If
    End Sub

    Function Shift(s As String) As String
        Dim sb As New StringBuilder
        For Each ch In s
            Dim i = Alphabet.IndexOf(ch)
            sb.Append(If(i < 0, ch, Alphabet((i + Alphabet.Length \ 2) Mod Alphabet.Length)))
        Next
        Return sb.ToString
    End Function

    Function MakeToken() As String
        Dim sb As New StringBuilder
        For i = 1 To 32
            sb.Append(Alphabet(Rnd.Next(Alphabet.Length)))
        Next
        Return sb.ToString
    End Function

    Function Page(text As String) As String
        Return "<!DOCTYPE html><html><body><p>" & WebUtility.HtmlEncode(text) & "</p></body></html>"
    End Function

    Sub Redirect(ctx As HttpListenerContext, url As String)
        ctx.Response.RedirectLocation = url
        Send(ctx, 302, "text/html", Page("Signed in"))
    End Sub

    Sub Send(ctx As HttpListenerContext, status As Integer, type As String, body As String)
        Dim bytes = Encoding.UTF8.GetBytes(body)
        ctx.Response.StatusCode = status
        ctx.Response.ContentType = type & "; charset=utf-8"
        ctx.Response.ContentLength64 = bytes.Length
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ctx.Response.Close()
    End Sub
End Module
