''' <summary>
''' Signatur eines archivierten Objekts: wer, wann, wo, zu welchem Patienten/Kontakt oder
''' Privatarchiv und mit welchen SHA-512-Prüfsummen archiviert wurde. Dokument.LadeSignatur,
''' SchreibeSignatur und CopyToSignatur übertragen die Werte; SignaturWrite und
''' SignaturReadFromDatabase (modSQLReg) verschlüsseln und lesen sie als SigData der DiskN-Tabellen.
''' </summary>
Public Class defSignaturAsClass
    Public FileNr As Integer
    Public KontaktNr As String
    ''' <summary>Archivierungsdatum als Text, z. B. "12.03.2021".</summary>
    Public Datum As String
    ''' <summary>Archivierungsuhrzeit als Text, z. B. "14:05:33".</summary>
    Public Zeit As String
    Public Stichwort As String
    Public Mandant As String
    Public Flag As String
    Public Notiz As String
    Public SHA512Unverschlüsselt As String
    Public SHA512Verschlüsselt As String
    Public Computername As String
    Public UserID As String
    Public UserName As String
    Public KontaktFirma As String
    Public KontaktName As String
    Public KontaktVorname As String
    Public KontaktStrasse As String
    Public KontaktPLZ As String
    Public KontaktOrt As String
    Public Geburtsdatum As String
    Public Rechte As String
    Public Archiv As String
    Public Kategorie As String
    ''' <summary>"Ja" für das Privatarchiv, sonst "Nein".</summary>
    Public IsPrivatArchiv As String
End Class

''' <summary>
''' Die beim Lesen aus der Datenbank gespeicherte Prüfsumme des unverschlüsselten Objekts und ob
''' das geladene Objekt sie bestätigt (ArchivModul.LoadDocumentFromDatabase).
''' </summary>
Public Class defSignaturFromDatabase
    Public SHA256Unverschlüsselt As String
    Public Check_SHA256Unverschlüsselt As Boolean
End Class

''' <summary>
''' Ergebnis der OCR-Auswertung der ersten gescannten Seite (OCRErkennung).
''' </summary>
Public Class defOCRDaten
    Public OCR_Beschriftung As String
    Public OCR_Briefdatum As String
    Public OCR_Geburtsdatum As String
    Public OCR_Notiz As String
    Public OCR_Patientenname As String
    Public OCR_Postfächer As String
    Public OCR_Erfolgreich As Boolean
End Class
