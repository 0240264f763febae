Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.IO
Imports System.Reflection
Imports System.Text.Encoding
Imports System.Net
Imports System.Math
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Xml.Serialization
Imports Microsoft.Office.Interop

Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.Exception
Imports Intuit.Ipp.QueryFilter
Imports Intuit.Ipp.Security
Imports Intuit.Ipp.Utility
Imports Intuit.Ipp.DataService
Imports System.Runtime.CompilerServices


Partial Module CommonM


    ''' <summary>
    ''' Collects the numbered controls that share the tail of pCtl's name into a new list held in
    ''' pListOf. The tail is the piece after the first underscore in pCtl.Name. For example,
    ''' "_Amt_0" gives the tail "Amt", and with pNo = 3 the loop looks for "_Amt_0" through "_Amt_3"
    ''' anywhere under pMainControl. Indexes with no control are skipped, so the list keeps index
    ''' order but has no gaps.
    ''' </summary>
    Public Sub MakeCtlArray(ByRef pCtl As System.Windows.Forms.Control, ByRef pListOf As Object, pNo As Integer, pMainControl As Control)
        'special call with a control pointer
        Dim i As Int32 = 0, CtlName As String = "", CtlTail As String = "", CtlFound() As Control, sAR() As String

        ' A name with no underscore makes sAR(1) raise an error, which lands in the handler at the
        ' bottom instead of ending the program.
        On Error GoTo MakeCtlArrayErr

        'system.windows.forms.combobox
        sAR = Split(pCtl.Name, "_")
        ' Because the names start with an underscore, sAR(0) is empty and sAR(1) is the tail, so
        ' "_Amt_0" gives "Amt".
        CtlTail = sAR(1)

        ' The list's element type comes from the runtime type of pCtl, so the caller gets a
        ' List(Of ComboBox), List(Of TextBox) and so on. CheckedListBox derives from ListBox, so
        ' it has to be tested before ListBox for the list to get the narrower type.
        If TypeOf (pCtl) Is ComboBox Then
            pListOf = New List(Of ComboBox)   'setup to right type
        ElseIf TypeOf (pCtl) Is TextBox Then
            pListOf = New List(Of TextBox)   'setup to right type
        ElseIf TypeOf (pCtl) Is CheckBox Then
            pListOf = New List(Of CheckBox)   'setup to right type
        ElseIf TypeOf (pCtl) Is RadioButton Then
            pListOf = New List(Of RadioButton)   'setup to right type
        ElseIf TypeOf (pCtl) Is Label Then
            pListOf = New List(Of Label)   'setup to right type
        ElseIf TypeOf (pCtl) Is CheckedListBox Then
            pListOf = New List(Of CheckedListBox)   'setup to right type
        ElseIf TypeOf (pCtl) Is Button Then
            pListOf = New List(Of Button)   'setup to right type
        ElseIf TypeOf (pCtl) Is GroupBox Then
            pListOf = New List(Of GroupBox)   'setup to right type
        ElseIf TypeOf (pCtl) Is ListBox Then
            pListOf = New List(Of ListBox)   'setup to right type
        ElseIf TypeOf (pCtl) Is DateTimePicker Then
            pListOf = New List(Of DateTimePicker)   'setup to right type
        Else
            MsgBox("Unknown control type for " & pCtl.Name)
            Return
        End If

        ' The bound is inclusive, so pNo is the highest index and not a count: pNo = 3 checks four
        ' names.
        For i = 0 To pNo
            CtlName = "_" & CtlTail & "_" & i
            ' Passing True to Find searches every nested container, so controls inside group boxes
            ' or panels are found too. When several controls share a name, only the first match is
            ' kept.
            CtlFound = pMainControl.Controls.Find(CtlName, True)

            If CtlFound Is Nothing Then
                'control not there
            ElseIf CtlFound.Count < 1 Then
                'control not there
            Else
                CTL = CtlFound(0)
                ' pListOf is declared Object, so Add is late-bound. It succeeds because the list
                ' was just created with pCtl's type, and a match of a different type fails here
                ' and goes to the handler.
                pListOf.Add(CTL)
            End If

        Next

        Exit Sub

' The handler logs the error and resumes at the next statement, so one bad index does not stop the
' loop. Under MyTesting it stops in the debugger and retries the same statement.
MakeCtlArrayErr:
        Ern = Err.Number '1009 = if no such conrol.
        Erd = Err.Description
        Msg = "Make Ctl Arry (2) Err=" & Ern & " " & Erd
        If MyTesting Then
            Stop
            Resume
        End If
        fnDebug(Msg, 5, False, True, True)
        Resume Next
    End Sub

    ''' <summary>
    ''' Does the same name search as the overload above, but takes the tail directly and adds to
    ''' whatever list pListOf already holds, without creating one. The caller must therefore pass a
    ''' list of the right element type. For example, pName "Qty" with pNo = 2 looks for "_Qty_0",
    ''' "_Qty_1" and "_Qty_2" under pControl.
    ''' </summary>
    Public Sub MakeCtlArray(ByVal pName As String, ByRef pListOf As Object, pNo As Integer, pControl As Control)
        Dim i As Int32 = 0, CtlName As String = "", CtlTail As String = "", CtlFound() As Control, sAR() As String
        'see ctls() for example of input type
        'call for each txn line ipnput
        On Error GoTo MakeCtlArrayErr

        CtlTail = pName

        For i = 0 To pNo
            CtlName = "_" & CtlTail & "_" & i
            CtlFound = pControl.Controls.Find(CtlName, True)

            If CtlFound Is Nothing Then
                'control not there
            ElseIf CtlFound.Count < 1 Then
                'control not there
            Else
                CTL = CtlFound(0)
                ' If pListOf is Nothing or the control's type does not match the list, Add raises
                ' an error. The handler logs it and the loop goes on with the next index.
                pListOf.Add(CTL)
            End If

        Next

        Exit Sub

MakeCtlArrayErr:
        Ern = Err.Number '1009 = if no such conrol.
        Erd = Err.Description
        Msg = "Make Ctl Arry Err=" & Ern & " " & Erd
        If MyTesting Then
            Stop
            Resume
        End If
        fnDebug(Msg, 5, False, True, True)
        Resume Next
    End Sub


    'used in commonshared too
    Public Function DownloadNewModNewWay(ByVal pMod As String, Optional pDoMsg As Boolean = True, Optional pRename As Boolean = True, Optional pSubFolder As String = "downloads",
                                         Optional pMsg As String = "", Optional pSavePath As String = "", Optional pURL As String = "", Optional ByRef pOutReason As String = "") As Boolean

        ' The file goes to the folder held in LorveTorProdExePath unless pSavePath is given.
        Dim reason As String = "", b As Boolean, n As Integer, SavePath As String = LorveTorProdExePath
        ' With no explicit URL, the base address is the fixed site plus pSubFolder. pMod is
        ' appended directly to both the URL and the save path, with no separator added.
        If pURL = "" Then
            pURL = "https://www.LorveTor.com/" & pSubFolder
        End If
        If pSavePath <> "" Then
            SavePath = pSavePath
        End If

        Dim pGetDownloadedData As Boolean = False
        Dim pOutDownloadedData As String = ""

        ' Runs a synchronous download with error reporting on. pOutReason is passed through so the
        ' caller gets the failure text.
        b = GetWebFile(pURL & pMod, SavePath & pMod, "", "", False, True, pGetDownloadedData, pOutDownloadedData, pOutReason)
        Return b 'temporaray

    End Function
    ''' <summary>
    ''' Downloads pURL into pFFn and keeps any earlier copy as pFFn.BAK. It returns True only when
    ''' no path jumps to Err1. In synchronous mode the label then shows whether the file exists. In
    ''' async mode True only means the download has started, and the event handlers report progress
    ''' and the outcome.
    ''' </summary>
    Public Function GetWebFile(ByVal pURL As String, ByVal pFFn As String, Optional pUser As String = "", Optional pPW As String = "",
                               Optional pAsync As Boolean = False, Optional pReportErr As Boolean = True, Optional ByRef pGetDownloadedData As Boolean = False,
                               Optional ByRef pOutDownloadedData As String = "", Optional ByRef pOutReason As String = "") As Boolean
        'ref: https://docs.microsoft.com/en-us/dotnet/visual-basic/developing-apps/programming/computer-resources/how-to-download-a-file-from-the-internet
        'https://stackoverflow.com/questions/16789916/how-to-download-a-file-with-vb-net-webclient-class-in-my-own-download-manager/16791812

        Dim E As Integer = 0, newfile As String = ""

        Dim str As String
        Dim oWC As WebClient = Nothing
        ' Cleared before anything else, so a caller never sees data left from an earlier call.
        pOutDownloadedData = ""

        Try
            pOutReason = ""
            retB = 0

            FormMain.lblMsg.Text = "Downloading " & pURL
            FormMain.lblMsg.Refresh()

            Dim uriTst As Uri = Nothing
            ' The URL is checked before any file is touched, so a malformed address leaves the
            ' existing pFFn and its backup as they were.
            If Uri.TryCreate(pURL, UriKind.Absolute, uriTst) = False Then
                pOutReason = "Bad URL " & pURL
                If pReportErr Then
                    DoErrorsNoReturn(pOutReason, "INFO" & t & t & t & pOutReason, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                Else
                    fnDebug(pOutReason, 5, False, True, True)
                End If
                GoTo Err1
            End If

            oWC = New WebClient()
            ' Password protected files can be downloaded
            ' by supplying a password
            oWC.Credentials = New System.Net.NetworkCredential(pUser, pPW)

            ' An existing file is copied to pFFn & ".BAK" (for example "mod.exe" becomes
            ' "mod.exe.BAK"), replacing any older backup. The original is then deleted so the
            ' download writes to a fresh path.
            If My.Computer.FileSystem.FileExists(pFFn) Then
                'delete last file
                sAR = Split(pFFn, ".")
                If sAR.Length > 0 Then
                    str = sAR(sAR.Length - 1)
                    newfile = Join(sAR, ".")
                End If
                newfile = pFFn & ".BAK"
                If My.Computer.FileSystem.FileExists(newfile) Then
                    Kill(newfile)
                End If
                My.Computer.FileSystem.CopyFile(pFFn, newfile)
                Kill(pFFn)
            End If

            ' In async mode the two handlers update frmMain's label while the transfer runs, and
            ' this method returns without waiting.
            If pAsync Then

                ' Begin the download
                AddHandler oWC.DownloadProgressChanged, AddressOf client_DownloadProgressChanged
                AddHandler oWC.DownloadFileCompleted, AddressOf client_DownloadFileCompleted

                Try
                    oWC.DownloadFileAsync(New Uri(pURL), pFFn)
                Catch ex As Exception
                    pOutReason = ex.Message
                    'nothing much I can do about it.
                    If pReportErr Then
                        DoErrorsNoReturn(pOutReason, "INFO" & t & t & t & pOutReason, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                    Else
                        fnDebug(pOutReason, 5, False, True, True)
                    End If
                    GoTo Err1
                End Try
            Else
                'was Error (1) Cannot resolve remote name: 've already tried with no internet connection
                'mainly with servr changes.

                Try
                    ' A WebException, such as an unresolvable host, gives the exception's own
                    ' message as the reason. Any other exception gets the fixed text in the next
                    ' Catch.
                    oWC.DownloadFile(New Uri(pURL), pFFn)
                Catch tex As System.Net.WebException
                    newfile = tex.Status
                    pOutReason = tex.Message
                    'nothing much I can do about it.
                    If pReportErr Then
                        DoErrorsNoReturn(pOutReason, "INFO" & t & t & t & pOutReason, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                    Else
                        fnDebug(pOutReason, 5, False, True, True)
                    End If
                    GoTo Err1
                Catch e4 As Exception 'got an exception "Cannot resolve destination uri" when the url is a local file and it does not exist.
                    pOutReason = "Unknown Error "
                    If pReportErr Then
                        DoErrorsNoReturn(pOutReason, "INFO" & t & t & t & pOutReason, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                    Else
                        fnDebug(pOutReason, 5, False, True, True)
                    End If
                    GoTo Err1
                End Try

                ' The file's existence decides whether the label says complete or failed. Either
                ' way, the label text is then logged.
                If My.Computer.FileSystem.FileExists(pFFn) Then
                    FormMain.lblMsg.Text = "Downloading " & pURL & " complete"
                    FormMain.lblMsg.Refresh()

                    ' Reads the whole file back as text, and only when the caller asks, so it
                    ' suits small text downloads.
                    If pGetDownloadedData Then
                        pOutDownloadedData = My.Computer.FileSystem.ReadAllText(pFFn)
                    End If
                Else
                    FormMain.lblMsg.Text = "Downloading " & pURL & " failed "
                    FormMain.lblMsg.Refresh()
                End If
                fnDebug(FormMain.lblMsg.Text, 5, False, True, True)
            End If

        Catch ex As Exception
            ' The reason combines Err.Number, the message and any inner message. Under MyTesting
            ' the stack trace is added as well.
            pOutReason = "Get Web File Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If
            If MyTesting AndAlso ex.StackTrace IsNot Nothing Then pOutReason = pOutReason & " " & ex.StackTrace.ToString
            If MyTesting Then
                Stop
            End If
            If pReportErr Then
                DoErrorsNoReturn(pOutReason, "ERROR" & t & InCntWorkingOn & t & TheName & t & pOutReason, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
            Else
                fnDebug(pOutReason, 5, False, True, True)
            End If
            GoTo Err1
        Finally
            ' Disposal happens only in synchronous mode, because an async client must stay alive
            ' until its completed event fires.
            If Not pAsync AndAlso oWC IsNot Nothing Then oWC.Dispose()
        End Try

        ' Reached only when no GoTo Err1 ran. Err1 jumps past this line, leaving the function's
        ' default False.
        GetWebFile = True
Err1:
        ' Every exit is logged with the result, the reason and whether errors were reported.
        fnDebug("Get Web File Exit " & GetWebFile & " " & pOutReason & " Report Err=" & pReportErr, 5, False, True, True)
    End Function

    ''' <summary>
    ''' Does the same backup and download as GetWebFile but with On Error handling and frmMain's
    ''' label. A synchronous download ends with a message box. A malformed URL returns False with
    ''' the reason "Bad URL ". Otherwise True is returned unless an error reaches the handler.
    ''' </summary>
    Public Function GetWebFile_2020_11_25(ByVal pURL As String, ByVal pFFn As String, Optional pUser As String = "", Optional pPW As String = "", Optional pAsync As Boolean = False,
                                          Optional ByRef pOutReason As String = "") As Boolean

        Dim nf As String = ""
        On Error GoTo GetWebFileErr
        pOutReason = ""
        retB = 0

        frmMain.lblMsg.Text = "Downloading " & pURL
        frmMain.lblMsg.Refresh()

        Dim uriTst As Uri = Nothing
        If Uri.TryCreate(pURL, UriKind.Absolute, uriTst) = False Then
            pOutReason = "Bad URL "
        Else

            Dim webClient As New WebClient()
            ' Password protected files can be downloaded
            ' by supplying a password
            webClient.Credentials = New System.Net.NetworkCredential(pUser, pPW)
            ' Same backup rule as in GetWebFile: the old file becomes pFFn.BAK before downloading.
            If My.Computer.FileSystem.FileExists(pFFn) Then
                'delete last file
                sAR = Split(pFFn, ".")
                If sAR.Length > 0 Then
                    Dim str As String = sAR(sAR.Length - 1)
                    Dim nf1 As String = Join(sAR, ".")
                End If
                nf = pFFn & ".BAK"
                If My.Computer.FileSystem.FileExists(nf) Then
                    Kill(nf)
                End If
                My.Computer.FileSystem.CopyFile(pFFn, nf)
                Kill(pFFn)
            End If

            If pAsync Then

                ' Begin the download
                AddHandler webClient.DownloadProgressChanged, AddressOf client_DownloadProgressChanged
                AddHandler webClient.DownloadFileCompleted, AddressOf client_DownloadFileCompleted

                webClient.DownloadFileAsync(New Uri(pURL), pFFn)
            Else

                webClient.DownloadFile(New Uri(pURL), pFFn)

                If My.Computer.FileSystem.FileExists(pFFn) Then
                    frmMain.lblMsg.Text = "Downloading " & pURL & " complete"
                    frmMain.lblMsg.Refresh()
                Else
                    frmMain.lblMsg.Text = "Downloading " & pURL & " failed "
                    frmMain.lblMsg.Refresh()
                End If
                MsgBox(frmMain.lblMsg.Text)
            End If

            GetWebFile_2020_11_25 = True
        End If

GetWebFileExit:
        fnDebug("Get Web File Exit " & GetWebFile_2020_11_25 & " " & pOutReason, 5, False, True, True)
        Exit Function

' Under MyTesting it stops and returns False at once. Otherwise the message becomes pOutReason, is
' reported, and control resumes at GetWebFileExit so the exit is still logged.
GetWebFileErr:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Get Web File Err=" & Ern & " " & Erd
        If MyTesting Then
            Stop
            GetWebFile_2020_11_25 = False
            Exit Function
            Resume
        End If
        pOutReason = Msg
        DoErrorsNoReturn(Msg, "ERROR" & t & t & t & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        Resume GetWebFileExit
    End Function

    ' The event that will fire whenever the progress of the WebClient is changed
    Private Sub client_DownloadProgressChanged(eventSender As Object, e As DownloadProgressChangedEventArgs)
        D = (CDbl(e.BytesReceived) / CDbl(e.TotalBytesToReceive))
        ' ProgressPercentage runs from 0 to 100, so it is divided by 100 for the percent format.
        ' For example, 45 becomes 0.45 and shows as "45.00%".
        frmMain.lblMsg.Text = "Downloading Progress " & Format(e.ProgressPercentage / 100, "00.00%")
        frmMain.lblMsg.Refresh()
    End Sub

    ' The event that will trigger when the WebClient is completed
    Private Sub client_DownloadFileCompleted(eventSender As Object, e As Object)
        ' e is declared Object, so e.Error and eventSender.baseaddress are resolved at run time. A
        ' missing member raises an error that goes to the handler.
        On Error GoTo client_DownloadFileCompletedErr
        If (e IsNot Nothing) Then
            ' Check if there was an error...
            If e.error IsNot Nothing Then
                ' A failed async download is shown only in the label, with no dialog.
                frmMain.lblMsg.Text = e.Error.Message
            Else
                ' Otherwise write success message to user
                'should not get here.
                MsgBox("Downloaded Complete " & eventSender.baseaddress)
            End If
        End If
Client_DownloadFileCompletedExit:
        Exit Sub

client_DownloadFileCompletedErr:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "client_DownloadFileCompleted Err=" & Ern & " " & Erd
        If MyTesting Then
            Stop
            Resume
        End If
        DoErrorsNoReturn(Msg, "ERROR" & t & t & t & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        Resume Client_DownloadFileCompletedExit
    End Sub

    ''' <summary>
    ''' Switches the main form between working and idle states. pTF = True restores the default
    ''' cursor and enables the controls, and False shows the wait cursor and disables them. filInput
    ''' changes only while it is visible. On Error Resume Next lets each remaining line run even if
    ''' one fails.
    ''' </summary>
    Public Function SetCtls(ByRef pTF As Boolean, Optional ByRef pForm As Form = Nothing) As Boolean
        'make controls disabled until you hit enter to start working when filInput is ON

        Dim frm As frmMain = frmMain

        If pForm Is Nothing Then
        Else

        End If

        Dim frmM As frmMain = frmMain
        On Error Resume Next
        If pTF Then
            Cursor.Current = Cursors.Default
            If frmMain.filInput.Visible Then
                frmMain.filInput.Enabled = True
            End If
        Else
            Cursor.Current = Cursors.WaitCursor
            If frmMain.filInput.Visible Then
                frmM.filInput.Enabled = False
            End If
        End If

        ' These three buttons follow pTF whether or not filInput is visible.
        frmMain.cmdGo.Enabled = pTF
        frmMain.cmdSaveSettings.Enabled = pTF
        frmMain.cmdClose.Enabled = pTF

        frmM = Nothing
        Return True
    End Function


    ''' <summary>
    ''' Disables the main controls during the save and sets iniChanged before calling SaveSettings.
    ''' The error handler resumes at DoSaveSettingsExit, so the controls are enabled again whether
    ''' the save succeeds or fails. pForm.name is late-bound and used only in the error message.
    ''' </summary>
    Public Sub DoSaveSettings(ByRef pForm As Object)
        Dim FormName As String = ""
        On Error GoTo DoSaveSettingsErr

        FormName = pForm.name
        SetCtls(False)
        iniChanged = True
        SaveSettings(Nothing, False, "", "", True, True, 5, "")

DoSaveSettingsExit:
        SetCtls(True)
        Exit Sub

DoSaveSettingsErr:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Do Save Settings Err=" & Ern & " " & Erd & " form=" & FormName
        If MyTesting Then
            Stop
            Resume
        End If
        fnDebug(Msg, 5, False, True, True)
        Resume DoSaveSettingsExit
    End Sub

End Module
