Option Strict Off
Option Explicit On

''' <summary>
''' STAND-IN for the maker's licence cipher, which is not part of the suite. KSPDoCryptHex gives the
''' hex of the text's Shift-JIS bytes; KSPDoDeCryptHex always refuses (""), so no licence is ever
''' decoded and the programs run as the trial.
''' </summary>
Module KSPCryptHex
    Public Function KSPDoCryptHex(ByVal iMode As Integer, ByVal sText As String) As String
        Return BitConverter.ToString(System.Text.Encoding.GetEncoding("shift_jis").GetBytes(sText)).Replace("-", "")
    End Function

    Public Function KSPDoDeCryptHex(ByVal iMode As Integer, ByVal sHex As String) As String
        Return ""
    End Function
End Module
