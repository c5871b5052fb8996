Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports Xunit
Imports EcoDataGetJob

''' <summary>
''' Each test gets a fresh temporary G_MyPath, so forms save into an empty folder and the readers
''' see only what the test wrote.
''' </summary>
Public Class EcoSettingsFormTests
    Public Sub New()
        ModMain.G_MyPath = NewTempDir()
    End Sub

    ''' <summary>
    ''' The helper opens a form of type T and shows it so its load handling runs. It then lets fill
    ''' enter values, clicks the given OK button and disposes the form.
    ''' </summary>
    Private Shared Sub SaveWith(Of T As {Windows.Forms.Form, New})(ByVal fill As Action(Of T), ByVal okButton As Func(Of T, Windows.Forms.Button))
        Using f As New T()
            f.Show()
            fill(f)
            ClickButton(okButton(f))
        End Using
    End Sub

    <Fact>
    Public Sub ProtocolFormsSaveWhatTheReadersReadBack()
        SaveWith(Of FrmCommSelect)(Sub(f) f.rdoCOM.Checked = True, Function(f) f.btnOK)
        SaveWith(Of FrmLANSet)(Sub(f)
                                   f.txtIP.Text = "127.0.0.1"
                                   f.txtPortNo.Text = "15001"
                               End Sub, Function(f) f.btnOK)
        SaveWith(Of FrmCOMMPORTSet)(Sub(f)
                                        f.cmbPort.SelectedItem = "COM3"
                                        f.cmbBaudRate.SelectedItem = "19200"
                                        f.cmbRS485BaudRate.SelectedItem = "4800"
                                    End Sub, Function(f) f.btnOK)
        SaveWith(Of FrmGetDataParaSet)(Sub(f)
                                           f.txtTimeOut.Text = "5"
                                           f.txtRetryCntToSkip.Text = "2"
                                           f.txtRetrySkipMaxCnt.Text = "7"
                                       End Sub, Function(f) f.btnOK)
        ' The globals are set away from the saved values, so the assertions below prove
        ' DoInitBeLinksProtocol read them from the file. G_TCP starts True because the COM choice
        ' must turn it False.
        ModBeLinksProtocol.G_TCP = True
        ModBeLinksProtocol.G_SendIP = ""
        ModBeLinksProtocol.G_SendPortNo = 0
        ModBeLinksProtocol.G_ConnectRS232C_Port = ""
        ModBeLinksProtocol.G_Recv_TimeOut_Cnt = 0
        ' These sections are appended to the PROTOCOL.INI the forms wrote.
        File.AppendAllText(Path.Combine(ModMain.G_MyPath, "PROTOCOL.INI"), "[SPECIFIEDTIME]" & vbCrLf & "SELECT=2" & vbCrLf & "SELECTDAYRANGE=3" & vbCrLf &
                           "HOURFR=8" & vbCrLf & "MINUTO=45" & vbCrLf & "[FOLDER]" & vbCrLf & "PARENT=/data" & vbCrLf)
        ModBeLinksProtocol.DoInitBeLinksProtocol()
        Assert.False(ModBeLinksProtocol.G_TCP)
        Assert.Equal("127.0.0.1:15001", ModBeLinksProtocol.G_SendIP & ":" & ModBeLinksProtocol.G_SendPortNo)
        Assert.Equal("COM3 19200 4800", ModBeLinksProtocol.G_ConnectRS232C_Port & " " & ModBeLinksProtocol.G_RS232CBaudRate & " " & ModBeLinksProtocol.G_RS485BaudRate)
        ' The timeout entered as 5 reads back as 50, ten times the entered figure, while the two
        ' retry counts come back as typed.
        Assert.Equal("50 2 7", ModBeLinksProtocol.G_Recv_TimeOut_Cnt & " " & ModBeLinksProtocol.G_RecvData_RetryCntToSkip & " " & ModBeLinksProtocol.G_RecvData_RetrySkipMaxCnt)
        Assert.Equal("2 3 8 45", ModBeLinksProtocol.G_AutoCollectSelectJob & " " & ModBeLinksProtocol.G_AutoCollectSelectDayRange & " " &
                     ModBeLinksProtocol.G_TIMESPECIFIED_HOURFR & " " & ModBeLinksProtocol.G_TIMESPECIFIED_MINUTO)
        Assert.Equal("/data", ModBeLinksProtocol.G_BeLinksFile_ParentFolder)
    End Sub

    <Fact>
    Public Sub ChannelFormSavesThePresentChannels()
        ' Four channels give four list items, and item i matches flag i + 1, so unchecking item 1
        ' should leave flags 1, 0, 1, 1.
        ModDemandWatch.G_NumKOKI = 4
        SaveWith(Of FrmCHSet)(Sub(f)
                                  For i As Integer = 0 To 3
                                      f.lstCH.SetItemChecked(i, i <> 1)
                                  Next
                              End Sub, Function(f) f.btnOK)
        ' Flag 2 is set to 1 in memory, so a 0 afterwards proves the reader took it from the file.
        ModDemandWatch.G_KOKI_ExistFlag(2) = 1
        ModSETTEIFileOpe.DoReadKOKIExistFlag()
        Assert.Equal({1, 0, 1, 1}, ModDemandWatch.G_KOKI_ExistFlag.Skip(1).Take(4))
    End Sub

    <Fact>
    Public Sub ScheduleFormSavesAndTheReaderReadsBack()
        ' The folder is empty, so every slot starts without a job, which the check after the
        ' refused entry relies on.
        ModScheduleJob.DoReadScheduleJobInf()
        Using f As New FrmSetScheduleJob()
            f.Show()
            ' Index 2 is No. 3, the slot asserted after the reread.
            f.cmbNo.SelectedIndex = 2
            ' A "*" is saved as -1, the open-field value, and is shown as "*" again.
            f.txtDateY.Text = "*"
            f.txtDateM.Text = "12"
            f.txtDateD.Text = "24"
            f.txtTimeH.Text = "*"
            f.txtTimeM.Text = "30"
            f.cmbJob.Text = "REBOOT"
            ' Month 0 is refused with a message, and nothing is stored.
            f.txtDateM.Text = "0"
            ' MessageBoxesShownBy counts the message boxes raised while the click runs, so one
            ' means the month was refused.
            Assert.Equal(1, MessageBoxesShownBy(Sub() ClickButton(f.btnSET)))
            Assert.Equal("", ModScheduleJob.G_ScheduleJob(3).strJob)
            f.txtDateM.Text = "12"
            ClickButton(f.btnSET)
            ' Choosing another No. shows that slot.
            f.cmbNo.SelectedIndex = 0
            ' Slot 1 was never set, so its job box is empty.
            Assert.Equal("", f.cmbJob.Text)
            f.cmbNo.SelectedIndex = 2
            Assert.Equal("24 REBOOT", f.txtDateD.Text & " " & f.cmbJob.Text)
        End Using
        ' The slot is cleared in memory and reread, so the values below come from the file rather
        ' than from the form's last write.
        ModScheduleJob.G_ScheduleJob(3).DoClear()
        ModScheduleJob.DoReadScheduleJobInf()
        With ModScheduleJob.G_ScheduleJob(3)
            Assert.Equal("3 -1 12 24 -1 30 REBOOT", String.Join(" ", .intNo, .intYYYY, .intMM, .intDD, .intHour, .intMinute, .strJob))
            Assert.Equal("*/12/24 *:30", ModScheduleJob.DoMakeScheduleDate4Disp(.intYYYY, .intMM, .intDD) & " " & ModScheduleJob.DoMakeScheduleTime4Disp(.intHour, .intMinute))
        End With
        Assert.Equal("", ModScheduleJob.G_ScheduleJob(1).strJob)
    End Sub

    <Fact>
    Public Sub JobFormsRefuseAHalfEntryAndClearAnEmptyOne()
        ModMenuJob.InitMenuJob()
        ModMenuJob.G_MenuJobTitle(1) = "old"
        ModMenuJob.G_MenuJob(1) = "/bin/true"
        Using f As New FrmSetMenuJob()
            f.Show()
            ' Emptying only the job leaves a half entry, which is refused, so title and job keep
            ' their old values.
            f.txtJob.Text = ""
            ClickButton(f.btnSET)
            Assert.Equal("old /bin/true", ModMenuJob.G_MenuJobTitle(1) & " " & ModMenuJob.G_MenuJob(1))
            ' With title and job both empty, the slot is cleared.
            f.txtTitle.Text = ""
            ClickButton(f.btnSET)
            Assert.Equal("", ModMenuJob.G_MenuJobTitle(1) & ModMenuJob.G_MenuJob(1))
        End Using
        ModLaunch.DoReadLaunchJobInf()
        ModLaunch.G_LaunchJobMemo(1) = "old"
        ModLaunch.G_LaunchJob(1) = "/bin/true"
        Using f As New FrmSetLauncherJob()
            f.Show()
            ' The launcher form also refuses an empty job beside a memo, and the old job stays.
            f.txtJob.Text = ""
            ClickButton(f.btnSET)
            Assert.Equal("/bin/true", ModLaunch.G_LaunchJob(1))
        End Using
    End Sub

    <Fact>
    Public Sub FtpTestUploadChecksTheTestDateAndChannel()
        ModDemandWatch.G_NumKOKI = 4
        ModFTPUpload.G_FTP_RequestFlag = 0
        Using f As New FrmFTPSet()
            f.Show()
            ' Month 13 is out of range, so one message box appears and the request flag stays 0.
            f.txtTESTMM.Text = "13"
            Assert.Equal(1, MessageBoxesShownBy(Sub() ClickButton(f.btnTESTUpload)))
            Assert.Equal(0, ModFTPUpload.G_FTP_RequestFlag)
            f.txtTESTMM.Text = "12"
            ' Month 12 is accepted, and the click raises the request flag to 1.
            ClickButton(f.btnTESTUpload)
            Assert.Equal(1, ModFTPUpload.G_FTP_RequestFlag)
        End Using
        ModFTPUpload.G_FTP_RequestFlag = 0
    End Sub

    <Fact>
    Public Sub ClearingAFormTakesEveryKindOfTextBox()
        ' A MaskedTextBox beside a plain TextBox in one panel checks that clearing and whitening
        ' reach each kind.
        Using p As New Windows.Forms.Panel(), m As New Windows.Forms.MaskedTextBox() With {.Text = "12"}, t As New Windows.Forms.TextBox() With {.Text = "x"}
            p.Controls.Add(m)
            p.Controls.Add(t)
            m.BackColor = Drawing.Color.Red
            ModTools.subClearAllTextBox(p)
            ModTools.subWhiteAllTextBox(p)
            Assert.Equal("", m.Text & t.Text)
            Assert.Equal(Drawing.Color.White, m.BackColor)
        End Using
    End Sub

    <Fact>
    Public Sub BaseAndMailSoundFormsShowWhatIsSaved()
        ModMailBaseInf.G_SelectMailNo = 2
        ModMailBaseInf.G_SendFrSMTPPORT = 465
        Using f As New frmBaseInf()
            f.Show()
            ' Port 465 is expected to select the entry at index 2 of the SMTP port list.
            Assert.Equal(2, f.cmbSMTPPort.SelectedIndex)
        End Using
        ModMailMusicJob.G_MailMusicJob(1) = New ModMailMusicJob.T_MAILMUSICJOB With {.intNo = 1, .strJOBMAILTITLE = "t1", .strJOBWAVFILE = "", .strSendTo1 = "one@example.com", .strSendTo2 = "", .strSendTo3 = ""}
        ModMailMusicJob.G_MailMusicJob(2) = New ModMailMusicJob.T_MAILMUSICJOB With {.intNo = 2, .strJOBMAILTITLE = "t2", .strJOBWAVFILE = "", .strSendTo1 = "two@example.com", .strSendTo2 = "", .strSendTo3 = ""}
        Using f As New FrmMailMusicJobSet()
            f.Show()
            ' Row 1 of the grid is slot 2, with its first address in cell 1.
            Assert.Equal("two@example.com", f.DataGridView1.Rows(1).Cells(1).Value)
        End Using
        Assert.Equal("two@example.com", ModMailMusicJob.G_MailMusicJob(2).strSendTo1)
    End Sub
End Class

Public Class WakeOnLanTests
    <Fact>
    Public Sub MagicPacketAndShutdownCommandReachTheHost()
        ' Both listeners are bound on loopback before sending: port 9 takes the magic packet and
        ' 50001 the shutdown command. The 5 s timeouts make Receive throw instead of hanging.
        Using wol As New UdpClient(New IPEndPoint(IPAddress.Loopback, 9)), cmd As New UdpClient(New IPEndPoint(IPAddress.Loopback, 50001))
            wol.Client.ReceiveTimeout = 5000
            cmd.Client.ReceiveTimeout = 5000
            KSPWOLvb.KSPWOLSendMagicPacket("127.0.0.1", "00-1A-2b-3C-4D-5E")
            KSPWOLvb.KSPWOLShutdownPC("127.0.0.1")
            Dim ep As IPEndPoint = Nothing
            Dim packet As Byte() = wol.Receive(ep)
            ' A magic packet is 6 bytes of FF followed by the MAC 16 times: 6 + 16 × 6 = 102.
            Assert.Equal(102, packet.Length)
            Assert.All(packet.Take(6), Sub(b) Assert.Equal(CByte(&HFF), b))
            For i As Integer = 0 To 15
                ' Mixed-case hex such as "2b" still yields byte 2B, and copy i starts at offset 6
                ' + i × 6.
                Assert.Equal(New Byte() {&H0, &H1A, &H2B, &H3C, &H4D, &H5E}, packet.Skip(6 + i * 6).Take(6))
            Next
            ' The shutdown command has the same layout as the menu job's datagram, with 0099
            ' between the markers.
            Assert.Matches("^\d{4}#####0099#####$", Text.Encoding.UTF8.GetString(cmd.Receive(ep)))
        End Using
    End Sub
End Class

Public Class AutoCollectionTests
    <Fact>
    Public Sub LauncherJobStartsTheCollectorUntilItReportsZero()
        Dim d As String = NewTempDir()
        ModMain.G_MyPath = d
        ' A collector that logs its arguments and reports 1 on its first run, 0 after.
        File.WriteAllText(Path.Combine(d, "collector.sh"), "#!/bin/sh" & vbLf & "cd '" & d & "'" & vbLf & "echo ""$@"" >> args.txt" & vbLf &
                          "printf '[RESULT]\r\nRESULT=%s\r\n' $(( $(wc -l < args.txt) > 1 ? 0 : 1 )) > AUTOECOREAD.INI" & vbLf)
        Process.Start("chmod", "+x """ & Path.Combine(d, "collector.sh") & """").WaitForExit()
        ModLaunchDataGetJob.G_LaunchAutoDataGetExe = "collector.sh"
        ' Job 3 with day range 2 is expected to start the collector with the arguments AUTOALL 2.
        ModBeLinksProtocol.G_AutoCollectSelectJob = 3
        ModBeLinksProtocol.G_AutoCollectSelectDayRange = 2
        ModLaunchDataGetJob.DoInitLaunchAutoDataGet()
        ' Six launcher passes run, each waiting for the started collector to exit, so its result
        ' file is written before the next pass reads it.
        For i As Integer = 1 To 6
            ModLaunchDataGetJob.DoLauncherJob()
            If ModLaunchDataGetJob.G_pROC_AutoDataGet IsNot Nothing Then ModLaunchDataGetJob.G_pROC_AutoDataGet.WaitForExit(5000)
        Next
        ' Six passes give only two runs: after the first reports 1 the collector is started again,
        ' and after the second reports 0 no more starts follow.
        Assert.Equal({"AUTOALL 2", "AUTOALL 2"}, File.ReadAllLines(Path.Combine(d, "args.txt")))
        Assert.Equal(1, ModLaunchDataGetJob.G_AutoDataGet_CompleteFlag)
        ModLaunchDataGetJob.G_LaunchAutoDataGetExe = "EcoSurveiDataRead.exe"
    End Sub
End Class
