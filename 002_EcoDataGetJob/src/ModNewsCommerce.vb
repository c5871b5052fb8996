' Keeps two rotating lists of text lines, news and commerce, which are loaded from the text file
' GC_NEWSCOMMERCE_FILE in the program folder, plus the download URL and work-file name stored in
' NEWSCOMMERCE.INI. DoInitNewsCommerce loads the settings, and DoReadNewsCommerce fills both
' arrays after checking that the text file's SYSTEM section identifies itself as NEWSCOMMERCE.
' DoGetCurrentNews and DoGetCurrentCommerce then hand out the next non-empty entry on each call.
' The shared pointers G_NewsPnt and G_CommercePnt are reset to 0 by each reload.
Option Strict Off
Option Explicit On
Module ModNewsCommerce

    '-------------------------------------------------------------------------------------------------
    '定数
    '-------------------------------------------------------------------------------------------------
    Public Const GC_MaxNews As Integer = 100
    Public Const GC_MaxCommerce As Integer = 100
    Private Const C_NEWSCOMMERCE_INIFILE As String = "NEWSCOMMERCE.INI"
    Public Const GC_NEWSCOMMERCE_FILE As String = "NEWSCOMMERCE.TXT"

    Private Const C_SYSTEM_MYTITLE_ITEM As String = "MYTITLE"
    Private Const C_SYSTEM_MYTITLE As String = "NEWSCOMMERCE"

    '-------------------------------------------------------------------------------------------------
    '変数
    '-------------------------------------------------------------------------------------------------
    Public G_News(GC_MaxNews) As String
    Public G_Commerce(GC_MaxCommerce) As String

    Public G_NEWSCOMMERCE_URL As String = ""
    Public G_NEWSCOMMERCE_DLWorkFile As String = "WORK.TXT"

    Public G_NewsPnt As Integer
    Public G_CommercePnt As Integer

    Public Sub DoInitNewsCommerce()
        Call DoReadNewsCommerceINIINf()
    End Sub


    Public Sub DoReadNewsCommerceINIINf()

        Dim sFile As String
        Dim sSection As String

        sFile = G_MyPath & "\" & C_NEWSCOMMERCE_INIFILE
        sSection = "INF"

        ' The current value is passed as the third argument, so the compiled-in defaults of this
        ' module are what get supplied for these keys.
        G_NEWSCOMMERCE_URL = KSPDoGetIniString(sSection, "URL", G_NEWSCOMMERCE_URL, sFile)
        G_NEWSCOMMERCE_DLWorkFile = KSPDoGetIniString(sSection, "DOWNLOADFILE", G_NEWSCOMMERCE_DLWorkFile, sFile)

    End Sub


    Public Sub DoSaveNewsCommerceINIINf()

        Dim sFile As String
        Dim sSection As String

        sFile = G_MyPath & "\" & C_NEWSCOMMERCE_INIFILE
        sSection = "INF"

        KSPDoSetIniString(sSection, "URL", G_NEWSCOMMERCE_URL, sFile)
        KSPDoSetIniString(sSection, "DOWNLOADFILE", G_NEWSCOMMERCE_DLWorkFile, sFile)

    End Sub


    ''' <summary>
    ''' Both readers open the same file and each repeats the title check, so news and commerce are
    ''' cleared and reloaded together.
    ''' </summary>
    Public Sub DoReadNewsCommerce()
        'ｾﾝﾀｰﾃｷｽﾄ読込み用
        DoReadNews()
        DoReadCommerce()
    End Sub

    Public Function DoCheckFileNewsCommerce(ByVal sFileWithoutPath As String) As Integer
    '   返り値        : 0      正常
    '                 : -1     MYTITLEがNEWSCOMMERCEではない

        Dim sFileName As String
        Dim sSection As String
        Dim sMyTitle As String

        sFileName = G_MyPath & "\" & sFileWithoutPath

        'SYSTEM
        sSection = "SYSTEM"
        ' The empty default means a missing file, section or key fails the comparison below, and
        ' the comparison is an exact string match.
        sMyTitle = KSPDoGetIniString(sSection, C_SYSTEM_MYTITLE_ITEM, "", sFileName)

        If sMyTitle <> C_SYSTEM_MYTITLE Then
            Return -1
        End If

        Return 0

    End Function
    Private Sub DoReadNews()
        Dim sFileName As String
        Dim iRtn As Integer
        Dim i As Integer
        Dim sKey As String
        Dim sSection As String

        sFileName = G_MyPath & "\" & GC_NEWSCOMMERCE_FILE

        ' The arrays and pointer are cleared before the title check, so a file with the wrong
        ' title leaves every entry empty rather than keeping old data.
        G_NewsPnt = 0

        'ﾃﾞｰﾀ配列初期化
        For i = 1 To GC_MaxNews
            G_News(i) = ""
        Next i

        iRtn = DoCheckFileNewsCommerce(GC_NEWSCOMMERCE_FILE)
        If iRtn <> 0 Then
            'MYTITLEが一致しない場合は終了
            Exit Sub
        End If

        sSection = "NEWS"

        For i = 1 To GC_MaxNews
            ' Keys are zero-padded to three digits, so i = 7 reads key N007 and i = 100 reads
            ' N100.
            sKey = "N" & i.ToString("000")
            G_News(i) = KSPDoGetIniString(sSection, sKey, "", sFileName)
        Next i

    End Sub

    Public Function DoGetCurrentNews() As String
        Dim i As Integer

        '次のﾎﾟｲﾝﾀまで移動(過去の情報をCUTする)
        For i = 1 To GC_MaxNews
            G_NewsPnt = G_NewsPnt + 1
            If G_NewsPnt > GC_MaxNews Then
                G_NewsPnt = 1
            End If

            If G_News(G_NewsPnt) <> "" Then
                Return G_News(G_NewsPnt)
            End If
        Next i

        ' Only reached when every slot is empty; the license result then chooses between the
        ' no-license message and the general title.
        If DoLicenseDOFUNCCHECK(GC_LICENSE_BUNRUI1, GC_LICENSE_NONMSGBOX) <> 0 Then
            Return GC_NOLICENSE_MSG
        End If

        Return G_TitleAll

    End Function


    Private Sub DoReadCommerce()
        Dim sFileName As String
        Dim iRtn As Integer
        Dim i As Integer
        Dim sKey As String
        Dim sSection As String

        sFileName = G_MyPath & "\" & GC_NEWSCOMMERCE_FILE

        G_CommercePnt = 0

        'ﾃﾞｰﾀ配列初期化
        For i = 1 To GC_MaxCommerce
            G_Commerce(i) = ""
        Next i

        iRtn = DoCheckFileNewsCommerce(GC_NEWSCOMMERCE_FILE)
        If iRtn <> 0 Then
            'MYTITLEが一致しない場合は終了
            Exit Sub
        End If

        sSection = "COMMERCE"

        For i = 1 To GC_MaxCommerce
            ' Uses the same layout as the news section, with keys C001 to C100 in the COMMERCE
            ' section.
            sKey = "C" & i.ToString("000")
            G_Commerce(i) = KSPDoGetIniString(sSection, sKey, "", sFileName)
        Next i

    End Sub

    Public Function DoGetCurrentCommerce() As String
        Dim i As Integer

        '次のﾎﾟｲﾝﾀまで移動(過去の情報をCUTする)
        For i = 1 To GC_MaxCommerce
            G_CommercePnt = G_CommercePnt + 1
            If G_CommercePnt > GC_MaxCommerce Then
                G_CommercePnt = 1
            End If

            If G_Commerce(G_CommercePnt) <> "" Then
                Return G_Commerce(G_CommercePnt)
            End If
        Next i

        ' Unlike the news rotation, an empty list gives an empty string here, with no fallback
        ' text.
        Return ""

    End Function

End Module
