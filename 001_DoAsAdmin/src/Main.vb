Module Main
    <STAThread()>
    Public Sub Main()
        '　プロセス起動情報Instance生成★
        Dim psi As New System.Diagnostics.ProcessStartInfo()
        'Do Duplicate Run Check

        Dim ret As Integer
        ret = KSPDuplicateRun.KSPCheckDuplicateRun()
        If (ret < 0) Then
            ' 重複起動！
            End
        End If

        Dim targetFile As New System.IO.FileInfo(System.Reflection.Assembly.GetExecutingAssembly().Location)

        'MMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMM
        ' This App. is GOD with Administrator Level
        '   HERE WE GO! EXEC START 
        'MMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMMM
        Dim TransferExeName As String
        Dim TransferExeDir As String

        TransferExeDir = targetFile.Directory.FullName  '  This directory

        ' The "runas" verb only works through the shell, so this must stay True.
        psi.UseShellExecute = True    'MUST need for runas option easy way.

        Dim cmdret As Integer     ' cmdret takes TotalArgs of NumCmds
        cmdret = KSPCmdLine.KSPGetCommandLine()
        If cmdret > 0 Then
            TransferExeName = KSPCmdLine.KSD_Cmd(1)
        Else
            TransferExeName = DoRetExeNameFromINIFile()
        End If

        ' Names under five characters count as no program, so the launcher ends without starting
        ' anything.
        If TransferExeName.Length >= 5 Then
            ' A second character of ":" marks a drive path such as "C:\x.exe", and a leading "/" a
            ' full path of this machine; both are used as is. Any other name is joined to the
            ' launcher's folder.
            If TransferExeName.Substring(1, 1) = ":" Or TransferExeName.StartsWith("/") Then
                ' Abs. Dir
                ' arg是ドライブ指定有りなフルパスだ。
                psi.FileName = TransferExeName
            Else
                ' arg ruru.exeとホルダー付き。
                psi.FileName = TransferExeDir & "\" & TransferExeName
            End If
        Else
            ' アプリなし。終了。
            End
        End If

        psi.Verb = "runas"

        '　アプリケーションを起動する★
        Try
            ' A declined elevation prompt raises Win32Exception, which is caught below.
            System.Diagnostics.Process.Start(psi)
        Catch ex As System.ComponentModel.Win32Exception
            Console.WriteLine("起動しませんでした: " + ex.Message)

        End Try
    End Sub
    Private Function DoRetExeNameFromINIFile() As String
        ' INIファイルの名前はアプリ名.INI
        ' 一番最初にあたるEXE実行の名前

        ' 自分のアプリのfulldirを返す
        Dim IniAppName As String
        IniAppName = KSPBAS1.KSPMyAppDir() + "\DOASADMIN.INI"
        Dim DoSection As String
        DoSection = "SYSTEM"

        Return KSPBAS1.KSPDoGetIniString(DoSection, "EXE", "", IniAppName)
    End Function

End Module
