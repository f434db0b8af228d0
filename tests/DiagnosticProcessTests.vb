' DiagnosticProcess (006) started as a user starts it: the OCX files of the install are copied
' into %windir%\System32 and registered through the Regsvr32 stand-in, which logs each request.
Public Class DiagnosticProcessTests
    <Fact>
    Public Sub CopiesAndRegistersNewAndChangedOcxFilesOnly()
        Dim install As String = Application.StartupPath
        Dim ocx As String = Path.Combine(install, "OCX")
        Dim windir As String = Path.Combine(Path.GetTempPath(), "win" & Guid.NewGuid().ToString("N"))
        Dim sys As String = Path.Combine(windir, "System32")
        Directory.CreateDirectory(ocx)
        Directory.CreateDirectory(sys)
        File.WriteAllText(Path.Combine(ocx, "new.ocx"), "new")
        File.WriteAllText(Path.Combine(ocx, "same.ocx"), "same")
        File.Copy(Path.Combine(ocx, "same.ocx"), Path.Combine(sys, "same.ocx"))
        File.WriteAllText(Path.Combine(ocx, "changed.ocx"), "changed, longer")
        File.WriteAllText(Path.Combine(sys, "changed.ocx"), "old")

        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(install, "DiagnosticProcess.exe") & """")
        info.UseShellExecute = False
        info.EnvironmentVariables("windir") = windir
        info.EnvironmentVariables("PATH") = Path.GetFullPath(Path.Combine(install, "..", "stubs", "Regsvr32")) & ":" & Environment.GetEnvironmentVariable("PATH")
        Dim p As Process = Process.Start(info)
        Dim log As String = Path.Combine(windir, "regsvr32.log")
        Dim lines() As String = {}
        Try
            Dim until As Date = Date.Now.AddSeconds(30)
            Do While Date.Now < until AndAlso lines.Length < 3
                Threading.Thread.Sleep(250)
                If File.Exists(log) Then lines = File.ReadAllLines(log)
            Loop
        Finally
            If Not p.HasExited Then p.Kill()
            Directory.Delete(ocx, True)
        End Try

        Dim got As String = String.Join("|", lines.Select(Function(l) l.Replace("\", "/").Replace(windir & "/System32/", "")).OrderBy(Function(l) l))
        Assert.Equal("register changed.ocx|register new.ocx|unregister changed.ocx", got)
        Assert.Equal("new", File.ReadAllText(Path.Combine(sys, "new.ocx")))
        Assert.Equal("changed, longer", File.ReadAllText(Path.Combine(sys, "changed.ocx")))
        Directory.Delete(windir, True)
    End Sub
End Class
