Imports System.Text

''' <summary>
''' Turns the licence words into the registry's key names and values and back. Encrypt mixes each
''' UTF-8 byte with a running key and writes it as two hexadecimal digits, so its output holds
''' letters and digits only; Decrypt reverses it.
''' </summary>
Public Class Crypt
    Private Const KeyText As String = "NetWatchObtaZo"

    Public Function Encrypt(ByVal plain As String) As String
        Dim bytes() As Byte = Encoding.UTF8.GetBytes(plain)
        Dim sb As New StringBuilder
        For i As Integer = 0 To bytes.Length - 1
            sb.Append((bytes(i) Xor KeyByte(i)).ToString("X2"))
        Next
        Return sb.ToString()
    End Function

    Public Function Decrypt(ByVal cipher As String) As String
        Dim bytes(cipher.Length \ 2 - 1) As Byte
        For i As Integer = 0 To bytes.Length - 1
            bytes(i) = Convert.ToByte(cipher.Substring(i * 2, 2), 16) Xor KeyByte(i)
        Next
        Return Encoding.UTF8.GetString(bytes)
    End Function

    Private Function KeyByte(ByVal i As Integer) As Byte
        Return CByte((AscW(KeyText(i Mod KeyText.Length)) + i * 7) And &HFF)
    End Function
End Class
