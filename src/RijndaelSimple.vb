Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Encrypts and decrypts the turbine ids of the turbine files with Rijndael (AES), the key being
''' derived from the pass phrase and salt that CrTrb holds.
''' </summary>
Public Class RijndaelSimple

    ''' <summary>
    ''' Encrypts the text and returns the cipher text in Base64.
    ''' </summary>
    Public Shared Function Encrypt(plainText As String, passPhrase As String, saltValue As String, hashAlgorithm As String,
                                   passwordIterations As Integer, initVector As String, keySize As Integer) As String
        Using oCipher As ICryptoTransform = GetCipher(passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize, True)
            Dim bPlain() As Byte = Encoding.UTF8.GetBytes(plainText)
            Return Convert.ToBase64String(oCipher.TransformFinalBlock(bPlain, 0, bPlain.Length))
        End Using
    End Function

    ''' <summary>
    ''' Decrypts the Base64 cipher text; returns "Err" when it can't be decrypted.
    ''' </summary>
    Public Shared Function Decrypt(cipherText As String, passPhrase As String, saltValue As String, hashAlgorithm As String,
                                   passwordIterations As Integer, initVector As String, keySize As Integer) As String
        Try
            Using oCipher As ICryptoTransform = GetCipher(passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize, False)
                Dim bCipher() As Byte = Convert.FromBase64String(cipherText)
                Return Encoding.UTF8.GetString(oCipher.TransformFinalBlock(bCipher, 0, bCipher.Length))
            End Using
        Catch ex As Exception
            Return "Err"
        End Try
    End Function

    Private Shared Function GetCipher(passPhrase As String, saltValue As String, hashAlgorithm As String, passwordIterations As Integer,
                                      initVector As String, keySize As Integer, bEncrypt As Boolean) As ICryptoTransform
        Dim oPassword As New PasswordDeriveBytes(passPhrase, Encoding.ASCII.GetBytes(saltValue), hashAlgorithm, passwordIterations)
        Dim bKey() As Byte = oPassword.GetBytes(keySize \ 8)
        Dim oRijndael As New RijndaelManaged()
        oRijndael.Mode = CipherMode.CBC
        Dim bIV() As Byte = Encoding.ASCII.GetBytes(initVector)
        If bEncrypt Then Return oRijndael.CreateEncryptor(bKey, bIV)
        Return oRijndael.CreateDecryptor(bKey, bIV)
    End Function

End Class
