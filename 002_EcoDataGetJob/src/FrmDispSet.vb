Option Strict On

''' <summary>
''' Read-only settings window: each call of DoInitScreen rebuilds the list box from the current
''' global settings, one item per line.
''' </summary>
Public Class FrmDispSet
    '' --------------- Local variables common in this form. ---------------
    Dim Loc_MacAdr As String            '' MACADR of CCU-2.
    Dim Loc_Title As String             '' Form title.

    ''----------------------------------------------------------------------------
    ''   Local const.
    ''----------------------------------------------------------------------------
    Const C_Me As String = "設定内容表示"

    Private Sub DoInitScreen()
        Dim strWork As String
        Dim intForm As Integer, intTo As Integer

        '' Rights info.
        Loc_MacAdr = KSP_MACADR.KSPDoRetSelectedMACADR(0)   '' 0=To know donot wait.

        ' Both the TCP/IP and the RS-232C values go into the title, whichever connection G_TCP
        ' selects.
        Loc_Title = DoMakeLicenseInfForTitleBar(C_Me, "1.0.1", Loc_MacAdr, ModBeLinksProtocol.G_SendIP, ModBeLinksProtocol.G_SendPortNo, ModBeLinksProtocol.G_ConnectRS232C_Port, ModBeLinksProtocol.G_RS232CBaudRate)
        Me.Text = Loc_Title             '' Form title include company name / rights info etc.

        ''-------------------------------------------------------------
        '' Display current start time.
        ''-------------------------------------------------------------
        DoDisp1Clear()                      '' Clear display of listbox.

        strWork = KSPToday3() & " " & KSPTime2()                   '' Curent time  2016/01/13 15:09:10 etc.
        DoDisp1WithNewLine(strWork)

        '' Display the number of children.
        strWork = "子機数＝" & G_NumKOKI.ToString()
        DoDisp1WithNewLine(strWork)

        strWork = "データを取得する子機(CH)"
        DoDisp1(strWork)

        strWork = ""
        ' Units 1 to G_NumKOKI take two characters each, the number or "--" when the exist flag is
        ' 0. After every 20th unit the line is flushed, e.g. 25 units give one 40-character line
        ' and then a 10-character line.
        For intForm = 1 To G_NumKOKI
            If G_KOKI_ExistFlag(intForm) <> 0 Then
                strWork = strWork & intForm.ToString("00")          '' Child's exist.
            Else
                strWork = strWork & "--"
            End If

            '' 1 is mother so show separately. Separate every twenty units.
            If (intForm Mod 20 = 0) AndAlso (intForm > 1) AndAlso (strWork.Length > 0) Then
                DoDisp1(strWork)
                strWork = ""
            End If
        Next

        '' For last line.
        If strWork.Length > 0 Then
            DoDisp1WithNewLine(strWork)
        Else
            strWork = ""
            DoDisp1WithNewLine(strWork)
        End If

        ''-------------------------------------------------------------
        '' Tuusin settei wo hyouji.
        ''-------------------------------------------------------------
        '' Set TCP/IP or RS232C param.
        If G_TCP Then
            DoDisp1("通信設定(LAN / TCP/IP)")       '' Slect : TCP/IP
            strWork = "IPアドレス=" & G_SendIP & " ポート番号=" & G_SendPortNo.ToString()
            DoDisp1WithNewLine(strWork)
        Else
            DoDisp1("通信設定(COMポート)")           '' Select : RS-232C
            strWork = "COMポート=" & G_ConnectRS232C_Port & " 通信スピード=" & G_RS232CBaudRate.ToString()
            DoDisp1WithNewLine(strWork)
        End If

        '' Display automatic acqusition data
        strWork = "自動取得するデータ　　　："
        ' Any value other than 1, 2 or 3 shows "なし".
        Select Case G_AutoCollectSelectJob
            Case 1
                strWork = strWork & "デマンド"
            Case 2
                strWork = strWork & "エコデータ"
            Case 3
                strWork = strWork & "デマンド＆エコデータ"
            Case Else
                strWork = strWork & "なし"
        End Select
        DoDisp1(strWork)

        '' Display the range of automatic acqusition data
        strWork = "自動取得するデータの範囲："
        Select Case G_AutoCollectSelectDayRange
            Case 1
                strWork = strWork & "前日のみ"
            Case 2
                strWork = strWork & "前月"    '' Previous month.
            Case 3
                strWork = strWork & "前月初日～前日"
            Case Else
                strWork = strWork & "なし"
        End Select
        DoDisp1(strWork)

        '' Display the execution time of automatic acquisition setting.
        strWork = "実施時間：" & G_TIMESPECIFIED_HOURFR.ToString("00") & ":" & G_TIMESPECIFIED_MINUFR.ToString("00") & "～" & G_TIMESPECIFIED_HOURTO.ToString("00") & ":" & G_TIMESPECIFIED_MINUTO.ToString("00")
        DoDisp1WithNewLine(strWork)

        strWork = "通信基本パラメータ"
        DoDisp1(strWork)
        ' Integer division drops the remainder, e.g. a count of 35 shows 3.
        intTo = G_Recv_TimeOut_Cnt \ 10
        strWork = "タイムアウト時間：" & intTo.ToString()
        DoDisp1(strWork)
        strWork = "スキップまでのリトライ数：" & G_RecvData_RetryCntToSkip.ToString()
        DoDisp1(strWork)
        strWork = "スキップMax数：" & G_RecvData_RetrySkipMaxCnt.ToString()
        DoDisp1WithNewLine(strWork)
    End Sub

#Region "Form-level event handlers."

    Private Sub FrmDispSet_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        '' Don't write any code.
    End Sub

    Private Sub FrmDispSet_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.Icon = G_MyIcon              '' Set icon.
        ' Reset to 0 on every opening. This form never sets it to anything else.
        G_IF_SUBFORMRESULT = 0

        DoCenterForm(Me)                '' Center of screen.

        DoInitScreen()                  '' Display initial screen.
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
#End Region

#Region "Listbox accessing routine."
    ''----------------------------------------------------------------------------
    ''   Display in listbox with newline.
    ''
    ''   <Argument>sMsg      : Display sring(msg)
    ''   <Return>            : None
    ''----------------------------------------------------------------------------
    Private Sub DoDisp1WithNewLine(sMsg As String)
        DoDisp1(sMsg)
        DoDisp1("")

    End Sub
    ''----------------------------------------------------------------------------
    ''   Display in listbox.
    ''
    ''   <Argument>sMsg      : Display sring(msg)
    ''   <Return>            : None
    ''----------------------------------------------------------------------------
    Private Sub DoDisp1(sMsg As String)
        ' When the item count passes G_MaxLine_Listbox the list is emptied first, so a small limit
        ' would drop the top part of this screen.
        If lstDisp.Items.Count > G_MaxLine_Listbox Then
            DoDisp1Clear()
        End If

        lstDisp.Items.Add(sMsg)
        ' Selecting the newest item keeps it scrolled into view.
        lstDisp.SetSelected(lstDisp.Items.Count - 1, True)
    End Sub

    ''----------------------------------------------------------------------------
    ''   Clear display in listbox.
    ''
    ''   <Argument>sMSg      :   None.
    ''   <Return>            :   None.
    ''----------------------------------------------------------------------------
    Private Sub DoDisp1Clear()
        lstDisp.Items.Clear()
    End Sub
#End Region
End Class
