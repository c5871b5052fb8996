' Settings dialog for notification display, auto-start, screen type and outgoing-mail options, all
' held in shared globals. On load it records the current auto-start value, centres itself and
' fills the controls from the globals. The OK handler copies the controls back into the globals,
' saves them through the DB save routines and registers auto-start when that choice changed.
' Cancel closes without copying anything back.
Imports System.IO
Imports System.Text

Public Class frmBaseInf

    ''' <summary>
    ''' Auto-start value captured at load, so OK can tell whether the user changed it; it is also
    ''' put back into the global when registration returns nonzero.
    ''' </summary>
    Private Loc_OshiraseAutoRun_Former As Integer
    ''' <summary>
    ''' Fixed window size that the Resize handler reapplies.
    ''' </summary>
    Private Loc_GAMENSIZE_X1 As Integer = 487
    Private Loc_GAMENSIZE_Y1 As Integer = 393

    Private Sub subInitDisp()
        Call subInitComb(cbSet01, G_OshiraseDispSet)
        Call subInitComb(cbSet02, G_OshiraseAutoRun)
        cmbScreenType.Items.Clear
        cmbScreenType.Items.Add("スクリーン1")
        cmbScreenType.Items.Add("スクリーン2")
        cmbScreenType.Items.Add("スクリーン3")
        ' The stored screen type is 1-based (1..3) while the combo index is 0-based, so 3 selects
        ' index 2; any other value falls back to 1.
        If (G_MYSCREENTYPE < 1) Or (G_MYSCREENTYPE > 3) Then
            G_MYSCREENTYPE = 1
        End If
        cmbScreenType.SelectedIndex = G_MYSCREENTYPE - 1
        tbxTOMAILADR01.Text = G_MailToDefault01
        tbxTOMAILADR02.Text = G_MailToDefault02
        tbxTOMAILADR03.Text = G_MailToDefault03
        tbxSMTPHOST.Text = G_SendFrSMTP
        tbxSMTPUSER.Text = G_FromUser
        tbxSMTPPASS.Text = G_FromPassword
        tbxFROMMAILADR01.Text = G_FromMailAdr
        cmbSMTPPort.Items.Clear
        cmbSMTPPort.Items.Add("自動設定")
        cmbSMTPPort.Items.Add("587(TLS有り)")
        cmbSMTPPort.Items.Add("465(SSL有り)")
        cmbSMTPPort.Items.Add("587(SSLなし)")
        ' The saved choice (G_SelectMailNo) is an index into the four entries above; out of range
        ' falls back to 0 (auto).
        If (G_SelectMailNo < 0) Or (G_SelectMailNo > 3) Then
            G_SelectMailNo = 0
        End If
        cmbSMTPPort.SelectedIndex = G_SelectMailNo
        Call DoDispMailSample
    End Sub

    ''' <summary>
    ''' Builds the two-entry no/yes list where index 0 is "しない" and 1 is "する"; an index of 2 or more
    ''' selects 0.
    ''' </summary>
    Private Sub subInitComb(ByRef cb As ComboBox, ByVal ix As Integer)

        cb.Items.Clear()
        cb.Items.Add("しない")
        cb.Items.Add("する")
        If ix >= cb.Items.Count Then
            ix = 0
        End If
        cb.SelectedIndex = ix

    End Sub

    Private Sub subGetDispData()

        G_OshiraseDispSet = cbSet01.SelectedIndex
        G_OshiraseAutoRun = cbSet02.SelectedIndex
        ' Adds 1 to turn the 0-based index back into the 1-based screen type.
        G_MYSCREENTYPE = cmbScreenType.SelectedIndex + 1
        G_MailToDefault01 = tbxTOMAILADR01.Text
        G_MailToDefault02 = tbxTOMAILADR02.Text
        G_MailToDefault03 = tbxTOMAILADR03.Text
        G_SendFrSMTP = tbxSMTPHOST.Text
        G_SelectMailNo = cmbSMTPPort.SelectedIndex
        ' Entries 0, 1 and 3 all give port 587 and only entry 2 gives 465, so those three differ
        ' only in the stored index.
        Select Case G_SelectMailNo
            Case 1
                G_SendFrSMTPPORT = 587
            Case 2
                G_SendFrSMTPPORT = 465
            Case 3
                G_SendFrSMTPPORT = 587
            Case Else
                G_SendFrSMTPPORT = 587
        End Select

        G_FromUser = tbxSMTPUSER.Text
        G_FromPassword = tbxSMTPPASS.Text

        G_FromMailAdr = tbxFROMMAILADR01.Text

    End Sub

    Private Sub DoDispMailSample()
        ' The sample is read as Shift_JIS; if it is missing or unreadable, the box is simply left
        ' empty.
        Dim F1 As String = G_MyPath & "\MAILSAMPLE.TXT"

        Try
            Dim sr As New StreamReader(F1, Encoding.GetEncoding("shift_jis"))
            txtSample.Text = sr.ReadToEnd()
            sr.Close()
        Catch ex As Exception
            txtSample.Text = ""
        End Try

    End Sub

    Private Sub DoSetScreenSize()
        Me.Width = Loc_GAMENSIZE_X1
        Me.Height = Loc_GAMENSIZE_Y1
    End Sub

    Private Sub btnSetSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetSetting.Click

        Call subGetDispData()   '表示データから保存データへ保存する
        Call DoSaveOshiraseSystemInf()  'DBへOSHIRASESYSTEMテーブルへ保存
        ' Registration runs only when the value changed to nonzero; switching auto-start off makes
        ' no call.
        If G_OshiraseAutoRun <> Loc_OshiraseAutoRun_Former Then
            If G_OshiraseAutoRun <> 0 Then
                Dim iret As Integer
                '自動起動設定した
                iret = KSPSetCurrentVersionRun(G_OshiraseAutoRun)
                If iret <> 0 Then
                    '登録に失敗した？
                    G_OshiraseAutoRun = Loc_OshiraseAutoRun_Former
                End If
            End If
        End If
        Call DoSaveMailBaseInf()    'DBへMAILBASEINFテーブルへ保存
        Call SetMyScreenType()  '画面番号を操作する
        Me.Close()

    End Sub


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        MyClass.Close()
    End Sub

    Private Sub frmBaseInf_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

    End Sub

    Private Sub frmBaseInf_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Captured before the controls are filled, so it holds the value in effect when the dialog
        ' opened.
        Loc_OshiraseAutoRun_Former = G_OshiraseAutoRun
        Call KSPCenterForm(Me)
        Call subInitDisp()
    End Sub

    Private Sub frmBaseInf_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Call DoSetScreenSize()
    End Sub

End Class
