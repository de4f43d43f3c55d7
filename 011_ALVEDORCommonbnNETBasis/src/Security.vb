Imports System.Security.Cryptography

''' <summary>
''' Encrypts the values that clsBnNETRegistry keeps under LocalMachine (AES, Base64 text).
''' </summary>
Public Class Security

    ''' <summary>
    ''' ErzeugeAes derives the key and IV from this password and salt, so changing either makes
    ''' every value encrypted earlier unreadable.
    ''' </summary>
    Private Const KENNWORT As String = "ALVEDOR.Common.bnNETBasis"
    Private Shared ReadOnly SALT As Byte() = System.Text.Encoding.UTF8.GetBytes("bnNETBasis.Security")

    Public Shared Function encryptString(ByVal sText As String) As String
        ' Nothing or "" returns "" without encrypting, and decryptString maps "" back to "".
        If String.IsNullOrEmpty(sText) Then Return ""
        Using oAes As Aes = ErzeugeAes()
            Dim aDaten As Byte() = System.Text.Encoding.UTF8.GetBytes(sText)
            Return Convert.ToBase64String(oAes.CreateEncryptor.TransformFinalBlock(aDaten, 0, aDaten.Length))
        End Using
    End Function

    Public Shared Function decryptString(ByVal sText As String) As String
        If String.IsNullOrEmpty(sText) Then Return ""
        Using oAes As Aes = ErzeugeAes()
            ' Text that is not valid Base64, or was encrypted with another key, throws here or in
            ' TransformFinalBlock, and nothing in this class catches it.
            Dim aDaten As Byte() = Convert.FromBase64String(sText)
            Return System.Text.Encoding.UTF8.GetString(oAes.CreateDecryptor.TransformFinalBlock(aDaten, 0, aDaten.Length))
        End Using
    End Function

    Private Shared Function ErzeugeAes() As Aes
        Dim oAes As Aes = Aes.Create()
        Using oKey As New Rfc2898DeriveBytes(KENNWORT, SALT, 1000)
            ' Rfc2898DeriveBytes returns one continuing byte stream: the first 32 bytes become the
            ' key and the next 16 the IV. The order of these two calls must therefore stay as it
            ' is.
            oAes.Key = oKey.GetBytes(32)
            oAes.IV = oKey.GetBytes(16)
        End Using
        Return oAes
    End Function

End Class
