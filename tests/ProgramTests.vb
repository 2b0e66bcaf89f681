''' <summary>
''' Runs the built program as a user does: under mono with MONO_IOMAP=all, with its own TMPDIR,
''' stubs/ on PATH and a key on standard input. Every run scans for all fixed names, so the tests
''' stay in this one class, which xunit runs one test at a time.
''' </summary>
Public Class ProgramTests
    Implements IDisposable

    Private Const Footer As String = vbLf & "~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~" & vbLf &
        "Note that MalRunDestroyer does not actually remove malware!" & vbLf &
        "It can only temporarily disable it and alert you of the infection." & vbLf &
        "For removal of Viruses and Malware, I recommend Malwarebytes. http://malwarebytes.org" & vbLf
    Private Const CleanSummary As String = "Scanning Complete. Congratulations; there were no malicious processes found."
    Private Const FoundSummary As String = "Scanning Complete. There were malicious processes found! Please see the log."

    Private ReadOnly Work As String = Directory.CreateTempSubdirectory("malrun").FullName
    Private ReadOnly Temp As String = Path.Combine(Work, "tmp")
    Private ReadOnly Log As String = Path.Combine(Temp, "MalRun.log")
    Private ReadOnly Targets As New List(Of Process)

    Public Sub New()
        Directory.CreateDirectory(Temp)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each target In Targets
            If Not target.HasExited Then target.Kill()
        Next
        File.SetUnixFileMode(Temp, UnixFileMode.UserRead Or UnixFileMode.UserWrite Or UnixFileMode.UserExecute)
        Directory.Delete(Work, True)
    End Sub

    Private Shared Function Setting(key As String) As String
        Return GetType(ProgramTests).Assembly.GetCustomAttributes(Of AssemblyMetadataAttribute)().First(Function(a) a.Key = key).Value
    End Function

    ''' <summary>
    ''' Starts a copy of /bin/sleep under the given name, which is the name the program finds.
    ''' With asNobody, it runs as user nobody, which a run with dropCapabilities may not kill.
    ''' </summary>
    Private Function StartTarget(name As String, Optional asNobody As Boolean = False) As Process
        Dim file As String = Path.Combine(Work, name)
        If Not IO.File.Exists(file) Then IO.File.Copy("/bin/sleep", file)
        Dim target As Process
        If asNobody Then
            IO.File.SetUnixFileMode(Work, IO.File.GetUnixFileMode(Work) Or UnixFileMode.OtherExecute)
            target = Process.Start("setpriv", {"--reuid=65534", "--regid=65534", "--clear-groups", file, "60"})
        Else
            target = Process.Start(file, "60")
        End If
        Targets.Add(target)
        Return target
    End Function

    Private Shared Sub AssertKilled(target As Process)
        Assert.True(target.WaitForExit(10000), "the process is still running")
    End Sub

    ''' <summary>Runs xdotool and returns what it printed.</summary>
    Private Shared Function Xdotool(ParamArray arguments As String()) As String
        Using tool As Process = Process.Start(New ProcessStartInfo("xdotool", arguments) With {.RedirectStandardOutput = True})
            Dim printed As String = tool.StandardOutput.ReadToEnd()
            tool.WaitForExit()
            Return printed
        End Using
    End Function

    ''' <summary>The ids of the program's visible message boxes; an empty first one when there are none.</summary>
    Private Shared Function VisibleBoxes() As String()
        Return Xdotool("search", "--onlyvisible", "--name", "^MalRunDestroyer$").Split(vbLf)
    End Function

    ''' <summary>
    ''' Runs the program once and returns all it printed, the Notepad stand-in's output included.
    ''' With a custom.ini, the run gets its own copy of the program's folder, as the file is read
    ''' beside the .exe. With messageBox, one message box must appear and is dismissed.
    ''' With dropCapabilities, it runs as root with CAP_SYS_PTRACE alone: it sees every process's
    ''' name, but may neither kill another user's process nor write to a folder it lacks rights on.
    ''' </summary>
    Private Function Run(Optional customIni As String = Nothing, Optional messageBox As Boolean = False,
                         Optional dropCapabilities As Boolean = False) As String
        Dim folder As String = Setting("ProgramDir")
        If customIni IsNot Nothing Then
            Dim copy As String = Path.Combine(Work, "app")
            Directory.CreateDirectory(copy)
            For Each file In Directory.GetFiles(folder)
                IO.File.Copy(file, Path.Combine(copy, Path.GetFileName(file)))
            Next
            IO.File.WriteAllText(Path.Combine(copy, "custom.ini"), customIni)
            folder = copy
        End If
        Dim info As New ProcessStartInfo("mono") With {.RedirectStandardInput = True, .RedirectStandardOutput = True}
        If dropCapabilities Then
            info.FileName = "setpriv"
            For Each argument In {"--inh-caps=-all", "--bounding-set=-all,+sys_ptrace", "--", "mono"}
                info.ArgumentList.Add(argument)
            Next
        End If
        info.ArgumentList.Add(Path.Combine(folder, "MalRunDestroyer.exe"))
        info.Environment("TMPDIR") = Temp
        info.Environment("MONO_IOMAP") = "all"
        info.Environment("PATH") = Setting("StubsDir") & ":" & Environment.GetEnvironmentVariable("PATH")
        Using program As Process = Process.Start(info)
            Dim output As Task(Of String) = program.StandardOutput.ReadToEndAsync()
            If messageBox Then
                ' A box that is still starting up may miss a single key, so Return goes to this one box
                ' until it is gone. A second box is left open, and the run then does not end.
                Dim deadline As Date = Date.Now.AddSeconds(30)
                Dim box As String = ""
                Do While box = "" AndAlso Date.Now < deadline
                    Threading.Thread.Sleep(500)
                    box = VisibleBoxes()(0)
                Loop
                Assert.True(box <> "", "no message box appeared")
                Do While VisibleBoxes().Contains(box) AndAlso Date.Now < deadline
                    Xdotool("windowfocus", box, "key", "Return")
                    Threading.Thread.Sleep(500)
                Loop
            End If
            program.StandardInput.Write("x")
            program.StandardInput.Close()
            If Not output.Wait(60000) Then
                program.Kill(True)
                Assert.Fail("the program did not end: " & output.Result)
            End If
            program.WaitForExit()
            Assert.Equal(0, program.ExitCode)
            Return output.Result
        End Using
    End Function

    <Fact>
    Public Sub CleanRunRemovesTheEarlierLog()
        File.WriteAllText(Log, "Malicious process detected and terminated: flashget.exe" & vbLf)

        Dim output As String = Run()

        Assert.False(File.Exists(Log))
        Assert.Contains(vbLf & "- No custom parameters detected in custom.ini file." & vbLf, output)
        Assert.EndsWith("..." & vbLf & CleanSummary & vbLf & vbLf & "Press any key to close." & vbLf, output)
    End Sub

    <Fact>
    Public Sub CustomRulesAreListedAndKillEveryInstanceWithoutLog()
        Dim first As Process = StartTarget("malruncustomrule")
        Dim second As Process = StartTarget("malruncustomrule")

        Dim output As String = Run("malruncustomrule.exe" & vbLf & vbLf & "malruncustomrule" & vbLf)

        Assert.Contains("Custom parameters detected, the following processes will also be deleted:" & vbLf &
                        "malruncustomrule.exe" & vbLf & vbLf & "malruncustomrule" & vbLf & vbLf, output)
        Dim hit As String = "Custom process rule detected and terminated:" & vbLf & "System.Diagnostics.Process (malruncustomrule)" & vbLf & vbLf
        Assert.Equal(2, output.Split(hit).Length - 1)
        Assert.Equal(2, output.Split("Custom process rule detected").Length - 1)
        AssertKilled(first)
        AssertKilled(second)
        Assert.False(File.Exists(Log))
        Assert.Contains(CleanSummary, output)
    End Sub

    <Fact>
    Public Sub FailedCustomKillStillAppliesTheLaterRules()
        Dim foreign As Process = StartTarget("malrunforeign", asNobody:=True)
        Dim target As Process = StartTarget("malruncustomrule")

        Dim output As String = Run("malrunforeign" & vbLf & "malruncustomrule" & vbLf, dropCapabilities:=True)

        AssertKilled(target)
        Assert.False(foreign.HasExited)
        Assert.Contains("Custom process rule detected and terminated:" & vbLf & "System.Diagnostics.Process (malruncustomrule)" & vbLf, output)
        Assert.DoesNotContain("(malrunforeign)", output)
    End Sub

    <Fact>
    Public Sub FixedScanLogsEachInstanceAndTheFoundReportShowsTheLog()
        Dim flashgets As Process() = {StartTarget("flashget"), StartTarget("flashget")}
        Dim screensaver As Process = StartTarget("freezescreensaver")

        Dim output As String = Run()

        AssertKilled(flashgets(0))
        AssertKilled(flashgets(1))
        AssertKilled(screensaver)
        Dim flashget As String = "Malicious process detected and terminated: flashget.exe" & vbLf &
            "Known Defintion: W32/RBOT-AGZ WORM" & vbLf &
            "Trojan - you need to scan for malware with one of our recommended products!" & vbLf & vbLf
        Dim expected As String = flashget & flashget &
            "Malicious process detected and terminated: freezescreensaver.exe" & vbLf &
            "Adware/Spyware - you need to scan for malware with one of our recommended products!" & vbLf & vbLf & Footer
        Assert.Equal(expected, File.ReadAllText(Log))
        Assert.Contains("Malicious process detected and terminated: flashget.exe" & vbLf &
                        "Malicious process detected and terminated: flashget.exe" & vbLf &
                        "Malicious process detected and terminated: freezescreensaver.exe" & vbLf & "..." & vbLf & FoundSummary, output)
        ' The Notepad stand-in prints the log it was given.
        Assert.Contains(expected, output)
    End Sub

    <Fact>
    Public Sub FailedAppendShowsCouldNotKillAndTheRunGoesOn()
        Directory.CreateDirectory(Log)
        Dim target As Process = StartTarget("vistadrive")

        Dim output As String = Run(messageBox:=True)

        AssertKilled(target)
        Assert.Contains("Malicious process detected and terminated: vistadrive.exe" & vbLf & "..." & vbLf & CleanSummary, output)
    End Sub

    <Fact>
    Public Sub UndeletableLogShowsCriticalAccessBugAndKeepsTheOldEntries()
        File.WriteAllText(Log, "old entry" & vbLf)
        File.SetUnixFileMode(Temp, UnixFileMode.UserRead Or UnixFileMode.UserExecute Or UnixFileMode.GroupRead Or
                             UnixFileMode.GroupExecute Or UnixFileMode.OtherRead Or UnixFileMode.OtherExecute)

        Dim output As String = Run(messageBox:=True, dropCapabilities:=True)

        Assert.Equal("old entry" & vbLf & Footer, File.ReadAllText(Log))
        Assert.Contains(FoundSummary, output)
    End Sub
End Class
