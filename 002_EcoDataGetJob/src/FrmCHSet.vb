''' <summary>Marks which channels (sub units 1..G_NumKOKI) are present.</summary>
Public Class FrmCHSet

    ''' <summary>
    ''' Item i-1 of the list stands for channel i, and btnOK_Click reads it back by the same offset.
    ''' A box starts checked only when its flag is exactly 1.
    ''' </summary>
    Private Sub FrmCHSet_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = G_MyIcon
        G_IF_SUBFORMRESULT = 0
        DoCenterForm(Me)
        For i As Integer = 1 To G_NumKOKI
            Me.lstCH.Items.Add("CH" & i.ToString("00"), G_KOKI_ExistFlag(i) = 1)
        Next
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        For i As Integer = 1 To G_NumKOKI
            G_KOKI_ExistFlag(i) = If(Me.lstCH.GetItemChecked(i - 1), 1, 0)
        Next
        ' The flags are updated in memory before they are saved. Only this path sets the result to
        ' 1; Cancel leaves the 0 set at load.
        Call DoSaveKOKIExistFlag()
        G_IF_SUBFORMRESULT = 1
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
