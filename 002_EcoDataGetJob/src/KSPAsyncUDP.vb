' Sends and receives UDP text messages through UdpClient, with the peer, broadcast address and
' ports read from UDP.INI. KSPUDP_RecvAsync starts a receive loop only once, and each callback
' arms the next receive. An incoming message of 18 or 20 characters is passed on only when its
' first four characters parse to a new positive sequence number and it differs from the text this
' module last sent; the matching DoJobMenu_ByRemoteUDP handler then runs on the captured context.
' All sends share one lazily created client, and KSPUDP_Close closes both clients, which ends the
' receive loop.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Module KSPAsyncUDP
    Public Const KSDC_UDP_SNDCNT = 5
    ''' <summary>
    ''' Length of a message that goes to DoJobMenu_ByRemoteUDP; KSPC_UDP_MSGLEN2 selects
    ''' DoJobMenu_ByRemoteUDP2.
    ''' </summary>
    Public Const KSPC_UDP_MSGLEN1 = 18
    Public Const KSPC_UDP_MSGLEN2 = 20
    Public GC_UDPSENDINI As String = "UDP.INI"

    ''' <summary>
    ''' Last number issued by KSPMakeUDPSeqNo; it starts at 0, so the first number issued is 1.
    ''' </summary>
    Dim Loc_UDPSeqNo As Integer = 0
    ''' <summary>
    ''' Last sequence number accepted for 18-character messages; -1 lets any positive first number
    ''' through. Only an immediate repeat is dropped: 5, 5, 6, 5 accepts 5, 6, 5.
    ''' </summary>
    Dim Loc_UDPSeqNoFormer As Integer = -1
    ''' <summary>
    ''' The same as Loc_UDPSeqNoFormer, but for 20-character messages, so each message length keeps
    ''' its own duplicate check.
    ''' </summary>
    Dim Loc_UDPSeqNoFormer2 As Integer = -1
    ' The peer, broadcast address and ports come from UDP.INI [UDP] beside the exe.
    Public KSD_UDPSendIP As String = KSPDoGetIniString("UDP", "SENDIP", "127.0.0.1", KSPMyAppDir() & "\" & GC_UDPSENDINI)
    Dim KSD_UDPBroadcastSendIP As String = KSPDoGetIniString("UDP", "BROADCASTIP", "255.255.255.255", KSPMyAppDir() & "\" & GC_UDPSENDINI)
    ''' <summary>
    ''' Val reads only the leading digits, so a value that isn't numeric gives port 0.
    ''' </summary>
    Public KSD_UDPSendPort As Integer = Val(KSPDoGetIniString("UDP", "SENDPORT", "50001", KSPMyAppDir() & "\" & GC_UDPSENDINI))
    Public KSD_UDPRecvPort As Integer = Val(KSPDoGetIniString("UDP", "RECVPORT", "50001", KSPMyAppDir() & "\" & GC_UDPSENDINI))
    ''' <summary>
    ''' The send client is shared by all three send methods and created on first use.
    ''' </summary>
    Dim udpClient As UdpClient = Nothing
    ''' <summary>
    ''' When this isn't Nothing, the receive loop is running; KSPUDP_Close resets it so the loop can
    ''' be started again.
    ''' </summary>
    Dim udpClientRecv As UdpClient = Nothing
    ''' <summary>
    ''' Text of the last synchronous send. A received datagram equal to it is treated as this
    ''' program's own echo; KSPUDP_SendAsync does not set it.
    ''' </summary>
    Dim Loc_UDPSent As String = ""
    Dim KSD_UDP_DummyCmd As String = "#####0000#####$$"
    '-------------------------------------------------
    ' NAME    :KSPUDP_RecvAsync
    '-------------------------------------------------
    Public Sub KSPUDP_RecvAsync()
        Dim localEP As System.Net.IPEndPoint
        If udpClientRecv IsNot Nothing Then
            Exit Sub
        End If
        ' Call this from the form's thread; with no context captured, jobs run directly on the
        ' socket callback thread.
        Loc_FormContext = Threading.SynchronizationContext.Current
        localEP = New IPEndPoint(IPAddress.Any, KSD_UDPRecvPort)
        udpClientRecv = New UdpClient(localEP)
        ' The client is passed as the state, so the callback ends and re-arms the same instance.
        udpClientRecv.BeginReceive(New AsyncCallback(AddressOf KSPUDP_RecvCallback), udpClientRecv)
    End Sub

    Private Sub KSPUDP_RecvCallback(ByVal ar As IAsyncResult)
        Dim u As UdpClient = DirectCast(ar.AsyncState, UdpClient)
        Dim remoteEP As System.Net.IPEndPoint = Nothing
        Dim ResBytes As Byte()
        Try
            ' On failure, for example after KSPUDP_Close has disposed the client, the callback
            ' returns without re-arming, which ends the loop.
            ResBytes = u.EndReceive(ar, remoteEP)
        Catch ex As SocketException
            Return
        Catch ex As ObjectDisposedException
            Return
        End Try

        ' Lengths below count characters after UTF-8 decoding, not bytes.
        Dim loc_UDPRecv As String = Encoding.UTF8.GetString(ResBytes)

        Try
            If loc_UDPRecv.Length = KSPC_UDP_MSGLEN1 Then
                Dim loc_recvseqno As Integer
                ' For example, "0012" followed by 14 more characters gives 12. It is accepted if
                ' the previous accepted number was not 12. Text such as "AB12" gives 0 and is
                ' rejected.
                loc_recvseqno = Convert.ToInt32(Val(loc_UDPRecv.Substring(0, 4)))
                If loc_recvseqno > 0 AndAlso Loc_UDPSeqNoFormer <> loc_recvseqno Then
                    Loc_UDPSeqNoFormer = loc_recvseqno
                    If loc_UDPRecv <> Loc_UDPSent Then
                        DoOnFormThread(AddressOf DoJobMenu_ByRemoteUDP, loc_UDPRecv)
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
        ' A separate Try keeps a failure above from skipping this check; the two lengths differ,
        ' so at most one branch matches.
        Try
            If loc_UDPRecv.Length = KSPC_UDP_MSGLEN2 Then
                Dim loc_recvseqno2 As Integer
                loc_recvseqno2 = Convert.ToInt32(Val(loc_UDPRecv.Substring(0, 4)))
                If loc_recvseqno2 > 0 AndAlso Loc_UDPSeqNoFormer2 <> loc_recvseqno2 Then
                    Loc_UDPSeqNoFormer2 = loc_recvseqno2
                    If loc_UDPRecv <> Loc_UDPSent Then
                        DoOnFormThread(AddressOf DoJobMenu_ByRemoteUDP2, loc_UDPRecv)
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
        ' The next receive is armed after both checks, whose exceptions are swallowed.
        u.BeginReceive(New AsyncCallback(AddressOf KSPUDP_RecvCallback), u)

    End Sub
    ' The remote jobs show message boxes and forms, so they run on the thread that started
    ' receiving (the form's), not on the socket's.
    Dim Loc_FormContext As Threading.SynchronizationContext = Nothing
    ''' <summary>
    ''' Post is asynchronous, so the socket thread queues the job and goes straight back to
    ''' receiving.
    ''' </summary>
    Private Sub DoOnFormThread(ByVal job As Action(Of String), ByVal sMsg As String)
        If Loc_FormContext Is Nothing Then
            job(sMsg)
        Else
            ' The message travels as the Post state object and is cast back to a string.
            Loc_FormContext.Post(Sub(o) job(CStr(o)), sMsg)
        End If
    End Sub
    '-------------------------------------------------
    ' NAME    :KSPUDP_SendAsync
    '-------------------------------------------------
    Public Sub KSPUDP_SendAsync(ByVal sSendData As String)
        Dim sSendIP As String
        Dim sSendPort As Integer
        Dim sSendBytes As Byte()

        sSendIP = KSD_UDPSendIP 'サーバーのIPアドレスを指定する
        sSendPort = KSD_UDPSendPort 'ポート番号はサーバーに合わせる
        ' The message is sent as UTF-8, matching the decoding on the receive side.
        sSendBytes = Encoding.UTF8.GetBytes(sSendData)
        If udpClient Is Nothing Then
            udpClient = New UdpClient
        End If
        'UdpClientを作成し、パケットを送信するIPアドレスとポート番号を指定する
        udpClient.BeginSend(sSendBytes, sSendBytes.Length, sSendIP, sSendPort, New AsyncCallback(AddressOf KSPUDP_SendCallback), udpClient)
    End Sub

    ''' <summary>
    ''' Send errors are dropped silently; nothing reports them to the caller.
    ''' </summary>
    Private Sub KSPUDP_SendCallback(ByVal ar As IAsyncResult)

        Dim u As UdpClient = DirectCast(ar.AsyncState, UdpClient)

        Try
            u.EndSend(ar)
        Catch ex As SocketException
            Return
        Catch ex As ObjectDisposedException
            Return
        End Try

    End Sub
    '-------------------------------------------------
    ' NAME    :KSPUDP_SendBroadcast
    '-------------------------------------------------
    Public Sub KSPUDP_SendBroadcast(ByVal sSendData As String)
        Dim sSendBytes As Byte()

        ' Recorded before sending, so the copy that comes back to this machine's own receive port
        ' is ignored.
        Loc_UDPSent = sSendData
        If udpClient Is Nothing Then
            udpClient = New UdpClient
        End If
        sSendBytes = Encoding.UTF8.GetBytes(sSendData)
        ' Synchronous send to the configured broadcast address on the send port.
        udpClient.Send(sSendBytes, sSendBytes.Length, KSD_UDPBroadcastSendIP, KSD_UDPSendPort)
    End Sub


    '-------------------------------------------------
    ' NAME    :KSPUDP_Send
    '-------------------------------------------------
    Public Sub KSPUDP_Send(ByVal sSendData As String, ByVal sSendIP As String)
        Dim sSendBytes As Byte()

        Loc_UDPSent = sSendData
        If udpClient Is Nothing Then
            udpClient = New UdpClient
        End If
        sSendBytes = Encoding.UTF8.GetBytes(sSendData)
        ' Unicast to the caller's address, on the same send port as the broadcast.
        udpClient.Send(sSendBytes, sSendBytes.Length, sSendIP, KSD_UDPSendPort)

    End Sub

    '-------------------------------------------------
    ' NAME    :KSPUDP_Close
    ' ROLE    :クローズ
    '-------------------------------------------------
    Public Sub KSPUDP_Close()
        ' Closing udpClientRecv makes the pending receive fail with ObjectDisposedException, so
        ' the callback stops; the Nothing values let both clients be created again.
        Try
            If udpClient IsNot Nothing Then
                udpClient.Close()
                udpClient = Nothing
            End If
            If udpClientRecv IsNot Nothing Then
                udpClientRecv.Close()
                udpClientRecv = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub
    '-------------------------------------------------
    ' NAME    :KSPMakeUDPSeqNo()
    '-------------------------------------------------
    Public Function KSPMakeUDPSeqNo() As Integer

        ' The counter wraps from 9999 to 1 and never returns 0, which receivers would reject
        ' because they require a number above 0.
        Loc_UDPSeqNo = Loc_UDPSeqNo + 1
        If Loc_UDPSeqNo > 9999 Then
            Loc_UDPSeqNo = 1
        End If
        Return Loc_UDPSeqNo

    End Function
End Module
