''' <summary>
''' Loads database and colour settings from OSHIRASEINF.INI in the program folder into the
''' module-wide iniDb and iniColor. subReadINI reads the COLOR section, then the DB section.
''' subReadDBINI resolves the file path and ends by building iniDb.CONNECTION from the fields it has
''' just set. Reads go through fncGetSetting and writes through fncSetSetting. Only the MDB type
''' yields a connection string or a table name.
''' </summary>
Module ModIni

#Region "DB_定数"
    Public Const GC_DefaultMDB As String = "osirase.mdb" '放置場所は起動ディレクトリ配下

#End Region

#Region "DB_環境設定Row(後、データブロックにした）"
    ''' <summary>
    ''' DBTYPE is compared with these members after Val, so their order fixes the numbers: UNSELECT
    ''' is 0 and MDB is 4. The INI must therefore hold DBTYPE=4 to get a connection.
    ''' </summary>
    Public Enum E_DBTYPE
        UNSELECT
        ORACLE
        SQLSERVER
        ODBC
        MDB
        MYSQL
        PGSQL
    End Enum

    Public Structure T_INI_DB

        Public DBTYPE As String         'DBタイプ別
        Public PROVIDER As String       'OLE DB プロバイダー
        Public DATASOURCE As String     'サーバー名（ファイルパス）
        Public DATABASE As String       'デフォルトDB（orcle:tns名)
        Public USERID As String         'ログインユーザーID
        Public PASSWD As String         'ログインパスワード
        Public CONNECTION As String     'DB接続文字列（By ProviderType)
        Public SepTitle_ST As String
        Public SepTitle_ED As String
        Public SepValue_ST As String
        Public SepValue_ED As String


    End Structure
    Structure T_INI_COLOR

        Public BASE As String
        Public PANEL As String
        Public BUTTON As String
        Public TITLE_FORE As String
        Public TITLE_BACK As String

    End Structure
    Public iniDb As T_INI_DB
    Public iniColor As T_INI_COLOR

#End Region

#Region "DB環境設定関数"

    Private Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Int32, ByVal lpFileName As String) As Int32

    Private Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Int32

    Public Sub subReadINI()

        Dim strInifile As String
        strInifile = G_MyPath & "\OSHIRASEINF.INI"
        Call subReadColorINI(strInifile)
        Call subReadDBINI(strInifile)

    End Sub

    Public Sub subReadDBINI(ByVal strIniFile As String)
        Dim strDATASOURCE As String


        ' A missing key comes back as fncGetSetting's two-space default, which Trim empties. Val
        ' of that is 0, which means UNSELECT.
        iniDb.DBTYPE = fncGetSetting(strIniFile, "DB", "DBTYPE").Trim

        strDATASOURCE = fncGetSetting(strIniFile, "DB", "DATASOURCE").Trim
        '-------------------------------------------------
        'ファイルパス設定があればそのまま採用
        '          指定ない場合Myフォルダ配下
        '          更に指定がない場合DEFAULT_MDB採用
        '-------------------------------------------------
        If strDATASOURCE.Length > 5 Then
            If strDATASOURCE.IndexOf("\") > 0 Then
                iniDb.DATASOURCE = strDATASOURCE
            Else
                iniDb.DATASOURCE = G_MyPath & "\" & strDATASOURCE
            End If
        Else
            iniDb.DATASOURCE = G_MyPath & "\" & GC_DefaultMDB
        End If

        iniDb.USERID = fncGetSetting(strIniFile, "DB", "USERID").Trim
        iniDb.PASSWD = fncGetSetting(strIniFile, "DB", "PASSWD").Trim
        iniDb.DATABASE = fncGetSetting(strIniFile, "DB", "DATABASE").Trim

        ' Must stay last, since fncMakeConnection reads DATASOURCE, USERID and PASSWD set above.
        iniDb.CONNECTION = fncMakeConnection()

    End Sub
    Private Function fncMakeConnection() As String

        Dim strReturn As String

        strReturn = ""
        Try
            ' A non-numeric DBTYPE such as 'MDB' gives 0 and matches no case, so the result is
            ' empty and PROVIDER is left unchanged. Any exception gives the same empty result.
            Select Case CInt(Val(iniDb.DBTYPE))
                Case E_DBTYPE.MDB
                    iniDb.PROVIDER = "Microsoft.Jet.OLEDB.4.0"

                    'Uses a JET provider to write to MDB databases
                    strReturn = strReturn & "Provider = " & iniDb.PROVIDER & ";"
                    ' For example, with DATASOURCE C:\App\osirase.mdb, USERID admin and no
                    ' password, the result is 'Provider = Microsoft.Jet.OLEDB.4.0;Data Source =
                    ' C:\App\osirase.mdb;User ID = admin;Password = ;'.
                    strReturn = strReturn & "Data Source = " & iniDb.DATASOURCE & ";"
                    strReturn = strReturn & "User ID = " & iniDb.USERID & ";"
                    strReturn = strReturn & "Password = " & iniDb.PASSWD & ";"
            End Select
        Catch ex As Exception

        End Try
        fncMakeConnection = strReturn


    End Function
    ''' <summary>
    ''' For MDB, 'news' becomes '[news]'. Any other DBTYPE returns an empty string, not the bare
    ''' name.
    ''' </summary>
    Public Function fncSQLTableStr(ByVal pTableName As String) As String

        Dim strReturn As String

        strReturn = ""
        Try
            Select Case CInt(Val(iniDb.DBTYPE))
                Case E_DBTYPE.MDB
                    strReturn = "[" & pTableName & "]"

            End Select
        Catch ex As Exception

        End Try
        fncSQLTableStr = strReturn


    End Function

#End Region

#Region "color設定読み込み"
    Public Sub subReadColorINI(ByVal strIniFile As String)


        iniColor.BASE = fncGetSetting(strIniFile, "COLOR", "BASE").Trim
        iniColor.PANEL = fncGetSetting(strIniFile, "COLOR", "PANEL").Trim
        iniColor.BUTTON = fncGetSetting(strIniFile, "COLOR", "BUTTON").Trim
        iniColor.TITLE_FORE = fncGetSetting(strIniFile, "COLOR", "TITLE_FORE").Trim
        iniColor.TITLE_BACK = fncGetSetting(strIniFile, "COLOR", "TITLE_BACK").Trim

    End Sub
#End Region

#Region "プログラムパス取得関連関数"

    ''' <summary>
    ''' Scans back for the last '\' or '/' in the running assembly's path and keeps everything up to
    ''' and including it. For example, 'C:\App\Job.exe' gives 'C:\App\'. With no separator the
    ''' result is empty.
    ''' </summary>
    Function fncGetMyPath() As String
        Dim MyStr As String
        Dim MyLen As Integer
        Dim MyCnt As Integer
        MyStr = System.Reflection.Assembly.GetExecutingAssembly.Location
        MyLen = MyStr.Length
        '*******************************************
        '   パス＠\を最後のパスの区切り文字まで取得
        '*******************************************
        For MyCnt = MyLen To 1 Step -1
            If (MyStr.Substring(MyCnt - 1, 1) = "\" Or MyStr.Substring(MyCnt - 1, 1) = "/") Then
                Return MyStr.Substring(0, MyCnt)
            End If
        Next MyCnt
        fncGetMyPath = ""
    End Function
#End Region

    Public Function fncGetSetting(ByVal pstrInifile As String, ByVal pstrSection As String, ByVal pstrKey As String) As String
        Dim iRetLen As Integer
        Dim iFStr As Integer
        Dim strRet As String
        Dim strDef As String

        strRet = Space(1024)
        strDef = "  "
        strRet = KSPDoGetIniString(pstrSection, pstrKey, strDef, pstrInifile)
        iRetLen = strRet.Length
        If iRetLen < 1 Then
            fncGetSetting = ""
            Exit Function
        End If
        ' The value is cut at the first NUL, so 'abc' followed by NUL gives 'abc'. A NUL at index
        ' 0 fails the '> 0' test, so the whole string is kept.
        iFStr = strRet.IndexOf(vbNullChar)
        If iFStr > 0 And iFStr < iRetLen Then
            iRetLen = iFStr
        End If
        strRet = strRet.Substring(0, iRetLen)
        fncGetSetting = strRet
    End Function
    Public Function fncSetSetting(ByVal pstrInifile As String, ByVal pstrSection As String, ByVal pstrKey As String, ByVal pstrData As String) As Integer
        Dim iRet As Integer

        Call KSPDoSetIniString(pstrSection, pstrKey, pstrData, pstrInifile)
        ' Always reports 1; the result of the write is not checked.
        iRet = 1
        fncSetSetting = iRet

    End Function

End Module
