Option Strict Off
Option Explicit On

''' <summary>
''' The data-collection device: its connection settings (PROTOCOL.INI beside the exe) and its
''' protocol. A frame is STX + ASCII text + ETX; one request is outstanding at a time and the device
''' answers it with one frame whose text starts with the command name and a comma.
''' </summary>
Module ModBeLinksProtocol
    Public Const GC_PROTOCOL_INIFILE As String = "PROTOCOL.INI"
    Public Const GC_EcoIniName As String = "ECODATA.INI"

    ' [COMSELECT] COM_TCP: True = LAN (TCP/IP), False = COM (RS-232C)
    Public G_TCP As Boolean = True
    ' [TCPIP]
    Public G_SendIP As String = "127.0.0.1"
    Public G_SendPortNo As Integer = 10001
    ' [RS232C]; data bits 8, no parity, one stop bit
    Public G_ConnectRS232C_Port As String = "COM1"
    Public G_RS232CBaudRate As Integer = 9600
    Public G_RS485BaudRate As Integer = 9600
    Public G_RS232CDataBits As Integer = 8
    Public G_RS232CParity As System.IO.Ports.Parity = System.IO.Ports.Parity.None
    Public G_RS232CStopBits As System.IO.Ports.StopBits = System.IO.Ports.StopBits.One
    ' [SPECIFIEDTIME]: job 0 none, 1 demand, 2 eco, 3 both; day range 0 none, 1 yesterday,
    ' 2 last month, 3 the 1st of last month to yesterday
    Public G_AutoCollectSelectJob As Integer = 0
    Public G_AutoCollectSelectDayRange As Integer = 0
    Public G_TIMESPECIFIED_HOURFR As Integer = 0
    Public G_TIMESPECIFIED_MINUFR As Integer = 0
    Public G_TIMESPECIFIED_HOURTO As Integer = 0
    Public G_TIMESPECIFIED_MINUTO As Integer = 0
    ' [PARAM]: reply timeout in 100 ms ticks, retries before a day is skipped, most skips
    Public G_Recv_TimeOut_Cnt As Integer = 30
    Public G_RecvData_RetryCntToSkip As Integer = 3
    Public G_RecvData_RetrySkipMaxCnt As Integer = 10
    ' [FOLDER]: the data files go to PARENT\ECOSUB
    Public G_BeLinksFile_ParentFolder As String = ""
    Public G_BeLinksFileECO_ParentSubFolder As String = "ECO"

    Public Const G_STX_CHAR As String = ChrW(2)
    Public Const G_ETX_CHAR As String = ChrW(3)

    ''' <summary>The reply timeout of the request outstanding, and the frame assembler's phase.</summary>
    Public Class T_ProtocolResult
        Private Loc_TimeOut As Integer = 0
        Private Loc_LastSentCMD As String = ""
        ''' <summary>0: waiting for STX, 1: inside a frame.</summary>
        Public AnalyzePhaseNo As Integer = 0

        Public Function DoGetBeLinksTimeOut() As Integer
            Return Loc_TimeOut
        End Function
        Public Sub DoDecrementBeLinksTimeOut()
            If Loc_TimeOut > 0 Then Loc_TimeOut -= 1
        End Sub
        Public Sub DoClearBeLinksTimeOut()
            Loc_TimeOut = 0
        End Sub
        ''' <summary>Arms the timeout: G_Recv_TimeOut_Cnt ticks of 100 ms.</summary>
        Public Sub DoSetBeLinksTimeOut()
            Loc_TimeOut = G_Recv_TimeOut_Cnt
        End Sub
        Public Sub DoSetLastSentCMD(ByVal sCmd As String)
            Loc_LastSentCMD = sCmd
        End Sub
        Public Sub DoClearAnalyzePhaseNo()
            AnalyzePhaseNo = 0
        End Sub
    End Class
    Public G_ProtocolResult As New T_ProtocolResult

    Public G_TCPOpenFlag As Integer = 0
    ''' <summary>1 once a frame has come from the device, 0 when it is not (or no longer) answering.</summary>
    Public G_BeLinksConnectFlag As Integer = 0
    ''' <summary>The text of the frame being assembled.</summary>
    Public G_RxData As String = ""
    ''' <summary>1: FrmMain polls the device every 3 s.</summary>
    Public G_SendRoutineEnableFlag As Integer = 1

    ''' <summary>What the last GTDM reply held, and the last E101RT/E101RS reply.</summary>
    Public Structure T_DMWatch
        Public strDemand As String
        Public strALF As String
        Public strPageCmd As String
        Public strPageData As String
    End Structure
    Public G_DMWatch As T_DMWatch = New T_DMWatch With {.strDemand = "", .strALF = "", .strPageCmd = "", .strPageData = ""}
    ''' <summary>The last day-data reply (GTDD or GTEC), for the read dialogs.</summary>
    Public G_DayDataReply As String = ""

    ''' <summary>The present channels (G_KOKI_ExistFlag = 1), in order: G_CNTable(1..G_CNTableCnt).</summary>
    Public G_CNTable(GC_NumKOKIMax) As Integer
    Public G_CNTableCnt As Integer = 0

    ' Serial bytes arrive on the port's own thread, so the queues and the assembler take a lock.
    Private ReadOnly Loc_Lock As New Object
    Private ReadOnly Loc_QueueRecv As New Queue(Of String)
    Private ReadOnly Loc_QueueCMDREQ As New Queue(Of String)

    ''' <summary>Takes one received byte; a whole frame's text goes to the receive queue.</summary>
    Public Sub DoAnalyzeRcv1Proc(ByVal bytData As Byte)
        SyncLock Loc_Lock
            If bytData = 2 Then
                G_RxData = ""
                G_ProtocolResult.AnalyzePhaseNo = 1
            ElseIf G_ProtocolResult.AnalyzePhaseNo = 1 Then
                If bytData = 3 Then
                    Loc_QueueRecv.Enqueue(G_RxData)
                    G_RxData = ""
                    G_ProtocolResult.AnalyzePhaseNo = 0
                    G_BeLinksConnectFlag = 1
                Else
                    G_RxData &= ChrW(bytData)
                End If
            End If
        End SyncLock
    End Sub

    Public Function DoRetQueueCntRecvBeLinks() As Integer
        SyncLock Loc_Lock
            Return Loc_QueueRecv.Count
        End SyncLock
    End Function

    Public Function DoGetQueueRecvBeLinks() As String
        SyncLock Loc_Lock
            If Loc_QueueRecv.Count < 1 Then Return ""
            Return Loc_QueueRecv.Dequeue()
        End SyncLock
    End Function

    ''' <summary>Queues a request for FrmMain to send before its next poll.</summary>
    Public Sub DoPutQueueBeLinksCMDREQ(ByVal sCmd As String)
        SyncLock Loc_Lock
            Loc_QueueCMDREQ.Enqueue(sCmd)
        End SyncLock
    End Sub

    Public Function DoRetQueueCntBeLinksCMDREQ() As Integer
        SyncLock Loc_Lock
            Return Loc_QueueCMDREQ.Count
        End SyncLock
    End Function

    Public Function DoGetQueueBeLinksCMDREQ() As String
        SyncLock Loc_Lock
            If Loc_QueueCMDREQ.Count < 1 Then Return ""
            Return Loc_QueueCMDREQ.Dequeue()
        End SyncLock
    End Function

    ''' <summary>Drops a partly received frame before a new request goes out.</summary>
    Public Sub DoClearBeforeReceive()
        SyncLock Loc_Lock
            G_RxData = ""
            G_ProtocolResult.DoClearAnalyzePhaseNo()
        End SyncLock
    End Sub

    Public Function DoMakeCMD_GTDM() As String
        Return "GTDM"
    End Function

    Public Function DoMakeCMD_E101RT(ByVal intPage As Integer) As String
        Return "E101RT" & intPage.ToString("00")
    End Function

    Public Function DoMakeCMD_E101RS(ByVal intPage As Integer) As String
        Return "E101RS" & intPage.ToString("00")
    End Function

    ''' <summary>
    ''' Classifies a received frame: "D" for GTDM (G_DMWatch filled), "S" for E101RT/E101RS, "E101WS"
    ''' for a write's answer, "DATA" for GTDD/GTEC (kept in G_DayDataReply), "" for anything else.
    ''' </summary>
    Public Function DoAnalyzeCmd(ByVal strCMD As String) As String
        Dim sFields() As String = strCMD.Split(","c)
        Select Case sFields(0)
            Case "GTDM"
                If sFields.Length < 3 Then Return ""
                G_DMWatch.strDemand = sFields(1)
                G_DMWatch.strALF = sFields(2)
                Return "D"
            Case "E101RT", "E101RS"
                If sFields.Length < 2 Then Return ""
                G_DMWatch.strPageCmd = sFields(0) & sFields(1)
                G_DMWatch.strPageData = String.Join(",", sFields.Skip(2))
                Return "S"
            Case "GTDD", "GTEC"
                G_DayDataReply = strCMD
                Return "DATA"
        End Select
        If strCMD.StartsWith("E101WS") Then
            Return "E101WS"
        End If
        Return ""
    End Function

    Public Function DoGetMsgForDemandDisp() As String
        Return "デマンド=" & G_DMWatch.strDemand & "kW ALF=" & G_DMWatch.strALF
    End Function

    Public Function DoGetMsgForDemandDisp2() As String
        Return G_DMWatch.strPageCmd & ":" & G_DMWatch.strPageData & " ALF=" & G_DMWatch.strALF
    End Function

    Public Sub DoMakeCNTable()
        G_CNTableCnt = 0
        For i As Integer = 1 To G_NumKOKI
            If G_KOKI_ExistFlag(i) = 1 Then
                G_CNTableCnt += 1
                G_CNTable(G_CNTableCnt) = i
            End If
        Next
    End Sub

    Public Sub DoInitBeLinksProtocol()
        Call DoReadCommSelect()
        Call DoReadLANSet()
        Call DoReadCOMSet()
        Call DoReadAutoDataGetSet()
        Call DoReadGetDataParaSet()
        Call DoReadBeLinksFolder()
    End Sub
End Module
