Option Strict Off
Option Explicit On

''' <summary>
''' Keeps a table of scheduled notification events for this year and next, stores each one as a
''' comma-joined line in a per-year INI file, and when the time comes sends a mail through
''' SendMail.exe and starts the event's job. DoReadEventInf fills G_Event and G_EventNextY from
''' disk. DoCheckAndExecuteEvent is then called with the current date and time, fires the due events
''' and writes them back with their flag cleared, so each event runs once. The module also starts
''' helper processes (HTTP download, WAV playback, launcher) and sends and parses the fixed-width
''' UDP command strings that drive the job menu, shutdown and reboot.
''' </summary>
Module ModOsirase

    ''' <summary>
    ''' Added after the four-digit year, so year 987 reads and writes G_MyPath\0987EventInf.ini.
    ''' </summary>
    Const C_EVENTINF_FILE As String = "EventInf.ini"

    ''' <summary>
    ''' One event slot. intNo is the slot number (1 to GC_EventMax) while the event is active and
    ''' waiting, and -1 otherwise. intSENTFLAG is 1 while the event still has to fire and 0 once it
    ''' has fired.
    ''' </summary>
    Public Structure T_EVENT
        Dim intNo As Integer
        Dim intSENTFLAG As Integer
        Dim intYYYY As Integer
        Dim intMM As Integer
        Dim intDD As Integer
        Dim intHour As Integer
        Dim intMinute As Integer
        Dim strEVENTDATETIME As String
        Dim strEVENTBODY As String
        Dim strSendTo1 As String
        Dim strSendTo2 As String
        Dim strSendTo3 As String
        Dim strJob As String
        ''' <summary>
        ''' Marks the slot empty for the given year. The other fields keep their old values.
        ''' </summary>
        Sub DoClear(ByVal intYear As Integer)
            intNo = -1
            intYYYY = intYear
        End Sub
        ''' <summary>
        ''' Writes an empty value under the slot's EVENTnnnn key, which DoReadEventInf_Sub skips as
        ''' an empty slot.
        ''' </summary>
        Sub DoDeleteSelectedEvent(ByVal intYYYY As Integer, ByVal intNo As Integer)
            Dim sMyFile As String

            sMyFile = G_MyPath & "\" & intYYYY.ToString("0000") & C_EVENTINF_FILE
            Dim sSection As String
            Dim sKey As String

            sSection = "EVENT"
            sKey = "EVENT" & intNo.ToString("0000")

            KSPBAS1.KSPDoSetIniString(sSection, sKey, "", sMyFile)
            ' The parameter intNo hides the field, so Me is needed to clear the field on this
            ' instance.
            Me.intNo = -1
        End Sub
        Function DoRetMyYear() As Integer
            Return intYYYY
        End Function
        ''' <summary>
        ''' Joins the trimmed, non-empty addresses with commas and leaves out empty ones, so "a",
        ''' "", " c " gives "a,c". All empty gives "".
        ''' </summary>
        Function DoRetMailSendTo() As String

            Dim sMailTo As String

            sMailTo = strSendTo1.Trim
            If strSendTo2.Trim <> "" Then
                If sMailTo <> "" Then
                    sMailTo = sMailTo & ","
                End If
                sMailTo = sMailTo & strSendTo2.Trim
            End If
            If strSendTo3.Trim <> "" Then
                If sMailTo <> "" Then
                    sMailTo = sMailTo & ","
                End If
                sMailTo = sMailTo & strSendTo3.Trim
            End If

            Return sMailTo

        End Function
    End Structure
    ''' <summary>
    ''' The event arrays are declared with this upper bound, so they have indexes 0 to 100. Every
    ''' loop uses only 1 to 100, and index 0 is never filled.
    ''' </summary>
    Public Const GC_EventMax As Integer = 100

    Public G_EventCount As Integer = 0
    ''' <summary>
    ''' An event counts as active only when both intNo and intSENTFLAG are at least 1, and every
    ''' scan below uses that test.
    ''' </summary>
    Public G_Event(GC_EventMax) As T_EVENT           '今年

    Public G_EventCountNextY As Integer = 0
    Public G_EventNextY(GC_EventMax) As T_EVENT      '来年

    ''' <summary>
    ''' Picks the slot for a new event. It finds the highest active slot and returns the one after
    ''' it. When that slot is the last one, or nothing is active, it returns the first inactive
    ''' slot. Active 3 and 7 gives 8. Active 100 with slot 5 free gives 5. Every slot active gives
    ''' -1.
    ''' </summary>
    Function DoGetEventNoForNewReg() As Integer

        Dim iForNewReg As Integer = -1
        Dim iEventNo As Integer = 101
        Dim i As Integer

        For i = GC_EventMax To 1 Step -1

            If G_Event(i).intNo < 1 Or G_Event(i).intSENTFLAG < 1 Then
                Continue For
            End If
            iEventNo = i + 1
            If iEventNo <= GC_EventMax Then
                Return iEventNo
            End If
            Exit For
        Next

        ' Reached when no active slot exists, or when the highest active slot is GC_EventMax.
        For i = 1 To GC_EventMax

            If G_Event(i).intNo < 1 Or G_Event(i).intSENTFLAG < 1 Then
                iEventNo = i
                Return iEventNo
            End If

        Next

        Return iForNewReg

    End Function
    ''' <summary>
    ''' Counts slots that pass the same active test used everywhere else. Each slot is counted once,
    ''' so the result lies between 0 and GC_EventMax.
    ''' </summary>
    Function DoGetEventCount() As Integer

        Dim iCount As Integer = 0

        For i As Integer = 1 To GC_EventMax

            If G_Event(i).intNo < 1 Or G_Event(i).intSENTFLAG < 1 Then
                Continue For
            End If
            iCount += 1

        Next

        Return iCount

    End Function

    ''' <summary>
    ''' Joins addresses by the same rule as T_EVENT.DoRetMailSendTo, but takes them as separate
    ''' arguments. DoSaveEventInf1 uses it to check that a recipient exists.
    ''' </summary>
    Function DoMakeMailTo(ByVal sMailTo1 As String, ByVal sMailTo2 As String, ByVal sMailTo3 As String) As String

        Dim sMailTo As String

        sMailTo = sMailTo1.Trim
        If sMailTo2.Trim <> "" Then
            If sMailTo <> "" Then
                sMailTo = sMailTo & ","
            End If
            sMailTo = sMailTo & sMailTo2.Trim
        End If
        If sMailTo3.Trim <> "" Then
            If sMailTo <> "" Then
                sMailTo = sMailTo & ","
            End If
            sMailTo = sMailTo & sMailTo3.Trim
        End If

        Return sMailTo

    End Function
    ''' <summary>
    ''' The year comes from the first four characters of KSPBAS1.KSPToday2(). The next year's file
    ''' is loaded into G_EventNextY. Only G_Event is ever checked for firing.
    ''' </summary>
    Sub DoReadEventInf()

        Dim sToday As String
        Dim intYYYY As Integer

        sToday = KSPBAS1.KSPToday2()
        intYYYY = Val(sToday.Substring(0, 4))

        G_EventCount = DoReadEventInf_Sub(intYYYY, G_Event)

        intYYYY += 1
        G_EventCountNextY = DoReadEventInf_Sub(intYYYY, G_EventNextY)

    End Sub
    ''' <summary>
    ''' Fills tEvent from the given year's file and returns how many slots became active. A missing
    ''' or empty key leaves its slot inactive.
    ''' </summary>
    Function DoReadEventInf_Sub(ByVal intYYYY As Integer, ByRef tEvent() As T_EVENT) As Integer

        Dim iCount As Integer = 0
        Dim i As Integer

        Dim sMyFile As String

        sMyFile = G_MyPath & "\" & intYYYY.ToString("0000") & C_EVENTINF_FILE

        Dim sSection As String
        Dim sKey As String
        Dim sValue As String

        ' Every slot starts inactive, so keys that were removed since the last read drop out.
        ' Fields other than intNo and intYYYY keep their previous contents.
        For i = 1 To GC_EventMax
            tEvent(i).intNo = -1
            tEvent(i).intYYYY = intYYYY
        Next

        sSection = "EVENT"

        Dim iChk As Integer

        For i = 1 To GC_EventMax

            sKey = "EVENT" & Format(i, "0000")
            ' Keys are EVENT0001 to EVENT0100, the same format that DoSaveEventInf1 writes.
            sValue = KSPBAS1.KSPDoGetIniString(sSection, sKey, "", sMyFile)
            If sValue = "" Then
                Continue For
            End If

            ' iChk starts at the first character. The parser relies on each KspGetField read
            ' moving it past one field, because the body is then cut starting at iChk.
            iChk = 1

            With tEvent(i)

                .intSENTFLAG = Val(KSPBAS1.KspGetField(iChk, sValue))
                .intYYYY = Val(KSPBAS1.KspGetField(iChk, sValue))
                .intMM = Val(KSPBAS1.KspGetField(iChk, sValue))
                .intDD = Val(KSPBAS1.KspGetField(iChk, sValue))
                .intHour = Val(KSPBAS1.KspGetField(iChk, sValue))
                .intMinute = Val(KSPBAS1.KspGetField(iChk, sValue))
                .strSendTo1 = KSPBAS1.KspGetField(iChk, sValue)
                .strSendTo2 = KSPBAS1.KspGetField(iChk, sValue)
                .strSendTo3 = KSPBAS1.KspGetField(iChk, sValue)
                .strEVENTDATETIME = KSPBAS1.KspGetField(iChk, sValue)
                ' The body may hold commas, so the job is what follows the last one.
                Dim iLast As Integer = InStrRev(sValue, ",")
                ' With no comma after the body start, the rest of the line becomes the body and
                ' the job is empty.
                If iLast < iChk Then iLast = Len(sValue) + 1
                .strEVENTBODY = Mid(sValue, iChk, iLast - iChk)
                .strJob = Mid(sValue, iLast + 1)

                ' Only unsent events whose stored year matches the file's year are checked, and
                ' only those passing every check become active. A fired event (flag 0) is parsed
                ' but stays inactive. Day allows 1 to 31 for any month.
                If .intSENTFLAG = 1 Then
                    If .intYYYY = intYYYY Then
                        If .intMM < 1 Or .intMM > 12 Then
                            Continue For
                        End If
                        If .intDD < 1 Or .intDD > 31 Then
                            Continue For
                        End If
                        If .intHour < 0 Or .intHour > 23 Then
                            Continue For
                        End If
                        If .intMinute < 0 Or .intMinute > 59 Then
                            Continue For
                        End If
                        If .strEVENTBODY = "" AndAlso .strJob = "" Then
                            Continue For
                        End If
                        If .strSendTo1 = "" And .strSendTo2 = "" And .strSendTo3 = "" AndAlso .strJob = "" Then
                            Continue For
                        End If
                        ' Setting intNo to the slot index is what makes the slot count as active.
                        .intNo = i
                        iCount += 1
                    End If
                End If

            End With

        Next

        Return iCount

    End Function
    ''' <summary>
    ''' Validates the event and writes it under its EVENTnnnn key in the current year's file. Any
    ''' failed check returns -1 and writes nothing. After a successful write the function ends
    ''' without a Return, so the caller gets Integer's default of 0.
    ''' </summary>
    Function DoSaveEventInf1(ByVal tEvent1 As T_EVENT) As Integer

        Dim iRet As Integer = -1

        Dim sToday As String
        Dim intYYYY As Integer

        sToday = KSPBAS1.KSPToday2()
        intYYYY = Val(sToday.Substring(0, 4))

        Dim sMyFile As String
        sMyFile = G_MyPath & "\" & intYYYY.ToString("0000") & C_EVENTINF_FILE

        With tEvent1

            If .intNo < 1 Or .intNo > GC_EventMax Then
                Return iRet
            End If

            If .intSENTFLAG < 0 Or .intSENTFLAG > 1 Then
                Return iRet
            End If

            ' Only events of the current year pass, because the file path is always built from
            ' today's year.
            If .intYYYY <> intYYYY Then
                Return iRet
            End If

            If .intMM < 1 Or .intMM > 12 Then
                Return iRet
            End If
            If .intDD < 1 Or .intDD > 31 Then
                Return iRet
            End If
            If .intHour < 0 Or .intHour > 23 Then
                Return iRet
            End If
            If .intMinute < 0 Or .intMinute > 59 Then
                Return iRet
            End If

            If .strEVENTBODY = "" AndAlso .strJob = "" Then
                Return iRet
            End If

            Dim sMailtoEtc As String

            sMailtoEtc = ""
            sMailtoEtc = DoMakeMailTo(.strSendTo1, .strSendTo2, .strSendTo3)

            ' Same rule as the reader: an event needs a recipient or a job.
            If sMailtoEtc = "" AndAlso .strJob = "" Then
                Return iRet
            End If

            Dim sValue As String

            ' The field order must match the KspGetField order in DoReadEventInf_Sub. The reader
            ' finds the job after the last comma, so only the body may contain commas. A comma in
            ' an address, the date text or the job would shift every field after it.
            sValue = .intSENTFLAG.ToString & "," & .intYYYY.ToString & "," & .intMM.ToString & "," & .intDD.ToString & "," & .intHour.ToString & "," & .intMinute.ToString & "," & .strSendTo1 & "," & .strSendTo2 & "," & .strSendTo3 & "," & .strEVENTDATETIME & "," & .strEVENTBODY & "," & .strJob

            Dim sSection As String
            Dim sKey As String

            sKey = "EVENT" & .intNo.ToString("0000")
            sSection = "EVENT"

            KSPBAS1.KSPDoSetIniString(sSection, sKey, sValue, sMyFile)

        End With

    End Function

    Public G_HTTPGETTimerCount As Integer = 60

    Public G_SystemTimerMSec As Integer = 100
    Public G_CheckIntervalCount As Integer = 10
    Public G_TeropIntervalCount As Integer = 1
    Public G_TeropSpeedCount As Integer = 5

    ''' <summary>
    ''' Reads the timer settings from the SYSTEM section of OSHIRASEINF.INI. The current value of
    ''' each global is the default when a key is missing. Val turns non-numeric text into 0.
    ''' </summary>
    Sub DoInitOshirase()

        Dim sMyFile As String = G_MyPath & "\OSHIRASEINF.INI"
        Dim sSection As String

        sSection = "SYSTEM"

        'SystemTimerMSec
        G_SystemTimerMSec = Val(KSPBAS1.KSPDoGetIniString(sSection, "SystemTimerMSec", G_SystemTimerMSec.ToString(), sMyFile))
        'CheckIntervalCount
        G_CheckIntervalCount = Val(KSPBAS1.KSPDoGetIniString(sSection, "CheckIntervalCount", G_CheckIntervalCount.ToString(), sMyFile))
        'TeropIntervalCount
        G_TeropIntervalCount = Val(KSPBAS1.KSPDoGetIniString(sSection, "TeropIntervalCount", G_TeropIntervalCount.ToString(), sMyFile))
        'TeropSpeedCount
        G_TeropSpeedCount = Val(KSPBAS1.KSPDoGetIniString(sSection, "TeropSpeedCount", G_TeropSpeedCount.ToString(), sMyFile))

    End Sub

    Public G_StartUpYYYY As Integer = 0
    Public G_StartUpMM As Integer = 0
    Public G_StartUpDD As Integer = 0

    ''' <summary>
    ''' Fires every active event of the current year that falls on the given date and whose time is
    ''' not later than the given time. It returns how many events fired.
    ''' </summary>
    Function DoCheckAndExecuteEvent(ByVal intYYYY As Integer, ByVal intMM As Integer, ByVal intDD As Integer, _
                             ByVal intHH As Integer, ByVal intMI As Integer) As Integer

        Dim iCount As Integer = 0
        Dim iChokuzen As Integer

        For i As Integer = 1 To GC_EventMax

            With G_Event(i)

                If .intNo < 1 Or .intSENTFLAG < 1 Then
                    Continue For
                End If

                If .intYYYY = intYYYY And _
                   .intMM = intMM And _
                   .intDD = intDD Then
                    ' An earlier hour fires whatever the minute. The same hour fires only when the
                    ' minute has been reached. An event at 09:30 fires on a call for 10:05 or
                    ' 09:30, but not on one for 09:29.
                    If .intHour <= intHH Then
                        If .intHour = intHH Then
                            If .intMinute <= intMI Then
                                '実行
                            Else
                                Continue For
                            End If
                        End If

                        DoExecEvent_SendMail(G_Event(i))
                        DoExecEvent_ExecJob(G_Event(i))

                        ' Clearing the flag and saving it means the next read and the next scan
                        ' skip this event, so a due event fires only once. If the save is
                        ' rejected, only the in-memory flag stays cleared.
                        .intSENTFLAG = 0
                        iChokuzen = DoSaveEventInf1(G_Event(i))

                        iCount += 1

                    End If

                Else
                    Continue For
                End If

            End With

        Next

        Return iCount

    End Function
    ''' <summary>
    ''' Builds the SendMail.exe arguments, logs them and waits for the process. No recipient returns
    ''' -1 without sending, and exceptions are caught and dropped.
    ''' </summary>
    Function DoExecEvent_SendMail(ByRef tEvent As T_EVENT) As Integer

        Dim iRet As Integer = -1
        Dim sParam As String
        Dim sMailTo As String
        Dim sMailTitle As String
        Dim sMailBody As String
        Dim sLogMsg As String

        Try

            sMailTo = tEvent.DoRetMailSendTo()

            If sMailTo.Trim = "" Then
                Return -1
            End If

            sMailTitle = G_OSHIRASE_MAILTITLE
            sMailBody = tEvent.strEVENTBODY
            Dim sMailContent As String
            ' The title, a space, the event's date text, a comma and the body all go into one
            ' argument.
            sMailContent = G_OSHIRASE_MAILTITLE & " " & tEvent.strEVENTDATETIME & "," & sMailBody

            ' Each argument is wrapped in double quotes so spaces stay inside it. A double quote
            ' inside the body would break this quoting.
            sParam = """" & sMailTo & """ """ & sMailContent & """"

            'SendMail


            sLogMsg = "EVENT:" & "SENDMAIL:" & sParam

            Logging.KSPWrite_Master_Log(Logging.G_MyLOGLevelNow, sLogMsg)

            ' Waits for SendMail, which ends at once while another copy of it runs.
            ModProcess.DoExecProc2WithArg(ModOsirase.C_SEMDMAIL_PROCESS, sParam, 30000)

        Catch ex As Exception

        End Try

        Return iRet

    End Function
    ''' <summary>
    ''' Logs the trimmed job command and starts it with DoExecProc4. An empty job returns -1 and
    ''' starts nothing.
    ''' </summary>
    Function DoExecEvent_ExecJob(ByRef tEvent As T_EVENT) As Integer

        Dim iRet As Integer = -1
        Dim sJob As String
        Dim sLogMsg As String

        Try

            sJob = tEvent.strJob.Trim

            If sJob = "" Then
                Return -1
            End If

            sLogMsg = "EVENT:" & "SENDMAIL:" & "EXECJOB:" & sJob

            Logging.KSPWrite_Master_Log(Logging.G_MyLOGLevelNow, sLogMsg)

            ModProcess.DoExecProc4(sJob)

        Catch ex As Exception

        End Try

        Return iRet

    End Function

    Private Const C_SEMDMAIL_PROCESS As String = "SendMail.exe"

    ''' <summary>
    ''' The title is passed as the whole mail content.
    ''' </summary>
    Sub DoSendTestMail2(ByVal sSendTo As String, ByVal sMailTitle As String)

        Dim sParam As String

        Dim sMailBody As String = sMailTitle
        sParam = """" & sSendTo & """ """ & sMailBody & """"

        ModProcess.DoExecProc5MULTI(ModOsirase.C_SEMDMAIL_PROCESS, sParam)

    End Sub
    ''' <summary>
    ''' The fixed notification title and a comma are put in front of the body, the same way event
    ''' mails put the title in front of their content.
    ''' </summary>
    Sub DoSendTestMail3(ByVal sSendTo As String, ByVal sMailBody As String)

        Dim sParam As String

        Dim sMailTitlePlusMailBody As String
        sMailTitlePlusMailBody = G_OSHIRASE_MAILTITLE & "," & sMailBody

        sParam = """" & sSendTo & """ """ & sMailTitlePlusMailBody & """"

        ModProcess.DoExecProc5MULTI(ModOsirase.C_SEMDMAIL_PROCESS, sParam)

    End Sub
    Public G_OSHIRASE_MAILTITLE As String = "イベントお知らせ"
    Public G_OSHIRASE_MAILCONTSDEFAULT As String = "本日のイベント"


    Public G_TitleAll As String = ""

    Private Const C_LAUNCHER_PROCESS As String = "LAUNCHER.exe"
    Sub DoLauncher()
        ModProcess.DoExecProc4(C_LAUNCHER_PROCESS)
    End Sub
    Private Const C_HTTPGET_PROCESS As String = "HttpGet.exe"
    Private Const C_PLAYWAV_PROCESS As String = "PlayWav.exe"

    ''' <summary>
    ''' Runs HttpGet.exe with the URL and the work file name, waiting up to 10000 ms. It copies and
    ''' reloads only when DoCheckFileNewsCommerce returns 0.
    ''' </summary>
    Sub DoDownloadNEWSCOMMERCE()

        Dim iRet As Integer
        Dim sParam As String

        sParam = """" & ModNewsCommerce.G_NEWSCOMMERCE_URL & """ """ & ModNewsCommerce.G_NEWSCOMMERCE_DLWorkFile & """"

        Dim iTimeoutms As Integer = 10000

        ModProcess.DoExecProc2WithArg(ModOsirase.C_HTTPGET_PROCESS, sParam, iTimeoutms)

        iRet = ModNewsCommerce.DoCheckFileNewsCommerce(ModNewsCommerce.G_NEWSCOMMERCE_DLWorkFile)
        If iRet <> 0 Then
            Exit Sub
        End If

        'ダウンロードしたファイルをNEWSCOMMERCE.TXTにコピー

        DoAfterDownloadNEWSCOMMERCE()

    End Sub

    ''' <summary>
    ''' Copies the downloaded work file over NEWSCOMMERCE.TXT and reloads it. If the copy throws,
    ''' the old data stays loaded.
    ''' </summary>
    Sub DoAfterDownloadNEWSCOMMERCE()

        Dim sSrc As String
        Dim sDst As String

        sSrc = G_MyPath & "\" & ModNewsCommerce.G_NEWSCOMMERCE_DLWorkFile
        sDst = G_MyPath & "\" & "NEWSCOMMERCE.TXT"

        Dim iRet As Integer = 0

        ' The copy is skipped when the work file already is NEWSCOMMERCE.TXT, and the file is
        ' still reloaded.
        If sDst <> sSrc Then

            Try
                IO.File.Copy(sSrc, sDst, True)
            Catch ex As Exception
                iRet = -1
            End Try
        End If
        If iRet = 0 Then
            ModNewsCommerce.DoReadNewsCommerce()
        End If

    End Sub
    ''' <summary>
    ''' The path is made absolute before it is passed, together with a fixed volume of 10, as two
    ''' quoted arguments.
    ''' </summary>
    Sub DoPlayWavOperation(ByVal sFile As String)

        Dim iVolume As Integer = 10

        Dim sAbPath As String
        Dim sParam As String
        sAbPath = KSPBAS1.KSPMakeFullpath(sFile)

        sParam = """" & sAbPath & """ """ & iVolume.ToString() & """"

        ModProcess.DoExecProc5MULTI(ModOsirase.C_PLAYWAV_PROCESS, sParam)

    End Sub


    Public Const GC_CMD_Reboot As Integer = 98
    Public Const GC_CMD_Shutdown As Integer = 99

    ''' <summary>
    ''' Broadcasts a command as "ssss#####cccc#####", the sequence and the command each as four
    ''' digits. Sequence 3 with command 3 gives "0003#####0003#####", the 18-character form that
    ''' DoJobMenu_ByRemoteUDP accepts.
    ''' </summary>
    Sub DoUDPSendCmdBroadcast(ByVal intCmdNo As Integer)

        ' Numbers above GC_CMD_Shutdown (99) are not sent, which keeps the command within the four
        ' digits the receiver reads.
        If intCmdNo > GC_CMD_Shutdown Then
            Exit Sub
        End If

        Dim iSeq As Integer = KSPAsyncUDP.KSPMakeUDPSeqNo()
        Dim sCmd As String

        sCmd = iSeq.ToString("0000") & "#####" & intCmdNo.ToString("0000") & "#####"

        ' The same datagram is sent five times because UDP may drop packets. A receiver can
        ' therefore get the same command more than once.
        For i As Integer = 1 To 5
            KSPAsyncUDP.KSPUDP_SendBroadcast(sCmd)
        Next

    End Sub

    '"0003#####0003#####"

    Public Const GC_SHUTDOWN As String = "SHUTDOWN"
    Public Const GC_REBOOT As String = "REBOOT"

    Private Const C_DBLQuot As String = """"
    Private Const C_REMOTE_TITLE As String = "リモートジョブメニュー"
    ''' <summary>
    ''' Accepts only the exact 18-character form from DoUDPSendCmdBroadcast. Anything else is
    ''' ignored.
    ''' </summary>
    Sub DoJobMenu_ByRemoteUDP(ByVal sRcvUDP As String)

        If sRcvUDP.Length <> 4 + 5 + 4 + 5 Then
            Exit Sub
        End If

        If sRcvUDP.Substring(4, 5) <> "#####" _
            Or sRcvUDP.Substring(13, 5) <> "#####" Then
            Exit Sub
        End If

        ' Characters 9 to 12 hold the command. Val returns 0 for non-digits, and the check below
        ' rejects 0.
        Dim iJobNo As Integer = Val(sRcvUDP.Substring(4 + 5, 4))

        If iJobNo < 1 Then
            Exit Sub
        End If

        ' Passing False with the remote title makes DoJobMenu shut down or reboot this PC without
        ' asking, and run other jobs locally instead of broadcasting them again.
        DoJobMenu(iJobNo, False, C_REMOTE_TITLE)

    End Sub

    ''' <summary>
    ''' The 20-character form ends in "$$" and sends the job number to DoMailMusicJob instead of the
    ''' job menu.
    ''' </summary>
    Sub DoJobMenu_ByRemoteUDP2(ByVal sRcvUDP As String)

        If sRcvUDP.Length <> 4 + 5 + 4 + 5 + 2 Then
            Exit Sub
        End If

        If sRcvUDP.Substring(4, 5) <> "#####" _
            Or sRcvUDP.Substring(13, 7) <> "#####$$" Then
            Exit Sub
        End If

        Dim iJobNo As Integer = Val(sRcvUDP.Substring(4 + 5, 4))

        If iJobNo < 1 Then
            Exit Sub
        End If

        ModMailMusicJob.DoMailMusicJob(iJobNo)

    End Sub
    ''' <summary>
    ''' Runs only after the license check passes. 99 and 98 are handled before the range check, so
    ''' they work whatever GC_MENUJOBMAX is. With bRemote set, the command is broadcast to other PCs
    ''' instead of being run here.
    ''' </summary>
    Sub DoJobMenu(ByVal intJobNo As Integer, ByVal bRemote As Boolean, ByVal sTitle As String)

        If DoLicenseDOFUNCCHECK(GC_LICENSE_BUNRUI1, GC_LICENSE_USEMSGBOX) <> 0 Then
            KSPWrite_Logging(G_MyLOGLevelNow, 2, GC_NOLICENSE_MSG)
            Exit Sub
        End If

        If intJobNo = GC_CMD_Shutdown Then
            If bRemote Then
                If MsgBox("リモートPCをシャットダウンしますか。", MsgBoxStyle.YesNo, sTitle) = MsgBoxResult.Yes Then
                    DoUDPSendCmdBroadcast(GC_CMD_Shutdown)
                End If
            Else
                ' A command that came in over UDP carries this title and runs without a prompt.
                ' End then stops this process at once.
                If sTitle = C_REMOTE_TITLE Then
                    DoShutdownForce()
                    End
                Else

                    If MsgBox("シャットダウンしますか。", MsgBoxStyle.YesNo, sTitle) = MsgBoxResult.Yes Then
                        'シャットダウン
                        DoShutdownForce()
                        End
                    End If
                    Exit Sub
                End If
            End If
        ElseIf intJobNo = GC_CMD_Reboot Then
            If bRemote Then
                If MsgBox("リモートPCを再起動しますか。", MsgBoxStyle.YesNo, sTitle) = MsgBoxResult.Yes Then
                    DoUDPSendCmdBroadcast(GC_CMD_Reboot)
                End If
            Else
                If sTitle = C_REMOTE_TITLE Then
                    DoRebootForce()
                    End
                Else

                    If MsgBox("再起動しますか。", MsgBoxStyle.YesNo, sTitle) = MsgBoxResult.Yes Then
                        '再起動
                        DoRebootForce()
                        End
                    End If
                    Exit Sub
                End If
            End If
        ElseIf intJobNo < 1 Or intJobNo > GC_MENUJOBMAX Then
            Exit Sub
        Else

            If bRemote Then
                DoUDPSendCmdBroadcast(intJobNo)
                Exit Sub
            End If

            Dim sJob As String

            sJob = ModMenuJob.G_MenuJob(intJobNo)

            ' Commands shorter than five characters are treated as unset and not run.
            If sJob.Length() < 5 Then
                Exit Sub
            End If

            ModProcess.DoExecProc1(sJob)

        End If

    End Sub
    ''' <summary>
    ''' Parses exactly twelve digits in yyyyMMddHHmm format with the current culture. On failure it
    ''' returns DateTime's default value (MinValue) instead of throwing.
    ''' </summary>
    Function fncConvStrToDate(ByVal DateString As String) As System.DateTime
        Dim d As DateTime = New DateTime()
        Dim Format As String = "yyyyMMddHHmm"
        Try
            d = DateTime.ParseExact(DateString, Format, Nothing)
        Catch ex As Exception
            '変換できなかった場合
        End Try
        Return d
    End Function

End Module
