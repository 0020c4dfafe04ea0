Imports System.IO
Imports Xunit

''' <summary>
''' Mono opens a serial port only after setting its DTR and RTS lines, which a pty refuses; the
''' stand-in stubs/SerialLines/modemlines.c keeps those lines when preloaded. A serial test that
''' finds it missing builds it with gcc and runs itself again in a child runner that preloads it.
''' </summary>
Friend Module ModemLines
    Private ReadOnly Property Preloaded As Boolean
        Get
            Return If(Environment.GetEnvironmentVariable("LD_PRELOAD"), "").Contains("modemlines")
        End Get
    End Property

    Private Function BuildShim() As String
        Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While dir IsNot Nothing AndAlso Not File.Exists(Path.Combine(dir.FullName, "stubs", "SerialLines", "modemlines.c"))
            dir = dir.Parent
        End While
        Assert.True(dir IsNot Nothing, "stubs/SerialLines/modemlines.c not found above the test folder")
        Dim so = Path.Combine(Path.GetTempPath(), "modemlines_" & Guid.NewGuid().ToString("N") & ".so")
        Dim gcc = Process.Start(New ProcessStartInfo("gcc", "-shared -fPIC -o " & so & " " & Path.Combine(dir.FullName, "stubs", "SerialLines", "modemlines.c") & " -ldl") With {.UseShellExecute = False})
        Assert.True(gcc.WaitForExit(60000) AndAlso gcc.ExitCode = 0, "gcc could not build modemlines.so")
        Return so
    End Function

    ''' <summary>
    ''' False when the stand-in is preloaded here, so the test runs in this process; otherwise runs
    ''' the test method in a child runner with it preloaded, asserts that it passed, and is True.
    ''' </summary>
    Public Function RanInChild(testMethod As String) As Boolean
        If Preloaded Then Return False
        Dim args = Environment.GetCommandLineArgs()
        Dim psi As New ProcessStartInfo("mono", String.Format("""{0}"" ""{1}"" -noshadow -method ""{2}""", args(0), GetType(ModemLines).Assembly.Location, testMethod)) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        psi.EnvironmentVariables("LD_PRELOAD") = BuildShim()
        ' The child's fixtures point the registry at their own SQL stand-in, which ends with the child.
        psi.EnvironmentVariables("MONO_REGISTRY_PATH") = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Dim child = Process.Start(psi)
        Dim outTask = child.StandardOutput.ReadToEndAsync()
        Dim errTask = child.StandardError.ReadToEndAsync()
        If Not child.WaitForExit(60000) Then child.Kill()
        Dim log = If(outTask.Wait(5000), outTask.Result, "") & If(errTask.Wait(5000), errTask.Result, "")
        File.Delete(psi.EnvironmentVariables("LD_PRELOAD"))
        Assert.True(child.ExitCode = 0 AndAlso log.Contains("Total: 1, Errors: 0, Failed: 0"), log)
        Return True
    End Function
End Module
