Imports System.IO
Imports System.Text
Imports Xunit
Imports EcoSurveiDataRead

Public Class DataReadTests
    Private Shared Sub SetRange(ByVal lastDay As Integer, ByVal lastMonth As Integer, ByVal untilDay As Integer)
        ModIF.G_IF_LastDayAutoRecv = lastDay
        ModIF.G_IF_LastMonthAutoRecv = lastMonth
        ModIF.G_IF_LastMonthUntilDayAutoRecv = untilDay
    End Sub

    Private Shared Function Days(ByVal today As Date) As String
        Dim d As List(Of Date) = ModDataRead.DoMakeReadDays(today)
        Return d.First().ToString("yyyyMMdd") & "-" & d.Last().ToString("yyyyMMdd") & "/" & d.Count
    End Function

    <Fact>
    Public Sub DayRangesCrossMonthEndsAndJanuary()
        SetRange(0, 0, 0)
        Assert.Equal("20261214-20261214/1", Days(#12/14/2026 13:00#))
        SetRange(1, 0, 0)
        Assert.Equal("20261231-20261231/1", Days(#1/1/2027#))
        SetRange(0, 1, 0)
        Assert.Equal("20261201-20261231/31", Days(#1/15/2027#))
        Assert.Equal("20240201-20240229/29", Days(#3/31/2024#))
        SetRange(0, 0, 1)
        Assert.Equal("20261201-20261231/31", Days(#1/1/2027#))
        Assert.Equal("20260201-20260309/37", Days(#3/10/2026#))
    End Sub

    <Fact>
    Public Sub RetriesThenSkipsAndStopsPastTheMostSkips()
        ModBeLinksProtocol.G_RecvData_RetryCntToSkip = 2
        ModBeLinksProtocol.G_RecvData_RetrySkipMaxCnt = 1
        Dim asked As New List(Of String)
        Dim got As New List(Of String)
        ' "b" is answered on its third try; "c" and "e" never.
        Dim ask As Func(Of String, String) = Function(c)
                                                 asked.Add(c)
                                                 If c = "b" Then Return If(asked.Where(Function(x) x = "b").Count = 3, "B", "")
                                                 If c = "c" Or c = "e" Then Return ""
                                                 Return c.ToUpper()
                                             End Function
        Assert.Equal(1, ModDataRead.DoReadItems({"a", "b", "c", "d"}.ToList(), ask, AddressOf got.Add, Sub(m) Return))
        Assert.Equal("a b b b c c c d", String.Join(" ", asked))
        Assert.Equal({"A", "B", "D"}, got)
        asked.Clear()
        Assert.Equal(-2, ModDataRead.DoReadItems({"c", "e", "a"}.ToList(), ask, AddressOf got.Add, Sub(m) Return))
        Assert.DoesNotContain("a", asked)
        ModBeLinksProtocol.G_RecvData_RetryCntToSkip = 3
        ModBeLinksProtocol.G_RecvData_RetrySkipMaxCnt = 10
    End Sub

    <Fact>
    Public Sub ARunsResultStaysNonZeroOnceAReadStopped()
        ModMain.G_MyPath = NewTempDir()
        ModDataRead.G_ReadRunResult = 0
        Dim f As String = Path.Combine(ModMain.G_MyPath, "AUTOECOREAD.INI")
        ModDataRead.DoWriteReadResult(-1)
        Assert.Equal("-1", KSPBAS1.KSPDoGetIniString("RESULT", "RESULT", "", f))
        ' As AUTOALL: a demand read that stopped past the most skips, then an eco read that read all.
        ModBeLinksProtocol.G_RecvData_RetrySkipMaxCnt = 0
        ModDataRead.DoWriteReadResult(ModDataRead.DoReadItems({"a"}.ToList(), Function(c) "", Sub(s) Return, Sub(m) Return))
        ModBeLinksProtocol.G_RecvData_RetrySkipMaxCnt = 10
        ModDataRead.DoWriteReadResult(-1)
        ModDataRead.DoWriteReadResult(0)
        EcoDataGetJob.ModMain.G_MyPath = ModMain.G_MyPath
        Assert.NotEqual(0, EcoDataGetJob.ModLaunchDataGetJob.DoAutoEcoRead_ReadResult())
        ModDataRead.G_ReadRunResult = 0
    End Sub

    <Fact>
    Public Sub AutoEcoReadOfYesterdayOverAShownMainForm()
        Using device As New DeviceStandIn()
            Dim data As String = NewTempDir()
            File.WriteAllText(Path.Combine(BinDir, "PROTOCOL.INI"), "[COMSELECT]" & vbCrLf & "COM_TCP=1" & vbCrLf & "[TCPIP]" & vbCrLf & "IPADR=127.0.0.1" & vbCrLf &
                              "PORTNO=" & device.Port & vbCrLf & "[FOLDER]" & vbCrLf & "PARENT=" & data & vbCrLf & "[PARAM]" & vbCrLf & "RECVTIMEOUTCNT=30" & vbCrLf)
            File.WriteAllText(Path.Combine(BinDir, "DemandWatch.ini"), "[BASEINF]" & vbCrLf & "NUMBER_AC=3" & vbCrLf & "KOKIFLAG=1,0,1" & vbCrLf)
            Directory.CreateDirectory(Path.Combine(data, "ECO"))
            File.WriteAllText(Path.Combine(data, "ECO", "ECODATA.INI"), "[Ch]" & vbCrLf & "Name01=一号機" & vbCrLf & "Name02=二号機" & vbCrLf & "Name03=三号機" & vbCrLf, Encoding.GetEncoding("shift_jis"))
            Try
                Using f As New FrmMain()
                    f.Show()
                    ' As btnEcoDataRead_Click sets them for AUTOECO 1.
                    ModIF.G_IF_SILENTMODE = 0
                    SetRange(1, 0, 0)
                    ModDataRead.G_ReadRunResult = 0
                    Using r As New FrmEcoRead()
                        r.ShowDialog()
                    End Using
                    f.Close()
                End Using
            Finally
                File.Delete(Path.Combine(BinDir, "PROTOCOL.INI"))
                File.Delete(Path.Combine(BinDir, "DemandWatch.ini"))
            End Try
            Dim y As String = Now.AddDays(-1).ToString("yyyyMMdd")
            Assert.Equal({"GTEC01" & y, "GTEC03" & y}, device.Requests().Where(Function(r) r.StartsWith("GTEC")))
            Dim rows As String() = File.ReadAllLines(Path.Combine(data, "ECO", "EC" & y & ".CSV"), Encoding.GetEncoding("shift_jis"))
            Assert.Equal(2, rows.Length)
            Assert.Equal("01,一号機," & String.Join(",", Enumerable.Range(1, 24).Select(Function(h) 1000 + (CInt(y) Mod 100) * 10 + h)), rows(0))
            Assert.StartsWith("03,三号機,3", rows(1))
            Assert.Equal("0", KSPBAS1.KSPDoGetIniString("RESULT", "RESULT", "", Path.Combine(BinDir, "AUTOECOREAD.INI")))
        End Using
    End Sub
End Class

Public Class DataReadDialogTests
    Private Shared Function WithMainForm(ByVal port As Integer, ByVal data As String, ByVal timeout As Integer, ByVal read As Action) As Integer
        File.WriteAllText(Path.Combine(BinDir, "PROTOCOL.INI"), "[COMSELECT]" & vbCrLf & "COM_TCP=1" & vbCrLf & "[TCPIP]" & vbCrLf & "IPADR=127.0.0.1" & vbCrLf &
                          "PORTNO=" & port & vbCrLf & "[FOLDER]" & vbCrLf & "PARENT=" & data & vbCrLf & "[PARAM]" & vbCrLf & "RECVTIMEOUTCNT=" & timeout & vbCrLf &
                          "RETRYCNTTOSKIP=1" & vbCrLf & "RETRYSKIPMAXCNT=0" & vbCrLf)
        Try
            Using f As New FrmMain()
                f.Show()
                ModDataRead.G_ReadRunResult = 0
                read()
                f.Close()
            End Using
        Finally
            File.Delete(Path.Combine(BinDir, "PROTOCOL.INI"))
        End Try
        Return Val(KSPBAS1.KSPDoGetIniString("RESULT", "RESULT", "", Path.Combine(BinDir, "AUTOECOREAD.INI")))
    End Function

    <Fact>
    Public Sub AManualDemandReadWaitsForItsButtonAndReadsToday()
        Using device As New DeviceStandIn()
            Dim data As String = NewTempDir()
            Dim dm As String = Path.Combine(data, "ECO", "DM" & Now.ToString("yyyyMMdd") & ".CSV")
            Assert.Equal(0, WithMainForm(device.Port, data, 30, Sub()
                                                                ' As btnDemandRead_Click sets them for a click by hand.
                                                                ModIF.G_IF_LastDayAutoRecv = 0
                                                                ModIF.G_IF_SILENTMODE = 1
                                                                ModIF.G_IF_LastMonthAutoRecv = 0
                                                                ModIF.G_IF_LastMonthUntilDayAutoRecv = 0
                                                                Using r As New FrmDemandRead()
                                                                    r.Show()
                                                                    KSPBAS1.KSPSleep(1500)
                                                                    Assert.False(File.Exists(dm))
                                                                    ClickButton(r.btnStart)
                                                                    Assert.True(r.Visible)
                                                                End Using
                                                            End Sub))
            Dim lines As String() = File.ReadAllLines(dm)
            Assert.Equal(48, lines.Length)
            Assert.Equal("01," & (Now.Day * 10 + 1), lines(0))
        End Using
    End Sub

    <Fact>
    Public Sub AReadWithoutTheDeviceSkipsAndStillCloses()
        Dim data As String = NewTempDir()
        Dim result As Integer = WithMainForm(FreePort(), data, 3, Sub()
                                                                   ModIF.G_IF_SILENTMODE = 0
                                                                   ModIF.G_IF_LastDayAutoRecv = 0
                                                                   ModIF.G_IF_LastMonthAutoRecv = 1
                                                                   Using r As New FrmDemandRead()
                                                                       r.ShowDialog()
                                                                   End Using
                                                               End Sub)
        Assert.Equal(-2, result)
        Assert.False(Directory.Exists(Path.Combine(data, "ECO")) AndAlso Directory.GetFiles(Path.Combine(data, "ECO"), "DM*").Any())
    End Sub
End Class
