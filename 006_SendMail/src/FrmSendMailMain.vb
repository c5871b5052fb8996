''' <summary>
''' Sends one mail message whose recipient, subject and body come from the command line, or from
''' test input when started without arguments. Load checks for a duplicate run and initializes the
''' mail settings. It then reads the arguments and ends the process after a single DoSendMail call.
''' One argument names an INI file whose SENDMAIL section supplies the values. Two arguments give
''' the recipient and a field string. Both parameter readers fill the shared Loc_SendTo, Loc_Subj
''' and Loc_Body fields, and DoSendMail then consumes them.
''' </summary>
Public Class FrmSendMailMain
    ''' <summary>
    ''' Set to 1 in Load and cleared on the first Activated, so the form is centered only once.
    ''' </summary>
    Private Loc_FirstTime As Integer

    Private Loc_SendTo As String
    Private Loc_Subj As String


    Private Const C_BODYCnt As Integer = 10
    ''' <summary>
    ''' Declares indexes 0 to 10; only 1 to C_BODYCnt are used.
    ''' </summary>
    Private Loc_BodySub(C_BODYCnt) As String
    Private Loc_Body As String


    Private Sub FrmSendMailMain_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If Loc_FirstTime = 0 Then
            Exit Sub
        End If
        Loc_FirstTime = 0


        KspCenterForm(Me)

        Exit Sub

    End Sub

    Private Sub FrmSendMailMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim iRet As Integer
        Dim iRep As Integer
        Dim sPar1 As String = ""
        Dim sPar2 As String = ""

        Me.Loc_FirstTime = 1

        ' 起動チェック
        iRet = KSPCheckDuplicateRun()
        ' A negative result terminates the whole process at once.
        If iRet < 0 Then
            End
            Exit Sub
        End If

        ' Both initializations must run before DoSendMail, because DoMailInit loads the sender and
        ' server settings.
        Call Init("SENDMAIL")
        Call ModMAILMAIN.DoMailInit()

        ' コマンドライン引数チェック;

        iRet = KSPGetCommandLine()
        ' With no arguments the form stays open for test sends through btnTest; otherwise Load
        ' always ends the process.
        If iRet < 1 Then
            Exit Sub
        End If

        Try
            If iRet < 1 Then
                GoTo DoGetPar
            End If

            ' KSD_Cmd is indexed from 1.
            If iRet > 0 Then sPar1 = KSD_Cmd(1)
            If iRet > 1 Then sPar2 = KSD_Cmd(2)
        Catch ex As Exception

        End Try


DoGetPar:
        ' 起動パラメータチェック
        iRep = DoGetParameter(iRet, sPar1, sPar2)
        ' A negative result ends without sending; argument counts other than 1 or 2 return -1.
        If iRep < 0 Then
            End
        End If

        ' The process ends after this one attempt, whatever iRep holds.
        iRep = DoSendMail(Me.Loc_SendTo, Me.Loc_Subj, Me.Loc_Body)

        End

    End Sub

    Private Sub btnTest_Click(sender As Object, e As EventArgs) Handles btnTest.Click
        ' Disabled during the send and re-enabled on every exit path.
        btnTest.Enabled = False

        Loc_SendTo = txtSendTo.Text.Trim
        Loc_Subj = txtSubject.Text.Trim
        Loc_Body = txtBody.Text.Trim

        ' An empty recipient or subject after trimming skips the send; the body may be empty.
        If Me.Loc_SendTo.Length < 1 Then
            btnTest.Enabled = True
            Exit Sub
        End If
        If Me.Loc_Subj.Length < 1 Then
            btnTest.Enabled = True
            Exit Sub
        End If

        Dim iRep As Integer
        iRep = DoSendMail(Me.Loc_SendTo, Me.Loc_Subj, Me.Loc_Body)

        btnTest.Enabled = True
    End Sub

    Private Function DoGetParameter(intParCnt As Integer, sPar1 As String, sPar2 As String) As Integer
        Dim iRet As Integer = 0


        Select Case intParCnt
            Case 1
                iRet = DoGetParameter1(intParCnt, sPar1, sPar2)
            Case 2
                iRet = DoGetParameter2(intParCnt, sPar1, sPar2)
            Case Else
                iRet = -1

        End Select

        Return iRet

    End Function
    ' パラメータにｉｎｉ指定の場合
    Private Function DoGetParameter1(intParCnt As Integer, sPar1 As String, sPar2 As String) As Integer
        Dim iRet As Integer = 0
        ' 拡張子をチェックする
        If KSPGetFileExt(sPar1) <> "INI" Then
            iRet = -1
        End If

        Call DoGetSENDPAR(sPar1)

        Return iRet

    End Function

    ' パラメータ指定の場合
    Private Function DoGetParameter2(intParCnt As Integer, sPar1 As String, sPar2 As String) As Integer
        Dim iRet As Integer = 0 ' リターン用
        Dim i As Integer        ' ｉｎｔ型
        Dim j As Integer        ' ｉｎｔ型
        Dim strA As String      ' 文字取得用

        i = 1
        ' Clears the body so the loop below appends to an empty string.
        Call DoClearPar()

        Loc_SendTo = sPar1
        Loc_Subj = KspGetField(i, sPar2)

        j = 1
        ' Runs C_BODYCnt (10) times; only the piece taken when j = 1 is appended without a
        ' preceding CRLF.
        Do
            strA = KspGetField(i, sPar2)
            If strA.Length > 0 Then
                If j = 1 Then
                    Loc_Body = Loc_Body & strA
                Else
                    Loc_Body = Loc_Body & vbCrLf & strA
                End If

            End If


            j = j + 1
        Loop Until j > C_BODYCnt


        ' Checked after the body is built; a -1 here makes Load end without sending.
        If Loc_SendTo.Length < 1 Then
            Return -1
        End If
        If Loc_Subj.Length < 1 Then
            Return -1
        End If

        Return iRet

    End Function

    ' ＩＮＩファイルより取得
    Private Sub DoGetSENDPAR(sFile As String)
        Dim sIniFile As String = ""    ' ｉｎｉファイル格納

        Dim i As Integer        ' ｉｎｔ型

        ' Cleared first, so the early exits below leave every value empty.
        Call DoClearPar()

        If sFile Is Nothing Then Exit Sub
        ' Names shorter than 5 characters are ignored: "a.ini" is read, but "x.in" is not.
        If sFile.Length < 5 Then Exit Sub

        ' A drive letter such as "C:" or a leading "/" marks a full path; any other name is taken
        ' relative to G_MyPath.
        If sFile.Substring(1, 1) = ":" Or sFile.StartsWith("/") Then
            sIniFile = sFile
        Else
            sIniFile = G_MyPath & "\" & sFile
        End If

        Const C_SECTION As String = "SENDMAIL"

        Loc_SendTo = KSPDoGetIniString(C_SECTION, "SENDTO", "", sIniFile)
        Loc_Subj = KSPDoGetIniString(C_SECTION, "SUBJECT", "", sIniFile)

        ' Keys are BODY01 to BODY10, so i = 3 reads "BODY03". Each non-empty line is appended
        ' after a CRLF, so the body starts with a line break.
        For i = 1 To C_BODYCnt
            Loc_BodySub(i) = KSPDoGetIniString(C_SECTION, "BODY" & i.ToString("00"), "", sIniFile)
            If Loc_BodySub(i).Length > 0 Then
                Loc_Body = Loc_Body & vbCrLf & Loc_BodySub(i)
            End If
        Next i

        Exit Sub

    End Sub

    ' 取得変数初期化
    Private Sub DoClearPar()
        Loc_SendTo = ""
        Loc_Subj = ""
        Loc_Body = ""

        Dim i As Integer

        ' Index 0 is never reset, matching the 1-based use elsewhere.
        For i = 1 To C_BODYCnt
            Loc_BodySub(i) = ""
        Next i

        Exit Sub

    End Sub

End Class
