Option Strict Off
Option Explicit On

Imports System.Net.Sockets

''' <summary>Wake on LAN, and the suite's own remote shutdown command.</summary>
Module KSPWOLvb
    Private Const C_WOL_PORT As Integer = 9

    ''' <summary>The magic packet (6 x FF, then the MAC 16 times) by UDP to the host.</summary>
    Public Sub KSPWOLSendMagicPacket(ByVal sHost As String, ByVal sMAC As String)
        Dim sHex As String = sMAC.Replace("-", "").Replace(":", "").Replace(" ", "")
        Dim bytMAC(5) As Byte
        For i As Integer = 0 To 5
            bytMAC(i) = Convert.ToByte(sHex.Substring(i * 2, 2), 16)
        Next
        Dim bytPacket(6 + 16 * 6 - 1) As Byte
        For i As Integer = 0 To 5
            bytPacket(i) = &HFF
        Next
        For i As Integer = 0 To 15
            Array.Copy(bytMAC, 0, bytPacket, 6 + i * 6, 6)
        Next
        Using u As New UdpClient()
            u.EnableBroadcast = True
            u.Send(bytPacket, bytPacket.Length, sHost, C_WOL_PORT)
        End Using
    End Sub

    ''' <summary>"SSSS#####0099#####" (SSSS the sequence number) to the host's remote command port.</summary>
    Public Sub KSPWOLShutdownPC(ByVal sHost As String)
        KSPUDP_Send(KSPMakeUDPSeqNo().ToString("0000") & "#####" & GC_CMD_Shutdown.ToString("0000") & "#####", sHost)
    End Sub
End Module
