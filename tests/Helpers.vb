Imports System.Threading

' The library and the window pump one UI thread; tests that share it must not run side by side.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A folder of duplicates, the command line program run as README starts it, and the one UI
''' thread on which the tests' Dedupe instances and windows live, as in the programs.
''' </summary>
Friend Module Helpers

    ''' <summary>
    ''' The copies the library's rules keep in the folder MakeTree writes, and the dupes: a deeper
    ''' folder, "Copy of", " - Copy", "[2]" and .bak lose to a plain name. u.txt has a size of its own.
    ''' </summary>
    Friend ReadOnly Kept As String() = {"b.doc", "other/c.txt", "other/d.txt", "sub/a.txt", "u.txt", "x.txt"}
    Friend ReadOnly Dupes As String() = {"a.txt", "b - Copy.doc", "c.bak", "Copy of a.txt", "other/d - Copy.txt", "x[2].txt"}

    Friend Function MakeTree() As String
        Dim sRoot As String = Path.Combine(Path.GetTempPath(), "dedupe-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(sRoot, "sub"))
        Directory.CreateDirectory(Path.Combine(sRoot, "other"))
        ' Each group: the text, then the files that hold it.
        For Each group As String() In {({"hello", "a.txt", "Copy of a.txt", "sub/a.txt"}), ({"world", "b.doc", "b - Copy.doc"}), ({"zzz", "c.bak", "other/c.txt"}), ({"ddd", "other/d.txt", "other/d - Copy.txt"}), ({"q", "x[2].txt", "x.txt"}), ({"unique12345", "u.txt"})}
            For Each sFile In group.Skip(1)
                File.WriteAllText(Path.Combine(sRoot, sFile), group(0) & vbLf)
            Next
        Next
        Return sRoot
    End Function

    ''' <summary>
    ''' The files below sRoot, relative and sorted, without the result file.
    ''' </summary>
    Friend Function FilesIn(ByVal sRoot As String) As String()
        Return Directory.GetFiles(sRoot, "*", SearchOption.AllDirectories).Select(Function(f) f.Substring(sRoot.Length + 1)).Where(Function(f) f <> "!dedupelog.txt").OrderBy(Function(f) f, StringComparer.Ordinal).ToArray()
    End Function

    Friend Function Sorted(ByVal ParamArray lists()() As String) As String()
        Return lists.SelectMany(Function(l) l).OrderBy(Function(f) f, StringComparer.Ordinal).ToArray()
    End Function

    ''' <summary>
    ''' Each path moved into a "[Deduped]" folder beside it.
    ''' </summary>
    Friend Function InDeduped(ByVal files() As String) As String()
        Return files.Select(Function(f) Path.Combine(Path.GetDirectoryName(f), "[Deduped]", Path.GetFileName(f))).ToArray()
    End Function

    ''' <summary>
    ''' Runs DedupeCommandLine.exe under Mono with MONO_IOMAP=all, sInput on its standard input.
    ''' Returns the exit code as the shell sees it (-5 is 251); sOut gets both output streams.
    ''' </summary>
    Friend Function RunCli(ByRef sOut As String, ByVal sInput As String, ByVal ParamArray args() As String) As Integer
        Dim sExe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DedupeCommandLine.exe")
        Dim psi As New ProcessStartInfo("mono", String.Join(" ", {sExe}.Concat(args).Select(Function(a) """" & a & """")))
        psi.UseShellExecute = False
        psi.RedirectStandardInput = True
        psi.RedirectStandardOutput = True
        psi.RedirectStandardError = True
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p As Process = Process.Start(psi)
            p.StandardInput.Write(sInput)
            p.StandardInput.Close()
            Dim tErr = p.StandardError.ReadToEndAsync()
            sOut = p.StandardOutput.ReadToEnd() & tErr.Result
            p.WaitForExit()
            Return p.ExitCode
        End Using
    End Function

    ''' <summary>
    ''' Runs sh -c "sPrefix mono DedupeCommandLine.exe sArgs" with MONO_IOMAP=all, for a run under a
    ''' limit or as another user. Returns its standard output.
    ''' </summary>
    Friend Function RunCliUnder(ByVal sPrefix As String, ByVal sArgs As String) As String
        Dim sExe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DedupeCommandLine.exe")
        Dim psi As New ProcessStartInfo("sh", "-c '" & sPrefix & " mono """ & sExe & """ " & sArgs & "'")
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p As Process = Process.Start(psi)
            Return p.StandardOutput.ReadToEnd()
        End Using
    End Function

    Private uiHost As Form

    ''' <summary>
    ''' Runs body on the tests' UI thread, which keeps a message loop going between calls.
    ''' </summary>
    Friend Sub OnUiThread(ByVal body As Action)
        If uiHost Is Nothing Then
            Dim ready As New ManualResetEvent(False)
            Dim t As New Thread(Sub()
                                    uiHost = New Form
                                    Dim hwnd As IntPtr = uiHost.Handle
                                    ready.Set()
                                    Application.Run()
                                End Sub)
            t.IsBackground = True
            t.SetApartmentState(ApartmentState.STA)
            t.Start()
            ready.WaitOne()
        End If
        uiHost.Invoke(body)
    End Sub

    ''' <summary>
    ''' Runs d on sFolder as both programs do: DedupeFilesInFolder, then DoEvents until isRunning
    ''' turns False.
    ''' </summary>
    Friend Sub RunDedupe(ByVal d As DeDuper.Dedupe, ByVal sFolder As String, Optional ByVal sAlgo As String = "")
        d.DedupeFilesInFolder(sFolder, True, sAlgo)
        Do While d.isRunning
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

End Module
