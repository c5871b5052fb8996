Option Strict Off
Option Explicit On

''' <summary>
''' Starts other programs. A relative name is taken from the program's folder; a program that
''' cannot start is logged, never thrown. The path is given with the system's separator, so that
''' the program started finds its own folder.
''' </summary>
Module ModProcess
    Private Function DoStartProc(ByVal sExe As String, ByVal sArgs As String, ByVal bRedirect As Boolean) As Process
        Dim psi As New ProcessStartInfo(KSPMakeFullpath(sExe.Trim(""""c)).Replace("\"c, IO.Path.DirectorySeparatorChar), sArgs)
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = bRedirect
        Try
            Return Process.Start(psi)
        Catch ex As Exception
            KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:ModProcess[" & sExe & " " & sArgs & "]:" & ex.Message)
            Return Nothing
        End Try
    End Function

    Public Sub DoExecProc1(ByVal sJob As String)
        DoStartProc(sJob, "", False)
    End Sub

    Public Sub DoExecProc4(ByVal sExe As String)
        DoStartProc(sExe, "", False)
    End Sub

    Public Sub DoExecProc5MULTI(ByVal sExe As String, ByVal sArgs As String)
        DoStartProc(sExe, sArgs, False)
    End Sub

    ''' <summary>Starts the program and waits for it up to iTimeoutms.</summary>
    Public Sub DoExecProc2WithArg(ByVal sExe As String, ByVal sArgs As String, ByVal iTimeoutms As Integer)
        Dim p As Process = DoStartProc(sExe, sArgs, False)
        If p IsNot Nothing Then
            p.WaitForExit(iTimeoutms)
        End If
    End Sub

    ''' <summary>Runs the program to its end and returns its standard output ("" when it cannot start).</summary>
    Public Function DoExecProc5MULTIRedirect(ByVal sExe As String, ByVal sArgs As String) As String
        Dim p As Process = DoStartProc(sExe, sArgs, True)
        If p Is Nothing Then
            Return ""
        End If
        Dim sOut As String = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return sOut
    End Function
End Module
