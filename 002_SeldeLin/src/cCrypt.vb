Imports System.Security
Imports System.Security.Cryptography
Imports System.IO
Imports System.Runtime.InteropServices

Public Class cCrypt
    Private logger As NLog.Logger = NLog.LogManager.GetCurrentClassLogger()
    Private strFileToEncrypt As String
    Private strFileToDecrypt As String
    Private strOutputEncrypt As String
    Private strOutputDecrypt As String
    Private fsInput As System.IO.FileStream
    Private fsOutput As System.IO.FileStream

    Public Enum CryptoAction
        ActionEncrypt = 1
        ActionDecrypt = 2
    End Enum

    '
    ' /// <summary>
    ' /// Diese Funktion dient der Verschlüsselung
    ' /// </summary>
    ' /// <param name="AESKeySize">Gibt die Verschlüsselungsstärke in Bits an. Gängig sind hier 128, 192 oder 256 
    ' /// gibt die Sicherheitsstärke der Verschüsselung vor (Je höher die Zahl um so sicher die Verschlüsselung</param>
    ' /// <param name="DecryptedString">Gibt an welcher Text verschlüsselt werden soll</param>
    ' /// <param name="Password">Gibt ein Kennwort an. Das gewählte Passwort muss später bei der Entschlüsselung
    ' /// wieder angegeben werden. Das Passwort unterliegt einer strikten Groß-Kleinschreibung</param>
    ' /// <returns>Gibt einen ASCII-Text wieder</returns>
    ' /// <remarks>
    ' /// Neue Funktion zum Erzeugen eines verschlüsselten Textes.
    ' /// </remarks>
    '
    Public Function Encrypt(AESKeySize As Integer, DecryptedString As String, Password As String) As String
        Try
            '
            ' Kryptografischen Formatierroutine einen Salt-Wert übergeben. (Kryptografischen Salt)
            ' Der kryptografische Salt-Wert wird per Definition als Byte-Array übergeben.
            ' Der Salt-Wert soll für jedes Programm einzigartig und zufällig gewählt werden
            ' Der Salt-Wert ist KEIN Geheimnis!
            '
            Dim SaltBytes As Byte() = Text.Encoding.UTF8.GetBytes("r3Ew32odAseq1&%$gH3/&sakQSD1SD24fdaMkdWer3")

            '
            ' Bildung eines kryptografischen Keys anhand eines (unsicheren) Passwortes durch die Anwendung
            ' des Key-Derivation-Algorithmus' (hier "Rfc2898DeriveBytes").
            ' Der Einsatz eines Key-Derivation-Algorithmus' ist erforderlich um überhaupt einen sicheren
            ' kryptografischen Key formulieren zu können. Ohne einen Key-Derivation-Algorithmus ist das
            ' Auffinden des Passwortes völlig trivial.
            ' Die bereitgestellten Parameter werden im kryptografischen Sinne als "öffentliche Parameter"
            ' behandelt, deren Erzeugung kann also später für das De-/Encryption wiederholt werden.
            ' Es können hierbei also keine persönlichen Geheimnisse aufgenommen werden.
            ' Das PasswordDeriveBytes Objekt stellt die komplexen Passworte durch seine Methode GetBytes()
            ' in der gewünschten Form als kryptografischen Key zur Verfügung
            '
            Dim PasswordDeriveBytes As New Rfc2898DeriveBytes(Password, SaltBytes)

            '
            ' Neues AES-Chiffrierobjekt formulieren.
            Dim Aes As New AesManaged
            Aes.KeySize = AESKeySize
            Aes.BlockSize = 128                              ' Ist für AES immer 128 Bit
            Aes.Key = PasswordDeriveBytes.GetBytes(Aes.KeySize \ 8)       ' KeySize ist immer in Bit angegeben, aber Get* kommen immer in Byte!
            Aes.IV = PasswordDeriveBytes.GetBytes(Aes.BlockSize \ 8)     ' siehe oben

            '
            ' Wir erzeugen einen Ausgabe-Stream, auf den unsere Verschlüsselungsfunktion später
            ' die Ergebnisbytes schreiben wird
            '
            Dim Encrypted As New IO.MemoryStream

            '
            ' Nun wird ein CryptoStream erzeugt und als Hüllfunktion um den Ausgabe-Stream gelegt.
            ' Damit wird erreicht, dass alles in den CryptoStream geschriebene vom CryptoStream
            ' für uns runtergerechnet wird, bevor er schließlich in den Ausgabe-Stream fließt.
            '
            ' Erzeugen einer AES-Verschlüsselungsfunktion mit den durch Aes bereitgestellten Parametern
            ' und den Ausgabestrom --> von dort wird später gelesen
            '
            Dim AesEncrypt As New CryptoStream(Encrypted,
                Aes.CreateEncryptor(),
                CryptoStreamMode.Write)

            '
            ' Um brauchbar mit dem Text arbeiten zu können (im Sinne von Algorithmen usw.) 
            ' müssen wir ihn byteweise in einen Bytestrom verlegen.
            '
            Dim UnencryptedBytes As Byte() = Text.Encoding.UTF8.GetBytes(DecryptedString)

            '
            ' Nun wird der Bytestrom des Textes in die Verschlüsselungsfunktion geschrieben.
            ' Die Verschlüsselungsfunktion nimmt den Klartext entgegen und gibt ihn verschlüsselt
            ' in den MemoryStream "Encrypted" aus
            '
            AesEncrypt.Write(UnencryptedBytes, 0, UnencryptedBytes.Length)
            AesEncrypt.FlushFinalBlock()

            '
            ' Streams schließen (und ihren Puffer leeren!)
            '
            AesEncrypt.Close()

            '
            ' Der vollständige Ciphertext kann nunmehr einfach zurückgelesen werden
            '
            Dim EncryptedString As String = Convert.ToBase64String(Encrypted.ToArray())

            '
            ' Auch der Ausgabe-Stream kann nun geschlossen werden
            '
            Encrypted.Close()

            '
            ' Löschen des Chiffrierobjektes als kryptografischer Best-Practice.
            ' Es ist wichtig, kryptografische Parameter möglichst immer durch einfaches Löschen des
            ' Objektes zu initialisieren. Sehr viele Implementierungen haben ihre Schlüssel für die
            ' Ewigkeit im Speicher rumliegen, bis irgendein Programmierer beschließt, wieder "Speicher
            ' freizuräumen".
            '
            Aes.Clear()

            '
            ' Rückgabe
            '
            Encrypt = EncryptedString

        Catch Ex As Exception

            logger.Error(Ex, "VerschlüsslungsKlasse.Encrypt")
            Throw

        End Try
    End Function

    '
    ' /// <summary>
    ' /// Diese Funktion dient der Entschlüsselung von verschlüsselten Texten.
    ' /// </summary>
    ' /// <param name="AESKeySize">Gibt die Verschlüsselungsstärke in Bits an. Gängig sind hier 128, 192 oder 256 
    ' /// gibt die Sicherheitsstärke der Verschüsselung vor (Je höher die Zahl um so sicher die Verschlüsselung</param>
    ' /// <param name="EncryptedString">Gibt an welcher Text entschlüsselt werden soll</param>
    ' /// <param name="Password">Gibt ein Kennwort an. Das gewählte Passwort muss mit dem angegebenen Kennwort
    ' /// aus der Verschlüsselungsfunktion identisch sein. Das Passwort unterliegt einer strikten
    ' /// Groß- Kleinschreibung</param>
    ' /// <returns>Gibt einen ASCII-Text wieder</returns>
    ' /// <remarks>
    ' /// Neue Funktion zum Entschlüsseln eines verschlüsselten Textes.
    ' /// </remarks>
    '
    Public Function Decrypt(AESKeySize As Integer, EncryptedString As String, Password As String) As String

        '
        ' Kryptografischen Formatierroutine einen Salt-Wert übergeben. (Kryptografischen Salt)
        ' Der kryptografische Salt-Wert wird per Definition als Byte-Array übergeben.
        ' Der Salt-Wert soll für jedes Programm einzigartig und zufällig gewählt werden
        ' Der Salt-Wert ist KEIN Geheimnis!
        '
        Dim SaltBytes As Byte() = Text.Encoding.UTF8.GetBytes("r3Ew32odAseq1&%$gH3/&sakQSD1SD24fdaMkdWer3")

        '
        ' Bildung eines kryptografischen Keys anhand eines (unsicheren) Passwortes durch die Anwendung
        ' des Key-Derivation-Algorithmus' (hier "Rfc2898DeriveBytes").
        ' Der Einsatz eines Key-Derivation-Algorithmus' ist erforderlich um überhaupt einen sicheren
        ' kryptografischen Key formulieren zu können. Ohne einen Key-Derivation-Algorithmus ist das
        ' Auffinden des Passwortes völlig trivial.
        ' Die bereitgestellten Parameter werden im kryptografischen Sinne als "öffentliche Parameter"
        ' behandelt, deren Erzeugung kann also später für das De-/Encryption wiederholt werden.
        ' Es können hierbei also keine persönlichen Geheimnisse aufgenommen werden.
        ' Das PasswordDeriveBytes Objekt stellt die komplexen Passworte durch seine Methode GetBytes()
        ' in der gewünschten Form als kryptografischen Key zur Verfügung
        '
        Dim PasswordDeriveBytes As New Rfc2898DeriveBytes(Password, SaltBytes)

        '
        ' Neues AES-Chiffrierobjekt formulieren.
        '
        Dim Aes As New AesManaged
        Aes.KeySize = AESKeySize
        Aes.BlockSize = 128                              ' Ist für AES immer 128 Bit
        Aes.Key = PasswordDeriveBytes.GetBytes(Aes.KeySize \ 8)       ' KeySize ist immer in Bit angegeben, aber Get* kommen immer in Byte!
        Aes.IV = PasswordDeriveBytes.GetBytes(Aes.BlockSize \ 8)     ' siehe oben

        '
        ' Wir erzeugen einen Ausgabe-Stream, auf den unsere Entschlüsselungsfunktion später
        ' die Ergebnisbytes schreiben wird
        '
        Dim Decrypted As New IO.MemoryStream

        '
        ' Nun wird ein CryptoStream erzeugt und als Hüllfunktion um den Ausgabe-Stream gelegt.
        ' Damit wird erreicht, dass alles in den CryptoStream geschriebene vom CryptoStream
        ' für uns runtergerechnet wird, bevor er schließlich in den Ausgabe-Stream fließt.
        '
        ' Erzeugen einer AES-Entschlüsselungsfunktion mit den durch Aes bereitgestellten Parametern
        ' und den Ausgabestrom --> von dort wird später gelesen
        '
        Dim AesDecrypt As New CryptoStream(Decrypted,
            Aes.CreateDecryptor(),
            CryptoStreamMode.Write)

        Try

            '
            ' Unser Parametertext ist als Base64 kodiert. Da wir mit einem Bytestrom arbeiten, müssen
            ' wir diesen erst per Base64-Decodierung in einen Bytestrom übertragen.
            ' Danach haben wir wieder den gesuchten Ciphertext.
            '
            Dim EncryptedBytes As Byte() = Convert.FromBase64String(EncryptedString)

            '
            ' Nun wird der den Ciphertext representierende Bytestrom in die Entschlüsselungsfunktion
            ' geschrieben. Das Ergebnis dieser Funktion ist wiederum ein Bytestrom, also eine Bytefolge,
            ' die den Klartext darstellt.
            ' Diese Folge wird in den Ausgabe-Stream geschrieben.
            '
            AesDecrypt.Write(EncryptedBytes, 0, EncryptedBytes.Length)
            AesDecrypt.FlushFinalBlock()

            '
            ' Streams schließen (und ihren Puffer leeren!)
            '
            AesDecrypt.Close()

            '
            ' Die decodierten Bytes des Klartext-Bytestromes aus dem Ausgabe-Stream auslesen, danach in
            ' Unicode umschlüsseln (zum Anzeigen).
            '
            Dim DecryptedString As String = Text.Encoding.UTF8.GetString(Decrypted.ToArray())

            '
            ' Auch der Ausgabe-Stream kann nun geschlossen werden
            '
            Decrypted.Close()

            '
            ' Löschen des Chiffrierobjektes als kryptografischer Best-Practice.
            ' Es ist wichtig, kryptografische Parameter möglichst immer durch einfaches Löschen des
            ' Objektes zu initialisieren. Sehr viele Implementierungen haben ihre Schlüssel für die
            ' Ewigkeit im Speicher rumliegen, bis irgendein Programmierer beschließt, wieder "Speicher
            ' freizuräumen".
            '
            Aes.Clear()

            '
            ' Rückgabe
            '
            Return DecryptedString

            '
            ' Kommen wir jetzt noch auf unser zweites Problem zu sprechen, die Ausnahmebehandlung.
            ' Wir sehen, dass potentiell eine Exception ausgelöst werden und unseren Aufrufer erreichen
            ' kann. Dies ist natürlich nicht wünschenswert.
            '
        Catch Ex As Exception

            '
            ' Wo ein Ausnahmefehler auftritt, kann das Programm nicht fortgesetzt werden. Das bedeutet, dass
            ' es, anstatt die Ausnahme nach außen zu leiten, wesentlich besser ist, die Funktion einfach durch
            ' einen geeigneten Rückgabewert zu verlassen. Dieser Rückgabewert sollte dem Ergebnis einer "schlimmst
            ' möglichen Kryptoanalyse" entsprechen. Ein kluger Cracker würde nämlich sicherstellen das
            ' er nie eine Ausnahme provoziert, damit er lange im Dunkeln tappen kann, bevor er auffliegt	
            '
            Return "Ungültiges Passwort!"

        End Try
    End Function

    '/// <summary>
    '/// Liefert binären Key für AESVerfahren. Der Key ist 256 Bit lang
    '/// </summary>
    '/// <param name="strPassword">Benutzereingabe</param>
    '/// <returns>Key als VB.Net Referenz auf byte[]</returns>
    Public Function CreateKey(ByVal strPassword As String) As Byte()
        Dim chars() As Char = strPassword.ToCharArray
        Dim bytTemp(chars.GetUpperBound(0)) As Byte
        Dim bytHashValue() As Byte 'Speichert den errechneten Hashcode
        Dim bytKey(31) As Byte 'Speichert den Key
        Dim shaM As SHA512Managed
        Dim I As Integer

        For I = 0 To chars.GetUpperBound(0)
            bytTemp(I) = CByte(Asc(chars(I)))
        Next
        shaM = New SHA512Managed
        bytHashValue = shaM.ComputeHash(bytTemp)

        For I = 0 To 31
            bytKey(I) = bytHashValue(I)
        Next
        Return bytKey
    End Function

    '/// <summary>
    '/// Liefert binären InitialisierungsVektor für AESVerfahren. Der Vektor  ist 128 Bit lang.
    '/// </summary>
    '/// <param name="strPassword">Benutzereingabe</param>
    '/// <returns>Vektor als VB.Net Referenz auf byte[]</returns>
    Public Function CreateIV(ByVal strPassword As String) As Byte()
        Dim chars() As Char = strPassword.ToCharArray
        Dim bytTemp(chars.GetUpperBound(0)) As Byte
        Dim bytHashValue() As Byte 'Speichert den errechneten Hashcode
        Dim bytKey(15) As Byte 'Speichert den Vektor
        Dim shaM As SHA512Managed
        Dim I As Integer

        For I = 0 To chars.GetUpperBound(0)
            bytTemp(I) = CByte(Asc(chars(I)))
        Next
        shaM = New SHA512Managed
        bytHashValue = shaM.ComputeHash(bytTemp)

        For I = 32 To 47
            bytKey(I - 32) = bytHashValue(I)
        Next
        Return bytKey
    End Function

    '/// <summary>
    '/// Ver- und Entschlüsselt Dateien (Als Datei)
    '/// </summary>
    '/// <param name="strInputFile">Dateiname der Quelldatei</param>
    '/// <param name="strOutputFile">Dateiname der Zieldatei</param>
    '/// <param name="bytKey">Binärer Key</param>
    '/// <param name="bytIV">Binärer Initialisierungsvektor</param>
    '/// <param name="Direction">Aktion (Verschlüsseln/Entschlüsseln)</param>
    '/// <remarks>Zum verschlüsseln dient der binäre Key und der binäre IV</remarks>
    Public Sub EncryptOrDecryptFile(strInputFile As String, strOutputFile As String, bytKey As Byte(), bytIV As Byte(), Direction As cCrypt.CryptoAction)

        Dim bytBuffer() As Byte
        Dim lngBytesProcessed As Long
        Dim lngFileLength As Long
        Dim intBytesInCurrentBlock As Integer
        Dim cRijndael As RijndaelManaged
        Dim csCryptStream As CryptoStream

        Try

            fsInput = New FileStream(strInputFile, FileMode.Open, FileAccess.Read)

            fsOutput = New FileStream(strOutputFile, FileMode.OpenOrCreate, FileAccess.Write)
            fsOutput.SetLength(0)
            ReDim bytBuffer(4096)
            lngBytesProcessed = 0
            lngFileLength = fsInput.Length

            cRijndael = New RijndaelManaged()

            Select Case Direction
                Case CryptoAction.ActionEncrypt
                    csCryptStream = New CryptoStream(fsOutput, cRijndael.CreateEncryptor(bytKey, bytIV), CryptoStreamMode.Write)
                Case CryptoAction.ActionDecrypt
                    csCryptStream = New CryptoStream(fsOutput, cRijndael.CreateDecryptor(bytKey, bytIV), CryptoStreamMode.Write)
            End Select

            Do While lngBytesProcessed < lngFileLength

                intBytesInCurrentBlock = fsInput.Read(bytBuffer, 0, 4096)

                csCryptStream.Write(bytBuffer, 0, intBytesInCurrentBlock)
                lngBytesProcessed = lngBytesProcessed + intBytesInCurrentBlock

            Loop

            csCryptStream.Close()
            fsInput.Close()
            fsOutput.Close()

            '
            ' Quelldatei löschen, wenn kein Fehler bei Verschlüsselung auftrat
            '
            If Direction = CryptoAction.ActionEncrypt Then
                Call New FileInfo(strFileToEncrypt).Delete()
            End If
            If Direction = CryptoAction.ActionDecrypt Then
                Call New FileInfo(strFileToDecrypt).Delete()
            End If
        Catch
            If fsInput IsNot Nothing Then fsInput.Close()
            If fsOutput IsNot Nothing Then fsOutput.Close()
        End Try
    End Sub

    Public Function EncryptOrDecryptStream(ByVal fsInput As MemoryStream, bytKey As Byte(), bytIV As Byte(), Direction As cCrypt.CryptoAction) As MemoryStream

        Dim bytBuffer() As Byte
        Dim lngBytesProcessed As Long
        Dim lngFileLength As Long
        Dim intBytesInCurrentBlock As Integer
        Dim cRijndael As RijndaelManaged
        Dim csCryptStream As CryptoStream
        Dim fsOutput As MemoryStream

        Try
            fsOutput = New MemoryStream
            ReDim bytBuffer(4096)
            lngBytesProcessed = 0
            lngFileLength = fsInput.Length

            cRijndael = New RijndaelManaged()

            Select Case Direction
                Case CryptoAction.ActionEncrypt
                    csCryptStream = New CryptoStream(fsOutput, cRijndael.CreateEncryptor(bytKey, bytIV), CryptoStreamMode.Write)
                Case CryptoAction.ActionDecrypt
                    csCryptStream = New CryptoStream(fsOutput, cRijndael.CreateDecryptor(bytKey, bytIV), CryptoStreamMode.Write)
            End Select

            Do While lngBytesProcessed < lngFileLength

                intBytesInCurrentBlock = fsInput.Read(bytBuffer, 0, 4096)

                csCryptStream.Write(bytBuffer, 0, intBytesInCurrentBlock)
                lngBytesProcessed = lngBytesProcessed + intBytesInCurrentBlock

            Loop

            csCryptStream.Close()
        Catch
        End Try
        Return fsOutput
    End Function

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''API Declaration for ZLib DLL.

#Region "API Declarations - ZLib 1.1.4"

    <DllImport("zlib.DLL", EntryPoint:="compress")>
    Private Shared Function CompressByteArray(ByVal dest() As Byte, ByRef destLen As Integer, ByVal src() As Byte, ByVal srcLen As Integer) As Int32
    End Function

    <DllImport("zlib.DLL", EntryPoint:="uncompress")>
    Private Shared Function UncompressByteArray(ByVal dest() As Byte, ByRef destLen As Integer, ByVal src() As Byte, ByVal srcLen As Integer) As Int32
    End Function
#End Region
    Public Function CompressBytes(ByRef Data() As Byte, Optional ByRef TempBuffer() As Byte = Nothing) As Integer
        Dim DestLen As Int64 = UBound(Data) + 1
        Dim hr As Integer
        Dim UseSameArray As Boolean
        Dim Length As Integer

        If TempBuffer Is Nothing Then
            UseSameArray = False
        Else
            UseSameArray = True
        End If
        Length = UBound(Data) + 1
        Length = CInt(Length + Length * 0.01 + 12)
        ReDim TempBuffer(Length)
        hr = CompressByteArray(TempBuffer, Length, Data, UBound(Data) + 1)
        If hr = 0 Then
            If UseSameArray Then
                ' We must preserve the Extra Buffer space
                ' so what we do here is resize to the new length 
                ' for the size of the returned compressed data 
                ReDim Preserve TempBuffer(0 To (Length - 1))
            Else
                ' else copy the compressed data and resize to new length
                ReDim Data(0 To (Length - 1))
                Array.Copy(TempBuffer, Data, Length)
                TempBuffer = Nothing
            End If
            Return Length
        Else
            Return -1 'Error
        End If
    End Function

    Public Function DeCompressBytes(ByRef Data() As Byte, ByVal Origsize As Integer, Optional ByRef TempBuffer() As Byte = Nothing) As Integer
        Dim hr As Integer
        Dim UseSameArray As Boolean
        Dim Length As Integer = CInt(Origsize + Origsize * 0.01 + 12)

        If TempBuffer Is Nothing Then
            UseSameArray = False
        Else
            UseSameArray = True
        End If
        ReDim TempBuffer(0 To Length)
        hr = UncompressByteArray(TempBuffer, Origsize, Data, UBound(Data) + 1)
        If hr = 0 Then
            If UseSameArray Then
                ReDim Preserve TempBuffer(0 To (Origsize - 1))
            Else
                ReDim Data(0 To (Origsize - 1))
                Array.Copy(TempBuffer, Data, Origsize)
                TempBuffer = Nothing
            End If
            Return Origsize
        Else
            Return -1
        End If
    End Function
End Class
