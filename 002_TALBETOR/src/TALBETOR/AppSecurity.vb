Imports System.Security.Cryptography
Imports System.Text

Namespace TALBETOR
''' <summary>
''' Turns a secret (password, connect string) into the form kept in saved settings and back.
''' </summary>
Public Class AppSecurity
    Private Shared ReadOnly Salt As Byte() = Encoding.UTF8.GetBytes("TALBETOR.AppSecurity")

    ''' <summary>
    ''' Store = True encrypts a plain value to Base64 text; False decrypts stored text.
    ''' </summary>
    Public Shared Function SecureString(ByVal Value As String, ByVal Store As Boolean) As String
        If String.IsNullOrEmpty(Value) Then Return ""
        Using aes As Aes = Aes.Create()
            Using key As New Rfc2898DeriveBytes("TALBETOR", Salt, 1000)
                aes.Key = key.GetBytes(32)
                aes.IV = key.GetBytes(16)
            End Using
            If Store Then
                Dim plain As Byte() = Encoding.UTF8.GetBytes(Value)
                Return Convert.ToBase64String(aes.CreateEncryptor().TransformFinalBlock(plain, 0, plain.Length))
            End If
            Dim cipher As Byte() = Convert.FromBase64String(Value)
            Return Encoding.UTF8.GetString(aes.CreateDecryptor().TransformFinalBlock(cipher, 0, cipher.Length))
        End Using
    End Function
End Class
End Namespace
