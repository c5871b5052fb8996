''' <summary>
''' Powers off or restarts Windows. AdjustToken turns on the shutdown privilege in this process's
''' token, which ExitWindowsEx needs; DoShutdown, DoShutdownForce and DoRebootForce each call it
''' first and then pass their flags to ExitWindowsEx. DoShutdown3 instead starts shutdown.exe -s
''' with no window.
''' </summary>
Module ModShutdown
	Public Declare Function ExitWindowsEx Lib "user32.dll" (ByVal uFlags As ExitWindows, ByVal dwReason As Integer) As Boolean
	Private Declare Function GetCurrentProcess Lib "kernel32.dll" () As IntPtr
	Private Declare Function OpenProcessToken Lib "advapi32.dll" (ByVal ProcessHandle As IntPtr, ByVal DesiredAccess As Integer, ByRef TokenHandle As IntPtr) As Boolean
	Private Declare Function CloseHandle Lib "kernel32.dll" (ByVal hHandle As IntPtr) As Boolean
		Private Declare Auto Function LookupPrivilegeValue Lib "advapi32.dll" (ByVal lpSystemName As String, ByVal lpName As String, ByRef lpLuid As Long) As Boolean
		Private Declare Function AdjustTokenPrivileges Lib "advapi32.dll" (ByVal TokenHandle As IntPtr, ByVal DisableAllPrivileges As Boolean, ByRef NewState As TOKEN_PRIVILEGES, ByVal BufferLength As Integer, ByVal PreviousState As IntPtr, ByVal ReturnLength As IntPtr) As Boolean
		Private Const TOKEN_ADJUST_PRIVILEGES As Integer = &H20
		Private Const TOKEN_QUERY As Integer = &H8
		Private Const SE_PRIVILEGE_ENABLED As Integer = &H2

		''' <summary>
		''' Pack:=1 puts the 8-byte Luid right after the 4-byte count, at offset 4, for 16 bytes in
		''' all.
		''' </summary>
		<System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Pack:=1)>
		Private Structure TOKEN_PRIVILEGES
			Public PrivilegeCount As Integer
			Public Luid As Long
			Public Attributes As Integer
		End Structure

  '列挙型：ExitWindows
	Public Enum ExitWindows As Integer
		EWX_LOGOFF = &H0
		EWX_SHUTDOWN = &H1
		EWX_REBOOT = &H2
		EWX_POWEROFF = &H8
		EWX_RESTARTAPPS = &H40
		EWX_FORCE = &H4
		EWX_FORCEIFHUNG = &H10
	End Enum

	Public Sub AdjustToken()
		' On a platform that isn't Win32NT, no privilege is adjusted.
		If Environment.OSVersion.Platform <> PlatformID.Win32NT Then Return
		Dim hProcess As IntPtr = GetCurrentProcess()
		Dim hToken As IntPtr
		OpenProcessToken(hProcess, TOKEN_ADJUST_PRIVILEGES Or TOKEN_QUERY, hToken)
		Dim tkp As New TOKEN_PRIVILEGES
		tkp.Attributes = SE_PRIVILEGE_ENABLED
		tkp.PrivilegeCount = 1
		' Fills tkp.Luid for SeShutdownPrivilege; that single entry, marked enabled, is then
		' applied, with no buffer for the previous state.
		LookupPrivilegeValue(Nothing, "SeShutdownPrivilege", tkp.Luid)
		AdjustTokenPrivileges(hToken, False, tkp, 0, IntPtr.Zero, IntPtr.Zero)
		CloseHandle(hToken)
	End Sub

	Public Sub DoShutdown()

		AdjustToken()
		Call ExitWindowsEx(ExitWindows.EWX_POWEROFF, 0)

    End Sub
    Public Sub DoShutdownForce()

        AdjustToken()
        ' &H4 Or &H8 gives &HC.
        Call ExitWindowsEx(ExitWindows.EWX_FORCE Or ExitWindows.EWX_POWEROFF, 0)

    End Sub
    Public Sub DoRebootForce()

        AdjustToken()
        ' &H2 Or &H4 gives &H6.
        Call ExitWindowsEx(ExitWindows.EWX_REBOOT Or ExitWindows.EWX_FORCE, 0)

    End Sub
	Public Sub DoShutdown3()
        Dim psi As System.Diagnostics.ProcessStartInfo = New System.Diagnostics.ProcessStartInfo()
        psi.FileName = "shutdown.exe"
        psi.Arguments = "-s"
        psi.CreateNoWindow = True
        ' The Using block disposes the Process object at once and doesn't wait for shutdown.exe to
        ' finish.
        Using p As System.Diagnostics.Process = System.Diagnostics.Process.Start(psi)
        End Using

    End Sub
End Module
