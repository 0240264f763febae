' Licence, trial and registration support of the program, written from its callers (frmMain.SetUpAndDOAntiPiracy,
' frmRegister, frmProductUpdate, frmMain.40): the anti-piracy record, the activation file and the encoding of the
' registration request.
Imports System.Security.Cryptography
Imports System.Text

''' <summary>Edition levels of the licence tables (thisPV values, named in pvLevelsAR).</summary>
Public Enum QBTypActivity As Short
    QBLite = 3
    QBSil = 5
    QBGold = 7
    QBPls = 8
    QBDiam = 9
End Enum

''' <summary>Lowest edition (thisPV) with the lookup / replace tables.</summary>
Public Enum eProductVersion As Short
    Premier_V5 = 5
End Enum

''' <summary>ProductStatus sent by the update server; 0 is current / active, as the registration reply's status.</summary>
Public Enum enumProductStatus
    enumProdAvail = 0
End Enum

Public Module SecurityIncludeM

    ''' <summary>
    ''' The anti-piracy file is AntiPirFilePath &amp; AntiPirFilePrefix &amp; ProdID &amp; ".sys". A blank path is
    ''' filled as frmRegister.RemoveOld fills it; server mode sets ProdPath (OSCommon).
    ''' </summary>
    Public AntiPirFilePath As String = ""
    Public AntiPirFilePrefix As String = ""
    ''' <summary>Activation record in CTLPath, written by DoSaveRegistrationInfo, read by ParseActReg.</summary>
    Public ActRegFn As String = "TransImporterQOActReg.ctl"
    ''' <summary>Company names the recorded activation is for; "~" + name for the Windows Registered Organization.</summary>
    Public AntiPCustAR() As String = {}
    Public BadRegisteredOrgAR() As String
    Public sRegistrationCode As String = ""
    ''' <summary>Day of the year and two-digit year that a registration code must carry (positions 3-5, 15-16).</summary>
    Public xJJJ As String = Format(Today.DayOfYear, "000")
    Public xYY As String = Format(Today, "yy")
    ''' <summary>This machine's key shown on frmRegister, laid out as its lblHelperTest legend.</summary>
    Public sKey62Coded As String = ""
    ''' <summary>Length of a trial in days, as frmRegister passes it.</summary>
    Public Const TrialDays As Short = 15
    ''' <summary>The alphabet frmRegister passes to makeSecurePhp; replies are decoded with it.</summary>
    Public Const PhpAlphabet As String = "abcdefghijklmopqurstuvwxyz0123456780ABCDEFGHIJLMNOPQRSTUVWXYZ|-_"

    ''' <summary>
    ''' Reads, starts or (pSetIt) records the anti-piracy record of pProdID, kept in the file AntiPirFilePath &amp;
    ''' AntiPirFilePrefix &amp; pProdID &amp; ".sys" and in HKLM\Software\LORVETOR\pProdID value "Control", both holding
    ''' "check|prodid|T or F|pv|PIK|start yyyyMMdd|trial days|last run yyyyMMdd|names (tab separated)", check being
    ''' the SHA-256 (hex) of the rest and "|" and the machine name. With neither copy a trial of pTrialDays at level pPV
    ''' starts today; copies that fail the check count as an expired trial. Of valid copies a recorded activation
    ''' ("F") wins, else the earliest start and the latest run are kept; the days run from the start to the later of
    ''' today and the last run. pSetIt records pTrial ("T" = trial), pPV, pPIK and pBaseNames from today (a trial
    ''' keeps an earlier valid start). Returns -(10000 + days left * 10 + pv) for a trial, 100 + pv for an activation;
    ''' AntiPCustAR (and pOutAR) get the recorded names. pCheckOnly writes nothing; pWarnTrial, pDoingQBOE and
    ''' pDidWarnTrial are not used here (the callers show the trial state).
    ''' </summary>
    Public Function DoAntiPiracy(ByVal pProdID As String, ByRef pTrial As String, ByRef pPV As String, ByRef pPIK As String,
                                 ByVal pCheckOnly As Boolean, ByVal pSetIt As Boolean, ByVal pFilePath As String, ByVal pFilePrefix As String,
                                 ByVal pTrialDays As Integer, ByRef pBaseNames As Object, ByRef pOutAR As Object, ByVal pWarnTrial As Boolean,
                                 ByVal pDoingQBOE As Boolean, ByRef pDidWarnTrial As Boolean, ByRef pOutReason As String) As Integer
        Dim ff, s, sFile, sReg As String, a(), b(), r() As String, n As Integer, dLast As Date, Valid As Boolean = True, Saved As Boolean
        Const RegKey As String = "Software\LORVETOR\"
        Try
            If AntiPirFilePath = "" Then
                If OSCommon.OsIsVista AndAlso OSCommon.SafePath <> "" Then
                    AntiPirFilePath = OSCommon.SafePath
                Else
                    If CommonM.SysFileObj Is Nothing Then CommonM.SysFileObj = CreateObject("Scripting.FileSystemObject")
                    AntiPirFilePath = SlashAdd(CommonM.SysFileObj.GetDriveName(Environ("WinDir")), "\")
                End If
            End If
            ff = If(pFilePath = "", AntiPirFilePath, pFilePath) & If(pFilePrefix = "", AntiPirFilePrefix, pFilePrefix) & pProdID & ".sys"
            sFile = "" : sReg = ""
            If My.Computer.FileSystem.FileExists(ff) Then sFile = IO.File.ReadAllText(ff).TrimEnd(ChrW(13), ChrW(10))
            Try
                Using k As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(RegKey & pProdID)
                    If k IsNot Nothing Then sReg = CStr(k.GetValue("Control", ""))
                End Using
            Catch ex As Exception
                fnDebug("DAP reg read " & ex.Message)
            End Try
            a = AntiPirParse(sFile, pProdID)
            b = AntiPirParse(sReg, pProdID)
            If a Is Nothing Then a = b
            If b Is Nothing Then b = a
            If a IsNot Nothing AndAlso (a(2) = "F" OrElse (b(2) = "T" AndAlso a(5) <= b(5))) Then r = a Else r = b
            If r IsNot Nothing AndAlso r(2) = "T" Then
                r(5) = If(a(5) < b(5), a(5), b(5))
                r(7) = If(a(7) > b(7), a(7), b(7))
            End If
            If pSetIt Then
                s = If(UCase(Left(pTrial & "", 1)) = "T", "T", "F")
                If r Is Nothing OrElse r(2) <> "T" OrElse s <> "T" Then r = {"", pProdID, s, "", "", Format(Today, "yyyyMMdd"), "", "", ""}
                r(3) = CStr(Math.Min(9, Math.Max(0, CInt(Val(pPV))))) : r(4) = Left(Trim(pPIK & "") & "0", 1)
                r(6) = CStr(If(pTrialDays > 0, pTrialDays, TrialDays))
                r(8) = If(pBaseNames Is Nothing, "", Join(CType(pBaseNames, Object()), vbTab).Replace("|", "").Replace(vbCr, "").Replace(vbLf, ""))
            ElseIf r Is Nothing Then
                Valid = (sFile = "" AndAlso sReg = "")
                r = {"", pProdID, "T", If(Valid, CStr(Math.Min(9, Math.Max(0, CInt(Val(pPV))))), "0"), "0", Format(Today, "yyyyMMdd"),
                     If(Valid, CStr(If(pTrialDays > 0, pTrialDays, TrialDays)), "0"), "", ""}
                If Not Valid Then pOutReason = "Anti-piracy record of " & pProdID & " is not valid"
            End If
            dLast = Date.ParseExact(If(r(7) = "", r(5), r(7)), "yyyyMMdd", Globalization.CultureInfo.InvariantCulture)
            If dLast < Today Then dLast = Today
            r(7) = Format(dLast, "yyyyMMdd")
            r(0) = ""
            s = Join(r, "|")
            s = AntiPirCheck(s) & s
            If Valid AndAlso Not pCheckOnly Then
                Saved = (s = sFile)
                If Not Saved Then
                    Try
                        My.Computer.FileSystem.CreateDirectory(IO.Path.GetDirectoryName(IO.Path.GetFullPath(ff)))
                        If My.Computer.FileSystem.FileExists(ff) Then SetAttr(ff, vbNormal)
                        IO.File.WriteAllText(ff, s)
                        Saved = True
                    Catch ex As Exception
                        pOutReason = "Anti-piracy file " & ff & " " & ex.Message
                        fnDebug("DAP file write " & pOutReason)
                    End Try
                End If
                If s = sReg Then
                    Saved = True
                Else
                    Try
                        Using k As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(RegKey & pProdID)
                            k.SetValue("Control", s)
                        End Using
                        Saved = True
                    Catch ex As Exception
                        fnDebug("DAP reg write " & ex.Message)
                    End Try
                End If
                ' A trial that neither store keeps would start again on every run.
                If Not Saved Then Return -10000 - CInt(r(3))
            End If
            AntiPCustAR = Split(r(8), vbTab)
            pOutAR = AntiPCustAR
            n = CInt(r(3))
            sKey62Coded = Left(pProdID, 2) & xJJJ & "K" & n & r(2) & "1" & r(4) & Mid(pProdID & "    ", 3, 4) & xYY &
                Left(AntiPirCheck(pProdID), 46)
            If r(2) = "F" Then Return 100 + n
            n = CInt(r(6)) - CInt(DateDiff(DateInterval.Day, Date.ParseExact(r(5), "yyyyMMdd", Globalization.CultureInfo.InvariantCulture), dLast))
            Return -(10000 + Math.Min(CInt(r(6)), Math.Max(0, n)) * 10 + CInt(r(3)))
        Catch ex As Exception
            pOutReason = "Do Anti Piracy Err=" & ex.Message
            fnDebug(pOutReason)
            Return -10000
        End Try
    End Function

    ''' <summary>The fields of an anti-piracy record of pProdID (see DoAntiPiracy), Nothing when it fails the check.</summary>
    Private Function AntiPirParse(ByVal pS As String, ByVal pProdID As String) As String()
        Dim f() As String = Split(pS, "|", 9), d As Date
        If UBound(f) <> 8 OrElse f(1) <> pProdID OrElse f(0) <> AntiPirCheck(Mid(pS, Len(f(0)) + 1)) Then Return Nothing
        If (f(2) <> "T" AndAlso f(2) <> "F") OrElse Not IsNumeric(f(3)) OrElse Not IsNumeric(f(6)) Then Return Nothing
        For Each s As String In {f(5), f(7)}
            If Not Date.TryParseExact(s, "yyyyMMdd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then Return Nothing
        Next
        Return f
    End Function

    ''' <summary>SHA-256 (upper-case hex) of pS, "|" and this machine's name, encrypted with TheCyberKey as the activation record is.</summary>
    Private Function AntiPirCheck(ByVal pS As String) As String
        Using h As SHA256 = SHA256.Create()
            Return StringCipher.Encrypt(BitConverter.ToString(h.ComputeHash(Encoding.UTF8.GetBytes(pS & "|" & Environment.MachineName))).Replace("-", ""), TheCyberKey)
        End Using
    End Function

    ''' <summary>
    ''' Writes the activation record CTLPath &amp; ActRegFn, encrypted with TheCyberKey: ProdID's first 3 chars, length of
    ''' pPostal (2 digits), "2", length of pCompany (3), length of pPhone (2), then pCompany, pPostal, pPhone (ParseActReg).
    ''' </summary>
    Public Function DoSaveRegistrationInfo(ByVal pCompany As String, ByVal pPhone As String, ByVal pPostal As String, ByRef pOutReason As String) As Boolean
        Try
            pCompany = Left(pCompany & "", 999) : pPostal = Left(pPostal & "", 99) : pPhone = Left(pPhone & "", 99)
            My.Computer.FileSystem.CreateDirectory(CTLPath)
            IO.File.WriteAllText(CTLPath & ActRegFn, StringCipher.Encrypt(Left(ProdID, 3) & Format(Len(pPostal), "00") & "2" &
                Format(Len(pCompany), "000") & Format(Len(pPhone), "00") & pCompany & pPostal & pPhone, TheCyberKey))
            Return True
        Catch ex As Exception
            pOutReason = "Save Registration Info Err=" & ex.Message
            fnDebug(pOutReason)
        End Try
        Return False
    End Function

    ''' <summary>True when pOrg (Nothing: the Windows Registered Organization) is not blank and not a preset maker name.</summary>
    Public Function IsWindowsRegOwnerGood(ByVal pOrg As Object, ByRef pOutReason As String) As Boolean
        Dim o As String = If(pOrg Is Nothing, RegisteredOrg, CStr(pOrg)) & ""
        If o <> "" AndAlso (BadRegisteredOrgAR Is Nothing OrElse Array.IndexOf(BadRegisteredOrgAR, o) < 0) Then Return True
        pOutReason = "Windows Registered Organization is blank or not unique (" & o & ")"
        Return False
    End Function

    ''' <summary>
    ''' Encodes a registration field for the server: "__" and each character of pAlphabet swapped with its mirror
    ''' in it (first occurrences only); other characters unchanged.
    ''' </summary>
    Public Function makeSecurePhp(ByVal pS As String, ByVal pAlphabet As String) As String
        Return "__" & PhpSwap(pS, pAlphabet)
    End Function

    ''' <summary>Decodes a server reply made as makeSecurePhp with PhpAlphabet; a leading "__" is dropped.</summary>
    Public Function makeInSecurePhp(ByVal pS As String, Optional ByVal pAlphabet As String = PhpAlphabet) As String
        pS = pS & ""
        If pS.StartsWith("__") Then pS = pS.Substring(2)
        Return PhpSwap(pS, pAlphabet)
    End Function

    Private Function PhpSwap(ByVal pS As String, ByVal pAlphabet As String) As String
        Dim a As New StringBuilder, o As New StringBuilder, i As Integer
        For Each c As Char In pAlphabet
            If a.ToString.IndexOf(c) < 0 Then a.Append(c)
        Next
        For Each c As Char In pS & ""
            i = a.ToString.IndexOf(c)
            o.Append(If(i < 0, c, a(a.Length - 1 - i)))
        Next
        Return o.ToString
    End Function

    ''' <summary>
    ''' Makes form POST data safe to send as ASCII: control characters dropped; space, quote, #, +, &lt;, &gt; and
    ''' non-ASCII characters percent-encoded (UTF-8); the &amp; and = separators and existing %xx kept.
    ''' </summary>
    Public Function CleanURL(ByVal pS As String) As String
        Dim o As New StringBuilder
        For Each c As Char In pS & ""
            If AscW(c) < 32 Then Continue For
            If AscW(c) > 126 OrElse " ""#+<>".IndexOf(c) >= 0 Then o.Append(Uri.EscapeDataString(c)) Else o.Append(c)
        Next
        Return o.ToString
    End Function

End Module
