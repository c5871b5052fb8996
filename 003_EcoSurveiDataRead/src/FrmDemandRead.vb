''' <summary>
''' Reads the half-hour demand values of the days the ModIF flags give (GTDDyyyyMMdd) and writes
''' DMyyyyMMdd.CSV (slot, kW) for each. Silent mode 0 starts at once and closes when done.
''' </summary>
Public Class FrmDemandRead

    Private Sub FrmDemandRead_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        KSPCenterForm(Me)
        If G_IF_SILENTMODE = 0 Then
            DoRead()
            Me.Close()
        End If
    End Sub

    Private Sub btnStart_Click(sender As Object, e As EventArgs) Handles btnStart.Click
        DoRead()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub DoRead()
        btnStart.Enabled = False
        DoWriteReadResult(-1)
        Dim cmds As List(Of String) = DoMakeReadDays(Now).Select(Function(d) "GTDD" & d.ToString("yyyyMMdd")).ToList()
        Dim iRet As Integer = DoReadItems(cmds, AddressOf DoAskDevice, AddressOf DoWriteDayFile, AddressOf DoDisp)
        DoDisp("RESULT=" & iRet.ToString)
        DoWriteReadResult(iRet)
        btnStart.Enabled = True
    End Sub

    ' "GTDD,yyyyMMdd,v01,...,v48"
    Private Sub DoWriteDayFile(ByVal sReply As String)
        Dim sFields() As String = sReply.Split(","c)
        Dim sb As New System.Text.StringBuilder
        For i As Integer = 2 To sFields.Length - 1
            sb.Append((i - 1).ToString("00") & "," & sFields(i) & vbCrLf)
        Next
        System.IO.File.WriteAllText(DoMakeDataFullPath("DM" & sFields(1) & ".CSV"), sb.ToString, G_encSjis)
    End Sub

    Private Sub DoDisp(ByVal sMsg As String)
        lstLog.Items.Add(sMsg)
        lstLog.TopIndex = lstLog.Items.Count - 1
    End Sub

End Class
