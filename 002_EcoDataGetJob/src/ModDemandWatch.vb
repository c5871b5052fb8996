' Holds the shared settings for demand watching: meter counts and existence flags, demand and
' alarm limits, auto receive and connect times, mail recipients, control strings and text
' encodings. DoInitDemandWatch fills part of this state from INI files under G_MyPath: first the
' mail base data, then the SENDTO addresses, then the alarm limits and alarm mail settings from
' ALARMOPTION.INI. For every key it reads, the value the global already holds is the default, so a
' missing key leaves the declared initial value in place. The remaining routines are form layout
' and file dialog helpers that read the screen working area or save and restore the current
' directory.
Option Explicit On
Imports System.Text

Module ModDemandWatch
    Public G_MyIcon As Icon

    Public G_AutoConnect As Integer = 0

    Public G_NumKOKI As Integer = 10
    Public G_DemandMax As Integer = 10000
    Public G_RIKIRITU As Integer = 92
    Public G_PowerRate As Double = 0.92

    ''' <summary>
    ''' A bound of GC_NumKOKIMax gives indices 0..89.
    ''' </summary>
    Public G_KOKI_ExistFlag(GC_NumKOKIMax) As Integer
    ''' <summary>
    ''' Indices 0..89, like G_KOKI_ExistFlag, because both are sized by GC_NumKOKIMax; a module
    ''' constant may be used above its declaration.
    ''' </summary>
    Public G_ONDOKOKI_ExistFlag(GC_NumKOKIMax) As Integer

    Public G_LastDayAutoRecv As Integer = 1                 'X営業日
    Public G_LastDayAutoHOUR As Integer = 0
    Public G_LastDayAutoMINU As Integer = 15                '15分
    Public G_LastMonthAutoRecv As Integer = 1               'X日まで
    Public G_MonthlyMail As Integer = 0  'at stardtime send mail monthly

    Public G_MailSendOption As Integer = 0

    Public G_AutoDisConnHOUR As Integer = 0            'DisConnect Hour
    Public G_AutoDisConnMINU As Integer = 0            'Disconnect Minute

    Public G_AutoConnectHOUR As Integer = 0               'Connect Hour
    Public G_AutoConnectMINU As Integer = 0               'Connect Minutes
    'ﾒｰﾙﾓｰﾙ関連
    Public Const GC_FILE_ENCODETYPE_SJIS As String = "shift-jis"
    Public Const GC_FILE_ENCODETYPE_UTF8 As String = "utf-8"
    Public Const GC_FILE_ENCODETYPE_UTF16 As String = "utf-16"
    Public Const GC_SENDTO_MAX As Integer = 8
    ''' <summary>
    ''' Indices 0..8; DoInitMailDefault2 fills only 1..8, so slot 0 stays Nothing.
    ''' </summary>
    Public G_SendTo(GC_SENDTO_MAX) As String
    Public Const GC_MAILINF_INIFILE As String = "MAILINF.INI"
    Public Const GC_ALMOPTION_INIFILE As String = "ALARMOPTION.INI"
    Public Const GC_CONTROL_INIFILE As String = "CONTROL.INI"


    ''' <summary>
    ''' Starts at GC_GRAPH_MEMORISCALE_DEF's value (150); the MIN and MAX constants below give the
    ''' range 50..500.
    ''' </summary>
    Public G_Graph1Scale As Integer = 150
    ''' <summary>
    ''' Both this and G_ecUni are UTF-16 little-endian encodings.
    ''' </summary>
    Public G_encUni As System.Text.Encoding = Encoding.GetEncoding(GC_FILE_ENCODETYPE_UTF16)
    Public G_ecUni As System.Text.Encoding = Encoding.Unicode
    Public G_encSjis As System.Text.Encoding = Encoding.GetEncoding(GC_FILE_ENCODETYPE_SJIS)


    Public Const GC_GRAPH_MEMORISCALE_DEF As Integer = 150
    Public Const GC_GRAPH_MEMORISCALE_MIN As Integer = 50
    Public Const GC_GRAPH_MEMORISCALE_MAX As Integer = 500

    Public Const GC_NumKOKIMax As Integer = 89

    ' CONTROL.INI: pages 1..10 (JUNJOCTL, KUUCHOUKICTL), months 1..12 (ALARMCTL, ALARMCTLPERCENT),
    ' channels 1..GC_NumKOKIMax (KISETUTAI, KISETUBETUJIKANTAI, KISETUBETUCTL, KOKISET)
    Public G_JUNJOCTL(10) As String
    Public G_KUUCHOUKICTL(10) As String
    Public G_KEIHOUCTL(12) As String
    Public G_KEIHOUCTLPERCENT(12) As String
    Public G_KISETUTAI(GC_NumKOKIMax) As String
    Public G_KISETUJIKANTAI(GC_NumKOKIMax) As String
    Public G_KISETUBETUCTL(GC_NumKOKIMax) As String
    Public G_KOKISet(GC_NumKOKIMax) As String
    ' ALARMOPTION.INI: alarm levels (kW) and their minutes
    Public G_CHUUIKW As Double = 0
    Public G_KEIKAIKW As Double = 0
    Public G_GENKAIKW As Double = 0
    Public G_CHUUIEXEMM As Integer = 0
    Public G_KEIKAIEXEMM As Integer = 0
    Public G_GENKAISTOPMM As Integer = 0
    Public G_KEIHOUENDMM As Integer = 0


    ''' <summary>
    ''' The order matters only for the state each call sets up; alarm values come last, so any value
    ''' the earlier reads set is already in place when they run.
    ''' </summary>
    Public Sub DoInitDemandWatch()
        Call DoReadMailBaseInf()
        Call DoInitMailDefault2()
        Call DoInitALARMOPTIONDefault()
    End Sub
    Private Sub DoInitALARMOPTIONDefault()
        Dim sFullPath As String
        Dim sSect As String
        sFullPath = G_MyPath & "\" & GC_ALMOPTION_INIFILE
        sSect = "ALARMOPTION"
        ' Each read passes the global's current value as the default, so a missing key keeps it.
        ' Val keeps only the leading number, so "12kW" gives 12 and text with no number gives 0.
        G_CHUUIKW = Val(KSPDoGetIniString2(sSect, "G_CHUUIKW", G_CHUUIKW.ToString("0.0"), sFullPath))
        G_KEIKAIKW = Val(KSPDoGetIniString2(sSect, "KEIKAIKW", G_KEIKAIKW.ToString("0.0"), sFullPath))
        G_GENKAIKW = Val(KSPDoGetIniString2(sSect, "GENKAIKW", G_GENKAIKW.ToString("0.0"), sFullPath))
        G_CHUUIEXEMM = Val(KSPDoGetIniString2(sSect, "CHUUIEXEMM", G_CHUUIEXEMM.ToString, sFullPath))
        G_KEIKAIEXEMM = Val(KSPDoGetIniString2(sSect, "KEIKAIEXEMM", G_KEIKAIEXEMM.ToString, sFullPath))
        G_GENKAISTOPMM = Val(KSPDoGetIniString2(sSect, "GENKAISTOPMM", G_GENKAISTOPMM.ToString, sFullPath))
        G_KEIHOUENDMM = Val(KSPDoGetIniString2(sSect, "KEIHOUENDMM", G_KEIHOUENDMM.ToString, sFullPath))

        ' Same pattern for the alarm mail switches and titles, whose globals are declared outside
        ' this file.
        sSect = "ALARMMAIL"
        G_OYAKIALARMMAILONOFF = Val(KSPDoGetIniString2(sSect, "OYAKIALARMMAILONOFF", G_OYAKIALARMMAILONOFF.ToString, sFullPath))
        G_PCALARMMAILONOFF = Val(KSPDoGetIniString2(sSect, "PCALARMMAILONOFF", G_PCALARMMAILONOFF.ToString, sFullPath))
        G_OYATITLE = KSPDoGetIniString2(sSect, "OYATITLE", G_OYATITLE, sFullPath)
        G_PCTITLE = KSPDoGetIniString2(sSect, "PCTITLE", G_PCTITLE, sFullPath)
        G_ALARM1_TITLE = KSPDoGetIniString2(sSect, "ALARM1_TITLE", G_ALARM1_TITLE, sFullPath)
        G_ALARM2_TITLE = KSPDoGetIniString2(sSect, "ALARM2_TITLE", G_ALARM2_TITLE, sFullPath)
        G_ALARM3_TITLE = KSPDoGetIniString2(sSect, "ALARM3_TITLE", G_ALARM3_TITLE, sFullPath)

    End Sub
    ''' <summary>
    ''' Reads ADDRESS01..ADDRESS08 from section SENDTO into G_SendTo(1..8).
    ''' </summary>
    Private Sub DoInitMailDefault2()
        Dim sFullPath As String
        Dim sSect As String
        Dim iNumb As Integer

        sFullPath = G_MyPath & "\" & GC_INIFILE

        sSect = "SENDTO"
        For iNumb = 1 To GC_SENDTO_MAX
            ' Clearing first makes the default an empty string, so a missing key leaves the slot
            ' empty instead of keeping an earlier address.
            G_SendTo(iNumb) = ""
            G_SendTo(iNumb) = KSPDoGetIniString(sSect, "ADDRESS" & iNumb.ToString("00"), G_SendTo(iNumb), sFullPath)
        Next
    End Sub
    ''' <summary>
    ''' Maximizes the form and centers the panel in the screen working area, pushed down by half the
    ''' title height and up by half the bottom height.
    ''' </summary>
    Public Sub DoAdjustForm(ByRef Fm As Form, ByRef Pn As Panel, ByVal intTitleHeight As Integer, ByVal intBottomHeight As Integer)
        Dim intScrWidth As Integer
        Dim intScrHeight As Integer
        intScrWidth = SystemInformation.WorkingArea.Width
        intScrHeight = SystemInformation.WorkingArea.Height
        Fm.WindowState = FormWindowState.Maximized

        ' Example: height 1040, panel 600, title 40, bottom 20 gives 220 + 20 - 10 = 230. "/"
        ' yields a Double that CInt rounds, while "\" truncates.
        Pn.Top = CInt((intScrHeight - Pn.Height) / 2) + intTitleHeight \ 2 - intBottomHeight \ 2
        Pn.Left = (intScrWidth - Pn.Width) / 2
    End Sub
    ''' <summary>
    ''' Centers the form using the working area's width and height; for example, width 1920 and form
    ''' width 800 give Left 560.
    ''' </summary>
    Public Sub DoCenterForm(ByRef Fm As Form)
        Dim intScrWidth As Integer
        Dim intScrHeight As Integer
        intScrWidth = SystemInformation.WorkingArea.Width
        intScrHeight = SystemInformation.WorkingArea.Height

        Fm.Top = (intScrHeight - Fm.Height) / 2
        Fm.Left = (intScrWidth - Fm.Width) / 2
    End Sub
    ''' <summary>
    ''' Shows an open dialog that only accepts existing files and returns the chosen full path, or
    ''' "" on cancel.
    ''' </summary>
    Public Function DoShowOpenDialog(ByVal sDefaultDir As String, ByVal sDefaultFileName As String, ByVal SExtName As String,
                                      ByVal sDefaultFilter As String) As String
        Dim sReturn As String = ""
        Dim PreDir As String
        Dim ofRead As System.Windows.Forms.OpenFileDialog
        PreDir = KSPGetCurrentDir()
        ofRead = New System.Windows.Forms.OpenFileDialog()
        ofRead.FileName = sDefaultFileName & SExtName
        ofRead.InitialDirectory = sDefaultDir
        ofRead.Filter = sDefaultFilter
        ' FilterIndex is 1-based, so the second description/pattern pair in sDefaultFilter is
        ' selected at first.
        ofRead.FilterIndex = 2
        ofRead.Title = "開くファイルを選択してください"
        ofRead.RestoreDirectory = True
        ofRead.CheckFileExists = True
        ofRead.CheckPathExists = True
        ' The saved current directory is restored before the dialog is shown, and RestoreDirectory
        ' also puts it back after the dialog closes.
        Call KSpSetCurrentDir(PreDir)
        If ofRead.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            sReturn = ofRead.FileName
        Else
            sReturn = ""
        End If
        DoShowOpenDialog = sReturn
    End Function
    ''' <summary>
    ''' Shows a save dialog that asks before overwriting and returns the chosen full path, or "" on
    ''' cancel.
    ''' </summary>
    Public Function DoShowSaveDialog(ByVal sDefaultDir As String, ByVal sDefaultFileName As String, ByVal SExtName As String,
                                      ByVal sDefaultFilter As String) As String
        Dim sReturn As String
        Dim PreDir As String
        sReturn = ""
        PreDir = KSPGetCurrentDir()
        Dim sfWrite As System.Windows.Forms.SaveFileDialog

        sfWrite = New System.Windows.Forms.SaveFileDialog()
        sfWrite.FileName = sDefaultFileName & SExtName
        sfWrite.InitialDirectory = sDefaultDir
        sfWrite.Filter = sDefaultFilter
        sfWrite.FilterIndex = 2
        sfWrite.Title = "保存先のファイルを選択してください"
        sfWrite.RestoreDirectory = True
        sfWrite.OverwritePrompt = True
        sfWrite.CheckPathExists = True

        If sfWrite.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            sReturn = sfWrite.FileName
        Else
            sReturn = ""
        End If

        ' Here the directory is restored after the dialog closes, not before it opens as in
        ' DoShowOpenDialog.
        Call KSpSetCurrentDir(PreDir)
        DoShowSaveDialog = sReturn
    End Function
End Module
