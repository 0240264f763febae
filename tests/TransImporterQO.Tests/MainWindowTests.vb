Imports System.Text.RegularExpressions

'The main window's jobs, each through the program as the start command runs it, as a fresh machine's trial.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTests
    <Fact>
    Public Sub OpensInTrialModeWithItsTrialCaption()
        Using run As New ProgramRun
            run.StartAndConnect()
            Assert.True(run.WaitWindow(ProgramRun.MainWindow & " 1\.0\.0\.0  Gold Trial for Harbor Lane Bakery$", 5))
            Assert.True(Directory.Exists(Path.Combine(run.WorkDir, "CTL")))
            Assert.True(File.Exists(Path.Combine(run.WorkDir, "TransImporterQOUser.dat")))
            Assert.NotEmpty(Directory.GetFiles(run.WorkDir, "Debug_*.Log"))
            Assert.True(File.Exists(Path.Combine(run.RunDir, "Public", "TIQBO1.sys")), "no trial record")
            Assert.Empty(run.Errors())
        End Using
    End Sub
End Class

Public Class ConnectTests
    <Fact>
    Public Sub SignsInAndNextStartPicksACompany()
        Using run As New ProgramRun
            run.StartAndConnect()
            Assert.Contains("GET /oauth2login/OAuthApp", run.Output.ToString())
            run.EndWith("^Quit \(Don't save Settings\)$")
            run.Start()
            run.Click("^Which company to use$", 120, 80, 84)
            run.Click("^Use Selected Company$")
            Assert.True(run.WaitWindow(ProgramRun.MainWindow & ".* Gold Trial for Cedar Ridge Hardware$"), run.Log())
            Assert.Contains("QB Open It Exit True", run.Log())
            Assert.Empty(run.Errors())
        End Using
    End Sub
End Class

Public Class LoadListsTests
    <Fact>
    Public Sub LoadsCustomersItemsAndVendorsOfTheCompany()
        Using run As New ProgramRun
            run.Seed("9130350000000001", {"Alder Street Cafe", "Birch Road Books"}, {"Delivery Fee", "Window Cleaning"}, {"Flour Mill Supply", "Grain Traders"})
            run.StartAndConnect()
            Assert.Contains("Populate Payment Methods exit Count=3", run.Log())
            For Each m In {(6, "customers", 320, "Birch Road Books"), (7, "items", 879, "Window Cleaning"), (8, "Vendors", 615, "Grain Traders")}
                run.Menu(29, m.Item1)
                Assert.True(run.WaitWindow("^Getting " & m.Item2 & " from QuickBooks complete count=2$", 20), m.Item2)
                run.Pick(m.Item3, 123, 2)
                Assert.True(run.WaitWindow("^" & m.Item4 & "$", 10), m.Item4)
            Next
            Assert.Empty(run.Errors())
        End Using
    End Sub
End Class

Public Class DisconnectTests
    <Fact>
    Public Sub DisconnectsTheCompanyAtTheRelay()
        Using run As New ProgramRun
            run.StartAndConnect()
            run.Click("^Disconnect$")
            run.Click("^Yes$")
            Assert.True(run.WaitWindow("^Disconnected +QuickBooks Closed", 20))
            Assert.True(run.WaitWindow(ProgramRun.MainWindow & ".* Gold Edition $", 5))
            Dim o = run.Output.ToString()
            Assert.Contains("GET /oauth2login/api/Disconnect/", o)
            Dim relay = Regex.Match(o, "Sign-in relay on (\S+)/ with").Groups(1).Value
            Dim companies = New Net.WebClient().DownloadString(relay & Regex.Match(o, "/oauth2login/api/Importer/\?appNo=\d+&Email=[^&\s]+").Value)
            Assert.DoesNotContain("Harbor Lane Bakery", companies)
            Assert.Contains("Cedar Ridge Hardware", companies)
        End Using
    End Sub
End Class

Public Class SettingsTests
    <Fact>
    Public Sub CloseSavesTheSettingsAndTheNextStartReadsThem()
        Using run As New ProgramRun
            run.Seed("9130350000000001", {"Alder Street Cafe", "Birch Road Books"}, {}, {})
            run.StartAndConnect()
            run.Menu(29, 6)
            Assert.True(run.WaitWindow("^Getting customers from QuickBooks complete count=2$", 20))
            run.Pick(320, 123, 2)
            run.EndWith("^Close \(Save Settings\)$")
            Assert.Contains("cboCustomer(0)=Birch Road Books", File.ReadAllText(Path.Combine(run.WorkDir, "TransImporterQO.ini")))
            run.Start()
            run.PickCompany()
            Assert.True(run.WaitWindow(ProgramRun.MainWindow & ".* Gold Trial for Harbor Lane Bakery$"), run.Log())
            Assert.True(run.WaitWindow("^Birch Road Books$", 10))
            Assert.Empty(run.Errors())
        End Using
    End Sub
End Class
