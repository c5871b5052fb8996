Option Strict Off
Option Explicit On

Imports System.Net

''' <summary>
''' STAND-IN for winscp.exe: runs the script EcoDataGetJob writes, for FTP only.
''' winscp /console /script=FILE /parameter HOST USER PASSWORD
''' Script commands: open ftp://USER:PASSWORD@HOST[:PORT] (%1% %2% %3% are the parameters),
''' cd DIR, lcd DIR, synchronize remote (uploads every file of the local folder into the remote
''' one through System.Net's FTP client), close, exit. Each step is printed; exit code 1 on an error.
''' </summary>
Module ModWinSCP
    Function Main(ByVal args() As String) As Integer
        Dim sScript As String = ""
        Dim params As New List(Of String)
        Dim bParam As Boolean = False
        For Each a As String In args
            If a.StartsWith("/script=", StringComparison.OrdinalIgnoreCase) Then
                sScript = a.Substring(8)
            ElseIf a.Equals("/parameter", StringComparison.OrdinalIgnoreCase) Then
                bParam = True
            ElseIf bParam Then
                params.Add(a)
            End If
        Next
        Dim sUri As String = ""
        Dim sRemote As String = "/"
        Dim sLocal As String = Environment.CurrentDirectory
        Dim cred As NetworkCredential = Nothing
        Try
            For Each sRaw As String In IO.File.ReadAllLines(sScript.Replace("\", "/"), Text.Encoding.GetEncoding("shift_jis"))
                Dim sLine As String = sRaw.Trim()
                For i As Integer = 0 To params.Count - 1
                    sLine = sLine.Replace("%" & (i + 1) & "%", params(i))
                Next
                If sLine = "" Then Continue For
                Console.WriteLine("> " & sLine)
                Dim sCmd As String = sLine.Split(" "c)(0).ToLower()
                Dim sArg As String = sLine.Substring(sCmd.Length).Trim().Trim(""""c)
                Select Case sCmd
                    Case "open"
                        Dim u As New Uri(sArg)
                        Dim userInfo() As String = u.UserInfo.Split(":"c)
                        cred = New NetworkCredential(Uri.UnescapeDataString(userInfo(0)), If(userInfo.Length > 1, Uri.UnescapeDataString(userInfo(1)), ""))
                        sUri = u.Scheme & "://" & u.Authority
                    Case "cd"
                        sRemote = New Uri(New Uri(sUri & sRemote.TrimEnd("/"c) & "/"), sArg.TrimEnd("/"c) & "/").AbsolutePath
                    Case "lcd"
                        sLocal = sArg.Replace("\", "/")
                    Case "synchronize"
                        For Each sFile As String In IO.Directory.GetFiles(sLocal)
                            Dim req As FtpWebRequest = CType(WebRequest.Create(sUri & sRemote & IO.Path.GetFileName(sFile)), FtpWebRequest)
                            req.Method = WebRequestMethods.Ftp.UploadFile
                            req.Credentials = cred
                            Dim data() As Byte = IO.File.ReadAllBytes(sFile)
                            Using st As IO.Stream = req.GetRequestStream()
                                st.Write(data, 0, data.Length)
                            End Using
                            req.GetResponse().Close()
                            Console.WriteLine("upload " & sFile)
                        Next
                    Case "close", "exit"
                        If sCmd = "exit" Then Exit For
                End Select
            Next
        Catch ex As Exception
            Console.WriteLine("ERROR " & ex.Message)
            Return 1
        End Try
        Return 0
    End Function
End Module
