' Defines the settings object that a property grid edits, plus the dialog editors behind its
' folder and action entries. Each property keeps its value in a backing field. Four display
' setters also write to the registry under "Konfiguration", and the GDT, PDF-to-ePrinter and
' access-bar setters act directly on MDIform or on open forms. Entries that carry an Editor
' attribute open one of the private UITypeEditor classes below; most of those hide frmKonfig while
' their own dialog runs and show it again afterwards. Four entries keep no value at all and exist
' only to launch an action.
Imports System.Drawing.Design
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports SeldeLin.Common

''' <summary>
''' Container for the settings class and its editors. The editors are Private, so only the Editor
''' attributes inside this class can reach them.
''' </summary>
Public Class clsSeldeLinEinstellungen
    ''' <summary>
    ''' Category, Description and DefaultValue only steer the property grid. DefaultValue does not
    ''' initialise a field, so every backing field starts at its type default (False, 0 or Nothing)
    ''' until a setter or direct assignment fills it. The grid compares against DefaultValue to
    ''' decide bold display and Reset, and Reset goes through the setter, so resetting a
    ''' registry-backed property also writes to the registry.
    ''' </summary>
    <DefaultProperty("Title")> Public Class seldelinEinstellungen
#Region "Anzeige-Einstellungen"
        ''' <summary>
        ''' One of four display settings whose setter persists the value at once instead of waiting
        ''' for a save step.
        ''' </summary>
        <Category("Anzeige-Einstellungen")>
        <Description("Gibt an, ob die Vorschau angezeigt werden soll.")>
        <DefaultValue(True)>
        Public Property Anzeige_Vorschau_Sichtbar As Boolean
            Get
                Return _Anzeige_Vorschau_Sichtbar
            End Get
            Set(value As Boolean)
                ' The registry write comes before the field update. If aRegWrite throws, the field
                ' keeps its old value. Assigning the same value again still writes.
                Registrierung.aRegWrite("Konfiguration", "AnzeigeVorschauSichtbar", value)
                _Anzeige_Vorschau_Sichtbar = value
            End Set
        End Property
        ''' <summary>
        ''' Public backing field. Assigning it directly skips the registry write in the setter
        ''' above, which is the way to change the value in memory only.
        ''' </summary>
        Public _Anzeige_Vorschau_Sichtbar As Boolean

        <Category("Anzeige-Einstellungen")>
        <Description("Standardbelegung für das Mausrad.")>
        <DefaultValue("Zoom")>
        Public Property Anzeige_Funktion_Mausrrad As FunktionMausrad
            Get
                Return _Anzeige_Funktion_Mausrrad
            End Get
            Set(value As FunktionMausrad)
                ' The enum value is passed to aRegWrite as it is; how it is stored depends on
                ' aRegWrite.
                Registrierung.aRegWrite("Konfiguration", "AnzeigeFunktionMausrad", value)
                _Anzeige_Funktion_Mausrrad = value
            End Set
        End Property
        ''' <summary>
        ''' Public backing field for the mouse-wheel setting; direct assignment bypasses the
        ''' registry write.
        ''' </summary>
        Public _Anzeige_Funktion_Mausrrad As FunktionMausrad

        <Category("Anzeige-Einstellungen")>
        <Description("Zoom-Faktor der Standardeinstellung.")>
        <DefaultValue(100)>
        Public Property Anzeige_Zoom_Faktor As ZoomMode
            Get
                Return _Anzeige_Zoom_Faktor
            End Get
            Set(value As ZoomMode)
                ' Persists the zoom setting under "AnzeigeZoomFaktor" before the field changes, in
                ' the same order as the other display setters.
                Registrierung.aRegWrite("Konfiguration", "AnzeigeZoomFaktor", value)
                _Anzeige_Zoom_Faktor = value
            End Set
        End Property
        ''' <summary>
        ''' Public backing field for the zoom setting; direct assignment bypasses the registry
        ''' write.
        ''' </summary>
        Public _Anzeige_Zoom_Faktor As ZoomMode

        <Category("Anzeige-Einstellungen")>
        <Description("Standardbelegung der Vorschaubilder.")>
        <DefaultValue("Groß")>
        Public Property Anzeige_Größe_Vorschaubilder As AnzeigeGröße
            Get
                Return _Anzeige_Größe_Vorschaubilder
            End Get
            Set(value As AnzeigeGröße)
                ' Stored under "AnzeigeVorschaubilder", a value name that differs from the
                ' property name, so code reading it back has to use this name.
                Registrierung.aRegWrite("Konfiguration", "AnzeigeVorschaubilder", value)
                _Anzeige_Größe_Vorschaubilder = value
            End Set
        End Property
        ''' <summary>
        ''' Public backing field for the thumbnail size; direct assignment bypasses the registry
        ''' write.
        ''' </summary>
        Public _Anzeige_Größe_Vorschaubilder As AnzeigeGröße
#End Region

#Region "Schnittstellen"
        ''' <summary>
        ''' Plain pass-through with no registry write and no check that the folder exists. The
        ''' grid's "..." button opens MyFolderBrowser.
        ''' </summary>
        <Category("Schnittstellen")>
        <Browsable(True)>
        <DefaultValue("")>
        <Description("Verzeichnis zu EL")>
        <Editor(GetType(MyFolderBrowser), GetType(UITypeEditor))>
        Public Property EL_Verzeichnis As String
            Get
                Return Core_EL_Verzeichnis
            End Get
            Set(value As String)
                Core_EL_Verzeichnis = value
            End Set
        End Property
        ''' <summary>
        ''' Private field, because Dim in a class declares a private member, so only the property
        ''' can reach it.
        ''' </summary>
        Dim Core_EL_Verzeichnis As String

        ''' <summary>
        ''' This setter and the Aktiv setter below each check the other's state, so the order in
        ''' which they are set does not matter. Whichever is set last applies the folder, provided
        ''' the flag is True and the folder exists.
        ''' </summary>
        <Category("Schnittstellen")>
        <Browsable(True)>
        <DefaultValue("")>
        <Description("Gibt ein benutzerdefinierte GDT-Verzeichnis an. Die Einstellung muss separat aktiviert werden mit der Option Benutzerdefiniertes_GDT_Verzeichnis_Aktiv!")>
        <Editor(GetType(MyFolderBrowser), GetType(UITypeEditor))>
        Public Property Benutzerdefiniertes_GDT_Verzeichnis As String
            Get
                Return _Benutzerdefiniertes_GDT_Verzeichnis
            End Get
            Set(value As String)
                ' The value is always kept in memory, even when it is not applied below.
                _Benutzerdefiniertes_GDT_Verzeichnis = value

                ' Worked case: the folder is set to an existing directory while the flag is False,
                ' so only the field changes. When the flag is later set to True, the Aktiv setter
                ' writes the registry and repoints the watcher.
                If _Benutzerdefiniertes_GDT_Verzeichnis_Aktiv AndAlso IO.Directory.Exists(_Benutzerdefiniertes_GDT_Verzeichnis) Then
                    Registrierung.aRegWrite("Konfiguration", "GDTVerzeichnis", _Benutzerdefiniertes_GDT_Verzeichnis)
                    ' Repoints the running GDT watcher, so the new folder takes effect without
                    ' restarting.
                    MDIform.GDTWatcher.Path = _Benutzerdefiniertes_GDT_Verzeichnis
                End If
            End Set
        End Property
        Private _Benutzerdefiniertes_GDT_Verzeichnis As String

        <Category("Schnittstellen")>
        <Description("Gibt an, ob das benutzerdefinierte GDT-Verzeichnis verwendet werden soll.")>
        <DefaultValue(False)>
        Public Property Benutzerdefiniertes_GDT_Verzeichnis_Aktiv As Boolean
            Get
                Return _Benutzerdefiniertes_GDT_Verzeichnis_Aktiv
            End Get
            Set(value As Boolean)
                ' The flag itself is never written to the registry here. Setting it to False
                ' leaves both the registry value and the watcher path as they were.
                _Benutzerdefiniertes_GDT_Verzeichnis_Aktiv = value

                ' Directory.Exists returns False for Nothing or an empty string, so enabling the
                ' flag before any folder is chosen does nothing beyond storing the flag.
                If value AndAlso IO.Directory.Exists(_Benutzerdefiniertes_GDT_Verzeichnis) Then
                    Registrierung.aRegWrite("Konfiguration", "GDTVerzeichnis", _Benutzerdefiniertes_GDT_Verzeichnis)
                    MDIform.GDTWatcher.Path = _Benutzerdefiniertes_GDT_Verzeichnis
                End If
            End Set
        End Property
        Private _Benutzerdefiniertes_GDT_Verzeichnis_Aktiv As Boolean
#End Region

#Region "Scanner-Einstellungen"
        ''' <summary>
        ''' The remaining scanner settings are plain fields with no side effects. Code elsewhere
        ''' reads them when it needs them.
        ''' </summary>
        <Category("Scanner-Einstellungen")>
        <Description("Gibt an, ob die automatische OCR Texterkennung deaktiviert werden soll.")>
        <DefaultValue(False)>
        Public Property OCR_Dokumentenerkennung_Deaktivieren As Boolean
            Get
                Return _OCR_Dokumentenerkennung_Deaktivieren
            End Get
            Set(value As Boolean)
                _OCR_Dokumentenerkennung_Deaktivieren = value
            End Set
        End Property
        Dim _OCR_Dokumentenerkennung_Deaktivieren As Boolean

        <Category("Scanner-Einstellungen")>
        <Description("Gibt an, ob der Duplex-Modul bei Scannern erzwungen werden soll.")>
        <DefaultValue(False)>
        Public Property Duplex_Modus_erzwingen As Boolean
            Get
                ' The property name and the backing field name differ, so searching for either
                ' name alone misses the other.
                Return Scanner_Duplex_Modus_erzwingen
            End Get
            Set(value As Boolean)
                Scanner_Duplex_Modus_erzwingen = value
            End Set
        End Property
        Dim Scanner_Duplex_Modus_erzwingen As Boolean

        <Category("Scanner-Einstellungen")>
        <Description("Gibt an, ob beim Datei-Import alle vorhandenen Dateien importiert werden sollen oder nur Dokument für Dokument.")>
        <DefaultValue(False)>
        Public Property Scanner_Beim_Datei_Import_Alle_Dateien_Importieren As Boolean
            Get
                Return _Scanner_Beim_Datei_Import_Alle_Dateien_Importieren
            End Get
            Set(value As Boolean)
                _Scanner_Beim_Datei_Import_Alle_Dateien_Importieren = value
            End Set
        End Property
        Dim _Scanner_Beim_Datei_Import_Alle_Dateien_Importieren As Boolean

        <Category("Scanner-Einstellungen")>
        <Description("Gibt an, ob beim Start des Scanner-Managers sofort gescannt werden soll.")>
        <DefaultValue(False)>
        Public Property Scanner_sofort_starten_beim_laden As Boolean
            Get
                Return _Scanner_sofort_starten_beim_laden
            End Get
            Set(value As Boolean)
                _Scanner_sofort_starten_beim_laden = value
            End Set
        End Property
        Dim _Scanner_sofort_starten_beim_laden As Boolean


        ''' <summary>
        ''' DefaultValue(Type, String) makes the grid convert the text "Normal" into the enum member
        ''' of that name to compare against.
        ''' </summary>
        <Category("Scanner-Einstellungen")>
        <Description("Wie stark soll der Filter für leere Seiten vorgehen?")>
        <DefaultValue(GetType(EnumScannerWeissFilter), "Normal")>
        Public Property Filter_für_leere_Seiten As EnumScannerWeissFilter
            Get
                ' The backing field is Scanner_Weiss_Filter, not a name derived from the property.
                Return Scanner_Weiss_Filter
            End Get
            Set(value As EnumScannerWeissFilter)
                Scanner_Weiss_Filter = value
            End Set
        End Property
        Dim Scanner_Weiss_Filter As EnumScannerWeissFilter

        ''' <summary>
        ''' Unlike the other scanner flags, this one acts on the application at once.
        ''' </summary>
        <Category("Scanner-Einstellungen")>
        <Description("Gibt an, ob die vom PDF-Scanner erhaltenen Dokumente über den ePrinter importiert werden sollen.")>
        <DefaultValue(False)>
        Public Property PDF_über_ePrinter_importieren As Boolean
            Get
                Return _PDF_über_ePrinter_importieren
            End Get
            Set(value As Boolean)
                _PDF_über_ePrinter_importieren = value
                ' The import timer on MDIform follows the flag directly: True starts it, False
                ' stops it.
                MDIform.tmrPDFtoEPrinter.Enabled = value
            End Set
        End Property
        Dim _PDF_über_ePrinter_importieren As Boolean

        <Category("Scanner-Einstellungen")>
        <Browsable(True)>
        <DefaultValue("")>
        <Description("Gibt das Verzeichnis an, über welches die vom PDF-Scanner erhaltenen Dokumente für den ePrinter importiert werden sollen.")>
        <Editor(GetType(MyFolderBrowser), GetType(UITypeEditor))>
        Public Property PDF_über_ePrinter_importieren_Verzeichnis As String
            Get
                Return _PDF_über_ePrinter_importieren_Verzeichnis
            End Get
            Set(value As String)
                ' The folder is stored without an existence check.
                _PDF_über_ePrinter_importieren_Verzeichnis = value

                ' Changing the folder re-applies the current flag to the timer, so the timer state
                ' matches the flag whichever of the two properties was set last.
                MDIform.tmrPDFtoEPrinter.Enabled = _PDF_über_ePrinter_importieren
            End Set
        End Property
        Dim _PDF_über_ePrinter_importieren_Verzeichnis As String


        ''' <summary>
        ''' ReadOnly(True) only stops editing in the grid. Code can still assign the value through
        ''' the setter.
        ''' </summary>
        <Category("Scanner-Einstellungen")>
        <Description("Gibt an, ob der Duplex-Modul bei Scannern erzwungen werden soll.")>
        <DefaultValue(False)>
        <[ReadOnly](True)>
        Public Property Scanner_Fax_Treiber As String
            Get
                Return _Scanner_Fax_Treiber
            End Get
            Set(value As String)
                _Scanner_Fax_Treiber = value
            End Set
        End Property
        Dim _Scanner_Fax_Treiber As String


        ''' <summary>
        ''' The default scan quality, from which the scanner code presumably starts; it is stored as
        ''' is with no side effect.
        ''' </summary>
        <Category("Scanner-Einstellungen")>
        <Description("Welche Qualität soll beim scannen als Standard verwendet werden?")>
        <DefaultValue(GetType(EnumScannerQualität), "Normal")>
        Public Property Scanner_Standard_Qualität As EnumScannerQualität
            Get
                Return _Scanner_Standard_Qualität
            End Get
            Set(value As EnumScannerQualität)
                _Scanner_Standard_Qualität = value
            End Set
        End Property
        Dim _Scanner_Standard_Qualität As EnumScannerQualität

        ''' <summary>
        ''' The default colour mode for scanning, stored as is with no side effect.
        ''' </summary>
        <Category("Scanner-Einstellungen")>
        <Description("Welche Farben sollen beim scannen als Standard verwendet werden?")>
        <DefaultValue(GetType(EnumScannerFarben), "Normal")>
        Public Property Scanner_Standard_Farben As EnumScannerFarben
            Get
                Return _Scanner_Standard_Farben
            End Get
            Set(value As EnumScannerFarben)
                _Scanner_Standard_Farben = value
            End Set
        End Property
        Dim _Scanner_Standard_Farben As EnumScannerFarben

        ''' <summary>
        ''' The default feeder for scanning, stored as is with no side effect.
        ''' </summary>
        <Category("Scanner-Einstellungen")>
        <Description("Welcher Schacht soll beim scannen als Standard verwendet werden?")>
        <DefaultValue(GetType(EnumScannerSchacht), "Normal")>
        Public Property Scanner_Standard_Schacht As EnumScannerSchacht
            Get
                Return _Scanner_Standard_Schacht
            End Get
            Set(value As EnumScannerSchacht)
                _Scanner_Standard_Schacht = value
            End Set
        End Property
        Dim _Scanner_Standard_Schacht As EnumScannerSchacht

        ''' <summary>
        ''' The three import favourites pair a folder (here and below) with a label (further down)
        ''' by their number 1 to 3. Folders are stored as picked, without an existence check.
        ''' </summary>
        <Category("Scanner-Einstellungen")>
        <Browsable(True)>
        <DefaultValue("")>
        <Description("Gibt das Verzeichnis an, welches beim Import unter dem 1. Favoriten geladen wird.")>
        <Editor(GetType(MyFolderBrowser), GetType(UITypeEditor))>
        Public Property Scanner_ImportFavorit1_Verzeichnis As String
            Get
                Return _Scanner_ImportFavorit1_Verzeichnis
            End Get
            Set(value As String)
                _Scanner_ImportFavorit1_Verzeichnis = value
            End Set
        End Property
        Dim _Scanner_ImportFavorit1_Verzeichnis As String

        <Category("Scanner-Einstellungen")>
        <Browsable(True)>
        <DefaultValue("")>
        <Description("Gibt das Verzeichnis an, welches beim Import unter dem 2. Favoriten geladen wird.")>
        <Editor(GetType(MyFolderBrowser), GetType(UITypeEditor))>
        Public Property Scanner_ImportFavorit2_Verzeichnis As String
            Get
                Return _Scanner_ImportFavorit2_Verzeichnis
            End Get
            Set(value As String)
                _Scanner_ImportFavorit2_Verzeichnis = value
            End Set
        End Property
        Dim _Scanner_ImportFavorit2_Verzeichnis As String

        <Category("Scanner-Einstellungen")>
        <Browsable(True)>
        <DefaultValue("")>
        <Description("Gibt das Verzeichnis an, welches beim Import unter dem 3. Favoriten geladen wird.")>
        <Editor(GetType(MyFolderBrowser), GetType(UITypeEditor))>
        Public Property Scanner_ImportFavorit3_Verzeichnis As String
            Get
                Return _Scanner_ImportFavorit3_Verzeichnis
            End Get
            Set(value As String)
                _Scanner_ImportFavorit3_Verzeichnis = value
            End Set
        End Property
        Dim _Scanner_ImportFavorit3_Verzeichnis As String

        ''' <summary>
        ''' The label shown for import favourite 1, matched to Scanner_ImportFavorit1_Verzeichnis by
        ''' number.
        ''' </summary>
        <Category("Scanner-Einstellungen")>
        <Description("Gibt die Beschriftung an, welche beim Import unter dem 1. Favoriten angezeigt wird.")>
        <DefaultValue(False)>
        Public Property Scanner_ImportFavorit1_Bezeichnung As String
            Get
                Return _Scanner_ImportFavorit1_Bezeichnung
            End Get
            Set(value As String)
                _Scanner_ImportFavorit1_Bezeichnung = value
            End Set
        End Property
        Dim _Scanner_ImportFavorit1_Bezeichnung As String

        <Category("Scanner-Einstellungen")>
        <Description("Gibt die Beschriftung an, welche beim Import unter dem 2. Favoriten angezeigt wird.")>
        <DefaultValue(False)>
        Public Property Scanner_ImportFavorit2_Bezeichnung As String
            Get
                Return _Scanner_ImportFavorit2_Bezeichnung
            End Get
            Set(value As String)
                _Scanner_ImportFavorit2_Bezeichnung = value
            End Set
        End Property
        Dim _Scanner_ImportFavorit2_Bezeichnung As String


        <Category("Scanner-Einstellungen")>
        <Description("Gibt die Beschriftung an, welche beim Import unter dem 3. Favoriten angezeigt wird.")>
        <DefaultValue(False)>
        Public Property Scanner_ImportFavorit3_Bezeichnung As String
            Get
                Return _Scanner_ImportFavorit3_Bezeichnung
            End Get
            Set(value As String)
                _Scanner_ImportFavorit3_Bezeichnung = value
            End Set
        End Property
        Dim _Scanner_ImportFavorit3_Bezeichnung As String
#End Region

#Region "Video-Einstellungen"
        ''' <summary>
        ''' Chooses between grabber capture and folder import for sono images. The folder used for
        ''' the import is VideoSono_Import_Verzeichnis.
        ''' </summary>
        <Category("Video-Einstellungen")>
        <Description("Gibt an, ob der Bild-Import über ein Verzeichnis erfolgen soll.")>
        <DefaultValue(False)>
        Public Property VideoSono_Import_Von_Verzeichnis_Statt_Grabber As Boolean
            Get
                Return _VideoSono_Import_Von_Verzeichnis_Statt_Grabber
            End Get
            Set(value As Boolean)
                _VideoSono_Import_Von_Verzeichnis_Statt_Grabber = value
            End Set
        End Property
        Dim _VideoSono_Import_Von_Verzeichnis_Statt_Grabber As Boolean

        ''' <summary>
        ''' Stored as picked; nothing here checks that the folder exists or is reachable.
        ''' </summary>
        <Category("Video-Einstellungen")>
        <Browsable(True)>
        <DefaultValue("")>
        <Description("Gibt das Verzeichnis an, in welches das Sono-Gerät die Bilder ablegt. Von diesem Verzeichnis importiert SeldeLin.")>
        <Editor(GetType(MyFolderBrowser), GetType(UITypeEditor))>
        Public Property VideoSono_Import_Verzeichnis As String
            Get
                Return _VideoSono_Import_Verzeichnis
            End Get
            Set(value As String)
                _VideoSono_Import_Verzeichnis = value
            End Set
        End Property
        Dim _VideoSono_Import_Verzeichnis As String

        ''' <summary>
        ''' Chooses between the archive and a folder as the export target. The folder used is
        ''' VideoSono_Export_Verzeichnis.
        ''' </summary>
        <Category("Video-Einstellungen")>
        <Description("Gibt an, ob beim Archivieren die Daten in ein Verzeichnis geschrieben werden sollen.")>
        <DefaultValue(False)>
        Public Property VideoSono_Export_In_Verzeichnis_Statt_Archiv As Boolean
            Get
                Return _VideoSono_Export_In_Verzeichnis_Statt_Archiv
            End Get
            Set(value As Boolean)
                _VideoSono_Export_In_Verzeichnis_Statt_Archiv = value
            End Set
        End Property
        Dim _VideoSono_Export_In_Verzeichnis_Statt_Archiv As Boolean

        <Category("Video-Einstellungen")>
        <Browsable(True)>
        <DefaultValue("")>
        <Description("Gibt das Verzeichnis an, in welches beim Archivieren die Daten als JPG-Dateien abgelegt werden.")>
        <Editor(GetType(MyFolderBrowser), GetType(UITypeEditor))>
        Public Property VideoSono_Export_Verzeichnis As String
            Get
                Return _VideoSono_Export_Verzeichnis
            End Get
            Set(value As String)
                _VideoSono_Export_Verzeichnis = value
            End Set
        End Property
        Dim _VideoSono_Export_Verzeichnis As String
#End Region

#Region "Photo-Einstellungen"

        ''' <summary>
        ''' The folder for the DICOM CD import, stored as picked through the folder browser with no
        ''' side effect.
        ''' </summary>
        <Category("Photo-Einstellungen")>
        <Browsable(True)>
        <DefaultValue("")>
        <Description("DICOM_CD_Import")>
        <Editor(GetType(MyFolderBrowser), GetType(UITypeEditor))>
        Public Property DICOM_CD_Import As String
            Get
                Return _DICOM_CD_Import
            End Get
            Set(value As String)
                _DICOM_CD_Import = value
            End Set
        End Property
        Dim _DICOM_CD_Import As String

        ''' <summary>
        ''' The photo module's fields are Public, so other code can read or set them without going
        ''' through the properties; none of these setters has side effects.
        ''' </summary>
        <Category("Photo-Einstellungen")>
        <Description("Gibt an, die Photos nach dem Archivieren direkt vom Datenträger gelöscht werden sollen.")>
        <DefaultValue(False)>
        Public Property Photo_Bilder_nach_dem_Archivieren_löschen As Boolean
            Get
                Return _Photo_Bilder_nach_dem_Archivieren_löschen
            End Get
            Set(value As Boolean)
                _Photo_Bilder_nach_dem_Archivieren_löschen = value
            End Set
        End Property
        Public _Photo_Bilder_nach_dem_Archivieren_löschen As Boolean

        ''' <summary>
        ''' The label for photo favourite button 1, matched by number to Photo_Favorit1_Verzeichnis.
        ''' </summary>
        <Category("Photo-Einstellungen")>
        <Description("Gibt die Bezeichnung der 1. Favoriten-Schaltfläche im Photo-Modul an.")>
        <DefaultValue(False)>
        Public Property Photo_Favorit1_Bezeichnung As String
            Get
                Return _Photo_Favorit1_Bezeichnung
            End Get
            Set(value As String)
                _Photo_Favorit1_Bezeichnung = value
            End Set
        End Property
        Public _Photo_Favorit1_Bezeichnung As String

        <Category("Photo-Einstellungen")>
        <Description("Gibt die Bezeichnung der 2. Favoriten-Schaltfläche im Photo-Modul an.")>
        <DefaultValue(False)>
        Public Property Photo_Favorit2_Bezeichnung As String
            Get
                Return _Photo_Favorit2_Bezeichnung
            End Get
            Set(value As String)
                _Photo_Favorit2_Bezeichnung = value
            End Set
        End Property
        Public _Photo_Favorit2_Bezeichnung As String

        <Category("Photo-Einstellungen")>
        <Description("Gibt die Bezeichnung der 3. Favoriten-Schaltfläche im Photo-Modul an.")>
        <DefaultValue(False)>
        Public Property Photo_Favorit3_Bezeichnung As String
            Get
                Return _Photo_Favorit3_Bezeichnung
            End Get
            Set(value As String)
                _Photo_Favorit3_Bezeichnung = value
            End Set
        End Property
        Public _Photo_Favorit3_Bezeichnung As String

        ''' <summary>
        ''' The folder for photo favourite 1, opened through MyFolderBrowser.
        ''' </summary>
        <Category("Photo-Einstellungen")>
        <Browsable(True)>
        <DefaultValue("")>
        <Description("Gibt die Bezeichnung der 1. Favoriten-Schaltfläche im Photo-Modul an.")>
        <Editor(GetType(MyFolderBrowser), GetType(UITypeEditor))>
        Public Property Photo_Favorit1_Verzeichnis As String
            Get
                Return _Photo_Favorit1_Verzeichnis
            End Get
            Set(value As String)
                _Photo_Favorit1_Verzeichnis = value
            End Set
        End Property
        Public _Photo_Favorit1_Verzeichnis As String

        <Category("Photo-Einstellungen")>
        <Browsable(True)>
        <DefaultValue("")>
        <Description("Gibt die Bezeichnung der 2. Favoriten-Schaltfläche im Photo-Modul an.")>
        <Editor(GetType(MyFolderBrowser), GetType(UITypeEditor))>
        Public Property Photo_Favorit2_Verzeichnis As String
            Get
                Return _Photo_Favorit2_Verzeichnis
            End Get
            Set(value As String)
                _Photo_Favorit2_Verzeichnis = value
            End Set
        End Property
        Public _Photo_Favorit2_Verzeichnis As String

        <Category("Photo-Einstellungen")>
        <Browsable(True)>
        <DefaultValue("")>
        <Description("Gibt die Bezeichnung der 3. Favoriten-Schaltfläche im Photo-Modul an.")>
        <Editor(GetType(MyFolderBrowser), GetType(UITypeEditor))>
        Public Property Photo_Favorit3_Verzeichnis As String
            Get
                Return _Photo_Favorit3_Verzeichnis
            End Get
            Set(value As String)
                _Photo_Favorit3_Verzeichnis = value
            End Set
        End Property
        Public _Photo_Favorit3_Verzeichnis As String

        ''' <summary>
        ''' The property and its enum type share a name, so inside this class the bare name
        ''' Photo_Favorit_Beim_Start_Laden can mean either; VB resolves it by context.
        ''' </summary>
        <Category("Photo-Einstellungen")>
        <Description("Gibt an, ob beim Start des Photo-Moduls sofort ein Favoriten-Verzeichnis geladen werden soll?")>
        <DefaultValue(GetType(Photo_Favorit_Beim_Start_Laden), "Normal")>
        Public Property Photo_Favorit_Beim_Start_Laden As Photo_Favorit_Beim_Start_Laden
            Get
                Return _Photo_Favorit_Beim_Start_Laden
            End Get
            Set(value As Photo_Favorit_Beim_Start_Laden)
                _Photo_Favorit_Beim_Start_Laden = value
            End Set
        End Property
        Public _Photo_Favorit_Beim_Start_Laden As Photo_Favorit_Beim_Start_Laden

#End Region


#Region "Sonstige Einstellungen"
        ''' <summary>
        ''' The setting is stored only in memory here; code elsewhere has to read it.
        ''' </summary>
        <Category("Sonstige Einstellungen")>
        <Description("Gibt an, ob die BETA-Version an diesem Arbeitsplatz aktiviert werden soll.")>
        <DefaultValue(False)>
        Public Property Beta_Version_Verwenden As Boolean
            Get
                Return _Beta_Version_Verwenden
            End Get
            Set(value As Boolean)
                _Beta_Version_Verwenden = value
            End Set
        End Property
        Dim _Beta_Version_Verwenden As Boolean

        ''' <summary>
        ''' A flag for manual-only updates, stored only in memory with no side effect here.
        ''' </summary>
        <Category("Sonstige Einstellungen")>
        <Description("Gibt an, ob neue Versionen nur manuell eingespielt werden sollen.")>
        <DefaultValue(False)>
        Public Property Kein_Automatisches_Update As Boolean
            Get
                Return _Kein_Automatisches_Update
            End Get
            Set(value As Boolean)
                _Kein_Automatisches_Update = value
            End Set
        End Property
        Dim _Kein_Automatisches_Update As Boolean

        ''' <summary>
        ''' Switching the access-bar mode closes the bar that no longer fits and then lets the timer
        ''' on MDIform handle the display.
        ''' </summary>
        <Category("Sonstige Einstellungen")>
        <Description("Gibt an, an welcher Stelle die Zugriffleiste von SeldeLin angezeigt werden soll.")>
        <Browsable(True)>
        <DefaultValue(GetType(EnumAccessBar), "Normal")>
        Public Property SeldeLin_Zugriffsleiste As EnumAccessBar
            Get
                Return _SeldeLin_Zugriffsleiste
            End Get
            Set(value As EnumAccessBar)
                _SeldeLin_Zugriffsleiste = value
                ' AusBlenden closes the side bar. Every other mode closes the fast-access bar
                ' instead. A form is closed only when IsFormLoaded reports a form by that name.
                If value = EnumAccessBar.AusBlenden Then
                    If IsFormLoaded("frmSideBar") Then
                        frmSideBar.Close()
                    End If
                Else
                    If IsFormLoaded("frmFastAccessBar") Then
                        frmFastAccessBar.Close()
                    End If
                End If
                ' Enabled in every branch, including AusBlenden, so any display change after this
                ' point happens in the timer's handler.
                MDIform.tmrFastAccessBar.Enabled = True
            End Set
        End Property

        Dim _SeldeLin_Zugriffsleiste As EnumAccessBar
        ''' <summary>
        ''' These public fields carry runtime state on the settings object. The property grid lists
        ''' properties only, so these three never appear in it.
        ''' </summary>
        Public SideBarWirdAngezeigt As Boolean
        ''' <summary>
        ''' The splitter positions for the e-mail view are kept as plain integers with no range
        ''' check.
        ''' </summary>
        Public eMail_Pos_Splitter1 As Integer
        Public eMail_Pos_Splitter2 As Integer

        ''' <summary>
        ''' The shutdown prompt flag, stored only in memory. Its DefaultValue of True does not set
        ''' the field, which starts as False.
        ''' </summary>
        <Category("Sonstige Einstellungen")>
        <Description("Soll darauf hingewiesen werden, wenn SeldeLin beendet wird?")>
        <DefaultValue(True)>
        Public Property Beenden_mit_Hinweis As Boolean
            Get
                Return _Beenden_mit_Hinweis
            End Get
            Set(value As Boolean)
                _Beenden_mit_Hinweis = value
            End Set
        End Property
        Dim _Beenden_mit_Hinweis As Boolean
#End Region

#Region "Datenbank- und Benutzer-Einstellungen"
        ''' <summary>
        ''' An action entry: Get always returns Nothing and Set discards its input. The property
        ''' exists only to put an editor button in the grid, which opens
        ''' SQLComputerFreischaltenShowForm.
        ''' </summary>
        <Category("Datenbank- und Benutzer-Einstellungen")>
        <Description("Schalten Sie hier die Zugriffsrechte für einen Client-PC frei. Das kann nur am Server selbst gemacht werden!")>
        <DefaultValue("")>
        <Editor(GetType(SQLComputerFreischaltenShowForm), GetType(UITypeEditor))>
        Public Property SQL_Computer_Freischalten As String
            Get
                Return Nothing
            End Get
            Set(value As String)
            End Set
        End Property

        ''' <summary>
        ''' An action entry like the one above. Its editor runs the database optimisation, and
        ''' whatever the editor returns is discarded by the empty setter.
        ''' </summary>
        <Category("Datenbank- und Benutzer-Einstellungen")>
        <Description("Bereinigt die Datenbank und gibt leeren Speicherplatz wieder frei.")>
        <DefaultValue("")>
        <Editor(GetType(SQL_Datenbank_Optimieren_Show), GetType(UITypeEditor))>
        Public Property SQL_Datenbank_Optimieren As String
            Get
                Return Nothing
            End Get
            Set(value As String)
            End Set
        End Property

        ''' <summary>
        ''' The value comes from SQL_Server_IP_Adresse_Show. Cancelling its InputBox yields an empty
        ''' string, which then becomes the stored address.
        ''' </summary>
        <Category("Datenbank- und Benutzer-Einstellungen")>
        <Description("Gibt die IP-Adresse des SQL-Servers an.")>
        <DefaultValue("")>
        <Editor(GetType(SQL_Server_IP_Adresse_Show), GetType(UITypeEditor))>
        Public Property SQL_Server_IP_Adresse As String
            Get
                Return _SQL_Server_IP_Adresse
            End Get
            Set(value As String)
                _SQL_Server_IP_Adresse = value
            End Set
        End Property
        Dim _SQL_Server_IP_Adresse As String

        ''' <summary>
        ''' Auto-login flag, stored only in memory. As with every field here, it starts as False
        ''' regardless of DefaultValue(True).
        ''' </summary>
        <Category("Datenbank- und Benutzer-Einstellungen")>
        <Description("Gibt an, ob der letzte Benutzer automatisch angemeldet werden soll.")>
        <DefaultValue(True)>
        Public Property Automatische_Benutzeranmeldung As Boolean
            Get
                Return _Automatische_Benutzeranmeldung
            End Get
            Set(value As Boolean)
                _Automatische_Benutzeranmeldung = value
            End Set
        End Property
        Dim _Automatische_Benutzeranmeldung As Boolean
#End Region

#Region "E-Mail Einstellungen"
        ''' <summary>
        ''' An action entry that opens the e-mail account dialog through EMailEinstellungenShowForm.
        ''' It holds no value.
        ''' </summary>
        <Category("E-Mail Einstellungen")>
        <Description("Über diese Einstellung können Sie die E-Mail Konten anlegen, editieren und löschen.")>
        <DefaultValue("")>
        <Editor(GetType(EMailEinstellungenShowForm), GetType(UITypeEditor))>
        Public Property E_Mail_Einstellungen As String
            Get
                Return Nothing
            End Get
            Set(value As String)
            End Set
        End Property

        ''' <summary>
        ''' Holds the raw text. Splitting it on ';' and comparing it with senders happens in the
        ''' code that reads it.
        ''' </summary>
        <Category("E-Mail Einstellungen")>
        <Description("Gibt an, bei welchen Absender-EMail-Adressen der Anhang sofort geöffnet werden soll anstelle der Nachricht. Es können mehrere Adressen mit ';' getrennt angegeben werden.")>
        <DefaultValue(False)>
        Public Property EMail_Anhänge_Sofort_Öffnen As String
            Get
                Return _EMail_Anhänge_Sofort_Öffnen
            End Get
            Set(value As String)
                _EMail_Anhänge_Sofort_Öffnen = value
            End Set
        End Property
        Dim _EMail_Anhänge_Sofort_Öffnen As String


#End Region

#Region "Favoriten-Einstellungen"
        ''' <summary>
        ''' The file favourites mirror the photo favourites: three labels and three folders matched
        ''' by number, with public backing fields and no side effects. They appear in the grid under
        ''' the category "Datei-Einstellungen".
        ''' </summary>
        <Category("Datei-Einstellungen")>
        <Description("Gibt die Bezeichnung der 1. Favoriten-Schaltfläche im Datei-Modul an.")>
        <DefaultValue(False)>
        Public Property Dateien_Favorit1_Bezeichnung As String
            Get
                Return _Dateien_Favorit1_Bezeichnung
            End Get
            Set(value As String)
                _Dateien_Favorit1_Bezeichnung = value
            End Set
        End Property
        Public _Dateien_Favorit1_Bezeichnung As String

        <Category("Datei-Einstellungen")>
        <Description("Gibt die Bezeichnung der 2. Favoriten-Schaltfläche im Datei-Modul an.")>
        <DefaultValue(False)>
        Public Property Dateien_Favorit2_Bezeichnung As String
            Get
                Return _Dateien_Favorit2_Bezeichnung
            End Get
            Set(value As String)
                _Dateien_Favorit2_Bezeichnung = value
            End Set
        End Property
        Public _Dateien_Favorit2_Bezeichnung As String

        <Category("Datei-Einstellungen")>
        <Description("Gibt die Bezeichnung der 3. Favoriten-Schaltfläche im Datei-Modul an.")>
        <DefaultValue(False)>
        Public Property Dateien_Favorit3_Bezeichnung As String
            Get
                Return _Dateien_Favorit3_Bezeichnung
            End Get
            Set(value As String)
                _Dateien_Favorit3_Bezeichnung = value
            End Set
        End Property
        Public _Dateien_Favorit3_Bezeichnung As String

        ''' <summary>
        ''' The folder for file favourite 1, chosen with MyFolderBrowser and stored as picked.
        ''' </summary>
        <Category("Datei-Einstellungen")>
        <Browsable(True)>
        <DefaultValue("")>
        <Description("Gibt die Bezeichnung der 1. Favoriten-Schaltfläche im Datei-Modul an.")>
        <Editor(GetType(MyFolderBrowser), GetType(UITypeEditor))>
        Public Property Dateien_Favorit1_Verzeichnis As String
            Get
                Return _Dateien_Favorit1_Verzeichnis
            End Get
            Set(value As String)
                _Dateien_Favorit1_Verzeichnis = value
            End Set
        End Property
        Public _Dateien_Favorit1_Verzeichnis As String

        <Category("Datei-Einstellungen")>
        <Browsable(True)>
        <DefaultValue("")>
        <Description("Gibt die Bezeichnung der 2. Favoriten-Schaltfläche im Datei-Modul an.")>
        <Editor(GetType(MyFolderBrowser), GetType(UITypeEditor))>
        Public Property Dateien_Favorit2_Verzeichnis As String
            Get
                Return _Dateien_Favorit2_Verzeichnis
            End Get
            Set(value As String)
                _Dateien_Favorit2_Verzeichnis = value
            End Set
        End Property
        Public _Dateien_Favorit2_Verzeichnis As String

        <Category("Datei-Einstellungen")>
        <Browsable(True)>
        <DefaultValue("")>
        <Description("Gibt die Bezeichnung der 3. Favoriten-Schaltfläche im Datei-Modul an.")>
        <Editor(GetType(MyFolderBrowser), GetType(UITypeEditor))>
        Public Property Dateien_Favorit3_Verzeichnis As String
            Get
                Return _Dateien_Favorit3_Verzeichnis
            End Get
            Set(value As String)
                _Dateien_Favorit3_Verzeichnis = value
            End Set
        End Property
        Public _Dateien_Favorit3_Verzeichnis As String

        ''' <summary>
        ''' As with the photo module, the property shares its name with its enum type.
        ''' </summary>
        <Category("Datei-Einstellungen")>
        <Description("Gibt an, ob beim Start des Datei-Moduls sofort ein Favoriten-Verzeichnis geladen werden soll?")>
        <DefaultValue(GetType(Dateien_Favorit_Beim_Start_Laden), "Normal")>
        Public Property Dateien_Favorit_Beim_Start_Laden As Dateien_Favorit_Beim_Start_Laden
            Get
                Return _Dateien_Favorit_Beim_Start_Laden
            End Get
            Set(value As Dateien_Favorit_Beim_Start_Laden)
                _Dateien_Favorit_Beim_Start_Laden = value
            End Set
        End Property
        Public _Dateien_Favorit_Beim_Start_Laden As Dateien_Favorit_Beim_Start_Laden

#End Region

    End Class

    ''' <summary>
    ''' The shared folder picker for every folder property. It uses the single FolderBrowse dialog
    ''' on MDIform instead of creating its own.
    ''' </summary>
    Private Class MyFolderBrowser
        Inherits UITypeEditor

        Private edSvc As IWindowsFormsEditorService

        ''' <summary>
        ''' Modal makes the grid show a "..." button that calls EditValue.
        ''' </summary>
        Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
            Return UITypeEditorEditStyle.Modal
        End Function

        ''' <summary>
        ''' The grid stores whatever this returns in the property, running the setter, so the GDT
        ''' and PDF side effects happen on this path as well.
        ''' </summary>
        Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object

            ' The dialog result is not checked, so SelectedPath is returned whichever button
            ' closed the dialog.
            MDIform.FolderBrowse.ShowDialog()
            Return MDIform.FolderBrowse.SelectedPath
        End Function
    End Class

    ''' <summary>
    ''' The editor for the SQL server address. It collects the address as free text with no format
    ''' check.
    ''' </summary>
    Private Class SQL_Server_IP_Adresse_Show
        Inherits UITypeEditor

        Private edSvc As IWindowsFormsEditorService
        Public Overrides Function GetEditStyle(context As ITypeDescriptorContext) As UITypeEditorEditStyle
            Return UITypeEditorEditStyle.Modal
        End Function

        Public Overrides Function EditValue(context As ITypeDescriptorContext, provider As IServiceProvider, value As Object) As Object
            ' Hides the settings form while the input box is open, and shows it again afterwards.
            frmKonfig.Visible = False
            ' The prompt's default text is empty, so the current address is not shown for editing.
            Dim MyResult As String = InputBox("Bitte geben Sie die neue IP-Adresse den SQL-Servers an. (z.B. 192.168.0.1)", "SeldeLin SQL-Server", "")

            frmKonfig.Show()

            ' The typed text, or an empty string on Cancel, goes to the property setter through
            ' the grid.
            Return MyResult
        End Function
    End Class

    ''' <summary>
    ''' The editor that opens the e-mail account dialog.
    ''' </summary>
    Private Class EMailEinstellungenShowForm
        Inherits UITypeEditor

        Private edSvc As IWindowsFormsEditorService
        Public Overrides Function GetEditStyle(context As ITypeDescriptorContext) As UITypeEditorEditStyle
            Return UITypeEditorEditStyle.Modal
        End Function

        Public Overrides Function EditValue(context As ITypeDescriptorContext, provider As IServiceProvider, value As Object) As Object
            frmKonfig.Visible = False
            ' This blocks until the e-mail dialog is closed, and the settings form stays hidden
            ' until then.
            frmeMailKonfig.ShowDialog()
            frmeMailKonfig.Close()
            frmKonfig.Show()
            ' The return value is discarded by the empty setter of E_Mail_Einstellungen.
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' The editor that shows the client-unlock form through the grid's editor service, not
    ''' directly.
    ''' </summary>
    Private Class SQLComputerFreischaltenShowForm
        Inherits UITypeEditor

        Private edSvc As IWindowsFormsEditorService
        Public Overrides Function GetEditStyle(context As ITypeDescriptorContext) As UITypeEditorEditStyle
            Return UITypeEditorEditStyle.Modal
        End Function

        Public Overrides Function EditValue(context As ITypeDescriptorContext, provider As IServiceProvider, value As Object) As Object
            frmKonfig.Visible = False

            ' Get service to show dialog
            edSvc = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

            ' Now show dialog
            If (Not (edSvc Is Nothing)) Then
                ' The dialog is opened through the grid's editor service. If the provider offers
                ' no such service, nothing is shown.
                edSvc.ShowDialog(frmSQLComputerFreischalten)
            End If

            frmKonfig.Show()
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' The editor that runs the database optimisation when the action entry's button is pressed.
    ''' </summary>
    Private Class SQL_Datenbank_Optimieren_Show
        Inherits UITypeEditor

        Private edSvc As IWindowsFormsEditorService
        Public Overrides Function GetEditStyle(context As ITypeDescriptorContext) As UITypeEditorEditStyle
            Return UITypeEditorEditStyle.Modal
        End Function

        Public Overrides Function EditValue(context As ITypeDescriptorContext, provider As IServiceProvider, value As Object) As Object
            ' Answering No leaves the function before anything is hidden or opened. The function
            ' then returns Nothing, the VB default.
            If MsgBox("Möchten Sie wirklich die Datenbank optimieren?", vbYesNo + vbQuestion, "Frage...") = vbNo Then
                Exit Function
            End If

            ' A single command object is reused for every statement; only its CommandText changes.
            Dim MyCMD As New MySql.Data.MySqlClient.MySqlCommand
            Dim logger As NLog.Logger = NLog.LogManager.GetCurrentClassLogger()

            ' The settings form is hidden and the progress form frmWork is shown, with its
            ' progress bar off because only the status text is updated.
            frmKonfig.Visible = False
            frmWork.Show()
            ' LoginBenutzer(4) is the tenant name. The same value, quoted, selects the database
            ' seldelin_<tenant> below.
            frmWork.txtWork.Text = "Datenbanken werden optimiert: Mandant (" & LoginBenutzer(4) & "), Tabelle ()"
            frmWork.pb.Visible = False

            ' The Using block disposes the connection on every exit path from the block.
            Using MySLConnection = Datenbank.OeffneSeldeLinDatenbankVerbindung
                MySLConnection.Open()
                MyCMD.Connection = MySLConnection

                Try
                    ' Backticks in the tenant name are doubled, so the name stays one quoted
                    ' identifier. A tenant "a`b" becomes `seldelin_a``b`.
                    Dim strMandantDB As String = "`seldelin_" & Replace(LoginBenutzer(4), "`", "``") & "`"
                    ' The loop variable is typed as Keys and runs over the character codes of "A"
                    ' to "Z".
                    For I As Keys = Asc("A") To Asc("Z")
                        Dim strChar As String = Chr(I)
                        ' Each table is handled in the same three steps. The status text is set,
                        ' Refresh repaints the label because the loop blocks the UI thread, and
                        ' then a synchronous OPTIMIZE TABLE runs.
                        frmWork.txtWork.Text = "Datenbanken werden optimiert: Mandant (" & LoginBenutzer(4) & "), Tabelle (data0)"
                        frmWork.Refresh()
                        ' Only the database part is quoted and escaped; the table names are fixed
                        ' literals.
                        MyCMD.CommandText = "Optimize Table " & strMandantDB & ".Data0;"
                        MyCMD.ExecuteNonQuery()

                        frmWork.txtWork.Text = "Datenbanken werden optimiert: Mandant (" & LoginBenutzer(4) & "), Tabelle (data1)"
                        frmWork.Refresh()
                        MyCMD.CommandText = "Optimize Table " & strMandantDB & ".Data1;"
                        MyCMD.ExecuteNonQuery()

                        frmWork.txtWork.Text = "Datenbanken werden optimiert: Mandant (" & LoginBenutzer(4) & "), Tabelle (data2)"
                        frmWork.Refresh()
                        MyCMD.CommandText = "Optimize Table " & strMandantDB & ".Data2;"
                        MyCMD.ExecuteNonQuery()

                        frmWork.txtWork.Text = "Datenbanken werden optimiert: Mandant (" & LoginBenutzer(4) & "), Tabelle (data3)"
                        frmWork.Refresh()
                        MyCMD.CommandText = "Optimize Table " & strMandantDB & ".Data3;"
                        MyCMD.ExecuteNonQuery()

                        frmWork.txtWork.Text = "Datenbanken werden optimiert: Mandant (" & LoginBenutzer(4) & "), Tabelle (data4)"
                        frmWork.Refresh()
                        MyCMD.CommandText = "Optimize Table " & strMandantDB & ".Data4;"
                        MyCMD.ExecuteNonQuery()

                        frmWork.txtWork.Text = "Datenbanken werden optimiert: Mandant (" & LoginBenutzer(4) & "), Tabelle (data5)"
                        frmWork.Refresh()
                        MyCMD.CommandText = "Optimize Table " & strMandantDB & ".Data5;"
                        MyCMD.ExecuteNonQuery()

                        frmWork.txtWork.Text = "Datenbanken werden optimiert: Mandant (" & LoginBenutzer(4) & "), Tabelle (data6)"
                        frmWork.Refresh()
                        MyCMD.CommandText = "Optimize Table " & strMandantDB & ".Data6;"
                        MyCMD.ExecuteNonQuery()

                        frmWork.txtWork.Text = "Datenbanken werden optimiert: Mandant (" & LoginBenutzer(4) & "), Tabelle (data7)"
                        frmWork.Refresh()
                        MyCMD.CommandText = "Optimize Table " & strMandantDB & ".Data7;"
                        MyCMD.ExecuteNonQuery()

                        frmWork.txtWork.Text = "Datenbanken werden optimiert: Mandant (" & LoginBenutzer(4) & "), Tabelle (data8)"
                        frmWork.Refresh()
                        MyCMD.CommandText = "Optimize Table " & strMandantDB & ".Data8;"
                        MyCMD.ExecuteNonQuery()

                        frmWork.txtWork.Text = "Datenbanken werden optimiert: Mandant (" & LoginBenutzer(4) & "), Tabelle (data9)"
                        frmWork.Refresh()
                        MyCMD.CommandText = "Optimize Table " & strMandantDB & ".Data9;"
                        MyCMD.ExecuteNonQuery()

                        frmWork.txtWork.Text = "Datenbanken werden optimiert: Mandant (" & LoginBenutzer(4) & "), Tabelle (privat)"
                        frmWork.Refresh()
                        ' Besides Data0 to Data9, the same step covers the five named tables
                        ' Privat, Kontakte, Fax, eMails and Adressen.
                        MyCMD.CommandText = "Optimize Table " & strMandantDB & ".Privat;"
                        MyCMD.ExecuteNonQuery()

                        frmWork.txtWork.Text = "Datenbanken werden optimiert: Mandant (" & LoginBenutzer(4) & "), Tabelle (kontakte)"
                        frmWork.Refresh()
                        MyCMD.CommandText = "Optimize Table " & strMandantDB & ".Kontakte;"
                        MyCMD.ExecuteNonQuery()

                        frmWork.txtWork.Text = "Datenbanken werden optimiert: Mandant (" & LoginBenutzer(4) & "), Tabelle (fax)"
                        frmWork.Refresh()
                        MyCMD.CommandText = "Optimize Table " & strMandantDB & ".Fax;"
                        MyCMD.ExecuteNonQuery()

                        frmWork.txtWork.Text = "Datenbanken werden optimiert: Mandant (" & LoginBenutzer(4) & "), Tabelle (emails)"
                        frmWork.Refresh()
                        MyCMD.CommandText = "Optimize Table " & strMandantDB & ".eMails;"
                        MyCMD.ExecuteNonQuery()

                        frmWork.txtWork.Text = "Datenbanken werden optimiert: Mandant (" & LoginBenutzer(4) & "), Tabelle (adressen)"
                        frmWork.Refresh()
                        MyCMD.CommandText = "Optimize Table " & strMandantDB & ".Adressen;"
                        MyCMD.ExecuteNonQuery()
                    Next
                Catch ex As Exception
                    ' The first failing statement ends the whole loop, and the remaining tables
                    ' are skipped. The error is only logged through NLog; no message is shown.
                    logger.Error(ex, "Datenbankoptimierung")
                End Try
                ' These run after the loop finishes or after a caught error, so the progress form
                ' closes and the settings form returns in both cases.
                frmWork.Close()
                frmKonfig.Show()
            End Using
        End Function
    End Class

    ''' <summary>
    ''' An editor that shows frmWork modally through the grid's editor service and always returns
    ''' Nothing.
    ''' </summary>
    Private Class MyCustomForm
        Inherits UITypeEditor

        Private edSvc As IWindowsFormsEditorService
        Public Overrides Function GetEditStyle(context As ITypeDescriptorContext) As UITypeEditorEditStyle
            Return UITypeEditorEditStyle.Modal
        End Function

        Public Overrides Function EditValue(context As ITypeDescriptorContext, provider As IServiceProvider, value As Object) As Object
            ' As in SQLComputerFreischaltenShowForm, the dialog is shown only when the provider
            ' supplies the editor service; unlike that editor, this one does not hide or show
            ' frmKonfig.
            edSvc = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

            If (Not (edSvc Is Nothing)) Then
                edSvc.ShowDialog(frmWork)
            End If

            Return Nothing
        End Function
    End Class
End Class
