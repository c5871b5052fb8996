Imports System.IO
Imports System.Text
Imports Xunit
Imports SendMail

''' <summary>
''' Debian's servers on 127.0.0.1: aiosmtpd (smtpd.py, user1/pw1) and dovecot POP3 (any user,
''' password "secret").
''' </summary>
Public Class MailServers
    Implements IDisposable
    ''' <summary>
    ''' smtpd.py saves each mail it receives as a .txt file here; Clear and Received both work on
    ''' this folder.
    ''' </summary>
    Public ReadOnly MailDir As String = NewTempDir()
    Public ReadOnly SmtpPort As Integer = FreePort()
    Public ReadOnly PopPort As Integer = FreePort()
    Private ReadOnly Smtp As Process
    Private ReadOnly DovecotConf As String

    ''' <summary>The test certificate that .ci/run makes and Mono trusts.</summary>
    Public Const TlsDir As String = "/usr/local/share/suite-test-tls"

    ''' <summary>
    ''' An SMTP server without TLS is started on SmtpPort and a POP3 server on PopPort. Through
    ''' IClassFixture, all SendMailTests share one instance.
    ''' </summary>
    Public Sub New()
        Smtp = StartSmtp(SmtpPort, "")

        Dim d As String = NewTempDir()
        ' The folder is opened to every user so the POP3 server's own internal and login users can
        ' create its run, state, log and mail folders.
        Process.Start("chmod", "777 """ & d & """").WaitForExit()
        DovecotConf = Path.Combine(d, "dovecot.conf")
        ' POP3 only, plaintext login without TLS, any user name accepted with password "secret",
        ' and mail kept in a folder per user under d.
        File.WriteAllText(DovecotConf, String.Join(vbLf, {
            "protocols = pop3", "listen = 127.0.0.1", "ssl = no", "disable_plaintext_auth = no",
            "base_dir = " & d & "/run", "state_dir = " & d & "/state", "log_path = " & d & "/dovecot.log",
            "default_internal_user = dovecot", "default_login_user = dovenull", "first_valid_uid = 1",
            "mail_location = maildir:" & d & "/mail/%u",
            "passdb {", "driver = static", "args = password=secret", "}",
            "userdb {", "driver = static", "args = uid=dovecot gid=dovecot home=" & d & "/mail/%u", "}",
            "service pop3-login {", "inet_listener pop3 {", "port = " & PopPort, "}", "}",
            "service imap-login {", "inet_listener imap {", "port = 0", "}", "}"}) & vbLf)
        ' Unlike StartSmtp, nothing here waits for a readiness line, so a fixed one-second pause
        ' gives the POP3 listener time to come up.
        Process.Start("dovecot", "-c """ & DovecotConf & """").WaitForExit()
        Threading.Thread.Sleep(1000)
    End Sub

    ''' <summary>smtpd.py on port, with mode "", "starttls" or "smtps"; it ends when its input closes.</summary>
    Public Function StartSmtp(ByVal port As Integer, ByVal mode As String) As Process
        ' Arguments are port, mail folder, user and password; a TLS mode adds the mode word and
        ' the certificate and key paths, for example "… user1 pw1 smtps <TlsDir>/srv.crt
        ' <TlsDir>/srv.key".
        Dim psi As New ProcessStartInfo("/usr/bin/python3", """" & Path.Combine(BinDir, "smtpd.py") & """ " & port & " """ & MailDir & """ user1 pw1 " &
                                        If(mode = "", "", mode & " " & TlsDir & "/srv.crt " & TlsDir & "/srv.key"))
        psi.UseShellExecute = False
        ' Closing standard input ends the server; Dispose and the TLS theory depend on this.
        psi.RedirectStandardInput = True
        psi.RedirectStandardOutput = True
        StartSmtp = Process.Start(psi)
        ' This blocks until the script prints its first line, so no test connects before the
        ' server is ready.
        StartSmtp.StandardOutput.ReadLine()
    End Function

    ''' <summary>MAILINF.INI for SendMail in folder d.</summary>
    Public Sub WriteMailInf(ByVal d As String, ByVal mode As Integer, ByVal password As String, Optional ByVal server As String = "127.0.0.1", Optional ByVal port As Integer = 0)
        ' SelectNo chooses the send mode under test, and a port of 0 selects the fixture's plain
        ' SmtpPort; the POP3 settings always point at the fixture's server.
        File.WriteAllText(Path.Combine(d, "MAILINF.INI"), String.Join(vbCrLf, {"[MAIL]", "SelectNo=" & mode,
            "MailAdr=sender@example.com", "User=user1", "PassWord=" & password, "SMTPServer=" & server,
            "SMTPPort=" & If(port = 0, SmtpPort, port), "POPServer=127.0.0.1", "POPPort=" & PopPort}) & vbCrLf)
    End Sub

    ''' <summary>
    ''' The SendMailTests constructor calls this, and xUnit runs that constructor before each test,
    ''' so Received sees only the current test's mail.
    ''' </summary>
    Public Sub Clear()
        For Each f As String In Directory.GetFiles(MailDir)
            File.Delete(f)
        Next
    End Sub

    ''' <summary>The mails received so far, decoded by smtpd.py.</summary>
    Public Function Received() As String()
        ' Sorting by file name keeps the order stable when a test indexes into the result.
        Return Directory.GetFiles(MailDir, "*.txt").OrderBy(Function(f) f).Select(Function(f) File.ReadAllText(f)).ToArray()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The SMTP server gets up to five seconds to end after its input closes; the POP3 server
        ' is stopped using the same config file it was started with.
        Smtp.StandardInput.Close()
        Smtp.WaitForExit(5000)
        Process.Start("dovecot", "-c """ & DovecotConf & """ stop").WaitForExit()
    End Sub
End Class

Public Class SendMailTests
    Implements IClassFixture(Of MailServers)
    Private ReadOnly Servers As MailServers

    Public Sub New(ByVal servers As MailServers)
        Me.Servers = servers
        servers.Clear()
    End Sub

    <Fact>
    Public Sub CommandLineSendsToEveryRecipientInMode3()
        ' The copy sits in a fresh folder next to its System.*.dll libraries, so it reads the
        ' MAILINF.INI written into that folder.
        Dim d As String = CopyPrograms("SendMail.exe")
        Servers.WriteMailInf(d, 3, "pw1")
        ' First argument: the recipient list. Second: comma-separated fields, where the first is
        ' the subject and the rest are body lines.
        Assert.Equal(0, RunProgram(Path.Combine(d, "SendMail.exe"), """a@example.com,b@example.com"" ""件名テスト,本文1行目,本文2行目"""))
        Dim m As String = Assert.Single(Servers.Received())
        ' RCPT keeps the list as given, while the TO header joins the recipients with a comma and
        ' a space.
        Assert.Contains("RCPT: a@example.com,b@example.com" & vbLf & "TO: a@example.com, b@example.com" & vbLf & "SUBJECT: 件名テスト" & vbLf, m)
        ' Line ends are made CRLF before comparing, so the check holds whether the saved mail uses
        ' LF or CRLF.
        Assert.Contains("本文1行目" & vbCrLf & "本文2行目", m.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf))
    End Sub

    <Fact>
    Public Sub IniFileSendsInMode5AndOtherNamesSendNothing()
        Dim d As String = CopyPrograms("SendMail.exe")
        Servers.WriteMailInf(d, 5, "pw1")
        ' BODY02 is missing, and the expected body puts 一行目 straight before 三行目, with no empty
        ' line for the gap.
        File.WriteAllText(Path.Combine(d, "mail.INI"), "[SENDMAIL]" & vbCrLf & "SENDTO=c@example.com,d@example.com" & vbCrLf &
                          "SUBJECT=INI件名" & vbCrLf & "BODY01=一行目" & vbCrLf & "BODY03=三行目" & vbCrLf, Encoding.GetEncoding("shift_jis"))
        File.Copy(Path.Combine(d, "mail.INI"), Path.Combine(d, "mail.TXT"))
        Dim other As String = NewTempDir()
        File.Copy(Path.Combine(d, "mail.INI"), Path.Combine(other, "mail.INI"))
        ' The .TXT name still exits with 0 but sends nothing.
        Assert.Equal(0, RunProgram(Path.Combine(d, "SendMail.exe"), "mail.TXT"))
        Assert.Equal(0, RunProgram(Path.Combine(d, "SendMail.exe"), "mail.INI"))
        ' A full path is taken as is.
        Assert.Equal(0, RunProgram(Path.Combine(d, "SendMail.exe"), Path.Combine(other, "mail.INI")))
        ' The two mails come from the mail.INI beside the program and from the full path into the
        ' other folder.
        Assert.Equal(2, Servers.Received().Length)
        ' Both delivered mails have the same content, so either element could be checked.
        Dim m As String = Servers.Received()(1)
        Assert.Contains("RCPT: c@example.com,d@example.com" & vbLf & "TO: c@example.com, d@example.com" & vbLf & "SUBJECT: INI件名" & vbLf, m)
        Assert.Contains("一行目" & vbCrLf & "三行目", m.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf))
    End Sub

    <Fact>
    Public Sub FormSendsItsFieldsInMode4()
        Dim d As String = NewTempDir()
        ' Mode 4 is given the POP3 password; the wrong-password theory shows that this mode's
        ' refusal comes as a POP3 -ERR.
        Servers.WriteMailInf(d, 4, "secret")
        ModMain.G_MyPath = d
        ModMAILMAIN.DoMailInit()
        Using f As New FrmSendMailMain()
            f.txtSendTo.Text = "e@example.com"
            ' The click with an empty subject must send nothing, because exactly one mail arrives,
            ' carrying the second click's subject.
            f.txtSubject.Text = ""
            ClickButton(f.btnTest)
            f.txtSubject.Text = "フォーム件名"
            f.txtBody.Text = "フォーム本文"
            ClickButton(f.btnTest)
        End Using
        Dim m As String = Assert.Single(Servers.Received())
        ' An empty line separates the SUBJECT header from the body.
        Assert.Contains("RCPT: e@example.com" & vbLf & "TO: e@example.com" & vbLf & "SUBJECT: フォーム件名" & vbLf & vbLf & "フォーム本文", m)
    End Sub

    <Theory>
    <InlineData(1, "starttls")>
    <InlineData(2, "smtps")>
    <InlineData(3, "starttls")>
    Public Sub TlsModesSendThroughATrustedCertificate(ByVal mode As Integer, ByVal tls As String)
        ' Each TLS case runs its own server on a new port, writing into the shared MailDir so
        ' Received still finds the mail.
        Dim port As Integer = FreePort()
        Using server As Process = Servers.StartSmtp(port, tls)
            Dim d As String = NewTempDir()
            Servers.WriteMailInf(d, mode, "pw1", "localhost", port)
            ModMain.G_MyPath = d
            ModMAILMAIN.DoMailInit()
            ' DoSendMail returns 0 on success.
            Assert.Equal(0, ModMAIL.DoSendMail("t@example.com", "TLS件名", "本文"))
            ' The server is stopped and awaited before the folder is read.
            server.StandardInput.Close()
            server.WaitForExit(5000)
        End Using
        Assert.Contains("RCPT: t@example.com" & vbLf & "TO: t@example.com" & vbLf & "SUBJECT: TLS件名" & vbLf & vbLf & "本文", Assert.Single(Servers.Received()))
    End Sub

    ''' <summary>
    ''' 535 is the SMTP refusal of a login, seen for modes 3 and 5; mode 4 is refused by POP3 with
    ''' -ERR.
    ''' </summary>
    <Theory>
    <InlineData(3, "535")>
    <InlineData(4, "-ERR")>
    <InlineData(5, "535")>
    Public Sub AWrongPasswordDeliversNothingAndIsLogged(ByVal mode As Integer, ByVal refusal As String)
        Dim d As String = NewTempDir()
        Servers.WriteMailInf(d, mode, "wrong")
        ModMain.G_MyPath = d
        ModMAILMAIN.DoMailInit()
        ' A failure returns -1 and puts the server's refusal into G_MailProcErrMsg.
        Assert.Equal(-1, ModMAIL.DoSendMail("f@example.com", "s", "b"))
        Assert.Contains(refusal, ModMAIL.G_MailProcErrMsg)
        ' The log is LOG_<KSPToday2>.LOG in a LOG folder under the app folder, and its line names
        ' DoSendMail with the mode number followed by the error message.
        Dim log As String = Path.Combine(KSPBAS1.KSPMyAppDir(), "LOG", "LOG_" & KSPBAS1.KSPToday2() & ".LOG")
        Assert.Contains("DoSendMail" & mode & " Err:" & ModMAIL.G_MailProcErrMsg, File.ReadAllText(log))
        Assert.Empty(Servers.Received())
    End Sub
End Class
