Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Text

''' <summary>
''' Common helpers of the suite: the program folder, INI files (Shift-JIS, GetPrivateProfileString
''' rules), comma fields, paths, dates and form placement.
''' </summary>
Module KSPBAS1
    ''' <summary>
    ''' These are the key characters KeyPress delivers for Ctrl+C and Ctrl+V.
    ''' </summary>
    Public Const vbCopy As Char = ChrW(3)
    Public Const vbPaste As Char = ChrW(22)

    ''' <summary>
    ''' Every INI read and write here uses Shift-JIS.
    ''' </summary>
    Private ReadOnly Loc_IniEncoding As Encoding = Encoding.GetEncoding("shift_jis")

    ''' <summary>The program's folder, without a trailing separator.</summary>
    Public Function KSPMyAppDir() As String
        ' BaseDirectory normally ends in a separator; trimming it lets callers add "\" and a name
        ' without doubling it.
        Return AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c)
    End Function

    ''' <summary>
    ''' Returns Nothing for a missing file. Otherwise CRs are removed and the text is split on LF,
    ''' so a file that ends in a newline yields a final empty line.
    ''' </summary>
    Private Function DoReadIniLines(ByVal sFile As String) As List(Of String)
        If File.Exists(sFile) = False Then
            Return Nothing
        End If
        Return New List(Of String)(File.ReadAllText(sFile, Loc_IniEncoding).Replace(vbCr, "").Split(ChrW(10)))
    End Function

    ''' <summary>Index of the line that opens the section, or -1.</summary>
    Private Function DoFindIniSection(ByVal lines As List(Of String), ByVal sSection As String) As Integer
        For i As Integer = 0 To lines.Count - 1
            Dim s As String = lines(i).Trim()
            ' The match ignores case and the spaces inside the brackets, so "[ param ]" matches
            ' "PARAM". The first matching section wins.
            If s.StartsWith("[") AndAlso s.EndsWith("]") AndAlso
               String.Compare(s.Substring(1, s.Length - 2).Trim(), sSection.Trim(), True) = 0 Then
                Return i
            End If
        Next
        Return -1
    End Function

    ''' <summary>Index of the key's line inside the section that starts at iSect, or -1.</summary>
    Private Function DoFindIniKey(ByVal lines As List(Of String), ByVal iSect As Integer, ByVal sKey As String) As Integer
        ' The scan stops at the next line starting with "[", so a key in a later section is never
        ' found. Lines with no "=" or with "=" first (p = 0) are skipped, and of duplicate keys
        ' the first wins.
        For i As Integer = iSect + 1 To lines.Count - 1
            Dim s As String = lines(i).Trim()
            If s.StartsWith("[") Then
                Exit For
            End If
            Dim p As Integer = s.IndexOf("="c)
            If p > 0 AndAlso String.Compare(s.Substring(0, p).Trim(), sKey.Trim(), True) = 0 Then
                Return i
            End If
        Next
        Return -1
    End Function

    Public Function KSPDoGetIniString(ByVal sSection As String, ByVal sKey As String, ByVal sDefault As String, ByVal sFile As String) As String
        ' A Nothing default becomes "". A missing file, section or key returns the default
        ' unchanged.
        Dim sRet As String = If(sDefault, "")
        Dim lines As List(Of String) = DoReadIniLines(sFile)
        If lines IsNot Nothing Then
            Dim iSect As Integer = DoFindIniSection(lines, sSection)
            If iSect >= 0 Then
                Dim iKey As Integer = DoFindIniKey(lines, iSect, sKey)
                If iKey >= 0 Then
                    Dim s As String = lines(iKey)
                    ' The value is everything after the first "=", trimmed: "TimeOut = 30" gives
                    ' "30", and "A=b=c" gives "b=c".
                    sRet = s.Substring(s.IndexOf("="c) + 1).Trim()
                End If
            End If
        End If
        Return sRet
    End Function

    Public Function KSPDoGetIniString2(ByVal sSection As String, ByVal sKey As String, ByVal sDefault As String, ByVal sFile As String) As String
        Return KSPDoGetIniString(sSection, sKey, sDefault, sFile)
    End Function

    ''' <summary>
    ''' The whole file is read, changed and written back. A new file first gets its folders created.
    ''' An existing key is replaced in place, and a missing section is appended at the end with the
    ''' key.
    ''' </summary>
    Public Sub KSPDoSetIniString(ByVal sSection As String, ByVal sKey As String, ByVal sValue As String, ByVal sFile As String)
        Dim lines As List(Of String) = DoReadIniLines(sFile)
        If lines Is Nothing Then
            lines = New List(Of String)
            KSPDoMakeCascadeDir2MakeFile2(sFile)
        End If
        ' Without dropping this empty line left by the final newline, every save would add one
        ' more blank line before the newline written at the end.
        If lines.Count > 0 AndAlso lines(lines.Count - 1) = "" Then
            lines.RemoveAt(lines.Count - 1)
        End If
        Dim sLine As String = sKey & "=" & sValue
        Dim iSect As Integer = DoFindIniSection(lines, sSection)
        If iSect < 0 Then
            lines.Add("[" & sSection & "]")
            lines.Add(sLine)
        Else
            Dim iKey As Integer = DoFindIniKey(lines, iSect, sKey)
            If iKey >= 0 Then
                lines(iKey) = sLine
            Else
                ' After the section's last non-empty line.
                Dim iLast As Integer = iSect
                ' Blank lines after the section's last entry are passed over. For "[A]", "x=1",
                ' "", "[B]", iLast is 1 and the key goes in at 2, keeping the blank line before
                ' "[B]".
                For i As Integer = iSect + 1 To lines.Count - 1
                    If lines(i).Trim().StartsWith("[") Then
                        Exit For
                    End If
                    If lines(i).Trim() <> "" Then
                        iLast = i
                    End If
                Next
                lines.Insert(iLast + 1, sLine)
            End If
        End If
        ' The file is always written with CRLF line ends and a final CRLF, whatever it used
        ' before.
        File.WriteAllText(sFile, String.Join(vbCrLf, lines) & vbCrLf, Loc_IniEncoding)
    End Sub

    ''' <summary>
    ''' The comma field that starts at iPos (1-based); iPos moves past the comma. "" past the end.
    ''' </summary>
    Public Function KspGetField(ByRef iPos As Integer, ByVal sText As String) As String
        ' Out of range or Nothing gives "" and moves iPos past the end (1 for Nothing), so a loop
        ' that runs while iPos <= length stops.
        If sText Is Nothing OrElse iPos < 1 OrElse iPos > sText.Length Then
            iPos = If(sText Is Nothing, 1, sText.Length + 1)
            Return ""
        End If
        ' For "AB,CD" from iPos 1: the comma is at 2, "AB" is returned and iPos becomes 4. Next,
        ' no comma is left, "CD" is returned and iPos becomes 6. "A,,B" yields an empty middle
        ' field.
        Dim p As Integer = sText.IndexOf(","c, iPos - 1)
        Dim sRet As String
        If p < 0 Then
            sRet = sText.Substring(iPos - 1)
            iPos = sText.Length + 1
        Else
            sRet = sText.Substring(iPos - 1, p - iPos + 1)
            iPos = p + 2
        End If
        Return sRet
    End Function

    ''' <summary>
    ''' "" for an empty name, a rooted name (drive, UNC or "/") as it is, else the name in the
    ''' program's folder. SHUTDOWN and REBOOT stay words.
    ''' </summary>
    Public Function KSPMakeFullpath(ByVal sName As String) As String
        If sName Is Nothing OrElse sName.Trim() = "" Then
            Return ""
        End If
        Dim s As String = sName.Trim()
        ' The words are matched ignoring case and returned trimmed as typed, not as paths.
        If s.ToUpper() = "SHUTDOWN" OrElse s.ToUpper() = "REBOOT" Then
            Return s
        End If
        ' A name counts as rooted when its second character is ":" or it starts with "\\" or "/".
        ' A name that starts with a single "\" is not rooted and gets the program folder in front.
        If (s.Length >= 2 AndAlso s.Substring(1, 1) = ":") OrElse s.StartsWith("\\") OrElse s.StartsWith("/") Then
            Return s
        End If
        Return KSPMyAppDir() & "\" & s
    End Function

    Public Function KSPMakeFullpath_ForCheckInput(ByVal sName As String) As String
        Return KSPMakeFullpath(sName)
    End Function

    ''' <summary>0 when the file exists, -1 otherwise.</summary>
    Public Function KSPFileIsExist(ByVal sFile As String) As Integer
        ' An empty name returns -1 without touching the disk.
        If sFile <> "" AndAlso File.Exists(sFile) Then
            Return 0
        End If
        Return -1
    End Function

    Public Function KSPToday2() As String
        ' Invariant culture keeps digits and the calendar fixed whatever the user's settings.
        Return Now.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture)
    End Function

    Public Function KSPToday3() As String
        ' The escaped "\/" writes a literal "/" rather than the culture's date separator.
        Return Now.ToString("yyyy\/MM\/dd", Globalization.CultureInfo.InvariantCulture)
    End Function

    Public Function KSPTime2() As String
        Return Now.ToString("HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>Centres the form on the working area.</summary>
    Public Sub KSPCenterForm(ByVal Fm As System.Windows.Forms.Form)
        ' The primary screen's working area is used, which leaves out the taskbar. A form larger
        ' than the area gets a negative offset.
        Dim rc As System.Drawing.Rectangle = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea
        ' A Manual start position keeps the form's later showing from overriding the Left and Top
        ' set here.
        Fm.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Fm.Left = rc.Left + (rc.Width - Fm.Width) \ 2
        Fm.Top = rc.Top + (rc.Height - Fm.Height) \ 2
    End Sub

    Public Sub KSPFormModeless(ByVal Fm As System.Windows.Forms.Form)
        Fm.Show()
    End Sub

    ''' <summary>Waits iMs milliseconds while the form messages are handled.</summary>
    Public Sub KSPSleep(ByVal iMs As Integer)
        ' Messages are pumped during the wait, so other event handlers can run before this
        ' returns. A wait of 0 or less returns at once.
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do While sw.ElapsedMilliseconds < iMs
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(1)
        Loop
    End Sub

    Public Sub KSPSetCurrentDirToMyAppDir()
        KSpSetCurrentDir(KSPMyAppDir())
    End Sub

    Public Function KSPGetCurrentDir() As String
        Return Directory.GetCurrentDirectory()
    End Function

    Public Sub KSpSetCurrentDir(ByVal sDir As String)
        Directory.SetCurrentDirectory(sDir)
    End Sub

    ''' <summary>Creates the folders above the file; 0 when they exist.</summary>
    Public Function KSPDoMakeCascadeDir2MakeFile2(ByVal sFullPath As String) As Integer
        Try
            ' Backslashes become the system separator so GetDirectoryName splits correctly. A bare
            ' file name gives "" and nothing is created. CreateDirectory makes every missing level
            ' and does not fail on existing ones, and any exception (Nothing included) gives -1.
            Dim sDir As String = Path.GetDirectoryName(sFullPath.Replace("\", Path.DirectorySeparatorChar))
            If sDir <> "" Then
                Directory.CreateDirectory(sDir)
            End If
            Return 0
        Catch ex As Exception
            Return -1
        End Try
    End Function
End Module
