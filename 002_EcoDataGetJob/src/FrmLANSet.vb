''' <summary>The device's IP address and port number.</summary>
Public Class FrmLANSet

    Private Sub FrmLANSet_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = G_MyIcon
        G_IF_SUBFORMRESULT = 0
        DoCenterForm(Me)
        Me.txtIP.Text = G_SendIP
        Me.txtPortNo.Text = G_SendPortNo.ToString
    End Sub

    Private Function DoGetScreenData() As Integer
        Dim iPortNo As Integer
        Dim ipAdr As System.Net.IPAddress = Nothing

        DoGetScreenData = -1
        ' The trimmed text is written back to the boxes, so both the check and the stored IP use
        ' the trimmed form.
        Me.txtIP.Text = Me.txtIP.Text.Trim
        Me.txtPortNo.Text = Me.txtPortNo.Text.Trim
        iPortNo = Val(Me.txtPortNo.Text)

        ' IPAddress.TryParse takes address forms only, so a host name is refused here.
        If Not System.Net.IPAddress.TryParse(Me.txtIP.Text, ipAdr) Then
            DoDispErr1()
            Me.txtIP.Focus()
            Exit Function
        End If
        ' Empty or non-numeric port text gives 0 through Val and fails this 1..65535 range.
        If iPortNo < 1 Or iPortNo > 65535 Then
            DoDispErr1()
            Me.txtPortNo.Focus()
            Exit Function
        End If

        ' The text as typed (trimmed) is stored, not the parsed address.
        G_SendIP = Me.txtIP.Text
        G_SendPortNo = iPortNo
        Return 0
    End Function

    Private Sub DoDispErr1()
        MsgBox("正しい値を入れてください。", MsgBoxStyle.Exclamation, Me.Text)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If DoGetScreenData() <> 0 Then
            Exit Sub
        End If
        ' Saving happens only after both checks pass.
        Call DoSaveLANSet()
        G_IF_SUBFORMRESULT = 1
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
