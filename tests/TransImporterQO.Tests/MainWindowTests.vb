Imports System.Text.RegularExpressions

'The main window's jobs, each through the program as the start command runs it, as a fresh machine's trial.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program on a fresh run folder with no saved user, so it opens in trial mode and creates
''' its working files.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub OpensInTrialModeWithItsTrialCaption()
        Using run As New ProgramRun
            run.StartAndConnect()
            ' The title is matched as a regular expression, so the dots of the version are escaped
            ' and the trailing $ ties the company name to the end of the caption.
            Assert.True(run.WaitWindow(ProgramRun.MainWindow & " 1\.0\.0\.0  Gold Trial for Harbor Lane Bakery$", 5))
            Assert.True(Directory.Exists(Path.Combine(run.WorkDir, "CTL")))
            Assert.True(File.Exists(Path.Combine(run.WorkDir, "TransImporterQOUser.dat")))
            Assert.NotEmpty(Directory.GetFiles(run.WorkDir, "Debug_*.Log"))
            ' The trial record is checked under the run folder's Public folder rather than the
            ' working folder, and the message names it when the check fails.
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
            ' Output collects start.sh's stdout and stderr, so it also holds the relay's request
            ' lines; this one shows that the program asked for the sign-in page.
            Assert.Contains("GET /oauth2login/OAuthApp", run.Output.ToString())
            ' Quitting without saving leaves the user file in place, so the next start asks which
            ' company to use instead of showing the connect dialog.
            run.EndWith("^Quit \(Don't save Settings\)$")
            run.Start()
            ' PickCompany clicks at y 68 for the first company, while this click is 16 pixels
            ' lower; the caption checked below confirms that Cedar Ridge Hardware was chosen.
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
            ' Two names of each kind are seeded, so every list load below reports count=2.
            run.Seed("9130350000000001", {"Alder Street Cafe", "Birch Road Books"}, {"Delivery Fee", "Window Cleaning"}, {"Flour Mill Supply", "Grain Traders"})
            run.StartAndConnect()
            Assert.Contains("Populate Payment Methods exit Count=3", run.Log())
            ' Each tuple holds the menu item's row, the word in the status window, the x of the
            ' combo box arrow and the name expected once row 2 is picked.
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
            ' The plus sign allows any run of spaces between the two status words.
            Assert.True(run.WaitWindow("^Disconnected +QuickBooks Closed", 20))
            ' Once disconnected, the caption drops the trial company and ends with "Gold Edition
            ' ".
            Assert.True(run.WaitWindow(ProgramRun.MainWindow & ".* Gold Edition $", 5))
            Dim o = run.Output.ToString()
            Assert.Contains("GET /oauth2login/api/Disconnect/", o)
            ' The relay's base address is read from its own start line in Output.
            Dim relay = Regex.Match(o, "Sign-in relay on (\S+)/ with").Groups(1).Value
            ' The test repeats the program's Importer query, with the same appNo and Email,
            ' against the relay. That query lists the companies still connected there, so the
            ' disconnected one must be missing and the other must remain.
            Dim companies = New Net.WebClient().DownloadString(relay & Regex.Match(o, "/oauth2login/api/Importer/\?appNo=\d+&Email=[^&\s]+").Value)
            Assert.DoesNotContain("Harbor Lane Bakery", companies)
            Assert.Contains("Cedar Ridge Hardware", companies)
        End Using
    End Sub

    'With Cedar Ridge Hardware disconnected at the relay too, the reconnect's restart finds no company and does not connect.
    <Fact>
    Public Sub ReconnectWithNoCompanyLeftDoesNotConnect()
        Using run As New ProgramRun
            run.StartAndConnect()
            run.Click("^Disconnect$")
            run.Click("^Yes$")
            Assert.True(run.WaitWindow("^Disconnected +QuickBooks Closed", 20))
            Dim o = run.Output.ToString()
            ' Calls the relay's Disconnect endpoint directly for the second realm. The path is the
            ' Importer query with one word swapped and realmID added, which leaves no company
            ' connected.
            Call New Net.WebClient().DownloadString(Regex.Match(o, "Sign-in relay on (\S+)/ with").Groups(1).Value & Regex.Match(o, "/oauth2login/api/Importer/\?appNo=\d+&Email=[^&\s]+").Value.Replace("Importer", "Disconnect") & "&realmID=9130350000000002")
            ' The question raised by this click is answered Yes, and the wait below allows 120
            ' seconds for the restart that then finds no company.
            run.Click(ProgramRun.MainWindow, 10, 1080, 42)
            run.Click("^Yes$")
            Assert.True(run.WaitWindow("^Not connected: Else fall through$", 120), run.Log())
        End Using
    End Sub
End Class

Public Class DragDropTests
    'A CSV file dragged from the desktop in a file manager and dropped on the main window is imported.
    <Fact>
    Public Sub FileDroppedOnTheMainWindowIsImported()
        Using run As New ProgramRun
            ' The column letters A to G follow the order of the CSV header written below:
            ' customer, date, ref, item, qty, price and amount.
            run.WriteIni("optSalesReceipt=True|cboCol(17)=A|cboCol(35)=B|cboCol(36)=C|cboCol(1)=D|cboCol(4)=E|cboCol(2)=F|cboCol(52)=G")
            Dim csv = Path.Combine(run.RunDir, "User", "Desktop", "dropped.csv")
            Directory.CreateDirectory(Path.GetDirectoryName(csv))
            File.WriteAllText(csv, "Customer,Date,RefNo,Item,Qty,Price,Amount" & vbCrLf & "Cedar Lane Deli,11/30/2026,S-9,Rye Loaf,1,6,6" & vbCrLf)
            run.StartAndConnect()
            ' XdndSource targets whatever window lies under the pointer, so the pointer is moved
            ' into the main window before the drop starts.
            Assert.True(ProgramRun.Xdo("search --onlyvisible --name """ & ProgramRun.MainWindow & """ mousemove --window %1 400 300"))
            ' Drop blocks until the window sends XdndFinished, so it runs on another task while
            ' this thread answers the Yes question that the drop raises.
            Dim drop = Threading.Tasks.Task.Run(Function() XdndSource.Drop(csv))
            run.Click("^Yes$")
            Assert.True(run.WaitWindow("^Complete for file=dropped.csv Transactions added=1,"), run.Log())
            ' The drop must end within 60 seconds and must have received XdndFinished, not reached
            ' its own time limit.
            Assert.True(drop.Wait(60000) AndAlso drop.Result)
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
            ' Closing with a save writes the ini, and the picked customer is stored as
            ' cboCustomer(0).
            run.EndWith("^Close \(Save Settings\)$")
            Assert.Contains("cboCustomer(0)=Birch Road Books", File.ReadAllText(Path.Combine(run.WorkDir, "TransImporterQO.ini")))
            run.Start()
            ' The user file from the first run now exists, so this start asks for a company
            ' instead of showing the connect dialog.
            run.PickCompany()
            Assert.True(run.WaitWindow(ProgramRun.MainWindow & ".* Gold Trial for Harbor Lane Bakery$"), run.Log())
            Assert.True(run.WaitWindow("^Birch Road Books$", 10))
            Assert.Empty(run.Errors())
        End Using
    End Sub
End Class

'A file manager's side of an X drag and drop (XDND 5) onto the window under the pointer: it offers the file as
'text/uri-list, hands it over when the window asks, drops it once the window has answered and returns True when the
'window has finished the drop. X events are passed as 24 longs (64-bit Xlib).
Friend NotInheritable Class XdndSource
    Private Const X11 As String = "libX11.so.6"
    <Runtime.InteropServices.DllImport(X11)> Private Shared Function XOpenDisplay(name As IntPtr) As IntPtr
    End Function
    <Runtime.InteropServices.DllImport(X11)> Private Shared Function XCloseDisplay(d As IntPtr) As Integer
    End Function
    <Runtime.InteropServices.DllImport(X11)> Private Shared Function XDefaultRootWindow(d As IntPtr) As IntPtr
    End Function
    ''' <summary>
    ''' Atoms and window IDs are C unsigned longs, so they are passed as Long to match 64-bit Xlib.
    ''' </summary>
    <Runtime.InteropServices.DllImport(X11)> Private Shared Function XInternAtom(d As IntPtr, name As String, onlyIfExists As Boolean) As Long
    End Function
    <Runtime.InteropServices.DllImport(X11)> Private Shared Function XCreateSimpleWindow(d As IntPtr, parent As IntPtr, x As Integer, y As Integer, w As UInteger, h As UInteger, border As UInteger, borderColor As Long, background As Long) As Long
    End Function
    <Runtime.InteropServices.DllImport(X11)> Private Shared Function XSetSelectionOwner(d As IntPtr, selection As Long, owner As Long, time As Long) As Integer
    End Function
    <Runtime.InteropServices.DllImport(X11)> Private Shared Function XQueryPointer(d As IntPtr, w As IntPtr, ByRef root As Long, ByRef child As Long, ByRef rootX As Integer, ByRef rootY As Integer, ByRef x As Integer, ByRef y As Integer, ByRef mask As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' The Long array is passed as a pointer to its first element, and 24 longs is the size of an
    ''' XEvent on 64-bit Xlib.
    ''' </summary>
    <Runtime.InteropServices.DllImport(X11)> Private Shared Function XSendEvent(d As IntPtr, w As Long, propagate As Boolean, mask As Long, ev As Long()) As Integer
    End Function
    <Runtime.InteropServices.DllImport(X11)> Private Shared Function XChangeProperty(d As IntPtr, w As Long, prop As Long, type As Long, format As Integer, mode As Integer, data As Byte(), n As Integer) As Integer
    End Function
    <Runtime.InteropServices.DllImport(X11)> Private Shared Function XPending(d As IntPtr) As Integer
    End Function
    <Runtime.InteropServices.DllImport(X11)> Private Shared Function XNextEvent(d As IntPtr, ev As Long()) As Integer
    End Function

    Public Shared Function Drop(file As String) As Boolean
        ' A null display name makes Xlib use the DISPLAY environment variable.
        Dim d = XOpenDisplay(IntPtr.Zero)
        Try
            Dim root, target As Long, x, y, wx, wy As Integer, mask As UInteger
            ' The 1×1 window is never mapped. It serves only as the selection owner and as the
            ' source named in each message.
            Dim src = XCreateSimpleWindow(d, XDefaultRootWindow(d), 0, 0, 1, 1, 0, 0, 0)
            ' A time of 0 is CurrentTime.
            XSetSelectionOwner(d, XInternAtom(d, "XdndSelection", False), src, 0)
            ' The target is the root's child that contains the pointer, and every message is sent
            ' to it.
            XQueryPointer(d, XDefaultRootWindow(d), root, target, x, y, wx, wy, mask)
            'A client message (33) to the window: its type, then the source window and the rest of its data.
            Dim message = Sub(type As String, l1 As Long, l2 As Long, l4 As Long) XSendEvent(d, target, False, 0, Ev(33, 0, 0, 0, target, XInternAtom(d, type, False), 32, src, l1, l2, 0, l4))
            ' Version 5 sits in the top byte of data.l[1], with bit 0 clear, so the target takes
            ' its types from data.l[2..4] without reading a type list.
            message("XdndEnter", 5L << 24, XInternAtom(d, "text/uri-list", False), 0)
            ' Root coordinates are packed as x<<16|y: for example, (500,350) gives 500×65536+350 =
            ' 32768350. The requested action goes in data.l[4].
            message("XdndPosition", 0, (CLng(x) << 16) Or y, XInternAtom(d, "XdndActionCopy", False))
            Dim e(23) As Long, dropped = False, limit = Now.AddSeconds(120)
            Do While Now < limit
                ' XPending polling keeps XNextEvent from blocking, so the 120-second limit is
                ' still checked.
                If XPending(d) = 0 Then
                    Threading.Thread.Sleep(50)
                    Continue Do
                End If
                XNextEvent(d, e)
                ' Only the low 32 bits hold the event's int type; the high half is padding.
                Select Case e(0) And &HFFFFFFFFL
                    Case 30 'SelectionRequest (requestor, selection, target, property, time): the file's URI, then SelectionNotify (31).
                        Dim data = Text.Encoding.UTF8.GetBytes(New Uri(file).AbsoluteUri & vbCrLf)
                        ' The URI is stored on the requestor's property in format 8 with mode 0
                        ' (replace), typed as the requested target.
                        XChangeProperty(d, e(5), e(8), e(7), 8, 0, data, data.Length)
                        ' SelectionNotify reuses the request's selection, target, property and
                        ' time, sent to the requestor.
                        XSendEvent(d, e(5), False, 0, Ev(31, 0, 0, 0, e(5), e(6), e(7), e(8), e(9)))
                    Case 33
                        ' The first XdndStatus triggers the drop, and the flag keeps later status
                        ' messages from dropping a second time.
                        If e(5) = XInternAtom(d, "XdndStatus", False) AndAlso Not dropped Then
                            message("XdndDrop", 0, 0, 0)
                            dropped = True
                        ElseIf e(5) = XInternAtom(d, "XdndFinished", False) Then
                            Return True
                        End If
                End Select
            Loop
            ' Time ran out before XdndFinished arrived.
            Return False
        Finally
            ' Closing the connection also destroys the source window and releases the selection it
            ' owned.
            XCloseDisplay(d)
        End Try
    End Function

    Private Shared Function Ev(ParamArray l As Long()) As Long()
        ' ReDim Preserve pads the given values with zeros to a full 24-long event.
        ReDim Preserve l(23)
        Return l
    End Function
End Class
