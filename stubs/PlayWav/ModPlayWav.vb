Option Strict Off
Option Explicit On

''' <summary>
''' STAND-IN for the sound player that EcoDataGetJob starts (PlayWav "file" "volume"); there is no
''' sound device here. It checks that the file is a RIFF/WAVE file and writes one line saying what
''' it would play, to its output and to PLAYWAV.LOG beside it.
''' </summary>
Module ModPlayWav
    Function Main(ByVal args() As String) As Integer
        Dim sLine As String
        Dim iRet As Integer = 0
        Try
            Dim head(11) As Byte
            Using fs As New IO.FileStream(args(0), IO.FileMode.Open, IO.FileAccess.Read)
                fs.Read(head, 0, 12)
            End Using
            If Text.Encoding.ASCII.GetString(head, 0, 4) = "RIFF" And Text.Encoding.ASCII.GetString(head, 8, 4) = "WAVE" Then
                sLine = "PLAY " & args(0) & " VOLUME " & If(args.Length > 1, args(1), "")
            Else
                sLine = "NOT A WAVE FILE " & args(0)
                iRet = 1
            End If
        Catch ex As Exception
            sLine = "ERROR " & ex.Message
            iRet = 1
        End Try
        Console.WriteLine(sLine)
        IO.File.AppendAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PLAYWAV.LOG"), sLine & vbLf)
        Return iRet
    End Function
End Module
