''' <summary>Chooses the device connection: LAN (TCP/IP) or COM (RS-232C).</summary>
Public Class FrmCommSelect

    Private Sub FrmCommSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = G_MyIcon
        G_IF_SUBFORMRESULT = 0
        DoCenterForm(Me)
        ' Exactly one radio button starts checked: LAN when G_TCP is True, COM when it is False.
        Me.rdoLAN.Checked = G_TCP
        Me.rdoCOM.Checked = Not G_TCP
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Only the LAN button is read, so any state with it unchecked saves COM (False). The
        ' choice is then stored and the result set to 1.
        G_TCP = Me.rdoLAN.Checked
        Call DoSaveCommSelect()
        G_IF_SUBFORMRESULT = 1
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
