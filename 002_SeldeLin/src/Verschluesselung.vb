' Provides password-based string encryption and decryption, plus byte and stream encryption with a
' key and IV from modSQLReg.Crypt. Encrypt and Decrypt form a pair. Both derive an AES key from
' the MD5 hash of the UTF-8 password. Encrypt puts a fresh random IV in front of the ciphertext,
' and Decrypt reads it back from the first 16 bytes. The array and stream helpers take key and IV
' from the same literal, so DeCryptArrayToByte reverses their output and also records hex hashes
' of both forms in modSQLReg.Signatur.
Imports ComponentPro.Mail
Imports ComponentPro.Net
Imports NDde.Client
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.IO
Imports System.Text

Module Verschluesselung
    ''' <summary>
    ''' Only DeCryptArrayToByte writes to this logger, to report failures it swallows.
    ''' </summary>
    Dim logger As NLog.Logger = NLog.LogManager.GetCurrentClassLogger()
    ''' <summary> Verschlüsselt eine Zeichenkette. </summary>
    ''' <param name = 'Text'>Die zu verschlüsselnde Zeichenkette</param>
    ''' <param name = 'Password'>Das zu verwendende Passwort</param>
    ''' <returns>Die verschlüsselte Zeichenkette Text</returns>
    Public Function Encrypt(ByVal Text As String, ByVal Password As String) As String

        ' A null argument raises ArgumentNullException, while an empty or whitespace-only one
        ' raises ArgumentException, so callers can tell the cases apart.
        If IsNullOrWhiteSpace(Text) Then

            If IsNothing(Text) Then

                Throw New ArgumentNullException("Text")

            Else

                Throw New ArgumentException("Argument cannot be empty or whitespace.", "Text")

            End If

        End If

        If IsNullOrWhiteSpace(Password) Then

            If IsNothing(Password) Then

                Throw New ArgumentNullException("Password")

            Else

                Throw New ArgumentException("Argument cannot be empty or whitespace.", "Password")

            End If

        End If

        Dim encrypted As Byte()

        Using AES As New RijndaelManaged()

            Using MD5 As New MD5CryptoServiceProvider

                ' MD5 always yields 16 bytes, so the AES key is 128 bits whatever the password
                ' length.
                Dim Key As Byte() = MD5.ComputeHash(Encoding.UTF8.GetBytes(Password))
                MD5.Clear()
                AES.Key = Key
                ' A new random IV on every call means the same text and password give different
                ' output each time.
                AES.GenerateIV()

                Dim MemoryStream As New IO.MemoryStream()

                ' The IV goes unencrypted in front of the ciphertext, and Decrypt relies on this
                ' layout.
                MemoryStream.Write(AES.IV, 0, AES.IV.Length)

                Using CryptoStream As New CryptoStream(MemoryStream, AES.CreateEncryptor(), CryptoStreamMode.Write)

                    Dim Password_Byte As Byte() = Encoding.UTF8.GetBytes(Text)

                    CryptoStream.Write(Password_Byte, 0, Password_Byte.Length)
                    ' FlushFinalBlock writes the padded last block before ToArray. For example,
                    ' "abc" (3 bytes) pads to 16 bytes, giving 16 IV + 16 cipher = 32 bytes, or 44
                    ' Base64 characters.
                    CryptoStream.FlushFinalBlock()
                    encrypted = MemoryStream.ToArray
                    CryptoStream.Close()
                    AES.Clear()

                End Using

            End Using

        End Using

        Encrypt = Convert.ToBase64String(encrypted)

    End Function
    ''' <summary> Entschlüsselt eine Zeichenkette. </summary>
    ''' <param name = 'Text'> Die zu entschlüsselnde Zeichenkette </param>
    ''' <param name = 'Password'> Das zu verwendende Passwort </param>
    ''' <returns> Die entschlüsselte Klartext-Zeichenkette bzw. im Fehlerfall eine leere Zeichenkette. </returns>
    Public Function Decrypt(ByVal Text As String, ByVal Password As String) As String
        Dim decryptedByteCount As Integer

        If IsNullOrWhiteSpace(Text) Then

            If IsNothing(Text) Then

                Throw New ArgumentNullException("Text")

            Else

                Throw New ArgumentException("Argument cannot be empty or whitespace!", "Text")

            End If

        End If

        If IsNullOrWhiteSpace(Password) Then

            If IsNothing(Password) Then

                Throw New ArgumentNullException("Password")

            Else

                Throw New ArgumentException("Argument cannot be empty or whitespace!", "Password")

            End If

        End If

        Dim decryptedBytesVoid As Byte()

        Using AES As New RijndaelManaged()

            ' 16 bytes is the IV length Encrypt wrote, matching the default 128-bit block size.
            Dim Rijndael_IV_Laenge As Integer = 16

            Using MD5 As New MD5CryptoServiceProvider

                Dim Key As Byte() = MD5.ComputeHash(Encoding.UTF8.GetBytes(Password))
                MD5.Clear()

                ' Invalid Base64 throws FormatException here, which is not caught.
                Dim CipherBytes As Byte() = Convert.FromBase64String(Text)

                Using MemoryStream As New IO.MemoryStream(CipherBytes)

                    Dim IV(15) As Byte
                    MemoryStream.Read(IV, 0, Rijndael_IV_Laenge)
                    AES.IV = IV
                    AES.Key = Key
                    Dim CryptoStream As New CryptoStream(MemoryStream, AES.CreateDecryptor(), CryptoStreamMode.Read)
                    ' VB array bounds make this length - 16 + 1 elements. For example, 32 input
                    ' bytes give a 17-element buffer, enough for the at most 16 plaintext bytes.
                    decryptedBytesVoid = New Byte(Convert.ToInt32(MemoryStream.Length) - Convert.ToInt32(Rijndael_IV_Laenge)) {}

                    Try

                        ' If decryption fails with a wrong password, the CryptographicException is
                        ' swallowed and decryptedByteCount stays 0, so the caller gets an empty
                        ' string.
                        decryptedByteCount = CryptoStream.Read(decryptedBytesVoid, 0, decryptedBytesVoid.Length)
                        CryptoStream.Close()

                    Catch ex As CryptographicException
                        'Ignoring
                    Finally
                        AES.Clear()
                    End Try

                End Using

            End Using

        End Using

        Decrypt = Encoding.UTF8.GetString(decryptedBytesVoid, 0, decryptedByteCount)

    End Function

    ''' <summary>
    ''' Returns True for Nothing, an empty string, or a string made only of whitespace characters.
    ''' </summary>
    Private Function IsNullOrWhiteSpace(s As String) As Boolean

        Dim hr As Boolean = True

        If String.IsNullOrEmpty(s) = False Then

            For Each ch As Char In s

                If Char.IsWhiteSpace(ch) = False Then

                    hr = False

                End If

            Next

        End If

        IsNullOrWhiteSpace = hr

    End Function

    ''' <summary>
    ''' Uses a fixed key and IV with no IV prefix, so identical input always gives identical output,
    ''' and only DeCryptArrayToByte with the same key can reverse it.
    ''' </summary>
    Function CryptArrayToByte(ByVal MyByte() As Byte) As Byte()
        'Key generation
        Dim key = modSQLReg.Crypt.CreateKey("<encryption-key-placeholder>")
        Dim iv = modSQLReg.Crypt.CreateIV("<encryption-key-placeholder>")
        'create a RijndaelManaged object
        'to perform the encryption
        Dim aesAlg As New RijndaelManaged
        Dim ms As New SeldeLin.Common.MemoryBlockStream
        Dim encStream As New CryptoStream(ms, aesAlg.CreateEncryptor(key, iv), CryptoStreamMode.Write)
        encStream.Write(MyByte, 0, UBound(MyByte) + 1)
        encStream.FlushFinalBlock()
        Return ms.ToArray
    End Function

    Function cryptStreamToByte(ByVal stream As IO.Stream) As Byte()
        ' Rewinding means the whole stream is encrypted no matter where its position was, so the
        ' input must be seekable.
        stream.Position = 0
        Dim key = modSQLReg.Crypt.CreateKey("<encryption-key-placeholder>")
        Dim iv = modSQLReg.Crypt.CreateIV("<encryption-key-placeholder>")
        'create a RijndaelManaged object
        'to perform the encryption
        Dim aesAlg As New RijndaelManaged
        Dim encStream As CryptoStream
        Dim ms As New MemoryStream()

        encStream = New CryptoStream(ms, aesAlg.CreateEncryptor(key, iv), CryptoStreamMode.Write)

        stream.CopyTo(encStream)
        encStream.FlushFinalBlock()

        Return ms.ToArray
    End Function

    Sub cryptStreamToStream(ByVal ins As IO.Stream, ByVal outs As IO.Stream)
        ins.Position = 0
        Dim key = modSQLReg.Crypt.CreateKey("<encryption-key-placeholder>")
        Dim iv = modSQLReg.Crypt.CreateIV("<encryption-key-placeholder>")
        'create a RijndaelManaged object
        'to perform the encryption
        Dim aesAlg As New RijndaelManaged
        ' encStream is neither closed nor disposed, so outs stays open after the call, and the
        ' ciphertext ends at its current position.
        Dim encStream As New CryptoStream(outs, aesAlg.CreateEncryptor(key, iv), CryptoStreamMode.Write)

        ins.CopyTo(encStream)
        encStream.FlushFinalBlock()
    End Sub

    Function DeCryptArrayToByte(ByVal MyByte() As Byte) As Byte()

        Dim key = modSQLReg.Crypt.CreateKey("<encryption-key-placeholder>")
        Dim iv = modSQLReg.Crypt.CreateIV("<encryption-key-placeholder>")
        'create a RijndaelManaged object
        'to perform the decryption
        Dim aesAlg As New RijndaelManaged

        Dim fromEncStream As New SeldeLin.Common.MemoryBlockStream

        Try
            ' A decryption error is logged rather than thrown, so the method still returns
            ' whatever bytes reached fromEncStream.
            Dim decStream As New CryptoStream(fromEncStream, aesAlg.CreateDecryptor(key, iv), CryptoStreamMode.Write)
            decStream.Write(MyByte, 0, MyByte.Length)
            decStream.FlushFinalBlock()
        Catch ex As Exception
            logger.Error(ex, "Verschlüsselung.DeCryptArrayToByte")
        End Try

        ' Hashes are stored as uppercase hex with the dashes from BitConverter removed, one for
        ' the encrypted input and one for the decrypted stream.
        modSQLReg.Signatur.SHA512Verschlüsselt = BitConverter.ToString(modSQLReg.yCrypt_new.ComputeHash(MyByte)).Replace("-", "")
        modSQLReg.Signatur.SHA512Unverschlüsselt = BitConverter.ToString(modSQLReg.yCrypt_new.ComputeHash(fromEncStream)).Replace("-", "")

        Return fromEncStream.ToArray

    End Function

End Module
