Imports System.Reflection
Imports System.Runtime.CompilerServices

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test body runs in a child process, "mono PasswordsManager.Tests.exe TestName", started from
''' a fresh copy of the build: Application.StartupPath (data\, categories.txt) is the child's own,
''' the application-data folder (XDG_CONFIG_HOME) is a new temporary folder, stubs/ is on PATH, and
''' the program's End stops only the child. Without arguments the child is the program itself, as
''' a restart starts it: it prints "STARTED" once the main window is up, then quits.
''' </summary>
Module Child
    Public Active As Boolean

    Sub Main(ByVal args() As String)
        Active = True
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() Quit("ENDED") ' the program's End
        If args.Length = 0 Then
            App.Start()
            Quit("STARTED " & App.Form.Text & " registered=" & bRegistered)
        End If
        Dim test As MethodInfo = GetType(Child).Assembly.GetTypes.SelectMany(Function(t) t.GetMethods).First(Function(m) m.Name = args(0))
        Try
            test.Invoke(Activator.CreateInstance(test.DeclaringType), Nothing)
            Quit("DONE")
        Catch ex As TargetInvocationException
            Quit("FAILED " & ex.InnerException.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Prints the child's last word and stops it at once: a normal exit runs the tray icon's
    ''' finalizer after Mono has closed the display (as the program's own End does), which fails
    ''' or hangs.
    ''' </summary>
    Sub Quit(ByVal lastWord As String)
        Console.WriteLine(lastWord)
        Console.Out.Flush()
        Process.GetCurrentProcess.Kill()
    End Sub

    ''' <summary>
    ''' The stubs folder, which InChild puts first on PATH.
    ''' </summary>
    Public ReadOnly Property Stubs As String
        Get
            Return Environment.GetEnvironmentVariable("PATH").Split(":"c)(0)
        End Get
    End Property

    Public ReadOnly Property Config As String
        Get
            Return Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
        End Get
    End Property

    ''' <summary>
    ''' In the test host: runs the calling test in a child and returns its output once it passed
    ''' (it printed DONE), or, given endsAfter, once the program showed that message and ended
    ''' there (End printed ENDED). In the child it returns Nothing, so the test's body goes on.
    ''' </summary>
    Function InChild(Optional ByVal endsAfter As String = Nothing, <CallerMemberName> Optional ByVal test As String = "") As String
        If Active Then Return Nothing
        Dim dir As String = Path.Combine(Path.GetTempPath, "pm-tests", test)
        If Directory.Exists(dir) Then Directory.Delete(dir, True)
        Dim bin As String = Path.GetDirectoryName(New Uri(GetType(Child).Assembly.CodeBase).LocalPath)
        Directory.CreateDirectory(Path.Combine(dir, "app", "data"))
        Directory.CreateDirectory(Path.Combine(dir, "config"))
        For Each f As String In Directory.GetFiles(bin)
            File.Copy(f, Path.Combine(dir, "app", Path.GetFileName(f)))
        Next
        Dim output As String = RunTestsExe(Path.Combine(dir, "app"), test, Sub(env)
                                                                                         env("XDG_CONFIG_HOME") = Path.Combine(dir, "config")
                                                                                         env("MONO_IOMAP") = "all"
                                                                                         env("MONO_REGISTRY_PATH") = Path.Combine(dir, "registry")
                                                                                         env("PATH") = Path.GetFullPath(Path.Combine(bin, "..", "..", "..", "..", "..", "stubs")) & ":" & env("PATH")
                                                                                     End Sub)
        Assert.DoesNotContain("FAILED", output)
        If endsAfter Is Nothing Then
            Assert.True(output.Contains("DONE"), output)
        Else
            Assert.True(output.Contains("MSG " & endsAfter) AndAlso output.Contains("ENDED") AndAlso Not output.Contains("DONE"), output)
        End If
        Return output
    End Function

    ''' <summary>
    ''' In the child: starts the program again as a new process, as a user would, and returns what
    ''' it showed ("MSG caption: text"), with "STARTED" once its main window was up.
    ''' </summary>
    Function StartAgain() As String
        Return RunTestsExe(Application.StartupPath, "", Sub(env)
                                                              End Sub)
    End Function

    Private Function RunTestsExe(ByVal dir As String, ByVal args As String, ByVal setEnvironment As Action(Of Specialized.StringDictionary)) As String
        Dim psi As New ProcessStartInfo("mono", Path.Combine(dir, "PasswordsManager.Tests.exe") & " " & args)
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        setEnvironment(psi.EnvironmentVariables)
        Using p As Process = Process.Start(psi)
            Dim reading = p.StandardOutput.ReadToEndAsync()
            If Not p.WaitForExit(120000) Then p.Kill()
            Return reading.Result
        End Using
    End Function
End Module
