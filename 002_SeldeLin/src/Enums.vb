''' <summary>
''' Auswahlwerte der Einstellungen (clsSeldeLinEinstellungen). Sie werden als Zahl in der
''' Registrierung unter "Konfiguration" abgelegt.
''' </summary>
Public Enum EnumScannerWeissFilter
    Ausschalten = 0
    Schwach = 1
    Normal = 2
    Stark = 3
End Enum

Public Enum EnumScannerSchacht
    Standard = 0
    Flachbett = 1
    Dokumenteneinzug = 2
End Enum

Public Enum EnumScannerQualität
    Standard = 0
    Hoch = 1
    Brillant = 2
End Enum

Public Enum EnumScannerFarben
    SchwarzWeiß = 0
    Graustufen = 1
    Farbe = 2
End Enum

Public Enum EnumAccessBar
    FastAccessBar = 0
    SideBar_Links_Einblendbar = 1
    SideBar_Rechts_Fest = 2
    Ausblenden = 3
    ' Die schnelle Zugriffsleiste ist die frühere Form; der Timer fragt sie unter diesem Namen ab.
    FrühereVersionNichtBenutzen = 0
End Enum

''' <summary>
''' Keines und KeineAktion stehen beide für "kein Favorit beim Start".
''' </summary>
Public Enum Photo_Favorit_Beim_Start_Laden
    KeineAktion = 0
    Keines = 0
    Favorit1 = 1
    Favorit2 = 2
    Favorit3 = 3
End Enum

Public Enum Dateien_Favorit_Beim_Start_Laden
    KeineAktion = 0
    Favorit1 = 1
    Favorit2 = 2
    Favorit3 = 3
End Enum

Public Enum FunktionMausrad
    Zoom = 0
    Scrollen = 1
End Enum

Public Enum ZoomMode
    Zoom100Prozent = 100
End Enum

Public Enum AnzeigeGröße
    Groß = 0
End Enum
