''' <summary>
''' Sends one plain-text mail over SMTP by one of five numbered routes. Routes 1 to 3 run the SMTP
''' dialogue by hand over a TcpClient: route 1 always upgrades with STARTTLS, route 2 starts TLS
''' right after connecting, and route 3 upgrades only when the EHLO reply offers STARTTLS. Routes 4
''' and 5 hand the work to ClassMAIL, with and without a PopBeforeSmtp call first. DoInitMail must
''' fill the module-level settings before DoSendMail stores the recipient and dispatches. Every
''' route reports 0 on success or -1 with the message left in G_MailProcErrMsg, and the hand-written
''' dialogues share KspStreamWriteAndRead and the Base64 helpers.
''' </summary>
Module ModMAIL

    ''' <summary>
    ''' Route number read by DoSendMail; a value outside 1 to 5 makes DoSendMail derive one from the
    ''' SMTP host name and store it back here.
    ''' </summary>
    Dim Loc_SelectMailType As Integer = 4
    Dim Loc_SendTo As String, Loc_FromMailAdr As String
    Dim Loc_FromUser As String, Loc_FromPassword As String
    ''' <summary>
    ''' Used for the TCP connect and as the TLS target name in routes 1 to 3, and passed to
    ''' ClassMAIL in routes 4 and 5.
    ''' </summary>
    Dim Loc_SendFrSMTP As String = "mailhost.example"
    ''' <summary>
    ''' Has no initializer, so it stays 0 until DoInitMail sets it.
    ''' </summary>
    Dim Loc_SendFrSMTPPORT As Integer
    Dim Loc_SendFrPOP As String = "mailhost.example"
    Dim Loc_SendFrPOPPORT As Integer = 110
    ''' <summary>
    ''' Every byte written and read on the socket is encoded and decoded with this charset, and the
    ''' same name appears in Content-Type and in the encoded-word headers, so Encoding.GetEncoding
    ''' must recognise it.
    ''' </summary>
    Dim Loc_CSet As String = "ISO-2022-JP"

    ''' <summary>
    ''' Nothing in this module assigns it, so routes 4 and 5 pass an empty string as the last
    ''' SmtpSend argument.
    ''' </summary>
    Dim Loc_ClipFile As String = ""

    ''' <summary>
    ''' Each DoSendMailN wrapper clears this first and fills it only when an exception is caught, so
    ''' it describes only the most recent attempt; a -99 result from DoSendMail leaves it unchanged.
    ''' </summary>
    Public G_MailProcErrMsg As String = ""
    ''' <summary>
    ''' Well-known SMTP ports: 25 for plain relay, 587 for submission with STARTTLS, and 465 for TLS
    ''' from the first byte.
    ''' </summary>
    Const C_SendFrSMTPPORT1 As Integer = 25
    Const C_SendFrSMTPPORT2 As Integer = 587
    Const C_SendFrSMTPPORT3 As Integer = 465

    ''' <summary>
    ''' Copies the arguments into module state without any checks; call it before DoSendMail, or the
    ''' declared defaults apply, including SMTP port 0.
    ''' </summary>
    Public Sub DoInitMail(
                          ByVal intSelect As Integer,
                          ByVal sFromMailAdr As String, ByVal sFromUser As String, ByVal sFromPassword As String,
                          ByVal sSendFrSMTP As String, ByVal intFrSMTPPort As Integer,
                          ByVal sFrPOP As String, ByVal intPOPPort As Integer)

        Loc_SelectMailType = intSelect

        Loc_FromMailAdr = sFromMailAdr
        Loc_FromUser = sFromUser
        Loc_FromPassword = sFromPassword

        Loc_SendFrSMTP = sSendFrSMTP
        Loc_SendFrSMTPPORT = intFrSMTPPort
        Loc_SendFrPOP = sFrPOP
        Loc_SendFrPOPPORT = intPOPPort

    End Sub

    ''' <summary>
    ''' The recipient goes into module state rather than being passed on, because the route subs
    ''' read it from Loc_SendTo; the return value is whatever the chosen route returns.
    ''' </summary>
    Public Function DoSendMail(ByVal strSendTo As String, ByVal strSubj As String, ByVal strBody As String) As Integer
        Dim iRc As Integer = 0

        Loc_SendTo = strSendTo

        ' Example: type 0 with host "smtp.gmail.com" becomes 1, and 0 with any other host becomes
        ' 3; because the result is written back, later calls skip this check.
        If Loc_SelectMailType < 1 Or Loc_SelectMailType > 5 Then
            Loc_SelectMailType = DoSelectMailType_ByServer(Loc_SendFrSMTP)
        End If

        Select Case Loc_SelectMailType
            Case 1
                iRc = DoSendMail1(strSubj, strBody)
            Case 2
                iRc = DoSendMail2(strSubj, strBody)
            Case 3
                iRc = DoSendMail3(strSubj, strBody)
            Case 4
                iRc = DoSendMail4(strSubj, strBody)
            Case 5
                iRc = DoSendMail5(strSubj, strBody)
            Case Else
                iRc = -99

        End Select

        Return iRc

    End Function

    ''' <summary>
    ''' The same wrapper pattern is used for every route: reset the error text, run the dialogue,
    ''' and turn any exception into a log entry, a stored message and -1.
    ''' </summary>
    Public Function DoSendMail1(ByVal strSubj As String, ByVal strBody As String) As Integer
        Dim iRc As Integer = 0
        G_MailProcErrMsg = ""

        Try
            DoSendMail1_sub(strSubj, strBody)

        Catch ex As Exception
            G_MailProcErrMsg = ex.Message
            KSPWrite_Logging(G_MyLOGLevelAlways, 2, "DoSendMail1 Err:" & ex.Message)
            iRc = -1
        End Try

        Return iRc

    End Function

    ''' <summary>
    ''' Reads the greeting in plain text, sends EHLO and STARTTLS, switches to TLS and sends EHLO
    ''' again, then authenticates and sends MAIL FROM, RCPT TO and DATA before QUIT; any reply with
    ''' an unexpected first digit throws.
    ''' </summary>
    Public Sub DoSendMail1_sub(ByVal strSubj As String, ByVal strBody As String)

        Dim sSMTPSv As String = Loc_SendFrSMTP
        Dim sSMTPPort As Integer = Loc_SendFrSMTPPORT

        Dim sMailSvUser As String = Loc_FromUser
        Dim sPASS As String = Loc_FromPassword
        Dim sFromMailAdr As String = Loc_FromMailAdr
        Dim sSendTo As String = Loc_SendTo
        Dim sCSet As String = Loc_CSet

        'Sockを接続
        Using cTcp As New System.Net.Sockets.TcpClient()
            cTcp.Connect(sSMTPSv, sSMTPPort)

            ' Declared as Object so that the same variable can later hold the SslStream; calls on
            ' it are late-bound.
            Dim stm As Object = cTcp.GetStream()
            Dim cRes As String


            '受信
            cRes = KspStreamWriteAndRead(stm, "", sCSet)
            ' Each reply is judged only by its first character, so any 2xx code counts as success.
            If Not cRes.StartsWith("2") Then
                Throw New Exception("エラー:" & cRes)
            End If

            'EHLO送信
            'EHLOコマンドは自分のマシンのホスト名
            Dim hostname As String = System.Net.Dns.GetHostName()
            cRes = KspStreamWriteAndRead(stm, "EHLO " & hostname & vbCrLf, sCSet)
            If Not cRes.StartsWith("2") Then
                Throw New Exception("エラー:" & cRes)
            End If

            '成功時:250

            '暗号化通信を開始
            cRes = KspStreamWriteAndRead(stm, "STARTTLS" & vbCrLf, sCSet)
            If Not cRes.StartsWith("2") Then
                Throw New Exception("エラー:" & cRes)
            End If

            ' Wraps the same NetworkStream, and all later traffic goes through TLS;
            ' AuthenticateAsClient throws if the handshake against sSMTPSv fails, which ends the
            ' send with -1.
            stm = New System.Net.Security.SslStream(cTcp.GetStream())
            stm.AuthenticateAsClient(sSMTPSv)

            '再度EHLO送信
            cRes = KspStreamWriteAndRead(stm, "EHLO " & hostname & vbCrLf, sCSet)
            If Not cRes.StartsWith("2") Then
                Throw New Exception("エラー:" & cRes)
            End If


            '認証(PLAIN auth)
            cRes = KspStreamWriteAndRead(stm, "AUTH PLAIN" & vbCrLf, sCSet)
            ' A 502 reply means the server does not offer the command, so authentication is
            ' skipped and sending continues without it; any other reply must start with 3 (the 334
            ' continuation) or the send fails.
            If Not cRes.StartsWith("502") Then
                '"502 " 認証をサポートしていない
                If Not cRes.StartsWith("3") Then
                    '"334 " 大丈夫っぽい

                    Throw New Exception("エラー:" & cRes)

                End If

                ' PLAIN credential text: identity, NUL, user, NUL, password, with the user name
                ' filling both identity fields; for user "u" and password "p" the ASCII bytes 75
                ' 00 75 00 70 encode to "dQB1AHA=".
                Dim str As String = sMailSvUser & vbNullChar & _
                    sMailSvUser & vbNullChar & _
                    sPASS

                ' A 235 reply confirms the login; any non-2xx reply throws.
                cRes = KspStreamWriteAndRead(stm, KspEnc_Base64(str, sCSet) & vbCrLf, sCSet)

                If Not cRes.StartsWith("2") Then
                    '235 2.7.0 Authentication successful
                    Throw New Exception("エラー:" & cRes)
                End If
            End If

            '送信者メールアドレス
            'sFromMailAdrからメールアドレスを取り出す
            sFromMailAdr = sFromMailAdr.Trim()
            ' MailAddress accepts both a bare address and the "Name <addr>" form; Address feeds
            ' the envelope and DisplayName feeds the From header, and malformed text throws a
            ' FormatException.
            Dim asFrom As New System.Net.Mail.MailAddress(sFromMailAdr)
            Dim headerFrAdr As String = asFrom.Address

            cRes = KspStreamWriteAndRead(stm, "MAIL FROM:<" & headerFrAdr & ">" & vbCrLf, sCSet)
            If Not cRes.StartsWith("2") Then
                '成功時:250
                '失敗時:カレントのまま
                Throw New Exception("エラー:" & cRes)
            End If

            '宛先メールアドレス
            'sSendToからメールアドレスを取り出す
            sSendTo = sSendTo.Trim()
            '(宛先は","区切りで複数可。1件ずつRCPT TOを送る)
            Dim asTos As New System.Net.Mail.MailAddressCollection()
            ' Add splits a comma-separated list into separate addresses, and each one gets its own
            ' RCPT TO; the first rejected recipient aborts the whole send, and the remaining ones
            ' are never offered.
            asTos.Add(sSendTo)
            For Each asTo As System.Net.Mail.MailAddress In asTos
                cRes = KspStreamWriteAndRead(stm, "RCPT TO:<" & asTo.Address & ">" & vbCrLf, sCSet)
                If Not cRes.StartsWith("2") Then
                    '成功時:250
                    '失敗時:カレントのまま
                    Throw New Exception("エラー:" & cRes)
                End If
            Next

            'DATAコマンドを開始(「.\r\n」で終了)
            cRes = KspStreamWriteAndRead(stm, "DATA" & vbCrLf, sCSet)
            ' DATA normally answers 354, so both 2xx and 3xx replies are accepted here.
            If Not cRes.StartsWith("2") And Not cRes.StartsWith("3") Then
                '"3xx"なら次の入力へ
                Throw New Exception("エラー:" & cRes)
            End If

            'ヘッダ
            Dim req As String = ""
            'sFromMailAdrから表示名を取り出す
            Dim headerFrName As String = asFrom.DisplayName

            ' The display name becomes a MIME encoded word; for example, "Taro" becomes
            ' =?ISO-2022-JP?B?VGFybw==?=. An empty name encodes to "", leaving only "<addr>".
            req = req & "From: " & KspEnc_Base64Header(headerFrName, sCSet) & _
                         "<" & headerFrAdr & ">" & vbCrLf

            'sSendToから表示名を取り出す
            req = req & "To: " & String.Join(", ", asTos.Select(Function(a) KspEnc_Base64Header(a.DisplayName, sCSet) & _
                         "<" & a.Address & ">")) & vbCrLf
            req = req & "Subject: " & KspEnc_Base64Header(strSubj, sCSet) & vbCrLf


            'ここはお好みですが、ASCII以外の文字を使用するなら下記は必須っぽい
            req = req & "MIME-Version: 1.0" & vbCrLf

            ' The charset named here is the same one KspStreamWriteAndRead uses to turn the
            ' message into bytes, so the declared and actual encodings agree.
            req = req & "Content-Type: text/plain; charset=" & Chr(34) & sCSet & Chr(34) & vbCrLf

            ' 7bit is declared because the default charset produces only 7-bit bytes.
            req = req & "Content-Transfer-Encoding: 7bit" & vbCrLf
            ' The empty line ends the header block; everything after it is body.
            req = req & vbCrLf

            '本文
            req = req & strBody & vbCrLf

            '行頭の"."は".."に置換
            req = req.Replace(vbCrLf & ".", vbCrLf & "..")
            '「\r\n.\r\n」を追加して送信終了
            req = req & vbCrLf & "." & vbCrLf

            ' Header and body go out in one write; before this, every line starting with "." was
            ' doubled (".x" becomes "..x") so that it cannot be read as the CRLF.CRLF end marker
            ' appended after it, and the reply must be 2xx (250).
            cRes = KspStreamWriteAndRead(stm, req, sCSet)
            If Not cRes.StartsWith("2") Then
                '成功時:250
                '失敗時:カレントのまま
                Throw New Exception("エラー:" & cRes)
            End If

            ' A non-2xx reply to QUIT still throws, so the caller gets -1 even though DATA was
            ' already accepted.
            cRes = KspStreamWriteAndRead(stm, "QUIT" & vbCrLf, sCSet)
            If Not cRes.StartsWith("2") Then
                '221 Closing Channel
                Throw New Exception("エラー:" & cRes)
            End If
        End Using


    End Sub

    ''' <summary>
    ''' Same wrapper pattern as DoSendMail1, calling the route 2 dialogue.
    ''' </summary>
    Public Function DoSendMail2(ByVal strSubj As String, ByVal strBody As String) As Integer
        Dim iRc As Integer = 0
        G_MailProcErrMsg = ""

        Try
            DoSendMail2_sub(strSubj, strBody)

        Catch ex As Exception
            G_MailProcErrMsg = ex.Message
            KSPWrite_Logging(G_MyLOGLevelAlways, 2, "DoSendMail2 Err:" & ex.Message)
            iRc = -1
        End Try

        Return iRc

    End Function

    ''' <summary>
    ''' Same dialogue as DoSendMail1_sub, except that TLS is negotiated right after the TCP connect
    ''' and no STARTTLS is sent, so the port must be one where the server expects TLS from the first
    ''' byte.
    ''' </summary>
    Public Sub DoSendMail2_sub(ByVal strSubj As String, ByVal strBody As String)

        Dim sSMTPSv As String = Loc_SendFrSMTP
        Dim sSMTPPort As Integer = Loc_SendFrSMTPPORT

        Dim sMailSvUser As String = Loc_FromUser
        Dim sPASS As String = Loc_FromPassword
        Dim sFromMailAdr As String = Loc_FromMailAdr
        Dim sSendTo As String = Loc_SendTo
        Dim sCSet As String = Loc_CSet

        'Sockを接続
        Using cTcp As New System.Net.Sockets.TcpClient()
            cTcp.Connect(sSMTPSv, sSMTPPort)

            ' Typed as SslStream because this route never uses the plain stream for SMTP; the
            ' handshake completes before the greeting is read.
            Dim stm As New System.Net.Security.SslStream(cTcp.GetStream())
            stm.AuthenticateAsClient(sSMTPSv)

            Dim cRes As String
            Dim req As String = ""


            '受信
            cRes = KspStreamWriteAndRead(stm, "", sCSet)
            ' The 220 greeting arrives already encrypted.
            If Not cRes.StartsWith("2") Then
                Throw New Exception("エラー:" & cRes)
            End If

            'EHLO送信
            'EHLOコマンドは自分のマシンのホスト名
            Dim hostname As String = System.Net.Dns.GetHostName()
            cRes = KspStreamWriteAndRead(stm, "EHLO " & hostname & vbCrLf, sCSet)
            If Not cRes.StartsWith("2") Then
                Throw New Exception("エラー:" & cRes)
            End If
            '成功時:250


            '認証(PLAIN auth)
            cRes = KspStreamWriteAndRead(stm, "AUTH PLAIN" & vbCrLf, sCSet)
            ' From here on, authentication and message transfer match DoSendMail1_sub step for
            ' step.
            If Not cRes.StartsWith("502") Then
                '"502 " 認証をサポートしていない
                If Not cRes.StartsWith("3") Then
                    '"334 " 大丈夫っぽい

                    Throw New Exception("エラー:" & cRes)

                End If

                Dim str As String = sMailSvUser & vbNullChar & _
                    sMailSvUser & vbNullChar & _
                    sPASS

                cRes = KspStreamWriteAndRead(stm, KspEnc_Base64(str, sCSet) & vbCrLf, sCSet)

                If Not cRes.StartsWith("2") Then
                    '235 2.7.0 Authentication successful
                    Throw New Exception("エラー:" & cRes)
                End If
            End If

            '送信者メールアドレス
            'sFromMailAdrからメールアドレスを取り出す
            sFromMailAdr = sFromMailAdr.Trim()
            Dim asFrom As New System.Net.Mail.MailAddress(sFromMailAdr)
            Dim headerFrAdr As String = asFrom.Address

            cRes = KspStreamWriteAndRead(stm, "MAIL FROM:<" & headerFrAdr & ">" & vbCrLf, sCSet)
            If Not cRes.StartsWith("2") Then
                '成功時:250
                '失敗時:カレントのまま
                Throw New Exception("エラー:" & cRes)
            End If

            '宛先メールアドレス
            'sSendToからメールアドレスを取り出す
            sSendTo = sSendTo.Trim()
            '(宛先は","区切りで複数可。1件ずつRCPT TOを送る)
            Dim asTos As New System.Net.Mail.MailAddressCollection()
            asTos.Add(sSendTo)
            For Each asTo As System.Net.Mail.MailAddress In asTos
                cRes = KspStreamWriteAndRead(stm, "RCPT TO:<" & asTo.Address & ">" & vbCrLf, sCSet)
                If Not cRes.StartsWith("2") Then
                    '成功時:250
                    '失敗時:カレントのまま
                    Throw New Exception("エラー:" & cRes)
                End If
            Next

            'DATAコマンドを開始(「.\r\n」で終了)
            cRes = KspStreamWriteAndRead(stm, "DATA" & vbCrLf, sCSet)
            If Not cRes.StartsWith("2") And Not cRes.StartsWith("3") Then
                '"3xx"なら次の入力へ
                Throw New Exception("エラー:" & cRes)
            End If

            'ヘッダ
            req = ""
            'sFromMailAdrから表示名を取り出す
            Dim headerFrName As String = asFrom.DisplayName

            req = req & "From: " & KspEnc_Base64Header(headerFrName, sCSet) & _
                         "<" & headerFrAdr & ">" & vbCrLf

            'sSendToから表示名を取り出す
            req = req & "To: " & String.Join(", ", asTos.Select(Function(a) KspEnc_Base64Header(a.DisplayName, sCSet) & _
                         "<" & a.Address & ">")) & vbCrLf
            req = req & "Subject: " & KspEnc_Base64Header(strSubj, sCSet) & vbCrLf


            'ここはお好みですが、ASCII以外の文字を使用するなら下記は必須っぽい
            req = req & "MIME-Version: 1.0" & vbCrLf

            req = req & "Content-Type: text/plain; charset=" & Chr(34) & sCSet & Chr(34) & vbCrLf

            req = req & "Content-Transfer-Encoding: 7bit" & vbCrLf
            req = req & vbCrLf

            '本文
            req = req & strBody & vbCrLf

            '行頭の"."は".."に置換
            req = req.Replace(vbCrLf & ".", vbCrLf & "..")
            '「\r\n.\r\n」を追加して送信終了
            req = req & vbCrLf & "." & vbCrLf

            cRes = KspStreamWriteAndRead(stm, req, sCSet)
            If Not cRes.StartsWith("2") Then
                '成功時:250
                '失敗時:カレントのまま
                Throw New Exception("エラー:" & cRes)
            End If

            cRes = KspStreamWriteAndRead(stm, "QUIT" & vbCrLf, sCSet)
            If Not cRes.StartsWith("2") Then
                '221 Closing Channel
                Throw New Exception("エラー:" & cRes)
            End If
        End Using


    End Sub

    ''' <summary>
    ''' Same wrapper pattern as DoSendMail1, calling the route 3 dialogue.
    ''' </summary>
    Public Function DoSendMail3(ByVal strSubj As String, ByVal strBody As String) As Integer
        Dim iRc As Integer = 0
        G_MailProcErrMsg = ""

        Try
            DoSendMail3_sub(strSubj, strBody)

        Catch ex As Exception
            G_MailProcErrMsg = ex.Message
            KSPWrite_Logging(G_MyLOGLevelAlways, 2, "DoSendMail3 Err:" & ex.Message)
            iRc = -1
        End Try

        Return iRc

    End Function

    ''' <summary>
    ''' Like DoSendMail1_sub, but it upgrades to TLS only when the first EHLO reply lists STARTTLS;
    ''' otherwise AUTH PLAIN and the message travel over the plain connection.
    ''' </summary>
    Public Sub DoSendMail3_sub(ByVal strSubj As String, ByVal strBody As String)

        Dim sSMTPSv As String = Loc_SendFrSMTP
        Dim sSMTPPort As Integer = Loc_SendFrSMTPPORT

        Dim sMailSvUser As String = Loc_FromUser
        Dim sPASS As String = Loc_FromPassword
        Dim sFromMailAdr As String = Loc_FromMailAdr
        Dim sSendTo As String = Loc_SendTo
        Dim sCSet As String = Loc_CSet

        'Sockを接続
        Using cTcp As New System.Net.Sockets.TcpClient()
            cTcp.Connect(sSMTPSv, sSMTPPort)

            ' Object again, so the optional upgrade can replace it with an SslStream.
            Dim stm As Object = cTcp.GetStream()

            Dim cRes As String
            Dim req As String = ""


            '受信
            cRes = KspStreamWriteAndRead(stm, "", sCSet)
            If Not cRes.StartsWith("2") Then
                Throw New Exception("エラー:" & cRes)
            End If

            'EHLO送信
            'EHLOコマンドは自分のマシンのホスト名
            Dim hostname As String = System.Net.Dns.GetHostName()
            cRes = KspStreamWriteAndRead(stm, "EHLO " & hostname & vbCrLf, sCSet)
            If Not cRes.StartsWith("2") Then
                Throw New Exception("エラー:" & cRes)
            End If
            '成功時:250

            'サーバがSTARTTLSを提示したら、認証の前に暗号化通信を開始する
            If cRes.Contains("STARTTLS") Then
                ' Reached only when the EHLO text contains "STARTTLS"; Contains is case-sensitive,
                ' so the reply must use capitals.
                cRes = KspStreamWriteAndRead(stm, "STARTTLS" & vbCrLf, sCSet)
                If Not cRes.StartsWith("2") Then
                    Throw New Exception("エラー:" & cRes)
                End If

                ' Every command after this, including the repeated EHLO, goes through the
                ' SslStream.
                stm = New System.Net.Security.SslStream(cTcp.GetStream())
                stm.AuthenticateAsClient(sSMTPSv)

                '再度EHLO送信
                cRes = KspStreamWriteAndRead(stm, "EHLO " & hostname & vbCrLf, sCSet)
                If Not cRes.StartsWith("2") Then
                    Throw New Exception("エラー:" & cRes)
                End If
            End If

            '認証(PLAIN auth)
            cRes = KspStreamWriteAndRead(stm, "AUTH PLAIN" & vbCrLf, sCSet)
            ' The 502 skip and 334 continuation rules are the same as in route 1.
            If Not cRes.StartsWith("502") Then
                '"502 " 認証をサポートしていない
                If Not cRes.StartsWith("3") Then
                    '"334 " 大丈夫っぽい

                    Throw New Exception("エラー:" & cRes)

                End If

                Dim str As String = sMailSvUser & vbNullChar & _
                    sMailSvUser & vbNullChar & _
                    sPASS

                cRes = KspStreamWriteAndRead(stm, KspEnc_Base64(str, sCSet) & vbCrLf, sCSet)

                If Not cRes.StartsWith("2") Then
                    '235 2.7.0 Authentication successful
                    Throw New Exception("エラー:" & cRes)
                End If
            End If

            '送信者メールアドレス
            'sFromMailAdrからメールアドレスを取り出す
            sFromMailAdr = sFromMailAdr.Trim()
            Dim asFrom As New System.Net.Mail.MailAddress(sFromMailAdr)
            Dim headerFrAdr As String = asFrom.Address

            cRes = KspStreamWriteAndRead(stm, "MAIL FROM:<" & headerFrAdr & ">" & vbCrLf, sCSet)
            If Not cRes.StartsWith("2") Then
                '成功時:250
                '失敗時:カレントのまま
                Throw New Exception("エラー:" & cRes)
            End If

            '宛先メールアドレス
            'sSendToからメールアドレスを取り出す
            sSendTo = sSendTo.Trim()
            '(宛先は","区切りで複数可。1件ずつRCPT TOを送る)
            Dim asTos As New System.Net.Mail.MailAddressCollection()
            asTos.Add(sSendTo)
            For Each asTo As System.Net.Mail.MailAddress In asTos
                cRes = KspStreamWriteAndRead(stm, "RCPT TO:<" & asTo.Address & ">" & vbCrLf, sCSet)
                If Not cRes.StartsWith("2") Then
                    '成功時:250
                    '失敗時:カレントのまま
                    Throw New Exception("エラー:" & cRes)
                End If
            Next

            'DATAコマンドを開始(「.\r\n」で終了)
            cRes = KspStreamWriteAndRead(stm, "DATA" & vbCrLf, sCSet)
            If Not cRes.StartsWith("2") And Not cRes.StartsWith("3") Then
                '"3xx"なら次の入力へ
                Throw New Exception("エラー:" & cRes)
            End If

            'ヘッダ
            req = ""
            'sFromMailAdrから表示名を取り出す
            Dim headerFrName As String = asFrom.DisplayName

            req = req & "From: " & KspEnc_Base64Header(headerFrName, sCSet) & _
                         "<" & headerFrAdr & ">" & vbCrLf

            'sSendToから表示名を取り出す
            req = req & "To: " & String.Join(", ", asTos.Select(Function(a) KspEnc_Base64Header(a.DisplayName, sCSet) & _
                         "<" & a.Address & ">")) & vbCrLf
            req = req & "Subject: " & KspEnc_Base64Header(strSubj, sCSet) & vbCrLf


            'ここはお好みですが、ASCII以外の文字を使用するなら下記は必須っぽい
            req = req & "MIME-Version: 1.0" & vbCrLf

            req = req & "Content-Type: text/plain; charset=" & Chr(34) & sCSet & Chr(34) & vbCrLf

            req = req & "Content-Transfer-Encoding: 7bit" & vbCrLf
            req = req & vbCrLf

            '本文
            req = req & strBody & vbCrLf

            '行頭の"."は".."に置換
            req = req.Replace(vbCrLf & ".", vbCrLf & "..")
            '「\r\n.\r\n」を追加して送信終了
            req = req & vbCrLf & "." & vbCrLf

            cRes = KspStreamWriteAndRead(stm, req, sCSet)
            If Not cRes.StartsWith("2") Then
                '成功時:250
                '失敗時:カレントのまま
                Throw New Exception("エラー:" & cRes)
            End If

            cRes = KspStreamWriteAndRead(stm, "QUIT" & vbCrLf, sCSet)
            If Not cRes.StartsWith("2") Then
                '221 Closing Channel
                Throw New Exception("エラー:" & cRes)
            End If
        End Using


    End Sub

    ''' <summary>
    ''' Calls PopBeforeSmtp with the POP host, port and credentials, then calls SmtpSend with an
    ''' empty user and password; the POP call must come first, and if it throws, SmtpSend is never
    ''' reached.
    ''' </summary>
    Public Function DoSendMail4(ByVal strSubj As String, ByVal strBody As String) As Integer
        Dim c_mail As New ClassMAIL
        Dim iRc As Integer = 0
        G_MailProcErrMsg = ""

        Try
            ' A new ClassMAIL instance is made on each call, so no connection state carries over
            ' between sends.
            c_mail.PopBeforeSmtp(Loc_SendFrPOP, Loc_SendFrPOPPORT, Loc_FromUser, Loc_FromPassword)
            c_mail.SmtpSend(Loc_SendFrSMTP, Loc_SendFrSMTPPORT, "", "", Loc_FromMailAdr, Loc_SendTo, strSubj, strBody, Loc_ClipFile)
        Catch ex As Exception
            G_MailProcErrMsg = ex.Message
            KSPWrite_Logging(G_MyLOGLevelAlways, 2, "DoSendMail4 Err:" & ex.Message)
            iRc = -1
        End Try

        Return iRc

    End Function

    ''' <summary>
    ''' One SmtpSend call that receives the user and password directly, with no POP step.
    ''' </summary>
    Public Function DoSendMail5(ByVal strSubj As String, ByVal strBody As String) As Integer
        Dim c_mail As New ClassMAIL
        Dim iRc As Integer = 0
        G_MailProcErrMsg = ""

        Try
            c_mail.SmtpSend(Loc_SendFrSMTP, Loc_SendFrSMTPPORT, Loc_FromUser, Loc_FromPassword, Loc_FromMailAdr, Loc_SendTo, strSubj, strBody, Loc_ClipFile)

        Catch ex As Exception
            G_MailProcErrMsg = ex.Message
            KSPWrite_Logging(G_MyLOGLevelAlways, 2, "DoSendMail5 Err:" & ex.Message)
            iRc = -1
        End Try

        Return iRc

    End Function

    ''' <summary>
    ''' Returns 1 when the host contains "gmail.com" anywhere, and 3 otherwise; the match is
    ''' case-sensitive, so "SMTP.GMAIL.COM" gives 3.
    ''' </summary>
    Public Function DoSelectMailType_ByServer(ByVal sSMTPServer As String) As Integer
        Dim iRc = 3

        Try
            Dim idx As Integer
            idx = sSMTPServer.IndexOf("gmail.com")
            If idx >= 0 Then
                iRc = 1    '"smtp.gmail.com"
            End If

        Catch ex As Exception
        End Try
        Return iRc

    End Function

    ''' <summary>
    ''' Writes the request (if any) in the given charset and flushes it, then keeps reading until
    ''' the buffer ends with a complete line not of the form "ddd-", which collects multi-line EHLO
    ''' replies whole.
    ''' </summary>
    Public Function KspStreamWriteAndRead(ByVal stm As Object, ByVal req As String, ByVal cst As String) As String

        Dim resBytes As Byte()
        Dim resSize As Integer
        Dim res As String = ""
        Dim reqBytes As Byte()
        If req <> "" Then
            reqBytes = System.Text.Encoding.GetEncoding(cst).GetBytes(req)
            stm.Write(reqBytes, 0, reqBytes.Length)
            stm.Flush()
        End If
        'レスポンスを受信
        Dim reslen As Integer
        res = ""
        ' The upper bound &HFFFFF gives a 1,048,576-byte buffer; once it is full, Read is asked
        ' for 0 bytes and returns 0, which ends the loop.
        resBytes = New Byte(&HFFFFF) {}
        reslen = stm.Read(resBytes, 0, resBytes.Length)
        '複数行の応答("250-...")は最終行まで受信する
        Dim n As Integer = reslen
        ' Example: "250-a\r\n" does not match, so reading continues; "250-a\r\n250 b\r\n" matches
        ' on its last line. The loop also stops when Read returns 0 because the connection closed.
        Do While n > 0 AndAlso Not System.Text.RegularExpressions.Regex.IsMatch(System.Text.Encoding.ASCII.GetString(resBytes, 0, reslen), "(^|\n)(?!\d{3}-)[^\n]*\n$")
            n = stm.Read(resBytes, reslen, resBytes.Length - reslen)
            reslen = reslen + n
        Loop

        '受信したデータを文字列に変換
        resSize = reslen
        If resSize > 0 Then
            ' Shrinks the array to the received length, because GetString decodes the whole array.
            ReDim Preserve resBytes(resSize - 1)
            res = System.Text.Encoding.GetEncoding(cst).GetString(resBytes)
        Else
            ' Getting no bytes at all is treated as a failure, which the wrapper turns into -1.
            Throw New Exception("Read Error.")
        End If

        Return res

    End Function

    ''' <summary>
    ''' Empty input returns an empty string; the AUTH PLAIN text always contains NULs, so it is
    ''' never empty.
    ''' </summary>
    Public Function KspEnc_Base64(ByVal str As String, ByVal cst As String) As String
        If str = "" Then
            Return ""
        End If

        Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding(cst)
        Return Convert.ToBase64String(enc.GetBytes(str))

    End Function

    ''' <summary>
    ''' Builds an RFC 2047 B-encoded word; empty input returns "" rather than an empty encoded word.
    ''' </summary>
    Public Function KspEnc_Base64Header(ByVal str As String, ByVal cst As String) As String
        If str = "" Then
            Return ""
        End If

        Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding(cst)
        Return "=?" & cst & "?B?" & Convert.ToBase64String(enc.GetBytes(str)) & "?="

    End Function


End Module
