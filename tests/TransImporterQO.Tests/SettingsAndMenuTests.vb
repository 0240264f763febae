Imports System.Net
Imports System.Net.Sockets

'The settings, profile, monitoring, FTP, connection and Help jobs, each through the program's own windows and menus as
'a user runs them on a fresh machine's Gold trial; checked in the ini, the working folder, the local service's store,
'the FTP folder and the program's windows. Related jobs of one window share one program run.
Public Class SettingsAndMenuTests
    Private Const Realm As String = "9130350000000001"
    Private Const Trial As String = ProgramRun.MainWindow & ".* Gold Trial for Harbor Lane Bakery$"
    'Invoices: customer A, date B, ref no C, item D, qty E, price F, amount G.
    Private Const Invoices As String = "optInvoice=True|cboCol(17)=A|cboCol(35)=B|cboCol(36)=C|cboCol(1)=D|cboCol(4)=E|cboCol(2)=F|cboCol(52)=G"
    Private Const Header As String = "Customer,Date,RefNo,Item,Qty,Price,Amount"

    'Opens a menu of the main window's bar at x and clicks its item at y (items below separators are not 22 apart).
    Private Shared Sub MenuItem(run As ProgramRun, x As Integer, y As Integer)
        run.Click(ProgramRun.MainWindow, 10, x, 14)
        run.Click(ProgramRun.MainWindow, 10, x + 30, y)
    End Sub

    'Clicks at x,y in a window just opened, once it has settled where it is shown.
    Private Shared Sub ClickIn(run As ProgramRun, titleRegex As String, x As Integer, y As Integer)
        Assert.True(run.WaitWindow(titleRegex, 20), "no window " & titleRegex)
        Threading.Thread.Sleep(1000)
        run.Click(titleRegex, 10, x, y)
    End Sub

    Private Shared Sub Type(text As String)
        Assert.True(ProgramRun.Xdo("type --delay 30 """ & text & """"))
    End Sub

    Private Shared Function Ini(run As ProgramRun, Optional name As String = "TransImporterQO.ini") As String
        Return File.ReadAllText(Path.Combine(run.WorkDir, name))
    End Function

    Private Shared Function DocNumbers(run As ProgramRun) As String()
        Return run.Entities(Realm, "Invoice").Select(Function(i) i.<DocNumber>.Value).ToArray()
    End Function

    'D2, D4: Save Settings (File menu) writes every settings form's section; the Base and Xtra settings dialogs save
    'what was changed in them, a tick on the Lookup and Replace tab loads that table's .rep file, and the view mode
    'chosen is saved. After each dialog the main window takes clicks again.
    <Fact>
    Public Sub SettingsDialogsAndSaveSettingsWriteTheIni()
        Using run As New ProgramRun
            run.StartAndConnect()
            run.Menu(29, 3)
            Assert.True(run.WaitWindow("^Settings Saved$", 10))
            Dim sections = Ini(run).Split({vbCrLf, vbLf}, StringSplitOptions.None).Where(Function(l) l.StartsWith("[")).ToArray()
            Assert.Equal({"[frmMain]", "[]", "[frmInternal]", "[]", "[frmFTPSettings]", "[]", "[frmSettingsBase]", "[]", "[frmSettings]", "[]"}, sections)
            Assert.Contains("chkBypassAccntQuery=False", Ini(run))

            run.Menu(76, 3)
            ClickIn(run, "^Bypass Initial Account Query$", 6, 16)
            run.Click("^Base Settings for Performance", 10, 916, 38)
            Assert.True(ProgramRun.Until(Function() Ini(run).Contains("chkBypassAccntQuery=True"), 10))

            File.WriteAllText(Path.Combine(run.WorkDir, "Class.rep"), ";File" & vbTab & "QuickBooks Full Name" & vbLf & "EAST" & vbTab & "East Region" & vbLf & "WEST" & vbTab & "West Region" & vbLf)
            run.Menu(76, 6)
            ClickIn(run, "^Extra Settings$", 34, 58)
            Assert.True(run.WaitWindow("^Table Loaded Records=2 File=.*Class\.rep$", 10))
            run.Click("^Save and Close$")
            Assert.True(ProgramRun.Until(Function() Ini(run).Contains("lstOptLookupRep[Class]=True"), 10))

            run.Menu(128, 5)
            run.Click("^Save Settings$")
            Assert.True(ProgramRun.Until(Function() Ini(run).Contains("chkNormalMode=True"), 10))
            Assert.Empty(run.Errors())
        End Using
    End Sub

    Private Shared Sub AddProfile(run As ProgramRun, name As String)
        run.Click("^Profile Add")
        ClickIn(run, "^TransImporterQO$", 200, 80)
        Type(name)
        run.Click("^OK$")
        run.Click("^Yes$")
        Assert.True(run.WaitWindow("^Profle " & name & " created$", 10))
    End Sub

    'D3: a profile is a named settings set (its .Apf names its .ini); Profile Delete removes both and the settings go
    'to the main ini again; the next start offers the profiles left, loads the one chosen and shows it in the caption,
    'as a start with /PROFILE= does without asking.
    <Fact>
    Public Sub ProfileIsOfferedAtStartLoadedAndDeleted()
        Using run As New ProgramRun
            run.StartAndConnect()
            AddProfile(run, "Spare")
            Assert.True(File.Exists(Path.Combine(run.WorkDir, "Spare.ini")))
            run.Click("^Profile Delete$")
            run.Click("^Yes$")
            run.Click("^Yes$")
            Assert.True(ProgramRun.Until(Function() Not File.Exists(Path.Combine(run.WorkDir, "Spare.ini")), 10))
            Assert.False(File.Exists(Path.Combine(run.WorkDir, "Spare.Apf")))
            run.Click("^Save Settings$")
            Assert.True(ProgramRun.Until(Function() File.Exists(Path.Combine(run.WorkDir, "TransImporterQO.ini")), 10))
            Assert.False(File.Exists(Path.Combine(run.WorkDir, "Spare.ini")))

            run.Click("^Keep the Date to the right over program restarts$", 10, 6, 8)
            AddProfile(run, "Sales")
            Assert.Equal("INI=Sales", File.ReadAllText(Path.Combine(run.WorkDir, "Sales.Apf")).Trim())
            Assert.Contains("chkKeepDate=True", Ini(run, "Sales.ini"))
            run.Click("^Keep the Date to the right over program restarts$", 10, 6, 8)
            run.EndWith("^Quit \(Don't save Settings\)$")

            run.Start()
            Assert.True(run.WaitWindow("^Which Profile$", 120))
            ClickIn(run, "^Which Profile$", 40, 56)
            run.Click("^Use Profile$")
            run.Click("^Yes$")
            run.PickCompany()
            Assert.True(run.WaitWindow(ProgramRun.MainWindow & ".* Gold Trial Profile=Sales for Harbor Lane Bakery$"), run.Log())
            File.Delete(Path.Combine(run.WorkDir, "Sales.ini"))
            run.Click("^Save Settings$")
            Assert.True(ProgramRun.Until(Function() File.Exists(Path.Combine(run.WorkDir, "Sales.ini")), 10))
            Assert.Contains("chkKeepDate=True", Ini(run, "Sales.ini"))
            Assert.DoesNotContain("chkKeepDate=True", Ini(run))
            run.EndWith("^Quit \(Don't save Settings\)$")

            run.Start("/PROFILE=Sales")
            run.PickCompany()
            Assert.True(run.WaitWindow(ProgramRun.MainWindow & ".* Gold Trial Profile=Sales for Harbor Lane Bakery$"), run.Log())
        End Using
    End Sub

    'Two profiles as Profile Add leaves them: InvB (date not kept) and SalesA (date kept).
    Private Shared Sub WriteProfiles(run As ProgramRun)
        For Each p In {"InvB", "SalesA"}
            run.WriteIni("chkKeepDate=" & (p = "SalesA"), p & ".ini")
            File.WriteAllText(Path.Combine(run.WorkDir, p & ".Apf"), "INI=" & p)
        Next
    End Sub

    'D3: /PROFILE= names the profile whose settings are loaded and saved, also when it is not the first one.
    <Fact>
    Public Sub ProfileNamedOnTheCommandLineIsTheOneLoaded()
        Using run As New ProgramRun
            WriteProfiles(run)
            run.Start("/PROFILE=SalesA")
            run.Click("^Connect$", 120)
            Assert.True(run.WaitWindow(ProgramRun.MainWindow & ".* Gold Trial Profile=SalesA for Harbor Lane Bakery$"), run.Log())
            run.WaitReady()
            File.Delete(Path.Combine(run.WorkDir, "SalesA.ini"))
            run.Click("^Save Settings$")
            Assert.True(ProgramRun.Until(Function() File.Exists(Path.Combine(run.WorkDir, "SalesA.ini")), 10), run.Log())
            Assert.Contains("chkKeepDate=True", Ini(run, "SalesA.ini"))
        End Using
    End Sub

    'D3, B1: switching profiles restarts the program with /PROFILE=; once the old instance has ended, the new one
    'still signs in through the start command's sign-in relay.
    <Fact>
    Public Sub RestartedByAProfileSwitchTheProgramStillSignsIn()
        Using run As New ProgramRun
            run.StartAndConnect()
            AddProfile(run, "InvB")
            AddProfile(run, "SalesA")
            run.Pick(459, 442, 0)
            run.Click("^Yes$")
            run.Click("^Yes$")
            run.Click("^OK$")
            run.PickCompany()
            Assert.True(run.WaitWindow(ProgramRun.MainWindow & ".* Gold Trial Profile=InvB for Harbor Lane Bakery$", 120), run.Log())
        End Using
    End Sub

    'E4, E7: started with /TIMER the program polls the folder and imports a file put there; with 0 seconds it watches
    'the folder instead; run in the background (window hidden) it still imports each new file. Imported files are
    'renamed to .DONE.
    <Fact>
    Public Sub FolderMonitorImportsNewFilesAlsoInTheBackground()
        Using run As New ProgramRun
            run.WriteIni(Invoices & "|chkNormalMode=False|txtPattern=*.csv|optDispRenameFileDone=True|optStopOnNoneMonitoring=True|txtFolderMonitoringSecs=10")
            run.Start("/TIMER")
            run.Click("^Connect$", 120)
            Assert.True(run.WaitWindow(Trial), run.Log())
            File.WriteAllText(Path.Combine(run.WorkDir, "Sample_a.csv"), Header & vbCrLf & "Alder Street Cafe,12/01/2026,3001,Delivery Fee,2,10.50,21.00" & vbCrLf)
            Assert.True(run.WaitWindow("^Complete for file=Sample_a.csv Transactions added=1, .*Errs=0, warnings=0 \[Folder Monitor Timer Running", 40), run.Log())

            run.Menu(76, 4)
            run.Click(ProgramRun.MainWindow, 10, 830, 134)
            ProgramRun.Xdo("key ctrl+a")
            Type("0")
            ProgramRun.Xdo("key Tab")
            Assert.True(run.WaitWindow("^Instant Montoring folder set to ", 10))
            File.WriteAllText(Path.Combine(run.WorkDir, "Sample_b.csv"), Header & vbCrLf & "Birch Road Books,12/02/2026,3002,Delivery Fee,1,5,5" & vbCrLf)
            Assert.True(ProgramRun.Until(Function() File.Exists(Path.Combine(run.WorkDir, "Sample_b.csv.DONE")), 20), run.Log())

            run.Menu(128, 3)
            Assert.True(run.WaitWindow("^TransImporterQO running in background", 10))
            Assert.False(run.WaitWindow(ProgramRun.MainWindow, 2))
            File.WriteAllText(Path.Combine(run.WorkDir, "Sample_c.csv"), Header & vbCrLf & "Cedar Lane Deli,12/03/2026,3003,Delivery Fee,1,7,7" & vbCrLf)
            Assert.True(ProgramRun.Until(Function() File.Exists(Path.Combine(run.WorkDir, "Sample_c.csv.DONE")), 20), run.Log())

            Assert.Equal({"3001", "3002", "3003"}, DocNumbers(run))
            Assert.Empty(Directory.GetFiles(run.WorkDir, "*.csv"))
        End Using
    End Sub

    'E4: the files waiting when monitoring starts are imported in one run (consolidated input), each renamed to its own .DONE.
    <Fact>
    Public Sub FolderMonitorRenamesEachFileOfARunToItsOwnDone()
        Using run As New ProgramRun
            run.WriteIni(Invoices & "|chkNormalMode=False|chkConsolidatedInputNO=False|txtPattern=*.csv|optDispRenameFileDone=True|optStopOnNoneMonitoring=True|txtFolderMonitoringSecs=10")
            Dim rows = {"Alder Street Cafe,12/01/2026,3001,Delivery Fee,2,10.50,21.00", "Birch Road Books,12/02/2026,3002,Delivery Fee,1,5,5"}
            For i = 0 To 1 : File.WriteAllText(Path.Combine(run.WorkDir, "Sample_" & i & ".csv"), Header & vbCrLf & rows(i) & vbCrLf) : Next
            run.Start("/TIMER")
            run.Click("^Connect$", 120)
            Assert.True(ProgramRun.Until(Function() File.Exists(Path.Combine(run.WorkDir, "Sample_1.csv.DONE")), 60), run.Log())
            For i = 0 To 1 : Assert.Contains(rows(i), File.ReadAllText(Path.Combine(run.WorkDir, "Sample_" & i & ".csv.DONE"))) : Next
            Assert.Equal({"3001", "3002"}, DocNumbers(run))
        End Using
    End Sub

    'E4: renamed with the date and time once imported, the file keeps one extension: in.csv becomes in_<date time>.csv.
    <Fact>
    Public Sub ImportedFileRenamedWithTheDateKeepsOneExtension()
        Using run As New ProgramRun
            run.Import(Invoices & "|optDispRenameFile=True", Header, "Alder Street Cafe,12/01/2026,3001,Delivery Fee,2,10.50,21.00")
            Assert.Equal({"3001"}, DocNumbers(run))
            Assert.Single(Directory.GetFiles(run.WorkDir, "in_*.csv"))
            Assert.Empty(Directory.GetFiles(run.WorkDir, "in.csv*"))
        End Using
    End Sub

    'E7, D2: kept in the background (Run in Background), the tray icon's menu items Save/Close (which saves the
    'settings) and Quit (which does not) end the program, its icon with it, within 10 s of the OK box (the display's
    'system tray is the SysTray stand-in).
    <Theory>
    <InlineData(41, True)>
    <InlineData(63, False)>
    Public Sub TrayItemEndsTheProgram(itemY As Integer, saves As Boolean)
        Using run As New ProgramRun, tray = Process.Start(New ProcessStartInfo("mono", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SysTray.exe")) With {.UseShellExecute = False})
            Try
                run.StartAndConnect()
                run.Click("^Run in Background \(SysTray\)$", 10, 6, 8)
                ClickTrayMenuItem(8, itemY)
                run.EndWith(Nothing, 10)
                Assert.Equal(saves, File.Exists(Path.Combine(run.WorkDir, "TransImporterQO.ini")) AndAlso Ini(run).Contains("chkSysTray=True"))
            Finally
                tray.Kill()
            End Try
        End Using
    End Sub

    'Right-clicks the tray icon at iconX in the SysTray stand-in's window, then clicks its menu's item itemY below it.
    Private Shared Sub ClickTrayMenuItem(iconX As Integer, itemY As Integer)
        Assert.True(ProgramRun.Xdo("search --sync --onlyvisible --name ""^System Tray$"" mousemove --window %1 " & iconX & " 8 click 3"))
        Threading.Thread.Sleep(1000)
        Assert.True(ProgramRun.Xdo("mousemove_relative 50 " & itemY & " click 1"))
    End Sub

    'E7: the tray icon opened back to the window, then Run in Background turned off and on again (a new tray menu, its
    'icon in the tray's next place): the new menu's Quit still ends the program.
    <Fact>
    Public Sub TrayMenuBuiltAgainStillEndsTheProgram()
        Using run As New ProgramRun, tray = Process.Start(New ProcessStartInfo("mono", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SysTray.exe")) With {.UseShellExecute = False})
            Try
                run.StartAndConnect()
                run.Click("^Run in Background \(SysTray\)$", 10, 6, 8)
                ClickTrayMenuItem(8, 12)
                run.Click("^Run in Background \(SysTray\)$", 10, 6, 8)
                run.Click("^Run in Background \(SysTray\)$", 10, 6, 8)
                ClickTrayMenuItem(36, 63)
                run.EndWith(Nothing, 10)
            Finally
                tray.Kill()
            End Try
        End Using
    End Sub

    'E5: the FTP settings entered (password kept encoded) are saved; FTP Download and Import fetches the files of the
    'FTP folder into the data folder, imports them and renames them on the server.
    <Fact>
    Public Sub FtpDownloadFetchesAndImportsTheFilesOfTheFolder()
        Dim ftpDir = Path.Combine(Path.GetTempPath(), "tiqoftp" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(ftpDir)
        File.WriteAllText(Path.Combine(ftpDir, "Sample_ftp.csv"), Header & vbCrLf & "Alder Street Cafe,12/04/2026,4001,Delivery Fee,3,2,6" & vbCrLf)
        Dim port = ProgramRun.FreePort()
        Using run As New ProgramRun, ftp = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.1 -p " & port & " -w -u ftpuser -P ftppw -d " & ftpDir) With {.UseShellExecute = False, .RedirectStandardError = True})
            Try
                ftp.BeginErrorReadLine()
                run.WriteIni(Invoices & "|chkNormalMode=False")
                run.StartAndConnect()
                run.Menu(76, 5)
                ClickIn(run, "^FTP Settings$", 300, 22)
                Type("127.0.0.1:" & port)
                run.Click("^FTP Settings$", 10, 200, 50)
                Type("ftpuser")
                run.Click("^FTP Settings$", 10, 200, 79)
                Type("ftppw")
                run.Click("^Renamed \(")
                run.Click("^Save and Close$")
                Assert.True(ProgramRun.Until(Function() Ini(run).Contains("txtFTPURL=127.0.0.1:" & port), 10))
                Assert.Contains("txtFTPUser=ftpuser", Ini(run))
                Assert.DoesNotContain("ftppw", Ini(run))

                MenuItem(run, 30, 322)
                run.Click("^Yes$")
                Assert.True(run.WaitWindow("^Complete for file=Sample_ftp.csv Transactions added=1, .*Errs=0, warnings=0$", 30), run.Log())
                Assert.Equal({"4001"}, DocNumbers(run))
                Assert.True(File.Exists(Path.Combine(run.WorkDir, "Sample_ftp.csv")))
                Assert.Equal({"Sample_ftp.csv.imported"}, Directory.GetFiles(ftpDir).Select(AddressOf Path.GetFileName))
            Finally
                ftp.Kill()
                Directory.Delete(ftpDir, True)
            End Try
        End Using
    End Sub

    'B2, B5, B4: Close QuickBooks closes the connection and Open reopens it without a new sign-in (the lists load
    'again); removing a company (Diamond) is refused in the trial; after Disconnect, the reconnect button restarts
    'the program, which connects to the company left.
    <Fact>
    Public Sub ConnectionClosesReopensAndReconnectRestarts()
        Using run As New ProgramRun
            run.Seed(Realm, {"Alder Street Cafe", "Birch Road Books"}, {}, {})
            run.StartAndConnect()
            run.Menu(29, 5)
            run.Click("^Yes$")
            Assert.True(run.WaitWindow("^QuickBooks connection is now closed$", 10))
            run.Menu(29, 5)
            Assert.True(run.WaitWindow("^QuickBooks connection openned", 30), run.Log())
            run.Menu(29, 6)
            Assert.True(run.WaitWindow("^Getting customers from QuickBooks complete count=2$", 20))
            Assert.Single(Text.RegularExpressions.Regex.Matches(run.Output.ToString(), "GET /oauth2login/OAuthApp"))

            run.Click("^Delete Below Company from List$")
            Assert.False(run.WaitWindow("from the company list", 3))
            Assert.True(run.WaitWindow(Trial, 5))

            run.Click("^Disconnect$")
            run.Click("^Yes$")
            Assert.True(run.WaitWindow("^Disconnected +QuickBooks Closed", 20))
            run.Click(ProgramRun.MainWindow, 10, 1080, 42)
            run.Click("^Yes$")
            Assert.True(run.WaitWindow(ProgramRun.MainWindow & ".* Gold Trial for Cedar Ridge Hardware$", 120), run.Log())
            Assert.Contains("Shelling ", run.Log())
            Assert.Equal(2, Directory.GetFiles(run.WorkDir, "Debug_*.Log").Length)
        End Using
    End Sub

    'B5: File > Add QuickBooks Company signs in through the browser, as the connect dialog's "Sign in as another user /
    'company" does, and connects the company authorised there (the relay's test user signs in with Harbor Lane Bakery).
    <Fact>
    Public Sub AddQuickBooksCompanySignsInAndConnects()
        Using run As New ProgramRun
            run.StartAndConnect()
            MenuItem(run, 30, 242)
            Assert.True(run.WaitWindow("^Connected Harbor Lane Bakery$", 30), run.Log())
            Assert.Equal(2, Text.RegularExpressions.Regex.Matches(run.Output.ToString(), "GET /oauth2login/OAuthApp").Count)
            run.Menu(29, 6)
            Assert.True(run.WaitWindow("^Getting customers from QuickBooks complete count=0$", 20))
        End Using
    End Sub

    'F1, F2, F4, E8: About shows the version; Check for Update answers at once that no update information can be had;
    'online activation cannot reach the licence server and leaves the trial as it was; Test Notifications shows the
    'balloon and refuses e-mail alerts (Platinum) without contacting the mail server.
    <Fact>
    Public Sub HelpMenuAnswersAndEditionGatesHold()
        Dim smtp As New TcpListener(IPAddress.Loopback, 0)
        smtp.Start()
        Using run As New ProgramRun
            Try
                run.WriteIni("chkNotificationsByBallon=True|chkNotificationsByEmail=True|chkAlertEmailActive=True|txtEmailFrom=importer@harbor.example|" &
                         "txtEmailTo=owner@harbor.example|txtEmailSMTPhost=127.0.0.1|txtEmailSMTPport=" & CType(smtp.LocalEndpoint, IPEndPoint).Port &
                         "|txtEmailUser=importer|txtEmailPassword=secret")
                run.StartAndConnect()
                Assert.Contains("Product Update Request Ver Exit True", run.Log())
                Dim trialRecord = Path.Combine(run.RunDir, "Public", "TIQBO1.sys")
                Dim before = File.ReadAllBytes(trialRecord)

                MenuItem(run, 595, 37)
                Assert.True(run.WaitWindow("^Version 1\.0\.0\.0$", 10))
                run.Click("^OK$")
                'The check asks the update server through a web browser control, which does not navigate here: it gives up at once.
                Dim checks = Function() Text.RegularExpressions.Regex.Matches(run.Log(), "Product Update Get Ver Exit").Count
                Dim atStart = checks()
                MenuItem(run, 595, 81)
                Assert.True(ProgramRun.Until(Function() checks() > atStart, 10))
                run.Click("^OK$")
                MenuItem(run, 595, 132)
                Assert.True(run.WaitWindow("^Getting Help for LorveTor Products$", 10))
                run.Click("^Return$")

                MenuItem(run, 595, 59)
                Const Register As String = "^Product Activation / Registration Product=TransImporterQO Company=Harbor Lane Bakery$"
                ClickIn(run, Register, 300, 366)
                Type("Harbor Lane Bakery")
                run.Click(Register, 10, 60, 414)
                Type("555-0100")
                run.Click(Register, 10, 280, 414)
                Type("97001")
                run.Click("^OnLine Activation")
                Assert.True(run.WaitWindow("^Get Web Document is nothing$", 20))
                run.Click("^Yes$")
                run.Click(Register, 10, 710, 25)
                Assert.True(run.WaitWindow(Trial, 10))
                Assert.Empty(Directory.GetFiles(Path.Combine(run.WorkDir, "CTL")))
                Assert.Equal(before, File.ReadAllBytes(trialRecord))

                MenuItem(run, 595, 315)
                Assert.True(run.WaitWindow("^Test [0-9]+/[0-9]+/[0-9]+ ", 10))
                Assert.True(run.WaitWindow("^Send to do email notification not in this edition$", 10))
                run.Click("^Yes$")
                Assert.False(smtp.Pending())
            Finally
                smtp.Stop()
            End Try
        End Using
    End Sub

    'F4: See Release Notes on your Computer hands the notes file to the desktop's opener (the browser stand-in prints
    'the file it opened and its first line).
    <Fact>
    Public Sub ReleaseNotesOpenWithTheDesktopOpener()
        Using run As New ProgramRun
            Directory.CreateDirectory(run.WorkDir)
            File.WriteAllText(Path.Combine(run.WorkDir, "ReleaseNotes.txt"), "Release 1.0.0.0" & vbCrLf & "First release" & vbCrLf)
            run.StartAndConnect()
            MenuItem(run, 595, 264)
            Dim opened = Path.Combine(run.WorkDir, "ReleaseNotes.txt") & vbLf & "Release 1.0.0.0" & vbLf
            Assert.True(ProgramRun.Until(Function() run.Output.ToString().Contains(opened), 20), run.Output.ToString())
        End Using
    End Sub
End Class
