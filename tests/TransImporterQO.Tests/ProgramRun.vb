Imports System.Diagnostics
Imports System.Runtime.CompilerServices
Imports System.Text

'Runs TransImporterQO as the README's start command does (start.sh with RUN_DIR and NO_BUILD=1) from a temporary run
'folder that holds the program as installed, and drives its windows with xdotool on the tests' display.
Public NotInheritable Class ProgramRun
    Implements IDisposable

    Public ReadOnly RunDir As String = Path.Combine(Path.GetTempPath(), "tiqo" & Guid.NewGuid().ToString("N"))
    Public ReadOnly ProgDir As String = Path.Combine(RunDir, "ProgramFiles", "LorveTor", "TransImporterQO")
    Public ReadOnly WorkDir As String = Path.Combine(RunDir, "Public", "Documents", "LorveTor", "TransImporterQO")
    Public Const MainWindow As String = "^Trans Importer QO Bld"
    Public ReadOnly Output As New StringBuilder
    Private ReadOnly StartSh As String
    Private Proc As Process
    Private LoadsBefore As Integer

    Public Sub New(<CallerFilePath> Optional here As String = "")
        StartSh = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(here), "..", "..", "start.sh"))
        Dim bin = AppDomain.CurrentDomain.BaseDirectory
        Directory.CreateDirectory(ProgDir)
        For Each f In Directory.GetFiles(bin)
            File.Copy(f, Path.Combine(ProgDir, Path.GetFileName(f)))
        Next
        'The sign-in relay (started by start.sh at the config's OAuth2URL) gets a free port of its own.
        Dim cfg = Path.Combine(ProgDir, "TransImporterQO.exe.config")
        File.WriteAllText(cfg, Text.RegularExpressions.Regex.Replace(File.ReadAllText(cfg), "http://127\.0\.0\.1:\d+/", "http://127.0.0.1:" & FreePort() & "/"))
        For Each d In {"SignInRelay", "Browser"}
            Directory.CreateDirectory(Path.Combine(RunDir, d))
            File.Copy(Path.Combine(bin, d & ".exe"), Path.Combine(RunDir, d, d & ".exe"))
        Next
    End Sub

    'Starts the program (and the relay) in a process group of its own.
    Public Sub Start(Optional args As String = "")
        LoadsBefore = Loads()
        Dim psi As New ProcessStartInfo("setsid", "bash """ & StartSh & """ " & args) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        psi.EnvironmentVariables("RUN_DIR") = RunDir
        psi.EnvironmentVariables("NO_BUILD") = "1"
        Proc = Process.Start(psi)
        AddHandler Proc.OutputDataReceived, AddressOf Collect
        AddHandler Proc.ErrorDataReceived, AddressOf Collect
        Proc.BeginOutputReadLine()
        Proc.BeginErrorReadLine()
    End Sub

    Private Sub Collect(sender As Object, e As DataReceivedEventArgs)
        SyncLock Output
            Output.AppendLine(e.Data)
        End SyncLock
    End Sub

    'Starts the program and connects through the connect dialog; the main window then shows the company and is ready for work.
    Public Sub StartAndConnect(Optional company As String = "Harbor Lane Bakery")
        Start()
        Assert.True(WaitWindow("^Connect to your QuickBooks Online company$", 120), "no connect dialog: " & Log())
        Click("^Connect$")
        Assert.True(WaitWindow(MainWindow & ".* Trial for " & company & "$", 60), "not connected: " & Log())
        WaitReady()
    End Sub

    'Waits until the main window's load (Logical_Form_Load, which still checks for updates after it shows "Ready") has
    'ended: a click before that runs inside the load.
    Public Sub WaitReady()
        Assert.True(Until(Function() Loads() > LoadsBefore, 60), "not ready: " & Log())
    End Sub

    'True once the condition holds, False when it still does not after the seconds given.
    Public Shared Function Until(condition As Func(Of Boolean), seconds As Integer) As Boolean
        Dim limit = Now.AddSeconds(seconds)
        Do Until condition()
            If Now > limit Then Return False
            Threading.Thread.Sleep(250)
        Loop
        Return True
    End Function

    'A TCP port of this machine that nothing listens on.
    Public Shared Function FreePort() As Integer
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        FreePort = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
    End Function

    Private Function Loads() As Integer
        Return Text.RegularExpressions.Regex.Matches(Log(), "-Main Completed ").Count
    End Function

    'Picks the first of the saved user's companies when the program asks at start which one to use.
    Public Sub PickCompany()
        Click("^Which company to use$", 120, 80, 68)
        Click("^Use Selected Company$")
    End Sub

    'Runs xdotool; True when it ended in time with success.
    Public Shared Function Xdo(args As String, Optional seconds As Integer = 60) As Boolean
        Using p = Process.Start(New ProcessStartInfo("xdotool", args) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
            If p.WaitForExit(seconds * 1000) Then Return p.ExitCode = 0
            p.Kill()
            Return False
        End Using
    End Function

    Public Function WaitWindow(titleRegex As String, Optional seconds As Integer = 60) As Boolean
        Return Search("""" & titleRegex & """", seconds)
    End Function

    'Runs an xdotool search (and what follows it) until it succeeds or the time is up: a window that closes while
    'xdotool reads the window list (the program opens and closes some as it starts) makes it fail at once.
    Private Shared Function Search(args As String, seconds As Integer) As Boolean
        Dim until = Now.AddSeconds(seconds)
        Do
            If Xdo("search --sync --onlyvisible --name " & args, Math.Max(1, CInt((until - Now).TotalSeconds))) Then Return True
        Loop While Now < until
        Return False
    End Function

    'Clicks at x,y in the first visible window whose title fits (the top left of a button by default).
    Public Sub Click(titleRegex As String, Optional seconds As Integer = 60, Optional x As Integer = 6, Optional y As Integer = 6)
        Assert.True(Search("""" & titleRegex & """ mousemove --window %1 " & x & " " & y & " click 1", seconds), "no window " & titleRegex)
        Threading.Thread.Sleep(300)
    End Sub

    'Clicks a menu of the main window's menu bar (x = the menu's place on the bar), then its row-th item (1 = first).
    Public Sub Menu(x As Integer, row As Integer)
        Click(MainWindow, 10, x, 14)
        Click(MainWindow, 10, x + 30, 14 + 22 * row)
    End Sub

    'Picks the row-th entry (0 = first) of the main window's combo box whose arrow is at x,y.
    Public Sub Pick(x As Integer, y As Integer, row As Integer)
        Click(MainWindow, 10, x, y)
        Click(MainWindow, 10, x - 150, y + 18 + 15 * row)
    End Sub

    'Clicks a button that ends the program (none: it ends by itself), then answers its questions (Yes) and messages (OK)
    'until it has ended.
    Public Sub EndWith(buttonRegex As String, Optional seconds As Integer = 60)
        If buttonRegex IsNot Nothing Then Click(buttonRegex)
        Dim until = Now.AddSeconds(seconds)
        Do While Now < until
            If Proc.WaitForExit(500) Then Return
            Xdo("search --onlyvisible --name ""^(Yes|OK)$"" mousemove --window %1 6 6 click 1", 5)
        Loop
        Assert.True(Proc.HasExited, "the program did not end")
    End Sub

    'The entries of the working folder's error logs (their header lines left out).
    Public Function Errors() As String()
        Return Directory.GetFiles(WorkDir, "Err_*.Log").SelectMany(Function(f) ReadShared(f).Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries).Skip(1)).ToArray()
    End Function

    'Adds customers, service items, vendors, credit card accounts and employees to a company of the local service the program uses,
    'through the SDK stand-in's DataService in an application domain with the program's folder and config.
    Public Sub Seed(realm As String, customers As String(), items As String(), vendors As String(), Optional creditCards As String() = Nothing,
                    Optional employees As String() = Nothing)
        Dim d = AppDomain.CreateDomain("seed", Nothing, New AppDomainSetup With {.ApplicationBase = ProgDir, .ConfigurationFile = Path.Combine(ProgDir, "TransImporterQO.exe.config")})
        Try
            d.SetData("seed", {New String() {realm}, customers, items, vendors, If(creditCards, {}), If(employees, {})})
            d.DoCallBack(AddressOf AddEntities)
        Finally
            AppDomain.Unload(d)
        End Try
    End Sub

    Private Shared Sub AddEntities()
        Dim a = CType(AppDomain.CurrentDomain.GetData("seed"), String()())
        Dim ds As New Intuit.Ipp.DataService.DataService(New Intuit.Ipp.Core.ServiceContext(a(0)(0), Intuit.Ipp.Core.IntuitServicesType.QBO, New Intuit.Ipp.Security.OAuth2RequestValidator("seed")))
        Dim income = ds.FindAll(New Intuit.Ipp.Data.Account).First(Function(x) x.AccountType = Intuit.Ipp.Data.AccountTypeEnum.Income)
        For Each name In a(1) : ds.Add(New Intuit.Ipp.Data.Customer With {.DisplayName = name}) : Next
        For Each name In a(2)
            ds.Add(New Intuit.Ipp.Data.Item With {.Name = name, .Type = Intuit.Ipp.Data.ItemTypeEnum.Service, .IncomeAccountRef = New Intuit.Ipp.Data.ReferenceType With {.Value = income.Id}})
        Next
        For Each name In a(3) : ds.Add(New Intuit.Ipp.Data.Vendor With {.DisplayName = name}) : Next
        For Each name In a(4)
            ds.Add(New Intuit.Ipp.Data.Account With {.Name = name, .AccountType = Intuit.Ipp.Data.AccountTypeEnum.CreditCard, .AccountTypeSpecified = True})
        Next
        For Each name In a(5) : ds.Add(New Intuit.Ipp.Data.Employee With {.DisplayName = name}) : Next
    End Sub

    'Writes the settings (key=value|...; "[]|[form]" starts another form's section) as the ini (the main one by default) a user saved.
    Public Sub WriteIni(settings As String, Optional name As String = "TransImporterQO.ini")
        Directory.CreateDirectory(WorkDir)
        File.WriteAllText(Path.Combine(WorkDir, name), String.Join(vbCrLf, {";Ver=1.0.0.0", "[frmMain]"}.Concat(settings.Split("|"c)).Concat({"[]", ""})))
    End Sub

    'Writes the settings as WriteIni does, and the rows as a CSV file in the working folder; returns the file as a
    'Windows path (no "/").
    Public Function WriteInput(settings As String, name As String, ParamArray rows As String()) As String
        WriteIni(settings)
        File.WriteAllText(Path.Combine(WorkDir, name), String.Join(vbCrLf, rows) & vbCrLf)
        Return Path.Combine(WorkDir, name).Replace("/", "\")
    End Function

    'Imports the rows given on the command line (quoted: Mono splits arguments as a shell does), connecting (first start)
    'or picking the company (next starts); answers the program's questions and messages until it has closed by itself.
    Public Sub Import(settings As String, ParamArray rows As String())
        Dim again = File.Exists(Path.Combine(WorkDir, "TransImporterQOUser.dat"))
        Start("'" & WriteInput(settings, "in.csv", rows) & "'")
        If again Then
            PickCompany()
        Else
            Click("^Connect$", 120)
        End If
        EndWith(Nothing)
    End Sub

    'The entities of a type in a company's store of the local service.
    Public Function Entities(realm As String, type As String) As Xml.Linq.XElement()
        Dim f = Path.Combine(ProgDir, "LocalService", realm, type & ".xml")
        Return If(File.Exists(f), Xml.Linq.XDocument.Load(f).Root.Elements().ToArray(), {})
    End Function

    'The error logs as one text: what was added, the errors and the counts.
    Public Function Logged() As String
        Return String.Join(vbLf, Errors())
    End Function

    'The program's debug logs of the working folder.
    Public Function Log() As String
        If Not Directory.Exists(WorkDir) Then Return ""
        Return String.Join(vbLf, Directory.GetFiles(WorkDir, "Debug_*.Log").OrderBy(Function(f) f).Select(Function(f) ReadShared(f)))
    End Function

    Public Shared Function ReadShared(f As String) As String
        Using r As New StreamReader(New FileStream(f, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Return r.ReadToEnd()
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Proc IsNot Nothing AndAlso Not Proc.HasExited Then
            Process.Start("kill", "-KILL -- -" & Proc.Id).WaitForExit()
            Proc.WaitForExit(20000)
        End If
        Try
            Directory.Delete(RunDir, True)
        Catch ex As IOException
        End Try
    End Sub
End Class

Public Module StoreValues
    'A stored amount as the tests compare it: "" when absent, else invariant with at most two decimals.
    Public Function N(s As String) As String
        Return If(s Is Nothing, "", Decimal.Parse(s, Globalization.CultureInfo.InvariantCulture).ToString("0.##", Globalization.CultureInfo.InvariantCulture))
    End Function
End Module
