Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports Xunit

Public Class DoAsAdminTests
    <Fact>
    Public Sub StartsTheProgramOnItsCommandLine()
        Dim d As String = CopyPrograms("DoAsAdmin.exe")
        MakeScript(Path.Combine(d, "job1.sh"), Path.Combine(d, "ran1"))
        ' A full path is taken as is (the INI test below joins a bare name to the folder).
        Assert.Equal(0, RunProgram(Path.Combine(d, "DoAsAdmin.exe"), Path.Combine(d, "job1.sh")))
        Assert.True(WaitForFile(Path.Combine(d, "ran1")))
    End Sub

    <Fact>
    Public Sub StartsTheProgramNamedInItsIni()
        Dim d As String = CopyPrograms("DoAsAdmin.exe")
        MakeScript(Path.Combine(d, "job2.sh"), Path.Combine(d, "ran2"))
        File.WriteAllText(Path.Combine(d, "DOASADMIN.INI"), "[System]" & vbCrLf & "exe=job2.sh" & vbCrLf)
        Assert.Equal(0, RunProgram(Path.Combine(d, "DoAsAdmin.exe"), ""))
        Assert.True(WaitForFile(Path.Combine(d, "ran2")))
    End Sub

    <Fact>
    Public Sub EndsQuietlyOnAShortName()
        Dim d As String = CopyPrograms("DoAsAdmin.exe")
        MakeScript(Path.Combine(d, "j.sh"), Path.Combine(d, "ran3"))
        Assert.Equal(0, RunProgram(Path.Combine(d, "DoAsAdmin.exe"), "j.sh"))
        Assert.False(WaitForFile(Path.Combine(d, "ran3"), 1500))
    End Sub

    <Fact>
    Public Sub ASecondCopyIsRefused()
        Dim d As String = CopyPrograms("DoAsAdmin.exe")
        MakeScript(Path.Combine(d, "job4.sh"), Path.Combine(d, "ran4"))
        ' This process holds the lock that a running DoAsAdmin holds.
        Using fs As New FileStream(Path.Combine(d, "DoAsAdmin.exe.LCK"), FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.ReadWrite)
            fs.Lock(0, 1)
            Assert.Equal(0, RunProgram(Path.Combine(d, "DoAsAdmin.exe"), "job4.sh"))
        End Using
        Assert.False(WaitForFile(Path.Combine(d, "ran4"), 1500))
    End Sub
End Class

Public Class HttpGetTests
    <Fact>
    Public Sub DownloadsIntoItsOwnFolder()
        Dim www As String = NewTempDir()
        File.WriteAllText(Path.Combine(www, "news.txt"), "[SYSTEM]" & vbCrLf & "MYTITLE=NEWSCOMMERCE" & vbCrLf)
        Dim port As Integer = FreePort()
        Using server As Process = StartPythonServer("-m http.server " & port & " --bind 127.0.0.1", port, www)
            Try
                Dim d As String = CopyPrograms("HttpGet.exe")
                Assert.Equal(0, RunProgram(Path.Combine(d, "HttpGet.exe"), """http://127.0.0.1:" & port & "/news.txt"" ""WORK.TXT"""))
                Assert.Equal(File.ReadAllText(Path.Combine(www, "news.txt")), File.ReadAllText(Path.Combine(d, "WORK.TXT")))
                ' A failed download ends with exit code 1.
                Assert.Equal(1, RunProgram(Path.Combine(d, "HttpGet.exe"), """http://127.0.0.1:" & port & "/none.txt"" ""NONE.TXT"""))
            Finally
                server.Kill()
            End Try
        End Using
    End Sub
End Class

Public Class SendUdpCmdTests
    <Fact>
    Public Sub SendsAllOffThenTheDeviceCommand()
        Dim got As New List(Of String)
        Using u As New UdpClient(New IPEndPoint(IPAddress.Loopback, 50001))
            u.Client.ReceiveTimeout = 10000
            Dim d As String = CopyPrograms("SENDUDPCMD.exe")
            Assert.Equal(0, RunProgram(Path.Combine(d, "SENDUDPCMD.exe"), "3 127.0.0.1"))
            Dim ep As IPEndPoint = Nothing
            For i As Integer = 1 To 10
                got.Add(Text.Encoding.UTF8.GetString(u.Receive(ep)))
            Next
        End Using
        Assert.Equal(Enumerable.Repeat("0001#####0000#####$$", 5).Concat(Enumerable.Repeat("0002#####0003#####$$", 5)), got)
    End Sub

    <Fact>
    Public Sub UdpIniPointsTheBroadcastAndPort()
        Using u As New UdpClient(New IPEndPoint(IPAddress.Loopback, 50021))
            u.Client.ReceiveTimeout = 10000
            Dim d As String = CopyPrograms("SENDUDPCMD.exe")
            File.WriteAllText(Path.Combine(d, "UDP.INI"), "[UDP]" & vbCrLf & "BROADCASTIP=127.0.0.1" & vbCrLf & "SENDPORT=50021" & vbCrLf)
            Assert.Equal(0, RunProgram(Path.Combine(d, "SENDUDPCMD.exe"), "5 ALL"))
            Dim ep As IPEndPoint = Nothing
            Assert.Equal("0001#####0000#####$$", Text.Encoding.UTF8.GetString(u.Receive(ep)))
        End Using
    End Sub
End Class
