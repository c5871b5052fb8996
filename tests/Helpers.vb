Imports System.IO

' The programs keep their state in module globals, so the tests run one at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Runs the suite's programs as a user does: mono Name.exe args, with MONO_IOMAP=all.</summary>
Module Helpers
    Public ReadOnly BinDir As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c)

    Public Function NewTempDir() As String
        Dim d As String = Path.Combine(Path.GetTempPath(), "suite_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ''' <summary>A temp folder holding copies of the named programs and the libraries they load.</summary>
    Public Function CopyPrograms(ParamArray names() As String) As String
        Dim d As String = NewTempDir()
        For Each n As String In names.Concat(Directory.GetFiles(BinDir, "System.*.dll").Select(AddressOf Path.GetFileName))
            File.Copy(Path.Combine(BinDir, n), Path.Combine(d, n))
        Next
        Return d
    End Function

    Public Function FreePort() As Integer
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        FreePort = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
    End Function

    ''' <summary>Starts Debian's python3 with args in dir and waits until it listens on port.</summary>
    Public Function StartPythonServer(ByVal args As String, ByVal port As Integer, Optional ByVal dir As String = Nothing) As Process
        Dim psi As New ProcessStartInfo("/usr/bin/python3", args)
        If dir IsNot Nothing Then psi.WorkingDirectory = dir
        psi.UseShellExecute = False
        psi.RedirectStandardError = True
        StartPythonServer = Process.Start(psi)
        WaitFor(Function()
                    Try
                        Using c As New Net.Sockets.TcpClient("127.0.0.1", port)
                        End Using
                        Return True
                    Catch ex As Exception
                        Return False
                    End Try
                End Function)
    End Function

    ''' <summary>Runs exe with mono and returns its exit code (-999 when it did not end in time).</summary>
    Public Function RunProgram(ByVal exe As String, ByVal args As String, Optional ByVal timeoutMs As Integer = 30000) As Integer
        Dim psi As New ProcessStartInfo("mono", """" & exe & """ " & args)
        psi.UseShellExecute = False
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        psi.WorkingDirectory = Path.GetTempPath()
        Using p As Process = Process.Start(psi)
            If Not p.WaitForExit(timeoutMs) Then
                p.Kill()
                Return -999
            End If
            Return p.ExitCode
        End Using
    End Function

    ''' <summary>Waits up to timeoutMs for cond to hold.</summary>
    Public Function WaitFor(ByVal cond As Func(Of Boolean), Optional ByVal timeoutMs As Integer = 15000) As Boolean
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do Until cond() OrElse sw.ElapsedMilliseconds > timeoutMs
            Threading.Thread.Sleep(100)
        Loop
        Return cond()
    End Function

    Public Function WaitForFile(ByVal f As String, Optional ByVal timeoutMs As Integer = 10000) As Boolean
        Return WaitFor(Function() File.Exists(f), timeoutMs)
    End Function

    ''' <summary>Raises the button's Click as a click of the user does.</summary>
    Public Sub ClickButton(ByVal b As Windows.Forms.Button)
        GetType(Windows.Forms.Button).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(b, {EventArgs.Empty})
    End Sub

    ''' <summary>Runs act, closing each message box it shows; returns how many were shown.</summary>
    Public Function MessageBoxesShownBy(ByVal act As Action) As Integer
        Dim n As Integer = 0
        Using t As New Windows.Forms.Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each f As Windows.Forms.Form In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).ToArray()
                                       If f.GetType().Name = "MessageBoxForm" Then
                                           f.Close()
                                           n += 1
                                       End If
                                   Next
                               End Sub
            t.Start()
            act()
        End Using
        Return n
    End Function

    ''' <summary>A shell script that writes its name into mark.</summary>
    Public Sub MakeScript(ByVal f As String, ByVal mark As String)
        File.WriteAllText(f, "#!/bin/sh" & vbLf & "echo ran > '" & mark & "'" & vbLf)
        Process.Start("chmod", "+x """ & f & """").WaitForExit()
    End Sub
End Module
