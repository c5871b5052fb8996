''' <summary>
''' Windows Forms dialog for editing the numbered mail-and-sound job slots held in the shared
''' G_MailMusicJob array, one slot at a time. On load it centres itself, lists slot numbers in
''' cmbNo, shows slot 1 and fills the grid with every slot. Choosing a slot in cmbNo copies that
''' slot into the text boxes (combo index + 1 is the slot number). The set button validates the
''' boxes, gathers them into LocMailMusicJob, stores it in the selected slot, saves that slot and
''' redraws the grid. The test-send button validates the same way and then sends a test mail to the
''' entered recipients. The "+"/"-" button switches the form between two heights.
''' </summary>
Public Class FrmMailMusicJobSet
    ''' <summary>
    ''' Collapsed height; the expanded height below is 195 + 258 = 453.
    ''' </summary>
    Private Const C_FORM_HEIGHT1 As Integer = 195
    Private Const C_FORM_HEIGHT2 As Integer = C_FORM_HEIGHT1 + 258

    ''' <summary>
    ''' Working record that the set and test-send handlers fill from the text boxes before storing
    ''' or sending it.
    ''' </summary>
    Private LocMailMusicJob As T_MAILMUSICJOB

    Private Const C_FILEEXT As String = ".WAV"
    ''' <summary>
    ''' Filter pairs for the open dialog: "MP3" shows *.MP3 and the Wav entry shows *.WAV; C_FILEEXT
    ''' is the default extension.
    ''' </summary>
    Private Const C_FILTER As String = "MP3|*.MP3|Wavファイル(*.WAV)|*.WAV"


#Region "初期処理"
    Private Sub subInitDisp()
        Dim intWk1 As Integer
        Dim intWk2 As Integer

        DoFormSmall()
        '
        Me.cmbNo.Items.Clear()

        ' Items are "01".."Max", so combo index i maps to slot i + 1, e.g. "03" is index 2 and
        ' slot 3.
        For intWk1 = 1 To GC_MailMusicJobMax
            Me.cmbNo.Items.Add(intWk1.ToString("00"))
        Next

        '初期表示
        intWk2 = 1
        ' Setting SelectedIndex also raises cmbNo_SelectedIndexChanged, which displays slot 1; the
        ' explicit call below displays it again.
        cmbNo.SelectedIndex = intWk2 - 1
        DoDispCurrent(intWk2)

        '一覧表示
        Call DoDispDataGridView()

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
    ''' Rebuilds the grid with one row per slot. Column 0 always holds the two-digit slot number.
    ''' Columns 1 to 3 (joined recipients, mail title, sound file) are filled only for slots with
    ''' intNo &gt;= 1 whose title or sound file is not blank. An exception ends the loop, and the
    ''' rows added so far stay in the grid.
    ''' </summary>
    Private Sub DoDispDataGridView()


        Dim intRow As Integer
        Dim intCol As Integer
        Dim intWk1 As Integer


        Dim wkMailTo As String

        Dim tMailMusicJob() As T_MAILMUSICJOB

        Me.DataGridView1.Rows.Clear()

        Try
            For intWk1 = 1 To GC_MailMusicJobMax
                Me.DataGridView1.Rows.Add()
                intRow = Me.DataGridView1.Rows.Count - 1

                ' The array is read from index 1 to GC_MailMusicJobMax, matching the slot numbers.
                tMailMusicJob = G_MailMusicJob
                With tMailMusicJob(intWk1)

                    intCol = 0
                    Me.DataGridView1.Rows(intRow).Cells(intCol).Value = intWk1.ToString("00")
                    If .intNo >= 1 Then

                        If .strJOBMAILTITLE.Trim Is Nothing And .strJOBWAVFILE.Trim Is Nothing Then
                            GoTo NEXT_LOOP
                        End If

                        ' A used slot with neither a title nor a sound file keeps only its number
                        ' in the grid.
                        If .strJOBMAILTITLE.Trim = "" And .strJOBWAVFILE.Trim = "" Then
                            GoTo NEXT_LOOP
                        End If

                        intCol += 1
                        wkMailTo = ModOsirase.DoMakeMailTo(.strSendTo1, .strSendTo2, .strSendTo3)
                        Me.DataGridView1.Rows(intRow).Cells(intCol).Value = wkMailTo
                        intCol += 1
                        Me.DataGridView1.Rows(intRow).Cells(intCol).Value = .strJOBMAILTITLE
                        intCol += 1
                        Me.DataGridView1.Rows(intRow).Cells(intCol).Value = .strJOBWAVFILE

                    End If

                End With
NEXT_LOOP:
            Next

        Catch ex As Exception

        End Try

    End Sub


#End Region

#Region "フォーム処理"


    ''' <summary>
    ''' Only the first dropped path is used, and only if File.Exists accepts it, so a dropped folder
    ''' leaves the box unchanged.
    ''' </summary>
    Private Sub txtWavFile_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtWavFile.DragDrop

        ' ドラッグ＆ドロップされたオブジェクトを取得する 
        Dim fileName As String() = CType(e.Data.GetData(DataFormats.FileDrop, False), String())


        ' 取得したオブジェクトがファイルパスならば 
        If System.IO.File.Exists(fileName(0)) = True Then


            ' テキストボックスに表示する 
            Me.txtWavFile.Text = fileName(0)

        End If

    End Sub

    ''' <summary>
    ''' Without the Copy effect set here, the drop is refused and DragDrop is not raised.
    ''' </summary>
    Private Sub txtWavFile_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtWavFile.DragEnter

        ' ドラッグ＆ドロップされたオブジェクトがファイルならば 
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then

            ' コピーマークを設定 
            e.Effect = DragDropEffects.Copy

        Else


            e.Effect = DragDropEffects.None

        End If

    End Sub


    Private Sub txtWavFile_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWavFile.TextChanged

    End Sub

    Private Sub FrmMailMusicJobSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Centres the form first; subInitDisp then sets the collapsed height.
        KSPBAS1.KSPCenterForm(Me)

        Call subInitDisp()

    End Sub

    Private Sub cmbNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNo.SelectedIndexChanged
        Dim intWk2 As Integer

        intWk2 = cmbNo.SelectedIndex + 1

        Call DoDispCurrent(intWk2)

    End Sub

    ''' <summary>
    ''' A slot with intNo &gt; 0 has been set before, and its stored values are shown. Any other
    ''' slot shows a blank title and sound file plus the default recipients. LocMailMusicJob is not
    ''' touched here.
    ''' </summary>
    Private Sub DoDispCurrent(ByVal intNo As Integer)
        Dim tMailMusicJob() As T_MAILMUSICJOB
        tMailMusicJob = G_MailMusicJob

        With tMailMusicJob(intNo)

            If .intNo > 0 Then

                tbxAlmBODY.Text = .strJOBMAILTITLE
                txtWavFile.Text = .strJOBWAVFILE
                Me.txtSendTo01.Text = .strSendTo1
                Me.txtSendTo02.Text = .strSendTo2
                Me.txtSendTo03.Text = .strSendTo3

            Else

                tbxAlmBODY.Text = ""
                txtWavFile.Text = ""

                Me.txtSendTo01.Text = G_MailToDefault01
                Me.txtSendTo02.Text = G_MailToDefault02
                Me.txtSendTo03.Text = G_MailToDefault03

            End If
        End With

    End Sub

    Private Sub btnRef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRef.Click

        Dim wkFileName As String

        ' An empty result means the dialog was cancelled or the chosen file was missing, so the
        ' box keeps its old value.
        wkFileName = DoOpenDialogFile()

        If wkFileName <> "" Then
            txtWavFile.Text = wkFileName
        End If

    End Sub

    Private Sub btnTryMusic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTryMusic.Click
        Dim wkFile As String
        Dim wkMsg As String

        wkFile = txtWavFile.Text.Trim

        If wkFile = "" Then
            wkMsg = "音声ファイル(Wavファイル)を指定してください。"
            MsgBox(wkMsg, MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub
        End If

        ' The trimmed box text is turned into a full path by KSPMakeFullpath before playing, so a
        ' relative entry is resolved there.
        wkFile = KSPBAS1.KSPMakeFullpath(wkFile)

        Call ModOsirase.DoPlayWavOperation(wkFile)


    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click


        Me.Close()

    End Sub

    Private Sub btnSetEvent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetEvent.Click
        Dim intRtn As Integer

        ' Order matters. fncCheckInput requires a title or a sound file. fncCheckInput2 writes the
        ' recipients into LocMailMusicJob and rejects an empty recipient list. subGetDispData then
        ' adds the title and sound file.
        intRtn = fncCheckInput()
        If intRtn < 0 Then Exit Sub

        intRtn = fncCheckInput2(LocMailMusicJob)
        If intRtn < 0 Then Exit Sub

        Call subGetDispData(LocMailMusicJob)



        Dim intWk1 As Integer

        intWk1 = cmbNo.SelectedIndex + 1

        ' Setting intNo to the slot number marks the slot as used, so DoDispCurrent and the grid
        ' show its stored values from now on.
        LocMailMusicJob.intNo = intWk1

        ' The shared array is updated before saving so that the save and the recount below both
        ' see the new values.
        ModMailMusicJob.G_MailMusicJob(intWk1) = LocMailMusicJob


        '指定Noを保存
        Call ModMailMusicJob.DoSaveMailMusicJobInf1(ModMailMusicJob.G_MailMusicJob(intWk1))
        G_MailMusicJobCount = ModMailMusicJob.DoGetMailMusicJobCount

        Call DoDispDataGridView()

    End Sub

    Private Sub btnSetSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Copies the screen into LocMailMusicJob, saves the system settings, then closes the form.
        Call subGetDispData(LocMailMusicJob)


        Call DoSaveOshiraseSystemInf()

        Me.Close()


    End Sub

    Private Sub btnDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetail.Click
        ' The button text doubles as the size state: "+" means the form is collapsed.
        If btnDetail.Text = "+" Then
            Call DoFormBig()
        Else
            Call DoFormSmall()
        End If
    End Sub

    Private Sub btnTestSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestSend.Click
        Dim strMailTo As String
        Dim wkMsg As String
        Dim intRtn As Integer
        Dim intRc As Integer

        intRtn = fncCheckInput()
        If intRtn < 0 Then Exit Sub

        intRtn = fncCheckInput2(LocMailMusicJob)
        If intRtn < 0 Then Exit Sub

        Call subGetDispData(LocMailMusicJob)

        strMailTo = ModOsirase.DoMakeMailTo(LocMailMusicJob.strSendTo1, _
                                            LocMailMusicJob.strSendTo2, _
                                            LocMailMusicJob.strSendTo3)

        ' Recipients were already checked by fncCheckInput2, so this mainly catches a blank title.
        ' For example, a sound file with an empty title passes fncCheckInput but stops here.
        If LocMailMusicJob.strJOBMAILTITLE <> "" And strMailTo <> "" Then
            '大丈夫
        Else
            wkMsg = "メール送信のための入力が不足しています。"
            MsgBox(wkMsg, MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub
        End If

        wkMsg = "テストメールを送信しますか？" & vbNewLine
        wkMsg = wkMsg & strMailTo & vbNewLine
        wkMsg = wkMsg & LocMailMusicJob.strJOBMAILTITLE
        ' Nothing is sent unless the user answers Yes to a prompt that shows the recipients and
        ' the title.
        intRc = MsgBox(wkMsg, MsgBoxStyle.YesNo, Me.Text)
        If intRc = vbYes Then
            Call ModOsirase.DoSendTestMail2(strMailTo, LocMailMusicJob.strJOBMAILTITLE)
        End If

    End Sub

    Private Sub txtWavfile_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWavFile.MouseEnter
        lblHint.Visible = True

    End Sub

    Private Sub txtWavfile_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWavFile.MouseLeave

        lblHint.Visible = False

    End Sub


    ''' <summary>
    ''' Fills the title and sound file, then the recipients through subGetDispData2. The joined
    ''' recipient string that comes back is not used.
    ''' </summary>
    Private Sub subGetDispData(ByRef tMailJob As T_MAILMUSICJOB)
        Dim wkResult As String

        Dim wkErrText As String = ""

        With tMailJob
            .strJOBMAILTITLE = tbxAlmBODY.Text.Trim
            .strJOBWAVFILE = txtWavFile.Text.Trim
            wkResult = subGetDispData2(tMailJob)
        End With


    End Sub

    ''' <summary>
    ''' Trims the three recipient boxes into the record and returns them joined by DoMakeMailTo.
    ''' fncCheckInput2 treats an empty return as "no recipient".
    ''' </summary>
    Private Function subGetDispData2(ByRef tMailJob As T_MAILMUSICJOB) As String
        Dim wkResult As String

        With tMailJob

            .strSendTo1 = Me.txtSendTo01.Text.Trim
            .strSendTo2 = Me.txtSendTo02.Text.Trim
            .strSendTo3 = Me.txtSendTo03.Text.Trim

            wkResult = ModOsirase.DoMakeMailTo(.strSendTo1, .strSendTo2, .strSendTo3)

        End With

        Return wkResult

    End Function

    ''' <summary>
    ''' Returns 0 when the title or the sound file is filled in. When both are blank it shows a
    ''' message, focuses the title box and returns -1.
    ''' </summary>
    Private Function fncCheckInput() As Integer
        Dim intRtn As Integer

        intRtn = 0

        If Me.tbxAlmBODY.Text.Trim = "" And Me.txtWavFile.Text.Trim = "" Then
            Call fncCheckInput_InpErrMsg0()
            Me.tbxAlmBODY.Focus()
            Return -1
        End If


        Return intRtn
    End Function

    ''' <summary>
    ''' Also writes the three recipients into tMailJob as a side effect. It returns -1 and focuses
    ''' txtSendTo01 when they join to an empty string.
    ''' </summary>
    Private Function fncCheckInput2(ByRef tMailJob As T_MAILMUSICJOB) As Integer
        Dim intRtn As Integer
        Dim strWk1 As String

        intRtn = 0


        strWk1 = subGetDispData2(tMailJob)

        If strWk1 = "" Then
            Call fncCheckInput2_InpErrMsg()
            Me.txtSendTo01.Focus()
            Return -1
        End If

        Return intRtn


    End Function

    Private Sub fncCheckInput2_InpErrMsg()

        ' PerformClick runs btnDetail_Click, which expands the form before txtSendTo01 is focused.
        If btnDetail.Text = "+" Then
            Call btnDetail.PerformClick()
        End If

        Call fncCheckInput_InpErrMsg()

    End Sub

    Private Sub fncCheckInput_InpErrMsg0()
        Dim wkMsg As String
        wkMsg = "メール内容か音声ファイルのどれか指定してください。"
        MsgBox(wkMsg, MsgBoxStyle.OkOnly, Me.Text)


    End Sub
    Private Sub fncCheckInput_InpErrMsg()
        Dim wkMsg As String

        wkMsg = "入力値が間違っています。"
        MsgBox(wkMsg, MsgBoxStyle.OkOnly, Me.Text)


    End Sub

    ''' <summary>
    ''' Opens the file dialog in the application folder. It returns the chosen path, or an empty
    ''' string when the dialog is cancelled or the file does not exist; a missing file also shows an
    ''' error message.
    ''' </summary>
    Public Function DoOpenDialogFile() As String


        Dim wkDirOrig As String
        Dim wkDir As String
        Dim wkInitialFileName As String = ""
        Dim wkFileName As String
        Dim wkFileExt As String
        Dim wkFilter As String
        Dim wkRc As Integer
        Dim wkMsg As String

        Dim wkResult As String = ""

        wkDirOrig = System.IO.Directory.GetCurrentDirectory
        wkDir = KSPBAS1.KSPMyAppDir()

        wkFileExt = C_FILEEXT
        wkFilter = C_FILTER

        wkFileName = DoShowOpenDialog(wkDir, _
                                                      wkInitialFileName, _
                                                      wkFileExt, _
                                                      wkFilter)

        ' Restores the process working directory saved before the dialog, so later relative paths
        ' are resolved from the same folder as before.
        System.Environment.CurrentDirectory = wkDirOrig


        If wkFileName.Length < 1 Then
            Return wkResult
        End If
        wkRc = KSPBAS1.KSPFileIsExist(wkFileName)

        ' A nonzero result from KSPFileIsExist is treated as "file not found".
        If wkRc <> 0 Then

            wkMsg = "ファイルがありません。(" & wkFileName & ")"
            MsgBox(wkMsg, MsgBoxStyle.Critical, "音声ファイル(WAVファイル)を選択")
            Return wkResult
        End If

        Return wkFileName

    End Function
#End Region
End Class
