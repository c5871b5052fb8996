''' <summary>
''' Loads and saves the sender's mail settings as public globals, stored under section MAIL of
''' MAILINF.INI in the program folder. On load, each global's current value is passed as the
''' default, so a missing key keeps what the global already held. G_MyPath must be set by
''' ModMain.Init before either sub runs, or the path resolves against an empty folder.
''' </summary>
Module ModMailBaseInf

    Const C_MAILINF_INIFILE As String = "MAILINF.INI"

    Public G_SelectMailNo As Integer = 0
    Public G_FromMailAdr As String = ""
    Public G_FromUser As String = ""
    Public G_FromPassword As String = ""
    Public G_SendFrSMTP As String = ""
    Public G_SendFrPOP As String = ""
    Public G_SendFrSMTPPORT As Integer = 25
    Public G_SendFrPOPPORT As Integer = 110

    Public Sub DoReadMailBaseInf()
        Dim myIniFile As String = G_MyPath & "\" & C_MAILINF_INIFILE
        Dim lpSection As String = "MAIL"

        ' Val yields 0 for text without a leading number, so a malformed SelectNo or port becomes
        ' 0.
        G_SelectMailNo = Val(KSPDoGetIniString(lpSection, "SelectNo", G_SelectMailNo.ToString, myIniFile))
        G_FromMailAdr = KSPDoGetIniString(lpSection, "MailAdr", G_FromMailAdr, myIniFile)
        G_FromUser = KSPDoGetIniString(lpSection, "User", G_FromUser, myIniFile)
        G_FromPassword = KSPDoGetIniString(lpSection, "PassWord", G_FromPassword, myIniFile)
        G_SendFrSMTP = KSPDoGetIniString(lpSection, "SMTPServer", G_SendFrSMTP, myIniFile)
        G_SendFrSMTPPORT = Val(KSPDoGetIniString(lpSection, "SMTPPort", G_SendFrSMTPPORT.ToString, myIniFile))
        G_SendFrPOP = KSPDoGetIniString(lpSection, "POPServer", G_SendFrPOP, myIniFile)
        G_SendFrPOPPORT = Val(KSPDoGetIniString(lpSection, "POPPort", G_SendFrPOPPORT.ToString, myIniFile))

    End Sub

    ''' <summary>
    ''' Writes every key back, including ones still at their defaults, so the file ends up holding
    ''' all eight values.
    ''' </summary>
    Public Sub DoSaveMailBaseInf()
        Dim myIniFile As String = G_MyPath & "\" & C_MAILINF_INIFILE
        Dim lpSection As String = "MAIL"

        KSPDoSetIniString(lpSection, "SelectNo", G_SelectMailNo.ToString, myIniFile)
        KSPDoSetIniString(lpSection, "MailAdr", G_FromMailAdr, myIniFile)
        KSPDoSetIniString(lpSection, "User", G_FromUser, myIniFile)
        KSPDoSetIniString(lpSection, "PassWord", G_FromPassword, myIniFile)
        KSPDoSetIniString(lpSection, "SMTPServer", G_SendFrSMTP, myIniFile)
        KSPDoSetIniString(lpSection, "SMTPPort", G_SendFrSMTPPORT.ToString, myIniFile)
        KSPDoSetIniString(lpSection, "POPServer", G_SendFrPOP, myIniFile)
        KSPDoSetIniString(lpSection, "POPPort", G_SendFrPOPPORT.ToString, myIniFile)

    End Sub

End Module
