' Keeps the FTP settings stored in FTP.INI under G_MyPath and uploads files to an FTP server.
' DoInitFTP clears the request flag and loads the settings. DoFTPUpload_BYWinSCP acts only after
' some caller has set G_FTP_RequestFlag to nonzero: it checks that the WinSCP executable exists,
' writes a script file if none exists yet, starts WinSCP through DoExecProc5MULTI with host, user
' and password as script parameters, and then clears the flag. DoFTPUpload1 and DoFTPUpload2 send
' a file directly through .NET's WebClient and FtpWebRequest, and dirExists lists an FTP URI to
' test whether it is there.
Option Explicit On
Imports System
Imports System.IO
Imports System.Diagnostics
Imports System.Net
Imports System.Net.Sockets

Module ModFTPUpload
    Public Const GC_FTP_INIFILE As String = "FTP.INI"
    Public G_FTP_HostName As String = ""
    Public G_FTP_UserID As String = ""
    Public G_FTP_Password As String = ""
    Public G_FTP_UseWinSCP As Integer = 1                 'WINSCP 必須 "1" to use 0:not.
    Public G_FTP_AutoWithTime As Integer = 0
    Public G_FTP_AutoHour As Integer = 0
    Public G_FTP_AutoMinu As Integer = 0
    ''' <summary>
    ''' Only DoSaveFTPAutoDoneDate writes this key back to the file; DoSaveFTPInf leaves it alone.
    ''' </summary>
    Public G_FTP_AutoDoneDate As String = "00000000"
    ''' <summary>
    ''' Gate for DoFTPUpload_BYWinSCP: while it is 0 that function returns 0 without doing anything,
    ''' and after an upload it is cleared to 0 again.
    ''' </summary>
    Public G_FTP_RequestFlag As Integer = 0
    '
    Private Const C_WinSCPExe As String = "C:\Program Files\WinSCP\winscp.exe"
    Private Const C_WinSCPScriptFile As String = "upload.txt"
    Private Const C_DBLQUAT As String = """"

    '
    Public G_WinSCPExe As String = C_WinSCPExe
    Public G_WinSCPScriptFile As String = C_WinSCPScriptFile
    Public Sub DoInitFTP()
        G_FTP_RequestFlag = 0
        Call DoReadFTPInf()
    End Sub
    ''' <summary>
    ''' Every read uses the current global as the default, so missing keys keep the values already
    ''' held.
    ''' </summary>
    Public Sub DoReadFTPInf()
        Dim sFullPath As String
        Dim sSect As String
        sFullPath = G_MyPath & "\" & GC_FTP_INIFILE
        sSect = "FTP"
        G_FTP_HostName = KSPDoGetIniString(sSect, "HOSTNAME", G_FTP_HostName, sFullPath)
        G_FTP_UserID = KSPDoGetIniString(sSect, "USERID", G_FTP_UserID, sFullPath)
        G_FTP_Password = KSPDoGetIniString(sSect, "PASSWORD", G_FTP_Password, sFullPath)
        G_FTP_UseWinSCP = Val(KSPDoGetIniString(sSect, "USEWINSCP", G_FTP_UseWinSCP.ToString, sFullPath))
        ' Any nonzero value becomes 1, so the two switches are always 0 or 1 after a read.
        If G_FTP_UseWinSCP <> 0 Then
            G_FTP_UseWinSCP = 1
        End If
        G_FTP_AutoWithTime = Val(KSPDoGetIniString(sSect, "AUTOWITHTIME", G_FTP_AutoWithTime.ToString, sFullPath))
        If G_FTP_AutoWithTime <> 0 Then
            G_FTP_AutoWithTime = 1
        End If
        G_FTP_AutoHour = Val(KSPDoGetIniString(sSect, "AUTOHOUR", G_FTP_AutoHour.ToString, sFullPath))
        G_FTP_AutoMinu = Val(KSPDoGetIniString(sSect, "AUTOMINUTE", G_FTP_AutoMinu.ToString, sFullPath))
        G_FTP_AutoDoneDate = KSPDoGetIniString(sSect, "AUTODONEDATE", G_FTP_AutoDoneDate, sFullPath)
        G_WinSCPExe = KSPDoGetIniString(sSect, "WINSCPEXE", G_WinSCPExe, sFullPath)
    End Sub
    ''' <summary>
    ''' Stamps today's value from KSPToday2 into both the global and the file, separately from the
    ''' other settings.
    ''' </summary>
    Public Sub DoSaveFTPAutoDoneDate()
        Dim sFullPath As String
        Dim sSect As String
        sFullPath = G_MyPath & "\" & GC_FTP_INIFILE
        sSect = "FTP"
        G_FTP_AutoDoneDate = KSPToday2()
        Call KSPDoSetIniString(sSect, "AUTODONEDATE", G_FTP_AutoDoneDate, sFullPath)
    End Sub
    ''' <summary>
    ''' Writes seven keys; AUTODONEDATE and WINSCPEXE are not written here.
    ''' </summary>
    Public Sub DoSaveFTPInf()
        Dim sFullPath As String
        Dim sSect As String
        sFullPath = G_MyPath & "\" & GC_FTP_INIFILE
        sSect = "FTP"
        Call KSPDoSetIniString(sSect, "HOSTNAME", G_FTP_HostName, sFullPath)
        Call KSPDoSetIniString(sSect, "USERID", G_FTP_UserID, sFullPath)
        Call KSPDoSetIniString(sSect, "PASSWORD", G_FTP_Password, sFullPath)
        Call KSPDoSetIniString(sSect, "USEWINSCP", G_FTP_UseWinSCP.ToString, sFullPath)
        Call KSPDoSetIniString(sSect, "AUTOWITHTIME", G_FTP_AutoWithTime.ToString, sFullPath)
        Call KSPDoSetIniString(sSect, "AUTOHOUR", G_FTP_AutoHour.ToString, sFullPath)
        Call KSPDoSetIniString(sSect, "AUTOMINUTE", G_FTP_AutoMinu.ToString, sFullPath)
    End Sub
    ''' <summary>
    ''' Returns 0 when there is no request or after WinSCP has been handed the command, and -1 when
    ''' the executable is missing or the script cannot be written; both failures are logged at level
    ''' 2.
    ''' </summary>
    Public Function DoFTPUpload_BYWinSCP(ByVal sHostname As String,
                                 ByVal sUserID As String,
                                 ByVal sPass As String) As Integer
        If G_FTP_RequestFlag = 0 Then
            Return 0
        End If
        Dim pinf As ProcessStartInfo = New ProcessStartInfo()
        Dim sCommand As String
        Dim iRet As Integer
        Dim sMsg As String
        Dim sScriptFullpath As String
        Dim sCmd As String
        ' Quotes the executable path so that a path with spaces, such as the Program Files
        ' default, stays one argument.
        sCmd = C_DBLQUAT & G_WinSCPExe & C_DBLQUAT
        ' KSPFileIsExist gives 0 for an existing file, here and in DoMakeScriptFile.
        iRet = KSPFileIsExist(G_WinSCPExe)
        If iRet <> 0 Then
            sMsg = "WinSCP実行ファイルがありません。" & G_WinSCPExe
            KSPWrite_Logging(G_MyLOGLevelNow, 2, sMsg)
            Return -1
        End If

        ' An existing script file is reused as it is, so changes to the lines DoMakeScriptFile
        ' writes only take effect after that file is deleted.
        sScriptFullpath = DoMakeWinSCPScriptFileFullPath()
        iRet = DoMakeScriptFile(sScriptFullpath)
        If iRet <> 0 Then
            sMsg = "WinSCP用スクリプトファイルの作成・書込に失敗しました。" & sScriptFullpath
            KSPWrite_Logging(G_MyLOGLevelNow, 2, sMsg)
            Return -1
        End If
        ' The three /parameter values fill %1% (host), %2% (user) and %3% (password) in the
        ' script, so their order must match the open line. User and password go into its URL,
        ' so they are URL-encoded there ("p@ss" becomes "p%40ss").
        sCommand = "/console /script=" & DoQuoteArg(sScriptFullpath) & Space(1) & "/parameter" & Space(1) & DoQuoteArg(sHostname) & Space(1) & DoQuoteArg(Uri.EscapeDataString(sUserID)) & Space(1) & DoQuoteArg(Uri.EscapeDataString(sPass))
        ' The result of DoExecProc5MULTI is not checked; the flag is cleared and 0 returned
        ' whatever that call does.
        Call DoExecProc5MULTI(sCmd, sCommand)
        G_FTP_RequestFlag = 0
        Return 0
    End Function
    ''' <summary>
    ''' Wraps the value in double quotes and doubles any quote inside it, so a"b becomes "a""b".
    ''' </summary>
    Private Function DoQuoteArg(ByVal sArg As String) As String
        Return C_DBLQUAT & Replace(sArg, C_DBLQUAT, C_DBLQUAT & C_DBLQUAT) & C_DBLQUAT
    End Function
    Public Function DoFTPUpload1(ByVal sHostname As String,
                                 ByVal sUserID As String,
                                 ByVal sPass As String,
                                 ByVal sRemote As String,
                                 ByVal sLocalFullPath As String
                                ) As Integer
        Dim sFTPUrl As String
        sFTPUrl = "ftp://" & sHostname & "/" & sRemote
        MsgBox(sFTPUrl)
        Dim wc As WebClient = New WebClient()
        ' Errors are shown in a message box and give -1; a finished upload gives 0.
        Try
            wc.Credentials = New NetworkCredential(sUserID, sPass)
            wc.UploadFile(sFTPUrl, sLocalFullPath)
        Catch ex As Exception
            Dim sMsg As String = ex.Message
            MsgBox(sMsg)
            Return -1
        Finally
            ' Runs on success and on the error return alike, so the WebClient is always disposed.
            wc.Dispose()
        End Try
        Return 0
    End Function
    Public Function DoFTPUpload2(ByVal sHostname As String,
                                 ByVal sUserID As String,
                                 ByVal sPass As String,
                                 ByVal sRemote As String,
                                 ByVal sLocalFullPath As String
                                ) As Integer
        'アップロードするファイルのパス
        Dim iRet As Integer
        Dim sLocalFile As String = "C:\test.txt"
        'アップロード先のURI
        Dim uri As New Uri("ftp://localhost/test.txt")
        Dim req As System.Net.FtpWebRequest
        req = CType(System.Net.WebRequest.Create(uri),
            System.Net.FtpWebRequest)

        'ログインユーザー名とパスワードを指定
        req.Credentials = New System.Net.NetworkCredential(
            "username", "password")
        'MethodにWebRequestMethods.Ftp.UploadFileを指定
        req.Method = "STOR"
        'UseBinaryをFalseにすると、ASCIIモードになる
        req.KeepAlive = False
        ' With UseBinary False the transfer is ASCII mode, so line endings can be converted; with
        ' UsePassive False it is active mode, where the server opens the data connection back to
        ' this machine.
        req.UseBinary = False
        req.UsePassive = False

        Using reqStream As System.IO.Stream = req.GetRequestStream()
            'アップロードするファイルを開く
            Using fs As New System.IO.FileStream(sLocalFile,
                System.IO.FileMode.Open, System.IO.FileAccess.Read)
                Dim buffer(1023) As Byte
                ' Copies the file in 1024-byte blocks; Read returns 0 only at end of file, which
                ' ends the loop, and only bytesRead bytes are written for the last, partial block.
                While True
                    Dim bytesRead As Integer
                    bytesRead = fs.Read(buffer, 0, buffer.Length)
                    If bytesRead = 0 Then
                        Exit While
                    End If
                    reqStream.Write(buffer, 0, bytesRead)
                End While
            End Using
        End Using

        Dim res As System.Net.FtpWebResponse
        ' The response is fetched after the request stream is closed; its status code and text go
        ' to the console.
        res = CType(req.GetResponse(), System.Net.FtpWebResponse)
        Console.WriteLine("{0}: {1}", res.StatusCode, res.StatusDescription)
        res.Close()
        Return iRet
    End Function
    Private Function DoMakeWinSCPScriptFileFullPath() As String
        Return G_MyPath & "\" & G_WinSCPScriptFile
    End Function
    ''' <summary>
    ''' Writes the WinSCP script only when the file is missing; returns 0 when it exists or was
    ''' written, and -1 when writing fails.
    ''' </summary>
    Private Function DoMakeScriptFile(ByVal sFullPath As String) As Integer
        Dim iRet As Integer
        Dim bAppend As Boolean
        iRet = KSPFileIsExist(sFullPath)
        If iRet = 0 Then
            Return 0
        End If
        bAppend = False
        Dim sOutEnc As String
        sOutEnc = "shift_jis"
        iRet = 0
        Try
            ' The file is written in Shift JIS and replaces any content (append is False).
            Dim objWrite = New System.IO.StreamWriter(sFullPath, False, System.Text.Encoding.GetEncoding(sOutEnc))
            ' WinSCP fills %1%, %2% and %3% from the /parameter values in the order
            ' DoFTPUpload_BYWinSCP passes them: host, user, password.
            objWrite.WriteLine("open ftp://%2%:%3%@%1%")
            objWrite.WriteLine("cd ./")
            objWrite.WriteLine("lcd ""C:\GRP01\EC1""")
            ' synchronize remote uploads what differs between the local folder set by lcd and the
            ' remote current folder.
            objWrite.WriteLine("synchronize remote")
            objWrite.WriteLine("close")
            objWrite.WriteLine("exit")
            objWrite.Close()
        Catch ex As Exception
            iRet = -1
        End Try
        Return iRet
    End Function

    ''' <summary>
    ''' Returns True when an FTP LIST of the URI succeeds and False when the server answers 550
    ''' (ActionNotTakenFileUnavailable); any other failure is thrown to the caller.
    ''' </summary>
    Public Function dirExists(ByVal cred As NetworkCredential, ByVal uri As String) As Boolean
        Dim request As WebRequest = FtpWebRequest.Create(uri)
        ' With no proxy, the FTP request goes straight to the server instead of through a system
        ' proxy.
        request.Proxy = Nothing
        request.Credentials = cred
        request.Method = WebRequestMethods.Ftp.ListDirectory
        Dim response As WebResponse = Nothing
        Try
            response = request.GetResponse()
        Catch e As WebException
            response = e.Response
            ' Only a protocol error carrying a 550 status counts as "not there"; the bare Throw
            ' keeps the original exception and stack for every other case.
            If e.Status = WebExceptionStatus.ProtocolError AndAlso DirectCast(e.Response, FtpWebResponse).StatusCode = FtpStatusCode.ActionNotTakenFileUnavailable Then Return False
            Throw
        Finally
            ' Runs on every path, including the early Return False and the rethrow; on a failure it
            ' closes the error's response.
            If response IsNot Nothing Then response.Close()
        End Try
        Return True
    End Function
End Module
