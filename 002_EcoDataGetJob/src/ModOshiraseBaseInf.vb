' Loads and saves the display, auto-run and three default mail-to settings in the OSHIRASE section
' of OSHIRASEINF.INI in the program folder. The read routine fills the public module variables,
' and the save routine writes those same variables back under the same keys. Because the read
' passes each variable's current value as the fallback argument, the initializers declared here
' are what get supplied for keys the file lacks.
Option Strict Off
Option Explicit On
Module ModOshiraseBaseInf
    '*************************************************************************************************
    '   Module Name    : ModOshiraseBaseInf
    '*************************************************************************************************

    '-------------------------------------------------------------------------------------------------
    '定数
    '-------------------------------------------------------------------------------------------------
    Public Const GC_OSHIRASEINF_INIFILE As String = "OSHIRASEINF.INI"
    Private Const C_SECTION As String = "OSHIRASE"

    '-------------------------------------------------------------------------------------------------
    '変数
    '-------------------------------------------------------------------------------------------------
    Public G_OshiraseDispSet As Integer = 1
    Public G_OshiraseAutoRun As Integer = 0

    Public G_MailToDefault01 As String = ""
    Public G_MailToDefault02 As String = ""
    Public G_MailToDefault03 As String = ""

    '-------------------------------------------------------------------------------------------------

    '*************************************************************************************************
    '   ｼｽﾃﾑINFOの読込み
    '*************************************************************************************************
    Public Sub DoReadOshiraseSystemInf()

        Dim sFile As String
        Dim sSection As String

        sFile = G_MyPath & "\" & GC_OSHIRASEINF_INIFILE
        sSection = C_SECTION

        ' Val reads the leading number and ignores the rest, so "12abc" gives 12 and text with no
        ' leading digits gives 0. Because Option Strict is off, the Double result is converted to
        ' Integer with banker's rounding: "2.5" becomes 2 and "3.5" becomes 4.
        G_OshiraseDispSet = Val(KSPDoGetIniString(sSection, "DISPSET", G_OshiraseDispSet.ToString, sFile))
        G_OshiraseAutoRun = Val(KSPDoGetIniString(sSection, "AUTORUN", G_OshiraseAutoRun.ToString, sFile))

        G_MailToDefault01 = KSPDoGetIniString(sSection, "MAILTO01", G_MailToDefault01, sFile)
        G_MailToDefault02 = KSPDoGetIniString(sSection, "MAILTO02", G_MailToDefault02, sFile)
        G_MailToDefault03 = KSPDoGetIniString(sSection, "MAILTO03", G_MailToDefault03, sFile)

    End Sub

    '*************************************************************************************************
    '   ｼｽﾃﾑINFOの書込み
    '*************************************************************************************************
    Public Sub DoSaveOshiraseSystemInf()

        Dim sFile As String
        Dim sSection As String

        sFile = G_MyPath & "\" & GC_OSHIRASEINF_INIFILE
        sSection = C_SECTION

        ' Each value is written with ToString, which produces a plain integer that the read
        ' routine's Val call parses back unchanged.
        KSPDoSetIniString(sSection, "DISPSET", G_OshiraseDispSet.ToString, sFile)
        KSPDoSetIniString(sSection, "AUTORUN", G_OshiraseAutoRun.ToString, sFile)
        KSPDoSetIniString(sSection, "MAILTO01", G_MailToDefault01, sFile)
        KSPDoSetIniString(sSection, "MAILTO02", G_MailToDefault02, sFile)
        KSPDoSetIniString(sSection, "MAILTO03", G_MailToDefault03, sFile)

    End Sub

End Module
