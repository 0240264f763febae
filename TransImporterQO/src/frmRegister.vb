Option Strict Off
Option Explicit On

Imports QBOAPIV3DT
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System
Imports System.Web
Imports System.Runtime.InteropServices
Imports System.Text

Partial Friend Class frmRegister
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Drives product activation. It collects the company name, phone and postal code, posts them
    ''' to a registration web script through the hidden browser control RegWB, and turns the
    ''' two-line reply into local protection. The online path runs cmdOnLineRegistration_Click, then
    ''' CheckRequirements, GetWebRegistration, DoRegistration, RemoveOld and DoAntiPiracy. The
    ''' fetched page passes between them through the RegisterRegPage field, and the timeout outcome
    ''' through DidWebTimeOut. cmdOK_Click is an offline path: it checks a typed 20-character code
    ''' position by position before clearing or rebuilding the stored protection. DeleteRegistry and
    ''' DeleteFile remove the stored registry keys and the protection file.
    ''' </summary>
    Private iniRead As Boolean
    Private Const SW_SHOWNORMAL As Short = 1
    ''' <summary>
    ''' Handle values passed to and returned from the registry calls in RemoveOld; lngRootKey also
    ''' receives the RegDeleteKey status code there.
    ''' </summary>
    Private lngRootKey As Integer
    Private lngKeyHandle As Integer
    ''' <summary>
    ''' Set True by GetWebRegistration when its 120-second wait runs out and reset at the start of
    ''' each fetch; DoRegistration reads it to choose between a timed-out message and a
    ''' blocked-reply message.
    ''' </summary>
    Private DidWebTimeOut As Boolean
    ''' <summary>
    ''' Body text of the last page fetched by GetWebRegistration, cleared before each fetch and on
    ''' timeout; cmdOnLineRegistration_Click parses this field after the call rather than the ByRef
    ''' output.
    ''' </summary>
    Private RegisterRegPage As String
    ''' <summary>
    ''' Body HTML of the same page; GetWebRegistration falls back to it, with its br tags turned
    ''' into line breaks, when the body text is empty.
    ''' </summary>
    Private RegisterHTMLPage As String
    Private Const VerEn As Short = 9
    Private Const cmdEn As Short = 6
    Private Const PerEn As Short = 7
    Private Const TrialEn As Short = 8
    Private Const pvEn As Short = 10
    Private Const pc1En As Short = 11
    Private Const pc2En As Short = 12
    Private Const pc3En As Short = 13
    Private Const pc4En As Short = 14
    Private Const y1En As Short = 15
    Private Const y2En As Short = 16
    Private Const j1En As Short = 3
    Private Const j2En As Short = 4
    Private Const j3En As Short = 5
    Private Const MinEn As Short = 20

#Disable Warning BC42105 ' Function doesn't return a value on all code paths
    ''' <summary>
    ''' Removes the product's registry entries under HKEY_LOCAL_MACHINE, asking first unless
    ''' pConfirm is False; answering No leaves both keys in place.
    ''' </summary>
    Public Function DeleteRegistry(ByRef pProdID As Object, Optional ByRef pConfirm As Object = True)
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
        'this will delete this computers registry entry
        If pConfirm Then
            retB = MyMsgBox("Confirm delete Registry Keys", VB.MsgBoxStyle.YesNo)
            If retB = MsgBoxResult.No Then Exit Function
        End If
        ' The Control subkey is deleted before its parent so the parent no longer has subkeys when
        ' its own delete runs.
        RegistryStuff.regDelete_Sub_Key(RegistryStuff.HKEY_LOCAL_MACHINE, "Software\LORVETOR\" & pProdID, "Control")
        RegistryStuff.regDelete_A_Key(RegistryStuff.HKEY_LOCAL_MACHINE, "Software", "LORVETOR\" & pProdID)
        Exit Function
    End Function

    ''' <summary>
    ''' Deletes the protection file built from AntiPirFilePath, AntiPirFilePrefix and a fixed name.
    ''' Returns True when the file is gone or was never there, and False only when the user declines
    ''' the prompt. Unlike DeleteRegistry, it does not prompt by default.
    ''' </summary>
    Public Function DeleteFile(ByRef pProdID As Object, Optional ByRef pConfirm As Object = False) As Boolean
        Dim FullFileName As String = ""

        'this will delete this computers file
        FullFileName = AntiPirFilePath & AntiPirFilePrefix & "TIQBO1.sys"
        If My.Computer.FileSystem.FileExists(FullFileName) Then
            If pConfirm Then
                retB = MyMsgBox("verify kill " & FullFileName, VB.MsgBoxStyle.YesNo)
                If retB = MsgBoxResult.No Then DeleteFile = False : Exit Function
            End If
            ' Attributes are reset first so a read-only, hidden or system flag does not make Kill
            ' raise an error.
            SetAttr(FullFileName, vbNormal)
            Kill(FullFileName)
        End If
        DeleteFile = True
        Exit Function

    End Function

    ''' <summary>
    ''' Deletes the protection file and the product's registry key before a new activation is
    ''' written. Returns True once both attempts are made even if a delete failed, because those
    ''' failures are only logged.
    ''' </summary>
    Private Function RemoveOld(ByRef pProdID As String) As Boolean
        Dim sWinVersionType As String
        Dim sFile As String
        Dim sKey As String
        Dim sFileListingsVersion As String
        Dim pd As String = "TIQBO1"

        'just delete old file

        On Error GoTo ErrH

        ' The scripting FileSystemObject is created once and kept in a shared field; here only
        ' GetDriveName is used from it.
        If CommonM.SysFileObj Is Nothing Then
			CommonM.SysFileObj = CreateObject("Scripting.FileSystemObject")
		End If

        fnDebug("rRO Entered ")

        ' The path is worked out only when no earlier call set it. When OsIsVista is True, a
        ' non-empty OSCommon.SafePath is used; otherwise the root of the Windows drive is used,
        ' e.g. WinDir C:\Windows gives drive C: and, after SlashAdd, C:\.
        If SecurityIncludeM.AntiPirFilePath = "" Then
            If OSCommon.OsIsVista Then
                If OSCommon.SafePath <> "" Then
                    SecurityIncludeM.AntiPirFilePath = OSCommon.SafePath
                End If
            Else
                sWinVersionType = Environ("WinDir")
                sFile = CommonM.SysFileObj.GetDriveName(sWinVersionType)
                sFile = CommonM.SlashAdd(sFile, "\")
                SecurityIncludeM.AntiPirFilePath = CStr(sFile)
            End If
        End If
        sFileListingsVersion = SecurityIncludeM.AntiPirFilePrefix & "TIQBO1.sys"
        sFile = SecurityIncludeM.AntiPirFilePath & sFileListingsVersion

        If Not My.Computer.FileSystem.FileExists(sFile) Then
            fnDebug("FFn not found (F)")
        Else
            SetAttr(sFile, vbNormal)
            ' Kill is wrapped in Resume Next so a file that can't be deleted is logged and the
            ' registry step still runs; the normal handler is restored right after.
            On Error Resume Next
            Kill(sFile)
            Ern = Err.Number
            Erd = Err.Description
            On Error GoTo ErrH
            If Ern <> 0 Then
                fnDebug("Remove Old Failed " & Ern & " " & Erd & " " & sFile)
            End If
            fnDebug("Remove Old 333 ")
        End If

        Dim USERHIVE As String = "Software\LORVETOR\"
        Dim Software_Path As String = "Software\LORVETOR\TIQBO1"
        sKey = RegistryStuff.regQuery_A_Key(HKEY_LOCAL_MACHINE, "Software\LORVETOR\TIQBO1", "Control", True, Nothing)
        'if key exists may need to delete it.
        If RegistryStuff.regDoes_Key_Exist(HKEY_LOCAL_MACHINE, USERHIVE) = True Then
            lngRootKey = RegistryStuff.RegOpenKey(lngRootKey, USERHIVE, lngKeyHandle)
            lngRootKey = RegistryStuff.RegDeleteKey(HKEY_LOCAL_MACHINE, Software_Path)
            If lngRootKey <> 0 Then
                fnDebug("frmR Remove Old failed on k " & lngRootKey)
            End If
        End If


        RemoveOld = True
        Exit Function
' On an unexpected error the function returns False. In testing mode it stops and retries the
' failing line; otherwise the error is logged and handed to DoErrorsNoReturn with a
' continue-or-terminate prompt.
ErrH:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Remove Old Err=" & Ern & " " & Erd
        Msg = Msg & vbNewLine & sFile
        If MyTesting Then Stop : Resume
        fnDebug(Msg)
        Msg = "Regisration Failure: " & Msg
        DoErrorsNoReturn(Msg, "CRITICAL" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7)
    End Function

    'UPGRADE_WARNING: Event cmdBuy.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub cmdBuy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBuy.Click
        ' Opens the purchase page in the default browser through ShellExecute, with the product ID
        ' as a query parameter.
        Dim s As String = "http://www.LorveTor.example/zencart/BuyProduct.php?ProdID=" & "TIQBO1"
        Dim l As String = ""

        ' A level parameter is added only when thisPV is above 0, since it indexes pvLevelsAR;
        ' e.g. thisPV 3 appends &level= followed by pvLevelsAR(3).
        If thisPV > 0 Then
            l = "&level=" & pvLevelsAR(thisPV)
        End If
        If DoingQBOE Then
            s = s & "&QBOE=T"
        End If
        s = s & l
        retB = ShellExecute(0, vbNullString, s, vbNullString, ProdPath, 1)

    End Sub

    'UPGRADE_WARNING: Event cmdClose.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        ' Errors raised while closing are ignored so the button handler does not fail.
        On Error Resume Next
        Me.Close()
        Exit Sub

    End Sub

    'UPGRADE_WARNING: Event cmdOK.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim JJJ As Short
        Dim yy As Short
        Dim rc As Short
        Dim dCode As String = ""
        Dim sDays As String = ""
        Dim sTag As String = ""
        Dim l1 As String = ""
        Dim FL5 As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(4)
        Dim sPV As String = "3"
        Dim sPIK As String = "0"
        Dim sTrial As String

        ' The typed code is checked by character position: 3 to 5 must equal xJJJ numerically, 11
        ' to 14 must equal the product ID, 15 to 16 must equal xYY, 9 must be 0, and the whole
        ' code must be exactly 20 characters.
        sRegistrationCode = Trim(txtRegistrationCode.Text)
        dCode = sRegistrationCode

        ' FL5 is a 4-character fixed string, so it is blanked and then filled one character at a
        ' time; Mid on a code too short to reach a position returns empty and leaves the space
        ' there.
        FL5.Value = Space(Len(FL5.Value))
        Mid(FL5.Value, 1, 1) = Mid(dCode, 11, 1)
        Mid(FL5.Value, 2, 1) = Mid(dCode, 12, 1)
        Mid(FL5.Value, 3, 1) = Mid(dCode, 13, 1)
        Mid(FL5.Value, 4, 1) = Mid(dCode, 14, 1)

        ' Defaults apply when the code is too short: sPV 1, sDays T and sPIK 0. Otherwise position
        ' 7 gives sPV, 8 gives sDays and 10 gives sPIK.
        sTag = ""
        sPV = "1"
        sDays = "T"
        If Len(dCode) >= 7 Then sPV = Mid(dCode, 7, 1)
        If Len(dCode) >= 8 Then sDays = Mid(dCode, 8, 1)
        If Len(dCode) >= 10 Then sPIK = Mid(dCode, 10, 1)
        ' Val of the joined characters gives the number, e.g. 0, 4, 5 gives 45; Val stops at the
        ' first non-digit, so A, B, 5 gives 0.
        JJJ = CShort(Val(Mid(dCode, 3, 1) & Mid(dCode, 4, 1) & Mid(dCode, 5, 1)))
        yy = CShort(Val(Mid(dCode, 15, 1) & Mid(dCode, 16, 1)))

        l1 = Mid(dCode, 9, 1)
        ' A 62-character entry gets the Invalid Code text, and any other failing entry gets just
        ' Invalid.
        If Val(xJJJ) <> JJJ OrElse FL5.Value <> "TIQBO1" OrElse yy <> Val(xYY) OrElse l1 <> "0" OrElse Len(dCode) <> 20 Then
            If Len(dCode) = 62 Then
                retB = MyMsgBox("Invalid Code")
            Else
                retB = MyMsgBox("Invalid")
            End If
            Exit Sub
        End If

        ' Position 6 picks the action. D clears the stored registry keys and file only. R clears
        ' them and then rebuilds protection through DoAntiPiracy. Any other tag just closes the
        ' form.
        sTag = Mid(dCode, 6, 1)
        If sTag = "D" Or sTag = "R" Then 'environment

            ' Both deletes run without prompting because pConfirm is False.
            DeleteRegistry("TIQBO1", False)
            DeleteFile("TIQBO1", False)
        End If
        If sTag = "R" Then
            rc = DoAntiPiracy(("TIQBO1"), sDays, sPIK, sPV, False, True, "", "", 0, Nothing, Nothing, False, False, False, "")
            ' A negative result carries trial data: abs(rc) - 10000 packs days * 10 + edition.
            ' E.g. -10153 gives 153, so 15 days left and thisPV 3.
            If rc < 0 Then
                rc = System.Math.Abs(rc)
                rc -= 10000
                iTrialDaysLeft = CShort(rc \ 10)
                thisPV = CShort(rc - (iTrialDaysLeft * 10))
                sTrial = " Trial Ends in " & iTrialDaysLeft & " days"
            End If
        End If
        Me.Close()

    End Sub

    'UPGRADE_WARNING: Event cmdOnLineRegistration.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub cmdOnLineRegistration_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOnLineRegistration.Click
        Dim sDLM As String = ""
        Dim sRegReason As String = ""
        Dim sWebReason As String = ""
        Dim RFL As String
        Dim ss As String
        Dim SRs As String = ""
        Dim s As String = ""
        'need to see if this is a failure key or new online registration
        Dim GotFileReally As Boolean
        RegisterRegPage = ""
        RegisterHTMLPage = ""

        ' The button stays disabled for the whole web round trip, which can wait up to 120 seconds
        ' per navigation, so a second click can't start another fetch. Each normal exit goes
        ' through L1 to enable it again.
        cmdOnLineRegistration.Enabled = False

        ' Cancel abandons registration, Yes asks QBOpen to open the company first, and No
        ' continues without opening it.
        If Not QBOpened Then
            retB = MsgBox("QuickBooks is not opened and is required. Open it now?",
                     MsgBoxStyle.YesNoCancel, Nothing)
            If retB = MsgBoxResult.Cancel Then GoTo L1
            If retB = MsgBoxResult.Yes Then QBOpen("", "", True, False, "", False, True, "")
        End If

        If CheckRequirements() = False Then GoTo L1
        RFL = ""
        ' RFL points at the registration script on the host held in AaaTeXSSLURL, which
        ' GetWebRegistration may replace from a downloaded host-name file.
        RFL = AaaTeXSSLURL & "/LorveTorRegisterNew2.php"

        ' The same delimiter from the settings form is used for the web request and for splitting
        ' the reply; a blank entry falls back to |||.
        sDLM = FormSettingsBase.txtActivateDLM.Text.Trim
        If sDLM = "" Then sDLM = "|||"

        ss = FormSettingsBase.txtActivateDLM.Text.Trim
        If ss = "" Then ss = "|||"
        GotFileReally = GetWebRegistration(RFL, "", SRs, s, sDLM, sWebReason)

        If GotFileReally Then
            ' The text to parse comes from the RegisterRegPage field, not from the s output, and
            ' every backslash is removed before parsing.
            s = Replace(RegisterRegPage, "\", "", 1)
            If Not DoRegistration(s, False, ss, sRegReason) Then

                lblMsg.Text = sRegReason
                ' A server 500 reply is replaced with a shorter explanation before it is shown.
                If sRegReason.Contains("HTTP 500") Then
                    lblMsg.Text = "Failed to obtain info from server - 500 server error or possible corrupt input "
                ElseIf sRegReason.Contains("HTTPS 500") Then
                    lblMsg.Text = "Failed to obtain info from server - 500 server error or possible corrupt input "
                End If

                ' Messages of up to 1000 characters and 20 lines are shown whole. Longer ones are
                ' logged in full, then cut to 1000 characters with a more marker before the
                ' message box.
                If sRegReason <> "" Then
                    If Len(lblMsg.Text) <= 1000 Then
                        If HowMany(lblMsg.Text, vbNewLine, "", True) <= 20 Then
                            GoTo Doit
                        End If
                    End If
                    fnDebug(lblMsg.Text)
                    lblMsg.Text = VB.Left(lblMsg.Text, 1000) & vbNewLine & "...more"
Doit:
                    MsgBox(lblMsg.Text)
                End If
            Else
                ' On success, any extra reason text, such as a note about an unparseable date, is
                ' appended to the label.
                If sRegReason <> "" Then
                    lblMsg.Text &= sRegReason
                End If
            End If
        End If

L1:
        cmdOnLineRegistration.Enabled = True
    End Sub
    ''' <summary>
    ''' Returns True only when a real company file, not the sample, is open and the name, phone and
    ''' postal code are all filled. Each failure shows a message and returns the default False.
    ''' Phone and postal code are trimmed in place, so entries of only spaces count as empty.
    ''' </summary>
    Private Function CheckRequirements() As Boolean
        If IsSampleCompany Then
            MsgBox("Registration must be done while your company file is opened. (Sample company is opened)", MsgBoxStyle.OkOnly)
            Exit Function
        End If
        If txtCompanyName.Text = "" Then
            MsgBox("Company name required - this must be the same name as entered as the 'company' when your online account was created ", MsgBoxStyle.OkOnly)
            txtCompanyName.Focus()
            Exit Function
        End If


        txtCompanyPhone.Text = Trim(txtCompanyPhone.Text)
        txtCompanyPostalCode.Text = Trim(txtCompanyPostalCode.Text)
        If txtCompanyPostalCode.Text = "" OrElse txtCompanyPhone.Text = "" Then
            MsgBox("Company Phone and PostCode Required ", MsgBoxStyle.OkOnly)
            txtCompanyName.Focus()
            Exit Function
        End If
        CheckRequirements = True
    End Function


    ''' <summary>
    ''' Posts the company details as a form-encoded body to pTheURL through the hidden RegWB browser
    ''' and waits for the page. Returns True with the page text and HTML in the ByRef outputs and
    ''' the two page fields. Returns False with pOutReason set on a blank company, a timeout, a
    ''' missing document, a blocked host or an exception.
    ''' </summary>
    Public Function GetWebRegistration(Optional ByVal pTheURL As String = "http://www.LorveTor.example/ZenCart/LorveTorRegistration.php", Optional ByVal pAction As String = "", Optional ByRef pOutRegPage As String = "", Optional ByRef pOutHTMLPage As String = "", Optional ByVal pDLM As String = "|||", Optional ByRef pOutReason As String = "") As Boolean

        Dim url As String
        Dim postArray() As Byte
        Dim sFI As String
        Dim s As Object
        Dim rc As Boolean
        Dim cnt As Short
        Dim t1, TimeOut As Object
        Dim rFile As String
        Dim post_data As [String]
        Dim tTest As String
        Dim TriedHostName As Boolean
        Dim s_app As String
        Dim PFn As String
        Dim PC, inCo, InPo, inZi, inSo As String
        Dim RO, RW, KP, sPostHeader As String
        Dim post_header As String

        Try
            DidWebTimeOut = False
            RegWB.Visible = False

            tTest = RegWB.Name
            s_app = My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName
            fnDebug("Get Web Reg Entered " & tTest & " - " & s_app & " DLM=" & pDLM)
            pDLM = Trim(pDLM)
            If pDLM = "" Then pDLM = "|||"

            rc = False
            ' TimeOut is the value passed to Sleep between readiness polls in the wait loop below.
            TimeOut = 1000
            RegisterRegPage = ""
            RegisterHTMLPage = ""

            lblMsg.Text = "Going to Site"
            fnDebug("Get Web Registration Going to site ")
            Me.Refresh()
            If pTheURL = "" Then pTheURL = "http://www.lorvetor.example/ZenCart/LorveTorRegister.php"
            url = ""

            post_header = ""

            post_header = post_header & "OE"
            ' When thisPV is 9 or more, or NotUsingQB is set, a non-empty RegisteredOrg replaces
            ' the shared QBCompanyName, which also changes it for later code.
            If thisPV >= 9 OrElse NotUsingQB Then
                If RegisteredOrg <> "" Then
                    QBCompanyName = RegisteredOrg
                End If
            End If
            ' Double dashes are stripped, and a name that becomes empty stops the request with a
            ' message.
            inCo = Replace(QBCompanyName, "--", "")
            If inCo = "" Then
                lblMsg.Text = "QuickBooks Company name cannot be blank "
                pOutReason = lblMsg.Text
                MsgBox(lblMsg.Text)
                GoTo TheEnd
            End If
            InPo = ""
            inZi = ""
            ' Phone and postal code are normalised by dropping dashes, dots, brackets and spaces
            ' and uppercasing; e.g. phone (555) 123-4567 becomes 5551234567 and postcode k1a 0b1
            ' becomes K1A0B1.
            InPo = UCase(Replace(Replace(Replace(Replace(Replace(txtCompanyPostalCode.Text, "-", ""), ".", ""), "(", ""), ")", ""), " ", ""))
            inZi = UCase(Replace(Replace(Replace(Replace(Replace(txtCompanyPhone.Text, "-", ""), ".", ""), "(", ""), ")", ""), " ", ""))
            inSo = txtCompanyName.Text

            PFn = ProdID
            inSo = inSo
            PC = ProdID
            RW = RegisteredOwner
            RO = RegisteredOrg
            ' sPostHeader copies the option string now because post_header is reused further down
            ' for the HTTP Content-Type header.
            sPostHeader = post_header
            ' Unless the chkDontDoSpecial box on FormInternal is ticked, each value goes through
            ' makeSecurePhp with the same character string before URL escaping.
            If FormInternal.chkDontDoSpecial.Checked = False Then
                inCo = makeSecurePhp(inCo, "abcdefghijklmopqurstuvwxyz0123456780ABCDEFGHIJLMNOPQRSTUVWXYZ|-_")
                inSo = makeSecurePhp(inSo, "abcdefghijklmopqurstuvwxyz0123456780ABCDEFGHIJLMNOPQRSTUVWXYZ|-_")
                PC = makeSecurePhp(ProdID, "abcdefghijklmopqurstuvwxyz0123456780ABCDEFGHIJLMNOPQRSTUVWXYZ|-_")
                InPo = makeSecurePhp(InPo, "abcdefghijklmopqurstuvwxyz0123456780ABCDEFGHIJLMNOPQRSTUVWXYZ|-_")
                RW = makeSecurePhp(RegisteredOwner, "abcdefghijklmopqurstuvwxyz0123456780ABCDEFGHIJLMNOPQRSTUVWXYZ|-_")
                RO = makeSecurePhp(RegisteredOrg, "abcdefghijklmopqurstuvwxyz0123456780ABCDEFGHIJLMNOPQRSTUVWXYZ|-_")

                inZi = makeSecurePhp(inZi, "abcdefghijklmopqurstuvwxyz0123456780ABCDEFGHIJLMNOPQRSTUVWXYZ|-_")
                sPostHeader = makeSecurePhp(sPostHeader, "abcdefghijklmopqurstuvwxyz0123456780ABCDEFGHIJLMNOPQRSTUVWXYZ|-_")
            End If
            inCo = escapeURLFld(inCo)
            inSo = escapeURLFld(inSo)
            RW = escapeURLFld(RegisteredOwner)
            RO = escapeURLFld(RegisteredOrg)

            ' The body is a field list of BaseName, compname, prodid, RegOrg, RegOwner, an empty
            ' key, opt, zip, phone and dlm. CleanURL is applied to the whole string, and pAction
            ' is appended before sending.
            PFn = "BaseName=" & inCo & "&compname=" & inSo & "&prodid=" & PC
            KP = ""
            tTest = VB.Right(CStr(VB.DateAndTime.Timer), 2)
            '
            If VB.Right(post_header, 1) = "," Then post_header = VB.Left(post_header, Len(post_header) - 1)
            post_data = PFn & "&RegOrg=" & RO & "&RegOwner=" & RW & "&key=" & KP & "&opt=" & sPostHeader & "&zip=" & InPo & "&phone=" & inZi & "&dlm=" & pDLM

            post_data = CleanURL(post_data)

            post_header = "Content-Type: application/x-www-form-urlencoded " & vbCrLf

            url = pTheURL

            RegWB.Visible = True
            sFI = post_data & pAction
            ' The body is sent as ASCII bytes, so any non-ASCII character still present after
            ' escaping becomes a question mark.
            postArray = System.Text.Encoding.ASCII.GetBytes(sFI)
' Navigation comes back here at most once, after a host-name file has been read; TriedHostName
' blocks a second retry.
RetryNavigate:
            RegWB.Navigate(url, "", postArray, post_header)

            t1 = VB.DateAndTime.Timer
            ' Polls until the page is complete, pumping messages with DoEvents so the browser can
            ' progress. An Uninitialized state also ends the wait. After 120 seconds the fetch is
            ' abandoned with DidWebTimeOut set and both page fields cleared.
            Do While RegWB.ReadyState <> WebBrowserReadyState.Complete
                If RegWB.ReadyState = WebBrowserReadyState.Complete Then Exit Do
                If TimeOut > 0 Then Sleep(TimeOut)
                System.Windows.Forms.Application.DoEvents()
                If RegWB.ReadyState = WebBrowserReadyState.Uninitialized Then Exit Do ' (Mono's WebBrowser never starts a navigation)

                If RegWB.Document Is Nothing OrElse RegWB.Document.DomDocument Is Nothing Then
                    'FYI may come here when timeout sites not responding
                    fnDebug("Get Web retry it, document is nothing, status =" & RegWB.ReadyState)
                    lblMsg.Text = "Document was nothing, Time=" & s & ", status=" & RegWB.ReadyState
                    lblMsg.Refresh()
                Else
                    Dim DD As Object = RegWB.Document.DomDocument
                    cnt += 1
                    If cnt > 100 Then
                        lblMsg.Text = "Time=" & Format(s, "##0.000") & ", status=" & RegWB.ReadyState
                        lblMsg.Refresh()
                        cnt = 0
                    End If
                End If
                ' s holds the seconds elapsed since navigation started and drives both the status
                ' text and the timeout test.
                s = VB.DateAndTime.Timer - t1
                lblMsg.Text = "Nav Loop - Timer=" & Format(s, "#0.00 secs") & " , Status = " & RegWB.ReadyState
                If s > 120 Then
                    DidWebTimeOut = True
                    RegisterRegPage = ""
                    RegisterHTMLPage = ""
                    Msg = "Time out attempting to register "
                    fnDebug(Msg)
                    lblMsg.Text = Replace(Msg, vbNewLine, " ")
                    RegWB.Visible = False
                    pOutReason = lblMsg.Text
                    GoTo TheEnd
                End If

            Loop

            Me.Refresh()

            ' After the wait, a missing document or body is reported through DoErrorsNoReturn and
            ' the function returns False.
            If RegWB.Document Is Nothing OrElse RegWB.Document.DomDocument Is Nothing Then
                'FYI may come here when timeout sites not responding
                Msg = "Get Web Document is nothing"
                pOutReason = Msg
                DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False)
                GoTo TheEnd
            End If

            If RegWB.Document.DomDocument.Body Is Nothing Then
                Msg = "Get Web Document body is nothing"
                pOutReason = Msg
                DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False)
                GoTo TheEnd
            End If

            ' innerText feeds the parser; innerHTML is kept for the empty-text fallback below.
            RegisterHTMLPage = RegWB.Document.DomDocument.Body.innerhtml
            RegisterRegPage = RegWB.Document.DomDocument.Body.innertext
            If RegisterRegPage <> "" Then
                ' The browser's own failure pages are recognised by their text. The first time, a
                ' host-name file is downloaded to ProdPath and read: empty content is invalid,
                ' content with < counts as blocked, and content with / replaces AaaTeXSSLURL.
                ' Navigation is then tried again.
                If RegisterRegPage.Contains("The page can't be displaced") OrElse RegisterRegPage.Contains("Navigation to the webpage was canceled") Then
                    If TriedHostName Then
                        GoTo Blocked
                    Else
                        ' Any old copy is deleted first so the existence check below reflects only
                        ' this download.
                        If My.Computer.FileSystem.FileExists(ProdPath & "HostName.txt") Then
                            Kill(ProdPath & "HostName.txt")
                        End If
                        My.Computer.Network.DownloadFile("https://www.lorvetor.example/HostName.txt", ProdPath & "HostName.txt")
                        If My.Computer.FileSystem.FileExists(ProdPath & "HostName.txt") Then
                            rFile = My.Computer.FileSystem.ReadAllText(ProdPath & "HostName.txt")
                            If rFile = "" Then
                                GoTo InvalidHostName
                            ElseIf rFile.Contains("<") Then
                                Kill(ProdPath & "HostName.txt")
                                GoTo Blocked
                            ElseIf rFile.Contains("/") Then
                                AaaTeXSSLURL = rFile
                                TriedHostName = True
                            Else
                                TriedHostName = True
                            End If
                            GoTo RetryNavigate
                        Else
                            ' A download that leaves no file ends with an unable-to-get-host-name
                            ' reason.
                            GoTo BadHostName
                        End If

                    End If
                Else
                    GoTo Got

                End If
            Else
                GoTo Got
            End If

InvalidHostName:
            fnDebug("Invalid Hostname data=" & rFile)
            Kill(ProdPath & "HostName.txt")
            GoTo Blocked
BadHostName:
            pOutReason = "Unable to get host name "

            lblMsg.Text = pOutReason
            GoTo TheEnd
Blocked:
            pOutReason = "Unable to connect to host"
            lblMsg.Text = pOutReason
            GoTo TheEnd
Got:

            RegWB.Visible = False
            sFI = ""
            ' When the text is empty but HTML exists, its br tags in three spellings become line
            ' breaks so DoRegistration can still split the reply into lines; sFI records which
            ' case happened for the log.
            If Len(RegisterRegPage) = 0 Then
                If DidWebTimeOut Then
                    sFI = " Time out"
                Else
                    sFI = " Not a Time out"
                    If RegisterHTMLPage <> "" Then
                        RegisterRegPage = Replace(Replace(Replace(RegisterHTMLPage, "<br>", vbNewLine),
                            "<BR>", vbNewLine), "<br/>", vbNewLine)
                        sFI = sFI & " using HTML page "
                    End If
                End If
            End If
            fnDebug("Get Web Reg exit " & Len(RegisterRegPage) & sFI, 9)
            pOutRegPage = RegisterRegPage
            pOutHTMLPage = RegisterHTMLPage
            GetWebRegistration = True
        Catch ex As Exception
            pOutReason = "Get Web Registration Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason &= " " & ex.InnerException.Message
            End If
            If ex.StackTrace Is Nothing Then
            Else
                pOutReason &= " " & ex.StackTrace.ToString()
            End If
            If MyTesting Then
                Stop
            End If
            DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False)
        End Try

' Every path, including the Catch, ends here so the result and reason are logged once.
TheEnd:
        fnDebug("GWR, exit " & GetWebRegistration & " " & pOutReason)
        Exit Function
    End Function

    'UPGRADE_WARNING: Event cmdQuit.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub cmdQuit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdQuit.Click


        ' The program ends through CloseEnd only after the user confirms.
        retB = MsgBox("Are you sure you want to end the program", MsgBoxStyle.YesNo)
        If retB = MsgBoxResult.No Then Exit Sub

        CloseEnd()
        Exit Sub

    End Sub

    'UPGRADE_WARNING: Event cmdCopyKeyToClipBoard.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub cmdCopyKeyToClipBoard_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCopyKeyToClipBoard.Click
        ' Copies the coded key label to the clipboard. Error 521, VB's cannot-open-clipboard
        ' error, gets its own message; other errors get a generic message, or a stop and retry in
        ' testing mode.
        On Error GoTo ErrH
        My.Computer.Clipboard.Clear()
        My.Computer.Clipboard.SetText(lblKey62Coded.Text)

        Exit Sub
ErrH:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Template Query Sub Err=" & Ern & " " & Erd

        If Ern = 521 Then 'not using office cilp
            Msg = "Clipboard error " & vbNewLine & Msg
            MsgBox(Msg)
            Exit Sub
        End If
        If MyTesting Then Stop : Resume
        MsgBox(Msg)
        Exit Sub
    End Sub

    Private Sub frmRegister_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim rc As String = ""
        lblCopyRight.Text = My.Application.Info.Copyright
        If DoingQBOE Then
            lbl4QBD.Visible = False
            lbl4QBO.Visible = True
        Else
            lbl4QBD.Visible = True
            lbl4QBO.Visible = False
        End If
        ' The form is kept hidden while its labels are filled.
        Me.Visible = False
        Me.Hide()
        RegisterRegPage = ""
        RegisterHTMLPage = ""
        lblProduct.Text = "TransImporterQO"

        lblKey62Coded.Text = sKey62Coded
        ' rc is a ruler of 62 dots with letters placed at positions 3 to 16, matching the
        ' positions cmdOK_Click reads from a typed code; it is only displayed in lblHelperTest.
        rc = New String("."c, 62)
        '" 0         1         2         3         4         5         6"
        '" 123456789012123456789012123456789012123456789012123456789012" 
        Mid(rc, 9, 1) = "v"
        Mid(rc, 6, 1) = "C"
        Mid(rc, 7, 1) = "P"
        Mid(rc, 8, 1) = "T"
        Mid(rc, 10, 1) = "V"
        Mid(rc, 11, 1) = "1"
        Mid(rc, 12, 1) = "2"
        Mid(rc, 13, 1) = "3"
        Mid(rc, 14, 1) = "4"
        Mid(rc, 15, 1) = "Y"
        Mid(rc, 16, 1) = "y"
        Mid(rc, 3, 1) = "d"
        Mid(rc, 4, 1) = "a"
        Mid(rc, 5, 1) = "y"
        SetPVEnables(Me, "for testing", True, False, False, "internal use", ToolTip1)
        lblHelperTest.Text = rc
        ' During a trial the message line starts empty; otherwise it says the product is already
        ' registered.
        If pvTrial Then
            lblMsg.Text = ""
        Else
            lblMsg.Text = "Product is already registered"
        End If
        lblProdID.Text = "TIQBO1"

        ' iniRead makes the title suffix and company-name check run only on the first load of this
        ' form instance, so reopening does not append them twice.
        If iniRead = False Then
            Me.Text = Me.Text & " Product=TransImporterQO" & " Company=" & QBCompanyName
            iniRead = True
            Me.Refresh()
            ' A company name containing TEST followed by a space gets a warning because, as the
            ' message says, the company is what registration is tied to.
            If InStr(UCase(QBCompanyName), "TEST ") > 0 Then
                lblMsg.Text &= " The Word Test appears in the company name.  Is this the QuickBooks Company that you wish to register? Except for Diamond or Better Editions the QuickBooks CCompany is used for registration."
            End If

        End If

    End Sub


#Disable Warning BC42105 ' Function doesn't return a value on all code paths
    ''' <summary>
    ''' Parses the two-line reply from the registration script and, unless pCheckOnly is set,
    ''' replaces the local protection with one built by DoAntiPiracy. The first reply line lists
    ''' field names and the second holds a status number, a comma and the values, both split by
    ''' pDLM. Returns True only when DoAntiPiracy gives a non-negative result and AntiPCustAR
    ''' exists.
    ''' </summary>
    Public Function DoRegistration(ByRef pS As String, Optional ByVal pCheckOnly As Boolean = False, Optional ByVal pDLM As String = "|||", Optional ByRef pOutReason As String = "") As Boolean
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
        'when have a full reg
        Dim I As Integer = 0
        Dim ii As Integer = 0
        Dim s, s22 As String
        Dim j, rc, k As Integer
        Dim iPVLevel, iProdID, iOptions, iDateEnd, iPhoneEndDate, iUpdatesEndDate, iStatus As Short
        Dim sPV As String
        Dim bNameRet As String
        Dim a() As String
        Dim An() As Short
        Dim op As String
        Dim PVx As String
        Dim sr2 As String
        Dim DidWarnTrial As Boolean
        Dim sTrial As String

        Try
            fnDebug("DOR Entered DLM=" & pDLM)
            pDLM = Trim(pDLM)
            If pDLM = "" Then pDLM = "|||"
            pOutReason = ""
            lblMsg.Text = ""
            Ps = pS

            If pS = "" Then
                If DidWebTimeOut Then
                    lblMsg.Text = "Activation Failure - server error 0 - no data returned from web services - TIMED OUT something may be blocking out request"
                Else
                    lblMsg.Text = "Activation Failure - server error 0 - no data returned from web services - something may be blocking the web server reply"
                End If
                pOutReason = lblMsg.Text
                GoTo TheEnd
            End If

            If DidWebTimeOut Then
                lblMsg.Text = "Registration via web Timed out "
                pOutReason = lblMsg.Text
            End If

            ' Exactly two lines are required; e.g. a reply with one extra trailing newline gives
            ' UBound 2 and fails as an invalid return, with the whole reply logged.
            sAR = Split(Ps, vbNewLine)

            ii = UBound(sAR)
            If ii <> 1 Then
                'this means on processing return value not a key
                'if the timeout does not work then may get techid registered to another machine...
                lblMsg.Text = "Activation Failure - server error invalid return " & ii & " "
                pOutReason = lblMsg.Text & pS
                fnDebug(lblMsg.Text & pS, 9)
                GoTo TheEnd
            End If
            s22 = sAR(0)
            If s22 <> "" Then
                ' When the header starts with __, both lines go through makeInSecurePhp before
                ' splitting.
                If s22.StartsWith("__") Then
                    s22 = makeInSecurePhp(s22)
                    sAR(1) = makeInSecurePhp(sAR(1))
                End If
            End If
            Flds = Split(s22, pDLM)
            iFlds = UBound(Flds)


            ' a and An hold up to 11 BaseName entries. Plain BaseName maps to slot 0 and BaseNameN
            ' maps to slot N-1, e.g. BaseName3 goes to An(2); numbers above 11 are ignored.
            ReDim a(10)
            ReDim An(10)
            ' The status, date, options and BaseName checks below treat index 0 as absent, so
            ' those fields are ignored when they come first in the header; prodid and pvlevel are
            ' read even at index 0.
            For I = 0 To iFlds

                If Flds(I) = "pvlevel" Then
                    iPVLevel = I
                ElseIf Flds(I) = "prodid" Then
                    iProdID = I
                ElseIf Flds(I) = "date_start" Then
                    I = I
                    'Registration date
                ElseIf Flds(I) = "date_end" Then
                    iDateEnd = I
                ElseIf Flds(I) = "PhoneEndDate" Then
                    iPhoneEndDate = I
                ElseIf Flds(I) = "UpdatesEndDate" Then
                    iUpdatesEndDate = I
                ElseIf Flds(I) = "status" Then
                    iStatus = I
                ElseIf Flds(I) = "options" Then
                    iOptions = I

                ElseIf VB.Left(Flds(I), 8) = "BaseName" Then
                    'for multiple qbs versions
                    If Len(Flds(I)) > 8 Then
                        ii = CInt(Val(Mid(Flds(I), 9)) - 1)
                        If ii <= UBound(a) Then
                            An(ii) = I
                        End If
                    Else
                        An(0) = I
                    End If
                End If
            Next

            s = sAR(1)

            ' The value line must start with a number and a comma. With no comma the function ends
            ' returning False without a message; a number outside 0 to 4 is an activation failure
            ' showing the whole line.
            j = InStr(s, ",")
            If j = 0 Then GoTo TheEnd

            k = CInt(Val(VB.Left(s, j - 1)))
            If k < 0 OrElse k > 4 Then
                lblMsg.Text = "Activation Failure " & s
                fnDebug(lblMsg.Text)
                pOutReason = lblMsg.Text
                GoTo TheEnd
            End If


            ' Once the prefix is dropped, the values are split with the same delimiter so their
            ' positions line up with the header indices found above.
            s = Mid(s, j + 1)
            Flds = Split(s, pDLM)

            If iOptions > 0 Then
                op = Flds(iOptions)
            End If
            sAR2 = Split(op, ",")
            ii = UBound(sAR2)
            op = ""

            For I = 0 To ii
                If UCase(sAR2(I)) = "OE" Then
                    Exit For
                End If
            Next

            PVx = "1"
            ' A product ID mismatch only sets the label and does not stop activation.
            If Not "TIQBO1" = Flds(iProdID) Then
                lblMsg.Text = "Product ID MisMatch"
            End If

            ' thisPV, shared with the rest of the program, is set from the reply's pvlevel before
            ' the status and date checks run.
            thisPV = CShort(Val(Flds(iPVLevel)))

            ' A status other than 0 stops activation, and so does an end date before today, while
            ' a passed phone-support date only warns. Unparseable dates are appended to pOutReason
            ' without stopping.
            If iStatus > 0 Then
                ProductDBStatus = Flds(iStatus)
                If ProductDBStatus <> "0" Then
                    lblMsg.Text = "Registration cannot be done  - Status (" & ProductDBStatus & ") is not current/active "
                    pOutReason = pOutReason & lblMsg.Text
                    GoTo TheEnd
                End If
            End If

            If iDateEnd > 0 Then
                If IsDate(Flds(iDateEnd)) Then
                    ProductDBEndDate = Flds(iDateEnd)
                    If ProductDBEndDate < Today Then
                        lblMsg.Text = "Activation cannot be done  - Past End date (" & Flds(iDateEnd) & ") "
                        pOutReason = pOutReason & lblMsg.Text
                        GoTo TheEnd
                    End If
                    ' End dates before a fixed cutoff set ProdRenewalId to 307.
                    If ProductDBEndDate < #9/1/2018# Then
                        ProdRenewalId = "307"
                    End If
                Else
                    pOutReason &= "End Date not a date " & Flds(iDateEnd)
                End If
            End If
            If iPhoneEndDate > 0 Then
                If IsDate(Flds(iPhoneEndDate)) Then
                    ProductDBPhoneEndDate = Flds(iPhoneEndDate)
                    If ProductDBPhoneEndDate < Today Then
                        lblMsg.Text = "Email/phone support has passed (" & Flds(iPhoneEndDate) & ") "
                    End If
                Else
                    pOutReason &= "Phone End Date not a date " & Flds(iPhoneEndDate)
                End If
            End If

            If iUpdatesEndDate > 0 Then
                If IsDate(Flds(iUpdatesEndDate)) Then
                    ProductDBUpdatesEndDate = Flds(iUpdatesEndDate)
                Else
                    pOutReason &= "Update End Date not a date " & Flds(iUpdatesEndDate)
                End If
            End If


            sPV = CStr(thisPV)

            ' Each BaseName value is copied into a by slot; slots with no matching field stay
            ' Nothing.
            For I = 0 To UBound(An)
                ii = An(I)
                If ii > 0 Then
                    a(I) = Flds(An(I))
                End If
            Next

            ' pCheckOnly stops here, after the server checks but before anything local is removed,
            ' and returns False with Check Only as the reason.
            If pCheckOnly Then
                pOutReason = "Check Only "
                GoTo TheEnd
            End If
            'think here just update file
            If Not RemoveOld("TIQBO1") Then
                lblMsg.Text = "Registration failed Removing "
                pOutReason = lblMsg.Text
                GoTo TheEnd
            End If
            ' When thisPV is 9 or more, or NotUsingQB is set, slot 0 becomes a tilde plus
            ' RegisteredOrg. For thisPV 9 or more that organisation must be non-empty and pass
            ' IsWindowsRegOwnerGood.
            If thisPV >= 9 OrElse NotUsingQB Then
                a(0) = "~" & RegisteredOrg
            End If

            fnDebug("DOR Entering DAP ")
            bNameRet = "F"
            If thisPV >= 9 Then

                If RegisteredOrg = "" Then
                    lblMsg.Text = "Diamond Edition requires licensing by the Windows Registered Organization in the Windows Registry which is blank in your case. Activation failed"
                    DoErrorsNoReturn(lblMsg.Text, "ERROR" & vbTab & vbTab & vbTab & lblMsg.Text, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, True)
                    GoTo TheEnd
                End If

                sr2 = ""
                If IsWindowsRegOwnerGood(Nothing, sr2) = False Then
                    lblMsg.Text = "Diamond Edition requires licensing by the Windows Registered Organization in the Windows Registry which is not unique in your case (" & RegisteredOrg & "). Activation failed"
                    DoErrorsNoReturn(lblMsg.Text, "ERROR" & vbTab & vbTab & vbTab & lblMsg.Text, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, True)
                    GoTo TheEnd
                End If

            End If

            ' A company name beginning with the fixed trial prefix switches to a trial reset:
            ' bNameRet becomes T and sPV 7, the old protection is removed again, and a two-second
            ' pause comes before the notice.
            If txtCompanyName.Text.ToUpper.StartsWith("LORVETOR TRIAL") Then
                fnDebug("LorveTor Trial, reg remove ")
                bNameRet = "T"
                sPV = "7"
                If RemoveOld("TIQBO1") = False Then
                    lblMsg.Text = "failed "
                    fnDebug("LorveTor Trial, reg remove " & lblMsg.Text)
                Else
                    lblMsg.Text = "Trial Period Reset Done.  "
                    lblMsg.Refresh()
                    fnDebug(lblMsg.Text)
                    Sleep(2000)
                    retB = MsgBox(lblMsg.Text, MsgBoxStyle.OkCancel)
                End If
            End If

            ' bNameRet is F for a normal activation and T for the trial reset, and a carries the
            ' company names collected above.
            rc = DoAntiPiracy(("TIQBO1"), bNameRet, sPV, PVx, False, True, "", "",
                15, a, Nothing, False, DoingQBOE, DidWarnTrial, "")

            ' A negative result means a trial and is decoded as in cmdOK_Click, e.g. -10073 gives
            ' 7 days and edition 3; this path returns False.
            If rc < 0 Then
                rc = System.Math.Abs(rc)
                rc -= 10000
                iTrialDaysLeft = CShort(rc \ 10)
                thisPV = CShort(rc - (iTrialDaysLeft * 10))
                sTrial = " Trial Ends in " & iTrialDaysLeft & " days"
            Else
                s = UCase(QBCompanyName)
                s = Replace(s, "'", "")
                ' UBound throws when AntiPCustAR was never allocated, and the Try turns that into
                ' Ern so the missing array can be reported.
                Try
                    j = UBound(AntiPCustAR)
                Catch mye As Exception
                    Ern = Err.Number
                    Erd = mye.Message
                End Try
                If Ern = 0 Then
                    j = UBound(AntiPCustAR)
                    ' Each non-empty entry, with apostrophes and # removed, is searched for in the
                    ' uppercased company name without apostrophes. The first match sets thisPV to
                    ' rc - 100 and clears the trial and free flags, e.g. rc 103 gives edition 3.
                    For I = 0 To j
                        If AntiPCustAR(I) <> "" Then
                            sTrial = UCase(Replace(Replace(UCase(AntiPCustAR(I)), "'", ""), "#", ""))
                            If InStr(s, sTrial) > 0 Then
                                thisPV = CShort(rc - 100)
                                pvTrial = False
                                bPVItFree = False
                                Exit For
                            End If
                        End If
                    Next
                Else
                    lblMsg.Text = "DO registration no Array " & Ern & " " & Erd
                    fnDebug(lblMsg.Text)
                    pOutReason = lblMsg.Text
                    GoTo TheEnd

                End If
                ' Saves the entered company details and tells the user that a restart is needed
                ' for the new edition to apply.
                DoSaveRegistrationInfo(txtCompanyName.Text, txtCompanyPhone.Text, txtCompanyPostalCode.Text, "")
                lblMsg.Text = "TransImporterQO is activated/registered as " & pvLevelsAR(thisPV) & ", restart of this program required to take effect " & lblMsg.Text
                MsgBox(lblMsg.Text)
                pvTrial = False
                DoRegistration = True
            End If

        Catch ex As Exception
            pOutReason = "Do Registration Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason &= " " & ex.InnerException.Message
            End If
            If ex.StackTrace Is Nothing Then
            Else
                pOutReason &= " " & ex.StackTrace.ToString()
            End If
            If MyTesting Then
                Stop
            End If
            DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo)
        End Try
' All outcomes end here, where the result and reason are logged.
TheEnd:

        fnDebug("DR, exit " & DoRegistration & " " & pOutReason)
    End Function
End Class
