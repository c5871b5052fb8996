''' <summary>
''' Reads the hourly kWh of every present channel (G_CNTable) for the days the ModIF flags give
''' (GTECccyyyyMMdd) and writes ECyyyyMMdd.CSV (ch, name, 24 values) for each. Silent mode 0
''' starts at once and closes when done.
''' </summary>
Public Class FrmEcoRead
    Private ReadOnly Loc_DayRows As New SortedDictionary(Of String, List(Of String))

    Private Sub FrmEcoRead_Shown(sender As Object, e As EventArgs) Handles Me.Shown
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
        Loc_DayRows.Clear()
        Dim cmds As New List(Of String)
        For Each d As Date In DoMakeReadDays(Now)
            For i As Integer = 1 To G_CNTableCnt
                cmds.Add("GTEC" & G_CNTable(i).ToString("00") & d.ToString("yyyyMMdd"))
            Next
        Next
        Dim iRet As Integer = DoReadItems(cmds, AddressOf DoAskDevice, AddressOf DoAddRow, AddressOf DoDisp)
        For Each kv As KeyValuePair(Of String, List(Of String)) In Loc_DayRows
            System.IO.File.WriteAllLines(DoMakeDataFullPath("EC" & kv.Key & ".CSV"), kv.Value, G_encSjis)
        Next
        DoDisp("RESULT=" & iRet.ToString)
        DoWriteReadResult(iRet)
        btnStart.Enabled = True
    End Sub

    ' "GTEC,cc,yyyyMMdd,v01,...,v24"
    Private Sub DoAddRow(ByVal sReply As String)
        Dim sFields() As String = sReply.Split(","c)
        Dim iCh As Integer = Val(sFields(1))
        If Not Loc_DayRows.ContainsKey(sFields(2)) Then
            Loc_DayRows(sFields(2)) = New List(Of String)
        End If
        Loc_DayRows(sFields(2)).Add(iCh.ToString("00") & "," & G_ChName(iCh) & "," & String.Join(",", sFields.Skip(3)))
    End Sub

    Private Sub DoDisp(ByVal sMsg As String)
        lstLog.Items.Add(sMsg)
        lstLog.TopIndex = lstLog.Items.Count - 1
    End Sub

End Class
