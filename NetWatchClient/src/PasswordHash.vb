Imports System.Security.Cryptography

''' <summary>
''' The uninstall password as the registry keeps it (the value pwval, set by Change Password and
''' asked for by the installer's Uninstall, which compiles this file too): a salted PBKDF2 hash,
''' "salt:hash" in Base64, never the password itself.
''' </summary>
Public Module PasswordHash

    Public Function HashPassword(ByVal password As String) As String
        Using kdf As New Rfc2898DeriveBytes(password, 16, 10000)
            Return Convert.ToBase64String(kdf.Salt) & ":" & Convert.ToBase64String(kdf.GetBytes(32))
        End Using
    End Function

    Public Function PasswordMatches(ByVal password As String, ByVal stored As String) As Boolean
        Dim parts() As String = stored.Split(":"c)
        Using kdf As New Rfc2898DeriveBytes(password, Convert.FromBase64String(parts(0)), 10000)
            Return parts.Length = 2 AndAlso Convert.ToBase64String(kdf.GetBytes(32)) = parts(1)
        End Using
    End Function

End Module
