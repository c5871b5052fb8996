Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports Xunit
Imports EcoDataGetJob

''' <summary>
''' EcoDataGetJob's jobs, run as the program runs them; the programs it starts (HttpGet, SendMail,
''' PlayWav, LAUNCHER) sit beside it, here in the test folder, which is its folder (G_MyPath).
''' </summary>
Public Class EcoJobTests
    Implements IClassFixture(Of MailServers)
    ''' <summary>
    ''' Collected mail from the shared fixture. xUnit keeps one fixture for every test in this
    ''' class, so the constructor empties it before each test.
    ''' </summary>
    Private ReadOnly Servers As MailServers

    ''' <summary>
    ''' xUnit builds this class anew for each test, so these steps run before every test. G_MyPath
    ''' is set back to BinDir because the FTP test points it at its own folder.
    ''' </summary>
    Public Sub New(ByVal servers As MailServers)
        Me.Servers = servers
        servers.Clear()
        ModMain.G_MyPath = BinDir
        servers.WriteMailInf(BinDir, 3, "pw1")
    End Sub

    <Fact>
    Public Sub NewsIsDownloadedAndReadForTheTicker()
        Dim www As String = NewTempDir()
        ' The news file is written in Shift_JIS, so the assertion below holds only if the
        ' downloaded text is decoded with that same encoding.
        File.WriteAllText(Path.Combine(www, "news.txt"), "[SYSTEM]" & vbCrLf & "MYTITLE=NEWSCOMMERCE" & vbCrLf & "[NEWS]" & vbCrLf & "N001=今日のお知らせ" & vbCrLf,
                          Text.Encoding.GetEncoding("shift_jis"))
        Dim port As Integer = FreePort()
        ' Python's http.server listens on loopback at the chosen port, and the URL set below names
        ' that same port and file.
        Using server As Process = StartPythonServer("-m http.server " & port & " --bind 127.0.0.1", port, www)
            Try
                ModNewsCommerce.G_NEWSCOMMERCE_URL = "http://127.0.0.1:" & port & "/news.txt"
                ModOsirase.DoDownloadNEWSCOMMERCE()
                ' Key N001 of the [NEWS] section is expected at index 1 of G_News.
                Assert.Equal("今日のお知らせ", ModNewsCommerce.G_News(1))
            Finally
                server.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub EventDueTimesRunOnceAndAreSavedAsSent()
        ' The file is named by the current year, like the event dates written below. It is deleted
        ' in Finally so the next run starts without it.
        Dim f As String = Path.Combine(BinDir, Now.Year & "EventInf.ini")
        Dim mark As String = Path.Combine(NewTempDir(), "job.mark")
        ' The script made here is expected to create job.mark when run, so the file's absence
        ' later shows the deleted event's job never ran.
        MakeScript(Path.Combine(Path.GetDirectoryName(mark), "job.sh"), mark)
        Dim y As Integer = Now.Year
        ' Each entry holds the sent flag, year, month, day, hour, minute, three addresses, one
        ' more field, the body and the job. Entries 1 and 2 fall due together at 9:30, entry 3
        ' runs a script at 10:00, and entry 4 is already flagged 0.
        File.WriteAllText(f, "[EVENT]" & vbCrLf &
                          "EVENT0001=1," & y & ",3,10,9,30,a@example.com,b@example.com,,3/10,会議," & vbCrLf &
                          "EVENT0002=1," & y & ",3,10,9,30,c@example.com,,,3/10,同時," & vbCrLf &
                          "EVENT0003=1," & y & ",3,10,10,0,,,,,," & Path.GetDirectoryName(mark) & "/job.sh" & vbCrLf &
                          "EVENT0004=0," & y & ",3,10,8,0,c@example.com,,,,sent," & vbCrLf, Text.Encoding.GetEncoding("shift_jis"))
        Try
            ModOsirase.DoReadEventInf()
            ' The count is three, not four, because the entry with flag 0 is not counted among the
            ' events read.
            Assert.Equal(3, ModOsirase.G_EventCount)
            ' A new event takes a number above the pending ones; a deleted one leaves file and memory.
            Assert.Equal(4, ModOsirase.DoGetEventNoForNewReg())
            Assert.Equal(0, ModOsirase.DoCheckAndExecuteEvent(y, 3, 10, 9, 29))
            ' The next day at 23:59 runs nothing, even though the events' times have passed.
            Assert.Equal(0, ModOsirase.DoCheckAndExecuteEvent(y, 3, 11, 23, 59))
            ' Two events due together: each SendMail ends before the next starts, so both arrive.
            Assert.Equal(2, ModOsirase.DoCheckAndExecuteEvent(y, 3, 10, 9, 45))
            ' A minute later nothing runs again: both events were marked sent, and 10:00 has not
            ' yet been reached.
            Assert.Equal(0, ModOsirase.DoCheckAndExecuteEvent(y, 3, 10, 9, 46))
            ' The count is polled because the mail may reach the fixture only after the call
            ' returns.
            Assert.True(WaitFor(Function() Servers.Received().Length = 2))
            ' Several addresses of one event go into a single mail, joined by commas in the RCPT
            ' line.
            Assert.Contains("RCPT: a@example.com,b@example.com" & vbLf, Servers.Received()(0))
            Assert.Contains("RCPT: c@example.com" & vbLf, Servers.Received()(1))
            ' The flag is written back to the file as 0, so a later read does not send the event
            ' again.
            Assert.StartsWith("0,", KSPBAS1.KSPDoGetIniString("EVENT", "EVENT0001", "", f))
            ' Index 3 is the 10:00 script event, since the entry flagged 0 was skipped when
            ' reading.
            ModOsirase.G_Event(3).DoDeleteSelectedEvent(y, 3)
            Assert.Equal(0, ModOsirase.DoCheckAndExecuteEvent(y, 3, 10, 11, 0))
            Assert.Equal("", KSPBAS1.KSPDoGetIniString("EVENT", "EVENT0003", "x", f))
            Assert.False(File.Exists(mark))
            ' With every event now sent or deleted, numbering for a new event starts again at 1.
            Assert.Equal(1, ModOsirase.DoGetEventNoForNewReg())
            ' A body with commas reads back whole after a save.
            Dim ev As ModOsirase.T_EVENT = ModOsirase.G_Event(2)
            ' Entry 2 is saved with a comma inside the body, the case where a comma-separated line
            ' could split in the wrong place.
            ev.intSENTFLAG = 1
            ev.strEVENTBODY = "会議,延期"
            ModOsirase.DoSaveEventInf1(ev)
            ModOsirase.DoReadEventInf()
            ' The empty job after the bar shows the text after the comma stayed in the body rather
            ' than moving into the job field.
            Assert.Equal("会議,延期|", ModOsirase.G_Event(2).strEVENTBODY & "|" & ModOsirase.G_Event(2).strJob)
        Finally
            File.Delete(f)
        End Try
    End Sub

    <Fact>
    Public Sub ScheduleRunsDueJobsOnceAMinute()
        Dim d As String = NewTempDir()
        MakeScript(Path.Combine(d, "any.sh"), Path.Combine(d, "any.mark"))
        MakeScript(Path.Combine(d, "day.sh"), Path.Combine(d, "day.mark"))
        ' The saved jobs are loaded first. The reread at the end replaces the two slots set here,
        ' so later tests do not find them in memory.
        ModScheduleJob.DoReadScheduleJobInf()
        ' A value of -1 leaves a field open, so slot 1 is due at minute 15 of any hour. Slot 2 is
        ' due only at its one full date and time.
        ModScheduleJob.G_ScheduleJob(1) = New ModScheduleJob.T_SCHEDULEJOB With {.intNo = 1, .intYYYY = -1, .intMM = -1, .intDD = -1, .intHour = -1, .intMinute = 15, .strJob = d & "/any.sh"}
        ModScheduleJob.G_ScheduleJob(2) = New ModScheduleJob.T_SCHEDULEJOB With {.intNo = 2, .intYYYY = 2027, .intMM = 1, .intDD = 2, .intHour = 8, .intMinute = 15, .strJob = d & "/day.sh"}
        ' Date literals read month/day/year, so this is day 3 of month 1, when only slot 1 can
        ' match. At 8:14 it is still one minute early.
        ModScheduleJob.DoExecScheduleJob(#1/3/2027 8:14:00 AM#)
        ModScheduleJob.DoExecScheduleJob(#1/3/2027 8:15:00 AM#)
        Assert.True(WaitFor(Function() File.Exists(Path.Combine(d, "any.mark"))))
        ' The mark is removed so that its return proves a later run.
        File.Delete(Path.Combine(d, "any.mark"))
        ModScheduleJob.DoExecScheduleJob(#1/3/2027 8:15:30 AM#)
        ' Day 2 of month 1 at 8:15 matches both slots, so day.sh runs and any.sh runs again,
        ' recreating its mark.
        ModScheduleJob.DoExecScheduleJob(#1/2/2027 8:15:00 AM#)
        Assert.True(WaitFor(Function() File.Exists(Path.Combine(d, "day.mark"))))
        Assert.True(File.Exists(Path.Combine(d, "any.mark")))
        ModScheduleJob.DoReadScheduleJobInf()
    End Sub

    <Fact>
    Public Sub StartedPanelReadsItsSettingsAndRunsTheRemoteMailAndSoundJob()
        ' JOB03 gives two addresses, an empty third, the mail title and the sound file. The mail
        ' and sound checked below come from this slot.
        File.WriteAllText(Path.Combine(BinDir, "MAILMUSICJOB.INI"), "[MAILMUSICJOB]" & vbCrLf & "JOB03=m1@example.com,m2@example.com,,音声ジョブ,sound.wav" & vbCrLf, Text.Encoding.GetEncoding("shift_jis"))
        ' This is only the start of a WAV header with no sound data. The test checks just that a
        ' PLAY line is logged.
        File.WriteAllBytes(Path.Combine(BinDir, "sound.wav"), Text.Encoding.ASCII.GetBytes("RIFF" & New String("x"c, 4) & "WAVEfmt "))
        File.WriteAllText(Path.Combine(BinDir, "DemandWatch.ini"), "[SENDTO]" & vbCrLf & "ADDRESS02=b@example.com" & vbCrLf)
        ' The window ends at 23:59, so the tick checked below falls inside it.
        File.WriteAllText(Path.Combine(BinDir, "PROTOCOL.INI"), "[SPECIFIEDTIME]" & vbCrLf & "SELECT=3" & vbCrLf & "SELECTDAYRANGE=1" & vbCrLf & "HOURTO=23" & vbCrLf & "MINUTO=59" & vbCrLf)
        File.Delete(Path.Combine(BinDir, "PLAYWAV.LOG"))
        ' G_SendTo(2) is emptied so the value asserted after Show must have been read from
        ' DemandWatch.ini.
        ModDemandWatch.G_SendTo(2) = ""
        ' The panel starts the UDP receive, and runs what it receives on its own thread.
        Dim f As New frmMain()
        ' The wait polls while pumping the form's message loop, so its timers and UI-thread work
        ' keep running during the wait.
        Dim onForm As Func(Of Func(Of Boolean), Boolean) = Function(c) WaitFor(Function()
                                                                                   Windows.Forms.Application.DoEvents()
                                                                                   Return c()
                                                                               End Function)
        Try
            f.Show()
            Assert.Equal("b@example.com", ModDemandWatch.G_SendTo(2))
            ' Inside the collection window each tick shows the complete flag, -1 after the reset.
            Assert.True(onForm(Function() f.lblCompleteFlag.Text = "-1"))
            Using u As New UdpClient()
                ' Five identical datagrams are sent. The single mail asserted at the end shows
                ' they start the job only once.
                For i As Integer = 1 To 5
                    Dim b() As Byte = Text.Encoding.UTF8.GetBytes("0777#####0003#####$$")
                    u.Send(b, b.Length, "127.0.0.1", KSPAsyncUDP.KSD_UDPRecvPort)
                Next
            End Using
            Assert.True(onForm(Function() Servers.Received().Length > 0))
            ' The addresses appear comma-joined in RCPT and joined by comma and space in the TO
            ' header.
            Assert.Contains("RCPT: m1@example.com,m2@example.com" & vbLf & "TO: m1@example.com, m2@example.com" & vbLf & "SUBJECT: 音声ジョブ", Servers.Received()(0))
            Assert.True(onForm(Function() File.Exists(Path.Combine(BinDir, "PLAYWAV.LOG")) AndAlso File.ReadAllText(Path.Combine(BinDir, "PLAYWAV.LOG")).StartsWith("PLAY ")))
            ' A one-second pause gives any repeated job time to send a further mail before the
            ' count is checked.
            Threading.Thread.Sleep(1000)
            Assert.Single(Servers.Received())
        Finally
            For Each n As String In {"MAILMUSICJOB.INI", "DemandWatch.ini", "PROTOCOL.INI"}
                File.Delete(Path.Combine(BinDir, n))
            Next
            ' Disposed, not closed: its FormClosed ends the UDP receive for the rest of the run.
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub MenuJobsRunHereOrAreSentToTheRemotePCs()
        Dim d As String = NewTempDir()
        MakeScript(Path.Combine(d, "menu.sh"), Path.Combine(d, "menu.mark"))
        ' Slot 2 is run on this PC. The call for 4 with True is checked only through the datagram
        ' it sends.
        ModMenuJob.G_MenuJob(2) = d & "/menu.sh"
        ModLicense.G_HaveLicense = 1
        Try
            ' The socket is bound before the jobs run, so the datagram cannot arrive before
            ' anything listens. The 5 s timeout makes Receive throw instead of hanging.
            Using u As New UdpClient(New IPEndPoint(IPAddress.Loopback, 50001))
                u.Client.ReceiveTimeout = 5000
                ModOsirase.DoJobMenu(2, False, "menu")
                ModOsirase.DoJobMenu(4, True, "menu")
                Assert.True(WaitFor(Function() File.Exists(Path.Combine(d, "menu.mark"))))
                Dim ep As IPEndPoint = Nothing
                Assert.Matches("^\d{4}#####0004#####$", Text.Encoding.UTF8.GetString(u.Receive(ep)))
            End Using
        Finally
            ModLicense.G_HaveLicense = 0
        End Try
    End Sub

    <Fact>
    Public Sub LauncherIsStarted()
        Dim log As String = Path.Combine(BinDir, "LOG", "LAUNCHER_" & KSPBAS1.KSPToday2() & ".LOG")
        ' The log is deleted so that any "Start." line found later was written by this run.
        File.Delete(log)
        ModOsirase.DoLauncher()
        Try
            Assert.True(WaitFor(Function() File.Exists(log) AndAlso File.ReadAllText(log).Contains("Start.")))
        Finally
            ' Ends only the LAUNCHER this test started: a child of this process.
            For Each p As Process In Process.GetProcesses()
                Try
                    Dim stat As String = File.ReadAllText("/proc/" & p.Id & "/stat")
                    ' In /proc/<pid>/stat the process name sits in parentheses and may contain
                    ' spaces. The text after the last ")" and its space is split: field 0 is the
                    ' state, field 1 the parent id.
                    If stat.Substring(stat.LastIndexOf(")"c) + 2).Split(" "c)(1) = Process.GetCurrentProcess().Id.ToString() AndAlso
                       File.ReadAllText("/proc/" & p.Id & "/cmdline").Contains("LAUNCHER.exe") Then p.Kill()
                Catch ex As Exception
                End Try
            Next
        End Try
    End Sub

    <Fact>
    Public Sub FtpUploadSendsTheLocalFolderThroughWinSCP()
        Dim d As String = NewTempDir()
        Dim local As String = Path.Combine(d, "EC1")
        Dim remote As String = NewTempDir()
        Directory.CreateDirectory(local)
        File.WriteAllText(Path.Combine(local, "EC20261213.CSV"), "01,一号機,1,2,3")
        File.WriteAllText(Path.Combine(d, "upload.txt"), "open ftp://%2%:%3%@%1%" & vbCrLf & "cd ./" & vbCrLf & "lcd """ & local & """" & vbCrLf &
                          "synchronize remote" & vbCrLf & "close" & vbCrLf & "exit" & vbCrLf)
        Dim port As Integer = FreePort()
        ' pyftpdlib runs on loopback: -w allows writes, -d sets the served folder, and -u and -P
        ' give the login the upload uses.
        Using server As Process = StartPythonServer("-m pyftpdlib -i 127.0.0.1 -p " & port & " -w -d """ & remote & """ -u ftpuser -P ftppass", port)
            Try
                ' upload.txt sits in this folder. The constructor sets G_MyPath back for the next
                ' test.
                ModMain.G_MyPath = d
                ModFTPUpload.G_WinSCPExe = Path.Combine(BinDir, "winscp.exe")
                ModFTPUpload.G_FTP_RequestFlag = 1
                Assert.Equal(0, ModFTPUpload.DoFTPUpload_BYWinSCP("127.0.0.1:" & port, "ftpuser", "ftppass"))
                Dim sent As String = Path.Combine(remote, "EC20261213.CSV")
                ' The wait lasts until the remote copy reaches the local file's length, so the
                ' content is not read half-written.
                Assert.True(WaitFor(Function() File.Exists(sent) AndAlso New FileInfo(sent).Length = New FileInfo(Path.Combine(local, "EC20261213.CSV")).Length))
                Assert.Equal("01,一号機,1,2,3", File.ReadAllText(sent))
            Finally
                server.Kill()
            End Try
        End Using
    End Sub
End Class
