''' <summary>Der Programmteil, für den ein Registrierungswert geschrieben wird.</summary>
Public Enum Programmabschnitt
    Allgemein = 0
    Fuer_alle_Benutzer
    FaxServer
    SeldeLin_FaxServer
End Enum
