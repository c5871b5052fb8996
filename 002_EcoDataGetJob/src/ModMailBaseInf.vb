' Keeps the mail account settings as module globals and moves them to and from the MAIL section of
' MAILINF.INI. A single result string is also kept under RES/RES in RES.INI. Both files are
' located in G_MyPath, so Init must have set it before any of these calls.
Option Strict Off
Option Explicit On

Module ModMailBaseInf
    Private Const C_MAILINF_INIFILE As String = "MAILINF.INI"
    Private Const C_MAILINF_RESFILE As String = "RES.INI"

    Public G_SelectMailNo As Integer = 0
    Public G_FromMailAdr As String = "info@mail.example"
    Public G_FromUser As String = "info@mail.example"
    Public G_FromPassword As String = "YOUR_PASSWORD"
    Public G_SendFrSMTP As String = "mail.example"
    Public G_SendFrPOP As String = "mail.example"
    ''' <summary>
    ''' Port values kept when MAILINF.INI has no SMTPPort or POPPort entry; 587 and 110 are the
    ''' usual SMTP submission and POP3 ports.
    ''' </summary>
    Public G_SendFrSMTPPORT As Integer = 587
    Public G_SendFrPOPPORT As Integer = 110

    ' ----[πDEBUG]-------------------------------------------------------------
    '   名称:   DoReadMailResultInf
    '   機能:   RES.INI（メール送受信結果ファイル）読み込み
    '   備考:   
    ' ----[πDEBUG]-------------------------------------------------------------
    Public Function DoReadMailResultInf() As String
        Dim inifile As String
        inifile = G_MyPath & "\" & C_MAILINF_RESFILE
        Dim Section As String
        Dim KName As String
        Dim RString As String
        KName = "RES"
        Section = KName
        RString = KSPDoGetIniString2(Section, KName, "", inifile)
        Return RString
    End Function
    ' ----[πDEBUG]-------------------------------------------------------------
    '   名称:   DoSaveMailResultInf
    '   機能:   RES.INI（メール送受信結果ファイル）保存 
    '   備考:   
    ' ----[πDEBUG]-------------------------------------------------------------
    Public Sub DoSaveMailResultInf(ByVal sRESULT As String)
        Dim inifile As String
        inifile = G_MyPath & "\" & C_MAILINF_RESFILE
        Dim Section As String
        Dim KName As String
        KName = "RES"
        Section = KName
        KSPDoSetIniString(Section, KName, sRESULT, inifile)
    End Sub
    ' ----[πDEBUG]-------------------------------------------------------------
    '   名称:   DoReadMailBaseInf
    '   機能:   ＭＡＩＬＩＮＦ．ＩＮＩ読み込み
    '   備考:   送受信メールアドレス拡張バージョン
    ' ----[πDEBUG]-------------------------------------------------------------
    Public Sub DoReadMailBaseInf()
        Dim inifile As String
        inifile = G_MyPath & "\" & C_MAILINF_INIFILE
        Dim Section As String
        Dim KName As String
        Dim RString As String

        G_SendFrSMTP = ""
        G_FromMailAdr = ""
        G_FromUser = ""
        G_FromPassword = ""

        Section = "MAIL"
        KName = "SelectNo"
        RString = G_SelectMailNo.ToString
        ' Val turns a non-numeric entry into 0, which also applies to both port reads below.
        G_SelectMailNo = Val(KSPDoGetIniString2(Section, KName, RString, inifile))

        KName = "MailAdr"
        RString = G_FromMailAdr
        G_FromMailAdr = KSPDoGetIniString2(Section, KName, RString, inifile)

        KName = "User"
        RString = G_FromUser
        G_FromUser = KSPDoGetIniString2(Section, KName, RString, inifile)

        KName = "PassWord"
        RString = G_FromPassword
        G_FromPassword = KSPDoGetIniString2(Section, KName, RString, inifile)

        KName = "SMTPServer"
        RString = G_SendFrSMTP
        G_SendFrSMTP = KSPDoGetIniString2(Section, KName, RString, inifile)

        KName = "SMTPPort"
        RString = G_SendFrSMTPPORT.ToString
        G_SendFrSMTPPORT = Val(KSPDoGetIniString2(Section, KName, RString, inifile))

        KName = "POPServer"
        RString = G_SendFrPOP
        G_SendFrPOP = KSPDoGetIniString2(Section, KName, RString, inifile)

        KName = "POPPort"
        RString = G_SendFrPOPPORT.ToString
        G_SendFrPOPPORT = Val(KSPDoGetIniString2(Section, KName, RString, inifile))

    End Sub
    ' ----[πDEBUG]-------------------------------------------------------------
    '   名称:   DoSaveMailBaseInf
    '   機能:   ＭＡＩＬＩＮＦ．ＩＮＩ保存
    '   備考:   送受信メールアドレス拡張バージョン
    ' ----[πDEBUG]-------------------------------------------------------------
    Public Sub DoSaveMailBaseInf()
        Dim inifile As String
        inifile = G_MyPath & "\" & C_MAILINF_INIFILE
        Dim Section As String
        Dim KName As String

        Section = "MAIL"
        KName = "SelectNo"
        KSPDoSetIniString(Section, KName, G_SelectMailNo.ToString, inifile)

        KName = "MailAdr"
        KSPDoSetIniString(Section, KName, G_FromMailAdr, inifile)

        KName = "User"
        KSPDoSetIniString(Section, KName, G_FromUser, inifile)

        KName = "PassWord"
        KSPDoSetIniString(Section, KName, G_FromPassword, inifile)

        KName = "SMTPServer"
        KSPDoSetIniString(Section, KName, G_SendFrSMTP, inifile)

        KName = "SMTPPort"
        KSPDoSetIniString(Section, KName, G_SendFrSMTPPORT.ToString, inifile)

        KName = "POPServer"
        KSPDoSetIniString(Section, KName, G_SendFrPOP, inifile)

        KName = "POPPort"
        KSPDoSetIniString(Section, KName, G_SendFrPOPPORT.ToString, inifile)


    End Sub
End Module
