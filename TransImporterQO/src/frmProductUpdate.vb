Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Imports System.Diagnostics
''' <summary>
''' Form that asks a version server for the current release through the embedded WebBrowser WB, then
''' waits for and parses the reply. Parsing also applies licence status, expiry and grace rules to
''' shared program state. It can then offer to download and launch the update installer. Calls must
''' run in order: ProductUpdateRequestVer starts navigation, ProductUpdateGetVer waits for the page
''' and reads it, and ProductUpdateCheckIfThereIsUpdate compares the parsed version with the running
''' one.
''' </summary>
Friend Class frmProductUpdate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole interactive check: start the version request, read the reply, and tell the
    ''' user an update exists, none exists, or no information could be had. Each outcome ends in a
    ''' message box; nothing is returned.
    ''' </summary>
    Public Sub mnuCheckForUpdate_Click()
        Static Resize_Already As Boolean

        Dim x As String
        Dim y As Short

        Dim VerStr As String = ""
        Dim newVerStr As String = ""
        Dim newVerStrFormat As String = ""

        If Resize_Already = False Then
            Resize_Already = True
        End If


        Dim pGood As Boolean = True

        If True Or WB.ReadyState = WebBrowserReadyState.Uninitialized Then

            ' Product name sent to the server as the fn query value; ProductUpdateRequestVer only
            ' starts navigation and does not wait for the reply.
            VerStr = "TransImporterQO"
            Dim pOutReason As String = ""
            ' If navigation cannot be started, pGood stays False and the routine ends without any
            ' message to the user.
            If Not ProductUpdateRequestVer(VerStr, pOutReason) Then
                pGood = False
            End If

        End If

        If pGood Then
            Dim s As String = ""
            x = ""
            ' Blocks, pumping messages, until WB has loaded the reply or 120 seconds pass; an
            ' empty result means nothing usable came back. Msg is passed ByRef and receives the
            ' failure reason.
            VerStr = Me.ProductUpdateGetVer(x, Msg, s, False)
            If VerStr <> "" Then

                ' Reads the already loaded page again and returns True only when the server's
                ' padded version string sorts above the running one; newVerStrFormat receives the
                ' server's raw version text for display.
                If ProductUpdateCheckIfThereIsUpdate(newVerStrFormat) Then

                    x = "There is an update availble (" & newVerStrFormat & "). Do you want to download it?"

                    s = ""
                    retB = MyMsgBox(x, MsgBoxStyle.YesNo, s, Nothing, Nothing)
                    ' 6 is the MsgBoxResult code for Yes; any other answer leaves the program as
                    ' it is.
                    If retB = 6 Then
                        Dim pEndAfter As Boolean
                        s = "You must close down this program before running the update. Close now?" _
                             & vbCrLf & vbCrLf & "Restart program after update is completely installed"

                        x = ""
                        retB = MyMsgBox(s, MsgBoxStyle.YesNoCancel, x, Nothing, Nothing)
                        ' Yes means download and then close; No still launches the download but
                        ' keeps running; Cancel (2) skips both.
                        pEndAfter = (retB = 6)
                        If retB <> 2 Then
                            x = ""
                            ' Opens the installer link through the shell; the program closes only
                            ' after the launch succeeded and the user chose Yes.
                            If ProductUpdateGetUpdate(x) Then
                                If pEndAfter Then CloseEnd()
                            Else
                                y = y
                            End If
                            Exit Sub

                        End If
                    End If

                Else
                    newVerStr = AppVer
                    ' Strips any beta suffix from the displayed version, case-insensitively: for
                    ' "3.2.1 Beta 4", InStr finds "BETA" at 7, Left keeps 6 characters, and Trim
                    ' gives "3.2.1".
                    y = InStr(newVerStr.ToUpper, "BETA")
                    If y > 0 Then
                        newVerStr = Trim(Strings.Left(AppVer, y - 1))
                    End If
                    s = "There is no update available - this is the latest version " & newVerStr
                    x = ""
                    retB = MyMsgBox(s, MsgBoxStyle.OkOnly, x, Nothing, Nothing)
                End If
            Else
                x = "Update information is not available at this time"
                retB = MyMsgBox(x, MsgBoxStyle.OkOnly, "", Nothing, Nothing)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Same request, read, compare and prompt sequence as the menu handler, but shows AppVer
    ''' unchanged when no update exists. Cancel at the close prompt leaves through Exit Function
    ''' before the result is set, so it returns False. Every path that reaches the end returns True.
    ''' pOutReason is never assigned here.
    ''' </summary>
    Public Function DoCheckForUpdate(Optional ByRef pOutReason As String = "") As Boolean
        Static Resize_Already As Boolean
        Dim pCheckVer As Boolean
        Dim n As Integer = 0

        Dim VerStr As String = ""
        Dim newVerStrFormat As String = ""

        If Resize_Already = False Then
            Resize_Already = True
        End If

        Dim pGood As Boolean = True
        Dim x As String

        If True Or WB.ReadyState = WebBrowserReadyState.Uninitialized Then

            VerStr = "TransImporterQO"
            x = ""
            If Not ProductUpdateRequestVer(VerStr, x) Then
                pGood = False
            End If

        End If

        If pGood Then
            Dim s As String = ""
            x = ""
            VerStr = Me.ProductUpdateGetVer(x, Msg, s, False)
            If VerStr <> "" Then

                If ProductUpdateCheckIfThereIsUpdate(newVerStrFormat) Then

                    x = "There is an update available (" & newVerStrFormat & "). Do you want to download it?"

                    s = ""
                    retB = MyMsgBox(x, MsgBoxStyle.YesNo, s, Nothing, Nothing)
                    If retB = 6 Then
                        Dim pEndAfter As Boolean
                        s = "You must close down this program before running the update. Close now?" _
                             & vbCrLf & vbCrLf & "Restart program after update is completely installed"

                        x = ""
                        retB = MyMsgBox(s, MsgBoxStyle.YesNoCancel, x, Nothing, Nothing)
                        pEndAfter = (retB = 6)
                        ' 2 is the MsgBoxResult code for Cancel; Yes or No both go on to launch
                        ' the download.
                        If retB <> 2 Then
                            x = ""
                            If ProductUpdateGetUpdate(x) Then
                                If pEndAfter Then CloseEnd()
                            Else
                                n = n
                            End If
                        Else
                            Exit Function
                        End If
                    End If

                Else
                    s = "There is no update available - this is the latest version " & AppVer
                    x = ""
                    retB = MyMsgBox(s, MsgBoxStyle.OkOnly, x, Nothing, Nothing)
                End If
            Else
                x = "Update information is not available at this time"
                retB = MyMsgBox(x, MsgBoxStyle.OkOnly, "", Nothing, Nothing)

            End If

        End If

        pCheckVer = True

        DoCheckForUpdate = pCheckVer
    End Function

    Function Logical_Form_Load() As Boolean

        Logical_Form_Load = True

    End Function


    ''' <summary>
    ''' The Static flag is kept per form instance, so the setup below runs only on the first Load of
    ''' this instance; later Loads only log and exit.
    ''' </summary>
    Private Sub frmProductUpdate_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Static SizeLoad_Already As Boolean
        If SizeLoad_Already Then
            fnDebug("frmUp Form_Load Entered Been Here Before", 5, False, True, True)
            Exit Sub
        Else
            SizeLoad_Already = True
        End If


        CreateCtlCollection(CType(Me, System.Windows.Forms.Form), -3)

        lblCopyRight.Text = My.Application.Info.Copyright

        Dim s As String = ""
        Dim pn As String = "TransImporterQO"
        ' Starts the version request as soon as the form loads, so the page can already be loading
        ' when a check reads WB later. The result and reason are ignored here.
        ProductUpdateRequestVer(pn, s)
    End Sub

    ''' <summary>
    ''' Builds the version-server URL from the product name and, for activated copies, details taken
    ''' from the stored activation file, then starts WB navigating to it. Returns True once Navigate
    ''' has been called and False when an exception occurs. The reply is read later by
    ''' ProductUpdateGetVer.
    ''' </summary>
    Public Function ProductUpdateRequestVer(Optional ByRef pPgm As String = "", Optional ByRef pOutReason As String = "") As Boolean
        Dim pUrl As String
        Dim pName, pEMail As String
        Dim pLine As String
        Dim s As String
        Dim ss As String
        Dim n As String
        Dim pn As String = "TransImporterQO"

        pOutReason = ""

        Dim pPTR As Short
        Dim pMajLen As Short
        Dim pMidLen As Short
        Dim pMinLen As Short

        ' An empty pPgm keeps the default product name.
        If pPgm <> "" Then
            pn = pPgm
        End If

        pUrl = "https://www.vendor.example/ZenCart/GetVerCtlNew.php?fn=" & pn

        Try

            fnDebug("Product Update Request Ver Entered " & pn, 5, False, True, True)


            ' The request actually goes to the page under AaaTeXSSLURL; the URL assigned above is
            ' replaced before use.
            pUrl = AaaTeXSSLURL & "LorveTorGetVerCtlNew3.php?fn=" & pn

            TheFFN = CTLPath & ActRegFn
            ' Trial copies skip the activation file and request with only the fn value; so does a
            ' copy whose file is missing.
            If (Not pvTrial) Then
                If My.Computer.FileSystem.FileExists(TheFFN) Then
                    s = My.Computer.FileSystem.ReadAllText(TheFFN)
                    ' A missing or blank activation text is reported, and the file is deleted so
                    ' that reactivation writes a fresh one.
                    If s Is Nothing Then
                        pOutReason = "Product Update Request Ver access key is nothing - reactivation from the Help, Activate menu may be required "
                        DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & vbTab & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                        Kill(TheFFN)
                    ElseIf s = "" Then
                        pOutReason = "Product Update Request Ver access key is blank - reactivation from the Help, Activate menu may be required "
                        DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & vbTab & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                        Kill(TheFFN)
                    Else
                        ' ss starts as the raw file text, so if Decrypt throws, the checks below
                        ' see the undecrypted content.
                        ss = s
                        Try
                            ss = StringCipher.Decrypt(s, TheCyberKey, False, pOutReason)
                        Catch ex As Exception
                            Ern = Err.Number
                            Erd = ex.Message
                            fnDebug("Product Update Request Ver Decrypt err=" & Ern & " " & Erd, 5, False, True, True)
                            ' For one particular company name, a null-value decryption error jumps
                            ' straight to navigation using the URL without the extra query fields.
                            If QBCompanyName.ToUpper.Contains("WELLSPRING") AndAlso Erd.Contains("Value cannot be null") Then
                                GoTo NavigateNow
                            End If
                        End Try

                        If (ss = "" AndAlso QBCompanyName.ToUpper.Contains("WELLSPRING")) Then
                            fnDebug("Product Update Request Ver Decrypt err=" & Ern & " " & Erd, 5, False, True, True)
                        Else


                            ' The decrypted text must have "2" at position 6 and digits at 4–5 and
                            ' 7–11, or no extra fields are added. Positions 4–5 give one length,
                            ' 7–9 a second and 10–11 a third.
                            If Mid(ss, 6, 1) = "2" AndAlso IsNumeric(Mid(ss, 4, 2)) AndAlso IsNumeric(Mid(ss, 7, 5)) AndAlso _
                                IsNumeric(Mid(ss, 10, 2)) Then
                                pMajLen = Val(Mid(ss, 4, 2))
                                pMidLen = Val(Mid(ss, 7, 3))
                                pMinLen = Val(Mid(ss, 10, 2))
                                ' Fields follow position 12. With lengths 10, 5 and 3, the first
                                ' field is characters 12–16, the second 17–26 and the third 27–29.
                                pName = Mid(ss, 12, pMidLen)
                                pEMail = Mid(ss, 12 + pMidLen, pMajLen)
                                pLine = Mid(ss, 12 + pMajLen + pMidLen, pMinLen)
                                ' The name sent to the server is always the company name, not the
                                ' one parsed from the activation text.
                                pName = QBCompanyName

                                If QBCompanyName <> "" Then
                                    Try
                                        fnDebug("Product Update Request Ver Exit doing EscapeDataString=" & QBCompanyName & " " & Len(QBCompanyName), 5, False, True, True)
                                        If QBCompanyName <> "" Then
                                            ' EscapeDataString percent-encodes spaces, ampersands
                                            ' and similar characters, so the name cannot break the
                                            ' query string.
                                            pName = Uri.EscapeDataString(QBCompanyName)
                                        End If
                                    Catch ex As Exception
                                        Ern = Err.Number
                                        Erd = ex.Message
                                        If MyTesting Then
                                            Debugger.Break()
                                        End If

                                        DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & Erd, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                                    End Try

                                    ' The registered organisation is escaped in the same way; an
                                    ' empty value is sent as an empty org field.
                                    s = RegisteredOrg
                                    If s <> "" Then
                                        s = Uri.EscapeDataString(RegisteredOrg)
                                    End If
                                    fnDebug("Product Update Request Ver Exit doing URL=" & s & " " & Len(s), 5, False, True, True)


                                    ' The Boolean flags are concatenated as "True" or "False". The
                                    ' decrypted activation text itself is escaped and sent as ard.
                                    pUrl = pUrl & "&basename=" & pName & "&realm=" & QBOAPIV3DT.QBAPIV3Cl.TheRealmID & "&org=" & s & _
                                    "&tr=" & pvTrial & "&prodid=TIQBO1&pv=" & thisPV & "&issamp=" & IsSampleCompany & "&ard=" & Uri.EscapeDataString(ss)


                                Else
                                    If QBCompanyName = "" Then
                                        pPTR = pPTR
                                    Else
                                        If pOutReason.Contains("Decrypt Err=") Then
                                            fnDebug("Product Update Request Ver - killing actreg", 5, False, True, True)
                                            Kill(TheFFN)
                                        End If
                                    End If
                                End If


                            End If
                        End If
                    End If

                End If
            End If

NavigateNow:
            ' Every path that gets this far navigates, including the trial and missing-file paths
            ' and the jump from the decryption handler; only an exception skips it.
            WB.Navigate(New System.Uri(pUrl))
            ProductUpdateRequestVer = True

        Catch ex As Exception


            ' Reason text gathers the error number, message and inner message. A stack trace is
            ' added only when MyTesting is set. The function result stays False.
            pOutReason = "Product Update request Ver Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If
            If MyTesting Then
                If ex.StackTrace IsNot Nothing Then
                    pOutReason = pOutReason & " " & ex.StackTrace
                End If
            End If
            If MyTesting Then
                Debugger.Break()
            End If

            DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason & " ss=" & _
                             ss, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)

        End Try

        fnDebug("Product Update Request Ver Exit " & ProductUpdateRequestVer & ", Reason=" & pOutReason, 5, False, True, True)

    End Function
    ''' <summary>
    ''' Waits for WB to finish loading, reads the page body text and hands it to
    ''' DoProductVerParsing. Returns the zero-padded version string, or "" on timeout, on a missing
    ''' document, or on any error caught by the handler. Clears ProductMsgDate first so an earlier
    ''' run's expiry message is not reused. It navigates itself only when pDoRequestVer is True.
    ''' </summary>
    Public Function ProductUpdateGetVer(Optional ByRef pPgm As String = "", Optional ByRef pOutReason As String = "", Optional ByRef pOutVerRaw As String = "", Optional ByRef pDoRequestVer As Boolean = False) As String

        On Error GoTo check

        Dim pGot As String = ""
        Dim s As String


        ProductMsgDate = ""
        pOutReason = ""

        Dim pn As String = "TransImporterQO"
        If pPgm <> "" Then
            pn = pPgm
        End If

        ' Both branches request the version again; under MyTesting the debugger breaks first.
        If pDoRequestVer Then
            If (MyTesting) Then
                Debugger.Break()
                If Not ProductUpdateRequestVer(pn, s) Then
                    pOutReason = "Product Update Request Ver failed " & s
                    GoTo Leave
                End If
            Else
                If Not ProductUpdateRequestVer(pn, s) Then
                    pOutReason = "Product Update Request Ver failed " & s
                    GoTo Leave
                End If
            End If
        End If


        Dim StartTime As Integer

        ' Timer is seconds since midnight, truncated here to an Integer, and is used to measure
        ' how long the wait has run.
        StartTime = Timer


        Dim statusBar As Short

        Dim aReadyState As String
        Dim di As Integer
        Dim eTime As Integer



        ' Polls every half second until the page is Complete or Interactive. DoEvents lets WB
        ' process its navigation on this same UI thread; without it the state would never change.
        Do Until WB.ReadyState = WebBrowserReadyState.Complete Or WB.ReadyState = WebBrowserReadyState.Interactive


            If WB.ReadyState = WebBrowserReadyState.Complete Or WB.ReadyState = WebBrowserReadyState.Interactive Then Exit Do

            Sleep(500)
            System.Windows.Forms.Application.DoEvents()
            ' An Uninitialized browser never moves on, so the wait stops at once instead of
            ' running to the timeout.
            If WB.ReadyState = WebBrowserReadyState.Uninitialized Then Exit Do ' (Mono's WebBrowser never starts a navigation)

            If Not (WB.Document Is Nothing) AndAlso Not (WB.Document.DomDocument Is Nothing) Then
                Dim o As Object = WB.Document.DomDocument

                statusBar = statusBar + 1
                ' The status label is refreshed roughly every 100 polls, about 50 seconds, once a
                ' document exists.
                If statusBar > 100 Then
                    lblMsg.Text = "Time=" & di & ", status=" & WB.ReadyState
                    lblMsg.Refresh()
                    statusBar = 0
                End If
            Else
                fnDebug("Get Web retry it, document is nothing, status =" & WB.ReadyState, 5, False, True, True)
            End If

            eTime = Timer
            di = eTime - StartTime
            ' Corrects for passing midnight: starting at 86390 and now reading 10 gives -86380,
            ' plus 86400 gives 20 seconds.
            If di < 0 Then di = di + 86400
            lblMsg.Text = "Nav Loop - Timer=" & di & " " & eTime & ", Status = " & WB.ReadyState

            ' After 120 seconds the wait gives up, records the reason and returns "".
            If di > 120 Then

                Msg = "Time out attempting to get version info "
                pOutReason = Msg
                fnDebug(Msg, 5, False, True, True)

                lblMsg.Text = Replace(Msg, vbCrLf, " ")
                WB.Visible = False
                GoTo Leave

            End If

        Loop


        Me.Refresh()

        ' The DOM is accessed late-bound under Option Strict Off; a missing document or body
        ' leaves pGot empty and sets only the reason.
        If WB.Document.DomDocument Is Nothing Then
            Msg = "Get Web Document is nothing trying to get Product info from LorveTor's server"
            pOutReason = Msg
            DoErrorsNoReturn(Msg, "INFO" & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        Else
            If WB.Document.DomDocument.Body Is Nothing Then
                Msg = "Get Web Document body is nothing trying to get Product info from LorveTor's server"
                pOutReason = Msg
                fnDebug(Msg, 5, False, True, True)
                lblMsgCurr.Text = Msg
            Else
                Dim pGmsg As String
                pGmsg = WB.Document.DomDocument.Body.innertext
                fnDebug("Product Update Get Ver data=" & pGmsg, 5, False, True, True)

                ' A reply starting with "__" goes through makeInSecurePhp before parsing.
                If pGmsg.StartsWith("__") Then
                    pGmsg = makeInSecurePhp(pGmsg)
                End If
                If pGmsg <> "" Then
                    ' Parsing also updates the shared licence fields and the main form's title and
                    ' label, so this call has effects beyond the returned string.
                    pGot = DoProductVerParsing(pGmsg, ProductMsgDate, pOutVerRaw, pOutReason)
                End If


            End If

        End If

Leave:
        fnDebug("Product Update Get Ver Exit " & pGot & " " & pOutReason, 5, False, True, True)

        WB.Visible = False


        ProductUpdateGetVer = pGot
        Exit Function
' Under MyTesting, Resume retries the failing statement after the break; otherwise the error is
' logged and control goes to Leave, returning whatever pGot holds.
check:
        Ern = Err.Number : Erd = Err.Description
        Msg = "Product Update Get Ver exit=" & Ern & " " & Erd
        If MyTesting Then
            Debugger.Break()
            Resume
        End If
        fnDebug(Msg, 5, False, True, True)

        Resume Leave


    End Function
    ''' <summary>
    ''' Parses a pipe-separated reply. Field 0 is the version, field 1 a message, field 3 an account
    ''' status number, fields 4 and 5 the licence and update end dates, and field 6 a numeric value
    ''' stored in ProductDBPV. Returns the version with each dotted segment padded to four digits.
    ''' Unless MyTesting is set, it also applies expiry and status rules that can switch the program
    ''' to trial mode, disable the main tab control and delete the activation file.
    ''' </summary>
    Private Function DoProductVerParsing(ByVal pS As String, ByRef pProductMsgDate As String, ByRef pOutVerRaw As String, Optional ByRef pOutReason As String = "") As String

        On Error GoTo check

        Dim pGot As String = ""
        Dim i As Integer
        Dim s As String
        Dim sr As String
        Dim xx() As String
        Dim UBx As Integer = 0

        retB = 0
        pOutReason = ""
        pGot = ""
        sr = pS
        pProductMsgDate = ""
        ' Split on "|" gives at least one element for any input, so field 0 always exists; later
        ' fields are used only when Length shows they are present.
        xx = Split(pS, "|")
        UBx = UBound(xx)
        If UBx > -1 Then
            sr = xx(0)
            pOutVerRaw = sr
            sAR = Split(sr, ".")
            sarCnt = UBound(sAR)
            sr = ""
            For i = 0 To sarCnt
                ' Val takes the leading number of each segment, so "2.5.13" becomes
                ' "0002.0005.0013"; a segment such as "b" becomes "0000" and "13beta" becomes
                ' "0013".
                s = Format$(Val(sAR(i)), "0000")
                sr = sr & s & "."
            Next i
            If Strings.Right(sr, 1) = "." Then sr = Strings.Left(sr, Len(sr) - 1)
            pGot = sr

            If MyTesting Then
                s = xx.Length
            End If

            ' Both dates are reset each time, so a reply without valid dates leaves them at
            ' MinValue, which the checks below treat as "no date".
            ProductEndDate = Date.MinValue
            ProductUpdateEndDate = Date.MinValue


            ' ProductStatus is set only when field 3 is numeric; otherwise it keeps its value from
            ' earlier.
            If xx.Length > 3 Then
                If IsNumeric(xx(3)) = True Then ProductStatus = CInt(xx(3))
            End If
            If xx.Length > 4 Then
                If IsDate(xx(4)) = True Then ProductEndDate = CDate(xx(4))
            End If
            If xx.Length > 5 Then
                If IsDate(xx(5)) = True Then ProductUpdateEndDate = CDate(xx(5))
            End If
            If xx.Length > 6 Then
                If IsNumeric(xx(6)) = True Then ProductDBPV = xx(6)
            End If

            ' Cut-off for the "expiring soon" warning: five days from today.
            Dim pEndIsWithinSoon As Date = DateAdd(DateInterval.Day, 5, Today)

            If Not MyTesting Then
                ' Captured before the checks below can change pvTrial. It marks an activated copy
                ' whose reply had a status field but no valid licence end date.
                Dim pSkipIt As Boolean = (pvTrial = False AndAlso pS <> "" AndAlso xx.Length > 3 AndAlso ProductEndDate = Date.MinValue)

                If ProductEndDate > Date.MinValue Then
                    ' Example: with an end date on the 10th and ProductEndGraceDays of 15, the
                    ' grace end is the 25th. On the 26th the copy is expired, on the 12th it is in
                    ' grace, and on the 7th the five-day cut-off (the 12th) exceeds the 10th, so
                    ' it is "expiring soon".
                    ProductEndGraceDateEnd = DateAdd(DateInterval.Day, ProductEndGraceDays, ProductEndDate)
                    ' Only the first tier shows a message box, sets trial mode and disables
                    ' SSTab1; the grace and soon tiers only add text to the main form's title and
                    ' label.
                    If Today > ProductEndGraceDateEnd Then
                        pProductMsgDate = "Product has not been renewed and grace period exceeded and now has expired. Should have been renewed on " & ProductEndDate.ToString(RegistryDateFormat)
                        FormMain.Text = FormMain.Text & " " & pProductMsgDate
                        FormMain.lblMsg.Text = pProductMsgDate & " " & FormMain.lblMsg.Text
                        MsgBox(pProductMsgDate & " " & "You can pay from our web site.  Use our Help, Pay for Renewal menu")

                        pvTrial = True
                        FormMain.SSTab1.Enabled = False

                    ElseIf Today > ProductEndDate Then
                        pProductMsgDate = "Product has not been renewed and has expired. Should have been renewed on " & ProductEndDate.ToString(RegistryDateFormat) & " now in grace period "
                        FormMain.Text = FormMain.Text & " " & pProductMsgDate
                        FormMain.lblMsg.Text = pProductMsgDate & " " & FormMain.lblMsg.Text

                    ElseIf pEndIsWithinSoon > ProductEndDate Then
                        pProductMsgDate = "Expiring in a few days " & ProductEndDate & " Please renew from our Help, Pay for Renewal menu "
                        FormMain.Text = FormMain.Text & " " & pProductMsgDate
                        FormMain.lblMsg.Text = pProductMsgDate & FormMain.lblMsg.Text
                        FormMain.Refresh()

                    End If
                    pOutReason = pProductMsgDate
                End If

                ' The update-period notice is produced only when no licence expiry message was
                ' set.
                If pProductMsgDate = "" Then
                    If ProductUpdateEndDate > Date.MinValue Then
                        If Today > ProductUpdateEndDate Then
                            pProductMsgDate = pProductMsgDate & " Product update period has expired. Should have been renewed on " & ProductUpdateEndDate.ToString(RegistryDateFormat)
                        End If
                    End If
                End If

                ' A status below 0 or at 10 and above replaces any earlier message and forces
                ' trial mode regardless of dates.
                If ProductStatus < 0 OrElse ProductStatus >= 10 Then
                    pProductMsgDate = "Your Account Status with us is not active - code(" & ProductStatus & ") this must be corrected before this program will function.  Contact LorveTor Support"
                    FormMain.Text = FormMain.Text & " " & pProductMsgDate
                    FormMain.lblMsg.Text = pProductMsgDate & FormMain.lblMsg.Text
                    FormMain.Refresh()
                    pOutReason = pProductMsgDate
                    pvTrial = True
                    FormMain.SSTab1.Enabled = False
                End If

                If pProductMsgDate <> "" Then
                    WriteLog(pProductMsgDate, False, False, "", "", "", "", "", "", "added")
                End If

                ' The activation file is deleted only when the copy is still not in trial mode
                ' after all checks and pSkipIt was set.
                If Not MyTesting AndAlso Not pvTrial Then
                    If pSkipIt Then
                        TheFFN = CTLPath & ActRegFn
                        If My.Computer.FileSystem.FileExists(TheFFN) Then
                            fnDebug("Do Product Update - killing actreg", 5, False, True, True)
                            Kill(TheFFN)
                        End If
                    End If

                End If


            End If


            ' When the reply has a second field, it replaces any reason set above; the expiry text
            ' stays in pProductMsgDate.
            If UBx > 0 Then pOutReason = xx(1)
        End If
Leave:
        fnDebug("Do Product Ver Parsing Exit " & pGot & " " & pOutReason, 5, False, True, True)

        WB.Visible = False


        DoProductVerParsing = pGot
        Exit Function
check:
        Ern = Err.Number : Erd = Err.Description
        Msg = "Product Update Get Ver exit=" & Ern & " " & Erd
        If MyTesting Then
            Debugger.Break()
            Resume
        End If
        fnDebug(Msg, 5, False, True, True)

        Resume Leave


    End Function

    ''' <summary>
    ''' Same parsing and rules as DoProductVerParsing, with two differences. The activation file is
    ''' deleted whenever the copy is not in trial mode, has no licence end date and has no message,
    ''' regardless of how many fields arrived. The server message from field 1 replaces the reason
    ''' only when MyTesting is off.
    ''' </summary>
    Private Function DoProductVerParsingOld2(ByVal pS As String, ByRef pProductMsgDate As String, ByRef pOutVerRaw As String, Optional ByRef pOutReason As String = "") As String

        On Error GoTo check

        Dim pGot As String = ""
        Dim i As Integer
        Dim s As String
        Dim sr As String
        Dim xx() As String
        Dim UBx As Integer = 0

        retB = 0
        pOutReason = ""
        pGot = ""
        sr = pS
        pProductMsgDate = ""
        xx = Split(pS, "|")
        UBx = UBound(xx)
        If UBx > -1 Then
            sr = xx(0)
            pOutVerRaw = sr
            sAR = Split(sr, ".")
            sarCnt = UBound(sAR)
            sr = ""
            For i = 0 To sarCnt
                s = Format$(Val(sAR(i)), "0000")
                sr = sr & s & "."
            Next i
            If Strings.Right(sr, 1) = "." Then sr = Strings.Left(sr, Len(sr) - 1)
            pGot = sr

            If MyTesting Then
                s = xx.Length
            End If

            ProductEndDate = Date.MinValue
            ProductUpdateEndDate = Date.MinValue


            If xx.Length > 3 Then
                If IsNumeric(xx(3)) = True Then ProductStatus = CInt(xx(3))
            End If
            If xx.Length > 4 Then
                If IsDate(xx(4)) = True Then ProductEndDate = CDate(xx(4))
            End If
            If xx.Length > 5 Then
                If IsDate(xx(5)) = True Then ProductUpdateEndDate = CDate(xx(5))
            End If
            If xx.Length > 6 Then
                If IsNumeric(xx(6)) = True Then ProductDBPV = xx(6)
            End If

            Dim pEndIsWithinSoon As Date = DateAdd(DateInterval.Day, 5, Today)

            If Not MyTesting Then

                If ProductEndDate > Date.MinValue Then
                    ProductEndGraceDateEnd = DateAdd(DateInterval.Day, ProductEndGraceDays, ProductEndDate)
                    If Today > ProductEndGraceDateEnd Then
                        pProductMsgDate = "Product has not been renewed and grace period exceeded and now has expired. Should have been renewed on " & ProductEndDate.ToString(RegistryDateFormat)
                        FormMain.Text = FormMain.Text & " " & pProductMsgDate
                        FormMain.lblMsg.Text = pProductMsgDate & " " & FormMain.lblMsg.Text
                        pvTrial = True
                        FormMain.SSTab1.Enabled = False
                        MsgBox(pProductMsgDate & " " & "You can pay from our web site.  Use our Help, Pay for Renewal menu")
                    ElseIf Today > ProductEndDate Then
                        pProductMsgDate = "Product has not been renewed and has expired. Should have been renewed on " & ProductEndDate.ToString(RegistryDateFormat) & " now in grace period "
                        FormMain.Text = FormMain.Text & " " & pProductMsgDate
                        FormMain.lblMsg.Text = pProductMsgDate & " " & FormMain.lblMsg.Text
                    ElseIf pEndIsWithinSoon > ProductEndDate Then
                        pProductMsgDate = "Expiring in a few days " & ProductEndDate.ToString(RegistryDateFormat) & " Please renew from our Help, Pay for Renewal menu "
                        FormMain.Text = FormMain.Text & " " & pProductMsgDate
                        FormMain.lblMsg.Text = pProductMsgDate & FormMain.lblMsg.Text
                        FormMain.Refresh()

                    End If
                    pOutReason = pProductMsgDate
                End If

                If pProductMsgDate = "" Then
                    If ProductUpdateEndDate > Date.MinValue Then
                        If Today > ProductUpdateEndDate Then
                            pProductMsgDate = pProductMsgDate & " Product update period has expired. Should have been renewed on " & ProductUpdateEndDate.ToString(RegistryDateFormat)
                        End If
                    End If
                End If

                If ProductStatus < 0 OrElse ProductStatus >= 10 Then
                    pProductMsgDate = "Your Account Status with us is not active - code(" & ProductStatus & ") this must be corrected before this program will function.  Contact LorveTor Support"
                    FormMain.Text = FormMain.Text & " " & pProductMsgDate
                    FormMain.lblMsg.Text = pProductMsgDate & FormMain.lblMsg.Text
                    FormMain.Refresh()
                    pOutReason = pProductMsgDate
                    FormMain.SSTab1.Enabled = False
                    pvTrial = True
                End If


                ' Conditions are checked after the status rules, so a copy switched to trial mode
                ' above keeps its activation file.
                If Not MyTesting AndAlso Not pvTrial AndAlso ProductEndDate = Date.MinValue AndAlso pProductMsgDate = "" Then
                    TheFFN = CTLPath & ActRegFn
                    If My.Computer.FileSystem.FileExists(TheFFN) Then
                        fnDebug("Do Product Update - killing actreg", 5, False, True, True)
                        Kill(TheFFN)

                    End If
                End If


                If pProductMsgDate <> "" Then
                    WriteLog(pProductMsgDate, False, False, "", "", "", "", "", "", "added")
                End If

                If UBx > 0 Then pOutReason = xx(1)
            End If

        End If
Leave:
        fnDebug("Do Product Ver Parsing Exit " & pGot & " " & pOutReason, 5, False, True, True)

        WB.Visible = False


        DoProductVerParsingOld2 = pGot
        Exit Function
check:
        Ern = Err.Number : Erd = Err.Description
        Msg = "Product Update Get Ver exit=" & Ern & " " & Erd
        If MyTesting Then
            Debugger.Break()
            Resume
        End If
        fnDebug(Msg, 5, False, True, True)

        Resume Leave


    End Function

    ''' <summary>
    ''' Same field layout as DoProductVerParsing, but the rules always run, even under MyTesting.
    ''' They never set trial mode or disable SSTab1, and any nonzero status counts as inactive.
    ''' Dates use default formatting.
    ''' </summary>
    Private Function DoProductVerParsingOld(ByVal pS As String, ByRef pProductMsgDate As String, ByRef pOutVerRaw As String, Optional ByRef pOutReason As String = "") As String

        On Error GoTo check

        Dim pGot As String = ""
        Dim i As Integer
        Dim s As String
        Dim sr As String
        Dim xx() As String
        Dim UBx As Integer = 0

        retB = 0
        pOutReason = ""
        pGot = ""
        sr = pS
        pProductMsgDate = ""
        xx = Split(pS, "|")
        UBx = UBound(xx)
        If UBx > -1 Then
            sr = xx(0)
            pOutVerRaw = sr
            sAR = Split(sr, ".")
            sarCnt = UBound(sAR)
            sr = ""
            For i = 0 To sarCnt
                ' Pads the raw segment text with the compatibility Format and applies no Val, so
                ' how non-numeric segments come out depends on that library's rules.
                s = Microsoft.VisualBasic.Compatibility.VB6.Support.Format(sAR(i), "0000")
                sr = sr & s & "."
            Next i
            If Strings.Right(sr, 1) = "." Then sr = Strings.Left(sr, Len(sr) - 1)
            pGot = sr

            If MyTesting Then
                s = xx.Length
            End If

            ProductEndDate = Date.MinValue
            ProductUpdateEndDate = Date.MinValue


            If xx.Length > 3 Then
                If IsNumeric(xx(3)) = True Then ProductStatus = CInt(xx(3))
            End If
            If xx.Length > 4 Then
                If IsDate(xx(4)) = True Then ProductEndDate = CDate(xx(4))
            End If
            If xx.Length > 5 Then
                If IsDate(xx(5)) = True Then ProductUpdateEndDate = CDate(xx(5))
            End If
            If xx.Length > 6 Then
                If IsNumeric(xx(6)) = True Then ProductDBPV = xx(6)
            End If

            Dim pEndIsWithinSoon As Date = DateAdd(DateInterval.Day, 5, Today)

            If ProductEndDate > Date.MinValue Then
                ProductEndGraceDateEnd = DateAdd(DateInterval.Day, ProductEndGraceDays, ProductEndDate)
                If Today > ProductEndGraceDateEnd Then
                    pProductMsgDate = "Product has not been renewed and grace period exceeded and now has expired. Should have been renewed on " & ProductEndDate
                    FormMain.Text = FormMain.Text & " " & pProductMsgDate
                    FormMain.lblMsg.Text = pProductMsgDate & " " & FormMain.lblMsg.Text
                    MsgBox(pProductMsgDate & " " & "You can pay from our web site.  Use our Help, Pay for Renewal menu")
                ElseIf Today > ProductEndDate Then
                    pProductMsgDate = "Product has not been renewed and has expired. Should have been renewed on " & ProductEndDate & " now in grace period "
                    FormMain.Text = FormMain.Text & " " & pProductMsgDate
                    FormMain.lblMsg.Text = pProductMsgDate & " " & FormMain.lblMsg.Text
                ElseIf pEndIsWithinSoon > ProductEndDate Then
                    pProductMsgDate = "Expiring in a few days " & ProductEndDate & " Please renew from our Help, Pay for Renewal menu "
                    FormMain.Text = FormMain.Text & " " & pProductMsgDate
                    FormMain.lblMsg.Text = pProductMsgDate & FormMain.lblMsg.Text
                    FormMain.Refresh()

                End If
                pOutReason = pProductMsgDate
            End If

            If pProductMsgDate = "" Then
                If ProductUpdateEndDate > Date.MinValue Then
                    If Today > ProductUpdateEndDate Then
                        pProductMsgDate = pProductMsgDate & " Product update period has expired. Should have been renewed on " & ProductUpdateEndDate
                    End If
                End If
            End If

            If ProductStatus <> 0 Then
                pProductMsgDate = "Your Account Status is not active (" & ProductStatus & ") this must be correct before this program will function.  Contact LorveTor Support"
                FormMain.Text = FormMain.Text & " " & pProductMsgDate
                FormMain.lblMsg.Text = pProductMsgDate & FormMain.lblMsg.Text
                FormMain.Refresh()
                pOutReason = pProductMsgDate
            End If


            If pProductMsgDate <> "" Then
                WriteLog(pProductMsgDate, False, False, "", "", "", "", "", "", "added")
            End If


            If UBx > 0 Then pOutReason = xx(1)
        End If
Leave:
        fnDebug("Do Product Ver Parsing Exit " & pGot & " " & pOutReason, 5, False, True, True)

        WB.Visible = False


        DoProductVerParsingOld = pGot
        Exit Function
check:
        Ern = Err.Number : Erd = Err.Description
        Msg = "Product Update Get Ver exit=" & Ern & " " & Erd
        If MyTesting Then
            Debugger.Break()
            Resume
        End If
        fnDebug(Msg, 5, False, True, True)

        Resume Leave


    End Function

    ''' <summary>
    ''' Reads the version from WB's current page without starting a new request, so
    ''' ProductUpdateRequestVer must have been called first. Returns True only when the server
    ''' version sorts above CommonM.AppVerFormat4; an empty AppVerFormat4 or a failed read returns
    ''' False.
    ''' </summary>
    Public Function ProductUpdateCheckIfThereIsUpdate(Optional ByRef pOutUpdateVer As String = "") As Boolean
        On Error GoTo check
        If CommonM.AppVerFormat4 = "" Then
            Exit Function
        Else

            Dim pGetVer As String

            If (WB.ReadyState <> WebBrowserReadyState.Complete AndAlso WB.ReadyState <> WebBrowserReadyState.Interactive) Then
                Dim s As String = ""
                Dim s2 As String = ""
                ' pOutUpdateVer receives the raw version text from the reply, for example
                ' "2.5.13", while pGetVer gets the padded form.
                pGetVer = ProductUpdateGetVer(s, s2, pOutUpdateVer, False)
            Else
                Dim s As String = ""
                Dim s2 As String = ""
                pGetVer = ProductUpdateGetVer(s, s2, pOutUpdateVer, False)
            End If
            If pGetVer <> "" Then
                ' String comparison: four-digit padding makes "0002.0010" sort above "0002.0009",
                ' while "2.10" sorts below "2.9". This holds when AppVerFormat4 uses the same
                ' padded form and no segment exceeds four digits.
                If pGetVer > CommonM.AppVerFormat4 Then
                    ProductUpdateCheckIfThereIsUpdate = True
                    ' Keeps the newer raw version in CommonM for use elsewhere.
                    CommonM.AppVerNewAvail = pOutUpdateVer
                    pOutUpdateVer = pOutUpdateVer
                End If
            End If

        End If

Leave:
        Exit Function
check:
        Ern = Err.Number : Erd = Err.Description
        Msg = "Product Update Check If THere Is Update Err=" & Ern & " " & Erd
        If MyTesting Then
            Debugger.Break()
            Resume

        End If
        fnDebug(Msg, 5, False, True, True)
        Resume Leave

    End Function
    Public Function ProductUpdateGetUpdate(Optional ByRef pPgm As String = "") As Boolean

        Dim s2 As String

        s2 = "https://www.vendor.example/downloads/TransImporterQOUpdate.exe"
        ' The installer URL is handed to the shell, which opens it with its default handler, with
        ' AaaTeXEXEPath as the working directory and a normal window (1).
        retB = ShellExecute(0, vbNullString, s2, vbNullString, AaaTeXEXEPath, 1)

        ' ShellExecute returns a value above 32 on success and 32 or less for an error code.
        ProductUpdateGetUpdate = (retB > 32)
    End Function

End Class
