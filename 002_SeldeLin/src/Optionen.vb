''' <summary>
''' Copies the application's configuration between the registry section "Konfiguration", accessed
''' through Common.Registrierung, and the shared Einstellungen object. EinstellungenLaden reads each
''' key and treats an empty string as unset. For an unset key it either applies a default written
''' here, keeps the value Einstellungen already holds, or stores the empty string as is, depending
''' on the setting. EinstellungenSpeichern writes the current values back under the same key names,
''' skipping past any write that fails. Several key names differ from the member names (for example
''' "Autologin" or "SofortScannen"), so a setting that is added or renamed has to be changed in both
''' methods with identical key strings.
''' </summary>
Module Optionen

    ''' <summary>
    ''' Has no error handler, so an exception from aRegRead or from converting a stored string into
    ''' an enum or Boolean member goes to the caller. Any assignments made before that point stay in
    ''' Einstellungen.
    ''' </summary>
    Public Sub EinstellungenLaden()

        ' Read with no default: when the key is unset the directory stays empty and the
        ' trailing-separator step below is skipped.
        Einstellungen.EL_Verzeichnis = Common.Registrierung.aRegRead("Konfiguration", "ELVerzeichnis")
        ' Makes sure a configured path ends in a backslash so that file names can be appended
        ' directly. For example "C:\Daten" becomes "C:\Daten\", while "C:\Daten\" is left
        ' unchanged.
        If Einstellungen.EL_Verzeichnis <> "" Then
            If Right(Einstellungen.EL_Verzeichnis, 1) <> "\" Then Einstellungen.EL_Verzeichnis &= "\"
        End If

        'Scanner und Photo
        If Common.Registrierung.aRegRead("Konfiguration", "Scanner_Filter_für_leere_Seiten") = "" Then Einstellungen.Filter_für_leere_Seiten = EnumScannerWeissFilter.Normal Else Einstellungen.Filter_für_leere_Seiten = Common.Registrierung.aRegRead("Konfiguration", "Scanner_Filter_für_leere_Seiten")
        ' Same pattern for the default colour mode: an unset key gives
        ' EnumScannerFarben.SchwarzWeiß. The quality and tray lines below default to their
        ' Standard members in the same way.
        If Common.Registrierung.aRegRead("Konfiguration", "Scanner_Standard_Farben") = "" Then Einstellungen.Scanner_Standard_Farben = EnumScannerFarben.SchwarzWeiß Else Einstellungen.Scanner_Standard_Farben = Common.Registrierung.aRegRead("Konfiguration", "Scanner_Standard_Farben")
        If Common.Registrierung.aRegRead("Konfiguration", "Scanner_Standard_Qualität") = "" Then Einstellungen.Scanner_Standard_Qualität = EnumScannerQualität.Standard Else Einstellungen.Scanner_Standard_Qualität = Common.Registrierung.aRegRead("Konfiguration", "Scanner_Standard_Qualität")
        If Common.Registrierung.aRegRead("Konfiguration", "Scanner_Standard_Schacht") = "" Then Einstellungen.Scanner_Standard_Schacht = EnumScannerSchacht.Standard Else Einstellungen.Scanner_Standard_Schacht = Common.Registrierung.aRegRead("Konfiguration", "Scanner_Standard_Schacht")

        ' EinstellungenSpeichern writes this setting as an Integer, so the stored text is a
        ' number, which is converted back into EnumAccessBar here. An unset key gives
        ' FastAccessBar.
        If Common.Registrierung.aRegRead("Konfiguration", "SeldeLin_Zugriffsleiste") = "" Then Einstellungen.SeldeLin_Zugriffsleiste = EnumAccessBar.FastAccessBar Else Einstellungen.SeldeLin_Zugriffsleiste = Common.Registrierung.aRegRead("Konfiguration", "SeldeLin_Zugriffsleiste")
        ' An unset key means no favourite is opened at start (KeineAktion). The right-hand side of
        ' the default is qualified by a type that has the same name as the Einstellungen member.
        If Common.Registrierung.aRegRead("Konfiguration", "Dateien_Favorit_Beim_Start_Laden") = "" Then Einstellungen.Dateien_Favorit_Beim_Start_Laden = Dateien_Favorit_Beim_Start_Laden.KeineAktion Else Einstellungen.Dateien_Favorit_Beim_Start_Laden = Common.Registrierung.aRegRead("Konfiguration", "Dateien_Favorit_Beim_Start_Laden")
        If Common.Registrierung.aRegRead("Konfiguration", "Photo_Favorit_Beim_Start_Laden") = "" Then Einstellungen.Photo_Favorit_Beim_Start_Laden = Photo_Favorit_Beim_Start_Laden.KeineAktion Else Einstellungen.Photo_Favorit_Beim_Start_Laden = Common.Registrierung.aRegRead("Konfiguration", "Photo_Favorit_Beim_Start_Laden")

        ' From here to the favourite blocks, string settings are assigned unconditionally. An
        ' unset key therefore overwrites any earlier value with whatever aRegRead returns, and no
        ' default is applied.
        Einstellungen.SQL_Server_IP_Adresse = Common.Registrierung.aRegRead("Konfiguration", "SQL-Server")
        Einstellungen.PDF_über_ePrinter_importieren_Verzeichnis = Common.Registrierung.aRegRead("Konfiguration", "PDFScanWatch")
        Einstellungen.VideoSono_Import_Verzeichnis = Common.Registrierung.aRegRead("Konfiguration", "VideoSono_Import_Verzeichnis")

        ' This value is stored under the registry key "Scanner", not under a key named after the
        ' member.
        Einstellungen.Scanner_Fax_Treiber = Common.Registrierung.aRegRead("Konfiguration", "Scanner")
        Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis = Common.Registrierung.aRegRead("Konfiguration", "Benutzerdefiniertes_GDT_Verzeichnis")


        ' The DICOM and e-mail settings are copied straight from the registry with no emptiness
        ' test. EinstellungenSpeichern writes them back under the same key names.
        Einstellungen.DICOM_CD_Import = Common.Registrierung.aRegRead("Konfiguration", "DICOM_CD_Import")
        Einstellungen.eMail_Pos_Splitter1 = Common.Registrierung.aRegRead("Konfiguration", "eMail_Pos_Splitter1")
        Einstellungen.eMail_Pos_Splitter2 = Common.Registrierung.aRegRead("Konfiguration", "eMail_Pos_Splitter2")
        Einstellungen.EMail_Anhänge_Sofort_Öffnen = Common.Registrierung.aRegRead("Konfiguration", "EMail_Anhänge_Sofort_Öffnen")

        ' The three scanner import favourites are stored as pairs: Bezeichnung is the label and
        ' Verzeichnis is the directory. Number n in one key always goes with number n in the
        ' other.
        Einstellungen.Scanner_ImportFavorit1_Bezeichnung = Common.Registrierung.aRegRead("Konfiguration", "Scanner_ImportFavorit1_Bezeichnung")
        Einstellungen.Scanner_ImportFavorit2_Bezeichnung = Common.Registrierung.aRegRead("Konfiguration", "Scanner_ImportFavorit2_Bezeichnung")
        Einstellungen.Scanner_ImportFavorit3_Bezeichnung = Common.Registrierung.aRegRead("Konfiguration", "Scanner_ImportFavorit3_Bezeichnung")
        Einstellungen.Scanner_ImportFavorit1_Verzeichnis = Common.Registrierung.aRegRead("Konfiguration", "Scanner_ImportFavorit1_Verzeichnis")
        Einstellungen.Scanner_ImportFavorit2_Verzeichnis = Common.Registrierung.aRegRead("Konfiguration", "Scanner_ImportFavorit2_Verzeichnis")
        Einstellungen.Scanner_ImportFavorit3_Verzeichnis = Common.Registrierung.aRegRead("Konfiguration", "Scanner_ImportFavorit3_Verzeichnis")


        ' Same label and directory pairing for the three file favourites. The favourite chosen for
        ' start-up is a separate key, read above.
        Einstellungen.Dateien_Favorit1_Bezeichnung = Common.Registrierung.aRegRead("Konfiguration", "Dateien_Favorit1_Bezeichnung")
        Einstellungen.Dateien_Favorit2_Bezeichnung = Common.Registrierung.aRegRead("Konfiguration", "Dateien_Favorit2_Bezeichnung")
        Einstellungen.Dateien_Favorit3_Bezeichnung = Common.Registrierung.aRegRead("Konfiguration", "Dateien_Favorit3_Bezeichnung")
        Einstellungen.Dateien_Favorit1_Verzeichnis = Common.Registrierung.aRegRead("Konfiguration", "Dateien_Favorit1_Verzeichnis")
        Einstellungen.Dateien_Favorit2_Verzeichnis = Common.Registrierung.aRegRead("Konfiguration", "Dateien_Favorit2_Verzeichnis")
        Einstellungen.Dateien_Favorit3_Verzeichnis = Common.Registrierung.aRegRead("Konfiguration", "Dateien_Favorit3_Verzeichnis")

        ' Same label and directory pairing for the three photo favourites, read as they are stored
        ' with no default.
        Einstellungen.Photo_Favorit1_Bezeichnung = Common.Registrierung.aRegRead("Konfiguration", "Photo_Favorit1_Bezeichnung")
        Einstellungen.Photo_Favorit2_Bezeichnung = Common.Registrierung.aRegRead("Konfiguration", "Photo_Favorit2_Bezeichnung")
        Einstellungen.Photo_Favorit3_Bezeichnung = Common.Registrierung.aRegRead("Konfiguration", "Photo_Favorit3_Bezeichnung")
        Einstellungen.Photo_Favorit1_Verzeichnis = Common.Registrierung.aRegRead("Konfiguration", "Photo_Favorit1_Verzeichnis")
        Einstellungen.Photo_Favorit2_Verzeichnis = Common.Registrierung.aRegRead("Konfiguration", "Photo_Favorit2_Verzeichnis")
        Einstellungen.Photo_Favorit3_Verzeichnis = Common.Registrierung.aRegRead("Konfiguration", "Photo_Favorit3_Verzeichnis")

        ' From here to the OCR line, each flag is assigned only when its key holds text. An unset
        ' key leaves whatever value Einstellungen already had, instead of forcing False. A stored
        ' text that cannot be converted to the member's type raises an exception here.
        If Common.Registrierung.aRegRead("Konfiguration", "Autologin") <> "" Then Einstellungen.Automatische_Benutzeranmeldung = Common.Registrierung.aRegRead("Konfiguration", "Autologin")
        If Common.Registrierung.aRegRead("Konfiguration", "PDFScanImport") <> "" Then Einstellungen.PDF_über_ePrinter_importieren = Common.Registrierung.aRegRead("Konfiguration", "PDFScanImport")
        If Common.Registrierung.aRegRead("Konfiguration", "BetaVersion") <> "" Then Einstellungen.Beta_Version_Verwenden = Common.Registrierung.aRegRead("Konfiguration", "BetaVersion")
        If Common.Registrierung.aRegRead("Konfiguration", "Scanner_Duplex_Modus_erzwingen") <> "" Then Einstellungen.Duplex_Modus_erzwingen = Common.Registrierung.aRegRead("Konfiguration", "Scanner_Duplex_Modus_erzwingen")
        If Common.Registrierung.aRegRead("Konfiguration", "SofortScannen") <> "" Then Einstellungen.Scanner_sofort_starten_beim_laden = Common.Registrierung.aRegRead("Konfiguration", "SofortScannen")

        ' Same keep-if-unset rule for choosing between importing video from a directory and
        ' importing it from the grabber.
        If Common.Registrierung.aRegRead("Konfiguration", "VideoSono_Import_Von_Verzeichnis_Statt_Grabber") <> "" Then Einstellungen.VideoSono_Import_Von_Verzeichnis_Statt_Grabber = Common.Registrierung.aRegRead("Konfiguration", "VideoSono_Import_Von_Verzeichnis_Statt_Grabber")

        If Common.Registrierung.aRegRead("Konfiguration", "Kein_Automatisches_Update") <> "" Then Einstellungen.Kein_Automatisches_Update = Common.Registrierung.aRegRead("Konfiguration", "Kein_Automatisches_Update")
        If Common.Registrierung.aRegRead("Konfiguration", "Benutzerdefiniertes_GDT_Verzeichnis_Aktiv") <> "" Then Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis_Aktiv = Common.Registrierung.aRegRead("Konfiguration", "Benutzerdefiniertes_GDT_Verzeichnis_Aktiv")


        If Common.Registrierung.aRegRead("Konfiguration", "Scanner_Beim_Datei_Import_Alle_Dateien_Importieren") <> "" Then Einstellungen.Scanner_Beim_Datei_Import_Alle_Dateien_Importieren = Common.Registrierung.aRegRead("Konfiguration", "Scanner_Beim_Datei_Import_Alle_Dateien_Importieren")

        If Common.Registrierung.aRegRead("Konfiguration", "Photo_Bilder_nach_dem_Archivieren_löschen") <> "" Then Einstellungen.Photo_Bilder_nach_dem_Archivieren_löschen = Common.Registrierung.aRegRead("Konfiguration", "Photo_Bilder_nach_dem_Archivieren_löschen")

        If Common.Registrierung.aRegRead("Konfiguration", "OCR_Dokumentenerkennung_Deaktivieren") <> "" Then Einstellungen.OCR_Dokumentenerkennung_Deaktivieren = Common.Registrierung.aRegRead("Konfiguration", "OCR_Dokumentenerkennung_Deaktivieren")


        ' Unlike the flags above, this one is on by default: an unset key sets Beenden_mit_Hinweis
        ' to True instead of keeping the previous value.
        If Common.Registrierung.aRegRead("Konfiguration", "Beenden_mit_Hinweis") = "" Then
            Einstellungen.Beenden_mit_Hinweis = True
        Else
            Einstellungen.Beenden_mit_Hinweis = Common.Registrierung.aRegRead("Konfiguration", "Beenden_mit_Hinweis")
        End If

        ' The four display settings use the reverse test (non-empty first) but the same logic: a
        ' stored value wins, and otherwise preview visible is True and the mouse wheel scrolls.
        If Common.Registrierung.aRegRead("Konfiguration", "AnzeigeVorschauSichtbar") <> "" Then Einstellungen.Anzeige_Vorschau_Sichtbar = Common.Registrierung.aRegRead("Konfiguration", "AnzeigeVorschauSichtbar") Else Einstellungen.Anzeige_Vorschau_Sichtbar = True
        If Common.Registrierung.aRegRead("Konfiguration", "AnzeigeFunktionMausrad") <> "" Then Einstellungen.Anzeige_Funktion_Mausrrad = Common.Registrierung.aRegRead("Konfiguration", "AnzeigeFunktionMausrad") Else Einstellungen.Anzeige_Funktion_Mausrrad = FunktionMausrad.Scrollen
        ' An unset zoom key falls back to ZoomMode.Zoom100Prozent. A stored value is converted
        ' from its registry string into the enum.
        If Common.Registrierung.aRegRead("Konfiguration", "AnzeigeZoomFaktor") <> "" Then Einstellungen.Anzeige_Zoom_Faktor = Common.Registrierung.aRegRead("Konfiguration", "AnzeigeZoomFaktor") Else Einstellungen.Anzeige_Zoom_Faktor = ZoomMode.Zoom100Prozent
        If Common.Registrierung.aRegRead("Konfiguration", "AnzeigeVorschaubilder") <> "" Then Einstellungen.Anzeige_Größe_Vorschaubilder = Common.Registrierung.aRegRead("Konfiguration", "AnzeigeVorschaubilder") Else Einstellungen._Anzeige_Größe_Vorschaubilder = AnzeigeGröße.Groß


    End Sub
    ''' <summary>
    ''' Writes settings back under the same "Konfiguration" key names that EinstellungenLaden reads,
    ''' so changing a key string in only one method would make that setting fall back to its default
    ''' on the next load.
    ''' </summary>
    Public Sub EinstellungenSpeichern()


        ' With On Error Resume Next, a write that raises an error is skipped and the next write
        ' still runs. The caller gets no sign that a value was not stored.
        On Error Resume Next
        ' The directory is written with the trailing backslash that EinstellungenLaden may have
        ' added, so reloading it does not change it again.
        Common.Registrierung.aRegWrite("Konfiguration", "ELVerzeichnis", Einstellungen.EL_Verzeichnis)


        ' Enum values such as the blank-page filter and the scanner defaults are passed to
        ' aRegWrite directly. EinstellungenLaden converts the stored text back into the enum type.
        Common.Registrierung.aRegWrite("Konfiguration", "Scanner_Filter_für_leere_Seiten", Einstellungen.Filter_für_leere_Seiten)
        Common.Registrierung.aRegWrite("Konfiguration", "Scanner_Duplex_Modus_erzwingen", Einstellungen.Duplex_Modus_erzwingen)

        ' Stored under "SQL-Server", with a hyphen. This is the only key in the module with a
        ' hyphen instead of underscores, so it must match the read in EinstellungenLaden exactly.
        Common.Registrierung.aRegWrite("Konfiguration", "SQL-Server", Einstellungen.SQL_Server_IP_Adresse)

        ' Booleans are written as they are and read back only when non-empty. A written False
        ' therefore comes back as False, not as the in-memory default.
        Common.Registrierung.aRegWrite("Konfiguration", "Autologin", Einstellungen.Automatische_Benutzeranmeldung)

        Common.Registrierung.aRegWrite("Konfiguration", "PDFScanImport", Einstellungen.PDF_über_ePrinter_importieren)
        Common.Registrierung.aRegWrite("Konfiguration", "PDFScanWatch", Einstellungen.PDF_über_ePrinter_importieren_Verzeichnis)

        Common.Registrierung.aRegWrite("Konfiguration", "BetaVersion", Einstellungen.Beta_Version_Verwenden)
        Common.Registrierung.aRegWrite("Konfiguration", "SofortScannen", Einstellungen.Scanner_sofort_starten_beim_laden)
        ' The three scanner defaults written here are the ones EinstellungenLaden replaces with
        ' Standard or SchwarzWeiß when the key is empty.
        Common.Registrierung.aRegWrite("Konfiguration", "Scanner_Standard_Farben", Einstellungen.Scanner_Standard_Farben)
        Common.Registrierung.aRegWrite("Konfiguration", "Scanner_Standard_Qualität", Einstellungen.Scanner_Standard_Qualität)
        Common.Registrierung.aRegWrite("Konfiguration", "Scanner_Standard_Schacht", Einstellungen.Scanner_Standard_Schacht)

        Common.Registrierung.aRegWrite("Konfiguration", "VideoSono_Import_Verzeichnis", Einstellungen.VideoSono_Import_Verzeichnis)
        Common.Registrierung.aRegWrite("Konfiguration", "VideoSono_Import_Von_Verzeichnis_Statt_Grabber", Einstellungen.VideoSono_Import_Von_Verzeichnis_Statt_Grabber)

        Common.Registrierung.aRegWrite("Konfiguration", "Kein_Automatisches_Update", Einstellungen.Kein_Automatisches_Update)
        Common.Registrierung.aRegWrite("Konfiguration", "Benutzerdefiniertes_GDT_Verzeichnis", Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis)
        Common.Registrierung.aRegWrite("Konfiguration", "Benutzerdefiniertes_GDT_Verzeichnis_Aktiv", Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis_Aktiv)

        ' The explicit conversion to Integer makes the stored value the numeric value of the enum.
        ' EinstellungenLaden converts that number back into EnumAccessBar.
        Common.Registrierung.aRegWrite("Konfiguration", "SeldeLin_Zugriffsleiste", CType(Einstellungen.SeldeLin_Zugriffsleiste, Integer))
        Common.Registrierung.aRegWrite("Konfiguration", "DICOM_CD_Import", Einstellungen.DICOM_CD_Import)
        Common.Registrierung.aRegWrite("Konfiguration", "eMail_Pos_Splitter1", Einstellungen.eMail_Pos_Splitter1)
        Common.Registrierung.aRegWrite("Konfiguration", "eMail_Pos_Splitter2", Einstellungen.eMail_Pos_Splitter2)
        Common.Registrierung.aRegWrite("Konfiguration", "EMail_Anhänge_Sofort_Öffnen", Einstellungen.EMail_Anhänge_Sofort_Öffnen)

        Common.Registrierung.aRegWrite("Konfiguration", "Scanner_Beim_Datei_Import_Alle_Dateien_Importieren", Einstellungen.Scanner_Beim_Datei_Import_Alle_Dateien_Importieren)
        Common.Registrierung.aRegWrite("Konfiguration", "OCR_Dokumentenerkennung_Deaktivieren", Einstellungen.OCR_Dokumentenerkennung_Deaktivieren)

        ' Written even when it holds the default True, so after the first save the key is set and
        ' EinstellungenLaden no longer needs its fallback.
        Common.Registrierung.aRegWrite("Konfiguration", "Beenden_mit_Hinweis", Einstellungen.Beenden_mit_Hinweis)

        ' The favourite pairs are written in the same grouping as they are read. Label n and
        ' directory n must stay together under matching key names.
        Common.Registrierung.aRegWrite("Konfiguration", "Scanner_ImportFavorit1_Bezeichnung", Einstellungen.Scanner_ImportFavorit1_Bezeichnung)
        Common.Registrierung.aRegWrite("Konfiguration", "Scanner_ImportFavorit2_Bezeichnung", Einstellungen.Scanner_ImportFavorit2_Bezeichnung)
        Common.Registrierung.aRegWrite("Konfiguration", "Scanner_ImportFavorit3_Bezeichnung", Einstellungen.Scanner_ImportFavorit3_Bezeichnung)
        Common.Registrierung.aRegWrite("Konfiguration", "Scanner_ImportFavorit1_Verzeichnis", Einstellungen.Scanner_ImportFavorit1_Verzeichnis)
        Common.Registrierung.aRegWrite("Konfiguration", "Scanner_ImportFavorit2_Verzeichnis", Einstellungen.Scanner_ImportFavorit2_Verzeichnis)
        Common.Registrierung.aRegWrite("Konfiguration", "Scanner_ImportFavorit3_Verzeichnis", Einstellungen.Scanner_ImportFavorit3_Verzeichnis)


        Common.Registrierung.aRegWrite("Konfiguration", "Dateien_Favorit1_Bezeichnung", Einstellungen.Dateien_Favorit1_Bezeichnung)
        Common.Registrierung.aRegWrite("Konfiguration", "Dateien_Favorit2_Bezeichnung", Einstellungen.Dateien_Favorit2_Bezeichnung)
        Common.Registrierung.aRegWrite("Konfiguration", "Dateien_Favorit3_Bezeichnung", Einstellungen.Dateien_Favorit3_Bezeichnung)
        Common.Registrierung.aRegWrite("Konfiguration", "Dateien_Favorit1_Verzeichnis", Einstellungen.Dateien_Favorit1_Verzeichnis)
        Common.Registrierung.aRegWrite("Konfiguration", "Dateien_Favorit2_Verzeichnis", Einstellungen.Dateien_Favorit2_Verzeichnis)
        Common.Registrierung.aRegWrite("Konfiguration", "Dateien_Favorit3_Verzeichnis", Einstellungen.Dateien_Favorit3_Verzeichnis)

        ' The file favourite chosen for start-up. When this key is empty, EinstellungenLaden falls
        ' back to KeineAktion.
        Common.Registrierung.aRegWrite("Konfiguration", "Dateien_Favorit_Beim_Start_Laden", Einstellungen.Dateien_Favorit_Beim_Start_Laden)

        Common.Registrierung.aRegWrite("Konfiguration", "Photo_Favorit1_Bezeichnung", Einstellungen.Photo_Favorit1_Bezeichnung)
        Common.Registrierung.aRegWrite("Konfiguration", "Photo_Favorit2_Bezeichnung", Einstellungen.Photo_Favorit2_Bezeichnung)
        Common.Registrierung.aRegWrite("Konfiguration", "Photo_Favorit3_Bezeichnung", Einstellungen.Photo_Favorit3_Bezeichnung)
        Common.Registrierung.aRegWrite("Konfiguration", "Photo_Favorit1_Verzeichnis", Einstellungen.Photo_Favorit1_Verzeichnis)
        Common.Registrierung.aRegWrite("Konfiguration", "Photo_Favorit2_Verzeichnis", Einstellungen.Photo_Favorit2_Verzeichnis)
        Common.Registrierung.aRegWrite("Konfiguration", "Photo_Favorit3_Verzeichnis", Einstellungen.Photo_Favorit3_Verzeichnis)

        ' The photo favourite chosen for start-up. It has the same empty-key fallback to
        ' KeineAktion on load.
        Common.Registrierung.aRegWrite("Konfiguration", "Photo_Favorit_Beim_Start_Laden", Einstellungen.Photo_Favorit_Beim_Start_Laden)

        ' Last write of the method. Because of On Error Resume Next, it still runs even when
        ' earlier writes failed.
        Common.Registrierung.aRegWrite("Konfiguration", "Photo_Bilder_nach_dem_Archivieren_löschen", Einstellungen.Photo_Bilder_nach_dem_Archivieren_löschen)
    End Sub
End Module
