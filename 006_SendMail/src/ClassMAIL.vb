Option Strict Off
Option Explicit On

Imports System.Net.Mail

''' <summary>
''' POP before SMTP log-in and sending through System.Net.Mail (modes 4 and 5 of ModMAIL).
''' Errors are thrown to the caller.
''' </summary>
Public Class ClassMAIL
    Private Const C_CSET As String = "ISO-2022-JP"

    ''' <summary>Logs in to the POP3 server (USER/PASS/QUIT); throws when the server refuses.</summary>
    Public Sub PopBeforeSmtp(ByVal sPopServer As String, ByVal iPopPort As Integer, ByVal sUser As String, ByVal sPassword As String)
        Using cTcp As New System.Net.Sockets.TcpClient(sPopServer, iPopPort)
            Dim stm As System.Net.Sockets.NetworkStream = cTcp.GetStream()
            For Each sCmd As String In {"", "USER " & sUser & vbCrLf, "PASS " & sPassword & vbCrLf, "QUIT" & vbCrLf}
                Dim cRes As String = KspStreamWriteAndRead(stm, sCmd, C_CSET)
                If Not cRes.StartsWith("+OK") Then
                    Throw New Exception("エラー:" & cRes)
                End If
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Sends one mail; authenticates only when sUser is not "" and attaches sAttachFile when it is
    ''' not "". sTo may hold several addresses joined by ",".
    ''' </summary>
    Public Sub SmtpSend(ByVal sSmtpServer As String, ByVal iSmtpPort As Integer, ByVal sUser As String, ByVal sPassword As String,
                        ByVal sFrom As String, ByVal sTo As String, ByVal sSubject As String, ByVal sBody As String, ByVal sAttachFile As String)
        Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding(C_CSET)
        Using msg As New MailMessage(sFrom.Trim(), sTo.Trim(), sSubject, sBody)
            msg.SubjectEncoding = enc
            msg.BodyEncoding = enc
            If sAttachFile <> "" Then
                msg.Attachments.Add(New Attachment(sAttachFile))
            End If
            Dim smtp As New SmtpClient(sSmtpServer, iSmtpPort)
            If sUser <> "" Then
                smtp.Credentials = New System.Net.NetworkCredential(sUser, sPassword)
            End If
            smtp.Send(msg)
        End Using
    End Sub
End Class
