Imports System.IO
Imports System.Text
Imports Xunit
Imports DoAsAdmin

Public Class KspIniTests
    ''' <summary>
    ''' The INI fixtures are written and read back in Shift_JIS, the encoding the library is
    ''' expected to use for Japanese values.
    ''' </summary>
    Private ReadOnly SJis As Encoding = Encoding.GetEncoding("shift_jis")

    <Fact>
    Public Sub ReadsByGetPrivateProfileStringRules()
        Dim f As String = Path.Combine(NewTempDir(), "A.INI")
        ' Two sections both hold a Title key, so the read must find the one under [Mail]; the
        ' spaces around its '=' must not end up in the value.
        File.WriteAllText(f, "[Other]" & vbCrLf & "Title=x" & vbCrLf & "[Mail]" & vbCrLf & "Title = 警報です" & vbCrLf & "Empty=" & vbCrLf, SJis)
        ' Section and key names match regardless of case: MAIL and title still find [Mail] Title.
        Assert.Equal("警報です", KSPBAS1.KSPDoGetIniString("MAIL", "title", "d", f))
        ' A key that is present but empty gives an empty string, not the default; a missing key or
        ' a missing file gives the default.
        Assert.Equal("", KSPBAS1.KSPDoGetIniString("Mail", "Empty", "d", f))
        Assert.Equal("d", KSPBAS1.KSPDoGetIniString("Mail", "Missing", "d", f))
        Assert.Equal("d", KSPBAS1.KSPDoGetIniString("Mail", "Title", "d", f & ".none"))
        ' With a Nothing default, the second variant returns an empty string for a missing key.
        Assert.Equal("", KSPBAS1.KSPDoGetIniString2("Mail", "Missing", Nothing, f))
    End Sub

    <Fact>
    Public Sub WritesKeysAndKeepsOtherLines()
        ' The sub folder does not exist yet, so the first write has to create it.
        Dim f As String = Path.Combine(NewTempDir(), "sub", "B.INI")
        KSPBAS1.KSPDoSetIniString("S1", "K1", "値1", f)
        ' The appended comment and [S2] section sit after [S1], so later writes must edit the
        ' middle of the file.
        File.AppendAllText(f, "; note" & vbCrLf & "[S2]" & vbCrLf & "K=2" & vbCrLf, SJis)
        ' Lower-case names update the existing [S1] K1 line in place, and the expected text shows
        ' the key spelled as in this call.
        KSPBAS1.KSPDoSetIniString("s1", "k1", "", f)
        ' A new key goes at the end of its section: after the comment line and before [S2].
        KSPBAS1.KSPDoSetIniString("S1", "K2", "v2", f)
        ' A new section is appended at the end of the file; the trailing empty element shows the
        ' file ends with CRLF.
        KSPBAS1.KSPDoSetIniString("S3", "K3", "v3", f)
        Assert.Equal({"[S1]", "k1=", "; note", "K2=v2", "[S2]", "K=2", "[S3]", "K3=v3", ""},
                     File.ReadAllText(f, SJis).Split({vbCrLf}, StringSplitOptions.None))
        KSPBAS1.KSPDoSetIniString("S2", "K", "新", f)
        Assert.Equal("新", KSPBAS1.KSPDoGetIniString("S2", "K", "", f))
        Assert.Equal("v3", KSPBAS1.KSPDoGetIniString("S3", "K3", "", f))
    End Sub
End Class

Public Class KspTextTests
    <Fact>
    Public Sub GetFieldWalksTheCommaFields()
        ' pos is 1-based and passed by reference: reading "1" moves it past the comma to 3, the
        ' empty field moves it to 4, "abc" to 8, and after that both calls give an empty string.
        Dim pos As Integer = 1
        Dim s As String = "1,,abc,"
        Assert.Equal("1", KSPBAS1.KspGetField(pos, s))
        Assert.Equal(3, pos)
        Assert.Equal("", KSPBAS1.KspGetField(pos, s))
        Assert.Equal("abc", KSPBAS1.KSPGetField(pos, s))
        Assert.Equal("", KSPBAS1.KspGetField(pos, s))
        Assert.Equal("", KSPBAS1.KspGetField(pos, s))
        pos = 1
        ' Text without any comma comes back whole.
        Assert.Equal("tail", KSPBAS1.KspGetField(pos, "tail"))
    End Sub

    <Fact>
    Public Sub MakeFullpathForCheckInput()
        Dim app As String = KSPBAS1.KSPMyAppDir()
        ' Empty input stays empty, and absolute Windows, UNC and Unix paths are returned
        ' unchanged; only a bare file name such as a.exe gets the app folder and a backslash in
        ' front.
        Assert.Equal("", KSPBAS1.KSPMakeFullpath_ForCheckInput(""))
        Assert.Equal("C:\x\a.exe", KSPBAS1.KSPMakeFullpath_ForCheckInput("C:\x\a.exe"))
        Assert.Equal("\\srv\a.exe", KSPBAS1.KSPMakeFullpath_ForCheckInput("\\srv\a.exe"))
        Assert.Equal("/usr/bin/a", KSPBAS1.KSPMakeFullpath_ForCheckInput("/usr/bin/a"))
        Assert.Equal(app & "\a.exe", KSPBAS1.KSPMakeFullpath_ForCheckInput("a.exe"))
        ' SHUTDOWN is expected back unchanged, unlike a.exe.
        Assert.Equal("SHUTDOWN", KSPBAS1.KSPMakeFullpath_ForCheckInput("SHUTDOWN"))
        ' The app folder has no trailing slash, so adding "\a.exe" gives exactly one separator.
        Assert.False(app.EndsWith("/"))
    End Sub
End Class
