''' <summary>
''' Edits the download URL and work file name kept in G_NEWSCOMMERCE_URL and
''' G_NEWSCOMMERCE_DLWorkFile. On load the form is centred and both boxes are filled from these
''' globals. The set button checks the trimmed entries, copies them back, calls
''' DoSaveNewsCommerceINIINf and closes. Cancel closes without touching the globals.
''' </summary>
Public Class FrmTelopBaseInf

    Private Sub subInitDisp()

        txtURL.Text = G_NEWSCOMMERCE_URL
        txtFileName.Text = G_NEWSCOMMERCE_DLWorkFile

    End Sub
    Private Function subGetDispData() As Boolean
        Dim strURL As String
        Dim strfilename As String

        strURL = txtURL.Text.Trim
        strfilename = txtFileName.Text.Trim

        ' The URL is checked first, so with both boxes empty only the URL message shows. On either
        ' failure the globals keep their old values and the form stays open.
        If strURL = "" Then
            Call DoDispErr_NOINP1()
            txtURL.Focus()
            Return False
        End If
        If strfilename = "" Then
            Call DoDispErr_NOINP2()
            txtFileName.Focus()
            Return False
        End If

        '入力チェックをクリアして項目を反映
        G_NEWSCOMMERCE_URL = strURL
        G_NEWSCOMMERCE_DLWorkFile = strfilename

        Return True
    End Function
    Private Sub DoDispErr_NOINP1()
        MsgBox("ＵＲＬを指定してください。", , Me.Text)
    End Sub
    Private Sub DoDispErr_NOINP2()
        MsgBox("ファイル名を指定してください。", , Me.Text)
    End Sub

    Private Sub btnSetSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetSetting.Click
        If Not subGetDispData() Then Exit Sub
        Call DoSaveNewsCommerceINIINf()
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub FrmTelopBaseInf_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call KSPBAS1.KSPCenterForm(Me)
        Call subInitDisp()
    End Sub
End Class
