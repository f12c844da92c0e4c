''' <summary>
''' Shows the archive signature of the document open in frmArchiv's viewer as label/value rows in a
''' two-column grid, and reports whether the stored SHA-512 checksums still match the document
''' stream. On load the form fetches the signature record into SignaturDoc, fills the grid row by
''' row through GridAddRecord, and ends with the checksum verdict from CheckSignatur. If no record
''' is obtained, the grid is left without columns.
''' </summary>
Public Class frmDigitaleSignatur
    ''' <summary>
    ''' Stays Nothing unless GetSignaturFromUcViewerNeu assigns it, and the load handler stops early
    ''' in that case.
    ''' </summary>
    Dim SignaturDoc As defSignaturAsClass

    Private Sub frmDigitaleSignatur_Load(sender As Object, e As EventArgs) Handles MyBase.Load



        Me.Cursor = Cursors.WaitCursor

        '3. Zuerst die Signatur aus dem Binärfeld im Archiv auslesen
        GetSignaturFromUcViewerNeu()
        ' The cursor must be reset here because this exit skips the reset at the end of the
        ' handler.
        If SignaturDoc Is Nothing Then
            Me.Cursor = Cursors.Arrow
            Exit Sub
        End If


        Me.Grid1.Columns.Add("colBez", "Bezeichnung")
        Me.Grid1.Columns.Add("colText", "Text")
        ' Widths split the grid 1:2. For example, a width of 600 gives columns of 200 and 400.
        Me.Grid1.Columns(0).Width = Grid1.Width / 3
        Me.Grid1.Columns(1).Width = Grid1.Width / 3 * 2

        ' A Flag value other than these five letters produces no "Art des Objektes" row.
        If SignaturDoc.Flag = "D" Then GridAddRecord("Art des Objektes", "Dokument")
        If SignaturDoc.Flag = "P" Then GridAddRecord("Art des Objektes", "Photo")
        If SignaturDoc.Flag = "E" Then GridAddRecord("Art des Objektes", "E-Mail")
        If SignaturDoc.Flag = "F" Then GridAddRecord("Art des Objektes", "Dateien/Verzeichnisse")
        If SignaturDoc.Flag = "S" Then GridAddRecord("Art des Objektes", "ScreenShot")
        GridAddRecord("Wer hat archiviert (Benutzer ID)", SignaturDoc.UserID)
        GridAddRecord("Wer hat archiviert (Name)", SignaturDoc.UserName)
        GridAddRecord("Wo wurde archiviert (Computername)", SignaturDoc.Computername)
        GridAddRecord("Wann wurde archiviert (Datum)", SignaturDoc.Datum)
        GridAddRecord("Wann wurde archiviert (Uhrzeit)", SignaturDoc.Zeit)
        GridAddRecord("Zu welchem Mandant wurde archiviert", SignaturDoc.Mandant)
        GridAddRecord("Beschriftung zum Objekt", SignaturDoc.Stichwort)
        GridAddRecord("Notiz zum Objekt", SignaturDoc.Notiz)
        GridAddRecord("Zugriffsrechte", SignaturDoc.Rechte)
        ' Only the exact string "Ja" selects the private-archive rows. Any other value, including
        ' empty, shows the customer contact rows.
        If SignaturDoc.IsPrivatArchiv = "Ja" Then
            GridAddRecord("Ziseldelin war", "Privatarchiv")
            GridAddRecord("Ziseldelin (Archiv)", SignaturDoc.Archiv)
            GridAddRecord("Ziseldelin (Kategorie)", SignaturDoc.Kategorie)
        Else
            GridAddRecord("Ziseldelin war", "Kundenarchiv")
            GridAddRecord("Ziseldelin (Kunden-Nr)", SignaturDoc.KontaktNr)
            GridAddRecord("Ziseldelin (Firma)", SignaturDoc.KontaktFirma)
            GridAddRecord("Ziseldelin (Vorname)", SignaturDoc.KontaktVorname)
            GridAddRecord("Ziseldelin (Name)", SignaturDoc.KontaktName)
            GridAddRecord("Ziseldelin (Straße)", SignaturDoc.KontaktStrasse)
            GridAddRecord("Ziseldelin (PLZ)", SignaturDoc.KontaktPLZ)
            GridAddRecord("Ziseldelin (Ort)", SignaturDoc.KontaktOrt)
        End If
        ' The checksum verdict is added last, so it is always the bottom row of the grid.
        If CheckSignatur(SignaturDoc.SHA512Unverschlüsselt, SignaturDoc.SHA512Verschlüsselt, frmArchiv.UcViewerNeu1.GdViewerStream) = True Then
            GridAddRecord("Prüfsumme ", "Das Objekt wurde NICHT manipuliert...")
        Else
            GridAddRecord("Prüfsumme ", "Die Prüfsumme konnte nicht ermittelt werden oder das Objekt wurde manipuliert!")
        End If
        Me.Cursor = Cursors.Arrow
    End Sub
    Sub GridAddRecord(Text1 As String, Text2 As String)
        ' RowCount taken before Rows.Add is the index the new row receives. For example, with 3
        ' rows present the new row gets index 3.
        Dim aktPos As Integer = Grid1.RowCount
        Me.Grid1.Rows.Add()
        Me.Grid1.BeginEdit(aktPos)
        Me.Grid1.Rows(aktPos).Cells(0).Value = Text1
        Me.Grid1.Rows(aktPos).Cells(1).Value = Text2
        Me.Grid1.Update()
        Me.Grid1.EndEdit()
    End Sub
    Private Sub GetSignaturFromUcViewerNeu()
        If frmArchiv.UcViewerNeu1.Modul = ucViewerNeu.SeldeLinModul.Scanner Then
            MessageBox.Show("Signatur kann nicht angezeigt werden, das Dokument befindet sich nicht in der Datenbank.", "Hinweis")
            Exit Sub
        End If

        ' The viewer's document builds the signature record that every grid row reads from.
        SignaturDoc = frmArchiv.UcViewerNeu1.Dokument.SchreibeSignatur


    End Sub
    ''' <summary>
    ''' Computes two uppercase hex SHA-512 strings without dashes: one over the bytes returned by
    ''' cryptStreamToByte, compared with cryptedHash, and one over the raw stream, compared with
    ''' Hash. The comparison is an exact string match, so stored values must use the same format.
    ''' </summary>
    Private Function CheckSignatur(Hash As String, cryptedHash As String, Document As IO.Stream) As Boolean
        ' Each hash read leaves the stream at its end, so the position is reset before each read
        ' and once more afterwards for the viewer.
        Document.Position = 0
        Dim ReadByte As Byte() = Verschluesselung.cryptStreamToByte(Document)
        Dim strHashSHA512Neu As String = BitConverter.ToString(yCrypt_new.ComputeHash(ReadByte)).Replace("-", "")
        Document.Position = 0
        Dim strHashSHA512NeuData As String = BitConverter.ToString(yCrypt_new.ComputeHash(Document)).Replace("-", "")
        Document.Position = 0


        ' If both stored hashes are empty the check fails. If only one is stored, that one alone
        ' decides. If both are stored, both must match.
        If String.IsNullOrEmpty(Hash) = True And String.IsNullOrEmpty(cryptedHash) = True Then Return False
        If String.IsNullOrEmpty(cryptedHash) Then
            If strHashSHA512NeuData = Hash Then
                Return True
            Else
                Return False
            End If
        ElseIf String.IsNullOrEmpty(Hash) Then

            If strHashSHA512Neu = cryptedHash Then
                Return True
            Else
                Return False
            End If
        Else
            If cryptedHash = strHashSHA512Neu And Hash = strHashSHA512NeuData Then
                Return True
            Else
                Return False
            End If
        End If

    End Function
End Class
