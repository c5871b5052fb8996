Imports System.IO
Imports Xunit
Imports LAUNCHER

Public Class LaunchIniTests
    <Fact>
    Public Sub ReadStopsAtEndPacksEmptiesAndSaveRenumbers()
        Dim d As String = NewTempDir()
        ' The launcher reads and writes LAUNCH.INI in G_MyPath, so each test points it at a fresh
        ' folder.
        ModMain.G_MyPath = d
        ' JOB02 is empty, JOB04 is "end", and JOB05 comes after it.
        File.WriteAllText(Path.Combine(d, "LAUNCH.INI"), "[LAUNCH]" & vbCrLf & "JOB01=a.exe" & vbCrLf & "JOB02=" & vbCrLf &
                          "JOB03=/bin/b" & vbCrLf & "JOB04=end" & vbCrLf & "JOB05=c.exe" & vbCrLf &
                          "[LAUNCHMEMO]" & vbCrLf & "JOBMEMO03=memo b" & vbCrLf)
        ' Reading stops at "end", so JOB05 is dropped, and the empty JOB02 is skipped with later
        ' jobs moved up: JOB03 becomes entry 2, giving a count of 2.
        ModLaunch.DoReadLaunchJobInf()
        Assert.Equal(2, ModLaunch.G_LaunchJobCnt)
        ' A relative name gets the app folder in front, as KSPMakeFullpath_ForCheckInput does.
        Assert.Equal(KSPBAS1.KSPMyAppDir() & "\a.exe", ModLaunch.G_LaunchJob(1))
        Assert.Equal("/bin/b", ModLaunch.G_LaunchJob(2))
        ' The memo moves with its job: JOBMEMO03 ends up in slot 2 together with /bin/b.
        Assert.Equal("memo b", ModLaunch.G_LaunchJobMemo(2))
        Assert.Equal("", ModLaunch.G_LaunchJob(3))

        ' Emptying slot 1 and filling slot 4 leaves gaps; saving drops the empty slot and
        ' renumbers, so /bin/b becomes JOB01 with its memo as JOBMEMO01, and d.exe becomes JOB02.
        ModLaunch.G_LaunchJob(1) = ""
        ModLaunch.G_LaunchJob(4) = "d.exe"
        ModLaunch.G_LaunchJobMemo(4) = ""
        ModLaunch.DoSaveLaunchJobInf()
        Dim f As String = Path.Combine(d, "LAUNCH.INI")
        Assert.Equal("/bin/b", KSPBAS1.KSPDoGetIniString("LAUNCH", "JOB01", "", f))
        Assert.Equal("memo b", KSPBAS1.KSPDoGetIniString("LAUNCHMEMO", "JOBMEMO01", "", f))
        Assert.Equal("d.exe", KSPBAS1.KSPDoGetIniString("LAUNCH", "JOB02", "", f))
        ' The "x" default is not returned, so JOB03 is still written, with an empty value.
        Assert.Equal("", KSPBAS1.KSPDoGetIniString("LAUNCH", "JOB03", "x", f))
    End Sub

    <Fact>
    Public Sub MenuJobsRoundTrip()
        ' Slot 2 gets an empty title and a Nothing job, to test how empties survive a save and
        ' reload.
        ModMain.G_MyPath = NewTempDir()
        For i As Integer = 1 To 10
            ModMenuJob.G_MenuJobTitle(i) = If(i = 2, "", "メニュー" & i)
            ModMenuJob.G_MenuJob(i) = If(i = 2, Nothing, "job" & i & ".exe")
        Next
        ModMenuJob.DoSaveJobMenuInf()
        ' Changing a title after saving shows that InitMenuJob reloads it from the file instead of
        ' keeping the value in memory.
        ModMenuJob.G_MenuJobTitle(1) = "changed"
        ModMenuJob.InitMenuJob()
        Assert.Equal("メニュー1", ModMenuJob.G_MenuJobTitle(1))
        ' A Nothing job is saved and loaded back as an empty string.
        Assert.Equal("", ModMenuJob.G_MenuJob(2))
        Assert.Equal("job10.exe", ModMenuJob.G_MenuJob(10))
    End Sub
End Class

Public Class LauncherPassTests
    <Fact>
    Public Sub APassRestartsEndedJobsOnly()
        Dim d As String = NewTempDir()
        ModMain.G_MyPath = d
        ' short.sh writes its mark and exits at once; long.sh adds a line to long.count on each
        ' start and then sleeps 60 seconds, so it is still running at the second pass.
        MakeScript(Path.Combine(d, "short.sh"), Path.Combine(d, "short.mark"))
        File.WriteAllText(Path.Combine(d, "long.sh"), "#!/bin/sh" & vbLf & "echo x >> '" & Path.Combine(d, "long.count") & "'" & vbLf & "sleep 60" & vbLf)
        Process.Start("chmod", "+x """ & Path.Combine(d, "long.sh") & """").WaitForExit()
        File.WriteAllText(Path.Combine(d, "LAUNCH.INI"), "[LAUNCH]" & vbCrLf & "JOB01=" & d & "/short.sh" & vbCrLf & "JOB02=" & d & "/long.sh" & vbCrLf)
        ModLaunch.DoReadLaunchJobInf()
        Dim f As New frmMain()
        Try
            ' Putting the marker text in this box makes the form run one pass over the job list.
            f.txtEventSystem.Text = "##EVENT##"
            Assert.True(WaitForFile(Path.Combine(d, "short.mark")))
            ' The long job's Process object is kept so the second pass can be shown to leave it
            ' alone.
            Dim longProc As Process = ModLaunch.G_pROC(2)
            ' The short job has to have exited before the second pass, so that pass sees it as
            ' ended.
            ModLaunch.G_pROC(1).WaitForExit(5000)
            ' Deleting the mark means a new mark can only come from a restart.
            File.Delete(Path.Combine(d, "short.mark"))
            f.txtEventSystem.Text = "##EVENT##"
            Assert.True(WaitForFile(Path.Combine(d, "short.mark")))
            ' Only the ended job is restarted: the long job keeps the same Process object, and
            ' long.count still has one line.
            Assert.Same(longProc, ModLaunch.G_pROC(2))
            Assert.Single(File.ReadAllLines(Path.Combine(d, "long.count")))
        Finally
            ' The long script would otherwise keep running for 60 seconds after the test.
            If ModLaunch.G_pROC(2) IsNot Nothing Then ModLaunch.G_pROC(2).Kill()
            f.Dispose()
        End Try
    End Sub
End Class
