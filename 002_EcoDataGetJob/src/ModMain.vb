' Startup settings and shared screen helpers. Init fixes G_MyPath, starts logging, then loads
' DemandWatch.ini into the globals below before the four control readers run. The form helpers
' hide, show, show modally or dispose forms and place a form and its panel on screen. The fnc*
' functions filter one typed character at a time, returning it unchanged to keep it.
Option Strict Off
Option Explicit On

Module ModMain
    ''' <summary>
    ''' Set by Init. Every INI path here and in the license and mail modules is built as G_MyPath
    ''' &amp; "\" &amp; file name, so it must be set before any of them run.
    ''' </summary>
    Public G_MyPath As String
    Public GC_INIFILE As String = "DemandWatch.ini"

#Region "--------汎用共通定数"

    Public Const GC_START_MSG As String = "Start."
    Public Const GC_END_MSG As String = "End."

    Public Const GC_MAXLINE_LISTBOX As Integer = 1000
    Public G_MaxLine_Listbox As Integer = GC_MAXLINE_LISTBOX

    Public Const GC_MAX_QUEUE As Integer = 1024
    Public Const GC_MAX_QUEUE_UDP As Integer = 4
#End Region


#Region "--------プログラムタイトル"

    Public Const GC_PROGRAM_TITLE As String = "地下タンク管理システム"
#End Region

    '   スクリーンの指定    
    Public G_WinMaximizeFlag As Integer = 0                 '0:最大化しない　1:最大化

    '   通信の表示非表示　フラグ
    Public G_CommScreenView As Integer = 0

    '   機器状態の表示　0：しない　１：する
    Public G_DispKOKISts As Integer = 0

    '   最前面表示する（デフォルト：False）    
    Public G_TopMost As Integer = 0
    Public G_PosX_Adjust As Integer = 0
    Public G_PosY_Adjust As Integer = 0

    Public G_Debug As Integer = 0 'DBが0個のとき、1:DBを１個作成する
    Public G_Debug2 As Integer = 0
    Public G_Debug3 As Integer = 1
    Public G_SimulationMode As Integer = 0

    ' 各フォームのサイズに関する定数
    Public G_MYSCREENTYPE As Integer = 1  '//800x600の解像度にする場合、1以外を設定する
    '　書込用コードタイプ
    Public G_FileCodeType As String = "shift-jis"           'DEMANDWat.ini ファイルのエンコードタイプ


#Region "--------警報メール送信ON/OFF"
    '   オヤキ警報
    Public G_OYAKIALARMMAILONOFF As Integer = 1
    '   パソコン警報（３Hz信号）
    Public G_PCALARMMAILONOFF As Integer = 1
#End Region

#Region "--------警報メールタイトル（リテラル）"
    Public G_OYATITLE As String = "【警報】"
    Public G_PCTITLE As String = "【PC警報】"
    '   注意、警戒、限界警報タイトル（リテラル）
    Public G_ALARM1_TITLE As String = "注意警報"
    Public G_ALARM2_TITLE As String = "警戒警報"
    Public G_ALARM3_TITLE As String = "限界警報"
#End Region

    ''' <summary>
    ''' G_MyPath must come first because InitDefault and the readers after it build their INI paths
    ''' from it; logging is started before any settings are read.
    ''' </summary>
    Public Sub Init(ByVal strLogName As String)

        G_MyPath = KSPMyAppDir()
        Call KSPLoggingInit_WithMainName(strLogName)
        Call InitDefault()

        Call DoReadKOKIExistFlag()
        Call DoReadJUNJOControl()
        Call DoReadKUUCHOUKIControl()
        Call DoReadKEIHOUControl()
    End Sub
    '2012.06.28 ログレベル取得追加
    Private Sub InitDefault()
        Dim inifile As String
        Dim Section As String

        inifile = G_MyPath & "\" & GC_INIFILE
        Section = "SYSTEM" '//ログレベル
        ' LogLevel defaults to 5. DISPMAX defaults to 1, so a missing key maximizes the window
        ' although the field starts at 0.
        G_MyLOGLevelNow = Val(KSPDoGetIniString(Section, "LogLevel", "5", inifile))
        G_WinMaximizeFlag = Val(KSPDoGetIniString(Section, "DISPMAX", "1", inifile))

        G_MaxLine_Listbox = Val(KSPDoGetIniString(Section, "MAXLINE_LISTBOX", GC_MAXLINE_LISTBOX.ToString, inifile))
        ' Clamp example: 3 becomes 10, and 9000 becomes 5000. A non-numeric entry gives Val 0 and
        ' so 10.
        If G_MaxLine_Listbox < 10 Then
            G_MaxLine_Listbox = 10
        End If
        If G_MaxLine_Listbox > 5000 Then
            G_MaxLine_Listbox = 5000
        End If
        G_CommScreenView = Val(KSPDoGetIniString(Section, "COMMSCREENVIEW", G_CommScreenView.ToString, inifile))

        G_DispKOKISts = Val(KSPDoGetIniString(Section, "DISPKOKISTS", G_DispKOKISts.ToString, inifile))

        Section = "BASEINF"
        G_NumKOKI = Val(KSPDoGetIniString(Section, "NUMBER_AC", G_NumKOKI.ToString, inifile))
        G_RIKIRITU = KSPDoGetIniString(Section, "POWERFACTOR", G_RIKIRITU.ToString, inifile)
        ' The percentage becomes a ratio, e.g. 85 gives 0.85.
        G_PowerRate = G_RIKIRITU / 100

        G_DemandMax = Val(KSPDoGetIniString(Section, "DEMANDMAX", G_DemandMax.ToString, inifile))
        '       DemandWatchからコピー
        '日計自動収録
        G_LastDayAutoRecv = Val(KSPDoGetIniString(Section, "LASTDAYAUTOREAD", G_LastDayAutoRecv.ToString, inifile))
        ' Any nonzero value, e.g. 2 or -1, is stored as 1, so the flag is strictly 0 or 1; the
        ' month flag below works the same way.
        If G_LastDayAutoRecv <> 0 Then
            G_LastDayAutoRecv = 1
        End If

        G_LastDayAutoHOUR = Val(KSPDoGetIniString(Section, "LASTDAYREADHOUR", G_LastDayAutoHOUR.ToString, inifile))
        ' Hours above 23 fall back to 0 and minutes above 59 to 15.
        If G_LastDayAutoHOUR > 23 Then
            G_LastDayAutoHOUR = 0
        End If
        G_LastDayAutoMINU = Val(KSPDoGetIniString(Section, "LASTDAYREADMINUTE", G_LastDayAutoMINU.ToString, inifile))
        If G_LastDayAutoMINU > 59 Then
            G_LastDayAutoMINU = 15
        End If

        '月計自動収録
        G_LastMonthAutoRecv = Val(KSPDoGetIniString(Section, "LASTMONTHAUTOREAD", G_LastMonthAutoRecv.ToString, inifile))
        If G_LastMonthAutoRecv <> 0 Then
            G_LastMonthAutoRecv = 1
        End If

        Section = "SCREEN"
        G_MYSCREENTYPE = Val(KSPDoGetIniString(Section, "SCREEN", G_MYSCREENTYPE.ToString, inifile))

        Section = "SIMULATION"
        G_SimulationMode = Val(KSPDoGetIniString(Section, "MODE", G_SimulationMode.ToString, inifile))

        Section = "DEBUG"
        G_Debug = Val(KSPDoGetIniString(Section, "DEBUG", G_Debug.ToString, inifile))
        G_Debug2 = Val(KSPDoGetIniString(Section, "DEBUG2", G_Debug2.ToString, inifile))
        G_Debug3 = Val(KSPDoGetIniString(Section, "DEBUG3", G_Debug3.ToString, inifile))

    End Sub

    ''' <summary>
    ''' Writes to the same SCREEN/SCREEN key InitDefault reads, so the next Init picks the value up.
    ''' </summary>
    Public Sub SetMyScreenType()
        Dim inifile As String
        Dim Section As String
        inifile = G_MyPath & "\" & GC_INIFILE
        Section = "SCREEN"
        KSPDoSetIniString(Section, "SCREEN", G_MYSCREENTYPE.ToString, inifile)
    End Sub

    '   画面制御（モードレス呼び出し）
    '   前メニューはHideする
    '   制約はないが、通常DoSHowSubFormを使用する
    Public Function DoNextForm(ByVal fromFORM As System.Windows.Forms.Form, _
                               ByVal toFORM As System.Windows.Forms.Form) As Integer
        Dim retValue As Integer
        retValue = 0
        ' The calling form is only hidden, not disposed, so it keeps its state. toFORM is shown
        ' without blocking, and the function returns 0.
        fromFORM.Hide()
        retValue = DoFormModeless(toFORM)
        Return retValue
    End Function

    '   画面制御（メニューへ戻る）
    '   Hideのままだと何回も押されるバグになるのでdispose()を行う
    Public Function DoRetToMenuForm(ByVal myFORM As System.Windows.Forms.Form) As Integer
        Dim retValue As Integer
        retValue = 0
        myFORM.Close()
        myFORM.Dispose()
        Return retValue
    End Function

    '   画面制御（サブ画面呼び出し）
    '   前メニューは表示したまま
    '   制約：最前面の子ウィンドウ　
    Public Function DoShowSubForm(ByVal frm1 As System.Windows.Forms.Form) As Integer
        Dim retValue As Integer
        retValue = 0
        ' Blocks until frm1 is closed and then disposes it, so that instance cannot be shown
        ' again; the return is always 0.
        retValue = DoFormModal(frm1)
        Return retValue
    End Function
    '   画面制御（サブ画面呼び出し）
    '   前メニューは表示したまま
    '   制約：最前面の子ウィンドウ　
    Public Function DoFormModal(ByVal frm1 As System.Windows.Forms.Form) As Integer
        Dim retValue As Integer
        retValue = 0
        ' ShowDialog returns only after the form closes. A form shown this way is not disposed on
        ' close, which is why Dispose follows.
        frm1.ShowDialog()
        frm1.Dispose()
        Return retValue
    End Function
    '   画面制御（モードレス表示）
    '   前メニューは表示したまま
    Public Function DoFormModeless(ByVal frm1 As System.Windows.Forms.Form) As Integer
        Dim retValue As Integer
        retValue = 0
        ' Show returns at once; a form shown modelessly is disposed by the framework when it is
        ' closed.
        frm1.Show()
        Return retValue
    End Function

    ' ----[πDEBUG]------------------------------------------------------------
    '   名称:   Sub DoAdjustFormLocation
    '   機能:   Form位置調整
    '   備考:   
    ' ----[πDEBUG]------------------------------------------------------------
    Public Sub DoAdjustFormLocation(ByRef Fm As Form, ByRef Pn As Panel)
        Call DoSetCenterForm2(Fm, Pn)
    End Sub

    Public Sub DoAdjustFormLocation2(ByRef Fm As Form, ByRef Pn As Panel)
        Dim _wide As Integer
        Dim _height As Integer

        _wide = SystemInformation.WorkingArea.Width
        _height = SystemInformation.WorkingArea.Height

        With Fm
            ' 画面下部右端に移動
            Fm.Location = New Point(_wide - Fm.Width, _height - Fm.Height)
        End With
        ' The panel is centered horizontally and placed at half the centered top. E.g. a form
        ' height of 600 and a panel of 200 give (600-200)/2 = 200, then 100. Each / result is
        ' rounded back to Integer.
        Pn.Top = (Fm.Height - Pn.Height) / 2
        Pn.Left = (Fm.Width - Pn.Width) / 2
        Pn.Top = Pn.Top / 2

        If G_TopMost Then
            '   常に最前面へ表示する
            Fm.TopMost = True
        Else
            Fm.TopMost = False
        End If
    End Sub


    Private Sub DoSetCenterForm2(ByRef Fm As Form, ByRef Pn As Panel)
        Dim _wide As Integer
        Dim _height As Integer

        _wide = SystemInformation.WorkingArea.Width
        _height = SystemInformation.WorkingArea.Height

        With Fm
            ' 画面の中央に移動
            Fm.Location = New Point((_wide - Fm.Width) \ 2, (_height - Fm.Height) \ 2)
        End With
        Pn.Top = (Fm.Height - Pn.Height) / 2
        Pn.Left = (Fm.Width - Pn.Width) / 2
        Pn.Top = Pn.Top / 2

        If G_TopMost Then
            '   常に最前面へ表示する
            Fm.TopMost = True
        Else
            Fm.TopMost = False
        End If

    End Sub

    ''' <summary>
    ''' Sizes the form to the primary screen bounds, taking G_PosY_Adjust off the height, with a
    ''' fixed single border, then places the panel the way the other helpers do.
    ''' </summary>
    Private Sub DoSetCenterForm(ByRef Fm As Form, ByRef Pn As Panel)

        Fm.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Fm.Top = G_PosX_Adjust
        Fm.Left = G_PosY_Adjust
        Fm.Width = Screen.PrimaryScreen.Bounds.Width
        Fm.Height = Screen.PrimaryScreen.Bounds.Height - G_PosY_Adjust
        Pn.Top = (Fm.Height - Pn.Height) / 2
        Pn.Left = (Fm.Width - Pn.Width) / 2
        Pn.Top = Pn.Top / 2

        If G_TopMost Then
            '   常に最前面へ表示する
            Fm.TopMost = True
        Else
            Fm.TopMost = False
        End If

    End Sub

#Region "---------キーイベントチェック"
    ''' <summary>
    ''' Digits, backspace and the vbCopy and vbPaste characters come back unchanged; anything else
    ''' comes back as CChar("").
    ''' </summary>
    Public Function fncCheckChrInt(ByVal c As Char) As Char
        Select Case c
            Case "0"c To "9"c
                Return c
            Case vbBack
                Return c
            Case vbCopy, vbPaste
                Return c
            Case Else
                Return CChar("")
        End Select
    End Function

    ' ----[πDEBUG]------------------------------------------------------------
    '   名称:   fncCheckChrToolTipText
    '   機能:   区分の指定チェック
    '   備考:  　指定ツールチップテキスト内の語の先頭文字と同一なら、入力OK
    ' ----[πDEBUG]------------------------------------------------------------
    Public Function fncCheckChrToolTipText(ByVal c As Char, _
                                           ByVal pstrToolTipText As String) As Char

        Dim ii As Integer
        Dim words() As String
        Select Case c
            Case "0"c To "9"c
                ' A digit passes only if some word of the tooltip text starts with it; full-width
                ' spaces count as separators. E.g. "1:Day 2:Month" accepts 1 and 2 and rejects 3.
                ' Empty words left by repeated spaces are skipped.
                words = pstrToolTipText.Replace("　", " ").Split(CType(" ", Char()))

                For ii = 0 To words.Length - 1
                    If words(ii).Length > 0 Then
                        If words(ii).Substring(0, 1) = c.ToString Then
                            Return c
                        End If
                    End If
                Next
                Return CChar("")

            Case vbBack
                Return c
            Case vbCopy, vbPaste
                Return c
            Case Else
                Return CChar("")
        End Select
    End Function

    ''' <summary>
    ''' Same as fncCheckChrInt plus "."; each character is judged on its own.
    ''' </summary>
    Public Function fncCheckChrSng(ByVal c As Char) As Char
        Select Case c
            Case "0"c To "9"c
                Return c
            Case "."c
                Return c
            Case vbBack
                Return c
            Case vbCopy, vbPaste
                Return c
            Case Else
                Return CChar("")
        End Select

    End Function
    ''' <summary>
    ''' Same as fncCheckChrInt plus "/".
    ''' </summary>
    Public Function fncCheckChrDay(ByVal c As Char) As Char
        Select Case c
            Case "0"c To "9"c
                Return c
            Case "/"c
                Return c
            Case vbBack
                Return c
            Case vbCopy, vbPaste
                Return c
            Case Else
                Return CChar("")
        End Select

    End Function


    Public Function fncCheckChrHankaku(ByVal c As Char) As Char
        Select Case c
            Case "0"c To "9"c
                Return c
            ' These six symbols must stay before the " " to "~" range, because Select Case takes
            ' the first matching Case; below it they would be accepted.
            Case """"c, "&"c, "'"c, "<"c, ">"c, "?"c : Return CChar("")
            Case " "c To "~"c : Return c    '半角英数記号(0x20 - 0x7e)   0x20:スペース 0x7e:「~」
            Case "ｦ"c To "ﾟ"c : Return c    '半角カナ(0xff66 - 0xff9f) 0xff66:「ｦ」 0xff9f:「ﾟ」
            ' Full-width characters match none of these cases and fall to Case Else.
            Case "｡"c, "｢"c, "｣"c : Return c
            Case vbBack : Return c
            Case vbCopy, vbPaste : Return c
            Case Else
                Return CChar("")
        End Select

    End Function
    ''' <summary>
    ''' Unlike fncCheckChrHankaku, this accepts everything except the six symbols and the carriage
    ''' return sent by Enter.
    ''' </summary>
    Public Function fncCheckChrZenkaku(ByVal c As Char) As Char
        Select Case c
            '一部の半角記号は禁止にする
            Case """"c, "&"c, "'"c, "<"c, ">"c, "?"c : Return CChar("")
            Case vbCr : Return CChar("") 'vbCrは禁止        キーボードでエンターキーが押された場合に判定       ※vbに定数があり、改行としてのテキスト値 vbCrLf = vbCr + vbLf
            Case Else
                '全角半角すべて受け入れる
                Return c
        End Select

    End Function
#End Region

End Module
