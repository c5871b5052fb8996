Imports System.IO
Imports Xunit
Imports EcoSurveiDataRead

''' <summary>The device stand-in on 127.0.0.1 at a free port; Requests() lists what it was asked.</summary>
Public Class DeviceStandIn
    Implements IDisposable
    Public ReadOnly Port As Integer
    Private ReadOnly Proc As Process
    ''' <summary>
    ''' Output lines from the device program are added on the output-reader thread and read by the
    ''' test, so both sides lock this list.
    ''' </summary>
    Private ReadOnly Lines As New List(Of String)

    ''' <summary>
    ''' Port 0 picks a free port. Passing a port starts the device on that same port again, as the
    ''' reconnect test does.
    ''' </summary>
    Public Sub New(Optional ByVal port As Integer = 0)
        Me.Port = If(port = 0, FreePort(), port)
        Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(BinDir, "BeLinksDevice.exe") & """ " & Me.Port)
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        Proc = Process.Start(psi)
        ' The handler is attached before BeginOutputReadLine, which starts the line events, so no
        ' line is lost. A Nothing line marks the end of the stream.
        AddHandler Proc.OutputDataReceived, Sub(s, e)
                                                SyncLock Lines
                                                    If e.Data IsNot Nothing Then Lines.Add(e.Data)
                                                End SyncLock
                                            End Sub
        Proc.BeginOutputReadLine()
        ' The constructor blocks until the device has printed any line, so tests connect only
        ' after it has started.
        Do Until Requests(True).Count > 0
            Threading.Thread.Sleep(100)
        Loop
    End Sub

    Public Function Requests(Optional ByVal all As Boolean = False) As List(Of String)
        SyncLock Lines
            ' With all=True this returns the first word of every line. Otherwise only "RECV <cmd>"
            ' lines count and the command is returned, so "RECV GTDM" gives GTDM.
            Return Lines.Where(Function(l) all OrElse l.StartsWith("RECV ")).Select(Function(l) l.Split(" "c)(If(all, 0, 1))).ToList()
        End SyncLock
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Proc.Kill()
    End Sub
End Class

Public Class DevicePollingTests
    <Fact>
    Public Sub ConnectPollsTheDeviceAndCloseStops()
        Using device As New DeviceStandIn()
            Dim ini As String = Path.Combine(BinDir, "PROTOCOL.INI")
            ' COM_TCP=1, with the device's address and port, makes the panel connect over TCP.
            File.WriteAllText(ini, "[COMSELECT]" & vbCrLf & "COM_TCP=1" & vbCrLf & "[TCPIP]" & vbCrLf & "IPADR=127.0.0.1" & vbCrLf & "PORTNO=" & device.Port & vbCrLf)
            Try
                Using f As New FrmMain()
                    f.Show()
                    Assert.Contains("[IP=127.0.0.1,PORT#=" & device.Port & "]", f.Text)
                    ClickButton(f.BtnRSOpen)
                    Dim sw As Stopwatch = Stopwatch.StartNew()
                    Do Until device.Requests().Count >= 3 Or sw.ElapsedMilliseconds > 15000
                        KSPBAS1.KSPSleep(100)
                    Loop
                    ' These are the first three requests, in the order the connection sends them.
                    Assert.Equal({"E101RT01", "GTDM", "E101RS02"}, device.Requests().Take(3))
                    Assert.Equal(1, ModBeLinksProtocol.G_BeLinksConnectFlag)
                    ClickButton(f.BtnRSClose)
                    ' The request count is taken after Close, and 4 s later it must be unchanged,
                    ' showing that polling has stopped.
                    Dim n As Integer = device.Requests().Count
                    KSPBAS1.KSPSleep(4000)
                    Assert.Equal(n, device.Requests().Count)
                    f.Close()
                End Using
            Finally
                File.Delete(ini)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub AReconnectThatFailsIsTriedAgain()
        Dim ini As String = Path.Combine(BinDir, "PROTOCOL.INI")
        Directory.CreateDirectory(Path.Combine(BinDir, "LOG"))
        ' This counts DoTCPOpen mentions across all logs, so a rise after the device is gone shows
        ' another open was tried.
        Dim logs As Func(Of Integer) = Function() Directory.GetFiles(Path.Combine(BinDir, "LOG")).Sum(Function(l) Text.RegularExpressions.Regex.Matches(File.ReadAllText(l), "DoTCPOpen").Count)
        Dim waitOnForm As Func(Of Func(Of Boolean), Boolean) = Function(c)
                                                              Dim sw As Stopwatch = Stopwatch.StartNew()
                                                              ' The wait gives up after 20 s and returns the
                                                              ' condition's last result.
                                                              Do Until c() Or sw.ElapsedMilliseconds > 20000
                                                                  KSPBAS1.KSPSleep(100)
                                                              Loop
                                                              Return c()
                                                          End Function
        Dim first As New DeviceStandIn()
        File.WriteAllText(ini, "[COMSELECT]" & vbCrLf & "COM_TCP=1" & vbCrLf & "[TCPIP]" & vbCrLf & "IPADR=127.0.0.1" & vbCrLf & "PORTNO=" & first.Port & vbCrLf)
        Try
            Using f As New FrmMain()
                f.Show()
                ClickButton(f.BtnRSOpen)
                Assert.True(waitOnForm(Function() first.Requests().Count > 0))
                ' A system event every 0.1 s: the reconnect wait of 30 events takes 3 s.
                f.tmrSystem.Interval = 100
                Dim n As Integer = logs()
                first.Dispose()
                ' With the device gone the link breaks, and the reconnect after it fails.
                Assert.True(waitOnForm(Function() logs() > n))
                ' A new device on the same port must receive requests, showing that retries
                ' continue after the failed reconnect.
                Using second As New DeviceStandIn(first.Port)
                    Assert.True(waitOnForm(Function() second.Requests().Count > 0))
                End Using
                f.Close()
            End Using
        Finally
            File.Delete(ini)
        End Try
    End Sub
End Class

Public Class ProtocolTests
    ''' <summary>
    ''' Feed passes the text one byte at a time, as bytes arrive from the link.
    ''' </summary>
    Private Shared Sub Feed(ByVal s As String)
        For Each b As Byte In Text.Encoding.ASCII.GetBytes(s)
            ModBeLinksProtocol.DoAnalyzeRcv1Proc(b)
        Next
    End Sub

    <Fact>
    Public Sub FramesAreAssembledAcrossSplitsAndJoinsAndOutsideBytesDropped()
        ' Any partial state is cleared, the queue drained and the connect flag reset, so only this
        ' test's frames count.
        ModBeLinksProtocol.DoClearBeforeReceive()
        Do While ModBeLinksProtocol.DoRetQueueCntRecvBeLinks() > 0
            ModBeLinksProtocol.DoGetQueueRecvBeLinks()
        Loop
        ModBeLinksProtocol.G_BeLinksConnectFlag = 0
        ' The "junk" before STX (2) is dropped, and the frame has no ETX (3) yet, so nothing is
        ' queued.
        Feed("junk" & ChrW(2) & "GTDM,1")
        Assert.Equal(0, ModBeLinksProtocol.DoRetQueueCntRecvBeLinks())
        ' The first piece completes GTDM,120,1. Bytes between frames (xx, zz) and the stray ETX
        ' are dropped, three frames are queued, and the connect flag becomes 1.
        Feed("20,1" & ChrW(3) & "xx" & ChrW(2) & "E101WS" & ChrW(3) & ChrW(2) & "E101RT,01,5" & ChrW(3) & "zz" & ChrW(3))
        Assert.Equal(1, ModBeLinksProtocol.G_BeLinksConnectFlag)
        Assert.Equal({"GTDM,120,1", "E101WS", "E101RT,01,5"}, Enumerable.Range(1, 3).Select(Function(i) ModBeLinksProtocol.DoGetQueueRecvBeLinks()))
        Assert.Equal(0, ModBeLinksProtocol.DoRetQueueCntRecvBeLinks())
        Feed(ChrW(2) & "GTDM,9")
        ' Clearing mid-frame discards the partial GTDM,9, so the rest cannot complete a frame.
        ModBeLinksProtocol.DoClearBeforeReceive()
        Feed(",9" & ChrW(3))
        Assert.Equal(0, ModBeLinksProtocol.DoRetQueueCntRecvBeLinks())
    End Sub

    <Fact>
    Public Sub AnalyzeCmdClassifiesTheReplies()
        Assert.Equal("D", ModBeLinksProtocol.DoAnalyzeCmd("GTDM,345,2"))
        Assert.Equal("345 2", ModBeLinksProtocol.G_DMWatch.strDemand & " " & ModBeLinksProtocol.G_DMWatch.strALF)
        Assert.Equal("S", ModBeLinksProtocol.DoAnalyzeCmd("E101RT,03,1003,0"))
        ' Order matters here, because ALF=2 comes from the GTDM reply analysed first. If the
        ' result is S, Replace leaves nothing and the whole text comes from
        ' DoGetMsgForDemandDisp2.
        Assert.Equal("E101RS03:1003,0 ALF=2", ModBeLinksProtocol.DoAnalyzeCmd("E101RS,03,1003,0").Replace("S", "") & ModBeLinksProtocol.DoGetMsgForDemandDisp2())
        Assert.Equal("E101WS", ModBeLinksProtocol.DoAnalyzeCmd("E101WS"))
        ' A GTDD reply returns DATA and is kept whole in G_DayDataReply.
        Assert.Equal("DATA", ModBeLinksProtocol.DoAnalyzeCmd("GTDD,20261213,1,2"))
        Assert.Equal("GTDD,20261213,1,2", ModBeLinksProtocol.G_DayDataReply)
        ' An unknown command and a GTDM without fields both return an empty string.
        Assert.Equal("", ModBeLinksProtocol.DoAnalyzeCmd("XXXX,1"))
        Assert.Equal("", ModBeLinksProtocol.DoAnalyzeCmd("GTDM"))
    End Sub
End Class
