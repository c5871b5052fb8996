' Turns start at logon on or off through the current user's Run registry key, and creates or
' deletes a one-time scheduled task named doTask with schtasks.exe. The task either forces a
' shutdown or hibernates at a fixed time.
Imports System.Windows.Forms
Imports System.Diagnostics
Imports Microsoft.Win32

Module KSPAUTORUN

    '-------------------------------------------------
    ' NAME    :KSPSetCurrentVersionRun
    '-------------------------------------------------
    Public Function KSPSetCurrentVersionRun(ByVal intRegFlag As Integer) As Integer

        ' Returns 0 on success and -1 on any failure. If the Run key can't be opened, OpenSubKey
        ' gives Nothing and the call below throws into the same Catch.
        Dim res As Integer = 0
        Try
            Dim key As RegistryKey = _
            Registry.CurrentUser.OpenSubKey( _
                "Software\Microsoft\Windows\CurrentVersion\Run", True)

            ' A positive flag registers; zero or a negative flag removes.
            If intRegFlag > 0 Then
                key.SetValue(Application.ProductName, Application.ExecutablePath)
            Else
                ' False means removing a value that doesn't exist raises no error.
                key.DeleteValue(Application.ProductName, False)
            End If

            key.Close()
        Catch ex As Exception
            res = -1
        End Try

        Return res

    End Function
    '-------------------------------------------------
    ' NAME    :KSPRegSleepTask
    '-------------------------------------------------
    Public Sub KSPRegSleepTask(ByVal SHUTD_FLG As Boolean, ByVal SLEEP_FLG As Boolean)
        Dim scCommand As New Process()
        Dim loc_Time As String = ""

        Try


            scCommand.StartInfo.FileName = "schtasks.exe"
            scCommand.StartInfo.UseShellExecute = False 'UseShellを無効化
            '標準出力をリダイレクト
            scCommand.StartInfo.RedirectStandardOutput = True
            '標準入力をリダイレクト
            scCommand.StartInfo.RedirectStandardInput = False
            '起動するウィンドウを最小化し、アクティブにしない
            scCommand.StartInfo.CreateNoWindow = True
            scCommand.StartInfo.WindowStyle = ProcessWindowStyle.Hidden

            ' The run time is fixed; the task runs once, at the next 12:30.
            loc_Time = "12:30:00"
            ' When both flags are set, shutdown wins over hibernate.
            If SHUTD_FLG Then
                ' /s /f /t 0 is an immediate forced shutdown.
                scCommand.StartInfo.Arguments = " /create /tn doTask /tr " + Chr(34) + "shutdown.exe /s /f /t 0" + Chr(34) + " /sc once /st " + loc_Time
            ElseIf SLEEP_FLG Then
                scCommand.StartInfo.Arguments = " /create /tn doTask /tr " + Chr(34) + "shutdown.exe /h" + Chr(34) + " /sc once /st " + loc_Time
            End If
            scCommand.Start()
            ' Output is drained before WaitForExit so that a full output pipe can't stall the
            ' child process while it waits.
            scCommand.StandardOutput.ReadToEnd()
            scCommand.WaitForExit()
        Catch ex As Exception
            KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:KSPRegSleepTask:" & ex.Message)
        End Try
        scCommand.Dispose()

    End Sub
    '-------------------------------------------------
    ' NAME    :KSPDelTask
    '-------------------------------------------------
    Public Sub KSPDelTask()
        ' Unlike KSPRegSleepTask, a failure to start schtasks.exe is not caught here and reaches
        ' the caller; /F deletes without asking for confirmation.
        Dim scCommand As New Process()
        scCommand.StartInfo.FileName = "schtasks.exe"
        scCommand.StartInfo.CreateNoWindow = True
        scCommand.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        scCommand.StartInfo.Arguments = " /delete /tn doTask /F"
        scCommand.Start()
        scCommand.WaitForExit()
        scCommand.Dispose()
    End Sub
End Module
