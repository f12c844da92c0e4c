' Shows templates as thumbnails in a GdPicture thumbnail control. Their image bytes are loaded
' from a MySQL table in the current client's schema and turned into GdPicture images kept in the
' shared myImageIDImageTool slots. Clicking a thumbnail records its index, raises ThumbClick and
' shows a clone of the image at that index in GdpIdImageListe in the image viewer. The click
' handling relies on list entries following the thumbnail order.
Imports GdPicture12
Imports MySql.Data
Imports MySql.Data.MySqlClient

Public Class ucThumb

    Private logger As NLog.Logger = NLog.LogManager.GetCurrentClassLogger()


    Public Event ThumbClick(Index As Integer)

    ''' <summary>
    ''' GdPicture image IDs in thumbnail order, read by the clicked item index.
    ''' </summary>
    Public GdpIdImageListe As New List(Of Integer)

    Public aktuelleVorlagenID As Integer

    Private WithEvents mdiform As MDIform

    Private Sub ucThumb_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        ' Keeps a margin of 23 pixels in width and 20 in height; for example, a 300×200 control
        ' gives a 277×180 thumbnail area.
        thumb.Width = Me.Width - 23
        thumb.Height = Me.Height - 20

    End Sub

    ''' <summary>Falls ein Bild geklickt wird, wird dieses vergrößert im ImageViewer aufgerufen.</summary>
    Private Sub thumb_ItemClicked(ByVal Idx As Integer, ByVal Button As MouseButton) Handles thumb.ItemClicked

        aktuelleVorlagenID = Idx
        RaiseEvent ThumbClick(Idx)

        Using viewImage As New GdPictureImaging

            ' The clone gives the viewer its own image, separate from the ID held in the list.
            Dim gdpIdVorlagen As Integer = viewImage.CreateClonedGdPictureImage(GdpIdImageListe.Item(Idx))
            frmImage.UcViewerNeu1.ZeigeDokumentAn(gdpIdVorlagen)
        End Using
    End Sub

    ''' <summary>Verändert die Größe der einzelnen Bildchen/Vorlagen im Vorlagencontrol.</summary>
    ''' <param name="myHeight">H-Wert</param>
    ''' <param name="myWidth">B-Wert</param>
    Public Sub SetNewItemSize(ByVal myHeight As Integer, ByVal myWidth As Integer)

        ' The control expects width first, while this method takes height first.
        thumb.SetItemsSize(myWidth, myHeight)
        thumb.Refresh()

    End Sub

    Private Sub thumb_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles thumb.Load

    End Sub


    Private Sub thumb_MouseEnter(sender As Object, e As EventArgs) Handles thumb.MouseEnter

        thumb.Focus()

    End Sub

    ''' <summary>Lädt alle Vorlagen aus der Datenbank, um sie als Thumbnail darstellen zu können.</summary>
    Public Sub LoadVorlagenFromDatabase()
        Try

            GdpIdImageListe.Clear()
            Dim cmd As New MySqlCommand
            Dim sql As String

            Dim indexNummer As Integer
            Dim buffer As Byte()
            Dim imgLen As UInteger

            thumb.ClearAllItems()

            ' Releases images left in the 200 shared slots by an earlier load; zero marks an empty
            ' slot.
            For indexNummer = 0 To 199

                If myImageIDImageTool(indexNummer) <> 0 Then
                    oGdPictureImaging.ReleaseGdPictureImage(myImageIDImageTool(indexNummer))
                    myImageIDImageTool(indexNummer) = 0

                End If
            Next

            Using conn As MySqlConnection = Datenbank.OeffneSeldeLinDatenbankVerbindung()
                conn.Open()
                cmd.Connection = conn
                ' Doubling backticks keeps the client name inside one quoted identifier; for
                ' example, a`b gives `seldelin_a``b`.
                sql = "SELECT Name, File_Size, File FROM `seldelin_" & Replace(dbMandant, "`", "``") & "`.Vorlagen"

                cmd.CommandText = sql
                Dim reader As MySqlDataReader = cmd.ExecuteReader

                '''<summary>Prüft, ob Vorlagen vorhanden sind und bricht andernfalls ab.</summary>
                reader.Read()
                ' HasRows is tested after the first Read, so an empty table leaves the control
                ' empty and returns early.
                If reader.HasRows = False Then

                    reader.Close()
                    conn.Close()
                    Exit Sub
                End If

                indexNummer = 0

                imgLen = CType(reader.GetInt32("File_Size"), UInteger)

                ' VB array bounds are inclusive, so File_Size 1024 gives 1025 elements, of which
                ' 1024 bytes are copied.
                buffer = New Byte(CInt(imgLen)) {}
                reader.GetBytes(reader.GetOrdinal("File"), 0, buffer, 0, CInt(imgLen))

                myImageIDImageTool(indexNummer) = oGdPictureImaging.CreateGdPictureImageFromByteArray(buffer)

                MsgBox(oGdPictureImaging.GetStat.ToString)
                ' Only the first row gets this check: a non-zero status leads to one retry with
                ' the same buffer.
                If oGdPictureImaging.GetStat <> 0 Then
                    oGdPictureImaging.TiffOpenMultiPageForWrite(False)
                    myImageIDImageTool(indexNummer) = oGdPictureImaging.CreateGdPictureImageFromByteArray(buffer)
                End If

                thumb.AddItemFromGdPictureImage(myImageIDImageTool(indexNummer))
                ' Column 0 (Name) labels the item at the same index as the image just added.
                thumb.SetItemText(indexNummer, reader.GetString(0))

                indexNummer += 1

                ' Row n fills slot n and thumbnail n.
                Do While reader.Read = True

                    imgLen = CType(reader.GetInt32("File_Size"), UInteger)

                    buffer = New Byte(CInt(imgLen)) {}
                    reader.GetBytes(reader.GetOrdinal("File"), 0, buffer, 0, CInt(imgLen))

                    myImageIDImageTool(indexNummer) = oGdPictureImaging.CreateGdPictureImageFromByteArray(buffer)

                    thumb.AddItemFromGdPictureImage(myImageIDImageTool(indexNummer))

                    thumb.SetItemText(indexNummer, reader.GetString(0))

                    indexNummer += 1
                Loop

                reader.Close()

            End Using

        Catch ex As Exception

            ' Thumbnails already added before the error stay in the control.
            logger.Error(ex, "Es ist ein Fehler beim Laden der Vorlage(n) aus der Datenbank aufgetreten.")
            MessageBox.Show("Es ist ein Fehler beim Laden der Vorlage(n) aus der Datenbank aufgetreten.", "Fehler")

        End Try

    End Sub

    Public Sub GdpImageHinzufügen(ByVal gdpId As Integer)
        ' Adding to the list and the control together keeps list indexes matching thumbnail
        ' indexes.
        GdpIdImageListe.Add(gdpId)
        thumb.AddItemFromGdPictureImage(gdpId)

    End Sub
    Public Sub BildHinzufügen(ByVal ImageStream As System.IO.Stream)
        ' Only the control gets this image; GdpIdImageListe gets no entry.
        thumb.AddItemFromStream(ImageStream)

    End Sub

End Class
