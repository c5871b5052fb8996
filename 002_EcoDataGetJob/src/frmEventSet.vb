' Collects one reminder event and then either stores it in the shared G_Event table or sends it as
' a test mail. The reminder has an alarm date and time, body text, up to three recipients and an
' optional program path. Both buttons run the same sequence: fncCheckInput checks the alarm
' fields, then fncCheckInput2 copies the recipients and job into LocEvent and requires at least
' one of them. After that, subGetDispData fills in the rest of the record. The form opens compact,
' and the "+"/"-" button switches between two heights.
Imports System.IO
Imports EcoDataGetJob.ModOsirase

Public Class frmEventSet
    ''' <summary>
    ''' Form heights for the collapsed and the expanded layout.
    ''' </summary>
    Private Const C_FORM_HEIGHT1 As Integer = 195
    Private Const C_FORM_HEIGHT2 As Integer = 324
    ''' <summary>
    ''' Working record shared by validation, data gathering and saving; it is reused across clicks
    ''' rather than recreated.
    ''' </summary>
    Private LocEvent As T_EVENT
    Private Sub txtJob_DragDrop(ByVal sender As Object, _
                            ByVal e As System.Windows.Forms.DragEventArgs) _
                            Handles txtJob.DragDrop
        ' Only the first dropped path is used, and it is accepted only if File.Exists finds it as
        ' a file; otherwise the text box keeps its contents.
        Dim fileNames() As String
        fileNames = CType(e.Data.GetData( _
            DataFormats.FileDrop, False), String())
        If System.IO.File.Exists(fileNames(0)) = True Then
            txtJob.Text = fileNames(0)
            ' Replaces the raw dropped path with its normalized form.
            txtJob.Text = KSPMakeFullpath_ForCheckInput(txtJob.Text.Trim)
        End If
    End Sub
    Private Sub txtJob_DragEnter(ByVal sender As Object, _
                            ByVal e As System.Windows.Forms.DragEventArgs) _
                            Handles txtJob.DragEnter
        ' Copy is offered only for file-list drops, so other drag data cannot reach
        ' txtJob_DragDrop.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    Private Sub frmEventSet_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KSPCenterForm(Me)
        subInitDisp()
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Sub btnSetEvent_Click(sender As Object, e As EventArgs) Handles btnSetEvent.Click
        ' fncCheckInput2 must run before subGetDispData, because it already writes the recipients
        ' and job into LocEvent.
        If fncCheckInput() < 0 Then Return
        If fncCheckInput2(LocEvent) < 0 Then Return
        subGetDispData(LocEvent)

        ' A negative slot number means every event slot is taken, and the error message says the
        ' registration limit is exceeded.
        Dim intNo As Integer = DoGetEventNoForNewReg()
        If intNo < 0 Then
            MsgBox("登録可能なイベントを超えています。", MsgBoxStyle.OkOnly, Me.Text)
            Return
        End If
        LocEvent.intNo = intNo
        LocEvent.intSENTFLAG = 1
        ' The record is placed in the shared array before it is saved, and the count is recomputed
        ' afterwards so it includes the new entry.
        G_Event(intNo) = LocEvent
        DoSaveEventInf1(G_Event(intNo))
        G_EventCount = DoGetEventCount() '回覧件数

        Me.Close()
    End Sub
    Private Sub btnSetSetting_Click(sender As Object, e As EventArgs)
        subGetDispData(LocEvent)
        ModOshiraseBaseInf.DoSaveOshiraseSystemInf()
        Me.Close()
    End Sub
    Private Sub btnDetail_Click(sender As Object, e As EventArgs) Handles btnDetail.Click
        ' The button caption doubles as the expanded/collapsed state, and fncCheckInput2_InpErrMsg
        ' relies on the same test.
        If btnDetail.Text = "+" Then
            DoFormBig()
        Else
            DoFormSmall()
        End If
    End Sub

    Private Sub btnRef_Click(sender As Object, e As EventArgs) Handles btnRef.Click
        Dim ret As String = DoOpenDialogFile()
        If ret <> "" Then
            txtJob.Text = KSPMakeFullpath_ForCheckInput(ret)
        End If
    End Sub
    Private Sub btnTestSend_Click(sender As Object, e As EventArgs) Handles btnTestSend.Click
        If fncCheckInput() < 0 Then Return
        If fncCheckInput2(LocEvent) < 0 Then Return

        subGetDispData(LocEvent)

        Dim mailto, msg As String
        mailto = DoMakeMailTo(LocEvent.strSendTo1, LocEvent.strSendTo2, LocEvent.strSendTo3)
        ' The modal preview shows the recipients and body, and the mail is sent only after it is
        ' dismissed.
        msg = mailto & vbCrLf & LocEvent.strEVENTBODY
        MsgBox(msg, MsgBoxStyle.OkOnly, Me.Text)
        DoSendTestMail3(mailto, LocEvent.strEVENTBODY)
    End Sub

    Private Sub subInitDisp()
        DoFormSmall()
        ' The slicing assumes KSPToday2 returns the year in the first four characters, then month
        ' and day as two characters each.
        Dim YMD As String = KSPToday2()
        tbxAlmDateY.Text = YMD.Substring(0, 4)
        tbxAlmDateM.Text = YMD.Substring(4, 2)
        tbxAlmDateD.Text = YMD.Substring(6, 2)
        tbxAlmTimeH.Text = ""
        tbxAlmTimeM.Text = ""
        tbxAlmBODY.Text = G_OSHIRASE_MAILCONTSDEFAULT

        tbxEventDateY.Text = YMD.Substring(0, 4)
        tbxEventDateM.Text = YMD.Substring(4, 2)
        tbxEventDateD.Text = YMD.Substring(6, 2)
        tbxEventTimeH.Text = ""
        tbxEventTimeM.Text = ""
        txtSendTo01.Text = ModOshiraseBaseInf.G_MailToDefault01
        txtSendTo02.Text = ModOshiraseBaseInf.G_MailToDefault02
        txtSendTo03.Text = ModOshiraseBaseInf.G_MailToDefault03
    End Sub
    Private Sub DoFormBig()
        btnDetail.Text = "-"
        Me.Height = C_FORM_HEIGHT2
    End Sub
    Private Sub DoFormSmall()
        btnDetail.Text = "+"
        Me.Height = C_FORM_HEIGHT1
    End Sub
    ''' <summary>
    ''' Val yields 0 for blank or non-numeric text, so empty fields become 0 rather than raising
    ''' errors.
    ''' </summary>
    Private Sub subGetDispData(ByRef tEvent As T_EVENT)
        Dim hh1, mi1 As Integer
        Dim yyyy2, mm2, dd2 As Integer
        Dim strEVENTDATETIME As String
        strEVENTDATETIME = ""

        tEvent.intYYYY = Val(tbxAlmDateY.Text.Trim)
        tEvent.intMM = Val(tbxAlmDateM.Text.Trim)
        tEvent.intDD = Val(tbxAlmDateD.Text.Trim)
        tEvent.intHour = Val(tbxAlmTimeH.Text.Trim)
        tEvent.intMinute = Val(tbxAlmTimeM.Text.Trim)

        yyyy2 = Val(tbxEventDateY.Text.Trim)
        mm2 = Val(tbxEventDateM.Text.Trim)
        dd2 = Val(tbxEventDateD.Text.Trim)
        hh1 = Val(tbxEventTimeH.Text.Trim)
        mi1 = Val(tbxEventTimeM.Text.Trim)
        ' The event date is added only when year, month and day are all positive, formatted as
        ' year/month/day with the year padded to four digits and the others to two. The event
        ' fields are never range-checked.
        If yyyy2 > 0 And mm2 > 0 And dd2 > 0 Then
            strEVENTDATETIME = yyyy2.ToString("0000") & "/" _
                             & mm2.ToString("00") & "/" _
                             & dd2.ToString("00")
        Else
        End If

        ' If the hour is blank, the minute is ignored even when filled in. For example, hour 9 and
        ' minute 4 after a date give "_09:04", and hour 9 with a blank minute gives "_09".
        If tbxEventTimeH.Text.Trim <> "" Then
            If strEVENTDATETIME <> "" Then strEVENTDATETIME &= "_"
            strEVENTDATETIME &= hh1.ToString("00")
            If tbxEventTimeM.Text.Trim <> "" Then
                strEVENTDATETIME &= ":" & mi1.ToString("00")
            End If
        Else
        End If
        tEvent.strEVENTDATETIME = strEVENTDATETIME
        tEvent.strEVENTBODY = tbxAlmBODY.Text.Trim

        subGetDispData2(tEvent)

        ' subGetDispData2 stores the raw trimmed path, so this normalization has to come after it.
        tEvent.strJob = KSPMakeFullpath_ForCheckInput(txtJob.Text.Trim)

    End Sub
    Private Sub subGetDispData2(ByRef tEvent As T_EVENT)
        tEvent.strSendTo1 = txtSendTo01.Text.Trim
        tEvent.strSendTo2 = txtSendTo02.Text.Trim
        tEvent.strSendTo3 = txtSendTo03.Text.Trim
        tEvent.strJob = txtJob.Text.Trim
    End Sub
    Private Function fncCheckInput() As Integer
        ' Every check uses Val, so non-numeric text counts as 0. The day check allows up to 31
        ' whatever the month.
        If Val(tbxAlmDateY.Text) < 2000 Then
            fncCheckInput_InpErrMsg()
            tbxAlmDateY.Focus()
            Return -1
        End If
        If Val(tbxAlmDateM.Text) < 1 Or Val(tbxAlmDateM.Text) > 12 Then
            fncCheckInput_InpErrMsg()
            tbxAlmDateM.Focus()
            Return -1
        End If
        If Val(tbxAlmDateD.Text) < 1 Or Val(tbxAlmDateD.Text) > 31 Then
            fncCheckInput_InpErrMsg()
            tbxAlmDateD.Focus()
            Return -1
        End If
        ' The blank test is needed because Val of an empty string is 0, which would pass the 0–23
        ' range.
        If tbxAlmTimeH.Text.Trim = "" Then
            fncCheckInput_InpErrMsg()
            tbxAlmTimeH.Focus()
            Return -1
        End If
        If Val(tbxAlmTimeH.Text) < 0 Or Val(tbxAlmTimeH.Text) > 23 Then
            fncCheckInput_InpErrMsg()
            tbxAlmTimeH.Focus()
            Return -1
        End If
        If tbxAlmTimeM.Text.Trim = "" Then
            fncCheckInput_InpErrMsg()
            tbxAlmTimeM.Focus()
            Return -1
        End If
        If Val(tbxAlmTimeM.Text) < 0 Or Val(tbxAlmTimeM.Text) > 59 Then
            fncCheckInput_InpErrMsg()
            tbxAlmTimeM.Focus()
            Return -1
        End If
        ' The body may be empty only when a program path is given.
        If tbxAlmBODY.Text.Trim = "" _
        AndAlso txtJob.Text.Trim = "" Then
            fncCheckInput_InpErrMsg()
            tbxAlmBODY.Focus()
            Return -1
        End If
        Return 0
    End Function
    Private Function fncCheckInput2(ByRef tEvent As T_EVENT) As Integer
        subGetDispData2(tEvent)
        Dim mailto As String
        mailto = DoMakeMailTo(tEvent.strSendTo1, tEvent.strSendTo2, tEvent.strSendTo3)
        ' Fails only when there is neither a recipient address nor a program path.
        If mailto = "" AndAlso tEvent.strJob = "" Then
            fncCheckInput2_InpErrMsg()
            txtSendTo01.Focus()
            Return -1
        End If
        Return 0
    End Function
    Private Sub fncCheckInput2_InpErrMsg()
        ' Expands the form first, so the recipient box that receives focus is shown.
        If btnDetail.Text = "+" Then btnDetail.PerformClick()
        fncCheckInput_InpErrMsg()
    End Sub
    Private Sub fncCheckInput_InpErrMsg()
        MsgBox("入力値が間違っています。", MsgBoxStyle.OkOnly, Me.Text)
    End Sub
    Private Sub txtJob_MouseEnter(sender As Object, e As EventArgs) Handles txtJob.MouseEnter
        lblHint.Visible = True
    End Sub
    Private Sub txtJob_MouseLeave(sender As Object, e As EventArgs) Handles txtJob.MouseLeave
        lblHint.Visible = False
    End Sub
    Private Const C_FILEEXT As String = ".EXE"
    Private Const C_FILTER As String = "全て|*.*|EXEファイル(*.EXE)|*.EXE"
    ''' <summary>
    ''' Returns the chosen path, or an empty string on cancel or when the file is not found.
    ''' </summary>
    Private Function DoOpenDialogFile() As String
        Dim fileexist As Integer
        Dim currntDir As String
        Dim iniDir As String
        Dim defaultFname As String
        Dim fext As String
        Dim ffilter As String
        Dim retFname As String
        Dim msg As String
        currntDir = System.IO.Directory.GetCurrentDirectory()
        iniDir = KSPMyAppDir()
        defaultFname = ""
        fext = C_FILEEXT
        ffilter = C_FILTER

        retFname = DoShowOpenDialog(iniDir, defaultFname, fext, ffilter)
        ' Restores the working directory captured before the dialog, so browsing does not leave it
        ' changed.
        System.Environment.CurrentDirectory = currntDir
        If retFname.Length < 1 Then
            Return ""
        End If
        fileexist = KSPFileIsExist(retFname)
        ' KSPFileIsExist returns 0 for an existing file, so any other value is treated as missing.
        If fileexist <> 0 Then
            msg = "ファイルがありません。(" & retFname & ")"
            MsgBox(msg, MsgBoxStyle.Critical, "実行モジュールを選択")
            Return ""
        End If
        Return retFname
    End Function
End Class
