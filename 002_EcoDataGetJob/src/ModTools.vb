' Shared helpers for a Windows Forms program. A group of KeyPress filters each returns the typed
' character to accept it or NullChar to reject it, and all but the full-width filter let
' Backspace, Ctrl+C and Ctrl+V through. String helpers reformat year-month, date and time text and
' cut Shift-JIS text by byte position. The two OleDb helpers open and dispose their own connection
' on each call and report failure as -1 (open failed) or -2 (statement failed). Other helpers
' detect a second running instance, parse "R,G,B" text into a Color, and recursively clear or
' whiten text boxes inside panels and group boxes.
Option Strict On

Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Text

Module ModTools
    ' メッセージ 
    Public Const cstrMsgNoData As String = "該当データがありません"
    Public Const cstrMsgRegisted As String = "既に登録済みです"
    Public Const cstrMsgExecReg As String = "登録を実行します。よろしいですか？"
    Public Const cstrMsgExecMod As String = "修正を実行します。よろしいですか？"
    Public Const cstrMsgExecDel As String = "削除を実行します。よろしいですか？"
    ''' <summary>
    ''' One message built from two literals joined at compile time, so it is still a constant.
    ''' </summary>
    Public Const cstrMsgEdited As String = "データが他のプログラムによって変更されています。" & _
                                            "再度検索し直してください"
    Public Const cstrMsgExecuted As String = "実行しました"

    ''' <summary>
    ''' Separate texts for a failed connection and a failed statement, the same two cases that
    ''' fncGetCount and fncExecSql report as -1 and -2.
    ''' </summary>
    Public Const cstrMsgErrDbOpen As String = "ＤＢ接続エラーが発生しました"
    Public Const cstrMsgErrDbAccess As String = "ＤＢエラーが発生しました"

    ' 入力チェック
    ''' --------------------------------------------
    ''' <summary>
    ''' 数字入力チェック、
    ''' </summary>
    ''' <param name="c"></param>
    ''' <returns></returns>
    ''' <remarks>Sub KeyPressで入力チェックを行う</remarks>
    ''' --------------------------------------------
    Public Function fncCheckChrInt(ByVal c As Char) As Char

        ' Select Case takes the first matching branch, and anything that matches none falls
        ' through to NullChar at the end.
        Select Case c
            Case "0"c To "9"c
                Return c
            Case ControlChars.Back
                Return c
            ' ChrW(3) and ChrW(22) are the control characters produced by Ctrl+C and Ctrl+V, so
            ' copy and paste keystrokes pass; the pasted text itself is not filtered here.
            Case ChrW(3), ChrW(22)
                Return c
        End Select

        Return ControlChars.NullChar

    End Function

    ''' --------------------------------------------
    ''' <summary>
    ''' ToolTipTextの各項目の先頭にある数字以外の
    ''' 入力を受け付けない
    ''' </summary>
    ''' <param name="c"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' --------------------------------------------
    Public Function fncCheckChrToolTipText(ByVal c As Char, _
                                           ByVal pstrToolTipText As String) As Char
        Select Case c
            Case "0"c To "9"c
                'スペースでSplitした文字列が対象文字から始まっていれば入力可
                Dim strSplt() As String = pstrToolTipText.Replace("　", " ").Split(CChar(" "))

                For i As Integer = 0 To strSplt.Length - 1
                    ' The length test skips empty items left by consecutive spaces, and only the
                    ' first character of each item is compared, so a code such as "12" only allows
                    ' its leading 1.
                    If strSplt(i).Length > 0 AndAlso
                        strSplt(i).Substring(0, 1) = c.ToString Then
                        Return c
                    End If
                Next
                ' A digit that starts no item is rejected; non-digits other than Backspace, copy
                ' and paste fall through to the rejection at the end.
                Return ControlChars.NullChar

            Case ControlChars.Back
                Return c
            Case ChrW(3), ChrW(22)
                Return c
        End Select

        Return ControlChars.NullChar

    End Function


    ''' --------------------------------------------
    ''' <summary>
    ''' 実数入力チェック
    ''' </summary>
    ''' <param name="c"></param>
    ''' <returns></returns>
    ''' <remarks>Sub KeyPressで入力チェックを行う</remarks>
    ''' --------------------------------------------
    Public Function fncCheckChrSng(ByVal c As Char) As Char

        Select Case c
            Case "0"c To "9"c
                Return c
            ' Each keystroke is checked alone, so the number and position of periods are not
            ' checked here, and a minus sign is not accepted.
            Case "."c
                Return c
            Case ControlChars.Back
                Return c
            Case ChrW(3), ChrW(22)
                Return c
        End Select

        Return ControlChars.NullChar

    End Function

    ''' --------------------------------------------
    ''' <summary>
    ''' 日付入力チェック
    ''' </summary>
    ''' <param name="c"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' --------------------------------------------
    Public Function fncCheckChrDay(ByVal c As Char) As Char
        Select Case c
            Case "0"c To "9"c
                Return c
            ' The slash separator is allowed so dates such as 2024/03/15 can be typed.
            Case "/"c
                Return c
            Case ControlChars.Back
                Return c
            Case ChrW(3), ChrW(22)
                Return c
        End Select

        Return ControlChars.NullChar

    End Function

    ' **************************************************
    ' *  半角のみ入力
    ' **************************************************
    Public Function fncCheckChrHankaku(ByVal c As Char) As Char
        Select Case c

            Case "0"c To "9"c
                Return c

                ' 特殊文字は入力から除外
            Case """"c, "&"c, "'"c, "<"c, ">"c, "?"c
                Return ControlChars.NullChar

            ' Covers printable ASCII from space (0x20) through tilde (0x7E), minus the symbols
            ' above.
            Case " "c To "~"c     ' SPACE から ~ . 半角でよく使われる文字
                Return c
            ' The half-width katakana range from ｦ to ﾟ plus the three listed half-width
            ' punctuation marks.
            Case "ｦ"c To "ﾟ"c, "｡"c, "｢"c, "｣"c     ' 半角カナ記号
                Return c

            Case ControlChars.Back         ' バックスペース
                Return c
            Case ChrW(3), ChrW(22)         ' コピー、貼り付けは許可
                Return c
        End Select

        Return ControlChars.NullChar

    End Function

    ' **************************************************
    ' *   全角入力の入力チェック
    ' *   hankaku=false の時に利用
    ' **************************************************
    Public Function fncCheckChrZenkaku(ByVal c As Char) As Char
        ' Unlike the other filters this one accepts by default: only the six symbols and Enter
        ' (Cr) are rejected, and every other character, half-width ones included, passes.
        Select Case c
            Case """"c, "&"c, "'"c, "<"c, ">"c, "?"c
                Return ControlChars.NullChar
            Case ControlChars.Cr
                Return ControlChars.NullChar
        End Select

        Return c

    End Function

    ''' --------------------------------------------
    ''' <summary>
    ''' 年月編集
    ''' </summary>
    ''' <param name="pstrG"></param>
    ''' <param name="pstrYY"></param>
    ''' <param name="pstrMM"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' --------------------------------------------
    Public Function fncToYYYYMM(ByVal pstrG As String, _
                                ByVal pstrYY As String, _
                                ByVal pstrMM As String) As String
        Dim strMM As String
        Dim dtx As System.DateTime
        Dim strwk As String

        ' Builds text such as "20" & "24" & "/" & "4" & "/01" = "2024/4/01", which CDate parses
        ' and ToString turns into "202404".
        strwk = pstrG & pstrYY & "/" & pstrMM & "/01"

        ' An unparsable combination, such as month 13, gives an empty string instead of an
        ' exception.
        Try
            dtx = CDate(strwk)
            strMM = dtx.ToString("yyyyMM")
        Catch ex As Exception
            strMM = ""
        End Try
        Return strMM
    End Function
    ''' --------------------------------------------
    ''' <summary>
    ''' ｙｙｙｙｍｍｄｄ形式からｙｙ/mm/ddに変換、text用
    ''' </summary>
    ''' <param name="pstrYYYYMMDD"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' --------------------------------------------
    Public Function fncToDateYMD(ByVal pstrYYYYMMDD As String) As String
        ' Padding with eight spaces keeps Substring from throwing on short input: "20240315" gives
        ' "24/03/15", "2024" gives "24/  /  ", and "" gives "  /  /  "; the first two digits are
        ' always dropped.
        Dim strYYYYMMDD As String = pstrYYYYMMDD & Space(8)

        Return strYYYYMMDD.Substring(2, 2) & "/" & _
                strYYYYMMDD.Substring(4, 2) & "/" & _
                strYYYYMMDD.Substring(6, 2)

    End Function

    ''' --------------------------------------------
    ''' <summary>
    ''' hhmmss形式からhh:mm:ssに変換、text用
    ''' </summary>
    ''' <param name="pstrHHMMSS"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' --------------------------------------------
    Public Function fncToDateHMS(ByVal pstrHHMMSS As String) As String
        ' Same padding idea with six spaces: "093015" gives "09:30:15" and "" gives "  :  :  ".
        Dim strHHMMSS As String = pstrHHMMSS & Space(6)

        Return strHHMMSS.Substring(0, 2) & ":" & _
                strHHMMSS.Substring(2, 2) & ":" & _
                strHHMMSS.Substring(4, 2)

    End Function

    ''' --------------------------------------------
    ''' <summary>
    ''' バイト指定で文字列抽出
    ''' </summary>
    ''' <param name="pstrData"></param>
    ''' <param name="pintStart"></param>
    ''' <param name="pintLength"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' --------------------------------------------
    Public Function fncSubstrB(ByVal pstrData As String, ByVal pintStart As Integer, ByVal pintLength As Integer) As String
        Dim bytData As Byte()
        Dim enc As Encoding

        Try
            ' pintStart is a 1-based byte position; padding with pintStart-1+pintLength
            ' single-byte spaces makes sure the requested byte range exists, e.g. "ABあ" with start
            ' 3, length 2 takes the two bytes of あ and returns "あ".
            Dim strData As String = pstrData & StrDup(pintStart - 1 + pintLength, " ")

            enc = Encoding.GetEncoding("shift-jis")

            bytData = enc.GetBytes(strData)

            Return enc.GetString(bytData, pintStart - 1, pintLength)
        Catch ex As Exception
            Return ""
        End Try

    End Function


    ''' --------------------------------------------
    ''' <summary>
    ''' select count処理
    ''' </summary>
    ''' <param name="pstrSql"></param>
    ''' <returns>-1:Db接続失敗、-2:SQL実行失敗</returns>
    ''' <remarks>排他処理はやっていない</remarks>
    ''' --------------------------------------------
    Public Function fncGetCount(ByVal pstrSql As String, _
                                ByVal Connection As String) As Integer

        ' Each call uses its own connection, so nothing is shared between calls and no locking is
        ' done.
        Dim Cn As New OleDbConnection
        Dim Cm As New OleDbCommand
        Dim intRecCnt As Integer = 0

        Try

            ' A failed open returns -1 before any command runs; the outer Finally still disposes
            ' both objects.
            Try
                Cn.ConnectionString = Connection
                Cn.Open()
            Catch ex As Exception
                Return -1
            End Try

            Try
                Cm.Connection = Cn
                Cm.CommandText = pstrSql
                ' Long-running counts are allowed up to 600 seconds before the command times out.
                Cm.CommandTimeout = 600
                ' ExecuteScalar yields the first column of the first row, e.g. 42 for "SELECT
                ' COUNT(*) ..." over 42 rows; a DBNull value makes CInt throw, which becomes -2.
                intRecCnt = CInt(Cm.ExecuteScalar)
                Return intRecCnt
            Catch ex As Exception
                Return -2
            Finally
                Cn.Close()
            End Try

        Finally
            Cm.Dispose()
            Cn.Dispose()
        End Try

    End Function

    ''' --------------------------------------------
    ''' <summary>
    ''' 実行処理処理
    ''' </summary>
    ''' <param name="pstrSql"></param>
    '''  <returns>-1:Db接続失敗、-2:SQL実行失敗</returns>
    ''' <remarks>排他処理はやっていない</remarks>
    ''' --------------------------------------------
    Public Function fncExecSql(ByVal pstrSql As String, _
                               ByVal Connection As String) As Integer

        ' Same open, run, close and dispose pattern and the same -1/-2 codes as fncGetCount.
        Dim Cn As New OleDbConnection
        Dim Cm As New OleDbCommand
        Dim intRecCnt As Integer = 0

        Try

            Try
                Cn.ConnectionString = Connection
                Cn.Open()
            Catch ex As Exception
                Return -1
            End Try

            Try
                Cm.Connection = Cn
                Cm.CommandText = pstrSql
                Cm.CommandTimeout = 600
                ' The result is the number of affected rows, e.g. 3 for an UPDATE that changes
                ' three rows; no transaction wraps the statement.
                intRecCnt = Cm.ExecuteNonQuery
                Return intRecCnt
            Catch ex As Exception
                Return -2
            Finally
                Cn.Close()
            End Try

        Finally
            Cm.Dispose()
            Cn.Dispose()
        End Try

    End Function

    ''' --------------------------------------------
    ''' <summary>
    ''' 二重起動チェック用
    ''' </summary>
    ''' <returns>False:二重起動でない</returns>
    ''' <remarks></remarks>
    ''' --------------------------------------------
    Public Function fncPrevInstance() As Boolean

        ' If the process lookup throws, the empty Catch lets the function end without a Return, so
        ' it yields False.
        Try

            ' The list includes the current process, so with one instance the array has one
            ' element and UBound is 0 (False); a second instance makes UBound 1 (True).
            If UBound(System.Diagnostics.Process.GetProcessesByName( _
                          System.Diagnostics.Process.GetCurrentProcess.ProcessName)) > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception

        End Try

    End Function


    ''' --------------------------------------------
    ''' <summary>
    ''' RGB値を文字列で持っていた場合に、Color型で返す。
    ''' </summary>
    ''' <param name="pstrRGB">R,G,B</param>
    ''' <returns>Color</returns>
    ''' <remarks></remarks>
    ''' --------------------------------------------
    Public Function fncGetColorFromText(ByVal pstrRGB As String) As System.Drawing.Color
        Dim strRGB() As String
        Try

            ' "255,128,0" gives an opaque Color.FromArgb(255,128,0); extra parts are ignored,
            ' while fewer than three parts, non-numeric parts or values above 255 throw and give
            ' Black.
            strRGB = pstrRGB.Split(CChar(","))

            Return System.Drawing.Color.FromArgb(CInt(strRGB(0)), _
                                                 CInt(strRGB(1)), _
                                                 CInt(strRGB(2)))

        Catch ex As Exception
            Return System.Drawing.Color.Black
        End Try

    End Function

    ''' --------------------------------------------
    ''' <summary>
    ''' ｆｏｒｍ上の全テキスト消去
    ''' </summary>
    ''' <param name="ctrl"></param>
    ''' <remarks></remarks>
    ''' --------------------------------------------
    Public Sub subClearAllTextBox(ByVal ctrl As Control)
        ' Only direct children are looked at; the routine recurses only into controls whose type
        ' name contains Panel or GroupBox, and other containers are not entered.
        For Each Ctrls As Control In ctrl.Controls
            ' Matching is by substring of the full type name, so TextBox, MaskedTextBox and
            ' RichTextBox all match, and the cast relies on each of them deriving from
            ' TextBoxBase.
            If Ctrls.GetType.ToString.IndexOf("TextBox") >= 0 Then
                DirectCast(Ctrls, TextBoxBase).Text = ""
            End If
            If Ctrls.GetType.ToString.IndexOf("Panel") >= 0 Then
                subClearAllTextBox(Ctrls)
            End If
            If Ctrls.GetType.ToString.IndexOf("GroupBox") >= 0 Then
                subClearAllTextBox(Ctrls)
            End If
        Next
    End Sub

    ''' --------------------------------------------
    ''' <summary>
    ''' ｆｏｒｍ上のテキストボックス背景を白に
    ''' </summary>
    ''' <param name="ctrl"></param>
    ''' <remarks></remarks>
    ''' --------------------------------------------
    Public Sub subWhiteAllTextBox(ByVal ctrl As Control)
        ' Same traversal and type-name matching as subClearAllTextBox, but it sets the background
        ' to white instead of clearing the text.
        For Each Ctrls As Control In ctrl.Controls
            If Ctrls.GetType.ToString.IndexOf("TextBox") >= 0 Then
                DirectCast(Ctrls, TextBoxBase).BackColor = System.Drawing.Color.White
            End If
            If Ctrls.GetType.ToString.IndexOf("Panel") >= 0 Then
                subWhiteAllTextBox(Ctrls)
            End If
            If Ctrls.GetType.ToString.IndexOf("GroupBox") >= 0 Then
                subWhiteAllTextBox(Ctrls)
            End If
        Next
    End Sub

End Module
