' Turns objects into JSON and encrypts them with AES-128 in CBC mode under a fixed module key, and
' can decrypt the result again. The string overloads convert text with Encoding.Default and
' Base64, then hand off to the byte overloads, which check their input and do the cipher work.
' Each ciphertext is a fresh random IV followed by the encrypted bytes, so the same input gives
' different output on every call.
Imports System.Security.Cryptography
Imports System.IO
Imports System.Web
Imports System.Text
Imports Newtonsoft.Json

Public Module Encryption

    ''' <summary>
    ''' Encoding.Default is the system's code page (UTF-8 under Mono), so this text must encode to
    ''' exactly AesKeySize bytes. Otherwise every call throws ArgumentException.
    ''' </summary>
    Private ReadOnly AesKey As String = "YOUR-16-CHAR-KEY"

    ''' <summary>
    ''' Required key length in bytes, and also the IV length, which matches the 16-byte AES block
    ''' size.
    ''' </summary>
    Private ReadOnly AesKeySize As Integer = 16

    ''' <summary>
    ''' URL-encoding is on by default because Base64 output can contain '+', '/' and '=', which
    ''' would otherwise be altered in a query string or form body.
    ''' </summary>
    Public Function EncryptSerializedObject(Of T)(ByVal data As T, Optional ByVal urlEncode As Boolean = True) As String

        Dim result As String = AesEncrypt(JsonConvert.SerializeObject(data))

        If Not urlEncode Then
            Return result
        Else
            Return HttpUtility.UrlEncode(result)
        End If

    End Function

    Private Function AesEncrypt(ByVal data As String) As String
        Return AesEncrypt(data, System.Text.Encoding.Default.GetBytes(AesKey))
    End Function

    Friend Function AesDecrypt(ByVal data As String) As String
        Return AesDecrypt(data, System.Text.Encoding.Default.GetBytes(AesKey))
    End Function

    Public Function AesEncrypt(ByVal data As String, ByVal key As Byte()) As String
        Return Convert.ToBase64String(AesEncrypt(Encoding.Default.GetBytes(data), key))
    End Function

    Public Function AesDecrypt(ByVal data As String, ByVal key As Byte()) As String
        ' Expects the Base64 form produced by AesEncrypt, and reads the decrypted bytes back with
        ' the same Encoding.Default used when encrypting.
        Return Encoding.Default.GetString(AesDecrypt(Convert.FromBase64String(data), key))
    End Function

    Private Function AesEncrypt(ByVal data As Byte(), ByVal key As Byte()) As Byte()
        If data Is Nothing OrElse data.Length <= 0 Then
            Throw New ArgumentNullException($"{NameOf(data)} no puede ser vacío")
        End If
        If key Is Nothing OrElse key.Length <> AesKeySize Then
            Throw New ArgumentException($"{NameOf(key)} debe tener un largo de {AesKeySize}")
        End If

        Dim sRetorno As Byte() = Nothing

        Using aesAlg As Aes = Aes.Create()
            aesAlg.Key = key
            aesAlg.Mode = CipherMode.CBC
            aesAlg.Padding = PaddingMode.PKCS7
            aesAlg.GenerateIV()

            Dim iv As Byte() = aesAlg.IV

            Using encryptor As ICryptoTransform = aesAlg.CreateEncryptor(aesAlg.Key, iv)
                Using ms As MemoryStream = New MemoryStream()
                    Using csStream As CryptoStream = New CryptoStream(ms, encryptor, CryptoStreamMode.Write)
                        Using bwWriter As BinaryWriter = New BinaryWriter(csStream)
                            ' The IV is written straight into the MemoryStream ahead of any
                            ' ciphertext, so it sits in clear as the first 16 bytes. For example,
                            ' 20 plaintext bytes pad to 32, which gives 48 bytes in all and 64
                            ' Base64 characters.
                            ms.Write(iv, 0, AesKeySize)
                            bwWriter.Write(data)
                        End Using
                    End Using

                    ' This is read only after the CryptoStream is disposed, because disposal
                    ' flushes the final padded block; reading earlier would lose it.
                    sRetorno = ms.ToArray()
                End Using
            End Using
        End Using

        Return sRetorno
    End Function

    Private Function AesDecrypt(ByVal data As Byte(), ByVal key As Byte()) As Byte()
        If data Is Nothing OrElse data.Length <= 0 Then
            Throw New ArgumentNullException($"{NameOf(data)} no puede ser vacío")
        End If
        If key Is Nothing OrElse key.Length <> AesKeySize Then
            Throw New ArgumentException($"{NameOf(key)} debe tener un largo de {AesKeySize}")
        End If
        Dim sRetorno As Byte() = Nothing

        Using aesAlg As Aes = Aes.Create()
            aesAlg.Key = key
            aesAlg.Mode = CipherMode.CBC
            aesAlg.Padding = PaddingMode.PKCS7
            ' Data shorter than 16 bytes makes Array.Copy throw, since the code assumes the IV
            ' prefix is present.
            Dim iv As Byte() = New Byte(AesKeySize - 1) {}
            Array.Copy(data, 0, iv, 0, iv.Length)

            Using ms As MemoryStream = New MemoryStream()
                Using csStream As CryptoStream = New CryptoStream(ms, aesAlg.CreateDecryptor(aesAlg.Key, iv), CryptoStreamMode.Write)
                    Using bwWriter As BinaryWriter = New BinaryWriter(csStream)
                        ' Only the bytes after the IV are decrypted, and the PKCS7 padding is
                        ' stripped when the CryptoStream is disposed.
                        bwWriter.Write(data, iv.Length, data.Length - iv.Length)
                    End Using
                End Using

                sRetorno = ms.ToArray()
            End Using
        End Using

        Return sRetorno

    End Function
End Module
