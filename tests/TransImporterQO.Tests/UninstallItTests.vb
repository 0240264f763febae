Imports System.Diagnostics

'Runs the clean-up program as a user does: it asks whether to delete the working folder, the user answers Yes.
Public Class UninstallItTests

    'Installs UninstallIt in root/prog (with a .bak file and, if config, the program's config naming the log folder
    'root/IppLogs), a working folder with settings under root/Public, and starts it as the README's command does.
    Private Shared Function Start(root As String, Optional prog As String = "TransImporterQO", Optional config As Boolean = True) As Process
        Dim exeDir = Path.Combine(root, prog)
        Dim workDir = Path.Combine(root, "Public", "Documents", "LorveTor", prog)
        Dim logDir = Path.Combine(root, "IppLogs")
        Directory.CreateDirectory(Path.Combine(workDir, "CTL"))
        Directory.CreateDirectory(logDir)
        Directory.CreateDirectory(exeDir)
        File.WriteAllText(Path.Combine(workDir, "TransImporterQO.ini"), "[Settings]")
        File.WriteAllText(Path.Combine(logDir, "request.log"), "x")
        Dim built = AppDomain.CurrentDomain.BaseDirectory
        For Each f In {"UninstallIt.exe", "System.Resources.Extensions.dll", "System.Memory.dll", "System.Buffers.dll", "System.Numerics.Vectors.dll", "System.Runtime.CompilerServices.Unsafe.dll"}
            File.Copy(Path.Combine(built, f), Path.Combine(exeDir, f))
        Next
        File.WriteAllText(Path.Combine(exeDir, "old.bak"), "b")
        File.WriteAllText(Path.Combine(exeDir, "app.config"), "<configuration/>")
        If config Then File.WriteAllText(Path.Combine(exeDir, prog & ".exe.config"),
            "<configuration>" & vbCrLf & "<requestLog requestResponseLoggingDirectory=""" & logDir.Replace("/", "\") & """ />" & vbCrLf & "</configuration>" & vbCrLf)

        Dim psi As New ProcessStartInfo("mono", Path.Combine(exeDir, "UninstallIt.exe")) With {.UseShellExecute = False, .WorkingDirectory = exeDir}
        psi.EnvironmentVariables("Public") = Path.Combine(root, "Public")
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Return Process.Start(psi)
    End Function

    'Answers Yes (Return) to the question whether to delete the working folder.
    Private Shared Sub AnswerYes()
        Dim answer = Process.Start("xdotool", "search --sync --name ""^TransImporterQO Uninstall$"" key Return")
        Assert.True(answer.WaitForExit(60000), "the question was not asked")
    End Sub

    'In the folder of another program it cleans up that program; without the program's config it keeps the log folder.
    <Theory>
    <InlineData("TransImporterQO", True)>
    <InlineData("OtherProg", True)>
    <InlineData("TransImporterQO", False)>
    Public Sub DeletesWorkingFolderLogFolderAndBakFiles(prog As String, config As Boolean)
        Dim root = Path.Combine(Path.GetTempPath(), "uninst" & Guid.NewGuid().ToString("N"))
        Dim exeDir = Path.Combine(root, prog)
        Using p = Start(root, prog, config)
            Try
                AnswerYes()
                Assert.True(p.WaitForExit(60000), "the program did not end")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using

        Assert.False(Directory.Exists(Path.Combine(root, "Public", "Documents", "LorveTor", prog)))
        Assert.Equal(Not config, Directory.Exists(Path.Combine(root, "IppLogs")))
        Assert.False(File.Exists(Path.Combine(exeDir, "old.bak")))
        Assert.True(File.Exists(Path.Combine(exeDir, "UninstallIt.exe")))
    End Sub

    'A folder it cannot delete (a "\" in its name, which Mono's path mapping reads as a separator) keeps the working
    'folder and the program open; once the folder is renamed, Uninstall asks again, deletes the working folder and ends.
    <Fact>
    Public Sub UninstallRunAgainDeletesTheFreedWorkingFolder()
        Dim root = Path.Combine(Path.GetTempPath(), "uninst" & Guid.NewGuid().ToString("N"))
        Dim workDir = Path.Combine(root, "Public", "Documents", "LorveTor", "TransImporterQO")
        Process.Start("mkdir", "-p '" & workDir & "/held\dir'").WaitForExit()
        Using p = Start(root)
            Try
                AnswerYes()
                Assert.True(ProgramRun.Xdo("search --sync --onlyvisible --name ""^Close$""", 60), "the program ended")
                Process.Start("mv", "'" & workDir & "/held\dir' '" & workDir & "/freed'").WaitForExit()
                Assert.True(ProgramRun.Xdo("search --onlyvisible --name ""^Uninstall$"" mousemove --window %1 6 6 click 1"))
                AnswerYes()
                Assert.True(p.WaitForExit(60000), "the program did not end")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Assert.False(Directory.Exists(workDir))
    End Sub
End Class
