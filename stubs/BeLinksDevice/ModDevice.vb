Option Strict Off
Option Explicit On

Imports System.Net
Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' STAND-IN for the data-collection device, which is not part of the suite.
''' BeLinksDevice PORT: listens on 127.0.0.1:PORT, keeps each connection, and answers every frame
''' (STX text ETX) of the suite's protocol with one frame whose values are computed from the
''' request; an unknown command gets no answer. Each request and answer is printed.
'''   GTDM           -> GTDM,demand kW,ALF          (from the current minute)
'''   E101RTpp       -> E101RT,pp,meter no,class    (from the page)
'''   E101RSpp       -> E101RS,pp,meter no,state
'''   E101W...       -> E101WS
'''   GTDDyyyyMMdd   -> GTDD,yyyyMMdd,v01..v48      (half-hour demand kW of that day)
'''   GTECccyyyyMMdd -> GTEC,cc,yyyyMMdd,v01..v24   (hourly kWh of channel cc on that day)
''' </summary>
Module ModDevice
    Sub Main(ByVal args() As String)
        Dim listener As New TcpListener(IPAddress.Loopback, Integer.Parse(args(0)))
        listener.Start()
        Console.WriteLine("LISTEN " & args(0))
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Console.WriteLine("CONNECT")
            Dim t As New Threading.Thread(Sub() DoServe(client))
            t.IsBackground = True
            t.Start()
        Loop
    End Sub

    Private Sub DoServe(ByVal client As TcpClient)
        Dim stm As NetworkStream = client.GetStream()
        Dim sb As New StringBuilder
        Dim inFrame As Boolean = False
        Try
            Do
                Dim b As Integer = stm.ReadByte()
                If b < 0 Then Exit Do
                If b = 2 Then
                    sb.Clear()
                    inFrame = True
                ElseIf b = 3 And inFrame Then
                    inFrame = False
                    Dim sReq As String = sb.ToString()
                    Dim sAns As String = DoAnswer(sReq)
                    Console.WriteLine("RECV " & sReq & " -> " & If(sAns = "", "(none)", sAns))
                    If sAns <> "" Then
                        Dim bytAns() As Byte = Encoding.ASCII.GetBytes(ChrW(2) & sAns & ChrW(3))
                        stm.Write(bytAns, 0, bytAns.Length)
                    End If
                ElseIf inFrame Then
                    sb.Append(ChrW(b))
                End If
            Loop
        Catch ex As Exception
        End Try
        client.Close()
        Console.WriteLine("DISCONNECT")
    End Sub

    Public Function DoAnswer(ByVal sReq As String) As String
        Dim values As New List(Of String)
        If sReq = "GTDM" Then
            Dim m As Integer = Now.Minute
            Return "GTDM," & (100 + m * 3).ToString() & "," & (m Mod 4).ToString()
        ElseIf sReq.Length = 8 And (sReq.StartsWith("E101RT") Or sReq.StartsWith("E101RS")) Then
            Dim iPage As Integer = Integer.Parse(sReq.Substring(6, 2))
            Return sReq.Substring(0, 6) & "," & iPage.ToString("00") & "," & (1000 + iPage).ToString() & "," & (iPage Mod 3).ToString()
        ElseIf sReq.StartsWith("E101W") Then
            Return "E101WS"
        ElseIf sReq.Length = 12 And sReq.StartsWith("GTDD") Then
            Dim iDay As Integer = Integer.Parse(sReq.Substring(4)) Mod 100
            For i As Integer = 1 To 48
                values.Add((iDay * 10 + i).ToString())
            Next
            Return "GTDD," & sReq.Substring(4) & "," & String.Join(",", values)
        ElseIf sReq.Length = 14 And sReq.StartsWith("GTEC") Then
            Dim iCh As Integer = Integer.Parse(sReq.Substring(4, 2))
            Dim iDay As Integer = Integer.Parse(sReq.Substring(6)) Mod 100
            For h As Integer = 1 To 24
                values.Add((iCh * 1000 + iDay * 10 + h).ToString())
            Next
            Return "GTEC," & sReq.Substring(4, 2) & "," & sReq.Substring(6) & "," & String.Join(",", values)
        End If
        Return ""
    End Function
End Module
