''' <summary>
''' Edits a fixed table of menu job slots, numbered 1 to GC_MENUJOBMAX, each pairing a title with a
''' program path held in the shared arrays G_MenuJobTitle and G_MenuJob. Load sets slot 1 and fills
''' the number combo, the text boxes and the overview grid. Choosing a number in the combo shows
''' that slot's values. The job path can be typed, dropped onto the job box, or picked with a file
''' dialog. Register validates the pair, writes it into the arrays, calls DoSaveJobMenuInf and
''' redraws the grid.
''' </summary>
Public Class FrmSetMenuJob

    ''' <summary>
    ''' Set to 1 in Load and cleared on the first Activated, so code placed after its check in
    ''' Activated runs only on later activations.
    ''' </summary>
    Private Loc_FirstTime As Integer
    ''' <summary>
    ''' Currently selected slot, 1-based, while the combo index is 0-based.
    ''' </summary>
    Private Loc_No As Integer
    Private Loc_Title As String
    Private Loc_MenuJob As String

    'ファイルフィルタ用
    Private Const C_FILEEXT = ".EXE"
    ''' <summary>
    ''' Dialog filter with two entries: all files first, then EXE files only.
    ''' </summary>
    Private Const C_FILTER = "全て|*.*|EXEファイル(*.EXE)|*.EXE"

    '-------------------------------------------------------------------------------
    '   フォームデータセット
    '-------------------------------------------------------------------------------
    Private Sub DoSetScreen()
        cmbNo.Items.Clear()
        Dim lp As Integer
        For lp = 1 To GC_MENUJOBMAX
            cmbNo.Items.Add(lp.ToString("00"))
        Next
        ' Setting the index raises SelectedIndexChanged, which already fills the text boxes; the
        ' clearing and DoDispJob below show the slot again regardless of whether the event fired.
        cmbNo.SelectedIndex = Loc_No - 1

        txtTitle.Text = ""
        txtJob.Text = ""
        Call DoDispJob(Loc_No)
        Call DoDispDataGridView()

        Return
    End Sub

    '-------------------------------------------------------------------------------
    'フォームデータゲット
    '-------------------------------------------------------------------------------
    Private Sub DoGetScreen()

        ' Values are trimmed, so whitespace-only input counts as empty in the Register checks.
        Loc_No = cmbNo.SelectedIndex + 1        'コンボボックス番号格納
        Loc_Title = txtTitle.Text.Trim          'タイトルをギュッ
        Loc_MenuJob = txtJob.Text.Trim          'ジョブをギュッ
        Return
    End Sub

    '-------------------------------------------------------------------------------
    'データ表示
    '-------------------------------------------------------------------------------
    Private Sub DoDispJob(ByVal intJobNo As Integer)
        ' A slot number outside 1..GC_MENUJOBMAX leaves the text boxes as they are.
        If intJobNo < 1 Or intJobNo > GC_MENUJOBMAX Then Exit Sub
        txtTitle.Text = G_MenuJobTitle(Loc_No)
        txtJob.Text = G_MenuJob(Loc_No)
        Return
    End Sub

    '-------------------------------------------------------------------------------
    'データグリッドビュー
    '-------------------------------------------------------------------------------
    Private Sub DoDispDataGridView()
        DataGridView1.Rows.Clear()
        Dim intLp As Integer
        Dim intRow As Integer
        Dim intCol As Integer

        ' Rebuilds every slot, empty ones included, so the grid always has GC_MENUJOBMAX rows.
        For intLp = 1 To GC_MENUJOBMAX
            DataGridView1.Rows.Add()
            intRow = DataGridView1.Rows.Count - 1
            ' Columns are filled by position (number, title, job), so the grid needs at least
            ' three columns in that order.
            intCol = 0

            'キー表示
            DataGridView1.Rows(intRow).Cells(intCol).Value = intLp.ToString("00")
            intCol = intCol + 1

            DataGridView1.Rows(intRow).Cells(intCol).Value = G_MenuJobTitle(intLp)
            intCol = intCol + 1

            DataGridView1.Rows(intRow).Cells(intCol).Value = G_MenuJob(intLp)
        Next

    End Sub

    '--------------------------------------------------------------------------------
    '  ドラッグアンドドロップ
    '--------------------------------------------------------------------------------
    Private Sub txtJob_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles txtJob.DragDrop
        ' Only the first dropped item is used; the rest are ignored.
        Dim fileName() As String = CType(e.Data.GetData(DataFormats.FileDrop, False), String())  'ファイル名取得　fileName(0)!

        'ファイルかどうかのチェック
        If System.IO.File.Exists(fileName(0)) Then
            txtJob.Text = KSPMakeFullpath_ForCheckInput(fileName(0))
        End If
    End Sub

    ''' <summary>
    ''' Without setting Copy here, DragDrop is not raised for this box.
    ''' </summary>
    Private Sub txtJob_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtJob.DragEnter
        'ドラッグされているデータファイルのみを対象
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            'ファイルをドラッグした時は、ドラッグ操作を受け入れる
            e.Effect = DragDropEffects.Copy
        Else
            'ファイルでない時は、受け付けない
            e.Effect = DragDropEffects.None
        End If
    End Sub


    '-------------------------------------------------------------------------------
    'コンボボックスチェンジ時
    '-------------------------------------------------------------------------------
    Private Sub cmbNo_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbNo.SelectedIndexChanged
        ' Index 4, shown as "05", selects slot 5.
        Loc_No = cmbNo.SelectedIndex + 1
        Call DoDispJob(Loc_No)
    End Sub

    '-------------------------------------------------------------------------------
    'ボタン 登録
    '-------------------------------------------------------------------------------
    Private Sub btnSET_Click(sender As System.Object, e As System.EventArgs) Handles btnSET.Click

        Call DoGetScreen()

        ' Title and job go together; both empty clears the slot.
        If Loc_Title.Length < 1 And Loc_MenuJob.Length > 0 Then txtTitle.Focus() : Exit Sub
        ' Example: title "Backup" with an empty job focuses the job box and saves nothing; both
        ' empty passes through and blanks the slot.
        If Loc_MenuJob.Length < 1 And Loc_Title.Length > 0 Then txtJob.Focus() : Exit Sub
        ' An empty combo selection gives index -1, so Loc_No becomes 0 and is rejected here.
        If Loc_No < 1 Or Loc_No > GC_MENUJOBMAX Then cmbNo.Focus() : Exit Sub

        ' Disabled while saving and redrawing so a second click cannot start another save.
        btnSET.Enabled = False

        G_MenuJobTitle(Loc_No) = Loc_Title
        G_MenuJob(Loc_No) = Loc_MenuJob

        Call DoSaveJobMenuInf()
        Call DoDispDataGridView()
        btnSET.Enabled = True
    End Sub

    '-------------------------------------------------------------------------------
    'ボタン　キャンセル
    '-------------------------------------------------------------------------------
    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    '-------------------------------------------------------------------------------
    'ボタン　参照
    '-------------------------------------------------------------------------------
    Private Sub btnRef_Click(sender As System.Object, e As System.EventArgs) Handles btnRef.Click
        Dim allfilepath As String
        allfilepath = DoOpenDialogFile()
        If allfilepath <> "" Then
            ' Dialog and drop results pass through the same path helper before reaching the box.
            txtJob.Text = KSPMakeFullpath_ForCheckInput(allfilepath)
        End If
    End Sub

    '-------------------------------------------------------------------------------
    'フォームアクティブ
    '-------------------------------------------------------------------------------
    Private Sub FrmSetMenuJob_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        ' Nothing besides clearing the flag happens on the first activation yet.
        If Loc_FirstTime = 0 Then
            '二回目以降の処理
            Exit Sub
        End If

        Loc_FirstTime = 0
    End Sub

    '-------------------------------------------------------------------------------
    'フォームロード
    '-------------------------------------------------------------------------------
    Private Sub FrmSetMenuJob_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Loc_FirstTime = 1   '初めてかどうかフラグをたてる
        KSPCenterForm(Me)

        Loc_No = 1
        Call DoSetScreen()  'フォームデータセット
    End Sub

    Private Sub txtJob_MouseEnter(sender As Object, e As System.EventArgs) Handles txtJob.MouseEnter
        ' The hint label is visible only while the pointer is over the job box.
        lblHint.Visible = True
    End Sub

    Private Sub txtJob_MouseLeave(sender As Object, e As System.EventArgs) Handles txtJob.MouseLeave
        lblHint.Visible = False
    End Sub


    ''' <summary>
    ''' Returns the chosen path, or an empty string when the dialog is cancelled or the file check
    ''' fails; the dialog opens in the application's folder.
    ''' </summary>
    Private Function DoOpenDialogFile() As String
        Dim allfilepath As String = ""

        '表示場所
        Dim Loc_Dir As String = System.IO.Directory.GetCurrentDirectory()

        '実行モジュールの格納場所を初期位置とする
        Dim initialDirectory As String = KSPMyAppDir()    '実行ファイル格納場所（初期位置）
        ' No file name is preselected, and EXE is used as the default extension.
        Dim initialFile As String = ""           '指定無し
        Dim extSbj As String = C_FILEEXT        '拡張子
        Dim filterSpec As String = C_FILTER     'フィルター

        'コモンダイアログ
        allfilepath = DoShowOpenDialog(initialDirectory, initialFile, extSbj, filterSpec)

        '元の場所へ戻す
        System.Environment.CurrentDirectory = Loc_Dir

        'ファイル名チェック
        If allfilepath.Length < 1 Then
            ' An empty result from the dialog means it was cancelled.
            Return ""
        End If

        '存在チェック
        Dim lngRes As Integer
        ' Any nonzero result is treated as a missing file and reported to the user.
        lngRes = KSPFileIsExist(allfilepath)
        If lngRes <> 0 Then
            Dim strMSG As String = "ファイルがありません。(" & allfilepath & ")"
            MsgBox(strMSG, MsgBoxStyle.Critical, "実行モジュールを選択")
            Return ""
        End If

        Return allfilepath

    End Function


End Class
