Option Strict Off
Option Explicit On

''' <summary>
''' The ten scheduled jobs (slots 1..10), kept in SCHEDULEJOB.INI beside the exe as
''' [SCHEDULEJOB] JOBnn=no,yyyy,mm,dd,hh,mi,job. A year, month, day or hour of -1 ("*") means any.
''' </summary>
Module ModScheduleJob
    Public Structure T_SCHEDULEJOB
        Public intNo As Integer
        Public intYYYY As Integer
        Public intMM As Integer
        Public intDD As Integer
        Public intHour As Integer
        Public intMinute As Integer
        Public strJob As String

        Public ReadOnly Property IsAnyDate As Boolean
            Get
                Return intYYYY < 0 And intMM < 0 And intDD < 0
            End Get
        End Property

        Public ReadOnly Property IsAnyHour As Boolean
            Get
                Return intHour < 0
            End Get
        End Property

        Public Sub DoClear()
            intNo = 0
            intYYYY = -1
            intMM = -1
            intDD = -1
            intHour = -1
            intMinute = 0
            strJob = ""
        End Sub
    End Structure

    Public Const GC_SCHEDULEJOBMAX As Integer = 10
    Public G_ScheduleJob(GC_SCHEDULEJOBMAX) As T_SCHEDULEJOB
    Private Const C_SCHEDULEJOB_INIFILE As String = "SCHEDULEJOB.INI"
    Private Const C_SECTION As String = "SCHEDULEJOB"

    Public Sub DoInitScheduleJob()
        Call DoReadScheduleJobInf()
    End Sub

    Public Sub DoReadScheduleJobInf()
        Dim sFile As String = G_MyPath & "\" & C_SCHEDULEJOB_INIFILE
        For i As Integer = 1 To GC_SCHEDULEJOBMAX
            G_ScheduleJob(i).DoClear()
            Dim sValue As String = KSPDoGetIniString(C_SECTION, "JOB" & Format(i, "00"), "", sFile)
            If sValue = "" Then
                Continue For
            End If
            Dim iPos As Integer = 1
            With G_ScheduleJob(i)
                .intNo = Val(KspGetField(iPos, sValue))
                .intYYYY = Val(KspGetField(iPos, sValue))
                .intMM = Val(KspGetField(iPos, sValue))
                .intDD = Val(KspGetField(iPos, sValue))
                .intHour = Val(KspGetField(iPos, sValue))
                .intMinute = Val(KspGetField(iPos, sValue))
                .strJob = Mid(sValue, iPos)
            End With
        Next
    End Sub

    Public Sub DoSaveScheduleJobInf(ByVal intNo As Integer)
        Dim sFile As String = G_MyPath & "\" & C_SCHEDULEJOB_INIFILE
        Dim sValue As String = ""
        With G_ScheduleJob(intNo)
            If .intNo > 0 And .strJob <> "" Then
                sValue = String.Join(",", .intNo, .intYYYY, .intMM, .intDD, .intHour, .intMinute, .strJob)
            End If
        End With
        KSPDoSetIniString(C_SECTION, "JOB" & Format(intNo, "00"), sValue, sFile)
    End Sub

    ''' <summary>"yyyy/MM/dd", each part "*" when any.</summary>
    Public Function DoMakeScheduleDate4Disp(ByVal intYYYY As Integer, ByVal intMM As Integer, ByVal intDD As Integer) As String
        Return If(intYYYY < 0, "*", intYYYY.ToString("0000")) & "/" & If(intMM < 0, "*", intMM.ToString("00")) & "/" &
               If(intDD < 0, "*", intDD.ToString("00"))
    End Function

    ''' <summary>"HH:mm", the hour "*" when any.</summary>
    Public Function DoMakeScheduleTime4Disp(ByVal intHour As Integer, ByVal intMinute As Integer) As String
        Return If(intHour < 0, "*", intHour.ToString("00")) & ":" & intMinute.ToString("00")
    End Function

    Private Loc_LastRunMinute As String = ""

    ''' <summary>
    ''' Runs, once in a minute, each job whose year, month, day and hour (-1 = any) and minute are
    ''' dtNow's: SHUTDOWN and REBOOT through ModShutdown, anything else as a program.
    ''' </summary>
    Public Sub DoExecScheduleJob(ByVal dtNow As Date)
        Dim sMinute As String = dtNow.ToString("yyyyMMddHHmm")
        If sMinute = Loc_LastRunMinute Then
            Exit Sub
        End If
        Loc_LastRunMinute = sMinute
        For i As Integer = 1 To GC_SCHEDULEJOBMAX
            With G_ScheduleJob(i)
                If .intNo < 1 Or .strJob = "" Then Continue For
                If .intYYYY >= 0 And .intYYYY <> dtNow.Year Then Continue For
                If .intMM >= 0 And .intMM <> dtNow.Month Then Continue For
                If .intDD >= 0 And .intDD <> dtNow.Day Then Continue For
                If .intHour >= 0 And .intHour <> dtNow.Hour Then Continue For
                If .intMinute <> dtNow.Minute Then Continue For
                KSPWrite_Logging(G_MyLOGLevelNow, 1, "SCHEDULEJOB" & Format(i, "00") & ":" & .strJob)
                Select Case .strJob.ToUpper()
                    Case "SHUTDOWN"
                        DoShutdownForce()
                    Case "REBOOT"
                        DoRebootForce()
                    Case Else
                        ModProcess.DoExecProc1(.strJob)
                End Select
            End With
        Next
    End Sub

    ''' <summary>Logs the schedule when [DEBUG] DEBUG is set.</summary>
    Public Sub DoDEBUG_ScheduleJob()
        If G_Debug = 0 Then
            Exit Sub
        End If
        For i As Integer = 1 To GC_SCHEDULEJOBMAX
            With G_ScheduleJob(i)
                KSPWrite_Logging(G_MyLOGLevelNow, 1, "SCHEDULEJOB" & Format(i, "00") & ":" & DoMakeScheduleDate4Disp(.intYYYY, .intMM, .intDD) &
                                 " " & DoMakeScheduleTime4Disp(.intHour, .intMinute) & " " & .strJob)
            End With
        Next
    End Sub
End Module
