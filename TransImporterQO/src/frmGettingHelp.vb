' A help dialog that, on load, selects its first tab, shows the working folder and hides internal
' or placeholder tabs unless the global testing flag is set. Double-clicking some condition labels
' opens support web pages through the shell, and double-clicking the working-folder label opens
' Explorer on that folder.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports SystemX = System
Friend Class frmGettingHelp
	Inherits System.Windows.Forms.Form
	
    Private Sub cmdDoAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDoAbout.Click
        frmAbout.Show()
    End Sub

    Private Sub cmdReturn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReturn.Click
        Me.Close()
    End Sub
	
	Function Logical_Form_Load() As Boolean
		Logical_Form_Load = True
	End Function
	
	Private Sub frmGettingHelp_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        SSTab1.SelectedIndex = 0
        lblMsg.Text = ""
        lblWorkingFolder.Text = "Double Click to explore Working Folder=" & ProdPath
        Dim k As Short
        If MyTesting = False Then
            ' The loop starts at index 1, so the first tab is never hidden even if its caption
            ' matches.
            For k = 1 To SSTab1.TabPages.Count - 1
                ' The "TAB " test is case-insensitive but the "Internal" test is not; for example
                ' "Tab 3" is hidden while "internal notes" stays visible.
                If VB.UCase(VB.Left(SSTab1.TabPages(k).Text, 4)) = "TAB " Or VB.Left(SSTab1.TabPages(k).Text, 8) = "Internal" Then
                    SSTab1.TabPages(k).Visible = False
                End If
            Next k
        End If
        lblCond(20).Text = lblCond(20).Text & "  This Program Files folder=" & AaaTeXEXEpath

    End Sub

    Private Sub lblCond_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblCond.DoubleClick
        ' The control-array index picks the page; indices other than 1, 2, 8 and 20 do nothing.
        Dim Index As Short = lblCond.GetIndex(eventSender)
        Select Case Index
            Case 1
                retB = ShellExecute(0, vbNullString, "http://www.LorveTor.example/Support.htm", vbNullString, AaaTeXEXEpath, 1)
            Case 2
                retB = ShellExecute(0, vbNullString, "http://www.LorveTor.example", vbNullString, AaaTeXEXEpath, 1)
            Case 8
                retB = ShellExecute(0, vbNullString, "http://www.LorveTor.example", vbNullString, AaaTeXEXEpath, 1)
            Case 20
                retB = ShellExecute(0, vbNullString, "http://www.lorvetor.example/Support.htm#CopyToNew", vbNullString, AaaTeXEXEpath, 1)
        End Select
    End Sub

    Private Sub lblWorkingFolder_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblWorkingFolder.DoubleClick
        Dim sToRun As String
        ' Errors from building or launching the Explorer command are ignored, so a failed launch
        ' shows nothing.
        On Error Resume Next
        ' The folder is quoted so a path with spaces reaches Explorer as one argument.
        sToRun = WinDir & "\Explorer.exe /e, """ & ProdPath & """"
        retB = Shell(sToRun, AppWinStyle.NormalFocus)
    End Sub

    Public Sub mnuReturn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReturn.Click
        ' The menu item reuses the button handler so both close the form the same way.
        cmdReturn_Click(cmdReturn, New System.EventArgs())
    End Sub
End Class
