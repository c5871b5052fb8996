''' <summary>
''' Starts the program: Init records the program folder, starts logging under the given name, and
''' then reads SYSTEM.INI into the globals below. The order matters, because InitDefault builds the
''' INI path from G_MyPath.
''' </summary>
Module ModMain         'ver 1.0.0

    Public G_MyPath As String        'プログラムのいる場所
    Public G_Debug As Integer        'DEBUG MODE

    Public G_WinMaximizeFlag As Integer
    Public G_MYSCREENTYPE As Integer = 1

    '----- LOCAL CONST-----
    Public GC_INIFILE As String = "SYSTEM.INI"

    '-------------------------
    Public Sub Init(ByVal strLogName As String)
        '-------------------------
        G_MyPath = KSPMyAppDir()
        KSPLoggingInit_WithMainName(strLogName)
        InitDefault()       'Init 
    End Sub

    Public Const GC_MAX_QUEUE As Integer = 1000
    Public Const GC_MAXLINE_LISTBOX As Integer = 1000

    '----- Public Var-----
    Public G_MaxLine_Listbox As Integer

    '-------------------------
    Sub InitDefault()
        '-------------------------
        Dim myIniFile As String = G_MyPath & "\" & GC_INIFILE
        Dim lpSection As String = "SYSTEM"

        ' Defaults to 5 when the key is missing.
        G_MyLOGLevelNow = Val(KSPDoGetIniString(lpSection, "LogLevel", "5", myIniFile))

        G_WinMaximizeFlag = Val(KSPDoGetIniString(lpSection, "DISPMAX", "1", myIniFile))
        ' After reading, the value is clamped to the range 100 to 5000; for example, 50 becomes
        ' 100 and 9000 becomes 5000.
        G_MaxLine_Listbox = Val(KSPDoGetIniString(lpSection, "MAXLINE_LISTBOX", GC_MAXLINE_LISTBOX.ToString, myIniFile))
        'min 
        If G_MaxLine_Listbox < 100 Then G_MaxLine_Listbox = 100
        'max
        If G_MaxLine_Listbox > 5000 Then G_MaxLine_Listbox = 5000

        '##
        lpSection = "SCREEN"
        G_MYSCREENTYPE = Val(KSPDoGetIniString(lpSection, "SCREEN", G_MYSCREENTYPE.ToString, myIniFile))

        '##
        lpSection = "DEBUG"
        ' Missing or non-numeric text gives 0.
        G_Debug = Val(KSPDoGetIniString(lpSection, "DEBUG", "0", myIniFile))
    End Sub

End Module
