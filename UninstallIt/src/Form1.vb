' Uninstalls a program's leftover files, where the program is named by the last folder of the
' uninstaller's own directory. On load the form works out that name and the working folder under
' the public Documents folder, then runs DoIt at once; the Uninstall button runs it again. DoIt
' asks before deleting the working folder, reads a log directory from the program's .exe.config
' and removes it, then deletes .bak files beside the exe. Every failure is listed in ListBox1 and
' sets the shared myErrBol flag, and that flag decides whether DoIt ends the process or leaves the
' Close button for the user.
Imports System.IO
Imports System.Management

Public Class Form1
    Private myProgramName As String = "TransImporterQO"
    ''' <summary>
    ''' Overwritten in Form1_Load by the uninstaller's folder name; myProgramName keeps the fixed
    ''' name used in message texts.
    ''' </summary>
    Private ProgramName As String = myProgramName
    ''' <summary>
    ''' Set by any failed delete in DoIt or DeleteFilesFromFolder; when it stays False, DoIt ends
    ''' the application.
    ''' </summary>
    Private myErrBol As Boolean
    Private Const SP As String = " "
    Private exePath As String = ""
    Private RegistryPath As String
    Private RegistryKeyObj As Microsoft.Win32.RegistryKey
    Private CurrentRegKeyObj As Microsoft.Win32.RegistryKey
    Private IsMyAppBool As Boolean = False
    ''' <summary>
    ''' Form1_Load appends the program name and a trailing backslash, so this must run before DoIt.
    ''' </summary>
    Private ProdPath As String = Environ("Public") & "\Documents\LorveTor\"         'Set prod folder where .ini and .config files will be stored
    ''' <summary>
    ''' Holds the MsgBox answer, compared with vbYes.
    ''' </summary>
    Private retB As Integer
    ''' <summary>
    ''' Gate for deleting the log folder found in the config file.
    ''' </summary>
    Private DeleteIPPPath As Boolean = True
    Private IPPPath As String = ""

    ''' <summary>
    ''' Example: running from C:\Apps\Foo splits into {"C:", "Apps", "Foo"}, so ProgramName is "Foo"
    ''' and ProdPath ends in "\Foo\".
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        exePath = My.Application.Info.DirectoryPath.ToString
        Dim a = exePath.Split("\"c, "/"c)
        ProgramName = a.Last             'the last is the programe name to uninstall
        ProdPath += ProgramName + "\"
        Label1.Text = Replace(Label1.Text, "%program%", ProgramName)
        Me.Text = Me.Text + " Build " + My.Application.Info.Version.ToString + " Uninstalling " + ProgramName
        lblCopyRight.Text = My.Application.Info.Copyright.ToString
        lblMsg.Text = "Ready"
        ' Runs the uninstall during Load, so on success the process ends before the user sees the
        ' form.
        DoIt()
    End Sub
    Private Sub cmdUninstall_Click(sender As Object, e As EventArgs) Handles cmdUninstall.Click
        DoIt()
    End Sub

    ''' <summary>
    ''' Three independent steps, each with its own error handling: working folder, config-named log
    ''' folder, then .bak files; the outer Catch only shows a message box for failures outside those
    ''' inner handlers.
    ''' </summary>
    Private Sub DoIt()
        Dim pos As Integer
        Dim nextPos As Integer
        Dim myString As String = ""
        Dim errString As String
        Dim folderpath As String
        Try
            lblMsg.Text = "Uninstalling " + myProgramName
            ListBox1.Visible = True
            myErrBol = False
            If My.Computer.FileSystem.DirectoryExists(ProdPath) Then
                retB = MsgBox(lblMsg.Text + vbCrLf + vbCrLf + vbCrLf + vbCrLf +
                             "Do you want To delete the Working Folder?" +
                              vbCrLf + vbCrLf + ProdPath + vbCrLf + vbCrLf + "This will delete the entire folder including all the settings and support files.", MsgBoxStyle.YesNo, myProgramName + " Uninstall")
                If retB = vbYes Then
                    ListBox1.Items.Add("Deleting Working folder " + ProdPath)
                    Try
                        ' DeleteFilesFromFolder already removes ProdPath when it succeeds, so the
                        ' existence check keeps DeleteDirectory from throwing on a missing folder.
                        If DeleteFilesFromFolder(ProdPath, "*.*") Then
                            If My.Computer.FileSystem.DirectoryExists(ProdPath) Then
                                My.Computer.FileSystem.DeleteDirectory(ProdPath, FileIO.DeleteDirectoryOption.DeleteAllContents)
                            End If
                            ListBox1.Items.Add("Deleted Working folder " + ProdPath)
                        End If
                    Catch ex As Exception
                        myString = "Error trying to delete Working Folder " + ex.Message
                        If ex.InnerException IsNot Nothing Then
                            myString += " " + ex.InnerException.Message
                        End If
                        ListBox1.Items.Add(myString)
                        myErrBol = True
                    End Try
                Else
                    ListBox1.Items.Add("Declined Working Folder delete " + ProdPath)
                End If
            Else
                ListBox1.Items.Add("No Working Folder")
            End If
            ' Guarantees the separator so the config file name can be appended directly.
            If Not exePath.EndsWith("\") Then exePath += "\"
            myString = exePath + ProgramName + ".exe.config"
            ' The log folder is looked up only when the ProgramName.exe.config file sits beside the exe.
            If My.Computer.FileSystem.FileExists(myString) Then
                Dim s1 As String = My.Computer.FileSystem.ReadAllText(myString)
                Dim lines() As String = Split(s1, vbCrLf)
                ' Reuses myString as the loop variable; the last line that holds the key sets
                ' IPPPath.
                For Each myString In lines
                    If myString <> "" Then
                        ' The match ignores case because both sides are upper-cased.
                        If myString.ToUpper.Contains("REQUESTRESPONSELOGGINGDIRECTORY=""".ToUpper) Then
                            pos = myString.ToUpper.IndexOf("REQUESTRESPONSELOGGINGDIRECTORY=""")
                            If pos > 0 Then
                                ' Moves pos past the 33-character key and quote to the first
                                ' character of the value. Example: in a line "a
                                ' RequestResponseLoggingDirectory="C:\L" b", the key sits at 2, so
                                ' pos becomes 35, the closing quote is found at 39, and Mid(line,
                                ' 36, 4) gives "C:\L".
                                pos += "REQUESTRESPONSELOGGINGDIRECTORY=""".Length
                                nextPos = myString.IndexOf("""", pos + 2)
                                IPPPath = Mid(myString, pos + 1, nextPos - pos)
                            End If
                        End If
                    End If

                Next
                ' If no line held the key, IPPPath is empty, DirectoryExists is False and only the
                ' "no folder" entry is logged.
                If DeleteIPPPath AndAlso My.Computer.FileSystem.DirectoryExists(IPPPath) Then
                    ListBox1.Items.Add("Deleting QuickBooks Logs Folder " + IPPPath)
                    Try
                        My.Computer.FileSystem.DeleteDirectory(IPPPath, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    Catch ex As Exception
                        errString = "Err=" + ex.Message
                        If ex.InnerException IsNot Nothing Then
                            errString += " " + ex.InnerException.Message
                        End If
                        errString = "Could not delete files in " + IPPPath
                        ListBox1.Items.Add(errString)
                        lblMsg.Text = errString
                        myErrBol = True
                    End Try
                Else
                    ListBox1.Items.Add("No QuickBooks Logs folder ")
                End If
            End If
            ' .bak files are deleted one by one so one locked file does not stop the rest.
            If System.IO.Directory.Exists(exePath) Then
                Dim imgFiles() As String = Directory.GetFiles(exePath, "*.bak")
                For Each folderPath In imgFiles
                    Try
                        File.Delete(folderPath)
                    Catch ex As Exception
                        errString = "Err=" + ex.Message
                        If ex.InnerException IsNot Nothing Then
                            errString += " " + ex.InnerException.Message
                        End If
                        errString = "Could not delete files like " + folderPath
                        ListBox1.Items.Add(errString)
                        lblMsg.Text = errString
                        myErrBol = True
                    End Try
                Next
            End If
            lblMsg.Text = "Complete"
            ListBox1.Items.Add(lblMsg.Text)
        Catch ex As Exception
            errString = "Err=" + ex.Message
            If ex.InnerException IsNot Nothing Then
                errString += " " + ex.InnerException.Message
            End If
            MsgBox(errString)
        End Try
        ' End stops the whole process at once; with errors, the form stays open to show the list
        ' and the Close button.
        If Not myErrBol Then
            End 'quit here regular close
        End If
        cmdClose.Visible = True
    End Sub
    ''' <summary>
    ''' Clears attributes and deletes matching files, recurses into each subfolder, then removes
    ''' pFolder with all its contents. Returns False when any step at this level fails; a
    ''' subfolder's failures reach the caller through myErrBol and the list entries it adds.
    ''' </summary>
    Private Function DeleteFilesFromFolder(ByVal pFolder As String, ByVal pPattern As String) As Boolean   'pass search pattern as *.* to delete all files
        Dim functionReturnValue As Boolean = True

        If System.IO.Directory.Exists(pFolder) = True Then
            Dim imgFiles() As String = Directory.GetFiles(pFolder, pPattern)

            For Each folderPath In imgFiles
                Try
                    ' Resetting attributes to normal lets File.Delete remove files marked
                    ' read-only.
                    SetAttr(folderPath, vbNormal)   'weird there could be readonly attributes in some of the files when copied from biztalk receive folders
                    File.Delete(folderPath)
                Catch ex As Exception
                    lblMsg.Text = "Delete Files From Folder file=" + pFolder + "/" + folderPath + " Err=" + ex.Message
                    If ex.InnerException IsNot Nothing Then
                        lblMsg.Text += " " + ex.InnerException.Message
                    End If
                    ListBox1.Items.Add(lblMsg.Text)
                    myErrBol = True
                    functionReturnValue = False
                End Try
            Next
            'delete all files in Subfolders
            For Each folderPath In Directory.GetDirectories(pFolder)
                Try
                    DeleteFilesFromFolder(folderPath, pPattern)
                Catch ex As Exception
                    lblMsg.Text = "Delete Files From Folder file=" + folderPath + " Err=" + ex.Message
                    If ex.InnerException IsNot Nothing Then
                        lblMsg.Text += " " + ex.InnerException.Message
                    End If
                    ListBox1.Items.Add(lblMsg.Text)
                    myErrBol = True
                    functionReturnValue = False
                End Try
            Next
            Try
                ' Runs even after individual failures, so anything still left is retried as a
                ' whole folder delete.
                My.Computer.FileSystem.DeleteDirectory(pFolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
            Catch ex As Exception
                lblMsg.Text = "Delete Files From Folder folder=" + pFolder + " Err=" + ex.Message
                If ex.InnerException IsNot Nothing Then
                    lblMsg.Text += " " + ex.InnerException.Message
                End If
                ListBox1.Items.Add(lblMsg.Text)
                myErrBol = True
                functionReturnValue = False
            End Try
        End If
        Return functionReturnValue
    End Function
    ''' <summary>
    ''' Queries WMI Win32_Product for one fixed product name and returns the names found. pOutReason
    ''' holds the last per-item error; if the query itself fails, the names gathered so far are
    ''' returned and pOutReason stays empty.
    ''' </summary>
    Private Function ListPrograms(Optional ByRef pOutReason As String = "") As List(Of String)
        pOutReason = ""
        Dim productNames As New List(Of String)
        Try
            Dim search As New ManagementObjectSearcher("Select * FROM Win32_Product WHERE Name ='IIFImporter'")
            For Each info As ManagementObject In search.Get()
                Try
                    productNames.Add(info("Name").ToString)
                Catch ex As Exception
                    pOutReason = "Err=" + ex.Message
                    If ex.InnerException IsNot Nothing Then
                        pOutReason += " " + ex.InnerException.Message
                    End If
                End Try
            Next
            Return productNames
        Catch ex As Exception
            Return productNames
        End Try
    End Function
    ''' <summary>
    ''' Escapes backslashes and single quotes so the name forms a valid WQL string literal, then
    ''' re-checks the exact name before calling Uninstall. Returns False when nothing matches or
    ''' when the query throws.
    ''' </summary>
    Private Function UninstallProgram(pProgramName As String) As Boolean
        Try
            Dim safeName As String = pProgramName.Replace("\", "\\").Replace("'", "\'")
            Dim search As New ManagementObjectSearcher("SELECT * FROM Win32_Product WHERE Name = '" + safeName + "'")
            For Each info As ManagementObject In search.Get()
                Try
                    If info("Name").ToString = pProgramName Then
                        Return CBool(info.InvokeMethod("Uninstall", Nothing))   'invoke the uninstall method and return result
                    End If
                Catch
                End Try
            Next
            Return False
        Catch
            Return False
        End Try
    End Function
    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        End   'quit here close button
    End Sub

End Class
