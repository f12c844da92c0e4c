''' <summary>
''' Die Programmeinstellungen von SeldeLin.
''' </summary>
Partial Module modSQLReg

    ''' <summary>Die Programmeinstellungen (Registrierung "Konfiguration"), geladen von Optionen.EinstellungenLaden.</summary>
    Public Einstellungen As New clsSeldeLinEinstellungen.seldelinEinstellungen

End Module
