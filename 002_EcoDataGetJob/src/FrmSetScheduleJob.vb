' Lets the user view, edit and delete the numbered scheduled-job slots held in the shared
' G_ScheduleJob array. Each slot holds a date, an hour, a minute and a job text (SHUTDOWN, REBOOT
' or a file path). Load sets Loc_No to 1 and fills the slot combo, the job combo and the grid, and
' choosing a slot number copies that slot into the text boxes. Setting a slot runs three steps in
' order: DoCheckInput rejects blank boxes, DoGetScreen parses the boxes into Loc_ScheduleJob with
' "*" becoming -1, and DoCheckInput2 range-checks the result. Only then is the slot overwritten,
' saved, reread and redrawn.
Imports System.IO

Public Class FrmSetScheduleJob
    Private Loc_FirstTime As Integer
    ''' <summary>
    ''' 1-based slot number taken from cmbNo.SelectedIndex + 1 and used directly as the
    ''' G_ScheduleJob index.
    ''' </summary>
    Private Loc_No As Integer
    ''' <summary>
    ''' Staging record filled by DoGetScreen and adjusted by DoCheckInput2, which sets intNo and the
    ''' full job path; it is copied into G_ScheduleJob only after both checks pass.
    ''' </summary>
    Private Loc_ScheduleJob As T_SCHEDULEJOB

    Private Const C_FILEEXT As String = ".EXE"
    ''' <summary>
    ''' Two filter pairs for the open dialog: all files, and EXE files.
    ''' </summary>
    Private Const C_FILTER As String = "全て|*.*|EXEファイル(*.EXE)|*.EXE"

    Private Sub DoSetScreen()
        ' Items are zero-padded slot numbers in order, so index i-1 always means slot i; with 10
        ' slots the items run "01" to "10".
        cmbNo.Items.Clear()
        Dim i As Integer
        For i = 1 To GC_SCHEDULEJOBMAX
            cmbNo.Items.Add(i.ToString("00"))
        Next
        ' Loc_No must be 1 to 10 here. This selection raises cmbNo.SelectedIndexChanged (and
        ' TextChanged on Windows), which also shows the slot.
        cmbNo.SelectedIndex = Loc_No - 1
        DoDispJobInf(Loc_No)

        ' Only these two fixed entries are listed, but the job can also be typed, dropped or
        ' browsed in as a path.
        cmbJob.Items.Clear()
        cmbJob.Items.Add("SHUTDOWN")
        cmbJob.Items.Add("REBOOT")


        DoDispDataGridView()

    End Sub

    Private Sub DoGetScreen()
        ' With nothing selected, SelectedIndex is -1, giving slot 0, which DoCheckInput2 rejects.
        Loc_No = cmbNo.SelectedIndex + 1

        Loc_ScheduleJob.intNo = Loc_No

        ' Only an exact "*" is a wildcard, since the text is not trimmed first. " *" goes to Val,
        ' which yields 0, and DoCheckInput2 rejects year 0.
        If txtDateY.Text = "*" Then
            Loc_ScheduleJob.intYYYY = -1
        Else
            Loc_ScheduleJob.intYYYY = Val(txtDateY.Text.Trim)
        End If


        If txtDateM.Text = "*" Then
            Loc_ScheduleJob.intMM = -1
        Else
            Loc_ScheduleJob.intMM = Val(txtDateM.Text.Trim)
        End If


        If txtDateD.Text = "*" Then
            Loc_ScheduleJob.intDD = -1
        Else
            Loc_ScheduleJob.intDD = Val(txtDateD.Text.Trim)
        End If

        If txtTimeH.Text = "*" Then
            Loc_ScheduleJob.intHour = -1
        Else
            Loc_ScheduleJob.intHour = Val(txtTimeH.Text.Trim)
        End If
        ' The minute has no wildcard: Val("*") is 0, so a "*" minute is stored as 0.
        Loc_ScheduleJob.intMinute = Val(txtTimeM.Text.Trim)
        ' Stored as typed here; DoCheckInput2 later turns it into a full path.
        Loc_ScheduleJob.strJob = cmbJob.Text

    End Sub

    Private Sub DoDispDataGridView()
        ' Rebuilt from scratch on every call, one row per slot in slot order, so row index plus 1
        ' is the slot number.
        DataGridView1.Rows.Clear()
        Dim intNo As Integer
        Dim intR As Integer
        Dim i As Integer
        For i = 1 To GC_SCHEDULEJOBMAX
            DataGridView1.Rows.Add()
            intR = DataGridView1.Rows.Count - 1
            With G_ScheduleJob(i)
                ' ｺﾝﾎﾞU列[0]にNoをセット
                intNo = 0
                DataGridView1.Rows(intR).Cells(intNo).Value = i.ToString("00")
                ' A slot counts as empty when its number is below 1 or its job is blank, and both
                ' the date/time and job cells are blanked.
                If .intNo < 1 Or .strJob = "" Then
                    intNo += 1
                    DataGridView1.Rows(intR).Cells(intNo).Value = ""
                    intNo += 1
                    DataGridView1.Rows(intR).Cells(intNo).Value = ""
                Else
                    Dim strDateTime As String
                    Dim strD As String
                    Dim strT As String

                    strD = DoMakeScheduleDate4Disp(.intYYYY, .intMM, .intDD)
                    strT = DoMakeScheduleTime4Disp(.intHour, .intMinute)
                    ' ｺﾝﾎﾞU列[1]に年月日時分をセット
                    intNo += 1
                    ' Cell 1 holds the formatted date and time joined by one space.
                    strDateTime = strD & " " & strT
                    DataGridView1.Rows(intR).Cells(intNo).Value = strDateTime
                    ' ｺﾝﾎﾞU列[2]にジョブをセット
                    intNo += 1
                    DataGridView1.Rows(intR).Cells(intNo).Value = .strJob
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Typing text that matches no item can leave SelectedIndex at -1; that gives 0, which
    ''' DoDispJobInf ignores.
    ''' </summary>
    Private Sub cmbNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNo.TextChanged

        Dim intNo As Integer
        intNo = cmbNo.SelectedIndex + 1
        DoDispJobInf(intNo)

    End Sub

    Private Sub cmbNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNo.SelectedIndexChanged

        DoDispJobInf(cmbNo.SelectedIndex + 1)

    End Sub

    Private Sub DoDispJobInf(intJobNo As Integer)
        ' Out-of-range numbers, including 0 from no selection, leave the boxes showing whatever
        ' they held before.
        If intJobNo < 1 Or intJobNo > GC_SCHEDULEJOBMAX Then
            Exit Sub
        End If


        With G_ScheduleJob(intJobNo)
            ' When IsAnyDate is true, year, month and day are all shown as "*" together. Otherwise
            ' they are zero-padded, so month 3 shows as "03".
            If .IsAnyDate Then
                txtDateY.Text = "*"
                txtDateM.Text = "*"
                txtDateD.Text = "*"
            Else
                txtDateY.Text = .intYYYY.ToString("0000")
                txtDateM.Text = .intMM.ToString("00")
                txtDateD.Text = .intDD.ToString("00")
            End If

            If .IsAnyHour Then
                txtTimeH.Text = "*"
            Else
                txtTimeH.Text = .intHour.ToString("00")
            End If

            ' A negative minute is set to 0 on the slot itself, not only on screen, and then shown
            ' as "00".
            If .intMinute < 0 Then
                .intMinute = 0
                txtTimeM.Text = .intMinute.ToString("00")
            Else
                txtTimeM.Text = .intMinute.ToString("00")
            End If
            cmbJob.Text = .strJob
        End With

    End Sub


    Private Sub ComboBox1_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles cmbJob.DragDrop

        '  ドロップされたすべてのファイル名を取得する
        Dim fileName() As String = _
          CType(e.Data.GetData(DataFormats.FileDrop, False), String())

        ' Only the first dropped name is used. A folder fails File.Exists, so it is ignored.
        If File.Exists(fileName(0)) Then
            cmbJob.Text = KSPBAS1.KSPMakeFullpath_ForCheckInput(fileName(0))
        End If
    End Sub

    Private Sub ComboBox1_DragEnter(ByVal sender As Object, ByVal e As _
        System.Windows.Forms.DragEventArgs) Handles cmbJob.DragEnter

        'ドラッグされているデータがファイルかチェック
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            'コピーになるカーソルに変更する
            e.Effect = DragDropEffects.Copy
        Else
            '該当しない場合は受け付けない
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        If MsgBox("削除しますか。", MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.Yes Then
            ' Deletes the slot chosen in the combo, whatever the boxes show.
            Loc_No = cmbNo.SelectedIndex + 1
            G_ScheduleJob(Loc_No).DoClear()
            ' The cleared slot is saved, then the boxes and the grid are refreshed from it.
            DoSaveScheduleJobInf(Loc_No)
            DoDispJobInf(Loc_No)
            DoDispDataGridView()
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSET_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSET.Click

        ' Each check returns -1 after showing its own message and focusing the bad field, so the
        ' slot is left unchanged.
        If DoCheckInput() < 0 Then
            Exit Sub
        End If
        DoGetScreen()

        If DoCheckInput2() < 0 Then
            Exit Sub
        End If

        ' The button stays disabled while the slot is saved and all slots are reread.
        btnSET.Enabled = False

        ' The whole staging record replaces the slot, so the number and full path set in
        ' DoCheckInput2 are kept.
        G_ScheduleJob(Loc_No) = Loc_ScheduleJob

        DoSaveScheduleJobInf(Loc_No)
        ' Rereading makes the grid show the stored values rather than the staging copy.
        DoReadScheduleJobInf()
        DoDispDataGridView()

        btnSET.Enabled = True

    End Sub

    Private Sub btnRef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRef.Click

        Dim strFile As String
        ' An empty result means the dialog was cancelled or the chosen file was missing.
        strFile = DoOpenDialogFile()
        If strFile <> "" Then
            cmbJob.Text = KSPBAS1.KSPMakeFullpath_ForCheckInput(strFile)
        End If

    End Sub

    Private Sub FrmSetScheduleJob_CausesValidationChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Loc_FirstTime = 0 Then
            Exit Sub
        Else
            Loc_FirstTime = 0
        End If

    End Sub

    Private Sub FrmSetScheduleJob_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Loc_FirstTime = 1
        KSPCenterForm(Me)
        DoDEBUG_ScheduleJob()
        Loc_No = 1
        DoSetScreen()

    End Sub

    Private Sub cmbJob_MouseEnter(sender As Object, e As System.EventArgs) Handles cmbJob.MouseEnter
        lblHint.Visible = True
    End Sub

    Private Sub cmbJob_MouseLeave(sender As Object, e As System.EventArgs) Handles cmbJob.MouseLeave
        lblHint.Visible = False
    End Sub

    Private Function DoOpenDialogFile() As String
        Dim strRtn As String
        strRtn = ""

        Dim strSaveDir As String
        strSaveDir = Directory.GetCurrentDirectory ' ｶﾚﾝﾄﾊﾟｽを保存しておく

        Dim strInitDir As String
        ' The dialog starts in the application folder, not the current directory.
        strInitDir = KSPMyAppDir()
        Dim strInitFileName As String
        strInitFileName = ""
        Dim strFilter As String
        strFilter = C_FILTER
        Dim strFileName As String

        strFileName = DoShowOpenDialog(strInitDir, _
                                     strInitFileName, _
                                     C_FILEEXT, _
                                     strFilter)

        Environment.CurrentDirectory = strSaveDir
        ' カレントディレクトリが変わる場合があるので復元する

        '-----------------------------
        ' 選択結果の取得とファイル選択チェック
        If strFileName.Length < 1 Then
            Return strRtn
        End If
        Dim iRtnCd As Integer

        ' Any nonzero result is treated as "file not found": a critical message is shown and an
        ' empty string is returned.
        iRtnCd = KSPFileIsExist(strFileName)
        If iRtnCd <> 0 Then
            Dim strMsg As String
            strMsg = "ファイルがありません。(" & strFileName & ")"
            MsgBox(strMsg, MsgBoxStyle.Critical, "実行モジュールを選択")
            Return strRtn
        End If

        Return strFileName
    End Function

    Private Function DoCheckInput() As Integer
        Dim intRtnCd As Integer
        intRtnCd = -1
        ' Fields are checked in screen order, and the first blank one gets focus, so one click
        ' shows at most one message. "*" passes here.
        If txtDateY.Text.Trim = "" Then
            DoInpErrMsg2()
            txtDateY.Focus()
            Return intRtnCd
        End If
        If txtDateM.Text.Trim = "" Then
            DoInpErrMsg2()
            txtDateM.Focus()
            Return intRtnCd
        End If
        If txtDateD.Text.Trim = "" Then
            DoInpErrMsg2()
            txtDateD.Focus()
            Return intRtnCd
        End If
        If txtTimeH.Text.Trim = "" Then
            DoInpErrMsg2()
            txtTimeH.Focus()
            Return intRtnCd
        End If
        If txtTimeM.Text.Trim = "" Then
            DoInpErrMsg2()
            txtTimeM.Focus()
            Return intRtnCd
        End If
        ' The job text is replaced in the combo by its full-path form before the blank test.
        cmbJob.Text = KSPMakeFullpath_ForCheckInput(cmbJob.Text)
        If cmbJob.Text.Trim = "" Then
            DoInpErrMsg2()
            cmbJob.Focus()
            Return intRtnCd
        End If

        Return 0

    End Function
    Private Function DoCheckInput2() As Integer

        Dim intRtnCd As Integer
        intRtnCd = -1
        If Loc_No < 1 Or Loc_No > GC_SCHEDULEJOBMAX Then
            DoInpErrMsg()
            cmbNo.Focus()
            Return intRtnCd
        End If
        Loc_ScheduleJob.intNo = Loc_No

        ' Only values from 0 to 1999 are rejected, so "*" (-1) passes; "99" parses to 99 and
        ' fails.
        If Loc_ScheduleJob.intYYYY < 2000 And Loc_ScheduleJob.intYYYY >= 0 Then
            DoInpErrMsg()
            txtDateY.Focus()
            Return intRtnCd
        End If

        ' -1 from "*" passes for month, day and hour; the minute has no wildcard.
        If Loc_ScheduleJob.intMM > 12 Or (Loc_ScheduleJob.intMM < 1 And Loc_ScheduleJob.intMM <> -1) Then
            DoInpErrMsg()
            txtDateM.Focus()
            Return intRtnCd
        End If

        ' The day is checked on its own, not against the month, so 31 passes for any month.
        If Loc_ScheduleJob.intDD > 31 Or (Loc_ScheduleJob.intDD < 1 And Loc_ScheduleJob.intDD <> -1) Then
            DoInpErrMsg()
            txtDateD.Focus()
            Return intRtnCd
        End If

        ' The hour allows -1 from "*" through 23.
        If Loc_ScheduleJob.intHour > 23 Or Loc_ScheduleJob.intHour < -1 Then
            DoInpErrMsg()
            txtTimeH.Focus()
            Return intRtnCd
        End If

        ' The minute must be 0 to 59; a "*" minute became 0 and passes.
        If Loc_ScheduleJob.intMinute > 59 Or Loc_ScheduleJob.intMinute < 0 Then
            DoInpErrMsg()
            txtTimeM.Focus()
            Return intRtnCd
        End If

        ' The staging copy is normalised again, and an empty result is rejected.
        Loc_ScheduleJob.strJob = KSPMakeFullpath_ForCheckInput(Loc_ScheduleJob.strJob)
        If Loc_ScheduleJob.strJob = "" Then
            DoInpErrMsg()
            cmbJob.Focus()
            Return intRtnCd
        End If

        Return 0

    End Function

    ''' <summary>
    ''' Shown for values that fail DoCheckInput2.
    ''' </summary>
    Private Sub DoInpErrMsg()
        MsgBox("入力値が間違っています。", MsgBoxStyle.OkOnly, Me.Text)
    End Sub

    ''' <summary>
    ''' Shown for blank fields found by DoCheckInput.
    ''' </summary>
    Private Sub DoInpErrMsg2()
        MsgBox("未入力です。", MsgBoxStyle.OkOnly, Me.Text)
    End Sub

End Class
