' Wraps the UDP functions of the native JAVAMODBUS.DLL. Strings are passed NUL-terminated, and the
' received text is cut at its first NUL. KSP_UDPOpen records the address and port of a successful
' open in module globals, and KSP_UDPClose clears them. The other calls take a socket number and
' return the DLL's result unchanged.
Imports System.Runtime.InteropServices

Module KSP_UDP
    ''' <summary>
    ''' A Declare without a charset marshals strings as ANSI; a ByVal String is passed as a writable
    ''' buffer whose changes are copied back.
    ''' </summary>
    Public Declare Function KSPDLL_UDPOpen Lib "JAVAMODBUS.DLL" ( _
    ByVal strIP As String, _
    ByVal PortNo As Integer) As Integer
    Public Declare Function KSPDLL_UDPSend Lib "JAVAMODBUS.DLL" ( _
            ByVal intSocketNo As Integer, _
            ByVal strIPAdr As String, _
            ByVal intPortNo As Integer, _
            ByVal strSendData As String, _
            ByVal intLen As Integer) As Integer

    ''' <summary>
    ''' ByRef Byte passes that byte's address, so the caller must pass the first element of a buffer
    ''' at least intLen bytes long.
    ''' </summary>
    Public Declare Function KSPDLL_UDPSendByte Lib "JAVAMODBUS.DLL" ( _
        ByVal intSocketNo As Integer, _
        ByVal strIPAdr As String, _
        ByVal intPortNo As Integer, _
        ByRef bytPDat As Byte, _
        ByVal intLen As Integer) As Integer

    Public Declare Function KSPDLL_UDPRecv Lib "JAVAMODBUS.DLL" ( _
        ByVal intSocketNo As Integer, _
        ByVal strIPAdr As String, _
        ByVal intPortNo As Integer, _
        ByVal strRecvData As String, _
        ByVal intMaxLen As Integer) As Integer

    Public Declare Function KSPDLL_UDPRecvByte Lib "JAVAMODBUS.DLL" ( _
        ByVal intSocketNo As Integer, _
        ByVal strIPAdr As String, _
        ByVal intPortNo As Integer, _
        ByRef bytPDat As Byte, _
        ByVal intMaxLen As Integer) As Integer

    Public Declare Sub KSPDLL_UDPClose Lib "JAVAMODBUS.DLL" ( _
        ByVal intSocketNo As Integer)

    Public G_KSPUDPSocketNo As Integer = -1
    ''' <summary>
    ''' Set only by a successful KSP_UDPOpen and reset by KSP_UDPClose.
    ''' </summary>
    Public G_KSPUDP_IPAddress As String = ""
    Public G_KSPUDP_PortNo As Integer = -1
    '-------------------------------------------------
    ' NAME    :KSP_UDPOpen
    ' ROLE    :ソケットのオープン
    '-------------------------------------------------
    Public Function KSP_UDPOpen(ByVal strIP As String, _
        ByVal intPortNo As Integer) As Integer

        Dim ret As Integer
        ' The DLL reads the address up to this appended NUL.
        Dim loc_IP As String = strIP + Chr(0)
        ret = KSPDLL_UDPOpen(loc_IP, intPortNo)
        ' Only a positive result is treated as a successful open; any other value is returned
        ' without recording the address.
        If ret > 0 Then
            G_KSPUDP_IPAddress = strIP
            G_KSPUDP_PortNo = intPortNo
        End If
        Return ret

    End Function

    '-------------------------------------------------
    ' NAME    :KSP_UDPClose
    ' ROLE    :ソケットのクローズ
    '-------------------------------------------------
    Public Sub KSP_UDPClose(ByVal intSocketNo As Integer)

        ' The globals are cleared whichever socket number is passed.
        G_KSPUDP_IPAddress = ""
        G_KSPUDP_PortNo = -1
        KSPDLL_UDPClose(intSocketNo)

    End Sub

    '-------------------------------------------------
    ' NAME    :KSP_UDPSend
    ' ROLE    :送信
    '-------------------------------------------------
    Public Function KSP_UDPSend(ByVal intSocketNo As Integer, _
        ByVal strIPAdr As String, _
        ByVal intPortNo As Integer, _
        ByVal strSendData As String) As Integer

        Dim ret As Integer
        Dim loc_SendData As String
        Dim i_Len As Integer
        ' The address, like the data below, is passed NUL-terminated.
        Dim loc_IPAdr As String = strIPAdr + Chr(0)
        loc_SendData = strSendData + Chr(0)

        ' The length is the byte count of the text without the appended Chr(0), in the ANSI code
        ' page the call marshals to. For example, "ABC" is passed as a 4-byte buffer with length 3.
        i_Len = System.Text.Encoding.Default.GetByteCount(strSendData)
        ret = KSPDLL_UDPSend(intSocketNo, loc_IPAdr, intPortNo, loc_SendData, i_Len)

        Return ret
    End Function
    '-------------------------------------------------
    ' NAME    :KSP_UDPSendByte
    ' ROLE    :バイト送信
    '-------------------------------------------------
    Public Function KSP_UDPSendByte(ByVal intSocketNo As Integer, _
        ByVal strIPAdr As String, _
        ByVal intPortNo As Integer, _
        ByRef bytPDat As Byte, _
        ByVal intLen As Integer) As Integer

        Dim ret As Integer

        ret = KSPDLL_UDPSendByte(intSocketNo, strIPAdr, intPortNo, bytPDat, intLen)

        Return ret

    End Function

    '-------------------------------------------------
    ' NAME    :KSP_UDPRecv
    '-------------------------------------------------
    Public Function KSP_UDPRecv(ByVal intSocketNo As Integer, _
    ByVal strIPAdr As String, _
    ByVal intPortNo As Integer, _
    ByRef strRecvData As String, _
    ByVal intMaxLen As Integer) As Integer

        Dim ret As Integer
        Dim loc_IPAdr As String
        Dim loc_RecvData As String
        Dim nullpos As Integer

        loc_IPAdr = strIPAdr + Chr(0)
        ' A receive buffer of 1024 spaces plus a terminator, which the DLL fills in place.
        loc_RecvData = Space(1024) + Chr(0)
        ret = KSPDLL_UDPRecv(intSocketNo, loc_IPAdr, intPortNo, loc_RecvData, intMaxLen)
        ' For example, if the DLL writes "OK" and a NUL, nullpos is 3 and the result is "OK". If
        ' nothing is overwritten, the appended NUL at 1025 is found and the result is 1024 spaces.
        nullpos = InStr(loc_RecvData, Chr(0))

        ' A NUL in the first position means an empty message.
        If nullpos > 1 Then
            strRecvData = Mid(loc_RecvData, 1, nullpos - 1)
        Else
            strRecvData = ""
        End If

        ' strRecvData is set from the buffer whatever the DLL returns, so callers should check
        ' ret.
        Return ret

    End Function

    '-------------------------------------------------
    ' NAME    :KSP_UDPRecvByte
    '-------------------------------------------------
    Public Function KSP_UDPRecvByte(ByVal intSocketNo As Integer, _
    ByVal strIPAdr As String, _
    ByVal intPortNo As Integer, _
    ByRef bytPDat As Byte, _
    ByVal intMaxLen As Integer) As Integer

        Dim ret As Integer

        ' Passed straight through; bytPDat must start a buffer of at least intMaxLen bytes.
        ret = KSPDLL_UDPRecvByte(intSocketNo, strIPAdr, intPortNo, bytPDat, intMaxLen)

        Return ret

    End Function
End Module
