' Sends short text commands over UDP and can listen for them on a fixed port, with the peer,
' broadcast address and ports read from the INI file when the module is first used. All sends
' share one client that is created on first use. The synchronous sends record their text in
' Loc_UDPSent so that the receive loop can ignore its own echo. KSPUDP_RecvAsync starts the
' receive loop once, and its callback re-arms it until KSPUDP_Close disposes the socket.
' KSPMakeUDPSeqNo supplies the four-digit sequence number that starts each message, and receivers
' skip a message whose sequence number repeats the previous one.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text


Module KSPAsyncUDP
    ''' <summary>
    ''' Each command is sent this many times in a row, and the sequence check in the receive
    ''' callback lets a receiver act on only the first copy.
    ''' </summary>
    Public Const KSDC_UDP_SNDCNT = 5
    Public Const KSPC_UDP_MSGLEN1 = 18
    ''' <summary>
    ''' These are the two accepted message lengths; ModMain builds "0001#####0001#####$$", which has
    ''' 20 characters.
    ''' </summary>
    Public Const KSPC_UDP_MSGLEN2 = 20
    Public GC_UDPSENDINI As String = "UDP.INI"

    Private Loc_UDPSeqNo As Integer = 0
    ''' <summary>
    ''' These hold the last sequence number handled for each form, starting at -1 so that the first
    ''' positive number always differs.
    ''' </summary>
    Private Loc_UDPSeqNoFormer As Integer = -1
    Private Loc_UDPSeqNoFormer2 As Integer = -1

    ' The peer, broadcast address and ports come from UDP.INI [UDP] beside the exe.
    Public KSD_UDPSendIP As String = KSPDoGetIniString("UDP", "SENDIP", "127.0.0.1", KSPMyAppDir() & "\" & GC_UDPSENDINI)
    Private KSD_UDPBroadcastSendIP As String = KSPDoGetIniString("UDP", "BROADCASTIP", "255.255.255.255", KSPMyAppDir() & "\" & GC_UDPSENDINI)
    ''' <summary>
    ''' Val yields 0 for a non-numeric entry, so a bad INI value becomes port 0.
    ''' </summary>
    Public KSD_UDPSendPort As Integer = Val(KSPDoGetIniString("UDP", "SENDPORT", "50001", KSPMyAppDir() & "\" & GC_UDPSENDINI))
    Public KSD_UDPRecvPort As Integer = Val(KSPDoGetIniString("UDP", "RECVPORT", "50001", KSPMyAppDir() & "\" & GC_UDPSENDINI))

    '非同期
    Private udpClient As UdpClient = Nothing
    Private udpClientRecv As UdpClient = Nothing

    Private Loc_UDPSent As String = ""

    Private KSD_UDP_DummyCmd As String = "#####0000#####$$"

    '受信待ち状態にする
    '開始してしばらくすると受信待ち状態になる
    Public Sub KSPUDP_RecvAsync()
        ' Receiving starts at most once, and a second call does nothing while the receiving client
        ' exists.
        If (udpClientRecv IsNot Nothing) Then
            Return
        End If
        'ポート番号を指定してUdpClientを作成する
        Dim localEP As IPEndPoint = New IPEndPoint(IPAddress.Any, KSD_UDPRecvPort)
        udpClientRecv = New UdpClient(localEP)

        'BeginReceiveを開始する
        'KSPUDP_RecvCallbackメソッドの中で次のBeginReceiveの呼び出しを行うことで受信処理が繰り返し行われます
        udpClientRecv.BeginReceive(New AsyncCallback(AddressOf KSPUDP_RecvCallback), udpClientRecv)
    End Sub

    Private Sub KSPUDP_RecvCallback(ByVal ar As IAsyncResult)
        Dim u As UdpClient = CType(ar.AsyncState, UdpClient)
        Dim remoteEP As IPEndPoint = Nothing
        Dim rcvBytes As Byte()
        Dim rcvMsg As String

        ' If the socket was closed, EndReceive throws and the callback returns without calling
        ' BeginReceive again, which ends the receive loop.
        Try
            '受信したデータを格納するバイト配列を取得し、remoteEPから送信元を知ることが出来る
            rcvBytes = u.EndReceive(ar, remoteEP)
        Catch ex As SocketException
            '受信中にUdpClientのCloseが呼ばれた時
            Return
        Catch ex As ObjectDisposedException
            '既に閉じている時
            Return
        End Try

        '文字列に変換
        rcvMsg = Encoding.UTF8.GetString(rcvBytes)
        ' Errors from parsing or from the handler are swallowed, so the loop is still re-armed
        ' below.
        Try
            '(2015/07/02)受信データの分析
            If (rcvMsg.Length = KSPC_UDP_MSGLEN1) Then
                Dim seqNo As Integer
                ' Val reads the leading digits of the first four characters, so "0007#####..."
                ' gives 7, while non-numeric text gives 0 and fails the check below.
                seqNo = Convert.ToInt32(Val(rcvMsg.Substring(0, 4)))
                If (seqNo > 0) Then
                    ' Only a change of sequence number counts, so the repeated copies of one
                    ' command run the handler once, and text equal to the last message sent from
                    ' here is skipped as its own echo.
                    If (Loc_UDPSeqNoFormer <> seqNo) Then
                        Loc_UDPSeqNoFormer = seqNo
                        If (rcvMsg <> Loc_UDPSent) Then
                            DoJobMenu_ByRemoteUDP(rcvMsg)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

        Try
            '(2015/07/02)通常は使用しない（今後使用する可能性があるため残す）
            If (rcvMsg.Length = KSPC_UDP_MSGLEN2) Then
                Dim seqNo As Integer
                seqNo = Convert.ToInt32(Val(rcvMsg.Substring(0, 4)))
                If (seqNo > 0) Then
                    If (Loc_UDPSeqNoFormer2 <> seqNo) Then
                        Loc_UDPSeqNoFormer2 = seqNo
                        If (rcvMsg <> Loc_UDPSent) Then
                            DoJobMenu_ByRemoteUDP2(rcvMsg)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
        '再びBeginReceiveを開始
        u.BeginReceive(New AsyncCallback(AddressOf KSPUDP_RecvCallback), u)
    End Sub

    ''' <summary>
    ''' Unlike the synchronous sends, this one leaves Loc_UDPSent unchanged and always targets the
    ''' INI peer.
    ''' </summary>
    Public Sub KSPUDP_SendAsync(ByVal sSendData As String)
        Dim sendIP As String
        Dim sendPort As Integer
        sendIP = KSD_UDPSendIP
        sendPort = KSD_UDPSendPort

        Dim sendBytes As Byte()
        sendBytes = Encoding.UTF8.GetBytes(sSendData)

        'ポート番号を指定せずにUdpClientを作成する
        If (udpClient Is Nothing) Then
            udpClient = New UdpClient()
        End If
        'BeginSendを開始する
        udpClient.BeginSend(sendBytes, sendBytes.Length, sendIP, sendPort, New AsyncCallback(AddressOf KSPUDP_SendCallback), udpClient)
    End Sub

    Private Sub KSPUDP_SendCallback(ByVal ar As IAsyncResult)
        '受け取ったUdpClientを取得する
        Dim u As UdpClient = CType(ar.AsyncState, UdpClient)
        ' Send errors end here silently and never reach the caller.
        Try
            '送信を完了する
            u.EndSend(ar)
        Catch ex As SocketException
            'ソケットでエラーが発生した時
        Catch ex As ObjectDisposedException
            '既に閉じられている時
        End Try
    End Sub

    Public Sub KSPUDP_SendBroadcast(ByVal sSendData As String)
        ' The text is recorded before sending so the receive callback can recognize it if it comes
        ' back.
        Loc_UDPSent = sSendData

        If (udpClient Is Nothing) Then
            udpClient = New UdpClient()
        End If
        Dim sendBytes As Byte()
        sendBytes = Encoding.UTF8.GetBytes(sSendData)
        'ブロードキャスト送信
        udpClient.Send(sendBytes, sendBytes.Length, KSD_UDPBroadcastSendIP, KSD_UDPSendPort)
    End Sub

    Public Sub KSPUDP_Send(ByVal sSendData As String, ByVal sSendIP As String)
        Loc_UDPSent = sSendData

        If (udpClient Is Nothing) Then
            udpClient = New UdpClient()
        End If

        Dim sendBytes As Byte()
        sendBytes = Encoding.UTF8.GetBytes(sSendData)

        udpClient.Send(sendBytes, sendBytes.Length, sSendIP, KSD_UDPSendPort)
    End Sub

    'UDP操作を停止する
    Public Sub KSPUDP_Close()
        ' Each client is set to Nothing after Close, so a later send or KSPUDP_RecvAsync creates a
        ' fresh one, and closing the receiver also ends its pending receive.
        Try
            If (udpClient IsNot Nothing) Then
                udpClient.Close()
                udpClient = Nothing
            End If
            If (udpClientRecv IsNot Nothing) Then
                udpClientRecv.Close()
                udpClientRecv = Nothing
            End If

        Catch ex As Exception

        End Try
    End Sub

    Public Function KSPMakeUDPSeqNo() As Integer
        ' The number runs from 1 to 9999 and then wraps to 1, never 0, so it always fits four
        ' digits and passes the receiver's seqNo > 0 test.
        Loc_UDPSeqNo = Loc_UDPSeqNo + 1
        If (Loc_UDPSeqNo > 9999) Then
            Loc_UDPSeqNo = 1
        End If
        KSPMakeUDPSeqNo = Loc_UDPSeqNo
    End Function
End Module
