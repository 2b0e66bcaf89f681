''' <summary>
''' The whole run lives in Main and goes top to bottom once: clear the previous log, list and then
''' apply custom.ini, check a fixed list of names one block at a time, and report based on whether
''' the log exists.
''' </summary>
Module Module1
    ''' <summary>
    ''' This is the shared writer for the log in the temp folder. Each hit opens it with
    ''' File.AppendText and closes it again before the next hit, so it is not left open between
    ''' blocks and the file is free when Notepad opens it at the end.
    ''' </summary>
    Private SW As IO.TextWriter
    ''' <summary>
    ''' Main returns only after a key press in either summary branch. Errors in the fixed blocks are
    ''' caught per block, so one failure does not stop the blocks after it.
    ''' </summary>
    Sub Main()

        ' The final summary treats the mere existence of MalRun.log as the sign that something was
        ' found. A log left from an earlier run therefore has to be removed before any block below
        ' appends to it. When no earlier log exists, this step does nothing.
        If My.Computer.FileSystem.FileExists(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log") Then
            ' If the file disappears between the existence check and this call, DeleteFile throws
            ' FileNotFoundException. That exception lands in the same handler below, so the same
            ' box appears even though no old log remains. The summary is not affected in that
            ' case, because the file is gone.
            Try
                ' The single-argument DeleteFile removes the file permanently rather than sending
                ' it to the Recycle Bin.
                My.Computer.FileSystem.DeleteFile(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
            Catch ex As Exception
                ' If the delete throws, for example because the file is locked or access is
                ' denied, a modal message box stops the run until it is dismissed. Scanning then
                ' continues with the old file still in place, so its entries stay above any new
                ' ones and the summary takes the "found" branch.
                MsgBox("Critical access bug")
            End Try
        End If

        ' The count is fixed text and is not derived from the blocks below. Adding or removing a
        ' block leaves it unchanged.
        Console.WriteLine("Initialized MalRunDestroyer, database contains 93 known processes.")
        ' The blank line keeps the banner apart from whichever custom.ini message comes next. Both
        ' branches of the check below start printing straight away, so this is the only gap
        ' between the two.
        Console.WriteLine("")
        ' This is the path of the running executable's main module, so custom.ini is looked up
        ' beside the .exe rather than in the current working directory. For example, started as
        ' C:\Tools\MalRun.exe from any shell, folder becomes C:\Tools.
        Dim fullyQualifiedAsmPath As String = System.Reflection.Assembly.GetExecutingAssembly().GetModules()(0).FullyQualifiedName
        ' GetDirectoryName strips the file name and leaves no trailing backslash, which is why
        ' every use below adds its own "\" before custom.ini.
        Dim folder As String = IO.Path.GetDirectoryName(fullyQualifiedAsmPath)

        '     CUSTOM KILLER SEARCH BELOW

        If My.Computer.FileSystem.FileExists(folder & "\custom.ini") Then
            ' This is the first of two separate passes over custom.ini. It only echoes each line
            ' to the console, and nothing is killed here.
            Console.WriteLine("Custom parameters detected, the following processes will also be deleted:")
            ' Any read error here is swallowed so the run continues. The kill pass below opens the
            ' file again on its own and does not depend on this pass succeeding.
            Try
                ' The path is built from the same folder value and suffix that the If just tested.
                ' The listing therefore opens exactly the file whose existence was confirmed a
                ' moment earlier.
                Dim filePath As String = folder & "\custom.ini"
                ' StreamReader reads UTF-8 unless a byte order mark says otherwise, so names
                ' containing non-ASCII characters saved in another encoding may not read back as
                ' written.
                Dim objReader As New System.IO.StreamReader(filePath)
                ' Peek returns -1 at end of stream. An empty custom.ini therefore prints only the
                ' header line above, and the kill pass finds no names.
                Do While objReader.Peek() > -1
                    ' Lines are printed exactly as read, including blank lines and any ".exe"
                    ' suffix. The list shown can therefore contain entries that match no running
                    ' process in the kill pass.
                    Console.WriteLine(objReader.ReadLine())
                Loop
                ' This blank line and the Close below run only when the loop ends normally. An
                ' exception from ReadLine jumps straight to the empty handler and skips both.
                ' Output then continues with the kill pass, without the blank line.
                Console.WriteLine("")
                ' The reader is closed before the kill pass reopens the same file.
                objReader.Close()
            Catch ex As Exception
            End Try
        Else
            ' This is shown when custom.ini is absent. The kill pass below makes its own existence
            ' check and is skipped as well.
            Console.WriteLine("- No custom parameters detected in custom.ini file.")
            ' Both branches finish with one blank line, so the console layout before the kill pass
            ' is the same whether or not custom.ini is present.
            Console.WriteLine("")
        End If

        ' This is the second pass over custom.ini. Each line is taken as a process name, and every
        ' running process with that name is killed. These kills are only printed to the console,
        ' so custom hits on their own do not create the log, open Notepad or change the final
        ' summary.
        If My.Computer.FileSystem.FileExists(folder & "\custom.ini") Then
            ' The existence test is made again instead of reusing the first result. If custom.ini
            ' is removed between the two passes, this pass is skipped rather than failing on open.
            Try
                ' filePath and objReader are declared inside this Try, so they are new variables.
                ' The ones in the listing pass went out of scope when its Try ended, so reusing
                ' the names causes no clash.
                Dim filePath As String = folder & "\custom.ini"
                ' A fresh reader starts from the first byte of the file. The kill pass therefore
                ' sees every line, even if the listing pass stopped early on an error.
                Dim objReader As New System.IO.StreamReader(filePath)
                ' This handler wraps the whole read loop. A read error ends processing of
                ' custom.ini; a failed kill is caught per instance below.
                Try
                    ' ReadLine is called once per iteration, inside the lookup argument below, so
                    ' each line is looked up exactly once. A file with the same name on two lines
                    ' looks it up twice. Any instance running at the second lookup is killed at
                    ' that point.
                    Do While objReader.Peek() > -1
                        ' GetProcessesByName compares against the process name without its
                        ' extension, ignoring case, and does no wildcard matching. A line
                        ' "notepad" matches notepad.exe, while "notepad.exe" or "notepad " with a
                        ' trailing space matches nothing. One line can match several running
                        ' instances, and all of them are killed. ReadLine cannot return Nothing
                        ' here because Peek has just confirmed there is more to read.
                        For Each c As Process In Process.GetProcessesByName(objReader.ReadLine())
                            ' Kill asks the system to end the process and returns without waiting
                            ' for it to exit. It throws if the process has already exited or this
                            ' program lacks the rights to end it; that instance is then skipped
                            ' unprinted, and the other instances and lines are still tried.
                            Try
                                ' Kill forces the process to end at once; the process is not asked
                                ' to close, so it gets no chance to save its work. Only the local
                                ' machine is searched, because the single-argument lookup takes no
                                ' machine name. That lookup also returns processes of other users
                                ' and sessions on the same machine.
                                c.Kill()
                                ' These console lines come after the Kill, so they appear only for
                                ' instances whose Kill returned without throwing. An instance
                                ' whose Kill failed leaves no trace on screen at all.
                                Console.WriteLine("Custom process rule detected and terminated:")
                                ' This prints the Process object's text form as the console record of
                                ' which instance was ended.
                                Console.WriteLine(c.ToString)
                                ' Each successful custom kill prints a three-line group: the
                                ' header, the Process text and this blank line. Two running
                                ' instances of one listed name therefore give six lines, one group
                                ' after the other.
                                Console.WriteLine("")
                            Catch ex As Exception
                            End Try
                        Next c
                    Loop
                Catch ex As Exception
                End Try
                ' This is reached after the loop finishes or after the inner handler swallows an
                ' error. If opening the reader throws, control goes straight to the outer handler,
                ' which also swallows it.
                objReader.Close()
            Catch ex As Exception
            End Try
        End If

        '                         SUPER MALWARE SEARCH BELOW

        '                                     SPYWARE

        Dim target1 As Process()
        ' This is the first of the fixed checks, and every block below follows the same pattern.
        ' It looks up all running processes with one name, then for each match kills it, prints
        ' one console line and appends an entry to the log. A name with no running process gives
        ' an empty array, and the block does nothing.
        target1 = Process.GetProcessesByName("searchsettings")
        ' After the loop this variable keeps the last instance it visited. Nothing later reads it,
        ' and each block declares its own, so the blocks never share loop state.
        Dim proc1 As Process
        ' The loop covers every instance, so two running copies produce two kills, two console
        ' lines and two identical log entries.
        For Each proc1 In target1
            ' The Try wraps one instance at a time. Take three searchsettings instances where only
            ' the second throws: the first and third are still killed and logged, and a single box
            ' appears between them.
            Try
                ' Kill sits in the same Try as the log writes. If Kill throws, nothing is logged
                ' for that instance. If Kill succeeds but the append fails, the same "Could not
                ' kill" box appears even though the process was ended.
                proc1.Kill()
                ' The screen line is printed before the log is opened. If the append then fails,
                ' this line is already on screen, followed by the failure box. The screen can
                ' therefore list a hit that the log does not hold.
                Console.WriteLine("Malicious process detected and terminated: searchsettings.exe")
                ' AppendText creates MalRun.log on the first hit of the run, and that creation is
                ' what later switches the summary to the "found" branch. Every block repeats this
                ' exact path expression, and all copies must stay identical to the one checked at
                ' the end, or hits would go to a file the final check never looks at.
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                ' The first log line repeats the console text word for word. Each entry in the log
                ' can therefore be matched to its line on screen by that text.
                SW.WriteLine("Malicious process detected and terminated: searchsettings.exe")
                ' Each entry is written as separate lines and ends with a blank separator line.
                ' This block writes three: name, category text, blank.
                SW.WriteLine("Intrusive Adware/Spyware - you need to scan for malware with one of our recommended products!")
                ' No timestamp or entry header is written. Entries from all blocks follow one
                ' another directly in block order, and each ends with its own blank line.
                SW.WriteLine("")
                ' Closing flushes the entry to disk and releases the file before the next block
                ' reopens it through the same shared field.
                SW.Close()
            Catch ex As Exception
                ' MsgBox shows a modal dialog, and the run waits for it to be dismissed before
                ' moving on. This happens once for each instance that fails.
                MsgBox("Could not kill searchsettings.exe")
            End Try
        Next proc1

        '                                       VIRUS

        Dim target18 As Process()
        ' Blocks that write a definition line produce four-line entries: name, definition,
        ' category, blank. One vistadrive hit appends 4 lines, and two running instances append 8.
        target18 = Process.GetProcessesByName("vistadrive")
        Dim proc18 As Process
        For Each proc18 In target18
            Try
                ' Kill and all four writes below share one Try. A vistadrive instance whose Kill
                ' throws therefore leaves nothing in the log, so a failed Kill never leaves a
                ' partial entry.
                proc18.Kill()
                Console.WriteLine("Malicious process detected and terminated: vistadrive.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: vistadrive.exe")
                ' The label is spelled "Defintion" here and in each block that writes it. Anything
                ' that searches or parses the log for this label must use the same spelling to
                ' find every such line.
                SW.WriteLine("Known Defintion: Win32.Mailer.Gen")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                ' The box text is fixed for this block and names no process ID. Two failing
                ' vistadrive instances therefore give two identical boxes, with nothing on them to
                ' tell the instances apart.
                MsgBox("Could not kill vistadrive.exe")
            End Try
        Next proc18

        '                                      TROJAN

        Dim target4 As Process()
        ' The category in the log comes only from the text written inside each block. The section
        ' headings above the blocks have no effect at run time.
        target4 = Process.GetProcessesByName("flashget")
        Dim proc4 As Process
        ' The array is a snapshot taken when GetProcessesByName ran. A flashget process started
        ' after that moment is not visited by this loop and keeps running. It is only caught if
        ' the program is run again.
        For Each proc4 In target4
            Try
                proc4.Kill()
                Console.WriteLine("Malicious process detected and terminated: flashget.exe")
                ' Each hit opens and closes the log once. A run with five hits spread over the
                ' blocks goes through five open-and-close cycles, and the footer at the end adds
                ' one more.
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: flashget.exe")
                SW.WriteLine("Known Defintion: W32/RBOT-AGZ WORM")
                SW.WriteLine("Trojan - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill flashget.exe")
            End Try
        Next proc4

        ' Every block declares its own array and loop variable because all blocks share one Sub. A
        ' new block needs names used by no other block, or it will not compile.
        Dim target7 As Process()
        ' Only the part of the file name before its last extension is compared. A process started
        ' from freezescreensaver.scr also has the name freezescreensaver and is killed here, yet
        ' both messages still say .exe, because that text is fixed in the strings.
        target7 = Process.GetProcessesByName("freezescreensaver")
        Dim proc7 As Process
        For Each proc7 In target7
            Try
                proc7.Kill()
                ' The console line shows only the process name. The category text in the lines
                ' below goes to the log alone, so the screen never shows what kind of hit this
                ' was.
                Console.WriteLine("Malicious process detected and terminated: freezescreensaver.exe")
                ' Blocks without a definition line write three-line entries, so entries in the log
                ' do not all have the same length.
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: freezescreensaver.exe")
                SW.WriteLine("Adware/Spyware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill freezescreensaver.exe")
            End Try
        Next proc7

        Dim target8 As Process()
        ' The whole name must match. This lookup finds rlvknlg, but not a longer name that merely
        ' begins with it, nor a shorter one that it contains.
        target8 = Process.GetProcessesByName("rlvknlg")
        Dim proc8 As Process
        For Each proc8 In target8
            Try
                proc8.Kill()
                Console.WriteLine("Malicious process detected and terminated: rlvknlg.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: rlvknlg.exe")
                SW.WriteLine("Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill rlvknlg.exe")
            End Try
        Next proc8

        Dim target10 As Process()
        target10 = Process.GetProcessesByName("oeaddon")
        Dim proc10 As Process
        For Each proc10 In target10
            Try
                proc10.Kill()
                Console.WriteLine("Malicious process detected and terminated: oeaddon.exe")
                ' An oeaddon hit appends three lines. Suppose searchsettings, vistadrive and
                ' oeaddon each had one running instance: the log would hold 3 + 4 + 3 = 10 lines
                ' after this block, in that order.
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: oeaddon.exe")
                SW.WriteLine("Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill oeaddon.exe")
            End Try
        Next proc10

        Dim target25 As Process()
        target25 = Process.GetProcessesByName("nnrun")
        Dim proc25 As Process
        For Each proc25 In target25
            Try
                proc25.Kill()
                Console.WriteLine("Malicious process detected and terminated: nnrun.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: nnrun.exe")
                ' The category line names three kinds joined by slashes. Like every category line,
                ' it is one fixed string, so the log shows it exactly as written here.
                SW.WriteLine("Spyware/Adware/Hijacker - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill nnrun.exe")
            End Try
        Next proc25

        Dim target28 As Process()
        ' Only the name is checked, not the folder the file was started from. Any process named
        ' exactly icon.exe is ended wherever it runs. Short common names such as manager, printer,
        ' proxy, bundle, cool and v6 are matched the same way.
        target28 = Process.GetProcessesByName("icon")
        Dim proc28 As Process
        For Each proc28 In target28
            Try
                proc28.Kill()
                Console.WriteLine("Malicious process detected and terminated: icon.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: icon.exe")
                SW.WriteLine("Intrusive Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                ' With several icon instances running, each one that fails shows its own box. The
                ' run can therefore stop for several dismissals within this single block before it
                ' moves on.
                MsgBox("Could not kill icon.exe")
            End Try
        Next proc28

        Dim target24 As Process()
        target24 = Process.GetProcessesByName("m3impipe")
        Dim proc24 As Process
        For Each proc24 In target24
            Try
                proc24.Kill()
                Console.WriteLine("Malicious process detected and terminated: m3impipe.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: m3impipe.exe")
                ' This category line is the same text as in several other blocks. In the log, only
                ' the first line of the entry tells these hits apart.
                SW.WriteLine("Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill m3impipe.exe")
            End Try
        Next proc24

        Dim target54 As Process()
        target54 = Process.GetProcessesByName("uaservice")
        Dim proc54 As Process
        For Each proc54 In target54
            Try
                proc54.Kill()
                Console.WriteLine("Malicious process detected and terminated: uaservice.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: uaservice.exe")
                ' The definition is a fixed string, written as it stands. Nothing in the program
                ' looks it up or checks it against the process that was killed.
                SW.WriteLine("Known Defintion: Trojan/Backdoor")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill uaservice.exe")
            End Try
        Next proc54

        Dim target65 As Process()
        target65 = Process.GetProcessesByName("pcs")
        Dim proc65 As Process
        For Each proc65 In target65
            Try
                proc65.Kill()
                Console.WriteLine("Malicious process detected and terminated: pcs.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: pcs.exe")
                ' Because there is no definition line, a pcs hit adds three lines. A search of the
                ' log for the "Known" label therefore misses this entry, even though the process
                ' was killed.
                SW.WriteLine("Intrusive Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill pcs.exe")
            End Try
        Next proc65

        Dim target76 As Process()
        target76 = Process.GetProcessesByName("winsys2")
        Dim proc76 As Process
        For Each proc76 In target76
            Try
                ' Kill can throw for a winsys2 instance that exited between the lookup and this
                ' call. The handler then shows the box, and nothing is logged for that instance.
                proc76.Kill()
                Console.WriteLine("Malicious process detected and terminated: winsys2.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: winsys2.exe")
                SW.WriteLine("Known Defintion: Rootkit.DialCall")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill winsys2.exe")
            End Try
        Next proc76

        Dim target45 As Process()
        ' tbps is the start of tbpssvc, which is looked up later. Because the whole name must
        ' match, a running tbpssvc process is not touched by this block.
        target45 = Process.GetProcessesByName("tbps")
        Dim proc45 As Process
        For Each proc45 In target45
            Try
                proc45.Kill()
                Console.WriteLine("Malicious process detected and terminated: tbps.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: tbps.exe")
                SW.WriteLine("Instrusive Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill tbps.exe")
            End Try
        Next proc45

        Dim target2 As Process()
        target2 = Process.GetProcessesByName("b2bupdate")
        Dim proc2 As Process
        For Each proc2 In target2
            Try
                proc2.Kill()
                Console.WriteLine("Malicious process detected and terminated: b2bupdate.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: b2bupdate.exe")
                ' This category begins "Instrusive", while other blocks write "Intrusive". The
                ' text is written as it stands, so grouping log lines by category has to allow for
                ' both spellings.
                SW.WriteLine("Instrusive Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill b2bupdate.exe")
            End Try
        Next proc2

        Dim target35 As Process()
        target35 = Process.GetProcessesByName("netsurf")
        Dim proc35 As Process
        ' When no netsurf process is running, the array is empty and the loop body never runs.
        ' This block then opens no log, prints nothing and shows no box.
        For Each proc35 In target35
            Try
                proc35.Kill()
                Console.WriteLine("Malicious process detected and terminated: netsurf.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: netsurf.exe")
                SW.WriteLine("Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill netsurf.exe")
            End Try
        Next proc35

        Dim target74 As Process()
        target74 = Process.GetProcessesByName("slsk")
        Dim proc74 As Process
        For Each proc74 In target74
            Try
                proc74.Kill()
                Console.WriteLine("Malicious process detected and terminated: slsk.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: slsk.exe")
                ' A slsk hit appends four lines. If it is the first hit of the run, this append
                ' also creates the log, giving a four-line file before any later block adds to it.
                SW.WriteLine("Known Defintion: Trojan.DllHost.EXPLOIT")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill slsk.exe")
            End Try
        Next proc74

        Dim target19 As Process()
        target19 = Process.GetProcessesByName("dssagent")
        Dim proc19 As Process
        For Each proc19 In target19
            Try
                ' The log line records that Kill returned without throwing. It does not record
                ' that dssagent has finished exiting, because nothing here waits for the exit.
                proc19.Kill()
                Console.WriteLine("Malicious process detected and terminated: dssagent.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: dssagent.exe")
                SW.WriteLine("Instrusive Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill dssagent.exe")
            End Try
        Next proc19

        Dim target12 As Process()
        target12 = Process.GetProcessesByName("partygaming")
        Dim proc12 As Process
        ' Instances are handled in the order the lookup returns them, and nothing sorts them. With
        ' several partygaming matches, the order of their identical entries carries no meaning.
        For Each proc12 In target12
            Try
                proc12.Kill()
                Console.WriteLine("Malicious process detected and terminated: partygaming.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: partygaming.exe")
                SW.WriteLine("Instrusive Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill partygaming.exe")
            End Try
        Next proc12

        Dim target41 As Process()
        target41 = Process.GetProcessesByName("safeshare")
        Dim proc41 As Process
        For Each proc41 In target41
            Try
                proc41.Kill()
                Console.WriteLine("Malicious process detected and terminated: safeshare.exe")
                ' SW gets a new writer here. The writer from the previous hit was closed inside
                ' its own block, so no open writer is carried from one block to the next.
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: safeshare.exe")
                SW.WriteLine("Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill safeshare.exe")
            End Try
        Next proc41

        Dim target26 As Process()
        ' sbinst and sbtv, checked next, share a prefix but are separate full names with separate
        ' lookups. When both are running, each block kills only its own process and writes its own
        ' entry.
        target26 = Process.GetProcessesByName("sbinst")
        Dim proc26 As Process
        For Each proc26 In target26
            Try
                proc26.Kill()
                Console.WriteLine("Malicious process detected and terminated: sbinst.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: sbinst.exe")
                SW.WriteLine("Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill sbinst.exe")
            End Try
        Next proc26

        Dim target27 As Process()
        target27 = Process.GetProcessesByName("sbtv")
        Dim proc27 As Process
        For Each proc27 In target27
            Try
                proc27.Kill()
                Console.WriteLine("Malicious process detected and terminated: sbtv.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: sbtv.exe")
                SW.WriteLine("Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill sbtv.exe")
            End Try
        Next proc27

        Dim target39 As Process()
        target39 = Process.GetProcessesByName("stillmnt")
        Dim proc39 As Process
        For Each proc39 In target39
            Try
                proc39.Kill()
                Console.WriteLine("Malicious process detected and terminated: stillmnt.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: stillmnt.exe")
                ' A definition line can precede any category. Here it sits above an adware
                ' category, so the presence of a "Known" line does not mean the entry's category
                ' is Virus.
                SW.WriteLine("Known Defintion: WKCYYQ")
                SW.WriteLine("Instrusive Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill stillmnt.exe")
            End Try
        Next proc39

        Dim target46 As Process()
        ' This full name is distinct from tbps above. With both running, the tbps block ends only
        ' tbps and this block ends only tbpssvc, so each one's entry appears in its own place in
        ' the log.
        target46 = Process.GetProcessesByName("tbpssvc")
        Dim proc46 As Process
        For Each proc46 In target46
            Try
                proc46.Kill()
                Console.WriteLine("Malicious process detected and terminated: tbpssvc.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: tbpssvc.exe")
                SW.WriteLine("Instrusive Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill tbpssvc.exe")
            End Try
        Next proc46

        Dim target57 As Process()
        target57 = Process.GetProcessesByName("uss")
        Dim proc57 As Process
        For Each proc57 In target57
            Try
                proc57.Kill()
                Console.WriteLine("Malicious process detected and terminated: uss.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: uss.exe")
                ' "Trojan/Spyware" is used by no other block, so this category line alone
                ' identifies a uss entry in the log.
                SW.WriteLine("Trojan/Spyware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill uss.exe")
            End Try
        Next proc57

        Dim target66 As Process()
        target66 = Process.GetProcessesByName("zbsrv")
        Dim proc66 As Process
        For Each proc66 In target66
            Try
                ' Kill ends only the matched zbsrv process itself. Processes it started keep
                ' running unless their own names are matched by a lookup somewhere in this run.
                proc66.Kill()
                Console.WriteLine("Malicious process detected and terminated: zbsrv.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: zbsrv.exe")
                SW.WriteLine("Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill zbsrv.exe")
            End Try
        Next proc66

        '                                    WORM

        Dim target50 As Process()
        target50 = Process.GetProcessesByName("qxchost")
        Dim proc50 As Process
        ' Each qxchost instance is handled fully, with kill, console line and log entry, before
        ' the next one. Entries for several instances therefore sit next to each other in the log.
        For Each proc50 In target50
            Try
                proc50.Kill()
                Console.WriteLine("Malicious process detected and terminated: qxchost.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: qxchost.exe")
                SW.WriteLine("Known Defintion: W32/Spybot.worm!35700bf5")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill qxchost.exe")
            End Try
        Next proc50

        Dim target52 As Process()
        ' The digits are compared as characters in the full name. The lookup finds qwerty12, but
        ' not qwerty1 or qwerty123.
        target52 = Process.GetProcessesByName("qwerty12")
        Dim proc52 As Process
        For Each proc52 In target52
            Try
                proc52.Kill()
                Console.WriteLine("Malicious process detected and terminated: qwerty12.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: qwerty12.exe")
                SW.WriteLine("Known Defintion: Win32/Abetear.B")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill qwerty12.exe")
            End Try
        Next proc52

        '                                        ADWARE

        Dim target42 As Process()
        target42 = Process.GetProcessesByName("semanticinsight")
        Dim proc42 As Process
        For Each proc42 In target42
            Try
                proc42.Kill()
                ' The console line comes from Console.WriteLine and does not depend on the log. If
                ' opening the log fails, the screen still shows the hit, so the screen can list
                ' more hits than the log holds.
                Console.WriteLine("Malicious process detected and terminated: semanticinsight.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: semanticinsight.exe")
                SW.WriteLine("Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill semanticinsight.exe")
            End Try
        Next proc42

        Dim target43 As Process()
        ' seekmo and seekeen, looked up next, share only their first four letters. Each lookup
        ' matches its own full name and never the other one.
        target43 = Process.GetProcessesByName("seekmo")
        Dim proc43 As Process
        For Each proc43 In target43
            Try
                proc43.Kill()
                Console.WriteLine("Malicious process detected and terminated: seekmo.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: seekmo.exe")
                SW.WriteLine("Instrusive Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill seekmo.exe")
            End Try
        Next proc43

        Dim target44 As Process()
        target44 = Process.GetProcessesByName("seekeen")
        Dim proc44 As Process
        For Each proc44 In target44
            Try
                proc44.Kill()
                Console.WriteLine("Malicious process detected and terminated: seekeen.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: seekeen.exe")
                ' Of these two blocks, only seekeen writes a definition line. Its entry is four
                ' lines long, while the seekmo entry above is three.
                SW.WriteLine("Known Defintion: Trojan.Seekeen.Process")
                SW.WriteLine("Instrusive Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill seekeen.exe")
            End Try
        Next proc44

        Dim target32 As Process()
        target32 = Process.GetProcessesByName("nvctrl")
        Dim proc32 As Process
        For Each proc32 In target32
            Try
                proc32.Kill()
                Console.WriteLine("Malicious process detected and terminated: nvctrl.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: nvctrl.exe")
                ' This entry has the Virus category but no definition line. It is three lines
                ' long, unlike the four-line Virus entries that most other blocks write.
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill nvctrl.exe")
            End Try
        Next proc32

        Dim target30 As Process()
        target30 = Process.GetProcessesByName("nusrmgr")
        Dim proc30 As Process
        For Each proc30 In target30
            Try
                ' If the account running this program has no right to end nusrmgr, for example
                ' because the process belongs to the system or another user, Kill throws. The box
                ' below then appears, and no entry is logged.
                proc30.Kill()
                Console.WriteLine("Malicious process detected and terminated: nusrmgr.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: nusrmgr.exe")
                SW.WriteLine("Known Defintion: FakeAlert-T")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill nusrmgr.exe")
            End Try
        Next proc30

        Dim target29 As Process()
        ' ntsrv and ntft, checked next, both start with "nt". The full-name rule keeps them apart,
        ' and neither lookup matches a process whose name merely contains these letters.
        target29 = Process.GetProcessesByName("ntsrv")
        Dim proc29 As Process
        For Each proc29 In target29
            Try
                proc29.Kill()
                Console.WriteLine("Malicious process detected and terminated: ntsrv.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: ntsrv.exe")
                SW.WriteLine("Known Defintion: SERVU-O.Trojan")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill ntsrv.exe")
            End Try
        Next proc29

        Dim target31 As Process()
        target31 = Process.GetProcessesByName("ntft")
        Dim proc31 As Process
        For Each proc31 In target31
            Try
                proc31.Kill()
                Console.WriteLine("Malicious process detected and terminated: ntft.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: ntft.exe")
                SW.WriteLine("Known Defintion: Rogue.WinAntiVirusPro")
                SW.WriteLine("Instrusive Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill ntft.exe")
            End Try
        Next proc31

        Dim target48 As Process()
        target48 = Process.GetProcessesByName("topsearch")
        Dim proc48 As Process
        For Each proc48 In target48
            Try
                proc48.Kill()
                Console.WriteLine("Malicious process detected and terminated: topsearch.exe")
                ' File.AppendText writes UTF-8 text. The log entry lines are plain ASCII, so
                ' Notepad shows them as written whatever encoding it assumes.
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: topsearch.exe")
                SW.WriteLine("Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                ' A topsearch failure shows its box while the console already holds the lines of
                ' any earlier hits. The scan stays at this block until the box is closed, and no
                ' later block runs before that.
                MsgBox("Could not kill topsearch.exe")
            End Try
        Next proc48

        '                                       KEYLOGGER

        Dim target14 As Process()
        target14 = Process.GetProcessesByName("retadpu72")
        Dim proc14 As Process
        For Each proc14 In target14
            Try
                proc14.Kill()
                Console.WriteLine("Malicious process detected and terminated: retadpu72.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: retadpu72.exe")
                SW.WriteLine("Known Defintion: Win32/Matcash.AH")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill retadpu72.exe")
            End Try
        Next proc14

        Dim target6 As Process()
        ' retadpu72 and retadpu11 write the same definition and category lines. In the log their
        ' entries differ only in the first line, which carries the process name.
        target6 = Process.GetProcessesByName("retadpu11")
        Dim proc6 As Process
        For Each proc6 In target6
            Try
                proc6.Kill()
                Console.WriteLine("Malicious process detected and terminated: retadpu11.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: retadpu11.exe")
                SW.WriteLine("Known Defintion: Win32/Matcash.AH")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill retadpu11.exe")
            End Try
        Next proc6

        Dim target5 As Process()
        ' regscan and registrydefender both begin with "reg" but are separate lookups of full
        ' names. Neither lookup finds the other's process.
        target5 = Process.GetProcessesByName("regscan")
        Dim proc5 As Process
        For Each proc5 In target5
            Try
                proc5.Kill()
                Console.WriteLine("Malicious process detected and terminated: regscan.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: regscan.exe")
                SW.WriteLine("Known Defintion: W32/Rbot-HA")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill regscan.exe")
            End Try
        Next proc5

        Dim target4444 As Process()
        target4444 = Process.GetProcessesByName("registrydefender")
        Dim proc4444 As Process
        For Each proc4444 In target4444
            Try
                proc4444.Kill()
                Console.WriteLine("Malicious process detected and terminated: registrydefender.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: registrydefender.exe")
                ' This block spells the category "Intrusive", like searchsettings and icon, and
                ' unlike the blocks that write "Instrusive". Searches for either spelling alone
                ' will not find all intrusive entries.
                SW.WriteLine("Intrusive Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill registrydefender.exe")
            End Try
        Next proc4444

        '                               TROJAN/SPYWARE

        Dim target3 As Process()
        ' The underscore is an ordinary character in the compared name. Only a process named
        ' reader_s matches; readers and reader-s do not.
        target3 = Process.GetProcessesByName("reader_s")
        Dim proc3 As Process
        For Each proc3 In target3
            Try
                proc3.Kill()
                Console.WriteLine("Malicious process detected and terminated: reader_s.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: reader_s.exe")
                SW.WriteLine("Intrusive Spyware/Trojan - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill reader_s.exe")
            End Try
        Next proc3

        Dim target16 As Process()
        target16 = Process.GetProcessesByName("redistributor")
        Dim proc16 As Process
        For Each proc16 In target16
            Try
                proc16.Kill()
                Console.WriteLine("Malicious process detected and terminated: redistributor.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: redistributor.exe")
                ' The definition and category lines are separate fixed strings. This entry pairs a
                ' downloader definition with the Virus category, and neither line is derived from
                ' the other.
                SW.WriteLine("Known Defintion: Trojan Downloader Drev A")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill redistributor.exe")
            End Try
        Next proc16

        Dim target9 As Process()
        target9 = Process.GetProcessesByName("ramsaverpro")
        Dim proc9 As Process
        For Each proc9 In target9
            Try
                proc9.Kill()
                ' Each SW.WriteLine ends its text with the writer's newline, which is CRLF on
                ' Windows by default. Every log line, including the blank separators, therefore
                ' ends the same way.
                Console.WriteLine("Malicious process detected and terminated: ramsaverpro.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: ramsaverpro.exe")
                SW.WriteLine("Intrusive Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill ramsaverpro.exe")
            End Try
        Next proc9

        Dim target33 As Process()
        target33 = Process.GetProcessesByName("pvmodule")
        Dim proc33 As Process
        For Each proc33 In target33
            Try
                ' With two pvmodule processes running, this block appends two four-line entries,
                ' eight lines in all, and prints two console lines.
                proc33.Kill()
                Console.WriteLine("Malicious process detected and terminated: pvmodule.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: pvmodule.exe")
                SW.WriteLine("Known Defintion: Trojan Downloader Agent.alb")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill pvmodule.exe")
            End Try
        Next proc33

        '                                IRRELEVANT/UNRANKED    

        Dim target11 As Process()
        ' The heading above sets this block apart in the source only. Its entry has the same
        ' three-line shape as the spyware blocks, with an intrusive-adware category.
        target11 = Process.GetProcessesByName("afinding")
        Dim proc11 As Process
        For Each proc11 In target11
            Try
                proc11.Kill()
                Console.WriteLine("Malicious process detected and terminated: afinding.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: afinding.exe")
                SW.WriteLine("Intrusive Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill afinding.exe")
            End Try
        Next proc11

        '                                   ADWARE

        Dim target42941 As Process()
        target42941 = Process.GetProcessesByName("actalert")
        Dim proc42941 As Process
        For Each proc42941 In target42941
            Try
                ' Nothing records which block or how many blocks have hit so far. The only state
                ' carried forward is the log file on disk, whose mere existence later decides the
                ' summary.
                proc42941.Kill()
                Console.WriteLine("Malicious process detected and terminated: actalert.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: actalert.exe")
                SW.WriteLine("Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill actalert.exe")
            End Try
        Next proc42941

        '                             TROJAN/ADWARE/KEY (Tetradish Hijacker, Adware, Key)

        Dim target55 As Process()
        target55 = Process.GetProcessesByName("proxy")
        Dim proc55 As Process
        For Each proc55 In target55
            Try
                proc55.Kill()
                Console.WriteLine("Malicious process detected and terminated: proxy.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: proxy.exe")
                SW.WriteLine("Known Defintion: LSASS.Exploit.Child")
                ' A proxy entry pairs a definition line with an adware category, four lines in
                ' all. Its category alone does not mark it as one of the Virus entries.
                SW.WriteLine("Intrusive Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill proxy.exe")
            End Try
        Next proc55

        '                                  TROJAN/KEY (Private Rbot)

        Dim target491 As Process()
        ' The name private is looked up again further down. This first lookup handles whatever is
        ' running at this point, and its entries give Win32.Rbot as the definition.
        target491 = Process.GetProcessesByName("private")
        Dim proc491 As Process
        For Each proc491 In target491
            Try
                proc491.Kill()
                Console.WriteLine("Malicious process detected and terminated: private.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: private.exe")
                SW.WriteLine("Known Defintion: Win32.Rbot")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill private.exe")
            End Try
        Next proc491

        '                                TROJAN/WORM (Printer)

        Dim target49 As Process()
        target49 = Process.GetProcessesByName("printer")
        Dim proc49 As Process
        For Each proc49 In target49
            Try
                proc49.Kill()
                Console.WriteLine("Malicious process detected and terminated: printer.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: printer.exe")
                ' A printer hit writes four lines with the Virus category. This entry has the same
                ' shape as most definition entries, so only its first two lines set it apart.
                SW.WriteLine("Known Defintion: TROJ_KILLAV.LG")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill printer.exe")
            End Try
        Next proc49

        '                             BLANK DEFINITION ADWARE

        Dim target70 As Process()
        target70 = Process.GetProcessesByName("precisiontime")
        Dim proc70 As Process
        For Each proc70 In target70
            Try
                proc70.Kill()
                Console.WriteLine("Malicious process detected and terminated: precisiontime.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: precisiontime.exe")
                ' The label is written with nothing after it, so the entry still has four lines
                ' and its second line holds only the label.
                SW.WriteLine("Known Defintion: ")
                SW.WriteLine("Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill precisiontime.exe")
            End Try
        Next proc70

        Dim target64 As Process()
        ' The digits are part of the compared name. A process named just pokapoka, without the 79,
        ' is not matched here.
        target64 = Process.GetProcessesByName("pokapoka79")
        Dim proc64 As Process
        For Each proc64 In target64
            Try
                proc64.Kill()
                Console.WriteLine("Malicious process detected and terminated: pokapoka79.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: pokapoka79.exe")
                SW.WriteLine("Known Defintion: Trojan.EliteBar")
                SW.WriteLine("Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill pokapoka79.exe")
            End Try
        Next proc64

        Dim target23 As Process()
        target23 = Process.GetProcessesByName("manager")
        Dim proc23 As Process
        For Each proc23 In target23
            Try
                ' If an unrelated manager process is running, it is ended just like a listed one.
                ' Its entry and console line are the same as for any other hit.
                proc23.Kill()
                Console.WriteLine("Malicious process detected and terminated: manager.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: manager.exe")
                SW.WriteLine("Known Defintion: ")
                SW.WriteLine("Intrusive Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill manager.exe")
            End Try
        Next proc23

        '               TROJAN BLANK DEFINITION
        Dim target63 As Process()
        target63 = Process.GetProcessesByName("pmsngr")
        Dim proc63 As Process
        For Each proc63 In target63
            Try
                proc63.Kill()
                Console.WriteLine("Malicious process detected and terminated: pmsngr.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: pmsngr.exe")
                SW.WriteLine("Known Defintion: Trojan.eCodec")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill pmsngr.exe")
            End Try
        Next proc63

        Dim target15 As Process()
        ' pmmon writes the same definition and category as pmsngr above. When both are running,
        ' their log entries differ only in the first line.
        target15 = Process.GetProcessesByName("pmmon")
        Dim proc15 As Process
        For Each proc15 In target15
            Try
                proc15.Kill()
                Console.WriteLine("Malicious process detected and terminated: pmmon.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: pmmon.exe")
                SW.WriteLine("Known Defintion: Trojan.eCodec")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill pmmon.exe")
            End Try
        Next proc15

        '                       TROJAN BLANK DEFINITION ADWARE

        Dim target40 As Process()
        target40 = Process.GetProcessesByName("stopthepop")
        Dim proc40 As Process
        For Each proc40 In target40
            Try
                ' Each block's lookup runs only when control reaches it. A stopthepop process
                ' started while earlier blocks were still running is found here as long as it is
                ' running by the time of this lookup.
                proc40.Kill()
                Console.WriteLine("Malicious process detected and terminated: stopthepop.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: stopthepop.exe")
                SW.WriteLine("Known Defintion: Trojan.ABC123.EXPLOIT")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill stopthepop.exe")
            End Try
        Next proc40

        '           TROJAN/ADWARE

        Dim target1437 As Process()
        target1437 = Process.GetProcessesByName("p2pnetworking")
        Dim proc1437 As Process
        For Each proc1437 In target1437
            Try
                proc1437.Kill()
                Console.WriteLine("Malicious process detected and terminated: p2pnetworking.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: p2pnetworking.exe")
                ' The definition strings are not consistent in case across blocks, for example w32
                ' here and W32 elsewhere. Log searches that rely on them should ignore case.
                SW.WriteLine("Known Defintion: w32/Rbot-AFL")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill p2pnetworking.exe")
            End Try
        Next proc1437

        Dim target47 As Process()
        target47 = Process.GetProcessesByName("sysdxvid")
        Dim proc47 As Process
        For Each proc47 In target47
            Try
                ' A sysdxvid hit that fails at the append step still leaves the process ended. The
                ' box then says "Could not kill", and the screen shows the hit that the log lacks.
                proc47.Kill()
                Console.WriteLine("Malicious process detected and terminated: sysdxvid.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: sysdxvid.exe")
                SW.WriteLine("Known Defintion: Troj/Dluca-S")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill sysdxvid.exe")
            End Try
        Next proc47

        '                 TROJAN

        Dim target38 As Process()
        target38 = Process.GetProcessesByName("ghynf")
        Dim proc38 As Process
        For Each proc38 In target38
            Try
                proc38.Kill()
                Console.WriteLine("Malicious process detected and terminated: ghynf.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: ghynf.exe")
                ' For one ghynf instance the log grows by four lines. If that is the only hit of
                ' the run, the final file holds those four lines plus the six footer lines, ten in
                ' all.
                SW.WriteLine("Known Defintion: Trojan.Dropper-Payload")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill ghynf.exe")
            End Try
        Next proc38

        Dim target25836 As Process()
        target25836 = Process.GetProcessesByName("bearflix")
        Dim proc25836 As Process
        For Each proc25836 In target25836
            Try
                ' Process.Kill makes no exception for the current session or user. A bearflix
                ' process from another user on the same machine is found as well, and its Kill
                ' then depends on this program's rights.
                proc25836.Kill()
                Console.WriteLine("Malicious process detected and terminated: bearflix.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: bearflix.exe")
                SW.WriteLine("Known Defintion: Trojan.AdClicker")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill bearflix.exe")
            End Try
        Next proc25836

        '                TROJAN BLANK DEFINITION SPYWARE

        Dim target34 As Process()
        target34 = Process.GetProcessesByName("nobicyt")
        Dim proc34 As Process
        For Each proc34 In target34
            Try
                proc34.Kill()
                Console.WriteLine("Malicious process detected and terminated: nobicyt.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: nobicyt.exe")
                SW.WriteLine("Known Defintion: Mal/Agent-I")
                ' This entry has a definition line and an intrusive-adware category. Its shape is
                ' the same as the proxy and ntft entries.
                SW.WriteLine("Intrusive Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill nobicyt.exe")
            End Try
        Next proc34

        '               SPYWARE BLANK DEFINITION  
        Dim target22 As Process()
        ' ers_startupmon and mav_startupmon, checked later, share the ending "_startupmon". Each
        ' lookup needs the whole name, so neither block kills the other's process.
        target22 = Process.GetProcessesByName("ers_startupmon")
        Dim proc22 As Process
        For Each proc22 In target22
            Try
                proc22.Kill()
                Console.WriteLine("Malicious process detected and terminated: ers_startupmon.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: ers_startupmon.exe")
                ' This entry has an empty definition and the Virus category. It reads like the
                ' other Virus entries, except that nothing follows the label.
                SW.WriteLine("Known Defintion: ")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill ers_startupmon.exe")
            End Try
        Next proc22

        '                 WORM BLANK DEFINITION

        Dim target7424 As Process()
        target7424 = Process.GetProcessesByName("cool")
        Dim proc7424 As Process
        For Each proc7424 In target7424
            Try
                ' A cool process found here is ended immediately; it is not asked to close.
                ' Unsaved work in a program of that name would be lost.
                proc7424.Kill()
                Console.WriteLine("Malicious process detected and terminated: cool.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: cool.exe")
                SW.WriteLine("Known Defintion: Worm.DONK.B")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill cool.exe")
            End Try
        Next proc7424

        '               ADWARE/HIJACKER

        Dim target79 As Process()
        ' winstall, winav, winpop, winsys2 and winupdates are separate full names. No lookup here
        ' treats "win" as a prefix, so each block ends only its own exact name.
        target79 = Process.GetProcessesByName("winstall")
        Dim proc79 As Process
        For Each proc79 In target79
            Try
                proc79.Kill()
                Console.WriteLine("Malicious process detected and terminated: winstall.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: winstall.exe")
                SW.WriteLine("Known Defintion: W32/Spybot-CY")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill winstall.exe")
            End Try
        Next proc79

        '                ADWARE/HIJACKER/SPECIAL

        Dim target3369 As Process()
        ' The hyphen is compared literally. block_checker or blockchecker would not match.
        target3369 = Process.GetProcessesByName("block-checker")
        Dim proc3369 As Process
        For Each proc3369 In target3369
            Try
                proc3369.Kill()
                Console.WriteLine("Malicious process detected and terminated: block-checker.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: block-checker.exe")
                SW.WriteLine("Known Defintion: ")
                SW.WriteLine("Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill block-checker.exe")
            End Try
        Next proc3369

        '                 WORM/TROJAN BLANK DEFINITION ADWARE

        Dim target77 As Process()
        target77 = Process.GetProcessesByName("winav")
        Dim proc77 As Process
        For Each proc77 In target77
            Try
                proc77.Kill()
                Console.WriteLine("Malicious process detected and terminated: winav.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: winav.exe")
                ' If winav and winstall both hit in one run, the two entries each have four lines
                ' with the Virus category. The log order follows the blocks: winstall first, then
                ' winav.
                SW.WriteLine("Known Defintion: Win32.WinSoftware.WinAntiVirus")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill winav.exe")
            End Try
        Next proc77

        '                SPYWARE BLANK DEFINITION

        Dim target68 As Process()
        target68 = Process.GetProcessesByName("personalweb")
        Dim proc68 As Process
        For Each proc68 In target68
            Try
                proc68.Kill()
                Console.WriteLine("Malicious process detected and terminated: personalweb.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: personalweb.exe")
                ' An empty definition still ends in a space after the colon, because the string
                ' written is "Known Defintion: " exactly. Tools that trim lines see only the
                ' label.
                SW.WriteLine("Known Defintion: ")
                SW.WriteLine("Intrusive Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill personalweb.exe")
            End Try
        Next proc68

        '                VIRUS BLANK DEFINITION

        Dim target2412 As Process()
        target2412 = Process.GetProcessesByName("isnotify")
        Dim proc2412 As Process
        For Each proc2412 In target2412
            Try
                proc2412.Kill()
                Console.WriteLine("Malicious process detected and terminated: isnotify.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: isnotify.exe")
                ' This entry has the same empty definition and Virus category as ers_startupmon.
                ' Apart from the first line, the two entries are identical.
                SW.WriteLine("Known Defintion: ")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill isnotify.exe")
            End Try
        Next proc2412

        '              WORM/TROJAN

        Dim target12124 As Process()
        target12124 = Process.GetProcessesByName("pasmon")
        Dim proc12124 As Process
        For Each proc12124 In target12124
            Try
                proc12124.Kill()
                Console.WriteLine("Malicious process detected and terminated: pasmon.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: pasmon.exe")
                ' The definition text here names a product rather than a malware family, yet it
                ' goes into the same label line. Nothing checks what the string says.
                SW.WriteLine("Known Defintion: ErrorSafe Free")
                SW.WriteLine("Intrusive Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill pasmon.exe")
            End Try
        Next proc12124

        '              WORM/TROJAN

        Dim target1321 As Process()
        target1321 = Process.GetProcessesByName("n9nyb")
        Dim proc1321 As Process
        For Each proc1321 In target1321
            Try
                proc1321.Kill()
                Console.WriteLine("Malicious process detected and terminated: n9nyb.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: n9nyb.exe")
                ' An n9nyb instance whose Kill succeeds but whose append fails is the one case
                ' where the screen shows a hit, the box says "Could not kill" and the log has no
                ' entry for it.
                SW.WriteLine("Known Defintion: Trojan.Win32.Runner.J")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill n9nyb.exe")
            End Try
        Next proc1321

        '             IRRELEVANT/ADWARE

        Dim target53 As Process()
        ' The dollar signs have no special meaning to GetProcessesByName; the name is compared
        ' literally, character for character.
        target53 = Process.GetProcessesByName("$sys$drmserver")
        Dim proc53 As Process
        For Each proc53 In target53
            Try
                proc53.Kill()
                Console.WriteLine("Malicious process detected and terminated: $sys$drmserver.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: $sys$drmserver.exe")
                SW.WriteLine("Known Defintion: Sony.Rootkit-DRM")
                SW.WriteLine("Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                ' The box text is a plain string literal, so the dollar signs show as written. A
                ' Visual Basic string without the $ prefix does no substitution.
                MsgBox("Could not kill $sys$drmserver.exe")
            End Try
        Next proc53

        Dim target51 As Process()
        ' icthis and icmntr share "ic" with the earlier icon lookup. Each is its own full name,
        ' and no one of these three lookups matches the others.
        target51 = Process.GetProcessesByName("icthis")
        Dim proc51 As Process
        For Each proc51 In target51
            Try
                proc51.Kill()
                Console.WriteLine("Malicious process detected and terminated: icthis.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: icthis.exe")
                SW.WriteLine("Known Defintion: Trojan.Zlob")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill icthis.exe")
            End Try
        Next proc51

        Dim target69 As Process()
        target69 = Process.GetProcessesByName("icmntr")
        Dim proc69 As Process
        For Each proc69 In target69
            Try
                proc69.Kill()
                Console.WriteLine("Malicious process detected and terminated: icmntr.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: icmntr.exe")
                SW.WriteLine("Known Defintion: Troj/Zlobmi-C")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill icmntr.exe")
            End Try
        Next proc69

        '            TROJAN/ADWARE

        Dim target9753 As Process()
        target9753 = Process.GetProcessesByName("bundle")
        Dim proc9753 As Process
        For Each proc9753 In target9753
            Try
                ' bundle is a short common name. Any process by that name is ended here, and its
                ' entry is the same four lines as for a listed one.
                proc9753.Kill()
                Console.WriteLine("Malicious process detected and terminated: bundle.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: bundle.exe")
                SW.WriteLine("Known Defintion: Adware.ShopAtHome")
                SW.WriteLine("Intrusive Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill bundle.exe")
            End Try
        Next proc9753

        '           ADWARE

        Dim target3005 As Process()
        target3005 = Process.GetProcessesByName("dc6cw")
        Dim proc3005 As Process
        For Each proc3005 In target3005
            Try
                proc3005.Kill()
                Console.WriteLine("Malicious process detected and terminated: dc6cw.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: dc6cw.exe")
                ' Like each definition block, a dc6cw hit appends four lines. With a second
                ' instance the block appends another identical four, and the screen shows the same
                ' line twice.
                SW.WriteLine("Known Defintion: Rogue.DriveCleaner2006")
                SW.WriteLine("Intrusive Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill dc6cw.exe")
            End Try
        Next proc3005

        Dim target36 As Process()
        target36 = Process.GetProcessesByName("macidwe")
        Dim proc36 As Process
        For Each proc36 In target36
            Try
                proc36.Kill()
                Console.WriteLine("Malicious process detected and terminated: macidwe.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: macidwe.exe")
                ' The definition string has no dots or slashes, unlike most others. It is written
                ' as it stands.
                SW.WriteLine("Known Defintion: MalwareAlarm")
                SW.WriteLine("Intrusive Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill macidwe.exe")
            End Try
        Next proc36

        Dim target6613 As Process()
        target6613 = Process.GetProcessesByName("bargains")
        Dim proc6613 As Process
        For Each proc6613 In target6613
            Try
                proc6613.Kill()
                Console.WriteLine("Malicious process detected and terminated: bargains.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: bargains.exe")
                ' A bargains hit writes a definition and a plain Spyware/Adware category, four
                ' lines in all.
                SW.WriteLine("Known Defintion: BargainBuddy")
                SW.WriteLine("Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill bargains.exe")
            End Try
        Next proc6613

        '                  TROJAN

        Dim target12634 As Process()
        target12634 = Process.GetProcessesByName("uwasers")
        Dim proc12634 As Process
        For Each proc12634 In target12634
            Try
                proc12634.Kill()
                Console.WriteLine("Malicious process detected and terminated: uwasers.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: uwasers.exe")
                ' After the uwasers block the log may have grown by any number of whole entries.
                ' It only ever grows, because nothing in the run truncates or rewrites it.
                SW.WriteLine("Known Defintion: Rogue.ErrorSafe")
                SW.WriteLine("Intrusive Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill uwasers.exe")
            End Try
        Next proc12634

        '                     TROJAN BLANK DEFINITION ADWARE

        Dim target621236 As Process()
        ' The two-character name still has to match in full, so v6 does not find v60 or av6.
        target621236 = Process.GetProcessesByName("v6")
        Dim proc621236 As Process
        For Each proc621236 In target621236
            Try
                proc621236.Kill()
                Console.WriteLine("Malicious process detected and terminated: v6.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: v6.exe")
                SW.WriteLine("Known Defintion: Trojan/Agent-ECM")
                SW.WriteLine("Intrusive Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill v6.exe")
            End Try
        Next proc621236

        '                    ADWARE/SPYWARE

        Dim target34832 As Process()
        target34832 = Process.GetProcessesByName("webrebates")
        Dim proc34832 As Process
        For Each proc34832 In target34832
            Try
                ' Entries from later blocks appear below those of earlier blocks. A webrebates
                ' entry therefore always comes after any uwasers entry from the same run.
                proc34832.Kill()
                Console.WriteLine("Malicious process detected and terminated: webrebates.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: webrebates.exe")
                SW.WriteLine("Known Defintion: Win32.Agent.bf")
                SW.WriteLine("Intrusive Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill webrebates.exe")
            End Try
        Next proc34832

        '                     ADWARE/SPYWARE BLANK DEFINITION

        Dim target86 As Process()
        ' The space is part of the process name. A file named "weatherstudio desktop.exe" runs
        ' with the process name "weatherstudio desktop", which is the string passed here.
        target86 = Process.GetProcessesByName("weatherstudio desktop")
        Dim proc86 As Process
        For Each proc86 In target86
            Try
                proc86.Kill()
                ' The messages add .exe after the name with its space, so the console shows
                ' "weatherstudio desktop.exe". It shows this whatever the file was actually
                ' called, as long as its name without the extension matches.
                Console.WriteLine("Malicious process detected and terminated: weatherstudio desktop.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: weatherstudio desktop.exe")
                SW.WriteLine("Known Defintion: Spyware.WeatherStudioDesktop-TBR")
                SW.WriteLine("Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill weatherstudio desktop.exe")
            End Try
        Next proc86

        Dim target100 As Process()
        ' webbuying and webrebates share "web" but are separate full names. Neither lookup finds
        ' the other's process.
        target100 = Process.GetProcessesByName("webbuying")
        Dim proc100 As Process
        For Each proc100 In target100
            Try
                proc100.Kill()
                Console.WriteLine("Malicious process detected and terminated: webbuying.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: webbuying.exe")
                SW.WriteLine("Known Defintion: Adware.WebBuying")
                SW.WriteLine("Intrusive Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill webbuying.exe")
            End Try
        Next proc100

        '               SPYWARE

        Dim target96 As Process()
        ' weatherontray and weatherstudio desktop both start with "weather" but are looked up by
        ' full name only. Each block ends just its own process.
        target96 = Process.GetProcessesByName("weatherontray")
        Dim proc96 As Process
        For Each proc96 In target96
            Try
                proc96.Kill()
                Console.WriteLine("Malicious process detected and terminated: weatherontray.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: weatherontray.exe")
                SW.WriteLine("Known Defintion: Spyware.Hotbar-Weather")
                SW.WriteLine("Intrusive Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill weatherontray.exe")
            End Try
        Next proc96

        '                     SPYWARE/TROJAN - Instrusive

        Dim target58 As Process()
        ' mav_startupmon shares its ending with ers_startupmon above. This lookup needs the whole
        ' name, so only a process called mav_startupmon is ended here.
        target58 = Process.GetProcessesByName("mav_startupmon")
        Dim proc58 As Process
        For Each proc58 In target58
            Try
                proc58.Kill()
                Console.WriteLine("Malicious process detected and terminated: mav_startupmon.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: mav_startupmon.exe")
                SW.WriteLine("Known Defintion: Trojan.WinAntiVirus")
                SW.WriteLine("Intrusive Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill mav_startupmon.exe")
            End Try
        Next proc58

        Dim target77611 As Process()
        target77611 = Process.GetProcessesByName("winpop")
        Dim proc77611 As Process
        For Each proc77611 In target77611
            Try
                proc77611.Kill()
                Console.WriteLine("Malicious process detected and terminated: winpop.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: winpop.exe")
                ' A winpop hit writes a definition with the Virus category. Its entry is four
                ' lines long.
                SW.WriteLine("Known Defintion: Troj/Updatr-D")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill winpop.exe")
            End Try
        Next proc77611

        '                ADWARE/SPYWARE

        Dim target12182 As Process()
        ' With several cxtpls instances running, each one that is killed and logged adds four
        ' lines. Each one that fails adds nothing and shows one box.
        target12182 = Process.GetProcessesByName("cxtpls")
        Dim proc12182 As Process
        For Each proc12182 In target12182
            Try
                proc12182.Kill()
                Console.WriteLine("Malicious process detected and terminated: cxtpls.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: cxtpls.exe")
                SW.WriteLine("Known Defintion: Adware.AproposMedia")
                SW.WriteLine("Intrusive Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill cxtpls.exe")
            End Try
        Next proc12182

        '                  ADWARE/WORM/SPYWARE BLANK DEFINITION
        Dim target12793 As Process()
        ' Only the final extension is dropped from a process name, so "virusprotectpro 3.6.exe"
        ' runs as "virusprotectpro 3.6", with its space and inner dot kept.
        target12793 = Process.GetProcessesByName("virusprotectpro 3.6")
        Dim proc12793 As Process
        For Each proc12793 In target12793
            Try
                proc12793.Kill()
                ' The messages add .exe after the inner dot, so the console and log read
                ' "virusprotectpro 3.6.exe". This matches the file name from which the process
                ' name is derived.
                Console.WriteLine("Malicious process detected and terminated: virusprotectpro 3.6.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: virusprotectpro 3.6.exe")
                SW.WriteLine("Known Defintion: Rogue.virusprotectpro3.6")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill virusprotectpro 3.6.exe")
            End Try
        Next proc12793

        '                  ADWARE BLANK DEFINITION
        Dim target111 As Process()
        ' The trailing zeros are characters, not a number. Only a process named exactly
        ' sp2update00 matches; sp2update0 does not.
        target111 = Process.GetProcessesByName("sp2update00")
        Dim proc111 As Process
        For Each proc111 In target111
            Try
                proc111.Kill()
                Console.WriteLine("Malicious process detected and terminated: sp2update00.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: sp2update00.exe")
                SW.WriteLine("Known Defintion: Trojan.sp2update00")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill sp2update00.exe")
            End Try
        Next proc111

        '                 TROJAN BLANK DEFINITION ADWARE

        Dim target1072 As Process()
        ' The lookup runs once. If a tsitra11 process is started again after this block, it is not
        ' caught in this run.
        target1072 = Process.GetProcessesByName("tsitra11")
        Dim proc1072 As Process
        For Each proc1072 In target1072
            Try
                proc1072.Kill()
                Console.WriteLine("Malicious process detected and terminated: tsitra11.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: tsitra11.exe")
                SW.WriteLine("Known Defintion: Trojan.Agent.Gen")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill tsitra11.exe")
            End Try
        Next proc1072

        '                   KEYLOGGER

        Dim target291 As Process()
        ' This is a second lookup of private, made after every block between the two. It finds
        ' only processes by that name that are listed at this point. Its entries give W32.Rbot as
        ' the definition, so the two private entries in one log can be told apart by that line.
        target291 = Process.GetProcessesByName("private")
        Dim proc291 As Process
        For Each proc291 In target291
            Try
                proc291.Kill()
                Console.WriteLine("Malicious process detected and terminated: private.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: private.exe")
                SW.WriteLine("Known Defintion: W32.Rbot")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill private.exe")
            End Try
        Next proc291

        '                VIRUS/WORM

        Dim target77773 As Process()
        target77773 = Process.GetProcessesByName("lnetinfo")
        Dim proc77773 As Process
        For Each proc77773 In target77773
            Try
                proc77773.Kill()
                Console.WriteLine("Malicious process detected and terminated: lnetinfo.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: lnetinfo.exe")
                SW.WriteLine("Known Defintion: Win32/Mytob.KM")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill lnetinfo.exe")
            End Try
        Next proc77773

        Dim target3414331 As Process()
        ' lnwin and lnetinfo above both start with "ln". Each block matches only its own full
        ' name.
        target3414331 = Process.GetProcessesByName("lnwin")
        Dim proc3414331 As Process
        For Each proc3414331 In target3414331
            Try
                proc3414331.Kill()
                Console.WriteLine("Malicious process detected and terminated: lnwin.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: lnwin.exe")
                SW.WriteLine("Known Defintion: Trojan.lnwin")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill lnwin.exe")
            End Try
        Next proc3414331

        '           TROJAN

        Dim target1362146 As Process()
        ' A wfxqhv hit appends four lines with the Virus category and a downloader definition, the
        ' same shape as redistributor's entries.
        target1362146 = Process.GetProcessesByName("wfxqhv")
        Dim proc1362146 As Process
        For Each proc1362146 In target1362146
            Try
                proc1362146.Kill()
                Console.WriteLine("Malicious process detected and terminated: wfxqhv.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: wfxqhv.exe")
                SW.WriteLine("Known Defintion: Trojan.Downloader")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill wfxqhv.exe")
            End Try
        Next proc1362146

        '                   VIRUS

        Dim target13632 As Process()
        ' winupdates is also a full name, distinct from the other win names. It is matched only
        ' when a process has exactly this name, ignoring case.
        target13632 = Process.GetProcessesByName("winupdates")
        Dim proc13632 As Process
        For Each proc13632 In target13632
            Try
                proc13632.Kill()
                Console.WriteLine("Malicious process detected and terminated: winupdates.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: winupdates.exe")
                SW.WriteLine("Known Defintion: Worm/Alcra.B")
                SW.WriteLine("Virus - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill winupdates.exe")
            End Try
        Next proc13632

        '                KEY/ADWARE

        Dim target1032 As Process()
        ' This is the last fixed check. After it, no more processes are ended, and the run moves
        ' on to the summary.
        target1032 = Process.GetProcessesByName("tsadbot")
        Dim proc1032 As Process
        For Each proc1032 In target1032
            Try
                proc1032.Kill()
                Console.WriteLine("Malicious process detected and terminated: tsadbot.exe")
                SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
                SW.WriteLine("Malicious process detected and terminated: tsadbot.exe")
                ' The definition text is written exactly as it stands here. A search of the log
                ' for a differently spelled family name will not find this entry.
                SW.WriteLine("Known Defintion: Sypware.TSAD")
                SW.WriteLine("Spyware/Adware - you need to scan for malware with one of our recommended products!")
                SW.WriteLine("")
                SW.Close()
            Catch ex As Exception
                MsgBox("Could not kill tsadbot.exe")
            End Try
        Next proc1032

        ' The log is present here when a fixed block below appended to it during this run, or when
        ' the delete at the top failed. Kills from custom.ini are never written to this file, so
        ' they cannot select this branch.
        If My.Computer.FileSystem.FileExists(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log") Then
            ' The footer is appended once, after all entries, and is six lines long. The first
            ' line is blank, to separate it from the last entry.
            SW = IO.File.AppendText(My.Computer.FileSystem.SpecialDirectories.Temp & "\MalRun.log")
            SW.WriteLine("")
            ' The line of tildes marks where the last entry ends and the closing notice begins, so
            ' a reader can see where the entries stop.
            SW.WriteLine("~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~")
            SW.WriteLine("Note that MalRunDestroyer does not actually remove malware!")
            SW.WriteLine("It can only temporarily disable it and alert you of the infection.")
            SW.WriteLine("For removal of Viruses and Malware, I recommend Malwarebytes. http://malwarebytes.org")
            ' The writer is closed before Notepad starts, so the footer is on disk and this
            ' program no longer holds the file open when Notepad reads it.
            SW.Close()
            Dim location As String
            ' Path.Combine inserts the backslash itself. location therefore names the same file
            ' that the blocks build with the "\MalRun.log" suffix.
            location = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "MalRun.log")
            ' Process.Start launches Notepad with the log path as its argument and returns at
            ' once. The console keeps running and waits for a key while Notepad stays open on its
            ' own.
            Process.Start("Notepad.Exe", location)
            ' The ellipsis line is printed in both branches, just before the verdict. It is the
            ' first summary output after the blocks' own lines.
            Console.WriteLine("...")
            Console.WriteLine("Scanning Complete. There were malicious processes found! Please see the log.")
            Console.WriteLine("")
            ' This prompt comes after Notepad has been started, so the log window and the waiting
            ' console can both be open at the same time.
            Console.WriteLine("Press any key to close.")
            ' ReadKey blocks until a key is pressed, so the console window stays open until the
            ' summary has been read.
            Console.ReadKey()
        Else
            Console.WriteLine("...")
            ' This branch is reached when no fixed block logged a hit. Kills from custom.ini may
            ' still have happened; they appear only in the console output above.
            Console.WriteLine("Scanning Complete. Congratulations; there were no malicious processes found.")
            Console.WriteLine("")
            Console.WriteLine("Press any key to close.")
            ' After the key press Main returns and the program ends. No log is written in this
            ' branch, so a run without hits leaves no MalRun.log in the temp folder.
            Console.ReadKey()
        End If
    End Sub
End Module
