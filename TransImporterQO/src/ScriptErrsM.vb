Module ScriptErrsM
    ''' <summary>
    ''' Runs up to 1200 passes. Until the Webpage Error dialog is answered, each pass sleeps 600 ms,
    ''' about 12 minutes in all. It ends after the second Script Error hit.
    ''' </summary>
    Sub ScriptErrs()
        '======================================================
        ' this is to close the script error message boxes that 
        ' from here.  the processing is no longer modal and bad
        '======================================================
        Dim jTitle As String
        Dim errNum As Integer
        Dim cnt1 As Integer
        Dim bDone As Boolean = False
        Dim I As Int32 = 1
        jTitle = ""
        For I = 1 To 1200
            If bDone = False Then
                jTitle = "Webpage Error"
                Sleep(200)
                ' click on the window and want a second
                On Error Resume Next
                ' AppActivate raises an error when no window has this title; error 0 means the
                ' window was found and focused.
                AppActivate(jTitle)
                errNum = Err.Number
                Erd = Err.Description
                On Error GoTo 0
                Sleep(400)
                If errNum = 0 Then
                    ' select OK
                    My.Computer.Keyboard.SendKeys("N", True)
                    bDone = True
                End If
            End If
            I = I
            jTitle = "Script Error"
            On Error Resume Next
            AppActivate(jTitle)
            errNum = Err.Number
            Erd = Err.Description
            On Error GoTo 0
            If errNum = 0 Then
                ' select OK
                My.Computer.Keyboard.SendKeys("Y", True)
                cnt1 = cnt1 + 1
            End If
            If cnt1 > 1 Then GoTo got_out
        Next
got_out:

    End Sub
End Module
