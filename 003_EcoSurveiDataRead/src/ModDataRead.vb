Option Strict Off
Option Explicit On

''' <summary>
''' What FrmDemandRead and FrmEcoRead share: the days to read (the ModIF range flags), asking the
''' device through FrmMain's request queue, the retry/skip rule, the data files and the result.
''' </summary>
Module ModDataRead
    ''' <summary>The result of this run so far (0 while every read succeeded).</summary>
    Public G_ReadRunResult As Integer = 0

    ''' <summary>
    ''' LastDay: yesterday; LastMonth: every day of last month; LastMonthUntilDay: the 1st of last
    ''' month to yesterday; none set: today.
    ''' </summary>
    Public Function DoMakeReadDays(ByVal dtToday As Date) As List(Of Date)
        Dim dtFirstOfLastMonth As Date = New Date(dtToday.Year, dtToday.Month, 1).AddMonths(-1)
        Dim dtFrom As Date = dtToday.Date
        Dim dtTo As Date = dtToday.Date
        If G_IF_LastDayAutoRecv = 1 Then
            dtFrom = dtToday.Date.AddDays(-1)
            dtTo = dtFrom
        ElseIf G_IF_LastMonthAutoRecv = 1 Then
            dtFrom = dtFirstOfLastMonth
            dtTo = dtFirstOfLastMonth.AddMonths(1).AddDays(-1)
        ElseIf G_IF_LastMonthUntilDayAutoRecv = 1 Then
            dtFrom = dtFirstOfLastMonth
            dtTo = dtToday.Date.AddDays(-1)
        End If
        Dim days As New List(Of Date)
        Do While dtFrom <= dtTo
            days.Add(dtFrom)
            dtFrom = dtFrom.AddDays(1)
        Loop
        Return days
    End Function

    ''' <summary>
    ''' Asks for each item in turn. An item not answered is asked again G_RecvData_RetryCntToSkip
    ''' times, then skipped; past G_RecvData_RetrySkipMaxCnt skips the run stops. Returns 0 when
    ''' every item was read, the number skipped, or -2 when the run stopped (-1 marks a read under
    ''' way, see DoWriteReadResult).
    ''' </summary>
    Public Function DoReadItems(ByVal cmds As List(Of String), ByVal ask As Func(Of String, String),
                                ByVal got As Action(Of String), ByVal disp As Action(Of String)) As Integer
        Dim iSkip As Integer = 0
        For Each sCmd As String In cmds
            Dim sReply As String = ""
            For iTry As Integer = 0 To G_RecvData_RetryCntToSkip
                sReply = ask(sCmd)
                If sReply <> "" Then Exit For
            Next
            If sReply = "" Then
                iSkip += 1
                disp("SKIP " & sCmd)
                If iSkip > G_RecvData_RetrySkipMaxCnt Then
                    Return -2
                End If
            Else
                disp("OK " & sCmd)
                got(sReply)
            End If
        Next
        Return iSkip
    End Function

    ''' <summary>
    ''' Queues the request ("GTDDyyyyMMdd" or "GTECccyyyyMMdd") and waits for its reply, which
    ''' DoAnalyzeCmd keeps in G_DayDataReply; "" when none comes within twice the reply timeout
    ''' (a poll may be outstanding first).
    ''' </summary>
    Public Function DoAskDevice(ByVal sCmd As String) As String
        Dim sHead As String = sCmd.Substring(0, 4) & ","
        If sHead = "GTEC," Then
            sHead &= sCmd.Substring(4, 2) & "," & sCmd.Substring(6) & ","
        Else
            sHead &= sCmd.Substring(4) & ","
        End If
        G_DayDataReply = ""
        DoPutQueueBeLinksCMDREQ(sCmd)
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do While sw.ElapsedMilliseconds < (2 * G_Recv_TimeOut_Cnt + 5) * 100
            KSPSleep(50)
            If G_DayDataReply.StartsWith(sHead) Then
                Return G_DayDataReply
            End If
        Loop
        Return ""
    End Function

    ''' <summary>The day file's path in the eco data folder, which is made when missing.</summary>
    Public Function DoMakeDataFullPath(ByVal sName As String) As String
        Dim sFullPath As String = G_BeLinksFile_ParentFolder & "\" & G_BeLinksFileECO_ParentSubFolder & "\" & sName
        KSPDoMakeCascadeDir2MakeFile2(sFullPath)
        Return sFullPath
    End Function

    ''' <summary>
    ''' Writes the run's result for EcoDataGetJob; within one run (AUTOALL) a failed read keeps the
    ''' result non-zero. -1 marks a read under way.
    ''' </summary>
    Public Sub DoWriteReadResult(ByVal iResult As Integer)
        If iResult <> -1 And G_ReadRunResult = 0 Then
            G_ReadRunResult = iResult
        End If
        KSPDoSetIniString("RESULT", "RESULT", If(iResult = -1, iResult, G_ReadRunResult).ToString, G_MyPath & "\" & GC_AUTOECOREAD_RESULT_INIFILE)
    End Sub
End Module
