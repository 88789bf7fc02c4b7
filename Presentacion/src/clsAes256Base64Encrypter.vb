' Turns a text secret into AES-256 settings and uses them to encrypt strings to Base64 and back.
' Both public methods call getAlgorithm with the same secret, which rebuilds the same key and IV
' every time. So text from Encriptar can be read by Desencriptar only with the identical secret.
' Both sides convert text as UTF-16 (Encoding.Unicode), so the two methods must keep the same
' encoding.
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography

Public Class clsAes256Base64Encrypter
    'RijndaelManaged object is used to perform the encryption and decryption
    Private Function getAlgorithm(ByVal secretKey As String) As RijndaelManaged
        'Rfc2898DeriveBytes class used to derive the Key and IV
        'from the the secret key
        Dim derivedKey As New Rfc2898DeriveBytes(secretKey, Encoding.Unicode.GetBytes("Select * From Clientes"))

        Dim algorithm As New RijndaelManaged()
        'set key size to 256bits.
        algorithm.KeySize = 256

        ' The IV is drawn first (BlockSize 128 bits / 8 = 16 bytes) and the key next (256 / 8 = 32
        ' bytes) from one derivation stream. Swapping these steps or changing the salt gives
        ' different bytes, and earlier ciphertexts no longer decrypt.
        Dim bytes As Double = algorithm.BlockSize / 8
        algorithm.IV = derivedKey.GetBytes(bytes)

        bytes = algorithm.KeySize / 8
        algorithm.Key = derivedKey.GetBytes(bytes)

        algorithm.Padding = PaddingMode.PKCS7

        Return algorithm
    End Function

    Public Function Encriptar(ByVal plainText As String, ByVal secretKey As String) As String
        Dim encrypted As String = Nothing
        'String to byte array
        Using memStream As New MemoryStream()
            Dim algo As RijndaelManaged = getAlgorithm(secretKey)

            Using cStream As New CryptoStream(memStream,
                    algo.CreateEncryptor(), CryptoStreamMode.Write)
                Dim buffer As Byte() = Encoding.Unicode.GetBytes(plainText)
                cStream.Write(buffer, 0, buffer.Length)
                ' FlushFinalBlock writes the PKCS7-padded last block, so memStream must be read
                ' only after this call or the Base64 text would be cut short.
                cStream.FlushFinalBlock()

                'byte array to string
                encrypted = Convert.ToBase64String(memStream.ToArray())
            End Using
        End Using
        Return encrypted
    End Function

    Public Function Desencriptar(ByVal encryptedBytes As String, ByVal secretKey As String) As String
        Try

            Dim decrypted As String = Nothing
            'String to byte array
            Using memStream As New MemoryStream(Convert.FromBase64String(encryptedBytes))
                Dim algo As RijndaelManaged = getAlgorithm(secretKey)

                Using cStream As New CryptoStream(memStream,
                            algo.CreateDecryptor(), CryptoStreamMode.Read)
                    Dim bytes As Byte() = New Byte(memStream.Length - 1) {}
                    Dim size As Integer = cStream.Read(bytes, 0, memStream.Length)
                    decrypted = Encoding.Unicode.GetString(bytes, 0, size)
                End Using
            End Using
            Return decrypted
        Catch ex As Exception
            ' Bad Base64, a wrong secret or bad padding all land here, so callers get an empty
            ' string instead of an exception.
            Return ""
        End Try

    End Function

End Class
