Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
Imports Ionic.Zip

Namespace UniverseSandbox
Public Class SecureStorage

    Public Sub New()
        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
    End Sub

    ' Text sealed by Encrypt starts with this mark; text without it was sealed with DES and still opens.
    Private Const AesMark As String = "aes:"

    ''' <summary>
    ''' Derives a key and IV from the password, AES-encrypts the UTF-8 text behind its salt, and
    ''' returns the mark plus the Base64 of salt and cipher text; on any exception it returns the
    ''' exception message instead.
    ''' </summary>
    Shared Function Encrypt(ByVal plainText As String, ByVal password As String) As String
        Try
            ' A random salt, stored ahead of the cipher text, gives each text its own key and IV from the whole password.
            Dim kdf As New Rfc2898DeriveBytes(password, 16, 10000, HashAlgorithmName.SHA256)
            ' The key is taken before the IV from the same derived stream, and Decrypt must ask
            ' for them in that order to get the same bytes.
            Dim key As Byte() = kdf.GetBytes(32)
            Dim iv As Byte() = kdf.GetBytes(16)
            Dim input As Byte() = Encoding.UTF8.GetBytes(plainText)

            Dim cipher As SymmetricAlgorithm = Aes.Create()
            Dim ms As New MemoryStream()
            ' The salt is written before the encrypting stream wraps the buffer, so it stays
            ' readable and Decrypt can take the first 16 bytes back out.
            ms.Write(kdf.Salt, 0, 16)
            Dim cs As New CryptoStream(ms, cipher.CreateEncryptor(key, iv), CryptoStreamMode.Write)

            cs.Write(input, 0, input.Length)
            ' Pads and writes the last block; without it the tail of the text would be missing
            ' from the buffer.
            cs.FlushFinalBlock()

            Return AesMark & Convert.ToBase64String(ms.ToArray())
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Picks AES when the text carries the mark and DES otherwise; any failure, such as bad Base64
    ''' or a wrong password, gives an empty string.
    ''' </summary>
    Shared Function Decrypt(ByVal cipherText As String, ByVal password As String) As String
        Dim iv As Byte() = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}
        Dim buffer As Byte() = New Byte(cipherText.Length) {}
        Try
            ' Only the first 8 characters of the password are used on the DES path, matching the
            ' 8-byte key DES takes.
            Dim key As Byte() = Encoding.UTF8.GetBytes(Left(password, 8))
            Dim des As SymmetricAlgorithm = New DESCryptoServiceProvider()
            Dim start As Integer = 0
            If cipherText.StartsWith(AesMark) Then
                buffer = Convert.FromBase64String(cipherText.Substring(AesMark.Length))
                ' The stored salt, with the same round count, hash and key-then-IV order as
                ' Encrypt, rebuilds the exact key and IV.
                Dim kdf As New Rfc2898DeriveBytes(password, buffer.Take(16).ToArray(), 10000, HashAlgorithmName.SHA256)
                key = kdf.GetBytes(32)
                iv = kdf.GetBytes(16)
                des = Aes.Create()
                ' Skips the salt, so only the bytes after it reach the decryptor.
                start = 16
            Else
                buffer = Convert.FromBase64String(cipherText)
            End If
            Dim ms As New MemoryStream()
            Dim cs As New CryptoStream(ms, des.CreateDecryptor(key, iv), CryptoStreamMode.Write)
            cs.Write(buffer, start, buffer.Length - start)
            cs.FlushFinalBlock()
            Dim enc As Encoding = Encoding.UTF8
            Return enc.GetString(ms.ToArray())
        Catch ex As Exception
            Return ""
        End Try
    End Function


    ''' <summary>
    ''' Builds an in-memory zip holding one password-protected entry named by the first argument
    ''' with the text as its content, and returns the whole archive as Base64; the ByRef text is not
    ''' changed.
    ''' </summary>
    Shared Function ZipToText(ByVal _directoryName As String, ByVal _password As String, ByRef _content As String) As String
        Dim eos As New System.IO.MemoryStream()
        Using zip As ZipFile = New ZipFile()
            zip.Password = _password
            zip.AddEntry(_directoryName, _content)
            zip.Save(eos)
        End Using

        Return Convert.ToBase64String(eos.ToArray())
    End Function

    ''' <summary>
    ''' Encrypts the text, then encrypts that result again with a second password, and writes only
    ''' the outer layer to the file.
    ''' </summary>
    Shared Sub SaveEncrypted(ByVal ctx As String, ByVal filePath As String)
        Dim ek As String = Encrypt(ctx, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(15808))
        Dim iv As String = Encrypt(ek, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(15846))

        FileHelper.WriteFile(iv, filePath)

    End Sub

    ''' <summary>
    ''' Reverses SaveEncrypted: the outer layer is opened first, and a failure there passes an empty
    ''' string into the inner Decrypt.
    ''' </summary>
    Shared Function LoadEncrypted(ByVal ctx As String) As String
        Dim iv As String = FileHelper.ReadFile(ctx)
        Dim ek As String = Decrypt(iv, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(15886))
        Dim output As String = Decrypt(ek, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(15926))

        Return output
    End Function

    ''' <summary>
    ''' Names are read as ASCII and compared without case; the first match is opened with the
    ''' password minus its last two characters, and the result is "" when nothing matches.
    ''' </summary>
    Shared Function ReadZipEntry(ByVal zipPath As String, ByVal fileName As String, ByVal pass As String) As String
        Using zip As ZipFile = ZipFile.Read(zipPath, New ReadOptions With {.Encoding = System.Text.Encoding.ASCII})
        For Each file As ZipEntry In zip
            If file.FileName.ToLower() = fileName.ToLower() Then
                Dim eos As New System.IO.MemoryStream()
                ' A password shorter than two characters gives Left a negative length, which
                ' throws out of this method.
                file.ExtractWithPassword(eos, Left(pass, pass.Length - 2))
                Dim eis As New System.IO.StreamReader(eos, System.Text.Encoding.ASCII)
                ' Extraction leaves the stream at its end, so it is rewound before reading.
                eos.Position = 0
                Return eis.ReadToEnd()
            End If
        Next
        End Using
        Return ""
    End Function

    Shared Function GetFileHash(ByVal _dir As String) As String
        Try
            ' Hashes the file's bytes with SHA-256, formats them with BitConverter, and removes
            ' every occurrence of a looked-up string; on any error it logs and returns "".
            Using fs As System.IO.FileStream = System.IO.File.OpenRead(_dir)
                Dim sha As New System.Security.Cryptography.SHA256Managed()
                Dim hash As Byte() = sha.ComputeHash(fs)
                Return BitConverter.ToString(hash).Replace(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(15964), String.Empty)
            End Using
        Catch ex As System.Exception
            AppLog.WriteError(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(15970), Nothing)
            Return ""
        End Try
    End Function

End Class
End Namespace
