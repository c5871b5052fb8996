' Edits numbered launcher job slots. Each slot holds a title and an executable path, kept in the
' shared arrays G_LaunchJobMemo and G_LaunchJob and indexed from 1 to GC_LAUNCHJOBMAX. Loading the
' form selects slot 1 and builds the slot combo and the overview grid, and picking another slot
' shows that slot's values. Set copies the text boxes into the arrays, saves and rereads the job
' file, then redraws the grid. A path can be typed, dropped onto the job box or picked with the
' open dialog; dropped and picked paths pass through KSPMakeFullpath_ForCheckInput.
Imports System.IO

Public Class FrmSetLauncherJob

  ''' <summary>
  ''' Set to 1 in Load and cleared by the first CausesValidationChanged, so the centering in that
  ''' handler runs only once.
  ''' </summary>
  Private Loc_FirstTime As Integer    'Load Time
  ''' <summary>
  ''' One-based slot number; the combo index is always Loc_No - 1.
  ''' </summary>
  Private Loc_No As Integer
  Private Loc_Memo As String
  Private Loc_LauncherJob As String

  '**********************************************
  '* OPEN DIALOG 定数
  '**********************************************
  Private Const C_FILEEXT As String = ".EXE"
  ''' <summary>
  ''' Passed with C_FILEEXT to DoShowOpenDialog as the file type choices and default extension.
  ''' </summary>
  Private Const C_FILTER As String = "全て|*.*|EXEファイル(*.EXE)|*.EXE"

#Region "FORM SCREEN"
  Private Sub DoSetScreen()
    '######################################
    '#    SET FORM SCREEN
    '######################################
    Dim i As Integer

    cmbNo.Items.Clear()

    ' Item i sits at index i - 1, so combo index + 1 gives the slot number; with GC_LAUNCHJOBMAX =
    ' 10 the items are "01" to "10".
    For i = 1 To GC_LAUNCHJOBMAX
      cmbNo.Items.Add(i.ToString("00"))
    Next

    '### SET DEFAULT DATA
    cmbNo.SelectedIndex = Loc_No - 1

    '### CLEAR DATA
    txtTitle.Text = ""
    ' Both boxes are blanked first, so they stay empty if DoDispJob rejects the slot number.
    txtJob.Text = ""

    '### DISPLAY JOB
    DoDispJob(Loc_No)

    '### DISPLAY LIST
    DoDispDataGridView()

  End Sub

  Private Sub DoGetScreen()
    '######################################
    '#    GET FROM SCREEN
    '######################################
    Loc_No = cmbNo.SelectedIndex + 1
    Loc_Memo = txtTitle.Text.Trim
    Loc_LauncherJob = txtJob.Text.Trim

  End Sub

  ''' <summary>
  ''' Both callers pass Loc_No, and the lookups below read Loc_No. The range check keeps the array
  ''' index within 1 to GC_LAUNCHJOBMAX.
  ''' </summary>
  Private Sub DoDispJob(ByVal intJobNo As Integer)
    '######################################
    '#    DISP JOB
    '######################################
    If intJobNo < 1 Or intJobNo > GC_LAUNCHJOBMAX Then
      Exit Sub
    End If

    txtTitle.Text = G_LaunchJobMemo(Loc_No)
    txtJob.Text = G_LaunchJob(Loc_No)

  End Sub

  Private Sub DoDispDataGridView()
    '######################################
    '#    DISPLAY LIST
    '######################################
    DataGridView1.Rows.Clear()

    Dim intRow As Integer
    Dim intCol As Integer
    Dim i As Integer

    For i = 1 To GC_LAUNCHJOBMAX
      DataGridView1.Rows.Add()
      ' The row just added is the last one, so its index is Count - 1; for i = 3 after Clear that
      ' is row 2.
      intRow = DataGridView1.Rows.Count - 1
      intCol = 0
      DataGridView1.Rows(intRow).Cells(intCol).Value = i.ToString("00")
      intCol = intCol + 1
      DataGridView1.Rows(intRow).Cells(intCol).Value = G_LaunchJobMemo(i)
      intCol = intCol + 1
      DataGridView1.Rows(intRow).Cells(intCol).Value = G_LaunchJob(i)
    Next

  End Sub
#End Region

#Region "SCREEN EVENT"
  ''' <summary>
  ''' Only the first call after Load centers the form again; later calls return at once because the
  ''' flag is 0.
  ''' </summary>
  Private Sub FrmSetLauncherJob_CausesValidationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.CausesValidationChanged
    '######################################
    '#    フォームロード後の初めての表示完了時に発生
    '######################################
    If Loc_FirstTime = 0 Then Exit Sub
    Loc_FirstTime = 0

    '### Form CENTER
    KSPCenterForm(Me)

  End Sub

  ''' <summary>
  ''' The flag is set before centering so that the later CausesValidationChanged handler centers the
  ''' form once more.
  ''' </summary>
  Private Sub FrmSetLauncherJob_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    '######################################
    '#    フォームロード時
    '######################################
    '### FIRST TIME
    Loc_FirstTime = 1

    '### Form CENTER
    KSPCenterForm(Me)

    'INITIAL VALUE
    Loc_No = 1

    'MAKE FORM SCREEN
    DoSetScreen()

  End Sub

#Region "CONTROL KEY EVENT"
  ''' <summary>
  ''' Only the first dropped path is used. A folder fails File.Exists, so dropping one leaves the
  ''' box unchanged.
  ''' </summary>
  Private Sub txtJob_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles txtJob.DragDrop

    Dim FileNames() As String

    '複数オブジェクトのファイルパス取得(フォルダでも可)
    FileNames = e.Data.GetData(DataFormats.FileDrop, False)

    'CHECK FILE EXISTENCE
    If File.Exists(FileNames(0)) Then
      txtJob.Text = KSPMakeFullpath_ForCheckInput(FileNames(0))
    End If


  End Sub

  Private Sub txtJob_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles txtJob.DragEnter

    ' Only file drops get the Copy cursor, so other dragged data cannot be dropped on the box.
    If e.Data.GetDataPresent(DataFormats.FileDrop) Then
      'ファイルのときはコピーマウスカーソルにする
      e.Effect = DragDropEffects.Copy
    Else
      '以外のときは何もできないマウスカーソルにする
      e.Effect = DragDropEffects.None
    End If

  End Sub

  Private Sub txtJob_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJob.MouseEnter
    lblHint.Visible = True
  End Sub

  Private Sub txtJob_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJob.MouseLeave
    lblHint.Visible = False
  End Sub

  ''' <summary>
  ''' DoLauncher runs only when the user answers Yes.
  ''' </summary>
  Private Sub btnStartLauncher_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartLauncher.Click
    '######################################
    '#    launcher起動
    '######################################
    Dim fResult As Microsoft.VisualBasic.MsgBoxResult
    Dim strMsg As String

    strMsg = "ランチャーを起動しますか。"
    fResult = MsgBox(strMsg, MsgBoxStyle.YesNo, Me.Text)
    If fResult = MsgBoxResult.Yes Then
      DoLauncher()
    End If

  End Sub

  Private Sub cmbNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNo.SelectedIndexChanged

    ' The boxes are reloaded from the arrays, so edits that were not saved with Set are lost when
    ' the slot changes.
    Loc_No = cmbNo.SelectedIndex + 1

    'DISPLAY JOB
    DoDispJob(Loc_No)

  End Sub


  Private Sub btnSET_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSET.Click
    '######################################
    '#    設　定
    '######################################

    'GET FORM SCREEN
    DoGetScreen()

    '### CHECK INPUT (title and job go together; both empty clears the slot)
    If Loc_Memo.Length < 1 And Loc_LauncherJob.Length > 0 Then
      ' Because of the Trim in DoGetScreen, a title of only spaces counts as empty. Title "" with
      ' job "a.exe" stops here, and nothing is saved.
      txtTitle.Focus()
      Exit Sub
    End If

    If Loc_LauncherJob.Length < 1 And Loc_Memo.Length > 0 Then
      txtJob.Focus()
      Exit Sub
    End If

    ' Guards the array writes below.
    If Loc_No < 1 Or Loc_No > GC_LAUNCHJOBMAX Then
      cmbNo.Focus()
      Exit Sub
    End If

    'BUTTON OFF
    btnSET.Enabled = False

    'SET VALUE
    G_LaunchJobMemo(Loc_No) = Loc_Memo
    ' The arrays are saved to file and read back, so the grid redrawn next shows what was stored.
    ' The button stays disabled until this finishes.
    G_LaunchJob(Loc_No) = Loc_LauncherJob

    'FILE SAVE
    DoSaveLaunchJobInf()

    'FILE READ
    DoReadLaunchJobInf()

    '### DISPLAY LIST
    DoDispDataGridView()

    'BUTTON ON
    btnSET.Enabled = True

  End Sub

  ''' <summary>
  ''' Closes without saving the boxes; only Set writes the slots.
  ''' </summary>
  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    '######################################
    '#    キャンセル
    '######################################

    Me.Close()

  End Sub

  Private Sub btnRef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRef.Click
    '######################################
    '#    EXEとか選択するか
    '######################################
    Dim strExec As String

    ' An empty result means the dialog was cancelled or the chosen file was missing.
    strExec = DoOpenDialogFile()
    If strExec = "" Then Exit Sub

    'SET
    txtJob.Text = KSPMakeFullpath_ForCheckInput(strExec)

  End Sub

  '**********************************************************
  '* END OF SCREEN EVENT
  '**********************************************************
#End Region

#End Region


#Region "OPEN DIALOG"
  Public Function DoOpenDialogFile() As String
    '######################################
    '#    開くダイヤログ
    '######################################
    Dim strInitDir As String
    Dim strDefFileName As String
    Dim strDefFileExt As String
    Dim strFilter As String
    Dim strSavePath As String
    Dim strCurrentDir As String
    Dim fResult As Integer
    Dim strMsg As String

    ' The function returns "" unless a chosen file passes the existence check.
    DoOpenDialogFile = ""

    '### 今のカレントディレクトリ
    strCurrentDir = Directory.GetCurrentDirectory

    '### CHANGE DIRECTORY
    strInitDir = KSPMyAppDir()

    strDefFileName = ""
    strDefFileExt = C_FILEEXT
    strFilter = C_FILTER

    '### DIALOG
    strSavePath = DoShowOpenDialog(strInitDir, strDefFileName, strDefFileExt, strFilter)

    '### RESET CURRENT DIRECTORY
    Environment.CurrentDirectory = strCurrentDir

    'CHECK
    If strSavePath.Length < 1 Then
      Exit Function
    End If

    ' Any nonzero result from KSPFileIsExist is treated as "file missing"; the path is not
    ' returned and an error box names it.
    fResult = KSPFileIsExist(strSavePath)
    If fResult <> 0 Then  'NOT EXIST
      strMsg = "ファイルがありません。(" & strSavePath & ")"
      MsgBox(strMsg, MsgBoxStyle.Critical, "実行モジュールを選択")
      Exit Function
    End If

    DoOpenDialogFile = strSavePath

  End Function


#End Region

End Class
