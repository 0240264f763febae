' Maps input values through find/replace pattern tables, turns the command line into import
' settings, builds the column index array from the main form's combo boxes, and looks up stored
' items by description or MPN. These routines share module-level state rather than passing it
' along: FileToImport, ProfileName, retB, WhereAT, ThisItemListID and the QBAPIV3Cl item arrays
' are read or written here and used by other code. Failures go to DoErrorsNoReturn and, where a
' routine has one, into pOutReason. Under MyTesting, each handler that has Stop : Resume breaks
' into the debugger and retries the failing line.
Imports Intuit.Ipp.Data
Imports QBOAPIV3DT

Partial Module aTransImporterM

    ''' <summary>
    ''' Returns pRepAR for the first of the first pNdx rows whose pFndAR pattern matches pIt under
    ''' VB Like. Both sides are uppercased, so wildcards such as *, ? and [ ] match without regard
    ''' to case. If nothing matches, the edition is below Premier_V5, or an error occurs, pIt comes
    ''' back unchanged and pOutReason says why. On a match pOutNdx holds the row. Example:
    ''' pFndAR(0)="ACME*", pRepAR(0)="Acme Corp", pIt="acme ltd" gives "Acme Corp" with pOutNdx 0.
    ''' </summary>
    Public Function MakeReplace(ByRef pIt As String, ByRef pFndAR() As String, ByRef pRepAR() As String, _
               ByRef pNdx As Integer, Optional ByRef pTab3AR() As String = Nothing, Optional ByRef pOut3 As String = "", _
               Optional ByRef pReverse As Boolean = False, _
               Optional ByRef pRepListIDAR() As String = Nothing, _
               Optional ByRef pCompareTab3 As Boolean = False, Optional ByRef pIt3 As String = "", Optional ByRef pOutNdx As Integer = -4, _
               Optional ByRef pBlankIsOK As Boolean = False, _
               Optional ByRef pOutReason As String = "") As String


        Dim I32 As Integer
        Dim ThisRep As String
        MakeReplace = pIt
        On Error GoTo ErrHandler
        retB = 0
        pOutReason = ""
        fnDebug("Make Replace Entry " & pIt & "/" & pReverse & "/" & pBlankIsOK, 5, False, True, True)
        Dim Tab3Comp As String
        Dim Tab3Cri As String
        If thisPV < eProductVersion.Premier_V5 Then ' these features only available in super edition
            pOutReason = "No in Edition "
            GoTo ExitFunction
        End If
        Dim pFormMain = frmMain

        pOut3 = ""
        MakeReplace = pIt
        WhereAT = "MR, Entry "
        ' Starting at "*" lets every row pass the Tab3Cri Like Tab3Comp test unless tab-3
        ' comparing replaces it below, and a blank pIt3 likewise becomes "*".
        Tab3Comp = "*" 'assume normal search on tab 1
        Tab3Cri = UCase(pIt3) 'this is what is saved for the name - all of it
        If Tab3Cri = "" Then
            Tab3Cri = "*" 'assume all strings ok
        End If
        ' This branch still scans rows from 0 upward. It differs from the other branch in two
        ' ways: a blank pIt matches any row when pBlankIsOK is set, and there is no pIt3 = ""
        ' shortcut. With a blank pIt3, the string "*" itself must match the row's tab-3 pattern.
        If pReverse Then 'reverse search
            For I32 = 0 To pNdx - 1 'up to number of lines to do
                ThisRep = pRepAR(I32)
                'also check tab 3  to return if both inputs match
                If Not IsNothing(pTab3AR) Then
                    ' Tab3Comp only changes when pTab3AR is supplied and pCompareTab3 is set;
                    ' otherwise it stays "*".
                    If pCompareTab3 Then
                        Tab3Comp = UCase(pTab3AR(I32)) 'tab 3
                    End If
                End If
                If UCase(pIt) Like UCase(pFndAR(I32)) OrElse _
                (pBlankIsOK AndAlso pIt = "") Then
                    If Tab3Cri Like Tab3Comp Then 'if its like tab 3 then ok
                        MakeReplace = pRepAR(I32)
                        If IsNothing(pRepListIDAR) = False Then
                            ' ThisItemListID is module-level and is only overwritten when the
                            ' matched row has a nonblank list ID, so an earlier value otherwise
                            ' survives the call.
                            If pRepListIDAR(I32) <> "" Then ThisItemListID = pRepListIDAR(I32)
                        End If
                        If IsNothing(pTab3AR) = False Then
                            If pOut3 <> "" Then pOut3 = pTab3AR(I32)
                        End If
                        fnDebug("Make Replace Exit found reversed " & MakeReplace & " " & I32, 5, False, True, True)
                        pOutNdx = I32
                        ' Leaving here makes the first matching row win, even when later rows
                        ' would also match.
                        GoTo ExitFunction
                    End If
                End If
            Next
        Else
            WhereAT = "MR, loops "
            For I32 = 0 To pNdx - 1 'up to number of lines to do
                WhereAT = "MR, loop no " & I32
                ThisRep = pRepAR(I32)
                'also check tab 3  to return if both inputs match
                If Not IsNothing(pTab3AR) Then
                    If pCompareTab3 Then
                        Tab3Comp = UCase(pTab3AR(I32)) 'tab 3
                    End If
                End If
                If UCase(pIt) Like UCase(pFndAR(I32)) Then
                    ' In forward mode a blank pIt3 skips the tab-3 test entirely, so only the
                    ' pFndAR pattern decides.
                    If Tab3Cri Like Tab3Comp OrElse pIt3 = "" Then 'if testing tab 3 criteria
                        MakeReplace = pRepAR(I32)
                        If IsNothing(pRepListIDAR) = False Then
                            If pRepListIDAR(I32) <> "" Then ThisItemListID = pRepListIDAR(I32)
                        End If
                        WhereAT = "MR, Testing Tab 3 no " & I32
                        If IsNothing(pTab3AR) = False Then
                            If pOut3 <> "" Then
                                pOut3 = pTab3AR(I32)


                            End If
                        End If
                        pOutNdx = I32
                        fnDebug("Make Replace Exit found " & MakeReplace & " " & I32, 5, False, True, True)
                        GoTo ExitFunction
                    End If
                End If
            Next
        End If
        fnDebug("Make Replace Exit NF", 5, False, True, True)
        pOutReason = "Not Found"
ExitFunction:
        fnDebug("Make Replace Exit " & MakeReplace & " " & pOutReason, 5, False, True, True)
        WhereAT = "MR, exit "
        Exit Function
' The reason becomes the error text, and Resume ExitFunction returns whatever MakeReplace held at
' the failure, which is pIt unless a row had already been chosen.
ErrHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Make Replace err=" & Ern & " " & Erd
        If MyTesting Then
            Stop : Resume
        End If
        pOutReason = Msg
        DoErrorsNoReturn(Msg, "CRITICAL" & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        Resume ExitFunction 'goto here and dont come back
    End Function


    ''' <summary>
    ''' Logs an exit line and leaves at once, so callers get the Boolean default False and every
    ''' ByRef argument, pOutReason included, is left as passed.
    ''' </summary>
    Public Function AddItemToARandCollectionObso(ByRef pItem As String, ByRef pOrObj As Object, _
    Optional ByRef pObjRet As Object = Nothing, Optional ByRef pItemType As ItemTypeEnum = -1, _
           Optional pNdx As Integer = -9999, Optional pAddToCol As Boolean = False, Optional ByRef pCol As Collection = Nothing, _
           Optional ByRef pOutReason As String = "") As Boolean
ErrRestart:
        fnDebug("Add Item To AR and Collection Exit " & AddItemToARandCollectionObso & " " & pOutReason & " item=" & pItem & " " & QBAPIV3Cl.ThisItemNdx, 5, False, True, True)
        Exit Function
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Add Item To AR and Collection err=" & Ern & " " & Erd & " " & WhereAT
        If Ern = 438 Or Ern = -2147220725 Then Resume Next 'where invnum is different from processid
        If MyTesting Then
            Stop : Resume
        End If
        DoErrorsNoReturnStd(Msg, BeyondErrorCon, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, 1, False, Nothing)
        Resume ErrRestart 'goto here and dont come back
    End Function

    ''' <summary>
    ''' Reads the globals MyCommand, ArgAR and ArgCnt, which must already be set, and fills
    ''' FileToImport, ProfileName, the close and silent flags and the folder-monitor settings.
    ''' Returns True after a full pass. Returns False when the named file is missing or an exception
    ''' is caught, e.g. APPID=abc failing the Short conversion.
    ''' </summary>
    Public Function DoCommandArgs(Optional ByRef pDoActionNow As Boolean = True, _
                                  Optional ByRef pOutReason As String = "") As Boolean
        Dim I32 As Integer 'counters, sets, etc
        Dim I322 As Integer
        Dim Num16 As Short
        Dim Str As String
        Dim I321 As Integer
        Dim Iq0 As String
        retB = 0
        pOutReason = ""
        Try
            fnDebug("Do Command Args Entry  args=" & MyCommand, 5, False, True, True)
            ' Everything from the first semicolon on is dropped. For example, "C:\in\a.csv ; x"
            ' becomes "C:\in\a.csv", which has no slash and so is taken whole as the file name.
            I32 = InStr(MyCommand, ";")
            If I32 > 0 Then 'semicolon delimeter
                MyCommand = Trim(Left(MyCommand, I32 - 1)) 'remove semi and rest
                fnDebug("Do Command Args delimit args=" & MyCommand, 5, False, True, True)
            End If
            Num16 = InStr(MyCommand, "/")
            Str = "XX"
            ' With no slash anywhere, the whole command line is taken as the file name, and its
            ' surrounding double quotes are removed so names with spaces work. Import=, which
            ' Logical_Form_Load imports itself, is left to the keyword scan.
            If Num16 = 0 AndAlso UCase(Strings.Left(MyCommand, Len("Import="))) <> UCase("Import=") Then 'starts with filename
                FileToImport = MyCommand
                If FileToImport <> "" Then 'multi word names
                    If FileToImport.StartsWith("""") Then 'starts with quote
                        FileToImport = Mid(FileToImport, 2).TrimEnd(New Char() {""""c}) 'remove double quotes
                    End If
                End If
            Else
                ' The bound is inclusive, so ArgAR needs ArgCnt+1 entries. This loop reads ArgAR,
                ' not the trimmed MyCommand. Each pair splits at its first "=", so a value may
                ' itself contain "=".
                For I322 = 0 To ArgCnt 'scan args
                    Num16 = InStr(ArgAR(I322), "=")
                    If Num16 > 0 Then
                        KeyWord = Trim(Left(ArgAR(I322), Num16 - 1))
                        KeyVal = Trim(Mid(ArgAR(I322), Num16 + 1))
                        Select Case UCase(KeyWord)
                            Case "FILE"
                                FileToImport = KeyVal
                            Case "PROFILE"
                                ProfileName = KeyVal
                            Case "QBFFN"
                                ' Unattended mode is enabled only when the named file exists, but
                                ' the text box receives the value either way.
                                If My.Computer.FileSystem.FileExists(KeyVal) = False Then
                                    MsgBox("Command line parameter QBFFN - File does not exist " & ArgAR(I322))
                                    frmSettingsBase.chkUnattendedModeEnable.Checked = False
                                Else
                                    frmSettingsBase.chkUnattendedModeEnable.Checked = True
                                End If
                                frmSettingsBase.txtQBFFn.Text = KeyVal
                            Case "APPID"
                                ' A non-numeric or out-of-range value makes CType throw, which
                                ' lands in the Catch block below.
                                OAuth2AppNo = CType(KeyVal, Short)
                                If OAuth2AppNo = 1 Then
                                    qbCommonQBOV3.TheCyberKey = qbCommonQBOV3.TheCyberKeyIIF
                                End If
                            ' Str holds "XX", so a keyword XX is matched here and ignored, just
                            ' like other unknown keywords. Bare unknown words, by contrast, are
                            ' reported further down.
                            Case Str
                                I32 = I32
                            Case Else
                                I32 = I32
                        End Select
                    Else
                        If UCase(ArgAR(I322)) = "CLOSE" Then
                            CloseDownWhenDoneBol = True
                        ElseIf UCase(ArgAR(I322)) = UCase("CloseIfNoErrors") Then
                            CloseDownWhenDoneIfNoErrorsBol = True
                        ElseIf UCase(ArgAR(I322)) = UCase("CloseIfNoWarnings") Then
                            CloseDownWhenDoneIfNoErrWarnsBol = True
                        ElseIf UCase(ArgAR(I322)) = "PROFILE" Then
                            ProfileName = KeyVal
                        ElseIf UCase(ArgAR(I322)) = "SILENT" Then
                            ' SILENT and SilentEndOnError both hide the main form, select
                            ' stop-on-none and imply closing when done; only the second also sets
                            ' SilentModeEndOnError.
                            SilentMode = True
                            FormMain.optStopOnNone.Checked = True
                            CloseDownWhenDoneBol = True
                            FormMain.Visible = False
                        ElseIf UCase(ArgAR(I322)) = "SilentEndOnError".ToUpper Then
                            SilentMode = True
                            SilentModeEndOnError = True
                            FormMain.optStopOnNone.Checked = True
                            CloseDownWhenDoneBol = True
                            FormMain.Visible = False
                        ElseIf UCase(ArgAR(I322)) = "DOWNLOAD" OrElse UCase(ArgAR(I322)) = "DOWNLOAD_ALL" Then

                        ElseIf UCase(ArgAR(I322)) = "TIMER" OrElse (UCase(ArgAR(I322)) = "MONITOR" AndAlso pDoActionNow) Then
                            FormMain.chkFolderMonitoringActive.Checked = True
                            frmMain.mnuFolderMonitorStart.Enabled = False
                            frmMain.mnuFolderMonitorStop.Enabled = Not frmMain.mnuFolderMonitorStart.Enabled
                            If FormMain.txtFolderMonitoringSecs.Text = "" Then FormMain.txtFolderMonitoringSecs.Text = 60
                            TimerRunningLng = CInt(Val(FormMain.txtFolderMonitoringSecs.Text) * 1000)
                            frmMain.Timer1.Interval = 500
                            TimerRunningLng = -1
                            frmMain.Timer1.Enabled = True
                        ElseIf UCase(ArgAR(I322)) = "FTPIMPORT" Then
                            ' FTPIMPORT leaves its effect only in retB, which is 7 on return.
                            retB = 7
                        ElseIf UCase(ArgAR(I322)) <> "" Then
                            CloseWmsg("Unknown line command " & ArgAR(I322))
                        End If
                    End If
                    fnDebug("frmMain Ixvonex form Go Args" & I322 & "=" & ArgAR(I322), 5, False, True, True)
                Next
            End If
            ' Checking existence after parsing covers both the bare file name and FILE=. A missing
            ' file returns False with the reason set and skips the second scan.
            If FileToImport <> "" Then
                If Not My.Computer.FileSystem.FileExists(FileToImport) Then
                    Msg = "File Not Found " & FileToImport
                    pOutReason = Msg
                    DoErrorsNoReturn(Msg, "CRITICAL" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                    GoTo ExitFunction
                End If
            End If

            ' This second pass changes no settings; it only logs each argument.
            For I321 = 0 To ArgCnt 'scan args
                Num16 = InStr(ArgAR(I321), "=")
                If Num16 <= 0 Then
                    Select Case UCase(ArgAR(I321))
                        Case "TIMER"
                        Case "MONITOR"
                        Case Else
                    End Select
                End If
                fnDebug("frmMain Ixvonex form Go Args" & I321 & "=" & ArgAR(I321), 5, False, True, True)

            Next
            DoCommandArgs = True
        Catch ex As Exception
            ' The reason gains the inner exception's message when there is one, and DoCommandArgs
            ' keeps its default False.
            Ern = Err.Number
            Erd = ex.Message
            pOutReason = "Do Command Args Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
            Iq0 = Right(ex.StackTrace, 10)
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, _
                         "ERROR" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, _
                         "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)

        End Try

' Both the missing-file jump and the normal end pass through this log line.
ExitFunction:
        fnDebug("Do Command Args Exit " & DoCommandArgs & " " & pOutReason & " args=" & MyCommand & "Profile=" & ProfileName _
                & " file=" & FileToImport, 5, False, True, True)


        Exit Function

    End Function

    ''' <summary>
    ''' Rebuilds TheNdxAR with one slot per PgmNamesAR entry, each preset to -1099 so slots whose
    ''' combo is blank or absent stay marked. Each combo with text then has that text converted by
    ''' ExcelStuffM.Col2Int and stored at the slot CommonM.GetIndex gives for it.
    ''' </summary>
    Public Sub FillNdxARFromCBOs()
        'fill tndxAR/snd/ndxar from cbos
        On Error GoTo ErrHandler
        ReDim CommonHeadingsM.TheNdxAR(UBound(CommonHeadingsM.PgmNamesAR))
        Dim I32 As Integer
        For I32 = 0 To UBound(CommonHeadingsM.TheNdxAR)
            CommonHeadingsM.TheNdxAR(I32) = -1099
        Next

        For Each CBO In frmMain.cboCol
            I32 = CommonM.GetIndex(CBO)
            If CBO.Text <> "" Then
                CommonHeadingsM.TheNdxAR(I32) = ExcelStuffM.Col2Int(CBO.Text, Nothing, "", -9, "", 0, "")
            End If
        Next
        ' Arrays are reference types, so after these two assignments tNdxAR, sNdxAR and TheNdxAR
        ' name one shared array, and a change through any of them shows in all three.
        CommonHeaderIIFM.tNdxAR = CommonHeadingsM.TheNdxAR
        CommonHeaderIIFM.sNdxAR = CommonHeadingsM.TheNdxAR
        Exit Sub
' There is no Resume, so after the report the sub ends with TheNdxAR holding whatever was filled
' before the error.
ErrHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Fill NdxAR From CBOs Err=" & Ern & " " & Erd
        If MyTesting Then
            Stop : Resume
        End If
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
    End Sub

    ''' <summary>
    ''' Returns the ItemXFNAR entry for the first of the first ItemXndx rows whose uppercased
    ''' description equals the trimmed, uppercased pDesc. pOutNdx stays -3 when no row matches, and
    ''' blank input returns at once without a reason. With no match the result is Nothing, which VB
    ''' compares equal to "".
    ''' </summary>
    Public Function ItemLookupByDesc(ByRef pDesc As String, Optional ByRef pOutNdx As Integer = 0, Optional ByRef pOutReason As String = "") As String
        'desc must be uppercased
        'see if item is already stored
        On Error GoTo ErrHandler
        retB = 0
        pOutReason = ""
        pOutNdx = -3
        Dim I As Integer
        Dim Itm As String = UCase(Trim(pDesc))
        If Itm = "" Then GoTo ExitFunction

        I = Array.IndexOf(QBAPIV3Cl.ItemXDescAR, Itm)
        If I < 0 Then I = 0
        ' A linear scan; rows at or beyond ItemXndx are never examined.
        For I = 0 To QBAPIV3Cl.ItemXndx - 1
            If Itm = UCase(QBAPIV3Cl.ItemXDescAR(I)) Then
                'go thru desc list first
                pOutNdx = I
                ItemLookupByDesc = QBAPIV3Cl.ItemXFNAR(I)
                Exit For
            End If
        Next
        ' A matched row whose ItemXFNAR entry is blank gets its own reason while pOutNdx still
        ' points at that row.
        If pOutNdx < 0 Then
            pOutReason = "Not Found Desc " & pDesc
        ElseIf ItemLookupByDesc = "" Then
            pOutReason = "Blank return Desc" & pDesc
        End If
ExitFunction:
        fnDebug("Item Lookup By Desc Exit " & ItemLookupByDesc & " " & pOutReason, 5, False, True, True)
        Exit Function
ErrHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Item Lookup By Desc Err=" & Ern & " " & Erd
        If MyTesting Then
            Stop : Resume
        End If
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        Resume ExitFunction 'die after reported 
    End Function

    ''' <summary>
    ''' Works like ItemLookupByDesc but compares against ItemXMPNAR. Example: pMPN " ab-12 " becomes
    ''' "AB-12". If row 4 stores "ab-12", pOutNdx is 4 and ItemXFNAR(4) is returned.
    ''' </summary>
    Public Function ItemLookupByMPN(ByRef pMPN As String, Optional ByRef pOutNdx As Integer = 0, _
                       Optional ByRef pOutReason As String = "") As String
        'see if item is already stored
        On Error GoTo ErrHandler
        retB = 0
        pOutReason = ""
        pOutNdx = -3
        Dim I As Integer
        Dim Itm As String = UCase(Trim(pMPN))
        If Itm = "" Then GoTo ExitFunction

        I = Array.IndexOf(QBAPIV3Cl.ItemXMPNAR, Itm)
        If I < 0 Then I = 0
        For I = 0 To QBAPIV3Cl.ItemXndx - 1
            If Itm = UCase(QBAPIV3Cl.ItemXMPNAR(I)) Then
                pOutNdx = I
                ItemLookupByMPN = QBAPIV3Cl.ItemXFNAR(I)
                Exit For
            End If
        Next
        If pOutNdx < 0 Then
            pOutReason = "Not Found " & pMPN
        ElseIf ItemLookupByMPN = "" Then
            pOutReason = "Blank return " & pMPN
        End If
ExitFunction:
        fnDebug("Item Lookup By MPN Exit " & ItemLookupByMPN & " " & pOutReason, 5, False, True, True)
        Exit Function
ErrHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Item Lookup By MPN Err=" & Ern & " " & Erd
        If MyTesting Then
            Stop : Resume
        End If
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        ' After the report the function returns Nothing, unless a match had already set the result
        ' before the error.
        Resume ExitFunction 'die after reported 
    End Function

End Module
