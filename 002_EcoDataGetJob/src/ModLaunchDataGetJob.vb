''' <summary>
''' Starts and tracks one run of EcoSurveiDataRead.exe from the program folder through the shared
''' G_pROC_AutoDataGet handle and G_AutoDataGet_CompleteFlag. DoInitLaunchAutoDataGet resets both.
''' DoLauncherJob is called repeatedly: it launches when no run is tracked and the flag is not 1,
''' and after the process exits it reads the result file to set the flag. The close, wait and kill
''' methods stop a run.
''' </summary>
Module ModLaunchDataGetJob

    ''' <summary>
    ''' Nothing means no run is tracked, and each method here treats it that way.
    ''' </summary>
    Public G_pROC_AutoDataGet As Process
    Public G_LaunchAutoDataGetExe As String = "EcoSurveiDataRead.exe"

    '-----------------------------------------------------------------------------------
    '   WinSCP.COM呼出しの仕様（コマンドライン一発方法）
    '       呼出し実行ファイル： WinSCP.EXE ＠環境設定(一旦デフォルトインストール先固定）
    '               引数：　引数は以下の指定がある。
    '                       => at file 「download| upload」(ダウンロード／アップロード）
    '                       => user, password ログインユーザー
    '                       => hostname ホスト名（ＩＰ）
    '                       => ディレクトリ（ログイン後のディレクトリ）プロトコル@　ディレクトリ
    '     例）
    '       WinSCP.exe         ’｛@sftp｜サーバー名（PROTOCOL指定可）
    '               /command   
    '                        begin, user, password, hostkey,
    '                        open sftp://ssh-keyscan/
    '                        get Data/*.txt  
    '                                <ダウンロード元> 
    '                        c:\work\EcoData
    '                                <ダウンロード先>
    '                        exit
    '                        quit
    '       ＪＡＶＡサンプルにあり
    Public G_WinSCP_Exe As String = "C:\Program Files\WinSCP\WinSCP.exe"
    ''' <summary>
    ''' The flag is -1 after a reset, 0 after a run whose result was not 0, and 1 after a run whose
    ''' result was 0. Only 1 stops further launches, until DoResetAutoDataGetCompleteFlag is called.
    ''' </summary>
    Public G_AutoDataGet_CompleteFlag As Integer = 0

    Public Sub DoInitLaunchAutoDataGet()
        Call DoResetAutoDataGetCompleteFlag()
        G_pROC_AutoDataGet = Nothing
    End Sub
    Public Sub DoResetAutoDataGetCompleteFlag()
        G_AutoDataGet_CompleteFlag = -1
    End Sub
    Public Sub DoLauncherJob()
        Select Case True
            Case G_pROC_AutoDataGet Is Nothing
                If G_AutoDataGet_CompleteFlag <> 1 Then
                    Try
                        Dim strPath As String
                        Dim strArgs As String

                        strPath = IO.Path.Combine(G_MyPath, G_LaunchAutoDataGetExe)
                        strArgs = DoLauncherJob_MakeArgs()
                        ' If the start throws, for example because the exe is missing, the handle
                        ' stays Nothing and the next call tries again.
                        G_pROC_AutoDataGet = Process.Start(strPath, strArgs)
                    Catch ex As Exception
                        Call KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:LAUNCH[DataGetJob]")
                        G_pROC_AutoDataGet = Nothing
                    End Try
                End If
            Case Else
                If G_pROC_AutoDataGet.HasExited = True Then
                    ' The handle is cleared before the result is read, so that a flag of 0 lets
                    ' the next call start a fresh run.
                    G_pROC_AutoDataGet = Nothing
                    '終了した後の処理を実行
                    Dim intRet As Integer
                    intRet = DoAutoEcoRead_ReadResult()
                    If intRet = 0 Then
                        G_AutoDataGet_CompleteFlag = 1
                    Else
                        '処理に固まる（Return -1)場合は完了フラグを確定しない
                        G_AutoDataGet_CompleteFlag = 0
                    End If

                End If
        End Select

    End Sub
    ''' <summary>
    ''' For example, G_AutoCollectSelectJob 2 with G_AutoCollectSelectDayRange 3 gives 'AUTOECO 3'.
    ''' An unknown job gives an empty string. An unknown day range returns the job word with a
    ''' trailing space, such as 'AUTOECO '.
    ''' </summary>
    Private Function DoLauncherJob_MakeArgs() As String

        Dim strArgs As String

        strArgs = ""
        Select Case G_AutoCollectSelectJob
            Case 1
                strArgs = "AUTODMD"
            Case 2
                strArgs = "AUTOECO"
            Case 3
                strArgs = "AUTOALL"
            Case Else
                Return strArgs
        End Select
        strArgs = strArgs & " "
        Select Case G_AutoCollectSelectDayRange
            Case 1
                strArgs = strArgs & "1"
            Case 2
                strArgs = strArgs & "2"
            Case 3
                strArgs = strArgs & "3"
            Case Else
                Return strArgs
        End Select

        DoLauncherJob_MakeArgs = strArgs

    End Function
    ''' <summary>The result of EcoSurveiDataRead's last auto read, 0 = every day read.</summary>
    Public Function DoAutoEcoRead_ReadResult() As Integer
        ' With no result file or key, the default '-1' is returned, so a missing result counts as
        ' not done.
        Return Val(KSPDoGetIniString("RESULT", "RESULT", "-1", G_MyPath & "\" & GC_AUTOECOREAD_RESULT_INIFILE))
    End Function
    ''' <summary>
    ''' Only asks the process to close its main window and does not wait. The handle is kept, so a
    ''' later DoLauncherJob call sees the exit and reads the result.
    ''' </summary>
    Public Sub DoCloseLaunchJob()
        If G_pROC_AutoDataGet Is Nothing Then Exit Sub

        Try
            G_pROC_AutoDataGet.CloseMainWindow()

        Catch ex As Exception
            Call KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:CloseJOB[DataGetJob]")
            G_pROC_AutoDataGet = Nothing
        End Try


    End Sub
    Public Sub DoWaitUntilEndJob()

        If G_pROC_AutoDataGet Is Nothing Then Exit Sub
        If G_pROC_AutoDataGet.HasExited = True Then
            G_pROC_AutoDataGet = Nothing
            Exit Sub
        End If

        Try
            ' Waits at most five seconds. The handle is kept even if the process has ended,
            ' leaving the result for DoLauncherJob to read.
            G_pROC_AutoDataGet.WaitForExit(5000) '5second
        Catch ex As Exception
            Call KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:WaitEndJOB[DataGetJob]")
            G_pROC_AutoDataGet = Nothing
        End Try


    End Sub
    Public Sub DoKillLaunchJob()

        If G_pROC_AutoDataGet Is Nothing Then Exit Sub
        If G_pROC_AutoDataGet.HasExited = True Then
            G_pROC_AutoDataGet = Nothing
            Exit Sub
        End If

        Try
            ' The handle is kept after Kill, so a later DoLauncherJob call finds the process
            ' exited and still reads the result file.
            G_pROC_AutoDataGet.Kill()
        Catch ex As Exception
            Call KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:KillJOB[DataGetJob]")
            G_pROC_AutoDataGet = Nothing
        End Try


    End Sub

End Module
