Option Compare Text

Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Encrypts the values the till hands to a card payment supplier's page (frmCustomerPayment) and to
''' its release call (frmRetailNew.ReleasePayment): AES of the text's UTF-8 bytes under the SHA-256
''' hash of the key, with a random IV written before the cipher text, as Base64.
''' </summary>
Public NotInheritable Class Convertor

    Private Sub New()
    End Sub

    Public Shared Function Encrypt(ByVal sText As String, ByVal sKey As String) As String
        Using oAes As Aes = Aes.Create()
            Using oHash As SHA256 = SHA256.Create()
                oAes.Key = oHash.ComputeHash(Encoding.UTF8.GetBytes(If(sKey, "")))
            End Using
            oAes.GenerateIV()
            Dim bPlain() As Byte = Encoding.UTF8.GetBytes(If(sText, ""))
            Using oEncryptor As ICryptoTransform = oAes.CreateEncryptor()
                Dim bCipher() As Byte = oEncryptor.TransformFinalBlock(bPlain, 0, bPlain.Length)
                Dim bOut(oAes.IV.Length + bCipher.Length - 1) As Byte
                Buffer.BlockCopy(oAes.IV, 0, bOut, 0, oAes.IV.Length)
                Buffer.BlockCopy(bCipher, 0, bOut, oAes.IV.Length, bCipher.Length)
                Return Convert.ToBase64String(bOut)
            End Using
        End Using
    End Function

End Class

''' <summary>
''' Encrypts the auto-login token the customer payment screen hands to the web application's
''' payment page (the employee and the time), as Convertor does.
''' </summary>
Public Class EncryptionManager

    Public Function EncryptToString(ByVal sText As String) As String
        Return Convertor.Encrypt(sText, "<auto-login-encryption-key>")
    End Function

End Class
