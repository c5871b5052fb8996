''' <summary>
''' Holds up to ten mail/sound jobs in G_MailMusicJob, loaded from keys JOB01 to JOB10 of
''' MAILMUSICJOB.INI. Each line holds comma-separated addresses, title and sound file.
''' DoReadMailMusicJobInf clears and refills every slot. DoMailMusicJob runs one slot by mailing its
''' title and playing its sound file. DoSaveMailMusicJobInf1 writes one job back in the same layout,
''' and IsValidMailMusicJobData gates all three.
''' </summary>
Module ModMailMusicJob

#Region "■ 宣言（Private)"

    Private Const C_MAILMUSICJOBINF_FILE As String = "MAILMUSICJOB.INI"

#End Region

#Region "■ 宣言(Public)"
#Region "構造体"

    Structure T_MAILMUSICJOB
        ''' <summary>
        ''' -1 marks an empty or invalid slot; a valid slot holds its own number.
        ''' DoSaveMailMusicJobInf1 builds the key from it.
        ''' </summary>
        Dim intNo As Integer                        '-1=非登録、1～登録
        Dim strJOBMAILTITLE As String              '件名（ジョブタイトル)
        Dim strJOBWAVFILE As String                 'ミュージック
        Dim strSendTo1 As String
        Dim strSendTo2 As String
        Dim strSendTo3 As String
    End Structure

#End Region

#Region "変数"
    Public Const GC_MailMusicJobMax As Integer = 10

    Public G_MailMusicJobCount As Integer = 0
    ''' <summary>
    ''' The upper bound of 10 gives 11 elements. Every loop here runs 1 to 10, so element 0 is never
    ''' filled.
    ''' </summary>
    Public G_MailMusicJob(GC_MailMusicJobMax) As T_MAILMUSICJOB


#End Region

#End Region

#Region "関数"

    Public Sub DoMailMusicJob(ByVal intJobNo As Integer)

        Dim boolfileOK As Boolean
        Dim strMailTo As String
        Dim strKSPFile As String

        If intJobNo < 1 Or intJobNo > GC_MailMusicJobMax Then
            Exit Sub
        End If
        If IsValidMailMusicJobData(G_MailMusicJob(intJobNo)) < 0 Then
            Exit Sub
        End If
        With G_MailMusicJob(intJobNo)

            strMailTo = DoMakeMailTo(.strSendTo1, .strSendTo2, .strSendTo3)
            ' Mail and sound are independent: a job with only a sound file skips the mail.
            If .strJOBMAILTITLE <> "" And strMailTo <> "" Then
                Call DoSendTestMail2(strMailTo, .strJOBMAILTITLE)
            End If
            strKSPFile = KSPBAS1.KSPMakeFullpath(.strJOBWAVFILE)
            boolfileOK = False
            If KSPBAS1.KSPFileIsExist(strKSPFile) = 0 Then
                boolfileOK = True
            End If

            If strKSPFile <> "" And boolfileOK = True Then
                Call DoPlayWavOperation(strKSPFile)
            End If
        End With


    End Sub

    ''' <summary>
    ''' Returns -1 when title and sound file are both empty, or when a title is set but DoMakeMailTo
    ''' returns no address. A sound file with no addresses is valid.
    ''' </summary>
    Public Function IsValidMailMusicJobData(ByRef t As T_MAILMUSICJOB) As Integer
        '-----------------------------------------------------------------------
        ' タイトル
        '         : プロパティ内容の有効チェック
        '-----------------------------------------------------------------------
        Dim strMailTo As String

        If t.strJOBMAILTITLE = "" And t.strJOBWAVFILE = "" Then
            '更新対象（クリアするだけで)
            Return -1
        End If
        strMailTo = DoMakeMailTo(t.strSendTo1, t.strSendTo2, t.strSendTo3)

        If t.strJOBMAILTITLE <> "" And strMailTo = "" Then Return -1

        Return 0
    End Function


    Public Sub DoReadMailMusicJobInf()

        Dim strIniFile As String
        Dim co As Integer
        Dim strSec As String
        Dim strKey As String
        Dim strValue As String
        Dim intPos As Integer
        Dim intCnt As Integer

        strIniFile = G_MyPath & "\" & C_MAILMUSICJOBINF_FILE
        intCnt = 0
        ' Every slot is emptied first, so a job removed from the file is gone from memory too.
        For co = 1 To GC_MailMusicJobMax
            G_MailMusicJob(co) = New T_MAILMUSICJOB With {.intNo = -1, .strJOBMAILTITLE = "", .strJOBWAVFILE = "", .strSendTo1 = "", .strSendTo2 = "", .strSendTo3 = ""}
        Next
        '#1登録方式　JOB01＝****
        strSec = "MAILMUSICJOB"
        For co = 1 To GC_MailMusicJobMax
            strKey = "JOB" & Format(co, "00")
            strValue = KSPBAS1.KSPDoGetIniString(strSec, strKey, "", strIniFile)
            If strValue = "" Then
                Continue For
            Else
                intPos = 1
                With G_MailMusicJob(co)

                    ' The addresses are taken in turn through the shared position intPos, where
                    ' the title slice below starts.
                    .strSendTo1 = KSPBAS1.KspGetField(intPos, strValue)
                    .strSendTo2 = KSPBAS1.KspGetField(intPos, strValue)
                    .strSendTo3 = KSPBAS1.KspGetField(intPos, strValue)
                    ' The title may hold commas, so the sound file is what follows the last one.
                    Dim intLast As Integer = InStrRev(strValue, ",")
                    ' For example, if the text from intPos is 'Start, now,chime.wav', the title is
                    ' 'Start, now' and the file is 'chime.wav'. With no comma at or after intPos,
                    ' the title runs to the end and the file is empty.
                    If intLast < intPos Then intLast = Len(strValue) + 1
                    .strJOBMAILTITLE = Mid(strValue, intPos, intLast - intPos)
                    .strJOBWAVFILE = Mid(strValue, intLast + 1)
                    '正常データとする
                    If IsValidMailMusicJobData(G_MailMusicJob(co)) >= 0 Then
                        .intNo = co
                    End If
                End With
            End If
        Next

    End Sub

    ''' <summary>
    ''' intNo must already be the slot number, because the key is built from it. An invalid job
    ''' returns -1 and nothing is written, so this cannot blank an entry.
    ''' </summary>
    Public Function DoSaveMailMusicJobInf1(ByVal tMailMusicJob1 As T_MAILMUSICJOB) As Integer

        Dim intRet As Integer
        Dim strIniFile As String
        Dim strSec As String
        Dim strKey As String
        Dim strValue As String

        intRet = -1
        strIniFile = G_MyPath & "\" & C_MAILMUSICJOBINF_FILE

        If IsValidMailMusicJobData(tMailMusicJob1) < 0 Then
            Return intRet
        End If


        '#1登録方式　JOB01＝****
        strValue = tMailMusicJob1.strSendTo1 & "," & _
                   tMailMusicJob1.strSendTo2 & "," & _
                   tMailMusicJob1.strSendTo3 & "," & _
                   tMailMusicJob1.strJOBMAILTITLE & "," & _
                   tMailMusicJob1.strJOBWAVFILE
        ' A comma in the title reads back intact, because the reader splits the file off at the
        ' last comma.
        strKey = "JOB" & tMailMusicJob1.intNo.ToString("00")
        strSec = "MAILMUSICJOB"
        Call KSPBAS1.KSPDoSetIniString(strSec, strKey, strValue, strIniFile)

        Return 0

    End Function
    ''' <summary>
    ''' Counts only the slots marked valid, that is, those with intNo of 1 or more.
    ''' </summary>
    Public Function DoGetMailMusicJobCount() As Integer
        Dim co As Integer
        Dim intRet As Integer

        intRet = 0
        For co = 1 To GC_MailMusicJobMax
            If G_MailMusicJob(co).intNo >= 1 Then
                intRet = intRet + 1
            End If
        Next
        Return intRet
    End Function


#End Region

End Module
