Imports Microsoft.Win32

''' <summary>Einstellungen unter HKEY_CURRENT_USER\Software\SeldeLin\&lt;aBereich&gt;.</summary>
Public Module Registrierung

    Public Function aRegRead(ByVal aBereich As String, ByVal aKey As String) As String 'aBereich ist der Unterschlüssel unter Software\SeldeLin, z.B. "Konfiguration". Fehlt der Wert, wird "" zurückgegeben.
        On Error Resume Next
        aRegRead = ""
        Dim KeyValue As RegistryKey
        KeyValue = Registry.CurrentUser.OpenSubKey("Software\SeldeLin\" & aBereich)
        aRegRead = CStr(KeyValue.GetValue(aKey, "")) 'Auslesen des Wertes
        KeyValue.Close()
    End Function

    'Alle Programmabschnitte lesen denselben Schlüssel (aRegRead kennt keinen Abschnitt).
    Public Function aRegWrite(ByVal aBereich As String, ByVal aKey As String, ByVal aValue As Object, Optional ByVal aAbschnitt As Programmabschnitt = Programmabschnitt.Allgemein) As Boolean
        Dim KeyValue As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\SeldeLin\" & aBereich)
        KeyValue.SetValue(aKey, CStr(aValue)) 'Schreiben des Wertes
        KeyValue.Close()
        Return True
    End Function

End Module
