' Handles the input file after an import run and starts a run from the Go button. DoFileDisp reads
' FormMain's disposition option buttons and either deletes the input file, moves it to a folder,
' or renames it in place with a timestamp, a ".DONE" suffix or a prefix. Before replacing an
' existing target it asks the user, unless overwriting is allowed. It works through shared state:
' InputFFn, Pth, TheCountsAR, Msg, and retB, which the dialog helpers set. cmdGo_Click hands off
' to DoCmdGo, which opens the error log if needed, calls SetCtls(False), runs PreDoIt, then always
' closes the log, calls closeSS and calls SetCtls(True).
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports System.IO
Imports System.IO.File
Imports Microsoft.VisualBasic.FileIO
Imports System
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when the chosen disposition finished or the user declined to replace a target.
    ''' Returns False on a Cancel answer and on errors that end in the handler; for other errors
    ''' pOutReason receives the error message.
    ''' </summary>
    Private Function DoFileDisp(Optional ByRef pOutReason As String = "") As Boolean
        Dim BolRet, boolFileExists As Boolean : Dim sFExt, sOutFFn, sPreFy, pOutF1, sNext_Pth, sNow As String, sTmp As Object
        Dim sar22, i, noi As Integer, sTLILpth As String, bCheck4Overwrite As Boolean : Dim UBoundsar1 As Integer

        ' True means an existing target is replaced silently, which happens when the "don't
        ' overwrite" box is unchecked.
        bCheck4Overwrite = Not FormMain.chkDispDontOverwrite.Checked
        On Error GoTo FileDisp_Error
        With FormMain
            ' In testing mode nothing is touched and success is reported.
            If myTesting Then DoFileDisp = True : GoTo FileDisp_Exit

            '2019-02-21 Do file disposition
            fnDebug("Do File Disp Entered " & InputFFn, 5, False, True, True)
            ' Fn is the name after the last backslash, e.g. "C:\in\a.b.csv" gives "a.b.csv".
            Fn = Mid(InputFFn, InStrRev(InputFFn, "\") + 1)
            ' The second assignment wins, so every operation below uses the full input path
            ' InputFFn as its source.
            pOutF1 = Pth & Fn : pOutF1 = InputFFn
            WhereAT = "DFD Entry "
            sAR = Split(Fn, ".") : UBoundsar1 = UBound(sAR) : sOutFFn = Fn
            sNow = GetDateTimeString(Nothing, Nothing, "", Nothing)

            sTLILpth = FormMain.txtDispMoveToFolder.Text

            WhereAT = "DFD sar2 "
            ' A folder text with no backslash, e.g. "Done", is taken as relative to DataPath
            ' (DataPath & "Done"); any text with a backslash is used as typed.
            sAR2 = Split(FormMain.txtDispMoveToFolder.Text, "\") : sar2Cnt = UBound(sAR2)
            If sar2Cnt < 0 Then
                sar22 = sar22
            ElseIf sar2Cnt = 0 And sAR2(0) <> "" Then
                sTLILpth = DataPath & sAR2(0)
            Else
                sTLILpth = .txtDispMoveToFolder.Text
            End If
            WhereAT = "DFD i2i2i2 "
            ' Splits off the extension: "a.b.csv" gives sFExt ".csv", sAR {"a","b",""}, a join of
            ' "a.b." and, after the trailing dot is removed, sOutFFn "a.b".
            If UBoundsar1 > -1 Then
                sFExt = "." & sAR(UBoundsar1)
                If UBoundsar1 > 0 Then sAR(UBoundsar1) = "" 'if last sar element is not the only one then remove it 

                sOutFFn = Trim(Join(sAR, ".")) 'put file back together without extension
                If Strings.Right(sOutFFn, 1) = "." Then sOutFFn = Microsoft.VisualBasic.Left(sOutFFn, Len(sOutFFn) - 1)
            End If

            If .optDispDeleteFile.Checked Then
                '2019-02-21 Do file disposition
                If TheCountsAR(0) > 0 Or TheCountsAR(1) > 0 Or TheCountsAR(4) = 0 And TheCountsAR(4) = 0 Then
                    Msg = "Can not delete Input file " & pOutF1 & " while there are errors or warnings or nothing imported"
                    DoErrorsNoReturn(Msg, "INFO" & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, True, False, True, False, Nothing)
                    sFExt = sFExt

                Else
                    Msg = "Delete Input file " & pOutF1
                    fnDebug("Deleting " & pOutF1, 5, False, True, True)
                    ' Only reached when the counts allow it; the input file is removed
                    ' permanently.
                    Microsoft.VisualBasic.Kill(pOutF1)

                End If
            ElseIf .optDispMoveFile.Checked Then
                '2019-02-21 Do file disposition
                WhereAT = "DFD move it "
                ' An empty or missing destination folder stops folder monitoring through the stop
                ' menu's own handler before the error is reported, and the file stays where it is.
                If Len(sTLILpth) = 0 Or Not My.Computer.FileSystem.DirectoryExists(sTLILpth) Then
                    Msg = "Move to folder invalid. Monintoring stopped " & vbCrLf & sTLILpth
                    Call mnuFolderMonitorStop_Click(mnuFolderMonitorStop, New System.EventArgs())
                    DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, True, False, True, False, Nothing)
                    lblMsg.Text = Msg
                    sFExt = sFExt ' to put a break here
                    SkipSPLs = False

                Else
                    WhereAT = "DFD move it  222  "
                    ' Ensures a trailing separator so the file name can be appended directly.
                    If Strings.Right(sTLILpth, 1) <> "\" Then sTLILpth = sTLILpth & "\"
                    sNext_Pth = sTLILpth & Fn
                    ' A clash with overwrite allowed is handled by MoveFile's overwrite flag.
                    If My.Computer.FileSystem.FileExists(sNext_Pth) Then

                        If bCheck4Overwrite Then
                            fnDebug("Overwriting file " & sNext_Pth, 5, False, True, True)
                        Else
                            Msg = sNext_Pth & " exists, replace it?"
                            DoErrorsNoReturn(Msg, "INFO" & vbTab & vbTab & Msg, "", MsgBoxStyle.YesNo, -1, False, False, True, False, Nothing)
                            bCheck4Overwrite = False
                            ' Answering No leaves the input file in place but still returns True.
                            If retB = MsgBoxResult.No Then GoTo FileDisp_Done
                            fnDebug("Killing " & sNext_Pth, 5, False, True, True)
                            Microsoft.VisualBasic.Kill(sNext_Pth)
                            ' The old target was just deleted, so the move may proceed with
                            ' overwrite set.
                            bCheck4Overwrite = True
                        End If
                    End If
                    fnDebug("Moving " & pOutF1 & " " & sNext_Pth, 5, False, True, True)

                    My.Computer.FileSystem.MoveFile(pOutF1, sNext_Pth, bCheck4Overwrite)
                End If
            ElseIf .optDispRenameFile.Checked Or .optDispRenameFileWithPrefixDT.Checked Then

                sPreFy = ""
                If .optDispRenameFileWithPrefixDT.Checked Then sPreFy = .txtDispRenameFileWithPrefix.Text
                ' E.g. prefix "X_" and "a.b.csv" give "X_a.b_" & sNow & ".csv". RenameFile takes a
                ' bare name, so the file stays in its folder, and the existence check looks in
                ' Pth.
                sNext_Pth = sPreFy & sOutFFn & "_" & sNow & sFExt
                If My.Computer.FileSystem.FileExists(Pth & sNext_Pth) Then
                    If bCheck4Overwrite Then
                        fnDebug("Deleting " & Pth & sNext_Pth, 5, False, True, True)
                        Kill(Pth & sNext_Pth)
                    Else
                        Msg = "Doing File Disposition - File exists. Overwrite " & vbCrLf & Pth & sNext_Pth & vbCrLf & vbCrLf
                        DoErrorsNoReturnCancelStop(Msg, "WARNING" & vbTab & Row & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                        ' Cancel leaves without renaming and returns False; any other answer
                        ' deletes the old file and renames.
                        If retB = MsgBoxResult.Cancel Then GoTo FileDisp_Exit
                        fnDebug("Deleting " & Pth & sNext_Pth, 5, False, True, True)
                        Microsoft.VisualBasic.Kill(Pth & sNext_Pth)
                    End If
                End If
                fnDebug("Renaming " & pOutF1 & " to " & sNext_Pth, 5, False, True, True)
                My.Computer.FileSystem.RenameFile(pOutF1, sNext_Pth)
            ElseIf .optDispRenameFileDone.Checked Then

                sPreFy = ""
                ' The suffix goes after the whole name, e.g. "a.csv.DONE"; no prefix is used here.
                sNext_Pth = sPreFy & Fn & ".DONE"
                If My.Computer.FileSystem.FileExists(Pth & sNext_Pth) Then
                    If bCheck4Overwrite Then
                        fnDebug("Deleting " & Pth & sNext_Pth, 5, False, True, True)
                        Kill(Pth & sNext_Pth)
                    Else
                        Msg = "Doing File Disposition - File exists. Overwrite " & vbCrLf & Pth & sNext_Pth & vbCrLf & vbCrLf
                        DoErrorsNoReturnCancelStop(Msg, "WARNING" & vbTab & Row & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
                        If retB = MsgBoxResult.Cancel Then GoTo FileDisp_Exit
                        fnDebug("Deleting " & Pth & sNext_Pth, 5, False, True, True)
                        Microsoft.VisualBasic.Kill(Pth & sNext_Pth)
                    End If
                End If
                fnDebug("Renaming " & pOutF1 & " to " & sNext_Pth, 5, False, True, True)
                My.Computer.FileSystem.RenameFile(pOutF1, sNext_Pth)
            ElseIf .optDispRenameFileWithPrefix.Checked Then
                sPreFy = .txtDispRenameFileWithPrefix.Text
                ' Keeps base and extension: prefix "X_" and "a.b.csv" give "X_a.b.csv".
                sNext_Pth = sPreFy & sOutFFn & sFExt
                If My.Computer.FileSystem.FileExists(Pth & sNext_Pth) Then
                    If bCheck4Overwrite Then
                        fnDebug("Deleting " & Pth & sNext_Pth, 5, False, True, True)
                        Microsoft.VisualBasic.Kill(Pth & sNext_Pth)
                    Else
                        Msg = "Doing file disposition - File " & Pth & sNext_Pth & " exists, replace it?"
                        DoErrorsNoReturn(Msg, "INFO" & vbTab & vbTab & Msg, "", MsgBoxStyle.YesNo, -1, False, False, True, False, Nothing)
                        ' No skips the rename but still counts as success.
                        If retB = MsgBoxResult.No Then GoTo FileDisp_Done
                        fnDebug("Deleting " & sNext_Pth, 5, False, True, True)
                        Kill(Pth & sNext_Pth)
                    End If
                End If
                fnDebug("Renaming " & pOutF1 & " to " & sNext_Pth, 5, False, True, True)
                My.Computer.FileSystem.RenameFile(pOutF1, sNext_Pth)
            End If

' Reached both after a normal disposition and after a declined replace, so both return True.
FileDisp_Done:
            fnDebug("Do File Disp Exit ", 5, False, True, True)

            WhereAT = "Go After Disp"
        End With
        DoFileDisp = True

FileDisp_Exit:
        fnDebug("Do File Disp Exit " & DoFileDisp & " " & pOutReason, 5, False, True, True)
        Exit Function

FileDisp_Error:
        ' Captures the error number and text before any helper call can reset Err.
        Ern = Err.Number : Erd = Err.Description : Msg = "Do File Disp Err=" & Ern & " " & Erd
        If myTesting Then
            Stop
            Resume
            Resume Next
        End If
        ' Error 70 (permission denied) is treated as a locked file. Cancel exits with False; any
        ' other answer retries the failing statement with Resume.
        If Ern = 70 Then
            Msg = "File Disposition cannot be done - A file is locked by another process. Please free the file then hit YES or NO to TERMINATE"
            DoErrorsNoReturnCancel(Msg, "INFO", "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, Nothing)
            If retB = MsgBoxResult.Cancel Then Resume FileDisp_Exit
            Resume
        End If
        ' Error 53 (file not found) refreshes filInput, tells the user and ends with the function
        ' still False.
        If Ern = 53 Then
            Msg = "File Disposition cannot be done  - The file was not found. Please try again" & vbCrLf & vbCrLf & Msg & vbCrLf & vbCrLf & TheFFN
            filInput.Refresh()
            fnDebug(Msg, 5, False, True, True)
            MsgBox(Msg)
            retB = MsgBoxResult.Cancel
        Else
            If myTesting Then Stop : Resume
            fnDebug("Pre Do It Err=" & Ern & " " & Erd, 5, False, True, True)
            ' Error 1030 is skipped and execution continues at the next statement.
            If Ern = 1030 Then Resume Next
            pOutReason = Msg
            DoErrorsNoReturn(Msg, "INFO" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
            ' Closes file number 1 in case an error left it open, then exits with False.
            FileClose(1)
            Resume FileDisp_Exit
        End If

    End Function

    ''' <summary>
    ''' Starts a run with an empty reason; any failure text ends up in lblMsg or the error dialog.
    ''' </summary>
    Private Sub cmdGo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGo.Click
        Dim pOutReason As String
        pOutReason = ""
        Call DoCmdGo(pOutReason)
    End Sub
    ''' <summary>
    ''' Wraps PreDoIt with log, control and cleanup handling; pOutReason carries back PreDoIt's
    ''' failure text or an exception message.
    ''' </summary>
    Private Sub DoCmdGo(Optional ByRef pOutReason As String = "")
        Dim noi As Integer, sTLILPth As String
        Dim BolFound, bYes, bOpened, bIsTab As Boolean : Dim sLogAction As String : Dim objLogs As Object

        Try

            fnDebug("Do Cmd Go Exntered ", 5, False, True, True)
            ' The log is opened in append mode only when not already open, but it is closed after
            ' every run below.
            If Not ErrLogOpened Then sLogAction = "APPEND" : bYes = True : bIsTab = True : OpenErrLog(sLogAction, bYes, bIsTab)
            ' Clipboard use is off when the settings box says so or when optStopOnNone is
            ' selected.
            bClipBoardDisabled = FormSettingsBase.chkClipboardDisabled.Checked Or optStopOnNone.Checked
            objLogs = False : SetCtls(objLogs)
            ' An empty start row defaults to the first row.
            If txtRowStart.Text = "" Then txtRowStart.Text = "1"
            RunningFileNowBol = True ' ATS-607
            ' On failure PreDoIt's reason is appended to the status label instead of being shown
            ' as an error.
            If PreDoIt(pOutReason) Then
                noi = noi
            Else
                lblMsg.Text = lblMsg.Text & pOutReason
            End If

        Catch ex As Exception
            Ern = Err.Number : Erd = ex.Message
            ' Adds the inner exception's message when there is one, so wrapped errors keep their
            ' cause.
            pOutReason = "Do Cmd Go Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If
            Call Strings.Right(ex.StackTrace, 20)
            If myTesting Then Stop
            DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        End Try
        ' These cleanup steps run after both success and a caught exception, leaving the log
        ' closed and SetCtls called with True.
        CloseErrLog()
        closeSS()
        objLogs = True : SetCtls(objLogs)
        fnDebug("Do cmd do exit " & pOutReason, 5, False, True, True)

    End Sub

End Class
