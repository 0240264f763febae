Imports System.Diagnostics

'Runs the clean-up program as a user does: it asks whether to delete the working folder, the user answers Yes.
Public Class UninstallItTests

    <Fact>
    Public Sub DeletesWorkingFolderLogFolderAndBakFiles()
        Dim root = Path.Combine(Path.GetTempPath(), "uninst" & Guid.NewGuid().ToString("N"))
        Dim exeDir = Path.Combine(root, "TransImporterQO")
        Dim workDir = Path.Combine(root, "Public", "Documents", "LorveTor", "TransImporterQO")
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
        File.WriteAllText(Path.Combine(exeDir, "TransImporterQO.exe.config"),
            "<configuration>" & vbCrLf & "<requestLog requestResponseLoggingDirectory=""" & logDir.Replace("/", "\") & """ />" & vbCrLf & "</configuration>" & vbCrLf)

        Dim psi As New ProcessStartInfo("mono", Path.Combine(exeDir, "UninstallIt.exe")) With {.UseShellExecute = False, .WorkingDirectory = exeDir}
        psi.EnvironmentVariables("Public") = Path.Combine(root, "Public")
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p = Process.Start(psi)
            Dim answer = Process.Start("xdotool", "search --sync --name ""^TransImporterQO Uninstall$"" key Return")
            Assert.True(answer.WaitForExit(60000), "the question was not asked")
            Assert.True(p.WaitForExit(60000), "the program did not end")
        End Using

        Assert.False(Directory.Exists(workDir))
        Assert.False(Directory.Exists(logDir))
        Assert.False(File.Exists(Path.Combine(exeDir, "old.bak")))
        Assert.True(File.Exists(Path.Combine(exeDir, "UninstallIt.exe")))
    End Sub
End Class
